' Lets the signed-in user change their password. On load it borrows the logo from a temporary
' sign-in form. On OK it checks that the new password matches its confirmation, then asks the
' session's service to make the change, and closes only if the service reports success.
Imports RenbeTix.Support

Namespace RenbeTix
Public Class frmRmUserPassword

	Private Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' The sign-in form is created only to take its logo image and is disposed right after.
		Dim frmSignIn As New frmRmUserSignIn
		pic.Image = frmSignIn.LogoPicture.Image
		frmSignIn.Dispose()
	End Sub 'Page_Load

	Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
		Dim intUserId As Int32 = AppSession.CurrentUser.Id
		Dim strName As String = cGen.FormatName(cEnum.FormatName.Full, AppSession.CurrentUser.FirstName, "", AppSession.CurrentUser.LastName, "", "")
		Dim boolChanged As Boolean
		' On a mismatch both new-password boxes are cleared, focus returns to the first, and the
		' service is not called.
		If txtNew.Text <> txtConfirm.Text Then
			MessageBox.Show("The password you enter must match the confirmation!", "Confirmation Invalid", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			txtNew.Text = ""
			txtConfirm.Text = ""
			txtNew.Focus()
		Else
			boolChanged = AppSession.Service.User_ChangePassword(intUserId, strName, AppSession.CurrentUser.CustomerNo, txtCurrent.Text, txtNew.Text)
			' A False result leaves the dialog open so the user can try again.
			If boolChanged Then
				MessageBox.Show("Your password has been changed.", "Password Changed", MessageBoxButtons.OK, MessageBoxIcon.Information)
				Me.Close()
			Else
				MessageBox.Show("Your password was not changed.", "Password Change Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
			End If
		End If
	End Sub 'btnOK_Click

	Private Sub KeyPress_Handler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNew.KeyPress, txtCurrent.KeyPress, txtConfirm.KeyPress
		'Make control TAB with ENTER and move to next field
		If Convert.ToInt32(e.KeyChar) = 13 And Global.Reports.AppState.Session.User.Setting_TabOnEnter Then
			cGen.SendTab()
			' Marking the key handled stops the text box from processing the Enter itself.
			e.Handled = True
		End If
	End Sub


End Class
End Namespace
