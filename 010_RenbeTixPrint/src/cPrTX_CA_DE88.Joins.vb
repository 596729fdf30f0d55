' The names cPrTX_CA_DE88.vb uses for cPrBase's members (print arguments, margins, brushes, fonts,
' title and fit routines), each joined to the member it stands for.
Partial Class cPrTX_CA_DE88

    Private Property BlnNeedPaper() As Boolean
        Get
            Return Permission
        End Get
        Set(ByVal value As Boolean)
            Permission = value
        End Set
    End Property

    Private Function PrLN(ByVal ab_CompanyName As String, ByVal ab_Title As String, ByVal ab_Period As String) As Single
        Return Header(ab_CompanyName, ab_Title, ab_Period)
    End Function

    Private Sub PrLN(ByVal ab_X As Single, ByVal ab_Y As Single)
        NoPermission(ab_X, ab_Y)
    End Sub

    Private Sub SetConstants()
        Prepare()
    End Sub

End Class
