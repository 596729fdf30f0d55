' The names cPrTX_CT_UC2.vb uses for cPrBase's members (print arguments, margins, brushes, fonts,
' title and fit routines), each joined to the member it stands for.
Partial Class cPrTX_CT_UC2

    Private Property _BrushBlack() As Brush
        Get
            Return BodyBrush
        End Get
        Set(ByVal value As Brush)
            BodyBrush = value
        End Set
    End Property

    Private Property _Font() As Font
        Get
            Return BodyFont
        End Get
        Set(ByVal value As Font)
            BodyFont = value
        End Set
    End Property

    Private Property _fontHt() As Single
        Get
            Return BodyHeight
        End Get
        Set(ByVal value As Single)
            BodyHeight = CInt(value)
        End Set
    End Property

    Private Property _PenBlack() As Pen
        Get
            Return BorderPen
        End Get
        Set(ByVal value As Pen)
            BorderPen = value
        End Set
    End Property

    Private Sub InitPage()
        Prepare()
    End Sub

    Private Property leftEdge() As Single
        Get
            Return LMargin
        End Get
        Set(ByVal value As Single)
            LMargin = value
        End Set
    End Property

    Private Function ShortenString(ByVal ab_String As String, ByVal ab_Length As Single, ByVal ab_Font As Font) As String
        Return ReduceDataToFitSize(ab_String, ab_Length, ab_Font)
    End Function

    Private Property topEdge() As Single
        Get
            Return TMargin
        End Get
        Set(ByVal value As Single)
            TMargin = value
        End Set
    End Property

    Private Property XStart() As Single
        Get
            Return LPos
        End Get
        Set(ByVal value As Single)
            LPos = value
        End Set
    End Property

    Private Property YStart() As Single
        Get
            Return TPos
        End Get
        Set(ByVal value As Single)
            TPos = value
        End Set
    End Property

End Class
