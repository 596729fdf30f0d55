' Writes deduction payments as ACH batches into a direct deposit file, and handles the form's
' browse, help and review buttons. CreateDDFile first collects the distinct posted deduction pay
' dates in the form's date range. For each date it writes a batch header, one entry per eligible
' payment with an optional addenda record, optional offsetting entries per checking account, and a
' batch control record. Along the way it adds to counters kept on the form: BatchNumber,
' EntrySequence, AddendaCount, _recordCount, _routingHashTotal, _creditTotal and _debitTotal.
' ValidateAndOpenFile checks an existing file's record lengths and batch descriptors before
' passing its text to the intercept logon form.
Option Strict On
Imports RenbeTix.Support
Imports RenbeTix.Common
Imports VB = Microsoft.VisualBasic
Imports System.Text
Namespace RenbeTix
Partial Public Class frmDDProcess
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Cmd is reused for every query and update here, so it must already have an open connection.
	''' The form-level totals are only added to, never reset, so they accumulate across every batch
	''' written to the same file.
	''' </summary>
	Private Sub CreateDDFile(ByVal Cmd As System.Data.OleDb.OleDbCommand, ByVal DDWriter As System.IO.StreamWriter)
		Dim i, j, k As Integer
		Dim bAddRec As Boolean
		Dim DataAdapter As System.Data.OleDb.OleDbDataAdapter
		Dim DataReader As System.Data.OleDb.OleDbDataReader
		Dim RelatedInfo As String
		Dim dtPayDates() As Date
        Dim bRemoveDashes As Boolean = True
		Dim dRecAmount, dBatchHash As Decimal
        Dim dBatchCredits, dBatchDebits As Decimal
        Dim TxnCode As cEnum.DDTransactionCode
		Dim drAct As DataRow
		Dim dtAct As DataTable
		Dim aRecord As System.Text.StringBuilder
		Dim idx, idxPayDates As Integer
		Dim iNoPermission, iBatchEntries, iBatchAddenda As Integer
		Dim Id As String
		Dim sCmd2 As String = ""
		Dim aCmd1() As String

		' The setting defaults to "1", so dashes are stripped from account numbers unless the
		' company turns this off.
		bRemoveDashes = CBool(Reports.AppState.Company.GetOrganizationProperty("Direct Deposit", "Remove Dashes", "1"))

		' The date query is built only when Include Payment is checked. Otherwise sCmd2 stays
		' empty, no dates are found, nothing is written and FileGenerated is left untouched.
		If chkIncludePayment.Checked Then
			aCmd1 = New String() {"SELECT DISTINCT DateOfPayment AS PayDate FROM aCoDpo", _
                                    " INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo", _
                                    " WHERE DateOfPayment BETWEEN ? AND ?", _
                                    " AND aPmt.Status = ", CStr(cEnum.ePmtStatus.stPosted), _
                                    " AND TaxDed = ", CStr(cEnum.eCoDpoType.ddDeduction), _
                                    " AND aPmt.DDIsActive <> 0 "}
			sCmd2 = String.Concat(aCmd1)
			' This limits the dates to those that still have unprocessed payments. Processed rows
			' on those dates are still counted and skipped in the row loop.
			If chkExcludeProcessed.Checked Then
				sCmd2 += "AND DDIsProcessed = 0 "
			End If
		End If

		' idxPayDates holds the last filled index of dtPayDates, so -1 means no pay dates were
		' found.
		idxPayDates = -1
		If sCmd2.Trim <> "" Then
			Cmd.CommandText = sCmd2
			Cmd.Parameters.Clear()
			' OleDb parameters are bound by position, so they must be added in the same order as
			' the ? markers; the names are not used for matching.
			Cmd.Parameters.Add("@BegDate", System.Data.OleDb.OleDbType.Date).Value = Me._startDate
			Cmd.Parameters.Add("@EndDate", System.Data.OleDb.OleDbType.Date).Value = Me._endDate
			DataReader = Cmd.ExecuteReader
			While DataReader.Read
				idxPayDates = idxPayDates + 1
				' The array grows by one element for each row returned.
				ReDim Preserve dtPayDates(idxPayDates)
				dtPayDates(idxPayDates) = CType(DataReader.Item("PayDate"), Date)
			End While
			DataReader.Close()
			Cmd.Parameters.Clear()
		End If

		If idxPayDates > -1 Then
			' Each distinct pay date becomes its own batch, and idxPayDates is reused as the loop
			' index.
			For idxPayDates = 0 To dtPayDates.GetUpperBound(0)
				_messageCount += 1
				ReDim Preserve _messages(_messageCount)
				_messages(_messageCount) = "     Deduction payment data: " & Format(dtPayDates(idxPayDates), Reports.AppState.Company.DateFormat)

				' BatchNumber is incremented before the header is built, so the header and the
				' control record of this batch carry the same number.
				BatchNumber = BatchNumber + 1
				iBatchEntries = 0
				iBatchAddenda = 0
				dBatchHash = 0
				dBatchDebits = 0
				dBatchCredits = 0

				' Each record starts as 94 spaces, and every field is inserted at its column. The
				' inserted text pushes the padding to the right, so a skipped field leaves its
				' columns blank. Setting Length to 94 before writing trims the displaced padding.
				aRecord = New System.Text.StringBuilder(New String(CChar(" "), 94))
				' A "5" marks a batch header. The service class is 200 when the balance option is
				' totals and 220 otherwise, and the control record repeats the same rule.
				aRecord.Insert(0, "5")
                If _balanceOption = cEnum.DDFileBalanceOption.ebalTotals Then
                    Id = "200"
                Else
                    Id = "220"
                End If
				aRecord.Insert(1, Id)
				' The company name is padded and then cut to exactly 16 characters, so "Acme"
				' becomes "ACME" followed by 12 spaces.
				aRecord.Insert(4, Reports.AppState.Company.Name.ToUpper.PadRight(16).Substring(0, 16))

				If _isPayroll Then
					aRecord.Insert(20, "VENDORPYMT" & New String(CChar(" "), 10))
				Else
					' When the discretionary data is blank, nothing is inserted and the field
					' stays as spaces.
					Id = Reports.AppState.Company.GetOrganizationProperty("Direct Deposit", "Discretionary Data", "")
					If Id.Trim.Length > 0 Then
						aRecord.Insert(20, Id.PadRight(20, CChar(" ")))
					End If
				End If

				' The Company Id Option setting (default 1) chooses which identifier fills the
				' company id field and which one-character prefix goes in front of it.
				Select Case CByte(Reports.AppState.Company.GetOrganizationProperty("Direct Deposit", "Company Id Option", CStr(CByte(1))))
					Case 1
						Id = "1" & Reports.AppState.Company.GetOrganizationProperty("Federal", "EIN", "")
					Case 2
						Id = "3" & Reports.AppState.Company.GetOrganizationProperty("Direct Deposit", "Company Id DUNS", "")
					Case 3
						Id = "9" & Reports.AppState.Company.GetOrganizationProperty("Direct Deposit", "Company Id Assigned", "")
				End Select
				Id = cGen.FilterString(Id, "- ,.")
				aRecord.Insert(40, Id)

				' Payroll runs always use CCD. Otherwise the Entry Class Ded setting chooses, and
				' any value other than CCD gives PPD.
				If _isPayroll Or Reports.AppState.Company.GetOrganizationProperty("Direct Deposit", "Entry Class Ded", "PPD") = "CCD" Then
					aRecord.Insert(50, "CCD")
				Else
					aRecord.Insert(50, "PPD")
				End If

				If _isPayroll Then
					Id = "VENDORPYMT"
				Else
					Id = UCase(Reports.AppState.Company.GetOrganizationProperty("Direct Deposit", "Description Ded", "PAYMENT   ")).PadRight(10, CChar(" "))
				End If

				aRecord.Insert(53, Id)
				' The pay date is formatted as yyMMdd and written into both date fields of the
				' header.
				Id = Format(dtPayDates(idxPayDates), "yyMMdd")
				aRecord.Insert(63, Id)
				aRecord.Insert(69, Id)
				aRecord.Insert(75, "   ")
				aRecord.Insert(78, "1")
				aRecord.Insert(79, TraceNumberPrefix)
                Id = BatchNumber.ToString.PadLeft(7, CChar("0"))
				' The batch number is zero-padded to seven digits, so 12 becomes "0000012".
				aRecord.Insert(87, BatchNumber.ToString.PadLeft(7, CChar("0")))
				_recordCount = _recordCount + 1
				aRecord.Length = 94
                DDWriter.WriteLine(aRecord.ToString)

				' idx counts the entries written for this date. j counts rows skipped as already
				' processed, k counts zero-amount rows and iNoPermission counts permission skips.
				idx = 0
				iNoPermission = 0
                j = 0
                k = 0
				' The per-account accumulators are reset for each batch, so the offset entries
				' reflect only this date's payments.
				For i = 0 To Me._checkingAccounts.GetUpperBound(0)
					_checkingAccounts(i).InUse = False
					_checkingAccounts(i).Amount = 0
				Next

                ' Rows are ordered by IdCkAct and then ListPosition, which fixes the order of the
                ' entry records in the file.
                Cmd.CommandText = "SELECT  aCoDpo.Payee, aCoDpo.DDIdNumber, " & _
                                "aCoDpo.DDUseAddenda, aCoDpo.DDRelatedInfo, " & _
                                "aPmt.Id as IdPmt, aPmt.IdCkAct, aPmt.DDBankACH, " & _
                                "aPmt.DDAccount, aPmt.DDAmount, aPmt.DDTransactionCode, " & _
                                "aPmt.DDIsProcessed " & _
                                "FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
                                "WHERE aPmt.Status = " & CStr(cEnum.ePmtStatus.stPosted) & _
                                " AND aCoDpo.TaxDed = " & CStr(cEnum.eCoDpoType.ddDeduction) & _
                                " AND aPmt.DDIsActive <> 0 " & _
                                "AND aPmt.DateOfPayment = ? " & _
                                "ORDER BY aPmt.IdCkAct, aCoDpo.ListPosition"
				Cmd.Parameters.Clear()
				Cmd.Parameters.Add("@PayDate", System.Data.OleDb.OleDbType.Date).Value = dtPayDates(idxPayDates)

				DataAdapter = New System.Data.OleDb.OleDbDataAdapter
				DataAdapter.SelectCommand = Cmd
				dtAct = New DataTable
				' Loading the rows into a DataTable frees Cmd to run the per-row UPDATE while the
				' rows are iterated.
				DataAdapter.Fill(dtAct)
				Cmd.Parameters.Clear()

				For Each drAct In dtAct.Rows
					RelatedInfo = CStr(drAct.Item("DDRelatedInfo")).Trim.ToUpper
					' An addenda record follows only when the payee uses addenda and has non-blank
					' related info.
					If CBool(drAct.Item("DDUseAddenda")) And RelatedInfo.Length > 0 Then
						bAddRec = True
					Else
						bAddRec = False
					End If
                    TxnCode = CType(drAct.Item("DDTransactionCode"), cEnum.DDTransactionCode)

					' Skip checks are made in order: already processed (only when Exclude
					' Processed is checked), then zero amount, then permission. The zero-amount
					' skip covers only the four deposit and credit codes, so zero-amount prenotes
					' are still written. A row is refused for permission only when both
					' permissions are unchecked.
					If CBool(drAct.Item("DDIsProcessed")) And chkExcludeProcessed.Checked Then
						j = j + 1
					ElseIf CDec(drAct.Item("DDAmount")) = 0 And _
                    (TxnCode = cEnum.DDTransactionCode.ddSavingsDeposit Or _
                    TxnCode = cEnum.DDTransactionCode.ddCheckingDeposit Or _
                    TxnCode = cEnum.DDTransactionCode.ddSavingsPayrollCredit Or _
                    TxnCode = cEnum.DDTransactionCode.ddCheckingPayrollCredit) Then
						k = k + 1
					ElseIf Not _permissions.Checked(cEnum.UserPermission.ebtnDirectDeposit) And _
                    Not _permissions.Checked(cEnum.UserPermission.ebtnDDPayroll) Then
						iNoPermission = iNoPermission + 1
					Else
						aRecord = New System.Text.StringBuilder(New String(CChar(" "), 94))
						aRecord.Insert(0, "6")

						' Each deposit or payroll credit code, and its prenote variant, maps to
						' its two-digit ACH transaction code.
						Select Case TxnCode
                            Case cEnum.DDTransactionCode.ddSavingsDeposit
                                Id = "22"
                            Case cEnum.DDTransactionCode.ddSavingsDepositPrenote
                                Id = "23"
                            Case cEnum.DDTransactionCode.ddCheckingDeposit
                                Id = "32"
                            Case cEnum.DDTransactionCode.ddCheckingDepositPrenote
                                Id = "33"
                            Case cEnum.DDTransactionCode.ddSavingsPayrollCredit
                                Id = "42"
                            Case cEnum.DDTransactionCode.ddSavingsPayrollCreditPrenote
                                Id = "43"
                            Case cEnum.DDTransactionCode.ddCheckingPayrollCredit
                                Id = "52"
                            Case cEnum.DDTransactionCode.ddCheckingPayrollCreditPrenote
                                Id = "53"
						End Select
						aRecord.Insert(1, Id)
						aRecord.Insert(3, CStr(drAct.Item("DDBankACH")))

						' Only the first eight routing digits enter the file and batch hashes, so
						' "123456789" adds 12345678.
						Id = CStr(drAct.Item("DDBankACH")).Substring(0, 8)
						Me._routingHashTotal = Me._routingHashTotal + CInt(Id)
						dBatchHash = dBatchHash + CInt(Id)

                        ' Spaces are always removed from the account, and dashes are removed too
                        ' when bRemoveDashes is set.
                        Id = cGen.FilterString(CStr(drAct.Item("DDAccount")), " ")
						If bRemoveDashes Then
							Id = cGen.FilterString(Id, "-")
						End If
						aRecord.Insert(12, Id)

						' Every written entry counts as a credit in both the batch and file
						' totals, whatever its transaction code.
						dRecAmount = CDec(drAct.Item("DDAmount"))
						Me._creditTotal = Me._creditTotal + dRecAmount
						dBatchCredits = dBatchCredits + dRecAmount
                        ' Worked example: 12.34 formats as "12.34". With the period filtered out
                        ' and the value padded, the field becomes "0000001234".
                        Id = Format(dRecAmount, "0.00")
                        Id = cGen.FilterString(Id, ".")
                        Id = Id.PadLeft(10, CChar("0"))

                        aRecord.Insert(29, Id)
						' The payee's DDIdNumber is written with its dashes filtered out.
						aRecord.Insert(39, cGen.FilterString(CStr(drAct.Item("DDIdNumber")), "-"))

						Id = CStr(drAct.Item("Payee"))
						aRecord.Insert(54, Id.ToUpper)
						aRecord.Insert(76, "  ")

						' This addenda indicator must agree with whether a type 7 record follows
						' this entry.
						If bAddRec Then
							aRecord.Insert(78, "1")
						Else
							aRecord.Insert(78, "0")
						End If

						' EntrySequence runs across the whole file. The trace number is
						' TraceNumberPrefix plus the seven-digit sequence, and the addenda repeats
						' that sequence so the two records match.
						EntrySequence = EntrySequence + 1
						iBatchEntries = iBatchEntries + 1
						Id = TraceNumberPrefix & EntrySequence.ToString.PadLeft(7, CChar("0"))
                        aRecord.Insert(79, Id)
						_recordCount = _recordCount + 1
						aRecord.Length = 94

                        DDWriter.WriteLine(aRecord.ToString)
						idx = idx + 1

						' Each payment is flagged as processed right after its record is written,
						' so a later run with Exclude Processed checked skips it.
						Cmd.CommandText = "UPDATE aPmt SET DDIsProcessed = 1 WHERE Id = " & CInt(drAct.Item("IdPmt"))
						Cmd.ExecuteNonQuery()

						' The payment's amount is added to the checking account whose Id matches
						' IdCkAct. Accounts with no matching payment stay not InUse and get no
						' offset entry.
						For i = 0 To Me._checkingAccounts.GetUpperBound(0)
							If Me._checkingAccounts(i).Id = CInt(drAct.Item("IdCkAct")) Then
								_checkingAccounts(i).InUse = True
								_checkingAccounts(i).Amount = _checkingAccounts(i).Amount + CDec(drAct.Item("DDAmount"))
							End If
						Next
						If bAddRec Then
							aRecord = New System.Text.StringBuilder(New String(CChar(" "), 94))
							' A "7" marks an addenda record with type "05". The related info goes
							' at column 3 and the addenda sequence is always 0001, because each
							' entry has at most one addenda.
							aRecord.Insert(0, "7")
							aRecord.Insert(1, "05")
							aRecord.Insert(3, RelatedInfo)
							aRecord.Insert(83, "0001")
                            Id = EntrySequence.ToString.PadLeft(7, CChar("0"))
							aRecord.Insert(87, Id)
							_recordCount = _recordCount + 1
							iBatchAddenda = iBatchAddenda + 1
                            ' AddendaCount is file-wide, while iBatchAddenda feeds this batch's
                            ' entry count.
                            AddendaCount = AddendaCount + 1
							aRecord.Length = 94
							DDWriter.WriteLine(aRecord.ToString)
						End If
					End If
				Next drAct

                ' An offsetting entry is written for each account in use, but only when the
                ' balance option is totals or total credits.
                For i = 0 To Me._checkingAccounts.GetUpperBound(0)
                    If _checkingAccounts(i).InUse Then
                        If _balanceOption = cEnum.DDFileBalanceOption.ebalTotals Or _balanceOption = cEnum.DDFileBalanceOption.ebalTotalCredits Then
                            aRecord = New System.Text.StringBuilder(New String(CChar(" "), 94))
                            aRecord.Insert(0, "6")

                            Select Case _checkingAccounts(i).TransactionCode
                                Case cEnum.DDTransactionCode.ddSavingsCreditPrenote
                                    Id = "27"
                                Case cEnum.DDTransactionCode.ddSavingsDebitPrenote
                                    Id = "28"
                                Case cEnum.DDTransactionCode.ddCheckingCreditPrenote
                                    Id = "37"
                                Case cEnum.DDTransactionCode.ddCheckingDebitPrenote
                                    Id = "38"
                                Case cEnum.DDTransactionCode.ddSavingsPayrollDebitPrenote
                                    Id = "47"
                                Case cEnum.DDTransactionCode.ddSavingsPayrollDebit
                                    Id = "48"
                            End Select
                            aRecord.Insert(1, Id)
                            aRecord.Insert(3, _checkingAccounts(i).BankACH)

                            Id = _checkingAccounts(i).BankACH.Substring(0, 8)
                            Me._routingHashTotal = Me._routingHashTotal + CInt(Id)
                            dBatchHash = dBatchHash + CInt(Id)

                            ' The company account is filtered against spaces and "A", and against
                            ' dashes when bRemoveDashes is set.
                            Id = cGen.FilterString(_checkingAccounts(i).Account, " A")
                            If bRemoveDashes Then
                                Id = cGen.FilterString(Id, "-")
                            End If
                            aRecord.Insert(12, Id)

                            ' Only these three codes carry the account's accumulated amount, and
                            ' all other codes write zero. The total credits option forces zero
                            ' regardless, and whatever amount results is counted as a debit.
                            If _checkingAccounts(i).TransactionCode = cEnum.DDTransactionCode.ddSavingsCreditPrenote Or _
                            _checkingAccounts(i).TransactionCode = cEnum.DDTransactionCode.ddCheckingCreditPrenote Or _
                            _checkingAccounts(i).TransactionCode = cEnum.DDTransactionCode.ddSavingsPayrollDebitPrenote Then
                                dRecAmount = _checkingAccounts(i).Amount
                            Else
                                dRecAmount = 0
                            End If

                            If _balanceOption = cEnum.DDFileBalanceOption.ebalTotalCredits Then dRecAmount = 0

                            Me._debitTotal = Me._debitTotal + dRecAmount
                            dBatchDebits = dBatchDebits + dRecAmount
                            Id = Format(dRecAmount, "0.00")
                            Id = cGen.FilterString(Id, ".")
                            Id = Id.PadLeft(10, CChar("0"))

                            aRecord.Insert(29, Id)

                            ' Offset entries identify the company by its federal EIN and its
                            ' uppercased name, and never carry addenda.
                            Id = Reports.AppState.Company.GetOrganizationProperty("Federal", "EIN", "")
                            aRecord.Insert(39, cGen.FilterString(Id, "-"))
                            aRecord.Insert(54, Reports.AppState.Company.Name.ToUpper)
                            aRecord.Insert(76, "  ")
                            aRecord.Insert(78, "0")

                            EntrySequence = EntrySequence + 1
                            iBatchEntries = iBatchEntries + 1
                            Id = TraceNumberPrefix & EntrySequence.ToString.PadLeft(7, CChar("0"))
                            aRecord.Insert(79, Id)
                            _recordCount = _recordCount + 1
                            aRecord.Length = 94

                            DDWriter.WriteLine(aRecord.ToString)
                        End If
                    End If
                Next i

                aRecord = New System.Text.StringBuilder(New String(CChar(" "), 94))
                aRecord.Insert(0, "8")
                ' A "8" marks the batch control record, and its service class must match the one
                ' in the header.
                If _balanceOption = cEnum.DDFileBalanceOption.ebalTotals Then
                    Id = "200"
                Else
                    Id = "220"
                End If
                aRecord.Insert(1, Id)
                ' The count includes entries, offsets and addenda. For example, 3 payments with 1
                ' addenda and 1 offset give "000005".
                aRecord.Insert(4, (iBatchEntries + iBatchAddenda).ToString.PadLeft(6, CChar("0")))
                ' The hash keeps its rightmost ten digits, so 12345678901 becomes "2345678901",
                ' while smaller sums are zero-padded.
                Id = dBatchHash.ToString.PadLeft(10, CChar("0"))
                Id = Id.Substring(Id.Length - 10)
                aRecord.Insert(10, Id)

                ' Batch debits and credits use twelve digits, so 1500.00 becomes "000000150000".
                Id = Format(dBatchDebits, "0.00")
                Id = cGen.FilterString(Id, ".")
                Id = Id.PadLeft(12, CChar("0"))
                aRecord.Insert(20, Id)

                Id = Format(dBatchCredits, "0.00")
                Id = cGen.FilterString(Id, ".")
                Id = Id.PadLeft(12, CChar("0"))
                aRecord.Insert(32, Id)

                ' The company id is built the same way as in the header, so both records carry the
                ' same value.
                Select Case CByte(Reports.AppState.Company.GetOrganizationProperty("Direct Deposit", "Company Id Option", CStr(CByte(1))))
                    Case 1
                        Id = "1" & Reports.AppState.Company.GetOrganizationProperty("Federal", "EIN", "")
                    Case 2
                        Id = "3" & Reports.AppState.Company.GetOrganizationProperty("Direct Deposit", "Company Id DUNS", "")
                    Case 3
                        Id = "9" & Reports.AppState.Company.GetOrganizationProperty("Direct Deposit", "Company Id Assigned", "")
                End Select
                Id = cGen.FilterString(Id, "- ,.")
                aRecord.Insert(44, Id)

                ' These 25 columns are written as blanks.
                aRecord.Insert(54, New String(CChar(" "), 25))
                aRecord.Insert(79, TraceNumberPrefix)

                aRecord.Insert(87, BatchNumber.ToString.PadLeft(7, CChar("0")))
                _recordCount = _recordCount + 1
                aRecord.Length = 94

                DDWriter.WriteLine(aRecord.ToString)
                _messageCount = _messageCount + 1
                ReDim Preserve _messages(_messageCount)
                ' One summary line per pay date is added to _messages, plus a line for each kind
                ' of skip that actually occurred.
                _messages(_messageCount) = vbTab & "Total deduction payment items processed: " & CStr(idx)
                If j > 0 Then
                    _messageCount = _messageCount + 1
                    ReDim Preserve _messages(_messageCount)
                    _messages(_messageCount) = vbTab & "Total deduction payment items skipped because they were already processed: " & CStr(j)
                End If

                If k > 0 Then
                    _messageCount = _messageCount + 1
                    ReDim Preserve _messages(_messageCount)
                    _messages(_messageCount) = vbTab & "Total deduction payment items skipped because the amount is zero: " & CStr(k)
                End If
                ' Permission skips are reported only when the Program Authorization setting, which
                ' defaults to 1, equals 3.
                If CInt(Reports.AppState.Program.GetSetting("Program", "Authorization", CStr(1))) = 3 Then
                    If iNoPermission > 0 Then
                        _messageCount = _messageCount + 1
                        ReDim Preserve _messages(_messageCount)
                        _messages(_messageCount) = vbTab & "Total deduction payment items skipped because you don't have permission: " & CStr(iNoPermission)
                    End If
                End If
            Next idxPayDates
            ' FileGenerated is set once after every date is done, whenever at least one date was
            ' found, even if every row on it was skipped.
            FileGenerated = True
        End If
    End Sub

    ''' <summary>
    ''' The save dialog opens in the common folder with the current text as its default name. The
    ''' result of ShowDialog is ignored, and a cancel keeps the preset FileName, so the text box
    ''' stays unchanged.
    ''' </summary>
    Private Sub BrowseFileClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnDDFileSpec.Click
        Dim dlgFile As New SaveFileDialog
        dlgFile.Title = "Direct Deposit File"
        dlgFile.InitialDirectory = Reports.AppState.Program.Persisted.JETCommonFolder
        dlgFile.Filter = "All Files (*.*)|*.*"
        dlgFile.FilterIndex = 0
        dlgFile.FileName = txtFile.Text
        dlgFile.DefaultExt = ""
        dlgFile.ShowDialog()
        txtFile.Text = dlgFile.FileName
        dlgFile = Nothing
    End Sub

    Private Sub HelpButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelp.Click
        ShowHelpTopic()
    End Sub

    ''' <summary>
    ''' Marking the event as handled stops the help request from reaching parent controls, so F1 and
    ''' the help button show the same topic.
    ''' </summary>
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As HelpEventArgs) Handles Me.HelpRequested
        hlpevent.Handled = True
        ShowHelpTopic()
    End Sub

    Private Sub ShowHelpTopic()
        cGen.ShowHelpTopic(CType(Reports.AppState.MainForm, Form), "DDProcessing")
    End Sub

    ''' <summary>
    ''' Settings are saved before the file is validated and opened.
    ''' </summary>
    Private Sub OnReviewClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnInterceptEFT.Click
        SaveSettings()
        ValidateAndOpenFile()
    End Sub

    Private Sub ValidateAndOpenFile()
        Dim bBadFormat, bBadRecords As Boolean
        Dim frmLogon As frmDDIntercept_Logon
        Dim sbFile As System.Text.StringBuilder
        Dim reader As System.IO.StreamReader = Nothing
        Dim sLine As String

        Try
            ' The file read is the organization's DDFileSpec, and the reader is closed in Finally
            ' even when a Catch exits early.
            reader = New System.IO.StreamReader(_organization.DDFileSpec)
            sbFile = New System.Text.StringBuilder
            bBadRecords = False
            bBadFormat = False
            ' Reading stops at the first bad line, so only a file whose every line passes reaches
            ' the logon form.
            Do
                sLine = reader.ReadLine
                If Not IsNothing(sLine) Then
                    ' The length check comes first, which guarantees the substring reads below
                    ' stay in range.
                    If sLine.Length <> 94 Then
                        bBadFormat = True
                        Exit Do
                    End If
                    ' Only batch headers are checked. Their descriptor at column 20 must begin
                    ' with PAYROLL or equal TAXIMPOUND or VENDORPYMT, and other record types pass
                    ' unchecked.
                    If sLine.Substring(0, 1) = "5" AndAlso (Not sLine.Substring(20, 7) = "PAYROLL" And Not sLine.Substring(20, 10) = "TAXIMPOUND" And Not sLine.Substring(20, 10) = "VENDORPYMT") Then
                        bBadRecords = True
                        Exit Do
                    End If
                    ' Accepted lines are rejoined with CRLF, whatever line endings the file had.
                    sbFile.Append(sLine & vbCrLf)
                End If
            Loop While sLine IsNot Nothing
        Catch ioEx As System.IO.IOException
            ' An IOException gets a drive-not-ready message, and any other exception shows its
            ' full text. Both exit before the collected text is used.
            sLine = "ACH File: " & txtFile.Text & vbCrLf & vbCrLf
            sLine += "The ACH file could not be opened or read. This could be because there is no disk in the drive or because the drive is not ready.  Check the drive and try again."
            MessageBox.Show(sLine, "Drive Not Ready", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Catch exc As Exception
            MessageBox.Show(exc.ToString)
            Exit Sub
        Finally
            If Not IsNothing(reader) Then
                reader.Close()
            End If
        End Try

        If bBadFormat Then
            MessageBox.Show("The file is not a proper ACH file.", "Invalid File Format", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf bBadRecords Then
            MessageBox.Show("The ACH file contains records that were not processed with the correct Intercept setting.  Check the company's direct deposit setup (advanced).", "Invalid Records", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            ' The logon form receives the organization and the collected file text and opens as an
            ' MDI child. This form is then pushed onto the session's FormStack.
            frmLogon = New frmDDIntercept_Logon(_organization, sbFile)
            frmLogon.MdiParent = Reports.AppState.Session.fPrimary
            frmLogon.Show()
            Reports.AppState.Session.FormStack.Push(Me)
        End If
    End Sub

End Class
End Namespace
