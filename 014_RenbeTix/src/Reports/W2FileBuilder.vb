' Turns a fixed-column text file of A, B, E, S, T and F lines into an XML report and displays it.
' Generate loads the document, and ReadRecords reads the file line by line, passing each
' recognised line to the builder chosen by its first character. AppendNodeToParent adds each
' returned Record element to the current page element. A running vertical position grows by a set
' number of body heights per record type, and StartPage3 starts a new page when the position
' passes Layout.BreakPosition. An exception while reading leaves ReadRecords after the file is
' closed.
Imports System.Xml
Namespace Reports
#Region " Class: W2FileBuilder "
''' <summary>
''' Reads Document, Layout, _reportDataElement and _currentPageElement, and calls LoadDocument,
''' StartPage3 and ShowDisplayWindow, all inherited from MagneticMediaJournalReport.
''' </summary>
Friend Class W2FileBuilder : Inherits MagneticMediaJournalReport

#Region " Properties "
    ' Local recordcount variable
    Private mintRecordCount As Integer = 0
    Private mblnHasData As Boolean = True
#End Region

#Region " Methods "

    ''' <summary>
    ''' ReadRecords passes a missing or unreadable file, or a record it cannot read, on to the
    ''' caller, so ShowDisplayWindow is not reached with part of the file. The report data element
    ''' is attached to the document only after every record has been appended to it.
    ''' </summary>
    Friend Sub Generate(ByVal xml As XmlDocument, ByVal strFileSpec As String)

        ' Load the report document
        LoadDocument(xml, strFileSpec)

        ' Read the data file, and populate the Document
        ReadRecords(strFileSpec)

        ' Append the report data node to the document
        Document.DocumentElement.AppendChild(_reportDataElement)

        ' Show the report
        ShowDisplayWindow(True)

    End Sub

    Friend Sub ReadRecords(ByVal strFileSpec As String)

        Dim intRecordCode As Integer
        Dim intPage As Integer = 1
        Dim nCount As Integer = 0

        Dim objReader As IO.StreamReader = Nothing
        Dim strLine As String
        Dim intStartYpos As Single
        Dim xmlNode As System.Xml.XmlElement = Nothing

        ' Each record advances the position by Layout.BodyHeight times its line count: A 7, B 5, E
        ' 6, S 6, T 11 and F 1. With a BodyHeight of 12, an A line moves it down 84.
        intStartYpos = Layout.StartPosition
        Try
            objReader = New System.IO.StreamReader(strFileSpec)
            ' Peek returns -1 once nothing is left, so the loop ends before ReadLine could return
            ' Nothing.
            Do While objReader.Peek() >= 0
                strLine = objReader.ReadLine()

                ' A line shorter than a field offset in a builder makes Substring throw, which ends
                ' reading and is passed on to the caller. Lines starting with any other character,
                ' and empty lines, add no height and no record.
                Select Case strLine.PadRight(1).Substring(0, 1)
                    Case "A"
                        xmlNode = BuildTransmitterRecord(strLine)
                        intRecordCode = 7
                        intStartYpos = intStartYpos + (Layout.BodyHeight * intRecordCode)
                    Case "B"
                        xmlNode = BuildSubmitterRecord4(strLine)
                        intRecordCode = 5
                        intStartYpos = intStartYpos + (Layout.BodyHeight * intRecordCode)
                    Case "E"
                        xmlNode = CreateNode_E(strLine)
                        intRecordCode = 6
                        intStartYpos = intStartYpos + (Layout.BodyHeight * intRecordCode)
                    Case "S"
                        xmlNode = CreateNode_S(strLine)
                        intRecordCode = 6
                        intStartYpos = intStartYpos + (Layout.BodyHeight * intRecordCode)
                    Case "T"
                        xmlNode = BuildTotalsRecord(strLine)
                        intRecordCode = 11
                        intStartYpos = intStartYpos + (Layout.BodyHeight * intRecordCode)
                    Case "F"
                        xmlNode = BuildEndOfFileRecord(strLine)
                        intRecordCode = 1
                        intStartYpos = intStartYpos + (Layout.BodyHeight * intRecordCode)
                    Case Else
                        ' With the node cleared, an unrecognised line appends nothing. Without
                        ' this, xmlNode would still hold the previous line's record.
                        xmlNode = Nothing
                End Select

                ' With StartPosition 40, BodyHeight 10 and BreakPosition 600, a T record that
                ' moves the position from 560 to 670 starts page 2 and sets the position to 40 +
                ' 110 = 150. The T record then opens the new page, because the append below runs
                ' after StartPage3.
                If intStartYpos > Layout.BreakPosition Then
                    intPage = intPage + 1
                    intStartYpos = Layout.StartPosition + (Layout.BodyHeight * intRecordCode)
                    StartPage3(intPage)
                End If
                ' Cleared so that a line matching no case adds zero height.
                intRecordCode = 0

                If xmlNode IsNot Nothing Then AppendNodeToParent(xmlNode)

            Loop
        Finally
            If objReader IsNot Nothing Then objReader.Close()
        End Try

        ' This is set once every line has been read, so it counts the pages started.
        LastPage2 = intPage

    End Sub

    ''' <summary>
    ''' Because AppendChild moves a node that already has a parent, re-appending the page element
    ''' after each record leaves a single page child at the end of _reportDataElement.
    ''' </summary>
    Private Sub AppendNodeToParent(ByVal xmlNode As System.Xml.XmlElement)

        _currentPageElement.AppendChild(xmlNode)
        _reportDataElement.AppendChild(_currentPageElement)

    End Sub

    ' This procedure reads the A record and builds its element, using the Record element as the parent node
    Protected Function BuildTransmitterRecord(ByVal strLine As String) As System.Xml.XmlElement
        ' The FEIN (columns 5-13), name (23-72) and address (73-112) are kept as read, with
        ' padding. City, state and zip are built as in CreateNode_E. The contact is in 163-192 and
        ' the telephone in 193-202, so an A line needs at least 203 characters.
        Dim nSize As Integer
        Dim strTemp As String

        ' Create the parent node Record
        Dim xmlParent As System.Xml.XmlElement = Document.CreateElement("Record")

        ' Create all the children stubs
        Dim xmlNode As System.Xml.XmlElement = Document.CreateElement("RecordType")
        xmlNode.InnerText = "A"
        xmlParent.AppendChild(xmlNode)

        xmlNode = Document.CreateElement("FEIN")
        xmlNode.SetAttribute("Label", "Federal EIN:")
        xmlNode.InnerText = strLine.Substring(5, 9)
        xmlParent.AppendChild(xmlNode)

        xmlNode = Document.CreateElement("TransmitterName")
        xmlNode.SetAttribute("Label", "Transmitter Name:")
        xmlNode.InnerText = strLine.Substring(23, 50)
        xmlParent.AppendChild(xmlNode)

        xmlNode = Document.CreateElement("Address")
        xmlNode.SetAttribute("Label", "Transmitter Address:")
        xmlNode.InnerText = strLine.Substring(73, 40)
        xmlParent.AppendChild(xmlNode)

        strTemp = strLine.Substring(113, 25).TrimEnd
        strTemp = strTemp & " / " & strLine.Substring(138, 2).TrimEnd
        strTemp = strTemp & " / " & strLine.Substring(153, 5).TrimEnd
        xmlNode = Document.CreateElement("CityStateZip")
        xmlNode.SetAttribute("Label", "City/State/Zip:")
        xmlNode.InnerText = strTemp
        xmlParent.AppendChild(xmlNode)

        xmlNode = Document.CreateElement("Contact")
        xmlNode.SetAttribute("Label", "Contact:")
        xmlNode.InnerText = strLine.Substring(163, 30)
        xmlParent.AppendChild(xmlNode)

        xmlNode = Document.CreateElement("Telephone")
        xmlNode.SetAttribute("Label", "Telephone:")
        strTemp = strLine.Substring(193, 10)
        ' Splits the ten characters 3-3-4, so "5551234567" becomes "(555) 123-4567". The
        ' characters are not checked as digits, so spaces pass through as read.
        strTemp = "(" & strTemp.Substring(0, 3) & ") " & strTemp.Substring(3, 3) & "-" & strTemp.Substring(6, 4)
        xmlNode.InnerText = strTemp
        xmlParent.AppendChild(xmlNode)


        nSize = 7

        BuildTransmitterRecord = xmlParent
    End Function

    ' This procedure reads the B record and builds its element, using the Record element as the parent node
    Protected Function BuildSubmitterRecord4(ByVal strLine As String) As System.Xml.XmlElement
        ' Every field here is trimmed of trailing spaces. The organization name is in columns
        ' 146-189, address in 190-224, city in 225-244, state in 245-246 and zip in 252-256, so a
        ' B line needs at least 257 characters.
        Dim nSize As Integer
        Dim strTemp As String

        ' Create the parent node Record
        Dim xmlParent As System.Xml.XmlElement = Document.CreateElement("Record")
        ' Create all the children stubs
        Dim xmlNode As System.Xml.XmlElement = Document.CreateElement("RecordType")
        xmlNode.InnerText = "B"
        xmlParent.AppendChild(xmlNode)

        xmlNode = Document.CreateElement("FEIN")
        xmlNode.SetAttribute("Label", "Federal EIN:")
        xmlNode.InnerText = strLine.Substring(5, 9).TrimEnd
        xmlParent.AppendChild(xmlNode)

        xmlNode = Document.CreateElement("OrganizationName")
        xmlNode.SetAttribute("Label", "Organization Name:")
        xmlNode.InnerText = strLine.Substring(146, 44).TrimEnd
        xmlParent.AppendChild(xmlNode)

        xmlNode = Document.CreateElement("Address")
        xmlNode.SetAttribute("Label", "Submitter Address:")
        xmlNode.InnerText = strLine.Substring(190, 35).TrimEnd
        xmlParent.AppendChild(xmlNode)

        strTemp = strLine.Substring(225, 20).TrimEnd
        strTemp = strTemp & " / " & strLine.Substring(245, 2).TrimEnd
        ' Columns 247-251, between the state and the zip, are not read.
        strTemp = strTemp & " / " & strLine.Substring(252, 5).TrimEnd
        xmlNode = Document.CreateElement("CityStateZip")
        xmlNode.SetAttribute("Label", "City/State/Zip:")
        xmlNode.InnerText = strTemp
        xmlParent.AppendChild(xmlNode)


        nSize = 5

        BuildSubmitterRecord4 = xmlParent
    End Function

    ' This procedure reads the E record and builds its element, using the Record element as the parent node
    Private Function CreateNode_E(ByVal strLine As String) As System.Xml.XmlElement
        ' FEIN, name, address and city/state/zip use the same columns as the A record. The account
        ' number comes from columns 172-186 and is trimmed, so an E line needs at least 187
        ' characters.
        Dim nSize As Integer
        Dim strTemp As String

        ' Create the parent node Record
        Dim xmlParent As System.Xml.XmlElement = Document.CreateElement("Record")

        ' Create all the children stubs
        Dim xmlNode As System.Xml.XmlElement = Document.CreateElement("RecordType")
        xmlNode.InnerText = "E"
        xmlParent.AppendChild(xmlNode)

        xmlNode = Document.CreateElement("FEIN")
        xmlNode.SetAttribute("Label", "Federal EIN:")
        xmlNode.InnerText = strLine.Substring(5, 9)
        xmlParent.AppendChild(xmlNode)

        xmlNode = Document.CreateElement("EmployerName")
        xmlNode.SetAttribute("Label", "Employer Name:")
        xmlNode.InnerText = strLine.Substring(23, 50)
        xmlParent.AppendChild(xmlNode)

        xmlNode = Document.CreateElement("EmployerAddress")
        xmlNode.SetAttribute("Label", "Address:")
        xmlNode.InnerText = strLine.Substring(73, 40)
        xmlParent.AppendChild(xmlNode)

        strTemp = strLine.Substring(113, 25).TrimEnd
        strTemp = strTemp & " / " & strLine.Substring(138, 2).TrimEnd
        strTemp = strTemp & " / " & strLine.Substring(153, 5).TrimEnd
        xmlNode = Document.CreateElement("CityStateZip")
        xmlNode.SetAttribute("Label", "City/State/Zip:")
        xmlNode.InnerText = strTemp
        xmlParent.AppendChild(xmlNode)

        xmlNode = Document.CreateElement("UIAccountNum")
        xmlNode.SetAttribute("Label", "UI Account #:")
        xmlNode.InnerText = strLine.Substring(172, 15).TrimEnd
        xmlParent.AppendChild(xmlNode)

        nSize = 6

        CreateNode_E = xmlParent
    End Function

    ' This procedure reads the S record and builds its element, using the Record element as the parent node
    Private Function CreateNode_S(ByVal strLine As String) As System.Xml.XmlElement
        ' The SSN in columns 1-9 is kept as read, spaces included. Three amounts of twelve dollar
        ' digits and two cents follow, ending at column 104, so an S line needs at least 105
        ' characters.
        Dim nSize, nI, nJ, nK As Integer
        Dim strTemp As String

        ' Create the parent node Record
        Dim xmlParent As System.Xml.XmlElement = Document.CreateElement("Record")

        ' Create all the children stubs
        Dim xmlNode As System.Xml.XmlElement = Document.CreateElement("RecordType")
        xmlNode.InnerText = "S"
        xmlParent.AppendChild(xmlNode)

        xmlNode = Document.CreateElement("SSN")
        xmlNode.SetAttribute("Label", "SSAN:")
        xmlNode.InnerText = strLine.Substring(1, 9)
        xmlParent.AppendChild(xmlNode)

        xmlNode = Document.CreateElement("EmployeeName")
        xmlNode.SetAttribute("Label", "Employee Name:")
        ' Last name, first name and initial are joined with single spaces and no comma, so "DOE",
        ' "JANE" and "A" give "DOE JANE A". The first name ends at column 40, so column 41 is not
        ' read.
        xmlNode.InnerText = strLine.Substring(10, 20).Trim & " " & strLine.Substring(30, 11).Trim & " " & strLine.Substring(42, 1).Trim
        xmlParent.AppendChild(xmlNode)

        xmlNode = Document.CreateElement("GrossWages")
        xmlNode.SetAttribute("Label", "Gross Wages:")
        ' Amounts are whole digits followed by two implied cent digits. The loop strips leading
        ' zeros up to the first other character, so "000000012345" and "67" give "12345.67". An
        ' all-zero amount stops at the decimal point as ".00" and is rewritten to "0.00", and
        ' ".50" to "0.50". A leading space stops the stripping at once.
        strTemp = strLine.Substring(63, 12) & "." & strLine.Substring(75, 2)
        For nI = 0 To strTemp.Length - 1
            If strTemp.Substring(nI, 1) <> "0" Then
                strTemp = strTemp.Remove(0, nI)
                Exit For
            End If
        Next
        If strTemp.StartsWith(".") Then
            strTemp = "0" & strTemp
        End If
        xmlNode.InnerText = strTemp
        xmlParent.AppendChild(xmlNode)

        xmlNode = Document.CreateElement("ExcessWages")
        xmlNode.SetAttribute("Label", "Excess Wages:")
        ' Excess wages are in columns 77-88 with cents in 89-90, and are stripped the same way as
        ' gross wages.
        strTemp = strLine.Substring(77, 12) & "." & strLine.Substring(89, 2)
        For nJ = 0 To strTemp.Length - 1
            If strTemp.Substring(nJ, 1) <> "0" Then
                strTemp = strTemp.Remove(0, nJ)
                Exit For
            End If
        Next
        If strTemp.StartsWith(".") Then
            strTemp = "0" & strTemp
        End If
        xmlNode.InnerText = strTemp
        xmlParent.AppendChild(xmlNode)

        xmlNode = Document.CreateElement("TaxableWages")
        xmlNode.SetAttribute("Label", "Taxable Wages:")
        ' Taxable wages are in columns 91-102 with cents in 103-104.
        strTemp = strLine.Substring(91, 12) & "." & strLine.Substring(103, 2)
        For nK = 0 To strTemp.Length - 1
            If strTemp.Substring(nK, 1) <> "0" Then
                strTemp = strTemp.Remove(0, nK)
                Exit For
            End If
        Next
        If strTemp.StartsWith(".") Then
            strTemp = "0" & strTemp
        End If
        xmlNode.InnerText = strTemp
        xmlParent.AppendChild(xmlNode)

        nSize = 6

        CreateNode_S = xmlParent
    End Function

    ' This procedure reads the T record and builds its element, using the Record element as the parent node
    Protected Function BuildTotalsRecord(ByVal strLine As String) As System.Xml.XmlElement
        ' Reads an employee count and nine amounts of different widths. Gross, excess and taxable
        ' wages have twelve dollar digits, tax due has eleven and the rest have nine. A T line
        ' must reach column 185.
        Dim nSize, nI, nJ, nK, nL, nM, nOS, nAD, nIN, nP, nC As Integer
        Dim strTemp As String
        Dim xmlParent As System.Xml.XmlElement
        Dim xmlNode As System.Xml.XmlElement

        ' Create the parent node Record
        xmlParent = Document.CreateElement("Record")

        ' Create all the children stubs
        xmlNode = Document.CreateElement("RecordType")
        xmlNode.InnerText = "T"
        xmlParent.AppendChild(xmlNode)

        xmlNode = Document.CreateElement("TotEmployees")
        xmlNode.SetAttribute("Label", "Total Employees:")
        ' The count has no decimal point, so "0000042" becomes "42", while "0000000" has no other
        ' character and is left as read.
        strTemp = strLine.Substring(1, 7)
        For nI = 0 To strTemp.Length - 1
            If strTemp.Substring(nI, 1) <> "0" Then
                strTemp = strTemp.Remove(0, nI)
                Exit For
            End If
        Next
        xmlNode.InnerText = strTemp
        xmlParent.AppendChild(xmlNode)

        xmlNode = Document.CreateElement("GrossWages")
        xmlNode.SetAttribute("Label", "Gross Wages:")
        ' Gross wages are in columns 26-37 with cents in 38-39. Columns 8-25 are not read.
        strTemp = strLine.Substring(26, 12) & "." & strLine.Substring(38, 2)
        For nJ = 0 To strTemp.Length - 1
            If strTemp.Substring(nJ, 1) <> "0" Then
                strTemp = strTemp.Remove(0, nJ)
                Exit For
            End If
        Next
        If strTemp.StartsWith(".") Then
            strTemp = "0" & strTemp
        End If
        xmlNode.InnerText = strTemp
        xmlParent.AppendChild(xmlNode)

        xmlNode = Document.CreateElement("ExcessWages")
        xmlNode.SetAttribute("Label", "Excess Wages:")
        strTemp = strLine.Substring(40, 12) & "." & strLine.Substring(52, 2)
        For nK = 0 To strTemp.Length - 1
            If strTemp.Substring(nK, 1) <> "0" Then
                strTemp = strTemp.Remove(0, nK)
                Exit For
            End If
        Next
        If strTemp.StartsWith(".") Then
            strTemp = "0" & strTemp
        End If
        xmlNode.InnerText = strTemp
        xmlParent.AppendChild(xmlNode)

        xmlNode = Document.CreateElement("TaxableWages")
        xmlNode.SetAttribute("Label", "Taxable Wages:")
        strTemp = strLine.Substring(54, 12) & "." & strLine.Substring(66, 2)
        For nL = 0 To strTemp.Length - 1
            If strTemp.Substring(nL, 1) <> "0" Then
                strTemp = strTemp.Remove(0, nL)
                Exit For
            End If
        Next
        If strTemp.StartsWith(".") Then
            strTemp = "0" & strTemp
        End If
        xmlNode.InnerText = strTemp
        xmlParent.AppendChild(xmlNode)

        xmlNode = Document.CreateElement("TaxDue")
        xmlNode.SetAttribute("Label", "Taxes Due:")
        ' Tax due has eleven dollar digits in columns 87-97, with cents in 98-99. Columns 68-86
        ' are not read.
        strTemp = strLine.Substring(87, 11) & "." & strLine.Substring(98, 2)
        For nM = 0 To strTemp.Length - 1
            If strTemp.Substring(nM, 1) <> "0" Then
                strTemp = strTemp.Remove(0, nM)
                Exit For
            End If
        Next
        If strTemp.StartsWith(".") Then
            strTemp = "0" & strTemp
        End If
        xmlNode.InnerText = strTemp
        xmlParent.AppendChild(xmlNode)

        xmlNode = Document.CreateElement("PreviousQtrAdjustment")
        xmlNode.SetAttribute("Label", "Adjustment:")
        ' The adjustment, interest, penalty and credit each take nine dollar digits and two cents,
        ' in consecutive 11-column slots from column 100 to 143.
        strTemp = strLine.Substring(100, 9) & "." & strLine.Substring(109, 2)
        For nOS = 0 To strTemp.Length - 1
            If strTemp.Substring(nOS, 1) <> "0" Then
                strTemp = strTemp.Remove(0, nOS)
                Exit For
            End If
        Next
        If strTemp.StartsWith(".") Then
            strTemp = "0" & strTemp
        End If
        xmlNode.InnerText = strTemp
        xmlParent.AppendChild(xmlNode)

        xmlNode = Document.CreateElement("Interest")
        xmlNode.SetAttribute("Label", "Interest:")
        strTemp = strLine.Substring(111, 9) & "." & strLine.Substring(120, 2)
        For nAD = 0 To strTemp.Length - 1
            If strTemp.Substring(nAD, 1) <> "0" Then
                strTemp = strTemp.Remove(0, nAD)
                Exit For
            End If
        Next
        If strTemp.StartsWith(".") Then
            strTemp = "0" & strTemp
        End If
        xmlNode.InnerText = strTemp
        xmlParent.AppendChild(xmlNode)

        xmlNode = Document.CreateElement("Penalty")
        xmlNode.SetAttribute("Label", "Penalty:")
        strTemp = strLine.Substring(122, 9) & "." & strLine.Substring(131, 2)
        For nIN = 0 To strTemp.Length - 1
            If strTemp.Substring(nIN, 1) <> "0" Then
                strTemp = strTemp.Remove(0, nIN)
                Exit For
            End If
        Next
        If strTemp.StartsWith(".") Then
            strTemp = "0" & strTemp
        End If
        xmlNode.InnerText = strTemp
        xmlParent.AppendChild(xmlNode)

        xmlNode = Document.CreateElement("Credit")
        xmlNode.SetAttribute("Label", "Credit/Overpayment:")
        strTemp = strLine.Substring(133, 9) & "." & strLine.Substring(142, 2)
        For nP = 0 To strTemp.Length - 1
            If strTemp.Substring(nP, 1) <> "0" Then
                strTemp = strTemp.Remove(0, nP)
                Exit For
            End If
        Next
        If strTemp.StartsWith(".") Then
            strTemp = "0" & strTemp
        End If
        xmlNode.InnerText = strTemp
        xmlParent.AppendChild(xmlNode)

        xmlNode = Document.CreateElement("TotalDue")
        xmlNode.SetAttribute("Label", "Total Due:")
        ' Total due is read from columns 174-182 and 183-184, after the unread columns 144-173.
        ' This field sets the 185-character minimum.
        strTemp = strLine.Substring(174, 9) & "." & strLine.Substring(183, 2)
        For nC = 0 To strTemp.Length - 1
            If strTemp.Substring(nC, 1) <> "0" Then
                strTemp = strTemp.Remove(0, nC)
                Exit For
            End If
        Next
        If strTemp.StartsWith(".") Then
            strTemp = "0" & strTemp
        End If
        xmlNode.InnerText = strTemp
        xmlParent.AppendChild(xmlNode)

        nSize = 11

        BuildTotalsRecord = xmlParent
    End Function


    ' This procedure reads the F record and builds its element, using the Record element as the parent node
    Protected Function BuildEndOfFileRecord(ByVal strLine As String) As System.Xml.XmlElement
        ' Reads nothing from the line, so any line starting with F succeeds, even a single
        ' character. The type letter is held in a child named Record rather than RecordType, and
        ' the second child has only a Label attribute and no text.
        Dim nSize As Integer

        ' Create the parent node Record
        Dim xmlParent As System.Xml.XmlElement = Document.CreateElement("Record")
        ' Create all the children stubs
        Dim xmlNode As System.Xml.XmlElement = Document.CreateElement("Record")
        xmlNode.InnerText = "F"
        xmlParent.AppendChild(xmlNode)

        xmlNode = Document.CreateElement("Record")
        xmlNode.SetAttribute("Label", "No Entries Required")
        xmlParent.AppendChild(xmlNode)


        nSize = 1

        BuildEndOfFileRecord = xmlParent
    End Function

#End Region

End Class
#End Region


End Namespace
