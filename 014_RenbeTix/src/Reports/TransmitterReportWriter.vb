' Builds an XML report from a fixed-width text file whose lines are tagged by a first character of
' A, B, E, S, T or F. Each tagged line becomes a Record element holding a RecordType and labelled
' field elements cut from fixed column offsets, with money fields rewritten as decimals without
' leading zeros. ReadTransmitterRecordFile keeps a running vertical position in Layout units to
' decide when StartPage3 begins a new page. AddW2Record files each record under
' _currentPageElement inside _reportDataElement. GenerateDocument calls LoadDocument, then the
' read, and only then attaches the report data to the document root and shows the display window.
Namespace Reports
Friend Class TransmitterReportWriter
    Inherits MagneticMediaJournalReport
    Dim mGrandTotalRecord As Integer = 0
    Dim mRunAsNew As Boolean = True

    Friend Sub GenerateDocument(ByVal aDoc As System.Xml.XmlDocument, ByVal sFile As String)

        ' LoadDocument gets the same document and file before any record is built. If the read
        ' throws, the attach and ShowDisplayWindow calls below are never reached.
        LoadDocument(aDoc, sFile)
        ReadTransmitterRecordFile(sFile)
        Document.DocumentElement.AppendChild(_reportDataElement)

        Call ShowDisplayWindow(True)
    End Sub

    ''' <summary>
    ''' Reads line by line until Peek returns -1 at the end of the stream. Any exception, such as
    ''' one from a line too short for its Substring offsets or a file that can't be opened, ends the
    ''' read and is passed on to the caller once the file is closed, so no partial report is shown.
    ''' </summary>
    Friend Sub ReadTransmitterRecordFile(ByVal sFile As String)
        Dim RecCtr As Integer
        Dim iPage As Integer = 1
        Dim lTotalLines As Integer = 0

        Dim objFile As System.IO.StreamReader = Nothing
        Dim strRecord As String
        Dim objRec As System.Xml.XmlElement = Nothing

        'PAGE BREAK INFO
        Dim curJobY As Single = Layout.StartPosition
        Try
            objFile = New System.IO.StreamReader(sFile)
            Do While objFile.Peek() >= 0
                strRecord = objFile.ReadLine()
                ' PadRight(1) gives an empty line a single space so Substring(0, 1) can't throw on
                ' it.
                Select Case strRecord.PadRight(1).Substring(0, 1)
                    Case "A"
                        objRec = BuildSubmitterRecord(strRecord)
                        ' RecCtr is the number of body heights each record type reserves. For E,
                        ' S, T and F it equals the number of labelled fields their builders add
                        ' (7, 5, 10 and 5). With a BodyHeight of 12, for example, a T record moves
                        ' curJobY down by 120.
                        RecCtr = 6
                        curJobY = curJobY + (Layout.BodyHeight * RecCtr)
                    Case "B"
                        objRec = BuildOrganizationRecord(strRecord)
                        RecCtr = 5
                        curJobY = curJobY + (Layout.BodyHeight * RecCtr)
                    Case "E"
                        objRec = CreateRecord_E(strRecord)
                        RecCtr = 7
                        curJobY = curJobY + (Layout.BodyHeight * RecCtr)
                    Case "S"
                        objRec = CreateRecord_S(strRecord)
                        RecCtr = 5
                        curJobY = curJobY + (Layout.BodyHeight * RecCtr)
                    Case "T"
                        objRec = CreateTotalRecord(strRecord)
                        RecCtr = 10
                        curJobY = curJobY + (Layout.BodyHeight * RecCtr)
                    Case "F"
                        objRec = CreateFinalRecord(strRecord)
                        RecCtr = 5
                        curJobY = curJobY + (Layout.BodyHeight * RecCtr)
                End Select

                'CHECK WHETHER NEW PAGE
                If curJobY > Layout.BreakPosition - 75 Then
                    iPage = iPage + 1
                    curJobY = Layout.StartPosition + (Layout.BodyHeight * RecCtr)
                    'FORCE NEW PAGE TO BE SHOWN
                    StartPage3(iPage)
                End If
                RecCtr = 0

                ' objRec stays Nothing only until the first tagged line is read, so untagged lines
                ' at the head of the file add nothing.
                If objRec IsNot Nothing Then AddW2Record(objRec)
            Loop

        Finally
            ' The Nothing check covers a reader whose constructor failed to open the file.
            If objFile IsNot Nothing Then objFile.Close()
        End Try
        ' Set after the Try, once every line has been read.
        LastPage2 = iPage
    End Sub
    ''' <summary>
    ''' AppendChild moves a node that is already in the tree instead of copying it. Re-appending
    ''' _currentPageElement for each record therefore leaves one copy of it at the end of
    ''' _reportDataElement.
    ''' </summary>
    Private Sub AddW2Record(ByVal rec As System.Xml.XmlElement)
        _currentPageElement.AppendChild(rec)
        _reportDataElement.AppendChild(_currentPageElement)
    End Sub

    ''' <summary>
    ''' Cuts an A-type line. Offsets are zero-based, so each trailing note is the column span; for
    ''' example, Substring(14, 4) covers 14-17. The line needs at least 203 characters or Substring
    ''' throws. Name, address and contact are stored untrimmed, trailing spaces included.
    ''' </summary>
    Protected Function CreateTransmitterRecord(ByVal lrec As String) As System.Xml.XmlElement
        Dim iPosition As Integer
        Dim sTemp As String

        Dim objRec As System.Xml.XmlElement = Document.CreateElement("Record")
        Dim objData As System.Xml.XmlElement = Document.CreateElement("RecordType")
        objData.InnerText = "A"
        objRec.AppendChild(objData)

        objData = Document.CreateElement("Year")
        objData.SetAttribute("Label", "Year:") '1-4
        objData.InnerText = lrec.Substring(1, 4)
        objRec.AppendChild(objData)

        objData = Document.CreateElement("FEIN")
        objData.SetAttribute("Label", "Federal EIN:") '5-13
        objData.InnerText = lrec.Substring(5, 9)
        objRec.AppendChild(objData)

        objData = Document.CreateElement("TaxCode")
        objData.SetAttribute("Label", "Taxing Code:") '14-17
        objData.InnerText = lrec.Substring(14, 4)
        objRec.AppendChild(objData)

        objData = Document.CreateElement("TransmitterName")
        objData.SetAttribute("Label", "Transmitter Name:") '23-72
        objData.InnerText = lrec.Substring(23, 50)
        objRec.AppendChild(objData)

        objData = Document.CreateElement("Address")
        objData.SetAttribute("Label", "Transmitter Address:") '73-112
        objData.InnerText = lrec.Substring(73, 40)
        objRec.AppendChild(objData)

        ' City, state and ZIP are each trimmed at the end and joined with " / ". A padded city, a
        ' two-letter state and a five-digit ZIP give, for example, Anytown / NY / 12345.
        sTemp = lrec.Substring(113, 25).TrimEnd
        sTemp &= " / " & lrec.Substring(138, 2).TrimEnd
        sTemp &= " / " & lrec.Substring(153, 5).TrimEnd
        objData = Document.CreateElement("CityStateZip")
        objData.SetAttribute("Label", "City/State/Zip:") '113-157
        objData.InnerText = sTemp
        objRec.AppendChild(objData)

        objData = Document.CreateElement("Contact")
        objData.SetAttribute("Label", "Contact:") '163-192
        objData.InnerText = lrec.Substring(163, 30)
        objRec.AppendChild(objData)

        objData = Document.CreateElement("Telephone")
        objData.SetAttribute("Label", "Telephone:") '193-202
        ' The ten characters are split 3-3-4, so 5551234567 becomes (555) 123-4567. The characters
        ' are only placed, not checked as digits.
        sTemp = lrec.Substring(193, 10)
        sTemp = "(" & sTemp.Substring(0, 3) & ") " & sTemp.Substring(3, 3) & "-" & sTemp.Substring(6, 4)
        objData.InnerText = sTemp
        objRec.AppendChild(objData)

        iPosition = 6

        Return objRec
    End Function

    ''' <summary>
    ''' Uses zero-based offsets like the A record, and a line needs at least 178 characters. City,
    ''' state and ZIP are built the same way as in the A record. The employment type is the single
    ''' character at 159, and the account number is trimmed at the end.
    ''' </summary>
    Private Function CreateRecord_E(ByVal lrec As String) As System.Xml.XmlElement
        Dim iPosition As Integer
        Dim sTemp As String

        Dim objRec As System.Xml.XmlElement = Document.CreateElement("Record")
        Dim objData As System.Xml.XmlElement = Document.CreateElement("RecordType")
        objData.InnerText = "E"
        objRec.AppendChild(objData)

        objData = Document.CreateElement("Year")
        objData.SetAttribute("Label", "Year:") '1-4
        objData.InnerText = lrec.Substring(1, 4)
        objRec.AppendChild(objData)

        objData = Document.CreateElement("FEIN")
        objData.SetAttribute("Label", "Federal EIN:") '5-13
        objData.InnerText = lrec.Substring(5, 9)
        objRec.AppendChild(objData)

        objData = Document.CreateElement("EmployerName")
        objData.SetAttribute("Label", "Employer Name:") '23-72
        objData.InnerText = lrec.Substring(23, 50)
        objRec.AppendChild(objData)

        objData = Document.CreateElement("EmployerAddress")
        objData.SetAttribute("Label", "Address:") '73-112
        objData.InnerText = lrec.Substring(73, 40)
        objRec.AppendChild(objData)

        sTemp = lrec.Substring(113, 25).TrimEnd
        sTemp &= " / " & lrec.Substring(138, 2).TrimEnd
        sTemp &= " / " & lrec.Substring(153, 5).TrimEnd
        objData = Document.CreateElement("CityStateZip")
        objData.SetAttribute("Label", "City/State/Zip:") '113-157
        objData.InnerText = sTemp
        objRec.AppendChild(objData)

        objData = Document.CreateElement("EmploymentType")
        objData.SetAttribute("Label", "Employment Type:") '159-159
        objData.InnerText = lrec.Substring(159, 1)
        objRec.AppendChild(objData)

        objData = Document.CreateElement("UIAccountNum")
        objData.SetAttribute("Label", "UI Account #:") '172-177
        objData.InnerText = lrec.Substring(172, 6).TrimEnd
        objRec.AppendChild(objData)

        iPosition = 7

        Return objRec
    End Function

    ''' <summary>
    ''' A line needs at least 105 characters. The SSN keeps its nine raw characters. The name joins
    ''' 20 characters at 10, 11 at 30 and one at 42, each trimmed and separated by a space.
    ''' </summary>
    Private Function CreateRecord_S(ByVal lrec As String) As System.Xml.XmlElement
        Dim iPosition, PaddedLeft, PaddedRight, PaddedCents As Integer
        Dim sTemp As String

        Dim objRec As System.Xml.XmlElement = Document.CreateElement("Record")
        Dim objData As System.Xml.XmlElement = Document.CreateElement("RecordType")
        objData.InnerText = "S"
        objRec.AppendChild(objData)

        objData = Document.CreateElement("SSN")
        objData.SetAttribute("Label", "SSAN:") '1-9
        objData.InnerText = lrec.Substring(1, 9)
        objRec.AppendChild(objData)

        objData = Document.CreateElement("EmployeeName")
        objData.SetAttribute("Label", "Employee Name:")
        objData.InnerText = lrec.Substring(10, 20).Trim _
        & " " & lrec.Substring(30, 11).Trim _
        & " " & lrec.Substring(42, 1).Trim
        objRec.AppendChild(objData)

        objData = Document.CreateElement("GrossWages")
        objData.SetAttribute("Label", "Gross Wages:")
        ' Twelve whole digits and two cents digits become a decimal string with leading zeros
        ' dropped, so 000000012345 and 67 give 12345.67. An all-zero amount strips down to .00,
        ' which the next line turns into 0.00. Other amounts under one get their leading zero too,
        ' e.g. 0.05.
        sTemp = lrec.Substring(63, 12) & "." & lrec.Substring(75, 2)
        For PaddedLeft = 0 To sTemp.Length - 1
            If sTemp.Substring(PaddedLeft, 1) <> "0" Then
                sTemp = sTemp.Remove(0, PaddedLeft)
                Exit For
            End If
        Next
        If sTemp.StartsWith(".") Then sTemp = "0" & sTemp
        objData.InnerText = sTemp
        objRec.AppendChild(objData)

        objData = Document.CreateElement("ExcessWages")
        objData.SetAttribute("Label", "Excess Wages:")
        ' Excess and taxable wages use the same twelve-plus-two layout and zero stripping as gross
        ' wages, at offsets 77/89 and 91/103.
        sTemp = lrec.Substring(77, 12) & "." & lrec.Substring(89, 2)
        For PaddedRight = 0 To sTemp.Length - 1
            If sTemp.Substring(PaddedRight, 1) <> "0" Then
                sTemp = sTemp.Remove(0, PaddedRight)
                Exit For
            End If
        Next
        If sTemp.StartsWith(".") Then sTemp = "0" & sTemp
        objData.InnerText = sTemp
        objRec.AppendChild(objData)

        objData = Document.CreateElement("TaxableWages")
        objData.SetAttribute("Label", "Taxable Wages:")
        sTemp = lrec.Substring(91, 12) & "." & lrec.Substring(103, 2)
        For PaddedCents = 0 To sTemp.Length - 1
            If sTemp.Substring(PaddedCents, 1) <> "0" Then
                sTemp = sTemp.Remove(0, PaddedCents)
                Exit For
            End If
        Next
        If sTemp.StartsWith(".") Then sTemp = "0" & sTemp
        objData.InnerText = sTemp
        objRec.AppendChild(objData)

        iPosition = 5

        Return objRec
    End Function

    ''' <summary>
    ''' Cuts a T-type line, which needs at least 185 characters. Money fields lose their leading
    ''' zeros the same way as in the S record, but their whole-digit widths differ: 12 for the three
    ''' wage totals, 11 for taxes due, and 9 for interest, penalty, credit and amount remitted.
    ''' </summary>
    Protected Function CreateTotalRecord(ByVal lrec As String) As System.Xml.XmlElement
        Dim iPosition As Integer
        Dim sTemp As String
        Dim PaddedLeft, PaddedRight, PaddedRate, PaddedTax, PaddedInterest, PaddedPenalty, PaddedCredit, PaddedRemitted As Integer

        Dim objRec As System.Xml.XmlElement = Document.CreateElement("Record")
        Dim objData As System.Xml.XmlElement
        objData = Document.CreateElement("RecordType")
        objData.InnerText = "T"
        objRec.AppendChild(objData)

        objData = Document.CreateElement("TotEmployees")
        objData.SetAttribute("Label", "Total S Records:")
        ' A count has no decimal point, so an all-zero count never meets a non-zero character and
        ' is set to 0 after the loop. A count of 0000042 becomes 42.
        sTemp = lrec.Substring(1, 7)
        For PaddedLeft = 0 To sTemp.Length - 1
            If sTemp.Substring(PaddedLeft, 1) <> "0" Then
                sTemp = sTemp.Remove(0, PaddedLeft)
                Exit For
            End If
        Next
        If sTemp = "0000000" Then sTemp = "0"
        objData.InnerText = sTemp
        objRec.AppendChild(objData)

        objData = Document.CreateElement("GrossWages")
        objData.SetAttribute("Label", "Gross Wages:")
        sTemp = lrec.Substring(26, 12) & "." & lrec.Substring(38, 2)
        For PaddedLeft = 0 To sTemp.Length - 1
            If sTemp.Substring(PaddedLeft, 1) <> "0" Then
                sTemp = sTemp.Remove(0, PaddedLeft)
                Exit For
            End If
        Next
        If sTemp.StartsWith(".") Then sTemp = "0" & sTemp
        objData.InnerText = sTemp
        objRec.AppendChild(objData)

        objData = Document.CreateElement("ExcessWages")
        objData.SetAttribute("Label", "Excess Wages:")
        sTemp = lrec.Substring(40, 12) & "." & lrec.Substring(52, 2)
        For PaddedRight = 0 To sTemp.Length - 1
            If sTemp.Substring(PaddedRight, 1) <> "0" Then
                sTemp = sTemp.Remove(0, PaddedRight)
                Exit For
            End If
        Next
        If sTemp.StartsWith(".") Then sTemp = "0" & sTemp
        objData.InnerText = sTemp
        objRec.AppendChild(objData)

        objData = Document.CreateElement("TaxableWages")
        objData.SetAttribute("Label", "Taxable Wages:")
        sTemp = lrec.Substring(54, 12) & "." & lrec.Substring(66, 2)
        For PaddedLeft = 0 To sTemp.Length - 1
            If sTemp.Substring(PaddedLeft, 1) <> "0" Then
                sTemp = sTemp.Remove(0, PaddedLeft)
                Exit For
            End If
        Next
        If sTemp.StartsWith(".") Then sTemp = "0" & sTemp
        objData.InnerText = sTemp
        objRec.AppendChild(objData)

        objData = Document.CreateElement("UIRate")
        objData.SetAttribute("Label", "Tax Rate:")
        ' The six characters of the rate are copied as they are, with no point inserted and no
        ' zeros stripped.
        objData.InnerText = lrec.Substring(81, 6)
        objRec.AppendChild(objData)

        objData = Document.CreateElement("TaxDue")
        objData.SetAttribute("Label", "Taxes Due:")
        ' For example, 00000004500 and 25 give 4500.25, and eleven zeros with 00 give 0.00.
        sTemp = lrec.Substring(87, 11) & "." & lrec.Substring(98, 2)
        For PaddedLeft = 0 To sTemp.Length - 1
            If sTemp.Substring(PaddedLeft, 1) <> "0" Then
                sTemp = sTemp.Remove(0, PaddedLeft)
                Exit For
            End If
        Next
        If sTemp.StartsWith(".") Then sTemp = "0" & sTemp
        objData.InnerText = sTemp
        objRec.AppendChild(objData)

        objData = Document.CreateElement("Interest")
        objData.SetAttribute("Label", "Interest:")
        ' Only nine whole digits here, so 000001500 and 00 give 1500.00.
        sTemp = lrec.Substring(111, 9) & "." & lrec.Substring(120, 2)
        For PaddedLeft = 0 To sTemp.Length - 1
            If sTemp.Substring(PaddedLeft, 1) <> "0" Then
                sTemp = sTemp.Remove(0, PaddedLeft)
                Exit For
            End If
        Next
        If sTemp.StartsWith(".") Then sTemp = "0" & sTemp
        objData.InnerText = sTemp
        objRec.AppendChild(objData)

        objData = Document.CreateElement("Penalty")
        objData.SetAttribute("Label", "Penalty:")
        sTemp = lrec.Substring(122, 9) & "." & lrec.Substring(131, 2)
        For PaddedLeft = 0 To sTemp.Length - 1
            If sTemp.Substring(PaddedLeft, 1) <> "0" Then
                sTemp = sTemp.Remove(0, PaddedLeft)
                Exit For
            End If
        Next
        If sTemp.StartsWith(".") Then sTemp = "0" & sTemp
        objData.InnerText = sTemp
        objRec.AppendChild(objData)

        objData = Document.CreateElement("Credit")
        objData.SetAttribute("Label", "Credit:")
        sTemp = lrec.Substring(133, 9) & "." & lrec.Substring(142, 2)
        For PaddedLeft = 0 To sTemp.Length - 1
            If sTemp.Substring(PaddedLeft, 1) <> "0" Then
                sTemp = sTemp.Remove(0, PaddedLeft)
                Exit For
            End If
        Next
        If sTemp.StartsWith(".") Then sTemp = "0" & sTemp
        objData.InnerText = sTemp
        objRec.AppendChild(objData)

        objData = Document.CreateElement("AmountRemitted")
        objData.SetAttribute("Label", "Amount Remitted:")
        ' Columns 174-182 hold the whole units and 183-184 the cents.
        sTemp = lrec.Substring(174, 9) & "." & lrec.Substring(183, 2)
        For PaddedLeft = 0 To sTemp.Length - 1
            If sTemp.Substring(PaddedLeft, 1) <> "0" Then
                sTemp = sTemp.Remove(0, PaddedLeft)
                Exit For
            End If
        Next
        If sTemp.StartsWith(".") Then sTemp = "0" & sTemp
        objData.InnerText = sTemp
        objRec.AppendChild(objData)

        iPosition = 10

        Return objRec
    End Function

    ''' <summary>
    ''' Cuts an F-type line, which needs at least 85 characters. It holds two ten-digit counts at 1
    ''' and 11, then three totals of 13 whole digits and 2 cents at 40, 55 and 70.
    ''' </summary>
    Protected Function CreateFinalRecord(ByVal lrec As String) As System.Xml.XmlElement
        Dim iPosition As Integer
        Dim sTemp As String
        Dim PaddedLeft, PadddeRight As Integer

        Dim objRec As System.Xml.XmlElement = Document.CreateElement("Record")
        Dim objData As System.Xml.XmlElement
        objData = Document.CreateElement("RecordType")
        objData.InnerText = "F"
        objRec.AppendChild(objData)

        objData = Document.CreateElement("TotEmployees")
        objData.SetAttribute("Label", "Total S Records:")
        ' As with the T count, a count of all zeros becomes 0.
        sTemp = lrec.Substring(1, 10)
        For PaddedLeft = 0 To sTemp.Length - 1
            If sTemp.Substring(PaddedLeft, 1) <> "0" Then
                sTemp = sTemp.Remove(0, PaddedLeft)
                Exit For
            End If
        Next
        If sTemp = "0000000000" Then sTemp = "0"
        objData.InnerText = sTemp
        objRec.AppendChild(objData)

        objData = Document.CreateElement("TotEmployers")
        objData.SetAttribute("Label", "Total E Records:")
        ' Uses the same loop as the S-record count, so 0000000007 becomes 7.
        sTemp = lrec.Substring(11, 10)
        For PaddedLeft = 0 To sTemp.Length - 1
            If sTemp.Substring(PaddedLeft, 1) <> "0" Then
                sTemp = sTemp.Remove(0, PaddedLeft)
                Exit For
            End If
        Next
        objData.InnerText = sTemp
        objRec.AppendChild(objData)

        objData = Document.CreateElement("TotalWages")
        objData.SetAttribute("Label", "Total Wages:")
        ' Thirteen whole digits, so 0000000123456 and 78 give 123456.78.
        sTemp = lrec.Substring(40, 13) & "." & lrec.Substring(53, 2)
        For PaddedLeft = 0 To sTemp.Length - 1
            If sTemp.Substring(PaddedLeft, 1) <> "0" Then
                sTemp = sTemp.Remove(0, PaddedLeft)
                Exit For
            End If
        Next
        If sTemp.StartsWith(".") Then sTemp = "0" & sTemp
        objData.InnerText = sTemp
        objRec.AppendChild(objData)

        objData = Document.CreateElement("TotalExcessWages")
        objData.SetAttribute("Label", "Total Excess Wages:")
        sTemp = lrec.Substring(55, 13) & "." & lrec.Substring(68, 2)
        For PaddedLeft = 0 To sTemp.Length - 1
            If sTemp.Substring(PaddedLeft, 1) <> "0" Then
                sTemp = sTemp.Remove(0, PaddedLeft)
                Exit For
            End If
        Next
        If sTemp.StartsWith(".") Then sTemp = "0" & sTemp
        objData.InnerText = sTemp
        objRec.AppendChild(objData)

        objData = Document.CreateElement("TotalTaxableWages")
        objData.SetAttribute("Label", "Total Taxable Wages:")
        sTemp = lrec.Substring(70, 13) & "." & lrec.Substring(83, 2)
        For PaddedLeft = 0 To sTemp.Length - 1
            If sTemp.Substring(PaddedLeft, 1) <> "0" Then
                sTemp = sTemp.Remove(0, PaddedLeft)
                Exit For
            End If
        Next
        If sTemp.StartsWith(".") Then sTemp = "0" & sTemp
        objData.InnerText = sTemp
        objRec.AppendChild(objData)

        iPosition = 5


        Return objRec
    End Function

End Class
End Namespace
