Namespace RenbeTix.Invoice
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInCoItemMod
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
        Me.chkApplyToTotal = New System.Windows.Forms.CheckBox
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.lblCalculation = New System.Windows.Forms.Label
        Me.lblDescription = New System.Windows.Forms.Label
        Me.txtAmount = New System.Windows.Forms.TextBox
        Me.lblAmount = New System.Windows.Forms.Label
        Me.txtRate = New System.Windows.Forms.TextBox
        Me.cboCalculation = New System.Windows.Forms.ComboBox
        Me.chkIncludeIfZero = New System.Windows.Forms.CheckBox
        Me.chkIncludeRate = New System.Windows.Forms.CheckBox
        Me.chkCanEditDescription = New System.Windows.Forms.CheckBox
        Me.chkIncludeQuantity = New System.Windows.Forms.CheckBox
        Me.chkApplyAsCredit = New System.Windows.Forms.CheckBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.lblRate = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'chkApplyToTotal
        '
        Me.chkApplyToTotal.AutoSize = True
        Me.chkApplyToTotal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkApplyToTotal.Location = New System.Drawing.Point(92, 228)
        Me.chkApplyToTotal.Name = "chkApplyToTotal"
        Me.chkApplyToTotal.Size = New System.Drawing.Size(215, 18)
        Me.chkApplyToTotal.TabIndex = 13
        Me.chkApplyToTotal.Text = "Include the amount in the invoice total."
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(92, 17)
        Me.txtDescription.MaxLength = 166
        Me.txtDescription.ReadOnly = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(280, 20)
        Me.txtDescription.TabIndex = 1
        '
        'lblCalculation
        '
        Me.lblCalculation.AutoSize = True
        Me.lblCalculation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCalculation.Location = New System.Drawing.Point(20, 46)
        Me.lblCalculation.Name = "lblCalculation"
        Me.lblCalculation.Size = New System.Drawing.Size(62, 13)
        Me.lblCalculation.TabIndex = 2
        Me.lblCalculation.Text = "Calculation:"
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDescription.Location = New System.Drawing.Point(20, 21)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(63, 13)
        Me.lblDescription.TabIndex = 0
        Me.lblDescription.Text = "Description:"
        '
        'txtAmount
        '
        Me.txtAmount.Location = New System.Drawing.Point(226, 70)
        Me.txtAmount.MaxLength = 13
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(70, 20)
        Me.txtAmount.TabIndex = 7
        Me.txtAmount.Visible = False
        '
        'lblAmount
        '
        Me.lblAmount.AutoSize = True
        Me.lblAmount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAmount.Location = New System.Drawing.Point(177, 73)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(43, 13)
        Me.lblAmount.TabIndex = 6
        Me.lblAmount.Text = "Amount"
        Me.lblAmount.Visible = False
        '
        'txtRate
        '
        Me.txtRate.Location = New System.Drawing.Point(92, 70)
        Me.txtRate.Name = "txtRate"
        Me.txtRate.Size = New System.Drawing.Size(70, 20)
        Me.txtRate.TabIndex = 5
        '
        'cboCalculation
        '
        Me.cboCalculation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCalculation.Location = New System.Drawing.Point(92, 43)
        Me.cboCalculation.MaxDropDownItems = 100
        Me.cboCalculation.Name = "cboCalculation"
        Me.cboCalculation.Size = New System.Drawing.Size(204, 21)
        Me.cboCalculation.TabIndex = 3
        '
        'chkIncludeIfZero
        '
        Me.chkIncludeIfZero.AutoSize = True
        Me.chkIncludeIfZero.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeIfZero.Location = New System.Drawing.Point(92, 108)
        Me.chkIncludeIfZero.Name = "chkIncludeIfZero"
        Me.chkIncludeIfZero.Size = New System.Drawing.Size(215, 18)
        Me.chkIncludeIfZero.TabIndex = 8
        Me.chkIncludeIfZero.Text = "Include even when the amount is zero."
        '
        'chkIncludeRate
        '
        Me.chkIncludeRate.AutoSize = True
        Me.chkIncludeRate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeRate.Location = New System.Drawing.Point(92, 156)
        Me.chkIncludeRate.Name = "chkIncludeRate"
        Me.chkIncludeRate.Size = New System.Drawing.Size(179, 18)
        Me.chkIncludeRate.TabIndex = 10
        Me.chkIncludeRate.Text = "Include the rate on the invoice."
        '
        'chkCanEditDescription
        '
        Me.chkCanEditDescription.AutoSize = True
        Me.chkCanEditDescription.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCanEditDescription.Location = New System.Drawing.Point(92, 180)
        Me.chkCanEditDescription.Name = "chkCanEditDescription"
        Me.chkCanEditDescription.Size = New System.Drawing.Size(191, 18)
        Me.chkCanEditDescription.TabIndex = 11
        Me.chkCanEditDescription.Text = "Allow the description to be edited."
        '
        'chkIncludeQuantity
        '
        Me.chkIncludeQuantity.AutoSize = True
        Me.chkIncludeQuantity.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeQuantity.Location = New System.Drawing.Point(92, 132)
        Me.chkIncludeQuantity.Name = "chkIncludeQuantity"
        Me.chkIncludeQuantity.Size = New System.Drawing.Size(198, 18)
        Me.chkIncludeQuantity.TabIndex = 9
        Me.chkIncludeQuantity.Text = "Include the quantity on the invoice."
        '
        'chkApplyAsCredit
        '
        Me.chkApplyAsCredit.AutoSize = True
        Me.chkApplyAsCredit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkApplyAsCredit.Location = New System.Drawing.Point(92, 204)
        Me.chkApplyAsCredit.Name = "chkApplyAsCredit"
        Me.chkApplyAsCredit.Size = New System.Drawing.Size(113, 18)
        Me.chkApplyAsCredit.TabIndex = 12
        Me.chkApplyAsCredit.Text = "Apply as a credit."
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(72, 275)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 14
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(174, 275)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 15
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(276, 275)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 16
        Me.btnHelp.Text = "Help"
        '
        'lblRate
        '
        Me.lblRate.AutoSize = True
        Me.lblRate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRate.Location = New System.Drawing.Point(20, 73)
        Me.lblRate.Name = "lblRate"
        Me.lblRate.Size = New System.Drawing.Size(33, 13)
        Me.lblRate.TabIndex = 4
        Me.lblRate.Text = "Rate:"
        '
        'frmInCoItemMod
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(395, 320)
        Me.Controls.Add(Me.lblRate)
        Me.Controls.Add(Me.chkApplyToTotal)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.lblCalculation)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.txtAmount)
        Me.Controls.Add(Me.lblAmount)
        Me.Controls.Add(Me.txtRate)
        Me.Controls.Add(Me.cboCalculation)
        Me.Controls.Add(Me.chkIncludeIfZero)
        Me.Controls.Add(Me.chkIncludeRate)
        Me.Controls.Add(Me.chkCanEditDescription)
        Me.Controls.Add(Me.chkIncludeQuantity)
        Me.Controls.Add(Me.chkApplyAsCredit)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnHelp)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmInCoItemMod"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents chkApplyToTotal As System.Windows.Forms.CheckBox
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents lblCalculation As System.Windows.Forms.Label
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents txtAmount As System.Windows.Forms.TextBox
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents txtRate As System.Windows.Forms.TextBox
    Friend WithEvents cboCalculation As System.Windows.Forms.ComboBox
    Friend WithEvents chkIncludeIfZero As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeRate As System.Windows.Forms.CheckBox
    Friend WithEvents chkCanEditDescription As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeQuantity As System.Windows.Forms.CheckBox
    Friend WithEvents chkApplyAsCredit As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lblRate As System.Windows.Forms.Label
End Class
End Namespace
