' Builds and shows the single-page company address report. The constructor ties the report to its
' identifier, title, help topic and the user's layout permission. RunReport and PrintReport use
' that permission to choose between resetting the report and rebuilding its XML, then display it,
' save it as a preview or print it. BuildAddressXml adds a ReportData element holding the session
' company's address fields and the stored X and Y print coordinates, which are the same settings
' the address setup form edits.
Imports System.Xml
Imports RenbeTix.Support.cEnum

Namespace Reports
Friend Class CompanyAddressReport
    Inherits ReportPrinterBase
    Private Shared sQ As String = "Company Address"
    Private Shared sR As UserPermission = UserPermission.Reports_Office_Company
    Private Shared sS As String = "RpOT_CoAddress"

    Friend Sub New()
        Identifier2 = RpIdentifier.OT_CoAddress
        ReportTitle = sQ
        ' Only users holding the company report permission may change the layout, and this flag
        ' decides whether the run and print paths rebuild the XML.
        CanChangeLayout = AppState.Session.Permissions.Checked(sR)
        HelpTopic = sS
        IsBusy = True
        ApplyPrinterSettings(False, False, "**", 0)
    End Sub
    Public Shared Function GetTitle() As String
        Return sQ
    End Function
    Public Shared Function HasPermission() As Boolean
        Return AppState.Session.Permissions.Checked(sR)
    End Function
    Public Shared Function GetReportName() As String
        Return sS
    End Function
    ''' <summary>
    ''' Without layout permission the report is reset rather than rebuilt. Either way, the display
    ''' window is shown.
    ''' </summary>
    Public Sub RunReport()
        If Not Me.CanChangeLayout Then
            ResetReport()
            ShowDisplayWindow(True)
        Else
            BuildAddressXml()
            ShowDisplayWindow(True)
        End If
    End Sub
    ''' <summary>
    ''' With permission, the dates are set to now and the chosen printer is applied before the XML
    ''' is rebuilt. When pIn_AsPreview is True, the report is saved instead of being sent to the
    ''' printer.
    ''' </summary>
    Friend Overloads Sub PrintReport(ByVal pIn_PrinterSettings As System.Drawing.Printing.PrinterSettings, ByVal pIn_AsPreview As Boolean)
        If Not Me.CanChangeLayout Then
            ResetReport()
        Else
            SetDatesAndPrinter(Now, Now, "2009", pIn_PrinterSettings)
            BuildAddressXml()
        End If
        If pIn_AsPreview Then
            SaveReport()
        Else
            PrintReport()
        End If
    End Sub
    ''' <summary>
    ''' The base-class steps run first, and ReportData is attached to the root element only after
    ''' all its children are filled in.
    ''' </summary>
    Public Sub BuildAddressXml()
        BuildReportXml()
        WriteLayoutXml()
        AddCompanyElement(False, False)
        Dim ReportData As XmlElement = Document.CreateElement("ReportData")

        'Company Address
        Dim xmlCompanyAddress As XmlElement = Document.CreateElement("CompanyAddress")
        Dim xmlStreet1 As XmlElement = Document.CreateElement("Street1")
        xmlStreet1.InnerText = AppState.Session.Co.Address.Street1
        xmlCompanyAddress.AppendChild(xmlStreet1)
        Dim xmlStreet2 As XmlElement = Document.CreateElement("Street2")
        xmlStreet2.InnerText = AppState.Session.Co.Address.Street2
        xmlCompanyAddress.AppendChild(xmlStreet2)
        Dim xmlCity As XmlElement = Document.CreateElement("City")
        xmlCity.InnerText = AppState.Session.Co.Address.City
        xmlCompanyAddress.AppendChild(xmlCity)
        Dim xmlState As XmlElement = Document.CreateElement("State")
        xmlState.InnerText = AppState.Session.Co.Address.State
        xmlCompanyAddress.AppendChild(xmlState)
        Dim xmlPostalCode As XmlElement = Document.CreateElement("PostalCode")
        xmlPostalCode.InnerText = AppState.Session.Co.Address.PostalCode
        xmlCompanyAddress.AppendChild(xmlPostalCode)
        Dim xmlIsForeign As XmlElement = Document.CreateElement("IsForeign")
        Dim bIsForeign As String = AppState.Session.Co.GetSetting("Address", "Not in U.S.", "0")
        ' An empty stored value is treated as 0 because CBool on an empty string throws. A value
        ' of "0" becomes the text False.
        If bIsForeign = "" Then bIsForeign = "0"
        xmlIsForeign.InnerText = CStr(CBool(bIsForeign))
        xmlCompanyAddress.AppendChild(xmlIsForeign)
        Dim xmlIncludeCountry As XmlElement = Document.CreateElement("IncludeCountry")
        xmlIncludeCountry.InnerText = CStr(AppState.Session.Co.Address.IncludeCountry)
        xmlCompanyAddress.AppendChild(xmlIncludeCountry)
        Dim xmlCountry As XmlElement = Document.CreateElement("Country")
        xmlCountry.InnerText = AppState.Session.Co.Address.Country
        xmlCompanyAddress.AppendChild(xmlCountry)
        Dim xmlCountryCode As XmlElement = Document.CreateElement("CountryCode")
        xmlCountryCode.InnerText = AppState.Session.Co.Address.CountryCode
        xmlCompanyAddress.AppendChild(xmlCountryCode)
        Dim xmlProvince As XmlElement = Document.CreateElement("Province")
        xmlProvince.InnerText = AppState.Session.Co.Address.Province
        xmlCompanyAddress.AppendChild(xmlProvince)
        ReportData.AppendChild(xmlCompanyAddress)

        'Coordinates
        Dim xmlCoordinates As XmlElement = Document.CreateElement("Coordinates")
        Dim xmlX As XmlElement = Document.CreateElement("X")
        ' When nothing is stored, X falls back to 100 and Y falls back to 200.
        xmlX.InnerText = ReportPrinterBase.ReadDefaultSetting(RpIdentifier.OT_CoAddress, "X Coordinate", "100")
        xmlCoordinates.AppendChild(xmlX)
        Dim xmlY As XmlElement = Document.CreateElement("Y")
        xmlY.InnerText = ReportPrinterBase.ReadDefaultSetting(RpIdentifier.OT_CoAddress, "Y Coordinate", "200")
        xmlCoordinates.AppendChild(xmlY)
        ReportData.AppendChild(xmlCoordinates)

        Document.DocumentElement.AppendChild(ReportData)
        ' The address always fits on one page.
        LastPage2 = 1
    End Sub

End Class
End Namespace
