' Builds and shows a paged import-log report from a log structure. The message is either a single
' simple message or a list of typed entries, each turned into a Line with text in columns col0 to
' col2. WriteLog builds the XML and then opens the display window. Paging tracks a position that
' starts at 110 and grows by one body height per line.
Imports System.Xml
Imports RenbeTix.Support

Namespace Reports
''' <summary>
''' Import Log Report
''' </summary>
Friend Class ImportLogReport
	Inherits ReportPrinterBase
	'
	Friend Sub New()
		MyBase.New()
		' Set Data Values (In Report Base Class and Here)
		Identifier2 = cEnum.RpIdentifier.MC_ImLog : ReportTitle = "Import Log"
		CanChangeLayout = True : IsPageNumbered = False
		Me.ApplyPrinterSettings(False, False, "**", 0)
	End Sub
	''' <summary>
	''' Blank is 0, so an entry created without a type prints as an empty line.
	''' </summary>
	Public Enum ImLogEntryType
		Blank = 0
		Record
		Employee
		Summary
		Count
	End Enum
	Public Structure ImLogType
		''' <summary>
		''' When SimpleMsgOnly is set, only SimpleMsg is printed and MsgAL is not read. Otherwise
		''' MsgAL must hold ImLogMsgType values, because each item is cast back to that type.
		''' </summary>
		Dim Identifier As cEnum.ImIdentifier
		Dim SimpleMsgOnly As Boolean
		Dim SimpleMsg As String
		Dim MsgAL As Collections.ArrayList
	End Structure
	Public Structure ImLogMsgType
		Dim EntryType As ImLogEntryType
		''' <summary>
		''' For Record entries this is the record number. For Count entries it is printed as the
		''' count in col2.
		''' </summary>
		Dim RecNum As Integer
		Dim SSAN As String
		Dim Verbiage As String
	End Structure
	'
	Public Sub WriteLog(ByVal b As ImLogType)
		' Document and LastPage2 hold the values to generate report
		BuildReport(b)
		' Pager
		Me.ShowDisplayWindow(True)
	End Sub
	' Pager
	Private Sub BuildReport(ByVal z As ImLogType)
		' Variables
		Dim l, PgNu As Integer
		Dim yLms As Single = Nothing
		Dim IRec As ImLogMsgType
		Dim NewPg As Boolean = True
		Dim peLi As XmlElement
		Dim pePg As XmlElement = Nothing
		PgNu = 0
		' Report Data Value Setup
		' Start Report
		BuildReportXml()
		' Title
		WriteLayoutXml()
		' Page Setup
		Me.AddCompanyElement(False, False)
		' Report Content
		Dim peRd As XmlElement = Document.CreateElement("ReportData")
		' First Page
		If NewPg Then
			' The first page is always opened before any content, so even a simple message lands
			' on page 1.
			PgNu += 1
			pePg = Document.CreateElement("Page")
			pePg.SetAttribute("Number", CStr(PgNu))
			yLms = 110
			NewPg = False
		End If
		' Report
		If z.SimpleMsgOnly Then
			peLi = Document.CreateElement("Line")
			peLi.SetAttribute("col0", z.SimpleMsg)
			pePg.AppendChild(peLi)
		Else
			Dim s As String
			For l = 0 To z.MsgAL.Count - 1
				'
				If NewPg Then
					PgNu = PgNu + 1
					pePg = Document.CreateElement("Page")
					pePg.SetAttribute("Number", CStr(PgNu))
					yLms = 110
					NewPg = False
				End If
				IRec = CType(z.MsgAL.Item(l), ImLogMsgType)
				peLi = Document.CreateElement("Line")
				' Type
				Select Case IRec.EntryType
					Case ImLogEntryType.Blank
						peLi = Document.CreateElement("Line")
						peLi.SetAttribute("col0", "")
					Case ImLogEntryType.Record
						peLi = Document.CreateElement("Line")
						s = "Record No: " & CStr(IRec.RecNum)
						peLi.SetAttribute("col0", s)
						s = IRec.Verbiage
						peLi.SetAttribute("col1", s)
					Case ImLogEntryType.Employee
						peLi = Document.CreateElement("Line")
						s = "Employee SSAN: " & IRec.SSAN
						peLi.SetAttribute("col0", s)
					Case ImLogEntryType.Summary
						peLi = Document.CreateElement("Line")
						s = IRec.Verbiage
						peLi.SetAttribute("col0", s)
					Case ImLogEntryType.Count
						peLi = Document.CreateElement("Line")
						s = IRec.Verbiage
						peLi.SetAttribute("col0", s)
						s = CStr(IRec.RecNum)
						peLi.SetAttribute("col2", s)
						' A Count entry checks for a break before it is appended. Past the
						' threshold, the current page is closed and the entry starts a new page.
						If yLms > (Layout.UsableHeight - 75) Then
							peRd.AppendChild(pePg)
							PgNu += 1
							pePg = Document.CreateElement("Page")
							pePg.SetAttribute("Number", CStr(PgNu))
							pePg.AppendChild(peLi)
							yLms = 110
						Else
							pePg.AppendChild(peLi)
						End If
				End Select
				' Add BoSe
				yLms += Layout.BodyHeight
				' Add Last Line
				If yLms > (Layout.UsableHeight - 75) Then
					' The threshold is the usable height less 75. For example, with a usable
					' height of 1000, a new page starts once the position exceeds 925. The line
					' that crossed it becomes the first line of the new page, which restarts at
					' 110.
					peRd.AppendChild(pePg)
					PgNu += 1
					pePg = Document.CreateElement("Page")
					pePg.SetAttribute("Number", CStr(PgNu))
					pePg.AppendChild(peLi)
					yLms = 110
				Else
					pePg.AppendChild(peLi)
				End If
			Next
		End If
		' Report Data Value
		If Not NewPg Then peRd.AppendChild(pePg)
		' Append Report Data
		Document.DocumentElement.AppendChild(peRd)
		' Total Pages of Report
		LastPage2 = PgNu
	End Sub
End Class
End Namespace
