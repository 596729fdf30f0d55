' Asks for the system or company password and tells the caller through DialogResult whether to go
' on: Yes on a match, and No on Cancel or after the allowed misses. The caller supplies the stored
' encrypted value. btnOK_Click encrypts what was typed and compares it with that value, while the
' load handler only sets the heading. Typing HELP shows the stored code instead of checking it.
#Region " Imports "
Imports RenbeTix.Support
#End Region

Namespace RenbeTix
Public Class frmMainPassword

#Region " Create Instance "
	''' <summary>
	''' Attempts left before the form gives up. Starting at 3, the first and second misses show an
	''' error and the third closes the form with No and no message.
	''' </summary>
	Private mintPasswordCountdown As Integer = 3
	Private menuPasswordType As cEnum.PasswordType
	Private mstrDisplayName As String
	Private mstrPassword As String

	Friend Sub New(ByVal pPasswordType As RenbeTix.Support.cEnum.PasswordType, ByVal pPassword As String, Optional ByVal pDisplayName As String = "")
		MyBase.New()

		InitializeComponent()

		Me.menuPasswordType = pPasswordType
		Me.mstrPassword = pPassword
		Me.mstrDisplayName = pDisplayName

		' Sizes the form to end 50 pixels below the OK button, overriding the designer height.
		Me.Height = Me.btnOK.Top + Me.btnOK.Height + 50
	End Sub
#End Region

	Private Sub frmMainPassword_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Select Case Me.menuPasswordType
			Case RenbeTix.Support.cEnum.PasswordType.System
				Me.lblHeading.Text = "Enter the system password."

			Case RenbeTix.Support.cEnum.PasswordType.Company
				' DisplayName defaults to an empty string, so a Company prompt built without it
				' ends at the line break.
				Me.lblHeading.Text = "Enter the company password for" & Chr(13) & Chr(10) & Me.mstrDisplayName

		End Select
	End Sub

	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
		Dim strMessage As String

		' HELP is matched in any letter case and checked before encryption, so it can never count
		' as a miss.
		If Me.PasswordBox.Text.ToUpper = "HELP" Then
			MessageBox.Show("Pass this code to RenbeTix Technical Support -->" & " " & Me.mstrPassword & " " & "<--", "Password Code", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
			Me.PasswordBox.Text = ""
			Me.PasswordBox.Focus()
		ElseIf cGen.EncryptString(Me.PasswordBox.Text) = Me.mstrPassword Then
			Me.DialogResult = DialogResult.Yes
			Me.Close()
		Else
			Me.mintPasswordCountdown -= 1
			If Me.mintPasswordCountdown <= 0 Then
				Me.DialogResult = DialogResult.No
				Me.Close()
			Else
				strMessage = "The password you entered is incorrect.  Please enter the correct password."
				MessageBox.Show(strMessage, "Invalid Password", MessageBoxButtons.OK, MessageBoxIcon.Error)
				Me.PasswordBox.Text = ""
				Me.PasswordBox.Focus()
			End If
		End If
	End Sub

	Private Sub PasswordBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles PasswordBox.KeyPress
		' Character 13 (Enter) is passed to cGen.SendTab and marked handled so the box never
		' receives it.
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
