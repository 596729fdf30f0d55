' Lets the user view, reorder, add, modify and delete the company items of one payroll factor kind
' in a single list form: incomes, taxes, deductions, leave types, checking accounts, 1099
' compensations, and 1099 taxes or deductions. The factor passed to the constructor drives
' everything. Display maps it to a window title, a source table and a sort-setting name, then
' Display_List queries that table into lst. Insert, Modify and the delete routines branch on the
' same factor to open the matching edit dialog or to run usage checks, and each branch reloads the
' list afterward. Reordering changes only the on-screen list until OK, when SortList saves the
' sort option and writes every row's ListPosition back to the table.
Imports RenbeTix.Support
Imports RenbeTix.Database

Namespace RenbeTix
''' <summary>
''' Display runs from the constructor, so the list is already filled before the form is shown inside
''' the main MDI window.
''' </summary>
Public Class frmCoFacSel

	' ========================================================================
	' Module Variables and Properties
	' ========================================================================
	Dim m_fAuth As Boolean
	''' <summary>
	''' Id of the row to reselect after the next reload. Zero means no preference, and then
	''' Display_List selects the first row.
	''' </summary>
	Dim m_ListIdSelect As Integer = 0
	''' <summary>
	''' Fixed at construction. Every Select Case in the form branches on this value, and a factor
	''' with no matching case leaves the table, title and sort-setting name unset.
	''' </summary>
	Dim m_ePyFactor As cEnum.PayrollFactor
	''' <summary>
	''' Name of the table that Display_List reads and SortList updates. Several factors share one
	''' table, for example aCoDed for both taxes and deductions.
	''' </summary>
	Dim m_sTable As String
	''' <summary>
	''' Name of the per-company setting that stores whether the list is sorted alphabetically rather
	''' than by ListPosition.
	''' </summary>
	Dim m_sVar As String
	''' <summary>
	''' Guard that keeps Display_List from querying before m_sTable is set, including the reload
	''' that the chk CheckedChanged handler triggers while Display is still setting up.
	''' </summary>
	Dim m_fLoaded As Boolean
	Private Shared m_VB6FormDefInstance As frmCoFacSel
	Private Shared m_InitializingDefInstance As Boolean
	''' <summary>
	''' The factor argument is used only when a new instance has to be created. An existing,
	''' undisposed instance is returned unchanged, whatever factor it was built with.
	''' </summary>
	Public Shared Property DefInstance(ByVal ae_PyFactor As RenbeTix.Support.cEnum.PayrollFactor) As frmCoFacSel
		Get
			' A disposed form cannot be shown again, so a closed instance is replaced by a fresh
			' one.
			If m_VB6FormDefInstance Is Nothing OrElse m_VB6FormDefInstance.IsDisposed Then
				' Setting this flag makes the constructor register the new form as the shared
				' instance before the assignment on the next line completes.
				m_InitializingDefInstance = True
				m_VB6FormDefInstance = New frmCoFacSel(ae_PyFactor)
				m_InitializingDefInstance = False
			End If
			DefInstance = m_VB6FormDefInstance
		End Get
		Set(ByVal Value As frmCoFacSel)
			' Assigning Nothing here makes the next Get build a new form.
			m_VB6FormDefInstance = Value
		End Set
	End Property
	' ========================================================================
	' Constructors and Destructors
	' ========================================================================
	Public Sub New(ByVal ae_PyFactor As cEnum.PayrollFactor)
		' The shared instance is set here only when none exists yet. A form built directly with
		' New while one already exists stays a separate, independent instance.
		MyBase.New()

		m_ePyFactor = ae_PyFactor

		' Registers this object as the shared instance either when DefInstance is building it or
		' when this form type declares the program's entry point. Otherwise the shared slot is
		' left empty.
		If m_VB6FormDefInstance Is Nothing Then
			If m_InitializingDefInstance Then
				m_VB6FormDefInstance = Me
			Else
				' For the start-up form, the first instance created is the default instance.
				Try
					' Any failure while reading the entry point is swallowed, and the form then
					' simply does not become the shared instance.
					If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
						m_VB6FormDefInstance = Me
					End If
				Catch
				End Try
			End If
		End If

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
		MdiParent = Reports.AppState.MainForm

		' Display needs the designer controls, so it must run after InitializeComponent.
		Display()
	End Sub
	' ========================================================================
	' Private Methods
	' ========================================================================
	Public Sub Display()
		' Clearing the flag first matters because assigning chk.Checked below fires the
		' CheckedChanged handler, whose Display_List call must exit before m_sTable has its final
		' value.
		m_fLoaded = False
		' m_fAuth is read here once. It gates every editing control, and when it is False the
		' Modify button becomes a View button.
		m_fAuth = Reports.AppState.Permissions.Checked(cEnum.UserPermission.PARAM)
		' Set title, buttons and associated variables
		Select Case m_ePyFactor
			' Taxes and deductions share the aCoDed table, and 1099 taxes and deductions share
			' aCoTax. Display_List separates them later with a TaxDed filter. The four 1099
			' compensation kinds likewise share aCoCmp and are split by FormType.
			Case cEnum.PayrollFactor.COINC
				Text = " Company Income List"
				m_sTable = "aCoInc"
				m_sVar = "Company Income Sort"
				grpTech.Visible = Reports.AppState.Program.TechSupport
			Case cEnum.PayrollFactor.COTAX
				Text = " Company Tax List"
				m_sTable = "aCoDed"
				m_sVar = "Company Tax Sort"
				grpTech.Visible = Reports.AppState.Program.TechSupport
			Case cEnum.PayrollFactor.CODED
				Text = " Company Deduction List"
				m_sTable = "aCoDed"
				m_sVar = "Company Deduction Sort"
				grpTech.Visible = Reports.AppState.Program.TechSupport
			Case cEnum.PayrollFactor.CKACT
				Text = " Checking Accounts"
				m_sTable = "aCkAct"
				m_sVar = "Checking Account Sort"
				grpTech.Visible = False
			Case cEnum.PayrollFactor.COLV
				Text = " Leave Types"
				m_sTable = "aCoLv"
				m_sVar = "Leave Type Sort"
				grpTech.Visible = Reports.AppState.Program.TechSupport
			Case cEnum.PayrollFactor.COCMP_MISC
				Text = " Form 1099-MISC Compensations"
				m_sTable = "aCoCmp"
				m_sVar = "Company 1099-MISC Sort"
				grpTech.Visible = False
			Case cEnum.PayrollFactor.COCMP_DIV
				Text = " Form 1099-DIV Compensations"
				m_sTable = "aCoCmp"
				m_sVar = "Company 1099-DIV Sort"
				grpTech.Visible = False
			Case cEnum.PayrollFactor.COCMP_INT
				Text = " Form 1099-INT Compensations"
				m_sTable = "aCoCmp"
				m_sVar = "Company 1099-INT Sort"
				grpTech.Visible = False
			Case cEnum.PayrollFactor.COCMP_R
				Text = " Form 1099-R Compensations"
				m_sTable = "aCoCmp"
				m_sVar = "Company 1099-R Sort"
				grpTech.Visible = False
			Case cEnum.PayrollFactor.COTAX_1099
				Text = " Form 1099 Taxes"
				m_sTable = "aCoTax"
				m_sVar = "Company 1099 Tax Sort"
				grpTech.Visible = False
			Case cEnum.PayrollFactor.CODED_1099
				Text = " Form 1099 Deductions"
				m_sTable = "aCoTax"
				m_sVar = "Company 1099 Deduction Sort"
				grpTech.Visible = False
		End Select

		' The stored value defaults to "False", so a company with no saved setting starts in
		' ListPosition order with reordering enabled.
		chk.Checked = Reports.AppState.Company.GetSetting("Program", m_sVar, "False")
		' The flag is set only after the table and sort-setting name are known, and the explicit
		' Display_List call below then does the real load.
		m_fLoaded = True
		Display_List()
		lblTS_Count.Visible = Reports.AppState.Program.TechSupport
		lblTS_CountData.Visible = Reports.AppState.Program.TechSupport
		' Without permission, the sort checkbox and OK stay disabled, so neither the sort setting
		' nor the positions can be saved.
		chk.Enabled = m_fAuth
		btnOK.Enabled = m_fAuth
		' These two lines run after the CheckedChanged handler and apply the same rule it uses,
		' based on chk and permission.
		rptUP.Enabled = Not chk.Checked And m_fAuth
		' The rule is: Up and Down are enabled only when the user may edit and the list is not
		' sorted alphabetically. Title order would override any manual move.
		rptDown.Enabled = Not chk.Checked And m_fAuth
	End Sub
	Private Sub Display_List()
		' Returns at once during Display's setup, while m_fLoaded is still False.
		If Not m_fLoaded Then Exit Sub
		Dim sql As String
		Dim nCount As Integer

		' The query always selects only Id and Title, which become the text and key of each
		' cListItem.
		sql = "SELECT Id, Title FROM " & m_sTable & " "

		' Tech support users also see rows with DELETED status; everyone else sees only ACTIVE
		' rows.
		If Reports.AppState.Program.TechSupport Then
			sql &= "WHERE (Status = " & cEnum.Status.ACTIVE & " OR Status = " & cEnum.Status.DELETED & ") "
		Else
			sql &= "WHERE Status = " & cEnum.Status.ACTIVE & " "
		End If
		' Special For Taxes and Deductions
		Select Case m_ePyFactor
			' This factor-specific filter narrows a shared table to one kind. For example, COTAX
			' and CODED both read aCoDed and differ only in the TaxDed value appended here.
			Case cEnum.PayrollFactor.COTAX
				sql &= "AND TaxDed = " & cEnum.TaxDeductionKind.TAX & " "
			Case cEnum.PayrollFactor.CODED
				sql &= "AND TaxDed = " & cEnum.TaxDeductionKind.DEDUCTION & " "
			Case cEnum.PayrollFactor.COTAX_1099
				sql &= "AND TaxDed = " & cEnum.TaxDeductionKind.TAX & " "
			Case cEnum.PayrollFactor.CODED_1099
				sql &= "AND TaxDed = " & cEnum.TaxDeductionKind.DEDUCTION & " "
			Case cEnum.PayrollFactor.COCMP_MISC
				sql &= "AND FormType = " & cEnum.Form1099Type.MISC & " "
			Case cEnum.PayrollFactor.COCMP_DIV
				sql &= "AND FormType = " & cEnum.Form1099Type.DIV & " "
				' DIV compensations leave out the record whose Anchor is DIV_SH285, in addition to
				' the form-type filter.
				sql &= "AND Anchor <> " & cEnum.CoCmpAnchor.DIV_SH285 & " "
			Case cEnum.PayrollFactor.COCMP_INT
				sql &= "AND FormType = " & cEnum.Form1099Type.INT & " "
			Case cEnum.PayrollFactor.COCMP_R
				sql &= "AND FormType = " & cEnum.Form1099Type.R & " "
		End Select

		If Not Reports.AppState.Program.TechSupport Then
			' Rows of the CMND_BUTTON record type are hidden except from tech support.
			sql = sql & "AND RecordType <> " & cEnum.RecordType.CMND_BUTTON & " "
		End If

		' The checkbox chooses between alphabetical order and the stored ListPosition order, which
		' is the order SortList writes back.
		If chk.Checked Then
			sql = sql & "ORDER BY Title"
		Else
			sql = sql & "ORDER BY ListPosition"
		End If

		' The reader is declared outside the Try block so the Catch block can close it when the
		' query or a conversion fails partway through.
		Dim r As OleDb.OleDbDataReader = Nothing
		Try
			Dim com As New OleDb.OleDbCommand(sql, Reports.AppState.Company.Connection)
			r = com.ExecuteReader()
			' Items are cListItem objects. The list shows their Display member and keeps the Id
			' for later lookups.
			lst.DisplayMember = "Display"
			lst.Items.Clear()
			While r.Read
				lst.Items.Add(New cListItem(CStr(r.Item("Title")), CInt(r.Item("Id"))))
			End While
			r.Close()
		Catch e As Exception
			' On failure the full exception text is shown, and the list keeps whatever rows were
			' added before the error.
			If r IsNot Nothing AndAlso Not r.IsClosed Then r.Close()
			MsgBox(e.ToString)
		End Try

		' Reselection: if m_ListIdSelect is 42 and row 3 carries Id 42, row 3 is selected. If Id
		' 42 is gone, for example after a hard delete, the fallback below selects row 0.
		If lst.Items.Count > 0 Then
			If m_ListIdSelect = 0 Then
				lst.SelectedIndex = 0
			Else
				For nCount = 0 To lst.Items.Count - 1
					If CType(lst.Items(nCount), cListItem).Id = m_ListIdSelect Then
						lst.SelectedIndex = nCount
						Exit For
					End If
				Next
			End If
			' in case still has no selection
			If lst.SelectedIndex = -1 Then
				' Guarantees a selected row whenever the list is not empty. The Modify and Delete
				' handlers read SelectedItem without checking it.
				lst.SelectedIndex = 0
			End If

			' With rows present, Modify is enabled even without permission. It then opens the item
			' read-only and is labelled View.
			lst.Enabled = True
			btnAdd.Enabled = m_fAuth
			btnDelete.Enabled = m_fAuth
			btnModify.Enabled = True
			If m_fAuth Then
				btnModify.Text = "Modify..."
			Else
				btnModify.Text = "View..."
			End If
		Else
			' With an empty list, only Add can remain enabled, so Modify and Delete never run
			' without a selected item.
			lst.Enabled = False
			btnAdd.Enabled = m_fAuth
			btnDelete.Enabled = False
			btnModify.Enabled = False
		End If


		' The row count is shown only to tech support; the label's visibility is set in Display.
		lblTS_CountData.Text = CStr(lst.Items.Count)
	End Sub
	' ------------------------------------------------------------------------
	' Change Positions of List
	' ------------------------------------------------------------------------
	Private Sub SortList()
		Dim com As OleDb.OleDbCommand
		Dim lstItem As cListItem
		Dim nCount As Integer
		Dim nPos As Integer
		Dim sSql As String
		' Saves the sort choice first, then writes positions from the current on-screen order.
		' When the list is sorted by title, that title order becomes the stored ListPosition
		' order.
		lstItem = lst.SelectedItem
		' Write new sort option
		Reports.AppState.Company.SaveSetting("Program", m_sVar, CType(chk.Checked, String))
		' Positions are the zero-based list indexes, written one UPDATE per row by Id.
		For nCount = 0 To lst.Items.Count - 1
			' Adjust positions for Deductions
			If m_ePyFactor = cEnum.PayrollFactor.CODED Then
				' Deductions are offset by 10000. For example, the third deduction gets 10002,
				' while taxes in the same aCoDed table keep 0, 1, 2 and so on, so deduction
				' positions stay above those tax positions.
				nPos = nCount + 10000
			Else
				nPos = nCount
			End If
			' Each UPDATE runs immediately on the shared company connection, with no enclosing
			' transaction in this method.
			sSql = "UPDATE " & m_sTable & " " & " SET ListPosition = " & nPos & " WHERE Id =" & CType(lst.Items(nCount), cListItem).Id
			com = New OleDb.OleDbCommand(sSql, Reports.AppState.Company.Connection)
			com.ExecuteNonQuery()
		Next nCount
	End Sub
	' ------------------------------------------------------------------------
	' Save the list order and close
	' ------------------------------------------------------------------------
	Private Sub CmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
		' Saving happens only through OK. Cancel or closing the window discards any Up or Down
		' moves made since the last load.
		SortList()
		Close()
	End Sub
	' ------------------------------------------------------------------------
	' Just close
	' ------------------------------------------------------------------------
	Private Sub CmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
		' Closes without calling SortList, so neither moves nor a change to the sort checkbox are
		' saved.
		Close()
	End Sub
	' ------------------------------------------------------------------------
	' Add a new item
	' ------------------------------------------------------------------------
	Private Sub btnAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAdd.Click
		' Add is available whenever m_fAuth is set, even with an empty list.
		Insert()
	End Sub
	' ------------------------------------------------------------------------
	'
	' ------------------------------------------------------------------------
	Private Sub CmdModify_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnModify.Click, lst.DoubleClick
		Dim lstItem As cListItem
		' Modify an existing item
		lstItem = CType(lst.SelectedItem, cListItem)
		' Remembers the Id so the row stays selected when Modify reloads the list after a
		' successful edit.
		m_ListIdSelect = lstItem.Id
		Modify(lstItem.Id)
	End Sub
	' ------------------------------------------------------------------------
	'
	' ------------------------------------------------------------------------
	Private Sub CmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnDelete.Click
		Dim lstItem As cListItem
		' Delete an existing item
		lstItem = CType(lst.SelectedItem, cListItem)
		' Remembers the Id in case the item survives. If a routine only marks it DELETED, a
		' tech-support reload can still find it; if it is hard-deleted, the selection falls back
		' to row 0.
		m_ListIdSelect = lstItem.Id
		Delete_Item(lstItem.Id)
	End Sub
	' ------------------------------------------------------------------------
	' Move the selected item up
	' ------------------------------------------------------------------------
	Private Sub rptUP_Click() Handles rptUP.Click
		Dim Item As cListItem
		Dim nIndex As Integer

		' Moves the item one place up by removing it and reinserting it. For example, selected
		' index 2 is removed and inserted at 1, and 1 becomes selected. At index 0 the item stays
		' in place and the computer beeps.
		nIndex = lst.SelectedIndex
		If nIndex < 0 Then Exit Sub
		Item = CType(lst.Items(lst.SelectedIndex), cListItem)
		nIndex -= 1
		If nIndex >= 0 Then
			' RemoveAt runs before Insert, and the target index is computed before the removal.
			' Moving up, the earlier index is unaffected by removing the later item.
			lst.Items.RemoveAt(lst.SelectedIndex)
			lst.Items.Insert(nIndex, Item)
			lst.SelectedIndex = nIndex
		Else
			Beep()
		End If
	End Sub
	' ------------------------------------------------------------------------
	' Move the selected item down
	' ------------------------------------------------------------------------
	Private Sub rptDown_Click() Handles rptDown.Click
		Dim Item As cListItem
		Dim nIndex As Integer

		' Moving down, index 2 becomes 3 only if the list has at least four rows. On the last row
		' the item stays in place and the computer beeps.
		nIndex = lst.SelectedIndex
		If nIndex < 0 Then Exit Sub
		Item = CType(lst.Items(lst.SelectedIndex), cListItem)

		nIndex += 1
		If nIndex <= lst.Items.Count - 1 Then
			' After RemoveAt the list is one item shorter, and Insert at the old index plus one
			' puts the item just below its former neighbour.
			lst.Items.RemoveAt(lst.SelectedIndex)
			lst.Items.Insert(nIndex, Item)
			lst.SelectedIndex = nIndex
		Else
			Beep()
		End If
	End Sub
	' ------------------------------------------------------------------------
	' Add a new item of the current list type
	' ------------------------------------------------------------------------
	Private Sub Insert()
		Dim Id As Integer
		Dim eTaxDed As cEnum.TaxDeductionKind
		Dim fIdFound As Boolean

		' Every branch opens the factor's edit dialog on a new, empty object. Only an OK result
		' stores the dialog's Id and reloads, so the new row becomes the selection.
		Select Case m_ePyFactor
			Case cEnum.PayrollFactor.CKACT ' Checking Acts
				Dim ck As New RenbeTix.Check.cCkAct(Reports.AppState.Company.Connection)
				Dim frmMod As New frmCkActMod(ck)
				' Checking accounts are built with the company connection; the other objects in
				' this method are created with type arguments only.
				If frmMod.ShowDialog(Me) = DialogResult.OK Then
					m_ListIdSelect = frmMod.Id
					Display_List()
				End If
			Case cEnum.PayrollFactor.COINC ' Incomes
				Dim Inc As New clsCoInc()
				Dim frmMod As New frmCoIncMod(Inc)
				If frmMod.ShowDialog(Me) = DialogResult.OK Then
					m_ListIdSelect = frmMod.Id
					Display_List()
				End If
			Case cEnum.PayrollFactor.COLV 'Leave types
				Dim Lv As New CompensatoryLeave()
				Dim frmMod As New frmCoLvMod(Lv)
				If frmMod.ShowDialog(Me) = DialogResult.OK Then
					m_ListIdSelect = frmMod.Id
					Display_List()
				End If
			Case cEnum.PayrollFactor.CODED, cEnum.PayrollFactor.COTAX 'Taxes, deductions
				' The Id returned by the next-Id lookup is not used later in this method. The call
				' acts as a capacity check before the dialog opens.
				Try
					' Only an exception from the next-Id lookup is reported as a full tax and
					' deduction list; any other exception shows its own message.
					Id = cDbCompany.Find_NextIdCoDed(Reports.AppState.Company.Connection)
					' Set right after the lookup succeeds, so the first Catch filter below applies
					' only to exceptions thrown by the lookup itself.
					fIdFound = True
					If m_ePyFactor = cEnum.PayrollFactor.COTAX Then
						eTaxDed = cEnum.TaxDeductionKind.TAX
					Else
						eTaxDed = cEnum.TaxDeductionKind.DEDUCTION
					End If
					Dim Ded As New Deduction(eTaxDed)
					Dim frmMod As New frmCoDedMod(Ded)
					If frmMod.ShowDialog(Me) = DialogResult.OK Then
						m_ListIdSelect = frmMod.Id
						Display_List()
					End If
				Catch ex As Exception When Not fIdFound
					' The lookup throwing is treated as a full tax and deduction list, and no
					' dialog is opened.
					MessageBox.Show("You have entered the maximum number of taxes and deductions.  You must delete a tax or deduction before you can add any more.", "Tax and Deduction List Full", MessageBoxButtons.OK, MessageBoxIcon.Warning)
				Catch ex As Exception
					MsgBox(ex.ToString)
				End Try
			Case cEnum.PayrollFactor.COCMP_MISC, cEnum.PayrollFactor.COCMP_DIV, cEnum.PayrollFactor.COCMP_INT, cEnum.PayrollFactor.COCMP_R
				' The factor selects the 1099 form type that the new ComparisonRecord is created
				' with, so the dialog opens for MISC, DIV, INT or R.
				Select Case m_ePyFactor
					Case cEnum.PayrollFactor.COCMP_MISC
						Dim Cmp As New ComparisonRecord(cEnum.Form1099Type.MISC)
						Dim frmMod As New frmCoCmpMod(Cmp)
						If frmMod.ShowDialog(Me) = DialogResult.OK Then
							m_ListIdSelect = frmMod.Id
							Display_List()
						End If
					Case cEnum.PayrollFactor.COCMP_DIV
						Dim Cmp As New ComparisonRecord(cEnum.Form1099Type.DIV)
						Dim frmMod As New frmCoCmpMod(Cmp)
						If frmMod.ShowDialog(Me) = DialogResult.OK Then
							m_ListIdSelect = frmMod.Id
							Display_List()
						End If
					Case cEnum.PayrollFactor.COCMP_INT
						Dim Cmp As New ComparisonRecord(cEnum.Form1099Type.INT)
						Dim frmMod As New frmCoCmpMod(Cmp)
						If frmMod.ShowDialog(Me) = DialogResult.OK Then
							m_ListIdSelect = frmMod.Id
							Display_List()
						End If
					Case cEnum.PayrollFactor.COCMP_R
						Dim Cmp As New ComparisonRecord(cEnum.Form1099Type.R)
						Dim frmMod As New frmCoCmpMod(Cmp)
						If frmMod.ShowDialog(Me) = DialogResult.OK Then
							m_ListIdSelect = frmMod.Id
							Display_List()
						End If
				End Select
			Case cEnum.PayrollFactor.COTAX_1099, cEnum.PayrollFactor.CODED_1099
				Try
					' Same capacity check and flag pattern as the tax and deduction branch, but
					' against the 1099 tax and deduction table.
					Id = cDbCompany.Find_NextIdCoTax(Reports.AppState.Company.Connection)
					fIdFound = True
					If m_ePyFactor = cEnum.PayrollFactor.COTAX_1099 Then
						eTaxDed = cEnum.TaxDeductionKind.TAX
					Else
						eTaxDed = cEnum.TaxDeductionKind.DEDUCTION
					End If
					Dim Tax As New clsCoTax(eTaxDed)
					Dim frmMod As New frmCoTaxMod(Tax)
					If frmMod.ShowDialog(Me) = DialogResult.OK Then
						m_ListIdSelect = frmMod.Id
						Display_List()
					End If
				Catch ex As Exception When Not fIdFound
					' Reached only when the aCoTax next-Id lookup throws. A failure in the dialog
					' falls through to the general Catch and shows the exception text.
					MessageBox.Show("You have already entered the maximum number of taxes and deductions.  You must delete a tax or deduction before you can add any more.", "Tax and Deduction List Full", MessageBoxButtons.OK, MessageBoxIcon.Warning)
				Catch ex As Exception
					MsgBox(ex.ToString)
				End Try
		End Select
	End Sub
	' ------------------------------------------------------------------------
	' Modify the current item selected
	' ------------------------------------------------------------------------
	Private Sub Modify(ByVal Id As Integer)
		' Each branch loads the existing record by Id and opens the same dialog that Insert uses.
		' The list reloads only on OK, and the dialog's Id becomes the selection.
		Select Case m_ePyFactor
			Case cEnum.PayrollFactor.COINC ' Incomes
				Dim Inc As New clsCoInc(Id)
				Dim frmMod As New frmCoIncMod(Inc)
				If frmMod.ShowDialog(Me) = DialogResult.OK Then
					m_ListIdSelect = frmMod.Id
					Display_List()
				End If
			Case cEnum.PayrollFactor.COLV 'Leave types
				Dim Lv As New CompensatoryLeave(Id)
				Dim frmMod As New frmCoLvMod(Lv)
				If frmMod.ShowDialog(Me) = DialogResult.OK Then
					m_ListIdSelect = frmMod.Id
					Display_List()
				End If
			Case cEnum.PayrollFactor.CKACT 'Checking Account
				Dim ck As New RenbeTix.Check.cCkAct(Reports.AppState.Company.Connection, Id)
				Dim frmMod As New frmCkActMod(ck)
				If frmMod.ShowDialog(Me) = DialogResult.OK Then
					m_ListIdSelect = frmMod.Id
					Display_List()
				End If
			Case cEnum.PayrollFactor.CODED, cEnum.PayrollFactor.COTAX  'Taxes and Deductions
				Dim Ded As New Deduction(Id)
				Dim frmMod As New frmCoDedMod(Ded)
				If frmMod.ShowDialog(Me) = DialogResult.OK Then
					m_ListIdSelect = frmMod.Id
					Display_List()
				End If
			Case cEnum.PayrollFactor.COCMP_MISC, cEnum.PayrollFactor.COCMP_DIV, cEnum.PayrollFactor.COCMP_INT, cEnum.PayrollFactor.COCMP_R
				' The form type is not passed here; the record loaded by Id already carries it.
				Dim Cmp As New ComparisonRecord(Id)
				Dim frmMod As New frmCoCmpMod(Cmp)
				If frmMod.ShowDialog(Me) = DialogResult.OK Then
					m_ListIdSelect = frmMod.Id
					Display_List()
				End If
			Case cEnum.PayrollFactor.COTAX_1099, cEnum.PayrollFactor.CODED_1099
				Dim Tax As New clsCoTax(Id)
				Dim frmMod As New frmCoTaxMod(Tax)
				If frmMod.ShowDialog(Me) = DialogResult.OK Then
					m_ListIdSelect = frmMod.Id
					Display_List()
				End If
		End Select
	End Sub
	' ------------------------------------------------------------------------
	' Delete the current item selected
	' ------------------------------------------------------------------------
	Private Sub Delete_Item(ByVal Id As Integer)
		' Incomes, taxes and deductions, leave types, compensations and 1099 taxes go through
		' usage checks before any confirmation. Checking accounts are only confirmed and then
		' deleted.
		Select Case m_ePyFactor
			Case cEnum.PayrollFactor.COINC ' Incomes
				Inc_Delete(Id)
			Case cEnum.PayrollFactor.COTAX, cEnum.PayrollFactor.CODED  'Taxes and Deductions
				Tax_Delete(Id)
			Case cEnum.PayrollFactor.COLV 'Leave types
				Lv_Delete(Id)
			Case cEnum.PayrollFactor.CKACT ' Bank Accounts
				Dim frmMod As DialogResult
				Dim ck As New RenbeTix.Check.cCkAct(Reports.AppState.Company.Connection, Id)
				' Button2 makes No the default answer, so pressing Enter does not delete.
				frmMod = MessageBox.Show("Are you sure?", "Delete Checking Account", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
				If frmMod = DialogResult.Yes Then
					' The list reloads only after a confirmed delete. The stored Id then no longer
					' matches any row, and Display_List falls back to row 0.
					ck.Delete(Reports.AppState.Company.Connection)
					Display_List()
				End If
			Case cEnum.PayrollFactor.COCMP_MISC, cEnum.PayrollFactor.COCMP_DIV, cEnum.PayrollFactor.COCMP_INT, cEnum.PayrollFactor.COCMP_R
				Cmp_Delete(Id)
			Case cEnum.PayrollFactor.COTAX_1099, cEnum.PayrollFactor.CODED_1099
				Tax1099_Delete(Id)
		End Select
	End Sub
	' ========================================================================
	' Private Methods :: Delete - Compensation
	' ========================================================================
	Private Sub Cmp_Delete(ByVal Id As Integer)
		' --------------------------------------------------------------------
		' Delete Data
		' --------------------------------------------------------------------
		Dim Cmp As ComparisonRecord
		Dim com As OleDb.OleDbCommand
		Dim cntEm As Integer
		Dim cntPy As Integer
		Dim cntPyAct As Integer
		Dim compiledMsg As String

		' ------------------------------------------------------------
		' Init
		' ------------------------------------------------------------
		compiledMsg = ""
		' The record is loaded before the checks because its Anchor decides which confirmation
		' text is shown.
		Cmp = New ComparisonRecord(Id)
		' ------------------------------------------------------------
		' Get Counts
		' ------------------------------------------------------------
		com = New OleDb.OleDbCommand
		' Only recipient setups in aRcCmp are counted. The payroll counts are fixed at zero, so
		' the check below blocks deletion only while a recipient uses the compensation.
		com.Connection = Reports.AppState.Company.Connection
		com.CommandText = "SELECT COUNT(Id) AS TotalRc FROM aRcCmp WHERE IdCoCmp = " & Id
		cntEm = CInt(com.ExecuteScalar)
		' With cntPy fixed at 0, a confirmed delete always takes the Cmp.Delete path below and
		' never the mark-as-deleted path.
		cntPy = 0
		cntPyAct = 0
		' ------------------------------------------------------------
		' Is it being used?
		' ------------------------------------------------------------
		If (cntEm > 0) Or (cntPyAct > 0) Then
			' The warning is built in parts: the setup sentence, then a joining word, then the
			' payroll sentence completed after its capital or lowercase first letter. When both
			' counts are positive, the result is one warning that mentions both.
			If cntEm > 0 Then _
				compiledMsg = "This compensation is included in at least one recipient setup.  It must be removed from all recipients before it can be deleted. "
			If (cntEm > 0) And (cntPyAct > 0) Then
				' Ends with a lowercase t that joins the following sentence, which starts at its
				' second letter.
				compiledMsg &= "In addtion, t"
			ElseIf (cntPyAct > 0) Then
				compiledMsg &= "T"
			End If
			If cntPyAct > 0 Then _
				compiledMsg &= "his compensation is included in at least one active payroll record.  All payroll records that include this compensation must be deleted before it can be deleted."
			' Warn User
			MessageBox.Show(compiledMsg, " Delete Compensation", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			Exit Sub
		End If

		' ------------------------------------------------------------
		' Is this a pre-defined Compensation?
		' ------------------------------------------------------------
		If (CInt(Cmp.Anchor) < 1000) And (Not Reports.AppState.Program.TechSupport) Then
			compiledMsg = "Pre-defined Compensations should not be deleted.  It will be difficult or impossible to replace this compensation if you delete it!" & vbCrLf & vbCrLf
			compiledMsg &= "THIS IS A BAD IDEA AND YOU SHOULDN'T DO IT!" & vbCrLf & vbCrLf
			compiledMsg &= "Do you want to ignore this warning and delete this income?"
		Else
			compiledMsg = "Are you really sure you want to delete this compensation?"
		End If
		' The Error icon and the No default button apply to both versions of the question.
		If MessageBox.Show(compiledMsg, " Delete a Compensation", MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
			' Soft delete keeps the row for existing references by setting its status to DELETED.
			' A hard delete removes it.
			If cntPy > 0 Then
				Cmp.Status = cEnum.Status.DELETED
				Cmp.Save()
			Else
				Cmp.Delete()
			End If
			Display_List()
		End If
	End Sub
	' ========================================================================
	' Private Methods :: Delete - Income
	' ========================================================================
	Private Sub Inc_Delete(ByVal Id As Integer)
		' --------------------------------------------------------------------
		' Delete Data
		' --------------------------------------------------------------------
		Dim Inc As clsCoInc
		Dim com As OleDb.OleDbCommand
		Dim cntEm As Integer
		Dim cntPy As Integer
		Dim cntPyAct As Integer
		Dim compiledMsg As String

		' ------------------------------------------------------------
		' Init
		' ------------------------------------------------------------
		compiledMsg = ""
		' The record is loaded first because its Anchor is needed for the pre-defined check.
		Inc = New clsCoInc(Id)
		' ------------------------------------------------------------
		' Get Counts
		' ------------------------------------------------------------
		com = New OleDb.OleDbCommand
		' Three counts are taken on one command: employee setups, all payroll income lines, and
		' payroll income lines whose payroll is ACTIVE.
		com.Connection = Reports.AppState.Company.Connection
		com.CommandText = "SELECT COUNT(Id) AS TotalEm FROM aEmInc WHERE IdCoInc = " & Id
		cntEm = CInt(com.ExecuteScalar)
		com.CommandText = "SELECT COUNT(Id) AS TotalPy FROM aPyInc WHERE IdCoInc = " & Id
		cntPy = CInt(com.ExecuteScalar)
		' Joins aPy to aPyInc so that only lines belonging to an ACTIVE payroll are counted.
		com.CommandText = "SELECT Count(aPy.Id) AS TotalPyActive FROM aPy INNER JOIN aPyInc ON aPy.Id = aPyInc.IdPy WHERE aPy.Status = " & cEnum.Status.ACTIVE & " AND aPyInc.IdCoInc = " & Id
		cntPyAct = CInt(com.ExecuteScalar)
		' ------------------------------------------------------------
		' Is it being used?
		' ------------------------------------------------------------
		If (cntEm > 0) Or (cntPyAct > 0) Then
			' Only employee setups and active payroll lines block the delete. Payroll lines of
			' non-active payrolls instead force the soft delete below.
			If cntEm > 0 Then _
				compiledMsg = "This income is included in at least one employee setup.  It must be removed from all employees before it can be deleted. "
			If (cntEm > 0) And (cntPyAct > 0) Then
				compiledMsg &= "In addtion, t"
			ElseIf (cntPyAct > 0) Then
				compiledMsg &= "T"
			End If
			If cntPyAct > 0 Then _
				compiledMsg &= "his income is included in at least one active payroll record.  All payroll records that include this income must be deleted before it can be deleted."
			' Warn User
			MessageBox.Show(compiledMsg, " Delete Income", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			Exit Sub
		End If

		' ------------------------------------------------------------
		' Is this a pre-defined income?
		' ------------------------------------------------------------
		If (CInt(Inc.Anchor) < 1000) And (Not Reports.AppState.Program.TechSupport) Then
			compiledMsg = "Pre-defined incomes should not be deleted.  It will be difficult or impossible to replace this income if you delete it!" & vbCrLf & vbCrLf
			compiledMsg &= "THIS IS A BAD IDEA AND YOU SHOULDN'T DO IT!" & vbCrLf & vbCrLf
			compiledMsg &= "Do you want to ignore this warning and delete this income?"
		Else
			compiledMsg = "Are you really sure you want to delete this income?"
		End If
		' Example: if cntEm is 0, cntPyAct is 0 and cntPy is 3, the three payroll lines belong to
		' non-active payrolls, so a confirmed delete marks the income DELETED and saves it instead
		' of removing it.
		If MessageBox.Show(compiledMsg, " Delete an Income", MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
			If cntPy > 0 Then
				Inc.Status = cEnum.Status.DELETED
				Inc.Save()
			Else
				Inc.Delete()
			End If
			Display_List()
		End If
	End Sub
	' ========================================================================
	' Private Methods :: Delete - Tax and Deduction
	' ========================================================================
	Private Sub Tax_Delete(ByVal Id As Integer)
		' --------------------------------------------------------------------
		' Delete Data
		' --------------------------------------------------------------------
		Dim Ded As Deduction
		Dim com As OleDb.OleDbCommand
		Dim cntEm As Integer
		Dim cntPy As Integer
		Dim cntPyAct As Integer
		Dim compiledMsg As String
		Dim txt As String
		Dim txtPlural As String

		' ------------------------------------------------------------
		' Init
		' ------------------------------------------------------------
		compiledMsg = ""
		txt = ""
		txtPlural = ""
		' The record's own TaxDed sets the wording, so the same routine serves both the tax list
		' and the deduction list.
		Ded = New Deduction(Id)

		Select Case Ded.TaxDed
			' A TaxDed value outside these two cases leaves both words empty, and the messages
			' then lack the noun.
			Case cEnum.TaxDeductionKind.TAX
				txt = "tax"
				txtPlural = "taxes"
			Case cEnum.TaxDeductionKind.DEDUCTION
				txt = "deduction"
				txtPlural = "deductions"
		End Select

		' ------------------------------------------------------------
		' Get Counts
		' ------------------------------------------------------------
		com = New OleDb.OleDbCommand
		com.Connection = Reports.AppState.Company.Connection
		' The same three counts as for incomes, taken against the employee and payroll deduction
		' tables keyed by IdCoDed.
		com.CommandText = "SELECT COUNT(Id) AS TotalEm FROM aEmDed WHERE IdCoDed = " & Id
		cntEm = CInt(com.ExecuteScalar)
		com.CommandText = "SELECT COUNT(Id) AS TotalPy FROM aPyDed WHERE IdCoDed = " & Id
		cntPy = CInt(com.ExecuteScalar)
		com.CommandText = "SELECT Count(aPy.Id) AS TotalPyActive FROM aPy INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy WHERE aPy.Status = " & cEnum.Status.ACTIVE & " AND aPyDed.IdCoDed = " & Id
		cntPyAct = CInt(com.ExecuteScalar)
		' ------------------------------------------------------------
		' Is it being used?
		' ------------------------------------------------------------
		If (cntEm > 0) Or (cntPyAct > 0) Then
			' Blocking rule as for incomes: any employee setup or any ACTIVE payroll line prevents
			' deletion, and the message names the tax or deduction.
			If cntEm > 0 Then _
				compiledMsg = "This " & txt & " is included in at least one employee setup.  It must be removed from all employees before it can be deleted. "
			If (cntEm > 0) And (cntPyAct > 0) Then
				compiledMsg &= "In addtion, t"
			ElseIf (cntPyAct > 0) Then
				compiledMsg &= "T"
			End If
			If cntPyAct > 0 Then _
				compiledMsg &= "his " & txt & " is included in at least one active payroll record.  All payroll records that include this " & txt & " must be deleted before it can be deleted."
			' Warn User
			MessageBox.Show(compiledMsg, " Delete " & txt, MessageBoxButtons.OK, MessageBoxIcon.Warning)
			Exit Sub
		End If

		' ------------------------------------------------------------
		' Is this a pre-defined Tax/Deduction?
		' ------------------------------------------------------------
		If (CInt(Ded.Anchor) < 1000) And (Not Reports.AppState.Program.TechSupport) Then
			compiledMsg = "Pre-defined " & txtPlural & " should not be deleted.  It will be difficult or impossible to replace this " & txt & " if you delete it!" & vbCrLf & vbCrLf
			compiledMsg &= "THIS IS A BAD IDEA AND YOU SHOULDN'T DO IT!" & vbCrLf & vbCrLf
			compiledMsg &= "Do you want to ignore this warning and delete this " & txt & "?"
		Else
			compiledMsg = "Are you really sure you want to delete this " & txt & "?"
		End If
		' A confirmed delete is soft whenever any payroll line references the item, including
		' lines of non-active payrolls. Otherwise the row is removed.
		If MessageBox.Show(compiledMsg, " Delete a " & txt, MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
			If cntPy > 0 Then
				Ded.Status = cEnum.Status.DELETED
				Ded.Save()
			Else
				Ded.Delete()
			End If
			Display_List()
		End If
	End Sub
	' ========================================================================
	' Private Methods :: Delete - Leave Type
	' ========================================================================
	Private Sub Lv_Delete(ByVal Id As Integer)
		' --------------------------------------------------------------------
		' Delete Data
		' --------------------------------------------------------------------
		Dim Lv As CompensatoryLeave
		Dim com As OleDb.OleDbCommand
		Dim cntEm As Integer
		Dim cntPy As Integer
		Dim cntPyAct As Integer
		Dim cntPyYr As Integer
		Dim compiledMsg As String
		Dim incLv As String

		' ------------------------------------------------------------
		' Init
		' ------------------------------------------------------------
		compiledMsg = ""
		' No Anchor check is made for leave types, so every user gets the same plain confirmation.
		Lv = New CompensatoryLeave(Id)
		com = New OleDb.OleDbCommand
		com.Connection = Reports.AppState.Company.Connection
		' ------------------------------------------------------------
		' Get Counts
		' ------------------------------------------------------------
		com.CommandText = "SELECT COUNT(Id) AS TotalEm FROM aEmLv WHERE IdCoLv = " & Id
		' The same three usage counts as incomes, keyed by IdCoLv in the employee and payroll
		' leave tables.
		cntEm = CInt(com.ExecuteScalar)
		com.CommandText = "SELECT COUNT(Id) AS TotalPy FROM aPyLv WHERE IdCoLv = " & Id
		cntPy = CInt(com.ExecuteScalar)
		com.CommandText = "SELECT Count(aPy.Id) AS TotalPyActive FROM aPy INNER JOIN aPyLv ON aPy.Id = aPyLv.IdPy WHERE aPy.Status = " & cEnum.Status.ACTIVE & " AND aPyLv.IdCoLv = " & Id
		cntPyAct = CInt(com.ExecuteScalar)
		' Counts incomes linked to this leave in any status. This count, together with cntPy,
		' decides between a soft and a hard delete below.
		com.CommandText = "SELECT COUNT(Id) AS TotalInc FROM aCoInc WHERE IdCoLv = " & Id
		cntPyYr = CInt(com.ExecuteScalar)
		' ExecuteScalar returns the first matching Title, or Nothing when no ACTIVE income links
		' this leave. The concatenation below turns Nothing into an empty string.
		com.CommandText = "SELECT Title FROM aCoInc WHERE Status = " & cEnum.Status.ACTIVE & " AND IdCoLv = " & Id
		' Only the first linked income's title is shown in the warning, even if several incomes
		' are linked.
		incLv = "" & CStr(com.ExecuteScalar)
		' ------------------------------------------------------------
		' Is it being used?
		' ------------------------------------------------------------
		If (cntEm > 0) Or (cntPyAct > 0) Then
			' The checks run in order. Usage by employees or active payrolls is reported first;
			' only without it does an active income link block deletion; only with neither is the
			' user asked to confirm.
			If cntEm > 0 Then _
				compiledMsg = "This leave is included in at least one employee setup.  It must be removed from all employees before it can be deleted. "
			If (cntEm > 0) And (cntPyAct > 0) Then
				compiledMsg &= "In addtion, t"
			ElseIf (cntPyAct > 0) Then
				compiledMsg &= "T"
			End If
			If cntPyAct > 0 Then _
				compiledMsg &= "his leave is included in at least one active payroll record.  All payroll records that include this leave must be deleted before it can be deleted."
			' Warn User
			MessageBox.Show(compiledMsg, " Delete Leave", MessageBoxButtons.OK, MessageBoxIcon.Warning)
		ElseIf incLv.Length > 0 Then
			' Here no employee or active payroll uses the leave, but an ACTIVE income still links
			' to it, and that income's title is quoted in the warning.
			compiledMsg = "This leave type is associated with at least one income (" & incLv & ").  "
			compiledMsg &= "You must remove this association before you can delete this leave type."
			MessageBox.Show(compiledMsg, " Delete Leave", MessageBoxButtons.OK, MessageBoxIcon.Warning)
		Else
			' No Exit Sub is used in this routine; the If, ElseIf and Else chain keeps the three
			' outcomes apart.
			compiledMsg = "Are you really sure you want to delete this leave type?"
			If MessageBox.Show(compiledMsg, " Delete a Leave Type", MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
				' A leave still referenced by inactive or deleted incomes or by payroll records is
				' only marked deleted, so those records keep their link.
				If cntPyYr > 0 OrElse cntPy > 0 Then
					Lv.Status = cEnum.Status.DELETED
					Lv.Save()
				Else
					Lv.Delete()
				End If
				Display_List()
			End If
		End If
	End Sub
	' ========================================================================
	' Private Methods :: Delete - 1099 Tax and Deduction
	' ========================================================================
	Private Sub Tax1099_Delete(ByVal Id As Integer)
		' --------------------------------------------------------------------
		' Delete Data
		' --------------------------------------------------------------------
		Dim Tax As clsCoTax
		Dim com As OleDb.OleDbCommand
		Dim cntEm As Integer
		Dim cntPy As Integer
		Dim cntPyAct As Integer
		Dim compiledMsg As String
		Dim txt As String
		Dim txtPlural As String

		' ------------------------------------------------------------
		' Init
		' ------------------------------------------------------------
		compiledMsg = ""
		txt = ""
		txtPlural = ""
		' The record's TaxDed sets the tax or deduction wording, as in Tax_Delete.
		Tax = New clsCoTax(Id)

		Select Case Tax.TaxDed
			Case cEnum.TaxDeductionKind.TAX
				txt = "tax"
				txtPlural = "taxes"
			Case cEnum.TaxDeductionKind.DEDUCTION
				txt = "deduction"
				txtPlural = "deductions"
		End Select

		' ------------------------------------------------------------
		' Get Counts
		' ------------------------------------------------------------
		com = New OleDb.OleDbCommand
		com.Connection = Reports.AppState.Company.Connection
		' Only recipient setups in aRcTax are counted, and the payroll counts are fixed at zero. A
		' recipient link is therefore the only thing that blocks deletion.
		com.CommandText = "SELECT COUNT(Id) AS TotalRc FROM aRcTax WHERE IdCoTax = " & Id
		cntEm = CInt(com.ExecuteScalar)
		' With cntPy fixed at 0, a confirmed delete always removes the row through Tax.Delete.
		cntPy = 0
		cntPyAct = 0
		' ------------------------------------------------------------
		' Is it being used?
		' ------------------------------------------------------------
		If (cntEm > 0) Or (cntPyAct > 0) Then
			' Same message-building pattern as the other delete routines, worded for recipients
			' instead of employees.
			If cntEm > 0 Then _
				compiledMsg = "This " & txt & " is included in at least one recipient setup.  It must be removed from all recipients before it can be deleted. "
			If (cntEm > 0) And (cntPyAct > 0) Then
				compiledMsg &= "In addtion, t"
			ElseIf (cntPyAct > 0) Then
				compiledMsg &= "T"
			End If
			If cntPyAct > 0 Then _
				compiledMsg &= "his " & txt & " is included in at least one active payroll record.  All payroll records that include this " & txt & " must be deleted before it can be deleted."
			' Warn User
			MessageBox.Show(compiledMsg, " Delete " & txt, MessageBoxButtons.OK, MessageBoxIcon.Warning)
			Exit Sub
		End If

		' ------------------------------------------------------------
		' Is this a pre-defined Tax/Deduction?
		' ------------------------------------------------------------
		If (CInt(Tax.Anchor) < 1000) And (Not Reports.AppState.Program.TechSupport) Then
			compiledMsg = "Pre-defined " & txtPlural & " should not be deleted.  It will be difficult or impossible to replace this " & txt & " if you delete it!" & vbCrLf & vbCrLf
			compiledMsg &= "THIS IS A BAD IDEA AND YOU SHOULDN'T DO IT!" & vbCrLf & vbCrLf
			compiledMsg &= "Do you want to ignore this warning and delete this " & txt & "?"
		Else
			compiledMsg = "Are you really sure you want to delete this " & txt & "?"
		End If
		' The Anchor check above decides only the wording; a confirmed Yes deletes either way.
		If MessageBox.Show(compiledMsg, " Delete a " & txt, MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
			If cntPy > 0 Then
				Tax.Status = cEnum.Status.DELETED
				Tax.Save()
			Else
				Tax.Delete()
			End If
			Display_List()
		End If
	End Sub
	' ------------------------------------------------------------------------
	' Just reload list
	' ------------------------------------------------------------------------
	Private Sub chk_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chk.CheckedChanged
		' Same rule as at the end of Display: manual moves are possible only in ListPosition order
		' and with permission.
		rptUP.Enabled = Not chk.Checked And m_fAuth
		rptDown.Enabled = Not chk.Checked And m_fAuth
		' Reloads in the new order. During Display's setup this call returns at once because
		' m_fLoaded is still False.
		Display_List()
	End Sub
	' ------------------------------------------------------------------------
	' Show the tech support report for the current list
	' ------------------------------------------------------------------------
	Private Sub btnTechSupport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnTechSupport.Click
		Dim frmNewChart As Reports.IncomeListReport
		Dim frmNewTiers As Reports.DeductionListReport
		Dim frmNewLvs As Reports.LeaveTypeListReport

		' Reports exist only for incomes, taxes and deductions, and leave types. These are among
		' the factors for which Display shows the tech group to tech support; the other factors
		' with a visible tech group do nothing here.
		Select Case m_ePyFactor
			Case cEnum.PayrollFactor.COINC
				frmNewChart = New Reports.IncomeListReport()
				frmNewChart.RunReport()
				Exit Sub
			Case cEnum.PayrollFactor.CODED, cEnum.PayrollFactor.COTAX
				frmNewTiers = New Reports.DeductionListReport()
				frmNewTiers.RunReport()
				Exit Sub
			Case cEnum.PayrollFactor.COLV
				frmNewLvs = New Reports.LeaveTypeListReport()
				frmNewLvs.RunReport()
				Exit Sub
		End Select
	End Sub

	Private Sub frmCoFacSel_HelpRequested(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		' Marking the F1 request handled stops it from reaching parent controls, so only this
		' form's topic is opened.
		eventArgs.Handled = True
		Help()
	End Sub

	Private Sub btnHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnHelp.Click
		Help()
	End Sub

	Private Sub Help()
		Dim sTopic As String

		' Maps the factor to a help topic name. A factor outside the list passes an empty topic
		' name to cGen.ShowHelpTopic.
		Select Case m_ePyFactor
			Case cEnum.PayrollFactor.COINC : sTopic = "CoMod_IncList"
			Case cEnum.PayrollFactor.COTAX : sTopic = "CoMod_TaxList"
			Case cEnum.PayrollFactor.CODED : sTopic = "CoMod_DedList"
			Case cEnum.PayrollFactor.COLV : sTopic = "CoMod_LvList"
			Case cEnum.PayrollFactor.COCMP_MISC : sTopic = "CoMod_CmpMISCList"
			Case cEnum.PayrollFactor.COCMP_DIV : sTopic = "CoMod_CmpDIVList"
			Case cEnum.PayrollFactor.COCMP_INT : sTopic = "CoMod_CmpINTList"
			Case cEnum.PayrollFactor.COCMP_R : sTopic = "CoMod_CmpRList"
			Case cEnum.PayrollFactor.COTAX_1099 : sTopic = "CoMod_Tax1099List"
			Case cEnum.PayrollFactor.CODED_1099 : sTopic = "CoMod_Ded1099List"
			Case cEnum.PayrollFactor.CKACT : sTopic = "CoMod_CkList"
			Case Else : sTopic = ""
		End Select

		' The help is shown against the main MDI form rather than this child form.
		cGen.ShowHelpTopic(Reports.AppState.MainForm, sTopic)
	End Sub
End Class
End Namespace
