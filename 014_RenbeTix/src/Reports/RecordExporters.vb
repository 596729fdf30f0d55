' Turns fixed-width text files into XML report data, one Record element per recognised input line,
' for three layouts: a plain employee file, a mixed file keyed by each line's first character, and
' an employer/employee summary. In each class ExportToDocument calls the inherited LoadDocument,
' then ReadRecords, then attaches _reportDataElement to the document root and shows the report.
' ReadRecords walks the file and hands each line to a Build...Record function that cuts fields out
' by character position. It advances a vertical position to decide page breaks, then passes the
' row to AddRecord, which nests it under the current page element.
Namespace Reports
''' <summary>
''' Treats every line of the file as an employee record and checks no record-type letter. Each
''' Record gets an empty RecordType element and three labelled fields.
''' </summary>
Friend Class EmployeeRecordExporter2
    Inherits MagneticMediaJournalReport

    Private _lineCount As Integer = 0
    Private _needPageBreak As Boolean = True  ' Do we need page break?

    ''' <summary>
    ''' The report data is appended to the root only after ReadRecords returns. An exception while
    ''' reading therefore skips both that step and the display call.
    ''' </summary>
    Friend Sub ExportToDocument(ByVal xmlDoc As System.Xml.XmlDocument, ByVal fileName As String)
        ' create the xml file.

        LoadDocument(xmlDoc, fileName)
        ' Process the lines.
        ReadRecords(fileName)
        ' Write the report data to the document
        Document.DocumentElement.AppendChild(_reportDataElement)
        ' Display the report.
        ShowDisplayWindow(True)

    End Sub

    ''' <summary>
    ''' Page breaks are worked out rather than measured. Each record is counted as four body lines,
    ''' and lastY grows from Layout.StartPosition by Layout.BodyHeight for each of them.
    ''' </summary>
    Friend Sub ReadRecords(ByVal fileName As String)

        Dim linesUsed As Integer
        Dim pageNumber As Integer = 1
        Dim recordCount As Integer = 0
        Dim receive As System.IO.StreamReader = Nothing     ' reading one line.
        Dim lineText As String                   ' Holds the line once read.
        Dim rowElement As System.Xml.XmlElement = Nothing  ' Hold the last row formated as XML.
        ' Passed "Last row" to print footer at end of page instead
        ' of exactly the position on the form as before.
        Dim lastY As Single = Layout.StartPosition

        ' Any exception here, such as an unreadable file or a line too short for a Substring, ends
        ' reading and is passed on to the caller once the file is closed.
        Try

            ' Read the Records & format them for the XML file.
            receive = New System.IO.StreamReader(fileName)

            ' Peek returns -1 once the stream is exhausted, so the loop ends after the last line.
            ' A final line with no trailing newline is still read.
            Do While receive.Peek() >= 0

                ' read a row 
                lineText = receive.ReadLine()

                ' Every line is parsed, including blank ones. A line shorter than 47 characters
                ' makes Substring throw, which ends the whole read.
                rowElement = BuildEmployeeRecord(lineText) : linesUsed = 4
                lastY += (Layout.BodyHeight * linesUsed)

                ' Add break before hitting reg footer
                If lastY + Layout.BodyHeight > Layout.BreakPosition Then
                    ' This layout breaks one body line early, because the test adds
                    ' Layout.BodyHeight before comparing. For example, with StartPosition 100,
                    ' BodyHeight 10 and BreakPosition 500, a record that brings lastY to 500 gives
                    ' 510 > 500. Page 2 starts and lastY becomes 100 + 40 = 140, so the
                    ' overflowing record is counted as the first on the new page.
                    pageNumber = pageNumber + 1
                    ' Reset the main position
                    lastY = Layout.StartPosition + (Layout.BodyHeight * linesUsed)

                    ' StartPage3 runs before AddRecord, so whatever page state it prepares is
                    ' already in place when the record that caused the break is appended.
                    StartPage3(pageNumber)

                End If
                linesUsed = 0
                ' Put the record on the buffer.
                AddRecord(rowElement)

            Loop

        Finally
            ' Closing in Finally releases the file even when a Substring throws midway. The
            ' exception still propagates, and the LastPage2 assignment below is then never
            ' reached.
            If receive IsNot Nothing Then receive.Close()
        End Try

        ' store off page count
        LastPage2 = pageNumber

    End Sub

    ''' <summary>
    ''' XmlNode.AppendChild moves a node that is already in the tree instead of copying it.
    ''' Re-appending _currentPageElement for every record therefore leaves one instance of it,
    ''' placed last under _reportDataElement, while the record itself goes into that page element.
    ''' </summary>
    Private Sub AddRecord(ByVal record As System.Xml.XmlElement)
        ' Add Current row to work buffer
        _currentPageElement.AppendChild(record)
        ' Add current line to document
        _reportDataElement.AppendChild(_currentPageElement)

    End Sub


    ''' <summary>
    ''' Fixed zero-based columns are SSN 0-8, name 9-33 and wages 37-46. Unlike the type-prefixed
    ''' layouts, the wages text is used as it stands, with no decimal point inserted.
    ''' </summary>
    Private Function BuildEmployeeRecord(ByVal lineText As String) As System.Xml.XmlElement

        ' create a row element as a starting point
        Dim linesUsed As Integer

        Dim fieldValue As String

        Dim rowElement As System.Xml.XmlElement = _
            Document.CreateElement("Record")

        Dim fieldElement As System.Xml.XmlElement = _
            Document.CreateElement("RecordType")
        ' Written empty, so Records from this class still begin with a RecordType child like those
        ' of the other exporters.
        fieldElement.InnerText = ""
        rowElement.AppendChild(fieldElement)

        ' EmployeeName
        fieldValue = lineText.Substring(9, 25).Trim()
        ' The value above was trimmed at both ends from a 25-character field, so an all-blank name
        ' yields empty text.
        fieldElement = Document.CreateElement("EmployeeName")
        fieldElement.SetAttribute("Label", "Employee Name:")

        fieldElement.InnerText = fieldValue
        rowElement.AppendChild(fieldElement)

        ' SSAN
        fieldElement = Document.CreateElement("SSN")
        fieldElement.SetAttribute("Label", "SSAN:")
        ' The SSN starts at column 0 here. In the other layouts column 0 holds the record letter,
        ' and the SSN starts at column 1.
        fieldValue = lineText.Substring(0, 9).TrimEnd()
        fieldElement.InnerText = fieldValue
        rowElement.AppendChild(fieldElement)

        ' TotWages
        fieldElement = Document.CreateElement("TotWages")
        fieldElement.SetAttribute("Label", "Total Wages:")

        ' Leading-zero strip: the loop finds the first character that is not "0" and removes
        ' everything before it. For example, "0000012.50" stops at i = 5 and becomes "12.50". Only
        ' zeros are stripped, so a leading space stops the scan at i = 0 and leaves the text
        ' unchanged. A field of ten zeros never stops the scan and is kept whole.
        fieldValue = lineText.Substring(37, 10)
        For i As Integer = 0 To fieldValue.Length - 1
            If fieldValue.Substring(i, 1) <> "0" Then
                fieldValue = fieldValue.Remove(0, i)
                Exit For
            End If
        Next

        ' An amount under a dollar strips down to ".50" or ".00", so a leading zero is put back.
        If fieldValue.StartsWith(".") Then
            fieldValue = "0" & fieldValue
        End If

        fieldElement.InnerText = fieldValue
        rowElement.AppendChild(fieldElement)


        linesUsed = 4
        Return rowElement

    End Function

End Class

''' <summary>
''' Reads a mixed file in which the first character of each line selects the layout: A, B, E, S, T
''' or F. Each kind has its own builder and its own fixed line count for pagination, and a line
''' starting with any other character builds nothing new.
''' </summary>
Friend Class MixedRecordExporter
    Inherits MagneticMediaJournalReport

    Private _lineCount As Integer = 0
    Private _needPageBreak As Boolean = True  ' Do we need page break?

    ''' <summary>
    ''' Same three-step sequence as in the employee exporter. The report data reaches the document
    ''' root only if ReadRecords finishes without an exception.
    ''' </summary>
    Friend Sub ExportToDocument(ByVal xmlDoc As System.Xml.XmlDocument, ByVal fileName As String)
        ' create the xml file.

        LoadDocument(xmlDoc, fileName)
        ' Process the lines.
        ReadRecords(fileName)

        ' Write the report data to the document
        Document.DocumentElement.AppendChild(_reportDataElement)
        ' Display the report.
        ShowDisplayWindow(True)

    End Sub

    ''' <summary>
    ''' Each record type advances lastY by a fixed number of body lines: 7 for A, 4 for B, 6 for E,
    ''' S and F, and 13 for T. Here the break test is lastY &gt; BreakPosition, with no extra line
    ''' of margin.
    ''' </summary>
    Friend Sub ReadRecords(ByVal fileName As String)

        Dim linesUsed As Integer
        Dim pageNumber As Integer = 1
        Dim recordCount As Integer = 0
        Dim reader As System.IO.StreamReader = Nothing    ' reading one line.
        Dim lineText As String                   ' Holds the line once read.
        Dim rowElement As System.Xml.XmlElement = Nothing  ' Hold the last row formated as XML.

        ' Passed "Last row" to print footer at end of page instead
        ' of exactly the position on the form as before.
        Dim lastY As Single = Layout.StartPosition

        Try

            ' Read the Records & format them for the XML file.
            reader = New System.IO.StreamReader(fileName)

            ' Reads until Peek reports -1 at end of stream.
            Do While reader.Peek() >= 0

                ' read a row 
                lineText = reader.ReadLine()

                ' An empty line matches no record type and is passed over.
                If lineText.StartsWith("A", StringComparison.Ordinal) Then
                    rowElement = BuildSubmitterRecord(lineText)
                    linesUsed = 7
                    lastY += (Layout.BodyHeight * linesUsed)
                ElseIf lineText.StartsWith("B", StringComparison.Ordinal) Then
                    rowElement = BuildTransmitterRecord(lineText)
                    linesUsed = 4
                    lastY += (Layout.BodyHeight * linesUsed)
                ElseIf lineText.StartsWith("E", StringComparison.Ordinal) Then
                    rowElement = BuildEmployerRecord(lineText)
                    linesUsed = 6
                    lastY += (Layout.BodyHeight * linesUsed)
                ElseIf lineText.StartsWith("S", StringComparison.Ordinal) Then
                    rowElement = BuildEmployeeRecord(lineText)
                    linesUsed = 6
                    lastY += (Layout.BodyHeight * linesUsed)
                ElseIf lineText.StartsWith("T", StringComparison.Ordinal) Then
                    rowElement = BuildTotalRecord(lineText)
                    ' The total record reserves 13 lines, the most of any type, so a T line near
                    ' the bottom of a page is the one most likely to force a break.
                    linesUsed = 13
                    lastY += (Layout.BodyHeight * linesUsed)
                ElseIf lineText.StartsWith("F", StringComparison.Ordinal) Then
                    rowElement = BuildFinalRecord(lineText)
                    linesUsed = 6
                    lastY += (Layout.BodyHeight * linesUsed)
                End If

                ' Add break before hitting reg footer
                If lastY > Layout.BreakPosition Then
                    ' For example, with StartPosition 100, BodyHeight 10 and BreakPosition 500, a
                    ' T record arriving at lastY 400 moves it to 530 > 500. Page 2 starts, and
                    ' lastY restarts at 100 + 130 = 230, with that record counted on the new page.
                    pageNumber = pageNumber + 1
                    ' Reset the main position
                    lastY = Layout.StartPosition + (Layout.BodyHeight * linesUsed)
                    StartPage3(pageNumber)
                End If
                linesUsed = 0
                ' Until the first recognised record is built, rowElement is still Nothing, and
                ' this test skips AddRecord for those lines.
                If rowElement IsNot Nothing Then AddRecord(rowElement)
            Loop

        Finally
            ' The reader is closed even if a builder throws on a short line; the exception then
            ' leaves before LastPage2 is set.
            If reader IsNot Nothing Then reader.Close()
        End Try

        ' store off page count
        LastPage2 = pageNumber

    End Sub

    ''' <summary>
    ''' Transmitter (B) layout: FEIN at columns 5-13, computer name at 14-21 and contact email at
    ''' 225-274, each trimmed only at the end. A line shorter than 275 characters makes Substring
    ''' throw.
    ''' </summary>
    Private Function BuildTransmitterRecord(ByVal lineText As String) As System.Xml.XmlElement

        ' create a row element as a starting point
        Dim linesUsed As Integer

        Dim fieldValue As String

        Dim rowElement As System.Xml.XmlElement = _
            Document.CreateElement("Record")

        Dim fieldElement As System.Xml.XmlElement = _
            Document.CreateElement("RecordType")
        fieldElement.InnerText = "B"
        rowElement.AppendChild(fieldElement)

        fieldElement = Document.CreateElement("FEIN")
        fieldElement.SetAttribute("Label", "Federal EIN:")
        fieldElement.InnerText = lineText.Substring(5, 9).TrimEnd()
        rowElement.AppendChild(fieldElement)

        fieldElement = Document.CreateElement("ComputerName")
        fieldElement.SetAttribute("Label", "Computer Name:")
        fieldElement.InnerText = lineText.Substring(14, 8).TrimEnd()
        rowElement.AppendChild(fieldElement)

        fieldElement = Document.CreateElement("ContactEmail")
        fieldElement.SetAttribute("Label", "Contact Email:")
        fieldValue = lineText.Substring(225, 50).TrimEnd()
        fieldElement.InnerText = fieldValue
        rowElement.AppendChild(fieldElement)

        linesUsed = 4

        Return rowElement

    End Function

    ''' <summary>
    ''' Employer (E) layout for the mixed file. Name (23-72), FEIN (5-13) and address (73-112) are
    ''' copied untrimmed, so their padding spaces stay in the XML text. The line must reach column
    ''' 186 for the UBI number.
    ''' </summary>
    Private Function BuildEmployerRecord(ByVal lineText As String) As System.Xml.XmlElement

        ' create a row element as a starting point
        Dim linesUsed As Integer

        Dim fieldValue As String

        Dim rowElement As System.Xml.XmlElement = _
            Document.CreateElement("Record")

        Dim fieldElement As System.Xml.XmlElement = _
            Document.CreateElement("RecordType")
        fieldElement.InnerText = "E"
        rowElement.AppendChild(fieldElement)

        '	Employer Name 
        fieldElement = Document.CreateElement("EmployerName")
        fieldElement.SetAttribute("Label", "Employer Name:")
        fieldElement.InnerText = lineText.Substring(23, 50)
        rowElement.AppendChild(fieldElement)


        ' IN FEIN COLUMN
        fieldElement = Document.CreateElement("FEIN")
        fieldElement.SetAttribute("Label", "Federal EIN:")
        fieldElement.InnerText = lineText.Substring(5, 9)
        rowElement.AppendChild(fieldElement)

        '	Address
        fieldElement = Document.CreateElement("EmployerAddress")
        fieldElement.SetAttribute("Label", "Address:")
        fieldElement.InnerText = lineText.Substring(73, 40)
        rowElement.AppendChild(fieldElement)

        '	city state zip
        fieldValue = lineText.Substring(113, 25).TrimEnd()
        ' The city from columns 113-137 is joined with the state (138-139) and zip (153-157), each
        ' trimmed at the end, and columns 140-152 are skipped. For example, "CITY", "ST" and
        ' "12345" give "CITY / ST / 12345", while a blank state gives "CITY /  / 12345". Both &
        ' and + concatenate here, since every operand is a string.
        fieldValue = fieldValue & " / " + lineText.Substring(138, 2).TrimEnd()
        fieldValue = fieldValue & " / " + lineText.Substring(153, 5).TrimEnd()

        fieldElement = Document.CreateElement("CityStateZip")
        fieldElement.SetAttribute("Label", "City/State/Zip:")
        fieldElement.InnerText = fieldValue
        rowElement.AppendChild(fieldElement)

        '	UBINumber
        fieldElement = Document.CreateElement("UBINumber")
        fieldElement.SetAttribute("Label", "UBI Number:")
        ' The UBI number is read from columns 172-186, so this is the field that sets the minimum
        ' length of an E line.
        fieldElement.InnerText = lineText.Substring(172, 15).TrimEnd()

        rowElement.AppendChild(fieldElement)

        linesUsed = 6
        Return rowElement

    End Function

    ''' <summary>
    ''' Employee (S) layout: SSN at 1-9, then last name, first name and middle initial, then three
    ''' money fields. Each money field is split into 12 whole-number digits and 2 cents digits, and
    ''' the line must be at least 105 characters long.
    ''' </summary>
    Private Function BuildEmployeeRecord(ByVal lineText As String) As System.Xml.XmlElement

        ' create a row element as a starting point
        Dim linesUsed As Integer

        Dim fieldValue As String

        Dim rowElement As System.Xml.XmlElement = _
            Document.CreateElement("Record")

        Dim fieldElement As System.Xml.XmlElement = _
            Document.CreateElement("RecordType")
        fieldElement.InnerText = "S"
        rowElement.AppendChild(fieldElement)

        fieldElement = Document.CreateElement("EmployeeName")
        fieldElement.SetAttribute("Label", "Employee Name:")
        Dim ee As Integer
        Dim ss As Integer
        Dim cc As Integer
        ' The name is assembled as "last, first initial" from columns 10-29, 30-40 and 42,
        ' skipping column 41. Each part is trimmed separately, so a blank initial leaves a
        ' trailing space, as in "LAST, FIRST ".
        fieldElement.InnerText = lineText.Substring(10, 20).Trim & ", " & lineText.Substring(30, 11).Trim & " " & lineText.Substring(42, 1).Trim

        rowElement.AppendChild(fieldElement)

        fieldElement = Document.CreateElement("SSN")
        fieldElement.SetAttribute("Label", "SSAN:")
        fieldValue = lineText.Substring(1, 9).TrimEnd()
        fieldElement.InnerText = fieldValue
        rowElement.AppendChild(fieldElement)

        ' TotWages
        fieldElement = Document.CreateElement("TotWages")
        fieldElement.SetAttribute("Label", "Total Wages:")
        ' Wages are rebuilt from 12 digits and 2 cents digits with a point inserted between them.
        ' For example, "000000012345" and "67" give "000000012345.67"; the scan stops at index 6,
        ' and the result is "12345.67". An all-zero field stops at the point (index 12), leaving
        ' ".00", which the step below turns into "0.00".
        fieldValue = lineText.Substring(63, 12) & "." & lineText.Substring(75, 2)

        For ee = 0 To fieldValue.Length - 1
            If fieldValue.Substring(ee, 1) <> "0" Then
                fieldValue = fieldValue.Remove(0, ee)
                Exit For
            End If
        Next
        ' An amount under a dollar strips to ".50" or ".00", so a leading zero is put back.
        If fieldValue.StartsWith(".") Then
            fieldValue = "0" & fieldValue
        End If

        fieldElement.InnerText = fieldValue
        rowElement.AppendChild(fieldElement)

        ' ExcessWages
        fieldElement = Document.CreateElement("ExcessWages")
        fieldElement.SetAttribute("Label", "Excess Wages:")
        ' Excess wages use columns 77-88 and 89-90 with the same strip-and-pad steps. Each amount
        ' has its own loop counter, but the logic is identical.
        fieldValue = lineText.Substring(77, 12) & "." & lineText.Substring(89, 2)

        For ss = 0 To fieldValue.Length - 1
            If fieldValue.Substring(ss, 1) <> "0" Then
                fieldValue = fieldValue.Remove(0, ss)
                Exit For
            End If
        Next
        If fieldValue.StartsWith(".") Then
            fieldValue = "0" & fieldValue
        End If

        fieldElement.InnerText = fieldValue
        rowElement.AppendChild(fieldElement)


        ' TaxableWages
        fieldElement = Document.CreateElement("TaxableWages")
        fieldElement.SetAttribute("Label", "Taxable Wages:")
        ' Taxable wages come from columns 91-102 and 103-104. This block sets the 105-character
        ' minimum for S lines.
        fieldValue = lineText.Substring(91, 12) & "." & lineText.Substring(103, 2)

        For cc = 0 To fieldValue.Length - 1
            If fieldValue.Substring(cc, 1) <> "0" Then
                fieldValue = fieldValue.Remove(0, cc)
                Exit For
            End If
        Next
        If fieldValue.StartsWith(".") Then
            fieldValue = "0" & fieldValue
        End If

        fieldElement.InnerText = fieldValue
        rowElement.AppendChild(fieldElement)

        linesUsed = 6
        Return rowElement
    End Function

    ''' <summary>
    ''' Total (T) layout: a seven-digit count followed by eleven money amounts, each built from
    ''' whole digits, an inserted point and two cents digits, then stripped of leading zeros.
    ''' Elements are written in code order, which puts EAFDue before PriorBalance although its
    ''' columns come later. The line must be at least 196 characters long.
    ''' </summary>
    Private Function BuildTotalRecord(ByVal lineText As String) As System.Xml.XmlElement

        ' create a row element as a starting point
        Dim linesUsed As Integer

        Dim fieldValue As String

        Dim rowElement As System.Xml.XmlElement = _
            Document.CreateElement("Record")

        Dim fieldElement As System.Xml.XmlElement = _
            Document.CreateElement("RecordType")
        fieldElement.InnerText = "T"
        rowElement.AppendChild(fieldElement)

        ' TotEmployees
        fieldElement = Document.CreateElement("TotEmployees")
        fieldElement.SetAttribute("Label", "Total S Records:")
        ' Counts have no decimal part and no "0.00" step. For example, "0000045" becomes "45", and
        ' "0000000" becomes "0".
        fieldValue = lineText.Substring(1, 7)
        For yy As Integer = 0 To fieldValue.Length - 1
            If fieldValue.Substring(yy, 1) <> "0" Then
                fieldValue = fieldValue.Remove(0, yy)
                Exit For
            End If
        Next
        If fieldValue = "0000000" Then fieldValue = "0"
        fieldElement.InnerText = fieldValue
        rowElement.AppendChild(fieldElement)

        'TotWages
        fieldElement = Document.CreateElement("TotWages")
        fieldElement.SetAttribute("Label", "Total Wages:")
        ' The three wage totals use 12 whole digits (26-37, 40-51, 54-65), tax due uses 11
        ' (87-97), and every later amount uses 9.
        fieldValue = lineText.Substring(26, 12) & "." & lineText.Substring(38, 2)
        For oc As Integer = 0 To fieldValue.Length - 1
            If fieldValue.Substring(oc, 1) <> "0" Then
                fieldValue = fieldValue.Remove(0, oc)
                Exit For
            End If
        Next

        If fieldValue.StartsWith(".") Then
            fieldValue = "0" & fieldValue
        End If

        fieldElement.InnerText = fieldValue
        rowElement.AppendChild(fieldElement)

        'ExcessWages
        fieldElement = Document.CreateElement("ExcessWages")
        fieldElement.SetAttribute("Label", "Excess Wages:")
        fieldValue = lineText.Substring(40, 12) & "." & lineText.Substring(52, 2)
        For fg As Integer = 0 To fieldValue.Length - 1
            If fieldValue.Substring(fg, 1) <> "0" Then
                fieldValue = fieldValue.Remove(0, fg)
                Exit For
            End If
        Next

        If fieldValue.StartsWith(".") Then
            fieldValue = "0" & fieldValue
        End If

        fieldElement.InnerText = fieldValue
        rowElement.AppendChild(fieldElement)

        'TaxableWages
        fieldElement = Document.CreateElement("TaxableWages")
        fieldElement.SetAttribute("Label", "Taxable Wages:")
        fieldValue = lineText.Substring(54, 12) & "." & lineText.Substring(66, 2)
        For ic As Integer = 0 To fieldValue.Length - 1
            If fieldValue.Substring(ic, 1) <> "0" Then
                fieldValue = fieldValue.Remove(0, ic)
                Exit For
            End If
        Next

        If fieldValue.StartsWith(".") Then
            fieldValue = "0" & fieldValue
        End If

        fieldElement.InnerText = fieldValue
        rowElement.AppendChild(fieldElement)

        ' TaxDue
        fieldElement = Document.CreateElement("TaxDue")
        fieldElement.SetAttribute("Label", "Taxes Due:")
        ' Tax due has 11 whole digits at 87-97 and cents at 98-99. Columns 68-86 between the wage
        ' totals and this field are not read.
        fieldValue = lineText.Substring(87, 11) & "." & lineText.Substring(98, 2)
        For jc As Integer = 0 To fieldValue.Length - 1
            If fieldValue.Substring(jc, 1) <> "0" Then
                fieldValue = fieldValue.Remove(0, jc)
                Exit For
            End If
        Next
        If fieldValue.StartsWith(".") Then
            fieldValue = "0" & fieldValue
        End If

        fieldElement.InnerText = fieldValue
        rowElement.AppendChild(fieldElement)

        'EAFDue
        fieldElement = Document.CreateElement("EAFDue")
        fieldElement.SetAttribute("Label", "EAF Amount:")
        ' EAF amount: whole digits at 148-156 and cents at 157-158. Columns 144-147, between
        ' PriorCredit and this field, are not read.
        fieldValue = lineText.Substring(148, 9) & "." & lineText.Substring(157, 2)
        For kc As Integer = 0 To fieldValue.Length - 1
            If fieldValue.Substring(kc, 1) <> "0" Then
                fieldValue = fieldValue.Remove(0, kc)
                Exit For
            End If
        Next
        If fieldValue.StartsWith(".") Then
            fieldValue = "0" & fieldValue
        End If

        fieldElement.InnerText = fieldValue
        rowElement.AppendChild(fieldElement)

        'PriorBalance
        fieldElement = Document.CreateElement("PriorBalance")
        fieldElement.SetAttribute("Label", "Prior Balance:")
        ' Prior balance, interest, penalty and prior credit sit back to back in 11-column blocks
        ' starting at 100, 111, 122 and 133. Each block holds 9 whole digits plus 2 cents digits.
        fieldValue = lineText.Substring(100, 9) & "." & lineText.Substring(109, 2)
        For lc As Integer = 0 To fieldValue.Length - 1
            If fieldValue.Substring(lc, 1) <> "0" Then
                fieldValue = fieldValue.Remove(0, lc)
                Exit For
            End If
        Next
        If fieldValue.StartsWith(".") Then
            fieldValue = "0" & fieldValue
        End If

        fieldElement.InnerText = fieldValue
        rowElement.AppendChild(fieldElement)

        'Interest
        fieldElement = Document.CreateElement("Interest")
        fieldElement.SetAttribute("Label", "Interest:")
        fieldValue = lineText.Substring(111, 9) & "." & lineText.Substring(120, 2)
        For bg As Integer = 0 To fieldValue.Length - 1
            If fieldValue.Substring(bg, 1) <> "0" Then
                fieldValue = fieldValue.Remove(0, bg)
                Exit For
            End If
        Next
        If fieldValue.StartsWith(".") Then
            fieldValue = "0" & fieldValue
        End If

        fieldElement.InnerText = fieldValue
        rowElement.AppendChild(fieldElement)

        'Penalty
        fieldElement = Document.CreateElement("Penalty")
        fieldElement.SetAttribute("Label", "Penalty:")
        fieldValue = lineText.Substring(122, 9) & "." & lineText.Substring(131, 2)
        For cd As Integer = 0 To fieldValue.Length - 1
            If fieldValue.Substring(cd, 1) <> "0" Then
                fieldValue = fieldValue.Remove(0, cd)
                Exit For
            End If
        Next
        If fieldValue.StartsWith(".") Then
            fieldValue = "0" & fieldValue
        End If

        fieldElement.InnerText = fieldValue
        rowElement.AppendChild(fieldElement)

        'PriorCredit
        fieldElement = Document.CreateElement("PriorCredit")
        fieldElement.SetAttribute("Label", "Prior Credit:")
        fieldValue = lineText.Substring(133, 9) & "." & lineText.Substring(142, 2)
        For nc As Integer = 0 To fieldValue.Length - 1
            If fieldValue.Substring(nc, 1) <> "0" Then
                fieldValue = fieldValue.Remove(0, nc)
                Exit For
            End If
        Next
        If fieldValue.StartsWith(".") Then
            fieldValue = "0" & fieldValue
        End If

        fieldElement.InnerText = fieldValue
        rowElement.AppendChild(fieldElement)

        'TotalDue
        fieldElement = Document.CreateElement("TotalDue")
        fieldElement.SetAttribute("Label", "Total Due:")
        ' Total due (174-184) and amount remitted (185-195) are the last fields read, and columns
        ' 159-173 are skipped.
        fieldValue = lineText.Substring(174, 9) & "." & lineText.Substring(183, 2)
        For mc As Integer = 0 To fieldValue.Length - 1
            If fieldValue.Substring(mc, 1) <> "0" Then
                fieldValue = fieldValue.Remove(0, mc)
                Exit For
            End If
        Next
        If fieldValue.StartsWith(".") Then
            fieldValue = "0" & fieldValue
        End If

        fieldElement.InnerText = fieldValue
        rowElement.AppendChild(fieldElement)

        'AmtRemitted
        fieldElement = Document.CreateElement("AmtRemitted")
        fieldElement.SetAttribute("Label", "Amount Remitted:")
        fieldValue = lineText.Substring(185, 9) & "." & lineText.Substring(194, 2)
        For poc As Integer = 0 To fieldValue.Length - 1
            If fieldValue.Substring(poc, 1) <> "0" Then
                fieldValue = fieldValue.Remove(0, poc)
                Exit For
            End If
        Next
        If fieldValue.StartsWith(".") Then
            fieldValue = "0" & fieldValue
        End If

        fieldElement.InnerText = fieldValue
        rowElement.AppendChild(fieldElement)

        linesUsed = 13
        Return rowElement

    End Function

    ''' <summary>
    ''' Final (F) layout: two ten-digit counts at 1-10 and 11-20, then four money totals. The line
    ''' must be at least 98 characters long.
    ''' </summary>
    Private Function BuildFinalRecord(ByVal lineText As String) As System.Xml.XmlElement

        ' create a row element as a starting point
        Dim linesUsed As Integer

        Dim fieldValue As String

        Dim rowElement As System.Xml.XmlElement = _
            Document.CreateElement("Record")

        Dim fieldElement As System.Xml.XmlElement = _
            Document.CreateElement("RecordType")
        fieldElement.InnerText = "F"
        rowElement.AppendChild(fieldElement)

        ' TotEmployees
        fieldElement = Document.CreateElement("TotEmployees")
        fieldElement.SetAttribute("Label", "Total Employees:")
        ' Counts get no decimal point and no zero fallback, so "0000000012" becomes "12" while a
        ' field of ten zeros is kept as it is. TotEmployees in the total record differs here,
        ' because it maps all zeros to "0".
        fieldValue = lineText.Substring(1, 10)
        For co7 As Integer = 0 To fieldValue.Length - 1
            If fieldValue.Substring(co7, 1) <> "0" Then
                fieldValue = fieldValue.Remove(0, co7)
                Exit For
            End If
        Next
        fieldElement.InnerText = fieldValue
        rowElement.AppendChild(fieldElement)

        'TotEmployers
        fieldElement = Document.CreateElement("TotEmployers")
        fieldElement.SetAttribute("Label", "Total Companies:")
        fieldValue = lineText.Substring(11, 10)
        For m9 As Integer = 0 To fieldValue.Length - 1
            If fieldValue.Substring(m9, 1) <> "0" Then
                fieldValue = fieldValue.Remove(0, m9)
                Exit For
            End If
        Next
        fieldElement.InnerText = fieldValue
        rowElement.AppendChild(fieldElement)

        'TotalWages
        fieldElement = Document.CreateElement("TotalWages")
        fieldElement.SetAttribute("Label", "Total Wages:")
        ' The three wage totals here carry 13 whole digits (40-52, 55-67, 70-82) plus 2 cents
        ' digits each, and columns 21-39 are not read.
        fieldValue = lineText.Substring(40, 13) & "." & lineText.Substring(53, 2)
        For va As Integer = 0 To fieldValue.Length - 1
            If fieldValue.Substring(va, 1) <> "0" Then
                fieldValue = fieldValue.Remove(0, va)
                Exit For
            End If
        Next

        If fieldValue.StartsWith(".") Then
            fieldValue = "0" & fieldValue
        End If

        fieldElement.InnerText = fieldValue
        rowElement.AppendChild(fieldElement)

        'TotalExcessWages
        fieldElement = Document.CreateElement("TotalExcessWages")
        fieldElement.SetAttribute("Label", "Total Excess Wages:")
        fieldValue = lineText.Substring(55, 13) & "." & lineText.Substring(68, 2)
        For ra As Integer = 0 To fieldValue.Length - 1
            If fieldValue.Substring(ra, 1) <> "0" Then
                fieldValue = fieldValue.Remove(0, ra)
                Exit For
            End If
        Next

        If fieldValue.StartsWith(".") Then
            fieldValue = "0" & fieldValue
        End If

        fieldElement.InnerText = fieldValue
        rowElement.AppendChild(fieldElement)

        'TotalTaxableWages
        fieldElement = Document.CreateElement("TotalTaxableWages")
        fieldElement.SetAttribute("Label", "Total Taxable Wages:")
        fieldValue = lineText.Substring(70, 13) & "." & lineText.Substring(83, 2)
        For qa As Integer = 0 To fieldValue.Length - 1
            If fieldValue.Substring(qa, 1) <> "0" Then
                fieldValue = fieldValue.Remove(0, qa)
                Exit For
            End If
        Next
        If fieldValue.StartsWith(".") Then
            fieldValue = "0" & fieldValue
        End If

        fieldElement.InnerText = fieldValue
        rowElement.AppendChild(fieldElement)

        'TotalRemittance
        fieldElement = Document.CreateElement("TotalRemittance")
        fieldElement.SetAttribute("Label", "Total Remittance:")
        ' Remittance has 11 whole digits at 85-95 and cents at 96-97, the last columns this
        ' builder touches.
        fieldValue = lineText.Substring(85, 11) & "." & lineText.Substring(96, 2)
        For pa As Integer = 0 To fieldValue.Length - 1
            If fieldValue.Substring(pa, 1) <> "0" Then
                fieldValue = fieldValue.Remove(0, pa)
                Exit For
            End If
        Next
        If fieldValue.StartsWith(".") Then
            fieldValue = "0" & fieldValue
        End If

        fieldElement.InnerText = fieldValue
        rowElement.AppendChild(fieldElement)

        linesUsed = 7
        Return rowElement

    End Function

    ''' <summary>
    ''' Same steps as the AddRecord of the other exporters. The record goes under the current page
    ''' element, which is then moved to the end of the report data.
    ''' </summary>
    Private Sub AddRecord(ByVal record As System.Xml.XmlElement)
        ' Add current row to work buffer.
        _currentPageElement.AppendChild(record)
        ' Add current line to document.
        _reportDataElement.AppendChild(_currentPageElement)

    End Sub

End Class

''' <summary>
''' Reads a summary file and looks only at E and S lines. An employer line contributes just its FEIN
''' and one body line of height, and an employee line contributes its name, SSN and wages and four
''' lines.
''' </summary>
Friend Class SummaryRecordExporter
    Inherits MagneticMediaJournalReport

    Private _lineCount As Integer = 0
    Private _needPageBreak As Boolean = True  ' Do we need page break?

    ''' <summary>
    ''' Same order as the other exporters: load, read every line, attach the report data, then
    ''' display.
    ''' </summary>
    Friend Sub ExportToDocument(ByVal xmlDoc As System.Xml.XmlDocument, ByVal fileName As String)
        ' create the xml file.

        LoadDocument(xmlDoc, fileName)

        ' Process the lines.
        ReadRecords(fileName)

        ' Write the report data to the document
        Document.DocumentElement.AppendChild(_reportDataElement)
        ' Display the report.
        ShowDisplayWindow(True)

    End Sub

    ''' <summary>
    ''' Same loop as the mixed reader but limited to two record types. Lines of any other type add
    ''' no height.
    ''' </summary>
    Friend Sub ReadRecords(ByVal fileName As String)

        Dim linesUsed As Integer
        Dim pageNumber As Integer = 1
        Dim recordCount As Integer = 0
        Dim reader As System.IO.StreamReader = Nothing     ' reading one line.
        Dim lineText As String                   ' Holds the line once read.
        Dim rowElement As System.Xml.XmlElement = Nothing  ' Hold the last row formated as XML.
        ' Passed "Last row" to print footer at end of page instead
        ' of exactly the position on the form as before.
        Dim lastY As Single = Layout.StartPosition

        Try

            ' Read the Records & format them for the XML file.
            reader = New System.IO.StreamReader(fileName)

            Do While reader.Peek() >= 0

                ' read a row 
                lineText = reader.ReadLine()

                ' An empty line matches no record type and is passed over.
                If lineText.StartsWith("E", StringComparison.Ordinal) Then
                    rowElement = BuildEmployerRecord(lineText)
                    ' An employer header takes a single body line. For example, with BodyHeight
                    ' 10, one E line and three S lines advance lastY by 10 + 3 * 40 = 130.
                    linesUsed = 1
                    lastY += (Layout.BodyHeight * linesUsed)
                ElseIf lineText.StartsWith("S", StringComparison.Ordinal) Then
                    rowElement = BuildEmployeeRecord(lineText)
                    linesUsed = 4
                    lastY += (Layout.BodyHeight * linesUsed)
                End If

                ' Add break before hitting reg footer
                If lastY > Layout.BreakPosition Then
                    ' When the break is taken, lastY restarts with the overflowing record's height
                    ' already counted, so that record is the first on the new page.
                    pageNumber += 1
                    ' Reset the main position
                    lastY = Layout.StartPosition + (Layout.BodyHeight * linesUsed)
                    StartPage3(pageNumber)
                End If
                linesUsed = 0
                ' Put the record on the buffer.
                If rowElement IsNot Nothing Then AddRecord(rowElement)

            Loop

        Finally
            ' Closing in Finally releases the file on both normal and failing exits.
            If reader IsNot Nothing Then reader.Close()
        End Try

        ' store off page count
        LastPage2 = pageNumber

    End Sub

    ''' <summary>
    ''' Only the FEIN is read, from columns 5-13 and untrimmed, so the line must be at least 14
    ''' characters long.
    ''' </summary>
    Private Function BuildEmployerRecord(ByVal lineText As String) As System.Xml.XmlElement

        ' create a row element as a starting point
        Dim linesUsed As Integer

        Dim rowElement As System.Xml.XmlElement = _
            Document.CreateElement("Record")

        Dim fieldElement As System.Xml.XmlElement = _
            Document.CreateElement("RecordType")
        fieldElement.InnerText = "E"
        rowElement.AppendChild(fieldElement)

        fieldElement = Document.CreateElement("FEIN")
        fieldElement.SetAttribute("Label", "Federal EIN:")
        fieldElement.InnerText = lineText.Substring(5, 9)
        rowElement.AppendChild(fieldElement)

        linesUsed = 1
        Return rowElement

    End Function

    ''' <summary>
    ''' Summary employee layout: SSN at 1-9, name at 10-36 as one trimmed field, and wages as 7
    ''' whole digits at 131-137 plus cents at 138-139. A line shorter than 140 characters makes
    ''' Substring throw.
    ''' </summary>
    Private Function BuildEmployeeRecord(ByVal lineText As String) As System.Xml.XmlElement

        ' create a row element as a starting point
        Dim linesUsed As Integer
        Dim fieldValue As String

        Dim rowElement As System.Xml.XmlElement = _
            Document.CreateElement("Record")

        Dim fieldElement As System.Xml.XmlElement = _
            Document.CreateElement("RecordType")
        fieldElement.InnerText = "S"
        rowElement.AppendChild(fieldElement)

        ' EmployeeName
        fieldElement = Document.CreateElement("EmployeeName")
        fieldElement.SetAttribute("Label", "Employee Name:")
        ' Unlike the mixed layout, the name is taken as a single 27-character block, so any
        ' separators in the source text are kept.
        fieldElement.InnerText = lineText.Substring(10, 27).Trim()
        rowElement.AppendChild(fieldElement)

        ' SSN
        fieldElement = Document.CreateElement("SSN")
        fieldElement.SetAttribute("Label", "SSAN:")
        fieldValue = lineText.Substring(1, 9).TrimEnd()
        fieldElement.InnerText = fieldValue
        rowElement.AppendChild(fieldElement)

        ' TotWages
        fieldElement = Document.CreateElement("TotWages")
        fieldElement.SetAttribute("Label", "Total Wages:")
        ' For example, "0012345" and "00" give "0012345.00", which strips to "12345.00", while an
        ' all-zero field comes out as "0.00".
        fieldValue = lineText.Substring(131, 7) & "." & lineText.Substring(138, 2)
        For i As Integer = 0 To fieldValue.Length - 1
            If fieldValue.Substring(i, 1) <> "0" Then
                fieldValue = fieldValue.Remove(0, i)
                Exit For
            End If
        Next
        If fieldValue.StartsWith(".") Then
            fieldValue = "0" & fieldValue
        End If

        fieldElement.InnerText = fieldValue
        rowElement.AppendChild(fieldElement)

        linesUsed = 4
        Return rowElement

    End Function

    ''' <summary>
    ''' Same steps as the other AddRecord methods: the record joins the current page element, and
    ''' that element is moved to the end of the report data.
    ''' </summary>
    Private Sub AddRecord(ByVal record As System.Xml.XmlElement)

        ' Add current row to work buffer.
        _currentPageElement.AppendChild(record)
        ' Add current line to document.
        _reportDataElement.AppendChild(_currentPageElement)

    End Sub

End Class

End Namespace
