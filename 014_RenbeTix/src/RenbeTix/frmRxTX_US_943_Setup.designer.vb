Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRxTX_US_943_Setup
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
        Me.grpOverpayment = New System.Windows.Forms.GroupBox()
        Me.rdoRefund = New System.Windows.Forms.RadioButton()
        Me.rdoNextReturn = New System.Windows.Forms.RadioButton()
        Me.grpSchedule = New System.Windows.Forms.GroupBox()
        Me.rdoMonthly = New System.Windows.Forms.RadioButton()
        Me.rdoSemiweekly = New System.Windows.Forms.RadioButton()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.tbs = New System.Windows.Forms.TabControl()
        Me.tabOptions = New System.Windows.Forms.TabPage()
        Me.chkIncludeDesignee = New System.Windows.Forms.CheckBox()
        Me.chkVoucher_Balance = New System.Windows.Forms.CheckBox()
        Me.chkVoucher_Fillin = New System.Windows.Forms.CheckBox()
        Me.chkPrintVoucher = New System.Windows.Forms.CheckBox()
        Me.tabAdjustments = New System.Windows.Forms.TabPage()
        Me.dtpAdjustment = New RenbeTix.Controls.DatePicker()
        Me.lblAdjustmentDate = New System.Windows.Forms.Label()
        Me.lblAdjustment = New System.Windows.Forms.Label()
        Me.txtAdjustment = New System.Windows.Forms.TextBox()
        Me.tabSettings = New System.Windows.Forms.TabPage()
        Me.txtStateCode = New System.Windows.Forms.TextBox()
        Me.lblStateCode = New System.Windows.Forms.Label()
        Me.chkNoFuture = New System.Windows.Forms.CheckBox()
        Me.chkDifferentAddress = New System.Windows.Forms.CheckBox()
        Me.chkIncludePreparer = New System.Windows.Forms.CheckBox()
        Me.grpOverpayment.SuspendLayout()
        Me.grpSchedule.SuspendLayout()
        Me.tbs.SuspendLayout()
        Me.tabOptions.SuspendLayout()
        Me.tabAdjustments.SuspendLayout()
        Me.tabSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpOverpayment
        '
        Me.grpOverpayment.Controls.Add(Me.rdoRefund)
        Me.grpOverpayment.Controls.Add(Me.rdoNextReturn)
        Me.grpOverpayment.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpOverpayment.Location = New System.Drawing.Point(182, 22)
        Me.grpOverpayment.Name = "grpOverpayment"
        Me.grpOverpayment.Size = New System.Drawing.Size(140, 68)
        Me.grpOverpayment.TabIndex = 1
        Me.grpOverpayment.TabStop = False
        Me.grpOverpayment.Text = "Overpayment Option"
        '
        'rdoRefund
        '
        Me.rdoRefund.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoRefund.Location = New System.Drawing.Point(12, 40)
        Me.rdoRefund.Name = "rdoRefund"
        Me.rdoRefund.Size = New System.Drawing.Size(116, 16)
        Me.rdoRefund.TabIndex = 1
        Me.rdoRefund.Text = "Refund"
        '
        'rdoNextReturn
        '
        Me.rdoNextReturn.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoNextReturn.Location = New System.Drawing.Point(12, 20)
        Me.rdoNextReturn.Name = "rdoNextReturn"
        Me.rdoNextReturn.Size = New System.Drawing.Size(116, 16)
        Me.rdoNextReturn.TabIndex = 0
        Me.rdoNextReturn.Text = "Apply to next return."
        '
        'grpSchedule
        '
        Me.grpSchedule.Controls.Add(Me.rdoMonthly)
        Me.grpSchedule.Controls.Add(Me.rdoSemiweekly)
        Me.grpSchedule.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpSchedule.Location = New System.Drawing.Point(22, 22)
        Me.grpSchedule.Name = "grpSchedule"
        Me.grpSchedule.Size = New System.Drawing.Size(152, 68)
        Me.grpSchedule.TabIndex = 0
        Me.grpSchedule.TabStop = False
        Me.grpSchedule.Text = "Deposit Schedule"
        '
        'rdoMonthly
        '
        Me.rdoMonthly.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoMonthly.Location = New System.Drawing.Point(12, 40)
        Me.rdoMonthly.Name = "rdoMonthly"
        Me.rdoMonthly.Size = New System.Drawing.Size(128, 16)
        Me.rdoMonthly.TabIndex = 1
        Me.rdoMonthly.Text = "Monthly schedule."
        '
        'rdoSemiweekly
        '
        Me.rdoSemiweekly.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoSemiweekly.Location = New System.Drawing.Point(12, 20)
        Me.rdoSemiweekly.Name = "rdoSemiweekly"
        Me.rdoSemiweekly.Size = New System.Drawing.Size(128, 16)
        Me.rdoSemiweekly.TabIndex = 0
        Me.rdoSemiweekly.Text = "Semiweekly schedule."
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(338, 78)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 5
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(338, 48)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(338, 18)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        '
        'tbs
        '
        Me.tbs.Controls.Add(Me.tabOptions)
        Me.tbs.Controls.Add(Me.tabAdjustments)
        Me.tbs.Controls.Add(Me.tabSettings)
        Me.tbs.Location = New System.Drawing.Point(22, 112)
        Me.tbs.Name = "tbs"
        Me.tbs.SelectedIndex = 0
        Me.tbs.Size = New System.Drawing.Size(412, 176)
        Me.tbs.TabIndex = 2
        '
        'tabOptions
        '
        Me.tabOptions.Controls.Add(Me.chkIncludePreparer)
        Me.tabOptions.Controls.Add(Me.chkIncludeDesignee)
        Me.tabOptions.Controls.Add(Me.chkVoucher_Balance)
        Me.tabOptions.Controls.Add(Me.chkVoucher_Fillin)
        Me.tabOptions.Controls.Add(Me.chkPrintVoucher)
        Me.tabOptions.Location = New System.Drawing.Point(4, 22)
        Me.tabOptions.Name = "tabOptions"
        Me.tabOptions.Size = New System.Drawing.Size(404, 150)
        Me.tabOptions.TabIndex = 1
        Me.tabOptions.Text = "Options"
        Me.tabOptions.UseVisualStyleBackColor = True
        '
        'chkIncludeDesignee
        '
        Me.chkIncludeDesignee.AutoSize = True
        Me.chkIncludeDesignee.Location = New System.Drawing.Point(29, 23)
        Me.chkIncludeDesignee.Name = "chkIncludeDesignee"
        Me.chkIncludeDesignee.Size = New System.Drawing.Size(183, 17)
        Me.chkIncludeDesignee.TabIndex = 0
        Me.chkIncludeDesignee.Text = "Include third-party designee data."
        '
        'chkVoucher_Balance
        '
        Me.chkVoucher_Balance.AutoSize = True
        Me.chkVoucher_Balance.Enabled = False
        Me.chkVoucher_Balance.Location = New System.Drawing.Point(69, 109)
        Me.chkVoucher_Balance.Name = "chkVoucher_Balance"
        Me.chkVoucher_Balance.Size = New System.Drawing.Size(289, 17)
        Me.chkVoucher_Balance.TabIndex = 3
        Me.chkVoucher_Balance.Text = "Include the balance due as the amount on the voucher."
        '
        'chkVoucher_Fillin
        '
        Me.chkVoucher_Fillin.AutoSize = True
        Me.chkVoucher_Fillin.Enabled = False
        Me.chkVoucher_Fillin.Location = New System.Drawing.Point(49, 89)
        Me.chkVoucher_Fillin.Name = "chkVoucher_Fillin"
        Me.chkVoucher_Fillin.Size = New System.Drawing.Size(169, 17)
        Me.chkVoucher_Fillin.TabIndex = 2
        Me.chkVoucher_Fillin.Text = "Fill-in the data on the voucher."
        '
        'chkPrintVoucher
        '
        Me.chkPrintVoucher.AutoSize = True
        Me.chkPrintVoucher.Location = New System.Drawing.Point(29, 69)
        Me.chkPrintVoucher.Name = "chkPrintVoucher"
        Me.chkPrintVoucher.Size = New System.Drawing.Size(206, 17)
        Me.chkPrintVoucher.TabIndex = 1
        Me.chkPrintVoucher.Text = "Include Form 943-V payment voucher."
        '
        'tabAdjustments
        '
        Me.tabAdjustments.Controls.Add(Me.dtpAdjustment)
        Me.tabAdjustments.Controls.Add(Me.lblAdjustmentDate)
        Me.tabAdjustments.Controls.Add(Me.lblAdjustment)
        Me.tabAdjustments.Controls.Add(Me.txtAdjustment)
        Me.tabAdjustments.Location = New System.Drawing.Point(4, 22)
        Me.tabAdjustments.Name = "tabAdjustments"
        Me.tabAdjustments.Size = New System.Drawing.Size(404, 150)
        Me.tabAdjustments.TabIndex = 4
        Me.tabAdjustments.Text = "Adjustments"
        Me.tabAdjustments.UseVisualStyleBackColor = True
        Me.tabAdjustments.Visible = False
        '
        'dtpAdjustment
        '
        Me.dtpAdjustment.Location = New System.Drawing.Point(228, 44)
        Me.dtpAdjustment.Name = "dtpAdjustment"
        Me.dtpAdjustment.Size = New System.Drawing.Size(116, 20)
        Me.dtpAdjustment.TabIndex = 3
        Me.dtpAdjustment.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'lblAdjustmentDate
        '
        Me.lblAdjustmentDate.AutoSize = True
        Me.lblAdjustmentDate.Location = New System.Drawing.Point(80, 48)
        Me.lblAdjustmentDate.Name = "lblAdjustmentDate"
        Me.lblAdjustmentDate.Size = New System.Drawing.Size(88, 13)
        Me.lblAdjustmentDate.TabIndex = 2
        Me.lblAdjustmentDate.Text = "Adjustment Date:"
        '
        'lblAdjustment
        '
        Me.lblAdjustment.AutoSize = True
        Me.lblAdjustment.Location = New System.Drawing.Point(44, 24)
        Me.lblAdjustment.Name = "lblAdjustment"
        Me.lblAdjustment.Size = New System.Drawing.Size(158, 13)
        Me.lblAdjustment.TabIndex = 0
        Me.lblAdjustment.Text = "Line 8: Adjustment for prior year:"
        '
        'txtAdjustment
        '
        Me.txtAdjustment.Location = New System.Drawing.Point(228, 20)
        Me.txtAdjustment.Name = "txtAdjustment"
        Me.txtAdjustment.Size = New System.Drawing.Size(72, 20)
        Me.txtAdjustment.TabIndex = 1
        '
        'tabSettings
        '
        Me.tabSettings.Controls.Add(Me.txtStateCode)
        Me.tabSettings.Controls.Add(Me.lblStateCode)
        Me.tabSettings.Controls.Add(Me.chkNoFuture)
        Me.tabSettings.Controls.Add(Me.chkDifferentAddress)
        Me.tabSettings.Location = New System.Drawing.Point(4, 22)
        Me.tabSettings.Name = "tabSettings"
        Me.tabSettings.Size = New System.Drawing.Size(404, 150)
        Me.tabSettings.TabIndex = 3
        Me.tabSettings.Text = "Settings"
        Me.tabSettings.UseVisualStyleBackColor = True
        Me.tabSettings.Visible = False
        '
        'txtStateCode
        '
        Me.txtStateCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtStateCode.Location = New System.Drawing.Point(248, 16)
        Me.txtStateCode.MaxLength = 2
        Me.txtStateCode.Name = "txtStateCode"
        Me.txtStateCode.Size = New System.Drawing.Size(44, 20)
        Me.txtStateCode.TabIndex = 1
        '
        'lblStateCode
        '
        Me.lblStateCode.AutoSize = True
        Me.lblStateCode.Location = New System.Drawing.Point(20, 20)
        Me.lblStateCode.Name = "lblStateCode"
        Me.lblStateCode.Size = New System.Drawing.Size(208, 13)
        Me.lblStateCode.TabIndex = 0
        Me.lblStateCode.Text = "State Code in which Deposits Were Made:"
        '
        'chkNoFuture
        '
        Me.chkNoFuture.AutoSize = True
        Me.chkNoFuture.Location = New System.Drawing.Point(20, 68)
        Me.chkNoFuture.Name = "chkNoFuture"
        Me.chkNoFuture.Size = New System.Drawing.Size(157, 17)
        Me.chkNoFuture.TabIndex = 3
        Me.chkNoFuture.Text = "Do not have to file in future."
        '
        'chkDifferentAddress
        '
        Me.chkDifferentAddress.AutoSize = True
        Me.chkDifferentAddress.Location = New System.Drawing.Point(20, 44)
        Me.chkDifferentAddress.Name = "chkDifferentAddress"
        Me.chkDifferentAddress.Size = New System.Drawing.Size(194, 17)
        Me.chkDifferentAddress.TabIndex = 2
        Me.chkDifferentAddress.Text = "Address is different from prior return."
        '
        'chkIncludePreparer
        '
        Me.chkIncludePreparer.AutoSize = True
        Me.chkIncludePreparer.Location = New System.Drawing.Point(29, 46)
        Me.chkIncludePreparer.Name = "chkIncludePreparer"
        Me.chkIncludePreparer.Size = New System.Drawing.Size(153, 17)
        Me.chkIncludePreparer.TabIndex = 4
        Me.chkIncludePreparer.Text = "Include paid preparer data."
        '
        'frmRxTX_US_943_Setup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(452, 305)
        Me.Controls.Add(Me.tbs)
        Me.Controls.Add(Me.grpOverpayment)
        Me.Controls.Add(Me.grpSchedule)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxTX_US_943_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Form 943 Setup"
        Me.grpOverpayment.ResumeLayout(False)
        Me.grpSchedule.ResumeLayout(False)
        Me.tbs.ResumeLayout(False)
        Me.tabOptions.ResumeLayout(False)
        Me.tabOptions.PerformLayout()
        Me.tabAdjustments.ResumeLayout(False)
        Me.tabAdjustments.PerformLayout()
        Me.tabSettings.ResumeLayout(False)
        Me.tabSettings.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpOverpayment As System.Windows.Forms.GroupBox
    Friend WithEvents rdoRefund As System.Windows.Forms.RadioButton
    Friend WithEvents rdoNextReturn As System.Windows.Forms.RadioButton
    Friend WithEvents grpSchedule As System.Windows.Forms.GroupBox
    Friend WithEvents rdoMonthly As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSemiweekly As System.Windows.Forms.RadioButton
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents tbs As System.Windows.Forms.TabControl
    Friend WithEvents tabSettings As System.Windows.Forms.TabPage
    Friend WithEvents txtStateCode As System.Windows.Forms.TextBox
    Friend WithEvents lblStateCode As System.Windows.Forms.Label
    Friend WithEvents chkNoFuture As System.Windows.Forms.CheckBox
    Friend WithEvents chkDifferentAddress As System.Windows.Forms.CheckBox
    Friend WithEvents tabAdjustments As System.Windows.Forms.TabPage
    Friend WithEvents dtpAdjustment As RenbeTix.Controls.DatePicker
    Friend WithEvents lblAdjustmentDate As System.Windows.Forms.Label
    Friend WithEvents lblAdjustment As System.Windows.Forms.Label
    Friend WithEvents txtAdjustment As System.Windows.Forms.TextBox
    Friend WithEvents tabOptions As System.Windows.Forms.TabPage
    Friend WithEvents chkIncludeDesignee As System.Windows.Forms.CheckBox
    Friend WithEvents chkVoucher_Balance As System.Windows.Forms.CheckBox
    Friend WithEvents chkVoucher_Fillin As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrintVoucher As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludePreparer As System.Windows.Forms.CheckBox

End Class
End Namespace
