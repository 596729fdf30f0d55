Imports System.IO
Imports Reports

Namespace RenbeTix
''' <summary>
''' Backs up the open company's data file to a .B09 archive (Utilities > Backup Company Data and the
''' Backup toolbar button, through PGeneral.DoBackup). The split and multi-volume choices are the ones
''' frmUtBackup_Setup stores under "Utilities"; the archive name is kept as "Backup File" for the next
''' backup and for Restore.
''' </summary>
Public Class frmUtBackup

    Private Sub frmUtBackup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ls_File As String

        Me.txtCoName.Text = AppState.Company.Name
        ' The first backup of a company suggests its data file name with .B09, in the same folder.
        ls_File = AppState.Company.GetSetting("Utilities", "Backup File", "")
        If ls_File = "" Then ls_File = Path.ChangeExtension(AppState.Company.Database, ".B09")
        Me.txtBackupFile.Text = ls_File
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim ls_File As String = Me.txtBackupFile.Text.Trim
        Dim ls_Option As String
        Dim lr_MaxSize As Double = 1.4

        If ls_File = "" Then
            MessageBox.Show("No backup file name has been specified.  You must provide a file name to back up the data.", "Missing File Name", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If Path.GetExtension(ls_File) = "" Then ls_File = Path.ChangeExtension(ls_File, ".B09")

        ls_Option = AppState.Company.GetSetting("Utilities", "Backup Option", "Single")
        Dim ls_MaxSize As String = AppState.Company.GetSetting("Utilities", "Maximum Backup Split File Size", "1.4")
        If IsNumeric(ls_MaxSize) Then lr_MaxSize = CDbl(ls_MaxSize)

        ' The archive is written anew each time.
        If File.Exists(ls_File) Then File.Delete(ls_File)

        Me.lblProgress.Visible = True
        Me.prg.Visible = True
        Me.btnOK.Enabled = False
        If clsUtilities.BackupCompany(AppState.Company.Name, AppState.Company.Database, ls_File, _
                ls_Option = "Multi", CBool(AppState.Company.GetSetting("Utilities", "Format Multiple Backup Disks", "0")), _
                ls_Option = "Split", lr_MaxSize, Me.prg) Then
            AppState.Company.SaveSetting("Utilities", "Backup File", ls_File)
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            Me.btnOK.Enabled = True
            Me.lblProgress.Visible = False
            Me.prg.Visible = False
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetup.Click
        Dim lo_Setup As New frmUtBackup_Setup
        lo_Setup.ShowDialog(Me)
    End Sub

    Private Sub btnFileBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFileBrowse.Click
        Dim lo_CDS As New SaveFileDialog
        With lo_CDS
            .Title = "Backup Data"
            .Filter = "RenbeTix Backup Files (*.B09)|*.B09|All Files (*.*)|*.*"
            .FilterIndex = 0
            .DefaultExt = "B09"
            .OverwritePrompt = True
            Try
                .InitialDirectory = Path.GetDirectoryName(Me.txtBackupFile.Text)
                .FileName = Path.GetFileName(Me.txtBackupFile.Text)
            Catch
            End Try
            If .ShowDialog(Me) = DialogResult.OK Then Me.txtBackupFile.Text = .FileName
        End With
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub frmUtBackup_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        Call RenbeTix.Support.cGen.ShowHelpTopic(AppState.MainForm, "UtBackup")
    End Sub

End Class
End Namespace
