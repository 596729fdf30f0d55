' Reads a fixed-width W-2 electronic filing file and turns it into the paged XML that the report
' printer base shows as a filing journal. ImportFile calls BuildReport, which reads one record per
' line (or per 512-character block when the state code is AL) and takes the record type from the
' first two characters. It hands the text to the matching builder, which cuts fields out at fixed
' offsets and returns one Record element. BuildReport groups those elements into numbered Page
' elements by adding a fixed number of body lines per record type and checking the total against
' the layout's break position. It then puts all pages under one ReportData element and stores the
' page count in LastPage2. The state code is kept in gsStateCode, which both the read loop and the
' RF builder read, so it is set before any record is built.
Imports RenbeTix.Support.cEnum

Namespace Reports
''' <summary>
''' Document, Layout and LastPage2 come from the base class; every builder here creates its elements
''' from that same Document, so the elements can be appended to the pages BuildReport makes.
''' </summary>
Friend Class W2JournalBuilder
    Inherits ReportPrinterBase

    Private glMsgType As Integer = 0
    Private gfUseIDs As Boolean = True
    ''' <summary>
    ''' State code for the current build, set at the start of BuildReport. ImportFile's default "**"
    ''' matches none of the state cases, so with it an RV record adds nothing, RF uses the non-CT
    ''' layout and lines are read with ReadLine.
    ''' </summary>
    Private gsStateCode As String

    ''' <summary>
    ''' Sets the report's identity and display options; nothing is read or built until ImportFile or
    ''' BuildReport is called.
    ''' </summary>
    Friend Sub New()
        'Add changes to the default values.
        Identifier2 = RpIdentifier.ReportEFJournal_W2
        ReportTitle = "Form W-2 Electronic Filing Journal"
        ' The layout can be changed only when the current session holds the ReportEmployee
        ' permission; this is checked once, when the builder is created.
        CanChangeLayout = AppState.Session.Permissions.Checked(UserPermission.ReportEmployee)
        IsPageNumbered = False
        HelpTopic = ""
        ApplyPrinterSettings(False, False, "**", 0)
    End Sub

    ''' <summary>
    ''' Builds the whole report before showing it. BuildReport passes a read error on, so the
    ''' window does not open on part of the file.
    ''' </summary>
    Friend Sub ImportFile(ByVal fcFullName As String, Optional ByVal stateCode As String = "**")
        ' The state code given here decides how BuildReport reads the file (AL reads fixed
        ' 512-character blocks) and which state-specific RV and RF layouts are used.
        BuildReport(fcFullName, stateCode)
        ShowDisplayWindow(True)
    End Sub

    ''' <summary>
    ''' Precondition: fcFullName must name a readable file. Records whose first two characters match
    ''' none of the listed types still count toward opening a page, but they add no element and no
    ''' lines.
    ''' </summary>
    Friend Sub BuildReport(ByVal fcFullName As String, ByVal stateCode As String)

        'This function reads the journal file and creates the xml file used for reporting
        Dim startNewPage, needNewPage As Boolean
        Dim i As Integer = 1
        Dim StreamRead As System.IO.StreamReader = Nothing
        Dim RightMargin As Single
        Dim TextLine, recordType As String
        Dim rootNode As Xml.XmlElement = Nothing

        ' These base calls set up the report document before any element is built from Document;
        ' ReportData is appended to the document element only after the whole file is read, so it
        ' comes after whatever these calls add.
        BuildReportXml()
        WriteLayoutXml()
        AddCompanyElement(False, False)
        AddReportPeriod()

        gsStateCode = stateCode

        ' Holds every Page element in file order; it is attached to the document only once, at the
        ' end, so a read error leaves the document without a partial ReportData.
        Dim ReportDataNode As Xml.XmlElement = Document.CreateElement("ReportData")

        'Data will be split between pages. We will need to know  if space on a page
        'A new page is needed. Each record has a specified number of lines.
        startNewPage = True
        needNewPage = False
        ' Page counter: it starts at 0 and is raised each time a page is opened, so after the loop
        ' it equals the number of pages and becomes LastPage2. An empty file leaves it at 0 with
        ' no pages.
        i = 0

        ' The fit test before a record allows 25 units past BreakPosition, while the test after a
        ' record uses BreakPosition itself; for example, with BreakPosition 700, a record that
        ' would end at 720 still goes on the current page.
        RightMargin = Layout.BreakPosition + 25.0F
        'Use line numbers for keeping track of space on the page.
        Dim linesUsed As Single = Nothing  'this helps us decide when to start a new page.
        ' Any failure in reading or parsing, for example a short record or a blank amount given to
        ' CDec, ends the loop and is passed on to the caller once the file is closed.
        Try
            ' The stream is opened inside the Try so the Finally closes it even when a builder
            ' throws partway through the file.
            StreamRead = New System.IO.StreamReader(fcFullName)
            ' Peek returns -1 once no characters are left, which ends the loop; it does not
            ' consume a character.
            Do While StreamRead.Peek >= 0
                ' For AL the file is read in fixed 512-character blocks with no line breaks
                ' expected between records; every other state reads one line per record.
                If gsStateCode = "AL" Then
                    Dim testbuff(512) As Char
                    StreamRead.Read(testbuff, 0, 512)
                    TextLine = New String(testbuff)
                Else
                    TextLine = StreamRead.ReadLine()
                End If
                ' A line shorter than two characters, such as a blank one, matches no record type
                ' and is passed over.
                recordType = TextLine.PadRight(2).Substring(0, 2)
                ' Reset for each record so that the decision to close a page from the previous
                ' record does not carry over.
                needNewPage = False
                ' Pre-record fit test: each type has a fixed height in body lines, matching what
                ' it adds below. For example, with BodyHeight 10, RightMargin 725 and linesUsed
                ' 640, an RW record needs 120, and 760 exceeds 725, so the current page is closed
                ' first.
                Select Case recordType
                    Case "RA"
                        If (linesUsed + (Layout.BodyHeight * 13)) > RightMargin Then needNewPage = True
                    Case "RE"
                        If (linesUsed + (Layout.BodyHeight * 6)) > RightMargin Then needNewPage = True
                    Case "RW"
                        If (linesUsed + (Layout.BodyHeight * 12)) > RightMargin Then needNewPage = True
                    Case "RT"
                        If (linesUsed + (Layout.BodyHeight * 8)) > RightMargin Then needNewPage = True
                    Case "RF"
                        If (linesUsed + (Layout.BodyHeight * 2)) > RightMargin Then needNewPage = True
                    Case "RO"
                        If (linesUsed + (Layout.BodyHeight * 3)) > RightMargin Then needNewPage = True
                    Case "RU"
                        If (linesUsed + (Layout.BodyHeight * 4)) > RightMargin Then needNewPage = True
                    Case "RS"
                        If (linesUsed + (Layout.BodyHeight * 12)) > RightMargin Then needNewPage = True
                    ' RV records are tested only for MD and NE; for IN, or any other state, no
                    ' test is made, and the record goes on the current page.
                    Case "RV"
                        Select Case gsStateCode
                            Case "MD"
                                If (linesUsed + (Layout.BodyHeight * 12)) > RightMargin Then needNewPage = True
                            Case "NE"
                                If (linesUsed + (Layout.BodyHeight * 3)) > RightMargin Then needNewPage = True
                        End Select
                End Select

                ' Closes the current page by attaching it to ReportData and asks for a new page
                ' before this record is placed.
                If needNewPage Then
                    ReportDataNode.AppendChild(rootNode)
                    startNewPage = True
                End If

                ' Opens a numbered page and restarts the space count at the layout's start
                ' position; this also runs for the first record, because startNewPage begins as
                ' True.
                If startNewPage Then
                    i = i + 1
                    rootNode = Document.CreateElement("Page")
                    rootNode.SetAttribute("Number", i)
                    startNewPage = False
                    linesUsed = Layout.StartPosition
                End If

                ' Builds the record's element, places it on the current page and adds that type's
                ' height to linesUsed; the heights here must match the fit test above, or pages
                ' will overrun or break early.
                Select Case recordType
                    Case "RA"
                        rootNode.AppendChild(Process_RA_Record(TextLine))
                        linesUsed = linesUsed + (Layout.BodyHeight * 13)
                    Case "RE"
                        rootNode.AppendChild(BuildEmployerRecord(TextLine))
                        linesUsed = linesUsed + (Layout.BodyHeight * 6)
                    Case "RW"
                        rootNode.AppendChild(BuildWageRecord(TextLine))
                        linesUsed = linesUsed + (Layout.BodyHeight * 12)
                    Case "RT"
                        rootNode.AppendChild(Process_RT_Record(TextLine))
                        linesUsed = linesUsed + (Layout.BodyHeight * 8)
                    Case "RF"
                        rootNode.AppendChild(Process_RF_Record(TextLine))
                        linesUsed = linesUsed + (Layout.BodyHeight * 2)
                    Case "RO"
                        rootNode.AppendChild(Process_RO_Record(TextLine))
                        linesUsed = linesUsed + (Layout.BodyHeight * 3)
                    Case "RU"
                        rootNode.AppendChild(Process_RU_Record(TextLine))
                        linesUsed = linesUsed + (Layout.BodyHeight * 4)
                    Case "RS"
                        rootNode.AppendChild(BuildEmployeeRecord(TextLine))
                        linesUsed = linesUsed + (Layout.BodyHeight * 12)
                    ' RV layout differs by state: IN and NE add 3 body lines and MD adds 11, while
                    ' an RV record for any other state adds no element and uses no space.
                    Case "RV"
                        Select Case gsStateCode
                            Case "IN"
                                rootNode.AppendChild(Process_RV_Record_IN(TextLine))
                                linesUsed = linesUsed + (Layout.BodyHeight * 3)
                            Case "MD"
                                rootNode.AppendChild(Process_RV_Record_MD(TextLine))
                                linesUsed = linesUsed + (Layout.BodyHeight * 11)
                            Case "NE"
                                rootNode.AppendChild(Process_RV_Record_NE(TextLine))
                                linesUsed = linesUsed + (Layout.BodyHeight * 3)
                        End Select
                End Select

                'We need to make sure there is space for anything that follows
                'at least the largest amount of space needed for the records that are not
                'Processd in the addendum
                If (linesUsed + (Layout.BodyHeight * 6)) > Layout.BreakPosition Then
                    ' Post-record check: once fewer than six body lines remain before
                    ' BreakPosition, the page is closed now. For example, with BodyHeight 10,
                    ' BreakPosition 700 and linesUsed 650, 650 + 60 = 710 > 700, so the next
                    ' record starts a new page.
                    ReportDataNode.AppendChild(rootNode)
                    startNewPage = True
                End If

            Loop
            ' If the last record already closed its page, startNewPage is True and nothing is left
            ' to attach; otherwise the open page is attached here so its records are not lost.
            If Not startNewPage Then
                ReportDataNode.AppendChild(rootNode)
            End If
        Finally
            ' Runs on success and on failure, so the file handle is released before any read or
            ' parse error reaches the caller.
            If StreamRead IsNot Nothing Then StreamRead.Close()
        End Try

        ' Attaches all pages at once, only after the whole file has been read without an error.
        Document.DocumentElement.AppendChild(ReportDataNode)
        ' Page count for the base class, equal to the highest Number attribute given to a Page
        ' element.
        LastPage2 = i
    End Sub

    ''' <summary>
    ''' Submitter record: text fields are cut at fixed offsets and trimmed, and the notification and
    ''' preparer codes are turned into readable text. A line shorter than the highest offset used
    ''' makes Substring throw.
    ''' </summary>
    Private Function Process_RA_Record(ByVal TextLine As String) As Xml.XmlElement

        Dim lastName As String
        Dim eFileName As Xml.XmlElement
        Dim RA_Record As Xml.XmlElement

        RA_Record = Document.CreateElement("Record")
        RA_Record.SetAttribute("Type", "RA")

        'SUBMITTER Name
        eFileName = Document.CreateElement("SubmitterName")
        ' TrimEnd removes only the trailing padding of the fixed-width field, so leading spaces
        ' are kept in the report text.
        eFileName.InnerText = TextLine.Substring(216, 57).TrimEnd
        RA_Record.AppendChild(eFileName)

        'SUBMITTER EIN
        eFileName = Document.CreateElement("FEIN")
        eFileName.InnerText = TextLine.Substring(2, 9).TrimEnd
        RA_Record.AppendChild(eFileName)

        'SUBMITTER EFILE NUMBER
        eFileName = Document.CreateElement("PIN")
        eFileName.InnerText = TextLine.Substring(11, 8).TrimEnd
        RA_Record.AppendChild(eFileName)

        'Delivery Address
        eFileName = Document.CreateElement("DeliveryAddress")
        eFileName.InnerText = TextLine.Substring(295, 22).TrimEnd 'deliveryAddress
        RA_Record.AppendChild(eFileName)

        'Physical Location
        eFileName = Document.CreateElement("LocationAddress")
        eFileName.InnerText = TextLine.Substring(273, 22).TrimEnd 'physicalAddress
        RA_Record.AppendChild(eFileName)

        'CityStatePost ZIP
        'The entering of city, state and ZIP is not tied together and we don't always know where the US portion ends.
        'So, in traditional style we dumped what came with all the trailing spaces trimmed!
        If TextLine.Substring(393, 2).Trim <> "" Then       'it is a foreign address, testing country code
            ' A non-blank country code marks a foreign address, shown as city / state or province
            ' / postal code / country, each part trimmed.
            lastName = (TextLine.Substring(317, 22)).Trim + " / "
            lastName = lastName + TextLine.Substring(355, 23).Trim + " / "
            lastName = lastName + TextLine.Substring(378, 15).Trim + " / " + TextLine.Substring(393, 2).Trim
        Else 'US address
            ' For a US address the two-character state and nine-character ZIP field are taken
            ' untrimmed; for example, "SPRINGFIELD / IL / 62701    " when the ZIP extension is
            ' blank.
            lastName = TextLine.Substring(317, 22).Trim + " / "
            lastName = lastName + TextLine.Substring(339, 2) + " / " + TextLine.Substring(341, 9)
        End If
        eFileName = Document.CreateElement("CityStatePost")
        eFileName.InnerText = lastName 'iCityStateZip
        RA_Record.AppendChild(eFileName)

        'Contact 
        eFileName = Document.CreateElement("Contact")
        eFileName.InnerText = TextLine.Substring(395, 27).TrimEnd 'contact
        RA_Record.AppendChild(eFileName)

        'Contact Telephone Number
        eFileName = Document.CreateElement("Telephone")
        ' The number is trimmed at the end and the extension is trimmed on both sides, then the
        ' two are joined with a space, so a number with no extension ends with one trailing space.
        eFileName.InnerText = TextLine.Substring(422, 15).TrimEnd + " " + TextLine.Substring(437, 5).Trim 'contactTele
        RA_Record.AppendChild(eFileName)

        'Contact Email Address
        eFileName = Document.CreateElement("Email")
        eFileName.InnerText = TextLine.Substring(445, 40).TrimEnd 'emailAddress
        RA_Record.AppendChild(eFileName)

        'Contact fax number
        eFileName = Document.CreateElement("FAX")
        eFileName.InnerText = TextLine.Substring(488, 10).TrimEnd  'contactFax
        RA_Record.AppendChild(eFileName)

        eFileName = Document.CreateElement("Notification")
        ' "1" shows as email or internet and "2" as postal service; any other character, including
        ' a blank, leaves the element empty.
        lastName = TextLine.Substring(498, 1)
        Select Case lastName
            Case "1"
                lastName = "Email / Internet"
            Case "2"
                lastName = "Postal Service"
            Case Else
                lastName = ""
        End Select
        eFileName.InnerText = lastName  'acknowledge
        RA_Record.AppendChild(eFileName)

        eFileName = Document.CreateElement("PreparerCode")
        ' A, L, S and P map to their labels; every other character, including a blank, shows as
        ' "Other".
        lastName = TextLine.Substring(499, 1)
        Select Case lastName
            Case "A"
                lastName = "Accounting Firm"
            Case "L"
                lastName = "Self-Prepared"
            Case "S"
                lastName = "Service Bureau"
            Case "P"
                lastName = "Parent Company"
            Case Else 'O, Other
                lastName = "Other"
        End Select
        eFileName.InnerText = lastName
        RA_Record.AppendChild(eFileName)

        Return (RA_Record)

    End Function

    ''' <summary>
    ''' Employer record: the name, FEIN, addresses and city, state and ZIP are cut from fixed
    ''' offsets, using the same slash-separated city line as the submitter record but at offsets
    ''' shifted for this record.
    ''' </summary>
    Protected Function BuildEmployerRecord(ByVal TextLine As String) As Xml.XmlElement

        Dim eFileName, RE_Record As Xml.XmlElement
        Dim employerCSPZ As String

        RE_Record = Document.CreateElement("Record")
        RE_Record.SetAttribute("Type", "RE")

        'EMPLOYER Name
        eFileName = Document.CreateElement("CompanyName")
        ' Fields are TrimEnd'ed, so only trailing padding is dropped.
        eFileName.InnerText = TextLine.Substring(39, 57).TrimEnd 'empName
        RE_Record.AppendChild(eFileName)

        'EMPLOYER FEIN
        eFileName = Document.CreateElement("FEIN")
        eFileName.InnerText = TextLine.Substring(7, 9).TrimEnd
        RE_Record.AppendChild(eFileName)

        'Delivery Address
        eFileName = Document.CreateElement("DeliveryAddress")
        eFileName.InnerText = TextLine.Substring(118, 22).TrimEnd 'deliveryAddress
        RE_Record.AppendChild(eFileName)

        'Physical Location
        eFileName = Document.CreateElement("LocationAddress")
        eFileName.InnerText = TextLine.Substring(96, 22).TrimEnd 'physicalAddress
        RE_Record.AppendChild(eFileName)

        'CityStatePost ZIP
        'The entering of city, state and ZIP is not tied together and we don't always know where the US portion ends.
        'So, in traditional style we dumped what came with all the trailing spaces trimmed!
        If TextLine.Substring(216, 2).Trim <> "" Then       'it is a foreign address, testing country code
            ' Foreign branch, chosen when the two-character country code is not blank: city, state
            ' or province, postal code and country, each trimmed and separated by " / ".
            employerCSPZ = (TextLine.Substring(140, 22)).Trim + " / "
            employerCSPZ = employerCSPZ + TextLine.Substring(178, 23).Trim + " / "
            employerCSPZ = employerCSPZ + TextLine.Substring(201, 15).Trim + " / " + TextLine.Substring(216, 2).Trim
        Else 'US address
            ' US branch: the state and the nine-character ZIP field are kept with their padding,
            ' the same as in the submitter record.
            employerCSPZ = (TextLine.Substring(140, 22)).Trim + " / "
            employerCSPZ = employerCSPZ + TextLine.Substring(162, 2) + " / " + TextLine.Substring(164, 9)
        End If
        eFileName = Document.CreateElement("CityStatePost")
        eFileName.InnerText = employerCSPZ
        RE_Record.AppendChild(eFileName)

        Return (RE_Record)

    End Function

    ''' <summary>
    ''' Employee wage record: the name, SSAN and address come first, then one amount element for
    ''' each fixed eleven-digit field, and last three indicator characters. Every amount goes
    ''' through CDec without a numeric check, so a blank or non-digit field throws and ends the
    ''' import.
    ''' </summary>
    Protected Function BuildWageRecord(ByVal TextLine As String) As Xml.XmlElement

        Dim eFileName As Xml.XmlElement
        Dim lastName As String
        Dim RW_Record As Xml.XmlElement
        Dim newAmt As Decimal

        RW_Record = Document.CreateElement("Record")
        RW_Record.SetAttribute("Type", "RW")

        'Employee Name
        eFileName = Document.CreateElement("Name")
        ' The four name parts are trimmed, upper-cased and joined with single spaces, so empty
        ' parts leave extra spaces; for example, first "Jane", middle blank, last "Doe", suffix
        ' blank gives "JANE  DOE ".
        eFileName.InnerText = TextLine.Substring(11, 15).Trim.ToUpper & " " & TextLine.Substring(26, 15).Trim.ToUpper & " " & TextLine.Substring(41, 20).Trim.ToUpper & " " & TextLine.Substring(61, 4).Trim.ToUpper
        RW_Record.AppendChild(eFileName)

        'Employee SSAN
        eFileName = Document.CreateElement("SSAN")
        ' SSAN and both address lines are taken untrimmed, so their padding is kept in the XML
        ' text.
        eFileName.InnerText = TextLine.Substring(2, 9) 'SSAN
        RW_Record.AppendChild(eFileName)

        'Employee Delivery Address
        eFileName = Document.CreateElement("DeliveryAddress")
        eFileName.InnerText = TextLine.Substring(87, 22)  'deliveryAddress
        RW_Record.AppendChild(eFileName)

        'Employee Physical LocationAddress
        eFileName = Document.CreateElement("LocationAddress")
        eFileName.InnerText = TextLine.Substring(65, 22)   ': physicalAddress
        RW_Record.AppendChild(eFileName)


        eFileName = Document.CreateElement("CityStatePost")
        ' Unlike the employer record, the city line here is joined with single spaces, not " / ";
        ' the foreign test uses the country code at offset 185.
        If TextLine.Substring(185, 2).Trim <> "" Then       'it is a foreign address, testing country code
            lastName = TextLine.Substring(109, 22).Trim & " " & TextLine.Substring(147, 23).Trim & " " & TextLine.Substring(170, 15).Trim & " " & TextLine.Substring(185, 2).Trim
        Else 'US address
            lastName = TextLine.Substring(109, 22).Trim & " " & TextLine.Substring(131, 2) & " " & TextLine.Substring(133, 9)
        End If
        eFileName.InnerText = lastName 'iCityStateZip
        RW_Record.AppendChild(eFileName)

        'Employee Federal Wage
        eFileName = Document.CreateElement("FedWages")
        ' Amounts are held as implied cents: "00000012345" gives 12345, divided by 100 gives
        ' 123.45, and that is written as "123.45"; all zeros give "0.00".
        newAmt = CDec(TextLine.Substring(187, 11)) / 100
        eFileName.InnerText = Format(newAmt, "0.00")
        RW_Record.AppendChild(eFileName)

        'Employee Federal Tax
        eFileName = Document.CreateElement("FedTax")
        newAmt = CDec(TextLine.Substring(198, 11)) / 100
        eFileName.InnerText = Format(newAmt, "0.00")
        RW_Record.AppendChild(eFileName)

        'Employee Social Security Wage
        eFileName = Document.CreateElement("SSWages")
        newAmt = CDec(TextLine.Substring(209, 11)) / 100
        eFileName.InnerText = Format(newAmt, "0.00")
        RW_Record.AppendChild(eFileName)

        'Employee Social Security Tax
        eFileName = Document.CreateElement("SSTax")
        newAmt = CDec(TextLine.Substring(220, 11)) / 100
        eFileName.InnerText = Format(newAmt, "0.00")
        RW_Record.AppendChild(eFileName)

        'Employee Medicare Wage
        eFileName = Document.CreateElement("MedWages")
        newAmt = CDec(TextLine.Substring(231, 11)) / 100
        eFileName.InnerText = Format(newAmt, "0.00")
        RW_Record.AppendChild(eFileName)

        'Employee Medicare Tax
        eFileName = Document.CreateElement("MedTax")
        newAmt = CDec(TextLine.Substring(242, 11)) / 100
        eFileName.InnerText = Format(newAmt, "0.00")
        RW_Record.AppendChild(eFileName)

        'Employee Tips
        eFileName = Document.CreateElement("SSTips")
        newAmt = CDec(TextLine.Substring(253, 11)) / 100
        eFileName.InnerText = Format(newAmt, "0.00")
        RW_Record.AppendChild(eFileName)

        'Employee EIC
        eFileName = Document.CreateElement("EIC")
        newAmt = CDec(TextLine.Substring(264, 11)) / 100
        eFileName.InnerText = Format(newAmt, "0.00")
        RW_Record.AppendChild(eFileName)

        'Employee Dependent Care
        eFileName = Document.CreateElement("DepCare")
        newAmt = CDec(TextLine.Substring(275, 11)) / 100
        eFileName.InnerText = Format(newAmt, "0.00")
        RW_Record.AppendChild(eFileName)

        'Employee 401k
        eFileName = Document.CreateElement("Plan401k")
        newAmt = CDec(TextLine.Substring(286, 11)) / 100
        eFileName.InnerText = Format(newAmt, "0.00")
        RW_Record.AppendChild(eFileName)

        'Employee 403-b
        eFileName = Document.CreateElement("Plan403b")
        newAmt = CDec(TextLine.Substring(297, 11)) / 100
        eFileName.InnerText = Format(newAmt, "0.00")
        RW_Record.AppendChild(eFileName)

        'Employee 408k6
        eFileName = Document.CreateElement("Plan408k6")
        newAmt = CDec(TextLine.Substring(308, 11)) / 100
        eFileName.InnerText = Format(newAmt, "0.00")
        RW_Record.AppendChild(eFileName)

        'Employee 457-b
        eFileName = Document.CreateElement("Plan457b")
        newAmt = CDec(TextLine.Substring(319, 11)) / 100
        eFileName.InnerText = Format(newAmt, "0.00")
        RW_Record.AppendChild(eFileName)

        'Employee 501c18D
        eFileName = Document.CreateElement("Plan501c18d")
        newAmt = CDec(TextLine.Substring(330, 11)) / 100
        eFileName.InnerText = Format(newAmt, "0.00")
        RW_Record.AppendChild(eFileName)

        'Employee Health Savings Account
        eFileName = Document.CreateElement("HealthSavings")
        ' The amount fields are not contiguous: after the field ending at 341, the next one read
        ' starts at 363, then 407 and 440.
        newAmt = CDec(TextLine.Substring(363, 11)) / 100
        eFileName.InnerText = Format(newAmt, "0.00")
        RW_Record.AppendChild(eFileName)

        'Employee Group Term Life Insurance
        eFileName = Document.CreateElement("LifeInsurance")
        newAmt = CDec(TextLine.Substring(407, 11)) / 100
        eFileName.InnerText = Format(newAmt, "0.00")
        RW_Record.AppendChild(eFileName)

        'Employee Roth 401
        eFileName = Document.CreateElement("Roth401k")
        newAmt = CDec(TextLine.Substring(440, 11)) / 100
        eFileName.InnerText = Format(newAmt, "0.00")
        RW_Record.AppendChild(eFileName)

        'Employee Statutory Retirement Sick Pay
        eFileName = Document.CreateElement("StatRetireSick")
        ' Three one-character indicators are joined with slashes, for example "1/0/0"; position
        ' 486 is not included.
        eFileName.InnerText = TextLine.Substring(485, 1) & "/" & TextLine.Substring(487, 1) & "/" & TextLine.Substring(488, 1)
        RW_Record.AppendChild(eFileName)

        Return (RW_Record)

    End Function

    ''' <summary>
    ''' Totals record: a seven-digit record count followed by fifteen-digit amount totals. Each
    ''' amount is checked with IsNumeric first, so a blank or non-numeric field gives an empty
    ''' element instead of an error.
    ''' </summary>
    Private Function Process_RT_Record(ByVal TextLine As String) As Xml.XmlElement

        Dim eFileName, RT_Record As Xml.XmlElement
        Dim newAmt As Decimal

        RT_Record = Document.CreateElement("Record")
        RT_Record.SetAttribute("Type", "RT")

        'Record
        eFileName = Document.CreateElement("TotalRecords")
        ' CInt turns the count into an Integer, which is assigned to InnerText as text, so leading
        ' zeros are dropped: "0000042" gives "42". A non-numeric count throws.
        eFileName.InnerText = CInt(TextLine.Substring(2, 7))
        RT_Record.AppendChild(eFileName)
        'Federal Wage
        eFileName = Document.CreateElement("FedWages")
        ' Same implied-cent rule as the wage record, with fifteen digits: "000000000123456" gives
        ' "1234.56".
        If IsNumeric(TextLine.Substring(9, 15)) Then
            newAmt = CDec(TextLine.Substring(9, 15)) / 100
            eFileName.InnerText = Format(newAmt, "0.00")
        Else
            eFileName.InnerText = ""
        End If
        RT_Record.AppendChild(eFileName)

        'Federal Tax
        eFileName = Document.CreateElement("FedTax")
        If IsNumeric(TextLine.Substring(24, 15)) Then
            newAmt = CDec(TextLine.Substring(24, 15)) / 100
            eFileName.InnerText = Format(newAmt, "0.00")
        Else
            eFileName.InnerText = ""
        End If
        RT_Record.AppendChild(eFileName)

        'Social Security Wage
        eFileName = Document.CreateElement("SSWages")
        If IsNumeric(TextLine.Substring(39, 15)) Then
            newAmt = CDec(TextLine.Substring(39, 15)) / 100
            eFileName.InnerText = Format(newAmt, "0.00")
        Else
            eFileName.InnerText = ""
        End If
        RT_Record.AppendChild(eFileName)

        'Social Security Tax
        eFileName = Document.CreateElement("SSTax")
        If IsNumeric(TextLine.Substring(54, 15)) Then
            newAmt = CDec(TextLine.Substring(54, 15)) / 100
            eFileName.InnerText = Format(newAmt, "0.00")
        Else
            eFileName.InnerText = ""
        End If
        RT_Record.AppendChild(eFileName)

        'Medicare Wage
        eFileName = Document.CreateElement("MedWages")
        If IsNumeric(TextLine.Substring(69, 15)) Then
            newAmt = CDec(TextLine.Substring(69, 15)) / 100
            eFileName.InnerText = Format(newAmt, "0.00")
        Else
            eFileName.InnerText = ""
        End If
        RT_Record.AppendChild(eFileName)

        'Medicare Tax
        eFileName = Document.CreateElement("MedTax")
        If IsNumeric(TextLine.Substring(84, 15)) Then
            newAmt = CDec(TextLine.Substring(84, 15)) / 100
            eFileName.InnerText = Format(newAmt, "0.00")
        Else
            eFileName.InnerText = ""
        End If
        RT_Record.AppendChild(eFileName)

        'Social Security Tips
        eFileName = Document.CreateElement("SSTips")
        If IsNumeric(TextLine.Substring(99, 15)) Then
            newAmt = CDec(TextLine.Substring(99, 15)) / 100
            eFileName.InnerText = Format(newAmt, "0.00")
        Else
            eFileName.InnerText = ""
        End If
        RT_Record.AppendChild(eFileName)

        'EIC
        eFileName = Document.CreateElement("EIC")
        If IsNumeric(TextLine.Substring(114, 15)) Then
            newAmt = CDec(TextLine.Substring(114, 15)) / 100
            eFileName.InnerText = Format(newAmt, "0.00")
        Else
            eFileName.InnerText = ""
        End If
        RT_Record.AppendChild(eFileName)

        'Dependent Care
        eFileName = Document.CreateElement("DepCare")
        If IsNumeric(TextLine.Substring(129, 15)) Then
            newAmt = CDec(TextLine.Substring(129, 15)) / 100
            eFileName.InnerText = Format(newAmt, "0.00")
        Else
            eFileName.InnerText = ""
        End If
        RT_Record.AppendChild(eFileName)

        'Plan 401k
        eFileName = Document.CreateElement("Plan401k")
        If IsNumeric(TextLine.Substring(144, 15)) Then
            newAmt = CDec(TextLine.Substring(144, 15)) / 100
            eFileName.InnerText = Format(newAmt, "0.00")
        Else
            eFileName.InnerText = ""
        End If
        RT_Record.AppendChild(eFileName)

        'Plan 403-b
        eFileName = Document.CreateElement("Plan403b")
        If IsNumeric(TextLine.Substring(159, 15)) Then
            newAmt = CDec(TextLine.Substring(159, 15)) / 100
            eFileName.InnerText = Format(newAmt, "0.00")
        Else
            eFileName.InnerText = ""
        End If
        RT_Record.AppendChild(eFileName)

        'Plan 408k6
        eFileName = Document.CreateElement("Plan408k6")
        If IsNumeric(TextLine.Substring(174, 15)) Then
            newAmt = CDec(TextLine.Substring(174, 15)) / 100
            eFileName.InnerText = Format(newAmt, "0.00")
        Else
            eFileName.InnerText = ""
        End If
        RT_Record.AppendChild(eFileName)

        'Plan 457-b
        eFileName = Document.CreateElement("Plan457b")
        If IsNumeric(TextLine.Substring(189, 15)) Then
            newAmt = CDec(TextLine.Substring(189, 15)) / 100
            eFileName.InnerText = Format(newAmt, "0.00")
        Else
            eFileName.InnerText = ""
        End If
        RT_Record.AppendChild(eFileName)

        'Plan 501c18D
        eFileName = Document.CreateElement("Plan501c18d")
        If IsNumeric(TextLine.Substring(204, 15)) Then
            newAmt = CDec(TextLine.Substring(204, 15)) / 100
            eFileName.InnerText = Format(newAmt, "0.00")
        Else
            eFileName.InnerText = ""
        End If
        RT_Record.AppendChild(eFileName)

        'Health Savings Account
        eFileName = Document.CreateElement("HealthSavings")
        If IsNumeric(TextLine.Substring(249, 15)) Then
            newAmt = CDec(TextLine.Substring(249, 15)) / 100
            eFileName.InnerText = Format(newAmt, "0.00")
        Else
            eFileName.InnerText = ""
        End If
        RT_Record.AppendChild(eFileName)

        'Group Life Insurance
        eFileName = Document.CreateElement("LifeInsurance")
        If IsNumeric(TextLine.Substring(309, 15)) Then
            newAmt = CDec(TextLine.Substring(309, 15)) / 100
            eFileName.InnerText = Format(newAmt, "0.00")
        Else
            eFileName.InnerText = ""
        End If
        RT_Record.AppendChild(eFileName)

        'Roth 401k
        eFileName = Document.CreateElement("Roth401k")
        If IsNumeric(TextLine.Substring(369, 15)) Then
            newAmt = CDec(TextLine.Substring(369, 15)) / 100
            eFileName.InnerText = Format(newAmt, "0.00")
        Else
            eFileName.InnerText = ""
        End If
        RT_Record.AppendChild(eFileName)

        'Third Party
        eFileName = Document.CreateElement("ThirdParty")
        ' ThirdParty is read from offset 324, which lies before the Roth field, yet it is appended
        ' last; the element order here follows the code, not the offsets.
        If IsNumeric(TextLine.Substring(324, 15)) Then
            newAmt = CDec(TextLine.Substring(324, 15)) / 100
            eFileName.InnerText = Format(newAmt, "0.00")
        Else
            eFileName.InnerText = ""
        End If
        RT_Record.AppendChild(eFileName)

        Return (RT_Record)

    End Function

    ''' <summary>
    ''' Final record: for CT, the element shows the record count followed by two amounts, each
    ''' separated by two spaces; otherwise it shows the count only, read from a different offset.
    ''' </summary>
    Private Function Process_RF_Record(ByVal TextLine As String) As Xml.XmlElement

        Dim eFileName, RF_Record As Xml.XmlElement
        Dim newAmt As Decimal

        RF_Record = Document.CreateElement("Record")
        RF_Record.SetAttribute("Type", "RF")

        ' CT layout: a nine-digit count at offset 2 and then two sixteen-digit implied-cent
        ' amounts, all written into one TotalRecords element; for example "42  1500.00  75.25".
        If gsStateCode = "CT" Then
            eFileName = Document.CreateElement("TotalRecords")
            eFileName.InnerText = CInt(TextLine.Substring(2, 9))

            newAmt = CDec(TextLine.Substring(11, 16)) / 100
            eFileName.InnerText &= "  " & Format(newAmt, "0.00")

            newAmt = CDec(TextLine.Substring(27, 16)) / 100
            eFileName.InnerText &= "  " & Format(newAmt, "0.00")

            RF_Record.AppendChild(eFileName)
        Else
            ' Every state other than CT, including the "**" default, reads a nine-digit count
            ' starting at offset 7.
            eFileName = Document.CreateElement("TotalRecords")
            eFileName.InnerText = CInt(TextLine.Substring(7, 9))
            RF_Record.AppendChild(eFileName)
        End If

        Return (RF_Record)

    End Function

    ''' <summary>
    ''' Optional employee record: four eleven-digit implied-cent amounts with no numeric check, so a
    ''' blank field throws rather than giving an empty element.
    ''' </summary>
    Private Function Process_RO_Record(ByVal TextLine As String) As Xml.XmlElement

        Dim eFileName, RO_Record As Xml.XmlElement
        Dim newAmt As Decimal

        RO_Record = Document.CreateElement("Record")
        RO_Record.SetAttribute("Type", "RO")

        'Allocated Tips
        eFileName = Document.CreateElement("AllocatedTips")
        ' The offsets jump from the field at 11 to 33, then run on at 44 and 55.
        newAmt = CDec(TextLine.Substring(11, 11)) / 100
        eFileName.InnerText = Format(newAmt, "0.00")
        RO_Record.AppendChild(eFileName)

        'Medical Savings Account
        eFileName = Document.CreateElement("MedicalSavings")
        newAmt = CDec(TextLine.Substring(33, 11)) / 100
        eFileName.InnerText = Format(newAmt, "0.00")
        RO_Record.AppendChild(eFileName)

        'Simple
        eFileName = Document.CreateElement("SIMPLE")
        newAmt = CDec(TextLine.Substring(44, 11)) / 100
        eFileName.InnerText = Format(newAmt, "0.00")
        RO_Record.AppendChild(eFileName)

        'Adoption
        eFileName = Document.CreateElement("Adoption")
        newAmt = CDec(TextLine.Substring(55, 11)) / 100
        eFileName.InnerText = Format(newAmt, "0.00")
        RO_Record.AppendChild(eFileName)


        Return (RO_Record)

    End Function

    ''' <summary>
    ''' Optional totals record: a count followed by four fifteen-digit implied-cent amounts, each
    ''' parsed without a numeric check.
    ''' </summary>
    Private Function Process_RU_Record(ByVal TextLine As String) As Xml.XmlElement

        Dim eFileName, RU_Record As Xml.XmlElement
        Dim newAmt As Decimal

        RU_Record = Document.CreateElement("Record")
        RU_Record.SetAttribute("Type", "RU")

        Dim totalName As Xml.XmlElement = Document.CreateElement("TotalRecords")
        ' Leading zeros are dropped when the CInt result becomes the element text.
        totalName.InnerText = CInt(TextLine.Substring(2, 7))
        RU_Record.AppendChild(totalName)
        'Allocated Tips
        eFileName = Document.CreateElement("AllocatedTips")
        ' After the field at 9, the next amount read starts at 39; the fields between are not
        ' shown.
        newAmt = CDec(TextLine.Substring(9, 15)) / 100
        eFileName.InnerText = Format(newAmt, "0.00")
        RU_Record.AppendChild(eFileName)

        'Medical Savings Account
        eFileName = Document.CreateElement("MedicalSavings")
        newAmt = CDec(TextLine.Substring(39, 15)) / 100
        eFileName.InnerText = Format(newAmt, "0.00")
        RU_Record.AppendChild(eFileName)

        'Simple
        eFileName = Document.CreateElement("SIMPLE")
        newAmt = CDec(TextLine.Substring(54, 15)) / 100
        eFileName.InnerText = Format(newAmt, "0.00")
        RU_Record.AppendChild(eFileName)

        'Adoption
        eFileName = Document.CreateElement("Adoption")
        newAmt = CDec(TextLine.Substring(69, 15)) / 100
        eFileName.InnerText = Format(newAmt, "0.00")
        RU_Record.AppendChild(eFileName)


        Return (RU_Record)

    End Function

    ''' <summary>
    ''' State wage record: the employee identity and address follow the wage record's layout shifted
    ''' 7 positions to the right. Most amounts are left blank when they are not numeric, and the
    ''' local fields depend on the two-character code at offset 273.
    ''' </summary>
    Protected Function BuildEmployeeRecord(ByVal TextLine As String) As Xml.XmlElement

        Dim eFileName As Xml.XmlElement
        Dim lastName As String
        Dim State_Record As Xml.XmlElement
        Dim newAmt As Decimal

        State_Record = Document.CreateElement("Record")
        State_Record.SetAttribute("Type", "RS")

        'Employee Name
        eFileName = Document.CreateElement("Name")
        ' Built the same way as the wage record's name: four trimmed, upper-cased parts joined
        ' with single spaces.
        eFileName.InnerText = TextLine.Substring(18, 15).Trim.ToUpper & " " & TextLine.Substring(33, 15).Trim.ToUpper & " " & TextLine.Substring(48, 20).Trim.ToUpper & " " & TextLine.Substring(68, 4).Trim.ToUpper
        State_Record.AppendChild(eFileName)

        'Employee SSAN
        eFileName = Document.CreateElement("SSAN")
        eFileName.InnerText = TextLine.Substring(9, 9) 'SSAN
        State_Record.AppendChild(eFileName)

        'Employee Delivery Address
        eFileName = Document.CreateElement("DeliveryAddress")
        eFileName.InnerText = TextLine.Substring(94, 22)  'deliveryAddress
        State_Record.AppendChild(eFileName)

        'Employee Physical LocationAddress
        eFileName = Document.CreateElement("LocationAddress")
        eFileName.InnerText = TextLine.Substring(72, 22)   ': physicalAddress
        State_Record.AppendChild(eFileName)

        eFileName = Document.CreateElement("CityStatePost")
        ' City line joined with single spaces; a non-blank country code at 192 selects the foreign
        ' form.
        If TextLine.Substring(192, 2).Trim <> "" Then       'it is a foreign address, testing country code
            lastName = TextLine.Substring(116, 22).Trim & " " & TextLine.Substring(154, 23).Trim & " " & TextLine.Substring(177, 15).Trim & " " & TextLine.Substring(192, 2).Trim
        Else 'US address
            lastName = TextLine.Substring(116, 22).Trim & " " & TextLine.Substring(138, 2) & " " & TextLine.Substring(140, 9)
        End If
        eFileName.InnerText = lastName 'iCityStateZip
        State_Record.AppendChild(eFileName)

        'Account Number
        eFileName = Document.CreateElement("AccountNumber")
        ' Account number, state code and entity code are copied untrimmed, padding included.
        eFileName.InnerText = TextLine.Substring(247, 20)
        State_Record.AppendChild(eFileName)

        'State Code
        eFileName = Document.CreateElement("StateCode")
        eFileName.InnerText = TextLine.Substring(2, 2)
        State_Record.AppendChild(eFileName)

        'Entity Code
        eFileName = Document.CreateElement("EntityCode")
        eFileName.InnerText = TextLine.Substring(4, 5)
        State_Record.AppendChild(eFileName)

        'Local Code
        eFileName = Document.CreateElement("LocalCode")
        ' When the code at offset 273 is "18", the local code is two characters starting at 306;
        ' otherwise it is the single character at 307.
        If TextLine.Substring(273, 2) = "18" Then
            eFileName.InnerText = TextLine.Substring(306, 2)
        Else
            eFileName.InnerText = TextLine.Substring(307, 1)
        End If
        State_Record.AppendChild(eFileName)

        'Date Hired
        eFileName = Document.CreateElement("DateHired")
        ' Both dates and the period are copied as raw characters with no date parsing, so any
        ' content is accepted.
        eFileName.InnerText = TextLine.Substring(226, 8)
        State_Record.AppendChild(eFileName)

        'Date Separated
        eFileName = Document.CreateElement("DateSep")
        eFileName.InnerText = TextLine.Substring(234, 8)
        State_Record.AppendChild(eFileName)

        'Period 
        eFileName = Document.CreateElement("Period")
        eFileName.InnerText = TextLine.Substring(196, 6)
        State_Record.AppendChild(eFileName)

        'UI Wages
        eFileName = Document.CreateElement("UIWages")
        lastName = ""
        ' A blank or non-numeric field leaves the element empty instead of throwing; the same
        ' guard is used for Taxable, StateWages and StateTax.
        If IsNumeric(TextLine.Substring(202, 11)) Then
            newAmt = CDec(TextLine.Substring(202, 11)) / 100
            lastName = Format(newAmt, "0.00")
        End If
        eFileName.InnerText = lastName
        State_Record.AppendChild(eFileName)

        'Taxable
        eFileName = Document.CreateElement("Taxable")
        lastName = ""
        If IsNumeric(TextLine.Substring(213, 11)) Then
            newAmt = CDec(TextLine.Substring(213, 11)) / 100
            lastName = Format(newAmt, "0.00")
        End If
        eFileName.InnerText = lastName
        State_Record.AppendChild(eFileName)

        'Weeks
        eFileName = Document.CreateElement("Weeks")
        ' Weeks are copied as two raw characters, not converted to a number.
        eFileName.InnerText = TextLine.Substring(224, 2)
        State_Record.AppendChild(eFileName)

        'State Wages
        eFileName = Document.CreateElement("StateWages")
        lastName = ""
        If IsNumeric(TextLine.Substring(275, 11)) Then
            newAmt = CDec(TextLine.Substring(275, 11)) / 100
            lastName = Format(newAmt, "0.00")
        End If
        eFileName.InnerText = lastName
        State_Record.AppendChild(eFileName)

        eFileName = Document.CreateElement("StateTax")
        lastName = ""
        If IsNumeric(TextLine.Substring(286, 11)) Then
            newAmt = CDec(TextLine.Substring(286, 11)) / 100
            lastName = Format(newAmt, "0.00")
        End If
        eFileName.InnerText = lastName
        State_Record.AppendChild(eFileName)

        eFileName = Document.CreateElement("LocalWages")
        ' When the code at offset 273 is "24", both local amounts are left blank whatever the
        ' fields contain; otherwise they are parsed only when numeric.
        If TextLine.Substring(273, 2) = "24" Then
            lastName = ""
        ElseIf IsNumeric(TextLine.Substring(308, 11)) Then
            newAmt = CDec(TextLine.Substring(308, 11)) / 100
            lastName = Format(newAmt, "0.00")
        Else
            lastName = ""
        End If
        eFileName.InnerText = lastName
        State_Record.AppendChild(eFileName)

        eFileName = Document.CreateElement("LocalTax")
        If TextLine.Substring(273, 2) = "24" Then
            lastName = ""
        ElseIf IsNumeric(TextLine.Substring(319, 11)) Then
            newAmt = CDec(TextLine.Substring(319, 11)) / 100
            lastName = Format(newAmt, "0.00")
        Else
            lastName = ""
        End If
        eFileName.InnerText = lastName
        State_Record.AppendChild(eFileName)

        Return (State_Record)
    End Function

    ''' <summary>
    ''' MD state totals: a six-digit count at offset 142 followed by eight twelve-digit implied-cent
    ''' amounts, each parsed without a numeric check.
    ''' </summary>
    Private Function Process_RV_Record_MD(ByVal TextLine As String) As Xml.XmlElement

        Dim eFileName, RV_MD_Record As Xml.XmlElement
        Dim newAmt As Decimal

        RV_MD_Record = Document.CreateElement("Record")
        RV_MD_Record.SetAttribute("Type", "RV_MD")

        eFileName = Document.CreateElement("TotalRecords")
        ' Leading zeros are dropped: "000017" gives "17".
        eFileName.InnerText = CInt(TextLine.Substring(142, 6))
        RV_MD_Record.AppendChild(eFileName)

        'total deposits
        eFileName = Document.CreateElement("TotalDeposits")
        ' Twelve-digit implied cents: "000000250075" gives 2500.75.
        newAmt = CDec(TextLine.Substring(148, 12)) / 100
        eFileName.InnerText = Format(newAmt, "0.00")
        RV_MD_Record.AppendChild(eFileName)

        'total tax
        eFileName = Document.CreateElement("TotalTax")
        newAmt = CDec(TextLine.Substring(160, 12)) / 100
        eFileName.InnerText = Format(newAmt, "0.00")
        RV_MD_Record.AppendChild(eFileName)

        'Credits
        eFileName = Document.CreateElement("Credits")
        newAmt = CDec(TextLine.Substring(172, 12)) / 100
        eFileName.InnerText = Format(newAmt, "0.00")
        RV_MD_Record.AppendChild(eFileName)

        'amount due
        eFileName = Document.CreateElement("AmountDue")
        newAmt = CDec(TextLine.Substring(184, 12)) / 100
        eFileName.InnerText = Format(newAmt, "0.00")
        RV_MD_Record.AppendChild(eFileName)

        'balance due
        eFileName = Document.CreateElement("BalanceDue")
        newAmt = CDec(TextLine.Substring(196, 12)) / 100
        eFileName.InnerText = Format(newAmt, "0.00")
        RV_MD_Record.AppendChild(eFileName)

        'overpayment
        eFileName = Document.CreateElement("Overpayment")
        newAmt = CDec(TextLine.Substring(208, 12)) / 100
        eFileName.InnerText = Format(newAmt, "0.00")
        RV_MD_Record.AppendChild(eFileName)

        'credit applied
        eFileName = Document.CreateElement("AmountAppliedCredit")
        newAmt = CDec(TextLine.Substring(220, 12)) / 100
        eFileName.InnerText = Format(newAmt, "0.00")
        RV_MD_Record.AppendChild(eFileName)

        'credit refunded
        eFileName = Document.CreateElement("AmountRefundedCredit")
        newAmt = CDec(TextLine.Substring(232, 12)) / 100
        eFileName.InnerText = Format(newAmt, "0.00")
        RV_MD_Record.AppendChild(eFileName)

        'gross payroll
        eFileName = Document.CreateElement("GrossPayroll")
        newAmt = CDec(TextLine.Substring(244, 12)) / 100
        eFileName.InnerText = Format(newAmt, "0.00")
        RV_MD_Record.AppendChild(eFileName)

        Return (RV_MD_Record)

    End Function

    ''' <summary>
    ''' NE state totals: a seven-digit employee count and two fifteen-digit implied-cent amounts,
    ''' with the same offsets as the count and first two amounts of the totals record.
    ''' </summary>
    Private Function Process_RV_Record_NE(ByVal TextLine As String) As Xml.XmlElement

        Dim eFileName, RV_NE_Record As Xml.XmlElement
        Dim newAmt As Decimal

        RV_NE_Record = Document.CreateElement("Record")
        RV_NE_Record.SetAttribute("Type", "RV_NE")

        eFileName = Document.CreateElement("TotalRecords")
        ' Leading zeros are dropped when the count becomes the element text.
        eFileName.InnerText = CInt(TextLine.Substring(2, 7)) 'Employees
        RV_NE_Record.AppendChild(eFileName)

        'total wages
        eFileName = Document.CreateElement("TotalWages")
        newAmt = CDec(TextLine.Substring(9, 15)) / 100
        eFileName.InnerText = Format(newAmt, "0.00")
        RV_NE_Record.AppendChild(eFileName)

        'total tax
        eFileName = Document.CreateElement("TotalTaxes")
        newAmt = CDec(TextLine.Substring(24, 15)) / 100
        eFileName.InnerText = Format(newAmt, "0.00")
        RV_NE_Record.AppendChild(eFileName)

        Return (RV_NE_Record)

    End Function

    ''' <summary>
    ''' IN state totals: a thirteen-digit count at offset 4 and two thirteen-digit implied-cent
    ''' amounts.
    ''' </summary>
    Private Function Process_RV_Record_IN(ByVal TextLine As String) As Xml.XmlElement

        Dim eFileName, RV_IN_Record As Xml.XmlElement
        Dim newAmt As Decimal

        RV_IN_Record = Document.CreateElement("Record")
        RV_IN_Record.SetAttribute("Type", "RV_IN")

        eFileName = Document.CreateElement("TotalRecords")
        ' A count above 2147483647 overflows CInt and ends the import with that error, which
        ' BuildReport passes on.
        eFileName.InnerText = CInt(TextLine.Substring(4, 13)) 'Employees / records
        RV_IN_Record.AppendChild(eFileName)

        'total state tax
        eFileName = Document.CreateElement("TotalStateTax")
        ' Parsed without a numeric check, so a blank field throws; "0000000012345" gives "123.45".
        newAmt = CDec(TextLine.Substring(17, 13)) / 100
        eFileName.InnerText = Format(newAmt, "0.00")
        RV_IN_Record.AppendChild(eFileName)

        'total county tax
        eFileName = Document.CreateElement("TotalCountyTax")
        newAmt = CDec(TextLine.Substring(30, 13)) / 100
        eFileName.InnerText = Format(newAmt, "0.00")
        RV_IN_Record.AppendChild(eFileName)

        Return (RV_IN_Record)

    End Function
End Class
End Namespace
