' Exports payroll checks, tax deposits, deduction payments and 1099 pay records whose dates fall
' in a range to a single fixed-width text file, then marks each exported item with its ExportToGL
' switch. WriteExportFile first builds one bucket per aJ1 store. It then runs up to four sections
' in a fixed order, each switched on by a profile setting. Checks and pay records are spread
' across stores by job, with deductions or taxes split by each store's share of pay before a net
' payable credit is written per store. Tax and deduction payments all go to store 1. Account names
' come from the export profile, which also gathers missing ones, and counts, result and reason go
' into the shared log that ShowReport displays.
Imports RenbeTix.Support

Namespace RenbeTix
''' <summary>
''' Writes a fixed-width general-ledger file covering payroll checks, tax deposits, deduction
''' payments and 1099 pay records, flags each exported item, and keeps a log for ShowReport.
''' </summary>
Public Class clsEX_CompUFloor

    ''' <summary>
    ''' Per-store accumulator for one check or pay record. Amount holds monetary pay plus
    ''' employee-paid deduction shares. NonMonetaryAmount holds what is subtracted from the
    ''' liability. Share is Amount over total pay, fixed before any deductions are added.
    ''' </summary>
    Private Class ExportBucket
        ''' <summary>
        ''' Written at columns 2-5 of every line for this store. It is set once per run, from aJ1
        ''' or, for bucket 1, from the Store Number setting, and the per-item zeroing never touches
        ''' it, so codes persist across every item and section.
        ''' </summary>
        Public StoreCode As String
        ''' <summary>
        ''' Zeroed before each check or pay record and then built up by that item's pay lines. It is
        ''' the amount from which NonMonetaryAmount is subtracted to give the store's payable
        ''' credit.
        ''' </summary>
        Public Amount As Decimal
        ''' <summary>
        ''' Besides nonmonetary pay, it takes every deduction portion of a check, whatever the
        ''' payer, and every tax portion of a pay record. All of it lowers the payable credit.
        ''' </summary>
        Public NonMonetaryAmount As Decimal
        ''' <summary>
        ''' Stays 0 when the item's total pay is zero or negative. Only stores whose Share is above
        ''' 0 receive deduction, withholding or tax lines.
        ''' </summary>
        Public Share As Decimal
    End Class

    ''' <summary>
    ''' Shared, so each run replaces the previous log, and ShowReport always shows the latest one.
    ''' </summary>
    Private Shared ExportLog As Reports.ExportLogReport.ExLogType

    '-- Export Payrolls, Tax and Deduction Payments
    Friend Shared Sub WriteExportFile(ex As Reports.ExportProfile, ByVal BeginDate As Date, ByVal EndDate As Date)
        Dim cn As OleDb.OleDbCommand
        Dim da As OleDb.OleDbDataAdapter
        Dim dr As OleDb.OleDbDataReader
        Dim dt As System.Data.DataTable
        Dim Row As System.Data.DataRow
        Dim Counter As Integer
        Dim IncludeAll As Boolean
        Dim FileOpened As Boolean = False
        ' One array serves both the payroll and the 1099 sections. Buckets are created once from
        ' aJ1 and afterwards only zeroed, never replaced.
        Dim StoreByNumber(0) As ExportBucket
        Dim CompNo As String
        Dim InAmount As Decimal
        Dim AmountTotal As Decimal
        Dim Temp As String
        Dim Reference As String
        Dim IDField As Integer
        Dim sr As IO.StreamWriter = Nothing

        Dim PmtTax As Reports.TaxDeposit
        Dim Dpo As Reports.DpoRecord
        Dim Pa As Reports.PayRecord

        Dim PyJInc As Reports.PayCheck
        Dim PyJb As Reports.PayrollJob
        Dim PyJc As Reports.PayrollJobIncrement
        Dim PyInc As Reports.PayrollIncome
        Dim PyDed As Reports.Deduction2

        Dim PaJb As Reports.PayJob
        Dim PaJcp As Reports.PayJobComponent
        Dim PaCmp As Reports.PayrollItem
        Dim PaTax As Reports.TaxLine2

        Dim TxLin As Reports.PaymentLine

        ' The Finally block restores the default cursor, so the wait cursor ends whether the run
        ' succeeds, aborts or throws.
        Cursor.Current = Cursors.WaitCursor
        ' Every counter is reset so the log reflects only this run.
        ExportLog = New Reports.ExportLogReport.ExLogType
        ExportLog.ExportName = "Export to: " & ex.Title
        ExportLog.DateStart = BeginDate
        ExportLog.DateEnd = EndDate
        ExportLog.IdCkAct = 0
        ' Each Is...Active flag turns True only inside a section whose setting switched it on, so
        ' the log can tell a section that was off from one that found nothing.
        ExportLog.IsPyActive = False
        ExportLog.PyCount = 0
        ExportLog.PyReversed = 0
        ExportLog.PySkipped = 0
        ExportLog.IsPmtTaxActive = False
        ExportLog.PmtTaxCount = 0
        ExportLog.PmtTaxReversed = 0
        ExportLog.PmtTaxSkipped = 0
        ExportLog.IsPmtDedActive = False
        ExportLog.PmtDedCount = 0
        ExportLog.PmtDedReversed = 0
        ExportLog.PmtDedSkipped = 0
        ExportLog.IsPaActive = False
        ExportLog.PaCount = 0
        ExportLog.PaReversed = 0
        ExportLog.PaSkipped = 0

        ' Cleared so that missing accounts from an earlier run cannot turn this run into Warnings.
        ex.MissingAccountAL.Clear()

        ' A single command object serves the aJ1 reader and all four section queries. Its
        ' CommandText and Parameters are replaced before each use.
        cn = New OleDb.OleDbCommand
        ' ExecuteReader on the aJ1 query needs this connection already open. The adapters' Fill
        ' calls would open and close a closed connection themselves, but the reader would not.
        cn.Connection = Reports.AppState.Company.Connection

        ' The setting string converts implicitly to Boolean: "0" is False and any other number is
        ' True. Text that is neither a number nor True/False throws.
        IncludeAll = ex.ReadSetting("Include All Items", "0")

        Try
            Dim RecEnd As Integer
            ' RecEnd is the last column index. Every line is cut to RecEnd + 1 = 88 characters,
            ' which trims the four trailing spaces to three. If the fields came out short, the
            ' padding would be null characters, not spaces.
            RecEnd = 87

            '-- Export Payrolls --
            FileOpened = False
            CompNo = ex.ReadSetting("Export File", "")
            ' CompNo holds the output path only until the writer exists, then is reassigned to the
            ' company number. StreamWriter overwrites an existing file at this path. FileOpened
            ' turns True only after the constructor succeeds.
            sr = New System.IO.StreamWriter(CompNo)
            FileOpened = True
            ' Buckets are indexed by aJ1 Id. A bucket is created only when an Id exceeds the
            ' current upper bound, so ORDER BY Id is what gives each ascending Id its own bucket.
            ' Ids that are skipped leave Nothing slots, which is why every loop tests IsNothing.
            ' Slot 0 starts as Nothing, and every loop starts at 1.
            cn.CommandText = "SELECT Id, Abbreviation FROM aJ1 ORDER BY Id"
            dr = cn.ExecuteReader
            While dr.Read
                IDField = CType(dr("Id"), Integer)
                ' An Id of 0 is not above the initial bound, so its slot stays Nothing and the
                ' StoreCode assignment below throws. Example of a gap: Ids 1, 2 and 5 give bounds
                ' 0 to 5 with slots 0, 3 and 4 left Nothing.
                If IDField > StoreByNumber.GetUpperBound(0) Then
                    ReDim Preserve StoreByNumber(IDField)
                    StoreByNumber(IDField) = New ExportBucket
                End If
                ' "12" becomes "0012". A longer abbreviation is not cut and shifts later columns.
                StoreByNumber(IDField).StoreCode = CType(dr("Abbreviation"), String).PadLeft(4, "0"c)
            End While
            ' The reader must be closed before the same command and connection run the next query.
            dr.Close()

            ' Store 1 receives every line not tied to a job: pay without jobs, and all tax deposit
            ' and deduction payment lines. Its code comes from the "Store Number" setting,
            ' replacing the abbreviation read from aJ1. StoreByNumber(1) must exist at this point.
            StoreByNumber(1).StoreCode = ex.ReadSetting("Store Number", "1").PadLeft(4, "0"c)

            ' "1" becomes "01". A longer value is not cut and shifts every later column.
            CompNo = ex.ReadSetting("Company Number", "1").PadLeft(2, "0"c)

            ' Parsed the same way as IncludeAll. This is the only section whose default is "1";
            ' the other three sections pass "0".
            If ex.ReadSetting("Include Payroll", "1") Then
                ExportLog.IsPyActive = True
                ' Only checks in Calculated status with a PayDate in the range are read, and
                ' BETWEEN includes both ends. Ordering by PayDate, then ListPosition, groups the
                ' file by pay date and, within a date, by the employee's list position.
                cn.CommandText = "SELECT aPy.Id " &
                    "FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm " &
                    "WHERE PayDate BETWEEN ? AND ? " &
                    "AND aPy.Status = " & cEnum.PyStatus.Calculated & " " &
                    "ORDER BY aPy.PayDate, aEm.ListPosition"
                ' OleDb binds parameters by position, not by name, so BeginDate must be added
                ' before EndDate to match the two ? marks. Clear is needed because one command
                ' object is reused for every query.
                cn.Parameters.Clear()
                cn.Parameters.Add("BeginDate", OleDb.OleDbType.Date).Value = BeginDate
                cn.Parameters.Add("EndDate", OleDb.OleDbType.Date).Value = EndDate
                ' A new adapter and table are made for each section. Fill loads every Id before
                ' the loop starts, so the progress maximum is known and no reader stays open while
                ' each item loads.
                da = New OleDb.OleDbDataAdapter
                da.SelectCommand = cn
                dt = New System.Data.DataTable
                da.Fill(dt)
                ' The maximum counts every row, skipped ones included, because Counter advances
                ' before the ExportToGL test.
                Reports.AppState.MainForm.ProgressStart("Exporting Payroll Data:", dt.Rows.Count)
                Counter = 0
                For Each Row In dt.Rows
                    Counter += 1
                    Reports.AppState.MainForm.ProgressUpdate(Counter, "")
                    PyJInc = New Reports.PayCheck(CType(Row("Id"), Integer), False)
                    ' With Include All set, checks already flagged ExportToGL are written again;
                    ' otherwise only unflagged checks are written. SetSwitch below flags each
                    ' exported check so later runs skip it.
                    If IncludeAll Or Not cGen.BitCheck(PyJInc.Switches, cEnum.PySwitches.ExportToGL) Then
                        ' Counts exported checks, not lines. A check with no nonzero pay still
                        ' counts and still gets flagged.
                        ExportLog.PyCount += 1
                        ' The 20-character reference is the period's begin and end dates in
                        ' MM/dd/yyyy, placed back to back.
                        Reference = Format(PyJInc.BeginDate, "MM/dd/yyyy") & Format(PyJInc.EndDate, "MM/dd/yyyy")
                        '--Clear the number storage
                        For IDField = 1 To StoreByNumber.GetUpperBound(0)
                            If Not IsNothing(StoreByNumber(IDField)) Then
                                StoreByNumber(IDField).NonMonetaryAmount = 0
                                StoreByNumber(IDField).Amount = 0
                                StoreByNumber(IDField).Share = 0
                            End If
                        Next
                        ' AmountTotal gathers only the nonzero pay amounts added below,
                        ' nonmonetary ones included. It is the divisor for every store's Share.
                        AmountTotal = 0
                        '--Sum Amounts and Nonmonetaries by store number
                        If PyJInc.PayByJob Then
                            PyJInc.LoadJobs(False)
                            For Each PyJb In PyJInc.JobEntries
                                '-- Monetary --
                                For Each PyJc In PyJb.JbIncAL
                                    If PyJc.Amount <> 0 Then
                                        ' Dimension1Id is used directly as the array index. It
                                        ' must be an aJ1 Id that produced a bucket; any other
                                        ' value throws, and the run ends in Error.
                                        StoreByNumber(PyJb.Dimension1Id).Amount += PyJc.Amount
                                        AmountTotal += PyJc.Amount
                                        ' The lookup passes the IdCoInc identifier, the Income
                                        ' category, the Monetary family and this line's IdCoInc. A
                                        ' result of Nothing or empty counts as missing, and the
                                        ' line is still written with a blank account field.
                                        Temp = ex.LoadAccountName(cEnum.ExIdentifier.IdCoInc,
                                              cEnum.ExCategory.Income,
                                              cEnum.ExFamily.Monetary,
                                              PyJc.IdCoInc)
                                        If IsNothing(Temp) OrElse Temp.Length = 0 Then
                                            ex.RecordMissingAccount(cEnum.ExCategory.Income, cEnum.ExFamily.Monetary, PyJc.IdCoInc)
                                            Temp = ""
                                        End If
                                        ' A missing account leaves five spaces in the field, and
                                        ' "ABC" becomes "ABC  ". A name longer than 5 characters
                                        ' shifts later columns.
                                        Temp = Temp.PadRight(5, " ")
                                        ' Each record is 88 characters: company 0-1, store 2-5,
                                        ' date 6-15, account 16-20, charge 21-30, credit 31-40,
                                        ' run date 41-50, reference 51-70, lot 71-80, "*EOL"
                                        ' 81-84, then spaces. Every Insert lands at the current
                                        ' end, so the fields must be added in this order and each
                                        ' must fill its width exactly. A longer value pushes every
                                        ' later column right. A shorter one makes the next Insert
                                        ' index pass the end and throw. The format "0000000.00"
                                        ' gives exactly 10 characters only from 0 to 9,999,999.99,
                                        ' so 1234.5 becomes "0001234.50"; a negative amount gains
                                        ' a leading minus.
                                        With New System.Text.StringBuilder
                                            .Insert(0, CompNo)
                                            .Insert(2, StoreByNumber(PyJb.Dimension1Id).StoreCode)
                                            .Insert(6, Format(PyJInc.PayDate, "MM/dd/yyyy")) 'Date
                                            .Insert(16, Temp) 'Account
                                            .Insert(21, Format(PyJc.Amount, "0000000.00")) 'Charge
                                            .Insert(31, Space(10)) 'Credits
                                            ' Now is read again for each line, so a run that
                                            ' crosses midnight can write two different run dates.
                                            .Insert(41, Format(Now, "MM/dd/yyyy")) 'Current Date
                                            .Insert(51, Reference) 'Reference Number (2 dates)
                                            .Insert(71, Space(10)) 'Lot Number
                                            .Insert(81, "*EOL")
                                            .Insert(85, Space(4))
                                            .Length = RecEnd + 1
                                            ' WriteLine appends the writer's newline, so each
                                            ' record on disk is the 88 characters followed by a
                                            ' line ending.
                                            sr.WriteLine(CType(.ToString, String))
                                        End With
                                    End If
                                    '-- Nonmonetary --
                                    If PyJc.NonMonetary Then
                                        ' A nonmonetary line whose amount is zero skips the charge
                                        ' above but still writes a credit of 0000000.00 here.
                                        StoreByNumber(PyJb.Dimension1Id).NonMonetaryAmount += PyJc.Amount
                                        Temp = ex.LoadAccountName(cEnum.ExIdentifier.IdCoInc,
                                              cEnum.ExCategory.Income,
                                              cEnum.ExFamily.NonMonetary,
                                              PyJc.IdCoInc)
                                        If IsNothing(Temp) OrElse Temp.Length = 0 Then
                                            ex.RecordMissingAccount(cEnum.ExCategory.Income, cEnum.ExFamily.NonMonetary, PyJc.IdCoInc)
                                            Temp = ""
                                        End If
                                        Temp = Temp.PadRight(5, " ")
                                        With New System.Text.StringBuilder
                                            .Insert(0, CompNo)
                                            .Insert(2, StoreByNumber(PyJb.Dimension1Id).StoreCode)
                                            .Insert(6, Format(PyJInc.PayDate, "MM/dd/yyyy")) 'Date
                                            .Insert(16, Temp) 'Account
                                            .Insert(21, Space(10)) 'Charge
                                            .Insert(31, Format(PyJc.Amount, "0000000.00")) 'Credits
                                            .Insert(41, Format(Now, "MM/dd/yyyy")) 'Current Date
                                            .Insert(51, Reference) 'Reference Number (2 dates)
                                            .Insert(71, Space(10)) 'Lot Number
                                            .Insert(81, "*EOL")
                                            .Insert(85, Space(4))
                                            .Length = RecEnd + 1
                                            sr.WriteLine(CType(.ToString, String))
                                        End With
                                    End If
                                Next
                            Next
                        Else
                            ' Without jobs, IncAL is read directly and every line goes to store 1
                            ' under the Store Number code. This branch has no nonmonetary test, so
                            ' nothing is credited as nonmonetary and NonMonetaryAmount stays 0
                            ' until deductions are added.
                            For Each PyInc In PyJInc.IncAL
                                If PyInc.Amount <> 0 Then
                                    StoreByNumber(1).Amount += PyInc.Amount
                                    AmountTotal += PyInc.Amount
                                    Temp = ex.LoadAccountName(cEnum.ExIdentifier.IdCoInc,
                                          cEnum.ExCategory.Income,
                                          cEnum.ExFamily.Monetary,
                                          PyInc.IdCoInc)
                                    If IsNothing(Temp) OrElse Temp.Length = 0 Then
                                        ex.RecordMissingAccount(cEnum.ExCategory.Income, cEnum.ExFamily.Monetary, PyInc.IdCoInc)
                                        Temp = ""
                                    End If
                                    Temp = Temp.PadRight(5, " ")
                                    With New System.Text.StringBuilder
                                        .Insert(0, CompNo)
                                        .Insert(2, StoreByNumber(1).StoreCode)
                                        .Insert(6, Format(PyJInc.PayDate, "MM/dd/yyyy")) 'Date
                                        .Insert(16, Temp) 'Account
                                        .Insert(21, Format(PyInc.Amount, "0000000.00")) 'Charge
                                        .Insert(31, Space(10)) 'Credits
                                        .Insert(41, Format(Now, "MM/dd/yyyy")) 'Current Date
                                        .Insert(51, Reference) 'Reference Number (2 dates)
                                        .Insert(71, Space(10)) 'Lot Number
                                        .Insert(81, "*EOL")
                                        .Insert(85, Space(4))
                                        .Length = RecEnd + 1
                                        sr.WriteLine(CType(.ToString, String))
                                    End With
                                End If
                            Next
                        End If
                        '--Find the share
                        For IDField = 1 To StoreByNumber.GetUpperBound(0)
                            If Not IsNothing(StoreByNumber(IDField)) Then
                                ' With zero or negative total pay every Share is 0. The Share > 0
                                ' tests below then write no deduction or withholding lines for
                                ' this check, but the payable lines are still written.
                                If AmountTotal > 0 Then
                                    StoreByNumber(IDField).Share = StoreByNumber(IDField).Amount / AmountTotal
                                Else
                                    StoreByNumber(IDField).Share = 0
                                End If
                            End If
                        Next
                        '--Record Deductions portioned by store
                        For Each PyDed In PyJInc.DeductionItems
                            ' Only employee-paid deductions pass here. Each store with a positive
                            ' Share gets a charge line under the Ded family, and its Amount grows
                            ' by that portion, which offsets the same portion added to
                            ' NonMonetaryAmount in the next pass.
                            If PyDed.Payer = cEnum.DedPayer.Employee Then
                                For IDField = 1 To StoreByNumber.GetUpperBound(0)
                                    If Not IsNothing(StoreByNumber(IDField)) AndAlso
                                                          (StoreByNumber(IDField).Share > 0 And
                                                          PyDed.Amount <> 0) Then
                                        ' Example: a 50 deduction with shares 0.6 and 0.4 gives 30
                                        ' and 20 before cGen.Round. Each portion is rounded on its
                                        ' own, so the written portions need not add back exactly
                                        ' to the deduction.
                                        InAmount = cGen.Round(PyDed.Amount * StoreByNumber(IDField).Share, cEnum.Round.Dollar)
                                        StoreByNumber(IDField).Amount += InAmount
                                        Temp = ex.LoadAccountName(cEnum.ExIdentifier.IdCoInc,
                                              cEnum.ExCategory.Income,
                                              cEnum.ExFamily.Ded,
                                              PyDed.IdCoDed)
                                        If IsNothing(Temp) OrElse Temp.Length = 0 Then
                                            ex.RecordMissingAccount(cEnum.ExCategory.Income, cEnum.ExFamily.Ded, PyDed.IdCoDed)
                                            Temp = ""
                                        End If
                                        Temp = Temp.PadRight(5, " ")
                                        With New System.Text.StringBuilder
                                            .Insert(0, CompNo)
                                            .Insert(2, StoreByNumber(IDField).StoreCode)
                                            .Insert(6, Format(PyJInc.PayDate, "MM/dd/yyyy")) 'Date
                                            .Insert(16, Temp) 'Account
                                            .Insert(21, Format(InAmount, "0000000.00")) 'Charge
                                            .Insert(31, Space(10)) 'Credits
                                            .Insert(41, Format(Now, "MM/dd/yyyy")) 'Current Date
                                            .Insert(51, Reference) 'Reference Number (2 dates)
                                            .Insert(71, Space(10)) 'Lot Number
                                            .Insert(81, "*EOL")
                                            .Insert(85, Space(4))
                                            .Length = RecEnd + 1
                                            sr.WriteLine(CType(.ToString, String))
                                        End With
                                    End If
                                Next
                            End If
                        Next

                        '--Record Deductions
                        For Each PyDed In PyJInc.DeductionItems
                            ' This pass covers every deduction, whatever its payer. Each
                            ' positive-share store's portion goes to NonMonetaryAmount and is
                            ' written under the Withholding family. Example, one store with 1000
                            ' pay, an employee deduction of 50 and an employer-paid one of 30:
                            ' Amount becomes 1050 and NonMonetaryAmount 80, so the payable credit
                            ' is 970.
                            For IDField = 1 To StoreByNumber.GetUpperBound(0)
                                If Not IsNothing(StoreByNumber(IDField)) AndAlso
                                                      (StoreByNumber(IDField).Share > 0 And
                                                      PyDed.Amount <> 0) Then
                                    InAmount = cGen.Round(PyDed.Amount * StoreByNumber(IDField).Share, cEnum.Round.Dollar)
                                    StoreByNumber(IDField).NonMonetaryAmount += InAmount
                                    Temp = ex.LoadAccountName(cEnum.ExIdentifier.IdCoInc,
                                          cEnum.ExCategory.Income,
                                          cEnum.ExFamily.Withholding,
                                          PyDed.IdCoDed)
                                    If IsNothing(Temp) OrElse Temp.Length = 0 Then
                                        ex.RecordMissingAccount(cEnum.ExCategory.Income, cEnum.ExFamily.Withholding, PyDed.IdCoDed)
                                        Temp = ""
                                    End If
                                    Temp = Temp.PadRight(5, " ")
                                    With New System.Text.StringBuilder
                                        .Insert(0, CompNo)
                                        .Insert(2, StoreByNumber(IDField).StoreCode)
                                        .Insert(6, Format(PyJInc.PayDate, "MM/dd/yyyy")) 'Date
                                        .Insert(16, Temp) 'Account
                                        ' A negative share is written as a charge of its absolute
                                        ' value, and zero or positive goes to credits. Example:
                                        ' -12.00 becomes the charge 0000012.00.
                                        If InAmount < 0 Then
                                            .Insert(21, Format(Math.Abs(InAmount), "0000000.00")) 'Charge
                                            .Insert(31, Space(10)) 'Credits
                                        Else
                                            .Insert(21, Space(10)) 'Charge
                                            .Insert(31, Format(InAmount, "0000000.00")) 'Credits
                                        End If
                                        .Insert(41, Format(Now, "MM/dd/yyyy")) 'Current Date
                                        .Insert(51, Reference) 'Reference Number (2 dates)
                                        .Insert(71, Space(10)) 'Lot Number
                                        .Insert(81, "*EOL")
                                        .Insert(85, Space(4))
                                        .Length = RecEnd + 1
                                        sr.WriteLine(CType(.ToString, String))
                                    End With
                                End If
                            Next
                        Next

                        '--Record Liabilities
                        For IDField = 1 To StoreByNumber.GetUpperBound(0)
                            If Not IsNothing(StoreByNumber(IDField)) Then
                                ' Net payable per store is Amount minus NonMonetaryAmount.
                                ' Example: Amount 1000 and NonMonetaryAmount 150 give a credit of
                                ' 850. Stores whose difference is zero get no line. Every store
                                ' uses the Payable account looked up with the fixed id 1.
                                InAmount = StoreByNumber(IDField).Amount - StoreByNumber(IDField).NonMonetaryAmount
                                ' Only a zero difference is skipped. A negative one is still
                                ' written in the credit column, with its minus sign.
                                If InAmount <> 0 Then
                                    Temp = ex.LoadAccountName(cEnum.ExIdentifier.IdCoInc,
                                            cEnum.ExCategory.Income,
                                            cEnum.ExFamily.Payable,
                                            1)
                                    If IsNothing(Temp) OrElse Temp.Length = 0 Then
                                        ex.RecordMissingAccount(cEnum.ExCategory.Income, cEnum.ExFamily.Payable, 1)
                                        Temp = ""
                                    End If
                                    Temp = Temp.PadRight(5, " ")
                                    With New System.Text.StringBuilder
                                        .Insert(0, CompNo)
                                        .Insert(2, StoreByNumber(IDField).StoreCode)
                                        .Insert(6, Format(PyJInc.PayDate, "MM/dd/yyyy")) 'Date
                                        .Insert(16, Temp) 'Account
                                        .Insert(21, Space(10)) 'Charge
                                        .Insert(31, Format(InAmount, "0000000.00")) 'Credits
                                        .Insert(41, Format(Now, "MM/dd/yyyy")) 'Current Date
                                        .Insert(51, Reference) 'Reference Number (2 dates)
                                        .Insert(71, Space(10)) 'Lot Number
                                        .Insert(81, "*EOL")
                                        .Insert(85, Space(4))
                                        .Length = RecEnd + 1
                                        sr.WriteLine(CType(.ToString, String))
                                    End With
                                End If
                            End If
                        Next

                        ' The flag is set only after all of this check's lines are written. Items
                        ' flagged before a later exception stay flagged, even though the run then
                        ' reports Error.
                        PyJInc.SetSwitch(cEnum.PySwitches.ExportToGL, True)
                    Else
                        ' Counts checks already flagged ExportToGL while Include All is off. They
                        ' write no lines and their flag is left as it is.
                        ExportLog.PySkipped += 1
                    End If
                Next
            End If
            ' ProgressEnd runs even when this section was switched off.
            Reports.AppState.MainForm.ProgressEnd()

            '-- Export Payroll Tax Deposits --
            If ex.ReadSetting("Include Tax Deposits", "0") Then
                ExportLog.IsPmtTaxActive = True
                ' This query has no ORDER BY, so deposits are written in whatever order the
                ' provider returns them.
                cn.CommandText = "SELECT aPmt.Id " &
                    "FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " &
                    "WHERE DateOfPayment BETWEEN ? AND ? " &
                    "AND aCoDpo.TaxDed = " & cEnum.PaymentType.Taxes & " " &
                    "AND aPmt.Status = " & cEnum.PaymentStatus.Paid
                ' The filter takes only Paid payments to deposit accounts whose TaxDed is Taxes,
                ' with DateOfPayment between the two dates bound here in order.
                cn.Parameters.Clear()
                cn.Parameters.Add("BeginDate", OleDb.OleDbType.Date).Value = BeginDate
                cn.Parameters.Add("EndDate", OleDb.OleDbType.Date).Value = EndDate
                da = New OleDb.OleDbDataAdapter
                da.SelectCommand = cn
                dt = New System.Data.DataTable
                da.Fill(dt)
                Reports.AppState.MainForm.ProgressStart("Exporting Tax Deposit Data:", dt.Rows.Count)
                Counter = 0
                For Each Row In dt.Rows
                    Counter += 1
                    Reports.AppState.MainForm.ProgressUpdate(Counter, "")
                    ' Each Id from the table is loaded as a TaxDeposit. Its Switches, lines, date
                    ' and PaymentAmount drive every line written for this item.
                    PmtTax = New Reports.TaxDeposit(CType(Row("Id"), Integer), True)
                    If IncludeAll Or Not cGen.BitCheck(PmtTax.Switches, cEnum.PySwitches.ExportToGL) Then
                        ExportLog.PmtTaxCount += 1
                        ' Both halves are the payment date, which keeps the reference 20
                        ' characters wide.
                        Reference = Format(PmtTax.DateOfPayment, "MM/dd/yyyy") & Format(PmtTax.DateOfPayment, "MM/dd/yyyy")
                        Dpo = New Reports.DpoRecord(PmtTax.IdCoDpo)

                        '--Lines write --
                        For Each TxLin In PmtTax.LineAL
                            If TxLin.Amount <> 0 Then
                                ' Tax and deduction payment lookups pass the profile's own
                                ' Identifier, whereas the payroll and 1099 sections pass
                                ' cEnum.ExIdentifier.IdCoInc.
                                Temp = ex.LoadAccountName(ex.Identifier, cEnum.ExCategory.Tax, cEnum.ExFamily.Matching, TxLin.IdCoDpoLine)
                                If IsNothing(Temp) OrElse Temp.Length = 0 Then
                                    ex.RecordMissingAccount(cEnum.ExCategory.Tax, cEnum.ExFamily.Matching, TxLin.IdCoDpoLine)
                                    Temp = ""
                                End If
                                Temp = Temp.PadRight(5, " ")
                                With New System.Text.StringBuilder
                                    .Insert(0, CompNo)
                                    .Insert(2, StoreByNumber(1).StoreCode)
                                    .Insert(6, Format(PmtTax.DateOfPayment, "MM/dd/yyyy")) 'Date
                                    .Insert(16, Temp) 'Account
                                    .Insert(21, Format(TxLin.Amount, "0000000.00")) 'Charge
                                    .Insert(31, Space(10)) 'Credits
                                    .Insert(41, Format(Now, "MM/dd/yyyy")) 'Current Date
                                    .Insert(51, Reference) 'Reference Number (2 dates)
                                    .Insert(71, Space(10)) 'Lot Number
                                    .Insert(81, "*EOL")
                                    .Insert(85, Space(4))
                                    .Length = RecEnd + 1
                                    sr.WriteLine(CType(.ToString, String))
                                End With
                            End If
                        Next

                        '--Bank Account Write --
                        Temp = ex.LoadAccountName(ex.Identifier, cEnum.ExCategory.Tax, cEnum.ExFamily.CoDpo, PmtTax.IdCoDpo)
                        If IsNothing(Temp) OrElse Temp.Length = 0 Then
                            ex.RecordMissingAccount(cEnum.ExCategory.Tax, cEnum.ExFamily.CoDpo, PmtTax.IdCoDpo)
                            Temp = ""
                        End If
                        Temp = Temp.PadRight(5, " ")
                        With New System.Text.StringBuilder
                            .Insert(0, CompNo)
                            .Insert(2, StoreByNumber(1).StoreCode)
                            .Insert(6, Format(PmtTax.DateOfPayment, "MM/dd/yyyy")) 'Date
                            .Insert(16, Temp) 'Account
                            .Insert(21, Space(10)) 'Charge
                            .Insert(31, Format(PmtTax.PaymentAmount, "0000000.00")) 'Credits
                            .Insert(41, Format(Now, "MM/dd/yyyy")) 'Current Date
                            .Insert(51, Reference) 'Reference Number (2 dates)
                            .Insert(71, Space(10)) 'Lot Number
                            .Insert(81, "*EOL")
                            .Insert(85, Space(4))
                            .Length = RecEnd + 1
                            sr.WriteLine(CType(.ToString, String))
                        End With

                        '-- Refund Write --
                        For Each TxLin In PmtTax.LineAL
                            ' A nonzero refund line is written again here as a credit under the
                            ' Refund family. Example: a refund line of 25 yields a 0000025.00
                            ' charge in the Matching loop above and a 0000025.00 credit here.
                            If TxLin.Amount <> 0 And TxLin.IsRefund Then
                                Temp = ex.LoadAccountName(ex.Identifier, cEnum.ExCategory.Tax, cEnum.ExFamily.Refund, TxLin.IdCoDpoLine)
                                If IsNothing(Temp) OrElse Temp.Length = 0 Then
                                    ex.RecordMissingAccount(cEnum.ExCategory.Tax, cEnum.ExFamily.Refund, TxLin.IdCoDpoLine)
                                    Temp = ""
                                End If
                                Temp = Temp.PadRight(5, " ")
                                With New System.Text.StringBuilder
                                    .Insert(0, CompNo)
                                    .Insert(2, StoreByNumber(1).StoreCode)
                                    .Insert(6, Format(PmtTax.DateOfPayment, "MM/dd/yyyy")) 'Date
                                    .Insert(16, Temp) 'Account
                                    .Insert(21, Space(10)) 'Charge
                                    .Insert(31, Format(TxLin.Amount, "0000000.00")) 'Credits
                                    .Insert(41, Format(Now, "MM/dd/yyyy")) 'Current Date
                                    .Insert(51, Reference) 'Reference Number (2 dates)
                                    .Insert(71, Space(10)) 'Lot Number
                                    .Insert(81, "*EOL")
                                    .Insert(85, Space(4))
                                    .Length = RecEnd + 1
                                    sr.WriteLine(CType(.ToString, String))
                                End With
                            End If
                        Next
                        ' Set after the bank and refund lines, so a deposit is flagged only once
                        ' all of its lines are written.
                        PmtTax.SetSwitch(cEnum.PySwitches.ExportToGL, True)
                    Else
                        ExportLog.PmtTaxSkipped += 1
                    End If
                Next
            End If
            Reports.AppState.MainForm.ProgressEnd()

            '-- Export Payroll Deduction Payments --
            If ex.ReadSetting("Include Deduction Payments", "0") Then
                ExportLog.IsPmtDedActive = True
                ' Same query shape as the tax deposit section, except that TaxDed must be
                ' DedEmployee. Like that query, it has no ORDER BY.
                cn.CommandText = "SELECT aPmt.Id " &
                    "FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " &
                    "WHERE DateOfPayment BETWEEN ? AND ? " &
                    "AND aCoDpo.TaxDed = " & cEnum.PaymentType.DedEmployee & " " &
                    "AND aPmt.Status = " & cEnum.PaymentStatus.Paid
                cn.Parameters.Clear()
                cn.Parameters.Add("BeginDate", OleDb.OleDbType.Date).Value = BeginDate
                cn.Parameters.Add("EndDate", OleDb.OleDbType.Date).Value = EndDate
                da = New OleDb.OleDbDataAdapter
                da.SelectCommand = cn
                dt = New System.Data.DataTable
                da.Fill(dt)
                Reports.AppState.MainForm.ProgressStart("Exporting Deduction Payment Data:", dt.Rows.Count)
                Counter = 0
                For Each Row In dt.Rows
                    Counter += 1
                    Reports.AppState.MainForm.ProgressUpdate(Counter, "")
                    ' Deduction payments reuse TaxDeposit and the same ExportToGL switch as tax
                    ' deposits. Only the TaxDed filter and the Deduction category differ.
                    PmtTax = New Reports.TaxDeposit(CType(Row("Id"), Integer), True)
                    If IncludeAll Or Not cGen.BitCheck(PmtTax.Switches, cEnum.PySwitches.ExportToGL) Then
                        ExportLog.PmtDedCount += 1
                        Reference = Format(PmtTax.DateOfPayment, "MM/dd/yyyy") & Format(PmtTax.DateOfPayment, "MM/dd/yyyy")
                        Dpo = New Reports.DpoRecord(PmtTax.IdCoDpo)

                        '--Lines write --
                        For Each TxLin In PmtTax.LineAL
                            If TxLin.Amount <> 0 Then
                                ' The lookups mirror the tax deposit section, but under the
                                ' Deduction category, so each family's account is found under
                                ' Deduction, not Tax.
                                Temp = ex.LoadAccountName(ex.Identifier, cEnum.ExCategory.Deduction, cEnum.ExFamily.Matching, TxLin.IdCoDpoLine)
                                If IsNothing(Temp) OrElse Temp.Length = 0 Then
                                    ex.RecordMissingAccount(cEnum.ExCategory.Deduction, cEnum.ExFamily.Matching, TxLin.IdCoDpoLine)
                                    Temp = ""
                                End If
                                Temp = Temp.PadRight(5, " ")
                                With New System.Text.StringBuilder
                                    .Insert(0, CompNo)
                                    .Insert(2, StoreByNumber(1).StoreCode)
                                    .Insert(6, Format(PmtTax.DateOfPayment, "MM/dd/yyyy")) 'Date
                                    .Insert(16, Temp) 'Account
                                    .Insert(21, Format(TxLin.Amount, "0000000.00")) 'Charge
                                    .Insert(31, Space(10)) 'Credits
                                    .Insert(41, Format(Now, "MM/dd/yyyy")) 'Current Date
                                    .Insert(51, Reference) 'Reference Number (2 dates)
                                    .Insert(71, Space(10)) 'Lot Number
                                    .Insert(81, "*EOL")
                                    .Insert(85, Space(4))
                                    .Length = RecEnd + 1
                                    sr.WriteLine(CType(.ToString, String))
                                End With
                            End If
                        Next

                        '--Bank Account Write --
                        Temp = ex.LoadAccountName(ex.Identifier, cEnum.ExCategory.Deduction, cEnum.ExFamily.CoDpo, PmtTax.IdCoDpo)
                        If IsNothing(Temp) OrElse Temp.Length = 0 Then
                            ex.RecordMissingAccount(cEnum.ExCategory.Deduction, cEnum.ExFamily.CoDpo, PmtTax.IdCoDpo)
                            Temp = ""
                        End If
                        Temp = Temp.PadRight(5, " ")
                        With New System.Text.StringBuilder
                            .Insert(0, CompNo)
                            .Insert(2, StoreByNumber(1).StoreCode)
                            .Insert(6, Format(PmtTax.DateOfPayment, "MM/dd/yyyy")) 'Date
                            .Insert(16, Temp) 'Account
                            .Insert(21, Space(10)) 'Charge
                            .Insert(31, Format(PmtTax.PaymentAmount, "0000000.00")) 'Credits
                            .Insert(41, Format(Now, "MM/dd/yyyy")) 'Current Date
                            .Insert(51, Reference) 'Reference Number (2 dates)
                            .Insert(71, Space(10)) 'Lot Number
                            .Insert(81, "*EOL")
                            .Insert(85, Space(4))
                            .Length = RecEnd + 1
                            sr.WriteLine(CType(.ToString, String))
                        End With

                        '-- Refund Write --
                        For Each TxLin In PmtTax.LineAL
                            ' As with tax deposits, a nonzero refund line appears twice: as a
                            ' Matching charge above and as a Refund credit here.
                            If TxLin.Amount <> 0 And TxLin.IsRefund Then
                                Temp = ex.LoadAccountName(ex.Identifier, cEnum.ExCategory.Deduction, cEnum.ExFamily.Refund, TxLin.IdCoDpoLine)
                                If IsNothing(Temp) OrElse Temp.Length = 0 Then
                                    ex.RecordMissingAccount(cEnum.ExCategory.Deduction, cEnum.ExFamily.Refund, TxLin.IdCoDpoLine)
                                    Temp = ""
                                End If
                                Temp = Temp.PadRight(5, " ")
                                With New System.Text.StringBuilder
                                    .Insert(0, CompNo)
                                    .Insert(2, StoreByNumber(1).StoreCode)
                                    .Insert(6, Format(PmtTax.DateOfPayment, "MM/dd/yyyy")) 'Date
                                    .Insert(16, Temp) 'Account
                                    .Insert(21, Space(10)) 'Charge
                                    .Insert(31, Format(TxLin.Amount, "0000000.00")) 'Credits
                                    .Insert(41, Format(Now, "MM/dd/yyyy")) 'Current Date
                                    .Insert(51, Reference) 'Reference Number (2 dates)
                                    .Insert(71, Space(10)) 'Lot Number
                                    .Insert(81, "*EOL")
                                    .Insert(85, Space(4))
                                    .Length = RecEnd + 1
                                    sr.WriteLine(CType(.ToString, String))
                                End With
                            End If
                        Next
                        PmtTax.SetSwitch(cEnum.PySwitches.ExportToGL, True)
                    Else
                        ExportLog.PmtDedSkipped += 1
                    End If
                Next
            End If
            Reports.AppState.MainForm.ProgressEnd()

            '-- Export Field Pay Records 1099
            If ex.ReadSetting("Include Form 1099", "0") Then
                ExportLog.IsPaActive = True
                ' Pay records in Calculated status with a PayDate in the range are joined to aRc
                ' and ordered by PayDate, then by aRc.ListPosition, in the same way as the payroll
                ' query.
                cn.CommandText = "SELECT aPa.Id " &
                    "FROM aRc INNER JOIN aPa ON aRc.Id = aPa.IdRc " &
                    "WHERE PayDate BETWEEN ? AND ? " &
                    "AND aPa.Status = " & cEnum.PyStatus.Calculated & " " &
                    "ORDER BY aPa.PayDate, aRc.ListPosition"
                cn.Parameters.Clear()
                cn.Parameters.Add("BeginDate", OleDb.OleDbType.Date).Value = BeginDate
                cn.Parameters.Add("EndDate", OleDb.OleDbType.Date).Value = EndDate
                da = New OleDb.OleDbDataAdapter
                da.SelectCommand = cn
                dt = New System.Data.DataTable
                da.Fill(dt)
                Reports.AppState.MainForm.ProgressStart("Exporting Form 1099 Data:", dt.Rows.Count)
                Counter = 0
                For Each Row In dt.Rows
                    Counter += 1
                    Reports.AppState.MainForm.ProgressUpdate(Counter, "")
                    Pa = New Reports.PayRecord(CType(Row("Id"), Integer), False)
                    If IncludeAll Or Not cGen.BitCheck(Pa.Switches, cEnum.PySwitches.ExportToGL) Then
                        ExportLog.PaCount += 1
                        ' Built like the payroll reference, from the record's period begin and end
                        ' dates, and 20 characters wide.
                        Reference = Format(Pa.BeginDate, "MM/dd/yyyy") & Format(Pa.EndDate, "MM/dd/yyyy")
                        '--Clear the number storage
                        For IDField = 1 To StoreByNumber.GetUpperBound(0)
                            If Not IsNothing(StoreByNumber(IDField)) Then
                                StoreByNumber(IDField).NonMonetaryAmount = 0
                                StoreByNumber(IDField).Amount = 0
                                StoreByNumber(IDField).Share = 0
                            End If
                        Next
                        AmountTotal = 0
                        '--Sum Amounts and Nonmonetaries by store number
                        If Pa.PayByJob Then
                            Pa.LoadJobs(False)
                            For Each PaJb In Pa.Jobs
                                '--Compensation monetary --
                                For Each PaJcp In PaJb.JbCmpAL
                                    If PaJcp.Amount <> 0 Then
                                        StoreByNumber(PaJb.IdJ1).Amount += PaJcp.Amount
                                        AmountTotal += PaJcp.Amount
                                        ' Compensation lookups still pass the IdCoInc identifier,
                                        ' but with the Compensation category and family, keyed by
                                        ' the component's IdCoCmp.
                                        Temp = ex.LoadAccountName(cEnum.ExIdentifier.IdCoInc, cEnum.ExCategory.Compensation, cEnum.ExFamily.Compensation, PaJcp.IdCoCmp)
                                        If IsNothing(Temp) OrElse Temp.Length = 0 Then
                                            ex.RecordMissingAccount(cEnum.ExCategory.Compensation, cEnum.ExFamily.Compensation, PaJcp.IdCoCmp)
                                            Temp = ""
                                        End If
                                        Temp = Temp.PadRight(5, " ")
                                        With New System.Text.StringBuilder
                                            .Insert(0, CompNo)
                                            .Insert(2, StoreByNumber(PaJb.IdJ1).StoreCode)
                                            .Insert(6, Format(Pa.PayDate, "MM/dd/yyyy")) 'Date
                                            .Insert(16, Temp) 'Account
                                            .Insert(21, Format(PaJcp.Amount, "0000000.00")) 'Charge
                                            .Insert(31, Space(10)) 'Credits
                                            .Insert(41, Format(Now, "MM/dd/yyyy")) 'Current Date
                                            .Insert(51, Reference) 'Reference Number (2 dates)
                                            .Insert(71, Space(10)) 'Lot Number
                                            .Insert(81, "*EOL")
                                            .Insert(85, Space(4))
                                            .Length = RecEnd + 1
                                            sr.WriteLine(CType(.ToString, String))
                                        End With
                                    End If
                                    '-- Compensation Non-Monetary --
                                    If PaJcp.NonMonetary Then
                                        StoreByNumber(PaJb.IdJ1).NonMonetaryAmount += PaJcp.Amount
                                        Temp = ex.LoadAccountName(cEnum.ExIdentifier.IdCoInc, cEnum.ExCategory.Compensation, cEnum.ExFamily.NonMonetary, PaJcp.IdCoCmp)
                                        If IsNothing(Temp) OrElse Temp.Length = 0 Then
                                            ex.RecordMissingAccount(cEnum.ExCategory.Compensation, cEnum.ExFamily.NonMonetary, PaJcp.IdCoCmp)
                                            Temp = ""
                                        End If
                                        Temp = Temp.PadRight(5, " ")
                                        With New System.Text.StringBuilder
                                            .Insert(0, CompNo)
                                            .Insert(2, StoreByNumber(PaJb.IdJ1).StoreCode)
                                            .Insert(6, Format(Pa.PayDate, "MM/dd/yyyy")) 'Date
                                            .Insert(16, Temp) 'Account
                                            .Insert(21, Space(10)) 'Charge
                                            .Insert(31, Format(PaJcp.Amount, "0000000.00")) 'Credits
                                            .Insert(41, Format(Now, "MM/dd/yyyy")) 'Current Date
                                            .Insert(51, Reference) 'Reference Number (2 dates)
                                            .Insert(71, Space(10)) 'Lot Number
                                            .Insert(81, "*EOL")
                                            .Insert(85, Space(4))
                                            .Length = RecEnd + 1
                                            sr.WriteLine(CType(.ToString, String))
                                        End With
                                    End If
                                Next
                            Next
                        Else
                            ' Like the payroll branch without jobs, this one writes no nonmonetary
                            ' credit lines.
                            For Each PaCmp In Pa.Components
                                If PaCmp.Amount <> 0 Then
                                    StoreByNumber(1).Amount += PaCmp.Amount
                                    AmountTotal += PaCmp.Amount
                                    Temp = ex.LoadAccountName(cEnum.ExIdentifier.IdCoInc, cEnum.ExCategory.Compensation, cEnum.ExFamily.Compensation, PaCmp.IdCoCmp)
                                    If IsNothing(Temp) OrElse Temp.Length = 0 Then
                                        ex.RecordMissingAccount(cEnum.ExCategory.Compensation, cEnum.ExFamily.Compensation, PaCmp.IdCoCmp)
                                        Temp = ""
                                    End If
                                    Temp = Temp.PadRight(5, " ")
                                    With New System.Text.StringBuilder
                                        .Insert(0, CompNo)
                                        .Insert(2, StoreByNumber(1).StoreCode)
                                        .Insert(6, Format(Pa.PayDate, "MM/dd/yyyy")) 'Date
                                        .Insert(16, Temp) 'Account
                                        .Insert(21, Format(PaCmp.Amount, "0000000.00")) 'Charge
                                        .Insert(31, Space(10)) 'Credits
                                        .Insert(41, Format(Now, "MM/dd/yyyy")) 'Current Date
                                        .Insert(51, Reference) 'Reference Number (2 dates)
                                        .Insert(71, Space(10)) 'Lot Number
                                        .Insert(81, "*EOL")
                                        .Insert(85, Space(4))
                                        .Length = RecEnd + 1
                                        sr.WriteLine(CType(.ToString, String))
                                    End With
                                End If
                            Next
                        End If
                        '--Find the share
                        For IDField = 1 To StoreByNumber.GetUpperBound(0)
                            If Not IsNothing(StoreByNumber(IDField)) Then
                                If AmountTotal > 0 Then
                                    StoreByNumber(IDField).Share = StoreByNumber(IDField).Amount / AmountTotal
                                Else
                                    StoreByNumber(IDField).Share = 0
                                End If
                            End If
                        Next
                        '--Record Taxes
                        For Each PaTax In Pa.Taxes
                            For IDField = 1 To StoreByNumber.GetUpperBound(0)
                                If Not IsNothing(StoreByNumber(IDField)) AndAlso
                                          (StoreByNumber(IDField).Share > 0 And
                                          PaTax.Amount <> 0) Then
                                    InAmount = cGen.Round(PaTax.Amount * StoreByNumber(IDField).Share, cEnum.Round.Dollar)
                                    StoreByNumber(IDField).NonMonetaryAmount += InAmount
                                    Temp = ex.LoadAccountName(cEnum.ExIdentifier.IdCoInc, cEnum.ExCategory.Compensation, cEnum.ExFamily.Tax, PaTax.IdCoTax)
                                    If IsNothing(Temp) OrElse Temp.Length = 0 Then
                                        ex.RecordMissingAccount(cEnum.ExCategory.Compensation, cEnum.ExFamily.Tax, PaTax.IdCoTax)
                                        Temp = ""
                                    End If
                                    Temp = Temp.PadRight(5, " ")
                                    With New System.Text.StringBuilder
                                        .Insert(0, CompNo)
                                        .Insert(2, StoreByNumber(IDField).StoreCode)
                                        .Insert(6, Format(Pa.PayDate, "MM/dd/yyyy")) 'Date
                                        .Insert(16, Temp) 'Account
                                        .Insert(21, Space(10)) 'Charge
                                        .Insert(31, Format(InAmount, "0000000.00")) 'Credits
                                        .Insert(41, Format(Now, "MM/dd/yyyy")) 'Current Date
                                        .Insert(51, Reference) 'Reference Number (2 dates)
                                        .Insert(71, Space(10)) 'Lot Number
                                        .Insert(81, "*EOL")
                                        .Insert(85, Space(4))
                                        .Length = RecEnd + 1
                                        sr.WriteLine(CType(.ToString, String))
                                    End With
                                End If
                            Next
                        Next

                        '--Record Liabilities
                        For IDField = 1 To StoreByNumber.GetUpperBound(0)
                            If Not IsNothing(StoreByNumber(IDField)) Then
                                InAmount = StoreByNumber(IDField).Amount - StoreByNumber(IDField).NonMonetaryAmount
                                If InAmount <> 0 Then
                                    Temp = ex.LoadAccountName(cEnum.ExIdentifier.IdCoInc, cEnum.ExCategory.Compensation, cEnum.ExFamily.Payable, 1)
                                    If IsNothing(Temp) OrElse Temp.Length = 0 Then
                                        ex.RecordMissingAccount(cEnum.ExCategory.Compensation, cEnum.ExFamily.Payable, 1)
                                        Temp = ""
                                    End If
                                    Temp = Temp.PadRight(5, " ")
                                    With New System.Text.StringBuilder
                                        .Insert(0, CompNo)
                                        .Insert(2, StoreByNumber(IDField).StoreCode)
                                        .Insert(6, Format(Pa.PayDate, "MM/dd/yyyy")) 'Date
                                        .Insert(16, Temp) 'Account
                                        .Insert(21, Space(10)) 'Charge
                                        .Insert(31, Format(InAmount, "0000000.00")) 'Credits
                                        .Insert(41, Format(Now, "MM/dd/yyyy")) 'Current Date
                                        .Insert(51, Reference) 'Reference Number (2 dates)
                                        .Insert(71, Space(10)) 'Lot Number
                                        .Insert(81, "*EOL")
                                        .Insert(85, Space(4))
                                        .Length = RecEnd + 1
                                        sr.WriteLine(CType(.ToString, String))
                                    End With
                                End If
                            End If
                        Next
                        Pa.SetSwitch(cEnum.PySwitches.ExportToGL, True)
                    Else
                        ' Counts pay records already flagged while Include All is off. Nothing is
                        ' written for them.
                        ExportLog.PaSkipped += 1
                    End If
                Next
            End If
            Reports.AppState.MainForm.ProgressEnd()

            ' Abort only when no section counted any item. Skipped items do not count.
            If ExportLog.PyCount = 0 And ExportLog.PmtTaxCount = 0 And ExportLog.PmtDedCount = 0 And ExportLog.PaCount = 0 Then
                ExportLog.Result = cEnum.ExResult.Abort
                ExportLog.Reason = "There was nothing found to export."
            Else
                ExportLog.Result = cEnum.ExResult.Success
                ExportLog.Reason = ""
            End If
            ' Missing accounts are recorded only while an item is being written, so Warnings can
            ' only follow a run that wrote something. Warnings replaces Success here.
            If ex.MissingAccountAL.Count > 0 Then
                ExportLog.Result = cEnum.ExResult.Warnings
                ExportLog.Reason = "However, the account number for the following items was missing:"
            End If

        Catch eIO As System.IO.IOException
            ExportLog.Result = cEnum.ExResult.Error
            ExportLog.Reason = eIO.Message
        Catch exc As System.Exception
            ExportLog.Result = cEnum.ExResult.Error
            ExportLog.Reason = exc.Message
        Finally
            ' sr is still Nothing when the StreamWriter constructor failed, and FileOpened guards
            ' Close against that case.
            If FileOpened Then
                ' Close flushes the buffered lines to the file. Lines written before an exception
                ' are kept, so a run that ends in Error can leave a partly written file.
                sr.Close()
            End If
            ' Set in Finally, so the log carries the missing-account list on every outcome,
            ' including Abort and Error.
            ExportLog.MissingAL = ex.MissingAccountAL
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Shows the log of the most recent WriteExportFile call. ExportLog is Nothing until
    ''' WriteExportFile has run once.
    ''' </summary>
    Public Shared Sub ShowReport()
        ' The report receives the shared log as it stands, so it shows the last run's result even
        ' when that run ended in Error.
        Dim r As New Reports.ExportLogReport(ExportLog)
        r.Export()
    End Sub

End Class
End Namespace
