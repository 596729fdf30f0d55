Imports System.Xml
Imports RenbeTix.Support

Namespace Reports
''' <summary>
''' Intercept Transmission Report
''' </summary>
Friend Class InterceptReport
	Inherits ReportPrinterBase
	Private mXmlDoc As XmlDocument
	Friend Sub New(ByVal xd1 As XmlDocument)
		MyBase.New()
		' Set Data Values (In Report Base Class and Here)
		Identifier2 = cEnum.RpIdentifier.Intercept
		ReportTitle = "Intercept Transmission Report"
		CanChangeLayout = True : IsPageNumbered = False
		HelpTopic = "DDIntercept"
		Me.ApplyPrinterSettings(False, False, "**", 0)
		mXmlDoc = xd1
	End Sub
	'
	Public Sub Run()
		' False, a missing document, or one without report data is treated as no data, so the
		' report is reset rather than built from the document.
		If Not CanChangeLayout OrElse mXmlDoc Is Nothing OrElse mXmlDoc.SelectSingleNode("//xdoc") Is Nothing Then
			' Report with No Data
			ResetReport()
			Me.ShowDisplayWindow(True)
		Else
			' Set Xml Doc
			BuildReport()
			Me.ShowDisplayWindow(True)
		End If
	End Sub
	' Pager
	Private Sub BuildReport()
		' Report Data Value Setup
		' Start Report
		BuildReportXml()
		' Title
		WriteLayoutXml()
		' Page Setup
		Me.AddCompanyElement(False, False)
		' Page FoSe
		AddReportPeriod()
		' Report Content
		Dim peRd As XmlElement = Document.CreateElement("ReportData")
		' The first xdoc element anywhere in the supplied document is copied as markup. If none
		' exists, SelectSingleNode returns Nothing and this line throws.
		peRd.InnerXml = mXmlDoc.SelectSingleNode("//xdoc").InnerXml
		' Append Report Data
		Document.DocumentElement.AppendChild(peRd)
		' Total Pages of Report
		LastPage2 = 1
	End Sub
End Class
End Namespace
