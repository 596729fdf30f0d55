' Builds one 94-character-record ACH file for one or more companies and then shows a processing
' log. It first gathers the company ids: either the open company, or every included, active
' company under the current originator. It resets the shared batch, entry, hash and amount
' counters, writes an optional verbatim header file and the file header record, and then opens
' each company in turn. For each company it loads the checking accounts and settings and runs the
' entry writers in a fixed order. It then writes the file control record from the accumulated
' counters and pads the output with all-'9' lines to a multiple of ten records. The original
' company is reopened, and the collected messages feed the log report.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Namespace RenbeTix
Partial Public Class frmDDProcess
	Inherits System.Windows.Forms.Form

    Private Sub ProcessDirectDeposits()
        Dim cmd As OleDb.OleDbCommand
        Dim reader As OleDb.OleDbDataReader
        Dim acctIndex As Integer
        Dim openResult As RenbeTix.Support.cEnum.OpenCoResults
        Dim blockCount As Integer
        Dim index As Integer
        Dim companyIds() As Integer = Nothing
        Dim originalCompanyId As Integer
        Dim headerReader As System.IO.StreamReader
        Dim writer As System.IO.StreamWriter = Nothing

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        cmd = New OleDb.OleDbCommand
        Dim record As System.Text.StringBuilder
        Dim lineText As String
        Dim report As Reports.ProcessingLogReport

        ' In single-company mode only the currently open company is processed, so the array holds
        ' exactly one id and index ends at 0.
        If _coOption = RenbeTix.Support.cEnum.DDCoOption.SingleCompany Then
            index = 0
            ReDim companyIds(index)
            companyIds(index) = Reports.AppState.Company.Id
        Else
            Reports.AppState.Program.Connection.Open()
            cmd.Connection = Reports.AppState.Program.Connection
            With cmd
                ' Only companies tied to this originator, with DDInclude set and Status 1, are
                ' taken, in list order. If none match, index stays -1 and all file writing below
                ' is skipped.
                .CommandText = "SELECT Id FROM aCompany WHERE IdDDOriginator = " & _organization.Id & " AND DDInclude <> 0 AND Status = " & 1 & " ORDER BY ListPosition"
            End With
            reader = cmd.ExecuteReader()
            index = -1
            Do While reader.Read()
                index += 1
                ReDim Preserve companyIds(index)
                companyIds(index) = CInt(reader("Id"))
            Loop
            reader.Close()
            Reports.AppState.Program.Connection.Close()
        End If

        _startDate = dtpBeginning.Value
        _endDate = dtpEnding.Value

        ' _messageCount is the index of the last message, not a count. Each append increments it
        ' and grows the array by one, so the first two entries are the originator name and the
        ' date range.
        _messageCount = 0
        ReDim _messages(_messageCount)
        _messages(_messageCount) = _organization.OriginatorName
        _messageCount += 1
        ReDim Preserve _messages(_messageCount)
        _messages(_messageCount) = Format(_startDate, "MM/dd/yyyy") & " to " & Format(_endDate, "MM/dd/yyyy")

        If index > -1 Then
            BatchNumber = 0
            _recordCount = 0
            EntrySequence = 0
            AddendaCount = 0
            _routingHashTotal = 0
            _creditTotal = 0
            _debitTotal = 0

            ' Shorter values are replaced with eight zeros so that the Substring below cannot
            ' throw. The trace prefix is always the first eight characters.
            If _organization.OriginatorACH.Length < 8 Then
                _organization.OriginatorACH = "00000000"
            End If
            TraceNumberPrefix = _organization.OriginatorACH.Substring(0, 8)

            Try
                ' The StreamWriter path constructor creates or overwrites the file, so each run
                ' replaces any earlier output.
                writer = New System.IO.StreamWriter(_organization.DDFileSpec)
                _messageCount += 1
                ReDim Preserve _messages(_messageCount)
                _messages(_messageCount) = "File Specification: " & _organization.DDFileSpec

                ' The header file is copied line for line ahead of the ACH records. If it cannot
                ' be read, only a warning is logged and processing goes on.
                If _organization.UseHeaderFile Then
                    Try
                        headerReader = New System.IO.StreamReader(_organization.HeaderFileSpec)
                        Do While headerReader.Peek() > -1
                            lineText = headerReader.ReadLine()
                            writer.WriteLine(lineText)
                        Loop
                        _messageCount += 1
                        ReDim Preserve _messages(_messageCount)
                        _messages(_messageCount) = "Header File Added: " & _organization.HeaderFileSpec
                    Catch headerEx As Exception
                        _messageCount += 1
                        ReDim Preserve _messages(_messageCount)
                        _messages(_messageCount) = "WARNING - Header File Could Not Be Opened: " & _organization.HeaderFileSpec
                    End Try
                End If

                'file header record
                record = New System.Text.StringBuilder(New String(" "c, 94))
                ' Each Insert shifts the padding spaces to the right rather than overwriting them.
                ' A field shorter than its slot is therefore followed by leftover spaces, a longer
                ' one pushes every later field right, and setting Length to 94 cuts off the
                ' surplus at the end.
                record.Insert(0, "1")
                record.Insert(1, "01")
                record.Insert(3, " " & _organization.DestinationACH)
                ' The originator field is the ACH id or the FEIN, after FilterString with "- .,",
                ' combined with a one-character space or digit prefix or suffix chosen by
                ' OriginatorOption. Unknown options fall back to the ACH form.
                Select Case _organization.OriginatorOption
                    Case RenbeTix.Support.cEnum.DDOriginatorOption.OriginatorACH
                        lineText = " " & RenbeTix.Support.cGen.FilterString(_organization.OriginatorACH, "- .,")
                    Case RenbeTix.Support.cEnum.DDOriginatorOption.FEINTrailingSpace
                        lineText = RenbeTix.Support.cGen.FilterString(_organization.OriginatorFEIN, "- .,") & " "
                    Case RenbeTix.Support.cEnum.DDOriginatorOption.FEINPrefix1
                        lineText = "1" & RenbeTix.Support.cGen.FilterString(_organization.OriginatorFEIN, "- .,")
                    Case RenbeTix.Support.cEnum.DDOriginatorOption.FEINPrefix2
                        lineText = "2" & RenbeTix.Support.cGen.FilterString(_organization.OriginatorFEIN, "- .,")
                    Case RenbeTix.Support.cEnum.DDOriginatorOption.FEINLeadingSpace
                        lineText = " " & RenbeTix.Support.cGen.FilterString(_organization.OriginatorFEIN, "- .,")
                    Case RenbeTix.Support.cEnum.DDOriginatorOption.FEINPrefix9
                        lineText = "9" & RenbeTix.Support.cGen.FilterString(_organization.OriginatorFEIN, "- .,")
                    Case Else
                        lineText = " " & RenbeTix.Support.cGen.FilterString(_organization.OriginatorACH, "- .,")
                End Select
                record.Insert(13, lineText)
                ' The picker's sentinel minimum date means no date was chosen, so today's date is
                ' written as yyMMdd instead.
                If dtpDate.Value <> #1/1/1753# Then
                    lineText = Format(dtpDate.Value, "yyMMdd")
                Else
                    lineText = Format(Today, "yyMMdd")
                End If
                record.Insert(23, lineText)
                lineText = txtTime.Text
                ' The time must look like "HH:mm"; anything not five characters long is replaced
                ' by the current time. For "09:45", Substring(0,2) gives "09" and Substring(3,2)
                ' gives "45", which skips the colon.
                If lineText.Length <> 5 Then
                    lineText = Format(Now, "HH:mm")
                End If
                record.Insert(29, lineText.Substring(0, 2))
                record.Insert(31, lineText.Substring(3, 2))
                ' A single character is expected here. Longer text shifts the fixed "094", "10"
                ' and "1" fields that follow it.
                record.Insert(33, txtId.Text.ToUpper())
                record.Insert(34, "094")
                record.Insert(37, "10")
                record.Insert(39, "1")
                record.Insert(40, _organization.DestinationName.ToUpper())
                record.Insert(63, _organization.OriginatorName.ToUpper())
                record.Insert(86, New String(" "c, 8))
                _recordCount += 1
                record.Length = 94
                writer.WriteLine(record)

                ' OpenCompany switches Reports.AppState.Company, so the starting company is saved
                ' and reopened after the loop.
                originalCompanyId = Reports.AppState.Company.Id
                For index = 0 To companyIds.GetUpperBound(0)
                    _messageCount += 1
                    ReDim Preserve _messages(_messageCount)
                    _messages(_messageCount) = ""
                    _messageCount += 1
                    ReDim Preserve _messages(_messageCount)
                    _messages(_messageCount) = Reports.CompanyData.GetCompanyName(companyIds(index), Reports.AppState.Program.Connection)

                    _permissions = New RenbeTix.Common.cPermissions(Reports.AppState.Program.Connection, companyIds(index), Reports.AppState.User.Id)
                    openResult = clsCMain.OpenCompany(RenbeTix.Support.cEnum.OpenCoCaller.DirectDeposit, companyIds(index), "")
                    ' Only a successful or already-open result moves on to the company's own
                    ' connection. Every other result logs a reason instead.
                    If openResult = RenbeTix.Support.cEnum.OpenCoResults.AlreadyOpen Or openResult = RenbeTix.Support.cEnum.OpenCoResults.Opened Then
                        cmd.Connection = Reports.AppState.Company.Connection
                        cmd.CommandText = "SELECT Id, BankACH, Account, TransactionCode FROM aCkAct WHERE Status = " & 1 & " ORDER BY ListPosition"
                        reader = cmd.ExecuteReader()
                        acctIndex = -1
                        Do While reader.Read()
                            ' Account Id 1 is never loaded into _checkingAccounts. The array is
                            ' rebuilt for each company, starting again from index 0.
                            If CInt(reader("Id")) <> 1 Then
                                acctIndex += 1
                                ReDim Preserve _checkingAccounts(acctIndex)
                                _checkingAccounts(acctIndex).InUse = False
                                _checkingAccounts(acctIndex).Id = CInt(reader("Id"))
                                ' Routing numbers are left-padded to nine digits, for example
                                ' "12345" becomes "000012345".
                                _checkingAccounts(acctIndex).BankACH = CStr(reader("BankACH")).PadLeft(9, "0"c)
                                _checkingAccounts(acctIndex).Account = CStr(reader("Account"))
                                _checkingAccounts(acctIndex).TransactionCode = CType(CInt(reader("TransactionCode")), RenbeTix.Support.cEnum.DDTransactionCode)
                                _checkingAccounts(acctIndex).Amount = 0
                            End If
                        Loop
                        reader.Close()

                        ' Without a stored setting, the balance option defaults to Balanced and
                        ' the intercept format defaults to off.
                        _balanceOption = CType(CByte(Reports.AppState.Company.GetSetting("Direct Deposit", "File Balance Option", CStr(RenbeTix.Support.cEnum.DDFileBalanceOption.Balanced))), RenbeTix.Support.cEnum.DDFileBalanceOption)
                        _isPayroll = CBool(Reports.AppState.Company.GetSetting("Direct Deposit", "Format for Intercept", "0"))
                        ' Cleared before the writers run, so that the check below reflects only
                        ' this company's calls.
                        FileGenerated = False

                        ' The writers share cmd, now bound to the company connection, and the
                        ' single writer. The file control record reads the batch, entry, addenda,
                        ' hash and amount counters, which are reset only once before the loop, so
                        ' they accumulate across all companies.
                        WriteFileEntries(cmd, writer)
                        WriteDirectDepositFile(cmd, writer)
                        WriteForm1099IntFile(cmd, writer)
                        WriteForm1099REntries(cmd, writer)
                        WriteDirectDepositFile(cmd, RenbeTix.Support.cEnum.DDEntryClassType.CCD, writer)
                        WriteDirectDepositFile(cmd, RenbeTix.Support.cEnum.DDEntryClassType.PPD, writer)
                        WriteTaxDepositFile(cmd, writer)
                        CreateDDFile(cmd, writer)

                        If Not FileGenerated Then
                            _messageCount += 1
                            ReDim Preserve _messages(_messageCount)
                            _messages(_messageCount) = vbTab & "There were no direct deposit items found for this company."
                        End If
                    Else
                        Select Case openResult
                            Case RenbeTix.Support.cEnum.OpenCoResults.NoPermission
                                lineText = "No Permission"
                            Case RenbeTix.Support.cEnum.OpenCoResults.BadPassword
                                lineText = "Bad Password"
                            Case Else
                                lineText = "Open Failed"
                        End Select
                        If Not FileGenerated Then
                            _messageCount += 1
                            ReDim Preserve _messages(_messageCount)
                            _messages(_messageCount) = vbTab & lineText
                        End If
                    End If
                Next

                'file control record
                record = New System.Text.StringBuilder(New String(" "c, 94))
                ' The file control record is written once, after all companies, so its counts and
                ' totals cover the whole file.
                record.Insert(0, "9")
                record.Insert(1, BatchNumber.ToString().PadLeft(6, "0"c))
                ' The control record itself has not been counted yet, so Int(n/10)+1 equals the
                ' block count including it. For example, 19 records give 2 blocks and 20 records
                ' give 3.
                blockCount = CInt(Int(_recordCount / 10) + 1)
                record.Insert(7, blockCount.ToString().PadLeft(6, "0"c))
                record.Insert(13, (EntrySequence + AddendaCount).ToString().PadLeft(8, "0"c))
                ' The routing hash keeps only its rightmost ten digits, so 12345678901 is written
                ' as "2345678901".
                lineText = _routingHashTotal.ToString().PadLeft(10, "0"c)
                lineText = lineText.Substring(lineText.Length - 10)
                record.Insert(21, lineText)
                ' Amounts are formatted with two decimals, for example 1234.5 becomes "1234.50".
                ' The result is filtered on "." and left-padded with zeros to twelve characters.
                lineText = Format(_debitTotal, "0.00")
                lineText = RenbeTix.Support.cGen.FilterString(lineText, ".")
                lineText = lineText.PadLeft(12, "0"c)
                record.Insert(31, lineText)
                lineText = Format(_creditTotal, "0.00")
                lineText = RenbeTix.Support.cGen.FilterString(lineText, ".")
                lineText = lineText.PadLeft(12, "0"c)
                record.Insert(43, lineText)
                record.Insert(55, New String(" "c, 39))
                _recordCount += 1
                record.Length = 94
                writer.WriteLine(record)

                'pad the file to a full block
                _recordCount = 10 - _recordCount Mod 10
                ' _recordCount is reused here as the number of filler lines. With 23 records, 10 -
                ' 3 gives 7 lines, while an exact multiple such as 30 gives 10, which is reset to
                ' 0 so that no full block of filler is added.
                If _recordCount = 10 Then
                    _recordCount = 0
                End If
                ' acctIndex is reused only as the loop counter, and each filler line is 94 '9'
                ' characters.
                For acctIndex = 1 To _recordCount
                    record = New System.Text.StringBuilder(New String("9"c, 94))
                    writer.WriteLine(record)
                Next
                writer.Close()

                ' The DirectDepositDone caller reopens the company that was active before
                ' processing.
                clsCMain.OpenCompany(RenbeTix.Support.cEnum.OpenCoCaller.DirectDepositDone, originalCompanyId, "")
                ' The form is pushed onto FormStack before the log report is generated from the
                ' collected messages.
                Reports.AppState.FormStack.Push(Me)
                report = New Reports.ProcessingLogReport(_messages)
                report.GenerateReport()
            Catch ioEx As System.IO.IOException
                ' Any IOException raised inside the block, not only one from opening the output
                ' file, ends up in this drive-not-ready message.
                lineText = "The file could not be opened.  This could be because there is no disk " & vbCrLf
                lineText &= "in the drive or because the disk is write protected.  " & vbCrLf
                lineText &= "Check the drive and try again." & vbCrLf & vbCrLf
                lineText = lineText & "File: " & _organization.DDFileSpec
                MessageBox.Show(lineText, "Drive Not Ready", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Catch exc As Exception
                ' The writer may still be Nothing if the failure came before it was created, hence
                ' the check before closing it.
                If writer IsNot Nothing Then
                    writer.Close()
                End If
                MessageBox.Show(exc.ToString())
            End Try
        End If

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

End Class
End Namespace
