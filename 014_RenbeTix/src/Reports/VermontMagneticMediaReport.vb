' Builds the XML for a one-page Vermont transmittal form from a finished source report document.
' BuildReport lays down the output type and options, keeps the source document, copies its title
' and period end, and then calls BuildTransmitterData. That method fills one XmitFormData element
' on Page1 from cMM_XX_Transmitter values, falling back to the source company data when they are
' empty. BuildTransmitterData relies on SourceDocument, CurrentPage7 and ReportDataElement having
' been set by BuildReport first.
Imports System.Xml
Imports RenbeTix

Namespace Reports
Friend Class VermontMagneticMediaReport
	Inherits ReportBase

	'****************************************************************************************************
	'Type:		Form
	'Name:		X10_MX
	'Purpose:	Vermont - Annual Magnetic Report
	'****************************************************************************************************

	Friend ReportTitle12 As String
	''' <summary>
	''' Taken from the source report's ReportPeriod/DateEnd text and shown as the form's Period.
	''' </summary>
	Friend PeriodEnd As String

	Private Structure EmployerType
		Public Name, Account As String
	End Structure

	''' <summary>
	''' The report passed to BuildReport; BuildTransmitterData reads company and period values from
	''' it.
	''' </summary>
	Private SourceDocument As XmlDocument
	Protected ReportDataElement As XmlElement
	Protected CurrentPage7 As XmlElement
	Protected PageOffset As Single

	''' <summary>
	''' Marks the report as an unnumbered, unsorted form whose layout can be changed.
	''' </summary>
	Public Sub New()
        Identifier2 = 2630
        ReportTitle = "Vermont - MAGNETIC MEDIA TRANSMITTAL FORM"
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

		' BuildReportXml comes first because everything below is created from Document and
		' appended to its root element.
		BuildReportXml()
		' Only one output type is offered: a generated form on plain paper.
		elemRoot = Document.CreateElement("OutputTypes")
		elemSection = Document.CreateElement("Output")
		elemSection.SetAttribute("Type", "1")
		elemSection.SetAttribute("Tabs", "111")
		elemSection.SetAttribute("FormsPerPage", "1")
		elemSection.InnerText = "Generate and fill-in the form on plain-paper"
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

		'Save the information we need
		ReportTitle12 = SourceDocument.SelectSingleNode("//Title").InnerText
		' Each lookup fails with an exception if the source document lacks the node, before any
		' report data is built.
		PeriodEnd = SourceDocument.SelectSingleNode("//ReportPeriod/DateEnd").InnerText

		'****************************************************************************************************
		elemSection = Document.CreateElement("Title")
		elemSection.InnerText = ReportTitle
		elemSection = Document.CreateElement("BaseReport")
		elemSection.InnerText = ReportTitle12
		Document.DocumentElement.AppendChild(elemSection)
		elemSection = Document.CreateElement("Period")
		elemSection.InnerText = PeriodEnd
		Document.DocumentElement.AppendChild(elemSection)

		'****************************************************************************************************
		WriteLayoutXml()

		'Store report data
		ReportDataElement = Document.CreateElement("ReportData")
		' All transmitter data sits on this single page, so LastPage2 ends as 1.
		CurrentPage7 = Document.CreateElement("Page1")
		PageOffset = 110

		'****************************************************************************************************
		'Now actually get the info for the report
		BuildTransmitterData(strFileName)

		'****************************************************************************************************
		Document.DocumentElement.AppendChild(ReportDataElement)
		ShowDisplayWindow(True)
	End Sub

	'****************************************************************************************************
	'Private Sub BuildTransmitterData()
	'****************************************************************************************************
	Friend Sub BuildTransmitterData(ByVal fileDataFile As String)

		'****************************************************************************************************
		Dim intRecord As Integer
		Dim intPageCount As Integer
		intPageCount = 1
		intRecord = 0

		Dim new5Data As XmlDocument = Nothing
		Dim elemSection As XmlElement

		'****************************************************************************************************
		'****************************************************************************************************
		elemSection = Document.CreateElement("XmitFormData")

		'****************************************************************************************************
		Dim strValue As String
		' When GetTransmitterName returns an empty string, the company name from the source report
		' is used instead.
		If cMM_XX_Transmitter.GetTransmitterName() = "" Then
			strValue = Me.SourceDocument.SelectSingleNode("//Company/Name").InnerText
		Else
			strValue = cMM_XX_Transmitter.GetTransmitterName()
		End If
		Dim elemItem As XmlElement = Document.CreateElement("TransmitterName")
		elemItem.InnerText = strValue
		elemSection.AppendChild(elemItem)

		'****************************************************************************************************
		elemItem = Document.CreateElement("Account")
		' When GetVtAccountNumber returns an empty string, the source report's StateAccountUI
		' value is used instead.
		If cMM_XX_Transmitter.GetVtAccountNumber() = "" Then
			strValue = SourceDocument.SelectSingleNode("//Company/StateAccountUI").InnerText
		Else
			strValue = cMM_XX_Transmitter.GetVtAccountNumber()
		End If
		elemItem.InnerText = strValue
		elemSection.AppendChild(elemItem)

		'****************************************************************************************************
		elemItem = Document.CreateElement("QtrYear")
		' Joined as quarter, slash, year, so a quarter of 3 gives "3/" followed by the year text.
		elemItem.InnerText = SourceDocument.SelectSingleNode("//ReportPeriod/Quarter").InnerText & "/" & _
				SourceDocument.SelectSingleNode("//ReportPeriod/Year").InnerText
		elemSection.AppendChild(elemItem)

		'****************************************************************************************************
		elemItem = Document.CreateElement("MediaType")
		elemItem.InnerText = CStr(cMM_XX_Transmitter.GetTransmitterMedia())
		elemSection.AppendChild(elemItem)

		'****************************************************************************************************
		CurrentPage7.AppendChild(elemSection)
		ReportDataElement.AppendChild(CurrentPage7)

		LastPage2 = intPageCount
	End Sub

End Class
End Namespace
