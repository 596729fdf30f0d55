' The names cPrTX_NV_NUCS4072_Pr1.vb uses for cPrBase's members (print arguments, margins, brushes, fonts,
' title and fit routines), each joined to the member it stands for.
Partial Class cPrTX_NV_NUCS4072

    Private Property CourierDY() As Single
        Get
            Return BodyHeight
        End Get
        Set(ByVal value As Single)
            BodyHeight = CInt(value)
        End Set
    End Property

    Private Sub DrawBox(ByVal Left As Single, ByVal Top As Single, ByVal Width As Single, ByVal Height As Single, ByVal Radius As Integer, ByVal Color As Color)
        DrawRoundedRectangle(Left, Top, Width, Height, Radius, Color)
    End Sub

    Private ReadOnly Property GetCourier() As Font
        Get
            Return CourierFont
        End Get
    End Property

    Private Property GetFormBrush() As Brush
        Get
            Return BodyBrush
        End Get
        Set(ByVal value As Brush)
            BodyBrush = value
        End Set
    End Property

    Private Sub SetDollarCent(ByVal X As Single, ByVal Y As Single, ByVal ab_Fill As Single)
        DrawCapsule(X, Y, ab_Fill <> 0)
    End Sub

End Class
