' Lists the company's current recipients in an order the user picks, and opens the child forms
' that add, change, find, label or report on them. The list is built in PopulateList from a query
' that the sort combo's index selects. PopulateList runs again when the sort changes, when the
' form becomes visible and after a delete. clsPMain.IdSelected carries the recipient to reselect
' between those reloads. Before a child form opens, this form is pushed onto AppState.FormStack.
' PersistSettings writes the sort settings and each row's list position back to the company data
' when the form closes and before the labels or worksheet forms open.
#Region " Imports "
Option Strict On

Imports System.Data.OleDb

Imports Reports
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
#End Region

Namespace RenbeTix
Partial Public Class frmRcSel

#Region " Windows Form Designer generated code "

	''' <summary>
	''' The shared default instance, kept the way VB6 forms had one; DefInstance creates it on
	''' demand.
	''' </summary>
	Shared m_vb6FormDefInstance As frmRcSel
	''' <summary>
	''' True only while the DefInstance getter is constructing, so the constructor knows to register
	''' itself as the default instance.
	''' </summary>
	Shared m_InitializingDefInstance As Boolean

	Public Sub New()
		MyBase.New()

		'This form is an MDI child.
		'This code simulates the VB6 functionality of automatically
		' loading and showing an MDI child's parent.
		If m_vb6FormDefInstance Is Nothing Then
			' Reached when the DefInstance getter is doing the constructing.
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
				' Any exception here is swallowed, such as the null EntryPoint of an assembly with
				' no entry point, and the form then simply isn't the default instance.
				Try
					'For the start-up form, the first instance created is the default instance.
					If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
						m_vb6FormDefInstance = Me
					End If
				Catch
				End Try
			End If
		End If

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		' Making the main form the MDI parent opens this form inside it.
		MyBase.MdiParent = AppState.MainForm

		' These handlers are wired here instead of by Handles, so double-clicking the list does
		' the same thing as the Modify button.
		AddHandler btnDelete.Click, AddressOf btnDelete_Click
		AddHandler btnModify.Click, AddressOf btnModify_Click
		AddHandler lst.DoubleClick, AddressOf btnModify_Click
	End Sub

	''' <summary>
	''' The getter rebuilds the instance when it is missing or disposed; the setter replaces it with
	''' no check.
	''' </summary>
	Public Overloads Shared Property DefInstance() As frmRcSel
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmRcSel
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmRcSel)
			m_vb6FormDefInstance = Value
		End Set
	End Property

#End Region

#Region " Class Level Declarations "
	Private m_Initializing As Boolean
#End Region

#Region " Form Events "

	''' <summary>
	''' Saving here means the sort settings and custom list positions are written each time the form
	''' closes.
	''' </summary>
	Private Sub frmRcSel_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

		PersistSettings()

	End Sub

	Private Sub frmRcSel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

		' Populate combo box with query order options
		cbo.Items.Add("Custom Order")
		' The item order must match the Case numbers in PopulateList, because cbo.SelectedIndex is
		' what picks the query; items 7 to 10 exist only with the Job feature.
		cbo.Items.Add("Last Name, Alphabetically")
		cbo.Items.Add("First Name, Alphabetically")
		cbo.Items.Add("Federal EIN")
		cbo.Items.Add("Social Security Number")
		cbo.Items.Add("Postal Code")
		cbo.Items.Add("Form 1099 Type")
		If AppState.Program.Feature(ProgramFeature.Job) Then
			cbo.Items.Add("Default Department")
			cbo.Items.Add("Default Job Code")
			cbo.Items.Add("Default Job Class")
			cbo.Items.Add("Default Job Category")
		End If

		' Set to user-defined settings 
		cbo.SelectedIndex = CInt(AppState.Company.GetDatSetting("Recipient", "Sort Order", "1"))
		' Booleans are saved with CStr, so the stored "True" or "False" reads back through CBool,
		' and the default "0" converts to False.
		chk.Checked = CBool(AppState.Company.GetDatSetting("Recipient", "New Position", "0"))
		chkSortLock.Checked = CBool(AppState.Company.GetDatSetting("Recipient", "Sort Lock", "0"))
		' A locked sort disables the sort controls so the order can't be changed.
		lblSort.Enabled = Not chkSortLock.Checked
		cbo.Enabled = Not chkSortLock.Checked
		chk.Enabled = Not chkSortLock.Checked

		cboFormType.Items.Clear()
		' The combo shows each cListItem's Display text, and its Id holds the Form1099Type value.
		cboFormType.DisplayMember = "Display"

		cboFormType.Items.Add(New cListItem(cGen.Form1099TypeAsString(Form1099Type.Misc), Form1099Type.Misc))
		cboFormType.Items.Add(New cListItem(cGen.Form1099TypeAsString(Form1099Type.Div), Form1099Type.Div))
		cboFormType.Items.Add(New cListItem(cGen.Form1099TypeAsString(Form1099Type.Int), Form1099Type.Int))
		cboFormType.Items.Add(New cListItem(cGen.Form1099TypeAsString(Form1099Type.Radj), Form1099Type.Radj))

		Dim intIndex As Integer
		' Restores the type used for the last add, defaulting to MISC.
		Dim floLastFormType As Form1099Type = CType(CInt(AppState.Company.GetDatSetting("Recipient", "Last Type Added", CStr(CInt(Form1099Type.Misc)))), Form1099Type)
		For intIndex = 0 To cboFormType.Items.Count - 1
			If CType(cboFormType.Items(intIndex), cListItem).Id = floLastFormType Then
				cboFormType.SelectedIndex = intIndex
				Exit For
			End If
		Next

		' If the stored type matches none of the four items, the first item is used.
		If cboFormType.SelectedIndex = -1 Then
			cboFormType.SelectedIndex = 0
		End If

		m_Initializing = False
	End Sub
#End Region

#Region " Button Events "
	Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click

		Me.Close()

	End Sub


	Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
		Dim tspModDefOptions As Recipient

		Dim boolOK As Boolean = False
		' The eight permissions 128 to 135 are checked in turn (i = 0 gives 128, i = 7 gives 135),
		' and any one of them allows adding.
		Dim intFirstPermission As Integer = 128
		For i As Integer = 0 To 7
			If AppState.Permissions.Checked(CType(intFirstPermission + i, UserPermission)) Then
				boolOK = True
				Exit For
			End If
		Next i

		If Not boolOK Then
			' Restores the normal cursor before the message box appears.
			Cursor.Current = Cursors.Default
			Dim strMessage As String = "You don't have permission to add a recipient.  See your system administrator."
			MessageBox.Show(strMessage, "No Permission", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Return
		End If

		' Determine the id of the next 1099 recipient to be entered.
		Dim intDefaultIdDpJ1J2J3 As Integer = CInt(AppState.Company.GetDatSetting("Recipients", "Id Default", "0"))
		Dim strState As String = AppState.Company.GetDatSetting("Address", "State", "")
		Dim formType1099 As Form1099Type
		formType1099 = CType(CType(cboFormType.SelectedItem, cListItem).Id, Form1099Type)
		Select Case formType1099
			Case Form1099Type.Misc
				intDefaultIdDpJ1J2J3 = CInt(AppState.Company.GetDatSetting("Recipients", "Id Default MISC", "0"))
			Case Form1099Type.Div
				intDefaultIdDpJ1J2J3 = CInt(AppState.Company.GetDatSetting("Recipients", "Id Default DIV", "0"))
			Case Form1099Type.Int
				intDefaultIdDpJ1J2J3 = CInt(AppState.Company.GetDatSetting("Recipients", "Id Default INT", "0"))
			Case Form1099Type.Radj
				intDefaultIdDpJ1J2J3 = CInt(AppState.Company.GetDatSetting("Recipients", "Id Default R", "0"))
		End Select

		' The new recipient is built from the chosen form type, that default id and the company's
		' address state.
		tspModDefOptions = New Recipient(formType1099, intDefaultIdDpJ1J2J3, strState)
		AppState.FormStack.Push(Me)
		' Clearing the id means PopulateList reselects no earlier recipient when this form shows
		' again.
		clsPMain.IdSelected = 0

		' Set last form type
		AppState.Company.SetDatSetting("Recipient", "Last Type Added", CStr(CInt(formType1099)))

		' The last type is saved before the child opens, so the next Load preselects it.
		Dim frmChild As New frmRcMod(tspModDefOptions)
		frmChild.Show()


	End Sub

	''' <summary>
	''' Shared by the Modify button and a list double-click; it does nothing when no row is
	''' selected.
	''' </summary>
	Private Sub btnModify_Click(ByVal sender As Object, ByVal e As System.EventArgs)
		If lst.SelectedIndex = -1 Then Exit Sub
		' PopulateList reselects this recipient when the form is shown again.
		clsPMain.IdSelected = CType(lst.SelectedItem, cListItem).Id
		AppState.FormStack.Push(Me)
		Dim frmChild As New frmRcMod(New Recipient(clsPMain.IdSelected))
		frmChild.Show()
	End Sub

	Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs)
		If lst.SelectedIndex = -1 Then Exit Sub
		Dim item As cListItem = CType(lst.SelectedItem, cListItem)
		Dim rc As New Recipient(item.Id)

		' The deletability check comes before the confirmation, so a recipient that can't be
		' deleted is never offered for deletion.
		If Not rc.IsDeletable() Then
			MessageBox.Show("This recipient has Form 1099 payroll records and can't be deleted.  Make the recipient inactive instead.", "Can't Delete Recipient", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			Exit Sub
		End If

		If MessageBox.Show("Are you sure you want to delete " & item.Display & "?", "Delete Recipient", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
			rc.Delete()
			' If IdSelected still holds the deleted id, no row matches it and the reload falls
			' back to the first row.
			PopulateList()
		End If
	End Sub

	Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
		AppState.FormStack.Push(Me)
		Dim frmChild As New frmRcFind()
		frmChild.Show()
	End Sub

	Private Sub btnInactive_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInactive.Click
		AppState.FormStack.Push(Me)

		' The same form class serves both the inactive and archive lists; the Status argument
		' picks which one.
		Dim frmChild As New frmRcSelInactive(RenbeTix.Support.cEnum.Status.Inactive)
		frmChild.Show()
	End Sub

	Private Sub btnArchive_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnArchive.Click
		AppState.FormStack.Push(Me)

		Dim frmChild As New frmRcSelInactive(RenbeTix.Support.cEnum.Status.Archive)
		frmChild.Show()
	End Sub
#End Region

#Region " Other Control Events "

	Private Sub cbo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo.SelectedIndexChanged
		' Only Custom Order allows manual reordering, so the up/down buttons and the chk box are
		' available only at index 0.
		If cbo.SelectedIndex = 0 Then
			chk.Visible = True
			rptUp.Enabled = True
			rptDown.Enabled = True
		Else
			chk.Visible = False
			rptUp.Enabled = False
			rptDown.Enabled = False
		End If

		'Populate list with recipients
		PopulateList()
	End Sub

	Private Sub frmRcSel_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
		' Reloads the list each time the form becomes visible, so it reflects the database at that
		' moment.
		If CType(sender, Form).Visible Then
			PopulateList()
		End If
	End Sub

#End Region

#Region " Workers "
	''' <summary>
	''' Builds the query as SELECT + FROM + WHERE + ORDER BY. Index 1, for example, gives "SELECT
	''' aRc.Id, ... FROM aRc WHERE aRc.Status =&lt;n&gt; ORDER BY LastName, FirstName, MiddleName",
	''' where n is the numeric value of Status.Current.
	''' </summary>
	Private Sub PopulateList()

		' Exit this event if the form is initializing.
		If m_Initializing Then Exit Sub

		'Order By Choices
		'0 = Custom Order
		'1 = Last Name, Alphabetically
		'2 = First Name, Alphabetically
		'3 = Federal EIN
		'4 = Social Security Number
		'5 = Postal Code

		' Declarations
		Dim sqlcmd As OleDbCommand
		Dim rdr As OleDbDataReader
		Dim intId As Integer
		Dim strSelect As String = ""
		Dim strFrom As String = ""
		Dim strWhere As String = ""
		Dim strOrderBy As String = ""

		' Build Select Statement
		strSelect = "SELECT aRc.Id, FormType, Prefix, LastName, FirstName, MiddleName, Suffix "
		' Only current recipients are listed, since the inactive and archive statuses have their
		' own forms.
		strWhere = "WHERE aRc.Status =" & Status.Current & " "
		Select Case cbo.SelectedIndex
			Case 0 ' Custom Order
				strFrom = "FROM aRc "
				' ListPosition holds the order that PersistSettings last wrote.
				strOrderBy = "ORDER BY ListPosition"

			Case 1 ' Last Name, Alphabetically
				strFrom = "FROM aRc "
				strOrderBy = "ORDER BY LastName, FirstName, MiddleName"

			Case 2 ' First Name, Alphabetically
				strFrom = "FROM aRc "
				strOrderBy = "ORDER BY FirstName, MiddleName, LastName"

			Case 3 ' Federal EIN
				strFrom = "FROM aRc "
				strOrderBy = "ORDER BY FederalEIN"

			Case 4 ' Social Security Number
				strFrom = "FROM aRc "
				strOrderBy = "ORDER BY SSAN"

			Case 5 ' Postal Code
				strFrom = "FROM aRc "
				strOrderBy = "ORDER BY PostalCode, LastName, FirstName, MiddleName"

			' Cases 6 to 10 follow the extra combo items. The joins are inner joins, so a
			' recipient with no matching default department or job row drops out of the list in
			' those orders.
			Case 6 ' Form 1099 Type
				strFrom = "FROM aRc "
				strOrderBy = "ORDER BY FormType, LastName, FirstName, MiddleName"

			Case 7 ' Default Department
				strFrom = "FROM aDp INNER JOIN aRc ON aDp.Id = aRc.IdDp "
				strOrderBy = "ORDER BY aDp.ListPosition, LastName, FirstName, MiddleName"

			Case 8 ' Default Job Code (J1)
				strFrom = "FROM aJ1 INNER JOIN aRc ON aJ1.Id = aRc.IdJ1 "
				strOrderBy = "ORDER BY aJ1.ListPosition, LastName, FirstName, MiddleName"

			Case 9  ' Default Job Classification (J2)
				strFrom = "FROM aJ2 INNER JOIN aRc ON aJ2.Id = aRc.IdJ2 "
				strOrderBy = "ORDER BY aJ2.ListPosition, LastName, FirstName, MiddleName"

			Case 10 ' Default Job Category (J3)
				strFrom = "FROM aJ3 INNER JOIN aRc ON aJ3.Id = aRc.IdJ3 "
				strOrderBy = "ORDER BY aJ3.ListPosition, LastName, FirstName, MiddleName"

		End Select

		' Set the select statement and execute the query
		sqlcmd = New OleDbCommand
		sqlcmd.Connection = AppState.Company.Connection
		sqlcmd.CommandText = strSelect & strFrom & strWhere & strOrderBy
		rdr = sqlcmd.ExecuteReader

		' Clear list box
		lst.Items.Clear()
		lst.DisplayMember = "Display"

		' Create individual items
		Dim strSb As String = ""
		Dim intIndex As Integer
		While rdr.Read
			intId = CInt(rdr.Item("Id"))
			' The name is formatted without prefix or suffix; the prefix and suffix columns are
			' selected but not shown.
			strSb = cGen.FormatName(FormatName.FullNoPreSuf, _
				CStr(rdr.Item("FirstName")), CStr(rdr.Item("MiddleName")), CStr(rdr.Item("LastName")), "", "" _
			)
			' Each row gets a type tag and a tab in front of the name, for example "MISC", a tab,
			' then the name.
			Select Case CType(rdr.Item("FormType"), Form1099Type)
				Case Form1099Type.Misc
					strSb = "MISC" & ChrW(9) & strSb
				Case Form1099Type.Int
					strSb = "INT" & ChrW(9) & strSb
				Case Form1099Type.Div
					strSb = "DIV" & ChrW(9) & strSb
				Case Form1099Type.Radj
					strSb = "R" & ChrW(9) & strSb
			End Select
			intIndex = lst.Items.Add(New cListItem(strSb, intId))

			' Adjust selected item (record) if necessary.
			If intId = clsPMain.IdSelected Then
				lst.SelectedIndex = intIndex
			End If
		End While

		' Close the reader
		rdr.Close()

		' Set current index to 1st item if none selected
		' and if listbox contains items.
		If lst.SelectedIndex = -1 AndAlso lst.Items.Count > 0 Then
			lst.SelectedIndex = 0
		End If

		'Check, and disable if neccessary, modify/delete buttons
		If lst.Items.Count = 0 Then
			btnModify.Enabled = False
			btnDelete.Enabled = False
		Else
			btnModify.Enabled = True
			btnDelete.Enabled = True
		End If

		'Set the counter
		lblCount.Text = lst.Items.Count.ToString

		' Enable/Disable Add.. button depending on user's current Employee limit status.
		If AppState.Session.Co.IsAddingEmRcOK(AppState.Session.Pg.EmployeeLimit, ProgramMode.Edit) Then
			btnAdd.Enabled = True
			lnkRcLimit.Visible = False
		Else
			btnAdd.Enabled = False
			lnkRcLimit.Visible = True
		End If

	End Sub

	''' <summary>
	''' Called on close and before opening the labels or worksheet forms.
	''' </summary>
	Private Sub PersistSettings()

		' save the sort order of the list
		AppState.Company.SetDatSetting("Recipient", "Sort Order", CStr(cbo.SelectedIndex))

		'save either add new at top or at bottom 
		AppState.Company.SetDatSetting("Recipient", "New Position", CStr(chk.Checked))

		'save sorted list lock 
		AppState.Company.SetDatSetting("Recipient", "Sort Lock", CStr(chkSortLock.Checked))

		' redefine order within the list box.
		Dim sqlcmd As OleDbCommand
		Dim intIndex As Integer
		Dim strSql As String
		' Every listed row gets its displayed index as ListPosition, whatever the sort order, so
		' the current view becomes the new custom order. For a list of ids 7 then 3, id 7 gets 0
		' and id 3 gets 1. If one update fails, the error is shown and the rows after it keep
		' their old position.
		Try
			For intIndex = 0 To lst.Items.Count - 1
				strSql = "UPDATE aRc SET ListPosition = " & intIndex & " WHERE Id =" & CType(lst.Items(intIndex), cListItem).Id
				sqlcmd = New OleDbCommand(strSql, AppState.Company.Connection)
				sqlcmd.ExecuteNonQuery()
			Next intIndex
		Catch excT As System.Exception
			MessageBox.Show(excT.ToString)
		End Try

	End Sub

	''' <summary>
	''' Only reachable in Custom Order, where rptUp is enabled.
	''' </summary>
	Private Sub MoveUp() Handles rptUp.Click
		Dim intIndex As Integer = lst.SelectedIndex
		If intIndex < 0 Then Exit Sub

		' Remove and insert
		Dim item As cListItem = CType(lst.Items(lst.SelectedIndex), cListItem)
		intIndex -= 1
		If intIndex >= 0 Then
			' Move the item
			lst.Items.RemoveAt(lst.SelectedIndex)
			lst.Items.Insert(intIndex, item)
			lst.SelectedIndex = intIndex
		Else
			' Beeps when the row is already at the top.
			Beep()
		End If

	End Sub

	Private Sub MoveDown() Handles rptDown.Click
		Dim idxSel As Integer = lst.SelectedIndex
		If idxSel < 0 Then Exit Sub

		' Remove and insert
		Dim item As cListItem = CType(lst.Items(lst.SelectedIndex), cListItem)
		idxSel += 1
		If idxSel <= lst.Items.Count - 1 Then
			' Move the item
			lst.Items.RemoveAt(lst.SelectedIndex)
			lst.Items.Insert(idxSel, item)
			lst.SelectedIndex = idxSel
		Else
			' Beeps when the row is already last.
			Beep()
		End If

	End Sub
#End Region

#Region " Help "
	Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

		ShowHelp()

	End Sub

	Private Sub frmRcSel_HelpRequested(ByVal sender As Object, ByVal hlpEvent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested

		' Marking the event handled stops any further processing of the help request once this
		' form's topic is shown.
		hlpEvent.Handled = True
		ShowHelp()

	End Sub

	Private Sub ShowHelp()

		cGen.ShowHelpTopic( _
			AppState.MainForm, _
			"RcRecipient" _
		)

	End Sub

	''' <summary>
	''' The RcNew topic is shown from the link that appears when the recipient limit blocks adding.
	''' </summary>
	Private Sub lnkRcLimit_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkRcLimit.LinkClicked

		cGen.ShowHelpTopic( _
		  AppState.MainForm, _
		  "RcNew" _
		  )
	End Sub

#End Region

#Region " Rev-up Labels Button Click "
	Private Sub btnLabels_Click(ByVal sender As Object, _
	  ByVal e As System.EventArgs) Handles btnLabels.Click

		'
		'	btnRevUpLabels_Click 
		'
		'  Show child Label form.

		'------------------------------------------------------------------

		' Persist sort order.
		PersistSettings()

		AppState.FormStack.Push(Me)
		Dim frmChild As New frmSpLabels(RpIdentifier.Record1099Env)
		frmChild.Show()

	End Sub
#End Region

#Region " Rev-up Worksheet Button Click "
	Private Sub btnWorksheets_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWorksheets.Click
		'
		'	btnWorksheets_Click 
		'
		'  Show Worksheet report selection form.

		'------------------------------------------------------------------

		' Persist sort order.
		PersistSettings()

		AppState.FormStack.Push(Me)
		Dim frmChild As New frmRcWorksheetSel
		frmChild.Show()
	End Sub
#End Region

	Private Sub chkSortLock_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSortLock.CheckedChanged
		lblSort.Enabled = Not chkSortLock.Checked
		cbo.Enabled = Not chkSortLock.Checked
		chk.Enabled = Not chkSortLock.Checked

		' The caption names the action the next click takes.
		If chkSortLock.Checked Then
			chkSortLock.Text = "Unlock"
		Else
			chkSortLock.Text = "Lock"
		End If
	End Sub
End Class 'frmRcSel
End Namespace
