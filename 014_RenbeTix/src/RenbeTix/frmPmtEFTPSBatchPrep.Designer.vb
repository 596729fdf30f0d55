Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPmtEFTPSBatchPrep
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
        Me.txtType = New System.Windows.Forms.TextBox
        Me.lblRegistration = New System.Windows.Forms.Label
        Me.cboRegistration = New System.Windows.Forms.ComboBox
        Me.lblPIN = New System.Windows.Forms.Label
        Me.txtPIN = New System.Windows.Forms.TextBox
        Me.btnSet = New System.Windows.Forms.Button
        Me.lblStatus = New System.Windows.Forms.Label
        Me.lnkReset = New System.Windows.Forms.LinkLabel
        Me.lblType = New System.Windows.Forms.Label
        Me.lblAmount = New System.Windows.Forms.Label
        Me.txtAmount = New System.Windows.Forms.TextBox
        Me.lblDate = New System.Windows.Forms.Label
        Me.txtDate = New System.Windows.Forms.TextBox
        Me.lblPeriod = New System.Windows.Forms.Label
        Me.txtPeriod = New System.Windows.Forms.TextBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnProcess = New System.Windows.Forms.Button
        Me.lnkRegistration = New System.Windows.Forms.LinkLabel
        Me.grpStatus = New System.Windows.Forms.GroupBox
        Me.lblStatusData = New System.Windows.Forms.Label
        Me.grpCo = New System.Windows.Forms.GroupBox
        Me.grpPayment = New System.Windows.Forms.GroupBox
        Me.grpStatus.SuspendLayout()
        Me.grpCo.SuspendLayout()
        Me.grpPayment.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtType
        '
        Me.txtType.Location = New System.Drawing.Point(105, 22)
        Me.txtType.MaxLength = 4
        Me.txtType.Name = "txtType"
        Me.txtType.ReadOnly = True
        Me.txtType.Size = New System.Drawing.Size(198, 20)
        Me.txtType.TabIndex = 1
        Me.txtType.TabStop = False
        '
        'lblRegistration
        '
        Me.lblRegistration.AutoSize = True
        Me.lblRegistration.Location = New System.Drawing.Point(21, 22)
        Me.lblRegistration.Name = "lblRegistration"
        Me.lblRegistration.Size = New System.Drawing.Size(66, 13)
        Me.lblRegistration.TabIndex = 8
        Me.lblRegistration.Text = "Registration:"
        '
        'cboRegistration
        '
        Me.cboRegistration.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRegistration.FormattingEnabled = True
        Me.cboRegistration.Location = New System.Drawing.Point(105, 19)
        Me.cboRegistration.Name = "cboRegistration"
        Me.cboRegistration.Size = New System.Drawing.Size(198, 21)
        Me.cboRegistration.TabIndex = 9
        '
        'lblPIN
        '
        Me.lblPIN.AutoSize = True
        Me.lblPIN.Location = New System.Drawing.Point(21, 49)
        Me.lblPIN.Name = "lblPIN"
        Me.lblPIN.Size = New System.Drawing.Size(75, 13)
        Me.lblPIN.TabIndex = 11
        Me.lblPIN.Text = "Taxpayer PIN:"
        '
        'txtPIN
        '
        Me.txtPIN.Location = New System.Drawing.Point(105, 46)
        Me.txtPIN.MaxLength = 4
        Me.txtPIN.Name = "txtPIN"
        Me.txtPIN.Size = New System.Drawing.Size(61, 20)
        Me.txtPIN.TabIndex = 12
        '
        'btnSet
        '
        Me.btnSet.Location = New System.Drawing.Point(197, 19)
        Me.btnSet.Name = "btnSet"
        Me.btnSet.Size = New System.Drawing.Size(82, 40)
        Me.btnSet.TabIndex = 2
        Me.btnSet.Text = "Set as Ready for Export"
        Me.btnSet.UseVisualStyleBackColor = True
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(84, 24)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(40, 13)
        Me.lblStatus.TabIndex = 0
        Me.lblStatus.Text = "Status:"
        '
        'lnkReset
        '
        Me.lnkReset.AutoSize = True
        Me.lnkReset.Location = New System.Drawing.Point(156, 44)
        Me.lnkReset.Name = "lnkReset"
        Me.lnkReset.Size = New System.Drawing.Size(35, 13)
        Me.lnkReset.TabIndex = 3
        Me.lnkReset.TabStop = True
        Me.lnkReset.Text = "Reset"
        Me.lnkReset.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.Location = New System.Drawing.Point(21, 25)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(78, 13)
        Me.lblType.TabIndex = 0
        Me.lblType.Text = "Payment Type:"
        '
        'lblAmount
        '
        Me.lblAmount.AutoSize = True
        Me.lblAmount.Location = New System.Drawing.Point(21, 104)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(46, 13)
        Me.lblAmount.TabIndex = 6
        Me.lblAmount.Text = "Amount:"
        '
        'txtAmount
        '
        Me.txtAmount.Location = New System.Drawing.Point(105, 101)
        Me.txtAmount.MaxLength = 4
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.ReadOnly = True
        Me.txtAmount.Size = New System.Drawing.Size(91, 20)
        Me.txtAmount.TabIndex = 7
        Me.txtAmount.TabStop = False
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(21, 78)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(60, 13)
        Me.lblDate.TabIndex = 4
        Me.lblDate.Text = "Settlement:"
        '
        'txtDate
        '
        Me.txtDate.Location = New System.Drawing.Point(105, 75)
        Me.txtDate.MaxLength = 4
        Me.txtDate.Name = "txtDate"
        Me.txtDate.ReadOnly = True
        Me.txtDate.Size = New System.Drawing.Size(91, 20)
        Me.txtDate.TabIndex = 5
        Me.txtDate.TabStop = False
        '
        'lblPeriod
        '
        Me.lblPeriod.AutoSize = True
        Me.lblPeriod.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPeriod.Location = New System.Drawing.Point(24, 52)
        Me.lblPeriod.Name = "lblPeriod"
        Me.lblPeriod.Size = New System.Drawing.Size(64, 13)
        Me.lblPeriod.TabIndex = 2
        Me.lblPeriod.Text = "Tax Period: "
        '
        'txtPeriod
        '
        Me.txtPeriod.Location = New System.Drawing.Point(105, 49)
        Me.txtPeriod.Name = "txtPeriod"
        Me.txtPeriod.ReadOnly = True
        Me.txtPeriod.Size = New System.Drawing.Size(91, 20)
        Me.txtPeriod.TabIndex = 3
        Me.txtPeriod.TabStop = False
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(201, 354)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 15
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(303, 354)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 16
        Me.btnHelp.Text = "Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'btnProcess
        '
        Me.btnProcess.Location = New System.Drawing.Point(99, 354)
        Me.btnProcess.Name = "btnProcess"
        Me.btnProcess.Size = New System.Drawing.Size(96, 24)
        Me.btnProcess.TabIndex = 14
        Me.btnProcess.Text = "Process..."
        Me.btnProcess.UseVisualStyleBackColor = True
        '
        'lnkRegistration
        '
        Me.lnkRegistration.AutoSize = True
        Me.lnkRegistration.Location = New System.Drawing.Point(309, 22)
        Me.lnkRegistration.Name = "lnkRegistration"
        Me.lnkRegistration.Size = New System.Drawing.Size(68, 13)
        Me.lnkRegistration.TabIndex = 10
        Me.lnkRegistration.TabStop = True
        Me.lnkRegistration.Text = "Registrations"
        '
        'grpStatus
        '
        Me.grpStatus.Controls.Add(Me.lblStatusData)
        Me.grpStatus.Controls.Add(Me.btnSet)
        Me.grpStatus.Controls.Add(Me.lnkReset)
        Me.grpStatus.Controls.Add(Me.lblStatus)
        Me.grpStatus.Location = New System.Drawing.Point(12, 253)
        Me.grpStatus.Name = "grpStatus"
        Me.grpStatus.Size = New System.Drawing.Size(387, 84)
        Me.grpStatus.TabIndex = 13
        Me.grpStatus.TabStop = False
        Me.grpStatus.Text = "Status"
        '
        'lblStatusData
        '
        Me.lblStatusData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStatusData.Location = New System.Drawing.Point(128, 21)
        Me.lblStatusData.Name = "lblStatusData"
        Me.lblStatusData.Size = New System.Drawing.Size(63, 20)
        Me.lblStatusData.TabIndex = 1
        Me.lblStatusData.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpCo
        '
        Me.grpCo.Controls.Add(Me.cboRegistration)
        Me.grpCo.Controls.Add(Me.txtPIN)
        Me.grpCo.Controls.Add(Me.lnkRegistration)
        Me.grpCo.Controls.Add(Me.lblPIN)
        Me.grpCo.Controls.Add(Me.lblRegistration)
        Me.grpCo.Location = New System.Drawing.Point(12, 162)
        Me.grpCo.Name = "grpCo"
        Me.grpCo.Size = New System.Drawing.Size(387, 85)
        Me.grpCo.TabIndex = 17
        Me.grpCo.TabStop = False
        Me.grpCo.Text = "Company Setup"
        '
        'grpPayment
        '
        Me.grpPayment.Controls.Add(Me.txtType)
        Me.grpPayment.Controls.Add(Me.lblType)
        Me.grpPayment.Controls.Add(Me.lblAmount)
        Me.grpPayment.Controls.Add(Me.txtAmount)
        Me.grpPayment.Controls.Add(Me.lblDate)
        Me.grpPayment.Controls.Add(Me.txtDate)
        Me.grpPayment.Controls.Add(Me.lblPeriod)
        Me.grpPayment.Controls.Add(Me.txtPeriod)
        Me.grpPayment.Location = New System.Drawing.Point(12, 12)
        Me.grpPayment.Name = "grpPayment"
        Me.grpPayment.Size = New System.Drawing.Size(387, 144)
        Me.grpPayment.TabIndex = 18
        Me.grpPayment.TabStop = False
        Me.grpPayment.Text = "Deposit"
        '
        'frmPmtEFTPSBatchPrep
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(417, 395)
        Me.Controls.Add(Me.grpPayment)
        Me.Controls.Add(Me.grpCo)
        Me.Controls.Add(Me.grpStatus)
        Me.Controls.Add(Me.btnProcess)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmPmtEFTPSBatchPrep"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " EFTPS Batch Setup"
        Me.grpStatus.ResumeLayout(False)
        Me.grpStatus.PerformLayout()
        Me.grpCo.ResumeLayout(False)
        Me.grpCo.PerformLayout()
        Me.grpPayment.ResumeLayout(False)
        Me.grpPayment.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtType As System.Windows.Forms.TextBox
    Friend WithEvents lblRegistration As System.Windows.Forms.Label
    Friend WithEvents cboRegistration As System.Windows.Forms.ComboBox
    Friend WithEvents lblPIN As System.Windows.Forms.Label
    Friend WithEvents txtPIN As System.Windows.Forms.TextBox
    Friend WithEvents btnSet As System.Windows.Forms.Button
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lnkReset As System.Windows.Forms.LinkLabel
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents txtAmount As System.Windows.Forms.TextBox
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents txtDate As System.Windows.Forms.TextBox
    Friend WithEvents lblPeriod As System.Windows.Forms.Label
    Friend WithEvents txtPeriod As System.Windows.Forms.TextBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnProcess As System.Windows.Forms.Button
    Friend WithEvents lnkRegistration As System.Windows.Forms.LinkLabel
    Friend WithEvents grpStatus As System.Windows.Forms.GroupBox
    Friend WithEvents lblStatusData As System.Windows.Forms.Label
    Friend WithEvents grpCo As System.Windows.Forms.GroupBox
    Friend WithEvents grpPayment As System.Windows.Forms.GroupBox
End Class
End Namespace
