Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Xml
Imports RenbeTix
Imports RenbeTix.Support.cEnum

Namespace Reports
''' <summary>
''' Builds the PA UC-2 contribution report as a single Primary page with no wage list; the tax,
''' interest and penalty totals live under UIData.
''' </summary>
Friend Class PaUc2EmployerReport   '  PA UC-2 Employer's Report of Unemployment Compensation
    Inherits WageListReportBase

    Private Shared p_Name As String = "PA UC-2 Employer's Report of Unemployment Compensation"
    Private Shared p_Permission As UserPermission = UserPermission.RpTX_PA_UC2
    Private Shared p_FormHeader As String = "RpTX_PA_UC2"

    Public Sub New()
        Identifier2 = RpIdentifier.TX_PA_UC2              'equate to the specific group restriction defined in cReportLive
        ReportTitle = p_Name
        State2 = "PA"
        HelpTopic = p_FormHeader
        IsForm = True
        FormAsWorksheet = True                  'True if report needs specialized XML setup UI(to be found in Interfaces folder)
        AllowFormOffsets = False
        ' Users without this permission never get a rebuilt document, because Process and Run only
        ' call ResetReport for them.
        CanChangeLayout = AppState.Session.Permissions.Checked(p_Permission)                                 'True if user can see the report in a report list
        AllowableDates2 = RpAllowableDates.CalendarYear                '(CalendarYear, CurrentQuarter, QuarterToDate, Yearly, FiscalYear)
        DefaultDates2 = RpDefaultDates.TodayLastCalendarQuarter     'Determines the setting for what dates are defaulted in date tool bar
        IsFiltered = True                 'True if the report has a seperate EE and ER report
        IsSorted = False
        IsBusy = True                  'True if report makes exactly one final doc as opposed to one each for EE/ER
        Me.ApplyPrinterSettings(True, False, "**", 0)
    End Sub

    'this tied to the reportlist form to display and prepare for report launch
    'Pubic because main points it as launch for the report list
    Public Shared Function GetReportTitle() As String
        Return p_Name                                  'this will show up as the description in the report picker
    End Function

    Public Shared Function HasPermission() As Boolean
        Return AppState.Session.Permissions.Checked(p_Permission)
    End Function

    Public Shared Function GetReportCode() As String
        Return p_FormHeader                                  'this is the identifier used to find the XML setup info
    End Function

    'Called from main menu
    Public Sub ShowSetup()
        'Application is stopped here
        If Me.PromptDates("") = DialogResult.OK Then
            Dim jl_Setup As New frmRxTX_XX_Setup(Me.Identifier2, Me.MaxRows, Me.Period, "")
            jl_Setup.ShowDialog()
            jl_Setup.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' After the setup dialog is accepted, interest and penalty are read again and the totals
    ''' recomputed on the document already built, without rebuilding it.
    ''' </summary>
    Private Sub bf_Click_Setup() Handles bf_Display.ClickSetup
        Dim jl_Setup As New frmRxTX_XX_Setup(Identifier2, MaxRows, Period, "")
        If jl_Setup.ShowDialog = DialogResult.OK Then
            UpdateTotals()
            Me.ShowDisplayWindow(False)
        End If
        jl_Setup.Dispose()
    End Sub

    'Called from reportlist
    Public Sub Process()
        'instruct ui thread to call report Function.

        If Me.CanChangeLayout = False Then
            ' Without layout permission no dates are asked for and no payroll totals are built;
            ' the report is only reset and shown.
            Me.ResetReport()
            Me.ShowDisplayWindow(True)
        ElseIf Me.PromptDates("") = DialogResult.OK Then
            Me.BuildOutputXml()
            Me.ShowDisplayWindow(True)
        Else
            ' A cancelled date prompt removes this report's form from the form stack, so nothing
            ' is left open.
            AppState.Session.FormStack.Pop()
        End If
    End Sub

    'Called from new calendar
    Public Sub Run(ByVal FromDate As Date, ByVal ToDate As Date, ByVal XtraTitle As String, ByVal PSettings As PrinterSettings, ByVal CloseReportAtEnd As Boolean)
        'Override default execute so we can prompt for crystal vs. text

        If Me.CanChangeLayout = False Then
            Me.ResetReport()
        Else
            Me.SetDatesAndPrinter(FromDate, ToDate, XtraTitle, PSettings)
            Me.BuildOutputXml()
        End If
        If CloseReportAtEnd = True Then
            ' When the caller closes the report at the end, the output is saved rather than sent
            ' to the printer.
            Me.SaveReport()
        Else
            Me.PrintReport()
        End If

    End Sub

    ''' <summary>
    ''' Order matters: the payroll addup and the base XML must exist before any element is appended,
    ''' and the placeholder UIData fields must exist before UpdateTotals runs at the end.
    ''' </summary>
    Public Sub BuildOutputXml()
        Cursor.Current = Cursors.WaitCursor

        ' Every DedData lookup below reads from this addup, so it has to be built for the current
        ' dates before anything else.
        Me.AddupType = AddupCalculator.BuildPayrollAddup(Me.DateStart2, Me.DateEnd2, False, True)
        Me.LoadEmployees()
        ' The appends below go under Document.DocumentElement, so the document must already have
        ' its root element at this point.
        Me.BuildReportXml()

        Dim TmpNode As XmlElement

        ' * * * * Output types available * * * * * * * * * * * * * * * *
        TmpNode = Me.Document.CreateElement("OutputTypes")

        Dim TmpSubNode As XmlElement = Me.Document.CreateElement("Output")
        TmpSubNode.SetAttribute("Type", "1")        'I wish I could get this to select
        TmpSubNode.SetAttribute("Tabs", "111")
        TmpSubNode.SetAttribute("FormsPerPage", "1")
        TmpSubNode.InnerText = "Print the report as a worksheet on plain-paper"
        TmpNode.AppendChild(TmpSubNode)

        TmpSubNode = Me.Document.CreateElement("Output")
        TmpSubNode.SetAttribute("Type", "2")
        TmpSubNode.SetAttribute("Tabs", "100")
        TmpSubNode.SetAttribute("FormsPerPage", "1")
        TmpSubNode.InnerText = "Fill-in the data on an existing blank form"
        TmpNode.AppendChild(TmpSubNode)

        TmpSubNode = Me.Document.CreateElement("Output")
        TmpSubNode.SetAttribute("Type", "3")
        TmpSubNode.SetAttribute("Tabs", "100")
        TmpSubNode.SetAttribute("FormsPerPage", "1")
        TmpSubNode.InnerText = "Fill-in the data on an existing preaddressed form"
        TmpNode.AppendChild(TmpSubNode)

        Me.Document.DocumentElement.AppendChild(TmpNode)

        ' * * * * Output options available * * * * * * * * * * * * * * * *
        TmpNode = Me.Document.CreateElement("OutputOptions")

        TmpSubNode = Me.Document.CreateElement("Show_DataOffsets")
        TmpSubNode.InnerText = CStr(True)
        TmpNode.AppendChild(TmpSubNode)

        TmpSubNode = Me.Document.CreateElement("Show_FormOffsets")
        TmpSubNode.InnerText = CStr(False)
        TmpNode.AppendChild(TmpSubNode)

        TmpSubNode = Me.Document.CreateElement("Show_Shading")
        TmpSubNode.InnerText = CStr(False)
        TmpNode.AppendChild(TmpSubNode)

        TmpNode.AppendChild(TmpSubNode)
        Me.Document.DocumentElement.AppendChild(TmpNode)

        Me.AddTaxStateElement()
        Me.WriteLayoutXml()
        Me.AppendCompanyElement()
        Me.AppendPreparerElement()
        Me.AppendSignatoryElement()
        Me.AddReportPeriod()
        Me.AddEmployeeCounts()
        Me.AddUiData()

        ' These ids index AddupType.DedData, so both must be looked up for "PA" before any amount
        ' is read.
        Dim p_JDFTaxCodeID As Integer = Deduction.FindIdByAnchor(DedAnchor.EE_SUTA_JDF_PA, "PA")
        Dim p_TDITaxCodeID As Integer = Deduction.FindIdByAnchor(DedAnchor.EE_SUTA, "PA")
        ' Both amounts are summed before formatting, so rounding happens once: 12.50 and 3.25 give
        ' "15.75". UpdateTotals parses this text back as its base total.
        Dim p_JDFPlusTDI As String = Format(Me.AddupType.DedData(p_JDFTaxCodeID).Amount + Me.AddupType.DedData(p_TDITaxCodeID).Amount, "0.00")

        'add ui dedinfo fields(one for each code)
        TmpNode = Me.Document.CreateElement("UI_EmployeeTaxRate")
        ' "0.00####" keeps two to six decimals: 0.06 gives "0.06", 0.0007 gives "0.0007" and
        ' 0.1234567 gives "0.123457".
        TmpNode.InnerText = Format(Me.AddupType.DedData(p_JDFTaxCodeID).Rate, "0.00####")
        Me.Document.SelectSingleNode("//UIData").AppendChild(TmpNode)

        TmpNode = Me.Document.CreateElement("UI_EmployeeTaxDue")
        TmpNode.InnerText = Format(Me.AddupType.DedData(p_JDFTaxCodeID).Amount, "0.00")
        Me.Document.SelectSingleNode("//UIData").AppendChild(TmpNode)

        TmpNode = Me.Document.CreateElement("UI_TotalTaxDue")
        TmpNode.InnerText = p_JDFPlusTDI
        Me.Document.SelectSingleNode("//UIData").AppendChild(TmpNode)


        TmpNode = Me.Document.CreateElement("UI_Interest")
        ' These zeros only reserve the nodes; UpdateTotals selects them by path and would fail
        ' with a null reference if they were missing.
        TmpNode.InnerText = "0.00"
        Me.Document.SelectSingleNode("//UIData").AppendChild(TmpNode)

        TmpNode = Me.Document.CreateElement("UI_Penalty")
        TmpNode.InnerText = "0.00"
        Me.Document.SelectSingleNode("//UIData").AppendChild(TmpNode)

        TmpNode = Me.Document.CreateElement("UI_TotalDue")
        TmpNode.InnerText = "0.00"
        Me.Document.SelectSingleNode("//UIData").AppendChild(TmpNode)

        Dim PageNode As XmlElement = Me.Document.CreateElement("Page")
        PageNode.SetAttribute("Number", "1")

        TmpNode = Me.Document.CreateElement("PageType")
        TmpNode.InnerText = "Primary"
        PageNode.AppendChild(TmpNode)
        Me.Document.DocumentElement.AppendChild(PageNode)
        ' This form always has exactly one page, so the last page is fixed at 1.
        Me.LastPage2 = 1

        ' This has to come last, because it reads UI_TotalTaxDue and overwrites the three
        ' placeholder nodes above.
        UpdateTotals()    'Loads additional info from dialog into the uidata
    End Sub

    ''' <summary>
    ''' Recomputes interest, penalty and total due from the settings. The total always starts again
    ''' from UI_TotalTaxDue, so repeated calls do not add up: 15.75 + 2.00 interest + 1.00 penalty
    ''' gives 18.75 every time.
    ''' </summary>
    Public Sub UpdateTotals()
        Dim vrs_TotalDue As Decimal = CType(Me.Document.SelectSingleNode("//UIData/UI_TotalTaxDue").InnerText, Decimal)
        ' A missing setting counts as 0.00. A setting that is not numeric makes the Decimal
        ' conversion throw.
        Dim vrs_Amount As Decimal = CType(Me.ReadSetting("Interest", "0.00"), Decimal)
        vrs_TotalDue += vrs_Amount
        Me.Document.SelectSingleNode("//UIData/UI_Interest").InnerText = Format(vrs_Amount, "0.00")
        vrs_Amount = CType(Me.ReadSetting("Penalty", "0.00"), Decimal)
        vrs_TotalDue += vrs_Amount
        Me.Document.SelectSingleNode("//UIData/UI_Penalty").InnerText = Format(vrs_Amount, "0.00")
        Me.Document.SelectSingleNode("//UIData/UI_TotalDue").InnerText = Format(vrs_TotalDue, "0.00")
    End Sub
End Class


''' <summary>
''' Plain-paper facsimile of the PA UC-2A wage list. It offers only one output type and fits at most
''' 30 employees on each page.
''' </summary>
Friend Class PaUc2FacsimileWageReport    'PA UC-2A Employer's Quarterly Report of Wages (Facsimile)
    Inherits WageListReportBase

    Private Shared p_Name As String = "PA UC-2A Employer's Quarterly Report of Wages (Facsimile)"
    Private Shared p_Permission As UserPermission = UserPermission.RpTX_PA_UC2
    ''' <summary>
    ''' All three PA reports share this permission and this code, so they use the same help topic
    ''' and the same XML setup info.
    ''' </summary>
    Private Shared p_FormHeader As String = "RpTX_PA_UC2"

    Public Sub New()
        Identifier2 = RpIdentifier.TX_PA_UC2A            'equate to the specific group restriction defined in cReportLive
        ReportTitle = p_Name
        State2 = "PA"
        HelpTopic = p_FormHeader
        IsForm = True
        CanChangeLayout = AppState.Session.Permissions.Checked(p_Permission)                                 'True if user can see the report in a report list
        AllowableDates2 = RpAllowableDates.CalendarYear                '(CalendarYear, CurrentQuarter, QuarterToDate, Yearly, FiscalYear)
        DefaultDates2 = RpDefaultDates.TodayLastCalendarQuarter     'Determines the setting for what dates are defaulted in date tool bar
        IsFiltered = False                 'True if the report has a seperate EE and ER report
        IsSorted = True
        IsBusy = True                  'True if report makes exactly one final doc as opposed to one each for EE/ER
        ' This and the next value set how many employees WriteWageListPages puts on each page, and
        ' with that the page count.
        FirstPageEmployeeLimit = 30
        OtherPageEmployeeLimit = 30
        IncludeSuffix = True
        IncludeWeeks = True
        Me.ApplyPrinterSettings(True, False, "**", 0)
    End Sub

    'this tied to the reportlist form to display and prepare for report launch
    'Pubic because main points it as launch for the report list
    Public Shared Function GetReportTitle() As String
        Return p_Name                                  'this will show up as the description in the report picker
    End Function

    Public Shared Function HasPermission() As Boolean
        Return AppState.Session.Permissions.Checked(p_Permission)
    End Function

    Public Shared Function GetReportCode() As String
        Return p_FormHeader
    End Function

    'Called from main menu
    Public Sub ShowSetup()
        'Application is stopped here
        If Me.PromptDates("") = DialogResult.OK Then
            Dim jl_Setup As New frmRxTX_XX_Setup(Me.Identifier2, Me.MaxRows, Me.Period, "")
            jl_Setup.ShowDialog()
            jl_Setup.Dispose()
        End If
    End Sub
    Private Sub bf_Click_Setup() Handles bf_Display.ClickSetup
        Dim jl_Setup As New frmRxTX_XX_Setup(Me.Identifier2, Me.MaxRows, Me.Period, "")
        If jl_Setup.ShowDialog = DialogResult.OK Then
            ' OnCompleted has no body, so accepting the setup dialog only redraws the display
            ' window.
            OnCompleted()
            Me.ShowDisplayWindow(False)
        End If
        jl_Setup.Dispose()
    End Sub

    'Called from reportlist
    Public Sub Process()
        'instruct ui thread to call report Function.

        If Me.CanChangeLayout = False Then
            Me.ResetReport()
            Me.ShowDisplayWindow(True)
        ElseIf Me.PromptDates("") = DialogResult.OK Then
            Me.BuildOutputXml()
            Me.ShowDisplayWindow(True)
        Else
            AppState.Session.FormStack.Pop()
        End If
    End Sub

    'Called from new calendar
    Public Sub Run(ByVal FromDate As Date, ByVal ToDate As Date, ByVal XtraTitle As String, ByVal PSettings As PrinterSettings, ByVal CloseReportAtEnd As Boolean)
        'Override default execute so we can prompt for crystal vs. text

        If Me.CanChangeLayout = False Then
            Me.ResetReport()
        Else
            Me.SetDatesAndPrinter(FromDate, ToDate, XtraTitle, PSettings)
            Me.BuildOutputXml()
        End If
        If CloseReportAtEnd = True Then
            Me.SaveReport()
        Else
            Me.PrintReport()
        End If

    End Sub

    ''' <summary>
    ''' Same build order as the other reports, but the pages come from the wage list, so the page
    ''' count is only known after WriteWageListPages.
    ''' </summary>
    Public Sub BuildOutputXml()
        Cursor.Current = Cursors.WaitCursor

        Me.AddupType = AddupCalculator.BuildPayrollAddup(Me.DateStart2, Me.DateEnd2, False, True)
        Me.LoadEmployees()
        Me.BuildReportXml()

        Dim TmpNode As XmlElement

        ' * * * * Output types available * * * * * * * * * * * * * * * *
        TmpNode = Me.Document.CreateElement("OutputTypes")

        Dim TmpSubNode As XmlElement = Me.Document.CreateElement("Output")
        TmpSubNode.SetAttribute("Type", "1")        'I wish I could get this to select
        TmpSubNode.SetAttribute("Tabs", "111")
        TmpSubNode.SetAttribute("FormsPerPage", "1")
        TmpSubNode.InnerText = "Generate a facsimile report on plain-paper"
        TmpNode.AppendChild(TmpSubNode)

        Me.Document.DocumentElement.AppendChild(TmpNode)

        ' * * * * Output options available * * * * * * * * * * * * * * * *
        TmpNode = Me.Document.CreateElement("OutputOptions")

        TmpSubNode = Me.Document.CreateElement("Show_DataOffsets")
        TmpSubNode.InnerText = CStr(True)
        TmpNode.AppendChild(TmpSubNode)

        TmpSubNode = Me.Document.CreateElement("Show_FormOffsets")
        TmpSubNode.InnerText = CStr(False)
        TmpNode.AppendChild(TmpSubNode)

        TmpSubNode = Me.Document.CreateElement("Show_Shading")
        TmpSubNode.InnerText = CStr(False)
        TmpNode.AppendChild(TmpSubNode)

        TmpNode.AppendChild(TmpSubNode)
        Me.Document.DocumentElement.AppendChild(TmpNode)

        Me.AddTaxStateElement()
        Me.WriteLayoutXml()
        Me.AppendCompanyElement()
        Me.AppendPreparerElement()
        Me.AppendSignatoryElement()
        Me.AddReportPeriod()
        Me.AddEmployeeCounts()
        Me.AddUiData()

        Me.WriteWageListPages(1)
        ' The WageList/LastPage node must hold an integer by the time WriteWageListPages returns;
        ' if it is missing or not a number, this line throws.
        Me.LastPage2 = CType(Me.Document.SelectSingleNode("//WageList/LastPage").InnerText, Integer)

        OnCompleted()    'Loads additional info from dialog into the uidata
    End Sub

    Public Sub OnCompleted()
    End Sub

End Class

''' <summary>
''' PA UC-2A wage list printed onto the state's form. The limit of 20 employees per page matches the
''' form rather than the 30 used for the facsimile.
''' </summary>
Friend Class PaUc2PrintOnFormWageReport    'PA UC-2A Employer's Quarterly Report of Wages (Print on Form)
    Inherits WageListReportBase

    Private Shared p_Name As String = "PA UC-2A Employer's Quarterly Report of Wages (Print on Form)"
    Private Shared p_Permission As UserPermission = UserPermission.RpTX_PA_UC2
    Private Shared p_FormHeader As String = "RpTX_PA_UC2"

    Public Sub New()
        Identifier2 = RpIdentifier.TX_PA_UC2AF            'equate to the specific group restriction defined in cReportLive
        ReportTitle = p_Name
        State2 = "PA"
        HelpTopic = p_FormHeader
        IsForm = True
        CanChangeLayout = AppState.Session.Permissions.Checked(p_Permission)                                 'True if user can see the report in a report list
        AllowableDates2 = RpAllowableDates.CalendarYear                '(CalendarYear, CurrentQuarter, QuarterToDate, Yearly, FiscalYear)
        DefaultDates2 = RpDefaultDates.TodayLastCalendarQuarter     'Determines the setting for what dates are defaulted in date tool bar
        IsFiltered = False                 'True if the report has a seperate EE and ER report
        IsSorted = True
        IsBusy = True                  'True if report makes exactly one final doc as opposed to one each for EE/ER
        ' Changing these limits changes where the pages break and how many pages there are, for
        ' printed forms as well as worksheets.
        FirstPageEmployeeLimit = 20
        OtherPageEmployeeLimit = 20
        IncludeSuffix = True
        IncludeWeeks = True
        Me.ApplyPrinterSettings(True, False, "**", 0)
    End Sub

    'this tied to the reportlist form to display and prepare for report launch
    'Pubic because main points it as launch for the report list
    Public Shared Function GetReportTitle() As String
        Return p_Name                                  'this will show up as the description in the report picker
    End Function

    Public Shared Function HasPermission() As Boolean
        Return AppState.Session.Permissions.Checked(p_Permission)
    End Function

    Public Shared Function GetReportCode() As String
        Return p_FormHeader
    End Function

    'Called from main menu
    Public Sub ShowSetup()
        'Application is stopped here
        If Me.PromptDates("") = DialogResult.OK Then
            Dim jl_Setup As New frmRxTX_XX_Setup(Me.Identifier2, Me.MaxRows, Me.Period, "")
            jl_Setup.ShowDialog()
            jl_Setup.Dispose()
        End If
    End Sub
    Private Sub bf_Click_Setup() Handles bf_Display.ClickSetup
        Dim jl_Setup As New frmRxTX_XX_Setup(Me.Identifier2, Me.MaxRows, Me.Period, "")
        If jl_Setup.ShowDialog = DialogResult.OK Then
            OnCompleted()
            Me.ShowDisplayWindow(False)
        End If
        jl_Setup.Dispose()
    End Sub

    'Called from reportlist
    Public Sub Process()
        'instruct ui thread to call report Function.

        If Me.CanChangeLayout = False Then
            Me.ResetReport()
            Me.ShowDisplayWindow(True)
        ElseIf Me.PromptDates("") = DialogResult.OK Then
            Me.BuildOutputXml()
            Me.ShowDisplayWindow(True)
        Else
            AppState.Session.FormStack.Pop()
        End If
    End Sub

    'Called from new calendar
    Public Sub Run(ByVal FromDate As Date, ByVal ToDate As Date, ByVal XtraTitle As String, ByVal PSettings As PrinterSettings, ByVal CloseReportAtEnd As Boolean)
        'Override default execute so we can prompt for crystal vs. text

        If Me.CanChangeLayout = False Then
            Me.ResetReport()
        Else
            Me.SetDatesAndPrinter(FromDate, ToDate, XtraTitle, PSettings)
            Me.BuildOutputXml()
        End If
        If CloseReportAtEnd = True Then
            Me.SaveReport()
        Else
            Me.PrintReport()
        End If

    End Sub

    Public Sub BuildOutputXml()
        Cursor.Current = Cursors.WaitCursor

        ' Totals are rebuilt for the current DateStart2 to DateEnd2 each time, so a rerun after
        ' changing dates never reuses older figures.
        Me.AddupType = AddupCalculator.BuildPayrollAddup(Me.DateStart2, Me.DateEnd2, False, True)
        Me.LoadEmployees()
        Me.BuildReportXml()

        Dim TmpNode As XmlElement

        ' * * * * Output types available * * * * * * * * * * * * * * * *
        TmpNode = Me.Document.CreateElement("OutputTypes")

        Dim TmpSubNode As XmlElement = Me.Document.CreateElement("Output")
        TmpSubNode.SetAttribute("Type", "1")        'I wish I could get this to select
        TmpSubNode.SetAttribute("Tabs", "111")
        TmpSubNode.SetAttribute("FormsPerPage", "1")
        TmpSubNode.InnerText = "Generate a worksheet on plain-paper"
        TmpNode.AppendChild(TmpSubNode)

        TmpSubNode = Me.Document.CreateElement("Output")
        TmpSubNode.SetAttribute("Type", "2")
        TmpSubNode.SetAttribute("Tabs", "100")
        TmpSubNode.SetAttribute("FormsPerPage", "1")
        TmpSubNode.InnerText = "Fill-in the data on an existing blank form"
        TmpNode.AppendChild(TmpSubNode)

        TmpSubNode = Me.Document.CreateElement("Output")
        TmpSubNode.SetAttribute("Type", "3")
        TmpSubNode.SetAttribute("Tabs", "100")
        TmpSubNode.SetAttribute("FormsPerPage", "1")
        TmpSubNode.InnerText = "Fill-in the data on an existing preaddressed form"
        TmpNode.AppendChild(TmpSubNode)

        Me.Document.DocumentElement.AppendChild(TmpNode)

        ' * * * * Output options available * * * * * * * * * * * * * * * *
        TmpNode = Me.Document.CreateElement("OutputOptions")

        TmpSubNode = Me.Document.CreateElement("Show_DataOffsets")
        TmpSubNode.InnerText = CStr(True)
        TmpNode.AppendChild(TmpSubNode)

        TmpSubNode = Me.Document.CreateElement("Show_FormOffsets")
        TmpSubNode.InnerText = CStr(False)
        TmpNode.AppendChild(TmpSubNode)

        TmpSubNode = Me.Document.CreateElement("Show_Shading")
        TmpSubNode.InnerText = CStr(False)
        TmpNode.AppendChild(TmpSubNode)

        TmpNode.AppendChild(TmpSubNode)
        Me.Document.DocumentElement.AppendChild(TmpNode)

        Me.AddTaxStateElement()
        Me.WriteLayoutXml()
        Me.AppendCompanyElement()
        Me.AppendPreparerElement()
        Me.AppendSignatoryElement()
        Me.AddReportPeriod()
        Me.AddEmployeeCounts()
        Me.AddUiData()

        Me.WriteWageListPages(1)
        Me.LastPage2 = CType(Me.Document.SelectSingleNode("//WageList/LastPage").InnerText, Integer)

        OnCompleted()    'Loads additional info from dialog into the uidata
    End Sub

    Public Sub OnCompleted()
    End Sub

End Class


'WARNING New TX report for 2009
Friend Class RiTx17QuarterlyReport   'RI TX-17 Quarterly Tax and Wage Report
    Inherits WageListReportBase

    ''' <summary>
    ''' Holds the full wage-list page count so that UpdateAdditionalData can restore it after the
    ''' Mag Media setting has cut LastPage2 down to 1.
    ''' </summary>
    Private p_PageCount As Integer
    Private Shared p_Name As String = "RI TX-17 Quarterly Tax and Wage Report"
    Private Shared p_Permission As UserPermission = UserPermission.RpTX_PA_UC2
    Private Shared p_FormHeader As String = "RpTX_RI_TX17"

    Public Sub New()
        Identifier2 = RpIdentifier.TX_RI_TX17                'equate to the specific group restriction defined in cReportLive
        ReportTitle = p_Name
        State2 = "RI"
        HelpTopic = p_FormHeader
        IsForm = True
        AllowFormOffsets = False
        CanChangeLayout = AppState.Session.Permissions.Checked(p_Permission)                                 'True if user can see the report in a report list
        AllowableDates2 = RpAllowableDates.CalendarYear                '(CalendarYear, CurrentQuarter, QuarterToDate, Yearly, FiscalYear)
        DefaultDates2 = RpDefaultDates.TodayLastCalendarQuarter     'Determines the setting for what dates are defaulted in date tool bar
        IsFiltered = True                                         'True if the report has a seperate EE and ER report
        IsSorted = True
        IsBusy = True                  'True if report makes exactly one final doc as opposed to one each for EE/ER

        'These used to be for print on blank form; now form printing is disabled.

        FirstPageEmployeeLimit = 10
        ' The first page holds 10 employees and each later page 25; for example, 40 employees fill
        ' 3 pages (10 + 25 + 5).
        OtherPageEmployeeLimit = 25

        IncludeHours = True
        IncludeWeeks = True
        Me.ApplyPrinterSettings(True, False, "**", 0)
    End Sub

    'this tied to the reportlist form to display and prepare for report launch
    'Pubic because main points it as launch for the report list
    Public Shared Function GetReportTitle() As String
        Return p_Name                                  'this will show up as the description in the report picker
    End Function

    Public Shared Function HasPermission() As Boolean
        Return AppState.Session.Permissions.Checked(p_Permission)
    End Function

    Public Shared Function GetReportCode() As String
        Return p_FormHeader                                  'this is the identifier used to find the XML setup info
    End Function

    'Called from main menu
    Public Sub ShowSetup()
        'Application is stopped here
        If Me.PromptDates("") = DialogResult.OK Then
            Dim jl_Setup As New frmRxTX_XX_Setup(Me.Identifier2, Me.MaxRows, Me.Period, "")
            jl_Setup.ShowDialog()
            jl_Setup.Dispose()
        End If
    End Sub
    Private Sub bf_Click_Setup() Handles bf_Display.ClickSetup
        Dim jl_Setup As New frmRxTX_XX_Setup(Me.Identifier2, Me.MaxRows, Me.Period, "")
        If jl_Setup.ShowDialog = DialogResult.OK Then
            UpdateAdditionalData()
            Me.ShowDisplayWindow(False)
        End If
        jl_Setup.Dispose()
    End Sub

    'Called from reportlist
    Public Sub Process()
        'instruct ui thread to call report Function.

        If Me.CanChangeLayout = False Then
            Me.ResetReport()
            Me.ShowDisplayWindow(True)
        ElseIf Me.PromptDates("") = DialogResult.OK Then
            Me.BuildOutputXml()
            Me.ShowDisplayWindow(True)
        Else
            AppState.Session.FormStack.Pop()
        End If
    End Sub

    'Called from new calendar
    Public Sub Run(ByVal FromDate As Date, ByVal ToDate As Date, ByVal XtraTitle As String, ByVal PSettings As PrinterSettings, ByVal CloseReportAtEnd As Boolean)
        'Override default execute so we can prompt for crystal vs. text

        If Me.CanChangeLayout = False Then
            Me.ResetReport()
        Else
            Me.SetDatesAndPrinter(FromDate, ToDate, XtraTitle, PSettings)
            Me.BuildOutputXml()
        End If
        If CloseReportAtEnd = True Then
            Me.SaveReport()
        Else
            Me.PrintReport()
        End If

    End Sub

    Public Sub BuildOutputXml()
        Cursor.Current = Cursors.WaitCursor

        Me.AddupType = AddupCalculator.BuildPayrollAddup(Me.DateStart2, Me.DateEnd2, False, True)
        Me.LoadEmployees()
        Me.BuildReportXml()

        ' * * * * Output types available * * * * * * * * * * * * * * * *
        'All taken care of in report instance

        ' * * * * Output options available * * * * * * * * * * * * * * * *
        'All taken care of in report instance

        Me.BuildReportXml()
        ' Output types and options come from this call, not from hand-built OutputTypes nodes as
        ' in the PA reports.
        Me.AddOutputTypes(True, True, False)
        Me.AddTaxStateElement()
        Me.WriteLayoutXml()
        Me.AppendCompanyElement()
        Me.AppendPreparerElement()
        Me.AppendSignatoryElement()
        Me.AddReportPeriod()
        Me.AddEmployeeCounts()
        Me.AddUiData()

        Dim Daddy As OleDbCommand
        ' This id is used only to filter the last-pay-date query; the JDF and TDI ids below index
        ' DedData.
        Dim p_WageCode As Integer = Deduction.FindIdByAnchor(DedAnchor.EE_SUTA, "RI")
        Dim p_JDF_CodeID As Integer = Deduction.FindIdByAnchor(DedAnchor.ER_JDF_RI, "RI")
        Dim p_TDI_CodeID As Integer = Deduction.FindIdByAnchor(DedAnchor.EE_TDI_RI, "RI")
        Dim vrs_JDF_Due As Decimal
        Dim vrs_TDI_EE_Due As Decimal
        Dim vrs_WageCell As XmlElement

        vrs_WageCell = Me.Document.CreateElement("UI_JDFWagebase")
        vrs_WageCell.InnerText = Format(Me.AddupType.DedData(p_JDF_CodeID).Wagebase, "0.00")
        Me.Document.SelectSingleNode("//UIData").AppendChild(vrs_WageCell)

        vrs_WageCell = Me.Document.CreateElement("UI_JDFTaxableWages")
        vrs_WageCell.InnerText = Format(Me.AddupType.DedData(p_JDF_CodeID).Pot, "0.00")
        Me.Document.SelectSingleNode("//UIData").AppendChild(vrs_WageCell)

        vrs_WageCell = Me.Document.CreateElement("UI_JDFRate")
        vrs_WageCell.InnerText = Format(Me.AddupType.DedData(p_JDF_CodeID).Rate, "0.00####")
        ' The raw decimal amount is kept so that the total below adds unrounded values and rounds
        ' once when it is formatted.
        vrs_JDF_Due = Me.AddupType.DedData(p_JDF_CodeID).Amount
        Me.Document.SelectSingleNode("//UIData").AppendChild(vrs_WageCell)

        vrs_WageCell = Me.Document.CreateElement("UI_JDFAmount")
        vrs_WageCell.InnerText = Format(vrs_JDF_Due, "0.00")
        Me.Document.SelectSingleNode("//UIData").AppendChild(vrs_WageCell)

        vrs_WageCell = Me.Document.CreateElement("UI_TDIWagebase")
        vrs_WageCell.InnerText = Format(Me.AddupType.DedData(p_TDI_CodeID).Wagebase, "0.00")
        Me.Document.SelectSingleNode("//UIData").AppendChild(vrs_WageCell)

        vrs_WageCell = Me.Document.CreateElement("UI_TDITaxableWages")
        vrs_WageCell.InnerText = Format(Me.AddupType.DedData(p_TDI_CodeID).Pot, "0.00")
        Me.Document.SelectSingleNode("//UIData").AppendChild(vrs_WageCell)

        vrs_WageCell = Me.Document.CreateElement("UI_TDIRate")
        vrs_WageCell.InnerText = Format(Me.AddupType.DedData(p_TDI_CodeID).Rate, "0.00####")
        vrs_TDI_EE_Due = Me.AddupType.DedData(p_TDI_CodeID).Amount
        Me.Document.SelectSingleNode("//UIData").AppendChild(vrs_WageCell)

        vrs_WageCell = Me.Document.CreateElement("UI_TDIAmount")
        vrs_WageCell.InnerText = Format(vrs_TDI_EE_Due, "0.00")
        Me.Document.SelectSingleNode("//UIData").AppendChild(vrs_WageCell)

        vrs_WageCell = Me.Document.CreateElement("UI_TotalTaxDue")
        ' UI_TaxDue must already exist under UIData at this point, otherwise SelectSingleNode
        ' returns Nothing and InnerText throws. Total = tax due + JDF + TDI, for example 100.00 +
        ' 5.10 + 2.40 = 107.50.
        Dim p_TotalDue As Decimal = CType(Me.Document.SelectSingleNode("//UIData/UI_TaxDue").InnerText, Decimal)
        p_TotalDue += vrs_JDF_Due + vrs_TDI_EE_Due
        vrs_WageCell.InnerText = Format(p_TotalDue, "0.00")
        Me.Document.SelectSingleNode("//UIData").AppendChild(vrs_WageCell)

        Daddy = AppState.Session.Co.Cmd
        With Daddy
            ' The ? markers bind by position under OleDb, so the three Add calls must stay in the
            ' order start date, end date, deduction id.
            .Parameters.Clear()
            .CommandText = "SELECT MAX(aPy.PayDate)" _
                    & "FROM aPy INNER JOIN aPyDed ON aPy.Id=aPyDed.IdPy " _
                    & "WHERE aPy.PayDate BETWEEN ? AND ? AND aPyDed.IdCoDed = ?"
            .Parameters.Add("@DateStart", OleDbType.Date).Value = Me.DateStart2
            .Parameters.Add("@DateEnd", OleDbType.Date).Value = Me.DateEnd2
            .Parameters.Add("@IdCoDed", OleDbType.Integer).Value = p_WageCode
        End With
        Dim p_LastPayDate As String
        ' MAX over no matching rows returns DBNull, which is shown as the text "None" instead of a
        ' date.
        If IsDBNull(Daddy.ExecuteScalar) Then
            p_LastPayDate = "None"
        Else
            p_LastPayDate = CStr(Daddy.ExecuteScalar)
        End If
        ' Clearing the parameters afterwards means nothing from this query carries over to the
        ' next command run through the session.
        Daddy.Parameters.Clear()

        vrs_WageCell = Me.Document.CreateElement("UI_LastPayDate")
        ' Only a real date is reformatted to MM/dd/yy, for example 3/28/2024 becomes 03/28/24. The
        ' "None" marker is written as it is.
        If p_LastPayDate <> "None" Then
            p_LastPayDate = Format(CDate(p_LastPayDate), "MM/dd/yy")
        End If
        vrs_WageCell.InnerText = p_LastPayDate
        Me.Document.SelectSingleNode("//UIData").AppendChild(vrs_WageCell)

        'Something like this
        '<AdditionalData>
        '	<ChangeInStatus>True</ChangeInStatus>
        '     <EFTFiler>True</EFTFiler>
        '	.


        Dim vrs_AdditionalData As XmlElement = Me.Document.CreateElement("AdditionalData")


        Dim vrs_AdditionalField As XmlElement
        vrs_AdditionalField = Me.Document.CreateElement("ChangeInStatus")
        ' These values only reserve the nodes; UpdateAdditionalData selects each one by path and
        ' overwrites it.
        vrs_AdditionalField.InnerText = "False"
        vrs_AdditionalData.AppendChild(vrs_AdditionalField)

        vrs_AdditionalField = Me.Document.CreateElement("EFTFiler")
        vrs_AdditionalField.InnerText = "False"
        vrs_AdditionalData.AppendChild(vrs_AdditionalField)

        vrs_AdditionalField = Me.Document.CreateElement("MagMediaFiler")
        vrs_AdditionalField.InnerText = "False"
        vrs_AdditionalData.AppendChild(vrs_AdditionalField)

        vrs_AdditionalField = Me.Document.CreateElement("FilingMethod")
        vrs_AdditionalField.InnerText = "Diskette"
        vrs_AdditionalData.AppendChild(vrs_AdditionalField)

        Me.Document.DocumentElement.AppendChild(vrs_AdditionalData)


        Dim PageNode As XmlElement = Me.Document.CreateElement("Page")
        PageNode.SetAttribute("Number", "1")

        vrs_WageCell = Me.Document.CreateElement("PageType")
        vrs_WageCell.InnerText = "Primary"
        PageNode.AppendChild(vrs_WageCell)
        Me.Document.DocumentElement.AppendChild(PageNode)

        Me.WriteWageListPages(1)
        Me.LastPage2 = CType(Me.Document.SelectSingleNode("//WageList/LastPage").InnerText, Integer)
        ' Saved before UpdateAdditionalData runs, because that method may change LastPage2.
        p_PageCount = Me.LastPage2

        UpdateAdditionalData()    'Loads additional info from dialog into the uidata
    End Sub

    ''' <summary>
    ''' Copies the setup settings into AdditionalData. Called once from the build and again each
    ''' time the setup dialog is accepted.
    ''' </summary>
    Public Sub UpdateAdditionalData()
        Dim vrs_AdditionalInfo As String

        ' When a setting is absent, "0" is written in place of the "False" placeholder.
        vrs_AdditionalInfo = Me.ReadSetting("Change", "0")
        Me.Document.SelectSingleNode("//AdditionalData/ChangeInStatus").InnerText = vrs_AdditionalInfo

        vrs_AdditionalInfo = Me.ReadSetting("EFT", "0")
        Me.Document.SelectSingleNode("//AdditionalData/EFTFiler").InnerText = vrs_AdditionalInfo

        vrs_AdditionalInfo = Me.ReadSetting("Mag Media", "0")
        Me.Document.SelectSingleNode("//AdditionalData/MagMediaFiler").InnerText = vrs_AdditionalInfo
        ' Only the exact text "True" limits output to page 1. Any other value, including the
        ' default "0", restores the full page count.
        If vrs_AdditionalInfo = "True" Then
            Me.LastPage2 = 1
        Else
            Me.LastPage2 = p_PageCount
        End If

        ' When no filing method is saved, "Diskette" is written, the same value as the
        ' placeholder.
        vrs_AdditionalInfo = Me.ReadSetting("Filing Method", "Diskette")
        Me.Document.SelectSingleNode("//AdditionalData/FilingMethod").InnerText = vrs_AdditionalInfo

    End Sub

End Class

End Namespace
