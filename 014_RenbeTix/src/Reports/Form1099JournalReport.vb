' Builds a printable journal from a Form 1099 electronic filing file by reading every line into
' memory and turning each line into XML page elements for the report base class to display. Each
' line is a fixed-width record whose first character selects its kind (T, A, B, C, F or Z).
' NewCreateReport walks the lines in file order, reserves vertical space for each one, and opens a
' new Page element when that space passes the break position. It then hands the line to a writer
' that appends a Record element with Item children to the current page. The payer type read from
' an A record is kept across the loop and decides which writer and height the B records after it
' get, so each B record depends on the A record before it. LoadAndBuild is the entry point; it
' fills the line list and the pages before the display window is shown.
Namespace Reports
''' <summary>
''' Journal report whose pages are built from the lines of a filing file rather than from stored
''' data; Document, Layout and LastPage2 are used here but not declared in this class.
''' </summary>
Class Form1099JournalReport
    Inherits ReportPrinterBase

#Region " Report Constants Function & Constructor "

    ''' <summary>
    ''' Shared so GetJournalTitle can return the title without an instance; the constructor also
    ''' assigns it as the report title.
    ''' </summary>
    Private Shared sReportName As String = "Form 1099 Electronic Filing Journal"
    ''' <summary>
    ''' Shared so GetProcessingKey can return the help topic without an instance; the constructor
    ''' also assigns it to HelpTopic.
    ''' </summary>
    Private Shared sHelpTopic As String = "MM1099Processing"

    ''' <summary>
    ''' Sets the report's identity, title, help topic and layout flags on the base class. Page
    ''' numbering is turned off here, even though NewCreateReport still gives every Page element a
    ''' Number attribute starting at 1.
    ''' </summary>
    Friend Sub New()
        MyBase.New()
        Identifier2 = CType(2031, RenbeTix.Support.cEnum.RpIdentifier)
        ReportTitle = sReportName
        CanChangeLayout = True
        IsPageNumbered = False
        HelpTopic = sHelpTopic
        Me.ApplyPrinterSettings(False, False, "**", 0)
    End Sub
    ''' <summary>
    ''' Returns the same shared string that the constructor uses as ReportTitle.
    ''' </summary>
    Public Shared Function GetJournalTitle() As String
        GetJournalTitle = sReportName
    End Function
    ''' <summary>
    ''' Returns True unconditionally; no setting or state is checked.
    ''' </summary>
    Public Shared Function IsJournalEnabled() As Boolean
        IsJournalEnabled = True
    End Function
    ''' <summary>
    ''' Returns the shared help-topic string, the same value the constructor assigns to HelpTopic.
    ''' </summary>
    Public Shared Function GetProcessingKey() As String
        GetProcessingKey = sHelpTopic
    End Function

#End Region

#Region "   Report Implementation   "

    ''' <summary>
    ''' One String per file line, in file order, with line endings removed. ReadFileToArrayList
    ''' replaces the list on each run, and NewCreateReport reads it by index.
    ''' </summary>
    Private mFileLines As ArrayList   'lines read from the electronic filing file
    ''' <summary>
    ''' The Page element currently being filled. NewCreateReport replaces it at each page break, and
    ''' every Record...Write method appends to whatever it holds, so the writers rely on the loop
    ''' having set it first.
    ''' </summary>
    Private mPage As System.Xml.XmlElement

    ''' <summary>
    ''' Reading and building run to completion before ShowDisplayWindow, so the window opens on
    ''' finished pages rather than an empty document.
    ''' </summary>
    Public Sub LoadAndBuild()
        ReadFileToArrayList()
        Me.ShowDisplayWindow(True)
    End Sub

    ''' <summary>
    ''' Loads the filing file into mFileLines and then builds the report from it. A missing or
    ''' unreadable file does not stop the report; it becomes a one-line Z record instead.
    ''' </summary>
    Private Sub ReadFileToArrayList()
        Dim strmF As System.IO.StreamReader = Nothing
        Dim sFileIn As String = ""
        ' The wait cursor covers both the file read and the XML build, because NewCreateReport is
        ' called from inside this method; the cursor is reset only after the build returns.
        Cursor.Current = Cursors.WaitCursor

        'read file to arraylist
        mFileLines = New ArrayList
        ' The path comes from the stored setting, with the default given here used when nothing is
        ' saved.
        sFileIn = AppState.RegistrySettings.GetSetting("Form 1099 Mag Media", "File Spec", "A:\IRSTAX")
        Try
            strmF = New System.IO.StreamReader(sFileIn)
            ' Peek returns -1 at end of stream, so the loop stops after the last line, including a
            ' last line that has no line ending.
            While strmF.Peek >= 0    'is there more data
                mFileLines.Add(strmF.ReadLine())
            End While
        Catch ex As Exception
            ' Any failure to open or read the file is turned into a Z line, appended after
            ' whatever lines were already read, so the build still runs. The Z case reads no
            ' fields from its line, so this short text needs no fixed width.
            mFileLines.Add("Z No File")
        Finally
            ' The reader stays Nothing when the StreamReader constructor itself threw, hence the
            ' check before Close.
            If strmF IsNot Nothing Then
                strmF.Close()
            End If
        End Try
        ' The build runs only after the list is complete, because the loop in NewCreateReport
        ' indexes the whole list.
        NewCreateReport()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Makes one pass over mFileLines and lays records onto pages by height. Each record's height
    ''' is fLineSize times Layout.BodyHeight, and fLineSize depends on the record letter and, for B
    ''' records, on the payer type from the last A record. For example, after an A record whose type
    ''' character is 6, each B line gets height 9 × BodyHeight and is written by RecordB_INTWrite.
    ''' The page that is still open when the loop ends is appended at the end.
    ''' </summary>
    Private Sub NewCreateReport()
        Dim iR As Integer = 0
        Dim fSelected As Boolean
        Dim iPage As Integer
        Dim fLineSize As Single
        Dim sRec, sPayer As String
        sRec = ""
        sPayer = ""
        ' The base-class setup calls run before any Page exists; the loop below reads Document and
        ' Layout after they have run.
        BuildReportXml()
        Me.AddCompanyElement(False, False)
        AddReportPeriod()
        WriteLayoutXml()
        ' All completed Page elements are appended under this single ReportData element, in page
        ' order.
        Dim xREoutput As System.Xml.XmlElement = Document.CreateElement("ReportData")
        Document.DocumentElement.AppendChild(xREoutput)
        Dim xREZ As System.Xml.XmlElement

        ' Vertical position in Layout's units. The first record starts below the page heading, and
        ' every record adds its height to this value.
        Dim iLinePosition As Single = Layout.StartPosition + Layout.HeadingHeight  'first line on page
        ' iPage starts at 0, so the first page gets Number 1 and the last value equals the page
        ' count.
        iPage += 1
        mPage = Document.CreateElement("Page")
        mPage.SetAttribute("Number", iPage)
        fSelected = False

        ' Lines are handled strictly in file order, because the sPayer set by an A line applies to
        ' the B lines that follow it.
        Do While iR <= mFileLines.Count - 1
            sRec = mFileLines(iR)
            ' An empty line matches no case, as does a line whose first character matches none. It
            ' keeps the previous record's fLineSize and still advances the position. Nothing is
            ' written for it.
            Select Case sRec.PadRight(1).Substring(0, 1)
                ' Each case sets how many BodyHeight units the record reserves on the page. The
                ' value stays in fLineSize until another record sets it, which is why records that
                ' match no case reuse the previous height.
                Case "T"
                    fLineSize = 11
                Case "A"
                    fLineSize = 7
                    ' Offset 26 is zero-based, so an A line must be at least 27 characters long or
                    ' Substring throws. A character other than A, 1, 6 or 9 leaves sPayer at its
                    ' previous value, so later B lines keep the earlier form type.
                    Select Case sRec.Substring(26, 1)
                        Case "A" 'MISC
                            sPayer = "MISC"
                        Case "1"
                            sPayer = "DIV"
                        Case "6"
                            sPayer = "INT"
                        Case "9"
                            sPayer = "R"
                    End Select
                Case "B"
                    ' If no A record has set sPayer yet, it is still "", so no case matches. The B
                    ' line then keeps the previous fLineSize here and gets no writer call below,
                    ' which leaves no element for it.
                    Select Case sPayer
                        Case "MISC"
                            fLineSize = 11
                        Case "DIV"
                            fLineSize = 12
                        Case "INT"
                            fLineSize = 9
                        Case "R"
                            fLineSize = 10
                    End Select

                Case "C"
                    fLineSize = 8
                Case "F"
                    fLineSize = 4
                ' Z lines reserve two body lines. This includes the "Z No File" line written when
                ' the file cannot be read.
                Case "Z"
                    fLineSize = 2
            End Select
            'check for end of page and adjust location accordingly

            iLinePosition += Layout.BodyHeight * fLineSize
            ' The record's height is added before the check, so a record that would run past
            ' BreakPosition moves whole onto a new page. For example, with a top of 100, a
            ' BodyHeight of 10 and a BreakPosition of 700, a position of 650 plus a DIV B record
            ' (12 × 10 = 120) gives 770, which exceeds 700 and starts a new page.
            If iLinePosition > Layout.BreakPosition Then
                xREoutput.AppendChild(mPage)  'append completed page
                iPage += 1
                mPage = Document.CreateElement("Page")
                mPage.SetAttribute("Number", iPage)

                ' The new page's position is set to the top plus this record's height, not to the
                ' bare top, because the record about to be written is the first one on that page.
                iLinePosition = Layout.StartPosition + Layout.HeadingHeight + (Layout.BodyHeight * fLineSize)
            End If

            ' The second dispatch runs only after the page break has been decided, so the writers
            ' append the record to the page it actually belongs on.
            Select Case sRec.PadRight(1).Substring(0, 1)
                Case "T"
                    RecordTWrite(sRec)
                Case "A"
                    RecordAWrite(sRec)
                Case "B"
                    Select Case sPayer
                        Case "MISC"
                            RecordB_MISCWrite(sRec)
                        Case "DIV"
                            RecordB_DIVWrite(sRec)
                        Case "INT"
                            RecordB_INTWrite(sRec)
                        Case "R"
                            RecordB_RWrite(sRec)
                    End Select
                Case "C"
                    RecordCWrite(sRec)
                Case "F"
                    RecordFWrite(sRec)
                ' A Z record gets an empty RecordZ element, with no Items and no fields read from
                ' the line.
                Case "Z"
                    xREZ = Document.CreateElement("RecordZ")
                    mPage.AppendChild(xREZ)
            End Select

            iR += 1
        Loop

        ' Appends the page left open by the loop. That page may hold as few as one record, and
        ' when the file has no lines it is an empty page numbered 1.
        If Not fSelected Then
            xREoutput.AppendChild(mPage)  'append completed page
        End If
        ' Reports the final page count (at least 1) to the base class.
        LastPage2 = iPage

    End Sub

    ''' <summary>
    ''' Writes a RecordT element from fixed zero-based offsets; the line must reach offset 392 (the
    ''' email field ends there), or Substring throws. Items are listed in the order shown on the
    ''' page, which is not file order: contact name (303) is read after the address fields (189
    ''' onward).
    ''' </summary>
    Private Sub RecordTWrite(ByVal sRecord As String)
        Dim xI, xd As System.Xml.XmlElement
        Dim sOut As String

        Dim xRT As System.Xml.XmlElement = Document.CreateElement("RecordT")
        mPage.AppendChild(xRT)

        xI = Document.CreateElement("Item")
        xI.SetAttribute("Title", "Year:")
        xI.SetAttribute("Col", "1")
        xRT.AppendChild(xI)
        xd = Document.CreateElement("Text")
        xd.SetAttribute("Col", "2")
        ' Offset 0 holds the record letter, so the year is read from the four characters right
        ' after it.
        xd.InnerText = sRecord.Substring(1, 4)
        xI.AppendChild(xd)

        xI = Document.CreateElement("Item")
        xI.SetAttribute("Title", "Transmitter TIN:")
        xI.SetAttribute("Col", "0")
        xRT.AppendChild(xI)
        xd = Document.CreateElement("Text")
        xd.SetAttribute("Col", "2")
        xd.InnerText = sRecord.Substring(6, 9)
        xI.AppendChild(xd)

        xI = Document.CreateElement("Item")
        xI.SetAttribute("Title", "Transmitter Control Code:")
        xI.SetAttribute("Col", "0")
        xRT.AppendChild(xI)
        sOut = sRecord.Substring(15, 5)
        ' The two characters at 20–21 are added only when they are not blank. For example, code
        ' "ABCDE" with "  " there shows just "ABCDE", while "X1" there shows "ABCDE (Replacement
        ' Char: X1)".
        If sRecord.Substring(20, 2).Trim <> "" Then
            sOut += " (Replacement Char: " + sRecord.Substring(20, 2).Trim + ")"
        End If
        ' A T at offset 27 adds the test-file note; any other character adds nothing.
        If sRecord.Substring(27, 1) = "T" Then
            sOut += " (Test File)"
        End If
        xd = Document.CreateElement("Text")
        xd.SetAttribute("Col", "2")
        xd.InnerText = sOut
        xI.AppendChild(xd)

        xI = Document.CreateElement("Item")
        xI.SetAttribute("Title", "Transmitter Name:")
        xI.SetAttribute("Col", "0")
        xRT.AppendChild(xI)
        xd = Document.CreateElement("Text")
        xd.SetAttribute("Col", "2")
        xd.InnerText = sRecord.Substring(29, 40)
        xI.AppendChild(xd)

        xI = Document.CreateElement("Item")
        xI.SetAttribute("Title", "Contact Company:")
        xI.SetAttribute("Col", "0")
        xRT.AppendChild(xI)
        xd = Document.CreateElement("Text")
        xd.SetAttribute("Col", "2")
        xd.InnerText = sRecord.Substring(109, 40)
        xI.AppendChild(xd)

        xI = Document.CreateElement("Item")
        xI.SetAttribute("Title", "Contact Name:")
        xI.SetAttribute("Col", "0")
        xRT.AppendChild(xI)
        xd = Document.CreateElement("Text")
        xd.SetAttribute("Col", "2")
        xd.InnerText = sRecord.Substring(303, 40)
        xI.AppendChild(xd)

        xI = Document.CreateElement("Item")
        xI.SetAttribute("Title", "Contact Address:")
        xI.SetAttribute("Col", "0")
        xRT.AppendChild(xI)
        xd = Document.CreateElement("Text")
        xd.SetAttribute("Col", "2")
        xd.InnerText = sRecord.Substring(189, 40)
        xI.AppendChild(xd)

        xI = Document.CreateElement("Item")
        xI.SetAttribute("Title", "Contact City, State, and Zip:")
        xI.SetAttribute("Col", "0")
        xRT.AppendChild(xI)
        ' City and state are trimmed but the 9-character zip is not, and the parts are joined with
        ' single spaces. For example, "SPRINGFIELD" padded to 40, "IL" and "62701    " give
        ' "SPRINGFIELD IL 62701    ".
        sOut = sRecord.Substring(229, 40).Trim
        sOut += " " + sRecord.Substring(269, 2).Trim
        sOut += " " + sRecord.Substring(271, 9)
        xd = Document.CreateElement("Text")
        xd.SetAttribute("Col", "2")
        xd.InnerText = sOut
        xI.AppendChild(xd)

        xI = Document.CreateElement("Item")
        xI.SetAttribute("Title", "Contact Telephone:")
        xI.SetAttribute("Col", "0")
        xRT.AppendChild(xI)
        xd = Document.CreateElement("Text")
        xd.SetAttribute("Col", "2")
        xd.InnerText = sRecord.Substring(343, 15)
        xI.AppendChild(xd)

        xI = Document.CreateElement("Item")
        xI.SetAttribute("Title", "Contact Email Address:")
        xI.SetAttribute("Col", "0")
        xRT.AppendChild(xI)
        xd = Document.CreateElement("Text")
        xd.SetAttribute("Col", "2")
        xd.InnerText = sRecord.Substring(358, 35)
        xI.AppendChild(xd)

    End Sub
    ''' <summary>
    ''' Writes a RecordA element. The line must reach offset 238 (the phone field ends there), or
    ''' Substring throws.
    ''' </summary>
    Private Sub RecordAWrite(ByVal sRecord As String)
        Dim xI, xd As System.Xml.XmlElement
        Dim sOut As String = ""

        Dim xRA As System.Xml.XmlElement = Document.CreateElement("RecordA")
        mPage.AppendChild(xRA)

        xI = Document.CreateElement("Item")
        xI.SetAttribute("Title", "Type:")
        xI.SetAttribute("Col", "1")
        xRA.AppendChild(xI)
        xd = Document.CreateElement("Text")
        xd.SetAttribute("Col", "2")
        ' Uses the same type-character mapping as NewCreateReport, here producing a label. An
        ' unmatched character leaves sOut as "", so the Type item is written with empty text.
        Select Case sRecord.Substring(26, 1)
            Case "A" 'MISC
                sOut = "Form 1099-MISC"
            Case "1"
                sOut = "Form 1099-DIV"
            Case "6"
                sOut = "Form 1099-INT"
            Case "9"
                sOut = "Form 1099-R"
        End Select
        xd.InnerText = sOut
        xI.AppendChild(xd)

        xI = Document.CreateElement("Item")
        xI.SetAttribute("Title", "Payer TIN:")
        xI.SetAttribute("Col", "0")
        xRA.AppendChild(xI)
        xd = Document.CreateElement("Text")
        xd.SetAttribute("Col", "2")
        xd.InnerText = sRecord.Substring(11, 9)
        xI.AppendChild(xd)

        xI = Document.CreateElement("Item")
        xI.SetAttribute("Title", "Payer Name:")
        xI.SetAttribute("Col", "0")
        xRA.AppendChild(xI)
        xd = Document.CreateElement("Text")
        xd.SetAttribute("Col", "2")
        xd.InnerText = sRecord.Substring(52, 40)
        xI.AppendChild(xd)

        xI = Document.CreateElement("Item")
        xI.SetAttribute("Title", "Payer Address:")
        xI.SetAttribute("Col", "0")
        xRA.AppendChild(xI)
        xd = Document.CreateElement("Text")
        xd.SetAttribute("Col", "2")
        xd.InnerText = sRecord.Substring(133, 40)
        xI.AppendChild(xd)

        xI = Document.CreateElement("Item")
        xI.SetAttribute("Title", "Payer City, State, and Zip:")
        xI.SetAttribute("Col", "0")
        xRA.AppendChild(xI)
        ' Reuses sOut after the Type item, joining trimmed city, trimmed state and the untrimmed
        ' 9-character zip as in the T record.
        sOut = sRecord.Substring(173, 40).Trim
        sOut += " " + sRecord.Substring(213, 2).Trim
        sOut += " " + sRecord.Substring(215, 9)
        xd = Document.CreateElement("Text")
        xd.SetAttribute("Col", "2")
        xd.InnerText = sOut
        xI.AppendChild(xd)

        xI = Document.CreateElement("Item")
        xI.SetAttribute("Title", "Payer Telephone:")
        xI.SetAttribute("Col", "0")
        xRA.AppendChild(xI)
        xd = Document.CreateElement("Text")
        xd.SetAttribute("Col", "2")
        xd.InnerText = sRecord.Substring(224, 15)
        xI.AppendChild(xd)

    End Sub
    ''' <summary>
    ''' Writes a MISC RecordB element. The four B writers share the payee block (TIN, account, name,
    ''' address, city line) at the same offsets and differ only in their amount items, so the line
    ''' must reach offset 497 for the city line.
    ''' </summary>
    Private Sub RecordB_MISCWrite(ByVal sRecord As String)
        'Type = MISC
        Dim xIt As System.Xml.XmlElement
        Dim cAmount As Decimal
        Dim s As String
        s = ""

        Dim xRB As System.Xml.XmlElement = Document.CreateElement("RecordB")
        xRB.SetAttribute("Type", "MISC")
        mPage.AppendChild(xRB)

        xIt = Document.CreateElement("Item")
        xIt.SetAttribute("Title", "Payee TIN:")
        xIt.SetAttribute("Col1", "0")
        xIt.SetAttribute("Col2", "2")
        ' A TIN that is all spaces is shown as "-Missing-" and skips the type check.
        s = sRecord.Substring(11, 9).Trim
        If s = "" Then
            s = "-Missing-"
        Else
            ' Only a 2 at offset 10 marks SSAN; any other character, including a space, marks a
            ' non-blank TIN as FEIN.
            If sRecord.Substring(10, 1) = "2" Then
                s += " (SSAN)"
            Else
                s += " (FEIN)"
            End If
        End If
        xIt.InnerText = s
        xRB.AppendChild(xIt)

        xIt = Document.CreateElement("Item")
        xIt.SetAttribute("Title", "Payee Account:")
        xIt.SetAttribute("Col1", "0")
        xIt.SetAttribute("Col2", "2")
        xIt.InnerText = sRecord.Substring(20, 20)
        xRB.AppendChild(xIt)

        xIt = Document.CreateElement("Item")
        xIt.SetAttribute("Title", "Payee Name:")
        xIt.SetAttribute("Col1", "0")
        xIt.SetAttribute("Col2", "2")
        xIt.InnerText = sRecord.Substring(247, 40)
        xRB.AppendChild(xIt)

        xIt = Document.CreateElement("Item")
        xIt.SetAttribute("Title", "Payee Address:")
        xIt.SetAttribute("Col1", "0")
        xIt.SetAttribute("Col2", "2")
        xIt.InnerText = sRecord.Substring(367, 40)
        xRB.AppendChild(xIt)

        xIt = Document.CreateElement("Item")
        xIt.SetAttribute("Title", "Payee City, State, and Zip:")
        xIt.SetAttribute("Col", "0")
        xIt.SetAttribute("Col2", "2")
        ' Same city, state and zip join as the T and A records, from the payee offsets 447, 487
        ' and 489.
        s = sRecord.Substring(447, 40).Trim
        s += " " + sRecord.Substring(487, 2).Trim
        s += " " + sRecord.Substring(489, 9)
        xIt.InnerText = s
        xRB.AppendChild(xIt)

        xIt = Document.CreateElement("Item")
        xIt.SetAttribute("Title", "Rent:")
        ' The amount items cycle through column pairs 11/12, 13/14 and 15/16, which places three
        ' amounts on each row in item order.
        xIt.SetAttribute("Col1", "11")
        xIt.SetAttribute("Col2", "12")
        ' Each amount field is 12 digits with an implied two decimals. For example, "000000012345"
        ' becomes 12345 / 100 = 123.45 and is formatted as "123.45", while a zero field gives
        ' "0.00". A field that CDec cannot parse, such as one of all spaces, throws.
        cAmount = CDec(sRecord.Substring(54, 12)) / 100
        s = Format(cAmount, "0.00")
        xIt.InnerText = s
        xRB.AppendChild(xIt)

        xIt = Document.CreateElement("Item")
        xIt.SetAttribute("Title", "Royalties:")
        xIt.SetAttribute("Col1", "13")
        xIt.SetAttribute("Col2", "14")
        cAmount = CDec(sRecord.Substring(66, 12)) / 100
        s = Format(cAmount, "0.00")
        xIt.InnerText = s
        xRB.AppendChild(xIt)

        xIt = Document.CreateElement("Item")
        xIt.SetAttribute("Title", "Other:")
        xIt.SetAttribute("Col1", "15")
        xIt.SetAttribute("Col2", "16")
        cAmount = CDec(sRecord.Substring(78, 12)) / 100
        s = Format(cAmount, "0.00")
        xIt.InnerText = s
        xRB.AppendChild(xIt)

        xIt = Document.CreateElement("Item")
        xIt.SetAttribute("Title", "Fed Tax:")
        xIt.SetAttribute("Col1", "11")
        xIt.SetAttribute("Col2", "12")
        cAmount = CDec(sRecord.Substring(90, 12)) / 100
        s = Format(cAmount, "0.00")
        xIt.InnerText = s
        xRB.AppendChild(xIt)

        xIt = Document.CreateElement("Item")
        xIt.SetAttribute("Title", "Fishing:")
        xIt.SetAttribute("Col1", "13")
        xIt.SetAttribute("Col2", "14")
        cAmount = CDec(sRecord.Substring(102, 12)) / 100
        s = Format(cAmount, "0.00")
        xIt.InnerText = s
        xRB.AppendChild(xIt)

        xIt = Document.CreateElement("Item")
        xIt.SetAttribute("Title", "Medical:")
        xIt.SetAttribute("Col1", "15")
        xIt.SetAttribute("Col2", "16")
        cAmount = CDec(sRecord.Substring(114, 12)) / 100
        s = Format(cAmount, "0.00")
        xIt.InnerText = s
        xRB.AppendChild(xIt)

        xIt = Document.CreateElement("Item")
        xIt.SetAttribute("Title", "Nonemployee:")
        xIt.SetAttribute("Col1", "11")
        xIt.SetAttribute("Col2", "12")
        cAmount = CDec(sRecord.Substring(126, 12)) / 100
        s = Format(cAmount, "0.00")
        xIt.InnerText = s
        xRB.AppendChild(xIt)

        xIt = Document.CreateElement("Item")
        xIt.SetAttribute("Title", "In Lieu of Div:")
        xIt.SetAttribute("Col1", "13")
        xIt.SetAttribute("Col2", "14")
        cAmount = CDec(sRecord.Substring(138, 12)) / 100
        s = Format(cAmount, "0.00")
        xIt.InnerText = s
        xRB.AppendChild(xIt)

        xIt = Document.CreateElement("Item")
        xIt.SetAttribute("Title", "Crop Ins:")
        xIt.SetAttribute("Col1", "15")
        xIt.SetAttribute("Col2", "16")
        ' Amount offsets step by 12 from 54, and this item jumps from 138 to 162, so the 12
        ' characters at 150–161 are not shown for MISC.
        cAmount = CDec(sRecord.Substring(162, 12)) / 100
        s = Format(cAmount, "0.00")
        xIt.InnerText = s
        xRB.AppendChild(xIt)

        xIt = Document.CreateElement("Item")
        xIt.SetAttribute("Title", "Golden Para:")
        xIt.SetAttribute("Col1", "11")
        xIt.SetAttribute("Col2", "12")
        cAmount = CDec(sRecord.Substring(174, 12)) / 100
        s = Format(cAmount, "0.00")
        xIt.InnerText = s
        xRB.AppendChild(xIt)

        xIt = Document.CreateElement("Item")
        xIt.SetAttribute("Title", "Attorney:")
        xIt.SetAttribute("Col1", "13")
        xIt.SetAttribute("Col2", "14")
        cAmount = CDec(sRecord.Substring(186, 12)) / 100
        s = Format(cAmount, "0.00")
        xIt.InnerText = s
        xRB.AppendChild(xIt)

    End Sub
    ''' <summary>
    ''' Writes a DIV RecordB element with the shared payee block, then 14 amounts read contiguously
    ''' from offset 54 through 221 in steps of 12.
    ''' </summary>
    Private Sub RecordB_DIVWrite(ByVal sRecord As String)
        'Type = DIV
        Dim xItm As System.Xml.XmlElement
        Dim cAmount As Decimal
        Dim s As String
        s = ""

        Dim xRB As System.Xml.XmlElement = Document.CreateElement("RecordB")
        xRB.SetAttribute("Type", "DIV")
        mPage.AppendChild(xRB)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Payee TIN:")
        xItm.SetAttribute("Col1", "0")
        xItm.SetAttribute("Col2", "2")
        ' Same blank-TIN and SSAN/FEIN rule as the MISC writer.
        s = sRecord.Substring(11, 9).Trim
        If s = "" Then
            s = "-Missing-"
        Else
            If sRecord.Substring(10, 1) = "2" Then
                s += " (SSAN)"
            Else
                s += " (FEIN)"
            End If
        End If
        xItm.InnerText = s
        xRB.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Payee Account:")
        xItm.SetAttribute("Col1", "0")
        xItm.SetAttribute("Col2", "2")
        xItm.InnerText = sRecord.Substring(20, 20)
        xRB.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Payee Name:")
        xItm.SetAttribute("Col1", "0")
        xItm.SetAttribute("Col2", "2")
        xItm.InnerText = sRecord.Substring(247, 40)
        xRB.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Payee Address:")
        xItm.SetAttribute("Col1", "0")
        xItm.SetAttribute("Col2", "2")
        xItm.InnerText = sRecord.Substring(367, 40)
        xRB.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Payee City, State, and Zip:")
        xItm.SetAttribute("Col", "0")
        xItm.SetAttribute("Col2", "2")
        s = sRecord.Substring(447, 40).Trim
        s += " " + sRecord.Substring(487, 2).Trim
        s += " " + sRecord.Substring(489, 9)
        xItm.InnerText = s
        xRB.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Ordinary:")
        xItm.SetAttribute("Col1", "11")
        xItm.SetAttribute("Col2", "12")
        ' Same parse as MISC: 12 digits divided by 100 and formatted with two decimals.
        cAmount = CDec(sRecord.Substring(54, 12)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRB.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Qualified:")
        xItm.SetAttribute("Col1", "13")
        xItm.SetAttribute("Col2", "14")
        cAmount = CDec(sRecord.Substring(66, 12)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRB.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Total Gain:")
        xItm.SetAttribute("Col1", "15")
        xItm.SetAttribute("Col2", "16")
        cAmount = CDec(sRecord.Substring(78, 12)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRB.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Post May 5:")
        xItm.SetAttribute("Col1", "11")
        xItm.SetAttribute("Col2", "12")
        cAmount = CDec(sRecord.Substring(90, 12)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRB.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "5-Year Gain:")
        xItm.SetAttribute("Col1", "13")
        xItm.SetAttribute("Col2", "14")
        cAmount = CDec(sRecord.Substring(102, 12)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRB.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Sec 1250 Gain:")
        xItm.SetAttribute("Col1", "15")
        xItm.SetAttribute("Col2", "16")
        cAmount = CDec(sRecord.Substring(114, 12)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRB.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Sec 1202 Gain:")
        xItm.SetAttribute("Col1", "11")
        xItm.SetAttribute("Col2", "12")
        cAmount = CDec(sRecord.Substring(126, 12)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRB.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "28% Gain:")
        xItm.SetAttribute("Col1", "13")
        xItm.SetAttribute("Col2", "14")
        cAmount = CDec(sRecord.Substring(138, 12)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRB.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Nontaxable:")
        xItm.SetAttribute("Col1", "15")
        xItm.SetAttribute("Col2", "16")
        cAmount = CDec(sRecord.Substring(150, 12)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRB.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Fed Tax:")
        xItm.SetAttribute("Col1", "11")
        xItm.SetAttribute("Col2", "12")
        cAmount = CDec(sRecord.Substring(162, 12)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRB.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Inv Expense:")
        xItm.SetAttribute("Col1", "13")
        xItm.SetAttribute("Col2", "14")
        cAmount = CDec(sRecord.Substring(174, 12)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRB.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Foreign:")
        xItm.SetAttribute("Col1", "15")
        xItm.SetAttribute("Col2", "16")
        cAmount = CDec(sRecord.Substring(186, 12)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRB.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Cash Liq:")
        xItm.SetAttribute("Col1", "11")
        xItm.SetAttribute("Col2", "12")
        cAmount = CDec(sRecord.Substring(198, 12)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRB.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Non-Cash Liq:")
        xItm.SetAttribute("Col1", "13")
        xItm.SetAttribute("Col2", "14")
        cAmount = CDec(sRecord.Substring(210, 12)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRB.AppendChild(xItm)

    End Sub
    ''' <summary>
    ''' Writes an INT RecordB element with the shared payee block, then six amounts at offsets 54
    ''' through 125, the fewest of the B writers.
    ''' </summary>
    Private Sub RecordB_INTWrite(ByVal sRecord As String)
        'Type = INT
        Dim xItm As System.Xml.XmlElement
        Dim cAmount As Decimal
        Dim s As String
        s = ""

        Dim xRB As System.Xml.XmlElement = Document.CreateElement("RecordB")
        xRB.SetAttribute("Type", "INT")
        mPage.AppendChild(xRB)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Payee TIN:")
        xItm.SetAttribute("Col1", "0")
        xItm.SetAttribute("Col2", "2")
        ' Same blank-TIN and SSAN/FEIN rule as the MISC writer.
        s = sRecord.Substring(11, 9).Trim
        If s = "" Then
            s = "-Missing-"
        Else
            If sRecord.Substring(10, 1) = "2" Then
                s += " (SSAN)"
            Else
                s += " (FEIN)"
            End If
        End If
        xItm.InnerText = s
        xRB.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Payee Account:")
        xItm.SetAttribute("Col1", "0")
        xItm.SetAttribute("Col2", "2")
        xItm.InnerText = sRecord.Substring(20, 20)
        xRB.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Payee Name:")
        xItm.SetAttribute("Col1", "0")
        xItm.SetAttribute("Col2", "2")
        xItm.InnerText = sRecord.Substring(247, 40)
        xRB.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Payee Address:")
        xItm.SetAttribute("Col1", "0")
        xItm.SetAttribute("Col2", "2")
        xItm.InnerText = sRecord.Substring(367, 40)
        xRB.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Payee City, State, and Zip:")
        xItm.SetAttribute("Col", "0")
        xItm.SetAttribute("Col2", "2")
        s = sRecord.Substring(447, 40).Trim
        s += " " + sRecord.Substring(487, 2).Trim
        s += " " + sRecord.Substring(489, 9)
        xItm.InnerText = s
        xRB.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Interest:")
        xItm.SetAttribute("Col1", "11")
        xItm.SetAttribute("Col2", "12")
        ' Same 12-digit, divide-by-100 parse as the other B writers.
        cAmount = CDec(sRecord.Substring(54, 12)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRB.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Early Withdrawal:")
        xItm.SetAttribute("Col1", "13")
        xItm.SetAttribute("Col2", "14")
        cAmount = CDec(sRecord.Substring(66, 12)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRB.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Savings Bonds:")
        xItm.SetAttribute("Col1", "15")
        xItm.SetAttribute("Col2", "16")
        cAmount = CDec(sRecord.Substring(78, 12)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRB.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Fed Tax:")
        xItm.SetAttribute("Col1", "11")
        xItm.SetAttribute("Col2", "12")
        cAmount = CDec(sRecord.Substring(90, 12)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRB.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Inv Expense:")
        xItm.SetAttribute("Col1", "13")
        xItm.SetAttribute("Col2", "14")
        cAmount = CDec(sRecord.Substring(102, 12)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRB.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Foreign Tax:")
        xItm.SetAttribute("Col1", "15")
        xItm.SetAttribute("Col2", "16")
        cAmount = CDec(sRecord.Substring(114, 12)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRB.AppendChild(xItm)

    End Sub
    ''' <summary>
    ''' Writes an R RecordB element with the shared payee block, then nine amounts starting at
    ''' offset 54.
    ''' </summary>
    Private Sub RecordB_RWrite(ByVal sRecord As String)
        'Type = R
        Dim xItm As System.Xml.XmlElement
        Dim cAmount As Decimal
        Dim s As String
        s = ""

        Dim xRB As System.Xml.XmlElement = Document.CreateElement("RecordB")
        xRB.SetAttribute("Type", "R")
        mPage.AppendChild(xRB)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Payee TIN:")
        xItm.SetAttribute("Col1", "0")
        xItm.SetAttribute("Col2", "2")
        ' Same blank-TIN and SSAN/FEIN rule as the MISC writer.
        s = sRecord.Substring(11, 9).Trim
        If s = "" Then
            s = "-Missing-"
        Else
            If sRecord.Substring(10, 1) = "2" Then
                s += " (SSAN)"
            Else
                s += " (FEIN)"
            End If
        End If
        xItm.InnerText = s
        xRB.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Payee Account:")
        xItm.SetAttribute("Col1", "0")
        xItm.SetAttribute("Col2", "2")
        xItm.InnerText = sRecord.Substring(20, 20)
        xRB.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Payee Name:")
        xItm.SetAttribute("Col1", "0")
        xItm.SetAttribute("Col2", "2")
        xItm.InnerText = sRecord.Substring(247, 40)
        xRB.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Payee Address:")
        xItm.SetAttribute("Col1", "0")
        xItm.SetAttribute("Col2", "2")
        xItm.InnerText = sRecord.Substring(367, 40)
        xRB.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Payee City, State, and Zip:")
        xItm.SetAttribute("Col", "0")
        xItm.SetAttribute("Col2", "2")
        s = sRecord.Substring(447, 40).Trim
        s += " " + sRecord.Substring(487, 2).Trim
        s += " " + sRecord.Substring(489, 9)
        xItm.InnerText = s
        xRB.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Gross:")
        xItm.SetAttribute("Col1", "11")
        xItm.SetAttribute("Col2", "12")
        ' Same 12-digit, divide-by-100 parse as the other B writers.
        cAmount = CDec(sRecord.Substring(54, 12)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRB.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Taxable:")
        xItm.SetAttribute("Col1", "13")
        xItm.SetAttribute("Col2", "14")
        cAmount = CDec(sRecord.Substring(66, 12)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRB.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Capital Gain:")
        xItm.SetAttribute("Col1", "15")
        xItm.SetAttribute("Col2", "16")
        cAmount = CDec(sRecord.Substring(78, 12)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRB.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Fed Tax:")
        xItm.SetAttribute("Col1", "11")
        xItm.SetAttribute("Col2", "12")
        cAmount = CDec(sRecord.Substring(90, 12)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRB.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Ins Contrib:")
        xItm.SetAttribute("Col1", "13")
        xItm.SetAttribute("Col2", "14")
        cAmount = CDec(sRecord.Substring(102, 12)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRB.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Appreciation:")
        xItm.SetAttribute("Col1", "15")
        xItm.SetAttribute("Col2", "16")
        cAmount = CDec(sRecord.Substring(114, 12)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRB.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Other:")
        xItm.SetAttribute("Col1", "11")
        xItm.SetAttribute("Col2", "12")
        ' Offsets jump from 114 to 138 here, so the 12 characters at 126–137 are not shown for
        ' this form type.
        cAmount = CDec(sRecord.Substring(138, 12)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRB.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Tot Contrib:")
        xItm.SetAttribute("Col1", "13")
        xItm.SetAttribute("Col2", "14")
        cAmount = CDec(sRecord.Substring(150, 12)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRB.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "IRA/SEP/SIMPLE:")
        xItm.SetAttribute("Col1", "15")
        xItm.SetAttribute("Col2", "16")
        cAmount = CDec(sRecord.Substring(162, 12)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRB.AppendChild(xItm)

    End Sub
    ''' <summary>
    ''' Writes a RecordC element holding a payee count and fourteen 18-digit totals. The line must
    ''' reach offset 266, or Substring throws.
    ''' </summary>
    Private Sub RecordCWrite(ByVal sRecord As String)
        Dim xItm As System.Xml.XmlElement
        Dim cAmount As Decimal
        Dim s As String
        s = ""

        Dim xRC As System.Xml.XmlElement = Document.CreateElement("RecordC")
        mPage.AppendChild(xRC)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Number of Payees:")
        xItm.SetAttribute("Col1", "0")
        xItm.SetAttribute("Col2", "2")
        ' CInt drops leading zeros before the number becomes the item's text. For example,
        ' "00000042" shows as "42", and a field that is not numeric throws.
        xItm.InnerText = CInt(sRecord.Substring(1, 8))
        xRC.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Total 1:")
        xItm.SetAttribute("Col1", "11")
        xItm.SetAttribute("Col2", "12")
        ' Totals are 18 characters wide and start every 18 characters from offset 15, with labels
        ' running 1–9 and then A–E. For example, a field of sixteen zeros followed by "50" becomes
        ' 50 / 100 and is shown as "0.50".
        cAmount = CDec(sRecord.Substring(15, 18)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRC.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Total 2:")
        xItm.SetAttribute("Col1", "13")
        xItm.SetAttribute("Col2", "14")
        cAmount = CDec(sRecord.Substring(33, 18)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRC.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Total 3:")
        xItm.SetAttribute("Col1", "15")
        xItm.SetAttribute("Col2", "16")
        cAmount = CDec(sRecord.Substring(51, 18)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRC.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Total 4:")
        xItm.SetAttribute("Col1", "11")
        xItm.SetAttribute("Col2", "12")
        cAmount = CDec(sRecord.Substring(69, 18)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRC.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Total 5:")
        xItm.SetAttribute("Col1", "13")
        xItm.SetAttribute("Col2", "14")
        cAmount = CDec(sRecord.Substring(87, 18)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRC.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Total 6:")
        xItm.SetAttribute("Col1", "15")
        xItm.SetAttribute("Col2", "16")
        cAmount = CDec(sRecord.Substring(105, 18)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRC.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Total 7:")
        xItm.SetAttribute("Col1", "11")
        xItm.SetAttribute("Col2", "12")
        ' Column pairs keep cycling 11/12, 13/14, 15/16 across all fourteen totals, as in the B
        ' writers.
        cAmount = CDec(sRecord.Substring(123, 18)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRC.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Total 8:")
        xItm.SetAttribute("Col1", "13")
        xItm.SetAttribute("Col2", "14")
        cAmount = CDec(sRecord.Substring(141, 18)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRC.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Total 9:")
        xItm.SetAttribute("Col1", "15")
        xItm.SetAttribute("Col2", "16")
        cAmount = CDec(sRecord.Substring(159, 18)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRC.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Total A:")
        xItm.SetAttribute("Col1", "11")
        xItm.SetAttribute("Col2", "12")
        cAmount = CDec(sRecord.Substring(177, 18)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRC.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Total B:")
        xItm.SetAttribute("Col1", "13")
        xItm.SetAttribute("Col2", "14")
        cAmount = CDec(sRecord.Substring(195, 18)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRC.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Total C:")
        xItm.SetAttribute("Col1", "15")
        xItm.SetAttribute("Col2", "16")
        cAmount = CDec(sRecord.Substring(213, 18)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRC.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Total D:")
        xItm.SetAttribute("Col1", "11")
        xItm.SetAttribute("Col2", "12")
        cAmount = CDec(sRecord.Substring(231, 18)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRC.AppendChild(xItm)

        xItm = Document.CreateElement("Item")
        xItm.SetAttribute("Title", "Total E:")
        xItm.SetAttribute("Col1", "13")
        xItm.SetAttribute("Col2", "14")
        cAmount = CDec(sRecord.Substring(249, 18)) / 100
        s = Format(cAmount, "0.00")
        xItm.InnerText = s
        xRC.AppendChild(xItm)

    End Sub
    ''' <summary>
    ''' Writes a RecordF element with two counts; the line must reach offset 56 for the second one.
    ''' </summary>
    Private Sub RecordFWrite(ByVal sRecord As String)
        Dim xIt As System.Xml.XmlElement

        Dim xRF As System.Xml.XmlElement = Document.CreateElement("RecordF")
        mPage.AppendChild(xRF)

        xIt = Document.CreateElement("Item")
        xIt.SetAttribute("Title", "Number of A Records:")
        xIt.SetAttribute("Col1", "0")
        xIt.SetAttribute("Col2", "2")
        ' As in the C record, CInt turns the 8-digit field into a plain number without leading
        ' zeros.
        xIt.InnerText = CInt(sRecord.Substring(1, 8))
        xRF.AppendChild(xIt)

        xIt = Document.CreateElement("Item")
        xIt.SetAttribute("Title", "Number of B Records:")
        xIt.SetAttribute("Col1", "0")
        xIt.SetAttribute("Col2", "2")
        ' The B-record count is read from offset 49, so the characters between 9 and 48 are not
        ' shown.
        xIt.InnerText = CInt(sRecord.Substring(49, 8))
        xRF.AppendChild(xIt)

    End Sub

#End Region


End Class

End Namespace
