Namespace RenbeTix
Partial Class frmPmtMod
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

    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnEFTPSBatch As System.Windows.Forms.Button
    Friend WithEvents btnCOBRA As System.Windows.Forms.Button
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblApply As System.Windows.Forms.Label
    Friend WithEvents cboMonth As System.Windows.Forms.ComboBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents cboQuarter As System.Windows.Forms.ComboBox
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents LineGrid As RenbeTix.Controls.Grid
    Friend WithEvents PaymentDatePicker As RenbeTix.Controls.DatePicker
    Friend WithEvents btnCheck As System.Windows.Forms.Button
    Friend WithEvents btnEFTPS As System.Windows.Forms.Button
    Friend WithEvents btnLiability As System.Windows.Forms.Button
    Friend WithEvents txtCheckNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblCheckNumber As System.Windows.Forms.Label
    Friend WithEvents lblDDAccount As System.Windows.Forms.Label
    Friend WithEvents chkCkCleared As System.Windows.Forms.CheckBox
    Friend WithEvents chkDDCleared As System.Windows.Forms.CheckBox
    Friend WithEvents txtDDAccount As System.Windows.Forms.TextBox
    Friend WithEvents txtPaymentAmount As System.Windows.Forms.TextBox
    Friend WithEvents lblPaymentAmount As System.Windows.Forms.Label
    Friend WithEvents lblApplyAmount As System.Windows.Forms.Label
    Friend WithEvents txtApplyAmount As System.Windows.Forms.TextBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblApply = New System.Windows.Forms.Label
        Me.cboMonth = New System.Windows.Forms.ComboBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.cboQuarter = New System.Windows.Forms.ComboBox
        Me.lblDate = New System.Windows.Forms.Label
        Me.PaymentDatePicker = New RenbeTix.Controls.DatePicker
        Me.lblCheckNumber = New System.Windows.Forms.Label
        Me.txtCheckNumber = New System.Windows.Forms.TextBox
        Me.LineGrid = New RenbeTix.Controls.Grid
        Me.txtPaymentAmount = New System.Windows.Forms.TextBox
        Me.lblPaymentAmount = New System.Windows.Forms.Label
        Me.btnCheck = New System.Windows.Forms.Button
        Me.btnEFTPS = New System.Windows.Forms.Button
        Me.btnLiability = New System.Windows.Forms.Button
        Me.chkCkCleared = New System.Windows.Forms.CheckBox
        Me.chkDDCleared = New System.Windows.Forms.CheckBox
        Me.lblDDAccount = New System.Windows.Forms.Label
        Me.txtDDAccount = New System.Windows.Forms.TextBox
        Me.lblApplyAmount = New System.Windows.Forms.Label
        Me.txtApplyAmount = New System.Windows.Forms.TextBox
        Me.btnEFTPSBatch = New System.Windows.Forms.Button
        Me.btnCOBRA = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(116, 16)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.ReadOnly = True
        Me.txtTitle.Size = New System.Drawing.Size(228, 20)
        Me.txtTitle.TabIndex = 1
        Me.txtTitle.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitle.Location = New System.Drawing.Point(24, 20)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(88, 16)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "title:"
        '
        'lblApply
        '
        Me.lblApply.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblApply.Location = New System.Drawing.Point(24, 56)
        Me.lblApply.Name = "lblApply"
        Me.lblApply.Size = New System.Drawing.Size(88, 16)
        Me.lblApply.TabIndex = 2
        Me.lblApply.Text = "Apply to:"
        '
        'cboMonth
        '
        Me.cboMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMonth.Items.AddRange(New Object() {"January", "February", "March", "April", "May", "June", "July", "August", "September", "October", "November", "December"})
        Me.cboMonth.Location = New System.Drawing.Point(236, 52)
        Me.cboMonth.MaxDropDownItems = 12
        Me.cboMonth.Name = "cboMonth"
        Me.cboMonth.Size = New System.Drawing.Size(108, 21)
        Me.cboMonth.TabIndex = 4
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(372, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 18
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(372, 46)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 19
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(372, 76)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 20
        Me.btnHelp.Text = "Help"
        '
        'cboQuarter
        '
        Me.cboQuarter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuarter.Items.AddRange(New Object() {"1st Quarter", "2nd Quarter", "3rd Quarter", "4th Quarter"})
        Me.cboQuarter.Location = New System.Drawing.Point(116, 52)
        Me.cboQuarter.Name = "cboQuarter"
        Me.cboQuarter.Size = New System.Drawing.Size(112, 21)
        Me.cboQuarter.TabIndex = 3
        '
        'lblDate
        '
        Me.lblDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDate.Location = New System.Drawing.Point(24, 84)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(88, 16)
        Me.lblDate.TabIndex = 5
        Me.lblDate.Text = "Date:"
        '
        'PaymentDatePicker
        '
        Me.PaymentDatePicker.Location = New System.Drawing.Point(116, 80)
        Me.PaymentDatePicker.Name = "PaymentDatePicker"
        Me.PaymentDatePicker.Size = New System.Drawing.Size(112, 20)
        Me.PaymentDatePicker.TabIndex = 6
        Me.PaymentDatePicker.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'lblCheckNumber
        '
        Me.lblCheckNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCheckNumber.Location = New System.Drawing.Point(24, 112)
        Me.lblCheckNumber.Name = "lblCheckNumber"
        Me.lblCheckNumber.Size = New System.Drawing.Size(88, 16)
        Me.lblCheckNumber.TabIndex = 7
        Me.lblCheckNumber.Text = "Check Number:"
        '
        'txtCheckNumber
        '
        Me.txtCheckNumber.Location = New System.Drawing.Point(116, 108)
        Me.txtCheckNumber.Name = "txtCheckNumber"
        Me.txtCheckNumber.Size = New System.Drawing.Size(112, 20)
        Me.txtCheckNumber.TabIndex = 8
        '
        'LineGrid
        '
        Me.LineGrid.CalculatorOn = False
        Me.LineGrid.Columns = 5
        Me.LineGrid.IsDoubleHeading = False
        Me.LineGrid.Location = New System.Drawing.Point(24, 144)
        Me.LineGrid.Name = "LineGrid"
        Me.LineGrid.Rows = 1
        Me.LineGrid.RowsVisible = 9
        Me.LineGrid.Size = New System.Drawing.Size(320, 164)
        Me.LineGrid.TabIndex = 13
        '
        'txtPaymentAmount
        '
        Me.txtPaymentAmount.Location = New System.Drawing.Point(248, 310)
        Me.txtPaymentAmount.Name = "txtPaymentAmount"
        Me.txtPaymentAmount.ReadOnly = True
        Me.txtPaymentAmount.Size = New System.Drawing.Size(76, 20)
        Me.txtPaymentAmount.TabIndex = 15
        Me.txtPaymentAmount.TabStop = False
        Me.txtPaymentAmount.Text = "0.00"
        Me.txtPaymentAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPaymentAmount
        '
        Me.lblPaymentAmount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPaymentAmount.Location = New System.Drawing.Point(68, 314)
        Me.lblPaymentAmount.Name = "lblPaymentAmount"
        Me.lblPaymentAmount.Size = New System.Drawing.Size(172, 16)
        Me.lblPaymentAmount.TabIndex = 14
        Me.lblPaymentAmount.Text = "Payment Amount:"
        '
        'btnCheck
        '
        Me.btnCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCheck.Location = New System.Drawing.Point(372, 174)
        Me.btnCheck.Name = "btnCheck"
        Me.btnCheck.Size = New System.Drawing.Size(96, 24)
        Me.btnCheck.TabIndex = 22
        Me.btnCheck.Text = "Print Check..."
        '
        'btnEFTPS
        '
        Me.btnEFTPS.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnEFTPS.Location = New System.Drawing.Point(372, 284)
        Me.btnEFTPS.Name = "btnEFTPS"
        Me.btnEFTPS.Size = New System.Drawing.Size(96, 24)
        Me.btnEFTPS.TabIndex = 23
        Me.btnEFTPS.Text = "EFTPS Export..."
        Me.btnEFTPS.Visible = False
        '
        'btnLiability
        '
        Me.btnLiability.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnLiability.Location = New System.Drawing.Point(372, 144)
        Me.btnLiability.Name = "btnLiability"
        Me.btnLiability.Size = New System.Drawing.Size(96, 24)
        Me.btnLiability.TabIndex = 21
        Me.btnLiability.Text = "Check Liability..."
        '
        'chkCkCleared
        '
        Me.chkCkCleared.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCkCleared.Location = New System.Drawing.Point(236, 111)
        Me.chkCkCleared.Name = "chkCkCleared"
        Me.chkCkCleared.Size = New System.Drawing.Size(104, 16)
        Me.chkCkCleared.TabIndex = 9
        Me.chkCkCleared.Text = "Cleared"
        '
        'chkDDCleared
        '
        Me.chkDDCleared.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDDCleared.Location = New System.Drawing.Point(284, 368)
        Me.chkDDCleared.Name = "chkDDCleared"
        Me.chkDDCleared.Size = New System.Drawing.Size(104, 16)
        Me.chkDDCleared.TabIndex = 12
        Me.chkDDCleared.Text = "Cleared"
        Me.chkDDCleared.Visible = False
        '
        'lblDDAccount
        '
        Me.lblDDAccount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDDAccount.Location = New System.Drawing.Point(72, 368)
        Me.lblDDAccount.Name = "lblDDAccount"
        Me.lblDDAccount.Size = New System.Drawing.Size(88, 16)
        Me.lblDDAccount.TabIndex = 10
        Me.lblDDAccount.Text = "Drct Deposit Acct:"
        Me.lblDDAccount.Visible = False
        '
        'txtDDAccount
        '
        Me.txtDDAccount.Location = New System.Drawing.Point(164, 364)
        Me.txtDDAccount.MaxLength = 17
        Me.txtDDAccount.Name = "txtDDAccount"
        Me.txtDDAccount.ReadOnly = True
        Me.txtDDAccount.Size = New System.Drawing.Size(112, 20)
        Me.txtDDAccount.TabIndex = 11
        Me.txtDDAccount.TabStop = False
        Me.txtDDAccount.Visible = False
        '
        'lblApplyAmount
        '
        Me.lblApplyAmount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblApplyAmount.Location = New System.Drawing.Point(68, 334)
        Me.lblApplyAmount.Name = "lblApplyAmount"
        Me.lblApplyAmount.Size = New System.Drawing.Size(172, 16)
        Me.lblApplyAmount.TabIndex = 16
        Me.lblApplyAmount.Text = "Amount Applied to Current Liability:"
        '
        'txtApplyAmount
        '
        Me.txtApplyAmount.Location = New System.Drawing.Point(248, 332)
        Me.txtApplyAmount.Name = "txtApplyAmount"
        Me.txtApplyAmount.ReadOnly = True
        Me.txtApplyAmount.Size = New System.Drawing.Size(76, 20)
        Me.txtApplyAmount.TabIndex = 17
        Me.txtApplyAmount.TabStop = False
        Me.txtApplyAmount.Text = "0.00"
        Me.txtApplyAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnEFTPSBatch
        '
        Me.btnEFTPSBatch.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnEFTPSBatch.Location = New System.Drawing.Point(372, 204)
        Me.btnEFTPSBatch.Name = "btnEFTPSBatch"
        Me.btnEFTPSBatch.Size = New System.Drawing.Size(96, 24)
        Me.btnEFTPSBatch.TabIndex = 24
        Me.btnEFTPSBatch.Text = "EFTPS Batch..."
        '
        'btnCOBRA
        '
        Me.btnCOBRA.Enabled = False
        Me.btnCOBRA.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCOBRA.Location = New System.Drawing.Point(372, 234)
        Me.btnCOBRA.Name = "btnCOBRA"
        Me.btnCOBRA.Size = New System.Drawing.Size(96, 24)
        Me.btnCOBRA.TabIndex = 25
        Me.btnCOBRA.Text = "COBRA Adjust..."
        Me.btnCOBRA.Visible = False
        '
        'frmPmtMod
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(486, 400)
        Me.Controls.Add(Me.btnCOBRA)
        Me.Controls.Add(Me.btnEFTPSBatch)
        Me.Controls.Add(Me.txtApplyAmount)
        Me.Controls.Add(Me.lblApplyAmount)
        Me.Controls.Add(Me.chkDDCleared)
        Me.Controls.Add(Me.lblDDAccount)
        Me.Controls.Add(Me.txtDDAccount)
        Me.Controls.Add(Me.chkCkCleared)
        Me.Controls.Add(Me.btnLiability)
        Me.Controls.Add(Me.btnEFTPS)
        Me.Controls.Add(Me.btnCheck)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.cboQuarter)
        Me.Controls.Add(Me.lblCheckNumber)
        Me.Controls.Add(Me.lblApply)
        Me.Controls.Add(Me.PaymentDatePicker)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.txtCheckNumber)
        Me.Controls.Add(Me.cboMonth)
        Me.Controls.Add(Me.txtPaymentAmount)
        Me.Controls.Add(Me.lblPaymentAmount)
        Me.Controls.Add(Me.LineGrid)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmPmtMod"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Deposit"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
