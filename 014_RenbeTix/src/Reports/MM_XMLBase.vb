' Turns magnetic-media filing data into XML that ReportPrinterBase lays out and shows as two
' reports: a journal and a log. The journal's LoadDocument must run first; it reads the title and
' period from a source XmlDocument, writes header and layout XML, and prepares a ReportData
' element and the first page element. Each Build*Record function then cuts one fixed-width text
' line at fixed character offsets into a detached Record element, whose first child is its
' RecordType and whose fields carry a Label attribute. The log is built in its constructor, takes
' lines through AddItem (or its three aliases) with its own paging, and is finished by one call to
' Complete.
Imports System.Xml

Namespace Reports

    ''' <summary>
    ''' Journal report; subclasses share the Protected page, data and Y-position state it sets up in
    ''' LoadDocument.
    ''' </summary>
    Friend Class MagneticMediaJournalReport
        Inherits ReportPrinterBase

#Region " Public Variables "

        ''' <summary>
        ''' Both are empty until LoadDocument copies them from the source document.
        ''' </summary>
        Friend BaseReportName As String
        Friend ReportPeriod As String

        Private _sourceDocument As XmlDocument
        Private _fileName As String

        ''' <summary>
        ''' Created in LoadDocument but not attached to Document there, so whatever fills it must
        ''' also append it to the root.
        ''' </summary>
        Protected _reportDataElement As XmlElement
        Protected _currentPageElement As XmlElement

        ''' <summary>
        ''' Vertical position on the current page; LoadDocument starts it at 110, the same top the
        ''' log report uses.
        ''' </summary>
        Protected _currentY As Single

#End Region

#Region " Public Sub New() "
        ''' <summary>
        ''' Sets only report identity and printer options; no XML exists until LoadDocument runs.
        ''' </summary>
        Friend Sub New()

            MyBase.Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.RP11_XMLExportPrescreen
            MyBase.ReportTitle = "Magnetic-Media / Electronic Filing Journal"
            MyBase.CanChangeLayout = True
            MyBase.IsPageNumbered = False
            MyBase.HelpTopic = "MMProcessing"
            MyBase.ApplyPrinterSettings(False, False, "**", 0)

        End Sub
#End Region

#Region " Friend Sub LoadDocument( XmlDocument, String ) "
        ''' <summary>
        ''' Must be called before any Build*Record or StartPage3, because it is what creates the
        ''' header, layout and page state those rely on.
        ''' </summary>
        Friend Sub LoadDocument(ByVal sourceDocument As XmlDocument, ByVal fileName As String)

            ' Runs before Document is touched; the header elements below are appended to
            ' Document's root afterwards and ahead of WriteLayoutXml.
            MyBase.BuildReportXml()

            _sourceDocument = sourceDocument
            _fileName = fileName

            ' "//" matches the first Title anywhere in the source; if either path has no match,
            ' SelectSingleNode returns Nothing and reading InnerText throws
            ' NullReferenceException.
            BaseReportName = _sourceDocument.SelectSingleNode("//Title").InnerText
            ReportPeriod = _sourceDocument.SelectSingleNode("//ReportPeriod/Display").InnerText

            Dim element As XmlElement

            element = Document.CreateElement("Title")
            element.InnerText = ReportTitle
            element = Document.CreateElement("BaseReport")
            element.InnerText = BaseReportName

            Document.DocumentElement.AppendChild(element)

            element = Document.CreateElement("Period")
            element.InnerText = ReportPeriod

            Document.DocumentElement.AppendChild(element)

            ' Layout XML is written after BaseReport and Period, so those header elements come
            ' first under the root.
            MyBase.WriteLayoutXml()

            _reportDataElement = Document.CreateElement("ReportData")

            ' The first page is named Page1 and starts at Y = 110.
            _currentPageElement = Document.CreateElement("Page1")
            _currentY = 110

        End Sub
#End Region

#Region " Protected Sub StartPage3( Integer ) "
        ''' <summary>
        ''' Replaces the current page element with a new detached one named "Page" plus the number
        ''' (3 gives Page3); the previous page is not attached here and _currentY is not reset, so
        ''' callers handle both.
        ''' </summary>
        Protected Sub StartPage3(ByVal pageNumber As Integer)

            Dim pageText As String = CStr(pageNumber)

            _currentPageElement = Document.CreateElement("Page" & pageText)

        End Sub
#End Region

#Region " Protected Function BuildSubmitterRecord( String ) As XmlElement "
        ''' <summary>
        ''' Needs a line of at least 203 characters (Telephone reads 193 to 202); a shorter one
        ''' makes Substring throw ArgumentOutOfRangeException. The returned Record is detached and
        ''' must be appended by the caller.
        ''' </summary>
        Protected Function BuildSubmitterRecord(ByVal line As String) As XmlElement

            Dim record As XmlElement
            Dim text As String

            record = Document.CreateElement("Record")

            Dim field As XmlElement
            field = Document.CreateElement("RecordType")
            field.InnerText = "A"
            record.AppendChild(field)

            ' Name, FEIN, address and contact are copied untrimmed, so their padding spaces stay
            ' in the text.
            field = Document.CreateElement("SubmitterName")
            field.SetAttribute("Label", "Submitter Name:")
            field.InnerText = line.Substring(23, 50)
            record.AppendChild(field)

            field = Document.CreateElement("FEIN")
            field.SetAttribute("Label", "Federal EIN:")
            field.InnerText = line.Substring(5, 9)
            record.AppendChild(field)

            field = Document.CreateElement("Address")
            field.SetAttribute("Label", "Submitter Address:")
            field.InnerText = line.Substring(73, 40)
            record.AppendChild(field)

            ' City is chars 113–137, state 138–139 and zip 153–157; chars 140–152 are skipped.
            ' Each part is right-trimmed, e.g. "SPRINGFIELD" padded to 25, "IL", "62701" become
            ' "SPRINGFIELD / IL / 62701".
            text = line.Substring(113, 25).TrimEnd
            text &= " / " & line.Substring(138, 2).TrimEnd
            text &= " / " & line.Substring(153, 5).TrimEnd
            field = Document.CreateElement("CityStateZip")
            field.SetAttribute("Label", "City/State/Zip:")
            field.InnerText = text
            record.AppendChild(field)

            field = Document.CreateElement("Contact")
            field.SetAttribute("Label", "Contact:")
            field.InnerText = line.Substring(163, 30)
            record.AppendChild(field)

            field = Document.CreateElement("Telephone")
            field.SetAttribute("Label", "Telephone:")
            text = line.Substring(193, 10)
            ' Splits the ten digits 3-3-4: "5551234567" becomes "(555) 123-4567"; any ten
            ' characters are formatted the same way, digits or not.
            text = "(" & text.Substring(0, 3) & ") " & text.Substring(3, 3) & "-" & text.Substring(6, 4)
            field.InnerText = text
            record.AppendChild(field)

            Return record

        End Function
#End Region

#Region " Protected Function BuildOrganizationRecord( String ) As XmlElement "
        ''' <summary>
        ''' Needs at least 257 characters (zip reads 252 to 256). Unlike the submitter record, every
        ''' field here is right-trimmed.
        ''' </summary>
        Protected Function BuildOrganizationRecord(ByVal line As String) As XmlElement

            Dim record As XmlElement
            Dim text As String

            record = Document.CreateElement("Record")

            Dim field As XmlElement
            field = Document.CreateElement("RecordType")
            field.InnerText = "B"
            record.AppendChild(field)

            field = Document.CreateElement("OrganizationName")
            field.SetAttribute("Label", "Organization Name:")
            field.InnerText = line.Substring(146, 44).TrimEnd
            record.AppendChild(field)

            field = Document.CreateElement("FEIN")
            field.SetAttribute("Label", "Federal EIN:")
            field.InnerText = line.Substring(5, 9).TrimEnd
            record.AppendChild(field)

            field = Document.CreateElement("ComputerName")
            field.SetAttribute("Label", "Computer Name:")
            field.InnerText = line.Substring(14, 8).TrimEnd
            record.AppendChild(field)

            field = Document.CreateElement("Address")
            field.SetAttribute("Label", "Submitter Address:")
            field.InnerText = line.Substring(190, 35).TrimEnd
            record.AppendChild(field)

            ' Same city/state/zip joining as the submitter record, at offsets 225, 245 and 252
            ' with a 20-character city.
            text = line.Substring(225, 20).TrimEnd
            text &= " / " & line.Substring(245, 2).TrimEnd
            text &= " / " & line.Substring(252, 5).TrimEnd
            field = Document.CreateElement("CityStateZip")
            field.SetAttribute("Label", "City/State/Zip:")
            field.InnerText = text
            record.AppendChild(field)

            Return record

        End Function
#End Region

#Region " Protected Function BuildCompanyRecord( String ) As XmlElement "
        ''' <summary>
        ''' Needs at least 158 characters. It reads name, FEIN, address, state and zip at the same
        ''' offsets as BuildSubmitterRecord, untrimmed, with state and zip kept as separate fields.
        ''' </summary>
        Protected Function BuildCompanyRecord(ByVal line As String) As XmlElement

            Dim record As XmlElement

            record = Document.CreateElement("Record")

            Dim field As XmlElement
            field = Document.CreateElement("RecordType")
            field.InnerText = "E"
            record.AppendChild(field)

            field = Document.CreateElement("CompanyName")
            field.SetAttribute("Label", "Company Name:")
            field.InnerText = line.Substring(23, 50)
            record.AppendChild(field)

            field = Document.CreateElement("FEIN")
            field.SetAttribute("Label", "Federal EIN:")
            field.InnerText = line.Substring(5, 9)
            record.AppendChild(field)

            field = Document.CreateElement("CompanyAddress")
            field.SetAttribute("Label", "Address:")
            field.InnerText = line.Substring(73, 40)
            record.AppendChild(field)

            field = Document.CreateElement("CompanyState")
            field.SetAttribute("Label", "State:")
            field.InnerText = line.Substring(138, 2)
            record.AppendChild(field)

            field = Document.CreateElement("CompanyZip")
            field.SetAttribute("Label", "Zip Code:")
            field.InnerText = line.Substring(153, 5)
            record.AppendChild(field)

            Return record

        End Function
#End Region

#Region " Protected Function BuildEmployeeRecord( String ) As XmlElement "
        ''' <summary>
        ''' Needs at least 45 characters.
        ''' </summary>
        Protected Function BuildEmployeeRecord(ByVal line As String) As XmlElement

            Dim record As XmlElement

            record = Document.CreateElement("Record")

            Dim field As XmlElement
            field = Document.CreateElement("RecordType")
            field.InnerText = "S"
            record.AppendChild(field)

            field = Document.CreateElement("EmployeeName")
            field.SetAttribute("Label", "Employee Name:")
            ' Chars 30–40 come first, then a space, then chars 10–29, each fully trimmed; if both
            ' are blank, the result is a single space.
            field.InnerText = line.Substring(30, 11).Trim & " " & line.Substring(10, 20).Trim
            record.AppendChild(field)

            field = Document.CreateElement("SSN")
            field.SetAttribute("Label", "SSAN:")
            field.InnerText = line.Substring(1, 9)
            record.AppendChild(field)

            field = Document.CreateElement("State")
            field.SetAttribute("Label", "State:")
            field.InnerText = line.Substring(43, 2)
            record.AppendChild(field)

            Return record

        End Function
#End Region

#Region " Protected Function BuildTotalRecord( String ) As XmlElement "
        ''' <summary>
        ''' Needs at least 26 characters; both counts are shown with leading zeros removed.
        ''' </summary>
        Protected Function BuildTotalRecord(ByVal line As String) As XmlElement

            Dim record As XmlElement
            Dim text As String

            Dim index As Integer
            Dim field As XmlElement

            record = Document.CreateElement("Record")

            field = Document.CreateElement("RecordType")
            field.InnerText = "T"
            record.AppendChild(field)

            field = Document.CreateElement("TotEmployees")
            field.SetAttribute("Label", "Total S Records:")
            text = line.Substring(1, 7)
            ' Drops leading "0" characters: for "0000123" the first non-zero is at index 4, so
            ' Remove(0, 4) gives "123". If the first character is not "0", nothing is removed. If
            ' all seven are "0", the loop never exits early and "0000000" is kept. A space counts
            ' as non-zero and stops the stripping.
            For index = 0 To (text.Length - 1)

                If Not text.Substring(index, 1) = "0" Then

                    text = text.Remove(0, index)

                    Exit For

                End If

            Next
            field.InnerText = text
            record.AppendChild(field)

            field = Document.CreateElement("TotWages")
            field.SetAttribute("Label", "Total Wages:")
            ' Same stripping over 14 characters: "00000001234567" stops at index 7 and becomes
            ' "1234567".
            text = line.Substring(12, 14)
            For index = 0 To (text.Length - 1)

                If Not text.Substring(index, 1) = "0" Then

                    text = text.Remove(0, index)

                    Exit For

                End If

            Next
            field.InnerText = text
            record.AppendChild(field)

            Return record

        End Function
#End Region

#Region " Protected Function BuildFooterRecord( String ) As XmlElement "
        ''' <summary>
        ''' Needs at least 8 characters; it holds only the count from chars 1–7, stripped of leading
        ''' zeros as in BuildTotalRecord.
        ''' </summary>
        Protected Function BuildFooterRecord(ByVal line As String) As XmlElement

            Dim record As XmlElement
            Dim text As String

            Dim index As Integer
            Dim field As XmlElement

            record = Document.CreateElement("Record")

            field = Document.CreateElement("RecordType")
            field.InnerText = "F"
            record.AppendChild(field)

            field = Document.CreateElement("TotEmployees")
            field.SetAttribute("Label", "Total S Records:")
            text = line.Substring(1, 7)
            For index = 0 To (text.Length - 1)

                If Not text.Substring(index, 1) = "0" Then

                    text = text.Remove(0, index)

                    Exit For

                End If

            Next
            field.InnerText = text
            record.AppendChild(field)

            Return record

        End Function
#End Region

#Region " Protected Function BuildAgentRecord( String ) As XmlElement "
        ''' <summary>
        ''' Needs at least 499 characters, since Notification reads char 498. Fields are read out of
        ''' positional order: the name is at 216, the delivery address at 295 before the location
        ''' address at 273.
        ''' </summary>
        Protected Function BuildAgentRecord(ByVal line As String) As XmlElement

            Dim record As XmlElement
            Dim text As String

            record = Document.CreateElement("Record")

            Dim field As XmlElement
            field = Document.CreateElement("RecordType")
            field.InnerText = "RA"
            record.AppendChild(field)

            field = Document.CreateElement("SubmitterName")
            field.SetAttribute("Label", "Submitter Name:")
            field.InnerText = line.Substring(216, 57).TrimEnd
            record.AppendChild(field)

            field = Document.CreateElement("FEIN")
            field.SetAttribute("Label", "Federal EIN:")
            field.InnerText = line.Substring(2, 9).TrimEnd
            record.AppendChild(field)

            field = Document.CreateElement("PIN")
            field.SetAttribute("Label", "PIN Number:")
            field.InnerText = line.Substring(11, 8).TrimEnd
            record.AppendChild(field)

            field = Document.CreateElement("DeliveryAddress")
            field.SetAttribute("Label", "Delivery Address:")
            field.InnerText = line.Substring(295, 22).TrimEnd
            record.AppendChild(field)

            field = Document.CreateElement("LocationAddress")
            field.SetAttribute("Label", "Location Address:")
            field.InnerText = line.Substring(273, 22).TrimEnd
            record.AppendChild(field)

            ' The branch depends on whether chars 393–394 are non-blank. If they are, the text
            ' joins four trimmed parts from 317, 355, 378 and 393.
            If Not line.Substring(393, 2).Trim = "" Then

                text = line.Substring(317, 22).Trim & " / "
                text &= line.Substring(355, 23).Trim & " / "
                text &= line.Substring(378, 15).Trim & " / " & line.Substring(393, 2).Trim

            Else

                ' In this branch the two characters at 339 and the nine at 341 are added without
                ' trimming, so any padding is kept.
                text = line.Substring(317, 22).Trim & " / "
                text &= line.Substring(339, 2) & " / " & line.Substring(341, 9)

            End If
            field = Document.CreateElement("CityStateZip")
            field.SetAttribute("Label", "City/State/Zip:")
            field.InnerText = text
            record.AppendChild(field)

            field = Document.CreateElement("Contact")
            field.SetAttribute("Label", "Contact:")
            field.InnerText = line.Substring(395, 27).TrimEnd
            record.AppendChild(field)

            field = Document.CreateElement("ContactPhone")
            field.SetAttribute("Label", "Telephone:")
            ' Chars 422–436 are right-trimmed, then a space and the trimmed chars 437–441; when
            ' the second part is blank, the text ends in a space.
            text = line.Substring(422, 15).TrimEnd & " " & line.Substring(437, 5).Trim
            field.InnerText = text
            record.AppendChild(field)

            field = Document.CreateElement("Email")
            field.SetAttribute("Label", "Email Address:")
            field.InnerText = line.Substring(445, 40).TrimEnd
            record.AppendChild(field)

            field = Document.CreateElement("Fax")
            field.SetAttribute("Label", "FAX Number:")
            field.InnerText = line.Substring(488, 10).TrimEnd
            record.AppendChild(field)

            field = Document.CreateElement("Notification")
            field.SetAttribute("Label", "Notification:")
            ' One character is mapped: "1" and "2" get a description, and anything else, including
            ' a space, gives empty text.
            text = line.Substring(498, 1)
            Select Case text

                Case "1" : text = "Email / Internet"
                Case "2" : text = "Postal Service"
                Case Else : text = ""

            End Select
            field.InnerText = text
            record.AppendChild(field)

            Return record

        End Function
#End Region

#Region " Protected Function BuildRecipientRecord( String ) As XmlElement "
        ''' <summary>
        ''' Needs at least 218 characters, because the branch test always reads 216–217. Every
        ''' offset here is the BuildAgentRecord offset minus 177 (393→216, 317→140, 295→118), so the
        ''' address and city/state/zip logic matches that record.
        ''' </summary>
        Protected Function BuildRecipientRecord(ByVal line As String) As XmlElement

            Dim record As XmlElement
            Dim text As String

            record = Document.CreateElement("Record")

            Dim field As XmlElement
            field = Document.CreateElement("RecordType")
            field.InnerText = "RE"
            record.AppendChild(field)

            field = Document.CreateElement("CompanyName")
            field.SetAttribute("Label", "Company Name:")
            field.InnerText = line.Substring(39, 57).TrimEnd
            record.AppendChild(field)

            field = Document.CreateElement("FEIN")
            field.SetAttribute("Label", "Federal EIN:")
            field.InnerText = line.Substring(7, 9).TrimEnd
            record.AppendChild(field)

            field = Document.CreateElement("DeliveryAddress")
            field.SetAttribute("Label", "Delivery Address:")
            field.InnerText = line.Substring(118, 22).TrimEnd
            record.AppendChild(field)

            field = Document.CreateElement("LocationAddress")
            field.SetAttribute("Label", "Location Address:")
            field.InnerText = line.Substring(96, 22).TrimEnd
            record.AppendChild(field)

            If Not line.Substring(216, 2).Trim = "" Then

                text = line.Substring(140, 22).Trim & " / "
                text &= line.Substring(178, 23).Trim & " / "
                text &= line.Substring(201, 15).Trim & " / " & line.Substring(216, 2).Trim

            Else

                text = line.Substring(140, 22).Trim & " / "
                text &= line.Substring(162, 2) & " / " & line.Substring(164, 9)

            End If

            field = Document.CreateElement("CityStateZip")
            field.SetAttribute("Label", "City/State/Zip:")
            field.InnerText = text
            record.AppendChild(field)

            Return record

        End Function
#End Region

#Region " Protected Function BuildRWRecord( String ) As XmlElement "
        ''' <summary>
        ''' Returns a Record that holds only its RecordType "RW"; BuildRORecord, BuildRSRecord,
        ''' BuildRTRecord, BuildRURecord and BuildRFRecord below do the same for their own codes.
        ''' </summary>
        Protected Function BuildRWRecord(ByVal line As String) As XmlElement

            Dim record As XmlElement

            record = Document.CreateElement("Record")

            Dim field As XmlElement
            field = Document.CreateElement("RecordType")
            field.InnerText = "RW"
            record.AppendChild(field)

            Return record

        End Function
#End Region

#Region " Protected Function BuildRORecord( String ) As XmlElement "
        Protected Function BuildRORecord(ByVal line As String) As XmlElement

            Dim record As XmlElement

            record = Document.CreateElement("Record")

            Dim field As XmlElement
            field = Document.CreateElement("RecordType")
            field.InnerText = "RO"
            record.AppendChild(field)

            Return record

        End Function
#End Region

#Region " Protected Function BuildRSRecord( String ) As XmlElement "
        Protected Function BuildRSRecord(ByVal line As String) As XmlElement

            Dim record As XmlElement

            record = Document.CreateElement("Record")

            Dim field As XmlElement
            field = Document.CreateElement("RecordType")
            field.InnerText = "RS"
            record.AppendChild(field)

            Return record

        End Function
#End Region

#Region " Protected Function BuildRTRecord( String ) As XmlElement "
        Protected Function BuildRTRecord(ByVal line As String) As XmlElement

            Dim record As XmlElement

            record = Document.CreateElement("Record")

            Dim field As XmlElement
            field = Document.CreateElement("RecordType")
            field.InnerText = "RT"
            record.AppendChild(field)

            Return record

        End Function
#End Region

#Region " Protected Function BuildRURecord( String ) As XmlElement "
        Protected Function BuildRURecord(ByVal line As String) As XmlElement

            Dim record As XmlElement

            record = Document.CreateElement("Record")

            Dim field As XmlElement
            field = Document.CreateElement("RecordType")
            field.InnerText = "RU"
            record.AppendChild(field)

            Return record

        End Function
#End Region

#Region " Protected Function BuildRFRecord( String ) As XmlElement "
        Protected Function BuildRFRecord(ByVal line As String) As XmlElement

            Dim record As XmlElement

            record = Document.CreateElement("Record")

            Dim field As XmlElement
            field = Document.CreateElement("RecordType")
            field.InnerText = "RF"
            record.AppendChild(field)

            Return record

        End Function
#End Region

    End Class

    ''' <summary>
    ''' Log report, fully set up in its constructor; the required call order is New, any number of
    ''' AddItem calls, then Complete once.
    ''' </summary>
    Friend Class MagneticMediaLogReport
        Inherits ReportPrinterBase

#Region " Private Variables "

        ''' <summary>
        ''' Holds finished pages; it is attached to the root only in Complete.
        ''' </summary>
        Private _reportDataElement As XmlElement
        Private _pageElement As XmlElement
        ''' <summary>
        ''' Counts pages created so far and names each one; Complete also uses it as the last page
        ''' number.
        ''' </summary>
        Private _pageCount As Integer = 0
        ''' <summary>
        ''' True when no page is open; starts True so the first AddItem opens Page1.
        ''' </summary>
        Private _needsNewPage As Boolean = True

        Private _currentY As Single

#End Region

#Region " Friend Sub New( String, String ) "
        ''' <summary>
        ''' The given base report name and period become the BaseReport and Period header elements.
        ''' </summary>
        Friend Sub New(ByVal baseReport As String, ByVal period As String)

            MyBase.Identifier2 = RenbeTix.Support.cEnum.RpIdentifier.RP11_XMLExportLog
            MyBase.ReportTitle = "Magnetic-Media / Electronic Filing Log"
            MyBase.CanChangeLayout = True
            MyBase.IsPageNumbered = False
            MyBase.HelpTopic = "MMProcessing"
            MyBase.ApplyPrinterSettings(False, False, "**", 0)

            ' Runs before Document is touched; the header is appended after it and before
            ' WriteLayoutXml.
            MyBase.BuildReportXml()

            Dim element As XmlElement

            element = Document.CreateElement("BaseReport")
            element.InnerText = baseReport
            Document.DocumentElement.AppendChild(element)

            element = Document.CreateElement("Period")
            element.InnerText = period
            Document.DocumentElement.AppendChild(element)

            MyBase.WriteLayoutXml()

            _reportDataElement = Document.CreateElement("ReportData")

        End Sub
#End Region

#Region " Friend Sub AddItem( String ) "
        ''' <summary>
        ''' Adds one Item element holding the text to the open page, opening a new page first when
        ''' needed. A page is closed (attached to ReportData) as soon as the running Y passes
        ''' UsableHeight − 50.
        ''' </summary>
        Friend Sub AddItem(ByVal itemText As String)

            If _needsNewPage = True Then

                ' A new page is named from the incremented count and restarts at Y = 110.
                _pageCount += 1
                _pageElement = Document.CreateElement("Page" & _pageCount)
                _currentY = 110
                _needsNewPage = False

            End If
            Dim item As XmlElement
            item = Document.CreateElement("Item")
            item.InnerText = itemText
            _pageElement.AppendChild(item)
            ' If BodyHeight were 20 and UsableHeight 1000, the page would close once Y > 950:
            ' after 42 items Y = 950, so the 43rd item (Y = 970) is the last one on the page.
            _currentY += Layout.BodyHeight

            If _currentY > Layout.UsableHeight - 50 Then

                _reportDataElement.AppendChild(_pageElement)
                _needsNewPage = True

            End If

        End Sub
#End Region

        ' The wage files write their log lines as WriteLine, Write or WriteToFilingHistoryLog:
        ' each is AddItem.
        Friend Sub WriteLine(ByVal itemText As String)
            ' Each of these three forwards its text to AddItem unchanged.
            AddItem(itemText)
        End Sub

        Friend Sub Write(ByVal itemText As String)
            AddItem(itemText)
        End Sub

        Friend Sub WriteToFilingHistoryLog(ByVal itemText As String)
            AddItem(itemText)
        End Sub

#Region " Friend Sub Complete() "
        ''' <summary>
        ''' Attaches any open page, puts ReportData under the root and opens the display window; it
        ''' should be called once, after all items are added.
        ''' </summary>
        Friend Sub Complete()

            ' A False flag means a page is still open and holds at least one item not yet
            ' attached; a True flag means the last page was already attached in AddItem, so it is
            ' not added twice.
            If _needsNewPage = False Then

                _reportDataElement.AppendChild(_pageElement)

            End If
            Document.DocumentElement.AppendChild(_reportDataElement)
            ' With no items, _pageCount is still 0, ReportData is empty and LastPage2 becomes 0.
            LastPage2 = _pageCount
            MyBase.ShowDisplayWindow(True)

        End Sub
#End Region

    End Class

End Namespace
