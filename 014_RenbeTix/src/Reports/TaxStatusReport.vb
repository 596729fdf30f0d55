' Builds one of three quarterly status reports, Tax, Form 1099 tax or Deduction, chosen by the
' RpIdentifier given to the constructor. That identifier is mapped to a title, a required
' permission and a help topic by three Select Case helpers. ProduceRx loads the active aCoDpo
' items of the chosen kind and sums their deposits per quarter from aPmt. For each quarter it then
' adds liabilities from AddupCalculator totals, and writes one Item per entry with four quarterly
' liabilities and deposits, both totals and a balance, split into Page elements. Run and
' PrintReport call ProduceRx only when the user holds the mapped permission. ExportToFile reads
' the built XML back and writes a delimited text file with two lines per item.
Namespace Reports
'
'   Report subclass for the tax and deduction status reports
'
Friend Class TaxStatusReport
    Inherits ReportItemBase
    '
    '   Structure to store Payment status data
    '
    Private Structure StatusType
        ''' <summary>
        ''' Links the entry to aPmt rows and to the addup totals; 0 only in the placeholder element
        ''' that exists when no rows were read.
        ''' </summary>
        Dim IdCoDpo As Integer
        Dim Title As String
        ''' <summary>
        ''' Liability and Deposit are sized in ProduceRx to indices 0 to 3, one per quarter.
        ''' </summary>
        Dim Liability() As Decimal
        Dim Deposit() As Decimal
        Dim LiabilityTotal As Decimal
        Dim DepositTotal As Decimal
        ''' <summary>
        ''' Set in ProduceRx as LiabilityTotal minus DepositTotal.
        ''' </summary>
        Dim Balance As Decimal
    End Structure
    '
    '   Class Constructor
    '
    Friend Sub New(ByVal prRpIdentifier As RenbeTix.Support.cEnum.RpIdentifier)
        '
        '   Define object level variables
        '
        Identifier2 = prRpIdentifier
        '
        '   Make a copy of the report menu Text tag
        '
        ReportTitle = RplName(prRpIdentifier)
        '
        '   Is the user authorised to see it
        '
        CanChangeLayout = AppState.Session.Permissions.Checked(RplPermission(prRpIdentifier))
        '
        '   Heading
        '
        HelpTopic = RplCommand(prRpIdentifier)
        '
        '   Show the print preview when printing
        '
        HasData2 = True
        '
        '   Set up the report parameters
        '
        ApplyPrinterSettings(False, False, "**", 0)
    End Sub

    ''' <summary>
    ''' Only RpTX1099_Status needs Form1099Reports; every other identifier, RpTX_Status and
    ''' RpDN_Status included, needs Developer.
    ''' </summary>
    Private Shared Function RplPermission(ByVal prRpIdentifier As RenbeTix.Support.cEnum.RpIdentifier) As RenbeTix.Support.cEnum.UserPermission
        Select Case prRpIdentifier
            Case RenbeTix.Support.cEnum.RpIdentifier.RpTX1099_Status
                Return RenbeTix.Support.cEnum.UserPermission.Form1099Reports
            Case Else
                Return RenbeTix.Support.cEnum.UserPermission.Developer
        End Select
    End Function

    ''' <summary>
    ''' The returned string becomes HelpTopic; an unknown identifier falls back to the RpTX_Status
    ''' topic.
    ''' </summary>
    Private Shared Function RplCommand(ByVal prRpIdentifier As RenbeTix.Support.cEnum.RpIdentifier) As String
        Select Case prRpIdentifier
            Case RenbeTix.Support.cEnum.RpIdentifier.RpTX_Status
                Return "RpTX_Status"
            Case RenbeTix.Support.cEnum.RpIdentifier.RpTX1099_Status
                Return "RpTX1099_Status"
            Case RenbeTix.Support.cEnum.RpIdentifier.RpDN_Status
                Return "RpDN_Status"
            Case Else
                Return "RpTX_Status"
        End Select
    End Function

    ''' <summary>
    ''' The title shown for the report; an unknown identifier falls back to the tax report title.
    ''' </summary>
    Private Shared Function RplName(ByVal prRpIdentifier As RenbeTix.Support.cEnum.RpIdentifier) As String
        Select Case prRpIdentifier
            Case RenbeTix.Support.cEnum.RpIdentifier.RpTX_Status
                Return "Tax Status Report"
            Case RenbeTix.Support.cEnum.RpIdentifier.RpTX1099_Status
                Return "Form 1099 Tax Status Report"
            Case RenbeTix.Support.cEnum.RpIdentifier.RpDN_Status
                Return "Deduction Status Report"
            Case Else
                Return "Tax Status Report"
        End Select
    End Function
    '
    '   Constants access
    '
    Public Shared Function ReportTitleText(ByVal prRpIdentifier As RenbeTix.Support.cEnum.RpIdentifier) As String
        Return RplName(prRpIdentifier)
    End Function
    Public Shared Function IsPermitted(ByVal prRpIdentifier As RenbeTix.Support.cEnum.RpIdentifier) As Boolean
        Return AppState.Session.Permissions.Checked(RplPermission(prRpIdentifier))
    End Function
    ''' <summary>
    ''' Returns the same string RplCommand gives, which the constructor uses as HelpTopic.
    ''' </summary>
    Public Shared Function StatusFieldLabel(ByVal prRpIdentifier As RenbeTix.Support.cEnum.RpIdentifier) As String
        Return RplCommand(prRpIdentifier)
    End Function
    '
    '   Execute the report
    '
    Friend Sub Run()
        '
        '   Compile the selected data
        '
        If CanChangeLayout Then
            ' ProduceRx builds the XML that the display window and ExportToFile both read.
            ProduceRx()
        Else
            ResetReport()
        End If
        '
        '   Display report
        '
        ShowDisplayWindow(True)
    End Sub
    '
    '   Print
    '
    Friend Overloads Sub PrintReport( _
    ByVal prPrinterSettings As System.Drawing.Printing.PrinterSettings, _
    ByVal prSinglePage As Boolean)
        '
        '   Compile the selected data
        '
        If CanChangeLayout Then
            '
            '   Set up the date parameters
            '   - a dummy, only to satisfy the parameter passed to the Set function
            '
            SetDatesAndPrinter(Now, Now, "2009", prPrinterSettings)
            '
            '   No UI no date selection on Create File
            '
            ProduceRx()
        Else
            ' Without the mapped permission the report is reset, and nothing is compiled before
            ' printing or saving.
            ResetReport()
        End If
        '
        '   Print report
        '
        If prSinglePage Then
            ' A single-page request saves the report; otherwise the parameterless PrintReport
            ' overload prints it.
            SaveReport()
        Else
            PrintReport()
        End If
    End Sub
    '
    '   Compile data and create XML file.
    '   No User Interface
    '   No Quarter Selection
    '
    Private Sub ProduceRx()
        '
        '   Payment status data
        '
        Dim pmData() As StatusType
        '
        '   Compile parameters
        '
        Dim dr As System.Data.OleDb.OleDbDataReader
        ' Index into pmData, reused by every loop over the entries.
        Dim Ent As Integer
        ' Starts at -1 so that the first row read gets index 0.
        Dim EntCount As Integer
        Dim Dependent As Integer
        Dim FirstAddup As Boolean
        Dim Page As Integer
        Dim StartHeight As Single
        Dim UsedHeight As Single
        ' PaAddupData serves the 1099 report and PyAddupData the tax and deduction reports.
        Dim PaAddupData As AddupCalculator.PaAddupType
        Dim PyAddupData As AddupCalculator.PyAddupType
        ' Holds the heading text, "Tax" or "Deduction", written as the Heading element.
        Dim ReportName As String = ""
        ' Set before the loop so that the Catch block always has a page to append its "No Data"
        ' item to.
        Dim PageElem As System.Xml.XmlElement = Nothing
        Dim ParentElem As System.Xml.XmlElement
        Dim BaseElem As System.Xml.XmlElement
        '
        '   Data rows
        '
        Dim RowElem As System.Xml.XmlElement
        '
        '   Prepare to use the new XML report
        '
        BuildReportXml()
        WriteLayoutXml()
        AddCompanyElement(False, False)
        AddReportPeriod()
        '
        '   Create Report Data
        '
        ParentElem = Document.CreateElement("ReportData")
        '
        '   Compile selected data
        '
        Select Case Identifier2
            Case RenbeTix.Support.cEnum.RpIdentifier.RpTX_Status
                ' Tax items are TaxDed 1 with ProgramMode 1, deductions are TaxDed 2 with
                ' ProgramMode 1, and 1099 items are TaxDed 1 with ProgramMode 2. All three queries
                ' keep only Status 1, in ListPosition order.
                AppState.Session.Co.Cmd.CommandText = "SELECT Id, Title FROM aCoDpo WHERE TaxDed = 1 AND ProgramMode = 1 AND Status = 1 ORDER BY ListPosition"
            Case RenbeTix.Support.cEnum.RpIdentifier.RpDN_Status
                AppState.Session.Co.Cmd.CommandText = "SELECT Id, Title FROM aCoDpo WHERE TaxDed = 2 AND ProgramMode = 1 AND Status = 1 ORDER BY ListPosition"
            Case RenbeTix.Support.cEnum.RpIdentifier.RpTX1099_Status
                AppState.Session.Co.Cmd.CommandText = "SELECT Id, Title FROM aCoDpo WHERE TaxDed = 1 AND ProgramMode = 2 AND Status = 1 ORDER BY ListPosition"
        End Select
        dr = AppState.Session.Co.Cmd.ExecuteReader
        '
        '   Add a new Pa record
        '
        EntCount = -1
        ' Leaves one default element even when the query returns no rows. That element has IdCoDpo
        ' 0 and no Liability or Deposit arrays.
        ReDim pmData(0)
        Do While dr.Read
            EntCount += 1
            ReDim Preserve pmData(EntCount)
            ' Both arrays get four slots, indexed 0 to 3 by quarter.
            ReDim pmData(EntCount).Liability(3)
            ReDim pmData(EntCount).Deposit(3)
            pmData(EntCount).IdCoDpo = CInt(dr.Item("Id"))
            pmData(EntCount).Title = CStr(dr.Item("Title"))
        Loop
        dr.Close()
        '
        '   Load the payment items for each quarter
        '
        AppState.Session.Co.Cmd.CommandText = "SELECT IdCoDpo, QuarterApply, ApplyAmount FROM aPmt WHERE Status = 1"
        dr = AppState.Session.Co.Cmd.ExecuteReader
        Do While dr.Read
            '
            '  Go through the taxes and look for a match
            '
            For Ent = 0 To pmData.GetUpperBound(0)
                If pmData(Ent).IdCoDpo = CInt(dr.Item("IdCoDpo")) Then
                    ' QuarterApply is used directly as the array index, so it must be 0 to 3. Each
                    ' payment is added to the first entry with its IdCoDpo, and payments for items
                    ' not in the list are skipped.
                    pmData(Ent).Deposit(CInt(dr.Item("QuarterApply"))) += CDec(dr.Item("ApplyAmount"))
                    Exit For
                End If
            Next
        Loop
        dr.Close()
        '
        '   Make sure that the work data has been loaded
        '
        AppState.MainForm.ProgressStart("Generating Report:", 4)
        '
        '   Add data to the Xml file
        '
        Dim Quarter As Integer
        For Quarter = 0 To 3
            ' The progress bar was started with 4 steps and is advanced with quarters 0 to 3.
            AppState.MainForm.ProgressUpdate(Quarter, "")
            If pmData.Length > 0 Then
                '
                '   Accumulate liabilities
                '
                Select Case Identifier2
                    Case RenbeTix.Support.cEnum.RpIdentifier.RpTX1099_Status
                        '
                        '   Accumulate tax data for the Quarter
                        '
                        PaAddupData = AddupCalculator.BuildPayTotals(RenbeTix.Support.cGen.FirstDateOfQuarter(Quarter), RenbeTix.Support.cGen.LastDateOfQuarter(Quarter), True)
                        ' Dependent starts at 1, so element 0 of TaxData is not added.
                        For Dependent = 1 To PaAddupData.TaxData.GetUpperBound(0)
                            For Ent = 0 To pmData.GetUpperBound(0)
                                ' The IdCoDpo 0 test skips the placeholder element, whose
                                ' Liability array does not exist.
                                If Not (pmData(Ent).IdCoDpo = 0) And pmData(Ent).IdCoDpo = PaAddupData.TaxData(Dependent).IdCoDpo Then
                                    pmData(Ent).Liability(Quarter) += PaAddupData.TaxData(Dependent).Amount
                                End If
                            Next
                        Next
                    Case RenbeTix.Support.cEnum.RpIdentifier.RpTX_Status, RenbeTix.Support.cEnum.RpIdentifier.RpDN_Status
                        '
                        '   Accumulate deduction data for the Quarter
                        '
                        PyAddupData = AddupCalculator.BuildPayrollAddup(RenbeTix.Support.cGen.FirstDateOfQuarter(Quarter), RenbeTix.Support.cGen.LastDateOfQuarter(Quarter), True, True)
                        ' As with TaxData, element 0 of DedData is not added.
                        For Dependent = 1 To PyAddupData.DedData.GetUpperBound(0)
                            For Ent = 0 To pmData.GetUpperBound(0)
                                If Not (pmData(Ent).IdCoDpo = 0) And pmData(Ent).IdCoDpo = PyAddupData.DedData(Dependent).IdCoDpo Then
                                    pmData(Ent).Liability(Quarter) += PyAddupData.DedData(Dependent).Amount
                                End If
                            Next
                        Next
                End Select
            End If
        Next
        '
        '   Heading
        '
        Select Case Identifier2
            Case RenbeTix.Support.cEnum.RpIdentifier.RpTX_Status, RenbeTix.Support.cEnum.RpIdentifier.RpTX1099_Status
                ' Heading text also becomes the first field of the export file's heading line.
                ReportName = "Tax"
            Case RenbeTix.Support.cEnum.RpIdentifier.RpDN_Status
                ReportName = "Deduction"
        End Select
        BaseElem = Document.CreateElement("Heading")
        BaseElem.InnerText = ReportName
        ParentElem.AppendChild(BaseElem)
        '
        '   Start Position
        '
        StartHeight = Layout.StartPosition
        ' Rows on every page start one and a half heading heights below StartPosition; with
        ' StartPosition 100 and HeadingHeight 20 that is 130.
        StartHeight += CType(Layout.HeadingHeight + (Layout.HeadingHeight / 2), Single)
        '
        '   Records
        '
        Page = 0
        ' A page without a Number, kept only so that the Catch block has a target if an error
        ' comes before the first page is made.
        PageElem = Document.CreateElement("Page")
        '
        '   If FirstAddup is true then
        '   a new Page element must be started
        '
        FirstAddup = True
        ' Any exception in the loop ends it and adds a Null "No Data" item to the current page.
        ' With no aCoDpo rows, the placeholder element has no arrays, so summing its liabilities
        ' throws and leads here.
        Try
            For Ent = 0 To pmData.GetUpperBound(0)
                If FirstAddup Then
                    '
                    '   Page Header
                    '
                    Page += 1
                    UsedHeight = StartHeight
                    PageElem = Document.CreateElement("Page")
                    PageElem.SetAttribute("Number", CStr(Page))
                    FirstAddup = False
                End If
                '
                '   Calculate Total for each Status Type
                '
                pmData(Ent).LiabilityTotal = pmData(Ent).Liability(0) + pmData(Ent).Liability(1) + pmData(Ent).Liability(2) + pmData(Ent).Liability(3)
                pmData(Ent).DepositTotal = pmData(Ent).Deposit(0) + pmData(Ent).Deposit(1) + pmData(Ent).Deposit(2) + pmData(Ent).Deposit(3)
                '
                '   Calculate Balance
                '
                pmData(Ent).Balance = pmData(Ent).LiabilityTotal - pmData(Ent).DepositTotal
                '
                '   Add details to report
                '
                RowElem = Document.CreateElement("Item")
                RowElem.SetAttribute("Type", "Data")
                '
                '   Add data for each field
                '   Title
                '
                BaseElem = Document.CreateElement("Title")
                BaseElem.InnerText = pmData(Ent).Title
                RowElem.AppendChild(BaseElem)
                '
                '   Liabilities
                '
                For Quarter = 0 To 3
                    BaseElem = Document.CreateElement("Liability")
                    BaseElem.SetAttribute("Quarter", CStr(Quarter + 1))
                    BaseElem.InnerText = Format(pmData(Ent).Liability(Quarter), "0.00")
                    RowElem.AppendChild(BaseElem)
                Next
                '
                '   LiabilitiesTotal
                '
                BaseElem = Document.CreateElement("LiabilityTotal")
                BaseElem.InnerText = Format(pmData(Ent).LiabilityTotal, "0.00")
                RowElem.AppendChild(BaseElem)
                '
                '   Add the Liabilities data to the Page
                '
                ParentElem.AppendChild(RowElem)
                '
                '   Deposits
                '
                For Quarter = 0 To 3
                    BaseElem = Document.CreateElement("Deposit")
                    BaseElem.SetAttribute("Quarter", CStr(Quarter + 1))
                    BaseElem.InnerText = Format(pmData(Ent).Deposit(Quarter), "0.00")
                    RowElem.AppendChild(BaseElem)
                Next
                '
                '   Deposit
                '
                BaseElem = Document.CreateElement("DepositTotal")
                BaseElem.InnerText = Format(pmData(Ent).DepositTotal, "0.00")
                RowElem.AppendChild(BaseElem)
                '
                '   Add the Deposit data to the Page
                '
                ParentElem.AppendChild(RowElem)
                '
                '   Balance
                '
                BaseElem = Document.CreateElement("Balance")
                BaseElem.InnerText = Format(pmData(Ent).Balance, "0.00")
                RowElem.AppendChild(BaseElem)
                '
                '   Commit this data to the Item
                '
                PageElem.AppendChild(RowElem)
                '
                '   Check if new Page is required
                '
                UsedHeight += CType(Layout.BodyHeight * (3), Single)
                ' Each item takes three body heights, and the page closes when one more body line
                ' would pass BreakPosition. With StartHeight 130, BodyHeight 20 and BreakPosition
                ' 300, items end at 190, 250 and 310, and 310 plus 20 is over 300, so the page
                ' closes after three items.
                If (UsedHeight + Layout.BodyHeight) > Layout.BreakPosition Then
                    FirstAddup = True
                    ParentElem.AppendChild(PageElem)
                End If
            Next
        Catch exErrMsg As Exception
            '
            '       Add No record found message
            '
            RowElem = Document.CreateElement("Item")
            RowElem.SetAttribute("Type", "Null")
            BaseElem = Document.CreateElement("Title")
            BaseElem.InnerText = "No Data"
            RowElem.AppendChild(BaseElem)
            PageElem.AppendChild(RowElem)
        Finally
            '
            '   Turn Off Hourglass
            '
            AppState.MainForm.ProgressEnd()
            ' Runs whether or not the loop failed, so the progress bar is always ended.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
        ' Appends the last page when it was not closed by the height check, including a page that
        ' holds the "No Data" item.
        If Not FirstAddup Then
            ParentElem.AppendChild(PageElem)
        End If
        Document.DocumentElement.AppendChild(ParentElem)
        '
        '   Save total number of pages
        '
        LastPage2 = Page
    End Sub
    '
    '   User choice
    '
    Friend Sub ExportToFile() Handles bf_File.ClickCreateFile
        '
        '   Delimited text file
        '
        '   Set up a File Exporter
        '
        Dim ExportFile As New RenbeTix.cRpFile(Identifier2)
        Dim fswExport As System.IO.StreamWriter
        Dim Delimit As String
        Dim Quote As String
        '
        '   Establish the character to delimit export fields
        '
        If ExportFile.OptionQuotes Then
            Quote = ControlChars.Quote
        Else
            Quote = ""
        End If
        ' An unknown delimiter setting gives an empty string, so the fields are written with
        ' nothing between them.
        Select Case ExportFile.Delimiter
            Case RenbeTix.Support.cEnum.RpDelimiter.Tab
                Delimit = ControlChars.Tab
            Case RenbeTix.Support.cEnum.RpDelimiter.Comma
                Delimit = ","
            Case RenbeTix.Support.cEnum.RpDelimiter.Semi
                Delimit = ";"
            Case RenbeTix.Support.cEnum.RpDelimiter.Space
                Delimit = " "
            Case Else
                Delimit = ""
        End Select
        '
        '   Open the file
        '
        fswExport = New System.IO.StreamWriter(ExportFile.FileSpec)
        ' The Finally block closes the writer even if reading the XML fails partway.
        Try
            '
            '   Write Heading first
            '
            If ExportFile.OptionHeading Then
                fswExport.Write(Quote)
                ' Reads the Heading element that ProduceRx puts directly under ReportData.
                fswExport.Write(Document.SelectSingleNode("//ReportData/Heading").InnerText)
                fswExport.Write(Quote)
                fswExport.Write(Delimit)
                fswExport.Write(Quote)
                ' The heading line has seven columns, matching the seven fields of each data line:
                ' label, four quarters, Total and Balance.
                fswExport.Write("1st Qtr")
                fswExport.Write(Quote)
                fswExport.Write(Delimit)
                fswExport.Write(Quote)
                fswExport.Write("2nd Qtr")
                fswExport.Write(Quote)
                fswExport.Write(Delimit)
                fswExport.Write(Quote)
                fswExport.Write("3rd Qtr")
                fswExport.Write(Quote)
                fswExport.Write(Delimit)
                fswExport.Write(Quote)
                fswExport.Write("4th Qtr")
                fswExport.Write(Quote)
                fswExport.Write(Delimit)
                fswExport.Write(Quote)
                fswExport.Write("Total")
                fswExport.Write(Quote)
                fswExport.Write(Delimit)
                fswExport.Write(Quote)
                fswExport.Write("Balance")
                fswExport.Write(Quote)
                fswExport.WriteLine("")
            End If
            Dim Page As System.Xml.XmlNode
            Dim Quarter As Integer
            Dim Deposit As Integer
            ' Only items inside Page elements are selected, in document order; the loop variable
            ' holds each Item, not a page.
            For Each Page In Document.SelectNodes("//Page/Item")
                '
                '   If the first entry is a Null face then
                '   it means that no data has been found
                '
                If Page.Attributes("Type").Value = "Null" Then
                    Exit For
                End If
                '
                '   Write the Title
                '
                fswExport.Write(Quote)
                fswExport.Write(Page.SelectSingleNode("Title").InnerText.Trim)
                fswExport.Write(Quote)
                fswExport.Write(Delimit)
                '
                '   Write the Liability
                '
                For Quarter = 1 To 4
                    fswExport.Write(Quote)
                    ' The Quarter attribute is 1-based, as ProduceRx wrote it.
                    fswExport.Write(Page.SelectSingleNode("Liability[@Quarter=" & Quarter & "]").InnerText.Trim)
                    fswExport.Write(Quote)
                    fswExport.Write(Delimit)
                Next
                '
                '   Write the Liability total
                '
                fswExport.Write(Quote)
                fswExport.Write(Page.SelectSingleNode("LiabilityTotal").InnerText.Trim)
                fswExport.Write(Quote)
                fswExport.Write(Delimit)
                '
                '   Write the Balance
                '
                fswExport.Write(Quote)
                ' The balance ends the liability line, so the balance column belongs to that line.
                fswExport.Write(Page.SelectSingleNode("Balance").InnerText.Trim)
                fswExport.Write(Quote)
                fswExport.WriteLine("")
                '
                '   Write the Deposit Title
                '
                fswExport.Write(Quote)
                ' Each item's second line is labelled "Deposit" instead of repeating the title.
                fswExport.Write("Deposit")
                fswExport.Write(Quote)
                fswExport.Write(Delimit)
                '
                '   Write the Deposit
                '
                For Deposit = 1 To 4
                    fswExport.Write(Quote)
                    fswExport.Write(Page.SelectSingleNode("Deposit[@Quarter=" & Deposit & "]").InnerText.Trim)
                    fswExport.Write(Quote)
                    fswExport.Write(Delimit)
                Next
                '
                '   Write the Deposit Total
                '
                fswExport.Write(Quote)
                fswExport.Write(Page.SelectSingleNode("DepositTotal").InnerText.Trim)
                fswExport.Write(Quote)
                fswExport.Write(Delimit)
                '
                '   No Calculation for the Balance Column in the Deposit row
                '   Just make a blank entry
                '
                fswExport.Write(Quote)
                ' An empty balance field keeps the deposit line at the same seven columns as the
                ' liability line.
                fswExport.Write("")
                fswExport.Write(Quote)
                ' Ends the item's second line, so every item takes exactly two lines in the file.
                fswExport.WriteLine("")
            Next
        Finally
            '
            '   Close the file
            '
            fswExport.Close()
        End Try
        '
        MessageBox.Show("The file has been created successfully", "Report File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

End Class
End Namespace
