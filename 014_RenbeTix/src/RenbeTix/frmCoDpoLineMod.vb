Imports RenbeTix.Support

Namespace RenbeTix
''' <summary>
''' Edits one line of a deposit type for frmCoDpoMod. Values go into the DpoLineRecord on OK;
''' frmCoDpoMod keeps the line in its list and saves it with the deposit type.
''' </summary>
Public Class frmCoDpoLineMod

    Private mo_Line As Reports.DpoLineRecord

    Friend Sub New(ByVal as_DpoTitle As String, ByVal ao_Line As Reports.DpoLineRecord)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        mo_Line = ao_Line
        lblDeposit.Text = as_DpoTitle
        If mo_Line.Title = "" Then
            Me.Text = " Add a Deposit Line"
        Else
            Me.Text = " Modify a Deposit Line"
        End If
        txtTitle.Text = mo_Line.Title
        chkApplyToLiability.Checked = mo_Line.ApplyToLiability
        chkIsRefund.Checked = mo_Line.IsRefund
        chkReportIfZero.Checked = mo_Line.ReportIfZero
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If txtTitle.Text.Trim() = "" Then
            MessageBox.Show("The title cannot be blank.", "Missing Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtTitle.Focus()
            Exit Sub
        End If
        mo_Line.Title = txtTitle.Text.Trim()
        mo_Line.ApplyToLiability = chkApplyToLiability.Checked
        mo_Line.IsRefund = chkIsRefund.Checked
        mo_Line.ReportIfZero = chkReportIfZero.Checked
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtTitle_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTitle.Validating
        If Reports.AppState.User.Setting_AutoCapitals Then txtTitle.Text = cGen.ProperNoun(txtTitle.Text)
    End Sub

    Private Sub TabOnEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTitle.KeyPress, chkApplyToLiability.KeyPress, chkIsRefund.KeyPress
        If Convert.ToInt32(e.KeyChar) = 13 And Reports.AppState.User.Setting_TabOnEnter Then
            cGen.SendTab()
            e.Handled = True
        End If
    End Sub

End Class
End Namespace
