Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRxTX_US_W2_Setup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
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
        Me.grpOther = New System.Windows.Forms.GroupBox
        Me.txtOther2 = New System.Windows.Forms.TextBox
        Me.txtOther3 = New System.Windows.Forms.TextBox
        Me.txtOther1 = New System.Windows.Forms.TextBox
        Me.txtOther0 = New System.Windows.Forms.TextBox
        Me.grpOverrides = New System.Windows.Forms.GroupBox
        Me.pnlOverrides = New System.Windows.Forms.Panel
        Me.grpRetirement = New System.Windows.Forms.GroupBox
        Me.rdoRetirementDontCheck = New System.Windows.Forms.RadioButton
        Me.rdoRetirementDefault = New System.Windows.Forms.RadioButton
        Me.rdoRetirementCheck = New System.Windows.Forms.RadioButton
        Me.grpSickpay = New System.Windows.Forms.GroupBox
        Me.rdoSickPayDefault = New System.Windows.Forms.RadioButton
        Me.rdoSickPayDontCheck = New System.Windows.Forms.RadioButton
        Me.rdoSickPayCheck = New System.Windows.Forms.RadioButton
        Me.txtEmployee = New System.Windows.Forms.TextBox
        Me.lblEmployee = New System.Windows.Forms.Label
        Me.txtNonQualPlans = New System.Windows.Forms.TextBox
        Me.lblNonQualPlans = New System.Windows.Forms.Label
        Me.txtAllocatedTips = New System.Windows.Forms.TextBox
        Me.lblAllocatedTips = New System.Windows.Forms.Label
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnSickPay = New System.Windows.Forms.Button
        Me.grpOther.SuspendLayout()
        Me.grpOverrides.SuspendLayout()
        Me.pnlOverrides.SuspendLayout()
        Me.grpRetirement.SuspendLayout()
        Me.grpSickpay.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpOther
        '
        Me.grpOther.Controls.Add(Me.txtOther2)
        Me.grpOther.Controls.Add(Me.txtOther3)
        Me.grpOther.Controls.Add(Me.txtOther1)
        Me.grpOther.Controls.Add(Me.txtOther0)
        Me.grpOther.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpOther.Location = New System.Drawing.Point(274, 100)
        Me.grpOther.Name = "grpOther"
        Me.grpOther.Size = New System.Drawing.Size(152, 112)
        Me.grpOther.TabIndex = 20
        Me.grpOther.TabStop = False
        Me.grpOther.Text = "Box 14 Other"
        '
        'txtOther2
        '
        Me.txtOther2.Location = New System.Drawing.Point(12, 60)
        Me.txtOther2.MaxLength = 20
        Me.txtOther2.Name = "txtOther2"
        Me.txtOther2.Size = New System.Drawing.Size(128, 20)
        Me.txtOther2.TabIndex = 2
        '
        'txtOther3
        '
        Me.txtOther3.Location = New System.Drawing.Point(12, 80)
        Me.txtOther3.MaxLength = 20
        Me.txtOther3.Name = "txtOther3"
        Me.txtOther3.Size = New System.Drawing.Size(128, 20)
        Me.txtOther3.TabIndex = 3
        '
        'txtOther1
        '
        Me.txtOther1.Location = New System.Drawing.Point(12, 40)
        Me.txtOther1.MaxLength = 20
        Me.txtOther1.Name = "txtOther1"
        Me.txtOther1.Size = New System.Drawing.Size(128, 20)
        Me.txtOther1.TabIndex = 1
        '
        'txtOther0
        '
        Me.txtOther0.Location = New System.Drawing.Point(12, 20)
        Me.txtOther0.MaxLength = 20
        Me.txtOther0.Name = "txtOther0"
        Me.txtOther0.Size = New System.Drawing.Size(128, 20)
        Me.txtOther0.TabIndex = 0
        '
        'grpOverrides
        '
        Me.grpOverrides.Controls.Add(Me.pnlOverrides)
        Me.grpOverrides.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpOverrides.Location = New System.Drawing.Point(18, 100)
        Me.grpOverrides.Name = "grpOverrides"
        Me.grpOverrides.Size = New System.Drawing.Size(248, 112)
        Me.grpOverrides.TabIndex = 19
        Me.grpOverrides.TabStop = False
        Me.grpOverrides.Text = "Box 13 Check Box Overrides"
        '
        'pnlOverrides
        '
        Me.pnlOverrides.Controls.Add(Me.grpRetirement)
        Me.pnlOverrides.Controls.Add(Me.grpSickpay)
        Me.pnlOverrides.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlOverrides.Location = New System.Drawing.Point(3, 16)
        Me.pnlOverrides.Name = "pnlOverrides"
        Me.pnlOverrides.Size = New System.Drawing.Size(242, 93)
        Me.pnlOverrides.TabIndex = 2
        '
        'grpRetirement
        '
        Me.grpRetirement.Controls.Add(Me.rdoRetirementDontCheck)
        Me.grpRetirement.Controls.Add(Me.rdoRetirementDefault)
        Me.grpRetirement.Controls.Add(Me.rdoRetirementCheck)
        Me.grpRetirement.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpRetirement.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpRetirement.Location = New System.Drawing.Point(4, 4)
        Me.grpRetirement.Name = "grpRetirement"
        Me.grpRetirement.Size = New System.Drawing.Size(112, 84)
        Me.grpRetirement.TabIndex = 0
        Me.grpRetirement.TabStop = False
        Me.grpRetirement.Text = "Retirement Plan"
        '
        'rdoRetirementDontCheck
        '
        Me.rdoRetirementDontCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoRetirementDontCheck.Location = New System.Drawing.Point(12, 40)
        Me.rdoRetirementDontCheck.Name = "rdoRetirementDontCheck"
        Me.rdoRetirementDontCheck.Size = New System.Drawing.Size(88, 16)
        Me.rdoRetirementDontCheck.TabIndex = 1
        Me.rdoRetirementDontCheck.Text = "Don't check"
        '
        'rdoRetirementDefault
        '
        Me.rdoRetirementDefault.Checked = True
        Me.rdoRetirementDefault.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoRetirementDefault.Location = New System.Drawing.Point(12, 60)
        Me.rdoRetirementDefault.Name = "rdoRetirementDefault"
        Me.rdoRetirementDefault.Size = New System.Drawing.Size(88, 16)
        Me.rdoRetirementDefault.TabIndex = 2
        Me.rdoRetirementDefault.TabStop = True
        Me.rdoRetirementDefault.Text = "Don't override"
        '
        'rdoRetirementCheck
        '
        Me.rdoRetirementCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoRetirementCheck.Location = New System.Drawing.Point(12, 20)
        Me.rdoRetirementCheck.Name = "rdoRetirementCheck"
        Me.rdoRetirementCheck.Size = New System.Drawing.Size(88, 16)
        Me.rdoRetirementCheck.TabIndex = 0
        Me.rdoRetirementCheck.Text = "Check"
        '
        'grpSickpay
        '
        Me.grpSickpay.Controls.Add(Me.rdoSickPayDefault)
        Me.grpSickpay.Controls.Add(Me.rdoSickPayDontCheck)
        Me.grpSickpay.Controls.Add(Me.rdoSickPayCheck)
        Me.grpSickpay.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpSickpay.Location = New System.Drawing.Point(124, 4)
        Me.grpSickpay.Name = "grpSickpay"
        Me.grpSickpay.Size = New System.Drawing.Size(112, 84)
        Me.grpSickpay.TabIndex = 1
        Me.grpSickpay.TabStop = False
        Me.grpSickpay.Text = "Sick Pay"
        '
        'rdoSickPayDefault
        '
        Me.rdoSickPayDefault.Checked = True
        Me.rdoSickPayDefault.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoSickPayDefault.Location = New System.Drawing.Point(12, 60)
        Me.rdoSickPayDefault.Name = "rdoSickPayDefault"
        Me.rdoSickPayDefault.Size = New System.Drawing.Size(88, 16)
        Me.rdoSickPayDefault.TabIndex = 2
        Me.rdoSickPayDefault.TabStop = True
        Me.rdoSickPayDefault.Text = "Don't override"
        '
        'rdoSickPayDontCheck
        '
        Me.rdoSickPayDontCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoSickPayDontCheck.Location = New System.Drawing.Point(12, 40)
        Me.rdoSickPayDontCheck.Name = "rdoSickPayDontCheck"
        Me.rdoSickPayDontCheck.Size = New System.Drawing.Size(88, 16)
        Me.rdoSickPayDontCheck.TabIndex = 1
        Me.rdoSickPayDontCheck.Text = "Don't check"
        '
        'rdoSickPayCheck
        '
        Me.rdoSickPayCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoSickPayCheck.Location = New System.Drawing.Point(12, 20)
        Me.rdoSickPayCheck.Name = "rdoSickPayCheck"
        Me.rdoSickPayCheck.Size = New System.Drawing.Size(88, 16)
        Me.rdoSickPayCheck.TabIndex = 0
        Me.rdoSickPayCheck.Text = "Check"
        '
        'txtEmployee
        '
        Me.txtEmployee.Location = New System.Drawing.Point(162, 16)
        Me.txtEmployee.Name = "txtEmployee"
        Me.txtEmployee.ReadOnly = True
        Me.txtEmployee.Size = New System.Drawing.Size(264, 20)
        Me.txtEmployee.TabIndex = 14
        Me.txtEmployee.TabStop = False
        '
        'lblEmployee
        '
        Me.lblEmployee.AutoSize = True
        Me.lblEmployee.Location = New System.Drawing.Point(22, 19)
        Me.lblEmployee.Name = "lblEmployee"
        Me.lblEmployee.Size = New System.Drawing.Size(56, 13)
        Me.lblEmployee.TabIndex = 13
        Me.lblEmployee.Text = "Employee:"
        '
        'txtNonQualPlans
        '
        Me.txtNonQualPlans.Location = New System.Drawing.Point(162, 68)
        Me.txtNonQualPlans.Name = "txtNonQualPlans"
        Me.txtNonQualPlans.Size = New System.Drawing.Size(112, 20)
        Me.txtNonQualPlans.TabIndex = 18
        Me.txtNonQualPlans.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblNonQualPlans
        '
        Me.lblNonQualPlans.AutoSize = True
        Me.lblNonQualPlans.Location = New System.Drawing.Point(22, 71)
        Me.lblNonQualPlans.Name = "lblNonQualPlans"
        Me.lblNonQualPlans.Size = New System.Drawing.Size(134, 13)
        Me.lblNonQualPlans.TabIndex = 17
        Me.lblNonQualPlans.Text = "Box 11 Nonqualified Plans:"
        '
        'txtAllocatedTips
        '
        Me.txtAllocatedTips.Location = New System.Drawing.Point(162, 42)
        Me.txtAllocatedTips.Name = "txtAllocatedTips"
        Me.txtAllocatedTips.Size = New System.Drawing.Size(112, 20)
        Me.txtAllocatedTips.TabIndex = 16
        Me.txtAllocatedTips.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblAllocatedTips
        '
        Me.lblAllocatedTips.AutoSize = True
        Me.lblAllocatedTips.Location = New System.Drawing.Point(22, 45)
        Me.lblAllocatedTips.Name = "lblAllocatedTips"
        Me.lblAllocatedTips.Size = New System.Drawing.Size(107, 13)
        Me.lblAllocatedTips.TabIndex = 15
        Me.lblAllocatedTips.Text = "Box 8 Allocated Tips:"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(330, 228)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 23
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(225, 228)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 22
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(21, 228)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 21
        Me.btnOK.Text = "OK"
        '
        'btnSickPay
        '
        Me.btnSickPay.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSickPay.Location = New System.Drawing.Point(123, 228)
        Me.btnSickPay.Name = "btnSickPay"
        Me.btnSickPay.Size = New System.Drawing.Size(96, 24)
        Me.btnSickPay.TabIndex = 24
        Me.btnSickPay.Text = "Sick Pay..."
        '
        'frmRxTX_US_W2_Setup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(450, 274)
        Me.Controls.Add(Me.btnSickPay)
        Me.Controls.Add(Me.grpOther)
        Me.Controls.Add(Me.grpOverrides)
        Me.Controls.Add(Me.txtEmployee)
        Me.Controls.Add(Me.lblEmployee)
        Me.Controls.Add(Me.txtNonQualPlans)
        Me.Controls.Add(Me.lblNonQualPlans)
        Me.Controls.Add(Me.txtAllocatedTips)
        Me.Controls.Add(Me.lblAllocatedTips)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxTX_US_W2_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Form W-2 Setup"
        Me.grpOther.ResumeLayout(False)
        Me.grpOther.PerformLayout()
        Me.grpOverrides.ResumeLayout(False)
        Me.pnlOverrides.ResumeLayout(False)
        Me.grpRetirement.ResumeLayout(False)
        Me.grpSickpay.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grpOther As System.Windows.Forms.GroupBox
    Friend WithEvents txtOther2 As System.Windows.Forms.TextBox
    Friend WithEvents txtOther3 As System.Windows.Forms.TextBox
    Friend WithEvents txtOther1 As System.Windows.Forms.TextBox
    Friend WithEvents txtOther0 As System.Windows.Forms.TextBox
    Friend WithEvents grpOverrides As System.Windows.Forms.GroupBox
    Friend WithEvents pnlOverrides As System.Windows.Forms.Panel
    Friend WithEvents grpRetirement As System.Windows.Forms.GroupBox
    Friend WithEvents rdoRetirementDontCheck As System.Windows.Forms.RadioButton
    Friend WithEvents rdoRetirementDefault As System.Windows.Forms.RadioButton
    Friend WithEvents rdoRetirementCheck As System.Windows.Forms.RadioButton
    Friend WithEvents grpSickpay As System.Windows.Forms.GroupBox
    Friend WithEvents rdoSickPayDefault As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSickPayDontCheck As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSickPayCheck As System.Windows.Forms.RadioButton
    Friend WithEvents txtEmployee As System.Windows.Forms.TextBox
    Friend WithEvents lblEmployee As System.Windows.Forms.Label
    Friend WithEvents txtNonQualPlans As System.Windows.Forms.TextBox
    Friend WithEvents lblNonQualPlans As System.Windows.Forms.Label
    Friend WithEvents txtAllocatedTips As System.Windows.Forms.TextBox
    Friend WithEvents lblAllocatedTips As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnSickPay As System.Windows.Forms.Button
End Class
End Namespace
