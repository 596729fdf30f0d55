' Writes payroll checks, tax deposits, deduction payments and Form 1099 payments dated within a
' range to a tab-delimited transaction file. Each item becomes a CHECK block made of one TRNS
' line, its SPL lines and an ENDTRNS line. ExportTransactions reads its options from an export
' profile and walks each enabled section. It passes totals for deductions not paid by the
' employee, grouped by pay date, to WriteJournal, which writes balancing GENERAL JOURNAL blocks.
' Items are flagged as printed only after the file is closed, and the next check numbers are saved
' back to the profile even on error. The outcome goes to a shared log that ShowReport turns into a
' report, so ShowReport belongs after an export.
Option Strict On
Option Explicit On

Imports RenbeTix.Check
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cGen
Imports System.Data.OleDb
Imports System.IO

Namespace RenbeTix
''' <summary>
''' Holds only shared members; the log field links an export run to the later report call.
''' </summary>
Public Class clsEx_QuickBooks

	''' <summary>
	''' Each ExportTransactions run fills this with its counts, result and missing-account list, and
	''' ShowReport reads it; a second export replaces it.
	''' </summary>
	Private Shared exportLog As Reports.ExportLogReport.ExLogType

	''' <summary>
	''' Writes items dated from peStartDate to peEndDate inclusive (BETWEEN in each query), in the
	''' order payroll, tax deposits, deduction payments, Form 1099, each section switched on by a
	''' profile setting. Failures are caught and recorded in the log rather than raised to the
	''' caller.
	''' </summary>
	Friend Shared Sub ExportTransactions(ByVal profile As Reports.ExportProfile, ByVal peStartDate As System.DateTime, ByVal peEndDate As System.DateTime)

		Dim cmd As OleDbCommand
		Dim da As OleDbDataAdapter
		Dim dr As OleDbDataReader
		Dim dt As DataTable
		Dim row As DataRow
		' Indexed by check account Id, up to the highest Id of any account, active or not (0 if none).
		Dim nextCheck() As Integer = New Integer(0) {}
		Dim idx As Integer
		Dim lastLine As Integer
		Dim progress As Integer
		Dim sign As Integer
		Dim dpo As Reports.DpoRecord
		Dim emp As Reports.Employee
		Dim reversing As Boolean
		Dim includeAll As Boolean
		Dim sw As System.IO.StreamWriter
		Dim id As Integer
		Dim chk As Reports.PayCheck
		Dim dep As Reports.TaxDeposit
		Dim pay As Reports.PayRecord
		Dim exportedChecks As New List(Of Reports.PayCheck)
		Dim exportedDeposits As New List(Of Reports.TaxDeposit)
		Dim exportedPays As New List(Of Reports.PayRecord)
		Dim item As Reports.PayrollItem
		Dim tax As Reports.TaxLine2
		Dim line As Reports.PaymentLine
		Dim ded As Reports.Deduction2
		Dim inc As Reports.PayrollIncome
		Dim rcp As Reports.Recipient
		' Holds employer-side deduction totals for the current pay date, indexed by deduction Id.
		' An Id above 280 throws when added to, and WriteJournal reads slots 1 through 280.
		Dim journal(280) As Decimal
		Dim splPrefix As String
		Dim nameFormat As FormatName
		Dim checkOption As String
		Dim lastDate As Date
		Dim fieldText As String

		cmd = New OleDbCommand
		cmd.Connection = Reports.AppState.Company.Connection

		'For names
		nameFormat = CType(CInt(profile.ReadSetting("Name Format", CStr(cEnum.FormatName.First_MI_Last))), FormatName)
		' Reversing lets unprinted items that are not active be exported with their signs flipped.
		reversing = CBool(profile.ReadSetting("Reversing", "0"))
		' Include All Items re-exports active items already flagged as printed.
		includeAll = CBool(profile.ReadSetting("Include All Items", "0"))

		' Any value other than Existing or To Be Printed assigns new numbers from nextCheck and
		' stores them on the items.
		checkOption = profile.ReadSetting("Check Number Option", "Existing")

		' Only sizes nextCheck; the Ids themselves are not kept. For Ids 2, 5 and 3 read in that
		' order, the bounds grow to 0..2, then to 0..5, and 3 needs no change.
		cmd.CommandText = "SELECT Id " & _
				"FROM aCkAct"
		dr = cmd.ExecuteReader
		Do While dr.Read
			id = CType(dr.Item("Id"), Integer)
			' ReDim without Preserve loses nothing here because values are loaded only after the
			' loop.
			If id > nextCheck.GetUpperBound(0) Then
				ReDim nextCheck(id)
			End If
		Loop
		dr.Close()

		' Each slot, used or not, gets its stored next number, or 0 when the profile has none.
		For idx = 0 To nextCheck.GetUpperBound(0)
			nextCheck(idx) = CType(profile.ReadSetting("Next Check Number: " & CStr(idx), "0"), Integer)
		Next

		'event log
		exportLog = New Reports.ExportLogReport.ExLogType
		' Every counter and section flag starts cleared so the log reflects only this run; a
		' section's flag is set only when its setting enables it.
		exportLog.ExportName = "Export to: " & profile.Title
		exportLog.DateStart = peStartDate
		exportLog.DateEnd = peEndDate

		exportLog.IdCkAct = 0

		exportLog.IsPyActive = False
		exportLog.PyCount = 0
		exportLog.PyReversed = 0
		exportLog.PySkipped = 0

		exportLog.IsPmtTaxActive = False
		exportLog.PmtTaxCount = 0
		exportLog.PmtTaxReversed = 0
		exportLog.PmtTaxSkipped = 0

		exportLog.IsPmtDedActive = False
		exportLog.PmtDedCount = 0
		exportLog.PmtDedReversed = 0
		exportLog.PmtDedSkipped = 0

		exportLog.IsPaActive = False
		exportLog.PaCount = 0
		exportLog.PaReversed = 0
		exportLog.PaSkipped = 0

		' Cleared so the missing-account list, which later decides the result, holds only accounts
		' found missing in this run.
		profile.MissingAccountAL.Clear()

		Try

			fieldText = profile.ReadSetting("Export File", "")
			' False overwrites any existing file, and the text is written in the platform's
			' default encoding.
			sw = New System.IO.StreamWriter(fieldText, False, System.Text.Encoding.Default)

			'write the column titles
			sw.WriteLine("!TRNS" & vbTab & _
					 "TRNSTYPE" & vbTab & _
					 "DATE" & vbTab & _
					 "ACCNT" & vbTab & _
					 "NAME" & vbTab & _
					 "AMOUNT" & vbTab & _
					 "CLASS" & vbTab & _
					 "DOCNUM" & vbTab & _
					 "TOPRINT" & vbTab & _
					 "ADDR1" & vbTab & _
					 "ADDR2" & vbTab & _
					 "ADDR3" & vbTab & _
					 "ADDR4")
			sw.WriteLine("!SPL" & vbTab & _
					"TRNSTYPE" & vbTab & _
					"DATE" & vbTab & _
					"ACCNT" & vbTab & _
					"AMOUNT")
			' The three header rows declare the columns used by TRNS and SPL lines; each data
			' block below ends with its own ENDTRNS line.
			sw.WriteLine("!ENDTRNS")

			' Payroll is the only section that is on by default.
			If CBool(profile.ReadSetting("Include Payroll", "1")) Then

				'event logging
				exportLog.IsPyActive = True

				'for the GENERAL JOURNAL
				cmd.CommandText = "SELECT aPy.Id " & _
						 "FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm " & _
						 "WHERE PayDate BETWEEN ? AND ? " & _
						 "ORDER BY aPy.PayDate, aEm.ListPosition"
				' OleDb binds ? placeholders by position, so the start date must be added before
				' the end date.
				cmd.Parameters.Clear()
				cmd.Parameters.Add("@StartDate", OleDbType.Date).Value = peStartDate
				cmd.Parameters.Add("@EndDate", OleDbType.Date).Value = peEndDate
				da = New OleDbDataAdapter
				da.SelectCommand = cmd
				dt = New DataTable
				da.Fill(dt)

				' The bar counts every fetched row, including rows later skipped.
				Reports.AppState.MainForm.ProgressStart("Exporting Payroll Data:", dt.Rows.Count)
				progress = 0

				For Each row In dt.Rows

					progress = progress + 1
					Reports.AppState.MainForm.ProgressUpdate(progress, "")

					' The query's ORDER BY on PayDate keeps checks of one date adjacent, which the
					' journal grouping relies on.
					chk = New Reports.PayCheck(CType(row.Item("Id"), Integer), False)

					'has the date changed?
					If lastDate <> chk.PayDate Then
						'write THE GENERAL JOURNAL
						WriteJournal(sw, profile, lastDate, journal)
						'reset the array
						Array.Clear(journal, 0, journal.Length)
					End If

					' The block above flushes the journal when the date changes. The first row
					' compares against the default Date, but the array is still all zero then, so
					' WriteJournal writes nothing. lastDate is updated for every row, exported or
					' skipped.
					lastDate = chk.PayDate

					' Clears the printed bit only on the in-memory object for active checks, so
					' the next test passes; reversed checks stay skipped once printed.
					If includeAll AndAlso _
							chk.Status = Status.Active AndAlso _
							BitCheck(chk.Switches, CInt(PySwitches.Printed)) Then
						chk.Switches = BitReset(chk.Switches, CInt(PySwitches.Printed))
					End If

					' Unprinted checks are candidates; printed ones are only counted as skipped,
					' and then only when active.
					If Not BitCheck(chk.Switches, CInt(PySwitches.Printed)) Then

						' An unprinted inactive check is left out unless Reversing is on, and it
						' is then counted nowhere.
						If chk.Status = Status.Active Or reversing Then

							' sign is 1 for active and -1 for any other status. It multiplies
							' every amount of this check, so a reversal writes the mirror image of
							' the original entry.
							Select Case chk.Status
								Case Status.Active
									exportLog.PyCount = exportLog.PyCount + 1
									sign = 1
								Case Else
									exportLog.PyReversed = exportLog.PyReversed + 1
									sign = -1
							End Select
							' Loaded for the payee name and address on the header line.
							emp = New Reports.Employee(chk.IdEm, False)

							'write the CHECK header
							sw.Write("TRNS" & vbTab & _
									 "CHECK" & vbTab)
							' Header columns follow the !TRNS row: date as MM/dd/yy, bank account
							' title, payee, amount, class, document number, print flag, then
							' address fields.
							sw.Write(Format(chk.PayDate, "MM/dd/yy") & vbTab)
							sw.Write(cCkAct.GetTitle(Reports.AppState.Company.Connection, chk.IdCkAct) & vbTab)
							sw.Write(emp.Name.FormattedAs(nameFormat) & vbTab)
							' The bank side is negated: net pay of 900.00 on an active check
							' writes -900.00, and on a reversal writes 900.00.
							sw.Write(Format(-chk.NetPay * CDec(sign), "0.00") & vbTab)
							' Department Id 1 leaves the class column blank; any other Id writes
							' that department's title.
							If chk.IdDp <> 1 Then
								sw.Write(Reports.JobRecord.GetTitle(chk.IdDp, JobType.PyEm) & vbTab)
							Else
								sw.Write(" " & vbTab)
							End If
							' Fills DOCNUM and TOPRINT together. Existing writes the stored
							' number, writing a negative one as 0, followed by N; To Be Printed
							' leaves the number blank and writes Y.
							Select Case checkOption
								'write the appropriate check number column entry
								Case "Existing"
									If chk.CheckNumber < 0 Then
										fieldText = "0"
									Else
										fieldText = CStr(chk.CheckNumber)
									End If
									sw.Write(fieldText & vbTab & "N" & vbTab)
								Case "To Be Printed"
									sw.Write(" " & vbTab & "Y" & vbTab)
								Case Else
									' Takes the next number for the check's bank account, saves it
									' on the check at once, then advances the counter. The account
									' Id must not exceed the highest Id found above, or the index
									' throws.
									chk.CheckNumber = nextCheck(chk.IdCkAct)
									chk.UpdateCheckNumber()
									sw.Write(CStr(chk.CheckNumber) & vbTab & "N" & vbTab)
									nextCheck(chk.IdCkAct) = nextCheck(chk.IdCkAct) + 1
							End Select
							' The payee name fills the first address column and four address
							' fields follow. Shorter addresses are padded with empty fields, so
							' every header line has the same number of tabs.
							sw.Write(emp.Name.FormattedAs(nameFormat) & vbTab)
							lastLine = emp.Address.Lines.GetUpperBound(0)
							For idx = 0 To 3
								If idx <= lastLine Then
									sw.Write(emp.Address.Lines(idx) & vbTab)
								Else
									sw.Write(vbTab)
								End If
							Next
							' Ends the header line with a single space.
							sw.WriteLine(" ")

							' Shared start of every split line of this check; each split adds an
							' account name and a signed amount.
							splPrefix = "SPL" & vbTab & _
										"CHECK" & vbTab & _
										Format(chk.PayDate, "MM/dd/yy") & vbTab

							' Income splits carry positive amounts (times sign). With income of
							' 1000.00 and an employee deduction of 100.00, the splits total 900.00
							' and offset the -900.00 header.
							For Each inc In chk.IncAL
								If inc.Amount <> 0 Then
									fieldText = profile.LoadAccountName(profile.Identifier, ExCategory.Income, ExFamily.Co, inc.IdCoInc)
									' A blank account name is recorded as missing, yet the split
									' is still written with an empty account column.
									If IsNothing(fieldText) OrElse fieldText.Length = 0 Then
										profile.RecordMissingAccount(ExCategory.Income, ExFamily.Co, inc.IdCoInc)
									End If
									sw.Write(splPrefix & fieldText & vbTab)
									sw.WriteLine(Format(inc.Amount * CDec(sign), "0.00"))
								End If
							Next
							'Withholding
							For Each ded In chk.DeductionItems
								If ded.Amount <> 0 Then
									' Employee-paid deductions reduce pay and appear as negative
									' splits. Other payers do not touch the check: their amount is
									' added to the journal slot for that deduction, signed so that
									' a reversal on the same date cancels it.
									If ded.Payer = DedPayer.Employee Then
										fieldText = profile.LoadAccountName(profile.Identifier, ExCategory.Income, ExFamily.CoDed, ded.IdCoDed)
										If IsNothing(fieldText) OrElse fieldText.Length = 0 Then
											profile.RecordMissingAccount(ExCategory.Income, ExFamily.CoDed, ded.IdCoDed)
										End If
										sw.Write(splPrefix & fieldText & vbTab)
										sw.WriteLine(Format(-ded.Amount * CDec(sign), "0.00"))
									Else
										''accumulate what you owe
										journal(ded.IdCoDed) = journal(ded.IdCoDed) + _
												CDec(ded.Amount * CDec(sign))
									End If
								End If
							Next
							'Non-monetary
							For Each inc In chk.IncAL
								' Non-monetary income was already written by the first income
								' loop. This loop writes the same amount negated to a separate
								' account, so the pair adds nothing net to the check.
								If inc.Amount <> 0 AndAlso inc.NonMonetary Then
									fieldText = profile.LoadAccountName(profile.Identifier, ExCategory.Income, ExFamily.NonMonetary, inc.IdCoInc)
									If IsNothing(fieldText) OrElse fieldText.Length = 0 Then
										profile.RecordMissingAccount(ExCategory.Income, ExFamily.NonMonetary, inc.IdCoInc)
									End If
									sw.Write(splPrefix & fieldText & vbTab)
									sw.WriteLine(Format(-inc.Amount * CDec(sign), "0.00"))
								End If
							Next
							' Closes the block; the check is then queued for flagging.
							sw.WriteLine("ENDTRNS")
							' Marked once the whole file is written, so later runs skip this
							' check unless Include All Items is set.
							exportedChecks.Add(chk)
						End If
					Else
						' Only active printed checks count as skipped.
						If chk.Status = Status.Active Then
							exportLog.PySkipped = exportLog.PySkipped + 1
						End If
					End If
				Next
				'Write the last GENERAL JOURNAL Entry
				WriteJournal(sw, profile, lastDate, journal)
			End If

			' Called whether or not the section ran; each section ends its bar the same way.
			Reports.AppState.MainForm.ProgressEnd()
			' Tax deposits and deduction payments read the same tables. They differ only in the
			' TaxDed filter, the account category and the log counters they update.
			If CBool(profile.ReadSetting("Include Tax Deposits", "0")) Then

				'event logging
				exportLog.IsPmtTaxActive = True

				' No ORDER BY here, so deposits come out in whatever order the database returns.
				cmd.CommandText = "SELECT aPmt.Id " & _
						 "FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
						 "WHERE DateOfPayment BETWEEN ? AND ? AND aCoDpo.TaxDed = " & CStr(CInt(Deposit.Tax))
				cmd.Parameters.Clear()
				cmd.Parameters.Add("@StartDate", OleDbType.Date).Value = peStartDate
				cmd.Parameters.Add("@EndDate", OleDbType.Date).Value = peEndDate
				da = New OleDbDataAdapter
				da.SelectCommand = cmd
				dt = New DataTable
				da.Fill(dt)

				Reports.AppState.MainForm.ProgressStart("Exporting Tax Deposit Data:", dt.Rows.Count)
				progress = 0

				For Each row In dt.Rows

					progress = progress + 1
					Reports.AppState.MainForm.ProgressUpdate(progress, "")

					dep = New Reports.TaxDeposit(CType(row.Item("Id"), Integer), True)

					' Same rule as payroll: when Include All Items is on, only active printed
					' deposits are unflagged in memory.
					If includeAll AndAlso dep.Status = Status.Active AndAlso BitCheck(dep.Switches, CInt(PySwitches.Printed)) Then
						dep.Switches = BitReset(dep.Switches, CInt(PySwitches.Printed))
					End If

					If Not BitCheck(dep.Switches, CInt(PySwitches.Printed)) Then

						If dep.Status = Status.Active Or reversing Then

							Select Case dep.Status
								Case Status.Active
									exportLog.PmtTaxCount = exportLog.PmtTaxCount + 1
									sign = 1
								Case Else
									exportLog.PmtTaxReversed = exportLog.PmtTaxReversed + 1
									sign = -1
							End Select
							' Supplies the payee name, the address and the account used for new
							' check numbers.
							dpo = New Reports.DpoRecord(dep.IdCoDpo)

							'write the CHECK header
							sw.Write("TRNS" & vbTab & _
									 "CHECK" & vbTab)
							sw.Write(Format(dep.DateOfPayment, "MM/dd/yy") & vbTab)
							sw.Write(cCkAct.GetTitle(Reports.AppState.Company.Connection, dep.IdCkAct) & vbTab)
							sw.Write(dpo.Payee & vbTab)
							' The payment amount is negated as the bank side and flipped back for
							' reversals; the class column is always blank for deposits.
							sw.Write(Format(-dep.PaymentAmount * CDec(sign), "0.00") & vbTab)
							sw.Write(" " & vbTab)
							Select Case checkOption
								'write the appropriate check number column entry
								Case "Existing"
									If dep.CheckNumber < 0 Then
										fieldText = "0"
									Else
										fieldText = CStr(dep.CheckNumber)
									End If
									sw.Write(fieldText & vbTab & "N" & vbTab)
								Case "To Be Printed"
									sw.Write(" " & vbTab & "Y" & vbTab)
								Case Else
									' New numbers come from the payee record's account, while the
									' header's account title comes from the deposit itself;
									' dpo.IdCkAct must lie within nextCheck's bounds.
									dep.CheckNumber = nextCheck(dpo.IdCkAct)
									dep.UpdateCheckNumber()
									sw.Write(CStr(dep.CheckNumber) & vbTab & "N" & vbTab)
									nextCheck(dpo.IdCkAct) = nextCheck(dpo.IdCkAct) + 1
							End Select

							sw.Write(dpo.Payee & vbTab)
							lastLine = dpo.Address.Lines.GetUpperBound(0)
							For idx = 0 To 3
								If idx <= lastLine Then
									sw.Write(dpo.Address.Lines(idx) & vbTab)
								Else
									sw.Write(vbTab)
								End If
							Next
							sw.WriteLine(" ")

							splPrefix = "SPL" & vbTab & _
									"CHECK" & vbTab & _
									Format(dep.DateOfPayment, "MM/dd/yy") & vbTab
							'Tax
							For Each line In dep.LineAL
								' Each non-zero line posts to its tax line account with the
								' deposit's sign, offsetting the negated payment amount when the
								' lines sum to it.
								If line.Amount <> 0 Then
									fieldText = profile.LoadAccountName(profile.Identifier, ExCategory.Pmt, ExFamily.CoDpoLine, line.IdCoDpoLine)
									If IsNothing(fieldText) OrElse fieldText.Length = 0 Then
										profile.RecordMissingAccount(ExCategory.Pmt, ExFamily.CoDpoLine, line.IdCoDpoLine)
									End If
									sw.Write(splPrefix & fieldText & vbTab)
									sw.WriteLine(Format(line.Amount * CDec(sign), "0.00"))
								End If
							Next
							'Refund
							For Each line In dep.LineAL
								' Refund lines were already written in the pass above; this second
								' pass writes them negated to a refund account, so each refund
								' appears twice with opposite signs.
								If line.Amount <> 0 And line.IsRefund Then
									fieldText = profile.LoadAccountName(profile.Identifier, ExCategory.Pmt, ExFamily.CoDpoLineRefund, line.IdCoDpoLine)
									If IsNothing(fieldText) OrElse fieldText.Length = 0 Then
										profile.RecordMissingAccount(ExCategory.Pmt, ExFamily.CoDpoLineRefund, line.IdCoDpoLine)
									End If
									sw.Write(splPrefix & fieldText & vbTab)
									sw.WriteLine(Format(-line.Amount * CDec(sign), "0.00"))
								End If
							Next
							sw.WriteLine("ENDTRNS")
							' Tax deposits and deduction payments share one list for flagging.
							exportedDeposits.Add(dep)
						End If
					Else
						If dep.Status = Status.Active Then
							exportLog.PmtTaxSkipped = exportLog.PmtTaxSkipped + 1
						End If
					End If
				Next

			End If

			Reports.AppState.MainForm.ProgressEnd()
			' Mirrors the tax deposit section, using the NonTax filter, the PmtDed account
			' category and the deduction log counters.
			If CBool(profile.ReadSetting("Include Deduction Payments", "0")) Then

				'event logging
				exportLog.IsPmtDedActive = True

				'for the deduction deposits
				cmd.CommandText = "SELECT aPmt.Id " & _
						"FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
						"WHERE DateOfPayment BETWEEN ? AND ? AND aCoDpo.TaxDed = " & CStr(CInt(Deposit.NonTax))
				cmd.Parameters.Clear()
				cmd.Parameters.Add("@StartDate", OleDbType.Date).Value = peStartDate
				cmd.Parameters.Add("@EndDate", OleDbType.Date).Value = peEndDate
				da = New OleDbDataAdapter
				da.SelectCommand = cmd
				dt = New DataTable
				da.Fill(dt)

				Reports.AppState.MainForm.ProgressStart("Exporting Deduction Payment Data:", dt.Rows.Count)
				progress = 0

				For Each row In dt.Rows

					progress = progress + 1
					Reports.AppState.MainForm.ProgressUpdate(progress, "")

					dep = New Reports.TaxDeposit(CType(row.Item("Id"), Integer), True)

					If includeAll AndAlso dep.Status = Status.Active AndAlso BitCheck(dep.Switches, CInt(PySwitches.Printed)) Then
						dep.Switches = BitReset(dep.Switches, CInt(PySwitches.Printed))
					End If

					If Not BitCheck(dep.Switches, CInt(PySwitches.Printed)) Then

						If dep.Status = Status.Active Or reversing Then

							Select Case dep.Status
								Case Status.Active
									exportLog.PmtDedCount = exportLog.PmtDedCount + 1
									sign = 1
								Case Else
									exportLog.PmtDedReversed = exportLog.PmtDedReversed + 1
									sign = -1
							End Select
							dpo = New Reports.DpoRecord(dep.IdCoDpo)

							'write the CHECK header
							sw.Write("TRNS" & vbTab & _
									 "CHECK" & vbTab)
							sw.Write(Format(dep.DateOfPayment, "MM/dd/yy") & vbTab)
							sw.Write(cCkAct.GetTitle(Reports.AppState.Company.Connection, dep.IdCkAct) & vbTab)
							sw.Write(dpo.Payee & vbTab)
							sw.Write(Format(-dep.PaymentAmount * CDec(sign), "0.00") & vbTab)
							sw.Write(" " & vbTab)
							Select Case checkOption
								'write the appropriate check number column entry
								Case "Existing"
									If dep.CheckNumber < 0 Then
										fieldText = "0"
									Else
										fieldText = CStr(dep.CheckNumber)
									End If
									sw.Write(fieldText & vbTab & "N" & vbTab)
								Case "To Be Printed"
									sw.Write(" " & vbTab & "Y" & vbTab)
								Case Else
									dep.CheckNumber = nextCheck(dpo.IdCkAct)
									dep.UpdateCheckNumber()
									sw.Write(CStr(dep.CheckNumber) & vbTab & "N" & vbTab)
									nextCheck(dpo.IdCkAct) = nextCheck(dpo.IdCkAct) + 1
							End Select

							sw.Write(dpo.Payee & vbTab)
							lastLine = dpo.Address.Lines.GetUpperBound(0)
							For idx = 0 To 3
								If idx <= lastLine Then
									sw.Write(dpo.Address.Lines(idx) & vbTab)
								Else
									sw.Write(vbTab)
								End If
							Next
							sw.WriteLine(" ")

							splPrefix = "SPL" & vbTab & _
								  "CHECK" & vbTab & _
								  Format(dep.DateOfPayment, "MM/dd/yy") & vbTab

							For Each line In dep.LineAL
								If line.Amount <> 0 Then
									' Accounts are looked up under PmtDed, so the same line Id can
									' map to a different account than in the tax section.
									fieldText = profile.LoadAccountName(profile.Identifier, ExCategory.PmtDed, ExFamily.CoDpoLine, line.IdCoDpoLine)
									If IsNothing(fieldText) OrElse fieldText.Length = 0 Then
										profile.RecordMissingAccount(ExCategory.PmtDed, ExFamily.CoDpoLine, line.IdCoDpoLine)
									End If
									sw.Write(splPrefix & fieldText & vbTab)
									sw.WriteLine(Format(line.Amount * CDec(sign), "0.00"))
								End If
							Next
							For Each line In dep.LineAL
								If line.Amount <> 0 And line.IsRefund Then
									fieldText = profile.LoadAccountName(profile.Identifier, ExCategory.PmtDed, ExFamily.CoDpoLineRefund, line.IdCoDpoLine)
									If IsNothing(fieldText) OrElse fieldText.Length = 0 Then
										profile.RecordMissingAccount(ExCategory.PmtDed, ExFamily.CoDpoLineRefund, line.IdCoDpoLine)
									End If
									sw.Write(splPrefix & fieldText & vbTab)
									sw.WriteLine(Format(-line.Amount * CDec(sign), "0.00"))
								End If
							Next
							sw.WriteLine("ENDTRNS")
							exportedDeposits.Add(dep)
						End If
					Else
						If dep.Status = Status.Active Then
							exportLog.PmtDedSkipped = exportLog.PmtDedSkipped + 1
						End If
					End If
				Next

			End If

			Reports.AppState.MainForm.ProgressEnd()
			' Form 1099 payments are exported like payroll checks, with the recipient supplying
			' name and address, and they use their own counters.
			If CBool(profile.ReadSetting("Include Form 1099", "0")) Then

				'event logging
				exportLog.IsPaActive = True

				' Ordered by pay date and then by recipient list position, like the payroll query.
				cmd.CommandText = "SELECT aPa.Id " & _
						"FROM aRc INNER JOIN aPa ON aRc.Id = aPa.IdRc " & _
						"WHERE PayDate BETWEEN ? AND ? " & _
						"ORDER BY aPa.PayDate, aRc.ListPosition"
				cmd.Parameters.Clear()
				cmd.Parameters.Add("@StartDate", OleDbType.Date).Value = peStartDate
				cmd.Parameters.Add("@EndDate", OleDbType.Date).Value = peEndDate
				da = New OleDbDataAdapter
				da.SelectCommand = cmd
				dt = New DataTable
				da.Fill(dt)

				Reports.AppState.MainForm.ProgressStart("Exporting Form 1099 Data:", dt.Rows.Count)
				progress = 0

				For Each row In dt.Rows

					progress = progress + 1
					Reports.AppState.MainForm.ProgressUpdate(progress, "")

					pay = New Reports.PayRecord(CType(row.Item("Id"), Integer), False)

					If includeAll AndAlso pay.Status = Status.Active AndAlso BitCheck(pay.Switches, CInt(PySwitches.Printed)) Then
						pay.Switches = BitReset(pay.Switches, CInt(PySwitches.Printed))
					End If

					If Not BitCheck(pay.Switches, CInt(PySwitches.Printed)) Then

						If pay.Status = Status.Active Or reversing Then

							Select Case pay.Status
								Case Status.Active
									exportLog.PaCount = exportLog.PaCount + 1
									sign = 1
								Case Else
									exportLog.PaReversed = exportLog.PaReversed + 1
									sign = -1
							End Select
							rcp = New Reports.Recipient(pay.IdRc)

							'write the CHECK header
							sw.Write("TRNS" & vbTab & _
									 "CHECK" & vbTab)
							sw.Write(Format(pay.PayDate, "MM/dd/yy") & vbTab)
							sw.Write(cCkAct.GetTitle(Reports.AppState.Company.Connection, pay.IdCkAct) & vbTab)
							sw.Write(rcp.Name.FormattedAs(nameFormat) & vbTab)
							sw.Write(Format(-pay.NetPay * CDec(sign), "0.00") & vbTab)
							' Same class rule as payroll: department 1 leaves the column blank.
							If pay.IdDp <> 1 Then
								sw.Write(Reports.JobRecord.GetTitle(pay.IdDp, JobType.PyEm) & vbTab)
							Else
								sw.Write(" " & vbTab)
							End If
							Select Case checkOption
								'write the appropriate check number column entry
								Case "Existing"

									If pay.CheckNumber < 0 Then
										fieldText = "0"
									Else
										fieldText = CStr(pay.CheckNumber)
									End If
									sw.Write(fieldText & vbTab & "N" & vbTab)

								Case "To Be Printed"

									sw.Write(" " & vbTab & "Y" & vbTab)

								Case Else

									' Draws from the payment's own bank account counter, like
									' payroll checks.
									pay.CheckNumber = nextCheck(pay.IdCkAct)
									pay.UpdateCheckNumber()
									sw.Write(CStr(pay.CheckNumber) & vbTab & "N" & vbTab)
									nextCheck(pay.IdCkAct) = nextCheck(pay.IdCkAct) + 1

							End Select

							sw.Write(rcp.Name.FormattedAs(nameFormat) & vbTab)
							lastLine = rcp.Address.Lines.GetUpperBound(0)
							For idx = 0 To 3
								If idx <= lastLine Then
									sw.Write(rcp.Address.Lines(idx) & vbTab)
								Else
									sw.Write(vbTab)
								End If
							Next
							sw.WriteLine(" ")

							splPrefix = "SPL" & vbTab & _
										"CHECK" & vbTab & _
										Format(pay.PayDate, "MM/dd/yy") & vbTab

							' Components post positive (times sign) and taxes negative, and
							' non-monetary components are reversed in a third pass, matching the
							' payroll layout.
							For Each item In pay.Components
								If item.Amount <> 0 Then
									fieldText = profile.LoadAccountName(profile.Identifier, ExCategory.Cmp, ExFamily.CoCmp, item.IdCoCmp)
									If IsNothing(fieldText) OrElse fieldText.Length = 0 Then
										profile.RecordMissingAccount(ExCategory.Cmp, ExFamily.CoCmp, item.IdCoCmp)
									End If
									sw.Write(splPrefix & fieldText & vbTab)
									sw.WriteLine(Format(item.Amount * CDec(sign), "0.00"))
								End If
							Next
							For Each tax In pay.Taxes
								If tax.Amount <> 0 Then
									fieldText = profile.LoadAccountName(profile.Identifier, ExCategory.Cmp, ExFamily.CoTax, tax.IdCoTax)
									If IsNothing(fieldText) OrElse fieldText.Length = 0 Then
										profile.RecordMissingAccount(ExCategory.Cmp, ExFamily.CoTax, tax.IdCoTax)
									End If
									sw.Write(splPrefix & fieldText & vbTab)
									sw.WriteLine(Format(-tax.Amount * CDec(sign), "0.00"))
								End If
							Next
							'Non-monetary
							For Each item In pay.Components
								If item.Amount <> 0 AndAlso item.NonMonetary Then
									fieldText = profile.LoadAccountName(profile.Identifier, ExCategory.Cmp, ExFamily.NonMonetary, item.IdCoCmp)
									If IsNothing(fieldText) OrElse fieldText.Length = 0 Then
										profile.RecordMissingAccount(ExCategory.Cmp, ExFamily.NonMonetary, item.IdCoCmp)
									End If
									sw.Write(splPrefix & fieldText & vbTab)
									sw.WriteLine(Format(-item.Amount * CDec(sign), "0.00"))
								End If
							Next

							sw.WriteLine("ENDTRNS")
							exportedPays.Add(pay)

						End If
					Else
						If pay.Status = Status.Active Then
							exportLog.PaSkipped = exportLog.PaSkipped + 1
						End If
					End If

				Next

			End If

			Reports.AppState.MainForm.ProgressEnd()
			' The file is closed before any item is flagged, so an error while writing leaves
			' every item of this run unflagged and exportable again.
			sw.Close()
			' Flags are set in the order checks, deposits, payments. A failure partway through
			' leaves the remaining items unflagged even though the file already holds them.
			For Each chk In exportedChecks
				chk.SetSwitch(PySwitches.Printed, True)
			Next
			For Each dep In exportedDeposits
				dep.SetSwitch(PySwitches.Printed, True)
			Next
			For Each pay In exportedPays
				pay.SetSwitch(PySwitches.Printed, True)
			Next

			' Only active items count toward success, so a run that wrote only reversals still
			' reports NothingFound.
			If exportLog.PyCount = 0 And exportLog.PmtTaxCount = 0 And exportLog.PmtDedCount = 0 And exportLog.PaCount = 0 Then
				exportLog.Result = ExResult.NothingFound
				exportLog.Reason = "There was nothing found to export."
			Else
				exportLog.Result = ExResult.Success
				exportLog.Reason = ""
			End If

			' A missing account overrides either result above, NothingFound included.
			If profile.MissingAccountAL.Count > 0 Then
				'event logging
				exportLog.Result = ExResult.SuccessButMissing
				exportLog.Reason = "However, the account number for the following items was missing:"
			End If

		Catch ex As System.IO.IOException

			'event logging
			exportLog.Result = ExResult.Errors
			' File errors land here, with the exception text as the reason.
			exportLog.Reason = ex.Message

		Catch ex As Exception

			'event logging
			exportLog.Result = ExResult.Errors
			' Any other failure, database errors included, is recorded the same way; nothing is
			' rethrown.
			exportLog.Reason = ex.Message

		Finally

			' Runs on success and failure alike, so the log always carries the missing-account
			' list gathered so far.
			exportLog.MissingAL = profile.MissingAccountAL
			Reports.AppState.MainForm.ProgressEnd()

			' Saved also after an error, so numbers already stored on items are not given out again.
			For idx = 0 To nextCheck.GetUpperBound(0)
				profile.WriteSetting("Next Check Number: " & CStr(idx), CStr(nextCheck(idx)))
			Next

			' On success the writer was already closed above, and closing it again does nothing.
			' When the constructor failed, sw is Nothing and this step is skipped.
			If sw IsNot Nothing Then
				sw.Close()
			End If

		End Try

	End Sub

	''' <summary>
	''' Writes one GENERAL JOURNAL block for each non-zero slot, dated rdat. Accounts are looked up
	''' under the JournalEntry identifier rather than the profile's own, with CoDedExpense on the
	''' TRNS line and CoDed on the SPL line.
	''' </summary>
	Private Shared Sub WriteJournal(ByVal sw As System.IO.StreamWriter, ByVal profile As Reports.ExportProfile, ByVal rdat As Date, ByVal amounts() As Decimal)

		Dim idx As Integer
		Dim account As String

		' Slot 0 is not read; the upper bound matches the caller's array.
		For idx = 1 To 280 'for DB/CR

			' A zero slot writes no block, including one where a reversal cancelled the original
			' on the same date.
			If amounts(idx) <> 0 Then

				sw.Write("TRNS" & vbTab)
				sw.Write("GENERAL JOURNAL" & vbTab)
				sw.Write(Format(rdat, "MM/dd/yy") & vbTab)

				account = profile.LoadAccountName(ExIdentifier.JournalEntry, ExCategory.Income, ExFamily.CoDedExpense, idx)
				' As with the check splits, a missing account is recorded and the line is still
				' written with an empty account.
				If IsNothing(account) OrElse account.Length = 0 Then
					profile.RecordMissingAccount(ExCategory.Income, ExFamily.CoDedExpense, idx)
				End If
				sw.Write(account & vbTab)

				' Leaves the name column blank.
				sw.Write(" " & vbTab)
				' With 75.00 owed for one deduction, the TRNS line carries 75.00 to the expense
				' account and the SPL line carries -75.00 to the deduction account, so each block
				' balances.
				sw.WriteLine(Format(amounts(idx), "0.00"))

				sw.Write("SPL" & vbTab)
				sw.Write("GENERAL JOURNAL" & vbTab)
				sw.Write(Format(rdat, "MM/dd/yy") & vbTab)

				account = profile.LoadAccountName(ExIdentifier.JournalEntry, ExCategory.Income, ExFamily.CoDed, idx)
				If IsNothing(account) OrElse account.Length = 0 Then
					profile.RecordMissingAccount(ExCategory.Income, ExFamily.CoDed, idx)
				End If

				sw.Write(account & vbTab)
				sw.WriteLine(Format(-amounts(idx), "0.00"))

				sw.WriteLine("ENDTRNS")

			End If

		Next

	End Sub


	''' <summary>
	''' Builds and exports a report from the log left by the most recent ExportTransactions run in
	''' this process.
	''' </summary>
	Public Shared Sub ShowReport()

		Dim rptLog As New Reports.ExportLogReport(exportLog)
		rptLog.Export()

	End Sub

End Class
End Namespace
