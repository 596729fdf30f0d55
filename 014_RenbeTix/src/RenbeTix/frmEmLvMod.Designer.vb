Namespace RenbeTix
Partial Class frmEmLvMod
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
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
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.txtEmployee = New System.Windows.Forms.TextBox
        Me.lblEmployee = New System.Windows.Forms.Label
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblAccrue = New System.Windows.Forms.Label
        Me.txtAccrue = New System.Windows.Forms.TextBox
        Me.lblBeginningBalance = New System.Windows.Forms.Label
        Me.txtBeginningBalance = New System.Windows.Forms.TextBox
        Me.lblAmount = New System.Windows.Forms.Label
        Me.txtAmount = New System.Windows.Forms.TextBox
        Me.AccrueDatePicker = New RenbeTix.Controls.DatePicker
        Me.OnLabel = New System.Windows.Forms.Label
        Me.txtMaxBalance = New System.Windows.Forms.TextBox
        Me.lblMaxBalance = New System.Windows.Forms.Label
        Me.txtMaxCarryOver = New System.Windows.Forms.TextBox
        Me.lblMaxCarryOver = New System.Windows.Forms.Label
        Me.grpAdvanced = New System.Windows.Forms.GroupBox
        Me.chkAccrueDate = New System.Windows.Forms.CheckBox
        Me.chkMaxCarryOver = New System.Windows.Forms.CheckBox
        Me.chkMaxBalance = New System.Windows.Forms.CheckBox
        Me.chkEarn = New System.Windows.Forms.CheckBox
        Me.chkBeginningBalance = New System.Windows.Forms.CheckBox
        Me.rdoAll = New System.Windows.Forms.RadioButton
        Me.rdoOne = New System.Windows.Forms.RadioButton
        Me.chkActive = New System.Windows.Forms.CheckBox
        Me.AdjustmentUpDown = New System.Windows.Forms.NumericUpDown
        Me.lblAdjust = New System.Windows.Forms.Label
        Me.grpAdvanced.SuspendLayout()
        CType(Me.AdjustmentUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(312, 78)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 22
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(312, 48)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 21
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(312, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 20
        Me.btnOK.Text = "OK"
        '
        'txtEmployee
        '
        Me.txtEmployee.Location = New System.Drawing.Point(88, 16)
        Me.txtEmployee.Name = "txtEmployee"
        Me.txtEmployee.ReadOnly = True
        Me.txtEmployee.Size = New System.Drawing.Size(196, 20)
        Me.txtEmployee.TabIndex = 1
        Me.txtEmployee.TabStop = False
        '
        'lblEmployee
        '
        Me.lblEmployee.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEmployee.Location = New System.Drawing.Point(20, 20)
        Me.lblEmployee.Name = "lblEmployee"
        Me.lblEmployee.Size = New System.Drawing.Size(64, 16)
        Me.lblEmployee.TabIndex = 0
        Me.lblEmployee.Text = "Employee:"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(88, 44)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.ReadOnly = True
        Me.txtTitle.Size = New System.Drawing.Size(196, 20)
        Me.txtTitle.TabIndex = 3
        Me.txtTitle.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitle.Location = New System.Drawing.Point(20, 48)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(64, 16)
        Me.lblTitle.TabIndex = 2
        Me.lblTitle.Text = "Leave Type:"
        '
        'lblAccrue
        '
        Me.lblAccrue.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAccrue.Location = New System.Drawing.Point(20, 76)
        Me.lblAccrue.Name = "lblAccrue"
        Me.lblAccrue.Size = New System.Drawing.Size(64, 16)
        Me.lblAccrue.TabIndex = 4
        Me.lblAccrue.Text = "Accrue:"
        '
        'txtAccrue
        '
        Me.txtAccrue.Location = New System.Drawing.Point(88, 72)
        Me.txtAccrue.Name = "txtAccrue"
        Me.txtAccrue.ReadOnly = True
        Me.txtAccrue.Size = New System.Drawing.Size(196, 20)
        Me.txtAccrue.TabIndex = 5
        Me.txtAccrue.TabStop = False
        '
        'lblBeginningBalance
        '
        Me.lblBeginningBalance.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBeginningBalance.Location = New System.Drawing.Point(20, 132)
        Me.lblBeginningBalance.Name = "lblBeginningBalance"
        Me.lblBeginningBalance.Size = New System.Drawing.Size(108, 16)
        Me.lblBeginningBalance.TabIndex = 7
        Me.lblBeginningBalance.Text = "Beginning Balance:"
        '
        'txtBeginningBalance
        '
        Me.txtBeginningBalance.Location = New System.Drawing.Point(132, 128)
        Me.txtBeginningBalance.MaxLength = 12
        Me.txtBeginningBalance.Name = "txtBeginningBalance"
        Me.txtBeginningBalance.Size = New System.Drawing.Size(96, 20)
        Me.txtBeginningBalance.TabIndex = 8
        '
        'lblAmount
        '
        Me.lblAmount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAmount.Location = New System.Drawing.Point(20, 160)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(108, 16)
        Me.lblAmount.TabIndex = 9
        Me.lblAmount.Text = "Amount Per Period:"
        '
        'txtAmount
        '
        Me.txtAmount.Location = New System.Drawing.Point(132, 156)
        Me.txtAmount.MaxLength = 12
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(96, 20)
        Me.txtAmount.TabIndex = 10
        '
        'AccrueDatePicker
        '
        Me.AccrueDatePicker.Location = New System.Drawing.Point(272, 156)
        Me.AccrueDatePicker.Name = "AccrueDatePicker"
        Me.AccrueDatePicker.Size = New System.Drawing.Size(136, 20)
        Me.AccrueDatePicker.TabIndex = 12
        Me.AccrueDatePicker.Value = New Date(CType(0, Long))
        '
        'OnLabel
        '
        Me.OnLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OnLabel.Location = New System.Drawing.Point(244, 160)
        Me.OnLabel.Name = "OnLabel"
        Me.OnLabel.Size = New System.Drawing.Size(24, 16)
        Me.OnLabel.TabIndex = 11
        Me.OnLabel.Text = "On:"
        '
        'txtMaxBalance
        '
        Me.txtMaxBalance.Location = New System.Drawing.Point(132, 184)
        Me.txtMaxBalance.MaxLength = 12
        Me.txtMaxBalance.Name = "txtMaxBalance"
        Me.txtMaxBalance.Size = New System.Drawing.Size(96, 20)
        Me.txtMaxBalance.TabIndex = 14
        '
        'lblMaxBalance
        '
        Me.lblMaxBalance.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMaxBalance.Location = New System.Drawing.Point(20, 188)
        Me.lblMaxBalance.Name = "lblMaxBalance"
        Me.lblMaxBalance.Size = New System.Drawing.Size(108, 16)
        Me.lblMaxBalance.TabIndex = 13
        Me.lblMaxBalance.Text = "Maximum Balance:"
        '
        'txtMaxCarryOver
        '
        Me.txtMaxCarryOver.Location = New System.Drawing.Point(132, 212)
        Me.txtMaxCarryOver.MaxLength = 12
        Me.txtMaxCarryOver.Name = "txtMaxCarryOver"
        Me.txtMaxCarryOver.Size = New System.Drawing.Size(96, 20)
        Me.txtMaxCarryOver.TabIndex = 16
        '
        'lblMaxCarryOver
        '
        Me.lblMaxCarryOver.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMaxCarryOver.Location = New System.Drawing.Point(20, 216)
        Me.lblMaxCarryOver.Name = "lblMaxCarryOver"
        Me.lblMaxCarryOver.Size = New System.Drawing.Size(108, 16)
        Me.lblMaxCarryOver.TabIndex = 15
        Me.lblMaxCarryOver.Text = "Maximum Carryover:"
        '
        'grpAdvanced
        '
        Me.grpAdvanced.Controls.Add(Me.chkAccrueDate)
        Me.grpAdvanced.Controls.Add(Me.chkMaxCarryOver)
        Me.grpAdvanced.Controls.Add(Me.chkMaxBalance)
        Me.grpAdvanced.Controls.Add(Me.chkEarn)
        Me.grpAdvanced.Controls.Add(Me.chkBeginningBalance)
        Me.grpAdvanced.Controls.Add(Me.rdoAll)
        Me.grpAdvanced.Controls.Add(Me.rdoOne)
        Me.grpAdvanced.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpAdvanced.Location = New System.Drawing.Point(20, 240)
        Me.grpAdvanced.Name = "grpAdvanced"
        Me.grpAdvanced.Size = New System.Drawing.Size(388, 176)
        Me.grpAdvanced.TabIndex = 19
        Me.grpAdvanced.TabStop = False
        '
        'chkAccrueDate
        '
        Me.chkAccrueDate.Enabled = False
        Me.chkAccrueDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAccrueDate.Location = New System.Drawing.Point(36, 148)
        Me.chkAccrueDate.Name = "chkAccrueDate"
        Me.chkAccrueDate.Size = New System.Drawing.Size(332, 16)
        Me.chkAccrueDate.TabIndex = 6
        Me.chkAccrueDate.Text = "Apply the anniversary date setting to all employees."
        '
        'chkMaxCarryOver
        '
        Me.chkMaxCarryOver.Checked = True
        Me.chkMaxCarryOver.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMaxCarryOver.Enabled = False
        Me.chkMaxCarryOver.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkMaxCarryOver.Location = New System.Drawing.Point(36, 128)
        Me.chkMaxCarryOver.Name = "chkMaxCarryOver"
        Me.chkMaxCarryOver.Size = New System.Drawing.Size(332, 16)
        Me.chkMaxCarryOver.TabIndex = 5
        Me.chkMaxCarryOver.Text = "Apply the maximum carryover setting to all employees."
        '
        'chkMaxBalance
        '
        Me.chkMaxBalance.Checked = True
        Me.chkMaxBalance.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMaxBalance.Enabled = False
        Me.chkMaxBalance.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkMaxBalance.Location = New System.Drawing.Point(36, 108)
        Me.chkMaxBalance.Name = "chkMaxBalance"
        Me.chkMaxBalance.Size = New System.Drawing.Size(332, 16)
        Me.chkMaxBalance.TabIndex = 4
        Me.chkMaxBalance.Text = "Apply the maximum balance setting to all employees."
        '
        'chkEarn
        '
        Me.chkEarn.Enabled = False
        Me.chkEarn.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkEarn.Location = New System.Drawing.Point(36, 88)
        Me.chkEarn.Name = "chkEarn"
        Me.chkEarn.Size = New System.Drawing.Size(332, 16)
        Me.chkEarn.TabIndex = 3
        '
        'chkBeginningBalance
        '
        Me.chkBeginningBalance.Enabled = False
        Me.chkBeginningBalance.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkBeginningBalance.Location = New System.Drawing.Point(36, 68)
        Me.chkBeginningBalance.Name = "chkBeginningBalance"
        Me.chkBeginningBalance.Size = New System.Drawing.Size(332, 16)
        Me.chkBeginningBalance.TabIndex = 2
        Me.chkBeginningBalance.Text = "Apply the beginning balance setting to all employees."
        '
        'rdoAll
        '
        Me.rdoAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoAll.Location = New System.Drawing.Point(20, 48)
        Me.rdoAll.Name = "rdoAll"
        Me.rdoAll.Size = New System.Drawing.Size(248, 16)
        Me.rdoAll.TabIndex = 1
        Me.rdoAll.Text = "Apply settings to all employees."
        '
        'rdoOne
        '
        Me.rdoOne.Checked = True
        Me.rdoOne.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoOne.Location = New System.Drawing.Point(20, 24)
        Me.rdoOne.Name = "rdoOne"
        Me.rdoOne.Size = New System.Drawing.Size(248, 16)
        Me.rdoOne.TabIndex = 0
        Me.rdoOne.TabStop = True
        Me.rdoOne.Text = "Apply settings to this employee only."
        '
        'chkActive
        '
        Me.chkActive.Location = New System.Drawing.Point(88, 100)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(196, 16)
        Me.chkActive.TabIndex = 6
        Me.chkActive.Text = "Active"
        Me.chkActive.Visible = False
        '
        'AdjustmentUpDown
        '
        Me.AdjustmentUpDown.Location = New System.Drawing.Point(368, 212)
        Me.AdjustmentUpDown.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.AdjustmentUpDown.Name = "AdjustmentUpDown"
        Me.AdjustmentUpDown.Size = New System.Drawing.Size(40, 20)
        Me.AdjustmentUpDown.TabIndex = 18
        '
        'lblAdjust
        '
        Me.lblAdjust.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAdjust.Location = New System.Drawing.Point(244, 216)
        Me.lblAdjust.Name = "lblAdjust"
        Me.lblAdjust.Size = New System.Drawing.Size(116, 16)
        Me.lblAdjust.TabIndex = 17
        Me.lblAdjust.Text = "Use or Lose Adjustment:"
        '
        'frmEmLvMod
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(430, 432)
        Me.Controls.Add(Me.lblAdjust)
        Me.Controls.Add(Me.AdjustmentUpDown)
        Me.Controls.Add(Me.chkActive)
        Me.Controls.Add(Me.grpAdvanced)
        Me.Controls.Add(Me.txtMaxCarryOver)
        Me.Controls.Add(Me.lblMaxCarryOver)
        Me.Controls.Add(Me.txtMaxBalance)
        Me.Controls.Add(Me.lblMaxBalance)
        Me.Controls.Add(Me.OnLabel)
        Me.Controls.Add(Me.AccrueDatePicker)
        Me.Controls.Add(Me.txtAmount)
        Me.Controls.Add(Me.lblAmount)
        Me.Controls.Add(Me.txtBeginningBalance)
        Me.Controls.Add(Me.lblBeginningBalance)
        Me.Controls.Add(Me.txtAccrue)
        Me.Controls.Add(Me.lblAccrue)
        Me.Controls.Add(Me.txtEmployee)
        Me.Controls.Add(Me.lblEmployee)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmEmLvMod"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " Modify Leave"
        Me.grpAdvanced.ResumeLayout(False)
        CType(Me.AdjustmentUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtEmployee As System.Windows.Forms.TextBox
    Friend WithEvents lblEmployee As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblAccrue As System.Windows.Forms.Label
    Friend WithEvents txtAccrue As System.Windows.Forms.TextBox
    Friend WithEvents lblBeginningBalance As System.Windows.Forms.Label
    Friend WithEvents txtBeginningBalance As System.Windows.Forms.TextBox
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents txtAmount As System.Windows.Forms.TextBox
    Friend WithEvents AccrueDatePicker As RenbeTix.Controls.DatePicker
    Friend WithEvents OnLabel As System.Windows.Forms.Label
    Friend WithEvents txtMaxBalance As System.Windows.Forms.TextBox
    Friend WithEvents lblMaxBalance As System.Windows.Forms.Label
    Friend WithEvents lblMaxCarryOver As System.Windows.Forms.Label
    Friend WithEvents txtMaxCarryOver As System.Windows.Forms.TextBox
    Friend WithEvents grpAdvanced As System.Windows.Forms.GroupBox
    Friend WithEvents rdoOne As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAll As System.Windows.Forms.RadioButton
    Friend WithEvents chkEarn As System.Windows.Forms.CheckBox
    Friend WithEvents chkMaxBalance As System.Windows.Forms.CheckBox
    Friend WithEvents chkMaxCarryOver As System.Windows.Forms.CheckBox
    Friend WithEvents chkAccrueDate As System.Windows.Forms.CheckBox
    Friend WithEvents chkBeginningBalance As System.Windows.Forms.CheckBox
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents AdjustmentUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblAdjust As System.Windows.Forms.Label
End Class
End Namespace
