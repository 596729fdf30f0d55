' Builds the XML behind three state transmittal forms for quarterly wage reporting, one class per
' state, each reading a fixed-width wage file together with the report's own XML. In each class a
' Build method starts the report document, adds the base report title and period taken from the
' input XML, then calls its Read method. The Read method writes a transmitter header, parses the
' wage file line by line into per-employer structures and lays those out as Company elements on
' Page elements under ReportData. Header counts are left blank while reading and filled in once
' the file is done, and ReportData is attached to the document only after the Read method returns,
' just before the report window is shown.
Imports System.Xml

Namespace Reports
''' <summary>
''' Alabama form. Employers come from lines starting with E and wages from lines starting with S.
''' Companies go four to the first page and fifty to each later page.
''' </summary>
Friend Class AlabamaMagneticMediaReport
    Inherits ReportBase

    ''' <summary>
    ''' Set from the input XML in BuildReport. PeriodEndDate must parse as a date, since
    ''' ReadEmployerRecords runs it through CDate for the QtrYear field.
    ''' </summary>
    Friend  BaseReportTitle As String
    Friend  PeriodEndDate   As String

    ''' <summary>
    ''' Starting value for _pageHeight, set in BuildReport before the read.
    ''' </summary>
    Const   cnBaseTopMargin As Int16 = 110

   Private  xEmployers      As XmlDocument
   Private  sFileName       As String

    ''' <summary>
    ''' Built in BuildReport and filled by ReadEmployerRecords. _pageElement is the page currently
    ''' taking Company rows, and it is replaced by a new one at each page break.
    ''' </summary>
    Protected _reportDataElement As XmlElement
    Protected _pageElement       As XmlElement
    Protected _pageHeight        As Single

    Public Sub New()

        Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.AL_ListDDXQW
        ReportTitle = "Alabamba Magnetic Media Transmittal Form for Quarterly Wage Reporting"
        IsForm = True
        CanChangeLayout = True
        IsPageNumbered = False
        IsSorted = False
        IsBusy = True
        Me.ApplyPrinterSettings(False, False, "**", 0)

    End Sub

   ''' <summary>
   ''' The input XML must hold a Title node and a ReportPeriod/DateEnd node; the first match of each
   ''' anywhere in the document is used, and a missing one throws before the wage file is opened.
   ''' ReadEmployerRecords needs _reportDataElement and _pageElement already set, so those
   ''' assignments must stay ahead of that call.
   ''' </summary>
   Friend Sub BuildReport(prmXmlDoc As XmlDocument, prmFileName As String)

     Dim xOutputTypes As XmlElement
     Dim xOutput As XmlElement

      BuildReportXml()

       ' Two output choices for the form, told apart by their Type attribute.
       xOutputTypes = Document.CreateElement("OutputTypes")

        xOutput = Document.CreateElement("Output")
         xOutput.SetAttribute("Type", "1")
         xOutput.SetAttribute("Tabs", "111")     'first two are the radio buttons, second is check box for "eeoc"
         xOutput.SetAttribute("FormsPerPage", "1")
         xOutput.InnerText = "Generate and fill-in the form on plain-paper"
        xOutputTypes.AppendChild(xOutput)

        xOutput = Document.CreateElement("Output")
         xOutput.SetAttribute("Type", "2")
         xOutput.SetAttribute("Tabs", "100")     'first two are the radio buttons, second is check box for "eeoc"
         xOutput.SetAttribute("FormsPerPage", "1")
         xOutput.InnerText = "Fill-in the data on an existing blank form"
        xOutputTypes.AppendChild(xOutput)

       Document.DocumentElement.AppendChild(xOutputTypes)

        'Create and append export options
       xOutputTypes = Document.CreateElement("OutputOptions")

        xOutput = Document.CreateElement("Show_DataOffsets")
         ' Assigning a Boolean to InnerText stores the text True.
         xOutput.InnerText = True
        xOutputTypes.AppendChild(xOutput)

        xOutput = Document.CreateElement("Show_FormOffsets")
         xOutput.InnerText = True
        xOutputTypes.AppendChild(xOutput)

        xOutput = Document.CreateElement("Show_Shading")
         xOutput.InnerText = True
        xOutputTypes.AppendChild(xOutput)

       xOutputTypes.AppendChild(xOutput)
       Document.DocumentElement.AppendChild(xOutputTypes)

      '...................................
     xEmployers = prmXmlDoc
      sFileName = prmFileName

      BaseReportTitle = xEmployers.SelectSingleNode("//Title").InnerText
      PeriodEndDate   = xEmployers.SelectSingleNode("//ReportPeriod/DateEnd").InnerText

      xOutput = Document.CreateElement("Title")
       xOutput.InnerText = ReportTitle
      '.........
      xOutput = Document.CreateElement("BaseReport")
       xOutput.InnerText = BaseReportTitle
      Document.DocumentElement.AppendChild(xOutput)

      xOutput = Document.CreateElement("Period")
       xOutput.InnerText = PeriodEndDate
      Document.DocumentElement.AppendChild(xOutput)

      WriteLayoutXml()

      ' Page1 is not under ReportData yet; it is attached at the first page break or at the end of
      ' ReadEmployerRecords.
      _reportDataElement = Document.CreateElement("ReportData")        'Create the Report Segment
      _pageElement       = Document.CreateElement("Page1")             'Create the first page (segment)
      _pageHeight        = cnBaseTopMargin

      ReadEmployerRecords(prmFileName)

      ' Appended after the read, so the document receives ReportData with every page and the
      ' filled-in header counts.
      Document.DocumentElement.AppendChild(_reportDataElement)
      ShowDisplayWindow(True)

    End Sub

   ''' <summary>
   ''' Writes the transmitter header onto the first page, then reads the wage file into a list of
   ''' EmployerType values and lays them out as Company rows. An employer is stored only when the
   ''' next E line starts or the file ends, and blCreatingFirst keeps the empty starting value out
   ''' of the list. The header totals count every S line read, including any before the first E
   ''' line, which belong to no stored employer.
   ''' </summary>
   Friend Sub ReadEmployerRecords(prmFileName As String)

     Dim blCreatingFirst As Boolean   = False
     Dim iPage           As Integer   = 1
     Dim iEmCount        As Integer   = 0
     Dim iEeCount        As Integer   = 0
     Dim iTotWage        As Decimal   = 0D
     Dim iCount          As Integer   = 0

     Dim saStorage  As New ArrayList
     Dim swRead     As System.IO.StreamReader = Nothing

     Dim sBuffer         As String = Nothing  'Will hold a line from the input file, to start
     Dim eEmployer As EmployerType = New EmployerType()  'Will hold the current employer we are processing

     Dim xFileDetail    As XmlElement          'Will be the FileDetail type been appended to report segment
     Dim xDetailElement As XmlElement          'Element to hold one input file artifact (institution name, account number, etc.)

      ' Header block filled from cMM_XX_Transmitter. It is placed on Page1 before any Company row,
      ' so it always comes first.
      xFileDetail = Document.CreateElement("XmitFormData")

      xDetailElement = Document.CreateElement("TransmitterName")
       xDetailElement.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterName()
      xFileDetail.AppendChild(xDetailElement)

      xDetailElement = Document.CreateElement("Address")
       xDetailElement.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterStreet()
      xFileDetail.AppendChild(xDetailElement)

      xDetailElement = Document.CreateElement("City")
       xDetailElement.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterCity()
      xFileDetail.AppendChild(xDetailElement)

      xDetailElement = Document.CreateElement("State")
       xDetailElement.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterState()
      xFileDetail.AppendChild(xDetailElement)

      xDetailElement = Document.CreateElement("Zip")
       xDetailElement.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterPostalCode()
      xFileDetail.AppendChild(xDetailElement)

      xDetailElement = Document.CreateElement("Contact")
       xDetailElement.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterContactName()
      xFileDetail.AppendChild(xDetailElement)

      xDetailElement = Document.CreateElement("Telephone")
       xDetailElement.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterContactTelephone()
      xFileDetail.AppendChild(xDetailElement)

      xDetailElement = Document.CreateElement("FEIN")
       xDetailElement.InnerText = RenbeTix.cMM_XX_Transmitter.GetTransmitterFein()
      xFileDetail.AppendChild(xDetailElement)

      xDetailElement = Document.CreateElement("ALAccountNumber")
       xDetailElement.InnerText = RenbeTix.cMM_XX_Transmitter.GetAlAccountNumber()
      xFileDetail.AppendChild(xDetailElement)

      xDetailElement = Document.CreateElement("ALTestData")
       xDetailElement.InnerText = RenbeTix.cMM_XX_Transmitter.GetAlTestData()
      xFileDetail.AppendChild(xDetailElement)

      xDetailElement = Document.CreateElement("QtrYear")
       ' CDate reads PeriodEndDate with the current culture. Text that doesn't parse throws here,
       ' outside the Try below, so the wage file is never opened.
       xDetailElement.InnerText = Format(CDate(PeriodEndDate), "MM/dd/yyyy")
      xFileDetail.AppendChild(xDetailElement)

      ' This and the next two fields are empty placeholders, filled in after the file is read,
      ' when the totals are known.
      xDetailElement = Document.CreateElement("EmployerCount")
       xDetailElement.InnerText = ""
      xFileDetail.AppendChild(xDetailElement)

      xDetailElement = Document.CreateElement("EmployeeCount")
       xDetailElement.InnerText = ""
      xFileDetail.AppendChild(xDetailElement)

      xDetailElement = Document.CreateElement("TotalWages")
       xDetailElement.InnerText = ""
      xFileDetail.AppendChild(xDetailElement)

      xDetailElement = Document.CreateElement("Computer")
       xDetailElement.InnerText = RenbeTix.cMM_XX_Transmitter.GetComputerBrand().ToUpper()
      xFileDetail.AppendChild(xDetailElement)

      xDetailElement = Document.CreateElement("OperatingSystem")
       xDetailElement.InnerText = RenbeTix.Support.cGen.GetOSVersion()
      xFileDetail.AppendChild(xDetailElement)

      ' Only the header goes on the page now; Company rows follow once the whole file has been
      ' read.
      _pageElement.AppendChild(xFileDetail)

     ' Any failure ends the read. Employers stored before it are still laid out and the header
     ' counts cover only the lines read so far. The employer being built when the failure hits is
     ' not stored. A file that can't be opened or read shows a message.
     Try
      swRead = New System.IO.StreamReader(prmFileName)        'h stream onto the file name passed
      While swRead.Peek() >= 0
        sBuffer = swRead.ReadLine()              'Read the next line
        ' A blank line matches no record type and is passed over.
        If sBuffer.StartsWith("E", StringComparison.Ordinal) Then    'if it is an employer record then
          If blCreatingFirst Then
            ' EmployerType is a structure, so Add stores a boxed copy, and replacing eEmployer on
            ' the next line leaves the stored one unchanged.
            saStorage.Add(eEmployer)
          End If
          iEmCount = iEmCount + 1
          eEmployer = New EmployerType()
          ' The name is the 50 characters from zero-based position 23, trimmed. A line shorter
          ' than 73 characters throws and ends the read.
          eEmployer.Name = sBuffer.Substring(23, 50).Trim()   'get the name from the text
          blCreatingFirst = True
        ElseIf sBuffer.StartsWith("S", StringComparison.Ordinal) Then    'if it is a wage record then
          iEeCount = iEeCount + 1
          ' The wage is nine digits from position 131 holding cents: 000123456 gives 1234.56. It
          ' is added both to the file total and to the current employer's Gross.
          iTotWage = iTotWage + (CType(sBuffer.Substring(131, 9), Decimal) / 100)
          ' Each S line overwrites the account, so the employer keeps the one from its last S
          ' line.
          eEmployer.Account = sBuffer.Substring(140, 10)
          eEmployer.EmCount = eEmployer.EmCount + 1
          eEmployer.Gross = eEmployer.Gross + (CType(sBuffer.Substring(131, 9), Decimal) / 100)
        End If
      End While
      ' The last employer has no following E line to trigger its storing, so it is added here.
      If blCreatingFirst Then
        saStorage.Add(eEmployer)
      End If
     Catch ioo As System.IO.IOException
      MessageBox.Show("The magnetic media file could not be opened.", "Magnetic Media File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
     Catch eee As Exception   ' shouldn't happen
      MessageBox.Show("The magnetic media file could not be read.", "Magnetic Media File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
     Finally
      If swRead IsNot Nothing Then
        swRead.Close()
      End If
     End Try

      ' Reset for laying out. iCount counts the Company rows on the current page.
      iPage = 1
      iCount = 0

     ' Each employer ... account number, name, employee count, amount reported.
      For Each eEmployer In saStorage

       ' And binds tighter than Or, so the test is (page 1 and four rows) or fifty rows. Page 1
       ' holds four companies under the header and each later page fifty: sixty employers give 4,
       ' 50 and 6 rows on pages 1 to 3, and iPage ends at 3. The full page is attached before the
       ' next one is created, so pages sit in order under ReportData.
       If iPage = 1 And iCount >= 4 Or iCount >= 50 Then
        _reportDataElement.AppendChild(_pageElement)
        iCount = 0
        iPage  = iPage + 1
        _pageElement = Document.CreateElement("Page" & iPage)
       End If

        xFileDetail = Document.CreateElement("Company")

         xDetailElement = Document.CreateElement("Name")
          xDetailElement.InnerText = eEmployer.Name
         xFileDetail.AppendChild(xDetailElement)

         xDetailElement = Document.CreateElement("Account")
          xDetailElement.InnerText = eEmployer.Account
         xFileDetail.AppendChild(xDetailElement)

         xDetailElement = Document.CreateElement("EmCount")
          ' The integer count is stored as its text.
          xDetailElement.InnerText = eEmployer.EmCount
         xFileDetail.AppendChild(xDetailElement)

         xDetailElement = Document.CreateElement("Gross")
          ' Two decimals with no thousands separator, so 1234.5 shows as 1234.50.
          xDetailElement.InnerText = Format(eEmployer.Gross, "0.00")
         xFileDetail.AppendChild(xDetailElement)

       _pageElement.AppendChild(xFileDetail)

       iCount = iCount + 1

     Next

     'finish the page
      _reportDataElement.AppendChild(_pageElement)

     'now that we know it, go update the header values required
      _reportDataElement.SelectSingleNode("//XmitFormData/EmployerCount").InnerText = iEmCount
      ' These lookups find the header on Page1. Page1 is under ReportData by now, attached either
      ' at the first page break or just above as the last page.
      _reportDataElement.SelectSingleNode("//XmitFormData/EmployeeCount").InnerText = iEeCount
      ' The decimal sum is stored as plain text, without the 0.00 formatting used on the rows.
      _reportDataElement.SelectSingleNode("//XmitFormData/TotalWages").InnerText = iTotWage

      ' Page count from the layout. With no employers it stays 1.
      LastPage2 = iPage

    End Sub

    ''' <summary>
    ''' One employer's totals gathered from its S lines: Account from the last line, EmCount as the
    ''' number of lines, Gross as the sum of their wages.
    ''' </summary>
    Private Structure EmployerType
        Public Name As String
        Public Account As String
        Public EmCount As Int32
        Public Gross As Decimal
    End Structure

End Class

''' <summary>
''' California form. Employers start on RE lines, RST lines give their wage totals and RS lines
''' count employees. Two companies fit the first page and six each later page.
''' </summary>
Friend Class CaliforniaMagneticMediaReport
    Inherits ReportBase

   ''' <summary>
   ''' Set from the input XML in BuildCaliforniaReport.
   ''' </summary>
   Friend  CaliforniaBaseReportTitle As String
   Friend  CaliforniaPeriodEndDate   As String

    Const cnBaseTopMargin As Int16 = 110

   Private  xEmployers    As XmlDocument
   Private  sFileName     As String

   ''' <summary>
   ''' Built in BuildCaliforniaReport before the read. ReadCaliforniaEmployerRecords adds pages to
   ''' the report element and replaces the page element at each break.
   ''' </summary>
   Protected _californiaReportDataElement As XmlElement
   Protected _californiaPageElement       As XmlElement
   Protected _californiaPageHeight        As Single

    Public Sub New()

        Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.CA_MagMediaListing
        ReportTitle = "California Magnetic Media Transmittal Form for Quarterly Wage Reporting"
        IsForm = True
        CanChangeLayout = True
        IsPageNumbered = False
        IsSorted = False
        IsBusy = True
        AllowPrintOptions = True
        Me.ApplyPrinterSettings(True, False, "**", 0)

    End Sub

   ''' <summary>
   ''' Follows the Alabama build, except that Show_Shading is False. ReadCaliforniaEmployerRecords
   ''' also reads ReportPeriod/Quarter and Year through xEmployers, so xEmployers has to be set
   ''' before that call.
   ''' </summary>
   Friend Sub BuildCaliforniaReport(prmXmlDoc As XmlDocument, prmFileName As String)

     Dim xOutputTypes As XmlElement
     Dim xOutput As XmlElement

      BuildReportXml()

       xOutputTypes = Document.CreateElement("OutputTypes")

        xOutput = Document.CreateElement("Output")
         xOutput.SetAttribute("Type", "1")
         xOutput.SetAttribute("Tabs", "111")     'first two are the radio buttons, second is check box for "eeoc"
         xOutput.SetAttribute("FormsPerPage", "1")
         xOutput.InnerText = "Generate and fill-in the form on plain-paper"
        xOutputTypes.AppendChild(xOutput)

        xOutput = Document.CreateElement("Output")
         xOutput.SetAttribute("Type", "2")
         xOutput.SetAttribute("Tabs", "100")     'first two are the radio buttons, second is check box for "eeoc"
         xOutput.SetAttribute("FormsPerPage", "1")
         xOutput.InnerText = "Fill-in the data on an existing blank form"
        xOutputTypes.AppendChild(xOutput)

       Document.DocumentElement.AppendChild(xOutputTypes)

        'Create and append export options
       xOutputTypes = Document.CreateElement("OutputOptions")

        xOutput = Document.CreateElement("Show_DataOffsets")
         xOutput.InnerText = True
        xOutputTypes.AppendChild(xOutput)

        xOutput = Document.CreateElement("Show_FormOffsets")
         xOutput.InnerText = True
        xOutputTypes.AppendChild(xOutput)

        xOutput = Document.CreateElement("Show_Shading")
         xOutput.InnerText = False
        xOutputTypes.AppendChild(xOutput)

       xOutputTypes.AppendChild(xOutput)
       Document.DocumentElement.AppendChild(xOutputTypes)

      '...................................
     xEmployers = prmXmlDoc
      sFileName = prmFileName

      CaliforniaBaseReportTitle = xEmployers.SelectSingleNode("//Title").InnerText
      CaliforniaPeriodEndDate   = xEmployers.SelectSingleNode("//ReportPeriod/DateEnd").InnerText

      xOutput = Document.CreateElement("Title")
       xOutput.InnerText = ReportTitle
      '.........
      xOutput = Document.CreateElement("BaseReport")
       xOutput.InnerText = CaliforniaBaseReportTitle
      Document.DocumentElement.AppendChild(xOutput)

      xOutput = Document.CreateElement("Period")
       xOutput.InnerText = CaliforniaPeriodEndDate
      Document.DocumentElement.AppendChild(xOutput)

      WriteLayoutXml()

      _californiaReportDataElement = Document.CreateElement("ReportData")      'Create the Report Segment
      ' Page1 receives the header first and joins ReportData at the first break or after the last
      ' employer.
      _californiaPageElement       = Document.CreateElement("Page1")           'Create the first page (segment)
      _californiaPageHeight        = cnBaseTopMargin

      ReadCaliforniaEmployerRecords(prmFileName)               'this inserts the transmitter info mandated by this form

      ' Attached only after the read, once every page and the header counts are in place.
      Document.DocumentElement.AppendChild(_californiaReportDataElement)
      ShowDisplayWindow(True)

    End Sub

   ''' <summary>
   ''' Header values come from the Mag Media Submitter registry settings rather than the input file,
   ''' each with a default when unset. Employers are stored the same way as in the Alabama reader:
   ''' on the next RE line or at end of file.
   ''' </summary>
   Friend Sub ReadCaliforniaEmployerRecords(prmFileName As String)

     Dim blCreatingFirst As Boolean   = False
     Dim iCount          As Integer
     Dim iPage           As Integer   = 1
     Dim iEmCount        As Integer   = 0

     Dim saStorage  As New ArrayList
     Dim swRead     As System.IO.StreamReader = Nothing

     Dim sLine           As String            'Will hold a line from the input file
     Dim sBuffer         As String = ""
     Dim eEmployer As EmployerType = New EmployerType()  'Will hold the current employer we are processing

     Dim xFileDetail    As XmlElement          'Will be the FileDetail type been appended to report segment
     Dim xDetailElement As XmlElement          'Element to hold one input file artifact (institution name, account number, etc.)

      xFileDetail = Document.CreateElement("XmitFormData")

      xDetailElement = Document.CreateElement("SubmitterName")
       sBuffer = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Name", "")
        xDetailElement.InnerText = sBuffer
      xFileDetail.AppendChild(xDetailElement)

      xDetailElement = Document.CreateElement("Address")
       sBuffer = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Location", "")
      ' Location is preferred and Delivery is used only when Location is empty. If both are empty,
      ' Address is left empty.
      If sBuffer = "" Then
       sBuffer = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Delivery", "")
      End If
      xDetailElement.InnerText = sBuffer
      xFileDetail.AppendChild(xDetailElement)

       ' City, state and postal code are joined by single spaces, so with all three unset the text
       ' is just two spaces.
       sBuffer =        AppState.RegistrySettings.GetSetting("Mag Media Submitter", "City", "") & " " & _
                        AppState.RegistrySettings.GetSetting("Mag Media Submitter", "State", "") & " " & _
                        AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Postal Code", "")
      xDetailElement = Document.CreateElement("CityStateZip")
       xDetailElement.InnerText = sBuffer
      xFileDetail.AppendChild(xDetailElement)

      xDetailElement = Document.CreateElement("Contact")
       sBuffer = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Contact", "")
        xDetailElement.InnerText = sBuffer
      xFileDetail.AppendChild(xDetailElement)

      xDetailElement = Document.CreateElement("Telephone")
       sBuffer = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Telephone", "")
        xDetailElement.InnerText = sBuffer
      xFileDetail.AppendChild(xDetailElement)

      xDetailElement = Document.CreateElement("InventoryNumber")
       ' Defaults when unset: Inventory Number 1, CA Media 0 and CA Test 0.
       xDetailElement.InnerText = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Inventory Number", "1")
      xFileDetail.AppendChild(xDetailElement)

      xDetailElement = Document.CreateElement("Quarter")
        ' Quarter and Year come from the input XML. A missing node throws here, before the wage
        ' file is opened.
        xDetailElement.InnerText = xEmployers.SelectSingleNode("//ReportPeriod/Quarter").InnerText
      xFileDetail.AppendChild(xDetailElement)

      xDetailElement = Document.CreateElement("Year")
        xDetailElement.InnerText = xEmployers.SelectSingleNode("//ReportPeriod/Year").InnerText
      xFileDetail.AppendChild(xDetailElement)

      xDetailElement = Document.CreateElement("Media")
       xDetailElement.InnerText = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "CA Media", "0")
      xFileDetail.AppendChild(xDetailElement)

      xDetailElement = Document.CreateElement("TestData")
       xDetailElement.InnerText = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "CA Test", "0")
      xFileDetail.AppendChild(xDetailElement)

      xDetailElement = Document.CreateElement("EmployerCount")
       ' This and TotalPages are placeholders, filled in after the layout when the counts are
       ' known.
       xDetailElement.InnerText = ""
      xFileDetail.AppendChild(xDetailElement)

      xDetailElement = Document.CreateElement("TotalPages")
       xDetailElement.InnerText = ""
      xFileDetail.AppendChild(xDetailElement)

      _californiaPageElement.AppendChild(xFileDetail)

     Try

        swRead = New System.IO.StreamReader(prmFileName)        'h stream onto the file name passed
       While swRead.Peek() >= 0
          sLine = swRead.ReadLine()              'Read the next line
          ' Record type is in the leading characters: "RE" starts an employer, "RST" carries its
          ' totals and "RS" is one employee detail line. "RST" is tested before "RS" because it
          ' also begins with "RS"; swapping the two tests would count totals lines as employees. A
          ' line that starts with none of them, such as a blank one, is passed over.
          If sLine.StartsWith("RE", StringComparison.Ordinal) Then    'if it is an employer record then
            If blCreatingFirst Then
              saStorage.Add(eEmployer)
            End If

            iEmCount = iEmCount + 1
            eEmployer = New EmployerType()
            ' The name is 57 characters from position 29 and the FEIN nine from position 7, both
            ' trimmed. A short RE line throws and ends the read.
            eEmployer.Name = sLine.Substring(29, 57).Trim()
            eEmployer.FEIN = sLine.Substring(7, 9).Trim
            blCreatingFirst = True
          ElseIf sLine.StartsWith("RST", StringComparison.Ordinal) Then    'if it is a wage record then
            ' Three 14-digit cent amounts at positions 15, 29 and 44, each divided by 100, so
            ' 00000001234567 gives 12345.67. They are assigned rather than added, so a second RST
            ' line for the same employer replaces the first.
            sBuffer = sLine.Substring(15, 14)
            eEmployer.SubjWages = (CDec(sBuffer) / 100D)
            sBuffer = sLine.Substring(29, 14)
            eEmployer.PITWages = (CDec(sBuffer) / 100D)
            sBuffer = sLine.Substring(44, 14)
            eEmployer.PITWithheld = (CDec(sBuffer) / 100D)
          ElseIf sLine.StartsWith("RS", StringComparison.Ordinal) Then    'if it is a detail wage record then
            ' Account and branch come from positions 247 and 255, so an RS line must run to at
            ' least 258 characters. Each RS line overwrites both and adds one employee.
            eEmployer.UIAccount = sLine.Substring(247, 8).Trim()
            eEmployer.Branch = sLine.Substring(255, 3).Trim()
            eEmployer.EmployeeCount = eEmployer.EmployeeCount + 1
          End If
       End While

      ' The last employer has no following RE line, so it is stored here.
      If blCreatingFirst Then
        saStorage.Add(eEmployer)
      End If

     Catch ioo As System.IO.IOException
      MessageBox.Show("The magnetic media file could not be opened.", "Magnetic Media File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
     Catch eee As Exception   ' shouldn't happen
      MessageBox.Show("The magnetic media file could not be read.", "Magnetic Media File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
     Finally
      If swRead IsNot Nothing Then
        swRead.Close()
      End If
     End Try

      iPage = 1
      iCount = 0

     ' Each employer ... account number, name, employee count, amount reported.
      For Each eEmployer In saStorage

       ' Page 1 takes two companies under the header and later pages six: ten employers give 2, 6
       ' and 2 rows on pages 1 to 3, so iPage ends at 3. Testing with = works because iCount is
       ' reset to 0 at each break and rises by one per row.
       If (iPage = 1 AndAlso iCount = 2) Or iCount = 6 Then
        _californiaReportDataElement.AppendChild(_californiaPageElement)
        iCount = 0
        iPage  = iPage + 1
        _californiaPageElement = Document.CreateElement("Page" & iPage)
       End If

        xFileDetail = Document.CreateElement("Company")

         xDetailElement = Document.CreateElement("Name")
          xDetailElement.InnerText = eEmployer.Name
         xFileDetail.AppendChild(xDetailElement)

         xDetailElement = Document.CreateElement("UIAcct")
          xDetailElement.InnerText = eEmployer.UIAccount
         xFileDetail.AppendChild(xDetailElement)

         xDetailElement = Document.CreateElement("Branch")
          xDetailElement.InnerText = eEmployer.Branch
         xFileDetail.AppendChild(xDetailElement)

         xDetailElement = Document.CreateElement("FEIN")
          xDetailElement.InnerText = eEmployer.FEIN
         xFileDetail.AppendChild(xDetailElement)

         xDetailElement = Document.CreateElement("SubjWages")
          ' This and the next two amounts use two decimals with no thousands separator.
          xDetailElement.InnerText = Format(eEmployer.SubjWages, "0.00")
         xFileDetail.AppendChild(xDetailElement)

         xDetailElement = Document.CreateElement("PITWages")
          xDetailElement.InnerText = Format(eEmployer.PITWages, "0.00")
         xFileDetail.AppendChild(xDetailElement)

         xDetailElement = Document.CreateElement("PITWithheld")
          xDetailElement.InnerText = Format(eEmployer.PITWithheld, "0.00")
         xFileDetail.AppendChild(xDetailElement)

         xDetailElement = Document.CreateElement("EmployeeCount")
          xDetailElement.InnerText = eEmployer.EmployeeCount
         xFileDetail.AppendChild(xDetailElement)

       _californiaPageElement.AppendChild(xFileDetail)

       'track the employers per page. count
       iCount = iCount + 1

     Next

     'finish the page
      _californiaReportDataElement.AppendChild(_californiaPageElement)

     'now that we know it, go update the header values required
      _californiaReportDataElement.SelectSingleNode("//XmitFormData/EmployerCount").InnerText = iEmCount
      ' TotalPages is the page count from the layout. With no employers, both it and LastPage2 are
      ' 1.
      _californiaReportDataElement.SelectSingleNode("//XmitFormData/TotalPages").InnerText = iPage
      LastPage2 = iPage

    End Sub

    ''' <summary>
    ''' One employer's values. The amounts come from its RST line; UIAccount and Branch come from
    ''' its last RS line, and EmployeeCount is the number of RS lines.
    ''' </summary>
    Private Structure EmployerType
        Dim Name As String
        Dim UIAccount As String
        Dim Branch As String
        Dim FEIN As String
        Dim SubjWages As Decimal
        Dim PITWages As Decimal
        Dim PITWithheld As Decimal
        Dim EmployeeCount As Int32
    End Structure

End Class

''' <summary>
''' Connecticut form. E lines give the employer and F lines its gross wages and remittance;
''' everything goes on a single page.
''' </summary>
Friend Class ConnecticutMagneticMediaReport
    Inherits ReportBase

   Friend  ConnecticutBaseReportTitle As String
   Friend  ConnecticutPeriodEndDate   As String

    Const cnBaseTopMargin As Int16 = 110

   ''' <summary>
   ''' The quarter text, then " / ", then the year text. Built in BuildConnecticutReport and written
   ''' to QtrYear.
   ''' </summary>
   Private  sQQYY         As String
   Private  xEmployers    As XmlDocument
   Private  sFileName     As String

   Protected _connecticutReportDataElement As XmlElement
   Protected _connecticutPageElement       As XmlElement
   Protected _connecticutPageHeight        As Single

    Public Sub New()

        Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.CT_QW45
        ReportTitle = "Connecticut Magnetic Media Transmittal Form for Quarterly Wage Reporting"
        IsForm = True
        CanChangeLayout = True
        IsPageNumbered = False
        IsSorted = False
        IsBusy = True
        AllowPrintOptions = False

        Me.ApplyPrinterSettings(True, False, "**", 0)

    End Sub

   ''' <summary>
   ''' Unlike the other two builds, this adds no OutputTypes or OutputOptions. The input XML must
   ''' hold Title, ReportPeriod/DateEnd, Quarter and Year, since each is read through InnerText and
   ''' a missing node throws.
   ''' </summary>
   Friend Sub BuildConnecticutReport(xEmprs As XmlDocument, prmFileName As String)

     Dim xOutput As XmlElement

      BuildReportXml()

      '...................................
     xEmployers = xEmprs
      sFileName = prmFileName

      ConnecticutBaseReportTitle = xEmployers.SelectSingleNode("//Title").InnerText
      ConnecticutPeriodEndDate   = xEmployers.SelectSingleNode("//ReportPeriod/DateEnd").InnerText
      sQQYY = xEmployers.SelectSingleNode("//ReportPeriod/Quarter").InnerText & " / " & _
              xEmployers.SelectSingleNode("//ReportPeriod/Year").InnerText

      xOutput = Document.CreateElement("Title")
       xOutput.InnerText = ReportTitle
      '.........
      xOutput = Document.CreateElement("BaseReport")
       xOutput.InnerText = ConnecticutBaseReportTitle
      Document.DocumentElement.AppendChild(xOutput)

      xOutput = Document.CreateElement("Period")
       xOutput.InnerText = ConnecticutPeriodEndDate
      Document.DocumentElement.AppendChild(xOutput)

      WriteLayoutXml()

      _connecticutReportDataElement = Document.CreateElement("ReportData")        'Create the Report Segment
      _connecticutPageElement       = Document.CreateElement("Page1")             'Create the first page (segment)
      _connecticutPageHeight        = cnBaseTopMargin

      ReadConnecticutEmployerRecords(prmFileName)

      Document.DocumentElement.AppendChild(_connecticutReportDataElement)
      ShowDisplayWindow(True)

    End Sub

   ''' <summary>
   ''' Header values come from the Mag Media Submitter registry settings with empty defaults.
   ''' Reading keeps one EmployerType in eEmployer and starts a fresh one on each E line. After the
   ''' file ends, a single Company block is written from the employer held at that point, and
   ''' EmployerCount reports how many E lines were read.
   ''' </summary>
   Friend Sub ReadConnecticutEmployerRecords(prmFileName As String)

     Dim blCreatingFirst As Boolean = False
     Dim iEmCount    As Integer

     Dim saStorage  As New ArrayList
     Dim swRead     As System.IO.StreamReader = Nothing
     Dim sLine      As String                   'Will hold a line from the input file
     Dim eEmployer  As EmployerType = New EmployerType()
     Dim xFileDetail     As XmlElement          'Will be the FileDetail type been appended to report segment
     Dim xDetailElement  As XmlElement          'Element to hold one input file artifact (institution name, account number, etc.)
     Dim sBuffer    As String = ""

     iEmCount = 0

      xFileDetail = Document.CreateElement("XmitFormData")

      xDetailElement = Document.CreateElement("TransmitterName")
       xDetailElement.InnerText = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Name", "")
      xFileDetail.AppendChild(xDetailElement)

      xDetailElement = Document.CreateElement("Address")
       sBuffer = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Location", "")
      ' Location is preferred and Delivery is used only when Location is empty.
      If sBuffer = "" Then
       sBuffer = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Delivery", "")
      End If
      xDetailElement.InnerText = sBuffer
      xFileDetail.AppendChild(xDetailElement)

      xDetailElement = Document.CreateElement("City")
       xDetailElement.InnerText = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "City", "")
      xFileDetail.AppendChild(xDetailElement)

      xDetailElement = Document.CreateElement("State")
       xDetailElement.InnerText = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "State", "")
      xFileDetail.AppendChild(xDetailElement)

      xDetailElement = Document.CreateElement("Zip")
       xDetailElement.InnerText = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Postal Code", "")
      xFileDetail.AppendChild(xDetailElement)

      xDetailElement = Document.CreateElement("Contact")
        xDetailElement.InnerText = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Contact", "")
      xFileDetail.AppendChild(xDetailElement)

      xDetailElement = Document.CreateElement("Telephone")
        xDetailElement.InnerText = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "Telephone", "")
      xFileDetail.AppendChild(xDetailElement)

      xDetailElement = Document.CreateElement("FEIN")
        xDetailElement.InnerText = AppState.RegistrySettings.GetSetting("Mag Media Submitter", "FEIN", "")
      xFileDetail.AppendChild(xDetailElement)

      xDetailElement = Document.CreateElement("QtrYear")
        ' Built from the input XML before this method runs.
        xDetailElement.InnerText = sQQYY
      xFileDetail.AppendChild(xDetailElement)

      xDetailElement = Document.CreateElement("EmployerCount")
       ' Placeholder, filled in after reading once the E lines have been counted.
       xDetailElement.InnerText = ""
      xFileDetail.AppendChild(xDetailElement)

      _connecticutPageElement.AppendChild(xFileDetail)
     '-------------------------------------------------------------------------

     Try
      swRead = New System.IO.StreamReader(prmFileName)        'h stream onto the file name passed

      Do While swRead.Peek() >= 0
        sLine = swRead.ReadLine()              'Read the next line

        If sLine.StartsWith("E", StringComparison.Ordinal) Then    'if it is an employer record then
         iEmCount = iEmCount + 1
         eEmployer = New EmployerType()
         ' The name is 50 characters from position 23, the account seven from position 175 and the
         ' FEIN nine from position 5, all trimmed. An E line shorter than 182 characters throws
         ' and ends the read.
         eEmployer.Name = sLine.Substring(23, 50).Trim()   'get the name from the text
         eEmployer.Account = sLine.Substring(175, 7).Trim()
         eEmployer.FEIN = sLine.Substring(5, 9).Trim
         blCreatingFirst = True
        ElseIf sLine.StartsWith("F", StringComparison.Ordinal) Then
         ' Remittance is 11 characters from position 60 and gross is 16 from position 43, each
         ' trimmed and read as cents: 00000123456 gives 1234.56. Each F line replaces both values.
         eEmployer.Remit = CDec(sLine.Substring(60, 11).Trim) / 100
         eEmployer.Gross = CDec(sLine.Substring(43, 16).Trim) / 100
        End If

      Loop
      If blCreatingFirst Then
        saStorage.Add(eEmployer)
      End If

     Catch ioo As System.IO.IOException
      MessageBox.Show("The magnetic media file could not be opened.", "Magnetic Media File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
     Catch eee As Exception   ' shouldn't happen
      MessageBox.Show("The magnetic media file could not be read.", "Magnetic Media File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
     Finally
      If swRead IsNot Nothing Then
        swRead.Close()
      End If
     End Try

        ' Written once after reading, from eEmployer as it stands. If no F line has been read,
        ' both amounts show 0.00.
        xFileDetail = Document.CreateElement("Company")

         xDetailElement = Document.CreateElement("Name")
          xDetailElement.InnerText = eEmployer.Name
         xFileDetail.AppendChild(xDetailElement)

         xDetailElement = Document.CreateElement("UIAccount")
          xDetailElement.InnerText = eEmployer.Account
         xFileDetail.AppendChild(xDetailElement)

         xDetailElement = Document.CreateElement("FEIN")
          xDetailElement.InnerText = eEmployer.FEIN
         xFileDetail.AppendChild(xDetailElement)

         xDetailElement = Document.CreateElement("TotalGross")
          ' Adds group separators, so under a culture using commas 1234567.8 shows as
          ' 1,234,567.80.
          xDetailElement.InnerText = Format(eEmployer.Gross, "#,##0.00")
         xFileDetail.AppendChild(xDetailElement)

         xDetailElement = Document.CreateElement("Remittance")
          xDetailElement.InnerText = Format(eEmployer.Remit, "#,##0.00")
         xFileDetail.AppendChild(xDetailElement)

       _connecticutPageElement.AppendChild(xFileDetail)

     'finish the page
      _connecticutReportDataElement.AppendChild(_connecticutPageElement)

     'now that we know it, go update the header values required
      _connecticutReportDataElement.SelectSingleNode("//XmitFormData/EmployerCount").InnerText = iEmCount
      ' Everything is on Page1, so the page count is fixed at 1.
      LastPage2 = 1

    End Sub

    ''' <summary>
    ''' One employer's values: account, FEIN and name from its E line, gross and remittance from its
    ''' F line.
    ''' </summary>
    Private Structure EmployerType
        Dim Account As String
        Dim FEIN As String
        Dim Name As String
        Dim Gross As Decimal
        Dim Remit As Decimal
    End Structure

End Class
End Namespace
