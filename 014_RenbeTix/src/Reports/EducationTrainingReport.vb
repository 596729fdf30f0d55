' Builds the employee education and training report as XML page elements, and can export the built
' rows to a delimited text file. Run and PrintReport both check the layout permission and then
' call BuildEducationReport. That method reads three column switches and a sort choice from saved
' settings, queries employees joined to their course records, and pages the rows by layout height.
' The shared rp_ fields hold the rows and column switches of the latest build. DoFile opens the
' file form when the display window asks for it, and that form's create event runs DoCreateFile,
' which reads back the Heading and Page/Row elements of the last built document.
Imports System.Xml
Imports RenbeTix.Support

Namespace Reports
Friend Class EducationTrainingReport
	Inherits ReportPrinterBase
	'****************************************************************************************************
	'Class:	X05_2M1
	'Use for Education and Training
	'****************************************************************************************************

	'****************************************************************************************************
	'Private Data Types
	'****************************************************************************************************
	Private Structure RpDataType
		Public Name As String
		Public Course As String
		Public DateStart As Date
		''' <summary>
		''' Filled from the DateComplete column; a value equal to 1/1/1753 is printed as an empty
		''' cell.
		''' </summary>
		Public DateCompete As Date
		Public DoesExpire As Boolean
		Public DateExpire As Date
	End Structure

	''' <summary>
	''' Values stored under the "Sort Option" setting; Employee starts at 1, so Course is 2, Start
	''' 3, Complete 4 and Expire 5.
	''' </summary>
	Public Enum ppEducationSort
		Employee = 1
		Course
		Start
		Complete
		Expire
	End Enum

	'****************************************************************************************************
	'Private Data
	'****************************************************************************************************
	Private Shared rp_Data As ArrayList
	''' <summary>
	''' Column switches re-read from saved settings on each build; the row loop tests the same
	''' switches so each row's Item count matches the Heading's Title count.
	''' </summary>
	Private Shared rp_IncludeStart As Boolean
	Private Shared rp_IncludeComplete As Boolean
	Private Shared rp_IncludeExpire As Boolean

	'****************************************************************************************************
	'Data
	'****************************************************************************************************
	Private Shared ppPrintedName As String = "Employee Education and Training Report"
	''' <summary>
	''' Checked for layout changes, for HasReportPermission and before any data rows are built.
	''' </summary>
	Private Shared ppUserPermissions As cEnum.UserPermission = CType(56, cEnum.UserPermission)
	Private Shared ppTag As String = "RpMN_Education"
    ''' <summary>
    ''' Declared WithEvents so the ClickCreateFile event of the form opened by DoFile reaches
    ''' DoCreateFile.
    ''' </summary>
    Protected WithEvents mf_File As RenbeTix.frmRxToFile

	''' <summary>
	''' CanChangeLayout is fixed here from the session permission and later gates both Run and the
	''' data section of BuildEducationReport.
	''' </summary>
	Public Sub New()
        Identifier2 = 505
		ReportTitle = ppPrintedName
		CanChangeLayout = AppState.Session.Permissions.Checked(ppUserPermissions)
		AllowableDates2 = RenbeTix.Support.cEnum.RpAllowableDates.pDateBeforeRun
		DefaultDates2 = cEnum.RpDefaultDates.pYear
		HasData2 = True
		HelpTopic = ppTag
		ApplyPrinterSettings(False, False, "**", 0)
	End Sub

	'****************************************************************************************************
	'Shared Properties
	'****************************************************************************************************
	Public Shared Function GetReportName() As String
		GetReportName = ppPrintedName
	End Function

	Public Shared Function HasReportPermission() As Boolean
		HasReportPermission = AppState.Session.Permissions.Checked(ppUserPermissions)
	End Function

	Public Shared Function GetReportCode() As String
		GetReportCode = ppTag
	End Function

	'****************************************************************************************************
	'Public Subs
	'****************************************************************************************************
	Public Sub Run()

		'****************************************************************************************************
		If Not CanChangeLayout Then
			'Not available to the user
			ResetReport()
			' Without permission the display window shows the reset report with no data.
			ShowDisplayWindow(True)
			Exit Sub
		End If

		'****************************************************************************************************
		BuildEducationReport()
		ShowDisplayWindow(True)
	End Sub

	''' <summary>
	''' Builds the report and then either saves or prints it; the period start and end are both set
	''' to the current moment before the build.
	''' </summary>
	Public Overloads Sub PrintReport(ByVal dialogPrinterSettings As System.Drawing.Printing.PrinterSettings, ByVal preview As Boolean)

		If Not CanChangeLayout Then
			'Not available to the user
			ResetReport()
		Else
			'QuarterReports
			SetDatesAndPrinter(Now, Now, "2009", dialogPrinterSettings)

			BuildEducationReport()
		End If

		' In both branches, including the empty report shown without permission, the report is posted
		' (SaveReport) when preview is set, as the stack's other items are, and printed otherwise.
		If preview Then
			SaveReport()
		Else
			PrintReport()
		End If

	End Sub

	''' <summary>
	''' Rebuilds Document from scratch: report XML, layout, company and period go first, then one
	''' ReportData element. Without permission ReportData stays empty and LastPage2 is 1; otherwise
	''' it holds a Heading with one Title per column, ColumnsPerPage, LinesPerRow and one numbered
	''' Page element per page of Row elements.
	''' </summary>
	Public Sub BuildEducationReport()
		'****************************************************************************************************
		Dim objCommand As System.Data.OleDb.OleDbCommand
		Dim objData As System.Data.OleDb.OleDbDataReader

		Dim i As Integer
		Dim blnOnFirstPage As Boolean
		Dim enumSort As ppEducationSort
		Dim intCount As Integer
		Dim sngYPos As Single
		Dim strSort As String
		Dim rcd5Data As RpDataType
		Dim elemData As XmlElement
		Dim elemSection As XmlElement
		Dim elemRow As XmlElement = Nothing
		Dim elemItem As XmlElement
		Dim strValue As String
		Dim intColumnCount As Integer
		BuildReportXml()

		WriteLayoutXml()
		AddCompanyElement(False, False)
		AddReportPeriod()

		elemData = Document.CreateElement("ReportData")
		If Not CanChangeLayout Then
			'Not available to the user
			intCount = 1
		Else

			blnOnFirstPage = True
			rp_Data = New ArrayList

			'****************************************************************************************************
			elemSection = Document.CreateElement("Heading")

			'****************************************************************************************************
			'Employee
			elemItem = Document.CreateElement("Title")
			elemItem.InnerText = "Employee"
			elemSection.AppendChild(elemItem)

			'****************************************************************************************************
			'Course
			elemItem = Document.CreateElement("Title")
			elemItem.InnerText = "Course"
			elemSection.AppendChild(elemItem)
			' Employee and Course are always present; each switch below adds one more column, so
			' intColumnCount ends between 2 and 5.
			intColumnCount = 2

			'****************************************************************************************************
			rp_IncludeStart = ReportPrinterBase.ReadDefaultSetting(505, "Include Start", "0")
			If rp_IncludeStart Then
				intColumnCount += 1
				elemItem = Document.CreateElement("Title")
				elemItem.InnerText = "Start"
				elemSection.AppendChild(elemItem)
			End If

			'****************************************************************************************************
			rp_IncludeComplete = ReportPrinterBase.ReadDefaultSetting(505, "Include Complete", "1")
			If rp_IncludeComplete Then
				intColumnCount += 1
				elemItem = Document.CreateElement("Title")
				elemItem.InnerText = "Complete"
				elemSection.AppendChild(elemItem)
			End If

			'****************************************************************************************************
			rp_IncludeExpire = ReportPrinterBase.ReadDefaultSetting(505, "Include Expire", "0")
			If rp_IncludeExpire Then
				intColumnCount += 1
				elemItem = Document.CreateElement("Title")
				elemItem.InnerText = "Expires"
				elemSection.AppendChild(elemItem)
			End If

			'****************************************************************************************************
			elemData.AppendChild(elemSection)

			'****************************************************************************************************
			elemItem = Document.CreateElement("ColumnsPerPage")
			elemItem.InnerText = CStr(intColumnCount)
			elemData.AppendChild(elemItem)

			'****************************************************************************************************
			elemItem = Document.CreateElement("LinesPerRow")
			elemItem.InnerText = "1"
			elemData.AppendChild(elemItem)

			'****************************************************************************************************
			If IsNumeric(ReportPrinterBase.ReadDefaultSetting(505, "Sort Option", CStr(1))) Then
				enumSort = CInt(ReportPrinterBase.ReadDefaultSetting(505, "Sort Option", CStr(1)))
			Else
				enumSort = ppEducationSort.Employee
			End If
			Select Case enumSort
				Case ppEducationSort.Employee : strSort = "aEm.ListPosition, aEmEd.ListPosition"
				Case ppEducationSort.Course : strSort = "aEmEd.Course, aEm.ListPosition"
				Case ppEducationSort.Start : strSort = "aEmEd.DateStart, aEm.ListPosition, aEmEd.ListPosition"
				Case ppEducationSort.Complete : strSort = "aEmEd.DateComplete, aEm.ListPosition, aEmEd.ListPosition"
				Case ppEducationSort.Expire : strSort = "aEmEd.DateExpire, aEm.ListPosition, aEmEd.ListPosition"
				Case Else : strSort = "aEm.ListPosition, aEmEd.ListPosition"
			End Select

			'****************************************************************************************************
			objCommand = New System.Data.OleDb.OleDbCommand
			objCommand.Connection = AppState.Company.Connection
			' Only rows whose aEm and aEmEd Status are both 1 are read; strSort is always one of
			' the fixed strings above, not the stored setting text.
			objCommand.CommandText = "SELECT Prefix, FirstName, MiddleName, LastName, Suffix, " & _
					"Course, DateStart, DateComplete, DoesExpire, DateExpire " & _
					"FROM aEm INNER JOIN aEmEd ON aEm.Id = aEmEd.IdEm " & _
					"WHERE aEm.Status = " & CStr(1) & " AND aEmEd.Status = " & CStr(1) & _
					" ORDER BY " & strSort
	        objData = objCommand.ExecuteReader
			While objData.Read
				rcd5Data = New RpDataType
				rcd5Data.Name = cGen.FormatName(AppState.Company.NameFormat, objData("FirstName"), objData("MiddleName"), objData("LastName"), _
					objData("Prefix"), objData("Suffix"))
				rcd5Data.Course = objData("Course")
				rcd5Data.DateStart = objData("DateStart")
				rcd5Data.DateCompete = objData("DateComplete")
				rcd5Data.DoesExpire = objData("DoesExpire")
				rcd5Data.DateExpire = objData("DateExpire")
				rp_Data.Add(rcd5Data)
			End While
			objData.Close()

			'****************************************************************************************************
			If rp_Data.Count = 0 Then
				rcd5Data = New RpDataType
				rcd5Data.Name = ""
				rcd5Data.Course = ""
				rcd5Data.DateStart = #1/1/1753#
				rcd5Data.DateCompete = #1/1/1753#
				rcd5Data.DateExpire = #1/1/1753#
				rp_Data.Add(rcd5Data)
			End If

			'****************************************************************************************************
			blnOnFirstPage = True
			' blnOnFirstPage here means no Page element is open yet; the first row opens Page 1
			' and clears it for the rest of the loop.
			intCount = 0
			For i = 0 To rp_Data.Count - 1
				If blnOnFirstPage Then
					intCount += 1
					elemSection = Document.CreateElement("Page")
					elemSection.SetAttribute("Number", CStr(intCount))
					sngYPos = 110
					blnOnFirstPage = False
				End If

				'************************************************************************************************
				elemRow = Document.CreateElement("Row")

				'************************************************************************************************
				rcd5Data = rp_Data.Item(i)

				'************************************************************************************************
				elemItem = Document.CreateElement("Item")
				elemItem.InnerText = rcd5Data.Name
				elemRow.AppendChild(elemItem)

				'************************************************************************************************
				elemItem = Document.CreateElement("Item")
				elemItem.InnerText = rcd5Data.Course
				elemRow.AppendChild(elemItem)

				'************************************************************************************************
				If rp_IncludeStart Then
					elemItem = Document.CreateElement("Item")
					If CDate(rcd5Data.DateStart) = #1/1/1753# Then
						strValue = ""
					Else
						' The date becomes text through VB's implicit conversion, so its format
						' follows the current culture.
						strValue = rcd5Data.DateStart
					End If
					elemItem.InnerText = strValue
					elemRow.AppendChild(elemItem)
				End If

				'************************************************************************************************
				If rp_IncludeComplete Then
					elemItem = Document.CreateElement("Item")
					If CDate(rcd5Data.DateCompete) = #1/1/1753# Then
						strValue = ""
					Else
						strValue = rcd5Data.DateCompete
					End If
					elemItem.InnerText = strValue
					elemRow.AppendChild(elemItem)
				End If

				'************************************************************************************************
				If rp_IncludeExpire Then
					elemItem = Document.CreateElement("Item")
					If CDate(rcd5Data.DateExpire) = #1/1/1753# Then
						strValue = ""
					Else
						strValue = rcd5Data.DateExpire
					End If
					elemItem.InnerText = strValue
					elemRow.AppendChild(elemItem)
				End If

				'************************************************************************************************
				sngYPos += Layout.BodyHeight
				If sngYPos > Layout.UsableHeight - 50 Then
					elemData.AppendChild(elemSection)

					intCount += 1
					elemSection = Document.CreateElement("Page")
					elemSection.SetAttribute("Number", CStr(intCount))
					elemSection.AppendChild(elemRow)
					sngYPos = 110 + Layout.BodyHeight

				Else
					elemSection.AppendChild(elemRow)
				End If
			Next i
			' Always true after the loop, because rp_Data holds at least one row; this appends the
			' last, partly filled page.
			If Not blnOnFirstPage Then
				elemData.AppendChild(elemSection)
			End If
		End If

		'****************************************************************************************************
		Document.DocumentElement.AppendChild(elemData)

		'****************************************************************************************************
		'Makes HTML form file working
		LastPage2 = intCount

	End Sub

	''' <summary>
	''' Opens the file-options form as a child of the primary window and keeps it in mf_File so its
	''' create event is handled.
	''' </summary>
	Protected Overridable Sub DoFile() Handles bf_Display.ClickFile
		mf_File = New RenbeTix.frmRxToFile(Identifier2)
		mf_File.MdiParent = AppState.Session.fPrimary
		mf_File.Show()
	End Sub

	''' <summary>
	''' Writes the last built Document to the file named in cRpFile: an optional header line of the
	''' Heading titles, then one line per Page/Row when OptionTotals is set. Items are separated by
	''' the chosen delimiter and wrapped in quotes when OptionQuotes is set, so comma plus quotes
	''' gives a header such as "Employee","Course","Complete".
	''' </summary>
	Protected Overridable Sub DoCreateFile() Handles mf_File.ClickCreateFile
		Dim objReport As New RenbeTix.cRpFile(Identifier2)
		Dim objFile As System.IO.StreamWriter
		Dim blnOnFirstRecord As Boolean
		Dim intColumnsPerPage As Integer
		Dim intLinesPerRow As Integer
		Dim node As Xml.XmlNode
		Dim rowNodes As Xml.XmlNode
		Dim itemNode As Xml.XmlNode
		Dim strDelimiter As String
		Dim strQuotes As String

		'------------------------------------------------------------------------------------------
		If objReport.OptionQuotes Then
			strQuotes = """"
		Else
			strQuotes = ""
		End If
		Select Case objReport.Delimiter
			Case cEnum.RpDelimiter.Tab : strDelimiter = vbTab
			Case cEnum.RpDelimiter.Comma : strDelimiter = ","
			Case cEnum.RpDelimiter.Semicolon : strDelimiter = ";"
			Case cEnum.RpDelimiter.Space : strDelimiter = " "
			' An unknown delimiter runs items together with nothing between them.
			Case Else : strDelimiter = ""
		End Select

		'------------------------------------------------------------------------------------------
		Try
			' A report built without permission has no ColumnsPerPage element, so this lookup
			' fails and the general handler shows the exception text.
			intColumnsPerPage = Document.SelectSingleNode("//ColumnsPerPage").InnerText
			intLinesPerRow = Document.SelectSingleNode("//LinesPerRow").InnerText
			objFile = New IO.StreamWriter(objReport.FileSpec)
			If objReport.OptionHeading Then
				blnOnFirstRecord = True
				node = Document.SelectSingleNode("//Heading")
				For Each itemNode In node.SelectNodes("Title")
					If Not itemNode Is Nothing Then
						If blnOnFirstRecord Then
							blnOnFirstRecord = False
						Else
							objFile.Write(strDelimiter)
						End If
						objFile.Write(strQuotes)
						objFile.Write(itemNode.InnerText)
						objFile.Write(strQuotes)
					End If
				Next
				objFile.WriteLine("")
			End If
			' //Page/Row returns rows in document order, so the file keeps the report's page and
			' sort order.
			For Each rowNodes In Document.SelectNodes("//Page/Row")
				If objReport.OptionTotals Then
					blnOnFirstRecord = True
					For Each itemNode In rowNodes.SelectNodes("Item")
						If Not itemNode Is Nothing Then
							If blnOnFirstRecord Then
								blnOnFirstRecord = False
							Else
								objFile.Write(strDelimiter)
							End If
							objFile.Write(strQuotes)
							objFile.Write(itemNode.InnerText)
							objFile.Write(strQuotes)
						End If
					Next
					objFile.WriteLine("")
				End If
			Next

			objFile.Close()

			System.Windows.Forms.MessageBox.Show("The file has been created successfully", "Report File", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
		Catch exceptionDir As IO.DirectoryNotFoundException
			System.Windows.Forms.MessageBox.Show("Could not open the file", "Invalid Path", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
		Catch exceptionUA As UnauthorizedAccessException
			System.Windows.Forms.MessageBox.Show("Access to the file was denied", "Access Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
		Catch objException As Exception
			System.Windows.Forms.MessageBox.Show(objException.ToString)
		End Try
	End Sub

End Class
End Namespace
