' Connects the Layout, Setup and Run clicks of this form's report buttons to report objects and
' setup dialogs, creating a fresh object on each click so nothing is kept between clicks. Before
' handing control over, most handlers push this form onto the shared Session.FormStack. Layout
' clicks open the report's layout editor with False. Run clicks call whichever entry method that
' report class exposes. Setup clicks for identifier-keyed reports show a setup dialog, and only
' when it returns OK do they refresh this button's caption and the matching main-form menu text
' from the report resolvers.
Imports RenbeTix.Support

Namespace RenbeTix
Partial Public Class Form1099Selection
   Inherits Form

#Region "Report Options"

   ''' <summary>
   ''' Pushes this form onto the session stack before the report object is constructed. Every Layout
   ''' and Run handler here keeps that order, so keep it when adding a button. The pay-date report
   ''' class takes no identifier, so its constructor alone decides which report is edited.
   ''' </summary>
   Private Sub EditPdPayDatesLayout() Handles rpbPD_PayDates.ClickLayout

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.PayDateReport
      oRp.ShowLayoutEditor(False)

   End Sub
   ''' <summary>
   ''' Runs the pay-date report through Generate. The report classes in this file use different run
   ''' methods (Generate, Execute, ShowReport, RunReport, Proceed, Run), so changing the class
   ''' behind a button also means changing the call.
   ''' </summary>
   Private Sub RunPdPayDates() Handles rpbPD_PayDates.ClickRun

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.PayDateReport
      oRp.Generate()

   End Sub
   ''' <summary>
   ''' Opens the editor for the totals report. Like the other fixed PD report classes,
   ''' Form1099TotalsReport is built without an RpIdentifier.
   ''' </summary>
   Private Sub EditPdTotalsLayout() Handles rpbPD_Totals.ClickLayout

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.Form1099TotalsReport
      oRp.ShowLayoutEditor(False)

   End Sub
   ''' <summary>
   ''' Runs the totals report through Execute, the same entry method the details report uses further
   ''' down.
   ''' </summary>
   Private Sub RunPdTotals() Handles rpbPD_Totals.ClickRun

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.Form1099TotalsReport
      oRp.Execute()

   End Sub
   ''' <summary>
   ''' Layout editor for DepositRequirementReport2, the same class the Run click of this button
   ''' uses.
   ''' </summary>
   Private Sub EditPdDepositLayout() Handles rpbPD_Deposit.ClickLayout

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.DepositRequirementReport2
      oRp.ShowLayoutEditor(False)

   End Sub
   ''' <summary>
   ''' This is the only handler in the file that starts a report with ShowReport.
   ''' </summary>
   Private Sub RunPdDeposit() Handles rpbPD_Deposit.ClickRun

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.DepositRequirementReport2
      oRp.ShowReport()

   End Sub
   ''' <summary>
   ''' Layout editor for the general ledger report. The department variant below uses the separate
   ''' class GeneralLedgerReport2.
   ''' </summary>
   Private Sub EditPdGeneralLedgerLayout() Handles rpbPD_GeneralLedger.ClickLayout

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.GeneralLedgerReport
      oRp.ShowLayoutEditor(False)

   End Sub
   ''' <summary>
   ''' Setup for the general ledger pushes nothing onto FormStack and ignores the dialog result, so
   ''' no caption or menu text changes whichever button closes the dialog.
   ''' </summary>
   Private Sub SetupPdGeneralLedger() Handles rpbPD_GeneralLedger.ClickSetup

      ' frmExSetup is keyed by an ExIdentifier rather than an RpIdentifier. The department handler
      ' passes PD_GeneralLedger_Dept to the same form, so the identifier alone selects which setup
      ' is edited.
      Dim oSetup As New frmExSetup(cEnum.ExIdentifier.PD_GeneralLedger)
      oSetup.ShowDialog()
      ' A form shown with ShowDialog is not disposed when it closes, so it is released here once
      ' the modal call returns.
      oSetup.Dispose()

   End Sub
   ''' <summary>
   ''' Runs the ledger report through RunReport after the usual stack push.
   ''' </summary>
   Private Sub RunPdGeneralLedger() Handles rpbPD_GeneralLedger.ClickRun

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.GeneralLedgerReport
      oRp.RunReport()

   End Sub
   ''' <summary>
   ''' Department ledger layout uses GeneralLedgerReport2. Editing GeneralLedgerReport does not
   ''' affect this button.
   ''' </summary>
   Private Sub EditPdGeneralLedgerDeptLayout() Handles rpbPD_GeneralLedger_Dept.ClickLayout

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.GeneralLedgerReport2
      oRp.ShowLayoutEditor(False)

   End Sub
   ''' <summary>
   ''' Mirrors the ledger setup above with the department ExIdentifier. There is no stack push, the
   ''' result is ignored, and the dialog is disposed explicitly afterwards.
   ''' </summary>
   Private Sub SetupPdGeneralLedgerDept() Handles rpbPD_GeneralLedger_Dept.ClickSetup

      Dim oSetup As New frmExSetup(cEnum.ExIdentifier.PD_GeneralLedger_Dept)
      oSetup.ShowDialog()
      oSetup.Dispose()

   End Sub
   ''' <summary>
   ''' Runs GeneralLedgerReport2, which pairs with the PD_GeneralLedger_Dept setup opened by the
   ''' Setup click.
   ''' </summary>
   Private Sub RunPdGeneralLedgerDept() Handles rpbPD_GeneralLedger_Dept.ClickRun

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.GeneralLedgerReport2
      oRp.RunReport()

   End Sub
   ''' <summary>
   ''' The PD summary is a generic ReportForm2 selected by Rp1099PD_Summary. The Layout, Setup and
   ''' Run handlers must all pass this same identifier, or they would act on different reports.
   ''' </summary>
   Private Sub EditPdSummaryLayout() Handles rpbPD_Summary.ClickLayout

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.ReportForm2(cEnum.RpIdentifier.Rp1099PD_Summary)
      oRp.ShowLayoutEditor(False)

   End Sub
   ''' <summary>
   ''' The setup dialog is built before the push. Only a DialogResult of OK refreshes the captions;
   ''' Cancel or any other result leaves the button and menu text as they were.
   ''' </summary>
   Private Sub SetupPdSummary() Handles rpbPD_Summary.ClickSetup

      ' The PD summary uses the SM summary setup form, frmRxSM_Summary_Setup_1099, told apart only
      ' by the identifier passed in.
      Dim oSetup As New frmRxSM_Summary_Setup_1099(cEnum.RpIdentifier.Rp1099PD_Summary)
      Reports.AppState.Session.FormStack.Push(Me)
      If oSetup.ShowDialog = DialogResult.OK Then
         ' The ellipsis is appended here rather than taken from the resolver. For example, a
         ' resolved label of "Summary" makes the button read "Summary...".
         rpbPD_Summary.ButtonText = Reports.ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.Rp1099PD_Summary) & "..."
         ' The main form's mnuRp1099PD_Summary menu item is retitled as well, so both entry points
         ' show the new name. ResolveTitle is passed 0 and "" as its other arguments, as in every
         ' setup handler here.
         Reports.AppState.MainForm.mnuRp1099PD_Summary.Text = Reports.ReportPrinterBase.ResolveTitle(cEnum.RpIdentifier.Rp1099PD_Summary, 0, "") & "..."
      End If

   End Sub
   ''' <summary>
   ''' Run builds a new ReportForm2 with the same identifier the setup dialog just edited and calls
   ''' RunReport.
   ''' </summary>
   Private Sub RunPdSummary() Handles rpbPD_Summary.ClickRun

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.ReportForm2(cEnum.RpIdentifier.Rp1099PD_Summary)
      oRp.RunReport()

   End Sub
   ''' <summary>
   ''' Layout editor for Form1099DetailsReport, a fixed class built without an identifier.
   ''' </summary>
   Private Sub EditPdDetailsLayout() Handles rpbPD_Details.ClickLayout

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.Form1099DetailsReport
      oRp.ShowLayoutEditor(False)

   End Sub
   ''' <summary>
   ''' Details setup pushes nothing onto FormStack, does not check the dialog result and refreshes
   ''' no captions.
   ''' </summary>
   Private Sub ShowPdDetailsSetup() Handles rpbPD_Details.ClickSetup

      Dim oSetup As New frmRxPD_Details_1099_Setup
      oSetup.ShowDialog()

   End Sub
   ''' <summary>
   ''' Runs the details report through Execute, like the totals report.
   ''' </summary>
   Private Sub RunPdDetails() Handles rpbPD_Details.ClickRun

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.Form1099DetailsReport
      oRp.Execute()

   End Sub
   ''' <summary>
   ''' Layout editor for the records report, built without an identifier.
   ''' </summary>
   Private Sub EditPdRecordsLayout() Handles rpbPD_Records.ClickLayout

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.Form1099RecordsReport
      oRp.ShowLayoutEditor(False)

   End Sub
   ''' <summary>
   ''' Runs the records report through RunReport.
   ''' </summary>
   Private Sub RunPdRecords() Handles rpbPD_Records.ClickRun

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.Form1099RecordsReport
      oRp.RunReport()

   End Sub
   ''' <summary>
   ''' RegisterReport is the same class the Run click falls back to when the reconcile-dialog
   ''' setting is off, so this layout covers that path.
   ''' </summary>
   Private Sub EditPdCheckRegisterLayout() Handles rpbPD_CheckRegister.ClickLayout

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.RegisterReport
      oRp.ShowLayoutEditor(False)

   End Sub
   ''' <summary>
   ''' Register setup shows frmRxPD_Register_Setup modally without pushing the form or reading the
   ''' result.
   ''' </summary>
   Private Sub ShowPdRegisterSetup() Handles rpbPD_CheckRegister.ClickSetup

      Dim oSetup As New frmRxPD_Register_Setup
      oSetup.ShowDialog()

   End Sub
   ''' <summary>
   ''' Run on the check register button chooses between the reconcile object and the plain register
   ''' report based on a stored default. The push happens before the branch, so both paths start
   ''' with this form on the stack.
   ''' </summary>
   Private Sub ReconcileChecks() Handles rpbPD_CheckRegister.ClickRun

      Reports.AppState.Session.FormStack.Push(Me)
      ' The setting is read under the PRCheckReconcile identifier with key "Show Dialog" and "0"
      ' as the third argument. CBool("0") is False and CBool("1") or "True" is True. Text CBool
      ' cannot convert, such as "yes", throws InvalidCastException out of this handler.
      If CBool(Reports.ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.PRCheckReconcile, "Show Dialog", "0")) Then
         ' The reconcile path constructs clsCkReconcile with True and then calls SetAccount. No
         ' RegisterReport is created on this branch.
         Dim oCk As New clsCkReconcile(True)
         oCk.SetAccount()
      Else
         ' The fallback path runs the same RegisterReport class whose layout the Layout click
         ' edits.
         Dim oRp As New Reports.RegisterReport
         oRp.RunReport()
      End If

   End Sub
   ''' <summary>
   ''' SM overview layout uses ReportForm2, the class the PD summary uses, keyed by
   ''' Rp1099SM_Overview.
   ''' </summary>
   Private Sub EditSmOverviewLayout() Handles rpbSM_Overview.ClickLayout

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.ReportForm2(cEnum.RpIdentifier.Rp1099SM_Overview)
      oRp.ShowLayoutEditor(False)

   End Sub
   ''' <summary>
   ''' SM setup follows the PD summary pattern: build the dialog, push the form, and refresh the
   ''' captions only on OK.
   ''' </summary>
   Private Sub SetupSmOverview() Handles rpbSM_Overview.ClickSetup

      Dim oSetup As New frmRxSM_Summary_Setup_1099(cEnum.RpIdentifier.Rp1099SM_Overview)
      Reports.AppState.Session.FormStack.Push(Me)
      If oSetup.ShowDialog = DialogResult.OK Then
         ' SM captions get "..." appended, so a resolved label "Overview" shows as "Overview...".
         ' The combined and management groups further down do not append it.
         rpbSM_Overview.ButtonText = Reports.ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.Rp1099SM_Overview) & "..."
         ' Updates mnuRp1099SM_Overview on the main form, the menu counterpart of this button.
         Reports.AppState.MainForm.mnuRp1099SM_Overview.Text = Reports.ReportPrinterBase.ResolveTitle(cEnum.RpIdentifier.Rp1099SM_Overview, 0, "") & "..."
      End If

   End Sub
   ''' <summary>
   ''' Runs the overview through RunReport on a new ReportForm2 with the overview identifier.
   ''' </summary>
   Private Sub RunSmOverview() Handles rpbSM_Overview.ClickRun

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.ReportForm2(cEnum.RpIdentifier.Rp1099SM_Overview)
      oRp.RunReport()

   End Sub
   ''' <summary>
   ''' User slot 0 of the SM group. Each slot has its own identifier, button and menu item, and all
   ''' three handlers of a slot must reference the same identifier.
   ''' </summary>
   Private Sub EditSmUser0Layout() Handles rpbSM_User0.ClickLayout

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.ReportForm2(cEnum.RpIdentifier.Rp1099SM_User0)
      oRp.ShowLayoutEditor(False)

   End Sub
   ''' <summary>
   ''' Same setup flow as the overview. The dialog edits Rp1099SM_User0, and only OK refreshes the
   ''' captions.
   ''' </summary>
   Private Sub SetupSmUser0() Handles rpbSM_User0.ClickSetup

      Dim oSetup As New frmRxSM_Summary_Setup_1099(cEnum.RpIdentifier.Rp1099SM_User0)
      Reports.AppState.Session.FormStack.Push(Me)
      If oSetup.ShowDialog = DialogResult.OK Then
         ' Button and menu captions are both resolved from Rp1099SM_User0. Copying this block for
         ' another slot means changing the identifier, the button name and the menu name together.
         rpbSM_User0.ButtonText = Reports.ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.Rp1099SM_User0) & "..."
         Reports.AppState.MainForm.mnuRp1099SM_User0.Text = Reports.ReportPrinterBase.ResolveTitle(cEnum.RpIdentifier.Rp1099SM_User0, 0, "") & "..."
      End If

   End Sub
   ''' <summary>
   ''' Runs slot 0 through ReportForm2.RunReport.
   ''' </summary>
   Private Sub RunSmUser0() Handles rpbSM_User0.ClickRun

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.ReportForm2(cEnum.RpIdentifier.Rp1099SM_User0)
      oRp.RunReport()

   End Sub
   ''' <summary>
   ''' User slot 1 layout, keyed by Rp1099SM_User1.
   ''' </summary>
   Private Sub EditSmUser1Layout() Handles rpbSM_User1.ClickLayout

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.ReportForm2(cEnum.RpIdentifier.Rp1099SM_User1)
      oRp.ShowLayoutEditor(False)

   End Sub
   ''' <summary>
   ''' Slot 1 setup. On OK, rpbSM_User1 and mnuRp1099SM_User1 get resolved text with "..." appended.
   ''' </summary>
   Private Sub SetupSmUser1() Handles rpbSM_User1.ClickSetup

      Dim oSetup As New frmRxSM_Summary_Setup_1099(cEnum.RpIdentifier.Rp1099SM_User1)
      Reports.AppState.Session.FormStack.Push(Me)
      If oSetup.ShowDialog = DialogResult.OK Then
         rpbSM_User1.ButtonText = Reports.ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.Rp1099SM_User1) & "..."
         Reports.AppState.MainForm.mnuRp1099SM_User1.Text = Reports.ReportPrinterBase.ResolveTitle(cEnum.RpIdentifier.Rp1099SM_User1, 0, "") & "..."
      End If

   End Sub
   ''' <summary>
   ''' Runs slot 1 through ReportForm2.RunReport.
   ''' </summary>
   Private Sub RunSmUser1() Handles rpbSM_User1.ClickRun

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.ReportForm2(cEnum.RpIdentifier.Rp1099SM_User1)
      oRp.RunReport()

   End Sub
   ''' <summary>
   ''' User slot 2 layout, keyed by Rp1099SM_User2.
   ''' </summary>
   Private Sub EditSmUser2Layout() Handles rpbSM_User2.ClickLayout

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.ReportForm2(cEnum.RpIdentifier.Rp1099SM_User2)
      oRp.ShowLayoutEditor(False)

   End Sub
   ''' <summary>
   ''' Slot 2 setup. On OK, its button and menu captions are refreshed from Rp1099SM_User2.
   ''' </summary>
   Private Sub SetupSmUser2() Handles rpbSM_User2.ClickSetup

      Dim oSetup As New frmRxSM_Summary_Setup_1099(cEnum.RpIdentifier.Rp1099SM_User2)
      Reports.AppState.Session.FormStack.Push(Me)
      If oSetup.ShowDialog = DialogResult.OK Then
         rpbSM_User2.ButtonText = Reports.ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.Rp1099SM_User2) & "..."
         Reports.AppState.MainForm.mnuRp1099SM_User2.Text = Reports.ReportPrinterBase.ResolveTitle(cEnum.RpIdentifier.Rp1099SM_User2, 0, "") & "..."
      End If

   End Sub
   ''' <summary>
   ''' Runs slot 2 through ReportForm2.RunReport.
   ''' </summary>
   Private Sub RunSmUser2() Handles rpbSM_User2.ClickRun

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.ReportForm2(cEnum.RpIdentifier.Rp1099SM_User2)
      oRp.RunReport()

   End Sub
   ''' <summary>
   ''' User slot 3 layout, keyed by Rp1099SM_User3.
   ''' </summary>
   Private Sub EditSmUser3Layout() Handles rpbSM_User3.ClickLayout

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.ReportForm2(cEnum.RpIdentifier.Rp1099SM_User3)
      oRp.ShowLayoutEditor(False)

   End Sub
   ''' <summary>
   ''' Slot 3 setup. On OK, rpbSM_User3 and mnuRp1099SM_User3 get resolved text with "..." appended.
   ''' </summary>
   Private Sub SetupSmUser3() Handles rpbSM_User3.ClickSetup

      Dim oSetup As New frmRxSM_Summary_Setup_1099(cEnum.RpIdentifier.Rp1099SM_User3)
      Reports.AppState.Session.FormStack.Push(Me)
      If oSetup.ShowDialog = DialogResult.OK Then
         rpbSM_User3.ButtonText = Reports.ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.Rp1099SM_User3) & "..."
         Reports.AppState.MainForm.mnuRp1099SM_User3.Text = Reports.ReportPrinterBase.ResolveTitle(cEnum.RpIdentifier.Rp1099SM_User3, 0, "") & "..."
      End If

   End Sub
   ''' <summary>
   ''' Runs slot 3 through ReportForm2.RunReport.
   ''' </summary>
   Private Sub RunSmUser3() Handles rpbSM_User3.ClickRun

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.ReportForm2(cEnum.RpIdentifier.Rp1099SM_User3)
      oRp.RunReport()

   End Sub
   ''' <summary>
   ''' The by-recipient reports use ReportController instead of ReportForm2, so their Run handlers
   ''' call Proceed rather than RunReport.
   ''' </summary>
   Private Sub EditSmByRecipient0Layout() Handles rpbSM_ByRecipient0.ClickLayout

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.ReportController(cEnum.RpIdentifier.Rp1099SM_ByRecipient0)
      oRp.ShowLayoutEditor(False)

   End Sub
   ''' <summary>
   ''' Setup still uses the SM summary setup form, so only the report class differs between this and
   ''' the other SM buttons.
   ''' </summary>
   Private Sub SetupSmByRecipient0() Handles rpbSM_ByRecipient0.ClickSetup

      Dim oSetup As New frmRxSM_Summary_Setup_1099(cEnum.RpIdentifier.Rp1099SM_ByRecipient0)
      Reports.AppState.Session.FormStack.Push(Me)
      If oSetup.ShowDialog = DialogResult.OK Then
         rpbSM_ByRecipient0.ButtonText = Reports.ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.Rp1099SM_ByRecipient0) & "..."
         Reports.AppState.MainForm.mnuRp1099SM_ByRecipient0.Text = Reports.ReportPrinterBase.ResolveTitle(cEnum.RpIdentifier.Rp1099SM_ByRecipient0, 0, "") & "..."
      End If

   End Sub
   ''' <summary>
   ''' Starts the recipient report 0 by calling Proceed on a new controller.
   ''' </summary>
   Private Sub RunSmByRecipient0() Handles rpbSM_ByRecipient0.ClickRun

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.ReportController(cEnum.RpIdentifier.Rp1099SM_ByRecipient0)
      oRp.Proceed()

   End Sub
   ''' <summary>
   ''' Layout for recipient report 1, keyed by Rp1099SM_ByRecipient1.
   ''' </summary>
   Private Sub EditSmByRecipient1Layout() Handles rpbSM_ByRecipient1.ClickLayout

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.ReportController(cEnum.RpIdentifier.Rp1099SM_ByRecipient1)
      oRp.ShowLayoutEditor(False)

   End Sub
   ''' <summary>
   ''' Recipient report 1 setup. On OK, both captions are refreshed with "..." appended.
   ''' </summary>
   Private Sub SetupSmByRecipient1() Handles rpbSM_ByRecipient1.ClickSetup

      Dim oSetup As New frmRxSM_Summary_Setup_1099(cEnum.RpIdentifier.Rp1099SM_ByRecipient1)
      Reports.AppState.Session.FormStack.Push(Me)
      If oSetup.ShowDialog = DialogResult.OK Then
         rpbSM_ByRecipient1.ButtonText = Reports.ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.Rp1099SM_ByRecipient1) & "..."
         Reports.AppState.MainForm.mnuRp1099SM_ByRecipient1.Text = Reports.ReportPrinterBase.ResolveTitle(cEnum.RpIdentifier.Rp1099SM_ByRecipient1, 0, "") & "..."
      End If

   End Sub
   ''' <summary>
   ''' Starts recipient report 1 through ReportController.Proceed.
   ''' </summary>
   Private Sub RunSmByRecipient1() Handles rpbSM_ByRecipient1.ClickRun

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.ReportController(cEnum.RpIdentifier.Rp1099SM_ByRecipient1)
      oRp.Proceed()

   End Sub
   ''' <summary>
   ''' The CM group uses ReportForm, not ReportForm2, and frmRxCM_Combined_Setup_1099 for setup.
   ''' Moving a button between groups means changing both classes.
   ''' </summary>
   Private Sub EditCmOverviewLayout() Handles rpbCM_Overview.ClickLayout

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.ReportForm(cEnum.RpIdentifier.Rp1099CM_Overview)
      oRp.ShowLayoutEditor(False)

   End Sub
   ''' <summary>
   ''' Combined overview setup. Only OK refreshes the captions, as in the groups above.
   ''' </summary>
   Private Sub SetupCmOverview() Handles rpbCM_Overview.ClickSetup

      Dim oSetup As New frmRxCM_Combined_Setup_1099(cEnum.RpIdentifier.Rp1099CM_Overview)
      Reports.AppState.Session.FormStack.Push(Me)
      If oSetup.ShowDialog = DialogResult.OK Then
         ' No ellipsis is appended in the CM group, so a resolved label "Combined" shows exactly
         ' as "Combined".
         rpbCM_Overview.ButtonText = Reports.ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.Rp1099CM_Overview)
         Reports.AppState.MainForm.mnuRp1099CM_Overview.Text = Reports.ReportPrinterBase.ResolveTitle(cEnum.RpIdentifier.Rp1099CM_Overview, 0, "")
      End If

   End Sub
   ''' <summary>
   ''' Runs the combined overview through ReportForm.RunReport.
   ''' </summary>
   Private Sub RunCmOverview() Handles rpbCM_Overview.ClickRun

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.ReportForm(cEnum.RpIdentifier.Rp1099CM_Overview)
      oRp.RunReport()

   End Sub
   ''' <summary>
   ''' Combined user slot 0 layout, keyed by Rp1099CM_User0.
   ''' </summary>
   Private Sub EditCmUser0Layout() Handles rpbCM_User0.ClickLayout

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.ReportForm(cEnum.RpIdentifier.Rp1099CM_User0)
      oRp.ShowLayoutEditor(False)

   End Sub
   ''' <summary>
   ''' Slot 0 setup on the combined form. On OK, its captions are replaced by the resolved label and
   ''' title without a suffix.
   ''' </summary>
   Private Sub SetupCmUser0() Handles rpbCM_User0.ClickSetup

      Dim oSetup As New frmRxCM_Combined_Setup_1099(cEnum.RpIdentifier.Rp1099CM_User0)
      Reports.AppState.Session.FormStack.Push(Me)
      If oSetup.ShowDialog = DialogResult.OK Then
         rpbCM_User0.ButtonText = Reports.ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.Rp1099CM_User0)
         Reports.AppState.MainForm.mnuRp1099CM_User0.Text = Reports.ReportPrinterBase.ResolveTitle(cEnum.RpIdentifier.Rp1099CM_User0, 0, "")
      End If

   End Sub
   ''' <summary>
   ''' Runs combined slot 0.
   ''' </summary>
   Private Sub RunCmUser0() Handles rpbCM_User0.ClickRun

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.ReportForm(cEnum.RpIdentifier.Rp1099CM_User0)
      oRp.RunReport()

   End Sub
   ''' <summary>
   ''' Combined user slot 1 layout.
   ''' </summary>
   Private Sub EditCmUser1Layout() Handles rpbCM_User1.ClickLayout

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.ReportForm(cEnum.RpIdentifier.Rp1099CM_User1)
      oRp.ShowLayoutEditor(False)

   End Sub
   ''' <summary>
   ''' Slot 1 setup. The refresh covers rpbCM_User1 and mnuRp1099CM_User1.
   ''' </summary>
   Private Sub SetupCmUser1() Handles rpbCM_User1.ClickSetup

      Dim oSetup As New frmRxCM_Combined_Setup_1099(cEnum.RpIdentifier.Rp1099CM_User1)
      Reports.AppState.Session.FormStack.Push(Me)
      If oSetup.ShowDialog = DialogResult.OK Then
         rpbCM_User1.ButtonText = Reports.ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.Rp1099CM_User1)
         Reports.AppState.MainForm.mnuRp1099CM_User1.Text = Reports.ReportPrinterBase.ResolveTitle(cEnum.RpIdentifier.Rp1099CM_User1, 0, "")
      End If

   End Sub
   ''' <summary>
   ''' Runs combined slot 1.
   ''' </summary>
   Private Sub RunCmUser1() Handles rpbCM_User1.ClickRun

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.ReportForm(cEnum.RpIdentifier.Rp1099CM_User1)
      oRp.RunReport()

   End Sub
   ''' <summary>
   ''' Combined user slot 2 layout.
   ''' </summary>
   Private Sub EditCmUser2Layout() Handles rpbCM_User2.ClickLayout

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.ReportForm(cEnum.RpIdentifier.Rp1099CM_User2)
      oRp.ShowLayoutEditor(False)

   End Sub
   ''' <summary>
   ''' Slot 2 setup. Its captions are refreshed on OK only.
   ''' </summary>
   Private Sub SetupCmUser2() Handles rpbCM_User2.ClickSetup

      Dim oSetup As New frmRxCM_Combined_Setup_1099(cEnum.RpIdentifier.Rp1099CM_User2)
      Reports.AppState.Session.FormStack.Push(Me)
      If oSetup.ShowDialog = DialogResult.OK Then
         rpbCM_User2.ButtonText = Reports.ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.Rp1099CM_User2)
         Reports.AppState.MainForm.mnuRp1099CM_User2.Text = Reports.ReportPrinterBase.ResolveTitle(cEnum.RpIdentifier.Rp1099CM_User2, 0, "")
      End If

   End Sub
   ''' <summary>
   ''' Runs combined slot 2.
   ''' </summary>
   Private Sub RunCmUser2() Handles rpbCM_User2.ClickRun

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.ReportForm(cEnum.RpIdentifier.Rp1099CM_User2)
      oRp.RunReport()

   End Sub
   ''' <summary>
   ''' Combined user slot 3 layout.
   ''' </summary>
   Private Sub EditCmUser3Layout() Handles rpbCM_User3.ClickLayout

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.ReportForm(cEnum.RpIdentifier.Rp1099CM_User3)
      oRp.ShowLayoutEditor(False)

   End Sub
   ''' <summary>
   ''' Slot 3 setup. The refresh covers rpbCM_User3 and mnuRp1099CM_User3.
   ''' </summary>
   Private Sub SetupCmUser3() Handles rpbCM_User3.ClickSetup

      Dim oSetup As New frmRxCM_Combined_Setup_1099(cEnum.RpIdentifier.Rp1099CM_User3)
      Reports.AppState.Session.FormStack.Push(Me)
      If oSetup.ShowDialog = DialogResult.OK Then
         rpbCM_User3.ButtonText = Reports.ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.Rp1099CM_User3)
         Reports.AppState.MainForm.mnuRp1099CM_User3.Text = Reports.ReportPrinterBase.ResolveTitle(cEnum.RpIdentifier.Rp1099CM_User3, 0, "")
      End If

   End Sub
   ''' <summary>
   ''' Runs combined slot 3.
   ''' </summary>
   Private Sub RunCmUser3() Handles rpbCM_User3.ClickRun

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.ReportForm(cEnum.RpIdentifier.Rp1099CM_User3)
      oRp.RunReport()

   End Sub
   ''' <summary>
   ''' The MN group uses Form1099Report, started with Run, and frmRxMN_Management_Setup_1099 for
   ''' setup.
   ''' </summary>
   Private Sub EditMnAddressListLayout() Handles rpbMN_AddressList.ClickLayout

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.Form1099Report(cEnum.RpIdentifier.Rp1099MN_AddressList)
      oRp.ShowLayoutEditor(False)

   End Sub
   ''' <summary>
   ''' Address list setup. On OK, the captions are refreshed without an ellipsis.
   ''' </summary>
   Private Sub SetupMnAddressList() Handles rpbMN_AddressList.ClickSetup

      Dim oSetup As New frmRxMN_Management_Setup_1099(cEnum.RpIdentifier.Rp1099MN_AddressList)
      Reports.AppState.Session.FormStack.Push(Me)
      If oSetup.ShowDialog = DialogResult.OK Then
         rpbMN_AddressList.ButtonText = Reports.ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.Rp1099MN_AddressList)
         ' The menu item here is mnuRpMN_AddressList, while the other MN handlers use names
         ' starting mnuRp1099MN_, so search by exact name when renaming.
         Reports.AppState.MainForm.mnuRpMN_AddressList.Text = Reports.ReportPrinterBase.ResolveTitle(cEnum.RpIdentifier.Rp1099MN_AddressList, 0, "")
      End If

   End Sub
   ''' <summary>
   ''' Runs the address list through Form1099Report.Run.
   ''' </summary>
   Private Sub RunMnAddressList() Handles rpbMN_AddressList.ClickRun

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.Form1099Report(cEnum.RpIdentifier.Rp1099MN_AddressList)
      oRp.Run()

   End Sub
   ''' <summary>
   ''' Birthday list layout, keyed by Rp1099MN_BirthdayList.
   ''' </summary>
   Private Sub EditMnBirthdayListLayout() Handles rpbMN_BirthdayList.ClickLayout

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.Form1099Report(cEnum.RpIdentifier.Rp1099MN_BirthdayList)
      oRp.ShowLayoutEditor(False)

   End Sub
   ''' <summary>
   ''' Birthday list setup. Only OK refreshes rpbMN_BirthdayList and mnuRp1099MN_BirthdayList.
   ''' </summary>
   Private Sub SetupMnBirthdayList() Handles rpbMN_BirthdayList.ClickSetup

      Dim oSetup As New frmRxMN_Management_Setup_1099(cEnum.RpIdentifier.Rp1099MN_BirthdayList)
      Reports.AppState.Session.FormStack.Push(Me)
      If oSetup.ShowDialog = DialogResult.OK Then
         rpbMN_BirthdayList.ButtonText = Reports.ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.Rp1099MN_BirthdayList)
         Reports.AppState.MainForm.mnuRp1099MN_BirthdayList.Text = Reports.ReportPrinterBase.ResolveTitle(cEnum.RpIdentifier.Rp1099MN_BirthdayList, 0, "")
      End If

   End Sub
   ''' <summary>
   ''' Runs the birthday list.
   ''' </summary>
   Private Sub RunMnBirthdayList() Handles rpbMN_BirthdayList.ClickRun

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.Form1099Report(cEnum.RpIdentifier.Rp1099MN_BirthdayList)
      oRp.Run()

   End Sub
   ''' <summary>
   ''' Terminated list layout, keyed by Rp1099MN_Terminated.
   ''' </summary>
   Private Sub EditMnTerminatedLayout() Handles rpbMN_Terminated.ClickLayout

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.Form1099Report(cEnum.RpIdentifier.Rp1099MN_Terminated)
      oRp.ShowLayoutEditor(False)

   End Sub
   ''' <summary>
   ''' Terminated list setup, following the same OK-only refresh.
   ''' </summary>
   Private Sub SetupMnTerminated() Handles rpbMN_Terminated.ClickSetup

      Dim oSetup As New frmRxMN_Management_Setup_1099(cEnum.RpIdentifier.Rp1099MN_Terminated)
      Reports.AppState.Session.FormStack.Push(Me)
      If oSetup.ShowDialog = DialogResult.OK Then
         rpbMN_Terminated.ButtonText = Reports.ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.Rp1099MN_Terminated)
         Reports.AppState.MainForm.mnuRp1099MN_Terminated.Text = Reports.ReportPrinterBase.ResolveTitle(cEnum.RpIdentifier.Rp1099MN_Terminated, 0, "")
      End If

   End Sub
   ''' <summary>
   ''' Runs the terminated list.
   ''' </summary>
   Private Sub RunMnTerminated() Handles rpbMN_Terminated.ClickRun

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.Form1099Report(cEnum.RpIdentifier.Rp1099MN_Terminated)
      oRp.Run()

   End Sub
   ''' <summary>
   ''' Management user slot 0 layout.
   ''' </summary>
   Private Sub EditMnUser0Layout() Handles rpbMN_User0.ClickLayout

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.Form1099Report(cEnum.RpIdentifier.Rp1099MN_User0)
      oRp.ShowLayoutEditor(False)

   End Sub
   ''' <summary>
   ''' Management slot 0 setup. On OK, it refreshes rpbMN_User0 and mnuRp1099MN_User0.
   ''' </summary>
   Private Sub SetupMnUser0() Handles rpbMN_User0.ClickSetup

      Dim oSetup As New frmRxMN_Management_Setup_1099(cEnum.RpIdentifier.Rp1099MN_User0)
      Reports.AppState.Session.FormStack.Push(Me)
      If oSetup.ShowDialog = DialogResult.OK Then
         rpbMN_User0.ButtonText = Reports.ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.Rp1099MN_User0)
         Reports.AppState.MainForm.mnuRp1099MN_User0.Text = Reports.ReportPrinterBase.ResolveTitle(cEnum.RpIdentifier.Rp1099MN_User0, 0, "")
      End If

   End Sub
   ''' <summary>
   ''' Runs management slot 0.
   ''' </summary>
   Private Sub RunMnUser0() Handles rpbMN_User0.ClickRun

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.Form1099Report(cEnum.RpIdentifier.Rp1099MN_User0)
      oRp.Run()

   End Sub
   ''' <summary>
   ''' Management user slot 1 layout.
   ''' </summary>
   Private Sub EditMnUser1Layout() Handles rpbMN_User1.ClickLayout

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.Form1099Report(cEnum.RpIdentifier.Rp1099MN_User1)
      oRp.ShowLayoutEditor(False)

   End Sub
   ''' <summary>
   ''' Management slot 1 setup.
   ''' </summary>
   Private Sub SetupMnUser1() Handles rpbMN_User1.ClickSetup

      Dim oSetup As New frmRxMN_Management_Setup_1099(cEnum.RpIdentifier.Rp1099MN_User1)
      Reports.AppState.Session.FormStack.Push(Me)
      If oSetup.ShowDialog = DialogResult.OK Then
         rpbMN_User1.ButtonText = Reports.ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.Rp1099MN_User1)
         Reports.AppState.MainForm.mnuRp1099MN_User1.Text = Reports.ReportPrinterBase.ResolveTitle(cEnum.RpIdentifier.Rp1099MN_User1, 0, "")
      End If

   End Sub
   ''' <summary>
   ''' Runs management slot 1.
   ''' </summary>
   Private Sub RunMnUser1() Handles rpbMN_User1.ClickRun

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.Form1099Report(cEnum.RpIdentifier.Rp1099MN_User1)
      oRp.Run()

   End Sub
   ''' <summary>
   ''' Management user slot 2 layout.
   ''' </summary>
   Private Sub EditMnUser2Layout() Handles rpbMN_User2.ClickLayout

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.Form1099Report(cEnum.RpIdentifier.Rp1099MN_User2)
      oRp.ShowLayoutEditor(False)

   End Sub
   ''' <summary>
   ''' Management slot 2 setup.
   ''' </summary>
   Private Sub SetupMnUser2() Handles rpbMN_User2.ClickSetup

      Dim oSetup As New frmRxMN_Management_Setup_1099(cEnum.RpIdentifier.Rp1099MN_User2)
      Reports.AppState.Session.FormStack.Push(Me)
      If oSetup.ShowDialog = DialogResult.OK Then
         rpbMN_User2.ButtonText = Reports.ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.Rp1099MN_User2)
         Reports.AppState.MainForm.mnuRp1099MN_User2.Text = Reports.ReportPrinterBase.ResolveTitle(cEnum.RpIdentifier.Rp1099MN_User2, 0, "")
      End If

   End Sub
   ''' <summary>
   ''' Runs management slot 2.
   ''' </summary>
   Private Sub RunMnUser2() Handles rpbMN_User2.ClickRun

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.Form1099Report(cEnum.RpIdentifier.Rp1099MN_User2)
      oRp.Run()

   End Sub
   ''' <summary>
   ''' Management user slot 3 layout.
   ''' </summary>
   Private Sub EditMnUser3Layout() Handles rpbMN_User3.ClickLayout

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.Form1099Report(cEnum.RpIdentifier.Rp1099MN_User3)
      oRp.ShowLayoutEditor(False)

   End Sub
   ''' <summary>
   ''' Management slot 3 setup.
   ''' </summary>
   Private Sub SetupMnUser3() Handles rpbMN_User3.ClickSetup

      Dim oSetup As New frmRxMN_Management_Setup_1099(cEnum.RpIdentifier.Rp1099MN_User3)
      Reports.AppState.Session.FormStack.Push(Me)
      If oSetup.ShowDialog = DialogResult.OK Then
         rpbMN_User3.ButtonText = Reports.ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.Rp1099MN_User3)
         Reports.AppState.MainForm.mnuRp1099MN_User3.Text = Reports.ReportPrinterBase.ResolveTitle(cEnum.RpIdentifier.Rp1099MN_User3, 0, "")
      End If

   End Sub
   ''' <summary>
   ''' Runs management slot 3.
   ''' </summary>
   Private Sub RunMnUser3() Handles rpbMN_User3.ClickRun

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.Form1099Report(cEnum.RpIdentifier.Rp1099MN_User3)
      oRp.Run()

   End Sub
   ''' <summary>
   ''' The DP group uses PayrollReport. The DepartmentOverview button maps to the identifier
   ''' Rp1099DP_Department, whose name differs from the button's.
   ''' </summary>
   Private Sub EditDpDepartmentOverviewLayout() Handles rpbDP_DepartmentOverview.ClickLayout

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.PayrollReport(cEnum.RpIdentifier.Rp1099DP_Department)
      oRp.ShowLayoutEditor(False)

   End Sub
   ''' <summary>
   ''' frmRxDP_Department_Setup_1099 serves the department, job code and user-slot DP buttons,
   ''' selected only by the identifier passed in.
   ''' </summary>
   Private Sub SetupDpDepartment() Handles rpbDP_DepartmentOverview.ClickSetup

      Dim oSetup As New frmRxDP_Department_Setup_1099(cEnum.RpIdentifier.Rp1099DP_Department)
      Reports.AppState.Session.FormStack.Push(Me)
      If oSetup.ShowDialog = DialogResult.OK Then
         rpbDP_DepartmentOverview.ButtonText = Reports.ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.Rp1099DP_Department)
         ' Updates mnuRp1099DP_Department, the menu counterpart of the DepartmentOverview button.
         Reports.AppState.MainForm.mnuRp1099DP_Department.Text = Reports.ReportPrinterBase.ResolveTitle(cEnum.RpIdentifier.Rp1099DP_Department, 0, "")
      End If

   End Sub
   ''' <summary>
   ''' Runs the department report through PayrollReport.RunReport.
   ''' </summary>
   Private Sub RunDpDepartmentOverview() Handles rpbDP_DepartmentOverview.ClickRun

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.PayrollReport(cEnum.RpIdentifier.Rp1099DP_Department)
      oRp.RunReport()

   End Sub
   ''' <summary>
   ''' The job code overview uses the same PayrollReport class, told apart by Rp1099DP_JobCode.
   ''' </summary>
   Private Sub EditDpJobCodeOverviewLayout() Handles rpbDP_JobCodeOverview.ClickLayout

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.PayrollReport(cEnum.RpIdentifier.Rp1099DP_JobCode)
      oRp.ShowLayoutEditor(False)

   End Sub
   ''' <summary>
   ''' Job code setup reuses the department setup form. Only OK refreshes the captions.
   ''' </summary>
   Private Sub SetupDpJobCode() Handles rpbDP_JobCodeOverview.ClickSetup

      Dim oSetup As New frmRxDP_Department_Setup_1099(cEnum.RpIdentifier.Rp1099DP_JobCode)
      Reports.AppState.Session.FormStack.Push(Me)
      If oSetup.ShowDialog = DialogResult.OK Then
         rpbDP_JobCodeOverview.ButtonText = Reports.ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.Rp1099DP_JobCode)
         Reports.AppState.MainForm.mnuRp1099DP_JobCode.Text = Reports.ReportPrinterBase.ResolveTitle(cEnum.RpIdentifier.Rp1099DP_JobCode, 0, "")
      End If

   End Sub
   ''' <summary>
   ''' Runs the job code overview.
   ''' </summary>
   Private Sub RunDpJobCodeOverview() Handles rpbDP_JobCodeOverview.ClickRun

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.PayrollReport(cEnum.RpIdentifier.Rp1099DP_JobCode)
      oRp.RunReport()

   End Sub
   ''' <summary>
   ''' DP user slot 0 layout, keyed by Rp1099DP_User0.
   ''' </summary>
   Private Sub EditDpUser0Layout() Handles rpbDP_User0.ClickLayout

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.PayrollReport(cEnum.RpIdentifier.Rp1099DP_User0)
      oRp.ShowLayoutEditor(False)

   End Sub
   ''' <summary>
   ''' DP slot 0 setup. On OK, it refreshes rpbDP_User0 and mnuRp1099DP_User0 without a suffix.
   ''' </summary>
   Private Sub SetupDpUser0() Handles rpbDP_User0.ClickSetup

      Dim oSetup As New frmRxDP_Department_Setup_1099(cEnum.RpIdentifier.Rp1099DP_User0)
      Reports.AppState.Session.FormStack.Push(Me)
      If oSetup.ShowDialog = DialogResult.OK Then
         rpbDP_User0.ButtonText = Reports.ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.Rp1099DP_User0)
         Reports.AppState.MainForm.mnuRp1099DP_User0.Text = Reports.ReportPrinterBase.ResolveTitle(cEnum.RpIdentifier.Rp1099DP_User0, 0, "")
      End If

   End Sub
   ''' <summary>
   ''' Runs DP slot 0.
   ''' </summary>
   Private Sub RunDpUser0() Handles rpbDP_User0.ClickRun

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.PayrollReport(cEnum.RpIdentifier.Rp1099DP_User0)
      oRp.RunReport()

   End Sub
   ''' <summary>
   ''' DP user slot 1 layout.
   ''' </summary>
   Private Sub EditDpUser1Layout() Handles rpbDP_User1.ClickLayout

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.PayrollReport(cEnum.RpIdentifier.Rp1099DP_User1)
      oRp.ShowLayoutEditor(False)

   End Sub
   ''' <summary>
   ''' DP slot 1 setup.
   ''' </summary>
   Private Sub SetupDpUser1() Handles rpbDP_User1.ClickSetup

      Dim oSetup As New frmRxDP_Department_Setup_1099(cEnum.RpIdentifier.Rp1099DP_User1)
      Reports.AppState.Session.FormStack.Push(Me)
      If oSetup.ShowDialog = DialogResult.OK Then
         rpbDP_User1.ButtonText = Reports.ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.Rp1099DP_User1)
         Reports.AppState.MainForm.mnuRp1099DP_User1.Text = Reports.ReportPrinterBase.ResolveTitle(cEnum.RpIdentifier.Rp1099DP_User1, 0, "")
      End If

   End Sub
   ''' <summary>
   ''' Runs DP slot 1.
   ''' </summary>
   Private Sub RunDpUser1() Handles rpbDP_User1.ClickRun

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.PayrollReport(cEnum.RpIdentifier.Rp1099DP_User1)
      oRp.RunReport()

   End Sub
   ''' <summary>
   ''' DP user slot 2 layout.
   ''' </summary>
   Private Sub EditDpUser2Layout() Handles rpbDP_User2.ClickLayout

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.PayrollReport(cEnum.RpIdentifier.Rp1099DP_User2)
      oRp.ShowLayoutEditor(False)

   End Sub
   ''' <summary>
   ''' DP slot 2 setup.
   ''' </summary>
   Private Sub SetupDpUser2() Handles rpbDP_User2.ClickSetup

      Dim oSetup As New frmRxDP_Department_Setup_1099(cEnum.RpIdentifier.Rp1099DP_User2)
      Reports.AppState.Session.FormStack.Push(Me)
      If oSetup.ShowDialog = DialogResult.OK Then
         rpbDP_User2.ButtonText = Reports.ReportPrinterBase.ResolveLabel(cEnum.RpIdentifier.Rp1099DP_User2)
         Reports.AppState.MainForm.mnuRp1099DP_User2.Text = Reports.ReportPrinterBase.ResolveTitle(cEnum.RpIdentifier.Rp1099DP_User2, 0, "")
      End If

   End Sub
   ''' <summary>
   ''' Runs DP slot 2.
   ''' </summary>
   Private Sub RunDpUser2() Handles rpbDP_User2.ClickRun

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.PayrollReport(cEnum.RpIdentifier.Rp1099DP_User2)
      oRp.RunReport()

   End Sub
   ''' <summary>
   ''' DP user slot 3 layout: a PayrollReport keyed by Rp1099DP_User3, opened after the usual stack
   ''' push.
   ''' </summary>
   Private Sub EditDpUser3Layout() Handles rpbDP_User3.ClickLayout

      Reports.AppState.Session.FormStack.Push(Me)
      Dim oRp As New Reports.PayrollReport(cEnum.RpIdentifier.Rp1099DP_User3)
      oRp.ShowLayoutEditor(False)

   End Sub


#End Region


End Class
End Namespace
