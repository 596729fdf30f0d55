' Builds the Washington 5208 quarterly tax and wage detail report as an XML document and computes
' its balance and total-due fields. The constructor fixes the columns and page limits, and the
' print methods check permission and dates. BuildWaReport assembles the sections, adds the EAF
' rate and amount and zeroed summary nodes, appends a Primary page 1, writes the wage list and
' then calls FillWaSummary. FillWaSummary only overwrites nodes created by the build, so it needs
' a built document; the setup button reruns it alone after settings change.
Imports System.Xml
Imports RenbeTix

Namespace Reports
Class WaWageDetailReport
    Inherits WageListReportBase

    Private Shared ReadOnly ReportName As String = "WA EMS 5208 A/B Quarterly Tax and Wage Detail Report"
    Private Shared ReadOnly ReportPermission As Support.cEnum.UserPermission = Support.cEnum.UserPermission.RpTaxState
    Private Shared ReadOnly MemoryFileName As String = "RpTX_WA_5208"

#Region " 'STATIC' PROPERTIES AND METHODS "

    Public Sub New()

        'INITIALIZE DEFAULT REPORT IDENT AND NAME
        Identifier2 = Support.cEnum.RpIdentifier.WA5208
        ReportTitle = ReportName

        'INITIALIZE DEFAULT STATE CODE
        State2 = "WA"

        HelpTopic = MemoryFileName

        'CHECK FOR AUTHORIZED MODULE FUNCTION
        IsForm = True
        ' The print methods read this flag to choose between building and resetting.
        CanChangeLayout = AppState.Session.Permissions.Checked(ReportPermission)

        'AT RUN TIME, SET ALLOWABLE DATE RANGE (0=None, 1=Year, 2=Month, 3=Quarter, 4=User)
        'At load time, set default dates 0=Empty, 1=Current, 2=PrevMonth, 3=PrevQtr
        AllowableDates2 = Support.cEnum.RpAllowableDates.Quarter
        DefaultDates2 = Support.cEnum.RpDefaultDates.PrevQuarter

        'SET OPTIONAL VARIABLES
        IsFiltered = True
        IsBusy = True
        IsSorted = True

        ' Both limits are 6, so every wage-list page holds the same number of employees.
        FirstPageEmployeeLimit = 6
        OtherPageEmployeeLimit = 6

        IncludeSuffix = True

        IncludeHours = True
        IncludeMonthlyEmployment = True
        IncludeTaxableWages = True

        Me.IncludeExcessWages = True
        Me.IncludeExemptWages = True
        IncludeOfficer = True

        ApplyPrinterSettings(True, False, "**", 0)

    End Sub
    Public Shared Function GetWaReportTitle() As String
        Return ReportName
    End Function
    Public Shared Function CheckWaPermission() As Boolean
        Return AppState.Session.Permissions.Checked(ReportPermission)
    End Function
    Public Shared Function GetWaReportId() As String
        Return MemoryFileName
    End Function

#End Region

    ''' <summary>
    ''' Stops unless the date prompt is confirmed; the setup form's result is ignored and nothing is
    ''' recalculated.
    ''' </summary>
    Public Sub OpenWaSetup()

        If PromptDates("") <> DialogResult.OK Then Exit Sub

        'RUN STATE SPECIFIC SETUP FORM
        Dim setupForm As New frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")
        setupForm.ShowDialog()
        setupForm.Dispose()

    End Sub
    ''' <summary>
    ''' After OK, only FillWaSummary runs, recomputing balances, penalties and remittance from the
    ''' current settings on the existing document.
    ''' </summary>
    Private Sub OnSetupClick() Handles bf_Display.ClickSetup

        Using setupForm As New frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")
            If setupForm.ShowDialog() <> DialogResult.OK Then Exit Sub
        End Using
        FillWaSummary()
        ShowDisplayWindow(False)

    End Sub
    Public Sub PrintWaReport()

        If Not CanChangeLayout Then
            ResetReport()
            ShowDisplayWindow(True)  'Refresh Display
            Return
        End If

        'RUN CHECKS EVERY TIME INITIALIZED
        If PromptDates("") <> DialogResult.OK Then
            ' A cancelled date prompt pops the session form stack before leaving.
            AppState.Session.FormStack.Pop()
            Exit Sub
        End If

        BuildWaReport()
        ShowDisplayWindow(True)

    End Sub
    ''' <summary>
    ''' Batch path: dates, company and printer come from the caller. The report is saved for preview
    ''' or printed otherwise, even when the permission check skipped the build.
    ''' </summary>
    Public Sub PrintWaReportInRange(ByVal dateBegin As Date, ByVal dateEnd As Date, ByVal co As String, ByVal settings As Printing.PrinterSettings, ByVal bPreview As Boolean)

        If Not CanChangeLayout Then
            ResetReport()
        Else
            SetDatesAndPrinter(dateBegin, dateEnd, co, settings)
            BuildWaReport()
        End If
        If bPreview Then
            SaveReport()
        Else
            PrintReport()
        End If

    End Sub
    Public Sub BuildWaReport()

        'SET 'WORKING' CURSOR
        Cursor.Current = Cursors.WaitCursor
        AddupType = AddupCalculator.BuildPayrollAddup(DateStart2, DateEnd2, False, True)

        LoadEmployees()
        BuildReportXml()
        AddTaxStateElement()
        WriteLayoutXml()
        AppendCompanyElement()
        AppendPreparerElement()
        AppendSignatoryElement()
        AddReportPeriod()

        AddOutputTypes(True, True, False)
        AddEmployeeCounts()
        AddUiData()
        ' Finds the WA deduction anchored as EAF. Its index selects the rate and amount in
        ' AddupType.DedData, so AddupType must be built above first.
        Dim idx As Integer = Deduction.FindIdByAnchor(Support.cEnum.DedAnchor.EAF, "WA")
        'for wa, tax variables are moved to uidata
        Dim ele As XmlElement
        ele = Document.CreateElement("UI_EAFRate")
        ' The rate keeps 2 to 6 decimals, so 0.03 prints as 0.03 and 0.001234 as 0.001234, while
        ' the amount is fixed at two.
        ele.InnerText = Format(AddupType.DedData(idx).Rate, "0.00####")
        Document.SelectSingleNode("//UIData").AppendChild(ele)
        ele = Document.CreateElement("UI_EAFTaxDue")
        ele.InnerText = Format(AddupType.DedData(idx).Amount, "0.00")
        Document.SelectSingleNode("//UIData").AppendChild(ele)
        ' The officer exemption and summary nodes start as placeholders that FillWaSummary
        ' replaces. UI_Remitted starts empty because a zero remittance is shown blank.
        ele = Document.CreateElement("OfficerExemptAmount")
        ele.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(ele)
        ele = Document.CreateElement("OfficerExemptCount")
        ele.InnerText = "0"
        Document.SelectSingleNode("//UIData").AppendChild(ele)

        ele = Document.CreateElement("UI_Balance")
        ele.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(ele)
        ele = Document.CreateElement("UI_Interest")
        ele.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(ele)
        ele = Document.CreateElement("UI_LateReportPenalty")
        ele.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(ele)
        ele = Document.CreateElement("UI_LatePaymentPenalty")
        ele.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(ele)
        ele = Document.CreateElement("UI_PriorBalance")
        ele.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(ele)
        ele = Document.CreateElement("UI_TotalDue")
        ele.InnerText = "0.00"
        Document.SelectSingleNode("//UIData").AppendChild(ele)
        ele = Document.CreateElement("UI_Remitted")
        ele.InnerText = ""
        Document.SelectSingleNode("//UIData").AppendChild(ele)

        Dim subNode As XmlElement
        ' A Primary page numbered 1 is appended under the root before the wage list, which is then
        ' started with argument 2.
        subNode = Document.CreateElement("Page")
        subNode.SetAttribute("Number", "1")
        ele = Document.CreateElement("PageType")
        ele.InnerText = "Primary"
        subNode.AppendChild(ele)
        Document.DocumentElement.AppendChild(subNode)

        'SET THE LASTPAGE NUMBER FOR THE LAST CO
        Call WriteWageListPages(2)
        LastPage2 = CInt(Document.SelectSingleNode("//WageList/LastPage").InnerText)
        FillWaSummary()
    End Sub
    Public Sub FillWaSummary()
        Dim cnt, eaf As Decimal
        ' The running total starts from UI tax due, and adding the EAF amount gives UI_Balance.
        ' The late-payment penalty, interest, late-report penalty and prior balance are then added
        ' to reach UI_TotalDue. For example, 1000 tax and 30 EAF give 1030, and 10, 5, 0 and 20
        ' more give 1065.
        cnt = CDec(Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText)
        ' The officer exemption amount and count come only from settings and are not added to the
        ' total; the count is copied unformatted.
        Document.SelectSingleNode("//UIData/OfficerExemptAmount").InnerText = Format(CDec(ReadSetting("Exempt Amount", "0.00")), "0.00")
        Document.SelectSingleNode("//UIData/OfficerExemptCount").InnerText = ReadSetting("Exempt Count", "0")
        eaf = CDec(Document.SelectSingleNode("//UIData/UI_EAFTaxDue").InnerText)
        cnt += eaf

        Document.SelectSingleNode("//UIData/UI_Balance").InnerText = Format(cnt, "0.00")
        ' eaf is reused for each setting, and each value is both written to its own node and added
        ' to the total.
        eaf = CDec(ReadSetting("Late Payment Penalty", "0.00"))
        cnt += eaf
        Document.SelectSingleNode("//UIData/UI_LatePaymentPenalty").InnerText = Format(eaf, "0.00")
        eaf = CDec(ReadSetting("Interest", "0.00"))
        cnt += eaf
        Document.SelectSingleNode("//UIData/UI_Interest").InnerText = Format(eaf, "0.00")
        eaf = CDec(ReadSetting("Late Report Penalty", "0.00"))
        cnt += eaf
        Document.SelectSingleNode("//UIData/UI_LateReportPenalty").InnerText = Format(eaf, "0.00")
        eaf = CDec(ReadSetting("Balance", "0.00"))
        cnt += eaf
        Document.SelectSingleNode("//UIData/UI_PriorBalance").InnerText = Format(eaf, "0.00")
        Document.SelectSingleNode("//UIData/UI_TotalDue").InnerText = Format(cnt, "0.00")
        eaf = 0
        ' Only Amount Remitted is checked with IsNumeric, so bad text there counts as 0; the other
        ' settings go straight to CDec, which throws on non-numeric text. A zero remittance leaves
        ' the node blank.
        If IsNumeric(ReadSetting("Amount Remitted", "0.00")) Then eaf = CDec(ReadSetting("Amount Remitted", "0.00"))
        If eaf = 0 Then
            Document.SelectSingleNode("//UIData/UI_Remitted").InnerText = ""
        Else
            Document.SelectSingleNode("//UIData/UI_Remitted").InnerText = Format(eaf, "0.00")
        End If

    End Sub
End Class
End Namespace
