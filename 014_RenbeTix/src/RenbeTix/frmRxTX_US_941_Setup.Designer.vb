Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRxTX_US_941_Setup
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
    Friend WithEvents lblQuarter As System.Windows.Forms.Label
    Friend WithEvents tbs As System.Windows.Forms.TabControl
    Friend WithEvents tabSettings As System.Windows.Forms.TabPage
    Friend WithEvents tabAdjustments As System.Windows.Forms.TabPage
    Friend WithEvents tabOptions As System.Windows.Forms.TabPage
    Friend WithEvents chkIncludePreparer As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeVoucher As System.Windows.Forms.CheckBox
    Friend WithEvents chkVoucher_Fillin As System.Windows.Forms.CheckBox
    Friend WithEvents chkVoucher_Balance As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtQuarter As System.Windows.Forms.TextBox
    Friend WithEvents chkIncludeDesignee As System.Windows.Forms.CheckBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents chkOptionsSickPay As System.Windows.Forms.CheckBox
    Friend WithEvents usrOptionsState As RenbeTix.Controls.StatePicker
    Friend WithEvents chkOptionsSeasonal As System.Windows.Forms.CheckBox
    Friend WithEvents lblOptionsFinalDate As System.Windows.Forms.Label
    Friend WithEvents chkOptionsClosed As System.Windows.Forms.CheckBox
    Friend WithEvents dtpOptionsFinalDate As RenbeTix.Controls.DatePicker
    Friend WithEvents lblOptionsState As System.Windows.Forms.Label
    Friend WithEvents grpOverpayment As System.Windows.Forms.GroupBox
    Friend WithEvents rdoRefund As System.Windows.Forms.RadioButton
    Friend WithEvents rdoNextReturn As System.Windows.Forms.RadioButton
    Friend WithEvents grpSchedule As System.Windows.Forms.GroupBox
    Friend WithEvents rdoMonthly As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSemiweekly As System.Windows.Forms.RadioButton
    Friend WithEvents chkOptionsNoSS As System.Windows.Forms.CheckBox
    Friend WithEvents dtpAdjustTips As RenbeTix.Controls.DatePicker
    Friend WithEvents lblAdjustTips As System.Windows.Forms.Label
    Friend WithEvents lblAdjustDate As System.Windows.Forms.Label
    Friend WithEvents tabCOBRA As System.Windows.Forms.TabPage
    Friend WithEvents lblCOBRAAmount As System.Windows.Forms.Label
    Friend WithEvents txtCOBRACount As System.Windows.Forms.TextBox
    Friend WithEvents lblCOBRACount As System.Windows.Forms.Label
    Friend WithEvents txtCOBRAAmount As System.Windows.Forms.TextBox
    Friend WithEvents txtAdjustTips As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblQuarter = New System.Windows.Forms.Label
        Me.tbs = New System.Windows.Forms.TabControl
        Me.tabOptions = New System.Windows.Forms.TabPage
        Me.chkVoucher_Balance = New System.Windows.Forms.CheckBox
        Me.chkVoucher_Fillin = New System.Windows.Forms.CheckBox
        Me.chkIncludeVoucher = New System.Windows.Forms.CheckBox
        Me.chkIncludePreparer = New System.Windows.Forms.CheckBox
        Me.chkIncludeDesignee = New System.Windows.Forms.CheckBox
        Me.tabAdjustments = New System.Windows.Forms.TabPage
        Me.lblAdjustDate = New System.Windows.Forms.Label
        Me.dtpAdjustTips = New RenbeTix.Controls.DatePicker
        Me.lblAdjustTips = New System.Windows.Forms.Label
        Me.txtAdjustTips = New System.Windows.Forms.TextBox
        Me.tabCOBRA = New System.Windows.Forms.TabPage
        Me.txtCOBRACount = New System.Windows.Forms.TextBox
        Me.lblCOBRACount = New System.Windows.Forms.Label
        Me.txtCOBRAAmount = New System.Windows.Forms.TextBox
        Me.lblCOBRAAmount = New System.Windows.Forms.Label
        Me.tabSettings = New System.Windows.Forms.TabPage
        Me.chkOptionsSickPay = New System.Windows.Forms.CheckBox
        Me.usrOptionsState = New RenbeTix.Controls.StatePicker
        Me.chkOptionsSeasonal = New System.Windows.Forms.CheckBox
        Me.lblOptionsFinalDate = New System.Windows.Forms.Label
        Me.chkOptionsClosed = New System.Windows.Forms.CheckBox
        Me.dtpOptionsFinalDate = New RenbeTix.Controls.DatePicker
        Me.lblOptionsState = New System.Windows.Forms.Label
        Me.chkOptionsNoSS = New System.Windows.Forms.CheckBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.txtQuarter = New System.Windows.Forms.TextBox
        Me.btnHelp = New System.Windows.Forms.Button
        Me.grpOverpayment = New System.Windows.Forms.GroupBox
        Me.rdoRefund = New System.Windows.Forms.RadioButton
        Me.rdoNextReturn = New System.Windows.Forms.RadioButton
        Me.grpSchedule = New System.Windows.Forms.GroupBox
        Me.rdoMonthly = New System.Windows.Forms.RadioButton
        Me.rdoSemiweekly = New System.Windows.Forms.RadioButton
        Me.tbs.SuspendLayout()
        Me.tabOptions.SuspendLayout()
        Me.tabAdjustments.SuspendLayout()
        Me.tabCOBRA.SuspendLayout()
        Me.tabSettings.SuspendLayout()
        Me.grpOverpayment.SuspendLayout()
        Me.grpSchedule.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblQuarter
        '
        Me.lblQuarter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblQuarter.Location = New System.Drawing.Point(24, 20)
        Me.lblQuarter.Name = "lblQuarter"
        Me.lblQuarter.Size = New System.Drawing.Size(120, 16)
        Me.lblQuarter.TabIndex = 0
        Me.lblQuarter.Text = "Form 941 Setup Data for:"
        '
        'tbs
        '
        Me.tbs.Controls.Add(Me.tabOptions)
        Me.tbs.Controls.Add(Me.tabAdjustments)
        Me.tbs.Controls.Add(Me.tabCOBRA)
        Me.tbs.Controls.Add(Me.tabSettings)
        Me.tbs.Location = New System.Drawing.Point(24, 136)
        Me.tbs.Name = "tbs"
        Me.tbs.SelectedIndex = 0
        Me.tbs.Size = New System.Drawing.Size(416, 208)
        Me.tbs.TabIndex = 0
        '
        'tabOptions
        '
        Me.tabOptions.Controls.Add(Me.chkVoucher_Balance)
        Me.tabOptions.Controls.Add(Me.chkVoucher_Fillin)
        Me.tabOptions.Controls.Add(Me.chkIncludeVoucher)
        Me.tabOptions.Controls.Add(Me.chkIncludePreparer)
        Me.tabOptions.Controls.Add(Me.chkIncludeDesignee)
        Me.tabOptions.Location = New System.Drawing.Point(4, 22)
        Me.tabOptions.Name = "tabOptions"
        Me.tabOptions.Size = New System.Drawing.Size(408, 182)
        Me.tabOptions.TabIndex = 2
        Me.tabOptions.Text = "Options"
        Me.tabOptions.UseVisualStyleBackColor = True
        '
        'chkVoucher_Balance
        '
        Me.chkVoucher_Balance.AutoSize = True
        Me.chkVoucher_Balance.Enabled = False
        Me.chkVoucher_Balance.Location = New System.Drawing.Point(61, 112)
        Me.chkVoucher_Balance.Name = "chkVoucher_Balance"
        Me.chkVoucher_Balance.Size = New System.Drawing.Size(289, 17)
        Me.chkVoucher_Balance.TabIndex = 4
        Me.chkVoucher_Balance.Text = "Include the balance due as the amount on the voucher."
        '
        'chkVoucher_Fillin
        '
        Me.chkVoucher_Fillin.AutoSize = True
        Me.chkVoucher_Fillin.Enabled = False
        Me.chkVoucher_Fillin.Location = New System.Drawing.Point(43, 89)
        Me.chkVoucher_Fillin.Name = "chkVoucher_Fillin"
        Me.chkVoucher_Fillin.Size = New System.Drawing.Size(169, 17)
        Me.chkVoucher_Fillin.TabIndex = 3
        Me.chkVoucher_Fillin.Text = "Fill-in the data on the voucher."
        '
        'chkIncludeVoucher
        '
        Me.chkIncludeVoucher.AutoSize = True
        Me.chkIncludeVoucher.Location = New System.Drawing.Point(20, 66)
        Me.chkIncludeVoucher.Name = "chkIncludeVoucher"
        Me.chkIncludeVoucher.Size = New System.Drawing.Size(206, 17)
        Me.chkIncludeVoucher.TabIndex = 2
        Me.chkIncludeVoucher.Text = "Include Form 941-V payment voucher."
        '
        'chkIncludePreparer
        '
        Me.chkIncludePreparer.AutoSize = True
        Me.chkIncludePreparer.Location = New System.Drawing.Point(20, 43)
        Me.chkIncludePreparer.Name = "chkIncludePreparer"
        Me.chkIncludePreparer.Size = New System.Drawing.Size(153, 17)
        Me.chkIncludePreparer.TabIndex = 1
        Me.chkIncludePreparer.Text = "Include paid-preparer data."
        '
        'chkIncludeDesignee
        '
        Me.chkIncludeDesignee.AutoSize = True
        Me.chkIncludeDesignee.Location = New System.Drawing.Point(20, 20)
        Me.chkIncludeDesignee.Name = "chkIncludeDesignee"
        Me.chkIncludeDesignee.Size = New System.Drawing.Size(183, 17)
        Me.chkIncludeDesignee.TabIndex = 0
        Me.chkIncludeDesignee.Text = "Include third-party designee data."
        '
        'tabAdjustments
        '
        Me.tabAdjustments.Controls.Add(Me.lblAdjustDate)
        Me.tabAdjustments.Controls.Add(Me.dtpAdjustTips)
        Me.tabAdjustments.Controls.Add(Me.lblAdjustTips)
        Me.tabAdjustments.Controls.Add(Me.txtAdjustTips)
        Me.tabAdjustments.Location = New System.Drawing.Point(4, 22)
        Me.tabAdjustments.Name = "tabAdjustments"
        Me.tabAdjustments.Size = New System.Drawing.Size(408, 182)
        Me.tabAdjustments.TabIndex = 1
        Me.tabAdjustments.Text = "Adjustments"
        Me.tabAdjustments.UseVisualStyleBackColor = True
        '
        'lblAdjustDate
        '
        Me.lblAdjustDate.AutoSize = True
        Me.lblAdjustDate.Location = New System.Drawing.Point(44, 72)
        Me.lblAdjustDate.Name = "lblAdjustDate"
        Me.lblAdjustDate.Size = New System.Drawing.Size(145, 13)
        Me.lblAdjustDate.TabIndex = 2
        Me.lblAdjustDate.Text = "Effective Date of Adjustment:"
        '
        'dtpAdjustTips
        '
        Me.dtpAdjustTips.Location = New System.Drawing.Point(232, 68)
        Me.dtpAdjustTips.Name = "dtpAdjustTips"
        Me.dtpAdjustTips.Size = New System.Drawing.Size(116, 20)
        Me.dtpAdjustTips.TabIndex = 3
        Me.dtpAdjustTips.Value = New Date(2004, 11, 11, 0, 0, 0, 0)
        '
        'lblAdjustTips
        '
        Me.lblAdjustTips.AutoSize = True
        Me.lblAdjustTips.Location = New System.Drawing.Point(44, 46)
        Me.lblAdjustTips.Name = "lblAdjustTips"
        Me.lblAdjustTips.Size = New System.Drawing.Size(162, 13)
        Me.lblAdjustTips.TabIndex = 0
        Me.lblAdjustTips.Text = "Line 7c. Tips and Life Insurance:"
        '
        'txtAdjustTips
        '
        Me.txtAdjustTips.Location = New System.Drawing.Point(232, 42)
        Me.txtAdjustTips.Name = "txtAdjustTips"
        Me.txtAdjustTips.Size = New System.Drawing.Size(64, 20)
        Me.txtAdjustTips.TabIndex = 1
        Me.txtAdjustTips.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tabCOBRA
        '
        Me.tabCOBRA.Controls.Add(Me.txtCOBRACount)
        Me.tabCOBRA.Controls.Add(Me.lblCOBRACount)
        Me.tabCOBRA.Controls.Add(Me.txtCOBRAAmount)
        Me.tabCOBRA.Controls.Add(Me.lblCOBRAAmount)
        Me.tabCOBRA.Location = New System.Drawing.Point(4, 22)
        Me.tabCOBRA.Name = "tabCOBRA"
        Me.tabCOBRA.Size = New System.Drawing.Size(408, 182)
        Me.tabCOBRA.TabIndex = 3
        Me.tabCOBRA.Text = "COBRA Payments"
        Me.tabCOBRA.UseVisualStyleBackColor = True
        '
        'txtCOBRACount
        '
        Me.txtCOBRACount.Location = New System.Drawing.Point(241, 66)
        Me.txtCOBRACount.Name = "txtCOBRACount"
        Me.txtCOBRACount.Size = New System.Drawing.Size(76, 20)
        Me.txtCOBRACount.TabIndex = 2
        Me.txtCOBRACount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCOBRACount
        '
        Me.lblCOBRACount.AutoSize = True
        Me.lblCOBRACount.Location = New System.Drawing.Point(79, 69)
        Me.lblCOBRACount.Name = "lblCOBRACount"
        Me.lblCOBRACount.Size = New System.Drawing.Size(156, 13)
        Me.lblCOBRACount.TabIndex = 1
        Me.lblCOBRACount.Text = "Line 12b Number of Individuals:"
        '
        'txtCOBRAAmount
        '
        Me.txtCOBRAAmount.Location = New System.Drawing.Point(241, 40)
        Me.txtCOBRAAmount.Name = "txtCOBRAAmount"
        Me.txtCOBRAAmount.Size = New System.Drawing.Size(76, 20)
        Me.txtCOBRAAmount.TabIndex = 0
        Me.txtCOBRAAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCOBRAAmount
        '
        Me.lblCOBRAAmount.AutoSize = True
        Me.lblCOBRAAmount.Location = New System.Drawing.Point(79, 43)
        Me.lblCOBRAAmount.Name = "lblCOBRAAmount"
        Me.lblCOBRAAmount.Size = New System.Drawing.Size(140, 13)
        Me.lblCOBRAAmount.TabIndex = 0
        Me.lblCOBRAAmount.Text = "Line 12a COBRA Payments:"
        '
        'tabSettings
        '
        Me.tabSettings.Controls.Add(Me.chkOptionsSickPay)
        Me.tabSettings.Controls.Add(Me.usrOptionsState)
        Me.tabSettings.Controls.Add(Me.chkOptionsSeasonal)
        Me.tabSettings.Controls.Add(Me.lblOptionsFinalDate)
        Me.tabSettings.Controls.Add(Me.chkOptionsClosed)
        Me.tabSettings.Controls.Add(Me.dtpOptionsFinalDate)
        Me.tabSettings.Controls.Add(Me.lblOptionsState)
        Me.tabSettings.Controls.Add(Me.chkOptionsNoSS)
        Me.tabSettings.Location = New System.Drawing.Point(4, 22)
        Me.tabSettings.Name = "tabSettings"
        Me.tabSettings.Size = New System.Drawing.Size(408, 182)
        Me.tabSettings.TabIndex = 0
        Me.tabSettings.Text = "Settings"
        Me.tabSettings.UseVisualStyleBackColor = True
        '
        'chkOptionsSickPay
        '
        Me.chkOptionsSickPay.AutoSize = True
        Me.chkOptionsSickPay.Location = New System.Drawing.Point(20, 148)
        Me.chkOptionsSickPay.Name = "chkOptionsSickPay"
        Me.chkOptionsSickPay.Size = New System.Drawing.Size(295, 17)
        Me.chkOptionsSickPay.TabIndex = 7
        Me.chkOptionsSickPay.Text = "Include third party sick pay in total wages (line 2 amount)."
        '
        'usrOptionsState
        '
        Me.usrOptionsState.Location = New System.Drawing.Point(248, 48)
        Me.usrOptionsState.Name = "usrOptionsState"
        Me.usrOptionsState.Size = New System.Drawing.Size(56, 24)
        Me.usrOptionsState.Style = RenbeTix.Support.cEnum.StateSet.abbrev
        Me.usrOptionsState.TabIndex = 2
        '
        'chkOptionsSeasonal
        '
        Me.chkOptionsSeasonal.AutoSize = True
        Me.chkOptionsSeasonal.Location = New System.Drawing.Point(20, 116)
        Me.chkOptionsSeasonal.Name = "chkOptionsSeasonal"
        Me.chkOptionsSeasonal.Size = New System.Drawing.Size(118, 17)
        Me.chkOptionsSeasonal.TabIndex = 6
        Me.chkOptionsSeasonal.Text = "Seasonal employer."
        '
        'lblOptionsFinalDate
        '
        Me.lblOptionsFinalDate.AutoSize = True
        Me.lblOptionsFinalDate.Enabled = False
        Me.lblOptionsFinalDate.Location = New System.Drawing.Point(184, 85)
        Me.lblOptionsFinalDate.Name = "lblOptionsFinalDate"
        Me.lblOptionsFinalDate.Size = New System.Drawing.Size(58, 13)
        Me.lblOptionsFinalDate.TabIndex = 4
        Me.lblOptionsFinalDate.Text = "Final Date:"
        '
        'chkOptionsClosed
        '
        Me.chkOptionsClosed.AutoSize = True
        Me.chkOptionsClosed.Location = New System.Drawing.Point(20, 84)
        Me.chkOptionsClosed.Name = "chkOptionsClosed"
        Me.chkOptionsClosed.Size = New System.Drawing.Size(149, 17)
        Me.chkOptionsClosed.TabIndex = 3
        Me.chkOptionsClosed.Text = "Your business has closed."
        '
        'dtpOptionsFinalDate
        '
        Me.dtpOptionsFinalDate.Enabled = False
        Me.dtpOptionsFinalDate.Location = New System.Drawing.Point(248, 81)
        Me.dtpOptionsFinalDate.Name = "dtpOptionsFinalDate"
        Me.dtpOptionsFinalDate.Size = New System.Drawing.Size(116, 20)
        Me.dtpOptionsFinalDate.TabIndex = 5
        Me.dtpOptionsFinalDate.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'lblOptionsState
        '
        Me.lblOptionsState.AutoSize = True
        Me.lblOptionsState.Location = New System.Drawing.Point(20, 52)
        Me.lblOptionsState.Name = "lblOptionsState"
        Me.lblOptionsState.Size = New System.Drawing.Size(191, 13)
        Me.lblOptionsState.TabIndex = 1
        Me.lblOptionsState.Text = "State Where You Made Your Deposits:"
        '
        'chkOptionsNoSS
        '
        Me.chkOptionsNoSS.AutoSize = True
        Me.chkOptionsNoSS.Location = New System.Drawing.Point(20, 20)
        Me.chkOptionsNoSS.Name = "chkOptionsNoSS"
        Me.chkOptionsNoSS.Size = New System.Drawing.Size(283, 17)
        Me.chkOptionsNoSS.TabIndex = 0
        Me.chkOptionsNoSS.Text = "Wages are not subject to social secuirty/Medicare tax."
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(344, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(344, 46)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'txtQuarter
        '
        Me.txtQuarter.Location = New System.Drawing.Point(148, 16)
        Me.txtQuarter.Name = "txtQuarter"
        Me.txtQuarter.ReadOnly = True
        Me.txtQuarter.Size = New System.Drawing.Size(80, 20)
        Me.txtQuarter.TabIndex = 1
        Me.txtQuarter.TabStop = False
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(344, 76)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 7
        Me.btnHelp.Text = "Help"
        '
        'grpOverpayment
        '
        Me.grpOverpayment.Controls.Add(Me.rdoRefund)
        Me.grpOverpayment.Controls.Add(Me.rdoNextReturn)
        Me.grpOverpayment.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpOverpayment.Location = New System.Drawing.Point(184, 52)
        Me.grpOverpayment.Name = "grpOverpayment"
        Me.grpOverpayment.Size = New System.Drawing.Size(140, 68)
        Me.grpOverpayment.TabIndex = 3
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
        Me.grpSchedule.Location = New System.Drawing.Point(24, 52)
        Me.grpSchedule.Name = "grpSchedule"
        Me.grpSchedule.Size = New System.Drawing.Size(152, 68)
        Me.grpSchedule.TabIndex = 2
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
        'frmRxTX_US_941_Setup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(458, 368)
        Me.Controls.Add(Me.grpOverpayment)
        Me.Controls.Add(Me.grpSchedule)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.txtQuarter)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.tbs)
        Me.Controls.Add(Me.lblQuarter)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxTX_US_941_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Form 941 Setup"
        Me.tbs.ResumeLayout(False)
        Me.tabOptions.ResumeLayout(False)
        Me.tabOptions.PerformLayout()
        Me.tabAdjustments.ResumeLayout(False)
        Me.tabAdjustments.PerformLayout()
        Me.tabCOBRA.ResumeLayout(False)
        Me.tabCOBRA.PerformLayout()
        Me.tabSettings.ResumeLayout(False)
        Me.tabSettings.PerformLayout()
        Me.grpOverpayment.ResumeLayout(False)
        Me.grpSchedule.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
