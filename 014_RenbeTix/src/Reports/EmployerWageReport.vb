Option Strict Off
Option Explicit On 
Imports Microsoft.VisualBasic
Namespace Reports
    ''' <summary>
    ''' Builds the report for files of B (organization), E (employer), S (employee) and T (totals)
    ''' records. Every field is read from a fixed zero-based column offset, so a line shorter than
    ''' the last offset read for its type throws.
    ''' </summary>
    Friend Class EmployerWageReport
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
        ''' Reads the file line by line, turns each record into a Record element, and starts a new
        ''' page when the running position passes the break limit. Any exception ends the read
        ''' and is passed on to the caller once the file is closed.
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
                ' Peek returns -1 at end of file, which ends the loop.
                Do While srReader.Peek >= 0

                    ' An empty line matches none of the tests below and is passed over.
                    statusln = srReader.ReadLine()

                    ' If record begins with B, process as organization data, mapping it to the XML Schema
                    ' (else) if record begins with E, process as employer data. 
                    ' (else) if record begins with S, process as SSN detail data.
                    ' (else) if record begins with T, process as totals data.

                    If statusln.StartsWith("B", StringComparison.Ordinal) Then
                        elRecord = CreateOrganizationRecord(statusln)
                        iRowCount = 5
                        ' The height added is the number of rows the record prints: five for B,
                        ' six for E, five for S and three for T.
                        x += Layout.BodyHeight * iRowCount
                    ElseIf statusln.StartsWith("E", StringComparison.Ordinal) Then
                        elRecord = EmployerDetail(statusln)
                        iRowCount = 6
                        x += Layout.BodyHeight * iRowCount
                    ElseIf statusln.StartsWith("S", StringComparison.Ordinal) Then
                        elRecord = SSNDetail(statusln)
                        iRowCount = 5
                        x += Layout.BodyHeight * iRowCount
                    ElseIf statusln.StartsWith("T", StringComparison.Ordinal) Then
                        elRecord = CreateTotalRecord(statusln)
                        iRowCount = 3
                        x += Layout.BodyHeight * iRowCount
                    End If

                    ' Control the number of lines (records) that fall on each page
                    If x > Layout.BreakPosition - 25 Then
                        ' The test runs after the record's height is added. A page breaks once the
                        ' position passes 25 units short of BreakPosition. StartPage3 runs before
                        ' AddRecord, so the record that crossed the limit is added after the new
                        ' page is started.
                        iPageCnt += 1
                        x = Layout.StartPosition + Layout.BodyHeight * iRowCount
                        StartPage3(iPageCnt)
                    End If

                    iRowCount = 0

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
        ''' <summary>
        ''' AppendChild moves a node that is already in the tree rather than copying it.
        ''' Re-appending the page element for every record therefore keeps one copy of each page,
        ''' placed last in the report data.
        ''' </summary>
        Private Sub AddRecord(ByVal el As Xml.XmlElement)
            _currentPageElement.AppendChild(el)
            _reportDataElement.AppendChild(_currentPageElement)
        End Sub
        Protected Function CreateOrganizationRecord(ByVal s As String) As Xml.XmlElement
            ' Header Information
            Dim elRecord As Xml.XmlElement
            Dim elTemp As Xml.XmlElement
            Dim lRowCnt As Integer
            Dim pl_Address As String

            elRecord = Document.CreateElement("Record")

            '	RECORD TYPE
            elTemp = Document.CreateElement("RecordType")
            ' The record type is written as a fixed letter, not read from the line.
            elTemp.InnerText = "B"
            elRecord.AppendChild(elTemp)

            '	ORGANIZATION NAME
            elTemp = Document.CreateElement("OrganizationName")
            elTemp.SetAttribute("Label", "Organization Name:")
            ' Offsets are zero-based, so the name is columns 147 through 190.
            elTemp.InnerText = s.Substring(146, 44).TrimEnd()
            elRecord.AppendChild(elTemp)

            '	PA UC ACCOUNT NUMBER
            elTemp = Document.CreateElement("PAUCAccount")
            elTemp.SetAttribute("Label", "PA UC Account #:")
            elTemp.InnerText = s.Substring(5, 9).TrimEnd()
            elRecord.AppendChild(elTemp)

            '	SUBMITTER CONTACT
            elTemp = Document.CreateElement("Contact")
            elTemp.SetAttribute("Label", "Contact Person:")
            elTemp.InnerText = s.Substring(54, 30).TrimEnd()
            elRecord.AppendChild(elTemp)

            '	SUBMITTER ADDRESS
            elTemp = Document.CreateElement("Address")
            elTemp.SetAttribute("Label", "Submitter Address:")
            elTemp.InnerText = s.Substring(190, 35).TrimEnd()
            elRecord.AppendChild(elTemp)

            '	SUBMITTER CITY STATE ZIP
            pl_Address = s.Substring(225, 20).TrimEnd()
            ' Columns 248 to 252, between state and zip, are not read. The result has the form
            ' "city / ST / 12345".
            pl_Address = pl_Address & " / " & s.Substring(245, 2).TrimEnd()
            pl_Address = pl_Address & " / " & s.Substring(252, 5).TrimEnd()
            elTemp = Document.CreateElement("CityStateZip")
            elTemp.SetAttribute("Label", "City/State/Zip:")
            elTemp.InnerText = pl_Address
            elRecord.AppendChild(elTemp)

            lRowCnt = 6

            Return elRecord

        End Function

        ' Procedure:   EmployerDetail
        ' Description:  This funtion processes the single employer data.  The fields contained
        '               within an employer record are Federal EIN, EmployerName, Address, CityStateZip
        '               and PA UC account number
        Private Function EmployerDetail(ByVal s As String) As Xml.XmlElement
            Dim lRowCnt As Integer
            Dim strFullAddress As String

            Dim elRecord As Xml.XmlElement
            Dim elTemp As Xml.XmlElement

            ' ELEMENT <Record>
            elRecord = Document.CreateElement("Record")

            '	RECORD TYPE
            elTemp = Document.CreateElement("RecordType")
            elTemp.InnerText = "E"
            elRecord.AppendChild(elTemp)

            '	FEDERAL EIN
            elTemp = Document.CreateElement("FEIN")
            elTemp.SetAttribute("Label", "Federal EIN:")
            ' FEIN, name and address are not trimmed, so their space padding stays in the element
            ' text.
            elTemp.InnerText = s.Substring(5, 9)
            elRecord.AppendChild(elTemp)

            '	COMPANY NAME
            elTemp = Document.CreateElement("EmployerName")
            elTemp.SetAttribute("Label", "Employer Name:")
            elTemp.InnerText = s.Substring(23, 50)
            elRecord.AppendChild(elTemp)

            ' 	COMPANY ADDRESS
            elTemp = Document.CreateElement("EmployerAddress")
            elTemp.SetAttribute("Label", "Address:")
            elTemp.InnerText = s.Substring(73, 40)
            elRecord.AppendChild(elTemp)

            ' 	COMPANY CITYSTATEZIP
            strFullAddress = s.Substring(113, 25).TrimEnd()
            ' Columns 141 to 153, between state and zip, are not read.
            strFullAddress = strFullAddress & " / " & s.Substring(138, 2).TrimEnd()
            strFullAddress = strFullAddress & " / " & s.Substring(153, 5).TrimEnd()
            elTemp = Document.CreateElement("CityStateZip")
            elTemp.SetAttribute("Label", "City/State/Zip:")
            elTemp.InnerText = strFullAddress
            elRecord.AppendChild(elTemp)

            '	PA UC ACCOUNT NUMBER
            elTemp = Document.CreateElement("PAUCAcctNum")
            elTemp.SetAttribute("Label", "PA UC Account #:")
            elTemp.InnerText = s.Substring(175, 9).TrimEnd()
            elRecord.AppendChild(elTemp)

            lRowCnt = 6

            Return elRecord

        End Function

        ' Procedure:   SSNDetail
        ' Description:  This function processes social security numbers and related
        '               information.  The fields contained within a SSN record are 
        '               Social Security number, employee name, gross wages and weeks worked.
        '   Record Type:
        '               	S = SSN Detail
        '   Gross Wages:
        '               	Leading zeros are removed; the last 2 positions are decimals.
        '
        Private Function SSNDetail(ByVal s As String) As Xml.XmlElement
            Dim lRowCnt As Integer
            Dim strData As String
            Dim place As Integer

            ' new element definitions
            Dim elRecord, elTemp As Xml.XmlElement

            ' ELEMENT <Record>
            elRecord = Document.CreateElement("Record")

            ' ELEMENT <RecordType>
            elTemp = Document.CreateElement("RecordType")
            elTemp.InnerText = "S"
            elRecord.AppendChild(elTemp)

            ' ELEMENT <SSN>
            elTemp = Document.CreateElement("SSN")
            elTemp.SetAttribute("Label", "SSAN:")
            elTemp.InnerText = s.Substring(1, 9)
            elRecord.AppendChild(elTemp)

            ' ELEMENT <EmployeeName>
            elTemp = Document.CreateElement("EmployeeName")
            elTemp.SetAttribute("Label", "Employee Name:")
            elTemp.InnerText = s.Substring(10, 27).Trim
            elRecord.AppendChild(elTemp)

            ' ELEMENT <GrossWages>
            elTemp = Document.CreateElement("GrossWages")
            elTemp.SetAttribute("Label", "Gross Wages:")
            ' The field is seven whole digits followed by two implied decimals. For example,
            ' "0001234" and "56" become "0001234.56", which the loop trims to "1234.56".
            strData = s.Substring(131, 7) & "." & s.Substring(138, 2)
            ' Removes every leading "0" up to the first other character. An all-zero amount stops
            ' at the decimal point, leaving ".00".
            For place = 0 To strData.Length - 1
                If Not strData.Substring(place, 1) = "0" Then
                    strData = strData.Remove(0, place)
                    Exit For
                End If
            Next place
            ' Restores the units digit that the trim removed from an amount under a dollar.
            If strData.StartsWith(".") Then
                strData = "0" & strData
            End If
            elTemp.InnerText = strData
            elRecord.AppendChild(elTemp)

            ' ELEMENT <Weeks>
            elTemp = Document.CreateElement("Weeks")
            elTemp.SetAttribute("Label", "Weeks Worked:")
            strData = s.Substring(149, 2)
            ' "05" becomes "5". "00" has no other character to stop at, so it stays "00".
            For place = 0 To strData.Length - 1
                If Not strData.Substring(place, 1) = "0" Then
                    strData = strData.Remove(0, place)
                    Exit For
                End If
            Next place
            If strData.StartsWith(".") Then
                strData = "0" & strData
            End If
            elTemp.InnerText = strData
            elRecord.AppendChild(elTemp)


            ' Assign the row count
            lRowCnt = 5

            ' Return element
            Return elRecord

        End Function
        Protected Function CreateTotalRecord(ByVal s As String) As Xml.XmlElement
            Dim lRowCnt As Integer
            Dim strData As String
            Dim place As Integer

            ' new element definitions
            Dim elRecord, elTemp As Xml.XmlElement

            ' ELEMENT <Record>
            elRecord = Document.CreateElement("Record")


            ' ELEMENTS <RecordType>, <TotEmployees>, and <GrossWages>
            elTemp = Document.CreateElement("RecordType")
            elTemp.InnerText = "T"
            elRecord.AppendChild(elTemp)

            elTemp = Document.CreateElement("TotEmployees")
            elTemp.SetAttribute("Label", "Total S Records:")
            ' "0000042" becomes "42". A count of all zeros has no other digit to stop at, so it is
            ' left unchanged.
            strData = s.Substring(1, 7)
            For place = 0 To strData.Length - 1
                If Not strData.Substring(place, 1) = "0" Then
                    strData = strData.Remove(0, place)
                    Exit For
                End If
            Next place
            elTemp.InnerText = strData
            elRecord.AppendChild(elTemp)

            elTemp = Document.CreateElement("GrossWages")
            elTemp.SetAttribute("Label", "Gross Wages:")
            ' The field is eleven whole digits and two decimals, columns 262 to 274. "00000012345"
            ' and "67" give "12345.67", and all zeros give "0.00".
            strData = s.Substring(261, 11) & "." & s.Substring(272, 2)
            For place = 0 To strData.Length - 1
                If Not strData.Substring(place, 1) = "0" Then
                    strData = strData.Remove(0, place)
                    Exit For
                End If
            Next place

            If strData.StartsWith(".") Then
                strData = "0" & strData
            End If

            elTemp.InnerText = strData
            elRecord.AppendChild(elTemp)

            lRowCnt = 3

            Return elRecord
        End Function

        
    End Class
End Namespace
