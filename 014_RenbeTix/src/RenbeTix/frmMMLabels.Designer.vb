Namespace RenbeTix
Partial Class frmMMLabels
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
	Friend WithEvents btnDisplay As System.Windows.Forms.Button
	Friend WithEvents btnStart As System.Windows.Forms.Button
	Friend WithEvents btnHelp As System.Windows.Forms.Button
	Friend WithEvents btnClose As System.Windows.Forms.Button
	Friend WithEvents rdoIndividual As System.Windows.Forms.RadioButton
	Friend WithEvents lblInventory As System.Windows.Forms.Label
	Friend WithEvents txtInventory As System.Windows.Forms.TextBox
	Friend WithEvents nudIndividual As System.Windows.Forms.NumericUpDown
	Friend WithEvents lblIndividual As System.Windows.Forms.Label
	Friend WithEvents rdoMulti As System.Windows.Forms.RadioButton
	Friend WithEvents lblMulti As System.Windows.Forms.Label
	Friend WithEvents nudMulti As System.Windows.Forms.NumericUpDown
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.btnDisplay = New System.Windows.Forms.Button
		Me.btnStart = New System.Windows.Forms.Button
		Me.btnHelp = New System.Windows.Forms.Button
		Me.btnClose = New System.Windows.Forms.Button
		Me.nudIndividual = New System.Windows.Forms.NumericUpDown
		Me.lblIndividual = New System.Windows.Forms.Label
		Me.rdoIndividual = New System.Windows.Forms.RadioButton
		Me.rdoMulti = New System.Windows.Forms.RadioButton
		Me.lblMulti = New System.Windows.Forms.Label
		Me.nudMulti = New System.Windows.Forms.NumericUpDown
		Me.lblInventory = New System.Windows.Forms.Label
		Me.txtInventory = New System.Windows.Forms.TextBox
		CType(Me.nudIndividual, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.nudMulti, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'btnDisplay
		'
		Me.btnDisplay.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnDisplay.Location = New System.Drawing.Point(272, 16)
		Me.btnDisplay.Name = "btnDisplay"
		Me.btnDisplay.Size = New System.Drawing.Size(96, 24)
		Me.btnDisplay.TabIndex = 12
		Me.btnDisplay.Text = "Display"
		'
		'btnStart
		'
		Me.btnStart.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnStart.Location = New System.Drawing.Point(272, 46)
		Me.btnStart.Name = "btnStart"
		Me.btnStart.Size = New System.Drawing.Size(96, 24)
		Me.btnStart.TabIndex = 14
		Me.btnStart.Text = "Starting Position..."
		'
		'btnHelp
		'
		Me.btnHelp.CausesValidation = False
		Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnHelp.Location = New System.Drawing.Point(272, 126)
		Me.btnHelp.Name = "btnHelp"
		Me.btnHelp.Size = New System.Drawing.Size(96, 24)
		Me.btnHelp.TabIndex = 16
		Me.btnHelp.Text = "Help"
		'
		'btnClose
		'
		Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnClose.Location = New System.Drawing.Point(272, 94)
		Me.btnClose.Name = "btnClose"
		Me.btnClose.Size = New System.Drawing.Size(96, 24)
		Me.btnClose.TabIndex = 15
		Me.btnClose.Text = "Close"
		'
		'nudIndividual
		'
		Me.nudIndividual.Enabled = False
		Me.nudIndividual.Location = New System.Drawing.Point(132, 40)
		Me.nudIndividual.Name = "nudIndividual"
		Me.nudIndividual.Size = New System.Drawing.Size(56, 20)
		Me.nudIndividual.TabIndex = 2
		Me.nudIndividual.Value = New Decimal(New Integer() {1, 0, 0, 0})
		'
		'lblIndividual
		'
		Me.lblIndividual.Enabled = False
		Me.lblIndividual.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblIndividual.Location = New System.Drawing.Point(40, 44)
		Me.lblIndividual.Name = "lblIndividual"
		Me.lblIndividual.Size = New System.Drawing.Size(88, 16)
		Me.lblIndividual.TabIndex = 1
		Me.lblIndividual.Text = "Number of Labels:"
		'
		'rdoIndividual
		'
		Me.rdoIndividual.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.rdoIndividual.Location = New System.Drawing.Point(20, 20)
		Me.rdoIndividual.Name = "rdoIndividual"
		Me.rdoIndividual.Size = New System.Drawing.Size(236, 16)
		Me.rdoIndividual.TabIndex = 0
		Me.rdoIndividual.Text = "Print individual labels for unrelated disks."
		'
		'rdoMulti
		'
		Me.rdoMulti.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.rdoMulti.Location = New System.Drawing.Point(20, 80)
		Me.rdoMulti.Name = "rdoMulti"
		Me.rdoMulti.Size = New System.Drawing.Size(236, 16)
		Me.rdoMulti.TabIndex = 3
		Me.rdoMulti.Text = "Print a series of labels for a multi-volume file."
		'
		'lblMulti
		'
		Me.lblMulti.Enabled = False
		Me.lblMulti.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblMulti.Location = New System.Drawing.Point(40, 104)
		Me.lblMulti.Name = "lblMulti"
		Me.lblMulti.Size = New System.Drawing.Size(88, 16)
		Me.lblMulti.TabIndex = 4
		Me.lblMulti.Text = "Number of Labels:"
		'
		'nudMulti
		'
		Me.nudMulti.Enabled = False
		Me.nudMulti.Location = New System.Drawing.Point(132, 100)
		Me.nudMulti.Name = "nudMulti"
		Me.nudMulti.Size = New System.Drawing.Size(56, 20)
		Me.nudMulti.TabIndex = 5
		Me.nudMulti.Value = New Decimal(New Integer() {1, 0, 0, 0})
		'
		'lblInventory
		'
		Me.lblInventory.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblInventory.Location = New System.Drawing.Point(20, 148)
		Me.lblInventory.Name = "lblInventory"
		Me.lblInventory.Size = New System.Drawing.Size(108, 16)
		Me.lblInventory.TabIndex = 6
		Me.lblInventory.Text = "Inventory Number:"
		'
		'txtInventory
		'
		Me.txtInventory.Location = New System.Drawing.Point(132, 144)
		Me.txtInventory.MaxLength = 250
		Me.txtInventory.Name = "txtInventory"
		Me.txtInventory.Size = New System.Drawing.Size(56, 20)
		Me.txtInventory.TabIndex = 7
		'
		'frmMMLabels
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.CancelButton = Me.btnClose
		Me.ClientSize = New System.Drawing.Size(390, 193)
		Me.Controls.Add(Me.txtInventory)
		Me.Controls.Add(Me.lblInventory)
		Me.Controls.Add(Me.lblMulti)
		Me.Controls.Add(Me.nudMulti)
		Me.Controls.Add(Me.rdoMulti)
		Me.Controls.Add(Me.rdoIndividual)
		Me.Controls.Add(Me.lblIndividual)
		Me.Controls.Add(Me.nudIndividual)
		Me.Controls.Add(Me.btnHelp)
		Me.Controls.Add(Me.btnClose)
		Me.Controls.Add(Me.btnStart)
		Me.Controls.Add(Me.btnDisplay)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Name = "frmMMLabels"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = " Mag-Media Labels"
		CType(Me.nudIndividual, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.nudMulti, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

End Class

End Namespace
