' Writes ACH (NACHA-format) batches for printed Form 1099-MISC direct-deposit payments into a file
' that is already open. WriteDirectDepositFile first collects each distinct pay date in the form's
' date range for one entry class. For each date it writes a batch header, then one credit entry
' per eligible deposit row, then optional offset debit entries per paying checking account, and
' finally a batch control record. Batch number, trace sequence, file-level totals, record count,
' the checking-account tally and the message list are not local to this method, so their values
' carry over from batches the form has already written.
Imports RenbeTix.Common
Imports RenbeTix.Support
Imports Reports

Namespace RenbeTix
Partial Public Class frmDDProcess
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Appends zero or more batches to sw for one standard entry class. Cmd must already have an
    ''' open connection, and it is reused for the date query, the entry query and every IsProcessed
    ''' update, so its text and parameters are overwritten on each use. Nothing is written unless
    ''' the Form 1099-MISC box is checked.
    ''' </summary>
    Private Sub WriteDirectDepositFile(ByVal Cmd As OleDb.OleDbCommand,
                                       ByVal EntryClassType As cEnum.DDEntryClassType,
                                       ByVal sw As IO.StreamWriter)
        Dim cmdD As OleDb.OleDbDataAdapter
        Dim cmdReader As OleDb.OleDbDataReader
        ' x starts at -1 and counts up as dates are read, so it serves as a "no dates found"
        ' sentinel and later as the batch loop index.
        Dim x As Integer
        Dim IncludeSSAN As Boolean
        Dim RemoveDashes As Boolean
        Dim Amount As Decimal
        ' Per-batch sum of 8-digit routing prefixes, kept alongside the file-wide
        ' _routingHashTotal. Being Decimal, the running sum is only cut to its last ten digits
        ' when the control record is written.
        Dim TotalBankACH As Decimal
        Dim TotalDebitAmount As Decimal
        Dim TotalCreditAmount As Decimal
        Dim DetailCount As Integer
        Dim DateArray() As DateTime = Nothing
        Dim strCmd As String = ""
        Dim TransCode As cEnum.DDTransactionCode
        Dim x1 As Integer
        Dim x2 As Integer
        Dim x3 As Integer
        Dim x4 As Integer
        Dim x5 As Integer
        Dim x6 As Integer
        Dim dr As DataRow
        Dim dt As DataTable
        Dim sb As Text.StringBuilder
        Dim sTemp As String

        ' Both settings default to "1", which CBool reads as True, so SSNs are written and dashes
        ' removed unless the company turns these off.
        IncludeSSAN = CBool(AppState.Company.GetSetting("Direct Deposit", "Include SSAN", "1"))
        RemoveDashes = CBool(AppState.Company.GetSetting("Direct Deposit", "Remove Dashes", "1"))

        If chkIncludeForm1099MISC.Checked Then
            ' Selects each distinct pay date that has printed 1099-MISC payments with
            ' direct-deposit rows for recipients of this entry class. The three ? placeholders are
            ' positional, so parameters must be added in the order from date, thru date, entry
            ' class.
            strCmd &= "SELECT DISTINCT PayDate FROM aRc INNER JOIN (aPa INNER JOIN aPaDD ON aPa.Id = aPaDD.IdPa) ON aRc.Id = aPa.IdRc WHERE PayDate BETWEEN ? AND ? AND aPa.Status = " & CInt(cEnum.CheckStatus.Printed) & " AND aPa.FormType = " & CInt(cEnum.FormType.Form1099Misc) & " AND aRc.DDEntryClass = ? "
            ' With this filter, a date qualifies only if at least one of its rows is unprocessed;
            ' processed rows on the dates that remain are skipped again per row below.
            If chkExcludeProcessed.Checked Then
                strCmd &= "AND IsProcessed = 0 "
            End If
        End If

        x = -1
        ' With the checkbox off, strCmd stays empty, no query runs, x stays -1 and the method
        ' writes nothing.
        If strCmd.Trim <> "" Then
            Cmd.CommandText = strCmd
            ' Clearing first keeps the positional placeholders aligned with exactly the three
            ' parameters added here.
            Cmd.Parameters.Clear()
            Cmd.Parameters.Add("@DateFrom", OleDb.OleDbType.Date).Value = _startDate
            Cmd.Parameters.Add("@DateThru", OleDb.OleDbType.Date).Value = _endDate
            Cmd.Parameters.Add("@EntryClass", OleDb.OleDbType.Integer).Value = CInt(EntryClassType)
            cmdReader = Cmd.ExecuteReader
            Do While cmdReader.Read
                x += 1
                ' The array grows by one slot per row read, so after the loop its upper bound
                ' equals x.
                ReDim Preserve DateArray(x)
                DateArray(x) = CType(cmdReader("PayDate"), Date)
            Loop
            cmdReader.Close()
            Cmd.Parameters.Clear()
        End If

        ' Each pay date becomes its own batch, consisting of a header, entries, offsets and a
        ' control record.
        If x > -1 Then
            For x = 0 To DateArray.GetUpperBound(0)
                ' _messageCount is raised before the ReDim so the new text lands in the new last
                ' slot; every message below uses the same pattern.
                _messageCount += 1
                ReDim Preserve _messages(_messageCount)
                _messages(_messageCount) = "     Form 1099-MISC data: " & Format(DateArray(x), AppState.Company.DateFormat)

                ' Write batch header '
                BatchNumber += 1

                ' Per-batch counters restart here; assigning Nothing to a Decimal gives zero.
                DetailCount = 0
                TotalBankACH = Nothing
                TotalDebitAmount = Nothing
                TotalCreditAmount = Nothing

                ' Each record starts as 94 spaces, and fields are inserted at their column
                ' offsets. An insert pushes the existing text right, so a field shorter than its
                ' width leaves blanks and a longer one shifts every later field; the final Length
                ' = 94 cuts off the displaced padding. For example, inserting "5" and then "220"
                ' at 1 gives "5220" followed by the original 94 spaces.
                sb = New Text.StringBuilder(StrDup(94, " "))
                sb.Insert(0, "5")

                ' Service Class Code '
                If _balanceOption = cEnum.DDFileBalanceOption.AllEntriesIncludeOffset Then
                    ' 200 (mixed debits and credits) is written only for the include-offset
                    ' option; every other option, including offset-at-end, gets 220 (credits
                    ' only).
                    sTemp = "200"
                Else
                    sTemp = "220"
                End If
                sb.Insert(1, sTemp)

                ' Company Name '
                sb.Insert(4, AppState.Company.Name.ToUpper.PadRight(16, " "c).Substring(0, 16))

                ' Columns 20-39 hold either the fixed payroll text or the company's discretionary
                ' data. A blank setting inserts nothing and leaves those columns as spaces.
                If _isPayroll Then
                    sb.Insert(20, "PAYROLL" & StrDup(13, " "))
                Else
                    ' Company Discretionary Data '
                    sTemp = AppState.Company.GetSetting("Direct Deposit", "Discretionary Data", "")
                    If sTemp.Trim.Length > 0 Then
                        sb.Insert(20, sTemp.PadRight(20, " "))
                    End If
                End If

                ' Company Identification '
                Select Case CByte(AppState.Company.GetSetting("Direct Deposit", "Company Id Option", CByte(cEnum.DDCompanyIdType.FederalEmployerId)))
                    ' The identifier is one prefix digit (1 EIN, 3 DUNS, 9 bank-assigned) followed
                    ' by the configured number. Dashes, spaces, commas and periods are stripped
                    ' afterwards, so an EIN of "12-3456789" becomes "1123456789", filling columns
                    ' 40-49.
                    Case cEnum.DDCompanyIdType.FederalEmployerId
                        sTemp = "1" & AppState.Company.GetSetting("Federal", "EIN", "")
                    Case cEnum.DDCompanyIdType.DUNS
                        sTemp = "3" & AppState.Company.GetSetting("Direct Deposit", "Company Id DUNS", "")
                    Case cEnum.DDCompanyIdType.AssignedByYourBank
                        sTemp = "9" & AppState.Company.GetSetting("Direct Deposit", "Company Id Assigned", "")
                End Select
                sTemp = cGen.FilterString(sTemp, "- ,.")
                sb.Insert(40, sTemp)

                ' Standard Entry Class Code '
                If EntryClassType = cEnum.DDEntryClassType.CCD Then
                    ' Only CCD gets its own code; every other entry class value is written as PPD.
                    sb.Insert(50, "CCD")
                Else
                    sb.Insert(50, "PPD")
                End If

                ' Company Entry Description
                If _isPayroll Then
                    sTemp = "PAYROLL   "
                Else
                    ' The description is padded to ten characters but not cut, so a longer setting
                    ' shifts the date fields that follow.
                    sTemp = UCase(AppState.Company.GetSetting("Direct Deposit", "Description MISC", "PAYMENT   ")).PadRight(10, " ")
                End If
                sb.Insert(53, sTemp)

                ' Company Descriptive Date
                sTemp = Format(DateArray(x), "yyMMdd")
                ' sTemp still holds the yyMMdd pay date, so the effective entry date inserted next
                ' repeats it.
                sb.Insert(63, sTemp)

                ' Effective Entry Date 
                sb.Insert(69, sTemp)

                ' Settlement Date (Leave Blank)
                sb.Insert(75, "   ")

                ' Originator Status Code 
                sb.Insert(78, "1")

                ' Originating DFI Identification 
                sb.Insert(79, TraceNumberPrefix)

                ' Batch Number
                sTemp = BatchNumber.ToString.PadLeft(7, "0"c)
                sb.Insert(87, BatchNumber.ToString.PadLeft(7, "0"c))

                ' Increment Total Record Count for Batch Control Record '
                _recordCount += 1

                ' Truncate to correct length
                sb.Length = 94
                ' The header goes out before any entry of its batch, so the batch number and trace
                ' prefix it carries match every entry that follows.
                sw.WriteLine(sb)

                ' Assign Initial Value To Variables
                x1 = 0 ' Number of entries processed.
                x2 = 0 ' Number of entries skipped because already processed.
                x3 = 0 ' Number of entries skipped because you don't have permission.
                x4 = 0 ' Number of entries skipped because amount is zero.

                ' Reset totals
                For x5 = 0 To _checkingAccounts.GetUpperBound(0)
                    ' Clearing InUse and Amount for each batch makes the offset entries below
                    ' reflect only this pay date's deposits.
                    _checkingAccounts(x5).InUse = False
                    _checkingAccounts(x5).Amount = 0
                Next

                ' cmd is the same object as the Cmd parameter, since Visual Basic names ignore
                ' case. Rows are ordered by paying checking account and then list position, which
                ' sets the order of the entry detail records. The parameters are again positional:
                ' pay date, then entry class.
                cmd.CommandText = "SELECT aRc.Id as IdRc, FirstName, MiddleName, LastName, SSAN, aPa.IdCkAct, aPaDD.Id as IdPaDD, BankACH, aPaDD.Account, Amount, TransactionCode, IsProcessed FROM aRc INNER JOIN (aPa INNER JOIN aPaDD ON aPa.Id = aPaDD.IdPa) ON aRc.Id = aPa.IdRc WHERE aPa.Status = " & CInt(cEnum.CheckStatus.Printed) & " AND aPa.PayDate = ? AND aPa.FormType = " & CInt(cEnum.FormType.Form1099Misc) & " AND aRc.DDEntryClass = ? ORDER BY aPa.IdCkAct, aRc.ListPosition"
                cmd.Parameters.Add("@PayDate", OleDb.OleDbType.Date).Value = DateArray(x)
                cmd.Parameters.Add("@EntryClass", OleDb.OleDbType.Integer).Value = CInt(EntryClassType)
                cmdD = New OleDb.OleDbDataAdapter
                cmdD.SelectCommand = cmd

                dt = New DataTable
                ' The whole result is loaded before the loop, leaving no reader open on the
                ' command while it is reused for the per-row UPDATEs.
                cmdD.Fill(dt)
                cmd.Parameters.Clear()
                For Each dr In dt.Rows
                    TransCode = CType(dr.Item("TransactionCode"), cEnum.DDTransactionCode)

                    ' The checks run in this order, so a row is counted only under the first
                    ' reason it fails. Those reasons are: already processed (only when excluding
                    ' processed rows), zero amount on a deposit or penalty code (zero-amount
                    ' prenotes still go out), and lack of read permission for the recipient.
                    If CBool(dr.Item("IsProcessed")) And chkExcludeProcessed.Checked Then
                        x2 += 1
                    ElseIf CDec(dr.Item("Amount")) = 0 And (TransCode = cEnum.DDTransactionCode.CheckingDeposit Or TransCode = cEnum.DDTransactionCode.SavingsDeposit Or TransCode = cEnum.DDTransactionCode.CheckingPenalty Or TransCode = cEnum.DDTransactionCode.SavingsPenalty) Then
                        x4 += 1
                    ElseIf Not clsCMain.CheckPermissions(_permissions, Recipient.GetPermissionFlags(CInt(dr.Item("IdRc"))), cEnum.UserPermission.ReadCk) Then
                        ' This portion of code is related to an employee authorized to see only some checks.
                        ' The idea is that if the RC is one that she can see, create DD records.
                        ' Otherwise, skip this RC.
                        x3 += 1
                    Else
                        ' Entry detail record, built with the same insert-and-truncate scheme as
                        ' the header.
                        sb = New Text.StringBuilder(StrDup(94, " "))
                        ' Beginning With Entry Detail Number 1

                        ' Record Type Code
                        sb.Insert(0, "6")

                        ' Transaction Code
                        Select Case TransCode
                            ' Each internal transaction code maps to its two-digit ACH code; a
                            ' deposit and its prenote differ only in the last digit, for example
                            ' checking 22 and 23.
                            Case cEnum.DDTransactionCode.CheckingDeposit : sTemp = "22"
                            Case cEnum.DDTransactionCode.CheckingPrenote : sTemp = "23"
                            Case cEnum.DDTransactionCode.SavingsDeposit : sTemp = "32"
                            Case cEnum.DDTransactionCode.SavingsPrenote : sTemp = "33"
                            Case cEnum.DDTransactionCode.CheckingPenalty : sTemp = "42"
                            Case cEnum.DDTransactionCode.CheckingPenaltyPrenote : sTemp = "43"
                            Case cEnum.DDTransactionCode.SavingsPenalty : sTemp = "52"
                            Case cEnum.DDTransactionCode.SavingsPenaltyPrenote : sTemp = "53"
                        End Select
                        sb.Insert(1, sTemp)

                        ' Receiving DFI Identification
                        sb.Insert(3, CStr(dr.Item("BankACH")))

                        ' Routing number without check digit
                        sTemp = CStr(dr.Item("BankACH")).Substring(0, 8)

                        ' Keep track of total bank ACH
                        _routingHashTotal += CInt(sTemp)
                        ' BankACH needs at least eight digits, or Substring and CInt fail. Its
                        ' first eight digits, without the check digit, feed both the file hash and
                        ' this batch's hash; for example, routing 123456789 adds 12345678.
                        TotalBankACH += CInt(sTemp)

                        ' Receiving DFI Account Number
                        sTemp = cGen.FilterString(CStr(dr.Item("Account")), " ")
                        ' Spaces are always removed from the account number; dashes are removed
                        ' only when the Remove Dashes setting is on.
                        If RemoveDashes Then
                            sTemp = cGen.FilterString(sTemp, "-")
                        End If
                        sb.Insert(12, sTemp)

                        ' Amount
                        Amount = CDec(dr.Item("Amount"))
                        _creditTotal += Amount
                        TotalCreditAmount += Amount
                        ' Amounts become cents without a decimal point, zero-padded to ten digits.
                        ' For example, 1234.5 formats as "1234.50", loses the point to become
                        ' "123450", and is padded to "0000123450".
                        sTemp = Format(Amount, "0.00")
                        sTemp = cGen.FilterString(sTemp, ".")
                        sTemp = sTemp.PadLeft(10, CChar("0"))
                        sb.Insert(29, sTemp)

                        ' Identification Number
                        If IncludeSSAN Then
                            ' Only dashes are removed from the SSN; with the setting off, nine
                            ' zeros fill the field.
                            sb.Insert(39, cGen.FilterString(CStr(dr.Item("SSAN")), "-"))
                        Else
                            sb.Insert(39, StrDup(9, "0"))
                        End If

                        ' Receiving Employee Name
                        sTemp = cGen.FormatName(cEnum.FormatName.FirstNameMiddleInitialLastName, CStr(dr.Item("FirstName")), CStr(dr.Item("MiddleName")), CStr(dr.Item("LastName")), "", "")
                        ' The name is uppercased but not cut to width, so a name longer than the
                        ' 22 columns before position 76 shifts the later fields.
                        sb.Insert(54, sTemp.ToUpper)

                        ' Discretionary Data
                        sb.Insert(76, "  ")

                        ' Addenda Record Indicator
                        sb.Insert(78, "0")

                        ' Increment the trace number
                        EntrySequence += 1
                        ' Increment entry detail count
                        DetailCount += 1
                        ' Trace number = originating dfi + sequence number
                        sTemp = TraceNumberPrefix & EntrySequence.ToString.PadLeft(7, "0"c)
                        ' The trace number is the prefix followed by the sequence padded to seven
                        ' digits; for example, sequence 42 gives the prefix followed by "0000042".
                        ' Because the sequence is not local, trace numbers keep climbing across
                        ' batches and entry classes.
                        sb.Insert(79, sTemp)


                        ' Increment total record count
                        _recordCount += 1

                        ' Truncate to correct length
                        sb.Length = 94
                        sw.WriteLine(sb)

                        ' x1 counts only rows that were actually written.
                        x1 += 1

                        ' Mark this check/remittance as processed.
                        cmd.CommandText = "UPDATE aPaDD SET IsProcessed = 1 WHERE Id = ?"
                        ' Each row is marked processed right after its record is written, with one
                        ' UPDATE per row rather than one per batch.
                        cmd.Parameters.Add("@Id", OleDb.OleDbType.Integer).Value = CInt(dr.Item("IdPaDD"))
                        cmd.ExecuteNonQuery()
                        cmd.Parameters.Clear()


                        ' Keep track of the totals for the CkAct.
                        For x6 = 0 To _checkingAccounts.GetUpperBound(0)
                            ' Adds the row's amount to every checking account whose Id matches the
                            ' row's IdCkAct and flags it in use, so only accounts that paid
                            ' something in this batch get an offset record.
                            If _checkingAccounts(x6).Id = CInt(dr.Item("IdCkAct")) Then
                                _checkingAccounts(x6).InUse = True
                                _checkingAccounts(x6).Amount += CDec(dr.Item("Amount"))
                            End If
                        Next

                    End If

                Next

                ' Offset debits are written only under the two balance options that call for them;
                ' under other options the batch ends with credits alone.
                For x5 = 0 To _checkingAccounts.GetUpperBound(0)
                    If _checkingAccounts(x5).InUse AndAlso (_balanceOption = cEnum.DDFileBalanceOption.AllEntriesIncludeOffset Or _balanceOption = cEnum.DDFileBalanceOption.AllEntriesOffsetAtEnd) Then
                        sb = New Text.StringBuilder(StrDup(94, " "))
                        ' Entry detail 
                        sb.Insert(0, "6")

                        ' Transaction Code
                        Select Case _checkingAccounts(x5).TransactionCode
                            ' Offset accounts map to the ACH debit codes, with each prenote one
                            ' higher than its live debit.
                            Case cEnum.DDTransactionCode.CheckingDebit : sTemp = "27"
                            Case cEnum.DDTransactionCode.CheckingDebitPrenote : sTemp = "28"
                            Case cEnum.DDTransactionCode.SavingsDebit : sTemp = "37"
                            Case cEnum.DDTransactionCode.SavingsDebitPrenote : sTemp = "38"
                            Case cEnum.DDTransactionCode.CheckingPenaltyDebit : sTemp = "47"
                            Case cEnum.DDTransactionCode.CheckingPenaltyDebitPrenote : sTemp = "48"
                        End Select
                        sb.Insert(1, sTemp)

                        ' Receiving DFI Identification
                        sb.Insert(3, _checkingAccounts(x5).BankACH)

                        ' Routing number without check digit
                        sTemp = _checkingAccounts(x5).BankACH.Substring(0, 8)

                        ' Keep track of total bank ACH
                        _routingHashTotal += CInt(sTemp)
                        ' Offset routing prefixes are added to both hashes the same way as entry
                        ' routings, so the control hash covers every detail record.
                        TotalBankACH += CInt(sTemp)

                        ' Receiving DFI Account Number
                        sTemp = cGen.FilterString(_checkingAccounts(x5).Account, " A") ' allow zeroes, so that DDA0001111 is handled as 0001111.
                        If RemoveDashes Then
                            sTemp = cGen.FilterString(sTemp, "-")
                        End If
                        sb.Insert(12, sTemp)

                        ' Amount
                        If _checkingAccounts(x5).TransactionCode = cEnum.DDTransactionCode.CheckingDebit Or _checkingAccounts(x5).TransactionCode = cEnum.DDTransactionCode.SavingsDebit Or _checkingAccounts(x5).TransactionCode = cEnum.DDTransactionCode.CheckingPenaltyDebit Then
                            Amount = _checkingAccounts(x5).Amount
                        Else
                            Amount = 0
                        End If
                        If _balanceOption = cEnum.DDFileBalanceOption.AllEntriesOffsetAtEnd Then
                            ' Put $0.00 into each line instead...
                            Amount = 0
                        End If
                        ' The offset amount feeds both the file's and this batch's debit totals,
                        ' so a zero offset leaves them unchanged.
                        _debitTotal += Amount
                        TotalDebitAmount += Amount
                        sTemp = Format(Amount, "0.00")
                        sTemp = cGen.FilterString(sTemp, ".")
                        sTemp = sTemp.PadLeft(10, CChar("0"))
                        sb.Insert(29, sTemp)

                        ' Identification Number
                        sTemp = AppState.Company.GetSetting("Federal", "EIN", "")
                        ' Offsets carry the company EIN, with dashes removed, as their
                        ' identification number.
                        sb.Insert(39, cGen.FilterString(sTemp, "-"))

                        ' Receiving Employee Name
                        sb.Insert(54, AppState.Company.Name.ToUpper)  ' Should be the client (aka, the payee).

                        ' Discretionary Data
                        sb.Insert(76, "  ")

                        ' Addenda Record Indicator
                        sb.Insert(78, "0")

                        ' Increment the trace number
                        EntrySequence += 1
                        ' Increment entry detail count
                        DetailCount += 1
                        ' Trace number = originating dfi + sequence number
                        sTemp = TraceNumberPrefix & EntrySequence.ToString.PadLeft(7, "0"c)
                        ' Offsets draw from the same trace sequence and DetailCount as the
                        ' credits, so the control's entry count includes them.
                        sb.Insert(79, sTemp)

                        ' Increment total record count
                        _recordCount += 1

                        ' Truncate to correct length
                        sb.Length = 94
                        sw.WriteLine(sb)

                    End If
                Next

                ' Write the batch control '
                sb = New Text.StringBuilder(StrDup(94, " "))

                ' Record Type Code
                sb.Insert(0, "8")

                ' Service Class Code '
                If _balanceOption = cEnum.DDFileBalanceOption.AllEntriesIncludeOffset Then
                    ' The same service class rule as in the header, so a batch's header and
                    ' control always agree.
                    sTemp = "200"
                Else
                    sTemp = "220"
                End If
                sb.Insert(1, sTemp)

                ' Entry Detail Count
                sb.Insert(4, DetailCount.ToString.PadLeft(6, "0"c))

                ' Entry Hash
                sTemp = TotalBankACH.ToString.PadLeft(10, "0"c)
                ' The hash keeps only its last ten digits: a sum of 12345678901 is written as
                ' "2345678901", while 99999999 pads to "0099999999".
                sTemp = sTemp.Substring(sTemp.Length - 10)
                sb.Insert(10, sTemp)

                ' Total Debit
                sTemp = Format(TotalDebitAmount, "0.00")
                sTemp = cGen.FilterString(sTemp, ".")
                ' Batch totals use the same cents conversion as the entries but are padded to
                ' twelve digits.
                sTemp = sTemp.PadLeft(12, CChar("0"))
                sb.Insert(20, sTemp)

                ' Total Credit
                sTemp = Format(TotalCreditAmount, "0.00")
                sTemp = cGen.FilterString(sTemp, ".")
                sTemp = sTemp.PadLeft(12, CChar("0"))
                sb.Insert(32, sTemp)

                ' Company ID
                Select Case CByte(AppState.Company.GetSetting("Direct Deposit", "Company Id Option", CByte(cEnum.DDCompanyIdType.FederalEmployerId)))
                    ' The company identifier is rebuilt with the same prefix and filtering rules
                    ' as in the header, here placed at position 44.
                    Case cEnum.DDCompanyIdType.FederalEmployerId
                        sTemp = "1" & AppState.Company.GetSetting("Federal", "EIN", "")
                    Case cEnum.DDCompanyIdType.DUNS
                        sTemp = "3" & AppState.Company.GetSetting("Direct Deposit", "Company Id DUNS", "")
                    Case cEnum.DDCompanyIdType.AssignedByYourBank
                        sTemp = "9" & AppState.Company.GetSetting("Direct Deposit", "Company Id Assigned", "")
                End Select
                sTemp = cGen.FilterString(sTemp, "- ,.")
                sb.Insert(44, sTemp)

                ' Message Authentication Code / Blanks
                sb.Insert(54, StrDup(25, " "))

                ' Originating DFI Identifier
                sb.Insert(79, TraceNumberPrefix)

                ' Batch Number
                sb.Insert(87, BatchNumber.ToString.PadLeft(7, "0"c))

                ' Increment Total Record Count for file control record
                _recordCount += 1

                ' Truncate to correct length
                sb.Length = 94
                ' After the control record, the next pay date starts a fresh batch with the next
                ' batch number.
                sw.WriteLine(sb)

                _messageCount += 1
                ReDim Preserve _messages(_messageCount)
                sTemp = "Total Form 1099-MISC "
                If EntryClassType = cEnum.DDEntryClassType.CCD Then
                    sTemp &= "(CCD) "
                Else
                    sTemp &= "(PPD) "
                End If
                ' Summary lines carry the entry class label, and each skip line appears only when
                ' its counter is above zero.
                _messages(_messageCount) = vbTab & sTemp & "items processed: " & x1

                If x2 > 0 Then
                    _messageCount += 1
                    ReDim Preserve _messages(_messageCount)
                    _messages(_messageCount) = vbTab & sTemp & "items skipped because they were already processed: " & x2
                End If
                If x4 > 0 Then
                    _messageCount += 1
                    ReDim Preserve _messages(_messageCount)
                    _messages(_messageCount) = vbTab & sTemp & "items skipped because the amount is zero: " & x4
                End If
                ' The permission-skip line appears only when the program's Authorization setting
                ' equals the remittance program type; an unset setting defaults to retirement.
                If CInt(AppState.Program.GetSetting("Program", "Authorization", cEnum.ProgramType.Retirement)) = cEnum.ProgramType.Remittance AndAlso x3 > 0 Then
                    _messageCount += 1
                    ReDim Preserve _messages(_messageCount)
                    _messages(_messageCount) = vbTab & sTemp & "items skipped because you don't have permission: " & x3
                End If

            Next

            ' Set once at least one pay date was found, even if every row on those dates was
            ' skipped.
            FileGenerated = True
        End If

    End Sub

End Class
End Namespace
