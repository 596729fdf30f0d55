' Builds the remote payroll process report from a payroll XML element holding PayDate, Title and
' Employee nodes with Name, Result and Notes. BuildProcessReport sets the period from the pay date
' and writes the base XML and a title summary. It then gives each employee a block with name,
' result and notes wrapped to about 100 characters. Blocks are placed on pages named Page1, Page2
' and so on, by each block's estimated line count, and the report is page numbered.
Imports RenbeTix.Support
Namespace Reports
Friend Class RemotePayrollProcessReport : Inherits ReportPrinterBase

	Public Sub New(ByVal ax_Data As System.Xml.XmlElement)
		MyBase.New()

		MyBase.Identifier2 = cEnum.RpIdentifier.RemotePayrolProcess
		MyBase.ReportTitle = "Remote Payroll Process Report"
		MyBase.HelpTopic = "RmPayroll_List"
		MyBase.CanChangeLayout = AppState.Session2.Permissions.Checked(cEnum.UserPermission.accPayHasReports)
		MyBase.IsPageNumbered = True

		MyBase.ApplyPrinterSettings(False, False, "**", 0)

		Me._payrollData = ax_Data
	End Sub
	''' <summary>
	''' The build runs only with the reports permission; otherwise the report is reset, and the
	''' window is shown either way.
	''' </summary>
	Public Sub RunProcessReport()

		If Not MyBase.CanChangeLayout Then
			MyBase.ResetReport()
		Else
			Me.BuildProcessReport()
		End If
		MyBase.ShowDisplayWindow(True)
	End Sub

	Private _payrollData As System.Xml.XmlElement

	Public Sub BuildProcessReport()

		Dim employee, page, item, reportData, summary As System.Xml.XmlElement
		Dim employeeNode As System.Xml.XmlNode
		Dim index As Integer
		Dim words As String()
		Dim lineCount As Integer
		Dim noteLines As Integer
		Dim pageNumber As Integer
		Dim line As String
		Dim notes As String
		Dim position As Single

		' One pay date serves as both ends of the period.
		MyBase.DateStart2 = CDate(Me._payrollData.SelectSingleNode("PayDate").InnerText)
		MyBase.DateEnd2 = CDate(Me._payrollData.SelectSingleNode("PayDate").InnerText)

		MyBase.Period = Format(MyBase.DateEnd2, AppState.Session2.CompanyFormats.DateFormat)


		MyBase.BuildReportXml()

		MyBase.WriteLayoutXml()
		MyBase.AddCompanyElement(False, False)

		MyBase.AddReportPeriod()


		reportData = MyBase.Document.CreateElement("ReportData")

		If Not MyBase.CanChangeLayout Then
			pageNumber = 1
		Else
			'Print a report title at the top of the first page

			summary = MyBase.Document.CreateElement("Summary")
			item = MyBase.Document.CreateElement("Title")
			item.InnerText = Me._payrollData.SelectSingleNode("Title").InnerText
			summary.AppendChild(item)
			reportData.AppendChild(summary)

			pageNumber = 1
			page = MyBase.Document.CreateElement("Page" & pageNumber)

			position = MyBase.Layout.StartPosition

			For Each employeeNode In Me._payrollData.SelectNodes("Employee")

				lineCount = 0
				employee = MyBase.Document.CreateElement("Employee")
				item = MyBase.Document.CreateElement("Name")
				item.InnerText = employeeNode.SelectSingleNode("Name").InnerText
				employee.AppendChild(item)
				item = MyBase.Document.CreateElement("Result")
				item.InnerText = employeeNode.SelectSingleNode("Result").InnerText
				employee.AppendChild(item)

				' Name and result together count as one line in the block's height.
				lineCount += 1

				If employeeNode.SelectSingleNode("Notes").InnerText.Length > 0 Then
					line = employeeNode.SelectSingleNode("Notes").InnerText
					' replace each CrLf with a space plus a CrLf
					' so that the split will work
					line = Replace(line, Chr(13) & Chr(10), Chr(13) & Chr(10) & " ")
					' Splitting is on spaces only, so each CrLf stays at the end of the word
					' before it and counts toward that line's length.
					words = Split(line, " ")
					line = ""
					notes = ""
					noteLines = 0
					For index = 0 To words.GetUpperBound(0)
						' A word wraps once the held line plus the word exceeds 100 characters;
						' the trailing space is included, so 96 held characters plus a 5-character
						' word (101) wraps.
						If (line.Length + words(index).Length) > 100 Then
							'Move the data + CrLf to the next line
							notes = notes & line & Chr(13) & Chr(10)
							line = words(index) & " "
							noteLines += 1
						Else
							line = line & words(index) & " "
						End If
					Next index
					'Pick up the final Notes line
					notes = notes & line
					noteLines += 1

					item = MyBase.Document.CreateElement("Notes")
					item.InnerText = notes
					employee.AppendChild(item)
					' Adds one line per wrapped note line, plus one more beyond them.
					lineCount = lineCount + noteLines + 1
				End If

				' A block that would pass 50 units short of the usable height starts the next page
				' as a whole. The position then counts its lines from the start position, so a
				' block is never split between pages.
				If position + (MyBase.Layout.BodyHeight * lineCount) > MyBase.Layout.UsableHeight - 50 Then
					reportData.AppendChild(page)
					pageNumber += 1
					page = MyBase.Document.CreateElement("Page" & pageNumber)
					position = MyBase.Layout.StartPosition + (MyBase.Layout.BodyHeight * lineCount)
					lineCount = 0
					page.AppendChild(employee)
				Else
					page.AppendChild(employee)
					position = position + (MyBase.Layout.BodyHeight * lineCount)
				End If


			Next

			reportData.AppendChild(page)

		End If
		MyBase.Document.DocumentElement.AppendChild(reportData)

		MyBase.LastPage2 = pageNumber	'Final page number

	End Sub

End Class
End Namespace
