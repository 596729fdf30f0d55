' Lists each distinct pay date from aPa records with Status 1, in ascending order. Dates fill
' columns top to bottom, and columns fill pages left to right. Generate shows the list, and
' GenerateForPrinter saves or prints it. Both call BuildPayDateReport to fill Document and set
' LastPage2, or call ResetReport when CanChangeLayout is False.
Imports RenbeTix
Imports System.Xml

Namespace Reports
Friend Class PayDateReport
	Inherits ReportPrinterBase
	
	Friend Sub New()
		MyBase.New()
		Identifier2 = Support.cEnum.RpIdentifier.PayDates
		ReportTitle = TitleText
		CanChangeLayout = AppState.Session.Permissions.Checked(RequiredPermission)
		HelpTopic = HelpTopicKey
		Me.ApplyPrinterSettings(False, False, "**", 0)
	End Sub
	
	Private Shared TitleText As String = "Form 1099 Pay Date List"
	Private Shared RequiredPermission As Support.cEnum.UserPermission = Support.cEnum.UserPermission.fa_EmFd_STm1099_PayDates
	Private Shared HelpTopicKey As String = "RpPD1099_PayDates"
	
	Public Shared Function GetTitle() As String
		GetTitle = TitleText
	End Function
	
	Public Shared Function HasPermission() As Boolean
		HasPermission = AppState.Session.Permissions.Checked(RequiredPermission)
	End Function
	
	Public Shared Function GetReportKey() As String
		GetReportKey = HelpTopicKey
	End Function
	
	Friend Sub Generate()
		If Not CanChangeLayout Then
			ResetReport()
		Else
			BuildPayDateReport()
		End If
		MyBase.ShowDisplayWindow(True)
	End Sub
	
	Friend Sub GenerateForPrinter(ByVal myPrinterSettings As System.Drawing.Printing.PrinterSettings, ByVal PreviewAndPrint As Boolean)
		If Not CanChangeLayout Then
			ResetReport()
		Else
			' The query has no date filter, so the current time is passed only to satisfy
			' SetDatesAndPrinter.
			Me.SetDatesAndPrinter(Now, Now, "2009", myPrinterSettings)
			BuildPayDateReport()
		End If
		If PreviewAndPrint Then
			Me.SaveReport()
		Else
			PrintReport()
		End If
	End Sub
	
	''' <summary>
	''' Each Date goes into the current Column, each Column into a Page, and each Page into
	''' ReportData, which is attached to the root after the loop.
	''' </summary>
	Friend Sub BuildPayDateReport()
		Dim myDbc As OleDb.OleDbDataReader
		Dim newColumn As Boolean
		Dim newPage As Boolean
		Dim pageNumber As Integer
		Dim columnCount As Integer
		Dim columnOffset As Single
		Dim rowTop As Single
		Dim columnElement As XmlElement
		Dim dataElement As XmlElement
		Dim pageElement As XmlElement = Nothing
		columnElement = Nothing
		BuildReportXml()
		WriteLayoutXml()
		Me.AddCompanyElement(False, False)
		AddReportPeriod()
		dataElement = Document.CreateElement("ReportData")
		
		If Not CanChangeLayout Then
			pageNumber = 1
		Else
			AppState.Session.Co.Cmd.CommandText = "SELECT DISTINCT PayDate FROM aPa WHERE Status = " & 1 & " ORDER BY PayDate"
			myDbc = AppState.Session.Co.Cmd.ExecuteReader
			Try
				Dim D As XmlElement
				' An empty result still produces one page with one column reading "No Pay Dates".
				If Not myDbc.HasRows Then
					pageNumber = 1
					pageElement = Document.CreateElement("Page")
					pageElement.SetAttribute("Number", CStr(pageNumber))
					columnElement = Document.CreateElement("Column")
					D = Document.CreateElement("Date")
					D.InnerText = "No Pay Dates"
					columnElement.AppendChild(D)
					pageElement.AppendChild(columnElement)
					dataElement.AppendChild(pageElement)
				Else
					newPage = True
					newColumn = True
					pageNumber = 0
					Do While myDbc.Read
						If newPage Then
							pageNumber = pageNumber + 1
							columnCount = 0
							pageElement = Document.CreateElement("Page")
							pageElement.SetAttribute("Number", CStr(pageNumber))
							rowTop = 110
							columnOffset = 0
							newPage = False
							newColumn = True
						End If
						If newColumn Then
							columnCount = columnCount + 1
							columnElement = Document.CreateElement("Column")
							rowTop = 110
							newColumn = False
						End If
						D = Document.CreateElement("Date")
						D.InnerText = Format(CDate(myDbc("PayDate")), AppState.Session.Co.DateFormat)
						columnElement.AppendChild(D)
						rowTop = rowTop + Layout.BodyHeight
						' A column closes when RowTop passes UsableHeight - 50, and the next
						' column shifts right by seven body heights. Example: BodyHeight 20 and
						' UsableWidth 700 give a threshold of 560. Offsets run 140, 280, 420, 560,
						' 700, so the page closes after its fifth column.
						If (rowTop > Layout.UsableHeight - 50) Then
							pageElement.AppendChild(columnElement)
							newColumn = True
							columnOffset = columnOffset + (Layout.BodyHeight * 7)
						End If
						If columnOffset > Layout.UsableWidth - (Layout.BodyHeight * 7) Then
							dataElement.AppendChild(pageElement)
							newPage = True
						End If
					Loop 
					' These attach the column and page still open when the reader runs out;
					' columns and pages closed earlier were appended inside the loop.
					If Not newColumn Then pageElement.AppendChild(columnElement)
					If Not newPage Then dataElement.AppendChild(pageElement)
				End If
			Finally
				' Closes the reader even if building the XML throws.
				myDbc.Close()
			End Try
		End If
		
		Document.DocumentElement.AppendChild(dataElement)
		LastPage2 = pageNumber
	End Sub
End Class
End Namespace
