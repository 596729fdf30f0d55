' Dialog that asks whether to overwrite an existing style or save under a new name. Every radio
' change and name edit re-runs UpdateForm to set whether OK is enabled. The choice goes back to
' the caller through DialogResult.
Option Strict On
Option Explicit On

Imports RenbeTix.Support.cEnum

Public Class frmCkEdit_ImportOverwrite
    Inherits System.Windows.Forms.Form

#Region " Private Routines for Form "

    ''' <summary>
    ''' CheckedChanged also fires when the radio is cleared, so the name label and box are disabled
    ''' again at that point.
    ''' </summary>
    Private Sub rdoNewName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoNewName.CheckedChanged
        Me.lblName.Enabled = Me.rdoNewName.Checked
        Me.txtName.Enabled = Me.rdoNewName.Checked

        Me.UpdateForm()
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        Me.UpdateForm()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The caller of ShowDialog reads this OK or Cancel value to decide what to do.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

#Region " Private Support Routines "

    ''' <summary>
    ''' Whitespace-only names count as empty. For example, a name of three spaces trims to length 0,
    ''' which leaves OK disabled.
    ''' </summary>
    Private Sub UpdateForm()
        If Me.rdoOverwrite.Checked Then
            ' Can always overwrite an existing style
            Me.btnOK.Enabled = True
        Else
            ' Save as new style - must not overwrite another style so need name
            If (Me.txtName.Text.Trim.Length > 0) Then
                Me.btnOK.Enabled = True
            Else
                Me.btnOK.Enabled = False
            End If
        End If
    End Sub

#End Region

End Class
