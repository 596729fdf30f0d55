Imports System.IO
Imports RenbeTix.Common
Imports RenbeTix.Support


Namespace RenbeTix
Partial Public Class frmDDProcess : Inherits System.Windows.Forms.Form


  Private Sub WriteForm1099IntFile(ByVal conn As System.Data.OleDb.OleDbCommand, _
    ByVal sw As StreamWriter)
    ' build Form 1099-INT transactions

    Dim nIdx As Integer
    Dim sSQL As String

    ' Form 1099-INT stuff
    Dim da As OleDb.OleDbDataAdapter
    Dim dr As OleDb.OleDbDataReader
    Dim dtPayDate() As Date = Nothing
    Dim i As Integer
    Dim nTranCode As cEnum.DDTransactionCode
    Dim nPayments As Integer
    Dim nAmount As Decimal
    Dim nCreditsInt As Decimal
    Dim nDebitsInt As Decimal
    Dim nHash As Decimal
    Dim bIncludeSSAN, bRemoveDashes As Boolean
    Dim iProcessed, iNoPermission, iAlreadyProcessed, iZeroAmount As Integer
    Dim dr0 As DataRow
    Dim dt0 As DataTable
    Dim o As System.Text.StringBuilder
    Dim sTemp As String

    ' get the option to include SSAN or not
    ' Default is True (Include)
    bIncludeSSAN = CBool(AppState.Company.ReadSetting("Direct Deposit", "Include SSAN", "1"))

    bRemoveDashes = CBool(AppState.Company.ReadSetting("Direct Deposit", "Remove Dashes", "1"))

    ' get Form 1099-INT dates
    sSQL = ""
    If chkIncludeForm1099INT.Checked Then
      ' get all Form 1099-INT pay dates to file
      sSQL = "SELECT DISTINCT PayDate" & _
        " FROM aPa INNER JOIN aPaDD ON aPa.Id = aPaDD.IdPa" & _
        " WHERE PayDate BETWEEN ? AND ?" & _
        " AND Status = " & cEnum.PayStatus.Active & _
        " AND FormType = " & cEnum.FormType.Form1099INT & " "

      ' include processed items?
      If chkExcludeProcessed.Checked Then
        sSQL &= "AND IsProcessed = 0 "
      End If
    End If

    ' load array of paydates to be processed
    i = -1
    ' When the checkbox is off or no dates match, i stays -1 and dtPayDate stays Nothing. No batch
    ' is written and FileGenerated is left as it was.
    If sSQL.Trim <> "" Then
      conn.CommandText = sSQL
      conn.Parameters.Clear()
      ' OleDb binds "?" placeholders by position, so the start date must be added before the end
      ' date.
      conn.Parameters.Add("?", OleDb.OleDbType.Date).Value = _startDate
      conn.Parameters.Add("?", OleDb.OleDbType.Date).Value = _endDate
      dr = conn.ExecuteReader
      Do While dr.Read
        i += 1
        ReDim Preserve dtPayDate(i)
        dtPayDate(i) = CDate(dr("PayDate"))
      Loop
      dr.Close()
      conn.Parameters.Clear()
    End If

    ' go thru paydates, outputing transactions
    If i > -1 Then
      ' BatchNumber, EntrySequence, _recordCount and the file-wide totals carry on from earlier
      ' sections of the file. Only nPayments, nHash and the batch credit and debit sums restart
      ' for each pay date.
      For i = 0 To dtPayDate.GetUpperBound(0)
        ' update array of process messages
        _messageCount += 1
        ' Each message grows the array by one slot, and _messageCount is always its upper bound.
        ReDim Preserve _messages(_messageCount)
        _messages(_messageCount) = "     Form 1099-INT data: " & _
          Format$(dtPayDate(i), AppState.Company.DateFormat)

        ' process this batch
        BatchNumber += 1

        ' accumulate for control accounts for this batch
        nPayments = 0
        nHash = 0
        nDebitsInt = 0
        nCreditsInt = 0

        ' build Batch Header record
        o = New System.Text.StringBuilder(New String(" "c, 94))
        ' Each Insert shifts the text after it to the right rather than overwriting it. A field
        ' lands at its offset only while the text before it is no longer than that offset. The 94
        ' spaces keep later offsets in range, and setting Length to 94 before writing cuts off the
        ' padding pushed past the end.
        o.Insert(0, "5")
        ' The service class code here must match the one written in the batch trailer for the same
        ' batch.
        If _balanceOption = cEnum.DDFileBalanceOption.Balanced Then
          sTemp = "200" ' Service Class Code
        Else
          sTemp = "220" ' Service Class Code
        End If
        o.Insert(1, sTemp)
        ' Company Name
        o.Insert(4, AppState.Company.Name.ToUpper.PadRight(16).Substring(0, 16))
        If _isPayroll Then
          o.Insert(20, "PAYROLL" & New String(" "c, 13))
        Else
          sTemp = AppState.Company.ReadSetting("Direct Deposit", "Discretionary Data", "")
          If sTemp.Trim.Length > 0 Then
            o.Insert(20, sTemp.PadRight(20, " "c))
          End If
        End If
        ' company federal normalized id
        Select Case CByte(AppState.Company.ReadSetting("Direct Deposit", "Company Id Option", CByte(cEnum.CompanyIDOption.SSA__EIN)))
          ' The leading digit (1, 3 or 9) comes from the Company Id Option setting. Dashes,
          ' spaces, commas and periods are removed afterwards. The trailer builds this same value,
          ' and the two must stay identical.
          Case cEnum.CompanyIDOption.SSA__EIN
            sTemp = "1" & AppState.Company.ReadSetting("Federal", "EIN", "")
          Case cEnum.CompanyIDOption.DUNS_Number
            sTemp = "3" & AppState.Company.ReadSetting("Direct Deposit", "Company Id DUNS", "")
          Case cEnum.CompanyIDOption.User_Assigned
            sTemp = "9" & AppState.Company.ReadSetting("Direct Deposit", "Company Id Assigned", "")
        End Select
        sTemp = cGen.FilterString(sTemp, "- ,.")
        o.Insert(40, sTemp)
        ' Standard Entry Class Code
        o.Insert(50, "PPD")
        ' Company Entry Description
        If _isPayroll Then
          sTemp = "PAYROLL   "
        Else
          sTemp = UCase(AppState.Company.ReadSetting("Direct Deposit", "Description INT", "INTEREST  ")).PadRight(10, " "c)
        End If
        o.Insert(53, sTemp)
        ' The pay date as two-digit year, month and day, used for both the descriptive and the
        ' effective entry date.
        sTemp = Format$(dtPayDate(i), "yyMMdd")
        ' Company Descriptive Date
        o.Insert(63, sTemp)
        ' Effective Entry Date
        o.Insert(69, sTemp)
        ' Settlement Date (Julian)
        o.Insert(75, "   ")
        ' Originator Status Code
        o.Insert(78, "1")
        ' Originating DFI Identification
        o.Insert(79, TraceNumberPrefix)

        ' get batch number
        sTemp = BatchNumber.ToString.PadLeft(7, "0"c)
        o.Insert(87, BatchNumber.ToString.PadLeft(7, "0"c))

        ' count this record
        _recordCount += 1

        ' output Batch Header record
        o.Length = 94
        sw.WriteLine(o)

        ' initialize the counters for this batch
        iProcessed = 0
        iNoPermission = 0
        iAlreadyProcessed = 0
        iZeroAmount = 0

        ' initialize Use flag in array for each check/ACH
        For nIdx = 0 To _checkingAccounts.GetUpperBound(0)
          ' Reset for every batch so the offset entries reflect only this pay date's payments.
          _checkingAccounts(nIdx).InUse = False
          _checkingAccounts(nIdx).Amount = Nothing
        Next nIdx


        ' read all Forms 1099-INT ACH transactions for this Pay Date
        conn.CommandText = "SELECT aRc.Id as IdRc, FirstName, MiddleName, LastName, SSAN," & _
          " aPa.IdCkAct, aPaDD.Id as IdPaDD, BankACH, aPaDD.Account, Amount, TransactionCode," & _
          " IsProcessed" & _
          " FROM aRc INNER JOIN (aPa INNER JOIN aPaDD" & _
          " ON aPa.Id = aPaDD.IdPa) ON aRc.Id = aPa.IdRc WHERE aPa.Status = " & cEnum.PayStatus.Active & _
          " AND aPa.PayDate = ?" & _
          " AND aPa.FormType = " & cEnum.FormType.Form1099INT & _
          " ORDER BY aPa.IdCkAct, aRc.ListPosition"
        conn.Parameters.Clear()
        conn.Parameters.Add("?", OleDb.OleDbType.Date).Value = dtPayDate(i)
        ' Rows are loaded into a DataTable first because the same command is reused for the UPDATE
        ' inside the loop. An open reader on it would block that statement.
        da = New OleDb.OleDbDataAdapter
        da.SelectCommand = conn
        dt0 = New DataTable
        da.Fill(dt0)
        conn.Parameters.Clear()

        ' go thru ach for this batch
        For Each dr0 In dt0.Rows

          ' get fields which may be used for control accts and/or detail recs
          nTranCode = CInt(dr0.Item("TransactionCode"))

          ' see if this transaction was already processed
          If CBool(dr0.Item("IsProcessed")) And chkExcludeProcessed.Checked Then
            ' Already-processed rows are skipped only when processed items are excluded; otherwise
            ' they are written again.
            iAlreadyProcessed += 1

          ' skip if amount zero
          ElseIf CDec(dr0.Item("Amount")) = 0 And _
          (nTranCode = cEnum.DDTransactionCode.CheckingDeposit_NoPrenote Or _
          nTranCode = cEnum.DDTransactionCode.SavingsDeposit_NoPrenote Or _
          nTranCode = cEnum.DDTransactionCode.CheckingPrenote Or _
          nTranCode = cEnum.DDTransactionCode.SavingsPrenote) Then
            ' Only these four codes are skipped at zero. A zero amount with any other code is
            ' still written.
            iZeroAmount += 1

          ' Does user have permission to process this Rc?
          ElseIf Not clsCMain.CheckPermissions(_permissions, Recipient.GetPermissions(CInt(dr0.Item("IdRc"))), cEnum.UserPermission.Direct_Deposit) Then
            iNoPermission += 1

          Else
            ' output detail record
            o = New System.Text.StringBuilder(New String(" "c, 94))
            o.Insert(0, "6")
            Select Case nTranCode
              Case cEnum.DDTransactionCode.CheckingDeposit_NoPrenote
                sTemp = "22"
                Exit Select
              Case cEnum.DDTransactionCode.CheckingDeposit_WithPrenote
                sTemp = "23"
                Exit Select
              Case cEnum.DDTransactionCode.SavingsDeposit_NoPrenote
                sTemp = "32"
                Exit Select
              Case cEnum.DDTransactionCode.SavingsDeposit_WithPrenote
                sTemp = "33"
                Exit Select
              Case cEnum.DDTransactionCode.CheckingPrenote
                sTemp = "42"
                Exit Select
              Case cEnum.DDTransactionCode.CheckingWithdrawal_From_WithPrenote
                sTemp = "43"
                Exit Select
              Case cEnum.DDTransactionCode.SavingsPrenote
                sTemp = "52"
                Exit Select
              Case cEnum.DDTransactionCode.SavingsWithdrawal_From_WithPrenote
                sTemp = "53"
                Exit Select
            End Select
            o.Insert(1, sTemp)
            ' Receiving DFI Identification
            o.Insert(3, CStr(dr0.Item("BankACH")))
            ' this goes into the entry hash
            sTemp = CStr(dr0.Item("BankACH")).Substring(0, 8)
            ' The hash adds the first eight digits of the routing number; eight digits always fit
            ' in an Integer. A BankACH shorter than eight characters makes Substring throw.
            _routingHashTotal = _routingHashTotal + CInt(sTemp)
            nHash = nHash + CInt(sTemp)
            ' Rcvr DFI Acct Number
            sTemp = cGen.FilterString(CStr(dr0.Item("Account")), " ")
            If bRemoveDashes Then
              sTemp = cGen.FilterString(sTemp, "-")
            End If
            o.Insert(12, sTemp)
            ' Amount
            nAmount = CDec(dr0.Item("Amount"))
            _creditTotal = _creditTotal + nAmount
            nCreditsInt = nCreditsInt + nAmount
            ' alter amt field to remove ".", right justified, zero filled
            sTemp = Format$(nAmount, "0.00")
            sTemp = cGen.FilterString(sTemp, ".")
            sTemp = sTemp.PadLeft(10, "0"c)
            o.Insert(29, sTemp)
            ' Individual Identification # per NACHA -or- assigned zeros
            If bIncludeSSAN Then
              o.Insert(39, cGen.FilterString(CStr(dr0.Item("SSAN")), "-"))
            Else
              o.Insert(39, New String("0"c, 9))
            End If
            ' Individual Name
            sTemp = cGen.FormatName(cEnum.FormatName.Last_co_FirstName, CStr(dr0.Item("FirstName")), _
                    CStr(dr0.Item("MiddleName")), CStr(dr0.Item("LastName")), "", "")
            o.Insert(54, sTemp.ToUpper)
            ' Discretionary Data
            o.Insert(76, "  ")
            ' Addenda indicator
            o.Insert(78, "0")
            ' Trace Number
            EntrySequence += 1
            nPayments = nPayments + 1
            ' EntrySequence is never reset in this method, so trace numbers keep increasing across
            ' every batch in the file.
            sTemp = TraceNumberPrefix & EntrySequence.ToString.PadLeft(7, "0"c)
            o.Insert(79, sTemp)
            ' get the total number of records processed,
            ' including the header and trailer records
            _recordCount += 1

            ' output detail record
            o.Length = 94
            sw.WriteLine(o)

            ' mark as processed
            iProcessed = iProcessed + 1
            ' Each row is marked as soon as its record is written. Rows written before a later
            ' exception stay marked.
            conn.CommandText = "UPDATE aPaDD SET IsProcessed = 1 WHERE Id = ?"
            conn.Parameters.Add("?", OleDb.OleDbType.Integer).Value = CInt(dr0.Item("IdPaDD"))
            conn.ExecuteNonQuery()
            conn.Parameters.Clear()

            ' update debit record
            For nIdx = 0 To _checkingAccounts.GetUpperBound(0)
              ' Adds this payment to the company account it is drawn on. A payment whose IdCkAct
              ' matches no account entry produces no offset amount.
              If _checkingAccounts(nIdx).Id = CInt(dr0.Item("IdCkAct")) Then
                _checkingAccounts(nIdx).InUse = True
                ' accumulate acct total for this batch
                _checkingAccounts(nIdx).Amount = _checkingAccounts(nIdx).Amount + CDec(dr0.Item("Amount"))
              End If
            Next nIdx
          End If

        Next

        ' end account loop. Output control account detail lines
        For nIdx = 0 To _checkingAccounts.GetUpperBound(0)
          ' offset entry for each control account used
          If _checkingAccounts(nIdx).InUse AndAlso _
              (_balanceOption = cEnum.DDFileBalanceOption.Balanced Or _
              _balanceOption = cEnum.DDFileBalanceOption.Credits) Then
            ' build control detail record
            o = New System.Text.StringBuilder(New String(" "c, 94))
            o.Insert(0, "6")
            Select Case _checkingAccounts(nIdx).TransactionCode
              Case cEnum.DDTransactionCode.CheckingWithdrawal_NoPrenote
                sTemp = "27"
                Exit Select
              Case cEnum.DDTransactionCode.CheckingWithdrawal_WithPrenote
                sTemp = "28"
                Exit Select
              Case cEnum.DDTransactionCode.SavingsWithdrawal_NoPrenote
                sTemp = "37"
                Exit Select
              Case cEnum.DDTransactionCode.SavingsWithdrawal_WithPrenote
                sTemp = "38"
                Exit Select
              Case cEnum.DDTransactionCode.ControlSavings
                sTemp = "47"
                Exit Select
              Case cEnum.DDTransactionCode.ControlChecking
                sTemp = "48"
                Exit Select
            End Select
            o.Insert(1, sTemp)
            ' Receiving DFI Identification
            o.Insert(3, _checkingAccounts(nIdx).BankACH)
            ' this goes into the entry hash
            sTemp = _checkingAccounts(nIdx).BankACH.Substring(0, 8)
            _routingHashTotal = _routingHashTotal + CInt(sTemp)
            nHash = nHash + CInt(sTemp)
            ' Rcvr DFI Acct Number
            sTemp = cGen.FilterString(_checkingAccounts(nIdx).Account, " A")
            If bRemoveDashes Then
              sTemp = cGen.FilterString(sTemp, "-")
            End If
            o.Insert(12, sTemp)
            ' Amount
            If _checkingAccounts(nIdx).TransactionCode = cEnum.DDTransactionCode.CheckingWithdrawal_NoPrenote _
            Or _checkingAccounts(nIdx).TransactionCode = cEnum.DDTransactionCode.SavingsWithdrawal_NoPrenote _
            Or _checkingAccounts(nIdx).TransactionCode = cEnum.DDTransactionCode.ControlSavings Then
              ' Only these codes carry the account's batch total. Offset entries with the other
              ' codes, and all offset entries under the Credits option, are written with a zero
              ' amount. They still count as entries and still add to the hash.
              nAmount = _checkingAccounts(nIdx).Amount
            Else
              nAmount = Nothing
            End If
            ' if user wanted credits only, then don't accumulate control for debits
            If _balanceOption = cEnum.DDFileBalanceOption.Credits Then
              nAmount = Nothing
            End If
            ' A Nothing amount is zero for a Decimal, so zero-amount offsets leave the debit
            ' totals unchanged.
            _debitTotal = _debitTotal + nAmount
            nDebitsInt = nDebitsInt + nAmount
            ' alter amt field to remove ".", right justified, zero filled
            sTemp = Format$(nAmount, "0.00")
            sTemp = cGen.FilterString(sTemp, ".")
            sTemp = sTemp.PadLeft(10, "0"c)
            o.Insert(29, sTemp)
            ' Individual Identification = company EIN
            sTemp = AppState.Company.ReadSetting("Federal", "EIN", "")
            o.Insert(39, cGen.FilterString(sTemp, "-"))
            ' Individual Name
            o.Insert(54, AppState.Company.Name.ToUpper)
            ' Discretionary Data
            o.Insert(76, "  ")
            ' Addenda indicator
            o.Insert(78, "0")
            ' Trace Number
            EntrySequence += 1
            ' The entry count in the trailer includes the offset entries as well as the recipient
            ' payments.
            nPayments = nPayments + 1
            sTemp = TraceNumberPrefix & EntrySequence.ToString.PadLeft(7, "0"c)
            o.Insert(79, sTemp)
            ' get the total number of records processed,
            ' including the header and trailer records
            _recordCount += 1

            ' output detail record
            o.Length = 94
            sw.WriteLine(o)
          End If
        Next nIdx


        ' build Batch Trailer record
        o = New System.Text.StringBuilder(New String(" "c, 94))
        o.Insert(0, "8")
        If _balanceOption = cEnum.DDFileBalanceOption.Balanced Then
          sTemp = "200" ' Service Class Code
        Else
          sTemp = "220" ' Service Class Code
        End If
        o.Insert(1, sTemp)
        ' Entry/Addenda Count
        o.Insert(4, nPayments.ToString.PadLeft(6, "0"c))
        ' Entry Hash
        sTemp = nHash.ToString.PadLeft(10, "0"c)
        ' get rid of overflow
        sTemp = sTemp.Substring(sTemp.Length - 10)
        ' Keeps only the rightmost ten digits. Example: a sum of 12345678901 is written as
        ' "2345678901". nHash is a Decimal, so the running sum itself does not overflow.
        o.Insert(10, sTemp)
        ' convert totals to strings -- make strings into numbers
        ' rid amts of all characters but numbers
        ' right justify strings, zero fill
        ' Total Debit Entry
        sTemp = Format$(nDebitsInt, "0.00")
        sTemp = cGen.FilterString(sTemp, ".")
        sTemp = sTemp.PadLeft(12, "0"c)
        ' Twelve digits with the decimal point removed. Example: 1500.00 becomes "000000150000".
        o.Insert(20, sTemp)
        ' Total Credit Entry
        sTemp = Format$(nCreditsInt, "0.00")
        sTemp = cGen.FilterString(sTemp, ".")
        sTemp = sTemp.PadLeft(12, "0"c)
        o.Insert(32, sTemp)
        ' Company Identification; add ABA "1" to EIN
        Select Case CByte(AppState.Company.ReadSetting("Direct Deposit", "Company Id Option", CByte(cEnum.CompanyIDOption.SSA__EIN)))
          Case cEnum.CompanyIDOption.SSA__EIN
            sTemp = "1" & AppState.Company.ReadSetting("Federal", "EIN", "")
          Case cEnum.CompanyIDOption.DUNS_Number
            sTemp = "3" & AppState.Company.ReadSetting("Direct Deposit", "Company Id DUNS", "")
          Case cEnum.CompanyIDOption.User_Assigned
            sTemp = "9" & AppState.Company.ReadSetting("Direct Deposit", "Company Id Assigned", "")
        End Select
        sTemp = cGen.FilterString(sTemp, "- ,.")
        o.Insert(44, sTemp)
        ' Reserved
        o.Insert(54, New String(" "c, 25))
        ' Originating DFI Identification
        o.Insert(79, TraceNumberPrefix)
        ' get batch number
        o.Insert(87, BatchNumber.ToString.PadLeft(7, "0"c))

        ' increment # records by 1 so that the same # is not used again
        _recordCount += 1

        ' output Batch Trailer record
        o.Length = 94
        ' _recordCount now includes this batch's header, every detail and offset entry, and this
        ' trailer.
        sw.WriteLine(o)


        ' build array of processing messages
        _messageCount += 1
        ReDim Preserve _messages(_messageCount)
        _messages(_messageCount) = vbTab & "Total Form 1099-INT items processed: " & iProcessed

        ' send total of items skipped because they were already processed
        If iAlreadyProcessed > 0 Then
          _messageCount += 1
          ReDim Preserve _messages(_messageCount)
          _messages(_messageCount) = vbTab & "Total Form 1099-INT items skipped because they were already processed: " & iAlreadyProcessed
        End If

        ' any records skipped due to zero amount?
        If iZeroAmount > 0 Then
          _messageCount += 1
          ReDim Preserve _messages(_messageCount)
          _messages(_messageCount) = vbTab & "Total Form 1099-INT items skipped because the amount is zero: " & iZeroAmount
        End If

        ' any Form 1099-INT Rc's skipped due to permissions?
        If CInt(AppState.Program.GetSetting("Program", "Authorization", 1)) = 3 Then
          ' Items without permission are always counted and always left unwritten and unmarked.
          ' They are reported only when the Authorization setting is 3.
          If iNoPermission > 0 Then
            _messageCount += 1
            ReDim Preserve _messages(_messageCount)
            _messages(_messageCount) = vbTab & "Total Form 1099-INT items skipped because you don't have permission: " & iNoPermission
          End If
        End If

      Next

      ' ready to go
      FileGenerated = True
    End If
  End Sub

End Class
End Namespace
