Namespace RenbeTix
Partial Class frmMM1099Process
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnTransmitter = New System.Windows.Forms.Button
        Me.btnView = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnJournal = New System.Windows.Forms.Button
        Me.btnCreate = New System.Windows.Forms.Button
        Me.rdoOriginal = New System.Windows.Forms.RadioButton
        Me.rdoReplacement = New System.Windows.Forms.RadioButton
        Me.txtFile = New System.Windows.Forms.TextBox
        Me.lblFile = New System.Windows.Forms.Label
        Me.lblReplacement = New System.Windows.Forms.Label
        Me.txtReplacement = New System.Windows.Forms.TextBox
        Me.rdoTest = New System.Windows.Forms.RadioButton
        Me.chkPriorYear = New System.Windows.Forms.CheckBox
        Me.grpFileType = New System.Windows.Forms.GroupBox
        Me.grpMedia = New System.Windows.Forms.GroupBox
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.grpAdvanced = New System.Windows.Forms.GroupBox
        Me.grpFileType.SuspendLayout()
        Me.grpMedia.SuspendLayout()
        Me.grpAdvanced.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnTransmitter
        '
        Me.btnTransmitter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTransmitter.Location = New System.Drawing.Point(406, 16)
        Me.btnTransmitter.Name = "btnTransmitter"
        Me.btnTransmitter.Size = New System.Drawing.Size(104, 24)
        Me.btnTransmitter.TabIndex = 3
        Me.btnTransmitter.Text = "Transmitter Setup..."
        '
        'btnView
        '
        Me.btnView.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnView.Location = New System.Drawing.Point(406, 92)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(104, 24)
        Me.btnView.TabIndex = 5
        Me.btnView.Text = "View File"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(406, 200)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(104, 24)
        Me.btnHelp.TabIndex = 9
        Me.btnHelp.Text = "Help"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(406, 170)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(104, 24)
        Me.btnClose.TabIndex = 8
        Me.btnClose.Text = "Close"
        '
        'btnJournal
        '
        Me.btnJournal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJournal.Location = New System.Drawing.Point(406, 122)
        Me.btnJournal.Name = "btnJournal"
        Me.btnJournal.Size = New System.Drawing.Size(104, 24)
        Me.btnJournal.TabIndex = 6
        Me.btnJournal.Text = "Journal"
        '
        'btnCreate
        '
        Me.btnCreate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCreate.Location = New System.Drawing.Point(406, 46)
        Me.btnCreate.Name = "btnCreate"
        Me.btnCreate.Size = New System.Drawing.Size(104, 24)
        Me.btnCreate.TabIndex = 4
        Me.btnCreate.Text = "Create File"
        '
        'rdoOriginal
        '
        Me.rdoOriginal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoOriginal.Location = New System.Drawing.Point(20, 24)
        Me.rdoOriginal.Name = "rdoOriginal"
        Me.rdoOriginal.Size = New System.Drawing.Size(120, 16)
        Me.rdoOriginal.TabIndex = 0
        Me.rdoOriginal.Text = "Original file."
        '
        'rdoReplacement
        '
        Me.rdoReplacement.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoReplacement.Location = New System.Drawing.Point(20, 46)
        Me.rdoReplacement.Name = "rdoReplacement"
        Me.rdoReplacement.Size = New System.Drawing.Size(120, 16)
        Me.rdoReplacement.TabIndex = 1
        Me.rdoReplacement.Text = "Replacement file."
        '
        'txtFile
        '
        Me.txtFile.Location = New System.Drawing.Point(97, 28)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(236, 20)
        Me.txtFile.TabIndex = 1
        '
        'lblFile
        '
        Me.lblFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFile.Location = New System.Drawing.Point(17, 32)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(76, 16)
        Me.lblFile.TabIndex = 0
        Me.lblFile.Text = "File Name:"
        '
        'lblReplacement
        '
        Me.lblReplacement.Enabled = False
        Me.lblReplacement.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblReplacement.Location = New System.Drawing.Point(159, 47)
        Me.lblReplacement.Name = "lblReplacement"
        Me.lblReplacement.Size = New System.Drawing.Size(124, 16)
        Me.lblReplacement.TabIndex = 2
        Me.lblReplacement.Text = "Replacement Character:"
        '
        'txtReplacement
        '
        Me.txtReplacement.Enabled = False
        Me.txtReplacement.Location = New System.Drawing.Point(289, 44)
        Me.txtReplacement.Name = "txtReplacement"
        Me.txtReplacement.Size = New System.Drawing.Size(40, 20)
        Me.txtReplacement.TabIndex = 3
        '
        'rdoTest
        '
        Me.rdoTest.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoTest.Location = New System.Drawing.Point(20, 68)
        Me.rdoTest.Name = "rdoTest"
        Me.rdoTest.Size = New System.Drawing.Size(120, 16)
        Me.rdoTest.TabIndex = 4
        Me.rdoTest.Text = "Test file."
        '
        'chkPriorYear
        '
        Me.chkPriorYear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPriorYear.Location = New System.Drawing.Point(20, 24)
        Me.chkPriorYear.Name = "chkPriorYear"
        Me.chkPriorYear.Size = New System.Drawing.Size(228, 16)
        Me.chkPriorYear.TabIndex = 0
        Me.chkPriorYear.Text = "Include a prior year indicator."
        '
        'grpFileType
        '
        Me.grpFileType.Controls.Add(Me.rdoTest)
        Me.grpFileType.Controls.Add(Me.lblReplacement)
        Me.grpFileType.Controls.Add(Me.txtReplacement)
        Me.grpFileType.Controls.Add(Me.rdoOriginal)
        Me.grpFileType.Controls.Add(Me.rdoReplacement)
        Me.grpFileType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpFileType.Location = New System.Drawing.Point(16, 16)
        Me.grpFileType.Name = "grpFileType"
        Me.grpFileType.Size = New System.Drawing.Size(371, 100)
        Me.grpFileType.TabIndex = 0
        Me.grpFileType.TabStop = False
        Me.grpFileType.Text = "File Type"
        '
        'grpMedia
        '
        Me.grpMedia.Controls.Add(Me.btnBrowse)
        Me.grpMedia.Controls.Add(Me.txtFile)
        Me.grpMedia.Controls.Add(Me.lblFile)
        Me.grpMedia.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpMedia.Location = New System.Drawing.Point(16, 124)
        Me.grpMedia.Name = "grpMedia"
        Me.grpMedia.Size = New System.Drawing.Size(371, 82)
        Me.grpMedia.TabIndex = 1
        Me.grpMedia.TabStop = False
        Me.grpMedia.Text = "Media"
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(335, 27)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(24, 22)
        Me.btnBrowse.TabIndex = 2
        Me.btnBrowse.Text = "..."
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'grpAdvanced
        '
        Me.grpAdvanced.Controls.Add(Me.chkPriorYear)
        Me.grpAdvanced.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpAdvanced.Location = New System.Drawing.Point(16, 212)
        Me.grpAdvanced.Name = "grpAdvanced"
        Me.grpAdvanced.Size = New System.Drawing.Size(371, 56)
        Me.grpAdvanced.TabIndex = 2
        Me.grpAdvanced.TabStop = False
        Me.grpAdvanced.Text = "Late Submission"
        '
        'frmMM1099Process
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(533, 297)
        Me.Controls.Add(Me.grpAdvanced)
        Me.Controls.Add(Me.grpMedia)
        Me.Controls.Add(Me.grpFileType)
        Me.Controls.Add(Me.btnTransmitter)
        Me.Controls.Add(Me.btnView)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnJournal)
        Me.Controls.Add(Me.btnCreate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmMM1099Process"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Form 1099 Electronic Filing Processing"
        Me.grpFileType.ResumeLayout(False)
        Me.grpFileType.PerformLayout()
        Me.grpMedia.ResumeLayout(False)
        Me.grpMedia.PerformLayout()
        Me.grpAdvanced.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnTransmitter As System.Windows.Forms.Button
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnJournal As System.Windows.Forms.Button
    Friend WithEvents btnCreate As System.Windows.Forms.Button
    Friend WithEvents rdoOriginal As System.Windows.Forms.RadioButton
    Friend WithEvents rdoReplacement As System.Windows.Forms.RadioButton
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents lblReplacement As System.Windows.Forms.Label
    Friend WithEvents txtReplacement As System.Windows.Forms.TextBox
    Friend WithEvents rdoTest As System.Windows.Forms.RadioButton
    Friend WithEvents chkPriorYear As System.Windows.Forms.CheckBox
    Friend WithEvents grpFileType As System.Windows.Forms.GroupBox
    Friend WithEvents grpMedia As System.Windows.Forms.GroupBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents grpAdvanced As System.Windows.Forms.GroupBox

#End Region
End Class
End Namespace
