' Lets the user choose how backups are made: as a single file, across multiple disks, or as split
' files with a maximum size. On load, three Utilities settings are read, with Single, unchecked
' and 1.4 as defaults. The radio buttons' CheckedChanged handlers then enable only the controls
' that apply to the chosen mode. OK writes the choices back as text settings and closes with an OK
' result, while Cancel closes without saving.
Namespace RenbeTix
Public Class frmUtBackup_Setup
#Region "Properties"

    Private Sub frmUtBackup_Setup_Load( _
        ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles MyBase.Load

        Dim rc As String
        rc = Reports.AppState.Session.Co.GetSetting("Utilities", "Backup Option", "Single")
        ' Any stored value other than Multi or Split selects the single-file option, including the
        ' Single default used when nothing is stored.
        Select Case rc
            Case "Multi"
                rdoMulti.Checked = True
            Case "Split"
                rdoSplit.Checked = True
            Case Else
                rdoSingle.Checked = True
        End Select
        ' The flag is stored as "0" or "1", and CBool converts the numeric string, so "1" checks
        ' the box.
        chkFormat.Checked = CBool(Reports.AppState.Session.Co.GetSetting("Utilities", "Format Multiple Backup Disks", "0"))
        txtMaxSize.Text = Reports.AppState.Session.Co.GetSetting("Utilities", "Maximum Backup Split File Size", "1.4")

    End Sub
    Private Sub txtMaxSize_Validating( _
        ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
        Handles txtMaxSize.Validating

        Dim sMaxSize As String
        Dim i As Double

        sMaxSize = txtMaxSize.Text
        If Not IsNumeric(sMaxSize) Then
            MessageBox.Show("The maximum file size should be a number greater than zero but less than 100.", "Invalid Max File Size", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtMaxSize.Focus()
            Exit Sub
        End If
        i = CDbl(sMaxSize)
        ' For example, 1.4 passes, while 0 or -2 is refused and setting e.Cancel keeps focus in
        ' the box.
        If i > 100 Or i <= 0 Then
            MessageBox.Show("The maximum file size should be a number greater than zero but less than 100.", "Invalid Max File Size", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtMaxSize.Focus()
            e.Cancel = True
            Exit Sub
        End If

    End Sub
    Private Sub rdoBackupPref_CheckedChanged( _
        ByVal sender As Object, ByVal e As System.EventArgs) _
         Handles rdoMulti.CheckedChanged

        ' Disk formatting applies only to the multi-disk mode, so the checkbox follows rdoMulti
        ' whenever it changes, including when Load selects it.
        chkFormat.Enabled = Me.rdoMulti.Checked

    End Sub
    Private Sub rdoSplit_CheckedChanged( _
        ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles rdoSplit.CheckedChanged

        If Me.rdoSplit.Checked Then
            lblMaxSize.Enabled = True
            txtMaxSize.Enabled = True
        Else
            lblMaxSize.Enabled = False
            txtMaxSize.Enabled = False
        End If

    End Sub
    Private Sub btnOK_Click( _
        ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnOK.Click

        Dim rc As String
        ' rc is reused for successive values, so each save must happen before rc is overwritten.
        If rdoMulti.Checked Then rc = "Multi" Else If rdoSplit.Checked Then rc = "Split" Else rc = "Single"
        Reports.AppState.Company.SaveSetting("Utilities", "Backup Option", rc)
        If chkFormat.Checked Then rc = "1" Else rc = "0"
        Reports.AppState.Company.SaveSetting("Utilities", "Format Multiple Backup Disks", rc)
        ' Non-numeric text falls back to the 1.4 default, so the stored size is always numeric.
        If Not IsNumeric(txtMaxSize.Text) Then txtMaxSize.Text = "1.4"
        Reports.AppState.Company.SaveSetting("Utilities", "Maximum Backup Split File Size", txtMaxSize.Text)
        ' Setting DialogResult ends a modal dialog and lets the caller read OK.
        Me.DialogResult = DialogResult.OK

    End Sub
    Private Sub btnCancel_Click( _
        ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnCancel.Click

        Me.DialogResult = DialogResult.Cancel

    End Sub
    Private Sub btnHelp_Click( _
        ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnHelp.Click

        ShowHelp()

    End Sub
    Private Sub frmUtBackup_Setup_HelpRequested( _
        ByVal sender As Object, ByVal E As System.Windows.Forms.HelpEventArgs) _
        Handles Me.HelpRequested

        ' Marking the request handled stops the F1 help request from being processed further, so
        ' only this form's topic opens.
        E.Handled = True
        ShowHelp()


    End Sub
    Private Sub ShowHelp()

        Call RenbeTix.Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "UtBackup")

    End Sub

#End Region

End Class
End Namespace
