#Region " Namespaces "
Imports RenbeTix.Support.cEnum
#End Region

Namespace RenbeTix
''' <summary>
''' Add/edit dialog for one user. Unlike most dialogs, pressing OK writes the user to the database
''' before the form closes.
''' </summary>
Public Class frmUserMod
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

#End Region

#Region " Members "
	Private mvarUser As Common.cUser
#End Region

#Region " Friend Sub LoadUser(User) "
	''' <summary>
	''' Call this after construction. It binds the form to the user object, sets the controls from
	''' it and shows the form non-modally. An Id of 0 means a new user.
	''' </summary>
	Friend Sub LoadUser(ByVal MyUser As Common.cUser)
		'*******************************************************************************
		'*
		'*   Function......:  LoadUser(MyUser)
		'*   Purpose.......:  Initializes form.
		'*   Notes.........:
		'*     Inputs......:  MyUser--User object
		'*     Outputs.....:
		'*     Returns.....:  None
		'*     Sets........:
		'*     Modifies....:
		'*     Raises......:
		'*   Calls.........:
		'*
		'*******************************************************************************

		' Set member to the user,
		mvarUser = MyUser

		If mvarUser.Id = 0 Then
			' Adding a new user,
			Me.Text = " Add a New User"
			lblPassword.Visible = True
			txtPassword.Visible = True
			' New users start with the same password that the Reset Password button sets.
			txtPassword.Text = "PASSWORD"
		Else
			' Modifying an existing user,
			Me.Text = " Modify User"
			lblPassword.Visible = False
			txtPassword.Visible = False
		End If

		' Set the display to the user,
		txtLast.Text = mvarUser.Name.Last
		txtFirst.Text = mvarUser.Name.First
		txtMiddle.Text = mvarUser.Name.Middle
		txtLogon.Text = mvarUser.LogonName
		chkModifySystem.Checked = mvarUser.Setting_Administrator
		chkAddUser.Checked = mvarUser.Setting_AddUser
		chkAddCompany.Checked = mvarUser.Setting_AddCompany
		chkRestoreData.Checked = mvarUser.Setting_RestoreData
		chkRestoreData.Checked = mvarUser.Setting_RestoreData
		chkDDOriginator.Checked = mvarUser.Setting_ModifyDDOriginator

		' A protected user keeps the values it loaded with. OK still saves them, and Reset
		' Password stays enabled.
		If mvarUser.RecordType = RecordType.Protected Then
			' Can not modify a protected user,
			txtLast.Enabled = False
			txtFirst.Enabled = False
			txtMiddle.Enabled = False
			txtLogon.Enabled = False
			chkModifySystem.Enabled = False
			chkAddUser.Enabled = False
			chkAddCompany.Enabled = False
			chkRestoreData.Enabled = False
			chkDDOriginator.Enabled = False
			btnPermissions.Enabled = False
		End If

		' Show the form,
		Me.Show()

	End Sub
#End Region

#Region " Event Handlers "
	Private Sub frmUserMod_Closed(ByVal sender As Object, ByVal e As System.EventArgs) _
	 Handles Me.Closed
		' Runs on every close, balancing the push made before the permissions form opens.
		AppState.FormStack.Pop()
	End Sub
	' btnOK_Click
	Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
	 Handles btnOK.Click
		' The form closes only when the checks pass and the save has run. Otherwise it stays open
		' behind the message.
		If Validate_form() = True Then Me.Close()
	End Sub
	' btnCancel_Click
	Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
	 Handles btnCancel.Click
		Me.Close()
	End Sub
	' btnPermissions_Click
	Private Sub btnPermissions_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
	 Handles btnPermissions.Click
		' The user is saved before the permissions form opens, so a later Cancel here does not
		' undo that save.
		If Validate_form() = True Then
			AppState.FormStack.Push(Me)
			Dim UserPermissions As New frmUserPermissions()
			UserPermissions.MdiParent = AppState.MainForm
			' The permissions form gets the same user object this form edits.
			UserPermissions.LoadUser(mvarUser)
		End If
	End Sub
	' btnPassword_Click
	Private Sub btnPassword_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
	 Handles btnPassword.Click
		' Changes only the in-memory object. It reaches the database only when OK or Company
		' Permissions saves. Cancel discards it.
		mvarUser.Password = Support.cGen.EncryptString("PASSWORD")
		MessageBox.Show( _
		 "The password for this user has been reset to 'PASSWORD'.  " & _
		 "The user will be prompted for a new password at the next logon.", _
		 "Password Reset", MessageBoxButtons.OK, MessageBoxIcon.Information)
	End Sub
	' txtLast_Validating
	' txtFirst_Validating
	' txtMiddle_Validating
	Private Sub txtLast_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
	 Handles txtLast.Validating
		' Runs when focus leaves the box. Help has CausesValidation off, so pressing it does not
		' trigger this.
		If AppState.User.Setting_AutoCapitals = True Then
			txtLast.Text = Support.cGen.ProperNoun(txtLast.Text)
		End If
	End Sub
	Private Sub txtFirst_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
	 Handles txtFirst.Validating
		If AppState.User.Setting_AutoCapitals = True Then
			txtFirst.Text = Support.cGen.ProperNoun(txtFirst.Text)
		End If
	End Sub
	Private Sub txtMiddle_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
	 Handles txtMiddle.Validating
		If AppState.User.Setting_AutoCapitals = True Then
			txtMiddle.Text = Support.cGen.ProperNoun(txtMiddle.Text)
		End If
	End Sub
	' SendTab
	Private Sub SendTab(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
	 Handles txtLast.KeyPress, txtFirst.KeyPress, txtMiddle.KeyPress, _
	  chkModifySystem.KeyPress, _
	  chkAddUser.KeyPress, chkAddCompany.KeyPress, _
	  txtLogon.KeyPress, txtPassword.KeyPress
		' Character 13 is Enter. It is consumed only when tab-on-Enter is turned on.
		If Convert.ToInt32(e.KeyChar) = 13 And AppState.User.Setting_TabOnEnter = True Then
			Support.cGen.SendTab()
			e.Handled = True
		End If
	End Sub
	' SelectAll
	Private Sub SelectAll(ByVal sender As Object, ByVal e As System.EventArgs) _
	 Handles txtLast.GotFocus, txtFirst.GotFocus, txtMiddle.GotFocus, _
	  txtLogon.GotFocus, txtPassword.GotFocus
		DirectCast(sender, TextBox).SelectAll()
	End Sub
	Private Sub txtLast_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
	 Handles txtLast.Click, _
	  txtFirst.Click, txtMiddle.Click, txtLogon.Click, txtPassword.Click
		' A click can place the caret after GotFocus has selected the text, so the selection is
		' made again here.
		DirectCast(sender, TextBox).SelectAll()
	End Sub
#End Region

#Region " Private Function Validate_form() As Boolean "
	''' <summary>
	''' Returns True only after the user has been saved and, if it is the signed-in user, that copy
	''' has been updated.
	''' </summary>
	Private Function Validate_form() As Boolean
		'*******************************************************************************
		'*
		'*   Function......:  Validate_form()
		'*   Purpose.......:  Validates data in form and updates user object.
		'*   Notes.........:
		'*     Inputs......:
		'*     Outputs.....:
		'*     Returns.....:
		'*       Return:    Description:
		'*       True       Form valid and object updated
		'*       False      Form invalid
		'*     Sets........:
		'*     Modifies....:
		'*     Raises......:
		'*   Calls.........:  cUser.Save
		'*
		'*******************************************************************************
		' Validate this form.  If all data is valid, then set the user object and save
		' to the database.

		' Definitions of valid:
		' - The last name and the logon name cannot be zero-length.
		' - The logon name cannot be "Administrator".

		Validate_form = False	' assume failure

		If txtLast.Text.Trim() = "" Or txtLogon.Text.Trim() = "" Then
			' Blank last name or logon name,
			MessageBox.Show( _
			 "Neither the user's last name, nor the logon name, can be blank.", _
			 "Missing Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
		ElseIf txtLogon.Text.Trim().ToUpper() = "ADMINISTRATOR" Then
			' Someone is trying to enter "Administrator" as a name.  This is not
			' allowed to prevent confusion with the name "Administrator" when used
			' by the system for other purposes.
			MessageBox.Show( _
			 "'Administrator' is pre-defined and cannot be used as a logon name.", _
			 "Invalid Logon Name", MessageBoxButtons.OK, MessageBoxIcon.Error)
		Else
			' OK to save this object,
			If mvarUser.Id = 0 Then
				' Adding a new object,
				mvarUser.DateLogon = DateTime.Now
				' Only new users take the typed password. Existing users change it only through
				' Reset Password.
				mvarUser.Password = Support.cGen.EncryptString(txtPassword.Text)
			End If

			' Set the user object properties,
			mvarUser.Name.Last = txtLast.Text
			mvarUser.Name.First = txtFirst.Text
			mvarUser.Name.Middle = txtMiddle.Text
			mvarUser.LogonName = txtLogon.Text
			mvarUser.Setting_Administrator = chkModifySystem.Checked
			mvarUser.Setting_AddUser = chkAddUser.Checked
			mvarUser.Setting_AddCompany = chkAddCompany.Checked
			mvarUser.Setting_RestoreData = chkRestoreData.Checked
			mvarUser.Setting_ModifyDDOriginator = chkDDOriginator.Checked

			' Save the user,
			mvarUser.Save(AppState.Program.Connection)

			' Now, if this is our user, then we need to update the permissions
			' at this level, as well,
			If AppState.User.Id = mvarUser.Id Then
				' This is our user, update copy at this level,
				AppState.User.Name.Last = txtLast.Text
				' Password and DateLogon are not copied to the signed-in copy. Only the names, the
				' logon name and the five settings are.
				AppState.User.Name.First = txtFirst.Text
				AppState.User.Name.Middle = txtMiddle.Text
				AppState.User.LogonName = txtLogon.Text
				AppState.User.Setting_Administrator = chkModifySystem.Checked
				AppState.User.Setting_AddUser = chkAddUser.Checked
				AppState.User.Setting_AddCompany = chkAddCompany.Checked
				AppState.User.Setting_RestoreData = chkRestoreData.Checked
				AppState.User.Setting_ModifyDDOriginator = chkDDOriginator.Checked
			End If

			Validate_form = True	' signal success
		End If
	End Function
#End Region

	Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
	 Handles btnHelp.Click
		Help()
	End Sub
	Private Sub frmUserMod_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
	 Handles MyBase.HelpRequested
		' Marking the event handled stops the default help handling.
		hlpevent.Handled = True
		Help()
	End Sub
	Private Sub Help()
		Support.cGen.ShowHelpTopic(AppState.MainForm, "SysUserMod")
	End Sub
End Class
End Namespace
