' Runs a sign-in dialog for the remote data service and records the outcome in the shared
' AppSession state. On OK it calls the service's User_SignIn and acts on the returned result code
' and account status, setting the dialog result from them. A successful sign-in saves the user
' name and warns if the installed version is below the service's required version for the settings
' year. Suspended accounts are turned away. SOAP faults and all other exceptions each show their
' own message.
Option Strict On
Imports RenbeTix.PSR
Imports Reports.AppState
Namespace RenbeTix
Public Class frmRmUserSignIn


    Private Sub frmRmUserSignIn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Prefills the name saved after the last successful sign-in. An empty default leaves the
        ' box blank, so Activated then focuses the user name instead of the password.
        txtUserName.Text = Session2.SettingsStore.GetSetting("Remote", "User Name", "")
    End Sub

    Private Sub frmRmUserSignIn_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If txtUserName.Text.Length = 0 Then
            txtUserName.Focus()
        Else
            txtPassword.Focus()
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Cursor.Current = Cursors.WaitCursor
        ' The service object is created only once and kept in AppSession, so later sign-ins reuse
        ' it.
        If IsNothing(AppSession.Service) Then
            AppSession.Service = New RenbeTix.PSR.Service()
        End If

        Dim user As cUser
        Dim m As String

        Try
            user = AppSession.Service.User_SignIn(txtUserName.Text, txtPassword.Text)
            ' Only BadSignIn and OK are handled. Any other result changes neither AppSession nor
            ' DialogResult, so the dialog stays open.
            Select Case CType(user.Result, RenbeTix.PSR.Result)

                Case Result.BadSignIn
                    AppSession.CurrentUserValid = False
                    AppSession.CurrentUser = Nothing
                    m = "You did not enter a valid user name or the password was incorrect."
                    MessageBox.Show(m, "Invalid User Name or Password", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtUserName.Focus()

                Case RenbeTix.PSR.Result.OK
                    Session2.SettingsStore.SaveSetting("Remote", "User Name", txtUserName.Text)

                    ' Check for version
                    m = AppSession.Service.CheckRequiredVersion(Session2.SettingsStore.Year)
                    ' The required version is fetched again for this comparison, while m keeps the
                    ' earlier result for the message text.
                    If Session2.SettingsStore.Version < AppSession.Service.CheckRequiredVersion(Session2.SettingsStore.Year) Then
                        m = "In order to take full advantage of the Remote Data Service you need to update RenbeTix Payroll to version " & m & " or higher."
                        MessageBox.Show(m, "Update", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If

                    ' Check for suspended account
                    If user.Status = PSR.Status.Suspended Then
                        m = "Your account has been temporarily suspended. Please contact RenbeTix."
                        MessageBox.Show(m, "Account Unavailable", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        AppSession.CurrentUserValid = False
                        AppSession.CurrentUser = Nothing
                        ' Assigning DialogResult closes the modal dialog. Cancel tells the caller
                        ' that sign-in did not complete even though the credentials were accepted.
                        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                    Else
                        AppSession.CurrentUserValid = True
                        AppSession.CurrentUser = user
                        Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    End If

            End Select
            Cursor.Current = Cursors.Default

        Catch ex As System.Web.Services.Protocols.SoapException
            ' SoapException is raised when the server replies with a SOAP fault, so this message
            ' points to the data service rather than the connection.
            m = "Unable to connect to the database."
            m += vbCrLf & vbCrLf
            m += "The Remote Data System is temporarily unavailable."
            MessageBox.Show(m)

        Catch ex As Exception
            ' Any other failure, such as a network error, ends up here. DialogResult is not set,
            ' so the user can retry.
            m = "Unable to connect to the server. This could be because the server is temporarily down or it could be that your internet connection has failed."
            MessageBox.Show(m, "Server Unavailable", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    Private Sub txt_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPassword.KeyPress, txtUserName.KeyPress

        ' Character code 13 is Enter. With the user's tab-on-Enter setting, focus moves to the
        ' next control, and Handled suppresses the default key handling. And evaluates both
        ' operands.
        If (Convert.ToInt32(e.KeyChar) = 13 And Session2.User.Setting_TabOnEnter) Then
            RenbeTix.Support.cGen.SendTab()
            e.Handled = True
        End If

    End Sub

    Private Sub HelpLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles HelpLink.LinkClicked
        ShowHelp()
    End Sub

    Private Sub frmRmUserSignIn_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled keeps the help request from also reaching parent controls.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        RenbeTix.Support.cGen.ShowHelpTopic(MainForm, "RmRemote")
    End Sub

End Class
End Namespace
