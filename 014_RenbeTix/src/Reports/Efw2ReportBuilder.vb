' Reads a fixed-width wage file line by line and shows it as a paged XML report. Each line becomes
' a "Record" element of labelled fields. WriteReport loads the document, runs ProcessFile, then
' attaches the report data element to the document root and opens the display window. ProcessFile
' picks a builder by the line's first character and keeps a running vertical position in Layout
' units. That position decides when StartPage3 opens a new page before AppendRecord places the
' record in the current page element. The builders slice values at fixed 0-based offsets. Money
' fields put a point before the last two digits and drop leading zeros.
Namespace Reports
Friend Class Efw2ReportBuilder : Inherits MagneticMediaJournalReport
    Private _totalLines As Integer = 0 'number of total lines
    Private _isFirstRecord As Boolean = True

    Friend Sub New()
    End Sub

    ''' <summary>
    ''' LoadDocument runs ahead of ProcessFile, whose builders create every element through
    ''' Document. _reportDataElement is attached under the root only after all lines are processed,
    ''' so the window opened last sees the finished report. If ProcessFile throws, neither the
    ''' attach nor the window call is reached.
    ''' </summary>
    Friend Sub WriteReport(ByVal document As System.Xml.XmlDocument, ByVal fileName As String)
        LoadDocument(document, fileName)
        '-----------------------------------------------
        ProcessFile(fileName)
        '-----------------------------------------------
        Document.DocumentElement.AppendChild(_reportDataElement)
        Me.ShowDisplayWindow(True)
    End Sub
    ''' <summary>
    ''' Reads line by line until Peek reports the end. An empty line matches no record type and is
    ''' passed over. Any exception, including one from a line too short for its layout, ends the
    ''' loop and is passed on to the caller once the file is closed, so no partial report is shown.
    ''' </summary>
    Friend Sub ProcessFile(ByVal fileName As String)
        ' Height in body lines of the record just read. It is reset to 0 after each line, so a
        ' line that matches no type adds nothing to position.
        Dim height As Integer
        Dim pageNumber As Integer = 1 'start at 1 so is current page
        Dim linesWritten As Integer = 0 'which lines have be written to the report already
        Dim reader As System.IO.StreamReader = Nothing
        Dim line As String
        Dim record As System.Xml.XmlElement = Nothing
        ' Running vertical position on the current page, in Layout units. Each record's height is
        ' added before the break test, so it marks where the record just read would end.
        Dim position As Single = Layout.StartPosition
        Try
            reader = New System.IO.StreamReader(fileName)
            While reader.Peek >= 0
                line = reader.ReadLine()
                record = Nothing

                ' Only the first character picks the layout, compared ordinally and
                ' case-sensitively. A lowercase letter or any other leading character falls
                ' through every branch, leaving record Nothing and position unchanged.
                If line.StartsWith("A", StringComparison.Ordinal) Then 'transmitter section
                    record = BuildTransmitterRecord(line)
                    height = 6 'height of individual record section
                    ' Each branch adds the record's own height times BodyHeight. For example, a
                    ' transmitter line moves position down by 6 body lines.
                    position += Layout.BodyHeight * height
                ElseIf line.StartsWith("B", StringComparison.Ordinal) Then
                    record = BuildBatchRecord(line)
                    height = 3 'height of individual record section
                    position += Layout.BodyHeight * height
                ElseIf line.StartsWith("E", StringComparison.Ordinal) Then 'employer section
                    record = BuildEmployerRecord(line)
                    height = 6 'height of individual record section
                    position += Layout.BodyHeight * height
                ElseIf line.StartsWith("S", StringComparison.Ordinal) Then 'employee section
                    record = BuildEmployeeRecord(line)
                    height = 6 'height of individual record section
                    position += Layout.BodyHeight * height
                ElseIf line.StartsWith("T", StringComparison.Ordinal) Then 'total section
                    record = BuildTotalRecord13(line)
                    height = 11 'height of individual record section
                    position += Layout.BodyHeight * height
                ElseIf line.StartsWith("F", StringComparison.Ordinal) Then 'final section
                    record = BuildFinalRecord(line)
                    height = 6 'height of individual record section
                    position += Layout.BodyHeight * height
                End If
                ' A break is taken when fewer than 11 body lines, the largest height any branch
                ' uses, would remain after this record. The record is then moved to the new page.
                ' Example with BodyHeight 10 and BreakPosition 700: a 6-line record bringing
                ' position to 600 gives 600 + 110 = 710 > 700. Page 2 starts and position becomes
                ' StartPosition + 60.
                If position + (Layout.BodyHeight * 11) > Layout.BreakPosition Then
                    pageNumber += 1
                    ' Uses the current height, so this reset must come before height is cleared
                    ' below. An unmatched line resets position to StartPosition itself.
                    position = Layout.StartPosition + Layout.BodyHeight * height
                    ' The new page is started before the record is appended, so the record goes
                    ' into whichever page is current after the break, and its height counts there.
                    Me.StartPage3(pageNumber)
                End If
                ' Cleared after the break test has read it, so a following unmatched line does not
                ' reuse the previous record's height.
                height = 0
                ' Unmatched lines produce Nothing and are skipped here, although the break test
                ' above has already run for them.
                If record IsNot Nothing Then AppendRecord(record)
            End While
        Finally
            If reader IsNot Nothing Then reader.Close()
        End Try
        ' Runs once every line is read, so it holds the number of pages started.
        LastPage2 = pageNumber
    End Sub
    ''' <summary>
    ''' Adds the record to the current page element, then appends that page element to
    ''' _reportDataElement again. XmlNode.AppendChild moves a node that is already in the tree
    ''' rather than copying it. So each page element appears once, as the last child so far.
    ''' ProcessFile calls StartPage3 before the first record of each new page is appended.
    ''' </summary>
    Private Sub AppendRecord(ByVal inner As System.Xml.XmlElement)
        _currentPageElement.AppendChild(inner)
        _reportDataElement.AppendChild(_currentPageElement)
    End Sub
    ''' <summary>
    ''' Builds the A record. The last value read ends at offset 203, so a shorter line makes
    ''' Substring throw ArgumentOutOfRangeException. FEIN, name, address and contact keep their
    ''' padding; only the city, state and zip parts are trimmed.
    ''' </summary>
    Protected Function BuildTransmitterRecord(ByVal line As String) As System.Xml.XmlElement
        Dim result As System.Xml.XmlElement
        Dim height As Integer 'height
        Dim text As String
        ' Every field element after RecordType carries a Label attribute with its display text and
        ' holds the value as inner text. RecordType is written from the branch letter, not read
        ' from the line.
        Dim record As System.Xml.XmlElement = Document.CreateElement("Record")
        Dim field As System.Xml.XmlElement = Document.CreateElement("RecordType")
        field.InnerText = "A"
        record.AppendChild(field)
        '-----------------------------------------------
        field = Document.CreateElement("FEIN")
        field.SetAttribute("Label", "Federal EIN:")
        field.InnerText = line.Substring(5, 9)
        record.AppendChild(field)
        '-----------------------------------------------
        field = Document.CreateElement("TransmitterName")
        field.SetAttribute("Label", "Transmitter Name:")
        field.InnerText = line.Substring(23, 50)
        record.AppendChild(field)
        '-----------------------------------------------
        field = Document.CreateElement("Address")
        field.SetAttribute("Label", "Transmitter Address:")
        field.InnerText = line.Substring(73, 40)
        record.AppendChild(field)
        '-----------------------------------------------
        text = line.Substring(113, 25).TrimEnd
        text += " / " & line.Substring(138, 2).TrimEnd
        text += " / " & line.Substring(153, 5).TrimEnd
        field = Document.CreateElement("CityStateZip")
        field.SetAttribute("Label", "City/State/Zip:")
        field.InnerText = text
        record.AppendChild(field)
        '-----------------------------------------------
        field = Document.CreateElement("Contact")
        field.SetAttribute("Label", "Contact:")
        field.InnerText = line.Substring(163, 30)
        record.AppendChild(field)
        '-----------------------------------------------
        field = Document.CreateElement("Telephone")
        field.SetAttribute("Label", "Telephone:")
        ' The 10 characters are split 3-3-4 without any digit check, so "1234567890" becomes
        ' "(123) 456-7890".
        text = line.Substring(193, 10)
        text = "(" & text.Substring(0, 3) & ") " & text.Substring(3, 3) & "-" & text.Substring(6, 4)
        field.InnerText = text
        record.AppendChild(field)
        '-----------------------------------------------
        height = 6
        result = record
        Return result
    End Function
    ''' <summary>
    ''' Builds the B record from a line of at least 30 characters. Every value is TrimEnd'd, unlike
    ''' the transmitter fields. Offsets 22 to 26 between the computer name and recording code are
    ''' not read.
    ''' </summary>
    Protected Function BuildBatchRecord(ByVal line As String) As System.Xml.XmlElement
        Dim result As System.Xml.XmlElement
        Dim height As Integer 'height
        Dim record As System.Xml.XmlElement = Document.CreateElement("Record")
        Dim field As System.Xml.XmlElement = Document.CreateElement("RecordType")
        field.InnerText = "B"
        record.AppendChild(field)
        '-----------------------------------------------
        field = Document.CreateElement("FEIN")
        field.SetAttribute("Label", "Federal EIN:")
        field.InnerText = line.Substring(5, 9).TrimEnd
        record.AppendChild(field)
        '-----------------------------------------------
        field = Document.CreateElement("ComputerName")
        field.SetAttribute("Label", "Computer Name:")
        field.InnerText = line.Substring(14, 8).TrimEnd
        record.AppendChild(field)
        '-----------------------------------------------
        field = Document.CreateElement("RecordingCode")
        field.SetAttribute("Label", "Recording Code:")
        field.InnerText = line.Substring(27, 3).TrimEnd
        record.AppendChild(field)
        '-----------------------------------------------
        height = 3
        result = record
        Return result
    End Function
    ''' <summary>
    ''' Uses the same offsets as the transmitter record for FEIN, name, address, city and state. The
    ''' zip is read from 148 instead of 153. The line needs at least 187 characters, the end of the
    ''' UI account number.
    ''' </summary>
    Private Function BuildEmployerRecord(ByVal line As String) As System.Xml.XmlElement
        Dim result As System.Xml.XmlElement
        Dim height As Integer 'height
        Dim text As String
        Dim record As System.Xml.XmlElement = Document.CreateElement("Record")
        Dim field As System.Xml.XmlElement = Document.CreateElement("RecordType")
        field.InnerText = "E"
        record.AppendChild(field)
        '-----------------------------------------------
        field = Document.CreateElement("FEIN")
        field.SetAttribute("Label", "Federal EIN:")
        field.InnerText = line.Substring(5, 9)
        record.AppendChild(field)
        '-----------------------------------------------
        field = Document.CreateElement("EmployerName")
        field.SetAttribute("Label", "Employer Name:")
        field.InnerText = line.Substring(23, 50)
        record.AppendChild(field)
        '-----------------------------------------------
        field = Document.CreateElement("EmployerAddress")
        field.SetAttribute("Label", "Address:")
        field.InnerText = line.Substring(73, 40)
        record.AppendChild(field)
        '-----------------------------------------------
        text = line.Substring(113, 25).TrimEnd
        text += " / " & line.Substring(138, 2).TrimEnd
        text += " / " & line.Substring(148, 5).TrimEnd
        field = Document.CreateElement("CityStateZip")
        field.SetAttribute("Label", "City/State/Zip:")
        field.InnerText = text
        record.AppendChild(field)
        '-----------------------------------------------
        field = Document.CreateElement("EmploymentType")
        field.SetAttribute("Label", "Employment Type:")
        ' A single character, copied as it stands with no trimming.
        field.InnerText = line.Substring(159, 1)
        record.AppendChild(field)
        '-----------------------------------------------
        field = Document.CreateElement("UIAccountNum")
        field.SetAttribute("Label", "UI Account #:")
        field.InnerText = line.Substring(172, 15).TrimEnd
        record.AppendChild(field)
        '-----------------------------------------------

        height = 6
        result = record
        Return result
    End Function
    ''' <summary>
    ''' Builds the S record from a line of at least 134 characters. Name parts at 10, 30 and 42 are
    ''' each trimmed and joined with single spaces. Offset 41 is not read.
    ''' </summary>
    Private Function BuildEmployeeRecord(ByVal line As String) As System.Xml.XmlElement
        Dim result As System.Xml.XmlElement
        Dim height As Integer 'height
        Dim text As String
        Dim record As System.Xml.XmlElement = Document.CreateElement("Record")
        Dim field As System.Xml.XmlElement = Document.CreateElement("RecordType")
        field.InnerText = "S"
        record.AppendChild(field)
        '-----------------------------------------------
        field = Document.CreateElement("SSN")
        field.SetAttribute("Label", "SSAN:")
        field.InnerText = line.Substring(1, 9)
        record.AppendChild(field)
        '-----------------------------------------------
        field = Document.CreateElement("EmployeeName")
        field.SetAttribute("Label", "Employee Name:")
        field.InnerText = line.Substring(10, 20).Trim & " " & line.Substring(30, 11).Trim & " " & line.Substring(42, 1).Trim
        record.AppendChild(field)
        '-----------------------------------------------
        field = Document.CreateElement("GrossWages")
        field.SetAttribute("Label", "Gross Wages:")
        ' Twelve whole-dollar characters and two cents characters are joined with a point. For
        ' example, "000000012345" and "67" give "000000012345.67", which the loop trims to
        ' "12345.67".
        text = line.Substring(63, 12) & "." & line.Substring(75, 2)
        ' The loop stops at the first character that is not "0", which may be the inserted point.
        ' An amount under one dollar such as "...0045" gives ".45", and an all-zero amount gives
        ' ".00"; the line after the loop puts back the leading zero ("0.45", "0.00").
        For i As Integer = 0 To text.Length - 1
            If text.Substring(i, 1) <> "0" Then
                text = text.Remove(0, i)
                Exit For
            End If
        Next
        If text.StartsWith(".") Then text = "0" & text
        field.InnerText = text
        record.AppendChild(field)
        '-----------------------------------------------
        field = Document.CreateElement("ExcessWages")
        field.SetAttribute("Label", "Excess Wages:")
        ' Same conversion as gross wages, on offsets 77 to 90.
        text = line.Substring(77, 12) & "." & line.Substring(89, 2)
        For i As Integer = 0 To text.Length - 1
            If text.Substring(i, 1) <> "0" Then
                text = text.Remove(0, i)
                Exit For
            End If
        Next
        If text.StartsWith(".") Then text = "0" & text
        field.InnerText = text
        record.AppendChild(field)
        '-----------------------------------------------
        field = Document.CreateElement("TaxableWages")
        field.SetAttribute("Label", "Taxable Wages:")
        ' Same conversion again, on offsets 91 to 104.
        text = line.Substring(91, 12) & "." & line.Substring(103, 2)
        For i As Integer = 0 To text.Length - 1
            If text.Substring(i, 1) <> "0" Then
                text = text.Remove(0, i)
                Exit For
            End If
        Next
        If text.StartsWith(".") Then text = "0" & text
        field.InnerText = text
        record.AppendChild(field)
        '-----------------------------------------------
        field = Document.CreateElement("HrsWksWorked")
        field.SetAttribute("Label", "Weeks/Hours:")
        ' Both parts are taken untrimmed, so leading zeros stay: "13" and "040" give "13 / 040".
        field.InnerText = line.Substring(129, 2) & " / " & line.Substring(131, 3)
        record.AppendChild(field)
        '-----------------------------------------------

        height = 6
        result = record
        Return result
    End Function
    ''' <summary>
    ''' Builds the T record from a line of at least 185 characters. The employee count is 7 digits,
    ''' and the three wage totals have 12 whole digits. Tax due has 11 and the other amounts 9, each
    ''' followed by 2 cents digits. Offsets 8 to 25, 68 to 86, 144 to 147 and 159 to 162 are not
    ''' read.
    ''' </summary>
    Protected Function BuildTotalRecord13(ByVal line As String) As System.Xml.XmlElement
        Dim result As System.Xml.XmlElement
        Dim height As Integer 'height
        Dim text As String
        Dim field As System.Xml.XmlElement
        Dim record As System.Xml.XmlElement = Document.CreateElement("Record")
        field = Document.CreateElement("RecordType")
        field.InnerText = "T"
        record.AppendChild(field)
        '-----------------------------------------------
        field = Document.CreateElement("TotEmployees")
        field.SetAttribute("Label", "Total Employees:")
        ' A count gets no decimal point and no "0" fix-up afterwards. "0000042" becomes "42", but
        ' an all-zero field never meets a non-zero character and stays "0000000".
        text = line.Substring(1, 7)
        For i As Integer = 0 To text.Length - 1
            If text.Substring(i, 1) <> "0" Then
                text = text.Remove(0, i)
                Exit For
            End If
        Next
        field.InnerText = text
        record.AppendChild(field)
        '-----------------------------------------------
        field = Document.CreateElement("GrossWages")
        field.SetAttribute("Label", "Gross Wages:")
        text = line.Substring(26, 12) & "." & line.Substring(38, 2)
        For i As Integer = 0 To text.Length - 1
            If text.Substring(i, 1) <> "0" Then
                text = text.Remove(0, i)
                Exit For
            End If
        Next
        If text.StartsWith(".") Then text = "0" & text
        field.InnerText = text
        record.AppendChild(field)
        '-----------------------------------------------
        field = Document.CreateElement("ExcessWages")
        field.SetAttribute("Label", "Excess Wages:")
        text = line.Substring(40, 12) & "." & line.Substring(52, 2)
        For i As Integer = 0 To text.Length - 1
            If text.Substring(i, 1) <> "0" Then
                text = text.Remove(0, i)
                Exit For
            End If
        Next
        If text.StartsWith(".") Then text = "0" & text
        field.InnerText = text
        record.AppendChild(field)
        '-----------------------------------------------
        field = Document.CreateElement("TaxableWages")
        field.SetAttribute("Label", "Taxable Wages:")
        text = line.Substring(54, 12) & "." & line.Substring(66, 2)
        For i As Integer = 0 To text.Length - 1
            If text.Substring(i, 1) <> "0" Then
                text = text.Remove(0, i)
                Exit For
            End If
        Next
        If text.StartsWith(".") Then text = "0" & text
        field.InnerText = text
        record.AppendChild(field)
        '-----------------------------------------------
        field = Document.CreateElement("TaxDue")
        field.SetAttribute("Label", "Taxes Due:")
        ' Tax due has one whole digit fewer than the wage totals, so its cents begin at 98.
        text = line.Substring(87, 11) & "." & line.Substring(98, 2)
        For i As Integer = 0 To text.Length - 1
            If text.Substring(i, 1) <> "0" Then
                text = text.Remove(0, i)
                Exit For
            End If
        Next
        If text.StartsWith(".") Then text = "0" & text
        field.InnerText = text
        record.AppendChild(field)
        '-----------------------------------------------
        field = Document.CreateElement("OutstandingPositive")
        field.SetAttribute("Label", "Outstanding Positive:")
        ' The remaining amounts use 9 whole digits plus 2 cents with the same trimming. For
        ' example, "000001234" and "50" give "1234.50".
        text = line.Substring(100, 9) & "." & line.Substring(109, 2)
        For i As Integer = 0 To text.Length - 1
            If text.Substring(i, 1) <> "0" Then
                text = text.Remove(0, i)
                Exit For
            End If
        Next
        If text.StartsWith(".") Then text = "0" & text
        field.InnerText = text
        record.AppendChild(field)
        '-----------------------------------------------
        field = Document.CreateElement("Interest")
        field.SetAttribute("Label", "Interest:")
        text = line.Substring(111, 9) & "." & line.Substring(120, 2)
        For i As Integer = 0 To text.Length - 1
            If text.Substring(i, 1) <> "0" Then
                text = text.Remove(0, i)
                Exit For
            End If
        Next
        If text.StartsWith(".") Then text = "0" & text
        field.InnerText = text
        record.AppendChild(field)
        '-----------------------------------------------
        field = Document.CreateElement("Penalty")
        field.SetAttribute("Label", "Penalty:")
        text = line.Substring(122, 9) & "." & line.Substring(131, 2)
        For i As Integer = 0 To text.Length - 1
            If text.Substring(i, 1) <> "0" Then
                text = text.Remove(0, i)
                Exit For
            End If
        Next
        If text.StartsWith(".") Then text = "0" & text
        field.InnerText = text
        record.AppendChild(field)
        '-----------------------------------------------
        field = Document.CreateElement("OutstandingNegative")
        field.SetAttribute("Label", "Outstanding Negative:")
        text = line.Substring(133, 9) & "." & line.Substring(142, 2)
        For i As Integer = 0 To text.Length - 1
            If text.Substring(i, 1) <> "0" Then
                text = text.Remove(0, i)
                Exit For
            End If
        Next
        If text.StartsWith(".") Then text = "0" & text
        field.InnerText = text
        record.AppendChild(field)
        '-----------------------------------------------
        field = Document.CreateElement("Assessment")
        field.SetAttribute("Label", "Assessment:")
        text = line.Substring(148, 9) & "." & line.Substring(157, 2)
        For i As Integer = 0 To text.Length - 1
            If text.Substring(i, 1) <> "0" Then
                text = text.Remove(0, i)
                Exit For
            End If
        Next
        If text.StartsWith(".") Then text = "0" & text
        field.InnerText = text
        record.AppendChild(field)
        '-----------------------------------------------
        field = Document.CreateElement("Surcharge")
        field.SetAttribute("Label", "Surcharge:")
        text = line.Substring(163, 9) & "." & line.Substring(172, 2)
        For i As Integer = 0 To text.Length - 1
            If text.Substring(i, 1) <> "0" Then
                text = text.Remove(0, i)
                Exit For
            End If
        Next
        If text.StartsWith(".") Then text = "0" & text
        field.InnerText = text
        record.AppendChild(field)
        '-----------------------------------------------
        field = Document.CreateElement("TotalDue")
        field.SetAttribute("Label", "Total Due:")
        text = line.Substring(174, 9) & "." & line.Substring(183, 2)
        For i As Integer = 0 To text.Length - 1
            If text.Substring(i, 1) <> "0" Then
                text = text.Remove(0, i)
                Exit For
            End If
        Next
        If text.StartsWith(".") Then text = "0" & text
        field.InnerText = text
        record.AppendChild(field)
        '-----------------------------------------------
        height = 11
        result = record
        Return result
    End Function
    ''' <summary>
    ''' Builds the F record from a line of at least 85 characters. The two counts are 10 digits
    ''' each, and the wage totals have 13 whole digits plus 2 cents. Offsets 21 to 39 are not read.
    ''' </summary>
    Protected Function BuildFinalRecord(ByVal line As String) As System.Xml.XmlElement
        Dim result As System.Xml.XmlElement
        Dim height As Integer 'height
        Dim text As String
        Dim record As System.Xml.XmlElement = Document.CreateElement("Record")
        Dim field As System.Xml.XmlElement = Document.CreateElement("RecordType")
        field.InnerText = "F"
        record.AppendChild(field)
        '-----------------------------------------------
        field = Document.CreateElement("TotEmployees")
        field.SetAttribute("Label", "Total Employees:")
        ' As in the total record, an all-zero count is left as ten zeros instead of being
        ' shortened.
        text = line.Substring(1, 10)
        For i As Integer = 0 To text.Length - 1
            If text.Substring(i, 1) <> "0" Then
                text = text.Remove(0, i)
                Exit For
            End If
        Next
        field.InnerText = text
        record.AppendChild(field)
        '-----------------------------------------------
        field = Document.CreateElement("TotEmployers")
        field.SetAttribute("Label", "Total Companies:")
        text = line.Substring(11, 10)
        For i As Integer = 0 To text.Length - 1
            If text.Substring(i, 1) <> "0" Then
                text = text.Remove(0, i)
                Exit For
            End If
        Next
        field.InnerText = text
        record.AppendChild(field)
        '-----------------------------------------------
        field = Document.CreateElement("TotalWages")
        field.SetAttribute("Label", "Total Wages:")
        ' Thirteen whole digits here, so "0000001234567" and "89" give "1234567.89".
        text = line.Substring(40, 13) & "." & line.Substring(53, 2)
        For i As Integer = 0 To text.Length - 1
            If text.Substring(i, 1) <> "0" Then
                text = text.Remove(0, i)
                Exit For
            End If
        Next
        If text.StartsWith(".") Then text = "0" & text
        field.InnerText = text
        record.AppendChild(field)
        '-----------------------------------------------
        field = Document.CreateElement("TotalExcessWages")
        field.SetAttribute("Label", "Total Excess Wages:")
        text = line.Substring(55, 13) & "." & line.Substring(68, 2)
        For i As Integer = 0 To text.Length - 1
            If text.Substring(i, 1) <> "0" Then
                text = text.Remove(0, i)
                Exit For
            End If
        Next
        If text.StartsWith(".") Then text = "0" & text
        field.InnerText = text
        record.AppendChild(field)
        '-----------------------------------------------
        field = Document.CreateElement("TotalTaxableWages")
        field.SetAttribute("Label", "Total Taxable Wages:")
        text = line.Substring(70, 13) & "." & line.Substring(83, 2)
        For i As Integer = 0 To text.Length - 1
            If text.Substring(i, 1) <> "0" Then
                text = text.Remove(0, i)
                Exit For
            End If
        Next
        If text.StartsWith(".") Then text = "0" & text
        field.InnerText = text
        record.AppendChild(field)
        '-----------------------------------------------

        height = 6
        result = record
        Return result
    End Function

End Class
End Namespace
