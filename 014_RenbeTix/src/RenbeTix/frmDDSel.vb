' Lets the user choose a direct deposit originator and either the current company alone or several
' companies, saves that choice, and opens frmDDProcess. Load reads the last originator and company
' option from settings, fills the combo through clsDDSupport, and then lists companies. mb_CanSet
' keeps LoadCompanies idle until both controls are ready, because filling the combo raises
' SelectedIndexChanged. mi_PrevOriginator follows the combo and is what gets saved and passed on.
' UpdateOKButton runs again after each change to the originator, the mode or the checks.
Option Strict On
Option Explicit On 

Imports System.Data.OleDb
Imports RenbeTix.Support.cEnum

Namespace RenbeTix
Public Class frmDDSel
	''' <summary>
	''' When False, LoadCompanies does nothing. It is cleared around combo refills so that the
	''' SelectedIndexChanged they raise does not query companies too early.
	''' </summary>
	Dim mb_CanSet As Boolean
	Dim mi_PrevOriginator As Integer


	Private Sub frmDDSel_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		' Pops AppState.FormStack when the form closes. btnOK_Click and btnOrg_Click push this
		' form onto that stack.
		AppState.FormStack.Pop()
	End Sub

	Private Sub frmDDSel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		mb_CanSet = False

		'Get last selected originator
		mi_PrevOriginator = CInt(AppState.Program.GetSetting("Direct Deposit", "Last Originator", "0"))


		'Load the originator list
		clsDDSupport.FillDDOrgCombo(Me.cboOriginator, mi_PrevOriginator)

		'Company name for origin
		txtCoName.Text = AppState.Company.Name

		'Company option
		If CInt(AppState.Program.GetSetting("Direct Deposit", "Company Option", CStr(DDCoOption.One))) = DDCoOption.One Then
			' CheckedChanged calls UpdateOKButton, which reads the combo's selected item, so the combo must
			' be filled before this.
			Me.rdoOne.Checked = True
		Else
			Me.rdoMany.Checked = True
		End If

		' Set only after the combo and the mode are in place, so the LoadCompanies call below is
		' the first one that actually loads companies.
		mb_CanSet = True
		LoadCompanies()


	End Sub

	''' <summary>
	''' Stores the originator and mode as settings and then updates aCompany. In single mode only
	''' the current company is marked included with the chosen originator. In multiple mode each
	''' listed company is updated according to its check mark.
	''' </summary>
	Private Sub SaveOptions()
		Dim lco_Cmd As New OleDbCommand
		lco_Cmd.Connection = AppState.Program.Connection

		'Save setttings...
		AppState.Program.SaveSetting("Direct Deposit", "Last Originator", CStr(mi_PrevOriginator))

		Try
			If Me.rdoOne.Checked Then
				'Save the option
				AppState.Program.SaveSetting("Direct Deposit", "Company Option", CStr(DDCoOption.One))

				'Update the info for single company selection (no need to enumerate the list)
				AppState.Program.Connection.Open()
				lco_Cmd.CommandText = "UPDATE aCompany SET DDInclude = 1, IdDDOriginator = " & CStr(mi_PrevOriginator) & " WHERE Id = " & CStr(AppState.Company.Id)
				lco_Cmd.ExecuteNonQuery()

			Else
				'Save the option
				AppState.Program.SaveSetting("Direct Deposit", "Company Option", CStr(DDCoOption.Many))

				'Update the info for multiple company selection
				AppState.Program.Connection.Open()
				Dim I As Integer
				For I = 0 To lst.Items.Count - 1
					If lst.GetItemCheckState(I) = CheckState.Checked Then
						lco_Cmd.CommandText = "UPDATE aCompany SET DDInclude = 1, IdDDOriginator = " & CStr(mi_PrevOriginator) & " WHERE Id = " & CStr(CType(lst.Items(I), cListItem).Id)
					Else
						' Unchecked companies are excluded but keep their earlier IdDDOriginator.
						lco_Cmd.CommandText = "UPDATE aCompany SET DDInclude = 0 WHERE Id = " & CStr(CType(lst.Items(I), cListItem).Id)
					End If
					lco_Cmd.ExecuteNonQuery()
				Next
			End If

		Finally
			' Open is called inside the Try, so this check avoids calling Close on a connection
			' that never opened.
			If AppState.Program.Connection.State = ConnectionState.Open Then
				AppState.Program.Connection.Close()
			End If
		End Try
	End Sub

	Private Sub cboOriginator_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboOriginator.SelectedIndexChanged
		' This also fires while FillDDOrgCombo fills the combo or inserts its placeholder, so
		' mi_PrevOriginator can become 0.
		mi_PrevOriginator = CType(cboOriginator.SelectedItem, cListItem).Id

		LoadCompanies()
	End Sub


	Private Sub rdoOne_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoOne.CheckedChanged, rdoMany.CheckedChanged
		If Me.rdoOne.Checked Then
			txtCoName.Enabled = True
			lst.Enabled = False
		Else
			lst.Enabled = True
			txtCoName.Enabled = False
		End If
		UpdateOKButton()
	End Sub

	Private Sub LoadCompanies()
		If Not mb_CanSet Then Exit Sub

		Dim lco_Cmd As OleDbCommand
		Dim lco_Adp As OleDbDataAdapter
		Dim ldt As DataTable
		Dim ldr As DataRow
		Dim lb_IsChecked As Boolean
		Dim li_OriginatorId As Integer

		'Get the selected originator
		li_OriginatorId = CType(cboOriginator.SelectedItem, cListItem).Id

		'Load companies into listbox (based on selected originator)
		Me.lst.Items.Clear()
		' Id 0 is the placeholder from FillDDOrgCombo, so the list stays empty and UpdateOKButton
		' disables OK.
		If li_OriginatorId <> 0 Then  'None Selected
			AppState.Program.Connection.Open()

			Try
				lco_Cmd = New OleDbCommand
				lco_Cmd.Connection = AppState.Program.Connection
				lco_Cmd.CommandText = "SELECT Id, Name, IdDDOriginator, DDInclude FROM aCompany WHERE Status = " & CStr(1) & " ORDER BY Name"
				lco_Adp = New OleDbDataAdapter
				lco_Adp.SelectCommand = lco_Cmd
				ldt = New DataTable
				lco_Adp.Fill(ldt)
			Finally
				If AppState.Program.Connection.State = ConnectionState.Open Then
					AppState.Program.Connection.Close()
				End If
			End Try

			lst.DisplayMember = "Display"
			For Each ldr In ldt.Rows
				' A company is listed only if the user holds WriteChecks or ChecksOnly permission
				' in it. It starts checked when it is already assigned to this originator and
				' included. For example, IdDDOriginator 3 with DDInclude 1 is checked when
				' originator 3 is selected but not when originator 4 is.
				Dim lo_CoPerm As New RenbeTix.Common.cPermissions(AppState.Program.Connection, CInt(ldr("Id")), AppState.User.Id)
				If lo_CoPerm.Checked(UserPermission.WriteChecks) Or lo_CoPerm.Checked(UserPermission.ChecksOnly) Then
					If CInt(ldr("IdDDOriginator")) = li_OriginatorId And CBool(ldr("DDInclude")) Then
						lb_IsChecked = True
					Else
						lb_IsChecked = False
					End If
					lst.Items.Add(New cListItem(CStr(ldr("Name")), CInt(ldr("Id"))), lb_IsChecked)
				End If
			Next ldr
		End If

		UpdateOKButton()
	End Sub

	Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
		Me.Close()
	End Sub

'======================================================================================================
' Housekeeping
'======================================================================================================
	Private Sub UpdateOKButton()
			' OK needs a real originator, meaning its Id is not 0. Single mode then also needs
			' ChecksOnly or WriteChecks in AppState.Permissions, and multiple mode needs at least
			' one checked company.
			If CType(Me.cboOriginator.SelectedItem, cListItem).Id = 0 Or Me.cboOriginator.SelectedIndex = -1 Then
				Me.btnOK.Enabled = False
			ElseIf Me.rdoOne.Checked Then
				If AppState.Permissions.Checked(UserPermission.ChecksOnly) Or AppState.Permissions.Checked(UserPermission.WriteChecks) Then
					Me.btnOK.Enabled = True
				Else
					Me.btnOK.Enabled = False
				End If
			ElseIf Me.lst.CheckedItems.Count > 0 Then
				Me.btnOK.Enabled = True
			Else
				Me.btnOK.Enabled = False
			End If
	End Sub

	Private Sub lst_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lst.MouseUp
		' Clicking toggles check marks, so the OK state is worked out again afterwards.
		UpdateOKButton()
	End Sub

	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
		Dim lo_frm As frmDDProcess

		' Company rows are updated before frmDDProcess is built with the originator Id and the
		' mode.
		SaveOptions()

		If rdoOne.Checked Then
			lo_frm = New frmDDProcess(mi_PrevOriginator, DDCoOption.One)
		Else
			lo_frm = New frmDDProcess(mi_PrevOriginator, DDCoOption.Many)
		End If
		lo_frm.Show()

		AppState.FormStack.Push(Me)
	End Sub

	Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
		ShowHelp()
	End Sub

	Private Sub frmDDSel_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		hlpevent.Handled = True
		ShowHelp()
	End Sub

	Private Sub ShowHelp()
		RenbeTix.Support.cGen.ShowHelpTopic(AppState.MainForm, "DDProcessing")
	End Sub

	Private Sub btnOrg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrg.Click
		' Users without Setting_ModifyDDOriginator get a warning, and the originator editor does
		' not open.
		If Not AppState.Session.User.Setting_ModifyDDOriginator Then
			Dim lThisMessage As String
			lThisMessage = "You do not have permission to change direct deposit originators. Check with your administrator"
			MessageBox.Show(lThisMessage, "No Permission", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			Exit Sub
		End If
		AppState.FormStack.Push(Me)
		Dim lo_Frm As New frmDDOrgSel

		lo_Frm.ShowDialog()
		lo_Frm.Dispose()
		' The editor may change the Last Originator setting or the originator list, so both are
		' read again. mb_CanSet is cleared during the refill so that companies load only once
		' afterwards.
		mi_PrevOriginator = CInt(AppState.Program.GetSetting("Direct Deposit", "Last Originator", "0"))

		mb_CanSet = False
		clsDDSupport.FillDDOrgCombo(cboOriginator, mi_PrevOriginator)
		mb_CanSet = True

		LoadCompanies()
	End Sub

	Private Shared _Instance As frmDDSel
	Private Shared IsInstanceCreated As Boolean
	''' <summary>
	''' The form becomes the shared instance when DefInstance creates it (IsInstanceCreated is True)
	''' or when its type declares the assembly entry point. It always opens as an MDI child of
	''' AppState.MainForm.
	''' </summary>
	Public Sub New()
		MyBase.New()

		If _Instance Is Nothing Then
			If IsInstanceCreated Then
				_Instance = Me
			Else
				Try
					If Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
						_Instance = Me
					End If
				Catch
				End Try
			End If
		End If

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		Me.MdiParent = AppState.MainForm
	End Sub
	Public Shared Property DefInstance() As frmDDSel
		Get
			' A new form is built when none exists or the previous one has been disposed. The flag
			' is set only for that one construction.
			If _Instance Is Nothing OrElse _Instance.IsDisposed Then
				IsInstanceCreated = True

				_Instance = New frmDDSel()
				IsInstanceCreated = False
			End If

			Return _Instance
		End Get
		Set(ByVal value As frmDDSel)
			_Instance = value
		End Set
	End Property
End Class
End Namespace
