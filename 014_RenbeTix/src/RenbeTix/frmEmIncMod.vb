' Edits one income record of an employee in a modal dialog. The constructor stores the record, the
' employee's income list and the deduction list. It then fills the calculation choices and copies
' the record into the controls. Edit handlers mark the form as changed. OK writes the controls
' back into the record through SaveData, and with the apply-to-all option it also copies chosen
' parts onto the same income of other employees and saves each one. The shift button offers to
' save pending edits, opens a shift dialog on the same record, and reloads the controls when that
' dialog is accepted.
Namespace RenbeTix
Public Class frmEmIncMod
    Inherits System.Windows.Forms.Form

#Region " Fields "

    ''' <summary>
    ''' Set by every edit handler and cleared after loading and after the shift dialog; only
    ''' btnShift_Click reads it, to decide whether to offer saving first.
    ''' </summary>
    Private m_dataChanged As Boolean
    ''' <summary>
    ''' Decides whether nearly every input and the OK button are enabled; when False the dialog only
    ''' shows the record.
    ''' </summary>
    Private m_isEmployee As Boolean
    ''' <summary>
    ''' The record being edited; SaveData assigns its properties directly rather than building a new
    ''' record.
    ''' </summary>
    Private m_currentEmInc As Reports.Income2
    ''' <summary>
    ''' Searched for the linked shift income when deciding if calculation and rate may be edited,
    ''' and passed to the shift dialog.
    ''' </summary>
    Private m_collEmInc As Reports.IncomeList
    ''' <summary>
    ''' Each element is cast to Reports.EmployeeDeduction when the deduction list is built.
    ''' </summary>
    Private m_collEmDed As System.Collections.ArrayList
    ''' <summary>
    ''' Cancel (and OK, once the data is saved) sets this to False so that the Validating handlers
    ''' stop blocking focus changes and the form can close with invalid text; Mono validates every
    ''' box on close.
    ''' </summary>
    Private m_Valid As Boolean = True

#End Region

#Region " Constructor "

    ''' <summary>
    ''' dateRaise only seeds the date picker; SaveData does not read the picker.
    ''' </summary>
    Friend Sub New(ByVal strEmployee As String, ByVal currentEmInc As Reports.Income2, ByVal collEmInc As Reports.IncomeList, ByVal collEmDed As System.Collections.ArrayList, ByVal dateRaise As DateTime, ByVal newIsEmployee As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        m_isEmployee = newIsEmployee

        'Initialize member data
        m_currentEmInc = currentEmInc
        ' Both collections are held by reference, so BreakShiftCycles later acts on the caller's
        ' own income list.
        m_collEmInc = collEmInc
        m_collEmDed = collEmDed

        'Set controls data
        Me.txtEmployee.Text = strEmployee
        Me.dtpDateRaise.Value = dateRaise
        ' Called after the fields are set because SetControlValues reads m_currentEmInc,
        ' m_collEmInc and m_collEmDed.
        LoadControlsData()
    End Sub

#End Region

#Region " Initialization "

    ''' <summary>
    ''' The Ids 1 to 8 are compared with the record's Calculation when selecting an item and cast
    ''' back to IncCalculation on save, so each Id must equal the matching enum value.
    ''' </summary>
    Private Sub LoadControlsData()
        With Me.cboCalculation
            ' cListItem exposes Display and Id, which the list controls use for text and value.
            .DisplayMember = "Display"
            .ValueMember = "Id"
            .Items.Add(New cListItem("Hourly Rate", 1))
            .Items.Add(New cListItem("Piece Rate", 2))
            .Items.Add(New cListItem("Annual Salary", 3))
            .Items.Add(New cListItem("Variable Amount", 4))
            .Items.Add(New cListItem("Fixed Amount", 5))
            .Items.Add(New cListItem("Percentage of Sales", 6))
            .Items.Add(New cListItem("Hourly Rate, Hours Not Counted", 7))
            .Items.Add(New cListItem("Hours and Amount", 8))
        End With

        'Set values to controls
        Me.txtTitle.Text = m_currentEmInc.Title
        ' Selecting the combo item and filling the text boxes here fire the change handlers, which
        ' set m_dataChanged.
        SetControlValues()

		' Buttons
        If Reports.AppState.Program.Feature(RenbeTix.Support.cEnum.ProgramFeature.ShiftDifferential) = True Then
            Me.btnShift.Visible = True
        Else
            Me.btnShift.Visible = False
            ' With the shift feature off, the help button takes the hidden shift button's place so
            ' no gap is left.
            Me.btnHelp.Location = Me.btnShift.Location
        End If

		' Cleared last so the change events raised while loading are not counted as user edits.
		m_dataChanged = False
    End Sub

    ''' <summary>
    ''' Also used to reload after the shift dialog and to discard edits, so it re-reads every shown
    ''' value from the record and rebuilds the deduction list.
    ''' </summary>
    Private Sub SetControlValues()
		'	Heading
        Me.lblEmployee.Enabled = m_isEmployee
        Me.txtEmployee.Enabled = m_isEmployee
		Me.lblTitle.Enabled = m_isEmployee
		Me.txtTitle.Enabled = m_isEmployee

		'	Upper group
        Dim i As Integer
        ' Linear search for the item whose Id equals the stored calculation; with no match the
        ' selection is left as it was.
        For i = 0 To (Me.cboCalculation.Items.Count - 1)
            If CType(Me.cboCalculation.Items.Item(i), cListItem).Id = m_currentEmInc.Calculation Then
                Me.cboCalculation.SelectedIndex = i
                Exit For
            End If
        Next
        ' The calculation decides which field txtRate shows: rate types show Rate, HoursAndAmount
        ' shows Rate as hours plus Basis in txtAmount, and the rest show Basis as the amount;
        ' SaveData and cboCalculation_SelectedIndexChanged use the same three groups.
        Select Case m_currentEmInc.Calculation
            Case RenbeTix.Support.cEnum.IncCalculation.HourlyRate, RenbeTix.Support.cEnum.IncCalculation.PieceRate, RenbeTix.Support.cEnum.IncCalculation.PercentageSales, RenbeTix.Support.cEnum.IncCalculation.HourlyRateNoUnpaidHours
                ' A magnitude below 0.000001 is stored back into the record as exactly 0 before
                ' display, e.g. 0.0000004 becomes 0 and shows as 0.00.
                If (Math.Abs(m_currentEmInc.Rate) < 0.000001D) Then
                    m_currentEmInc.Rate = 0
                End If
                ' The format keeps two to six decimals: 12.5 shows as 12.50 and 0.1234567 as
                ' 0.123457.
                Me.txtRate.Text = Microsoft.VisualBasic.Format(Me.m_currentEmInc.Rate, "0.00####")
            Case RenbeTix.Support.cEnum.IncCalculation.HoursAndAmount
                If (Math.Abs(m_currentEmInc.Rate) < 0.000001D) Then
                    m_currentEmInc.Rate = 0
                End If
                Me.txtRate.Text = Microsoft.VisualBasic.Format(Me.m_currentEmInc.Rate, "0.00####")

                If (Math.Abs(m_currentEmInc.Basis) < 0.000001D) Then
                    m_currentEmInc.Basis = 0
                End If
                Me.txtAmount.Text = Microsoft.VisualBasic.Format(Me.m_currentEmInc.Basis, "0.00")
            Case Else
                If (Math.Abs(m_currentEmInc.Basis) < 0.000001D) Then
                    m_currentEmInc.Basis = 0
                End If
                Me.txtRate.Text = Microsoft.VisualBasic.Format(Me.m_currentEmInc.Basis, "0.00")
        End Select

        ' A ShiftIdCoInc of zero means no linked shift income, so only m_isEmployee governs
        ' editing.
        If m_currentEmInc.ShiftIdCoInc = 0 Then
            Me.lblCalculation.Enabled = m_isEmployee
            Me.cboCalculation.Enabled = m_isEmployee
            Me.lblRate.Enabled = m_isEmployee
            Me.txtRate.Enabled = m_isEmployee
        Else
            Dim blnEnabled As Boolean = True
            Dim recordFound As Reports.Income2

            For Each recordFound In Me.m_collEmInc
                ' Any income in the list whose IdCoInc equals the link and whose Status is not 5
                ' locks calculation and rate.
                If recordFound.IdCoInc = Me.m_currentEmInc.ShiftIdCoInc And recordFound.Status <> 5 Then
                    blnEnabled = False
                    Exit For
                End If
            Next
            Me.lblCalculation.Enabled = blnEnabled And m_isEmployee
            Me.cboCalculation.Enabled = blnEnabled And m_isEmployee
            Me.lblRate.Enabled = blnEnabled And m_isEmployee
            Me.txtRate.Enabled = blnEnabled And m_isEmployee
		End If

		'	Lower group
		With Me.DeductionCheckList
			' Cleared first so a reload does not add the deductions a second time.
			.Items.Clear()
			.DisplayMember = "Display"
            Dim ed As Reports.EmployeeDeduction
            For Each ed In Me.m_collEmDed
				' Only deductions with Status 1 are listed; because SaveData walks only the listed
				' items, bits for other deductions in Flags are never touched.
				If ed.Status = 1 Then
                    ' Flags holds one bit per deduction, indexed by IdCoDed; a set bit adds the
                    ' item already checked.
                    If RenbeTix.Support.cGen.BitCheck(m_currentEmInc.Flags, ed.IdCoDed) = True Then
						'	Currently subject to this deduction
                        .Items.Add(New cListItem(ed.Title, ed.IdCoDed), True)
					Else
                        .Items.Add(New cListItem(ed.Title, ed.IdCoDed), False)
					End If
				End If
            Next
		End With

		' Date Raise
		Me.lblDateRaise.Enabled = m_isEmployee
		Me.dtpDateRaise.Enabled = m_isEmployee
		Me.btnToday.Enabled = m_isEmployee

        Me.ApplyOptionsGroup.Enabled = m_isEmployee
        Me.lblListBox.Enabled = m_isEmployee
        Me.DeductionCheckList.Enabled = m_isEmployee

        ' With OK disabled, a non-employee record can only be saved through the prompt in
        ' btnShift_Click.
        Me.btnOK.Enabled = m_isEmployee
	End Sub

#End Region

#Region " OK Button "

    ''' <summary>
    ''' SaveData runs before m_Valid is cleared; clearing it lets the close pass the Validating
    ''' handlers.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        'Save data
        Me.SaveData()
        m_Valid = False
        Me.DialogResult = DialogResult.OK
        Me.Close()
	End Sub

#End Region

    ''' <summary>
    ''' Nothing is written back, but changes saved earlier through the shift prompt remain in the
    ''' record, which is why that prompt renames this button to Close.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		m_Valid = False
		Me.DialogResult = DialogResult.Cancel
		Me.Close()
    End Sub

#Region " Date Raise "
	Private Sub btnToday_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnToday.Click
		' Today carries a midnight time, so only the date is set.
		Me.dtpDateRaise.Value = Today
	End Sub
#End Region

#Region " Calculation and Rate "

    ''' <summary>
    ''' Only labels and the amount box change; the text typed stays, so switching from a rate type
    ''' to an amount type makes SaveData store the same text in Basis instead of Rate.
    ''' </summary>
    Private Sub cboCalculation_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCalculation.SelectedIndexChanged
        Select Case CType(Me.cboCalculation.SelectedItem, cListItem).Id
            Case RenbeTix.Support.cEnum.IncCalculation.HourlyRate, RenbeTix.Support.cEnum.IncCalculation.PieceRate, RenbeTix.Support.cEnum.IncCalculation.PercentageSales, RenbeTix.Support.cEnum.IncCalculation.HourlyRateNoUnpaidHours
                Me.lblRate.Text = "Rate:"
                Me.lblAmount.Visible = False
                Me.txtAmount.Visible = False
            Case RenbeTix.Support.cEnum.IncCalculation.HoursAndAmount
                Me.lblRate.Text = "Hours:"
                Me.lblAmount.Visible = True
                Me.txtAmount.Visible = True
            Case Else
                Me.lblRate.Text = "Amount:"
                Me.lblAmount.Visible = False
                Me.txtAmount.Visible = False
		End Select

		m_dataChanged = True
    End Sub

    ''' <summary>
    ''' The four copy choices matter only for apply-to-all, so they follow that option's state.
    ''' </summary>
    Private Sub rdoAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoAll.CheckedChanged
        Me.chkAllCalculation.Enabled = Me.rdoAll.Checked
        Me.chkAllRate.Enabled = Me.rdoAll.Checked
        Me.chkAllConfiguration.Enabled = Me.rdoAll.Checked
        Me.chkAllShift.Enabled = Me.rdoAll.Checked
    End Sub

#End Region

    Private Sub btnShift_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShift.Click
        Dim frmShift As frmEmIncModShift = New frmEmIncModShift(Me.m_currentEmInc, Me.m_collEmInc, Me.m_isEmployee)

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' Pending edits are either saved or, on No, replaced by re-reading the record, so the
        ' shift dialog and this form agree on the record.
        If Me.m_dataChanged = True Then
            If System.Windows.Forms.MessageBox.Show("You've changed the setup for this income.  Do you want to save the changes?", "Save Changes", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) = DialogResult.Yes Then
                Me.SaveData()
                ' After saving, Cancel can no longer undo, so its caption becomes Close.
                Me.btnCancel.Text = "Close"
            Else
                SetControlValues()
				Me.btnCancel.Text = "Cancel"
			End If
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

		If frmShift.ShowDialog(CType(Me, System.Windows.Forms.IWin32Window)) = DialogResult.OK Then
            ' After the shift dialog is accepted, BreakShiftCycles runs on the shared list before
            ' the controls are refreshed from the record.
            Me.m_collEmInc.BreakShiftCycles()

			' Reload data
			SetControlValues()
		End If
        frmShift.Dispose()
        ' Cleared whether or not the dialog was accepted, since the reload and the choice above
        ' leave the controls matching the record.
        Me.m_dataChanged = False
    End Sub

#Region " Save "

    ''' <summary>
    ''' Writes controls into m_currentEmInc without calling its Save; only the other employees'
    ''' records are saved here.
    ''' </summary>
    Private Sub SaveData()
        Me.m_currentEmInc.Calculation = CType(CType(Me.cboCalculation.SelectedItem, cListItem).Id, RenbeTix.Support.cEnum.IncCalculation)

        Select Case Me.m_currentEmInc.Calculation
            Case RenbeTix.Support.cEnum.IncCalculation.HourlyRate, RenbeTix.Support.cEnum.IncCalculation.PieceRate, RenbeTix.Support.cEnum.IncCalculation.PercentageSales, RenbeTix.Support.cEnum.IncCalculation.HourlyRateNoUnpaidHours
                ' Text that fails IsNumeric stores 0; numeric text is converted implicitly on
                ' assignment.
                If IsNumeric(Me.txtRate.Text) = True Then
                    m_currentEmInc.Rate = Me.txtRate.Text
                Else
                    m_currentEmInc.Rate = 0
                End If
            Case RenbeTix.Support.cEnum.IncCalculation.HoursAndAmount
                If IsNumeric(Me.txtRate.Text) = True Then
                    m_currentEmInc.Rate = Me.txtRate.Text
                Else
                    m_currentEmInc.Rate = 0
                End If
                If IsNumeric(Me.txtAmount.Text) = True Then
                    m_currentEmInc.Basis = Me.txtAmount.Text
                Else
                    m_currentEmInc.Basis = 0
                End If
			Case Else
                If IsNumeric(Me.txtRate.Text) = True Then
                    m_currentEmInc.Basis = Me.txtRate.Text
                Else
                    m_currentEmInc.Basis = 0
                End If
        End Select

		Dim strSubject As String
        ' Starts from the existing flags so bits of unlisted deductions keep their values.
        strSubject = m_currentEmInc.Flags
        Dim i, j As Integer

        For i = 0 To (Me.DeductionCheckList.Items.Count - 1)
            j = CType(Me.DeductionCheckList.Items.Item(i), cListItem).Id
            ' A checked item with Id 3 sets bit 3, an unchecked one clears it.
            If Me.DeductionCheckList.GetItemCheckState(i) = CheckState.Checked Then
                '	Currently subject to this deduction
                strSubject = RenbeTix.Support.cGen.BitSet(strSubject, j)
            Else
                strSubject = RenbeTix.Support.cGen.BitReset(strSubject, j)
            End If
        Next
        m_currentEmInc.Flags = strSubject

		'	Apply to all
        If Me.rdoAll.Checked = True Then
            ' Apply-to-all copies the chosen parts of this record onto every other employee's
            ' income with the same IdCoInc.
            Dim sqlCmd As System.Data.OleDb.OleDbCommand
            Dim sqlDaEmInc As System.Data.OleDb.OleDbDataAdapter
            Dim dt As System.Data.DataTable

            Dim emInc As Reports.Income2
            Dim dr As System.Data.DataRow

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            sqlCmd = New System.Data.OleDb.OleDbCommand
            sqlCmd.Connection = Reports.AppState.Company.Connection
            ' OLE DB binds ? placeholders by position, so the parameters must be added in this
            ' order.
            sqlCmd.CommandText = "SELECT Id FROM aEmInc WHERE IdCoInc = ? AND IdEm <> ?"
            sqlCmd.Parameters.AddWithValue("IdCoInc", m_currentEmInc.IdCoInc)
            sqlCmd.Parameters.AddWithValue("IdEm", m_currentEmInc.IdEm)

            sqlDaEmInc = New System.Data.OleDb.OleDbDataAdapter
            sqlDaEmInc.SelectCommand = sqlCmd

            dt = New System.Data.DataTable
            sqlDaEmInc.Fill(dt)
            For Each dr In dt.Rows
                ' Each record is loaded fresh by Id, so parts not chosen below keep their stored
                ' values.
                emInc = New Reports.Income2(CType(dr.Item("Id"), Integer))

                If Me.chkAllCalculation.Checked = True Then
                    emInc.Calculation = m_currentEmInc.Calculation
                End If

                ' Rate and Basis are copied together whatever the calculation type.
                If Me.chkAllRate.Checked = True Then
                    emInc.Rate = m_currentEmInc.Rate
                    emInc.Basis = m_currentEmInc.Basis
                End If

                If Me.chkAllConfiguration.Checked = True Then
                    emInc.Flags = m_currentEmInc.Flags
                End If

                If Me.chkAllShift.Checked = True Then
                    emInc.ShiftIdCoInc = m_currentEmInc.ShiftIdCoInc
                    emInc.ShiftMethod = m_currentEmInc.ShiftMethod
                    emInc.ShiftRate = m_currentEmInc.ShiftRate
                End If
                ' Each record is saved on its own as the loop goes.
                emInc.Save()
            Next
        End If
        ' Runs in both branches, restoring the cursor set before the query.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub

#End Region

	''' <summary>
	''' A single error provider marks both text boxes; TextBox_TextChanged clears the mark on the
	''' next keystroke.
	''' </summary>
	Private WithEvents erp As System.Windows.Forms.ErrorProvider = New System.Windows.Forms.ErrorProvider

    ''' <summary>
    ''' Cancelling keeps focus in the box until the text is valid, unless m_Valid has been cleared
    ''' by OK or Cancel.
    ''' </summary>
    Private Sub txtRate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtRate.Validating

        'make sure what is typed in is a number

        If m_Valid = True Then
            'validate
            If RenbeTix.Support.cGen.IsValid(txtRate.Text, RenbeTix.Support.cEnum.ValidateDataType.Numeric, False) = False Then
                e.Cancel = True
                erp.SetError(txtRate, "Must be numeric.")
                Dim s As String
                If txtRate.Text.Trim = "" Then
                    s = "This entry cannot be left blank."
                Else
                    s = "This entry must be numeric."
                End If
                MessageBox.Show(s, "Invalid Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ElseIf CDec(txtRate.Text) > 999999 Then
                e.Cancel = True
                erp.SetError(txtRate, "Rate too large!")
                MessageBox.Show("The rate is too large! Enter a more reasonable rate.", "Invalid Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                ' Accepted text is rewritten, e.g. 7.5 becomes 7.50, which fires TextChanged and
                ' marks the form changed.
                txtRate.Text = Format(CDec(txtRate.Text), "0.00####")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any typing removes the error mark on that box and counts as an edit.
    ''' </summary>
    Private Sub TextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRate.TextChanged, txtAmount.TextChanged
        erp.SetError(CType(sender, System.Windows.Forms.Control), "")
        m_dataChanged = True
    End Sub

    Private Sub Control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles rdoOne.KeyPress, rdoAll.KeyPress, chkAllCalculation.KeyPress, chkAllRate.KeyPress, chkAllConfiguration.KeyPress, chkAllShift.KeyPress, cboCalculation.KeyPress, txtRate.KeyPress, txtAmount.KeyPress, dtpDateRaise.KeyPress
        ' Character 13 is Enter; when the user's setting asks for it, Enter moves focus like Tab
        ' and Handled stops the default handling.
        If Convert.ToInt32(e.KeyChar) = 13 And Reports.AppState.User.Setting_TabOnEnter = True Then
            RenbeTix.Support.cGen.SendTab()
            e.Handled = True
        End If
    End Sub

#Region " Amount "

    Private Sub txtAmount_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAmount.Validating
        'make sure what is typed in is a number
        If m_Valid = True Then
            'validate
            If RenbeTix.Support.cGen.IsValid(txtAmount.Text, RenbeTix.Support.cEnum.ValidateDataType.Numeric, False) = False Then
                e.Cancel = True
                erp.SetError(txtAmount, "Must be numeric.")
                Dim s As String
                If txtAmount.Text.Trim = "" Then
                    s = "This entry cannot be left blank."
                Else
                    s = "This entry must be numeric."
                End If
                MessageBox.Show(s, "Invalid Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                ' The amount has no upper bound and is shown with two decimals, e.g. 12 becomes
                ' 12.00.
                txtAmount.Text = Format(CDec(txtAmount.Text), "0.00")
            End If
        End If
    End Sub

    ''' <summary>
    ''' With CheckOnClick, a click both selects and toggles an item, so a selection change or a
    ''' check change is taken as an edit.
    ''' </summary>
    Private Sub DeductionCheckList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeductionCheckList.SelectedIndexChanged, DeductionCheckList.ItemCheck
        ' ItemCheck fires before the check state changes, but only the changed flag is set, so the
        ' timing does not matter.
        Me.m_dataChanged = True
    End Sub

#End Region

#Region " Help "

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub frmEmInc_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marked handled so the F1 request is not passed on after the topic is shown.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        ' Help opens against the main form under the topic key EmIncMod, from the button or F1
        ' alike.
        RenbeTix.Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "EmIncMod")
    End Sub

#End Region

End Class
End Namespace
