#Region " Imports "
Imports RenbeTix.Support
#End Region

Namespace RenbeTix
''' <summary>
''' Sets a password where none is stored yet: the system password (Program "Control"), the
''' company password (company "Control") or the user's own password (a new user's first logon,
''' or the Administrator still on the default password). Yes means the new password is saved;
''' Cancel gives No.
''' </summary>
Public Class frmMainPasswordNew

#Region " Create Instance "
	Private menuPasswordType As cEnum.PasswordType

	Friend Sub New(ByVal pPasswordType As RenbeTix.Support.cEnum.PasswordType)
		MyBase.New()

		InitializeComponent()

		Me.menuPasswordType = pPasswordType

		Me.Height = Me.btnOK.Top + Me.btnOK.Height + 50
	End Sub
#End Region

	Private Sub frmMainPasswordNew_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Select Case Me.menuPasswordType
			Case RenbeTix.Support.cEnum.PasswordType.System
				Me.lblHeading.Text = "Enter and verify a new system password.  The system password will be required for any user to run the program."

			Case RenbeTix.Support.cEnum.PasswordType.Company
				Me.lblHeading.Text = "Enter and verify a new company password for '" & AppState.Company.Name & "'."

			Case Else
				Me.lblHeading.Text = "User name:  " & User.DisplayName & Chr(13) & Chr(10) & "Enter and verify a new password."

		End Select
	End Sub

	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
		Dim strPassword As String
		Dim strMessage As String

		strPassword = Me.txtPassword.Text.ToUpper
		If strPassword <> Me.txtVerify.Text.ToUpper Then
			MessageBox.Show("Verification doesn't match the new password.  Re-enter.", "No Match", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Me.txtPassword.Text = ""
			Me.txtVerify.Text = ""
			Me.txtPassword.Focus()
		ElseIf strPassword = "" Then
			Select Case Me.menuPasswordType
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
			Select Case Me.menuPasswordType
				Case cEnum.PasswordType.System
					Program.SaveSetting("Program", "Control", cGen.EncryptString(strPassword))

				Case cEnum.PasswordType.Company
					AppState.Company.SaveSetting("Program", "Control", cGen.EncryptString(strPassword))

				Case Else
					User.Password = cGen.EncryptString(strPassword)
					Call User.Save(Program.Connection)

			End Select
			Me.DialogResult = DialogResult.Yes
			Me.Close()
		End If
	End Sub

	Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVerify.KeyPress, txtPassword.KeyPress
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
