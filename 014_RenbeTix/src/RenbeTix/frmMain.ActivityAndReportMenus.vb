' Handles the main form's activity and report menu commands, sending each one to a form, a report
' object or a helper class. Every command handler except the five mo_Invoice event handlers first
' calls clsCMain.ClearAllForms() and does nothing more unless it returns True. Report commands
' build a Reports object, often passing a Support.cEnum.RpIdentifier that picks the variant. They
' then call that class's own entry method and keep no reference once the handler returns. Invoice
' commands work differently: the cInvoice instance is kept in the field mo_Invoice so that its
' Display, Print, Post, Email and Layout events reach the handlers here, and each of those hands
' the invoice id to a new Reports.InvoiceEmailSender.
Option Strict Off
Option Explicit On

Namespace RenbeTix
Partial Public Class frmMain
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Opens the labels form for the LbRc_Records identifier. It has no Handles clause, so it runs
	''' only where code attaches it with AddHandler or calls it directly, and that caller must keep
	''' the EventHandler signature.
	''' </summary>
	Public Sub mnuLabelsRc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    ' Nothing new is created until ClearAllForms reports True. A False result leaves the click
    ' with no visible effect, and every command below follows the same rule.
    If clsCMain.ClearAllForms() = True Then
      Dim f As New frmSpLabels(Support.cEnum.RpIdentifier.LbRc_Records)
      ' No MdiParent is assigned here, unlike the forms that are attached to Session.fPrimary
      ' further down.
      f.Show()
    End If
  End Sub

  ''' <summary>
  ''' Opens the same employee worksheet selector as mnuEmWorksheet_Click, with the same clear-first
  ''' check, and has no Handles clause.
  ''' </summary>
  Private Sub OpenEmWorksheetSelection(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    If clsCMain.ClearAllForms() = True Then
      Dim fTempForm As New frmEmWorksheetSel
      fTempForm.Show()
    End If
  End Sub

  ''' <summary>
  ''' Public and without a Handles clause, like mnuRcWorksheet_Click, so any menu wiring for it
  ''' lives outside this file.
  ''' </summary>
  Public Sub mnuEmWorksheet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    If clsCMain.ClearAllForms() = True Then
      Dim fTempForm As New frmEmWorksheetSel
      fTempForm.Show()
    End If
  End Sub

  Public Sub mnuRcWorksheet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    If clsCMain.ClearAllForms() = True Then
      ' Each click builds a new selector instance. Earlier instances are not looked up or reused
      ' here.
      Dim fTempForm As New frmRcWorksheetSel
      fTempForm.Show()
    End If
  End Sub

  ''' <summary>
  ''' Unlike the worksheet handlers, this one calls Show on the object returned by
  ''' frmDDSel.DefInstance instead of creating a form with New, so repeated clicks go through that
  ''' shared property.
  ''' </summary>
  Private Sub OpenDdSelection(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuActDD.Click
    If clsCMain.ClearAllForms() = True Then
      frmDDSel.DefInstance.Show()
    End If
  End Sub


  Private Sub OpenCkReconcile(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuActReconcile.Click
    If clsCMain.ClearAllForms() = True Then

      ' No form is created here. The reconcile object is built with False, SetAccount carries the
      ' flow on, and the local o_Rec goes out of scope when the handler returns.
      Dim o_Rec As New clsCkReconcile(False)
      o_Rec.SetAccount()

    End If
  End Sub


  Private Sub OpenPmtEftpsBatch(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuActEFTPS.Click
    If clsCMain.ClearAllForms() = True Then
      Dim f As New frmPmtEFTPSBatchProcess
      ' Setting MdiParent to Reports.AppState.Session.fPrimary makes the batch form an MDI child
      ' of the session's primary form rather than of Me.
      f.MdiParent = Reports.AppState.Session.fPrimary
      f.Show()
    End If
  End Sub

  Private Sub OpenValsanexManager(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuActVALSANEX.Click
    If clsCMain.ClearAllForms() = True Then
      ' Init is called on every click, always before CheckCurrentUserIsValid is read.
      cVALSANEX.Init()

      ' A False result ends the command at this point with no form and no message, even though
      ' ClearAllForms has already run.
      If cVALSANEX.CheckCurrentUserIsValid = True Then

        'See if the current user belongs to a company, otherwise perform a user login
        cVALSANEX.CurrentUser.IdCompany = cVALSANEX.Service.User_LogInPayroll_Company(Reports.AppState.Session.Co.GetSetting("Identification", "Remote GUID", ""))

        ' The company id returned by User_LogInPayroll_Company, looked up with the company's
        ' Identification / Remote GUID setting, picks the form. A result of 0 opens
        ' frmVALSANEX_AddCompanyWizard, and any other value, for example 17, opens
        ' frmVALSANEX_Manager.
        If cVALSANEX.CurrentUser.IdCompany = 0 Then
          Dim f As New frmVALSANEX_AddCompanyWizard
          f.MdiParent = Reports.AppState.Session.fPrimary
          f.Show()
        Else
          ' Each branch declares its own f inside its own If or Else block, so the name can
          ' repeat, and both branches parent their form to fPrimary.
          Dim f As New frmVALSANEX_Manager
          f.MdiParent = Reports.AppState.Session.fPrimary
          f.Show()
        End If

      End If

    End If
  End Sub

  Private Sub OpenRmMenu(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuActRemote.Click
    If clsCMain.ClearAllForms() = True Then

      ' Same order as the VALSANEX command: Init first, then the CurrentUserIsValid check reads
      ' the session.
      AppSession.Init()

      ' Same rule as the VALSANEX command: without a valid user nothing opens and no message is shown
      ' from here. The forms have already been cleared by then.
      If AppSession.CurrentUserIsValid = True Then

        ' The remote menu opens only for a valid user, as an MDI child of fPrimary.
        Dim f As New frmRmMenu
        f.MdiParent = Reports.AppState.Session.fPrimary
        f.Show()

      End If

    End If
  End Sub

  ''' <summary>
  ''' Unlike the report commands, the invoice object outlives this handler because it is stored in
  ''' the mo_Invoice field, whose events are bound by the Handles clauses below.
  ''' </summary>
  Private Sub OpenInvoiceSelection(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuActExternalInvoice.Click
    If clsCMain.ClearAllForms() = True Then
      ' Because mo_Invoice is bound with Handles, it is a WithEvents field. Assigning a new
      ' cInvoice moves every handler below to the new instance, and events from an earlier
      ' instance are no longer handled. The assignment comes before ShowSel, so the handlers are
      ' already attached when selection events are raised.
      mo_Invoice = New RenbeTix.Invoice.cInvoice(Reports.AppState.Session)
      mo_Invoice.ShowSel()
    End If
  End Sub

  ''' <summary>
  ''' Raised by the stored cInvoice with the chosen invoice id. This handler does not call
  ''' ClearAllForms. A new InvoiceEmailSender is built for every event, and PrepareAndRefresh does
  ''' the work.
  ''' </summary>
  Private Sub mo_Invoice_Display_Click(ByVal intIdInvoice As Integer) Handles mo_Invoice.Display_Click
    Dim oLew As New Reports.InvoiceEmailSender
    oLew.PrepareAndRefresh(intIdInvoice)

  End Sub

  ''' <summary>
  ''' Print differs from Display only in the sender method it calls: PrepareAndShow instead of
  ''' PrepareAndRefresh.
  ''' </summary>
  Private Sub mo_Invoice_Print_Click(ByVal intIdInvoice As Integer) Handles mo_Invoice.Print_Click
    Dim oLew As New Reports.InvoiceEmailSender
    oLew.PrepareAndShow(intIdInvoice)

  End Sub

  ''' <summary>
  ''' Post uses its own new sender with PrepareAndPost, so nothing carries over from an earlier
  ''' Display or Print of the same id in this class.
  ''' </summary>
  Private Sub mo_Invoice_Post_Click(ByVal intIdInvoice As Integer) Handles mo_Invoice.Post_Click
    Dim oLEw As New Reports.InvoiceEmailSender
    oLEw.PrepareAndPost(intIdInvoice)

  End Sub

  ''' <summary>
  ''' The email path calls SendInvoiceEmail directly with the id. This handler runs no Prepare step
  ''' before it.
  ''' </summary>
  Private Sub mo_Invoice_Email_Click(ByVal intIdInvoice As Integer) Handles mo_Invoice.Email_Click
    Dim oLew As New Reports.InvoiceEmailSender
    oLew.SendInvoiceEmail(intIdInvoice)

  End Sub

  ''' <summary>
  ''' The layout event carries no invoice id, and ShowLayoutEditor is always passed False from here.
  ''' </summary>
  Private Sub mo_Invoice_Layout_Click() Handles mo_Invoice.Layout_Click
    Dim oLew As New Reports.InvoiceEmailSender
    oLew.ShowLayoutEditor(False)

  End Sub


  ''' <summary>
  ''' Runs the regular pay date list with PayDateListReport. The 1099 pay date command uses a
  ''' different class, PayDateReport, with Generate.
  ''' </summary>
  Private Sub mnuRpPD_PayDates_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpPD_PayDates.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.PayDateListReport
      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' Totals for the regular payroll menu. The 1099 totals command has its own Form1099TotalsReport.
  ''' </summary>
  Private Sub mnuRpPD_Totals_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpPD_Totals.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.PayrollTotalsReport
      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' Runs DepositRequirementReport with RunReport. The 1099 deposit command uses
  ''' DepositRequirementReport2 with ShowReport instead.
  ''' </summary>
  Private Sub mnuRpPD_Deposit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpPD_Deposit.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.DepositRequirementReport
      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' One handler serves both the payroll and the 1099 general ledger items, so both run the same
  ''' GeneralLedgerReport. Giving them different behaviour means taking one item out of this Handles
  ''' list.
  ''' </summary>
  Private Sub mnuRpPD_GeneralLedger_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpPD_GeneralLedger.Click, _
                                                                                                                          mnuRp1099PD_GeneralLedger.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.GeneralLedgerReport
      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' Bound to both the 1099 and the payroll department ledger items, and runs GeneralLedgerReport2
  ''' for either one.
  ''' </summary>
  Private Sub mnuRp1099PD_GLDept_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099PD_GLDept.Click, _
                                                                                                                    mnuRpPD_GLDept.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.GeneralLedgerReport2
      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' PayrollReport2 is driven by its RpIdentifier: RpPD_Summary here, while the SM commands pass
  ''' their own identifiers to the same class. ConfirmAndRun is its entry call.
  ''' </summary>
  Private Sub mnuRpPD_Summary_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpPD_Summary.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.PayrollReport2(Support.cEnum.RpIdentifier.RpPD_Summary)
      ob.ConfirmAndRun()
    End If

  End Sub

  ''' <summary>
  ''' Started with Run, not RunReport. Each report class has its own entry method name, and callers
  ''' must use the matching one.
  ''' </summary>
  Private Sub mnuRpPD_Details_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpPD_Details.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.PayrollDetailsReport
      ob.Run()
    End If

  End Sub

  ''' <summary>
  ''' The records report takes no identifier, and nothing is set on it between construction and
  ''' RunReport.
  ''' </summary>
  Private Sub mnuRpPD_Records_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpPD_Records.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.PayrollRecordsReport

      ob.RunReport()
    End If
  End Sub

  ''' <summary>
  ''' The check register items on the payroll and 1099 menus share this handler, and both run
  ''' RegisterReport.
  ''' </summary>
  Private Sub mnuRpPD_CheckRegister_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpPD_CheckRegister.Click, _
                                                                                                                          mnuRp1099PD_CheckRegister.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.RegisterReport
      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' Runs PayDateOverviewReport through RunReport once the clear check passes.
  ''' </summary>
  Private Sub mnuRpPD_Overview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpPD_Overview.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.PayDateOverviewReport
      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' TaxStatusReport serves the tax, deduction and 1099 tax status commands. The identifier passed,
  ''' RpTX_Status here, is the only difference between them.
  ''' </summary>
  Private Sub mnuRpTX_Status_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpTX_Status.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.TaxStatusReport(Support.cEnum.RpIdentifier.RpTX_Status)
      ob.Run()
    End If

  End Sub

  ''' <summary>
  ''' LiabilityReport with RpTX_DetailsByDeposit. The same class serves the by-tax, by-deduction and
  ''' 1099 liability commands through other identifiers.
  ''' </summary>
  Private Sub mnuRpTX_LiabilityByDeposit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpTX_LiabilityByDeposit.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.LiabilityReport(Support.cEnum.RpIdentifier.RpTX_DetailsByDeposit)

      ob.RunReport()

    End If

  End Sub

  ''' <summary>
  ''' Same class as the by-deposit command, switched to RpTX_DetailsByTaxFiscal.
  ''' </summary>
  Private Sub mnuRpTX_LiabilityByTax_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpTX_LiabilityByTax.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.LiabilityReport(Support.cEnum.RpIdentifier.RpTX_DetailsByTaxFiscal)
      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' State reports open a selection form rather than running a report, and that form becomes an MDI
  ''' child of fPrimary.
  ''' </summary>
  Private Sub OpenTxStateSelection(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpTX_StateReports.Click

    If clsCMain.ClearAllForms() = True Then
      Dim f As New frmRpTX_StateSel
      f.MdiParent = Reports.AppState.Session.fPrimary
      f.Show()
    End If

  End Sub

  ''' <summary>
  ''' Local tax reports also start from a selection form, this one from the Reports namespace,
  ''' parented to fPrimary.
  ''' </summary>
  Private Sub mnuRpTX_LocalReports_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpTX_LocalReports.Click

    If clsCMain.ClearAllForms() = True Then
      Dim f As New Reports.LocalTaxReportSelectForm
      f.MdiParent = Reports.AppState.Session.fPrimary
      f.Show()
    End If

  End Sub

  ''' <summary>
  ''' The Form 940 report is started through RecalculateReport rather than a Run method.
  ''' </summary>
  Private Sub mnuRpTX_FUTA_940_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpTX_FUTA_940.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.Form940Report2

      ob.RecalculateReport()
    End If

  End Sub

  ''' <summary>
  ''' The FUTA wage list starts through RunWithPrompt.
  ''' </summary>
  Private Sub mnuRpTX_FUTA_WageList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpTX_FUTA_WageList.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.FutaWageListReport

      ob.RunWithPrompt()
    End If

  End Sub

  ''' <summary>
  ''' The FUTA exempt list has no identifier and runs with RunReport.
  ''' </summary>
  Private Sub mnuRpTX_FUTA_ExemptList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpTX_FUTA_ExemptList.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.FutaExemptReport

      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' Although this is bound to the Form 941 menu item, which federal form opens depends on the
  ''' company type read below.
  ''' </summary>
  Private Sub OpenFederalCompanyTypeReport(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpTX_Form941.Click

    If clsCMain.ClearAllForms() = True Then
      ' The Federal / Company Type setting, read from Reports.AppState.Company and converted with
      ' CInt, chooses the form: 1 gives Form943Report, 2 gives ScheduleHForm, 3 gives
      ' Form944Report, and every other value gives Form941Report2. For example, a company with no
      ' stored type reads the default 0 and falls to Case Else. A value CInt cannot convert raises
      ' an exception here, after the forms have been cleared.
      Select Case CInt(Reports.AppState.Company.GetSetting("Federal", "Company Type", 0))
        ' Each Case is its own block, so ob can be declared in each one with a different type.
        ' Note that the entry call also differs per class: Refresh, RunReport or ProcessReport.
        Case 1 : Dim ob As New Reports.Form943Report : ob.Refresh()
        Case 2 : Dim ob As New Reports.ScheduleHForm : ob.Refresh()
        Case 3 : Dim ob As New Reports.Form944Report : ob.RunReport()
        Case Else : Dim ob As New Reports.Form941Report2 : ob.ProcessReport()
      End Select

    End If

  End Sub

  ''' <summary>
  ''' W2FormController opens a selector through OpenW2Selector instead of producing output directly.
  ''' </summary>
  Private Sub mnuRpTX_FormW2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpTX_FormW2.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.W2FormController

      ob.OpenW2Selector()
    End If

  End Sub

  ''' <summary>
  ''' The W3 is produced by GenerateForm, with no selection step in this handler.
  ''' </summary>
  Private Sub mnuRpTX_FormW3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpTX_FormW3.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.W3Report

      ob.GenerateForm()
    End If

  End Sub

  ''' <summary>
  ''' Auxiliary tax reports start from frmRpTX_AuxSel, an MDI child of fPrimary.
  ''' </summary>
  Private Sub OpenTxAuxSelection(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpTX_AuxReports.Click

    If clsCMain.ClearAllForms() = True Then
      Dim f As New frmRpTX_AuxSel
      f.MdiParent = Reports.AppState.Session.fPrimary
      f.Show()
    End If

  End Sub

  ''' <summary>
  ''' The deduction status report reuses TaxStatusReport with RpDN_Status.
  ''' </summary>
  Private Sub mnuRpDN_Status_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpDN_Status.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.TaxStatusReport(Support.cEnum.RpIdentifier.RpDN_Status)
      ob.Run()
    End If

  End Sub

  ''' <summary>
  ''' Deduction liability by deposit uses LiabilityReport with RpDN_DetailsByDeposit.
  ''' </summary>
  Private Sub mnuRpDN_LiabilityByDeposit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpDN_LiabilityByDeposit.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.LiabilityReport(Support.cEnum.RpIdentifier.RpDN_DetailsByDeposit)
      ob.RunReport()

    End If

  End Sub

  ''' <summary>
  ''' Deduction liability by deduction uses the same class with RpDN_DetailsByDed.
  ''' </summary>
  Private Sub mnuRpDN_LiabilityByDeduction_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpDN_LiabilityByDeduction.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.LiabilityReport(Support.cEnum.RpIdentifier.RpDN_DetailsByDed)
      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' The retirement report takes no identifier and runs via RunReport.
  ''' </summary>
  Private Sub mnuRpDN_Retirement_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpDN_Retirement.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.RetirementReport

      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' The SM overview uses PayrollReport2 with RpSM_Overview and starts with ConfirmAndRun, like the
  ''' pay date summary.
  ''' </summary>
  Private Sub mnuRpSM_Overview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpSM_Overview.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.PayrollReport2(Support.cEnum.RpIdentifier.RpSM_Overview)

      ob.ConfirmAndRun()
    End If

  End Sub

  ''' <summary>
  ''' Same class and entry call as the overview, with RpSM_Income.
  ''' </summary>
  Private Sub mnuRpSM_Income_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpSM_Income.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.PayrollReport2(Support.cEnum.RpIdentifier.RpSM_Income)

      ob.ConfirmAndRun()
    End If

  End Sub

  ''' <summary>
  ''' Same pattern, with RpSM_TaxDed.
  ''' </summary>
  Private Sub mnuRpSM_TaxDed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpSM_TaxDed.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.PayrollReport2(Support.cEnum.RpIdentifier.RpSM_TaxDed)
      ob.ConfirmAndRun()
    End If

  End Sub

  ''' <summary>
  ''' User0 through User5 differ only in their RpSM_User identifier. A further user report would
  ''' need its own identifier, menu item and a handler of this shape.
  ''' </summary>
  Private Sub mnuRpSM_User0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpSM_User0.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.PayrollReport2(Support.cEnum.RpIdentifier.RpSM_User0)

      ob.ConfirmAndRun()
    End If

  End Sub

  ''' <summary>
  ''' RpSM_User1 variant of PayrollReport2.
  ''' </summary>
  Private Sub mnuRpSM_User1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpSM_User1.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.PayrollReport2(Support.cEnum.RpIdentifier.RpSM_User1)

      ob.ConfirmAndRun()
    End If

  End Sub

  ''' <summary>
  ''' RpSM_User2 variant of PayrollReport2.
  ''' </summary>
  Private Sub mnuRpSM_User2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpSM_User2.Click


    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.PayrollReport2(Support.cEnum.RpIdentifier.RpSM_User2)

      ob.ConfirmAndRun()
    End If

  End Sub

  ''' <summary>
  ''' RpSM_User3 variant of PayrollReport2.
  ''' </summary>
  Private Sub mnuRpSM_User3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpSM_User3.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.PayrollReport2(Support.cEnum.RpIdentifier.RpSM_User3)

      ob.ConfirmAndRun()
    End If

  End Sub

  ''' <summary>
  ''' RpSM_User4 variant of PayrollReport2.
  ''' </summary>
  Private Sub mnuRpSM_User4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpSM_User4.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.PayrollReport2(Support.cEnum.RpIdentifier.RpSM_User4)

      ob.ConfirmAndRun()
    End If

  End Sub

  ''' <summary>
  ''' RpSM_User5, the last of the six SM user variants.
  ''' </summary>
  Private Sub mnuRpSM_User5_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpSM_User5.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.PayrollReport2(Support.cEnum.RpIdentifier.RpSM_User5)

      ob.ConfirmAndRun()
    End If

  End Sub


  ''' <summary>
  ''' The by-employee summaries use a different class, PayrollReportForm, and start with Accept
  ''' rather than ConfirmAndRun.
  ''' </summary>
  Private Sub mnuRpSM_ByEmployee0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpSM_ByEmployee0.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.PayrollReportForm(Support.cEnum.RpIdentifier.RpSM_ByEmployee0)

      ob.Accept()
    End If


  End Sub

  ''' <summary>
  ''' RpSM_ByEmployee1 variant, with the same class and Accept call as ByEmployee0.
  ''' </summary>
  Private Sub mnuRpSM_ByEmployee1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpSM_ByEmployee1.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.PayrollReportForm(Support.cEnum.RpIdentifier.RpSM_ByEmployee1)

      ob.Accept()
    End If
  End Sub

  ''' <summary>
  ''' Each CM command uses ReportForm with its RpCM identifier and starts with RunReport. The 1099
  ''' CM commands reuse ReportForm with RpCM1099 identifiers.
  ''' </summary>
  Private Sub mnuRpCM_Overview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpCM_Overview.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.ReportForm(Support.cEnum.RpIdentifier.RpCM_Overview)

      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' RpCM_Income variant of ReportForm.
  ''' </summary>
  Private Sub mnuRpCM_Income_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpCM_Income.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.ReportForm(Support.cEnum.RpIdentifier.RpCM_Income)

      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' RpCM_TaxDed variant of ReportForm.
  ''' </summary>
  Private Sub mnuRpCM_TaxDed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpCM_TaxDed.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.ReportForm(Support.cEnum.RpIdentifier.RpCM_TaxDed)

      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' RpCM_User0 variant. User0 through User5 differ only in the identifier.
  ''' </summary>
  Private Sub mnuRpCM_User0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpCM_User0.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.ReportForm(Support.cEnum.RpIdentifier.RpCM_User0)

      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' RpCM_User1 variant of ReportForm.
  ''' </summary>
  Private Sub mnuRpCM_User1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpCM_User1.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.ReportForm(Support.cEnum.RpIdentifier.RpCM_User1)

      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' RpCM_User2 variant of ReportForm.
  ''' </summary>
  Private Sub mnuRpCM_User2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpCM_User2.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.ReportForm(Support.cEnum.RpIdentifier.RpCM_User2)

      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' RpCM_User3 variant of ReportForm.
  ''' </summary>
  Private Sub mnuRpCM_User3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpCM_User3.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.ReportForm(Support.cEnum.RpIdentifier.RpCM_User3)

      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' RpCM_User4 variant of ReportForm.
  ''' </summary>
  Private Sub mnuRpCM_User4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpCM_User4.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.ReportForm(Support.cEnum.RpIdentifier.RpCM_User4)

      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' RpCM_User5 variant of ReportForm.
  ''' </summary>
  Private Sub mnuRpCM_User5_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpCM_User5.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.ReportForm(Support.cEnum.RpIdentifier.RpCM_User5)

      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' The address list, birthday, last raise, user, new hire and terminated commands all build
  ''' EmployeeRosterReport. The identifier is the only input that differs between them.
  ''' </summary>
  Private Sub mnuRpMN_AddressList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpMN_AddressList.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.EmployeeRosterReport(Support.cEnum.RpIdentifier.RpMN_AddressList)

      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' Roster report with RpMN_BirthdayList.
  ''' </summary>
  Private Sub mnuRpMN_BirthdayList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpMN_BirthdayList.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.EmployeeRosterReport(Support.cEnum.RpIdentifier.RpMN_BirthdayList)

      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' Roster report with RpMN_LastRaise.
  ''' </summary>
  Private Sub mnuRpMN_LastRaise_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpMN_LastRaise.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.EmployeeRosterReport(Support.cEnum.RpIdentifier.RpMN_LastRaise)

      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' Roster report with RpMN_User0. The user variants run from 0 to 5.
  ''' </summary>
  Private Sub mnuRpMN_User0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpMN_User0.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.EmployeeRosterReport(Support.cEnum.RpIdentifier.RpMN_User0)

      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' Roster report with RpMN_User1.
  ''' </summary>
  Private Sub mnuRpMN_User1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpMN_User1.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.EmployeeRosterReport(Support.cEnum.RpIdentifier.RpMN_User1)

      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' Roster report with RpMN_User2.
  ''' </summary>
  Private Sub mnuRpMN_User2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpMN_User2.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.EmployeeRosterReport(Support.cEnum.RpIdentifier.RpMN_User2)

      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' Roster report with RpMN_User3.
  ''' </summary>
  Private Sub mnuRpMN_User3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpMN_User3.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.EmployeeRosterReport(Support.cEnum.RpIdentifier.RpMN_User3)

      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' Roster report with RpMN_User4.
  ''' </summary>
  Private Sub mnuRpMN_User4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpMN_User4.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.EmployeeRosterReport(Support.cEnum.RpIdentifier.RpMN_User4)

      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' Roster report with RpMN_User5.
  ''' </summary>
  Private Sub mnuRpMN_User5_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpMN_User5.Click

    If clsCMain.ClearAllForms() = True Then

      Dim ob As New Reports.EmployeeRosterReport(Support.cEnum.RpIdentifier.RpMN_User5)

      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' The education report is a class of its own outside the roster family, and it starts with Run.
  ''' </summary>
  Private Sub mnuRpMN_Education_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpMN_Education.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.EducationTrainingReport

      ob.Run()
    End If

  End Sub

  ''' <summary>
  ''' The new hire list is the roster report run with RpMN_AddressListNewHire, an identifier
  ''' separate from the plain address list.
  ''' </summary>
  Private Sub mnuRpMN_NewHire_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpMN_NewHire.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.EmployeeRosterReport(Support.cEnum.RpIdentifier.RpMN_AddressListNewHire)

      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' Runs RpMN_Terminated for mnuRpMN_Terminated. mnuRpMN_User5 is handled by mnuRpMN_User5_Click.
  ''' </summary>
  Private Sub mnuRpMN_Terminated_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpMN_Terminated.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.EmployeeRosterReport(Support.cEnum.RpIdentifier.RpMN_Terminated)

      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' Department and job code commands use PayrollReport, not PayrollReport2. The 1099 department
  ''' commands reuse this class with RpDP1099 identifiers.
  ''' </summary>
  Private Sub mnuRpDP_Department_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpDP_Department.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.PayrollReport(Support.cEnum.RpIdentifier.RpDP_Department)

      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' PayrollReport with RpDP_JobCode.
  ''' </summary>
  Private Sub mnuRpDP_JobCode_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpDP_JobCode.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.PayrollReport(Support.cEnum.RpIdentifier.RpDP_JobCode)

      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' PayrollReport with RpDP_User0. The user variants run from 0 to 5.
  ''' </summary>
  Private Sub mnuRpDP_User0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpDP_User0.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.PayrollReport(Support.cEnum.RpIdentifier.RpDP_User0)

      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' PayrollReport with RpDP_User1.
  ''' </summary>
  Private Sub mnuRpDP_User1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpDP_User1.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.PayrollReport(Support.cEnum.RpIdentifier.RpDP_User1)

      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' PayrollReport with RpDP_User2.
  ''' </summary>
  Private Sub mnuRpDP_User2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpDP_User2.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.PayrollReport(Support.cEnum.RpIdentifier.RpDP_User2)

      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' PayrollReport with RpDP_User3.
  ''' </summary>
  Private Sub mnuRpDP_User3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpDP_User3.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.PayrollReport(Support.cEnum.RpIdentifier.RpDP_User3)

      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' PayrollReport with RpDP_User4.
  ''' </summary>
  Private Sub mnuRpDP_User4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpDP_User4.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.PayrollReport(Support.cEnum.RpIdentifier.RpDP_User4)

      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' PayrollReport with RpDP_User5.
  ''' </summary>
  Private Sub mnuRpDP_User5_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpDP_User5.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.PayrollReport(Support.cEnum.RpIdentifier.RpDP_User5)

      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' Supplemental0 and Supplemental1 are further PayrollReport identifiers in the same DP family.
  ''' </summary>
  Private Sub mnuRpDP_Supplemental0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpDP_Supplemental0.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.PayrollReport(Support.cEnum.RpIdentifier.RpDP_Supplemental0)

      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' PayrollReport with RpDP_Supplemental1.
  ''' </summary>
  Private Sub mnuRpDP_Supplemental1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpDP_Supplemental1.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.PayrollReport(Support.cEnum.RpIdentifier.RpDP_Supplemental1)

      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' The leave summary opens the frmRxLV_SummarySel selection form under fPrimary instead of
  ''' running a report.
  ''' </summary>
  Private Sub OpenSummarySelection(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpLV_Summary.Click

    If clsCMain.ClearAllForms() = True Then
      Dim f As New frmRxLV_SummarySel
      f.MdiParent = Reports.AppState.Session.fPrimary
      f.Show()
    End If

  End Sub

  ''' <summary>
  ''' Leave balances run through LeaveBalancesReport.RunReport.
  ''' </summary>
  Private Sub mnuRpLV_Balances_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpLV_Balances.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.LeaveBalancesReport

      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' Leave details start through RefreshReport.
  ''' </summary>
  Private Sub mnuRpLV_Details_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpLV_Details.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.LeaveDetailsReport

      ob.RefreshReport()
    End If

  End Sub

  ''' <summary>
  ''' The timesheet date list starts through Generate.
  ''' </summary>
  Private Sub mnuRpTM_Dates_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpTM_Dates.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.TimesheetDateListReport

      ob.Generate()
    End If

  End Sub

  ''' <summary>
  ''' The daily timesheet report starts through Run.
  ''' </summary>
  Private Sub mnuRpTM_Daily_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpTM_Daily.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.TimesheetDailyReport

      ob.Run()
    End If

  End Sub

  ''' <summary>
  ''' Timesheets by employee use TimesheetDetailReport with RunReport.
  ''' </summary>
  Private Sub mnuRpTM_ByEmployee_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpTM_ByEmployee.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.TimesheetDetailReport

      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' The timesheet summary starts through Execute.
  ''' </summary>
  Private Sub mnuRpTM_Summary_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpTM_Summary.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.TimesheetSummaryReport

      ob.Execute()
    End If

  End Sub

  ''' <summary>
  ''' This is the only report command here that checks permission itself, through
  ''' ReportPrinterBase.CheckIdentifier with RpTM_Certified.
  ''' </summary>
  Private Sub OpenCertifiedProjectSelection(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpTM_Certified.Click

    If clsCMain.ClearAllForms() = True Then
      ' A True result opens the project selection form under fPrimary. A False result shows an
      ' exclamation message box, and by then the forms have already been cleared.
      If Reports.ReportPrinterBase.CheckIdentifier(Support.cEnum.RpIdentifier.RpTM_Certified) = True Then
        Dim f As New frmRxTM_Certified_ProjSel
        f.MdiParent = Reports.AppState.Session.fPrimary
        f.Show()
      Else
        MessageBox.Show("You do not have permission to view this report", "No Permission", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      End If
    End If

  End Sub

  ''' <summary>
  ''' The company list takes no identifier and runs with RunReport.
  ''' </summary>
  Private Sub mnuRpOT_CoList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpOT_CoList.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.CompanyListReport

      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' NotesReport serves both company and employee notes, chosen by RpOT_CoNotes or RpOT_EmNotes,
  ''' and starts with Refresh.
  ''' </summary>
  Private Sub mnuRpOT_CoNotes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpOT_CoNotes.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.NotesReport(Support.cEnum.RpIdentifier.RpOT_CoNotes)

      ob.Refresh()
    End If

  End Sub

  ''' <summary>
  ''' The company address report runs with RunReport.
  ''' </summary>
  Private Sub mnuRpOT_CoAddress_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpOT_CoAddress.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.CompanyAddressReport

      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' The employee setup report starts through ProcessEntry.
  ''' </summary>
  Private Sub mnuRpOT_EmSetup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpOT_EmSetup.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.EmployeeSetupReport

      ob.ProcessEntry()

    End If

  End Sub

  ''' <summary>
  ''' NotesReport with RpOT_EmNotes.
  ''' </summary>
  Private Sub mnuRpOT_EmNotes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpOT_EmNotes.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.NotesReport(Support.cEnum.RpIdentifier.RpOT_EmNotes)

      ob.Refresh()
    End If

  End Sub

  ''' <summary>
  ''' The abbreviation list starts through GenerateReport.
  ''' </summary>
  Private Sub mnuRpOT_Abbreviations_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpOT_Abbreviations.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.AbbreviationReport

      ob.GenerateReport()
    End If

  End Sub

  ''' <summary>
  ''' Guarded like the remote menu command: AppSession.Init runs, then CurrentUserIsValid. An
  ''' invalid user ends the click with no report and no message.
  ''' </summary>
  Private Sub mnuRpOT_RemoteBilling_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpOT_RemoteBilling.Click

    If clsCMain.ClearAllForms() = True Then
      AppSession.Init()

      If AppSession.CurrentUserIsValid = True Then

        Dim ob As New Reports.RemoteBillingReport

        ob.RunReport()
      End If

    End If

  End Sub

  ''' <summary>
  ''' MdiParent is Me here, while most other forms in this file use Session.fPrimary. The two give
  ''' the same parent only when fPrimary refers to this form.
  ''' </summary>
  Private Sub OpenCnSelection(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpConsolidated.Click

    If clsCMain.ClearAllForms() = True Then
      Dim f As New ConsolidatedReportSelector
      f.MdiParent = Me
      f.Show()
    End If

  End Sub

  ''' <summary>
  ''' Also parented to Me, like the consolidated selector.
  ''' </summary>
  Private Sub OpenStackSetSelection(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRpStackSets.Click
    If clsCMain.ClearAllForms() = True Then
      Dim f As New frmRpStackSetSel
      f.MdiParent = Me
      f.Show()
    End If
  End Sub

#Region "1099"

  ''' <summary>
  ''' 1099 pay dates use PayDateReport.Generate, not the PayDateListReport used by the regular menu.
  ''' </summary>
  Private Sub mnuRp1099PD_PayDates_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099PD_PayDates.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.PayDateReport
      ob.Generate()
    End If

  End Sub

  ''' <summary>
  ''' 1099 totals start with Execute on Form1099TotalsReport.
  ''' </summary>
  Private Sub mnuRp1099PD_Totals_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099PD_Totals.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.Form1099TotalsReport
      ob.Execute()
    End If

  End Sub

  ''' <summary>
  ''' 1099 deposit requirements use DepositRequirementReport2 and ShowReport.
  ''' </summary>
  Private Sub mnuRp1099PD_Deposit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099PD_Deposit.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.DepositRequirementReport2
      ob.ShowReport()
    End If

  End Sub


  ''' <summary>
  ''' The 1099 summary uses ReportForm2 with RpPD1099_Summary, where the regular summary uses
  ''' PayrollReport2.
  ''' </summary>
  Private Sub mnuRp1099PD_Summary_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099PD_Summary.Click

    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.ReportForm2(Support.cEnum.RpIdentifier.RpPD1099_Summary)
      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' 1099 details start with Execute.
  ''' </summary>
  Private Sub mnuRp1099PD_Details_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099PD_Details.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.Form1099DetailsReport
      ob.Execute()
    End If

  End Sub

  ''' <summary>
  ''' 1099 records run with RunReport.
  ''' </summary>
  Private Sub mnuRp1099PD_Records_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099PD_Records.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.Form1099RecordsReport
      ob.RunReport()
    End If
  End Sub

  ''' <summary>
  ''' TaxStatusReport again, with RpTX1099_Status.
  ''' </summary>
  Private Sub mnuRp1099TX_Status_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099TX_Status.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.TaxStatusReport(Support.cEnum.RpIdentifier.RpTX1099_Status)
      ob.Run()
    End If

  End Sub

  ''' <summary>
  ''' LiabilityReport with RpTX1099_DetailsByDeposit.
  ''' </summary>
  Private Sub mnuRp1099TX_LiabilityByDeposit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099TX_LiabilityByDeposit.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.LiabilityReport(Support.cEnum.RpIdentifier.RpTX1099_DetailsByDeposit)
      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' LiabilityReport with RpTX1099_DetailsByTaxFiscal.
  ''' </summary>
  Private Sub mnuRp1099TX_LiabilityByTax_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099TX_LiabilityByTax.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.LiabilityReport(Support.cEnum.RpIdentifier.RpTX1099_DetailsByTaxFiscal)
      ob.RunReport()
    End If

  End Sub

  ''' <summary>
  ''' Form 945 starts through BuildReport.
  ''' </summary>
  Private Sub mnuRp1099TX_Form945_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099TX_Form945.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.Form945Report
      ob.BuildReport()
    End If

  End Sub

  ''' <summary>
  ''' Form 1096 runs with RunReport.
  ''' </summary>
  Private Sub mnuRp1099TX_Form1096_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099TX_Form1096.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.Form1096Report

      ob.RunReport()
    End If
  End Sub

  ''' <summary>
  ''' The 1099 MISC, DIV, INT and R commands all build TaxFormsReport with their own identifier and
  ''' open its selector with ShowSelector.
  ''' </summary>
  Private Sub mnuRp1099TX_Form1099MISC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099TX_Form1099MISC.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.TaxFormsReport(Support.cEnum.RpIdentifier.RpTX1099_Form1099MISC)

      ob.ShowSelector()
    End If
  End Sub

  ''' <summary>
  ''' TaxFormsReport with RpTX1099_Form1099DIV.
  ''' </summary>
  Private Sub mnuRp1099TX_Form1099DIV_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099TX_Form1099DIV.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.TaxFormsReport(Support.cEnum.RpIdentifier.RpTX1099_Form1099DIV)

      ob.ShowSelector()
    End If
  End Sub

  ''' <summary>
  ''' TaxFormsReport with RpTX1099_Form1099INT.
  ''' </summary>
  Private Sub mnuRp1099TX_Form1099INT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099TX_Form1099INT.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.TaxFormsReport(Support.cEnum.RpIdentifier.RpTX1099_Form1099INT)

      ob.ShowSelector()
    End If
  End Sub

  ''' <summary>
  ''' TaxFormsReport with RpTX1099_Form1099R.
  ''' </summary>
  Private Sub mnuRp1099TX_Form1099R_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099TX_Form1099R.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.TaxFormsReport(Support.cEnum.RpIdentifier.RpTX1099_Form1099R)

      ob.ShowSelector()
    End If
  End Sub

  ''' <summary>
  ''' The 1099 SM commands use ReportForm2 with RpSM1099 identifiers. This menu has four user
  ''' variants, 0 to 3, not six.
  ''' </summary>
  Private Sub mnuRp1099SM_Overview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099SM_Overview.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.ReportForm2(Support.cEnum.RpIdentifier.RpSM1099_Overview)
      ob.RunReport()
    End If
  End Sub

  ''' <summary>
  ''' ReportForm2 with RpSM1099_User0.
  ''' </summary>
  Private Sub mnuRp1099SM_User0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099SM_User0.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.ReportForm2(Support.cEnum.RpIdentifier.RpSM1099_User0)
      ob.RunReport()
    End If
  End Sub

  ''' <summary>
  ''' ReportForm2 with RpSM1099_User1.
  ''' </summary>
  Private Sub mnuRp1099SM_User1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099SM_User1.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.ReportForm2(Support.cEnum.RpIdentifier.RpSM1099_User1)
      ob.RunReport()
    End If
  End Sub

  ''' <summary>
  ''' ReportForm2 with RpSM1099_User2.
  ''' </summary>
  Private Sub mnuRp1099SM_User2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099SM_User2.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.ReportForm2(Support.cEnum.RpIdentifier.RpSM1099_User2)
      ob.RunReport()
    End If
  End Sub

  ''' <summary>
  ''' ReportForm2 with RpSM1099_User3.
  ''' </summary>
  Private Sub mnuRp1099SM_User3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099SM_User3.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.ReportForm2(Support.cEnum.RpIdentifier.RpSM1099_User3)
      ob.RunReport()
    End If
  End Sub

  ''' <summary>
  ''' By-recipient commands use ReportController and start with Proceed.
  ''' </summary>
  Private Sub mnuRp1099SM_ByRecipient0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099SM_ByRecipient0.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.ReportController(Support.cEnum.RpIdentifier.RpSM1099_ByRecipient0)
      ob.Proceed()
    End If
  End Sub

  ''' <summary>
  ''' ReportController with RpSM1099_ByRecipient1.
  ''' </summary>
  Private Sub mnuRp1099SM_ByRecipient1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099SM_ByRecipient1.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.ReportController(Support.cEnum.RpIdentifier.RpSM1099_ByRecipient1)
      ob.Proceed()
    End If
  End Sub

  ''' <summary>
  ''' The 1099 CM commands use the same ReportForm class as the regular CM commands, with RpCM1099
  ''' identifiers.
  ''' </summary>
  Private Sub mnuRp1099CM_Overview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099CM_Overview.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.ReportForm(Support.cEnum.RpIdentifier.RpCM1099_Overview)
      ob.RunReport()
    End If
  End Sub

  ''' <summary>
  ''' ReportForm with RpCM1099_User0.
  ''' </summary>
  Private Sub mnuRp1099CM_User0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099CM_User0.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.ReportForm(Support.cEnum.RpIdentifier.RpCM1099_User0)
      ob.RunReport()
    End If
  End Sub

  ''' <summary>
  ''' ReportForm with RpCM1099_User1.
  ''' </summary>
  Private Sub mnuRp1099CM_User1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099CM_User1.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.ReportForm(Support.cEnum.RpIdentifier.RpCM1099_User1)
      ob.RunReport()
    End If
  End Sub

  ''' <summary>
  ''' ReportForm with RpCM1099_User2.
  ''' </summary>
  Private Sub mnuRp1099CM_User2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099CM_User2.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.ReportForm(Support.cEnum.RpIdentifier.RpCM1099_User2)
      ob.RunReport()
    End If
  End Sub

  ''' <summary>
  ''' ReportForm with RpCM1099_User3.
  ''' </summary>
  Private Sub mnuRp1099CM_User3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099CM_User3.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.ReportForm(Support.cEnum.RpIdentifier.RpCM1099_User3)
      ob.RunReport()
    End If
  End Sub

  ''' <summary>
  ''' The 1099 MN commands use Form1099Report with Run, where the regular MN commands use
  ''' EmployeeRosterReport.
  ''' </summary>
  Private Sub mnuRp1099MN_AddressList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099MN_AddressList.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.Form1099Report(Support.cEnum.RpIdentifier.RpMN1099_AddressList)
      ob.Run()
    End If
  End Sub

  ''' <summary>
  ''' Form1099Report with RpMN1099_BirthdayList.
  ''' </summary>
  Private Sub mnuRp1099MN_BirthdayList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099MN_BirthdayList.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.Form1099Report(Support.cEnum.RpIdentifier.RpMN1099_BirthdayList)
      ob.Run()
    End If
  End Sub

  ''' <summary>
  ''' Form1099Report with RpMN1099_User0.
  ''' </summary>
  Private Sub mnuRp1099MN_User0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099MN_User0.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.Form1099Report(Support.cEnum.RpIdentifier.RpMN1099_User0)
      ob.Run()
    End If
  End Sub

  ''' <summary>
  ''' Form1099Report with RpMN1099_User1.
  ''' </summary>
  Private Sub mnuRp1099MN_User1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099MN_User1.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.Form1099Report(Support.cEnum.RpIdentifier.RpMN1099_User1)
      ob.Run()
    End If
  End Sub

  ''' <summary>
  ''' Form1099Report with RpMN1099_User2.
  ''' </summary>
  Private Sub mnuRp1099MN_User2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099MN_User2.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.Form1099Report(Support.cEnum.RpIdentifier.RpMN1099_User2)
      ob.Run()
    End If
  End Sub

  ''' <summary>
  ''' Form1099Report with RpMN1099_User3.
  ''' </summary>
  Private Sub mnuRp1099MN_User3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099MN_User3.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.Form1099Report(Support.cEnum.RpIdentifier.RpMN1099_User3)
      ob.Run()
    End If
  End Sub

  ''' <summary>
  ''' Form1099Report with RpMN1099_Terminated.
  ''' </summary>
  Private Sub mnuRp1099MN_Terminated_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099MN_Terminated.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.Form1099Report(Support.cEnum.RpIdentifier.RpMN1099_Terminated)
      ob.Run()
    End If
  End Sub

  ''' <summary>
  ''' The 1099 department commands reuse PayrollReport with RpDP1099 identifiers and RunReport.
  ''' </summary>
  Private Sub mnuRp1099DP_Department_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099DP_Department.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.PayrollReport(Support.cEnum.RpIdentifier.RpDP1099_Department)
      ob.RunReport()
    End If
  End Sub

  ''' <summary>
  ''' PayrollReport with RpDP1099_JobCode.
  ''' </summary>
  Private Sub mnuRp1099DP_JobCode_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099DP_JobCode.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.PayrollReport(Support.cEnum.RpIdentifier.RpDP1099_JobCode)
      ob.RunReport()
    End If
  End Sub

  ''' <summary>
  ''' PayrollReport with RpDP1099_User0.
  ''' </summary>
  Private Sub mnuRp1099DP_User0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099DP_User0.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.PayrollReport(Support.cEnum.RpIdentifier.RpDP1099_User0)
      ob.RunReport()
    End If
  End Sub

  ''' <summary>
  ''' PayrollReport with RpDP1099_User1, the last command in the 1099 region.
  ''' </summary>
  Private Sub mnuRp1099DP_User1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuRp1099DP_User1.Click
    If clsCMain.ClearAllForms() = True Then
      Dim ob As New Reports.PayrollReport(Support.cEnum.RpIdentifier.RpDP1099_User1)
      ob.RunReport()
    End If
  End Sub

#End Region


End Class
End Namespace
