' Provides a batch entry grid where payroll values for many employees are typed at once, one row
' per employee and one column per report item loaded for the batch report identifier. The
' constructor stores the pay dates and employee list, then LoadFormData sizes the form and builds
' the grid. Each edit is reformatted and its column total is shown in the read-only text box under
' that column. Process turns every row into a PayCheck, saves it subject to permission and net pay
' settings, and fills paBatchAL for the report button. Two flags guard unprocessed entries against
' loss on close or setup, and guard against processing the same entries twice.
Option Explicit On 

Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports Reports

Namespace RenbeTix
Public Class frmPyBatch

    ' The procedures in this form handle a special data entry mode in the Payroll module.  They
    ' are used to enter payroll data in multiple payroll records at once.

    Private pbProcessAlreadyRun As Boolean = False
    ''' <summary>
    ''' Grid column 0 holds the hidden employee ID and column 1 the name, so report item columns
    ''' start at index 2.
    ''' </summary>
    Private Const piColMin As Integer = 2
    ''' <summary>
    ''' Last grid column that can hold a report item; items past it get no column, and paColumnTypes
    ''' holds indexes 0 to 14.
    ''' </summary>
    Private Const piColMax As Integer = 14
    ''' <summary>
    ''' Column type decides which key action a cell gets and whether its column is totalled; a
    ''' column whose item family matches no case keeps the default value 0, which is none of these
    ''' members.
    ''' </summary>
    Private Enum ppColumnType
        Hours = 1
        Amount = 2
        Rate = 3
    End Enum

    ''' <summary>
    ''' Items are read as cListItem: Id becomes the employee number in hidden column 0 and Display
    ''' becomes the name.
    ''' </summary>
    Private paToPayAL As ArrayList
    Private pdPayDate As Date
    Private pdBeginDate As Date
    Private pdEndDate As Date
    Private plCaboTexts As clsCA_TextBox
    ''' <summary>
    ''' Indexed by grid column, in step with plCaboTexts and with the Index value written to each
    ''' report item.
    ''' </summary>
    Private paColumnTypes(piColMax) As ppColumnType
    ''' <summary>
    ''' Set by any non-empty edit, including one that fails to parse; cleared only when a new setup
    ''' is accepted.
    ''' </summary>
    Private pbDataHasntBeenProcessed As Boolean
    ''' <summary>
    ''' Loaded again on each LoadFormData call, and each item's Index is set to its grid column so
    ''' Process can find its cell.
    ''' </summary>
    Private paRpItemsAL As New ArrayList         ' Holds the clsRpItem objects for this employee.
    ''' <summary>
    ''' After processing it holds a header row, one row per grid row and a totals row, in that
    ''' order, for BatchReport.
    ''' </summary>
    Private paBatchAL As New ArrayList           ' Holds the batch row objects.

    Public Sub New(ByVal ao_ToPayAL As ArrayList, _
                    ByVal ad_PayDate As Date, _
                    ByVal ad_BeginDate As Date, _
                    ByVal ad_EndDate As Date)
        ' The dates and list must be stored before LoadFormData runs, because it reads them to
        ' build the grid.
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.MdiParent = AppState.MainForm
        'Add any initialization after the InitializeComponent() call
        paToPayAL = ao_ToPayAL
        pdPayDate = ad_PayDate
        pdBeginDate = ad_BeginDate
        pdEndDate = ad_EndDate
        ' Text boxes in this collection are addressed by grid column index, which LoadFormData
        ' relies on.
        plCaboTexts = New clsCA_TextBox(Me)
        LoadFormData()
    End Sub

#Region " Form Specific Routines"

    ''' <summary>
    ''' When unprocessed entries exist, the user can cancel the close. FormStack is popped only when
    ''' the close goes ahead, so a cancelled close leaves the stack as it was.
    ''' </summary>
    Private Sub frmPyBatch_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If pbDataHasntBeenProcessed And Not pbProcessAlreadyRun Then
            Dim sMess As String
            sMess = "You have entered data that has not yet been processed." & _
                            "  If you close this window all of the data will be lost." & _
                            "  Do you want to close the window?"
            If MessageBox.Show(sMess, "Batch Data Entry", MessageBoxButtons.YesNo, _
                            MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then
                e.Cancel = True
            Else
                AppState.FormStack.Pop()
            End If
        Else
            AppState.FormStack.Pop()
        End If
    End Sub

    ''' <summary>
    ''' A new setup rebuilds the grid from scratch, so the user is warned first when typed entries
    ''' have not been processed yet.
    ''' </summary>
    Private Sub btnSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetup.Click
        ' This routine displays the setup form.
        Dim sMsg As String
        Dim plfrmPyBatchSet As frmPyBatchSet
        If pbDataHasntBeenProcessed And Not pbProcessAlreadyRun Then
            sMsg = "You have entered data that has not yet been processed." & _
                "  If you modify the setup this data will be lost." & _
                "  Do you want to continue?"
            If MessageBox.Show(sMsg, "Batch Setup", MessageBoxButtons.YesNo, _
                            MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then
                Exit Sub
            End If
        End If
        ' The push happens before the dialog opens, whether or not the user later accepts it.
        AppState.FormStack.Push(Me)
        plfrmPyBatchSet = New frmPyBatchSet
        plfrmPyBatchSet.ShowDialog()
        If plfrmPyBatchSet.DialogResult = DialogResult.OK Then
            ' The old batch rows no longer match the new columns, so they are dropped and the
            ' report button is disabled until the next run.
            paBatchAL.Clear()
            btnReport.Enabled = False
            pbProcessAlreadyRun = False
            pbDataHasntBeenProcessed = False
            LoadFormData()
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds the whole grid: scales sizes for screen DPI, sizes and centres the form, sets
    ''' column headers and types, creates the total text boxes and adds one row per employee.
    ''' </summary>
    Private Sub LoadFormData()
        Dim plGraphic As Graphics
        Dim plListItem As cListItem
        Dim plRpItem As clsRpItem
        Dim piCurColIndex As Integer
        Dim piLastColIndex As Integer
        Dim piCurRowIndex As Integer
        Dim pfRatio As Single
        Dim piDisplayWidth As Integer
        Dim piStartPos As Integer

        txtPayDate.Text = Format(pdPayDate, AppState.Company.DateFormat)
        paRpItemsAL = ReportItemBase.LoadRpItems(RpIdentifier.RpPyBatch, True)
        plGraphic = Graphics.FromHwnd(Me.Handle)
        ' The scale factor is relative to 96 DPI; for example 144 DPI gives 1.5 and 96 DPI gives
        ' 1.
        pfRatio = plGraphic.DpiX / 96
        plGraphic.Dispose()
        ' Width is 160 for the name column, plus 60 for each report item, plus 20, with a floor of
        ' 540. For example, three items at 96 DPI give 360, which is raised to 540, so the form
        ' becomes 584. Every loaded item is counted here, including those past column 14.
        piDisplayWidth = 160 * pfRatio
        'Calculate the expected width of the grid so that we know how wide to make the form.
        For Each plRpItem In paRpItemsAL
            piDisplayWidth += CInt(60 * pfRatio)
        Next
        piDisplayWidth += CInt(20 * pfRatio)
        If piDisplayWidth < CInt(540 * pfRatio) Then piDisplayWidth = 540 * pfRatio
        'Set the actual width of the grid.
        grd.Width = piDisplayWidth
        grd.UpdateSize()
        'Set the actual width of the form.
        Me.Width = piDisplayWidth + 44 * pfRatio
        'Now figure out where the left corner should be.
        piStartPos = CInt(AppState.MainForm.ClientSize.Width / 2) - CInt(Me.Width / 2)
        If piStartPos < 4 Then piStartPos = 4
        Me.Location = New System.Drawing.Point(piStartPos, 4)
        'Clear out the grid.
        grd.Clear()
        'Set the first two columns no matter what
        For piCurColIndex = 0 To piColMin + 9
            grd.Column(piCurColIndex).Text = ""
        Next
        grd.Column(0).Alignment = ContentAlignment.MiddleLeft
        grd.Column(0).Text = ""
        ' The zero-width column keeps the employee ID out of sight; Process reads it back to build
        ' each PayCheck.
        grd.Column(0).Width = 0
        grd.Column(1).Alignment = ContentAlignment.MiddleLeft
        grd.Column(1).Text = "Name"
        grd.Column(1).Width = 160 * pfRatio
        ' Starts one below the first item column because the loop increments before use, so the
        ' first item lands in column 2.
        piCurColIndex = piColMin - 1
        'Now assign the columns for the user-defined values.
        plCaboTexts.RemoveAll()
        plCaboTexts.AddNew()
        plCaboTexts(0).Visible = False
        plCaboTexts.AddNew()
        plCaboTexts(1).Visible = False
        For Each plRpItem In paRpItemsAL
            piCurColIndex = piCurColIndex + 1
            ' The loop stops at the column limit; any further items get no column, text box or
            ' type in this load.
            If piCurColIndex > 14 Then Exit For
            'Set up the header for the column.
            grd.Column(piCurColIndex).Alignment = ContentAlignment.MiddleRight
            grd.Column(piCurColIndex).Text = plRpItem.Abbreviation
            grd.Column(piCurColIndex).Width = 60 * pfRatio
            plCaboTexts.AddNew()
            plCaboTexts(piCurColIndex).Width = 59 * pfRatio
            ' Places each text box under its column: x = 62 + column × 60 and y = 385, both
            ' scaled. For example, column 2 at 96 DPI sits at x = 182.
            plCaboTexts(piCurColIndex).Location = New Point(62 * pfRatio + piCurColIndex * (60 * pfRatio), 385 * pfRatio)
            plCaboTexts(piCurColIndex).ReadOnly = True
            plCaboTexts(piCurColIndex).TextAlign = HorizontalAlignment.Right
            plCaboTexts(piCurColIndex).TabStop = False
            ' Determine the type of user field & set the column to the proper type.
            Select Case plRpItem.Family
                Case RpItemFamily.OneTimeEarnings, RpItemFamily.OneTimeDeductions, _
                     RpItemFamily.YTDEarnings, RpItemFamily.YTDDeductions, _
                     RpItemFamily.ADPDeductions, RpItemFamily.GoldKeyDeductions
                    paColumnTypes(piCurColIndex) = ppColumnType.Amount

                Case RpItemFamily.RegularEarningsRate, _
                     RpItemFamily.RegularDeductionsRate, _
                     RpItemFamily.YTDEarningsRate, RpItemFamily.YTDDeductionsRate

                    paColumnTypes(piCurColIndex) = ppColumnType.Rate

                Case RpItemFamily.RegularEarningsHours, _
                     RpItemFamily.YTDEarningsHours

                    paColumnTypes(piCurColIndex) = ppColumnType.Hours
            End Select
            ' Process and EditComplete find this item's cell through Index.
            plRpItem.Index = piCurColIndex
        Next plRpItem
        ' If the loop exited at 15, this gives 14. With no items it stays 1, so the per-row cell
        ' loop below does not run.
        piLastColIndex = Math.Min(piCurColIndex, piColMax)
        grd.ColumnCalc()

        piCurRowIndex = -1
        ' Rows are added one at a time, and the grid row count grows with each employee.
        For Each plListItem In paToPayAL
            piCurRowIndex = piCurRowIndex + 1
            ' Add a row and load the employee's ID number, Last and First names.
            grd.Rows = piCurRowIndex + 1
            grd.Row(piCurRowIndex).Cell(0).Text = plListItem.Id
            grd.Row(piCurRowIndex).Cell(1).Text = plListItem.Display.Trim
            ' Set the edit behaviour for the user defined fields.
            For piCurColIndex = 2 To piLastColIndex
                grd.Row(piCurRowIndex).Cell(piCurColIndex).EditStatus = EditStatus.IsModified
                grd.Row(piCurRowIndex).Cell(piCurColIndex).KeyAction = KeyAction.SelectAll
                ' Hours columns keep SelectAll on entry, while amount, rate and untyped columns
                ' clear the cell on entry.
                Select Case paColumnTypes(piCurColIndex)
                    Case ppColumnType.Hours
                        grd.Row(piCurRowIndex).Cell(piCurColIndex).KeyAction = KeyAction.SelectAll
                    Case Else
                        grd.Row(piCurRowIndex).Cell(piCurColIndex).KeyAction = KeyAction.ClearOnEntry
                End Select
            Next piCurColIndex
        Next plListItem
        ' Put the stuff on the screen
        grd.Refresh()
    End Sub

    ''' <summary>
    ''' For each row it builds a PayCheck, applies earnings entries, calculates, applies leave and
    ''' deduction entries, calculates again, then saves or skips the record. It records a report row
    ''' for every grid row and adds a final totals row.
    ''' </summary>
    Private Sub btnProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProcess.Click

        'This procedure takes the data that was entered through the grid and creates
        'a payroll record for each employee.
        Dim pbZeroOK As Boolean
        Dim pbNegativeOK As Boolean
        Dim piReportRow As Integer
        Dim piRecordsCreated As Integer
        Dim piZeroFound As Integer
        Dim piNegativeFound As Integer
        Dim piSkipped As Integer
        Dim piEnteredRow As Integer
        Dim piCurRow As Integer
        Dim pdTotalEntered As Decimal
        Dim pdColTotals() As Decimal
        Dim piScrapColumnIndex As Integer
        Dim plIncObject As PayrollIncome
        Dim plLvObject As LeavePolicy
        Dim plDedObject As Deduction2
        Dim plRpItem As clsRpItem

        Dim plPayEmployee As PayCheck
        Dim plBatchRow As BatchReport.BatchRowType
        Dim plBatchItem As BatchReport.BatchItemType
        Dim psMsg As String

        ' A second run saves new records again, so it is allowed only after an explicit Yes.
        If pbProcessAlreadyRun Then
            psMsg = "This data has already been processed.  " & _
                    "If you process it again it will create duplicate payroll records.  " & _
                    "Is that really what you want to do?"
            If MessageBox.Show(psMsg, "Process Already Complete", MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then
                Exit Sub
            End If
        End If

        ' Settings are stored as strings and converted with CBool. If unset, zero net pay is
        ' allowed and negative net pay is not.
        pbZeroOK = CBool(AppState.Company.GetSetting("Settings", "Zero Net Pay", "True"))
        pbNegativeOK = CBool(AppState.Company.GetSetting("Settings", "Negative Net Pay", "False"))
        piReportRow = 0
        piRecordsCreated = 0
        piZeroFound = 0
        piNegativeFound = 0
        Cursor.Current = Cursors.WaitCursor
        ' The maximum is rows + 1, so the final update for the totals row reaches it.
        AppState.MainForm.ProgressStart("Processing Batch Data", grd.Rows + 1)
        ' ***** Build the Header Row for the Report
        paBatchAL.Clear()
        ' The header row has Index 0 and item Index ColNumber + 2, which matches the employee and
        ' totals rows below.
        plBatchRow = New BatchReport.BatchRowType
        plBatchRow.Index = 0
        plBatchRow.Name = "Name"
        plBatchRow.Net = "Net Pay"
        plBatchRow.DataAL = New ArrayList
        For Each plRpItem In paRpItemsAL
            plBatchItem = New BatchReport.BatchItemType
            plBatchItem.Index = plRpItem.ColNumber + 2
            plBatchItem.Text = plRpItem.Abbreviation
            plBatchRow.DataAL.Add(plBatchItem)
        Next
        paBatchAL.Add(plBatchRow)
        ' Has indexes 0 to Count + 2; only indexes from 2 up are used, one per item in list order.
        ReDim pdColTotals(paRpItemsAL.Count + 2)
        ' ***** Build the rows for the report
        For piCurRow = 0 To grd.Rows - 1
            ' First transfer the gross pay info to the pay check object
            piEnteredRow = grd.Row(piCurRow).Cell(0).Text
            plPayEmployee = New PayCheck(pdPayDate, pdBeginDate, pdEndDate, piEnteredRow)

            ' First pass, earnings only: an empty cell is skipped. A value goes to the first
            ' income item whose IdCoInc matches, and it sets Hours for per-hour calculations and
            ' Amount for all others.
            For Each plRpItem In paRpItemsAL
                If Not IsNothing(grd.Row(piCurRow).Cell(plRpItem.Index).Text) AndAlso _
                        grd.Row(piCurRow).Cell(plRpItem.Index).Text <> "" Then
                    Select Case plRpItem.Family
                        Case RpItemFamily.OneTimeEarnings, RpItemFamily.RegularEarningsHours
                            For Each plIncObject In plPayEmployee.IncAL
                                If plIncObject.IdCoInc = plRpItem.IdItem Then
                                    Select Case plIncObject.Calculation
                                        Case IncCalculation.FixedAmountPerHour, _
                                             IncCalculation.UnitsAtRate, _
                                             IncCalculation.PercentPerHour, _
                                             IncCalculation.CommissionPerHour, _
                                             IncCalculation.VacationPaidOutPerHour
                                            ' A cell that cannot be converted throws here and is
                                            ' ignored, so the income item keeps the value it had.
                                            Try
                                                plIncObject.Hours = grd.Row(piCurRow).Cell(plRpItem.Index).Text
                                            Catch
                                                ' Do Nothing
                                            End Try
                                        Case Else
                                            Try
                                                plIncObject.Amount = grd.Row(piCurRow).Cell(plRpItem.Index).Text
                                            Catch
                                                ' Do Nothing
                                            End Try
                                    End Select
                                    Exit For
                                End If
                            Next plIncObject

                        ' Rate entries are applied only to per-hour calculations; for any other
                        ' calculation the typed rate is dropped without notice.
                        Case RpItemFamily.RegularEarningsRate
                            For Each plIncObject In plPayEmployee.IncAL
                                If plIncObject.IdCoInc = plRpItem.IdItem Then
                                    Select Case plIncObject.Calculation
                                        Case IncCalculation.FixedAmountPerHour, _
                                             IncCalculation.UnitsAtRate, _
                                             IncCalculation.PercentPerHour, _
                                             IncCalculation.CommissionPerHour, _
                                             IncCalculation.VacationPaidOutPerHour
                                            Try
                                                plIncObject.Rate = CDec(grd.Row(piCurRow).Cell(plRpItem.Index).Text)
                                            Catch
                                                ' Do Nothing
                                            End Try
                                    End Select
                                    Exit For
                                End If
                            Next plIncObject
                    End Select
                End If
            Next plRpItem

            ' Earnings are calculated before the second pass, so leave and deduction entries are
            ' set on a paycheck whose earnings are already worked out.
            plPayEmployee.Calculate(True)

            ' Second pass: leave and deduction entries, matched by item ID, with only the first
            ' match taking the value.
            For Each plRpItem In paRpItemsAL
                If Not IsNothing(grd.Row(piCurRow).Cell(plRpItem.Index).Text) AndAlso _
                        grd.Row(piCurRow).Cell(plRpItem.Index).Text <> "" Then
                    Select Case plRpItem.Family
                        Case RpItemFamily.YTDEarnings
                            For Each plLvObject In plPayEmployee.LeaveItems
                                ' YTDEarnings entries apply only to a leave item whose UseEarn is
                                ' PayMoreEarnings; YTDDeductions entries below require
                                ' PayHourEarnings.
                                If plLvObject.IdCoLv = plRpItem.IdItem AndAlso plLvObject.UseEarn = LvUseEarn.PayMoreEarnings Then
                                    Try
                                        ' Adds 1000 at most once, so 3 becomes 1003, while a value
                                        ' already at 1000 or above is left alone.
                                        If plLvObject.Calculation < 1000 Then plLvObject.Calculation += 1000
                                        plLvObject.Amount = grd.Row(piCurRow).Cell(plRpItem.Index).Text
                                    Catch
                                        ' Do Nothing
                                    End Try
                                    Exit For
                                End If
                            Next plLvObject

                        Case RpItemFamily.YTDDeductions
                            For Each plLvObject In plPayEmployee.LeaveItems
                                If plLvObject.IdCoLv = plRpItem.IdItem AndAlso plLvObject.UseEarn = LvUseEarn.PayHourEarnings Then
                                    Try
                                        If plLvObject.Calculation < 1000 Then plLvObject.Calculation += 1000
                                        plLvObject.Amount = grd.Row(piCurRow).Cell(plRpItem.Index).Text
                                    Catch
                                        ' Do Nothing
                                    End Try
                                    Exit For
                                End If
                            Next plLvObject

                        ' These deduction families set Amount on the deduction whose IdCoDed
                        ' matches.
                        Case RpItemFamily.ADPDeductions, RpItemFamily.GoldKeyDeductions
                            For Each plDedObject In plPayEmployee.DeductionItems
                                If plDedObject.IdCoDed = plRpItem.IdItem Then
                                    Try
                                        plDedObject.Amount = grd.Row(piCurRow).Cell(plRpItem.Index).Text
                                    Catch
                                        ' Do Nothing
                                    End Try
                                    Exit For
                                End If
                            Next plDedObject

                        ' Rate families set Rate on the matching deduction instead of Amount.
                        Case RpItemFamily.YTDEarningsRate, RpItemFamily.YTDDeductionsRate
                            For Each plDedObject In plPayEmployee.DeductionItems
                                If plDedObject.IdCoDed = plRpItem.IdItem Then
                                    Try
                                        plDedObject.Rate = grd.Row(piCurRow).Cell(plRpItem.Index).Text
                                    Catch
                                        ' Do Nothing
                                    End Try
                                    Exit For
                                End If
                            Next plDedObject
                    End Select
                End If
            Next plRpItem
            ' Recalculates with the leave and deduction values in place; NetPay from this call
            ' decides below whether the record is saved.
            plPayEmployee.Calculate(False)
            piReportRow += 1

            plBatchRow = New BatchReport.BatchRowType
            ' Employee rows take report indexes 1 to n in grid order.
            plBatchRow.Index = piReportRow
            plBatchRow.Name = Employee.GetDisplayName(piEnteredRow, AppState.Company.NameFormat)
            plBatchRow.Net = Format(plPayEmployee.NetPay, "0.00")
            plBatchRow.DataAL = New ArrayList
            ' Net pay is added for every row, including rows skipped below, so the totals row sums
            ' every calculated paycheck.
            pdTotalEntered = pdTotalEntered + plPayEmployee.NetPay
            ' Cells are read by position, starting at column 2 and moving one column per item in
            ' list order, rather than through plRpItem.Index.
            piScrapColumnIndex = 2
            For Each plRpItem In paRpItemsAL
                plBatchItem = New BatchReport.BatchItemType
                plBatchItem.Index = plRpItem.ColNumber + 2
                plBatchItem.Text = Me.grd.Row(piCurRow).Cell(piScrapColumnIndex).Text
                plBatchRow.DataAL.Add(plBatchItem)
                Try
                    ' An empty or non-numeric cell throws in CDec and adds nothing to its column
                    ' total.
                    pdColTotals(piScrapColumnIndex) += CDec(grd.Row(piCurRow).Cell(piScrapColumnIndex).Text)
                Catch
                End Try
                piScrapColumnIndex += 1
            Next plRpItem

            'This bit of code figures out if we should process the record.
            If Not clsCMain.CheckPermissions(AppState.Permissions, Employee.GetAccessFlags(piEnteredRow), UserPermission.PrPayEmployee) Then
                piSkipped += 1
                plBatchRow.Net = "Permission"
            ElseIf plPayEmployee.NetPay = 0 Then
                If pbZeroOK Then
                    plPayEmployee.Save()
                    piRecordsCreated += 1
                    plBatchRow.Net = "0.00"
                Else
                    piZeroFound = piZeroFound + 1
                    plBatchRow.Net = "Zero Net"
                End If
            ElseIf plPayEmployee.NetPay < 0 Then
                If pbNegativeOK Then
                    plPayEmployee.Save()
                    piRecordsCreated += 1
                    plBatchRow.Net = Format(plPayEmployee.NetPay, "0.00")
                Else
                    piNegativeFound = piNegativeFound + 1
                    plBatchRow.Net = "Negative"
                End If
            Else
                plPayEmployee.Save()
                piRecordsCreated += 1
                plBatchRow.Net = Format(plPayEmployee.NetPay, "0.00")
            End If
            paBatchAL.Add(plBatchRow)
            AppState.MainForm.ProgressUpdate(piReportRow, "")
        Next piCurRow
        ' Totals row follows the last employee row, at index n + 1.
        piReportRow += 1
        plBatchRow = New BatchReport.BatchRowType
        plBatchRow.Index = piReportRow
        plBatchRow.Name = "Totals:"
        plBatchRow.Net = Format(pdTotalEntered, "0.00")
        plBatchRow.DataAL = New ArrayList
        piScrapColumnIndex = 2
        For Each plRpItem In paRpItemsAL
            plBatchItem = New BatchReport.BatchItemType
            plBatchItem.Index = plRpItem.ColNumber + 2
            ' Only amount and hours columns within the column limit get a total; rate and untyped
            ' columns stay blank. For example, 3.5 and 4 hours give "7.50".
            If piScrapColumnIndex <= piColMax AndAlso (paColumnTypes(piScrapColumnIndex) = ppColumnType.Amount Or _
                                    paColumnTypes(piScrapColumnIndex) = ppColumnType.Hours) Then
                plBatchItem.Text = Format(pdColTotals(piScrapColumnIndex), "0.00")
            Else
                plBatchItem.Text = ""
            End If
            plBatchRow.DataAL.Add(plBatchItem)
            piScrapColumnIndex += 1
        Next plRpItem
        paBatchAL.Add(plBatchRow)
        AppState.MainForm.ProgressUpdate(piReportRow, "")
        AppState.MainForm.ProgressEnd()
        Cursor.Current = Cursors.Default
        ' The summary lists records created, then permission, zero and negative skips, with
        ' singular wording when a count is 1.
        psMsg = "Batch processing is complete." & vbCrLf
        If piRecordsCreated = 0 Then
            psMsg = psMsg & "No new payroll records were created." & vbCrLf
        ElseIf piRecordsCreated = 1 Then
            psMsg = psMsg & "One new payroll record was created." & vbCrLf
        Else
            psMsg = psMsg & CStr(piRecordsCreated) & " new payroll records were created." & vbCrLf
        End If
        If piSkipped > 0 Then
            If piSkipped = 1 Then
                psMsg = psMsg & "One employee was skipped because you don't have permission to enter payroll data." & vbCrLf
            Else
                psMsg = psMsg & CStr(piSkipped) & " employees were skipped because you don't have permission to enter payroll data." & vbCrLf
            End If
        End If
        If piZeroFound > 0 Then
            If piZeroFound = 1 Then
                psMsg = psMsg & "One employee was skipped because the net pay would have been zero." & vbCrLf
            Else
                psMsg = psMsg & CStr(piZeroFound) & " employees were skipped because the net pay would have been zero." & vbCrLf
            End If
        End If
        If piNegativeFound > 0 Then
            If piNegativeFound = 1 Then
                psMsg = psMsg & "One employee was skipped because the net pay would have been negative."
            Else
                psMsg = psMsg & CStr(piNegativeFound) & " employees were skipped because the net pay would have been negative."
            End If
        End If
        MessageBox.Show(psMsg, "Process Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ' Set only after the summary shows, which enables the report and the reprocess prompt.
        pbProcessAlreadyRun = True
        btnReport.Enabled = True
    End Sub


    ''' <summary>
    ''' Checks the entered text as a decimal and reformats it with two to six decimals, so 7.5
    ''' becomes "7.50" and 1.2345678 becomes "1.234568". Text that fails to parse stays as typed but
    ''' turns red. It then refreshes the column total.
    ''' </summary>
    Private Sub grd_EditComplete(ByVal row As Integer, ByVal column As Integer) Handles grd.EditComplete
        Dim pdEntered As Decimal
        Dim piCurRow As Integer

        If grd.Row(row).Cell(column).Text <> "" Then
            Try
                pdEntered = CDec(grd.Row(row).Cell(column).Text)
                grd.Row(row).Cell(column).ForeColor = SystemColors.ControlText
                grd.Row(row).Cell(column).Text = Format(pdEntered, "0.00####")
            Catch ex As Exception
                pdEntered = 0
                grd.Row(row).Cell(column).ForeColor = Color.Red
            End Try
            ' Any non-empty edit, valid or not, counts as unprocessed data for the close and setup
            ' warnings.
            pbDataHasntBeenProcessed = True
        End If
        ' Recomputes the whole column total on each edit; empty or invalid cells throw and are
        ' skipped, and rate columns show a blank total.
        If paColumnTypes(column) = ppColumnType.Amount Or _
                        paColumnTypes(column) = ppColumnType.Hours Then
            pdEntered = 0
            For piCurRow = 0 To grd.Rows - 1
                Try
                    pdEntered = pdEntered + CDec(grd.Row(piCurRow).Cell(column).Text)
                Catch
                End Try
            Next piCurRow
            plCaboTexts(column).Text = Format(pdEntered, "0.00####")
        Else
            plCaboTexts(column).Text = ""
        End If
    End Sub

    Private Sub btnReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReport.Click
        Dim plReportLog As BatchReport
        ' Renders the rows built by the last processing run for the pay date; the button is
        ' enabled only after such a run.
        plReportLog = New BatchReport(RpIdentifier.RpPyBatch)
        plReportLog.RenderReport(pdPayDate, paBatchAL)
        AppState.Session.FormStack.Push(Me)
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        DisplayHelp()
    End Sub

    ''' <summary>
    ''' Handled is set so that the default help handling does not run as well as the help topic.
    ''' </summary>
    Private Sub frmPyBatch_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        DisplayHelp()
    End Sub

    Private Sub DisplayHelp()
        cGen.ShowHelpTopic(AppState.MainForm, "PyBatch")
    End Sub

#End Region 'Form Specific Routines

End Class 'frmPyBatch
End Namespace 'RenbeTix
