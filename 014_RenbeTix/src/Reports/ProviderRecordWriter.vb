' Turns fixed-width magnetic-media wage files into an XML report that is split into pages and then
' shown. Four writer classes share one flow and differ in record layouts and page-break tests.
' Each WriteReport calls LoadDocument, then ReadRecordFile, then attaches the shared
' _reportDataElement to the document root and opens the display window. ReadRecordFile reads the
' file line by line and picks a builder from the leading record code. It adds that record's rows
' to a running page height, calls StartPage3 when the height passes the break limit, and then
' files the built element under the current page. Amounts stored as implied-decimal digit runs
' become decimal strings with leading zeros removed.
Imports System.Xml

Namespace Reports
#Region "WA02 Quarterly Wage Reports"

    ''' <summary>
    ''' Handles a layout of one-letter record codes A, E, S and T. Each code has its own builder and
    ''' a fixed row count that ReadRecordFile adds to the page height.
    ''' </summary>
    Friend Class ProviderRecordWriter
        Inherits MagneticMediaJournalReport

        Private _pageIndex As Integer = 0
        Private _isFirstPage As Boolean = True

        ''' <summary>
        ''' LoadDocument runs first because every builder creates its elements with
        ''' Document.CreateElement. _reportDataElement is attached to the root only after reading
        ''' has finished.
        ''' </summary>
        Friend Sub WriteReport(ByVal xdUpload As XmlDocument, ByVal FileName As String)

            'Fills the Address Information
            LoadDocument(xdUpload, FileName)

            'Fills Report Record Information
            ReadRecordFile(FileName)

            'Fills Report Summary
            Document.DocumentElement.AppendChild(_reportDataElement)

            ' Shown last, after the record data is attached, so any partial pages left by a read
            ' error are part of the document too.
            Me.ShowDisplayWindow(True)


        End Sub

        ''' <summary>
        ''' The row counts used here (3, 4, 5 and 5) equal the number of child elements each builder
        ''' adds, RecordType included. Adding or removing a field in a builder therefore needs the
        ''' matching count changed to keep the page height in step.
        ''' </summary>
        Friend Sub ReadRecordFile(ByVal FileName As String)

            ' Counting starts at 1, so StartPage3 is only ever called with page numbers from 2 up,
            ' and a file that never passes the break limit reports one page.
            Dim TotalPages As Integer = 1
            Dim linecount As Integer = 0

            Dim xnRecord As XmlElement = Nothing
            Dim iPageItemsCount As Integer = 0


            ' Grows by Layout.BodyHeight times the row count of each record read.
            Dim CurrentPageHeight As Single = Layout.StartPosition

            Dim objReader As System.IO.StreamReader = Nothing


            Try

                ' Opening inside the Try means a missing or locked file is reported through the
                ' same message box, and objReader stays Nothing so Finally skips Close.
                objReader = New IO.StreamReader(FileName)

                ' Peek returns -1 at the end of the stream, so the loop ends after the last line,
                ' including a last line with no line break.
                While objReader.Peek() >= 0
                    Dim nextline As String = objReader.ReadLine

                    ' The first character of each line selects its record type. An empty line
                    ' matches none and is passed over. A line shorter than any field offset a
                    ' builder reads throws. The Catch below then ends reading at that line, shows the
                    ' error, and the pages built so far remain.
                    Select Case nextline.PadRight(1).Substring(0, 1)
                        Case "A"
                            xnRecord = CreateProviderRecord(nextline)
                            ' Three rows, matching RecordType, ProviderID and Media.
                            iPageItemsCount = 3
                            CurrentPageHeight = CurrentPageHeight + (Layout.BodyHeight * iPageItemsCount)


                        Case "E"
                            xnRecord = CreateEmployerRecord(nextline)
                            iPageItemsCount = 4
                            CurrentPageHeight = CurrentPageHeight + (Layout.BodyHeight * iPageItemsCount)


                        Case "S"
                            xnRecord = CreateEmployeeRecord(nextline)
                            iPageItemsCount = 5
                            CurrentPageHeight = CurrentPageHeight + (Layout.BodyHeight * iPageItemsCount)


                        Case "T"
                            xnRecord = CreateTotalRecord(nextline)
                            iPageItemsCount = 5
                            CurrentPageHeight = CurrentPageHeight + (Layout.BodyHeight * iPageItemsCount)
                    End Select


                    ' The break is tested after this record's rows are added and before the record
                    ' is appended. A record that runs past BreakPosition is therefore appended
                    ' only after StartPage3 has begun the next page, and the running height
                    ' restarts at StartPosition plus that record's rows.
                    If CurrentPageHeight > Layout.BreakPosition Then
                        ' Worked example with BodyHeight 12, StartPosition 100 and BreakPosition
                        ' 700: at a height of 650 an S record adds 60 for 710, which passes 700.
                        ' The page count goes to 2 and the height becomes 100 + 60 = 160.
                        TotalPages = TotalPages + 1
                        CurrentPageHeight = Layout.StartPosition + (Layout.BodyHeight * iPageItemsCount)
                        StartPage3(TotalPages)
                    End If
                    ' Cleared so that a later line whose code matches no case adds zero rows, both
                    ' to the height and to the restart height in the break branch.
                    iPageItemsCount = 0

                    If xnRecord IsNot Nothing Then FillReportXML(xnRecord)

                End While

            Catch ex As Exception
                ' Nothing is rethrown, so WriteReport goes on to attach and show whatever was
                ' built before the failure.
                MessageBox.Show(ex.Message, "Magnetic Media File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                ' Runs on both the normal and the error path; the Nothing check covers a file that
                ' could not be opened.
                If objReader IsNot Nothing Then objReader.Close()
            End Try

            ' Set after the Try, so it holds the pages counted up to the last line read, also when
            ' reading stopped early.
            LastPage2 = TotalPages

        End Sub

        ''' <summary>
        ''' Places the record under the current page element and then re-appends that page element
        ''' to _reportDataElement. XmlNode.AppendChild moves a node already in the tree instead of
        ''' copying it, so repeating this for every record keeps one copy of the current page, as
        ''' the last child.
        ''' </summary>
        Private Sub FillReportXML(ByVal Node As XmlElement)
            _currentPageElement.AppendChild(Node)
            _reportDataElement.AppendChild(_currentPageElement)
        End Sub



        ''' <summary>
        ''' Needs a line of at least 229 characters, since the provider ID is read from zero-based
        ''' offsets 220 to 227 and the transport code from offset 228.
        ''' </summary>
        Protected Function CreateProviderRecord(ByVal str As String) As XmlElement
            Dim itemCount As Integer

            Dim strMTT As String = ""

            ' Every record is a Record element whose first child, RecordType, repeats the code;
            ' the other children carry their caption in a Label attribute.
            Dim xnRecordRoot As XmlElement = Document.CreateElement("Record")
            Dim xnItem As XmlElement = Document.CreateElement("RecordType")
            xnItem.InnerText = "A"
            xnRecordRoot.AppendChild(xnItem)

            xnItem = Document.CreateElement("ProviderID")
            xnItem.SetAttribute("Label", "Provider ID:")
            xnItem.InnerText = str.Substring(220, 8)
            xnRecordRoot.AppendChild(xnItem)

            xnItem = Document.CreateElement("Media")
            xnItem.SetAttribute("Label", "TransportMedia:")
            Dim transportValue As String = str.Substring(228, 1)
            If transportValue = "D" Then
                strMTT = "Disk"
            ElseIf transportValue = "C" Then
                strMTT = "CD"
            ElseIf transportValue = "I" Then
                strMTT = "Internet"
            End If
            xnItem.InnerText = strMTT
            xnRecordRoot.AppendChild(xnItem)

            itemCount = 3
            Return xnRecordRoot

        End Function
        ''' <summary>
        ''' Needs at least 187 characters. The FEIN (offsets 5 to 13) and the employer name (23 to
        ''' 72) keep their padding; only the UI account (172 to 186) has trailing spaces trimmed.
        ''' </summary>
        Protected Function CreateEmployerRecord(ByVal str As String) As XmlElement
            Dim itemCount As Integer

            Dim xnRecordRoot As XmlElement = Document.CreateElement("Record")
            Dim xnItem As XmlElement = Document.CreateElement("RecordType")
            xnItem.InnerText = "E"
            xnRecordRoot.AppendChild(xnItem)

            xnItem = Document.CreateElement("FEIN")
            xnItem.SetAttribute("Label", "Federal EIN:")
            xnItem.InnerText = str.Substring(5, 9)
            xnRecordRoot.AppendChild(xnItem)

            xnItem = Document.CreateElement("EmployerName")
            xnItem.SetAttribute("Label", "Employer Name:")
            xnItem.InnerText = str.Substring(23, 50)
            xnRecordRoot.AppendChild(xnItem)

            xnItem = Document.CreateElement("UIAccountNum")
            xnItem.SetAttribute("Label", "UI Account #:")
            xnItem.InnerText = str.Substring(172, 15).TrimEnd()
            xnRecordRoot.AppendChild(xnItem)


            itemCount = 4
            Return xnRecordRoot

        End Function

        ''' <summary>
        ''' Needs at least 77 characters. Reads the SSN at offsets 1 to 9, three name parts at 10,
        ''' 30 and 42, the state code at 43 and 44, and wages as 12 whole digits at 63 plus 2
        ''' fraction digits at 75.
        ''' </summary>
        Protected Function CreateEmployeeRecord(ByVal str As String) As XmlElement ' Employee Wage Record - S
            Dim itemCount As Integer

            Dim strGrossWages As String


            Dim xnRecordRoot As XmlElement = Document.CreateElement("Record")
            Dim xnItem As XmlElement
            xnItem = Document.CreateElement("RecordType")
            xnItem.InnerText = "S"
            xnRecordRoot.AppendChild(xnItem)

            xnItem = Document.CreateElement("SSN")
            xnItem.SetAttribute("Label", "SSAN:")
            xnItem.InnerText = str.Substring(1, 9)
            xnRecordRoot.AppendChild(xnItem)

            xnItem = Document.CreateElement("EmployeeName")
            xnItem.SetAttribute("Label", "Employee Name:")
            ' Each part is trimmed but both separators are always added, so a blank last part
            ' leaves a trailing space and a blank middle part leaves two spaces together; offset
            ' 41 is not read.
            xnItem.InnerText = str.Substring(10, 20).Trim() & " " & str.Substring(30, 11).Trim() & " " & str.Substring(42, 1).Trim()
            xnRecordRoot.AppendChild(xnItem)

            xnItem = Document.CreateElement("StateCode")
            xnItem.SetAttribute("Label", "State Code:")
            xnItem.InnerText = str.Substring(43, 2)
            xnRecordRoot.AppendChild(xnItem)

            xnItem = Document.CreateElement("GrossWages")
            xnItem.SetAttribute("Label", "Gross Wages:")
            ' With 000000012345 and 67 the string is 000000012345.67. The loop finds the first
            ' non-zero character at index 7 and removes the seven zeros before it, giving
            ' 12345.67.
            strGrossWages = str.Substring(63, 12) & "." & str.Substring(75, 2)
            For lp1 As Integer = 0 To strGrossWages.Length - 1
                If Not strGrossWages.Substring(lp1, 1) = "0" Then
                    strGrossWages = strGrossWages.Remove(0, lp1)
                    Exit For
                End If
            Next
            ' An all-zero amount such as 000000000000.00 stops the loop at the point, leaving .00,
            ' so a 0 is put in front to give 0.00.
            If strGrossWages.StartsWith(".") Then strGrossWages = "0" & strGrossWages
            xnItem.InnerText = strGrossWages
            xnRecordRoot.AppendChild(xnItem)

            itemCount = 5
            Return xnRecordRoot

        End Function

        ''' <summary>
        ''' Needs at least 68 characters: a 7-digit record count at offset 1, then three amounts of
        ''' 12 whole digits plus 2 fraction digits at offsets 26, 40 and 54.
        ''' </summary>
        Protected Function CreateTotalRecord(ByVal str As String) As XmlElement
            Dim itemCount As Integer

            Dim strTmp As String

            Dim xnRecordRoot As XmlElement = Document.CreateElement("Record")
            Dim xnItem As XmlElement
            xnItem = Document.CreateElement("RecordType")
            xnItem.InnerText = "T"
            xnRecordRoot.AppendChild(xnItem)

            xnItem = Document.CreateElement("TotEmployees")
            xnItem.SetAttribute("Label", "Total S Records:")
            ' The count has no decimal point, so an all-zero count never meets a non-zero
            ' character and the loop removes nothing.
            strTmp = str.Substring(1, 7)
            For lp1 As Integer = 0 To strTmp.Length - 1
                If Not strTmp.Substring(lp1, 1) = "0" Then
                    strTmp = strTmp.Remove(0, lp1)
                    Exit For
                End If
            Next
            ' Turns that all-zero case into 0; a count such as 0000120 becomes 120 through the
            ' loop instead.
            If strTmp = "0000000" Then strTmp = "0"
            xnItem.InnerText = strTmp
            xnRecordRoot.AppendChild(xnItem)

            xnItem = Document.CreateElement("GrossWages")
            xnItem.SetAttribute("Label", "Gross Wages:")
            ' Same conversion as the employee wages: 000000500000 with 00 becomes 500000.00.
            strTmp = str.Substring(26, 12) & "." & str.Substring(38, 2)
            For lp1 As Integer = 0 To strTmp.Length - 1
                If Not strTmp.Substring(lp1, 1) = "0" Then
                    strTmp = strTmp.Remove(0, lp1)
                    Exit For
                End If
            Next
            If strTmp.StartsWith(".") Then strTmp = "0" & strTmp
            xnItem.InnerText = strTmp
            xnRecordRoot.AppendChild(xnItem)

            xnItem = Document.CreateElement("ExcessWages")
            xnItem.SetAttribute("Label", "Excess Wages:")
            ' Excess wages use the same 12-plus-2 digit layout and the same zero stripping.
            strTmp = str.Substring(40, 12) & "." & str.Substring(52, 2)
            For lp1 As Integer = 0 To strTmp.Length - 1
                If Not strTmp.Substring(lp1, 1) = "0" Then
                    strTmp = strTmp.Remove(0, lp1)
                    Exit For
                End If
            Next
            If strTmp.StartsWith(".") Then strTmp = "0" & strTmp
            xnItem.InnerText = strTmp
            xnRecordRoot.AppendChild(xnItem)

            xnItem = Document.CreateElement("TaxableWages")
            xnItem.SetAttribute("Label", "Taxable Wages:")
            ' The fields sit back to back: the taxable amount begins at 54, right after the excess
            ' fraction digits at 52 and 53.
            strTmp = str.Substring(54, 12) & "." & str.Substring(66, 2)
            For lp1 As Integer = 0 To strTmp.Length - 1
                If Not strTmp.Substring(lp1, 1) = "0" Then
                    strTmp = strTmp.Remove(0, lp1)
                    Exit For
                End If
            Next
            If strTmp.StartsWith(".") Then strTmp = "0" & strTmp
            xnItem.InnerText = strTmp
            xnRecordRoot.AppendChild(xnItem)

            itemCount = 5
            Return xnRecordRoot
        End Function

    End Class

#End Region

#Region "WA03 Excess Wage Reports"

    ''' <summary>
    ''' Handles a layout with one-letter codes E, S and T, with row counts 5, 4 and 3, where the
    ''' page-break test looks five rows ahead.
    ''' </summary>
    Friend Class EmployerRecordWriter
        Inherits MagneticMediaJournalReport

        Private _pageIndex As Integer = 0
        Private _isFirstPage As Boolean = True

        Friend Sub WriteReport(ByVal xdUpload As XmlDocument, ByVal FileName As String)

            'Fills the Address Information
            LoadDocument(xdUpload, FileName)

            'Fills Report Record Information
            ReadRecordFile(FileName)

            'Fills Report Summary
            Document.DocumentElement.AppendChild(_reportDataElement)

            Me.ShowDisplayWindow(True)


        End Sub


        ''' <summary>
        ''' Same read loop as the quarterly writer, with different row counts and a break test that
        ''' adds room for five more rows.
        ''' </summary>
        Friend Sub ReadRecordFile(ByVal FileName As String)

            Dim TotalPages As Integer = 1
            Dim linecount As Integer = 0

            Dim xnRecord As XmlElement = Nothing
            Dim iPageItemsCount As Integer = 0


            Dim CurrentPageHeight As Single = Layout.StartPosition

            Dim objReader As System.IO.StreamReader = Nothing


            Try

                objReader = New IO.StreamReader(FileName)

                While objReader.Peek() >= 0
                    Dim nextline As String = objReader.ReadLine

                    Select Case nextline.PadRight(1).Substring(0, 1)
                        Case "E"
                            xnRecord = CreateEmployerRecord(nextline)
                            iPageItemsCount = 5
                            CurrentPageHeight = CurrentPageHeight + (Layout.BodyHeight * iPageItemsCount)

                        Case "S"
                            xnRecord = CreateEmployeeRecord(nextline)
                            iPageItemsCount = 4
                            CurrentPageHeight = CurrentPageHeight + (Layout.BodyHeight * iPageItemsCount)

                        Case "T"
                            xnRecord = CreateTotalRecord(nextline)
                            iPageItemsCount = 3
                            CurrentPageHeight = CurrentPageHeight + (Layout.BodyHeight * iPageItemsCount)

                    End Select


                    ' Adds five rows, the largest count in this loop, to a height that already
                    ' includes this record, so a page breaks as soon as one more record of any
                    ' type might not fit. With BodyHeight 12, StartPosition 100 and BreakPosition
                    ' 700, a height of 650 breaks because 650 + 60 = 710 exceeds 700, even though
                    ' 650 alone does not.
                    If CurrentPageHeight + (Layout.BodyHeight * 5) > Layout.BreakPosition Then
                        TotalPages = TotalPages + 1
                        ' The restart counts only this record's rows, and the record is appended
                        ' after StartPage3 has run.
                        CurrentPageHeight = Layout.StartPosition + (Layout.BodyHeight * iPageItemsCount)
                        StartPage3(TotalPages)
                    End If
                    iPageItemsCount = 0

                    If xnRecord IsNot Nothing Then FillReportXML(xnRecord)

                End While

            Catch ex As Exception
                MessageBox.Show(ex.Message, "Magnetic Media File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                If objReader IsNot Nothing Then objReader.Close()
            End Try

            ' Holds the pages counted so far, also after a read error.
            LastPage2 = TotalPages

        End Sub


        ''' <summary>
        ''' Same as the quarterly writer: the record goes under the current page element, and
        ''' re-appending the page element moves it to the end instead of duplicating it.
        ''' </summary>
        Private Sub FillReportXML(ByVal Node As XmlElement)
            _currentPageElement.AppendChild(Node)
            _reportDataElement.AppendChild(_currentPageElement)
        End Sub


        ''' <summary>
        ''' Needs at least 187 characters. Reads the name code at offset 158, the tax type at 167,
        ''' the state code at 168 and 169, and the UI account at 175 to 186, trimmed on both sides.
        ''' </summary>
        Private Function CreateEmployerRecord(ByVal str As String) As XmlElement
            Dim itemCount As Integer


            Dim xnRecordRoot As XmlElement = Document.CreateElement("Record")
            Dim xnItem As XmlElement

            xnItem = Document.CreateElement("RecordType")
            xnItem.InnerText = "E"
            xnRecordRoot.AppendChild(xnItem)

            xnItem = Document.CreateElement("NameCode")
            xnItem.SetAttribute("Label", "Name Code:")
            xnItem.InnerText = str.Substring(158, 1)
            xnRecordRoot.AppendChild(xnItem)

            xnItem = Document.CreateElement("TaxType")
            xnItem.SetAttribute("Label", "Tax Type:")
            xnItem.InnerText = str.Substring(167, 1)
            xnRecordRoot.AppendChild(xnItem)

            xnItem = Document.CreateElement("StateCode")
            xnItem.SetAttribute("Label", "State Code:")
            xnItem.InnerText = str.Substring(168, 2)
            xnRecordRoot.AppendChild(xnItem)

            xnItem = Document.CreateElement("UIAccountNum")
            xnItem.SetAttribute("Label", "UI Account #:")
            xnItem.InnerText = str.Substring(175, 12).Trim()
            xnRecordRoot.AppendChild(xnItem)


            itemCount = 5
            Return xnRecordRoot

        End Function

        ''' <summary>
        ''' Needs at least 140 characters. The SSN and the 27-character name are trimmed; the wages
        ''' are 7 whole digits at offset 131 plus 2 fraction digits at 138.
        ''' </summary>
        Private Function CreateEmployeeRecord(ByVal str As String) As XmlElement
            Dim itemCount As Integer

            Dim strGrossWages As String


            Dim xnRecordRoot As XmlElement = Document.CreateElement("Record")
            Dim xnItem As XmlElement

            xnItem = Document.CreateElement("RecordType")
            xnItem.InnerText = "S"
            xnRecordRoot.AppendChild(xnItem)

            xnItem = Document.CreateElement("SSN")
            xnItem.SetAttribute("Label", "SSAN:")
            xnItem.InnerText = str.Substring(1, 9).Trim()
            xnRecordRoot.AppendChild(xnItem)

            xnItem = Document.CreateElement("EmployeeName")
            xnItem.SetAttribute("Label", "Employee Name:")
            xnItem.InnerText = str.Substring(10, 27).Trim()
            xnRecordRoot.AppendChild(xnItem)

            xnItem = Document.CreateElement("UIWages")
            xnItem.SetAttribute("Label", "Quarterly Wages:")
            ' 0001250 with 00 gives 0001250.00, and the loop removes three zeros for 1250.00. An
            ' all-zero amount ends up as .00 and then 0.00 through the check below.
            strGrossWages = str.Substring(131, 7) & "." & str.Substring(138, 2)
            For lp1 As Integer = 0 To strGrossWages.Length - 1
                If Not strGrossWages.Substring(lp1, 1) = "0" Then
                    strGrossWages = strGrossWages.Remove(0, lp1)
                    Exit For
                End If
            Next
            If strGrossWages.StartsWith(".") Then strGrossWages = "0" & strGrossWages
            xnItem.InnerText = strGrossWages

            xnRecordRoot.AppendChild(xnItem)

            itemCount = 4
            Return xnRecordRoot

        End Function

        ''' <summary>
        ''' Needs at least 47 characters: a 7-digit count at offset 1 and wages of 11 whole digits
        ''' at 34 plus 2 fraction digits at 45.
        ''' </summary>
        Protected Function CreateTotalRecord(ByVal str As String) As XmlElement
            Dim itemCount As Integer

            Dim strTmp As String

            Dim xnRecordRoot As XmlElement = Document.CreateElement("Record")
            Dim xnItem As XmlElement
            xnItem = Document.CreateElement("RecordType")
            xnItem.InnerText = "T"
            xnRecordRoot.AppendChild(xnItem)

            xnItem = Document.CreateElement("TotEmployees")
            xnItem.SetAttribute("Label", "Total S Records:")
            strTmp = str.Substring(1, 7)
            For lp1 As Integer = 0 To strTmp.Length - 1
                If Not strTmp.Substring(lp1, 1) = "0" Then
                    strTmp = strTmp.Remove(0, lp1)
                    Exit For
                End If
            Next
            ' There is no all-zero check for this count, so 0000000 is shown as it stands, while
            ' 0000042 becomes 42.
            xnItem.InnerText = strTmp
            xnRecordRoot.AppendChild(xnItem)

            xnItem = Document.CreateElement("TotWages")
            xnItem.SetAttribute("Label", "Total Wages:")
            ' 00000987654 with 32 becomes 00000987654.32, and after stripping, 987654.32.
            strTmp = str.Substring(34, 11) & "." & str.Substring(45, 2)
            For lp1 As Integer = 0 To strTmp.Length - 1
                If Not strTmp.Substring(lp1, 1) = "0" Then
                    strTmp = strTmp.Remove(0, lp1)
                    Exit For
                End If
            Next
            If strTmp.StartsWith(".") Then strTmp = "0" & strTmp
            xnItem.InnerText = strTmp
            xnRecordRoot.AppendChild(xnItem)

            itemCount = 3
            Return xnRecordRoot

        End Function

    End Class
#End Region

    ''' <summary>
    ''' Handles a layout of two-letter codes RA, RE, RS and RF. RA and RE lines go to
    ''' BuildAgentRecord and BuildRecipientRecord with row counts 12 and 6; RS and RF go to this
    ''' class's builders.
    ''' </summary>
    Friend Class ExtendedRecordWriter
        Inherits MagneticMediaJournalReport

        Private _pageIndex As Integer = 0
        Private _isFirstPage As Boolean = True

        Friend Sub WriteReport(ByVal xdUpload As XmlDocument, ByVal FileName As String)

            'Fills the Address Information
            LoadDocument(xdUpload, FileName)

            'Fills Report Record Information
            ReadRecordFile(FileName)

            'Fills Report Summary
            Document.DocumentElement.AppendChild(_reportDataElement)

            Me.ShowDisplayWindow(True)


        End Sub


        ''' <summary>
        ''' Reads the file like the other writers but keys on the first two characters; a page
        ''' breaks only when the height itself passes Layout.BreakPosition.
        ''' </summary>
        Friend Sub ReadRecordFile(ByVal FileName As String)

            Dim TotalPages As Integer = 1
            Dim linecount As Integer = 0

            Dim xnRecord As XmlElement = Nothing
            Dim iPageItemsCount As Integer = 0


            Dim CurrentPageHeight As Single = Layout.StartPosition

            Dim objReader As System.IO.StreamReader = Nothing


            Try

                objReader = New IO.StreamReader(FileName)

                While objReader.Peek() >= 0
                    Dim nextline As String = objReader.ReadLine

                    ' Padding to two characters lets an empty or one-character line reach the
                    ' Select without throwing; such a line then matches no case.
                    Select Case nextline.PadRight(2).Substring(0, 2)
                        Case "RA"
                            xnRecord = BuildAgentRecord(nextline)
                            iPageItemsCount = 12
                            CurrentPageHeight = CurrentPageHeight + (Layout.BodyHeight * iPageItemsCount)


                        Case "RE"
                            xnRecord = BuildRecipientRecord(nextline)
                            iPageItemsCount = 6
                            CurrentPageHeight = CurrentPageHeight + (Layout.BodyHeight * iPageItemsCount)


                        Case "RS"
                            ' Employee Base Record data
                            xnRecord = CreateEmployeeRecord(nextline)
                            iPageItemsCount = 4
                            CurrentPageHeight = CurrentPageHeight + (Layout.BodyHeight * iPageItemsCount)


                        Case "RF"
                            xnRecord = CreateFinalRecord(nextline)
                            ' Two rows, matching the RecordType and RWTotal elements
                            ' CreateFinalRecord adds.
                            iPageItemsCount = 2

                            CurrentPageHeight = CurrentPageHeight + (Layout.BodyHeight * iPageItemsCount)

                    End Select


                    If CurrentPageHeight > Layout.BreakPosition Then
                        TotalPages = TotalPages + 1
                        CurrentPageHeight = Layout.StartPosition + (Layout.BodyHeight * iPageItemsCount)
                        StartPage3(TotalPages)
                    End If
                    iPageItemsCount = 0

                    If xnRecord IsNot Nothing Then FillReportXML(xnRecord)

                End While

            Catch ex As Exception
                MessageBox.Show(ex.Message, "Magnetic Media File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                If objReader IsNot Nothing Then objReader.Close()
            End Try


            ' Holds the pages counted so far, also after a read error.
            LastPage2 = TotalPages

        End Sub

        ''' <summary>
        ''' Same placement as the other writers: the page element is moved to the end of
        ''' _reportDataElement again after each record.
        ''' </summary>
        Private Sub FillReportXML(ByVal Node As XmlElement)
            _currentPageElement.AppendChild(Node)
            _reportDataElement.AppendChild(_currentPageElement)
        End Sub


        ''' <summary>
        ''' Needs at least 213 characters. Reads three name parts at offsets 18, 33 and 48, the SSN
        ''' at 9 to 17, and wages of 9 whole digits at 202 plus 2 fraction digits at 211.
        ''' </summary>
        Private Function CreateEmployeeRecord(ByVal str As String) As XmlElement
            Dim itemCount As Integer


            Dim xnRecordRoot As XmlElement = Document.CreateElement("Record")
            Dim xnItem As XmlElement

            xnItem = Document.CreateElement("RecordType")
            xnItem.InnerText = "RS"
            xnRecordRoot.AppendChild(xnItem)

            Dim EmpName As String = str.Substring(18, 15).Trim()
            ' The part at 33 is joined only when it has text, so a blank one leaves no double
            ' space. The other two parts are always joined by one space, so a blank part at 48
            ' still leaves a trailing space.
            If str.Substring(33, 15).Trim() <> "" Then
                EmpName = EmpName & " " & str.Substring(33, 15).Trim() & " " & str.Substring(48, 20).Trim()
            Else
                EmpName = EmpName & " " & str.Substring(48, 20).Trim()
            End If

            xnItem = Document.CreateElement("EmployeeName")
            xnItem.SetAttribute("Label", "Employee Name:")
            xnItem.InnerText = EmpName


            xnRecordRoot.AppendChild(xnItem)

            xnItem = Document.CreateElement("SSN")
            xnItem.SetAttribute("Label", "SSAN:")
            xnItem.InnerText = str.Substring(9, 9).Trim()
            xnRecordRoot.AppendChild(xnItem)

            xnItem = Document.CreateElement("TotWages")
            xnItem.SetAttribute("Label", "Total Wages:")
            ' 000045000 with 75 gives 000045000.75, and after the loop removes three zeros,
            ' 45000.75.
            Dim strGrossWages As String = str.Substring(202, 9) & "." & str.Substring(211, 2)
            For lp1 As Integer = 0 To strGrossWages.Length - 1
                If Not strGrossWages.Substring(lp1, 1) = "0" Then
                    strGrossWages = strGrossWages.Remove(0, lp1)
                    Exit For
                End If
            Next
            If strGrossWages.StartsWith(".") Then strGrossWages = "0" & strGrossWages
            xnItem.InnerText = strGrossWages
            xnRecordRoot.AppendChild(xnItem)


            itemCount = 4
            Return xnRecordRoot

        End Function
        ''' <summary>
        ''' Reads nothing from the line: every RF line gives the same two-element record, with an
        ''' empty RWTotal and its fixed label.
        ''' </summary>
        Private Function CreateFinalRecord(ByVal str As String) As XmlElement
            Dim itemCount As Integer


            Dim xnRecordRoot As XmlElement = Document.CreateElement("Record")
            Dim xnItem As XmlElement

            xnItem = Document.CreateElement("RecordType")
            xnItem.InnerText = "RF"
            xnRecordRoot.AppendChild(xnItem)

            xnItem = Document.CreateElement("RWTotal")
            xnItem.SetAttribute("Label", "No Entry Required")
            xnItem.InnerText = ""
            xnRecordRoot.AppendChild(xnItem)

            itemCount = 2
            Return xnRecordRoot


        End Function
    End Class

#Region "Employer List"

    ''' <summary>
    ''' Handles an employer list with codes M and B, row counts 7 and 5, and a break limit set 15
    ''' units below Layout.BreakPosition.
    ''' </summary>
    Friend Class MasterRecordWriter
        Inherits MagneticMediaJournalReport

        Private _pageIndex As Integer = 0
        Private _isFirstPage As Boolean = True

        Friend Sub WriteReport(ByVal xdUpload As XmlDocument, ByVal FileName As String)
            'Fills the Address Information
            Me.LoadDocument(xdUpload, FileName)

            'Fills Report Record Information
            ReadRecordFile(FileName)

            'Fills Report Summary
            Document.DocumentElement.AppendChild(_reportDataElement)

            Me.ShowDisplayWindow(True)

        End Sub

        ''' <summary>
        ''' Same loop as the other writers; only M and B lines build records.
        ''' </summary>
        Friend Sub ReadRecordFile(ByVal FileName As String)
            Dim TotalPages As Integer = 1

            Dim xnRecord As XmlElement = Nothing
            Dim iPageItemsCount As Integer = 0

            Dim CurrentPageHeight As Single = Layout.StartPosition

            Dim objReader As System.IO.StreamReader = Nothing

            Try
                objReader = New IO.StreamReader(FileName)

                While objReader.Peek() >= 0
                    Dim nextline As String = objReader.ReadLine

                    Select Case nextline.PadRight(1).Substring(0, 1)
                        Case "M"
                            xnRecord = CreateEmployerRecord(nextline)
                            iPageItemsCount = 7
                            CurrentPageHeight = CurrentPageHeight + (Layout.BodyHeight * iPageItemsCount)

                        Case "B"
                            xnRecord = CreateEmployeeRecord(nextline)
                            iPageItemsCount = 5
                            CurrentPageHeight = CurrentPageHeight + (Layout.BodyHeight * iPageItemsCount)

                    End Select


                    ' With BodyHeight 12, StartPosition 100 and BreakPosition 700, an M record
                    ' that takes the height from 620 to 704 breaks, since 704 > 685. The height
                    ' then restarts at 100 + 84 = 184.
                    If CurrentPageHeight > Layout.BreakPosition - 15 Then
                        TotalPages = TotalPages + 1
                        CurrentPageHeight = Layout.StartPosition + (Layout.BodyHeight * iPageItemsCount)
                        StartPage3(TotalPages)
                    End If
                    iPageItemsCount = 0

                    If xnRecord IsNot Nothing Then FillReportXML(xnRecord)
                End While

            Catch ex As Exception
                MessageBox.Show(ex.Message, "Magnetic Media File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                If objReader IsNot Nothing Then objReader.Close()
            End Try

            ' Holds the pages counted so far, also after a read error.
            LastPage2 = TotalPages
        End Sub

        ''' <summary>
        ''' Needs at least 142 characters. The name (15 to 44) and address (51 to 85) keep their
        ''' padding; the TPID comes from offsets 1 to 12.
        ''' </summary>
        Private Function CreateEmployerRecord(ByVal str As String) As XmlElement
            Dim itemCount As Integer
            Dim strTmp As String
            Dim xnRecordRoot As XmlElement = Document.CreateElement("Record")
            Dim xnItem As XmlElement

            xnItem = Document.CreateElement("RecordType")
            xnItem.InnerText = "M"
            xnRecordRoot.AppendChild(xnItem)

            xnItem = Document.CreateElement("EmployerName")
            xnItem.SetAttribute("Label", "Employer Name:")
            xnItem.InnerText = str.Substring(15, 30)
            xnRecordRoot.AppendChild(xnItem)

            xnItem = Document.CreateElement("TPID")
            xnItem.SetAttribute("Label", "TPID:")
            xnItem.InnerText = str.Substring(1, 12)
            xnRecordRoot.AppendChild(xnItem)

            xnItem = Document.CreateElement("EmployerAddress")
            xnItem.SetAttribute("Label", "Address:")
            xnItem.InnerText = str.Substring(51, 35)
            xnRecordRoot.AppendChild(xnItem)

            ' City, state and postcode are joined with slashes after trailing spaces are trimmed;
            ' offsets 108 to 110 are not read. A blank part keeps its separators, so a blank state
            ' leaves two slashes with spaces between.
            strTmp = str.Substring(86, 20).TrimEnd()
            strTmp = strTmp & " / " & str.Substring(106, 2).TrimEnd()
            strTmp = strTmp & " / " & str.Substring(111, 9).TrimEnd()

            xnItem = Document.CreateElement("CityStateZip")
            xnItem.SetAttribute("Label", "City/State/Zip:")
            xnItem.InnerText = strTmp
            xnRecordRoot.AppendChild(xnItem)


            xnItem = Document.CreateElement("TotalEmployee")
            xnItem.SetAttribute("Label", "Total Employees:")
            ' TrimEnd runs before the zero stripping, so 0042 followed by two spaces becomes 42. A
            ' count of 000000 has no non-zero character and stays 000000, and an all-blank field
            ' becomes empty.
            strTmp = str.Substring(122, 6).TrimEnd()
            For lp1 As Integer = 0 To strTmp.Length - 1
                If Not strTmp.Substring(lp1, 1) = "0" Then
                    strTmp = strTmp.Remove(0, lp1)
                    Exit For
                End If
            Next
            xnItem.InnerText = strTmp
            xnRecordRoot.AppendChild(xnItem)


            xnItem = Document.CreateElement("TotWages")
            xnItem.SetAttribute("Label", "Total Wages:")

            ' Same 12-plus-2 conversion: 000001234567 with 89 becomes 1234567.89.
            strTmp = str.Substring(128, 12) & "." & str.Substring(140, 2)
            For lp1 As Integer = 0 To strTmp.Length - 1
                If Not strTmp.Substring(lp1, 1) = "0" Then
                    strTmp = strTmp.Remove(0, lp1)
                    Exit For
                End If
            Next
            If strTmp.StartsWith(".") Then strTmp = "0" & strTmp
            xnItem.InnerText = strTmp
            xnRecordRoot.AppendChild(xnItem)

            itemCount = 7
            Return xnRecordRoot

        End Function

        ''' <summary>
        ''' Needs at least 54 characters: SSN at 1 to 9, name at 10 to 39, wages of 10 whole digits
        ''' at 40 plus 2 fraction digits at 50, and weeks at 52 and 53.
        ''' </summary>
        Private Function CreateEmployeeRecord(ByVal str As String) As XmlElement
            Dim itemCount As Integer

            Dim strTmp As String
            Dim xnRecordRoot As XmlElement = Document.CreateElement("Record")
            Dim xnItem As XmlElement

            xnItem = Document.CreateElement("RecordType")
            xnItem.InnerText = "B"
            xnRecordRoot.AppendChild(xnItem)

            xnItem = Document.CreateElement("EmployeeName")
            xnItem.SetAttribute("Label", "Employee Name:")
            xnItem.InnerText = str.Substring(10, 30).Trim()
            xnRecordRoot.AppendChild(xnItem)

            xnItem = Document.CreateElement("SSN")
            xnItem.SetAttribute("Label", "SSAN:")

            strTmp = str.Substring(1, 9).TrimEnd()
            xnItem.InnerText = strTmp

            xnRecordRoot.AppendChild(xnItem)

            xnItem = Document.CreateElement("TotWages")
            xnItem.SetAttribute("Label", "Total Wages:")
            ' 0000012000 with 50 gives 0000012000.50, and after stripping, 12000.50.
            strTmp = str.Substring(40, 10) & "." & str.Substring(50, 2)
            For lp1 As Integer = 0 To strTmp.Length - 1
                If Not strTmp.Substring(lp1, 1) = "0" Then
                    strTmp = strTmp.Remove(0, lp1)
                    Exit For
                End If
            Next
            If strTmp.StartsWith(".") Then strTmp = "0" & strTmp
            xnItem.InnerText = strTmp
            xnRecordRoot.AppendChild(xnItem)

            xnItem = Document.CreateElement("Weeks")
            xnItem.SetAttribute("Label", "Base Weeks:")
            ' Weeks is a two-digit count with no point: 07 becomes 7 and 26 stays 26, while 00 has
            ' no non-zero character and stays 00.
            strTmp = str.Substring(52, 2)
            For lp1 As Integer = 0 To strTmp.Length - 1
                If Not strTmp.Substring(lp1, 1) = "0" Then
                    strTmp = strTmp.Remove(0, lp1)
                    Exit For
                End If
            Next
            If strTmp.StartsWith(".") Then strTmp = "0" & strTmp
            xnItem.InnerText = strTmp

            xnRecordRoot.AppendChild(xnItem)

            itemCount = 5
            Return xnRecordRoot

        End Function

        ''' <summary>
        ''' Same placement as the other writers: the record is appended to the current page element,
        ''' which is moved again to the end of _reportDataElement.
        ''' </summary>
        Private Sub FillReportXML(ByVal Node As XmlElement)
            _currentPageElement.AppendChild(Node)
            _reportDataElement.AppendChild(_currentPageElement)
        End Sub

    End Class

#End Region
End Namespace
