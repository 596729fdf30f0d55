' Builds the Form 1099 details report as an XML document of pages, each page holding payroll
' records with the recipient's identity, compensation lines, tax lines and net pay. Execute drives
' the interactive path: it prompts for dates and opens the record selector, whose ClickDisplay
' event reaches OnClickDisplay, which builds and shows the report. RunForDateRange is the
' unattended path: it looks up reconciled payroll ids itself, builds the report, then saves or
' prints it. BuildReport writes the XML skeleton first, then measures each record's height against
' Layout to decide which page it lands on.
Option Strict On
Option Explicit On

Imports System.Xml
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Namespace Reports
	Friend Class Form1099DetailsReport
		Inherits ReportPrinterBase

#Region " Declarations "

		''' <summary>
		''' Shared, so the title, permission and identifier lookups below work without an instance.
		''' </summary>
		Private Shared s_Title As String = "Form 1099 Details Report"
		Private Shared s_Permission As UserPermission = UserPermission.ExRpPayTst1099
		Private Shared s_Key As String = "RpPD1099_Details"

#End Region

#Region " Construction "

		Friend Sub New()
			Identifier2 = RpIdentifier.Form1099
			ReportTitle = s_Title
			' Building, in both Execute and RunForDateRange, hinges on the user holding the 1099
			' test permission.
			CanChangeLayout = AppState.Session.Permissions.Checked(s_Permission)
			AllowableDates2 = RpAllowableDates.MonthYearSetEndDate
			DefaultDates2 = RpDefaultDates.MonthFirstCurrentYear
			HelpTopic = s_Key

			ApplyPrinterSettings(False, False, "**", 0)
		End Sub

		Public Shared Function GetReportTitle() As String

			GetReportTitle = s_Title
		End Function

		Public Shared Function HasPermission() As Boolean

			HasPermission = AppState.Session.Permissions.Checked(s_Permission)
		End Function

		Public Shared Function GetReportIdentifier() As String

			GetReportIdentifier = s_Key
		End Function

#End Region

#Region " Report Execution "

		Public Sub Execute()

			' Without the permission the report is reset and the window shown, with no date or
			' record prompt.
			If CanChangeLayout = False Then
				ResetReport()
				Me.ShowDisplayWindow(True)

			ElseIf PromptDates("") = DialogResult.OK Then
				' The selector's ClickDisplay event later calls OnClickDisplay with the chosen
				' ids.
				ShowRcSelector()

			Else
				' Cancelling the date prompt pops this report off the form stack.
				AppState.Session.FormStack.Pop()
			End If

		End Sub

		''' <summary>
		''' Runs when the selector confirms, building from exactly the ids chosen there, in their
		''' given order.
		''' </summary>
		Private Sub OnClickDisplay(ByVal pv_IdRecords As List(Of Integer)) Handles RcSelect.ClickDisplay

			BuildReport(pv_IdRecords)
			Me.ShowDisplayWindow(True)

		End Sub

		Public Sub RunForDateRange(ByVal pv_StartDate As Date, ByVal pv_EndDate As Date, ByVal pv_Group As String, ByVal pv_Printer As System.Drawing.Printing.PrinterSettings, ByVal pv_DisplayReport As Boolean)

			If CanChangeLayout = False Then
				ResetReport()
			Else
				Dim dr_payroll As OleDb.OleDbDataReader
				Dim l_IdRecords As New List(Of Integer)

				SetDatesAndPrinter(pv_StartDate, pv_EndDate, pv_Group, pv_Printer)

				With AppState.Session.Co.Cmd
					' Only reconciled payrolls whose PayDate falls in the range are taken, in
					' ListPosition order; the two unnamed ? placeholders bind by position, so the
					' start date must be added before the end date.
					.CommandText = "SELECT aPa.Id FROM aRc LEFT JOIN aPa ON aRc.Id = aPa.IdRc WHERE PayDate BETWEEN ? AND ? AND aPa.Status =" & PayrollStatus.Reconciled & " ORDER BY ListPosition"
					.Parameters.Clear()
					.Parameters.Add("?", OleDb.OleDbType.Date).Value = pv_StartDate
					.Parameters.Add("?", OleDb.OleDbType.Date).Value = pv_EndDate
				End With
				dr_payroll = AppState.Session.Co.Cmd.ExecuteReader
				While dr_payroll.Read
					l_IdRecords.Add(CInt(dr_payroll("Id")))
				End While
				dr_payroll.Close()
				' Clearing the shared command's parameters keeps them from carrying into its next
				' query, such as BuildReport's recipient lookup, which sets none.
				AppState.Session.Co.Cmd.Parameters.Clear()

				BuildReport(l_IdRecords)
			End If

			' True saves the report and False prints it; either runs even when the permission
			' check only reset the report.
			If pv_DisplayReport = True Then
				SaveReport()
			Else
				PrintReport()
			End If

		End Sub

		''' <summary>
		''' Builds the whole report from the given payroll ids, in list order, into a ReportData
		''' element under Document's root, and sets LastPage2 to the number of pages.
		''' </summary>
		Public Sub BuildReport(ByVal pv_IdRecords As List(Of Integer))
			Dim dr_Record As OleDb.OleDbDataReader
			Dim l_Idx As Integer
			Dim la_Permissions(7) As Boolean

			Dim l_CompensationActive As Boolean

			Dim l_Permission As Boolean
			Dim l_SSAN As Boolean
			Dim l_FederalEIN As Boolean
			Dim l_Check As Boolean

			Dim l_Amount As Decimal
			Dim l_HoursRegular As Decimal
			Dim l_HoursBonus As Decimal
			Dim l_HoursOver As Decimal
			Dim l_HoursType As Integer

			Dim l_Page As Integer
			Dim l_Position As Single
			Dim l_ShowProgress As Boolean

			Dim l_ProgressCount As Integer = 0

			' When off, each of these flags blanks its SSAN, FEIN or check cell on every record;
			' each defaults to "1", which converts to True.
			l_FederalEIN = CBool(ReadDefaultSetting(RpIdentifier.Form1099, "Include FEIN", "1"))
			l_SSAN = CBool(ReadDefaultSetting(RpIdentifier.Form1099, "Include SSAN", "1"))
			l_Check = CBool(ReadDefaultSetting(RpIdentifier.Form1099, "Include Check", "1"))

			BuildReportXml()
			WriteLayoutXml()
			AddCompanyElement(False, False)
			AddReportPeriod()

			Dim xe_Record As XmlElement
			Dim xe_Page As XmlElement
			Dim xe_Item As XmlElement

			Dim xe_ReportData As XmlElement = Document.CreateElement("ReportData")

			Dim xe_Compensation As XmlElement
			Dim xe_Compensations As XmlElement

			Dim cRecord As PayRecord
			Dim cCompensation As PayrollItem
			Dim cTax As TaxLine2

			Dim l_Value As String
			Dim l_HeightTax As Single
			Dim l_IdPr As Integer

			' Pages are numbered from 1; l_StartPosition tracks where the next record would begin
			' on the current page.
			l_Page = 1
			xe_Page = Document.CreateElement("Page")
			xe_Page.SetAttribute("Number", CStr(l_Page))

			Dim l_StartPosition As Single = Layout.StartPosition

			Cursor.Current = Cursors.WaitCursor
			' The progress bar appears only for more than 25 records, so 25 build silently and 26
			' show it.
			If pv_IdRecords.Count > 25 Then
				l_ShowProgress = True
				AppState.MainForm.ProgressStart("Generating Report", pv_IdRecords.Count)
			Else
				l_ShowProgress = False
			End If
			For Each l_IdPr In pv_IdRecords
				If l_ShowProgress = True Then
					l_ProgressCount += 1
					AppState.MainForm.ProgressUpdate(l_ProgressCount, "")
				End If

				cRecord = New PayRecord(l_IdPr, False)

				xe_Record = Document.CreateElement("PayrollRecord")

				l_Position = 0
				l_HeightTax = 0

				' The recipient's name, identifiers and group bits come from aRc; the id is joined
				' into the text, so the command carries no parameters here.
				AppState.Session.Co.Cmd.CommandText = "SELECT Prefix, FirstName, MiddleName, LastName, Suffix, SSAN, FederalEIN, Groups FROM aRc WHERE Id = " & cRecord.IdRc
				dr_Record = AppState.Session.Co.Cmd.ExecuteReader
				dr_Record.Read()

				xe_Item = Document.CreateElement("Recipient")
				xe_Item.InnerText = cGen.FormatName(AppState.Session.Co.NameFormat, CStr(dr_Record("FirstName")), CStr(dr_Record("MiddleName")), CStr(dr_Record("LastName")), CStr(dr_Record("Prefix")), CStr(dr_Record("Suffix")))
				xe_Record.AppendChild(xe_Item)

				l_Value = CStr(dr_Record("Groups"))
				' Bit positions 0 to 7 of Groups each become one flag, and CheckPermissions weighs
				' these groups against the current permissions for the 1099 test right.
				For l_Idx = 0 To 7
					la_Permissions(l_Idx) = cGen.BitCheck(l_Value, l_Idx)
				Next l_Idx

				l_Permission = RenbeTix.clsCMain.CheckPermissions(AppState.Permissions, la_Permissions, UserPermission.ExRpPayTst1099)
				xe_Item = Document.CreateElement("Permission")
				If l_Permission = False Then
					xe_Item.InnerText = CStr(False)
					xe_Record.AppendChild(xe_Item)

					' A record the user may not see carries only Recipient and Permission, yet it
					' still reserves a heading and two body lines in the page-break arithmetic.
					l_Position += Layout.HeadingHeight + Layout.BodyHeight * 2
					dr_Record.Close()

				Else
					xe_Item.InnerText = CStr(True)
					xe_Record.AppendChild(xe_Item)

					xe_Item = Document.CreateElement("SSAN")
					If l_SSAN = True Then
						l_Value = CStr(dr_Record("SSAN"))
					Else
						l_Value = ""
					End If
					xe_Item.InnerText = l_Value
					xe_Record.AppendChild(xe_Item)

					xe_Item = Document.CreateElement("FederalEIN")
					If l_FederalEIN = True Then
						l_Value = CStr(dr_Record("FederalEIN"))
					Else
						l_Value = ""
					End If
					xe_Item.InnerText = l_Value
					xe_Record.AppendChild(xe_Item)

					xe_Item = Document.CreateElement("PayDate")
					xe_Item.InnerText = Format(cRecord.PayDate, AppState.Session.Co.DateFormat)
					xe_Record.AppendChild(xe_Item)

					xe_Item = Document.CreateElement("Check")
					' A negative check number prints "None"; when the Check setting is off, either
					' value is then replaced by a blank.
					If cRecord.CheckNumber < 0 Then
						l_Value = "None"
					Else
						l_Value = CStr(cRecord.CheckNumber)
					End If
					If l_Check = False Then
						l_Value = ""
					End If
					xe_Item.InnerText = l_Value
					xe_Record.AppendChild(xe_Item)

					dr_Record.Close()
					l_Position += Layout.HeadingHeight

					' Totals and the hours-type mask restart for each record.
					l_Amount = 0D
					l_HoursRegular = 0D
					l_HoursBonus = 0D
					l_HoursOver = 0D
					l_HoursType = 0

					xe_Compensations = Document.CreateElement("Compensations")
					l_Position += Layout.BodyHeight
					For Each cCompensation In cRecord.Components
						' A component is left out only when both its amount and its hours are
						' zero; one with an amount but zero hours still sets its hours-type bit.
						If cCompensation.Amount <> 0D Or _
							cCompensation.Hours <> 0D Then

							Select Case cCompensation.Calculation
								Case CmpCalculation.Regular
									' Bits 1, 2 and 4 mark regular, bonus and override components,
									' so a record with regular and bonus lines ends with mask 3.
									l_HoursType = l_HoursType Or 1
								Case CmpCalculation.Bonus
									l_HoursType = l_HoursType Or 2
								Case CmpCalculation.Override
									l_HoursType = l_HoursType Or 4
							End Select

							xe_Compensation = Document.CreateElement("Compensation")

							xe_Item = Document.CreateElement("Title")
							xe_Item.InnerText = cCompensation.Title
							xe_Compensation.AppendChild(xe_Item)

							' Magnitudes under 0.000001 are written back onto the component as
							' zero, so they format as 0.00 rather than as a tiny residue.
							If Math.Abs(cCompensation.Hours) < 0.000001D Then cCompensation.Hours = 0D
							If Math.Abs(cCompensation.Rate) < 0.000001D Then cCompensation.Rate = 0D

							Select Case cCompensation.Calculation
								Case CmpCalculation.Regular
									l_HoursRegular += cCompensation.Hours
									l_CompensationActive = True
								Case CmpCalculation.Bonus
									l_HoursBonus += cCompensation.Hours
									l_CompensationActive = True
								Case CmpCalculation.Override
									l_HoursOver += cCompensation.Hours
									l_CompensationActive = True
								Case Else
									l_CompensationActive = False
							End Select
							' Only the three hour-based calculations get Hours and Rate elements;
							' any other type carries just Title and Amount.
							If l_CompensationActive = True Then
								l_Value = Format(cCompensation.Hours, "0.00####")
								xe_Item = Document.CreateElement("Hours")
								xe_Item.InnerText = l_Value
								xe_Compensation.AppendChild(xe_Item)

								' A rate of exactly -9999 prints the text "Job Rates" instead of a
								' number.
								If cCompensation.Rate = -9999 Then
									l_Value = "Job Rates"
								Else
									l_Value = Format(cCompensation.Rate, "0.00####")
								End If
								xe_Item = Document.CreateElement("Rate")
								xe_Item.InnerText = l_Value
								xe_Compensation.AppendChild(xe_Item)

							End If

							l_Value = Format(cCompensation.Amount, "0.00")
							xe_Item = Document.CreateElement("Amount")
							xe_Item.InnerText = l_Value
							xe_Compensation.AppendChild(xe_Item)

							l_Amount += cCompensation.Amount

							xe_Compensations.AppendChild(xe_Compensation)
							l_Position += Layout.BodyHeight
						End If
					Next cCompensation

					' The total row sums the amounts of the listed components; its hours cell
					' comes from the mask, and its rate stays blank.
					xe_Compensation = Document.CreateElement("Compensation")

					xe_Item = Document.CreateElement("Title")
					xe_Item.InnerText = "   Total"
					xe_Compensation.AppendChild(xe_Item)

					xe_Item = Document.CreateElement("Hours")
					' The total's hours cell shows one sum, or the sums joined by "/" for mixed
					' types. For example, mask 5 with 40 regular and 2.5 override hours gives
					' "40.00/2.50".
					Select Case l_HoursType
						Case 0
							l_Value = ""
						Case 1
							l_Value = Format(l_HoursRegular, "0.00")
						Case 2
							l_Value = Format(l_HoursBonus, "0.00")
						Case 3
							l_Value = Format(l_HoursRegular, "0.00") & "/" & Format(l_HoursBonus, "0.00")
						Case 4
							l_Value = Format(l_HoursOver, "0.00")
						Case 5
							l_Value = Format(l_HoursRegular, "0.00") & "/" & Format(l_HoursOver, "0.00")
						Case 6
							l_Value = Format(l_HoursBonus, "0.00") & "/" & Format(l_HoursOver, "0.00")
						Case 7
							l_Value = Format(l_HoursRegular, "0.00") & "/" & Format(l_HoursBonus, "0.00") & "/" & Format(l_HoursOver, "0.00")
					End Select
					xe_Item.InnerText = l_Value
					xe_Compensation.AppendChild(xe_Item)

					xe_Item = Document.CreateElement("Rate")
					xe_Item.InnerText = ""
					xe_Compensation.AppendChild(xe_Item)

					xe_Item = Document.CreateElement("Amount")
					xe_Item.InnerText = Format(l_Amount, "0.00")
					xe_Compensation.AppendChild(xe_Item)

					xe_Compensations.AppendChild(xe_Compensation)
					l_Position += Layout.BodyHeight

					xe_Record.AppendChild(xe_Compensations)

					xe_Item = Document.CreateElement("HoursMap")
					xe_Item.InnerText = cGen.HoursAsString(l_HoursType, False)
					xe_Record.AppendChild(xe_Item)


					l_Amount = 0D
					xe_Compensations = Document.CreateElement("Taxes")
					' Taxes are measured in their own height, l_HeightTax, beside the compensation
					' column in l_Position: a heading, one body line, one line per nonzero tax,
					' the total, and two lines for net pay.
					l_HeightTax += Layout.HeadingHeight
					l_HeightTax += Layout.BodyHeight
					For Each cTax In cRecord.Taxes
						If cTax.Amount <> 0D Then
							xe_Compensation = Document.CreateElement("Tax")

							xe_Item = Document.CreateElement("Title")
							xe_Item.InnerText = cTax.Title
							xe_Compensation.AppendChild(xe_Item)

							l_Value = Format(cTax.Amount, "0.00")
							xe_Item = Document.CreateElement("Amount")
							xe_Item.InnerText = l_Value
							xe_Compensation.AppendChild(xe_Item)

							l_Amount += cTax.Amount

							xe_Compensations.AppendChild(xe_Compensation)
							l_HeightTax += Layout.BodyHeight
						End If
					Next cTax

					xe_Compensation = Document.CreateElement("Tax")

					xe_Item = Document.CreateElement("Title")
					xe_Item.InnerText = "   Total"
					xe_Compensation.AppendChild(xe_Item)

					xe_Item = Document.CreateElement("Amount")
					xe_Item.InnerText = Format(l_Amount, "0.00")
					xe_Compensation.AppendChild(xe_Item)

					xe_Compensations.AppendChild(xe_Compensation)
					l_HeightTax += Layout.BodyHeight

					xe_Record.AppendChild(xe_Compensations)

					xe_Item = Document.CreateElement("NetPay")
					xe_Item.InnerText = Format(cRecord.NetPay, "0.00")
					xe_Record.AppendChild(xe_Item)
					l_HeightTax += Layout.BodyHeight * 2

				End If

				' The taller column sets the record's height, plus a 1.3-line gap. With heading 20
				' and body 10, two compensation lines give 20+10+20+10 = 60 and one tax gives
				' 20+10+10+10+20 = 70, so the record takes 70+13 = 83.
				If l_HeightTax > l_Position Then
					l_Position = l_HeightTax
				End If
				l_Position = l_Position + CSng(Layout.BodyHeight * 1.3)

				' A record that would cross BreakPosition closes the current page and starts a new
				' one at Layout.StartPosition; records are never split, so the record goes whole
				' onto the new page.
				If l_StartPosition + l_Position > Layout.BreakPosition Then
					xe_ReportData.AppendChild(xe_Page)
					l_Page += 1
					xe_Page = Document.CreateElement("Page")
					xe_Page.SetAttribute("Number", CStr(l_Page))
					l_StartPosition = Layout.StartPosition
				End If

				xe_Page.AppendChild(xe_Record)
				l_StartPosition += l_Position
			Next l_IdPr

			' The last page is always appended, so an empty id list still yields one empty Page 1,
			' and LastPage2 becomes 1.
			xe_ReportData.AppendChild(xe_Page)
			Document.DocumentElement.AppendChild(xe_ReportData)

			LastPage2 = l_Page

			If l_ShowProgress = True Then
				AppState.MainForm.ProgressEnd()
			End If
			Cursor.Current = Cursors.Default
		End Sub

#End Region

	End Class
End Namespace
