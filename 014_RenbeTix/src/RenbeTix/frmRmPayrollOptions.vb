' Edits the remote payroll options kept as company settings in the "Payroll" section. Loading
' copies each stored value into a checkbox, and OK writes every checkbox back before closing with
' DialogResult.OK, while Cancel closes without saving. The batch checkbox controls whether the
' batch setup button is enabled. That button opens a separate setup form as an MDI child and
' pushes this form onto the session form stack, and closing this form pops one entry from that
' stack.
Imports System.ComponentModel

Namespace RenbeTix
Public Class frmRmPayrollOptions
    Inherits System.Windows.Forms.Form

    Private Sub frmRemtePayrollOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each default is "1" or "0", which CBool turns into True or False; CBool also parses the
        ' "True"/"False" text that btnOK_Click saves, so both forms of a stored value read back
        ' correctly.
        Me.chkSelect.Checked = CBool(Reports.AppState.Session2.CompanyFormats.GetSetting("Payroll", "Remote Select All", "1"))
        Me.chkVisibility.Checked = CBool(Reports.AppState.Session2.CompanyFormats.GetSetting("Payroll", "Remote Pay Set Visibility", "0"))
        Me.chkIncludeBeginDate.Checked = CBool(Reports.AppState.Session2.CompanyFormats.GetSetting("Payroll", "Remote Include Begin Date", "1"))
        Me.chkIncludeEndDate.Checked = CBool(Reports.AppState.Session2.CompanyFormats.GetSetting("Payroll", "Remote Include End Date", "1"))
        Me.chkIncludeLvEarned.Checked = CBool(Reports.AppState.Session2.CompanyFormats.GetSetting("Payroll", "Remote Include Leave Earned", "0"))
        Me.chkIncludeLvUsed.Checked = CBool(Reports.AppState.Session2.CompanyFormats.GetSetting("Payroll", "Remote Include Leave Used", "1"))
        Me.chkIncludeDp.Checked = CBool(Reports.AppState.Session2.CompanyFormats.GetSetting("Payroll", "Remote Include Departments", "1"))
        Me.chkIncludeJb.Checked = CBool(Reports.AppState.Session2.CompanyFormats.GetSetting("Payroll", "Remote Allow Job Costing", "1"))
        Me.chkBatch.Checked = CBool(Reports.AppState.Session2.CompanyFormats.GetSetting("Payroll", "Remote Allow Batch", "1"))
        ' Setting Checked above raises CheckedChanged only when the value differs from the
        ' designer's value, so the button state is synced here explicitly.
        btnBatch.Enabled = chkBatch.Checked
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' CStr of a Boolean stores "True" or "False" rather than the "1"/"0" used as defaults; the
        ' load handler accepts either.
        Reports.AppState.Session2.CompanyFormats.SaveSetting("Payroll", "Remote Select All", CStr(Me.chkSelect.Checked))
        Reports.AppState.Session2.CompanyFormats.SaveSetting("Payroll", "Remote Pay Set Visibility", CStr(Me.chkVisibility.Checked))
        Reports.AppState.Session2.CompanyFormats.SaveSetting("Payroll", "Remote Include Begin Date", CStr(Me.chkIncludeBeginDate.Checked))
        Reports.AppState.Session2.CompanyFormats.SaveSetting("Payroll", "Remote Include End Date", CStr(Me.chkIncludeEndDate.Checked))
        Reports.AppState.Session2.CompanyFormats.SaveSetting("Payroll", "Remote Include Leave Earned", CStr(Me.chkIncludeLvEarned.Checked))
        Reports.AppState.Session2.CompanyFormats.SaveSetting("Payroll", "Remote Include Leave Used", CStr(Me.chkIncludeLvUsed.Checked))
        Reports.AppState.Session2.CompanyFormats.SaveSetting("Payroll", "Remote Include Departments", CStr(Me.chkIncludeDp.Checked))
        Reports.AppState.Session2.CompanyFormats.SaveSetting("Payroll", "Remote Allow Job Costing", CStr(Me.chkIncludeJb.Checked))
        Reports.AppState.Session2.CompanyFormats.SaveSetting("Payroll", "Remote Allow Batch", CStr(Me.chkBatch.Checked))

        ' Setting DialogResult lets a caller using ShowDialog tell a save from a cancel.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub dlgRemotePayrollOptions_HelpRequested(ByVal sender As Object, ByVal hlpEvent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled keeps the help request from bubbling up to the parent form, so
        ' only this form's topic opens.
        hlpEvent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "RmPayroll_Post")
    End Sub

    Private Sub frmRemtePayrollOptions_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Pops one entry whenever the form closes, whether through OK, Cancel or the window's
        ' close box.
        Reports.AppState.Session2.FormStack.Pop()
    End Sub

    Private Sub btnBatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBatch.Click
        ' The setup form is shown modelessly, so this handler returns at once and this form stays
        ' open while the setup form is in use.
        Dim dlg As New frmRmPayrollBatchSetup
        dlg.MdiParent = Reports.AppState.Session2.fPrimary
        dlg.Show()
        Reports.AppState.Session2.FormStack.Push(Me)
    End Sub

    Private Sub chkBatch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBatch.CheckedChanged
        btnBatch.Enabled = chkBatch.Checked
    End Sub


End Class
End Namespace
