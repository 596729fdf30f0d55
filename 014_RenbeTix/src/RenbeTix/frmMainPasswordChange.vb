' Changes the system, company or user password after the current one is proven. On load the stored
' encrypted value is read from the place matching the password type. Each edit of the old-password
' box compares its encryption with that value and unlocks the new-password fields and OK only
' while they match. btnOK_Click validates the new entry and then writes its encryption back to the
' same place it was read from. DialogResult is Yes after a save and No on Cancel.
#Region " Imports "
Imports RenbeTix.Support
#End Region

Namespace RenbeTix
Public Class frmMainPasswordChange

#Region " Create Instance "
	Private menuPasswordType As cEnum.PasswordType
	''' <summary>
	''' Encrypted current password, set in the load handler. It serves both as the match target and
	''' as the code shown for HELP.
	''' </summary>
	Private mstrPassword As String

	Friend Sub New(ByVal pPasswordType As RenbeTix.Support.cEnum.PasswordType)
		MyBase.New()

		InitializeComponent()

		Me.menuPasswordType = pPasswordType

		' Sizes the form to end 50 pixels below the OK button, as the plain password prompt does.
		Me.Height = Me.btnOK.Top + Me.btnOK.Height + 50
	End Sub
#End Region

	Private Sub frmMainPasswordChange_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Select Case Me.menuPasswordType
			Case RenbeTix.Support.cEnum.PasswordType.System
				Me.lblHeading.Text = "Enter the current system password, then enter and verify a new system password.  The system password will be required for any user to run the program."
				' System and Company both read the "Program"/"Control" setting, from program
				' settings and company settings respectively. btnOK_Click writes to these same
				' keys.
				Me.mstrPassword = Program.GetSetting("Program", "Control", "")

			Case RenbeTix.Support.cEnum.PasswordType.Company
				Me.lblHeading.Text = "Enter the current company password for '" & AppState.Company.Name & "', then enter and verify a new company password."
				Me.mstrPassword = AppState.Company.GetSetting("Program", "Control", "")

			' User and UserNext share every branch in this form: they read and write the signed-in
			' user's Password.
			Case RenbeTix.Support.cEnum.PasswordType.User, RenbeTix.Support.cEnum.PasswordType.UserNext
				Me.lblHeading.Text = "User name:  " & User.DisplayName & Chr(13) & Chr(10) & "Enter your current password, then enter and verify a new password."
				Me.mstrPassword = User.Password

		End Select
	End Sub

	''' <summary>
	''' Runs on every keystroke, so the new-password fields unlock the moment the typed text matches
	''' and lock again on the next change. Clearing the box after HELP raises this event again for
	''' the empty text.
	''' </summary>
	Private Sub txtOld_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOld.TextChanged
		If Me.txtOld.Text.ToUpper = "HELP" Then
			MessageBox.Show("Pass this code to RenbeTix Technical Support -->" & " " & Me.mstrPassword & " " & "<--", "Password Code", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
			Me.txtOld.Text = ""
			Me.txtOld.Focus()
		ElseIf cGen.EncryptString(Me.txtOld.Text) = Me.mstrPassword Then
			Me.lblPassword.Enabled = True
			Me.txtPassword.Enabled = True
			Me.lblVerify.Enabled = True
			Me.txtVerify.Enabled = True
			Me.btnOK.Enabled = True
		Else
			Me.lblPassword.Enabled = False
			Me.txtPassword.Enabled = False
			Me.lblVerify.Enabled = False
			Me.txtVerify.Enabled = False
			Me.btnOK.Enabled = False
		End If
	End Sub

	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
		Dim strPassword As String
		Dim strMessage As String

		' The new password is upper-cased before the comparison and before encryption. For
		' example, "abc" in Password and "ABC" in Verify match and store the same value.
		strPassword = Me.txtPassword.Text.ToUpper
		If strPassword <> Me.txtVerify.Text.ToUpper Then
			MessageBox.Show("Verification doesn't match the new password.  Re-enter.", "No Match", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Me.txtPassword.Text = ""
			Me.txtVerify.Text = ""
			Me.txtPassword.Focus()
		ElseIf strPassword = "" Then
			Select Case Me.menuPasswordType
				' Only System and Company add the hint about turning the requirement off, since
				' that setting is about those two passwords.
				Case RenbeTix.Support.cEnum.PasswordType.System, RenbeTix.Support.cEnum.PasswordType.Company
					strMessage = "The password cannot be blank." & vbCrLf & vbCrLf
					strMessage += "If you don't want to use a password then choose System Settings from the File menu, then choose Password Options and remove the check that requires a password."
				Case Else
					strMessage = "The password cannot be blank."
			End Select
			MessageBox.Show(strMessage, "Invalid Password", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Me.txtPassword.Text = ""
			Me.txtVerify.Text = ""
			Me.txtPassword.Focus()
		ElseIf strPassword.ToUpper = "HELP" Then
			MessageBox.Show("Sorry, you cannot use 'Help' as a password.  Almost anything else will do.", "Invalid Password", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
			Me.txtPassword.Text = ""
			Me.txtVerify.Text = ""
			Me.txtPassword.Focus()
		Else
			' Writes to the same setting or user record that the load handler read from.
			Select Case Me.menuPasswordType
				Case cEnum.PasswordType.System
					Program.SaveSetting("Program", "Control", cGen.EncryptString(strPassword))
					Me.DialogResult = DialogResult.Yes
					Me.Close()

				Case cEnum.PasswordType.Company
					AppState.Company.SaveSetting("Program", "Control", cGen.EncryptString(strPassword))
					Me.DialogResult = DialogResult.Yes
					Me.Close()

				Case cEnum.PasswordType.User, cEnum.PasswordType.UserNext
					User.Password = cGen.EncryptString(strPassword)
					' The user record is persisted immediately through the program's connection,
					' before the form closes.
					Call User.Save(Program.Connection)
					Me.DialogResult = DialogResult.Yes
					Me.Close()

			End Select
		End If
	End Sub

	Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVerify.KeyPress, txtPassword.KeyPress, txtOld.KeyPress
		' Enter in any of the three boxes moves on via cGen.SendTab, so a user can fill old, new
		' and verify without the mouse.
		If Convert.ToInt32(e.KeyChar) = 13 Then
			cGen.SendTab()
			e.Handled = True
		End If
	End Sub

	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		' Flag for program to abort.
		Me.DialogResult = DialogResult.No
		Me.Close()
	End Sub

End Class
End Namespace
