' Keeps shared VALSANEX session state: Init creates the Service once, and CheckCurrentUserIsValid
' returns True at once for a user already marked valid, or else shows the sign-in dialog.
Imports RenbeTix.VALSANEX

Namespace RenbeTix
Public Class cVALSANEX

    '*************************************************************************************************************
    ' Module declarations
    '*************************************************************************************************************

    Public Shared Service As Service
    Public Shared CurrentUser As VALSANEX.cUser
    Public Shared Password As String
    Public Shared CurrentUserIsValid As Boolean = False

    Public Shared Sub Init()
        If IsNothing(Service) Then
            Service = New Service
            ' Init builds a Service only when none exists, so this one cookie container is kept
            ' for all later calls.
            Service.CookieContainer = New System.Net.CookieContainer
        End If
    End Sub

    Public Shared Function CheckCurrentUserIsValid() As Boolean

        If CurrentUserIsValid Then
            Return True
        End If
        ' This function never sets CurrentUserIsValid itself; its result comes only from whether
        ' the dialog returns OK.
        Dim vfrmSignIn As New frmVALSANEX_SignIn
        If vfrmSignIn.ShowDialog = DialogResult.OK Then
            Return True
        Else
            Return False
        End If

    End Function

End Class
End Namespace
