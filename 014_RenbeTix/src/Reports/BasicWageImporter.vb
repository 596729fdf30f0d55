' Reads a fixed-width wage file line by line and turns each A, B, E or S line into a Record
' element whose children carry a Label attribute and a value cut from fixed character positions.
' BuildDocument drives the run: it hands the XmlDocument and path to LoadDocument, lets ParseFile
' read and paginate the lines, then attaches the collected report data to the document root and
' shows the display window. ParseFile tracks a vertical position in layout units, adding each
' record's printed line count, and calls StartPage3 with a new page number when fewer than eight
' body lines remain before BreakPosition. Each parsed record is placed under the current page
' element by AppendRecord, and the last page number is stored in LastPage2.
Imports System.Xml

Namespace Reports
    Friend Class BasicWageImporter
        Inherits MagneticMediaJournalReport

        Dim _recordCount As Integer = 0          'Used for record count
        Dim _continueReading As Boolean = True   'Used to stop reading lines after final text encountered

#Region "Main Logic"
        ''' <summary>
        ''' LoadDocument runs before ParseFile, whose parsers create every node through Document;
        ''' the report data element is attached to the root only after ParseFile has filled it, and
        ''' the display window is shown last.
        ''' </summary>
        Friend Sub BuildDocument(ByVal xmlDoc As XmlDocument, ByVal filePath As String)

            'Display Header
            LoadDocument(xmlDoc, filePath)

            ParseFile(filePath)

            Document.DocumentElement.AppendChild(_reportDataElement)

            ShowDisplayWindow(True)

        End Sub

        ''' <summary>
        ''' Reads the file to its end and chooses a parser by the first character of each line;
        ''' matching is ordinal, so only upper-case A, B, E and S are recognised. Each recognised
        ''' line moves position down by BodyHeight times the lines that record prints: A 7, B 4, E
        ''' 6, S 8.
        ''' </summary>
        Friend Sub ParseFile(ByVal filePath As String)

            Dim lineCount As Integer
            Dim pageNumber As Integer = 1
            Dim recordIndex As Integer = 0
            Dim reader As IO.StreamReader = Nothing
            Dim line As String
            Dim record As XmlElement = Nothing
            Dim position As Single = Layout.StartPosition

            'Open file
            Try
                reader = New IO.StreamReader(filePath)                  'Open file to be read

                ' Peek returns -1 once the stream has no characters left, which ends the loop.
                Do While reader.Peek >= 0                               'Read until all lines are read

                    line = reader.ReadLine                              'Read line

                    'Parse types
                    If line.StartsWith("A", StringComparison.Ordinal) Then
                        record = ParseSubmitterRecord(line)
                        ' lineCount is kept past this step so that a page break can restart
                        ' position with this record's height already counted.
                        lineCount = 7
                        position += Layout.BodyHeight * lineCount

                    ElseIf line.StartsWith("B", StringComparison.Ordinal) Then
                        record = ParseOrganizationRecord(line)
                        lineCount = 4
                        position += Layout.BodyHeight * lineCount

                    ElseIf line.StartsWith("E", StringComparison.Ordinal) Then
                        record = ParseEmployerRecord(line)
                        lineCount = 6
                        position += Layout.BodyHeight * lineCount

                    ElseIf line.StartsWith("S", StringComparison.Ordinal) Then
                        record = ParseEmployeeRecord(line)
                        lineCount = 8
                        position += Layout.BodyHeight * lineCount

                    End If

                    ' Eight body lines, the height of an S record, are added to the already
                    ' advanced position. With StartPosition 100, BodyHeight 10 and BreakPosition
                    ' 700, a position of 630 starts a new page because 630 + 80 = 710 > 700.
                    If position + Layout.BodyHeight * 8 > Layout.BreakPosition Then
                        pageNumber += 1
                        ' The record just read is appended only after StartPage3 has run, and the
                        ' new position already includes its height; with the figures above, an S
                        ' record leaves position at 100 + 80 = 180.
                        position = Layout.StartPosition + Layout.BodyHeight * lineCount
                        StartPage3(pageNumber)
                    End If

                    ' Reset so that a line of an unrecognised type adds no height, and a break on
                    ' such a line restarts at StartPosition alone.
                    lineCount = 0

                    ' record stays Nothing until the first recognised line, so unrecognised lines
                    ' at the top of the file append nothing.
                    If record IsNot Nothing Then AppendRecord(record)

                Loop

            Finally
                ' Finally closes the file even when Substring throws on a line shorter than its
                ' fixed positions. That exception is not caught here, so it reaches the caller and
                ' LastPage2 is not updated.
                If reader IsNot Nothing Then reader.Close()
            End Try

            ' Set after the Try, once reading has finished without an error.
            LastPage2 = pageNumber

        End Sub

        ''' <summary>
        ''' Adds the record to the current page element, then appends that page element to the
        ''' report data. AppendChild moves a node that already has a parent rather than adding it
        ''' twice, so repeating this for each record keeps one copy of the page element as the last
        ''' child.
        ''' </summary>
        Private Sub AppendRecord(ByVal record As XmlElement)
            _currentPageElement.AppendChild(record)
            _reportDataElement.AppendChild(_currentPageElement)
        End Sub

#End Region

#Region "Illinois"

        ''' <summary>
        ''' Builds the submitter (A) record from fixed 0-based positions. The line must be at least
        ''' 203 characters long, or Substring throws. Name, FEIN and address keep their padding,
        ''' while the city, state and zip pieces are trimmed before they are joined.
        ''' </summary>
        Protected Function ParseSubmitterRecord(ByVal line As String) As XmlElement

            'A
            'record holds the A record
            Dim elementCount As Integer
            Dim element As XmlElement

            'Create New Element
            Dim record As XmlElement = Document.CreateElement("Record")

            'Record Type
            element = Document.CreateElement("RecordType")
            element.InnerText = "A"
            record.AppendChild(element)

            'Submitter Name
            element = Document.CreateElement("SubmitterName")
            element.SetAttribute("Label", "Submitter Name:")
            element.InnerText = line.Substring(23, 50)
            record.AppendChild(element)

            'Federal EIN
            element = Document.CreateElement("FEIN")
            element.SetAttribute("Label", "Federal EIN:")
            element.InnerText = line.Substring(5, 9)
            record.AppendChild(element)

            'Submitter Address
            element = Document.CreateElement("Address")
            element.SetAttribute("Label", "Submitter Address:")
            element.InnerText = line.Substring(73, 40)
            record.AppendChild(element)

            'Add City/State/ZiP
            Dim value As String
            ' City (25 characters), state (2) and zip (5) are trimmed at the end and joined with "
            ' / ", so a padded city, "IL" and "62701" give "CITY / IL / 62701". Characters 140 to
            ' 152 are not read.
            value = line.Substring(113, 25).TrimEnd
            value = value & " / " & line.Substring(138, 2).TrimEnd
            value = value & " / " & line.Substring(153, 5).TrimEnd
            element = Document.CreateElement("CityStateZip")
            element.SetAttribute("Label", "City/State/Zip:")
            element.InnerText = value
            record.AppendChild(element)

            'Contact
            element = Document.CreateElement("Contact")
            element.SetAttribute("Label", "Contact:")
            element.InnerText = line.Substring(163, 30)
            record.AppendChild(element)

            'Phone
            element = Document.CreateElement("Telephone")
            element.SetAttribute("Label", "Telephone:")
            ' The ten phone characters are regrouped as three, three and four, so 1234567890
            ' becomes (123) 456-7890. Substring(193, 10) has already fixed the length, so the
            ' inner Substring calls stay in range.
            value = line.Substring(193, 10)
            value = "(" & value.Substring(0, 3) & ") " & value.Substring(3, 3) & "-" & value.Substring(6, 4)
            element.InnerText = value
            record.AppendChild(element)

            elementCount = 7

            'Return element
            ParseSubmitterRecord = record

        End Function


        ''' <summary>
        ''' Builds the organization (B) record. Its fields start at position 146 and the zip ends at
        ''' 257, so a shorter line throws from Substring. Here the name and address are trimmed at
        ''' their ends.
        ''' </summary>
        Protected Function ParseOrganizationRecord(ByVal line As String) As XmlElement

            'B
            'record holds the B record
            Dim elementCount As Integer
            Dim element As XmlElement

            'Create New Element
            Dim record As XmlElement = Document.CreateElement("Record")

            'Record Type
            element = Document.CreateElement("RecordType")
            element.InnerText = "B"
            record.AppendChild(element)

            'Organization Name
            element = Document.CreateElement("OrganizationName")
            element.SetAttribute("Label", "Organization Name:")
            element.InnerText = line.Substring(146, 44).TrimEnd
            record.AppendChild(element)

            'Address
            element = Document.CreateElement("Address")
            element.SetAttribute("Label", "Submitter Address:")
            element.InnerText = line.Substring(190, 35).TrimEnd
            record.AppendChild(element)

            'Add City/State/ZiP
            Dim value As String
            ' City (20), state (2) and zip (5) are trimmed and joined as in the A record;
            ' characters 247 to 251 are skipped.
            value = line.Substring(225, 20).TrimEnd
            value = value & " / " & line.Substring(245, 2).TrimEnd
            value = value & " / " & line.Substring(252, 5).TrimEnd
            element = Document.CreateElement("CityStateZip")
            element.SetAttribute("Label", "City/State/Zip:")
            element.InnerText = value
            record.AppendChild(element)

            elementCount = 4

            'Return element
            ParseOrganizationRecord = record

        End Function


        ''' <summary>
        ''' Builds the employer (E) record and reads up to position 187 for the UI account number.
        ''' FEIN, name and address use the same positions as the A record and keep their padding.
        ''' </summary>
        Private Function ParseEmployerRecord(ByVal line As String) As XmlElement

            'E
            'record holds the E record
            Dim elementCount As Integer
            Dim element As XmlElement

            'Create New Element
            Dim record As XmlElement = Document.CreateElement("Record")

            'Record Type
            element = Document.CreateElement("RecordType")
            element.InnerText = "E"
            record.AppendChild(element)

            'Company FEIN
            element = Document.CreateElement("FEIN")
            element.SetAttribute("Label", "Federal EIN:")
            element.InnerText = line.Substring(5, 9)
            record.AppendChild(element)

            'Company Name
            element = Document.CreateElement("CompanyName")
            element.SetAttribute("Label", "Company Name:")
            element.InnerText = line.Substring(23, 50)
            record.AppendChild(element)

            'Company Address
            element = Document.CreateElement("CompanyAddress")
            element.SetAttribute("Label", "Address:")
            element.InnerText = line.Substring(73, 40)
            record.AppendChild(element)

            'Add City/State/ZiP
            Dim value As String
            value = line.Substring(113, 25).TrimEnd
            value = value & " / " & line.Substring(138, 2).TrimEnd
            ' The zip slot is ten characters from 148, so a longer code is kept whole, while a
            ' five-digit code padded with spaces shrinks to five characters after TrimEnd.
            value = value & " / " & line.Substring(148, 10).TrimEnd
            element = Document.CreateElement("CityStateZip")
            element.SetAttribute("Label", "City/State/Zip:")
            element.InnerText = value
            record.AppendChild(element)

            'Add Illinois UI Account Number
            element = Document.CreateElement("UIAccountNum")
            element.SetAttribute("Label", "UI Account #:")
            element.InnerText = line.Substring(172, 15).TrimEnd
            record.AppendChild(element)

            elementCount = 6

            'Return element
            ParseEmployerRecord = record

        End Function


        ''' <summary>
        ''' Builds the employee (S) record: the SSN, a three-part name, two money amounts and three
        ''' one-character month flags at 211 to 213. The line must be at least 214 characters long.
        ''' </summary>
        Private Function ParseEmployeeRecord(ByVal line As String) As XmlElement

            'ADD RECORDS
            Dim elementCount As Integer
            Dim index As Integer
            Dim record, element As XmlElement
            Dim value As String

            'S
            'record holds the S record
            record = Document.CreateElement("Record")

            element = Document.CreateElement("RecordType")
            element.InnerText = "S"
            record.AppendChild(element)

            'SSAN
            element = Document.CreateElement("SSN")
            element.SetAttribute("Label", "SSAN:")
            element.InnerText = line.Substring(1, 9)
            record.AppendChild(element)

            'Employee Name
            element = Document.CreateElement("EmployeeName")
            element.SetAttribute("Label", "Employee Name:")
            ' Three name parts of 20, 12 and 1 characters are each trimmed and joined with single
            ' spaces; a blank last part leaves a trailing space.
            element.InnerText = line.Substring(10, 20).Trim & " " & line.Substring(30, 12).Trim & " " & line.Substring(42, 1).Trim
            record.AppendChild(element)

            'UI Total Wages
            element = Document.CreateElement("UITotal")
            element.SetAttribute("Label", "UI Total Wages:")
            ' The amount is 12 whole digits followed by 2 cents digits with no point; a point is
            ' inserted between them, so 000000012345 and 67 give 000000012345.67.
            value = line.Substring(63, 12) & "." & line.Substring(75, 2)
            'Strip leading 0's
            For index = 0 To value.Length - 1
                If value.Substring(index, 1) <> "0" Then
                    value = value.Remove(0, index)
                    Exit For
                End If
            Next
            ' When the whole part was all zeros, only the point and the cents remain, so a leading
            ' 0 is put back: 000000000000.05 becomes .05 and then 0.05.
            If value.StartsWith(".") Then value = "0" & value
            element.InnerText = value
            record.AppendChild(element)

            'Excess Wages
            element = Document.CreateElement("ExcessWages")
            element.SetAttribute("Label", "Excess Wages:")
            ' Excess wages use the same 12-plus-2 layout at 77 and 89 and get the same zero
            ' stripping.
            value = line.Substring(77, 12) & "." & line.Substring(89, 2)
            'Strip leading 0's
            For index = 0 To value.Length - 1
                If value.Substring(index, 1) <> "0" Then
                    value = value.Remove(0, index)
                    Exit For
                End If
            Next
            If value.StartsWith(".") Then value = "0" & value
            element.InnerText = value
            record.AppendChild(element)

            'Month 1
            element = Document.CreateElement("Month1")
            element.SetAttribute("Label", "Month 1 Employed:")
            ' Each month flag is copied as its single raw character, without checking it.
            element.InnerText = line.Substring(211, 1)
            record.AppendChild(element)

            'Month 2
            element = Document.CreateElement("Month2")
            element.SetAttribute("Label", "Month 2 Employed:")
            element.InnerText = line.Substring(212, 1)
            record.AppendChild(element)

            'Month 3
            element = Document.CreateElement("Month3")
            element.SetAttribute("Label", "Month 3 Employed:")
            element.InnerText = line.Substring(213, 1)
            record.AppendChild(element)

            elementCount = 9

            'Return element
            ParseEmployeeRecord = record

        End Function


#End Region


    End Class
End Namespace
