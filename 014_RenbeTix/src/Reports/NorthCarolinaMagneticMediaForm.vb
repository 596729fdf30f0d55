Namespace Reports
''' <summary>
''' Builds the North Carolina transmittal form. Transmitter details come from the "Mag Media
''' Submitter" registry settings. Only account numbers from "N" records of the media file are
''' listed, many to a page.
''' </summary>
Friend Class NorthCarolinaMagneticMediaForm
    Inherits ReportBase

    Friend ReportTitle5 As String     ' The Report Name
    Friend PeriodEnd As String    ' The report period.

    Private SourceDocument As Xml.XmlDocument
    Private MediaFilePath As String

    Protected ReportDataElement, PageElement As Xml.XmlElement
    Protected PageLength As Single

    Public Sub New()

        Me.Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.Report818
        Me.ReportTitle = "North Carolina Magnetic Media Transmittal Form"
        Me.IsForm = True ' True if report has unique pagination
        Me.CanChangeLayout = True
        Me.IsPageNumbered = False
        Me.IsSorted = False
        Me.IsBusy = True
        Me.AllowPrintOptions = False  ' Do not print header attachment from cPR_Setup
        Me.ApplyPrinterSettings(True, False, "**", 0)

    End Sub

    Friend Sub WriteReport(ByVal w As System.Xml.XmlDocument, ByVal p As String)
        '////////////////////////////////////////////////////////////////////////
        '// Add a report output options node for calling functions.
        '////////////////////////////////////////////////////////////////////////
        Dim XOptionNode As Xml.XmlElement

        '////////////////////////////////////////////////////////////////////////
        '// Add output types node to the out report options node
        '////////////////////////////////////////////////////////////////////////
        Me.BuildReportXml()

        '////////////////////////////////////////////////////////////////////////
        '// In order to construct this form we need to save the reference to the document
        '////////////////////////////////////////////////////////////////////////
        SourceDocument = w
        ' The path is stored on the instance and also passed to AppendAccountPages directly.
        MediaFilePath = p

        '////////////////////////////////////////////////////////////////////////
        '// Get the report name and display period
        '////////////////////////////////////////////////////////////////////////
        ReportTitle5 = SourceDocument.SelectSingleNode("//Title").InnerText()
        ' PeriodEnd is copied as raw text; no date parsing happens for this form.
        PeriodEnd = SourceDocument.SelectSingleNode("//ReportPeriod/DateEnd").InnerText()

        '////////////////////////////////////////////////////////////////////////
        '// Add page data to the OutputRptData Node
        '////////////////////////////////////////////////////////////////////////
        ' Add The Report Name
        XOptionNode = Document.CreateElement("Title")
        XOptionNode.InnerText = Me.ReportTitle
        XOptionNode = Document.CreateElement("BaseReport")
        XOptionNode.InnerText = ReportTitle5
        Document.DocumentElement.AppendChild(XOptionNode)

        XOptionNode = Document.CreateElement("Period")
        XOptionNode.InnerText = PeriodEnd
        Document.DocumentElement.AppendChild(XOptionNode)

        WriteLayoutXml()

        '////////////////////////////////////////////////////////////////////////
        '// Set that this function always uses the full page size
        '////////////////////////////////////////////////////////////////////////
        ReportDataElement = Document.CreateElement("ReportData")
        PageElement = Document.CreateElement("Page1")
        PageLength = 110 '  The bottom of the page

        '////////////////////////////////////////////////////////////////////////
        '// Call the appropriate magnetic media for this state
        '////////////////////////////////////////////////////////////////////////
        AppendAccountPages(p)

        '////////////////////////////////////////////////////////////////////////
        '// Add the final page data
        '////////////////////////////////////////////////////////////////////////
        Document.DocumentElement.AppendChild(ReportDataElement)

        Me.ShowDisplayWindow(True)

    End Sub

    Friend Sub AppendAccountPages(ByVal MMediaFile As String)

        '////////////////////////////////////////////////////////////////////////
        '// Variables used to control printing, etc
        '////////////////////////////////////////////////////////////////////////
        Dim PgCount As Integer      ' Total number of pages
        Dim SubPgCount As Integer   ' Total companies printed on a page.
        Dim SR As System.IO.StreamReader    ' Reads the source magnetic media file as a text stream
        Dim S As String
        Dim EmployerName As String      ' Employer Name

        EmployerName = ""

        '////////////////////////////////////////////////////////////////////////
        '// Transmitter Information
        '////////////////////////////////////////////////////////////////////////
        Dim XOptionNode, XDataNode As Xml.XmlElement
        XDataNode = Document.CreateElement("XmitFormData")
        XOptionNode = Document.CreateElement("SubmitterName")

        ' Transmitter Name
        EmployerName = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Name", "")
        XOptionNode.InnerText = EmployerName
        XDataNode.AppendChild(XOptionNode)

        ' Transmitter Address
        XOptionNode = Document.CreateElement("Address")
        ' When Location is empty, the Delivery setting is used instead.
        EmployerName = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Location", "")
        If EmployerName = "" Then
            EmployerName = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Delivery", "")
        End If
        XOptionNode.InnerText = EmployerName
        XDataNode.AppendChild(XOptionNode)

        ' Transmitter City, State, Zip
        EmployerName = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "City", "") & " " & _
                       AppState.RegistrySettings.GetSetting("Mag Media Submitter", "State", "") & " " & _
                       AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Postal Code", "")
        XOptionNode = Document.CreateElement("CityStateZip")
        XOptionNode.InnerText = EmployerName
        XDataNode.AppendChild(XOptionNode)

        ' Transmitter Contact
        XOptionNode = Document.CreateElement("Contact")
        EmployerName = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Contact", "")
        XOptionNode.InnerText = EmployerName
        XDataNode.AppendChild(XOptionNode)

        ' Transmitter Telephone
        XOptionNode = Document.CreateElement("Telephone")
        EmployerName = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Telephone", "")
        XOptionNode.InnerText = EmployerName
        XDataNode.AppendChild(XOptionNode)

        ' Transmitter Extension
        XOptionNode = Document.CreateElement("Extension")
        EmployerName = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Extension", "")
        XOptionNode.InnerText = EmployerName
        XDataNode.AppendChild(XOptionNode)

        ' Remitter Number
        XOptionNode = Document.CreateElement("RemitterNumber")
        XOptionNode.InnerText = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "NC Remitter", "999996")
        XDataNode.AppendChild(XOptionNode)

        ' Quarter
        XOptionNode = Document.CreateElement("Quarter")
        XOptionNode.InnerText = SourceDocument.SelectSingleNode("//ReportPeriod/Quarter").InnerText
        XDataNode.AppendChild(XOptionNode)

        ' Year
        XOptionNode = Document.CreateElement("Year")
        XOptionNode.InnerText = SourceDocument.SelectSingleNode("//ReportPeriod/Year").InnerText
        XDataNode.AppendChild(XOptionNode)

        ' The transmitter block goes on Page1 ahead of the first AccountList.
        PageElement.AppendChild(XDataNode)

        '////////////////////////////////////////////////////////////////////////
        '// Create the form data
        '////////////////////////////////////////////////////////////////////////
        PgCount = 1
        SubPgCount = 0

        ' This account list happens to take 9 lines across,
        ' like 1234567.0001234567.0001234567.0001234567.000 ...
        '
        ' There's no space between accounts
        XDataNode = Document.CreateElement("AccountList")

        Try

            SR = New System.IO.StreamReader(MMediaFile)
            Do While SR.Peek() >= 0
                S = SR.ReadLine()

                ' Page 1 holds 144 accounts and later pages 200. Testing for equality works
                ' because the count rises by one and resets at each limit. The test runs before
                ' each line is handled. For 400 accounts, Page1 has 144, Page2 has 200, Page3 has
                ' 56, and LastPage2 is 3.
                If (PgCount = 1 AndAlso SubPgCount = 144) Or _
                    (SubPgCount = 200) Then
                    ' Add the employer list to the form and page
                    PageElement.AppendChild(XDataNode)
                    ReportDataElement.AppendChild(PageElement)
                    SubPgCount = 0
                    PgCount += 1
                    PageElement = Document.CreateElement("Page" & PgCount)
                    XDataNode = Document.CreateElement("AccountList")
                End If

                ' Process accounts -- Account Loop Record.  Assume that number of grids
                ' will not cause another page to be required.
                If S.StartsWith("N", StringComparison.Ordinal) Then

                    ' Single Employer Record
                    XOptionNode = Document.CreateElement("Account")
                    ' The account is the 7 characters at offset 1, so an N line must be at least 8
                    ' characters long.
                    XOptionNode.InnerText = S.Substring(1, 7).Trim()
                    XDataNode.AppendChild(XOptionNode)

                    ' Increment the employer count
                    SubPgCount += 1
                End If
            Loop

        Catch ex As System.IO.IOException
            ' Any exception warns the user. The accounts already added stay on their pages.
            MessageBox.Show("The magnetic media file could not be opened.", "Magnetic Media File", _
            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Catch ex As Exception
            MessageBox.Show("The magnetic media file could not be read completely. Some employers may be missing from the form.", "Magnetic Media File", _
            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            If SR IsNot Nothing Then SR.Close()
        End Try

        '////////////////////////////////////////////////////////////////////////
        '// Add the final account lists to the form and page
        '////////////////////////////////////////////////////////////////////////
        PageElement.AppendChild(XDataNode)
        ReportDataElement.AppendChild(PageElement)
        LastPage2 = PgCount

    End Sub
End Class
End Namespace
