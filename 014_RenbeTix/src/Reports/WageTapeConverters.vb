' Converts fixed-width wage report text files into XML for a paginated report. Each of the three
' converter classes reads a file line by line, picks a record builder from the line's leading type
' code, and cuts fields out by character position into a Record element whose children carry a
' Label attribute. WriteDocument calls LoadDocument, then ConvertFile, then attaches
' _reportDataElement under the document element and shows the display window. While reading,
' ConvertFile keeps a running vertical position in Layout units, adding BodyHeight per printed
' line of each record, and calls StartPage3 with the next page number when that position nears
' Layout.BreakPosition. Money fields arrive with an implied decimal point, which the builders
' insert before stripping leading zeros.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports System.Xml
Imports System.IO
Namespace Reports
''' <summary>
''' Reads files whose records are keyed by a single leading letter, and leaves room for seven lines,
''' the height of an S record and the tallest here, when deciding page breaks.
''' </summary>
Friend Class WageTapeAConverter
    Inherits MagneticMediaJournalReport

    Dim _recordCount As Integer = 0
    Dim _isFirstRecord As Boolean = True
    ''' <summary>
    ''' Any exception from ConvertFile leaves WriteDocument at once, so the report data element is
    ''' not attached and the display window is not shown.
    ''' </summary>
    Friend Sub WriteDocument(ByVal doc As Xml.XmlDocument, ByVal fileName As String)
        LoadDocument(doc, fileName)
        ConvertFile(fileName)

        'Close XML
        Document.DocumentElement.AppendChild(_reportDataElement)
        ShowDisplayWindow(True)
    End Sub
    ''' <summary>
    ''' Any exception inside the loop, including a missing file or a line too short for a Substring
    ''' call, ends the conversion and is passed on to the caller once the file is closed.
    ''' </summary>
    Friend Sub ConvertFile(ByVal fileName As String)
        Dim lineCount As Integer
        Dim pageNumber As Integer = 1
        Dim recordIndex As Integer = 0

        Dim reader As StreamReader = Nothing
        Dim line As String

        Dim element As XmlElement = Nothing
        ' Running top-of-next-record offset on the current page, in the same units as
        ' Layout.BodyHeight.
        Dim position As Single = Layout.StartPosition

        Try

            reader = New StreamReader(fileName)

            Do While reader.Peek >= 0

                line = reader.ReadLine()
                ' The first character picks the builder. An empty line matches none and is passed
                ' over.
                If line.StartsWith("A", StringComparison.Ordinal) Then
                    ' Each branch adds its record's height before the page check below, so that
                    ' check measures from the bottom of the record just read. StartsWith with
                    ' Ordinal is case-sensitive, so a lowercase code matches no branch.
                    element = BuildReportHeader(line)
                    lineCount = 6
                    position = position + (Layout.BodyHeight * lineCount)
                ElseIf line.StartsWith("B", StringComparison.Ordinal) Then
                    element = BuildComputerRecord(line)
                    lineCount = 5
                    position = position + (Layout.BodyHeight * lineCount)
                ElseIf line.StartsWith("E", StringComparison.Ordinal) Then
                    element = BuildEmployerRecord(line)
                    lineCount = 6
                    position = position + (Layout.BodyHeight * lineCount)
                ElseIf line.StartsWith("S", StringComparison.Ordinal) Then
                    element = BuildEmployeeRecord(line)
                    lineCount = 7
                    position = position + (Layout.BodyHeight * lineCount)
                ElseIf line.StartsWith("T", StringComparison.Ordinal) Then
                    element = BuildTotalRecord8(line)
                    lineCount = 3
                    position = position + (Layout.BodyHeight * lineCount)
                ElseIf line.StartsWith("F", StringComparison.Ordinal) Then
                    ' F lines take two printed lines, the shortest record in this format.
                    element = BuildFooterRecord(line)
                    lineCount = 2
                    position = position + (Layout.BodyHeight * lineCount)
                End If

                ' Breaks when there is no longer room for a seven-line record below this one. With
                ' BodyHeight 10, BreakPosition 700 and position 600, an S record moves position to
                ' 670, and 670 + 70 = 740 exceeds 700, so page 2 starts.
                If (position + (Layout.BodyHeight * 7)) > Layout.BreakPosition Then
                    pageNumber = pageNumber + 1
                    ' The record just read counts as the first one on the new page; in the example
                    ' above, with StartPosition 50, position becomes 50 + 70 = 120.
                    position = Layout.StartPosition + (Layout.BodyHeight * lineCount)
                    ' StartPage3 runs before AppendRecord below, so the record goes into whatever
                    ' page element is current after the break.
                    StartPage3(pageNumber)
                End If
                ' Cleared so that a line matching no prefix adds no height; if such a line
                ' triggers a break, the new page starts at StartPosition.
                lineCount = 0

                If element IsNot Nothing Then AppendRecord(element)

            Loop

        Finally
            ' Closing in Finally releases the file even when a builder throws on a short line.
            If reader IsNot Nothing Then reader.Close()
        End Try
        ' Set after the Try block, once reading has finished without an error.
        LastPage2 = pageNumber
    End Sub

    ''' <summary>
    ''' Appending _currentPageElement again after each record does not duplicate it:
    ''' XmlNode.AppendChild moves a node already in the tree, so the page element stays a single
    ''' child of _reportDataElement.
    ''' </summary>
    Private Sub AppendRecord(ByVal element As XmlElement)
        _currentPageElement.AppendChild(element)
        _reportDataElement.AppendChild(_currentPageElement)
    End Sub

    ''' <summary>
    ''' Reads columns up to index 157, so a shorter line throws ArgumentOutOfRangeException.
    ''' </summary>
    Protected Function BuildReportHeader(ByVal line As String) As XmlElement
        Dim lineCount As Integer
        Dim text As String

        Dim record As XmlElement = Document.CreateElement("Record")
        Dim field As XmlElement = Document.CreateElement("RecordType")
        field.InnerText = "A"
        record.AppendChild(field)

        field = Document.CreateElement("ReportingPeriod")
        field.SetAttribute("Label", "Report Period:")
        ' Four characters right after the type code. The B and E builders read the period from the
        ' same columns.
        field.InnerText = line.Substring(1, 4)
        record.AppendChild(field)

        field = Document.CreateElement("FEIN")
        field.SetAttribute("Label", "Federal EIN:")
        ' Taken without TrimEnd here, unlike the B and E builders, so any padding stays in the
        ' text.
        field.InnerText = line.Substring(5, 9)
        record.AppendChild(field)

        field = Document.CreateElement("Address")
        field.SetAttribute("Label", "Submitter Address:")
        ' Taken untrimmed, so trailing pad spaces remain in the XML text.
        field.InnerText = line.Substring(73, 40)
        record.AppendChild(field)

        ' Three padded fields are trimmed and joined with " / ", e.g. "CITY" padded to 25, "ST"
        ' and "12345" give "CITY / ST / 12345"; columns 140 to 152 are not read.
        text = line.Substring(113, 25).TrimEnd
        text &= " / " & line.Substring(138, 2).TrimEnd
        text &= " / " & line.Substring(153, 5).TrimEnd

        field = Document.CreateElement("CityStateZip")
        field.SetAttribute("Label", "City/State/Zip:")
        field.InnerText = text
        record.AppendChild(field)

        lineCount = 6
        Return record
    End Function

    ''' <summary>
    ''' Needs at least 30 characters; columns 22 to 26 are skipped.
    ''' </summary>
    Protected Function BuildComputerRecord(ByVal line As String) As XmlElement
        Dim lineCount As Integer

        Dim record As XmlElement = Document.CreateElement("Record")
        Dim field As XmlElement = Document.CreateElement("RecordType")
        field.InnerText = "B"
        record.AppendChild(field)

        field = Document.CreateElement("ReportingPeriod")
        field.SetAttribute("Label", "Report Period:")
        field.InnerText = line.Substring(1, 4)
        record.AppendChild(field)

        field = Document.CreateElement("FEIN")
        field.SetAttribute("Label", "Federal EIN:")
        field.InnerText = line.Substring(5, 9).TrimEnd
        record.AppendChild(field)

        field = Document.CreateElement("ComputerName")
        field.SetAttribute("Label", "Computer Name:")
        field.InnerText = line.Substring(14, 8).TrimEnd
        record.AppendChild(field)

        field = Document.CreateElement("RecordingCode")
        field.SetAttribute("Label", "Recording Code:")
        field.InnerText = line.Substring(27, 3).TrimEnd
        record.AppendChild(field)

        lineCount = 5
        Return record
    End Function

    ''' <summary>
    ''' Needs at least 160 characters, for the one-character codes at indexes 158 and 159.
    ''' </summary>
    Private Function BuildEmployerRecord(ByVal line As String) As XmlElement
        Dim lineCount As Integer

        Dim record As XmlElement = Document.CreateElement("Record")
        Dim field As XmlElement = Document.CreateElement("RecordType")
        field.InnerText = "E"
        record.AppendChild(field)

        field = Document.CreateElement("ReportingPeriod")
        field.SetAttribute("Label", "Report Period:")
        field.InnerText = line.Substring(1, 4)
        record.AppendChild(field)

        field = Document.CreateElement("FEIN")
        field.SetAttribute("Label", "Federal EIN:")
        field.InnerText = line.Substring(5, 9).TrimEnd
        record.AppendChild(field)

        field = Document.CreateElement("CompanyName")
        field.SetAttribute("Label", "Company Name:")
        ' Taken untrimmed, so the full fifty-character width, pads included, is stored.
        field.InnerText = line.Substring(23, 50)
        record.AppendChild(field)

        field = Document.CreateElement("NameCode")
        field.SetAttribute("Label", "Name Code:")
        field.InnerText = line.Substring(158, 1)
        record.AppendChild(field)

        field = Document.CreateElement("EmploymentType")
        field.SetAttribute("Label", "Employment Type:")
        field.InnerText = line.Substring(159, 1)
        record.AppendChild(field)

        lineCount = 6
        Return record
    End Function

    ''' <summary>
    ''' Needs at least 150 characters; the account number ends at index 149.
    ''' </summary>
    Private Function BuildEmployeeRecord(ByVal line As String) As XmlElement
        Dim lineCount As Integer
        Dim index As Integer
        Dim text As String

        Dim record As XmlElement = Document.CreateElement("Record")
        Dim field As XmlElement = Document.CreateElement("RecordType")
        field.InnerText = "S"
        record.AppendChild(field)

        field = Document.CreateElement("SSN")
        field.SetAttribute("Label", "SSAN:")
        text = line.Substring(1, 9).TrimEnd
        field.InnerText = text
        record.AppendChild(field)

        field = Document.CreateElement("EmployeeName")
        field.SetAttribute("Label", "Employee Name:")
        ' Trimmed at both ends, unlike the SSN, which loses only trailing spaces.
        field.InnerText = line.Substring(10, 37).Trim
        record.AppendChild(field)

        field = Document.CreateElement("StateCode")
        field.SetAttribute("Label", "State Code:")
        field.InnerText = line.Substring(123, 2).Trim
        record.AppendChild(field)

        field = Document.CreateElement("ReportingPeriod")
        field.SetAttribute("Label", "Report Period:")
        field.InnerText = line.Substring(127, 4)
        record.AppendChild(field)

        field = Document.CreateElement("GrossWages")
        field.SetAttribute("Label", "Gross Wages:")

        ' Seven whole digits and two cent digits with no stored point, e.g. "0001234" and "56"
        ' become "0001234.56".
        text = line.Substring(131, 7) + "." + line.Substring(138, 2)

        ' Removes characters before the first non-"0" one, so "0001234.56" becomes "1234.56". Only
        ' "0" is stripped, so a field padded with spaces keeps its leading spaces.
        For index = 0 To text.Length - 1
            If text.Substring(index, 1) <> "0" Then
                text = text.Remove(0, index)
                Exit For
            End If
        Next
        ' With all whole digits zero, the first non-zero character is the point itself, which
        ' leaves e.g. ".00" or ".50"; this case gets a leading zero so it prints as "0.00" or "0.50".
        If text.StartsWith(".") Then
            text = "0" & text
        End If
        field.InnerText = text
        record.AppendChild(field)

        field = Document.CreateElement("UIAccountNum")
        field.SetAttribute("Label", "Employer Acct. #:")
        field.InnerText = line.Substring(140, 10).TrimEnd
        record.AppendChild(field)

        lineCount = 7
        Return record
    End Function

    ''' <summary>
    ''' Needs at least 21 characters: a seven-digit count then an eleven-plus-two-digit wage total.
    ''' </summary>
    Protected Function BuildTotalRecord8(ByVal line As String) As XmlElement
        Dim lineCount As Integer
        Dim index As Integer
        Dim text As String
        Dim record As XmlElement = Document.CreateElement("Record")
        Dim field As XmlElement = Document.CreateElement("RecordType")
        field.InnerText = "T"
        record.AppendChild(field)

        field = Document.CreateElement("TotEmployees")
        field.SetAttribute("Label", "Total S Records:")
        text = line.Substring(1, 7)

        For index = 0 To (text.Length - 1)
            If text.Substring(index, 1) <> "0" Then
                text = text.Remove(0, index)
                Exit For
            End If
        Next
        ' When all seven digits are zero the loop finds no other character and removes nothing, so
        ' "0000000" is turned into "0" here.
        If text = "0000000" Then
            text = "0"
        End If

        field.InnerText = text
        record.AppendChild(field)

        field = Document.CreateElement("TotWages")
        field.SetAttribute("Label", "Total Wages:")
        ' Eleven whole digits and two cent digits, e.g. "00000012345" and "67" give "12345.67"
        ' after stripping.
        text = line.Substring(8, 11) + "." + line.Substring(19, 2)

        For index = 0 To (text.Length - 1)
            If text.Substring(index, 1) <> "0" Then
                text = text.Remove(0, index)
                Exit For
            End If
        Next

        If text.StartsWith(".") Then
            text = "0" & text
        End If
        field.InnerText = text

        record.AppendChild(field)

        lineCount = 3
        Return record
    End Function

End Class

''' <summary>
''' Reads files whose records are keyed by a digit and a letter, and checks page breaks with only
''' one line of room below each record.
''' </summary>
Friend Class WageTapeBConverter
    Inherits MagneticMediaJournalReport

    Dim _recordCount As Integer = 0
    Dim _isFirstRecord As Boolean = True
    Friend Sub WriteDocument(ByVal doc As Xml.XmlDocument, ByVal fileName As String)
        LoadDocument(doc, fileName)
        ConvertFile(fileName)

        'Close XML
        Document.DocumentElement.AppendChild(_reportDataElement)
        ShowDisplayWindow(True)
    End Sub
    Friend Sub ConvertFile(ByVal fileName As String)
        Dim lineCount As Integer
        Dim pageNumber As Integer = 1
        Dim recordIndex As Integer = 0

        Dim reader As StreamReader = Nothing
        Dim line As String

        Dim element As XmlElement = Nothing
        Dim position As Single = Layout.StartPosition

        Try

            reader = New StreamReader(fileName)

            Do While reader.Peek >= 0

                line = reader.ReadLine()
                ' Lines shorter than two characters match none and are passed over.
                If line.StartsWith("1E", StringComparison.Ordinal) Then
                    ' 1E records take four printed lines, 2E three, 1S three and 2S five.
                    element = BuildEmployerRecord1(line)
                    lineCount = 4
                    position = position + (Layout.BodyHeight * lineCount)
                ElseIf line.StartsWith("2E", StringComparison.Ordinal) Then
                    element = BuildEmployerRecord2(line)
                    lineCount = 3
                    position = position + (Layout.BodyHeight * lineCount)
                ElseIf line.StartsWith("1S", StringComparison.Ordinal) Then
                    element = BuildEmployeeRecord1(line)
                    lineCount = 3
                    position = position + (Layout.BodyHeight * lineCount)
                ElseIf line.StartsWith("2S", StringComparison.Ordinal) Then
                    element = BuildEmployeeRecord2(line)
                    lineCount = 5
                    position = position + (Layout.BodyHeight * lineCount)
                End If

                ' Breaks only when one more body line would pass the break. With BodyHeight 10,
                ' BreakPosition 700 and position 690 after a record, 690 + 10 = 700 does not
                ' exceed 700, so no break; at 695 it would.
                If position + Layout.BodyHeight > Layout.BreakPosition Then
                    pageNumber = pageNumber + 1
                    position = Layout.StartPosition + (Layout.BodyHeight * lineCount)
                    StartPage3(pageNumber)
                End If
                lineCount = 0

                If element IsNot Nothing Then AppendRecord(element)

            Loop

        Finally
            If reader IsNot Nothing Then reader.Close()
        End Try
        ' An empty file reads no lines, so LastPage2 is still 1.
        LastPage2 = pageNumber
    End Sub

    Private Sub AppendRecord(ByVal element As XmlElement)
        _currentPageElement.AppendChild(element)
        _reportDataElement.AppendChild(_currentPageElement)
    End Sub

    ''' <summary>
    ''' Needs at least 114 characters. The FEIN at index 6 is written after the name, so the XML
    ''' child order differs from the column order.
    ''' </summary>
    Private Function BuildEmployerRecord1(ByVal line As String) As XmlElement
        Dim lineCount As Integer

        Dim record As XmlElement = Document.CreateElement("Record")
        Dim field As XmlElement = Document.CreateElement("RecordType")
        field.InnerText = "1E"
        record.AppendChild(field)

        field = Document.CreateElement("EmployerName")
        field.SetAttribute("Label", "Employer Name:")
        field.InnerText = line.Substring(24, 50)
        record.AppendChild(field)

        field = Document.CreateElement("FEIN")
        field.SetAttribute("Label", "Federal EIN:")
        field.InnerText = line.Substring(6, 9)
        record.AppendChild(field)

        field = Document.CreateElement("EmployerAddress")
        field.SetAttribute("Label", "Address:")
        field.InnerText = line.Substring(74, 40)
        record.AppendChild(field)

        lineCount = 4
        Return record
    End Function

    ''' <summary>
    ''' Needs at least 55 characters. City, state and zip join as in the A header, e.g. "CITY / ST /
    ''' 12345"; the state here is trimmed at both ends.
    ''' </summary>
    Private Function BuildEmployerRecord2(ByVal line As String) As XmlElement
        Dim lineCount As Integer
        Dim text As String

        Dim record As XmlElement = Document.CreateElement("Record")
        Dim field As XmlElement = Document.CreateElement("RecordType")
        field.InnerText = "2E"
        record.AppendChild(field)

        text = line.Substring(2, 25).TrimEnd
        text &= " / " & line.Substring(27, 2).Trim
        text &= " / " & line.Substring(42, 5).TrimEnd

        field = Document.CreateElement("CityStateZip")
        field.SetAttribute("Label", "City/State/Zip:")
        field.InnerText = text
        record.AppendChild(field)

        field = Document.CreateElement("EstablishmentNumber")
        field.SetAttribute("Label", "Establishment #:")
        field.InnerText = line.Substring(51, 4).TrimEnd
        record.AppendChild(field)

        lineCount = 3
        Return record
    End Function

    ''' <summary>
    ''' Needs at least 65 characters.
    ''' </summary>
    Private Function BuildEmployeeRecord1(ByVal line As String) As XmlElement
        Dim lineCount As Integer
        Dim text As String

        Dim record As XmlElement = Document.CreateElement("Record")
        Dim field As XmlElement = Document.CreateElement("RecordType")
        field.InnerText = "1S"
        record.AppendChild(field)

        field = Document.CreateElement("EmployeeName")
        field.SetAttribute("Label", "Employee Name:")
        ' Four padded parts, each trimmed, joined with single spaces. A blank part still
        ' contributes its separator, so parts "A", "", "C", "" give "A  C " with a double and a
        ' trailing space.
        field.InnerText = line.Substring(11, 20).Trim & " " & line.Substring(31, 15).Trim & " " & line.Substring(46, 15).Trim & " " & line.Substring(61, 4).Trim
        record.AppendChild(field)

        field = Document.CreateElement("SSN")
        field.SetAttribute("Label", "SSAN:")
        text = line.Substring(2, 9).TrimEnd
        field.InnerText = text
        record.AppendChild(field)

        lineCount = 3
        Return record
    End Function

    ''' <summary>
    ''' Needs at least 70 characters; columns 36 to 52 are not read.
    ''' </summary>
    Private Function BuildEmployeeRecord2(ByVal line As String) As XmlElement
        Dim lineCount As Integer
        Dim index As Integer
        Dim text As String

        Dim record As XmlElement = Document.CreateElement("Record")
        Dim field As XmlElement = Document.CreateElement("RecordType")
        field.InnerText = "2S"
        record.AppendChild(field)

        field = Document.CreateElement("TotalWages")
        field.SetAttribute("Label", "Total Wages:")
        ' Same implied-point layout as the A converter, e.g. "0000000" and "05" give "0000000.05",
        ' stripped to ".05" and printed as "0.05".
        text = line.Substring(18, 7) + "." + line.Substring(25, 2)
        For index = 0 To (text.Length - 1)
            If text.Substring(index, 1) <> "0" Then
                text = text.Remove(0, index)
                Exit For
            End If
        Next
        If text.StartsWith(".") Then
            text = "0" & text
        End If
        field.InnerText = text
        record.AppendChild(field)

        field = Document.CreateElement("TaxableWages")
        field.SetAttribute("Label", "Taxable Wages:")
        text = line.Substring(27, 7) + "." + line.Substring(34, 2)
        For index = 0 To (text.Length - 1)
            If text.Substring(index, 1) <> "0" Then
                text = text.Remove(0, index)
                Exit For
            End If
        Next
        If text.StartsWith(".") Then
            text = "0" & text
        End If
        field.InnerText = text
        record.AppendChild(field)

        field = Document.CreateElement("WHWages")
        field.SetAttribute("Label", "WH Wages:")
        text = line.Substring(53, 7) + "." + line.Substring(60, 2)
        For index = 0 To (text.Length - 1)
            If text.Substring(index, 1) <> "0" Then
                text = text.Remove(0, index)
                Exit For
            End If
        Next
        If text.StartsWith(".") Then
            text = "0" & text
        End If
        field.InnerText = text
        record.AppendChild(field)

        field = Document.CreateElement("WHAmount")
        field.SetAttribute("Label", "WHAmount:")
        ' This amount has six whole digits where the other three have seven.
        text = line.Substring(62, 6) + "." + line.Substring(68, 2)
        For index = 0 To (text.Length - 1)
            If text.Substring(index, 1) <> "0" Then
                text = text.Remove(0, index)
                Exit For
            End If
        Next
        If text.StartsWith(".") Then
            text = "0" & text
        End If
        field.InnerText = text
        record.AppendChild(field)

        lineCount = 5
        Return record
    End Function
End Class

''' <summary>
''' Reads RS and RF records and breaks pages once the running position comes within 50 units of the
''' break position.
''' </summary>
Friend Class RecordSetConverter
    Inherits MagneticMediaJournalReport

    Dim _recordCount As Integer = 0
    Dim _isFirstRecord As Boolean = True
    Friend Sub WriteDocument(ByVal doc As Xml.XmlDocument, ByVal fileName As String)
        LoadDocument(doc, fileName)
        ConvertFile(fileName)

        'Close XML
        Document.DocumentElement.AppendChild(_reportDataElement)
        ShowDisplayWindow(True)

    End Sub
    Friend Sub ConvertFile(ByVal fileName As String)
        Dim lineCount As Integer
        Dim pageNumber As Integer = 1
        Dim recordIndex As Integer = 0

        Dim reader As StreamReader = Nothing
        Dim line As String

        Dim element As XmlElement = Nothing
        Dim position As Single = Layout.StartPosition

        Try

            reader = New StreamReader(fileName)

            Do While reader.Peek >= 0

                line = reader.ReadLine()
                If line.StartsWith("RS", StringComparison.Ordinal) Then
                    element = BuildRSRecord(line)
                    lineCount = 4
                    position = position + (Layout.BodyHeight * lineCount)
                ElseIf line.StartsWith("RF", StringComparison.Ordinal) Then
                    element = BuildRFRecord(line)
                    lineCount = 2
                    position = position + (Layout.BodyHeight * lineCount)
                End If

                ' With BreakPosition 700 the break fires once position exceeds 650, e.g. at 660
                ' after a four-line RS record.
                If position > Layout.BreakPosition - 50 Then
                    pageNumber = pageNumber + 1
                    position = Layout.StartPosition + (Layout.BodyHeight * lineCount)
                    StartPage3(pageNumber)
                End If
                lineCount = 0

                If element IsNot Nothing Then AppendRecord(element)

            Loop
        Finally
            If reader IsNot Nothing Then reader.Close()
        End Try
        LastPage2 = pageNumber
    End Sub

    Private Sub AppendRecord(ByVal element As XmlElement)
        _currentPageElement.AppendChild(element)
        _reportDataElement.AppendChild(_currentPageElement)
    End Sub

    ''' <summary>
    ''' Needs at least 213 characters; the wage cents end at index 212.
    ''' </summary>
    Private Function BuildRSRecord(ByVal line As String) As XmlElement
        Dim lineCount As Integer
        Dim index As Integer
        Dim text As String

        Dim record As XmlElement = Document.CreateElement("Record")
        Dim field As XmlElement = Document.CreateElement("RecordType")
        field.InnerText = "RS"
        record.AppendChild(field)

        text = line.Substring(18, 15).Trim
        ' A blank middle part is left out so no double space appears: "A", "", "C" give "A C",
        ' while "A", "B", "C" give "A B C".
        If line.Substring(33, 15).Trim <> "" Then
            text &= " " & line.Substring(33, 15).Trim & " " & line.Substring(48, 20).Trim
        Else
            text &= " " & line.Substring(48, 20).Trim
        End If
        field = Document.CreateElement("EmployeeName")
        field.SetAttribute("Label", "Employee Name:")
        field.InnerText = text
        record.AppendChild(field)

        field = Document.CreateElement("SSN")
        field.SetAttribute("Label", "SSAN:")
        ' Trimmed at both ends, unlike the SSN in the other two converters, which loses only
        ' trailing spaces.
        field.InnerText = line.Substring(9, 9).Trim
        record.AppendChild(field)

        field = Document.CreateElement("TotWages")
        field.SetAttribute("Label", "Total Wages:")
        ' Nine whole digits and two cent digits, e.g. "000012345" and "00" give "12345.00".
        text = line.Substring(202, 9) + "." + line.Substring(211, 2)
        For index = 0 To (text.Length - 1)
            If text.Substring(index, 1) <> "0" Then
                text = text.Remove(0, index)
                Exit For
            End If
        Next
        If text.StartsWith(".") Then
            text = "0" & text
        End If
        field.InnerText = text
        record.AppendChild(field)

        lineCount = 4
        Return record
    End Function
End Class
End Namespace
