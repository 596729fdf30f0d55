Namespace Reports
''' <summary>
''' Builds the year-end edit list from A (submitter), E (employer), S (employee), T (total) and F
''' records. Each line becomes one XML Record, and records are grouped into page elements.
''' </summary>
Friend Class WageFileImporter
    Inherits MagneticMediaJournalReport

    Private _recordCount As Integer = 0
    Private _firstRecord As Boolean = True

    ''' <summary>
    ''' ImportFile passes a read error on, so the window does not open on the records built before
    ''' the failure.
    ''' </summary>
    Friend Sub Import(ByVal xmlDoc As Xml.XmlDocument, ByVal fileName As String)
        'Performs the Year End Edit List's initial setup
        LoadDocument(xmlDoc, fileName)

        'Reads the transmission file and builds the report records
        ImportFile(fileName)

        'Appends the completed file information to the main XML document 
        Document.DocumentElement.AppendChild(_reportDataElement)

        'Creates the output document for the Year End Summary Edit List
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

        'Reads in the file and sets up the report lines according to the line type
        Try
            infileText = New System.IO.StreamReader(fileName)

            Do While infileText.Peek >= 0
                inrecordtext = infileText.ReadLine()

                ' The first character picks the record type. An empty line matches no type and is
                ' passed over.
                strLine_Type = inrecordtext.PadRight(1).Substring(0, 1)

                'Sets up the A Record 
                If strLine_Type = "A" Then

                    ' Record heights in body lines are A 8, E 6, S 6, T 10 and F 2. A line of any
                    ' other type adds no height.
                    valueElement = BuildSubmitterRecord(inrecordtext)
                    intPosition = 8
                    lngXPosition = lngXPosition + (Layout.BodyHeight * intPosition)

                    'Setup and display employer record. 
                ElseIf strLine_Type = "E" Then
                    valueElement = BuildEmployerRecord(inrecordtext)
                    intPosition = 6
                    lngXPosition = lngXPosition + (Layout.BodyHeight * intPosition)

                    'Sets up the report to display the Employee Record 
                ElseIf strLine_Type = "S" Then
                    valueElement = BuildEmployeeRecord(inrecordtext)
                    intPosition = 6
                    lngXPosition = lngXPosition + (Layout.BodyHeight * intPosition)

                    'Sets up the T Record
                ElseIf strLine_Type = "T" Then

                    valueElement = BuildTotalRecord(inrecordtext)
                    intPosition = 10
                    lngXPosition = lngXPosition + (Layout.BodyHeight * intPosition)

                    'Sets up the F Record 
                ElseIf strLine_Type = "F" Then
                    valueElement = BuildFinalRecord(inrecordtext)
                    intPosition = 2
                    lngXPosition = lngXPosition + (Layout.BodyHeight * intPosition)

                Else
                    'Skips a line of any other type
                    Continue Do
                End If

                'Checks for the End of the Page according to the Physical Page Size 
                If lngXPosition + (Layout.BodyHeight * 10) > Layout.BreakPosition Then

                    ' Ten lines matches the tallest record, the T record, so the check keeps room
                    ' for any record that may follow. When it trips, the new page starts before
                    ' the append, so this record opens that page and the position restarts just
                    ' below it.
                    intPageNumber = intPageNumber + 1
                    lngXPosition = Layout.StartPosition + (Layout.BodyHeight * intPosition)

                    'Adds Page Break element
                    StartPage3(intPageNumber)

                End If

                intPosition = 0

                'Adds the record to the current page
                AppendRecord(valueElement)

            Loop

        Finally
            If infileText IsNot Nothing Then infileText.Close()
        End Try

        'Sets the Total Page count to the amount of Logical Pages 
        LastPage2 = intPageNumber

    End Sub

    ''' <summary>
    ''' A layout, zero-based: FEIN 5-13, name 23-72, address 73-112, city 113-137, state 138-139,
    ''' zip 153-157, contact 163-192, phone 193-202, remittance 229-241. Lines shorter than 242
    ''' characters make Substring throw.
    ''' </summary>
    Private Function BuildSubmitterRecord(ByVal setupline As String) As Xml.XmlElement   'A-Rec
        Dim strData As String
        Dim RecordElement As Xml.XmlElement = Document.CreateElement("Record")
        Dim dataElement As Xml.XmlElement = Document.CreateElement("RecordType")

        'Performs the A Record's initial XML setup 
        dataElement.InnerText = "A"
        RecordElement.AppendChild(dataElement)

        'Sets the XML item for the Submitter's Name 
        dataElement = Document.CreateElement("SubmitterName")
        dataElement.SetAttribute("Label", "Submitter Name:")
        ' Name, FEIN, address and contact keep their padding. Only the city, state and zip pieces
        ' are trimmed.
        dataElement.InnerText = setupline.Substring(23, 50)
        RecordElement.AppendChild(dataElement)

        'Sets the XML item for the Federal EIN of the submitter 
        dataElement = Document.CreateElement("FEIN")
        dataElement.SetAttribute("Label", "Federal EIN:")
        dataElement.InnerText = setupline.Substring(5, 9)
        RecordElement.AppendChild(dataElement)

        'Sets the XML item for the Address of the submitter 
        dataElement = Document.CreateElement("Address")
        dataElement.SetAttribute("Label", "Submitter Address:")
        dataElement.InnerText = setupline.Substring(73, 40)
        RecordElement.AppendChild(dataElement)

        'Sets the City/State/Zip of the submitter
        strData = setupline.Substring(113, 25).TrimEnd
        ' The pieces are joined with " / " even when blank, so an all-blank city, state and zip
        ' gives " /  / ".
        strData = strData + " / " + setupline.Substring(138, 2).TrimEnd
        strData = strData + " / " + setupline.Substring(153, 5).TrimEnd
        dataElement = Document.CreateElement("CityStateZip")
        dataElement.SetAttribute("Label", "City/State/Zip:")
        dataElement.InnerText = strData
        RecordElement.AppendChild(dataElement)

        'Sets the XML item for the Contact Person 
        dataElement = Document.CreateElement("Contact")
        dataElement.SetAttribute("Label", "Contact:")
        dataElement.InnerText = setupline.Substring(163, 30)
        RecordElement.AppendChild(dataElement)

        'Sets the XML item for the Contact Person's Telephone Number 
        dataElement = Document.CreateElement("Telephone")
        dataElement.SetAttribute("Label", "Telephone:")
        strData = setupline.Substring(193, 10)
        ' Ten characters are split 3-3-4, so "5551234567" becomes "(555) 123-4567". Blanks in the
        ' field are kept as they are.
        strData = "(" + strData.Substring(0, 3) + ") " + strData.Substring(3, 3) + "-" + strData.Substring(6, 4)
        dataElement.InnerText = strData
        RecordElement.AppendChild(dataElement)

        'Sets the XML tiem for Total Remittance
        dataElement = Document.CreateElement("TotRemit")
        dataElement.SetAttribute("Label", "Total Remittance:")
        ' Eleven dollar digits plus two cent digits, with leading zeros dropped, so "00000012345"
        ' and "67" give "12345.67". All zeros give "0.00".
        strData = setupline.Substring(229, 11) + "." + setupline.Substring(240, 2)
        Dim intPosition As Integer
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

        intPosition = 8

        Return RecordElement

    End Function

    ''' <summary>
    ''' The E layout shares the A offsets for name, FEIN, address and city/state/zip, and the UI
    ''' account is 172-177. Lines shorter than 178 characters make Substring throw.
    ''' </summary>
    Private Function BuildEmployerRecord(ByVal setupline As String) As Xml.XmlElement
        Dim intPosition As Integer
        Dim RecordElement As Xml.XmlElement = Document.CreateElement("Record")
        Dim dataElement As Xml.XmlElement = Document.CreateElement("RecordType")

        'Sets the XML item for Record Type (E) 
        dataElement.InnerText = "E"
        RecordElement.AppendChild(dataElement)

        'Sets up the XML item for the Employer's Name 
        dataElement = Document.CreateElement("EmployerName")
        dataElement.SetAttribute("Label", "Employer Name:")
        dataElement.InnerText = setupline.Substring(23, 50)
        RecordElement.AppendChild(dataElement)

        'Sets up the XML item for Employer's FEIN 
        dataElement = Document.CreateElement("FEIN")
        dataElement.SetAttribute("Label", "Federal EIN:")
        dataElement.InnerText = setupline.Substring(5, 9)
        RecordElement.AppendChild(dataElement)

        'Sets up the XML item for the Employer's Address 
        dataElement = Document.CreateElement("EmployerAddress")
        dataElement.SetAttribute("Label", "Address:")
        dataElement.InnerText = setupline.Substring(73, 40)
        RecordElement.AppendChild(dataElement)

        'Sets up the Employer's City/State/Zip Code 
        Dim strData As String
        strData = setupline.Substring(113, 25).TrimEnd
        strData = strData + " / " + setupline.Substring(138, 2).TrimEnd
        strData = strData + " / " + setupline.Substring(153, 5).TrimEnd
        dataElement = Document.CreateElement("CityStateZip")
        dataElement.SetAttribute("Label", "City/State/Zip:")
        dataElement.InnerText = strData
        RecordElement.AppendChild(dataElement)

        'Sets the XML item for the Employer's UI Account Number 
        dataElement = Document.CreateElement("UIAccountNum")
        dataElement.SetAttribute("Label", "UI Account #:")
        dataElement.InnerText = setupline.Substring(172, 6).TrimEnd
        RecordElement.AppendChild(dataElement)

        intPosition = 5

        Return RecordElement

    End Function

    ''' <summary>
    ''' S layout, zero-based: SSN 1-9 and name 10-36. Gross, excess and taxable wages follow as
    ''' twelve dollar digits plus two cent digits at 63, 77 and 91. Lines shorter than 105
    ''' characters make Substring throw.
    ''' </summary>
    Private Function BuildEmployeeRecord(ByVal setupline As String) As Xml.XmlElement
        Dim strData As String
        Dim intPosition As Integer
        Dim RecordElement As Xml.XmlElement = Document.CreateElement("Record")
        Dim dataElement As Xml.XmlElement = Document.CreateElement("RecordType")

        'Sets up the XML item for the Record Type (S) 
        dataElement.InnerText = "S"
        RecordElement.AppendChild(dataElement)

        'Sets up the XML item for the Employee's Name 
        dataElement = Document.CreateElement("EmployeeName")
        dataElement.SetAttribute("Label", "Employee Name:")
        dataElement.InnerText = setupline.Substring(10, 27).Trim()
        RecordElement.AppendChild(dataElement)

        'Sets up the XML item for the Employee's SSAN 
        dataElement = Document.CreateElement("SSN")
        dataElement.SetAttribute("Label", "SSAN:")
        strData = setupline.Substring(1, 9).TrimEnd
        dataElement.InnerText = strData
        RecordElement.AppendChild(dataElement)


        'Sets the XML item for the Employee's Gross Wages 
        dataElement = Document.CreateElement("GrossWages")
        dataElement.SetAttribute("Label", "Gross Wages:")
        ' "000000004500" and "00" give "4500.00". The strip stops at any character other than
        ' zero, so a space or the point ends it, and cents alone give ".05" rather than "0.05".
        strData = setupline.Substring(63, 12) + "." + setupline.Substring(75, 2)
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

        ''Sets the XML item for the Employee's Excess Wages 
        dataElement = Document.CreateElement("ExcessWages")
        dataElement.SetAttribute("Label", "Excess Wages:")
        strData = setupline.Substring(77, 12) + "." + setupline.Substring(89, 2)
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

        'Sets the XML item for the Employee's Taxable Wages 
        dataElement = Document.CreateElement("TaxableWages")
        dataElement.SetAttribute("Label", "Taxable Wages:")
        strData = setupline.Substring(91, 12) + "." + setupline.Substring(103, 2)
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

        intPosition = 6

        Return RecordElement

    End Function

    ''' <summary>
    ''' T layout, zero-based: S-record count 1-7, gross 26-39, excess 40-53, taxable 54-67, interest
    ''' 111-121, penalty 122-132, job skills fee 148-158, job skills interest 163-173, amount
    ''' remitted 174-184. Lines shorter than 185 characters make Substring throw.
    ''' </summary>
    Private Function BuildTotalRecord(ByVal setupline As String) As Xml.XmlElement 'End Data Summary Edit List

        'Sets up the main variables 
        Dim strData As String
        Dim intPosition As Integer
        Dim dataElement As Xml.XmlElement
        Dim RecordElement As Xml.XmlElement = Document.CreateElement("Record")
        dataElement = Document.CreateElement("RecordType")

        'Sets the XML item for the Record Type (T) 
        dataElement.InnerText = "T"
        RecordElement.AppendChild(dataElement)

        'Sets up the XML item for the Total Number of Employees 
        dataElement = Document.CreateElement("TotNumEmployees")
        dataElement.SetAttribute("Label", "Total S Records:")
        strData = setupline.Substring(1, 7).Trim()
        ' Leading zeros are cut, so "0000042" gives "42"; an all-zero count gives "0".
        For intPosition = 0 To strData.Length - 1
            If strData.Substring(intPosition, 1) <> "0" Then
                strData = strData.Remove(0, intPosition)
                Exit For
            End If
        Next intPosition
        If strData = "0000000" Then strData = "0"
        dataElement.InnerText = strData
        RecordElement.AppendChild(dataElement)

        ' Sets the XML item for the Gross Wages 
        dataElement = Document.CreateElement("GrossWages")
        dataElement.SetAttribute("Label", "Gross Wages:")
        strData = setupline.Substring(26, 12) + "." + setupline.Substring(38, 2)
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

        ' Sets the XML item for the Excess Wages 
        dataElement = Document.CreateElement("ExcessWages")
        dataElement.SetAttribute("Label", "Excess Wages:")
        strData = setupline.Substring(40, 12) + "." + setupline.Substring(52, 2)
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

        ' Sets the XML item for the Taxable Wages 
        dataElement = Document.CreateElement("TaxableWages")
        dataElement.SetAttribute("Label", "Taxable Wages:")
        strData = setupline.Substring(54, 12) + "." + setupline.Substring(66, 2)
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

        'Sets up the XML item for Interest 
        dataElement = Document.CreateElement("Interest")
        dataElement.SetAttribute("Label", "Interest:")
        strData = setupline.Substring(111, 9) + "." + setupline.Substring(120, 2)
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

        ' Sets full the XML item for Penalty 
        dataElement = Document.CreateElement("Penalty")
        dataElement.SetAttribute("Label", "Penalty:")
        strData = setupline.Substring(122, 9) + "." + setupline.Substring(131, 2)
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

        'Sets up the XML item for Job Skills Interest 
        dataElement = Document.CreateElement("JobSkillsInterest")
        dataElement.SetAttribute("Label", "Job Skills Interest:")
        ' Job skills interest is appended before the fee even though its field sits later in the
        ' line.
        strData = setupline.Substring(163, 9) + "." + setupline.Substring(172, 2)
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

        'Sets up the XML item for Job Skills Fee 
        dataElement = Document.CreateElement("JobSkillsFee")
        dataElement.SetAttribute("Label", "Job Skills Fee:")
        strData = setupline.Substring(148, 9) + "." + setupline.Substring(157, 2)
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

        'Sets up the XML item for the Amount Remitted 
        dataElement = Document.CreateElement("AmountRemitted")
        dataElement.SetAttribute("Label", "Amount Remitted:")
        strData = setupline.Substring(174, 9) + "." + setupline.Substring(183, 2)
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

        intPosition = 10

        Return RecordElement

    End Function

    Private Function BuildFinalRecord(ByVal setupline As String) As Xml.XmlElement
        'No Data Required

        Dim intPosition As Integer
        Dim RecordElement As Xml.XmlElement = Document.CreateElement("Record")
        Dim dataElement As Xml.XmlElement = Document.CreateElement("RecordType")

        'Sets up the XML item for the Record Type (F) 
        dataElement.InnerText = "F"
        RecordElement.AppendChild(dataElement)

        'Sets the XML item to Required Amount = NO DATA 
        dataElement = Document.CreateElement("NoData")
        dataElement.SetAttribute("Label", "No Data Required, blank filled.")
        ' The F record shows whatever characters 10-36 hold, trimmed, so a blank-filled record
        ' gives an empty element. Lines shorter than 37 characters make Substring throw.
        dataElement.InnerText = setupline.Substring(10, 27).Trim()
        RecordElement.AppendChild(dataElement)

        intPosition = 1

        Return RecordElement

    End Function

    ''' <summary>
    ''' XmlNode.AppendChild moves a node that already has a parent. Appending the same page element
    ''' after every record therefore leaves one copy of it, moved to the end of the report data.
    ''' </summary>
    Private Sub AppendRecord(ByVal recordElement As Xml.XmlElement)
        'Builds the main elements in the XML
        _currentPageElement.AppendChild(recordElement)
        _reportDataElement.AppendChild(_currentPageElement)
    End Sub

End Class
End Namespace
