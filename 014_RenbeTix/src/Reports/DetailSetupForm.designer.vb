Namespace Reports
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class DetailSetupForm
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
		Me.chkAmount = New System.Windows.Forms.CheckBox()
		Me.chkSales = New System.Windows.Forms.CheckBox()
		Me.chkPieces = New System.Windows.Forms.CheckBox()
		Me.chkJ3 = New System.Windows.Forms.CheckBox()
		Me.chkJ2 = New System.Windows.Forms.CheckBox()
		Me.chkJ1 = New System.Windows.Forms.CheckBox()
		Me.chkDp = New System.Windows.Forms.CheckBox()
		Me.chkRate = New System.Windows.Forms.CheckBox()
		Me.chkIncome = New System.Windows.Forms.CheckBox()
		Me.chkHours = New System.Windows.Forms.CheckBox()
		Me.chkPunchOut = New System.Windows.Forms.CheckBox()
		Me.chkPunchIn = New System.Windows.Forms.CheckBox()
		Me.chkStatus = New System.Windows.Forms.CheckBox()
		Me.chkMode = New System.Windows.Forms.CheckBox()
		Me.btnCancel = New System.Windows.Forms.Button()
		Me.btnOK = New System.Windows.Forms.Button()
		Me.SuspendLayout()
		'
		'chkAmount
		'
		Me.chkAmount.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkAmount.Location = New System.Drawing.Point(190, 134)
		Me.chkAmount.Name = "chkAmount"
		Me.chkAmount.Size = New System.Drawing.Size(156, 16)
		Me.chkAmount.TabIndex = 13
		Me.chkAmount.Text = "Include amount."
		'
		'chkSales
		'
		Me.chkSales.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkSales.Location = New System.Drawing.Point(190, 94)
		Me.chkSales.Name = "chkSales"
		Me.chkSales.Size = New System.Drawing.Size(156, 16)
		Me.chkSales.TabIndex = 11
		Me.chkSales.Text = "Include sales."
		'
		'chkPieces
		'
		Me.chkPieces.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkPieces.Location = New System.Drawing.Point(190, 74)
		Me.chkPieces.Name = "chkPieces"
		Me.chkPieces.Size = New System.Drawing.Size(156, 16)
		Me.chkPieces.TabIndex = 10
		Me.chkPieces.Text = "Include pieces."
		'
		'chkJ3
		'
		Me.chkJ3.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkJ3.Location = New System.Drawing.Point(14, 114)
		Me.chkJ3.Name = "chkJ3"
		Me.chkJ3.Size = New System.Drawing.Size(156, 16)
		Me.chkJ3.TabIndex = 5
		Me.chkJ3.Text = "Include job category."
		'
		'chkJ2
		'
		Me.chkJ2.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkJ2.Location = New System.Drawing.Point(14, 94)
		Me.chkJ2.Name = "chkJ2"
		Me.chkJ2.Size = New System.Drawing.Size(156, 16)
		Me.chkJ2.TabIndex = 4
		Me.chkJ2.Text = "Include job class."
		'
		'chkJ1
		'
		Me.chkJ1.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkJ1.Location = New System.Drawing.Point(14, 74)
		Me.chkJ1.Name = "chkJ1"
		Me.chkJ1.Size = New System.Drawing.Size(156, 16)
		Me.chkJ1.TabIndex = 3
		Me.chkJ1.Text = "Include job code."
		'
		'chkDp
		'
		Me.chkDp.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkDp.Location = New System.Drawing.Point(14, 54)
		Me.chkDp.Name = "chkDp"
		Me.chkDp.Size = New System.Drawing.Size(156, 16)
		Me.chkDp.TabIndex = 2
		Me.chkDp.Text = "Include department."
		'
		'chkRate
		'
		Me.chkRate.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkRate.Location = New System.Drawing.Point(190, 114)
		Me.chkRate.Name = "chkRate"
		Me.chkRate.Size = New System.Drawing.Size(156, 16)
		Me.chkRate.TabIndex = 12
		Me.chkRate.Text = "Include rate."
		'
		'chkIncome
		'
		Me.chkIncome.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkIncome.Location = New System.Drawing.Point(14, 134)
		Me.chkIncome.Name = "chkIncome"
		Me.chkIncome.Size = New System.Drawing.Size(156, 16)
		Me.chkIncome.TabIndex = 6
		Me.chkIncome.Text = "Include income type."
		'
		'chkHours
		'
		Me.chkHours.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkHours.Location = New System.Drawing.Point(190, 54)
		Me.chkHours.Name = "chkHours"
		Me.chkHours.Size = New System.Drawing.Size(156, 16)
		Me.chkHours.TabIndex = 9
		Me.chkHours.Text = "Include hours."
		'
		'chkPunchOut
		'
		Me.chkPunchOut.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkPunchOut.Location = New System.Drawing.Point(190, 34)
		Me.chkPunchOut.Name = "chkPunchOut"
		Me.chkPunchOut.Size = New System.Drawing.Size(156, 16)
		Me.chkPunchOut.TabIndex = 8
		Me.chkPunchOut.Text = "Include punch-out time."
		'
		'chkPunchIn
		'
		Me.chkPunchIn.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkPunchIn.Location = New System.Drawing.Point(190, 14)
		Me.chkPunchIn.Name = "chkPunchIn"
		Me.chkPunchIn.Size = New System.Drawing.Size(156, 16)
		Me.chkPunchIn.TabIndex = 7
		Me.chkPunchIn.Text = "Include punch-in time."
		'
		'chkStatus
		'
		Me.chkStatus.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkStatus.Location = New System.Drawing.Point(14, 34)
		Me.chkStatus.Name = "chkStatus"
		Me.chkStatus.Size = New System.Drawing.Size(156, 16)
		Me.chkStatus.TabIndex = 1
		Me.chkStatus.Text = "Include record status."
		'
		'chkMode
		'
		Me.chkMode.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkMode.Location = New System.Drawing.Point(14, 14)
		Me.chkMode.Name = "chkMode"
		Me.chkMode.Size = New System.Drawing.Size(156, 16)
		Me.chkMode.TabIndex = 0
		Me.chkMode.Text = "Include data entry mode."
		'
		'btnCancel
		'
		Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnCancel.Location = New System.Drawing.Point(250, 174)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(96, 24)
		Me.btnCancel.TabIndex = 15
		Me.btnCancel.Text = "Cancel"
		'
		'btnOK
		'
		Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnOK.Location = New System.Drawing.Point(146, 174)
		Me.btnOK.Name = "btnOK"
		Me.btnOK.Size = New System.Drawing.Size(96, 24)
		Me.btnOK.TabIndex = 14
		Me.btnOK.Text = "OK"
		'
		'frmRxTM_Detail_Setup
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(360, 213)
		Me.Controls.Add(Me.chkAmount)
		Me.Controls.Add(Me.chkSales)
		Me.Controls.Add(Me.chkPieces)
		Me.Controls.Add(Me.chkJ3)
		Me.Controls.Add(Me.chkJ2)
		Me.Controls.Add(Me.chkJ1)
		Me.Controls.Add(Me.chkDp)
		Me.Controls.Add(Me.chkRate)
		Me.Controls.Add(Me.chkIncome)
		Me.Controls.Add(Me.chkHours)
		Me.Controls.Add(Me.chkPunchOut)
		Me.Controls.Add(Me.chkPunchIn)
		Me.Controls.Add(Me.chkStatus)
		Me.Controls.Add(Me.chkMode)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.btnOK)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Name = "frmRxTM_Detail_Setup"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.ResumeLayout(False)

	End Sub
    Friend WithEvents chkAmount As System.Windows.Forms.CheckBox
    Friend WithEvents chkSales As System.Windows.Forms.CheckBox
    Friend WithEvents chkPieces As System.Windows.Forms.CheckBox
    Friend WithEvents chkJ3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkJ2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkJ1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDp As System.Windows.Forms.CheckBox
    Friend WithEvents chkRate As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncome As System.Windows.Forms.CheckBox
    Friend WithEvents chkHours As System.Windows.Forms.CheckBox
    Friend WithEvents chkPunchOut As System.Windows.Forms.CheckBox
    Friend WithEvents chkPunchIn As System.Windows.Forms.CheckBox
    Friend WithEvents chkStatus As System.Windows.Forms.CheckBox
    Friend WithEvents chkMode As System.Windows.Forms.CheckBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
End Class
End Namespace
