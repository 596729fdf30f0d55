' The names cPrTX_WI_UCT101.vb uses for cPrBase's members (print arguments, margins, brushes, fonts,
' title and fit routines), each joined to the member it stands for.
Partial Class cPrTX_WI_UCT101

    Private Property BrushBlack() As Brush
        Get
            Return BodyBrush
        End Get
        Set(ByVal value As Brush)
            BodyBrush = value
        End Set
    End Property

    Private Property CharHeight() As Single
        Get
            Return BodyHeight
        End Get
        Set(ByVal value As Single)
            BodyHeight = CInt(value)
        End Set
    End Property

    Private Property DefaultFont() As Font
        Get
            Return BodyFont
        End Get
        Set(ByVal value As Font)
            BodyFont = value
        End Set
    End Property

    Private Property DeltaX() As Single
        Get
            Return LMargin
        End Get
        Set(ByVal value As Single)
            LMargin = value
        End Set
    End Property

    Private Property DeltaY() As Single
        Get
            Return TMargin
        End Get
        Set(ByVal value As Single)
            TMargin = value
        End Set
    End Property

    Private Sub Init()
        Prepare()
    End Sub

    Private Property Page_Information_Available() As Boolean
        Get
            Return Permission
        End Get
        Set(ByVal value As Boolean)
            Permission = value
        End Set
    End Property

    Private Sub showDecimal(ByVal f As Font, ByVal b As Brush, ByVal ab_S As String, ByVal ab_X As Single, ByVal ab_Y As Single, ByVal ab_Pitch As Single)
        PrPrintLeft(f, b, ab_S, ab_X, ab_Y, ab_Pitch)
    End Sub

    Private Sub showText(ByVal f As Font, ByVal b As Brush, ByVal ab_S As String, ByVal ab_X As Single, ByVal ab_Y As Single, ByVal ab_Pitch As Single)
        PrPrintRight(f, b, ab_S, ab_X, ab_Y, ab_Pitch)
    End Sub

    Private Property TX_DeltaX1() As Single
        Get
            Return LPos
        End Get
        Set(ByVal value As Single)
            LPos = value
        End Set
    End Property

    Private Property TX_DeltaY1() As Single
        Get
            Return TPos
        End Get
        Set(ByVal value As Single)
            TPos = value
        End Set
    End Property

End Class
