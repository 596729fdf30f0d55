' Fills the setup dialog from stored settings when it opens, and writes them back only when OK is
' clicked, so Cancel leaves them unchanged. Some settings use
' ReadDefaultSetting/WriteDefaultSetting with a name only. Others use ReadSetting/WriteSetting
' with the extra "**", 0, 5 arguments. Each name is saved through the same pair that loads it, so
' values round-trip. Checkbox handlers chain the enabled state of the voucher options and the
' final-date picker.
Imports RenbeTix.Support
Imports Reports

Namespace RenbeTix
Public Class frmRxTX_US_945_Setup

    Private Sub frmRxTX_US_945_Setup_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        ' Only the exact text "Semiweekly" selects that button; a missing setting or any other
        ' stored text lands on Monthly.
        If ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.RxTX_US_945, "Deposit Schedule", "Monthly") = "Semiweekly" _
         Then rdoSemiweekly.Checked = True _
         Else rdoMonthly.Checked = True

        If ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.RxTX_US_945, "Overpayment Option", "Refund") = "Apply to Next Return" _
         Then rdoNextReturn.Checked = True _
         Else rdoRefund.Checked = True

        txtStateCode.Text = ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.RxTX_US_945, "State Code", "")

        chkDifferentAddress.Checked = ReportPrinterBase.ReadSetting(cEnum.RpIdentifier.RxTX_US_945, "**", 0, 5, "Different Address", False)

        ' When the flag is off, any stored final date is ignored and the picker gets the fixed
        ' 1753-01-01 placeholder instead.
        If ReportPrinterBase.ReadSetting(cEnum.RpIdentifier.RxTX_US_945, "**", 0, 5, "No Future", False) Then
            chkNoFuture.Checked = True
            dtpFinalDate.Value = ReportPrinterBase.ReadSetting(cEnum.RpIdentifier.RxTX_US_945, "**", 0, 5, "Final Date", New Date(1753, 1, 1))
        Else
            chkNoFuture.Checked = False
            dtpFinalDate.Value = New Date(1753, 1, 1)
        End If

        Dim Adjustment As Decimal
        Dim Find As String
        ' The adjustment is read as text and checked with IsNumeric before conversion, so a stored
        ' "12.5" shows as 12.50 while "abc" shows as 0.00 instead of failing.
        Find = ReportPrinterBase.ReadSetting(cEnum.RpIdentifier.RxTX_US_945, "**", 0, 5, "Adjustment", "0")
        If IsNumeric(Find) Then Adjustment = Find Else Adjustment = 0
        txtAdjustment.Text = Format(Adjustment, "0.00")
        ' The date passes through the String variable and is converted back to a Date when
        ' assigned to the picker.
        Find = ReportPrinterBase.ReadSetting(cEnum.RpIdentifier.RxTX_US_945, "**", 0, 5, "Adjustment Date", New Date(1753, 1, 1))
        dtpAdjustment.Value = Find

        chkPrintDesignee.Checked = ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.RxTX_US_945, "Print Designee", True)

        chkIncludePreparer.Checked = ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.RxTX_US_945, "Print Preparer", True)

        chkPrintVoucher.Checked = ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.RxTX_US_945, "Include Voucher", False)

        chkVoucher_Fillin.Checked = ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.RxTX_US_945, "Fill-in Voucher", False)

        chkVoucher_Balance.Checked = ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.RxTX_US_945, "Balance on Voucher", False)

    End Sub

    ''' <summary>
    ''' Setting DialogResult at the end closes the modal dialog with OK once everything is written.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click

        If rdoSemiweekly.Checked _
         Then ReportPrinterBase.WriteDefaultSetting(cEnum.RpIdentifier.RxTX_US_945, "Deposit Schedule", "Semiweekly") _
         Else ReportPrinterBase.WriteDefaultSetting(cEnum.RpIdentifier.RxTX_US_945, "Deposit Schedule", "Monthly")

        If rdoNextReturn.Checked _
         Then ReportPrinterBase.WriteDefaultSetting(cEnum.RpIdentifier.RxTX_US_945, "Overpayment Option", "Apply to Next Return") _
         Else ReportPrinterBase.WriteDefaultSetting(cEnum.RpIdentifier.RxTX_US_945, "Overpayment Option", "Refund")

        ReportPrinterBase.WriteDefaultSetting(cEnum.RpIdentifier.RxTX_US_945, "State Code", txtStateCode.Text)

        ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.RxTX_US_945, "**", 0, 5, "Different Address", chkDifferentAddress.Checked)

        ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.RxTX_US_945, "**", 0, 5, "No Future", chkNoFuture.Checked)
        ' The final date is saved as text in the company date format even when the no-future box
        ' is clear, but Load only reads it back when that flag is set.
        ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.RxTX_US_945, "**", 0, 5, "Final Date", Format(dtpFinalDate.Value, AppState.Session2.CompanyFormats.DateFormat))

        ' The text is saved as typed; Load's IsNumeric check turns non-numeric text into 0.00 next
        ' time.
        ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.RxTX_US_945, "**", 0, 5, "Adjustment", txtAdjustment.Text)
        ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.RxTX_US_945, "**", 0, 5, "Adjustment Date", dtpAdjustment.Value)

        ReportPrinterBase.WriteDefaultSetting(cEnum.RpIdentifier.RxTX_US_945, "Print Designee", chkPrintDesignee.Checked)

        ReportPrinterBase.WriteDefaultSetting(cEnum.RpIdentifier.RxTX_US_945, "Print Preparer", chkIncludePreparer.Checked)

        ReportPrinterBase.WriteDefaultSetting(cEnum.RpIdentifier.RxTX_US_945, "Include Voucher", chkPrintVoucher.Checked)

        ReportPrinterBase.WriteDefaultSetting(cEnum.RpIdentifier.RxTX_US_945, "Fill-in Voucher", chkVoucher_Fillin.Checked)

        ReportPrinterBase.WriteDefaultSetting(cEnum.RpIdentifier.RxTX_US_945, "Balance on Voucher", chkVoucher_Balance.Checked)

        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Marking the request handled stops it from being passed on to parent controls, so only this
    ''' dialog's topic opens.
    ''' </summary>
    Private Sub frmRxTX_US_945_Setup_HelpRequested(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        e.Handled = True
        ShowHelp()

    End Sub

    Private Sub ShowHelp()
        Call cGen.ShowHelpTopic(AppState.MainForm, "RpTX1099_Form945_Setup")
    End Sub

    ''' <summary>
    ''' Changing fill-in's Enabled raises its EnabledChanged, so the handler below also updates the
    ''' balance option.
    ''' </summary>
    Private Sub chkPrintVoucher_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPrintVoucher.CheckedChanged
        chkVoucher_Fillin.Enabled = chkPrintVoucher.Checked
    End Sub

    ''' <summary>
    ''' Balance is usable only when fill-in is both enabled and checked; unchecking Print Voucher
    ''' disables fill-in, which then disables balance even if fill-in stays checked.
    ''' </summary>
    Private Sub chkVoucher_Fillin_EnabledOrCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVoucher_Fillin.EnabledChanged, chkVoucher_Fillin.CheckedChanged
        If chkVoucher_Fillin.Enabled Then chkVoucher_Balance.Enabled = chkVoucher_Fillin.Checked Else chkVoucher_Balance.Enabled = False
    End Sub

    ''' <summary>
    ''' The final date is editable only while the box is checked, matching Load, which reads a
    ''' stored date only in that case.
    ''' </summary>
    Private Sub chkNoFuture_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNoFuture.CheckedChanged
        lblFinalDate.Enabled = chkNoFuture.Checked
        dtpFinalDate.Enabled = chkNoFuture.Checked
    End Sub
End Class
End Namespace
