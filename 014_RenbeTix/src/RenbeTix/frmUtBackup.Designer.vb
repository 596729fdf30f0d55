Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUtBackup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblCoName = New System.Windows.Forms.Label
        Me.txtCoName = New System.Windows.Forms.TextBox
        Me.lblBackupFile = New System.Windows.Forms.Label
        Me.txtBackupFile = New System.Windows.Forms.TextBox
        Me.btnFileBrowse = New System.Windows.Forms.Button
        Me.lblProgress = New System.Windows.Forms.Label
        Me.prg = New System.Windows.Forms.ProgressBar
        Me.btnSetup = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblCoName
        '
        Me.lblCoName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCoName.Location = New System.Drawing.Point(20, 24)
        Me.lblCoName.Name = "lblCoName"
        Me.lblCoName.Size = New System.Drawing.Size(92, 16)
        Me.lblCoName.TabIndex = 0
        Me.lblCoName.Text = "Company Name:"
        '
        'txtCoName
        '
        Me.txtCoName.Location = New System.Drawing.Point(116, 20)
        Me.txtCoName.Name = "txtCoName"
        Me.txtCoName.ReadOnly = True
        Me.txtCoName.Size = New System.Drawing.Size(460, 20)
        Me.txtCoName.TabIndex = 1
        Me.txtCoName.TabStop = False
        '
        'lblBackupFile
        '
        Me.lblBackupFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBackupFile.Location = New System.Drawing.Point(20, 52)
        Me.lblBackupFile.Name = "lblBackupFile"
        Me.lblBackupFile.Size = New System.Drawing.Size(92, 16)
        Me.lblBackupFile.TabIndex = 2
        Me.lblBackupFile.Text = "To Backup File:"
        '
        'txtBackupFile
        '
        Me.txtBackupFile.Location = New System.Drawing.Point(116, 48)
        Me.txtBackupFile.Name = "txtBackupFile"
        Me.txtBackupFile.Size = New System.Drawing.Size(436, 20)
        Me.txtBackupFile.TabIndex = 3
        '
        'btnFileBrowse
        '
        Me.btnFileBrowse.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnFileBrowse.Location = New System.Drawing.Point(558, 48)
        Me.btnFileBrowse.Name = "btnFileBrowse"
        Me.btnFileBrowse.Size = New System.Drawing.Size(20, 20)
        Me.btnFileBrowse.TabIndex = 4
        Me.btnFileBrowse.TabStop = False
        Me.btnFileBrowse.Text = "..."
        '
        'lblProgress
        '
        Me.lblProgress.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblProgress.Location = New System.Drawing.Point(20, 84)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(92, 16)
        Me.lblProgress.TabIndex = 5
        Me.lblProgress.Text = "Progress:"
        Me.lblProgress.Visible = False
        '
        'prg
        '
        Me.prg.Location = New System.Drawing.Point(116, 80)
        Me.prg.Name = "prg"
        Me.prg.Size = New System.Drawing.Size(460, 20)
        Me.prg.TabIndex = 6
        Me.prg.Visible = False
        '
        'btnSetup
        '
        Me.btnSetup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSetup.Location = New System.Drawing.Point(20, 120)
        Me.btnSetup.Name = "btnSetup"
        Me.btnSetup.Size = New System.Drawing.Size(96, 24)
        Me.btnSetup.TabIndex = 7
        Me.btnSetup.Text = "&Options..."
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(480, 120)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 10
        Me.btnHelp.Text = "&Help"
        '
        'btnCancel
        '
        Me.btnCancel.CausesValidation = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(376, 120)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(272, 120)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "&Backup"
        '
        'frmUtBackup
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(598, 162)
        Me.Controls.Add(Me.lblCoName)
        Me.Controls.Add(Me.txtCoName)
        Me.Controls.Add(Me.lblBackupFile)
        Me.Controls.Add(Me.txtBackupFile)
        Me.Controls.Add(Me.btnFileBrowse)
        Me.Controls.Add(Me.lblProgress)
        Me.Controls.Add(Me.prg)
        Me.Controls.Add(Me.btnSetup)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnHelp)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUtBackup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Backup Data"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCoName As System.Windows.Forms.Label
    Friend WithEvents txtCoName As System.Windows.Forms.TextBox
    Friend WithEvents lblBackupFile As System.Windows.Forms.Label
    Friend WithEvents txtBackupFile As System.Windows.Forms.TextBox
    Friend WithEvents btnFileBrowse As System.Windows.Forms.Button
    Friend WithEvents lblProgress As System.Windows.Forms.Label
    Friend WithEvents prg As System.Windows.Forms.ProgressBar
    Friend WithEvents btnSetup As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
End Class
End Namespace
