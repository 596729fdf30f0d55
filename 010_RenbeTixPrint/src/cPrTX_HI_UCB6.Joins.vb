' The names cPrTX_HI_UCB6.vb uses for cPrBase's members (print arguments, margins, brushes, fonts,
' title and fit routines), each joined to the member it stands for.
Partial Class cPrTX_HI_UCB6

    Private Property pb_Print() As Boolean
        Get
            Return Permission
        End Get
        Set(ByVal value As Boolean)
            Permission = value
        End Set
    End Property

    Private Property pr_BrushBlack() As Brush
        Get
            Return BodyBrush
        End Get
        Set(ByVal value As Brush)
            BodyBrush = value
        End Set
    End Property

    Private Property pr_FontArial9() As Font
        Get
            Return BodyFont
        End Get
        Set(ByVal value As Font)
            BodyFont = value
        End Set
    End Property

    Private Property pr_LineSpace9() As Single
        Get
            Return BodyHeight
        End Get
        Set(ByVal value As Single)
            BodyHeight = CInt(value)
        End Set
    End Property

    Private Property pr_MarginLeft() As Single
        Get
            Return LMargin
        End Get
        Set(ByVal value As Single)
            LMargin = value
        End Set
    End Property

    Private Property pr_MarginTop() As Single
        Get
            Return TMargin
        End Get
        Set(ByVal value As Single)
            TMargin = value
        End Set
    End Property

    Private Property pr_PrintArgs() As PrArgsType
        Get
            Return Pr
        End Get
        Set(ByVal value As PrArgsType)
            Pr = value
        End Set
    End Property

    Private Property pr_xAdjust() As Single
        Get
            Return LPos
        End Get
        Set(ByVal value As Single)
            LPos = value
        End Set
    End Property

    Private Property pr_yAdjust() As Single
        Get
            Return TPos
        End Get
        Set(ByVal value As Single)
            TPos = value
        End Set
    End Property

    Private Sub PrintNotAvailable(ByVal ab_X As Single, ByVal ab_Y As Single)
        NoPermission(ab_X, ab_Y)
    End Sub

    Private Sub SetDefaultPrinterSettings()
        Prepare()
    End Sub

    Private Function TruncateTextWidth(ByVal ab_String As String, ByVal ab_Length As Single, ByVal ab_Font As Font) As String
        Return ReduceDataToFitSize(ab_String, ab_Length, ab_Font)
    End Function

End Class
