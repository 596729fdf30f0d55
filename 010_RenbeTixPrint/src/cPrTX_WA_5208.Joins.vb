' The names cPrTX_WA_5208.vb uses for cPrBase's members (print arguments, margins, brushes, fonts,
' title and fit routines), each joined to the member it stands for.
Partial Class cPrTX_WA_5208

    Private Property btBrush() As Brush
        Get
            Return BodyBrush
        End Get
        Set(ByVal value As Brush)
            BodyBrush = value
        End Set
    End Property

    Private Property pr_PrArgs() As PrArgsType
        Get
            Return Pr
        End Get
        Set(ByVal value As PrArgsType)
            Pr = value
        End Set
    End Property

    Private Sub PrCodeB3of9(ByVal X As Single, ByVal Y As Single, ByVal ab_Fill As Single)
        DrawCapsule(X, Y, ab_Fill <> 0)
    End Sub

    Private Property prFontData() As Font
        Get
            Return BodyFont
        End Get
        Set(ByVal value As Font)
            BodyFont = value
        End Set
    End Property

    Private Sub SetVariables()
        Prepare()
    End Sub

End Class
