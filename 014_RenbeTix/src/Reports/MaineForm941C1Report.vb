' Builds the XML data document for Maine's combined quarterly income tax and unemployment return,
' then fills in its totals from saved setup values. BuildReportData builds the payroll addup for
' the chosen dates and lets the base class write employees, layout, company and UI data. It then
' appends an IncomeTax section (a distinct-employee count, the amount withheld and ME state
' withholding deposits) and a Schedule1 of pay dates, grouped into lists of twelve, with deposits
' matched to the gaps between dates. Many nodes start as fixed values that ComputeTotals replaces
' by XPath, so ComputeTotals must run after BuildReportData. The setup dialog reruns only
' ComputeTotals, so changing settings never re-queries the database.
Option Explicit On
Option Strict On

Imports System.Xml
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Globals.NetCheck.Types


Namespace Reports
Friend Class MaineForm941C1Report

    Inherits WageListReportBase
    ' The deposits the return counts: the state withholding deposits (aCoDpo.Anchor).
    Private Const Deposit As Integer = cEnum.DpoAnchor.StateWH

    ''' <summary>
    ''' Last page number of the wage list, read once BuildReportData has written the wage list
    ''' pages. ComputeTotals uses it to set LastPage2 and subtracts one page when Schedule1 is left
    ''' out.
    ''' </summary>
    Private wageListLastPage As Integer
    Private Shared ReportName As String = "ME Form 941/C1 Combined Filing for Income Tax & Unemployment Contributions"
    Private Shared ReportPermission As UserPermission = UserPermission.TX_ME_941C1
    Private Shared ReportHelpTopic As String = "RpTX_ME_941C1"


#Region "Methods"

    '''<summary>
    ''' New
    ''' </summary>
    Public Sub New()

        ' Report Identifiers
        Identifier2 = RpIdentifier.TX_ME_941C1
        ReportTitle = ReportName
        State2 = "ME"
        HelpTopic = ReportHelpTopic
        IsForm = True

        ' Configuration
        CanChangeLayout = AppState.Session.Permissions.Checked(ReportPermission)
        AllowableDates2 = RpAllowableDates.BeginEndQuarters
        DefaultDates2 = RpDefaultDates.QuarterToDate

        IsFiltered = True
        IsSorted = True
        IsBusy = True
        ' The first page and the later wage list pages share the same limit of 23 employees.
        FirstPageEmployeeLimit = 23
        OtherPageEmployeeLimit = 23
        IncludeSeasonal = True
        IncludeSex = True
        IncludeMonthlyEmployment = True
        IncludeWithholding = True
        IncludeExcessWages = True
        IncludeTaxableWages = True

        ApplyPrinterSettings(True, False, "**", 0)
        If Layout.IsDefault Then
            ' Only an unchanged default layout gets this fixed-pitch body font, so a layout the
            ' user has changed keeps its own font.
            Layout.BodyFont = New Font("Courier New", 11.5F, FontStyle.Regular)
        End If

    End Sub

    '''<summary>
    ''' Get report title
    '''</summary>
    Public Shared Function GetTitle() As String
        Return ReportName
    End Function

    '''<summary>
    ''' CheckPermission
    '''</summary>
    Public Shared Function HasPermission() As Boolean
        Return AppState.Session.Permissions.Checked(ReportPermission)
    End Function

    '''<summary>
    ''' Get report code
    '''</summary>
    Public Shared Function GetCode() As String
        Return ReportHelpTopic
    End Function

    '''<summary>
    ''' MenuSetup
    ''' </summary>
    Public Sub ConfirmAndShowSetup()
        If PromptDates("") = DialogResult.OK Then
            ' Here the dialog's result is ignored, so nothing is recomputed. Display_ClickSetup
            ' instead recomputes totals when the user clicks OK.
            Dim setupForm As New RenbeTix.frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")
            setupForm.ShowDialog()
            setupForm.Dispose()
        End If
    End Sub

    '''<summary>
    ''' Setup button clicked
    ''' </summary>
    Private Sub Display_ClickSetup() Handles bf_Display.ClickSetup
        Dim setupForm As New RenbeTix.frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")
        If setupForm.ShowDialog = DialogResult.OK Then
            ' Only ComputeTotals reruns, not BuildReportData. The dialog's settings (test data,
            ' electronic filing, seasonal values, semiweekly) only affect nodes that ComputeTotals
            ' writes, so the existing document is updated without new queries.
            ComputeTotals()
            ShowDisplayWindow(False)
        End If
        setupForm.Dispose()
    End Sub

    '''<summary>
    ''' Document
    ''' </summary>
    Public Sub Run()

        ' Without layout permission, the report is reset and shown straight away, with no date
        ' prompt and no data build.
        If Not CanChangeLayout Then
            ResetReport()
            ShowDisplayWindow(True)
            Return
        End If

        ' Check if open report Setup form
        If PromptDates("") = DialogResult.OK Then
            BuildReportData()
            ShowDisplayWindow(True)
        Else
            ' User cancelled report
            AppState.Session.FormStack.Pop()
        End If

    End Sub

    '''<summary>
    ''' Document
    '''</summary>
    Public Sub RunForPeriod(ByVal startDate As Date, ByVal endDate As Date, ByVal printerName As String, ByVal printerSettings As Printing.PrinterSettings, ByVal saveOnly As Boolean)
        ' Without permission, the reset report is still saved or printed, depending on saveOnly.
        If Not CanChangeLayout Then
            ResetReport()
        Else
            ' Collect info for this report
            SetDatesAndPrinter(startDate, endDate, printerName, printerSettings)
            BuildReportData()
        End If

        If saveOnly Then
            SaveReport()
        Else
            PrintReport()
        End If
    End Sub

    '''<summary>
    ''' Builds the report data
    '''</summary>
    Public Sub BuildReportData()
        ' The wait cursor set here is restored at the end of ComputeTotals, which this method
        ' calls last.
        Cursor.Current = Cursors.WaitCursor

        ' The three ME deductions are treated as one income tax figure. Their addup amounts are
        ' summed for the amount withheld, and their ids filter both the employee count query and
        ' the Schedule1 query.
        Dim idxIncomeTaxDed1 As Integer = RenbeTix.Deduction.FindIdByAnchor(DedAnchor.Income, "ME")
        Dim idxIncomeTaxDed2 As Integer = RenbeTix.Deduction.FindIdByAnchor(DedAnchor.FICESS_W, "ME")
        Dim idxIncomeTaxDed3 As Integer = RenbeTix.Deduction.FindIdByAnchor(DedAnchor.FICEMC_W, "ME")

        ' AddupType holds the period's payroll totals. DedData is indexed below by the three ids
        ' above and by the ME_CSSF id.
        AddupType = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, False, True)

        LoadEmployees()
        BuildReportXml()
        AddOutputTypes(True, True, False)
        AddTaxStateElement()

        ' The flag and seasonal nodes must exist before ComputeTotals runs. It finds them with
        ' SelectSingleNode, which returns Nothing for a missing node, and setting InnerText on
        ' Nothing would throw.
        Dim testDataNode As XmlElement = Document.CreateElement("TestData")
        testDataNode.InnerText = "False"
        Document.DocumentElement.AppendChild(testDataNode)

        Dim includeSchedule1Node As XmlElement = Document.CreateElement("IncludeSchedule1")
        includeSchedule1Node.InnerText = "False"
        Document.DocumentElement.AppendChild(includeSchedule1Node)

        Dim fileElectronicallyNode As XmlElement = Document.CreateElement("FileElectronically")
        fileElectronicallyNode.InnerText = "False"
        Document.DocumentElement.AppendChild(fileElectronicallyNode)

        ' These nodes is just a place holder
        Dim seasonalCodeNode As XmlElement = Document.CreateElement("SeasonalCode")
        seasonalCodeNode.InnerText = ""
        Document.DocumentElement.AppendChild(seasonalCodeNode)

        Dim seasonStartDateNode As XmlElement = Document.CreateElement("SeasonStartDate")
        ' Both season dates get the same default date, formatted with the company date format.
        ' ComputeTotals passes this same text as the default when no start or end date setting is
        ' saved.
        seasonStartDateNode.InnerText = Format(#1/1/1753#, AppState.Session.Co.DateFormat)
        Document.DocumentElement.AppendChild(seasonStartDateNode)

        Dim seasonEndDateNode As XmlElement = Document.CreateElement("SeasonEndDate")
        seasonEndDateNode.InnerText = Format(#1/1/1753#, AppState.Session.Co.DateFormat)
        Document.DocumentElement.AppendChild(seasonEndDateNode)

        WriteLayoutXml()
        AppendCompanyElement()
        AppendPreparerElement()
        AppendSignatoryElement()
        AppendContactElement()
        AddReportPeriod()


        ' Income Tax Section -----------
        ' get the "Income Tax" Ded data, but create its own seperate tag in the XML document

        Dim iIncomeTaxDelete As Decimal

        Dim iIncomeTax As XmlElement = Document.CreateElement("IncomeTax")
        Dim _element As XmlElement

        '~~~ Employee Count ------
        _element = Document.CreateElement("Employees")

        With AppState.Session.Co.Cmd
            .Parameters.Clear()
            ' The inner DISTINCT counts an employee once, however many posted pays or matching
            ' deductions fall in the range. OleDb binds "?" parameters by position, so the Add
            ' calls below must follow the order of the placeholders.
            .CommandText = "SELECT COUNT(*) AS Total " & _
                           "FROM (SELECT DISTINCT IdEm " & _
                                 "FROM aPy INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy " & _
                                 "WHERE aPy.Status = " & PayStatus.Posted & " " & _
                                 "AND PayDate BETWEEN ? AND ? AND (aPyDed.IdCoDed = ? " & _
                                 "OR aPyDed.IdCoDed = ? OR aPyDed.IdCoDed = ?)) "
            .Parameters.Add("StartDate", OleDb.OleDbType.Date).Value = DateStart2
            .Parameters.Add("EndDate", OleDb.OleDbType.Date).Value = DateEnd2
            .Parameters.Add("IdCoDed1", OleDb.OleDbType.Integer).Value = idxIncomeTaxDed1
            .Parameters.Add("IdCoDed2", OleDb.OleDbType.Integer).Value = idxIncomeTaxDed2
            .Parameters.Add("IdCoDed3", OleDb.OleDbType.Integer).Value = idxIncomeTaxDed3
        End With
        _element.InnerText = CStr(AppState.Session.Co.Cmd.ExecuteScalar)
        ' The session command object is shared by every query in this class, so its parameters are
        ' cleared after each use.
        AppState.Session.Co.Cmd.Parameters.Clear()
        iIncomeTax.AppendChild(_element)

        ' Do Math between this report's date range.

        '~~~ Income Tax Withheld -----
        iIncomeTaxDelete = _
           AddupType.DedData(idxIncomeTaxDed1).Amount _
           + AddupType.DedData(idxIncomeTaxDed2).Amount _
           + AddupType.DedData(idxIncomeTaxDed3).Amount
        ' The amount withheld comes from the addup, not from a query. For example, deduction
        ' amounts of 1200.00, 35.50 and 0 are written as "1235.50".
        _element = Document.CreateElement("IncomeTaxWithheld")
        _element.InnerText = Format(iIncomeTaxDelete, "0.00")
        iIncomeTax.AppendChild(_element)

        '~~~ Income Tax Deposits  -----
        With AppState.Session.Co.Cmd
            .Parameters.Clear()
            ' Sums posted ME state withholding deposit payments applied to the quarter, whatever
            ' their payment date. The Deposit constant is placed directly into the SQL text.
            .CommandText = "SELECT SUM(ApplyAmount) AS Amount FROM aCoDpo INNER JOIN aPmt " & _
                           "ON aCoDpo.Id = aPmt.IdCoDpo " & _
                           "WHERE aCoDpo.Anchor = " & Deposit & " " & _
                           "AND TaxState = 'ME' AND aPmt.Status = " & PayStatus.Posted & " " & _
                           "AND aPmt.QuarterApply = ?"
            ' MaxRows is bound as the quarter number; ComputeTotals compares it with
            ' cEnum.Quarter.Second.
            .Parameters.Add("QuarterApply", OleDb.OleDbType.Integer).Value = MaxRows
        End With
        ' SUM over no matching rows returns DBNull, so the deposit total falls back to 0.
        If IsDBNull(AppState.Session.Co.Cmd.ExecuteScalar) Then
            iIncomeTaxDelete = 0
        Else
            iIncomeTaxDelete = CDec(AppState.Session.Co.Cmd.ExecuteScalar)
        End If
        AppState.Session.Co.Cmd.Parameters.Clear()
        ' The holder keeps the queried deposit total. The visible IncomeTaxDeposits starts at
        ' 0.00, and ComputeTotals copies the holder into it only when the Semiweekly setting is
        ' on.
        _element = Document.CreateElement("IncomeTaxDeposits_Holder")
        _element.InnerText = Format(iIncomeTaxDelete, "0.00")
        iIncomeTax.AppendChild(_element)

        _element = Document.CreateElement("IncomeTaxDeposits")
        _element.InnerText = "0.00"
        iIncomeTax.AppendChild(_element)

        '~~~ Income Tax Due -----
        _element = Document.CreateElement("IncomeTaxDue")
        _element.InnerText = "0.00"
        iIncomeTax.AppendChild(_element)

        Document.DocumentElement.AppendChild(iIncomeTax)
        ' End Income Tax Section --------


        AddEmployeeCounts()
        AddUiData()
        ' AddUiData writes UI_Rate as a percent. It is divided by 100 and rewritten with four
        ' decimals and no leading zero, so "2.35" becomes ".0235".
        iIncomeTaxDelete = CDec(Document.SelectSingleNode("//UIData/UI_Rate").InnerText) / 100
        Document.SelectSingleNode("//UIData/UI_Rate").InnerText = Format(iIncomeTaxDelete, ".0000")

        ' Amount Due
        _element = Document.CreateElement("AmountDue")
        ' AmountDue, TotalUITaxDue and TotalAmountDue start at zero and are overwritten by
        ' ComputeTotals.
        _element.InnerText = "0.00"
        Document.DocumentElement.AppendChild(_element)

        ' Total UI Tax Due (expenses)
        _element = Document.CreateElement("TotalUITaxDue")
        _element.InnerText = "0.00"
        Document.DocumentElement.AppendChild(_element)

        ' Total Amount Due (expenses)
        _element = Document.CreateElement("TotalAmountDue")
        _element.InnerText = "0.00"
        Document.DocumentElement.AppendChild(_element)


        Dim idxME_CSSF As Integer = RenbeTix.Deduction.FindIdByAnchor(DedAnchor.ME_CSSF, "ME")
        ' The rate is first formatted with "0.00####", which rounds it to at most six decimals,
        ' then parsed back and divided by 100. A rate of 0.06 gives 0.0006, written as ".0006".
        Dim u1 As Decimal = CDec(Format(AddupType.DedData(idxME_CSSF).Rate, "0.00####")) / 100
        _element = Document.CreateElement("UI_CSSFRate")
        _element.InnerText = Format(u1, ".0000")
        Document.SelectSingleNode("//UIData").AppendChild(_element)

        _element = Document.CreateElement("UI_CSSFTaxDue")
        ' ComputeTotals adds UI_CSSFTaxDue to UI_TaxDue for TotalUITaxDue and TotalAmountDue, but
        ' not for AmountDue.
        _element.InnerText = Format(AddupType.DedData(idxME_CSSF).Amount, "0.00")
        Document.SelectSingleNode("//UIData").AppendChild(_element)

        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~ SCHEDULE1 STARTS HERE ~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        Dim node As XmlElement
        Dim itemNode As XmlElement
        Dim listNode As XmlElement

        Dim schedule1 As XmlElement = Document.CreateElement("Schedule1")

        With AppState.Session.Co.Cmd
            .Parameters.Clear()
            ' Gives one row per posted pay date in the range, with the summed amounts of the three
            ' deductions. The ascending date order matters: the deposit windows below rely on each
            ' item's date being later than the previous one.
            .CommandText = "SELECT Sum([Amount]) AS Total, aPy.PayDate " & _
                           "FROM aPy INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy " & _
                           "WHERE aPy.Status = " & PayStatus.Posted & " " & _
                           "AND PayDate BETWEEN ? AND ? " & _
                           "AND (aPyDed.IdCoDed = ? " & _
                           "OR aPyDed.IdCoDed = ? " & _
                           "OR aPyDed.IdCoDed = ?) " & _
                           "GROUP BY aPy.PayDate " & _
                           "ORDER BY aPy.PayDate"
            .Parameters.Add("StartDate", OleDb.OleDbType.Date).Value = DateStart2
            .Parameters.Add("EndDate", OleDb.OleDbType.Date).Value = DateEnd2
            .Parameters.Add("IdCoDed1", OleDb.OleDbType.Integer).Value = idxIncomeTaxDed1
            .Parameters.Add("IdCoDed2", OleDb.OleDbType.Integer).Value = idxIncomeTaxDed2
            .Parameters.Add("IdCoDed3", OleDb.OleDbType.Integer).Value = idxIncomeTaxDed3
        End With

        Dim tbl As DataTable
        Dim adp As New OleDb.OleDbDataAdapter
        adp.SelectCommand = AppState.Session.Co.Cmd
        tbl = New DataTable
        adp.Fill(tbl)
        AppState.Session.Co.Cmd.Parameters.Clear()

        ' The counter runs from 1 to 12 inside each List. For example, 14 pay dates give one List
        ' of 12, added when the counter passes 12, and a second List of 2, added after the loop
        ' because addlist is still True.
        Dim idx As Integer = 1      ' index of the item within the list
        Dim grp As Integer = 0      ' group counter
        Dim addlist As Boolean
        For Each row As DataRow In tbl.Rows

            If idx = 1 Then
                grp += 1
                addlist = False

                ' Create a node for the list
                listNode = Document.CreateElement("List")
            End If

            itemNode = Document.CreateElement("Item")

            ' Date
            node = Document.CreateElement("Date")
            node.InnerText = Format(CDate(row("PayDate")), "yyyy-MM-dd")
            itemNode.AppendChild(node)

            ' Withholding
            node = Document.CreateElement("Withholding")
            node.InnerText = Format(CDec(row("Total")), "0.00")
            itemNode.AppendChild(node)

            ' Deposit
            node = Document.CreateElement("Deposit")
            node.InnerText = "0.00"
            itemNode.AppendChild(node)

            listNode.AppendChild(itemNode)
            idx += 1
            addlist = True


            ' A full List is added at once and addlist is cleared, so the check after the loop
            ' does not add it a second time.
            If idx > 12 Then
                schedule1.AppendChild(listNode)
                idx = 1
                addlist = False
            End If
        Next

        ' Add additional list if not already done
        If addlist Then
            ' Adds the last, partly filled List. With no pay dates at all, nothing is added here.
            schedule1.AppendChild(listNode)
        End If


        ' Insert Lists, if needed
        Do While grp < 3
            ' Pads Schedule1 to at least three List nodes. With 14 pay dates grp is 2, so one
            ' empty List is added; with no rows, three empty Lists are added. More than 24 dates
            ' already give three or more Lists, so no padding happens.
            grp += 1

            ' Create a node for the list
            listNode = Document.CreateElement("List")
            schedule1.AppendChild(listNode)
        Loop


        '~~~ Process all deposits ~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        Dim depositStart As Date = CDate("1/1/2000")
        ' Each item's deposits are the payments dated from the day after the previous window ended
        ' up to the day before the next item's date. The first window starts at a fixed early date
        ' and the last runs to a far-off date, so the windows leave no gaps and never overlap.
        Dim depositEnd As Date
        Dim cnt As Integer
        Dim nl As XmlNodeList
        ' The path "List/Item" returns items from every List in document order, so the deposit
        ' windows run across list boundaries.
        nl = schedule1.SelectNodes("List/Item")
        For cnt = 0 To nl.Count - 1

            ' Determine ending date
            If cnt = nl.Count - 1 Then
                depositEnd = #12/31/3000#
            Else
                ' The next item's Date text was written as yyyy-MM-dd above, and CDate parses it
                ' back before one day is subtracted.
                depositEnd = CDate(nl.Item(cnt + 1).SelectSingleNode("Date").InnerText).AddDays(-1)
            End If

            ' Deposits

            With AppState.Session.Co.Cmd
                .Parameters.Clear()
                .CommandText = "SELECT SUM([ApplyAmount]) AS Total FROM aCoDpo INNER JOIN aPmt ON " & _
                               "aCoDpo.Id=aPmt.IdCoDpo " & _
                               "WHERE aPmt.Status = " & PayStatus.Posted & " AND Anchor = " & Deposit & " " & _
                               "AND TaxState = 'ME' AND QuarterApply = ? " & _
                               "AND DateOfPayment BETWEEN ? AND ?"
                ' This uses the same quarter filter as the IncomeTaxDeposits_Holder query, further
                ' limited to this item's date window.
                .Parameters.Add("QuarterApply", OleDb.OleDbType.Integer).Value = MaxRows
                .Parameters.Add("StartDate", OleDb.OleDbType.Date).Value = depositStart
                .Parameters.Add("EndDate", OleDb.OleDbType.Date).Value = depositEnd
            End With
            If IsDBNull(AppState.Session.Co.Cmd.ExecuteScalar) Then
                iIncomeTaxDelete = 0
            Else
                iIncomeTaxDelete = CDec(AppState.Session.Co.Cmd.ExecuteScalar)
            End If
            AppState.Session.Co.Cmd.Parameters.Clear()
            nl.Item(cnt).SelectSingleNode("Deposit").InnerText = Format(iIncomeTaxDelete, "0.00")

            ' The next window starts the day after this one ends, so a payment on a boundary day
            ' is counted only once.
            depositStart = depositEnd.AddDays(1)
        Next


        ' Accumulate Withholding and Deposit totals

        ' List Totals (which can only be iterated using a certain type)
        Dim totWithholding As Decimal = 0
        Dim totDeposit As Decimal = 0
        ' Each List, including empty padding Lists, gets ListWithholding and ListDeposit
        ' subtotals, with 0.00 for an empty one. The running grand totals are then appended to
        ' schedule1 after the Lists.
        For Each listNode In schedule1.SelectNodes("List")
            Dim subWithholding As Decimal = 0
            Dim subDeposit As Decimal = 0
            For Each itemNode In listNode.SelectNodes("Item")
                subWithholding += CDec(itemNode.SelectSingleNode("Withholding").InnerText)
                subDeposit += CDec(itemNode.SelectSingleNode("Deposit").InnerText)
            Next

            ' Withhold
            _element = Document.CreateElement("ListWithholding")
            _element.InnerText = Format(subWithholding, "0.00")
            listNode.AppendChild(_element)

            ' Deposit
            _element = Document.CreateElement("ListDeposit")
            _element.InnerText = Format(subDeposit, "0.00")
            listNode.AppendChild(_element)

            ' Totals
            totWithholding += subWithholding
            totDeposit += subDeposit
        Next

        ' Total Withholding
        _element = Document.CreateElement("TotalWithholding")
        _element.InnerText = Format(totWithholding, "0.00")
        schedule1.AppendChild(_element)

        ' Total Deposit
        _element = Document.CreateElement("TotalDeposit")
        _element.InnerText = Format(totDeposit, "0.00")
        schedule1.AppendChild(_element)


        Document.DocumentElement.AppendChild(schedule1)

        ' End Schedule1
        ' ---------------------------------------



        ' Page Setup
        Dim pgnode As XmlElement = Document.CreateElement("Page")
        ' Page 1 is the form and page 2 is Schedule1. WriteWageListPages is therefore passed 3,
        ' the number that follows these two fixed pages.
        pgnode.SetAttribute("Number", "1")
        node = Document.CreateElement("PageType")
        node.InnerText = "Form941C1"
        pgnode.AppendChild(node)
        Document.DocumentElement.AppendChild(pgnode)

        pgnode = Document.CreateElement("Page")
        pgnode.SetAttribute("Number", "2")
        node = Document.CreateElement("PageType")
        node.InnerText = "Schedule1C1"
        pgnode.AppendChild(node)
        Document.DocumentElement.AppendChild(pgnode)

        ' Determine how many additional pages needed
        WriteWageListPages(3)

        ' Reads back the LastPage value that WriteWageListPages wrote under WageList.
        wageListLastPage = (CInt(Document.SelectSingleNode("//WageList/LastPage").InnerText))

        ' Set data
        ComputeTotals()

    End Sub


    ''' <summary>
    ''' Overwrites the nodes created by BuildReportData, using saved report settings. It runs at the
    ''' end of BuildReportData and again whenever the setup dialog is confirmed, so it must only
    ''' rewrite existing nodes and never append new ones.
    ''' </summary>
    Public Sub ComputeTotals()

        ' Test Data
        Document.SelectSingleNode("//TestData").InnerText = _
            CStr(CBool(ReadSetting("Test Data", "0")))

        ' File Electronically
        If MaxRows = cEnum.Quarter.Second Then
            ' The File Electronically setting is honored only for the second quarter. Every other
            ' quarter writes False.
            Document.SelectSingleNode("//FileElectronically").InnerText = _
                CStr(CBool(ReadSetting(RpIdentifier.TX_ME_941C1, "ME", 0, 6, "File Electronically", "0")))
        Else
            Document.SelectSingleNode("//FileElectronically").InnerText = CStr(False)
        End If

        ' Seasonal Code
        Document.SelectSingleNode("//SeasonalCode").InnerText = _
            ReadSetting(RpIdentifier.TX_ME_941C1, "ME", 0, 6, "Seasonal Code", "")

        ' Seasonal Start Date
        Document.SelectSingleNode("//SeasonStartDate").InnerText = _
            ReadSetting(RpIdentifier.TX_ME_941C1, "ME", 0, 6, "Start Date", Format(#1/1/1753#, AppState.Session.Co.DateFormat))

        ' Seasonal End Date
        Document.SelectSingleNode("//SeasonEndDate").InnerText = _
            ReadSetting(RpIdentifier.TX_ME_941C1, "ME", 0, 6, "End Date", Format(#1/1/1753#, AppState.Session.Co.DateFormat))

        ' Total UI Tax Due
        Dim Total_UITaxDue As Decimal
        ' TotalUITaxDue is UI_TaxDue plus UI_CSSFTaxDue. For example, 300.00 and 20.00 give
        ' "320.00".
        Total_UITaxDue = CDec(Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText)
        Total_UITaxDue += CDec(Document.SelectSingleNode("//UIData/UI_CSSFTaxDue").InnerText)
        Document.SelectSingleNode("//TotalUITaxDue").InnerText = _
            Format(Total_UITaxDue, "0.00")

        Dim iIncomeTaxDue As Decimal
        Dim iIncomeTaxDeposits As Decimal

        iIncomeTaxDue = 0

        ' Income Tax Withheld
        iIncomeTaxDue = CDec(Document.SelectSingleNode("//IncomeTax/IncomeTaxWithheld").InnerText)

        ' Income Tax Deposits
        If CBool(ReadSetting(RpIdentifier.TX_ME_941C1, "ME", 0, 6, "Semiweekly", "0")) Then
            ' With Semiweekly on, the queried deposits are subtracted from the amount withheld.
            ' With it off, deposits count as 0. For example, withheld 1235.50 and holder 1000.00
            ' give a due of 235.50 when on, and 1235.50 when off. The due amount is negative when
            ' deposits exceed withholding.
            iIncomeTaxDeposits = CDec(Document.SelectSingleNode("//IncomeTax/IncomeTaxDeposits_Holder").InnerText)
        Else
            iIncomeTaxDeposits = 0
        End If
        Document.SelectSingleNode("//IncomeTax/IncomeTaxDeposits").InnerText = _
            Format(iIncomeTaxDeposits, "0.00")

        ' Income Tax Due
        iIncomeTaxDue = iIncomeTaxDue - iIncomeTaxDeposits
        Document.SelectSingleNode("//IncomeTax/IncomeTaxDue").InnerText = _
                Format(iIncomeTaxDue, "0.00")

        Dim amountDue As Decimal
        ' AmountDue is UI tax plus income tax due, without CSSF, while TotalAmountDue also adds
        ' CSSF. With UI 300.00, CSSF 20.00 and income tax due 235.50, they are 535.50 and 555.50.
        amountDue = CDec(Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText)
        amountDue = amountDue + iIncomeTaxDue

        ' Amount Due
        Document.SelectSingleNode("//AmountDue").InnerText = _
                Format(amountDue, "0.00")

        ' Total Amount Due
        iIncomeTaxDue = iIncomeTaxDue + CDec(Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText)
        iIncomeTaxDue = iIncomeTaxDue + CDec(Document.SelectSingleNode("//UIData/UI_CSSFTaxDue").InnerText)
        Document.SelectSingleNode("//TotalAmountDue").InnerText = _
            Format(iIncomeTaxDue, "0.00")

        ' Include Schedule1
        If CBool(ReadSetting(RpIdentifier.TX_ME_941C1, "ME", 0, 6, "Semiweekly", "0")) Then
            ' The same Semiweekly setting decides whether Schedule1 is included. When it is left
            ' out, LastPage2 is one less than the wage list's last page, so a last page of 4
            ' becomes 3.
            Document.SelectSingleNode("//IncludeSchedule1").InnerText = "True"
            LastPage2 = wageListLastPage
        Else
            Document.SelectSingleNode("//IncludeSchedule1").InnerText = "False"
            LastPage2 = wageListLastPage - 1
        End If

        ' Done
        Cursor.Current = Cursors.Default

    End Sub

#End Region

End Class
End Namespace
