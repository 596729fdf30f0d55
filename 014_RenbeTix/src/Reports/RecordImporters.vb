' Converts fixed-width text files into XML report data, using three importer classes that each
' recognise a different set of record types from the leading characters of a line. In each class,
' ImportFile calls LoadDocument before ParseFile because every element is created through
' Document. ParseFile reads the file line by line and hands each line to a builder that slices
' fixed character positions into labelled child elements. It also keeps a running vertical
' position to decide when StartPage3 begins a new page. The classes share members they do not
' declare themselves: Document, Layout, _currentPageElement, _reportDataElement and LastPage2.
' Records go into _currentPageElement, which is kept under _reportDataElement, and that element is
' attached to the document root only after parsing ends.
Namespace Reports
    ''' <summary>
    ''' Recognises lines starting with RE, RST or RS; for any other line xLocation does not advance.
    ''' </summary>
    Class ReRecordImporter : Inherits MagneticMediaJournalReport
#Region "Variables and Properties Definition"
        Dim mnt_RSRecCount As Integer = 0
        Dim mnt_IsEven As Boolean = True

#End Region
#Region "Methods"

#Region "Main Procedures"

        ''' <summary>
        ''' LoadDocument must run first, since ParseFile builds every element through Document.
        ''' _reportDataElement is attached to the root only after all lines are parsed. If ParseFile
        ''' throws, both the append and the display call are skipped.
        ''' </summary>
        Friend Sub ImportFile(ByVal xmlD As System.Xml.XmlDocument, _
                                ByVal src As String)

            LoadDocument(xmlD, src)
            ParseFile(src)

            Document.DocumentElement.AppendChild(_reportDataElement)
            Me.ShowDisplayWindow(True)


        End Sub

        ''' <summary>
        ''' Any exception, including a line too short for one of the fixed offsets, ends the loop and
        ''' is passed on to the caller once the file is closed, so no partial report is shown.
        ''' LastPage2 gets the page number reached once every line is read.
        ''' </summary>
        Friend Sub ParseFile(ByVal srcFN As String) 'Read File top down

            Dim tmpPage As Integer = 1
            Dim RecLength As Integer = 0
            Dim reader As IO.StreamReader = Nothing
            Dim strLine As String
            Dim elNew As System.Xml.XmlElement = Nothing
            ' xLocation is the running vertical position on the current page. Each recognised line
            ' adds Layout.BodyHeight times RecLength, and RecLength equals the number of child
            ' elements the matching builder creates: six for RE, five for RST, six for RS.
            Dim xLocation As Single = Layout.StartPosition

            Try
                reader = New IO.StreamReader(srcFN)
                ' Peek returns -1 at the end of the stream, so the loop stops after the last line,
                ' including a final line with no newline.
                Do While reader.Peek() >= 0
                    strLine = reader.ReadLine
                    ' RST is tested before RS because every RST line also starts with RS; with the
                    ' two swapped, totals lines would go to fi201RS. The comparisons are ordinal,
                    ' so case must match exactly.
                    If strLine.StartsWith("RE", StringComparison.Ordinal) Then
                        elNew = fi201RE(strLine)
                        RecLength = 6
                        xLocation += (Layout.BodyHeight * RecLength)
                    ElseIf strLine.StartsWith("RST", StringComparison.Ordinal) Then
                        elNew = fi201RST(strLine)
                        RecLength = 5
                        xLocation += (Layout.BodyHeight * RecLength)
                    ElseIf strLine.StartsWith("RS", StringComparison.Ordinal) Then
                        elNew = fi201RS(strLine)
                        RecLength = 6
                        xLocation += (Layout.BodyHeight * RecLength)
                    End If

                    'Check for a page break
                    If xLocation > (Layout.BreakPosition - 15) Then
                        tmpPage += 1
                        xLocation = Layout.StartPosition + (Layout.BodyHeight * RecLength)
                        ' StartPage3 runs before CreateSection2 below, so the record that
                        ' triggered the break is appended only after the new page number has been
                        ' started.
                        Me.StartPage3(tmpPage)
                    End If
                    ' Cleared on each pass, so an unrecognised line that still trips the break
                    ' resets xLocation to StartPosition exactly.
                    RecLength = 0
                    If elNew IsNot Nothing Then CreateSection2(elNew)
                Loop
            Finally
                If reader IsNot Nothing Then reader.Close()
            End Try
            LastPage2 = tmpPage

        End Sub

        ''' <summary>
        ''' Appends the record to the current page element, then appends that page element to
        ''' _reportDataElement. XmlNode.AppendChild first removes a node that is already in the
        ''' tree, so repeating the second call for every record keeps one copy of the page element,
        ''' moved to the end, rather than duplicating it.
        ''' </summary>
        Private Sub CreateSection2(ByVal b As System.Xml.XmlElement)

            _currentPageElement.AppendChild(b)
            _reportDataElement.AppendChild(_currentPageElement)

        End Sub
#End Region

#Region "Field Processing"
        ''' <summary>
        ''' fi201RE loads the data into the 201 RE Record
        ''' </summary>
        Private Function fi201RE(ByVal recTxt As String) As System.Xml.XmlElement

            Dim ctr As Integer
            Dim Record As System.Xml.XmlElement
            Dim za_node As System.Xml.XmlElement
            Dim cityStateZip As String

            Record = Document.CreateElement("Record")

            za_node = Document.CreateElement("RecordType")
            za_node.InnerText = "RE"
            Record.AppendChild(za_node)

            za_node = Document.CreateElement("CompanyName")
            za_node.SetAttribute("Label", "Company Name:")
            za_node.InnerText = recTxt.Substring(39, 57).TrimEnd
            Record.AppendChild(za_node)

            za_node = Document.CreateElement("DeliveryAddress")
            za_node.SetAttribute("Label", "Delivery Address:")
            za_node.InnerText = recTxt.Substring(118, 22).TrimEnd
            Record.AppendChild(za_node)

            za_node = Document.CreateElement("LocationAddress")
            za_node.SetAttribute("Label", "Location Address:")
            za_node.InnerText = recTxt.Substring(96, 22).TrimEnd
            Record.AppendChild(za_node)

            ' The two characters at 216 select the City/State/Zip layout. When they are not blank,
            ' four trimmed pieces from 140, 178, 201 and 216 are joined. Otherwise three pieces
            ' from 140, 162 and 164 are used, and only the first is trimmed, so the other two keep
            ' any padding. For example, a blank 216 with "AB" at 162 gives "TOWN / AB / " followed
            ' by the nine characters at 164.
            If recTxt.Substring(216, 2).Trim <> "" Then
                cityStateZip = recTxt.Substring(140, 22).Trim & " / "
                cityStateZip += recTxt.Substring(178, 23).Trim & " / "
                cityStateZip += recTxt.Substring(201, 15).Trim & " / " & recTxt.Substring(216, 2).Trim
            Else
                cityStateZip = recTxt.Substring(140, 22).Trim & " / "
                cityStateZip += recTxt.Substring(162, 2) & " / " & recTxt.Substring(164, 9)
            End If

            za_node = Document.CreateElement("CityStateZip")
            za_node.SetAttribute("Label", "City/State/Zip:")
            za_node.InnerText = cityStateZip
            Record.AppendChild(za_node)

            za_node = Document.CreateElement("FEIN")
            za_node.SetAttribute("Label", "Company FEIN:")
            za_node.InnerText = recTxt.Substring(7, 9).TrimEnd
            Record.AppendChild(za_node)

            ctr = 6

            fi201RE = Record

        End Function

        ''' <summary>
        ''' fi201RS loads the data into the 201 RS Record
        ''' </summary>
        Private Function fi201RS(ByVal recTxt As String) As System.Xml.XmlElement

            Dim Record As System.Xml.XmlElement
            Dim za_node As System.Xml.XmlElement
            Dim data As String
            Dim ctr As Integer

            Record = Document.CreateElement("Record")

            za_node = Document.CreateElement("RecordType")
            za_node.InnerText = "RS"
            Record.AppendChild(za_node)

            za_node = Document.CreateElement("EmployeeName")
            za_node.SetAttribute("Label", "Employee Name:")
            ' Joins three trimmed fields in the order 48, 18, 33, with a comma after the first.
            ' For example, "SMITH", "ANN" and "B" give "SMITH, ANN B". When the field at 33 is
            ' blank, a trailing space remains.
            za_node.InnerText = recTxt.Substring(48, 20).Trim & ", " & _
                                recTxt.Substring(18, 15).Trim & " " & _
                                recTxt.Substring(33, 15).Trim
            Record.AppendChild(za_node)

            za_node = Document.CreateElement("SSN")
            za_node.SetAttribute("Label", "SSAN:")
            ' Taken as is, without trimming, so any padding in the nine characters is kept.
            za_node.InnerText = recTxt.Substring(9, 9)
            Record.AppendChild(za_node)

            za_node = Document.CreateElement("TotWages")
            za_node.SetAttribute("Label", "Total Wages:")
            ' Amounts have an implied point: nine digits, then two decimals. Zeros are cut up to
            ' the first other character, so "000012345" and "67" give "12345.67". All zeros give
            ' ".00", which becomes "0.00" below. A value under one gets its leading zero, e.g. "0.50".
            data = recTxt.Substring(202, 9) + "." + recTxt.Substring(211, 2)
            ' The scan stops at the "." at the latest, since it is never "0". Only "0" is cut, so
            ' a leading space or other character ends the cut at once: " 00012345" keeps all nine
            ' characters.
            For ctr = 0 To data.Length - 1
                If data.Substring(ctr, 1) <> "0" Then
                    data = data.Remove(0, ctr)
                    Exit For
                End If
            Next
            If data.StartsWith(".") Then
                data = "0" & data
            End If

            za_node.InnerText = data
            Record.AppendChild(za_node)

            za_node = Document.CreateElement("PITWages")
            za_node.SetAttribute("Label", "PIT Wages:")
            ' Same layout as Total Wages, read from 275 and 284. For example, "000000100" and "00"
            ' give "100.00".
            data = recTxt.Substring(275, 9) + "." + recTxt.Substring(284, 2)
            For ctr = 0 To data.Length - 1
                If data.Substring(ctr, 1) <> "0" Then
                    data = data.Remove(0, ctr)
                    Exit For
                End If
            Next
            If data.StartsWith(".") Then
                data = "0" & data
            End If
            za_node.InnerText = data
            Record.AppendChild(za_node)

            za_node = Document.CreateElement("PITWHAmount")
            za_node.SetAttribute("Label", "PIT Withheld:")
            ' Read from 286 and 295, which makes this the record's last field; eleven zero digits
            ' become "0.00".
            data = recTxt.Substring(286, 9) + "." + recTxt.Substring(295, 2)
            For ctr = 0 To data.Length - 1
                If data.Substring(ctr, 1) <> "0" Then
                    data = data.Remove(0, ctr)
                    Exit For
                End If
            Next
            If data.StartsWith(".") Then
                data = "0" & data
            End If
            za_node.InnerText = data
            Record.AppendChild(za_node)

            ctr = 6

            fi201RS = Record

        End Function

        ''' <summary>
        ''' fi201RST loads the data into the 201 RST Record
        ''' </summary>
        Private Function fi201RST(ByVal recTxt As String) As System.Xml.XmlElement

            Dim Record As System.Xml.XmlElement
            Dim za_node As System.Xml.XmlElement
            Dim ctr As Integer
            Dim data As String

            Record = Document.CreateElement("Record")

            za_node = Document.CreateElement("RecordType")
            za_node.InnerText = "RST"
            Record.AppendChild(za_node)

            za_node = Document.CreateElement("TotEmployees")
            za_node.SetAttribute("Label", "Total RS Records:")
            data = recTxt.Substring(3, 7)
            ' Leading zeros are cut as for amounts, but there is no "." to stop the scan and no
            ' "0" is put back. So "0000042" gives "42", while an all-zero field is left as
            ' "0000000".
            For ctr = 0 To data.Length - 1
                If data.Substring(ctr, 1) <> "0" Then
                    data = data.Remove(0, ctr)
                    Exit For
                End If
            Next
            za_node.InnerText = data
            Record.AppendChild(za_node)

            za_node = Document.CreateElement("TotalTotWages")
            za_node.SetAttribute("Label", "Total Wages:")
            ' For example, "000000012345" and "67" give "12345.67"; all zeros give "0.00".
            data = recTxt.Substring(14, 12) + "." + recTxt.Substring(26, 2)
            For ctr = 0 To data.Length - 1
                If data.Substring(ctr, 1) <> "0" Then
                    data = data.Remove(0, ctr)
                    Exit For
                End If
            Next
            If data.StartsWith(".") Then
                data = "0" & data
            End If
            za_node.InnerText = data
            Record.AppendChild(za_node)

            za_node = Document.CreateElement("TotalPITWages")
            za_node.SetAttribute("Label", "Total PIT Wages:")
            ' Columns 29 to 40 plus 41 and 42; column 28, between this field and the previous one,
            ' is not read.
            data = recTxt.Substring(29, 12) + "." + recTxt.Substring(41, 2)
            For ctr = 0 To data.Length - 1
                If data.Substring(ctr, 1) <> "0" Then
                    data = data.Remove(0, ctr)
                    Exit For
                End If
            Next
            If data.StartsWith(".") Then
                data = "0" & data
            End If
            za_node.InnerText = data
            Record.AppendChild(za_node)

            za_node = Document.CreateElement("TotalPITWHAmount")
            za_node.SetAttribute("Label", "Total PIT Withheld:")
            ' Columns 44 to 55 plus 56 and 57; column 43 is skipped in the same way.
            data = recTxt.Substring(44, 12) + "." + recTxt.Substring(56, 2)
            For ctr = 0 To data.Length - 1
                If data.Substring(ctr, 1) <> "0" Then
                    data = data.Remove(0, ctr)
                    Exit For
                End If
            Next
            If data.StartsWith(".") Then
                data = "0" & data
            End If
            za_node.InnerText = data
            Record.AppendChild(za_node)

            ctr = 5

            fi201RST = Record

        End Function
#End Region

#End Region
    End Class

    ''' <summary>
    ''' Same flow as ReRecordImporter, except that the record type is the first character alone: A,
    ''' S or F.
    ''' </summary>
    Class SubmitterRecordImporter : Inherits MagneticMediaJournalReport
#Region "Variables and Properties Definition"
        Dim mnt_SRecCount As Integer = 0
        Dim mnt_IsEven As Boolean = True

#End Region
#Region "Methods"

#Region "Main Procedures"

        ''' <summary>
        ''' Same order as the other importers: Document must be set up by LoadDocument before
        ''' ParseFile builds elements, and the report data is attached only afterwards.
        ''' </summary>
        Friend Sub ImportFile(ByVal xmlD As System.Xml.XmlDocument, _
                                ByVal src As String)

            LoadDocument(xmlD, src)
            ParseFile(src)

            Document.DocumentElement.AppendChild(_reportDataElement)
            Me.ShowDisplayWindow(True)


        End Sub

        Friend Sub ParseFile(ByVal srcFN As String) 'Read File top down

            Dim tmpPage As Integer = 1
            Dim RecLength As Integer = 0
            Dim reader As IO.StreamReader = Nothing
            Dim strLine As String
            Dim elNew As System.Xml.XmlElement = Nothing
            Dim xLocation As Single = Layout.StartPosition

            Try
                reader = New IO.StreamReader(srcFN)
                Do While reader.Peek() >= 0
                    strLine = reader.ReadLine
                    ' PadRight(1) turns an empty line into one space so Substring(0, 1) cannot
                    ' fail. A blank or unknown first character matches no case and adds no height.
                    Select Case strLine.PadRight(1).Substring(0, 1)
                        Case "A"
                            elNew = fi202A(strLine)
                            ' The heights equal the child element counts of the builders: six for
                            ' A, four for S, two for F.
                            RecLength = 6
                            xLocation += (Layout.BodyHeight * RecLength)
                        Case "S"
                            elNew = fi202S(strLine)
                            RecLength = 4
                            xLocation += (Layout.BodyHeight * RecLength)
                        Case "F"
                            elNew = fi202F(strLine)
                            RecLength = 2
                            xLocation += (Layout.BodyHeight * RecLength)
                    End Select

                    'Check for a page break
                    If xLocation + (Layout.BodyHeight * 4) > Layout.BreakPosition Then
                        tmpPage += 1
                        xLocation = Layout.StartPosition + (Layout.BodyHeight * RecLength)
                        Me.StartPage3(tmpPage)
                    End If
                    RecLength = 0
                    If elNew IsNot Nothing Then CreateSection2(elNew)

                Loop
            Finally
                If reader IsNot Nothing Then reader.Close()
            End Try
            LastPage2 = tmpPage

        End Sub

        ''' <summary>
        ''' Same page handling as in ReRecordImporter: the page node is re-appended after every
        ''' record and stays the last child of _reportDataElement.
        ''' </summary>
        Private Sub CreateSection2(ByVal b As System.Xml.XmlElement)

            _currentPageElement.AppendChild(b)
            _reportDataElement.AppendChild(_currentPageElement)

        End Sub
#End Region

#Region "Field Processing"
        ''' <summary>
        ''' fi202A loads the data into the 202 A Record
        ''' </summary>
        Private Function fi202A(ByVal recTxt As String) As System.Xml.XmlElement

            Dim ctr As Integer
            Dim Record As System.Xml.XmlElement
            Dim za_node As System.Xml.XmlElement
            Dim cityStateZip As String
            Dim strTelephone As String

            Record = Document.CreateElement("Record")

            za_node = Document.CreateElement("RecordType")
            za_node.InnerText = "A"
            Record.AppendChild(za_node)

            za_node = Document.CreateElement("SubmitterName")
            za_node.SetAttribute("Label", "Submitter Name:")
            za_node.InnerText = recTxt.Substring(23, 50).Trim
            Record.AppendChild(za_node)

            za_node = Document.CreateElement("Address")
            za_node.SetAttribute("Label", "Submitter Address:")
            ' Address here and Contact below are stored untrimmed, so their full widths of 40 and
            ' 30 characters reach the XML, padding included.
            za_node.InnerText = recTxt.Substring(73, 40)
            Record.AppendChild(za_node)

            ' Unlike fi201RE, there is one layout and only trailing blanks are trimmed. For
            ' example, "TOWN", "XY" and "12345" give "TOWN / XY / 12345".
            cityStateZip = recTxt.Substring(113, 25).TrimEnd & " / "
            cityStateZip += recTxt.Substring(138, 2).TrimEnd & " / "
            cityStateZip += recTxt.Substring(153, 5).TrimEnd

            za_node = Document.CreateElement("CityStateZip")
            za_node.SetAttribute("Label", "City/State/Zip:")
            za_node.InnerText = cityStateZip
            Record.AppendChild(za_node)

            za_node = Document.CreateElement("Contact")
            za_node.SetAttribute("Label", "Contact:")
            za_node.InnerText = recTxt.Substring(163, 30)
            Record.AppendChild(za_node)

            za_node = Document.CreateElement("Telephone")
            za_node.SetAttribute("Label", "Telephone:")
            strTelephone = recTxt.Substring(193, 10)
            ' The ten characters are split 3-3-4 without checking that they are digits. For
            ' example, "1234567890" becomes "(123) 456-7890".
            strTelephone = "(" & strTelephone.Substring(0, 3) & ") " & strTelephone.Substring(3, 3) & "-" & strTelephone.Substring(6, 4)
            za_node.InnerText = strTelephone
            Record.AppendChild(za_node)

            ctr = 6

            fi202A = Record

        End Function

        ''' <summary>
        ''' fi202S loads the data into the 202 S Record
        ''' </summary>
        Private Function fi202S(ByVal recTxt As String) As System.Xml.XmlElement

            Dim Record As System.Xml.XmlElement
            Dim za_node As System.Xml.XmlElement
            Dim data As String
            Dim ctr As Integer

            Record = Document.CreateElement("Record")

            za_node = Document.CreateElement("RecordType")
            za_node.InnerText = "S"
            Record.AppendChild(za_node)

            za_node = Document.CreateElement("EmployeeName")
            za_node.SetAttribute("Label", "Employee Name:")
            ' Joins the 11-character field at 30 and the 20-character field at 10 with one space,
            ' in that order. For example, "ANN" and "SMITH" give "ANN SMITH".
            za_node.InnerText = recTxt.Substring(30, 11).Trim & " " & _
                                recTxt.Substring(10, 20).Trim
            Record.AppendChild(za_node)

            za_node = Document.CreateElement("SSN")
            za_node.SetAttribute("Label", "SSAN:")

            za_node.InnerText = recTxt.Substring(1, 9)
            Record.AppendChild(za_node)

            za_node = Document.CreateElement("TotWages")
            za_node.SetAttribute("Label", "Total Wages:")
            ' Twelve whole digits plus two decimals at 75. For example, "000000004500" and "00"
            ' give "4500.00".
            data = recTxt.Substring(63, 12) + "." + recTxt.Substring(75, 2)
            For ctr = 0 To data.Length - 1
                If data.Substring(ctr, 1) <> "0" Then
                    data = data.Remove(0, ctr)
                    Exit For
                End If
            Next
            If data.StartsWith(".") Then
                data = "0" & data
            End If
            za_node.InnerText = data
            Record.AppendChild(za_node)

            ctr = 4

            fi202S = Record

        End Function

        ''' <summary>
        ''' fi202F loads the data into the 202 F Record
        ''' </summary>
        Private Function fi202F(ByVal recTxt As String) As System.Xml.XmlElement

            Dim Record As System.Xml.XmlElement
            Dim za_node As System.Xml.XmlElement
            Dim ctr As Integer
            Dim data As String

            Record = Document.CreateElement("Record")

            za_node = Document.CreateElement("RecordType")
            za_node.InnerText = "F"
            Record.AppendChild(za_node)

            za_node = Document.CreateElement("TotEmployees")
            za_node.SetAttribute("Label", "Total S Records:")
            ' Zeros are cut with no replacement, so "0000000250" gives "250", while an all-zero
            ' field stays as ten zeros.
            data = recTxt.Substring(1, 10)
            For ctr = 0 To data.Length - 1
                If data.Substring(ctr, 1) <> "0" Then
                    data = data.Remove(0, ctr)
                    Exit For
                End If
            Next
            za_node.InnerText = data
            Record.AppendChild(za_node)

            ctr = 2

            fi202F = Record

        End Function
#End Region

#End Region
    End Class

    ''' <summary>
    ''' Same flow again, for lines led by E, S or F. Here the page test has no margin, and F lines
    ''' are built by BuildTotalRecord11.
    ''' </summary>
    Class EmployerRecordImporter : Inherits MagneticMediaJournalReport
#Region "Variables and Properties Definition"
        Dim mnt_SRecCount As Integer = 0
        Dim mnt_IsEven As Boolean = True

#End Region
#Region "Methods"

#Region "Main Procedures"

        Friend Sub ImportFile(ByVal xmlD As System.Xml.XmlDocument, _
                                ByVal src As String)

            LoadDocument(xmlD, src)
            ParseFile(src)

            Document.DocumentElement.AppendChild(_reportDataElement)
            Me.ShowDisplayWindow(True)


        End Sub

        Friend Sub ParseFile(ByVal srcFN As String) 'Read File top down

            Dim tmpPage As Integer = 1
            Dim RecLength As Integer = 0
            Dim reader As IO.StreamReader = Nothing
            Dim strLine As String
            Dim elNew As System.Xml.XmlElement = Nothing
            Dim xLocation As Single = Layout.StartPosition

            Try
                reader = New IO.StreamReader(srcFN)
                Do While reader.Peek() >= 0
                    strLine = reader.ReadLine
                    ' As in SubmitterRecordImporter, PadRight(1) keeps empty lines from throwing.
                    ' The heights 7, 5 and 9 equal the child element counts of fi203E, fi203S and
                    ' BuildTotalRecord11.
                    Select Case strLine.PadRight(1).Substring(0, 1)
                        Case "E"
                            elNew = fi203E(strLine)
                            RecLength = 7
                            xLocation += (Layout.BodyHeight * RecLength)
                        Case "S"
                            elNew = fi203S(strLine)
                            RecLength = 5
                            xLocation += (Layout.BodyHeight * RecLength)
                        Case "F"
                            elNew = BuildTotalRecord11(strLine)
                            RecLength = 9
                            xLocation += (Layout.BodyHeight * RecLength)
                    End Select
                    'Check for a page break
                    If xLocation > (Layout.BreakPosition) Then
                        tmpPage += 1
                        xLocation = Layout.StartPosition + (Layout.BodyHeight * RecLength)
                        Me.StartPage3(tmpPage)
                    End If
                    RecLength = 0
                    If elNew IsNot Nothing Then CreateSection2(elNew)

                Loop
            Finally
                If reader IsNot Nothing Then reader.Close()
            End Try
            LastPage2 = tmpPage

        End Sub
#End Region

#Region "Field Processing"
        ''' <summary>
        ''' fi203E loads the data into the 203 E Record
        ''' </summary>
        Private Function fi203E(ByVal recTxt As String) As System.Xml.XmlElement

            Dim ctr As Integer
            Dim Record As System.Xml.XmlElement
            Dim za_node As System.Xml.XmlElement
            Dim cityStateZip As String

            Record = Document.CreateElement("Record")

            za_node = Document.CreateElement("RecordType")
            za_node.InnerText = "E"
            Record.AppendChild(za_node)

            za_node = Document.CreateElement("EmployerName")
            za_node.SetAttribute("Label", "Employer Name:")
            za_node.InnerText = recTxt.Substring(23, 50)
            Record.AppendChild(za_node)

            za_node = Document.CreateElement("FEIN")
            za_node.SetAttribute("Label", "Federal EIN:")
            za_node.InnerText = recTxt.Substring(5, 9)
            Record.AppendChild(za_node)

            za_node = Document.CreateElement("EmployerAddress")
            za_node.SetAttribute("Label", "Address:")
            za_node.InnerText = recTxt.Substring(73, 40)
            Record.AppendChild(za_node)

            cityStateZip = recTxt.Substring(113, 25).TrimEnd & " / "
            cityStateZip += recTxt.Substring(138, 2).TrimEnd & " / "
            cityStateZip += recTxt.Substring(153, 5).TrimEnd

            za_node = Document.CreateElement("CityStateZip")
            za_node.SetAttribute("Label", "City/State/Zip:")
            za_node.InnerText = cityStateZip
            Record.AppendChild(za_node)

            za_node = Document.CreateElement("EmploymentType")
            za_node.SetAttribute("Label", "Employment Type:")
            ' A single character, stored as is even when blank.
            za_node.InnerText = recTxt.Substring(159, 1)
            Record.AppendChild(za_node)

            za_node = Document.CreateElement("UIAccountNum")
            za_node.SetAttribute("Label", "UI Account #:")
            za_node.InnerText = recTxt.Substring(175, 7).TrimEnd
            Record.AppendChild(za_node)

            ctr = 7
            fi203E = Record

        End Function

        ''' <summary>
        ''' fi203S loads the data into the 203 S Record
        ''' </summary>
        Private Function fi203S(ByVal recTxt As String) As System.Xml.XmlElement

            Dim Record As System.Xml.XmlElement
            Dim za_node As System.Xml.XmlElement
            Dim data As String
            Dim ctr As Integer

            Record = Document.CreateElement("Record")

            za_node = Document.CreateElement("RecordType")
            za_node.InnerText = "S"
            Record.AppendChild(za_node)

            za_node = Document.CreateElement("EmployeeName")
            za_node.SetAttribute("Label", "Employee Name:")
            za_node.InnerText = recTxt.Substring(10, 27).Trim
            Record.AppendChild(za_node)

            za_node = Document.CreateElement("SSN")
            za_node.SetAttribute("Label", "SSAN:")

            ' Only trailing blanks are trimmed, whereas fi202S stores its nine SSN characters as
            ' is.
            data = recTxt.Substring(1, 9).TrimEnd
            za_node.InnerText = data
            Record.AppendChild(za_node)

            za_node = Document.CreateElement("TotWages")
            za_node.SetAttribute("Label", "Gross Wages:")
            ' For example, "0012500" and "50" give "12500.50". A blank-padded field such as "
            ' 12500" is not stripped, because the first character is not "0".
            data = recTxt.Substring(131, 7) + "." + recTxt.Substring(138, 2)
            For ctr = 0 To data.Length - 1
                If data.Substring(ctr, 1) <> "0" Then
                    data = data.Remove(0, ctr)
                    Exit For
                End If
            Next
            If data.StartsWith(".") Then
                data = "0" & data
            End If
            za_node.InnerText = data
            Record.AppendChild(za_node)

            za_node = Document.CreateElement("TaxWages")
            za_node.SetAttribute("Label", "Taxable Wages:")
            ' The taxable amount follows the gross amount directly: seven digits at 140 and two at
            ' 147.
            data = recTxt.Substring(140, 7) + "." + recTxt.Substring(147, 2)
            For ctr = 0 To data.Length - 1
                If data.Substring(ctr, 1) <> "0" Then
                    data = data.Remove(0, ctr)
                    Exit For
                End If
            Next
            If data.StartsWith(".") Then
                data = "0" & data
            End If
            za_node.InnerText = data
            Record.AppendChild(za_node)

            ctr = 5

            fi203S = Record

        End Function

        ''' <summary>
        ''' BuildTotalRecord11 loads the data into the 203 F Record
        ''' </summary>
        Protected Function BuildTotalRecord11(ByVal recTxt As String) As System.Xml.XmlElement
            Dim Record As System.Xml.XmlElement
            Dim temp As System.Xml.XmlElement
            Dim za_node As System.Xml.XmlElement
            Dim ctr As Integer
            Dim data As String

            Record = Document.CreateElement("Record")
            temp = Document.CreateElement("RecordType")

            temp.InnerText = "F"
            Record.AppendChild(temp)

            za_node = Document.CreateElement("TotEmployees")
            za_node.SetAttribute("Label", "Total S Records:")
            ' Eight-digit count at 1; zeros are cut with no replacement, so "00000120" gives
            ' "120".
            data = recTxt.Substring(1, 8)
            For ctr = 0 To data.Length - 1
                If data.Substring(ctr, 1) <> "0" Then
                    data = data.Remove(0, ctr)
                    Exit For
                End If
            Next
            za_node.InnerText = data
            Record.AppendChild(za_node)

            za_node = Document.CreateElement("TotalWages")
            za_node.SetAttribute("Label", "Total Wages:")
            ' Fourteen whole digits plus two decimals. For example, "00000000123456" and "78" give
            ' "123456.78".
            data = recTxt.Substring(43, 14) + "." + recTxt.Substring(57, 2)
            For ctr = 0 To data.Length - 1
                If data.Substring(ctr, 1) <> "0" Then
                    data = data.Remove(0, ctr)
                    Exit For
                End If
            Next
            If data.StartsWith(".") Then
                data = "0" & data
            End If
            za_node.InnerText = data
            Record.AppendChild(za_node)

            za_node = Document.CreateElement("TotalExcessWages")
            za_node.SetAttribute("Label", "Total Excess Wages:")
            data = recTxt.Substring(26, 14) + "." + recTxt.Substring(40, 2)
            For ctr = 0 To data.Length - 1
                If data.Substring(ctr, 1) <> "0" Then
                    data = data.Remove(0, ctr)
                    Exit For
                End If
            Next
            If data.StartsWith(".") Then
                data = "0" & data
            End If
            za_node.InnerText = data
            Record.AppendChild(za_node)

            za_node = Document.CreateElement("TotalTaxableWages")
            za_node.SetAttribute("Label", "Total Taxable Wages:")
            data = recTxt.Substring(9, 14) + "." + recTxt.Substring(23, 2)
            For ctr = 0 To data.Length - 1
                If data.Substring(ctr, 1) <> "0" Then
                    data = data.Remove(0, ctr)
                    Exit For
                End If
            Next
            If data.StartsWith(".") Then
                data = "0" & data
            End If
            za_node.InnerText = data
            Record.AppendChild(za_node)

            za_node = Document.CreateElement("RemittanceAmount")
            za_node.SetAttribute("Label", "Total Remittance:")
            ' The remittance uses nine whole digits plus two decimals, unlike the fourteen-digit
            ' totals above.
            data = recTxt.Substring(60, 9) + "." + recTxt.Substring(69, 2)
            For ctr = 0 To data.Length - 1
                If data.Substring(ctr, 1) <> "0" Then
                    data = data.Remove(0, ctr)
                    Exit For
                End If
            Next
            If data.StartsWith(".") Then
                data = "0" & data
            End If
            za_node.InnerText = data
            Record.AppendChild(za_node)

            za_node = Document.CreateElement("Month1")
            za_node.SetAttribute("Label", "1ST Month Count:")
            ' Five-digit count: "00017" gives "17". An all-zero field gives "00000", since the
            ' scan finds no character to cut at.
            data = recTxt.Substring(72, 5)
            For ctr = 0 To data.Length - 1
                If data.Substring(ctr, 1) <> "0" Then
                    data = data.Remove(0, ctr)
                    Exit For
                End If
            Next
            If data.Length = 0 Then
                data = "0"
            End If
            za_node.InnerText = data
            Record.AppendChild(za_node)

            za_node = Document.CreateElement("Month2")
            za_node.SetAttribute("Label", "2ND Month Count:")
            ' Same rule for the second count at 78; column 77, between the counts, is not read.
            data = recTxt.Substring(78, 5)
            For ctr = 0 To data.Length - 1
                If data.Substring(ctr, 1) <> "0" Then
                    data = data.Remove(0, ctr)
                    Exit For
                End If
            Next
            If data.Length = 0 Then
                data = "0"
            End If
            za_node.InnerText = data
            Record.AppendChild(za_node)

            za_node = Document.CreateElement("Month3")
            za_node.SetAttribute("Label", "3RD Month Count:")
            ' Same rule for the third count at 84; column 83 is likewise skipped.
            data = recTxt.Substring(84, 5)
            For ctr = 0 To data.Length - 1
                If data.Substring(ctr, 1) <> "0" Then
                    data = data.Remove(0, ctr)
                    Exit For
                End If
            Next
            If data.Length = 0 Then
                data = "0"
            End If
            za_node.InnerText = data
            Record.AppendChild(za_node)

            ctr = 9

            BuildTotalRecord11 = Record

        End Function

#End Region

        ''' <summary>
        ''' Appends each record to the current page element, then re-appends that page to
        ''' _reportDataElement. AppendChild moves a node that is already attached rather than
        ''' copying it.
        ''' </summary>
        Private Sub CreateSection2(ByVal b As System.Xml.XmlElement)

            _currentPageElement.AppendChild(b)
            _reportDataElement.AppendChild(_currentPageElement)

        End Sub

#End Region
    End Class

End Namespace
