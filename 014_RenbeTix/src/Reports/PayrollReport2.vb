' Builds a tabular payroll summary report for a date range. defPreProcess reads employee,
' earnings, deduction, leave and net-pay records through the session's shared OleDb command. It
' produces one row per employee plus a final totals row, and BuildReportXml10 turns those rows
' into paged XML under a ReportData element. Every row holds one item per entry in _rpItems, in
' the same order, so items line up by position across rows and with the heading. Callers construct
' the report and then use ConfirmAndRun for an interactive run or RunForPeriod for a given period.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Xml
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Namespace Reports
	Friend Class PayrollReport2
		Inherits ReportFileExporter

		''' <summary>
		''' One permission value shared by every instance and every report id; the constructor and
		''' IsReportPermitted both test it.
		''' </summary>
		Private Shared rpUserRight As UserPermission = CType(65, UserPermission)

		''' <summary>
		''' Records the id and decides from the session permission whether the layout may be
		''' changed. It then picks the allowed and default date options and applies printer
		''' settings. Report id 104 gets its own pair of date options; every other id gets the
		''' shared pair.
		''' </summary>
		Friend Sub New(ByVal rpid As RpIdentifier)

			Call SetReportIdentifier(rpid)

			'----- user rights -----
			CanChangeLayout = AppState.Session.Permissions.Checked(rpUserRight)
			' The help topic is the name string chosen for this id by InitStdReportVars; for
			' example, id 301 gives "rpSM_Predefined".
			HelpTopic = InitStdReportVars(rpid)

			'----- allowable and default dates -----
			Select Case rpid
				Case CType(104, RpIdentifier)
					AllowableDates2 = CType(4, RpAllowableDates)
					DefaultDates2 = CType(3, RpDefaultDates)
				Case Else
					AllowableDates2 = CType(1, RpAllowableDates)
					DefaultDates2 = CType(2, RpDefaultDates)
			End Select

			Call ApplyPrinterSettings(False, False, "**", 0)

		End Sub

		'------------------------------------------------------------------

		Private Shared Function InitStdReportVars(ByVal id As RpIdentifier) As System.String

			' Maps a report id to a name string that serves as both the help topic and the report
			' name. Ids 104 and 1142 have their own names and ids 300 to 302 share one. Any other
			' id, unknown ones included, falls to the user-defined name, so the result is never
			' empty.
			Dim rpUserRightString As System.String

			Select Case id
				Case CType(104, RpIdentifier)
					rpUserRightString = "RpPD_Summary"
				Case CType(300, RpIdentifier), CType(301, RpIdentifier), CType(302, RpIdentifier)
					rpUserRightString = "rpSM_Predefined"
				Case CType(1142, RpIdentifier)
					rpUserRightString = "RpTX_SubjectWages"
				Case Else
					rpUserRightString = "RpSM_UserDefined"
			End Select
			Return rpUserRightString
		End Function

		''' <summary>
		''' The answer comes only from the shared rpUserRight check, so it is the same for every id
		''' passed in.
		''' </summary>
		Public Shared Function IsReportPermitted(ByVal rpid As RpIdentifier) As Boolean
			Dim permitted As Boolean = AppState.Session.Permissions.Checked(rpUserRight)
			Return permitted
		End Function

		''' <summary>
		''' Returns the same string the constructor uses as the help topic, so the name and help
		''' topic always match for an id.
		''' </summary>
		Public Shared Function GetReportName(ByVal rpid As RpIdentifier) As String
			Dim rpName As String = InitStdReportVars(rpid)
			Return rpName
		End Function

		''' <summary>
		''' Interactive entry point. Without layout rights the report is reset and shown without
		''' asking for dates. With rights the user picks the period and the data is rebuilt.
		''' Cancelling the date prompt pops the top form off the session form stack instead of
		''' showing anything.
		''' </summary>
		Public Sub ConfirmAndRun()

			If CanChangeLayout = False Then
				ResetReport()
				ShowDisplayWindow(True)
			ElseIf PromptDates("") = DialogResult.OK Then
				BuildReportXml10()
				ShowDisplayWindow(True)
			Else
				AppState.Session.FormStack.Pop()
			End If

		End Sub

		''' <summary>
		''' Non-interactive run for a known period, name and printer. With layout rights the dates
		''' and printer are applied before the XML is rebuilt, because the queries read the stored
		''' period. Either way the result is saved when blnToView is True and printed when it is
		''' False.
		''' </summary>
		Public Sub RunForPeriod( _
		ByVal rpStartDate As System.DateTime, _
		ByVal rpEndDate As System.DateTime, _
		ByVal rpName As System.String, _
		ByVal rpPrinterSettings As System.Drawing.Printing.PrinterSettings, _
		ByVal blnToView As Boolean)

			If Not CanChangeLayout Then
				ResetReport()
			Else
				SetDatesAndPrinter(rpStartDate, rpEndDate, rpName, rpPrinterSettings)
				BuildReportXml10()
			End If

			If blnToView Then
				SaveReport()
			Else
				PrintReport()
			End If

		End Sub

		'------------------------------------------------------------------

		Public Sub BuildReportXml10()

			Dim blnBreak As Boolean
			Dim nColumnsPerPage As Integer

			' Settings are read as text and converted with CInt, so a non-numeric stored value
			' throws here. The defaults are mode 0, 1 line per row and 2 columns per page. Include
			' Data goes straight to defPreProcess, which uses it to choose which employees appear.
			Dim nIncludeData As Integer = CInt(ReadDefaultSetting("Include Data", "0"))
			Dim nLinesPerRow As Integer = CInt(ReadDefaultSetting("Lines Per Row", "1"))
			nColumnsPerPage = CInt(ReadDefaultSetting("Columns Per Page", "2"))

			Dim rowCount As Integer

			Dim rpItem As clsRpItem
			Dim rowData As RowDataType
			Dim smItem As SmItemType

			Dim xmlRoot As XmlElement
			Dim xmlItem As XmlElement
			Dim xmlHeading As XmlElement
			Dim xmlRow As XmlElement
			Dim xmlPage As XmlElement

			Dim str As String

			Dim dblTopOfNextRow As Single
			Dim dblRowLineSpacing As Single

			' An extra gap between rows, as a fraction of body height, is used only when a row
			' spans more than one line: 0 for one line, 0.8 otherwise.
			If nLinesPerRow = 1 Then
				dblRowLineSpacing = 0
			Else
				dblRowLineSpacing = 0.8F
			End If

			'------------------------------------------------------------------

			Call BuildReportXml()
			' BuildReportXml just above and these three calls all run before any report data is
			' built. The ReportData element assembled below is appended to
			' Document.DocumentElement only at the very end.
			Call WriteLayoutXml()
			Call AddCompanyElement(False, False)
			Call AddReportPeriod()

			'------------------------------------------------------------------

			xmlRoot = Document.CreateElement("ReportData")

			' The vertical cursor starts at the layout's start position and moves down as the
			' heading and rows are placed. It only decides where page breaks fall; no coordinates
			' are written into the XML.
			Dim dblBreakPosition As Single = Layout.StartPosition

			xmlItem = Document.CreateElement("LinesPerRow")
			xmlItem.InnerText = CStr(nLinesPerRow)
			xmlRoot.AppendChild(xmlItem)

			xmlItem = Document.CreateElement("ColumnsPerPage")
			xmlItem.InnerText = CStr(nColumnsPerPage)
			xmlRoot.AppendChild(xmlItem)

			' Heading items carry each report item's line and column in _rpItems order, the same
			' order as the items in every data row.
			xmlHeading = Document.CreateElement("Heading")

			For Each rpItem In _rpItems

				xmlItem = Document.CreateElement("Item")
				xmlItem.SetAttribute("Line", CStr(rpItem.LinNumber))
				xmlItem.SetAttribute("Column", CStr(rpItem.ColNumber))
				xmlItem.InnerText = rpItem.Abbreviation

				xmlHeading.AppendChild(xmlItem)

			Next rpItem

			xmlRoot.AppendChild(xmlHeading)
			' Reserves heading height per line plus half a line of spacing. For example,
			' HeadingHeight 0.25 with 2 lines per row adds 0.25*2 + 0.125 = 0.625.
			dblBreakPosition += CSng(Layout.HeadingHeight * nLinesPerRow + (Layout.HeadingHeight / 2))

			'----------------

			rowCount = 0

			' Starting with blnBreak True makes the first row open page 1, so rowCount counts
			' pages, not rows. defPreProcess always returns at least the totals row, so at least
			' one page is produced.
			blnBreak = True

			For Each rowData In defPreProcess(nIncludeData)

				' Each new Page restarts the cursor just below the heading, so every page gets the
				' same vertical budget.
				If blnBreak Then
					rowCount = rowCount + 1
					dblTopOfNextRow = dblBreakPosition
					xmlPage = Document.CreateElement("Page")
					xmlPage.SetAttribute("Number", CStr(rowCount))
					blnBreak = False
				End If

				xmlRow = Document.CreateElement("Row")

				'----------------

				If rowData.IsTotal Then
					xmlRow.SetAttribute("Type", "Total")
				Else
					xmlRow.SetAttribute("Type", "Data")
				End If

				For Each smItem In rowData.SmItemAL

					xmlItem = Document.CreateElement("Item")
					xmlItem.SetAttribute("Line", CStr(smItem.LinNumber))
					xmlItem.SetAttribute("Column", CStr(smItem.ColNumber))

					' Families 2, 10, 12 and 14 print their text and family 15 always prints
					' blank. All other families print the summed Amount with two decimals, so
					' 1234.5 becomes "1234.50", but an item with IdItem 0 in those families stays
					' blank.
					Select Case smItem.Family

						Case 2, 10, 12, 14

							str = smItem.Text

						Case 15

							str = ""

						Case Else

							If smItem.IdItem = 0 Then
								str = ""
							Else
								str = Format(smItem.Amount, "0.00")
							End If

					End Select

					xmlItem.InnerText = str
					xmlRow.AppendChild(xmlItem)

				Next smItem

				'----------------

				xmlPage.AppendChild(xmlRow)

				' Each row moves the cursor down by its lines plus the gap. With BodyHeight 0.2, 2
				' lines per row and gap 0.8, that is 0.4 + 0.16 = 0.56 per row.
				dblTopOfNextRow += Layout.BodyHeight * nLinesPerRow + Layout.BodyHeight * dblRowLineSpacing
				' Closes the page when another row would not fit above BreakPosition, and the next
				' row then opens a new page. For example, with a break at 10 and the cursor at
				' 9.7, a row needing 0.4 reaches 10.1 > 10, so the page breaks.
				If dblTopOfNextRow + (Layout.BodyHeight * nLinesPerRow) > Layout.BreakPosition Then
					blnBreak = True
					xmlRoot.AppendChild(xmlPage)
				End If

			Next rowData

			'----- last page was not appended ---------------------------------
			If blnBreak = False Then
				' The open page is appended here only when the loop ended without a break having
				' just closed it. When the last row triggered a break, the page was already
				' appended inside the loop.
				xmlRoot.AppendChild(xmlPage)
			End If

			'------------------------------------------------------------------

			Document.DocumentElement.AppendChild(xmlRoot)
			' Receives the number of pages created.
			LastPage2 = rowCount

		End Sub

		'------------------------------------------------------------------

		Private Sub SetPeriodParameters()
			' The command is shared by the whole session, so old parameters are cleared first.
			' OleDb binds ? placeholders by position, not by name, so DateStart must be added
			' before DateEnd to match BETWEEN ? AND ? in every period query.
			With AppState.Session.Co.Cmd.Parameters
				.Clear()
				.Add("@DateStart", OleDbType.Date).Value = DateStart2
				.Add("@DateEnd", OleDbType.Date).Value = DateEnd2
			End With
		End Sub

		''' <summary>
		''' Builds the row list in stages on the shared command. First come employee rows with text
		''' fields, then a totals row appended last, an id-to-position index and optional custom
		''' fields. Four period queries (earnings, deductions, leave, net pay) then add into the
		''' employee row and into the totals row at the same item position. Matching items by
		''' position works only because every row is built from _rpItems in the same order. With
		''' includeData 1, rows without any nonzero amount are dropped at the end.
		''' </summary>
		Private Function defPreProcess(ByVal includeData As Integer) As System.Collections.ArrayList

			Dim rdr As OleDbDataReader
			Dim indexX As Integer
			Dim AnIdRec As Integer
			Dim hasStatic As Boolean
			Dim dateX As DateTime
			Dim ar() As Integer

			Dim alReturned As New ArrayList

			Dim rpItmX As clsRpItem
			Dim rowData As RowDataType
			Dim rowTotal As RowDataType
			Dim smItem As SmItemType
			Dim smItemTotal As SmItemType

			'----------------------------------------------------------
			'   employee static data
			'----------------------------------------------------------

			Dim sSql As String = "SELECT DISTINCT aEm.Id, aEm.Status, Prefix, FirstName, MiddleName, LastName, Suffix, SSAN, EmNumber, DateOfBirth, HomePhone, EmergencyPhone, SpouseName, ContactName, MobilePhone, Sex, Race, Badge, DateHired, DateRehired, DateRaise, DateEval, DateTerminated, aEm.Frequency, RetireAccount, RetireDateEligible, RetireDateEnrollment, ListPosition "
			Dim str3 As String

			' Modes 0 and 1 list employees with at least one pay record of status 1 dated in the
			' period; DISTINCT keeps one row even when there are several pay records. Mode 2 lists
			' employees with status 1 or 2 whether paid or not, and needs no parameters.
			Select Case includeData

				Case 0, 1

					sSql &= "FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm "
					sSql = sSql & "WHERE aPy.Status = " & 1 & " "
					sSql = sSql & "AND PayDate BETWEEN ? AND ? "
					sSql &= "ORDER BY ListPosition"
					Call SetPeriodParameters()

				Case 2

					sSql &= "FROM aEm "
					sSql = sSql & "WHERE aEm.Status = " & 1 & " OR aEm.Status = " & 2 & " "
					sSql &= "ORDER BY ListPosition"
					AppState.Session.Co.Cmd.Parameters.Clear()

			End Select

			' The reader is closed in Finally even when a CStr or CDate conversion throws
			' mid-read, so the shared connection is not left holding an open reader.
			AppState.Session.Co.Cmd.CommandText = sSql
			rdr = AppState.Session.Co.Cmd.ExecuteReader
			Try
				alReturned.Clear()

				' hasStatic turns True only if an employee row was read and some report item has
				' family 2; it gates the per-row custom field queries below.
				hasStatic = False
				While rdr.Read()

					rowData = New RowDataType
					rowData.IdRec = CInt(rdr("Id"))
					rowData.IsTotal = False
					rowData.SmItemAL = New ArrayList

					' Every item starts unused with Amount 0. Family 12 takes its text here from
					' the employee record, family 2 is filled by the custom-field pass, and all
					' other families start with empty text.
					For Each rpItmX In _rpItems

						smItem = New SmItemType
						smItem.IsInUse = False
						smItem.Family = CInt(rpItmX.Family)
						smItem.IdItem = rpItmX.IdItem
						smItem.LinNumber = rpItmX.LinNumber
						smItem.ColNumber = rpItmX.ColNumber
						smItem.Amount = 0

						' Each family-12 IdItem selects one employee column; ids not listed leave
						' Text unset. Values pass through CStr, so a database null in a selected
						' column throws.
						If smItem.Family = 12 Then

							Select Case smItem.IdItem
								Case 2
									smItem.Text = cGen.FormatName( _
									 AppState.Company.NameFormat, _
									 CStr(rdr("FirstName")), _
									 CStr(rdr("MiddleName")), _
									 CStr(rdr("LastName")), _
									 CStr(rdr("Prefix")), _
									 CStr(rdr("Suffix")))

								Case 24
									smItem.Text = CStr(rdr("Prefix"))

								Case 26
									smItem.Text = CStr(rdr("FirstName"))

								Case 27
									smItem.Text = CStr(rdr("MiddleName"))

								Case 28
									smItem.Text = CStr(rdr("LastName"))

								Case 25
									smItem.Text = CStr(rdr("Suffix"))

								Case 3
									smItem.Text = CStr(rdr("SSAN"))

								' Masks an 11-character SSAN by keeping its last four characters,
								' so "123-45-6789" becomes "xxx-xx-6789"; any other length is
								' shown as stored.
								Case 8
									str3 = CStr(rdr("SSAN"))
									If str3.Length = 11 Then
										smItem.Text = "xxx-xx-" & str3.Substring(7, 4)
									Else
										smItem.Text = str3
									End If

								Case 4
									smItem.Text = CStr(rdr("EmNumber"))

								Case 5
									smItem.Text = cGen.StatusAsString(CType(CInt(rdr("Status")), Status))

								Case 20
									' A stored 1/1/1753 date is shown blank, and other dates use
									' the company date format; the same rule repeats for each date
									' column below.
									dateX = CDate(rdr("DateOfBirth"))
									If dateX = #1/1/1753# Then
										smItem.Text = ""
									Else
										smItem.Text = Format(dateX, AppState.Company.DateFormat)
									End If

								Case 30
									smItem.Text = CStr(rdr("HomePhone"))

								Case 31 'EMERGENCY PHONE
									smItem.Text = CStr(rdr("EmergencyPhone"))

								Case 32 'SPOUSE NAME
									smItem.Text = CStr(rdr("SpouseName"))

								Case 33 'CONTACT NAME
									smItem.Text = CStr(rdr("ContactName"))

								Case 34 'MOBILE PHONE
									smItem.Text = CStr(rdr("MobilePhone"))

								Case 36 'RACE
									smItem.Text = CStr(rdr("Race"))

								Case 37 'SEX
									smItem.Text = cGen.SexAsString(CStr(rdr("Sex")))

								Case 41 'BADGE
									smItem.Text = CStr(rdr("Badge"))

								Case 42 'DATE HIRED
									dateX = CDate(rdr("DateHired"))
									If dateX = #1/1/1753# Then
										smItem.Text = ""
									Else
										smItem.Text = Format(dateX, AppState.Company.DateFormat)
									End If

								Case 43 'DATE REHIRED
									dateX = CDate(rdr("DateRehired"))
									If dateX = #1/1/1753# Then
										smItem.Text = ""
									Else
										smItem.Text = Format(dateX, AppState.Company.DateFormat)
									End If

								Case 44 'DATE RAISE
									dateX = CDate(rdr("DateRaise"))
									If dateX = #1/1/1753# Then
										smItem.Text = ""
									Else
										smItem.Text = Format(dateX, AppState.Company.DateFormat)
									End If

								Case 45 'DATE EVALUATION
									dateX = CDate(rdr("DateEval"))
									If dateX = #1/1/1753# Then
										smItem.Text = ""
									Else
										smItem.Text = Format(dateX, AppState.Company.DateFormat)
									End If

								Case 46 'DATE TERMINATED
									dateX = CDate(rdr("DateTerminated"))
									If dateX = #1/1/1753# Then
										smItem.Text = ""
									Else
										smItem.Text = Format(dateX, AppState.Company.DateFormat)
									End If

								Case 60 'GROUP FREQUENCY
									smItem.Text = cGen.FrequencyAsString(CType(CInt(rdr("Frequency")), Frequency))

								Case 70 'RETIRE ACCOUNT
									smItem.Text = CStr(rdr("RetireAccount"))

								Case 71 'RETIRE DATE ELIGIBLE
									dateX = CDate(rdr("RetireDateEligible"))
									If dateX = #1/1/1753# Then
										smItem.Text = ""
									Else
										smItem.Text = Format(dateX, AppState.Company.DateFormat)
									End If

								Case 72 'RETIRE DATE ENROLLMENT
									dateX = CDate(rdr("RetireDateEnrollment"))
									If dateX = #1/1/1753# Then
										smItem.Text = ""
									Else
										smItem.Text = Format(dateX, AppState.Company.DateFormat)
									End If

							End Select

						ElseIf smItem.Family = 2 Then
							' Custom fields are read in one later pass after all employee rows
							' exist, so this only flags that the pass is needed.
							hasStatic = True

						Else

							smItem.Text = ""

						End If

						rowData.SmItemAL.Add(smItem)

					Next rpItmX

					alReturned.Add(rowData)

				End While

			Finally
				rdr.Close()
			End Try
			AppState.Session.Co.Cmd.Parameters.Clear()

			'----------------------------------------------------------
			'   totals row
			'----------------------------------------------------------

			rowData = New RowDataType
			' The totals row uses IdRec 0 and is always the last list entry; the later stages find
			' it by that position.
			rowData.IdRec = 0
			rowData.IsTotal = True
			rowData.SmItemAL = New ArrayList

			For Each rpItmX In _rpItems

				smItem = New SmItemType
				smItem.IsInUse = False
				smItem.Family = CInt(rpItmX.Family)
				smItem.IdItem = rpItmX.IdItem
				smItem.LinNumber = rpItmX.LinNumber
				smItem.ColNumber = rpItmX.ColNumber
				smItem.Amount = 0

				'{Totals Text}

				If rpItmX.LinNumber = 0 And rpItmX.ColNumber = 0 Then
					smItem.Text = "Totals"
				Else
					smItem.Text = ""
				End If

				rowData.SmItemAL.Add(smItem)
			Next rpItmX

			alReturned.Add(rowData)

			'********************************************************************
			'
			'     The array element for each record id holds the position
			'     of its row in the returned list.
			'
			'********************************************************************

			ReDim ar(0)

			' The index array maps an employee id to its row's position in alReturned. Example:
			' rows with ids 5 and 12, then the totals row at position 2. ar starts as ar(0); id 5
			' grows it to ar(15) and sets ar(5)=0, id 12 sets ar(12)=1, and the totals row sets
			' ar(0)=2. Unlisted ids such as 7 still hold 0, which is why the lookups below recheck
			' IdRec.
			For indexX = 0 To alReturned.Count - 1
				rowData = CType(alReturned.Item(indexX), RowDataType)

				AnIdRec = rowData.IdRec

				' Growing to 10 past the id leaves room so slightly higher ids need no further
				' resize; Preserve keeps the positions already stored.
				If AnIdRec > ar.GetUpperBound(0) Then
					ReDim Preserve ar(AnIdRec + 10)
				End If

				ar(AnIdRec) = indexX

			Next indexX

			'********************************************************************

			If hasStatic Then

				' One custom-field query runs per row, the totals row included with id 0. For each
				' matching aEmCustom record, every family 2 item takes the Custom column chosen by
				' its IdItem 0 to 7, and a later record overwrites an earlier one.
				For Each rowData In alReturned

					With AppState.Session.Co.Cmd
						.CommandText = "SELECT * FROM aEmCustom WHERE IdEm = ?"
						.Parameters.Clear()
						.Parameters.Add("@IdEm", OleDbType.Integer).Value = rowData.IdRec
					End With

					rdr = AppState.Session.Co.Cmd.ExecuteReader

					Do While rdr.Read
						For indexX = 0 To rowData.SmItemAL.Count - 1
							smItem = CType(rowData.SmItemAL.Item(indexX), SmItemType)

							If smItem.Family = 2 Then
								Select Case smItem.IdItem
									Case 0
										smItem.Text = CStr(rdr("Custom0"))
									Case 1
										smItem.Text = CStr(rdr("Custom1"))
									Case 2
										smItem.Text = CStr(rdr("Custom2"))
									Case 3
										smItem.Text = CStr(rdr("Custom3"))
									Case 4
										smItem.Text = CStr(rdr("Custom4"))
									Case 5
										smItem.Text = CStr(rdr("Custom5"))
									Case 6
										smItem.Text = CStr(rdr("Custom6"))
									Case 7
										smItem.Text = CStr(rdr("Custom7"))

								End Select
								rowData.SmItemAL.Item(indexX) = smItem

							End If
						Next indexX
					Loop

					rdr.Close()
					AppState.Session.Co.Cmd.Parameters.Clear()
				Next rowData
			End If

			'--------------------------------------------------------------------------------
			rowTotal = CType(alReturned.Item(alReturned.Count - 1), RowDataType)

			' Reads earnings lines of status-1 pay records dated in the period, joined to their
			' company earning definition for ReportCode. Each line adds into every matching item
			' of its employee's row and into the same position of the totals row.
			AppState.Session.Co.Cmd.CommandText = "SELECT aPy.IdEm, aCoInc.ReportCode, aPyInc.IdCoInc, aPyInc.Calculation, aPyInc.Hours, aPyInc.Amount FROM aPy INNER JOIN (aCoInc INNER JOIN aPyInc ON aCoInc.Id = aPyInc.IdCoInc) ON aPy.Id = aPyInc.IdPy WHERE aPy.Status = " & 1 & " AND PayDate BETWEEN ? AND ? "
			Call SetPeriodParameters()

			rdr = AppState.Session.Co.Cmd.ExecuteReader
			While rdr.Read
				' Skips lines for employees not in the list: ids above the array bound, and ids
				' whose slot points at another row. For example, id 7 with ar(7)=0 finds id 5 and
				' is skipped. indexX is then reused as the item loop counter.
				indexX = CInt(rdr("IdEm"))
				If indexX > ar.GetUpperBound(0) Then Continue While
				rowData = CType(alReturned.Item(ar(indexX)), RowDataType)
				If rowData.IdRec <> indexX Then Continue While

				'----------------

				For indexX = 0 To rowData.SmItemAL.Count - 1

					smItem = CType(rowData.SmItemAL.Item(indexX), SmItemType)
					smItemTotal = CType(rowTotal.SmItemAL.Item(indexX), SmItemType)

					'------------------------

					If smItem.Family = 3 And smItem.IdItem = CInt(rdr("IdCoInc")) Then
						smItem.IsInUse = True
						smItem.Amount = smItem.Amount + CDec(rdr("Amount"))
						rowData.SmItemAL.Item(indexX) = smItem

						smItemTotal.Amount = smItemTotal.Amount + CDec(rdr("Amount"))
						rowTotal.SmItemAL.Item(indexX) = smItemTotal
					End If

					If smItem.Family = 4 And smItem.IdItem = CInt(rdr("IdCoInc")) Then
						smItem.IsInUse = True
						smItem.Amount = smItem.Amount + CDec(rdr("Hours"))
						rowData.SmItemAL.Item(indexX) = smItem

						smItemTotal.Amount = smItemTotal.Amount + CDec(rdr("Hours"))
						rowTotal.SmItemAL.Item(indexX) = smItemTotal
					End If

					If smItem.Family = 1 Then

						If smItem.IdItem = 1 Then 'EARNINGS AMOUNT
							smItem.IsInUse = True
							smItem.Amount = smItem.Amount + CDec(rdr("Amount"))
							rowData.SmItemAL.Item(indexX) = smItem

							smItemTotal.Amount = smItemTotal.Amount + CDec(rdr("Amount"))
							rowTotal.SmItemAL.Item(indexX) = smItemTotal
						End If

						If smItem.IdItem = 3 Then
							' Family 1 item 1 adds every line's amount, while item 3 skips lines
							' whose ReportCode has bit 32 set and item 2 skips those with bit 1024
							' set. For example, ReportCode 33 has bit 32 set, so item 3 skips it
							' while items 1 and 2 add it.
							If (CInt(rdr("ReportCode")) And 32) <> 32 Then
								smItem.IsInUse = True
								smItem.Amount = smItem.Amount + CDec(rdr("Amount"))
								rowData.SmItemAL.Item(indexX) = smItem

								smItemTotal.Amount = smItemTotal.Amount + CDec(rdr("Amount"))
								rowTotal.SmItemAL.Item(indexX) = smItemTotal
							End If
						End If

						If smItem.IdItem = 2 Then
							If (CInt(rdr("ReportCode")) And 1024) <> 1024 Then
								smItem.IsInUse = True
								smItem.Amount = smItem.Amount + CDec(rdr("Amount"))
								rowData.SmItemAL.Item(indexX) = smItem

								smItemTotal.Amount = smItemTotal.Amount + CDec(rdr("Amount"))
								rowTotal.SmItemAL.Item(indexX) = smItemTotal
							End If
						End If

						If smItem.IdItem = 5 Then 'EARNINGS HOURS1
							' Hour items split by Calculation value: item 5 takes 1 or 8, item 6
							' takes 2 and item 7 takes 6. Lines with any other calculation value
							' add to none of them.
							If CInt(rdr("Calculation")) = 1 Or CInt(rdr("Calculation")) = 8 Then
								smItem.IsInUse = True
								smItem.Amount = smItem.Amount + CDec(rdr("Hours"))
								rowData.SmItemAL.Item(indexX) = smItem

								smItemTotal.Amount = smItemTotal.Amount + CDec(rdr("Hours"))
								rowTotal.SmItemAL.Item(indexX) = smItemTotal
							End If
						End If

						If smItem.IdItem = 6 Then 'EARNINGS HOURS2
							If CInt(rdr("Calculation")) = 2 Then
								smItem.IsInUse = True
								smItem.Amount = smItem.Amount + CDec(rdr("Hours"))
								rowData.SmItemAL.Item(indexX) = smItem

								smItemTotal.Amount = smItemTotal.Amount + CDec(rdr("Hours"))
								rowTotal.SmItemAL.Item(indexX) = smItemTotal
							End If
						End If

						If smItem.IdItem = 7 Then 'EARNINGS HOURS3
							If CInt(rdr("Calculation")) = 6 Then
								smItem.IsInUse = True
								smItem.Amount = smItem.Amount + CDec(rdr("Hours"))
								rowData.SmItemAL.Item(indexX) = smItem

								smItemTotal.Amount = smItemTotal.Amount + CDec(rdr("Hours"))
								rowTotal.SmItemAL.Item(indexX) = smItemTotal
							End If
						End If

					End If

				Next indexX
			End While
			rdr.Close()
			AppState.Session.Co.Cmd.Parameters.Clear()

			'--------------------------------------------------------------------------------

			AppState.Session.Co.Cmd.CommandText = "SELECT aPy.IdEm, aCoDed.Id AS IdCoDed, aCoDed.IdHook, aCoDed.IsPaired, aCoDed.TaxDed, aCoDed.Payer, aPyDed.Pot, aPyDed.Amount FROM aPy INNER JOIN (aCoDed INNER JOIN aPyDed ON aCoDed.Id = aPyDed.IdCoDed) ON aPy.Id = aPyDed.IdPy WHERE aPy.Status = " & 1 & " AND PayDate BETWEEN ? AND ? "
			Call SetPeriodParameters()

			' Reads deduction lines for the same pay records; family 5 and 6 items match on IdHook
			' and add Amount.
			rdr = AppState.Session.Co.Cmd.ExecuteReader
			While rdr.Read
				indexX = CInt(rdr("IdEm"))
				If indexX > ar.GetUpperBound(0) Then Continue While
				rowData = CType(alReturned.Item(ar(indexX)), RowDataType)
				If rowData.IdRec <> indexX Then Continue While

				'----------------

				For indexX = 0 To rowData.SmItemAL.Count - 1
					smItem = CType(rowData.SmItemAL.Item(indexX), SmItemType)
					smItemTotal = CType(rowTotal.SmItemAL.Item(indexX), SmItemType)

					'------------------------

					If smItem.Family = 5 And smItem.IdItem = CInt(rdr("IdHook")) Then
						smItem.IsInUse = True
						smItem.Amount = smItem.Amount + CDec(rdr("Amount"))
						rowData.SmItemAL.Item(indexX) = smItem

						smItemTotal.Amount = smItemTotal.Amount + CDec(rdr("Amount"))
						rowTotal.SmItemAL.Item(indexX) = smItemTotal
					End If

					If smItem.Family = 6 And smItem.IdItem = CInt(rdr("IdHook")) Then
						smItem.IsInUse = True
						smItem.Amount = smItem.Amount + CDec(rdr("Amount"))
						rowData.SmItemAL.Item(indexX) = smItem

						smItemTotal.Amount = smItemTotal.Amount + CDec(rdr("Amount"))
						rowTotal.SmItemAL.Item(indexX) = smItemTotal
					End If

					' Family 11 also matches on IdHook, but additionally requires the item id to
					' equal the deduction's own id or the deduction to be paired. It adds Pot
					' rather than Amount.
					If smItem.Family = 11 And smItem.IdItem = CInt(rdr("IdHook")) AndAlso (smItem.IdItem = CInt(rdr("IdCoDed")) Or CBool(rdr("IsPaired"))) Then
						smItem.IsInUse = True
						smItem.Amount = smItem.Amount + CDec(rdr("Pot"))
						rowData.SmItemAL.Item(indexX) = smItem

						smItemTotal.Amount = smItemTotal.Amount + CDec(rdr("Pot"))
						rowTotal.SmItemAL.Item(indexX) = smItemTotal
					End If

					If smItem.Family = 1 Then

						If smItem.IdItem = 8 Then 'DEDUCTION8
							' Family 1 items 8 to 10 sum deductions with Payer 1: item 8 only for
							' TaxDed 1, item 9 only for TaxDed 2, and item 10 for any TaxDed.
							If (CInt(rdr("TaxDed")) = 1) And (CInt(rdr("Payer")) = 1) Then
								smItem.IsInUse = True
								smItem.Amount = smItem.Amount + CDec(rdr("Amount"))
								rowData.SmItemAL.Item(indexX) = smItem

								smItemTotal.Amount = smItemTotal.Amount + CDec(rdr("Amount"))
								rowTotal.SmItemAL.Item(indexX) = smItemTotal
							End If
						End If

						If smItem.IdItem = 9 Then 'DEDUCTION9
							If (CInt(rdr("TaxDed")) = 2) And (CInt(rdr("Payer")) = 1) Then
								smItem.IsInUse = True
								smItem.Amount = smItem.Amount + CDec(rdr("Amount"))
								rowData.SmItemAL.Item(indexX) = smItem

								smItemTotal.Amount = smItemTotal.Amount + CDec(rdr("Amount"))
								rowTotal.SmItemAL.Item(indexX) = smItemTotal
							End If
						End If

						If smItem.IdItem = 10 Then 'DEDUCTION10
							If (CInt(rdr("Payer")) = 1) Then
								smItem.IsInUse = True
								smItem.Amount = smItem.Amount + CDec(rdr("Amount"))
								rowData.SmItemAL.Item(indexX) = smItem

								smItemTotal.Amount = smItemTotal.Amount + CDec(rdr("Amount"))
								rowTotal.SmItemAL.Item(indexX) = smItemTotal
							End If
						End If

					End If
				Next indexX
			End While
			rdr.Close()
			AppState.Session.Co.Cmd.Parameters.Clear()

			'--------------------------------------------------------------------------------

			AppState.Session.Co.Cmd.CommandText = "SELECT aPy.IdEm, aPyLv.IdCoLv, aPyLv.UseEarn, aPyLv.Amount FROM aPy INNER JOIN (aCoLv INNER JOIN aPyLv ON aCoLv.Id = aPyLv.IdCoLv) ON aPy.Id = aPyLv.IdPy WHERE aPy.Status = " & 1 & " AND PayDate BETWEEN ? AND ? "
			Call SetPeriodParameters()

			' Reads leave lines for the period. Family 7 items and family 1 item 11 add amounts
			' whose UseEarn is 1, while family 8 items and family 1 item 12 add those whose
			' UseEarn is 2. Families 7 and 8 also need the leave id to match.
			rdr = AppState.Session.Co.Cmd.ExecuteReader
			While rdr.Read
				indexX = CInt(rdr("IdEm"))
				If indexX > ar.GetUpperBound(0) Then Continue While
				rowData = CType(alReturned.Item(ar(indexX)), RowDataType)
				If rowData.IdRec <> indexX Then Continue While

				'----------------

				For indexX = 0 To rowData.SmItemAL.Count - 1
					smItem = CType(rowData.SmItemAL.Item(indexX), SmItemType)
					smItemTotal = CType(rowTotal.SmItemAL.Item(indexX), SmItemType)

					'------------------------

					If (smItem.Family = 7) AndAlso (smItem.IdItem = CInt(rdr("IdCoLv")) And CByte(rdr("UseEarn")) = 1) Then
						smItem.IsInUse = True
						smItem.Amount = smItem.Amount + CDec(rdr("Amount"))
						rowData.SmItemAL.Item(indexX) = smItem

						smItemTotal.Amount = smItemTotal.Amount + CDec(rdr("Amount"))
						rowTotal.SmItemAL.Item(indexX) = smItemTotal
					End If

					If (smItem.Family = 8) AndAlso (smItem.IdItem = CInt(rdr("IdCoLv")) And CByte(rdr("UseEarn")) = 2) Then
						smItem.IsInUse = True
						smItem.Amount = smItem.Amount + CDec(rdr("Amount"))
						rowData.SmItemAL.Item(indexX) = smItem

						smItemTotal.Amount = smItemTotal.Amount + CDec(rdr("Amount"))
						rowTotal.SmItemAL.Item(indexX) = smItemTotal
					End If

					If smItem.Family = 1 Then

						If smItem.IdItem = 11 AndAlso CByte(rdr("UseEarn")) = 1 Then
							smItem.IsInUse = True
							smItem.Amount = smItem.Amount + CDec(rdr("Amount"))
							rowData.SmItemAL.Item(indexX) = smItem

							smItemTotal.Amount = smItemTotal.Amount + CDec(rdr("Amount"))
							rowTotal.SmItemAL.Item(indexX) = smItemTotal
						End If

						If smItem.IdItem = 12 AndAlso CByte(rdr("UseEarn")) = 2 Then
							smItem.IsInUse = True
							smItem.Amount = smItem.Amount + CDec(rdr("Amount"))
							rowData.SmItemAL.Item(indexX) = smItem

							smItemTotal.Amount = smItemTotal.Amount + CDec(rdr("Amount"))
							rowTotal.SmItemAL.Item(indexX) = smItemTotal
						End If

					End If

				Next indexX
			End While
			rdr.Close()
			AppState.Session.Co.Cmd.Parameters.Clear()

			'--------------------------------------------------------------------------------

			AppState.Session.Co.Cmd.CommandText = "SELECT aPy.IdEm, aPy.NetPay, aPy.CheckNumber, aPy.Weeks FROM aPy WHERE aPy.Status = " & 1 & " AND PayDate BETWEEN ? AND ? "
			Call SetPeriodParameters()

			' Returns one record per pay run. Family 1 item 4 sums NetPay, family 1 item 22 sums
			' Weeks, and family 14 item 100 describes the check number.
			rdr = AppState.Session.Co.Cmd.ExecuteReader
			While rdr.Read

				indexX = CInt(rdr("IdEm"))
				If indexX > ar.GetUpperBound(0) Then Continue While
				rowData = CType(alReturned.Item(ar(indexX)), RowDataType)
				If rowData.IdRec <> indexX Then Continue While

				'===============================================================

				For indexX = 0 To rowData.SmItemAL.Count - 1
					smItem = CType(rowData.SmItemAL.Item(indexX), SmItemType)
					smItemTotal = CType(rowTotal.SmItemAL.Item(indexX), SmItemType)

					'------------------------

					If smItem.Family = 1 AndAlso smItem.IdItem = 4 Then
						smItem.IsInUse = True
						smItem.Amount = smItem.Amount + CDec(rdr("NetPay"))
						rowData.SmItemAL.Item(indexX) = smItem
						smItemTotal.Amount = smItemTotal.Amount + CDec(rdr("NetPay"))
						rowTotal.SmItemAL.Item(indexX) = smItemTotal
					End If

					If smItem.Family = 1 AndAlso smItem.IdItem = 22 Then
						smItem.IsInUse = True
						smItem.Amount = smItem.Amount + CDec(rdr("Weeks"))
						rowData.SmItemAL.Item(indexX) = smItem
						smItemTotal.Amount = smItemTotal.Amount + CDec(rdr("Weeks"))
						rowTotal.SmItemAL.Item(indexX) = smItemTotal
					End If

					If smItem.Family = 14 AndAlso smItem.IdItem = 100 Then
						smItem.IsInUse = True
						' The first pay record sets the number, or "None" for -1. Any later record
						' for the same employee turns it into "Multi" because Text is no longer
						' empty, so two pay runs in the period give "Multi". The totals row keeps
						' this item blank.
						If smItem.Text = "" Then
							If CInt(rdr("CheckNumber")) = -1 Then
								smItem.Text = "None"
							Else
								smItem.Text = CStr(rdr("CheckNumber"))
							End If
						Else
							smItem.Text = "Multi"
						End If

						rowData.SmItemAL.Item(indexX) = smItem
						smItemTotal.Text = ""  'no check number in the totals row
						rowTotal.SmItemAL.Item(indexX) = smItemTotal
					End If

				Next indexX
			End While
			rdr.Close()
			AppState.Session.Co.Cmd.Parameters.Clear()

			Dim demarkIndex As Integer
			' Only mode 1 filters: a row stays if any item outside family 12 has a nonzero Amount.
			' Text-only items, such as check numbers or custom fields, keep Amount 0 and do not
			' count. The totals row is last and is never checked or removed.
			If includeData = 1 Then
				For demarkIndex = 0 To alReturned.Count - 2
					'Don't want the totals row.

					rowData = CType(alReturned.Item(demarkIndex), RowDataType)

					For Each smItem In rowData.SmItemAL
						'All the amount and totals items
						If smItem.Family <> 12 AndAlso smItem.Amount <> Decimal.Zero Then
							rowData.HasData = True
							alReturned.Item(demarkIndex) = rowData
							Exit For
						End If
					Next smItem
				Next demarkIndex
				' Walks backwards so that RemoveAt does not shift rows still waiting to be
				' checked.
				For demarkIndex = (alReturned.Count - 2) To 0 Step -1
					rowData = CType(alReturned.Item(demarkIndex), RowDataType)
					If Not rowData.HasData Then
						'Remove the row without amounts
						alReturned.RemoveAt(demarkIndex)
					End If
				Next demarkIndex
			End If

			defPreProcess = alReturned

		End Function
	End Class
End Namespace
