' Writes one ACH batch per distinct pay date of active Form 1099-R payments that have
' direct-deposit rows, all into the supplied StreamWriter. Each batch has a header record, one
' detail record per eligible payment, optional offsetting debit records per funding account, and a
' control record. A single OleDbCommand first reads the pay dates, then loads each date's detail
' rows, then marks each written row processed. Batch number, entry sequence, record count,
' file-wide totals and the message list are form-level state that accumulates across batches, so
' the caller must set it up before this runs and read it afterwards.
Imports RenbeTix.Support
Imports Reports
Imports System.Data.OleDb
Imports System.IO
Imports System.Text

Namespace RenbeTix
Partial Public Class frmDDProcess
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One funding account that can receive an offsetting debit. Id is compared with aPa.IdCkAct.
    ''' InUse and Amount are cleared at the start of each batch and then built up from that batch's
    ''' written credits.
    ''' </summary>
    Private Structure CkActType
        Public Id As Integer
        Public BankACH As String
        Public Account As String
        Public TransactionCode As RenbeTix.Support.cEnum.DDTransactionCode

        Public Amount As Decimal
        Public InUse As Boolean
    End Structure

    ''' <summary>
    ''' Nothing is written, and FileGenerated is left untouched, unless the Form 1099-R checkbox is
    ''' ticked and at least one pay date matches. _checkingAccounts must already be allocated,
    ''' because every batch calls GetUpperBound on it.
    ''' </summary>
    Private Sub WriteForm1099REntries(ByVal cmd As OleDbCommand, ByVal sw As StreamWriter)
        Dim da As OleDbDataAdapter
        Dim dr As OleDbDataReader
        Dim i As Integer
        Dim bIncludeSSAN, bRemoveDashes As Boolean
        Dim curAmount, curBatchCredit, curBatchDebit, curBatchHash As Decimal
        Dim dtPayDates() As Date = Nothing
        ' Both settings default to "1", which CBool reads as True. Without saved settings, the
        ' SSAN is included and dashes are removed from account numbers.
        bIncludeSSAN = CBool(AppState.Company.GetSetting("Direct Deposit", "Include SSAN", "1"))
        bRemoveDashes = CBool(AppState.Company.GetSetting("Direct Deposit", "Remove Dashes", "1"))
        Dim transCode As cEnum.DDTransactionCode
        Dim nEntries, iDate, nProcessed, nSkippedProcessed, nSkippedPermission, nSkippedZero As Integer
        Dim row As DataRow
        Dim dt As DataTable
        Dim sb As StringBuilder
        Dim sSQL As String = ""
        Dim sTemp As String

        If chkIncludeForm1099R.Checked Then
            ' Only pay dates in the _startDate to _endDate range for active 1099-R payments joined
            ' to at least one aPaDD row are returned, and DISTINCT gives one batch per date.
            sSQL = sSQL & "SELECT DISTINCT PayDate FROM aPa INNER JOIN aPaDD ON aPa.Id = aPaDD.IdPa WHERE PayDate BETWEEN #" & cGen.SqlDate(_startDate) & "# AND #" & cGen.SqlDate(_endDate) & "# AND Status = " & CInt(cEnum.Status.Active) & " AND FormType = " & CInt(cEnum.Form1099Type.R) & " "
            If chkExcludeProcessed.Checked Then
                sSQL &= "AND IsProcessed = 0 "
            End If
        End If

        iDate = -1
        If sSQL.Trim() <> "" Then
            cmd.CommandText = sSQL
            dr = cmd.ExecuteReader()
            While dr.Read()
                iDate += 1
                ' The array grows by one slot for each row read. Preserve keeps the dates already
                ' stored.
                ReDim Preserve dtPayDates(iDate)
                dtPayDates(iDate) = CDate(dr("PayDate"))
            End While
            dr.Close()
        End If

        If iDate > -1 Then
            For iDate = 0 To dtPayDates.GetUpperBound(0)
                _messageCount += 1
                ' The message count is incremented before it is used as the index, so each new
                ' line goes into the slot just added.
                ReDim Preserve _messages(_messageCount)
                _messages(_messageCount) = "     Form 1099-R data: " & Format(dtPayDates(iDate), AppState.Company.DateFormat)

                'Batch header
                BatchNumber += 1
                nEntries = 0
                curBatchHash = 0
                curBatchDebit = 0
                curBatchCredit = 0
                ' Each record starts as 94 spaces, and fields are inserted in rising column order.
                ' A field shorter than its slot leaves original spaces between it and the next
                ' insert point. A field longer than its slot pushes every later field right. The
                ' Length = 94 assignment then cuts off the surplus padding.
                sb = New StringBuilder(New String(" "c, 94))
                sb.Insert(0, "5")
                ' Service class 200 (mixed debits and credits) is used only for the Balanced
                ' option; every other option gets 220 (credits only). The batch control record
                ' repeats the same choice.
                If _balanceOption = cEnum.DDFileBalanceOption.Balanced Then
                    sTemp = "200"
                Else
                    sTemp = "220"
                End If
                sb.Insert(1, sTemp)
                ' The company name is upper-cased and forced to exactly 16 characters, so it
                ' cannot shift the fields after it.
                sb.Insert(4, AppState.Company.Name.ToUpper().PadRight(16).Substring(0, 16))
                If _isPayroll Then
                    sb.Insert(20, "PAYROLL" & New String(" "c, 13))
                Else
                    sTemp = AppState.Company.GetSetting("Direct Deposit", "Discretionary Data", "")
                    If sTemp.Trim().Length > 0 Then
                        ' Discretionary data is inserted only when the setting is non-blank.
                        ' Otherwise columns 20 to 39 stay as spaces.
                        sb.Insert(20, sTemp.PadRight(20, " "c))
                    End If
                End If
                ' The company identification is a one-character prefix plus an identifier: 1 plus
                ' the EIN, 3 plus the DUNS number, or 9 plus an assigned id. Its punctuation is
                ' then filtered out before it is written at column 40.
                Select Case CByte(AppState.Company.GetSetting("Direct Deposit", "Company Id Option", CStr(CByte(1))))
                    Case 1
                        sTemp = "1" & AppState.Company.GetSetting("Federal", "EIN", "")
                    Case 2
                        sTemp = "3" & AppState.Company.GetSetting("Direct Deposit", "Company Id DUNS", "")
                    Case 3
                        sTemp = "9" & AppState.Company.GetSetting("Direct Deposit", "Company Id Assigned", "")
                End Select
                sTemp = cGen.FilterString(sTemp, "- ,.")
                sb.Insert(40, sTemp)
                sb.Insert(50, "PPD")
                If _isPayroll Then
                    sTemp = "PAYROLL   "
                Else
                    ' The entry description defaults to "PENSION" padded to 10. A saved value
                    ' longer than 10 characters is not cut, and it would shift the date fields.
                    sTemp = UCase(AppState.Company.GetSetting("Direct Deposit", "Description R", "PENSION  ")).PadRight(10, " "c)
                End If
                sb.Insert(53, sTemp)
                ' The pay date in yyMMdd form serves as both the descriptive date and the
                ' effective entry date.
                sTemp = Format(dtPayDates(iDate), "yyMMdd")
                sb.Insert(63, sTemp)
                sb.Insert(69, sTemp)
                sb.Insert(75, "   ")
                sb.Insert(78, "1")
                ' TraceNumberPrefix fills columns 79 to 86, and the zero-padded 7-digit batch
                ' number follows at 87.
                sb.Insert(79, TraceNumberPrefix)
                sTemp = BatchNumber.ToString().PadLeft(7, "0"c)
                sb.Insert(87, BatchNumber.ToString().PadLeft(7, "0"c))
                _recordCount += 1
                sb.Length = 94
                sw.WriteLine(sb)

                nProcessed = 0
                nSkippedPermission = 0
                nSkippedProcessed = 0
                nSkippedZero = 0
                ' Resetting per batch makes the offset entries reflect only this pay date's
                ' credits.
                For i = 0 To _checkingAccounts.GetUpperBound(0)
                    _checkingAccounts(i).InUse = False
                    _checkingAccounts(i).Amount = 0
                Next

                'Entry detail records
                cmd.CommandText = "SELECT aRc.Id as IdRc, FirstName, MiddleName, LastName, SSAN, aPa.IdCkAct, aPaDD.Id as IdPaDD, BankACH, aPaDD.Account, Amount, TransactionCode, IsProcessed FROM aRc INNER JOIN (aPa INNER JOIN aPaDD ON aPa.Id = aPaDD.IdPa) ON aRc.Id = aPa.IdRc WHERE aPa.Status = " & CInt(cEnum.Status.Active) & " AND aPa.PayDate = #" & cGen.SqlDate(dtPayDates(iDate)) & "# AND aPa.FormType = " & CInt(cEnum.Form1099Type.R) & " ORDER BY aPa.IdCkAct, aRc.ListPosition"
                da = New OleDbDataAdapter()
                da.SelectCommand = cmd
                dt = New DataTable()
                ' All rows are loaded into a DataTable up front. This frees cmd for the UPDATE run
                ' inside the loop, which replaces CommandText while the rows are still being
                ' walked.
                da.Fill(dt)
                For Each row In dt.Rows
                    transCode = CType(CInt(row("TransactionCode")), cEnum.DDTransactionCode)
                    ' The skip reasons are checked in a fixed order: already processed, then zero
                    ' amount, then permission. Each skipped row is counted once, under the first
                    ' reason that applies. Only the four non-prenote credit codes are skipped at
                    ' zero, so a zero-amount prenote is still written.
                    If CBool(row("IsProcessed")) And chkExcludeProcessed.Checked Then
                        nSkippedProcessed += 1
                    ElseIf CDec(row("Amount")) = 0 And (transCode = cEnum.DDTransactionCode.CheckingCredit Or transCode = cEnum.DDTransactionCode.SavingsCredit Or transCode = cEnum.DDTransactionCode.GLCredit Or transCode = cEnum.DDTransactionCode.LoanCredit) Then
                        nSkippedZero += 1
                    ElseIf Not clsCMain.CheckPermissions(_permissions, Recipient.GetPermissionGroups(CInt(row("IdRc"))), cEnum.UserPermission.DirectDeposit) Then
                        nSkippedPermission += 1
                    Else
                        sb = New StringBuilder(New String(" "c, 94))
                        sb.Insert(0, "6")
                        ' Maps the stored transaction type to the two-digit ACH code. Credits use
                        ' x2 and prenotes use x3, for checking (2x), savings (3x), general ledger
                        ' (4x) and loan (5x).
                        Select Case transCode
                            Case cEnum.DDTransactionCode.CheckingCredit
                                sTemp = "22"
                            Case cEnum.DDTransactionCode.CheckingCreditPrenote
                                sTemp = "23"
                            Case cEnum.DDTransactionCode.SavingsCredit
                                sTemp = "32"
                            Case cEnum.DDTransactionCode.SavingsCreditPrenote
                                sTemp = "33"
                            Case cEnum.DDTransactionCode.GLCredit
                                sTemp = "42"
                            Case cEnum.DDTransactionCode.GLCreditPrenote
                                sTemp = "43"
                            Case cEnum.DDTransactionCode.LoanCredit
                                sTemp = "52"
                            Case cEnum.DDTransactionCode.LoanCreditPrenote
                                sTemp = "53"
                        End Select
                        sb.Insert(1, sTemp)
                        ' BankACH takes columns 3 to 11. Only its first 8 digits add to the batch
                        ' hash and the file-wide routing hash, so both totals must be kept in step
                        ' with every record written.
                        sb.Insert(3, CStr(row("BankACH")))
                        sTemp = CStr(row("BankACH")).Substring(0, 8)
                        _routingHashTotal += CInt(sTemp)
                        curBatchHash += CInt(sTemp)
                        ' Spaces are always removed from the account number, and dashes only when
                        ' the Remove Dashes setting is on. The result should fit the 17 columns
                        ' before the amount at 29.
                        sTemp = cGen.FilterString(CStr(row("Account")), " ")
                        If bRemoveDashes Then
                            sTemp = cGen.FilterString(sTemp, "-")
                        End If
                        sb.Insert(12, sTemp)
                        curAmount = CDec(row("Amount"))
                        _creditTotal += curAmount
                        curBatchCredit += curAmount
                        ' Amounts become 10 digits with implied cents. For example, 1234.5 formats
                        ' as "1234.50", loses the point to give "123450", and pads to
                        ' "0000123450".
                        sTemp = Format(curAmount, "0.00")
                        sTemp = cGen.FilterString(sTemp, ".")
                        sTemp = sTemp.PadLeft(10, "0"c)
                        sb.Insert(29, sTemp)
                        If bIncludeSSAN Then
                            sb.Insert(39, cGen.FilterString(CStr(row("SSAN")), "-"))
                        Else
                            ' With the SSAN excluded, the individual id field gets nine zeros, so
                            ' the name column still starts at 54.
                            sb.Insert(39, New String("0"c, 9))
                        End If
                        sTemp = cGen.FormatName(cEnum.FormatName.FirstMiddleLast, CStr(row("FirstName")), CStr(row("MiddleName")), CStr(row("LastName")), "", "")
                        sb.Insert(54, sTemp.ToUpper())
                        sb.Insert(76, "  ")
                        sb.Insert(78, "0")
                        EntrySequence += 1
                        nEntries += 1
                        ' The trace number is the 8-character prefix followed by EntrySequence
                        ' padded to 7. EntrySequence is a member, so numbering continues across
                        ' batches rather than restarting in each one.
                        sTemp = TraceNumberPrefix & EntrySequence.ToString().PadLeft(7, "0"c)
                        sb.Insert(79, sTemp)
                        _recordCount += 1
                        sb.Length = 94
                        sw.WriteLine(sb)
                        nProcessed += 1

                        ' The row is marked processed as soon as its detail line is written. A
                        ' later run that excludes processed rows will then skip it.
                        cmd.CommandText = "UPDATE aPaDD SET IsProcessed = 1 WHERE Id = " & CStr(CInt(row("IdPaDD")))
                        cmd.ExecuteNonQuery()

                        ' Every funding account with a matching Id is flagged and credited with
                        ' this row's amount, and the loop does not stop at the first match. A row
                        ' whose IdCkAct matches none produces no offset.
                        For i = 0 To _checkingAccounts.GetUpperBound(0)
                            If _checkingAccounts(i).Id = CInt(row("IdCkAct")) Then
                                _checkingAccounts(i).InUse = True
                                _checkingAccounts(i).Amount = _checkingAccounts(i).Amount + CDec(row("Amount"))
                            End If
                        Next
                    End If
                Next

                'Offsetting entries
                For i = 0 To _checkingAccounts.GetUpperBound(0)
                    ' Offsetting debits are written only under the Balanced or BalancedZeroAmount
                    ' option, and only for funding accounts used in this batch.
                    If _checkingAccounts(i).InUse AndAlso (_balanceOption = cEnum.DDFileBalanceOption.Balanced Or _balanceOption = cEnum.DDFileBalanceOption.BalancedZeroAmount) Then
                        sb = New StringBuilder(New String(" "c, 94))
                        sb.Insert(0, "6")
                        Select Case _checkingAccounts(i).TransactionCode
                            Case cEnum.DDTransactionCode.CheckingDebit
                                sTemp = "27"
                            Case cEnum.DDTransactionCode.CheckingDebitPrenote
                                sTemp = "28"
                            Case cEnum.DDTransactionCode.SavingsDebit
                                sTemp = "37"
                            Case cEnum.DDTransactionCode.SavingsDebitPrenote
                                sTemp = "38"
                            Case cEnum.DDTransactionCode.GLDebit
                                sTemp = "47"
                            Case cEnum.DDTransactionCode.GLDebitPrenote
                                sTemp = "48"
                        End Select
                        sb.Insert(1, sTemp)
                        sb.Insert(3, _checkingAccounts(i).BankACH)
                        sTemp = _checkingAccounts(i).BankACH.Substring(0, 8)
                        _routingHashTotal += CInt(sTemp)
                        curBatchHash += CInt(sTemp)
                        ' The filter for funding-account numbers also lists "A", while detail
                        ' accounts filter only spaces.
                        sTemp = cGen.FilterString(_checkingAccounts(i).Account, " A")
                        If bRemoveDashes Then
                            sTemp = cGen.FilterString(sTemp, "-")
                        End If
                        sb.Insert(12, sTemp)
                        ' Only the three non-prenote debit codes carry the accumulated credit
                        ' total, and prenote debits get zero. BalancedZeroAmount then zeroes every
                        ' offset, so under that option the batch debit total stays 0.
                        If _checkingAccounts(i).TransactionCode = cEnum.DDTransactionCode.CheckingDebit Or _checkingAccounts(i).TransactionCode = cEnum.DDTransactionCode.SavingsDebit Or _checkingAccounts(i).TransactionCode = cEnum.DDTransactionCode.GLDebit Then
                            curAmount = _checkingAccounts(i).Amount
                        Else
                            curAmount = 0
                        End If
                        If _balanceOption = cEnum.DDFileBalanceOption.BalancedZeroAmount Then
                            curAmount = 0
                        End If
                        _debitTotal += curAmount
                        curBatchDebit += curAmount
                        sTemp = Format(curAmount, "0.00")
                        sTemp = cGen.FilterString(sTemp, ".")
                        sTemp = sTemp.PadLeft(10, "0"c)
                        sb.Insert(29, sTemp)
                        ' On offset entries, the individual id field carries the company EIN and
                        ' the name field carries the full company name. The name is not cut to 22
                        ' characters, unlike the fixed-width fields in the header.
                        sTemp = AppState.Company.GetSetting("Federal", "EIN", "")
                        sb.Insert(39, cGen.FilterString(sTemp, "-"))
                        sb.Insert(54, AppState.Company.Name.ToUpper())
                        sb.Insert(76, "  ")
                        sb.Insert(78, "0")
                        EntrySequence += 1
                        nEntries += 1
                        sTemp = TraceNumberPrefix & EntrySequence.ToString().PadLeft(7, "0"c)
                        sb.Insert(79, sTemp)
                        _recordCount += 1
                        sb.Length = 94
                        sw.WriteLine(sb)
                    End If
                Next

                'Batch control
                sb = New StringBuilder(New String(" "c, 94))
                sb.Insert(0, "8")
                If _balanceOption = cEnum.DDFileBalanceOption.Balanced Then
                    sTemp = "200"
                Else
                    sTemp = "220"
                End If
                sb.Insert(1, sTemp)
                ' Six-digit count of detail and offset records written in this batch. Skipped rows
                ' are not counted.
                sb.Insert(4, nEntries.ToString().PadLeft(6, "0"c))
                sTemp = curBatchHash.ToString().PadLeft(10, "0"c)
                ' Only the rightmost 10 digits of the hash are kept. For example, a sum of
                ' 12345678901 becomes "2345678901".
                sTemp = sTemp.Substring(sTemp.Length - 10)
                sb.Insert(10, sTemp)
                sTemp = Format(curBatchDebit, "0.00")
                sTemp = cGen.FilterString(sTemp, ".")
                ' Debit and credit totals use 12 digits with implied cents. For example, 2500.00
                ' is written as "000000250000".
                sTemp = sTemp.PadLeft(12, "0"c)
                sb.Insert(20, sTemp)
                sTemp = Format(curBatchCredit, "0.00")
                sTemp = cGen.FilterString(sTemp, ".")
                sTemp = sTemp.PadLeft(12, "0"c)
                sb.Insert(32, sTemp)
                ' The company id is rebuilt with the same option logic as the header, so header
                ' and control records carry matching values.
                Select Case CByte(AppState.Company.GetSetting("Direct Deposit", "Company Id Option", CStr(CByte(1))))
                    Case 1
                        sTemp = "1" & AppState.Company.GetSetting("Federal", "EIN", "")
                    Case 2
                        sTemp = "3" & AppState.Company.GetSetting("Direct Deposit", "Company Id DUNS", "")
                    Case 3
                        sTemp = "9" & AppState.Company.GetSetting("Direct Deposit", "Company Id Assigned", "")
                End Select
                sTemp = cGen.FilterString(sTemp, "- ,.")
                sb.Insert(44, sTemp)
                ' Columns 54 to 78 stay blank before the prefix and batch number, which match the
                ' header's trace fields.
                sb.Insert(54, New String(" "c, 25))
                sb.Insert(79, TraceNumberPrefix)
                sb.Insert(87, BatchNumber.ToString().PadLeft(7, "0"c))
                _recordCount += 1
                sb.Length = 94
                sw.WriteLine(sb)

                _messageCount += 1
                ReDim Preserve _messages(_messageCount)
                _messages(_messageCount) = vbTab & "Total Form 1099-R items processed: " & CStr(nProcessed)
                If nSkippedProcessed > 0 Then
                    _messageCount += 1
                    ReDim Preserve _messages(_messageCount)
                    _messages(_messageCount) = vbTab & "Total Form 1099-R items skipped because they were already processed: " & CStr(nSkippedProcessed)
                End If
                If nSkippedZero > 0 Then
                    _messageCount += 1
                    ReDim Preserve _messages(_messageCount)
                    _messages(_messageCount) = vbTab & "Total Form 1099-R items skipped because the amount is zero: " & CStr(nSkippedZero)
                End If
                ' The permission-skip count is reported only when the program's Authorization
                ' setting is 3. It is still counted in every case.
                If CInt(AppState.Program.GetSetting("Program", "Authorization", CStr(1))) = 3 AndAlso nSkippedPermission > 0 Then
                    _messageCount += 1
                    ReDim Preserve _messages(_messageCount)
                    _messages(_messageCount) = vbTab & "Total Form 1099-R items skipped because you don't have permission: " & CStr(nSkippedPermission)
                End If
            Next
            ' FileGenerated is set once any pay date was found, even if every row of every batch
            ' was skipped and the batches have no entries.
            FileGenerated = True
        End If
    End Sub

End Class
End Namespace
