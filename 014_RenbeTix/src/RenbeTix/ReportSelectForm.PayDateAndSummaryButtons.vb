' Connects the report picker's button strips to report objects. Each button raises ClickLayout,
' ClickSetup or ClickRun, and its handler builds a fresh report or setup dialog for one report
' identity and hands control to it. Before opening a layout editor or running a report, the
' handler pushes this form onto Reports.AppState.Session.FormStack, so the form is already on that
' shared stack when the report code takes over. Most setup handlers show a modal dialog and, on
' OK, re-read the report's label and title from ReportPrinterBase to rename this form's button and
' the matching menu item on Reports.AppState.MainForm. No report instance is kept between clicks.
#Region "Imports"

Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

#End Region

Namespace RenbeTix
Partial Public Class ReportSelectForm
    Inherits System.Windows.Forms.Form

#Region "Page Setup: Layout"

#Region "PAY DATES"

    ''' <summary>
    ''' Pay-date list layout: creates a new PayDateListReport and opens its layout editor, passing
    ''' False, the same argument every layout handler in this file uses. The report is a local, so
    ''' each click works on a fresh instance.
    ''' </summary>
    Private Sub EditPdPayDatesLayout() Handles rpbPD_PayDates.ClickLayout
        ' The push happens before the report object is created. Every Layout and Run handler in
        ' this file keeps that order, so this form is on the session stack before any report code
        ' runs.
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.PayDateListReport
        rp.ShowLayoutEditor(False)
    End Sub

    ''' <summary>
    ''' Runs the pay-date list through RunReport. This button has only layout and run handlers here,
    ''' so the report has no setup step of its own.
    ''' </summary>
    Private Sub RunPdPayDates() Handles rpbPD_PayDates.ClickRun
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.PayDateListReport
        rp.RunReport()
    End Sub

    ''' <summary>
    ''' The layout and run handlers for payroll totals each build their own PayrollTotalsReport, so
    ''' no object passes between the editor and a later run in this code.
    ''' </summary>
    Private Sub EditPdTotalsLayout() Handles rpbPD_Totals.ClickLayout
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.PayrollTotalsReport
        rp.ShowLayoutEditor(False)
    End Sub

    ''' <summary>
    ''' Runs the totals report on a new PayrollTotalsReport, with the push-first order the layout
    ''' handler uses.
    ''' </summary>
    Private Sub RunPdTotals() Handles rpbPD_Totals.ClickRun
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.PayrollTotalsReport
        rp.RunReport()
    End Sub

    ''' <summary>
    ''' Deposit requirement layout follows the same pattern with DepositRequirementReport.
    ''' </summary>
    Private Sub EditPdDepositLayout() Handles rpbPD_Deposit.ClickLayout
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.DepositRequirementReport
        rp.ShowLayoutEditor(False)
    End Sub

    ''' <summary>
    ''' Runs the deposit requirement report through RunReport with no confirmation step.
    ''' </summary>
    Private Sub RunPdDeposit() Handles rpbPD_Deposit.ClickRun
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.DepositRequirementReport
        rp.RunReport()
    End Sub

    ''' <summary>
    ''' The general ledger has all three actions. Its layout and run use GeneralLedgerReport, while
    ''' the department variant below uses GeneralLedgerReport2.
    ''' </summary>
    Private Sub EditPdGeneralLedgerLayout() Handles rpbPD_GeneralLedger.ClickLayout
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.GeneralLedgerReport
        rp.ShowLayoutEditor(False)
    End Sub

    ''' <summary>
    ''' The ledger setup uses frmExSetup keyed by an ExIdentifier rather than an RpIdentifier.
    ''' Unlike the layout and run handlers, it does not push this form onto the session stack.
    ''' </summary>
    Private Sub SetupPdGeneralLedger() Handles rpbPD_GeneralLedger.ClickSetup
        Dim f As New frmExSetup(ExIdentifier.GeneralLedger)
        ' ShowDialog blocks until the dialog closes. Windows Forms does not dispose a form shown
        ' modally when it closes, so the Dispose on the next line releases it. The dialog result
        ' is ignored, so nothing on this form is renamed after this setup.
        f.ShowDialog()
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Runs the plain ledger with a new GeneralLedgerReport, separate from any instance the layout
    ''' handler made.
    ''' </summary>
    Private Sub RunPdGeneralLedger() Handles rpbPD_GeneralLedger.ClickRun
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.GeneralLedgerReport
        rp.RunReport()
    End Sub

    ''' <summary>
    ''' Department ledger layout opens the editor of GeneralLedgerReport2 instead of the plain
    ''' ledger class.
    ''' </summary>
    Private Sub EditPdGeneralLedgerDeptLayout() Handles rpbPD_GeneralLedger_Dept.ClickLayout
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.GeneralLedgerReport2
        rp.ShowLayoutEditor(False)
    End Sub

    ''' <summary>
    ''' Opens the same frmExSetup dialog, this time with ExIdentifier.GeneralLedger_Dept, and again
    ''' without pushing this form.
    ''' </summary>
    Private Sub SetupPdGeneralLedgerDept() Handles rpbPD_GeneralLedger_Dept.ClickSetup
        Dim f As New frmExSetup(ExIdentifier.GeneralLedger_Dept)
        f.ShowDialog()
        ' Disposed after the modal call returns, as in the plain ledger setup.
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Runs the department ledger through GeneralLedgerReport2.RunReport.
    ''' </summary>
    Private Sub RunPdGeneralLedgerDept() Handles rpbPD_GeneralLedger_Dept.ClickRun
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.GeneralLedgerReport2
        rp.RunReport()
    End Sub

    ''' <summary>
    ''' The payroll summary uses the generic PayrollReport2, chosen by
    ''' RpIdentifier.PayrollDeductions_Summary. The same class with Summary_* identifiers serves the
    ''' whole SUMMARY region below.
    ''' </summary>
    Private Sub EditPdSummaryLayout() Handles rpbPD_Summary.ClickLayout
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.PayrollReport2(RpIdentifier.PayrollDeductions_Summary)
        rp.ShowLayoutEditor(False)
    End Sub

    ''' <summary>
    ''' Renaming setup: the dialog is built, then this form is pushed, then the dialog is shown
    ''' modally. The push is not undone here on Cancel, and only a DialogResult.OK result leads to
    ''' the rename.
    ''' </summary>
    Private Sub ConfigurePdSummary() Handles rpbPD_Summary.ClickSetup
        Dim f As New frmRxSM_Summary_Setup(RpIdentifier.PayrollDeductions_Summary)
        Reports.AppState.Session.FormStack.Push(Me)
        If f.ShowDialog = DialogResult.OK Then
            ' The new names are not read from the dialog. They are re-resolved from
            ' ReportPrinterBase, so the button and the menu item show what the report now resolves
            ' to. A resolved label "Summary", for example, is shown as "Summary...".
            rpbPD_Summary.ButtonText = Reports.ReportPrinterBase.ResolveLabel(RpIdentifier.PayrollDeductions_Summary) & "..."
            ' ResolveTitle gets 0 and an empty string, the arguments every setup handler in this
            ' file passes. The same "..." suffix keeps the menu text consistent with the button.
            Reports.AppState.MainForm.mnuRpPD_Summary.Text = Reports.ReportPrinterBase.ResolveTitle(RpIdentifier.PayrollDeductions_Summary, 0, "") & "..."
        End If
    End Sub

    ''' <summary>
    ''' Summary reports start through ConfirmAndRun rather than RunReport. The instance is built
    ''' with the same identifier as the layout handler, so both act on the same report identity.
    ''' </summary>
    Private Sub RunPdSummary() Handles rpbPD_Summary.ClickRun
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.PayrollReport2(RpIdentifier.PayrollDeductions_Summary)
        rp.ConfirmAndRun()
    End Sub

    ''' <summary>
    ''' Payroll details layout uses PayrollDetailsReport, which takes no identifier.
    ''' </summary>
    Private Sub EditPdDetailsLayout() Handles rpbPD_Details.ClickLayout
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.PayrollDetailsReport
        rp.ShowLayoutEditor(False)
    End Sub

    ''' <summary>
    ''' The details setup dialog takes no identifier and is shown without a push. Its result is not
    ''' checked, so the button and menu text stay as they were.
    ''' </summary>
    Private Sub ConfigurePdDetails() Handles rpbPD_Details.ClickSetup
        Dim f As New frmRxPD_Details_Setup
        f.ShowDialog()
    End Sub

    ''' <summary>
    ''' Details start through Run, a third entry point besides RunReport and ConfirmAndRun.
    ''' </summary>
    Private Sub RunPdDetails() Handles rpbPD_Details.ClickRun
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.PayrollDetailsReport
        rp.Run()
    End Sub

    ''' <summary>
    ''' Payroll records layout and run both build PayrollRecordsReport. There is no setup handler
    ''' for this button here.
    ''' </summary>
    Private Sub EditPdRecordsLayout() Handles rpbPD_Records.ClickLayout
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.PayrollRecordsReport
        rp.ShowLayoutEditor(False)
    End Sub

    ''' <summary>
    ''' Runs payroll records through RunReport.
    ''' </summary>
    Private Sub RunPdRecords() Handles rpbPD_Records.ClickRun
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.PayrollRecordsReport
        rp.RunReport()
    End Sub

    ''' <summary>
    ''' The check register layout opens RegisterReport's editor. The Run handler falls back to this
    ''' same class.
    ''' </summary>
    Private Sub EditPdCheckRegisterLayout() Handles rpbPD_CheckRegister.ClickLayout
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.RegisterReport
        rp.ShowLayoutEditor(False)
    End Sub

    ''' <summary>
    ''' The register setup dialog is modal, pushes nothing and ignores its result, like the details
    ''' setup.
    ''' </summary>
    Private Sub ConfigurePdRegister() Handles rpbPD_CheckRegister.ClickSetup
        Dim f As New frmRxPD_Register_Setup
        f.ShowDialog()
    End Sub

    ''' <summary>
    ''' The register's Run button does not always produce the register. A stored setting decides
    ''' between a reconcile workflow and the plain report, and this form is pushed first in both
    ''' cases.
    ''' </summary>
    Private Sub RunReconcile() Handles rpbPD_CheckRegister.ClickRun
        Reports.AppState.Session.FormStack.Push(Me)

        ' ReadDefaultSetting is asked for the register's "Show Dialog" entry, with "0" as its last
        ' argument, and its return value is used directly as the If condition. When it evaluates
        ' to True, a clsCkReconcile is created with True and SetAccount is called on it. Otherwise
        ' a RegisterReport runs, as on the other buttons.
        If Reports.ReportPrinterBase.ReadDefaultSetting(RpIdentifier.PayrollDeductions_CheckRegister, _
                        "Show Dialog", "0") Then
            Dim c As New clsCkReconcile(True)
            c.SetAccount()
        Else
            Dim rp As New Reports.RegisterReport
            rp.RunReport()
        End If
    End Sub

    ''' <summary>
    ''' The pay-date overview's layout and run use PayDateOverviewReport, which takes no identifier.
    ''' Its setup passes RpIdentifier.PayrollDeductions_Overview to the shared summary setup dialog.
    ''' </summary>
    Private Sub EditPdOverviewLayout() Handles rpbPD_Overview.ClickLayout
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.PayDateOverviewReport
        rp.ShowLayoutEditor(False)
    End Sub

    ''' <summary>
    ''' This follows the same flow as the payroll summary setup. On OK the overview button and
    ''' mnuRpPD_Overview are renamed from the PayrollDeductions_Overview label and title, with "..."
    ''' appended.
    ''' </summary>
    Private Sub ConfigurePdOverview() Handles rpbPD_Overview.ClickSetup
        Dim f As New frmRxSM_Summary_Setup(RpIdentifier.PayrollDeductions_Overview)
        Reports.AppState.Session.FormStack.Push(Me)
        If f.ShowDialog = DialogResult.OK Then
            rpbPD_Overview.ButtonText = Reports.ReportPrinterBase.ResolveLabel(RpIdentifier.PayrollDeductions_Overview) & "..."
            Reports.AppState.MainForm.mnuRpPD_Overview.Text = Reports.ReportPrinterBase.ResolveTitle(RpIdentifier.PayrollDeductions_Overview, 0, "") & "..."
        End If
    End Sub

    ''' <summary>
    ''' Runs the overview directly through RunReport, not ConfirmAndRun, even though its setup
    ''' shares the summary dialog.
    ''' </summary>
    Private Sub RunPdOverview() Handles rpbPD_Overview.ClickRun
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.PayDateOverviewReport
        rp.RunReport()
    End Sub

#End Region

#Region "SUMMARY"

    ''' <summary>
    ''' Each SUMMARY slot uses PayrollReport2 for layout and run and frmRxSM_Summary_Setup for
    ''' setup. The slots differ only in the RpIdentifier, the rpb control and the mnuRpSM menu item.
    ''' </summary>
    Private Sub EditSmOverviewLayout() Handles rpbSM_Overview.ClickLayout
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.PayrollReport2(RpIdentifier.Summary_Overview)
        rp.ShowLayoutEditor(False)
    End Sub

    ''' <summary>
    ''' When adding or copying a slot, keep the identifier, button and menu item matched across its
    ''' three handlers. A mismatch would rename one slot's button or menu from another report's
    ''' label.
    ''' </summary>
    Private Sub ConfigureSmOverview() Handles rpbSM_Overview.ClickSetup
        Dim f As New frmRxSM_Summary_Setup(RpIdentifier.Summary_Overview)
        Reports.AppState.Session.FormStack.Push(Me)
        If f.ShowDialog = DialogResult.OK Then
            rpbSM_Overview.ButtonText = Reports.ReportPrinterBase.ResolveLabel(RpIdentifier.Summary_Overview) & "..."
            Reports.AppState.MainForm.mnuRpSM_Overview.Text = Reports.ReportPrinterBase.ResolveTitle(RpIdentifier.Summary_Overview, 0, "") & "..."
        End If
    End Sub

    ''' <summary>
    ''' The overview starts through ConfirmAndRun on a PayrollReport2 built with Summary_Overview.
    ''' </summary>
    Private Sub RunSmOverview() Handles rpbSM_Overview.ClickRun
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.PayrollReport2(RpIdentifier.Summary_Overview)
        rp.ConfirmAndRun()
    End Sub

    ''' <summary>
    ''' Income slot: the same three-handler pattern with RpIdentifier.Summary_Income.
    ''' </summary>
    Private Sub EditSmIncomeLayout() Handles rpbSM_Income.ClickLayout
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.PayrollReport2(RpIdentifier.Summary_Income)
        rp.ShowLayoutEditor(False)
    End Sub

    ''' <summary>
    ''' On OK, rpbSM_Income and mnuRpSM_Income are re-labelled from Summary_Income with the "..."
    ''' suffix.
    ''' </summary>
    Private Sub ConfigureSmIncome() Handles rpbSM_Income.ClickSetup
        Dim f As New frmRxSM_Summary_Setup(RpIdentifier.Summary_Income)
        Reports.AppState.Session.FormStack.Push(Me)
        If f.ShowDialog = DialogResult.OK Then
            rpbSM_Income.ButtonText = Reports.ReportPrinterBase.ResolveLabel(RpIdentifier.Summary_Income) & "..."
            Reports.AppState.MainForm.mnuRpSM_Income.Text = Reports.ReportPrinterBase.ResolveTitle(RpIdentifier.Summary_Income, 0, "") & "..."
        End If
    End Sub

    Private Sub RunSmIncome() Handles rpbSM_Income.ClickRun
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.PayrollReport2(RpIdentifier.Summary_Income)
        rp.ConfirmAndRun()
    End Sub

    ''' <summary>
    ''' Tax and deduction slot, keyed by RpIdentifier.Summary_TaxDed.
    ''' </summary>
    Private Sub EditSmTaxDedLayout() Handles rpbSM_TaxDed.ClickLayout
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.PayrollReport2(RpIdentifier.Summary_TaxDed)
        rp.ShowLayoutEditor(False)
    End Sub

    Private Sub ConfigureSmTaxDed() Handles rpbSM_TaxDed.ClickSetup
        Dim f As New frmRxSM_Summary_Setup(RpIdentifier.Summary_TaxDed)
        Reports.AppState.Session.FormStack.Push(Me)
        If f.ShowDialog = DialogResult.OK Then
            rpbSM_TaxDed.ButtonText = Reports.ReportPrinterBase.ResolveLabel(RpIdentifier.Summary_TaxDed) & "..."
            Reports.AppState.MainForm.mnuRpSM_TaxDed.Text = Reports.ReportPrinterBase.ResolveTitle(RpIdentifier.Summary_TaxDed, 0, "") & "..."
        End If
    End Sub

    ''' <summary>
    ''' Starts the tax and deduction summary through ConfirmAndRun.
    ''' </summary>
    Private Sub RunSmTaxDed() Handles rpbSM_TaxDed.ClickRun
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.PayrollReport2(RpIdentifier.Summary_TaxDed)
        rp.ConfirmAndRun()
    End Sub

    ''' <summary>
    ''' User slots 0 to 5 repeat the pattern with the identifiers Summary_User0 to Summary_User5.
    ''' Their setup is what assigns the resolved label shown on each button.
    ''' </summary>
    Private Sub EditSmUser0Layout() Handles rpbSM_User0.ClickLayout
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.PayrollReport2(RpIdentifier.Summary_User0)
        rp.ShowLayoutEditor(False)
    End Sub

    ''' <summary>
    ''' After OK, the slot's button and menu item take the label and title that ReportPrinterBase
    ''' resolves for Summary_User0.
    ''' </summary>
    Private Sub ConfigureSmUser0() Handles rpbSM_User0.ClickSetup
        Dim f As New frmRxSM_Summary_Setup(RpIdentifier.Summary_User0)
        Reports.AppState.Session.FormStack.Push(Me)
        If f.ShowDialog = DialogResult.OK Then
            rpbSM_User0.ButtonText = Reports.ReportPrinterBase.ResolveLabel(RpIdentifier.Summary_User0) & "..."
            Reports.AppState.MainForm.mnuRpSM_User0.Text = Reports.ReportPrinterBase.ResolveTitle(RpIdentifier.Summary_User0, 0, "") & "..."
        End If
    End Sub

    Private Sub RunSmUser0() Handles rpbSM_User0.ClickRun
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.PayrollReport2(RpIdentifier.Summary_User0)
        rp.ConfirmAndRun()
    End Sub

    ''' <summary>
    ''' Second user slot, keyed by RpIdentifier.Summary_User1.
    ''' </summary>
    Private Sub EditSmUser1Layout() Handles rpbSM_User1.ClickLayout
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.PayrollReport2(RpIdentifier.Summary_User1)
        rp.ShowLayoutEditor(False)
    End Sub

    Private Sub ConfigureSmUser1() Handles rpbSM_User1.ClickSetup
        Dim f As New frmRxSM_Summary_Setup(RpIdentifier.Summary_User1)
        Reports.AppState.Session.FormStack.Push(Me)
        If f.ShowDialog = DialogResult.OK Then
            rpbSM_User1.ButtonText = Reports.ReportPrinterBase.ResolveLabel(RpIdentifier.Summary_User1) & "..."
            Reports.AppState.MainForm.mnuRpSM_User1.Text = Reports.ReportPrinterBase.ResolveTitle(RpIdentifier.Summary_User1, 0, "") & "..."
        End If
    End Sub

    Private Sub RunSmUser1() Handles rpbSM_User1.ClickRun
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.PayrollReport2(RpIdentifier.Summary_User1)
        rp.ConfirmAndRun()
    End Sub

    ''' <summary>
    ''' Third user slot, keyed by RpIdentifier.Summary_User2.
    ''' </summary>
    Private Sub EditSmUser2Layout() Handles rpbSM_User2.ClickLayout
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.PayrollReport2(RpIdentifier.Summary_User2)
        rp.ShowLayoutEditor(False)
    End Sub

    Private Sub ConfigureSmUser2() Handles rpbSM_User2.ClickSetup
        Dim f As New frmRxSM_Summary_Setup(RpIdentifier.Summary_User2)
        Reports.AppState.Session.FormStack.Push(Me)
        If f.ShowDialog = DialogResult.OK Then
            rpbSM_User2.ButtonText = Reports.ReportPrinterBase.ResolveLabel(RpIdentifier.Summary_User2) & "..."
            Reports.AppState.MainForm.mnuRpSM_User2.Text = Reports.ReportPrinterBase.ResolveTitle(RpIdentifier.Summary_User2, 0, "") & "..."
        End If
    End Sub

    Private Sub RunSmUser2() Handles rpbSM_User2.ClickRun
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.PayrollReport2(RpIdentifier.Summary_User2)
        rp.ConfirmAndRun()
    End Sub

    ''' <summary>
    ''' Fourth user slot, keyed by RpIdentifier.Summary_User3.
    ''' </summary>
    Private Sub EditSmUser3Layout() Handles rpbSM_User3.ClickLayout
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.PayrollReport2(RpIdentifier.Summary_User3)
        rp.ShowLayoutEditor(False)
    End Sub

    Private Sub ConfigureSmUser3() Handles rpbSM_User3.ClickSetup
        Dim f As New frmRxSM_Summary_Setup(RpIdentifier.Summary_User3)
        Reports.AppState.Session.FormStack.Push(Me)
        If f.ShowDialog = DialogResult.OK Then
            rpbSM_User3.ButtonText = Reports.ReportPrinterBase.ResolveLabel(RpIdentifier.Summary_User3) & "..."
            Reports.AppState.MainForm.mnuRpSM_User3.Text = Reports.ReportPrinterBase.ResolveTitle(RpIdentifier.Summary_User3, 0, "") & "..."
        End If
    End Sub

    Private Sub RunSmUser3() Handles rpbSM_User3.ClickRun
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.PayrollReport2(RpIdentifier.Summary_User3)
        rp.ConfirmAndRun()
    End Sub

    ''' <summary>
    ''' Fifth user slot, keyed by RpIdentifier.Summary_User4.
    ''' </summary>
    Private Sub EditSmUser4Layout() Handles rpbSM_User4.ClickLayout
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.PayrollReport2(RpIdentifier.Summary_User4)
        rp.ShowLayoutEditor(False)
    End Sub

    Private Sub ConfigureSmUser4() Handles rpbSM_User4.ClickSetup
        Dim f As New frmRxSM_Summary_Setup(RpIdentifier.Summary_User4)
        Reports.AppState.Session.FormStack.Push(Me)
        If f.ShowDialog = DialogResult.OK Then
            rpbSM_User4.ButtonText = Reports.ReportPrinterBase.ResolveLabel(RpIdentifier.Summary_User4) & "..."
            Reports.AppState.MainForm.mnuRpSM_User4.Text = Reports.ReportPrinterBase.ResolveTitle(RpIdentifier.Summary_User4, 0, "") & "..."
        End If
    End Sub

    Private Sub RunSmUser4() Handles rpbSM_User4.ClickRun
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.PayrollReport2(RpIdentifier.Summary_User4)
        rp.ConfirmAndRun()
    End Sub

    ''' <summary>
    ''' Sixth and last user slot, keyed by RpIdentifier.Summary_User5.
    ''' </summary>
    Private Sub EditSmUser5Layout() Handles rpbSM_User5.ClickLayout
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.PayrollReport2(RpIdentifier.Summary_User5)
        rp.ShowLayoutEditor(False)
    End Sub

    Private Sub ConfigureSmUser5() Handles rpbSM_User5.ClickSetup
        Dim f As New frmRxSM_Summary_Setup(RpIdentifier.Summary_User5)
        Reports.AppState.Session.FormStack.Push(Me)
        If f.ShowDialog = DialogResult.OK Then
            rpbSM_User5.ButtonText = Reports.ReportPrinterBase.ResolveLabel(RpIdentifier.Summary_User5) & "..."
            Reports.AppState.MainForm.mnuRpSM_User5.Text = Reports.ReportPrinterBase.ResolveTitle(RpIdentifier.Summary_User5, 0, "") & "..."
        End If
    End Sub

    ''' <summary>
    ''' Runs the last user slot through ConfirmAndRun, as every SUMMARY run handler does.
    ''' </summary>
    Private Sub RunSmUser5() Handles rpbSM_User5.ClickRun
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.PayrollReport2(RpIdentifier.Summary_User5)
        rp.ConfirmAndRun()
    End Sub

#End Region

#Region "SUMMARY BY EMPLOYEE"

    ''' <summary>
    ''' By-employee summaries use PayrollReportForm rather than PayrollReport2. The two buttons
    ''' differ only by the SummaryByEmployee_NonYTD and SummaryByEmployee_YTD identifiers.
    ''' </summary>
    Private Sub EditSmByEmployee0Layout() Handles rpbSM_ByEmployee0.ClickLayout
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.PayrollReportForm(RpIdentifier.SummaryByEmployee_NonYTD)
        rp.ShowLayoutEditor(False)
    End Sub

    ''' <summary>
    ''' The by-employee setup reuses frmRxSM_Summary_Setup and renames rpbSM_ByEmployee0 and
    ''' mnuRpSM_ByEmployee0 with the "..." suffix on OK.
    ''' </summary>
    Private Sub ConfigureByEmployee0() Handles rpbSM_ByEmployee0.ClickSetup
        Dim f As New frmRxSM_Summary_Setup(RpIdentifier.SummaryByEmployee_NonYTD)
        Reports.AppState.Session.FormStack.Push(Me)
        If f.ShowDialog = DialogResult.OK Then
            rpbSM_ByEmployee0.ButtonText = Reports.ReportPrinterBase.ResolveLabel(RpIdentifier.SummaryByEmployee_NonYTD) & "..."
            Reports.AppState.MainForm.mnuRpSM_ByEmployee0.Text = Reports.ReportPrinterBase.ResolveTitle(RpIdentifier.SummaryByEmployee_NonYTD, 0, "") & "..."
        End If
    End Sub

    Private Sub RunSmByEmployee0() Handles rpbSM_ByEmployee0.ClickRun
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.PayrollReportForm(RpIdentifier.SummaryByEmployee_NonYTD)
        ' PayrollReportForm is started through Accept, not through any of the run methods used on
        ' the other buttons.
        rp.Accept()
    End Sub

    ''' <summary>
    ''' The year-to-date counterpart builds PayrollReportForm with SummaryByEmployee_YTD for both
    ''' layout and run.
    ''' </summary>
    Private Sub EditSmByEmployee1Layout() Handles rpbSM_ByEmployee1.ClickLayout
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.PayrollReportForm(RpIdentifier.SummaryByEmployee_YTD)
        rp.ShowLayoutEditor(False)
    End Sub

    Private Sub ConfigureByEmployee1() Handles rpbSM_ByEmployee1.ClickSetup
        Dim f As New frmRxSM_Summary_Setup(RpIdentifier.SummaryByEmployee_YTD)
        Reports.AppState.Session.FormStack.Push(Me)
        If f.ShowDialog = DialogResult.OK Then
            rpbSM_ByEmployee1.ButtonText = Reports.ReportPrinterBase.ResolveLabel(RpIdentifier.SummaryByEmployee_YTD) & "..."
            Reports.AppState.MainForm.mnuRpSM_ByEmployee1.Text = Reports.ReportPrinterBase.ResolveTitle(RpIdentifier.SummaryByEmployee_YTD, 0, "") & "..."
        End If
    End Sub

    Private Sub RunSmByEmployee1() Handles rpbSM_ByEmployee1.ClickRun
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.PayrollReportForm(RpIdentifier.SummaryByEmployee_YTD)
        ' Starts the year-to-date by-employee report through Accept.
        rp.Accept()
    End Sub

#End Region

#Region "COMBINED REPORTING"

    ''' <summary>
    ''' Combined reports use ReportForm with a Combined_* identifier. Their setup uses
    ''' frmRxCM_Combined_Setup instead of the summary setup dialog.
    ''' </summary>
    Private Sub EditCmOverviewLayout() Handles rpbCM_Overview.ClickLayout
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.ReportForm(RpIdentifier.Combined_Overview)
        rp.ShowLayoutEditor(False)
    End Sub

    ''' <summary>
    ''' The overview setup sets the button and menu text to the resolved label and title exactly,
    ''' with no "..." appended. The other combined setups below do append it.
    ''' </summary>
    Private Sub ConfigureCmOverview() Handles rpbCM_Overview.ClickSetup
        Dim f As New frmRxCM_Combined_Setup(RpIdentifier.Combined_Overview)
        Reports.AppState.Session.FormStack.Push(Me)
        If f.ShowDialog = DialogResult.OK Then
            rpbCM_Overview.ButtonText = Reports.ReportPrinterBase.ResolveLabel(RpIdentifier.Combined_Overview)
            Reports.AppState.MainForm.mnuRpCM_Overview.Text = Reports.ReportPrinterBase.ResolveTitle(RpIdentifier.Combined_Overview, 0, "")
        End If
    End Sub

    ''' <summary>
    ''' Runs the combined overview through ReportForm.RunReport, with no confirmation step.
    ''' </summary>
    Private Sub RunCmOverview() Handles rpbCM_Overview.ClickRun
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.ReportForm(RpIdentifier.Combined_Overview)
        rp.RunReport()
    End Sub

    Private Sub EditCmIncomeLayout() Handles rpbCM_Income.ClickLayout
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.ReportForm(RpIdentifier.Combined_Income)
        rp.ShowLayoutEditor(False)
    End Sub

    ''' <summary>
    ''' Combined income setup appends "..." to both the resolved label and the title on OK.
    ''' </summary>
    Private Sub ConfigureCmIncome() Handles rpbCM_Income.ClickSetup
        Dim f As New frmRxCM_Combined_Setup(RpIdentifier.Combined_Income)
        Reports.AppState.Session.FormStack.Push(Me)
        If f.ShowDialog = DialogResult.OK Then
            rpbCM_Income.ButtonText = Reports.ReportPrinterBase.ResolveLabel(RpIdentifier.Combined_Income) & "..."
            Reports.AppState.MainForm.mnuRpCM_Income.Text = Reports.ReportPrinterBase.ResolveTitle(RpIdentifier.Combined_Income, 0, "") & "..."
        End If
    End Sub

    Private Sub RunCmIncome() Handles rpbCM_Income.ClickRun
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.ReportForm(RpIdentifier.Combined_Income)
        rp.RunReport()
    End Sub

    Private Sub EditCmTaxDedLayout() Handles rpbCM_TaxDed.ClickLayout
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.ReportForm(RpIdentifier.Combined_TaxDed)
        rp.ShowLayoutEditor(False)
    End Sub

    ''' <summary>
    ''' Combined tax and deduction setup: the same OK-only rename, keyed by Combined_TaxDed.
    ''' </summary>
    Private Sub ConfigureCmTaxDed() Handles rpbCM_TaxDed.ClickSetup
        Dim f As New frmRxCM_Combined_Setup(RpIdentifier.Combined_TaxDed)
        Reports.AppState.Session.FormStack.Push(Me)
        If f.ShowDialog = DialogResult.OK Then
            rpbCM_TaxDed.ButtonText = Reports.ReportPrinterBase.ResolveLabel(RpIdentifier.Combined_TaxDed) & "..."
            Reports.AppState.MainForm.mnuRpCM_TaxDed.Text = Reports.ReportPrinterBase.ResolveTitle(RpIdentifier.Combined_TaxDed, 0, "") & "..."
        End If
    End Sub

    Private Sub RunCmTaxDed() Handles rpbCM_TaxDed.ClickRun
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.ReportForm(RpIdentifier.Combined_TaxDed)
        rp.RunReport()
    End Sub

    ''' <summary>
    ''' Combined user slots 0 to 5 mirror the summary user slots but use ReportForm,
    ''' frmRxCM_Combined_Setup and RunReport.
    ''' </summary>
    Private Sub EditCmUser0Layout() Handles rpbCM_User0.ClickLayout
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.ReportForm(RpIdentifier.Combined_User0)
        rp.ShowLayoutEditor(False)
    End Sub

    Private Sub ConfigureCmUser0() Handles rpbCM_User0.ClickSetup
        Dim f As New frmRxCM_Combined_Setup(RpIdentifier.Combined_User0)
        Reports.AppState.Session.FormStack.Push(Me)
        If f.ShowDialog = DialogResult.OK Then
            rpbCM_User0.ButtonText = Reports.ReportPrinterBase.ResolveLabel(RpIdentifier.Combined_User0) & "..."
            Reports.AppState.MainForm.mnuRpCM_User0.Text = Reports.ReportPrinterBase.ResolveTitle(RpIdentifier.Combined_User0, 0, "") & "..."
        End If
    End Sub

    Private Sub RunCmUser0() Handles rpbCM_User0.ClickRun
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.ReportForm(RpIdentifier.Combined_User0)
        rp.RunReport()
    End Sub

    ''' <summary>
    ''' Second combined user slot, keyed by RpIdentifier.Combined_User1.
    ''' </summary>
    Private Sub EditCmUser1Layout() Handles rpbCM_User1.ClickLayout
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.ReportForm(RpIdentifier.Combined_User1)
        rp.ShowLayoutEditor(False)
    End Sub

    Private Sub ConfigureCmUser1() Handles rpbCM_User1.ClickSetup
        Dim f As New frmRxCM_Combined_Setup(RpIdentifier.Combined_User1)
        Reports.AppState.Session.FormStack.Push(Me)
        If f.ShowDialog = DialogResult.OK Then
            rpbCM_User1.ButtonText = Reports.ReportPrinterBase.ResolveLabel(RpIdentifier.Combined_User1) & "..."
            Reports.AppState.MainForm.mnuRpCM_User1.Text = Reports.ReportPrinterBase.ResolveTitle(RpIdentifier.Combined_User1, 0, "") & "..."
        End If
    End Sub

    Private Sub RunCmUser1() Handles rpbCM_User1.ClickRun
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.ReportForm(RpIdentifier.Combined_User1)
        rp.RunReport()
    End Sub

    ''' <summary>
    ''' Third combined user slot, keyed by RpIdentifier.Combined_User2.
    ''' </summary>
    Private Sub EditCmUser2Layout() Handles rpbCM_User2.ClickLayout
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.ReportForm(RpIdentifier.Combined_User2)
        rp.ShowLayoutEditor(False)
    End Sub

    Private Sub ConfigureCmUser2() Handles rpbCM_User2.ClickSetup
        Dim f As New frmRxCM_Combined_Setup(RpIdentifier.Combined_User2)
        Reports.AppState.Session.FormStack.Push(Me)
        If f.ShowDialog = DialogResult.OK Then
            rpbCM_User2.ButtonText = Reports.ReportPrinterBase.ResolveLabel(RpIdentifier.Combined_User2) & "..."
            Reports.AppState.MainForm.mnuRpCM_User2.Text = Reports.ReportPrinterBase.ResolveTitle(RpIdentifier.Combined_User2, 0, "") & "..."
        End If
    End Sub

    Private Sub RunCmUser2() Handles rpbCM_User2.ClickRun
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.ReportForm(RpIdentifier.Combined_User2)
        rp.RunReport()
    End Sub

    ''' <summary>
    ''' Fourth combined user slot, keyed by RpIdentifier.Combined_User3.
    ''' </summary>
    Private Sub EditCmUser3Layout() Handles rpbCM_User3.ClickLayout
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.ReportForm(RpIdentifier.Combined_User3)
        rp.ShowLayoutEditor(False)
    End Sub

    Private Sub ConfigureCmUser3() Handles rpbCM_User3.ClickSetup
        Dim f As New frmRxCM_Combined_Setup(RpIdentifier.Combined_User3)
        Reports.AppState.Session.FormStack.Push(Me)
        If f.ShowDialog = DialogResult.OK Then
            rpbCM_User3.ButtonText = Reports.ReportPrinterBase.ResolveLabel(RpIdentifier.Combined_User3) & "..."
            Reports.AppState.MainForm.mnuRpCM_User3.Text = Reports.ReportPrinterBase.ResolveTitle(RpIdentifier.Combined_User3, 0, "") & "..."
        End If
    End Sub

    Private Sub RunCmUser3() Handles rpbCM_User3.ClickRun
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.ReportForm(RpIdentifier.Combined_User3)
        rp.RunReport()
    End Sub

    ''' <summary>
    ''' Fifth combined user slot, keyed by RpIdentifier.Combined_User4.
    ''' </summary>
    Private Sub EditCmUser4Layout() Handles rpbCM_User4.ClickLayout
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.ReportForm(RpIdentifier.Combined_User4)
        rp.ShowLayoutEditor(False)
    End Sub

    Private Sub ConfigureCmUser4() Handles rpbCM_User4.ClickSetup
        Dim f As New frmRxCM_Combined_Setup(RpIdentifier.Combined_User4)
        Reports.AppState.Session.FormStack.Push(Me)
        If f.ShowDialog = DialogResult.OK Then
            rpbCM_User4.ButtonText = Reports.ReportPrinterBase.ResolveLabel(RpIdentifier.Combined_User4) & "..."
            Reports.AppState.MainForm.mnuRpCM_User4.Text = Reports.ReportPrinterBase.ResolveTitle(RpIdentifier.Combined_User4, 0, "") & "..."
        End If
    End Sub

    Private Sub RunCmUser4() Handles rpbCM_User4.ClickRun
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.ReportForm(RpIdentifier.Combined_User4)
        rp.RunReport()
    End Sub

    ''' <summary>
    ''' Sixth combined user slot, keyed by RpIdentifier.Combined_User5.
    ''' </summary>
    Private Sub EditCmUser5Layout() Handles rpbCM_User5.ClickLayout
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.ReportForm(RpIdentifier.Combined_User5)
        rp.ShowLayoutEditor(False)
    End Sub

    Private Sub ConfigureCmUser5() Handles rpbCM_User5.ClickSetup
        Dim f As New frmRxCM_Combined_Setup(RpIdentifier.Combined_User5)
        Reports.AppState.Session.FormStack.Push(Me)
        If f.ShowDialog = DialogResult.OK Then
            rpbCM_User5.ButtonText = Reports.ReportPrinterBase.ResolveLabel(RpIdentifier.Combined_User5) & "..."
            Reports.AppState.MainForm.mnuRpCM_User5.Text = Reports.ReportPrinterBase.ResolveTitle(RpIdentifier.Combined_User5, 0, "") & "..."
        End If
    End Sub

    ''' <summary>
    ''' Runs the last combined user slot through RunReport.
    ''' </summary>
    Private Sub RunCmUser5() Handles rpbCM_User5.ClickRun
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.ReportForm(RpIdentifier.Combined_User5)
        rp.RunReport()
    End Sub

#End Region

#Region "MANAGEMENT REPORTING"

    ''' <summary>
    ''' The address, birthday and last-raise lists all use EmployeeRosterReport, chosen by their
    ''' Management_* identifier. Their setup is frmRxMN_Management_Setup.
    ''' </summary>
    Private Sub EditMnAddressListLayout() Handles rpbMN_AddressList.ClickLayout
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.EmployeeRosterReport(RpIdentifier.Management_AddressList)
        rp.ShowLayoutEditor(False)
    End Sub

    ''' <summary>
    ''' Management setups push this form before the modal dialog. On OK they set the button and menu
    ''' text to the resolved label and title with no "..." suffix.
    ''' </summary>
    Private Sub ConfigureMnAddressList() Handles rpbMN_AddressList.ClickSetup
        Dim f As New frmRxMN_Management_Setup(RpIdentifier.Management_AddressList)
        Reports.AppState.Session.FormStack.Push(Me)
        If f.ShowDialog = DialogResult.OK Then
            rpbMN_AddressList.ButtonText = Reports.ReportPrinterBase.ResolveLabel(RpIdentifier.Management_AddressList)
            Reports.AppState.MainForm.mnuRpMN_AddressList.Text = Reports.ReportPrinterBase.ResolveTitle(RpIdentifier.Management_AddressList, 0, "")
        End If
    End Sub

    Private Sub RunMnAddressList() Handles rpbMN_AddressList.ClickRun
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.EmployeeRosterReport(RpIdentifier.Management_AddressList)
        rp.RunReport()
    End Sub

    ''' <summary>
    ''' Birthday list: the same roster class, keyed by Management_BirthdayList.
    ''' </summary>
    Private Sub EditMnBirthdayListLayout() Handles rpbMN_BirthdayList.ClickLayout
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.EmployeeRosterReport(RpIdentifier.Management_BirthdayList)
        rp.ShowLayoutEditor(False)
    End Sub

    Private Sub ConfigureMnBirthdayList() Handles rpbMN_BirthdayList.ClickSetup
        Dim f As New frmRxMN_Management_Setup(RpIdentifier.Management_BirthdayList)
        Reports.AppState.Session.FormStack.Push(Me)
        If f.ShowDialog = DialogResult.OK Then
            rpbMN_BirthdayList.ButtonText = Reports.ReportPrinterBase.ResolveLabel(RpIdentifier.Management_BirthdayList)
            Reports.AppState.MainForm.mnuRpMN_BirthdayList.Text = Reports.ReportPrinterBase.ResolveTitle(RpIdentifier.Management_BirthdayList, 0, "")
        End If
    End Sub

    Private Sub RunMnBirthdayList() Handles rpbMN_BirthdayList.ClickRun
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.EmployeeRosterReport(RpIdentifier.Management_BirthdayList)
        rp.RunReport()
    End Sub

    ''' <summary>
    ''' Last-raise list: the same roster class, keyed by Management_LastRaise.
    ''' </summary>
    Private Sub EditMnLastRaiseLayout() Handles rpbMN_LastRaise.ClickLayout
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.EmployeeRosterReport(RpIdentifier.Management_LastRaise)
        rp.ShowLayoutEditor(False)
    End Sub

    Private Sub ConfigureMnLastRaise() Handles rpbMN_LastRaise.ClickSetup
        Dim f As New frmRxMN_Management_Setup(RpIdentifier.Management_LastRaise)
        Reports.AppState.Session.FormStack.Push(Me)
        If f.ShowDialog = DialogResult.OK Then
            rpbMN_LastRaise.ButtonText = Reports.ReportPrinterBase.ResolveLabel(RpIdentifier.Management_LastRaise)
            Reports.AppState.MainForm.mnuRpMN_LastRaise.Text = Reports.ReportPrinterBase.ResolveTitle(RpIdentifier.Management_LastRaise, 0, "")
        End If
    End Sub

    Private Sub RunMnLastRaise() Handles rpbMN_LastRaise.ClickRun
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.EmployeeRosterReport(RpIdentifier.Management_LastRaise)
        rp.RunReport()
    End Sub

    ''' <summary>
    ''' Education and training uses its own EducationTrainingReport, which takes no identifier.
    ''' </summary>
    Private Sub EditMnEducationLayout() Handles rpbMN_Education.ClickLayout
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.EducationTrainingReport
        rp.ShowLayoutEditor(False)
    End Sub

    ''' <summary>
    ''' The education setup is shown modally without a push, and its result is not checked.
    ''' </summary>
    Private Sub ShowEducationSetup() Handles rpbMN_Education.ClickSetup
        Dim f As New frmRxMN_Education_Setup
        f.ShowDialog()
    End Sub

    ''' <summary>
    ''' Education runs through Run, like payroll details, after this form is pushed.
    ''' </summary>
    Private Sub RunMnEducation() Handles rpbMN_Education.ClickRun
        Reports.AppState.Session.FormStack.Push(Me)
        Dim rp As New Reports.EducationTrainingReport
        rp.Run()
    End Sub

#End Region

#End Region

End Class
End Namespace
