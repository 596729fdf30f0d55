' Writes the NACHA batch records for payroll direct deposits into an open file, one batch per
' final pay date in the selected range. It first collects the distinct pay dates. For each date it
' writes a type 5 batch header, then one type 6 credit detail per eligible payroll deposit, then
' an optional offset detail per checking account used, then a type 8 batch control record. Running
' file totals (record count, routing hash, credit and debit totals, entry sequence, batch number)
' and the log message array are class fields that keep growing across batches rather than being
' reset here. Each written deposit row is flagged as processed in the database as soon as its line
' is written.
Imports System.IO
Imports System.Data.OleDb
Imports System.Text
Imports RenbeTix.Common
Imports RenbeTix.Support
Imports Reports
Namespace RenbeTix
Partial Public Class frmDDProcess
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects cmd to be usable on an open connection, swFile open for writing and
    ''' _checkingAccounts to be an allocated array, since its bounds are read for every batch.
    ''' </summary>
    Private Sub WriteFileEntries(ByVal cmd As OleDbCommand, ByVal swFile As StreamWriter)
        Dim dad As OleDbDataAdapter
        Dim drw As OleDbDataReader
        Dim dtb As DataTable
        Dim drwT As DataRow
        Dim sbLine As StringBuilder
        Dim dtmPayDates() As System.DateTime = Nothing
        Dim intPayDateCount As Integer
        Dim intPayDates As Integer
        Dim strFrom As String
        Dim strText As String
        Dim intI, intJ As Integer
        Dim mblnIncludeID As Boolean
        Dim mblnRemoveDashes As Boolean

        Dim p_typDDTransCode As cEnum.DDTransactionCode
        Dim p_intDetailCount As Integer
        Dim p_intDetailProcessed As Integer
        Dim p_intDetailSkipped As Integer
        Dim p_intDetailZero As Integer
        Dim p_intDetailPmsn As Integer
        Dim p_decACH As Decimal
        Dim p_decAmount As Decimal
        Dim p_decAmount_Batch As Decimal
        Dim p_decOffset_Batch As Decimal

        ' Both settings default to "1", so SSAN inclusion and dash removal are on unless the
        ' company turns them off.
        mblnIncludeID = CBool(AppState.Company.ReadSetting("Direct Deposit", "Include SSAN", "1"))
        mblnRemoveDashes = CBool(AppState.Company.ReadSetting("Direct Deposit", "Remove Dashes", "1"))

        strFrom = ""
        ' Dates are gathered only when payroll is included; with exclude-processed checked, a date
        ' qualifies only if it still has at least one unprocessed deposit row.
        If chkIncludePayroll.Checked Then
            strFrom &= "SELECT DISTINCT PayDate FROM aPy INNER JOIN aPyDD ON aPy.Id = aPyDD.IdPy " & _
                        "WHERE PayDate BETWEEN #" & cGen.SqlDate(_startDate) & "# AND #" & cGen.SqlDate(_endDate) & "# AND Status = " & cEnum.PayrollStatus.Final & " "
            If chkExcludeProcessed.Checked Then
                strFrom &= "AND IsProcessed = 0 "
            End If
        End If

        ' -1 means no dates were found, which also leaves dtmPayDates as Nothing and skips all
        ' batch output below.
        intPayDateCount = -1
        If strFrom.Trim <> "" Then
            cmd.CommandText = strFrom
            drw = cmd.ExecuteReader
            Do While drw.Read
                intPayDateCount += 1
                ' The array grows by one slot per date read, so its upper bound always equals
                ' intPayDateCount.
                ReDim Preserve dtmPayDates(intPayDateCount)
                dtmPayDates(intPayDateCount) = CDate(drw("PayDate"))
            Loop
            ' The reader must be closed before cmd is given a new CommandText and executed again
            ' further down.
            drw.Close()
        End If


        If intPayDateCount > -1 Then

            'For each date
            For intPayDates = 0 To dtmPayDates.GetUpperBound(0)
                _messageCount += 1
                ReDim Preserve _messages(_messageCount)
                _messages(_messageCount) = "     Payroll data: " & Format(dtmPayDates(intPayDates), AppState.Company.DateFormat)

                ' BatchNumber is a field, so each pay date gets the next number after any batches
                ' already written; the per-batch hash and totals start from zero.
                BatchNumber += 1
                p_intDetailCount = 0
                p_decACH = New Decimal    'Reset
                p_decOffset_Batch = New Decimal
                p_decAmount_Batch = New Decimal

                'Batch header 
                sbLine = New StringBuilder(New String(" "c, 94))
                ' Each field is inserted at its NACHA column into a line pre-filled with 94
                ' spaces; a shorter or empty field leaves the following columns as the original
                ' spaces, and the surplus padding is cut off when Length is set back to 94.
                sbLine.Insert(0, "5")
                ' Service class 200 (mixed debits and credits) is used only when offsets carry net
                ' amounts per detail; every other option writes 220 (credits only).
                If _balanceOption = cEnum.DDFileBalanceOption.All_Detail_Net_Detail Then strText = "200" Else strText = "220"
                sbLine.Insert(1, strText)
                ' The company name is upper-cased and forced to exactly 16 characters, padded or
                ' cut.
                sbLine.Insert(4, AppState.Company.Name.ToUpper.PadRight(16, " "c).Substring(0, 16))
                If _isPayroll Then
                    sbLine.Insert(20, "PAYROLL" & New String(" "c, 13))
                Else
                    ' If the discretionary data setting is blank, nothing is inserted and columns
                    ' 20 to 39 stay blank.
                    strText = AppState.Company.ReadSetting("Direct Deposit", "Discretionary Data", "")
                    If strText.Trim.Length > 0 Then sbLine.Insert(20, strText.PadRight(20, " "c))
                End If

                ' The leading digit marks the id type (1 Federal, 3 DUNS, 9 Assigned); e.g. EIN
                ' "12-3456789" becomes "1123456789" after dashes, spaces, commas and periods are
                ' stripped.
                Select Case CByte(AppState.Company.ReadSetting("Direct Deposit", "Company Id Option", CStr(cEnum.DDCompanyIdOption.Federal)))
                    Case cEnum.DDCompanyIdOption.Federal
                        strText = "1" & AppState.Company.ReadSetting("Federal", "EIN", "")
                    Case cEnum.DDCompanyIdOption.DUNS
                        strText = "3" & AppState.Company.ReadSetting("Direct Deposit", "Company Id DUNS", "")
                    Case cEnum.DDCompanyIdOption.Assigned
                        strText = "9" & AppState.Company.ReadSetting("Direct Deposit", "Company Id Assigned", "")
                End Select
                strText = cGen.FilterString(strText, "- ,.")
                sbLine.Insert(40, strText)

                sbLine.Insert(50, "PPD")
                If _isPayroll Then
                    strText = "PAYROLL   "
                Else
                    ' The entry description must fill exactly 10 columns (53 to 62) so the dates
                    ' land at 63.
                    strText = UCase(AppState.Company.ReadSetting("Direct Deposit", "Description Payroll", "DIRECT PAY")).PadRight(10, " "c)
                End If
                sbLine.Insert(53, strText)

                ' The pay date, as a six-digit year-month-day value, fills both the descriptive
                ' date and the settlement date.
                strText = Format(dtmPayDates(intPayDates), "yyMMdd")
                sbLine.Insert(63, strText) 'Descr date
                sbLine.Insert(69, strText) 'Settle date
                sbLine.Insert(75, "   ")
                ' Originator status "1", then the 8-character trace prefix occupies columns 79 to
                ' 86 ahead of the 7-digit batch number at 87.
                sbLine.Insert(78, "1")      'ODFI 
                sbLine.Insert(79, TraceNumberPrefix)
                strText = BatchNumber.ToString.PadLeft(7, "0"c)
                sbLine.Insert(87, BatchNumber.ToString.PadLeft(7, "0"c))

                _recordCount += 1
                sbLine.Length = 94
                swFile.WriteLine(sbLine)

                'Initialize counters
                p_intDetailProcessed = 0
                p_intDetailPmsn = 0
                p_intDetailSkipped = 0
                p_intDetailZero = 0

                ' Offset totals are per batch, so each checking account's flag and amount are
                ' cleared before this date's deposits are summed.
                For intI = 0 To Me._checkingAccounts.GetUpperBound(0)
                    Me._checkingAccounts(intI).InUse = False
                    Me._checkingAccounts(intI).Amount = 0
                Next intI

                'Payroll data
                cmd.CommandText = "SELECT aEm.Id as IdEm, FirstName, MiddleName, LastName, SSAN, aPy.IdCkAct, aPyDD.Id as IdPyDD, " & _
                                    "BankACH, Account, Amount, TransactionCode, IsProcessed " & _
                                    "FROM aEm INNER JOIN (aPy INNER JOIN aPyDD ON aPy.Id = aPyDD.IdPy) ON aEm.Id = aPy.IdEm " & _
                                    "WHERE aPy.Status = " & cEnum.PayrollStatus.Final & " AND aPy.PayDate = #" & cGen.SqlDate(dtmPayDates(intPayDates)) & "# " & _
                                    "ORDER BY aPy.IdCkAct, aEm.ListPosition"

                ' The rows are read fully into a DataTable, so cmd can be reused for the UPDATE
                ' inside the loop; the query itself does not filter on IsProcessed, so that filter
                ' happens per row.
                dad = New OleDbDataAdapter
                dad.SelectCommand = cmd
                dtb = New DataTable()
                dad.Fill(dtb)

                For Each drwT In dtb.Rows
                    p_typDDTransCode = CType(drwT("TransactionCode"), cEnum.DDTransactionCode)
                    ' Checks run in order: already-processed rows, then zero amounts, then
                    ' permission; each skipped row increments exactly one counter and writes
                    ' nothing.
                    If CBool(drwT("IsProcessed")) And chkExcludeProcessed.Checked Then
                        p_intDetailSkipped += 1
                    ElseIf CDec(drwT("Amount")) = 0 And (p_typDDTransCode = cEnum.DDTransactionCode.Deposit_Demand_BeginOnPrenote Or _
                        p_typDDTransCode = cEnum.DDTransactionCode.Deposit_Savings_BeginOnPrenote Or _
                        p_typDDTransCode = cEnum.DDTransactionCode.PrenoteWithOffset_Savings_EndOnPrenote Or _
                        p_typDDTransCode = cEnum.DDTransactionCode.PrenoteWithOffset_Demand_EndOnPrenote) Then
                        ' Zero amounts are rejected only for these four codes; prenote codes with
                        ' a zero amount still pass through and are written.
                        p_intDetailZero += 1
                    ElseIf Not clsCMain.CheckPermissions(Me._permissions, Employee.GetPermissionFlags(CInt(drwT("IdEm"))), cEnum.UserPermission.NoDirectDeposit) Then
                        ' Rows for employees the current user may not direct deposit are counted
                        ' but never written or flagged.
                        p_intDetailPmsn += 1
                    Else
                        sbLine = New StringBuilder(New String(" "c, 94))

                        'Detail: form 22, 23, 32, 33, 42, 43, 52 or 53
                        sbLine.Insert(0, "6")
                        ' The enum is mapped to the two-digit NACHA code: 2x checking, 3x savings,
                        ' 4x and 5x the offset-prenote variants.
                        Select Case p_typDDTransCode
                            Case cEnum.DDTransactionCode.Deposit_Demand_BeginOnPrenote : strText = "22"
                            Case cEnum.DDTransactionCode.PrenoteForDeposit_Demand : strText = "23"
                            Case cEnum.DDTransactionCode.Deposit_Savings_BeginOnPrenote : strText = "32"
                            Case cEnum.DDTransactionCode.PrenoteForDeposit_Savings : strText = "33"
                            Case cEnum.DDTransactionCode.PrenoteWithOffset_Savings_EndOnPrenote : strText = "42"
                            Case cEnum.DDTransactionCode.PrenoteWithOffset_Savings_Offset : strText = "43"
                            Case cEnum.DDTransactionCode.PrenoteWithOffset_Demand_EndOnPrenote : strText = "52"
                            Case cEnum.DDTransactionCode.PrenoteWithOffset_Demand_Offset : strText = "53"
                        End Select
                        sbLine.Insert(1, strText) 'Tran code

                        ' BankACH fills columns 3 to 11; only its first 8 digits (the routing
                        ' number without check digit) feed the file and batch entry hashes.
                        sbLine.Insert(3, CStr(drwT("BankACH")))
                        strText = CStr(drwT("BankACH")).Substring(0, 8)
                        _routingHashTotal += CInt(strText)
                        p_decACH += CInt(strText)
                        ' Spaces are always stripped from the account; dashes only when the Remove
                        ' Dashes setting is on.
                        strText = cGen.FilterString(CStr(drwT("Account")), " ")
                        If mblnRemoveDashes Then strText = cGen.FilterString(strText, "-")
                        sbLine.Insert(12, strText) 'Account

                        ' Amounts are written in cents: 1234.5 formats as "1234.50", loses the
                        ' point to "123450" and pads to "0000123450".
                        p_decAmount = CDec(drwT("Amount"))
                        _creditTotal += p_decAmount
                        p_decAmount_Batch += p_decAmount
                        strText = Format(p_decAmount, "0.00")
                        strText = cGen.FilterString(strText, ".")
                        strText = strText.PadLeft(10, "0"c)
                        sbLine.Insert(29, strText)

                        ' The 15-column id field gets the SSAN without dashes, or nine zeros when
                        ' SSAN inclusion is off.
                        If mblnIncludeID Then
                            sbLine.Insert(39, cGen.FilterString(CStr(drwT("SSAN")), "-")) 'NACHA specifies no dashes in the SSAN
                        Else
                            sbLine.Insert(39, New String("0"c, 9))
                        End If

                        ' The first-middle-last name is upper-cased into the name field starting
                        ' at column 54.
                        strText = cGen.FormatName(cEnum.FormatName.FML, CStr(drwT("FirstName")), CStr(drwT("MiddleName")), CStr(drwT("LastName")), "", "")
                        sbLine.Insert(54, strText.ToUpper)

                        ' Two blank discretionary characters, then addenda indicator "0" because
                        ' no addenda records follow.
                        sbLine.Insert(76, "  ")
                        sbLine.Insert(78, "0")

                        ' EntrySequence is a field, so trace numbers keep rising across batches
                        ' and stay unique within the file.
                        EntrySequence += 1
                        p_intDetailCount += 1
                        strText = TraceNumberPrefix & _
                                    EntrySequence.ToString.PadLeft(7, "0"c)
                        sbLine.Insert(79, strText)

                        _recordCount += 1
                        sbLine.Length = 94
                        swFile.WriteLine(sbLine)

                        p_intDetailProcessed += 1
                        ' The row is flagged right after its line is written, so a later run with
                        ' exclude-processed checked skips it.
                        cmd.CommandText = "UPDATE aPyDD SET IsProcessed = 1 WHERE Id = " & CInt(drwT("IdPyDD"))
                        cmd.ExecuteNonQuery()

                        'Find this vendor's numbers from the array
                        For intJ = 0 To Me._checkingAccounts.GetUpperBound(0)
                            ' The deposit amount is added to the checking account it pays from;
                            ' that account is then marked in use so an offset entry is written for
                            ' it.
                            If Me._checkingAccounts(intJ).Id = CInt(drwT("IdCkAct")) Then
                                Me._checkingAccounts(intJ).InUse = True    'Set to true since we did find an account on this vendor
                                Me._checkingAccounts(intJ).Amount += CDec(drwT("Amount"))
                            End If
                        Next
                    End If
                Next drwT

                'Balance transactions at the vendor level
                For intI = 0 To Me._checkingAccounts.GetUpperBound(0)
                    ' Offset entries are written only for accounts used in this batch and only
                    ' under the two balancing options.
                    If Me._checkingAccounts(intI).InUse AndAlso _
                       (Me._balanceOption = cEnum.DDFileBalanceOption.All_Detail_Net_Detail Or _
                        Me._balanceOption = cEnum.DDFileBalanceOption.All_Detail_Net_Total) Then

                        sbLine = New StringBuilder(New String(" "c, 94))

                        'Detail: form 27,37,47
                        sbLine.Insert(0, "6")  'Tran code
                        ' Offset codes are debits: 27/28 checking, 37/38 savings, 47/48 allotment;
                        ' the 8 codes are prenotes.
                        Select Case Me._checkingAccounts(intI).TransactionCode
                            Case cEnum.DDTransactionCode.NonCash_Demand_BeginOnPrenote : strText = "27"
                            Case cEnum.DDTransactionCode.PrenoteForNonCash_Demand : strText = "28"
                            Case cEnum.DDTransactionCode.NonCash_Savings_BeginOnPrenote : strText = "37"
                            Case cEnum.DDTransactionCode.PrenoteForNonCash_Savings : strText = "38"
                            Case cEnum.DDTransactionCode.Voluntary_allotment_BeginOnPrenote : strText = "47"
                            Case cEnum.DDTransactionCode.PrenoteForAllotment : strText = "48"
                        End Select
                        sbLine.Insert(1, strText)

                        ' Offset routing numbers also feed both entry hashes, so the batch hash
                        ' covers every detail written.
                        sbLine.Insert(3, Me._checkingAccounts(intI).BankACH)
                        strText = Me._checkingAccounts(intI).BankACH.Substring(0, 8)
                        _routingHashTotal += CInt(strText)
                        p_decACH += CInt(strText)
                        ' Spaces and the letter A are stripped from the offset account number.
                        strText = cGen.FilterString(Me._checkingAccounts(intI).Account, " A")
                        If mblnRemoveDashes Then strText = cGen.FilterString(strText, "-")
                        sbLine.Insert(12, strText) 'Account

                        ' Only the non-prenote offset codes carry the account total; e.g. deposits
                        ' of 500 and 250 give a 750.00 debit, while a prenote offset gets 0.
                        If Me._checkingAccounts(intI).TransactionCode = cEnum.DDTransactionCode.NonCash_Demand_BeginOnPrenote Or _
                            Me._checkingAccounts(intI).TransactionCode = cEnum.DDTransactionCode.NonCash_Savings_BeginOnPrenote Or _
                            Me._checkingAccounts(intI).TransactionCode = cEnum.DDTransactionCode.Voluntary_allotment_BeginOnPrenote Then
                            p_decAmount = Me._checkingAccounts(intI).Amount
                        Else
                            p_decAmount = 0
                        End If
                        ' Under All_Detail_Net_Total the offset line is still written but with a
                        ' zero amount, leaving the debit totals unchanged.
                        If _balanceOption = cEnum.DDFileBalanceOption.All_Detail_Net_Total Then p_decAmount = 0
                        _debitTotal += p_decAmount
                        p_decOffset_Batch += p_decAmount
                        strText = Format(p_decAmount, "0.00")
                        strText = cGen.FilterString(strText, ".")
                        strText = strText.PadLeft(10, "0"c)
                        sbLine.Insert(29, strText)

                        ' The offset line identifies the company by its EIN without dashes and
                        ' uses the full upper-cased company name.
                        strText = AppState.Company.ReadSetting("Federal", "EIN", "")
                        sbLine.Insert(39, cGen.FilterString(strText, "-"))

                        sbLine.Insert(54, AppState.Company.Name.ToUpper)

                        sbLine.Insert(76, "  ")
                        sbLine.Insert(78, "0")

                        ' Offset lines share the same entry sequence and batch count as the
                        ' deposit lines.
                        EntrySequence += 1
                        p_intDetailCount += 1
                        strText = TraceNumberPrefix & EntrySequence.ToString.PadLeft(7, "0"c)
                        sbLine.Insert(79, strText)

                        _recordCount += 1
                        sbLine.Length = 94
                        swFile.WriteLine(sbLine)
                    End If
                Next

                ' The batch control line must match the header's service class, company id and
                ' batch number.
                sbLine = New StringBuilder(New String(" "c, 94))

                'Batch total
                sbLine.Insert(0, "8")
                If Me._balanceOption = cEnum.DDFileBalanceOption.All_Detail_Net_Detail Then strText = "200" Else strText = "220"
                sbLine.Insert(1, strText)
                ' The entry count includes both the deposit and the offset detail lines.
                sbLine.Insert(4, p_intDetailCount.ToString.PadLeft(6, "0"c))

                ' Only the rightmost 10 digits of the hash are kept; a sum of 12345678901 is
                ' written as "2345678901".
                strText = p_decACH.ToString.PadLeft(10, "0"c)
                strText = strText.Substring(strText.Length - 10)
                sbLine.Insert(10, strText)

                ' Debit total comes from the offsets and credit total from the deposits, both in
                ' cents padded to 12 digits.
                strText = Format(p_decOffset_Batch, "0.00")
                strText = cGen.FilterString(strText, ".")
                strText = strText.PadLeft(12, "0"c)
                sbLine.Insert(20, strText)

                strText = Format(p_decAmount_Batch, "0.00")
                strText = cGen.FilterString(strText, ".")
                strText = strText.PadLeft(12, "0"c)
                sbLine.Insert(32, strText)

                ' The company id is built again from the same settings, so it matches the value
                ' written in the header.
                Select Case CByte(AppState.Company.ReadSetting("Direct Deposit", "Company Id Option", CStr(cEnum.DDCompanyIdOption.Federal)))
                    Case cEnum.DDCompanyIdOption.Federal
                        strText = "1" & AppState.Company.ReadSetting("Federal", "EIN", "")
                    Case cEnum.DDCompanyIdOption.DUNS
                        strText = "3" & AppState.Company.ReadSetting("Direct Deposit", "Company Id DUNS", "")
                    Case cEnum.DDCompanyIdOption.Assigned
                        strText = "9" & AppState.Company.ReadSetting("Direct Deposit", "Company Id Assigned", "")
                End Select
                strText = cGen.FilterString(strText, "- ,.")
                sbLine.Insert(44, strText)

                ' Columns 54 to 78 are left blank.
                sbLine.Insert(54, New String(" "c, 25))
                sbLine.Insert(79, Me.TraceNumberPrefix)
                sbLine.Insert(87, BatchNumber.ToString.PadLeft(7, "0"c))

                _recordCount += 1
                sbLine.Length = 94
                swFile.WriteLine(sbLine)

                'Add the batch information to the log message
                _messageCount += 1
                ReDim Preserve _messages(_messageCount)
                ' Each batch logs its processed count; skip counts are logged only when non-zero.
                _messages(_messageCount) = vbTab & "Total payroll items processed: " & p_intDetailProcessed
                If p_intDetailSkipped > 0 Then
                    _messageCount += 1
                    ReDim Preserve _messages(_messageCount)
                    _messages(_messageCount) = vbTab & "Total payroll items skipped because they were already processed: " & p_intDetailSkipped
                End If
                If p_intDetailZero > 0 Then
                    _messageCount += 1
                    ReDim Preserve _messages(_messageCount)
                    _messages(_messageCount) = vbTab & "Total payroll items skipped because the amount is zero: " & p_intDetailZero
                End If
                ' Permission skips are reported only when the program's authorization setting is
                ' Administrator.
                If CInt(AppState.Program.GetSetting("Program", "Authorization", CStr(cmnUI.UserAuthorization.User))) = cmnUI.UserAuthorization.Administrator Then
                    If p_intDetailPmsn > 0 Then
                        _messageCount += 1
                        ReDim Preserve _messages(_messageCount)
                        _messages(_messageCount) = vbTab & "Total payroll items skipped because you don't have permission: " & p_intDetailPmsn
                    End If
                End If
            Next intPayDates
            ' FileGenerated is set only when at least one pay date produced a batch.
            FileGenerated = True
        End If

    End Sub

End Class
End Namespace
