Imports Reports

Namespace RenbeTix
''' <summary>
''' Sign-in to the 94x e-file service (EfileSession.CurrentCustomerIsValid). The dialog closes with
''' DialogResult.OK only after the service accepts the customer number and password; a failed
''' attempt keeps it open for another try.
''' </summary>
Public Class frmRxTX_US_94x_Signin
#Region " Constructor "
   Public Sub New()
      MyBase.New()

      '  This call is required by the Windows Form Designer.
      InitializeComponent()

   End Sub
#End Region ' Constructor

#Region " Specific "
   Private Sub OnLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
      txtUserName.Text = AppState.Session2.SettingsStore.GetSetting("Efile 94x", "User Name", "")
   End Sub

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
        Dim lo_Customer As Efile94x2.cCustomer
        Dim ls_msg As String

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        EfileSession.Init()

        Try
            lo_Customer = EfileSession.service.Customer_SignIn(txtUserName.Text, txtPassword.Text)

            Select Case lo_Customer.Result
                Case Efile94x2.Result.OK
                    ' The customer number is stored only after a good sign-in, so OnLoad prefills
                    ' the last number that worked.
                    AppState.Session2.SettingsStore.SaveSetting("Efile 94x", "User Name", txtUserName.Text)
                    EfileSession.CurrentCustomer = lo_Customer
                    EfileSession.CurrentCustomerValid = True
                    Me.DialogResult = DialogResult.OK

                Case Else
                    EfileSession.CurrentCustomerValid = False
                    EfileSession.CurrentCustomer = Nothing
                    ls_msg = "You did not enter a valid customer number or "
                    ls_msg = ls_msg & "the password was incorrect."
                    MessageBox.Show(ls_msg, "Invalid Customer Number or Password", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtUserName.Focus()
            End Select

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Catch ex As System.Web.Services.Protocols.SoapException
            ' A SoapException means the service was reached but returned a fault.
            ls_msg = "The e-file service is temporarily unavailable."
            MessageBox.Show(ls_msg)

        Catch ex As Exception
            ls_msg = "Unable to connect to the server. "
            ls_msg &= "This could be because the server is temporarily down "
            ls_msg &= "or it could be that your internet connection has failed."
            ls_msg &= vbCrLf & vbCrLf
            ls_msg &= ex.ToString

            MessageBox.Show(ls_msg, "Server Unavailable", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    Private Sub KeyPress_EnterToTab(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUserName.KeyPress, txtPassword.KeyPress
        If Convert.ToInt32(e.KeyChar) = 13 And AppState.Session.User.Setting_TabOnEnter Then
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
        Support.cGen.ShowHelpTopic(AppState.MainForm, "RpTX_US_94x_Efile")
    End Sub

#End Region ' Specific

End Class
End Namespace
