Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUtBackup_Setup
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
        Me.rdoSplit = New System.Windows.Forms.RadioButton
        Me.rdoMulti = New System.Windows.Forms.RadioButton
        Me.rdoSingle = New System.Windows.Forms.RadioButton
        Me.txtMaxSize = New System.Windows.Forms.TextBox
        Me.lblMaxSize = New System.Windows.Forms.Label
        Me.chkFormat = New System.Windows.Forms.CheckBox
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'rdoSplit
        '
        Me.rdoSplit.AutoSize = True
        Me.rdoSplit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoSplit.Location = New System.Drawing.Point(22, 95)
        Me.rdoSplit.Name = "rdoSplit"
        Me.rdoSplit.Size = New System.Drawing.Size(190, 18)
        Me.rdoSplit.TabIndex = 3
        Me.rdoSplit.Text = "Split the backup into multiple files."
        '
        'rdoMulti
        '
        Me.rdoMulti.AutoSize = True
        Me.rdoMulti.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoMulti.Location = New System.Drawing.Point(22, 47)
        Me.rdoMulti.Name = "rdoMulti"
        Me.rdoMulti.Size = New System.Drawing.Size(172, 18)
        Me.rdoMulti.TabIndex = 1
        Me.rdoMulti.Text = "Use multiple disks for backup."
        '
        'rdoSingle
        '
        Me.rdoSingle.AutoSize = True
        Me.rdoSingle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoSingle.Location = New System.Drawing.Point(22, 19)
        Me.rdoSingle.Name = "rdoSingle"
        Me.rdoSingle.Size = New System.Drawing.Size(159, 18)
        Me.rdoSingle.TabIndex = 0
        Me.rdoSingle.Text = "Create a single backup file."
        '
        'txtMaxSize
        '
        Me.txtMaxSize.Enabled = False
        Me.txtMaxSize.Location = New System.Drawing.Point(212, 112)
        Me.txtMaxSize.Name = "txtMaxSize"
        Me.txtMaxSize.Size = New System.Drawing.Size(48, 20)
        Me.txtMaxSize.TabIndex = 5
        '
        'lblMaxSize
        '
        Me.lblMaxSize.AutoSize = True
        Me.lblMaxSize.Enabled = False
        Me.lblMaxSize.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMaxSize.Location = New System.Drawing.Point(38, 115)
        Me.lblMaxSize.Name = "lblMaxSize"
        Me.lblMaxSize.Size = New System.Drawing.Size(168, 13)
        Me.lblMaxSize.TabIndex = 4
        Me.lblMaxSize.Text = "Maximum File Size (in Megabytes):"
        '
        'chkFormat
        '
        Me.chkFormat.AutoSize = True
        Me.chkFormat.Enabled = False
        Me.chkFormat.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFormat.Location = New System.Drawing.Point(37, 67)
        Me.chkFormat.Name = "chkFormat"
        Me.chkFormat.Size = New System.Drawing.Size(244, 18)
        Me.chkFormat.TabIndex = 2
        Me.chkFormat.Text = "Automatically format each disk before writing."
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(299, 79)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 8
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.CausesValidation = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(299, 49)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(299, 19)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        '
        'frmUtBackup_Setup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(414, 172)
        Me.Controls.Add(Me.rdoSplit)
        Me.Controls.Add(Me.rdoMulti)
        Me.Controls.Add(Me.rdoSingle)
        Me.Controls.Add(Me.txtMaxSize)
        Me.Controls.Add(Me.lblMaxSize)
        Me.Controls.Add(Me.chkFormat)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmUtBackup_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Backup Options"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rdoSplit As System.Windows.Forms.RadioButton
    Friend WithEvents rdoMulti As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSingle As System.Windows.Forms.RadioButton
    Friend WithEvents txtMaxSize As System.Windows.Forms.TextBox
    Friend WithEvents lblMaxSize As System.Windows.Forms.Label
    Friend WithEvents chkFormat As System.Windows.Forms.CheckBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
End Class
End Namespace
