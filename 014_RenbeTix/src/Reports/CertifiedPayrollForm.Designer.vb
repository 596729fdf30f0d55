Imports RenbeTix.Support

Namespace Reports
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CertifiedPayrollForm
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
        Me.grpCertify = New System.Windows.Forms.GroupBox
        Me.pnl = New System.Windows.Forms.Panel
        Me.grpSignatory = New System.Windows.Forms.GroupBox
        Me.txtSignatoryTitle = New System.Windows.Forms.TextBox
        Me.lblSignTitle = New System.Windows.Forms.Label
        Me.txtSignatoryName = New System.Windows.Forms.TextBox
        Me.lblSignName = New System.Windows.Forms.Label
        Me.grpFringe = New System.Windows.Forms.GroupBox
        Me.chkFringeCash = New System.Windows.Forms.CheckBox
        Me.chkFringeProgram = New System.Windows.Forms.CheckBox
        Me.chkIncludeCertification = New System.Windows.Forms.CheckBox
        Me.dtpDateOfReport = New RenbeTix.Controls.DatePicker
        Me.lblDateOfReport = New System.Windows.Forms.Label
        Me.chkFinal = New System.Windows.Forms.CheckBox
        Me.txtNumber = New System.Windows.Forms.TextBox
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.lblNumber = New System.Windows.Forms.Label
        Me.dtpWeekEnding = New RenbeTix.Controls.DatePicker
        Me.lblWeek = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.cboPayDate = New System.Windows.Forms.ComboBox
        Me.lblPayDate = New System.Windows.Forms.Label
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.grpCertify.SuspendLayout()
        Me.pnl.SuspendLayout()
        Me.grpSignatory.SuspendLayout()
        Me.grpFringe.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpCertify
        '
        Me.grpCertify.Controls.Add(Me.pnl)
        Me.grpCertify.Controls.Add(Me.chkIncludeCertification)
        Me.grpCertify.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpCertify.Location = New System.Drawing.Point(19, 165)
        Me.grpCertify.Name = "grpCertify"
        Me.grpCertify.Size = New System.Drawing.Size(480, 252)
        Me.grpCertify.TabIndex = 11
        Me.grpCertify.TabStop = False
        Me.grpCertify.Text = "Certification"
        '
        'pnl
        '
        Me.pnl.Controls.Add(Me.grpSignatory)
        Me.pnl.Controls.Add(Me.grpFringe)
        Me.pnl.Location = New System.Drawing.Point(16, 44)
        Me.pnl.Name = "pnl"
        Me.pnl.Size = New System.Drawing.Size(456, 196)
        Me.pnl.TabIndex = 1
        '
        'grpSignatory
        '
        Me.grpSignatory.Controls.Add(Me.txtSignatoryTitle)
        Me.grpSignatory.Controls.Add(Me.lblSignTitle)
        Me.grpSignatory.Controls.Add(Me.txtSignatoryName)
        Me.grpSignatory.Controls.Add(Me.lblSignName)
        Me.grpSignatory.Enabled = False
        Me.grpSignatory.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpSignatory.Location = New System.Drawing.Point(8, 96)
        Me.grpSignatory.Name = "grpSignatory"
        Me.grpSignatory.Size = New System.Drawing.Size(436, 92)
        Me.grpSignatory.TabIndex = 1
        Me.grpSignatory.TabStop = False
        Me.grpSignatory.Text = "Signatory Party"
        '
        'txtSignatoryTitle
        '
        Me.txtSignatoryTitle.Location = New System.Drawing.Point(92, 52)
        Me.txtSignatoryTitle.Name = "txtSignatoryTitle"
        Me.txtSignatoryTitle.Size = New System.Drawing.Size(264, 20)
        Me.txtSignatoryTitle.TabIndex = 3
        '
        'lblSignTitle
        '
        Me.lblSignTitle.AutoSize = True
        Me.lblSignTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSignTitle.Location = New System.Drawing.Point(16, 56)
        Me.lblSignTitle.Name = "lblSignTitle"
        Me.lblSignTitle.Size = New System.Drawing.Size(30, 13)
        Me.lblSignTitle.TabIndex = 2
        Me.lblSignTitle.Text = "Title:"
        '
        'txtSignatoryName
        '
        Me.txtSignatoryName.Location = New System.Drawing.Point(92, 24)
        Me.txtSignatoryName.Name = "txtSignatoryName"
        Me.txtSignatoryName.Size = New System.Drawing.Size(264, 20)
        Me.txtSignatoryName.TabIndex = 1
        '
        'lblSignName
        '
        Me.lblSignName.AutoSize = True
        Me.lblSignName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSignName.Location = New System.Drawing.Point(16, 28)
        Me.lblSignName.Name = "lblSignName"
        Me.lblSignName.Size = New System.Drawing.Size(38, 13)
        Me.lblSignName.TabIndex = 0
        Me.lblSignName.Text = "Name:"
        '
        'grpFringe
        '
        Me.grpFringe.Controls.Add(Me.chkFringeCash)
        Me.grpFringe.Controls.Add(Me.chkFringeProgram)
        Me.grpFringe.Enabled = False
        Me.grpFringe.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpFringe.Location = New System.Drawing.Point(8, 8)
        Me.grpFringe.Name = "grpFringe"
        Me.grpFringe.Size = New System.Drawing.Size(436, 80)
        Me.grpFringe.TabIndex = 0
        Me.grpFringe.TabStop = False
        Me.grpFringe.Text = "Fringe Benefits"
        '
        'chkFringeCash
        '
        Me.chkFringeCash.AutoSize = True
        Me.chkFringeCash.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFringeCash.Location = New System.Drawing.Point(16, 48)
        Me.chkFringeCash.Name = "chkFringeCash"
        Me.chkFringeCash.Size = New System.Drawing.Size(182, 18)
        Me.chkFringeCash.TabIndex = 1
        Me.chkFringeCash.Text = "Fringe benefits are paid in cash."
        '
        'chkFringeProgram
        '
        Me.chkFringeProgram.AutoSize = True
        Me.chkFringeProgram.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFringeProgram.Location = New System.Drawing.Point(16, 24)
        Me.chkFringeProgram.Name = "chkFringeProgram"
        Me.chkFringeProgram.Size = New System.Drawing.Size(326, 18)
        Me.chkFringeProgram.TabIndex = 0
        Me.chkFringeProgram.Text = "Fringe benefits are paid to approved plans, funds, or programs."
        '
        'chkIncludeCertification
        '
        Me.chkIncludeCertification.AutoSize = True
        Me.chkIncludeCertification.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeCertification.Location = New System.Drawing.Point(20, 24)
        Me.chkIncludeCertification.Name = "chkIncludeCertification"
        Me.chkIncludeCertification.Size = New System.Drawing.Size(172, 18)
        Me.chkIncludeCertification.TabIndex = 0
        Me.chkIncludeCertification.Text = "Include the certification page."
        '
        'dtpDateOfReport
        '
        Me.dtpDateOfReport.Location = New System.Drawing.Point(111, 45)
        Me.dtpDateOfReport.Name = "dtpDateOfReport"
        Me.dtpDateOfReport.Size = New System.Drawing.Size(136, 20)
        Me.dtpDateOfReport.TabIndex = 3
        Me.dtpDateOfReport.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'lblDateOfReport
        '
        Me.lblDateOfReport.AutoSize = True
        Me.lblDateOfReport.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDateOfReport.Location = New System.Drawing.Point(19, 49)
        Me.lblDateOfReport.Name = "lblDateOfReport"
        Me.lblDateOfReport.Size = New System.Drawing.Size(80, 13)
        Me.lblDateOfReport.TabIndex = 2
        Me.lblDateOfReport.Text = "Date of Report:"
        '
        'chkFinal
        '
        Me.chkFinal.AutoSize = True
        Me.chkFinal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFinal.Location = New System.Drawing.Point(163, 133)
        Me.chkFinal.Name = "chkFinal"
        Me.chkFinal.Size = New System.Drawing.Size(140, 18)
        Me.chkFinal.TabIndex = 10
        Me.chkFinal.Text = "Final payroll for project."
        '
        'txtNumber
        '
        Me.txtNumber.Location = New System.Drawing.Point(111, 129)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(44, 20)
        Me.txtNumber.TabIndex = 9
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(111, 17)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.ReadOnly = True
        Me.txtTitle.Size = New System.Drawing.Size(272, 20)
        Me.txtTitle.TabIndex = 1
        Me.txtTitle.TabStop = False
        '
        'lblNumber
        '
        Me.lblNumber.AutoSize = True
        Me.lblNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNumber.Location = New System.Drawing.Point(19, 133)
        Me.lblNumber.Name = "lblNumber"
        Me.lblNumber.Size = New System.Drawing.Size(81, 13)
        Me.lblNumber.TabIndex = 8
        Me.lblNumber.Text = "Payroll Number:"
        '
        'dtpWeekEnding
        '
        Me.dtpWeekEnding.Location = New System.Drawing.Point(111, 101)
        Me.dtpWeekEnding.Name = "dtpWeekEnding"
        Me.dtpWeekEnding.Size = New System.Drawing.Size(136, 20)
        Me.dtpWeekEnding.TabIndex = 7
        Me.dtpWeekEnding.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        '
        'lblWeek
        '
        Me.lblWeek.AutoSize = True
        Me.lblWeek.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblWeek.Location = New System.Drawing.Point(19, 105)
        Me.lblWeek.Name = "lblWeek"
        Me.lblWeek.Size = New System.Drawing.Size(93, 13)
        Me.lblWeek.TabIndex = 6
        Me.lblWeek.Text = "For Week Ending:"
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitle.Location = New System.Drawing.Point(19, 21)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(43, 13)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Project:"
        '
        'cboPayDate
        '
        Me.cboPayDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPayDate.Location = New System.Drawing.Point(111, 73)
        Me.cboPayDate.Name = "cboPayDate"
        Me.cboPayDate.Size = New System.Drawing.Size(136, 21)
        Me.cboPayDate.TabIndex = 5
        '
        'lblPayDate
        '
        Me.lblPayDate.AutoSize = True
        Me.lblPayDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPayDate.Location = New System.Drawing.Point(19, 77)
        Me.lblPayDate.Name = "lblPayDate"
        Me.lblPayDate.Size = New System.Drawing.Size(54, 13)
        Me.lblPayDate.TabIndex = 4
        Me.lblPayDate.Text = "Pay Date:"
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(403, 77)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 14
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(403, 47)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(403, 15)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 12
        Me.btnOK.Text = "OK"
        '
        'CertifiedPayrollForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(520, 431)
        Me.Controls.Add(Me.grpCertify)
        Me.Controls.Add(Me.dtpDateOfReport)
        Me.Controls.Add(Me.lblDateOfReport)
        Me.Controls.Add(Me.chkFinal)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.lblNumber)
        Me.Controls.Add(Me.dtpWeekEnding)
        Me.Controls.Add(Me.lblWeek)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.cboPayDate)
        Me.Controls.Add(Me.lblPayDate)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxTM_Certified_Leadin"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " Certified Payroll Report"
        Me.grpCertify.ResumeLayout(False)
        Me.grpCertify.PerformLayout()
        Me.pnl.ResumeLayout(False)
        Me.grpSignatory.ResumeLayout(False)
        Me.grpSignatory.PerformLayout()
        Me.grpFringe.ResumeLayout(False)
        Me.grpFringe.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grpCertify As System.Windows.Forms.GroupBox
    Friend WithEvents pnl As System.Windows.Forms.Panel
    Friend WithEvents grpSignatory As System.Windows.Forms.GroupBox
    Friend WithEvents txtSignatoryTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblSignTitle As System.Windows.Forms.Label
    Friend WithEvents txtSignatoryName As System.Windows.Forms.TextBox
    Friend WithEvents lblSignName As System.Windows.Forms.Label
    Friend WithEvents grpFringe As System.Windows.Forms.GroupBox
    Friend WithEvents chkFringeCash As System.Windows.Forms.CheckBox
    Friend WithEvents chkFringeProgram As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeCertification As System.Windows.Forms.CheckBox
    Friend WithEvents dtpDateOfReport As RenbeTix.Controls.DatePicker
    Friend WithEvents lblDateOfReport As System.Windows.Forms.Label
    Friend WithEvents chkFinal As System.Windows.Forms.CheckBox
    Friend WithEvents txtNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblNumber As System.Windows.Forms.Label
    Friend WithEvents dtpWeekEnding As RenbeTix.Controls.DatePicker
    Friend WithEvents lblWeek As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents cboPayDate As System.Windows.Forms.ComboBox
    Friend WithEvents lblPayDate As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
End Class
End Namespace
