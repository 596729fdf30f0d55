' Turns a fixed-width magnetic media wage file into the XML for printable quarterly transmittal
' forms for New Hampshire, Nevada and New York, with one ReportBase class per state. In each
' class, Generate reads the title and period from the source XML document and adds them to the
' report Document. It then writes the layout, hands the data file to BuildPages and shows the
' display window. BuildPages reads the file line by line: RE lines start an employer and RS lines
' are employee records. It lays the results out as Company elements inside numbered Page elements
' under a ReportData element and sets LastPage2 to the page count. Generate must set
' SourceDocument, PeriodEnd, ReportDataElement and PageElement before it calls BuildPages, because
' BuildPages reads all four.
Imports RenbeTix.Support

Namespace Reports
''' <summary>
''' Builds a New Hampshire transmittal in which each employer from the file gets a page of its own,
''' with the XmitFormData header only on Page1.
''' </summary>
Friend Class NewHampshireMagMedia : Inherits ReportBase
    Friend BaseReportName As String
    Friend PeriodEnd As String
    ''' <summary>
    ''' Source report XML kept by Generate so that BuildPages can read DateDue and match
    ''' TransmittalCompanies by FEIN.
    ''' </summary>
    Dim SourceDocument As System.Xml.XmlDocument
    Dim DataFileName As String
    ''' <summary>
    ''' Holds the finished Page elements; Generate appends it to the document root only after
    ''' BuildPages returns.
    ''' </summary>
    Protected ReportDataElement As System.Xml.XmlElement
    ''' <summary>
    ''' Page under construction; BuildPages replaces it with a new PageN element each time it closes
    ''' a page.
    ''' </summary>
    Protected PageElement As System.Xml.XmlElement
    Protected PageHeight As Single

    ''' <summary>
    ''' One employer collected from an RE line plus the RS lines that follow it. Because this is a
    ''' Structure, ArrayList.Add stores a boxed copy, so reassigning mEmp afterwards cannot change
    ''' an employer already stored.
    ''' </summary>
    Private Structure EmployerType
        Public Name As String
        Public NameControl As String
        Public UIAccount As String
        Public FEIN As String
        Public Gross As Decimal
        Public Street As String
        Public Street2 As String
        Public City As String
        Public State As String
        Public PostalCode As String
        ''' <summary>
        ''' Set only to False in this class, so the form output shows False even though Country is
        ''' still read.
        ''' </summary>
        Public IncludeCountry As Boolean
        Public Country As String
    End Structure

    ''' <summary>
    ''' Marks the report as a form with a changeable layout, no page numbers, no sorting and no
    ''' print options.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Identifier2 = cEnum.RpIdentifier._rwmd
        ReportTitle = "New Hampshire Magnetic Media Transmittal Form for Quarterly Wage Reporting"
        IsForm = True
        CanChangeLayout = True
        IsPageNumbered = False
        IsSorted = False
        IsBusy = True
        AllowPrintOptions = False
        MyBase.ApplyPrinterSettings(False, True, "**", 0)
    End Sub

    ''' <summary>
    ''' BuildReportXml runs before any use of Document, and SourceDocument and PeriodEnd are stored
    ''' before BuildPages, which reads both. //Title and //ReportPeriod/DateEnd must exist in
    ''' XmlDoc, because SelectSingleNode gives Nothing for a missing node and reading InnerText then
    ''' throws.
    ''' </summary>
    Friend Overloads Sub Generate(ByVal XmlDoc As System.Xml.XmlDocument, ByVal DataFile As String)
        Dim mEle As System.Xml.XmlElement
        BuildReportXml()
        SourceDocument = XmlDoc
        DataFileName = DataFile
        BaseReportName = SourceDocument.SelectSingleNode("//Title").InnerText
        PeriodEnd = SourceDocument.SelectSingleNode("//ReportPeriod/DateEnd").InnerText

        mEle = Document.CreateElement("Title")
        mEle.InnerText = ReportTitle
        mEle = Document.CreateElement("BaseReport")
        mEle.InnerText = BaseReportName
        Document.DocumentElement.AppendChild(mEle)
        mEle = Document.CreateElement("Period")
        mEle.InnerText = PeriodEnd
        Document.DocumentElement.AppendChild(mEle)

        WriteLayoutXml()

        '-Reset
        ReportDataElement = Document.CreateElement("ReportData")
        ' Page1 is started here so that BuildPages can put the XmitFormData header on it before
        ' any employer.
        PageElement = Document.CreateElement("Page1")
        PageHeight = 110

        BuildPages(DataFile)
        ' ReportData is attached only after BuildPages has filled it with every page.
        Document.DocumentElement.AppendChild(ReportDataElement)

        MyBase.ShowDisplayWindow(True)
    End Sub
    ''' <summary>
    ''' Works in two passes: the file is read into a list of employers, then each employer is
    ''' written out as a page. A read failure ends the first pass with a message, and the pages are
    ''' still built from whatever employers were stored by then.
    ''' </summary>
    Friend Overloads Sub BuildPages(ByVal magFile As String)

        Dim mEmp As EmployerType = Nothing
        Dim mItem As System.Xml.XmlElement
        Dim mSection As System.Xml.XmlElement
        Dim mNode As System.Xml.XmlNode
        Dim mFein As String = ""
        Dim mTransmittalCount As Integer = 0      'Transmittal counter
        Dim mDetailCount As Integer = 0      ' Employer detail counter
        Dim mPrintPage As Integer = 1      'PrintPage

        Dim mInEmployer As Boolean = False
        Dim mLine As String

        Dim maEmpr As New ArrayList

        Dim msr As System.IO.StreamReader = Nothing

        mSection = Document.CreateElement("XmitFormData")
        mItem = Document.CreateElement("DateEnd")
        ' CDate runs before the Try, so a DateEnd that is not a date throws out of Generate
        ' instead of showing the file message. A valid date is rewritten as two-digit month,
        ' two-digit day and four-digit year.
        mItem.InnerText = Format(CDate(PeriodEnd), "MM/dd/yyyy")
        mSection.AppendChild(mItem)
        mItem = Document.CreateElement("DateDue")
        ' DateDue is copied as stored, without reformatting; //ReportPeriod/DateDue must exist in
        ' the source document.
        mItem.InnerText = SourceDocument.SelectSingleNode("//ReportPeriod/DateDue").InnerText
        mSection.AppendChild(mItem)
        PageElement.AppendChild(mSection)
        Try
            ' An IOException, including a missing file or folder, goes to the first Catch; any
            ' other failure, such as a line too short for its fields, goes to the second.
            msr = New System.IO.StreamReader(magFile)
            ' Peek returns -1 once the stream is exhausted, so the loop reads to the end of the
            ' file.
            Do Until msr.Peek < 0
                mLine = msr.ReadLine()
                ' A line that starts with no record type, such as an empty one, is passed over. An
                ' RE line needs at least 218 characters for the Country field. A shorter one throws,
                ' and the general Catch below ends reading with a message. Only employers already
                ' stored are kept; the one in progress is lost.
                If mLine.StartsWith("RE", StringComparison.Ordinal) Then
                    ' The previous employer is stored only when the next RE line arrives, because
                    ' RS lines after it still add to its Gross. The flag keeps the empty starting
                    ' value out of the list on the first RE.
                    If mInEmployer Then maEmpr.Add(mEmp)
                    mTransmittalCount += 1
                    mEmp = New EmployerType
                    ' Offset 7, nine characters, trimmed; the same string is the key for the
                    ' TransmittalCompanies lookup below.
                    mFein = mLine.Substring(7, 9).Trim
                    mEmp.FEIN = mFein
                    mEmp.Name = mLine.Substring(39, 57).Trim
                    ' The 22-character field at offset 118 fills Street, written as Street1 on the
                    ' form, and the one at offset 96 fills Street2.
                    mEmp.Street = mLine.Substring(118, 22).Trim
                    mEmp.Street2 = mLine.Substring(96, 22).Trim
                    mEmp.City = mLine.Substring(140, 22).Trim
                    mEmp.State = mLine.Substring(162, 2).Trim
                    mEmp.PostalCode = mLine.Substring(164, 9).Trim
                    mEmp.IncludeCountry = False
                    mEmp.Country = mLine.Substring(216, 2).Trim
                    mInEmployer = True
                    ' The first Company whose FEIN text equals the file FEIN supplies NameControl
                    ' and UIAccount, and with no match both stay unset. A matched Company needs
                    ' both child nodes, or reading InnerText throws.
                    For Each mNode In SourceDocument.SelectNodes("//TransmittalCompanies/Company")
                        If mNode.SelectSingleNode("FEIN").InnerText = mFein Then
                            mEmp.NameControl = mNode.SelectSingleNode("NameControl").InnerText
                            mEmp.UIAccount = mNode.SelectSingleNode("UIAccount").InnerText
                            Exit For
                        End If
                    Next

                ElseIf mLine.StartsWith("RS", StringComparison.Ordinal) Then
                    ' Each RS line adds its 11-character amount at offset 202, read as cents:
                    ' 00000123456 gives 123456 / 100 = 1234.56. An RS line before any RE adds to a
                    ' value that is never stored.
                    mEmp.Gross += CDec(mLine.Substring(202, 11)) / 100
                End If
            Loop
            ' Stores the last employer, which no later RE line would flush.
            If mInEmployer Then maEmpr.Add(mEmp)
        Catch exi As System.IO.IOException
            System.Windows.Forms.MessageBox.Show("The magnetic media file could not be opened.", "Magnetic Media File", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("The magnetic media file could not be read completely. The form may be incomplete.", "Magnetic Media File", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
        Finally
            ' Close runs on success and after either failure; msr is Nothing only if the
            ' StreamReader constructor itself threw.
            If msr IsNot Nothing Then msr.Close()
        End Try

        'Print the wages
        mPrintPage = 1
        mDetailCount = 0
        Dim oEmpr As EmployerType
        For Each oEmpr In maEmpr
            mEmp = oEmpr
            ' Both halves reduce to mDetailCount >= 1, so each employer after the first closes the
            ' current page: three employers give Page1, Page2 and Page3 with one employer each.
            If (mPrintPage = 1 And mDetailCount >= 1) Or mDetailCount >= 1 Then
                ReportDataElement.AppendChild(PageElement)
                mDetailCount = 0
                mPrintPage += 1
                PageElement = Document.CreateElement("Page" & mPrintPage)
            End If

            ' Identity fields sit directly on the page, while the address fields are grouped under
            ' the Company element built below.
            mItem = Document.CreateElement("Name")
            mItem.InnerText = mEmp.Name
            PageElement.AppendChild(mItem)
            mItem = Document.CreateElement("NameControl")
            mItem.InnerText = mEmp.NameControl
            PageElement.AppendChild(mItem)
            mItem = Document.CreateElement("FEIN")
            mItem.InnerText = mEmp.FEIN
            PageElement.AppendChild(mItem)
            mItem = Document.CreateElement("UIAccount")
            mItem.InnerText = mEmp.UIAccount
            PageElement.AppendChild(mItem)

            mItem = Document.CreateElement("Gross")
            ' Gross is written with two decimals, so 1234.5 becomes 1234.50.
            mItem.InnerText = Format(mEmp.Gross, "0.00")
            PageElement.AppendChild(mItem)

            mSection = Document.CreateElement("Company")

            mItem = Document.CreateElement("Street1")
            mItem.InnerText = mEmp.Street
            mSection.AppendChild(mItem)

            mItem = Document.CreateElement("Street2")
            mItem.InnerText = mEmp.Street2
            mSection.AppendChild(mItem)

            mItem = Document.CreateElement("City")
            mItem.InnerText = mEmp.City
            mSection.AppendChild(mItem)

            mItem = Document.CreateElement("State")
            mItem.InnerText = mEmp.State
            mSection.AppendChild(mItem)

            mItem = Document.CreateElement("PostalCode")
            mItem.InnerText = mEmp.PostalCode
            mSection.AppendChild(mItem)

            mItem = Document.CreateElement("IncludeCountry")
            mItem.InnerText = mEmp.IncludeCountry
            mSection.AppendChild(mItem)

            mItem = Document.CreateElement("Country")
            mItem.InnerText = mEmp.Country
            mSection.AppendChild(mItem)

            PageElement.AppendChild(mSection)
            mDetailCount += 1
        Next
        ' Appends the last page, which the loop never closes. With no employers this is Page1
        ' holding only XmitFormData, and LastPage2 is 1.
        ReportDataElement.AppendChild(PageElement)
        LastPage2 = mPrintPage
    End Sub
End Class

''' <summary>
''' Builds a Nevada transmittal: a header taken from the Mag Media Submitter settings with totals
''' for the whole file, then one Company row per employer, 16 rows on Page1 and 27 on each later
''' page.
''' </summary>
Friend Class NevadaMagMedia : Inherits ReportBase
    Friend BaseReportName As String
    Friend PeriodEnd As String
    ''' <summary>
    ''' Source report XML kept by Generate; BuildPages reads PeriodEnd, which Generate also takes
    ''' from this document.
    ''' </summary>
    Dim SourceDocument As System.Xml.XmlDocument
    Dim DataFileName As String
    Protected ReportDataElement As System.Xml.XmlElement
    Protected PageElement As System.Xml.XmlElement
    Protected PageHeight As Single

    ''' <summary>
    ''' Per-employer subtotals from RS32WAGE lines, stored by value in the list as in the New
    ''' Hampshire class.
    ''' </summary>
    Private Structure EmployerType
        Public Name As String
        ''' <summary>
        ''' Set again by each RS32WAGE line, so the employer's last such line decides it.
        ''' </summary>
        Public Account As String
        Public EmCount As Integer
        Public Gross As Decimal
    End Structure

    Public Sub New()
        MyBase.New()
        Identifier2 = cEnum.RpIdentifier._rwme
        ReportTitle = "Nevada Magnetic Media Transmittal Form for Quarterly Wage Reporting"
        IsForm = True
        CanChangeLayout = True
        IsPageNumbered = False
        IsSorted = False
        IsBusy = True
        AllowPrintOptions = False
        MyBase.ApplyPrinterSettings(True, False, "**", 0)
    End Sub

    ''' <summary>
    ''' Same order as the New Hampshire Generate: BuildReportXml first, then SourceDocument and
    ''' PeriodEnd are stored before BuildPages reads them. A missing //Title or
    ''' //ReportPeriod/DateEnd node makes InnerText throw.
    ''' </summary>
    Friend Overloads Sub Generate(ByVal XmlDoc As System.Xml.XmlDocument, ByVal DataFile As String)
        Dim mEle As System.Xml.XmlElement
        BuildReportXml()
        SourceDocument = XmlDoc
        DataFileName = DataFile
        BaseReportName = SourceDocument.SelectSingleNode("//Title").InnerText
        PeriodEnd = SourceDocument.SelectSingleNode("//ReportPeriod/DateEnd").InnerText

        mEle = Document.CreateElement("Title")
        mEle.InnerText = ReportTitle
        mEle = Document.CreateElement("BaseReport")
        mEle.InnerText = BaseReportName
        Document.DocumentElement.AppendChild(mEle)
        mEle = Document.CreateElement("Period")
        mEle.InnerText = PeriodEnd
        Document.DocumentElement.AppendChild(mEle)

        WriteLayoutXml()

        '-Reset
        ReportDataElement = Document.CreateElement("ReportData")
        ' Page1 will carry XmitFormData first and then up to 16 employer rows.
        PageElement = Document.CreateElement("Page1")
        PageHeight = 110

        BuildPages(DataFile)
        Document.DocumentElement.AppendChild(ReportDataElement)

        MyBase.ShowDisplayWindow(True)
    End Sub
    ''' <summary>
    ''' Reads the file into a list of employers while keeping counts for the whole file, lays the
    ''' list out as pages, and then writes the counts into the header placeholders. The counts are
    ''' written even after a read failure, so the header reflects only what was read.
    ''' </summary>
    Friend Overloads Sub BuildPages(ByVal magFile As String)

        Dim mEmp As EmployerType = Nothing
        Dim mItem As System.Xml.XmlElement
        Dim mSection As System.Xml.XmlElement
        Dim mEmployerCount As Integer = 0      'Transmittal counter
        Dim mDetailCount As Integer = 0      ' Employer detail counter
        Dim mTotalWages As Decimal = 0
        Dim mValue As String
        Dim mPrintPage As Integer = 1      'PrintPage

        Dim mEmployeeCount As Integer = 0
        Dim mInEmployer As Boolean = False
        Dim mLine As String

        Dim maEmpr As New ArrayList

        Dim msr As System.IO.StreamReader = Nothing

        mSection = Document.CreateElement("XmitFormData")
        mItem = Document.CreateElement("TransmitterName")
        mItem.InnerText = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Name", "")
        mSection.AppendChild(mItem)

        mItem = Document.CreateElement("Address")
        mValue = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Location", "")
        ' An empty Location setting falls back to Delivery; if both are empty, the address stays
        ' empty.
        If mValue = "" Then mValue = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Delivery", "")
        mItem.InnerText = mValue
        mSection.AppendChild(mItem)
        mItem = Document.CreateElement("City")
        mItem.InnerText = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "City", "")
        mSection.AppendChild(mItem)
        mItem = Document.CreateElement("State")
        mItem.InnerText = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "State", "")
        mSection.AppendChild(mItem)
        mItem = Document.CreateElement("Zip")
        mItem.InnerText = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Postal Code", "")
        mSection.AppendChild(mItem)
        mItem = Document.CreateElement("Contact")
        mItem.InnerText = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Contact", "")
        mSection.AppendChild(mItem)
        mItem = Document.CreateElement("Telephone")
        mItem.InnerText = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Telephone", "")
        mSection.AppendChild(mItem)
        mItem = Document.CreateElement("FEIN")
        mItem.InnerText = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "FEIN", "")
        mSection.AppendChild(mItem)
        mItem = Document.CreateElement("NVAccountNumber")
        mItem.InnerText = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "NV Account", "")
        mSection.AppendChild(mItem)
        mItem = Document.CreateElement("NVTestData")
        mItem.InnerText = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "NV Test", "0")
        mSection.AppendChild(mItem)
        mItem = Document.CreateElement("QtrYear")
        ' QtrYear holds the full period-end date as MM/dd/yyyy. CDate is outside the Try, so an
        ' invalid DateEnd throws out of Generate.
        mItem.InnerText = Format(CDate(PeriodEnd), "MM/dd/yyyy")
        mSection.AppendChild(mItem)
        mItem = Document.CreateElement("EmployerCount")
        ' Empty placeholders, filled after all pages are built, once the counts are known.
        mItem.InnerText = ""
        mSection.AppendChild(mItem)
        mItem = Document.CreateElement("EmployeeCount")
        mItem.InnerText = ""
        mSection.AppendChild(mItem)
        mItem = Document.CreateElement("TotalWages")
        mItem.InnerText = ""
        mSection.AppendChild(mItem)
        PageElement.AppendChild(mSection)
        Try
            msr = New System.IO.StreamReader(magFile)
            Do Until msr.Peek < 0
                mLine = msr.ReadLine()
                ' Only the name is taken from an RE line, so such a line needs at least 96
                ' characters.
                If mLine.StartsWith("RE", StringComparison.Ordinal) Then
                    If mInEmployer Then maEmpr.Add(mEmp)
                    mEmployerCount += 1
                    mEmp = New EmployerType
                    mEmp.Name = mLine.Substring(39, 57).Trim
                    mInEmployer = True
                ElseIf mLine.StartsWith("RS32WAGE", StringComparison.Ordinal) Then
                    ' The grand totals and the employer's subtotals take the same amount in cents,
                    ' so 00000050000 adds 500 to both. An RS32WAGE line before the first RE still
                    ' reaches the grand totals but no stored employer.
                    mEmployeeCount += 1
                    mTotalWages += CDec(mLine.Substring(202, 11)) / 100
                    ' Not trimmed, unlike the name.
                    mEmp.Account = mLine.Substring(247, 9)
                    mEmp.EmCount += 1
                    mEmp.Gross += CDec(mLine.Substring(202, 11)) / 100
                End If
            Loop
            If mInEmployer Then maEmpr.Add(mEmp)
        Catch exi As System.IO.IOException
            System.Windows.Forms.MessageBox.Show("The magnetic media file could not be opened.", "Magnetic Media File", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("The magnetic media file could not be read completely. The form may be incomplete.", "Magnetic Media File", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
        Finally
            If msr IsNot Nothing Then msr.Close()
        End Try

        'Print the wages
        mPrintPage = 1
        mDetailCount = 0
        Dim oEmpr As EmployerType
        For Each oEmpr In maEmpr
            mEmp = oEmpr
            ' Page1 also holds the header, so it closes after 16 rows and later pages close after
            ' 27: 50 employers give 16, 27 and 7 rows, and LastPage2 = 3.
            If (mPrintPage = 1 And mDetailCount >= 16) Or mDetailCount >= 27 Then
                ReportDataElement.AppendChild(PageElement)
                mDetailCount = 0
                mPrintPage += 1
                PageElement = Document.CreateElement("Page" & mPrintPage)
            End If
            mSection = Document.CreateElement("Company")
            mItem = Document.CreateElement("Name")
            mItem.InnerText = mEmp.Name
            mSection.AppendChild(mItem)
            mItem = Document.CreateElement("Account")
            mItem.InnerText = mEmp.Account
            mSection.AppendChild(mItem)

            mItem = Document.CreateElement("EmCount")
            mItem.InnerText = mEmp.EmCount
            mSection.AppendChild(mItem)

            mItem = Document.CreateElement("Gross")
            mItem.InnerText = Format(mEmp.Gross, "0.00")
            mSection.AppendChild(mItem)

            PageElement.AppendChild(mSection)
            mDetailCount += 1
        Next
        ' Appends the last page; with no employers, Page1 holds only the header.
        ReportDataElement.AppendChild(PageElement)

        ' EmployerCount counts the RE lines read, so after a failure it can exceed the rows shown
        ' by the employer that was in progress.
        ReportDataElement.SelectSingleNode("//XmitFormData/EmployerCount").InnerText = mEmployerCount
        ReportDataElement.SelectSingleNode("//XmitFormData/EmployeeCount").InnerText = mEmployeeCount
        ' Unlike Gross, the total is not formatted to two places: CStr uses the current culture
        ' and whatever scale the sum has.
        ReportDataElement.SelectSingleNode("//XmitFormData/TotalWages").InnerText = CStr(mTotalWages)

        LastPage2 = mPrintPage
    End Sub
End Class

''' <summary>
''' Builds a New York transmittal whose header and Totals sit directly under ReportData. It adds one
''' Company entry per RE line to the pages as the file is read, without collecting a list of
''' employers.
''' </summary>
Friend Class NewYorkMagMedia : Inherits ReportBase
    Friend BaseReportName As String
    Friend PeriodEnd As String
    ''' <summary>
    ''' Read from the source period in Generate and copied into the header by BuildPages.
    ''' </summary>
    Friend Quarter2 As String
    Friend Year As String
    Dim SourceDocument As System.Xml.XmlDocument
    Dim DataFileName As String
    Protected ReportDataElement As System.Xml.XmlElement
    Protected PageElement As System.Xml.XmlElement
    Protected PageHeight As Single

    Public Sub New()
        MyBase.New()
        Identifier2 = cEnum.RpIdentifier._rwmf
        ReportTitle = "New York Magnetic Media Transmittal Form for Withholding and Wage Reporting"
        IsForm = True
        CanChangeLayout = True
        IsPageNumbered = False
        IsSorted = False
        IsBusy = True
        MyBase.ApplyPrinterSettings(True, False, "**", 0)
    End Sub

    ''' <summary>
    ''' Before the steps it shares with the other classes, it adds OutputTypes with two output modes
    ''' and OutputOptions with their default switches. It also reads Quarter and Year, so
    ''' //ReportPeriod/Quarter and //ReportPeriod/Year must exist in XmlDoc.
    ''' </summary>
    Friend Overloads Sub Generate(ByVal XmlDoc As System.Xml.XmlDocument, ByVal DataFile As String)
        Dim meAT As System.Xml.XmlElement
        Dim meA As System.Xml.XmlElement
        BuildReportXml()
        meAT = Document.CreateElement("OutputTypes")
        meA = Document.CreateElement("Output")
        meA.SetAttribute("Type", "1")
        meA.SetAttribute("Tabs", "111")
        meA.SetAttribute("FormsPerPage", "1")
        meA.InnerText = "Generate and fill-in the form on plain-paper"
        meAT.AppendChild(meA)

        meA = Document.CreateElement("Output")
        meA.SetAttribute("Type", "2")
        meA.SetAttribute("Tabs", "100")
        meA.SetAttribute("FormsPerPage", "1")
        meA.InnerText = "Fill-in the data on an existing blank form"
        meAT.AppendChild(meA)
        Document.DocumentElement.AppendChild(meAT)

        meAT = Document.CreateElement("OutputOptions")
        meA = Document.CreateElement("Show_DataOffsets")
        ' Booleans assigned to InnerText become the text True or False.
        meA.InnerText = True
        meAT.AppendChild(meA)
        meA = Document.CreateElement("Show_FormOffsets")
        meA.InnerText = True
        meAT.AppendChild(meA)
        meA = Document.CreateElement("Show_Shading")
        meA.InnerText = False
        meAT.AppendChild(meA)

        meAT.AppendChild(meA)
        Document.DocumentElement.AppendChild(meAT)

        SourceDocument = XmlDoc
        DataFileName = DataFile
        BaseReportName = SourceDocument.SelectSingleNode("//Title").InnerText
        PeriodEnd = SourceDocument.SelectSingleNode("//ReportPeriod/DateEnd").InnerText
        Quarter2 = SourceDocument.SelectSingleNode("//ReportPeriod/Quarter").InnerText
        Year = SourceDocument.SelectSingleNode("//ReportPeriod/Year").InnerText

        meA = Document.CreateElement("Title")
        meA.InnerText = ReportTitle
        meA = Document.CreateElement("BaseReport")
        meA.InnerText = BaseReportName
        Document.DocumentElement.AppendChild(meA)
        meA = Document.CreateElement("Period")
        meA.InnerText = PeriodEnd
        Document.DocumentElement.AppendChild(meA)

        WriteLayoutXml()

        '-Reset
        ReportDataElement = Document.CreateElement("ReportData")
        ' Page1 is created here, but in this class the header goes directly under ReportData, not
        ' onto the page.
        PageElement = Document.CreateElement("Page1")
        PageHeight = 110

        BuildPages(DataFile)

        Document.DocumentElement.AppendChild(ReportDataElement)
        MyBase.ShowDisplayWindow(True)
    End Sub
    ''' <summary>
    ''' Writes the header with empty Totals, then reads the file once. It adds a Company to the
    ''' current page for each RE line, counts RS lines as employees and checks for a page break on
    ''' RU lines. Totals are written inside the Try, so after any read failure CompanyCount,
    ''' EmployeeCount and TotalPages stay empty and LastPage2 is not set here.
    ''' </summary>
    Friend Overloads Sub BuildPages(ByVal magFile As String)
        Dim mLine As String = ""
        Dim mSection As System.Xml.XmlElement = Nothing
        Dim mItem As System.Xml.XmlElement = Nothing
        Dim mTotals As System.Xml.XmlElement = Nothing

        Dim mPrintPage As Integer = 1      'PrintPage
        Dim mValue As String
        Dim mCompanyCount As Integer = 0      'Page & Companies reported
        Dim mEmployeeCount As Integer = 0      ' Page & employee count

        Dim msr As System.IO.StreamReader = Nothing
        'Print the JF/JC
        mSection = Document.CreateElement("XmitFormData")
        mItem = Document.CreateElement("SubmitterName")
        mItem.InnerText = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Name", "")
        mSection.AppendChild(mItem)

        mItem = Document.CreateElement("SubmitterFEIN")
        mItem.InnerText = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "FEIN", "")
        mSection.AppendChild(mItem)

        mItem = Document.CreateElement("Address")
        mValue = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Location", "")
        ' An empty Location setting falls back to Delivery, as in the Nevada header.
        If mValue = "" Then mValue = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Delivery", "")
        mItem.InnerText = mValue
        mSection.AppendChild(mItem)


        mItem = Document.CreateElement("City")
        mValue = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "City", "")
        mItem.InnerText = mValue
        mSection.AppendChild(mItem)

        mItem = Document.CreateElement("State")
        mValue = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "State", "")
        mItem.InnerText = mValue
        mSection.AppendChild(mItem)

        mItem = Document.CreateElement("ZipCode")
        mValue = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Postal Code", "")
        mItem.InnerText = mValue
        mSection.AppendChild(mItem)

        mItem = Document.CreateElement("Contact")
        mItem.InnerText = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Contact", "")
        mSection.AppendChild(mItem)

        mItem = Document.CreateElement("Telephone")
        mItem.InnerText = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Telephone", "")
        mSection.AppendChild(mItem)

        mItem = Document.CreateElement("Extension")
        mItem.InnerText = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Extension", "")
        mSection.AppendChild(mItem)

        mItem = Document.CreateElement("Qtr")
        mItem.InnerText = Quarter2
        mSection.AppendChild(mItem)

        mItem = Document.CreateElement("Year")
        mItem.InnerText = Year
        mSection.AppendChild(mItem)

        mItem = Document.CreateElement("Test")
        mItem.InnerText = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "NY Test", "0")
        mSection.AppendChild(mItem)
        mItem = Document.CreateElement("Media")
        mItem.InnerText = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "NY Media", "Disk")
        mSection.AppendChild(mItem)
        mItem = Document.CreateElement("OS")
        mItem.InnerText = cGen.GetOSVersion()
        mSection.AppendChild(mItem)

        ' Totals is nested in XmitFormData, which is why the lookups below use
        ' //XmitFormData/Totals paths.
        mTotals = Document.CreateElement("Totals")
        mItem = Document.CreateElement("CompanyCount")
        mItem.InnerText = ""
        mTotals.AppendChild(mItem)
        mItem = Document.CreateElement("EmployeeCount")
        mItem.InnerText = ""
        mTotals.AppendChild(mItem)
        mItem = Document.CreateElement("TotalPages")
        mItem.InnerText = ""
        mTotals.AppendChild(mItem)
        mSection.AppendChild(mTotals)
        ' The header is a direct child of ReportData, placed ahead of every page.
        ReportDataElement.AppendChild(mSection)


        '-Read the form at a time & post the JF/JC with the RUs(s)
        Try
            msr = New System.IO.StreamReader(magFile)
            Do Until msr.Peek < 0
                mLine = msr.ReadLine()
                'RE is one employer
                If mLine.StartsWith("RE", StringComparison.Ordinal) Then
                    mCompanyCount += 1
                    mSection = Document.CreateElement("Company")
                    mItem = Document.CreateElement("EmployerName")
                    ' Offset 39, 79 characters, so an RE line needs at least 118 characters; the
                    ' FEIN below is 11 characters at offset 7.
                    mItem.InnerText = mLine.Substring(39, 79).Trim
                    mSection.AppendChild(mItem)
                    mItem = Document.CreateElement("FEIN")
                    mItem.InnerText = mLine.Substring(7, 11).Trim
                    mSection.AppendChild(mItem)
                    PageElement.AppendChild(mSection)
                    ' The page is appended again on each RE line. Appending a node that already
                    ' has this parent moves it to the end instead of duplicating it, so each page
                    ' appears once.
                    ReportDataElement.AppendChild(PageElement)
                End If

                ' Each line starting RS counts as one employee, whatever follows the prefix.
                If mLine.StartsWith("RS", StringComparison.Ordinal) Then
                    mEmployeeCount += 1
                End If

                'Handle the RUs
                If mLine.StartsWith("RU", StringComparison.Ordinal) Then
                    ' mCompanyCount is a running total for the file and is never reset per page,
                    ' so both limits test the total, not the page's own count. If each employer
                    ' ends with one RU line, the RU after the fifth company opens Page2, leaving
                    ' five companies on Page1.
                    If mPrintPage = 1 Then
                        If mCompanyCount > 4 Then
                            mPrintPage += 1
                            ' The new page is not attached until the next RE line or the end of
                            ' the file appends it.
                            PageElement = Document.CreateElement("Page" & mPrintPage)
                        End If
                    Else

                        If mCompanyCount > 49 Then
                            mPrintPage += 1
                            PageElement = Document.CreateElement("Page" & mPrintPage)
                        End If
                    End If
                End If
            Loop
            ReportDataElement.SelectSingleNode("//XmitFormData/Totals/CompanyCount").InnerText = mCompanyCount
            ReportDataElement.SelectSingleNode("//XmitFormData/Totals/EmployeeCount").InnerText = mEmployeeCount

            ' With no RE lines, Page1 is never attached and the count drops to 0, so LastPage2 and
            ' TotalPages become 0.
            If mCompanyCount <> 0 Then
                ' Attaches the last page; if it is already attached, this only moves it to the
                ' end.
                ReportDataElement.AppendChild(PageElement)
            Else
                mPrintPage -= 1
            End If
            LastPage2 = mPrintPage

            ReportDataElement.SelectSingleNode("//XmitFormData/Totals/TotalPages").InnerText = LastPage2
        Catch exi As System.IO.IOException
            System.Windows.Forms.MessageBox.Show("The magnetic media file could not be opened.", "Magnetic Media File", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("The magnetic media file could not be read completely. The form may be incomplete.", "Magnetic Media File", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
        Finally
            If msr IsNot Nothing Then msr.Close()
        End Try


    End Sub
End Class
End Namespace
