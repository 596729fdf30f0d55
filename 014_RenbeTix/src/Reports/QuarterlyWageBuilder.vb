' Turns a fixed-column text file of N, E and S lines into an XML report and displays it. Generate
' loads the report document, then ReadRecords reads the file line by line. Each recognised line is
' built into a Record element by CreateNode_N, CreateNode_E or CreateNode_S and added to the
' current page element through AppendNodeToParent. ReadRecords also keeps a running vertical
' position, advanced by a fixed number of body heights per record type, and calls StartPage3 when
' that position passes Layout.BreakPosition. After reading finishes, the report data element is
' attached to the document root and the window is shown.
Imports System.Xml

Namespace Reports

#Region " Quarterly Wage Class "
''' <summary>
''' Uses Document, Layout, _reportDataElement, _currentPageElement, StartPage3 and LastPage2, which
''' are inherited from MagneticMediaJournalReport rather than declared here.
''' </summary>
Friend Class QuarterlyWageBuilder : Inherits MagneticMediaJournalReport

#Region " Properties "

    ' Local recordcount variable
    Private mintRecordCount As Integer = 0

    ' Flag to check for data
    Private mblnHasData As Boolean = True
#End Region

#Region " Methods "

    ''' <summary>
    ''' Records are appended to _reportDataElement while it is still detached, and it joins the
    ''' document root only after ReadRecords returns. ReadRecords swallows read errors, so the
    ''' window is shown even when the file was read only in part.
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

    ''' <summary>
    ''' A line must reach the furthest column its type reads: 61 characters for N, 203 for E and 77
    ''' for S. A shorter line throws, and the empty Catch ends reading with the records appended
    ''' so far. An empty line is passed over.
    ''' </summary>
    Friend Sub ReadRecords(ByVal strFileSpec As String)

        Dim intRecordCode As Integer
        Dim intPage As Integer = 1
        Dim nCount As Integer = 0

        Dim objReader As IO.StreamReader = Nothing
        Dim strLine As String
        Dim intStartYpos As Single
        Dim xmlNode As System.Xml.XmlElement = Nothing

        ' The position starts at the top of the body area. Each record then adds BodyHeight times
        ' its line count: 8 for N, 5 for E and 4 for S.
        intStartYpos = Layout.StartPosition
        Try

            objReader = New System.IO.StreamReader(strFileSpec)

            ' Peek returns -1 once the stream has no more characters, so ReadLine is not called
            ' past the last line and strLine is never Nothing inside the loop.
            Do While objReader.Peek() >= 0
                strLine = objReader.ReadLine()

                ' PadRight(1) turns an empty line into one space, so Substring(0, 1) always has a
                ' character to take.
                Select Case strLine.PadRight(1).Substring(0, 1)
                    Case "N"
                        xmlNode = CreateNode_N(strLine)
                        intRecordCode = 8
                        intStartYpos = intStartYpos + (Layout.BodyHeight * intRecordCode)
                    Case "E"
                        xmlNode = CreateNode_E(strLine)
                        intRecordCode = 5
                        intStartYpos = intStartYpos + (Layout.BodyHeight * intRecordCode)
                    Case "S"
                        xmlNode = CreateNode_S(strLine)
                        intRecordCode = 4
                        intStartYpos = intStartYpos + (Layout.BodyHeight * intRecordCode)
                End Select

                ' The break test runs after the height is added but before the node is appended,
                ' so a record that crosses BreakPosition is appended after StartPage3 and counts
                ' as the first record of the new page. With StartPosition 50, BodyHeight 10 and
                ' BreakPosition 700, an N record that takes the position from 680 to 760 makes the
                ' page 2 and resets the position to 50 + 80 = 130.
                If intStartYpos > Layout.BreakPosition Then
                    intPage = intPage + 1
                    intStartYpos = Layout.StartPosition + (Layout.BodyHeight * intRecordCode)
                    StartPage3(intPage)
                End If
                ' Cleared so that a line matching no case does not add the previous record's
                ' height again.
                intRecordCode = 0

                If xmlNode IsNot Nothing Then AppendNodeToParent(xmlNode)

            Loop
        Catch ex As Exception

        Finally
            If objReader IsNot Nothing Then objReader.Close()
        End Try

        ' This runs after the Try block, so it is written even when an exception ended reading
        ' early. It holds the number of the last page started.
        LastPage2 = intPage
    End Sub


    ''' <summary>
    ''' The account number in columns 1-7 is kept as read. Columns 8-12 are not read. Three monthly
    ''' counts follow in five-character slices from column 13 to 27, then three amounts of nine
    ''' dollar digits plus two cent digits.
    ''' </summary>
    Private Function CreateNode_N(ByVal strLine As String) As System.Xml.XmlElement

        Dim nSize As Integer
        Dim strTemp As String
        Dim xmlParent As System.Xml.XmlElement
        Dim xmlNode As System.Xml.XmlElement
        Dim nI, nJ, nK, nL, nM, nN As Integer


        ' Create the parent node Record
        xmlParent = Document.CreateElement("Record")

        xmlNode = Document.CreateElement("RecordType")
        xmlNode.InnerText = "N"
        xmlParent.AppendChild(xmlNode)

        xmlNode = Document.CreateElement("EmployerAccountNumber")
        xmlNode.SetAttribute("Label", "Account Number:")
        xmlNode.InnerText = strLine.Substring(1, 7)
        xmlParent.AppendChild(xmlNode)

        xmlNode = Document.CreateElement("Month1")
        xmlNode.SetAttribute("Label", "Month 1:")
        strTemp = strLine.Substring(13, 5)
        ' The loop finds the first character that is not "0" and removes everything before it, so
        ' "00120" becomes "120". Five zeros contain no other character, so the loop runs to its
        ' end and the text stays "00000".
        For nI = 0 To strTemp.Length - 1
            If strTemp.Substring(nI, 1) <> "0" Then
                strTemp = strTemp.Remove(0, nI)
                Exit For
            End If
        Next
        xmlNode.InnerText = strTemp
        xmlParent.AppendChild(xmlNode)

        xmlNode = Document.CreateElement("Month2")
        xmlNode.SetAttribute("Label", "Month 2:")
        strTemp = strLine.Substring(18, 5)

        For nJ = 0 To strTemp.Length - 1
            If strTemp.Substring(nJ, 1) <> "0" Then
                strTemp = strTemp.Remove(0, nJ)
                Exit For
            End If
        Next
        xmlNode.InnerText = strTemp
        xmlParent.AppendChild(xmlNode)

        xmlNode = Document.CreateElement("Month3")
        xmlNode.SetAttribute("Label", "Month 3:")
        strTemp = strLine.Substring(23, 5)
        For nK = 0 To strTemp.Length - 1
            If strTemp.Substring(nK, 1) <> "0" Then
                strTemp = strTemp.Remove(0, nK)
                Exit For
            End If
        Next
        xmlNode.InnerText = strTemp
        xmlParent.AppendChild(xmlNode)

        xmlNode = Document.CreateElement("TotWages")
        xmlNode.SetAttribute("Label", "Total Wages:")
        ' Whole dollars are columns 28-36 and cents 37-38, so "000123456" and "78" give
        ' "123456.78". An amount under a dollar strips to "." and its cents and gets a leading
        ' 0, so an all-zero amount becomes "0.00".
        strTemp = strLine.Substring(28, 9) & "." & strLine.Substring(37, 2)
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

        xmlNode = Document.CreateElement("ExcessWages")
        xmlNode.SetAttribute("Label", "Excess Wages:")
        strTemp = strLine.Substring(39, 9) & "." & strLine.Substring(48, 2)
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

        xmlNode = Document.CreateElement("TaxableWages")
        xmlNode.SetAttribute("Label", "Taxable Wages:")
        ' Dollars are in columns 50-58 and cents in 59-60. This last field sets the 61-character
        ' minimum for an N line.
        strTemp = strLine.Substring(50, 9) & "." & strLine.Substring(59, 2)
        For nN = 0 To strTemp.Length - 1
            If strTemp.Substring(nN, 1) <> "0" Then
                strTemp = strTemp.Remove(0, nN)
                Exit For
            End If
        Next
        If strTemp.StartsWith(".") Then
            strTemp = "0" & strTemp
        End If
        xmlNode.InnerText = strTemp
        xmlParent.AppendChild(xmlNode)

        nSize = 8

        CreateNode_N = xmlParent
    End Function

    ''' <summary>
    ''' The employer name (columns 23-72) and address (73-112) keep their trailing padding. The
    ''' state control number comes from columns 196-202 and is trimmed.
    ''' </summary>
    Private Function CreateNode_E(ByVal strLine As String) As System.Xml.XmlElement
        Dim nSize As Integer
        Dim strTemp As String
        Dim xmlParent As System.Xml.XmlElement
        Dim xmlNode As System.Xml.XmlElement

        ' Create the parent node Record
        xmlParent = Document.CreateElement("Record")

        xmlNode = Document.CreateElement("RecordType")
        xmlNode.InnerText = "E"
        xmlParent.AppendChild(xmlNode)

        xmlNode = Document.CreateElement("EmployerName")
        xmlNode.SetAttribute("Label", "Employer Name:")
        xmlNode.InnerText = strLine.Substring(23, 50)
        xmlParent.AppendChild(xmlNode)

        xmlNode = Document.CreateElement("EmployerAddress")
        xmlNode.SetAttribute("Label", "Address:")
        xmlNode.InnerText = strLine.Substring(73, 40)
        xmlParent.AppendChild(xmlNode)

        ' City, state and zip are each trimmed and joined with " / ", so "ANYTOWN" padded to 25
        ' characters, "ST" and "12345" give "ANYTOWN / ST / 12345". Columns 140-152 are not read.
        strTemp = strLine.Substring(113, 25).TrimEnd
        strTemp = strTemp & " / " & strLine.Substring(138, 2).TrimEnd
        strTemp = strTemp & " / " & strLine.Substring(153, 5).TrimEnd
        xmlNode = Document.CreateElement("CityStateZip")
        xmlNode.SetAttribute("Label", "City/State/Zip:")
        xmlNode.InnerText = strTemp
        xmlParent.AppendChild(xmlNode)

        xmlNode = Document.CreateElement("StateControlNumber")
        xmlNode.SetAttribute("Label", "State Control #:")
        xmlNode.InnerText = strLine.Substring(196, 7).TrimEnd
        xmlParent.AppendChild(xmlNode)

        nSize = 5

        CreateNode_E = xmlParent
    End Function


    Private Function CreateNode_S(ByVal strLine As String) As System.Xml.XmlElement
        Dim nSize As Integer
        Dim strTemp As String
        Dim xmlParent As System.Xml.XmlElement
        Dim xmlNode As System.Xml.XmlElement
        Dim nI As Integer

        ' Create the parent node Record
        xmlParent = Document.CreateElement("Record")

        xmlNode = Document.CreateElement("RecordType")
        xmlNode.InnerText = "S"
        xmlParent.AppendChild(xmlNode)

        xmlNode = Document.CreateElement("EmployeeName")
        xmlNode.SetAttribute("Label", "Employee Name:")
        ' The last name (columns 10-29), first name (30-41) and initial (42) are each trimmed,
        ' giving "DOE, JANE A". A blank initial leaves a trailing space: "DOE, JANE ".
        xmlNode.InnerText = strLine.Substring(10, 20).Trim & ", " & strLine.Substring(30, 12).Trim & " " & strLine.Substring(42, 1).Trim
        xmlParent.AppendChild(xmlNode)

        xmlNode = Document.CreateElement("SSN")
        xmlNode.SetAttribute("Label", "SSAN:")
        ' The nine SSN characters are kept as read apart from trailing spaces, and no dashes are
        ' added.
        strTemp = strLine.Substring(1, 9).TrimEnd
        xmlNode.InnerText = strTemp
        xmlParent.AppendChild(xmlNode)

        xmlNode = Document.CreateElement("GrossWages")
        xmlNode.SetAttribute("Label", "Gross Wages:")
        ' Dollars are twelve digits in columns 63-74 and cents are in 75-76, so "000000000005" and
        ' "25" strip to "5.25".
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

        nSize = 4

        CreateNode_S = xmlParent
    End Function

    ''' <summary>
    ''' XmlNode.AppendChild first removes a node from its current parent. Appending
    ''' _currentPageElement after every record therefore keeps it as a single child of
    ''' _reportDataElement, moved to the end, rather than adding copies.
    ''' </summary>
    Private Sub AppendNodeToParent(ByVal xmlNode As System.Xml.XmlElement)

        _currentPageElement.AppendChild(xmlNode)
        _reportDataElement.AppendChild(_currentPageElement)

    End Sub

#End Region

End Class
#End Region


End Namespace
