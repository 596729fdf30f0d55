' Exports payroll checks, tax deposits, deduction payments and 1099 payments dated within a range
' as comma-separated, quoted journal rows, driven by the export profile passed in. ExportJournal
' reads the profile's settings and selects the Ids of each enabled kind of item from the company
' database. For each item it loads the full object and writes one row per account line, looking up
' each account name through the profile. Counts, skips, the result and any missing account
' mappings go into the shared esz log. Written items are flagged so later runs skip them, and
' check numbers can be assigned from per-account counters kept in the profile settings. ShowReport
' builds its report from esz, so it must run after ExportJournal to reflect an export.
Imports System.Data.OleDb
Imports RenbeTix.Support
Imports RenbeTix.Support.cGen
Imports RenbeTix.Support.cEnum

Namespace RenbeTix
''' <summary>
''' Holds no instance state: both methods are Shared and pass results to each other only through the
''' esz field.
''' </summary>
Public Class clsEx_SoftwareTechnology

  ' ------------------------------------------------------------------
  '   ExportJournal()
  ' ------------------------------------------------------------------
  Friend Shared Sub ExportJournal(ByVal p_tx As Reports.ExportProfile, ByVal p_dteDateStart As Date, ByVal p_dteDateEnd As Date)

    ' One command object serves the checking-account Id scan and every section's select, so its
    ' text and parameters are replaced before each use.
    Dim l_cmd As New OleDbCommand
    Dim l_dac As OleDbDataAdapter
    Dim l_dtb As DataTable
    Dim l_dtr As OleDbDataReader
    Dim l_objCo As Reports.DpoRecord
    Dim l_objEm As Reports.Employee
    Dim l_objRc As Reports.Recipient
    ' Written items are gathered here and flagged as exported only after the file is closed. Tax
    ' deposits and deduction payments share l_colPmt.
    Dim l_colPy As New List(Of Reports.PayCheck)
    Dim l_colPmt As New List(Of Reports.TaxDeposit)
    Dim l_colForm1099 As New List(Of Reports.PayRecord)

    Dim l_blnIncludeAllItems As Boolean
    Dim l_strCheckNumberOption As String
    Dim l_strCheckNumber As String
    Dim l_decAmount As Decimal
    ' Next check number for each checking account, indexed by account Id. It starts with one slot,
    ' for Id 0, and the Id scan below widens it.
    Dim l_aintNext(0) As Integer
    Dim l_intNext As Integer
    Dim l_intId As Integer

    Dim l_intIndex As Integer
    Dim l_intRow As Integer

    Dim l_path_export As String
    Dim l_fil_export As System.IO.StreamWriter
    Dim l_str As String

    Dim l_objNext As Reports.TaxLine2
    Dim l_objExpAccount As Reports.PayrollIncome
    Dim l_objExpDed As Reports.Deduction2
    Dim l_objExpLine As Reports.PaymentLine

    With p_tx
      ' Fill next check number array
      l_blnIncludeAllItems = p_tx.ReadSetting("Include All Items", "0")
      ' Settings come back as text and are converted implicitly, so "0" gives False for Include
      ' All Items. The check number option is compared as exact text, and any value other than
      ' "Existing" or "To Be Printed" means numbering from the counters.
      l_strCheckNumberOption = p_tx.ReadSetting("Check Number Option", "Existing")
      l_intNext = p_tx.ReadSetting("Next Check Number", "0")

      l_cmd.Connection = Reports.AppState.Company.Connection
      l_cmd.CommandText = "SELECT Id FROM aCkAct"
      ' This query runs before the Try block, so a failure here goes straight to the caller and
      ' leaves esz and the counter settings untouched. Only the Ids are used, to size the counter
      ' array.
      l_dtr = l_cmd.ExecuteReader
      With l_dtr
        Do While .Read
          l_intId = .Item("Id")
          ' ReDim without Preserve clears the array each time it grows. That is harmless only
          ' because no values are loaded until the loop ends. The result is one slot for every Id
          ' from 0 up to the highest checking account Id, indexed by account Id.
          If l_intId > l_aintNext.GetUpperBound(0) Then ReDim l_aintNext(l_intId)
        Loop
        ' The reader has to be closed before the same command is handed to the data adapters
        ' below, because an open data reader keeps its command and connection busy.
        .Close()
      End With

      ' Initialize next check number array with the next number for each checking account
      For l_intIndex = 0 To l_aintNext.GetUpperBound(0)
        ' Each counter is read from its own setting keyed by account Id, for example "Next Check
        ' Number: 3". An account with no setting starts at 0.
        l_aintNext(l_intIndex) = p_tx.ReadSetting("Next Check Number: " & l_intIndex, "0")
      Next

      ' Resets the shared log for this run. ShowReport later reads the flags and counters set
      ' here.
      esz.ExportName = "Export to: " & p_tx.Title
      esz.DateStart = p_dteDateStart
      esz.DateEnd = p_dteDateEnd

      esz.IdCkAct = 0

      esz.IsPyActive = False
      esz.PyCount = 0
      esz.PySkipped = 0

      esz.IsPmtTaxActive = False
      esz.PmtTaxCount = 0
      esz.PmtTaxSkipped = 0

      esz.IsPmtDedActive = False
      esz.PmtDedCount = 0
      esz.PmtDedSkipped = 0

      esz.IsPaActive = False
      esz.PaCount = 0
      esz.PaSkipped = 0

      ' Clearing the profile's list means the MissingAccount result and MissingAL reflect only
      ' lookups made in this run.
      p_tx.MissingAccountAL.Clear()

      Try
        l_path_export = p_tx.ReadSetting("Export File", "")
        ' The writer creates or overwrites the file at the configured path. If the path is empty
        ' or can't be opened, a Catch block below handles the exception and l_fil_export stays
        ' Nothing.
        l_fil_export = New System.IO.StreamWriter(l_path_export)

        ' --------------------------------------------------------------------------
        '   Export aPy
        ' --------------------------------------------------------------------------
        If p_tx.ReadSetting("Include Payroll", "1") Then
          ' Payroll is the only section whose setting defaults to "1", so it runs unless the
          ' profile turns it off.
          esz.IsPyActive = True

          ' Selects only Status 1 checks in the date range, in employee list order, which sets the
          ' order of rows in the file. The two ? placeholders are bound by position, so the start
          ' date must be added before the end date.
          l_cmd.CommandText = "SELECT aPy.Id" & _
          " FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm" & _
          " WHERE PayDate BETWEEN ? AND ?" & _
            " AND aPy.Status = 1" & _
          " ORDER BY aEm.ListPosition"
          ' The command is reused, so any parameters left from an earlier use must be removed
          ' before the positional dates are bound.
          l_cmd.Parameters.Clear()
          l_cmd.Parameters.Add("@DateStart", OleDbType.Date).Value = p_dteDateStart
          l_cmd.Parameters.Add("@DateEnd", OleDbType.Date).Value = p_dteDateEnd

          l_dac = New OleDbDataAdapter
          l_dac.SelectCommand = l_cmd
          l_dtb = New DataTable
          ' Only Ids are loaded here. Each row is then reloaded as a full PayCheck object inside
          ' the loop.
          l_dac.Fill(l_dtb)

          ' The progress total counts every selected row, including rows that are skipped below.
          Reports.AppState.MainForm.ProgressStart("Exporting Payroll Data:", l_dtb.Rows.Count)
          l_intRow = 0
          For Each l_row As DataRow In l_dtb.Rows
            l_intRow += 1
            Reports.AppState.MainForm.ProgressUpdate(l_intRow, "")
            ' --------------------------------------------------
            '  Skip items based on the Include All Items flag
            ' --------------------------------------------------
            Dim l_objPy As New Reports.PayCheck(l_row("Id"), False)
            ' Include All Items overrides the exported flag. Checks already exported are then
            ' written again and counted in PyCount rather than PySkipped.
            If l_blnIncludeAllItems Or Not BitCheck(l_objPy.Switches, PySwitches.DontExportPy) Then
              ' --------------------------------------------------
              '  Accumulate audit information
              ' --------------------------------------------------
              esz.PyCount += 1

              ' --------------------------------------------------
              '  Export the Payroll pay check information
              ' --------------------------------------------------
              l_objEm = New Reports.Employee(l_objPy.IdEm, False)

              ' Every row of one check carries the same check number text, chosen here.
              Select Case l_strCheckNumberOption
                Case "Existing"
                  ' Use the existing check number
                  If l_objPy.CheckNumber < 0 Then
                    ' A negative stored number is written as "0". For example, -1 becomes "0",
                    ' while 1045 stays "1045".
                    l_strCheckNumber = "0"
                  Else
                    l_strCheckNumber = l_objPy.CheckNumber
                  End If

                Case "To Be Printed"
                  ' Write "PRINT" as the check number for pay records where the checks will be printed
                  l_strCheckNumber = "PRINT"

                ' Any option text other than the two above takes this branch. The item's IdCkAct
                ' must lie between 0 and the highest checking account Id found above; otherwise
                ' the index throws and the export ends with the Exception result. Example: if
                ' account 2's counter is 500, this check gets 500 and the counter becomes 501.
                Case Else
                  ' Assign a new number, and increment the next number by 1.
                  l_objPy.CheckNumber = l_aintNext(l_objPy.IdCkAct)
                  ' The new number is stored on the item at once. The next numbers themselves are
                  ' written back to the settings when the export ends, even after an exception.
                  l_objPy.UpdateCheckNumber()
                  l_strCheckNumber = l_objPy.CheckNumber
                  l_aintNext(l_objPy.IdCkAct) += 1

              End Select

              ' Export each pay item record
              For Each l_objExpAccount In l_objPy.IncAL
                ' Every row has seven quoted fields: account name, date, two amount columns with
                ' exactly one filled, a description, the check number and a name. Earnings go in
                ' the third field, and zero amounts are left out.
                If l_objExpAccount.Amount <> 0 Then
                  l_str = p_tx.LoadAccountName(p_tx.Identifier, ExCategory.Payroll, ExFamily.Earnings, l_objExpAccount.IdCoInc)
                  ' A missing mapping is recorded, but the row is still written with an empty
                  ' account field. The log can then list what needs mapping.
                  If IsNothing(l_str) OrElse l_str.Length = 0 Then p_tx.RecordMissingAccount(ExCategory.Payroll, ExFamily.Earnings, l_objExpAccount.IdCoInc)
                  l_fil_export.Write("""" & l_str & """,")

                  ' Each row of the check is dated with the pay date, written as
                  ' month/day/two-digit year.
                  l_fil_export.Write("""" & Format(l_objPy.PayDate, "MM/dd/yy") & """,")
                  l_fil_export.Write("""" & Format(l_objExpAccount.Amount, "0.00") & """,")
                  ' The empty fourth field keeps this amount in the third column.
                  l_fil_export.Write("""""" & ",")
                  l_fil_export.Write("""" & CsvText(l_objExpAccount.Title) & """,")
                  l_fil_export.Write("""" & l_strCheckNumber & """,")
                  l_fil_export.WriteLine("""" & CsvText(l_objEm.Name.FormattedAs(cEnum.FormatName.FL)) & """")
                End If
              Next

              For Each l_objExpDed In l_objPy.DeductionItems
                ' Only employer-paid deductions get a third-column row here. Every deduction,
                ' whoever pays it, gets a fourth-column row in the loop after the net pay row.
                If l_objExpDed.Payer = DedPayer.Employer Then
                  ' When Calculation is 15, the amount is computed by PayCheck.GetDedRate for the
                  ' pay date instead of being taken from the stored Amount. The later loop applies
                  ' the same rule, so both rows of an employer deduction carry the same amount.
                  If l_objExpDed.Calculation = 15 Then
                    l_decAmount = Reports.PayCheck.GetDedRate(l_objExpDed, l_objPy.PayDate)
                  Else
                    l_decAmount = l_objExpDed.Amount
                  End If
                  l_str = p_tx.LoadAccountName(p_tx.Identifier, ExCategory.Payroll, ExFamily.Payments, l_objExpDed.IdCoDed)
                  If IsNothing(l_str) OrElse l_str.Length = 0 Then p_tx.RecordMissingAccount(ExCategory.Payroll, ExFamily.Payments, l_objExpDed.IdCoDed)
                  l_fil_export.Write("""" & l_str & """,")

                  l_fil_export.Write("""" & Format(l_objPy.PayDate, "MM/dd/yy") & """,")
                  l_fil_export.Write("""" & Format(l_decAmount, "0.00") & """,")
                  l_fil_export.Write("""""" & ",")
                  l_fil_export.Write("""" & CsvText(l_objExpDed.Title) & """,")
                  l_fil_export.Write("""" & l_strCheckNumber & """,")
                  l_fil_export.WriteLine("""" & CsvText(l_objEm.Name.FormattedAs(cEnum.FormatName.FL)) & """")
                End If
              Next

              ' The net pay lookup uses the fixed key 1, so every check posts its net pay to the
              ' one account mapped for that key, in the fourth column.
              l_str = p_tx.LoadAccountName(p_tx.Identifier, ExCategory.Payroll, ExFamily.TotalNet, 1)
              If IsNothing(l_str) OrElse l_str.Length = 0 Then p_tx.RecordMissingAccount(ExCategory.Payroll, ExFamily.TotalNet, 1)
              l_fil_export.Write("""" & l_str & """,")
              l_fil_export.Write("""" & Format(l_objPy.PayDate, "MM/dd/yy") & """,")
              l_fil_export.Write("""""" & ",")
              l_fil_export.Write("""" & Format(l_objPy.NetPay, "0.00") & """,")
              l_fil_export.Write("""Net Pay""" & ",")
              l_fil_export.Write("""" & l_strCheckNumber & """,")
              l_fil_export.WriteLine("""" & CsvText(l_objEm.Name.FormattedAs(cEnum.FormatName.FL)) & """")

              ' Unlike the earnings loops, this loop has no zero-amount test, so a deduction with
              ' a zero amount still produces a 0.00 row.
              For Each l_objExpDed In l_objPy.DeductionItems
                If l_objExpDed.Calculation = 15 Then
                  l_decAmount = Reports.PayCheck.GetDedRate(l_objExpDed, l_objPy.PayDate)
                Else
                  l_decAmount = l_objExpDed.Amount
                End If
                l_str = p_tx.LoadAccountName(p_tx.Identifier, ExCategory.Payroll, ExFamily.MdatPayments, l_objExpDed.IdCoDed)
                If IsNothing(l_str) OrElse l_str.Length = 0 Then p_tx.RecordMissingAccount(ExCategory.Payroll, ExFamily.MdatPayments, l_objExpDed.IdCoDed)
                l_fil_export.Write("""" & l_str & """,")
                l_fil_export.Write("""" & Format(l_objPy.PayDate, "MM/dd/yy") & """,")
                l_fil_export.Write("""""" & ",")
                l_fil_export.Write("""" & Format(l_decAmount, "0.00") & """,")
                l_fil_export.Write("""" & CsvText(l_objExpDed.Title) & """,")
                l_fil_export.Write("""" & l_strCheckNumber & """,")
                l_fil_export.WriteLine("""" & CsvText(l_objEm.Name.FormattedAs(cEnum.FormatName.FL)) & """")
              Next

              For Each l_objExpAccount In l_objPy.IncAL
                ' Non-monetary earnings were already written in the third column by the first
                ' loop. This adds a matching fourth-column row under the Memo mapping. The
                ' non-short-circuit And evaluates both conditions.
                If l_objExpAccount.Amount <> 0 And l_objExpAccount.NonMonetary Then
                  l_str = p_tx.LoadAccountName(p_tx.Identifier, ExCategory.Payroll, ExFamily.Memo, l_objExpAccount.IdCoInc)
                  If IsNothing(l_str) OrElse l_str.Length = 0 Then p_tx.RecordMissingAccount(ExCategory.Payroll, ExFamily.Memo, l_objExpAccount.IdCoInc)
                  l_fil_export.Write("""" & l_str & """,")

                  l_fil_export.Write("""" & Format(l_objPy.PayDate, "MM/dd/yy") & """,")
                  l_fil_export.Write("""""" & ",")
                  l_fil_export.Write("""" & Format(l_objExpAccount.Amount, "0.00") & """,")
                  l_fil_export.Write("""" & CsvText(l_objExpAccount.Title) & """,")
                  l_fil_export.Write("""" & l_strCheckNumber & """,")
                  l_fil_export.WriteLine("""" & CsvText(l_objEm.Name.FormattedAs(cEnum.FormatName.FL)) & """")
                End If

              Next

              ' Setting DontExportPy once the whole file is written is what makes a later run over
              ' the same range skip this check unless Include All Items is on.
              l_colPy.Add(l_objPy)

            Else
              ' Skipping item based on the IncludeAllItems flag
              esz.PySkipped += 1
            End If
          Next

        Else
          esz.IsPyActive = False
        End If

        Reports.AppState.MainForm.ProgressEnd()

        ' --------------------------------------------------------------------------
        '   Export aPmt (aCoDpo.TaxDed = 1)
        ' --------------------------------------------------------------------------
        If p_tx.ReadSetting("Include Tax Deposits", "0") Then
          ' The deposit and deduction payment sections set their active flags only when enabled.
          ' Otherwise the reset above leaves them False.
          esz.IsPmtTaxActive = True

          ' Selects Status 1 payments whose deposit type has TaxDed 1. With no ORDER BY, rows come
          ' in whatever order the database returns them.
          l_cmd.CommandText = "SELECT aPmt.Id" & _
          " FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo" & _
          " WHERE DateOfPayment BETWEEN ? AND ?" & _
            " AND aCoDpo.TaxDed = 1" & _
            " AND aPmt.Status = 1"
          l_cmd.Parameters.Clear()
          l_cmd.Parameters.Add("@DateStart", OleDbType.Date).Value = p_dteDateStart
          l_cmd.Parameters.Add("@DateEnd", OleDbType.Date).Value = p_dteDateEnd

          l_dac = New OleDbDataAdapter
          l_dac.SelectCommand = l_cmd
          l_dtb = New DataTable
          l_dac.Fill(l_dtb)

          Reports.AppState.MainForm.ProgressStart("Exporting Tax Deposit Data:", l_dtb.Rows.Count)
          l_intRow = 0
          For Each l_row As DataRow In l_dtb.Rows
            l_intRow += 1
            Reports.AppState.MainForm.ProgressUpdate(l_intRow, "")
            ' --------------------------------------------------
            '  Skip items based on the Include All Items flag
            ' --------------------------------------------------
            Dim l_objPmtTax As New Reports.TaxDeposit(l_row("Id"), True)
            ' Deposits are tested with the same PySwitches exported bit as pay checks.
            If l_blnIncludeAllItems Or Not BitCheck(l_objPmtTax.Switches, PySwitches.DontExportPy) Then
              ' --------------------------------------------------
              '  Accumulate audit information
              ' --------------------------------------------------
              esz.PmtTaxCount += 1

              ' --------------------------------------------------
              '  Export the Tax Deposits
              ' --------------------------------------------------
              l_objCo = New Reports.DpoRecord(l_objPmtTax.IdCoDpo)

              ' The same three check-number choices apply as for pay checks. Assigned numbers come
              ' from the same per-account counters, so checks and deposits drawn on one checking
              ' account get consecutive numbers in export order.
              Select Case l_strCheckNumberOption
                Case "Existing"
                  ' Use the existing check number
                  If l_objPmtTax.CheckNumber < 0 Then
                    l_strCheckNumber = "0"
                  Else
                    l_strCheckNumber = l_objPmtTax.CheckNumber
                  End If

                Case "To Be Printed"
                  ' Write "PRINT" as the check number for pay records where the checks will be printed
                  l_strCheckNumber = "PRINT"

                Case Else
                  ' Assign a new number, and increment the next number by 1.
                  l_objPmtTax.CheckNumber = l_aintNext(l_objPmtTax.IdCkAct)
                  l_objPmtTax.UpdateCheckNumber()
                  l_strCheckNumber = l_objPmtTax.CheckNumber
                  l_aintNext(l_objPmtTax.IdCkAct) += 1

              End Select

              ' Each nonzero deposit line goes in the third column, mapped by its line Id under
              ' Depositing and Items.
              For Each l_objExpLine In l_objPmtTax.LineAL
                If l_objExpLine.Amount <> 0 Then
                  l_str = p_tx.LoadAccountName(p_tx.Identifier, ExCategory.Depositing, ExFamily.Items, l_objExpLine.IdCoDpoLine)
                  If IsNothing(l_str) OrElse l_str.Length = 0 Then p_tx.RecordMissingAccount(ExCategory.Depositing, ExFamily.Items, l_objExpLine.IdCoDpoLine)
                  l_fil_export.Write("""" & l_str & """,")

                  l_fil_export.Write("""" & Format(l_objPmtTax.DateOfPayment, "MM/dd/yy") & """,")
                  l_fil_export.Write("""" & Format(l_objExpLine.Amount, "0.00") & """,")
                  l_fil_export.Write("""""" & ",")
                  l_fil_export.Write("""" & CsvText(l_objExpLine.Title) & """,")
                  l_fil_export.Write("""" & l_strCheckNumber & """,")
                  l_fil_export.WriteLine("""" & CsvText(l_objCo.Payee) & """")
                End If
              Next

              ' The total row is keyed by the deposit type Id and carries PaymentAmount in the
              ' fourth column, with the fixed description Deposit Amount.
              l_str = p_tx.LoadAccountName(p_tx.Identifier, ExCategory.Depositing, ExFamily.DepositTotal, l_objPmtTax.IdCoDpo)
              If IsNothing(l_str) OrElse l_str.Length = 0 Then p_tx.RecordMissingAccount(ExCategory.Depositing, ExFamily.DepositTotal, l_objPmtTax.IdCoDpo)
              l_fil_export.Write("""" & l_str & """,")
              l_fil_export.Write("""" & Format(l_objPmtTax.DateOfPayment, "MM/dd/yy") & """,")
              l_fil_export.Write("""""" & ",")
              l_fil_export.Write("""" & Format(l_objPmtTax.PaymentAmount, "0.00") & """,")
              l_fil_export.Write("""Deposit Amount""" & ",")
              l_fil_export.Write("""" & l_strCheckNumber & """,")
              l_fil_export.WriteLine("""" & CsvText(l_objCo.Payee) & """")

              For Each l_objExpLine In l_objPmtTax.LineAL
                ' Refund lines get a second row, in the fourth column under the MdatItems mapping,
                ' in addition to their third-column row above.
                If l_objExpLine.Amount <> 0 And l_objExpLine.IsRefund Then
                  l_str = p_tx.LoadAccountName(p_tx.Identifier, ExCategory.Depositing, ExFamily.MdatItems, l_objExpLine.IdCoDpoLine)
                  If IsNothing(l_str) OrElse l_str.Length = 0 Then p_tx.RecordMissingAccount(ExCategory.Depositing, ExFamily.MdatItems, l_objExpLine.IdCoDpoLine)
                  l_fil_export.Write("""" & l_str & """,")

                  l_fil_export.Write("""" & Format(l_objPmtTax.DateOfPayment, "MM/dd/yy") & """,")
                  l_fil_export.Write("""""" & ",")
                  l_fil_export.Write("""" & Format(l_objExpLine.Amount, "0.00") & """,")
                  l_fil_export.Write("""" & CsvText(l_objExpLine.Title) & """,")
                  l_fil_export.Write("""" & l_strCheckNumber & """,")
                  l_fil_export.WriteLine("""" & CsvText(l_objCo.Payee) & """")
                End If
              Next

              ' Tax deposits join l_colPmt here and deduction payments join it below, so one loop
              ' flags both.
              l_colPmt.Add(l_objPmtTax)

            Else
              ' Skipping item based on the IncludeAllItems flag
              esz.PmtTaxSkipped += 1
            End If
          Next
        End If

        Reports.AppState.MainForm.ProgressEnd()


        ' --------------------------------------------------------------------------
        '   Export aPmt (aCoDpo.TaxDed = 2)
        ' --------------------------------------------------------------------------
        If p_tx.ReadSetting("Include Deduction Payments", "0") Then
          esz.IsPmtDedActive = True

          ' Same shape as the tax deposit section, but for deposit types with TaxDed 2. Every
          ' lookup uses the DedPayments category, so these lines map to their own accounts.
          l_cmd.CommandText = "SELECT aPmt.Id" & _
          " FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo" & _
          " WHERE DateOfPayment BETWEEN ? AND ?" & _
            " AND aCoDpo.TaxDed = 2" & _
            " AND aPmt.Status = 1"
          l_cmd.Parameters.Clear()
          l_cmd.Parameters.Add("@DateStart", OleDbType.Date).Value = p_dteDateStart
          l_cmd.Parameters.Add("@DateEnd", OleDbType.Date).Value = p_dteDateEnd

          l_dac = New OleDbDataAdapter
          l_dac.SelectCommand = l_cmd
          l_dtb = New DataTable
          l_dac.Fill(l_dtb)

          Reports.AppState.MainForm.ProgressStart("Exporting Deposit Payment Data:", l_dtb.Rows.Count)
          l_intRow = 0
          For Each l_row As DataRow In l_dtb.Rows
            l_intRow += 1
            Reports.AppState.MainForm.ProgressUpdate(l_intRow, "")
            ' --------------------------------------------------
            '  Skip items based on the Include All Items flag
            ' --------------------------------------------------
            Dim l_objPmtDed As New Reports.TaxDeposit(l_row("Id"), True)
            If l_blnIncludeAllItems Or Not BitCheck(l_objPmtDed.Switches, PySwitches.DontExportPy) Then
              ' --------------------------------------------------
              '  Accumulate audit information
              ' --------------------------------------------------
              esz.PmtDedCount += 1

              ' --------------------------------------------------
              '  Export the Deduction Payments
              ' --------------------------------------------------
              l_objCo = New Reports.DpoRecord(l_objPmtDed.IdCoDpo)

              Select Case l_strCheckNumberOption
                Case "Existing"
                  ' Use the existing check number
                  If l_objPmtDed.CheckNumber < 0 Then
                    l_strCheckNumber = "0"
                  Else
                    l_strCheckNumber = l_objPmtDed.CheckNumber
                  End If

                Case "To Be Printed"
                  ' Write "PRINT" as the check number for pay records where the checks will be printed
                  l_strCheckNumber = "PRINT"

                Case Else
                  ' Assign a new number, and increment the next number by 1.
                  l_objPmtDed.CheckNumber = l_aintNext(l_objPmtDed.IdCkAct)
                  l_objPmtDed.UpdateCheckNumber()
                  l_strCheckNumber = l_objPmtDed.CheckNumber
                  l_aintNext(l_objPmtDed.IdCkAct) += 1

              End Select

              For Each l_objExpLine In l_objPmtDed.LineAL
                If l_objExpLine.Amount <> 0 Then
                  l_str = p_tx.LoadAccountName(p_tx.Identifier, ExCategory.DedPayments, ExFamily.Items, l_objExpLine.IdCoDpoLine)
                  If IsNothing(l_str) OrElse l_str.Length = 0 Then p_tx.RecordMissingAccount(ExCategory.DedPayments, ExFamily.Items, l_objExpLine.IdCoDpoLine)
                  l_fil_export.Write("""" & l_str & """,")

                  l_fil_export.Write("""" & Format(l_objPmtDed.DateOfPayment, "MM/dd/yy") & """,")
                  l_fil_export.Write("""" & Format(l_objExpLine.Amount, "0.00") & """,")
                  l_fil_export.Write("""""" & ",")
                  l_fil_export.Write("""" & CsvText(l_objExpLine.Title) & """,")
                  l_fil_export.Write("""" & l_strCheckNumber & """,")
                  l_fil_export.WriteLine("""" & CsvText(l_objCo.Payee) & """")
                End If
              Next

              l_str = p_tx.LoadAccountName(p_tx.Identifier, ExCategory.DedPayments, ExFamily.DepositTotal, l_objPmtDed.IdCoDpo)
              If IsNothing(l_str) OrElse l_str.Length = 0 Then p_tx.RecordMissingAccount(ExCategory.DedPayments, ExFamily.DepositTotal, l_objPmtDed.IdCoDpo)
              l_fil_export.Write("""" & l_str & """,")
              l_fil_export.Write("""" & Format(l_objPmtDed.DateOfPayment, "MM/dd/yy") & """,")
              l_fil_export.Write("""""" & ",")
              l_fil_export.Write("""" & Format(l_objPmtDed.PaymentAmount, "0.00") & """,")
              ' Only the fixed description differs from the deposit total row.
              l_fil_export.Write("""Payment Amount""" & ",")
              l_fil_export.Write("""" & l_strCheckNumber & """,")
              l_fil_export.WriteLine("""" & CsvText(l_objCo.Payee) & """")

              For Each l_objExpLine In l_objPmtDed.LineAL
                If l_objExpLine.Amount <> 0 And l_objExpLine.IsRefund Then
                  l_str = p_tx.LoadAccountName(p_tx.Identifier, ExCategory.DedPayments, ExFamily.MdatItems, l_objExpLine.IdCoDpoLine)
                  If IsNothing(l_str) OrElse l_str.Length = 0 Then p_tx.RecordMissingAccount(ExCategory.DedPayments, ExFamily.MdatItems, l_objExpLine.IdCoDpoLine)
                  l_fil_export.Write("""" & l_str & """,")

                  l_fil_export.Write("""" & Format(l_objPmtDed.DateOfPayment, "MM/dd/yy") & """,")
                  l_fil_export.Write("""""" & ",")
                  l_fil_export.Write("""" & Format(l_objExpLine.Amount, "0.00") & """,")
                  l_fil_export.Write("""" & CsvText(l_objExpLine.Title) & """,")
                  l_fil_export.Write("""" & l_strCheckNumber & """,")
                  l_fil_export.WriteLine("""" & CsvText(l_objCo.Payee) & """")
                End If
              Next

              l_colPmt.Add(l_objPmtDed)

            Else
              ' Skipping item based on the IncludeAllItems flag
              esz.PmtDedSkipped += 1
            End If
          Next
        End If

        Reports.AppState.MainForm.ProgressEnd()

        ' --------------------------------------------------------------------------
        '   Export aPa
        ' --------------------------------------------------------------------------
        If p_tx.ReadSetting("Include Form 1099", "0") Then
          esz.IsPaActive = True

          ' 1099 payments are ordered by pay date first and then by recipient list position,
          ' whereas payroll orders only by employee.
          l_cmd.CommandText = "SELECT aPa.Id" & _
          " FROM aRc INNER JOIN aPa ON aRc.Id = aPa.IdRc" & _
          " WHERE PayDate BETWEEN ? AND ?" & _
            " AND aPa.Status = 1" & _
          " ORDER BY aPa.PayDate, aRc.ListPosition"
          l_cmd.Parameters.Clear()
          l_cmd.Parameters.Add("@DateStart", OleDbType.Date).Value = p_dteDateStart
          l_cmd.Parameters.Add("@DateEnd", OleDbType.Date).Value = p_dteDateEnd

          l_dac = New OleDbDataAdapter
          l_dac.SelectCommand = l_cmd
          l_dtb = New DataTable
          l_dac.Fill(l_dtb)

          Reports.AppState.MainForm.ProgressStart("Exporting Form 1099 Data:", l_dtb.Rows.Count)
          l_intRow = 0
          For Each l_row As DataRow In l_dtb.Rows
            l_intRow += 1
            Reports.AppState.MainForm.ProgressUpdate(l_intRow, "")
            ' --------------------------------------------------
            '  Skip items based on the Include All Items flag
            ' --------------------------------------------------
            Dim l_objForm1099 As New Reports.PayRecord(l_row("Id"), False)
            If l_blnIncludeAllItems Or Not BitCheck(l_objForm1099.Switches, PySwitches.DontExportPy) Then
              ' --------------------------------------------------
              '  Accumulate audit information
              ' --------------------------------------------------
              esz.PaCount += 1

              ' --------------------------------------------------
              '  Export the Form 1099s
              ' --------------------------------------------------
              l_objRc = New Reports.Recipient(l_objForm1099.IdRc)

              ' 1099 payments also draw from the shared counters, keyed by the payment's own
              ' checking account.
              Select Case l_strCheckNumberOption
                Case "Existing"
                  ' Use the existing check number
                  If l_objForm1099.CheckNumber < 0 Then
                    l_strCheckNumber = "0"
                  Else
                    l_strCheckNumber = l_objForm1099.CheckNumber
                  End If

                Case "To Be Printed"
                  ' Write "PRINT" as the check number for pay records where the checks will be printed
                  l_strCheckNumber = "PRINT"

                Case Else
                  ' Assign a new number, and increment the next number by 1.
                  l_objForm1099.CheckNumber = l_aintNext(l_objForm1099.IdCkAct)
                  l_objForm1099.UpdateCheckNumber()
                  l_strCheckNumber = l_objForm1099.CheckNumber
                  l_aintNext(l_objForm1099.IdCkAct) += 1

              End Select

              ' Nonzero components go in the third column under the MdatCmp mapping.
              For Each l_objExpPa As Reports.PayrollItem In l_objForm1099.Components
                If l_objExpPa.Amount <> 0 Then
                  l_str = p_tx.LoadAccountName(p_tx.Identifier, ExCategory.Form1099, ExFamily.MdatCmp, l_objExpPa.IdCoCmp)
                  If IsNothing(l_str) OrElse l_str.Length = 0 Then p_tx.RecordMissingAccount(ExCategory.Form1099, ExFamily.MdatCmp, l_objExpPa.IdCoCmp)
                  l_fil_export.Write("""" & l_str & """,")

                  l_fil_export.Write("""" & Format(l_objForm1099.PayDate, "MM/dd/yy") & """,")
                  l_fil_export.Write("""" & Format(l_objExpPa.Amount, "0.00") & """,")
                  l_fil_export.Write("""""" & ",")
                  l_fil_export.Write("""" & CsvText(l_objExpPa.Title) & """,")
                  l_fil_export.Write("""" & l_strCheckNumber & """,")
                  l_fil_export.WriteLine("""" & CsvText(l_objRc.Name.FormattedAs(cEnum.FormatName.FL)) & """")
                End If
              Next

              ' As with payroll, net pay uses the fixed key 1, here in the Form1099 category.
              l_str = p_tx.LoadAccountName(p_tx.Identifier, ExCategory.Form1099, ExFamily.TotalNet, 1)
              If IsNothing(l_str) OrElse l_str.Length = 0 Then p_tx.RecordMissingAccount(ExCategory.Form1099, ExFamily.TotalNet, 1)
              l_fil_export.Write("""" & l_str & """,")
              l_fil_export.Write("""" & Format(l_objForm1099.PayDate, "MM/dd/yy") & """,")
              l_fil_export.Write("""""" & ",")
              l_fil_export.Write("""" & Format(l_objForm1099.NetPay, "0.00") & """,")
              l_fil_export.Write("""Net Pay""" & ",")
              l_fil_export.Write("""" & l_strCheckNumber & """,")
              l_fil_export.WriteLine("""" & CsvText(l_objRc.Name.FormattedAs(cEnum.FormatName.FL)) & """")

              ' Every tax on the payment gets a fourth-column row under TotalsTax, with no
              ' zero-amount test.
              For Each l_objNext In l_objForm1099.Taxes
                l_str = p_tx.LoadAccountName(p_tx.Identifier, ExCategory.Form1099, ExFamily.TotalsTax, l_objNext.IdCoTax)
                If IsNothing(l_str) OrElse l_str.Length = 0 Then p_tx.RecordMissingAccount(ExCategory.Form1099, ExFamily.TotalsTax, l_objNext.IdCoTax)
                l_fil_export.Write("""" & l_str & """,")
                l_fil_export.Write("""" & Format(l_objForm1099.PayDate, "MM/dd/yy") & """,")
                l_fil_export.Write("""""" & ",")
                l_fil_export.Write("""" & Format(l_objNext.Amount, "0.00") & """,")
                l_fil_export.Write("""" & CsvText(l_objNext.Title) & """,")
                l_fil_export.Write("""" & l_strCheckNumber & """,")
                l_fil_export.WriteLine("""" & CsvText(l_objRc.Name.FormattedAs(cEnum.FormatName.FL)) & """")
              Next

              For Each l_objExpPa As Reports.PayrollItem In l_objForm1099.Components
                ' Mirrors the payroll memo rows: a non-monetary component gets a fourth-column row
                ' in addition to its third-column row above.
                If l_objExpPa.Amount <> 0 And l_objExpPa.NonMonetary Then
                  l_str = p_tx.LoadAccountName(p_tx.Identifier, ExCategory.Form1099, ExFamily.Memo, l_objExpPa.IdCoCmp)
                  If IsNothing(l_str) OrElse l_str.Length = 0 Then p_tx.RecordMissingAccount(ExCategory.Form1099, ExFamily.Memo, l_objExpPa.IdCoCmp)
                  l_fil_export.Write("""" & l_str & """,")

                  l_fil_export.Write("""" & Format(l_objForm1099.PayDate, "MM/dd/yy") & """,")
                  l_fil_export.Write("""""" & ",")
                  l_fil_export.Write("""" & Format(l_objExpPa.Amount, "0.00") & """,")
                  l_fil_export.Write("""" & CsvText(l_objExpPa.Title) & """,")
                  l_fil_export.Write("""" & l_strCheckNumber & """,")
                  l_fil_export.WriteLine("""" & CsvText(l_objRc.Name.FormattedAs(cEnum.FormatName.FL)) & """")
                End If

              Next

              l_colForm1099.Add(l_objForm1099)

            Else
              ' Skipping item based on the IncludeAllItems flag
              esz.PaSkipped += 1
            End If
          Next

        Else
          esz.IsPaActive = False
        End If

        Reports.AppState.MainForm.ProgressEnd()

        '   Close the output file, then mark the exported items.
        l_fil_export.Close()
        ' Flags are set only after the file closes, and only if nothing threw before this point. A
        ' failed run therefore leaves every item unflagged, and a rerun writes them again. Check
        ' numbers assigned before the failure stay stored on the items.
        For Each l_objPy As Reports.PayCheck In l_colPy
          l_objPy.SetSwitch(PySwitches.DontExportPy, True)
        Next
        For Each l_objPmt As Reports.TaxDeposit In l_colPmt
          l_objPmt.SetSwitch(PySwitches.DontExportPy, True)
        Next
        For Each l_objForm1099 As Reports.PayRecord In l_colForm1099
          l_objForm1099.SetSwitch(PySwitches.DontExportPy, True)
        Next

        ' All four counts must be zero for NoItems. Skipped items are not counted, so a range
        ' where everything was already exported also reports NoItems.
        If esz.PyCount = 0 And esz.PmtTaxCount = 0 And esz.PmtDedCount = 0 And esz.PaCount = 0 Then
          esz.Result = ExResult.NoItems
          esz.Reason = "There was nothing found to export."
        Else
          esz.Result = ExResult.Success
          esz.Reason = ""
        End If

        ' A missing mapping overrides both results above. For example, 3 checks written with one
        ' unmapped earnings item gives MissingAccount, not Success.
        If p_tx.MissingAccountAL.Count > 0 Then
          esz.Result = ExResult.MissingAccount
          esz.Reason = "However, the account number for the following items was missing:"
        End If

      Catch ex As System.IO.IOException
        ' An IO failure such as an unwritable export file gets the same result as any other
        ' exception; only the message text differs.
        esz.Result = ExResult.Exception
        esz.Reason = ex.Message
      Catch ex As Exception
        esz.Result = ExResult.Exception
        esz.Reason = ex.Message
      Finally
        ' Runs on success and on failure alike, so the log carries every missing account recorded
        ' before the export ended.
        esz.MissingAL = p_tx.MissingAccountAL
        ' Ends any progress display still open when an exception interrupted a section.
        Reports.AppState.MainForm.ProgressEnd()
        ' Store the next check number of each checking account. Every index from 0 to the upper
        ' bound is saved, including Ids with no active account, even when an exception ended the
        ' export, so numbers already given to items are not given out again.
        For l_intIndex = 0 To l_aintNext.GetUpperBound(0)
          p_tx.WriteSetting("Next Check Number: " & l_intIndex, l_aintNext(l_intIndex))
        Next
        ' On success the writer was already closed above, and closing it again is harmless. The
        ' Nothing check covers a failure before the writer was created.
        If l_fil_export IsNot Nothing Then l_fil_export.Close()
      End Try
    End With
  End Sub

  ''' <summary>
  ''' Builds the log report from esz, so it shows the most recent ExportJournal run in this process.
  ''' ExportJournal must run first for the report to reflect an export.
  ''' </summary>
  Public Shared Sub ShowReport()

    Dim l_rpt As New Reports.ExportLogReport(esz)
    l_rpt.Export()


  End Sub


  ''' <summary>
  ''' Shared by both methods and by every call. ExportJournal resets its flags and counters before
  ''' opening the export file and then overwrites its result, so only the latest run is kept.
  ''' </summary>
  Private Shared esz As Reports.ExportLogReport.ExLogType


End Class
End Namespace
