Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPmtEFTPSBatchProcess
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblRegistration = New System.Windows.Forms.Label
        Me.cboRegistration = New System.Windows.Forms.ComboBox
        Me.btnRegistration = New System.Windows.Forms.Button
        Me.lblCompany = New System.Windows.Forms.Label
        Me.txtCompany = New System.Windows.Forms.TextBox
        Me.btnCompany = New System.Windows.Forms.Button
        Me.btnExportBrowse = New System.Windows.Forms.Button
        Me.txtFile = New System.Windows.Forms.TextBox
        Me.btnFile = New System.Windows.Forms.Button
        Me.lblFile = New System.Windows.Forms.Label
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnView = New System.Windows.Forms.Button
        Me.ProgramLabel = New System.Windows.Forms.Label
        Me.btnExeBrowse = New System.Windows.Forms.Button
        Me.txtProgram = New System.Windows.Forms.TextBox
        Me.btnRun = New System.Windows.Forms.Button
        Me.ExeGroupBox = New System.Windows.Forms.GroupBox
        Me.grpProcess = New System.Windows.Forms.GroupBox
        Me.btnJournal = New System.Windows.Forms.Button
        Me.ExeGroupBox.SuspendLayout()
        Me.grpProcess.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblRegistration
        '
        Me.lblRegistration.AutoSize = True
        Me.lblRegistration.Location = New System.Drawing.Point(9, 28)
        Me.lblRegistration.Name = "lblRegistration"
        Me.lblRegistration.Size = New System.Drawing.Size(66, 13)
        Me.lblRegistration.TabIndex = 0
        Me.lblRegistration.Text = "Registration:"
        '
        'cboRegistration
        '
        Me.cboRegistration.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRegistration.FormattingEnabled = True
        Me.cboRegistration.Location = New System.Drawing.Point(80, 25)
        Me.cboRegistration.Name = "cboRegistration"
        Me.cboRegistration.Size = New System.Drawing.Size(409, 21)
        Me.cboRegistration.TabIndex = 1
        '
        'btnRegistration
        '
        Me.btnRegistration.Location = New System.Drawing.Point(508, 22)
        Me.btnRegistration.Name = "btnRegistration"
        Me.btnRegistration.Size = New System.Drawing.Size(114, 24)
        Me.btnRegistration.TabIndex = 7
        Me.btnRegistration.Text = "Registrations..."
        Me.btnRegistration.UseVisualStyleBackColor = True
        '
        'lblCompany
        '
        Me.lblCompany.AutoSize = True
        Me.lblCompany.Location = New System.Drawing.Point(9, 58)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(54, 13)
        Me.lblCompany.TabIndex = 2
        Me.lblCompany.Text = "Company:"
        '
        'txtCompany
        '
        Me.txtCompany.Location = New System.Drawing.Point(80, 55)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.ReadOnly = True
        Me.txtCompany.Size = New System.Drawing.Size(409, 20)
        Me.txtCompany.TabIndex = 3
        '
        'btnCompany
        '
        Me.btnCompany.Location = New System.Drawing.Point(508, 52)
        Me.btnCompany.Name = "btnCompany"
        Me.btnCompany.Size = New System.Drawing.Size(114, 24)
        Me.btnCompany.TabIndex = 8
        Me.btnCompany.Text = "Select Companies..."
        Me.btnCompany.UseVisualStyleBackColor = True
        '
        'btnExportBrowse
        '
        Me.btnExportBrowse.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExportBrowse.Location = New System.Drawing.Point(465, 84)
        Me.btnExportBrowse.Name = "btnExportBrowse"
        Me.btnExportBrowse.Size = New System.Drawing.Size(24, 22)
        Me.btnExportBrowse.TabIndex = 6
        Me.btnExportBrowse.Text = "..."
        Me.btnExportBrowse.UseVisualStyleBackColor = True
        '
        'txtFile
        '
        Me.txtFile.Location = New System.Drawing.Point(80, 85)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(383, 20)
        Me.txtFile.TabIndex = 5
        '
        'btnFile
        '
        Me.btnFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnFile.Location = New System.Drawing.Point(508, 82)
        Me.btnFile.Name = "btnFile"
        Me.btnFile.Size = New System.Drawing.Size(114, 24)
        Me.btnFile.TabIndex = 9
        Me.btnFile.Text = "Create File"
        '
        'lblFile
        '
        Me.lblFile.AutoSize = True
        Me.lblFile.Location = New System.Drawing.Point(9, 88)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(26, 13)
        Me.lblFile.TabIndex = 4
        Me.lblFile.Text = "File:"
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(508, 202)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(114, 24)
        Me.btnHelp.TabIndex = 12
        Me.btnHelp.Text = "Help"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(508, 172)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(114, 24)
        Me.btnClose.TabIndex = 11
        Me.btnClose.Text = "Close"
        '
        'btnView
        '
        Me.btnView.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnView.Location = New System.Drawing.Point(508, 112)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(114, 24)
        Me.btnView.TabIndex = 10
        Me.btnView.Text = "View File"
        '
        'ProgramLabel
        '
        Me.ProgramLabel.AutoSize = True
        Me.ProgramLabel.Location = New System.Drawing.Point(9, 31)
        Me.ProgramLabel.Name = "ProgramLabel"
        Me.ProgramLabel.Size = New System.Drawing.Size(49, 13)
        Me.ProgramLabel.TabIndex = 0
        Me.ProgramLabel.Text = "Program:"
        '
        'btnExeBrowse
        '
        Me.btnExeBrowse.Location = New System.Drawing.Point(465, 27)
        Me.btnExeBrowse.Name = "btnExeBrowse"
        Me.btnExeBrowse.Size = New System.Drawing.Size(24, 22)
        Me.btnExeBrowse.TabIndex = 2
        Me.btnExeBrowse.Text = "..."
        Me.btnExeBrowse.UseVisualStyleBackColor = True
        '
        'txtProgram
        '
        Me.txtProgram.Location = New System.Drawing.Point(80, 28)
        Me.txtProgram.Name = "txtProgram"
        Me.txtProgram.Size = New System.Drawing.Size(383, 20)
        Me.txtProgram.TabIndex = 1
        '
        'btnRun
        '
        Me.btnRun.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRun.Location = New System.Drawing.Point(506, 25)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(114, 24)
        Me.btnRun.TabIndex = 3
        Me.btnRun.Text = "Run"
        '
        'ExeGroupBox
        '
        Me.ExeGroupBox.Controls.Add(Me.ProgramLabel)
        Me.ExeGroupBox.Controls.Add(Me.btnRun)
        Me.ExeGroupBox.Controls.Add(Me.txtProgram)
        Me.ExeGroupBox.Controls.Add(Me.btnExeBrowse)
        Me.ExeGroupBox.Location = New System.Drawing.Point(10, 257)
        Me.ExeGroupBox.Name = "ExeGroupBox"
        Me.ExeGroupBox.Size = New System.Drawing.Size(633, 76)
        Me.ExeGroupBox.TabIndex = 1
        Me.ExeGroupBox.TabStop = False
        Me.ExeGroupBox.Text = "Batch Provider Program"
        '
        'grpProcess
        '
        Me.grpProcess.Controls.Add(Me.btnJournal)
        Me.grpProcess.Controls.Add(Me.cboRegistration)
        Me.grpProcess.Controls.Add(Me.lblRegistration)
        Me.grpProcess.Controls.Add(Me.btnHelp)
        Me.grpProcess.Controls.Add(Me.btnView)
        Me.grpProcess.Controls.Add(Me.btnClose)
        Me.grpProcess.Controls.Add(Me.btnRegistration)
        Me.grpProcess.Controls.Add(Me.lblCompany)
        Me.grpProcess.Controls.Add(Me.txtCompany)
        Me.grpProcess.Controls.Add(Me.lblFile)
        Me.grpProcess.Controls.Add(Me.btnCompany)
        Me.grpProcess.Controls.Add(Me.btnExportBrowse)
        Me.grpProcess.Controls.Add(Me.btnFile)
        Me.grpProcess.Controls.Add(Me.txtFile)
        Me.grpProcess.Location = New System.Drawing.Point(10, 12)
        Me.grpProcess.Name = "grpProcess"
        Me.grpProcess.Size = New System.Drawing.Size(633, 239)
        Me.grpProcess.TabIndex = 0
        Me.grpProcess.TabStop = False
        Me.grpProcess.Text = "EFTPS Batch Process"
        '
        'btnJournal
        '
        Me.btnJournal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJournal.Location = New System.Drawing.Point(508, 142)
        Me.btnJournal.Name = "btnJournal"
        Me.btnJournal.Size = New System.Drawing.Size(114, 24)
        Me.btnJournal.TabIndex = 13
        Me.btnJournal.Text = "Journal"
        '
        'frmPmtEFTPSBatchProcess
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(654, 345)
        Me.Controls.Add(Me.grpProcess)
        Me.Controls.Add(Me.ExeGroupBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmPmtEFTPSBatchProcess"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " EFTPS Batch Processing"
        Me.ExeGroupBox.ResumeLayout(False)
        Me.ExeGroupBox.PerformLayout()
        Me.grpProcess.ResumeLayout(False)
        Me.grpProcess.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblRegistration As System.Windows.Forms.Label
    Friend WithEvents cboRegistration As System.Windows.Forms.ComboBox
    Friend WithEvents btnRegistration As System.Windows.Forms.Button
    Friend WithEvents lblCompany As System.Windows.Forms.Label
    Friend WithEvents txtCompany As System.Windows.Forms.TextBox
    Friend WithEvents btnCompany As System.Windows.Forms.Button
    Friend WithEvents btnExportBrowse As System.Windows.Forms.Button
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents btnFile As System.Windows.Forms.Button
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents ProgramLabel As System.Windows.Forms.Label
    Friend WithEvents btnExeBrowse As System.Windows.Forms.Button
    Friend WithEvents txtProgram As System.Windows.Forms.TextBox
    Friend WithEvents btnRun As System.Windows.Forms.Button
    Friend WithEvents ExeGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents grpProcess As System.Windows.Forms.GroupBox
    Friend WithEvents btnJournal As System.Windows.Forms.Button

End Class
End Namespace
