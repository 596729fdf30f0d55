' Prints a saved report stack as one batch. The constructor takes a clsRpStack and sets up the
' base report state. Print and PrintRange then choose the printer and the dates, and both hand off
' to PrintItems. Print reads the printer name from settings or from the user, may show a print
' dialog, then prompts for dates; PrintRange takes dates and printer settings from its caller and
' skips every prompt. PrintItems runs two queries for the last Status 1 pay dates in the period
' and derives one quarter from the end date. It then prints an optional cover and dispatches each
' stack item to its own report class, passing the shared printer settings object to most of them.
Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
''' <summary>
''' A ReportPrinterBase whose identifier is cmStack and whose dates are limited to a period. It
''' holds one stack and one PrinterSettings object. The two public entry points differ only in how
''' the printer and dates are settled before PrintItems runs.
''' </summary>
Friend Class StackPrintJob
    Inherits ReportPrinterBase

    ''' <summary>
    ''' The stack given to the constructor. New reads its Name and Period, and PrintItems reads its
    ''' IncludeCover flag and walks its ItemAL list.
    ''' </summary>
    Private mStack As clsRpStack
    ''' <summary>
    ''' Starts as a new PrinterSettings, which targets the system default printer until Print
    ''' assigns a name. PrintRange replaces it with the caller's object, and PrintItems hands
    ''' whichever object is here to the cover and to most reports.
    ''' </summary>
    Private mPrinterSettings As New Printing.PrinterSettings()
    ''' <summary>
    ''' Shared by all instances, so GetTitle can return it without a job existing, and every job's
    ''' ReportTitle begins with it.
    ''' </summary>
    Private Shared mTitle As String = "Report Stack"

    ''' <summary>
    ''' Shared accessor for the base title. It returns the title without the stack name that New
    ''' appends.
    ''' </summary>
    Public Shared Function GetTitle() As String
        GetTitle = mTitle
    End Function
    ''' <summary>
    ''' Sets the base report properties before storing the stack. stack must not be Nothing: its
    ''' Name and Period are read before mStack is assigned, so a null stack fails here rather than
    ''' later in PrintItems.
    ''' </summary>
    Friend Sub New(ByVal stack As clsRpStack)
        MyBase.New()
        ' Marks this job as a stack. PrintItems has no Case for cmStack, so a stack listed as an
        ' item inside another stack prints nothing.
        Me.Identifier2 = Support.cEnum.RpIdentifier.cmStack
        ' For a stack named Quarter End the title becomes "Report Stack: Quarter End".
        Me.ReportTitle = mTitle & ": " & stack.Name
        Me.AllowableDates2 = Support.cEnum.RpAllowableDates.Period
        ' The stack's own saved period becomes the base class default for the dates, alongside the
        ' period-only restriction set just above.
        Me.DefaultDates2 = stack.Period
        mStack = stack
    End Sub

    ''' <summary>
    ''' Interactive entry point. The order is: printer name first, then the optional printer dialog,
    ''' then the date prompt, and PrintItems runs only once the dates are accepted. preview goes
    ''' straight through to each report that takes it. A preview never shows the printer dialog.
    ''' </summary>
    Public Sub Print(ByVal preview As Boolean)
        ' The Printer Option value under Program picks where the printer name comes from. When the
        ' setting is absent, the default "User" applies, so the user's own printer name is used.
        If AppState.Session2.SettingsStore.GetSetting("Program", "Printer Option", "User") = "User" Then
            mPrinterSettings.PrinterName = AppState.Session2.User.PrinterName
        Else
            ' Any stored value other than "User" takes the printer name kept in the persisted
            ' settings instead.
            mPrinterSettings.PrinterName = AppState.Session2.SettingsStore.Persisted.PrinterName
        End If
        ' The dialog appears only for a real print run and only when the base flag
        ' PrintLabelRequested is set. With preview True, the name chosen above is used as it
        ' stands.
        If PrintLabelRequested And Not preview Then
            Dim dlg As New PrintDialog()
            ' The dialog works on the same settings object the batch will use, and only the
            ' printer name is carried forward from it. With AllowSomePages and AllowSelection off,
            ' no page range or selection can be chosen. PrintToFile False leaves the print-to-file
            ' box unchecked, and AllowPrintToFile False hides it, since a file would be ignored.
            dlg.PrinterSettings = mPrinterSettings
            dlg.AllowSomePages = False
            dlg.AllowSelection = False
            dlg.PrintToFile = False
            dlg.AllowPrintToFile = False
            If dlg.ShowDialog = DialogResult.OK Then
                mPrinterSettings.PrinterName = dlg.PrinterSettings.PrinterName
            Else
                ' Cancelling the dialog ends Print at once. No date prompt is shown and, unlike a
                ' cancelled date prompt, the form stack is not popped.
                Exit Sub
            End If
        End If
        ' PromptDates is the base class date prompt, called here with an empty string. On OK,
        ' PrintItems reads the range back from DateStart2 and DateEnd2 and the label from Period.
        If Me.PromptDates("") = DialogResult.OK Then
            Me.PrintItems(preview)
        Else
            ' A cancelled date prompt pops AppState's form stack instead of printing. Print itself
            ' pushes nothing, so this removes whatever the caller left on top of that stack.
            AppState.Session2.FormStack.Pop()
        End If
    End Sub
    ''' <summary>
    ''' Non-interactive entry point for callers that already have dates and a printer. There is no
    ''' printer dialog, no date prompt and no form stack pop. preview is always False, so the whole
    ''' stack goes straight to the printer named in settings.
    ''' </summary>
    Public Sub PrintRange(ByVal dateStart As Date, ByVal dateEnd As Date, ByVal settings As Printing.PrinterSettings)
        Me.SetDates(dateStart, dateEnd)
        ' The field now refers to the caller's own PrinterSettings object, not a copy. A later
        ' Print on this same job would therefore set PrinterName on the caller's object.
        mPrinterSettings = settings
        Me.PrintItems(False)
    End Sub
    ''' <summary>
    ''' Does the work for both entry points. It reads the dates and label, looks up two pay dates,
    ''' builds quarter bounds, and then runs the cover and each stack item in turn. Each report
    ''' object is created, run and dropped inside its own Case.
    ''' </summary>
    Private Sub PrintItems(ByVal preview As Boolean)


        ' The dates, period label and settings are copied once into locals, so every report in the
        ' batch is handed the same range, label and settings object.
        Dim dateStart As Date = Me.DateStart2
        Dim dateEnd As Date = Me.DateEnd2
        Dim item As clsRpStackItem
        Dim settings As Printing.PrinterSettings = Me.mPrinterSettings
        Dim periodText As String = Me.Period
        ' The With block works on the command object shared on AppState.Session2.CompanyFormats.
        ' Its text and parameters are overwritten here and left cleared afterwards, so any other
        ' user of that command must set its own.
        With AppState.Session2.CompanyFormats.Cmd
            ' Finds the latest pay date in aPy within the chosen range, counting only rows whose
            ' Status is 1. BETWEEN includes both end dates.
            .CommandText = "SELECT MAX(PayDate) AS TheDate FROM aPy " & _
            "WHERE PayDate BETWEEN ? AND ? AND Status = 1"
            .Parameters.Clear()
            ' OleDb placeholders are positional. The parameter names are only labels, so the start
            ' date must be added before the end date to match the order in BETWEEN ? AND ?.
            .Parameters.Add("@DateStart", OleDb.OleDbType.Date).Value = Me.DateStart2
            .Parameters.Add("@DateEnd", OleDb.OleDbType.Date).Value = Me.DateEnd2
            Dim AdjustedDateFrom As Date
            ' MAX over no matching rows returns NULL, which arrives as DBNull, so a period with no
            ' Status 1 pay in aPy falls back to the period end date. The query runs once for this
            ' test and again in the Else branch to read the value.
            If IsDBNull(AppState.Session2.CompanyFormats.Cmd.ExecuteScalar) Then
                AdjustedDateFrom = dateEnd
            Else
                AdjustedDateFrom = AppState.Session2.CompanyFormats.Cmd.ExecuteScalar
            End If
            ' The label for the PayrollIssued item, formatted with the date format held on
            ' AppState.Company.
            Dim PayIssuedUpToStr As String = Format$(AdjustedDateFrom, AppState.Company.DateFormat)

            ' Same lookup against aPa. The parameters are cleared first so that the command again
            ' carries exactly two values for its two placeholders.
            .CommandText = "SELECT MAX(PayDate) AS TheDate FROM aPa " & _
            "WHERE PayDate BETWEEN ? AND ? AND Status = 1"
            .Parameters.Clear()
            .Parameters.Add("@DateStart", OleDb.OleDbType.Date).Value = Me.DateStart2
            .Parameters.Add("@DateEnd", OleDb.OleDbType.Date).Value = Me.DateEnd2
            Dim AdjustedDateFrom2 As Date
            ' With no Status 1 row in aPa for the range, the applied date also becomes the period
            ' end.
            If IsDBNull(AppState.Session2.CompanyFormats.Cmd.ExecuteScalar) Then
                AdjustedDateFrom2 = dateEnd
            Else
                AdjustedDateFrom2 = AppState.Session2.CompanyFormats.Cmd.ExecuteScalar
            End If
            ' Leaves the shared command with no parameters once both lookups are done.
            .Parameters.Clear()
            ' This label uses CompanyFormats.DateFormat, not the AppState.Company format used for
            ' the issued label, so the two labels follow the formats of different objects.
            Dim PayAppliedUpToStr As String = Format$(AdjustedDateFrom2, AppState.Session2.CompanyFormats.DateFormat)
            Dim monthStart As Date
            Dim monthEnd As Date
            Dim quarterStart As Date
            Dim quarterEnd As Date
            monthStart = Support.cGen.FirstDateOfMonth(Support.cGen.Quarter(dateEnd))
            monthEnd = Support.cGen.LastDateOfMonth(Support.cGen.Quarter(dateEnd))
            Dim monthStr As String
            monthStr = Support.cGen.DateToMonthString(quarterEnd)
            ' The quarter bounds come from the end date alone. cGen.Quarter is applied to dateEnd,
            ' and the first and last dates of that result become the range for the federal and
            ' state quarterly forms. The start date plays no part, so a period spanning several
            ' quarters still yields one quarter.
            quarterStart = Support.cGen.FirstDateOfQuarter(Support.cGen.Quarter(dateEnd))
            quarterEnd = Support.cGen.LastDateOfQuarter(Support.cGen.Quarter(dateEnd))
            Dim quarterStr As String
            ' The quarter label that the quarterly forms receive in place of periodText. It is
            ' built from quarterEnd, so it must follow the assignment above.
            quarterStr = Support.cGen.DateToQuarterString(quarterEnd)


            ' When the stack asks for a cover, it prints before any item and receives the whole
            ' stack, the period label and the settings. It runs even when ItemAL holds no items.
            If Me.mStack.IncludeCover = True Then
                Dim cover As New StackCoverReport()
                cover.RunStackReport(Me.mStack, periodText, settings, preview)
            End If
            ' Items print in the order ItemAL yields them, and each report's call returns before
            ' the next report is created. There is no Try block, so an exception from any report
            ' stops the rest of the stack and skips the cursor reset at the end.
            For Each item In Me.mStack.ItemAL
                ' Set on every pass, so each report starts with the wait cursor showing even if an
                ' earlier report changed Cursor.Current.
                Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
                ' Each Identifier maps to one report class and one call. There is no Case Else, so
                ' an identifier without a Case is skipped silently with nothing printed.
                Select Case item.Identifier
                    ' PayDateList gets only the printer settings and the preview flag, not the
                    ' chosen dates.
                    Case cEnum.RpIdentifier.PayDateList
                        Dim report As New PayDateListReport()
                        report.GenerateReport(settings, preview)
                    ' PayrollTotals and most reports in this part receive the chosen start date,
                    ' end date and period label unchanged; PayrollIssued below is the exception.
                    Case cEnum.RpIdentifier.PayrollTotals
                        Dim report As New PayrollTotalsReport()
                        report.PrintReport(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.DepositRequirement
                        Dim report As New DepositRequirementReport()
                        report.GenerateReport(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.GeneralLedger
                        Dim report As New GeneralLedgerReport()
                        report.PrintReport(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.GeneralLedger2
                        Dim report As New GeneralLedgerReport2()
                        report.RunReport(dateStart, dateEnd, periodText, settings, preview)
                    ' PayrollIssued runs for a single day: the last Status 1 pay date in aPy
                    ' within the period is both its start and its end, labelled with that date.
                    ' For a period from the 1st to the 31st with issued pays on the 7th, 14th and
                    ' 21st, it runs for the 21st alone. With no such pay it runs for the 31st.
                    Case cEnum.RpIdentifier.PayrollIssued
                        Dim report As New PayrollReport2(cEnum.RpIdentifier.PayrollIssued)
                        report.RunForPeriod(AdjustedDateFrom, AdjustedDateFrom, PayIssuedUpToStr, settings, preview)
                    Case cEnum.RpIdentifier.PayrollDetails
                        Dim report As New PayrollDetailsReport()
                        report.GenerateReport(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.PayrollRecords
                        Dim report As New PayrollRecordsReport()
                        report.GenerateForPrinter(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.Register
                        Dim report As New RegisterReport()
                        report.RunReportForDates(dateStart, dateEnd, periodText, settings, preview)
                    ' PayDate, like PayDateList, is given no dates.
                    Case cEnum.RpIdentifier.PayDate
                        Dim report As New PayDateReport()
                        report.GenerateForPrinter(settings, preview)
                    ' The 1099 totals, details and records items all use the chosen range and
                    ' label.
                    Case cEnum.RpIdentifier.Totals1099
                        Dim report As New Form1099TotalsReport()
                        report.GenerateReport(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.DepositRequirement2
                        Dim report As New DepositRequirementReport2()
                        report.ProcessReport(dateStart, dateEnd, periodText, settings, preview)
                    ' PayrollApplied mirrors PayrollIssued but uses the aPa lookup, so its single
                    ' day and its label can differ from the issued ones within the same batch.
                    Case cEnum.RpIdentifier.PayrollApplied
                        Dim report As New ReportForm2(cEnum.RpIdentifier.PayrollApplied)
                        report.RenderReport(AdjustedDateFrom2, AdjustedDateFrom2, PayAppliedUpToStr, settings, preview)
                    Case cEnum.RpIdentifier.Details1099
                        Dim report As New Form1099DetailsReport()
                        report.RunForDateRange(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.Records1099
                        Dim report As New Form1099RecordsReport()
                        report.GenerateForPrinter(dateStart, dateEnd, periodText, settings, preview)
                    ' TaxStatus and TaxStatusDetail share TaxStatusReport, with the constructor
                    ' argument choosing the variant. Neither is given dates.
                    Case cEnum.RpIdentifier.TaxStatus
                        Dim report As New TaxStatusReport(cEnum.RpIdentifier.TaxStatus)
                        report.PrintReport(settings, preview)
                    ' These four liability identifiers, and the two retirement liability ones
                    ' further down, all use LiabilityReport with the identifier passed to its
                    ' constructor and the chosen date range.
                    Case cEnum.RpIdentifier.Liability
                        Dim report As New LiabilityReport(cEnum.RpIdentifier.Liability)
                        report.RunReportForPeriod(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.LiabilityDetail
                        Dim report As New LiabilityReport(cEnum.RpIdentifier.LiabilityDetail)
                        report.RunReportForPeriod(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.TaxStatusDetail
                        Dim report As New TaxStatusReport(cEnum.RpIdentifier.TaxStatusDetail)
                        report.PrintReport(settings, preview)
                    Case cEnum.RpIdentifier.LiabilitySummary
                        Dim report As New LiabilityReport(cEnum.RpIdentifier.LiabilitySummary)
                        report.RunReportForPeriod(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.LiabilitySummaryDetail
                        Dim report As New LiabilityReport(cEnum.RpIdentifier.LiabilitySummaryDetail)
                        report.RunReportForPeriod(dateStart, dateEnd, periodText, settings, preview)
                    ' Form940 and Forms 943, 944 and 945 below receive no dates, while the FUTA
                    ' wage list and exempt reports use the chosen range.
                    Case cEnum.RpIdentifier.Form940
                        Dim report As New Form940Report2()
                        report.PrintReport(settings, preview)
                    Case cEnum.RpIdentifier.FutaWageList
                        Dim report As New FutaWageListReport()
                        report.RunForRange(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.FutaExempt
                        Dim report As New FutaExemptReport()
                        report.RunForDateRange(dateStart, dateEnd, periodText, settings, preview)
                    ' Form941 is the first item to use the quarter derived from the end date, with
                    ' quarterStr as its label instead of periodText.
                    Case cEnum.RpIdentifier.Form941
                        Dim report As New Form941Report2()
                        report.PrintForDates(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.Form943
                        Dim report As New Form943Report()
                        report.PrintReport(settings, preview)
                    Case cEnum.RpIdentifier.Form944
                        Dim report As New Form944Report()
                        report.PrintReport(settings, preview)
                    Case cEnum.RpIdentifier.Form945
                        Dim report As New Form945Report()
                        report.PrintOrPreview(settings, preview)
                    ' ScheduleH receives only the printer settings and preview flag.
                    Case cEnum.RpIdentifier.ScheduleH
                        Dim report As New ScheduleHForm()
                        report.Print(settings, preview)
                    ' From here to WV_UC, the state forms take quarterStart, quarterEnd and
                    ' quarterStr. The exceptions are CA_DE7 and MD_Withholding, which get no
                    ' dates, and CA_DE88, which uses the chosen range.
                    Case cEnum.RpIdentifier.AK_Quarterly
                        Dim report As New AlaskaQuarterlyReport()
                        report.GenerateReport(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.AL_Quarterly
                        Dim report As New AlabamaQuarterlyReport()
                        report.GenerateReport(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.AR_Quarterly
                        Dim report As New ArkansasQuarterlyReport()
                        report.GenerateReport(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.AZ_UI
                        Dim report As New ArizonaUiReport()
                        report.Print(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.CA_DE6
                        Dim report As New CaliforniaDe6Report()
                        report.Print(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.CA_DE7
                        Dim report As New CaliforniaDe7Report()
                        report.Print(settings, preview)
                    ' Because CA_DE88 follows the chosen period, in one batch it can cover a
                    ' different span from the other California forms.
                    Case cEnum.RpIdentifier.CA_DE88
                        Dim report As New CaDe88DepositReport()
                        report.GenerateForPrint(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.CO_UITR1
                        Dim report As New ColoradoUitr1Report()
                        report.GenerateForPrint(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.CT_UC2
                        Dim report As New CtUc2Report()
                        report.Generate(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.CT_Withholding
                        Dim report As New CtWithholdingReport()
                        report.Generate(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.DC_UC30
                        Dim report As New DcUc30Report()
                        report.RunWithOptions(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.DE_UC8
                        Dim report As New DeUc8Report()
                        report.RunWithOptions(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.FL_UCT6
                        Dim report As New FlUct6Report()
                        report.RunWithOptions(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.GA_DOL4N_PartI
                        Dim report As New GaDol4NPartIReport()
                        report.RunReportWithPrinter(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.GA_DOL4N_PartII
                        Dim report As New GaDol4NPartIIReport()
                        report.RunReportWithPrinter(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.HI_UCB6
                        Dim report As New HiUcB6Report()
                        report.RunReportWithPrinter(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.IA_Contribution
                        Dim report As New IaEmployerContributionReport()
                        report.GenerateReport(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.ID_Unemployment
                        Dim report As New IdUnemploymentTaxReport()
                        report.GenerateReport(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.IN_UC1
                        Dim report As New IndianaUc1Report()
                        report.RunReportWithSettings(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.IN_UC5
                        Dim report As New IndianaUc5Report()
                        report.RunReportWithSettings(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.IL_UI340
                        Dim report As New IllinoisUi340Report()
                        report.RunReportWithSettings(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.KS_CNS100
                        Dim report As New KansasCns100Report()
                        report.RunReportWithSettings(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.KY_UI3
                        Dim report As New KyUi3WageDetailReport()
                        report.ExecuteReportWithPrinter(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.LA_ES4
                        Dim report As New LaEs4WageTaxReport()
                        report.ExecuteReportWithPrinter(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.MA_Contribution
                        Dim report As New MaEmployerContributionReport()
                        report.GenerateForRange(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.MA_Wage
                        Dim report As New MaWageReport()
                        report.GenerateForRange(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.MA_HealthInsurance
                        Dim report As New MaHealthInsuranceReport()
                        report.ExecuteReportWithPrinter(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.MD_OUI
                        Dim report As New MarylandOuiReport()
                        report.RunForPeriod(quarterStart, quarterEnd, quarterStr, settings, preview)
                    ' MD_Withholding is passed no dates at all, only the printer settings and
                    ' preview flag.
                    Case cEnum.RpIdentifier.MD_Withholding
                        Dim report As New MdWithholdingReconciliation()
                        report.GenerateForRange(settings, preview)
                    Case cEnum.RpIdentifier.ME_941C1
                        Dim report As New MaineForm941C1Report()
                        report.RunForPeriod(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.MI_UIA
                        Dim report As New MichiganUiaReport()
                        report.PrintMiReport(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.MO_MODES
                        Dim report As New MissouriModesReport()
                        report.PrintMoReport(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.MN_UI
                        Dim report As New MinnesotaUiReport()
                        report.PrintMnReport(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.MS_UI2
                        Dim report As New MsUi2Report()
                        report.PrintMsUi2Report(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.MT_UI5
                        Dim report As New MtUi5Report()
                        report.PrintMtUi5Report(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.NC_UI101
                        Dim report As New NcUi101Report()
                        report.PrintNcUi101Report(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.ND_Wage
                        Dim report As New NorthDakotaWageReport()
                        report.GenerateReport(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.NE_UI
                        Dim report As New NebraskaUiReport()
                        report.GenerateReport(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.NH_Wage
                        Dim report As New NewHampshireWageReport()
                        report.GenerateReport(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.NJ_Quarterly
                        Dim report As New NjQuarterlyReport()
                        report.RunNjReportForPeriod(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.NJ_Wage
                        Dim report As New NjWageReport()
                        report.RunWrReportForPeriod(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.NV_WageDetail
                        Dim report As New NevadaWageDetailReport()
                        report.RunReportForPeriod(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.NY_Combined
                        Dim report As New NewYorkCombinedReturn()
                        report.RunReportForPeriod(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.OK_OES
                        Dim report As New OklahomaOesReport()
                        report.GenerateReport(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.OH_Contribution
                        Dim report As New OhioContributionReport()
                        report.GenerateReport(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.OH_Wage
                        Dim report As New OhioWageReport()
                        report.GenerateReport(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.OR_Combined
                        Dim report As New OregonCombinedPayrollTaxReport()
                        report.RunReport(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.PA_UC2
                        Dim report As New PaUc2EmployerReport()
                        report.Run(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.PA_UC2A_Facsimile
                        Dim report As New PaUc2FacsimileWageReport()
                        report.Run(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.PA_UC2A_PrintOnForm
                        Dim report As New PaUc2PrintOnFormWageReport()
                        report.Run(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.RI_TX17
                        Dim report As New RiTx17QuarterlyReport()
                        report.Run(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.SC_UCE120
                        Dim report As New ScUce120Report()
                        report.GenerateWithOptions(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.SD_UID21
                        Dim report As New SdUid21Report()
                        report.GenerateWithOptions(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.TN_LB0456
                        Dim report As New TnLb0456Report()
                        report.GenerateWithOptions(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.TX_C3
                        Dim report As New TxC3Report()
                        report.RunWithOptions(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.UT_UI3
                        Dim report As New UtUi3Report()
                        report.RunWithOptions(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.VA_FC20
                        Dim report As New VaFc20Report()
                        report.RunWithOptions(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.VT_Quarterly
                        Dim report As New VtQuarterlyWageReport()
                        report.PrintVtReportInRange(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.WA_WageDetail
                        Dim report As New WaWageDetailReport()
                        report.PrintWaReportInRange(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.WA_IIF
                        Dim report As New WaIifReport()
                        report.PrintReport(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.WI_UC
                        Dim report As New WisconsinUcReport()
                        report.RunWithOptions(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.WV_UC
                        Dim report As New WestVirginiaUcReport()
                        report.RunWithOptions(quarterStart, quarterEnd, quarterStr, settings, preview)
                    ' The three generic state reports take item.State in their constructor, so one
                    ' report class serves whatever state an item names, still over the derived
                    ' quarter.
                    Case cEnum.RpIdentifier.StateTax
                        Dim report As New TaxStateOne(item.State)
                        report.RunReport(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.StateUnemploymentWageList
                        Dim report As New UnemploymentWageListReport(item.State)
                        report.RunWithSettings(quarterStart, quarterEnd, quarterStr, settings, preview)
                    Case cEnum.RpIdentifier.StateWithholding
                        Dim report As New StateWithholdingReport2(item.State)
                        report.GenerateReport(quarterStart, quarterEnd, quarterStr, settings, preview)
                    ' The local tax reports use the chosen period rather than the quarter. The
                    ' three after LocalCombined also pass item.IdRef to their constructor.
                    Case cEnum.RpIdentifier.LocalCombined
                        Dim report As New CombinedLocalTaxReport()
                        report.GenerateReport(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.LocalWithholding
                        Dim report As New LocalWithholdingReport(item.IdRef)
                        report.PrintReport(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.LocalByEmployee
                        Dim report As New LocalTaxByEmployeeReport(item.IdRef)
                        report.ExecuteForPeriod(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.LocalByEmployeeAddress
                        Dim report As New LocalTaxByEmployeeAddressReport(item.IdRef)
                        report.ExecuteForPeriod(dateStart, dateEnd, periodText, settings, preview)
                    ' SocialSecurityRecap uses the chosen range and label.
                    Case cEnum.RpIdentifier.SocialSecurityRecap
                        Dim report As New SocialSecurityRecapReport()
                        report.GenerateReport(dateStart, dateEnd, periodText, settings, preview)
                    ' TipsPayroll and the payroll summary and journal items use PayrollReport2
                    ' over the chosen range. PayrollIssued shares the class but runs for one day.
                    Case cEnum.RpIdentifier.TipsPayroll
                        Dim report As New PayrollReport2(cEnum.RpIdentifier.TipsPayroll)
                        report.RunForPeriod(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.TipsPayrollSummary
                        ' TipsPayrollSummary uses PayrollReportForm, a different class from the
                        ' one TipsPayroll uses.
                        Dim report As New PayrollReportForm(cEnum.RpIdentifier.TipsPayrollSummary)
                        report.RunForPeriod(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.ExcessTips
                        Dim report As New ExcessTipsReport()
                        report.RunReportForRange(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.PayrollSummary
                        Dim report As New PayrollReport2(cEnum.RpIdentifier.PayrollSummary)
                        report.RunForPeriod(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.PayrollSummaryByEmployee
                        Dim report As New PayrollReport2(cEnum.RpIdentifier.PayrollSummaryByEmployee)
                        report.RunForPeriod(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.PayrollSummaryByDepartment
                        Dim report As New PayrollReport2(cEnum.RpIdentifier.PayrollSummaryByDepartment)
                        report.RunForPeriod(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.PayrollJournal
                        Dim report As New PayrollReport2(cEnum.RpIdentifier.PayrollJournal)
                        report.RunForPeriod(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.PayrollJournalByEmployee
                        Dim report As New PayrollReport2(cEnum.RpIdentifier.PayrollJournalByEmployee)
                        report.RunForPeriod(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.PayrollJournalByDepartment
                        Dim report As New PayrollReport2(cEnum.RpIdentifier.PayrollJournalByDepartment)
                        report.RunForPeriod(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.PayrollJournalDetail
                        Dim report As New PayrollReport2(cEnum.RpIdentifier.PayrollJournalDetail)
                        report.RunForPeriod(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.PayrollJournalTotals
                        Dim report As New PayrollReport2(cEnum.RpIdentifier.PayrollJournalTotals)
                        report.RunForPeriod(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.PayrollJournalYearToDate
                        Dim report As New PayrollReport2(cEnum.RpIdentifier.PayrollJournalYearToDate)
                        report.RunForPeriod(dateStart, dateEnd, periodText, settings, preview)
                    ' The recap items share PayrollReportForm with TipsPayrollSummary, with the
                    ' identifier in the constructor choosing the variant.
                    Case cEnum.RpIdentifier.PayrollRecap
                        Dim report As New PayrollReportForm(cEnum.RpIdentifier.PayrollRecap)
                        report.RunForPeriod(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.PayrollRecapByEmployee
                        Dim report As New PayrollReportForm(cEnum.RpIdentifier.PayrollRecapByEmployee)
                        report.RunForPeriod(dateStart, dateEnd, periodText, settings, preview)
                    ' The payment summary and journal items share ReportForm2 over the chosen
                    ' range. PayrollApplied uses the same class with its single-day range.
                    Case cEnum.RpIdentifier.PaymentSummary
                        Dim report As New ReportForm2(cEnum.RpIdentifier.PaymentSummary)
                        report.RenderReport(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.PaymentJournal
                        Dim report As New ReportForm2(cEnum.RpIdentifier.PaymentJournal)
                        report.RenderReport(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.PaymentJournalByEmployee
                        Dim report As New ReportForm2(cEnum.RpIdentifier.PaymentJournalByEmployee)
                        report.RenderReport(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.PaymentJournalByDepartment
                        Dim report As New ReportForm2(cEnum.RpIdentifier.PaymentJournalByDepartment)
                        report.RenderReport(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.PaymentJournalDetail
                        Dim report As New ReportForm2(cEnum.RpIdentifier.PaymentJournalDetail)
                        report.RenderReport(dateStart, dateEnd, periodText, settings, preview)
                    ' Both control items go through ReportController with the chosen range.
                    Case cEnum.RpIdentifier.PayrollControl
                        Dim report As New ReportController(cEnum.RpIdentifier.PayrollControl)
                        report.RunForPeriod(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.PayrollControlDetail
                        Dim report As New ReportController(cEnum.RpIdentifier.PayrollControlDetail)
                        report.RunForPeriod(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.EmployeeRoster
                        Dim report As New EmployeeRosterReport(cEnum.RpIdentifier.EmployeeRoster)
                        ' These roster and list variants pass the chosen period label, as
                        ' EmployeeRosterPeriod does.
                        report.GenerateReport(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.EmployeeRosterAddress
                        Dim report As New EmployeeRosterReport(cEnum.RpIdentifier.EmployeeRosterAddress)
                        report.GenerateReport(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.EmployeeRosterPhone
                        Dim report As New EmployeeRosterReport(cEnum.RpIdentifier.EmployeeRosterPhone)
                        report.GenerateReport(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.EmployeeRosterPeriod
                        Dim report As New EmployeeRosterReport(cEnum.RpIdentifier.EmployeeRosterPeriod)
                        report.GenerateReport(dateStart, dateEnd, periodText, settings, preview)
                    ' EducationTraining sits among the roster items but takes no dates.
                    Case cEnum.RpIdentifier.EducationTraining
                        Dim report As New EducationTrainingReport()
                        report.PrintReport(settings, preview)
                    ' EmployeeRosterBirthday and the EmployeeList variants below reuse
                    ' EmployeeRosterReport with the same call. Only the identifier given to the
                    ' constructor differs.
                    Case cEnum.RpIdentifier.EmployeeRosterBirthday
                        Dim report As New EmployeeRosterReport(cEnum.RpIdentifier.EmployeeRosterBirthday)
                        report.GenerateReport(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.EmployeeList
                        Dim report As New EmployeeRosterReport(cEnum.RpIdentifier.EmployeeList)
                        report.GenerateReport(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.EmployeeListByDepartment
                        Dim report As New EmployeeRosterReport(cEnum.RpIdentifier.EmployeeListByDepartment)
                        report.GenerateReport(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.EmployeeListDeductions
                        Dim report As New EmployeeRosterReport(cEnum.RpIdentifier.EmployeeListDeductions)
                        report.GenerateReport(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.EmployeeListEarnings
                        Dim report As New EmployeeRosterReport(cEnum.RpIdentifier.EmployeeListEarnings)
                        report.GenerateReport(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.EmployeeListLeave
                        Dim report As New EmployeeRosterReport(cEnum.RpIdentifier.EmployeeListLeave)
                        report.GenerateReport(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.EmployeeListLabels
                        Dim report As New EmployeeRosterReport(cEnum.RpIdentifier.EmployeeListLabels)
                        report.GenerateReport(dateStart, dateEnd, periodText, settings, preview)
                    ' All seven Form1099Report variants get only the printer settings and preview
                    ' flag, so the chosen period has no effect on them here.
                    Case cEnum.RpIdentifier.Form1099Recipients
                        Dim report As New Form1099Report(cEnum.RpIdentifier.Form1099Recipients)
                        report.Print(settings, preview)
                    Case cEnum.RpIdentifier.Form1099Summary
                        Dim report As New Form1099Report(cEnum.RpIdentifier.Form1099Summary)
                        report.Print(settings, preview)
                    Case cEnum.RpIdentifier.Form1099Labels
                        Dim report As New Form1099Report(cEnum.RpIdentifier.Form1099Labels)
                        report.Print(settings, preview)
                    Case cEnum.RpIdentifier.Form1099Misc
                        Dim report As New Form1099Report(cEnum.RpIdentifier.Form1099Misc)
                        report.Print(settings, preview)
                    Case cEnum.RpIdentifier.Form1099Nec
                        Dim report As New Form1099Report(cEnum.RpIdentifier.Form1099Nec)
                        report.Print(settings, preview)
                    Case cEnum.RpIdentifier.Form1099Int
                        Dim report As New Form1099Report(cEnum.RpIdentifier.Form1099Int)
                        report.Print(settings, preview)
                    Case cEnum.RpIdentifier.Form1099Div
                        Dim report As New Form1099Report(cEnum.RpIdentifier.Form1099Div)
                        report.Print(settings, preview)
                    ' LeaveSummary is tied to item.IdRef and the range. LeaveBalances uses the
                    ' range without IdRef, and LeaveDetails prints all employees with no dates.
                    Case cEnum.RpIdentifier.LeaveSummary
                        Dim report As New LeaveSummaryReport(item.IdRef)
                        report.PrintReport(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.LeaveBalances
                        Dim report As New LeaveBalancesReport()
                        report.RunWithPrinter(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.LeaveDetails
                        Dim report As New LeaveDetailsReport()
                        report.PrintAllEmployees(settings, preview)
                    ' Earnings, deductions, workers comp and cost allocation items all share
                    ' ReportForm and RunReportForRange, with the constructor identifier choosing
                    ' the variant.
                    Case cEnum.RpIdentifier.EarningsSummary
                        Dim report As New ReportForm(cEnum.RpIdentifier.EarningsSummary)
                        report.RunReportForRange(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.EarningsByEmployee
                        Dim report As New ReportForm(cEnum.RpIdentifier.EarningsByEmployee)
                        report.RunReportForRange(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.EarningsByDepartment
                        Dim report As New ReportForm(cEnum.RpIdentifier.EarningsByDepartment)
                        report.RunReportForRange(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.DeductionsSummary
                        Dim report As New ReportForm(cEnum.RpIdentifier.DeductionsSummary)
                        report.RunReportForRange(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.DeductionsByEmployee
                        Dim report As New ReportForm(cEnum.RpIdentifier.DeductionsByEmployee)
                        report.RunReportForRange(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.DeductionsByDepartment
                        Dim report As New ReportForm(cEnum.RpIdentifier.DeductionsByDepartment)
                        report.RunReportForRange(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.DeductionsDetail
                        Dim report As New ReportForm(cEnum.RpIdentifier.DeductionsDetail)
                        report.RunReportForRange(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.DeductionsTotals
                        Dim report As New ReportForm(cEnum.RpIdentifier.DeductionsTotals)
                        report.RunReportForRange(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.DeductionsYearToDate
                        Dim report As New ReportForm(cEnum.RpIdentifier.DeductionsYearToDate)
                        report.RunReportForRange(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.WorkersComp
                        Dim report As New ReportForm(cEnum.RpIdentifier.WorkersComp)
                        report.RunReportForRange(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.CostAllocation
                        Dim report As New ReportForm(cEnum.RpIdentifier.CostAllocation)
                        report.RunReportForRange(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.CostAllocationByEmployee
                        Dim report As New ReportForm(cEnum.RpIdentifier.CostAllocationByEmployee)
                        report.RunReportForRange(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.CostAllocationByDepartment
                        Dim report As New ReportForm(cEnum.RpIdentifier.CostAllocationByDepartment)
                        report.RunReportForRange(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.CostAllocationDetail
                        Dim report As New ReportForm(cEnum.RpIdentifier.CostAllocationDetail)
                        report.RunReportForRange(dateStart, dateEnd, periodText, settings, preview)
                    ' Check, direct deposit and deposit register items use PayrollReport, not
                    ' PayrollReport2, each with the chosen range and label.
                    Case cEnum.RpIdentifier.Check
                        Dim report As New PayrollReport(cEnum.RpIdentifier.Check)
                        report.PrintReport(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.CheckDetail
                        Dim report As New PayrollReport(cEnum.RpIdentifier.CheckDetail)
                        report.PrintReport(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.CheckRegister
                        Dim report As New PayrollReport(cEnum.RpIdentifier.CheckRegister)
                        report.PrintReport(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.CheckRegisterByEmployee
                        Dim report As New PayrollReport(cEnum.RpIdentifier.CheckRegisterByEmployee)
                        report.PrintReport(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.CheckRegisterByDepartment
                        Dim report As New PayrollReport(cEnum.RpIdentifier.CheckRegisterByDepartment)
                        report.PrintReport(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.CheckRegisterDetail
                        Dim report As New PayrollReport(cEnum.RpIdentifier.CheckRegisterDetail)
                        report.PrintReport(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.CheckRegisterTotals
                        Dim report As New PayrollReport(cEnum.RpIdentifier.CheckRegisterTotals)
                        report.PrintReport(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.CheckRegisterYearToDate
                        Dim report As New PayrollReport(cEnum.RpIdentifier.CheckRegisterYearToDate)
                        report.PrintReport(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.CheckRegisterVoided
                        Dim report As New PayrollReport(cEnum.RpIdentifier.CheckRegisterVoided)
                        report.PrintReport(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.CheckRegisterManual
                        Dim report As New PayrollReport(cEnum.RpIdentifier.CheckRegisterManual)
                        report.PrintReport(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.DirectDeposit
                        Dim report As New PayrollReport(cEnum.RpIdentifier.DirectDeposit)
                        report.PrintReport(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.DirectDepositDetail
                        Dim report As New PayrollReport(cEnum.RpIdentifier.DirectDepositDetail)
                        report.PrintReport(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.DepositRegister
                        Dim report As New PayrollReport(cEnum.RpIdentifier.DepositRegister)
                        report.PrintReport(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.DepositRegisterByEmployee
                        Dim report As New PayrollReport(cEnum.RpIdentifier.DepositRegisterByEmployee)
                        report.PrintReport(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.DepositRegisterByDepartment
                        Dim report As New PayrollReport(cEnum.RpIdentifier.DepositRegisterByDepartment)
                        report.PrintReport(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.DepositRegisterByBank
                        Dim report As New PayrollReport(cEnum.RpIdentifier.DepositRegisterByBank)
                        report.PrintReport(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.DepositRegisterDetail
                        Dim report As New PayrollReport(cEnum.RpIdentifier.DepositRegisterDetail)
                        report.PrintReport(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.DepositRegisterTotals
                        Dim report As New PayrollReport(cEnum.RpIdentifier.DepositRegisterTotals)
                        report.PrintReport(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.DepositRegisterYearToDate
                        Dim report As New PayrollReport(cEnum.RpIdentifier.DepositRegisterYearToDate)
                        report.PrintReport(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.DepositRegisterPrenote
                        Dim report As New PayrollReport(cEnum.RpIdentifier.DepositRegisterPrenote)
                        report.PrintReport(dateStart, dateEnd, periodText, settings, preview)
                    ' RetirementStatus reuses TaxStatusReport and, like TaxStatus, gets no dates.
                    Case cEnum.RpIdentifier.RetirementStatus
                        Dim report As New TaxStatusReport(cEnum.RpIdentifier.RetirementStatus)
                        report.PrintReport(settings, preview)
                    Case cEnum.RpIdentifier.RetirementLiability
                        Dim report As New LiabilityReport(cEnum.RpIdentifier.RetirementLiability)
                        report.RunReportForPeriod(dateStart, dateEnd, periodText, settings, preview)
                    Case cEnum.RpIdentifier.RetirementLiabilityDetail
                        Dim report As New LiabilityReport(cEnum.RpIdentifier.RetirementLiabilityDetail)
                        report.RunReportForPeriod(dateStart, dateEnd, periodText, settings, preview)
                    ' Retirement uses the chosen range and label.
                    Case cEnum.RpIdentifier.Retirement
                        Dim report As New RetirementReport()
                        report.GenerateReport(dateStart, dateEnd, periodText, settings, preview)
                    ' The company list, abbreviation and company address reports receive only the
                    ' printer settings and preview flag.
                    Case cEnum.RpIdentifier.CompanyList
                        Dim report As New CompanyListReport()
                        report.PrintReport(settings, preview)
                    Case cEnum.RpIdentifier.Abbreviations
                        Dim report As New AbbreviationReport()
                        report.PrepareReport(settings, preview)
                    Case cEnum.RpIdentifier.CompanyAddress
                        Dim report As New CompanyAddressReport()
                        report.PrintReport(settings, preview)
                    Case cEnum.RpIdentifier.CompanyNotes
                        ' NotesReport.PrintAll receives preview but not the settings object, so
                        ' the printer picked by Print or PrintRange is not handed to the three
                        ' notes reports.
                        Dim report As New NotesReport(cEnum.RpIdentifier.CompanyNotes)
                        report.PrintAll(preview)
                    Case cEnum.RpIdentifier.EmployeeSetup
                        ' EmployeeSetup only calls LoadAll on a new report; neither the printer
                        ' settings nor preview is passed.
                        Dim report As New EmployeeSetupReport()
                        report.LoadAll()
                    Case cEnum.RpIdentifier.EmployeeNotes
                        Dim report As New NotesReport(cEnum.RpIdentifier.EmployeeNotes)
                        report.PrintAll(preview)
                    Case cEnum.RpIdentifier.RecipientSetup
                        ' RecipientSetup likewise calls ProcessActiveRecipients with neither
                        ' printer settings nor preview.
                        Dim report As New RecipientSetupForm()
                        report.ProcessActiveRecipients()
                    Case cEnum.RpIdentifier.RecipientNotes
                        Dim report As New NotesReport(cEnum.RpIdentifier.RecipientNotes)
                        report.PrintAll(preview)
                    Case cEnum.RpIdentifier.PayrollWorksheet
                        ' PayrollWorksheet and the 1099 worksheet get only the printer settings
                        ' and preview flag, with no dates.
                        Dim report As New PayrollWorksheet()
                        report.FillFromEmployees(settings, preview)
                    Case cEnum.RpIdentifier.Worksheet1099
                        Dim report As New Form1099WorksheetReport()
                        report.GenerateForPrinter(settings, preview)
                End Select
            Next
        End With
        ' Reached only after the cover and every item have returned. The cursor is restored once
        ' for the whole batch, not after each report.
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    End Sub

End Class
End Namespace
