Namespace RenbeTix
Partial Class frmEmDDMod
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblEmployee = New System.Windows.Forms.Label
        Me.txtEmployee = New System.Windows.Forms.TextBox
        Me.lblBankACH = New System.Windows.Forms.Label
        Me.txtAccount = New System.Windows.Forms.TextBox
        Me.lblAccount = New System.Windows.Forms.Label
        Me.lblCalculation = New System.Windows.Forms.Label
        Me.cboCalculation = New System.Windows.Forms.ComboBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.ActiveCheckBox = New System.Windows.Forms.CheckBox
        Me.cboTransactionCode = New System.Windows.Forms.ComboBox
        Me.lblTransactionCode = New System.Windows.Forms.Label
        Me.lblAmount = New System.Windows.Forms.Label
        Me.txtAmount = New System.Windows.Forms.TextBox
        Me.cboBankACH = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'lblEmployee
        '
        Me.lblEmployee.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEmployee.Location = New System.Drawing.Point(28, 20)
        Me.lblEmployee.Name = "lblEmployee"
        Me.lblEmployee.Size = New System.Drawing.Size(100, 16)
        Me.lblEmployee.TabIndex = 0
        Me.lblEmployee.Text = "Employee:"
        '
        'txtEmployee
        '
        Me.txtEmployee.Location = New System.Drawing.Point(132, 16)
        Me.txtEmployee.Name = "txtEmployee"
        Me.txtEmployee.ReadOnly = True
        Me.txtEmployee.Size = New System.Drawing.Size(228, 20)
        Me.txtEmployee.TabIndex = 1
        Me.txtEmployee.TabStop = False
        '
        'lblBankACH
        '
        Me.lblBankACH.Enabled = False
        Me.lblBankACH.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBankACH.Location = New System.Drawing.Point(28, 76)
        Me.lblBankACH.Name = "lblBankACH"
        Me.lblBankACH.Size = New System.Drawing.Size(100, 16)
        Me.lblBankACH.TabIndex = 3
        Me.lblBankACH.Text = "Bank Routing No:"
        '
        'txtAccount
        '
        Me.txtAccount.Enabled = False
        Me.txtAccount.Location = New System.Drawing.Point(132, 100)
        Me.txtAccount.MaxLength = 17
        Me.txtAccount.Name = "txtAccount"
        Me.txtAccount.Size = New System.Drawing.Size(160, 20)
        Me.txtAccount.TabIndex = 6
        '
        'lblAccount
        '
        Me.lblAccount.Enabled = False
        Me.lblAccount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAccount.Location = New System.Drawing.Point(28, 104)
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.Size = New System.Drawing.Size(100, 16)
        Me.lblAccount.TabIndex = 5
        Me.lblAccount.Text = "Bank Account No:"
        '
        'lblCalculation
        '
        Me.lblCalculation.Enabled = False
        Me.lblCalculation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCalculation.Location = New System.Drawing.Point(28, 132)
        Me.lblCalculation.Name = "lblCalculation"
        Me.lblCalculation.Size = New System.Drawing.Size(100, 16)
        Me.lblCalculation.TabIndex = 7
        Me.lblCalculation.Text = "Calculation:"
        '
        'cboCalculation
        '
        Me.cboCalculation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCalculation.Enabled = False
        Me.cboCalculation.Location = New System.Drawing.Point(132, 128)
        Me.cboCalculation.Name = "cboCalculation"
        Me.cboCalculation.Size = New System.Drawing.Size(160, 21)
        Me.cboCalculation.TabIndex = 8
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(380, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 13
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.CausesValidation = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(380, 48)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 14
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(380, 80)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 15
        Me.btnHelp.Text = "Help"
        '
        'ActiveCheckBox
        '
        Me.ActiveCheckBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ActiveCheckBox.Location = New System.Drawing.Point(28, 48)
        Me.ActiveCheckBox.Name = "ActiveCheckBox"
        Me.ActiveCheckBox.Size = New System.Drawing.Size(320, 16)
        Me.ActiveCheckBox.TabIndex = 2
        Me.ActiveCheckBox.Text = "Include this account when generating the direct deposit file."
        '
        'cboTransactionCode
        '
        Me.cboTransactionCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTransactionCode.Enabled = False
        Me.cboTransactionCode.Location = New System.Drawing.Point(132, 184)
        Me.cboTransactionCode.Name = "cboTransactionCode"
        Me.cboTransactionCode.Size = New System.Drawing.Size(200, 21)
        Me.cboTransactionCode.TabIndex = 12
        '
        'lblTransactionCode
        '
        Me.lblTransactionCode.Enabled = False
        Me.lblTransactionCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTransactionCode.Location = New System.Drawing.Point(28, 188)
        Me.lblTransactionCode.Name = "lblTransactionCode"
        Me.lblTransactionCode.Size = New System.Drawing.Size(100, 16)
        Me.lblTransactionCode.TabIndex = 11
        Me.lblTransactionCode.Text = "Transaction Code:"
        '
        'lblAmount
        '
        Me.lblAmount.Enabled = False
        Me.lblAmount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAmount.Location = New System.Drawing.Point(28, 160)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(100, 16)
        Me.lblAmount.TabIndex = 9
        Me.lblAmount.Text = "Amount:"
        '
        'txtAmount
        '
        Me.txtAmount.Enabled = False
        Me.txtAmount.Location = New System.Drawing.Point(132, 156)
        Me.txtAmount.MaxLength = 15
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(100, 20)
        Me.txtAmount.TabIndex = 10
        '
        'cboBankACH
        '
        Me.cboBankACH.Location = New System.Drawing.Point(132, 72)
        Me.cboBankACH.MaxDropDownItems = 25
        Me.cboBankACH.MaxLength = 9
        Me.cboBankACH.Name = "cboBankACH"
        Me.cboBankACH.Size = New System.Drawing.Size(100, 21)
        Me.cboBankACH.TabIndex = 4
        '
        'frmEmDDMod
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(494, 236)
        Me.Controls.Add(Me.cboBankACH)
        Me.Controls.Add(Me.txtAmount)
        Me.Controls.Add(Me.lblAmount)
        Me.Controls.Add(Me.lblTransactionCode)
        Me.Controls.Add(Me.cboTransactionCode)
        Me.Controls.Add(Me.ActiveCheckBox)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.cboCalculation)
        Me.Controls.Add(Me.lblCalculation)
        Me.Controls.Add(Me.txtAccount)
        Me.Controls.Add(Me.lblAccount)
        Me.Controls.Add(Me.lblBankACH)
        Me.Controls.Add(Me.txtEmployee)
        Me.Controls.Add(Me.lblEmployee)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmEmDDMod"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " Direct Deposit Account Setup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region
    Friend WithEvents lblEmployee As System.Windows.Forms.Label
    Friend WithEvents txtEmployee As System.Windows.Forms.TextBox
    Friend WithEvents lblBankACH As System.Windows.Forms.Label
    Friend WithEvents lblAccount As System.Windows.Forms.Label
    Friend WithEvents lblCalculation As System.Windows.Forms.Label
    Friend WithEvents cboCalculation As System.Windows.Forms.ComboBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents ActiveCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents txtAccount As System.Windows.Forms.TextBox
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents txtAmount As System.Windows.Forms.TextBox
    Friend WithEvents cboTransactionCode As System.Windows.Forms.ComboBox
    Friend WithEvents lblTransactionCode As System.Windows.Forms.Label
    Friend WithEvents cboBankACH As System.Windows.Forms.ComboBox
End Class
End Namespace
