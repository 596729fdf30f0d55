' A setup dialog for the RpTX_Form944 report. On Load it reads each option from the report
' settings store into the form's controls, falling back to a default for each key. OK writes every
' control back under the same keys and closes with DialogResult.OK, while Cancel closes without
' writing. Keys are stored either through ReadDefaultSetting/WriteDefaultSetting or through
' ReadSetting/WriteSetting with the extra "**", 0, 5 arguments, and each key uses the same pair
' for load and save. CheckedChanged handlers enable or disable the dependent controls for the
' closed-business date and the voucher options.
Option Strict Off
Option Explicit On

Namespace RenbeTix
Public Class frmRxTX_US_944_Setup

    Private Sub frmRxTX_US_944_Setup_Load(ByVal sender As Object, _
                                          ByVal e As System.EventArgs) _
                                          Handles MyBase.Load

        ' Only the exact stored text "Apply to Next Return" selects the next-return option; any
        ' other value selects Refund. OK writes back one of these two strings, so saving and
        ' reloading gives the same choice.
        If Reports.ReportPrinterBase.ReadDefaultSetting(Support.cEnum.RpIdentifier.RpTX_Form944, "Overpayment Option", "Apply to Next Return") = "Apply to Next Return" Then
            rdoNextReturn.Checked = True
        Else
            rdoRefund.Checked = True
        End If

        ' Booleans are stored as the text produced by CStr or CType, such as "True" or "False",
        ' and converted back here. A stored string that cannot convert to Boolean raises an
        ' InvalidCastException.
        chkNoSS.Checked = CType(Reports.ReportPrinterBase.ReadDefaultSetting(Support.cEnum.RpIdentifier.RpTX_Form944, "Not Subject to SS", CStr(False)), Boolean)
        ' If no deposit state is saved yet, it defaults to the state in the current session
        ' company's address.
        usrOptionsState.Text = Reports.ReportPrinterBase.ReadDefaultSetting(Support.cEnum.RpIdentifier.RpTX_Form944, "Deposit State", Reports.AppState.Session.Co.Address.State)
        ' Assigning chkOptionsClosed.Checked raises chkOptionsClosed_CheckedChanged whenever the
        ' value changes, which enables or disables the final-date label and picker to match.
        If CType(Reports.ReportPrinterBase.ReadDefaultSetting(Support.cEnum.RpIdentifier.RpTX_Form944, "Business Closed", CStr(False)), Boolean) = True Then
            chkOptionsClosed.Checked = True
            ' The saved Final Date is only used when Business Closed is True. 1 January 1753 is
            ' also the lowest date a WinForms DateTimePicker accepts, so that value can be
            ' assigned to the picker.
            dtpOptionsFinalDate.Value = CDate(Reports.ReportPrinterBase.ReadDefaultSetting(Support.cEnum.RpIdentifier.RpTX_Form944, "Final Date", CStr(New DateTime(1753, 1, 1))))
        Else
            chkOptionsClosed.Checked = False
            ' When the business is not closed, the picker is reset to 1753-01-01 even if a
            ' different Final Date is stored.
            dtpOptionsFinalDate.Value = New DateTime(1753, 1, 1)
        End If

        chkIncludeDesignee.Checked = CType(Reports.ReportPrinterBase.ReadDefaultSetting(Support.cEnum.RpIdentifier.RpTX_Form944, "Print Designee", CStr(True)), Boolean)
        chkIncludePreparer.Checked = CType(Reports.ReportPrinterBase.ReadDefaultSetting(Support.cEnum.RpIdentifier.RpTX_Form944, "Print Preparer", CStr(True)), Boolean)

        Dim strInput As String = Nothing
        ' Assigning Nothing to a Decimal gives 0.
        Dim decValue As Decimal = Nothing

        ' Stored amount text that is not numeric falls back to 0, and the value is shown with two
        ' decimals. For example, "12.5" shows as "12.50" and "abc" shows as "0.00". The same
        ' pattern repeats for the other three adjustments.
        strInput = Reports.ReportPrinterBase.ReadSetting(Support.cEnum.RpIdentifier.RpTX_Form944, "**", 0, 5, "Adjust Withholding", "0")
        If IsNumeric(strInput) Then
            decValue = CType(strInput, Decimal)
        Else
            decValue = 0
        End If
        txtAdjustWithholding.Text = Format(decValue, "0.00")

        strInput = Reports.ReportPrinterBase.ReadSetting(Support.cEnum.RpIdentifier.RpTX_Form944, "**", 0, 5, "Adjust Withholding Date", CStr(New DateTime(1753, 1, 1)))
        ' The date text was written with CStr and is parsed back with CDate, both using the
        ' current culture. Text that cannot parse as a date raises an InvalidCastException.
        dtpAdjustWithholding.Value = CDate(strInput)

        strInput = Reports.ReportPrinterBase.ReadSetting(Support.cEnum.RpIdentifier.RpTX_Form944, "**", 0, 5, "Adjust SS Med", "0")
        If IsNumeric(strInput) Then
            decValue = CType(strInput, Decimal)
        Else
            decValue = 0
        End If
        txtAdjustSSMed.Text = Format(decValue, "0.00")

        strInput = Reports.ReportPrinterBase.ReadSetting(Support.cEnum.RpIdentifier.RpTX_Form944, "**", 0, 5, "Adjust SS Med Date", CStr(New DateTime(1753, 1, 1)))
        dtpAdjustSSMed.Value = CDate(strInput)

        strInput = Reports.ReportPrinterBase.ReadSetting(Support.cEnum.RpIdentifier.RpTX_Form944, "**", 0, 5, "Adjust Special Income Tax", "0")
        If IsNumeric(strInput) Then
            decValue = CType(strInput, Decimal)
        Else
            decValue = 0
        End If
        txtAdjustSpecialIncomeTax.Text = Format(decValue, "0.00")

        strInput = Reports.ReportPrinterBase.ReadSetting(Support.cEnum.RpIdentifier.RpTX_Form944, "**", 0, 5, "Adjust Special Income Tax Date", CStr(New DateTime(1753, 1, 1)))
        dtpAdjustSpecialIncomeTax.Value = CDate(strInput)

        strInput = Reports.ReportPrinterBase.ReadSetting(Support.cEnum.RpIdentifier.RpTX_Form944, "**", 0, 5, "Adjust Special SS Med", "0")
        If IsNumeric(strInput) Then
            decValue = CType(strInput, Decimal)
        Else
            decValue = 0
        End If
        txtAdjustSpecialSSMed.Text = Format(decValue, "0.00")

        strInput = Reports.ReportPrinterBase.ReadSetting(Support.cEnum.RpIdentifier.RpTX_Form944, "**", 0, 5, "Adjust Special SS Med Date", CStr(New DateTime(1753, 1, 1)))
        dtpAdjustSpecialSSMed.Value = CDate(strInput)

        ' The voucher checkboxes load in dependency order. Setting chkVoucher updates whether
        ' Fill-in is enabled, and Fill-in's handlers then update whether the amount option is
        ' enabled.
        chkVoucher.Checked = CType(Reports.ReportPrinterBase.ReadDefaultSetting(Support.cEnum.RpIdentifier.RpTX_Form944, "Include Voucher", CStr(False)), Boolean)
        chkVoucherFillin.Checked = CType(Reports.ReportPrinterBase.ReadDefaultSetting(Support.cEnum.RpIdentifier.RpTX_Form944, "Fill-in Voucher", CStr(False)), Boolean)
        chkVoucherAmount.Checked = CType(Reports.ReportPrinterBase.ReadDefaultSetting(Support.cEnum.RpIdentifier.RpTX_Form944, "Balance on Voucher", CStr(False)), Boolean)

    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, _
                            ByVal e As System.EventArgs) _
                            Handles btnOK.Click

        ' Saves every control under the same key Load reads. Amount text is written exactly as
        ' typed; Load turns any non-numeric text into 0.
        Dim strOverpayment As String
        If rdoNextReturn.Checked = True Then
            strOverpayment = "Apply to Next Return"
        Else
            strOverpayment = "Refund"
        End If

        Reports.ReportPrinterBase.WriteDefaultSetting(Support.cEnum.RpIdentifier.RpTX_Form944, "Overpayment Option", strOverpayment)
        Reports.ReportPrinterBase.WriteDefaultSetting(Support.cEnum.RpIdentifier.RpTX_Form944, "Not Subject to SS", CType(chkNoSS.Checked, String))
        Reports.ReportPrinterBase.WriteDefaultSetting(Support.cEnum.RpIdentifier.RpTX_Form944, "Deposit State", usrOptionsState.Text)

        Reports.ReportPrinterBase.WriteDefaultSetting(Support.cEnum.RpIdentifier.RpTX_Form944, "Business Closed", CStr(chkOptionsClosed.Checked))
        ' Final Date is written even when the business is not closed; Load ignores it unless
        ' Business Closed is True.
        Reports.ReportPrinterBase.WriteDefaultSetting(Support.cEnum.RpIdentifier.RpTX_Form944, "Final Date", CStr(dtpOptionsFinalDate.Value))

        Reports.ReportPrinterBase.WriteDefaultSetting(Support.cEnum.RpIdentifier.RpTX_Form944, "Print Designee", CStr(chkIncludeDesignee.Checked))
        Reports.ReportPrinterBase.WriteDefaultSetting(Support.cEnum.RpIdentifier.RpTX_Form944, "Print Preparer", CStr(chkIncludePreparer.Checked))

        Reports.ReportPrinterBase.WriteSetting(Support.cEnum.RpIdentifier.RpTX_Form944, "**", 0, 5, "Adjust Withholding", txtAdjustWithholding.Text)
        Reports.ReportPrinterBase.WriteSetting(Support.cEnum.RpIdentifier.RpTX_Form944, "**", 0, 5, "Adjust Withholding Date", CStr(dtpAdjustWithholding.Value))
        Reports.ReportPrinterBase.WriteSetting(Support.cEnum.RpIdentifier.RpTX_Form944, "**", 0, 5, "Adjust SS Med", txtAdjustSSMed.Text)
        Reports.ReportPrinterBase.WriteSetting(Support.cEnum.RpIdentifier.RpTX_Form944, "**", 0, 5, "Adjust SS Med Date", CStr(dtpAdjustSSMed.Value))
        Reports.ReportPrinterBase.WriteSetting(Support.cEnum.RpIdentifier.RpTX_Form944, "**", 0, 5, "Adjust Special Income Tax", txtAdjustSpecialIncomeTax.Text)
        Reports.ReportPrinterBase.WriteSetting(Support.cEnum.RpIdentifier.RpTX_Form944, "**", 0, 5, "Adjust Special Income Tax Date", CStr(dtpAdjustSpecialIncomeTax.Value))
        Reports.ReportPrinterBase.WriteSetting(Support.cEnum.RpIdentifier.RpTX_Form944, "**", 0, 5, "Adjust Special SS Med", txtAdjustSpecialSSMed.Text)
        Reports.ReportPrinterBase.WriteSetting(Support.cEnum.RpIdentifier.RpTX_Form944, "**", 0, 5, "Adjust Special SS Med Date", CStr(dtpAdjustSpecialSSMed.Value))

        Reports.ReportPrinterBase.WriteDefaultSetting(Support.cEnum.RpIdentifier.RpTX_Form944, "Include Voucher", CType(chkVoucher.Checked, String))
        Reports.ReportPrinterBase.WriteDefaultSetting(Support.cEnum.RpIdentifier.RpTX_Form944, "Fill-in Voucher", CType(chkVoucherFillin.Checked, String))
        Reports.ReportPrinterBase.WriteDefaultSetting(Support.cEnum.RpIdentifier.RpTX_Form944, "Balance on Voucher", CType(chkVoucherAmount.Checked, String))

        ' When the form is shown with ShowDialog, setting DialogResult closes it and returns OK to
        ' the caller.
        DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, _
                                ByVal e As System.EventArgs) _
                                Handles btnCancel.Click

        ' Closes the dialog without writing anything, so the stored settings stay as they were.
        DialogResult = DialogResult.Cancel

    End Sub

    Private Sub chkOptionsClosed_CheckedChanged(ByVal sender As Object, _
                                                ByVal e As System.EventArgs) _
                                                Handles chkOptionsClosed.CheckedChanged

        ' The final date only applies to a closed business, so both controls follow the checkbox.
        lblOptionsFinalDate.Enabled = chkOptionsClosed.Checked
        dtpOptionsFinalDate.Enabled = chkOptionsClosed.Checked

    End Sub

#Region "Help"

    Private Sub btnHelp_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) _
                              Handles btnHelp.Click

        ShowHelp()

    End Sub

    Private Sub frmRxTX_US_944_Setup_HelpRequested(ByVal sender As Object, _
                                                   ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
                                                   Handles MyBase.HelpRequested

        ' Marking the F1 request handled stops it from bubbling up to the parent controls, so only
        ' this form's topic is shown.
        hlpevent.Handled = True
        ShowHelp()

    End Sub

    Private Sub ShowHelp()

        ' The help topic is shown with the application's main form as its owner, not this dialog.
        Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "RpTX_Form944_Setup")

    End Sub

#End Region

    Private Sub chkVoucher_CheckedChanged(ByVal sender As System.Object, _
                                          ByVal e As System.EventArgs) _
                                          Handles chkVoucher.CheckedChanged

        ' Fill-in is only offered when a voucher is included. Changing Enabled fires
        ' chkVoucherFillin.EnabledChanged, which updates the amount option next.
        chkVoucherFillin.Enabled = chkVoucher.Checked

    End Sub

    Private Sub chkVoucherFillin_CheckedChanged(ByVal sender As System.Object, _
                                                ByVal e As System.EventArgs) _
                                                Handles chkVoucherFillin.CheckedChanged, _
                                                        chkVoucherFillin.EnabledChanged

        ' Handling both CheckedChanged and EnabledChanged keeps the amount option in step with
        ' both conditions. For example, unchecking Include Voucher disables Fill-in, and this
        ' branch then disables the amount option even if Fill-in is still checked.
        If chkVoucherFillin.Enabled Then
            chkVoucherAmount.Enabled = chkVoucherFillin.Checked
        Else
            chkVoucherAmount.Enabled = False
        End If

    End Sub

End Class
End Namespace
