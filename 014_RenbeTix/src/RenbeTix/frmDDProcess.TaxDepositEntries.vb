' Writes the tax-deposit part of an ACH file, with one batch for each distinct open tax payment
' date in the form's date range. Each batch is a batch header, then an entry (plus an optional
' addenda) for each qualifying payment, then offset debits for each funding checking account used,
' then a batch control. Pay dates come from one query. Each date's payments are then loaded into a
' DataTable, so the same command can mark each written payment as processed while the loop runs.
' Batch and entry numbering, record and addenda counts, and dollar and hash totals live on the
' form and carry across batches, while per-batch counters restart for each date.
Imports RenbeTix.Support
Imports RenbeTix.Common
Imports System.Data.OleDb
Imports System.Text

Namespace RenbeTix
Partial Public Class frmDDProcess
  Inherits System.Windows.Forms.Form

#Region " ProcessTax - Common items "

  ''' <summary>
  ''' The caller supplies an open command, reused here for every query and update, and an open
  ''' writer; every record goes out as one line of exactly 94 characters.
  ''' </summary>
  Private Sub WriteTaxDepositFile(ByVal cmd As OleDbCommand, ByVal file As IO.StreamWriter)
    Dim da As OleDbDataAdapter
    Dim dr As OleDbDataReader
    Dim useAddenda As Boolean
    Dim cnt As Integer
    Dim removeDashes As Boolean
    Dim ItemAmount, TotalItemAmount, TotalBatchDepAmount, TotalBatchItemAmount As Decimal
    Dim PayDates As Date()
    Dim TransCode As cEnum.DDTransactionCode
    Dim batchEntryCount As Integer
    Dim batchAddendaCount As Integer
    Dim CountOfItemsProcessed As Integer
    Dim CountOfItemsSkipped As Integer
    Dim CountOfItemsSkippedZero As Integer
    Dim CountOfItemsSkippedAccess As Integer
    Dim row As DataRow
    Dim dtb As DataTable
    Dim record As Text.StringBuilder
    Dim Addenda As String
    Dim AdviceCode As String
    Dim rule As String = ""
    Dim template As String()

    ' Read once per call; when true, dashes are also stripped from account numbers in both payee
    ' credits and offset debits.
    removeDashes = CBool(Reports.AppState.Company.UserSetting("Direct Deposit", "Remove Dashes", "1"))
    If Me.chkIncludeDeposit.Checked Then
      ' The nine pieces are joined below; dates sit between # delimiters, the Jet/Access
      ' date-literal form expected by this OLE DB SQL.
      template = New String(8) {}
      template(0) = "SELECT DISTINCT DateOfPayment AS PayDate FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo WHERE DateOfPayment BETWEEN #"
      template(1) = CStr(Me._startDate)
      template(2) = "# AND #"
      template(3) = CStr(Me._endDate)
      template(4) = "# AND aPmt.Status = "
      template(5) = CStr(cEnum.PaymentStatus.Open)
      template(6) = " AND TaxDed = "
      template(7) = CStr(cEnum.CoDedType.Tax)
      template(8) = " AND aPmt.DDIsActive <> 0 "
      rule = String.Concat(template)
      ' The per-date item query has no such filter, so already-processed rows on a selected date
      ' are caught again by the skip check inside the item loop.
      If Me.chkExcludeProcessed.Checked Then
        rule = String.Concat(rule, "AND DDIsProcessed = 0 ")
      End If
    End If
    ' cnt stays -1 when the include box is unchecked or no date matches; then nothing is written
    ' and FileGenerated is left unchanged.
    cnt = -1
    If Not rule.Trim = "" Then
      cmd.CommandText = rule
      dr = cmd.ExecuteReader()
      While dr.Read()
        cnt += 1
        ' The array grows by one slot per returned row, so its upper bound always equals cnt.
        ReDim Preserve PayDates(cnt)
        PayDates(cnt) = CDate(dr("PayDate"))
      End While
      dr.Close()
    End If
    If cnt > -1 Then
      Dim upperBound As Integer = PayDates.GetUpperBound(0)
      For i As Integer = 0 To upperBound
        Me._messageCount += 1
        ReDim Preserve Me._messages(Me._messageCount)
        Me._messages(Me._messageCount) = String.Concat("     Tax deposit data: ", Format(PayDates(i), Reports.AppState.Company.DateFormat))
        ' Each pay date becomes its own batch; BatchNumber is never reset here, so numbering
        ' continues from any earlier batches in the file.
        Me.BatchNumber += 1
        batchEntryCount = 0
        batchAddendaCount = 0
        TotalBatchItemAmount = New Decimal()
        TotalBatchDepAmount = New Decimal()
        TotalItemAmount = New Decimal()
        ' Records are built by inserting into 94 spaces in ascending column order. Each insert
        ' pushes the spaces right, so a field shorter than its slot leaves blanks before the next
        ' column, and a longer field has the next field inserted inside it. Truncating to 94 at
        ' the end drops the pushed-out spaces. Example: "5", then "200" at 1, then a 16-character
        ' name at 4 puts the discretionary data exactly at 20.
        record = New StringBuilder((New String(CType(" ", Char), 94)))
        record.Insert(0, "5")
        ' Service class 200 marks a batch of mixed debits and credits; 220 marks a credits-only
        ' batch.
        If Me._balanceOption = cEnum.DDFileBalanceOption.EqualDebitsCredits Then
          AdviceCode = "200"
        Else
          AdviceCode = "220"
        End If
        record.Insert(1, AdviceCode)
        ' Padding and then cutting makes the name fill exactly columns 4 through 19, whatever its
        ' length.
        record.Insert(4, Reports.AppState.Company.Name.ToUpper.PadRight(16).Substring(0, 16))
        If Me._isPayroll Then
          record.Insert(20, String.Concat("TAXIMPOUND", New String(CType(" ", Char), 10)))
        Else
          AdviceCode = CStr(Reports.AppState.Company.UserSetting("Direct Deposit", "Discretionary Data", ""))
          ' When the discretionary setting is blank, columns 20 through 39 stay as spaces.
          If AdviceCode.Trim.Length > 0 Then
            record.Insert(20, AdviceCode.PadRight(20, " "))
          End If
        End If
        ' The leading digit marks the identifier kind: 1 for EIN, 3 for DUNS, 9 for assigned. The
        ' same selection is repeated for the batch control so both records carry the same ID.
        Select Case CByte(Reports.AppState.Company.UserSetting("Direct Deposit", "Company Id Option", CStr(cEnum.DDCompanyIdOption.EIN)))
          Case cEnum.DDCompanyIdOption.EIN
            AdviceCode = String.Concat("1", CStr(Reports.AppState.Company.UserSetting("Federal", "EIN", "")))
          Case cEnum.DDCompanyIdOption.Duns
            AdviceCode = String.Concat("3", CStr(Reports.AppState.Company.UserSetting("Direct Deposit", "Company Id DUNS", "")))
          Case cEnum.DDCompanyIdOption.Assigned
            AdviceCode = String.Concat("9", CStr(Reports.AppState.Company.UserSetting("Direct Deposit", "Company Id Assigned", "")))
        End Select
        AdviceCode = cGen.FilterString(AdviceCode, "- ,.")
        record.Insert(40, AdviceCode)
        If Me._isPayroll Or CStr(Reports.AppState.Company.UserSetting("Direct Deposit", "Entry Class Tax", "PPD")) = "CCD" Then
          record.Insert(50, "CCD")
        Else
          record.Insert(50, "PPD")
        End If
        If Me._isPayroll Then
          AdviceCode = "TAXIMPOUND"
        Else
          AdviceCode = UCase(CStr(Reports.AppState.Company.UserSetting("Direct Deposit", "Description Tax", "DEPOSIT   "))).PadRight(10, " ")
        End If
        record.Insert(53, AdviceCode)
        ' One yyMMdd string fills both the descriptive date at 63 and the effective entry date at
        ' 69.
        AdviceCode = Format(PayDates(i), "yyMMdd")
        record.Insert(63, AdviceCode)
        record.Insert(69, AdviceCode)
        record.Insert(75, "   ")
        record.Insert(78, CStr("1"))
        ' The header ends with the prefix at 79, then the batch number zero-padded to 7 digits at
        ' 87; batch 12 gives "0000012".
        record.Insert(79, Me.TraceNumberPrefix)
        AdviceCode = Me.BatchNumber.ToString.PadLeft(7, CType("0", Char))
        record.Insert(87, Me.BatchNumber.ToString.PadLeft(7, CType("0", Char)))
        Me._recordCount += 1
        record.Length = 94
        file.WriteLine(record)
        CountOfItemsProcessed = 0
        CountOfItemsSkippedAccess = 0
        CountOfItemsSkipped = 0
        CountOfItemsSkippedZero = 0
        ' Reset per date so the offset debits reflect only this batch's credits.
        Dim upperBound1 As Integer = Me._checkingAccounts.GetUpperBound(0)
        For k As Integer = 0 To upperBound1
          Me._checkingAccounts(k).InUse = False
          Me._checkingAccounts(k).Amount = New Decimal()
        Next k
        ' Ordering by funding account, then list position, keeps the entries for one account
        ' together in the batch.
        cmd.CommandText = String.Concat(New String() {"SELECT  aCoDpo.Payee, aCoDpo.DDIdNumber, aCoDpo.DDUseAddenda, aCoDpo.DDRelatedInfo, aPmt.Id as IdPmt, aPmt.IdCkAct, aPmt.DDBankACH, aPmt.DDAccount, aPmt.DDAmount, aPmt.DDTransactionCode, aPmt.DDIsProcessed FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo WHERE aPmt.Status = ", CStr(cEnum.PaymentStatus.Open), " AND aCoDpo.TaxDed = ", CStr(cEnum.CoDedType.Tax), " AND aPmt.DDIsActive <> 0 AND aPmt.DateOfPayment = #", CStr(PayDates(i)), "# ORDER BY aPmt.IdCkAct, aCoDpo.ListPosition"})
        da = New OleDb.OleDbDataAdapter()
        da.SelectCommand = cmd
        dtb = New DataTable()
        ' Filling a table instead of holding a reader open frees the shared command for the UPDATE
        ' issued after each written row.
        da.Fill(dtb)
        For Each row In dtb.Rows
          Addenda = CStr(row("DDRelatedInfo")).Trim.ToUpper
          ' An addenda is used only when the row is flagged for it and its trimmed related info is
          ' non-empty.
          If CBool(row("DDUseAddenda")) And Addenda.Length > 0 Then
            useAddenda = True
          Else
            useAddenda = False
          End If
          TransCode = CType(row("DDTransactionCode"), cEnum.DDTransactionCode)
          ' The checks run in this order, so a row counts under the first matching reason only.
          ' The zero-amount skip covers just the four live credit codes, so zero-amount prenotes
          ' are still written.
          If CBool(row("DDIsProcessed")) And Me.chkExcludeProcessed.Checked Then
            CountOfItemsSkipped += 1
          ElseIf CDec(row("DDAmount")) = 0 And (TransCode = cEnum.DDTransactionCode.CheckingCredit Or TransCode = cEnum.DDTransactionCode.SavingsCredit Or TransCode = cEnum.DDTransactionCode.LedgerCredit Or TransCode = cEnum.DDTransactionCode.LoanCredit) Then
            CountOfItemsSkippedZero += 1
          ElseIf Not Me._permissions.Checked(cEnum.UserPermission.pmtAuthPrintTaxImpoundChecks) And Not Me._permissions.Checked(cEnum.UserPermission.pmtAuthPrintTaxChecks) Then
            CountOfItemsSkippedAccess += 1
          Else
            record = New StringBuilder((New String(CType(" ", Char), 94)))
            record.Insert(0, "6")
            ' ACH codes: those ending in 2 are live credits and those ending in 3 are prenotes,
            ' for checking, savings, ledger and loan accounts.
            Select Case TransCode
              Case cEnum.DDTransactionCode.CheckingCredit
                AdviceCode = "22"
              Case cEnum.DDTransactionCode.CheckingCreditPrenote
                AdviceCode = "23"
              Case cEnum.DDTransactionCode.SavingsCredit
                AdviceCode = "32"
              Case cEnum.DDTransactionCode.SavingsCreditPrenote
                AdviceCode = "33"
              Case cEnum.DDTransactionCode.LedgerCredit
                AdviceCode = "42"
              Case cEnum.DDTransactionCode.LedgerCreditPrenote
                AdviceCode = "43"
              Case cEnum.DDTransactionCode.LoanCredit
                AdviceCode = "52"
              Case cEnum.DDTransactionCode.LoanCreditPrenote
                AdviceCode = "53"
            End Select
            record.Insert(1, AdviceCode)
            record.Insert(3, CStr(row("DDBankACH")))
            ' The hash uses the first 8 characters of the routing field, which must be at least 8
            ' long. A routing field of 123456789 adds 12345678 both to the file-level hash and to
            ' TotalBatchItemAmount, which holds the batch hash.
            AdviceCode = CStr(row("DDBankACH")).Substring(0, 8)
            _routingHashTotal += (New Decimal(CInt(AdviceCode)))
            TotalBatchItemAmount += (New Decimal(CInt(AdviceCode)))
            AdviceCode = cGen.FilterString(CStr(row("DDAccount")), " ")
            If removeDashes Then
              AdviceCode = cGen.FilterString(AdviceCode, "-")
            End If
            record.Insert(12, AdviceCode)
            ItemAmount = CDec(row("DDAmount"))
            _creditTotal += (ItemAmount)
            TotalItemAmount += (ItemAmount)
            ' The amount goes into cents with no point: 1234.5 becomes "1234.50", then "123450",
            ' then "0000123450" for columns 29 through 38.
            AdviceCode = (Format(ItemAmount, "0.00"))
            AdviceCode = cGen.FilterString(AdviceCode, ".")
            AdviceCode = AdviceCode.PadLeft(10, CType("0", Char))
            record.Insert(29, AdviceCode)
            record.Insert(39, cGen.FilterString(CStr(row("DDIdNumber")), "-"))
            AdviceCode = CStr(row("Payee"))
            record.Insert(54, AdviceCode.ToUpper)
            record.Insert(76, "  ")
            ' The addenda indicator at column 78 must agree with whether a type-7 record follows
            ' this entry.
            If (useAddenda) Then
              record.Insert(78, "1")
            Else
              record.Insert(78, "0")
            End If
            Me.EntrySequence += 1
            batchEntryCount += 1
            ' The trace number is the prefix plus EntrySequence padded to 7 digits. The sequence
            ' runs across all batches, so sequence 45 gives the prefix plus "0000045".
            AdviceCode = String.Concat(Me.TraceNumberPrefix, Me.EntrySequence.ToString.PadLeft(7, CType("0", Char)))
            record.Insert(79, AdviceCode)
            Me._recordCount += 1
            record.Length = 94
            file.WriteLine(record)
            CountOfItemsProcessed += 1
            ' The payment is marked processed as soon as its line is written, before the batch is
            ' finished, so rows written before a later failure stay flagged.
            cmd.CommandText = String.Concat("UPDATE aPmt SET DDIsProcessed = 1 WHERE Id = ", CStr(CInt(row("IdPmt"))))
            cmd.ExecuteNonQuery()
            Dim upperBound2 As Integer = Me._checkingAccounts.GetUpperBound(0)
            ' Each written credit adds its amount to the account whose Id matches IdCkAct; that
            ' account becomes InUse and gets an offset debit below.
            For j As Integer = 0 To upperBound2
              If Me._checkingAccounts(j).Id = CInt(row("IdCkAct")) Then
                Me._checkingAccounts(j).InUse = True
                Me._checkingAccounts(j).Amount = Me._checkingAccounts(j).Amount + (CDec(row("DDAmount")))
              End If
            Next j
            If useAddenda Then
              record = New StringBuilder((New String(CType(" ", Char), 94)))
              record.Insert(0, "7")
              record.Insert(1, "05")
              record.Insert(3, Addenda)
              record.Insert(83, "0001")
              ' Columns 83 through 86 hold addenda sequence 0001, since each entry gets at most
              ' one addenda. Column 87 repeats the entry's 7-digit sequence, tying the addenda to
              ' its entry.
              AdviceCode = Me.EntrySequence.ToString.PadLeft(7, CType("0", Char))
              record.Insert(87, AdviceCode)
              Me._recordCount += 1
              batchAddendaCount += 1
              Me.AddendaCount += 1
              record.Length = 94
              file.WriteLine(record)
            End If
          End If
        Next
        Dim upperBound3 As Integer = Me._checkingAccounts.GetUpperBound(0)
        For n As Integer = 0 To upperBound3
          ' Offset debits are written only under the EqualDebitsCredits or EqualCredits option;
          ' otherwise the batch carries credits only.
          If Me._checkingAccounts(n).InUse AndAlso (Me._balanceOption = cEnum.DDFileBalanceOption.EqualDebitsCredits Or Me._balanceOption = cEnum.DDFileBalanceOption.EqualCredits) Then
            record = New StringBuilder((New String(CType(" ", Char), 94)))
            record.Insert(0, "6")
            Select Case Me._checkingAccounts(n).TransactionCode
              Case cEnum.DDTransactionCode.CheckingDebit
                AdviceCode = "27"
              Case cEnum.DDTransactionCode.CheckingDebitPrenote
                AdviceCode = "28"
              Case cEnum.DDTransactionCode.SavingsDebit
                AdviceCode = "37"
              Case cEnum.DDTransactionCode.SavingsDebitPrenote
                AdviceCode = "38"
              Case cEnum.DDTransactionCode.LedgerDebit
                AdviceCode = "47"
              Case cEnum.DDTransactionCode.LedgerDebitPrenote
                AdviceCode = "48"
            End Select
            record.Insert(1, AdviceCode)
            record.Insert(3, Me._checkingAccounts(n).BankACH)
            AdviceCode = Me._checkingAccounts(n).BankACH.Substring(0, 8)
            _routingHashTotal += (New Decimal(CInt(AdviceCode)))
            TotalBatchItemAmount += (New Decimal(CInt(AdviceCode)))
            ' The stored account number is filtered of spaces and the letter A before it is
            ' placed.
            AdviceCode = cGen.FilterString(Me._checkingAccounts(n).Account, " A")
            If removeDashes Then
              AdviceCode = cGen.FilterString(AdviceCode, "-")
            End If
            record.Insert(12, AdviceCode)
            ' Only the live debit codes carry the accumulated amount and prenote codes get zero.
            ' EqualCredits then zeroes every offset, so those entries appear but move no money.
            If Me._checkingAccounts(n).TransactionCode = cEnum.DDTransactionCode.CheckingDebit Or Me._checkingAccounts(n).TransactionCode = cEnum.DDTransactionCode.SavingsDebit Or Me._checkingAccounts(n).TransactionCode = cEnum.DDTransactionCode.LedgerDebit Then
              ItemAmount = Me._checkingAccounts(n).Amount
            Else
              ItemAmount = New Decimal()
            End If
            If Me._balanceOption = cEnum.DDFileBalanceOption.EqualCredits Then
              ItemAmount = New Decimal()
            End If
            _debitTotal += (ItemAmount)
            TotalBatchDepAmount += (ItemAmount)
            AdviceCode = (Format(ItemAmount, "0.00"))
            AdviceCode = cGen.FilterString(AdviceCode, ".")
            AdviceCode = AdviceCode.PadLeft(10, CType("0", Char))
            record.Insert(29, AdviceCode)
            ' Offset entries name the company by its federal EIN and company name, not by a payee.
            AdviceCode = CStr(Reports.AppState.Company.UserSetting("Federal", "EIN", ""))
            record.Insert(39, cGen.FilterString(AdviceCode, "-"))
            record.Insert(54, Reports.AppState.Company.Name.ToUpper)
            record.Insert(76, "  ")
            record.Insert(78, CStr("0"))
            Me.EntrySequence += 1
            batchEntryCount += 1
            AdviceCode = String.Concat(Me.TraceNumberPrefix, Me.EntrySequence.ToString.PadLeft(7, CType("0", Char)))
            record.Insert(79, AdviceCode)
            Me._recordCount += 1
            record.Length = 94
            file.WriteLine(record)
          End If
        Next n
        record = New StringBuilder((New String(CType(" ", Char), 94)))
        record.Insert(0, "8")
        If Me._balanceOption = cEnum.DDFileBalanceOption.EqualDebitsCredits Then
          AdviceCode = "200"
        Else
          AdviceCode = "220"
        End If
        record.Insert(1, AdviceCode)
        ' The count covers entry and addenda lines, offsets included, zero-padded to 6 digits.
        record.Insert(4, (batchEntryCount + batchAddendaCount).ToString.PadLeft(6, CType("0", Char)))
        ' Only the rightmost 10 digits of the hash are kept, so a sum of 12345678901 becomes
        ' "2345678901".
        AdviceCode = TotalBatchItemAmount.ToString.PadLeft(10, CType("0", Char))
        AdviceCode = AdviceCode.Substring(AdviceCode.Length - 10)
        record.Insert(10, AdviceCode)
        ' The debit total goes at 20 and the credit total at 32, each as 12 digits in cents,
        ' formatted like the entry amounts.
        AdviceCode = Format(TotalBatchDepAmount, "0.00")
        AdviceCode = cGen.FilterString(AdviceCode, ".")
        AdviceCode = AdviceCode.PadLeft(12, CType("0", Char))
        record.Insert(20, AdviceCode)
        AdviceCode = Format(TotalItemAmount, "0.00")
        AdviceCode = cGen.FilterString(AdviceCode, ".")
        AdviceCode = AdviceCode.PadLeft(12, CType("0", Char))
        record.Insert(32, AdviceCode)
        Select Case CByte(Reports.AppState.Company.UserSetting("Direct Deposit", "Company Id Option", CStr(cEnum.DDCompanyIdOption.EIN)))
          Case cEnum.DDCompanyIdOption.EIN
            AdviceCode = String.Concat("1", CStr(Reports.AppState.Company.UserSetting("Federal", "EIN", "")))
          Case cEnum.DDCompanyIdOption.Duns
            AdviceCode = String.Concat("3", CStr(Reports.AppState.Company.UserSetting("Direct Deposit", "Company Id DUNS", "")))
          Case cEnum.DDCompanyIdOption.Assigned
            AdviceCode = String.Concat("9", CStr(Reports.AppState.Company.UserSetting("Direct Deposit", "Company Id Assigned", "")))
        End Select
        AdviceCode = cGen.FilterString(AdviceCode, "- ,.")
        record.Insert(44, AdviceCode)
        ' Columns 54 through 78 are left blank in the control record.
        record.Insert(54, New String(CType(" ", Char), 25))
        record.Insert(79, Me.TraceNumberPrefix)
        record.Insert(87, Me.BatchNumber.ToString.PadLeft(7, CType("0", Char)))
        Me._recordCount += 1
        record.Length = 94
        file.WriteLine(record)
        Me._messageCount += 1
        ' Each message grows the array by one, using _messageCount as its new upper bound.
        ReDim Preserve Me._messages(Me._messageCount)
        ' One summary line per batch; the skip lines below are added only when their count is
        ' non-zero.
        Me._messages(Me._messageCount) = String.Concat(New String() {vbTab, "Total tax deposit items processed: ", CStr(CountOfItemsProcessed)})
        If CountOfItemsSkipped > 0 Then
          Me._messageCount += 1
          ReDim Preserve Me._messages(Me._messageCount)
          Me._messages(Me._messageCount) = String.Concat(New String() {vbTab, "Total tax deposit items skipped because they were already processed: ", CStr(CountOfItemsSkipped)})
        End If
        If CountOfItemsSkippedZero > 0 Then
          Me._messageCount += 1
          ReDim Preserve Me._messages(Me._messageCount)
          Me._messages(Me._messageCount) = String.Concat(New String() {vbTab, "Total tax deposit items skipped because the amount is zero: ", CStr(CountOfItemsSkippedZero)})
        End If
        ' The permission-skip count is logged only when the program's Authorization setting equals
        ' cEnum.AuthorLevel.LORVOTIA.
        If CInt(Reports.AppState.Program.GetSetting("Program", "Authorization", CStr(cEnum.AuthorLevel.RenbeTixPayroll))) = CInt(cEnum.AuthorLevel.LORVOTIA) AndAlso CountOfItemsSkippedAccess > 0 Then
          Me._messageCount += 1
          ReDim Preserve Me._messages(Me._messageCount)
          Me._messages(Me._messageCount) = String.Concat(New String() {vbTab, "Total tax deposit items skipped because you don't have permission: ", CStr(CountOfItemsSkippedAccess)})
        End If
      Next i
      ' Set whenever at least one pay date was found, even if every item on it was skipped.
      Me.FileGenerated = True
    End If
  End Sub

#End Region

End Class
End Namespace
