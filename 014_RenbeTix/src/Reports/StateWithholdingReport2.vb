' Builds a per-state income tax withholding report over a range of quarters. It sums subject wages
' (Pot) and tax withheld (Amount) per pay date from payroll deduction rows, and deposits per
' applied month from payments, into pay-date, month, quarter and grand-total buckets. LoadTotals
' fills those buckets from the company database through the shared session command. BuildXml then
' turns them into Page and Row elements of the report document, paginating by layout heights.
' RunReport and GenerateReport run LoadTotals before BuildXml, setup and refresh only rebuild the
' XML from totals already held, and ExportToFile writes the built rows to a delimited text file.
Imports System.Drawing.Printing
Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
Friend Class StateWithholdingReport2
    Inherits ReportPrinterBase

    ''' <summary>
    ''' Form to create text file as output
    ''' </summary>
    Protected WithEvents bf_File As frmRxToFile

    ''' <summary>
    ''' Shared by the constructor and TitleFor so the report title and the title callers look up for
    ''' a state always match, e.g. state "OH" gives "OH Income Tax Withholding Report".
    ''' </summary>
    Private Shared reportSuffix As String = " Income Tax Withholding Report"
    Private Shared reportPermission As cEnum.UserPermission = cEnum.UserPermission.ACCESS
    ''' <summary>
    ''' Serves both as the help topic and as the value GetReportCode returns.
    ''' </summary>
    Private Shared reportFile As String = "RpTX_StateWH"
    ''' <summary>
    ''' One entry per pay date in the report range, filled by LoadTotals and sorted by BuildXml; it
    ''' stays Nothing until LoadTotals or the RpPayDateList setter assigns it, so BuildXml must not
    ''' run before one of them.
    ''' </summary>
    Private payDateList As List(Of RpPayDateType)
    ''' <summary>
    ''' Indexes 1 to 12 are months; index 0 is never filled by LoadTotals.
    ''' </summary>
    Private monthTotals(12) As RpMonthType
    ''' <summary>
    ''' Indexes 0 to 3 hold the quarter rows read by BuildXml (month 3 reads index 0, month 12 reads
    ''' index 3) and index 4 holds the grand total of the whole range.
    ''' </summary>
    Private quarterTotals(4) As RpQuarterType

    ' Constructor
    Friend Sub New(ByVal prState As String)
        MyBase.New()
        Identifier2 = cEnum.RpIdentifier.rpIdStateWH
        ReportTitle = prState & reportSuffix
        State2 = prState
        HelpTopic = reportFile
        ' Users without the access permission get a fixed report: RunReport and GenerateReport
        ' then call ResetReport instead of loading totals.
        CanChangeLayout = AppState.Session2.Permissions.Checked(reportPermission)
        AllowableDates2 = cEnum.RpAllowableDates.Quarter
        DefaultDates2 = cEnum.RpDefaultDates.CurrentQuarter
        IsFiltered = True
        HasData2 = True
        ApplyPrinterSettings(False, False, "**", 0)
    End Sub

    ' Function
    ' Report title for a state
    Public Shared Function TitleFor(ByVal prState As String) As String
        Return prState & reportSuffix
    End Function
    ' Permission for the report
    Public Shared Function HasPermission() As Boolean
        Return AppState.Session2.Permissions.Checked(reportPermission)
    End Function
    ' Filename for Report
    Public Shared Function GetReportCode() As String
        Return reportFile
    End Function
    ' Shows the report setup
    Public Sub ShowSetup()
        Dim frmSetup As New IncomeTaxReportSetupForm(Identifier2, State2, 0)
        frmSetup.ShowDialog()
        ' Forms shown with ShowDialog are not disposed when closed, hence the explicit Dispose.
        frmSetup.Dispose()
    End Sub
    ' Setup requested from the display form
    Private Sub bf_Display_ClickSetup() Handles bf_Display.ClickSetup
        Dim frmSetup As New IncomeTaxReportSetupForm(Identifier2, State2, 0)
        Dim pr As DialogResult = frmSetup.ShowDialog
        frmSetup.Dispose()
        If pr = System.Windows.Forms.DialogResult.OK Then
            BuildXml()
            ShowDisplayWindow(False)
        End If
    End Sub
    ''' <summary>
    ''' Loads totals before building the XML because BuildXml reads what LoadTotals fills.
    ''' Cancelling the date prompt pops the form stack instead of showing anything.
    ''' </summary>
    Public Sub RunReport()
        If CanChangeLayout = False Then
            ResetReport()
            ShowDisplayWindow(True)
        Else
            If PromptDates(State2) = System.Windows.Forms.DialogResult.OK Then
                LoadTotals()
                BuildXml()
                ShowDisplayWindow(True)
            Else
                AppState.Session2.FormStack.Pop()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Dates and printer come from the caller rather than a prompt. A bVisible of True saves the
    ''' report and False prints it.
    ''' </summary>
    Public Sub GenerateReport(ByVal dStart As Date, ByVal dStop As Date, ByVal prPrinterName As String, ByVal prPrint As PrinterSettings, ByVal bVisible As Boolean)
        If CanChangeLayout = False Then
            ResetReport()
        Else
            SetDatesAndPrinter(dStart, dStop, prPrinterName, prPrint)
            LoadTotals()
            BuildXml()
        End If

        If bVisible = True Then
            SaveReport()
        Else
            PrintReport()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the XML and display from the totals already held, without running LoadTotals again.
    ''' </summary>
    Friend Sub Refresh()
        BuildXml()
        ShowDisplayWindow(True)
    End Sub

    ''' <summary>
    ''' Runs four queries in a fixed order: the state's withholding deduction id, wages per pay
    ''' date, tax per pay date, then deposits per applied month. The wages pass creates the
    ''' payDateList entries, so the tax pass can only add to pay dates that already had a wages row;
    ''' a pay date with tax but no wages row is left out of every total.
    ''' </summary>
    Public Sub LoadTotals()

        'Initilize Payroll Dates
        payDateList = New List(Of RpPayDateType)

        Dim drP As System.Data.OleDb.OleDbDataReader
        Dim payDate As Date
        Dim monthX As Integer
        Dim quarterX As Integer
        Dim coDedHook As Integer
        Dim coDpoId As Integer

        'Initialize Month/Quarter lists
        Dim m As Integer
        ' Every call rebuilds the buckets, so calling LoadTotals twice does not double the sums.
        For m = 1 To 12
            monthTotals(m) = New RpMonthType
            monthTotals(m).Index = m
            monthTotals(m).Name = cGen.MonthsAsString(m)
            monthTotals(m).Pot = 0
            monthTotals(m).Amount = 0
            monthTotals(m).Deposit = 0
        Next
        Dim q As Integer
        ' Index 4 is set up here too, as the grand-total bucket.
        For q = 0 To 4
            quarterTotals(q) = New RpQuarterType
            quarterTotals(q).Index = q
            quarterTotals(q).Name = cGen.QuarterAsString(q)
            quarterTotals(q).Pot = 0
            quarterTotals(q).Amount = 0
            quarterTotals(q).Deposit = 0
        Next

        ' Coded Deduction ID
        AppState.Session2.CompanyFormats.Cmd.CommandText = _
            "SELECT Id FROM aCoDed" & _
            " WHERE Anchor = " & CStr(90) & _
            " AND TaxState = '" & Replace(State2, "'", "''") & "'"
        ' ExecuteScalar returns Nothing when no deduction matches and CInt(Nothing) is 0, so a
        ' state without one makes the later queries filter on IdHook 0. Single quotes in the state
        ' are doubled to keep the SQL literal intact.
        coDedHook = CInt(AppState.Session2.CompanyFormats.Cmd.ExecuteScalar)

        ' Report of Transactions
        AppState.Session2.CompanyFormats.Cmd.CommandText = _
            "SELECT PayDate, SUM(aPyDed.Pot) AS TotalPot" & _
            " FROM aCoDed INNER JOIN (aPy INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy) ON aCoDed.Id = aPyDed.IdCoDed" & _
            " WHERE ((aCoDed.IdHook = " & CStr(coDedHook) & ")" & _
            " AND (aCoDed.Anchor <> " & CStr(91) & "))" & _
            " AND (aPy.Status = " & CStr(1) & ")" & _
            " AND aPy.PayDate BETWEEN #" & cGen.SqlDate(DateStart2) & "# AND #" & cGen.SqlDate(DateEnd2) _
            & "# GROUP BY PayDate ORDER BY PayDate"
        ' Wages pass: only pays with Status 1 inside the report dates, excluding deductions with
        ' Anchor 91; rows arrive ordered by PayDate, so payDateList is built in date order. Each
        ' row adds to its month, its quarter and the index 4 total.
        drP = AppState.Session2.CompanyFormats.Cmd.ExecuteReader
        Do While drP.Read
            payDate = CDate(drP("PayDate"))
            monthX = Month(payDate)
            quarterX = cGen.Quarter(payDate)
            Dim x As New RpPayDateType
            x.PayDate = payDate
            x.Month = monthX
            x.Quarter = quarterX
            x.Pot = CDec(drP("TotalPot"))
            payDateList.Add(x)
            monthTotals(monthX).Pot += x.Pot
            quarterTotals(quarterX).Pot += x.Pot
            quarterTotals(4).Pot += x.Pot ' Accumulate Total
        Loop
        drP.Close()
        AppState.Session2.CompanyFormats.Cmd.CommandText = _
            "SELECT PayDate, SUM(aPyDed.Amount) AS TotalAmount" & _
            " FROM aCoDed INNER JOIN (aPy INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy) ON aCoDed.Id = aPyDed.IdCoDed" & _
            " WHERE aCoDed.IdHook = " & CStr(coDedHook) & _
            " AND aPy.Status = " & CStr(1) & _
            " AND aPy.PayDate BETWEEN #" & cGen.SqlDate(DateStart2) & "# AND #" & cGen.SqlDate(DateEnd2) _
            & "# GROUP BY PayDate ORDER BY PayDate"
        ' Tax pass: same filters except that Anchor 91 rows are included. Each grouped row is
        ' matched to its pay date by a linear search of payDateList.
        drP = AppState.Session2.CompanyFormats.Cmd.ExecuteReader
        Do While drP.Read
            payDate = CDate(drP("PayDate"))
            monthX = Month(payDate)
            quarterX = cGen.Quarter(payDate)
            Dim k As Integer = 0
            For k = 0 To payDateList.Count - 1
                If payDateList(k).PayDate = payDate Then
                    ' RpPayDateType is a structure, so the list indexer returns a copy; the
                    ' changed copy must be written back into the list or the amount is lost.
                    Dim x As RpPayDateType = payDateList(k)
                    x.Amount += CDec(drP("TotalAmount"))
                    payDateList(k) = x
                    ' Each pay date appears once in this grouped result and Amount started at 0,
                    ' so x.Amount equals the sum just added. Example: a pay date with 120.50
                    ' withheld adds 120.50 to its month, its quarter and index 4.
                    monthTotals(monthX).Amount += x.Amount
                    quarterTotals(quarterX).Amount += x.Amount
                    quarterTotals(4).Amount += x.Amount ' Accumlate Total
                    Exit For
                End If
            Next
        Loop
        drP.Close()

        ' PayToVendor Reports
        AppState.Session2.CompanyFormats.Cmd.CommandText = _
            "SELECT aCoDpo.Id" & _
            " FROM (aCoDpo INNER JOIN aCoDpoLine ON aCoDpo.Id=aCoDpoLine.IdCoDpo)" & _
            " INNER JOIN aCoDed ON aCoDpoLine.Id=aCoDed.IdCoDpoLine" & _
            " WHERE aCoDed.Anchor = " & CStr(90) & _
            " AND aCoDed.TaxState = '" & Replace(State2, "'", "''") & "'"
        ' Falls back to 0 in the same way as coDedHook when the state has no matching
        ' pay-to-vendor record.
        coDpoId = CInt(AppState.Session2.CompanyFormats.Cmd.ExecuteScalar)

        ' Payments are filtered only by the payee record and Status 1, not by the report dates, so
        ' each month sums every matching payment applied to it.
        AppState.Session2.CompanyFormats.Cmd.CommandText = _
            "SELECT MonthApply, SUM(ApplyAmount) as TotalDeposit" & _
            " FROM aPmt WHERE IdCoDpo = " & CStr(coDpoId) & _
            " AND Status = " & CStr(1) & _
            " GROUP BY MonthApply ORDER BY MonthApply"
        drP = AppState.Session2.CompanyFormats.Cmd.ExecuteReader
        Do While drP.Read
            ' MonthApply is used directly as an index, so a value outside 0 to 12 raises
            ' IndexOutOfRangeException. Deposits are grouped by MonthApply only; the total takes
            ' only the quarters of the report dates.
            monthX = CInt(drP("MonthApply"))
            ' Here cGen.Quarter is given the month number rather than a date.
            quarterX = cGen.Quarter(monthX)
            monthTotals(monthX).Deposit += CDec(drP("TotalDeposit"))
            quarterTotals(quarterX).Deposit += CDec(drP("TotalDeposit"))
            If quarterX >= cGen.Quarter(DateStart2) And quarterX <= cGen.Quarter(DateEnd2) Then
                quarterTotals(4).Deposit += CDec(drP("TotalDeposit")) ' Total
            End If
        Loop
        drP.Close()
    End Sub

    ''' <summary>
    ''' Turns the loaded totals into the report document: header elements first, then one pass over
    ''' the months of every quarter from the start quarter to the stop quarter. It reads the setup
    ''' options fresh on every call and needs LoadTotals or the setters to have run first.
    ''' </summary>
    Public Sub BuildXml()
        Dim dOnPages As Boolean
        Dim dOnTables As Boolean
        Dim nodeTemp As System.Xml.XmlElement = Nothing
        Dim intStartMonth As Integer
        Dim intStopMonth As Integer
        Dim bGap As Boolean
        Dim sIdFein As String
        Dim bIncludeFein As Boolean
        Dim bIncludeAccount As Boolean
        Dim bTopOfPage As Boolean
        Dim page As Integer
        Dim position As Single

        ' Initialize report
        BuildReportXml()
        WriteLayoutXml()
        AddCompanyElement(False, False)
        AddReportPeriod()

        ' Header
        sIdFein = ""
        ' FEIN is off by default and the account number on by default, so with no saved settings
        ' the id line carries only the account number.
        bIncludeFein = CBool(ReadSetting(cEnum.RpIdentifier.rpIdStateWH, State2, 0, 6, "Include FEIN", "0"))
        If bIncludeFein Then
            sIdFein = "FEIN: " & AppState.Session2.CompanyFormats.GetSetting("Federal", "EIN", "") & vbTab & "   "
        End If
        bIncludeAccount = CBool(ReadSetting(cEnum.RpIdentifier.rpIdStateWH, State2, 0, 6, "Include Account Number", "1"))
        If bIncludeAccount Then
            sIdFein = sIdFein & State2 & " Account Number: " & clsCoState.GetAccountWH(State2)
        End If
        Dim idElement As System.Xml.XmlElement
        idElement = Document.CreateElement("IdLine")
        idElement.InnerText = sIdFein
        ' Include is True when either part is shown; ExportToFile uses it to decide whether to
        ' write the id line.
        idElement.SetAttribute("Include", CStr((bIncludeFein Or bIncludeAccount)))
        Document.DocumentElement.AppendChild(idElement)

        ' Account Number
        bIncludeAccount = CBool(ReadSetting(cEnum.RpIdentifier.rpIdStateWH, State2, 0, 6, "Include Account Number", "1"))
        idElement = Document.CreateElement("Account")
        idElement.InnerText = clsCoState.GetAccountWH(State2)
        idElement.SetAttribute("Include", CStr(bIncludeAccount))
        Document.DocumentElement.AppendChild(idElement)

        ' Select Data Options
        Dim iOption As Integer = CInt(ReadSetting(cEnum.RpIdentifier.rpIdStateWH, State2, 0, 6, "Data Option", "1"))
        ' Option 0 adds a row per pay date plus month and quarter rows, 1 drops the pay-date rows,
        ' 2 keeps only quarter rows; any other value leaves both flags at their default False and
        ' acts like 2.
        Select Case iOption
            Case 0 ' Monthly and Quarterly
                dOnPages = True
                dOnTables = True
            Case 1 ' Monthly Totals
                dOnPages = False
                dOnTables = True
            Case 2 ' Quarter Totals
                dOnPages = False
                dOnTables = False
        End Select
        ' These hold quarter numbers from cGen.Quarter, not months; the loop range is widened to
        ' whole quarters from them.
        intStartMonth = cGen.Quarter(DateStart2)
        intStopMonth = cGen.Quarter(DateEnd2)
        bGap = True
        Dim m As Integer = cGen.FirstMonthOfQuarter(intStartMonth)
        page = 0
        bTopOfPage = True
        ' Monthly by Paydate
        payDateList.Sort()
        ' For each month, the pay-date rows come first, then the month row, then at months 3, 6, 9
        ' and 12 the quarter row.
        For m = cGen.FirstMonthOfQuarter(intStartMonth) To cGen.LastMonthOfQuarter(intStopMonth)
            ' Monthly Pay Dates
            For Each pi As RpPayDateType In payDateList
                If pi.Month = m Then
                    If dOnPages = True Then
                        ' Every row kind uses the same page logic: a new Page element opens once
                        ' the previous one was appended, its position starts below the heading,
                        ' and page 1 leaves two more body lines when the id line is shown. Example
                        ' with StartPosition 1, HeadingHeight 0.5 and BodyHeight 0.2: a new page
                        ' starts at 1.65, or at 2.05 on page 1 with the id line.
                        If bTopOfPage Then
                            page += 1
                            nodeTemp = Document.CreateElement("Page")
                            nodeTemp.SetAttribute("Number", CStr(page))
                            bTopOfPage = False
                            position = CSng(Layout.StartPosition + (Layout.HeadingHeight * 1.3))
                            If page = 1 Then
                                If bIncludeFein Or bIncludeAccount Then
                                    position += Layout.BodyHeight * 2
                                End If
                            End If
                        End If
                        Dim eTemp As System.Xml.XmlElement
                        eTemp = Document.CreateElement("Row")
                        eTemp.InnerText = Format(pi.PayDate, AppState.Session2.CompanyFormats.DateFormat)
                        ' Space is True only on the first pay-date row after a month or quarter
                        ' row, and that row also takes half a body height of extra room.
                        eTemp.SetAttribute("Space", CStr(bGap))
                        eTemp.SetAttribute("Gap", CStr(False))
                        eTemp.SetAttribute("Indent", CStr(True))
                        eTemp.SetAttribute("Pot", Format(pi.Pot, "0.00"))
                        eTemp.SetAttribute("Amount", Format(pi.Amount, "0.00"))
                        eTemp.SetAttribute("Deposit", "")
                        nodeTemp.AppendChild(eTemp)
                        If bGap = True Then
                            position += CSng(Layout.BodyHeight * 0.5)
                        End If
                        bGap = False
                        position += Layout.BodyHeight
                        ' A page is appended to the document only once full, and the flag makes
                        ' the next row open a new Page. The check looks one row ahead, so a page
                        ' closes as soon as one more row would cross BreakPosition.
                        If position + Layout.BodyHeight > Layout.BreakPosition Then
                            Document.DocumentElement.AppendChild(nodeTemp)
                            bTopOfPage = True
                        End If
                    End If
                End If
            Next
            ' Reset so the first pay-date row of the next month gets the extra space.
            bGap = True
            If dOnTables = True Then
                If bTopOfPage Then
                    page += 1
                    nodeTemp = Document.CreateElement("Page")
                    nodeTemp.SetAttribute("Number", CStr(page))
                    bTopOfPage = False
                    position = CSng(Layout.StartPosition + (Layout.HeadingHeight * 1.3))
                    If page = 1 Then
                        If bIncludeFein Or bIncludeAccount Then
                            position += Layout.BodyHeight * 2
                        End If
                    End If
                End If
                Dim eTemp As System.Xml.XmlElement
                eTemp = Document.CreateElement("Row")
                ' Month rows carry deposits; pay-date rows leave Deposit empty because deposits
                ' are only totalled per month.
                eTemp.InnerText = monthTotals(m).Name
                eTemp.SetAttribute("Space", "False")
                eTemp.SetAttribute("Gap", "False")
                eTemp.SetAttribute("Indent", "False")
                eTemp.SetAttribute("Pot", Format(monthTotals(m).Pot, "0.00"))
                eTemp.SetAttribute("Amount", Format(monthTotals(m).Amount, "0.00"))
                eTemp.SetAttribute("Deposit", Format(monthTotals(m).Deposit, "0.00"))
                nodeTemp.AppendChild(eTemp)
                position += Layout.BodyHeight
                If position + Layout.BodyHeight > Layout.BreakPosition Then
                    Document.DocumentElement.AppendChild(nodeTemp)
                    bTopOfPage = True
                End If
            End If
            Select Case m
                Case 3, 6, 9, 12
                    ' We are at the last month of the quarter
                    ' Print Quarter Totals
                    If bTopOfPage Then
                        page += 1
                        nodeTemp = Document.CreateElement("Page")
                        nodeTemp.SetAttribute("Number", CStr(page))
                        bTopOfPage = False
                        position = CSng(Layout.StartPosition + (Layout.HeadingHeight * 1.3))
                        If page = 1 Then
                            If bIncludeFein Or bIncludeAccount Then
                                position += Layout.BodyHeight * 2
                            End If
                        End If
                    End If
                    Dim eTemp As System.Xml.XmlElement
                    eTemp = Document.CreateElement("Row")
                    ' Integer division by / yields a Double, so m = 9 gives 3.0 - 1 = 2 as the
                    ' quarter index.
                    eTemp.InnerText = quarterTotals(CInt(m / 3 - 1)).Name
                    eTemp.SetAttribute("Space", "False")
                    ' Gap follows whether month rows were printed above the quarter row.
                    eTemp.SetAttribute("Gap", CStr(dOnTables))
                    eTemp.SetAttribute("Indent", CStr(False))
                    eTemp.SetAttribute("Pot", Format(quarterTotals(CInt(m / 3 - 1)).Pot, "0.00"))
                    eTemp.SetAttribute("Amount", Format(quarterTotals(CInt(m / 3 - 1)).Amount, "0.00"))
                    eTemp.SetAttribute("Deposit", Format(quarterTotals(CInt(m / 3 - 1)).Deposit, "0.00"))
                    nodeTemp.AppendChild(eTemp)
                    position += Layout.BodyHeight
                    If position + Layout.BodyHeight > Layout.BreakPosition Then
                        Document.DocumentElement.AppendChild(nodeTemp)
                        bTopOfPage = True
                    End If
                Case Else
                    ' We are not at the end of the quarter so do nothing
            End Select
        Next
        ' The grand-total row is added only when the start and stop quarters differ. No page-break
        ' check follows it, since no row comes after it.
        If intStartMonth <> intStopMonth Then
            ' Not all months are from the same quarter so print final totals
            If bTopOfPage Then
                page += 1
                nodeTemp = Document.CreateElement("Page")
                nodeTemp.SetAttribute("Number", CStr(page))
                bTopOfPage = False
                position = CSng(Layout.StartPosition + (Layout.HeadingHeight * 1.3))
                If page = 1 Then
                    If bIncludeFein Or bIncludeAccount Then
                        position += Layout.BodyHeight * 2
                    End If
                End If
            End If
            Dim eTemp As System.Xml.XmlElement
            eTemp = Document.CreateElement("Row")
            eTemp.InnerText = quarterTotals(4).Name
            eTemp.SetAttribute("Space", "False")
            eTemp.SetAttribute("Gap", "False")
            eTemp.SetAttribute("Indent", "False")
            eTemp.SetAttribute("Pot", Format(quarterTotals(4).Pot, "0.00"))
            eTemp.SetAttribute("Amount", Format(quarterTotals(4).Amount, "0.00"))
            eTemp.SetAttribute("Deposit", Format(quarterTotals(4).Deposit, "0.00"))
            nodeTemp.AppendChild(eTemp)
        End If
        ' Appends the page still open; when the last row just filled a page, that page was already
        ' appended and bTopOfPage is True, so nothing is added twice.
        If bTopOfPage = False Then
            Document.DocumentElement.AppendChild(nodeTemp)
        End If
        ' Records how many Page elements were created.
        LastPage2 = page

    End Sub


    ''' <summary>
    ''' Opens the file options form as an MDI child; because bf_File is WithEvents, assigning the
    ''' new form hooks its ClickCreateFile event to ExportToFile.
    ''' </summary>
    Protected Overridable Sub DoFile() Handles bf_Display.ClickFile
        bf_File = New frmRxToFile(Identifier2)
        bf_File.txtReport.Text = ReportTitle
        bf_File.MdiParent = AppState.Session2.fPrimary
        bf_File.Show()
    End Sub
    ''' <summary>
    ''' Writes the document built by the last BuildXml, so the file matches the displayed report
    ''' rather than rereading the database.
    ''' </summary>
    Friend Sub ExportToFile() Handles bf_File.ClickCreateFile
        Dim file As New cRpFile(Identifier2)
        Dim sById As String
        ' An unknown delimiter becomes an empty string, which runs the fields together with no
        ' separator.
        Select Case file.Delimiter
            Case cEnum.RpDelimiter.TAB
                sById = vbTab
            Case cEnum.RpDelimiter.COMMA
                sById = ","
            Case cEnum.RpDelimiter.SEMI_COLON
                sById = ";"
            Case cEnum.RpDelimiter.SPACE
                sById = " "
            Case Else
                sById = ""
        End Select
        Dim sTextQualifier As String
        ' When quotes are chosen, the qualifier wraps every field, numbers included.
        If file.OptionQuotes Then
            sTextQualifier = """"
        Else
            sTextQualifier = ""
        End If

        Dim fileWriter As IO.StreamWriter = Nothing
        Try
            fileWriter = New IO.StreamWriter(file.FileSpec)

            ' Headings
            If file.OptionHeading Then
                Dim node As System.Xml.XmlNode
                node = Document.SelectSingleNode("//IdLine")
                If CBool(node.Attributes("Include").Value) Then
                    fileWriter.Write(sTextQualifier)
                    fileWriter.Write(node.InnerText)
                    fileWriter.Write(sTextQualifier)
                    fileWriter.Write(sById)
                    fileWriter.WriteLine("")
                End If
                fileWriter.Write(sTextQualifier)
                fileWriter.Write("Period")
                fileWriter.Write(sTextQualifier)
                fileWriter.Write(sById)
                fileWriter.Write(sTextQualifier)
                fileWriter.Write("Subject Wages")
                fileWriter.Write(sTextQualifier)
                fileWriter.Write(sById)
                fileWriter.Write(sTextQualifier)
                fileWriter.Write("Tax Withheld")
                fileWriter.Write(sTextQualifier)
                fileWriter.Write(sById)
                fileWriter.Write(sTextQualifier)
                fileWriter.Write("Deposits")
                fileWriter.Write(sTextQualifier)
                fileWriter.Write(sById)
                fileWriter.WriteLine("")
            End If

            ' Body
            For Each node As System.Xml.XmlNode In Document.SelectNodes("//Page/Row")
                fileWriter.Write(sTextQualifier)
                fileWriter.Write(node.InnerText)
                fileWriter.Write(sTextQualifier)
                fileWriter.Write(sById)
                fileWriter.Write(sTextQualifier)
                fileWriter.Write(node.Attributes("Pot").Value)
                fileWriter.Write(sTextQualifier)
                fileWriter.Write(sById)
                fileWriter.Write(sTextQualifier)
                fileWriter.Write(node.Attributes("Amount").Value)
                fileWriter.Write(sTextQualifier)
                fileWriter.Write(sById)
                fileWriter.Write(sTextQualifier)
                fileWriter.Write(node.Attributes("Deposit").Value)
                fileWriter.Write(sTextQualifier)
                fileWriter.Write(sById)
                fileWriter.WriteLine("") ' End of line
            Next
            fileWriter.Close()
            MessageBox.Show("The file has been created successfully", "Report File", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Catch e1 As IO.DirectoryNotFoundException
            MessageBox.Show("Could not open the file", "Invalid Path", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch e2 As UnauthorizedAccessException
            MessageBox.Show("Access to the file was denied", "Access Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch eG As Exception
            ' Any other failure shows the full exception text.
            MessageBox.Show(eG.ToString)
        Finally
            ' Closes the writer when an exception left it open; on success it was already closed
            ' above.
            If fileWriter IsNot Nothing Then
                fileWriter.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Lets other code read or replace the loaded data; a replaced list is sorted in place by the
    ''' next BuildXml.
    ''' </summary>
    Friend Property RpPayDateList() As List(Of RpPayDateType)
        Get
            Return payDateList
        End Get
        Set(ByVal value As List(Of RpPayDateType))
            payDateList = value
        End Set
    End Property
    ''' <summary>
    ''' A replacement array needs at least 13 elements, since LoadTotals writes indexes 1 to 12.
    ''' </summary>
    Friend Property RpMonth() As RpMonthType()
        Get
            Return monthTotals
        End Get
        Set(ByVal value As RpMonthType())
            monthTotals = value
        End Set
    End Property
    ''' <summary>
    ''' A replacement array needs at least 5 elements, since LoadTotals writes indexes 0 to 4.
    ''' </summary>
    Friend Property RpQuarter() As RpQuarterType()
        Get
            Return quarterTotals
        End Get
        Set(ByVal value As RpQuarterType())
            quarterTotals = value
        End Set
    End Property

    ''' <summary>
    ''' This is a structure, so list elements are copies and any edit must be written back, as
    ''' LoadTotals does.
    ''' </summary>
    Friend Structure RpPayDateType
        Implements IComparable
        Dim PayDate As Date
        Dim Month As Integer
        Dim Quarter As Integer
        Dim Pot As Decimal
        Dim Amount As Decimal

        ''' <summary>
        ''' Orders by PayDate ascending: it returns -1 when this date is earlier than the other one.
        ''' The argument is converted to RpPayDateType, so an object of another type throws
        ''' InvalidCastException.
        ''' </summary>
        Friend Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
            Dim rpPayDate As RpPayDateType = obj
            If rpPayDate.PayDate > Me.PayDate Then
                Return -1
            ElseIf rpPayDate.PayDate = Me.PayDate Then
                Return 0
            Else
                Return 1
            End If
        End Function
    End Structure
    ''' <summary>
    ''' Pot, Amount and Deposit feed the Subject Wages, Tax Withheld and Deposits columns of the
    ''' export.
    ''' </summary>
    Friend Structure RpMonthType
        Dim Index As Integer
        Dim Name As String
        Dim Pot As Decimal
        Dim Amount As Decimal
        Dim Deposit As Decimal
    End Structure
    ''' <summary>
    ''' Has the same fields as RpMonthType; index 4 of the quarter array holds the grand total.
    ''' </summary>
    Friend Structure RpQuarterType
        Dim Index As Integer
        Dim Name As String
        Dim Pot As Decimal
        Dim Amount As Decimal
        Dim Deposit As Decimal
    End Structure

End Class
End Namespace
