' Writes a general-ledger journal import text file for a date range, one comma-separated row per
' journal line, and records the outcome in a shared log that ShowReport later displays.
' ExportJournal reads the export profile's settings to choose the output path and which of four
' sections run: payroll, tax deposits, deduction payments and Form 1099 payments. Each section
' queries the company database for distinct issued dates in the range, builds that day's totals
' through AddupCalculator, and writes debit and credit rows whose account numbers come from the
' profile. Account lookups that come back empty are recorded on the profile and turn the log
' result into a warning. ShowReport reads the shared est field, so it reflects the most recent
' ExportJournal call.
Imports RenbeTix.Support
Imports System.Data.OleDb

Namespace RenbeTix
    ''' <summary>
    ''' Holds only shared members; the est field is the only state that passes from ExportJournal to
    ''' ShowReport.
    ''' </summary>
    Public Class clsEX_Peachtree

        ''' <summary>
        ''' Log record for the last export run. ExportJournal replaces it at the start of each call
        ''' and fills in the result, reason and per-section counts, and ShowReport passes it to the
        ''' report. Because it is Shared, a second export overwrites the first one's record.
        ''' </summary>
        Private Shared est As Reports.ExportLogReport.ExLogType
        '***************************************************************************
        '
        '   Routine name:   ExportJournal
        '   Description:    Exports a Peachtree text file
        '
        '   Parameters:     oEx: the export profile containing all that we need to know about this export type
        '                   DateStart: Export DateStart
        '                   DateEnd: Export DateEnd
        '**************************************************************************
        Friend Shared Sub ExportJournal(ByVal oEx As Reports.ExportProfile, ByVal DateStart As Date, ByVal DateEnd As Date)

            ' One command object serves all four date queries; each section replaces its text and
            ' parameters before executing it.
            Dim myCommand As OleDb.OleDbCommand
            Dim myReader As OleDb.OleDbDataReader
            ' Holds the distinct dates returned by the current section's query; each section
            ' assigns a fresh list, so dates never carry over between sections.
            Dim DateList As New ArrayList
            Dim PayDate As Date
            ' Number of rows in the journal entry being written. It is computed before any row of
            ' that entry is written, because every row repeats it in its fourth field.
            Dim LineCount As Integer
            ' Idx walks income, deduction, deposit, compensation or tax slots starting at 1, so
            ' slot 0 of each array is never read; Idy walks the lines inside one deposit.
            Dim Idx As Integer
            Dim Idy As Integer

            ' Windows Forms wait cursor for the whole export; the Finally block restores the
            ' default cursor whether the export succeeds or throws.
            Cursor.Current = Cursors.WaitCursor

            ' A fresh log record on each call, so counts and results from an earlier export never
            ' mix in.
            est = New Reports.ExportLogReport.ExLogType
            est.ExportName = "Export to: " & oEx.Title
            est.DateStart = DateStart
            est.DateEnd = DateEnd

            ' Every section starts inactive with zero counts, and a section's active flag turns on
            ' only when its setting is enabled. The report can then tell a section that ran and
            ' found nothing (active, count 0) from one that was not requested. The Reversed and
            ' Skipped counters are only reset here; nothing below changes them.
            est.IdCkAct = 0
            est.IsPyActive = False
            est.PyCount = 0
            est.PyReversed = 0
            est.PySkipped = 0

            est.IsPmtTaxActive = False
            est.PmtTaxCount = 0
            est.PmtTaxReversed = 0
            est.PmtTaxSkipped = 0

            est.IsPmtDedActive = False
            est.PmtDedCount = 0
            est.PmtDedReversed = 0
            est.PmtDedSkipped = 0

            est.IsPaActive = False
            est.PaCount = 0
            est.PaReversed = 0
            est.PaSkipped = 0

            ' Cleared up front so the missing-account list holds only items looked up during this
            ' run; the Finally block hands it to the log.
            oEx.MissingAccountAL.Clear()

            myCommand = New OleDbCommand
            ' Runs against the current company's connection from the application state; this
            ' routine neither opens nor closes that connection.
            myCommand.Connection = Reports.AppState.Company.Connection

            ' Declared outside the Try so the Finally block can close it after any failure; rows
            ' already written before an exception stay in the file.
            Dim fs As IO.StreamWriter = Nothing
            Try
                Dim strLine As String
                Dim sqlstr As String
                Dim PyAddup As Reports.AddupCalculator.PyAddupType
                Dim PmtAddup As Reports.AddupCalculator.PmtAddupType
                Dim PaAddup As Reports.AddupCalculator.PaAddupType
                Dim AcctNum As String

                ' AcctNum briefly holds the output file path here; from the first section on it
                ' holds account numbers. An empty setting makes the StreamWriter constructor
                ' throw, which reaches the general Catch and marks the run Aborted.
                AcctNum = oEx.ReadSetting("Export File", "")
                ' A StreamWriter given only a path creates the file or overwrites an existing one,
                ' so each run replaces the previous export file.
                fs = New IO.StreamWriter(AcctNum)

                ' The setting is stored as text and converted with CBool: "1" or "True" enables
                ' the section and "0" or "False" disables it. Other non-numeric text throws and
                ' aborts the export. Payroll defaults to on; the other three sections default to
                ' off.
                If CBool(oEx.ReadSetting("Include Payroll", "1")) Then
                    est.IsPyActive = True
                    DateList = New ArrayList
                    ' Only issued checks count. The status enum value is concatenated into the SQL
                    ' as a number, while the dates go in as parameters. DISTINCT returns each pay
                    ' date once however many checks share it, so all of a day's checks become one
                    ' journal entry.
                    sqlstr = "SELECT DISTINCT PayDate" & _
                                " FROM aPy" & _
                                " WHERE PayDate BETWEEN ? AND ?" & _
                                " AND Status = " & Reports.DpoRecord.eCk.Issued

                    myCommand.CommandText = sqlstr
                    myCommand.Parameters.Clear()
                    ' OleDb binds the ? placeholders by position, not by name, so these two Add
                    ' calls must stay in start-then-end order; the names only label the
                    ' parameters. Clearing first drops the previous section's parameters.
                    myCommand.Parameters.Add("@DateStart", OleDbType.Date).Value = DateStart
                    myCommand.Parameters.Add("@DateEnd", OleDbType.Date).Value = DateEnd
                    myReader = myCommand.ExecuteReader

                    While myReader.Read
                        DateList.Add(CDate(myReader("PayDate")))
                    End While
                    ' The reader is closed before any per-date work. The same command runs again
                    ' in later sections, and an open data reader keeps its connection busy.
                    myReader.Close()

                    If DateList.Count > 0 Then
                        ' DateList holds boxed dates that For Each unboxes into PayDate. Each date
                        ' produces exactly one journal entry and one PyCount increment.
                        For Each PayDate In DateList
                            ' Start and end are both PayDate, so the addup totals only that day's
                            ' checks.
                            PyAddup = Reports.AddupCalculator.BuildPayrollAddup(PayDate, PayDate, False, False)
                            ' Two-digit month, day and year joined by slashes. It fills the Date
                            ' field and appears inside the "Payroll " description on every row of
                            ' this entry.
                            strLine = Format(PayDate, "MM/dd/yy")

                            'Figure out how many lines are needed to do this check.

                            LineCount = 0
                            ' This counting pass must test exactly the same conditions as the
                            ' write loops below, or the fourth field would no longer match the
                            ' rows written. Example: two nonzero wage items, one of them
                            ' non-monetary, and three nonzero deductions, one of them
                            ' employer-paid, give 2 + 1 + 1 (net pay) + 3 + 1 = 8. Eight rows
                            ' follow: two wage rows, one employer row, one net pay row, three
                            ' deduction balance rows and one non-monetary row.
                            For Idx = 1 To PyAddup.IncData.GetUpperBound(0)
                                ' And evaluates both operands, unlike AndAlso, so Amount is read
                                ' even when HasIncData is false; a slot needs both data and a
                                ' nonzero amount to produce rows.
                                If (PyAddup.IncData(Idx).HasIncData) And (PyAddup.IncData(Idx).Amount <> 0) Then
                                    LineCount = LineCount + 1         'One for the wage/tip/etc
                                    If PyAddup.IncData(Idx).IsNonMonetary Then
                                        LineCount = LineCount + 1     'And one for any non-monetary addup.
                                    End If
                                End If
                            Next

                            'Post one for the net pay.
                            LineCount = LineCount + 1

                            ' Every nonzero deduction gets a balance row and each employer-paid
                            ' one also gets an expense row, so a deduction counts once or twice.
                            For Idx = 1 To PyAddup.DedData.GetUpperBound(0)
                                If (PyAddup.DedData(Idx).HasDedData) And (PyAddup.DedData(Idx).Amount <> 0) Then
                                    LineCount = LineCount + 1         'One for the deduction
                                    If PyAddup.DedData(Idx).Payer = cEnum.DedPayer.Employer Then
                                        LineCount = LineCount + 1     'And one for any employer portion
                                    End If
                                End If
                            Next

                            'Write the paycheck wage/tips/comp/deduction lines to the file.

                            For Idx = 1 To PyAddup.IncData.GetUpperBound(0)
                                If (PyAddup.IncData(Idx).HasIncData) And (PyAddup.IncData(Idx).Amount <> 0) Then

                                    ' Each row has eleven fields: date, description, an empty
                                    ' reference, the line count, account number, line description,
                                    ' amount and four empty trailing fields. That is seven fields
                                    ' each followed by a comma, then three more commas. Rows
                                    ' written with a positive amount are debits, and those written
                                    ' with a negated amount are credits.
                                    fs.Write(strLine & ",")     'Date
                                    fs.Write("Payroll " & strLine & ",")    'Description
                                    fs.Write(",")              'Reference
                                    fs.Write(LineCount & ",")        'Number of lines (including the header, and the three additional lines following)
                                    ' The account is looked up by profile, category, family and
                                    ' slot index, so each wage slot maps to its own account. An
                                    ' empty or missing result is recorded on the profile but the
                                    ' row is still written: concatenating Nothing in VB yields an
                                    ' empty string, so the account field is blank.
                                    AcctNum = oEx.LoadAccountName(oEx.Identifier, cEnum.ExCategory.Payroll, cEnum.ExFamily.Wage, Idx)
                                    If IsNothing(AcctNum) OrElse AcctNum.Length = 0 Then
                                        oEx.RecordMissingAccount(cEnum.ExCategory.Payroll, cEnum.ExFamily.Wage, Idx)
                                    End If
                                    fs.Write(AcctNum & ",")                  'account number
                                    fs.Write(clsCoInc.GetTitle(Idx) & ",")          'description
                                    ' "0.00" gives two decimals and no thousands separator: 1234.5
                                    ' becomes 1234.50.
                                    fs.Write(Format(PyAddup.IncData(Idx).Amount, "0.00") & ",")          'debit amount
                                    fs.WriteLine(",,,")         'four more blank fields on this record
                                End If
                            Next

                            ' Only employer-paid deductions get a debit row here, under the
                            ' EmployerDed family; employee-paid ones appear only among the balance
                            ' rows below.
                            For Idx = 1 To PyAddup.DedData.GetUpperBound(0)
                                If (PyAddup.DedData(Idx).HasDedData) And (PyAddup.DedData(Idx).Amount <> 0) Then
                                    If PyAddup.DedData(Idx).Payer = cEnum.DedPayer.Employer Then
                                        fs.Write(strLine & ",")     'Date
                                        fs.Write("Payroll " & strLine & ",")    'Description
                                        fs.Write(",")              'Reference
                                        fs.Write(LineCount & ",")        'Number of lines (including the header, and the three additional lines following)
                                        AcctNum = oEx.LoadAccountName(oEx.Identifier, cEnum.ExCategory.Payroll, cEnum.ExFamily.EmployerDed, Idx)
                                        If IsNothing(AcctNum) OrElse AcctNum.Length = 0 Then
                                            oEx.RecordMissingAccount(cEnum.ExCategory.Payroll, cEnum.ExFamily.EmployerDed, Idx)
                                        End If
                                        fs.Write(AcctNum & ",")                  'account number
                                        fs.Write(Deduction.GetTitle(Idx) & ",")          'description
                                        fs.Write(Format(PyAddup.DedData(Idx).Amount, "0.00") & ",")          'debit amount
                                        fs.WriteLine(",,,")         'four more blank fields on this record
                                    End If
                                End If
                            Next

                            ' One net pay row per entry, looked up with the fixed index 1, so
                            ' every payroll date uses the same net pay account.
                            fs.Write(strLine & ",")     'Date
                            fs.Write("Payroll " & strLine & ",")    'Description
                            fs.Write(",")              'Reference
                            fs.Write(LineCount & ",")        'Number of lines (including the header, and the three additional lines following)
                            AcctNum = oEx.LoadAccountName(oEx.Identifier, cEnum.ExCategory.Payroll, cEnum.ExFamily.NetPay, 1)
                            If IsNothing(AcctNum) OrElse AcctNum.Length = 0 Then
                                oEx.RecordMissingAccount(cEnum.ExCategory.Payroll, cEnum.ExFamily.NetPay, 1)
                            End If
                            fs.Write(AcctNum & ",")
                            fs.Write("Net Pay,")            'description
                            ' Net pay is negated to make it a credit: a TotalNet of 812.4 is
                            ' written as -812.40.
                            fs.Write(Format(-PyAddup.TotalNet, "0.00") & ",")  'Credit balance
                            fs.WriteLine(",,,")     'four more blank fields on this record

                            'Write the deduction balance records to the file.
                            For Idx = 1 To PyAddup.DedData.GetUpperBound(0)
                                ' Every nonzero deduction, employee- or employer-paid, is credited
                                ' to its Balance-family account. An employer-paid amount therefore
                                ' appears once as the debit above and once as a credit here.
                                If (PyAddup.DedData(Idx).HasDedData) And (PyAddup.DedData(Idx).Amount <> 0) Then
                                    fs.Write(strLine & ",")     'Date
                                    fs.Write("Payroll " & strLine & ",")    'Description
                                    fs.Write(",")              'Reference
                                    fs.Write(LineCount & ",")        'Number of lines (including the header, and the three additional lines following)
                                    AcctNum = oEx.LoadAccountName(oEx.Identifier, cEnum.ExCategory.Payroll, cEnum.ExFamily.Balance, Idx)
                                    If IsNothing(AcctNum) OrElse AcctNum.Length = 0 Then
                                        oEx.RecordMissingAccount(cEnum.ExCategory.Payroll, cEnum.ExFamily.Balance, Idx)
                                    End If
                                    fs.Write(AcctNum & ",")                  'account number
                                    fs.Write(Deduction.GetTitle(Idx) & ",")          'description
                                    fs.Write(Format(-PyAddup.DedData(Idx).Amount, "0.00") & ",")          'credit amount
                                    fs.WriteLine(",,,")         'four more blank fields on this record
                                End If
                            Next

                            'Write the nonmonetary "wage" balance records to the file.
                            For Idx = 1 To PyAddup.IncData.GetUpperBound(0)
                                ' Non-monetary wages were already debited in the first write loop
                                ' along with the other income. This loop credits the same amount
                                ' to a NonMonetary-family account, and it matches the extra count
                                ' added for IsNonMonetary.
                                If (PyAddup.IncData(Idx).HasIncData) And (PyAddup.IncData(Idx).Amount <> 0) AndAlso PyAddup.IncData(Idx).IsNonMonetary Then

                                    fs.Write(strLine & ",")     'Date
                                    fs.Write("Payroll " & strLine & ",")    'Description
                                    fs.Write(",")              'Reference
                                    fs.Write(LineCount & ",")        'Number of lines (including the header, and the three additional lines following)
                                    AcctNum = oEx.LoadAccountName(oEx.Identifier, cEnum.ExCategory.Payroll, cEnum.ExFamily.NonMonetary, Idx)
                                    If IsNothing(AcctNum) OrElse AcctNum.Length = 0 Then
                                        oEx.RecordMissingAccount(cEnum.ExCategory.Payroll, cEnum.ExFamily.NonMonetary, Idx)
                                    End If
                                    fs.Write(AcctNum & ",")                  'account number
                                    fs.Write(clsCoInc.GetTitle(Idx) & ",")          'description
                                    fs.Write(Format(-PyAddup.IncData(Idx).Amount, "0.00") & ",")          'credit amount
                                    fs.WriteLine(",,,")         'four more blank fields on this record
                                End If
                            Next

                            ' Counts journal entries, which means dates, not individual checks.
                            est.PyCount += 1
                        Next
                    End If
                End If

                If CBool(oEx.ReadSetting("Include Tax Deposits", "0")) Then
                    est.IsPmtTaxActive = True
                    DateList = New ArrayList
                    ' Deposit dates that have issued payments of the tax kind; the join ties each
                    ' payment to its deposit through IdCoDpo. A date appears once even when
                    ' several deposits fall on it.
                    sqlstr = "SELECT DISTINCT DateOfPayment" & _
                                " FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo" & _
                                " WHERE DateOfPayment BETWEEN ? AND ?" & _
                                " AND aPmt.Status = " & Reports.DpoRecord.eCk.Issued & _
                                " AND TaxDed = " & cEnum.TaxDeductionKind.Tax

                    myCommand.CommandText = sqlstr
                    myCommand.Parameters.Clear()
                    myCommand.Parameters.Add("@DateStart", OleDbType.Date).Value = DateStart
                    myCommand.Parameters.Add("@DateEnd", OleDbType.Date).Value = DateEnd
                    myReader = myCommand.ExecuteReader

                    While myReader.Read
                        DateList.Add(CDate(myReader("DateOfPayment")))
                    End While
                    myReader.Close()

                    If DateList.Count > 0 Then
                        For Each PayDate In DateList

                            ' The payment addup is built for the single day with no kind argument,
                            ' so the loop below filters each deposit slot by TaxDed itself.
                            PmtAddup = Reports.AddupCalculator.BuildPaymentAddup(PayDate, PayDate)
                            strLine = Format(PayDate, "MM/dd/yy")

                            'Each Deposit may contain more than one payment Type, so we loop through each of them.

                            For Idx = 1 To PmtAddup.CoDpoData.GetUpperBound(0)
                                ' One journal entry per deposit slot that has data, a nonzero
                                ' payment amount and the tax kind. LineCount is therefore reset
                                ' per deposit, not per date as in payroll.
                                If (PmtAddup.CoDpoData(Idx).HasDpoData) And (PmtAddup.CoDpoData(Idx).PaymentAmount <> 0) AndAlso (PmtAddup.CoDpoData(Idx).TaxDed = cEnum.TaxDeductionKind.Tax) Then
                                    LineCount = 0
                                    ' Example: a deposit with three nonzero lines, one flagged as
                                    ' a refund, gives 3 + 1 + 1 (deposit total) = 5 rows: three
                                    ' line debits, one total credit and one refund credit.
                                    For Idy = 1 To PmtAddup.CoDpoData(Idx).LineData.GetUpperBound(0)
                                        If (PmtAddup.CoDpoData(Idx).LineData(Idy).Amount <> 0) Then
                                            LineCount = LineCount + 1         'One for the deduction
                                            If PmtAddup.CoDpoData(Idx).LineData(Idy).IsRefund Then
                                                LineCount = LineCount + 1     'And one for any refunds
                                            End If
                                        End If
                                    Next

                                    'One for the deposit total record
                                    LineCount = LineCount + 1

                                    'Now write the deductions to the deposit record.

                                    For Idy = 1 To PmtAddup.CoDpoData(Idx).LineData.GetUpperBound(0)
                                        If (PmtAddup.CoDpoData(Idx).LineData(Idy).Amount <> 0) Then
                                            fs.Write(strLine & ",")     'Date
                                            ' The description is the deposit's title, looked up by
                                            ' its slot index and repeated on every row of the
                                            ' entry.
                                            fs.Write(Reports.DpoRecord.GetTitleById(Idx) & ",")    'Description
                                            fs.Write(",")              'Reference
                                            fs.Write(LineCount & ",")        'Number of lines (including this header, and all the additional lines following)
                                            ' Line accounts are keyed by the line index Idy, not
                                            ' by the deposit, so a given line position shares one
                                            ' account across all tax deposits.
                                            AcctNum = oEx.LoadAccountName(oEx.Identifier, cEnum.ExCategory.CoDpo, cEnum.ExFamily.Co_DepositLine, Idy)
                                            If IsNothing(AcctNum) OrElse AcctNum.Length = 0 Then
                                                oEx.RecordMissingAccount(cEnum.ExCategory.CoDpo, cEnum.ExFamily.Co_DepositLine, Idy)
                                            End If
                                            fs.Write(AcctNum & ",")                  'account number
                                            fs.Write(Reports.DpoLineRecord.GetLineTitle(Idy) & ",")          'description
                                            fs.Write(Format(PmtAddup.CoDpoData(Idx).LineData(Idy).Amount, "0.00") & ",")          'debit amount
                                            fs.WriteLine(",,,")         'four more blank fields on this record
                                        End If
                                    Next

                                    fs.Write(strLine & ",")     'Date
                                    fs.Write(Reports.DpoRecord.GetTitleById(Idx) & ",")          'Description
                                    fs.Write(",")              'Reference
                                    fs.Write(LineCount & ",")        'Number of lines (including the header, and the three additional lines following)
                                    AcctNum = oEx.LoadAccountName(oEx.Identifier, cEnum.ExCategory.CoDpo, cEnum.ExFamily.Total, Idx)
                                    If IsNothing(AcctNum) OrElse AcctNum.Length = 0 Then
                                        oEx.RecordMissingAccount(cEnum.ExCategory.CoDpo, cEnum.ExFamily.Total, Idx)
                                    End If
                                    fs.Write(AcctNum & ",")
                                    fs.Write("Deposit Amount,")            'description
                                    ' The deposit total is negated into a credit on the
                                    ' Total-family account chosen by the deposit slot Idx.
                                    fs.Write(Format(-PmtAddup.CoDpoData(Idx).PaymentAmount, "0.00") & ",")  'Credit balance
                                    fs.WriteLine(",,,")     'four more blank fields on this record

                                    'Finally, write the refunds for this deduction.

                                    For Idy = 1 To PmtAddup.CoDpoData(Idx).LineData.GetUpperBound(0)
                                        ' A refund line was already debited with the other lines
                                        ' above and is credited here to a TaxDedRf-family account,
                                        ' which is why it was counted twice.
                                        If (PmtAddup.CoDpoData(Idx).LineData(Idy).Amount <> 0) AndAlso PmtAddup.CoDpoData(Idx).LineData(Idy).IsRefund Then
                                            fs.Write(strLine & ",")     'Date
                                            fs.Write(Reports.DpoRecord.GetTitleById(Idx) & ",")    'Description
                                            fs.Write(",")              'Reference
                                            fs.Write(LineCount & ",")        'Number of lines (including the header, and the three additional lines following)
                                            AcctNum = oEx.LoadAccountName(oEx.Identifier, cEnum.ExCategory.CoDpo, cEnum.ExFamily.TaxDedRf, Idy)
                                            If IsNothing(AcctNum) OrElse AcctNum.Length = 0 Then
                                                oEx.RecordMissingAccount(cEnum.ExCategory.CoDpo, cEnum.ExFamily.TaxDedRf, Idy)
                                            End If
                                            fs.Write(AcctNum & ",")                  'account number
                                            fs.Write(Reports.DpoLineRecord.GetLineTitle(Idy) & ",")          'description
                                            fs.Write(Format(-PmtAddup.CoDpoData(Idx).LineData(Idy).Amount, "0.00") & ",")          'credit amount
                                            fs.WriteLine(",,,")         'four more blank fields on this record
                                        End If
                                    Next

                                    ' Counts deposits written, so one date with two qualifying
                                    ' deposits adds two.
                                    est.PmtTaxCount += 1
                                End If
                            Next
                        Next
                    End If
                End If

                If CBool(oEx.ReadSetting("Include Deduction Payments", "0")) Then
                    est.IsPmtDedActive = True
                    DateList = New ArrayList
                    ' Differs from the tax deposit query only in the TaxDed value it requires.
                    sqlstr = "SELECT DISTINCT DateOfPayment" & _
                                " FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo" & _
                                " WHERE DateOfPayment BETWEEN ? AND ?" & _
                                " AND aPmt.Status = " & Reports.DpoRecord.eCk.Issued & _
                                " AND TaxDed = " & cEnum.TaxDeductionKind.Ded

                    myCommand.CommandText = sqlstr
                    myCommand.Parameters.Clear()
                    myCommand.Parameters.Add("@DateStart", OleDbType.Date).Value = DateStart
                    myCommand.Parameters.Add("@DateEnd", OleDbType.Date).Value = DateEnd
                    myReader = myCommand.ExecuteReader

                    While myReader.Read
                        DateList.Add(CDate(myReader("DateOfPayment")))
                    End While
                    myReader.Close()

                    If DateList.Count > 0 Then
                        For Each PayDate In DateList

                            ' Same addup as in the tax section. A date holding both kinds is
                            ' visited by both sections, and the Ded check below keeps only this
                            ' section's deposits.
                            PmtAddup = Reports.AddupCalculator.BuildPaymentAddup(PayDate, PayDate)
                            strLine = Format(PayDate, "MM/dd/yy")

                            'Each Deposit may contain more than one payment Type, so we loop through each of them.

                            For Idx = 1 To PmtAddup.CoDpoData.GetUpperBound(0)
                                ' Same row pattern as the tax deposits, but every account lookup
                                ' uses the DedPay category, so deduction payments map to their own
                                ' accounts.
                                If (PmtAddup.CoDpoData(Idx).HasDpoData) And (PmtAddup.CoDpoData(Idx).PaymentAmount <> 0) AndAlso (PmtAddup.CoDpoData(Idx).TaxDed = cEnum.TaxDeductionKind.Ded) Then
                                    LineCount = 0
                                    For Idy = 1 To PmtAddup.CoDpoData(Idx).LineData.GetUpperBound(0)
                                        If (PmtAddup.CoDpoData(Idx).LineData(Idy).Amount <> 0) Then
                                            LineCount = LineCount + 1         'One for the deduction
                                            If PmtAddup.CoDpoData(Idx).LineData(Idy).IsRefund Then
                                                LineCount = LineCount + 1     'And one for any refunds
                                            End If
                                        End If
                                    Next

                                    'One for the deposit total record
                                    LineCount = LineCount + 1

                                    'Now write the deductions to the deposit record.

                                    For Idy = 1 To PmtAddup.CoDpoData(Idx).LineData.GetUpperBound(0)
                                        If (PmtAddup.CoDpoData(Idx).LineData(Idy).Amount <> 0) Then
                                            fs.Write(strLine & ",")     'Date
                                            fs.Write(Reports.DpoRecord.GetTitleById(Idx) & ",")    'Description
                                            fs.Write(",")              'Reference
                                            fs.Write(LineCount & ",")        'Number of lines (including this header, and all the additional lines following)
                                            AcctNum = oEx.LoadAccountName(oEx.Identifier, cEnum.ExCategory.DedPay, cEnum.ExFamily.Co_DepositLine, Idy)
                                            If IsNothing(AcctNum) OrElse AcctNum.Length = 0 Then
                                                oEx.RecordMissingAccount(cEnum.ExCategory.DedPay, cEnum.ExFamily.Co_DepositLine, Idy)
                                            End If
                                            fs.Write(AcctNum & ",")                  'account number
                                            fs.Write(Reports.DpoLineRecord.GetLineTitle(Idy) & ",")          'description
                                            fs.Write(Format(PmtAddup.CoDpoData(Idx).LineData(Idy).Amount, "0.00") & ",")          'debit amount
                                            fs.WriteLine(",,,")         'four more blank fields on this record
                                        End If
                                    Next

                                    fs.Write(strLine & ",")     'Date
                                    fs.Write(Reports.DpoRecord.GetTitleById(Idx) & ",")         'Description
                                    fs.Write(",")              'Reference
                                    fs.Write(LineCount & ",")        'Number of lines (including the header, and the three additional lines following)
                                    ' The total account is keyed by the deposit slot Idx, while
                                    ' the line and refund accounts are keyed by Idy.
                                    AcctNum = oEx.LoadAccountName(oEx.Identifier, cEnum.ExCategory.DedPay, cEnum.ExFamily.Total, Idx)
                                    If IsNothing(AcctNum) OrElse AcctNum.Length = 0 Then
                                        oEx.RecordMissingAccount(cEnum.ExCategory.DedPay, cEnum.ExFamily.Total, Idx)
                                    End If
                                    fs.Write(AcctNum & ",")
                                    ' Labelled "Payment Amount" here rather than "Deposit Amount";
                                    ' otherwise the row matches the tax deposit total.
                                    fs.Write("Payment Amount,")            'description
                                    fs.Write(Format(-PmtAddup.CoDpoData(Idx).PaymentAmount, "0.00") & ",")  'Credit balance
                                    fs.WriteLine(",,,")     'four more blank fields on this record

                                    'Finally, write the refunds for this deduction.

                                    For Idy = 1 To PmtAddup.CoDpoData(Idx).LineData.GetUpperBound(0)
                                        If (PmtAddup.CoDpoData(Idx).LineData(Idy).Amount <> 0) AndAlso PmtAddup.CoDpoData(Idx).LineData(Idy).IsRefund Then
                                            fs.Write(strLine & ",")     'Date
                                            fs.Write(Reports.DpoRecord.GetTitleById(Idx) & ",")    'Description
                                            fs.Write(",")              'Reference
                                            fs.Write(LineCount & ",")         'Number of lines (including the header, and the three additional lines following)
                                            AcctNum = oEx.LoadAccountName(oEx.Identifier, cEnum.ExCategory.DedPay, cEnum.ExFamily.TaxDedRf, Idy)
                                            If IsNothing(AcctNum) OrElse AcctNum.Length = 0 Then
                                                oEx.RecordMissingAccount(cEnum.ExCategory.DedPay, cEnum.ExFamily.TaxDedRf, Idy)
                                            End If
                                            fs.Write(AcctNum & ",")                  'account number
                                            fs.Write(Reports.DpoLineRecord.GetLineTitle(Idy) & ",")          'description
                                            fs.Write(Format(-PmtAddup.CoDpoData(Idx).LineData(Idy).Amount, "0.00") & ",")          'credit amount
                                            fs.WriteLine(",,,")         'four more blank fields on this record
                                        End If
                                    Next

                                    ' Counts deduction deposits written, not dates.
                                    est.PmtDedCount += 1
                                End If
                            Next
                        Next
                    End If
                End If

                If CBool(oEx.ReadSetting("Include Form 1099", "0")) Then
                    est.IsPaActive = True
                    DateList = New ArrayList
                    ' aPa is queried the same way as aPy, and each issued pay date becomes one
                    ' Form 1099 entry.
                    sqlstr = "SELECT DISTINCT PayDate" & _
                                " FROM aPa" & _
                                " WHERE PayDate BETWEEN ? AND ?" & _
                                " AND Status = " & Reports.DpoRecord.eCk.Issued

                    myCommand.CommandText = sqlstr
                    myCommand.Parameters.Clear()
                    myCommand.Parameters.Add("@DateStart", OleDbType.Date).Value = DateStart
                    myCommand.Parameters.Add("@DateEnd", OleDbType.Date).Value = DateEnd
                    myReader = myCommand.ExecuteReader

                    While myReader.Read
                        DateList.Add(CDate(myReader("PayDate")))
                    End While
                    myReader.Close()

                    If DateList.Count > 0 Then
                        For Each PayDate In DateList
                            ' Totals only that day's payments; the flag is passed as given.
                            PaAddup = Reports.AddupCalculator.BuildPayTotals(PayDate, PayDate, False)
                            strLine = Format(PayDate, "MM/dd/yy")

                            'Figure out how many lines are needed to do this check.

                            LineCount = 0
                            ' The counting mirrors the writes below: each nonzero compensation
                            ' slot, one more if it is non-monetary, one net pay row and one row
                            ' per nonzero tax. Example: two compensation slots, one of them
                            ' non-monetary, plus one tax give 2 + 1 + 1 + 1 = 5.
                            For Idx = 1 To PaAddup.CmpData.GetUpperBound(0)
                                If (PaAddup.CmpData(Idx).HasCmpData) And (PaAddup.CmpData(Idx).Amount <> 0) Then
                                    LineCount = LineCount + 1         'One for the wage/tip/etc
                                    If PaAddup.CmpData(Idx).IsNonMonetary Then
                                        LineCount = LineCount + 1     'And one for any non-monetary addup.
                                    End If
                                End If
                            Next

                            'Post one for the net pay.
                            LineCount = LineCount + 1

                            ' Each tax gets a single credit row, so unlike payroll deductions it
                            ' adds only one.
                            For Idx = 1 To PaAddup.TaxData.GetUpperBound(0)
                                If (PaAddup.TaxData(Idx).HasTaxData) And (PaAddup.TaxData(Idx).Amount <> 0) Then
                                    LineCount = LineCount + 1         'One for the deduction
                                End If
                            Next

                            'Write the nonemployee wage/tips/comp/deduction lines to the file.

                            For Idx = 1 To PaAddup.CmpData.GetUpperBound(0)
                                If (PaAddup.CmpData(Idx).HasCmpData) And (PaAddup.CmpData(Idx).Amount <> 0) Then

                                    fs.Write(strLine & ",")     'Date
                                    fs.Write("Form 1099 " & strLine & ",")    'Description
                                    fs.Write(",")              'Reference
                                    fs.Write(LineCount & ",")        'Number of lines (including the header, and the three additional lines following)
                                    AcctNum = oEx.LoadAccountName(oEx.Identifier, cEnum.ExCategory.Form1099, cEnum.ExFamily.Cmp, Idx)
                                    If IsNothing(AcctNum) OrElse AcctNum.Length = 0 Then
                                        oEx.RecordMissingAccount(cEnum.ExCategory.Form1099, cEnum.ExFamily.Cmp, Idx)
                                    End If
                                    fs.Write(AcctNum & ",")                  'account number
                                    ' The line description comes from the ComparisonRecord title
                                    ' for the same slot index used for the account.
                                    fs.Write(ComparisonRecord.GetTitle(Idx) & ",")          'description
                                    fs.Write(Format(PaAddup.CmpData(Idx).Amount, "0.00") & ",")          'debit amount
                                    fs.WriteLine(",,,")         'four more blank fields on this record
                                End If
                            Next

                            fs.Write(strLine & ",")     'Date
                            fs.Write("Form 1099 " & strLine & ",")    'Description
                            fs.Write(",")              'Reference
                            fs.Write(LineCount & ",")        'Number of lines (including the header, and the three additional lines following)
                            ' Net pay row with the fixed index 1 under the Form1099 category; it
                            ' is credited below as the negated TotalNet.
                            AcctNum = oEx.LoadAccountName(oEx.Identifier, cEnum.ExCategory.Form1099, cEnum.ExFamily.NetPay, 1)
                            If IsNothing(AcctNum) OrElse AcctNum.Length = 0 Then
                                oEx.RecordMissingAccount(cEnum.ExCategory.Form1099, cEnum.ExFamily.NetPay, 1)
                            End If
                            fs.Write(AcctNum & ",")
                            fs.Write("Net Pay,")            'description
                            fs.Write(Format(-PaAddup.TotalNet, "0.00") & ",")  'Credit balance
                            fs.WriteLine(",,,")     'four more blank fields on this record

                            'Write the nonmonetary compensation balance records to the file.
                            For Idx = 1 To PaAddup.CmpData.GetUpperBound(0)
                                ' Non-monetary compensation, debited above with the rest, is
                                ' credited back here to a NonMonetary-family account.
                                If (PaAddup.CmpData(Idx).HasCmpData) And (PaAddup.CmpData(Idx).Amount <> 0) AndAlso PaAddup.CmpData(Idx).IsNonMonetary Then
                                    fs.Write(strLine & ",")     'Date
                                    fs.Write("Form 1099 " & strLine & ",")    'Description
                                    fs.Write(",")              'Reference
                                    fs.Write(LineCount & ",")        'Number of lines (including the header, and the three additional lines following)
                                    AcctNum = oEx.LoadAccountName(oEx.Identifier, cEnum.ExCategory.Form1099, cEnum.ExFamily.NonMonetary, Idx)
                                    If IsNothing(AcctNum) OrElse AcctNum.Length = 0 Then
                                        oEx.RecordMissingAccount(cEnum.ExCategory.Form1099, cEnum.ExFamily.NonMonetary, Idx)
                                    End If
                                    fs.Write(AcctNum & ",")                  'account number
                                    fs.Write(ComparisonRecord.GetTitle(Idx) & ",")          'description
                                    fs.Write(Format(-PaAddup.CmpData(Idx).Amount, "0.00") & ",")          'credit amount
                                    fs.WriteLine(",,,")         'four more blank fields on this record
                                End If
                            Next

                            ' Nonzero taxes are credited to Tax-family accounts and titled from
                            ' clsCoTax by the same index.
                            For Idx = 1 To PaAddup.TaxData.GetUpperBound(0)
                                If (PaAddup.TaxData(Idx).HasTaxData) And (PaAddup.TaxData(Idx).Amount <> 0) Then
                                    fs.Write(strLine & ",")     'Date
                                    fs.Write("Form 1099 " & strLine & ",")    'Description
                                    fs.Write(",")              'Reference
                                    fs.Write(LineCount & ",")        'Number of lines (including the header, and the three additional lines following)
                                    AcctNum = oEx.LoadAccountName(oEx.Identifier, cEnum.ExCategory.Form1099, cEnum.ExFamily.Tax, Idx)
                                    If IsNothing(AcctNum) OrElse AcctNum.Length = 0 Then
                                        oEx.RecordMissingAccount(cEnum.ExCategory.Form1099, cEnum.ExFamily.Tax, Idx)
                                    End If
                                    fs.Write(AcctNum & ",")                  'account number
                                    fs.Write(clsCoTax.GetTitle(Idx) & ",")          'description
                                    fs.Write(Format(-PaAddup.TaxData(Idx).Amount, "0.00") & ",")          'credit amount
                                    fs.WriteLine(",,,")         'four more blank fields on this record
                                End If
                            Next

                            ' Counts Form 1099 entries, one per date.
                            est.PaCount += 1
                        Next
                    End If
                End If

                ' Closing flushes buffered text to disk before the result is decided; the Finally
                ' block closes the writer again.
                fs.Close()

                ' And evaluates every comparison. The run fails only when all four counts are
                ' zero, which also covers the case where no section was enabled.
                If est.PyCount = 0 And est.PmtTaxCount = 0 And est.PmtDedCount = 0 And est.PaCount = 0 Then
                    est.Result = cEnum.ExResult.Failed
                    est.Reason = "There was nothing found to export."
                Else
                    est.Result = cEnum.ExResult.Success
                    est.Reason = ""
                End If

                ' Account lookups happen only inside entries that also raise a count, so this list
                ' is empty whenever the run failed above; the warning therefore replaces a
                ' Success. Its reason text leads into the missing items, which reach the log as
                ' MissingAL.
                If oEx.MissingAccountAL.Count > 0 Then
                    est.Result = cEnum.ExResult.WarningExpectedTransactionsNotFound
                    est.Reason = "However, the account number for the following items was missing:"
                End If

            Catch outf As IO.IOException
                ' An IOException from creating or writing the file aborts the export, with the
                ' exception's message as the reason; rows already written remain in the file.
                est.Result = cEnum.ExResult.Aborted
                est.Reason = outf.Message
            Catch ex As Exception
                ' Any other failure, such as a database error or a setting that CBool cannot
                ' convert, is reported the same way.
                est.Result = cEnum.ExResult.Aborted
                est.Reason = ex.Message
            Finally
                ' fs is still Nothing when the file could not be created. Close is wrapped so that
                ' an IOException while closing cannot replace the result already set.
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch closeEx As IO.IOException
                    End Try
                End If
                ' The log receives the profile's missing-account list on every outcome, including
                ' aborts, so items found before a failure still appear.
                est.MissingAL = oEx.MissingAccountAL
                ' Restored here so that a failure cannot leave the wait cursor showing.
                Cursor.Current = Cursors.Default
            End Try

        End Sub

        ''' <summary>
        ''' Builds the export log report from the est left by the last ExportJournal call and
        ''' exports it. It takes no profile, so it relies on an export having already run in this
        ''' process.
        ''' </summary>
        Public Shared Sub ShowReport()
            Dim f As New Reports.ExportLogReport(est)
            f.Export()
        End Sub

    End Class
End Namespace
