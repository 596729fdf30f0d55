Namespace RenbeTix
Partial Public Class frmEmEdMod
	Inherits System.Windows.Forms.Form

	Friend WithEvents txtEmployee As System.Windows.Forms.TextBox
	Friend WithEvents lblEmployee As System.Windows.Forms.Label
	Friend WithEvents lblCourse As System.Windows.Forms.Label
	Friend WithEvents lblStart As System.Windows.Forms.Label
	Friend WithEvents dtpStart As RenbeTix.Controls.DatePicker
	Friend WithEvents lblComplete As System.Windows.Forms.Label
	Friend WithEvents lblExpire As System.Windows.Forms.Label
	Friend WithEvents chkStopPay As System.Windows.Forms.CheckBox
	Friend WithEvents btnOK As System.Windows.Forms.Button
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents btnHelp As System.Windows.Forms.Button
	Friend WithEvents dtpComplete As RenbeTix.Controls.DatePicker
	Friend WithEvents chkExpire As System.Windows.Forms.CheckBox
	Friend WithEvents dtpExpire As RenbeTix.Controls.DatePicker
	Friend WithEvents lblStopPay As System.Windows.Forms.Label
	Friend WithEvents cboCourse As System.Windows.Forms.ComboBox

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
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.txtEmployee = New System.Windows.Forms.TextBox
		Me.lblEmployee = New System.Windows.Forms.Label
		Me.lblCourse = New System.Windows.Forms.Label
		Me.lblStart = New System.Windows.Forms.Label
		Me.dtpStart = New RenbeTix.Controls.DatePicker
		Me.dtpComplete = New RenbeTix.Controls.DatePicker
		Me.lblComplete = New System.Windows.Forms.Label
		Me.chkExpire = New System.Windows.Forms.CheckBox
		Me.dtpExpire = New RenbeTix.Controls.DatePicker
		Me.lblExpire = New System.Windows.Forms.Label
		Me.chkStopPay = New System.Windows.Forms.CheckBox
		Me.btnOK = New System.Windows.Forms.Button
		Me.btnCancel = New System.Windows.Forms.Button
		Me.btnHelp = New System.Windows.Forms.Button
		Me.lblStopPay = New System.Windows.Forms.Label
		Me.cboCourse = New System.Windows.Forms.ComboBox
		Me.SuspendLayout()
		'
		'txtEmployee
		'
		Me.txtEmployee.Location = New System.Drawing.Point(124, 20)
		Me.txtEmployee.Name = "txtEmployee"
		Me.txtEmployee.ReadOnly = True
		Me.txtEmployee.Size = New System.Drawing.Size(224, 20)
		Me.txtEmployee.TabIndex = 1
		Me.txtEmployee.TabStop = False
		'
		'lblEmployee
		'
		Me.lblEmployee.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblEmployee.Location = New System.Drawing.Point(28, 24)
		Me.lblEmployee.Name = "lblEmployee"
		Me.lblEmployee.Size = New System.Drawing.Size(76, 16)
		Me.lblEmployee.TabIndex = 0
		Me.lblEmployee.Text = "Employee:"
		'
		'lblCourse
		'
		Me.lblCourse.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblCourse.Location = New System.Drawing.Point(28, 56)
		Me.lblCourse.Name = "lblCourse"
		Me.lblCourse.Size = New System.Drawing.Size(76, 16)
		Me.lblCourse.TabIndex = 2
		Me.lblCourse.Text = "Course:"
		'
		'lblStart
		'
		Me.lblStart.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblStart.Location = New System.Drawing.Point(28, 88)
		Me.lblStart.Name = "lblStart"
		Me.lblStart.Size = New System.Drawing.Size(76, 16)
		Me.lblStart.TabIndex = 4
		Me.lblStart.Text = "Date Started:"
		'
		'dtpStart
		'
		Me.dtpStart.Location = New System.Drawing.Point(124, 84)
		Me.dtpStart.Name = "dtpStart"
		Me.dtpStart.Size = New System.Drawing.Size(116, 20)
		Me.dtpStart.TabIndex = 5
		Me.dtpStart.Value = New Date(CType(0, Long))
		'
		'dtpComplete
		'
		Me.dtpComplete.Location = New System.Drawing.Point(124, 116)
		Me.dtpComplete.Name = "dtpComplete"
		Me.dtpComplete.Size = New System.Drawing.Size(116, 20)
		Me.dtpComplete.TabIndex = 7
		Me.dtpComplete.Value = New Date(CType(0, Long))
		'
		'lblComplete
		'
		Me.lblComplete.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblComplete.Location = New System.Drawing.Point(28, 120)
		Me.lblComplete.Name = "lblComplete"
		Me.lblComplete.Size = New System.Drawing.Size(92, 16)
		Me.lblComplete.TabIndex = 6
		Me.lblComplete.Text = "Date Completed:"
		'
		'chkExpire
		'
		Me.chkExpire.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkExpire.Location = New System.Drawing.Point(124, 148)
		Me.chkExpire.Name = "chkExpire"
		Me.chkExpire.Size = New System.Drawing.Size(204, 16)
		Me.chkExpire.TabIndex = 8
		Me.chkExpire.Text = "This course will expire."
		'
		'dtpExpire
		'
		Me.dtpExpire.Enabled = False
		Me.dtpExpire.Location = New System.Drawing.Point(236, 163)
		Me.dtpExpire.Name = "dtpExpire"
		Me.dtpExpire.Size = New System.Drawing.Size(112, 20)
		Me.dtpExpire.TabIndex = 10
		Me.dtpExpire.Value = New Date(CType(0, Long))
		'
		'lblExpire
		'
		Me.lblExpire.Enabled = False
		Me.lblExpire.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblExpire.Location = New System.Drawing.Point(144, 167)
		Me.lblExpire.Name = "lblExpire"
		Me.lblExpire.Size = New System.Drawing.Size(84, 16)
		Me.lblExpire.TabIndex = 9
		Me.lblExpire.Text = "Expiration Date:"
		'
		'chkStopPay
		'
		Me.chkStopPay.Enabled = False
		Me.chkStopPay.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkStopPay.Location = New System.Drawing.Point(144, 196)
		Me.chkStopPay.Name = "chkStopPay"
		Me.chkStopPay.Size = New System.Drawing.Size(228, 16)
		Me.chkStopPay.TabIndex = 11
		Me.chkStopPay.Text = "Show a warning when entering payroll data"
		'
		'btnOK
		'
		Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnOK.Location = New System.Drawing.Point(372, 20)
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
		Me.btnCancel.Location = New System.Drawing.Point(372, 52)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(96, 24)
		Me.btnCancel.TabIndex = 14
		Me.btnCancel.Text = "Cancel"
		'
		'btnHelp
		'
		Me.btnHelp.CausesValidation = False
		Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnHelp.Location = New System.Drawing.Point(372, 84)
		Me.btnHelp.Name = "btnHelp"
		Me.btnHelp.Size = New System.Drawing.Size(96, 24)
		Me.btnHelp.TabIndex = 15
		Me.btnHelp.Text = "Help"
		'
		'lblStopPay
		'
		Me.lblStopPay.Enabled = False
		Me.lblStopPay.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblStopPay.Location = New System.Drawing.Point(164, 212)
		Me.lblStopPay.Name = "lblStopPay"
		Me.lblStopPay.Size = New System.Drawing.Size(208, 16)
		Me.lblStopPay.TabIndex = 12
		Me.lblStopPay.Text = "if this course has expired."
		'
		'cboCourse
		'
		Me.cboCourse.Location = New System.Drawing.Point(124, 52)
		Me.cboCourse.MaxDropDownItems = 20
		Me.cboCourse.MaxLength = 30
		Me.cboCourse.Name = "cboCourse"
		Me.cboCourse.Size = New System.Drawing.Size(224, 21)
		Me.cboCourse.TabIndex = 3
		'
		'frmEmEdMod
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6, 13)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.CancelButton = Me.btnCancel
		Me.ClientSize = New System.Drawing.Size(490, 266)
		Me.Controls.Add(Me.cboCourse)
		Me.Controls.Add(Me.lblStopPay)
		Me.Controls.Add(Me.btnHelp)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.btnOK)
		Me.Controls.Add(Me.chkStopPay)
		Me.Controls.Add(Me.dtpExpire)
		Me.Controls.Add(Me.lblExpire)
		Me.Controls.Add(Me.chkExpire)
		Me.Controls.Add(Me.dtpComplete)
		Me.Controls.Add(Me.lblComplete)
		Me.Controls.Add(Me.dtpStart)
		Me.Controls.Add(Me.lblStart)
		Me.Controls.Add(Me.txtEmployee)
		Me.Controls.Add(Me.lblCourse)
		Me.Controls.Add(Me.lblEmployee)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Name = "frmEmEdMod"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = " Education / Training"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

End Class
End Namespace
