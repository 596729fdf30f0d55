' Reads a fixed-width wage file and builds one Record element for each A, B, E, S, T or F line,
' with labelled child elements holding values cut from fixed positions. BuildDocument loads the
' document, lets ParseFile read and paginate every line, attaches the collected report data to the
' root and shows the display window. ParseFile advances a vertical position by each record's
' printed line count and calls StartPage3 with a new page number once that position passes
' BreakPosition. The employee, total and final builders here strip leading zeros from zero-padded
' figures, and AppendRecord files each record under the current page element.
Imports System.Xml

Namespace Reports
    Friend Class ExtendedWageImporter
        Inherits MagneticMediaJournalReport

        Dim _recordCount As Integer = 0          'Used for record count
        Dim _continueReading As Boolean = True   'Used to stop reading lines after final text encountered

#Region "Main Logic"
        ''' <summary>
        ''' LoadDocument runs before parsing, whose builders create nodes through Document. The
        ''' report data is attached to the root only after ParseFile has filled it.
        ''' </summary>
        Friend Sub BuildDocument(ByVal xmlDoc As XmlDocument, ByVal filePath As String)

            'Display Header
            LoadDocument(xmlDoc, filePath)

            ParseFile(filePath)

            Document.DocumentElement.AppendChild(_reportDataElement)

            ShowDisplayWindow(True)

        End Sub

        ''' <summary>
        ''' Picks a builder by the first character of each line using ordinal matching, so only
        ''' upper-case A, B, E, S, T and F are recognised. The line counts (A 7, B 6, E 6, S 4, T 3,
        ''' F 4) give each record's printed height in body lines.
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
                reader = New IO.StreamReader(filePath)      'Open file to be read

                Do While reader.Peek >= 0                   'Read until all lines are read

                    line = reader.ReadLine()                'Read line

                    'Parse types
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
                        record = BuildEmployeeRecord(line)
                        lineCount = 4
                        position += Layout.BodyHeight * lineCount

                    ElseIf line.StartsWith("T", StringComparison.Ordinal) Then
                        record = BuildTotalRecord(line)
                        lineCount = 3
                        position += Layout.BodyHeight * lineCount

                    ElseIf line.StartsWith("F", StringComparison.Ordinal) Then
                        record = BuildFinalRecord(line)
                        lineCount = 4
                        position += Layout.BodyHeight * lineCount

                    End If

                    ' The break is tested after the record's height is added, so the page changes
                    ' only once position is past BreakPosition. With StartPosition 100, BodyHeight
                    ' 10 and BreakPosition 700, a position of 700 does not break but 710 does, and
                    ' position then restarts at 100 plus that record's height.
                    If position > Layout.BreakPosition Then
                        pageNumber += 1
                        position = Layout.StartPosition + Layout.BodyHeight * lineCount
                        StartPage3(pageNumber)
                    End If

                    ' Reset so that an unrecognised line adds no height, and a break on it
                    ' restarts at StartPosition alone.
                    lineCount = 0

                    If record IsNot Nothing Then AppendRecord(record)

                Loop

            Finally
                ' Finally closes the file even when Substring throws on a short line. The
                ' exception is not caught here, so LastPage2 is left unchanged.
                If reader IsNot Nothing Then reader.Close()
            End Try

            ' Set after the Try, once reading has finished without an error.
            LastPage2 = pageNumber

        End Sub


#End Region

#Region "Illinois"

        'Create S records and add at end
        Private Function BuildEmployeeRecord(ByVal line As String) As XmlElement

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

            'Employee name
            element = Document.CreateElement("EmployeeName")
            element.SetAttribute("Label", "Employee Name:")
            ' The name is one 27-character field from position 10, trimmed at both ends. The SSN
            ' is the nine characters from position 1.
            element.InnerText = line.Substring(10, 27).Trim
            record.AppendChild(element)

            'SSN
            element = Document.CreateElement("SSN")
            element.SetAttribute("Label", "SSAN:")
            value = line.Substring(1, 9).TrimEnd
            element.InnerText = value
            record.AppendChild(element)

            'Total Wages
            element = Document.CreateElement("TotWages")
            element.SetAttribute("Label", "Total Wages:")
            ' Total wages are 12 whole digits at 63 plus 2 cents digits at 75, joined with a
            ' point. The loop then drops every character before the first non-zero one, so
            ' 000000012345.67 becomes 12345.67, and the point always stops the loop.
            value = line.Substring(63, 12) & "." & line.Substring(75, 2)
            'Strip leading 0's
            For index = 0 To value.Length - 1
                If value.Substring(index, 1) <> "0" Then
                    value = value.Remove(0, index)
                    Exit For
                End If
            Next
            ' A bare point gets its leading zero, giving "0.00" for an all-zero amount.
            If value.StartsWith(".") Then value = "0" & value
            element.InnerText = value
            record.AppendChild(element)

            elementCount = 4

            'Return element
            BuildEmployeeRecord = record

        End Function


        'Create F record and add at end
        Private Function BuildFinalRecord(ByVal line As String) As XmlElement

            'ADD RECORDS
            Dim elementCount As Integer
            Dim i, j, k As Integer
            Dim element, record As XmlElement
            Dim value As String


            'F
            'record holds the F record
            record = Document.CreateElement("Record")

            element = Document.CreateElement("RecordType")
            element.InnerText = "F"
            record.AppendChild(element)

            'Total S Records
            element = Document.CreateElement("TotNumEmployees")
            element.SetAttribute("Label", "Total S Records:")
            ' The S-record count is the ten characters from position 1, trimmed before stripping.
            ' An all-zero count has no non-zero character, so the loop ends without removing
            ' anything and the whole run of zeros is kept.
            value = line.Substring(1, 10).Trim
            'Strip leading 0's
            For i = 0 To value.Length - 1
                If value.Substring(i, 1) <> "0" Then
                    value = value.Remove(0, i)
                    Exit For
                End If
            Next
            element.InnerText = value
            record.AppendChild(element)

            'Total E Records
            element = Document.CreateElement("TotNumEmployers")
            element.SetAttribute("Label", "Total E Records:")
            ' The E-record count at position 11 is not trimmed, so a leading space stops the loop
            ' at index 0 and nothing is stripped.
            value = line.Substring(11, 10)
            'Strip leading 0's
            For j = 0 To value.Length - 1
                If value.Substring(j, 1) <> "0" Then
                    value = value.Remove(0, j)
                    Exit For
                End If
            Next
            element.InnerText = value
            record.AppendChild(element)

            'Total Wages
            element = Document.CreateElement("TotWages")
            element.SetAttribute("Label", "Total Wages:")
            ' This wage total has 13 whole digits at 40 and 2 cents digits at 53, so a line
            ' shorter than 55 characters throws from Substring.
            value = line.Substring(40, 13) & "." & line.Substring(53, 2)
            'Strip leading 0's
            For k = 0 To value.Length - 1
                If value.Substring(k, 1) <> "0" Then
                    value = value.Remove(0, k)
                    Exit For
                End If
            Next
            If value.StartsWith(".") Then value = "0" & value
            element.InnerText = value
            record.AppendChild(element)

            elementCount = 4

            'Return element
            BuildFinalRecord = record

        End Function


        ''' <summary>
        ''' Builds the total (T) record from a seven-character S-record count at position 1 and a
        ''' wage total of 12 whole digits at 26 plus cents at 38, so the line needs 40 characters.
        ''' </summary>
        Private Function BuildTotalRecord(ByVal line As String) As XmlElement

            'ADD RECORDS
            Dim elementCount As Integer
            Dim i, j As Integer
            Dim element, record As XmlElement
            Dim value As String

            'T
            'record holds the T record
            record = Document.CreateElement("Record")

            element = Document.CreateElement("RecordType")
            element.InnerText = "T"
            record.AppendChild(element)

            'Total S Records
            element = Document.CreateElement("TotNumEmployees")
            element.SetAttribute("Label", "Total S Records:")
            value = line.Substring(1, 7).Trim
            'Strip leading 0's
            For i = 0 To value.Length - 1
                If value.Substring(i, 1) <> "0" Then
                    value = value.Remove(0, i)
                    Exit For
                End If
            Next
            element.InnerText = value
            record.AppendChild(element)

            'Total Wages
            element = Document.CreateElement("TotWages")
            element.SetAttribute("Label", "Total Wages:")
            value = line.Substring(26, 12) & "." & line.Substring(38, 2)
            'Strip leading 0's
            For j = 0 To value.Length - 1
                If value.Substring(j, 1) <> "0" Then
                    value = value.Remove(0, j)
                    Exit For
                End If
            Next
            If value.StartsWith(".") Then value = "0" & value
            element.InnerText = value
            record.AppendChild(element)

            elementCount = 3

            'Return element
            BuildTotalRecord = record

        End Function


#End Region

#Region "Add XML Data to Output"
        ''' <summary>
        ''' Appends the record to the current page element, then appends that page element to the
        ''' report data. AppendChild moves a node that already has a parent, so the page element
        ''' stays a single child and is placed last.
        ''' </summary>
        Private Sub AppendRecord(ByVal record As XmlElement)
            _currentPageElement.AppendChild(record)
            _reportDataElement.AppendChild(_currentPageElement)
        End Sub

#End Region

    End Class
End Namespace
