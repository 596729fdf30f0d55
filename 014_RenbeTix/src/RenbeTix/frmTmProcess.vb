' Turns closed timesheet punches into saved paychecks, one per selected employee, for a chosen
' work period and pay date. The constructor receives the employee list. The OK handler checks the
' dates, optionally saves them as the default period, then walks the list. For each employee it
' loads the closed punches in the period and sorts them into one of three entry-mode groups. It
' hands them to ProcessHours, ProcessAmounts or ProcessJobs, each of which fills a PayCheck and
' saves it. The handler then marks the punches processed, and the per-employee outcomes collected
' in mTmLog are shown in the timesheet log report.
Imports RenbeTix.Support
Imports Reports

Namespace RenbeTix
Public Class frmTmProcess

    ''' <summary>
    ''' Answers returned by frmTmProcessDialog when a period is longer than an employee's pay
    ''' frequency allows; YesToAll and NoToAll make the OK loop stop asking for later employees.
    ''' </summary>
    Public Enum ppProcessContinue
        Yes
        YesToAll
        No
        NoToAll
        Cancel
    End Enum

    ''' <summary>
    ''' The list is expected to hold cListItem entries, since the OK handler reads Id and Display
    ''' from each one.
    ''' </summary>
    Public Sub New(ByVal ao_EmAL As ArrayList)
        MyBase.New()
        InitializeComponent()
        mEmployeeList = ao_EmAL
    End Sub

    ''' <summary>
    ''' Employees to process; its Count is shown on load and drives the progress bar and the log
    ''' total.
    ''' </summary>
    Private mEmployeeList As ArrayList
    ''' <summary>
    ''' Built fresh on each OK click; the three Process functions add to TotalPyRecords and the
    ''' report prints it at the end.
    ''' </summary>
    Private mTmLog As TimesheetLogReport.TmLogType
    ''' <summary>
    ''' Read from the company settings on OK before any employee is processed; the Process functions
    ''' only append the minimum wage note when this is True.
    ''' </summary>
    Private mMinWageWarning As Boolean
    ''' <summary>
    ''' Hourly figure the Process functions multiply by the paycheck's Hours and OTHours to get the
    ''' minimum gross pay.
    ''' </summary>
    Private mMinWage As Decimal

    ''' <summary>
    ''' Removes one entry from the shared form stack; the OK handler pushes this form back on before
    ''' it runs the log report.
    ''' </summary>
    Private Sub frmTmProcess_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        AppState.FormStack.Pop()
    End Sub

    Private Sub frmTmProcess_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtEmployees.Text = CStr(mEmployeeList.Count)
        ' The default start is six days before today, so the default span is 6 days by DateDiff
        ' and stays under the one-week warning threshold in the OK handler.
        dtpStart.Value = Today.Subtract(New TimeSpan(6, 0, 0, 0))
        dtpEnd.Value = Today
        ' Keeps today's month and day but moves them into the program year, clamping the day to
        ' that month's length: if today is 29 February and the program year has 28 days in
        ' February, the date becomes 28 February.
        dtpPayDate.Value = New Date(CInt(AppState.Program.Year), Today.Month, Math.Min(Today.Day, Date.DaysInMonth(CInt(AppState.Program.Year), Today.Month)))
    End Sub

    Private Sub dtpStart_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpStart.ValueChanged
        ' Shows the weekday name next to the picker so the user can check that the period starts
        ' on the expected day.
        txtStart.Text = dtpStart.Value.DayOfWeek.ToString
    End Sub

    Private Sub dtpEnd_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpEnd.ValueChanged
        txtEnd.Text = dtpEnd.Value.DayOfWeek.ToString
    End Sub

    Private Sub dtpPayDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpPayDate.ValueChanged
        txtPayDate.Text = dtpPayDate.Value.DayOfWeek.ToString
    End Sub

    ''' <summary>
    ''' Validates the dates, then runs the whole batch; an employee is processed only after passing
    ''' the existing-payroll check, the frequency check, the mode check and the department check,
    ''' and each outcome is added to the log as a result string.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim ldtStart As Date = dtpStart.Value
        Dim ldtStartBeg As Date
        Dim ldtEndBeg As Date
        Dim ldtPayDate As Date
        Dim ldtFirstPay As Date
        Dim ldrTm As DataRow

        Dim lda As System.Data.OleDb.OleDbDataAdapter
        Dim ldc As System.Data.OleDb.OleDbCommandBuilder
        Dim lfDialog As frmTmProcessDialog

        Dim lbProcess As Boolean
        Dim lbSaveDates As Boolean
        Dim lbSkipExisting As Boolean
        Dim lbMultiDept As Boolean
        Dim lbMixedModes As Boolean

        Dim lrt As frmTmProcess.ppProcessContinue
        Dim liCount As Integer
        Dim liIdDp As Integer
        Dim liMode As Integer
        Dim liMaxDays As Integer
        Dim llDays As Long

        Dim lik As cListItem
        Dim lPayCheck As PayCheck
        Dim limDV As DataTable
        Dim lhg As TimesheetLogReport.TmLogEmType
        Dim ljl As String

        ' Midnight at the start and 23:59:59 at the end, so the BETWEEN filter on PunchIn takes
        ' punches from any time on the last day.
        ldtStartBeg = New Date(ldtStart.Year, dtpStart.Value.Month, dtpStart.Value.Day, 0, 0, 0)
        ldtEndBeg = New Date(dtpEnd.Value.Year, dtpEnd.Value.Month, dtpEnd.Value.Day, 23, 59, 59)
        ldtPayDate = dtpPayDate.Value
        ' The fallback "-1" converts to True, so the minimum wage warning is on unless the company
        ' saved a setting that turns it off.
        Me.mMinWageWarning = CBool(AppState.Session.Co.GetSetting("Settings", "Min Wage Warning", "-1"))
        ' 6.55 is used only when the company has no "Min Wage" setting.
        Me.mMinWage = CDec(AppState.Session.Co.GetSetting("Settings", "Min Wage", Format$(6.55D, "0.00")))

        ' The checks run in order and each one stops the click with focus on the field to correct,
        ' so nothing is saved until all three pass.
        If Year(ldtPayDate) <> CInt(AppState.Program.Year) Then
            MessageBox.Show("The pay date must be in " & AppState.Program.Year & ".", "Invalid Pay Date", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            dtpPayDate.Focus()
            Exit Sub
        ElseIf AppState.Program.Demo AndAlso PGeneral.IsWithinPayPeriod(cEnum.ProgramMode.Demo, ldtPayDate, ldtFirstPay) = False Then
            ljl = "This is a TRIAL edtion of RenbeTix Payroll. Data can only be entered for 30 days. Your first payroll data was entered on " & Format$(ldtFirstPay, AppState.Company.DateFormat) & "."
            MessageBox.Show(ljl, "Trial Edition", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            dtpPayDate.Focus()
            Exit Sub
        ElseIf dtpStart.Value > dtpEnd.Value Then
            MessageBox.Show("The starting date must be before the ending date.", "Invalid Period", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            dtpStart.Focus()
            Exit Sub
        End If

        ' Counts day boundaries between the two pickers, so Monday to Sunday gives 6 and Monday to
        ' the next Monday gives 7.
        llDays = DateDiff(DateInterval.Day, dtpStart.Value, dtpEnd.Value)

        ' The default for the warning setting comes from the payroll-interface program feature, so
        ' it is on by default only where that feature is on.
        If llDays >= 7 Then
            If CBool(AppState.Company.GetSetting("Timesheet", "Week Limit Warning", CStr(AppState.Program.Feature(cEnum.ProgramFeature.TmPayrollInterface)))) Then
                If MessageBox.Show("The specified period exceeds one week.  The resulting payroll records will not be compatible with the requirements for the certified payroll report.  Do you want to continue?", "Extended Pay Period", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                    dtpStart.Focus()
                    Exit Sub
                End If
            End If
        End If

        ' The question is asked only when a lock is set and the entered dates differ from the
        ' saved default dates; in every other case the entered dates are saved as the new
        ' defaults.
        If (CBool(AppState.Company.GetSetting("Payroll", "Begin Lock", "0")) Or CBool(AppState.Company.GetSetting("Payroll", "End Lock", "0"))) _
                And (cGen.SavedDate(AppState.Company.GetSetting("Payroll", "Begin Date", Format$(New Date(552877920000000000), "MM/dd/yyyy"))).CompareTo(dtpStart.Value) <> 0 _
                Or cGen.SavedDate(AppState.Company.GetSetting("Payroll", "End Date", Format$(New Date(552877920000000000), "MM/dd/yyyy"))).CompareTo(dtpEnd.Value) <> 0) Then
            If MessageBox.Show("The default payroll period dates are locked.  Would you like to save the dates you have entered here as the default period beginning and ending dates?", "Default Payroll Period", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                lbSaveDates = True
            Else
                lbSaveDates = False
            End If
        Else
            lbSaveDates = True
        End If

        If lbSaveDates Then
            AppState.Company.SaveSetting("Payroll", "Begin Date", Format$(dtpStart.Value, "MM/dd/yyyy"))
            AppState.Company.SaveSetting("Payroll", "End Date", Format$(dtpEnd.Value, "MM/dd/yyyy"))
        End If

        ' liCount only drives the progress bar, one step per employee, whether or not the employee
        ' is processed.
        liCount = 0

        AppState.MainForm.ProgressStart("Processing Timesheet Data", Me.mEmployeeList.Count)
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        ' The log header records the period and pay date as entered, not the widened start and end
        ' times used in the punch query.
        Me.mTmLog = New TimesheetLogReport.TmLogType
        Me.mTmLog.EmList = New List(Of TimesheetLogReport.TmLogEmType)
        Me.mTmLog.PayDate = dtpPayDate.Value
        Me.mTmLog.StartDate = dtpStart.Value
        Me.mTmLog.EndDate = dtpEnd.Value
        Me.mTmLog.TotalEmployees = Me.mEmployeeList.Count

        lbProcess = True
        lrt = frmTmProcess.ppProcessContinue.Yes
        ' With the default "1", an employee who already has an active payroll record on this pay
        ' date is skipped before any punches are read.
        lbSkipExisting = CBool(AppState.Company.GetSetting("Timesheet", "Skip Existing Payroll", "1"))

        ' Each employee gets one TmLogEmType whose Result tells why it was skipped or the net pay
        ' of the saved check.
        For Each lik In Me.mEmployeeList

            liCount += 1
            AppState.MainForm.ProgressUpdate(liCount, "")
            lhg = New TimesheetLogReport.TmLogEmType
            lhg.Name = lik.Display

            ' Reset for each employee because the checks below only ever clear it.
            lbProcess = True

            If lbSkipExisting Then
                ' Only active records with exactly this pay date count, so an existing check on
                ' another date does not block processing.
                AppState.Session.Co.Cmd.CommandText = "SELECT Count(*) as Total FROM aPy WHERE IdEm = " & lik.Id & " AND Status = " & CInt(cEnum.Status.Active) & " AND PayDate = #" & dtpPayDate.Value.ToString("MM\/dd\/yyyy HH\:mm\:ss") & "#"
                If CInt(AppState.Session.Co.Cmd.ExecuteScalar) > 0 Then
                    lbProcess = False
                    lhg.Result = "Skipped, existing payroll record found."
                End If
            End If

            If lbProcess Then

                ' Built before the frequency check because the employee's pay frequency comes from
                ' the PayCheck itself.
                lPayCheck = New PayCheck(dtpPayDate.Value, dtpStart.Value, dtpEnd.Value, lik.Id)

                'check the pay period against the pay frequency
                Select Case lPayCheck.Frequency
                    ' Longest period in days allowed for each frequency, compared with llDays
                    ' below; Weekly allows 7, so Monday to the next Monday passes but Monday to
                    ' the Tuesday after fails.
                    Case cEnum.Frequency.Annually : liMaxDays = 366
                    Case cEnum.Frequency.Semiannually : liMaxDays = 183
                    Case cEnum.Frequency.Quarterly : liMaxDays = 92
                    Case cEnum.Frequency.Monthly : liMaxDays = 31
                    Case cEnum.Frequency.SemiMonthly : liMaxDays = 16
                    Case cEnum.Frequency.BiWeekly : liMaxDays = 14
                    Case cEnum.Frequency.Weekly : liMaxDays = 7
                    Case cEnum.Frequency.Daily : liMaxDays = 1
                End Select

                If llDays > liMaxDays Then
                    ' lrt carries the last answer across employees: after Yes or No the dialog is
                    ' shown again for the next mismatch, after YesToAll every later mismatch is
                    ' processed, and after NoToAll every later one is skipped without asking.
                    Select Case lrt
                        Case frmTmProcess.ppProcessContinue.Yes, frmTmProcess.ppProcessContinue.No
                            lfDialog = New frmTmProcessDialog(lik.Display, Support.cGen.FrequencyAsString(lPayCheck.Frequency), Format$(dtpStart.Value, AppState.Company.DateFormat) & " to " & Format$(dtpEnd.Value, AppState.Company.DateFormat))

                            lfDialog.ShowDialog()
                            lrt = lfDialog.Result

                            Select Case lrt
                                Case frmTmProcess.ppProcessContinue.Yes, frmTmProcess.ppProcessContinue.YesToAll : lbProcess = True
                                Case frmTmProcess.ppProcessContinue.No, frmTmProcess.ppProcessContinue.NoToAll : lbProcess = False : lhg.Result = "Skipped, pay period / pay frequency incompatible."
                                ' Cancel leaves the employee loop at once, so this employee and
                                ' any later ones are not added to the log, and the report still
                                ' runs with the entries gathered so far.
                                Case frmTmProcess.ppProcessContinue.Cancel : lhg.Result = "Skipped, pay period / pay frequency incompatible." : Exit For
                            End Select
                        Case frmTmProcess.ppProcessContinue.YesToAll
                            lbProcess = True
                        Case Else
                            lbProcess = False
                            lhg.Result = "Skipped, pay period / pay frequency incompatible."
                    End Select
                Else
                    lbProcess = True
                End If

                If lbProcess Then
                    ' Only punches still in Closed status are read, and they are ordered by
                    ' PunchIn; the daily overtime options in ProcessHours rely on that order to
                    ' group punches by day.
                    AppState.Session.Co.Cmd.CommandText = "SELECT * FROM aTm WHERE Status = " & CInt(cEnum.Status.Closed) & " AND IdEm = " & lik.Id & " AND PunchIn BETWEEN #" & ldtStartBeg.ToString("MM\/dd\/yyyy HH\:mm\:ss") & "# AND #" & ldtEndBeg.ToString("MM\/dd\/yyyy HH\:mm\:ss") & "# ORDER BY PunchIn"

                    lda = New System.Data.OleDb.OleDbDataAdapter
                    ' The adapter uses the shared session command, so its SelectCommand text is
                    ' this employee's query until the next employee overwrites it.
                    lda.SelectCommand = AppState.Session.Co.Cmd
                    ' The command builder gives the adapter an update command derived from the
                    ' SELECT, which lda.Update uses later to write back IdPy and Status.
                    ldc = New System.Data.OleDb.OleDbCommandBuilder(lda)

                    limDV = New DataTable
                    lda.Fill(limDV)

                    If limDV.Rows.Count() > 0 Then

                        ' Reset for each employee; 0 in liMode and liIdDp means that nothing has
                        ' been seen yet.
                        liIdDp = 0
                        liMode = 0
                        lbMultiDept = False
                        lbMixedModes = False

                        'data can only be processed by one payroll entry mode: Hours, Amounts, or Jobs
                        'punches by different employees can be in different modes, but a single employee can not mix modes.
                        For Each ldrTm In limDV.Rows
                            ' The first row whose EntryMode falls in one of the three groups sets
                            ' liMode to 1 (hours), 2 (amounts) or 3 (department jobs); a row whose
                            ' mode is in no group leaves liMode at 0, so the next row is
                            ' classified as if it were first.
                            If liMode = 0 Then
                                Select Case CInt(ldrTm.Item("EntryMode"))
                                    Case cEnum.EntryModeId.TmPerIncID _
                                        , cEnum.EntryModeId.TmPerIncPR _
                                        , cEnum.EntryModeId.TmPerIncAlt _
                                        , cEnum.EntryModeId.TmTotIncPyAlt _
                                        , cEnum.EntryModeId.TmTotIncPyPR _
                                        , cEnum.EntryModeId.TmTotIncTmPR
                                        liMode = 1
                                    Case cEnum.EntryModeId.TmPerJbIDIncID _
                                        , cEnum.EntryModeId.TmPerJbIDIncPR _
                                        , cEnum.EntryModeId.TmPerJbIDIncAlt _
                                        , cEnum.EntryModeId.TmPerJbPRIncID _
                                        , cEnum.EntryModeId.TmPerJbPRIncPR _
                                        , cEnum.EntryModeId.TmPerJbPRIncAlt _
                                        , cEnum.EntryModeId.TmPerJbPRIncAmt _
                                        , cEnum.EntryModeId.TmPerJbIDIncAmt
                                        liMode = 2
                                    Case cEnum.EntryModeId.TmPerIDIncID_DpPy _
                                        , cEnum.EntryModeId.TmPerIDIncID_DpPr _
                                        , cEnum.EntryModeId.TmPerIDIncPR_DpPy _
                                        , cEnum.EntryModeId.TmPerIDIncPR_DpPr _
                                        , cEnum.EntryModeId.TmPerIDIncAlt_DpPy _
                                        , cEnum.EntryModeId.TmPerIDIncAlt_DpPr _
                                        , cEnum.EntryModeId.TmPerJbIDIncID_DpPy _
                                        , cEnum.EntryModeId.TmPerJbIDIncID_DpPr _
                                        , cEnum.EntryModeId.TmPerJbIDIncPR_DpPy _
                                        , cEnum.EntryModeId.TmPerJbIDIncPR_DpPr
                                        liMode = 3
                                End Select
                            Else
                                ' Once a mode is set, any later row from a different group flags
                                ' the set as mixed; rows in no group are ignored here.
                                Select Case CInt(ldrTm.Item("EntryMode"))
                                    Case cEnum.EntryModeId.TmPerIncID _
                                        , cEnum.EntryModeId.TmPerIncPR _
                                        , cEnum.EntryModeId.TmPerIncAlt _
                                        , cEnum.EntryModeId.TmTotIncPyAlt _
                                        , cEnum.EntryModeId.TmTotIncPyPR _
                                        , cEnum.EntryModeId.TmTotIncTmPR
                                        If liMode <> 1 Then
                                            lbMixedModes = True
                                        End If
                                    Case cEnum.EntryModeId.TmPerJbIDIncID _
                                        , cEnum.EntryModeId.TmPerJbIDIncPR _
                                        , cEnum.EntryModeId.TmPerJbIDIncAlt _
                                        , cEnum.EntryModeId.TmPerJbPRIncID _
                                        , cEnum.EntryModeId.TmPerJbPRIncPR _
                                        , cEnum.EntryModeId.TmPerJbPRIncAlt _
                                        , cEnum.EntryModeId.TmPerJbPRIncAmt _
                                        , cEnum.EntryModeId.TmPerJbIDIncAmt
                                        If liMode <> 2 Then
                                            lbMixedModes = True
                                        End If
                                    Case cEnum.EntryModeId.TmPerIDIncID_DpPy _
                                        , cEnum.EntryModeId.TmPerIDIncID_DpPr _
                                        , cEnum.EntryModeId.TmPerIDIncPR_DpPy _
                                        , cEnum.EntryModeId.TmPerIDIncPR_DpPr _
                                        , cEnum.EntryModeId.TmPerIDIncAlt_DpPy _
                                        , cEnum.EntryModeId.TmPerIDIncAlt_DpPr _
                                        , cEnum.EntryModeId.TmPerJbIDIncID_DpPy _
                                        , cEnum.EntryModeId.TmPerJbIDIncID_DpPr _
                                        , cEnum.EntryModeId.TmPerJbIDIncPR_DpPy _
                                        , cEnum.EntryModeId.TmPerJbIDIncPR_DpPr
                                        If liMode <> 3 Then
                                            lbMixedModes = True
                                        End If
                                End Select
                            End If

                            ' Only department-mode rows are checked for a single department; the
                            ' first nonzero IdDp becomes the reference, and any other value flags
                            ' the set.
                            If liMode = 3 Then
                                If liIdDp = 0 Then
                                    liIdDp = CInt(ldrTm.Item("IdDp"))
                                Else
                                    If liIdDp <> CInt(ldrTm.Item("IdDp")) Then
                                        lbMultiDept = True
                                    End If
                                End If
                            End If
                        Next

                        ' A department conflict is reported ahead of a mode conflict when both
                        ' occur, and neither case saves a paycheck or changes the punches.
                        If lbMultiDept Then
                            lhg.RecordCount = 0
                            lhg.Result = "Skipped, timesheet data references multiple departments."
                        ElseIf lbMixedModes Then
                            lhg.RecordCount = 0
                            lhg.Result = "Skipped, timesheet data entered using incompatibile modes."
                        Else
                            ' Each Process function returns False when it rejects the data; only
                            ' on True are the punches stamped with the new paycheck Id and set to
                            ' Processed, so they drop out of later runs that look for Closed
                            ' punches.
                            Select Case liMode
                                Case 1
                                    If Me.ProcessHours(lPayCheck, limDV, lhg) Then
                                        For Each ldrTm In limDV.Rows
                                            ldrTm.Item("IdPy") = lPayCheck.Id
                                            ldrTm.Item("Status") = cEnum.Status.Processed
                                        Next
                                        ' Writes the changed rows back through the builder's
                                        ' update command; this must follow Save inside the Process
                                        ' function so that lPayCheck.Id is set.
                                        lda.Update(limDV)
                                    End If
                                Case 2
                                    If Me.ProcessAmounts(lPayCheck, limDV, lhg) Then
                                        For Each ldrTm In limDV.Rows
                                            ldrTm.Item("IdPy") = lPayCheck.Id
                                            ldrTm.Item("Status") = cEnum.Status.Processed
                                        Next
                                        lda.Update(limDV)
                                    End If
                                Case 3
                                    If Me.ProcessJobs(lPayCheck, limDV, lhg) Then
                                        For Each ldrTm In limDV.Rows
                                            ldrTm.Item("IdPy") = lPayCheck.Id
                                            ldrTm.Item("Status") = cEnum.Status.Processed
                                        Next
                                        lda.Update(limDV)
                                    End If
                            End Select
                        End If
                    Else
                        ' The punch query found no closed punches for this employee in the period.
                        lhg.Result = "Skipped, no unprocessed timesheet data found."
                    End If
                End If
            End If
            ' Every path except Cancel reaches this point, so skipped employees show in the log
            ' with their reason.
            Me.mTmLog.EmList.Add(lhg)
        Next

        AppState.MainForm.ProgressEnd()
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

        ' Pushes this form back onto the shared stack, which the Closing handler pops, and then
        ' the log report is run from the collected entries.
        AppState.FormStack.Push(Me)
        Dim lrpLog As New TimesheetLogReport : lrpLog.RunTimesheetLog(Me.mTmLog)

    End Sub

    ''' <summary>
    ''' Totals the hours of type-1 punches and splits them into regular and overtime using the
    ''' overtime option in the company settings. It adds the two totals to the paycheck's matching
    ''' regular and overtime incomes and saves the check, returning False without saving when a
    ''' nonzero total has no matching income. ao_BindEm receives the record count and result text.
    ''' </summary>
    Private Function ProcessHours(ByVal ao_Py As PayCheck _
                , ByVal ao_BindAL As DataTable _
                , ByRef ao_BindEm As TimesheetLogReport.TmLogEmType) As Boolean

        Dim liBool1 As Boolean
        Dim liBool2 As Boolean

        Dim lidCutDaily As Decimal
        Dim lidCutPayroll As Decimal
        Dim lidtDay As Decimal 'Punch hours for the day being processed
        Dim lidtRow As Decimal
        Dim lidtOver As Decimal
        Dim lidtPastCut As Decimal
        Dim lidtDailyOver As Decimal
        Dim lidtHo As Decimal
        Dim lidtPy As Decimal

        Dim liIdReg As Integer
        Dim liIdOver As Integer
        Dim liiGrs As Integer

        Dim lirvdw As PayrollIncome
        Dim lirvDx As PayrollJob
        Dim lirdx As PayrollJobIncrement
        Dim ldrTm As DataRow
        Dim ladec As Decimal

        Dim liState As TGeneral.ppTmOTOption

        ' The option decides how hours are split: None puts every hour in regular, Payroll applies
        ' a period cut, Daily applies a per-day cut, and Both applies both cuts.
        liState = CType(CInt(AppState.Company.GetSetting("Timesheet", "Type-1 Overtime Option", CStr(TGeneral.ppTmOTOption.None))), TGeneral.ppTmOTOption)

        Select Case liState
            Case TGeneral.ppTmOTOption.None

                liiGrs = clsCoInc.GetIdByAnchor(cEnum.IncAnchor.GrsSub)
                liIdReg = CInt(AppState.Company.GetSetting("Timesheet", "Type-1 OTNone Regular", CStr(liiGrs)))
                ' No income has this id, so in the None option no overtime income is ever looked
                ' up; lidtOver stays 0, which still passes the income check.
                liIdOver = -9999

                For Each ldrTm In ao_BindAL.Rows
                    lidtHo += CDec(ldrTm.Item("Hours"))
                Next

                lidtOver = 0

            ' Hours above the period cut are overtime: with the default cut of 40 and 45 hours
            ' punched, regular is 40 and overtime is 5.
            Case TGeneral.ppTmOTOption.Payroll

                liiGrs = clsCoInc.GetIdByAnchor(cEnum.IncAnchor.GrsSub)
                liIdReg = CInt(AppState.Company.GetSetting("Timesheet", "Type-1 OTPayroll Regular", CStr(liiGrs)))
                liiGrs = clsCoInc.GetIdByAnchor(cEnum.IncAnchor.Overtime)
                liIdOver = CInt(AppState.Company.GetSetting("Timesheet", "Type-1 OTPayroll Overtime", CStr(liiGrs)))
                lidCutPayroll = CDec(AppState.Company.GetSetting("Timesheet", "Type-1 OTPayroll CutPayroll", "40"))

                For Each ldrTm In ao_BindAL.Rows
                    lidtPy += CDec(ldrTm.Item("Hours"))
                Next

                If lidtPy > lidCutPayroll Then
                    lidtHo = lidCutPayroll
                    lidtOver = lidtPy - lidCutPayroll
                Else
                    lidtHo = lidtPy
                    lidtOver = 0
                End If

            ' Sums the hours for each calendar day of PunchIn and caps each day at the daily cut:
            ' with a cut of 8, days of 9 and 7 hours give 15 regular and 1 overtime.
            Case TGeneral.ppTmOTOption.Daily
                liiGrs = clsCoInc.GetIdByAnchor(cEnum.IncAnchor.GrsSub)
                liIdReg = CInt(AppState.Company.GetSetting("Timesheet", "Type-1 OTDaily Regular", CStr(liiGrs)))
                liiGrs = clsCoInc.GetIdByAnchor(cEnum.IncAnchor.Overtime)
                liIdOver = CInt(AppState.Company.GetSetting("Timesheet", "Type-1 OTDaily Overtime", CStr(liiGrs)))
                lidCutDaily = CDec(AppState.Company.GetSetting("Timesheet", "Type-1 OTDaily CutDaily", "8"))

                lidtDay = 0

                For lig As Integer = 0 To ao_BindAL.Rows.Count - 1
                    ldrTm = ao_BindAL.Rows(lig)
                    lidtRow = CDec(ldrTm.Item("Hours"))
                    lidtDay += lidtRow

                    ' A day is closed only when the next row has a different date or this is the
                    ' last row; the rows must be ordered by PunchIn for this to group whole days.
                    If Not lig = ao_BindAL.Rows.Count - 1 Then
                        If CDate(ldrTm.Item("PunchIn")).Date.CompareTo(CDate(ao_BindAL.Rows(lig + 1).Item("PunchIn")).Date) = 0 Then
                            Continue For
                        End If
                    End If

                    If lidtDay > lidCutDaily Then
                        lidtHo += lidCutDaily
                        lidtOver += lidtDay - lidCutDaily
                    Else
                        lidtHo += lidtDay
                    End If
                    lidtDay = 0

                Next

            ' Handles each day as in Daily but also tracks lidtPy, the running total of all hours,
            ' against the period cut. With cuts of 8 and 40 and five 10-hour days, the first four
            ' days give 8 regular and 2 overtime each, which is 32 and 8. The fifth day starts
            ' with lidtPy at 40 and would reach 50, so its excess over the period cut is 10. That
            ' is more than its daily excess of 2, so all 10 hours are overtime, for totals of 32
            ' regular and 18 overtime.
            Case TGeneral.ppTmOTOption.Both
                liiGrs = clsCoInc.GetIdByAnchor(cEnum.IncAnchor.GrsSub)
                liIdReg = CInt(AppState.Company.GetSetting("Timesheet", "Type-1 OTBoth Regular", CStr(liiGrs)))
                liiGrs = clsCoInc.GetIdByAnchor(cEnum.IncAnchor.Overtime)
                liIdOver = CInt(AppState.Company.GetSetting("Timesheet", "Type-1 OTBoth Overtime", CStr(liiGrs)))
                lidCutDaily = CDec(AppState.Company.GetSetting("Timesheet", "Type-1 OTBoth CutDaily", "8"))
                lidCutPayroll = CDec(AppState.Company.GetSetting("Timesheet", "Type-1 OTBoth CutPayroll", "40"))

                For lig As Integer = 0 To ao_BindAL.Rows.Count - 1

                    ldrTm = ao_BindAL.Rows(lig)
                    lidtRow = CDec(ldrTm.Item("Hours"))
                    lidtDay += lidtRow

                    If Not lig = ao_BindAL.Rows.Count - 1 Then
                        If CDate(ldrTm.Item("PunchIn")).Date.CompareTo(CDate(ao_BindAL.Rows(lig + 1).Item("PunchIn")).Date) = 0 Then
                            Continue For
                        End If
                    End If

                    If lidtPy > lidCutPayroll Then
                        'already over the payroll cut; all of the day is overtime
                        lidtOver += lidtDay
                    ElseIf lidtPy + lidtDay > lidCutPayroll Then 'if adding the day's hours puts us over the payroll cut
                        ' When a day crosses the period cut, the larger of the two excesses
                        ' becomes overtime, so no hour is counted twice as overtime.
                        lidtPastCut = (lidtPy + lidtDay) - lidCutPayroll
                        If lidtDay > lidCutDaily Then
                            lidtDailyOver = lidtDay - lidCutDaily
                        Else
                            lidtDailyOver = 0
                        End If

                        If lidtPastCut > lidtDailyOver Then
                            lidtOver += lidtPastCut
                            lidtHo += lidtDay - lidtPastCut
                        Else
                            lidtOver += lidtDailyOver
                            lidtHo += lidtDay - lidtDailyOver
                        End If

                    ElseIf lidtDay > lidCutDaily Then 'the day's hours are over the daily cut
                        lidtHo += lidCutDaily
                        lidtOver += lidtDay - lidCutDaily
                    Else
                        lidtHo += lidtDay
                    End If

                    ' lidtPy holds regular plus overtime, so the period cut is measured against
                    ' all hours worked so far, not only regular hours.
                    lidtPy += lidtDay
                    lidtDay = 0

                Next
        End Select

        ' A zero total needs no matching income, so its flag starts True; a nonzero total is
        ' accepted only if an income below matches its id.
        If lidtHo = 0 Then
            liBool1 = True
        Else
            liBool1 = False
        End If

        If lidtOver = 0 Then
            liBool2 = True
        Else
            liBool2 = False
        End If

        ' Both totals are added to the matching incomes in one pass; the same id can match both
        ' the regular and the overtime test.
        For Each lirvdw In ao_Py.IncAL

            If lirvdw.IdCoInc = liIdReg Then
                lirvdw.Hours += lidtHo
                liBool1 = True
            End If
            If lirvdw.IdCoInc = liIdOver Then
                lirvdw.Hours += lidtOver
                liBool2 = True
            End If

        Next

        ' Rejected data leaves the check unsaved and the punches Closed.
        If Not liBool1 Or Not liBool2 Then

            ao_BindEm.RecordCount = 0
            ao_BindEm.Result = "Skipped, timesheet data references an invalid income."
            Return False

        Else

            ' For pay-by-job checks, one new job entry gets the regular and overtime hours set
            ' directly on its matching increments, and its totals are calculated before it is
            ' attached.
            If ao_Py.PayByJob Then
                lirvDx = New PayrollJob(ao_Py.Id, ao_Py.IdEm, ao_Py.Frequency)

                For Each lirdx In lirvDx.JbIncAL
                    If lirdx.IdCoInc = liIdReg Then
                        lirdx.Hours = lidtHo
                    End If
                    If lirdx.IdCoInc = liIdOver Then
                        lirdx.Hours = lidtOver
                    End If
                Next

                lirvDx.CalculateTotals()

                ao_Py.JobEntries.Add(lirvDx)
            End If
            ' The order matters: the check is marked as time-based, calculated, then saved, and
            ' Save must run before the caller stamps punches with ao_Py.Id.
            ao_Py.PayByTime = True
            ao_Py.Calculate(True)
            ao_Py.Save()

            Me.mTmLog.TotalPyRecords += 1

            ' RecordCount is the number of punch rows used, not the number of paychecks.
            ao_BindEm.RecordCount = ao_BindAL.Rows.Count()
            ao_BindEm.Result = "OK, Net Pay: " & Format$(ao_Py.NetPay, "0.00")

            ' Minimum gross is straight time at mMinWage plus overtime at 1.5 times it, each
            ' rounded to four decimals. With a rate of 7.25, 45 hours and 5 of them overtime, that
            ' is 290 + 54.375 = 344.375. If ao_Py.MinWage is 300, the result gains "Needs $44.38".
            ' The check is skipped when MinWage is zero or there are no hours.
            If Me.mMinWageWarning Then
                If Not ao_Py.MinWage = 0 And ao_Py.Hours > 0 Then

                    ladec = Support.cGen.Round((ao_Py.Hours - ao_Py.OTHours) * Me.mMinWage, cEnum.Round.TenThousandths)
                    ladec += Support.cGen.Round(ao_Py.OTHours * Me.mMinWage * 1.5D, cEnum.Round.TenThousandths)

                    If ao_Py.MinWage < ladec Then
                        ao_BindEm.Result = ao_BindEm.Result & " < Min wage. Needs " & Format$(ladec - ao_Py.MinWage, "$#,##0.00") & "."
                    End If

                End If
            End If

            Return True

        End If

    End Function

    ''' <summary>
    ''' Posts each amount-mode punch to the paycheck income with the same IdCoInc, reading the
    ''' punch's Hours column as either hours or a money amount depending on the income's calculation
    ''' type. It then saves the check the same way ProcessHours does, and returns False without
    ''' saving if any nonzero punch names an income that the check does not have.
    ''' </summary>
    Private Function ProcessAmounts(ByVal ao_Py As PayCheck _
        , ByVal ao_dt As DataTable _
        , ByRef ao_Bind As TimesheetLogReport.TmLogEmType) As Boolean

        Dim ldrMyTm As DataRow
        Dim lidtMyHours As Decimal
        Dim lirvdw As PayrollIncome
        Dim lirvDx As PayrollJob
        Dim lirvdz As PayrollJobIncrement
        Dim liBool1 As Boolean = True
        Dim liFound As Boolean
        Dim ladec As Decimal

        For Each ldrMyTm In ao_dt.Rows

            lidtMyHours = CDec(ldrMyTm.Item("Hours"))

            ' Zero rows are ignored, so a zero row naming an unknown income does not cause a
            ' rejection.
            If lidtMyHours <> 0 Then

                liFound = False

                For Each lirvdw In ao_Py.IncAL

                    If CInt(ldrMyTm.Item("IdCoInc")) = lirvdw.IdCoInc Then

                        liFound = True

                        ' Manual, SSN, Cust and Extern incomes take the value as hours; every
                        ' other calculation takes it as an amount added to the income.
                        Select Case lirvdw.Calculation
                            Case cEnum.IncCalculation.Manual, cEnum.IncCalculation.SSN, cEnum.IncCalculation.Cust, cEnum.IncCalculation.Extern
                                lirvdw.Hours += CDec(ldrMyTm.Item("Hours"))
                            Case Else
                                lirvdw.Amount += CDec(ldrMyTm.Item("Hours"))
                        End Select

                    End If
                Next

                ' One unmatched row is enough to reject the whole employee, but every row is still
                ' applied to any matching incomes first.
                If Not liFound Then liBool1 = False

            End If
        Next

        If Not liBool1 Then

            ao_Bind.RecordCount = 0
            ao_Bind.Result = "Skipped, timesheet data references an invalid income."
            Return False

        Else

            If ao_Py.PayByJob Then
                lirvDx = New PayrollJob(ao_Py.Id, ao_Py.IdEm, ao_Py.Frequency)

                ' For pay-by-job checks, a single new job entry receives every row whose income
                ' matches one of its increments, using the same hours or amount rule as above.
                For Each lirvdz In lirvDx.JbIncAL
                    For Each ldrMyTm In ao_dt.Rows

                        If CInt(ldrMyTm.Item("IdCoInc")) = lirvdz.IdCoInc Then
                            Select Case lirvdz.Calculation
                                Case cEnum.IncCalculation.Manual, cEnum.IncCalculation.SSN, cEnum.IncCalculation.Cust, cEnum.IncCalculation.Extern
                                    lirvdz.Hours += CDec(ldrMyTm.Item("Hours"))
                                Case Else
                                    lirvdz.Amount += CDec(ldrMyTm.Item("Hours"))
                            End Select
                        End If
                    Next
                Next

                lirvDx.CalculateTotals()

                ao_Py.JobEntries.Add(lirvDx)
            End If

            ao_Py.PayByTime = True
            ao_Py.Calculate(True)
            ao_Py.Save()

            Me.mTmLog.TotalPyRecords += 1

            ao_Bind.RecordCount = ao_dt.Rows.Count()
            ao_Bind.Result = "OK, Net Pay: " & Format$(ao_Py.NetPay, "0.00")

            If Me.mMinWageWarning Then
                If Not ao_Py.MinWage = 0 And ao_Py.Hours > 0 Then

                    ladec = Support.cGen.Round((ao_Py.Hours - ao_Py.OTHours) * Me.mMinWage, cEnum.Round.TenThousandths)
                    ladec += Support.cGen.Round(ao_Py.OTHours * Me.mMinWage * 1.5D, cEnum.Round.TenThousandths)

                    If ao_Py.MinWage < ladec Then
                        ao_Bind.Result = ao_Bind.Result & " < Min wage. Needs " & Format$(ladec - ao_Py.MinWage, "$#,##0.00") & "."
                    End If

                End If
            End If

            Return True

        End If

    End Function

    ''' <summary>
    ''' Builds job entries from department-mode punches: each punch is added to an existing job
    ''' entry that has the same three dimension ids and an increment with the same income and rate,
    ''' or else to a new job entry. The paycheck is then recalculated, marked as paid by job and by
    ''' time, and saved. No path shown returns False, so every call that reaches here saves a check.
    ''' </summary>
    Private Function ProcessJobs(ByVal ao_Py As PayCheck _
            , ByVal ao_dtt As DataTable _
            , ByRef ao_BindEm As TimesheetLogReport.TmLogEmType) As Boolean

        Dim ldrMyTm As DataRow
        Dim lirv0 As PayrollJobIncrement
        Dim lirvDa As PayrollJob
        Dim lib0 As Boolean
        Dim ladec As Decimal

        For Each ldrMyTm In ao_dtt.Rows
            ' Set on every row; the OK handler has already rejected sets with more than one
            ' nonzero department, so the value left is that department, or 0 when no row has one.
            ao_Py.IdDp = CInt(ldrMyTm.Item("IdDp"))
            lib0 = False

            For Each lirvDa In ao_Py.JobEntries

                ' An existing entry is reused only when the dimension ids match and an increment
                ' matches on both income and rate, so the same dimensions with a different rate
                ' lead to a new entry.
                If CInt(ldrMyTm.Item("IdJ1")) = lirvDa.Dimension1Id And CInt(ldrMyTm.Item("IdJ2")) = lirvDa.Dimension2Id And CInt(ldrMyTm.Item("IdJ3")) = lirvDa.Dimension3Id Then

                    For Each lirv0 In lirvDa.JbIncAL
                        If lirv0.IdCoInc = CInt(ldrMyTm.Item("IdCoInc")) AndAlso lirv0.Rate = CDec(ldrMyTm.Item("Rate")) Then
                            Select Case lirv0.Calculation
                                Case cEnum.IncCalculation.Manual, cEnum.IncCalculation.SSN, cEnum.IncCalculation.Cust, cEnum.IncCalculation.Extern
                                    lirv0.Hours += CDec(ldrMyTm.Item("Hours"))
                                Case Else
                                    lirv0.Amount += CDec(ldrMyTm.Item("Hours"))
                            End Select

                            lib0 = True
                            Exit For
                        End If
                    Next
                End If

                If lib0 Then Exit For
            Next

            If lib0 = False Then
                lirvDa = New PayrollJob(ao_Py.Id, ao_Py.IdEm, ao_Py.Frequency)
                lirvDa.Dimension1Id = CInt(ldrMyTm.Item("IdJ1"))
                lirvDa.Dimension2Id = CInt(ldrMyTm.Item("IdJ2"))
                lirvDa.Dimension3Id = CInt(ldrMyTm.Item("IdJ3"))

                ' In a new entry, hours-type increments also take the punch's rate; amount-type
                ' increments only take the amount.
                For Each lirv0 In lirvDa.JbIncAL
                    If lirv0.IdCoInc = CInt(ldrMyTm.Item("IdCoInc")) Then
                        Select Case lirv0.Calculation
                            Case cEnum.IncCalculation.Manual, cEnum.IncCalculation.SSN, cEnum.IncCalculation.Cust, cEnum.IncCalculation.Extern
                                lirv0.Hours += CDec(ldrMyTm.Item("Hours"))
                                lirv0.Rate = CDec(ldrMyTm.Item("Rate"))
                            Case Else
                                lirv0.Amount += CDec(ldrMyTm.Item("Hours"))
                        End Select

                    End If
                Next

                ao_Py.JobEntries.Add(lirvDa)
            End If
        Next

        ' Totals of every job entry, including any already on the check, are recalculated before
        ' the check-level RecalculateAll.
        For Each lirvDa In ao_Py.JobEntries
            lirvDa.CalculateTotals()
        Next

        ao_Py.RecalculateAll()
        ao_Py.PayByJob = True
        ao_Py.PayByTime = True
        ao_Py.Calculate(False)
        ao_Py.Save()

        Me.mTmLog.TotalPyRecords += 1

        ao_BindEm.RecordCount = ao_dtt.Rows.Count()
        ao_BindEm.Result = "OK, Net Pay: " & Format$(ao_Py.NetPay, "0.00")

        If Me.mMinWageWarning Then
            If Not ao_Py.MinWage = 0 And ao_Py.Hours > 0 Then

                ladec = Support.cGen.Round((ao_Py.Hours - ao_Py.OTHours) * Me.mMinWage, cEnum.Round.TenThousandths)
                ladec += Support.cGen.Round(ao_Py.OTHours * Me.mMinWage * 1.5D, cEnum.Round.TenThousandths)

                If ao_Py.MinWage < ladec Then
                    ao_BindEm.Result = ao_BindEm.Result _
                        & " < Min wage. Needs " & Format$(ladec - ao_Py.MinWage, "$#,##0.00") & "."
                End If

            End If
        End If

        ' The minimum wage note above uses the same rule and rounding as in ProcessHours.
        Return True

    End Function

    ''' <summary>
    ''' Closing the form raises Closing, which pops the form stack.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptions.Click
        Dim frmDialog As New frmTmOptions

        ' Places the options dialog offset by 100 and 50 pixels from the sum of the main form's
        ' and this form's positions.
        frmDialog.Location = New Point(AppState.MainForm.Location.X + Location.X + 100, AppState.MainForm.Location.Y + Location.Y + 50)
        frmDialog.ShowDialog()

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Handled is set so the help request is not passed on further, and the same topic opens as
    ''' with the Help button.
    ''' </summary>
    Private Sub frmTmProcess_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Both help paths open the "Tm_Processing" topic with the main form as owner.
    ''' </summary>
    Private Sub ShowHelp()
        Support.cGen.ShowHelpTopic(AppState.MainForm, "Tm_Processing")
    End Sub

End Class
End Namespace
