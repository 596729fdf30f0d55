' A setup dialog that loads saved 940 print options into its check boxes and radio buttons when
' shown, and writes them back only when OK is pressed. Each option is read and written through
' ReportPrinterBase's default-setting store under RpIdentifier.RxTX_Form940 and a text key, so a
' key used on load must match the key used on save. Cancel closes the dialog without writing
' anything. The three voucher check boxes form an enable chain: Fill-in follows Print Voucher, and
' Balance follows Fill-in.
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Namespace RenbeTix
Public Class frmRxTX_US_940_Setup

#Region "Form Events"

    Private Sub frmRxTX_US_940_Setup_Load(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles MyBase.Load

        ' CBool turns the stored text back into a Boolean; btnOK_Click writes it with
        ' Boolean.ToString, giving "True" or "False". Stored text that CBool cannot convert raises
        ' InvalidCastException here.
        chkUseAdjustment.Checked = CBool( _
            Reports.ReportPrinterBase.ReadDefaultSetting(RpIdentifier.RxTX_Form940, "Use Adjustment", _
            True))
        chkPrintWorksheet.Checked = CBool( _
            Reports.ReportPrinterBase.ReadDefaultSetting(RpIdentifier.RxTX_Form940, "Include Worksheet", _
            True))
        ' Any stored value other than exactly "Apply to Next Return" selects Refund. A missing
        ' setting also selects Refund, through the "Refund" default.
        If Reports.ReportPrinterBase.ReadDefaultSetting(RpIdentifier.RxTX_Form940, _
                "Overpayment Option", "Refund") = "Apply to Next Return" _
                Then
            rdoNextReturn.Checked = True
        Else
            rdoRefund.Checked = True
        End If

        ' The four type flags default to False when nothing has been saved yet.
        chkTypeAmended.Checked = CBool( _
            Reports.ReportPrinterBase.ReadDefaultSetting(RpIdentifier.RxTX_Form940, "Type Amended", False))
        chkTypeSuccessor.Checked = CBool( _
            Reports.ReportPrinterBase.ReadDefaultSetting(RpIdentifier.RxTX_Form940, "Type Successor", False))
        chkTypeNoPayments.Checked = CBool( _
            Reports.ReportPrinterBase.ReadDefaultSetting(RpIdentifier.RxTX_Form940, "Type No Payments", False))
        chkTypeFinal.Checked = CBool( _
            Reports.ReportPrinterBase.ReadDefaultSetting(RpIdentifier.RxTX_Form940, "Type Final", False))

        chkExemptFringe.Checked = CBool( _
            Reports.ReportPrinterBase.ReadDefaultSetting(RpIdentifier.RxTX_Form940, "Exempt Fringe Benefits", _
            False))
        chkExemptLifeInsurance.Checked = CBool( _
            Reports.ReportPrinterBase.ReadDefaultSetting(RpIdentifier.RxTX_Form940, "Exempt Life Insurance", _
            False))
        chkExemptRetirement.Checked = CBool( _
            Reports.ReportPrinterBase.ReadDefaultSetting(RpIdentifier.RxTX_Form940, "Exempt Retirement", _
            False))
        chkExemptDependent.Checked = CBool( _
            Reports.ReportPrinterBase.ReadDefaultSetting(RpIdentifier.RxTX_Form940, "Exempt Dependent Care", _
            False))
        ' Unlike the other exempt flags, Exempt Other defaults to True.
        chkExemptOther.Checked = CBool( _
            Reports.ReportPrinterBase.ReadDefaultSetting(RpIdentifier.RxTX_Form940, "Exempt Other", True))

        chkIncludeDesignee.Checked = CBool( _
            Reports.ReportPrinterBase.ReadDefaultSetting(RpIdentifier.RxTX_Form940, "Print Designee", True))
        chkIncludePreparer.Checked = CBool( _
            Reports.ReportPrinterBase.ReadDefaultSetting(RpIdentifier.RxTX_Form940, "Print Preparer", True))

        ' Print Voucher is assigned before Fill-in and Balance. When an assignment changes a box's
        ' Checked value, the CheckedChanged handlers below adjust the voucher boxes' Enabled
        ' state.
        chkPrintVoucher.Checked = CBool( _
            Reports.ReportPrinterBase.ReadDefaultSetting(RpIdentifier.RxTX_Form940, "Include Voucher", _
            False))
        chkVoucher_Fillin.Checked = CBool( _
            Reports.ReportPrinterBase.ReadDefaultSetting(RpIdentifier.RxTX_Form940, "Fill-in Voucher", False))
        chkVoucher_Balance.Checked = CBool( _
            Reports.ReportPrinterBase.ReadDefaultSetting(RpIdentifier.RxTX_Form940, "Balance on Voucher", _
            False))
    End Sub

    ''' <summary>
    ''' Saves every option under the same keys the Load handler reads. Disabled voucher boxes are
    ''' still saved with their current Checked value.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles btnOK.Click

        Reports.ReportPrinterBase.WriteDefaultSetting(RpIdentifier.RxTX_Form940, "Use Adjustment", _
            chkUseAdjustment.Checked.ToString)
        Reports.ReportPrinterBase.WriteDefaultSetting(RpIdentifier.RxTX_Form940, "Include Worksheet", _
            chkPrintWorksheet.Checked.ToString)
        ' Maps the radio pair to the same literal the Load handler compares against, so a saved
        ' "Apply to Next Return" reselects rdoNextReturn on the next load.
        Dim wsSetting As String 'setting to save
        If rdoNextReturn.Checked Then
            wsSetting = "Apply to Next Return"
        Else
            wsSetting = "Refund"
        End If
        Reports.ReportPrinterBase.WriteDefaultSetting(RpIdentifier.RxTX_Form940, "Overpayment Option", _
            wsSetting)

        Reports.ReportPrinterBase.WriteDefaultSetting(RpIdentifier.RxTX_Form940, "Type Amended", _
            chkTypeAmended.Checked.ToString)
        Reports.ReportPrinterBase.WriteDefaultSetting(RpIdentifier.RxTX_Form940, "Type Successor", _
            chkTypeSuccessor.Checked.ToString)
        Reports.ReportPrinterBase.WriteDefaultSetting(RpIdentifier.RxTX_Form940, "Type No Payments", _
            chkTypeNoPayments.Checked.ToString)
        Reports.ReportPrinterBase.WriteDefaultSetting(RpIdentifier.RxTX_Form940, "Type Final", _
            chkTypeFinal.Checked.ToString)

        Reports.ReportPrinterBase.WriteDefaultSetting(RpIdentifier.RxTX_Form940, "Exempt Fringe Benefits", _
            chkExemptFringe.Checked.ToString)
        Reports.ReportPrinterBase.WriteDefaultSetting(RpIdentifier.RxTX_Form940, "Exempt Life Insurance", _
            chkExemptLifeInsurance.Checked.ToString)
        Reports.ReportPrinterBase.WriteDefaultSetting(RpIdentifier.RxTX_Form940, "Exempt Retirement", _
            chkExemptRetirement.Checked.ToString)
        Reports.ReportPrinterBase.WriteDefaultSetting(RpIdentifier.RxTX_Form940, "Exempt Dependent Care", _
            chkExemptDependent.Checked.ToString)
        Reports.ReportPrinterBase.WriteDefaultSetting(RpIdentifier.RxTX_Form940, "Exempt Other", _
            chkExemptOther.Checked.ToString)

        Reports.ReportPrinterBase.WriteDefaultSetting(RpIdentifier.RxTX_Form940, "Print Designee", _
            chkIncludeDesignee.Checked.ToString)
        Reports.ReportPrinterBase.WriteDefaultSetting(RpIdentifier.RxTX_Form940, "Print Preparer", _
            chkIncludePreparer.Checked.ToString)

        Reports.ReportPrinterBase.WriteDefaultSetting(RpIdentifier.RxTX_Form940, "Include Voucher", _
            chkPrintVoucher.Checked.ToString)
        Reports.ReportPrinterBase.WriteDefaultSetting(RpIdentifier.RxTX_Form940, "Fill-in Voucher", _
            chkVoucher_Fillin.Checked.ToString)
        Reports.ReportPrinterBase.WriteDefaultSetting(RpIdentifier.RxTX_Form940, "Balance on Voucher", _
            chkVoucher_Balance.Checked.ToString)

        ' Setting DialogResult on a modal form closes it and returns OK to the caller, but only
        ' after all settings above have been written.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Nothing is written, so any edits made in the dialog are discarded and the stored
        ' settings stay as they were.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles btnHelp.Click
        showHelp()
    End Sub

    ''' <summary>
    ''' Handles this form's HelpRequested event, raised for example by F1. Setting Handled stops the
    ''' request from also reaching parent controls, so the topic opens only once.
    ''' </summary>
    Private Sub rpForm1040_Setup_HelpRequested(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.HelpEventArgs) _
            Handles MyBase.HelpRequested

        e.Handled = True
        showHelp()
    End Sub

    Private Sub showHelp()
        ' Opens the named help topic with the application's main form as owner.
        cGen.ShowHelpTopic(Reports.AppState.MainForm, "RpTX_Form940_Setup")
    End Sub

    Private Sub chkPrintVoucher_CheckedChanged(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles chkPrintVoucher.CheckedChanged

        ' Only toggles Enabled. Fill-in keeps its Checked value while disabled, and that value is
        ' still saved.
        chkVoucher_Fillin.Enabled = chkPrintVoucher.Checked
    End Sub

    ''' <summary>
    ''' Also runs on EnabledChanged, so Balance tracks Print Voucher through Fill-in. For example,
    ''' unchecking Print Voucher disables Fill-in; EnabledChanged then fires and Balance is
    ''' disabled, even if Fill-in is still checked.
    ''' </summary>
    Private Sub chkVoucher_Fillin_CheckedChanged(ByVal sender As Object, _
            ByVal e As System.EventArgs) _
            Handles chkVoucher_Fillin.CheckedChanged, _
            chkVoucher_Fillin.EnabledChanged

        ' Balance is enabled only when Fill-in is both enabled and checked.
        If chkVoucher_Fillin.Enabled Then
            chkVoucher_Balance.Enabled = chkVoucher_Fillin.Checked
        Else
            chkVoucher_Balance.Enabled = False
        End If
    End Sub

#End Region

End Class
End Namespace
