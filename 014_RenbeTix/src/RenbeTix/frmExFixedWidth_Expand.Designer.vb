Namespace RenbeTix
Partial Class frmExFixedWidth_Expand
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblMaxRecord = New System.Windows.Forms.Label()
        Me.txtMaxRecord = New System.Windows.Forms.TextBox()
        Me.ChkFixed = New System.Windows.Forms.CheckBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.chkAmounts = New System.Windows.Forms.CheckBox()
        Me.grpAlign = New System.Windows.Forms.GroupBox()
        Me.nudRates = New System.Windows.Forms.NumericUpDown()
        Me.lblRates = New System.Windows.Forms.Label()
        Me.chkRate = New System.Windows.Forms.CheckBox()
        Me.nudHours = New System.Windows.Forms.NumericUpDown()
        Me.lblHours = New System.Windows.Forms.Label()
        Me.chkHours = New System.Windows.Forms.CheckBox()
        Me.nudAmounts = New System.Windows.Forms.NumericUpDown()
        Me.lblAmounts = New System.Windows.Forms.Label()
        Me.grd = New RenbeTix.Controls.Grid()
        Me.grpAlign.SuspendLayout()
        CType(Me.nudRates, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudHours, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudAmounts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblMaxRecord
        '
        Me.lblMaxRecord.AutoSize = True
        Me.lblMaxRecord.Location = New System.Drawing.Point(92, 232)
        Me.lblMaxRecord.Name = "lblMaxRecord"
        Me.lblMaxRecord.Size = New System.Drawing.Size(128, 13)
        Me.lblMaxRecord.TabIndex = 2
        Me.lblMaxRecord.Text = "Maximum Record Length:"
        '
        'txtMaxRecord
        '
        Me.txtMaxRecord.Location = New System.Drawing.Point(236, 228)
        Me.txtMaxRecord.Name = "txtMaxRecord"
        Me.txtMaxRecord.Size = New System.Drawing.Size(64, 20)
        Me.txtMaxRecord.TabIndex = 3
        Me.txtMaxRecord.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ChkFixed
        '
        Me.ChkFixed.AutoSize = True
        Me.ChkFixed.Location = New System.Drawing.Point(18, 20)
        Me.ChkFixed.Name = "ChkFixed"
        Me.ChkFixed.Size = New System.Drawing.Size(146, 17)
        Me.ChkFixed.TabIndex = 0
        Me.ChkFixed.Text = "Use fixed width file format"
        '
        'btnOK
        '
        Me.btnOK.AutoSize = True
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(100, 425)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        '
        'btnHelp
        '
        Me.btnHelp.AutoSize = True
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(204, 425)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 6
        Me.btnHelp.Text = "Help"
        '
        'chkAmounts
        '
        Me.chkAmounts.AutoSize = True
        Me.chkAmounts.Location = New System.Drawing.Point(12, 24)
        Me.chkAmounts.Name = "chkAmounts"
        Me.chkAmounts.Size = New System.Drawing.Size(177, 17)
        Me.chkAmounts.TabIndex = 0
        Me.chkAmounts.Text = "Right justify total dollar amounts."
        '
        'grpAlign
        '
        Me.grpAlign.Controls.Add(Me.nudRates)
        Me.grpAlign.Controls.Add(Me.lblRates)
        Me.grpAlign.Controls.Add(Me.chkRate)
        Me.grpAlign.Controls.Add(Me.nudHours)
        Me.grpAlign.Controls.Add(Me.lblHours)
        Me.grpAlign.Controls.Add(Me.chkHours)
        Me.grpAlign.Controls.Add(Me.nudAmounts)
        Me.grpAlign.Controls.Add(Me.lblAmounts)
        Me.grpAlign.Controls.Add(Me.chkAmounts)
        Me.grpAlign.Location = New System.Drawing.Point(40, 260)
        Me.grpAlign.Name = "grpAlign"
        Me.grpAlign.Size = New System.Drawing.Size(260, 154)
        Me.grpAlign.TabIndex = 4
        Me.grpAlign.TabStop = False
        Me.grpAlign.Text = "Align Right"
        '
        'nudRates
        '
        Me.nudRates.Location = New System.Drawing.Point(200, 120)
        Me.nudRates.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.nudRates.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudRates.Name = "nudRates"
        Me.nudRates.Size = New System.Drawing.Size(48, 20)
        Me.nudRates.TabIndex = 8
        Me.nudRates.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'lblRates
        '
        Me.lblRates.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRates.Location = New System.Drawing.Point(76, 124)
        Me.lblRates.Name = "lblRates"
        Me.lblRates.Size = New System.Drawing.Size(116, 16)
        Me.lblRates.TabIndex = 7
        Me.lblRates.Text = "maximum size of fields:"
        '
        'chkRate
        '
        Me.chkRate.AutoSize = True
        Me.chkRate.Location = New System.Drawing.Point(12, 104)
        Me.chkRate.Name = "chkRate"
        Me.chkRate.Size = New System.Drawing.Size(109, 17)
        Me.chkRate.TabIndex = 6
        Me.chkRate.Text = "Right justify rates."
        '
        'nudHours
        '
        Me.nudHours.Location = New System.Drawing.Point(200, 80)
        Me.nudHours.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.nudHours.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudHours.Name = "nudHours"
        Me.nudHours.Size = New System.Drawing.Size(48, 20)
        Me.nudHours.TabIndex = 5
        Me.nudHours.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'lblHours
        '
        Me.lblHours.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblHours.Location = New System.Drawing.Point(76, 84)
        Me.lblHours.Name = "lblHours"
        Me.lblHours.Size = New System.Drawing.Size(116, 16)
        Me.lblHours.TabIndex = 4
        Me.lblHours.Text = "maximum size of fields:"
        '
        'chkHours
        '
        Me.chkHours.AutoSize = True
        Me.chkHours.Location = New System.Drawing.Point(12, 64)
        Me.chkHours.Name = "chkHours"
        Me.chkHours.Size = New System.Drawing.Size(167, 17)
        Me.chkHours.TabIndex = 3
        Me.chkHours.Text = "Right justify hours and pieces."
        '
        'nudAmounts
        '
        Me.nudAmounts.Location = New System.Drawing.Point(200, 40)
        Me.nudAmounts.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.nudAmounts.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudAmounts.Name = "nudAmounts"
        Me.nudAmounts.Size = New System.Drawing.Size(48, 20)
        Me.nudAmounts.TabIndex = 2
        Me.nudAmounts.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'lblAmounts
        '
        Me.lblAmounts.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAmounts.Location = New System.Drawing.Point(76, 44)
        Me.lblAmounts.Name = "lblAmounts"
        Me.lblAmounts.Size = New System.Drawing.Size(116, 16)
        Me.lblAmounts.TabIndex = 1
        Me.lblAmounts.Text = "maximum size of fields:"
        '
        'grd
        '
        Me.grd.CalculatorOn = True
        Me.grd.Columns = 3
        Me.grd.IsDoubleHeading = False
        Me.grd.Location = New System.Drawing.Point(40, 40)
        Me.grd.Name = "grd"
        Me.grd.Rows = 1
        Me.grd.RowsVisible = 10
        Me.grd.Size = New System.Drawing.Size(260, 184)
        Me.grd.TabIndex = 1
        '
        'frmExFixedWidth_Expand
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(318, 464)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpAlign)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.ChkFixed)
        Me.Controls.Add(Me.txtMaxRecord)
        Me.Controls.Add(Me.lblMaxRecord)
        Me.Controls.Add(Me.grd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExFixedWidth_Expand"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Universal Export Fixed Width File Setup"
        Me.grpAlign.ResumeLayout(False)
        Me.grpAlign.PerformLayout()
        CType(Me.nudRates, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudHours, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudAmounts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents grd As RenbeTix.Controls.Grid
    Friend WithEvents lblMaxRecord As System.Windows.Forms.Label
    Friend WithEvents txtMaxRecord As System.Windows.Forms.TextBox
    Friend WithEvents ChkFixed As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents chkAmounts As System.Windows.Forms.CheckBox
    Friend WithEvents nudAmounts As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblAmounts As System.Windows.Forms.Label
    Friend WithEvents nudHours As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblHours As System.Windows.Forms.Label
    Friend WithEvents chkHours As System.Windows.Forms.CheckBox
    Friend WithEvents nudRates As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblRates As System.Windows.Forms.Label
    Friend WithEvents chkRate As System.Windows.Forms.CheckBox
    Friend WithEvents grpAlign As System.Windows.Forms.GroupBox
End Class
End Namespace
