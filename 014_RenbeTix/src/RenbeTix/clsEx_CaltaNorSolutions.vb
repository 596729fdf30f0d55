#Region "Class Information"
'********************************************************************************
' clsEx_CaltaNorSolutions.vb
'
' Version: 3.9.2.4
'
' Export payroll, deposit and compensation data to a CaltaNorSolutions file
'********************************************************************************
#End Region

Imports System.IO
Imports System.Data.OleDb
Imports RenbeTix.Support
Imports Reports

Namespace RenbeTix
#Region " Class: clsEx_CaltaNorSolutions "

''' <summary>
''' Builds a comma-separated export of paychecks, tax and deduction deposit payments, and contractor
''' payments for a date range. Each item gets one line with two amount columns. ExportPeriod drives
''' the run: for each check or payment it calls one mapping routine (DefaultDepartment, SingleJbEmp
''' or MultiJbEmp) and then DefaultDepartmentFinal. Those routines fill the Shared work lists, job
''' factors and running totals. ExportPeriod then writes the queued rows, posts balancing lines from
''' the totals and clears that state before the next record. ShowReport displays the log that the
''' last ExportPeriod call left in _ExLogType, so it is meant to follow that call.
''' </summary>
Public Class clsEx_CaltaNorSolutions

#Region " Structure "
    ''' <summary>
    ''' One queued output row. IdJob holds the Id of whichever dimension _StoreBy selects, and rows
    ''' with Id 1 are written with the strNoJob title. CoId is the item Id handed to the account
    ''' lookup and to RecordMissingAccount.
    ''' </summary>
    Private Structure RowDataType
        Dim IdEmRc As Integer
        ''' <summary>
        ''' In department mode this holds the department Id of the check, even for a check split
        ''' over several jobs, so every job's rows land under that one department.
        ''' </summary>
        Dim IdJob As Integer
        ''' <summary>
        ''' Written as the first field of the row whenever IdJob is not 1, and always passed to
        ''' clsExAccount together with the Id.
        ''' </summary>
        Dim JobTitle As String
        Dim IdItem As Integer
        ''' <summary>
        ''' Stored without the record's sign. ExportPeriod multiplies it by 1 or -1 when writing,
        ''' and rows whose stored amount is 0 are not written at all.
        ''' </summary>
        Dim Amount As Decimal
        ''' <summary>
        ''' Written in the item title field of the row, between the amount columns and the check
        ''' number.
        ''' </summary>
        Dim ItemTitle As String
        Dim CoId As Integer
    End Structure
#End Region

#Region " Private Constants "
    ''' <summary>
    ''' Share of a record's gross assigned to one job, used to split deductions and taxes. JbFactor
    ''' is 1 or 0 for a single entry, and job gross / total gross when there are several jobs.
    ''' </summary>
    Private Structure JbFactorType
        ''' <summary>
        ''' Copied onto every deduction or tax piece built from this factor, so the pieces land
        ''' under the same dimension Id as the incomes of that job.
        ''' </summary>
        Dim IdJob As Integer
        ''' <summary>
        ''' The factors of one record add up to 1 when the job incomes add up to the record's gross.
        ''' Otherwise the pieces of a deduction do not add back to it, and the difference shows up
        ''' between the two net pay totals.
        ''' </summary>
        Dim JbFactor As Decimal
        ''' <summary>
        ''' Copied onto every piece as its job title, matching the title of that job's income rows.
        ''' </summary>
        Dim JobTitle As String
    End Structure

#End Region

#Region " Instantiated ArrayLists "
    ''' <summary>
    ''' Work lists shared by all methods. The mapping routines fill them for one record, and
    ''' ExportPeriod writes and clears them, so only one export can run at a time and each list must
    ''' be empty when a record's mapping starts. _ItemAL holds income or compensation rows and
    ''' _AdjustJbAL holds employer deduction pieces, both for the first amount column. _AdjustDedAL
    ''' holds all deduction or tax pieces and _AdjustAL holds nonmonetary items, both for the second
    ''' column. _JbFactorAL holds the job shares.
    ''' </summary>
    Private Shared _ItemAL As New ArrayList
    ''' <summary>
    ''' Holds nonmonetary incomes with a nonzero amount only. Each such income is therefore written
    ''' in both amount columns, once through _ItemAL and once through this list.
    ''' </summary>
    Private Shared _AdjustAL As New ArrayList
    ''' <summary>
    ''' For a paycheck this holds one piece per deduction per job factor, whether the employee or
    ''' the employer pays it. For a contractor payment it holds one piece per tax per job factor.
    ''' </summary>
    Private Shared _AdjustDedAL As New ArrayList
    ''' <summary>
    ''' Filled only by the paycheck version of DefaultDepartmentFinal, and read and cleared only in
    ''' the payroll section.
    ''' </summary>
    Private Shared _AdjustJbAL As New ArrayList
    ''' <summary>
    ''' DefaultDepartmentFinal reads this list right after the mapping routine fills it.
    ''' ExportPeriod clears it only after the record's last line, so its entries describe exactly
    ''' one record at a time.
    ''' </summary>
    Private Shared _JbFactorAL As New ArrayList
#End Region

#Region " Shared Variables "
    ''' <summary>
    ''' Rebuilt at the start of each ExportPeriod call and read by ShowReport. Its counters are the
    ''' only tally of the records exported, reversed or skipped in each section.
    ''' </summary>
    Private Shared _ExLogType As ExportLogReport.ExLogType
    ''' <summary>
    ''' Running totals for the record being exported. _PyDedTotal and _PyNetPayTotal hold unsplit
    ''' amounts; the New pair hold the same amounts as split across jobs and rounded. ExportPeriod
    ''' posts the differences as adjustment lines and then resets all four.
    ''' </summary>
    Private Shared _PyNetPayTotal As Decimal
    ''' <summary>
    ''' Collects the record's gross plus its employer-paid deductions, the items that make up the
    ''' first amount column before any splitting.
    ''' </summary>
    Private Shared _PyDedTotal As Decimal
    ''' <summary>
    ''' Collects nonmonetary incomes, every rounded deduction or tax piece and net pay, which are
    ''' the items actually written in the second amount column.
    ''' </summary>
    Private Shared _PyNewNetPayTotal As Decimal
    ''' <summary>
    ''' Collects the gross as the written income rows sum it, plus each rounded employer piece. That
    ''' is what the first amount column actually holds before its adjustment line.
    ''' </summary>
    Private Shared _PyNewDedTotal As Decimal
    ''' <summary>
    ''' Set once at the start of ExportPeriod and read by every mapping routine and every account
    ''' lookup, so those routines depend on ExportPeriod having set it first.
    ''' </summary>
    Private Shared _StoreBy As cEnum.ExModifier
#End Region

#Region " Private Methods "

    ''' <summary>
    ''' Writes one CSV line per item for payroll checks, tax deposits, deduction deposits and
    ''' contractor payments dated within the range. Each section runs only if its profile setting is
    ''' on. Each exported record is flagged so a later run skips it, and the results go into
    ''' _ExLogType for ShowReport. Any exception ends the run with a Fatal_Error result and the file
    ''' closed. Records written before the failure have already had SetSwitch called.
    ''' </summary>
    Friend Shared Sub ExportPeriod(ByVal exProfile As ExportProfile, ByVal prStartDate As DateTime, ByVal prStopDate As DateTime)
        ' Shared by several queries. The title lookups replace it with new OleDbCommand objects,
        ' and each later section sets CommandText on whichever command is current, always on the
        ' company connection.
        Dim objCommand As OleDbCommand
        Dim objDataAdapter As OleDbDataAdapter
        Dim objDataReader As OleDbDataReader
        Dim intCkActIndex As Integer
        Dim blnInclTotals As Boolean
        Dim blnInclName As Boolean
        Dim blnReversing As Boolean
        Dim newSw As Boolean
        Dim TotalNewAdjustment As Decimal
        Dim TotalAdjustment As Decimal
        Dim NameFormat As cEnum.FormatName
        Dim aCkActKey As Integer = 0
        Dim intCkAct As Integer
        Dim i As Integer
        Dim CoDpo As DpoRecord
        Dim CoRc As Employee
        Dim Account As clsExAccount
        Dim PayrollCompensationRec As PayRecord
        Dim CoDpoReversed As TaxDeposit
        Dim PayrollTaxPmtLine As PaymentLine
        Dim Payroll_New As PayCheck
        Dim CoRecipient As Recipient
        Dim eRow As DataRow
        ' Starts as Nothing so the Finally block can tell whether the file was ever opened. A
        ' failure before the StreamWriter is created leaves it Nothing.
        Dim fs As StreamWriter = Nothing
        ' Begins with one slot, index 0, so GetUpperBound works before any checking account is
        ' read. With no rows in aCkAct it keeps that single slot.
        Dim lCkAct(0) As Integer
        Payroll_New = Nothing
        Account = Nothing
        Dim DpAL As DataTable
        Dim strCheckNum As String
        Dim strHeld As String
        Dim strDateFormat As String
        Dim strULogic As String
        Dim strPaAdjustTitle As String
        Dim strPaNetPayTitle As String
        Dim strDescr As String
        Dim strNetPayTitle As String
        Dim strNoJob As String
        Dim eInc As RowDataType
        Dim strPyTitle As String = ""
        ' Stays empty if the stored mode matches none of the four cases, and then the message at
        ' the end names no dimension.
        strULogic = ""
        newSw = True
        TotalAdjustment = 0
        TotalNewAdjustment = 0

        ' These Shared totals are cleared at the start as well, because a run that threw in the
        ' middle of a record leaves that record's partial totals behind.
        _PyNetPayTotal = 0
        _PyDedTotal = 0
        _PyNewNetPayTotal = 0
        _PyNewDedTotal = 0

        ' Set before the Try block. The Finally block restores the default cursor whichever way
        ' the run ends.
        Cursor.Current = Cursors.WaitCursor

        ' Selects which ledger dimension the rows are keyed by. Exactly one of the four dimension
        ' arguments of each clsExAccount gets the Id, and the others get 1. strULogic only feeds
        ' the missing account message at the end.
        _StoreBy = CType(CInt(exProfile.ReadSetting("Export Job", CStr(cEnum.ExModifier.JobCode))), cEnum.ExModifier)
        Select Case _StoreBy
            Case cEnum.ExModifier.DepartmentCode
                strULogic = "department"
            Case cEnum.ExModifier.JobCode
                strULogic = "job code"
            Case cEnum.ExModifier.JobClass
                strULogic = "job class"
            Case cEnum.ExModifier.JobCategory
                strULogic = "job category"
        End Select

        ' Every query in this method runs on the company's shared connection, which this method
        ' neither opens nor closes.
        objCommand = New OleDbCommand
        objCommand.Connection = AppState.Company.Connection

        ' Assigning Nothing resets every field of the structure; the explicit zeroes below set the
        ' same values.
        _ExLogType = Nothing
        ' The same identifier is passed as the first argument of every clsExAccount built below.
        _ExLogType.Identifier = cEnum.ExIdentifier.NineTen
        ' Shown as the report title. The two dates below are stored exactly as passed in.
        _ExLogType.ExportName = "Export to: " & exProfile.Title
        _ExLogType.DateStart = prStartDate
        _ExLogType.DateEnd = prStopDate
        _ExLogType.IdCkAct = 0
        _ExLogType.IsPyActive = False
        _ExLogType.PyCount = 0
        _ExLogType.PyReversed = 0
        _ExLogType.PySkipped = 0
        _ExLogType.IsPmtTaxActive = False
        _ExLogType.PmtTaxCount = 0
        _ExLogType.PmtTaxReversed = 0
        _ExLogType.PmtTaxSkipped = 0
        _ExLogType.IsPmtDedActive = False
        _ExLogType.PmtDedCount = 0
        _ExLogType.PmtDedReversed = 0
        _ExLogType.PmtDedSkipped = 0
        _ExLogType.IsPaActive = False
        _ExLogType.PaCount = 0
        _ExLogType.PaReversed = 0
        _ExLogType.PaSkipped = 0

        ' Cleared per run because its Count decides the Halted result and it is handed to the log
        ' at the end. Entries left from a previous run would mark this run Halted.
        exProfile.MissingAccountAL.Clear()

        'Open the file for output
        Try

            ' With Append Data on, lines are added to the end of an existing file; otherwise the
            ' file is overwritten. A bad path or a locked file raises IOException here, before any
            ' record is read or flagged.
            Dim strExportFilename As String = exProfile.ReadSetting("Export File", "")
            ' CBool accepts the stored text 1 or 0 as well as True or False, so either form works
            ' for this switch and the others read below.
            If CBool(exProfile.ReadSetting("Append Data", "0")) Then
                fs = New StreamWriter(strExportFilename, True)
            Else
                fs = New StreamWriter(strExportFilename)
            End If

            ' Set local variables
            intCkAct = CInt(exProfile.ReadSetting("Checking Account", "1"))
            strHeld = exProfile.ReadSetting("Check Number Option", "Existing")
            objCommand.CommandText = "SELECT Id FROM aCkAct"
            objDataReader = objCommand.ExecuteReader
            ' lCkAct is indexed by checking account Id, so it is sized to the highest Id, active or not.
            ' ReDim without Preserve does no harm because the array is filled only after this
            ' loop. Example: Ids 1, 2 and 5 give indexes 0 to 5.

            While objDataReader.Read()
                aCkActKey = CInt(objDataReader("Id"))
                If aCkActKey > lCkAct.GetUpperBound(0) Then
                    ReDim lCkAct(aCkActKey)
                End If
            End While
            objDataReader.Close()

            For intCkActIndex = 0 To lCkAct.GetUpperBound(0)
                ' Next check number per checking account, read from profile settings named by the
                ' account index, or 0 when unset. It is used only when the check number option is
                ' neither Existing nor To Be Printed.
                lCkAct(intCkActIndex) = CInt(exProfile.ReadSetting("Next Check Number: " & CStr(intCkActIndex), "0"))
            Next

            ' On by default. When it is off, paycheck lines carry the employee number, contractor
            ' lines the recipient's SSAN value and deposit lines an empty field.
            blnInclName = CBool(exProfile.ReadSetting("Include Name", "1"))
            strDateFormat = "MM/dd/yyyy"
            ' Used only when blnInclName is on. The stored integer is cast straight to
            ' cEnum.FormatName and passed to FormattedAs.
            NameFormat = CType(CInt(exProfile.ReadSetting("Name Format", "23")), cEnum.FormatName)
            ' With Reversing on, records that are not active are exported too, with every amount
            ' negated.
            blnReversing = CBool(exProfile.ReadSetting("Reversing", "0"))
            ' Include All Items re-exports active records that were already exported. Reversed
            ' records that were exported stay skipped.
            blnInclTotals = CBool(exProfile.ReadSetting("Include All Items", "0"))
            ' Written as the job title whenever a row's Id is 1.
            strNoJob = exProfile.ReadSetting("No Job", "<None>")

            'Export Payroll Data
            If CBool(exProfile.ReadSetting("Include Payroll", "1")) Then
                ' Marked active for the log even if no check falls in the range, in which case the
                ' counts below stay 0.
                _ExLogType.IsPyActive = True
                ' Dimension Ids for the payroll balancing lines: intExpAcct serves both adjustment
                ' lines and intNetPayAcct serves the net pay line. The contractor section reads
                ' its own pair from different settings.
                Dim intExpAcct As Integer = 0
                Dim intNetPayAcct As Integer = 0
                Select Case _StoreBy
                    Case cEnum.ExModifier.DepartmentCode
                        ' The accounts for the adjustment and net pay lines come from company
                        ' settings and default to Id 1, which is written with the strNoJob title.
                        intExpAcct = CInt(AppState.Company.ReadSetting("Export:CaltaNorSolutions", "Dp Adjust PyAcct", "1"))
                        intNetPayAcct = CInt(AppState.Company.ReadSetting("Export:CaltaNorSolutions", "Dp NetPay PyAcct", "1"))
                        ' The Id is spliced into the query text. The title it returns is written
                        ' only when the Id is not 1.
                        strPyTitle = "SELECT Title FROM aDp WHERE Id = " & CStr(intExpAcct)
                    Case cEnum.ExModifier.JobCode
                        intExpAcct = CInt(AppState.Company.ReadSetting("Export:CaltaNorSolutions", "J1 Adjust PyAcct", "1"))
                        intNetPayAcct = CInt(AppState.Company.ReadSetting("Export:CaltaNorSolutions", "J1 NetPay PyAcct", "1"))
                        strPyTitle = "SELECT Title FROM aJ1 WHERE Id = " & CStr(intExpAcct)
                    Case cEnum.ExModifier.JobClass
                        intExpAcct = CInt(AppState.Company.ReadSetting("Export:CaltaNorSolutions", "J2 Adjust PyAcct", "1"))
                        intNetPayAcct = CInt(AppState.Company.ReadSetting("Export:CaltaNorSolutions", "J2 NetPay PyAcct", "1"))
                        strPyTitle = "SELECT Title FROM aJ2 WHERE Id = " & CStr(intExpAcct)
                    Case cEnum.ExModifier.JobCategory
                        intExpAcct = CInt(AppState.Company.ReadSetting("Export:CaltaNorSolutions", "J3 Adjust PyAcct", "1"))
                        intNetPayAcct = CInt(AppState.Company.ReadSetting("Export:CaltaNorSolutions", "J3 NetPay PyAcct", "1"))
                        strPyTitle = "SELECT Title FROM aJ3 WHERE Id = " & CStr(intExpAcct)
                End Select

                ' Replaces objCommand with a new command, so the later CommandText assignments in
                ' this and the following sections act on this object.
                objCommand = New OleDbCommand(strPyTitle, AppState.Company.Connection)
                ' ExecuteScalar returns Nothing when no row matches, which leaves the title empty.
                If IsNothing(objCommand.ExecuteScalar) Then
                    strDescr = ""
                Else
                    strDescr = CStr(objCommand.ExecuteScalar)
                End If
                ' Same table choice as above, now for the net pay Id, so the net pay line can
                ' carry its own title.
                Select Case _StoreBy
                    Case cEnum.ExModifier.DepartmentCode
                        strPyTitle = "SELECT Title FROM aDp WHERE Id = " & CStr(intNetPayAcct)
                    Case cEnum.ExModifier.JobCode
                        strPyTitle = "SELECT Title FROM aJ1 WHERE Id = " & CStr(intNetPayAcct)
                    Case cEnum.ExModifier.JobClass
                        strPyTitle = "SELECT Title FROM aJ2 WHERE Id = " & CStr(intNetPayAcct)
                    Case cEnum.ExModifier.JobCategory
                        strPyTitle = "SELECT Title FROM aJ3 WHERE Id = " & CStr(intNetPayAcct)
                End Select

                objCommand = New OleDbCommand(strPyTitle, AppState.Company.Connection)
                If IsNothing(objCommand.ExecuteScalar) Then
                    strNetPayTitle = ""
                Else
                    strNetPayTitle = CStr(objCommand.ExecuteScalar)
                End If

                ' A checking account setting of 0 exports records from all checking accounts.
                ' Ordering by pay date and then employee list position fixes the line order in the
                ' file.
                If (intCkAct = 0) Then
                    ' The cGen.SqlDate output is wrapped in # marks as date literals, and BETWEEN
                    ' includes both end dates. The inner join with aEm supplies ListPosition for
                    ' the sort and drops any check whose employee row is missing.
                    objCommand.CommandText = "SELECT aPy.Id FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm " & _
                        "WHERE PayDate BETWEEN #" & cGen.SqlDate(prStartDate) & "# AND #" & _
                        cGen.SqlDate(prStopDate) & "# ORDER BY aPy.PayDate, aEm.ListPosition"
                Else
                    ' The added condition keeps only checks drawn on the chosen checking account,
                    ' matched on aPy.IdCkAct.
                    objCommand.CommandText = "SELECT aPy.Id FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm " & _
                        "WHERE PayDate BETWEEN #" & cGen.SqlDate(prStartDate) & "# AND #" & _
                        cGen.SqlDate(prStopDate) & "# AND aPy.IdCkAct = " & CStr(intCkAct) & " ORDER BY aPy.PayDate, aEm.ListPosition"
                End If

                ' Fill loads every Id before any check is opened. The row count is therefore known
                ' for the progress bar, and no reader is left open while checks are loaded and
                ' saved.
                objDataAdapter = New OleDbDataAdapter
                objDataAdapter.SelectCommand = objCommand
                DpAL = New DataTable
                objDataAdapter.Fill(DpAL)

                'Add the progress bar
                AppState.MainForm.ProgressStart("Exporting Payroll Data:", DpAL.Rows.Count)

                ' Counts every row, skipped ones included, so the progress bar reaches the full
                ' row count.
                Dim j As Integer = 0
                For Each eRow In DpAL.Rows
                    j += 1
                    AppState.MainForm.ProgressUpdate(j, "")
                    ' open payroll
                    Payroll_New = New PayCheck(CInt(eRow("Id")), False)
                    ' Clears the flag only in memory so the record goes out again. SetSwitch sets
                    ' it once the record's lines are written.
                    If blnInclTotals AndAlso Payroll_New.Status = cEnum.Status.Active AndAlso cGen.BitCheck(Payroll_New.Switches, cEnum.PySwitches.ExportedCaltanorSolutions) Then
                        Payroll_New.Switches = cGen.BitReset(Payroll_New.Switches, cEnum.PySwitches.ExportedCaltanorSolutions)
                    End If

                    ' Records already flagged are skipped, and only active ones are counted in
                    ' PySkipped.
                    If Not cGen.BitCheck(Payroll_New.Switches, cEnum.PySwitches.ExportedCaltanorSolutions) Then
                        ' An unflagged inactive record with Reversing off is neither counted nor
                        ' flagged, so a later run with Reversing on can still export it.
                        If Payroll_New.Status = cEnum.Status.Active Or blnReversing Then
                            Select Case Payroll_New.Status
                                Case cEnum.Status.Active
                                    _ExLogType.PyCount = _ExLogType.PyCount + 1
                                    ' i is the sign applied to every amount of this record: 1 for
                                    ' active, -1 for reversed.
                                    i = 1
                                ' Any status other than Active lands here and is counted as
                                ' reversed.
                                Case Else
                                    _ExLogType.PyReversed = _ExLogType.PyReversed + 1
                                    i = -1
                            End Select

                            ' Loaded only for the name or employee number in the last field of
                            ' each of this check's lines.
                            CoRc = New Employee(Payroll_New.IdEm, False)

                            ' Existing keeps the stored number, with a negative number written as
                            ' 0. To Be Printed writes PRINT. Any other value assigns the next
                            ' number from lCkAct, saves it on the record and advances that
                            ' checking account's counter. Reversed records exported under that
                            ' option also get a new number.
                            Select Case strHeld
                                Case "Existing"
                                    If Payroll_New.CheckNumber < 0 Then
                                        strCheckNum = "0"
                                    Else
                                        strCheckNum = CStr(Payroll_New.CheckNumber)
                                    End If
                                Case "To Be Printed"
                                    strCheckNum = "PRINT"
                                Case Else
                                    ' Indexed by the check's checking account Id. An Id above the
                                    ' highest one read from aCkAct raises
                                    ' IndexOutOfRangeException, which ends the run as Fatal_Error.
                                    strCheckNum = CStr(lCkAct(Payroll_New.IdCkAct))
                                    Payroll_New.CheckNumber = lCkAct(Payroll_New.IdCkAct)
                                    ' The number is saved on the check before any of its lines are
                                    ' written, and the counter advances right after. Two checks on
                                    ' the same account therefore never share a number within one
                                    ' run.
                                    Call Payroll_New.UpdateCheckNumber()
                                    lCkAct(Payroll_New.IdCkAct) += 1
                            End Select

                            ' Chooses how the record's items are spread. A check paid by job with
                            ' several jobs is split by job share. With one job, everything goes to
                            ' that job. Otherwise everything goes to the department or a no-job
                            ' entry. DefaultDepartmentFinal always follows, since it needs the
                            ' factors these routines leave in _JbFactorAL.
                            If Payroll_New.PayByJob Then
                                ' Loads the job entries so their count can choose the routine.
                                ' JobEntries is read only after this call.
                                Payroll_New.LoadJobs(False)
                                If Payroll_New.JobEntries.Count > 1 Then
                                    MultiJbEmp(Payroll_New)
                                    DefaultDepartmentFinal(Payroll_New)
                                ElseIf Payroll_New.JobEntries.Count = 0 Then
                                    DefaultDepartment(Payroll_New)
                                    DefaultDepartmentFinal(Payroll_New)
                                Else
                                    SingleJbEmp(Payroll_New)
                                    DefaultDepartmentFinal(Payroll_New)
                                End If
                            Else
                                DefaultDepartment(Payroll_New)
                                DefaultDepartmentFinal(Payroll_New)
                            End If


                            'Export Income
                            For Each eInc In _ItemAL
                                ' A zero income was still queued and added to the totals, where it
                                ' changes nothing, so leaving its line out keeps both amount
                                ' columns in balance.
                                If eInc.Amount <> 0 Then
                                    'Identifier, Job, Account Number, Item Title
                                    If eInc.IdJob = 1 Then
                                        fs.Write("""" & strNoJob & """,")
                                    Else
                                        fs.Write("""" & eInc.JobTitle & """,")
                                    End If
                                    Select Case _StoreBy
                                        Case cEnum.ExModifier.DepartmentCode
                                            Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Expense_Payment, cEnum.ExFamily.Expense_Payment_Income, eInc.CoId, eInc.JobTitle, eInc.IdJob, 1, 1, 1)
                                        Case cEnum.ExModifier.JobCode
                                            Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Expense_Payment, cEnum.ExFamily.Expense_Payment_Income, eInc.CoId, eInc.JobTitle, 1, eInc.IdJob, 1, 1)
                                        Case cEnum.ExModifier.JobClass
                                            Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Expense_Payment, cEnum.ExFamily.Expense_Payment_Income, eInc.CoId, eInc.JobTitle, 1, 1, eInc.IdJob, 1)
                                        Case cEnum.ExModifier.JobCategory
                                            Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Expense_Payment, cEnum.ExFamily.Expense_Payment_Income, eInc.CoId, eInc.JobTitle, 1, 1, 1, eInc.IdJob)
                                    End Select
                                    strExportFilename = Nothing
                                    Dim strAccount As String = Account.Account
                                    ' An empty account is recorded in MissingAccountAL, and the
                                    ' line is still written with an empty account field. Any
                                    ' missing account turns the result to Halted at the end.
                                    If IsNothing(strAccount) OrElse strAccount.Length = 0 Then
                                        exProfile.RecordMissingAccount(cEnum.ExCategory.Expense_Payment, cEnum.ExFamily.Expense_Payment_Income, eInc.CoId)
                                        strAccount = ""
                                    End If
                                    fs.Write("""" & strAccount & """,")
                                    ' Format with "0.00" always writes two decimals, using the
                                    ' current culture's decimal separator. The slashes in
                                    ' strDateFormat are likewise replaced by the culture's date
                                    ' separator.
                                    fs.Write(""""c & Format(Payroll_New.PayDate, strDateFormat) & """,")
                                    ' The sign is applied here: a reversed check writes each
                                    ' stored amount times -1, so 250.00 becomes -250.00.
                                    fs.Write(""""c & Format(eInc.Amount * i, "0.00") & """,")
                                    ' Income rows leave the second amount column empty.
                                    fs.Write(""""",")
                                    fs.Write(""""c & eInc.ItemTitle & """,")
                                    ' The check number is the last field without a trailing comma.
                                    ' The name or number field that follows writes its own leading
                                    ' comma.
                                    fs.Write(""""c & strCheckNum & """")
                                    If blnInclName Then
                                        fs.Write(",""" & CoRc.Name.FormattedAs(NameFormat) & """")
                                    Else
                                        ' With names off, the employee number goes in the last
                                        ' field instead.
                                        fs.Write(",""" & CoRc.EmNumber & """")
                                    End If
                                    ' Ends the row with the writer's default line terminator.
                                    fs.WriteLine()
                                End If
                            Next
                            ' Cleared right after writing so the next check's mapping routine
                            ' starts with an empty list.
                            _ItemAL.Clear()

                            ' Export Adjustments
                            For Each eInc In _AdjustJbAL
                                If eInc.Amount <> 0 Then
                                    'Identifier, Job, Account Number, Item Title
                                    If eInc.IdJob = 1 Then
                                        fs.Write("""" & strNoJob & """,")
                                    Else
                                        fs.Write("""" & eInc.JobTitle & """,")
                                    End If
                                    Select Case _StoreBy
                                        Case cEnum.ExModifier.DepartmentCode
                                            ' This first-column row asks for the
                                            ' Expense_Payment_Deduction family. The second-column
                                            ' copy of the same piece asks for
                                            ' Expense_Payment_Deposit.
                                            Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Expense_Payment, cEnum.ExFamily.Expense_Payment_Deduction, eInc.CoId, eInc.JobTitle, eInc.IdJob, 1, 1, 1)
                                        Case cEnum.ExModifier.JobCode
                                            Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Expense_Payment, cEnum.ExFamily.Expense_Payment_Deduction, eInc.CoId, eInc.JobTitle, 1, eInc.IdJob, 1, 1)
                                        Case cEnum.ExModifier.JobClass
                                            Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Expense_Payment, cEnum.ExFamily.Expense_Payment_Deduction, eInc.CoId, eInc.JobTitle, 1, 1, eInc.IdJob, 1)
                                        Case cEnum.ExModifier.JobCategory
                                            Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Expense_Payment, cEnum.ExFamily.Expense_Payment_Deduction, eInc.CoId, eInc.JobTitle, 1, 1, 1, eInc.IdJob)
                                    End Select

                                    Dim strAccount As String = Account.Account
                                    If IsNothing(strAccount) OrElse strAccount.Length = 0 Then
                                        exProfile.RecordMissingAccount(cEnum.ExCategory.Expense_Payment, cEnum.ExFamily.Expense_Payment_Deduction, eInc.CoId)
                                        strAccount = ""
                                    End If
                                    fs.Write("""" & strAccount & """,")
                                    fs.Write(""""c & Format(Payroll_New.PayDate, strDateFormat) & """,")
                                    fs.Write(""""c & Format(eInc.Amount * i, "0.00") & """,")
                                    fs.Write(""""",")
                                    fs.Write(""""c & eInc.ItemTitle & """,")
                                    fs.Write(""""c & strCheckNum & """")
                                    If blnInclName Then
                                        fs.Write(",""" & CoRc.Name.FormattedAs(NameFormat) & """")
                                    Else
                                        fs.Write(",""" & CoRc.EmNumber & """")
                                    End If
                                    fs.WriteLine()
                                End If
                            Next
                            _AdjustJbAL.Clear()

                            ' Export Adjustments
                            For Each eInc In _AdjustDedAL
                                If eInc.Amount <> 0 Then
                                    'Identifier, Job, Account Number, Item Title
                                    If eInc.IdJob = 1 Then
                                        fs.Write("""" & strNoJob & """,")
                                    Else
                                        fs.Write("""" & eInc.JobTitle & """,")
                                    End If
                                    Select Case _StoreBy
                                        Case cEnum.ExModifier.DepartmentCode
                                            Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Expense_Payment, cEnum.ExFamily.Expense_Payment_Deposit, eInc.CoId, eInc.JobTitle, eInc.IdJob, 1, 1, 1)
                                        Case cEnum.ExModifier.JobCode
                                            Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Expense_Payment, cEnum.ExFamily.Expense_Payment_Deposit, eInc.CoId, eInc.JobTitle, 1, eInc.IdJob, 1, 1)
                                        Case cEnum.ExModifier.JobClass
                                            Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Expense_Payment, cEnum.ExFamily.Expense_Payment_Deposit, eInc.CoId, eInc.JobTitle, 1, 1, eInc.IdJob, 1)
                                        Case cEnum.ExModifier.JobCategory
                                            Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Expense_Payment, cEnum.ExFamily.Expense_Payment_Deposit, eInc.CoId, eInc.JobTitle, 1, 1, 1, eInc.IdJob)
                                    End Select

                                    Dim strAccount As String = Account.Account
                                    If IsNothing(strAccount) OrElse strAccount.Length = 0 Then
                                        exProfile.RecordMissingAccount(cEnum.ExCategory.Expense_Payment, cEnum.ExFamily.Expense_Payment_Deposit, eInc.CoId)
                                        strAccount = ""
                                    End If
                                    fs.Write("""" & strAccount & """,")
                                    fs.Write(""""c & Format(Payroll_New.PayDate, strDateFormat) & """,")
                                    ' Deduction rows leave the first amount column empty and put
                                    ' the piece in the second.
                                    fs.Write(""""",")
                                    fs.Write(""""c & Format(eInc.Amount * i, "0.00") & """,")
                                    fs.Write(""""c & eInc.ItemTitle & """,")
                                    fs.Write(""""c & strCheckNum & """")
                                    If blnInclName Then
                                        fs.Write(",""" & CoRc.Name.FormattedAs(NameFormat) & """")
                                    Else
                                        fs.Write(",""" & CoRc.EmNumber & """")
                                    End If
                                    fs.WriteLine()
                                End If
                            Next
                            _AdjustDedAL.Clear()

                            ' Export Adjustments
                            For Each eInc In _AdjustAL
                                If eInc.Amount <> 0 Then

                                    'Identifier, Job, Account Number, Item Title
                                    If eInc.IdJob = 1 Then
                                        fs.Write("""" & strNoJob & """,")
                                    Else
                                        fs.Write("""" & eInc.JobTitle & """,")
                                    End If
                                    Select Case _StoreBy
                                        Case cEnum.ExModifier.DepartmentCode
                                            Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Expense_Payment, cEnum.ExFamily.Expense_Payment_Adjustment, eInc.CoId, eInc.JobTitle, eInc.IdJob, 1, 1, 1)
                                        Case cEnum.ExModifier.JobCode
                                            Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Expense_Payment, cEnum.ExFamily.Expense_Payment_Adjustment, eInc.CoId, eInc.JobTitle, 1, eInc.IdJob, 1, 1)
                                        Case cEnum.ExModifier.JobClass
                                            Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Expense_Payment, cEnum.ExFamily.Expense_Payment_Adjustment, eInc.CoId, eInc.JobTitle, 1, 1, eInc.IdJob, 1)
                                        Case cEnum.ExModifier.JobCategory
                                            Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Expense_Payment, cEnum.ExFamily.Expense_Payment_Adjustment, eInc.CoId, eInc.JobTitle, 1, 1, 1, eInc.IdJob)
                                    End Select

                                    Dim strAccount As String = Account.Account
                                    If IsNothing(strAccount) OrElse strAccount.Length = 0 Then
                                        exProfile.RecordMissingAccount(cEnum.ExCategory.Expense_Payment, cEnum.ExFamily.Expense_Payment_Adjustment, eInc.CoId)
                                        strAccount = ""
                                    End If
                                    fs.Write("""" & strAccount & """,")
                                    fs.Write(""""c & Format(Payroll_New.PayDate, strDateFormat) & """,")
                                    fs.Write(""""",")
                                    fs.Write(""""c & Format(eInc.Amount * i, "0.00") & """,")
                                    fs.Write(""""c & eInc.ItemTitle & """,")
                                    fs.Write(""""c & strCheckNum & """")
                                    If blnInclName Then
                                        fs.Write(",""" & CoRc.Name.FormattedAs(NameFormat) & """")
                                    Else
                                        fs.Write(",""" & CoRc.EmNumber & """")
                                    End If
                                    fs.WriteLine()
                                End If
                            Next
                            ' Once this list is cleared, only the totals and _JbFactorAL still
                            ' hold this check's data.
                            _AdjustAL.Clear()

                            ' Net pay is added to both net pay totals, so it never causes an
                            ' adjustment by itself. The other parts of the totals were added by
                            ' the mapping routines for this record.
                            _PyNetPayTotal = _PyNetPayTotal + Payroll_New.NetPay
                            _PyNewNetPayTotal = _PyNewNetPayTotal + Payroll_New.NetPay

                            ' TotalAdjustment is the gap between the two sides of the record:
                            ' _PyNetPayTotal minus _PyDedTotal. Example: gross 1000.00, an
                            ' employer deduction of 50.00, an employee deduction of 100.00 and net
                            ' pay of 820.00 give 970.00 against 1050.00, so TotalAdjustment is
                            ' -80.00. When the sides match, it keeps the 0 it was reset to after
                            ' the previous record.
                            If _PyDedTotal <> _PyNetPayTotal Then
                                TotalAdjustment = _PyDedTotal - _PyNetPayTotal
                                TotalAdjustment = TotalAdjustment * -1
                            End If

                            'Adjustment for Deductions listed as an Income
                            If _PyDedTotal <> _PyNewDedTotal Or TotalAdjustment <> 0 Then
                                ' The adjustment lines use the Adjust account and its title. The
                                ' net pay line uses the NetPay account.
                                If intExpAcct = 1 Then
                                    fs.Write("""" & strNoJob & """,")
                                Else
                                    fs.Write("""" & strDescr & """,")
                                End If
                                Select Case _StoreBy
                                    Case cEnum.ExModifier.DepartmentCode
                                        ' The item Id is 1 here because the line belongs to no
                                        ' single income or deduction. RecordMissingAccount gets
                                        ' the same 1.
                                        Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Expense_Payment, cEnum.ExFamily.Expense_Payment_AdjustmentAmount, 1, strDescr, intExpAcct, 1, 1, 1)
                                    Case cEnum.ExModifier.JobCode
                                        Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Expense_Payment, cEnum.ExFamily.Expense_Payment_AdjustmentAmount, 1, strDescr, 1, intExpAcct, 1, 1)
                                    Case cEnum.ExModifier.JobClass
                                        Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Expense_Payment, cEnum.ExFamily.Expense_Payment_AdjustmentAmount, 1, strDescr, 1, 1, intExpAcct, 1)
                                    Case cEnum.ExModifier.JobCategory
                                        Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Expense_Payment, cEnum.ExFamily.Expense_Payment_AdjustmentAmount, 1, strDescr, 1, 1, 1, intExpAcct)
                                End Select

                                Dim strAccount As String = Account.Account
                                If IsNothing(strAccount) OrElse strAccount.Length = 0 Then
                                    strAccount = ""
                                    exProfile.RecordMissingAccount(cEnum.ExCategory.Expense_Payment, cEnum.ExFamily.Expense_Payment_AdjustmentAmount, 1)
                                End If
                                fs.Write("""" & strAccount & """,")
                                fs.Write(""""c & Format(Payroll_New.PayDate, strDateFormat) & """,")
                                ' With the figures of the example above, a single job and no
                                ' rounding, the amount is 0.00 + (-80.00) = -80.00. The first
                                ' column then holds 1000.00 + 50.00 - 80.00 = 970.00, and the
                                ' second holds 100.00 + 50.00 + 820.00 = 970.00.
                                fs.Write(""""c & Format(((_PyDedTotal - _PyNewDedTotal) + TotalAdjustment) * i, "0.00") & """,")
                                fs.Write(""""",")
                                ' The literal title Adjustment marks both balancing lines in the
                                ' item title field.
                                fs.Write("""Adjustment"",")
                                fs.Write(""""c & strCheckNum & """")
                                If blnInclName Then
                                    fs.Write(",""" & CoRc.Name.FormattedAs(NameFormat) & """")
                                Else
                                    fs.Write(",""" & CoRc.EmNumber & """")
                                End If
                                fs.WriteLine()
                            End If

                            ' Posts _PyNetPayTotal - _PyNewNetPayTotal in the second amount
                            ' column. Examples are the cent left over when a deduction is split
                            ' across jobs, or a whole deduction that a zero factor kept off the
                            ' job rows.
                            If (_PyNetPayTotal <> _PyNewNetPayTotal) Then
                                'Export Adjustment
                                If intExpAcct = 1 Then
                                    fs.Write("""" & strNoJob & """,")
                                Else
                                    fs.Write("""" & strDescr & """,")
                                End If
                                Select Case _StoreBy
                                    Case cEnum.ExModifier.DepartmentCode
                                        Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Expense_Payment, cEnum.ExFamily.Expense_Payment_AdjustmentNetPay, 1, strDescr, intExpAcct, 1, 1, 1)
                                    Case cEnum.ExModifier.JobCode
                                        Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Expense_Payment, cEnum.ExFamily.Expense_Payment_AdjustmentNetPay, 1, strDescr, 1, intExpAcct, 1, 1)
                                    Case cEnum.ExModifier.JobClass
                                        Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Expense_Payment, cEnum.ExFamily.Expense_Payment_AdjustmentNetPay, 1, strDescr, 1, 1, intExpAcct, 1)
                                    Case cEnum.ExModifier.JobCategory
                                        Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Expense_Payment, cEnum.ExFamily.Expense_Payment_AdjustmentNetPay, 1, strDescr, 1, 1, 1, intExpAcct)
                                End Select
                                Dim strAccount As String = Account.Account
                                If IsNothing(strAccount) OrElse strAccount.Length = 0 Then
                                    strAccount = ""
                                    exProfile.RecordMissingAccount(cEnum.ExCategory.Expense_Payment, cEnum.ExFamily.Expense_Payment_AdjustmentNetPay, 1)
                                End If
                                fs.Write("""" & strAccount & """,")
                                fs.Write(""""c & Format(Payroll_New.PayDate, strDateFormat) & """,")
                                fs.Write(""""",")
                                ' Positive when the rounded pieces fall short of the unsplit
                                ' deductions, negative when they overshoot. Either way, the second
                                ' amount column of the check then sums to _PyNetPayTotal.
                                fs.Write(""""c & Format((_PyNetPayTotal - _PyNewNetPayTotal) * i, "0.00") & """,")
                                fs.Write("""Adjustment"",")
                                fs.Write(""""c & strCheckNum & """")
                                If blnInclName Then
                                    fs.Write(",""" & CoRc.Name.FormattedAs(NameFormat) & """")
                                Else
                                    fs.Write(",""" & CoRc.EmNumber & """")
                                End If
                                fs.WriteLine()
                            End If

                            ' The totals are per record and must be zero before the next record's
                            ' mapping routines add to them. The net pay line below reads
                            ' Payroll_New.NetPay directly, so it is unaffected by this reset.
                            _PyNetPayTotal = 0
                            _PyDedTotal = 0
                            _PyNewNetPayTotal = 0
                            _PyNewDedTotal = 0
                            TotalAdjustment = 0
                            TotalNewAdjustment = 0

                            'Export Employee Net Pay
                            If Payroll_New.NetPay <> 0 Then
                                ' The net pay line uses intNetPayAcct and its own title, unlike
                                ' the two adjustment lines.
                                If intNetPayAcct = 1 Then
                                    fs.Write("""" & strNoJob & """,")
                                Else
                                    fs.Write("""" & strNetPayTitle & """,")
                                End If
                                Select Case _StoreBy
                                    Case cEnum.ExModifier.DepartmentCode
                                        Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Expense_Payment, cEnum.ExFamily.Expense_Payment_Pay, 1, strNetPayTitle, intNetPayAcct, 1, 1, 1)
                                    Case cEnum.ExModifier.JobCode
                                        Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Expense_Payment, cEnum.ExFamily.Expense_Payment_Pay, 1, strNetPayTitle, 1, intNetPayAcct, 1, 1)
                                    Case cEnum.ExModifier.JobClass
                                        Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Expense_Payment, cEnum.ExFamily.Expense_Payment_Pay, 1, strNetPayTitle, 1, 1, intNetPayAcct, 1)
                                    Case cEnum.ExModifier.JobCategory
                                        Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Expense_Payment, cEnum.ExFamily.Expense_Payment_Pay, 1, strNetPayTitle, 1, 1, 1, intNetPayAcct)
                                End Select

                                Dim strAccount As String = Account.Account
                                If IsNothing(strAccount) OrElse strAccount.Length = 0 Then
                                    exProfile.RecordMissingAccount(cEnum.ExCategory.Expense_Payment, cEnum.ExFamily.Expense_Payment_Pay, 1)
                                    strAccount = ""
                                End If
                                fs.Write("""" & strAccount & """,")
                                fs.Write(""""c & Format(Payroll_New.PayDate, strDateFormat) & """,")
                                fs.Write(""""",")
                                fs.Write(""""c & Format(Payroll_New.NetPay * i, "0.00") & """,")
                                fs.Write("""Net Pay"",")
                                fs.Write(""""c & strCheckNum & """")
                                If blnInclName Then
                                    fs.Write(",""" & CoRc.Name.FormattedAs(NameFormat) & """")
                                Else
                                    fs.Write(",""" & CoRc.EmNumber & """")
                                End If
                                fs.WriteLine()
                            End If

                            ' _JbFactorAL holds this record's job shares and must be empty before
                            ' the next record is mapped. The other lists were already emptied
                            ' after their rows were written.
                            _JbFactorAL.Clear()

                            ' Flags the check only after all its lines are written. If an
                            ' exception hits before this point, the check stays unflagged, but the
                            ' lines already written remain in the file when it is closed.
                            Call Payroll_New.SetSwitch(cEnum.PySwitches.ExportedCaltanorSolutions, True)
                        End If
                    ElseIf Payroll_New.Status = cEnum.Status.Active Then
                        _ExLogType.PySkipped = _ExLogType.PySkipped + 1
                    End If
                Next

            Else 'include payroll
                _ExLogType.IsPyActive = False
            End If

            ' ProgressEnd runs after each section whether or not that section was included.
            AppState.MainForm.ProgressEnd()

            'Export Tax Deposits
            If CBool(exProfile.ReadSetting("Include Tax Deposits", "0")) Then
                ' Marked active for the log whether or not any deposit falls in the range.
                _ExLogType.IsPmtTaxActive = True
                ' A deposit section ran, so the missing account message at the end leaves out the
                ' dimension word. Deposit accounts are looked up by line or deposit Id, not by
                ' job.
                newSw = False

                ' Deposits have no ORDER BY, so their lines follow the order the database returns
                ' them.
                If (intCkAct = 0) Then
                    ' TaxDed = Tax keeps tax deposits only; the deduction section runs the same
                    ' query with Ded. The range is compared against DateOfPayment rather than a
                    ' pay date.
                    objCommand.CommandText = "SELECT aPmt.Id FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
                        "WHERE DateOfPayment BETWEEN #" & cGen.SqlDate(prStartDate) & "# AND #" & cGen.SqlDate(prStopDate) & "# AND aCoDpo.TaxDed = " & CStr(ecPmtTaxDed.Tax)
                Else
                    objCommand.CommandText = "SELECT aPmt.Id FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
                        "WHERE DateOfPayment BETWEEN #" & cGen.SqlDate(prStartDate) & "# AND #" & cGen.SqlDate(prStopDate) & "# AND aPmt.IdCkAct = " & CStr(intCkAct) & " AND aCoDpo.TaxDed = " & CStr(ecPmtTaxDed.Tax)
                End If

                objDataAdapter = New OleDbDataAdapter
                objDataAdapter.SelectCommand = objCommand
                DpAL = New DataTable
                objDataAdapter.Fill(DpAL)

                'Add the progress bar
                AppState.MainForm.ProgressStart("Exporting Tax Deposit Data:", DpAL.Rows.Count)

                Dim j As Integer = 0
                For Each eRow In DpAL.Rows
                    j += 1
                    AppState.MainForm.ProgressUpdate(j, "")
                    ' Each aPmt Id opens one deposit payment, whose lines, amount, date and check
                    ' data are read below.
                    CoDpoReversed = New TaxDeposit(CInt(eRow("Id")), True)
                    If blnInclTotals AndAlso CoDpoReversed.Status = cEnum.Status.Active AndAlso cGen.BitCheck(CoDpoReversed.Switches, cEnum.PySwitches.ExportedCaltanorSolutions) Then
                        CoDpoReversed.Switches = cGen.BitReset(CoDpoReversed.Switches, cEnum.PySwitches.ExportedCaltanorSolutions)
                    End If

                    If Not cGen.BitCheck(CoDpoReversed.Switches, cEnum.PySwitches.ExportedCaltanorSolutions) Then
                        ' Same rule as for paychecks: unflagged inactive deposits are taken only
                        ' when Reversing is on, and they get sign -1.
                        If CoDpoReversed.Status = cEnum.Status.Active Or blnReversing Then
                            Select Case CoDpoReversed.Status
                                Case cEnum.Status.Active
                                    _ExLogType.PmtTaxCount = _ExLogType.PmtTaxCount + 1
                                    i = 1
                                Case Else
                                    _ExLogType.PmtTaxReversed = _ExLogType.PmtTaxReversed + 1
                                    i = -1
                            End Select

                            'do tax deposit
                            CoDpo = New DpoRecord(CoDpoReversed.IdCoDpo)
                            ' The same three check number options as for paychecks, applied to
                            ' this deposit payment and its checking account counter.
                            Select Case strHeld
                                Case "Existing"
                                    If CoDpoReversed.CheckNumber < 0 Then
                                        strCheckNum = "0"
                                    Else
                                        strCheckNum = CStr(CoDpoReversed.CheckNumber)
                                    End If
                                Case "To Be Printed"
                                    strCheckNum = "PRINT"
                                Case Else
                                    strCheckNum = CStr(lCkAct(CoDpoReversed.IdCkAct))
                                    CoDpoReversed.CheckNumber = lCkAct(CoDpoReversed.IdCkAct)
                                    Call CoDpoReversed.UpdateCheckNumber()
                                    lCkAct(CoDpoReversed.IdCkAct) += 1
                            End Select


                            'Export PmtTax line items
                            For Each PayrollTaxPmtLine In CoDpoReversed.LineAL
                                If PayrollTaxPmtLine.Amount <> 0 Then
                                    'Export PmtTax
                                    fs.Write("""" & strNoJob & """,")
                                    ' Unlike the payroll rows, the account is not reset to an
                                    ' empty string when missing. Concatenating Nothing still
                                    ' writes an empty field.
                                    Dim strAccount As String = exProfile.LoadAccountName(exProfile.Identifier, cEnum.ExCategory.Tax_Deposit, cEnum.ExFamily.Tax_Deposit_Expense, PayrollTaxPmtLine.IdCoDpoLine)
                                    If IsNothing(strAccount) OrElse strAccount.Length = 0 Then
                                        exProfile.RecordMissingAccount(cEnum.ExCategory.Tax_Deposit, cEnum.ExFamily.Tax_Deposit_Expense, PayrollTaxPmtLine.IdCoDpoLine)
                                    End If
                                    fs.Write("""" & strAccount & """,")
                                    fs.Write(""""c & Format(CoDpoReversed.DateOfPayment, strDateFormat) & """,")
                                    fs.Write(""""c & Format(PayrollTaxPmtLine.Amount * i, "0.00") & """,")
                                    fs.Write(""""",")
                                    fs.Write(""""c & PayrollTaxPmtLine.Title & """,")
                                    fs.Write(""""c & strCheckNum & """")
                                    If blnInclName Then
                                        ' Without names the last field is left empty, because
                                        ' deposits have no id to fall back on.
                                        fs.Write(",""" & CoDpo.Payee & """")
                                    Else
                                        fs.Write(",""""")
                                    End If
                                    fs.WriteLine()
                                End If
                            Next

                            ' One second-column line per deposit for the whole PaymentAmount,
                            ' written even when that amount is 0.
                            fs.Write("""" & strNoJob & """,")
                            ' Looked up by the deposit's IdCoDpo rather than by line, so every
                            ' payment of the same deposit uses this account.
                            Dim strLiabilityAccount As String = exProfile.LoadAccountName(exProfile.Identifier, cEnum.ExCategory.Tax_Deposit, cEnum.ExFamily.Tax_Deposit_Contra_Liability, CoDpoReversed.IdCoDpo)
                            If IsNothing(strLiabilityAccount) OrElse strLiabilityAccount.Length = 0 Then
                                exProfile.RecordMissingAccount(cEnum.ExCategory.Tax_Deposit, cEnum.ExFamily.Tax_Deposit_Contra_Liability, CoDpoReversed.IdCoDpo)
                            End If
                            fs.Write("""" & strLiabilityAccount & """,")
                            fs.Write(""""c & Format(CoDpoReversed.DateOfPayment, strDateFormat) & """,")
                            fs.Write(""""",")
                            ' The deposit's two columns match when PaymentAmount plus the refund
                            ' lines equals the sum of all its nonzero lines. No balancing line is
                            ' added here.
                            fs.Write(""""c & Format(CoDpoReversed.PaymentAmount * i, "0.00") & """,")
                            fs.Write("""Deposit Amount"",")
                            fs.Write(""""c & strCheckNum & """")
                            If blnInclName Then
                                fs.Write(",""" & CoDpo.Payee & """")
                            Else
                                fs.Write(",""""")
                            End If
                            fs.WriteLine()

                            'Export PmtTax refund line items
                            For Each PayrollTaxPmtLine In CoDpoReversed.LineAL
                                ' Refund lines get a second line in the second amount column, in
                                ' addition to their first-column line above.
                                If PayrollTaxPmtLine.Amount <> 0 And PayrollTaxPmtLine.IsRefund Then
                                    Dim strAccount As String = exProfile.LoadAccountName(exProfile.Identifier, cEnum.ExCategory.Tax_Deposit, cEnum.ExFamily.Tax_Deposit_Contra_Deposit, PayrollTaxPmtLine.IdCoDpoLine)
                                    If IsNothing(strAccount) OrElse strAccount.Length = 0 Then
                                        exProfile.RecordMissingAccount(cEnum.ExCategory.Tax_Deposit, cEnum.ExFamily.Tax_Deposit_Contra_Deposit, PayrollTaxPmtLine.IdCoDpoLine)
                                    End If

                                    'Export PmtTax
                                    fs.Write("""" & strNoJob & """,")
                                    strAccount = exProfile.LoadAccountName(exProfile.Identifier, cEnum.ExCategory.Tax_Deposit, cEnum.ExFamily.Tax_Deposit_Contra_Deposit, PayrollTaxPmtLine.IdCoDpoLine)
                                    If IsNothing(strAccount) OrElse strAccount.Length = 0 Then
                                        exProfile.RecordMissingAccount(cEnum.ExCategory.Tax_Deposit, cEnum.ExFamily.Tax_Deposit_Contra_Deposit, PayrollTaxPmtLine.IdCoDpoLine)
                                    End If
                                    fs.Write("""" & strAccount & """,")
                                    fs.Write(""""c & Format(CoDpoReversed.DateOfPayment, strDateFormat) & """,")
                                    fs.Write(""""",")
                                    fs.Write(""""c & Format(PayrollTaxPmtLine.Amount * i, "0.00") & """,")
                                    fs.Write(""""c & PayrollTaxPmtLine.Title & """,")
                                    fs.Write(""""c & strCheckNum & """")
                                    If blnInclName Then
                                        fs.Write(",""" & CoDpo.Payee & """")
                                    Else
                                        fs.Write(",""""")
                                    End If
                                    fs.WriteLine()
                                End If
                            Next

                            ' Flags the deposit payment after its lines are written, as for
                            ' paychecks.
                            Call CoDpoReversed.SetSwitch(cEnum.PySwitches.ExportedCaltanorSolutions, True)
                        End If
                    ElseIf CoDpoReversed.Status = cEnum.Status.Active Then
                        _ExLogType.PmtTaxSkipped = _ExLogType.PmtTaxSkipped + 1
                    End If
                Next
            End If

            AppState.MainForm.ProgressEnd()

            'Export Deduction Deposit
            If CBool(exProfile.ReadSetting("Include Deduction Payments", "0")) Then
                ' Same layout and rules as the tax section, under the Deduction_Deposit category
                ' and with its own counters.
                _ExLogType.IsPmtDedActive = True
                newSw = False

                If (intCkAct = 0) Then
                    ' TaxDed = Ded selects deduction deposits instead of tax deposits.
                    objCommand.CommandText = "SELECT aPmt.Id FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
                        "WHERE DateOfPayment BETWEEN #" & cGen.SqlDate(prStartDate) & "# AND #" & cGen.SqlDate(prStopDate) & "# AND aCoDpo.TaxDed = " & CStr(ecPmtTaxDed.Ded)
                Else
                    objCommand.CommandText = "SELECT aPmt.Id FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
                        "WHERE DateOfPayment BETWEEN #" & cGen.SqlDate(prStartDate) & "# AND #" & cGen.SqlDate(prStopDate) & "# AND aPmt.IdCkAct = " & CStr(intCkAct) & " AND aCoDpo.TaxDed = " & CStr(ecPmtTaxDed.Ded)
                End If

                objDataAdapter = New OleDbDataAdapter
                objDataAdapter.SelectCommand = objCommand
                DpAL = New DataTable
                objDataAdapter.Fill(DpAL)

                'Add the progress bar
                AppState.MainForm.ProgressStart("Exporting Deduction Payment Data:", DpAL.Rows.Count)

                Dim j As Integer = 0
                For Each eRow In DpAL.Rows
                    j += 1
                    AppState.MainForm.ProgressUpdate(j, "")
                    CoDpoReversed = New TaxDeposit(CInt(eRow("Id")), True)
                    If blnInclTotals AndAlso CoDpoReversed.Status = cEnum.Status.Active AndAlso cGen.BitCheck(CoDpoReversed.Switches, cEnum.PySwitches.ExportedCaltanorSolutions) Then
                        CoDpoReversed.Switches = cGen.BitReset(CoDpoReversed.Switches, cEnum.PySwitches.ExportedCaltanorSolutions)
                    End If

                    If Not cGen.BitCheck(CoDpoReversed.Switches, cEnum.PySwitches.ExportedCaltanorSolutions) Then
                        If CoDpoReversed.Status = cEnum.Status.Active Or blnReversing Then
                            Select Case CoDpoReversed.Status
                                Case cEnum.Status.Active
                                    _ExLogType.PmtDedCount = _ExLogType.PmtDedCount + 1
                                    i = 1
                                Case Else
                                    _ExLogType.PmtDedReversed = _ExLogType.PmtDedReversed + 1
                                    i = -1
                            End Select

                            'do deduction deposit
                            CoDpo = New DpoRecord(CoDpoReversed.IdCoDpo)
                            Select Case strHeld
                                Case "Existing"
                                    If CoDpoReversed.CheckNumber < 0 Then
                                        strCheckNum = "0"
                                    Else
                                        strCheckNum = CStr(CoDpoReversed.CheckNumber)
                                    End If
                                Case "To Be Printed"
                                    strCheckNum = "PRINT"
                                Case Else
                                    strCheckNum = CStr(lCkAct(CoDpoReversed.IdCkAct))
                                    CoDpoReversed.CheckNumber = lCkAct(CoDpoReversed.IdCkAct)
                                    Call CoDpoReversed.UpdateCheckNumber()
                                    lCkAct(CoDpoReversed.IdCkAct) += 1
                            End Select


                            'Export deduction line items
                            For Each PayrollTaxPmtLine In CoDpoReversed.LineAL
                                If PayrollTaxPmtLine.Amount <> 0 Then
                                    'Export deduction
                                    fs.Write("""" & strNoJob & """,")
                                    ' The family is Tax_Deposit_Expense here too. Only the
                                    ' Deduction_Deposit category sets these accounts apart from
                                    ' the tax ones.
                                    Dim strAccount As String = exProfile.LoadAccountName(exProfile.Identifier, cEnum.ExCategory.Deduction_Deposit, cEnum.ExFamily.Tax_Deposit_Expense, PayrollTaxPmtLine.IdCoDpoLine)
                                    If IsNothing(strAccount) OrElse strAccount.Length = 0 Then
                                        exProfile.RecordMissingAccount(cEnum.ExCategory.Deduction_Deposit, cEnum.ExFamily.Tax_Deposit_Expense, PayrollTaxPmtLine.IdCoDpoLine)
                                    End If
                                    fs.Write("""" & strAccount & """,")
                                    fs.Write(""""c & Format(CoDpoReversed.DateOfPayment, strDateFormat) & """,")
                                    fs.Write(""""c & Format(PayrollTaxPmtLine.Amount * i, "0.00") & """,")
                                    fs.Write(""""",")
                                    fs.Write(""""c & PayrollTaxPmtLine.Title & """,")
                                    fs.Write(""""c & strCheckNum & """")
                                    If blnInclName Then
                                        fs.Write(",""" & CoDpo.Payee & """")
                                    Else
                                        fs.Write(",""""")
                                    End If
                                    fs.WriteLine()
                                End If
                            Next

                            fs.Write("""" & strNoJob & """,")
                            Dim strLiabilityAccount As String = exProfile.LoadAccountName(exProfile.Identifier, cEnum.ExCategory.Deduction_Deposit, cEnum.ExFamily.Tax_Deposit_Contra_Liability, CoDpoReversed.IdCoDpo)
                            If IsNothing(strLiabilityAccount) OrElse strLiabilityAccount.Length = 0 Then
                                exProfile.RecordMissingAccount(cEnum.ExCategory.Deduction_Deposit, cEnum.ExFamily.Tax_Deposit_Contra_Liability, CoDpoReversed.IdCoDpo)
                            End If
                            fs.Write("""" & strLiabilityAccount & """,")
                            fs.Write(""""c & Format(CoDpoReversed.DateOfPayment, strDateFormat) & """,")
                            fs.Write(""""",")
                            fs.Write(""""c & Format(CoDpoReversed.PaymentAmount * i, "0.00") & """,")
                            fs.Write("""Deposit Amount"",")
                            fs.Write(""""c & strCheckNum & """")
                            If blnInclName Then
                                fs.Write(",""" & CoDpo.Payee & """")
                            Else
                                fs.Write(",""""")
                            End If
                            fs.WriteLine()

                            'Export deduction refund line items
                            For Each PayrollTaxPmtLine In CoDpoReversed.LineAL
                                ' Each refund line also gets a second-column line under the contra
                                ' deposit family, after the deposit amount line.
                                If PayrollTaxPmtLine.Amount <> 0 And PayrollTaxPmtLine.IsRefund Then
                                    fs.Write("""" & strNoJob & """,")
                                    Dim strAccount As String = exProfile.LoadAccountName(exProfile.Identifier, cEnum.ExCategory.Deduction_Deposit, cEnum.ExFamily.Tax_Deposit_Contra_Deposit, PayrollTaxPmtLine.IdCoDpoLine)
                                    If IsNothing(strAccount) OrElse strAccount.Length = 0 Then
                                        exProfile.RecordMissingAccount(cEnum.ExCategory.Deduction_Deposit, cEnum.ExFamily.Tax_Deposit_Contra_Deposit, PayrollTaxPmtLine.IdCoDpoLine)
                                    End If
                                    fs.Write("""" & strAccount & """,")
                                    fs.Write(""""c & Format(CoDpoReversed.DateOfPayment, strDateFormat) & """,")
                                    fs.Write(""""",")
                                    fs.Write(""""c & Format(PayrollTaxPmtLine.Amount * i, "0.00") & """,")
                                    fs.Write(""""c & PayrollTaxPmtLine.Title & """,")
                                    fs.Write(""""c & strCheckNum & """")
                                    If blnInclName Then
                                        fs.Write(",""" & CoDpo.Payee & """")
                                    Else
                                        fs.Write(",""""")
                                    End If
                                    fs.WriteLine()
                                End If
                            Next

                            ' Flags the deduction deposit payment once all its lines are written.
                            Call CoDpoReversed.SetSwitch(cEnum.PySwitches.ExportedCaltanorSolutions, True)
                        End If
                    ElseIf CoDpoReversed.Status = cEnum.Status.Active Then
                        _ExLogType.PmtDedSkipped = _ExLogType.PmtDedSkipped + 1
                    End If
                Next
            End If

            AppState.MainForm.ProgressEnd()

            'Export Form 1099s
            If CBool(exProfile.ReadSetting("Include Form 1099", "0")) Then
                ' Marked active for the log. The loop below mirrors the payroll section but reads
                ' recipients and payment components.
                _ExLogType.IsPaActive = True

                ' The contractor section keeps its own adjust and net pay Ids, read from settings
                ' separate from the payroll ones, so the two sections can post to different
                ' dimensions.
                Dim intExpAcct As Integer = 0
                Dim intNetPayAcct As Integer = 0
                Select Case _StoreBy
                    Case cEnum.ExModifier.DepartmentCode
                        intExpAcct = CInt(AppState.Company.ReadSetting("Export:CaltaNorSolutions", "Dp Adjust PaAcct", "1"))
                        intNetPayAcct = CInt(AppState.Company.ReadSetting("Export:CaltaNorSolutions", "Dp NetPay PaAcct", "1"))
                        strPyTitle = "SELECT Title FROM aDp WHERE Id = " & CStr(intExpAcct)
                    Case cEnum.ExModifier.JobCode
                        intExpAcct = CInt(AppState.Company.ReadSetting("Export:CaltaNorSolutions", "J1 Adjust PaAcct", "1"))
                        intNetPayAcct = CInt(AppState.Company.ReadSetting("Export:CaltaNorSolutions", "J1 NetPay PaAcct", "1"))
                        strPyTitle = "SELECT Title FROM aJ1 WHERE Id = " & CStr(intExpAcct)
                    Case cEnum.ExModifier.JobClass
                        intExpAcct = CInt(AppState.Company.ReadSetting("Export:CaltaNorSolutions", "J2 Adjust PaAcct", "1"))
                        intNetPayAcct = CInt(AppState.Company.ReadSetting("Export:CaltaNorSolutions", "J2 NetPay PaAcct", "1"))
                        strPyTitle = "SELECT Title FROM aJ2 WHERE Id = " & CStr(intExpAcct)
                    Case cEnum.ExModifier.JobCategory
                        intExpAcct = CInt(AppState.Company.ReadSetting("Export:CaltaNorSolutions", "J3 Adjust PaAcct", "1"))
                        intNetPayAcct = CInt(AppState.Company.ReadSetting("Export:CaltaNorSolutions", "J3 NetPay PaAcct", "1"))
                        strPyTitle = "SELECT Title FROM aJ3 WHERE Id = " & CStr(intExpAcct)
                End Select

                ' Same title lookups as in the payroll section, here for the contractor Ids.
                objCommand = New OleDbCommand(strPyTitle, AppState.Company.Connection)
                If IsNothing(objCommand.ExecuteScalar) Then
                    strPaAdjustTitle = ""
                Else
                    strPaAdjustTitle = CStr(objCommand.ExecuteScalar)
                End If
                Select Case _StoreBy
                    Case cEnum.ExModifier.DepartmentCode
                        strPyTitle = "SELECT Title FROM aDp WHERE Id = " & CStr(intNetPayAcct)
                    Case cEnum.ExModifier.JobCode
                        strPyTitle = "SELECT Title FROM aJ1 WHERE Id = " & CStr(intNetPayAcct)
                    Case cEnum.ExModifier.JobClass
                        strPyTitle = "SELECT Title FROM aJ2 WHERE Id = " & CStr(intNetPayAcct)
                    Case cEnum.ExModifier.JobCategory
                        strPyTitle = "SELECT Title FROM aJ3 WHERE Id = " & CStr(intNetPayAcct)
                End Select
                objCommand = New OleDbCommand(strPyTitle, AppState.Company.Connection)
                If IsNothing(objCommand.ExecuteScalar) Then
                    strPaNetPayTitle = ""
                Else
                    strPaNetPayTitle = CStr(objCommand.ExecuteScalar)
                End If

                ' Payments are ordered by pay date and then by recipient list position. The join
                ' with aRc drops any payment whose recipient row is missing.
                If (intCkAct = 0) Then
                    objCommand.CommandText = "SELECT aPa.Id FROM aRc INNER JOIN aPa ON aRc.Id = aPa.IdRc " & _
                        "WHERE PayDate BETWEEN #" & cGen.SqlDate(prStartDate) & "# AND #" & _
                        cGen.SqlDate(prStopDate) & "# ORDER BY aPa.PayDate, aRc.ListPosition"
                Else
                    objCommand.CommandText = "SELECT aPa.Id FROM aRc INNER JOIN aPa ON aRc.Id = aPa.IdRc " & _
                        "WHERE PayDate BETWEEN #" & cGen.SqlDate(prStartDate) & "# AND #" & _
                        cGen.SqlDate(prStopDate) & "# AND aPa.IdCkAct = " & CStr(intCkAct) & " ORDER BY aPa.PayDate, aRc.ListPosition"
                End If

                objDataAdapter = New OleDbDataAdapter
                objDataAdapter.SelectCommand = objCommand
                DpAL = New DataTable
                objDataAdapter.Fill(DpAL)

                'Add the progress bar
                AppState.MainForm.ProgressStart("Exporting Form 1099 Data:", DpAL.Rows.Count)

                Dim j As Integer = 0
                For Each eRow In DpAL.Rows
                    j += 1
                    AppState.MainForm.ProgressUpdate(j, "")
                    ' open payment
                    PayrollCompensationRec = New PayRecord(CInt(eRow("Id")), False)
                    If blnInclTotals AndAlso PayrollCompensationRec.Status = cEnum.Status.Active AndAlso cGen.BitCheck(PayrollCompensationRec.Switches, cEnum.PySwitches.ExportedCaltanorSolutions) Then
                        PayrollCompensationRec.Switches = cGen.BitReset(PayrollCompensationRec.Switches, cEnum.PySwitches.ExportedCaltanorSolutions)
                    End If

                    If Not cGen.BitCheck(PayrollCompensationRec.Switches, cEnum.PySwitches.ExportedCaltanorSolutions) Then
                        If PayrollCompensationRec.Status = cEnum.Status.Active Or blnReversing Then
                            Select Case PayrollCompensationRec.Status
                                Case cEnum.Status.Active
                                    _ExLogType.PaCount = _ExLogType.PaCount + 1
                                    i = 1
                                Case Else
                                    _ExLogType.PaReversed = _ExLogType.PaReversed + 1
                                    i = -1
                            End Select

                            ' Supplies the name or, with names off, the SSAN value for each line
                            ' of this payment.
                            CoRecipient = New Recipient(PayrollCompensationRec.IdRc)

                            Select Case strHeld
                                Case "Existing"
                                    If PayrollCompensationRec.CheckNumber < 0 Then
                                        strCheckNum = "0"
                                    Else
                                        strCheckNum = CStr(PayrollCompensationRec.CheckNumber)
                                    End If
                                Case "To Be Printed"
                                    strCheckNum = "PRINT"
                                Case Else
                                    strCheckNum = CStr(lCkAct(PayrollCompensationRec.IdCkAct))
                                    PayrollCompensationRec.CheckNumber = lCkAct(PayrollCompensationRec.IdCkAct)
                                    Call PayrollCompensationRec.UpdateCheckNumber()
                                    lCkAct(PayrollCompensationRec.IdCkAct) += 1
                            End Select

                            ' Same mapping as for payroll checks, using the contractor payment
                            ' overloads.
                            If PayrollCompensationRec.PayByJob Then
                                PayrollCompensationRec.LoadJobs(False)
                                If PayrollCompensationRec.Jobs.Count > 1 Then
                                    MultiJbEmp(PayrollCompensationRec)
                                    DefaultDepartmentFinal(PayrollCompensationRec)
                                ElseIf PayrollCompensationRec.Jobs.Count = 0 Then
                                    DefaultDepartment(PayrollCompensationRec)
                                    DefaultDepartmentFinal(PayrollCompensationRec)
                                Else
                                    SingleJbEmp(PayrollCompensationRec)
                                    DefaultDepartmentFinal(PayrollCompensationRec)
                                End If
                            Else
                                DefaultDepartment(PayrollCompensationRec)
                                DefaultDepartmentFinal(PayrollCompensationRec)
                            End If


                            'Export Compensation
                            For Each eInc In _ItemAL
                                If eInc.Amount <> 0 Then
                                    'Identifier, Job, Account Number, Item Title
                                    If eInc.IdJob = 1 Then
                                        fs.Write("""" & strNoJob & """,")
                                    Else
                                        fs.Write("""" & eInc.JobTitle & """,")
                                    End If
                                    Select Case _StoreBy
                                        Case cEnum.ExModifier.DepartmentCode
                                            Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Post_Compensation, cEnum.ExFamily.Post_Compensation_Comp, eInc.CoId, eInc.JobTitle, eInc.IdJob, 1, 1, 1)
                                        Case cEnum.ExModifier.JobCode
                                            Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Post_Compensation, cEnum.ExFamily.Post_Compensation_Comp, eInc.CoId, eInc.JobTitle, 1, eInc.IdJob, 1, 1)
                                        Case cEnum.ExModifier.JobClass
                                            Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Post_Compensation, cEnum.ExFamily.Post_Compensation_Comp, eInc.CoId, eInc.JobTitle, 1, 1, eInc.IdJob, 1)
                                        Case cEnum.ExModifier.JobCategory
                                            Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Post_Compensation, cEnum.ExFamily.Post_Compensation_Comp, eInc.CoId, eInc.JobTitle, 1, 1, 1, eInc.IdJob)
                                    End Select

                                    Dim strAccount As String = Account.Account
                                    If IsNothing(strAccount) OrElse strAccount.Length = 0 Then
                                        exProfile.RecordMissingAccount(cEnum.ExCategory.Post_Compensation, cEnum.ExFamily.Post_Compensation_Comp, eInc.CoId)
                                        strAccount = ""
                                    End If
                                    fs.Write("""" & strAccount & """,")
                                    fs.Write(""""c & Format(PayrollCompensationRec.PayDate, strDateFormat) & """,")
                                    fs.Write(""""c & Format(eInc.Amount * i, "0.00") & """,")
                                    fs.Write(""""",")
                                    fs.Write(""""c & eInc.ItemTitle & """,")
                                    fs.Write(""""c & strCheckNum & """")
                                    If blnInclName Then
                                        fs.Write(",""" & CoRecipient.Name.FormattedAs(NameFormat) & """")
                                    Else
                                        fs.Write(",""" & CoRecipient.SSAN & """")
                                    End If
                                    fs.WriteLine()
                                End If
                            Next
                            ' Cleared before the next payment is mapped.
                            _ItemAL.Clear()

                            ' Export Adjustments
                            For Each eInc In _AdjustDedAL
                                If eInc.Amount <> 0 Then
                                    'Identifier, Job, Account Number, Item Title
                                    If eInc.IdJob = 1 Then
                                        fs.Write("""" & strNoJob & """,")
                                    Else
                                        fs.Write("""" & eInc.JobTitle & """,")
                                    End If
                                    Select Case _StoreBy
                                        Case cEnum.ExModifier.DepartmentCode
                                            Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Post_Compensation, cEnum.ExFamily.Post_Compensation_Deduction, eInc.CoId, eInc.JobTitle, eInc.IdJob, 1, 1, 1)
                                        Case cEnum.ExModifier.JobCode
                                            Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Post_Compensation, cEnum.ExFamily.Post_Compensation_Deduction, eInc.CoId, eInc.JobTitle, 1, eInc.IdJob, 1, 1)
                                        Case cEnum.ExModifier.JobClass
                                            Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Post_Compensation, cEnum.ExFamily.Post_Compensation_Deduction, eInc.CoId, eInc.JobTitle, 1, 1, eInc.IdJob, 1)
                                        Case cEnum.ExModifier.JobCategory
                                            Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Post_Compensation, cEnum.ExFamily.Post_Compensation_Deduction, eInc.CoId, eInc.JobTitle, 1, 1, 1, eInc.IdJob)
                                    End Select

                                    Dim strAccount As String = Account.Account
                                    If IsNothing(strAccount) OrElse strAccount.Length = 0 Then
                                        exProfile.RecordMissingAccount(cEnum.ExCategory.Post_Compensation, cEnum.ExFamily.Post_Compensation_Deduction, eInc.CoId)
                                        strAccount = ""
                                    End If
                                    fs.Write("""" & strAccount & """,")
                                    fs.Write(""""c & Format(PayrollCompensationRec.PayDate, strDateFormat) & """,")
                                    fs.Write(""""",")
                                    fs.Write(""""c & Format(eInc.Amount * i, "0.00") & """,")
                                    fs.Write(""""c & eInc.ItemTitle & """,")
                                    fs.Write(""""c & strCheckNum & """")
                                    If blnInclName Then
                                        fs.Write(",""" & CoRecipient.Name.FormattedAs(NameFormat) & """")
                                    Else
                                        fs.Write(",""" & CoRecipient.SSAN & """")
                                    End If
                                    fs.WriteLine()
                                End If
                            Next
                            _AdjustDedAL.Clear()

                            ' Export Adjustments
                            For Each eInc In _AdjustAL
                                If eInc.Amount <> 0 Then
                                    'Identifier, Job, Account Number, Item Title
                                    If eInc.IdJob = 1 Then
                                        fs.Write("""" & strNoJob & """,")
                                    Else
                                        fs.Write("""" & eInc.JobTitle & """,")
                                    End If
                                    Select Case _StoreBy
                                        Case cEnum.ExModifier.DepartmentCode
                                            Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Post_Compensation, cEnum.ExFamily.Expense_Payment_Adjustment, eInc.CoId, eInc.JobTitle, eInc.IdJob, 1, 1, 1)
                                        Case cEnum.ExModifier.JobCode
                                            Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Post_Compensation, cEnum.ExFamily.Expense_Payment_Adjustment, eInc.CoId, eInc.JobTitle, 1, eInc.IdJob, 1, 1)
                                        Case cEnum.ExModifier.JobClass
                                            Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Post_Compensation, cEnum.ExFamily.Expense_Payment_Adjustment, eInc.CoId, eInc.JobTitle, 1, 1, eInc.IdJob, 1)
                                        Case cEnum.ExModifier.JobCategory
                                            Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Post_Compensation, cEnum.ExFamily.Expense_Payment_Adjustment, eInc.CoId, eInc.JobTitle, 1, 1, 1, eInc.IdJob)
                                    End Select

                                    Dim strAccount As String = Account.Account
                                    If IsNothing(strAccount) OrElse strAccount.Length = 0 Then
                                        exProfile.RecordMissingAccount(cEnum.ExCategory.Post_Compensation, cEnum.ExFamily.Expense_Payment_Adjustment, eInc.CoId)
                                        strAccount = ""
                                    End If
                                    fs.Write("""" & strAccount & """,")
                                    fs.Write(""""c & Format(PayrollCompensationRec.PayDate, strDateFormat) & """,")
                                    fs.Write(""""",")
                                    fs.Write(""""c & Format(eInc.Amount * i, "0.00") & """,")
                                    fs.Write(""""c & eInc.ItemTitle & """,")
                                    fs.Write(""""c & strCheckNum & """")
                                    If blnInclName Then
                                        fs.Write(",""" & CoRecipient.Name.FormattedAs(NameFormat) & """")
                                    Else
                                        fs.Write(",""" & CoRecipient.SSAN & """")
                                    End If
                                    fs.WriteLine()
                                End If
                            Next
                            _AdjustAL.Clear()

                            ' Same balancing as in the payroll section, except that taxes take the
                            ' place of deductions on the net pay side.
                            _PyNetPayTotal = _PyNetPayTotal + PayrollCompensationRec.NetPay
                            _PyNewNetPayTotal = _PyNewNetPayTotal + PayrollCompensationRec.NetPay

                            If _PyDedTotal <> _PyNetPayTotal Then
                                TotalAdjustment = _PyDedTotal - _PyNetPayTotal
                                TotalAdjustment = TotalAdjustment * -1
                            End If
                            'Adjustment for Deductions listed as an Income
                            If _PyDedTotal <> _PyNewDedTotal Or TotalAdjustment <> 0 Then
                                If intExpAcct = 1 Then
                                    fs.Write("""" & strNoJob & """,")
                                Else
                                    fs.Write("""" & strPaAdjustTitle & """,")
                                End If
                                Select Case _StoreBy
                                    Case cEnum.ExModifier.DepartmentCode
                                        Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Post_Compensation, cEnum.ExFamily.Expense_Payment_AdjustmentAmount, 1, strPaAdjustTitle, intExpAcct, 1, 1, 1)
                                    Case cEnum.ExModifier.JobCode
                                        Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Post_Compensation, cEnum.ExFamily.Expense_Payment_AdjustmentAmount, 1, strPaAdjustTitle, 1, intExpAcct, 1, 1)
                                    Case cEnum.ExModifier.JobClass
                                        Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Post_Compensation, cEnum.ExFamily.Expense_Payment_AdjustmentAmount, 1, strPaAdjustTitle, 1, 1, intExpAcct, 1)
                                    Case cEnum.ExModifier.JobCategory
                                        Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Post_Compensation, cEnum.ExFamily.Expense_Payment_AdjustmentAmount, 1, strPaAdjustTitle, 1, 1, 1, intExpAcct)
                                End Select

                                Dim strAccount As String = Account.Account
                                If IsNothing(strAccount) OrElse strAccount.Length = 0 Then
                                    strAccount = ""
                                    exProfile.RecordMissingAccount(cEnum.ExCategory.Post_Compensation, cEnum.ExFamily.Expense_Payment_AdjustmentAmount, 1)
                                End If
                                fs.Write("""" & strAccount & """,")
                                fs.Write(""""c & Format(PayrollCompensationRec.PayDate, strDateFormat) & """,")
                                fs.Write(""""c & Format(((_PyDedTotal - _PyNewDedTotal) + TotalAdjustment) * i, "0.00") & """,")
                                fs.Write(""""",")
                                fs.Write("""Adjustment"",")
                                fs.Write(""""c & strCheckNum & """")
                                If blnInclName Then
                                    fs.Write(",""" & CoRecipient.Name.FormattedAs(NameFormat) & """")
                                Else
                                    fs.Write(",""" & CoRecipient.SSAN & """")
                                End If
                                fs.WriteLine()
                            End If

                            ' Nonzero when the rounded tax pieces do not add back to the unsplit
                            ' taxes, or when zero factors kept a tax off the job rows.
                            If (_PyNetPayTotal <> _PyNewNetPayTotal) Then
                                'Export Adjustment
                                If intExpAcct = 1 Then
                                    fs.Write("""" & strNoJob & """,")
                                Else
                                    fs.Write("""" & strPaAdjustTitle & """,")
                                End If
                                Select Case _StoreBy
                                    Case cEnum.ExModifier.DepartmentCode
                                        Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Post_Compensation, cEnum.ExFamily.Expense_Payment_AdjustmentNetPay, 1, strPaAdjustTitle, intExpAcct, 1, 1, 1)
                                    Case cEnum.ExModifier.JobCode
                                        Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Post_Compensation, cEnum.ExFamily.Expense_Payment_AdjustmentNetPay, 1, strPaAdjustTitle, 1, intExpAcct, 1, 1)
                                    Case cEnum.ExModifier.JobClass
                                        Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Post_Compensation, cEnum.ExFamily.Expense_Payment_AdjustmentNetPay, 1, strPaAdjustTitle, 1, 1, intExpAcct, 1)
                                    Case cEnum.ExModifier.JobCategory
                                        Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Post_Compensation, cEnum.ExFamily.Expense_Payment_AdjustmentNetPay, 1, strPaAdjustTitle, 1, 1, 1, intExpAcct)
                                End Select
                                Dim strAccount As String = Account.Account
                                If IsNothing(strAccount) OrElse strAccount.Length = 0 Then
                                    strAccount = ""
                                    exProfile.RecordMissingAccount(cEnum.ExCategory.Post_Compensation, cEnum.ExFamily.Expense_Payment_AdjustmentNetPay, 1)
                                End If
                                fs.Write("""" & strAccount & """,")
                                fs.Write(""""c & Format(PayrollCompensationRec.PayDate, strDateFormat) & """,")
                                fs.Write(""""",")
                                fs.Write(""""c & Format((_PyNetPayTotal - _PyNewNetPayTotal) * i, "0.00") & """,")
                                fs.Write("""Adjustment"",")
                                fs.Write(""""c & strCheckNum & """")
                                If blnInclName Then
                                    fs.Write(",""" & CoRecipient.Name.FormattedAs(NameFormat) & """")
                                Else
                                    fs.Write(",""" & CoRecipient.SSAN & """")
                                End If
                                fs.WriteLine()
                            End If

                            _PyNetPayTotal = 0
                            _PyDedTotal = 0
                            _PyNewNetPayTotal = 0
                            _PyNewDedTotal = 0
                            TotalAdjustment = 0
                            TotalNewAdjustment = 0

                            'Export Net Pay
                            If PayrollCompensationRec.NetPay <> 0 Then
                                If intNetPayAcct = 1 Then
                                    fs.Write("""" & strNoJob & """,")
                                Else
                                    fs.Write("""" & strPaNetPayTitle & """,")
                                End If
                                Select Case _StoreBy
                                    Case cEnum.ExModifier.DepartmentCode
                                        Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Post_Compensation, cEnum.ExFamily.Expense_Payment_Pay, 1, strPaNetPayTitle, intNetPayAcct, 1, 1, 1)
                                    Case cEnum.ExModifier.JobCode
                                        Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Post_Compensation, cEnum.ExFamily.Expense_Payment_Pay, 1, strPaNetPayTitle, 1, intNetPayAcct, 1, 1)
                                    Case cEnum.ExModifier.JobClass
                                        Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Post_Compensation, cEnum.ExFamily.Expense_Payment_Pay, 1, strPaNetPayTitle, 1, 1, intNetPayAcct, 1)
                                    Case cEnum.ExModifier.JobCategory
                                        Account = New clsExAccount(cEnum.ExIdentifier.NineTen, cEnum.ExCategory.Post_Compensation, cEnum.ExFamily.Expense_Payment_Pay, 1, strPaNetPayTitle, 1, 1, 1, intNetPayAcct)
                                End Select

                                Dim strAccount As String = Account.Account
                                If IsNothing(strAccount) OrElse strAccount.Length = 0 Then
                                    exProfile.RecordMissingAccount(cEnum.ExCategory.Post_Compensation, cEnum.ExFamily.Expense_Payment_Pay, 1)
                                    strAccount = ""
                                End If
                                fs.Write("""" & strAccount & """,")
                                fs.Write(""""c & Format(PayrollCompensationRec.PayDate, strDateFormat) & """,")
                                fs.Write(""""",")
                                fs.Write(""""c & Format(PayrollCompensationRec.NetPay * i, "0.00") & """,")
                                fs.Write("""Net Pay"",")
                                fs.Write(""""c & strCheckNum & """")
                                If blnInclName Then
                                    fs.Write(",""" & CoRecipient.Name.FormattedAs(NameFormat) & """")
                                Else
                                    fs.Write(",""" & CoRecipient.SSAN & """")
                                End If
                                fs.WriteLine()
                            End If

                            ' The job factors are cleared last, after every line of the payment is
                            ' written.
                            _JbFactorAL.Clear()

                            ' Flags the payment only after all its lines are written.
                            Call PayrollCompensationRec.SetSwitch(cEnum.PySwitches.ExportedCaltanorSolutions, True)
                        End If
                    ElseIf PayrollCompensationRec.Status = cEnum.Status.Active Then
                        _ExLogType.PaSkipped = _ExLogType.PaSkipped + 1
                    End If
                Next

            Else 'include data
                _ExLogType.IsPaActive = False
            End If

            AppState.MainForm.ProgressEnd()

            ' Only active records count here, so a run that exported nothing but reversals still
            ' reports that nothing was found.
            If _ExLogType.PyCount = 0 And _ExLogType.PmtTaxCount = 0 And _ExLogType.PmtDedCount = 0 And _ExLogType.PaCount = 0 Then
                _ExLogType.Result = cEnum.ExResult.Warning
                _ExLogType.Reason = "There was nothing found to export."
            Else
                ' Success requires at least one active record exported in some section.
                _ExLogType.Result = cEnum.ExResult.Success
                _ExLogType.Reason = ""
            End If

            ' Missing accounts override the result to Halted, even though the file has been
            ' written and the records flagged. newSw stays True only when no deposit section ran,
            ' and only then is the dimension word put into the message.
            If exProfile.MissingAccountAL.Count > 0 Then
                ' Set after Success or Warning has been chosen, so a missing account replaces
                ' either of them.
                _ExLogType.Result = cEnum.ExResult.Halted
                If Not newSw Then
                    strULogic = ""
                Else
                    strULogic = " " & strULogic
                End If
                ' Example: in job code mode with no deposit section run, the message says that one
                ' or more of the job code account numbers were missing.
                _ExLogType.Reason = "However, one or more of the" & strULogic & " account numbers for the following items were missing:"
            End If

        Catch ioEx As IOException
            _ExLogType.Result = cEnum.ExResult.Fatal_Error
            _ExLogType.Reason = ioEx.Message
        Catch ex As Exception
            _ExLogType.Result = cEnum.ExResult.Fatal_Error
            _ExLogType.Reason = ex.Message
        Finally
            ' Runs on every path, so the file is closed, the missing list is attached and the
            ' cursor is restored even after an error.
            If Not IsNothing(fs) Then fs.Close()

            ' Set in the Finally block, so the report lists missing accounts found before a
            ' failure as well.
            _ExLogType.MissingAL = exProfile.MissingAccountAL

            ' The counters go back to their settings, also after a failure, so numbers already
            ' stored on records are not given out again by the next run.
            For intCkActIndex = 0 To lCkAct.GetUpperBound(0)
                exProfile.WriteSetting("Next Check Number: " & CStr(intCkActIndex), CStr(lCkAct(intCkActIndex)))
            Next

            ' Restored on every path, matching the wait cursor set before the Try block.
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Queues every income of a check that is not split by job under one entry. In department mode
    ''' that entry is the check's department; otherwise it is Id 1 with a no-job title. Its factor
    ''' is 1, or 0 when the incomes sum to 0.
    ''' </summary>
    Private Shared Sub DefaultDepartment(ByVal Payroll As PayCheck)
        Dim JbFactor As Decimal
        Dim TotalJbFactor As Decimal
        ' Payroll_New and Payroll refer to the same check, and both names are used below.
        Dim Payroll_New As PayCheck = Payroll
        TotalJbFactor = 0
        Dim olInput As PayrollIncome
        Dim JbFactorType As JbFactorType
        Dim eInc As RowDataType

        ' The job fields set next stay the same for every income, while Amount, CoId and ItemTitle
        ' are overwritten per income.
        eInc = Nothing
        Select Case _StoreBy
            Case cEnum.ExModifier.DepartmentCode
                eInc.IdEmRc = Payroll_New.IdEm
                ' Department mode uses the check's own department, so the row Id is that
                ' department's Id rather than 1.
                eInc.IdJob = Payroll.IdDp
                eInc.JobTitle = JobRecord.GetTitle(Payroll.IdDp, cEnum.JobType.Department)
            Case cEnum.ExModifier.JobCode
                eInc.IdEmRc = Payroll_New.IdEm
                ' An Id of 1 makes ExportPeriod write strNoJob in the job field. This title still
                ' goes to clsExAccount along with the Id.
                eInc.IdJob = 1
                eInc.JobTitle = "<No Job Code>"
            Case cEnum.ExModifier.JobClass
                eInc.IdEmRc = Payroll_New.IdEm
                eInc.IdJob = 1
                eInc.JobTitle = "<No Job Class>"
            Case cEnum.ExModifier.JobCategory
                eInc.IdEmRc = Payroll_New.IdEm
                eInc.IdJob = 1
                eInc.JobTitle = "<No Job Category>"
        End Select

        ' Every income is queued, zero amounts included. ExportPeriod drops zero rows only when
        ' writing.
        For Each olInput In Payroll_New.IncAL
            eInc.Amount = olInput.Amount
            eInc.CoId = olInput.IdCoInc
            eInc.ItemTitle = olInput.Title
            ' TotalJbFactor ends as the check gross, the sum of its incomes.
            TotalJbFactor = TotalJbFactor + eInc.Amount
            Call _ItemAL.Add(eInc)
            ' Nonmonetary items are queued again for the second amount column so they cancel their
            ' income line.
            If olInput.Amount <> 0 And olInput.NonMonetary Then
                _PyNewNetPayTotal = _PyNewNetPayTotal + eInc.Amount
                _PyNetPayTotal = _PyNetPayTotal + eInc.Amount
                _AdjustAL.Add(eInc)
            End If
        Next

        ' The same gross goes to both first-column totals, so this routine never causes an
        ' adjustment line on its own.
        _PyDedTotal = _PyDedTotal + TotalJbFactor
        _PyNewDedTotal = _PyNewDedTotal + TotalJbFactor

        ' Factor 1 gives DefaultDepartmentFinal the whole of each deduction for this single entry.
        ' Factor 0, when the check has no gross, leaves every deduction piece at 0.
        If TotalJbFactor = 0 Then
            JbFactor = 0
        Else
            JbFactor = 1
        End If


        ' relates the jbFactor to the JbFactor
        JbFactorType.IdJob = eInc.IdJob
        JbFactorType.JobTitle = eInc.JobTitle
        JbFactorType.JbFactor = JbFactor

        ' Exactly one entry per check, which DefaultDepartmentFinal applies to every deduction.
        _JbFactorAL.Add(JbFactorType)
    End Sub

    ''' <summary>
    ''' Queues every check income under the check's only job entry, taking the dimension Id from it;
    ''' department mode still uses the check's department. It reads JobEntries(0), so it needs
    ''' exactly one entry, which ExportPeriod checks before calling it.
    ''' </summary>
    Private Shared Sub SingleJbEmp(ByVal Payroll As PayCheck)
        Dim JbFactor As Decimal
        Dim TotalJbFactor As Decimal
        Dim Payroll_New As PayCheck = Payroll
        TotalJbFactor = 0
        Dim olInput As PayrollIncome
        ' The three dimension Ids of this entry feed job code, job class and job category mode, in
        ' that order.
        Dim eJb As PayrollJob = CType(Payroll.JobEntries(0), PayrollJob)
        Dim JbFactorType As JbFactorType
        Dim eInc As RowDataType

        eInc = Nothing
        Select Case _StoreBy
            Case cEnum.ExModifier.DepartmentCode
                eInc.IdEmRc = Payroll_New.IdEm
                ' Department mode ignores the job entry, so a check with one job gives the same
                ' rows as a check with none.
                eInc.IdJob = Payroll.IdDp
                eInc.JobTitle = JobRecord.GetTitle(Payroll.IdDp, cEnum.JobType.Department)
            Case cEnum.ExModifier.JobCode
                eInc.IdEmRc = Payroll_New.IdEm
                eInc.IdJob = eJb.Dimension1Id
                ' JobRecord.GetTitle is asked for the title of the chosen Id under the job code
                ' type. The class and category cases ask under their own types.
                eInc.JobTitle = JobRecord.GetTitle(eInc.IdJob, cEnum.JobType.JobCode)
            Case cEnum.ExModifier.JobClass
                eInc.IdEmRc = Payroll_New.IdEm
                eInc.IdJob = eJb.Dimension2Id
                eInc.JobTitle = JobRecord.GetTitle(eInc.IdJob, cEnum.JobType.JobClass)
            Case cEnum.ExModifier.JobCategory
                eInc.IdEmRc = Payroll_New.IdEm
                eInc.IdJob = eJb.Dimension3Id
                eInc.JobTitle = JobRecord.GetTitle(eInc.IdJob, cEnum.JobType.JobCategory)
        End Select

        ' Every income of the check is queued under its one job, so the rows match those of
        ' DefaultDepartment except for the dimension Id and title.
        For Each olInput In Payroll_New.IncAL
            eInc.Amount = olInput.Amount
            eInc.CoId = olInput.IdCoInc
            eInc.ItemTitle = olInput.Title
            TotalJbFactor = TotalJbFactor + eInc.Amount
            Call _ItemAL.Add(eInc)
            ' Gross is added to both sides item by item here, whereas DefaultDepartment adds the
            ' same total after its loop.
            _PyDedTotal = _PyDedTotal + eInc.Amount
            _PyNewDedTotal = _PyNewDedTotal + eInc.Amount

            If olInput.Amount <> 0 And olInput.NonMonetary Then
                _PyNewNetPayTotal = _PyNewNetPayTotal + eInc.Amount
                _PyNetPayTotal = _PyNetPayTotal + eInc.Amount
                _AdjustAL.Add(eInc)
            End If
        Next

        ' Same 1 or 0 rule as DefaultDepartment, decided by the gross summed in TotalJbFactor.
        If TotalJbFactor = 0 Then
            JbFactor = 0
        Else
            JbFactor = 1
        End If


        ' relates the jbFactor to the JbFactor
        JbFactorType.IdJob = eInc.IdJob
        JbFactorType.JobTitle = eInc.JobTitle
        JbFactorType.JbFactor = JbFactor

        _JbFactorAL.Add(JbFactorType)
    End Sub

    ''' <summary>
    ''' Spreads a multi-job paycheck over its jobs. Each job's share is JbFactor = job gross / check
    ''' gross, and it is stored in _JbFactorAL so DefaultDepartmentFinal can split every deduction
    ''' the same way. Example: a check gross of 1000.00 with jobs of 600.00 and 400.00 gives factors
    ''' 0.6 and 0.4, so a 50.00 deduction becomes 30.00 and 20.00. When the check gross is 0, every
    ''' factor is 0.
    ''' </summary>
    Private Shared Sub MultiJbEmp(ByVal Payroll As PayCheck)
        Dim JbFactor As Decimal
        Dim lTotalGross As Decimal
        Dim lTotalJbGross As Decimal
        Dim iPy As Integer
        Dim Payroll_New As PayCheck
        Dim ocInput As PayrollIncome = Nothing
        Payroll_New = Payroll
        lTotalGross = 0
        Dim olJb As PayrollJob
        Dim olJbInput As PayrollJobIncrement
        Dim JbFactorType As JbFactorType
        Dim eInc As RowDataType

        ' The check gross comes from the check's own incomes, not from the job entries. Job
        ' incomes are summed separately for each job below.
        For Each ocInput In Payroll_New.IncAL
            lTotalGross = lTotalGross + ocInput.Amount
        Next
        ' The whole check gross goes into _PyDedTotal once, while _PyNewDedTotal gets each job's
        ' gross at the end of each job. The two differ only when the job incomes don't add up to
        ' the check incomes, and ExportPeriod posts that difference on the adjustment line.
        _PyDedTotal = _PyDedTotal + lTotalGross

        ' In department mode every job entry gets the check's department, so that department
        ' receives the sum of all the shares.
        For iPy = 0 To Payroll_New.JobEntries.Count - 1
            ' Each job entry adds one factor entry, so a check with three jobs leaves three
            ' factors and each deduction is split three ways.
            olJb = CType(Payroll_New.JobEntries(iPy), PayrollJob)
            ' eInc is reset for each job so that fields from the previous job don't carry over.
            eInc = Nothing

            Select Case _StoreBy
                Case cEnum.ExModifier.DepartmentCode
                    eInc.IdEmRc = Payroll_New.IdEm
                    eInc.IdJob = Payroll_New.IdDp
                    eInc.JobTitle = JobRecord.GetTitle(Payroll_New.IdDp, cEnum.JobType.Department)
                Case cEnum.ExModifier.JobCode
                    eInc.IdEmRc = Payroll_New.IdEm
                    ' Dimension1Id feeds job code mode, Dimension2Id job class and Dimension3Id
                    ' job category, as in SingleJbEmp.
                    eInc.IdJob = olJb.Dimension1Id
                    eInc.JobTitle = JobRecord.GetTitle(eInc.IdJob, cEnum.JobType.JobCode)
                Case cEnum.ExModifier.JobClass
                    eInc.IdEmRc = Payroll_New.IdEm
                    eInc.IdJob = olJb.Dimension2Id
                    eInc.JobTitle = JobRecord.GetTitle(eInc.IdJob, cEnum.JobType.JobClass)
                Case cEnum.ExModifier.JobCategory
                    eInc.IdEmRc = Payroll_New.IdEm
                    eInc.IdJob = olJb.Dimension3Id
                    eInc.JobTitle = JobRecord.GetTitle(eInc.IdJob, cEnum.JobType.JobCategory)
            End Select

            ' Reset for each job so that each factor uses only that job's incomes.
            lTotalJbGross = 0
            ' Each job income is queued as its own row under this job, so the same income
            ' appearing in two jobs gives two rows.
            For Each olJbInput In olJb.JbIncAL
                eInc.Amount = olJbInput.Amount
                eInc.CoId = olJbInput.IdCoInc
                eInc.ItemTitle = olJbInput.Title
                lTotalJbGross = lTotalJbGross + eInc.Amount
                Call _ItemAL.Add(eInc)

                If olJbInput.Amount <> 0 And olJbInput.NonMonetary Then
                    _PyNewNetPayTotal = _PyNewNetPayTotal + eInc.Amount
                    _PyNetPayTotal = _PyNetPayTotal + eInc.Amount
                    _AdjustAL.Add(eInc)
                End If
            Next
            ' Job gross goes into _PyNewDedTotal as each job finishes. In the example above that
            ' is 600.00 and then 400.00, which match the 1000.00 already in _PyDedTotal.
            _PyNewDedTotal = _PyNewDedTotal + lTotalJbGross
            ' With a zero check gross every job gets factor 0, even a job whose own incomes are
            ' nonzero.
            If lTotalGross = 0 Then
                JbFactor = 0
            Else
                ' Decimal division, so the factor is kept unrounded here. Rounding happens per
                ' amount in DefaultDepartmentFinal.
                JbFactor = lTotalJbGross / lTotalGross
            End If


            ' relates the jbFactor to the JbFactor
            JbFactorType.IdJob = eInc.IdJob
            JbFactorType.JobTitle = eInc.JobTitle
            JbFactorType.JbFactor = JbFactor

            ' One entry per job, in JobEntries order.
            _JbFactorAL.Add(JbFactorType)
        Next
    End Sub

    ''' <summary>
    ''' Splits each deduction of the check across the entries of _JbFactorAL and queues the pieces.
    ''' Every piece goes to _AdjustDedAL. Employer-paid pieces also go to _AdjustJbAL, so they are
    ''' written once in each amount column. This must run after DefaultDepartment, SingleJbEmp or
    ''' MultiJbEmp, because it reads the factors they leave in _JbFactorAL. If that list is empty,
    ''' no pieces are queued.
    ''' </summary>
    Private Shared Sub DefaultDepartmentFinal(ByVal Payroll As PayCheck)
        Dim decAmt As Decimal
        Dim eJbFactor As JbFactorType
        Dim Payroll_New As PayCheck = Payroll
        Dim olDed As Deduction2
        ' Created once and reused. Each piece's fields are set again before it is queued.
        Dim eInc As RowDataType = Nothing

        ' Deductions are handled one at a time, and the pieces of each are queued job by job in
        ' factor order.
        For Each olDed In Payroll_New.DeductionItems
            ' get deduction amount
            If olDed.Calculation = 15 Then
                decAmt = PayCheck.GetDedRate(olDed, Payroll_New.PayDate)
            Else
                decAmt = olDed.Amount
            End If

            ' The unsplit amount goes into _PyNetPayTotal and the rounded pieces go into
            ' _PyNewNetPayTotal. Any cent lost to rounding shows as a difference between the two,
            ' which ExportPeriod posts as the net pay adjustment line. Example: 33.33 split by
            ' factors 0.5 and 0.5 gives two equal pieces of 16.665, each rounded to the cent. Two
            ' equal cent amounts cannot sum back to 33.33, whichever way the half cent goes.
            _PyNetPayTotal = _PyNetPayTotal + decAmt
            ' Only employer-paid deductions count toward _PyDedTotal, matching the extra
            ' first-column row they get through _AdjustJbAL.
            If olDed.Payer = cEnum.DedPayer.Employer Then _PyDedTotal = _PyDedTotal + decAmt

            ' determine expense deduction total
            eInc.IdEmRc = Payroll_New.IdEm
            ' The deduction's title and Id are set once per deduction and shared by all its
            ' pieces.
            eInc.ItemTitle = olDed.Title
            eInc.CoId = olDed.IdCoDed

            ' With an empty factor list the deduction still adds to _PyNetPayTotal, so its whole
            ' amount ends up on the net pay adjustment line.
            For Each eJbFactor In _JbFactorAL
                eInc.IdJob = eJbFactor.IdJob
                eInc.JobTitle = eJbFactor.JobTitle
                ' With factor 1 (single job or default entry) the piece is the whole amount. With
                ' factor 0 (zero gross) the piece is 0 and is never written, so the whole
                ' deduction ends up on the net pay adjustment line instead.
                eInc.Amount = cGen.Round(decAmt * eJbFactor.JbFactor, cEnum.Round.Cent)
                ' Every piece counts toward the second-column total, whoever pays the deduction.
                _PyNewNetPayTotal = _PyNewNetPayTotal + eInc.Amount
                ' RowDataType is a structure, so each Add boxes a copy. Reusing eInc for the next
                ' piece leaves rows already queued unchanged.
                _AdjustDedAL.Add(eInc)
                If olDed.Payer = cEnum.DedPayer.Employer Then
                    _PyNewDedTotal = _PyNewDedTotal + eInc.Amount
                    _AdjustJbAL.Add(eInc)
                End If
            Next

        Next
    End Sub


    ''' <summary>
    ''' Contractor payment version of DefaultDepartment: items come from Components, and the
    ''' recipient Id fills IdEmRc.
    ''' </summary>
    Private Shared Sub DefaultDepartment(ByVal ComprecLetter As PayRecord)
        Dim JbFactor As Decimal
        Dim TotalJbFactor As Decimal
        ' Both names refer to the same payment.
        Dim CompensationRec_Letter As PayRecord = ComprecLetter
        TotalJbFactor = 0
        Dim olInput As PayrollItem
        Dim JbFactorType As JbFactorType
        Dim eInc As RowDataType

        eInc = Nothing
        Select Case _StoreBy
            Case cEnum.ExModifier.DepartmentCode
                eInc.IdEmRc = CompensationRec_Letter.IdRc
                ' Department mode uses the payment's own department.
                eInc.IdJob = ComprecLetter.IdDp
                eInc.JobTitle = JobRecord.GetTitle(ComprecLetter.IdDp, cEnum.JobType.Department)
            Case cEnum.ExModifier.JobCode
                eInc.IdEmRc = CompensationRec_Letter.IdRc
                ' Id 1 means no job, and ExportPeriod writes it with strNoJob.
                eInc.IdJob = 1
                eInc.JobTitle = "<No Job Code>"
            Case cEnum.ExModifier.JobClass
                eInc.IdEmRc = CompensationRec_Letter.IdRc
                eInc.IdJob = 1
                eInc.JobTitle = "<No Job Class>"
            Case cEnum.ExModifier.JobCategory
                eInc.IdEmRc = CompensationRec_Letter.IdRc
                eInc.IdJob = 1
                eInc.JobTitle = "<No Job Category>"
        End Select

        ' Each component is queued whatever its amount. ExportPeriod skips the zero ones when
        ' writing.
        For Each olInput In CompensationRec_Letter.Components
            eInc.Amount = olInput.Amount
            ' The component Id becomes CoId for the Post_Compensation account lookup.
            eInc.CoId = olInput.IdCoCmp
            eInc.ItemTitle = olInput.Title
            TotalJbFactor = TotalJbFactor + eInc.Amount
            Call _ItemAL.Add(eInc)
            If olInput.Amount <> 0 And olInput.NonMonetary Then
                _PyNewNetPayTotal = _PyNewNetPayTotal + eInc.Amount
                _PyNetPayTotal = _PyNetPayTotal + eInc.Amount
                _AdjustAL.Add(eInc)
            End If
        Next

        ' The same total goes to both first-column totals, so this routine alone never triggers an
        ' adjustment line.
        _PyDedTotal = _PyDedTotal + TotalJbFactor
        _PyNewDedTotal = _PyNewDedTotal + TotalJbFactor

        ' The factor is 1 or 0, depending on whether the components sum to 0.
        If TotalJbFactor = 0 Then
            JbFactor = 0
        Else
            JbFactor = 1
        End If


        ' relates the jbFactor to the JbFactor
        JbFactorType.IdJob = eInc.IdJob
        JbFactorType.JobTitle = eInc.JobTitle
        JbFactorType.JbFactor = JbFactor

        _JbFactorAL.Add(JbFactorType)
    End Sub

    ''' <summary>
    ''' Contractor payment version of SingleJbEmp: the job entry carries IdJ1 to IdJ3, and Jobs must
    ''' hold exactly one entry.
    ''' </summary>
    Private Shared Sub SingleJbEmp(ByVal ComprecLetter As PayRecord)
        Dim JbFactor As Decimal
        Dim TotalJbFactor As Decimal
        Dim CompensationRec_Letter As PayRecord = ComprecLetter
        TotalJbFactor = 0
        Dim olInput As PayrollItem
        ' Jobs(0) is cast to PayJob. An empty Jobs list would throw here, which the caller rules
        ' out by checking the count first.
        Dim eJb As PayJob = CType(ComprecLetter.Jobs(0), PayJob)
        Dim JbFactorType As JbFactorType
        Dim eInc As RowDataType

        eInc = Nothing
        Select Case _StoreBy
            Case cEnum.ExModifier.DepartmentCode
                eInc.IdEmRc = CompensationRec_Letter.IdRc
                eInc.IdJob = ComprecLetter.IdDp
                eInc.JobTitle = JobRecord.GetTitle(ComprecLetter.IdDp, cEnum.JobType.Department)
            Case cEnum.ExModifier.JobCode
                eInc.IdEmRc = CompensationRec_Letter.IdRc
                ' IdJ1 feeds job code mode, IdJ2 job class and IdJ3 job category.
                eInc.IdJob = eJb.IdJ1
                eInc.JobTitle = JobRecord.GetTitle(eInc.IdJob, cEnum.JobType.JobCode)
            Case cEnum.ExModifier.JobClass
                eInc.IdEmRc = CompensationRec_Letter.IdRc
                eInc.IdJob = eJb.IdJ2
                eInc.JobTitle = JobRecord.GetTitle(eInc.IdJob, cEnum.JobType.JobClass)
            Case cEnum.ExModifier.JobCategory
                eInc.IdEmRc = CompensationRec_Letter.IdRc
                eInc.IdJob = eJb.IdJ3
                eInc.JobTitle = JobRecord.GetTitle(eInc.IdJob, cEnum.JobType.JobCategory)
        End Select

        For Each olInput In CompensationRec_Letter.Components
            eInc.Amount = olInput.Amount
            eInc.CoId = olInput.IdCoCmp
            eInc.ItemTitle = olInput.Title
            TotalJbFactor = TotalJbFactor + eInc.Amount
            Call _ItemAL.Add(eInc)
            ' Added per component, giving the same totals as DefaultDepartment.
            _PyDedTotal = _PyDedTotal + eInc.Amount
            _PyNewDedTotal = _PyNewDedTotal + eInc.Amount

            If olInput.Amount <> 0 And olInput.NonMonetary Then
                _PyNewNetPayTotal = _PyNewNetPayTotal + eInc.Amount
                _PyNetPayTotal = _PyNetPayTotal + eInc.Amount
                _AdjustAL.Add(eInc)
            End If
        Next

        ' Same 1 or 0 rule as the other single-entry routines.
        If TotalJbFactor = 0 Then
            JbFactor = 0
        Else
            JbFactor = 1
        End If


        ' relates the jbFactor to the JbFactor
        JbFactorType.IdJob = eInc.IdJob
        JbFactorType.JobTitle = eInc.JobTitle
        JbFactorType.JbFactor = JbFactor

        ' One entry for the payment's single job.
        _JbFactorAL.Add(JbFactorType)
    End Sub

    ''' <summary>
    ''' Contractor payment version of MultiJbEmp, with the same factor rule: job compensation /
    ''' total compensation, or 0 when the total is 0.
    ''' </summary>
    Private Shared Sub MultiJbEmp(ByVal ComprecLetter As PayRecord)
        Dim JbFactor As Decimal
        Dim lTotalGross As Decimal
        Dim lTotalJbGross As Decimal
        Dim iPy As Integer
        Dim CompensationRec_Letter As PayRecord
        Dim ocCmp As PayrollItem = Nothing
        CompensationRec_Letter = ComprecLetter
        lTotalGross = 0
        Dim olJb As PayJob
        Dim olJbInput As PayJobComponent
        Dim JbFactorType As JbFactorType
        Dim eInc As RowDataType

        ' The payment total comes from its Components, not from the jobs.
        For Each ocCmp In CompensationRec_Letter.Components
            lTotalGross = lTotalGross + ocCmp.Amount
        Next
        ' Added once, while _PyNewDedTotal gets each job's total as that job finishes.
        _PyDedTotal = _PyDedTotal + lTotalGross

        ' One factor entry per job, in Jobs order.
        For iPy = 0 To CompensationRec_Letter.Jobs.Count - 1
            olJb = CType(CompensationRec_Letter.Jobs(iPy), PayJob)
            eInc = Nothing

            Select Case _StoreBy
                Case cEnum.ExModifier.DepartmentCode
                    eInc.IdEmRc = CompensationRec_Letter.IdRc
                    ' Department mode puts every job under the payment's department, which then
                    ' receives all the shares.
                    eInc.IdJob = CompensationRec_Letter.IdDp
                    eInc.JobTitle = JobRecord.GetTitle(CompensationRec_Letter.IdDp, cEnum.JobType.Department)
                Case cEnum.ExModifier.JobCode
                    eInc.IdEmRc = CompensationRec_Letter.IdRc
                    eInc.IdJob = olJb.IdJ1
                    eInc.JobTitle = JobRecord.GetTitle(eInc.IdJob, cEnum.JobType.JobCode)
                Case cEnum.ExModifier.JobClass
                    eInc.IdEmRc = CompensationRec_Letter.IdRc
                    eInc.IdJob = olJb.IdJ2
                    eInc.JobTitle = JobRecord.GetTitle(eInc.IdJob, cEnum.JobType.JobClass)
                Case cEnum.ExModifier.JobCategory
                    eInc.IdEmRc = CompensationRec_Letter.IdRc
                    eInc.IdJob = olJb.IdJ3
                    eInc.JobTitle = JobRecord.GetTitle(eInc.IdJob, cEnum.JobType.JobCategory)
            End Select

            lTotalJbGross = 0
            ' Each job's components come from its JbCmpAL and are queued as their own rows.
            For Each olJbInput In olJb.JbCmpAL
                eInc.Amount = olJbInput.Amount
                eInc.CoId = olJbInput.IdCoCmp
                eInc.ItemTitle = olJbInput.Title
                lTotalJbGross = lTotalJbGross + eInc.Amount
                Call _ItemAL.Add(eInc)

                If olJbInput.Amount <> 0 And olJbInput.NonMonetary Then
                    _PyNewNetPayTotal = _PyNewNetPayTotal + eInc.Amount
                    _PyNetPayTotal = _PyNetPayTotal + eInc.Amount
                    _AdjustAL.Add(eInc)
                End If
            Next
            ' The job total is added as each job finishes.
            _PyNewDedTotal = _PyNewDedTotal + lTotalJbGross
            If lTotalGross = 0 Then
                JbFactor = 0
            Else
                ' Example: components of 900.00 with jobs of 300.00 and 600.00 give factors of one
                ' third and two thirds. A 100.00 tax then splits into 33.33 and 66.67, which add
                ' back to 100.00.
                JbFactor = lTotalJbGross / lTotalGross
            End If


            ' relates the jbFactor to the JbFactor
            JbFactorType.IdJob = eInc.IdJob
            JbFactorType.JobTitle = eInc.JobTitle
            JbFactorType.JbFactor = JbFactor

            _JbFactorAL.Add(JbFactorType)
        Next
    End Sub

    ''' <summary>
    ''' Contractor payment version: splits each tax line of the payment by the job factors into
    ''' _AdjustDedAL only. Taxes count toward the net pay totals alone; nothing is added to
    ''' _PyDedTotal or _AdjustJbAL, so no first-column tax rows are written.
    ''' </summary>
    Private Shared Sub DefaultDepartmentFinal(ByVal Payroll As PayRecord)
        Dim eJbFactor As JbFactorType
        Dim CompensationRec_Letter As PayRecord = Payroll
        Dim ocTax As TaxLine2
        Dim eInc As RowDataType = Nothing

        ' Each tax line is split across the factors in turn.
        For Each ocTax In CompensationRec_Letter.Taxes
            ' The unsplit tax goes into _PyNetPayTotal and the rounded pieces below go into
            ' _PyNewNetPayTotal, so a rounding cent shows up as the net pay adjustment line.
            _PyNetPayTotal = _PyNetPayTotal + ocTax.Amount
            eInc.IdEmRc = CompensationRec_Letter.IdRc
            eInc.ItemTitle = ocTax.Title
            eInc.CoId = ocTax.IdCoTax
            For Each eJbFactor In _JbFactorAL
                eInc.IdJob = eJbFactor.IdJob
                eInc.JobTitle = eJbFactor.JobTitle
                ' When every factor is 0, because the compensation sums to 0, each piece is 0.00
                ' and is not written. The whole tax then reaches the file only through the net pay
                ' adjustment line.
                eInc.Amount = cGen.Round(ocTax.Amount * eJbFactor.JbFactor, cEnum.Round.Cent)
                _PyNewNetPayTotal = _PyNewNetPayTotal + eInc.Amount
                ' Queued for the second amount column only.
                _AdjustDedAL.Add(eInc)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Shows the log of the most recent ExportPeriod call. Before any call the log holds default
    ''' values.
    ''' </summary>
    Public Shared Sub ShowReport()
        ' Reads _ExLogType as ExportPeriod left it, including the MissingAL list set in its
        ' Finally block.
        Dim objExLogReport As New ExportLogReport(_ExLogType)
        Call objExLogReport.Export()
    End Sub

#End Region

End Class

#End Region

End Namespace
