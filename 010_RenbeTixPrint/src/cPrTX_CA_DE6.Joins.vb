' The names cPrTX_CA_DE6.vb uses for cPrBase's members (print arguments, margins, brushes, fonts,
' title and fit routines), each joined to the member it stands for.
Partial Class cPrTX_CA_DE6

    Private Property fl_MarginLeft() As Single
        Get
            Return LMargin
        End Get
        Set(ByVal value As Single)
            LMargin = value
        End Set
    End Property

    Private Property fl_MarginTop() As Single
        Get
            Return TMargin
        End Get
        Set(ByVal value As Single)
            TMargin = value
        End Set
    End Property

    Private Sub Init_Report()
        Prepare()
    End Sub

    Private Property pr_Args() As PrArgsType
        Get
            Return Pr
        End Get
        Set(ByVal value As PrArgsType)
            Pr = value
        End Set
    End Property

    Private Property pr_Authorized() As Boolean
        Get
            Return Permission
        End Get
        Set(ByVal value As Boolean)
            Permission = value
        End Set
    End Property

    Private Function Print_Unauthorized(ByVal ab_CompanyName As String, ByVal ab_Title As String, ByVal ab_Period As String) As Single
        Return Header(ab_CompanyName, ab_Title, ab_Period)
    End Function

    Private Sub Print_Unauthorized(ByVal ab_X As Single, ByVal ab_Y As Single)
        NoPermission(ab_X, ab_Y)
    End Sub

End Class
