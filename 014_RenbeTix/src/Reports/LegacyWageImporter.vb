Namespace Reports
''' <summary>
''' Builds the quarterly edit list from a file of E (employer) and S (employee) records. Each line
''' becomes one XML Record, and records are grouped into page elements.
''' </summary>
Friend Class LegacyWageImporter
    Inherits MagneticMediaJournalReport

    Private _recordCount As Integer = 0
    Private _firstRecord As Boolean = True

    ''' <summary>
    ''' A read error in ImportFile is passed on to the caller, so the window does not open on the
    ''' records built before the failure.
    ''' </summary>
    Friend Sub Import(ByVal xmlDoc As Xml.XmlDocument, ByVal fileName As String)
        'Performs the Quarterly Edit List's initial setup 
        LoadDocument(xmlDoc, fileName)

        'Reads the transmission file and builds the report records
        ImportFile(fileName)

        'Appends the completed file information to the main XML document 
        Document.DocumentElement.AppendChild(_reportDataElement)

        'Calls for the output document to be created 
        ShowDisplayWindow(True)
    End Sub

    Friend Sub ImportFile(ByVal fileName As String)
        'Sets up the initial Physical and Logical page counters 
        Dim intPosition As Integer
        ' Pages count from 1 and the final value becomes LastPage2, so an empty file still reports
        ' one page.
        Dim intPageNumber As Integer = 1
        Dim intPageCount As Integer = 0
        'Holds each transmission line in the file as it is read in 
        Dim infileText As System.IO.StreamReader = Nothing
        Dim inrecordtext As String
        Dim strLine_Type As String
        Dim valueElement As Xml.XmlElement = Nothing

        'Sets up the X position value for the first line in the file 
        Dim lngXPosition As Single = Layout.StartPosition

        'Reads in the file and checks each line type to determine the proper setup for the body of the report 
        Try
            infileText = New System.IO.StreamReader(fileName)

            Do While infileText.Peek >= 0
                inrecordtext = infileText.ReadLine()

                ' The first character picks the record type. An empty line matches neither type
                ' and is passed over.
                strLine_Type = inrecordtext.PadRight(1).Substring(0, 1)

                ' E and S records each take six body lines, so the position advances by six line
                ' heights before the page check.
                If strLine_Type = "E" Then
                    valueElement = BuildEmployerRecord(inrecordtext)
                    intPosition = 6
                    lngXPosition = lngXPosition + (Layout.BodyHeight * intPosition)

                ElseIf strLine_Type = "S" Then

                    valueElement = BuildEmployeeRecord(inrecordtext)
                    intPosition = 6
                    lngXPosition = lngXPosition + (Layout.BodyHeight * intPosition)
                End If

                'Checks for the end of the page according to the Physical page size 
                If lngXPosition + (Layout.BodyHeight * 6) > Layout.BreakPosition Then

                    ' The check runs after this record's height is added and keeps room for one
                    ' more six-line record. When it trips, the new page starts before the append,
                    ' so this record opens the new page and the position restarts just below this
                    ' record.
                    intPageNumber = intPageNumber + 1
                    lngXPosition = Layout.StartPosition + (Layout.BodyHeight * intPosition)

                    'Adds any required Page Break elements
                    StartPage3(intPageNumber)

                End If

                intPosition = 0

                'Builds the XML
                If valueElement IsNot Nothing Then AppendRecord(valueElement)

            Loop

        Finally
            'Closes the file 
            If infileText IsNot Nothing Then infileText.Close()
        End Try

        'Sets the Total Page count to equal the number of Logical Pages 
        LastPage2 = intPageNumber

    End Sub

    ''' <summary>
    ''' XmlNode.AppendChild moves a node that already has a parent. Appending the same page element
    ''' after every record therefore leaves one copy of it, moved to the end of the report data.
    ''' </summary>
    Private Sub AppendRecord(ByVal recordElement As Xml.XmlElement)
        'Builds the main elements in the XML 
        _currentPageElement.AppendChild(recordElement)
        _reportDataElement.AppendChild(_currentPageElement)
    End Sub

    ''' <summary>
    ''' Quarterly E layout, zero-based: type 0, period 1-4, UI account 5-10, FEIN 11-19, name 20-54,
    ''' state code 73-74. Lines shorter than 75 characters make Substring throw.
    ''' </summary>
    Private Function BuildEmployerRecord(ByVal setupline As String) As Xml.XmlElement
        'This performs the Employer Record XML setup 
        Dim intPosition As Integer
        Dim RecordElement As Xml.XmlElement = Document.CreateElement("Record")
        Dim dataElement As Xml.XmlElement = Document.CreateElement("RecordType")

        dataElement.InnerText = "E"
        RecordElement.AppendChild(dataElement)

        'Sets up the XML item for QTR/YR 
        dataElement = Document.CreateElement("QtrYr")
        dataElement.SetAttribute("Label", "Month/Yr:")
        dataElement.InnerText = setupline.Substring(1, 2) + "/" + setupline.Substring(3, 2)
        RecordElement.AppendChild(dataElement)

        'Sets up the XML item for Employer UI Account Number 
        dataElement = Document.CreateElement("UINumber")
        dataElement.SetAttribute("Label", "UI Account #:")
        dataElement.InnerText = setupline.Substring(5, 6).Trim()
        RecordElement.AppendChild(dataElement)

        'Sets up the XML item for Employer FEIN 
        dataElement = Document.CreateElement("FEIN")
        dataElement.SetAttribute("Label", "FEIN:")
        dataElement.InnerText = setupline.Substring(11, 9).Trim()
        RecordElement.AppendChild(dataElement)

        'Sets up the XML item for Employer Name
        dataElement = Document.CreateElement("CompanyName")
        dataElement.SetAttribute("Label", "Employer Name:")
        dataElement.InnerText = setupline.Substring(20, 35).Trim
        RecordElement.AppendChild(dataElement)

        'Sets up the XML item for State Code
        dataElement = Document.CreateElement("StateCode")
        dataElement.SetAttribute("Label", "State Code:")
        dataElement.InnerText = setupline.Substring(73, 2).Trim
        RecordElement.AppendChild(dataElement)

        intPosition = 6

        Return RecordElement

    End Function

    ''' <summary>
    ''' Quarterly S layout, zero-based: SSN 1-9, name parts 10-29, 30-39 and 40, total wages 55-63,
    ''' taxable wages 64-72, state code 73-74, account 75-80. Lines shorter than 81 characters make
    ''' Substring throw.
    ''' </summary>
    Private Function BuildEmployeeRecord(ByVal setupline As String) As Xml.XmlElement
        Dim strData As String
        Dim ValElement As Xml.XmlElement
        Dim intPosition As Integer
        Dim RecordElement As Xml.XmlElement = Document.CreateElement("Record")
        Dim dataElement As Xml.XmlElement = Document.CreateElement("RecordType")

        'Sets up the XML item for Record Type (S)
        dataElement.InnerText = "S"
        RecordElement.AppendChild(dataElement)

        'Sets up the SSN
        dataElement = Document.CreateElement("SSN")
        dataElement.SetAttribute("Label", "SSAN:")
        dataElement.InnerText = setupline.Substring(1, 9).TrimEnd
        RecordElement.AppendChild(dataElement)

        'Sets up XML element for the Employee's Name 
        strData = setupline.Substring(10, 20).Trim()
        ' The 30-39 part is added only when it is not blank, so a blank one leaves no double
        ' space. A blank character 40 still leaves a trailing space.
        If setupline.Substring(30, 10).Trim() <> "" Then
            'Ajout du 2eme prénom
            strData = strData + " " + setupline.Substring(30, 10).Trim() + " " + setupline.Substring(40, 1).Trim()
        Else
            strData = strData + " " + setupline.Substring(40, 1).Trim()
        End If
        dataElement = Document.CreateElement("EmployeeName")
        dataElement.SetAttribute("Label", "Employee Name:")
        dataElement.InnerText = strData
        RecordElement.AppendChild(dataElement)

        'Sets the XML item for Total Wages
        dataElement = Document.CreateElement("TotWages")
        dataElement.SetAttribute("Label", "Total Wages:")
        ' Seven dollar digits and two cent digits are joined, and leading zeros are dropped up to
        ' the first other character, so "0001234" and "56" give "1234.56". All zeros give ".00",
        ' which is patched to "0.00", and "0000000" and "05" give "0.05" the same way.
        strData = setupline.Substring(55, 7) + "." + setupline.Substring(62, 2)
        For intPosition = 0 To strData.Length - 1
            If strData.Substring(intPosition, 1) <> "0" Then
                strData = strData.Remove(0, intPosition)
                Exit For
            End If
        Next intPosition
        If strData.StartsWith(".") Then
            strData = "0" & strData
        End If
        dataElement.InnerText = strData
        RecordElement.AppendChild(dataElement)

        'Sets the XML item for Taxable Wages
        dataElement = Document.CreateElement("TaxableWages")
        dataElement.SetAttribute("Label", "Taxable Wages:")
        strData = setupline.Substring(64, 7) + "." + setupline.Substring(71, 2)
        For intPosition = 0 To strData.Length - 1
            If strData.Substring(intPosition, 1) <> "0" Then
                strData = strData.Remove(0, intPosition)
                Exit For
            End If
        Next intPosition
        If strData.StartsWith(".") Then
            strData = "0" & strData
        End If
        dataElement.InnerText = strData
        RecordElement.AppendChild(dataElement)

        'Sets the XML item for the StateCodeAndAccount#
        dataElement = Document.CreateElement("StateCodeAndAccount")
        dataElement.SetAttribute("Label", "State Code/Account #:")
        ' The trimmed state code and account are joined by a slash, so a blank pair still gives
        ' "/".
        dataElement.InnerText = setupline.Substring(73, 2).Trim + "/" + setupline.Substring(75, 6).Trim
        RecordElement.AppendChild(dataElement)

        intPosition = 6

        ValElement = RecordElement
        Return ValElement

    End Function
End Class

End Namespace
