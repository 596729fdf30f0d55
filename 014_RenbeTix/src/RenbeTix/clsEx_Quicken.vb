' Writes a QIF bank file for finalized paychecks, tax payments, deduction payments and Form 1099
' payments that fall in a date range and were drawn on one checking account. ExportToQuicken reads
' its options from the export profile, then runs up to four sections in a fixed order. Each
' section queries record IDs, loads each record, and writes one transaction whose category lines
' are mapped through the profile. Records written in category mode are flagged as exported only
' after the file is closed. The outcome is left in the shared exportLog field, which ShowReport
' turns into a report, so ShowReport belongs after an ExportToQuicken call; FormatDate supplies
' each transaction's date text.
Imports RenbeTix.Support.cGen
Imports RenbeTix.Support.cEnum

Namespace RenbeTix
''' <summary>
''' Holds only shared members, so there is no per-instance state and each export run overwrites the
''' log left by the previous one.
''' </summary>
Public Class clsEx_Quicken
    ''' <summary>
    ''' Run summary (section flags, written and skipped counts, result, reason, missing mappings)
    ''' filled in by ExportToQuicken and read by ShowReport; it keeps the latest run's values until
    ''' the next run resets them.
    ''' </summary>
    Private Shared exportLog As Reports.ExportLogReport.ExLogType
    ''' <summary>
    ''' Every section writes the same record shape: D date, T total with a leading minus so it books
    ''' as a payment, N check number, P payee, A name and address lines, then either one L category
    ''' line or S/E/$ split triples, and ^ to end the record. An exception before the file is closed
    ''' ends the run with FAILURE and leaves every record unflagged, because flagging comes after
    ''' the last write.
    ''' </summary>
    Friend Shared Sub ExportToQuicken(ByVal profile As Reports.ExportProfile, ByVal dateStart As DateTime, ByVal dateEnd As DateTime)
        Dim command As New OleDb.OleDbCommand
        Dim adapter As OleDb.OleDbDataAdapter
        Dim addressIndex As Integer
        Dim includeAll As Boolean
        Dim dedAmount As Decimal
        Dim exportData As ExModifier
        Dim nameFormat As FormatName
        Dim nextCheckNumber, dateFormat As Integer
        ' ReadSetting text is converted implicitly to the declared type, so the default "1"
        ' becomes account ID 1 when the profile has no setting; the same ID filters all four
        ' queries.
        Dim checkingAccount As Integer = profile.ReadSetting("Checking Account", "1")
        nameFormat = profile.ReadSetting("Name Format", cEnum.FormatName.FirstMiddleLast)
        ' Passed to FormatDate for every D line; the default of 1 gives four-digit years.
        dateFormat = profile.ReadSetting("Date Format", "1")
        ' Chooses how transactions are categorized: PAY_FROM and PAY_DEPOSIT_TO write one L line,
        ' and EXPENSE_CATEGORIES, the default, writes splits.
        exportData = profile.ReadSetting("Export Data", ExModifier.EXPENSE_CATEGORIES)
        ' Stored as "0" or "1" and converted to Boolean; when True, records whose IS_EXPORTED bit
        ' is already set are written again.
        includeAll = profile.ReadSetting("Include All Items", "0")
        Dim rowIndex As Integer
        Dim dpoRecord As Reports.DpoRecord
        Dim employee As Reports.Employee
        Dim payRecord As Reports.PayRecord
        Dim payrollItem As Reports.PayrollItem
        Dim taxLine As Reports.TaxLine2
        Dim taxDeposit As Reports.TaxDeposit
        Dim paymentLine As Reports.PaymentLine
        Dim payCheck As Reports.PayCheck
        ' These three lists hold the records to flag after the file is complete, so an error
        ' partway through leaves none of them marked as exported.
        Dim exportedChecks As New List(Of Reports.PayCheck)
        Dim exportedDeposits As New List(Of Reports.TaxDeposit)
        Dim exportedRecords As New List(Of Reports.PayRecord)
        Dim deduction As Reports.Deduction2
        Dim income As Reports.PayrollIncome
        Dim recipient As Reports.Recipient
        Dim row As DataRow
        Dim writer As IO.StreamWriter = Nothing
        Dim table As DataTable
        ' Matched exactly: "Existing" keeps each record's own number, "To Be Printed" writes an
        ' asterisk placeholder, and any other text numbers records sequentially from Next Check
        ' Number.
        Dim npnNextCheckNumber As String = profile.ReadSetting("Check Number Option", "Existing")
        ' One counter serves all four sections, so numbering runs on across them: starting at 1001
        ' with two paychecks and one tax payment gives 1001, 1002, 1003.
        nextCheckNumber = profile.ReadSetting("Next Check Number", "0")
        ' All four queries run on the open company connection through this one reused command
        ' object.
        command.Connection = Reports.AppState.Company.Connection
        ' Every count and active flag is reset here because exportLog is shared and would
        ' otherwise keep totals from an earlier run.
        exportLog.ExportName = "Export to: " & profile.Title
        exportLog.DateStart = dateStart
        exportLog.DateEnd = dateEnd
        exportLog.IdCkAct = checkingAccount
        exportLog.IsPyActive = False
        exportLog.PyCount = 0
        exportLog.PySkipped = 0
        exportLog.IsPmtTaxActive = False
        exportLog.PmtTaxCount = 0
        exportLog.PmtTaxSkipped = 0
        exportLog.IsPmtDedActive = False
        exportLog.PmtDedCount = 0
        exportLog.PmtDedSkipped = 0
        exportLog.IsPaActive = False
        exportLog.PaCount = 0
        exportLog.PaSkipped = 0
        ' Cleared so that the end-of-run warning check counts only mappings found missing during
        ' this run.
        profile.MissingAccountAL.Clear()
        Try
            Dim lpcExportFile As String
            ' The path is used only to open the writer; after that, lpcExportFile is reused as
            ' scratch text for check numbers and account names.
            lpcExportFile = profile.ReadSetting("Export File", "")
            ' StreamWriter replaces an existing file. An empty or invalid path throws here, so the
            ' Catch records FAILURE before anything is written.
            writer = New IO.StreamWriter(lpcExportFile)
            ' QIF header, so Quicken reads every following record as a bank-account transaction.
            writer.WriteLine("!Type:Bank")
            ' Payroll defaults to on ("1"), while the other three sections default to off ("0").
            If profile.ReadSetting("Include Payroll", "1") Then
                exportLog.IsPyActive = True
                ' Only FINALIZED paychecks drawn on the chosen account qualify, ordered by the
                ' employee's ListPosition so the file follows the employee list.
                command.CommandText = "SELECT aPy.Id FROM aEm INNER JOIN aPy " & _
                    "ON aEm.Id = aPy.IdEm " & _
                    "WHERE PayDate BETWEEN ? AND ? " & _
                    "AND aPy.IdCkAct = ? " & _
                    "AND aPy.Status = " & PyStatus.FINALIZED & " " & _
                    "ORDER BY aEm.ListPosition"
                ' OleDb binds ? placeholders by position, not by name, so the Adds must stay in
                ' the order start date, end date, account. Clear drops the previous section's
                ' parameters from the shared command.
                command.Parameters.Clear()
                ' BETWEEN includes both ends of the range.
                command.Parameters.Add("@DateStart", OleDb.OleDbType.Date).Value = dateStart
                command.Parameters.Add("@DateEnd", OleDb.OleDbType.Date).Value = dateEnd
                command.Parameters.Add("@IdCkAct", OleDb.OleDbType.Integer).Value = checkingAccount
                adapter = New OleDb.OleDbDataAdapter
                adapter.SelectCommand = command
                table = New DataTable
                adapter.Fill(table)
                ' Progress counts from 1 up to the row count; each section opens its own progress
                ' bar and closes it with ProgressEnd.
                Reports.AppState.MainForm.ProgressStart("Exporting Payroll Data:", table.Rows.Count)
                rowIndex = 0
                For Each row In table.Rows
                    rowIndex += 1
                    Reports.AppState.MainForm.ProgressUpdate(rowIndex, "")
                    ' The query returns only the ID, so the full paycheck, with its incomes and
                    ' deductions, is loaded once per row.
                    payCheck = New Reports.PayCheck(row("Id"), False)
                    ' A paycheck is written when Include All Items is on or its IS_EXPORTED bit is
                    ' clear; otherwise it only adds to the skipped count.
                    If includeAll Or Not BitCheck(payCheck.Switches, PySwitches.IS_EXPORTED) Then
                        exportLog.PyCount += 1
                        employee = New Reports.Employee(payCheck.IdEm, False)
                        writer.WriteLine("D" & FormatDate(payCheck.PayDate, dateFormat))
                        ' The total is net pay written negative as a withdrawal: net pay 1234.5
                        ' becomes "T-1234.50".
                        writer.WriteLine("T-" & Format(payCheck.NetPay, "0.00"))
                        Select Case npnNextCheckNumber
                            Case "Existing"
                                lpcExportFile = payCheck.CheckNumber
                                ' A negative stored check number is written as N0; any other
                                ' number is written as stored.
                                If payCheck.CheckNumber < 0 Then lpcExportFile = "0"
                                writer.WriteLine("N" & lpcExportFile)
                            Case "To Be Printed"
                                writer.WriteLine("N*****")
                            Case Else
                                ' The new number is saved to the paycheck at once through
                                ' UpdateCheckNumber, unlike the exported flag, which waits until
                                ' the file is closed.
                                payCheck.CheckNumber = nextCheckNumber
                                payCheck.UpdateCheckNumber()
                                writer.WriteLine("N" & payCheck.CheckNumber)
                                nextCheckNumber += 1
                        End Select
                        ' The payee line and the first address line both carry the formatted name,
                        ' and the address lines follow.
                        writer.WriteLine("P" & employee.Name.FormattedAs(nameFormat))
                        writer.WriteLine("A" & employee.Name.FormattedAs(nameFormat))
                        ' An empty address array has upper bound -1, so no further A lines are
                        ' written.
                        For addressIndex = 0 To employee.Address.Lines.GetUpperBound(0)
                            writer.WriteLine("A" & employee.Address.Lines(addressIndex))
                        Next
                        Select Case exportData
                            Case ExModifier.PAY_FROM
                                ' In PAY_FROM mode one mapping, keyed by 1 under PUR_CKACT,
                                ' supplies the category for every paycheck.
                                lpcExportFile = profile.LoadAccountName(profile.Identifier, ExCategory.PAYROLL, ExFamily.PUR_CKACT, 1)
                                ' Nothing or an empty name counts as unmapped: no L line is
                                ' written and the gap is recorded on the profile, but the record
                                ' still ends with ^, so the transaction goes out without a
                                ' category.
                                If Not IsNothing(lpcExportFile) AndAlso lpcExportFile.Length > 0 Then
                                    writer.WriteLine("L" & lpcExportFile)
                                Else
                                    profile.RecordMissingAccount(ExCategory.PAYROLL, ExFamily.PUR_CKACT, 1)
                                End If
                                writer.WriteLine("^")
                            Case ExModifier.PAY_DEPOSIT_TO
                                ' Here the category depends on the paycheck's IdDp value, so each
                                ' distinct IdDp needs its own mapping.
                                lpcExportFile = profile.LoadAccountName(profile.Identifier, ExCategory.PAYROLL, ExFamily.PUR_DP, payCheck.IdDp)
                                If Not IsNothing(lpcExportFile) AndAlso lpcExportFile.Length > 0 Then
                                    writer.WriteLine("L" & lpcExportFile)
                                Else
                                    profile.RecordMissingAccount(ExCategory.PAYROLL, ExFamily.PUR_DP, payCheck.IdDp)
                                End If
                                writer.WriteLine("^")
                            Case ExModifier.EXPENSE_CATEGORIES
                                ' Each split is written as S category, E memo, $ amount. Company
                                ' incomes are negated, so an income of 500 gives "$-500.00", and
                                ' zero amounts are skipped without a mapping lookup.
                                For Each income In payCheck.IncAL
                                    If income.Amount <> 0 Then
                                        lpcExportFile = profile.LoadAccountName(profile.Identifier, ExCategory.PAYROLL, ExFamily.PUR_CO_INC, income.IdCoInc)
                                        If Not IsNothing(lpcExportFile) AndAlso lpcExportFile.Length > 0 Then
                                            writer.WriteLine("S" & lpcExportFile)
                                            writer.WriteLine("E" & income.Title)
                                            writer.WriteLine("$" & Format(-income.Amount, "0.00"))
                                        Else
                                            profile.RecordMissingAccount(ExCategory.PAYROLL, ExFamily.PUR_CO_INC, income.IdCoInc)
                                        End If
                                    End If
                                Next
                                ' Only employer-paid deductions are booked as expense splits here,
                                ' negated like incomes.
                                For Each deduction In payCheck.DeductionItems
                                    If deduction.Payer = DedPayer.EMPLOYER Then
                                        ' When Calculation is 15, the amount comes from GetDedRate
                                        ' for the pay date instead of the stored Amount.
                                        If deduction.Calculation = 15 Then
                                            dedAmount = Reports.PayCheck.GetDedRate(deduction, payCheck.PayDate)
                                        Else
                                            dedAmount = deduction.Amount
                                        End If
                                        lpcExportFile = profile.LoadAccountName(profile.Identifier, ExCategory.PAYROLL, ExFamily.PUR_CO_DED, deduction.IdCoDed)
                                        If Not IsNothing(lpcExportFile) AndAlso lpcExportFile.Length > 0 Then
                                            writer.WriteLine("S" & lpcExportFile)
                                            writer.WriteLine("E" & deduction.Title)
                                            writer.WriteLine("$" & Format(-dedAmount, "0.00"))
                                        Else
                                            profile.RecordMissingAccount(ExCategory.PAYROLL, ExFamily.PUR_CO_DED, deduction.IdCoDed)
                                        End If
                                    End If
                                Next
                                ' A second pass writes every deduction, whatever its payer, as a
                                ' positive split under the CASH_CO_DED mapping, using the same
                                ' Calculation 15 rule; zero amounts are not skipped in this pass.
                                For Each deduction In payCheck.DeductionItems
                                    If deduction.Calculation = 15 Then
                                        dedAmount = Reports.PayCheck.GetDedRate(deduction, payCheck.PayDate)
                                    Else
                                        dedAmount = deduction.Amount
                                    End If
                                    lpcExportFile = profile.LoadAccountName(profile.Identifier, ExCategory.PAYROLL, ExFamily.CASH_CO_DED, deduction.IdCoDed)
                                    If Not IsNothing(lpcExportFile) AndAlso lpcExportFile.Length > 0 Then
                                        writer.WriteLine("S" & lpcExportFile)
                                        writer.WriteLine("E" & deduction.Title)
                                        writer.WriteLine("$" & Format(dedAmount, "0.00"))
                                    Else
                                        profile.RecordMissingAccount(ExCategory.PAYROLL, ExFamily.CASH_CO_DED, deduction.IdCoDed)
                                    End If
                                Next
                                ' Non-monetary incomes also get a positive split under
                                ' CASH_CO_INC, after the negative split the first income loop
                                ' wrote for them.
                                For Each income In payCheck.IncAL
                                    If (income.Amount <> 0 And income.NonMonetary) Then
                                        lpcExportFile = profile.LoadAccountName(profile.Identifier, ExCategory.PAYROLL, ExFamily.CASH_CO_INC, income.IdCoInc)
                                        If Not IsNothing(lpcExportFile) AndAlso lpcExportFile.Length > 0 Then
                                            writer.WriteLine("S" & lpcExportFile)
                                            writer.WriteLine("E" & income.Title)
                                            writer.WriteLine("$" & Format(income.Amount, "0.00"))
                                        Else
                                            profile.RecordMissingAccount(ExCategory.PAYROLL, ExFamily.CASH_CO_INC, income.IdCoInc)
                                        End If
                                    End If
                                Next
                                writer.WriteLine("^")
                                ' Queued for the IS_EXPORTED flag, which is set only after
                                ' writer.Close has run.
                                exportedChecks.Add(payCheck)
                        End Select
                    Else
                        exportLog.PySkipped += 1
                    End If
                Next
            Else
                exportLog.IsPyActive = False
            End If
            ' Called whether or not the payroll section ran; Finally calls ProgressEnd again.
            Reports.AppState.MainForm.ProgressEnd()
            If profile.ReadSetting("Include Tax Deposits", "0") Then
                exportLog.IsPmtTaxActive = True
                ' Tax payments are aPmt rows whose aCoDpo record has TaxDed set to TAX. There is
                ' no ORDER BY, so they are written in the order the database returns them.
                command.CommandText = "SELECT aPmt.Id FROM aCoDpo INNER JOIN aPmt " & _
                    "ON aCoDpo.Id = aPmt.IdCoDpo " & _
                    "WHERE DateOfPayment BETWEEN ? AND ? " & _
                    "AND aCoDpo.TaxDed = " & TaxDed.TAX & " " & _
                    "AND aPmt.IdCkAct = ? " & _
                    "AND aPmt.Status = " & PmtStatus.FINALIZED & ""
                command.Parameters.Clear()
                command.Parameters.Add("@DateStart", OleDb.OleDbType.Date).Value = dateStart
                command.Parameters.Add("@DateEnd", OleDb.OleDbType.Date).Value = dateEnd
                command.Parameters.Add("@IdCkAct", OleDb.OleDbType.Integer).Value = checkingAccount
                adapter = New OleDb.OleDbDataAdapter
                adapter.SelectCommand = command
                table = New DataTable
                adapter.Fill(table)
                Reports.AppState.MainForm.ProgressStart("Exporting Tax Deposit Data:", table.Rows.Count)
                rowIndex = 0
                For Each row In table.Rows
                    rowIndex += 1
                    Reports.AppState.MainForm.ProgressUpdate(rowIndex, "")
                    ' Each payment is loaded in full, including its LineAL lines, before the
                    ' exported test.
                    taxDeposit = New Reports.TaxDeposit(row("Id"), True)
                    If includeAll Or Not BitCheck(taxDeposit.Switches, PySwitches.IS_EXPORTED) Then
                        exportLog.PmtTaxCount += 1
                        ' The payee name and address come from the deposit record the payment
                        ' belongs to, not from the payment itself.
                        dpoRecord = New Reports.DpoRecord(taxDeposit.IdCoDpo)
                        writer.WriteLine("D" & FormatDate(taxDeposit.DateOfPayment, dateFormat))
                        ' PaymentAmount is the transaction total, written negative as paychecks
                        ' are.
                        writer.WriteLine("T-" & Format(taxDeposit.PaymentAmount, "0.00"))
                        Select Case npnNextCheckNumber
                            Case "Existing"
                                lpcExportFile = taxDeposit.CheckNumber
                                If taxDeposit.CheckNumber < 0 Then lpcExportFile = "0"
                                writer.WriteLine("N" & lpcExportFile)
                            Case "To Be Printed"
                                writer.WriteLine("N*****")
                            Case Else
                                ' Shares nextCheckNumber with the payroll section, so sequential
                                ' numbering continues from the last paycheck number.
                                taxDeposit.CheckNumber = nextCheckNumber
                                taxDeposit.UpdateCheckNumber()
                                writer.WriteLine("N" & taxDeposit.CheckNumber)
                                nextCheckNumber += 1
                        End Select
                        writer.WriteLine("P" & dpoRecord.Payee)
                        writer.WriteLine("A" & dpoRecord.Payee)
                        For addressIndex = 0 To dpoRecord.Address.Lines.GetUpperBound(0)
                            writer.WriteLine("A" & dpoRecord.Address.Lines(addressIndex))
                        Next
                        Select Case exportData
                            ' Both single-category modes map through the deposit record's ID, so
                            ' PAY_FROM and PAY_DEPOSIT_TO give the same L line for payments.
                            Case ExModifier.PAY_FROM, ExModifier.PAY_DEPOSIT_TO
                                lpcExportFile = profile.LoadAccountName(profile.Identifier, ExCategory.CASH_PAY, ExFamily.CASH_CO_DPO, taxDeposit.IdCoDpo)
                                If Not IsNothing(lpcExportFile) AndAlso lpcExportFile.Length > 0 Then
                                    writer.WriteLine("L" & lpcExportFile)
                                Else
                                    profile.RecordMissingAccount(ExCategory.CASH_PAY, ExFamily.CASH_CO_DPO, taxDeposit.IdCoDpo)
                                End If
                                writer.WriteLine("^")
                            Case ExModifier.EXPENSE_CATEGORIES
                                ' Each nonzero payment line becomes a negated split mapped by its
                                ' IdCoDpoLine.
                                For Each paymentLine In taxDeposit.LineAL
                                    If paymentLine.Amount <> 0 Then
                                        lpcExportFile = profile.LoadAccountName(profile.Identifier, ExCategory.CASH_PAY, ExFamily.dpo_co_line, paymentLine.IdCoDpoLine)
                                        If Not IsNothing(lpcExportFile) AndAlso lpcExportFile.Length > 0 Then
                                            writer.WriteLine("S" & lpcExportFile)
                                            writer.WriteLine("E" & paymentLine.Title)
                                            writer.WriteLine("$" & Format(-paymentLine.Amount, "0.00"))
                                        Else
                                            profile.RecordMissingAccount(ExCategory.CASH_PAY, ExFamily.dpo_co_line, paymentLine.IdCoDpoLine)
                                        End If
                                    End If
                                Next
                                For Each paymentLine In taxDeposit.LineAL
                                    ' Refund lines also get a positive split under the dpo_refund
                                    ' mapping, after the negative split written above.
                                    If paymentLine.Amount <> 0 And paymentLine.IsRefund Then
                                        lpcExportFile = profile.LoadAccountName(profile.Identifier, ExCategory.CASH_PAY, ExFamily.dpo_refund, paymentLine.IdCoDpoLine)
                                        If Not IsNothing(lpcExportFile) AndAlso lpcExportFile.Length > 0 Then
                                            writer.WriteLine("S" & lpcExportFile)
                                            writer.WriteLine("E" & paymentLine.Title)
                                            writer.WriteLine("$" & Format(paymentLine.Amount, "0.00"))
                                        Else
                                            profile.RecordMissingAccount(ExCategory.CASH_PAY, ExFamily.dpo_refund, paymentLine.IdCoDpoLine)
                                        End If
                                    End If
                                Next
                                writer.WriteLine("^")
                                ' Tax and deduction payments share exportedDeposits because both
                                ' are TaxDeposit objects and are flagged the same way.
                                exportedDeposits.Add(taxDeposit)
                        End Select
                    Else
                        exportLog.PmtTaxSkipped += 1
                    End If
                Next
            End If
            Reports.AppState.MainForm.ProgressEnd()
            ' Deduction payments repeat the tax-payment steps with TaxDed.DED in the query and
            ' DED_PAY as the mapping category, so the two payment kinds keep separate mappings.
            If profile.ReadSetting("Include Deduction Payments", "0") Then
                exportLog.IsPmtDedActive = True
                command.CommandText = "SELECT aPmt.Id FROM aCoDpo INNER JOIN aPmt " & _
                    "ON aCoDpo.Id = aPmt.IdCoDpo " & _
                    "WHERE DateOfPayment BETWEEN ? AND ? " & _
                    "AND aCoDpo.TaxDed = " & TaxDed.DED & " " & _
                    "AND aPmt.IdCkAct = ? " & _
                    "AND aPmt.Status = " & PmtStatus.FINALIZED & ""
                command.Parameters.Clear()
                command.Parameters.Add("@DateStart", OleDb.OleDbType.Date).Value = dateStart
                command.Parameters.Add("@DateEnd", OleDb.OleDbType.Date).Value = dateEnd
                command.Parameters.Add("@IdCkAct", OleDb.OleDbType.Integer).Value = checkingAccount
                adapter = New OleDb.OleDbDataAdapter
                adapter.SelectCommand = command
                table = New DataTable
                adapter.Fill(table)
                Reports.AppState.MainForm.ProgressStart("Exporting Deposit Payment Data:", table.Rows.Count)
                rowIndex = 0
                For Each row In table.Rows
                    rowIndex += 1
                    Reports.AppState.MainForm.ProgressUpdate(rowIndex, "")
                    taxDeposit = New Reports.TaxDeposit(row("Id"), True)
                    If includeAll Or Not BitCheck(taxDeposit.Switches, PySwitches.IS_EXPORTED) Then
                        ' Counted apart from tax payments, so the log can report each section on
                        ' its own.
                        exportLog.PmtDedCount += 1
                        dpoRecord = New Reports.DpoRecord(taxDeposit.IdCoDpo)
                        writer.WriteLine("D" & FormatDate(taxDeposit.DateOfPayment, dateFormat))
                        writer.WriteLine("T-" & Format(taxDeposit.PaymentAmount, "0.00"))
                        Select Case npnNextCheckNumber
                            Case "Existing"
                                lpcExportFile = taxDeposit.CheckNumber
                                If taxDeposit.CheckNumber < 0 Then lpcExportFile = "0"
                                writer.WriteLine("N" & lpcExportFile)
                            Case "To Be Printed"
                                writer.WriteLine("N*****")
                            Case Else
                                taxDeposit.CheckNumber = nextCheckNumber
                                taxDeposit.UpdateCheckNumber()
                                writer.WriteLine("N" & taxDeposit.CheckNumber)
                                nextCheckNumber += 1
                        End Select
                        writer.WriteLine("P" & dpoRecord.Payee)
                        writer.WriteLine("A" & dpoRecord.Payee)
                        For addressIndex = 0 To dpoRecord.Address.Lines.GetUpperBound(0)
                            writer.WriteLine("A" & dpoRecord.Address.Lines(addressIndex))
                        Next
                        Select Case exportData
                            Case ExModifier.PAY_FROM, ExModifier.PAY_DEPOSIT_TO
                                lpcExportFile = profile.LoadAccountName(profile.Identifier, ExCategory.DED_PAY, ExFamily.CASH_CO_DPO, taxDeposit.IdCoDpo)
                                If Not IsNothing(lpcExportFile) AndAlso lpcExportFile.Length > 0 Then
                                    writer.WriteLine("L" & lpcExportFile)
                                Else
                                    profile.RecordMissingAccount(ExCategory.DED_PAY, ExFamily.CASH_CO_DPO, taxDeposit.IdCoDpo)
                                End If
                                writer.WriteLine("^")
                            Case ExModifier.EXPENSE_CATEGORIES
                                For Each paymentLine In taxDeposit.LineAL
                                    If paymentLine.Amount <> 0 Then
                                        lpcExportFile = profile.LoadAccountName(profile.Identifier, ExCategory.DED_PAY, ExFamily.dpo_co_line, paymentLine.IdCoDpoLine)
                                        If Not IsNothing(lpcExportFile) AndAlso lpcExportFile.Length > 0 Then
                                            writer.WriteLine("S" & lpcExportFile)
                                            writer.WriteLine("E" & paymentLine.Title)
                                            writer.WriteLine("$" & Format(-paymentLine.Amount, "0.00"))
                                        Else
                                            profile.RecordMissingAccount(ExCategory.DED_PAY, ExFamily.dpo_co_line, paymentLine.IdCoDpoLine)
                                        End If
                                    End If
                                Next
                                For Each paymentLine In taxDeposit.LineAL
                                    If paymentLine.Amount <> 0 And paymentLine.IsRefund Then
                                        lpcExportFile = profile.LoadAccountName(profile.Identifier, ExCategory.DED_PAY, ExFamily.dpo_refund, paymentLine.IdCoDpoLine)
                                        If Not IsNothing(lpcExportFile) AndAlso lpcExportFile.Length > 0 Then
                                            writer.WriteLine("S" & lpcExportFile)
                                            writer.WriteLine("E" & paymentLine.Title)
                                            writer.WriteLine("$" & Format(paymentLine.Amount, "0.00"))
                                        Else
                                            profile.RecordMissingAccount(ExCategory.DED_PAY, ExFamily.dpo_refund, paymentLine.IdCoDpoLine)
                                        End If
                                    End If
                                Next
                                writer.WriteLine("^")
                                exportedDeposits.Add(taxDeposit)
                        End Select
                    Else
                        exportLog.PmtDedSkipped += 1
                    End If
                Next
            End If
            Reports.AppState.MainForm.ProgressEnd()
            If profile.ReadSetting("Include Form 1099", "0") Then
                exportLog.IsPaActive = True
                ' Form 1099 payments join aPa to aRc, are ordered by the recipient's ListPosition,
                ' and test for finalized status with PyStatus rather than PmtStatus.
                command.CommandText = "SELECT aPa.Id FROM aRc INNER JOIN aPa " & _
                    "ON aRc.Id = aPa.IdRc " & _
                    "WHERE PayDate BETWEEN ? AND ? " & _
                    "AND aPa.IdCkAct = ? " & _
                    "AND aPa.Status = " & PyStatus.FINALIZED & " " & _
                    "ORDER BY aRc.ListPosition"
                command.Parameters.Clear()
                command.Parameters.Add("@DateStart", OleDb.OleDbType.Date).Value = dateStart
                command.Parameters.Add("@DateEnd", OleDb.OleDbType.Date).Value = dateEnd
                command.Parameters.Add("@IdCkAct", OleDb.OleDbType.Integer).Value = checkingAccount
                adapter = New OleDb.OleDbDataAdapter
                adapter.SelectCommand = command
                table = New DataTable
                adapter.Fill(table)
                Reports.AppState.MainForm.ProgressStart("Exporting Form 1099 Data:", table.Rows.Count)
                rowIndex = 0
                For Each row In table.Rows
                    rowIndex += 1
                    Reports.AppState.MainForm.ProgressUpdate(rowIndex, "")
                    ' Each payment record brings its Components and Taxes, which only category
                    ' mode reads.
                    payRecord = New Reports.PayRecord(row("Id"), False)
                    If includeAll Or Not BitCheck(payRecord.Switches, PySwitches.IS_EXPORTED) Then
                        exportLog.PaCount += 1
                        ' Payee and address come from the recipient, with the name formatted by
                        ' the same Name Format as employee names.
                        recipient = New Reports.Recipient(payRecord.IdRc)
                        writer.WriteLine("D" & FormatDate(payRecord.PayDate, dateFormat))
                        writer.WriteLine("T-" & Format(payRecord.NetPay, "0.00"))
                        Select Case npnNextCheckNumber
                            Case "Existing"
                                lpcExportFile = payRecord.CheckNumber
                                If payRecord.CheckNumber < 0 Then lpcExportFile = "0"
                                writer.WriteLine("N" & lpcExportFile)
                            Case "To Be Printed"
                                writer.WriteLine("N*****")
                            Case Else
                                payRecord.CheckNumber = nextCheckNumber
                                payRecord.UpdateCheckNumber()
                                writer.WriteLine("N" & payRecord.CheckNumber)
                                nextCheckNumber += 1
                        End Select
                        writer.WriteLine("P" & recipient.Name.FormattedAs(nameFormat))
                        writer.WriteLine("A" & recipient.Name.FormattedAs(nameFormat))
                        For addressIndex = 0 To recipient.Address.Lines.GetUpperBound(0)
                            writer.WriteLine("A" & recipient.Address.Lines(addressIndex))
                        Next
                        Select Case exportData
                            Case ExModifier.PAY_FROM
                                ' As with paychecks, PAY_FROM uses the single mapping keyed by 1,
                                ' here under the FORM_1099 category.
                                lpcExportFile = profile.LoadAccountName(profile.Identifier, ExCategory.FORM_1099, ExFamily.PUR_CKACT, 1)
                                If Not IsNothing(lpcExportFile) AndAlso lpcExportFile.Length > 0 Then
                                    writer.WriteLine("L" & lpcExportFile)
                                Else
                                    profile.RecordMissingAccount(ExCategory.FORM_1099, ExFamily.PUR_CKACT, 1)
                                End If
                                writer.WriteLine("^")
                            Case ExModifier.PAY_DEPOSIT_TO
                                lpcExportFile = profile.LoadAccountName(profile.Identifier, ExCategory.FORM_1099, ExFamily.PUR_DP, payRecord.IdDp)
                                If Not IsNothing(lpcExportFile) AndAlso lpcExportFile.Length > 0 Then
                                    writer.WriteLine("L" & lpcExportFile)
                                Else
                                    profile.RecordMissingAccount(ExCategory.FORM_1099, ExFamily.PUR_DP, payRecord.IdDp)
                                End If
                                writer.WriteLine("^")
                            Case ExModifier.EXPENSE_CATEGORIES
                                ' Nonzero components become negated splits mapped under
                                ' PUR_CO_CMP.
                                For Each payrollItem In payRecord.Components
                                    If payrollItem.Amount <> 0 Then
                                        lpcExportFile = profile.LoadAccountName(profile.Identifier, ExCategory.FORM_1099, ExFamily.PUR_CO_CMP, payrollItem.IdCoCmp)
                                        If Not IsNothing(lpcExportFile) AndAlso lpcExportFile.Length > 0 Then
                                            writer.WriteLine("S" & lpcExportFile)
                                            writer.WriteLine("E" & payrollItem.Title)
                                            writer.WriteLine("$" & Format(-payrollItem.Amount, "0.00"))
                                        Else
                                            profile.RecordMissingAccount(ExCategory.FORM_1099, ExFamily.PUR_CO_CMP, payrollItem.IdCoCmp)
                                        End If
                                    End If
                                Next
                                ' Tax lines are written at their stored sign, with no zero check,
                                ' and each is mapped by its IdCoTax.
                                For Each taxLine In payRecord.Taxes
                                    lpcExportFile = profile.LoadAccountName(profile.Identifier, ExCategory.FORM_1099, ExFamily.PUR_CO_TAX, taxLine.IdCoTax)
                                    If Not IsNothing(lpcExportFile) AndAlso lpcExportFile.Length > 0 Then
                                        writer.WriteLine("S" & lpcExportFile)
                                        writer.WriteLine("E" & taxLine.Title)
                                        writer.WriteLine("$" & Format(taxLine.Amount, "0.00"))
                                    Else
                                        profile.RecordMissingAccount(ExCategory.FORM_1099, ExFamily.PUR_CO_TAX, taxLine.IdCoTax)
                                    End If
                                Next
                                For Each payrollItem In payRecord.Components
                                    ' Non-monetary components get a further positive split under
                                    ' CASH_CO_INC, keyed by the component ID.
                                    If (payrollItem.Amount <> 0 And payrollItem.NonMonetary) Then
                                        lpcExportFile = profile.LoadAccountName(profile.Identifier, ExCategory.FORM_1099, ExFamily.CASH_CO_INC, payrollItem.IdCoCmp)
                                        If Not IsNothing(lpcExportFile) AndAlso lpcExportFile.Length > 0 Then
                                            writer.WriteLine("S" & lpcExportFile)
                                            writer.WriteLine("E" & payrollItem.Title)
                                            writer.WriteLine("$" & Format(payrollItem.Amount, "0.00"))
                                        Else
                                            profile.RecordMissingAccount(ExCategory.FORM_1099, ExFamily.CASH_CO_INC, payrollItem.IdCoCmp)
                                        End If
                                    End If
                                Next
                                writer.WriteLine("^")
                                exportedRecords.Add(payRecord)
                        End Select
                    Else
                        exportLog.PaSkipped += 1
                    End If
                Next
            Else
                exportLog.IsPaActive = False
            End If
            Reports.AppState.MainForm.ProgressEnd()
            ' Closing flushes the buffered lines to disk. The flags below are set only after this
            ' returns, so a write failure leaves every record eligible for the next run.
            writer.Close()
            ' Items are flagged as exported only once the whole file is written.
            For Each payCheck In exportedChecks
                payCheck.SetSwitch(PySwitches.IS_EXPORTED, True)
            Next
            For Each taxDeposit In exportedDeposits
                taxDeposit.SetSwitch(PySwitches.IS_EXPORTED, True)
            Next
            For Each payRecord In exportedRecords
                payRecord.SetSwitch(PySwitches.IS_EXPORTED, True)
            Next
            ' NO_ACTIVITY requires all four written counts to be zero, so skipped records do not
            ' count as activity; sections that were off keep the zeros set at the start.
            If (exportLog.PyCount = 0 And exportLog.PmtTaxCount = 0 And exportLog.PmtDedCount = 0 And exportLog.PaCount = 0) Then
                exportLog.Result = ExResult.NO_ACTIVITY
                exportLog.Reason = "There was nothing found to export."
            Else
                exportLog.Result = ExResult.SUCCESS
                exportLog.Reason = ""
            End If
            ' Missing mappings override SUCCESS, and the reason text introduces the list of
            ' unmapped items passed on in MissingAL.
            If profile.MissingAccountAL.Count > 0 Then
                exportLog.Result = ExResult.WARNINGS
                exportLog.Reason = "However, the category/class setup for the following items was missing:"
            End If
        Catch exIoException As IO.IOException
            exportLog.Result = ExResult.FAILURE
            exportLog.Reason = exIoException.Message
        Catch exException As Exception
            exportLog.Result = ExResult.FAILURE
            exportLog.Reason = exException.Message
        Finally
            ' Runs on success and failure alike, so the log always receives the profile's
            ' MissingAccountAL, and the writer is closed even when an exception skipped the Close
            ' above.
            exportLog.MissingAL = profile.MissingAccountAL
            Reports.AppState.MainForm.ProgressEnd()
            If writer IsNot Nothing Then writer.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Reads exportLog as the last ExportToQuicken call left it, so it gives a meaningful report
    ''' only after an export has run.
    ''' </summary>
    Public Shared Sub ShowReport()
        Dim report As New Reports.ExportLogReport(exportLog)
        report.Export()
    End Sub
    ''' <summary>
    ''' Maps the profile's Date Format code to QIF date text: 0 gives two-digit years, 1 and any
    ''' unrecognized code give four-digit years, and 2 puts an apostrophe before a two-digit year.
    ''' </summary>
    Private Shared Function FormatDate(ByVal dateValue As DateTime, ByVal dateFormat As Integer) As String
        Dim result As String
        Select Case dateFormat
            Case 0
                result = Format(dateValue, "MM/dd/yy")
            Case 1
                result = Format(dateValue, "MM/dd/yyyy")
            Case 2
                Dim nptDate As String = Format(dateValue, "MM/dd/yy")
                ' In MM/dd/yy text, characters 0 to 4 hold month, slash and day, and character 5
                ' is the second slash. This keeps the first five characters, replaces that slash
                ' with an apostrophe and appends the year, giving MM/dd'yy.
                result = nptDate.Substring(0, 5) + "'" + nptDate.Substring(6)
            Case Else
                result = Format(dateValue, "MM/dd/yyyy")
        End Select
        Return result
    End Function
End Class
End Namespace
