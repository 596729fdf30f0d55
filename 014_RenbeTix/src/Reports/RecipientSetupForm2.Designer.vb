Namespace Reports
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecipientSetupForm2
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
        Me.ResultsPanel = New System.Windows.Forms.Panel
        Me.txtR_TotalContribution = New System.Windows.Forms.TextBox
        Me.lblR_TotalContribution = New System.Windows.Forms.Label
        Me.txtR_PercentOfTotal = New System.Windows.Forms.TextBox
        Me.lblR_PercentOfTotal = New System.Windows.Forms.Label
        Me.txtR_OtherPercent = New System.Windows.Forms.TextBox
        Me.lblR_OtherPercent = New System.Windows.Forms.Label
        Me.txtR_Other = New System.Windows.Forms.TextBox
        Me.lblR_Other = New System.Windows.Forms.Label
        Me.txtR_Appreciation = New System.Windows.Forms.TextBox
        Me.lblR_Appreciation = New System.Windows.Forms.Label
        Me.txtR_Contributions = New System.Windows.Forms.TextBox
        Me.lblR_Contributions = New System.Windows.Forms.Label
        Me.txtR_CapitalGain = New System.Windows.Forms.TextBox
        Me.lblR_CapitalGain = New System.Windows.Forms.Label
        Me.chkR_TotalDistribution = New System.Windows.Forms.CheckBox
        Me.chkR_TaxableNotDetermined = New System.Windows.Forms.CheckBox
        Me.InterestPanel = New System.Windows.Forms.Panel
        Me.txtINT_RTN = New System.Windows.Forms.TextBox
        Me.InterestRtnLabel = New System.Windows.Forms.Label
        Me.InterestSecondTinCheck = New System.Windows.Forms.CheckBox
        Me.pnlDIV = New System.Windows.Forms.Panel
        Me.chkDIV_2ndTIN = New System.Windows.Forms.CheckBox
        Me.pnlMISC = New System.Windows.Forms.Panel
        Me.chkMISC_DirectSales = New System.Windows.Forms.CheckBox
        Me.chkMISC_2ndTIN = New System.Windows.Forms.CheckBox
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.txtRecipient = New System.Windows.Forms.TextBox
        Me.lblRecipient = New System.Windows.Forms.Label
        Me.pnlCommon = New System.Windows.Forms.Panel
        Me.chkCorrected = New System.Windows.Forms.CheckBox
        Me.chkVoid = New System.Windows.Forms.CheckBox
        Me.ResultsPanel.SuspendLayout()
        Me.InterestPanel.SuspendLayout()
        Me.pnlDIV.SuspendLayout()
        Me.pnlMISC.SuspendLayout()
        Me.pnlCommon.SuspendLayout()
        Me.SuspendLayout()
        '
        'ResultsPanel
        '
        Me.ResultsPanel.Controls.Add(Me.txtR_TotalContribution)
        Me.ResultsPanel.Controls.Add(Me.lblR_TotalContribution)
        Me.ResultsPanel.Controls.Add(Me.txtR_PercentOfTotal)
        Me.ResultsPanel.Controls.Add(Me.lblR_PercentOfTotal)
        Me.ResultsPanel.Controls.Add(Me.txtR_OtherPercent)
        Me.ResultsPanel.Controls.Add(Me.lblR_OtherPercent)
        Me.ResultsPanel.Controls.Add(Me.txtR_Other)
        Me.ResultsPanel.Controls.Add(Me.lblR_Other)
        Me.ResultsPanel.Controls.Add(Me.txtR_Appreciation)
        Me.ResultsPanel.Controls.Add(Me.lblR_Appreciation)
        Me.ResultsPanel.Controls.Add(Me.txtR_Contributions)
        Me.ResultsPanel.Controls.Add(Me.lblR_Contributions)
        Me.ResultsPanel.Controls.Add(Me.txtR_CapitalGain)
        Me.ResultsPanel.Controls.Add(Me.lblR_CapitalGain)
        Me.ResultsPanel.Controls.Add(Me.chkR_TotalDistribution)
        Me.ResultsPanel.Controls.Add(Me.chkR_TaxableNotDetermined)
        Me.ResultsPanel.Location = New System.Drawing.Point(20, 258)
        Me.ResultsPanel.Name = "ResultsPanel"
        Me.ResultsPanel.Size = New System.Drawing.Size(388, 200)
        Me.ResultsPanel.TabIndex = 16
        Me.ResultsPanel.Visible = False
        '
        'txtR_TotalContribution
        '
        Me.txtR_TotalContribution.Location = New System.Drawing.Point(132, 172)
        Me.txtR_TotalContribution.MaxLength = 15
        Me.txtR_TotalContribution.Name = "txtR_TotalContribution"
        Me.txtR_TotalContribution.Size = New System.Drawing.Size(108, 20)
        Me.txtR_TotalContribution.TabIndex = 15
        '
        'lblR_TotalContribution
        '
        Me.lblR_TotalContribution.AutoSize = True
        Me.lblR_TotalContribution.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblR_TotalContribution.Location = New System.Drawing.Point(4, 176)
        Me.lblR_TotalContribution.Name = "lblR_TotalContribution"
        Me.lblR_TotalContribution.Size = New System.Drawing.Size(132, 13)
        Me.lblR_TotalContribution.TabIndex = 14
        Me.lblR_TotalContribution.Text = "Box 9b: Total Contribution:"
        '
        'txtR_PercentOfTotal
        '
        Me.txtR_PercentOfTotal.Location = New System.Drawing.Point(132, 148)
        Me.txtR_PercentOfTotal.MaxLength = 15
        Me.txtR_PercentOfTotal.Name = "txtR_PercentOfTotal"
        Me.txtR_PercentOfTotal.Size = New System.Drawing.Size(108, 20)
        Me.txtR_PercentOfTotal.TabIndex = 13
        '
        'lblR_PercentOfTotal
        '
        Me.lblR_PercentOfTotal.AutoSize = True
        Me.lblR_PercentOfTotal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblR_PercentOfTotal.Location = New System.Drawing.Point(4, 152)
        Me.lblR_PercentOfTotal.Name = "lblR_PercentOfTotal"
        Me.lblR_PercentOfTotal.Size = New System.Drawing.Size(129, 13)
        Me.lblR_PercentOfTotal.TabIndex = 12
        Me.lblR_PercentOfTotal.Text = "Box 9a: Your Percentage:"
        '
        'txtR_OtherPercent
        '
        Me.txtR_OtherPercent.Location = New System.Drawing.Point(300, 124)
        Me.txtR_OtherPercent.MaxLength = 15
        Me.txtR_OtherPercent.Name = "txtR_OtherPercent"
        Me.txtR_OtherPercent.Size = New System.Drawing.Size(52, 20)
        Me.txtR_OtherPercent.TabIndex = 11
        '
        'lblR_OtherPercent
        '
        Me.lblR_OtherPercent.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblR_OtherPercent.Location = New System.Drawing.Point(252, 128)
        Me.lblR_OtherPercent.Name = "lblR_OtherPercent"
        Me.lblR_OtherPercent.Size = New System.Drawing.Size(44, 16)
        Me.lblR_OtherPercent.TabIndex = 10
        Me.lblR_OtherPercent.Text = "Percent:"
        '
        'txtR_Other
        '
        Me.txtR_Other.Location = New System.Drawing.Point(132, 124)
        Me.txtR_Other.MaxLength = 15
        Me.txtR_Other.Name = "txtR_Other"
        Me.txtR_Other.Size = New System.Drawing.Size(108, 20)
        Me.txtR_Other.TabIndex = 9
        '
        'lblR_Other
        '
        Me.lblR_Other.AutoSize = True
        Me.lblR_Other.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblR_Other.Location = New System.Drawing.Point(4, 128)
        Me.lblR_Other.Name = "lblR_Other"
        Me.lblR_Other.Size = New System.Drawing.Size(69, 13)
        Me.lblR_Other.TabIndex = 8
        Me.lblR_Other.Text = "Box 8: Other:"
        '
        'txtR_Appreciation
        '
        Me.txtR_Appreciation.Location = New System.Drawing.Point(132, 100)
        Me.txtR_Appreciation.MaxLength = 15
        Me.txtR_Appreciation.Name = "txtR_Appreciation"
        Me.txtR_Appreciation.Size = New System.Drawing.Size(108, 20)
        Me.txtR_Appreciation.TabIndex = 7
        '
        'lblR_Appreciation
        '
        Me.lblR_Appreciation.AutoSize = True
        Me.lblR_Appreciation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblR_Appreciation.Location = New System.Drawing.Point(4, 104)
        Me.lblR_Appreciation.Name = "lblR_Appreciation"
        Me.lblR_Appreciation.Size = New System.Drawing.Size(102, 13)
        Me.lblR_Appreciation.TabIndex = 6
        Me.lblR_Appreciation.Text = "Box 6: Appreciation:"
        '
        'txtR_Contributions
        '
        Me.txtR_Contributions.Location = New System.Drawing.Point(132, 76)
        Me.txtR_Contributions.MaxLength = 15
        Me.txtR_Contributions.Name = "txtR_Contributions"
        Me.txtR_Contributions.Size = New System.Drawing.Size(108, 20)
        Me.txtR_Contributions.TabIndex = 5
        '
        'lblR_Contributions
        '
        Me.lblR_Contributions.AutoSize = True
        Me.lblR_Contributions.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblR_Contributions.Location = New System.Drawing.Point(4, 80)
        Me.lblR_Contributions.Name = "lblR_Contributions"
        Me.lblR_Contributions.Size = New System.Drawing.Size(104, 13)
        Me.lblR_Contributions.TabIndex = 4
        Me.lblR_Contributions.Text = "Box 5: Contributions:"
        '
        'txtR_CapitalGain
        '
        Me.txtR_CapitalGain.Location = New System.Drawing.Point(132, 52)
        Me.txtR_CapitalGain.MaxLength = 15
        Me.txtR_CapitalGain.Name = "txtR_CapitalGain"
        Me.txtR_CapitalGain.Size = New System.Drawing.Size(108, 20)
        Me.txtR_CapitalGain.TabIndex = 3
        '
        'lblR_CapitalGain
        '
        Me.lblR_CapitalGain.AutoSize = True
        Me.lblR_CapitalGain.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblR_CapitalGain.Location = New System.Drawing.Point(4, 56)
        Me.lblR_CapitalGain.Name = "lblR_CapitalGain"
        Me.lblR_CapitalGain.Size = New System.Drawing.Size(100, 13)
        Me.lblR_CapitalGain.TabIndex = 2
        Me.lblR_CapitalGain.Text = "Box 3: Capital Gain:"
        '
        'chkR_TotalDistribution
        '
        Me.chkR_TotalDistribution.AutoSize = True
        Me.chkR_TotalDistribution.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkR_TotalDistribution.Location = New System.Drawing.Point(132, 28)
        Me.chkR_TotalDistribution.Name = "chkR_TotalDistribution"
        Me.chkR_TotalDistribution.Size = New System.Drawing.Size(190, 18)
        Me.chkR_TotalDistribution.TabIndex = 1
        Me.chkR_TotalDistribution.Text = "Check Box 2b: ''Total distribution''"
        '
        'chkR_TaxableNotDetermined
        '
        Me.chkR_TaxableNotDetermined.AutoSize = True
        Me.chkR_TaxableNotDetermined.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkR_TaxableNotDetermined.Location = New System.Drawing.Point(132, 4)
        Me.chkR_TaxableNotDetermined.Name = "chkR_TaxableNotDetermined"
        Me.chkR_TaxableNotDetermined.Size = New System.Drawing.Size(262, 18)
        Me.chkR_TaxableNotDetermined.TabIndex = 0
        Me.chkR_TaxableNotDetermined.Text = "Check Box 2b: ''Taxable amount not determined''"
        '
        'InterestPanel
        '
        Me.InterestPanel.Controls.Add(Me.txtINT_RTN)
        Me.InterestPanel.Controls.Add(Me.InterestRtnLabel)
        Me.InterestPanel.Controls.Add(Me.InterestSecondTinCheck)
        Me.InterestPanel.Location = New System.Drawing.Point(20, 198)
        Me.InterestPanel.Name = "InterestPanel"
        Me.InterestPanel.Size = New System.Drawing.Size(388, 52)
        Me.InterestPanel.TabIndex = 15
        Me.InterestPanel.Visible = False
        '
        'txtINT_RTN
        '
        Me.txtINT_RTN.Location = New System.Drawing.Point(132, 28)
        Me.txtINT_RTN.MaxLength = 15
        Me.txtINT_RTN.Name = "txtINT_RTN"
        Me.txtINT_RTN.Size = New System.Drawing.Size(108, 20)
        Me.txtINT_RTN.TabIndex = 2
        '
        'InterestRtnLabel
        '
        Me.InterestRtnLabel.AutoSize = True
        Me.InterestRtnLabel.Location = New System.Drawing.Point(4, 32)
        Me.InterestRtnLabel.Name = "InterestRtnLabel"
        Me.InterestRtnLabel.Size = New System.Drawing.Size(70, 13)
        Me.InterestRtnLabel.TabIndex = 1
        Me.InterestRtnLabel.Text = "Payer's RTN:"
        '
        'InterestSecondTinCheck
        '
        Me.InterestSecondTinCheck.AutoSize = True
        Me.InterestSecondTinCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.InterestSecondTinCheck.Location = New System.Drawing.Point(132, 4)
        Me.InterestSecondTinCheck.Name = "InterestSecondTinCheck"
        Me.InterestSecondTinCheck.Size = New System.Drawing.Size(180, 18)
        Me.InterestSecondTinCheck.TabIndex = 0
        Me.InterestSecondTinCheck.Text = "Check the  ''2nd TIN Not.'' box."
        '
        'pnlDIV
        '
        Me.pnlDIV.Controls.Add(Me.chkDIV_2ndTIN)
        Me.pnlDIV.Location = New System.Drawing.Point(20, 154)
        Me.pnlDIV.Name = "pnlDIV"
        Me.pnlDIV.Size = New System.Drawing.Size(388, 32)
        Me.pnlDIV.TabIndex = 14
        Me.pnlDIV.Visible = False
        '
        'chkDIV_2ndTIN
        '
        Me.chkDIV_2ndTIN.AutoSize = True
        Me.chkDIV_2ndTIN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDIV_2ndTIN.Location = New System.Drawing.Point(132, 4)
        Me.chkDIV_2ndTIN.Name = "chkDIV_2ndTIN"
        Me.chkDIV_2ndTIN.Size = New System.Drawing.Size(180, 18)
        Me.chkDIV_2ndTIN.TabIndex = 0
        Me.chkDIV_2ndTIN.Text = "Check the  ''2nd TIN Not.'' box."
        '
        'pnlMISC
        '
        Me.pnlMISC.Controls.Add(Me.chkMISC_DirectSales)
        Me.pnlMISC.Controls.Add(Me.chkMISC_2ndTIN)
        Me.pnlMISC.Location = New System.Drawing.Point(20, 95)
        Me.pnlMISC.Name = "pnlMISC"
        Me.pnlMISC.Size = New System.Drawing.Size(388, 53)
        Me.pnlMISC.TabIndex = 13
        Me.pnlMISC.Visible = False
        '
        'chkMISC_DirectSales
        '
        Me.chkMISC_DirectSales.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkMISC_DirectSales.Location = New System.Drawing.Point(132, 28)
        Me.chkMISC_DirectSales.Name = "chkMISC_DirectSales"
        Me.chkMISC_DirectSales.Size = New System.Drawing.Size(236, 16)
        Me.chkMISC_DirectSales.TabIndex = 1
        Me.chkMISC_DirectSales.Text = "Check box 9: Direct sales over $5,000."
        '
        'chkMISC_2ndTIN
        '
        Me.chkMISC_2ndTIN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkMISC_2ndTIN.Location = New System.Drawing.Point(132, 4)
        Me.chkMISC_2ndTIN.Name = "chkMISC_2ndTIN"
        Me.chkMISC_2ndTIN.Size = New System.Drawing.Size(236, 16)
        Me.chkMISC_2ndTIN.TabIndex = 0
        Me.chkMISC_2ndTIN.Text = "Check the  ''2nd TIN Not.'' box."
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(415, 83)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 19
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(415, 51)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 18
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(415, 19)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 17
        Me.btnOK.Text = "OK"
        '
        'txtRecipient
        '
        Me.txtRecipient.Location = New System.Drawing.Point(152, 19)
        Me.txtRecipient.Name = "txtRecipient"
        Me.txtRecipient.ReadOnly = True
        Me.txtRecipient.Size = New System.Drawing.Size(228, 20)
        Me.txtRecipient.TabIndex = 11
        Me.txtRecipient.TabStop = False
        '
        'lblRecipient
        '
        Me.lblRecipient.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRecipient.Location = New System.Drawing.Point(24, 23)
        Me.lblRecipient.Name = "lblRecipient"
        Me.lblRecipient.Size = New System.Drawing.Size(124, 16)
        Me.lblRecipient.TabIndex = 10
        Me.lblRecipient.Text = "Form 1099 Recipient:"
        '
        'pnlCommon
        '
        Me.pnlCommon.Controls.Add(Me.chkCorrected)
        Me.pnlCommon.Controls.Add(Me.chkVoid)
        Me.pnlCommon.Location = New System.Drawing.Point(20, 51)
        Me.pnlCommon.Name = "pnlCommon"
        Me.pnlCommon.Size = New System.Drawing.Size(388, 44)
        Me.pnlCommon.TabIndex = 12
        '
        'chkCorrected
        '
        Me.chkCorrected.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCorrected.Location = New System.Drawing.Point(132, 24)
        Me.chkCorrected.Name = "chkCorrected"
        Me.chkCorrected.Size = New System.Drawing.Size(212, 16)
        Me.chkCorrected.TabIndex = 1
        Me.chkCorrected.Text = "Check the  ''Corrected'' box."
        '
        'chkVoid
        '
        Me.chkVoid.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkVoid.Location = New System.Drawing.Point(132, 0)
        Me.chkVoid.Name = "chkVoid"
        Me.chkVoid.Size = New System.Drawing.Size(212, 16)
        Me.chkVoid.TabIndex = 0
        Me.chkVoid.Text = "Check the  ''Void'' box."
        '
        'frmRxTX_US_1099_Setup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(528, 509)
        Me.Controls.Add(Me.ResultsPanel)
        Me.Controls.Add(Me.InterestPanel)
        Me.Controls.Add(Me.pnlDIV)
        Me.Controls.Add(Me.pnlMISC)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtRecipient)
        Me.Controls.Add(Me.lblRecipient)
        Me.Controls.Add(Me.pnlCommon)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxTX_US_1099_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResultsPanel.ResumeLayout(False)
        Me.ResultsPanel.PerformLayout()
        Me.InterestPanel.ResumeLayout(False)
        Me.InterestPanel.PerformLayout()
        Me.pnlDIV.ResumeLayout(False)
        Me.pnlDIV.PerformLayout()
        Me.pnlMISC.ResumeLayout(False)
        Me.pnlCommon.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ResultsPanel As System.Windows.Forms.Panel
    Friend WithEvents txtR_TotalContribution As System.Windows.Forms.TextBox
    Friend WithEvents lblR_TotalContribution As System.Windows.Forms.Label
    Friend WithEvents txtR_PercentOfTotal As System.Windows.Forms.TextBox
    Friend WithEvents lblR_PercentOfTotal As System.Windows.Forms.Label
    Friend WithEvents txtR_OtherPercent As System.Windows.Forms.TextBox
    Friend WithEvents lblR_OtherPercent As System.Windows.Forms.Label
    Friend WithEvents txtR_Other As System.Windows.Forms.TextBox
    Friend WithEvents lblR_Other As System.Windows.Forms.Label
    Friend WithEvents txtR_Appreciation As System.Windows.Forms.TextBox
    Friend WithEvents lblR_Appreciation As System.Windows.Forms.Label
    Friend WithEvents txtR_Contributions As System.Windows.Forms.TextBox
    Friend WithEvents lblR_Contributions As System.Windows.Forms.Label
    Friend WithEvents txtR_CapitalGain As System.Windows.Forms.TextBox
    Friend WithEvents lblR_CapitalGain As System.Windows.Forms.Label
    Friend WithEvents chkR_TotalDistribution As System.Windows.Forms.CheckBox
    Friend WithEvents chkR_TaxableNotDetermined As System.Windows.Forms.CheckBox
    Friend WithEvents InterestPanel As System.Windows.Forms.Panel
    Friend WithEvents txtINT_RTN As System.Windows.Forms.TextBox
    Friend WithEvents InterestRtnLabel As System.Windows.Forms.Label
    Friend WithEvents InterestSecondTinCheck As System.Windows.Forms.CheckBox
    Friend WithEvents pnlDIV As System.Windows.Forms.Panel
    Friend WithEvents chkDIV_2ndTIN As System.Windows.Forms.CheckBox
    Friend WithEvents pnlMISC As System.Windows.Forms.Panel
    Friend WithEvents chkMISC_DirectSales As System.Windows.Forms.CheckBox
    Friend WithEvents chkMISC_2ndTIN As System.Windows.Forms.CheckBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtRecipient As System.Windows.Forms.TextBox
    Friend WithEvents lblRecipient As System.Windows.Forms.Label
    Friend WithEvents pnlCommon As System.Windows.Forms.Panel
    Friend WithEvents chkCorrected As System.Windows.Forms.CheckBox
    Friend WithEvents chkVoid As System.Windows.Forms.CheckBox
End Class
End Namespace
