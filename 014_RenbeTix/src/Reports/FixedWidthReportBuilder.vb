' Turns fixed-column payroll text files into an XML report laid out on pages, with one builder
' class per input format. Each Export method calls LoadDocument, then its Load method, then
' attaches _reportDataElement to the document root and shows the display window. The Load method
' reads the file, builds a "Record" element of labelled fields for each record, and passes it to
' ImportRcd. ImportRcd adds the record to _currentPageElement and that page to _reportDataElement.
' A print pointer grows by Layout.BodyHeight times each record's row count, and passing
' Layout.BreakPosition starts a new page through StartPage3; the final page count goes to
' LastPage2.
Namespace Reports

    ''' <summary>
    ''' Reads a file of text lines whose first letter picks the record type: A, B, E, S, T or F.
    ''' </summary>
    Friend Class FixedWidthReportBuilder : Inherits MagneticMediaJournalReport
        Private iBaseCount As Integer = 0
        Private iBaseRcd As Boolean = True

        ''' <summary>
        ''' LoadRecords catches its own exceptions, so the report data element is still attached and
        ''' the window still shown, holding the records read before any failure. The attach comes
        ''' after loading so that every page and record is already in place.
        ''' </summary>
        Friend Sub ExportReport(ByVal laX As System.Xml.XmlDocument, ByVal sFile As String)
            'The parent node of this file will be a single submission header.
            LoadDocument(laX, sFile)

            'import one record to the xmlDocument
            LoadRecords(sFile)

            'Add the submission header to the data layer.
            Document.DocumentElement.AppendChild(_reportDataElement)
            ShowDisplayWindow(True)

        End Sub

        ''' <summary>
        ''' Walks the file one line at a time, building one element per recognised line and tracking
        ''' vertical position in dtPrint so records can be split across pages; pageCount starts at 1
        ''' for the page already open.
        ''' </summary>
        Friend Sub LoadRecords(ByVal sFile As String)
            Dim recordCount As Integer
            Dim pageCount As Integer = 1
            Dim pageRecordCount As Integer = 0
            Dim objReader As System.IO.StreamReader = Nothing
            Dim sLine As String
            Dim objxmlRecord As System.Xml.XmlElement = Nothing

            ' For example, with BodyHeight 10 a B record moves dtPrint down by 80 and an S record
            ' by 50.
            Dim dtPrint As Single = Layout.StartPosition
            ' Any failure, including opening sFile or a line too short for its Substring calls, is
            ' caught below, shown to the user, and ends loading.
            Try
                objReader = New System.IO.StreamReader(sFile)
                While objReader.Peek >= 0
                    sLine = objReader.ReadLine()

                    ' A line whose first letter matches none of these, such as an empty one,
                    ' keeps the previous objxmlRecord, which ImportRcd appends again. AppendChild
                    ' moves a node already in the document, so the record is not duplicated.
                    If sLine.StartsWith("A", StringComparison.Ordinal) Then
                        'file header record
                        objxmlRecord = BuildTransmitterRecord(sLine)
                        ' Row heights by type are A 7, B 8, E 7, S 5, T 4 and F 5; they only drive
                        ' paging and have no effect on the elements built.
                        recordCount = 7
                        dtPrint += (Layout.BodyHeight * (recordCount)) 'increase print pointer!
                    ElseIf sLine.StartsWith("B", StringComparison.Ordinal) Then
                        objxmlRecord = BuildSubmitterRecord3(sLine)
                        recordCount = 8
                        dtPrint += (Layout.BodyHeight * (recordCount)) 'increase print pointer!
                    ElseIf sLine.StartsWith("E", StringComparison.Ordinal) Then
                        objxmlRecord = BuildEmployerRecord(sLine)
                        recordCount = 7
                        dtPrint += (Layout.BodyHeight * (recordCount)) 'increase print pointer!
                    ElseIf sLine.StartsWith("S", StringComparison.Ordinal) Then
                        objxmlRecord = BuildEmployeeRecord(sLine)
                        recordCount = 5
                        dtPrint += (Layout.BodyHeight * (recordCount)) 'increase print pointer!
                    ElseIf sLine.StartsWith("T", StringComparison.Ordinal) Then
                        objxmlRecord = BuildTotalsRecord(sLine)
                        recordCount = 4
                        dtPrint += (Layout.BodyHeight * (recordCount)) 'increase print pointer!
                    ElseIf sLine.StartsWith("F", StringComparison.Ordinal) Then
                        objxmlRecord = BuildFinalRecord(sLine)
                        recordCount = 5
                        dtPrint += (Layout.BodyHeight * (recordCount)) 'increase print pointer!
                    End If
                    ' The pointer is advanced before this test, so the record that crosses
                    ' BreakPosition is the one that triggers the new page. After the reset, that
                    ' record's own height is added to the new page's count.
                    If dtPrint > Layout.BreakPosition Then
                        ' pageCount starts at 1, so the first break calls StartPage3(2).
                        pageCount += 1 : dtPrint = Layout.StartPosition + (Layout.BodyHeight * (recordCount))
                        Call StartPage3(pageCount)
                    End If
                    ' Resetting here means a following unmatched line adds nothing to dtPrint and
                    ' so cannot trigger a page break by itself.
                    recordCount = 0
                    If objxmlRecord IsNot Nothing Then ImportRcd(objxmlRecord)
                End While
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            Finally
                ' Closing in Finally releases the file whether loading ended normally or through
                ' the Catch.
                If objReader IsNot Nothing Then objReader.Close()
            End Try
            ' Runs even after an error, so LastPage2 holds the pages reached before the failure.
            LastPage2 = pageCount
        End Sub

        ''' <summary>
        ''' Appending the page element each time is harmless when it is already attached, because
        ''' AppendChild moves an existing child to the end instead of copying it; whatever element
        ''' _currentPageElement holds gets attached as soon as it receives a record.
        ''' </summary>
        Private Sub ImportRcd(ByVal laxRecord As System.Xml.XmlElement)
            'Append the current record to the end of the current page, which is appended to the current form.
            _currentPageElement.AppendChild(laxRecord)
            _reportDataElement.AppendChild(_currentPageElement)
        End Sub

        ''' <summary>
        ''' Offsets are zero-based. FEIN is taken from 5 to 13, the name from 23 to 72 and the
        ''' address from 73 to 112, all without trimming, so trailing padding stays in the text. The
        ''' telephone slice needs a line of at least 203 characters, or Substring throws to
        ''' LoadRecords.
        ''' </summary>
        Protected Function BuildTransmitterRecord(ByVal psRcd As String) As System.Xml.XmlElement
            Dim laxRcd, laxFld As System.Xml.XmlElement
            Dim recordCount As Integer
            Dim lsVal As String

            laxRcd = Document.CreateElement("Record")

            laxFld = Document.CreateElement("RecordType")
            laxFld.InnerText = "A"
            laxRcd.AppendChild(laxFld)

            laxFld = Document.CreateElement("FEIN")
            laxFld.SetAttribute("Label", "Federal EIN:")
            laxFld.InnerText = psRcd.Substring(5, 9)
            laxRcd.AppendChild(laxFld)

            laxFld = Document.CreateElement("TransmitterName")
            laxFld.SetAttribute("Label", "Transmitter Name:")
            laxFld.InnerText = psRcd.Substring(23, 50)
            laxRcd.AppendChild(laxFld)

            laxFld = Document.CreateElement("Address")
            laxFld.SetAttribute("Label", "Transmitter Address:")
            laxFld.InnerText = psRcd.Substring(73, 40)
            laxRcd.AppendChild(laxFld)

            ' City 113 to 137, state 138 to 139 and ZIP 153 to 157 are trimmed and joined, so
            ' "Springfield" padded, "ST" and "12345" give "Springfield / ST / 12345"; a blank
            ' state gives "Springfield /  / 12345". Characters 140 to 152 are not read.
            lsVal = psRcd.Substring(113, 25).TrimEnd()
            lsVal = lsVal & " / " & psRcd.Substring(138, 2).TrimEnd()
            lsVal = lsVal & " / " & psRcd.Substring(153, 5).TrimEnd()

            laxFld = Document.CreateElement("CityStateZip")
            laxFld.SetAttribute("Label", "City/State/Zip:")
            laxFld.InnerText = lsVal
            laxRcd.AppendChild(laxFld)

            laxFld = Document.CreateElement("Contact")
            laxFld.SetAttribute("Label", "Contact:")
            laxFld.InnerText = psRcd.Substring(163, 30)
            laxRcd.AppendChild(laxFld)

            laxFld = Document.CreateElement("Telephone")
            laxFld.SetAttribute("Label", "Telephone:")
            ' Ten digits are split 3-3-4, so "0123456789" becomes "(012) 345-6789"; any characters
            ' there are used as they stand.
            lsVal = psRcd.Substring(193, 10)
            lsVal = "(" & lsVal.Substring(0, 3) & ") " & lsVal.Substring(3, 3) & "-" & lsVal.Substring(6, 4)
            laxFld.InnerText = lsVal
            laxRcd.AppendChild(laxFld)
            recordCount = 7
            Return laxRcd
        End Function

        ''' <summary>
        ''' Every field is trimmed, and the ZIP slice needs at least 257 characters. Positions 24 to
        ''' 26 and 30 to 145 are skipped.
        ''' </summary>
        Protected Function BuildSubmitterRecord3(ByVal psRcd As String) As System.Xml.XmlElement
            Dim laxRcd, laxFld As System.Xml.XmlElement
            Dim recordCount As Integer
            Dim lsVal As String

            laxRcd = Document.CreateElement("Record")

            laxFld = Document.CreateElement("RecordType")
            laxFld.InnerText = "B"
            laxRcd.AppendChild(laxFld)

            laxFld = Document.CreateElement("FEIN")
            laxFld.SetAttribute("Label", "Federal EIN:")
            laxFld.InnerText = psRcd.Substring(5, 9).TrimEnd()
            laxRcd.AppendChild(laxFld)

            laxFld = Document.CreateElement("ComputerName")
            laxFld.SetAttribute("Label", "Computer Name:")
            laxFld.InnerText = psRcd.Substring(14, 8).TrimEnd()
            laxRcd.AppendChild(laxFld)

            laxFld = Document.CreateElement("InternalLabel")
            laxFld.SetAttribute("Label", "Internal Label:")
            laxFld.InnerText = psRcd.Substring(22, 2).TrimEnd()
            laxRcd.AppendChild(laxFld)

            laxFld = Document.CreateElement("RecordingCode")
            laxFld.SetAttribute("Label", "Recording Code:")
            laxFld.InnerText = psRcd.Substring(27, 3).TrimEnd()
            laxRcd.AppendChild(laxFld)

            laxFld = Document.CreateElement("OrganizationName")
            laxFld.SetAttribute("Label", "Organization Name:")
            laxFld.InnerText = psRcd.Substring(146, 44).TrimEnd()
            laxRcd.AppendChild(laxFld)

            laxFld = Document.CreateElement("Address")
            laxFld.SetAttribute("Label", "Submitter Address:")
            laxFld.InnerText = psRcd.Substring(190, 35).TrimEnd()
            laxRcd.AppendChild(laxFld)

            lsVal = psRcd.Substring(225, 20).TrimEnd()
            lsVal = lsVal & " / " & psRcd.Substring(245, 2).TrimEnd()
            lsVal = lsVal & " / " & psRcd.Substring(252, 5).TrimEnd()

            laxFld = Document.CreateElement("CityStateZip")
            laxFld.SetAttribute("Label", "City/State/Zip:")
            laxFld.InnerText = lsVal
            laxRcd.AppendChild(laxFld)

            recordCount = 8
            Return laxRcd
        End Function

        ''' <summary>
        ''' FEIN, name, address and City/State/Zip use the same columns and handling as the A
        ''' record. Employment type is the single character at 159 and the UI account is 172 to 177
        ''' trimmed, so the line needs at least 178 characters.
        ''' </summary>
        Private Function BuildEmployerRecord(ByVal psRcd As String) As System.Xml.XmlElement
            Dim laxRcd, laxFld As System.Xml.XmlElement
            Dim recordCount As Integer
            Dim lsVal As String

            laxRcd = Document.CreateElement("Record")

            laxFld = Document.CreateElement("RecordType")
            laxFld.InnerText = "E"
            laxRcd.AppendChild(laxFld)

            laxFld = Document.CreateElement("FEIN")
            laxFld.SetAttribute("Label", "Federal EIN:")
            laxFld.InnerText = psRcd.Substring(5, 9)
            laxRcd.AppendChild(laxFld)

            laxFld = Document.CreateElement("EmployerName")
            laxFld.SetAttribute("Label", "Employer Name:")
            laxFld.InnerText = psRcd.Substring(23, 50)
            laxRcd.AppendChild(laxFld)

            laxFld = Document.CreateElement("EmployerAddress")
            laxFld.SetAttribute("Label", "Address:")
            laxFld.InnerText = psRcd.Substring(73, 40)
            laxRcd.AppendChild(laxFld)

            lsVal = psRcd.Substring(113, 25).TrimEnd()
            lsVal = lsVal & " / " & psRcd.Substring(138, 2).TrimEnd()
            lsVal = lsVal & " / " & psRcd.Substring(153, 5).TrimEnd()

            laxFld = Document.CreateElement("CityStateZip")
            laxFld.SetAttribute("Label", "City/State/Zip:")
            laxFld.InnerText = lsVal
            laxRcd.AppendChild(laxFld)

            laxFld = Document.CreateElement("EmploymentType")
            laxFld.SetAttribute("Label", "Employment Type:")
            laxFld.InnerText = psRcd.Substring(159, 1)
            laxRcd.AppendChild(laxFld)

            laxFld = Document.CreateElement("UIAccountNum")
            laxFld.SetAttribute("Label", "UI Account #:")
            laxFld.InnerText = psRcd.Substring(172, 6).TrimEnd()
            laxRcd.AppendChild(laxFld)
            recordCount = 7
            Return laxRcd
        End Function

        ''' <summary>
        ''' SSN is read from 1 to 9 untrimmed, and the taxable-wages cents need a line of at least
        ''' 105 characters.
        ''' </summary>
        Private Function BuildEmployeeRecord(ByVal psRcd As String) As System.Xml.XmlElement
            Dim laxRcd, laxFld As System.Xml.XmlElement
            Dim recordCount As Integer
            Dim lsVal As String

            laxRcd = Document.CreateElement("Record")

            laxFld = Document.CreateElement("RecordType")
            laxFld.InnerText = "S"
            laxRcd.AppendChild(laxFld)

            laxFld = Document.CreateElement("SSN")
            laxFld.SetAttribute("Label", "SSAN:")
            laxFld.InnerText = psRcd.Substring(1, 9)
            laxRcd.AppendChild(laxFld)

            laxFld = Document.CreateElement("EmployeeName")
            laxFld.SetAttribute("Label", "Employee Name:")
            ' Three trimmed fields joined by spaces: 10 to 29, 30 to 40, and the single character
            ' at 42; position 41 is not read. If the last field is blank the result ends with a
            ' space.
            laxFld.InnerText = psRcd.Substring(10, 20).Trim & " " & psRcd.Substring(30, 11).Trim & " " & psRcd.Substring(42, 1).Trim
            laxRcd.AppendChild(laxFld)

            laxFld = Document.CreateElement("GrossWages")
            laxFld.SetAttribute("Label", "Gross Wages:")
            ' Twelve dollar digits from 63 and two cent digits from 75 are joined with a point
            ' before leading zeros are stripped.
            lsVal = psRcd.Substring(63, 12) & "." & psRcd.Substring(75, 2)
            ' Leading zeros are stripped up to the first other character, so "000000012345" & "."
            ' & "67" becomes "12345.67". An all-zero amount stops at the point and gives ".00",
            ' which the next line turns into "0.00". A space-padded field is left as it is, and
            ' ".05" gets its leading zero too.
            For x As Integer = 0 To lsVal.Length - 1
                If lsVal.Substring(x, 1) = "0" Then
                    'zero remove
                Else
                    lsVal = lsVal.Remove(0, x)
                    Exit For
                End If
            Next
            If lsVal.StartsWith(".") Then lsVal = "0" & lsVal
            laxFld.InnerText = lsVal
            laxRcd.AppendChild(laxFld)

            laxFld = Document.CreateElement("TaxableWages")
            laxFld.SetAttribute("Label", "Taxable Wages:")
            ' Dollars 91 to 102 and cents 103 to 104 go through the same zero stripping and "0"
            ' prefix as gross wages.
            lsVal = psRcd.Substring(91, 12) & "." & psRcd.Substring(103, 2)
            For x As Integer = 0 To lsVal.Length - 1
                If lsVal.Substring(x, 1) = "0" Then
                    'zero remove
                Else
                    lsVal = lsVal.Remove(0, x)
                    Exit For
                End If
            Next
            If lsVal.StartsWith(".") Then lsVal = "0" & lsVal
            laxFld.InnerText = lsVal
            laxRcd.AppendChild(laxFld)
            recordCount = 5
            Return laxRcd
        End Function

        ''' <summary>
        ''' The last slice reaches position 67, so the line needs at least 68 characters.
        ''' </summary>
        Protected Function BuildTotalsRecord(ByVal psRcd As String) As System.Xml.XmlElement
            Dim laxRcd As System.Xml.XmlElement = Nothing
            Dim laxFld As System.Xml.XmlElement
            Dim recordCount As Integer
            Dim lsVal As String

            laxRcd = Document.CreateElement("Record")

            laxFld = Document.CreateElement("RecordType")
            laxFld.InnerText = "T"
            laxRcd.AppendChild(laxFld)

            laxFld = Document.CreateElement("TotEmployees")
            laxFld.SetAttribute("Label", "Total S Records:")
            '2-8 total sals
            lsVal = psRcd.Substring(1, 7)
            For x As Integer = 0 To lsVal.Length - 1
                If lsVal.Substring(x, 1) = "0" Then
                    'zero remove
                Else
                    lsVal = lsVal.Remove(0, x)
                    Exit For
                End If
            Next
            laxFld.InnerText = lsVal
            laxRcd.AppendChild(laxFld)

            laxFld = Document.CreateElement("GrossWages")
            laxFld.SetAttribute("Label", "Gross Wages:")
            '27-38 dollars, 39-40 cents
            lsVal = psRcd.Substring(26, 12) & "." & psRcd.Substring(38, 2)
            For x As Integer = 0 To lsVal.Length - 1
                If lsVal.Substring(x, 1) = "0" Then
                    'zero remove
                Else
                    lsVal = lsVal.Remove(0, x)
                    Exit For
                End If
            Next
            If lsVal.StartsWith(".") Then lsVal = "0" & lsVal
            laxFld.InnerText = lsVal
            laxRcd.AppendChild(laxFld)

            laxFld = Document.CreateElement("TaxableWages")
            laxFld.SetAttribute("Label", "Taxable Wages:")
            lsVal = psRcd.Substring(54, 12) & "." & psRcd.Substring(66, 2)
            For x As Integer = 0 To lsVal.Length - 1
                If lsVal.Substring(x, 1) = "0" Then
                    'zero remove
                Else
                    lsVal = lsVal.Remove(0, x)
                    Exit For
                End If
            Next
            If lsVal.StartsWith(".") Then lsVal = "0" & lsVal
            laxFld.InnerText = lsVal
            laxRcd.AppendChild(laxFld)

            recordCount = 4
            Return laxRcd
        End Function

        ''' <summary>
        ''' Two ten-digit counts and two thirteen-digit amounts; the last cents slice reaches
        ''' position 84, so the line needs at least 85 characters.
        ''' </summary>
        Protected Function BuildFinalRecord(ByVal psRcd As String) As System.Xml.XmlElement
            Dim laxRcd As System.Xml.XmlElement = Nothing
            Dim laxFld As System.Xml.XmlElement
            Dim recordCount As Integer
            Dim lsVal As String

            laxRcd = Document.CreateElement("Record")

            laxFld = Document.CreateElement("RecordType")
            laxFld.InnerText = "F"
            laxRcd.AppendChild(laxFld)

            laxFld = Document.CreateElement("TotEmployees")
            laxFld.SetAttribute("Label", "Total S Records:")
            '2-11 total sals
            lsVal = psRcd.Substring(1, 10)
            For x As Integer = 0 To lsVal.Length - 1
                If lsVal.Substring(x, 1) = "0" Then
                    'zero remove
                Else
                    lsVal = lsVal.Remove(0, x)
                    Exit For
                End If
            Next
            laxFld.InnerText = lsVal
            laxRcd.AppendChild(laxFld)

            laxFld = Document.CreateElement("TotEmployers")
            laxFld.SetAttribute("Label", "Total E Records:")
            '12-21 total emps
            lsVal = psRcd.Substring(11, 10)
            For x As Integer = 0 To lsVal.Length - 1
                If lsVal.Substring(x, 1) = "0" Then
                    'zero remove
                Else
                    lsVal = lsVal.Remove(0, x)
                    Exit For
                End If
            Next
            laxFld.InnerText = lsVal
            laxRcd.AppendChild(laxFld)

            laxFld = Document.CreateElement("TotalWages")
            laxFld.SetAttribute("Label", "Total Wages:")
            '41-53 dollars, 54-55 cents
            lsVal = psRcd.Substring(40, 13) & "." & psRcd.Substring(53, 2)
            For x As Integer = 0 To lsVal.Length - 1
                If lsVal.Substring(x, 1) = "0" Then
                    'zero remove
                Else
                    lsVal = lsVal.Remove(0, x)
                    Exit For
                End If
            Next
            If lsVal.StartsWith(".") Then lsVal = "0" & lsVal
            laxFld.InnerText = lsVal
            laxRcd.AppendChild(laxFld)

            laxFld = Document.CreateElement("TotalTaxableWages")
            laxFld.SetAttribute("Label", "Total Taxable Wages:")
            '71-83 dollars, 84-85 cents
            lsVal = psRcd.Substring(70, 13) & "." & psRcd.Substring(83, 2)
            For x As Integer = 0 To lsVal.Length - 1
                If lsVal.Substring(x, 1) = "0" Then
                    'zero remove
                Else
                    lsVal = lsVal.Remove(0, x)
                    Exit For
                End If
            Next
            If lsVal.StartsWith(".") Then lsVal = "0" & lsVal
            laxFld.InnerText = lsVal
            laxRcd.AppendChild(laxFld)

            recordCount = 5
            Return laxRcd
        End Function

    End Class


    ''' <summary>
    ''' Reads a file where every line is one record of a single layout with no type letter, each
    ''' taking seven body rows.
    ''' </summary>
    Friend Class QuarterlyReportBuilder : Inherits MagneticMediaJournalReport
        Private iBaseCount As Integer = 0
        Private iBaseRcd As Boolean = True

        ''' <summary>
        ''' Same order as ExportReport: load, attach the report data, then show the window, which
        ''' still happens after a load error.
        ''' </summary>
        Friend Sub ExportEmployerReport(ByVal laX As System.Xml.XmlDocument, ByVal sFile As String)
            'The parent node of this file will be a single submission header.
            LoadDocument(laX, sFile)

            'import one record to the xmlDocument
            LoadEmployerRecords(sFile)

            'Add the submission header to the data layer.
            Document.DocumentElement.AppendChild(_reportDataElement)
            ShowDisplayWindow(True)
        End Sub

        ''' <summary>
        ''' Unlike LoadRecords, every line goes through Rcd. There is no type dispatch and no null
        ''' check, since Rcd either returns an element or throws into the Catch.
        ''' </summary>
        Friend Sub LoadEmployerRecords(ByVal sFile As String)
            Dim recordCount As Integer
            Dim pageCount As Integer = 1
            Dim pageRecordCount As Integer = 0
            Dim objReader As System.IO.StreamReader = Nothing
            Dim sLine As String
            Dim objxmlRecord As System.Xml.XmlElement = Nothing

            Dim dtPrint As Single = Layout.StartPosition
            ' Any failure, including opening sFile or a line shorter than 100 characters, is
            ' caught below, shown to the user, and ends loading.
            Try
                objReader = New System.IO.StreamReader(sFile)
                While objReader.Peek >= 0
                    sLine = objReader.ReadLine()

                    objxmlRecord = Rcd(sLine)
                    dtPrint += (Layout.BodyHeight * (7)) 'increase print pointer!
                    recordCount = 0
                    Dim iAddHdrRcds As Integer
                    ' From the second page on, seven more body heights are added to the break test
                    ' only, not to dtPrint. With BodyHeight 10 and BreakPosition 180, a record
                    ' that brings dtPrint to 150 stays put on page 1, but on a later page 150 + 70
                    ' = 220 starts a new page.
                    If pageCount = 1 Then
                        iAddHdrRcds = 0
                    Else
                        iAddHdrRcds = 7
                    End If

                    If dtPrint + (Layout.BodyHeight * iAddHdrRcds) > Layout.BreakPosition Then
                        ' The new page's pointer already includes the seven rows of the record
                        ' that caused the break.
                        pageCount += 1 : dtPrint = Layout.StartPosition + (Layout.BodyHeight * (7))
                        Call StartPage3(pageCount)
                    End If
                    ' Runs after the possible StartPage3 call, so a record that triggered a break
                    ' goes to the newly started page.
                    ImportRcd(objxmlRecord)
                End While
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            Finally
                If objReader IsNot Nothing Then objReader.Close()
            End Try
            LastPage2 = pageCount
        End Sub

        Private Sub ImportRcd(ByVal laxRecord As System.Xml.XmlElement)
            'Append the current record to the end of the current page, which is appended to the current form.
            _currentPageElement.AppendChild(laxRecord)
            _reportDataElement.AppendChild(_currentPageElement)
        End Sub

        ''' <summary>
        ''' Builds one record from a line that must be at least 100 characters long; position 29 and
        ''' positions 45 to 49 and 86 to 89 are not read.
        ''' </summary>
        Private Function Rcd(ByVal psRcd As String) As System.Xml.XmlElement
            Dim laxRcd, laxFld As System.Xml.XmlElement
            Dim lsVal As String

            laxRcd = Document.CreateElement("Record")

            laxFld = Document.CreateElement("RecordType")
            ' A single space is used because lines in this format carry no type letter.
            laxFld.InnerText = " " '" is a space
            laxRcd.AppendChild(laxFld)

            laxFld = Document.CreateElement("Employer")
            laxFld.SetAttribute("Label", "Employer Name:")
            laxFld.InnerText = psRcd.Substring(0, 20).TrimEnd()
            laxRcd.AppendChild(laxFld)

            laxFld = Document.CreateElement("SSN")
            laxFld.SetAttribute("Label", "SSAN:")
            laxFld.InnerText = psRcd.Substring(20, 9).TrimEnd()
            laxRcd.AppendChild(laxFld)

            laxFld = Document.CreateElement("UINumber")
            laxFld.SetAttribute("Label", "Employer No.:")
            laxFld.InnerText = psRcd.Substring(30, 10).TrimEnd()
            laxRcd.AppendChild(laxFld)

            laxFld = Document.CreateElement("QtrYr")
            laxFld.SetAttribute("Label", "Quarter/Year:")
            ' The character at 40, a slash, then the four characters from 41, so "3" and "ABCD"
            ' would give "3/ABCD".
            laxFld.InnerText = psRcd.Substring(40, 1) & "/" & psRcd.Substring(41, 4)
            laxRcd.AppendChild(laxFld)

            ' The 15-character field at 70 is added only when it is not blank, which avoids a
            ' double space between the first field and the character at 85.
            lsVal = psRcd.Substring(50, 20).Trim()
            If psRcd.Substring(70, 15).Trim <> "" Then
                lsVal = lsVal & " " & psRcd.Substring(70, 15).Trim() & " " & psRcd.Substring(85, 1).Trim
            Else
                lsVal = lsVal & " " & psRcd.Substring(85, 1).Trim
            End If

            laxFld = Document.CreateElement("EmployeeName")
            laxFld.SetAttribute("Label", "Employee Name:")
            laxFld.InnerText = lsVal
            laxRcd.AppendChild(laxFld)

            laxFld = Document.CreateElement("TotWages")
            laxFld.SetAttribute("Label", "Quarterly Wages:")
            ' Eight dollar digits from 90 and two cent digits from 98, then the same leading-zero
            ' stripping and "0" prefix as the other amounts.
            lsVal = psRcd.Substring(90, 8) & "." & psRcd.Substring(98, 2)
            For x As Integer = 0 To lsVal.Length - 1
                If lsVal.Substring(x, 1) = "0" Then
                    'zero remove
                Else
                    lsVal = lsVal.Remove(0, x)
                    Exit For
                End If
            Next
            If lsVal.StartsWith(".") Then lsVal = "0" & lsVal
            laxFld.InnerText = lsVal
            laxRcd.AppendChild(laxFld)

            Return laxRcd
        End Function

    End Class


    ''' <summary>
    ''' Reads the file as back-to-back 276-character blocks rather than lines, using the same
    ''' first-letter record types.
    ''' </summary>
    Friend Class MagneticReportBuilder : Inherits MagneticMediaJournalReport
        Private iBaseCount As Integer = 0
        Private iBaseRcd As Boolean = True

        Friend Sub ExportMagneticReport(ByVal laX As System.Xml.XmlDocument, ByVal sFile As String)
            'The parent node of this file will be a single submission header.
            LoadDocument(laX, sFile)
            'import one record to the xmlDocument
            LoadMagneticRecords(sFile)
            'Add the submission header to the data layer.
            Document.DocumentElement.AppendChild(_reportDataElement)
            ShowDisplayWindow(True)
        End Sub

        ''' <summary>
        ''' Any line-break characters between blocks would be read into the next block and shift its
        ''' columns, so records must follow one another with no separators.
        ''' </summary>
        Friend Sub LoadMagneticRecords(ByVal sFile As String)
            Dim recordCount As Integer
            Dim pageCount As Integer = 1
            Dim pageRecordCount As Integer = 0
            Dim objReader As System.IO.StreamReader = Nothing
            Dim sLine As String
            Dim objxmlRecord As System.Xml.XmlElement = Nothing

            Dim dtPrint As Single = Layout.StartPosition
            ' Any failure, including opening sFile, is caught below, shown to the user, and ends
            ' loading.
            Try
                objReader = New System.IO.StreamReader(sFile)
                While objReader.Peek >= 0
                    ' Bound 276 gives 277 elements, and Read fills at most the first 276, so sLine
                    ' is always 277 characters long and ends in the default Char. A short final
                    ' block leaves its tail as default Chars, which keeps the later Substring
                    ' calls in range.
                    Dim buffer(276) As Char
                    objReader.Read(buffer, 0, 276)
                    sLine = New String(buffer)

                    ' Substring(0, 1) cannot throw here because sLine always has 277 characters.
                    If sLine.Substring(0, 1) = "A" Then
                        'file header record
                        objxmlRecord = BuildSubmitterRecord(sLine)
                        ' Row heights by type are A 7, B 6, E 6, S 4, T 4 and F 4.
                        recordCount = 7
                        dtPrint += (Layout.BodyHeight * (recordCount)) 'increase print pointer!
                    ElseIf sLine.Substring(0, 1) = "B" Then
                        objxmlRecord = BuildOrganizationRecord(sLine)
                        recordCount = 6
                        dtPrint += (Layout.BodyHeight * (recordCount)) 'increase print pointer!
                    ElseIf sLine.Substring(0, 1) = "E" Then
                        objxmlRecord = BuildCompanyRecord(sLine)
                        recordCount = 6
                        dtPrint += (Layout.BodyHeight * (recordCount)) 'increase print pointer!
                    ElseIf sLine.Substring(0, 1) = "S" Then
                        objxmlRecord = BuildEmployeeWagesRecord(sLine)
                        recordCount = 4
                        dtPrint += (Layout.BodyHeight * (recordCount)) 'increase print pointer!
                    ElseIf sLine.Substring(0, 1) = "T" Then
                        objxmlRecord = BuildTotalRecord(sLine)
                        recordCount = 4
                        dtPrint += (Layout.BodyHeight * (recordCount)) 'increase print pointer!
                    ElseIf sLine.Substring(0, 1) = "F" Then
                        objxmlRecord = BuildFinalTotalRecord(sLine)
                        recordCount = 4
                        dtPrint += (Layout.BodyHeight * (recordCount)) 'increase print pointer!
                    End If
                    ' As in LoadRecords, the pointer is advanced before the test, so the record
                    ' that crosses BreakPosition opens the new page, whose pointer starts with
                    ' that record's height.
                    If dtPrint > Layout.BreakPosition Then
                        pageCount += 1 : dtPrint = Layout.StartPosition + (Layout.BodyHeight * (recordCount))
                        Call StartPage3(pageCount)
                    End If
                    ' A block with no recognised letter adds no height. It re-appends the previous
                    ' record, which AppendChild moves rather than duplicates; before any record
                    ' exists, objxmlRecord is Nothing and nothing is imported.
                    recordCount = 0
                    If objxmlRecord IsNot Nothing Then ImportRcd(objxmlRecord)
                End While
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            Finally
                If objReader IsNot Nothing Then objReader.Close()
            End Try
            LastPage2 = pageCount
        End Sub

        Private Sub ImportRcd(ByVal laxRecord As System.Xml.XmlElement)
            'Append the current record to the end of the current page, which is appended to the current form.
            _currentPageElement.AppendChild(laxRecord)
            _reportDataElement.AppendChild(_currentPageElement)
        End Sub

        ''' <summary>
        ''' The name joins the trimmed field at 30 to 40 before the trimmed field at 10 to 29, the
        ''' reverse of the S record in FixedWidthReportBuilder. The wage amount is read from the
        ''' same columns as its gross wages.
        ''' </summary>
        Protected Function BuildEmployeeWagesRecord(ByVal psRcd As String) As System.Xml.XmlElement
            Dim laxRcd, laxFld As System.Xml.XmlElement
            Dim recordCount As Integer
            Dim lsVal As String

            laxRcd = Document.CreateElement("Record")

            laxFld = Document.CreateElement("RecordType")
            laxFld.InnerText = "S"
            laxRcd.AppendChild(laxFld)

            laxFld = Document.CreateElement("EmployeeName")
            laxFld.SetAttribute("Label", "Employee Name:")
            laxFld.InnerText = psRcd.Substring(30, 11).Trim & " " & psRcd.Substring(10, 20).Trim
            laxRcd.AppendChild(laxFld)

            laxFld = Document.CreateElement("SSN")
            laxFld.SetAttribute("Label", "SSAN:")
            laxFld.InnerText = psRcd.Substring(1, 9)
            laxRcd.AppendChild(laxFld)

            laxFld = Document.CreateElement("TotWages")
            laxFld.SetAttribute("Label", "Total Wages:")
            ' Same stripping: "000000004500" & "." & "00" gives "4500.00".
            lsVal = psRcd.Substring(63, 12) & "." & psRcd.Substring(75, 2)
            For x As Integer = 0 To lsVal.Length - 1
                If lsVal.Substring(x, 1) = "0" Then
                    'zero remove
                Else
                    lsVal = lsVal.Remove(0, x)
                    Exit For
                End If
            Next
            If lsVal.StartsWith(".") Then lsVal = "0" & lsVal
            laxFld.InnerText = lsVal
            laxRcd.AppendChild(laxFld)
            recordCount = 4
            Return laxRcd
        End Function

        ''' <summary>
        ''' Count from 1 to 7 and a twelve-digit amount from 26 with cents at 38; both fit well
        ''' inside the 277-character block.
        ''' </summary>
        Private Function BuildTotalRecord(ByVal psRcd As String) As System.Xml.XmlElement
            Dim laxRcd As System.Xml.XmlElement = Nothing
            Dim laxFld As System.Xml.XmlElement
            Dim recordCount As Integer
            Dim lsVal As String

            laxRcd = Document.CreateElement("Record")

            laxFld = Document.CreateElement("RecordType")
            laxFld.InnerText = "T"
            laxRcd.AppendChild(laxFld)

            laxFld = Document.CreateElement("TotEmployees")
            laxFld.SetAttribute("Label", "Total T Records:")
            '2-8 total sals
            lsVal = psRcd.Substring(1, 7)
            For x As Integer = 0 To lsVal.Length - 1
                If lsVal.Substring(x, 1) = "0" Then
                    'zero remove
                Else
                    lsVal = lsVal.Remove(0, x)
                    Exit For
                End If
            Next
            laxFld.InnerText = lsVal
            laxRcd.AppendChild(laxFld)

            laxFld = Document.CreateElement("TotWages")
            laxFld.SetAttribute("Label", "Total Wages:")
            '27-38 dollars, 39-40 cents
            lsVal = psRcd.Substring(26, 12) & "." & psRcd.Substring(38, 2)
            For x As Integer = 0 To lsVal.Length - 1
                If lsVal.Substring(x, 1) = "0" Then
                    'zero remove
                Else
                    lsVal = lsVal.Remove(0, x)
                    Exit For
                End If
            Next
            If lsVal.StartsWith(".") Then lsVal = "0" & lsVal
            laxFld.InnerText = lsVal
            laxRcd.AppendChild(laxFld)

            recordCount = 3
            Return laxRcd
        End Function

        ''' <summary>
        ''' Count from 1 to 10 and a thirteen-digit amount from 40 with cents at 53.
        ''' </summary>
        Private Function BuildFinalTotalRecord(ByVal psRcd As String) As System.Xml.XmlElement
            Dim laxRcd As System.Xml.XmlElement = Nothing
            Dim laxFld As System.Xml.XmlElement
            Dim recordCount As Integer
            Dim lsVal As String

            laxRcd = Document.CreateElement("Record")

            laxFld = Document.CreateElement("RecordType")
            laxFld.InnerText = "F"
            laxRcd.AppendChild(laxFld)

            laxFld = Document.CreateElement("TotNumEmployees")
            laxFld.SetAttribute("Label", "Total F Records:")
            '2-11 total sals
            lsVal = psRcd.Substring(1, 10).Trim()
            For x As Integer = 0 To lsVal.Length - 1
                If lsVal.Substring(x, 1) = "0" Then
                    'zero remove
                Else
                    lsVal = lsVal.Remove(0, x)
                    Exit For
                End If
            Next
            laxFld.InnerText = lsVal
            laxRcd.AppendChild(laxFld)

            laxFld = Document.CreateElement("TotWages")
            laxFld.SetAttribute("Label", "Total Wages:")
            '41-53 dollars, 54-55 cents
            lsVal = psRcd.Substring(40, 13) & "." & psRcd.Substring(53, 2)
            For x As Integer = 0 To lsVal.Length - 1
                If lsVal.Substring(x, 1) = "0" Then
                    'zero remove
                Else
                    lsVal = lsVal.Remove(0, x)
                    Exit For
                End If
            Next
            If lsVal.StartsWith(".") Then lsVal = "0" & lsVal
            laxFld.InnerText = lsVal
            laxRcd.AppendChild(laxFld)

            recordCount = 4
            Return laxRcd
        End Function

    End Class

End Namespace
