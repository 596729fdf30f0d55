' The names cPrTX_GA_DOL4NI.vb uses for cPrBase's members (print arguments, margins, brushes, fonts,
' title and fit routines), each joined to the member it stands for.
Partial Class cPrTX_GA_DOL4NI

    Private Property cBrush() As Brush
        Get
            Return BodyBrush
        End Get
        Set(ByVal value As Brush)
            BodyBrush = value
        End Set
    End Property

    Private ReadOnly Property cPrFontCourier() As Font
        Get
            Return CourierFont
        End Get
    End Property

    Private Property cPrLineHeight() As Single
        Get
            Return BodyHeight
        End Get
        Set(ByVal value As Single)
            BodyHeight = CInt(value)
        End Set
    End Property

    Private Property PrFormPartIsEnabled() As Boolean
        Get
            Return Permission
        End Get
        Set(ByVal value As Boolean)
            Permission = value
        End Set
    End Property

    Private Function PrintEasyPrint(ByVal ab_CompanyName As String, ByVal ab_Title As String, ByVal ab_Period As String) As Single
        Return Header(ab_CompanyName, ab_Title, ab_Period)
    End Function

    Private Sub PrintEasyPrint(ByVal ab_X As Single, ByVal ab_Y As Single)
        NoPermission(ab_X, ab_Y)
    End Sub

End Class
