' Connects the report shortcut buttons on the report selection form to report classes and setup
' dialogs from the Reports library. Each shortcut control raises up to three events: ClickLayout,
' ClickSetup and ClickRun. Each handler builds a new report object for one RpIdentifier and calls
' that object's layout editor, setup dialog or run method. Most handlers push this form onto the
' session FormStack before handing control to the report. When a setup dialog returns
' DialogResult.OK, the handler re-reads the report's label and title through ReportPrinterBase and
' copies them to the shortcut button and the matching main-form menu item. Reports that need a
' choice made before they run open a non-modal MDI child selector instead.
Imports RenbeTix.Support.cEnum
Imports Reports

Namespace RenbeTix
Partial Public Class ReportSelectForm
    Inherits System.Windows.Forms.Form

#Region " Report Shortcut Buttons "

#Region " People "

    ''' <summary>
    ''' Each layout handler creates a throwaway EmployeeRosterReport keyed by its identifier and
    ''' opens the layout editor with False. The same pattern repeats for every people report below,
    ''' so only the RpIdentifier and the handled control differ from one handler to the next.
    ''' </summary>
    Private Sub EditMnNewHireLayout() Handles rpbMN_NewHire.ClickLayout
        AppState.Session.FormStack.Push(Me)
        Call (New EmployeeRosterReport(RpIdentifier.MN_NewHire)).ShowLayoutEditor(False)
    End Sub

    ''' <summary>
    ''' The setup dialog is constructed first, but the push still comes before ShowDialog, so the
    ''' stack already holds this form while the modal dialog is open. The push happens whether the
    ''' user confirms or cancels.
    ''' </summary>
    Private Sub ConfigureNewHire() Handles rpbMN_NewHire.ClickSetup
        Dim SetupForm As frmRxMN_Management_Setup = New frmRxMN_Management_Setup(RpIdentifier.MN_NewHire)
        AppState.Session.FormStack.Push(Me)
        ' Only an OK result refreshes the captions. Cancel, or closing the dialog any other way,
        ' leaves the button text and the menu text as they were.
        If SetupForm.ShowDialog = DialogResult.OK Then
            ' The caption is re-resolved after setup so that any name change made in the dialog
            ' reaches the button at once. The new-hire button and menu text get a trailing
            ' ellipsis, which the terminated and user-slot captions in this region do not.
            rpbMN_NewHire.ButtonText = ReportPrinterBase.ResolveLabel(RpIdentifier.MN_NewHire) & "..."
            ' The main-form menu item takes its text from ResolveTitle, while the button uses
            ' ResolveLabel. The two can therefore show different wording for the same report.
            AppState.MainForm.mnuRpMN_NewHire.Text = ReportPrinterBase.ResolveTitle(RpIdentifier.MN_NewHire, 0, "") & "..."
        End If
    End Sub

    ''' <summary>
    ''' Run handlers push this form, then construct the report and call RunReport. The report object
    ''' is not kept anywhere, so no report state carries over between clicks.
    ''' </summary>
    Private Sub RunMnNewHire() Handles rpbMN_NewHire.ClickRun
        AppState.Session.FormStack.Push(Me)
        Call (New EmployeeRosterReport(RpIdentifier.MN_NewHire)).RunReport
    End Sub

    Private Sub EditMnTerminatedLayout() Handles rpbMN_Terminated.ClickLayout
        AppState.Session.FormStack.Push(Me)
        Call (New EmployeeRosterReport(RpIdentifier.MN_Terminated)).ShowLayoutEditor(False)
    End Sub

    ''' <summary>
    ''' This handler follows the same flow as ConfigureNewHire, but for the MN_Terminated
    ''' identifier. Both captions are assigned without an ellipsis.
    ''' </summary>
    Private Sub ConfigureTerminated() Handles rpbMN_Terminated.ClickSetup
        Dim SetupForm As frmRxMN_Management_Setup = New frmRxMN_Management_Setup(RpIdentifier.MN_Terminated)
        AppState.Session.FormStack.Push(Me)
        If SetupForm.ShowDialog = DialogResult.OK Then
            rpbMN_Terminated.ButtonText = ReportPrinterBase.ResolveLabel(RpIdentifier.MN_Terminated)
            AppState.MainForm.mnuRpMN_Terminated.Text = ReportPrinterBase.ResolveTitle(RpIdentifier.MN_Terminated, 0, "")
        End If
    End Sub

    Private Sub RunMnTerminated() Handles rpbMN_Terminated.ClickRun
        AppState.Session.FormStack.Push(Me)
        Call (New EmployeeRosterReport(RpIdentifier.MN_Terminated)).RunReport
    End Sub

    ''' <summary>
    ''' MN_User0 through MN_User5 are six parallel people-report slots. Each slot has the same
    ''' layout, setup and run trio, so a change made to one slot normally has to be repeated in all
    ''' six.
    ''' </summary>
    Private Sub EditMnUser0Layout() Handles rpbMN_User0.ClickLayout
        AppState.Session.FormStack.Push(Me)
        Call (New EmployeeRosterReport(RpIdentifier.MN_User0)).ShowLayoutEditor(False)
    End Sub

    ''' <summary>
    ''' The same setup dialog class serves every people slot. The identifier passed to its
    ''' constructor is all that tells it which slot it is configuring.
    ''' </summary>
    Private Sub ConfigureUser0() Handles rpbMN_User0.ClickSetup
        Dim SetupForm As frmRxMN_Management_Setup = New frmRxMN_Management_Setup(RpIdentifier.MN_User0)
        AppState.Session.FormStack.Push(Me)
        If SetupForm.ShowDialog = DialogResult.OK Then
            rpbMN_User0.ButtonText = ReportPrinterBase.ResolveLabel(RpIdentifier.MN_User0)
            AppState.MainForm.mnuRpMN_User0.Text = ReportPrinterBase.ResolveTitle(RpIdentifier.MN_User0, 0, "")
        End If
    End Sub

    Private Sub RunMnUser0() Handles rpbMN_User0.ClickRun
        AppState.Session.FormStack.Push(Me)
        Call (New EmployeeRosterReport(RpIdentifier.MN_User0)).RunReport
    End Sub

    Private Sub EditMnUser1Layout() Handles rpbMN_User1.ClickLayout
        AppState.Session.FormStack.Push(Me)
        Call (New EmployeeRosterReport(RpIdentifier.MN_User1)).ShowLayoutEditor(False)
    End Sub

    Private Sub ConfigureUser1() Handles rpbMN_User1.ClickSetup
        Dim SetupForm As frmRxMN_Management_Setup = New frmRxMN_Management_Setup(RpIdentifier.MN_User1)
        AppState.Session.FormStack.Push(Me)
        If SetupForm.ShowDialog = DialogResult.OK Then
            rpbMN_User1.ButtonText = ReportPrinterBase.ResolveLabel(RpIdentifier.MN_User1)
            AppState.MainForm.mnuRpMN_User1.Text = ReportPrinterBase.ResolveTitle(RpIdentifier.MN_User1, 0, "")
        End If
    End Sub

    Private Sub RunMnUser1() Handles rpbMN_User1.ClickRun
        AppState.Session.FormStack.Push(Me)
        Call (New EmployeeRosterReport(RpIdentifier.MN_User1)).RunReport
    End Sub

    Private Sub EditMnUser2Layout() Handles rpbMN_User2.ClickLayout
        AppState.Session.FormStack.Push(Me)
        Call (New EmployeeRosterReport(RpIdentifier.MN_User2)).ShowLayoutEditor(False)
    End Sub

    Private Sub ConfigureUser2() Handles rpbMN_User2.ClickSetup
        Dim SetupForm As frmRxMN_Management_Setup = New frmRxMN_Management_Setup(RpIdentifier.MN_User2)
        AppState.Session.FormStack.Push(Me)
        If SetupForm.ShowDialog = DialogResult.OK Then
            rpbMN_User2.ButtonText = ReportPrinterBase.ResolveLabel(RpIdentifier.MN_User2)
            AppState.MainForm.mnuRpMN_User2.Text = ReportPrinterBase.ResolveTitle(RpIdentifier.MN_User2, 0, "")
        End If
    End Sub

    Private Sub RunMnUser2() Handles rpbMN_User2.ClickRun
        AppState.Session.FormStack.Push(Me)
        Call (New EmployeeRosterReport(RpIdentifier.MN_User2)).RunReport
    End Sub

    Private Sub EditMnUser3Layout() Handles rpbMN_User3.ClickLayout
        AppState.Session.FormStack.Push(Me)
        Call (New EmployeeRosterReport(RpIdentifier.MN_User3)).ShowLayoutEditor(False)
    End Sub

    Private Sub ConfigureUser3() Handles rpbMN_User3.ClickSetup
        Dim SetupForm As frmRxMN_Management_Setup = New frmRxMN_Management_Setup(RpIdentifier.MN_User3)
        AppState.Session.FormStack.Push(Me)
        If SetupForm.ShowDialog = DialogResult.OK Then
            rpbMN_User3.ButtonText = ReportPrinterBase.ResolveLabel(RpIdentifier.MN_User3)
            AppState.MainForm.mnuRpMN_User3.Text = ReportPrinterBase.ResolveTitle(RpIdentifier.MN_User3, 0, "")
        End If
    End Sub

    Private Sub RunMnUser3() Handles rpbMN_User3.ClickRun
        AppState.Session.FormStack.Push(Me)
        Call (New EmployeeRosterReport(RpIdentifier.MN_User3)).RunReport
    End Sub

    Private Sub EditMnUser4Layout() Handles rpbMN_User4.ClickLayout
        AppState.Session.FormStack.Push(Me)
        Call (New EmployeeRosterReport(RpIdentifier.MN_User4)).ShowLayoutEditor(False)
    End Sub

    Private Sub ConfigureUser4() Handles rpbMN_User4.ClickSetup
        Dim SetupForm As frmRxMN_Management_Setup = New frmRxMN_Management_Setup(RpIdentifier.MN_User4)
        AppState.Session.FormStack.Push(Me)
        If SetupForm.ShowDialog = DialogResult.OK Then
            rpbMN_User4.ButtonText = ReportPrinterBase.ResolveLabel(RpIdentifier.MN_User4)
            AppState.MainForm.mnuRpMN_User4.Text = ReportPrinterBase.ResolveTitle(RpIdentifier.MN_User4, 0, "")
        End If
    End Sub

    Private Sub RunMnUser4() Handles rpbMN_User4.ClickRun
        AppState.Session.FormStack.Push(Me)
        Call (New EmployeeRosterReport(RpIdentifier.MN_User4)).RunReport
    End Sub

    Private Sub EditMnUser5Layout() Handles rpbMN_User5.ClickLayout
        AppState.Session.FormStack.Push(Me)
        Call (New EmployeeRosterReport(RpIdentifier.MN_User5)).ShowLayoutEditor(False)
    End Sub

    Private Sub ConfigureUser5() Handles rpbMN_User5.ClickSetup
        Dim SetupForm As frmRxMN_Management_Setup = New frmRxMN_Management_Setup(RpIdentifier.MN_User5)
        AppState.Session.FormStack.Push(Me)
        If SetupForm.ShowDialog = DialogResult.OK Then
            rpbMN_User5.ButtonText = ReportPrinterBase.ResolveLabel(RpIdentifier.MN_User5)
            AppState.MainForm.mnuRpMN_User5.Text = ReportPrinterBase.ResolveTitle(RpIdentifier.MN_User5, 0, "")
        End If
    End Sub

    Private Sub RunMnUser5() Handles rpbMN_User5.ClickRun
        AppState.Session.FormStack.Push(Me)
        Call (New EmployeeRosterReport(RpIdentifier.MN_User5)).RunReport
    End Sub

#End Region

#Region " Labor Tracking "

    ''' <summary>
    ''' Leave summaries have only a Run action, and it opens a selector form instead of running a
    ''' report directly.
    ''' </summary>
    Private Sub OpenLeaveSummarySelector() Handles rpbLV_Summaries.ClickRun
        Dim DispForm As frmRxLV_SummarySel

        AppState.Session.FormStack.Push(Me)
        DispForm = New frmRxLV_SummarySel
        ' Setting MdiParent to the session's fPrimary form makes the selector an MDI child. Show
        ' is non-modal, so this handler returns while the selector stays open.
        DispForm.MdiParent = AppState.Session.fPrimary
        DispForm.Show()
    End Sub

    Private Sub EditLvBalancesLayout() Handles rpbLV_Balances.ClickLayout
        AppState.Session.FormStack.Push(Me)
        Call (New LeaveBalancesReport).ShowLayoutEditor(False)
    End Sub

    ''' <summary>
    ''' The leave-balances setup dialog takes no identifier, and its result is ignored. Nothing on
    ''' this form or the main menu is refreshed afterwards.
    ''' </summary>
    Private Sub ConfigureLeaveBalances() Handles rpbLV_Balances.ClickSetup
        Dim SetupForm As frmRxLV_Balances_Setup
        AppState.Session.FormStack.Push(Me)
        SetupForm = New frmRxLV_Balances_Setup
        SetupForm.ShowDialog()
    End Sub

    Private Sub RunLvBalances() Handles rpbLV_Balances.ClickRun
        AppState.Session.FormStack.Push(Me)
        Call (New LeaveBalancesReport).RunReport
    End Sub

    Private Sub EditLvDetailsLayout() Handles rpbLV_Details.ClickLayout
        AppState.Session.FormStack.Push(Me)
        Call (New LeaveDetailsReport).ShowLayoutEditor(False)
    End Sub

    Private Sub ConfigureLeaveDetails() Handles rpbLV_Details.ClickSetup
        Dim SetupForm As frmRxLV_Details_Setup
        AppState.Session.FormStack.Push(Me)
        SetupForm = New frmRxLV_Details_Setup
        SetupForm.ShowDialog()
    End Sub

    Private Sub RunLvDetails() Handles rpbLV_Details.ClickRun
        AppState.Session.FormStack.Push(Me)
        ' The leave-details run handler enters the report through RefreshReport, while the
        ' balances report above uses RunReport. Each report class has its own entry-point name, so
        ' the call must match the class.
        Call (New LeaveDetailsReport).RefreshReport
    End Sub

#End Region

#Region " Time Management "

    Private Sub EditTmDatesLayout() Handles rpbTM_Dates.ClickLayout
        AppState.Session.FormStack.Push(Me)
        Call (New TimesheetDateListReport).ShowLayoutEditor(False)
    End Sub

    Private Sub RunTmDates() Handles rpbTM_Dates.ClickRun
        AppState.Session.FormStack.Push(Me)
        ' The timesheet date list starts through Generate, the daily detail through Run, the
        ' employee detail through RunReport and the summary through Execute.
        Call (New TimesheetDateListReport).Generate
    End Sub

    Private Sub EditTmDailyDetailLayout() Handles rpbTM_DailyDetail.ClickLayout
        AppState.Session.FormStack.Push(Me)
        Call (New TimesheetDailyReport).ShowLayoutEditor(False)
    End Sub

    Private Sub SetupTmDailyDetail() Handles rpbTM_DailyDetail.ClickSetup
        AppState.FormStack.Push(Me)
        ' One DetailSetupForm class serves both the daily and the employee detail reports. The
        ' identifier passed to its constructor tells the shared dialog which report it is for.
        Dim SetupForm As DetailSetupForm = New DetailSetupForm(RpIdentifier.TK_DailyDetail)
        ' ShowDialog(Me) makes this form the owner of the modal dialog. The dialog result is not
        ' checked, so no caption is updated.
        SetupForm.ShowDialog(Me)
    End Sub

    Private Sub RunTmDailyDetail() Handles rpbTM_DailyDetail.ClickRun
        AppState.Session.FormStack.Push(Me)
        Call (New TimesheetDailyReport).Run
    End Sub

    Private Sub EditTmEmployeeDetailLayout() Handles rpbTM_EmployeeDetail.ClickLayout
        AppState.Session.FormStack.Push(Me)
        Call (New TimesheetDetailReport).ShowLayoutEditor(False)
    End Sub

    Private Sub SetupTmEmployeeDetail() Handles rpbTM_EmployeeDetail.ClickSetup
        AppState.FormStack.Push(Me)
        Dim SetupForm As DetailSetupForm = New DetailSetupForm(RpIdentifier.TK_EmployeeDetail)
        SetupForm.ShowDialog(Me)
    End Sub

    Private Sub RunTmEmployeeDetail() Handles rpbTM_EmployeeDetail.ClickRun
        AppState.Session.FormStack.Push(Me)
        Call (New TimesheetDetailReport).RunReport
    End Sub

    Private Sub EditTmSummaryLayout() Handles rpbTM_Summary.ClickLayout
        AppState.Session.FormStack.Push(Me)
        Call (New TimesheetSummaryReport).ShowLayoutEditor(False)
    End Sub

    Private Sub SetupTmSummary() Handles rpbTM_Summary.ClickSetup
        AppState.FormStack.Push(Me)
        ' The summary setup dialog takes no identifier. It is shown modally with this form as
        ' owner, and its result is not inspected.
        Dim SetupForm As frmRxTM_Summary_Setup = New frmRxTM_Summary_Setup
        SetupForm.ShowDialog(Me)
    End Sub

    Private Sub RunTmSummary() Handles rpbTM_Summary.ClickRun
        AppState.Session.FormStack.Push(Me)
        Call (New TimesheetSummaryReport).Execute
    End Sub

    Private Sub EditTmCertifiedPayrollLayout() Handles rpbTM_CertifiedPayroll.ClickLayout
        AppState.Session.FormStack.Push(Me)
        Call (New CertifiedPayrollReport).ShowLayoutEditor(False)
    End Sub

    ''' <summary>
    ''' Certified payroll has no direct run. The Run click opens a project selector, but only after
    ''' a permission check.
    ''' </summary>
    Private Sub OpenCertifiedProjectSelector() Handles rpbTM_CertifiedPayroll.ClickRun
        Dim aForm As frmRxTM_Certified_ProjSel
        ' The identifier check decides the whole branch. On True the form is pushed and the
        ' selector opens as an MDI child. On any other result only a warning box appears, and
        ' nothing is pushed onto the stack.
        If ReportPrinterBase.CheckIdentifier(RpIdentifier.TK_Certified) = True Then
            AppState.Session.FormStack.Push(Me)
            aForm = New frmRxTM_Certified_ProjSel
            aForm.MdiParent = AppState.Session.fPrimary
            aForm.Show()
        Else
            MessageBox.Show("You do not have permission to view this report", "No Permission", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

#End Region

#Region " Departments "

    Private Sub EditDpDepartmentOverviewLayout() Handles rpbDP_DepartmentOverview.ClickLayout
        AppState.Session.FormStack.Push(Me)
        ' PayrollReport serves every report in the departments region, and the RpIdentifier passed
        ' to its constructor is the only thing that selects which one is built.
        Call (New PayrollReport(RpIdentifier.DP_Department)).ShowLayoutEditor(False)
    End Sub

    Private Sub ConfigureDepartment() Handles rpbDP_DepartmentOverview.ClickSetup
        ' Department, job-code and user-slot setups all use frmRxDP_Department_Setup and differ
        ' only by identifier. Every caption written in this region ends with an ellipsis.
        Dim SetupForm As frmRxDP_Department_Setup = New frmRxDP_Department_Setup(RpIdentifier.DP_Department)
        AppState.Session.FormStack.Push(Me)
        ' As in the people region, the captions are rewritten only after an OK result. The push
        ' onto the stack happens either way.
        If SetupForm.ShowDialog = DialogResult.OK Then
            rpbDP_DepartmentOverview.ButtonText = ReportPrinterBase.ResolveLabel(RpIdentifier.DP_Department) & "..."
            AppState.MainForm.mnuRpDP_Department.Text = ReportPrinterBase.ResolveTitle(RpIdentifier.DP_Department, 0, "") & "..."
        End If
    End Sub

    Private Sub RunDpDepartmentOverview() Handles rpbDP_DepartmentOverview.ClickRun
        AppState.Session.FormStack.Push(Me)
        Call (New PayrollReport(RpIdentifier.DP_Department)).RunReport()
    End Sub

    ''' <summary>
    ''' The job-code overview differs from the department overview only in using DP_JobCode for both
    ''' layout and run.
    ''' </summary>
    Private Sub EditDpJobCodeOverviewLayout() Handles rpbDP_JobCodeOverview.ClickLayout
        AppState.Session.FormStack.Push(Me)
        Call (New PayrollReport(RpIdentifier.DP_JobCode)).ShowLayoutEditor(False)
    End Sub

    Private Sub ConfigureJobCode() Handles rpbDP_JobCodeOverview.ClickSetup
        Dim SetupForm As frmRxDP_Department_Setup = New frmRxDP_Department_Setup(RpIdentifier.DP_JobCode)
        AppState.Session.FormStack.Push(Me)
        If SetupForm.ShowDialog = DialogResult.OK Then
            rpbDP_JobCodeOverview.ButtonText = ReportPrinterBase.ResolveLabel(RpIdentifier.DP_JobCode) & "..."
            AppState.MainForm.mnuRpDP_JobCode.Text = ReportPrinterBase.ResolveTitle(RpIdentifier.DP_JobCode, 0, "") & "..."
        End If
    End Sub

    Private Sub RunDpJobCodeOverview() Handles rpbDP_JobCodeOverview.ClickRun
        AppState.Session.FormStack.Push(Me)
        Call (New PayrollReport(RpIdentifier.DP_JobCode)).RunReport()
    End Sub

    ''' <summary>
    ''' DP_User0 through DP_User5 are six user-defined payroll report slots. All six share one setup
    ''' dialog class and one report class, so their handlers are interchangeable apart from the
    ''' identifier and control names.
    ''' </summary>
    Private Sub EditDpUser0Layout() Handles rpbDP_User0.ClickLayout
        AppState.Session.FormStack.Push(Me)
        Call (New PayrollReport(RpIdentifier.DP_User0)).ShowLayoutEditor(False)
    End Sub

    Private Sub ConfigureDepartmentUser0() Handles rpbDP_User0.ClickSetup
        Dim SetupForm As frmRxDP_Department_Setup = New frmRxDP_Department_Setup(RpIdentifier.DP_User0)
        AppState.Session.FormStack.Push(Me)
        If SetupForm.ShowDialog = DialogResult.OK Then
            rpbDP_User0.ButtonText = ReportPrinterBase.ResolveLabel(RpIdentifier.DP_User0) & "..."
            AppState.MainForm.mnuRpDP_User0.Text = ReportPrinterBase.ResolveTitle(RpIdentifier.DP_User0, 0, "") & "..."
        End If
    End Sub

    Private Sub RunDpUser0() Handles rpbDP_User0.ClickRun
        AppState.Session.FormStack.Push(Me)
        Call (New PayrollReport(RpIdentifier.DP_User0)).RunReport()
    End Sub

    Private Sub EditDpUser1Layout() Handles rpbDP_User1.ClickLayout
        AppState.Session.FormStack.Push(Me)
        Call (New PayrollReport(RpIdentifier.DP_User1)).ShowLayoutEditor(False)
    End Sub

    Private Sub ConfigureDepartmentUser1() Handles rpbDP_User1.ClickSetup
        Dim SetupForm As frmRxDP_Department_Setup = New frmRxDP_Department_Setup(RpIdentifier.DP_User1)
        AppState.Session.FormStack.Push(Me)
        If SetupForm.ShowDialog = DialogResult.OK Then
            rpbDP_User1.ButtonText = ReportPrinterBase.ResolveLabel(RpIdentifier.DP_User1) & "..."
            AppState.MainForm.mnuRpDP_User1.Text = ReportPrinterBase.ResolveTitle(RpIdentifier.DP_User1, 0, "") & "..."
        End If
    End Sub

    Private Sub RunDpUser1() Handles rpbDP_User1.ClickRun
        AppState.Session.FormStack.Push(Me)
        Call (New PayrollReport(RpIdentifier.DP_User1)).RunReport()
    End Sub

    Private Sub EditDpUser2Layout() Handles rpbDP_User2.ClickLayout
        AppState.Session.FormStack.Push(Me)
        Call (New PayrollReport(RpIdentifier.DP_User2)).ShowLayoutEditor(False)
    End Sub

    Private Sub ConfigureDepartmentUser2() Handles rpbDP_User2.ClickSetup
        Dim SetupForm As frmRxDP_Department_Setup = New frmRxDP_Department_Setup(RpIdentifier.DP_User2)
        AppState.Session.FormStack.Push(Me)
        If SetupForm.ShowDialog = DialogResult.OK Then
            rpbDP_User2.ButtonText = ReportPrinterBase.ResolveLabel(RpIdentifier.DP_User2) & "..."
            AppState.MainForm.mnuRpDP_User2.Text = ReportPrinterBase.ResolveTitle(RpIdentifier.DP_User2, 0, "") & "..."
        End If
    End Sub

    Private Sub RunDpUser2() Handles rpbDP_User2.ClickRun
        AppState.Session.FormStack.Push(Me)
        Call (New PayrollReport(RpIdentifier.DP_User2)).RunReport()
    End Sub

    Private Sub EditDpUser3Layout() Handles rpbDP_User3.ClickLayout
        AppState.Session.FormStack.Push(Me)
        Call (New PayrollReport(RpIdentifier.DP_User3)).ShowLayoutEditor(False)
    End Sub

    Private Sub ConfigureDepartmentUser3() Handles rpbDP_User3.ClickSetup
        Dim SetupForm As frmRxDP_Department_Setup = New frmRxDP_Department_Setup(RpIdentifier.DP_User3)
        AppState.Session.FormStack.Push(Me)
        If SetupForm.ShowDialog = DialogResult.OK Then
            rpbDP_User3.ButtonText = ReportPrinterBase.ResolveLabel(RpIdentifier.DP_User3) & "..."
            AppState.MainForm.mnuRpDP_User3.Text = ReportPrinterBase.ResolveTitle(RpIdentifier.DP_User3, 0, "") & "..."
        End If
    End Sub

    Private Sub RunDpUser3() Handles rpbDP_User3.ClickRun
        AppState.Session.FormStack.Push(Me)
        Call (New PayrollReport(RpIdentifier.DP_User3)).RunReport()
    End Sub

    Private Sub EditDpUser4Layout() Handles rpbDP_User4.ClickLayout
        AppState.Session.FormStack.Push(Me)
        Call (New PayrollReport(RpIdentifier.DP_User4)).ShowLayoutEditor(False)
    End Sub

    Private Sub ConfigureDepartmentUser4() Handles rpbDP_User4.ClickSetup
        Dim SetupForm As frmRxDP_Department_Setup = New frmRxDP_Department_Setup(RpIdentifier.DP_User4)
        AppState.Session.FormStack.Push(Me)
        If SetupForm.ShowDialog = DialogResult.OK Then
            rpbDP_User4.ButtonText = ReportPrinterBase.ResolveLabel(RpIdentifier.DP_User4) & "..."
            AppState.MainForm.mnuRpDP_User4.Text = ReportPrinterBase.ResolveTitle(RpIdentifier.DP_User4, 0, "") & "..."
        End If
    End Sub

    Private Sub RunDpUser4() Handles rpbDP_User4.ClickRun
        AppState.Session.FormStack.Push(Me)
        Call (New PayrollReport(RpIdentifier.DP_User4)).RunReport()
    End Sub

    Private Sub EditDpUser5Layout() Handles rpbDP_User5.ClickLayout
        AppState.Session.FormStack.Push(Me)
        Call (New PayrollReport(RpIdentifier.DP_User5)).ShowLayoutEditor(False)
    End Sub

    Private Sub ConfigureDepartmentUser5() Handles rpbDP_User5.ClickSetup
        Dim SetupForm As frmRxDP_Department_Setup = New frmRxDP_Department_Setup(RpIdentifier.DP_User5)
        AppState.Session.FormStack.Push(Me)
        If SetupForm.ShowDialog = DialogResult.OK Then
            rpbDP_User5.ButtonText = ReportPrinterBase.ResolveLabel(RpIdentifier.DP_User5) & "..."
            AppState.MainForm.mnuRpDP_User5.Text = ReportPrinterBase.ResolveTitle(RpIdentifier.DP_User5, 0, "") & "..."
        End If
    End Sub

    Private Sub RunDpUser5() Handles rpbDP_User5.ClickRun
        AppState.Session.FormStack.Push(Me)
        Call (New PayrollReport(RpIdentifier.DP_User5)).RunReport()
    End Sub

    Private Sub EditDpSupplemental0Layout() Handles rpbDP_Supplemental0.ClickLayout
        AppState.Session.FormStack.Push(Me)
        Call (New PayrollReport(RpIdentifier.DP_Supp0)).ShowLayoutEditor(False)
    End Sub

    Private Sub ConfigureDepartmentSupp0() Handles rpbDP_Supplemental0.ClickSetup
        ' The two supplemental slots use a separate setup dialog, frmRxDP_Department_Setup_Supp.
        ' They still lay out and run through PayrollReport with their own identifiers.
        Dim SetupForm As frmRxDP_Department_Setup_Supp = New frmRxDP_Department_Setup_Supp(RpIdentifier.DP_Supp0)
        AppState.Session.FormStack.Push(Me)
        If SetupForm.ShowDialog = DialogResult.OK Then
            rpbDP_Supplemental0.ButtonText = ReportPrinterBase.ResolveLabel(RpIdentifier.DP_Supp0) & "..."
            AppState.MainForm.mnuRpDP_Supplemental0.Text = ReportPrinterBase.ResolveTitle(RpIdentifier.DP_Supp0, 0, "") & "..."
        End If
    End Sub

    Private Sub RunDpSupplemental0() Handles rpbDP_Supplemental0.ClickRun
        AppState.Session.FormStack.Push(Me)
        Call (New PayrollReport(RpIdentifier.DP_Supp0)).RunReport()
    End Sub

    Private Sub EditDpSupplemental1Layout() Handles rpbDP_Supplemental1.ClickLayout
        AppState.Session.FormStack.Push(Me)
        Call (New PayrollReport(RpIdentifier.DP_Supp1)).ShowLayoutEditor(False)
    End Sub

    Private Sub ConfigureDepartmentSupp1() Handles rpbDP_Supplemental1.ClickSetup
        Dim SetupForm As frmRxDP_Department_Setup_Supp = New frmRxDP_Department_Setup_Supp(RpIdentifier.DP_Supp1)
        AppState.Session.FormStack.Push(Me)
        If SetupForm.ShowDialog = DialogResult.OK Then
            rpbDP_Supplemental1.ButtonText = ReportPrinterBase.ResolveLabel(RpIdentifier.DP_Supp1) & "..."
            AppState.MainForm.mnuRpDP_Supplemental1.Text = ReportPrinterBase.ResolveTitle(RpIdentifier.DP_Supp1, 0, "") & "..."
        End If
    End Sub

    Private Sub RunDpSupplemental1() Handles rpbDP_Supplemental1.ClickRun
        AppState.Session.FormStack.Push(Me)
        Call (New PayrollReport(RpIdentifier.DP_Supp1)).RunReport()
    End Sub

#End Region

#Region " Federal Taxes "

    Private Sub EditTxStatusLayout() Handles rpbTX_Status.ClickLayout
        AppState.Session.FormStack.Push(Me)
        ' TaxStatusReport also serves the deduction status report further down. The identifier,
        ' FX_Status here and DN_Status there, is the only difference between the two call sites.
        Call (New TaxStatusReport(RpIdentifier.FX_Status)).ShowLayoutEditor(False)
    End Sub

    Private Sub RunTxStatus() Handles rpbTX_Status.ClickRun
        AppState.Session.FormStack.Push(Me)
        Call (New TaxStatusReport(RpIdentifier.FX_Status)).Run()
    End Sub

    Private Sub EditTxLiabilityByDepositLayout() Handles rpbTX_LiabilityByDeposit.ClickLayout
        AppState.Session.FormStack.Push(Me)
        Call (New LiabilityReport(RpIdentifier.FX_LiabilityByDeposit)).ShowLayoutEditor(False)
    End Sub

    Private Sub SetupTxLiabilityByDeposit() Handles rpbTX_LiabilityByDeposit.ClickSetup
        Dim SetupForm As LiabilityReportSetupForm
        ' Liability setup handlers show LiabilityReportSetupForm modally without pushing this
        ' form. The dialog result is not examined.
        SetupForm = New LiabilityReportSetupForm(RpIdentifier.FX_LiabilityByDeposit)
        SetupForm.ShowDialog()
    End Sub

    Private Sub RunTxLiabilityByDeposit() Handles rpbTX_LiabilityByDeposit.ClickRun
        AppState.Session.FormStack.Push(Me)
        ' The by-deposit and by-tax liability reports share LiabilityReport, and each is selected
        ' by its FX_ identifier.
        Call (New LiabilityReport(RpIdentifier.FX_LiabilityByDeposit)).RunReport()
    End Sub

    Private Sub EditTxLiabilityByTaxLayout() Handles rpbTX_LiabilityByTax.ClickLayout
        AppState.Session.FormStack.Push(Me)
        Call (New LiabilityReport(RpIdentifier.FX_LiabilityByTax)).ShowLayoutEditor(False)
    End Sub

    Private Sub SetupTxLiabilityByTax() Handles rpbTX_LiabilityByTax.ClickSetup
        Dim SetupForm As LiabilityReportSetupForm
        SetupForm = New LiabilityReportSetupForm(RpIdentifier.FX_LiabilityByTax)
        SetupForm.ShowDialog()
    End Sub

    Private Sub RunTxLiabilityByTax() Handles rpbTX_LiabilityByTax.ClickRun
        AppState.Session.FormStack.Push(Me)
        Call (New LiabilityReport(RpIdentifier.FX_LiabilityByTax)).RunReport()
    End Sub

    ''' <summary>
    ''' In the tax selector handlers the push comes after Show. Because Show is non-modal, the push
    ''' runs right after the selector appears rather than after it closes.
    ''' </summary>
    Private Sub OpenStateTaxSelector() Handles rpbTX_State.ClickRun
        Dim DispForm As frmRpTX_StateSel
        DispForm = New frmRpTX_StateSel
        DispForm.MdiParent = AppState.Session.fPrimary
        DispForm.Show()
        AppState.Session.FormStack.Push(Me)
    End Sub

    Private Sub OpenLocalTaxSelector() Handles rpbTX_Local.ClickRun
        Dim DispForm As New LocalTaxReportSelectForm
        DispForm.MdiParent = AppState.Session.fPrimary
        DispForm.Show()
        AppState.Session.FormStack.Push(Me)
    End Sub

    Private Sub OpenFederal940Selector() Handles rpbTX_FUTA.ClickRun
        Dim DispForm As frmRxTX_US_940_Sel
        DispForm = New frmRxTX_US_940_Sel
        ' This handler takes the 940 selector's MDI parent from AppState.MainForm cast to Form,
        ' while the other selectors use the session's fPrimary.
        DispForm.MdiParent = CType(AppState.MainForm, Form)
        DispForm.Show()
        AppState.Session.FormStack.Push(Me)
    End Sub

    Private Sub EditTxForm941Layout() Handles rpbTX_Form941.ClickLayout
        ' The federal company type read from company settings picks which quarterly or annual form
        ' class is used. For example, a stored "3" converts to 3 and takes the Form944Report
        ' branch. A missing key returns the default CStr(0), which is "0"; that matches no Case
        ' and falls to Form941Report2. Text that CInt cannot convert raises an exception before
        ' any branch runs.
        Select Case CInt(AppState.Company.GetKeyString("Federal", "Company Type", CStr(0)))
            Case 1
                AppState.Session.FormStack.Push(Me)
                Call (New Form943Report).ShowLayoutEditor(False)
            Case 2
                AppState.Session.FormStack.Push(Me)
                Call (New ScheduleHForm).ShowLayoutEditor(False)
            Case 3
                AppState.Session.FormStack.Push(Me)
                Call (New Form944Report).ShowLayoutEditor(False)
            ' Every branch pushes this form before opening its editor, so the push is
            ' unconditional for any company type that converts cleanly.
            Case Else
                AppState.Session.FormStack.Push(Me)
                Call (New Form941Report2).ShowLayoutEditor(False)
        End Select
    End Sub

    Private Sub SetupTxForm941() Handles rpbTX_Form941.ClickSetup
        ' Setup branches on the same company-type value but never pushes this form. ScheduleHForm
        ' is entered through ShowSettings, while the three form reports use ShowSetup.
        Select Case CInt(AppState.Company.GetKeyString("Federal", "Company Type", CStr(0)))
            Case 1
                Call (New Form943Report).ShowSetup()
            Case 2
                Call (New ScheduleHForm).ShowSettings()
            Case 3
                Call (New Form944Report).ShowSetup()
            Case Else
                Call (New Form941Report2).ShowSetup()
        End Select
    End Sub

    Private Sub RunTxForm941() Handles rpbTX_Form941.ClickRun
        ' The run entry point differs per class. Form943Report and ScheduleHForm use Refresh,
        ' Form944Report uses RunReport and Form941Report2 uses ProcessReport. The three
        ' company-type switches must stay in step if a new type is added.
        Select Case CInt(AppState.Company.GetKeyString("Federal", "Company Type", CStr(0)))
            Case 1
                AppState.Session.FormStack.Push(Me)
                Call (New Form943Report).Refresh()
            Case 2
                AppState.Session.FormStack.Push(Me)
                Call (New ScheduleHForm).Refresh()
            Case 3
                AppState.Session.FormStack.Push(Me)
                Call (New Form944Report).RunReport()
            Case Else
                AppState.Session.FormStack.Push(Me)
                Call (New Form941Report2).ProcessReport()
        End Select
    End Sub

    Private Sub EditTxFormW2Layout() Handles rpbTX_FormW2.ClickLayout
        AppState.Session.FormStack.Push(Me)
        Call (New W2FormController).ShowLayoutEditor(False)
    End Sub

    Private Sub RunTxFormW2() Handles rpbTX_FormW2.ClickRun
        AppState.Session.FormStack.Push(Me)
        ' The W-2 Run click goes through OpenW2Selector on the controller instead of producing the
        ' form directly.
        Call (New W2FormController).OpenW2Selector()
    End Sub

    Private Sub EditTxFormW3Layout() Handles rpbTX_FormW3.ClickLayout
        ' The three W-3 handlers, for layout, generation and setup, do not push this form onto the
        ' stack before handing off.
        Call (New W3Report).ShowLayoutEditor(False)
    End Sub

    Private Sub RunTxFormW3() Handles rpbTX_FormW3.ClickRun
        Call (New W3Report).GenerateForm()
    End Sub

    Private Sub ConfigureW3() Handles rpbTX_FormW3.ClickSetup
        ' The W-3 setup dialog is shown modally without an owner, and its result is ignored.
        Dim SetupForm As New frmRxTX_US_W3_Setup
        SetupForm.ShowDialog()
    End Sub

    Private Sub OpenAuxiliarySelector() Handles rpbTX_Aux.ClickRun
        Dim DispForm As frmRpTX_AuxSel
        DispForm = New frmRpTX_AuxSel
        ' The auxiliary tax selector follows the state and local pattern: it opens as a child of
        ' fPrimary, and this form is pushed after Show returns.
        DispForm.MdiParent = AppState.Session.fPrimary
        DispForm.Show()
        AppState.Session.FormStack.Push(Me)
    End Sub

#End Region

#Region " Deduction Liabilities "

    Private Sub EditDnStatusLayout() Handles rpbDN_Status.ClickLayout
        AppState.Session.FormStack.Push(Me)
        ' Deduction status reuses TaxStatusReport with the DN_Status identifier. Layout and run
        ' therefore go through the same class as the federal status report.
        Call (New TaxStatusReport(RpIdentifier.DN_Status)).ShowLayoutEditor(False)
    End Sub

    Private Sub RunDnStatus() Handles rpbDN_Status.ClickRun
        AppState.Session.FormStack.Push(Me)
        Call (New TaxStatusReport(RpIdentifier.DN_Status)).Run()
    End Sub

    Private Sub EditDnLiabilityByDepositLayout() Handles rpbDN_LiabilityByDeposit.ClickLayout
        AppState.Session.FormStack.Push(Me)
        ' The deduction liability reports reuse LiabilityReport, selected by their DN_
        ' identifiers, just as the federal ones use FX_ identifiers.
        Call (New LiabilityReport(RpIdentifier.DN_LiabilityByDeposit)).ShowLayoutEditor(False)
    End Sub

    Private Sub SetupDnLiabilityByDeposit() Handles rpbDN_LiabilityByDeposit.ClickSetup
        Dim SetupForm As LiabilityReportSetupForm
        ' As with the federal liability setups, this modal dialog is shown without a push and its
        ' result is not checked.
        SetupForm = New LiabilityReportSetupForm(RpIdentifier.DN_LiabilityByDeposit)
        SetupForm.ShowDialog()
    End Sub

    Private Sub RunDnLiabilityByDeposit() Handles rpbDN_LiabilityByDeposit.ClickRun
        AppState.Session.FormStack.Push(Me)
        Call (New LiabilityReport(RpIdentifier.DN_LiabilityByDeposit)).RunReport()
    End Sub

    Private Sub EditDnLiabilityByDedLayout() Handles rpbDN_LiabilityByDed.ClickLayout
        AppState.Session.FormStack.Push(Me)
        ' The by-deduction layout editor pushes this form first, following the other layout
        ' handlers in this file.
        Call (New LiabilityReport(RpIdentifier.DN_LiabilityByDed)).ShowLayoutEditor(False)
    End Sub

    Private Sub SetupDnLiabilityByDed() Handles rpbDN_LiabilityByDed.ClickSetup
        Dim SetupForm As LiabilityReportSetupForm
        ' The identifier passed to LiabilityReportSetupForm must match the one the layout and run
        ' paths use for the same report; otherwise the dialog would configure a different report.
        SetupForm = New LiabilityReportSetupForm(RpIdentifier.DN_LiabilityByDed)
        SetupForm.ShowDialog()
    End Sub

#End Region

#End Region

End Class
End Namespace
