''' <summary>
''' Reports a user Id that is fixed at 1.
''' </summary>
Friend Class clsUser

    Friend ReadOnly Property Id() As Integer

        Get

            Id = 1

        End Get

    End Property

End Class
