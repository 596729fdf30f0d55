' The names cPrTX_IL_UI340.vb uses for cPrBase's members (print arguments, margins, brushes, fonts,
' title and fit routines), each joined to the member it stands for.
Partial Class cPrTX_IL_UI340

    Private Property dbBrushBlack() As Brush
        Get
            Return BodyBrush
        End Get
        Set(ByVal value As Brush)
            BodyBrush = value
        End Set
    End Property

    Private Property dbFontBold() As Font
        Get
            Return HeadFont
        End Get
        Set(ByVal value As Font)
            HeadFont = value
        End Set
    End Property

    Private Property dbPenBlack() As Pen
        Get
            Return BorderPen
        End Get
        Set(ByVal value As Pen)
            BorderPen = value
        End Set
    End Property

    Private Property dbPrintedLineHeight() As Single
        Get
            Return BodyHeight
        End Get
        Set(ByVal value As Single)
            BodyHeight = CInt(value)
        End Set
    End Property

    Private Property dbPrnLeft() As Single
        Get
            Return LMargin
        End Get
        Set(ByVal value As Single)
            LMargin = value
        End Set
    End Property

    Private Property dbPrnReady() As Boolean
        Get
            Return Permission
        End Get
        Set(ByVal value As Boolean)
            Permission = value
        End Set
    End Property

    Private Property dbPrnTop() As Single
        Get
            Return TMargin
        End Get
        Set(ByVal value As Single)
            TMargin = value
        End Set
    End Property

    Private Function DrawTextBoxString(ByVal ab_CompanyName As String, ByVal ab_Title As String, ByVal ab_Period As String) As Single
        Return Header(ab_CompanyName, ab_Title, ab_Period)
    End Function

    Private Function DrawTextBoxString(ByVal ab_String As String, ByVal ab_Length As Single, ByVal ab_Font As Font) As String
        Return ReduceDataToFitSize(ab_String, ab_Length, ab_Font)
    End Function

    Private Sub DrawTextBoxString(ByVal ab_Brush As Brush, ByVal ab_X As Single, ByVal ab_Y As Single)
        NoPermission(ab_X, ab_Y)
    End Sub

    Private Property gs_DATEFORMAT99() As String
        Get
            Return DateFormatDefault
        End Get
        Set(ByVal value As String)
            DateFormatDefault = value
        End Set
    End Property

    Private Sub InitBaseLocals()
        Prepare()
    End Sub

    Private Property tpPrArgs() As PrArgsType
        Get
            Return Pr
        End Get
        Set(ByVal value As PrArgsType)
            Pr = value
        End Set
    End Property

End Class
