' Reads a fixed-width wage file and builds a Record element for each A, E, S or T line, each with
' labelled children cut from fixed positions. BuildDocument loads the document, lets ParseFile
' read and paginate the lines, attaches the report data to the root and shows the display window.
' ParseFile counts the S lines it reads in _employeeCount, and the T record reports that count
' rather than a count read from its own line, so a T line shows only the S lines read before it.
' Pages advance through StartPage3 once the running position passes BreakPosition.
Imports System.Xml

Namespace Reports
    Friend Class QuarterlyWageImporter
        Inherits MagneticMediaJournalReport

        Dim _recordCount As Integer = 0          'Used for record count
        Dim _continueReading As Boolean = True   'Used to stop reading lines after final text encountered
        ''' <summary>
        ''' A running count of S lines read. It is only ever increased, never reset, so each T
        ''' record reports every S line this instance has read so far.
        ''' </summary>
        Dim _employeeCount As Integer = 0

#Region "Main Logic"
        Friend Sub BuildDocument(ByVal xmlDoc As XmlDocument, ByVal filePath As String)

            'Display Header
            LoadDocument(xmlDoc, filePath)

            ParseFile(filePath)

            Document.DocumentElement.AppendChild(_reportDataElement)

            ShowDisplayWindow(True)

        End Sub

        ''' <summary>
        ''' Chooses a builder by each line's first character with ordinal matching. A, E, S and T
        ''' records take 7, 3, 4 and 3 body lines, and other lines add no height.
        ''' </summary>
        Friend Sub ParseFile(ByVal filePath As String)

            Dim lineCount, pageNumber, recordIndex As Integer
            Dim reader As IO.StreamReader = Nothing
            Dim line As String = ""
            pageNumber = 1
            recordIndex = 0
            Dim record As XmlElement = Nothing
            Dim position As Single = Layout.StartPosition

            'Open file
            Try
                reader = New IO.StreamReader(filePath)      'Open file to be read

                Do While reader.Peek >= 0                   'Read until all lines are read

                    line = reader.ReadLine()                'Read line

                    'Parse 
                    If line.StartsWith("A", StringComparison.Ordinal) Then
                        record = BuildSubmitterRecord(line)
                        lineCount = 7
                        position += Layout.BodyHeight * lineCount

                    ElseIf line.StartsWith("E", StringComparison.Ordinal) Then
                        record = BuildEmployerRecord(line)
                        lineCount = 3
                        position += Layout.BodyHeight * lineCount

                    ElseIf line.StartsWith("S", StringComparison.Ordinal) Then
                        record = BuildEmployeeRecord(line)
                        _employeeCount += 1
                        lineCount = 4
                        position += Layout.BodyHeight * lineCount

                    ElseIf line.StartsWith("T", StringComparison.Ordinal) Then
                        record = BuildTotalRecord(line)
                        lineCount = 3
                        position += Layout.BodyHeight * lineCount

                    End If

                    ' The break is tested after adding the record's height, and position restarts
                    ' at StartPosition plus that height on the new page; for example, BodyHeight
                    ' 10 and an S record give StartPosition + 40.
                    If position > Layout.BreakPosition Then
                        pageNumber += 1
                        position = Layout.StartPosition + Layout.BodyHeight * lineCount
                        StartPage3(pageNumber)
                    End If

                    lineCount = 0

                    If record IsNot Nothing Then AppendRecord(record)

                Loop

            Catch ex As System.Exception
            Finally
                If reader IsNot Nothing Then reader.Close()
            End Try

            ' Exceptions are caught above, for example from Substring on a line too short for its
            ' positions, and that ends the loop. This line still runs, so records appended before
            ' the failure stay in the report and the page number reached is stored.
            LastPage2 = pageNumber

        End Sub


#End Region

#Region "Iowa"

        'E Record
        Private Function BuildEmployerRecord(ByVal line As String) As XmlElement

            'Set Local Variables
            Dim elementCount As Integer
            Dim record As XmlElement = Nothing
            Dim element As XmlElement = Nothing

            'E* Employer
            record = Document.CreateElement("Record")

            'Record Type
            element = Document.CreateElement("RecordType")
            element.InnerText = "E"
            record.AppendChild(element)

            'Company Name
            element = Document.CreateElement("CompanyName")
            element.SetAttribute("Label", "Company Name:")
            ' The company name is 50 characters from position 23, kept with its padding. The UI
            ' account number is six characters from 174, so the line needs 180 characters.
            element.InnerText = line.Substring(23, 50)
            record.AppendChild(element)

            'UI Account Number
            element = Document.CreateElement("UIAccount")
            element.SetAttribute("Label", "UI Account No:")
            element.InnerText = line.Substring(174, 6)
            record.AppendChild(element)

            elementCount = 3

            'Return element
            BuildEmployerRecord = record

        End Function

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
            ' The name is a single 30-character field from position 10, trimmed at both ends. The
            ' SSN is the nine characters from position 1.
            element.InnerText = line.Substring(10, 30).Trim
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
            ' Wages are 12 whole digits at 49 and 2 cents digits at 61, joined with a point.
            ' Stripping leading zeros and then putting a 0 before a bare point turns
            ' 000000000000.50 into 0.50.
            value = line.Substring(49, 12) & "." & line.Substring(61, 2)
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

            elementCount = 4

            'Return element
            BuildEmployeeRecord = record

        End Function


        'Create T record and add at end
        Private Function BuildTotalRecord(ByVal line As String) As XmlElement

            'ADD RECORDS
            Dim elementCount As Integer
            Dim index As Integer
            Dim element, record As XmlElement
            Dim value As String

            'T
            'record holds the T record
            record = Document.CreateElement("Record")

            element = Document.CreateElement("RecordType")
            element.InnerText = "T"
            record.AppendChild(element)

            'Total S Records
            element = Document.CreateElement("TotEmployees")
            element.SetAttribute("Label", "Total S Records:")
            ' The count comes from _employeeCount, not from the T line, so it reflects the S lines
            ' actually parsed, whatever figure the file carries.
            element.InnerText = CStr(_employeeCount)

            record.AppendChild(element)

            'Total Wages
            element = Document.CreateElement("TotWages")
            element.SetAttribute("Label", "Total Wages:")
            ' Only the wage total is read from the line: 12 whole digits at 12 and 2 cents digits
            ' at 24, so the line needs 26 characters.
            value = line.Substring(12, 12) & "." & line.Substring(24, 2)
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

            elementCount = 3

            'Return element
            BuildTotalRecord = record

        End Function

#End Region

#Region "Add XML Data to Output"
        ''' <summary>
        ''' Adds the record under the current page element and appends that page element to the
        ''' report data again. AppendChild moves a node that already has a parent, so the page is
        ''' not duplicated.
        ''' </summary>
        Private Sub AppendRecord(ByVal record As XmlElement)
            _currentPageElement.AppendChild(record)
            _reportDataElement.AppendChild(_currentPageElement)
        End Sub


#End Region



    End Class
End Namespace
