' Turns three kinds of fixed-width wage report files into XML report data for display. Each
' exporter's BuildDocument loads the base document, runs ProcessFile over the file, attaches the
' filled _reportDataElement to the document root and shows the display window, so ProcessFile must
' run between LoadDocument and that append. ProcessFile reads the file line by line and picks a
' record builder from the line's leading characters. It adds that record's body height to a
' running vertical position, starts a new page through StartPage3 when the position passes the
' break limit, and hands the record to AppendRecord. The builders cut fields at fixed character
' offsets into labeled child elements, stripping leading zeros from counts and implied-decimal
' amounts.
Namespace Reports
    ''' <summary>
    ''' Handles files whose lines begin with the two-letter codes RA, RE, RS and RF, and is the only
    ''' exporter here that reserves room for a full seven-line record before deciding on a page
    ''' break.
    ''' </summary>
    Class TransmitterRecordExporter : Inherits MagneticMediaJournalReport
        Private _recordCount As Integer = 0
        Private _isFirstPage As Boolean = True
        ''' <summary>
        ''' Body-line height of an RS record. It starts at 0, but BuildRsRecord sets it to 5, and
        ''' ProcessFile reads it only after BuildRsRecord has run for the current line.
        ''' </summary>
        Private _rsLineCount As Integer = 0
        ''' <summary>
        ''' LoadDocument must prepare Document and the report elements before ProcessFile fills
        ''' them, and _reportDataElement is attached to the root only after every record has been
        ''' added to it.
        ''' </summary>
        Friend Sub BuildDocument(ByVal doc As System.Xml.XmlDocument, ByVal fileName As String)
            LoadDocument(doc, fileName)
            ProcessFile(fileName)
            Document.DocumentElement.AppendChild(_reportDataElement)
            ShowDisplayWindow(True)
        End Sub

        Friend Sub ProcessFile(ByVal fileName As String)
            Dim lineCount As Integer
            Dim pageNumber As Integer = 1
            Dim recordCount As Integer = 0
            Dim reader As System.IO.StreamReader = Nothing
            Dim line As String
            ' Starts as Nothing and keeps its value across loop passes, so lines read before the
            ' first recognized record append nothing.
            Dim record As System.Xml.XmlElement = Nothing
            Dim position As Single = Layout.StartPosition
            Try
                reader = New System.IO.StreamReader(fileName)
                ' Peek returns -1 at the end of the stream, so the loop stops after the last line.
                Do While reader.Peek >= 0
                    line = reader.ReadLine
                    If line.StartsWith("RA", StringComparison.Ordinal) Then
                        record = BuildRaRecord(line)
                        lineCount = 7
                        ' Each record type advances position by its own number of body lines, and
                        ' the same count is reused below if this record starts a new page.
                        position += Layout.BodyHeight * lineCount
                    ElseIf line.StartsWith("RE", StringComparison.Ordinal) Then
                        record = BuildReRecord(line)
                        lineCount = 7
                        position += Layout.BodyHeight * lineCount
                    ElseIf line.StartsWith("RS", StringComparison.Ordinal) Then
                        record = BuildRsRecord(line)
                        lineCount = 5
                        ' BuildRsRecord has already set _rsLineCount to 5 by this point, so this
                        ' advances by five lines, which matches lineCount.
                        position += Layout.BodyHeight * _rsLineCount
                    ElseIf line.StartsWith("RF", StringComparison.Ordinal) Then
                        record = BuildRfRecord(line)
                        lineCount = 1
                        position += Layout.BodyHeight * lineCount
                    End If
                    ' Reserves room for seven body lines, the tallest record here, before
                    ' deciding. The break is taken before AppendRecord, so this record is appended
                    ' after StartPage3 runs, and the new page's position counts its lines.
                    If position + Layout.BodyHeight * 7 > Layout.BreakPosition Then
                        pageNumber = pageNumber + 1
                        position = Layout.StartPosition + Layout.BodyHeight * lineCount
                        StartPage3(pageNumber)
                    End If
                    ' Cleared on every pass so that a later line with no known prefix, which never
                    ' sets lineCount, cannot carry this record's height into a page reset.
                    lineCount = 0
                    If record IsNot Nothing Then AppendRecord(record)
                Loop
            Catch ex As Exception
            Finally
                ' Closing in Finally releases the file whether reading finished or stopped on an
                ' exception.
                If reader IsNot Nothing Then reader.Close()
            End Try
            ' Any exception ends the loop without a message, for example Substring failing on a
            ' line shorter than a builder's offsets or the file failing to open. Records already
            ' appended stay, and this line still stores the page number reached.
            LastPage2 = pageNumber
        End Sub

        ''' <summary>
        ''' Adds the record to the current page, then appends that page to the report data.
        ''' XmlNode.AppendChild first removes a node that is already in the tree, so repeating this
        ''' for every record keeps one copy of the page element, moved to the end, instead of
        ''' duplicating it.
        ''' </summary>
        Private Sub AppendRecord(ByVal record As System.Xml.XmlElement)
            _currentPageElement.AppendChild(record)
            _reportDataElement.AppendChild(_currentPageElement)
        End Sub

        ''' <summary>
        ''' Reads the submitter details from fixed offsets, so the line must be at least 442
        ''' characters long or Substring throws. Names and addresses are trimmed only at the end,
        ''' which keeps any leading spaces inside a field.
        ''' </summary>
        Private Function BuildRaRecord(ByVal line As String) As System.Xml.XmlElement
            Dim lineCount As Integer
            Dim text As String
            Dim result As System.Xml.XmlElement
            Dim record As System.Xml.XmlElement = Document.CreateElement("Record")
            Dim field As System.Xml.XmlElement = Document.CreateElement("RecordType")
            field.InnerText = "RA"
            record.AppendChild(field)
            field = Document.CreateElement("SubmitterName")
            field.SetAttribute("Label", "Submitter Name:")
            field.InnerText = line.Substring(216, 57).TrimEnd
            record.AppendChild(field)
            field = Document.CreateElement("LocationAddress")
            field.SetAttribute("Label", "Location Address:")
            field.InnerText = line.Substring(273, 22).TrimEnd
            record.AppendChild(field)
            field = Document.CreateElement("DeliveryAddress")
            field.SetAttribute("Label", "Delivery Address:")
            field.InnerText = line.Substring(295, 22).TrimEnd
            record.AppendChild(field)
            ' The city is trimmed on both sides, while the two-character piece at 339 and the
            ' nine-character piece at 341 are copied as they are. "SPRINGFIELD" padded to 22 with
            ' "IL" and "627010000" gives "SPRINGFIELD / IL / 627010000".
            text = line.Substring(317, 22).Trim & " / "
            text &= line.Substring(339, 2) & " / " & line.Substring(341, 9)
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
            ' The two phone pieces are joined by a space even when the second one is blank, which
            ' leaves a trailing space in that case.
            text = line.Substring(422, 15).TrimEnd & " " & line.Substring(437, 5).Trim
            field.InnerText = text
            record.AppendChild(field)
            lineCount = 7
            Return record
        End Function

        ''' <summary>
        ''' Needs at least 240 characters, because the UI number is read from offsets 234 to 239.
        ''' The Federal EIN comes from offset 7, ahead of the name and address fields.
        ''' </summary>
        Private Function BuildReRecord(ByVal line As String) As System.Xml.XmlElement
            Dim lineCount As Integer
            Dim text As String
            Dim result As System.Xml.XmlElement
            Dim record As System.Xml.XmlElement = Document.CreateElement("Record")
            Dim field As System.Xml.XmlElement = Document.CreateElement("RecordType")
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

            ' A non-blank two-character code at 216 selects a four-part value built from the
            ' trimmed pieces at 140, 178, 201 and 216. Otherwise the three-part city / state / zip
            ' comes from 140, 162 and 164, with state and zip left untrimmed.
            If line.Substring(216, 2).Trim <> "" Then
                text = line.Substring(140, 22).Trim & " / "
                text &= line.Substring(178, 23).Trim & " / "
                text &= line.Substring(201, 15).Trim & " / "
                text &= line.Substring(216, 2).Trim
            Else
                text = line.Substring(140, 22).Trim & " / "
                text &= line.Substring(162, 2) & " / " & line.Substring(164, 9)
            End If

            field = Document.CreateElement("CityStateZip")
            field.SetAttribute("Label", "City/State/Zip:")
            field.InnerText = text
            record.AppendChild(field)
            field = Document.CreateElement("UINumber")
            field.SetAttribute("Label", "UI Number:")
            ' Copied without trimming, so any padding inside the six characters is kept.
            field.InnerText = line.Substring(234, 6)
            record.AppendChild(field)
            lineCount = 7
            Return record
        End Function

        ''' <summary>
        ''' Needs at least 307 characters, the end of the excess-wages piece. Besides building the
        ''' record, it sets _rsLineCount, which ProcessFile reads right after this call.
        ''' </summary>
        Private Function BuildRsRecord(ByVal line As String) As System.Xml.XmlElement
            Dim text As String
            Dim record As System.Xml.XmlElement = Document.CreateElement("Record")
            Dim field As System.Xml.XmlElement = Document.CreateElement("RecordType")
            field.InnerText = "RS"
            record.AppendChild(field)
            text = line.Substring(18, 20).Trim
            ' The name is the piece at 18 followed by the piece at 38, and the piece at 53 is
            ' added only when it is non-blank, so no trailing space appears when it is empty.
            If line.Substring(53, 15).Trim <> "" Then
                text = text & " " & line.Substring(38, 15).Trim & " " & line.Substring(53, 15).Trim
            Else
                text = text & " " & line.Substring(38, 15).Trim
            End If

            field = Document.CreateElement("EmployeeName")
            field.SetAttribute("Label", "Employee Name:")
            field.InnerText = text
            record.AppendChild(field)
            field = Document.CreateElement("SSN")
            field.SetAttribute("Label", "SSAN:")
            text = line.Substring(9, 9).TrimEnd
            field.InnerText = text
            record.AppendChild(field)

            field = Document.CreateElement("QuarterlyWages")
            field.SetAttribute("Label", "Quarterly Wages:")
            ' The file holds no decimal point here: the dot is inserted between the nine whole
            ' digits at 202 and the two digits at 211.
            text = line.Substring(202, 9) & "." & line.Substring(211, 2)

            Dim wagesIndex As Integer
            ' Strips leading zeros from the implied-decimal amount. For example, "000012345" & "."
            ' & "67" gives "12345.67". An amount under a dollar stops at the dot and leaves, say,
            ' ".00" or ".50", which the next line turns into "0.00" or "0.50".
            For wagesIndex = 0 To text.Length - 1
                If text.Substring(wagesIndex, 1) <> "0" Then
                    text = text.Remove(0, wagesIndex)
                    Exit For
                End If
            Next
            If text.StartsWith(".") Then text = "0" & text
            field.InnerText = text
            record.AppendChild(field)

            field = Document.CreateElement("ExcessWages")
            field.SetAttribute("Label", "Excess Wages:")
            ' Eight whole digits and two digits after the inserted dot, stripped the same way as
            ' the quarterly wages, so "00000000" & "." & "00" becomes "0.00".
            text = line.Substring(297, 8) & "." & line.Substring(305, 2)

            Dim excessIndex As Integer
            ' If a space comes before the first nonzero digit, the loop stops at that space and
            ' removes only the zeros ahead of it; a leading space removes nothing.
            For excessIndex = 0 To text.Length - 1
                If text.Substring(excessIndex, 1) <> "0" Then
                    text = text.Remove(0, excessIndex)
                    Exit For
                End If
            Next
            If text.StartsWith(".") Then text = "0" & text
            field.InnerText = text
            record.AppendChild(field)
            _rsLineCount = 5
            Return record
        End Function

        ''' <summary>
        ''' Builds a record holding only its type. No fields are read from the line, so any line
        ''' starting with RF works whatever its length.
        ''' </summary>
        Private Function BuildRfRecord(ByVal line As String) As System.Xml.XmlElement

            Dim lineCount As Integer
            Dim record As System.Xml.XmlElement = Document.CreateElement("Record")
            Dim field As System.Xml.XmlElement = Document.CreateElement("RecordType")
            field.InnerText = "RF"
            record.AppendChild(field)
            lineCount = 1

            Return record
        End Function

    End Class
    ''' <summary>
    ''' Handles files whose lines begin with the single letters A, B, E, S, T or F. Unlike the
    ''' transmitter exporter, it breaks a page only once the running position itself passes
    ''' BreakPosition.
    ''' </summary>
    Class EmployerRecordExporter : Inherits MagneticMediaJournalReport
        Private _recordCount As Integer = 0
        Private _isFirstPage As Boolean = True
        Friend Sub BuildDocument(ByVal doc As System.Xml.XmlDocument, ByVal fileName As String)
            LoadDocument(doc, fileName)
            ProcessFile(fileName)
            Document.DocumentElement.AppendChild(_reportDataElement)
            ShowDisplayWindow(True)
        End Sub

        Friend Sub ProcessFile(ByVal fileName As String)
            Dim lineCount As Integer
            Dim pageNumber As Integer = 1
            Dim recordCount As Integer = 0
            Dim reader As System.IO.StreamReader = Nothing
            Dim line As String
            Dim record As System.Xml.XmlElement = Nothing
            Dim position As Single = Layout.StartPosition
            Try
                reader = New System.IO.StreamReader(fileName)
                Do While reader.Peek >= 0
                    line = reader.ReadLine
                    ' Only the first character is tested, with the branches tried in the order A,
                    ' B, E, S, T, F. A line starting with any other character adds no height.
                    If line.StartsWith("A", StringComparison.Ordinal) Then
                        record = BuildSubmitterRecord(line)
                        lineCount = 7
                        position += Layout.BodyHeight * lineCount
                    ElseIf line.StartsWith("B", StringComparison.Ordinal) Then
                        record = BuildOrganizationRecord(line)
                        lineCount = 6
                        position += Layout.BodyHeight * lineCount
                    ElseIf line.StartsWith("E", StringComparison.Ordinal) Then
                        record = BuildCompanyRecord(line)
                        lineCount = 6
                        position += Layout.BodyHeight * lineCount
                    ElseIf line.StartsWith("S", StringComparison.Ordinal) Then
                        record = BuildSRecord(line)
                        lineCount = 4
                        position += Layout.BodyHeight * lineCount
                    ElseIf line.StartsWith("T", StringComparison.Ordinal) Then
                        record = BuildTRecord(line)
                        lineCount = 3
                        position += Layout.BodyHeight * lineCount
                    ElseIf line.StartsWith("F", StringComparison.Ordinal) Then
                        record = BuildFRecord(line)
                        lineCount = 4
                        position += Layout.BodyHeight * lineCount
                    End If
                    ' The check comes after this record's height is added, so the record that
                    ' crosses the limit opens the next page. With StartPosition 1, BodyHeight 0.25
                    ' and BreakPosition 10, a position of 9.5 plus an S record's four lines gives
                    ' 10.5, so page 2 starts and position becomes 1 + 1.0 = 2.0.
                    If position > Layout.BreakPosition Then
                        pageNumber = pageNumber + 1
                        position = Layout.StartPosition + Layout.BodyHeight * lineCount
                        StartPage3(pageNumber)
                    End If
                    lineCount = 0
                    If record IsNot Nothing Then AppendRecord(record)
                Loop
            Catch ex As Exception
            Finally
                If reader IsNot Nothing Then reader.Close()
            End Try
            LastPage2 = pageNumber
        End Sub

        ''' <summary>
        ''' Needs at least 63 characters. The SSN comes from offsets 1 to 9, just after the leading
        ''' S, and the name from the 27 characters at 10. Total wages are twelve whole digits at 49
        ''' plus two at 61, with leading zeros stripped.
        ''' </summary>
        Private Function BuildSRecord(ByVal line As String) As System.Xml.XmlElement

            Dim lineCount As Integer
            Dim text As String
            Dim result As System.Xml.XmlElement
            Dim record As System.Xml.XmlElement = Document.CreateElement("Record")
            Dim field As System.Xml.XmlElement = Document.CreateElement("RecordType")
            field.InnerText = "S"
            record.AppendChild(field)
            field = Document.CreateElement("EmployeeName")
            field.SetAttribute("Label", "Employee Name:")
            field.InnerText = line.Substring(10, 27).Trim
            record.AppendChild(field)
            field = Document.CreateElement("SSN")
            field.SetAttribute("Label", "SSAN:")
            text = line.Substring(1, 9).TrimEnd
            field.InnerText = text
            record.AppendChild(field)
            field = Document.CreateElement("TotWages")
            field.SetAttribute("Label", "Total Wages:")
            text = line.Substring(49, 12) & "." & line.Substring(61, 2)

            Dim wagesIndex As Integer
            For wagesIndex = 0 To text.Length - 1
                If text.Substring(wagesIndex, 1) <> "0" Then
                    text = text.Remove(0, wagesIndex)
                    Exit For
                End If
            Next
            ' When all the whole digits are zero, the strip stops at the dot, so "000000000000.05"
            ' becomes ".05" and then "0.05".
            If text.StartsWith(".") Then text = "0" & text
            field.InnerText = text
            record.AppendChild(field)
            lineCount = 4
            Return record
        End Function

        ''' <summary>
        ''' Needs at least 40 characters. It reads two ten-character counts at 1 and 11, and a total
        ''' wage amount of thirteen whole digits at 25 plus two at 38.
        ''' </summary>
        Private Function BuildFRecord(ByVal line As String) As System.Xml.XmlElement

            Dim lineCount As Integer
            Dim text As String
            Dim result As System.Xml.XmlElement
            Dim record As System.Xml.XmlElement = Document.CreateElement("Record")
            Dim field As System.Xml.XmlElement = Document.CreateElement("RecordType")
            field.InnerText = "F"
            record.AppendChild(field)
            field = Document.CreateElement("TotNumEmployees")
            field.SetAttribute("Label", "Total S Records:")
            ' The first count is trimmed before its zeros are stripped, so "0000000012" becomes
            ' "12". An all-zero count has no other character to stop at, so nothing is removed and
            ' "0000000000" is kept as it is; counts get no "0" prefix because they have no dot.
            text = line.Substring(1, 10).Trim

            Dim employeesIndex As Integer
            For employeesIndex = 0 To text.Length - 1
                If text.Substring(employeesIndex, 1) <> "0" Then
                    text = text.Remove(0, employeesIndex)
                    Exit For
                End If
            Next
            field.InnerText = text
            record.AppendChild(field)
            field = Document.CreateElement("TotNumEmployers")
            field.SetAttribute("Label", "Total E Records:")
            ' This count is not trimmed, so a leading space stops the strip at index 0 and the
            ' text keeps its padding.
            text = line.Substring(11, 10)

            Dim employersIndex As Integer
            For employersIndex = 0 To text.Length - 1
                If text.Substring(employersIndex, 1) <> "0" Then
                    text = text.Remove(0, employersIndex)
                    Exit For
                End If
            Next
            field.InnerText = text
            record.AppendChild(field)
            field = Document.CreateElement("TotWages")
            field.SetAttribute("Label", "Total Wages:")
            text = line.Substring(25, 13) & "." & line.Substring(38, 2)

            Dim wagesIndex As Integer
            For wagesIndex = 0 To text.Length - 1
                If text.Substring(wagesIndex, 1) <> "0" Then
                    text = text.Remove(0, wagesIndex)
                    Exit For
                End If
            Next
            If text.StartsWith(".") Then text = "0" & text
            field.InnerText = text
            record.AppendChild(field)

            lineCount = 4
            Return record
        End Function

        ''' <summary>
        ''' Needs at least 26 characters: a seven-character count at 1, and wages of twelve whole
        ''' digits at 12 plus two at 24. The count gets the same zero stripping as in BuildFRecord,
        ''' so an all-zero count stays unchanged.
        ''' </summary>
        Private Function BuildTRecord(ByVal line As String) As System.Xml.XmlElement
            Dim lineCount As Integer
            Dim text As String

            Dim field As System.Xml.XmlElement
            Dim record As System.Xml.XmlElement = Document.CreateElement("Record")
            field = Document.CreateElement("RecordType")
            field.InnerText = "T"
            record.AppendChild(field)
            field = Document.CreateElement("TotNumEmployees")
            field.SetAttribute("Label", "Total S Records:")
            text = line.Substring(1, 7).Trim

            Dim employeesIndex As Integer
            For employeesIndex = 0 To text.Length - 1
                If text.Substring(employeesIndex, 1) <> "0" Then
                    text = text.Remove(0, employeesIndex)
                    Exit For
                End If
            Next

            field.InnerText = text
            record.AppendChild(field)
            field = Document.CreateElement("TotWages")
            field.SetAttribute("Label", "Total Wages:")
            text = line.Substring(12, 12) & "." & line.Substring(24, 2)

            Dim wagesIndex As Integer
            For wagesIndex = 0 To text.Length - 1
                If text.Substring(wagesIndex, 1) <> "0" Then
                    text = text.Remove(0, wagesIndex)
                    Exit For
                End If
            Next
            If text.StartsWith(".") Then text = "0" & text
            field.InnerText = text
            record.AppendChild(field)
            lineCount = 3
            Return record
        End Function

        ''' <summary>
        ''' Works like the transmitter exporter's AppendRecord: each call moves the single page
        ''' element to the end of the report data instead of copying it.
        ''' </summary>
        Private Sub AppendRecord(ByVal record As System.Xml.XmlElement)
            _currentPageElement.AppendChild(record)
            _reportDataElement.AppendChild(_currentPageElement)
        End Sub

    End Class
    ''' <summary>
    ''' Handles files in which only lines beginning with S produce records; every other line is read
    ''' and passed over.
    ''' </summary>
    Class EmployeeRecordExporter : Inherits MagneticMediaJournalReport
        Private _recordCount As Integer = 0
        Private _isFirstPage As Boolean = True
        Friend Sub BuildDocument(ByVal doc As System.Xml.XmlDocument, ByVal fileName As String)
            LoadDocument(doc, fileName)
            ProcessFile(fileName)
            Document.DocumentElement.AppendChild(_reportDataElement)
            ShowDisplayWindow(True)
        End Sub

        Friend Sub ProcessFile(ByVal fileName As String)
            Dim lineCount As Integer
            Dim pageNumber As Integer
            Dim recordCount As Integer
            Dim reader As System.IO.StreamReader = Nothing
            Dim line As String = ""
            pageNumber = 1
            recordCount = 0
            Dim record As System.Xml.XmlElement = Nothing
            Dim position As Single = Layout.StartPosition
            Try
                reader = New System.IO.StreamReader(fileName)
                Do While reader.Peek >= 0
                    line = reader.ReadLine
                    ' Lines not starting with S add no height to the page position.
                    If line.StartsWith("S", StringComparison.Ordinal) Then
                        record = BuildSRecord(line)
                        lineCount = 4
                        position += Layout.BodyHeight * lineCount
                    End If
                    ' The same after-the-fact test as the employer exporter. A page started by an
                    ' S record begins at StartPosition plus four body heights.
                    If position > Layout.BreakPosition Then
                        pageNumber = pageNumber + 1
                        position = Layout.StartPosition + Layout.BodyHeight * lineCount
                        StartPage3(pageNumber)
                    End If
                    lineCount = 0
                    If record IsNot Nothing Then AppendRecord(record)
                Loop
            Catch ex As Exception
            Finally
                If reader IsNot Nothing Then reader.Close()
            End Try
            LastPage2 = pageNumber
        End Sub

        ''' <summary>
        ''' Uses different offsets from the employer's S record. The name takes 30 characters at 10,
        ''' and total wages come from twelve whole digits at 63 plus two at 75, so the line needs at
        ''' least 77 characters.
        ''' </summary>
        Private Function BuildSRecord(ByVal line As String) As System.Xml.XmlElement

            Dim lineCount As Integer
            Dim text As String
            Dim result As System.Xml.XmlElement
            Dim record As System.Xml.XmlElement = Document.CreateElement("Record")
            Dim field As System.Xml.XmlElement = Document.CreateElement("RecordType")
            field.InnerText = "S"
            record.AppendChild(field)
            field = Document.CreateElement("EmployeeName")
            field.SetAttribute("Label", "Employee Name:")
            field.InnerText = line.Substring(10, 30).Trim
            record.AppendChild(field)
            field = Document.CreateElement("SSN")
            field.SetAttribute("Label", "SSAN:")
            text = line.Substring(1, 9).TrimEnd
            field.InnerText = text
            record.AppendChild(field)
            field = Document.CreateElement("TotWages")
            field.SetAttribute("Label", "Total Wages:")
            text = line.Substring(63, 12) & "." & line.Substring(75, 2)

            Dim wagesIndex As Integer
            For wagesIndex = 0 To text.Length - 1
                If text.Substring(wagesIndex, 1) <> "0" Then
                    text = text.Remove(0, wagesIndex)
                    Exit For
                End If
            Next
            If text.StartsWith(".") Then text = "0" & text
            field.InnerText = text
            record.AppendChild(field)
            lineCount = 4
            Return record
        End Function
        ''' <summary>
        ''' Adds the record to the current page and re-attaches that page as the last child of the
        ''' report data, as the other exporters do.
        ''' </summary>
        Private Sub AppendRecord(ByVal record As System.Xml.XmlElement)
            _currentPageElement.AppendChild(record)
            _reportDataElement.AppendChild(_currentPageElement)
        End Sub

    End Class
End Namespace
