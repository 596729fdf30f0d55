' A setup dialog whose OK and Cancel buttons set DialogResult, which closes it when shown modally;
' ticking the overtime box enables the overtime label and text box.
Namespace RenbeTix
Public Class frmSpCalculator_Setup
    Sub New()
        InitializeComponent()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub chkOvertime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOvertime.CheckedChanged
        lblOvertime.Enabled = chkOvertime.Checked
        txtOvertime.Enabled = chkOvertime.Checked
    End Sub
End Class
End Namespace
