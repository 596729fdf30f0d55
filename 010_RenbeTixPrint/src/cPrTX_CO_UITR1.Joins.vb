' The names cPrTX_CO_UITR1.vb uses for cPrBase's members (print arguments, margins, brushes, fonts,
' title and fit routines), each joined to the member it stands for.
Partial Class cPrTX_CO_UITR1

    Private Property BlackBrush() As Brush
        Get
            Return BodyBrush
        End Get
        Set(ByVal value As Brush)
            BodyBrush = value
        End Set
    End Property

    Private Property BlackPen() As Pen
        Get
            Return BorderPen
        End Get
        Set(ByVal value As Pen)
            BorderPen = value
        End Set
    End Property

    Private Property CheckLeft() As Single
        Get
            Return LPos
        End Get
        Set(ByVal value As Single)
            LPos = value
        End Set
    End Property

    Private Property PageLeft() As Single
        Get
            Return LMargin
        End Get
        Set(ByVal value As Single)
            LMargin = value
        End Set
    End Property

    Private Property PageTop() As Single
        Get
            Return TMargin
        End Get
        Set(ByVal value As Single)
            TMargin = value
        End Set
    End Property

    Private Function ReduceSize(ByVal ab_String As String, ByVal ab_Length As Single, ByVal ab_Font As Font) As String
        Return ReduceDataToFitSize(ab_String, ab_Length, ab_Font)
    End Function

    Private Sub StartPrint()
        Prepare()
    End Sub

End Class
