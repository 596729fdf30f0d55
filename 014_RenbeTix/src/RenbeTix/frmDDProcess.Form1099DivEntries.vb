' Writes the Form 1099-DIV part of a direct-deposit file as fixed-width 94-character ACH records,
' one batch per distinct processed pay date in the selected range. Each batch is a header record
' (type 5), entry detail records (type 6) for payments that qualify, optional offset entries for
' the paying checking accounts, and a batch control record (type 8). The form-level counters and
' totals used here (BatchNumber, EntrySequence, _recordCount, _routingHashTotal, _creditTotal,
' _debitTotal, _messages) are only ever incremented, so their values carry across batches. The
' caller supplies an open command, which is reused for every query and update, and the writer that
' receives the records. Each deposit row is marked processed in aPaDD as soon as its entry is
' written.
#Region "Imports"

Imports System.Data.OleDb
Imports System.Text
Imports System.IO
Imports RenbeTix.Support
Imports RenbeTix.Common
Imports Reports

#End Region

Namespace RenbeTix
Partial Public Class frmDDProcess
    Inherits Form

#Region "Declarations"

#End Region

#Region "1099-DIV"

    ''' <summary>
    ''' Nothing is written unless the 1099-DIV checkbox is ticked and at least one pay date matches;
    ''' in that case FileGenerated is left unchanged.
    ''' </summary>
    Private Sub WriteDirectDepositFile(ByVal Cmd As OleDbCommand, ByVal wrtr As StreamWriter)

        ' Both settings default to "1", which converts to True, so SSANs are included and dashes
        ' are removed from account numbers unless the company turns these off.
        Dim Include_SSAN As Boolean = AppState.Company.GetSetting("Direct Deposit", "Include SSAN", "1")
        Dim RemoveDashes As Boolean = AppState.Company.GetSetting("Direct Deposit", "Remove Dashes", "1")

        Dim g As String
        Dim ndx, IdxOfMatchingCkAct As Integer
        Dim PaidDates() As Date = Nothing
        Dim TrCode As cEnum.DDTransactionCode
        Dim CurrentDetailChk, ProcessedCount, NonProcCountError, NoPermissionCount, CurrentNonchkIntDebit As Integer
        Dim CurrentChkIntAmount, BatchCreditAmount, BatchDebitAmount, entryhash As Decimal
        Dim dr As DataRow
        Dim dt As DataTable
        Dim StrBld As StringBuilder
        Dim myAcctNbr As String

#Region "aPA"

        ' The code below treats an empty command string as meaning the 1099-DIV option is off, so
        ' no query runs.
        Dim strCmd As String = ""
        If chkIncludeForm1099DIV.Checked Then
            ' Selects the distinct pay dates of processed 1099-DIV payments that have deposit rows
            ' within the chosen range, using # date delimiters; each date becomes one batch.
            strCmd &= "SELECT DISTINCT PayDate FROM aPa " & _
                            "INNER JOIN aPaDD ON aPa.Id = aPaDD.IdPa WHERE " & _
                            "PayDate BETWEEN #" & cGen.SqlDate(_startDate) & "# AND #" & cGen.SqlDate(_endDate) & "# " & _
                            "AND Status = " & CInt(cEnum.CkActStatus.Processed) & _
                            " AND FormType = " & cEnum.CkActformType.Form1099DIV & " "

            ' With Exclude Processed, a date qualifies only if it has an unprocessed deposit row;
            ' the detail loop still checks each row again.
            If chkExcludeProcessed.Checked Then
                strCmd += "AND IsProcessed = 0 "
            End If
        End If

        ' ndx stays -1 when the query is skipped or returns no rows, and the check below then
        ' writes nothing.
        ndx = -1
        If strCmd.Trim <> "" Then
            Cmd.CommandText = strCmd
            Dim rdr As OleDbDataReader = Cmd.ExecuteReader
            Do While rdr.Read
                ndx += 1
                ReDim Preserve PaidDates(ndx)
                PaidDates(ndx) = CDate(rdr("PayDate"))
            Loop
            rdr.Close()
        End If

#End Region

        If ndx > -1 Then
            ' ndx is reused as the batch index. Each pay date gets one header and one control
            ' record even when every row is skipped; in that case the control record shows zero
            ' entries and zero amounts.
            For ndx = 0 To PaidDates.GetUpperBound(0)
                _messageCount += 1
                ReDim Preserve _messages(_messageCount)
                _messages(_messageCount) = "     Form 1099-DIV data: " & Format(PaidDates(ndx), AppState.Company.DateFormat)
                BatchNumber += 1

                CurrentDetailChk = 0                        ' Reset every payday
                entryhash = 0                               ' Reset every payday
                BatchDebitAmount = 0.0                      ' Reset "
                BatchCreditAmount = 0.0                     ' Reset "
                ' Each field is inserted at its start column into 94 spaces. Insert shifts the
                ' padding to the right instead of overwriting it, so fields must go in ascending
                ' column order and none may be wider than its slot. A shorter value leaves padding
                ' spaces before the next field. Setting Length to 94 at the end cuts off the
                ' padding that was pushed out.
                StrBld = New StringBuilder(New String(" "c, 94))
                StrBld.Insert(0, "5")
                ' 200 is used only with IAT summary balancing, the only option that can produce
                ' nonzero debit offsets below; otherwise 220 is used. The control record repeats
                ' the same choice.
                If _balanceOption = cEnum.DDFileBalanceOption.IatSummaryBalancing Then
                    g = "200"
                Else
                    g = "220"
                End If
                StrBld.Insert(1, g)
                ' The company name is padded and cut to exactly 16 characters so that column 20
                ' stays aligned.
                StrBld.Insert(4, AppState.Company.Name.ToUpper.PadRight(16).Substring(0, 16))
                If _isPayroll Then
                    StrBld.Insert(20, "PAYROLL" & New String(" "c, 13))
                Else
                    ' Discretionary data is padded to 20 characters but not truncated. When it is
                    ' blank, nothing is inserted and columns 20–39 stay as spaces.
                    g = AppState.Company.GetSetting("Direct Deposit", "Discretionary Data", "")
                    If g.Trim.Length > 0 Then
                        StrBld.Insert(20, g.PadRight(20, " "c))
                    End If
                End If
                ' The company identification is a prefix digit chosen by Company Id Option,
                ' followed by that identifier with dashes, spaces, commas and periods removed. For
                ' example, option 1 with EIN 12-3456789 gives 1123456789, which fills columns
                ' 40–49.
                Select Case CByte(AppState.Company.GetSetting("Direct Deposit", "Company Id Option", CByte(1)))
                    Case CByte(1)
                        g = "1" & AppState.Company.GetSetting("Federal", "EIN", "")
                    Case CByte(2)
                        g = "3" & AppState.Company.GetSetting("Direct Deposit", "Company Id DUNS", "")
                    Case CByte(3)
                        g = "9" & AppState.Company.GetSetting("Direct Deposit", "Company Id Assigned", "")
                End Select
                g = cGen.FilterString(g, "- ,.")
                StrBld.Insert(40, g)
                StrBld.Insert(50, "PPD")
                If _isPayroll Then
                    g = "PAYROLL   "
                Else
                    ' The description setting is upper-cased and padded to 10 characters, but not
                    ' cut.
                    g = UCase(AppState.Company.GetSetting("Direct Deposit", "Description DIV", "DIVIDEND  ")).PadRight(10, " "c)
                End If
                StrBld.Insert(53, g)
                ' The pay date in yyMMdd form fills both date fields, at columns 63 and 69.
                g = Format(PaidDates(ndx), "yyMMdd")
                StrBld.Insert(63, g)
                StrBld.Insert(69, g)
                StrBld.Insert(75, "   ")
                StrBld.Insert(78, "1")
                ' BatchNumber starts at column 87, so the prefix must be eight characters long.
                ' The same prefix also starts every trace number in this batch.
                StrBld.Insert(79, TraceNumberPrefix)
                g = BatchNumber.ToString.PadLeft(7, "0"c)
                StrBld.Insert(87, BatchNumber.ToString.PadLeft(7, "0"c))		' Batch Nbr
                ' _recordCount counts every line written: headers, entries and control records
                ' alike.
                _recordCount += 1
                StrBld.Length = 94
                wrtr.WriteLine(StrBld)

                ProcessedCount = 0
                NoPermissionCount = 0
                NonProcCountError = 0
                CurrentNonchkIntDebit = 0
                ' The checking-account tallies are cleared for each pay date, so the offset
                ' entries reflect only this batch.
                For IdxOfMatchingCkAct = 0 To _checkingAccounts.GetUpperBound(0)
                    _checkingAccounts(IdxOfMatchingCkAct).InUse = False           ' All entries will be tagged as not in use to start with
                    _checkingAccounts(IdxOfMatchingCkAct).Amount = 0.0
                Next

#Region "aPA"

                ' Deposit rows for this pay date are ordered by paying account and then by
                ' recipient list position, which sets the order of the entries and their trace
                ' numbers. IsProcessed is not filtered here; the loop handles it.
                Cmd.CommandText = "SELECT aRc.Id as IdRc, FirstName, MiddleName, LastName, SSAN, aPa.IdCkAct, aPaDD.Id as IdPaDD, BankACH, " & _
                                    "aPaDD.Account, Amount, TransactionCode, IsProcessed FROM aRc " & _
                                    "INNER JOIN (aPa INNER JOIN aPaDD ON aPa.Id = aPaDD.IdPa) ON aRc.Id = aPa.IdRc WHERE " & _
                                    "aPa.Status = " & CInt(cEnum.CkActStatus.Processed) & " AND aPa.PayDate = #" & _
                                    cGen.SqlDate(PaidDates(ndx)) & "# AND aPa.FormType = " & cEnum.CkActformType.Form1099DIV & " " & _
                                    "ORDER BY aPa.IdCkAct, aRc.ListPosition"
                ' The adapter shares Cmd. Once Fill has loaded the table, Cmd can be reassigned
                ' for the per-row updates without affecting the rows being looped over.
                Dim da As New OleDbDataAdapter
                da.SelectCommand = Cmd
                dt = New DataTable
                da.Fill(dt)
                ' **** Check Integrity Detial Records ****
                For Each dr In dt.Rows

                    ' Rows are tested in this order: already processed (when excluded), then zero
                    ' amount with code 22, 32, 42 or 52, then missing DDExport permission. Each
                    ' skipped row adds to only the first counter it matches. A zero amount with
                    ' code 23, 33, 43 or 53 is not skipped; it is written as 0000000000.
                    TrCode = CType(dr("TransactionCode"), cEnum.DDTransactionCode)
                    If CBool(dr("IsProcessed")) And chkExcludeProcessed.Checked Then
                        NonProcCountError += 1

                    ElseIf CDec(dr("Amount")) = 0.0 And (TrCode = 22 Or TrCode = 32 Or TrCode = 42 Or TrCode = 52) Then
                        CurrentNonchkIntDebit += 1

                    ElseIf Not clsCMain.CheckPermissions(_permissions, Recipient.GetGroups(CInt(dr("IdRc"))), cEnum.UserPermission.DDExport) Then
                        NoPermissionCount += 1
                    Else

                        StrBld = New StringBuilder(New String(" "c, 94))
                        StrBld.Insert(0, "6")
                        Select Case TrCode

                            Case 22
                                g = "22"

                            Case 23
                                g = "23"

                            Case 32
                                g = "32"

                            Case 33
                                g = "33"

                            Case 42
                                g = "42"

                            Case 43
                                g = "43"

                            Case 52
                                g = "52"

                            Case 53
                                g = "53"

                        End Select
                        StrBld.Insert(1, g)
                        ' BankACH is written whole from column 3, but only its first eight digits
                        ' go into the batch hash and the file-wide routing hash. For example,
                        ' 123456780 adds 12345678 to each.
                        StrBld.Insert(3, CStr(dr("BankACH")))
                        g = CStr(dr("BankACH")).Substring(0, 8)
                        _routingHashTotal += CInt(g)
                        entryhash += CInt(g)
                        myAcctNbr = cGen.FilterString(CStr(dr("Account")), " ")
                        If RemoveDashes Then myAcctNbr = cGen.FilterString(myAcctNbr, "-")
                        StrBld.Insert(12, myAcctNbr)

                        ' Amounts are written in cents with no decimal point: 1234.5 becomes
                        ' 1234.50, then 123450, then 0000123450. Each written entry adds to both
                        ' the batch credit total and the file credit total.
                        CurrentChkIntAmount = CDec(dr("Amount"))
                        _creditTotal += CurrentChkIntAmount
                        BatchCreditAmount += CurrentChkIntAmount
                        g = Format(CurrentChkIntAmount, "0.00")
                        g = cGen.FilterString(g, ".")
                        g = g.PadLeft(10, "0"c)
                        StrBld.Insert(29, g)
                        ' Update: Now we can check to see if they want SSANs filed. 4/30/2004
                        If Include_SSAN Then
                            ' The SSAN, with dashes removed, fills columns 39–47; when SSANs are
                            ' excluded, nine zeros go there instead.
                            StrBld.Insert(39, cGen.FilterString(CStr(dr("SSAN")), "-"))
                        Else
                            StrBld.Insert(39, New String("0"c, 9))
                        End If
                        ' The name is formatted last-first-middle and upper-cased, starting at
                        ' column 54.
                        g = cGen.FormatName(cEnum.FormatName.LFM, CStr(dr("FirstName")), CStr(dr("MiddleName")), CStr(dr("LastName")), "", "")
                        StrBld.Insert(54, g.ToUpper)
                        StrBld.Insert(76, "  ")
                        StrBld.Insert(78, "0")                ' Addenda Rec Indicator
                        ' EntrySequence is never reset here, so trace numbers keep rising across
                        ' batches. CurrentDetailChk counts only this batch's entries, for its
                        ' control record.
                        EntrySequence += 1
                        CurrentDetailChk += 1

                        g = TraceNumberPrefix & EntrySequence.ToString.PadLeft(7, "0"c)
                        StrBld.Insert(79, g)					        ' Trace Nbr

                        _recordCount += 1
                        StrBld.Length = 94
                        wrtr.WriteLine(StrBld)

                        ProcessedCount += 1

                        ' The row is marked processed right after its line is written, before the
                        ' batch or the file is finished.
                        Cmd.CommandText = "UPDATE aPaDD SET IsProcessed = 1 WHERE Id = " & CInt(dr("IdPaDD"))
                        Cmd.ExecuteNonQuery()

                        ' Look for matching Ck-Act record id
                        For IdxOfMatchingCkAct = 0 To _checkingAccounts.GetUpperBound(0)
                            ' Every account whose Id matches IdCkAct is flagged as in use and adds
                            ' up this amount, which feeds the offset entries below.
                            If _checkingAccounts(IdxOfMatchingCkAct).Id = CInt(dr("IdCkAct")) Then
                                _checkingAccounts(IdxOfMatchingCkAct).InUse = True
                                _checkingAccounts(IdxOfMatchingCkAct).Amount += CDec(dr("Amount"))
                            End If
                        Next

                    End If

                Next

#End Region

                ' **** Check Integrity Detail Records Bank of First Deposit ****
                For IdxOfMatchingCkAct = 0 To _checkingAccounts.GetUpperBound(0)
                    ' One offset entry is written for each account used in this batch, but only
                    ' under IAT summary or credit balancing. Its amount is the account total for
                    ' codes 27, 37 and 47, and zero for 28, 38 and 48; credit balancing always
                    ' forces zero. For example, entries of 100.00 and 50.25 with code 27 under IAT
                    ' summary balancing give an offset of 0000015025.
                    If _checkingAccounts(IdxOfMatchingCkAct).InUse _
                        AndAlso (_balanceOption = cEnum.DDFileBalanceOption.IatSummaryBalancing _
                            Or _balanceOption = cEnum.DDFileBalanceOption.CreditBalancing) Then
                        StrBld = New StringBuilder(New String(" "c, 94))
                        StrBld.Insert(0, "6")
                        Select Case _checkingAccounts(IdxOfMatchingCkAct).TransactionCode
                            Case 27
                                g = "27"
                            Case 28
                                g = "28"
                            Case 37
                                g = "37"
                            Case 38
                                g = "38"
                            Case 47
                                g = "47"
                            Case 48
                                g = "48"
                        End Select
                        StrBld.Insert(1, g)
                        StrBld.Insert(3, _checkingAccounts(IdxOfMatchingCkAct).BankACH)
                        g = _checkingAccounts(IdxOfMatchingCkAct).BankACH.Substring(0, 8)
                        _routingHashTotal += CInt(g)
                        entryhash += CInt(g)
                        ' Unlike the detail entries, this filter list includes A as well as the
                        ' space.
                        myAcctNbr = cGen.FilterString(_checkingAccounts(IdxOfMatchingCkAct).Account, " A")
                        If RemoveDashes Then
                            myAcctNbr = cGen.FilterString(myAcctNbr, "-")
                        End If
                        StrBld.Insert(12, myAcctNbr)
                        If _checkingAccounts(IdxOfMatchingCkAct).TransactionCode = 27 Or _
                            _checkingAccounts(IdxOfMatchingCkAct).TransactionCode = 37 Or _
                            _checkingAccounts(IdxOfMatchingCkAct).TransactionCode = 47 Then
                            CurrentChkIntAmount = _checkingAccounts(IdxOfMatchingCkAct).Amount ' Deposit amount (CkAct)
                        Else
                            CurrentChkIntAmount = 0.0  'Tranx Code not 27,37,47
                        End If
                        If _balanceOption = cEnum.DDFileBalanceOption.CreditBalancing Then
                            CurrentChkIntAmount = 0.0
                        End If
                        ' Offset amounts go only to the batch and file debit totals.
                        _debitTotal += CurrentChkIntAmount
                        BatchDebitAmount += CurrentChkIntAmount
                        g = Format(CurrentChkIntAmount, "0.00")
                        g = cGen.FilterString(g, ".")
                        g = g.PadLeft(10, "0"c)
                        StrBld.Insert(29, g)
                        ' The company EIN fills the identification column and the company name
                        ' fills the name column. Each offset also uses up a trace number and
                        ' counts toward the batch entry total.
                        g = AppState.Company.GetSetting("Federal", "EIN", "")
                        StrBld.Insert(39, cGen.FilterString(g, "-"))
                        StrBld.Insert(54, AppState.Company.Name.ToUpper)       ' Company Name
                        StrBld.Insert(76, "  ")
                        StrBld.Insert(78, "0")        ' Addenda Rec Indicator
                        EntrySequence += 1
                        CurrentDetailChk += 1
                        g = TraceNumberPrefix & EntrySequence.ToString.PadLeft(7, "0"c)
                        StrBld.Insert(79, g)                        ' Trace Nbr
                        _recordCount += 1
                        StrBld.Length = 94
                        wrtr.WriteLine(StrBld)
                    End If
                Next

                '** Check Integrity Batch Control Record *******************

                StrBld = New StringBuilder(New String(" "c, 94))
                ' The service class must match the header's, and the entry count includes the
                ' offset entries.
                StrBld.Insert(0, "8")

                If _balanceOption = cEnum.DDFileBalanceOption.IatSummaryBalancing Then
                    g = "200"
                Else
                    g = "220"
                End If
                StrBld.Insert(1, g)
                StrBld.Insert(4, CurrentDetailChk.ToString.PadLeft(6, "0"c))
                ' Only the last ten digits of the hash are kept: 12345678901 becomes 2345678901.
                ' Shorter sums are padded with zeros on the left.
                g = entryhash.ToString.PadLeft(10, "0"c)
                g = g.Substring(g.Length - 10)
                StrBld.Insert(10, g)
                ' The batch debit and credit totals are written in cents, twelve digits each, at
                ' columns 20 and 32.
                g = Format(BatchDebitAmount, "0.00")
                g = cGen.FilterString(g, ".")
                g = g.PadLeft(12, "0"c)
                StrBld.Insert(20, g)
                g = Format(BatchCreditAmount, "0.00")
                g = cGen.FilterString(g, ".")
                g = g.PadLeft(12, "0"c)
                StrBld.Insert(32, g)
                ' This builds the same identification as in the header, now placed at column 44.
                Select Case CByte(AppState.Company.GetSetting("Direct Deposit", "Company Id Option", CByte(1)))
                    Case CByte(1)
                        g = "1" & AppState.Company.GetSetting("Federal", "EIN", "")
                    Case CByte(2)
                        g = "3" & AppState.Company.GetSetting("Direct Deposit", "Company Id DUNS", "")
                    Case CByte(3)
                        g = "9" & AppState.Company.GetSetting("Direct Deposit", "Company Id Assigned", "")
                End Select
                g = cGen.FilterString(g, "- ,.")
                StrBld.Insert(44, g)
                StrBld.Insert(54, New String(" "c, 25))
                StrBld.Insert(79, TraceNumberPrefix)                 ' Origining DFI ID
                StrBld.Insert(87, BatchNumber.ToString.PadLeft(7, "0"c))		' Batch Nbr
                _recordCount += 1
                StrBld.Length = 94
                wrtr.WriteLine(StrBld)

#Region "1099-DIV Error Log"
                ' A processed count is logged for every pay date, even when it is zero; the skip
                ' lines are logged only when their count is nonzero.
                _messageCount += 1
                ReDim Preserve _messages(_messageCount)
                _messages(_messageCount) = vbTab & "Total Form 1099-DIV items processed: " & ProcessedCount

                If NonProcCountError > 0 Then
                    _messageCount += 1
                    ReDim Preserve _messages(_messageCount)
                    _messages(_messageCount) = vbTab & "Total Form 1099-DIV items skipped because they were already processed: " & NonProcCountError
                End If

                If CurrentNonchkIntDebit > 0 Then
                    _messageCount += 1
                    ReDim Preserve _messages(_messageCount)
                    _messages(_messageCount) = vbTab & "Total Form 1099-DIV items skipped because the amount is zero: " & CurrentNonchkIntDebit
                End If

                ' The permission line is logged only when Authorization equals Aut.Memb; the
                ' permission check itself runs either way.
                If CInt(AppState.Program.GetSetting("Program", "Authorization", 1)) = Aut.Memb Then
                    If NoPermissionCount > 0 Then
                        _messageCount += 1
                        ReDim Preserve _messages(_messageCount)
                        _messages(_messageCount) = vbTab & "Total Form 1099-DIV items skipped because you don't have permission: " & NoPermissionCount
                    End If
                End If
#End Region

            Next

            ' This is set whenever a pay date was found, even if every entry was skipped.
            FileGenerated = True

        End If

    End Sub

#End Region

End Class
End Namespace
