' Builds a deposit requirement report for one pay date as XML pages and can also export those
' pages to a delimited text file. The constructor sets the report's identifier, title, date rules
' and a permission-gated CanChangeLayout flag on the base printer class. RunReport (interactive)
' and GenerateReport (with dates and a printer passed in) either rebuild through BuildReportXml8
' or call ResetReport, depending on that flag. BuildReportXml8 walks the payroll addup data in
' fixed sections and appends Item elements, made by xItem, to Page elements, starting a new page
' when the running vertical position would pass the break position; lTotal gathers every section
' total into the grand total. DoFile opens the file-option form, and its ClickCreateFile event
' runs DoCreateFile, which reads Page/Item nodes from RpXML and writes one delimited row per item.
Option Strict On
Option Explicit On

Imports RenbeTix.Support

Namespace Reports
''' <summary>
''' Report settings live in the base printer class; this class fills them in and produces the page
''' data.
''' </summary>
Friend Class DepositRequirementReport
	Inherits ReportPrinterBase

    ''' <summary>
    ''' Declared WithEvents so DoCreateFile can handle the form's ClickCreateFile event; DoFile
    ''' replaces it with a new form each time it runs.
    ''' </summary>
    Protected WithEvents mf_File As RenbeTix.frmRxToFile

    ''' <summary>
    ''' Runs the base constructor first, then overwrites the base report settings for this report.
    ''' </summary>
    Friend Sub New()
        MyBase.New()

        'Initialize Report Variables
        Identifier2 = cEnum.RpIdentifier.RpPD_Deposit
        ReportTitle = sTitle
        ' When the user lacks the permission, CanChangeLayout is False and both RunReport and
        ' GenerateReport skip prompting and rebuilding and call ResetReport instead.
        CanChangeLayout = AppState.Session.Permissions.Checked(sPermission)
        ' Only one pay date may be chosen, and it defaults to the current pay date;
        ' BuildReportXml8 reads it through DateStart2 and DateEnd2.
        AllowableDates2 = cEnum.RpAllowableDates.OnePayDate
        DefaultDates2 = cEnum.RpDefaultDates.CurrentPayDate
        HelpTopic = sRegKey
        HasData2 = True
        ApplyPrinterSettings(False, False, "**", 0)
    End Sub

    'Report Variables
    Private Shared ReadOnly sTitle As String = "Deposit Requirement Report"
    ''' <summary>
    ''' The same permission decides both CanChangeLayout in the constructor and IsPermitted, so
    ''' callers can check access before constructing the report.
    ''' </summary>
    Private Shared ReadOnly sPermission As RenbeTix.Support.cEnum.UserPermission = cEnum.UserPermission.RpPD_Deposit
    Private Shared ReadOnly sRegKey As String = "RpPD_Deposit"
    'Report Accessors
    Public Shared Function GetReportTitle() As String
        Return sTitle
    End Function
    ''' <summary>
    ''' Evaluated on each call, so it reflects the current session's permissions rather than a
    ''' cached value.
    ''' </summary>
    Public Shared Function IsPermitted() As Boolean
        Return AppState.Session.Permissions.Checked(sPermission)
    End Function
    Public Shared Function GetReportIdentifier() As String
        Return sRegKey
    End Function

    'Start the Report
    Public Sub RunReport()
        ' With layout rights, the date prompt must return OK before the data is built and shown.
        If CanChangeLayout = True Then
            'Ask Parameter Questions, If OK then Start Report
            If PromptDates("") = DialogResult.OK Then
                BuildReportXml8()
                ShowDisplayWindow(True)
            Else
                ' Cancelling the prompt pops the session form stack instead of showing the display
                ' window.
                AppState.Session.FormStack.Pop()
            End If
        Else
            ResetReport()
            ShowDisplayWindow(True)
        End If
    End Sub

    ''' <summary>
    ''' Non-interactive path: the dates, pay status and printer are applied only when
    ''' CanChangeLayout is True; pToFile then chooses between SaveReport and PrintReport.
    ''' </summary>
    Public Sub GenerateReport(ByVal pStartDate As Date, ByVal pEndDate As Date, ByVal pPayStatus As String, ByVal pPrinter As System.Drawing.Printing.PrinterSettings, ByVal pToFile As Boolean)
        If CanChangeLayout = True Then
            SetDatesAndPrinter(pStartDate, pEndDate, pPayStatus, pPrinter)
            BuildReportXml8()
        Else
            ResetReport()
        End If
        If pToFile = True Then
            SaveReport()
        Else
            PrintReport()
        End If
    End Sub

    'Produce the Report
    Public Sub BuildReportXml8()
        ' Each section pass adds line items, adds a subtotal only when at least one line printed,
        ' and adds that subtotal to lTotal. The grand total line is last.
        Dim rsData As System.Data.OleDb.OleDbCommand
        Dim rsReader As System.Data.OleDb.OleDbDataReader
        Dim lDedOffset As Integer
        Dim lDedOffset2 As Integer
        Dim lTMP As Boolean
        Dim lDed_Printed As Boolean = False
        Dim lDed_AmountTotal As Decimal
        Dim lTotal As Decimal
        Dim lrowcount As Integer
        Dim lDedIndex As Integer
        Dim lDedRow As Integer
        Dim lDedRowCount As Integer
        Dim PageNumber As Integer
        Dim lNetType As AddupCalculator.PyAddupType
        ' Stays Nothing until the first state row is read; the state section checks lrowcount
        ' before touching it.
        Dim arStates() As String = Nothing

        'Work Variables for XML
        Dim xDocumentData As Xml.XmlElement
        Dim xPage As Xml.XmlElement
        ' Running vertical offset on the current page: each plain line adds one BodyHeight, and
        ' subtotals and section gaps add two.
        Dim vPosition As Single

        'Setup Main Sql Statement
        BuildReportXml()

        'Perform Calculations
        WriteLayoutXml()
        ' Company details and the report period go into the document before the ReportData element
        ' is built.
        AddCompanyElement(False, False)
        AddReportPeriod()

        'Create Document Data
        xDocumentData = Document.CreateElement("ReportData")

        'Create the first page
        PageNumber = 1
        ' Pages are held in xPage and appended to xDocumentData only when full or at the very end.
        xPage = Document.CreateElement("Page")
        xPage.SetAttribute("Number", CStr(PageNumber))

        'Work Variables
        vPosition = Layout.StartPosition

        'Do general dedutions
        lNetType = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, True, True)
        ' With no negative net, net pay is one SingleItem with the amount in both columns.
        ' Otherwise, for example, TotalNet 1000 and TotalNegativeNet -50 print Net Pay 1000.00,
        ' Negative Net Pay Amount 50.00 and a subtotal of 1050.00, and lTotal gains 1050. Math.Abs
        ' makes the sign of TotalNegativeNet irrelevant.
        If lNetType.TotalNegativeNet = 0 Then
            'Net Pay Amount
            xPage.AppendChild(xItem("Net Pay", CStr(lNetType.TotalNet), CStr(lNetType.TotalNet), "SingleItem"))
            lTotal = lTotal + lNetType.TotalNet
            vPosition = vPosition + Layout.BodyHeight * 2
        Else
            'Net Pay Amount
            xPage.AppendChild(xItem("Net Pay", CStr(lNetType.TotalNet), "", "SubItem"))
            vPosition = vPosition + Layout.BodyHeight
            'Negative Net Pay Amount
            xPage.AppendChild(xItem("Negative Net Pay Amount", CStr(Math.Abs(lNetType.TotalNegativeNet)), "", "SubItem"))
            vPosition = vPosition + Layout.BodyHeight
            'Subtotal
            xPage.AppendChild(xItem("Total Net to Be Deposited", "", CStr(lNetType.TotalNet + Math.Abs(lNetType.TotalNegativeNet)), "SubTotal"))
            vPosition = vPosition + Layout.BodyHeight * 2
            'Accumulate Total
            lTotal = lTotal + lNetType.TotalNet + Math.Abs(lNetType.TotalNegativeNet)
        End If

        'Start the progress bar
        AppState.MainForm.ProgressStart("Generating Report", lNetType.DedData.GetUpperBound(0) + 1)

        'Run through important deduction information, EIC, 401k, etc..
        lTMP = False
        lDed_AmountTotal = 0
        ' Leaves a two-line gap before the deduction section.
        vPosition = vPosition + Layout.BodyHeight * 2
        ' First section: only the ten anchors listed in the Case below are printed. Any other
        ' anchor falls to the empty Case Else and is skipped here.
        For lDedOffset = 0 To lNetType.DedData.GetUpperBound(0)
            'Update the progress bar
            lDedIndex = lDedIndex + 1
            AppState.MainForm.ProgressUpdate(lDedIndex, "")

            Select Case lNetType.DedData(lDedOffset).Anchor
                Case cEnum.DedAnchor.dpoDedNonTax, cEnum.DedAnchor.dpoUnionUnderFunded, cEnum.DedAnchor.dpoUnionOverFunded, cEnum.DedAnchor.dpoEarnedIncomeCredit, cEnum.DedAnchor.dpoDeferred, cEnum.DedAnchor.dpoFund, cEnum.DedAnchor.dpoArrears, cEnum.DedAnchor.dpoBenefit, cEnum.DedAnchor.dpoGarnishment, cEnum.DedAnchor.dpoChildSupport
                    ' Entries with no data in this pay are left out entirely, so they add no line
                    ' and no amount.
                    If lNetType.DedData(lDedOffset).HasDedDataInPay Then
                        'Report Line Item
                        xPage.AppendChild(xItem(RenbeTix.Deduction.GetTitle(lDedOffset), CStr(lNetType.DedData(lDedOffset).Amount), "", "SubItem"))
                        lDed_AmountTotal = lDed_AmountTotal + lNetType.DedData(lDedOffset).Amount
                        vPosition = vPosition + Layout.BodyHeight

                        'Throw in a page break if we need to
                        If vPosition + Layout.BodyHeight > Layout.BreakPosition Then
                            ' Breaks when the next line would not fit: e.g. StartPosition 1,
                            ' BodyHeight 0.2 and BreakPosition 10 give 9.9 + 0.2 > 10, so the full
                            ' page is stored and a new numbered page starts at StartPosition.
                            xDocumentData.AppendChild(xPage)
                            PageNumber = PageNumber + 1
                            vPosition = Layout.StartPosition
                            xPage = Document.CreateElement("Page")
                            xPage.SetAttribute("Number", CStr(PageNumber))
                        End If

                        'We have printed something
                        lTmp = True
                    End If
                Case Else
            End Select
        Next

        If lTmp Then
            ' The section subtotal takes its title from the record found for the dpoDedNonTax
            ' anchor with "**" as the state argument; its amount is the sum of the lines just
            ' printed.
            lDedRow = DpoRecord.FindIdByAnchorAndState(cEnum.DpoAnchor.dpoDedNonTax, "**")
            'Report Line Item
            xPage.AppendChild(xItem(DpoRecord.GetTitleById(lDedRow), "", CStr(lDed_AmountTotal), "SubTotal"))
            lTotal = lTotal + lDed_AmountTotal
            vPosition = vPosition + Layout.BodyHeight * 2
        End If
        ' Each section runs its own progress bar, sized to the number of DedData entries.
        AppState.MainForm.ProgressEnd()

        'Throw in a page break if we need to for the total
        If vPosition + Layout.BodyHeight > Layout.BreakPosition Then
            ' Same page-break rule, applied once more after the section's subtotal.
            xDocumentData.AppendChild(xPage)
            PageNumber = PageNumber + 1
            vPosition = Layout.StartPosition
            xPage = Document.CreateElement("Page")
            xPage.SetAttribute("Number", CStr(PageNumber))
        End If

        'Start the progress bar
        AppState.MainForm.ProgressStart("Generating Report", lNetType.DedData.GetUpperBound(0) + 1)

        'Run through important deduction information, EIC, 401k, etc..
        lDedIndex = 0
        ' Supplemental tax pass: only the first dpoSuplTax entry with data in this pay is printed,
        ' as a SingleItem with the amount in both columns, and Exit For ends the scan.
        For lDedOffset = 0 To lNetType.DedData.GetUpperBound(0)
            lDedIndex = lDedIndex + 1
            AppState.MainForm.ProgressUpdate(lDedIndex, "")
            Select Case lNetType.DedData(lDedOffset).Anchor
                Case cEnum.DedAnchor.dpoSuplTax
                    If lNetType.DedData(lDedOffset).HasDedDataInPay Then
                        'Report Line Item
                        xPage.AppendChild(xItem(RenbeTix.Deduction.GetTitle(lDedOffset), CStr(lNetType.DedData(lDedOffset).Amount), CStr(lNetType.DedData(lDedOffset).Amount), "SingleItem"))
                        'Accumulate Total
                        lTotal = lTotal + lNetType.DedData(lDedOffset).Amount
                        vPosition = vPosition + Layout.BodyHeight * 2
                        ' Leaving early means the progress bar may stop short of its maximum
                        ' before ProgressEnd runs.
                        Exit For
                    End If
            End Select
        Next lDedOffset
        AppState.MainForm.ProgressEnd()

        'Throw in a page break if we need to
        If vPosition + Layout.BodyHeight > Layout.BreakPosition Then
            ' Page check before the state sections begin.
            xDocumentData.AppendChild(xPage)
            PageNumber = PageNumber + 1
            vPosition = Layout.StartPosition
            xPage = Document.CreateElement("Page")
            xPage.SetAttribute("Number", CStr(PageNumber))
        End If

        'Get state information
        rsData = New System.Data.OleDb.OleDbCommand
        ' Reads the company's state list over the company connection.
        rsData.Connection = AppState.Company.Connection
        ' Ordering by abbreviation makes the state sections print alphabetically.
        rsData.CommandText = "SELECT Abbreviation FROM aCoState ORDER BY Abbreviation"
        rsReader = rsData.ExecuteReader

        'Create the array containing the state abbreviations
        lrowcount = 0
        ' The array grows by one slot per row, keeping earlier values, so three rows give sizes 1,
        ' 2 and 3 and lrowcount ends at 3.
        While rsReader.Read
            'Resize the array without chopping the existing contents
            ReDim Preserve arStates(lrowcount)
            arStates(lrowcount) = CStr(rsReader.Item("Abbreviation"))
            lrowcount = lrowcount + 1
        End While
        'Clear the reader data
        rsReader.Close()

        'Print state taxes
        If lrowcount > 0 Then
            ' One full pass over DedData per state; lDedOffset indexes states here, not
            ' deductions.
            For lDedOffset = 0 To arStates.GetUpperBound(0)
                'Get state dedutions
                lTMP = False
                lDed_AmountTotal = 0
                lDedRowCount = 0

                'Start the progress bar
                AppState.MainForm.ProgressStart("Generating Report", lNetType.DedData.GetUpperBound(0) + 1)

                'Run through important deduction information, EIC, 401k, etc..
                lDedIndex = 0
                For lDedOffset2 = 0 To lNetType.DedData.GetUpperBound(0)
                    lDedIndex = lDedIndex + 1
                    AppState.MainForm.ProgressUpdate(lDedIndex, "")
                    ' Matches an entry's State exactly against the abbreviation string; an entry
                    ' whose State matches no listed abbreviation prints in none of the state
                    ' sections.
                    If lNetType.DedData(lDedOffset2).State = arStates(lDedOffset) Then
                        If lNetType.DedData(lDedOffset2).HasDedDataInPay Then
                            'Report Line Item
                            xPage.AppendChild(xItem(RenbeTix.Deduction.GetTitle(lDedOffset2), CStr(lNetType.DedData(lDedOffset2).Amount), "", "SubItem"))
                            vPosition = vPosition + Layout.BodyHeight
                            lDed_AmountTotal = lDed_AmountTotal + lNetType.DedData(lDedOffset2).Amount
                            'We have printed something
                            lTMP = True
                            'Increment Row count
                            lDedRowCount = lDedRowCount + 1
                            'Throw in a page break if we need to
                            If vPosition + Layout.BodyHeight > Layout.BreakPosition Then
                                xDocumentData.AppendChild(xPage)
                                PageNumber = PageNumber + 1
                                vPosition = Layout.StartPosition
                                xPage = Document.CreateElement("Page")
                                xPage.SetAttribute("Number", CStr(PageNumber))
                            End If
                        End If
                    End If

                Next lDedOffset2

                ' A state gets a "<abbreviation> State Taxes" subtotal only if at least one of its
                ' entries had data in this pay.
                If lTMP Then
                    'Report Line Item
                    xPage.AppendChild(xItem(CStr(arStates(lDedOffset)) & " State Taxes", "", CStr(lDed_AmountTotal), "SubTotal"))
                    vPosition = vPosition + Layout.BodyHeight * 2
                    'Accumulate Total
                    lTotal = lTotal + lDed_AmountTotal
                End If

                AppState.MainForm.ProgressEnd()

                'Throw in a page break if we need to
                If vPosition + Layout.BodyHeight > Layout.BreakPosition Then
                    ' Checked after each state so the next state's lines start on a page with
                    ' room.
                    xDocumentData.AppendChild(xPage)
                    PageNumber = PageNumber + 1
                    vPosition = Layout.StartPosition
                    xPage = Document.CreateElement("Page")
                    xPage.SetAttribute("Number", CStr(PageNumber))
                End If
            Next lDedOffset
        End If

        'Get Local Deductions
        lTMP = False
        lDed_AmountTotal = 0
        lDedRowCount = 0

        'Start the progress bar
        AppState.MainForm.ProgressStart("Generating Report", lNetType.DedData.GetUpperBound(0) + 1)

        'Run through important deduction information, EIC, 401k, etc..
        lDedIndex = 0
        ' Local tax pass over all DedData entries.
        For lDedOffset = 0 To lNetType.DedData.GetUpperBound(0)
            lDedIndex = lDedIndex + 1
            AppState.MainForm.ProgressUpdate(lDedIndex, "")
            ' Takes entries whose anchor value, as an integer, is 1000 or above and whose kind is
            ' Tax. The And here evaluates both sides.
            If CInt(lNetType.DedData(lDedOffset).Anchor) >= 1000 And lNetType.DedData(lDedOffset).TaxDed = cEnum.TaxDeductionKind.Tax Then
                If lNetType.DedData(lDedOffset).HasDedDataInPay Then
                    'Report Line Item
                    xPage.AppendChild(xItem(RenbeTix.Deduction.GetTitle(lDedOffset), CStr(lNetType.DedData(lDedOffset).Amount), "", "SubItem"))
                    vPosition = vPosition + Layout.BodyHeight
                    lDed_AmountTotal = lDed_AmountTotal + lNetType.DedData(lDedOffset).Amount
                    'We have printed something
                    lTMP = True
                    'Increment Row count
                    lDedRowCount = lDedRowCount + 1
                    'Throw in a page break if we need to
                    If vPosition + Layout.BodyHeight > Layout.BreakPosition Then
                        xDocumentData.AppendChild(xPage)
                        PageNumber = PageNumber + 1
                        vPosition = Layout.StartPosition
                        xPage = Document.CreateElement("Page")
                        xPage.SetAttribute("Number", CStr(PageNumber))
                    End If
                End If
            End If

        Next lDedOffset

        If lTMP Then
            'Report Line Item
            xPage.AppendChild(xItem("Local Taxes", "", CStr(lDed_AmountTotal), "SubTotal"))
            vPosition = vPosition + Layout.BodyHeight * 2
            lTotal = lTotal + lDed_AmountTotal
        End If

        AppState.MainForm.ProgressEnd()

        'Throw in a page break if we need to
        If vPosition + Layout.BodyHeight > Layout.BreakPosition Then
            ' Page check before the other-deductions section.
            xDocumentData.AppendChild(xPage)
            PageNumber = PageNumber + 1
            vPosition = Layout.StartPosition
            xPage = Document.CreateElement("Page")
            xPage.SetAttribute("Number", CStr(PageNumber))
        End If

        'Get Other Deductions
        lTMP = False
        lDed_AmountTotal = 0
        lDedRowCount = 0

        'Start the progress bar
        AppState.MainForm.ProgressStart("Generating Report", lNetType.DedData.GetUpperBound(0) + 1)

        'Run through important deduction information, EIC, 401k, etc..
        lDedIndex = 0
        ' Other deductions pass: entries of kind Deduction that have data in this pay.
        For lDedOffset = 0 To lNetType.DedData.GetUpperBound(0)
            lDedIndex = lDedIndex + 1
            AppState.MainForm.ProgressUpdate(lDedIndex, "")
            If lNetType.DedData(lDedOffset).TaxDed = cEnum.TaxDeductionKind.Deduction Then
                If lNetType.DedData(lDedOffset).HasDedDataInPay Then
                    ' Masks ReportCode with the dpoDeposit flag; when the flag is set, the masked
                    ' value equals the flag and the entry is left out, so only entries without it
                    ' are listed.
                    If (CInt(lNetType.DedData(lDedOffset).ReportCode) And cEnum.QcdReportCode.dpoDeposit) <> cEnum.QcdReportCode.dpoDeposit Then
                        'Report Line Item
                        xPage.AppendChild(xItem(RenbeTix.Deduction.GetTitle(lDedOffset), CStr(lNetType.DedData(lDedOffset).Amount), "", "SubItem"))
                        vPosition = vPosition + Layout.BodyHeight
                        lDed_AmountTotal = lDed_AmountTotal + lNetType.DedData(lDedOffset).Amount
                        'We have printed something
                        lTMP = True
                        'Increment Row count
                        lDedRowCount = lDedRowCount + 1
                        'Throw in a page break if we need to
                        If vPosition + Layout.BodyHeight > Layout.BreakPosition Then
                            xDocumentData.AppendChild(xPage)
                            PageNumber = PageNumber + 1
                            vPosition = Layout.StartPosition
                            xPage = Document.CreateElement("Page")
                            xPage.SetAttribute("Number", CStr(PageNumber))
                        End If
                    End If
                End If
            End If

        Next lDedOffset

        If lTMP Then
            'Report Line Item
            xPage.AppendChild(xItem("Deductions", "", CStr(lDed_AmountTotal), "SubTotal"))
            vPosition = vPosition + Layout.BodyHeight * 2
            lTotal = lTotal + lDed_AmountTotal
        End If

        AppState.MainForm.ProgressEnd()

        'Throw in a page break if we need to
        If vPosition + Layout.BodyHeight > Layout.BreakPosition Then
            ' Final page check keeps room for the grand total line on the current page.
            xDocumentData.AppendChild(xPage)
            PageNumber = PageNumber + 1
            vPosition = Layout.StartPosition
            xPage = Document.CreateElement("Page")
            xPage.SetAttribute("Number", CStr(PageNumber))
        End If

        'Report Line Item
        xPage.AppendChild(xItem("Total Deposit Requirement", "", CStr(lTotal), "GrandTotal"))

        'Add the last page
        xDocumentData.AppendChild(xPage)

        'Stuff the Document Data into XML Doc
        Document.DocumentElement.AppendChild(xDocumentData)

        'Set the page count
        LastPage2 = PageNumber
    End Sub

    'used to create xml report
    Private Function xItem(ByVal ItemOrSubtotal As String, ByVal Amount As String, ByVal Subtotal As String, ByVal ItemType As String) As Xml.XmlElement
        'Work Variables for XML
        Dim xItemElement As Xml.XmlElement
        ' Builds one Item element with a Type attribute plus Name, Amount and Subtotal children.
        ' DoCreateFile reads these same child names and filters on the Type value "GrandTotal".
        Dim xElement As Xml.XmlElement
        'Create xml for the column heading
        xItemElement = Document.CreateElement("Item")
        xItemElement.SetAttribute("Type", ItemType)
        'Create Column item node
        xElement = Document.CreateElement("Name")
        xElement.InnerText = ItemOrSubtotal
        xItemElement.AppendChild(xElement)
        'Create Amount node
        xElement = Document.CreateElement("Amount")
        If Amount <> "" Then
            ' Non-empty amounts go through CDec and print with two decimals: "1050" becomes
            ' "1050.00". An empty string leaves the node empty, so a row can show only an amount
            ' or only a subtotal.
            xElement.InnerText = Format(CDec(Amount), "0.00")
        Else
            xElement.InnerText = ""
        End If
        xItemElement.AppendChild(xElement)
        'Create Subtotal node
        xElement = Document.CreateElement("Subtotal")
        If Subtotal <> "" Then
            ' Same formatting rule for the subtotal column; both conversions use the current
            ' culture, like the CStr calls that made the strings.
            xElement.InnerText = Format(CDec(Subtotal), "0.00")
        Else
            xElement.InnerText = ""
        End If
        xItemElement.AppendChild(xElement)
        'return the created obect
        Return xItemElement
    End Function

    'Setup the Display, Options Screen for the report
    Protected Overridable Sub DoFile() Handles bf_Display.ClickFile
        'Display the file option form
        mf_File = New RenbeTix.frmRxToFile(Identifier2)
        ' Opens the file-option form for this report's identifier as an MDI child of the session's
        ' primary form.
        mf_File.MdiParent = AppState.Session.fPrimary
        mf_File.Show()
    End Sub
    ''' <summary>
    ''' Runs when the option form raises ClickCreateFile; the file settings come from a cRpFile
    ''' built for the same identifier.
    ''' </summary>
    Protected Overridable Sub DoCreateFile() Handles mf_File.ClickCreateFile
        Dim vRpFile As New RenbeTix.cRpFile(Identifier2)
        Dim mTextStream As System.IO.StreamWriter
        Dim sQuotes As String
        Dim sDelimit As String
        Dim xPage As Xml.XmlNode
        Dim xItemNode As Xml.XmlNode

        'Set the delimeter character
        If vRpFile.OptionQuotes Then sQuotes = """" Else sQuotes = ""
        ' The delimiter comes from the file settings; an unknown value gives an empty delimiter,
        ' so the fields run together.
        Select Case vRpFile.Delimiter
            Case cEnum.RpDelimiter.rpdTab : sDelimit = Chr(9)
            Case cEnum.RpDelimiter.rpdComma : sDelimit = ","
            Case cEnum.RpDelimiter.rpdSemiColon : sDelimit = ";"
            Case cEnum.RpDelimiter.rpdSpace : sDelimit = " "
            Case Else : sDelimit = ""
        End Select

        'Flat File
        mTextStream = New IO.StreamWriter(vRpFile.FileSpec)

        'Print heading
        If vRpFile.OptionHeading Then
            ' Optional heading row. Like each data row, every field, including the last, is
            ' followed by the delimiter before the line ends.
            mTextStream.Write(sQuotes)
            mTextStream.Write("Item")
            mTextStream.Write(sQuotes)
            mTextStream.Write(sDelimit)
            mTextStream.Write(sQuotes)
            mTextStream.Write("Amount")
            mTextStream.Write(sQuotes)
            mTextStream.Write(sDelimit)
            mTextStream.Write(sQuotes)
            mTextStream.Write("Subtotal")
            mTextStream.Write(sQuotes)
            mTextStream.Write(sDelimit)
            mTextStream.WriteLine("")
        End If

        ' Walks every Page in RpXML and each Item in page order, so rows follow the report's
        ' printed order across page breaks.
        For Each xPage In RpXML.SelectNodes("//Page")
            For Each xItemNode In xPage.SelectNodes("Item")
                'Do not print certain items
                If xItemNode.Attributes("Type").Value <> "GrandTotal" Or vRpFile.OptionTotals Then
                    'Print this column
                    mTextStream.Write(sQuotes)
                    ' Rows whose Type is GrandTotal are written only when OptionTotals is on;
                    ' section subtotals are always written. Name, Amount and Subtotal are each
                    ' wrapped in the chosen quote character.
                    mTextStream.Write(xItemNode.SelectSingleNode("Name").InnerText)
                    mTextStream.Write(sQuotes)
                    mTextStream.Write(sDelimit)

                    mTextStream.Write(sQuotes)
                    mTextStream.Write(xItemNode.SelectSingleNode("Amount").InnerText)
                    mTextStream.Write(sQuotes)
                    mTextStream.Write(sDelimit)

                    mTextStream.Write(sQuotes)
                    mTextStream.Write(xItemNode.SelectSingleNode("Subtotal").InnerText)
                    mTextStream.Write(sQuotes)
                    mTextStream.Write(sDelimit)
                    mTextStream.WriteLine("")
                End If
            Next
        Next

        'Cleanup
        mTextStream.Close()

        'All done
        MessageBox.Show("The report file has been created successfully.", "Report to File", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
End Class
End Namespace
