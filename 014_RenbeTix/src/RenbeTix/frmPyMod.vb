' Windows form for entering or changing one payroll record at a time while stepping through a list
' of employees handed in by the caller. Fill takes the list item at currentIndex, checks
' permission and pay-date order, and then either builds and calculates a new PayCheck or loads the
' saved one; FillGrid lays out the income, leave and deduction grids from it. Each grid edit
' writes the parsed value back into the PayCheck and recalculates, and SumRowRefresh repaints the
' amounts and the current and year-to-date summary labels. Save runs a chain of warnings before
' writing the record, and FirstTry, GoNext and Back move through the list, acting on the
' PayrollSequence value that Fill returns. The payroll field is set only by Fill, so FirstTry has
' to run before the grid, combo and button handlers touch it.
Option Strict On
Option Explicit On

Imports System.Data.OleDb
Imports RenbeTix.Support

Namespace RenbeTix
Public Class frmPyMod
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Keeps the employee list and the pay period dates for Fill and loads nothing itself, so the
    ''' caller must call FirstTry to show the first record. The field holds the caller's own
    ''' ArrayList object, so the IdAux and Status values that Save writes into its cListItem entries
    ''' are visible to the caller as well. The form is made an MDI child of the application's main
    ''' form.
    ''' </summary>
    Public Sub New(ByRef ao_ToPayAL As ArrayList, _
        ByVal ad_PayDate As Date, _
        ByVal ad_BeginDate As Date, _
        ByVal ad_EndDate As Date)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        MdiParent = Reports.AppState.MainForm

        toPayList = ao_ToPayAL
        payDate = ad_PayDate
        beginDate = ad_BeginDate
        endDate = ad_EndDate
    End Sub

    ''' <summary>
    ''' firstActivation limits the focus nudge in Activated to the first activation. checkPrinted is
    ''' set once a check has been sent to printing, so that VisibleChanged reloads the check number
    ''' exactly once. minWageWarning and minWage drive the minimum wage prompt in Save.
    ''' </summary>
    Private firstActivation As Boolean = True, checkPrinted As Boolean, minWageWarning As Boolean
    Private minWage As Decimal
    ''' <summary>
    ''' afterTheFact makes leave and deduction amounts editable and suppresses the modified-tax
    ''' prompt in Save. When either allow flag below is False, Save asks for confirmation before
    ''' saving a record whose net pay is zero or negative.
    ''' </summary>
    Private afterTheFact As Boolean
    Private allowZeroNetPay As Boolean
    Private allowNegativeNetPay As Boolean
    ''' <summary>
    ''' Stays False while Fill is loading a record, so the frequency and department change handlers
    ''' do not recalculate when Fill sets their selection. FillGrid sets it to True as its last
    ''' step.
    ''' </summary>
    Private gridsFilled As Boolean = False
    ''' <summary>
    ''' Position in the gross up dialog's income list chosen last time. The next time the dialog
    ''' opens, it is reselected if that position still exists.
    ''' </summary>
    Private grossUpIndex As Integer = 0

    ''' <summary>
    ''' Index into toPayList of the employee on screen. FirstTry, GoNext and Back set it before
    ''' calling Fill.
    ''' </summary>
    Private currentIndex As Integer
    Private toPayList As ArrayList
    Private payDate As Date
    Private beginDate As Date
    Private endDate As Date
    ''' <summary>
    ''' The record being edited. Every grid, combo and button handler reads and writes it, and only
    ''' Fill replaces it.
    ''' </summary>
    Private payroll As Reports.PayCheck
    Private employeeName As String

    ''' <summary>
    ''' Year-to-date totals that Fill gathers from the PayCheck's YTD lists. SumRowRefresh adds the
    ''' current record's own amounts to these for the YTD labels.
    ''' </summary>
    Private ytdIncome, ytdTaxes, ytdDeductions, ytdOther, ytdHours, ytdPieces, ytdSales, ytdLvEarned, ytdLvUsed, ytdCompany As Decimal

    ''' <summary>
    ''' Company settings that decide whether FillGrid appends an Add row. canAddIncome also blocks
    ''' the income Add row for time-based or job-based pay.
    ''' </summary>
    Private addIncomes As Boolean
    Private canAddIncome As Boolean
    Private addTaxes As Boolean
    Private addDeductions As Boolean

    Private firstFill As Boolean = True
    ''' <summary>
    ''' SumRowRefresh sets these when an employee tax or deduction (taxModified) or a leave item
    ''' (leaveModified) carries a calculation code above 1000, the marker for an amount typed over
    ''' the computed one. Fill and Recalc clear them, and taxModified triggers the confirmation in
    ''' Save.
    ''' </summary>
    Private taxModified As Boolean
    Private leaveModified As Boolean

#Region " Form Events "
    ''' <summary>
    ''' Each closing pops one entry off the shared application form stack.
    ''' </summary>
    Private Sub frmPyMod_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Reports.AppState.FormStack.Pop()
    End Sub

    ''' <summary>
    ''' Reads company settings and fills the fixed lists and grid layouts once for the form.
    ''' Per-employee data is left to Fill.
    ''' </summary>
    Private Sub frmPyMod_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cmdCheckAccount As OleDbCommand
        Dim dtrListWalker As OleDbDataReader
        Dim sql As String

        checkPrinted = False
        currentIndex = 0

        afterTheFact = CBool(Reports.AppState.Company.GetSetting("Settings", "After the Fact", "False"))
        ' A blank Zero Net Pay setting counts as allowed and a blank Negative Net Pay setting as
        ' not allowed, because CBool cannot convert an empty string.
        sql = Reports.AppState.Company.GetSetting("Settings", "Zero Net Pay", "True")
        If sql = "" Then
            sql = "1"
        End If
        allowZeroNetPay = CBool(sql)
        sql = Reports.AppState.Company.GetSetting("Settings", "Negative Net Pay", "False")
        If sql = "" Then
            sql = "0"
        End If
        allowNegativeNetPay = CBool(sql)

        ' The minimum wage warning is on unless a setting turns it off. minWage falls back to the
        ' formatted default rate when no setting is stored.
        minWageWarning = CBool(Reports.AppState.Company.GetSetting("Settings", "Min Wage Warning", "-1"))
        minWage = CDec(Reports.AppState.Company.GetSetting("Settings", "Min Wage", Format(6.55D, "0.00")))

        'Setup Add Lines
        addIncomes = CBool(Reports.AppState.Company.GetSetting("Settings", "Add Incomes", "0"))
        addTaxes = CBool(Reports.AppState.Company.GetSetting("Settings", "Add Taxes", "0"))
        addDeductions = CBool(Reports.AppState.Company.GetSetting("Settings", "Add Deductions", "0"))

        'Fill Check Account combobox
        cmdCheckAccount = Reports.AppState.Session.Co.Cmd
        ' The query runs on the session's shared command object. Each reader is closed before the
        ' command text is replaced, because OleDb refuses a new ExecuteReader while a reader is
        ' still open on the connection. Each cListItem keeps the account Id, so Fill can select
        ' the record's account by comparing Ids.
        cmdCheckAccount.CommandText = "SELECT Id, Title FROM aCkAct " & _
            "WHERE Status = " & CInt(cEnum.Status.Active) & _
            " AND RecordType <> " & CInt(cEnum.CkActRecordType.Credit) & _
            " ORDER BY ListPosition"
        dtrListWalker = Reports.AppState.Session.Co.Cmd.ExecuteReader
        cboCkAccount.DisplayMember = "Display"
        cboCkAccount.Items.Clear()
        While dtrListWalker.Read
            cboCkAccount.Items.Add(New cListItem(CStr(dtrListWalker("Title")), CInt(dtrListWalker("Id"))))
        End While
        dtrListWalker.Close()

        'Fill frequency combobox
        cboFrequency.Items.Clear()
        ' The order in which frequencies are added here is the index mapping that both Fill and
        ' cboFrequency_SelectedIndexChanged hard-code, with Daily at 0 through Annually at 7.
        ' Adding or reordering a frequency means changing all three places.
        cboFrequency.Items.Add(cGen.FrequencyAsString(cEnum.Frequency.Daily))
        cboFrequency.Items.Add(cGen.FrequencyAsString(cEnum.Frequency.Weekly))
        cboFrequency.Items.Add(cGen.FrequencyAsString(cEnum.Frequency.BiWeekly))
        cboFrequency.Items.Add(cGen.FrequencyAsString(cEnum.Frequency.SemiMonthly))
        cboFrequency.Items.Add(cGen.FrequencyAsString(cEnum.Frequency.Monthly))
        cboFrequency.Items.Add(cGen.FrequencyAsString(cEnum.Frequency.Quarterly))
        cboFrequency.Items.Add(cGen.FrequencyAsString(cEnum.Frequency.SemiAnnually))
        cboFrequency.Items.Add(cGen.FrequencyAsString(cEnum.Frequency.Annually))

        ' Lists active departments in list order. Fill hides this combo when fewer than two exist.
        Reports.AppState.Session.Co.Cmd.CommandText = "SELECT Id, Title FROM aDp WHERE Status = " & _
            CInt(cEnum.Status.Active) & " ORDER BY ListPosition"
        dtrListWalker = Reports.AppState.Session.Co.Cmd.ExecuteReader
        cboDp.DisplayMember = "Display"
        cboDp.Items.Clear()
        While dtrListWalker.Read
            cboDp.Items.Add(New cListItem(CStr(dtrListWalker("Title")), CInt(dtrListWalker("Id"))))
        End While

        dtrListWalker.Close()

        'Gross up
        lnkGrossUp.Top = lblSumNet.Top
        ' The gross up link is laid over the net pay summary label at the same size, and the label
        ' is sent behind it so the link is drawn on top and receives the clicks.
        lnkGrossUp.Left = lblSumNet.Left - 2
        lnkGrossUp.Size = lblSumNet.Size
        lnkGrossUp.TabStop = False
        lblSumNet.SendToBack()

        'Inc Grid Layout
        grdInc.Column(0).Width = CInt(grdInc.Width * 0.46835443037974683)
        ' Column widths are fixed fractions of the grid width taken at load time. Column 4 is not
        ' laid out here; FillGrid stores each income's Index in it, and inc_Leave reads it back.
        grdInc.Column(0).Alignment = ContentAlignment.MiddleLeft
        grdInc.Column(0).Text = "Income"

        grdInc.Column(1).Width = CInt(grdInc.Width * 0.1518987341772152)
        grdInc.Column(1).Alignment = ContentAlignment.MiddleLeft

        grdInc.Column(2).Width = CInt(grdInc.Width * 0.1518987341772152)
        grdInc.Column(2).Alignment = ContentAlignment.MiddleLeft

        grdInc.Column(3).Width = CInt(grdInc.Width * 0.17721518987341772)
        grdInc.Column(3).Alignment = ContentAlignment.MiddleRight
        grdInc.Column(3).Text = "Amount"

        grdInc.ColumnCalc()

        'Lv Grid Layout
        grdLv.Column(0).Width = CInt(grdLv.Width * 0.46835443037974683)
        grdLv.Column(0).Alignment = ContentAlignment.MiddleLeft
        grdLv.Column(0).Text = "Leave Type"

        grdLv.Column(1).Width = CInt(grdLv.Width * 0.3037974683544304)
        grdLv.Column(1).Alignment = ContentAlignment.MiddleLeft
        grdLv.Column(1).Text = "Earned / Used"

        grdLv.Column(2).Width = CInt(grdLv.Width * 0.17721518987341772)
        grdLv.Column(2).Alignment = ContentAlignment.MiddleRight
        grdLv.Column(2).Text = "Amount"

        grdLv.ColumnCalc()

        ' A blank Check Leave setting hides the leave details link.
        sql = Reports.AppState.Company.GetSetting("Settings", "Check Leave", "False")
        If sql = "" Then
            sql = "0"
        End If
        lnkLeave.Visible = CBool(sql)

        'Ded Grid Layout
        grdDed.Column(0).Width = CInt(grdDed.Width * 0.6727272727272727)
        ' Column 2, which is not laid out here, carries the Deduction2.Index that ded_Leave reads
        ' back.
        grdDed.Column(0).Alignment = ContentAlignment.MiddleLeft
        grdDed.Column(0).Text = "Tax / Deduction"

        grdDed.Column(1).Width = CInt(grdDed.Width * 0.2545454545454545)
        grdDed.Column(1).Alignment = ContentAlignment.MiddleRight
        grdDed.Column(1).Text = "Amount"

        grdDed.ColumnCalc()
    End Sub

    ''' <summary>
    ''' Only on the first activation does focus go to the income grid, and a Tab keystroke is then
    ''' sent from there.
    ''' </summary>
    Private Sub frmPyMod_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If firstActivation Then
            grdInc.Focus()
            cGen.SendTab()
            firstActivation = False
        End If
    End Sub

    ''' <summary>
    ''' Loads the employee at currentIndex into payroll and onto the screen, and returns Stop when
    ''' the record is ready for editing. Any other PayrollSequence value comes from the permission
    ''' or sequence dialog, or is Continue when permission is refused for a single employee. The
    ''' caller then closes the form on Continue, steps back on Modify and steps forward on
    ''' Next_Renamed.
    ''' </summary>
    Public Function Fill() As cEnum.PayrollSequence
        Dim li As cListItem
        Dim fmPys As frmPyModSequence
        Dim yr As Integer
        Dim se As String
        Dim dt As Date
        Dim inc As Reports.PayrollIncome
        Dim incYTD As Reports.PayItem
        Dim lv As Reports.LeavePolicy
        Dim lvYTD As Reports.LeaveType
        Dim ded As Reports.Deduction2
        Dim dedYTD As Reports.CompanyDeduction

        btnCancel.Text = "Cancel"

        gridsFilled = False

        li = CType(toPayList(currentIndex), cListItem)

        'Get permission
        If Not clsCMain.CheckPermissions(Reports.AppState.Permissions, Reports.Employee.GetGroups(li.Id), cEnum.UserPermission.PyModify) Then
            If toPayList.Count > 1 Then
                ClearForm()
                Dim fmPer As New frmPyModPermission(li.Id)
                fmPer.ShowDialog()
                If fmPer.DialogResult <> cEnum.PayrollSequence.Stop Then
                    Return fmPer.DialogResult
                End If
            Else
                se = Reports.Employee.GetFormattedName(li.Id, Reports.AppState.Company.NameFormat) & vbNewLine & vbNewLine
                se &= "You do not have permission to enter or modify payroll data for this employee.  See your administrator."
                MessageBox.Show(se, "No Permission", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return cEnum.PayrollSequence.Continue
            End If
        End If

        ' IdAux 0 marks a list item with no saved payroll record, so a new PayCheck is built from
        ' the pay dates and calculated. Otherwise the saved record with that Id is loaded,
        ' together with its jobs when it is paid by job. Save writes the new Id back into IdAux,
        ' so returning to this employee later loads the saved record instead of creating another.
        If li.IdAux = 0 Then
            'Does an earlier payroll record need to get entered?
            dt = Reports.Employee.GetLastPayDate(li.Id)
            ' When the pay date is earlier than the date GetLastPayDate returns for the employee, the
            ' sequence dialog decides whether to stop here or move on. Any result other than Stop
            ' is passed straight back to the caller.
            If payDate < dt Then
                fmPys = New frmPyModSequence(li.Id, dt, payDate, (currentIndex = 0))
                fmPys.ShowDialog()
                If fmPys.DialogResult <> cEnum.PayrollSequence.Stop Then
                    Return fmPys.DialogResult
                End If
            End If

            payroll = New Reports.PayCheck(payDate, beginDate, endDate, li.Id)
            payroll.Calculate(True)
            ' Delete stays off for a record that has not been saved yet.
            btnDelete.Enabled = False

        Else
            payroll = New Reports.PayCheck(li.IdAux, True)
            If payroll.PayByJob Then
                payroll.LoadJobs(False)
            End If
            ' The list item's status is copied onto the loaded record. Delete is disabled only for
            ' the Void status.
            payroll.Status = li.Status
            Select Case li.Status
                Case cEnum.Status.Void
                    btnDelete.Enabled = False
                Case Else
                    btnDelete.Enabled = True
            End Select
        End If

        'Load the payroll information
        'Clear the beginning and ending values for the selected periods
        'for voided checks
        If payroll.Status = cEnum.Status.PendingVoid Or payroll.Status = cEnum.Status.Void Then
            For Each inc In payroll.IncAL
                ' Hours within a millionth of zero are snapped to exactly 0 before they are
                ' subtracted.
                If Math.Abs(inc.Hours) < 0.000001D Then
                    inc.Hours = 0
                End If

                ' Only the first YTD entry with the same company income Id is adjusted. The
                ' quantity kept in inc.Hours comes off Hours, Pieces or Sales depending on the
                ' calculation, because the same field holds pieces or sales for those income
                ' types.
                For Each incYTD In payroll.IncYTDAL
                    If incYTD.IdCoInc = inc.IdCoInc Then
                        incYTD.Amount -= inc.Amount

                        Select Case inc.Calculation
                            Case cEnum.IncCalculation.HoursXRateEquHours, _
                                cEnum.IncCalculation.IncomeXPercentEquHours
                                incYTD.Hours -= inc.Hours
                            Case cEnum.IncCalculation.PiecesXRateEquPieces
                                incYTD.Pieces -= inc.Hours
                            Case cEnum.IncCalculation.PercentGrossSales
                                incYTD.Sales -= inc.Hours
                        End Select

                        Exit For
                    End If
                Next
            Next

            For Each lv In payroll.LeaveItems
                If Math.Abs(lv.Amount) < 0.000001D Then
                    lv.Amount = 0
                End If

                ' Leave and deduction YTD entries are matched without stopping at the first hit.
                ' Every entry with the same leave type and earned/used side, or with the same
                ' company deduction Id, is reduced.
                For Each lvYTD In payroll.LeaveYtdItems
                    If lvYTD.LeaveTypeId = lv.IdCoLv AndAlso lvYTD.UseEarn = lv.UseEarn Then
                        lvYTD.Amount -= lv.Amount
                    End If
                Next
            Next

            For Each ded In payroll.DeductionItems
                For Each dedYTD In payroll.DeductionYtdItems
                    If dedYTD.IdCoDed = ded.IdCoDed Then
                        dedYTD.Pot -= ded.Pot
                        dedYTD.Amount -= ded.Amount
                    End If
                Next

                ' The listed calculation codes get 1000 added. SumRowRefresh then shows them in
                ' blue as typed-over amounts, and Recalc removes the 1000 again.
                Select Case ded.Calculation
                    Case 200, 201, 202, 203, 210, 211, 212, 213
                        ded.Calculation += 1000
                End Select
            Next

            ' A voided record keeps its old number in VoidCheckNumber and gets -1 as its check
            ' number, which is displayed as None below.
            If payroll.Status = cEnum.Status.Void Then
                'Void Check
                payroll.VoidCheckNumber = payroll.CheckNumber
                payroll.CheckNumber = -1
                payroll.VoidSwitches = payroll.Switches
                payroll.Switches = "00"
            End If
        End If

        employeeName = li.Display
        txtEmployee.Text = employeeName

        chkCkAccountLock.Checked = True

        ' Selects the combo entry whose Id matches the record's check account. If none matches,
        ' the previous selection stays. Setting the index fires cboCkAccount_SelectedIndexChanged,
        ' which writes the same Id back into payroll.
        For yr = 0 To cboCkAccount.Items.Count - 1
            If CType(cboCkAccount.Items(yr), cListItem).Id = payroll.IdCkAct Then
                cboCkAccount.SelectedIndex = yr
                Exit For
            End If
        Next

        chkFrequencyLock.Checked = True
        ' The indexes must stay in step with the order used in Load. A frequency not listed here
        ' leaves the previous selection in place. Because gridsFilled is False at this point, the
        ' change event does not recalculate.
        Select Case payroll.Frequency
            Case cEnum.Frequency.Daily
                cboFrequency.SelectedIndex = 0
            Case cEnum.Frequency.Weekly
                cboFrequency.SelectedIndex = 1
            Case cEnum.Frequency.BiWeekly
                cboFrequency.SelectedIndex = 2
            Case cEnum.Frequency.SemiMonthly
                cboFrequency.SelectedIndex = 3
            Case cEnum.Frequency.Monthly
                cboFrequency.SelectedIndex = 4
            Case cEnum.Frequency.Quarterly
                cboFrequency.SelectedIndex = 5
            Case cEnum.Frequency.SemiAnnually
                cboFrequency.SelectedIndex = 6
            Case cEnum.Frequency.Annually
                cboFrequency.SelectedIndex = 7
        End Select

        ' The selection is cleared first, so a record without a matching department shows no
        ' selection instead of the previous employee's.
        cboDp.SelectedIndex = -1
        For yr = 0 To cboDp.Items.Count - 1
            If CType(cboDp.Items(yr), cListItem).Id = payroll.IdDp Then
                cboDp.SelectedIndex = yr
                Exit For
            End If
        Next
        ' With fewer than two departments there is nothing to choose, so the label and the combo
        ' are hidden.
        If cboDp.Items.Count < 2 Then
            lblDp.Visible = False
            cboDp.Visible = False
        Else
            lblDp.Visible = True
            cboDp.Visible = True
        End If

        'Load textboxes and labels with payroll data
        'Check Info
        If payroll.CheckNumber = -1 Then
            txtCheckNumber.Text = "None"
        Else
            txtCheckNumber.Text = CStr(payroll.CheckNumber)
        End If
        chkCleared.Checked = payroll.Cleared
        dtpBeginDate.Value = payroll.BeginDate
        dtpEndDate.Value = payroll.EndDate
        txtWeeks.Text = Format(payroll.Weeks, "0.00")

        'Fill Summary totals
        ytdIncome = 0D
        ' YTD income skips non-monetary entries, while hours, pieces and sales are summed from
        ' every entry.
        ytdHours = 0D
        ytdPieces = 0D
        ytdSales = 0D
        For yr = 0 To payroll.IncYTDAL.Count - 1
            incYTD = CType(payroll.IncYTDAL(yr), Reports.PayItem)

            If incYTD.NonMonetary = False Then
                ytdIncome += incYTD.Amount
            End If

            ytdHours += incYTD.Hours
            ytdPieces += incYTD.Pieces
            ytdSales += incYTD.Sales
        Next

        ytdLvEarned = 0D
        ytdLvUsed = 0D
        ' Any leave YTD entry not marked Earned counts as used.
        For yr = 0 To payroll.LeaveYtdItems.Count - 1
            lvYTD = CType(payroll.LeaveYtdItems(yr), Reports.LeaveType)

            If lvYTD.UseEarn = cEnum.LvUseEarn.Earned Then
                ytdLvEarned += lvYTD.Amount
            Else
                ytdLvUsed += lvYTD.Amount
            End If
        Next

        ytdTaxes = 0D
        ytdDeductions = 0D
        ytdCompany = 0D
        ' Employee-paid entries are split into taxes and deductions. Company-paid entries count
        ' only when they are deductions, so company taxes appear in none of the YTD labels.
        For yr = 0 To payroll.DeductionYtdItems.Count - 1
            dedYTD = CType(payroll.DeductionYtdItems(yr), Reports.CompanyDeduction)

            If dedYTD.Payer = cEnum.DedPayer.Employee Then
                If dedYTD.TaxDed = cEnum.TaxDeductionKind.Tax Then
                    ytdTaxes += dedYTD.Amount
                ElseIf dedYTD.TaxDed = cEnum.TaxDeductionKind.Ded Then
                    ytdDeductions += dedYTD.Amount
                End If
            ElseIf dedYTD.Payer = cEnum.DedPayer.Company Then
                If dedYTD.TaxDed = cEnum.TaxDeductionKind.Ded Then
                    ytdCompany += dedYTD.Amount
                End If
            End If
        Next

        'Input / lv / deduction grids
        grdInc.Column(1).Text = payroll.HoursMap
        ' The hours column header comes from the record's HoursMap, and the Rate header is set
        ' only when that text is not empty.
        If payroll.HoursMap.Length > 0 Then
            grdInc.Column(2).Text = "Rate"
        End If

        ' Income lines cannot be added to time-based or job-based pay.
        If payroll.PayByTime Or payroll.PayByJob Then
            canAddIncome = False
        Else
            canAddIncome = True
        End If
        FillGrid()

        ' Time-based pay locks the income grid entirely. Job-based pay locks it too but sends
        ' entry through the job costing form. Gross up is offered only when income is entered
        ' directly in the grid.
        If payroll.PayByTime Then
            grdInc.Enabled = False
            btnJobCosting.Enabled = False
            lnkGrossUp.Visible = False
        ElseIf payroll.PayByJob Then
            grdInc.Enabled = False
            btnJobCosting.Enabled = True

            ' A new job-costed record opens the job entry dialog straight away. The form is pushed
            ' on the form stack first, and afterwards the record is recalculated and the grids are
            ' rebuilt from whatever was entered.
            If payroll.Id = 0 Then
                Reports.AppState.FormStack.Push(Me)
                Dim fmJb As New frmPyJbMod(payroll)
                fmJb.ShowDialog()
                payroll.Calculate(False)
                FillGrid()
                btnNext.Focus()
            End If

            lnkGrossUp.Visible = False
        Else
            grdInc.Enabled = True
            btnJobCosting.Enabled = False
            lnkGrossUp.Visible = True
            grdInc.Focus()
        End If

        If payroll.DDAL.Count > 0 Then
            btnDD.Enabled = True
        Else
            btnDD.Enabled = False
        End If

        'Make sure this has a provisional record

        If payroll.Id = 0 Then
            ' Only a record that has not been saved gets the education and training expiry check.
            TestForProvisional(li.Id, payDate)
        End If

        ' Both flags are cleared after FillGrid's SumRowRefresh has run, so a freshly loaded
        ' record starts as unmodified even if it already holds codes above 1000. The next
        ' SumRowRefresh sets the flags again for such items.
        taxModified = False

        leaveModified = False
        Return cEnum.PayrollSequence.Stop
    End Function

    ''' <summary>
    ''' Rebuilds all three grids from payroll. Each item gets one row, its cell edit rules come from
    ''' its calculation, its Index is stored in a trailing column, and an optional Add row goes
    ''' last. SumRowRefresh then fills the amounts, so the row order and filtering here must match
    ''' SumRowRefresh's walk over the same lists.
    ''' </summary>
    Private Sub FillGrid()
        Dim iX As Integer

        txtId.Text = CStr(payroll.Id)
        ' The record Id and the report button are shown only in tech support mode.
        txtId.Visible = Reports.AppState.Session.Pg.TechSupport
        btnReport.Visible = Reports.AppState.Session.Pg.TechSupport

        Dim tmpText As String = " Enter Payroll Data for " & _
                    Format(payroll.PayDate, Reports.AppState.Session.Co.DateFormat)

        If afterTheFact Then
            Me.Text = tmpText & " - After-the-Fact"
        Else
            Me.Text = tmpText
        End If

        Dim inc As Reports.PayrollIncome
        Dim lv As Reports.LeavePolicy
        Dim ded As Reports.Deduction2

        'Input rows
        iX = -1
        ' Rows grows by one for each item, so row iX always matches the iX-th entry of IncAL.
        grdInc.Clear()
        For Each inc In payroll.IncAL
            iX += 1
            grdInc.Rows = iX + 1
            grdInc.Row(iX).Cell(0).Text = inc.Title

            ' Which cells accept input depends on the calculation. Hours and comp grant rows take
            ' hours with the time key, piece and sales rows take the quantity, manual and
            ' non-monetary rows take only the amount, and percentage rows take the amount, plus
            ' hours for the hours variant. The rate cell is never Editable.
            Select Case inc.Calculation
                Case cEnum.IncCalculation.HoursXRateEquHours, _
                    cEnum.IncCalculation.CompGrant
                    grdInc.Row(iX).Cell(1).EditStatus = cEnum.EditStatus.Editable
                    grdInc.Row(iX).Cell(1).KeyAction = cEnum.KeyAction.Time

                    grdInc.Row(iX).Cell(2).EditStatus = cEnum.EditStatus.Viewable
                    grdInc.Row(iX).Cell(2).KeyAction = cEnum.KeyAction.Calculator

                    grdInc.Row(iX).Cell(3).EditStatus = cEnum.EditStatus.Disabled
                    grdInc.Row(iX).Cell(3).KeyAction = cEnum.KeyAction.Disabled

                Case cEnum.IncCalculation.PiecesXRateEquPieces, _
                    cEnum.IncCalculation.PercentGrossSales
                    grdInc.Row(iX).Cell(1).EditStatus = cEnum.EditStatus.Editable
                    grdInc.Row(iX).Cell(1).KeyAction = cEnum.KeyAction.Calculator

                    grdInc.Row(iX).Cell(2).EditStatus = cEnum.EditStatus.Viewable
                    grdInc.Row(iX).Cell(2).KeyAction = cEnum.KeyAction.Calculator

                    grdInc.Row(iX).Cell(3).EditStatus = cEnum.EditStatus.Disabled
                    grdInc.Row(iX).Cell(3).KeyAction = cEnum.KeyAction.Disabled

                Case cEnum.IncCalculation.Manual, _
                    cEnum.IncCalculation.NonMonetary
                    grdInc.Row(iX).Cell(1).EditStatus = cEnum.EditStatus.Disabled
                    grdInc.Row(iX).Cell(1).KeyAction = cEnum.KeyAction.Disabled

                    grdInc.Row(iX).Cell(2).EditStatus = cEnum.EditStatus.Disabled
                    grdInc.Row(iX).Cell(2).KeyAction = cEnum.KeyAction.Disabled

                    grdInc.Row(iX).Cell(3).EditStatus = cEnum.EditStatus.Viewable
                    grdInc.Row(iX).Cell(3).KeyAction = cEnum.KeyAction.Calculator

                Case cEnum.IncCalculation.IncomeXPercent
                    grdInc.Row(iX).Cell(1).EditStatus = cEnum.EditStatus.Disabled
                    grdInc.Row(iX).Cell(1).KeyAction = cEnum.KeyAction.Disabled

                    grdInc.Row(iX).Cell(2).EditStatus = cEnum.EditStatus.Disabled
                    grdInc.Row(iX).Cell(2).KeyAction = cEnum.KeyAction.Disabled

                    grdInc.Row(iX).Cell(3).EditStatus = cEnum.EditStatus.Editable
                    grdInc.Row(iX).Cell(3).KeyAction = cEnum.KeyAction.Calculator

                Case cEnum.IncCalculation.IncomeXPercentEquHours
                    grdInc.Row(iX).Cell(1).EditStatus = cEnum.EditStatus.Editable
                    grdInc.Row(iX).Cell(1).KeyAction = cEnum.KeyAction.Time

                    grdInc.Row(iX).Cell(2).EditStatus = cEnum.EditStatus.Disabled
                    grdInc.Row(iX).Cell(2).KeyAction = cEnum.KeyAction.Disabled

                    grdInc.Row(iX).Cell(3).EditStatus = cEnum.EditStatus.Editable
                    grdInc.Row(iX).Cell(3).KeyAction = cEnum.KeyAction.Calculator
            End Select

            grdInc.Row(iX).Cell(4).Text = CStr(inc.Index)
        Next

        ' Every cell of the Add row is disabled and its column 4 stays empty, which is how
        ' inc_Leave recognises and ignores it. Its button opens the new income dialog.
        If addIncomes And canAddIncome Then
            iX += 1
            grdInc.Rows = iX + 1

            grdInc.Row(iX).Cell(0).EditStatus = cEnum.EditStatus.Disabled
            grdInc.Row(iX).Cell(1).EditStatus = cEnum.EditStatus.Disabled
            grdInc.Row(iX).Cell(2).EditStatus = cEnum.EditStatus.Disabled
            grdInc.Row(iX).Cell(3).EditStatus = cEnum.EditStatus.Disabled

            grdInc.ShowButton(iX, 0, "Add")
        End If

        'Leave rows
        iX = -1
        grdLv.Clear()
        ' The leave Add row, the grid and the leave link are enabled only when the record already
        ' has at least one leave item, because Lv_CellButtonClicked copies each new leave line
        ' from an existing one.
        If payroll.LeaveItems.Count > 0 Then
            For Each lv In payroll.LeaveItems
                iX += 1
                grdLv.Rows = iX + 1

                grdLv.Row(iX).Cell(0).Text = lv.Title

                Select Case lv.UseEarn
                    Case cEnum.LvUseEarn.Earned
                        grdLv.Row(iX).Cell(1).Text = "Earned"
                    ' Only Used rows get an Edit button, which opens the leave detail dialog
                    ' through Lv_CellButtonClicked.
                    Case cEnum.LvUseEarn.Used
                        grdLv.Row(iX).Cell(1).Text = "Used"
                        grdLv.ShowButton(iX, 1, "Edit")
                        grdLv.Row(iX).Cell(2).ShowButton = True
                End Select

                grdLv.Row(iX).Cell(2).Text = Format(lv.Amount, "0.00####")
                ' Leave amounts can be typed only in after-the-fact mode.
                If afterTheFact Then
                    grdLv.Row(iX).Cell(2).EditStatus = cEnum.EditStatus.Editable
                Else
                    grdLv.Row(iX).Cell(2).EditStatus = cEnum.EditStatus.Viewable
                End If


                grdLv.Row(iX).Cell(3).Text = CStr(lv.Index)
            Next

            iX += 1
            grdLv.Rows = iX + 1

            grdLv.Row(iX).Cell(0).EditStatus = cEnum.EditStatus.Disabled
            grdLv.Row(iX).Cell(1).EditStatus = cEnum.EditStatus.Disabled
            grdLv.Row(iX).Cell(2).EditStatus = cEnum.EditStatus.Disabled
            grdLv.Row(iX).Cell(3).EditStatus = cEnum.EditStatus.Disabled

            grdLv.ShowButton(iX, 0, "Add")

            grdLv.Enabled = True
            lnkLeave.Enabled = True
        Else
            grdLv.Enabled = False
            lnkLeave.Enabled = False
        End If

        'Deduction rows
        iX = -1
        grdDed.Clear()
        For Each ded In payroll.DeductionItems
            ' Rows are added for every employee-paid item and for company-paid deductions, so
            ' company taxes get no row. SumRowRefresh repeats this filter to keep its row counter
            ' aligned.
            If ded.Payer = cEnum.DedPayer.Employee Or _
                ded.TaxDed = cEnum.TaxDeductionKind.Ded Then
                iX += 1
                grdDed.Rows = iX + 1

                grdDed.Row(iX).Cell(0).Text = ded.Title
                grdDed.Row(iX).Cell(1).Text = Format(ded.Amount, "0.00")

                ' After-the-fact mode opens every amount for editing. Otherwise only calculation
                ' code 5 can be typed directly, and ded_Leave does not mark edits to code 5 as
                ' overrides.
                If afterTheFact Then
                    grdDed.Row(iX).Cell(1).EditStatus = cEnum.EditStatus.Editable
                Else
                    Select Case ded.Calculation
                        Case 5
                            grdDed.Row(iX).Cell(1).EditStatus = cEnum.EditStatus.Editable
                        Case Else
                            grdDed.Row(iX).Cell(1).EditStatus = cEnum.EditStatus.Viewable
                    End Select
                End If

                grdDed.Row(iX).Cell(2).Text = CStr(ded.Index)
            End If
        Next

        ' One Add row serves both taxes and deductions; frmPyModNewDed is told which kinds are
        ' allowed.
        If addTaxes Or addDeductions Then
            iX += 1
            grdDed.Rows = iX + 1

            grdDed.Row(iX).Cell(0).EditStatus = cEnum.EditStatus.Disabled
            grdDed.Row(iX).Cell(1).EditStatus = cEnum.EditStatus.Disabled
            grdDed.ShowButton(iX, 0, "Add")
        End If

        'Fill summary row
        SumRowRefresh()

        grdInc.EnterAtBottom = False
        grdLv.EnterAtBottom = False
        grdDed.EnterAtBottom = False

        If payroll.PayByJob Then
            btnJobCosting.Focus()
        Else
            grdInc.SetTop()
        End If

        gridsFilled = True
    End Sub

    ''' <summary>
    ''' Rewrites the amount cells of existing rows from payroll after each recalculation and totals
    ''' the current record for the summary labels. It adds and removes no rows, so FillGrid must
    ''' already have built them for the same items. It also sets taxModified and leaveModified when
    ''' it finds an item whose calculation code is above 1000.
    ''' </summary>
    Private Sub SumRowRefresh()
        Dim iX As Integer = -1
        Dim coRec, dedRec, taxRec, hrRec, lvEarnedRec, lvUsedRec, pcsRec As Decimal
        Dim inc As Reports.PayrollIncome
        Dim lv As Reports.LeavePolicy
        Dim ded As Reports.Deduction2
        Dim tmp_Txt As String

        'Inc grid
        For Each inc In payroll.IncAL
            iX += 1

            'Totals
            If Math.Abs(inc.Rate) < 0.000001D Then
                ' Rates within a millionth of zero are stored back as exactly 0, so they print as
                ' 0.00.
                inc.Rate = 0
            End If

            Select Case inc.Calculation
                Case cEnum.IncCalculation.HoursXRateEquHours
                    grdInc.Row(iX).Cell(1).Text = Format(inc.Hours, "0.00####")
                    ' A rate of -9999 is displayed as the text Job Rates instead of a number.
                    If inc.Rate = -9999 Then
                        tmp_Txt = "Job Rates"
                    Else
                        tmp_Txt = Format(inc.Rate, "0.00####")
                    End If
                    grdInc.Row(iX).Cell(2).Text = tmp_Txt
                    grdInc.Row(iX).Cell(3).Text = Format(inc.Amount, "0.00")
                    ' The hours total counts only the two hours-based calculations. Pieces income
                    ' counts toward the pieces total, and sales and comp grant incomes count
                    ' toward neither.
                    hrRec += inc.Hours
                Case cEnum.IncCalculation.PiecesXRateEquPieces
                    grdInc.Row(iX).Cell(1).Text = Format(inc.Hours, "0.00####")
                    If inc.Rate = -9999 Then
                        tmp_Txt = "Job Rates"
                    Else
                        tmp_Txt = Format(inc.Rate, "0.00####")
                    End If
                    grdInc.Row(iX).Cell(2).Text = tmp_Txt
                    grdInc.Row(iX).Cell(3).Text = Format(inc.Amount, "0.00")
                    pcsRec += inc.Hours
                Case cEnum.IncCalculation.PercentGrossSales, _
                    cEnum.IncCalculation.CompGrant
                    grdInc.Row(iX).Cell(1).Text = Format(inc.Hours, "0.00####")
                    If inc.Rate = -9999 Then
                        tmp_Txt = "Job Rates"
                    Else
                        tmp_Txt = Format(inc.Rate, "0.00####")
                    End If
                    grdInc.Row(iX).Cell(2).Text = tmp_Txt
                    grdInc.Row(iX).Cell(3).Text = Format(inc.Amount, "0.00")
                Case cEnum.IncCalculation.Manual, _
                    cEnum.IncCalculation.IncomeXPercent, _
                    cEnum.IncCalculation.NonMonetary
                    grdInc.Row(iX).Cell(1).Text = ""
                    grdInc.Row(iX).Cell(2).Text = ""
                    grdInc.Row(iX).Cell(3).Text = Format(inc.Amount, "0.00")
                Case cEnum.IncCalculation.IncomeXPercentEquHours
                    grdInc.Row(iX).Cell(1).Text = Format(inc.Hours, "0.00####")
                    grdInc.Row(iX).Cell(2).Text = ""
                    grdInc.Row(iX).Cell(3).Text = Format(inc.Amount, "0.00")
                    hrRec += inc.Hours
            End Select
        Next
        grdInc.Refresh()

        'leave
        iX = -1
        For Each lv In payroll.LeaveItems
            iX += 1
            ' A leave calculation code above 1000 marks an amount typed over the computed value.
            ' It is shown in blue and sets leaveModified.
            If lv.Calculation > 1000 Then
                grdLv.Row(iX).Cell(2).ForeColor = Color.Blue
                leaveModified = True
            Else
                grdLv.Row(iX).Cell(2).ForeColor = SystemColors.ControlText
            End If
            grdLv.Row(iX).Cell(2).Text = Format(lv.Amount, "0.00####")
            Select Case lv.UseEarn
                Case cEnum.LvUseEarn.Earned
                    lvEarnedRec += lv.Amount
                Case cEnum.LvUseEarn.Used
                    lvUsedRec += lv.Amount

            End Select
        Next
        grdLv.Refresh()

        iX = -1
        ' The row counter advances only for employee items and company deductions, the same items
        ' that FillGrid gave rows, so each amount lands on its own row. Company deductions are
        ' coloured but do not set taxModified.
        For Each ded In payroll.DeductionItems
            If ded.Payer = cEnum.DedPayer.Employee Then

                iX += 1
                grdDed.Row(iX).Cell(1).Text = Format(ded.Amount, "0.00####")
                If ded.Calculation > 1000 Then
                    grdDed.Row(iX).Cell(1).ForeColor = Color.Blue
                    taxModified = True
                Else
                    grdDed.Row(iX).Cell(1).ForeColor = SystemColors.ControlText
                End If
                If ded.TaxDed = cEnum.TaxDeductionKind.Tax Then
                    taxRec += ded.Amount
                Else
                    dedRec += ded.Amount
                End If
            ElseIf ded.Payer = cEnum.DedPayer.Company Then
                If ded.TaxDed = cEnum.TaxDeductionKind.Ded Then
                    iX += 1
                    grdDed.Row(iX).Cell(1).Text = Format(ded.Amount, "0.00####")
                    If ded.Calculation > 1000 Then
                        grdDed.Row(iX).Cell(1).ForeColor = Color.Blue
                    Else
                        grdDed.Row(iX).Cell(1).ForeColor = SystemColors.ControlText
                    End If
                    coRec += ded.Amount
                End If
            End If
        Next
        grdDed.Refresh()

        'Summary charts
        lblSumIncRec.Text = Format(payroll.GrossPay, "0.00")
        ' Net YTD is derived, not stored: YTD income minus YTD taxes and deductions, plus this
        ' net. Example: 10,000.00 − 1,500.00 − 300.00 + 600.00 = 8,800.00. The hours labels show
        ' hours/pieces, for example 40.00/0.00.
        lblSumIncYTD.Text = Format(ytdIncome + payroll.GrossPay, "0.00")
        lblSumTaxRec.Text = Format(taxRec, "0.00")
        lblSumTaxYTD.Text = Format(ytdTaxes + taxRec, "0.00")
        lblSumDedRec.Text = Format(dedRec, "0.00")
        lblSumDedYTD.Text = Format(ytdDeductions + dedRec, "0.00")
        lblSumNetRec.Text = Format(payroll.NetPay, "0.00")
        lblSumNetYTD.Text = Format(ytdIncome - ytdTaxes - ytdDeductions + payroll.NetPay, "0.00")
        lblSumHoursRec.Text = Format(hrRec, "0.00") & "/" & Format(pcsRec, "0.00")
        lblSumHoursYTD.Text = Format(ytdHours + hrRec, "0.00") & "/" & Format(ytdPieces + pcsRec, "0.00")
        lblSumLvEarnedRec.Text = Format(lvEarnedRec, "0.00")
        lblSumLvEarnedYTD.Text = Format(ytdLvEarned + lvEarnedRec, "0.00")
        lblSumLvUsedRec.Text = Format(lvUsedRec, "0.00")
        lblSumLvUsedYTD.Text = Format(ytdLvUsed + lvUsedRec, "0.00")
        lblSumCoRec.Text = Format(coRec, "0.00")
        lblSumCoYTD.Text = Format(ytdCompany + coRec, "0.00")
    End Sub

    ''' <summary>
    ''' Blanks the display before the permission dialog is shown, so the previous employee's figures
    ''' are not left on screen.
    ''' </summary>
    Private Sub ClearForm()
        txtEmployee.Text = ""
        txtCheckNumber.Text = ""
        chkCleared.Checked = False
        dtpBeginDate.Value = #1/1/1753#
        dtpEndDate.Value = #1/1/1753#
        txtWeeks.Text = ""

        grdInc.Clear()
        grdLv.Clear()
        grdDed.Clear()
        lblSumIncRec.Text = ""
        lblSumIncYTD.Text = ""
        lblSumTaxRec.Text = ""
        lblSumTaxYTD.Text = ""
        lblSumDedRec.Text = ""
        lblSumDedYTD.Text = ""
        lblSumNetRec.Text = ""
        lblSumNetYTD.Text = ""
        lblSumHoursRec.Text = ""
        lblSumHoursYTD.Text = ""
        lblSumLvEarnedRec.Text = ""
        lblSumLvEarnedYTD.Text = ""
        lblSumLvUsedRec.Text = ""
        lblSumLvUsedYTD.Text = ""
        lblSumCoRec.Text = ""
        lblSumCoYTD.Text = ""

    End Sub

    ''' <summary>
    ''' Copies the editable header fields into payroll, runs the warnings in order, and writes the
    ''' record only when every warning was accepted and showError is True. The tax-override prompt
    ''' returns False at once on No, while the later prompts only mark the save as refused, so the
    ''' remaining prompts still appear. With showError False, the tax prompt is skipped and nothing
    ''' is written, but the fields are still copied and the other prompts can still show.
    ''' </summary>
    Private Function Save(Optional ByVal showError As Boolean = True) As Boolean
        Dim se As String
        Dim lb_Save As Boolean
        Dim dr_TotalPay As Decimal
        Dim s_Format As String

        If taxModified And showError And Not afterTheFact Then
            se = "You have changed the amount of a tax or deduction that is normally calculated by the system." & vbNewLine
            se &= "The modified amounts are displayed in blue.  You can:" & vbNewLine & vbNewLine

            se &= "1. Click 'Yes' to save the current data." & vbNewLine & vbNewLine

            se &= "2. Click 'No' and the use the Recalc button to recompute all taxes and deductions."
            If MessageBox.Show(se, "Modified Calculation", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Warning, _
                MessageBoxDefaultButton.Button1) = DialogResult.No Then

                Return False
            End If
        End If

        ' The check number text is parsed back first, so a number typed by the user is saved with
        ' the record.
        SetCheckNumber()

        payroll.Cleared = chkCleared.Checked
        payroll.BeginDate = dtpBeginDate.Value
        payroll.EndDate = dtpEndDate.Value

        ' Non-numeric weeks text is saved as 0.
        If IsNumeric(txtWeeks.Text) Then
            payroll.Weeks = CDec(txtWeeks.Text)
        Else
            payroll.Weeks = 0D
        End If
        ' A hidden combo or one with no selection leaves IdDp unchanged.
        If cboDp.SelectedItem IsNot Nothing Then
            payroll.IdDp = CType(cboDp.SelectedItem, cListItem).Id
        End If

        lb_Save = True

        If allowZeroNetPay = False Then
            If payroll.NetPay = 0D Then
                se = "The net pay for this record is zero!" & vbNewLine & vbNewLine

                se &= "You can:" & vbNewLine
                se &= "1.  Click 'Yes' to save the data anyway." & vbNewLine
                se &= "2.  Click 'No' and then increase the amount of income." & vbNewLine
                se &= "3.  Click 'No' and then decrease the amount of taxes and deductions." & vbNewLine
                se &= "4.  Click 'No', return to the company setup, and change the setting to allow zero net pay."

                If MessageBox.Show(se, "Zero Net Pay", MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = DialogResult.No Then

                    lb_Save = False
                End If
            End If
        End If

        If allowNegativeNetPay = False Then
            If payroll.NetPay < 0D Then
                se = "The net pay for this record is negative!" & vbNewLine & vbNewLine

                se &= "You can:" & vbNewLine
                se &= "1.  Click 'Yes' to save the data anyway. (not recommended)" & vbNewLine
                se &= "2.  Click 'No' and then increase the amount of income." & vbNewLine
                se &= "3.  Click 'No' and then decrease the amount of taxes and deductions." & vbNewLine
                se &= "4.  Click 'No', return to the company setup, and change the setting to allow negative net pay."

                If MessageBox.Show(se, "Negative Net Pay", MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = DialogResult.No Then

                    lb_Save = False
                End If
            End If
        End If

        ' The check runs only when the warning is on, payroll.MinWage is not zero and the record
        ' has hours.
        If minWageWarning AndAlso payroll.MinWage <> 0D And payroll.Hours > 0D Then
            s_Format = "$#,###.####"

            ' Gross up minimum wage to include overtime
            dr_TotalPay = cGen.Round((payroll.Hours - payroll.OTHours) * minWage, cEnum.Round.Half_Up)
            ' Required pay is straight time at minWage for the non-overtime hours plus overtime at
            ' 1.5 times minWage, each part rounded half up. Example: minWage 8.00, 45 hours and 5
            ' overtime give 40 × 8 = 320.00 plus 5 × 8 × 1.5 = 60.00, so 380.00 in total. If
            ' payroll.MinWage is 350.00, the prompt asks for 30.00 more.
            dr_TotalPay += (cGen.Round((payroll.OTHours * minWage * 1.5D), cEnum.Round.Half_Up))

            If payroll.MinWage < dr_TotalPay Then
                se = "This payroll does not appear to meet the minimum wage requirement of" & vbNewLine
                se = se & Format(minWage, s_Format) & " per hour (" & Format(minWage * 1.5, s_Format) & " per hour for overtime)." & vbNewLine & vbNewLine
                se &= "To meet the minimum wage the employee must receive and addtional "
                se &= Format(dr_TotalPay - payroll.MinWage, "$#,##0.00")
                se &= "." & vbNewLine & vbNewLine
                se &= "Do you want to save it anyway?"
                If MessageBox.Show(se, "Minimum Wage Check", MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = DialogResult.No Then

                    lb_Save = False
                End If
            End If
        End If

        ' A job-costed record with no job entries is saved as a regular record if the user agrees;
        ' otherwise the save is refused.
        If payroll.PayByJob And payroll.JobEntries.Count = 0 Then
            se = "This payroll is marked to be entered using job costing but no job costing data has been entered.  Do you want to save this record as a non-job costing payroll record?"
            If MessageBox.Show(se, "No Job Costing Data", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                payroll.PayByJob = False
            Else
                lb_Save = False
            End If
        End If

        If lb_Save And showError Then
            Cursor.Current = Cursors.WaitCursor

            payroll.Save()
            btnCancel.Text = "Close"

            ' The saved Id and status go back into the caller's list item, so when Back or GoNext
            ' returns to this employee, Fill loads the saved record through its IdAux branch.
            CType(toPayList(currentIndex), cListItem).IdAux = payroll.Id
            CType(toPayList(currentIndex), cListItem).Status = payroll.Status

            PGeneral.PlayWav()

            Cursor.Current = Cursors.Default
        End If

        If lb_Save Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Any non-numeric text, including the None shown for a missing number, is stored as -1, which
    ''' Fill displays as None again.
    ''' </summary>
    Private Sub SetCheckNumber()

        If IsNumeric(txtCheckNumber.Text) Then
            payroll.CheckNumber = CInt(txtCheckNumber.Text)
        Else
            payroll.CheckNumber = -1
        End If

    End Sub

    ''' <summary>
    ''' Moves on only after a successful save; Skip moves on without saving.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        If Save(True) Then
            GoNext()
        End If
    End Sub

    ''' <summary>
    ''' Entry point the caller uses after constructing the form. It loads the first employee, acts
    ''' on Fill's result, and disables both back buttons at the first employee.
    ''' </summary>
    Public Sub FirstTry()
        currentIndex = 0
        Select Case Fill()
            Case cEnum.PayrollSequence.Continue
                Me.Close()
            Case cEnum.PayrollSequence.Modify
                Back()
            Case cEnum.PayrollSequence.Next_Renamed
                GoNext()
        End Select
        btnBack.Enabled = Not currentIndex = 0
        btnSkipBack.Enabled = Not currentIndex = 0
    End Sub

    ''' <summary>
    ''' Past the last employee, the form closes. Fill's result can lead into GoNext or Back again,
    ''' so several employees can be passed over in one call when their dialogs ask to move on.
    ''' </summary>
    Private Sub GoNext()

        Dim i As Integer = currentIndex

        i += 1
        If i <= toPayList.Count - 1 Then
            currentIndex = i
            Select Case Fill()
                Case cEnum.PayrollSequence.Continue
                    Me.Close()
                Case cEnum.PayrollSequence.Modify
                    Back()
                Case cEnum.PayrollSequence.Next_Renamed
                    GoNext()
            End Select
            btnBack.Enabled = Not currentIndex = 0
            btnSkipBack.Enabled = Not currentIndex = 0
        Else
            Me.Close()
        End If

    End Sub
    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        If Save(True) Then
            Back()
        End If
    End Sub

    ''' <summary>
    ''' Mirrors GoNext in the other direction, but at the first employee it only beeps instead of
    ''' closing.
    ''' </summary>
    Private Sub Back()

        Dim i As Integer = currentIndex
        i -= 1
        If i >= 0 Then
            currentIndex = i
            Select Case Fill()
                Case cEnum.PayrollSequence.Continue
                    Me.Close()
                Case cEnum.PayrollSequence.Modify
                    Back()
                Case cEnum.PayrollSequence.Next_Renamed
                    GoNext()
            End Select
            btnBack.Enabled = Not currentIndex = 0
            btnSkipBack.Enabled = Not currentIndex = 0

        Else
            Beep()
        End If
    End Sub

    ''' <summary>
    ''' Skips to the next employee without saving; any edits to the current record are lost when
    ''' Fill replaces payroll.
    ''' </summary>
    Private Sub btnSkip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSkip.Click
        GoNext()
    End Sub

    Private Sub btnSkipBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSkipBack.Click
        Back()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Save(True) Then
            Me.Close()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Removes the 1000 override marker from every leave and deduction item so the next calculation
    ''' recomputes their amounts, then clears both flags and recalculates. Job-paid records run
    ''' RecalculateAll first.
    ''' </summary>
    Private Sub btnRecalc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRecalc.Click
        Dim ded As Reports.Deduction2
        Dim lv As Reports.LeavePolicy

        For Each lv In payroll.LeaveItems
            If lv.Calculation > 1000 Then
                lv.Calculation -= 1000
            End If
        Next

        leaveModified = False
        For Each ded In payroll.DeductionItems
            If ded.Calculation > 1000 Then
                ded.Calculation -= 1000
            End If
        Next

        taxModified = False

        If payroll.PayByJob Then
            payroll.RecalculateAll()
        End If
        payroll.Calculate(False)

        SumRowRefresh()
    End Sub

    ''' <summary>
    ''' Removes the saved record shown on screen, with the action depending on its status and on
    ''' what payroll.ModifyText reports.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim fm_PyDe As frmPyModDelete
        Dim dt_Begin As Date
        Dim ms_Text As String
        Dim ms_Err As String

        ' A record that has not been saved has nothing to remove.
        If payroll.Id = 0 Then
            Exit Sub
        End If

        SetCheckNumber()

        ' If the employee's last pay date is after this record's pay date, a later record exists
        ' and the user must confirm the deletion.
        dt_Begin = Reports.Employee.GetLastPayDate(payroll.IdEm)

        If dt_Begin > payroll.PayDate Then
            ms_Err = "Payroll records have been added with dates later than this one." & _
                "  Deleting this payroll record may cause tax or deduction" & _
                " calculations to be incorrect for the remaining records." & _
                "  Do you still want to delete this record?"
            If MessageBox.Show(ms_Err, "Deleting Record Out of Sequence", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Warning, _
                MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then
                Exit Sub
            End If
        End If

        ' A Void-status record is voided after confirmation. Otherwise, an empty ModifyText leads
        ' to a plain confirmation and ToggleHold. When ModifyText has text, frmPyModDelete shows
        ' it, and its result chooses ToggleHold (Delete_Renamed), Reissue (Save) or nothing.
        If payroll.Status = cEnum.Status.Void Then
            If MessageBox.Show("Are you sure?", "Void Payroll Record", _
                 MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                payroll.Void()
                Me.Close()
            End If

        Else
            ms_Text = payroll.ModifyText

            If ms_Text = "" Then
                If MessageBox.Show("Are you sure?", "Delete Payroll Record", _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                    payroll.ToggleHold()
                    Me.Close()
                End If
            Else
                fm_PyDe = New frmPyModDelete(ms_Text)
                fm_PyDe.ShowDialog()

                Select Case fm_PyDe.DialogResult
                    Case cEnum.PayrollSequence.Delete_Renamed
                        payroll.ToggleHold()
                        Me.Close()
                    Case cEnum.PayrollSequence.Save
                        payroll.Reissue()
                        Me.Close()
                End Select
            End If
        End If

    End Sub

    ''' <summary>
    ''' Save(False) copies the screen fields into payroll without writing the record, and the record
    ''' report then runs on the in-memory payroll.
    ''' </summary>
    Private Sub btnReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReport.Click
        Dim re As Reports.PayrollRecordReport

        Cursor.Current = Cursors.WaitCursor

        Save(False)

        re = New Reports.PayrollRecordReport()
        re.Execute(payroll)

        Reports.AppState.Session.FormStack.Push(Me)

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs when a cell edit in the income grid completes, and is also called directly from
    ''' inc_KeyActivated. It finds the income by the Index in column 4, parses the cells its
    ''' calculation makes editable, then recalculates with Calculate(True) and repaints the totals.
    ''' </summary>
    Private Sub inc_Leave(ByVal Row As Integer, ByVal Col As Integer) Handles grdInc.EditComplete
        Dim incRow As Integer
        Dim str As String
        Dim inc As Reports.PayrollIncome
        Dim tmp_Txt As String

        str = grdInc.Row(Row).Cell(4).Text
        ' The Add row has no Index text, so edits there are ignored.
        If str = "" Then
            Exit Sub
        Else
            incRow = CInt(str)
        End If

        For Each inc In payroll.IncAL
            If inc.Index = incRow Then
                Select Case inc.Calculation
                    Case cEnum.IncCalculation.HoursXRateEquHours, _
                        cEnum.IncCalculation.CompGrant
                        tmp_Txt = grdInc.Row(Row).Cell(1).Text
                        ' Text counts as a number only when IsNumeric accepts it and it is shorter
                        ' than 15 characters. Otherwise hours containing a colon or slash are
                        ' converted by HoursFromHoursAndMinutes, and anything else becomes 0.
                        If IsNumeric(tmp_Txt) And tmp_Txt.Length < 15 Then
                            inc.Hours = CDec(tmp_Txt)
                        Else
                            If InStr(tmp_Txt, ":") <> 0 Or InStr(tmp_Txt, "/") <> 0 Then
                                inc.Hours = CDec(cGen.HoursFromHoursAndMinutes(tmp_Txt))
                            Else
                                inc.Hours = 0D
                            End If
                        End If

                        tmp_Txt = grdInc.Row(Row).Cell(2).Text
                        If IsNumeric(tmp_Txt) And tmp_Txt.Length < 15 Then
                            inc.Rate = CDec(tmp_Txt)
                        Else
                            inc.Rate = 0D
                        End If

                    Case cEnum.IncCalculation.PiecesXRateEquPieces, _
                        cEnum.IncCalculation.PercentGrossSales
                        tmp_Txt = grdInc.Row(Row).Cell(1).Text
                        If IsNumeric(tmp_Txt) And tmp_Txt.Length < 15 Then
                            inc.Hours = CDec(tmp_Txt)
                        Else
                            inc.Hours = 0D
                        End If

                        tmp_Txt = grdInc.Row(Row).Cell(2).Text
                        If IsNumeric(tmp_Txt) And tmp_Txt.Length < 15 Then
                            inc.Rate = CDec(tmp_Txt)
                        Else
                            inc.Rate = 0D
                        End If

                    Case cEnum.IncCalculation.Manual, _
                        cEnum.IncCalculation.IncomeXPercent, _
                        cEnum.IncCalculation.NonMonetary
                        tmp_Txt = grdInc.Row(Row).Cell(3).Text
                        If IsNumeric(tmp_Txt) And tmp_Txt.Length < 15 Then
                            inc.Amount = CDec(tmp_Txt)
                        Else
                            inc.Amount = 0D
                        End If

                    Case cEnum.IncCalculation.IncomeXPercentEquHours
                        tmp_Txt = grdInc.Row(Row).Cell(1).Text
                        If IsNumeric(tmp_Txt) And tmp_Txt.Length < 15 Then
                            inc.Hours = CDec(tmp_Txt)
                        Else
                            inc.Hours = 0D
                        End If
                        tmp_Txt = grdInc.Row(Row).Cell(3).Text
                        If IsNumeric(tmp_Txt) And tmp_Txt.Length < 15 Then
                            inc.Amount = CDec(tmp_Txt)
                        Else
                            inc.Amount = 0D
                        End If
                End Select
                Exit For
            End If
        Next

        ' Income edits recalculate with True, whereas leave, deduction, frequency and department
        ' changes use Calculate(False).
        payroll.Calculate(True)
        SumRowRefresh()
    End Sub

    ''' <summary>
    ''' Runs when a leave amount edit completes. It finds the item by the Index in column 3, stores
    ''' the parsed amount (0 when the text is not a number), then recalculates and repaints.
    ''' </summary>
    Private Sub lv_Leave(ByVal Row As Integer, ByVal Col As Integer) Handles grdLv.EditComplete
        Dim amountBefore As Decimal
        Dim lvRow As Integer
        Dim lv As Reports.LeavePolicy

        lvRow = CInt(grdLv.Row(Row).Cell(3).Text)
        For Each lv In payroll.LeaveItems
            If lv.Index = lvRow Then
                amountBefore = lv.Amount
                If IsNumeric(grdLv.Row(Row).Cell(2).Text) And grdLv.Row(Row).Cell(2).Text.Length < 15 Then
                    lv.Amount = CDec(grdLv.Row(Row).Cell(2).Text)
                Else
                    lv.Amount = 0D
                End If

                ' A changed amount on an item whose code is non-zero and below 1000 gets 1000
                ' added, marking it as typed over. SumRowRefresh then shows it in blue, and Recalc
                ' removes the marker.
                If amountBefore <> lv.Amount AndAlso lv.Calculation < 1000 Then
                    If lv.UseEarn = cEnum.LvUseEarn.Earned AndAlso lv.Calculation <> 0 Then
                        lv.Calculation += 1000
                    ElseIf lv.UseEarn = cEnum.LvUseEarn.Used AndAlso lv.Calculation <> 0 Then
                        lv.Calculation += 1000
                    End If
                End If

                Exit For

            End If
        Next
        payroll.Calculate(False)
        SumRowRefresh()
    End Sub

    ''' <summary>
    ''' Runs when a deduction amount edit completes. It finds the item by the Index in column 2,
    ''' stores the parsed amount, marks overrides, then recalculates and repaints.
    ''' </summary>
    Private Sub ded_Leave(ByVal Row As Integer, ByVal Col As Integer) Handles grdDed.EditComplete
        Dim amountBefore As Decimal
        Dim str As String
        Dim dedRow As Integer
        Dim ded As Reports.Deduction2

        str = grdDed.Row(Row).Cell(2).Text
        If str = "" Then
            Exit Sub
        Else
            dedRow = CInt(str)
        End If
        For Each ded In payroll.DeductionItems
            If ded.Index = dedRow Then
                amountBefore = ded.Amount
                If IsNumeric(grdDed.Row(Row).Cell(1).Text) And grdDed.Row(Row).Cell(1).Text.Length < 15 Then
                    ded.Amount = CDec(grdDed.Row(Row).Cell(1).Text)
                Else
                    ded.Amount = 0D
                End If

                ' Example: an amount changed from 25.00 to 30.00 on code 12 turns the code into
                ' 1012. The amount shows in blue, and for an employee item taxModified is set, so
                ' Save asks for confirmation. Code 5 and codes already above 1000 are left as they
                ' are.
                If amountBefore <> ded.Amount AndAlso _
                    (ded.Calculation < 1000 AndAlso ded.Calculation <> 5) Then

                    ded.Calculation += 1000
                End If
                Exit For
            End If
        Next
        payroll.Calculate(False)
        SumRowRefresh()
    End Sub

#End Region

    ''' <summary>
    ''' Checked means locked: the combo is disabled and the caption offers Unlock. Fill checks both
    ''' lock boxes on every load.
    ''' </summary>
    Private Sub chkCkAccountLock_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCkAccountLock.CheckedChanged
        cboCkAccount.Enabled = Not chkCkAccountLock.Checked
        If chkCkAccountLock.Checked Then
            chkCkAccountLock.Text = "Unlock"
        Else
            chkCkAccountLock.Text = "Lock"
        End If
    End Sub

    Private Sub chkFrequencyLock_CheckChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFrequencyLock.CheckedChanged
        cboFrequency.Enabled = Not chkFrequencyLock.Checked
        If chkFrequencyLock.Checked Then
            chkFrequencyLock.Text = "Unlock"
        Else
            chkFrequencyLock.Text = "Lock"
        End If
    End Sub

    ''' <summary>
    ''' Enter (character 13) acts as Tab when the user's tab-on-enter setting is on, and the income
    ''' grid is told that the last key was Return.
    ''' </summary>
    Private Sub txtWeeks_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtWeeks.KeyPress
        If Convert.ToInt32(e.KeyChar) = 13 And Reports.AppState.User.Setting_TabOnEnter Then
            grdInc.LastKey = Keys.Return
            cGen.SendTab()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Shows one warning for each active education or training record of the employee that is
    ''' marked both DoesExpire and StopPay and whose expiry date is before the pay date.
    ''' </summary>
    Private Sub TestForProvisional(ByVal pi_Id As Integer, ByVal pd_PayDate As Date)
        Dim cmd As New OleDbCommand
        Dim dtr As OleDbDataReader
        Dim s As String

        cmd.Connection = Reports.AppState.Company.Connection
        With cmd

            .CommandText = "SELECT Course, DateExpire FROM aEmEd WHERE IdEm = ?" & _
                " AND Status = " & CInt(cEnum.Status.Active) & _
                " AND DateExpire < ?" & _
                " AND DoesExpire = -1 AND StopPay = -1"
            ' The two ? placeholders are bound by position, so the parameters must be added in the
            ' order they appear in the SQL text.
            .Parameters.Add("@IdEm", OleDbType.Integer).Value = pi_Id
            .Parameters.Add("@DateExpire", OleDbType.Date).Value = pd_PayDate

        End With
        dtr = cmd.ExecuteReader

        Do While dtr.Read
            s = "Employee: " & employeeName & vbNewLine
            s = s & "Course: " & CStr(dtr("Course")) & vbNewLine
            s = s & "Expiration Date: " & _
                Format(CDate(dtr("DateExpire")), Reports.AppState.Company.DateFormat)
            MessageBox.Show(s, "Education / Training Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Loop

        dtr.Close()

    End Sub

    ''' <summary>
    ''' After a successful save, the check selection form opens without blocking this one. This form
    ''' is pushed on the form stack, and checkPrinted is set so that VisibleChanged re-reads the
    ''' check number.
    ''' </summary>
    Private Sub btnCheck_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCheck.Click
        Dim m_Txt As String
        Dim m_ReportViewer As Reports.CheckSelectionForm

        ' Printing needs PyCkPrint for this employee. The record is saved first, and nothing is
        ' printed unless the save goes ahead.
        If Not clsCMain.CheckPermissions(Reports.AppState.Permissions, Reports.Employee.GetGroups(payroll.IdEm), cEnum.UserPermission.PyCkPrint) Then
            m_Txt = "You don't have permission to print this check.  Check with your system administrator."
            MessageBox.Show(m_Txt, "No Permission", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If Not Save(True) Then
            Exit Sub
        End If
        btnCancel.Text = "Close"
        btnDelete.Enabled = True
        m_ReportViewer = New Reports.CheckSelectionForm(cEnum.CkFamily.Check, payroll.Id)
        m_ReportViewer.Show()

        Reports.AppState.FormStack.Push(Me)
        checkPrinted = True
    End Sub

    ''' <summary>
    ''' When the form becomes visible again after printing, it re-reads the stored CheckNumber for
    ''' this payroll Id from aPy and shows it, or None for -1. Clearing checkPrinted makes this
    ''' happen once per print.
    ''' </summary>
    Private Sub frmPyMod_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        Dim cmd As OleDbCommand

        If Me.Visible AndAlso checkPrinted Then
            cmd = New OleDbCommand
            cmd.CommandText = "SELECT CheckNumber FROM aPy WHERE Id = ?"
            cmd.Parameters.Add("@Id", OleDbType.Integer).Value = payroll.Id
            cmd.Connection = Reports.AppState.Company.Connection
            payroll.CheckNumber = CInt(cmd.ExecuteScalar)

            If payroll.CheckNumber = -1 Then
                txtCheckNumber.Text = "None"
            Else
                txtCheckNumber.Text = CStr(payroll.CheckNumber)
            End If

            checkPrinted = False


        End If
    End Sub

    ''' <summary>
    ''' Opens the leave details report for the employee and pushes this form on the session form
    ''' stack.
    ''' </summary>
    Private Sub lnkLeave_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLeave.LinkClicked
        Dim re As New Reports.LeaveDetailsReport
        re.RefreshEmployee(payroll.IdEm)
        Reports.AppState.Session.FormStack.Push(Me)
    End Sub

    ''' <summary>
    ''' Only the Add row has a button in the income grid, so the clicked row is not checked. The new
    ''' income's Index is one past the item count, and FillGrid rebuilds every row to include it.
    ''' </summary>
    Private Sub inc_CellButtonClicked(ByVal Row As Integer) Handles grdInc.ButtonClicked
        'Add new income
        Dim fmInNw As New frmPyModNewInc(payroll.IncAL)
        Dim inc As Reports.PayrollIncome
        fmInNw.ShowDialog()

        If fmInNw.DialogResult = DialogResult.OK Then

            inc = New Reports.PayrollIncome(fmInNw.IdCoInc, payroll.Id, payroll.Frequency)
            inc.Index = payroll.IncAL.Count + 1
            payroll.IncAL.Add(inc)

            FillGrid()
            grdInc.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The grid reports the clicked row, which means either the trailing Add row or the Edit button
    ''' of a Used leave line.
    ''' </summary>
    Private Sub Lv_CellButtonClicked(ByVal Row As Integer) Handles grdLv.ButtonClicked
        Dim fmLv As frmPyLvMod
        Dim fmNewLv As frmPyModNewLv
        Dim iX As Integer
        Dim lvt As Decimal
        Dim lvBal As Reports.LeaveBalance
        Dim lv, lvNew, lvSel As Reports.LeavePolicy

        ' The Add row comes after the last leave item, so a row at or past the item count means
        ' add. The new line copies the leave type and title of the item picked in frmPyModNewLv,
        ' matched by Index, and starts as a used line with amount 0 and calculation 3.
        If Row >= payroll.LeaveItems.Count Then
            'Add new leave
            fmNewLv = New frmPyModNewLv(payroll.LeaveItems)
            fmNewLv.ShowDialog()

            If fmNewLv.DialogResult = DialogResult.OK Then
                For iX = 0 To payroll.LeaveItems.Count - 1
                    If CType(payroll.LeaveItems(iX), Reports.LeavePolicy).Index = fmNewLv.Index Then
                        lvSel = CType(payroll.LeaveItems(iX), Reports.LeavePolicy)

                        lvNew = New Reports.LeavePolicy
                        lvNew.Id = 0
                        lvNew.IdCoLv = lvSel.IdCoLv
                        lvNew.Title = lvSel.Title
                        lvNew.UseEarn = cEnum.LvUseEarn.Used
                        lvNew.BeginDate = #1/1/1753#
                        lvNew.EndDate = #1/1/1753#
                        lvNew.Calculation = 3
                        lvNew.Amount = 0
                        lvNew.Index = payroll.LeaveItems.Count + 1

                        payroll.LeaveItems.Add(lvNew)

                        FillGrid()
                        grdLv.Focus()
                        Exit For
                    End If
                Next
            End If
        Else
            Cursor.Current = Cursors.WaitCursor
            lvSel = CType(payroll.LeaveItems(Row), Reports.LeavePolicy)

            ' The balance shown in the dialog is the stored balance adjusted for this record's
            ' unsaved changes to the same leave type. Earned changes add and used changes
            ' subtract. Example: balance 40.00, an earned line changed from 4 to 6 and a used line
            ' from 0 to 8 give 40 + 2 − 8 = 34.00.
            lvBal = New Reports.LeaveBalance(lvSel.IdCoLv, payroll.IdEm, payroll.PayDate)
            lvt = lvBal.Balance

            For Each lv In payroll.LeaveItems
                If lv.IdCoLv = lvSel.IdCoLv Then
                    If lv.UseEarn = cEnum.LvUseEarn.Earned Then
                        lvt += (lv.Amount - lv.AmountInitial)
                    Else
                        lvt -= (lv.Amount - lv.AmountInitial)
                    End If
                End If
            Next

            fmLv = New frmPyLvMod(lvSel, employeeName, Format(lvt, "0.00"))
            Cursor.Current = Cursors.Default
            fmLv.ShowDialog()
            SumRowRefresh()
        End If
    End Sub

    ''' <summary>
    ''' Opens the new deduction dialog, limited to the kinds the company settings allow, and on OK
    ''' appends the chosen deduction and rebuilds the grids.
    ''' </summary>
    Private Sub ded_CellButtonClicked(ByVal Row As Integer) Handles grdDed.ButtonClicked
        'Add new deduction
        Dim fmDeNw As New frmPyModNewDed(payroll.DeductionItems, addTaxes, addDeductions)
        Dim ded As Reports.Deduction2

        fmDeNw.ShowDialog()

        If fmDeNw.DialogResult = DialogResult.OK Then

            ' The new deduction is built for the calendar quarter of the pay date, and its Index
            ' is one past the item count.
            ded = New Reports.Deduction2(fmDeNw.IdCoDed, payroll.Id, CInt(cGen.Quarter(payroll.PayDate)))
            ded.Index = payroll.DeductionItems.Count + 1
            payroll.DeductionItems.Add(ded)

            FillGrid()
            grdDed.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Edits the job entries of the record in a modal dialog, then recalculates and rebuilds all
    ''' grids from the result.
    ''' </summary>
    Private Sub btnJobCosting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJobCosting.Click
        Dim fmJb As frmPyJbMod

        Reports.AppState.FormStack.Push(Me)

        fmJb = New frmPyJbMod(payroll)
        fmJb.ShowDialog()

        payroll.Calculate(False)
        FillGrid()

    End Sub

    Private Sub lnkNotes_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkNotes.LinkClicked
        Dim fmNt As New frmEmNotes(payroll.IdEm)
        fmNt.ShowDialog()
    End Sub

    ''' <summary>
    ''' The direct deposit button is turned off once the dialog leaves no deposit lines.
    ''' </summary>
    Private Sub btnDD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDD.Click
        Dim fmDD As frmPyModDD

        fmDD = New frmPyModDD(payroll)
        fmDD.ShowDialog()

        If payroll.DDAL.Count = 0 Then
            btnDD.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Opens the calculator in plain or time mode according to the cell's key action. In time mode
    ''' with automatic overtime, the regular and overtime results go to the incomes anchored to
    ''' regular and overtime hours, and all rows are rebuilt. Otherwise the result is written into
    ''' the cell and pushed into payroll by calling inc_Leave directly.
    ''' </summary>
    Private Sub inc_KeyActivated(ByVal kick As cEnum.KeyAction, ByVal Row As Integer, ByVal Col As Integer) Handles grdInc.KeyActivated
        Dim f_Cal As frmSpCalculator = Nothing
        Dim inc As Reports.PayrollIncome

        If kick = cEnum.KeyAction.Calculator Then
            f_Cal = New frmSpCalculator(cEnum.KeyAction.Calculator)
        ElseIf kick = cEnum.KeyAction.Time Then
            f_Cal = New frmSpCalculator(cEnum.KeyAction.Time)
        Else
            Exit Sub
        End If

        f_Cal.ShowDialog()
        If f_Cal.DialogResult = DialogResult.OK Then
            If f_Cal.TimeMode And f_Cal.AutoOvertime Then
                For Each inc In payroll.IncAL
                    If inc.Anchor = cEnum.IncAnchor.RegularHours Then
                        inc.Hours = f_Cal.Regular
                    End If
                    If inc.Anchor = cEnum.IncAnchor.OvertimeHours Then
                        inc.Hours = f_Cal.Overtime
                    End If
                Next

                payroll.Calculate(True)
                FillGrid()
                grdInc.PlaceTextBox()
                cGen.SendEnter()
            Else
                grdInc.Row(Row).Cell(Col).Text = Format(f_Cal.Value, "0.00")
                grdInc.PlaceTextBox()
                inc_Leave(Row, Col)
                cGen.SendEnter()
                grdInc.CurrentText = Format(f_Cal.Value, "0.00")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Unlike the frequency and department handlers, this one has no gridsFilled guard and no
    ''' recalculation; it only records the account Id.
    ''' </summary>
    Private Sub cboCkAccount_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCkAccount.SelectedIndexChanged
        payroll.IdCkAct = CType(cboCkAccount.SelectedItem, cListItem).Id
    End Sub

    ''' <summary>
    ''' Grid indexes map back to frequencies in the order used in Load, and the change takes effect
    ''' at once through a recalculation.
    ''' </summary>
    Private Sub cboFrequency_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFrequency.SelectedIndexChanged
        If gridsFilled Then
            Select Case cboFrequency.SelectedIndex
                Case 0
                    payroll.Frequency = cEnum.Frequency.Daily
                Case 1
                    payroll.Frequency = cEnum.Frequency.Weekly
                Case 2
                    payroll.Frequency = cEnum.Frequency.BiWeekly
                Case 3
                    payroll.Frequency = cEnum.Frequency.SemiMonthly
                Case 4
                    payroll.Frequency = cEnum.Frequency.Monthly
                Case 5
                    payroll.Frequency = cEnum.Frequency.Quarterly
                Case 6
                    payroll.Frequency = cEnum.Frequency.SemiAnnually
                Case 7
                    payroll.Frequency = cEnum.Frequency.Annually
            End Select
            payroll.Calculate(False)


            SumRowRefresh()
        End If
    End Sub

    ''' <summary>
    ''' Recalculates with the new department once the grids are filled.
    ''' </summary>
    Private Sub cboDp_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDp.SelectedIndexChanged
        If gridsFilled Then
            payroll.IdDp = CType(cboDp.SelectedItem, cListItem).Id

            payroll.Calculate(False)
            SumRowRefresh()
        End If
    End Sub

    Private Sub HelpButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Marking the event handled stops the default help handling, so only the PyMod topic opens.
    ''' </summary>
    Private Sub frmPyMod_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        cGen.ShowHelpTopic(Reports.AppState.MainForm, "PyMod")
    End Sub

    ''' <summary>
    ''' Gross up: finds the value of one chosen income that makes net pay equal the amount typed in
    ''' the dialog, changing hours for rate-based incomes and the amount otherwise.
    ''' </summary>
    Private Sub lnkGrossUp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkGrossUp.LinkClicked
        Dim fm_Gu As frmPyModGrossUp
        Dim lf_Hours, lf_Up As Boolean
        Dim dr_Max, dr_Rat, dr_Net As Decimal
        Dim dr_Inc As Reports.PayrollIncome
        Dim i_Match As String = "0"

        fm_Gu = New frmPyModGrossUp
        fm_Gu.txtNet.Text = Format(payroll.NetPay, "0.00")

        fm_Gu.cboInc.DisplayMember = "Title"
        For Each dr_Inc In payroll.IncAL
            If Not dr_Inc.NonMonetary Then
                fm_Gu.cboInc.Items.Add(dr_Inc)
            End If
        Next

        ' Only monetary incomes are offered. The last chosen position is reselected if it still
        ' exists, and otherwise the first entry is selected.
        If fm_Gu.cboInc.Items.Count > 0 Then
            If grossUpIndex <= fm_Gu.cboInc.Items.Count - 1 Then
                fm_Gu.cboInc.SelectedIndex = grossUpIndex
            End If

            If fm_Gu.cboInc.SelectedIndex = -1 Then
                fm_Gu.cboInc.SelectedIndex = 0
            End If
        End If

        If fm_Gu.ShowDialog = DialogResult.OK Then
            Cursor.Current = Cursors.WaitCursor

            txtWeeks.Focus()

            dr_Net = CDec(fm_Gu.txtNet.Text)
            dr_Inc = CType(fm_Gu.cboInc.SelectedItem, Reports.PayrollIncome)
            grossUpIndex = fm_Gu.cboInc.SelectedIndex

            ' The step starts at 1000. It is added while net pay is below the target and
            ' subtracted while it is above, and it halves whenever the direction reverses, never
            ' dropping below dr_Rat. For amount-based incomes dr_Rat is 0.01; for rate-based ones
            ' it is 0.01 / rate hours, about one cent of pay, so a rate of 20.00 gives 0.0005. The
            ' loop stops only when NetPay equals the target exactly.
            dr_Max = 1000
            lf_Up = True

            Select Case dr_Inc.Calculation
                Case cEnum.IncCalculation.HoursXRateEquHours, _
                    cEnum.IncCalculation.PiecesXRateEquPieces, _
                    cEnum.IncCalculation.PercentGrossSales, _
                    cEnum.IncCalculation.CompGrant

                    'Increase / decrease hours
                    lf_Hours = True
                    ' A zero rate would make the minimum step a division by zero, so gross up
                    ' stops here with a message.
                    If dr_Inc.Rate = 0D Then
                        Cursor.Current = Cursors.Default
                        MessageBox.Show("The selected income has no rate, so it cannot be grossed up.", "Gross Up", _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        fm_Gu.Dispose()
                        Exit Sub
                    End If
                    dr_Rat = CDec(0.01 / CDbl(dr_Inc.Rate))
                Case Else
                    lf_Hours = False
                    dr_Rat = 0.01D
            End Select

            Do Until payroll.NetPay = dr_Net
                If payroll.NetPay < dr_Net Then
                    If lf_Hours Then
                        dr_Inc.Hours += dr_Max
                    Else
                        dr_Inc.Amount += dr_Max
                    End If

                    If Not lf_Up Then
                        dr_Max /= 2

                        If dr_Max < dr_Rat Then
                            dr_Max = dr_Rat
                        End If
                        lf_Up = True
                    End If
                Else
                    If lf_Hours Then
                        dr_Inc.Hours -= dr_Max
                    Else
                        dr_Inc.Amount -= dr_Max
                    End If

                    If lf_Up Then
                        dr_Max /= 2

                        If dr_Max < dr_Rat Then
                            dr_Max = dr_Rat
                        End If
                        lf_Up = False
                    End If
                End If

                payroll.Calculate(True)
            Loop

            'Hours calcs can't always be precise
            If lf_Hours And dr_Net <> 0D Then
                ' Trims the last character off the hours text while net pay still matches, then
                ' restores the last text that matched. Example: 40.125 is tried as 40.12; if net
                ' pay changes, hours go back to 40.125, leaving the fewest digits that still give
                ' the target.
                Do Until payroll.NetPay <> dr_Net
                    i_Match = CStr(dr_Inc.Hours)
                    dr_Inc.Hours = CDec(i_Match.Substring(0, i_Match.Length - 1))
                    payroll.Calculate(True)
                Loop

                dr_Inc.Hours = CDec(i_Match)
                payroll.Calculate(True)
            End If
        End If

        SumRowRefresh()
        grdInc.Focus()

        Cursor.Current = Cursors.Default
        fm_Gu.Dispose()
    End Sub

End Class
End Namespace
