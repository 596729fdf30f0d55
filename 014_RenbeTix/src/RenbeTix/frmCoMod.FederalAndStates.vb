' Runs the federal and state tax tabs of the company setup form. ValidateFederalIds formats and
' checks the federal identifiers. SaveFederalSettings then writes them, with the company type,
' rounding and payer choice, to company settings, retitles the federal deposit record, updates the
' EIC and employee Medicare deductions, and reinitializes payroll. On the state tab,
' InitializeStateGrid and LoadStates build the list and grid, and AddState and DeleteState change
' the company's states and reload the list. SelectState calls SaveStateSettings before loading the
' chosen state's account boxes and tax grid, and edits to those controls set _dirty.
Option Explicit On
Imports System.Data.OleDb
Imports RenbeTix.Support
Namespace RenbeTix
Partial Public Class frmCoMod
	Inherits System.Windows.Forms.Form
#Region "Local Variable Declarations"
#End Region
	
#Region "Local Support Procedures"
	''' <summary>
	''' Each identifier is reformatted in place before it is checked, so the user sees the formatted
	''' text even when it fails. Any failure sets e.Cancel and an error marker; when several fail,
	''' each shows its own message box.
	''' </summary>
	Private Sub ValidateFederalIds(ByVal e As System.ComponentModel.CancelEventArgs)
		' _useSsan picks one mode: the single box holds a social security number, or it holds an
		' EIN and the SSAN box may also be checked.
		If _useSsan Then
			'Validate Social Security Number
			txtFederalEIN.Text = cGen.FormatString(txtFederalEIN.Text, cEnum.ValidateDataType.Social_Security_Number, False)
			If Not cGen.IsValid(txtFederalEIN.Text, cEnum.ValidateDataType.Social_Security_Number, True) Then
				e.Cancel = True
				_erp.SetError(txtFederalEIN, "Invalid Social Security Number")
				Windows.Forms.MessageBox.Show("The social security number is not valid.", "Invalid Social Security Number", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			End If
		Else
			'Validate EIN
			txtFederalEIN.Text = cGen.FormatString(txtFederalEIN.Text, cEnum.ValidateDataType.Federal_Identification_Number, False)
			If Not cGen.IsValid(txtFederalEIN.Text, cEnum.ValidateDataType.Federal_Identification_Number, True) Then
				e.Cancel = True
				_erp.SetError(txtFederalEIN, "Invalid Federal EIN")
				Windows.Forms.MessageBox.Show("The federal employer identification number is not valid.", "Invalid Federal EIN", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			End If
			
			'Validate SSAN if Payer is employer
			If CInt(Reports.AppState.Company.GetSetting("Federal", "Household Payer", CStr(1))) = 1 Then
				'Employer is the payer
				txtFederalSSAN.Text = cGen.FormatString(txtFederalSSAN.Text, cEnum.ValidateDataType.Social_Security_Number, False)
				' The SSAN is checked only when the "Household Payer" setting is 1, and a missing
				' setting defaults to "1", so a company with no saved payer still gets this check.
				If Not cGen.IsValid(txtFederalSSAN.Text, cEnum.ValidateDataType.Social_Security_Number, True) Then
					e.Cancel = True
					_erp.SetError(txtFederalSSAN, "Invalid Social Security Number")
					Windows.Forms.MessageBox.Show("The social security number is not valid.", "Invalid Social Security Number", MessageBoxButtons.OK, MessageBoxIcon.Warning)
				End If
			End If
		End If
	End Sub
	
	''' <summary>
	''' Reads the company type from the Id of the selected list item, so cboFederalType must have a
	''' selection. Saves every field as a string setting, with booleans stored through CStr.
	''' </summary>
	Private Sub SaveFederalSettings()
		Dim coType As cEnum.CoType = CType(CType(cboFederalType.SelectedItem, cListItem).Id, cEnum.CoType)
		
		Reports.AppState.Session.Co.SaveSetting("Federal", "Company Type", CStr(coType))
		Reports.AppState.Session.Co.SaveSetting("Federal", "EIN", txtFederalEIN.Text)
		Reports.AppState.Session.Co.SaveSetting("Federal", "SSAN", txtFederalSSAN.Text)
		Reports.AppState.Session.Co.SaveSetting("Federal", "Round", CStr(chkFederalRound.Checked))
		Reports.AppState.Session.Co.SaveSetting("Federal", "Use SSAN", CStr(_useSsan))
		
		'Set the title of the Federal Taxes DPO (scroll) anchor to match the company type
		Dim dpoId As Integer = Reports.DpoRecord.FindIdByAnchorAndState(cEnum.DpoAnchor.Window, "**")
		Dim dpo As New Reports.DpoRecord(dpoId)
		
		' A company type other than these four leaves the existing title unchanged, but the record
		' is still saved.
		Select Case coType
			Case cEnum.CoType.Form941 : dpo.Title = "Form 941 Taxes"
			Case cEnum.CoType.Form943 : dpo.Title = "Form 943 Taxes"
			Case cEnum.CoType.ScheduleH : dpo.Title = "Schedule H Taxes"
			Case cEnum.CoType.Form944 : dpo.Title = "Form 944 Taxes"
		End Select

		dpo.Save()

		'Set the Employer Pays Taxes setting for the company
		Dim ded As Deduction
		' The payer setting is "1" when the employee's taxes are withheld and "2" when the company
		' pays them, and the EIC and employee Medicare deductions get the payer the option names.
		If rdoFederalEmPays.Checked Then
			Reports.AppState.Session.Co.SaveSetting("Federal", "Household Payer", "1")
			ded = New Deduction(Deduction.FindIdByAnchor(cEnum.DedAnchor.EIC, "**"))
			ded.Payer = cEnum.DedPayer.Employee
			ded.Save()
			ded = New Deduction(Deduction.FindIdByAnchor(cEnum.DedAnchor.MedEe, "**"))
			ded.Payer = cEnum.DedPayer.Employee
			ded.Save()
		Else
			Reports.AppState.Session.Co.SaveSetting("Federal", "Household Payer", "2")
			ded = New Deduction(Deduction.FindIdByAnchor(cEnum.DedAnchor.EIC, "**"))
			ded.Payer = cEnum.DedPayer.Employer
			ded.Save()
			ded = New Deduction(Deduction.FindIdByAnchor(cEnum.DedAnchor.MedEe, "**"))
			ded.Payer = cEnum.DedPayer.Employer
			ded.Save()
		End If
		
		'Save setup changes and reinitialize payroll
		_federalDirty = False
		' _federalDirty is cleared before clsPMain.Init runs, so the federal tab counts as saved
		' even if the reinitialization fails.
		clsPMain.Init()
	End Sub

	''' <summary>
	''' Shared KeyPress handler for the federal fields. It turns Enter into a Tab when the user's
	''' TabOnEnter setting is on.
	''' </summary>
	Private Sub HandleEnterKey(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFederalSSAN.KeyPress, txtFederalEIN.KeyPress, cboFederalType.KeyPress, chkFederalRound.KeyPress
		' Character code 13 is the carriage return sent by Enter. Setting e.Handled stops the
		' control from also processing the key.
		If System.Convert.ToInt32(e.KeyChar) = 13 And Reports.AppState.User.Setting_TabOnEnter Then
			cGen.SendTab()
			e.Handled = True
		End If
	End Sub
	
	''' <summary>
	''' Nothing here sets _initialized, so whether the early exit happens depends on where that flag
	''' is set elsewhere in the form.
	''' </summary>
	Private Sub InitializeStateGrid()
		'Procedure to initialize the state tab when first shown
		If _initialized Then Exit Sub
		LoadStates()
		If cboState.Items.Count > 0 Then cboState.SelectedIndex = 0
		
		' Column widths are fractions of the grid width. On a grid 640 wide this gives 220 for
		' Tax, 75 for each quarter rate and 95 for Wage Base, about 96% of the width in total.
		With grdState
			.Column(0).Width = grdState.Width * 0.34375
			.Column(0).Alignment = ContentAlignment.MiddleLeft
			.Column(0).Text = "Tax"
			
			.Column(1).Width = grdState.Width * 0.1171875
			.Column(1).Alignment = ContentAlignment.MiddleRight
			.Column(1).Text = "1 Qtr Rate"
			
			.Column(2).Width = grdState.Width * 0.1171875
			.Column(2).Alignment = ContentAlignment.MiddleRight
			.Column(2).Text = "2 Qtr Rate"
			
			.Column(3).Width = grdState.Width * 0.1171875
			.Column(3).Alignment = ContentAlignment.MiddleRight
			.Column(3).Text = "3 Qtr Rate"
			
			.Column(4).Width = grdState.Width * 0.1171875
			.Column(4).Alignment = ContentAlignment.MiddleRight
			.Column(4).Text = "4 Qtr Rate"
			
			.Column(5).Width = grdState.Width * 0.1484375
			.Column(5).Alignment = ContentAlignment.MiddleRight
			.Column(5).Text = "Wage Base"
			
			' ColumnCalc is called after all six columns are set, so it works from the final
			' widths.
			.ColumnCalc()
		End With
		grdState.Refresh()
	End Sub
	
	''' <summary>
	''' Rebuilds cboState from the aCoState table, with each item showing the full state name and
	''' carrying the row Id.
	''' </summary>
	Private Sub LoadStates()
		Dim cmd As OleDbCommand
		Dim reader As OleDbDataReader
		Dim sql As String
		
		sql = "SELECT Id, Abbreviation FROM aCoState"
		cmd = New OleDbCommand(sql, Reports.AppState.Company.Connection)
		reader = cmd.ExecuteReader
		
		' Clearing the items first lets this run again after an add or delete without duplicating
		' entries.
		cboState.DisplayMember = "Display"
		cboState.Items.Clear()
		While reader.Read
			Dim stateName As String = cGen.StateName(CStr(reader.Item("Abbreviation")))
			' Abbreviations that cGen.StateName maps to an empty string are skipped and never
			' appear in the list.
			If stateName <> "" Then
				cboState.Items.Add(New cListItem(stateName, CInt(reader.Item("Id"))))
			End If
		End While
		reader.Close()
		
		'Prohibit state details from being accessed
		'when no states appear in the list of states in the company.
		If cboState.Items.Count > 0 Then
			' When the list has states, the editing controls follow _canEditJobs instead of simply
			' being enabled.
			btnStateRemove.Enabled = _canEditJobs
			cboState.Enabled = _canEditJobs
			txtStateUI.Enabled = _canEditJobs
			txtStateWH.Enabled = _canEditJobs
			grdState.Enabled = _canEditJobs
			chkState.Enabled = _canEditJobs
		Else
			'No state details will be available if states not added yet
			btnStateRemove.Enabled = False
			cboState.Enabled = False
			txtStateUI.Enabled = False
			txtStateWH.Enabled = False
			grdState.Enabled = False
			chkState.Enabled = False
		End If
	End Sub
	
	Private Sub AddState(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStateAdd.Click
		' The selector opens at an offset of 150 and 200 from the main window's top-left corner.
		Dim selector As New frmStateSel(New Point(Reports.AppState.MainForm.Location.X + 150, Reports.AppState.MainForm.Location.Y + 200))
		Dim index As Integer
		
		' The returned text is either "CANCEL" or a string whose first two characters are the
		' state abbreviation and whose text from index 3 on is the display name. The character at
		' index 2 is skipped.
		Dim selection As String = selector.__n5feceb66ffc86f38d952786c(cEnum.StateSet.Company)
		' Lets pending window messages, such as the repaint after the selector closes, run before
		' the database work starts.
		Application.DoEvents()
		If selection <> "CANCEL" Then
			' clsCoState.Check is used as a duplicate test, so the same abbreviation is never
			' added twice.
			If clsCoState.Check(selection.Substring(0, 2), Reports.AppState.Company.Connection) Then
				MessageBox.Show("State is already in this company's list of taxation states.", "State Already in List", MessageBoxButtons.OK, MessageBoxIcon.Information)
			Else
				'Add the selected state
				Reports.AppState.Company.atz(selection.Substring(0, 2))
				'Search through the combo box to locate and select newly added state
				LoadStates()
				' After the reload, the new state is found by matching its display name, then
				' selected. Selecting it raises SelectState, which loads its details before focus
				' moves to the UI account box.
				For index = 0 To cboState.Items.Count - 1
					If CType(cboState.Items(index), cListItem).Display = selection.Substring(3) Then
						cboState.SelectedIndex = index
						txtStateUI.Focus()
						Exit For
					End If
				Next
			End If
		End If
	End Sub
	
	''' <summary>
	''' Removes the selected state only when nothing live refers to it. Five reference counts block
	''' the delete, in the order of the message chain. Two more counts decide whether the state's
	''' rows are deleted or only marked Retrieved.
	''' </summary>
	Private Sub DeleteState(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStateRemove.Click
		Dim item As cListItem = CType(cboState.SelectedItem, cListItem)
		_companyState = New clsCoState(item.Id)
		
		' make sure that this state is not being actively referenced by this company
		Dim cmd As New OleDbCommand
		cmd.Connection = Reports.AppState.Company.Connection
		' OleDb parameters are positional, and every query below has exactly one "?" placeholder,
		' so this single parameter is reused for all of them.
		cmd.Parameters.AddWithValue("TaxState", _companyState.Abbreviation)
		'Check all company deductions for taxation state
		cmd.CommandText = "SELECT COUNT(*) AS Total FROM aCoDed INNER JOIN aEmDed ON aCoDed.Id = aEmDed.IdCoDed WHERE aCoDed.TaxState = ?"
		' Counts employee deduction rows linked to this state's company deductions.
		Dim employeeCount As Integer = CInt(cmd.ExecuteScalar)
		'Check current payroll deductions
		cmd.CommandText = "SELECT COUNT(*) AS Total FROM aPy INNER JOIN (aCoDed INNER JOIN aPyDed ON aCoDed.Id = aPyDed.IdCoDed) ON aPy.Id = aPyDed.IdPy WHERE aCoDed.TaxState = ? AND aPy.Status = " & CStr(cEnum.PayStatus.Current)
		' The status filter is added to the SQL text as the numeric enum value. Only the Id-style
		' tax state value goes through the parameter.
		Dim payrollCount As Integer = CInt(cmd.ExecuteScalar)
		'Check retrieved payroll deductions
		cmd.CommandText = "SELECT COUNT(*) AS Total FROM aPy INNER JOIN (aCoDed INNER JOIN aPyDed ON aCoDed.Id = aPyDed.IdCoDed) ON aPy.Id = aPyDed.IdPy WHERE aCoDed.TaxState = ? AND aPy.Status = " & CStr(cEnum.PayStatus.Retrieved)
		Dim retrievedPayrollCount As Integer = CInt(cmd.ExecuteScalar)
		
		'Check all company taxes for taxation state
		cmd.CommandText = "SELECT COUNT(*) AS Total FROM aCoTax INNER JOIN aRcTax ON aCoTax.Id = aRcTax.IdCoTax WHERE aCoTax.TaxState = ?"
		Dim recipientCount As Integer = CInt(cmd.ExecuteScalar)
		'Check current 1099 payroll taxes
		cmd.CommandText = "SELECT COUNT(*) AS Total FROM aPa INNER JOIN (aCoTax INNER JOIN aPaTax ON aCoTax.Id = aPaTax.IdCoTax) ON aPa.Id = aPaTax.IdPa WHERE aCoTax.TaxState = ? AND aPa.Status = " & CStr(cEnum.PayStatus.Current)
		Dim payroll1099Count As Integer = CInt(cmd.ExecuteScalar)
		'Check retrieved 1099 payroll taxes
		cmd.CommandText = "SELECT COUNT(*) AS Total FROM aPa INNER JOIN (aCoTax INNER JOIN aPaTax ON aCoTax.Id = aPaTax.IdCoTax) ON aPa.Id = aPaTax.IdPa WHERE aCoTax.TaxState = ? AND aPa.Status = " & CStr(cEnum.PayStatus.Retrieved)
		Dim retrieved1099Count As Integer = CInt(cmd.ExecuteScalar)
		
		'Check that no tax deposits are entered for the state
		cmd.CommandText = "SELECT COUNT(*) AS Total FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo WHERE aCoDpo.TaxState = ? AND aPmt.Status = " & CStr(cEnum.DpoProgram.Payroll)
		' The deposit query compares aPmt.Status with the DpoProgram.Payroll value.
		Dim depositCount As Integer = CInt(cmd.ExecuteScalar)
		
		Dim message As String
		' Only the first matching reason is reported; the checks after it are not mentioned even
		' when they also match.
		If employeeCount > 0 Then
			'There remain payroll deduction active
			message = "You cannot delete " & cGen.StateName(_companyState.Abbreviation) & " because taxes associated with this state are present in at least one employee setup."
			MessageBox.Show(message, "Delete State", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
		ElseIf payrollCount > 0 Then
			'There remain payroll deduction active
			message = "You cannot delete " & cGen.StateName(_companyState.Abbreviation) & " because taxes associated with this state are present in active payroll records."
			MessageBox.Show(message, "Delete State", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
		ElseIf recipientCount > 0 Then
			'There remain recipient taxes active
			message = "You cannot delete " & cGen.StateName(_companyState.Abbreviation) & " because taxes associated with this state are present in at least one recipient setup."
			MessageBox.Show(message, "Delete State", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
		ElseIf payroll1099Count > 0 Then
			'There remain 1099 payroll taxes active
			message = "You cannot delete " & cGen.StateName(_companyState.Abbreviation) & " because taxes associated with this state are present in active Form 1099 payroll records."
			MessageBox.Show(message, "Delete State", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
		ElseIf depositCount > 0 Then
			'There remain tax deposits entered
			message = "You cannot delete " & cGen.StateName(_companyState.Abbreviation) & " because you have entered tax deposits associated with at least one of the taxes of this state."
			MessageBox.Show(message, "Delete State", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
		Else
			'Don't allow delete of state if it's taxes are referenced in retrieved payrolls in the history database.
			If retrievedPayrollCount = 0 Then
				cmd.CommandText = "DELETE FROM aCoDed WHERE TaxState = ?"
			Else
				cmd.CommandText = "UPDATE aCoDed SET Status = " & CStr(cEnum.PayStatus.Retrieved) & " WHERE TaxState = ?"
			End If
			cmd.ExecuteNonQuery()
			' Company taxes follow the same rule, based on the retrieved 1099 payroll count.
			If retrieved1099Count = 0 Then
				cmd.CommandText = "DELETE FROM aCoTax WHERE TaxState = ?"
			Else
				cmd.CommandText = "UPDATE aCoTax SET Status = " & CStr(cEnum.PayStatus.Retrieved) & " WHERE TaxState = ?"
			End If
			cmd.ExecuteNonQuery()
			' Payroll-mode deposit records follow the retrieved payroll count, and 1099-mode
			' deposit records follow the retrieved 1099 count.
			If retrievedPayrollCount = 0 Then
				cmd.CommandText = "DELETE FROM aCoDpo WHERE TaxState = ? AND ProgramMode = " & CStr(cEnum.DpoProgram.Payroll)
			Else
				cmd.CommandText = "UPDATE aCoDpo SET Status = " & CStr(cEnum.PayStatus.Retrieved) & " WHERE TaxState = ? AND ProgramMode = " & CStr(cEnum.DpoProgram.Payroll)
			End If
			cmd.ExecuteNonQuery()
			If retrieved1099Count = 0 Then
				cmd.CommandText = "DELETE FROM aCoDpo WHERE TaxState = ? AND ProgramMode = " & CStr(cEnum.DpoProgram.Check1099)
			Else
				cmd.CommandText = "UPDATE aCoDpo SET Status = " & CStr(cEnum.PayStatus.Retrieved) & " WHERE TaxState = ? AND ProgramMode = " & CStr(cEnum.DpoProgram.Check1099)
			End If
			cmd.ExecuteNonQuery()
			
			' The state row itself is removed last, after its dependent rows have been deleted or
			' marked.
			_companyState.Delete()
			' Blanking the abbreviation leaves _companyState pointing at no state until the reload
			' selects another one.
			_companyState.Abbreviation = ""
			grdState.Clear()
			LoadStates()
			' When states remain, selecting index 0 raises SelectState and refills the grid. When
			' none remain, LoadStates has already disabled the state controls.
			If cboState.Items.Count > 0 Then cboState.SelectedIndex = 0
		End If
	End Sub
	
	Private Sub ShowStateAdditional(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStateAdditional.Click
		' The dialog is opened for whichever state _companyState currently holds. SelectState
		' enables this button only for AZ, CA, FL, IL, IN, LA, NJ, OH, SC and TX.
		Dim additional As New frmCoModStateAdditional(_companyState.Abbreviation)
		additional.ShowDialog()
	End Sub
	
	''' <summary>
	''' When the Texas calculator closes with OK, its three rates are copied into the grid. This
	''' only changes grid text and sets _dirty; nothing is written to the database here.
	''' </summary>
	Private Sub ApplyTxUiCalc(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnState_TX_UICalc.Click
		Dim calc As New frmCoModState_TX_UICalc
		If calc.ShowDialog = Windows.Forms.DialogResult.OK Then
			Dim row As Integer
			Dim uiRateId, etaRateId, uiFundId As Integer
			Dim rate As String
			' The grid rows carry deduction Ids, so the target rows are found by matching the Ids
			' of the TX deductions with these anchors.
			uiRateId = Deduction.FindIdByAnchor(cEnum.DedAnchor.ERUIRate, "TX")
			etaRateId = Deduction.FindIdByAnchor(cEnum.DedAnchor.ERETARate, "TX")
			uiFundId = Deduction.FindIdByAnchor(cEnum.DedAnchor.UIFund, "TX")
			For row = 0 To grdState.Rows - 1
				If grdState.Row(row).Id = uiRateId Then
					' The "%" sign is removed, so "2.7%" becomes "2.7". The same rate goes into
					' all four quarter columns of the matching row.
					rate = calc.txtUIRate.Text.Replace("%", "")
					grdState.Row(row).Cell(1).Text = rate
					grdState.Row(row).Cell(2).Text = rate
					grdState.Row(row).Cell(3).Text = rate
					grdState.Row(row).Cell(4).Text = rate
				End If
				If grdState.Row(row).Id = etaRateId Then
					rate = calc.txtETARate.Text.Replace("%", "")
					grdState.Row(row).Cell(1).Text = rate
					grdState.Row(row).Cell(2).Text = rate
					grdState.Row(row).Cell(3).Text = rate
					grdState.Row(row).Cell(4).Text = rate
				End If
				If grdState.Row(row).Id = uiFundId Then
					rate = calc.txtUIORate.Text.Replace("%", "")
					grdState.Row(row).Cell(1).Text = rate
					grdState.Row(row).Cell(2).Text = rate
					grdState.Row(row).Cell(3).Text = rate
					grdState.Row(row).Cell(4).Text = rate
				End If
			Next
			_dirty = True
		End If
	End Sub
	
	''' <summary>
	''' SaveStateSettings runs before _companyState is replaced, so it still works on the state that
	''' was selected before this change.
	''' </summary>
	Private Sub SelectState(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboState.SelectedIndexChanged
		SaveStateSettings()
		Dim item As cListItem = CType(cboState.SelectedItem, cListItem)
		_companyState = New clsCoState(item.Id)
		
		' The labels and buttons change with the state. WA gets its own labels, TX is the only
		' state that shows the UI calculator and hides the rounding box, and the listed states
		' enable the Additional button.
		Select Case _companyState.Abbreviation
			Case "WA"
				lblStateWH.Text = "UBI Number:"
				lblStateUI.Text = "ES Reference Number"
				btnStateAdditional.Enabled = False
				btnState_TX_UICalc.Visible = False
				chkState.Visible = True
			Case "AZ", "CA", "FL", "IL", "IN", "LA", "NJ", "OH", "SC"
				lblStateWH.Text = "Income Tax Account Number:"
				lblStateUI.Text = "Unemployment Insurance Account Number:"
				btnStateAdditional.Enabled = True
				btnState_TX_UICalc.Visible = False
				chkState.Visible = True
			
			Case "TX"
				lblStateWH.Text = "Income Tax Account Number:"
				lblStateUI.Text = "Unemployment Insurance Account Number:"
				btnStateAdditional.Enabled = True
				btnState_TX_UICalc.Visible = True
				chkState.Visible = False
			Case Else
				lblStateWH.Text = "Income Tax Account Number:"
				lblStateUI.Text = "Unemployment Insurance Account Number:"
				btnStateAdditional.Enabled = False
				btnState_TX_UICalc.Visible = False
				chkState.Visible = True
		End Select
		txtStateWH.Text = _companyState.AccountWH
		txtStateUI.Text = _companyState.AccountUI
		chkState.Checked = _companyState.Round
		' Filling the boxes raises StateFieldChanged, so the flag is cleared afterwards.
		_dirty = False
		
		'Open new data reader and repopulate the tax table
		grdState.Clear()
		Dim reader As OleDb.OleDbDataReader = Nothing
		Try
			Dim cmd As New OleDb.OleDbCommand
			cmd.Connection = Reports.AppState.Company.Connection
			cmd.CommandText = "SELECT Id, Title, Rate0, Rate1, Rate2, Rate3, " & _
			"Wagebase FROM aCoDed WHERE " & _
			"TaxState = ? AND Status = " & CStr(cEnum.PayStatus.Current) & _
			" AND StateSetup <> 0 ORDER BY ListPosition"
			cmd.Parameters.AddWithValue("TaxState", _companyState.Abbreviation)
			reader = cmd.ExecuteReader
			Dim row As Integer = -1
			Dim wageBase As String
			While reader.Read
				row = row + 1
				' The grid grows by one row for each record read, so a state with no matching
				' deductions leaves zero rows.
				grdState.Rows = row + 1
				grdState.Row(row).Id = CInt(reader.Item("Id"))
				grdState.Row(row).Cell(0).Text = CStr(reader.Item("Title"))
				' "0.00####" always shows at least two decimals and at most six, so 0.0625 shows
				' as 0.0625 and 5 shows as 5.00.
				grdState.Row(row).Cell(1).Text = Format(CDbl(reader.Item("Rate0")), "0.00####")
				grdState.Row(row).Cell(1).EditStatus = cEnum.EditStatus.Table
				grdState.Row(row).Cell(2).Text = Format(CDbl(reader.Item("Rate1")), "0.00####")
				grdState.Row(row).Cell(2).EditStatus = cEnum.EditStatus.Table
				grdState.Row(row).Cell(3).Text = Format(CDbl(reader.Item("Rate2")), "0.00####")
				grdState.Row(row).Cell(3).EditStatus = cEnum.EditStatus.Table
				grdState.Row(row).Cell(4).Text = Format(CDbl(reader.Item("Rate3")), "0.00####")
				grdState.Row(row).Cell(4).EditStatus = cEnum.EditStatus.Table
				' A stored wage base of -1 means no limit and is shown as "None". ValidateGridCell
				' accepts "None" back in the same form.
				If CDec(reader.Item("Wagebase")) = -1 Then
					wageBase = "None"
				Else
					wageBase = Format(CDec(reader.Item("Wagebase")), "0.00")
				End If
				grdState.Row(row).Cell(5).Text = wageBase
				grdState.Row(row).Cell(5).EditStatus = cEnum.EditStatus.Table
			End While
			grdState.Refresh()
		Catch ex As Exception
			MessageBox.Show("The state tax table could not be loaded." & vbCrLf & ex.Message, "Load State Taxes", MessageBoxButtons.OK, MessageBoxIcon.Warning)
		Finally
			' The reader is closed whether the load succeeded or failed, so the shared company
			' connection is free for later commands.
			If reader IsNot Nothing AndAlso Not reader.IsClosed Then reader.Close()
		End Try
	End Sub
	
	''' <summary>
	''' Any change to the account boxes or the rounding box marks the state tab as changed.
	''' </summary>
	Private Sub StateFieldChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStateUI.TextChanged, txtStateWH.TextChanged, chkState.CheckedChanged
		_dirty = True
	End Sub
	
	''' <summary>
	''' Edits made in the grid also mark the state tab as changed.
	''' </summary>
	Private Sub MarkDirty() Handles grdState.DataChanged
		_dirty = True
	End Sub
	
	''' <summary>
	''' Runs after each grid cell edit. It rewrites the cell in the same display formats SelectState
	''' uses.
	''' </summary>
	Private Sub ValidateGridCell(ByVal lRow As Integer, ByVal lCol As Integer) Handles grdState.EditComplete
		Dim amount As Decimal
		Dim text As String
		' This Static flag keeps its value between calls for this form instance. After the zero
		' wage base warning has been shown once, it is not shown again.
		Static _isLoaded As Boolean = False
		
		Select Case lCol
			Case 1, 2, 3, 4
				'Standard percentage entry fields
				text = grdState.Row(lRow).Cell(lCol).Text
				' Text that is not numeric, including an empty cell, becomes 0 and is shown as
				' "0.00".
				If IsNumeric(text) Then amount = CDec(text) Else amount = 0
				grdState.Row(lRow).Cell(lCol).Text = Format(amount, "0.00####")
				' A first-quarter entry fills the other quarters. Entering 5 in column 1 writes
				' "5.00" into columns 2 to 4, but only where they read as zero, so quarters
				' already set are kept.
				If lCol = 1 Then
					'Moving from deduction rate to easy entry field (always in qtr 1)
					'Put these values into the other standard fields
					Dim col As Integer = 2
					' The loop visits columns 2, 3 and 4 and stops when col reaches 5.
					Do
						If Val(grdState.Row(lRow).Cell(col).Text) = 0 Then grdState.Row(lRow).Cell(col).Text = Format(amount, "0.00####")
						col = col + 1
					Loop Until col = 5
					grdState.Refresh()
				End If
			Case 5
				'Wagebase fields
				text = grdState.Row(lRow).Cell(lCol).Text
				' "none" in any letter case is accepted and shown as "None". Any other text is
				' formatted as an amount with two decimals.
				If text.ToUpper = "NONE" Then
					grdState.Row(lRow).Cell(lCol).Text = "None"
				Else
					If IsNumeric(text) Then amount = CDec(text) Else amount = 0
					grdState.Row(lRow).Cell(lCol).Text = Format(amount, "0.00")
					If amount = 0 And Not _isLoaded Then
						Windows.Forms.MessageBox.Show("A wagebase of zero is almost never appropriate so you should check this entry.  If there is no wagebase limit then enter the word 'None'.", "Check Data", MessageBoxButtons.OK, MessageBoxIcon.Warning)
						_isLoaded = True
					End If
				End If
		End Select
	End Sub
#End Region
	
End Class
End Namespace
