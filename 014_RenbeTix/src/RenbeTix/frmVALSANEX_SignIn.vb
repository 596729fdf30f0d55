Imports Reports
Imports RenbeTix.VALSANEX

Namespace RenbeTix
''' <summary>
''' The dialog closes with DialogResult.OK only after the service accepts the sign-in. The OK button
''' has no DialogResult of its own, so a failed attempt keeps the dialog open for another try.
''' </summary>
Public Class frmVALSANEX_SignIn
#Region " Constructor "
   '  ===============================================================================
   '  -                        ¦ frmVALSANEX_SignIn ¦                                    -
   '  -                ---------------------------------                             -
   '  -  Title dialog box for RenbeTix Time-on-Line Sign In.                          -
   '  ===============================================================================
   Public Sub New()
      MyBase.New()

      '  This call is required by the Windows Form Designer.
      InitializeComponent()

   End Sub
#End Region ' Constructor

#Region " Specific "
   ' ===============================================================================
   '  Form Event Handlers                                                         |
   ' ===============================================================================

   Private Sub OnLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
      '
      '  Fill
      '
      txtUserName.Text = AppState.Session2.SettingsStore.GetSetting("VALSANEX", "User Name", "")

   End Sub

   ''' <summary>
   ''' Activated runs every time the dialog regains focus, not just once. Focus goes to the customer
   ''' number while it is blank, otherwise straight to the password.
   ''' </summary>
   Private Sub OnActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
      '
      '  Set focus to first uninitialized
      '
      If txtUserName.Text.Length = 0 Then
         txtUserName.Focus()
      Else
         txtPassword.Focus()
      End If

   End Sub

   Private Sub OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' ===============================================================================
        '
        '  Purpose:
        '     Hook up RenbeTix.VALSANEX.Service classes, & verify password & user access.
        '
        '  Calls:
        '     VALSANEX.Service.User_LogInPayroll
        '
        '  Assumes:
        '     The web service is active
        '
        ' ===============================================================================

        Dim lc_VALSANEXUser As cUser
        Dim ls_msg As String


        ' ok let them wait
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        '
        '  Hook it up
        '
        If IsNothing(cVALSANEX.Service) Then
            ' The proxy is kept on cVALSANEX and built only on first use, so later sign-ins reuse it.
            cVALSANEX.Service = New RenbeTix.VALSANEX.Service()
        End If

        '
        '  Attempt to log on to the service
        '
        Dim li_CustomerNo As Integer
        Try
            ' CInt throws on an empty or non-numeric customer number. The user is told the number
            ' is invalid, and the service is never called.
            li_CustomerNo = CInt(txtUserName.Text)
        Catch ex As Exception When TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            MessageBox.Show("You did not enter a valid customer number.", "Invalid Customer Number", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtUserName.Focus()
            Exit Sub
        End Try

        Try
            lc_VALSANEXUser = cVALSANEX.Service.User_LogInPayroll( _
            li_CustomerNo, _
            txtPassword.Text)

            ' Only BadSignIn and OK are acted on. Any other Result leaves the dialog open and
            ' shows no message.
            Select Case lc_VALSANEXUser.Result
                Case Result.BadSignIn

                    cVALSANEX.CurrentUserIsValid = False
                    cVALSANEX.CurrentUser = Nothing

                    ls_msg = "You did not enter a valid customer number or "
                    ls_msg = ls_msg & "the password was incorrect."

                    MessageBox.Show(ls_msg, "Invalid Customer Number or Password", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtUserName.Focus()

                Case Result.OK
                    ' The customer number is stored only after a good sign-in, so OnLoad prefills
                    ' the last number that worked.
                    AppState.Session2.SettingsStore.SaveSetting( _
                    "VALSANEX", "User Name", txtUserName.Text)

                    '
                    '  Donate the User to static vars.
                    '
                    cVALSANEX.CurrentUserIsValid = True
                    cVALSANEX.CurrentUser = lc_VALSANEXUser
                    cVALSANEX.Password = txtPassword.Text
                    ' Setting DialogResult on a modal dialog closes it.
                    Me.DialogResult = DialogResult.OK

            End Select

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default


        Catch ex As System.Web.Services.Protocols.SoapException
            ' A SoapException means the service was reached but returned a fault.
            ls_msg = "Unable to connect to the database."
            ls_msg &= vbCrLf & vbCrLf
            ls_msg &= "The Time-on-Line System is temporarily unavailable."
            MessageBox.Show(ls_msg)

        Catch ex As Exception
            ls_msg = "Unable to connect to the server. "
            ls_msg &= "This could be because the server is temporarily down "
            ls_msg &= "or it could be that your internet connection has failed."
            ls_msg &= vbCrLf & vbCrLf
            ls_msg &= ex.ToString

            MessageBox.Show(ls_msg, "Server Unavailable", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

    End Sub

    Private Sub KeyPress_EnterToTab(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUserName.KeyPress, txtPassword.KeyPress
        '
        '  Handles enter to tab
        '
        If Convert.ToInt32(e.KeyChar) = 13 And AppState.Session.User.Setting_TabOnEnter Then
            ' Key code 13 is Enter. Handled keeps the key from reaching the text box once focus
            ' has moved on.
            Support.cGen.SendTab()
            e.Handled = True
        End If

    End Sub

    Private Sub LnkClick(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnk.LinkClicked
        Me.ShowHelp()
    End Sub

    Private Sub OnHelpRequested(ByVal sender As Object, ByVal evt As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        evt.Handled = True ' Stop the original object from getting the F1
        Me.ShowHelp()
    End Sub

    Private Sub ShowHelp()
        Support.cGen.ShowHelpTopic(AppState.MainForm, "VALSANEX")

    End Sub

#End Region ' Specific

End Class
End Namespace
