' A setup dialog that loads, edits and saves the options for the report identified by
' RpTX_Form941. When the form loads, it fills its controls from two kinds of stored setting:
' defaults read through ReadDefaultSetting, and values for the chosen quarter read through
' ReadSetting. OK writes every control back through the matching Write calls and closes the dialog
' with DialogResult.OK. The quarter comes from the constructor and is the key for the per-quarter
' values. A chain of CheckedChanged and EnabledChanged handlers keeps the voucher checkboxes and
' the final-date control enabled only when the checkbox they depend on is checked.
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cGen
Imports Reports

Namespace RenbeTix
Public Class frmRxTX_US_941_Setup

    ''' <summary>
    ''' Set only by the constructor. It is shown through QuarterAsString and is the key for every
    ''' per-quarter ReadSetting and WriteSetting call.
    ''' </summary>
    Private Quarter As Integer

    ''' <summary>
    ''' Quarter is assigned here, before the Load event can fire, so the Load handler always sees
    ''' the caller's quarter.
    ''' </summary>
    Public Sub New(ByVal ai_Quarter As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Quarter = ai_Quarter

    End Sub

#Region " Form Events "

    ''' <summary>
    ''' Fills each control from storage. Defaults are passed to each read so that a missing setting
    ''' still gives a valid control state.
    ''' </summary>
    Private Sub EventHandler_form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.txtQuarter.Text = QuarterAsString(Quarter)

        ' Only the exact string "Semiweekly" selects that button; any other stored text falls back
        ' to Monthly. The strings must stay identical to the ones the OK handler writes.
        If ReportPrinterBase.ReadDefaultSetting(RpIdentifier.RpTX_Form941, "Deposit Schedule", "Monthly") = "Semiweekly" Then
            Me.rdoSemiweekly.Checked = True
        Else
            Me.rdoMonthly.Checked = True
        End If

        If ReportPrinterBase.ReadDefaultSetting(RpIdentifier.RpTX_Form941, "Overpayment Option", "Refund") = "Apply to Next Return" Then
            Me.rdoNextReturn.Checked = True
        Else
            Me.rdoRefund.Checked = True
        End If

        Me.chkOptionsNoSS.Checked = CType(ReportPrinterBase.ReadDefaultSetting(RpIdentifier.RpTX_Form941, "Not Subject to SS", False), Boolean)
        Me.usrOptionsState.Text = ReportPrinterBase.ReadDefaultSetting(RpIdentifier.RpTX_Form941, "Deposit State", AppState.Session.Co.Address.State)

        ' The stored final date is read only when Business Closed is true. Otherwise the picker is
        ' set to 1/1/1753, the lowest date a DateTimePicker accepts. Changing Checked raises
        ' CheckedChanged, which enables or disables the date controls.
        If CBool(ReportPrinterBase.ReadDefaultSetting(RpIdentifier.RpTX_Form941, "Business Closed", False)) Then
            Me.chkOptionsClosed.Checked = True
            Me.dtpOptionsFinalDate.Value = CDate(ReportPrinterBase.ReadDefaultSetting(RpIdentifier.RpTX_Form941, "Final Date", #1/1/1753#))
        Else
            Me.chkOptionsClosed.Checked = False
            Me.dtpOptionsFinalDate.Value = #1/1/1753#
        End If

        Me.chkOptionsSeasonal.Checked = CType(ReportPrinterBase.ReadDefaultSetting(RpIdentifier.RpTX_Form941, "Seasonal", False), Boolean)
        Me.chkOptionsSickPay.Checked = CType(ReportPrinterBase.ReadDefaultSetting(RpIdentifier.RpTX_Form941, "Include Sick Pay", True), Boolean)

        Dim sa As String
        Dim ia As Decimal

        ' Per-quarter amounts are stored as text. Non-numeric text becomes 0, and the value is
        ' shown with two decimals, so "12.5" displays as "12.50".
        sa = CType(ReportPrinterBase.ReadSetting(RpIdentifier.RpTX_Form941, _
                "**", 0, Quarter, _
                "Adjust Tips", "0"), String)

        If IsNumeric(sa) Then
            ia = CType(sa, Decimal)
        Else
            ia = 0
        End If

        Me.txtAdjustTips.Text = Format(ia, "0.00")

        sa = CType(ReportPrinterBase.ReadSetting(RpIdentifier.RpTX_Form941, _
                "**", 0, Quarter, _
                "Adjust Tips Date", CDate(#1/1/1753#)), String)

        ' The default is the same 1/1/1753 date used for the final date, so an unset tips date
        ' shows the picker's minimum.
        Me.dtpAdjustTips.Value = CType(sa, Date)


        sa = CType(ReportPrinterBase.ReadSetting(RpIdentifier.RpTX_Form941, _
                "**", 0, Quarter, _
                "COBRA Amount", "0"), String)

        If IsNumeric(sa) Then
            ia = CType(sa, Decimal)
        Else
            ia = 0
        End If

        Me.txtCOBRAAmount.Text = Format(ia, "0.00")

        sa = CType(ReportPrinterBase.ReadSetting(RpIdentifier.RpTX_Form941, _
                "**", 0, Quarter, _
                "COBRA Count", "0"), String)

        ' Converting to Integer rounds to the nearest whole number, with halves going to the even
        ' number. For example, "3.7" becomes "4" and "2.5" becomes "2" before the value is put
        ' back into the text box.
        If IsNumeric(sa) Then
            Me.txtCOBRACount.Text = CType(sa, Integer)
        Else
            Me.txtCOBRACount.Text = "0"
        End If


        Me.chkIncludeDesignee.Checked = CType(ReportPrinterBase.ReadDefaultSetting(RpIdentifier.RpTX_Form941, "Print Designee", True), Boolean)
        Me.chkIncludePreparer.Checked = CType(ReportPrinterBase.ReadDefaultSetting(RpIdentifier.RpTX_Form941, "Print Preparer", True), Boolean)
        Me.chkIncludeVoucher.Checked = CType(ReportPrinterBase.ReadDefaultSetting(RpIdentifier.RpTX_Form941, "Include Voucher", False), Boolean)
        Me.chkVoucher_Fillin.Checked = CType(ReportPrinterBase.ReadDefaultSetting(RpIdentifier.RpTX_Form941, "Fill-in Voucher", False), Boolean)
        Me.chkVoucher_Balance.Checked = CType(ReportPrinterBase.ReadDefaultSetting(RpIdentifier.RpTX_Form941, "Balance on Voucher", False), Boolean)

    End Sub

    ''' <summary>
    ''' Writes every control back to storage, in the same places the Load handler read from. The
    ''' amount and count boxes are saved as their text. Their Validating handlers have already
    ''' normalised that text when focus left the box.
    ''' </summary>
    Private Sub EventHandler_btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim s As String

        If Me.rdoSemiweekly.Checked Then
            s = "Semiweekly"
        Else
            s = "Monthly"
        End If
        ReportPrinterBase.WriteDefaultSetting(RpIdentifier.RpTX_Form941, "Deposit Schedule", s)

        If Me.rdoNextReturn.Checked Then
            s = "Apply to Next Return"
        Else
            s = "Refund"
        End If
        ReportPrinterBase.WriteDefaultSetting(RpIdentifier.RpTX_Form941, "Overpayment Option", s)

        ReportPrinterBase.WriteDefaultSetting(RpIdentifier.RpTX_Form941, "Not Subject to SS", Me.chkOptionsNoSS.Checked)
        ReportPrinterBase.WriteDefaultSetting(RpIdentifier.RpTX_Form941, "Deposit State", Me.usrOptionsState.Text)
        ReportPrinterBase.WriteDefaultSetting(RpIdentifier.RpTX_Form941, "Business Closed", Me.chkOptionsClosed.Checked)
        ReportPrinterBase.WriteDefaultSetting(RpIdentifier.RpTX_Form941, "Final Date", Me.dtpOptionsFinalDate.Value)
        ReportPrinterBase.WriteDefaultSetting(RpIdentifier.RpTX_Form941, "Seasonal", Me.chkOptionsSeasonal.Checked)
        ReportPrinterBase.WriteDefaultSetting(RpIdentifier.RpTX_Form941, "Include Sick Pay", Me.chkOptionsSickPay.Checked)

        ReportPrinterBase.WriteSetting(RpIdentifier.RpTX_Form941, _
            "**", 0, Quarter, _
            "Adjust Tips", Me.txtAdjustTips.Text)

        ReportPrinterBase.WriteSetting(RpIdentifier.RpTX_Form941, _
            "**", 0, Quarter, _
            "Adjust Tips Date", Me.dtpAdjustTips.Value)

        ReportPrinterBase.WriteSetting(RpIdentifier.RpTX_Form941, _
            "**", 0, Quarter, _
            "COBRA Amount", Me.txtCOBRAAmount.Text)

        ReportPrinterBase.WriteSetting(RpIdentifier.RpTX_Form941, _
            "**", 0, Quarter, _
            "COBRA Count", Me.txtCOBRACount.Text)

        ReportPrinterBase.WriteDefaultSetting(RpIdentifier.RpTX_Form941, "Print Designee", Me.chkIncludeDesignee.Checked)
        ReportPrinterBase.WriteDefaultSetting(RpIdentifier.RpTX_Form941, "Print Preparer", Me.chkIncludePreparer.Checked)
        ReportPrinterBase.WriteDefaultSetting(RpIdentifier.RpTX_Form941, "Include Voucher", Me.chkIncludeVoucher.Checked)
        ReportPrinterBase.WriteDefaultSetting(RpIdentifier.RpTX_Form941, "Fill-in Voucher", Me.chkVoucher_Fillin.Checked)
        ReportPrinterBase.WriteDefaultSetting(RpIdentifier.RpTX_Form941, "Balance on Voucher", Me.chkVoucher_Balance.Checked)

        ' On a modal dialog, setting DialogResult closes the form and returns OK to the caller.
        DialogResult = DialogResult.OK

    End Sub

    Private Sub EventHandler_btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' The final date only applies when the business is marked closed, so the date controls follow
    ''' this checkbox.
    ''' </summary>
    Private Sub EventHandler_chkOptionsClosed_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOptionsClosed.CheckedChanged
        Me.lblOptionsFinalDate.Enabled = Me.chkOptionsClosed.Checked
        Me.dtpOptionsFinalDate.Enabled = Me.chkOptionsClosed.Checked
    End Sub

    ''' <summary>
    ''' First link of the voucher chain: Fill-in is usable only while Include Voucher is checked.
    ''' </summary>
    Private Sub EventHandler_chkIncludeVoucher_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIncludeVoucher.CheckedChanged
        Me.chkVoucher_Fillin.Enabled = Me.chkIncludeVoucher.Checked
    End Sub

    ''' <summary>
    ''' Also handling EnabledChanged lets a change to Include Voucher cascade. When Fill-in is
    ''' disabled, Balance is disabled too, even if Fill-in stays checked.
    ''' </summary>
    Private Sub EventHandler_chkVoucher_Fillin_CheckChange(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles chkVoucher_Fillin.CheckedChanged, chkVoucher_Fillin.EnabledChanged

        If Me.chkVoucher_Fillin.Enabled Then
            Me.chkVoucher_Balance.Enabled = Me.chkVoucher_Fillin.Checked
        Else
            Me.chkVoucher_Balance.Enabled = False
        End If

    End Sub

    Private Sub EventHandler_KeyPress_DoTab(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
    Handles chkIncludeDesignee.KeyPress, chkIncludePreparer.KeyPress, _
        chkIncludeVoucher.KeyPress, chkVoucher_Fillin.KeyPress, chkVoucher_Balance.KeyPress, _
        chkOptionsNoSS.KeyPress, chkOptionsSickPay.KeyPress, usrOptionsState.KeyPress, chkOptionsSeasonal.KeyPress, _
        rdoSemiweekly.KeyPress, rdoMonthly.KeyPress, rdoNextReturn.KeyPress, rdoRefund.KeyPress, _
        chkOptionsClosed.KeyPress, dtpOptionsFinalDate.KeyPress, txtCOBRAAmount.KeyPress, txtCOBRACount.KeyPress, _
        txtAdjustTips.KeyPress, dtpAdjustTips.KeyPress, tbs.KeyPress

        ' Character 13 is Enter. When the user's Tab-on-Enter setting is on, Enter moves focus
        ' like Tab, and Handled stops the control's usual Enter handling.
        If Convert.ToInt32(e.KeyChar) = 13 And AppState.User.Setting_TabOnEnter Then
            Support.cGen.SendTab()
            e.Handled = True
        End If

    End Sub

    Private Sub EventHandler_btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Marking the event handled makes this form's topic the only help shown for F1.
    ''' </summary>
    Private Sub EventHandler_form_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()

        ShowHelpTopic(AppState.MainForm, "RpTX_Form941_Setup")

    End Sub

    ''' <summary>
    ''' Shared by both amount boxes; sender identifies which box is being left. Numeric text is
    ''' reformatted (for example, "7" becomes "7.00") and anything else becomes "0.00". Cancel is
    ''' never set, so focus can always leave the box.
    ''' </summary>
    Private Sub EventHandler_txtAdjustTips_validate(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
    Handles txtCOBRAAmount.Validating, txtAdjustTips.Validating
        Dim t As TextBox = CType(sender, TextBox)
        If IsNumeric(t.Text) Then
            t.Text = Format(CType(t.Text, Decimal), "0.00")
        Else
            t.Text = "0.00"
        End If
    End Sub

    ''' <summary>
    ''' Non-numeric text becomes "0". Numeric text is rounded to a whole number in the same way as
    ''' on load, for example "abc" becomes "0" and "4.2" becomes "4".
    ''' </summary>
    Private Sub EventHandler_txtCOBRACount_validate(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
    Handles txtCOBRACount.Validating
        If IsNumeric(txtCOBRACount.Text) Then
            txtCOBRACount.Text = CType(txtCOBRACount.Text, Integer)
        Else
            txtCOBRACount.Text = "0"
        End If
    End Sub

#End Region

End Class
End Namespace
