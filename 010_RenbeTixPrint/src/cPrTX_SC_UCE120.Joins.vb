' The names cPrTX_SC_UCE120.vb uses for cPrBase's members (print arguments, margins, brushes, fonts,
' title and fit routines), each joined to the member it stands for.
Partial Class cPrTX_SC_UCE120

    Private Sub InitFontSizes()
        Prepare()
    End Sub

    Private Property mb_PageBreak() As Boolean
        Get
            Return Permission
        End Get
        Set(ByVal value As Boolean)
            Permission = value
        End Set
    End Property

    Private Property mn_FontSize_Standard() As Single
        Get
            Return BodyHeight
        End Get
        Set(ByVal value As Single)
            BodyHeight = CInt(value)
        End Set
    End Property

    Private Property mn_GlobalOffsetX() As Single
        Get
            Return LMargin
        End Get
        Set(ByVal value As Single)
            LMargin = value
        End Set
    End Property

    Private Property mn_GlobalOffsetY() As Single
        Get
            Return TMargin
        End Get
        Set(ByVal value As Single)
            TMargin = value
        End Set
    End Property

    Private Property mn_LaserOffsetX() As Single
        Get
            Return LPos
        End Get
        Set(ByVal value As Single)
            LPos = value
        End Set
    End Property

    Private Property mn_LaserOffsetY() As Single
        Get
            Return TPos
        End Get
        Set(ByVal value As Single)
            TPos = value
        End Set
    End Property

    Private Property mo_PrintBrushBlack() As Brush
        Get
            Return BodyBrush
        End Get
        Set(ByVal value As Brush)
            BodyBrush = value
        End Set
    End Property

    Private Sub PrintLPad(ByVal f As Font, ByVal b As Brush, ByVal ab_S As String, ByVal ab_X As Single, ByVal ab_Y As Single, ByVal ab_Pitch As Single)
        PrPrintLeft(f, b, ab_S, ab_X, ab_Y, ab_Pitch)
    End Sub

    Private Function PrintStringFitToWidth(ByVal ab_String As String, ByVal ab_Length As Single, ByVal ab_Font As Font) As String
        Return ReduceDataToFitSize(ab_String, ab_Length, ab_Font)
    End Function

End Class
