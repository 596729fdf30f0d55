' The names cPrTX_IA_655300.vb uses for cPrBase's members (print arguments, margins, brushes, fonts,
' title and fit routines), each joined to the member it stands for.
Partial Class cPrTX_IA_655300

    Private Property bl_PnStd() As Pen
        Get
            Return BorderPen
        End Get
        Set(ByVal value As Pen)
            BorderPen = value
        End Set
    End Property

    Private Property cf_ChunkHeight() As Single
        Get
            Return BodyHeight
        End Get
        Set(ByVal value As Single)
            BodyHeight = CInt(value)
        End Set
    End Property

    Private Function FitText(ByVal ab_String As String, ByVal ab_Length As Single, ByVal ab_Font As Font) As String
        Return ReduceDataToFitSize(ab_String, ab_Length, ab_Font)
    End Function

    Private Sub PrInit()
        Prepare()
    End Sub

End Class
