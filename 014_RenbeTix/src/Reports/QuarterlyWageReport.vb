Option Strict Off
Option Explicit On 
Imports Microsoft.VisualBasic
Namespace Reports
    ''' <summary>
    ''' Builds the report for files of T (employer summary) and W (employee wage) records, read from
    ''' fixed zero-based column offsets.
    ''' </summary>
    Friend Class QuarterlyWageReport
        Inherits MagneticMediaJournalReport
        ' Module logic:  This module includes all logic necessary to correctly key all data from 
        '                the Unemployment Compensation (UC) individual wage reports.

        Private plPageCount As Integer = 0
        Private plActiveDoc As Boolean = True


        ' Procedure:   WriteDocument
        ' Description:  This procedure will start the sequence of events necessary to correctly 
        '               process each submission of individual wage records.  
        '               Process Sequence:
        '               a. Load the report document
        '               b. Process report
        '               c. Add wages to the current document
        '               d. Show the report
        Friend Sub WriteDocument(ByVal ActiveDoc As Xml.XmlDocument, ByVal fn As String)

            ' Load the report document
            LoadDocument(ActiveDoc, fn)

            ' Process wage reports
            ProcessFile(fn)

            ' Add the wages element to the document
            Document.DocumentElement.AppendChild(_reportDataElement)

            ' Show the report
            ShowDisplayWindow(True)

        End Sub
        ''' <summary>
        ''' Uses the same read loop as the other wage reports. Instead of testing the position
        ''' already reached, the page check looks ahead by the height of the tallest record.
        ''' </summary>
        Friend Sub ProcessFile(ByVal file As String)
            Dim iRecCount As Integer = 0
            Dim iPageCnt As Integer = 1
            Dim iRowCount As Integer
            Dim srReader As System.IO.StreamReader = Nothing
            Dim statusln As String
            Dim elRecord As Xml.XmlElement = Nothing

            ' X = current position, the variable that controls the number of lines on a page
            Dim x As Single = Layout.StartPosition

            ' Start at the beginning of the individual wage reports
            Try
                srReader = New System.IO.StreamReader(file)
                Do While srReader.Peek >= 0

                    ' Read an individual record
                    statusln = srReader.ReadLine()

                    ' If record begins with T, process as an employer summary record
                    ' (else) if record begins with W, process as an SSN detail record.
                    If statusln.StartsWith("T", StringComparison.Ordinal) Then
                        ' build the record element
                        elRecord = EmployerSummary(statusln)
                        ' A T record takes six rows and a W record eight. The page check below
                        ' adds eight more rows to the position, so a new page starts whenever a
                        ' further W record would pass BreakPosition.
                        iRowCount = 6

                        ' Track the number of rows remaining on the page
                        x += Layout.BodyHeight * iRowCount

                    ElseIf statusln.StartsWith("W", StringComparison.Ordinal) Then
                        ' build the record element
                        elRecord = SSNDetail(statusln)
                        iRowCount = 8

                        ' Track the number of rows remaining on the page
                        x += Layout.BodyHeight * iRowCount

                    End If


                    ' Control the number of pages; since wage reports don't have trailers, the
                    ' module will look to see if it can fit an additional 8 rows 
                    ' on the page.  If not a page break will be inserted.
                    If (x + (Layout.BodyHeight * 8)) > Layout.BreakPosition Then
                        ' increment page count
                        iPageCnt += 1
                        ' reset the control variable to its default setting, below this record
                        x = Layout.StartPosition + Layout.BodyHeight * iRowCount
                        ' start the next page
                        StartPage3(iPageCnt)
                    End If

                    iRowCount = 0

                    ' add record to element
                    If elRecord IsNot Nothing Then AddRecord(elRecord)

                Loop

            Finally
                If Not srReader Is Nothing Then
                    srReader.Close()
                End If
            End Try

            ' Assign the Page Count one time
            LastPage2 = iPageCnt

        End Sub
        Private Sub AddRecord(ByVal el As Xml.XmlElement)
            _currentPageElement.AppendChild(el)
            _reportDataElement.AppendChild(_currentPageElement)
        End Sub
        Private Function EmployerSummary(ByVal s As String) As Xml.XmlElement
            Dim ip_tmp As Integer
            Dim is_tmp As String
            Dim lRowCnt As Integer

            Dim elRecord, elTemp As Xml.XmlElement

            ' ELEMENT <Record>
            elRecord = Document.CreateElement("Record")

            '   RECORD TYPE
            elTemp = Document.CreateElement("RecordType")
            elTemp.InnerText = "T"
            elRecord.AppendChild(elTemp)

            '   WAGES reported there
            elTemp = Document.CreateElement("TotWages")
            elTemp.SetAttribute("Label", "Quarterly Wages:")
            ' Columns 2 to 11 hold whole dollars and 12 to 13 the cents. "0000012345" and "67"
            ' give "12345.67", and all zeros give "0.00".
            is_tmp = s.Substring(1, 10) & "." & s.Substring(11, 2)
            For ip_tmp = 0 To is_tmp.Length - 1
                If Not is_tmp.Substring(ip_tmp, 1) = "0" Then
                    is_tmp = is_tmp.Remove(0, ip_tmp)
                    Exit For
                End If
            Next ip_tmp
            If is_tmp.StartsWith(".") Then
                is_tmp = "0" & is_tmp
            End If
            elTemp.InnerText = is_tmp
            elRecord.AppendChild(elTemp)

            '   Total of W # RECORDS DATA
            elTemp = Document.CreateElement("TotWagesEmp")
            elTemp.SetAttribute("Label", "Sum of W Records:")
            ' Uses the same amount layout, from columns 14 to 25, for the summed W record wages.
            is_tmp = s.Substring(13, 10) & "." & s.Substring(23, 2)
            For ip_tmp = 0 To is_tmp.Length - 1
                If Not is_tmp.Substring(ip_tmp, 1) = "0" Then
                    is_tmp = is_tmp.Remove(0, ip_tmp)
                    Exit For
                End If
            Next ip_tmp
            If is_tmp.StartsWith(".") Then
                is_tmp = "0" & is_tmp
            End If
            elTemp.InnerText = is_tmp
            elRecord.AppendChild(elTemp)

            '   REPORT Code
            elTemp = Document.CreateElement("FilingMethod")
            elTemp.SetAttribute("Label", "Reporter Code:")
            elTemp.InnerText = s.Substring(25, 9)
            elRecord.AppendChild(elTemp)

            '   Employer #
            elTemp = Document.CreateElement("UINumber")
            elTemp.SetAttribute("Label", "Employer No.:")
            elTemp.InnerText = s.Substring(43, 10)
            elRecord.AppendChild(elTemp)

            '   Employer Name
            elTemp = Document.CreateElement("CompanyName")
            elTemp.SetAttribute("Label", "Employer Name:")
            ' Only 11 characters of the name, columns 79 to 89, are read.
            elTemp.InnerText = s.Substring(78, 11).Trim
            elRecord.AppendChild(elTemp)

            lRowCnt = 6

            Return elRecord

        End Function

        ' Procedure:   SSNDetail
        ' Description:  This funtion processes social security numbers and related
        '               information, by field.
        '
        Private Function SSNDetail(ByVal s As String) As Xml.XmlElement
            Dim ip_tmp As Integer
            Dim is_tmp As String
            Dim lRowCnt As Integer

            Dim elRecord, elTemp As Xml.XmlElement

            '   ELEMENT <Record>
            elRecord = Document.CreateElement("Record")

            '   RECORD TYPE
            elTemp = Document.CreateElement("RecordType")
            elTemp.InnerText = "W"
            elRecord.AppendChild(elTemp)

            '   INDEX NMBR
            elTemp = Document.CreateElement("FilingMethod")
            elTemp.SetAttribute("Label", "Index No.:")
            ' Reads the same columns 26 to 34 into the same element name as the summary's Reporter
            ' Code, labeled Index No. here.
            elTemp.InnerText = s.Substring(25, 9)
            elRecord.AppendChild(elTemp)


            '   SOCIAL SECURITY account NMBR
            elTemp = Document.CreateElement("SSN")
            elTemp.SetAttribute("Label", "SSAN:")
            is_tmp = s.Substring(34, 9).TrimEnd()
            elTemp.InnerText = is_tmp
            elRecord.AppendChild(elTemp)

            '   EMPLOYEE NAME--> 
            elTemp = Document.CreateElement("EmployeeName")
            ' Nine characters of name, then the single initial at column 63, joined by one space.
            ' The initial is not trimmed.
            is_tmp = s.Substring(53, 9).Trim & " " & s.Substring(62, 1) ' name and initial
            elTemp.SetAttribute("Label", "Employee Name:")
            elTemp.InnerText = is_tmp
            elRecord.AppendChild(elTemp)

            '	ELEMENT <UINumber> Employer # in this state
            elTemp = Document.CreateElement("UINumber")
            elTemp.SetAttribute("Label", "Employer No.:")
            elTemp.InnerText = s.Substring(43, 10)
            elRecord.AppendChild(elTemp)

            '   WAGES reported there
            elTemp = Document.CreateElement("TotWages")
            elTemp.SetAttribute("Label", "Quarterly Wages:")
            ' Ten whole digits and two decimals, columns 64 to 75. Leading zeros are trimmed the
            ' same way as the summary wages.
            is_tmp = s.Substring(63, 10) & "." & s.Substring(73, 2)
            For ip_tmp = 0 To is_tmp.Length - 1
                If Not is_tmp.Substring(ip_tmp, 1) = "0" Then
                    is_tmp = is_tmp.Remove(0, ip_tmp)
                    Exit For
                End If
            Next ip_tmp
            If is_tmp.StartsWith(".") Then
                is_tmp = "0" & is_tmp
            End If
            elTemp.InnerText = is_tmp
            elRecord.AppendChild(elTemp)

            '   WEEKS WORKED
            elTemp = Document.CreateElement("Weeks")
            elTemp.SetAttribute("Label", "Weeks Worked:")
            ' Weeks and hours are shown as read, leading zeros included.
            elTemp.InnerText = s.Substring(89, 2)
            elRecord.AppendChild(elTemp)

            '	Element Hours worked
            elTemp = Document.CreateElement("Hours")
            elTemp.SetAttribute("Label", "Hours Worked:")
            elTemp.InnerText = s.Substring(91, 4)
            elRecord.AppendChild(elTemp)

            lRowCnt = 8

            Return elRecord

        End Function

    End Class
End Namespace
