Option Explicit On 

Imports System.IO
Imports System.Xml

Namespace Reports
    ''' <summary>
    ''' Lays out a wage file whose record type is its first column: A transmitter, B computer, E
    ''' employer, S employee, T total and F final. Each line becomes one Record element on the
    ''' current page. The number of pages used is left in LastPage2.
    ''' </summary>
    Friend Class EmployerRecordWriter2
        Inherits MagneticMediaJournalReport
        Private mnAdditionalCount As Integer = 0
        Private mnFirstTime As Boolean = True

        '---------------------------------------------------------------------
        ' Procedure:    WriteDocument
        ' Date:         2/5/2002
        ' Purpose:      Load the document and read the detail records into it
        '---------------------------------------------------------------------
        Friend Sub WriteDocument(ByVal doc As XmlDocument, ByVal sFilename As String)

            ' Do base class initialization first
            LoadDocument(doc, sFilename)

            ' Read in the detail lines and parse them into a list in the 
            ' document.
            ProcessFile(sFilename)

            ' Add the End Report element
            Document.DocumentElement.AppendChild(_reportDataElement)
            ' The report data was attached just above, after ProcessFile filled it, so the window
            ' opens on the complete set of pages.
            ShowDisplayWindow(True)
        End Sub
        ''' <summary>
        ''' Reads the work file line by line until Peek returns -1 at the end of the stream. It
        ''' builds one element per line, tracks the vertical position to count pages, and starts
        ''' each new page through StartPage3. Any exception ends the read and is passed to the
        ''' caller.
        ''' </summary>
        Friend Sub ProcessFile(ByVal sFilename As String)

            Dim iSubLines As Integer
            Dim iPageNum As Integer = 1
            Dim iCount As Integer = 0
            Dim sIn As StreamReader = Nothing
            Dim sLine As String
            Dim oItem As XmlElement = Nothing

            Dim sglPosition As Single = Layout.StartPosition
            Try
                ' First, we will open the sorted work file for processing
                sIn = New StreamReader(sFilename)

                ' Read each record in the file
                While sIn.Peek() >= 0
                    ' Read a line from the input file
                    sLine = sIn.ReadLine

                    ' The record type is the first character. An empty line matches none and is
                    ' passed over. Each record advances the position by its line count times
                    ' BodyHeight; a transmitter record, for example, moves down 7 × BodyHeight.
                    If sLine.StartsWith("A", StringComparison.Ordinal) Then
                        oItem = BuildTransmitterRecord(sLine)
                        iSubLines = 7
                        sglPosition += Layout.BodyHeight * iSubLines

                    ElseIf sLine.StartsWith("B", StringComparison.Ordinal) Then
                        oItem = BuildComputerRecord(sLine)
                        iSubLines = 2
                        sglPosition += Layout.BodyHeight * iSubLines

                    ElseIf sLine.StartsWith("E", StringComparison.Ordinal) Then
                        oItem = BuildEmployerRecord(sLine)
                        iSubLines = 6
                        sglPosition += Layout.BodyHeight * iSubLines

                    ElseIf sLine.StartsWith("S", StringComparison.Ordinal) Then
                        oItem = BuildEmployeeRecord(sLine)
                        iSubLines = 5
                        sglPosition += Layout.BodyHeight * iSubLines

                    ElseIf sLine.StartsWith("T", StringComparison.Ordinal) Then
                        oItem = BuildTotalRecord16(sLine)
                        iSubLines = 5
                        sglPosition += Layout.BodyHeight * iSubLines

                    ElseIf sLine.StartsWith("F", StringComparison.Ordinal) Then
                        oItem = BuildFinalRecord(sLine)
                        iSubLines = 5
                        sglPosition += Layout.BodyHeight * iSubLines
                    End If

                    ' The break test below runs after this record's height is added. A new page
                    ' starts only once the position has already passed BreakPosition, so the
                    ' record that crossed it is appended to the new page. No room is reserved
                    ' ahead for the next record, unlike the other writers in this file.

                    ' Check to see if we are about to print at the bottom of the page
                    If sglPosition > Layout.BreakPosition Then
                        ' Keep track of how many pages we are keeping.
                        iPageNum += 1

                        ' Set our position back to the top of the page, below this record
                        sglPosition = Layout.StartPosition + Layout.BodyHeight * iSubLines

                        ' Tell the document to break pages
                        StartPage3(iPageNum)
                    End If
                    iSubLines = 0

                    ' Add the item to the list on the document
                    If oItem IsNot Nothing Then AddItemToList(oItem)

                End While

            Finally
                If Not sIn Is Nothing Then
                    sIn.Close()
                End If
            End Try
            ' This runs only after a full read, so LastPage2 holds the page count for the whole
            ' file and is at least 1.
            LastPage2 = iPageNum

        End Sub

        Private Sub AddItemToList(ByVal oItem As XmlElement)
            ' Appending _currentPageElement again moves it to the end of _reportDataElement rather
            ' than adding a second copy, because an XmlNode has only one parent.
            _currentPageElement.AppendChild(oItem)
            _reportDataElement.AppendChild(_currentPageElement)

        End Sub
        '---------------------------------------------------------------------
        ' Procedure:    BuildTransmitterRecord
        ' Date:         2/14/2005
        ' Purpose:      Create a transmitter record element
        '---------------------------------------------------------------------
        Protected Function BuildTransmitterRecord(ByVal sIn As String) As XmlElement
            Dim iSubLines As Integer
            Dim sValue As String

            ' Create the wrapper elements
            Dim record As XmlElement = Document.CreateElement("Record")
            Dim eRecordType As XmlElement = Document.CreateElement("RecordType")
            eRecordType.InnerText = "A"
            record.AppendChild(eRecordType)

            Dim elem As XmlElement = Document.CreateElement("FEIN")
            elem.SetAttribute("Label", "Federal EIN:")
            ' The last field read ends at column 203, so a transmitter line must be at least that
            ' long. A shorter line throws and stops the whole file. FEIN, name, address and
            ' contact keep their fixed-width padding; only the city, state and zip pieces are
            ' trimmed.
            elem.InnerText = sIn.Substring(5, 9)
            record.AppendChild(elem)

            elem = Document.CreateElement("TransmitterName")
            elem.SetAttribute("Label", "Transmitter Name:")
            elem.InnerText = sIn.Substring(23, 50)
            record.AppendChild(elem)

            elem = Document.CreateElement("Address")
            elem.SetAttribute("Label", "Transmitter Address:")
            elem.InnerText = sIn.Substring(73, 40)
            record.AppendChild(elem)

            ' Three trimmed pieces are joined with " / ", e.g. "CITY / ST / 12345". Columns 140 to
            ' 152, between state and zip, are not read.
            sValue = sIn.Substring(113, 25).TrimEnd()
            sValue += " / " & sIn.Substring(138, 2).TrimEnd
            sValue += " / " & sIn.Substring(153, 5).TrimEnd
            elem = Document.CreateElement("CityStateZip")
            elem.SetAttribute("Label", "City/State/Zip:")
            elem.InnerText = sValue
            record.AppendChild(elem)

            elem = Document.CreateElement("Contact")
            elem.SetAttribute("Label", "Contact:")
            elem.InnerText = sIn.Substring(163, 30)
            record.AppendChild(elem)

            elem = Document.CreateElement("Telephone")
            elem.SetAttribute("Label", "Telephone:")
            sValue = sIn.Substring(193, 10)
            ' Ten characters such as 1234567890 become "(123) 456-7890". No check is made that
            ' they are digits.
            sValue = "(" & sValue.Substring(0, 3) & ") " & sValue.Substring(3, 3) & "-" & sValue.Substring(6, 4)
            elem.InnerText = sValue
            record.AppendChild(elem)

            iSubLines = 7

            Return record
        End Function
        '---------------------------------------------------------------------
        ' Procedure:    BuildComputerRecord
        ' Date:         2/14/2005
        ' Purpose:      Create a computer record element
        '---------------------------------------------------------------------
        Protected Function BuildComputerRecord(ByVal sIn As String) As XmlElement
            Dim iSubLines As Integer

            ' Create the wrapper elements
            Dim record As XmlElement = Document.CreateElement("Record")
            Dim eRecordType As XmlElement = Document.CreateElement("RecordType")
            eRecordType.InnerText = "B"
            record.AppendChild(eRecordType)

            ' Both fields are trimmed of trailing padding. The line must reach column 30.
            Dim elem As XmlElement = Document.CreateElement("ComputerName")
            elem.SetAttribute("Label", "Computer Name:")
            elem.InnerText = sIn.Substring(14, 8).TrimEnd
            record.AppendChild(elem)

            elem = Document.CreateElement("RecordingCode")
            elem.SetAttribute("Label", "Recording Code:")
            elem.InnerText = sIn.Substring(27, 3).TrimEnd
            record.AppendChild(elem)

            iSubLines = 2
            Return record
        End Function
        '---------------------------------------------------------------------
        ' Procedure:    BuildEmployerRecord
        ' Date:         2/14/2005
        ' Purpose:      Create an employer record element
        '---------------------------------------------------------------------
        Private Function BuildEmployerRecord(ByVal sIn As String) As XmlElement
            Dim iSubLines As Integer
            Dim sValue As String

            ' Create the wrapper elements
            Dim record As XmlElement = Document.CreateElement("Record")
            Dim eRecordType As XmlElement = Document.CreateElement("RecordType")
            eRecordType.InnerText = "E"
            record.AppendChild(eRecordType)

            Dim elem As XmlElement = Document.CreateElement("EmployerName")
            elem.SetAttribute("Label", "Employer Name:")
            ' The employer name (23, 50 wide) and address (73, 40 wide) sit at the same positions
            ' as in the transmitter record and are left untrimmed. The line must reach column 181
            ' for the UI account number.
            elem.InnerText = sIn.Substring(23, 50)
            record.AppendChild(elem)

            elem = Document.CreateElement("FEIN")
            elem.SetAttribute("Label", "Federal EIN:")
            elem.InnerText = sIn.Substring(5, 9)
            record.AppendChild(elem)

            elem = Document.CreateElement("EmployerAddress")
            elem.SetAttribute("Label", "Address:")
            elem.InnerText = sIn.Substring(73, 40)
            record.AppendChild(elem)

            ' Built the same way as the transmitter's city/state/zip, e.g. "CITY / ST / 12345".
            sValue = sIn.Substring(113, 25).TrimEnd
            sValue += " / " & sIn.Substring(138, 2).TrimEnd
            sValue += " / " & sIn.Substring(153, 5).TrimEnd
            elem = Document.CreateElement("CityStateZip")
            elem.SetAttribute("Label", "City/State/Zip:")
            elem.InnerText = sValue
            record.AppendChild(elem)

            elem = Document.CreateElement("UIAccountNum")
            elem.SetAttribute("Label", "UI Account #:")
            elem.InnerText = sIn.Substring(172, 9).TrimEnd
            record.AppendChild(elem)

            iSubLines = 6

            Return record
        End Function
        '---------------------------------------------------------------------
        ' Procedure:    BuildEmployeeRecord
        ' Date:         2/14/2005
        ' Purpose:      Create an employee record element
        '---------------------------------------------------------------------
        Private Function BuildEmployeeRecord(ByVal sIn As String) As XmlElement
            Dim iSubLines As Integer
            Dim sValue As String

            ' Create the wrapper elements
            Dim record As XmlElement = Document.CreateElement("Record")
            Dim eRecordType As XmlElement = Document.CreateElement("RecordType")
            eRecordType.InnerText = "S"
            record.AppendChild(eRecordType)

            Dim elem As XmlElement = Document.CreateElement("EmployeeName")
            elem.SetAttribute("Label", "Employee Name:")
            ' Built as "LAST, FIRST M" from the last name (20 columns from 10), the first name (11
            ' from 30) and a one-character middle initial at 42. Column 41 is not read. With no
            ' middle initial the text ends in a space.
            elem.InnerText = sIn.Substring(10, 20).Trim & ", " & sIn.Substring(30, 11).Trim & " " & sIn.Substring(42, 1).Trim
            record.AppendChild(elem)

            elem = Document.CreateElement("SSN")
            elem.SetAttribute("Label", "SSAN:")
            ' The SSN is shown as the nine raw characters, with no dashes added.
            sValue = sIn.Substring(1, 9).TrimEnd
            elem.InnerText = sValue
            record.AppendChild(elem)

            elem = Document.CreateElement("TotWages")
            elem.SetAttribute("Label", "Total Wages:")
            ' The wage field has an implied decimal point before its last two digits. Leading
            ' zeros are stripped up to the first other character, so 000000123456 with cents 78
            ' gives "123456.78". An all-zero field leaves ".00", which is shown as "0.00", and an
            ' amount under one dollar gets its leading zero too, e.g. "0.05". A leading space
            ' stops the strip at once and nothing is removed.
            sValue = sIn.Substring(63, 12) & "." & sIn.Substring(75, 2)
            For i As Integer = 0 To sValue.Length - 1
                If sValue.Substring(i, 1) <> "0" Then
                    sValue = sValue.Remove(0, i)
                    Exit For
                End If
            Next
            If sValue.StartsWith(".") Then
                sValue = "0" & sValue
            End If
            elem.InnerText = sValue
            record.AppendChild(elem)

            elem = Document.CreateElement("TaxableWages")
            elem.SetAttribute("Label", "Taxable Wages:")
            ' Same strip rule as the total wages above; the line must reach column 105.
            sValue = sIn.Substring(91, 12) & "." & sIn.Substring(103, 2)
            For i As Integer = 0 To sValue.Length - 1
                If sValue.Substring(i, 1) <> "0" Then
                    sValue = sValue.Remove(0, i)
                    Exit For
                End If
            Next
            If sValue.StartsWith(".") Then
                sValue = "0" & sValue
            End If
            elem.InnerText = sValue
            record.AppendChild(elem)

            iSubLines = 5

            Return record
        End Function
        '---------------------------------------------------------------------
        ' Procedure:    BuildTotalRecord16
        ' Purpose:      Create a total record element
        '---------------------------------------------------------------------
        Protected Function BuildTotalRecord16(ByVal sIn As String) As XmlElement
            Dim iSubLines As Integer
            Dim sValue As String

            ' Create the wrapper elements
            Dim record As XmlElement = Document.CreateElement("Record")
            Dim oItem As XmlElement = Document.CreateElement("RecordType")
            oItem.InnerText = "T"
            record.AppendChild(oItem)

            oItem = Document.CreateElement("TotEmployees")
            oItem.SetAttribute("Label", "Total Employees:")
            ' Counts have no decimal point, and leading zeros are stripped the same way, so
            ' 0000042 gives "42". An all-zero count finds no other character and stays "0000000".
            sValue = sIn.Substring(1, 7)
            For i As Integer = 0 To sValue.Length - 1
                If sValue.Substring(i, 1) <> "0" Then
                    sValue = sValue.Remove(0, i)
                    Exit For
                End If
            Next
            oItem.InnerText = sValue
            record.AppendChild(oItem)

            oItem = Document.CreateElement("TotalWages")
            oItem.SetAttribute("Label", "Total Wages:")
            ' Twelve dollar digits at 26 and two cents at 38, stripped as in the S record.
            sValue = sIn.Substring(26, 12) & "." & sIn.Substring(38, 2)
            For i As Integer = 0 To sValue.Length - 1
                If sValue.Substring(i, 1) <> "0" Then
                    sValue = sValue.Remove(0, i)
                    Exit For
                End If
            Next
            If sValue.StartsWith(".") Then
                sValue = "0" & sValue
            End If
            oItem.InnerText = sValue
            record.AppendChild(oItem)

            oItem = Document.CreateElement("TaxableWages")
            oItem.SetAttribute("Label", "Taxable Wages:")
            sValue = sIn.Substring(54, 12) & "." & sIn.Substring(66, 2)
            For i As Integer = 0 To sValue.Length - 1
                If sValue.Substring(i, 1) <> "0" Then
                    sValue = sValue.Remove(0, i)
                    Exit For
                End If
            Next
            If sValue.StartsWith(".") Then
                sValue = "0" & sValue
            End If
            oItem.InnerText = sValue
            record.AppendChild(oItem)

            oItem = Document.CreateElement("TaxesDue")
            oItem.SetAttribute("Label", "Taxes Due:")
            ' Taxes due has 11 dollar digits where the wage fields have 12, so its cents start at
            ' column 98.
            sValue = sIn.Substring(87, 11) & "." & sIn.Substring(98, 2)
            For i As Integer = 0 To sValue.Length - 1
                If sValue.Substring(i, 1) <> "0" Then
                    sValue = sValue.Remove(0, i)
                    Exit For
                End If
            Next
            If sValue.StartsWith(".") Then
                sValue = "0" & sValue
            End If
            oItem.InnerText = sValue
            record.AppendChild(oItem)

            iSubLines = 5
            Return record
        End Function
        '--------------------------------------------------------------------------------------
        ' Procedure:    BuildFinalRecord
        ' Date:         02/27/2005
        ' Purpose:      Create a final record element from the supplied line
        '-------------------------------------------------------------------------------------------------------
        Protected Function BuildFinalRecord(ByVal sIn As String) As XmlElement
            Dim iSubLines As Integer
            Dim sValue As String

            ' Create the wrapper elements
            Dim record As XmlElement = Document.CreateElement("Record")
            Dim oItem As XmlElement = Document.CreateElement("RecordType")
            oItem.InnerText = "F"
            record.AppendChild(oItem)

            oItem = Document.CreateElement("TotEmployees")
            oItem.SetAttribute("Label", "Total Employees:")
            ' The final record's counts are ten digits wide, wider than the seven-digit count on
            ' the T record.
            sValue = sIn.Substring(1, 10)
            For i As Integer = 0 To sValue.Length - 1
                If sValue.Substring(i, 1) <> "0" Then
                    sValue = sValue.Remove(0, i)
                    Exit For
                End If
            Next
            oItem.InnerText = sValue
            record.AppendChild(oItem)

            oItem = Document.CreateElement("TotEmployers")
            oItem.SetAttribute("Label", "Total Companies:")
            sValue = sIn.Substring(11, 10)
            For i As Integer = 0 To sValue.Length - 1
                If sValue.Substring(i, 1) <> "0" Then
                    sValue = sValue.Remove(0, i)
                    Exit For
                End If
            Next
            oItem.InnerText = sValue
            record.AppendChild(oItem)

            oItem = Document.CreateElement("TotalWages")
            oItem.SetAttribute("Label", "Total Wages:")
            ' Final-record amounts carry 13 dollar digits plus two cents, so the cents start at
            ' column 53. Example: 0000000987654 with cents 32 gives "987654.32".
            sValue = sIn.Substring(40, 13) & "." & sIn.Substring(53, 2)
            For i As Integer = 0 To sValue.Length - 1
                If sValue.Substring(i, 1) <> "0" Then
                    sValue = sValue.Remove(0, i)
                    Exit For
                End If
            Next
            If sValue.StartsWith(".") Then
                sValue = "0" & sValue
            End If
            oItem.InnerText = sValue
            record.AppendChild(oItem)

            oItem = Document.CreateElement("TotalTaxableWages")
            oItem.SetAttribute("Label", "Total Taxable Wages:")
            sValue = sIn.Substring(70, 13) & "." & sIn.Substring(83, 2)
            For i As Integer = 0 To sValue.Length - 1
                If sValue.Substring(i, 1) <> "0" Then
                    sValue = sValue.Remove(0, i)
                    Exit For
                End If
            Next
            If sValue.StartsWith(".") Then
                sValue = "0" & sValue
            End If
            oItem.InnerText = sValue
            record.AppendChild(oItem)

            iSubLines = 5
            Return record
        End Function
    End Class 'EmployerRecordWriter2

    ''' <summary>
    ''' Lays out a file of E, S, T and F records, one Record element per line. It uses the same page
    ''' counting as EmployerRecordWriter2 but reserves six lines before breaking.
    ''' </summary>
    Friend Class EmployeeRecordWriter
        Inherits MagneticMediaJournalReport
        Private mnAdditionalCount As Integer = 0
        Private mnFirstTime As Boolean = True

        '---------------------------------------------------------------------
        ' Procedure:    WriteDocument
        ' Date:         2/5/2002
        ' Purpose:      Load the document and read the detail records into it
        '---------------------------------------------------------------------
        Friend Sub WriteDocument(ByVal doc As XmlDocument, ByVal sFilename As String)

            ' Do base class initialization first
            LoadDocument(doc, sFilename)

            ' Read in the detail lines and parse them into a list in the 
            ' document.
            ProcessFile(sFilename)

            ' Add the End Report element
            Document.DocumentElement.AppendChild(_reportDataElement)
            ' By this point every record has been appended and the report data attached, so the
            ' window shows the full report.
            ShowDisplayWindow(True)
        End Sub
        '--------------------------------------------------------------------------------------------------------
        ' Procedure:    ProcessFile
        ' Created:      1/2/2005
        ' Description:  Send file and each line of detail for processing. Once edits are finished send to Print
        '--------------------------------------------------------------------------------------------------------
        Friend Sub ProcessFile(ByVal sFilename As String)

            Dim iSubLines As Integer
            Dim iPageNum As Integer = 1
            Dim iCount As Integer = 0
            Dim sIn As StreamReader = Nothing
            Dim sLine As String
            Dim oItem As XmlElement = Nothing

            Dim sglPosition As Single = Layout.StartPosition
            Try
                ' First, we will open the sorted work file for processing
                sIn = New StreamReader(sFilename)

                ' Read each record in the file
                While sIn.Peek() >= 0
                    ' Read a line from the input file
                    sLine = sIn.ReadLine

                    If sLine.StartsWith("E", StringComparison.Ordinal) Then
                        oItem = BuildCompanyRecord(sLine)
                        iSubLines = 6
                        sglPosition += Layout.BodyHeight * iSubLines

                    ElseIf sLine.StartsWith("S", StringComparison.Ordinal) Then
                        oItem = BuildEmployeeRecord(sLine)
                        iSubLines = 4
                        sglPosition += Layout.BodyHeight * iSubLines
                    ElseIf sLine.StartsWith("T", StringComparison.Ordinal) Then
                        oItem = BuildTotalRecord(sLine)
                        iSubLines = 3
                        sglPosition += Layout.BodyHeight * iSubLines
                    ElseIf sLine.StartsWith("F", StringComparison.Ordinal) Then
                        oItem = BuildFooterRecord(sLine)
                        iSubLines = 2
                        sglPosition += Layout.BodyHeight * iSubLines
                    End If

                    ' The test below reserves six body lines past the current position. A break
                    ' fires when position + 6 × BodyHeight exceeds BreakPosition. So whenever
                    ' fewer than six lines of room would remain, the record just built is placed
                    ' on the fresh page.

                    ' Check to see if we are about to print at the bottom of the page
                    If sglPosition + (Layout.BodyHeight * 6) > Layout.BreakPosition Then
                        ' Keep track of how many pages we are keeping.
                        iPageNum += 1

                        ' Set our position back to the top of the page, below this record
                        sglPosition = Layout.StartPosition + Layout.BodyHeight * iSubLines

                        ' Tell the document to break pages
                        StartPage3(iPageNum)
                    End If
                    iSubLines = 0

                    ' Add the item to the list on the document
                    If oItem IsNot Nothing Then AddItemToList(oItem)

                End While

            Finally
                If Not sIn Is Nothing Then
                    sIn.Close()
                End If
            End Try
            LastPage2 = iPageNum

        End Sub
        '--------------------------------------------------------------------------------------------------------
        ' Procedure:        AddItemToList
        ' Created:          1/3/2005
        ' Purpose:          Add record to XML
        '--------------------------------------------------------------------------------------------------------
        Private Sub AddItemToList(ByVal oItem As XmlElement)
            _currentPageElement.AppendChild(oItem)
            _reportDataElement.AppendChild(_currentPageElement)

        End Sub
        '--------------------------------------------------------------------------------------
        ' Procedure:    BuildEmployeeRecord
        ' Date:         02/05/2005
        ' Purpose:      Create an employee record element from the supplied line
        '-------------------------------------------------------------------------------------------------------
        Private Function BuildEmployeeRecord(ByVal sIn As String) As XmlElement
            Dim iSubLines As Integer
            Dim sValue As String

            ' Create the wrapper elements
            Dim record As XmlElement = Document.CreateElement("Record")
            Dim oItem As XmlElement = Document.CreateElement("RecordType")
            oItem.InnerText = "S"
            record.AppendChild(oItem)

            oItem = Document.CreateElement("EmployeeName")
            oItem.SetAttribute("Label", "Employee Name:")
            ' The name is taken as one 27-column block trimmed at both ends, not split into parts.
            oItem.InnerText = sIn.Substring(10, 27).Trim
            record.AppendChild(oItem)

            oItem = Document.CreateElement("SSN")
            oItem.SetAttribute("Label", "SSAN:")
            sValue = sIn.Substring(1, 9).TrimEnd
            oItem.InnerText = sValue
            record.AppendChild(oItem)

            oItem = Document.CreateElement("TotWages")
            oItem.SetAttribute("Label", "Total Wages:")
            ' Seven whole-dollar digits at 140 and two cents at 147. For example, 0012345 with
            ' cents 67 gives "12345.67". The line must reach column 149.
            sValue = sIn.Substring(140, 7) & "." & sIn.Substring(147, 2)
            For i As Integer = 0 To sValue.Length - 1
                If sValue.Substring(i, 1) <> "0" Then
                    sValue = sValue.Remove(0, i)
                    Exit For
                End If
            Next
            If sValue.StartsWith(".") Then
                sValue = "0" & sValue
            End If
            oItem.InnerText = sValue
            record.AppendChild(oItem)

            iSubLines = 4

            Return record
        End Function
        '--------------------------------------------------------------------------------------------------------
        ' Procedure:    BuildTotalRecord
        ' Created:      2/4/2005
        '--------------------------------------------------------------------------------------------------------
        Private Function BuildTotalRecord(ByVal sIn As String) As XmlElement
            Dim iSubLines As Integer
            Dim sValue As String

            ' Create the wrapper elements
            Dim record As XmlElement = Document.CreateElement("Record")
            Dim oItem As XmlElement = Document.CreateElement("RecordType")
            oItem.InnerText = "T"
            record.AppendChild(oItem)

            oItem = Document.CreateElement("TotEmployees")
            ' The label reads S records but the element name stays TotEmployees. Anything reading
            ' the XML matches on the element name.
            oItem.SetAttribute("Label", "Total S Records:")
            sValue = sIn.Substring(1, 7)
            For i As Integer = 0 To sValue.Length - 1
                If sValue.Substring(i, 1) <> "0" Then
                    sValue = sValue.Remove(0, i)
                    Exit For
                End If
            Next
            oItem.InnerText = sValue
            record.AppendChild(oItem)

            oItem = Document.CreateElement("TotWages")
            oItem.SetAttribute("Label", "Total Wages:")
            ' Eleven dollar digits at 34 and two cents at 45. The line must reach column 47.
            sValue = sIn.Substring(34, 11) & "." & sIn.Substring(45, 2)
            For i As Integer = 0 To sValue.Length - 1
                If sValue.Substring(i, 1) <> "0" Then
                    sValue = sValue.Remove(0, i)
                    Exit For
                End If
            Next
            If sValue.StartsWith(".") Then
                sValue = "0" & sValue
            End If
            oItem.InnerText = sValue
            record.AppendChild(oItem)

            iSubLines = 3
            Return record
        End Function
    End Class 'EmployeeRecordWriter
    '--------------------------------------------------------------------------------------------------------
    ' Procedure:        QuarterlyRecordWriter-Class
    ' Created:          1/2/2005
    '--------------------------------------------------------------------------------------------------------
    Friend Class QuarterlyRecordWriter
        Inherits MagneticMediaJournalReport
        Private mnAdditionalCount As Integer = 0
        Private mnFirstTime As Boolean = True

        '---------------------------------------------------------------------
        ' Procedure:    WriteDocument
        ' Date:         2/5/2002
        ' Purpose:      Load the document and read the detail records into it
        '---------------------------------------------------------------------
        Friend Sub WriteDocument(ByVal doc As XmlDocument, ByVal sFilename As String)

            ' Do base class initialization first
            LoadDocument(doc, sFilename)

            ' Read in the detail lines and parse them into a list in the 
            ' document.
            ProcessFile(sFilename)

            ' Add the End Report element
            Document.DocumentElement.AppendChild(_reportDataElement)
            ' Opened only after all pages have been built and attached to the document.
            ShowDisplayWindow(True)
        End Sub
        '--------------------------------------------------------------------------------------------------------
        ' Procedure:    ProcessFile
        ' Date:         1/2/2005
        ' Purpose:      Send file and each line of detail for processing. Once edits are finished send to Print
        '--------------------------------------------------------------------------------------------------------
        Friend Sub ProcessFile(ByVal sFilename As String)

            Dim iSubLines As Integer
            Dim iPageNum As Integer = 1
            Dim iCount As Integer = 0
            Dim sIn As StreamReader = Nothing
            Dim sLine As String
            Dim oItem As XmlElement = Nothing

            Dim sglPosition As Single = Layout.StartPosition
            Try
                ' First, we will open the sorted work file for processing
                sIn = New StreamReader(sFilename)

                ' Read each record in the file
                While sIn.Peek() >= 0
                    ' Read a line from the input file
                    sLine = sIn.ReadLine

                    ' These records are typed by a two-character prefix. A line shorter than two
                    ' characters matches none and is passed over.
                    If sLine.StartsWith("RA", StringComparison.Ordinal) Then
                        oItem = BuildAgentRecord(sLine)
                        iSubLines = 12
                        sglPosition += Layout.BodyHeight * iSubLines

                    ElseIf sLine.StartsWith("RE", StringComparison.Ordinal) Then
                        oItem = BuildRecipientRecord(sLine)
                        iSubLines = 6
                        sglPosition += Layout.BodyHeight * iSubLines

                    ElseIf sLine.StartsWith("RS", StringComparison.Ordinal) Then
                        oItem = BuildEmployeeRecord(sLine)
                        iSubLines = 4
                        sglPosition += Layout.BodyHeight * iSubLines
                    ElseIf sLine.StartsWith("RT", StringComparison.Ordinal) Then
                        oItem = BuildTotalRecord(sLine)
                        iSubLines = 2
                        sglPosition += Layout.BodyHeight * iSubLines
                    ElseIf sLine.StartsWith("RF", StringComparison.Ordinal) Then
                        oItem = BuildFinalRecord(sLine)
                        iSubLines = 2
                        sglPosition += Layout.BodyHeight * iSubLines
                    End If

                    ' As in EmployeeRecordWriter, a new page starts once fewer than six body lines
                    ' of room would remain. The record just built is then appended to the new
                    ' page.

                    ' Check to see if we are about to print at the bottom of the page
                    If sglPosition + (Layout.BodyHeight * 6) > Layout.BreakPosition Then
                        ' Keep track of how many pages we are keeping.
                        iPageNum += 1

                        ' Set our position back to the top of the page, below this record
                        sglPosition = Layout.StartPosition + Layout.BodyHeight * iSubLines

                        ' Tell the document to break pages
                        StartPage3(iPageNum)
                    End If
                    iSubLines = 0

                    ' Add the item to the list on the document
                    If oItem IsNot Nothing Then AddItemToList(oItem)

                End While

            Finally
                If Not sIn Is Nothing Then
                    sIn.Close()
                End If
            End Try
            LastPage2 = iPageNum

        End Sub
        '--------------------------------------------------------------------------------------------------------
        ' Procedure:        AddItemToList
        ' Created:          1/3/2005
        ' Purpose:          Add record to XML
        '--------------------------------------------------------------------------------------------------------
        Private Sub AddItemToList(ByVal oItem As XmlElement)
            _currentPageElement.AppendChild(oItem)
            _reportDataElement.AppendChild(_currentPageElement)

        End Sub
        '--------------------------------------------------------------------------------------------------------
        ' Procedure:    BuildEmployeeRecord
        ' Created:      1/13/2005
        '--------------------------------------------------------------------------------------------------------
        Private Function BuildEmployeeRecord(ByVal sIn As String) As XmlElement
            Dim iSubLines As Integer
            Dim sValue As String

            ' Create the wrapper elements
            Dim record As XmlElement = Document.CreateElement("Record")
            Dim oItem As XmlElement = Document.CreateElement("RecordType")
            oItem.InnerText = "RS"
            record.AppendChild(oItem)
            'concatenation of name during combining
            sValue = sIn.Substring(18, 15).Trim
            ' The middle name is inserted only when it is not blank, so a missing middle name
            ' leaves a single space between first and last names, e.g. "FIRST LAST" rather than
            ' "FIRST  LAST".
            If sIn.Substring(33, 15).Trim <> "" Then
                sValue = sValue & " " & sIn.Substring(33, 15).Trim & " " & sIn.Substring(48, 20).Trim
            Else
                sValue = sValue & " " & sIn.Substring(48, 20).Trim
            End If
            'concatenation of name 
            oItem = Document.CreateElement("EmployeeName")
            oItem.SetAttribute("Label", "Employee Name:")
            oItem.InnerText = sValue
            record.AppendChild(oItem)

            oItem = Document.CreateElement("SSN")
            oItem.SetAttribute("Label", "SSAN:")
            ' The SSN starts at column 9, after the two-character type and other leading columns,
            ' and is shown as read.
            sValue = sIn.Substring(9, 9).TrimEnd
            oItem.InnerText = sValue
            record.AppendChild(oItem)

            oItem = Document.CreateElement("TotWages")
            oItem.SetAttribute("Label", "Total Wages:")
            ' Nine dollar digits at 202 and two cents at 211, so the line must reach column 213.
            ' Example: 000054321 with cents 00 gives "54321.00".
            sValue = sIn.Substring(202, 9) & "." & sIn.Substring(211, 2)
            For i As Integer = 0 To sValue.Length - 1
                If sValue.Substring(i, 1) <> "0" Then
                    sValue = sValue.Remove(0, i)
                    Exit For
                End If
            Next
            If sValue.StartsWith(".") Then
                sValue = "0" & sValue
            End If
            oItem.InnerText = sValue
            record.AppendChild(oItem)

            iSubLines = 4

            Return record
        End Function
        '--------------------------------------------------------------------------------------------------------
        ' Procedure:    BuildTotalRecord
        ' Created:      1/17/05
        '--------------------------------------------------------------------------------------------------------
        Private Function BuildTotalRecord(ByVal sIn As String) As XmlElement
            Dim iSubLines As Integer

            ' Create the wrapper elements
            Dim record As XmlElement = Document.CreateElement("Record")
            Dim oItem As XmlElement = Document.CreateElement("RecordType")
            oItem.InnerText = "RT"
            record.AppendChild(oItem)

            oItem = Document.CreateElement("RWTotal")
            oItem.SetAttribute("Label", "Total RW Records:")
            oItem.InnerText = "0"
            record.AppendChild(oItem)

            iSubLines = 2
            Return record
        End Function
        '--------------------------------------------------------------------------------------------------------
        ' Procedure:    BuildFinalRecord
        ' Created:      1/17/05
        '--------------------------------------------------------------------------------------------------------
        Private Function BuildFinalRecord(ByVal sIn As String) As XmlElement
            Dim iSubLines As Integer

            ' Create the wrapper elements
            Dim record As XmlElement = Document.CreateElement("Record")
            Dim oItem As XmlElement = Document.CreateElement("RecordType")
            oItem.InnerText = "RF"
            record.AppendChild(oItem)

            oItem = Document.CreateElement("RWTotal")
            oItem.SetAttribute("Label", "Total RW Records:")
            oItem.InnerText = "0"
            record.AppendChild(oItem)

            iSubLines = 2
            Return record
        End Function
    End Class
End Namespace
