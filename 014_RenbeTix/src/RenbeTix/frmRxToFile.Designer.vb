Namespace RenbeTix
Partial Class frmRxToFile
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtRun As System.Windows.Forms.TextBox
    Friend WithEvents chkUseQuotes As System.Windows.Forms.CheckBox
    Friend WithEvents chkPassFile As System.Windows.Forms.CheckBox
    Friend WithEvents btnRunBrowse As System.Windows.Forms.Button
    Friend WithEvents btnRun As System.Windows.Forms.Button
    Friend WithEvents lblRun As System.Windows.Forms.Label
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents txtReport As System.Windows.Forms.TextBox
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents btnFileBrowse As System.Windows.Forms.Button
    Friend WithEvents btnFile As System.Windows.Forms.Button
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents grpFile As System.Windows.Forms.GroupBox
    Friend WithEvents cboDelimiter As System.Windows.Forms.ComboBox
    Friend WithEvents lblDelimiter As System.Windows.Forms.Label
    Friend WithEvents chkQuotes As System.Windows.Forms.CheckBox
    Friend WithEvents chkTotals As System.Windows.Forms.CheckBox
    Friend WithEvents chkHeading As System.Windows.Forms.CheckBox
    Friend WithEvents grpProgram As System.Windows.Forms.GroupBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txtRun = New System.Windows.Forms.TextBox()
        Me.chkUseQuotes = New System.Windows.Forms.CheckBox()
        Me.chkPassFile = New System.Windows.Forms.CheckBox()
        Me.btnRunBrowse = New System.Windows.Forms.Button()
        Me.btnRun = New System.Windows.Forms.Button()
        Me.lblRun = New System.Windows.Forms.Label()
        Me.btnView = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.txtReport = New System.Windows.Forms.TextBox()
        Me.txtFile = New System.Windows.Forms.TextBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.btnFileBrowse = New System.Windows.Forms.Button()
        Me.btnFile = New System.Windows.Forms.Button()
        Me.lblFile = New System.Windows.Forms.Label()
        Me.grpFile = New System.Windows.Forms.GroupBox()
        Me.cboDelimiter = New System.Windows.Forms.ComboBox()
        Me.lblDelimiter = New System.Windows.Forms.Label()
        Me.chkQuotes = New System.Windows.Forms.CheckBox()
        Me.chkTotals = New System.Windows.Forms.CheckBox()
        Me.chkHeading = New System.Windows.Forms.CheckBox()
        Me.grpProgram = New System.Windows.Forms.GroupBox()
        Me.grpFile.SuspendLayout()
        Me.grpProgram.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtRun
        '
        Me.txtRun.Location = New System.Drawing.Point(80, 24)
        Me.txtRun.Name = "txtRun"
        Me.txtRun.Size = New System.Drawing.Size(416, 20)
        Me.txtRun.TabIndex = 1
        '
        'chkUseQuotes
        '
        Me.chkUseQuotes.Enabled = False
        Me.chkUseQuotes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUseQuotes.Location = New System.Drawing.Point(28, 72)
        Me.chkUseQuotes.Name = "chkUseQuotes"
        Me.chkUseQuotes.Size = New System.Drawing.Size(480, 16)
        Me.chkUseQuotes.TabIndex = 4
        Me.chkUseQuotes.Text = "Surround the file name with quotation marks."
        '
        'chkPassFile
        '
        Me.chkPassFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPassFile.Location = New System.Drawing.Point(12, 52)
        Me.chkPassFile.Name = "chkPassFile"
        Me.chkPassFile.Size = New System.Drawing.Size(496, 16)
        Me.chkPassFile.TabIndex = 3
        Me.chkPassFile.Text = "Pass the exported file name as an argument to the program."
        '
        'btnRunBrowse
        '
        Me.btnRunBrowse.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRunBrowse.Location = New System.Drawing.Point(500, 24)
        Me.btnRunBrowse.Name = "btnRunBrowse"
        Me.btnRunBrowse.Size = New System.Drawing.Size(20, 20)
        Me.btnRunBrowse.TabIndex = 2
        Me.btnRunBrowse.Text = "..."
        '
        'btnRun
        '
        Me.btnRun.Enabled = False
        Me.btnRun.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRun.Location = New System.Drawing.Point(424, 96)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(96, 24)
        Me.btnRun.TabIndex = 5
        Me.btnRun.Text = "Run Program"
        '
        'lblRun
        '
        Me.lblRun.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRun.Location = New System.Drawing.Point(8, 28)
        Me.lblRun.Name = "lblRun"
        Me.lblRun.Size = New System.Drawing.Size(68, 16)
        Me.lblRun.TabIndex = 0
        Me.lblRun.Text = "Program:"
        '
        'btnView
        '
        Me.btnView.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnView.Location = New System.Drawing.Point(576, 80)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(96, 24)
        Me.btnView.TabIndex = 9
        Me.btnView.Text = "View File"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(576, 112)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 10
        Me.btnHelp.Text = "Help"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(576, 16)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Text = "Close"
        '
        'txtReport
        '
        Me.txtReport.Location = New System.Drawing.Point(100, 16)
        Me.txtReport.Name = "txtReport"
        Me.txtReport.ReadOnly = True
        Me.txtReport.Size = New System.Drawing.Size(456, 20)
        Me.txtReport.TabIndex = 1
        Me.txtReport.TabStop = False
        '
        'txtFile
        '
        Me.txtFile.Location = New System.Drawing.Point(100, 48)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(432, 20)
        Me.txtFile.TabIndex = 3
        '
        'lblTitle
        '
        Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitle.Location = New System.Drawing.Point(24, 20)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(72, 16)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Report:"
        '
        'btnFileBrowse
        '
        Me.btnFileBrowse.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnFileBrowse.Location = New System.Drawing.Point(536, 48)
        Me.btnFileBrowse.Name = "btnFileBrowse"
        Me.btnFileBrowse.Size = New System.Drawing.Size(20, 20)
        Me.btnFileBrowse.TabIndex = 4
        Me.btnFileBrowse.Text = "..."
        '
        'btnFile
        '
        Me.btnFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnFile.Location = New System.Drawing.Point(576, 48)
        Me.btnFile.Name = "btnFile"
        Me.btnFile.Size = New System.Drawing.Size(96, 24)
        Me.btnFile.TabIndex = 8
        Me.btnFile.Text = "Create File"
        '
        'lblFile
        '
        Me.lblFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFile.Location = New System.Drawing.Point(24, 52)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(72, 16)
        Me.lblFile.TabIndex = 2
        Me.lblFile.Text = "Export File:"
        '
        'grpFile
        '
        Me.grpFile.Controls.Add(Me.cboDelimiter)
        Me.grpFile.Controls.Add(Me.lblDelimiter)
        Me.grpFile.Controls.Add(Me.chkQuotes)
        Me.grpFile.Controls.Add(Me.chkTotals)
        Me.grpFile.Controls.Add(Me.chkHeading)
        Me.grpFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpFile.Location = New System.Drawing.Point(20, 80)
        Me.grpFile.Name = "grpFile"
        Me.grpFile.Size = New System.Drawing.Size(536, 152)
        Me.grpFile.TabIndex = 5
        Me.grpFile.TabStop = False
        Me.grpFile.Text = "File Options"
        '
        'cboDelimiter
        '
        Me.cboDelimiter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDelimiter.Items.AddRange(New Object() {"Tab Character", "Comma", "Semicolon", "Space"})
        Me.cboDelimiter.Location = New System.Drawing.Point(80, 104)
        Me.cboDelimiter.Name = "cboDelimiter"
        Me.cboDelimiter.Size = New System.Drawing.Size(116, 21)
        Me.cboDelimiter.TabIndex = 4
        '
        'lblDelimiter
        '
        Me.lblDelimiter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDelimiter.Location = New System.Drawing.Point(16, 108)
        Me.lblDelimiter.Name = "lblDelimiter"
        Me.lblDelimiter.Size = New System.Drawing.Size(60, 16)
        Me.lblDelimiter.TabIndex = 3
        Me.lblDelimiter.Text = "Delimiter:"
        '
        'chkQuotes
        '
        Me.chkQuotes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkQuotes.Location = New System.Drawing.Point(16, 80)
        Me.chkQuotes.Name = "chkQuotes"
        Me.chkQuotes.Size = New System.Drawing.Size(496, 16)
        Me.chkQuotes.TabIndex = 2
        Me.chkQuotes.Text = "Surround each field with quotation marks."
        '
        'chkTotals
        '
        Me.chkTotals.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkTotals.Location = New System.Drawing.Point(16, 56)
        Me.chkTotals.Name = "chkTotals"
        Me.chkTotals.Size = New System.Drawing.Size(496, 16)
        Me.chkTotals.TabIndex = 1
        Me.chkTotals.Text = "Include a 'Totals' line."
        '
        'chkHeading
        '
        Me.chkHeading.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkHeading.Location = New System.Drawing.Point(16, 32)
        Me.chkHeading.Name = "chkHeading"
        Me.chkHeading.Size = New System.Drawing.Size(496, 16)
        Me.chkHeading.TabIndex = 0
        Me.chkHeading.Text = "Include a heading line"
        '
        'grpProgram
        '
        Me.grpProgram.Controls.Add(Me.txtRun)
        Me.grpProgram.Controls.Add(Me.lblRun)
        Me.grpProgram.Controls.Add(Me.btnRunBrowse)
        Me.grpProgram.Controls.Add(Me.chkUseQuotes)
        Me.grpProgram.Controls.Add(Me.chkPassFile)
        Me.grpProgram.Controls.Add(Me.btnRun)
        Me.grpProgram.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpProgram.Location = New System.Drawing.Point(20, 244)
        Me.grpProgram.Name = "grpProgram"
        Me.grpProgram.Size = New System.Drawing.Size(536, 132)
        Me.grpProgram.TabIndex = 6
        Me.grpProgram.TabStop = False
        Me.grpProgram.Text = "External Program"
        '
        'frmRxToFile
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(690, 404)
        Me.Controls.Add(Me.grpProgram)
        Me.Controls.Add(Me.btnView)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.txtReport)
        Me.Controls.Add(Me.txtFile)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.btnFileBrowse)
        Me.Controls.Add(Me.btnFile)
        Me.Controls.Add(Me.lblFile)
        Me.Controls.Add(Me.grpFile)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxToFile"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Report to File"
        Me.grpFile.ResumeLayout(False)
        Me.grpProgram.ResumeLayout(False)
        Me.grpProgram.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
