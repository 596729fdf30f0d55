Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRxTX_US_940_Setup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents tbs As System.Windows.Forms.TabControl
    Friend WithEvents tabOptions As System.Windows.Forms.TabPage
    Friend WithEvents chkVoucher_Balance As System.Windows.Forms.CheckBox
    Friend WithEvents chkVoucher_Fillin As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrintVoucher As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludePreparer As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeDesignee As System.Windows.Forms.CheckBox
    Friend WithEvents tabType As System.Windows.Forms.TabPage
    Friend WithEvents chkTypeAmended As System.Windows.Forms.CheckBox
    Friend WithEvents chkTypeSuccessor As System.Windows.Forms.CheckBox
    Friend WithEvents chkTypeNoPayments As System.Windows.Forms.CheckBox
    Friend WithEvents chkTypeFinal As System.Windows.Forms.CheckBox
    Friend WithEvents tabExempt As System.Windows.Forms.TabPage
    Friend WithEvents chkExemptFringe As System.Windows.Forms.CheckBox
    Friend WithEvents chkExemptRetirement As System.Windows.Forms.CheckBox
    Friend WithEvents chkExemptDependent As System.Windows.Forms.CheckBox
    Friend WithEvents chkExemptOther As System.Windows.Forms.CheckBox
    Friend WithEvents chkExemptLifeInsurance As System.Windows.Forms.CheckBox
    Friend WithEvents rdoRefund As System.Windows.Forms.RadioButton
    Friend WithEvents rdoNextReturn As System.Windows.Forms.RadioButton
    Friend WithEvents chkPrintWorksheet As System.Windows.Forms.CheckBox
    Friend WithEvents grpWorksheet As System.Windows.Forms.GroupBox
    Friend WithEvents tabOverpayment As System.Windows.Forms.TabPage
    Friend WithEvents chkUseAdjustment As System.Windows.Forms.CheckBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.tbs = New System.Windows.Forms.TabControl()
        Me.tabOptions = New System.Windows.Forms.TabPage()
        Me.chkVoucher_Balance = New System.Windows.Forms.CheckBox()
        Me.chkVoucher_Fillin = New System.Windows.Forms.CheckBox()
        Me.chkPrintVoucher = New System.Windows.Forms.CheckBox()
        Me.chkIncludePreparer = New System.Windows.Forms.CheckBox()
        Me.chkIncludeDesignee = New System.Windows.Forms.CheckBox()
        Me.tabType = New System.Windows.Forms.TabPage()
        Me.chkTypeFinal = New System.Windows.Forms.CheckBox()
        Me.chkTypeNoPayments = New System.Windows.Forms.CheckBox()
        Me.chkTypeSuccessor = New System.Windows.Forms.CheckBox()
        Me.chkTypeAmended = New System.Windows.Forms.CheckBox()
        Me.tabOverpayment = New System.Windows.Forms.TabPage()
        Me.rdoNextReturn = New System.Windows.Forms.RadioButton()
        Me.rdoRefund = New System.Windows.Forms.RadioButton()
        Me.tabExempt = New System.Windows.Forms.TabPage()
        Me.chkExemptOther = New System.Windows.Forms.CheckBox()
        Me.chkExemptDependent = New System.Windows.Forms.CheckBox()
        Me.chkExemptRetirement = New System.Windows.Forms.CheckBox()
        Me.chkExemptLifeInsurance = New System.Windows.Forms.CheckBox()
        Me.chkExemptFringe = New System.Windows.Forms.CheckBox()
        Me.chkPrintWorksheet = New System.Windows.Forms.CheckBox()
        Me.grpWorksheet = New System.Windows.Forms.GroupBox()
        Me.chkUseAdjustment = New System.Windows.Forms.CheckBox()
        Me.tbs.SuspendLayout()
        Me.tabOptions.SuspendLayout()
        Me.tabType.SuspendLayout()
        Me.tabOverpayment.SuspendLayout()
        Me.tabExempt.SuspendLayout()
        Me.grpWorksheet.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(412, 84)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 4
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(412, 52)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(412, 20)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        '
        'tbs
        '
        Me.tbs.Controls.Add(Me.tabOptions)
        Me.tbs.Controls.Add(Me.tabType)
        Me.tbs.Controls.Add(Me.tabOverpayment)
        Me.tbs.Controls.Add(Me.tabExempt)
        Me.tbs.Location = New System.Drawing.Point(20, 108)
        Me.tbs.Name = "tbs"
        Me.tbs.SelectedIndex = 0
        Me.tbs.Size = New System.Drawing.Size(376, 176)
        Me.tbs.TabIndex = 1
        '
        'tabOptions
        '
        Me.tabOptions.Controls.Add(Me.chkVoucher_Balance)
        Me.tabOptions.Controls.Add(Me.chkVoucher_Fillin)
        Me.tabOptions.Controls.Add(Me.chkPrintVoucher)
        Me.tabOptions.Controls.Add(Me.chkIncludePreparer)
        Me.tabOptions.Controls.Add(Me.chkIncludeDesignee)
        Me.tabOptions.Location = New System.Drawing.Point(4, 22)
        Me.tabOptions.Name = "tabOptions"
        Me.tabOptions.Size = New System.Drawing.Size(368, 150)
        Me.tabOptions.TabIndex = 2
        Me.tabOptions.Text = "Options"
        Me.tabOptions.UseVisualStyleBackColor = True
        Me.tabOptions.Visible = False
        '
        'chkVoucher_Balance
        '
        Me.chkVoucher_Balance.AutoSize = True
        Me.chkVoucher_Balance.Enabled = False
        Me.chkVoucher_Balance.Location = New System.Drawing.Point(56, 108)
        Me.chkVoucher_Balance.Name = "chkVoucher_Balance"
        Me.chkVoucher_Balance.Size = New System.Drawing.Size(289, 17)
        Me.chkVoucher_Balance.TabIndex = 4
        Me.chkVoucher_Balance.Text = "Include the balance due as the amount on the voucher."
        '
        'chkVoucher_Fillin
        '
        Me.chkVoucher_Fillin.AutoSize = True
        Me.chkVoucher_Fillin.Enabled = False
        Me.chkVoucher_Fillin.Location = New System.Drawing.Point(36, 85)
        Me.chkVoucher_Fillin.Name = "chkVoucher_Fillin"
        Me.chkVoucher_Fillin.Size = New System.Drawing.Size(169, 17)
        Me.chkVoucher_Fillin.TabIndex = 3
        Me.chkVoucher_Fillin.Text = "Fill-in the data on the voucher."
        '
        'chkPrintVoucher
        '
        Me.chkPrintVoucher.AutoSize = True
        Me.chkPrintVoucher.Location = New System.Drawing.Point(20, 62)
        Me.chkPrintVoucher.Name = "chkPrintVoucher"
        Me.chkPrintVoucher.Size = New System.Drawing.Size(206, 17)
        Me.chkPrintVoucher.TabIndex = 2
        Me.chkPrintVoucher.Text = "Include Form 940-V payment voucher."
        '
        'chkIncludePreparer
        '
        Me.chkIncludePreparer.AutoSize = True
        Me.chkIncludePreparer.Location = New System.Drawing.Point(20, 39)
        Me.chkIncludePreparer.Name = "chkIncludePreparer"
        Me.chkIncludePreparer.Size = New System.Drawing.Size(153, 17)
        Me.chkIncludePreparer.TabIndex = 1
        Me.chkIncludePreparer.Text = "Include paid-preparer data."
        '
        'chkIncludeDesignee
        '
        Me.chkIncludeDesignee.AutoSize = True
        Me.chkIncludeDesignee.Location = New System.Drawing.Point(20, 16)
        Me.chkIncludeDesignee.Name = "chkIncludeDesignee"
        Me.chkIncludeDesignee.Size = New System.Drawing.Size(183, 17)
        Me.chkIncludeDesignee.TabIndex = 0
        Me.chkIncludeDesignee.Text = "Include third-party designee data."
        '
        'tabType
        '
        Me.tabType.Controls.Add(Me.chkTypeFinal)
        Me.tabType.Controls.Add(Me.chkTypeNoPayments)
        Me.tabType.Controls.Add(Me.chkTypeSuccessor)
        Me.tabType.Controls.Add(Me.chkTypeAmended)
        Me.tabType.Location = New System.Drawing.Point(4, 22)
        Me.tabType.Name = "tabType"
        Me.tabType.Size = New System.Drawing.Size(368, 150)
        Me.tabType.TabIndex = 0
        Me.tabType.Text = "Type of Return"
        Me.tabType.UseVisualStyleBackColor = True
        '
        'chkTypeFinal
        '
        Me.chkTypeFinal.AutoSize = True
        Me.chkTypeFinal.Location = New System.Drawing.Point(32, 100)
        Me.chkTypeFinal.Name = "chkTypeFinal"
        Me.chkTypeFinal.Size = New System.Drawing.Size(254, 17)
        Me.chkTypeFinal.TabIndex = 3
        Me.chkTypeFinal.Text = "Final: Business closed or stopped paying wages."
        '
        'chkTypeNoPayments
        '
        Me.chkTypeNoPayments.AutoSize = True
        Me.chkTypeNoPayments.Location = New System.Drawing.Point(32, 72)
        Me.chkTypeNoPayments.Name = "chkTypeNoPayments"
        Me.chkTypeNoPayments.Size = New System.Drawing.Size(151, 17)
        Me.chkTypeNoPayments.TabIndex = 2
        Me.chkTypeNoPayments.Text = "No payment to employees."
        '
        'chkTypeSuccessor
        '
        Me.chkTypeSuccessor.AutoSize = True
        Me.chkTypeSuccessor.Location = New System.Drawing.Point(32, 44)
        Me.chkTypeSuccessor.Name = "chkTypeSuccessor"
        Me.chkTypeSuccessor.Size = New System.Drawing.Size(124, 17)
        Me.chkTypeSuccessor.TabIndex = 1
        Me.chkTypeSuccessor.Text = "Successor employer."
        '
        'chkTypeAmended
        '
        Me.chkTypeAmended.AutoSize = True
        Me.chkTypeAmended.Location = New System.Drawing.Point(32, 16)
        Me.chkTypeAmended.Name = "chkTypeAmended"
        Me.chkTypeAmended.Size = New System.Drawing.Size(74, 17)
        Me.chkTypeAmended.TabIndex = 0
        Me.chkTypeAmended.Text = "Amended."
        '
        'tabOverpayment
        '
        Me.tabOverpayment.Controls.Add(Me.rdoNextReturn)
        Me.tabOverpayment.Controls.Add(Me.rdoRefund)
        Me.tabOverpayment.Location = New System.Drawing.Point(4, 22)
        Me.tabOverpayment.Name = "tabOverpayment"
        Me.tabOverpayment.Size = New System.Drawing.Size(368, 150)
        Me.tabOverpayment.TabIndex = 3
        Me.tabOverpayment.Text = "Overpayment"
        Me.tabOverpayment.UseVisualStyleBackColor = True
        '
        'rdoNextReturn
        '
        Me.rdoNextReturn.AutoSize = True
        Me.rdoNextReturn.Location = New System.Drawing.Point(32, 20)
        Me.rdoNextReturn.Name = "rdoNextReturn"
        Me.rdoNextReturn.Size = New System.Drawing.Size(119, 17)
        Me.rdoNextReturn.TabIndex = 0
        Me.rdoNextReturn.Text = "Apply to next return."
        '
        'rdoRefund
        '
        Me.rdoRefund.AutoSize = True
        Me.rdoRefund.Location = New System.Drawing.Point(32, 44)
        Me.rdoRefund.Name = "rdoRefund"
        Me.rdoRefund.Size = New System.Drawing.Size(86, 17)
        Me.rdoRefund.TabIndex = 1
        Me.rdoRefund.Text = "Send refund."
        '
        'tabExempt
        '
        Me.tabExempt.Controls.Add(Me.chkExemptOther)
        Me.tabExempt.Controls.Add(Me.chkExemptDependent)
        Me.tabExempt.Controls.Add(Me.chkExemptRetirement)
        Me.tabExempt.Controls.Add(Me.chkExemptLifeInsurance)
        Me.tabExempt.Controls.Add(Me.chkExemptFringe)
        Me.tabExempt.Location = New System.Drawing.Point(4, 22)
        Me.tabExempt.Name = "tabExempt"
        Me.tabExempt.Size = New System.Drawing.Size(368, 150)
        Me.tabExempt.TabIndex = 1
        Me.tabExempt.Text = "Exempt Payments"
        Me.tabExempt.UseVisualStyleBackColor = True
        Me.tabExempt.Visible = False
        '
        'chkExemptOther
        '
        Me.chkExemptOther.AutoSize = True
        Me.chkExemptOther.Location = New System.Drawing.Point(24, 112)
        Me.chkExemptOther.Name = "chkExemptOther"
        Me.chkExemptOther.Size = New System.Drawing.Size(73, 17)
        Me.chkExemptOther.TabIndex = 4
        Me.chkExemptOther.Text = "4e. Other."
        '
        'chkExemptDependent
        '
        Me.chkExemptDependent.AutoSize = True
        Me.chkExemptDependent.Location = New System.Drawing.Point(24, 88)
        Me.chkExemptDependent.Name = "chkExemptDependent"
        Me.chkExemptDependent.Size = New System.Drawing.Size(124, 17)
        Me.chkExemptDependent.TabIndex = 3
        Me.chkExemptDependent.Text = "4d. Dependent care."
        '
        'chkExemptRetirement
        '
        Me.chkExemptRetirement.AutoSize = True
        Me.chkExemptRetirement.Location = New System.Drawing.Point(24, 64)
        Me.chkExemptRetirement.Name = "chkExemptRetirement"
        Me.chkExemptRetirement.Size = New System.Drawing.Size(141, 17)
        Me.chkExemptRetirement.TabIndex = 2
        Me.chkExemptRetirement.Text = "4c. Retirement/Pension."
        '
        'chkExemptLifeInsurance
        '
        Me.chkExemptLifeInsurance.AutoSize = True
        Me.chkExemptLifeInsurance.Location = New System.Drawing.Point(24, 40)
        Me.chkExemptLifeInsurance.Name = "chkExemptLifeInsurance"
        Me.chkExemptLifeInsurance.Size = New System.Drawing.Size(164, 17)
        Me.chkExemptLifeInsurance.TabIndex = 1
        Me.chkExemptLifeInsurance.Text = "4b. Group term life insurance."
        '
        'chkExemptFringe
        '
        Me.chkExemptFringe.AutoSize = True
        Me.chkExemptFringe.Location = New System.Drawing.Point(24, 16)
        Me.chkExemptFringe.Name = "chkExemptFringe"
        Me.chkExemptFringe.Size = New System.Drawing.Size(113, 17)
        Me.chkExemptFringe.TabIndex = 0
        Me.chkExemptFringe.Text = "4a. Fringe benefits"
        '
        'chkPrintWorksheet
        '
        Me.chkPrintWorksheet.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPrintWorksheet.Location = New System.Drawing.Point(36, 52)
        Me.chkPrintWorksheet.Name = "chkPrintWorksheet"
        Me.chkPrintWorksheet.Size = New System.Drawing.Size(244, 20)
        Me.chkPrintWorksheet.TabIndex = 1
        Me.chkPrintWorksheet.Text = "Include the worksheet as part of the report."
        '
        'grpWorksheet
        '
        Me.grpWorksheet.Controls.Add(Me.chkUseAdjustment)
        Me.grpWorksheet.Controls.Add(Me.chkPrintWorksheet)
        Me.grpWorksheet.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpWorksheet.Location = New System.Drawing.Point(20, 12)
        Me.grpWorksheet.Name = "grpWorksheet"
        Me.grpWorksheet.Size = New System.Drawing.Size(376, 84)
        Me.grpWorksheet.TabIndex = 0
        Me.grpWorksheet.TabStop = False
        Me.grpWorksheet.Text = "Worksheet"
        '
        'chkUseAdjustment
        '
        Me.chkUseAdjustment.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUseAdjustment.Location = New System.Drawing.Point(36, 24)
        Me.chkUseAdjustment.Name = "chkUseAdjustment"
        Me.chkUseAdjustment.Size = New System.Drawing.Size(244, 20)
        Me.chkUseAdjustment.TabIndex = 0
        Me.chkUseAdjustment.Text = "Use the worksheet adjustment on line 10."
        '
        'frmRxTX_US_940_Setup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(526, 303)
        Me.Controls.Add(Me.grpWorksheet)
        Me.Controls.Add(Me.tbs)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxTX_US_940_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Form 940 Setup"
        Me.tbs.ResumeLayout(False)
        Me.tabOptions.ResumeLayout(False)
        Me.tabOptions.PerformLayout()
        Me.tabType.ResumeLayout(False)
        Me.tabType.PerformLayout()
        Me.tabOverpayment.ResumeLayout(False)
        Me.tabOverpayment.PerformLayout()
        Me.tabExempt.ResumeLayout(False)
        Me.tabExempt.PerformLayout()
        Me.grpWorksheet.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
