' Writes a general-ledger CSV file for a date range from up to four sources, in fixed order:
' active paychecks, tax deposits, deduction payments and Form 1099 payments. Each source is
' included or skipped by an export-profile setting. Every source item becomes several quoted
' seven-field rows; the ledger account comes from the profile's LoadAccountName, and the check
' number follows the profile's check-number option. Next check numbers for each check account live
' in the local AL array, which is loaded from the profile before the run and written back in
' Finally. Items are marked exported only after the file closes, and the counts, result and
' missing accounts go into the shared ExLog, which ShowReport later turns into a report.
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cGen
Imports System.IO

Namespace RenbeTix
''' <summary>
''' Holds no instance state: both members are Shared and communicate only through ExLog, which
''' WriteExport fills and ShowReport reads.
''' </summary>
Public Class clsEx_GenericGLS_Detail
    ''' <summary>
    ''' Outcome of the most recent WriteExport call: which sections ran, items written and skipped
    ''' per section, the result code, a reason text and the missing-account list. It keeps its
    ''' values between calls until the next WriteExport resets them.
    ''' </summary>
    Private Shared ExLog As Reports.ExportLogReport.ExLogType
    ''' <summary>
    ''' All options come from ExDef, and DateStart and DateEnd bound the pay or payment date
    ''' inclusively through SQL BETWEEN. Exceptions raised while the file is written are caught and
    ''' stored in ExLog as ExResult.Err. Exceptions raised earlier, while the check-number table is
    ''' loaded, reach the caller.
    ''' </summary>
    Friend Shared Sub WriteExport(ByVal ExDef As Reports.ExportProfile, ByVal DateStart As Date, ByVal DateEnd As Date)
        Dim cmd As New OleDb.OleDbCommand
        Dim adp As OleDb.OleDbDataAdapter
        Dim dbr As OleDb.OleDbDataReader
        Dim Ern As Reports.Employee
        Dim Dpo As Reports.DpoRecord
        Dim Cmp As Reports.PayrollItem
        Dim Ded As Reports.Deduction2
        Dim Inc As Reports.PayrollIncome
        Dim Tax As Reports.TaxLine2
        Dim Rc As Reports.Recipient
        Dim Pmt As Reports.TaxDeposit
        Dim Line As Reports.PaymentLine
        Dim Pa As Reports.PayRecord
        Dim Py As Reports.PayCheck
        ' Holds the items written in this run. They are flagged exported only after the whole file
        ' closes, so a failure midway leaves them unflagged and eligible for the next run.
        Dim ExportedPy As New List(Of Reports.PayCheck)
        ' Shared by tax deposits and deduction payments, since both sections load TaxDeposit
        ' objects.
        Dim ExportedPmt As New List(Of Reports.TaxDeposit)
        Dim ExportedPa As New List(Of Reports.PayRecord)
        Dim tbl As DataTable, row As DataRow
        ' Stays Nothing until the file opens, which lets Finally tell whether there is a writer to
        ' dispose.
        Dim sw As StreamWriter = Nothing
        ' True when the profile's "Include All Items" setting asks to write items again even if
        ' their Exported switch is already set.
        Dim IsIncIsNonMonRemitted As Boolean
        ' Amount written for a deduction, taken either from its stored Amount or from
        ' PayCheck.GetDedRate.
        Dim IsDedAmt As Decimal
        ' Holds one slot so that index 0 exists even when no check account is found.
        Dim AL(0) As Integer
        Dim i As Integer, ckNum As Integer
        ' ExportFile first holds the output path and is then reused for each row's ledger account
        ' name; the path is needed only to open the StreamWriter.
        Dim ckNumType, CheckNum, ExportFile As String
        Dim ProgressCount As Integer

        ' The one command object serves every query below; only its CommandText changes between
        ' them.
        cmd.Connection = Reports.AppState.Company.Connection
        IsIncIsNonMonRemitted = ExDef.ReadSetting("Include All Items", "0")
        ' "Existing" keeps each item's stored check number, "To Be Printed" writes PRINT, and any
        ' other value assigns new numbers from AL for each check account.
        ckNumType = ExDef.ReadSetting("Check Number Option", "Existing")
        ckNum = ExDef.ReadSetting("Next Check Number", "0")

        cmd.CommandText = "SELECT Id FROM aCkAct"
        dbr = cmd.ExecuteReader
        While dbr.Read()
            i = dbr.Item("Id")
            ' AL is indexed directly by check account Id, so it must span the highest Id.
            ' ReDim without Preserve wipes earlier contents, so this loop only sizes the array.
            ' The stored values are loaded in the loop below, which must stay after it.
            If i > AL.GetUpperBound(0) Then
                ReDim AL(i)
            End If
        End While
        dbr.Close()
        ' Every index from 0 to the highest Id is loaded, gaps included, and a slot with no saved
        ' setting gets 0. Example: account Ids 1 and 4 give AL(0) to AL(4), so five settings are
        ' read.
        For i = 0 To AL.GetUpperBound(0)
            AL(i) = ExDef.ReadSetting("Next Check Number: " & i, "0")
        Next
        ' Initialize activity tracking
        ExLog.ExportName = "Export to: " & ExDef.Title
        ' Every counter and flag is reset because ExLog is Shared and would otherwise carry values
        ' from the previous export.
        ExLog.DateStart = DateStart
        ExLog.DateEnd = DateEnd
        ExLog.IdCkAct = Nothing
        ExLog.IsPyActive = False
        ExLog.PyCount = 0
        ExLog.PySkipped = 0
        ExLog.IsPmtTaxActive = False
        ExLog.PmtTaxCount = 0
        ExLog.PmtTaxSkipped = 0
        ExLog.IsPmtDedActive = False
        ExLog.PmtDedCount = 0
        ExLog.PmtDedSkipped = 0
        ExLog.IsPaActive = False
        ExLog.PaCount = 0
        ExLog.PaSkipped = 0
        ' Cleared so the list holds only accounts missing in this run; the Warning check at the
        ' end relies on that.
        ExDef.MissingAccountAL.Clear()
        Try
            ExportFile = ExDef.ReadSetting("Export File", "")
            ' StreamWriter overwrites any existing file at this path. If the path is empty or
            ' invalid, the constructor throws, sw stays Nothing, and the Catch records the error
            ' before any item is read.
            sw = New StreamWriter(ExportFile)
            ' Payroll
            If ExDef.ReadSetting("Include Payroll", "1") Then
                ExLog.IsPyActive = True
                ' Selects only active paychecks whose PayDate falls in the range, ordered by the
                ' employee's ListPosition. The dates go into the SQL text between # delimiters,
                ' formatted by SqlDate.
                cmd.CommandText = "SELECT aPy.Id FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm" & _
                    " WHERE PayDate BETWEEN #" & SqlDate(DateStart) & "# AND #" & SqlDate(DateEnd) & "# AND aPy.Status = " & PyStatus.Active & _
                    " ORDER BY aEm.ListPosition"
                adp = New OleDb.OleDbDataAdapter
                adp.SelectCommand = cmd
                tbl = New DataTable
                ' Filling a DataTable first gives the row count for the progress bar before any
                ' paycheck is loaded.
                adp.Fill(tbl)
                ' The progress total counts every selected paycheck, including those later skipped
                ' as already exported.
                Reports.AppState.MainForm.ProgressStart("Exporting Payroll Data:", tbl.Rows.Count)
                ProgressCount = 0
                For Each row In tbl.Rows
                    ProgressCount += 1
                    Reports.AppState.MainForm.ProgressUpdate(ProgressCount, "")
                    Py = New Reports.PayCheck(row.Item("Id"), False)
                    ' A paycheck passes when "Include All Items" is on or its Exported switch is
                    ' still clear. Otherwise it only adds to PySkipped and writes nothing.
                    If IsIncIsNonMonRemitted = True Or BitCheck(Py.Switches, PySwitches.Exported) = False Then
                        ExLog.PyCount += 1
                        Ern = New Reports.Employee(Py.IdEm, False)
                        ' CheckNum is a String so it can hold either a number or the word PRINT;
                        ' the Integer check numbers convert implicitly.
                        Select Case ckNumType
                            Case "Existing"
                                ' A negative stored check number is written as 0.
                                If Py.CheckNumber < 0 Then
                                    CheckNum = "0"
                                Else
                                    CheckNum = Py.CheckNumber
                                End If

                            Case "To Be Printed"
                                CheckNum = "PRINT"
                            Case Else
                                ' The next number for the paycheck's check account is stored on
                                ' the paycheck and saved at once through UpdateCheckNumber, before
                                ' any row is written, and then the counter advances. Example:
                                ' AL(2) = 1001 gives this paycheck 1001 and leaves AL(2) = 1002
                                ' for the next item on account 2. IdCkAct must lie within AL's
                                ' bounds.
                                Py.CheckNumber = AL(Py.IdCkAct)
                                Py.UpdateCheckNumber()
                                ' Need to keep track of last check number used for each account.
                                CheckNum = Py.CheckNumber
                                AL(Py.IdCkAct) += 1
                        End Select
                        ' Writes one row for each nonzero income line, non-monetary lines
                        ' included; those lines get a second row further down under the
                        ' NonMonetary family.
                        For Each Inc In Py.IncAL
                            If Inc.Amount <> 0 Then
                                ' A missing account name is recorded, but the row is still
                                ' written: concatenating Nothing yields an empty string, so the
                                ' first field comes out empty.
                                ExportFile = ExDef.LoadAccountName(ExDef.Identifier, ExCategory.Payroll, ExFamily.Income, Inc.IdCoInc)
                                If IsNothing(ExportFile) OrElse ExportFile.Length = 0 Then
                                    ExDef.RecordMissingAccount(ExCategory.Payroll, ExFamily.Income, Inc.IdCoInc)
                                End If
                                ' Each row has seven quoted fields: account, date, amount, empty
                                ' offset, memo, check number and the person's name. Memo and name
                                ' pass through CsvText, while the account name and check number
                                ' are quoted as they are.
                                sw.Write("""" & ExportFile & """" & ",")                    ' I.D.
                                sw.Write("""" & Format(Py.PayDate, "MM/dd/yy") & """" & ",")   ' Date
                                ' The "0.00" format always shows two decimals, so 1234.5 becomes
                                ' 1234.50, and negative amounts keep their minus sign.
                                sw.Write("""" & Format(Inc.Amount, "0.00") & """" & ",")       ' Amount
                                sw.Write("""""" & ",")                                  ' Off Set I.D.
                                sw.Write("""" & CsvText(Inc.Title) & """" & ",")                     ' Memo
                                sw.Write("""" & CheckNum & """" & ",")                      ' Number 
                                sw.WriteLine("""" & CsvText(Ern.Name.FormattedAs(cEnum.FormatName.LastFirst)) & """")   ' Not Used 
                            End If
                        Next
                        For Each Ded In Py.DeductionItems
                            ' Only employer-paid deductions are written here, with the amount in
                            ' the third column like income.
                            If Ded.Payer = DedPayer.Employer Then
                                ' When Calculation is 15, the amount comes from
                                ' PayCheck.GetDedRate for the pay date instead of the stored
                                ' Amount.
                                If Ded.Calculation = 15 Then
                                    IsDedAmt = Reports.PayCheck.GetDedRate(Ded, Py.PayDate)
                                Else
                                    IsDedAmt = Ded.Amount
                                End If
                                ' Looked up under ExFamily.EmployerDeduction, so the same
                                ' deduction can map to a different account than in the
                                ' employee-deduction loop below.
                                ExportFile = ExDef.LoadAccountName(ExDef.Identifier, ExCategory.Payroll, ExFamily.EmployerDeduction, Ded.IdCoDed)
                                If IsNothing(ExportFile) OrElse ExportFile.Length = 0 Then
                                    ExDef.RecordMissingAccount(ExCategory.Payroll, ExFamily.EmployerDeduction, Ded.IdCoDed)
                                End If
                                sw.Write("""" & ExportFile & """" & ",")                    ' I.D.
                                sw.Write("""" & Format(Py.PayDate, "MM/dd/yy") & """" & ",")   ' Date
                                sw.Write("""" & Format(IsDedAmt, "0.00") & """" & ",")         ' Amount
                                sw.Write("""""" & ",")                                  ' Off Set I.D.
                                sw.Write("""" & CsvText(Ded.Title) & """" & ",")                     ' Memo
                                sw.Write("""" & CheckNum & """" & ",")                      ' Number 
                                sw.WriteLine("""" & CsvText(Ern.Name.FormattedAs(cEnum.FormatName.LastFirst)) & """")   ' Not Used 
                            End If
                        Next
                        ' Net Pay:  A calculated field so there is no ID defined if the user wants this printed
                        '           They do not have an ID defined so they would have to use some number not used
                        '           by other items and this is the number picked.
                        ExportFile = ExDef.LoadAccountName(ExDef.Identifier, ExCategory.Payroll, ExFamily.Item, PyItem.NetPay)
                        ' Net pay is keyed by PyItem.NetPay under ExFamily.Item, so the profile
                        ' must map that key for this row to carry an account.
                        If IsNothing(ExportFile) OrElse ExportFile.Length = 0 Then
                            ExDef.RecordMissingAccount(ExCategory.Payroll, ExFamily.Item, PyItem.NetPay)
                        End If
                        sw.Write("""" & ExportFile & """" & ",")                    ' I.D.
                        sw.Write("""" & Format(Py.PayDate, "MM/dd/yy") & """" & ",")   ' Date
                        ' Here the empty offset comes before the amount, so net pay lands in the
                        ' fourth column, while income and employer-deduction rows put theirs in
                        ' the third.
                        sw.Write("""""" & ",")                                  ' Off Set I.D.
                        sw.Write("""" & Format(Py.NetPay, "0.00") & """" & ",")        ' Amount
                        sw.Write("""" & "Net Pay" & """" & ",")                         ' Memo
                        sw.Write("""" & CheckNum & """" & ",")                      ' Number 
                        sw.WriteLine("""" & CsvText(Ern.Name.FormattedAs(cEnum.FormatName.LastFirst)) & """")   ' Not Used 

                        ' Employee Deductions shown in the employee portion of their check
                        For Each Ded In Py.DeductionItems
                            ' Every entry of DeductionItems is written here, zero amounts
                            ' included, with the amount in the fourth column; the amount rule
                            ' matches the employer loop above.
                            If Ded.Calculation = 15 Then
                                IsDedAmt = Reports.PayCheck.GetDedRate(Ded, Py.PayDate)
                            Else
                                IsDedAmt = Ded.Amount
                            End If
                            ' Looked up under ExFamily.EmployeeDeduction, separate from the
                            ' employer mapping.
                            ExportFile = ExDef.LoadAccountName(ExDef.Identifier, ExCategory.Payroll, ExFamily.EmployeeDeduction, Ded.IdCoDed)
                            If IsNothing(ExportFile) OrElse ExportFile.Length = 0 Then
                                ExDef.RecordMissingAccount(ExCategory.Payroll, ExFamily.EmployeeDeduction, Ded.IdCoDed)
                            End If
                            sw.Write("""" & ExportFile & """" & ",")                    ' I.D.
                            sw.Write("""" & Format(Py.PayDate, "MM/dd/yy") & """" & ",")   ' Date
                            sw.Write("""""" & ",")                                  ' Off Set I.D.
                            sw.Write("""" & Format(IsDedAmt, "0.00") & """" & ",")         ' Amount
                            sw.Write("""" & CsvText(Ded.Title) & """" & ",")                     ' Memo
                            sw.Write("""" & CheckNum & """" & ",")                      ' Number 
                            sw.WriteLine("""" & CsvText(Ern.Name.FormattedAs(cEnum.FormatName.LastFirst)) & """")   ' Not Used 
                        Next

                        ' Export Non-Monetary Income
                        For Each Inc In Py.IncAL
                            ' Non-monetary lines with a nonzero amount get a second row keyed
                            ' under ExFamily.NonMonetary, with the amount in the fourth column,
                            ' besides their row from the first income loop.
                            If Inc.Amount <> 0 And Inc.NonMonetary = True Then
                                ExportFile = ExDef.LoadAccountName(ExDef.Identifier, ExCategory.Payroll, ExFamily.NonMonetary, Inc.IdCoInc)
                                If IsNothing(ExportFile) OrElse ExportFile.Length = 0 Then
                                    ExDef.RecordMissingAccount(ExCategory.Payroll, ExFamily.NonMonetary, Inc.IdCoInc)
                                End If
                                sw.Write("""" & ExportFile & """" & ",")                    ' I.D.
                                sw.Write("""" & Format(Py.PayDate, "MM/dd/yy") & """" & ",")   ' Date
                                sw.Write("""""" & ",")                                  ' Off Set I.D.
                                sw.Write("""" & Format(Inc.Amount, "0.00") & """" & ",")       ' Amount
                                sw.Write("""" & CsvText(Inc.Title) & """" & ",")                     ' Memo
                                sw.Write("""" & CheckNum & """" & ",")                      ' Number 
                                sw.WriteLine("""" & CsvText(Ern.Name.FormattedAs(cEnum.FormatName.LastFirst)) & """")   ' Not Used 
                            End If
                        Next

                        ' The exported flag is set once the whole file is written.
                        ExportedPy.Add(Py)
                    Else
                        ' Counts paychecks left out because they were already exported and
                        ' "Include All Items" is off.
                        ExLog.PySkipped += 1
                    End If
                Next
            Else
                ExLog.IsPyActive = False
            End If
            ' ProgressEnd runs even when the section was skipped, and Finally calls it again.
            Reports.AppState.MainForm.ProgressEnd()

            ' Tax Deposits
            If ExDef.ReadSetting("Include Tax Deposits", "0") Then
                ExLog.IsPmtTaxActive = True
                ' Tax deposits are active payments whose deposit record has TaxDed = Tax. The
                ' query has no ORDER BY, so rows come in whatever order the database returns.
                cmd.CommandText = "SELECT aPmt.Id FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo" & _
                    " WHERE DateOfPayment BETWEEN #" & SqlDate(DateStart) & "# AND #" & SqlDate(DateEnd) & "# AND aCoDpo.TaxDed = " & DedTaxDed.Tax & _
                    " AND aPmt.Status = " & PyStatus.Active
                adp = New OleDb.OleDbDataAdapter
                adp.SelectCommand = cmd
                tbl = New DataTable
                adp.Fill(tbl)
                Reports.AppState.MainForm.ProgressStart("Exporting Tax Deposit Data:", tbl.Rows.Count)
                ProgressCount = 0
                For Each row In tbl.Rows
                    ProgressCount += 1
                    Reports.AppState.MainForm.ProgressUpdate(ProgressCount, "")
                    ' Loaded with True as the second argument, and tested against the same
                    ' Exported switch bit as paychecks.
                    Pmt = New Reports.TaxDeposit(row.Item("Id"), True)
                    If IsIncIsNonMonRemitted = True Or BitCheck(Pmt.Switches, PySwitches.Exported) = False Then
                        ExLog.PmtTaxCount += 1
                        ' The deposit record supplies the payee written in the last column of
                        ' every row for this payment.
                        Dpo = New Reports.DpoRecord(Pmt.IdCoDpo)
                        Select Case ckNumType
                            Case "Existing"
                                If Pmt.CheckNumber < 0 Then
                                    CheckNum = "0"
                                Else
                                    CheckNum = Pmt.CheckNumber
                                End If
                                '     Put "PRINT" in the check column of the output file
                            Case "To Be Printed"
                                CheckNum = "PRINT"
                            Case Else
                                ' AL is one table for all four sections, so a check account used
                                ' by paychecks and deposits continues a single number sequence
                                ' across them.
                                Pmt.CheckNumber = AL(Pmt.IdCkAct)
                                Pmt.UpdateCheckNumber()
                                '     Need to keep track of last check number used for each account.
                                CheckNum = Pmt.CheckNumber
                                AL(Pmt.IdCkAct) += 1
                        End Select

                        ' Each nonzero line is written under DepositLine with its amount in the
                        ' third column; refund lines appear here and again in the refund loop
                        ' below.
                        For Each Line In Pmt.LineAL
                            If Line.Amount <> 0 Then
                                ExportFile = ExDef.LoadAccountName(ExDef.Identifier, ExCategory.TaxDeposit, ExFamily.DepositLine, Line.IdCoDpoLine)
                                If IsNothing(ExportFile) OrElse ExportFile.Length = 0 Then
                                    ExDef.RecordMissingAccount(ExCategory.TaxDeposit, ExFamily.DepositLine, Line.IdCoDpoLine)
                                End If
                                sw.Write("""" & ExportFile & """" & ",")                        ' I.D.
                                sw.Write("""" & Format(Pmt.DateOfPayment, "MM/dd/yy") & """" & ",") ' Date
                                sw.Write("""" & Format(Line.Amount, "0.00") & """" & ",")           ' Amount
                                sw.Write("""""" & ",")                                            ' Off Set I.D.
                                sw.Write("""" & CsvText(Line.Title) & """" & ",")                        ' Memo
                                sw.Write("""" & CheckNum & """" & ",")                          ' Number 
                                sw.WriteLine("""" & CsvText(Dpo.Payee) & """")                           ' Not Used 
                            End If
                        Next

                        ' Export payment amount
                        ExportFile = ExDef.LoadAccountName(ExDef.Identifier, ExCategory.TaxDeposit, ExFamily.DepositPayment, Pmt.IdCoDpo)
                        ' The payment row is keyed by the deposit record Id, not a line Id, and
                        ' puts PaymentAmount in the fourth column with a fixed memo.
                        If IsNothing(ExportFile) OrElse ExportFile.Length = 0 Then
                            ExDef.RecordMissingAccount(ExCategory.TaxDeposit, ExFamily.DepositPayment, Pmt.IdCoDpo)
                        End If
                        sw.Write("""" & ExportFile & """" & ",")                        ' I.D.
                        sw.Write("""" & Format(Pmt.DateOfPayment, "MM/dd/yy") & """" & ",") ' Date
                        sw.Write("""""" & ",")                                            ' Off Set I.D.
                        sw.Write("""" & Format(Pmt.PaymentAmount, "0.00") & """" & ",")   ' Amount
                        sw.Write("""" & "Deposit Amount" & """" & ",")                  ' Memo
                        sw.Write("""" & CheckNum & """" & ",")                          ' Number 
                        sw.WriteLine("""" & CsvText(Dpo.Payee) & """")                           ' Not Used 

                        ' Export refunds
                        For Each Line In Pmt.LineAL
                            ' Refund lines with a nonzero amount get an extra row under
                            ' DepositRefund, with the amount in the fourth column.
                            If Line.Amount <> 0 And Line.IsRefund = True Then
                                ExportFile = ExDef.LoadAccountName(ExDef.Identifier, ExCategory.TaxDeposit, ExFamily.DepositRefund, Line.IdCoDpoLine)
                                If IsNothing(ExportFile) OrElse ExportFile.Length = 0 Then
                                    ExDef.RecordMissingAccount(ExCategory.TaxDeposit, ExFamily.DepositRefund, Line.IdCoDpoLine)
                                End If
                                sw.Write("""" & ExportFile & """" & ",")                        ' I.D.
                                sw.Write("""" & Format(Pmt.DateOfPayment, "MM/dd/yy") & """" & ",") ' Date
                                sw.Write("""""" & ",")                                          ' Off Set I.D.
                                sw.Write("""" & Format(Line.Amount, "0.00") & """" & ",")           ' Amount
                                sw.Write("""" & CsvText(Line.Title) & """" & ",")                        ' Memo
                                sw.Write("""" & CheckNum & """" & ",")                          ' Number 
                                sw.WriteLine("""" & CsvText(Dpo.Payee) & """")                           ' Not Used 
                            End If
                        Next
                        ' Added only after all of this payment's rows are written.
                        ExportedPmt.Add(Pmt)
                    Else
                        ExLog.PmtTaxSkipped += 1
                    End If
                Next
            End If
            Reports.AppState.MainForm.ProgressEnd()

            ' Deduction Payments
            If ExDef.ReadSetting("Include Deduction Payments", "0") Then
                ExLog.IsPmtDedActive = True
                ' Same query as tax deposits except TaxDed = Deduction, so no payment falls into
                ' both sections.
                cmd.CommandText = "SELECT aPmt.Id FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo" & _
                    " WHERE DateOfPayment BETWEEN #" & SqlDate(DateStart) & "# AND #" & SqlDate(DateEnd) & "# AND aCoDpo.TaxDed = " & DedTaxDed.Deduction & _
                    " AND aPmt.Status = " & PyStatus.Active
                adp = New OleDb.OleDbDataAdapter
                adp.SelectCommand = cmd
                tbl = New DataTable
                adp.Fill(tbl)
                Reports.AppState.MainForm.ProgressStart("Exporting Deposit Payment Data:", tbl.Rows.Count)
                ProgressCount = 0
                For Each row In tbl.Rows
                    ProgressCount += 1
                    Reports.AppState.MainForm.ProgressUpdate(ProgressCount, "")
                    Pmt = New Reports.TaxDeposit(row.Item("Id"), True)
                    If IsIncIsNonMonRemitted = True Or BitCheck(Pmt.Switches, PySwitches.Exported) = False Then
                        ExLog.PmtDedCount += 1
                        Dpo = New Reports.DpoRecord(Pmt.IdCoDpo)
                        Select Case ckNumType
                            Case "Existing"
                                If Pmt.CheckNumber < 0 Then
                                    CheckNum = "0"
                                Else
                                    CheckNum = Pmt.CheckNumber
                                End If
                            Case "To Be Printed"
                                CheckNum = "PRINT"
                            Case Else
                                Pmt.CheckNumber = AL(Pmt.IdCkAct)
                                Pmt.UpdateCheckNumber()
                                '     Need to keep track of last check number used for each account.
                                CheckNum = Pmt.CheckNumber
                                AL(Pmt.IdCkAct) += 1
                        End Select
                        For Each Line In Pmt.LineAL
                            If Line.Amount <> 0 Then
                                ' Same row layout as tax deposits, but accounts are looked up
                                ' under ExCategory.DeductionPayment, so the profile maps them
                                ' separately.
                                ExportFile = ExDef.LoadAccountName(ExDef.Identifier, ExCategory.DeductionPayment, ExFamily.DepositLine, Line.IdCoDpoLine)
                                If IsNothing(ExportFile) OrElse ExportFile.Length = 0 Then
                                    ExDef.RecordMissingAccount(ExCategory.DeductionPayment, ExFamily.DepositLine, Line.IdCoDpoLine)
                                End If
                                sw.Write("""" & ExportFile & """" & ",")                        ' I.D.
                                sw.Write("""" & Format(Pmt.DateOfPayment, "MM/dd/yy") & """" & ",") ' Date
                                sw.Write("""" & Format(Line.Amount, "0.00") & """" & ",")           ' Amount
                                sw.Write("""""" & ",")                                            ' Off Set I.D.
                                sw.Write("""" & CsvText(Line.Title) & """" & ",")                        ' Memo
                                sw.Write("""" & CheckNum & """" & ",")                          ' Number 
                                sw.WriteLine("""" & CsvText(Dpo.Payee) & """")                           ' Not Used 
                            End If
                        Next

                        ' Export payment amount
                        ExportFile = ExDef.LoadAccountName(ExDef.Identifier, ExCategory.DeductionPayment, ExFamily.DepositPayment, Pmt.IdCoDpo)
                        If IsNothing(ExportFile) OrElse ExportFile.Length = 0 Then
                            ExDef.RecordMissingAccount(ExCategory.DeductionPayment, ExFamily.DepositPayment, Pmt.IdCoDpo)
                        End If
                        sw.Write("""" & ExportFile & """" & ",")                        ' I.D.
                        sw.Write("""" & Format(Pmt.DateOfPayment, "MM/dd/yy") & """" & ",") ' Date
                        sw.Write("""""" & ",")                                            ' Off Set I.D.
                        sw.Write("""" & Format(Pmt.PaymentAmount, "0.00") & """" & ",")   ' Amount
                        ' The memo reads "Payment Amount" here and "Deposit Amount" for tax
                        ' deposits, which is how the two payment rows differ in the file.
                        sw.Write("""" & "Payment Amount" & """" & ",")                  ' Memo
                        sw.Write("""" & CheckNum & """" & ",")                          ' Number 
                        sw.WriteLine("""" & CsvText(Dpo.Payee) & """")                           ' Not Used 

                        ' Export refunds
                        For Each Line In Pmt.LineAL
                            If Line.Amount <> 0 And Line.IsRefund = True Then
                                ExportFile = ExDef.LoadAccountName(ExDef.Identifier, ExCategory.DeductionPayment, ExFamily.DepositRefund, Line.IdCoDpoLine)
                                If IsNothing(ExportFile) OrElse ExportFile.Length = 0 Then
                                    ExDef.RecordMissingAccount(ExCategory.DeductionPayment, ExFamily.DepositRefund, Line.IdCoDpoLine)
                                End If
                                sw.Write("""" & ExportFile & """" & ",")                        ' I.D.
                                sw.Write("""" & Format(Pmt.DateOfPayment, "MM/dd/yy") & """" & ",") ' Date
                                sw.Write("""""" & ",")                                          ' Off Set I.D.
                                sw.Write("""" & Format(Line.Amount, "0.00") & """" & ",")           ' Amount
                                sw.Write("""" & CsvText(Line.Title) & """" & ",")                        ' Memo
                                sw.Write("""" & CheckNum & """" & ",")                          ' Number 
                                sw.WriteLine("""" & CsvText(Dpo.Payee) & """")                           ' Not Used 
                            End If
                        Next
                        ExportedPmt.Add(Pmt)
                    Else
                        ' Counts deduction payments left out as already exported.
                        ExLog.PmtDedSkipped += 1
                    End If
                Next
            End If
            Reports.AppState.MainForm.ProgressEnd()

            ' Form 1099
            If ExDef.ReadSetting("Include Form 1099", "0") Then
                ExLog.IsPaActive = True
                ' Orders 1099 payments by PayDate first and recipient ListPosition second, while
                ' payroll orders by employee position only.
                cmd.CommandText = "SELECT aPa.Id FROM aRc INNER JOIN aPa ON aRc.Id = aPa.IdRc" & _
                    " WHERE PayDate BETWEEN #" & SqlDate(DateStart) & "# AND #" & SqlDate(DateEnd) & "# AND aPa.Status = " & PyStatus.Active & _
                    " ORDER BY aPa.PayDate, aRc.ListPosition"
                adp = New OleDb.OleDbDataAdapter
                adp.SelectCommand = cmd
                tbl = New DataTable
                adp.Fill(tbl)
                Reports.AppState.MainForm.ProgressStart("Exporting Form 1099 Data:", tbl.Rows.Count)
                ProgressCount = 0
                For Each row In tbl.Rows
                    ProgressCount += 1
                    Reports.AppState.MainForm.ProgressUpdate(ProgressCount, "")
                    Pa = New Reports.PayRecord(row.Item("Id"), False)
                    If IsIncIsNonMonRemitted = True Or BitCheck(Pa.Switches, PySwitches.Exported) = False Then
                        ExLog.PaCount += 1
                        ' The recipient supplies the name written in the last column of every row
                        ' for this payment.
                        Rc = New Reports.Recipient(Pa.IdRc)
                        Select Case ckNumType
                            Case "Existing"
                                If Pa.CheckNumber < 0 Then
                                    CheckNum = "0"
                                Else
                                    CheckNum = Pa.CheckNumber
                                End If
                            Case "To Be Printed"
                                CheckNum = "PRINT"
                            Case Else
                                Pa.CheckNumber = AL(Pa.IdCkAct)
                                Pa.UpdateCheckNumber()
                                ' Need to keep track of last check number used for each account.
                                CheckNum = Pa.CheckNumber
                                AL(Pa.IdCkAct) += 1
                        End Select
                        ' Nonzero components are written with the amount in the third column;
                        ' non-monetary ones get a second row further down.
                        For Each Cmp In Pa.Components
                            If Cmp.Amount <> 0 Then
                                ExportFile = ExDef.LoadAccountName(ExDef.Identifier, ExCategory.Form1099, ExFamily.Compensation, Cmp.IdCoCmp)
                                If IsNothing(ExportFile) OrElse ExportFile.Length = 0 Then
                                    ExDef.RecordMissingAccount(ExCategory.Form1099, ExFamily.Compensation, Cmp.IdCoCmp)
                                End If
                                sw.Write("""" & ExportFile & """" & ",")                    ' I.D.
                                sw.Write("""" & Format(Pa.PayDate, "MM/dd/yy") & """" & ",")   ' Date
                                sw.Write("""" & Format(Cmp.Amount, "0.00") & """" & ",")       ' Amount
                                sw.Write("""""" & ",")                                  ' Off Set I.D.
                                sw.Write("""" & CsvText(Cmp.Title) & """" & ",")                     ' Memo
                                sw.Write("""" & CheckNum & """" & ",")                      ' Number 
                                sw.WriteLine("""" & CsvText(Rc.Name.FormattedAs(cEnum.FormatName.LastFirst)) & """")    ' Not Used 
                            End If
                        Next

                        ' Net Pay:  A calculated field so there is no ID defined if the user wants this printed
                        '           They do not have an ID defined so they would have to use some number not used
                        '           by other items and this is the number picked.
                        ExportFile = ExDef.LoadAccountName(ExDef.Identifier, ExCategory.Form1099, ExFamily.Item, PyItem.NetPay)
                        ' Uses the same PyItem.NetPay key as payroll but under
                        ' ExCategory.Form1099, so the two net pay rows can map to different
                        ' accounts.
                        If IsNothing(ExportFile) OrElse ExportFile.Length = 0 Then
                            ExDef.RecordMissingAccount(ExCategory.Form1099, ExFamily.Item, PyItem.NetPay)
                        End If
                        sw.Write("""" & ExportFile & """" & ",")                    ' I.D.
                        sw.Write("""" & Format(Pa.PayDate, "MM/dd/yy") & """" & ",")   ' Date
                        sw.Write("""""" & ",")                                  ' Off Set I.D.
                        sw.Write("""" & Format(Pa.NetPay, "0.00") & """" & ",")        ' Amount
                        sw.Write("""" & "Net Pay" & """" & ",")                         ' Memo
                        sw.Write("""" & CheckNum & """" & ",")                      ' Number 
                        sw.WriteLine("""" & CsvText(Rc.Name.FormattedAs(cEnum.FormatName.LastFirst)) & """")    ' Not Used 

                        ' Recipient Taxes
                        For Each Tax In Pa.Taxes
                            ' Every tax line is written, zero amounts included, with the amount in
                            ' the fourth column.
                            ExportFile = ExDef.LoadAccountName(ExDef.Identifier, ExCategory.Form1099, ExFamily.RecipientTax, Tax.IdCoTax)
                            If IsNothing(ExportFile) OrElse ExportFile.Length = 0 Then
                                ExDef.RecordMissingAccount(ExCategory.Form1099, ExFamily.RecipientTax, Tax.IdCoTax)
                            End If
                            sw.Write("""" & ExportFile & """" & ",")                    ' I.D.
                            sw.Write("""" & Format(Pa.PayDate, "MM/dd/yy") & """" & ",")   ' Date
                            sw.Write("""""" & ",")                                  ' Off Set I.D.
                            sw.Write("""" & Format(Tax.Amount, "0.00") & """" & ",")       ' Amount
                            sw.Write("""" & CsvText(Tax.Title) & """" & ",")                     ' Memo
                            sw.Write("""" & CheckNum & """" & ",")                      ' Number 
                            sw.WriteLine("""" & CsvText(Rc.Name.FormattedAs(cEnum.FormatName.LastFirst)) & """")    ' Not Used 
                        Next

                        ' Export Non-Monetary Income
                        For Each Cmp In Pa.Components
                            ' Mirrors the payroll non-monetary pass: a second row under
                            ' ExFamily.NonMonetary, with the amount in the fourth column.
                            If Cmp.Amount <> 0 And Cmp.NonMonetary = True Then
                                ExportFile = ExDef.LoadAccountName(ExDef.Identifier, ExCategory.Form1099, ExFamily.NonMonetary, Cmp.IdCoCmp)
                                If IsNothing(ExportFile) OrElse ExportFile.Length = 0 Then
                                    ExDef.RecordMissingAccount(ExCategory.Form1099, ExFamily.NonMonetary, Cmp.IdCoCmp)
                                End If
                                sw.Write("""" & ExportFile & """" & ",")                    ' I.D.
                                sw.Write("""" & Format(Pa.PayDate, "MM/dd/yy") & """" & ",")   ' Date
                                sw.Write("""""" & ",")                                  ' Off Set I.D.
                                sw.Write("""" & Format(Cmp.Amount, "0.00") & """" & ",")       ' Amount
                                sw.Write("""" & CsvText(Cmp.Title) & """" & ",")                     ' Memo
                                sw.Write("""" & CheckNum & """" & ",")                      ' Number 
                                sw.WriteLine("""" & CsvText(Rc.Name.FormattedAs(cEnum.FormatName.LastFirst)) & """")    ' Not Used 
                            End If
                        Next

                        ExportedPa.Add(Pa)
                    Else
                        ExLog.PaSkipped += 1
                    End If
                Next
            Else
                ExLog.IsPaActive = False
            End If
            Reports.AppState.MainForm.ProgressEnd()
            ' Closing flushes the file before any Exported switch is set; if Close throws, no item
            ' is flagged.
            sw.Close()
            ' Flags are set only for items written in this run, after the file is closed. Check
            ' numbers assigned earlier were already saved on the items by UpdateCheckNumber.
            For Each Py In ExportedPy
                Py.SetSwitch(PySwitches.Exported, True)
            Next
            For Each Pmt In ExportedPmt
                Pmt.SetSwitch(PySwitches.Exported, True)
            Next
            For Each Pa In ExportedPa
                Pa.SetSwitch(PySwitches.Exported, True)
            Next

            ' NoData means no item in any section was written, even if some were skipped as
            ' already exported.
            If ExLog.PyCount = 0 And ExLog.PmtTaxCount = 0 And ExLog.PmtDedCount = 0 And ExLog.PaCount = 0 Then
                ExLog.Result = ExResult.NoData
                ExLog.Reason = "There was nothing found to export."
            Else
                ExLog.Result = ExResult.Success
                ExLog.Reason = ""
            End If

            ' Check for missing general ledger IDs
            If ExDef.MissingAccountAL.Count > 0 Then
                ' Warning replaces Success. It cannot replace NoData, because missing accounts are
                ' recorded only while rows are being written.
                ExLog.Result = ExResult.Warning
                ExLog.Reason = "However, the account number for the following items was missing:"
            End If

        Catch ex1 As IOException
            ' An IOException is handled the same way as any other exception: Err plus the
            ' exception's message.
            ExLog.Result = ExResult.Err
            ExLog.Reason = ex1.Message
        Catch ex As Exception
            ExLog.Result = ExResult.Err
            ExLog.Reason = ex.Message
        Finally
            ' Runs on success and on failure, so the log always carries this run's missing-account
            ' list.
            ExLog.MissingAL = ExDef.MissingAccountAL
            ' Ends any progress display left open when an exception interrupted a section.
            Reports.AppState.MainForm.ProgressEnd()
            ' Save the check numbers, also after an error, so numbers already stored on items are
            ' not given out again.
            For i = 0 To AL.GetUpperBound(0)
                ' Every slot is written back, including those left unchanged under the Existing or
                ' To Be Printed options.
                ExDef.WriteSetting("Next Check Number: " & i, AL(i))
            Next
            ' After a normal Close the writer is already closed, so Dispose matters when an
            ' exception skipped Close. sw is Nothing when the file never opened.
            If sw IsNot Nothing Then sw.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Builds and exports an ExportLogReport from the shared ExLog, so it reflects the most recent
    ''' WriteExport call; before any export, ExLog holds only default values.
    ''' </summary>
    Public Shared Sub ShowReport()
        Dim rpt As New Reports.ExportLogReport(ExLog)
        rpt.Export()
    End Sub


End Class
End Namespace
