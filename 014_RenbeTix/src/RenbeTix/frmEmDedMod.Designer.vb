Namespace RenbeTix
Partial Class frmEmDedMod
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
    Friend WithEvents txtEmployee As System.Windows.Forms.TextBox
    Friend WithEvents lblEmployee As System.Windows.Forms.Label
    Friend WithEvents txtRate As System.Windows.Forms.TextBox
    Friend WithEvents lblRate As System.Windows.Forms.Label
    Friend WithEvents cboCalculation As System.Windows.Forms.ComboBox
    Friend WithEvents lblCalculation As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents chkAllConfiguration As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllRate As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllCalculation As System.Windows.Forms.CheckBox
    Friend WithEvents rdoAll As System.Windows.Forms.RadioButton
    Friend WithEvents rdoOne As System.Windows.Forms.RadioButton
    Friend WithEvents grpApply As System.Windows.Forms.GroupBox
    Friend WithEvents grpCutoff As System.Windows.Forms.GroupBox
    Friend WithEvents chkCutoff As System.Windows.Forms.CheckBox
    Friend WithEvents lblCutoff As System.Windows.Forms.Label
    Friend WithEvents txtCutoff As System.Windows.Forms.TextBox
    Friend WithEvents chkCarryForward As System.Windows.Forms.CheckBox
    Friend WithEvents lblExempt As System.Windows.Forms.Label
    Friend WithEvents chkAllCutoff As System.Windows.Forms.CheckBox
    Friend WithEvents lst As System.Windows.Forms.CheckedListBox
    Friend WithEvents cboOther As System.Windows.Forms.ComboBox
    Friend WithEvents lblOther As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txtEmployee = New System.Windows.Forms.TextBox
        Me.lblEmployee = New System.Windows.Forms.Label
        Me.txtRate = New System.Windows.Forms.TextBox
        Me.lblRate = New System.Windows.Forms.Label
        Me.cboCalculation = New System.Windows.Forms.ComboBox
        Me.lblCalculation = New System.Windows.Forms.Label
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.grpApply = New System.Windows.Forms.GroupBox
        Me.chkAllCutoff = New System.Windows.Forms.CheckBox
        Me.chkAllConfiguration = New System.Windows.Forms.CheckBox
        Me.chkAllRate = New System.Windows.Forms.CheckBox
        Me.chkAllCalculation = New System.Windows.Forms.CheckBox
        Me.rdoAll = New System.Windows.Forms.RadioButton
        Me.rdoOne = New System.Windows.Forms.RadioButton
        Me.lblOther = New System.Windows.Forms.Label
        Me.grpCutoff = New System.Windows.Forms.GroupBox
        Me.chkCarryForward = New System.Windows.Forms.CheckBox
        Me.txtCutoff = New System.Windows.Forms.TextBox
        Me.lblCutoff = New System.Windows.Forms.Label
        Me.chkCutoff = New System.Windows.Forms.CheckBox
        Me.lblExempt = New System.Windows.Forms.Label
        Me.lst = New System.Windows.Forms.CheckedListBox
        Me.cboOther = New System.Windows.Forms.ComboBox
        Me.grpApply.SuspendLayout()
        Me.grpCutoff.SuspendLayout()
        Me.SuspendLayout()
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
        Me.lblEmployee.Size = New System.Drawing.Size(60, 16)
        Me.lblEmployee.TabIndex = 0
        Me.lblEmployee.Text = "Employee:"
        '
        'txtRate
        '
        Me.txtRate.Location = New System.Drawing.Point(88, 112)
        Me.txtRate.MaxLength = 12
        Me.txtRate.Name = "txtRate"
        Me.txtRate.Size = New System.Drawing.Size(52, 20)
        Me.txtRate.TabIndex = 7
        Me.txtRate.Visible = False
        '
        'lblRate
        '
        Me.lblRate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRate.Location = New System.Drawing.Point(20, 116)
        Me.lblRate.Name = "lblRate"
        Me.lblRate.Size = New System.Drawing.Size(64, 16)
        Me.lblRate.TabIndex = 6
        Me.lblRate.Text = "Rate:"
        Me.lblRate.Visible = False
        '
        'cboCalculation
        '
        Me.cboCalculation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCalculation.Location = New System.Drawing.Point(88, 80)
        Me.cboCalculation.MaxDropDownItems = 50
        Me.cboCalculation.Name = "cboCalculation"
        Me.cboCalculation.Size = New System.Drawing.Size(196, 21)
        Me.cboCalculation.TabIndex = 5
        '
        'lblCalculation
        '
        Me.lblCalculation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCalculation.Location = New System.Drawing.Point(20, 84)
        Me.lblCalculation.Name = "lblCalculation"
        Me.lblCalculation.Size = New System.Drawing.Size(64, 16)
        Me.lblCalculation.TabIndex = 4
        Me.lblCalculation.Text = "Calculation:"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(412, 74)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 16
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.CausesValidation = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(412, 44)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 15
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(412, 14)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 14
        Me.btnOK.Text = "OK"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(88, 48)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.ReadOnly = True
        Me.txtTitle.Size = New System.Drawing.Size(196, 20)
        Me.txtTitle.TabIndex = 3
        Me.txtTitle.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitle.Location = New System.Drawing.Point(20, 52)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(60, 16)
        Me.lblTitle.TabIndex = 2
        Me.lblTitle.Text = "Tax:"
        '
        'grpApply
        '
        Me.grpApply.Controls.Add(Me.chkAllCutoff)
        Me.grpApply.Controls.Add(Me.chkAllConfiguration)
        Me.grpApply.Controls.Add(Me.chkAllRate)
        Me.grpApply.Controls.Add(Me.chkAllCalculation)
        Me.grpApply.Controls.Add(Me.rdoAll)
        Me.grpApply.Controls.Add(Me.rdoOne)
        Me.grpApply.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpApply.Location = New System.Drawing.Point(258, 243)
        Me.grpApply.Name = "grpApply"
        Me.grpApply.Size = New System.Drawing.Size(250, 172)
        Me.grpApply.TabIndex = 13
        Me.grpApply.TabStop = False
        Me.grpApply.Text = "Changes"
        '
        'chkAllCutoff
        '
        Me.chkAllCutoff.AutoSize = True
        Me.chkAllCutoff.Enabled = False
        Me.chkAllCutoff.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAllCutoff.Location = New System.Drawing.Point(24, 136)
        Me.chkAllCutoff.Name = "chkAllCutoff"
        Me.chkAllCutoff.Size = New System.Drawing.Size(208, 18)
        Me.chkAllCutoff.TabIndex = 5
        Me.chkAllCutoff.Text = "Apply cutoff settings to all employees."
        '
        'chkAllConfiguration
        '
        Me.chkAllConfiguration.AutoSize = True
        Me.chkAllConfiguration.Enabled = False
        Me.chkAllConfiguration.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAllConfiguration.Location = New System.Drawing.Point(24, 116)
        Me.chkAllConfiguration.Name = "chkAllConfiguration"
        Me.chkAllConfiguration.Size = New System.Drawing.Size(220, 18)
        Me.chkAllConfiguration.TabIndex = 4
        Me.chkAllConfiguration.Text = "Apply tax configuration to all employees."
        '
        'chkAllRate
        '
        Me.chkAllRate.AutoSize = True
        Me.chkAllRate.Enabled = False
        Me.chkAllRate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAllRate.Location = New System.Drawing.Point(24, 96)
        Me.chkAllRate.Name = "chkAllRate"
        Me.chkAllRate.Size = New System.Drawing.Size(200, 18)
        Me.chkAllRate.TabIndex = 3
        Me.chkAllRate.Text = "Apply rate/amount to all employees."
        '
        'chkAllCalculation
        '
        Me.chkAllCalculation.AutoSize = True
        Me.chkAllCalculation.Enabled = False
        Me.chkAllCalculation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAllCalculation.Location = New System.Drawing.Point(24, 76)
        Me.chkAllCalculation.Name = "chkAllCalculation"
        Me.chkAllCalculation.Size = New System.Drawing.Size(193, 18)
        Me.chkAllCalculation.TabIndex = 2
        Me.chkAllCalculation.Text = "Apply calculation to all employees."
        '
        'rdoAll
        '
        Me.rdoAll.AutoSize = True
        Me.rdoAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoAll.Location = New System.Drawing.Point(12, 48)
        Me.rdoAll.Name = "rdoAll"
        Me.rdoAll.Size = New System.Drawing.Size(182, 18)
        Me.rdoAll.TabIndex = 1
        Me.rdoAll.Text = "Apply changes to all employees."
        '
        'rdoOne
        '
        Me.rdoOne.AutoSize = True
        Me.rdoOne.Checked = True
        Me.rdoOne.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoOne.Location = New System.Drawing.Point(12, 24)
        Me.rdoOne.Name = "rdoOne"
        Me.rdoOne.Size = New System.Drawing.Size(205, 18)
        Me.rdoOne.TabIndex = 0
        Me.rdoOne.TabStop = True
        Me.rdoOne.Text = "Apply changes to this employee only."
        '
        'lblOther
        '
        Me.lblOther.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOther.Location = New System.Drawing.Point(148, 116)
        Me.lblOther.Name = "lblOther"
        Me.lblOther.Size = New System.Drawing.Size(56, 16)
        Me.lblOther.TabIndex = 8
        Me.lblOther.Text = "Percent of:"
        Me.lblOther.Visible = False
        '
        'grpCutoff
        '
        Me.grpCutoff.Controls.Add(Me.chkCarryForward)
        Me.grpCutoff.Controls.Add(Me.txtCutoff)
        Me.grpCutoff.Controls.Add(Me.lblCutoff)
        Me.grpCutoff.Controls.Add(Me.chkCutoff)
        Me.grpCutoff.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpCutoff.Location = New System.Drawing.Point(258, 149)
        Me.grpCutoff.Name = "grpCutoff"
        Me.grpCutoff.Size = New System.Drawing.Size(250, 92)
        Me.grpCutoff.TabIndex = 12
        Me.grpCutoff.TabStop = False
        Me.grpCutoff.Text = "Cutoff"
        '
        'chkCarryForward
        '
        Me.chkCarryForward.AutoSize = True
        Me.chkCarryForward.Enabled = False
        Me.chkCarryForward.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCarryForward.Location = New System.Drawing.Point(28, 66)
        Me.chkCarryForward.Name = "chkCarryForward"
        Me.chkCarryForward.Size = New System.Drawing.Size(216, 18)
        Me.chkCarryForward.TabIndex = 3
        Me.chkCarryForward.Text = "Carry any balance forward to next year."
        '
        'txtCutoff
        '
        Me.txtCutoff.Enabled = False
        Me.txtCutoff.Location = New System.Drawing.Point(88, 40)
        Me.txtCutoff.MaxLength = 12
        Me.txtCutoff.Name = "txtCutoff"
        Me.txtCutoff.Size = New System.Drawing.Size(76, 20)
        Me.txtCutoff.TabIndex = 2
        '
        'lblCutoff
        '
        Me.lblCutoff.Enabled = False
        Me.lblCutoff.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCutoff.Location = New System.Drawing.Point(28, 44)
        Me.lblCutoff.Name = "lblCutoff"
        Me.lblCutoff.Size = New System.Drawing.Size(52, 16)
        Me.lblCutoff.TabIndex = 1
        Me.lblCutoff.Text = "Cutoff at:"
        '
        'chkCutoff
        '
        Me.chkCutoff.AutoSize = True
        Me.chkCutoff.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCutoff.Location = New System.Drawing.Point(12, 20)
        Me.chkCutoff.Name = "chkCutoff"
        Me.chkCutoff.Size = New System.Drawing.Size(169, 18)
        Me.chkCutoff.TabIndex = 0
        Me.chkCutoff.Text = "Use an employee level cutoff"
        '
        'lblExempt
        '
        Me.lblExempt.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblExempt.Location = New System.Drawing.Point(20, 142)
        Me.lblExempt.Name = "lblExempt"
        Me.lblExempt.Size = New System.Drawing.Size(232, 16)
        Me.lblExempt.TabIndex = 10
        Me.lblExempt.Text = "This item will be exempt from:"
        '
        'lst
        '
        Me.lst.CheckOnClick = True
        Me.lst.Location = New System.Drawing.Point(20, 156)
        Me.lst.Name = "lst"
        Me.lst.Size = New System.Drawing.Size(228, 259)
        Me.lst.TabIndex = 11
        '
        'cboOther
        '
        Me.cboOther.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOther.Location = New System.Drawing.Point(189, 110)
        Me.cboOther.MaxDropDownItems = 50
        Me.cboOther.Name = "cboOther"
        Me.cboOther.Size = New System.Drawing.Size(200, 21)
        Me.cboOther.TabIndex = 9
        '
        'frmEmDedMod
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(526, 429)
        Me.Controls.Add(Me.lst)
        Me.Controls.Add(Me.cboOther)
        Me.Controls.Add(Me.lblExempt)
        Me.Controls.Add(Me.grpCutoff)
        Me.Controls.Add(Me.lblOther)
        Me.Controls.Add(Me.grpApply)
        Me.Controls.Add(Me.txtEmployee)
        Me.Controls.Add(Me.lblEmployee)
        Me.Controls.Add(Me.txtRate)
        Me.Controls.Add(Me.lblRate)
        Me.Controls.Add(Me.cboCalculation)
        Me.Controls.Add(Me.lblCalculation)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmEmDedMod"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " Modify Tax"
        Me.grpApply.ResumeLayout(False)
        Me.grpApply.PerformLayout()
        Me.grpCutoff.ResumeLayout(False)
        Me.grpCutoff.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
