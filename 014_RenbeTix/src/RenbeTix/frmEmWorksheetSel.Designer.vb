Imports RenbeTix.Support

Namespace RenbeTix
Partial Class frmEmWorksheetSel
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        '   Clean up any resources being used.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnDisplay = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.lnkSelect = New System.Windows.Forms.LinkLabel
        Me.chkInactive = New System.Windows.Forms.CheckBox
        Me.lst = New System.Windows.Forms.ListBox
        Me.lblPayDate = New System.Windows.Forms.Label
        Me.dtpPayDate = New RenbeTix.Controls.DatePicker
        Me.grp = New System.Windows.Forms.GroupBox
        Me.txtText = New System.Windows.Forms.TextBox
        Me.lblText = New System.Windows.Forms.Label
        Me.rdoText = New System.Windows.Forms.RadioButton
        Me.dtpEnding = New RenbeTix.Controls.DatePicker
        Me.lblEnding = New System.Windows.Forms.Label
        Me.dtpBeginning = New RenbeTix.Controls.DatePicker
        Me.lblBeginning = New System.Windows.Forms.Label
        Me.rdoPeriod = New System.Windows.Forms.RadioButton
        Me.rdoPayDate = New System.Windows.Forms.RadioButton
        Me.lblNames = New System.Windows.Forms.Label
        Me.btnFile = New System.Windows.Forms.Button
        Me.btnSetup = New System.Windows.Forms.Button
        Me.btnLayout = New System.Windows.Forms.Button
        Me.btnPost = New System.Windows.Forms.Button
        Me.grp.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnDisplay
        '
        Me.btnDisplay.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDisplay.Location = New System.Drawing.Point(544, 20)
        Me.btnDisplay.Name = "btnDisplay"
        Me.btnDisplay.Size = New System.Drawing.Size(96, 24)
        Me.btnDisplay.TabIndex = 5
        Me.btnDisplay.Text = "Display"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(544, 170)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 10
        Me.btnHelp.Text = "Help"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(544, 140)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 9
        Me.btnClose.Text = "Close"
        '
        'btnPrint
        '
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPrint.Location = New System.Drawing.Point(544, 50)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(96, 24)
        Me.btnPrint.TabIndex = 6
        Me.btnPrint.Text = "Print"
        '
        'lnkSelect
        '
        Me.lnkSelect.Location = New System.Drawing.Point(476, 356)
        Me.lnkSelect.Name = "lnkSelect"
        Me.lnkSelect.Size = New System.Drawing.Size(40, 16)
        Me.lnkSelect.TabIndex = 4
        Me.lnkSelect.TabStop = True
        Me.lnkSelect.Text = "Select"
        '
        'chkInactive
        '
        Me.chkInactive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkInactive.Location = New System.Drawing.Point(264, 356)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(204, 16)
        Me.chkInactive.TabIndex = 3
        Me.chkInactive.Text = "Include inactive employees"
        '
        'lst
        '
        Me.lst.Location = New System.Drawing.Point(264, 36)
        Me.lst.Name = "lst"
        Me.lst.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lst.Size = New System.Drawing.Size(252, 316)
        Me.lst.TabIndex = 2
        '
        'lblPayDate
        '
        Me.lblPayDate.Enabled = False
        Me.lblPayDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPayDate.Location = New System.Drawing.Point(32, 48)
        Me.lblPayDate.Name = "lblPayDate"
        Me.lblPayDate.Size = New System.Drawing.Size(52, 16)
        Me.lblPayDate.TabIndex = 1
        Me.lblPayDate.Text = "Pay Date:"
        '
        'dtpPayDate
        '
        Me.dtpPayDate.Enabled = False
        Me.dtpPayDate.Location = New System.Drawing.Point(88, 44)
        Me.dtpPayDate.Name = "dtpPayDate"
        Me.dtpPayDate.Size = New System.Drawing.Size(116, 20)
        Me.dtpPayDate.TabIndex = 2
        Me.dtpPayDate.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'grp
        '
        Me.grp.Controls.Add(Me.txtText)
        Me.grp.Controls.Add(Me.lblText)
        Me.grp.Controls.Add(Me.rdoText)
        Me.grp.Controls.Add(Me.dtpEnding)
        Me.grp.Controls.Add(Me.lblEnding)
        Me.grp.Controls.Add(Me.dtpBeginning)
        Me.grp.Controls.Add(Me.lblBeginning)
        Me.grp.Controls.Add(Me.rdoPeriod)
        Me.grp.Controls.Add(Me.rdoPayDate)
        Me.grp.Controls.Add(Me.dtpPayDate)
        Me.grp.Controls.Add(Me.lblPayDate)
        Me.grp.Location = New System.Drawing.Point(16, 20)
        Me.grp.Name = "grp"
        Me.grp.Size = New System.Drawing.Size(232, 332)
        Me.grp.TabIndex = 0
        Me.grp.TabStop = False
        Me.grp.Text = "Options"
        '
        'txtText
        '
        Me.txtText.Enabled = False
        Me.txtText.Location = New System.Drawing.Point(88, 204)
        Me.txtText.MaxLength = 255
        Me.txtText.Name = "txtText"
        Me.txtText.Size = New System.Drawing.Size(116, 20)
        Me.txtText.TabIndex = 10
        '
        'lblText
        '
        Me.lblText.Enabled = False
        Me.lblText.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblText.Location = New System.Drawing.Point(32, 208)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(52, 16)
        Me.lblText.TabIndex = 9
        Me.lblText.Text = "Text:"
        '
        'rdoText
        '
        Me.rdoText.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoText.Location = New System.Drawing.Point(12, 184)
        Me.rdoText.Name = "rdoText"
        Me.rdoText.Size = New System.Drawing.Size(208, 16)
        Me.rdoText.TabIndex = 8
        Me.rdoText.Text = "Include text in the heading."
        '
        'dtpEnding
        '
        Me.dtpEnding.Enabled = False
        Me.dtpEnding.Location = New System.Drawing.Point(88, 144)
        Me.dtpEnding.Name = "dtpEnding"
        Me.dtpEnding.Size = New System.Drawing.Size(116, 20)
        Me.dtpEnding.TabIndex = 7
        Me.dtpEnding.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'lblEnding
        '
        Me.lblEnding.Enabled = False
        Me.lblEnding.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEnding.Location = New System.Drawing.Point(32, 148)
        Me.lblEnding.Name = "lblEnding"
        Me.lblEnding.Size = New System.Drawing.Size(52, 16)
        Me.lblEnding.TabIndex = 6
        Me.lblEnding.Text = "Ending:"
        '
        'dtpBeginning
        '
        Me.dtpBeginning.Enabled = False
        Me.dtpBeginning.Location = New System.Drawing.Point(88, 116)
        Me.dtpBeginning.Name = "dtpBeginning"
        Me.dtpBeginning.Size = New System.Drawing.Size(116, 20)
        Me.dtpBeginning.TabIndex = 5
        Me.dtpBeginning.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'lblBeginning
        '
        Me.lblBeginning.Enabled = False
        Me.lblBeginning.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBeginning.Location = New System.Drawing.Point(32, 120)
        Me.lblBeginning.Name = "lblBeginning"
        Me.lblBeginning.Size = New System.Drawing.Size(52, 16)
        Me.lblBeginning.TabIndex = 4
        Me.lblBeginning.Text = "Beginning:"
        '
        'rdoPeriod
        '
        Me.rdoPeriod.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoPeriod.Location = New System.Drawing.Point(12, 84)
        Me.rdoPeriod.Name = "rdoPeriod"
        Me.rdoPeriod.Size = New System.Drawing.Size(208, 28)
        Me.rdoPeriod.TabIndex = 3
        Me.rdoPeriod.Text = "Include the period beginning and ending dates in the heading."
        '
        'rdoPayDate
        '
        Me.rdoPayDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoPayDate.Location = New System.Drawing.Point(12, 24)
        Me.rdoPayDate.Name = "rdoPayDate"
        Me.rdoPayDate.Size = New System.Drawing.Size(208, 16)
        Me.rdoPayDate.TabIndex = 0
        Me.rdoPayDate.Text = "Include the pay date in the heading."
        '
        'lblNames
        '
        Me.lblNames.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNames.Location = New System.Drawing.Point(268, 20)
        Me.lblNames.Name = "lblNames"
        Me.lblNames.Size = New System.Drawing.Size(244, 16)
        Me.lblNames.TabIndex = 1
        Me.lblNames.Text = "Select Employees:"
        '
        'btnFile
        '
        Me.btnFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnFile.Location = New System.Drawing.Point(544, 110)
        Me.btnFile.Name = "btnFile"
        Me.btnFile.Size = New System.Drawing.Size(96, 24)
        Me.btnFile.TabIndex = 8
        Me.btnFile.Text = "File..."
        '
        'btnSetup
        '
        Me.btnSetup.CausesValidation = False
        Me.btnSetup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSetup.Location = New System.Drawing.Point(544, 226)
        Me.btnSetup.Name = "btnSetup"
        Me.btnSetup.Size = New System.Drawing.Size(96, 24)
        Me.btnSetup.TabIndex = 11
        Me.btnSetup.Text = "Setup..."
        '
        'btnLayout
        '
        Me.btnLayout.CausesValidation = False
        Me.btnLayout.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnLayout.Location = New System.Drawing.Point(544, 256)
        Me.btnLayout.Name = "btnLayout"
        Me.btnLayout.Size = New System.Drawing.Size(96, 24)
        Me.btnLayout.TabIndex = 12
        Me.btnLayout.Text = "Layout..."
        '
        'btnPost
        '
        Me.btnPost.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPost.Location = New System.Drawing.Point(544, 80)
        Me.btnPost.Name = "btnPost"
        Me.btnPost.Size = New System.Drawing.Size(96, 24)
        Me.btnPost.TabIndex = 7
        Me.btnPost.Text = "Post"
        '
        'frmEmWorksheetSel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(662, 396)
        Me.Controls.Add(Me.btnPost)
        Me.Controls.Add(Me.btnLayout)
        Me.Controls.Add(Me.btnSetup)
        Me.Controls.Add(Me.btnFile)
        Me.Controls.Add(Me.lblNames)
        Me.Controls.Add(Me.grp)
        Me.Controls.Add(Me.lnkSelect)
        Me.Controls.Add(Me.chkInactive)
        Me.Controls.Add(Me.lst)
        Me.Controls.Add(Me.btnDisplay)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnPrint)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmEmWorksheetSel"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Employee Worksheet"
        Me.grp.ResumeLayout(False)
        Me.grp.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

#End Region


#Region " Class-Level Declarations "

    ' //  Resource component returned by the windows designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents btnDisplay As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents lnkSelect As System.Windows.Forms.LinkLabel
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents lst As System.Windows.Forms.ListBox
    Friend WithEvents dtpPayDate As RenbeTix.Controls.DatePicker
    Friend WithEvents rdoPayDate As System.Windows.Forms.RadioButton
    Friend WithEvents dtpBeginning As RenbeTix.Controls.DatePicker
    Friend WithEvents dtpEnding As RenbeTix.Controls.DatePicker
    Friend WithEvents lblEnding As System.Windows.Forms.Label
    Friend WithEvents grp As System.Windows.Forms.GroupBox
    Friend WithEvents rdoPeriod As System.Windows.Forms.RadioButton
    Friend WithEvents rdoText As System.Windows.Forms.RadioButton
    Friend WithEvents lblText As System.Windows.Forms.Label
    Friend WithEvents txtText As System.Windows.Forms.TextBox
    Friend WithEvents lblNames As System.Windows.Forms.Label
    Friend WithEvents lblPayDate As System.Windows.Forms.Label
    Friend WithEvents lblBeginning As System.Windows.Forms.Label
    Friend WithEvents btnSetup As System.Windows.Forms.Button
    Friend WithEvents btnLayout As System.Windows.Forms.Button
    Friend WithEvents btnPost As System.Windows.Forms.Button
    Friend WithEvents btnFile As Button

#End Region


End Class
End Namespace
