' Builds the mailing-label pages for several states' magnetic-media wage filings, with one
' LabelPrinter subclass per state. Each class sets its title and layout flags in its constructor.
' Its Generate method calls BuildLabels and then shows the display window. BuildLabels loads
' options under a state-specific identifier and collects the label text from transmitter settings,
' company settings or the passed XML; some states also scan the named file for a count or a total.
' It then writes LabelCount labels from slot LabelStartPosition onward, opens a new numbered Page
' element every 30 slots, and stores the page count in LastPage2.
Option Strict Off
Option Explicit On

Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
''' <summary>
''' Idaho labels have six lines: the transmitter name, an account line, the quarter and year, gross
''' wages, a contact name, and a telephone line that can also carry volume text.
''' </summary>
Friend Class IdahoLabelReport
    Inherits LabelPrinter
    Friend Sub New()
        MyBase.New()
        ReportTitle = "Idaho Mag-Media Labels"
        Identifier2 = CType(2603, cEnum.RpIdentifier)
        CanChangeLayout = True
        IsPageNumbered = False
    End Sub
    ''' <summary>
    ''' BuildLabels must finish filling the document before ShowDisplayWindow runs, so these two
    ''' calls keep this order.
    ''' </summary>
    Friend Sub Generate(ByVal doc As System.Xml.XmlDocument, ByVal FileName As String)
        BuildLabels(doc, FileName)
        ShowDisplayWindow(True)
    End Sub
    ''' <summary>
    ''' First makes one pass over the file to see whether it covers more than one account, then
    ''' builds the fixed label text from that result, the transmitter, the company state and the
    ''' XML. Finally it writes the labels one by one.
    ''' </summary>
    Private Sub BuildLabels(ByVal doc As System.Xml.XmlDocument, ByVal FileName As String)
        Dim CalcPerPage, rec, RowCtr, PageCtr As Integer
        Dim MultiUnit, MultiPage As Boolean, NewPage As Boolean
        Dim Identifier As cEnum.RpIdentifier
        Dim RowNum As Integer
        Dim sr As IO.StreamReader

        Dim AccountUI, NumberString, WageString, ContactString As String
        Dim TransmitterName, TransmitterTelephone, QtrYearString As String
        Dim TempString, NewAcctNo, AcctNo, MultiText As String

        Dim PageNode, RowNode, LineNode As Xml.XmlElement
        PageNode = Nothing
        RowNode = Nothing
        LineNode = Nothing
        CalcPerPage = 0
        NumberString = ""
        AcctNo = ""
        MultiPage = False

        LoadOptions(CType(1275, cEnum.RpIdentifier))

        ' If the file can't be opened, the scan stops. Lines shorter than 40 characters are skipped.
        ' MultiPage keeps the value it had reached.
        Try
            sr = New IO.StreamReader(FileName)
            Do While sr.Peek >= 0
                TempString = sr.ReadLine
                ' Substring(30, 10) reads up to index 39, so a line needs at least 40 characters
                ' before the account slice can be taken.
                If TempString.Length < 40 Then Continue Do
                NewAcctNo = TempString.Substring(30, 10)
                ' On the first accepted line AcctNo is still empty, so the rec > 0 guard stops
                ' that line from counting as an account change. For example, lines with accounts
                ' A, A, B set MultiPage on the third line, and it stays set after that.
                If rec > 0 Then
                    If NewAcctNo <> AcctNo Then
                        MultiPage = True
                    End If
                End If
                AcctNo = NewAcctNo
                ' Here rec only counts accepted lines. The label loop below reuses it and restarts
                ' it at 1.
                rec += 1
            Loop
        Catch ex As Exception

        Finally
            If sr IsNot Nothing Then sr.Close()
        End Try

        TransmitterName = cMM_XX_Transmitter.GetTransmitterName
        ' An empty transmitter name falls back to the company name.
        If TransmitterName.Length = 0 Then TransmitterName = AppState.Company.Name
        ' When the file holds several accounts, the account line is left without a number and
        ' wages read "Multi Company". Otherwise the Idaho account and the XML subject-wage total
        ' are shown.
        If MultiPage Then
            ContactString = "Account No.: "
        Else
            ContactString = "Account No.: " & clsCoState.GetAccountUI("ID")
        End If
        If MultiPage Then
            WageString = "Gross Wages:  Multi Company"
        Else
            ' The "$#,##0" format rounds to whole dollars with thousands separators; for example,
            ' 12345.67 becomes "$12,346".
            WageString = "Gross Wages:  " & Format(CDec(doc.SelectSingleNode("//UIData/UI_SubjectWages").InnerText), "$#,##0")
        End If
        ' As the code stands, TransmitterTelephone gets the contact name and QtrYearString gets
        ' the telephone plus extension. These fill label lines five and six.
        TransmitterTelephone = cMM_XX_Transmitter.GetTransmitterContactName
        QtrYearString = cMM_XX_Transmitter.GetTransmitterContactTelephone & " " & cMM_XX_Transmitter.GetTransmitterContactExtension
        ' For quarter 3 this gives "Qtr/Yr: 3 / " followed by the year node's text.
        AccountUI = "Qtr/Yr: " & doc.SelectSingleNode("//ReportPeriod/Quarter").InnerText
        AccountUI = AccountUI & " / " & doc.SelectSingleNode("//ReportPeriod/Year").InnerText

        Identifier = CType(doc.SelectSingleNode("//Identifier").InnerText, cEnum.RpIdentifier)
        ' Only a stored "Multi" value for this identifier turns on volume text. A missing setting
        ' counts as "Individual".
        If (ReportPrinterBase.ReadDefaultSetting(Identifier, "MM Label Option", "Individual")) = "Multi" Then
            MultiUnit = True
        Else
            MultiUnit = False
        End If

        ' NewPage starts true so that the first label opens Page1.
        NewPage = True
        PageCtr = 0
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        ' If LabelCount is 0 or less, the loop never runs, no page is attached and LastPage2 ends
        ' at 0.
        For rec = 1 To LabelCount
            If NewPage Then
                PageCtr += 1
                PageNode = Document.CreateElement("Page" & PageCtr)
                NewPage = False
            End If

            ' The slot comes from LabelStartPosition, which need not be 0 on the first page. Once
            ' a page fills, later pages start at slot 0.
            RowNode = CreateLabelElement(LabelStartPosition)

            LineNode = Document.CreateElement("Line")
            LineNode.InnerText = TransmitterName
            RowNode.AppendChild(LineNode)

            LineNode = Document.CreateElement("Line")
            LineNode.InnerText = ContactString
            RowNode.AppendChild(LineNode)

            LineNode = Document.CreateElement("Line")
            LineNode.InnerText = AccountUI
            RowNode.AppendChild(LineNode)

            LineNode = Document.CreateElement("Line")
            LineNode.InnerText = WageString
            RowNode.AppendChild(LineNode)

            LineNode = Document.CreateElement("Line")
            LineNode.InnerText = TransmitterTelephone
            RowNode.AppendChild(LineNode)

            LineNode = Document.CreateElement("Line")
            If MultiUnit Then
                ' For example, with LabelCount 3 the second label ends in "Vol 2 of 3". In
                ' Individual mode the line keeps its six trailing spaces with nothing after them.
                MultiText = "Vol " & rec & " of " & LabelCount
            Else
                MultiText = ""
            End If
            LineNode.InnerText = QtrYearString & "      " & MultiText
            RowNode.AppendChild(LineNode)

            PageNode.AppendChild(RowNode)
            LabelStartPosition += 1
            ' Slots run from 0 to 29, so a page holds at most 30 labels. For example, starting at
            ' slot 25 with 10 labels puts 5 on Page1 (slots 25–29) and 5 on Page2 (slots 0–4).
            If LabelStartPosition > 29 Then
                Document.DocumentElement.AppendChild(PageNode)
                NewPage = True
                LabelStartPosition = 0 '  30 records
            End If

        Next rec

        ' A partly filled last page is attached only here. A page that filled exactly was already
        ' attached when NewPage was set, so it is not added twice.
        If NewPage = False Then Document.DocumentElement.AppendChild(PageNode)
        ' LastPage2 receives the number of Page elements created.
        LastPage2 = PageCtr
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    End Sub
End Class

''' <summary>
''' Illinois labels have five lines: name, account with period, contact, telephone, and a record
''' count with volume numbering.
''' </summary>
Friend Class IllinoisLabelReport
    Inherits LabelPrinter
    Friend Sub New()
        MyBase.New()
        ReportTitle = "Illinois Mag-Media Labels"
        Identifier2 = CType(2603, cEnum.RpIdentifier)
        CanChangeLayout = True
        IsPageNumbered = False
    End Sub
    Friend Sub Generate(ByVal doc As System.Xml.XmlDocument, ByVal FileName As String)
        BuildLabels(doc, FileName)
        ShowDisplayWindow(True)
    End Sub
    ''' <summary>
    ''' Each label field prefers the transmitter value and falls back to the matching XML node. The
    ''' record count comes from reading the file in fixed-size blocks.
    ''' </summary>
    Private Sub BuildLabels(ByVal doc As System.Xml.XmlDocument, ByVal FileName As String)
        Dim NewPage As Boolean
        Dim Cnt As Integer
        Dim rec, RowCtr, PageCtr As Integer
        Dim sr As IO.StreamReader

        Dim AccountNumber, MasterString As String
        Dim EstABString, DateString, NameString As String
        Dim ContactNumber, ContactName As String
        Dim cbuff() As Char
        Dim NumRecs As String

        Dim PageNode, RowNode, LineNode As Xml.XmlElement
        PageNode = Nothing
        ' ReDim gives the buffer an upper bound of 276, so there are 277 elements. Each Read fills
        ' at most the first 276 of them.
        ReDim cbuff(3 * 92)

        LoadOptions(CType(1280, cEnum.RpIdentifier))

        EstABString = cMM_XX_Transmitter.GetMdAccountNumber
        ' An empty transmitter account number falls back to the company's StateAccountUI node. The
        ' name, telephone and contact name below follow the same pattern.
        If EstABString.Length = 0 Then EstABString = doc.SelectSingleNode("//Company/StateAccountUI").InnerText

        NameString = cMM_XX_Transmitter.GetTransmitterName
        If NameString.Length = 0 Then NameString = doc.SelectSingleNode("//Company/name").InnerText

        ContactNumber = cMM_XX_Transmitter.GetTransmitterContactTelephone
        If ContactNumber.Length = 0 Then ContactNumber = doc.SelectSingleNode("//Contact/Telephone").InnerText

        ContactName = cMM_XX_Transmitter.GetTransmitterContactName
        If ContactName.Length = 0 Then ContactName = doc.SelectSingleNode("//Contact/Name").InnerText

        ' Produces "Qtr: 3 Yr: " followed by the year text for quarter 3.
        DateString = "Qtr: " & doc.SelectSingleNode("//ReportPeriod/Quarter").InnerText & " Yr: "
        DateString += doc.SelectSingleNode("//ReportPeriod/Year").InnerText

        Try
            Cnt = 0
            sr = New System.IO.StreamReader(FileName)
            ' Each Read takes up to 276 characters, line breaks included, so Cnt is the number of
            ' 276-character blocks rounded up. For example, a 600-character file gives 3. If
            ' opening or reading fails, Cnt keeps the blocks counted so far, or 0.
            Do While sr.Peek >= 0
                sr.Read(cbuff, 0, 92 * 3)
                Cnt += 1
            Loop
            sr.Close()
        Catch ex As Exception

        End Try
        ' With Option Strict Off, the Integer count is converted implicitly to the string shown on
        ' the label.
        NumRecs = Cnt

        NewPage = True
        PageCtr = 0
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        For rec = 1 To LabelCount
            If NewPage Then
                PageCtr += 1
                PageNode = Document.CreateElement("Page" & PageCtr)
                NewPage = False
            End If

            RowNode = CreateLabelElement(LabelStartPosition)

            LineNode = Document.CreateElement("Line")
            LineNode.InnerText = NameString
            RowNode.AppendChild(LineNode)

            LineNode = Document.CreateElement("Line")
            LineNode.InnerText = EstABString & "   " & DateString
            RowNode.AppendChild(LineNode)

            LineNode = Document.CreateElement("Line")
            LineNode.InnerText = "Contact: " & ContactName
            RowNode.AppendChild(LineNode)

            LineNode = Document.CreateElement("Line")
            LineNode.InnerText = "Telephone: " & ContactNumber
            RowNode.AppendChild(LineNode)

            LineNode = Document.CreateElement("Line")
            ' Volume numbering appears on every Illinois label whatever the label option, for
            ' example "Records: 3       Vol. 1 of 2".
            LineNode.InnerText = "Records: " & NumRecs & "       Vol. " & rec & " of " & LabelCount
            RowNode.AppendChild(LineNode)

            PageNode.AppendChild(RowNode)
            LabelStartPosition += 1
            ' Same 30-slot paging as the other states: slots 0–29, then a new page at slot 0.
            If LabelStartPosition > 29 Then
                Document.DocumentElement.AppendChild(PageNode)
                NewPage = True
                LabelStartPosition = 0 '  30 records
            End If

        Next rec

        ' Attaches a final page that was not filled; full pages were attached inside the loop.
        If NewPage = False Then Document.DocumentElement.AppendChild(PageNode)
        LastPage2 = PageCtr
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    End Sub
End Class

''' <summary>
''' Indiana labels have four lines: name, street, city/state/postal code, and FEIN. No file is read.
''' </summary>
Friend Class IndianaLabelReport
    Inherits LabelPrinter
    Friend Sub New()
        MyBase.New()
        ReportTitle = "Indiana Mag-Media Labels"
        Identifier2 = CType(2603, cEnum.RpIdentifier)
        CanChangeLayout = True
        IsPageNumbered = False
    End Sub
    Friend Sub Generate(ByVal doc As System.Xml.XmlDocument)
        BuildLabels(doc)
        ShowDisplayWindow(True)
    End Sub
    ''' <summary>
    ''' The FEIN is tested on its own. Name, street and the city line all depend on whether the
    ''' transmitter name is empty, so these three come either all from the transmitter or all from
    ''' the company XML nodes.
    ''' </summary>
    Private Sub BuildLabels(ByVal doc As System.Xml.XmlDocument)
        Dim MultiPage As Boolean, NewPage As Boolean
        Dim rec, PageCtr As Integer
        Dim Identifier As cEnum.RpIdentifier

        Dim MasterString, ContactNumber, ContactName As String
        Dim AddressLine, CityStateZip As String

        Dim PageNode, RowNode, LineNode As Xml.XmlElement
        PageNode = Nothing

        LoadOptions(CType(1286, cEnum.RpIdentifier))
        MasterString = cMM_XX_Transmitter.GetTransmitterFein
        If cMM_XX_Transmitter.GetTransmitterFein.Length = 0 Then MasterString = doc.SelectSingleNode("//Company/FEIN").InnerText

        ContactNumber = cMM_XX_Transmitter.GetTransmitterName
        If cMM_XX_Transmitter.GetTransmitterName.Length = 0 Then ContactNumber = doc.SelectSingleNode("//Company/Name").InnerText

        AddressLine = cMM_XX_Transmitter.GetTransmitterStreet
        If cMM_XX_Transmitter.GetTransmitterName.Length = 0 Then AddressLine = doc.SelectSingleNode("//Company/Street1").InnerText

        ' Built as "City, State PostalCode", with a comma after the city and a single space before
        ' the postal code.
        CityStateZip = cMM_XX_Transmitter.GetTransmitterCity & ", " & cMM_XX_Transmitter.GetTransmitterState & " " & cMM_XX_Transmitter.GetTransmitterPostalCode
        If cMM_XX_Transmitter.GetTransmitterName.Length = 0 Then
            CityStateZip = doc.SelectSingleNode("//Company/City").InnerText & ", "
            CityStateZip = CityStateZip & doc.SelectSingleNode("//Company/State").InnerText & " "
            CityStateZip = CityStateZip & doc.SelectSingleNode("//Company/PostalCode").InnerText
        End If

        Identifier = CType(doc.SelectSingleNode("//Identifier").InnerText, cEnum.RpIdentifier)
        ' The label option is read here, but the Indiana label lines below are the same in either
        ' mode.
        If (ReportPrinterBase.ReadDefaultSetting(Identifier, "MM Label Option", "Individual")) = "Multi" Then
            MultiPage = True
        Else
            MultiPage = False
        End If

        NewPage = True
        PageCtr = 0
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        ' Every label gets the same four lines; only the slot and the page change from one label
        ' to the next.
        For rec = 1 To LabelCount
            If NewPage Then
                PageCtr += 1
                PageNode = Document.CreateElement("Page" & PageCtr)
                NewPage = False
            End If

            RowNode = CreateLabelElement(LabelStartPosition)

            LineNode = Document.CreateElement("Line")
            LineNode.InnerText = ContactNumber
            RowNode.AppendChild(LineNode)

            LineNode = Document.CreateElement("Line")
            LineNode.InnerText = AddressLine
            RowNode.AppendChild(LineNode)

            LineNode = Document.CreateElement("Line")
            LineNode.InnerText = CityStateZip
            RowNode.AppendChild(LineNode)

            LineNode = Document.CreateElement("Line")
            LineNode.InnerText = MasterString
            RowNode.AppendChild(LineNode)

            PageNode.AppendChild(RowNode)
            LabelStartPosition += 1
            ' Page split at slot 29 works as in the other states, so each Page element holds at
            ' most 30 labels.
            If LabelStartPosition > 29 Then
                Document.DocumentElement.AppendChild(PageNode)
                NewPage = True
                LabelStartPosition = 0 '  30 records
            End If

        Next rec

        If NewPage = False Then Document.DocumentElement.AppendChild(PageNode)
        LastPage2 = PageCtr
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    End Sub
End Class
''' <summary>
''' Kansas labels begin with a wage-file name and then give the period, transmitter name, contact
''' name and contact phone. All of these come from the transmitter and XML, with no company
''' fallback.
''' </summary>
Friend Class KansasLabelReport
    Inherits LabelPrinter
    Friend Sub New()
        MyBase.New()
        ReportTitle = "Kansas Mag-Media Labels"
        Identifier2 = CType(2603, cEnum.RpIdentifier)
        CanChangeLayout = True
        IsPageNumbered = False
    End Sub
    Friend Sub Generate(ByVal doc As System.Xml.XmlDocument)
        BuildLabels(doc)
        ShowDisplayWindow(True)
    End Sub
    Private Sub BuildLabels(ByVal doc As System.Xml.XmlDocument)
        Dim MultiPage As Boolean, NewPage As Boolean
        Dim rec, PageCtr As Integer
        Dim Identifier As cEnum.RpIdentifier

        Dim EnWageString, QrtrYrString, TempString As String
        Dim ContactPhone, ContactName, ContactEmail As String
        Dim TempOutputString As String = ""

        Dim PageNode As Xml.XmlElement = Nothing
        Dim RowNode As Xml.XmlElement = Nothing
        Dim LineNode As Xml.XmlElement = Nothing

        LoadOptions(CType(1290, cEnum.RpIdentifier))

        EnWageString = cMM_XX_Transmitter.GetTransmitterName
        ContactName = cMM_XX_Transmitter.GetTransmitterContactName
        ContactPhone = cMM_XX_Transmitter.GetTransmitterContactTelephone
        ' " ext. " and the extension are added only when an extension is set; otherwise just the
        ' telephone is shown.
        If cMM_XX_Transmitter.GetTransmitterContactExtension <> "" Then ContactPhone = cMM_XX_Transmitter.GetTransmitterContactTelephone & " ext. " & cMM_XX_Transmitter.GetTransmitterContactExtension

        ' Produces "Qtr 3 Year " followed by the year text for quarter 3.
        QrtrYrString = "Qtr " & doc.SelectSingleNode("//ReportPeriod/Quarter").InnerText & " "
        QrtrYrString = QrtrYrString & "Year " & doc.SelectSingleNode("//ReportPeriod/Year").InnerText

        Identifier = CType(doc.SelectSingleNode("//Identifier").InnerText, cEnum.RpIdentifier)
        If (ReportPrinterBase.ReadDefaultSetting(Identifier, "MM Label Option", "Individual")) = "Multi" Then
            MultiPage = True
        Else
            MultiPage = False
        End If

        NewPage = True
        PageCtr = 0
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        For rec = 1 To LabelCount
            If NewPage Then
                PageCtr += 1
                PageNode = Document.CreateElement("Page" & PageCtr)
                NewPage = False
            End If

            RowNode = CreateLabelElement(LabelStartPosition)

            LineNode = Document.CreateElement("Line")
            ' In Multi mode the first label names "UIWAGE.TXT" and later labels put the volume
            ' number into the name. With three labels you get "UIWAGE.TXT   Vol 1 of 3",
            ' "UIWAGE2.TXT   Vol 2 of 3" and "UIWAGE3.TXT   Vol 3 of 3". In Individual mode every
            ' label reads "UIWAGE.TXT" with no volume.
            If MultiPage Then
                If rec = 1 Then ' always have the first file without a number
                    TempOutputString = "UIWAGE.TXT"
                    TempOutputString += "   Vol " & rec & " of " & LabelCount
                Else
                    TempOutputString = "UIWAGE" & rec & ".TXT"
                    TempOutputString += "   Vol " & rec & " of " & LabelCount
                End If
            Else
                TempOutputString = "UIWAGE.TXT"
            End If
            LineNode.InnerText = TempOutputString
            RowNode.AppendChild(LineNode)

            LineNode = Document.CreateElement("Line")
            LineNode.InnerText = QrtrYrString
            RowNode.AppendChild(LineNode)

            LineNode = Document.CreateElement("Line")
            LineNode.InnerText = EnWageString
            RowNode.AppendChild(LineNode)

            LineNode = Document.CreateElement("Line")
            LineNode.InnerText = ContactName
            RowNode.AppendChild(LineNode)

            LineNode = Document.CreateElement("Line")
            LineNode.InnerText = ContactPhone
            RowNode.AppendChild(LineNode)

            PageNode.AppendChild(RowNode)
            LabelStartPosition += 1
            ' After slot 29 the page is attached and the next label opens a new Page element at
            ' slot 0.
            If LabelStartPosition > 29 Then
                Document.DocumentElement.AppendChild(PageNode)
                NewPage = True
                LabelStartPosition = 0 '  30 records
            End If

        Next rec

        If NewPage = False Then Document.DocumentElement.AppendChild(PageNode)
        LastPage2 = PageCtr
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    End Sub
End Class

''' <summary>
''' Kentucky labels show a fixed heading, the period, the name, a KEIN account number, a wage total
''' summed from the file's T lines, and an optional volume line.
''' </summary>
Friend Class KentuckyLabelReport
    Inherits LabelPrinter
    Friend Sub New()
        MyBase.New()
        ReportTitle = "Kentucky Mag-Media Labels"
        Identifier2 = CType(2603, cEnum.RpIdentifier)
        CanChangeLayout = True
        IsPageNumbered = False
    End Sub
    Friend Sub Generate(ByVal doc As System.Xml.XmlDocument, ByVal FileName As String)
        BuildLabels(doc, FileName)
        ShowDisplayWindow(True)
    End Sub
    ''' <summary>
    ''' The file is scanned before any label text is built, because every label shows the same
    ''' DollarValue total.
    ''' </summary>
    Private Sub BuildLabels(ByVal doc As System.Xml.XmlDocument, ByVal FileName As String)
        Dim MultiPage As Boolean, NewPage As Boolean
        Dim rec, PageCtr As Integer
        Dim Identifier As cEnum.RpIdentifier
        Dim sr As IO.StreamReader

        Dim DollarValue As Decimal

        Dim MasterString, TempString, NumberString, EnglishString, NumberC, NewString As String

        Dim PageNode As Xml.XmlElement = Nothing
        Dim RowNode As Xml.XmlElement
        Dim LineNode As Xml.XmlElement
        Dim TempOutputString As String = ""
        Dim rwo, rwm, rws As Integer

        DollarValue = 0

        LoadOptions(CType(1295, cEnum.RpIdentifier))
        ' If the file can't be opened, or a T line is too short for these columns, the scan stops.
        ' An empty line is passed over.
        ' The total then keeps whatever was summed before the failure, or stays 0.
        Try
            sr = New IO.StreamReader(FileName)
            Do While sr.Peek >= 0
                TempString = sr.ReadLine
                If TempString.StartsWith("T", StringComparison.Ordinal) Then
                    ' Characters 12–23 hold whole dollars and characters 24–25 hold cents; they
                    ' are joined with a point. For example, "000000012345" and "67" give
                    ' "000000012345.67".
                    NumberString = TempString.Substring(12, 12) & "." & TempString.Substring(24, 2)
                    ' Removes leading zeros up to the first other character, which at the latest
                    ' is the point: "000000012345.67" becomes "12345.67", and all-zero dollars
                    ' leave ".67".
                    For rwo = 0 To NumberString.Length - 1  'strip zeroes
                        If NumberString.Substring(rwo, 1) <> "0" Then
                            NumberString = NumberString.Remove(0, rwo)
                            Exit For
                        End If
                    Next
                    ' CDec parses the trimmed text, so each T line adds its dollars and cents to
                    ' the running total.
                    DollarValue += CDec(NumberString)
                End If
            Loop
        Catch ex As Exception

        Finally
            If sr IsNot Nothing Then sr.Close()
        End Try

        NumberString = cMM_XX_Transmitter.GetMdAccountNumber
        ' An empty transmitter account falls back to the company's StateAccountUI node. The name
        ' below falls back to the Company/name node the same way.
        If NumberString.Length = 0 Then NumberString = doc.SelectSingleNode("//Company/StateAccountUI").InnerText

        EnglishString = cMM_XX_Transmitter.GetTransmitterName
        If EnglishString.Length = 0 Then EnglishString = doc.SelectSingleNode("//Company/name").InnerText

        ' Period text is quarter first, for example "3 / " followed by the year.
        NumberC = doc.SelectSingleNode("//ReportPeriod/Quarter").InnerText & " / "
        NumberC += doc.SelectSingleNode("//ReportPeriod/Year").InnerText

        Identifier = CType(doc.SelectSingleNode("//Identifier").InnerText, cEnum.RpIdentifier)
        If (ReportPrinterBase.ReadDefaultSetting(Identifier, "MM Label Option", "Individual")) = "Multi" Then
            MultiPage = True
        Else
            MultiPage = False
        End If

        NewPage = True
        PageCtr = 0
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        For rec = 1 To LabelCount
            If NewPage Then
                PageCtr += 1
                PageNode = Document.CreateElement("Page" & PageCtr)
                NewPage = False
            End If

            RowNode = CreateLabelElement(LabelStartPosition)

            LineNode = Document.CreateElement("Line")
            LineNode.InnerText = "UI Tax and Wage Records"
            RowNode.AppendChild(LineNode)

            LineNode = Document.CreateElement("Line")
            LineNode.InnerText = NumberC
            RowNode.AppendChild(LineNode)

            LineNode = Document.CreateElement("Line")
            LineNode.InnerText = EnglishString
            RowNode.AppendChild(LineNode)

            LineNode = Document.CreateElement("Line")
            LineNode.InnerText = "KEIN: " & NumberString
            RowNode.AppendChild(LineNode)

            LineNode = Document.CreateElement("Line")
            ' DollarValue uses the default Decimal-to-string conversion, with no thousands
            ' separator and the parsed scale kept. For example, a total of 10000.00 shows as
            ' "Wages: $10000.00".
            LineNode.InnerText = "Wages: $" & DollarValue
            RowNode.AppendChild(LineNode)

            LineNode = Document.CreateElement("Line")
            ' In Multi mode the sixth line reads like "# 2 of 3". Otherwise it is an empty line,
            ' so each label still has six lines.
            If MultiPage Then
                LineNode.InnerText = "# " & rec & " of " & LabelCount
            Else
                LineNode.InnerText = ""
            End If
            RowNode.AppendChild(LineNode)

            PageNode.AppendChild(RowNode)
            LabelStartPosition += 1
            ' Same 30-slot paging: after slot 29 the page is attached and the position goes back
            ' to 0.
            If LabelStartPosition > 29 Then
                Document.DocumentElement.AppendChild(PageNode)
                NewPage = True
                LabelStartPosition = 0 '  30 records
            End If

        Next rec

        If NewPage = False Then Document.DocumentElement.AppendChild(PageNode)
        LastPage2 = PageCtr
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    End Sub
End Class

''' <summary>
''' Louisiana labels come from the "Mag Media Submitter" settings when an LA account is stored
''' there, and from the company's settings otherwise. Volume numbering appears on every label.
''' </summary>
Friend Class LouisianaLabelReport
    Inherits LabelPrinter
    Friend Sub New()
        MyBase.New()
        ReportTitle = "Louisiana Mag-Media Labels"
        Identifier2 = CType(2603, cEnum.RpIdentifier)
        CanChangeLayout = True
        IsPageNumbered = False
    End Sub
    Friend Sub Generate(ByVal doc As System.Xml.XmlDocument)
        BuildLabels(doc)
        ShowDisplayWindow(True)
    End Sub
    Private Sub BuildLabels(ByVal doc As System.Xml.XmlDocument)
        Dim MultiPage As Boolean, NewPage As Boolean
        Dim rec, PageCtr As Integer
        Dim yr, qr, w, Str10, Str5, Str0, Str1, Str2, Str3, Str4, Str1Text As String

        Dim PageNode As Xml.XmlElement = Nothing
        Dim RowNode As Xml.XmlElement = Nothing
        Dim LineNode As Xml.XmlElement = Nothing
        LoadOptions(CType(1300, cEnum.RpIdentifier))

        ' qr puts the year before the quarter, unlike the other states, giving the year text, " /
        ' ", and then the quarter.
        qr = doc.SelectSingleNode("//ReportPeriod/Year").InnerText
        qr = qr & " / " & doc.SelectSingleNode("//ReportPeriod/Quarter").InnerText

        ' The volume number printed after "NO:" defaults to "1" when no setting is stored.
        Str0 = AppState.Program.GetSetting("Mag Media Submitter", "LA Volume Number", "1")
        Str10 = AppState.Program.GetSetting("Mag Media Submitter", "LA Account", "")
        ' A non-empty submitter LA Account selects the submitter block for every field. Otherwise
        ' the LA account comes from the company state and the rest from company Contact and
        ' Address settings.
        If Str10.Length <> 0 Then
            ' Str1Text begins with a space, and line two adds another, so the account and name end
            ' up two spaces apart.
            Str1Text = " " & AppState.Program.GetSetting("Mag Media Submitter", "Name", "")
            Str2 = AppState.Program.GetSetting("Mag Media Submitter", "Contact", "")
            Str3 = AppState.Program.GetSetting("Mag Media Submitter", "Telephone", "")
            Str4 = AppState.Program.GetSetting("Mag Media Submitter", "Location", "")
            Str5 = AppState.Program.GetSetting("Mag Media Submitter", "Delivery", "")
            Str1 = AppState.Program.GetSetting("Mag Media Submitter", "City", "")
            w = AppState.Program.GetSetting("Mag Media Submitter", "State", "")
            yr = AppState.Program.GetSetting("Mag Media Submitter", "Postal Code", "")
        Else
            Str10 = clsCoState.GetAccountUI("LA")
            Str1Text = " " & AppState.Company.Name
            Str2 = AppState.Company.GetSetting("Contact", "Name", "")
            Str3 = AppState.Company.GetSetting("Contact", "Telephone", "")
            Str4 = AppState.Company.GetSetting("Address", "Street1", "")
            Str5 = AppState.Company.GetSetting("Address", "Street2", "")
            Str1 = AppState.Company.GetSetting("Address", "City", "")
            w = AppState.Company.GetSetting("Address", "State", "")
            yr = AppState.Company.GetSetting("Address", "Postal Code", "")
        End If

        NewPage = True
        PageCtr = 0
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        For rec = 1 To LabelCount
            If NewPage Then
                PageCtr += 1
                PageNode = Document.CreateElement("Page" & PageCtr)
                NewPage = False
            End If

            RowNode = CreateLabelElement(LabelStartPosition)

            LineNode = Document.CreateElement("Line")
            ' Each label's first line ends with its own volume, for example "… NO: 1 Vol 2 of 3".
            Dim tempstring As String = " Vol " & rec & " of " & LabelCount
            LineNode.InnerText = qr & " NO: " & Str0 & tempstring
            RowNode.AppendChild(LineNode)

            LineNode = Document.CreateElement("Line")
            LineNode.InnerText = Str10 & " " & Str1Text
            RowNode.AppendChild(LineNode)

            LineNode = Document.CreateElement("Line")
            LineNode.InnerText = Str2 & " " & Str3
            RowNode.AppendChild(LineNode)

            LineNode = Document.CreateElement("Line")
            ' The street line uses Location or Street1, and falls back to Delivery or Street2 only
            ' when the first is empty.
            If Str4 <> "" Then
                tempstring = Str4
            Else
                tempstring = Str5
            End If
            LineNode.InnerText = tempstring
            RowNode.AppendChild(LineNode)

            LineNode = Document.CreateElement("Line")
            ' City, state and postal code are joined by single spaces with no comma.
            tempstring = Str1 & " " & w & " " & yr
            LineNode.InnerText = tempstring
            RowNode.AppendChild(LineNode)

            PageNode.AppendChild(RowNode)
            LabelStartPosition += 1
            ' Slots 0–29 fill one page; the next label opens a new page at slot 0.
            If LabelStartPosition > 29 Then
                Document.DocumentElement.AppendChild(PageNode)
                NewPage = True
                LabelStartPosition = 0 '  30 records
            End If

        Next rec

        ' Attaches a last page that was not filled, then records how many pages were created.
        If NewPage = False Then Document.DocumentElement.AppendChild(PageNode)
        LastPage2 = PageCtr
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

    End Sub
End Class

End Namespace
