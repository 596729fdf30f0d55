Namespace RenbeTix
Partial Class frmUserLogon
	Inherits System.Windows.Forms.Form

	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (Me.components Is Nothing) Then
				Me.components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

#Region " Windows Form Designer generated code "
	Private components As System.ComponentModel.IContainer
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents btnOK As System.Windows.Forms.Button
	Friend WithEvents lblUser As System.Windows.Forms.Label
	Friend WithEvents cboUser As System.Windows.Forms.ComboBox
	Friend WithEvents lblPassword As System.Windows.Forms.Label
	Friend WithEvents lblHeading As System.Windows.Forms.Label
	Friend WithEvents PasswordBox As System.Windows.Forms.TextBox

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.btnCancel = New System.Windows.Forms.Button
		Me.btnOK = New System.Windows.Forms.Button
		Me.lblUser = New System.Windows.Forms.Label
		Me.cboUser = New System.Windows.Forms.ComboBox
		Me.PasswordBox = New System.Windows.Forms.TextBox
		Me.lblPassword = New System.Windows.Forms.Label
		Me.lblHeading = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'btnCancel
		'
		Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnCancel.Location = New System.Drawing.Point(164, 124)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(96, 24)
		Me.btnCancel.TabIndex = 6
		Me.btnCancel.Text = "Cancel"
		'
		'btnOK
		'
		Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnOK.Location = New System.Drawing.Point(60, 124)
		Me.btnOK.Name = "btnOK"
		Me.btnOK.Size = New System.Drawing.Size(96, 24)
		Me.btnOK.TabIndex = 5
		Me.btnOK.Text = "OK"
		'
		'lblUser
		'
		Me.lblUser.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblUser.Location = New System.Drawing.Point(36, 60)
		Me.lblUser.Name = "lblUser"
		Me.lblUser.Size = New System.Drawing.Size(80, 16)
		Me.lblUser.TabIndex = 1
		Me.lblUser.Text = "User name:"
		'
		'cboUser
		'
		Me.cboUser.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboUser.Location = New System.Drawing.Point(120, 56)
		Me.cboUser.Name = "cboUser"
		Me.cboUser.Size = New System.Drawing.Size(152, 21)
		Me.cboUser.Sorted = True
		Me.cboUser.TabIndex = 2
		'
		'PasswordBox
		'
		Me.PasswordBox.Location = New System.Drawing.Point(120, 88)
		Me.PasswordBox.MaxLength = 16
		Me.PasswordBox.Name = "PasswordBox"
		Me.PasswordBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
		Me.PasswordBox.Size = New System.Drawing.Size(152, 20)
		Me.PasswordBox.TabIndex = 4
		'
		'lblPassword
		'
		Me.lblPassword.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblPassword.Location = New System.Drawing.Point(36, 92)
		Me.lblPassword.Name = "lblPassword"
		Me.lblPassword.Size = New System.Drawing.Size(80, 16)
		Me.lblPassword.TabIndex = 3
		Me.lblPassword.Text = "Password:"
		'
		'lblHeading
		'
		Me.lblHeading.Location = New System.Drawing.Point(20, 16)
		Me.lblHeading.Name = "lblHeading"
		Me.lblHeading.Size = New System.Drawing.Size(276, 32)
		Me.lblHeading.TabIndex = 0
		Me.lblHeading.Text = "Select your user name and enter your password."
		Me.lblHeading.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'frmUserLogon
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.CancelButton = Me.btnCancel
		Me.ClientSize = New System.Drawing.Size(318, 164)
		Me.ControlBox = False
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.btnOK)
		Me.Controls.Add(Me.PasswordBox)
		Me.Controls.Add(Me.lblPassword)
		Me.Controls.Add(Me.cboUser)
		Me.Controls.Add(Me.lblUser)
		Me.Controls.Add(Me.lblHeading)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Name = "frmUserLogon"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = " Log On"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region

End Class
End Namespace
