' Builds the XML data for four state magnetic-media transmittal and control forms, one class each
' for Oregon, South Carolina, Tennessee and Texas, all deriving from ReportBase. Each Prepare
' method runs in the same order: BuildReportXml, optional output-type and shading options, title
' and period copied from the source XmlDocument, WriteLayoutXml, then a reader method. The reader
' walks a fixed-width wage file line by line and fills a ReportData element split into Page1,
' Page2 and so on. Records are recognised by their leading letters (RE/RS or E/S/T), and fields
' are cut at fixed character positions. Finally ReportData is attached and the display window is
' shown, and a completed read sets LastPage2 to the number of pages built.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports RenbeTix.Support.cEnum
Imports System.Xml
Imports System.IO

Namespace Reports

''' <summary>
''' Contact sheet for an Oregon file: a submitter contact block, then employer names with their EIN,
''' placed on numbered page elements.
''' </summary>
Friend Class OregonReport

  Inherits ReportBase

  ' Added another new property - Quarter (for display on Page 1 report)

  Friend ReportTitle7, PeriodEnd, Quarter3, Year As String
  Private SourceDocument As XmlDocument
  Private SourceFile As String

  ''' <summary>
  ''' ReportData collects the pages. CurrentPage2 is the page still being filled; it stays detached
  ''' until a new page starts or the read ends.
  ''' </summary>
  Protected ReportData, CurrentPage2 As XmlElement

  Protected PageHeight As Single

  Sub New()
    Identifier2 = RpIdentifier.Oregon_MM
    ReportTitle = "Oregon Magnetic Media Contact Information"
    IsForm = True : CanChangeLayout = True : IsPageNumbered = False : IsSorted = False : IsBusy = True
    ApplyPrinterSettings(True, False, "**", 0)
  End Sub

  ''' <summary>
  ''' BuildReportXml runs before any Document.CreateElement call here. ReportData is attached only
  ''' after ReadEmployerRecords has filled it, and ShowDisplayWindow comes last.
  ''' </summary>
  Friend Sub PrepareOregonReport(ByVal doc As XmlDocument, ByVal fileName As String)
    Dim da, db As XmlElement

    BuildReportXml()

    ' Define file print options
    ' OutputTypes contains 1 or more Output elements defining output type, tab stops
    ' Program will determine which option to bring up to user based on Output 'type'

    da = Document.CreateElement("OutputTypes")

    ' Two choices are offered: Type 1 prints the whole form on plain paper and Type 2 prints only
    ' the data onto a blank form. They differ in starting tab, 111 versus 100.
    db = Document.CreateElement("Output")
    db.SetAttribute("Type", "1")                  ' plain-paper option
    db.SetAttribute("Tabs", "111")                ' Starting tab location
    db.SetAttribute("FormsPerPage", "1")
    db.InnerText = "Generate and fill-in the form on plain-paper"
    da.AppendChild(db)

    db = Document.CreateElement("Output")
    db.SetAttribute("Type", "2")                  ' pre-printed form option
    db.SetAttribute("Tabs", "100")                ' Starting tab location
    db.SetAttribute("FormsPerPage", "1")
    db.InnerText = "Fill-in the data on an existing blank form"
    da.AppendChild(db)

    Document.DocumentElement.AppendChild(da)

    ' Define options for displaying the offsets and shading on printed forms
    da = Document.CreateElement("OutputOptions")
    db = Document.CreateElement("Show_DataOffsets")                  ' show data tabs
    db.InnerText = CStr(True)
    da.AppendChild(db)

    db = Document.CreateElement("Show_FormOffsets")                  ' show form tabs
    db.InnerText = CStr(True)
    da.AppendChild(db)

    db = Document.CreateElement("Show_Shading")                      ' shade prior contents ?
    db.InnerText = CStr(False)        ' F
    da.AppendChild(db)

    ' AppendChild moves a node that is already a child rather than copying it, so Show_Shading
    ' appears once.
    da.AppendChild(db)
    Document.DocumentElement.AppendChild(da)

    SourceDocument = doc : SourceFile = fileName
    ' SelectSingleNode returns Nothing when a node is absent, so the source document must hold
    ' Title and ReportPeriod DateEnd, Quarter and Year. Otherwise InnerText throws, and nothing
    ' here catches it.
    ReportTitle7 = SourceDocument.SelectSingleNode("//Title").InnerText
    PeriodEnd = SourceDocument.SelectSingleNode("//ReportPeriod/DateEnd").InnerText

    Quarter3 = SourceDocument.SelectSingleNode("//ReportPeriod/Quarter").InnerText
    Year = SourceDocument.SelectSingleNode("//ReportPeriod/Year").InnerText

    ' The Title element is replaced by BaseReport before it is appended, so only BaseReport and
    ' Period reach the document root.
    db = Document.CreateElement("Title") : db.InnerText = ReportTitle
    db = Document.CreateElement("BaseReport") : db.InnerText = ReportTitle7
    Document.DocumentElement.AppendChild(db)

    db = Document.CreateElement("Period") : db.InnerText = PeriodEnd
    Document.DocumentElement.AppendChild(db)

    WriteLayoutXml()

    ' Page1 starts detached. ReadEmployerRecords attaches it when the second employer arrives, or
    ' at end of file.
    ReportData = (Document.CreateElement("ReportData")) : CurrentPage2 = Document.CreateElement("Page1")
    PageHeight = 110.0!

    ReadEmployerRecords(fileName)

    Document.DocumentElement.AppendChild(ReportData)
    ShowDisplayWindow(True)
  End Sub

  ''' <summary>
  ''' Adds a contact block, then one Company per RE record. An RE line starts an employer and the
  ''' first RS line after it supplies the EIN, so each Company is built from two lines.
  ''' </summary>
  Friend Sub ReadEmployerRecords(ByVal fileName As String)
    Dim cnt1 As Integer
    Dim PageBreak As Boolean
    Dim Pages As Integer
    Dim Counter As Integer
    Dim AllRows As StreamReader
    Dim Data As String = ""
    Dim Company As XmlElement = Nothing
    Dim NewElement As XmlElement = Nothing
    Dim kount As Integer

    Pages = 1
    kount = 0
    PageBreak = False

    Dim ContactItem As String = ""
    ' Contact added - uses the TN data structure
    ' Submitter contact is an xml tag, extracted from the registry settings

    Company = Document.CreateElement("XmitFormData")
    NewElement = Document.CreateElement("Contact")

    ' Each value is read from the Mag Media Submitter registry settings, with the matching company
    ' Contact setting passed as the default argument. Extension passes an empty string instead.
    ContactItem = AppState.Session2.CompanyFormats.GetSetting("Contact", "Name", "")
    NewElement.InnerText = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Contact", ContactItem)

    Company.AppendChild(NewElement)

    NewElement = Document.CreateElement("Telephone")
    ContactItem = AppState.Session2.CompanyFormats.GetSetting("Contact", "Telephone", "")
    NewElement.InnerText = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Telephone", ContactItem)

    Company.AppendChild(NewElement)

    NewElement = Document.CreateElement("Extension")
    NewElement.InnerText = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Extension", "")

    Company.AppendChild(NewElement)
    NewElement = Document.CreateElement("Fax")

    ContactItem = AppState.Session2.CompanyFormats.GetSetting("Contact", "Fax", "")
    NewElement.InnerText = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Fax", ContactItem)

    Company.AppendChild(NewElement)

    NewElement = Document.CreateElement("Email")
    ContactItem = AppState.Session2.CompanyFormats.GetSetting("Contact", "Email", "")
    NewElement.InnerText = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Email", ContactItem)

    Company.AppendChild(NewElement)
    ReportData.AppendChild(Company)

    ' Counter starts at 1 and rises once for each employer that receives an EIN. Counter = 2
    ' therefore marks the point just after the first complete employer.
    Counter = 1
    Try
      ' A missing file raises FileNotFoundException, an IOException, which shows the warning
      ' below. The contact block is already in ReportData by then.
      AllRows = New StreamReader(fileName)

      Do While AllRows.Peek >= 0

        Data = AllRows.ReadLine

        ' An RE line needs at least 96 characters and an RS line at least 254. A shorter one throws
        ' inside Substring, and the general Catch then ends the read with no message, leaving the
        ' current page unattached and LastPage2 unset. A line under two characters is passed over.
        If Data.StartsWith("RE", StringComparison.Ordinal) Then
          kount += 1
          ' fill out 1st page?
          If Counter > 1 And Counter < 3 Then
            ReportData.AppendChild(CurrentPage2)
            CurrentPage2 = Document.CreateElement("Page2")
            cnt1 = 1 : Pages += 1
          End If

          If Counter > 1 Then cnt1 += 1
          ' Reaching 16 closes the page, and the current employer becomes entry 1 of the next
          ' page.
          If cnt1 > 15 Then
            Pages += 1
            ReportData.AppendChild(CurrentPage2)
            CurrentPage2 = Document.CreateElement("Page" & CStr(Pages))
            cnt1 = 1
          End If

          Company = Document.CreateElement("Company")
          NewElement = Document.CreateElement("EmployerName")
          ' Zero-based 39 for 57 characters holds the employer name.
          NewElement.InnerText = Data.Substring(39, 57).Trim
          Company.AppendChild(NewElement)
          CurrentPage2.AppendChild(Company)
          ' Clearing PageBreak lets the next RS line supply this employer's EIN.
          PageBreak = False
        End If
        If Data.StartsWith("RS", StringComparison.Ordinal) Then
          ' Only the first RS after an RE is used, because PageBreak stays True until the next RE.
          ' An RS before any RE adds its EIN to the contact element, which Company still refers
          ' to.
          If Not PageBreak Then
            NewElement = Document.CreateElement("EIN")
            NewElement.InnerText = Data.Substring(247, 7).Trim
            Company.AppendChild(NewElement)
            Counter += 1
          End If
          PageBreak = True
        End If

      Loop
      AllRows.Close()
      ' The last page is attached here, even if it is empty because the file had no RE lines.
      ' Pages becomes LastPage2.
      ReportData.AppendChild(CurrentPage2)
      LastPage2 = Pages
    Catch eIO As IOException
      MessageBox.Show("The magnetic media file could not be opened.", "Magnetic Media File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    Catch e As Exception
    End Try
  End Sub
End Class

''' <summary>
''' Control sheet listing each employer from an E record, with its account number and the count of S
''' records that follow it.
''' </summary>
Friend Class SouthCarolinaReport

  Inherits ReportBase

  ' Added another new property - Period (for display on Page 1 report)

  Friend ReportTitle8, PeriodDisplay As String
  Private SourceDocument As XmlDocument
  Private SourceFile As String

  ''' <summary>
  ''' ReportData collects the pages. CurrentPage3 is the page that new employers are added to.
  ''' </summary>
  Protected ReportData, CurrentPage3 As XmlElement

  Protected PageHeight As Single

  Sub New()
    Identifier2 = RpIdentifier.SouthCarolina
    ReportTitle = "South Carolina Multiple Employers Control Sheet"
    IsForm = True : CanChangeLayout = True : IsPageNumbered = False : IsSorted = False : IsBusy = True : AllowPrintOptions = False

    ApplyPrinterSettings(True, False, "**", 0)
  End Sub

  ''' <summary>
  ''' Same order as the other Prepare methods, but with no output-type or shading options. The
  ''' source document must hold Title and ReportPeriod/Display.
  ''' </summary>
  Friend Sub PrepareSouthCarolinaReport(ByVal doc As XmlDocument, ByVal fileName As String)
    Dim db As XmlElement

    BuildReportXml()
    SourceDocument = doc : SourceFile = fileName
    ReportTitle8 = SourceDocument.SelectSingleNode("//Title").InnerText
    PeriodDisplay = SourceDocument.SelectSingleNode("//ReportPeriod/Display").InnerText
    db = Document.CreateElement("Title") : db.InnerText = ReportTitle
    db = Document.CreateElement("BaseReport") : db.InnerText = ReportTitle8
    Document.DocumentElement.AppendChild(db)

    db = Document.CreateElement("Period") : db.InnerText = PeriodDisplay
    Document.DocumentElement.AppendChild(db)

    WriteLayoutXml()

    ReportData = (Document.CreateElement("ReportData")) : CurrentPage3 = Document.CreateElement("Page1")
    PageHeight = 110.0!

    ReadEmployerSummaries(fileName)

    Document.DocumentElement.AppendChild(ReportData)
    ShowDisplayWindow(True)
  End Sub

  ''' <summary>
  ''' Fills CurrentPage3 with one Company per E record. The S lines that follow it update that
  ''' Company's EmployeeCount, and TotalPages is added at the end.
  ''' </summary>
  Friend Sub ReadEmployerSummaries(ByVal fileName As String)
    Dim AllRows As StreamReader
    Dim Data As String = ""
    Dim AccountNumber As String
    Dim Company As XmlElement = Nothing
    Dim NewElement As XmlElement = Nothing
    Dim kount As Integer
    Dim Employees As Integer
    Dim firstpage As Boolean
    Dim Pages As Integer

    kount = 0
    AccountNumber = "" : Employees = 0 : firstpage = True : Pages = 1

    Company = Document.CreateElement("XmitFormData")

    Try
      ' Every exception, including a missing file, is swallowed with no message, leaving whatever
      ' was built up to that point.
      AllRows = New StreamReader(fileName)

      Do While AllRows.Peek >= 0

        Data = AllRows.ReadLine

        ' An E line shorter than 178 characters throws inside Substring. The Catch then ends the
        ' read with no message and no TotalPages element. An empty line is passed over.
        If Data.StartsWith("E", StringComparison.Ordinal) Then

          kount += 1
          Employees = 0
          Company = Document.CreateElement("Company")
          If firstpage Then
            ' Page1 holds the first 24 employers. Once kount passes 24, a new page element is
            ' created for this employer.
            If kount > 24 Then
              Pages += 1
              CurrentPage3 = Document.CreateElement("Page" & Pages)
            End If
          Else
            If kount > 24 Then
              Pages += 1
              CurrentPage3 = Document.CreateElement("Page" & Pages)
            End If
          End If
          ' AccountNumber is kept so that later S lines can find this employer's Company by its
          ' AccountNum.
          AccountNumber = Data.Substring(172, 6).Trim
          NewElement = Document.CreateElement("EmployerName")
          NewElement.InnerText = Data.Substring(23, 50).Trim
          Company.AppendChild(NewElement)
          NewElement = Document.CreateElement("AccountNum")
          NewElement.InnerText = Data.Substring(172, 6).Trim
          Company.AppendChild(NewElement)
          NewElement = Document.CreateElement("EmployeeCount")
          ' A blank placeholder until an S line for this employer replaces it. An employer with no
          ' S lines keeps the blank.
          NewElement.InnerText = " "
          Company.AppendChild(NewElement)
          CurrentPage3.AppendChild(Company)

          ' AppendChild moves an already-attached page to the end instead of duplicating it. Each
          ' page therefore appears once, and a new page is attached with its first employer.
          ReportData.AppendChild(CurrentPage3)

        End If
        If Data.StartsWith("S", StringComparison.Ordinal) Then
          ' The running count is written to each Company on the current page whose AccountNum
          ' matches. For example, the third S line after an E sets EmployeeCount to 3. An S line
          ' before any E matches nothing, because Page1 is still empty.
          Employees += 1
          For Each node As XmlElement In CurrentPage3
            If node.SelectSingleNode("AccountNum").InnerText = AccountNumber Then
              node.SelectSingleNode("EmployeeCount").InnerText = CStr(Employees)
            End If
          Next

        End If
      Loop
      AllRows.Close()
      LastPage2 = Pages

      ' With no E lines, one Company with empty fields is added to Page1, so ReportData still
      ' holds one page.
      If Not ReportData.HasChildNodes Then
        Company = Document.CreateElement("Company")
        NewElement = Document.CreateElement("EmployerName")
        NewElement.InnerText = ""
        Company.AppendChild(NewElement)
        NewElement = Document.CreateElement("AccountNum")
        NewElement.InnerText = ""
        Company.AppendChild(NewElement)
        NewElement = Document.CreateElement("EmployeeCount")
        NewElement.InnerText = ""
        Company.AppendChild(NewElement)
        CurrentPage3.AppendChild(Company)
        ReportData.AppendChild(CurrentPage3)
      End If

      ' TotalPages follows the pages. It is missing if any line threw, because the Catch skips
      ' everything after the failing line.
      Company = Document.CreateElement("TotalPages")

      Company.InnerText = CStr(LastPage2)

      ReportData.AppendChild(Company)

    Catch e As Exception
    End Try
  End Sub
End Class

''' <summary>
''' Transmittal form with one page per employer, giving address, identifiers and total wages from
''' the E and T records.
''' </summary>
Friend Class TennesseeReport

  Inherits ReportBase

  Friend ReportTitle9, PeriodEnd As String
  Private SourceDocument As XmlDocument
  Private SourceFile As String

  ''' <summary>
  ''' Holds one employer read from the file. As a Structure, each Employers.Add stores a boxed copy,
  ''' so resetting Quarter afterwards leaves stored entries unchanged.
  ''' </summary>
  Private Structure EmployerType
    Public Name As String
    Public Street, Street2 As String
    Public City, State, PostalCode As String
    Public FEIN As String
    Public UIAccount As String
    ''' <summary>
    ''' Total wages in currency units, already divided by 100 from the T record's cents.
    ''' </summary>
    Public Gross As Decimal
  End Structure

  Protected ReportData, CurrentPage4 As XmlElement

  Protected PageHeight As Single

  Sub New()
    Identifier2 = RpIdentifier.Tennessee_MM
    ReportTitle = "Tennessee Magnetic Media Transmittal Form for Quarterly Wage Reporting"
    IsForm = True : CanChangeLayout = True : IsPageNumbered = False : IsSorted = False : IsBusy = True
    ApplyPrinterSettings(True, False, "**", 0)
  End Sub

  Friend Sub PrepareTennesseeReport(ByVal doc As XmlDocument, ByVal fileName As String)
    Dim da, db As XmlElement

    BuildReportXml()

    ' Define file print options
    ' OutputTypes contains 1 or more Output elements defining output type, tab stops
    ' Program will determine which option to bring up to user based on Output 'type'

    da = Document.CreateElement("OutputTypes")

    db = Document.CreateElement("Output")
    db.SetAttribute("Type", "1")                  ' plain-paper option
    db.SetAttribute("Tabs", "111")                ' Starting tab location
    db.SetAttribute("FormsPerPage", "1")
    db.InnerText = "Generate and fill-in the form on plain-paper"
    da.AppendChild(db)

    db = Document.CreateElement("Output")
    db.SetAttribute("Type", "2")                  ' pre-printed form option
    db.SetAttribute("Tabs", "100")                ' Starting tab location
    db.SetAttribute("FormsPerPage", "1")
    db.InnerText = "Fill-in the data on an existing blank form"
    da.AppendChild(db)

    Document.DocumentElement.AppendChild(da)

    ' Define options for displaying the offsets and shading on printed forms
    da = Document.CreateElement("OutputOptions")
    db = Document.CreateElement("Show_DataOffsets")                  ' show data tabs
    db.InnerText = CStr(True)
    da.AppendChild(db)

    db = Document.CreateElement("Show_FormOffsets")                  ' show form tabs
    db.InnerText = CStr(True)
    da.AppendChild(db)

    db = Document.CreateElement("Show_Shading")                      ' shade prior contents ?
    db.InnerText = CStr(False)        ' F
    da.AppendChild(db)

    da.AppendChild(db)
    Document.DocumentElement.AppendChild(da)

    SourceDocument = doc : SourceFile = fileName
    ReportTitle9 = SourceDocument.SelectSingleNode("//Title").InnerText
    PeriodEnd = SourceDocument.SelectSingleNode("//ReportPeriod/DateEnd").InnerText

    db = Document.CreateElement("Title") : db.InnerText = ReportTitle
    db = Document.CreateElement("BaseReport") : db.InnerText = ReportTitle9
    Document.DocumentElement.AppendChild(db)

    db = Document.CreateElement("Period") : db.InnerText = PeriodEnd
    Document.DocumentElement.AppendChild(db)

    WriteLayoutXml()

    ReportData = Document.CreateElement("ReportData")
    ' QtrYear joins Quarter and Year with a hyphen; for example, quarter 2 gives "2-" followed by
    ' the year.
    db = Document.CreateElement("QtrYear") : db.InnerText = SourceDocument.SelectSingleNode("//ReportPeriod/Quarter").InnerText & "-" & SourceDocument.SelectSingleNode("//ReportPeriod/Year").InnerText : ReportData.AppendChild(db)
    db = Document.CreateElement("EndDate") : db.InnerText = PeriodEnd : ReportData.AppendChild(db)
    CurrentPage4 = Document.CreateElement("Page1")
    PageHeight = 110.0!

    BuildEmployerPages(fileName)

    Document.DocumentElement.AppendChild(ReportData)
    ShowDisplayWindow(True)
  End Sub

  ''' <summary>
  ''' Works in two passes: it reads the file into a list of EmployerType values, then writes each
  ''' one to its own page. Because the passes are split, a read error still leaves the employers
  ''' gathered before it to be written.
  ''' </summary>
  Friend Sub BuildEmployerPages(ByVal file As String)
    Dim Company As XmlElement
    Dim Value As String = ""
    Dim Employers As ArrayList
    Dim AllRows As StreamReader
    Dim R As String
    Dim Quarter As EmployerType = Nothing
    Dim ActiveEmployer As Boolean = False
    Dim PageCount As Integer = 1
    Dim Counter As Integer = 0

    Employers = New ArrayList

    Try
      AllRows = New StreamReader(file)
      While AllRows.Peek >= 0
        R = AllRows.ReadLine
        ' An E line closes the previous employer, which is added only if an earlier E has been
        ' seen, so the first E adds nothing.
        If R.StartsWith("E", StringComparison.Ordinal) Then
          If ActiveEmployer = True Then
            Employers.Add(Quarter)
          End If
          ' Resetting to Nothing clears every field. A field the new record does not set, such as
          ' Gross when no T line follows, is Nothing or 0 rather than the previous employer's
          ' value.
          Quarter = Nothing
          ' Zero-based fields: FEIN 5–13, Name 23–72, City 113–137, State 138–139, PostalCode
          ' 153–157 and UIAccount 172–179. An E line needs at least 180 characters, or Substring
          ' throws and the general Catch ends the read.
          Quarter.FEIN = R.Substring(5, 9).Trim
          Quarter.Name = R.Substring(23, 50).Trim
          ' The street lines come from the source document's Company node, not the file, so every
          ' employer shows the same street.
          Quarter.Street = Me.SourceDocument.SelectSingleNode("//Company/Street1").InnerText
          Quarter.Street2 = Me.SourceDocument.SelectSingleNode("//Company/Street2").InnerText
          Quarter.City = R.Substring(113, 25).Trim
          Quarter.State = R.Substring(138, 2).Trim
          Quarter.PostalCode = R.Substring(153, 5).Trim
          Quarter.UIAccount = R.Substring(172, 8).Trim
          ActiveEmployer = True
        ElseIf R.StartsWith("T", StringComparison.Ordinal) Then
          ' Characters 26–39 hold wages in cents; for example, "00000001234567" gives 12345.67. A
          ' later T line for the same employer overwrites this value, and a T line before any E is
          ' lost when the first E resets Quarter.
          Quarter.Gross = CDec(R.Substring(26, 14)) / 100
        End If
      End While
      ' The last employer has no following E line to close it, so it is added here. If an
      ' exception cut the read short, this line is skipped and that employer is lost.
      If ActiveEmployer = True Then Employers.Add(Quarter)
      AllRows.Close()
    Catch eIO As IOException
      MessageBox.Show("The magnetic media file could not be opened.", "Magnetic Media File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    Catch e As Exception
    End Try

    ' Process the arraylist.
    PageCount = 1
    Counter = 0
    For Each Quarter In Employers

      ' Each employer gets its own page. The first fills Page1, and each later one attaches the
      ' current page and opens the next, so PageCount equals the employer count (1 when the list
      ' is empty).
      If Counter = 1 Then
        Me.ReportData.AppendChild(Me.CurrentPage4)
        Counter = 0
        PageCount += 1
        Me.CurrentPage4 = Me.Document.CreateElement("Page" & PageCount)
      End If

      ' Put data in XML.
      Company = Me.Document.CreateElement("Name")
      Company.InnerText = Quarter.Name
      Me.CurrentPage4.AppendChild(Company)
      Company = Me.Document.CreateElement("Street")
      Company.InnerText = Quarter.Street
      Me.CurrentPage4.AppendChild(Company)
      Company = Me.Document.CreateElement("Street2")
      Company.InnerText = Quarter.Street2
      Me.CurrentPage4.AppendChild(Company)
      Company = Me.Document.CreateElement("City")
      Company.InnerText = Quarter.City
      Me.CurrentPage4.AppendChild(Company)
      Company = Me.Document.CreateElement("State")
      Company.InnerText = Quarter.State
      Me.CurrentPage4.AppendChild(Company)
      Company = Me.Document.CreateElement("PostalCode")
      Company.InnerText = Quarter.PostalCode
      Me.CurrentPage4.AppendChild(Company)
      Company = Me.Document.CreateElement("FEIN")
      Company.InnerText = Quarter.FEIN
      Me.CurrentPage4.AppendChild(Company)
      Company = Me.Document.CreateElement("UIAccount")
      Company.InnerText = Quarter.UIAccount
      Me.CurrentPage4.AppendChild(Company)
      Company = Me.Document.CreateElement("TotalWages")
      Company.InnerText = Format(Quarter.Gross, "0.00")
      Me.CurrentPage4.AppendChild(Company)

      Counter += 1
    Next

    ' Store the data - expected in next export.
    Me.ReportData.AppendChild(Me.CurrentPage4)
    Me.LastPage2 = PageCount
  End Sub
End Class

''' <summary>
''' Transmittal form with a transmitter header and up to 22 employers per page. Each employer has a
''' name, account number, total and taxable wages, and a count of S records.
''' </summary>
Friend Class TexasReport

  Inherits ReportBase
  Private mid As Boolean ' allow output to file; nothing reads it yet

  ''' <summary>
  ''' PrepareTexasReport sets QuarterYear as Quarter/Year before WriteEmployerPages copies it into
  ''' the header's QtrYear element.
  ''' </summary>
  Friend ReportTitle10, PeriodEnd, QuarterYear As String
  Private SourceDocument As XmlDocument
  Private SourceFile As String

  Protected ReportData, CurrentPage5 As XmlElement

  Protected PageHeight As Single

  Sub New()
    Identifier2 = RpIdentifier.Texas_MM
    ReportTitle = "Texas Magnetic Media Transmittal Form for Quarterly Wage Reporting"
    IsForm = True : CanChangeLayout = True : IsPageNumbered = False : AllowPreaddressed = False : mid = True : IsSorted = False : IsBusy = True
    ApplyPrinterSettings(True, False, "**", 0)
  End Sub

  Friend Sub PrepareTexasReport(ByVal doc As XmlDocument, ByVal fileName As String)
    Dim da, db As XmlElement
    BuildReportXml()
    ' Define file print options
    ' OutputTypes contains 1 or more Output elements defining output type, tab stops
    ' Program will determine which option to bring up to user based on Output 'type'

    da = Document.CreateElement("OutputTypes")

    db = Document.CreateElement("Output")
    db.SetAttribute("Type", "1")                  ' plain-paper option
    db.SetAttribute("Tabs", "111")                ' Starting tab location
    db.SetAttribute("FormsPerPage", "1")
    db.InnerText = "Generate and fill-in the form on plain-paper"
    da.AppendChild(db)

    db = Document.CreateElement("Output")
    db.SetAttribute("Type", "2")                  ' pre-printed form option
    db.SetAttribute("Tabs", "100")                ' Starting tab location
    db.SetAttribute("FormsPerPage", "1")
    db.InnerText = "Fill-in the data on an existing blank form"
    da.AppendChild(db)

    Document.DocumentElement.AppendChild(da)

    ' Define options for displaying the offsets and shading on printed forms
    da = Document.CreateElement("OutputOptions")
    db = Document.CreateElement("Show_DataOffsets")                  ' show data tabs
    db.InnerText = CStr(True)
    da.AppendChild(db)

    db = Document.CreateElement("Show_FormOffsets")                  ' show form tabs
    db.InnerText = CStr(True)
    da.AppendChild(db)

    db = Document.CreateElement("Show_Shading")                      ' shade prior contents ?
    ' Unlike the Oregon and Tennessee forms, shading is turned on here.
    db.InnerText = CStr(True)        ' True
    da.AppendChild(db)

    da.AppendChild(db)
    Document.DocumentElement.AppendChild(da)

    SourceDocument = doc : SourceFile = fileName
    ReportTitle10 = SourceDocument.SelectSingleNode("//Title").InnerText
    PeriodEnd = SourceDocument.SelectSingleNode("//ReportPeriod/DateEnd").InnerText
    QuarterYear = SourceDocument.SelectSingleNode("//ReportPeriod/Quarter").InnerText & "/" & SourceDocument.SelectSingleNode("//ReportPeriod/Year").InnerText

    db = Document.CreateElement("Title") : db.InnerText = ReportTitle
    db = Document.CreateElement("BaseReport") : db.InnerText = ReportTitle10
    Document.DocumentElement.AppendChild(db)

    db = Document.CreateElement("Period") : db.InnerText = PeriodEnd
    Document.DocumentElement.AppendChild(db)

    WriteLayoutXml()

    ReportData = (Document.CreateElement("ReportData")) : CurrentPage5 = Document.CreateElement("Page1")
    PageHeight = 110.0!

    WriteEmployerPages(fileName)

    Document.DocumentElement.AppendChild(ReportData)
    ShowDisplayWindow(True)
  End Sub

  ''' <summary>
  ''' Adds a transmitter header, then one Company per E record. The following S lines are counted,
  ''' and the T line adds the wage totals and count and can close the page.
  ''' </summary>
  Friend Sub WriteEmployerPages(ByVal fileName As String)
    Dim AmAmount As Decimal
    Dim PageBreak, SameAccount As Boolean
    Dim kount, Employees, Pages As Integer
    Dim AllRows As StreamReader
    Dim Fein As String
    Dim Data As String = ""
    Dim Company As XmlElement = Nothing
    Dim NewElement As XmlElement = Nothing

    Pages = 1
    Fein = ""
    kount = 0
    PageBreak = False : SameAccount = True

    ' TX doesn't have contact shading so I'm not null checking
    Dim ContactItem As String = ""

    ' The TX guys want the sub header (103 records) to contain some of the contact info

    Company = Document.CreateElement("XmitFormData")
    ' Header values come from the transmitter settings through cMM_XX_Transmitter, not from the
    ' file. CityStateZip joins city, state and postal code with single spaces.
    NewElement = Document.CreateElement("TransmitterName")
    NewElement.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterName()
    Company.AppendChild(NewElement)
    NewElement = Document.CreateElement("Address")
    NewElement.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterStreet()
    Company.AppendChild(NewElement)
    NewElement = Document.CreateElement("CityStateZip")
    ContactItem = RenbeTix.cMM_XX_Transmitter.GetTransmitterCity() & " " & RenbeTix.cMM_XX_Transmitter.GetTransmitterState() & " " & RenbeTix.cMM_XX_Transmitter.GetTransmitterPostalCode()
    NewElement.InnerText = ContactItem
    Company.AppendChild(NewElement)
    NewElement = Document.CreateElement("Telephone")
    NewElement.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterContactTelephone()
    Company.AppendChild(NewElement)
    NewElement = Document.CreateElement("QtrYear")
    NewElement.InnerText = QuarterYear
    Company.AppendChild(NewElement)
    NewElement = Document.CreateElement("Media")
    NewElement.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterMedia()
    Company.AppendChild(NewElement)
    ReportData.AppendChild(Company)

    Try
      ' Read import file.
      AllRows = New StreamReader(fileName)

      Do While AllRows.Peek >= 0
        ' An E line shorter than 181 characters or a T line shorter than 68 throws inside
        ' Substring. The Catch then ends the read with no message and no TotalPages element. An
        ' empty line is passed over.
        Data = AllRows.ReadLine

        ' Put record type 103 data in XML.
        If Data.StartsWith("E", StringComparison.Ordinal) Then
          ' Reset.
          kount += 1
          Employees = 0
          ' EmployerName is zero-based 23–72 and AccountNum 172–180. The page is attached at once,
          ' so it appears in ReportData even before the employer's T line is read.
          Company = Document.CreateElement("Company")
          NewElement = Document.CreateElement("EmployerName")
          NewElement.InnerText = Data.Substring(23, 50).Trim
          Company.AppendChild(NewElement)
          NewElement = Document.CreateElement("AccountNum")
          NewElement.InnerText = Data.Substring(172, 9).Trim
          Company.AppendChild(NewElement)
          CurrentPage5.AppendChild(Company)
          ReportData.AppendChild(CurrentPage5)
        End If

        If Data.StartsWith("S", StringComparison.Ordinal) Then
          Employees += 1
        End If

        If Data.StartsWith("T", StringComparison.Ordinal) Then
          NewElement = Document.CreateElement("TotalWages")
          ' Total wages sit at 27–40 and taxable wages at 54–67, both in cents; for example,
          ' "00000000250000" formats as 2500.00.
          AmAmount = CDec(Data.Substring(27, 14).Trim)
          ContactItem = Format(AmAmount / 100, "0.00")
          NewElement.InnerText = ContactItem
          Company.AppendChild(NewElement)
          NewElement = Document.CreateElement("TaxableWages")
          AmAmount = CDec(Data.Substring(54, 14).Trim)
          NewElement.InnerText = Format(AmAmount / 100, "0.00")
          Company.AppendChild(NewElement)
          NewElement = Document.CreateElement("Employees")
          NewElement.InnerText = CStr(Employees)
          Company.AppendChild(NewElement)
          ' Company is already on the page, so this append only moves it to the end.
          CurrentPage5.AppendChild(Company)
          ' The break comes at the T line of the 22nd employer since the last break. The page is
          ' attached, kount is reset, and a new page is started that stays detached until its
          ' first E.
          If kount >= 22 Then
            ReportData.AppendChild(CurrentPage5)
            kount = 0
            Pages += 1
            CurrentPage5 = Document.CreateElement("Page" & Pages)
          End If
        End If
      Loop

      AllRows.Close()

      ' kount = 0 means the last employer closed a page and the new page is empty, so it is not
      ' counted; exactly 22 employers leave Pages at 1.
      If kount <> 0 Then
        ReportData.AppendChild(CurrentPage5)
      Else
        Pages -= 1
      End If

      ' A single page with two or more employers is reported as two pages. For example, 5
      ' employers give TotalPages 2, while 1 employer gives 1.
      If Pages = 1 And kount > 1 Then Pages = 2
      LastPage2 = Pages

      Company = Document.CreateElement("TotalPages")
      Company.InnerText = CStr(LastPage2)
      ReportData.AppendChild(Company)
      ' Leaves the current page as the last child, after TotalPages. When the last break left that
      ' page empty, the empty page element is added here.
      ReportData.AppendChild(CurrentPage5)

    Catch eIO As IOException
      MessageBox.Show("The magnetic media file could not be opened.", "Magnetic Media File", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    Catch e As Exception
    End Try
  End Sub
End Class

End Namespace
