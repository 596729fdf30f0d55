Option Strict Off
Option Explicit On 
Imports Microsoft.VisualBasic
Namespace Reports
    ''' <summary>
    ''' Builds the report for A (submitter), E (employer), S (employee), T (employer totals) and F
    ''' (final) records. T and F records print only their type.
    ''' </summary>
    Friend Class SubmitterWageReport
        Inherits MagneticMediaJournalReport
        ' Module logic:  This module includes all logic necessary to correctly key all data from 
        '                the Unemployment Compensation (UC) individual wage reports.

        Private plPageCount As Integer = 0
        Private plActiveDoc As Boolean = True


        ' Procedure:   WriteDocument
        ' Description:  This procedure will start the sequence of events necessary to correctly 
        '               process each transmittal file.  
        '               Process Sequence:
        '               a. Load the report document
        '               b. Process each record of the file, breaking pages as needed
        '               c. Add the wages to the report document
        '               d. Show the report
        Friend Sub WriteDocument(ByVal ActiveDoc As Xml.XmlDocument, ByVal fn As String)

            ' Load the report document
            LoadDocument(ActiveDoc, fn)


            ' Process wage reports
            ProcessFile(fn)

            ' Add wage element to the report document
            Document.DocumentElement.AppendChild(_reportDataElement)

            ' Show the report
            ShowDisplayWindow(True)

        End Sub
        ''' <summary>
        ''' Reads each line into a Record element. The page check looks ahead five rows, the height
        ''' of an S record, the tallest record here.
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

            ' Store wages until every record is processed
            Try
                srReader = New System.IO.StreamReader(file)
                Do While srReader.Peek >= 0

                    statusln = srReader.ReadLine()

                    ' If record begins with A, process as a ReportSubmitter record
                    ' (else) if record begins with E, process as an EmployerRecord record. Then 
                    ' else if record begins with S, process as an SSNRecord record.  
                    ' Else if record begins with T or F, process as a trailer record.

                    If statusln.StartsWith("A", StringComparison.Ordinal) Then
                        ' build the record element
                        elRecord = ReportSubmitter(statusln)
                        ' Rows per record are: A 4, E 3, S 5, T and F 1. After each record's
                        ' height is added, a new page starts if five more rows would pass
                        ' BreakPosition, and this record is added after that page is started.
                        iRowCount = 4

                        ' Track the number of rows remaining on the page
                        x += Layout.BodyHeight * iRowCount

                    ElseIf statusln.StartsWith("E", StringComparison.Ordinal) Then
                        ' build the record element
                        elRecord = EmployerRecord(statusln)
                        iRowCount = 3

                        ' Track the number of rows remaining on the page
                        x += Layout.BodyHeight * iRowCount

                    ElseIf statusln.StartsWith("S", StringComparison.Ordinal) Then
                        ' build the record element
                        elRecord = SSNRecord(statusln)
                        iRowCount = 5

                        ' Track the number of rows remaining on the page
                        x += Layout.BodyHeight * iRowCount

                    ElseIf statusln.StartsWith("T", StringComparison.Ordinal) Then
                        ' its a "trailer" record
                        elRecord = EmployerTotals(statusln)
                        iRowCount = 1

                        ' Track the number of rows remaining on the page
                        x += Layout.BodyHeight * iRowCount

                    ElseIf statusln.StartsWith("F", StringComparison.Ordinal) Then
                        ' its a "trailer" record
                        elRecord = TransmittalTotals(statusln)
                        iRowCount = 1

                        ' Track the number of rows remaining on the page
                        x += Layout.BodyHeight * iRowCount

                    End If

                    ' Control the number of pages; if another 5 rows will not fit
                    ' on the page, a page break will be inserted.
                    If (x + (Layout.BodyHeight * 5)) > Layout.BreakPosition Then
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

            Catch exp As Exception
                MessageBox.Show(exp.Message, "Magnetic Media File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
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
        Private Function ReportSubmitter(ByVal s As String) As Xml.XmlElement
            Dim elRecord As Xml.XmlElement
            Dim elTemp As Xml.XmlElement
            Dim lRowCnt As Integer
            Dim pl_Address As String

            elRecord = Document.CreateElement("Record")

            '   RECORD TYPE
            elTemp = Document.CreateElement("RecordType")
            elTemp.InnerText = "A"
            elRecord.AppendChild(elTemp)

            '   TAPE SUBMITTER NAME
            elTemp = Document.CreateElement("SubmitterName")
            elTemp.SetAttribute("Label", "Submitter Name:")
            elTemp.InnerText = s.Substring(23, 50).Trim
            elRecord.AppendChild(elTemp)

            '	CONTACT 
            elTemp = Document.CreateElement("Contact")
            elTemp.SetAttribute("Label", "Contact:")
            elTemp.InnerText = s.Substring(163, 30)
            elRecord.AppendChild(elTemp)

            '	TELEPHONE AND EXTENSION
            elTemp = Document.CreateElement("Telephone")
            elTemp.SetAttribute("Label", "Telephone:")
            pl_Address = s.Substring(193, 10)
            ' Ten digits are laid out as "(123) 456-7890".
            pl_Address = "(" & pl_Address.Substring(0, 3) & ") " & pl_Address.Substring(3, 3) & "-" & pl_Address.Substring(6, 4)

            ' A blank extension field is left off. Otherwise " ext. " and the trimmed digits are
            ' appended.
            If Not s.Substring(203, 4).Trim = "" Then
                pl_Address = pl_Address & " ext. " & s.Substring(203, 4).Trim
            End If

            elTemp.InnerText = pl_Address
            elRecord.AppendChild(elTemp)

            lRowCnt = 4

            Return elRecord

        End Function

        ' Procedure:   EmployerRecord
        ' Description:  This function reads the employer records, processing them in the exact same
        '               fashion every time.
        Private Function EmployerRecord(ByVal s As String) As Xml.XmlElement
            Dim elRecord As Xml.XmlElement
            Dim elTemp As Xml.XmlElement
            Dim lRowCnt As Integer

            elRecord = Document.CreateElement("Record")

            '	RECORD TYPE
            elTemp = Document.CreateElement("RecordType")
            elTemp.InnerText = "E"
            elRecord.AppendChild(elTemp)

            '	EMPLOYER NAME
            elTemp = Document.CreateElement("CompanyName")
            elTemp.SetAttribute("Label", "Company Name:")
            ' The name is not trimmed, so its padding to 50 characters stays. The account number
            ' is six characters, columns 173 to 178.
            elTemp.InnerText = s.Substring(23, 50)
            elRecord.AppendChild(elTemp)

            '	Employer Account #
            elTemp = Document.CreateElement("UIAccountNum")
            elTemp.SetAttribute("Label", "Employer Acct. #:")
            elTemp.InnerText = s.Substring(172, 6)
            elRecord.AppendChild(elTemp)

            lRowCnt = 3

            Return elRecord

        End Function

        ' Procedure:   SSNRecord
        ' Description:  This funtion processes social security numbers and related
        '               information, by field:
        '   Record Type:
        '               	S = SSN Detail
        '   Employee Name:
        '               	first name, middle initial (if given) and last name
        '   Social Security #:
        '               	9 positions
        '   Total Wages:
        '               	Leading zeros are removed; the last 2 positions are decimals.
        '   Corp Officer Designation (COD):
        '               	1 Position ('0'= no, otherwise yes)
        Private Function SSNRecord(ByVal s As String) As Xml.XmlElement
            Dim lRowCnt, lSp As Integer
            Dim strData As String

            Dim elRecord, elTemp As Xml.XmlElement

            '   Begin Element <Record>
            elRecord = Document.CreateElement("Record")

            '   RECORD TYPE
            elTemp = Document.CreateElement("RecordType")
            elTemp.InnerText = "S"
            elRecord.AppendChild(elTemp)

            '   EMPLOYEE NAME--> first name, middle initial, last name
            elTemp = Document.CreateElement("EmployeeName")
            elTemp.SetAttribute("Label", "Employee Name:")
            ' First name is columns 31 to 41, last name 11 to 30, and the initial is column 43. A
            ' blank initial is dropped together with its space, giving "FIRST LAST" instead of
            ' "FIRST M LAST".
            If s.Substring(42, 1).Trim = "" Then
                elTemp.InnerText = s.Substring(30, 11).Trim & " " & s.Substring(10, 20).Trim
            Else
                elTemp.InnerText = s.Substring(30, 11).Trim & " " & s.Substring(42, 1) & " " & s.Substring(10, 20).Trim
            End If
            elRecord.AppendChild(elTemp)

            '   SOCIAL SECURITY account NMBR
            elTemp = Document.CreateElement("SSN")
            elTemp.SetAttribute("Label", "SSAN:")
            strData = s.Substring(1, 9).TrimEnd()
            elTemp.InnerText = strData
            elRecord.AppendChild(elTemp)

            '	TOTAL WAGES
            elTemp = Document.CreateElement("TotWages")
            elTemp.SetAttribute("Label", "Total Wages:")
            ' Twelve whole digits and two decimals, columns 64 to 77. "000000012345" and "67" give
            ' "12345.67", and all zeros give "0.00".
            strData = s.Substring(63, 12) & "." & s.Substring(75, 2)
            For lSp = 0 To strData.Length - 1
                If Not strData.Substring(lSp, 1) = "0" Then
                    strData = strData.Remove(0, lSp)
                    Exit For
                End If
            Next lSp
            If strData.StartsWith(".") Then
                strData = "0" & strData
            End If
            elTemp.InnerText = strData
            elRecord.AppendChild(elTemp)

            '	CORPORATE OFFICER
            elTemp = Document.CreateElement("CorpOfficer")
            elTemp.SetAttribute("Label", "Corporate Officer:")
            ' Only "0" prints NO. A blank or any other character prints YES.
            If s.Substring(209, 1) = "0" Then
                elTemp.InnerText = "NO"
            Else
                elTemp.InnerText = "YES"
            End If
            elRecord.AppendChild(elTemp)

            lRowCnt = 5

            SSNRecord = elRecord

        End Function

        ' Procedure:   EmployerTotals
        ' Description:  This procedure reads the employer totals --> T 
        '   Record Type:
        '               	T = Employer Total Record
        Private Function EmployerTotals(ByVal s As String) As Xml.XmlElement

            ' Only the record type is written; nothing else on the line is read.
            Dim elRecord, elTemp As Xml.XmlElement
            Dim lRowCnt As Integer

            '   Begin Element <Record>
            elRecord = Document.CreateElement("Record")

            '   RECORD TYPE
            elTemp = Document.CreateElement("RecordType")
            elTemp.InnerText = "T"
            elRecord.AppendChild(elTemp)

            lRowCnt = 1

            Return elRecord
        End Function

        ' Procedure:   TransmittalTotals
        ' Description:  This procedure reads the transmittal totals --> F 
        '   Record Type:
        '               	F = Final Record
        Private Function TransmittalTotals(ByVal s As String) As Xml.XmlElement

            Dim elRecord, elTemp As Xml.XmlElement
            Dim lRowCnt As Integer

            '   Begin Element <Record>
            elRecord = Document.CreateElement("Record")

            '   RECORD TYPE
            elTemp = Document.CreateElement("RecordType")
            elTemp.InnerText = "F"
            elRecord.AppendChild(elTemp)

            lRowCnt = 1

            Return elRecord
        End Function

    End Class
End Namespace
