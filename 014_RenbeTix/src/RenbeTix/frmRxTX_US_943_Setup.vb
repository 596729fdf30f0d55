' Edits the stored print settings for report US_943 in a dialog: the load handler reads each saved
' value into the form's controls, and the OK handler writes them back under the same keys. The
' load and save handlers must agree on every key, literal value and fixed argument list. Two
' change handlers chain the three voucher check boxes so each one is usable only when the one
' before it is checked. OK and Cancel set DialogResult for the caller.
Imports RenbeTix.Support
Imports Reports

Namespace RenbeTix
Public Class frmRxTX_US_943_Setup

    Private Sub SetupForm(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Only the exact text "Semiweekly" selects that option. A missing or unrecognised value
        ' falls back to Monthly, so the literals here must match the ones Save writes.
        If ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.US_943, "Deposit Schedule", "Monthly") = "Semiweekly" Then
            rdoSemiweekly.Checked = True
        Else
            rdoMonthly.Checked = True
        End If

        If ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.US_943, "Overpayment Option", "Refund") = "Apply to Next Return" Then
            rdoNextReturn.Checked = True
        Else
            rdoRefund.Checked = True
        End If

        txtStateCode.Text = ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.US_943, "State Code", "")
        ' These values go through ReadSetting with fixed arguments, and Save passes the same
        ' arguments to WriteSetting.
        chkDifferentAddress.Checked = ReportPrinterBase.ReadSetting(cEnum.RpIdentifier.US_943, "**", 0, 5, "Different Address", False)
        chkNoFuture.Checked = ReportPrinterBase.ReadSetting(cEnum.RpIdentifier.US_943, "**", 0, 5, "No Future", False)

        Dim decAdjustment As Decimal
        Dim strAdjustment As String = ReportPrinterBase.ReadSetting(cEnum.RpIdentifier.US_943, "**", 0, 5, "Adjustment", "0")
        ' A non-numeric stored value leaves decAdjustment at zero, so the box shows "0.00". A
        ' stored "12.5" shows as "12.50".
        If IsNumeric(strAdjustment) Then
            decAdjustment = strAdjustment
        End If
        txtAdjustment.Text = Format(decAdjustment, "0.00")

        ' 1/1/1753 is used when no adjustment date has been saved.
        Dim datAdjustment As String = ReportPrinterBase.ReadSetting(cEnum.RpIdentifier.US_943, "**", 0, 5, "Adjustment Date", #1/1/1753#)
        dtpAdjustment.Value = datAdjustment

        chkIncludeDesignee.Checked = ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.US_943, "Print Designee", True)
        chkIncludePreparer.Checked = ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.US_943, "Print Preparer", True)
        ' If this assignment changes the check state, CheckedChanged fires and enables or disables
        ' the fill-in box. That in turn cascades to the balance box, so the enabled states match
        ' the loaded values.
        chkPrintVoucher.Checked = ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.US_943, "Include Voucher", False)
        chkVoucher_Fillin.Checked = ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.US_943, "Fill-in Voucher", False)
        chkVoucher_Balance.Checked = ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.US_943, "Balance on Voucher", False)
    End Sub

    Private Sub Save(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim strSchedule As String
        If rdoSemiweekly.Checked Then
            strSchedule = "Semiweekly"
        Else
            strSchedule = "Monthly"
        End If
        ReportPrinterBase.WriteDefaultSetting(cEnum.RpIdentifier.US_943, "Deposit Schedule", strSchedule)

        Dim strOverpayment As String
        If rdoNextReturn.Checked Then
            strOverpayment = "Apply to Next Return"
        Else
            strOverpayment = "Refund"
        End If
        ReportPrinterBase.WriteDefaultSetting(cEnum.RpIdentifier.US_943, "Overpayment Option", strOverpayment)

        ReportPrinterBase.WriteDefaultSetting(cEnum.RpIdentifier.US_943, "State Code", txtStateCode.Text)
        ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.US_943, "**", 0, 5, "Different Address", chkDifferentAddress.Checked)
        ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.US_943, "**", 0, 5, "No Future", chkNoFuture.Checked)
        ' The raw box text is stored unvalidated. On load, IsNumeric filters it, so bad text
        ' reloads as 0.00.
        ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.US_943, "**", 0, 5, "Adjustment", txtAdjustment.Text)
        ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.US_943, "**", 0, 5, "Adjustment Date", dtpAdjustment.Value)

        ReportPrinterBase.WriteDefaultSetting(cEnum.RpIdentifier.US_943, "Print Designee", chkIncludeDesignee.Checked)
        ReportPrinterBase.WriteDefaultSetting(cEnum.RpIdentifier.US_943, "Print Preparer", chkIncludePreparer.Checked)
        ReportPrinterBase.WriteDefaultSetting(cEnum.RpIdentifier.US_943, "Include Voucher", chkPrintVoucher.Checked)
        ReportPrinterBase.WriteDefaultSetting(cEnum.RpIdentifier.US_943, "Fill-in Voucher", chkVoucher_Fillin.Checked)
        ReportPrinterBase.WriteDefaultSetting(cEnum.RpIdentifier.US_943, "Balance on Voucher", chkVoucher_Balance.Checked)

        ' Setting DialogResult closes a modally shown form and reports OK. Cancel stores nothing.
        DialogResult = DialogResult.OK
    End Sub
    Private Sub Cancel(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        DialogResult = DialogResult.Cancel

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        ShowHelp()

    End Sub

    Private Sub frmSetup_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested

        ' Marking the event handled stops it from bubbling to parent controls, so the help topic
        ' opens once.
        hlpevent.Handled = True
        ShowHelp()

    End Sub

    Private Sub ShowHelp()

        cGen.ShowHelpTopic(AppState.MainForm, "RpTX_Form943_Setup")

    End Sub

    Private Sub chk943_V_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPrintVoucher.CheckedChanged

        chkVoucher_Fillin.Enabled = chkPrintVoucher.Checked

    End Sub

    ''' <summary>
    ''' This handles both EnabledChanged and CheckedChanged so the balance box follows either
    ''' change. For example, unchecking Include Voucher disables fill-in, which then disables
    ''' balance even while fill-in stays checked. Disabled boxes keep their check state, and Save
    ''' still writes it.
    ''' </summary>
    Private Sub chkVoucher_Fillin_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVoucher_Fillin.EnabledChanged, chkVoucher_Fillin.CheckedChanged
        If chkVoucher_Fillin.Enabled Then
            chkVoucher_Balance.Enabled = chkVoucher_Fillin.Checked
        Else
            chkVoucher_Balance.Enabled = False
        End If
    End Sub
End Class
End Namespace
