Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMM1099TransmitterAdv
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	Friend WithEvents btnHelp As System.Windows.Forms.Button
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents btnOK As System.Windows.Forms.Button
	Friend WithEvents chkIncludeAgent As System.Windows.Forms.CheckBox
	Friend WithEvents grpAgent As System.Windows.Forms.GroupBox
	Friend WithEvents lblName As System.Windows.Forms.Label
	Friend WithEvents txtName As System.Windows.Forms.TextBox
	Friend WithEvents lblAddress As System.Windows.Forms.Label
	Friend WithEvents txtAddress As System.Windows.Forms.TextBox
	Friend WithEvents lblCity As System.Windows.Forms.Label
	Friend WithEvents txtCity As System.Windows.Forms.TextBox
	Friend WithEvents lblState As System.Windows.Forms.Label
	Friend WithEvents usrState As RenbeTix.Controls.StatePicker
	Friend WithEvents lblPostalCode As System.Windows.Forms.Label
	Friend WithEvents txtPostalCode As System.Windows.Forms.TextBox

	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.btnHelp = New System.Windows.Forms.Button()
		Me.btnCancel = New System.Windows.Forms.Button()
		Me.btnOK = New System.Windows.Forms.Button()
		Me.chkIncludeAgent = New System.Windows.Forms.CheckBox()
		Me.grpAgent = New System.Windows.Forms.GroupBox()
		Me.lblName = New System.Windows.Forms.Label()
		Me.txtName = New System.Windows.Forms.TextBox()
		Me.lblAddress = New System.Windows.Forms.Label()
		Me.txtAddress = New System.Windows.Forms.TextBox()
		Me.lblCity = New System.Windows.Forms.Label()
		Me.txtCity = New System.Windows.Forms.TextBox()
		Me.lblState = New System.Windows.Forms.Label()
		Me.usrState = New RenbeTix.Controls.StatePicker()
		Me.lblPostalCode = New System.Windows.Forms.Label()
		Me.txtPostalCode = New System.Windows.Forms.TextBox()
		Me.grpAgent.SuspendLayout()
		Me.SuspendLayout()
		'
		'chkIncludeAgent
		'
		Me.chkIncludeAgent.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkIncludeAgent.Location = New System.Drawing.Point(20, 12)
		Me.chkIncludeAgent.Name = "chkIncludeAgent"
		Me.chkIncludeAgent.Size = New System.Drawing.Size(340, 20)
		Me.chkIncludeAgent.TabIndex = 0
		Me.chkIncludeAgent.Text = "Include the agent billed for this filing"
		'
		'grpAgent
		'
		Me.grpAgent.Controls.Add(Me.lblName)
		Me.grpAgent.Controls.Add(Me.txtName)
		Me.grpAgent.Controls.Add(Me.lblAddress)
		Me.grpAgent.Controls.Add(Me.txtAddress)
		Me.grpAgent.Controls.Add(Me.lblCity)
		Me.grpAgent.Controls.Add(Me.txtCity)
		Me.grpAgent.Controls.Add(Me.lblState)
		Me.grpAgent.Controls.Add(Me.usrState)
		Me.grpAgent.Controls.Add(Me.lblPostalCode)
		Me.grpAgent.Controls.Add(Me.txtPostalCode)
		Me.grpAgent.Enabled = False
		Me.grpAgent.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.grpAgent.Location = New System.Drawing.Point(12, 40)
		Me.grpAgent.Name = "grpAgent"
		Me.grpAgent.Size = New System.Drawing.Size(356, 152)
		Me.grpAgent.TabIndex = 1
		Me.grpAgent.TabStop = False
		Me.grpAgent.Text = "Agent"
		'
		'lblName
		'
		Me.lblName.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblName.Location = New System.Drawing.Point(12, 28)
		Me.lblName.Name = "lblName"
		Me.lblName.Size = New System.Drawing.Size(100, 16)
		Me.lblName.TabIndex = 0
		Me.lblName.Text = "Agent Name:"
		'
		'txtName
		'
		Me.txtName.Location = New System.Drawing.Point(116, 24)
		Me.txtName.Name = "txtName"
		Me.txtName.Size = New System.Drawing.Size(220, 20)
		Me.txtName.TabIndex = 1
		'
		'lblAddress
		'
		Me.lblAddress.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblAddress.Location = New System.Drawing.Point(12, 52)
		Me.lblAddress.Name = "lblAddress"
		Me.lblAddress.Size = New System.Drawing.Size(100, 16)
		Me.lblAddress.TabIndex = 2
		Me.lblAddress.Text = "Agent Address:"
		'
		'txtAddress
		'
		Me.txtAddress.Location = New System.Drawing.Point(116, 48)
		Me.txtAddress.Name = "txtAddress"
		Me.txtAddress.Size = New System.Drawing.Size(220, 20)
		Me.txtAddress.TabIndex = 3
		'
		'lblCity
		'
		Me.lblCity.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblCity.Location = New System.Drawing.Point(12, 76)
		Me.lblCity.Name = "lblCity"
		Me.lblCity.Size = New System.Drawing.Size(100, 16)
		Me.lblCity.TabIndex = 4
		Me.lblCity.Text = "Agent City:"
		'
		'txtCity
		'
		Me.txtCity.Location = New System.Drawing.Point(116, 72)
		Me.txtCity.Name = "txtCity"
		Me.txtCity.Size = New System.Drawing.Size(220, 20)
		Me.txtCity.TabIndex = 5
		'
		'lblState
		'
		Me.lblState.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblState.Location = New System.Drawing.Point(12, 100)
		Me.lblState.Name = "lblState"
		Me.lblState.Size = New System.Drawing.Size(100, 16)
		Me.lblState.TabIndex = 6
		Me.lblState.Text = "Agent State:"
		'
		'usrState
		'
		Me.usrState.Location = New System.Drawing.Point(116, 96)
		Me.usrState.Name = "usrState"
		Me.usrState.Size = New System.Drawing.Size(56, 24)
		Me.usrState.Style = RenbeTix.Support.cEnum.StateSet.State_StateNames
		Me.usrState.TabIndex = 7
		'
		'lblPostalCode
		'
		Me.lblPostalCode.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblPostalCode.Location = New System.Drawing.Point(12, 124)
		Me.lblPostalCode.Name = "lblPostalCode"
		Me.lblPostalCode.Size = New System.Drawing.Size(100, 16)
		Me.lblPostalCode.TabIndex = 8
		Me.lblPostalCode.Text = "Agent Postal Code:"
		'
		'txtPostalCode
		'
		Me.txtPostalCode.Location = New System.Drawing.Point(116, 120)
		Me.txtPostalCode.Name = "txtPostalCode"
		Me.txtPostalCode.Size = New System.Drawing.Size(100, 20)
		Me.txtPostalCode.TabIndex = 9
		'
		'btnOK
		'
		Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnOK.Location = New System.Drawing.Point(100, 204)
		Me.btnOK.Name = "btnOK"
		Me.btnOK.Size = New System.Drawing.Size(84, 24)
		Me.btnOK.TabIndex = 2
		Me.btnOK.Text = "OK"
		'
		'btnCancel
		'
		Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnCancel.Location = New System.Drawing.Point(192, 204)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(84, 24)
		Me.btnCancel.TabIndex = 3
		Me.btnCancel.Text = "Cancel"
		'
		'btnHelp
		'
		Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnHelp.Location = New System.Drawing.Point(284, 204)
		Me.btnHelp.Name = "btnHelp"
		Me.btnHelp.Size = New System.Drawing.Size(84, 24)
		Me.btnHelp.TabIndex = 4
		Me.btnHelp.Text = "Help"
		'
		'frmMM1099TransmitterAdv
		'
		Me.AcceptButton = Me.btnOK
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.CancelButton = Me.btnCancel
		Me.ClientSize = New System.Drawing.Size(380, 240)
		Me.Controls.Add(Me.chkIncludeAgent)
		Me.Controls.Add(Me.grpAgent)
		Me.Controls.Add(Me.btnOK)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.btnHelp)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmMM1099TransmitterAdv"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "1099 Transmitter - Advanced"
		Me.grpAgent.ResumeLayout(False)
		Me.grpAgent.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
End Class
End Namespace
