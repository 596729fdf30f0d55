Namespace Reports
''' <summary>
''' Builds the Maryland transmittal form. Employers come from the TransmittalCompanies list in the
''' source report, not from the magnetic media file, so the page data depends only on the XML passed
''' to WriteReport.
''' </summary>
Friend Class MarylandMagneticMediaForm
	Inherits ReportBase

	Friend ReportTitle3 As String     ' The Report Name
	Friend PeriodEnd As String    ' The report period.

    Private SourceDocument As Xml.XmlDocument
	Protected ReportDataElement, PageElement As Xml.XmlElement
	Protected PageLength As Single

	Public Sub New()

		'////////////////////////////////////////////////////////////////////////
		'// Set only the minimum values to identify the report
		'////////////////////////////////////////////////////////////////////////
		Me.Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.Report813
		Me.ReportTitle = "MARYLAND - MAGNETIC MEDIA TRANSMITTAL FORM"
		Me.IsForm = True ' True if report has unique pagination

		'////////////////////////////////////////////////////////////////////////
		'// FALSE=Use state initials only (SC), or true = State followed by description
		'// (South Carolina)
		'////////////////////////////////////////////////////////////////////////
		Me.CanChangeLayout = True

		'////////////////////////////////////////////////////////////////////////
		'// True=Do not allow landscape page formatting, False= Allow
		'////////////////////////////////////////////////////////////////////////
		Me.IsPageNumbered = False

		'////////////////////////////////////////////////////////////////////////
		'// Set True if report allows FAX_Options
		'////////////////////////////////////////////////////////////////////////
		Me.IsSorted = False

        '////////////////////////////////////////////////////////////////////////
        '// True if report allows multiple copies (page number on each page)
        '////////////////////////////////////////////////////////////////////////
        Me.IsBusy = True

		' Create a dummy output option and place it in the class
		Me.ApplyPrinterSettings(True, False, "**", 0)

	End Sub
	''' <summary>
	''' w is the source report XML and p is handed on to AppendCompanyPages. Each step appends to
	''' Document in turn, so the output order is output types, output options, base report and
	''' period, layout, then ReportData.
	''' </summary>
	Friend Sub WriteReport(ByVal w As System.Xml.XmlDocument, ByVal p As String)
		'////////////////////////////////////////////////////////////////////////
		'// Add a report output options node for calling functions.
		'////////////////////////////////////////////////////////////////////////
		Dim x, XOptionNode As Xml.XmlElement

		'////////////////////////////////////////////////////////////////////////
		'// Add output types node to the out report options node
		'////////////////////////////////////////////////////////////////////////
		Me.BuildReportXml()
		x = Document.CreateElement("OutputTypes")
		XOptionNode = Document.CreateElement("Output")
		XOptionNode.SetAttribute("Type", "1")
		' The Tabs coding refers to the form arrangement in the
		' Form_Letter table.
		XOptionNode.SetAttribute("Tabs", "111")
		XOptionNode.SetAttribute("FormsPerPage", "1")
        XOptionNode.InnerText = "Generate and fill-in the form on plain-paper"
		x.AppendChild(XOptionNode)
		' A Preprinted form requires that you draw the form in the form file.
		XOptionNode = Document.CreateElement("Output")
		XOptionNode.SetAttribute("Type", "2")
		' The Tabs coding refers to the form arrangement in the
		' Form_Letter table.
		XOptionNode.SetAttribute("Tabs", "100")
		XOptionNode.SetAttribute("FormsPerPage", "1")
        XOptionNode.InnerText = "Fill-in the data on an existing blank form"
		x.AppendChild(XOptionNode)
		Document.DocumentElement.AppendChild(x)

		'////////////////////////////////////////////////////////////////////////
		'// Add a OutputOptions node to reflect this class's report settings
		'////////////////////////////////////////////////////////////////////////
		x = Document.CreateElement("OutputOptions")
		XOptionNode = Document.CreateElement("Show_DataOffsets")
		XOptionNode.InnerText = CStr(True)
		x.AppendChild(XOptionNode)

		' Show the Box Headers on the form
		XOptionNode = Document.CreateElement("Show_FormOffsets")
		XOptionNode.InnerText = CStr(True)
		x.AppendChild(XOptionNode)

		XOptionNode = Document.CreateElement("Show_Shading")
		XOptionNode.InnerText = CStr(False)
		x.AppendChild(XOptionNode)

		x.AppendChild(XOptionNode)
		Document.DocumentElement.AppendChild(x)

		'////////////////////////////////////////////////////////////////////////
		'// In order to construct this form we need to save the reference to the document
		'////////////////////////////////////////////////////////////////////////
		SourceDocument = w

		'////////////////////////////////////////////////////////////////////////
		'// Get the report name and display period
		'////////////////////////////////////////////////////////////////////////
		ReportTitle3 = SourceDocument.SelectSingleNode("//Title").InnerText()
		' PeriodEnd is kept as raw text here. AppendCompanyPages later converts it with CDate, so
		' DateEnd must parse as a date in the current culture or InvalidCastException is thrown
		' there.
		PeriodEnd = SourceDocument.SelectSingleNode("//ReportPeriod/DateEnd").InnerText()

		'////////////////////////////////////////////////////////////////////////
		'// Add page data to the OutputRptData Node
		'////////////////////////////////////////////////////////////////////////
		' Add The Report Name
		XOptionNode = Document.CreateElement("Title")
		XOptionNode.InnerText = Me.ReportTitle
		XOptionNode = Document.CreateElement("BaseReport")
		XOptionNode.InnerText = ReportTitle3
		Document.DocumentElement.AppendChild(XOptionNode)

		XOptionNode = Document.CreateElement("Period")
		XOptionNode.InnerText = PeriodEnd
		Document.DocumentElement.AppendChild(XOptionNode)

		WriteLayoutXml()

		'////////////////////////////////////////////////////////////////////////
		'// Set that this function always uses the full page size
		'////////////////////////////////////////////////////////////////////////
		ReportDataElement = Document.CreateElement("ReportData")
		' Page1 must exist before AppendCompanyPages runs, because the transmitter block is
		' appended to it ahead of any employer.
		PageElement = Document.CreateElement("Page1")
		PageLength = 110 '  The bottom of the page

		'////////////////////////////////////////////////////////////////////////
		'// Call the appropriate magnetic media for this state
		'////////////////////////////////////////////////////////////////////////
		AppendCompanyPages(p)

		'////////////////////////////////////////////////////////////////////////
		'// Add the final page data
		'////////////////////////////////////////////////////////////////////////
		Document.DocumentElement.AppendChild(ReportDataElement)

		Me.ShowDisplayWindow(True)

	End Sub

	Private Structure EmployerType
		Dim Name As String
		Dim Account As String
	End Structure

	''' <summary>
	''' Fills Page1 with the transmitter block, then lists employers over numbered pages. Each
	''' Company node needs Name and Account children. If one is missing, SelectSingleNode returns
	''' Nothing and the InnerText call throws NullReferenceException.
	''' </summary>
	Friend Sub AppendCompanyPages(ByVal MMediaFile As String)

		'////////////////////////////////////////////////////////////////////////
		'// Variables used to control printing, etc
		'////////////////////////////////////////////////////////////////////////

		Dim PgCount As Integer      ' Total number of pages
		Dim SubPgCount As Integer   ' Total companies printed on a page.
		Dim sText As String         ' General purpose text string
		Dim MyDoc As Xml.XmlDocument = Nothing ' XML Document reference.

		'////////////////////////////////////////////////////////////////////////
		'// Create the form data
		'////////////////////////////////////////////////////////////////////////
		PgCount = 1
		SubPgCount = 0

		'////////////////////////////////////////////////////////////////////////
		'// Transmitter Information
		'////////////////////////////////////////////////////////////////////////
		Dim x As Xml.XmlElement

		x = Document.CreateElement("XmitFormData")
		' Transmitter Name
		Dim e As Xml.XmlElement = Document.CreateElement("TransmitterName")
		e.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterName()
		x.AppendChild(e)

		' Tax Preparer Name
		e = Document.CreateElement("TaxPreparer")
		' The workstation preparer name wins when it is not blank after trimming, otherwise the
		' company setting is used. Only the company value is trimmed when stored.
		If AppState.RegistrySettings.GetSetting("Paid Preparer", "Name", "").Trim <> "" Then
			' This is a workstation setting
			sText = AppState.RegistrySettings.GetSetting("Paid Preparer", "Name", "")
		Else
			' This is a company setting	
			sText = AppState.Session2.CompanyFormats.GetSetting("Paid Preparer", "Name", "").Trim
		End If
		e.InnerText = sText
		x.AppendChild(e)

		' UI Account Number
		e = Document.CreateElement("Account")
		' A Maryland account number from the transmitter setup takes precedence. When it is empty,
		' the first StateAccountUI under any Company in the source document is used.
		If RenbeTix.cMM_XX_Transmitter.GetMdAccountNumber() = "" Then
			sText = SourceDocument.SelectSingleNode("//Company/StateAccountUI").InnerText
		Else
			sText = RenbeTix.cMM_XX_Transmitter.GetMdAccountNumber()
		End If
		e.InnerText = sText
		x.AppendChild(e)

		' Transmitter Address
		e = Document.CreateElement("Address")
		e.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterStreet()
		x.AppendChild(e)

		' Transmitter City
		e = Document.CreateElement("City")
		e.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterCity()
		x.AppendChild(e)

		' Transmitter State
		e = Document.CreateElement("State")
		e.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterState()
		x.AppendChild(e)

        ' Transmitter Zip
        e = Document.CreateElement("Zip")
        e.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterPostalCode()
        x.AppendChild(e)

		' Transmitter Contact
		e = Document.CreateElement("Contact")
		e.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterContactName()
		x.AppendChild(e)

		' Transmitter Telephone
		e = Document.CreateElement("Telephone")
		e.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterContactTelephone()
		x.AppendChild(e)

		' Transmitter Extension
		e = Document.CreateElement("Extension")
		e.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterContactExtension()
		x.AppendChild(e)

		' Transmitted Media Corrected
		e = Document.CreateElement("CorrectedMedia")
		e.InnerText = RenbeTix.cMM_XX_Transmitter.GetMdCorrectedMedia()
		x.AppendChild(e)

		' Transmitted Media Year
		e = Document.CreateElement("QtrYear")
		' Although named QtrYear, this holds the full period end date as MM/dd/yyyy.
		e.InnerText = Format(CDate(PeriodEnd), "MM/dd/yyyy")
		x.AppendChild(e)

		' Transmitted Media Type
		e = Document.CreateElement("MediaType")
		e.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterMedia()
		x.AppendChild(e)

		PageElement.AppendChild(x)

		'////////////////////////////////////////////////////////////////////////
		'// Get the list of employers
		'////////////////////////////////////////////////////////////////////////
		Dim E1 As Xml.XmlNodeList
		Dim Ea As Xml.XmlNode

		E1 = SourceDocument.SelectNodes("//TransmittalCompanies/Company")
		SubPgCount = 0

		For Each Ea In E1

			' Page 1 shares space with the transmitter block and takes 6 employers; later pages
			' take 50. The test runs before each employer is added, so no empty page is opened.
			' For 60 employers, Page1 has 6, Page2 has 50, Page3 has 4, and LastPage2 is 3.
			If (PgCount = 1 And SubPgCount >= 6) Or SubPgCount >= 50 Then
				' Add the page to the parent node and create a new page node
				ReportDataElement.AppendChild(PageElement)
				SubPgCount = 0
				PgCount += 1
				PageElement = Document.CreateElement("Page" & PgCount)
			End If

			' Add the Employer information
			x = Document.CreateElement("Company")

			' Add the employer Name
			e = Document.CreateElement("Name")
			e.InnerText = Ea.SelectSingleNode("Name").InnerText
			x.AppendChild(e)

			' Add the employer's account
			e = Document.CreateElement("Account")
			e.InnerText = Ea.SelectSingleNode("Account").InnerText
			x.AppendChild(e)

			' Add the company data to the page
			PageElement.AppendChild(x)

			' Increment the employer count
			SubPgCount += 1

		Next

        ' The current page is appended after the loop. With no employers, Page1 still carries the
        ' transmitter block and LastPage2 is 1.
        ReportDataElement.AppendChild(PageElement)
        LastPage2 = PgCount

	End Sub
End Class
End Namespace
