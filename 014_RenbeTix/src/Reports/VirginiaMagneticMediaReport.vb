' Builds the XML for a Virginia quarterly wage transmittal form from a source report document and
' a magnetic media file. BuildReport sets up two output types, stores the source document and file
' name, copies the title and period display text, and calls BuildSubmissionData. That method puts
' a submitter block from saved program settings onto Page1, then scans the file for employer
' records. For each one it adds a Company element with FedID and AccountNum, opening new page
' elements as each page's company slots fill. CurrentPage6 and ReportDataElement are shared
' between the two methods, so BuildReport must set them before BuildSubmissionData runs.
Imports System.Xml

Namespace Reports
Friend Class VirginiaMagneticMediaReport
	Inherits ReportBase
	'****************************************************************************************************
	'Type:		Form
	'Name:		X10_MX
	'Purpose:	Virginia
	'****************************************************************************************************

	Friend ReportTitle11 As String
	''' <summary>
	''' Display text of the source report period; BuildSubmissionData cuts the quarter and year out
	''' of it by position.
	''' </summary>
	Friend ReportPeriod As String
	
	Private SourceDocument As XmlDocument
	Private DataFileName As String
	Protected ReportDataElement As XmlElement
	Protected CurrentPage6 As XmlElement
	Protected PageOffset As Single

	Public Sub New()
        Identifier2 = 2614
        ReportTitle = "Virginia Magnetic Media Transmittal Form for Reporting Quarterly Wages"
        IsForm = True
		CanChangeLayout = True
		IsPageNumbered = False
		IsSorted = False
		IsBusy = True
		ApplyPrinterSettings(True, False, "**", 0)
	End Sub

	'****************************************************************************************************
	'Friend Sub BuildReport(new5Document, strFileName)
	'****************************************************************************************************
	Friend Sub BuildReport(ByVal new5Document As System.Xml.XmlDocument, ByVal strFileName As String)
		' strFileName is the name of the file that contains the new form data
		' new5Document is the complete XML document including the new5 header

		Dim elemRoot As XmlElement
		Dim elemSection As XmlElement

		BuildReportXml()
		elemRoot = Document.CreateElement("OutputTypes")
		' Type 1 draws the whole form on plain paper; Type 2, added below, prints only the data
		' onto a blank form.
		elemSection = Document.CreateElement("Output")
		elemSection.SetAttribute("Type", "1")
		elemSection.SetAttribute("Tabs", "111")
		elemSection.SetAttribute("FormsPerPage", "1")
		elemSection.InnerText = "Generate and fill-in the form on plain-paper"
		elemRoot.AppendChild(elemSection)
		elemSection = Document.CreateElement("Output")
		elemSection.SetAttribute("Type", "2")
		elemSection.SetAttribute("Tabs", "100")
		elemSection.SetAttribute("FormsPerPage", "1")
		elemSection.InnerText = "Fill-in the data on an existing blank form"
		elemRoot.AppendChild(elemSection)
		Document.DocumentElement.AppendChild(elemRoot)

		elemRoot = Document.CreateElement("OutputOptions")
		elemSection = Document.CreateElement("Show_DataOffsets")
		elemSection.InnerText = CStr(True)
		elemRoot.AppendChild(elemSection)
		elemSection = Document.CreateElement("Show_FormOffsets")
		elemSection.InnerText = CStr(True)
		elemRoot.AppendChild(elemSection)
		elemSection = Document.CreateElement("Show_Shading")
		elemSection.InnerText = CStr(False)
		elemRoot.AppendChild(elemSection)
        elemRoot.AppendChild(elemSection)
		Document.DocumentElement.AppendChild(elemRoot)

		'Make all the data available
		SourceDocument = new5Document
		DataFileName = strFileName

		'Save the information we need
		ReportTitle11 = SourceDocument.SelectSingleNode("//Title").InnerText
		' Set before BuildSubmissionData, which takes substrings of it at fixed positions.
		ReportPeriod = SourceDocument.SelectSingleNode("//ReportPeriod/Display").InnerText

		'****************************************************************************************************
		elemSection = Document.CreateElement("Title")
		elemSection.InnerText = ReportTitle
		elemSection = Document.CreateElement("BaseReport")
		elemSection.InnerText = ReportTitle11
		Document.DocumentElement.AppendChild(elemSection)
		elemSection = Document.CreateElement("Period")
		elemSection.InnerText = ReportPeriod
		Document.DocumentElement.AppendChild(elemSection)

		'****************************************************************************************************
		WriteLayoutXml()

		'Store report data
		ReportDataElement = Document.CreateElement("ReportData")
		' Page1 stays the current page until the fifth employer record opens Page2.
		CurrentPage6 = Document.CreateElement("Page1")
		PageOffset = 110

		'****************************************************************************************************
		'Now actually get the info for the report
		BuildSubmissionData(strFileName)

		'****************************************************************************************************
		Document.DocumentElement.AppendChild(ReportDataElement)
		ShowDisplayWindow(True)
	End Sub

	'****************************************************************************************************
	'Private Sub BuildSubmissionData()
	'****************************************************************************************************
	Friend Sub BuildSubmissionData(ByVal fileDataFile As String)

		'****************************************************************************************************
		'We will read the data from the file and output in the order below.

		'****************************************************************************************************

		Dim objReader As IO.StreamReader = Nothing
		Dim strRecord As String
		Dim elemData As XmlElement
		Dim strValue As String
		Dim intRecord As Integer
		Dim intPageCount As Integer
		Dim blnOnFirstPage As Boolean
		Dim elemSection As XmlElement

		intRecord = 0
		blnOnFirstPage = True
		intPageCount = 1

		'------------------------------------------------------------------------------------------------
		elemData = Document.CreateElement("XmitFormData")

		'------------------------------------------------------------------------------------------------
		elemSection = Document.CreateElement("SubmitterName")
		' Every submitter value comes from the "Mag Media Submitter" settings and is empty when
		' unset, except the inventory number, which defaults to "1".
		strValue = AppState.Program.GetSetting("Mag Media Submitter", "Name", "")
		elemSection.InnerText = strValue
		elemData.AppendChild(elemSection)

		'------------------------------------------------------------------------------------------------
		elemSection = Document.CreateElement("Address")
		' A blank Location falls back to the Delivery setting.
		strValue = AppState.Program.GetSetting("Mag Media Submitter", "Location", "")
		If strValue = "" Then
			strValue = AppState.Program.GetSetting("Mag Media Submitter", "Delivery", "")
		End If
		elemSection.InnerText = strValue
		elemData.AppendChild(elemSection)

		'------------------------------------------------------------------------------------------------
		Dim strCityStateZip As String
		' Parts are joined with single spaces, so unset parts leave extra spaces instead of being
		' dropped.
		strCityStateZip = AppState.Program.GetSetting("Mag Media Submitter", "City", "") & " " & AppState.Program.GetSetting("Mag Media Submitter", "State", "") & " " & AppState.Program.GetSetting("Mag Media Submitter", "Postal Code", "")
		elemSection = Document.CreateElement("CityStateZip")
		elemSection.InnerText = strCityStateZip
		elemData.AppendChild(elemSection)

		'------------------------------------------------------------------------------------------------
		elemSection = Document.CreateElement("Contact")
		strValue = AppState.Program.GetSetting("Mag Media Submitter", "Contact", "")
		elemSection.InnerText = strValue
		elemData.AppendChild(elemSection)

		'------------------------------------------------------------------------------------------------
		elemSection = Document.CreateElement("Telephone")
		strValue = AppState.Program.GetSetting("Mag Media Submitter", "Telephone", "")
		elemSection.InnerText = strValue
		elemData.AppendChild(elemSection)

		'------------------------------------------------------------------------------------------------
		elemSection = Document.CreateElement("InventoryNumber")
		elemSection.InnerText = AppState.Program.GetSetting("Mag Media Submitter", "VA Inventory Number", "1")
		elemData.AppendChild(elemSection)

		'------------------------------------------------------------------------------------------------
		elemSection = Document.CreateElement("QtrYear")
		' The first character of the display text is taken as the quarter and the four characters
		' from index 12 as the year. Display text shorter than 16 characters throws here, outside
		' the Try below.
		elemSection.InnerText = Me.ReportPeriod.Substring(0, 1) & " / " & ReportPeriod.Substring(12, 4)
		elemData.AppendChild(elemSection)

		'------------------------------------------------------------------------------------------------
		elemSection = Document.CreateElement("Media")
		elemSection.InnerText = SourceDocument.SelectSingleNode("//Media").InnerText
		elemData.AppendChild(elemSection)

		'****************************************************************************************************
		Dim elemEmployer As XmlElement
		Dim elemFedEIN As XmlElement
		Dim elemAccount As XmlElement

		' Page1 gets the submitter block before any employer is read, so it is filled first.
		CurrentPage6.AppendChild(elemData)
		Try
			objReader = New IO.StreamReader(fileDataFile)
			' Peek returns -1 at end of file, which ends the scan; an RE record also consumes the
			' line after it, so that line is never tested as a record.
			While objReader.Peek >= 0
				strRecord = objReader.ReadLine
				' A line shorter than two characters matches no case and is passed over.
				Select Case strRecord.PadRight(2).Substring(0, 2)
					Case "RE"
						'Employer Records
						intRecord += 1
						elemEmployer = Document.CreateElement("Company")
						'Figure out if we are on first page or later on (tabs are different)
						If blnOnFirstPage Then
							'Printing on first page that has only 4 companies
							'Remaining on first page will have 7
							'12/01/2006
							If intRecord > 4 Then
								' The first page takes 4 companies, and the fifth opens Page2 with
								' intRecord reset to 1. Later pages take 25, so employers 5 to 29
								' fill Page2 and the 30th opens Page3.
								intPageCount += 1
								' Pages are told apart by element name (Page1, Page2 and so on),
								' not by an attribute.
								elemSection = Document.CreateElement("Page" & intPageCount)
								CurrentPage6 = elemSection
								blnOnFirstPage = False
								intRecord = 1
							End If
						Else
							If intRecord > 25 Then
								intPageCount += 1
								elemSection = Document.CreateElement("Page" & intPageCount)
								CurrentPage6 = elemSection
								intRecord = 1
							End If
						End If

						'------------------------------------------------------------------------------------------------
						elemFedEIN = Document.CreateElement("FedID")
						' The FedID is the 9 characters starting at index 7 of the RE line,
						' trimmed.
						elemFedEIN.InnerText = strRecord.Substring(7, 9).Trim
						elemEmployer.AppendChild(elemFedEIN)

						'------------------------------------------------------------------------------------------------
						strRecord = objReader.ReadLine

						'------------------------------------------------------------------------------------------------
						elemAccount = Document.CreateElement("AccountNum")
						' The account number comes from the record after the RE line: 20
						' characters from index 257, trimmed.
						elemAccount.InnerText = strRecord.Substring(257, 20).Trim
						elemEmployer.AppendChild(elemAccount)

						CurrentPage6.AppendChild(elemEmployer)

						' Appending a page that is already under ReportData moves it to the end
						' instead of copying it, so each page appears once while later companies
						' keep going into it.
						ReportDataElement.AppendChild(CurrentPage6)

					' Any other record type is skipped.
					Case Else
				End Select
			End While
		Catch objException As Exception
			' A missing file, a record too short to read or an RE record with no record after it warns
			' the user. The companies already added stay on the form, but the one being read does not.
			MessageBox.Show("The magnetic media file could not be read completely. Some employers may be missing from the form.", "Magnetic Media File", _
			MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
		Finally
			' The reader is closed whether or not reading failed.
			If objReader IsNot Nothing Then objReader.Close()
		End Try

		' Counts every page opened, including Page1.
		LastPage2 = intPageCount
	End Sub

End Class
End Namespace
