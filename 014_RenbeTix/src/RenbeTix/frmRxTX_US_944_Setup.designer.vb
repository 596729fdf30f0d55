Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRxTX_US_944_Setup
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
        Me.tbs = New System.Windows.Forms.TabControl
        Me.tabOptions = New System.Windows.Forms.TabPage
        Me.chkIncludePreparer = New System.Windows.Forms.CheckBox
        Me.chkVoucherAmount = New System.Windows.Forms.CheckBox
        Me.chkVoucherFillin = New System.Windows.Forms.CheckBox
        Me.chkIncludeDesignee = New System.Windows.Forms.CheckBox
        Me.chkVoucher = New System.Windows.Forms.CheckBox
        Me.tabAdjustments = New System.Windows.Forms.TabPage
        Me.txtAdjustSpecialSSMed = New System.Windows.Forms.TextBox
        Me.txtAdjustSpecialIncomeTax = New System.Windows.Forms.TextBox
        Me.txtAdjustSSMed = New System.Windows.Forms.TextBox
        Me.txtAdjustWithholding = New System.Windows.Forms.TextBox
        Me.dtpAdjustSpecialSSMed = New RenbeTix.Controls.DatePicker
        Me.lblAdjustSpecialSSMed = New System.Windows.Forms.Label
        Me.dtpAdjustSpecialIncomeTax = New RenbeTix.Controls.DatePicker
        Me.lblAdjustSpecialIncomeTax = New System.Windows.Forms.Label
        Me.dtpAdjustSSMed = New RenbeTix.Controls.DatePicker
        Me.lblAdjustSSMed = New System.Windows.Forms.Label
        Me.dtpAdjustWithholding = New RenbeTix.Controls.DatePicker
        Me.lblAdjustWithholding = New System.Windows.Forms.Label
        Me.tabSettings = New System.Windows.Forms.TabPage
        Me.usrOptionsState = New RenbeTix.Controls.StatePicker
        Me.lblOptionsState = New System.Windows.Forms.Label
        Me.chkNoSS = New System.Windows.Forms.CheckBox
        Me.lblOptionsFinalDate = New System.Windows.Forms.Label
        Me.chkOptionsClosed = New System.Windows.Forms.CheckBox
        Me.dtpOptionsFinalDate = New RenbeTix.Controls.DatePicker
        Me.grpOverpayment = New System.Windows.Forms.GroupBox
        Me.rdoRefund = New System.Windows.Forms.RadioButton
        Me.rdoNextReturn = New System.Windows.Forms.RadioButton
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.tbs.SuspendLayout()
        Me.tabOptions.SuspendLayout()
        Me.tabAdjustments.SuspendLayout()
        Me.tabSettings.SuspendLayout()
        Me.grpOverpayment.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbs
        '
        Me.tbs.Controls.Add(Me.tabOptions)
        Me.tbs.Controls.Add(Me.tabAdjustments)
        Me.tbs.Controls.Add(Me.tabSettings)
        Me.tbs.Location = New System.Drawing.Point(22, 86)
        Me.tbs.Name = "tbs"
        Me.tbs.SelectedIndex = 0
        Me.tbs.Size = New System.Drawing.Size(405, 186)
        Me.tbs.TabIndex = 1
        '
        'tabOptions
        '
        Me.tabOptions.Controls.Add(Me.chkIncludePreparer)
        Me.tabOptions.Controls.Add(Me.chkVoucherAmount)
        Me.tabOptions.Controls.Add(Me.chkVoucherFillin)
        Me.tabOptions.Controls.Add(Me.chkIncludeDesignee)
        Me.tabOptions.Controls.Add(Me.chkVoucher)
        Me.tabOptions.Location = New System.Drawing.Point(4, 22)
        Me.tabOptions.Name = "tabOptions"
        Me.tabOptions.Size = New System.Drawing.Size(397, 160)
        Me.tabOptions.TabIndex = 2
        Me.tabOptions.Text = "Options"
        Me.tabOptions.UseVisualStyleBackColor = True
        '
        'chkIncludePreparer
        '
        Me.chkIncludePreparer.AutoSize = True
        Me.chkIncludePreparer.Location = New System.Drawing.Point(22, 41)
        Me.chkIncludePreparer.Name = "chkIncludePreparer"
        Me.chkIncludePreparer.Size = New System.Drawing.Size(153, 17)
        Me.chkIncludePreparer.TabIndex = 1
        Me.chkIncludePreparer.Text = "Include paid preparer data."
        '
        'chkVoucherAmount
        '
        Me.chkVoucherAmount.AutoSize = True
        Me.chkVoucherAmount.Enabled = False
        Me.chkVoucherAmount.Location = New System.Drawing.Point(63, 110)
        Me.chkVoucherAmount.Name = "chkVoucherAmount"
        Me.chkVoucherAmount.Size = New System.Drawing.Size(289, 17)
        Me.chkVoucherAmount.TabIndex = 4
        Me.chkVoucherAmount.Text = "Include the balance due as the amount on the voucher."
        '
        'chkVoucherFillin
        '
        Me.chkVoucherFillin.AutoSize = True
        Me.chkVoucherFillin.Enabled = False
        Me.chkVoucherFillin.Location = New System.Drawing.Point(45, 87)
        Me.chkVoucherFillin.Name = "chkVoucherFillin"
        Me.chkVoucherFillin.Size = New System.Drawing.Size(169, 17)
        Me.chkVoucherFillin.TabIndex = 3
        Me.chkVoucherFillin.Text = "Fill-in the data on the voucher."
        '
        'chkIncludeDesignee
        '
        Me.chkIncludeDesignee.AutoSize = True
        Me.chkIncludeDesignee.Location = New System.Drawing.Point(22, 18)
        Me.chkIncludeDesignee.Name = "chkIncludeDesignee"
        Me.chkIncludeDesignee.Size = New System.Drawing.Size(183, 17)
        Me.chkIncludeDesignee.TabIndex = 0
        Me.chkIncludeDesignee.Text = "Include third-party designee data."
        '
        'chkVoucher
        '
        Me.chkVoucher.AutoSize = True
        Me.chkVoucher.Location = New System.Drawing.Point(22, 64)
        Me.chkVoucher.Name = "chkVoucher"
        Me.chkVoucher.Size = New System.Drawing.Size(206, 17)
        Me.chkVoucher.TabIndex = 2
        Me.chkVoucher.Text = "Include Form 944-V payment voucher."
        '
        'tabAdjustments
        '
        Me.tabAdjustments.Controls.Add(Me.txtAdjustSpecialSSMed)
        Me.tabAdjustments.Controls.Add(Me.txtAdjustSpecialIncomeTax)
        Me.tabAdjustments.Controls.Add(Me.txtAdjustSSMed)
        Me.tabAdjustments.Controls.Add(Me.txtAdjustWithholding)
        Me.tabAdjustments.Controls.Add(Me.dtpAdjustSpecialSSMed)
        Me.tabAdjustments.Controls.Add(Me.lblAdjustSpecialSSMed)
        Me.tabAdjustments.Controls.Add(Me.dtpAdjustSpecialIncomeTax)
        Me.tabAdjustments.Controls.Add(Me.lblAdjustSpecialIncomeTax)
        Me.tabAdjustments.Controls.Add(Me.dtpAdjustSSMed)
        Me.tabAdjustments.Controls.Add(Me.lblAdjustSSMed)
        Me.tabAdjustments.Controls.Add(Me.dtpAdjustWithholding)
        Me.tabAdjustments.Controls.Add(Me.lblAdjustWithholding)
        Me.tabAdjustments.Location = New System.Drawing.Point(4, 22)
        Me.tabAdjustments.Name = "tabAdjustments"
        Me.tabAdjustments.Size = New System.Drawing.Size(397, 160)
        Me.tabAdjustments.TabIndex = 1
        Me.tabAdjustments.Text = "Adjustments"
        Me.tabAdjustments.UseVisualStyleBackColor = True
        '
        'txtAdjustSpecialSSMed
        '
        Me.txtAdjustSpecialSSMed.Location = New System.Drawing.Point(196, 104)
        Me.txtAdjustSpecialSSMed.Name = "txtAdjustSpecialSSMed"
        Me.txtAdjustSpecialSSMed.Size = New System.Drawing.Size(64, 20)
        Me.txtAdjustSpecialSSMed.TabIndex = 10
        '
        'txtAdjustSpecialIncomeTax
        '
        Me.txtAdjustSpecialIncomeTax.Location = New System.Drawing.Point(196, 76)
        Me.txtAdjustSpecialIncomeTax.Name = "txtAdjustSpecialIncomeTax"
        Me.txtAdjustSpecialIncomeTax.Size = New System.Drawing.Size(64, 20)
        Me.txtAdjustSpecialIncomeTax.TabIndex = 7
        '
        'txtAdjustSSMed
        '
        Me.txtAdjustSSMed.Location = New System.Drawing.Point(196, 48)
        Me.txtAdjustSSMed.Name = "txtAdjustSSMed"
        Me.txtAdjustSSMed.Size = New System.Drawing.Size(64, 20)
        Me.txtAdjustSSMed.TabIndex = 4
        '
        'txtAdjustWithholding
        '
        Me.txtAdjustWithholding.Location = New System.Drawing.Point(196, 20)
        Me.txtAdjustWithholding.Name = "txtAdjustWithholding"
        Me.txtAdjustWithholding.Size = New System.Drawing.Size(64, 20)
        Me.txtAdjustWithholding.TabIndex = 1
        '
        'dtpAdjustSpecialSSMed
        '
        Me.dtpAdjustSpecialSSMed.Location = New System.Drawing.Point(268, 104)
        Me.dtpAdjustSpecialSSMed.Name = "dtpAdjustSpecialSSMed"
        Me.dtpAdjustSpecialSSMed.Size = New System.Drawing.Size(116, 20)
        Me.dtpAdjustSpecialSSMed.TabIndex = 11
        Me.dtpAdjustSpecialSSMed.Value = New Date(2004, 11, 11, 0, 0, 0, 0)
        '
        'lblAdjustSpecialSSMed
        '
        Me.lblAdjustSpecialSSMed.AutoSize = True
        Me.lblAdjustSpecialSSMed.Location = New System.Drawing.Point(8, 108)
        Me.lblAdjustSpecialSSMed.Name = "lblAdjustSpecialSSMed"
        Me.lblAdjustSpecialSSMed.Size = New System.Drawing.Size(185, 13)
        Me.lblAdjustSpecialSSMed.TabIndex = 9
        Me.lblAdjustSpecialSSMed.Text = "Line 6e. Special Social Security/Med:"
        '
        'dtpAdjustSpecialIncomeTax
        '
        Me.dtpAdjustSpecialIncomeTax.Location = New System.Drawing.Point(268, 76)
        Me.dtpAdjustSpecialIncomeTax.Name = "dtpAdjustSpecialIncomeTax"
        Me.dtpAdjustSpecialIncomeTax.Size = New System.Drawing.Size(116, 20)
        Me.dtpAdjustSpecialIncomeTax.TabIndex = 8
        Me.dtpAdjustSpecialIncomeTax.Value = New Date(2004, 11, 11, 0, 0, 0, 0)
        '
        'lblAdjustSpecialIncomeTax
        '
        Me.lblAdjustSpecialIncomeTax.AutoSize = True
        Me.lblAdjustSpecialIncomeTax.Location = New System.Drawing.Point(8, 80)
        Me.lblAdjustSpecialIncomeTax.Name = "lblAdjustSpecialIncomeTax"
        Me.lblAdjustSpecialIncomeTax.Size = New System.Drawing.Size(145, 13)
        Me.lblAdjustSpecialIncomeTax.TabIndex = 6
        Me.lblAdjustSpecialIncomeTax.Text = "Line 6d. Special Income Tax:"
        '
        'dtpAdjustSSMed
        '
        Me.dtpAdjustSSMed.Location = New System.Drawing.Point(268, 48)
        Me.dtpAdjustSSMed.Name = "dtpAdjustSSMed"
        Me.dtpAdjustSSMed.Size = New System.Drawing.Size(116, 20)
        Me.dtpAdjustSSMed.TabIndex = 5
        Me.dtpAdjustSSMed.Value = New Date(2004, 11, 11, 0, 0, 0, 0)
        '
        'lblAdjustSSMed
        '
        Me.lblAdjustSSMed.AutoSize = True
        Me.lblAdjustSSMed.Location = New System.Drawing.Point(8, 52)
        Me.lblAdjustSSMed.Name = "lblAdjustSSMed"
        Me.lblAdjustSSMed.Size = New System.Drawing.Size(166, 13)
        Me.lblAdjustSSMed.TabIndex = 3
        Me.lblAdjustSSMed.Text = "Line 6c. Social Security and Med:"
        '
        'dtpAdjustWithholding
        '
        Me.dtpAdjustWithholding.Location = New System.Drawing.Point(268, 20)
        Me.dtpAdjustWithholding.Name = "dtpAdjustWithholding"
        Me.dtpAdjustWithholding.Size = New System.Drawing.Size(116, 20)
        Me.dtpAdjustWithholding.TabIndex = 2
        Me.dtpAdjustWithholding.Value = New Date(2004, 11, 11, 0, 0, 0, 0)
        '
        'lblAdjustWithholding
        '
        Me.lblAdjustWithholding.AutoSize = True
        Me.lblAdjustWithholding.Location = New System.Drawing.Point(8, 24)
        Me.lblAdjustWithholding.Name = "lblAdjustWithholding"
        Me.lblAdjustWithholding.Size = New System.Drawing.Size(159, 13)
        Me.lblAdjustWithholding.TabIndex = 0
        Me.lblAdjustWithholding.Text = "Line 6b. Income tax withholding:"
        '
        'tabSettings
        '
        Me.tabSettings.Controls.Add(Me.usrOptionsState)
        Me.tabSettings.Controls.Add(Me.lblOptionsState)
        Me.tabSettings.Controls.Add(Me.chkNoSS)
        Me.tabSettings.Controls.Add(Me.lblOptionsFinalDate)
        Me.tabSettings.Controls.Add(Me.chkOptionsClosed)
        Me.tabSettings.Controls.Add(Me.dtpOptionsFinalDate)
        Me.tabSettings.Location = New System.Drawing.Point(4, 22)
        Me.tabSettings.Name = "tabSettings"
        Me.tabSettings.Size = New System.Drawing.Size(397, 160)
        Me.tabSettings.TabIndex = 0
        Me.tabSettings.Text = "Settings"
        Me.tabSettings.UseVisualStyleBackColor = True
        '
        'usrOptionsState
        '
        Me.usrOptionsState.Location = New System.Drawing.Point(250, 41)
        Me.usrOptionsState.Name = "usrOptionsState"
        Me.usrOptionsState.Size = New System.Drawing.Size(56, 24)
        Me.usrOptionsState.Style = RenbeTix.Support.cEnum.StateSet.StatesAll
        Me.usrOptionsState.TabIndex = 2
        '
        'lblOptionsState
        '
        Me.lblOptionsState.AutoSize = True
        Me.lblOptionsState.Location = New System.Drawing.Point(22, 45)
        Me.lblOptionsState.Name = "lblOptionsState"
        Me.lblOptionsState.Size = New System.Drawing.Size(191, 13)
        Me.lblOptionsState.TabIndex = 1
        Me.lblOptionsState.Text = "State Where You Made Your Deposits:"
        '
        'chkNoSS
        '
        Me.chkNoSS.AutoSize = True
        Me.chkNoSS.Location = New System.Drawing.Point(22, 21)
        Me.chkNoSS.Name = "chkNoSS"
        Me.chkNoSS.Size = New System.Drawing.Size(283, 17)
        Me.chkNoSS.TabIndex = 0
        Me.chkNoSS.Text = "Wages are not subject to social security/Medicare tax."
        '
        'lblOptionsFinalDate
        '
        Me.lblOptionsFinalDate.AutoSize = True
        Me.lblOptionsFinalDate.Enabled = False
        Me.lblOptionsFinalDate.Location = New System.Drawing.Point(190, 69)
        Me.lblOptionsFinalDate.Name = "lblOptionsFinalDate"
        Me.lblOptionsFinalDate.Size = New System.Drawing.Size(58, 13)
        Me.lblOptionsFinalDate.TabIndex = 4
        Me.lblOptionsFinalDate.Text = "Final Date:"
        '
        'chkOptionsClosed
        '
        Me.chkOptionsClosed.AutoSize = True
        Me.chkOptionsClosed.Location = New System.Drawing.Point(22, 69)
        Me.chkOptionsClosed.Name = "chkOptionsClosed"
        Me.chkOptionsClosed.Size = New System.Drawing.Size(149, 17)
        Me.chkOptionsClosed.TabIndex = 3
        Me.chkOptionsClosed.Text = "Your business has closed."
        '
        'dtpOptionsFinalDate
        '
        Me.dtpOptionsFinalDate.Enabled = False
        Me.dtpOptionsFinalDate.Location = New System.Drawing.Point(250, 65)
        Me.dtpOptionsFinalDate.Name = "dtpOptionsFinalDate"
        Me.dtpOptionsFinalDate.Size = New System.Drawing.Size(116, 20)
        Me.dtpOptionsFinalDate.TabIndex = 5
        Me.dtpOptionsFinalDate.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'grpOverpayment
        '
        Me.grpOverpayment.Controls.Add(Me.rdoRefund)
        Me.grpOverpayment.Controls.Add(Me.rdoNextReturn)
        Me.grpOverpayment.Location = New System.Drawing.Point(26, 12)
        Me.grpOverpayment.Name = "grpOverpayment"
        Me.grpOverpayment.Size = New System.Drawing.Size(282, 54)
        Me.grpOverpayment.TabIndex = 0
        Me.grpOverpayment.TabStop = False
        Me.grpOverpayment.Text = "Overpayment Option"
        '
        'rdoRefund
        '
        Me.rdoRefund.AutoSize = True
        Me.rdoRefund.Location = New System.Drawing.Point(168, 22)
        Me.rdoRefund.Name = "rdoRefund"
        Me.rdoRefund.Size = New System.Drawing.Size(60, 17)
        Me.rdoRefund.TabIndex = 1
        Me.rdoRefund.Text = "Refund"
        '
        'rdoNextReturn
        '
        Me.rdoNextReturn.AutoSize = True
        Me.rdoNextReturn.Location = New System.Drawing.Point(12, 22)
        Me.rdoNextReturn.Name = "rdoNextReturn"
        Me.rdoNextReturn.Size = New System.Drawing.Size(119, 17)
        Me.rdoNextReturn.TabIndex = 0
        Me.rdoNextReturn.Text = "Apply to next return."
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(331, 72)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 4
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(331, 42)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(331, 12)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        '
        'frmRxTX_US_944_Setup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(450, 292)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.grpOverpayment)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.tbs)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxTX_US_944_Setup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Form 944 Setup"
        Me.tbs.ResumeLayout(False)
        Me.tabOptions.ResumeLayout(False)
        Me.tabOptions.PerformLayout()
        Me.tabAdjustments.ResumeLayout(False)
        Me.tabAdjustments.PerformLayout()
        Me.tabSettings.ResumeLayout(False)
        Me.tabSettings.PerformLayout()
        Me.grpOverpayment.ResumeLayout(False)
        Me.grpOverpayment.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tbs As System.Windows.Forms.TabControl
    Friend WithEvents tabSettings As System.Windows.Forms.TabPage
    Friend WithEvents chkIncludePreparer As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeDesignee As System.Windows.Forms.CheckBox
    Friend WithEvents grpOverpayment As System.Windows.Forms.GroupBox
    Friend WithEvents rdoRefund As System.Windows.Forms.RadioButton
    Friend WithEvents rdoNextReturn As System.Windows.Forms.RadioButton
    Friend WithEvents usrOptionsState As RenbeTix.Controls.StatePicker
    Friend WithEvents lblOptionsState As System.Windows.Forms.Label
    Friend WithEvents chkNoSS As System.Windows.Forms.CheckBox
    Friend WithEvents lblOptionsFinalDate As System.Windows.Forms.Label
    Friend WithEvents chkOptionsClosed As System.Windows.Forms.CheckBox
    Friend WithEvents dtpOptionsFinalDate As RenbeTix.Controls.DatePicker
    Friend WithEvents tabAdjustments As System.Windows.Forms.TabPage
    Friend WithEvents txtAdjustSpecialSSMed As System.Windows.Forms.TextBox
    Friend WithEvents txtAdjustSpecialIncomeTax As System.Windows.Forms.TextBox
    Friend WithEvents txtAdjustSSMed As System.Windows.Forms.TextBox
    Friend WithEvents txtAdjustWithholding As System.Windows.Forms.TextBox
    Friend WithEvents dtpAdjustSpecialSSMed As RenbeTix.Controls.DatePicker
    Friend WithEvents lblAdjustSpecialSSMed As System.Windows.Forms.Label
    Friend WithEvents dtpAdjustSpecialIncomeTax As RenbeTix.Controls.DatePicker
    Friend WithEvents lblAdjustSpecialIncomeTax As System.Windows.Forms.Label
    Friend WithEvents dtpAdjustSSMed As RenbeTix.Controls.DatePicker
    Friend WithEvents lblAdjustSSMed As System.Windows.Forms.Label
    Friend WithEvents dtpAdjustWithholding As RenbeTix.Controls.DatePicker
    Friend WithEvents lblAdjustWithholding As System.Windows.Forms.Label
    Friend WithEvents tabOptions As System.Windows.Forms.TabPage
    Friend WithEvents chkVoucherAmount As System.Windows.Forms.CheckBox
    Friend WithEvents chkVoucherFillin As System.Windows.Forms.CheckBox
    Friend WithEvents chkVoucher As System.Windows.Forms.CheckBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
End Class
End Namespace
