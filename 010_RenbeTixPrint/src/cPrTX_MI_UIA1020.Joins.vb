' The names cPrTX_MI_UIA1020.vb uses for cPrBase's members (print arguments, margins, brushes, fonts,
' title and fit routines), each joined to the member it stands for.
Partial Class cPrTX_MI_UIA1020

    Private Function ExFitString(ByVal ab_String As String, ByVal ab_Length As Single, ByVal ab_Font As Font) As String
        Return ReduceDataToFitSize(ab_String, ab_Length, ab_Font)
    End Function

    Private Property mbFormValid() As Boolean
        Get
            Return Permission
        End Get
        Set(ByVal value As Boolean)
            Permission = value
        End Set
    End Property

    Private Property moBF() As Single
        Get
            Return LMargin
        End Get
        Set(ByVal value As Single)
            LMargin = value
        End Set
    End Property

    Private Property moBr() As Brush
        Get
            Return BodyBrush
        End Get
        Set(ByVal value As Brush)
            BodyBrush = value
        End Set
    End Property

    Private Property moLn() As Pen
        Get
            Return BorderPen
        End Get
        Set(ByVal value As Pen)
            BorderPen = value
        End Set
    End Property

    Private Property moPrArgs() As PrArgsType
        Get
            Return Pr
        End Get
        Set(ByVal value As PrArgsType)
            Pr = value
        End Set
    End Property

    Private Property motBF() As Single
        Get
            Return TMargin
        End Get
        Set(ByVal value As Single)
            TMargin = value
        End Set
    End Property

    Private Property moTF() As Single
        Get
            Return LPos
        End Get
        Set(ByVal value As Single)
            LPos = value
        End Set
    End Property

    Private Property motTF() As Single
        Get
            Return TPos
        End Get
        Set(ByVal value As Single)
            TPos = value
        End Set
    End Property

    Private Function PrintAddress(ByVal ab_CompanyName As String, ByVal ab_Title As String, ByVal ab_Period As String) As Single
        Return Header(ab_CompanyName, ab_Title, ab_Period)
    End Function

    Private Sub PrintFrank(ByVal f As Font, ByVal b As Brush, ByVal ab_S As String, ByVal ab_X As Single, ByVal ab_Y As Single, ByVal ab_Pitch As Single)
        PrPrintRight(f, b, ab_S, ab_X, ab_Y, ab_Pitch)
    End Sub

    Private Sub PrintRight(ByVal f As Font, ByVal b As Brush, ByVal ab_S As String, ByVal ab_X As Single, ByVal ab_Y As Single, ByVal ab_Pitch As Single)
        PrPrintLeft(f, b, ab_S, ab_X, ab_Y, ab_Pitch)
    End Sub

    Private Property RpFontNum() As Font
        Get
            Return BodyFont
        End Get
        Set(ByVal value As Font)
            BodyFont = value
        End Set
    End Property

    Private Sub Setup()
        Prepare()
    End Sub

End Class
