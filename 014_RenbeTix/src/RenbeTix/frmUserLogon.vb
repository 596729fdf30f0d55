#Region " Imports "
Imports RenbeTix.Support
#End Region

Namespace RenbeTix
''' <summary>
''' The user log-on when the Authorization setting is 3 (user names and passwords): lists the
''' active users of aUser and checks the password of the one chosen. Display returns True once a
''' user has logged on, and AppState.User is then that user; three wrong tries or Cancel return
''' False.
''' </summary>
Public Class frmUserLogon

#Region " Create Instance "
	Private mintPasswordCountdown As Integer = 3

	Friend Sub New()
		MyBase.New()

		InitializeComponent()
	End Sub
#End Region

	Public Function Display() As Boolean
		Return Me.ShowDialog() = DialogResult.Yes
	End Function

	Private Sub frmUserLogon_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim dt As New DataTable
		Dim da As New OleDb.OleDbDataAdapter("SELECT Id FROM aUser", AppState.Program.Connection)
		Dim u As Common.cUser

		da.Fill(dt)
		Me.cboUser.DisplayMember = "DisplayName"
		For Each dr As DataRow In dt.Rows
			u = New Common.cUser(CInt(dr("Id")), AppState.Program.Connection)
			' Deleted users stay in the table; only Active ones can log on.
			If u.Status = Support.cEnum.Status.Active Then Me.cboUser.Items.Add(u)
		Next
		If Me.cboUser.Items.Count > 0 Then Me.cboUser.SelectedIndex = 0
	End Sub

	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
		Dim u As Common.cUser = CType(Me.cboUser.SelectedItem, Common.cUser)

		If u Is Nothing Then Exit Sub
		Me.mintPasswordCountdown -= 1
		' EncryptString("") is "", so a user without a password logs on with an empty entry and is
		' then asked for a new one.
		If cGen.EncryptString(Me.PasswordBox.Text) = u.Password Then
			AppState.User = u
			Me.DialogResult = DialogResult.Yes
			Me.Close()
		ElseIf Me.mintPasswordCountdown <= 0 Then
			Me.DialogResult = DialogResult.No
			Me.Close()
		Else
			MessageBox.Show("The password you entered is incorrect.  Please enter the correct password.", "Invalid Password", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Me.PasswordBox.Text = ""
			Me.PasswordBox.Focus()
		End If
	End Sub

	Private Sub PasswordBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles PasswordBox.KeyPress, cboUser.KeyPress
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
