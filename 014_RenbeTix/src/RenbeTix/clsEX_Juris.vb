' Writes payroll checks, tax deposits, deduction payments and Form 1099 payments dated within a
' range to a comma-separated journal file, one quoted line per account posting, using account
' names mapped in an export profile. ExportToFile first reads its switches and per-account check
' counters from the profile. For each section it queries item Ids with OleDb, rebuilds each item
' from its Id, and writes debit lines with their own sign and offset lines negated. Written items
' are flagged as exported only after the file closes, while the counters are saved back to the
' profile whatever the outcome. The run's results land in the shared exportLog, which ShowReport
' turns into a report, so ShowReport reflects the latest ExportToFile call.
Imports System.IO
Imports SPC = RenbeTix.Support.cEnum
Imports RenbeTix.Support.cGen

Namespace RenbeTix
''' <summary>
''' Holds no instance state; both members are Shared and communicate only through exportLog.
''' </summary>
Public Class clsEX_Juris
   ''' <summary>
   ''' Summary of the latest run: which sections ran, counts of written and skipped items, the
   ''' result, its reason and the missing-account list. Being Shared, it is overwritten by every
   ''' call to ExportToFile.
   ''' </summary>
   Private Shared exportLog As Reports.ExportLogReport.ExLogType

   '**********************************************************************************************************
   '* EXPORT_TO_JURIS
   '**********************************************************************************************************
   Friend Shared Sub ExportToFile(ByVal profile As Reports.ExportProfile, ByVal dateStart As Date, ByVal dateEnd As Date)
      ' One command serves the account Id scan and every section query; its text and parameters
      ' are replaced before each use.
      Dim cmd As OleDb.OleDbCommand
      Dim adapter As OleDb.OleDbDataAdapter
      Dim reader As OleDb.OleDbDataReader
      ' Amount for the current deduction line, taken from GetDedRate or from the stored amount
      ' depending on the deduction's Calculation.
      Dim amount As Decimal
      ' index walks the counter slots twice: once to load them from the profile and once, in
      ' Finally, to save them.
      Dim nextCheckNumber, id, index As Integer
      ' Indexed by check account Id, not by position. Example: Ids 1, 3 and 7 size the
      ' array to slots 0 through 7, and every slot gets a counter.
      Dim idsCheckNumbers(0) As Integer
      ' When True, items that already carry the WasExported flag are written again instead of
      ' being counted as skipped.
      Dim includeAll As Boolean
      ' Position for the progress bar, reset to 0 at the start of each section.
      Dim count As Integer
      Dim dpo As Reports.DpoRecord
      Dim emp As Reports.Employee
      Dim pay As Reports.PayRecord
      Dim payItem As Reports.PayrollItem
      Dim taxLine As Reports.TaxLine2
      Dim deposit As Reports.TaxDeposit
      Dim line As Reports.PaymentLine
      Dim check As Reports.PayCheck
      Dim deduction As Reports.Deduction2
      Dim income As Reports.PayrollIncome
      Dim payee As Reports.Recipient
      Dim dataRow As DataRow
      ' Starts as Nothing so the Finally block can tell whether the file was ever opened.
      Dim writer As StreamWriter = Nothing
      ' Written items wait here until the file has closed, so their WasExported flags are set only
      ' when every section finished; tax deposits and deduction payments share exportedDeposits.
      Dim exportedChecks As New List(Of Reports.PayCheck)
      Dim exportedDeposits As New List(Of Reports.TaxDeposit)
      Dim exportedPays As New List(Of Reports.PayRecord)
      Dim dataTable As DataTable
      ' Holds the output path first, then inside each section the account name looked up for the
      ' line being written.
      Dim exportFile As String
      ' Text for the check-number column of every line of the current item: the stored number,
      ' "0", "PRINT" or a newly assigned counter value.
      Dim asCheckNumber As String
      ' Any value other than "Existing" or "To Be Printed" selects counter-based numbering in the
      ' sections below.
      Dim checkNumberOptions As String

      '*** CREATE COMMAND ***
      cmd = New OleDb.OleDbCommand

      '*** SET CONNECTION ***
      cmd.Connection = Reports.AppState.Company.Connection

      '*** INITIALIZE SWITCHES ***
      includeAll = profile.ReadSetting("Include All Items", "0")

      '*** GET CHECK NUMBERS ***
      checkNumberOptions = profile.ReadSetting("Check Number Option", "Existing")
      nextCheckNumber = profile.ReadSetting("Next Check Number", "0")

      '*** LOAD CHECK NUMBER ARRAY ***
      cmd.CommandText = "SELECT Id FROM aCkAct"
      ' Every account counts toward the array size, active or not.
      reader = cmd.ExecuteReader
      ' Ids may arrive in any order; the greater-than guard lets the array only grow, so it ends
      ' sized to the largest Id.
      While reader.Read
         id = CInt(reader.Item("Id"))
         If id > idsCheckNumbers.GetUpperBound(0) Then
            ' ReDim without Preserve clears the slots, which loses nothing because no counter is
            ' stored until the loop that follows.
            ReDim idsCheckNumbers(id)
         End If
      End While
      ' The reader must be closed before cmd is executed again for the section queries.
      reader.Close()

      'get the next check number for each check account (if present)
      For index = 0 To idsCheckNumbers.GetUpperBound(0)
         ' A slot with no saved setting starts at 0, so the first counter-numbered item on that
         ' account gets 0. Example: a saved "Next Check Number: 2" of 1001 loads into slot 2.
         idsCheckNumbers(index) = profile.ReadSetting("Next Check Number: " & index, "0")
      Next

      '*** INITIALIZE ***
      exportLog.ExportName = "Export to: " & profile.Title
      exportLog.DateStart = dateStart
      exportLog.DateEnd = dateEnd
      exportLog.IdCkAct = 0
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
      ' Cleared here so the count tested at the end of the run covers this run's lookups only.
      profile.MissingAccountAL.Clear()

      ' An exception anywhere inside stops the remaining sections and skips the flagging loops, so
      ' none of this run's items are marked as exported.
      Try

         '#######################
         '#### OPEN TEXT FILE ###
         '#######################
         exportFile = profile.ReadSetting("Export File", "")
         ' A StreamWriter built from a path alone creates or overwrites the file. An empty or
         ' invalid path throws here and is caught below, and writer stays Nothing.
         writer = New StreamWriter(exportFile)

         '################################
         '#### SECTION: SELECT PAYROLL ###
         '################################
         If profile.ReadSetting("Include Payroll", "1") Then
            ' Marks the payroll section as run for the report; the setting defaults to "1", so
            ' payroll is included unless turned off.
            exportLog.IsPyActive = True

            ' Selects Status 1 checks whose PayDate lies in the range, inclusive at both ends
            ' under BETWEEN, ordered by employee list position so counter-assigned numbers follow
            ' that order.
            cmd.CommandText = "SELECT aPy.Id FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm " _
                            & "WHERE PayDate BETWEEN ? AND ? AND aPy.Status = 1" _
                            & " ORDER BY aEm.ListPosition"
            ' OleDb binds ? placeholders by position, not by name, so the start date must be added
            ' before the end date.
            cmd.Parameters.Clear()
            cmd.Parameters.Add("@DateStart", OleDb.OleDbType.Date).Value = dateStart
            cmd.Parameters.Add("@DateEnd", OleDb.OleDbType.Date).Value = dateEnd
            adapter = New OleDb.OleDbDataAdapter
            adapter.SelectCommand = cmd

            dataTable = New DataTable
            ' Only Ids are loaded; each check is rebuilt from its Id inside the loop.
            adapter.Fill(dataTable)

            '*** start progress bar ***
            Reports.AppState.MainForm.ProgressStart("Exporting Payroll Data:", dataTable.Rows.Count)

            count = 0

            '*** process each payroll record ***
            For Each dataRow In dataTable.Rows
               count = count + 1
               Reports.AppState.MainForm.ProgressUpdate(count, "")

               '*** READ PY ***
               check = New Reports.PayCheck(CInt(dataRow.Item("Id")), False)
               ' An item is written when includeAll is set or its WasExported bit is clear;
               ' written items raise PyCount and the rest raise PySkipped.
               If (includeAll = True) Or (BitCheck(check.Switches, SPC.PySwitches.WasExported) = False) Then
                  exportLog.PyCount = exportLog.PyCount + 1

                  emp = New Reports.Employee(check.IdEm, False)

                  ' The same three-way numbering appears in all four sections. Example under
                  ' "Existing": a stored number of -1 writes "0", and 1050 writes "1050".
                  Select Case checkNumberOptions
                     Case "Existing"
                        If check.CheckNumber < 0 Then
                           asCheckNumber = "0"
                        Else
                           asCheckNumber = check.CheckNumber
                        End If

                     Case "To Be Printed"
                        ' The fixed text "PRINT" replaces any number for every line of the item.
                        asCheckNumber = "PRINT"

                     Case Else
                        ' Example: account 2 holds 1001. This check gets 1001 and the counter
                        ' moves to 1002 for the next item on that account.
                        check.CheckNumber = idsCheckNumbers(check.IdCkAct)
                        ' UpdateCheckNumber is called on the check before any line is written, so
                        ' the new number stays with the check even if the export later fails.
                        check.UpdateCheckNumber()
                        asCheckNumber = check.CheckNumber
                        ' The counter is indexed by the item's IdCkAct, so checks drawn on
                        ' different accounts advance separate sequences.
                        idsCheckNumbers(check.IdCkAct) = idsCheckNumbers(check.IdCkAct) + 1

                  End Select

                  '*** INCOME ***
                  For Each income In check.IncAL
                     ' Zero-amount income items produce no line.
                     If income.Amount <> 0 Then
                        exportFile = profile.LoadAccountName(profile.Identifier, SPC.ExCategory.Income, SPC.ExFamily.Inc_Inc, income.IdCoInc)
                        ' A missing name is recorded but the line is still written; concatenating
                        ' Nothing yields an empty string, so the account column becomes "".
                        If IsNothing(exportFile) OrElse exportFile.Length = 0 Then
                           profile.RecordMissingAccount(SPC.ExCategory.Income, SPC.ExFamily.Inc_Inc, income.IdCoInc)
                        End If
                        ' Every writer block uses this layout: account, date as MM/dd/yyyy, three
                        ' empty fields, check number, amount with two decimals, "N", "N", title.
                        ' Example: account 6000, check 1001, amount 1234.5 give
                        ' "6000","<date>",,,,"1001","1234.50","N","N","<title>". Only the title
                        ' passes through CsvText; account and number are written as they are.
                        writer.Write("""" & exportFile & """,")
                        writer.Write("""" & Format(check.PayDate, "MM/dd/yyyy") & """,")
                        writer.Write(",,,")
                        writer.Write("""" & asCheckNumber & """,")
                        ' Income amounts keep their own sign; the matching credit comes from the
                        ' net pay and offset lines below.
                        writer.Write("""" & Format(income.Amount, "0.00") & """,")
                        writer.Write("""N"",""N"",")
                        writer.WriteLine("""" & CsvText(income.Title) & """")
                     End If
                  Next

                  '*** DEDUCTIONS ***
                  For Each deduction In check.DeductionItems
                     ' Only company-paid deductions get a positive (expense) line here. The offset
                     ' loop below writes a line for every deduction, whatever the payer.
                     If deduction.Payer = SPC.DedPayer.Coded_Employee Then
                        ' When Calculation is 15 the amount comes from GetDedRate at the pay date
                        ' instead of the stored amount; the offset loop applies the same rule, so
                        ' both lines for a deduction carry the same figure.
                        If deduction.Calculation = 15 Then
                           amount = Reports.PayCheck.GetDedRate(deduction, check.PayDate)
                        Else
                           amount = deduction.Amount
                        End If
                        ' Expense lines use family Inc_Ded and offset lines use Inc_Off, so one
                        ' deduction can map to two different accounts.
                        exportFile = profile.LoadAccountName(profile.Identifier, SPC.ExCategory.Income, SPC.ExFamily.Inc_Ded, deduction.IdCoDed)
                        If IsNothing(exportFile) OrElse exportFile.Length = 0 Then
                           profile.RecordMissingAccount(SPC.ExCategory.Income, SPC.ExFamily.Inc_Ded, deduction.IdCoDed)
                        End If
                        writer.Write("""" & exportFile & """,")
                        writer.Write("""" & Format(check.PayDate, "MM/dd/yyyy") & """,")
                        writer.Write(",,,")
                        writer.Write("""" & asCheckNumber & """,")
                        writer.Write("""" & Format(amount, "0.00") & """,")
                        writer.Write("""N"",""N"",")
                        writer.WriteLine("""" & CsvText(deduction.Title) & """")
                     End If
                  Next

                  '*** NET PAY ***
                  exportFile = profile.LoadAccountName(profile.Identifier, SPC.ExCategory.Income, SPC.ExFamily.Inc_Net, 1)
                  ' Net pay uses a single mapping keyed by 1 for every check.
                  If IsNothing(exportFile) OrElse exportFile.Length = 0 Then
                     profile.RecordMissingAccount(SPC.ExCategory.Income, SPC.ExFamily.Inc_Net, 1)
                  End If
                  writer.Write("""" & exportFile & """,")
                  writer.Write("""" & Format(check.PayDate, "MM/dd/yyyy") & """,")
                  writer.Write(",,,")
                  writer.Write("""" & asCheckNumber & """,")
                  ' Net pay is negated. Example: NetPay 812.40 is written as "-812.40".
                  writer.Write("""" & Format((check.NetPay * -1), "0.00") & """,")
                  writer.Write("""N"",""N"",")
                  writer.WriteLine("""Net Pay""")

                  '*** WRITE DEDUCTION OFFSET ***
                  For Each deduction In check.DeductionItems
                     ' Unlike the expense loop there is no payer or zero-amount filter here, so
                     ' each deduction on the check gets an offset line.
                     If deduction.Calculation = 15 Then
                        amount = Reports.PayCheck.GetDedRate(deduction, check.PayDate)
                     Else
                        amount = deduction.Amount
                     End If
                     exportFile = profile.LoadAccountName(profile.Identifier, SPC.ExCategory.Income, SPC.ExFamily.Inc_Off, deduction.IdCoDed)
                     If IsNothing(exportFile) OrElse exportFile.Length = 0 Then
                        profile.RecordMissingAccount(SPC.ExCategory.Income, SPC.ExFamily.Inc_Off, deduction.IdCoDed)
                     End If
                     writer.Write("""" & exportFile & """,")
                     writer.Write("""" & Format(check.PayDate, "MM/dd/yyyy") & """,")
                     writer.Write(",,,")
                     writer.Write("""" & asCheckNumber & """,")
                     ' Example: a deduction of 45 is written as "-45.00" under its Inc_Off
                     ' account.
                     writer.Write("""" & Format((amount * -1), "0.00") & """,")
                     writer.Write("""N"",""N"",")
                     writer.WriteLine("""" & CsvText(deduction.Title) & """")
                  Next

                  '*** WRITE BUCKET ***
                  For Each income In check.IncAL
                     ' A non-monetary income item was already written with its own sign in the
                     ' income loop; this adds a negated line under Inc_Buc. Example: 50 gives
                     ' "50.00" under Inc_Inc and "-50.00" under Inc_Buc.
                     If income.Amount <> 0 And income.NonMonetary = True Then
                        exportFile = profile.LoadAccountName(profile.Identifier, SPC.ExCategory.Income, SPC.ExFamily.Inc_Buc, income.IdCoInc)
                        If IsNothing(exportFile) OrElse exportFile.Length = 0 Then
                           profile.RecordMissingAccount(SPC.ExCategory.Income, SPC.ExFamily.Inc_Buc, income.IdCoInc)
                        End If
                        writer.Write("""" & exportFile & """,")
                        writer.Write("""" & Format(check.PayDate, "MM/dd/yyyy") & """,")
                        writer.Write(",,,")
                        writer.Write("""" & asCheckNumber & """,")
                        writer.Write("""" & Format((income.Amount * -1), "0.00") & """,")
                        writer.Write("""N"",""N"",")
                        writer.WriteLine("""" & CsvText(income.Title) & """")
                     End If
                  Next

                  '*** MARK AS EXPORTED ***
                  exportedChecks.Add(check)

               Else
                  exportLog.PySkipped = exportLog.PySkipped + 1

               End If

            Next

         Else
            exportLog.IsPyActive = False

         End If

         ' Runs whether or not the payroll section was included.
         Reports.AppState.MainForm.ProgressEnd()

         '###########################################
         '#### SECTION: SELECT Tax/Ded DEPOSITES ###
         '###########################################
         If profile.ReadSetting("Include Tax Deposits", "0") Then
            ' The Else branch is absent here because the flag was already reset to False during
            ' initialization.
            exportLog.IsPmtTaxActive = True

            ' TaxDed = 1 selects this section's payments; the deduction payment section runs the
            ' same query with 2. There is no ORDER BY, so the row order, and with it the order of
            ' counter-assigned numbers, is whatever the provider returns.
            cmd.CommandText = "SELECT aPmt.Id FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " _
                            & "WHERE DateOfPayment BETWEEN ? AND ? AND aCoDpo.TaxDed = 1" _
                            & " AND aPmt.Status = 1"
            cmd.Parameters.Clear()
            cmd.Parameters.Add("@DateStart", OleDb.OleDbType.Date).Value = dateStart
            cmd.Parameters.Add("@DateEnd", OleDb.OleDbType.Date).Value = dateEnd
            adapter = New OleDb.OleDbDataAdapter
            adapter.SelectCommand = cmd

            dataTable = New DataTable
            adapter.Fill(dataTable)

            '*** start progress bar ***
            Reports.AppState.MainForm.ProgressStart("Exporting Tax Deposit Data:", dataTable.Rows.Count)

            count = 0

            '*** process each Payment record ***
            For Each dataRow In dataTable.Rows
               count = count + 1
               Reports.AppState.MainForm.ProgressUpdate(count, "")

               '*** READ Payment ***
               deposit = New Reports.TaxDeposit(CInt(dataRow.Item("Id")), True)
               ' Deposits are tested against the same WasExported bit from PySwitches as checks.
               If (includeAll = True) Or (BitCheck(deposit.Switches, SPC.PySwitches.WasExported) = False) Then
                  exportLog.PmtTaxCount = exportLog.PmtTaxCount + 1

                  dpo = New Reports.DpoRecord(deposit.IdCoDpo)

                  Select Case checkNumberOptions
                     Case "Existing"
                        If deposit.CheckNumber < 0 Then
                           asCheckNumber = "0"
                        Else
                           asCheckNumber = deposit.CheckNumber
                        End If

                     Case "To Be Printed"
                        asCheckNumber = "PRINT"

                     Case Else
                        ' Same counter scheme keyed by the deposit's IdCkAct, so checks and
                        ' deposits on the same account draw from one shared sequence.
                        deposit.CheckNumber = idsCheckNumbers(deposit.IdCkAct)
                        deposit.UpdateCheckNumber()
                        asCheckNumber = deposit.CheckNumber
                        idsCheckNumbers(deposit.IdCkAct) = idsCheckNumbers(deposit.IdCkAct) + 1

                  End Select

                  '*** WRITE DETAILS ***
                  For Each line In deposit.LineAL
                     ' Each nonzero detail line is written with its own sign under Dpo_Dtl, keyed
                     ' by IdCoDpoLine.
                     If line.Amount <> 0 Then
                        exportFile = profile.LoadAccountName(profile.Identifier, SPC.ExCategory.TaxDepo, SPC.ExFamily.Dpo_Dtl, line.IdCoDpoLine)
                        If IsNothing(exportFile) OrElse exportFile.Length = 0 Then
                           profile.RecordMissingAccount(SPC.ExCategory.TaxDepo, SPC.ExFamily.Dpo_Dtl, line.IdCoDpoLine)
                        End If
                        writer.Write("""" & exportFile & """,")
                        writer.Write("""" & Format(deposit.DateOfPayment, "MM/dd/yyyy") & """,")
                        writer.Write(",,,")
                        writer.Write("""" & asCheckNumber & """,")
                        writer.Write("""" & Format(line.Amount, "0.00") & """,")
                        writer.Write("""N"",""N"",")
                        writer.WriteLine("""" & CsvText(line.Title) & """")
                     End If
                  Next

                  '*** WRITE ACCOUNTING ***
                  exportFile = profile.LoadAccountName(profile.Identifier, SPC.ExCategory.TaxDepo, SPC.ExFamily.Dpo_Acct, deposit.IdCoDpo)
                  ' The deposit's total is looked up by IdCoDpo under Dpo_Acct, once per deposit.
                  If IsNothing(exportFile) OrElse exportFile.Length = 0 Then
                     profile.RecordMissingAccount(SPC.ExCategory.TaxDepo, SPC.ExFamily.Dpo_Acct, deposit.IdCoDpo)
                  End If
                  writer.Write("""" & exportFile & """,")
                  writer.Write("""" & Format(deposit.DateOfPayment, "MM/dd/yyyy") & """,")
                  writer.Write(",,,")
                  writer.Write("""" & asCheckNumber & """,")
                  ' The whole payment is negated. Example: PaymentAmount 1500 is written as
                  ' "-1500.00" labelled "Deposit Amount".
                  writer.Write("""" & Format((deposit.PaymentAmount * -1), "0.00") & """,")
                  writer.Write("""N"",""N"",")
                  writer.WriteLine("""Deposit Amount""")

                  '*** WRITE REFUNDS ***
                  For Each line In deposit.LineAL
                     ' A refund line was already written with its own sign among the details; it
                     ' gets a second, negated line under Dpo_Ref.
                     If line.Amount <> 0 And line.IsRefund = True Then
                        exportFile = profile.LoadAccountName(profile.Identifier, SPC.ExCategory.TaxDepo, SPC.ExFamily.Dpo_Ref, line.IdCoDpoLine)
                        If IsNothing(exportFile) OrElse exportFile.Length = 0 Then
                           profile.RecordMissingAccount(SPC.ExCategory.TaxDepo, SPC.ExFamily.Dpo_Ref, line.IdCoDpoLine)
                        End If
                        writer.Write("""" & exportFile & """,")
                        writer.Write("""" & Format(deposit.DateOfPayment, "MM/dd/yyyy") & """,")
                        writer.Write(",,,")
                        writer.Write("""" & asCheckNumber & """,")
                        writer.Write("""" & Format((line.Amount * -1), "0.00") & """,")
                        writer.Write("""N"",""N"",")
                        writer.WriteLine("""" & CsvText(line.Title) & """")
                     End If
                  Next

                  '*** MARK AS EXPORTED ***
                  exportedDeposits.Add(deposit)

               Else
                  exportLog.PmtTaxSkipped = exportLog.PmtTaxSkipped + 1

               End If

            Next

         End If

         ' Runs whether or not the tax deposit section was included.
         Reports.AppState.MainForm.ProgressEnd()

         '################################################
         '#### SECTION: SELECT DEDUCTION PAY MENTS ######
         '###############################################

         If profile.ReadSetting("Include Deduction Payments", "0") Then
            ' Mirrors the tax deposit section, but with category DedDepo, TaxDed = 2, the "Payment
            ' Amount" label and the PmtDed counters.
            exportLog.IsPmtDedActive = True

            cmd.CommandText = "SELECT aPmt.Id FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " _
                            & "WHERE DateOfPayment BETWEEN ? AND ? AND aCoDpo.TaxDed = 2" _
                            & " AND aPmt.Status = 1"
            cmd.Parameters.Clear()
            cmd.Parameters.Add("@DateStart", OleDb.OleDbType.Date).Value = dateStart
            cmd.Parameters.Add("@DateEnd", OleDb.OleDbType.Date).Value = dateEnd
            adapter = New OleDb.OleDbDataAdapter
            adapter.SelectCommand = cmd

            dataTable = New DataTable
            adapter.Fill(dataTable)

            '*** start progress bar ***
            Reports.AppState.MainForm.ProgressStart("Exporting Deposit Payment Data:", dataTable.Rows.Count)

            count = 0

            '*** process each Deduction Pay record ***
            For Each dataRow In dataTable.Rows
               count = count + 1
               Reports.AppState.MainForm.ProgressUpdate(count, "")

               '*** READ PAYMENT ***
               deposit = New Reports.TaxDeposit(CInt(dataRow.Item("Id")), True)
               ' Written deduction payments are added to exportedDeposits, the list the tax
               ' deposit section uses.
               If (includeAll = True) Or (BitCheck(deposit.Switches, SPC.PySwitches.WasExported) = False) Then
                  exportLog.PmtDedCount = exportLog.PmtDedCount + 1

                  dpo = New Reports.DpoRecord(deposit.IdCoDpo)

                  Select Case checkNumberOptions
                     Case "Existing"
                        If deposit.CheckNumber < 0 Then
                           asCheckNumber = "0"
                        Else
                           asCheckNumber = deposit.CheckNumber
                        End If

                     Case "To Be Printed"
                        asCheckNumber = "PRINT"

                     Case Else
                        ' Uses the same per-account counter array as the earlier sections, so
                        ' numbering continues from where they left off.
                        deposit.CheckNumber = idsCheckNumbers(deposit.IdCkAct)
                        deposit.UpdateCheckNumber()
                        asCheckNumber = deposit.CheckNumber
                        idsCheckNumbers(deposit.IdCkAct) = idsCheckNumbers(deposit.IdCkAct) + 1

                  End Select

                  '*** WRITE DEPOSITS ***
                  For Each line In deposit.LineAL
                     If line.Amount <> 0 Then
                        exportFile = profile.LoadAccountName(profile.Identifier, SPC.ExCategory.DedDepo, SPC.ExFamily.Dpo_Dtl, line.IdCoDpoLine)
                        If IsNothing(exportFile) OrElse exportFile.Length = 0 Then
                           profile.RecordMissingAccount(SPC.ExCategory.DedDepo, SPC.ExFamily.Dpo_Dtl, line.IdCoDpoLine)
                        End If
                        writer.Write("""" & exportFile & """,")
                        writer.Write("""" & Format(deposit.DateOfPayment, "MM/dd/yyyy") & """,")
                        writer.Write(",,,")
                        writer.Write("""" & asCheckNumber & """,")
                        writer.Write("""" & Format(line.Amount, "0.00") & """,")
                        writer.Write("""N"",""N"",")
                        writer.WriteLine("""" & CsvText(line.Title) & """")
                     End If
                  Next

                  '*** WRITE ACCOUNTING ***
                  exportFile = profile.LoadAccountName(profile.Identifier, SPC.ExCategory.DedDepo, SPC.ExFamily.Dpo_Acct, deposit.IdCoDpo)
                  If IsNothing(exportFile) OrElse exportFile.Length = 0 Then
                     profile.RecordMissingAccount(SPC.ExCategory.DedDepo, SPC.ExFamily.Dpo_Acct, deposit.IdCoDpo)
                  End If
                  writer.Write("""" & exportFile & """,")
                  writer.Write("""" & Format(deposit.DateOfPayment, "MM/dd/yyyy") & """,")
                  writer.Write(",,,")
                  writer.Write("""" & asCheckNumber & """,")
                  ' The payment total is negated. Example: 300 is written as "-300.00".
                  writer.Write("""" & Format((deposit.PaymentAmount * -1), "0.00") & """,")
                  writer.Write("""N"",""N"",")
                  writer.WriteLine("""Payment Amount""")

                  '*** WRITE REFUNDS ***
                  For Each line In deposit.LineAL
                     ' Refund lines again get a negated line, here under DedDepo and Dpo_Ref.
                     If line.Amount <> 0 And line.IsRefund = True Then
                        exportFile = profile.LoadAccountName(profile.Identifier, SPC.ExCategory.DedDepo, SPC.ExFamily.Dpo_Ref, line.IdCoDpoLine)
                        If IsNothing(exportFile) OrElse exportFile.Length = 0 Then
                           profile.RecordMissingAccount(SPC.ExCategory.DedDepo, SPC.ExFamily.Dpo_Ref, line.IdCoDpoLine)
                        End If
                        writer.Write("""" & exportFile & """,")
                        writer.Write("""" & Format(deposit.DateOfPayment, "MM/dd/yyyy") & """,")
                        writer.Write(",,,")
                        writer.Write("""" & asCheckNumber & """,")
                        writer.Write("""" & Format((line.Amount * -1), "0.00") & """,")
                        writer.Write("""N"",""N"",")
                        writer.WriteLine("""" & CsvText(line.Title) & """")
                     End If
                  Next

                  '*** MARK AS EXPORTED ***
                  exportedDeposits.Add(deposit)

               Else
                  exportLog.PmtDedSkipped = exportLog.PmtDedSkipped + 1

               End If

            Next

         End If

         ' Runs whether or not the deduction payment section was included.
         Reports.AppState.MainForm.ProgressEnd()

         '##################################
         '#### SECTION: SELECT FORM 1099 ###
         '##################################
         If profile.ReadSetting("Include Form 1099", "0") Then
            ' Marks the Form 1099 section as run; written items raise PaCount and the rest raise
            ' PaSkipped.
            exportLog.IsPaActive = True

            ' Ordered by pay date first and then recipient list position, so counter-assigned
            ' numbers follow date order across recipients.
            cmd.CommandText = "SELECT aPa.Id FROM aRc INNER JOIN aPa ON aRc.Id = aPa.IdRc " _
                            & "WHERE PayDate BETWEEN ? AND ? AND aPa.Status = 1" _
                            & " ORDER BY aPa.PayDate, aRc.ListPosition"
            cmd.Parameters.Clear()
            cmd.Parameters.Add("@DateStart", OleDb.OleDbType.Date).Value = dateStart
            cmd.Parameters.Add("@DateEnd", OleDb.OleDbType.Date).Value = dateEnd
            adapter = New OleDb.OleDbDataAdapter
            adapter.SelectCommand = cmd

            dataTable = New DataTable
            adapter.Fill(dataTable)

            '*** start progress bar ***
            Reports.AppState.MainForm.ProgressStart("Exporting Form 1099 Data:", dataTable.Rows.Count)

            count = 0

            '*** process each Form 1099 payment record ***
            For Each dataRow In dataTable.Rows
               count = count + 1
               Reports.AppState.MainForm.ProgressUpdate(count, "")

               '*** READ PAYMENT ***
               pay = New Reports.PayRecord(CInt(dataRow.Item("Id")), False)
               ' Payments are tested against the same WasExported bit as checks and deposits.
               If (includeAll = True) Or (BitCheck(pay.Switches, SPC.PySwitches.WasExported) = False) Then
                  exportLog.PaCount = exportLog.PaCount + 1

                  payee = New Reports.Recipient(pay.IdRc)

                  Select Case checkNumberOptions
                     Case "Existing"
                        If pay.CheckNumber < 0 Then
                           asCheckNumber = "0"
                        Else
                           asCheckNumber = pay.CheckNumber
                        End If

                     Case "To Be Printed"
                        asCheckNumber = "PRINT"

                     Case Else
                        ' Same counter scheme keyed by the payment's IdCkAct.
                        pay.CheckNumber = idsCheckNumbers(pay.IdCkAct)
                        pay.UpdateCheckNumber()
                        asCheckNumber = pay.CheckNumber
                        idsCheckNumbers(pay.IdCkAct) = idsCheckNumbers(pay.IdCkAct) + 1

                  End Select

                  '*** WRITE COMPENSATION ***
                  For Each payItem In pay.Components
                     ' Zero-amount components produce no line; the others are written with their
                     ' own sign under Cmp_Cmp.
                     If payItem.Amount <> 0 Then
                        exportFile = profile.LoadAccountName(profile.Identifier, SPC.ExCategory.Comp, SPC.ExFamily.Cmp_Cmp, payItem.IdCoCmp)
                        If IsNothing(exportFile) OrElse exportFile.Length = 0 Then
                           profile.RecordMissingAccount(SPC.ExCategory.Comp, SPC.ExFamily.Cmp_Cmp, payItem.IdCoCmp)
                        End If
                        writer.Write("""" & exportFile & """,")
                        writer.Write("""" & Format(pay.PayDate, "MM/dd/yyyy") & """,")
                        writer.Write(",,,")
                        writer.Write("""" & asCheckNumber & """,")
                        writer.Write("""" & Format(payItem.Amount, "0.00") & """,")
                        writer.Write("""N"",""N"",")
                        writer.WriteLine("""" & CsvText(payItem.Title) & """")
                     End If
                  Next

                  '*** WRITE NET PAY ***
                  exportFile = profile.LoadAccountName(profile.Identifier, SPC.ExCategory.Comp, SPC.ExFamily.Inc_Net, 1)
                  ' Net pay here uses the Comp category with family Inc_Net and key 1, a mapping
                  ' separate from the payroll section's net pay.
                  If IsNothing(exportFile) OrElse exportFile.Length = 0 Then
                     profile.RecordMissingAccount(SPC.ExCategory.Comp, SPC.ExFamily.Inc_Net, 1)
                  End If
                  writer.Write("""" & exportFile & """,")
                  writer.Write("""" & Format(pay.PayDate, "MM/dd/yyyy") & """,")
                  writer.Write(",,,")
                  writer.Write("""" & asCheckNumber & """,")
                  writer.Write("""" & Format((pay.NetPay * -1), "0.00") & """,")
                  writer.Write("""N"",""N"",")
                  writer.WriteLine("""Net Pay""")

                  '*** WRITE THE TAX OFFSETS ***
                  For Each taxLine In pay.Taxes
                     ' Every tax line is written negated under Cmp_Tax, with no zero-amount
                     ' filter. Example: a tax of 120 gives "-120.00".
                     exportFile = profile.LoadAccountName(profile.Identifier, SPC.ExCategory.Comp, SPC.ExFamily.Cmp_Tax, taxLine.IdCoTax)
                     If IsNothing(exportFile) OrElse exportFile.Length = 0 Then
                        profile.RecordMissingAccount(SPC.ExCategory.Comp, SPC.ExFamily.Cmp_Tax, taxLine.IdCoTax)
                     End If
                     writer.Write("""" & exportFile & """,")
                     writer.Write("""" & Format(pay.PayDate, "MM/dd/yyyy") & """,")
                     writer.Write(",,,")
                     writer.Write("""" & asCheckNumber & """,")
                     writer.Write("""" & Format((taxLine.Amount * -1), "0.00") & """,")
                     writer.Write("""N"",""N"",")
                     writer.WriteLine("""" & CsvText(taxLine.Title) & """")
                  Next

                  '*** WRITE NONMONETARY ***
                  For Each payItem In pay.Components
                     ' A non-monetary component also gets a negated line, under the Comp category
                     ' with family Inc_Buc.
                     If payItem.Amount <> 0 And payItem.NonMonetary = True Then
                        exportFile = profile.LoadAccountName(profile.Identifier, SPC.ExCategory.Comp, SPC.ExFamily.Inc_Buc, payItem.IdCoCmp)
                        If IsNothing(exportFile) OrElse exportFile.Length = 0 Then
                           profile.RecordMissingAccount(SPC.ExCategory.Comp, SPC.ExFamily.Inc_Buc, payItem.IdCoCmp)
                        End If
                        writer.Write("""" & exportFile & """,")
                        writer.Write("""" & Format(pay.PayDate, "MM/dd/yyyy") & """,")
                        writer.Write(",,,")
                        writer.Write("""" & asCheckNumber & """,")
                        writer.Write("""" & Format((payItem.Amount * -1), "0.00") & """,")
                        writer.Write("""N"",""N"",")
                        writer.WriteLine("""" & CsvText(payItem.Title) & """")
                     End If
                  Next

                  '*** MARK AS EXPORTED ***
                  exportedPays.Add(pay)

               Else
                  exportLog.PaSkipped = exportLog.PaSkipped + 1

               End If

            Next

         Else
            exportLog.IsPaActive = False

         End If

         ' Runs whether or not the Form 1099 section was included.
         Reports.AppState.MainForm.ProgressEnd()

         '########################
         '#### CLOSE TEXT FILE ###
         '########################
         writer.Close()

         ' Reached only when every section and the file close succeeded. When the run failed,
         ' these items keep a clear bit and are selected again next time without includeAll.
         For Each check In exportedChecks
            check.SetSwitch(SPC.PySwitches.WasExported, True)
         Next
         For Each deposit In exportedDeposits
            deposit.SetSwitch(SPC.PySwitches.WasExported, True)
         Next
         For Each pay In exportedPays
            pay.SetSwitch(SPC.PySwitches.WasExported, True)
         Next

         '*** SET RESULT ***
         If (exportLog.PyCount = 0) And (exportLog.PmtTaxCount = 0) And (exportLog.PmtDedCount = 0) And (exportLog.PaCount = 0) Then
            ' Warning only when all four written counts are zero. Skipped items do not count, so a
            ' range holding only already-exported items ends as Warning.
            exportLog.Result = SPC.ExResult.Warning
            exportLog.Reason = "There was nothing found to export."
         Else
            exportLog.Result = SPC.ExResult.Ok
            exportLog.Reason = ""
         End If

         If profile.MissingAccountAL.Count > 0 Then
            ' Checked after the Ok/Warning choice, so any missing account turns the result into
            ' Invalid.
            exportLog.Result = SPC.ExResult.Invalid
            exportLog.Reason = "However, the account number for the following items was missing:"
         End If

      Catch e As IOException
         ' An I/O failure, such as a file that cannot be created, ends the run with the IO result
         ' and the exception's message.
         exportLog.Result = SPC.ExResult.IO
         exportLog.Reason = e.Message
      Catch e As Exception
         ' Any other failure, including one from a query or a lookup, is reported with the same IO
         ' result and its message.
         exportLog.Result = SPC.ExResult.IO
         exportLog.Reason = e.Message
      Finally
         ' Runs in every outcome, so the report can list the missing accounts even after a
         ' failure.
         exportLog.MissingAL = profile.MissingAccountAL
         ' Closes a progress bar that an exception may have left open.
         Reports.AppState.MainForm.ProgressEnd()

         '####################################
         '#### SECTION: UPDATE CHECK NUMBER ##
         '####################################
         For index = 0 To idsCheckNumbers.GetUpperBound(0)
            ' Runs in every outcome, so numbers already stored with items are not assigned
            ' again. Every slot is saved, including Ids with no active account.
            profile.WriteSetting("Next Check Number: " & index, idsCheckNumbers(index))
         Next

         ' writer is Nothing when opening the file failed; after a successful run it was already
         ' closed, and closing it again does not throw.
         If writer IsNot Nothing Then writer.Close()
      End Try

   End Sub

   '**********************************************************************************************************
   '* Report
   '**********************************************************************************************************
   Public Shared Sub ShowReport()
      ' The report is built from whatever exportLog holds, so it describes the latest ExportToFile
      ' call.
      Dim report As Reports.ExportLogReport
      report = New Reports.ExportLogReport(exportLog)
      report.Export()
   End Sub


End Class
End Namespace
