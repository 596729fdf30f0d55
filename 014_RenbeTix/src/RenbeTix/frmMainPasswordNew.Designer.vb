Namespace RenbeTix
Partial Class frmMainPasswordNew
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
	Friend WithEvents txtVerify As System.Windows.Forms.TextBox
	Friend WithEvents txtPassword As System.Windows.Forms.TextBox
	Friend WithEvents lblVerify As System.Windows.Forms.Label
	Friend WithEvents lblPassword As System.Windows.Forms.Label
	Friend WithEvents lblHeading As System.Windows.Forms.Label

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.btnCancel = New System.Windows.Forms.Button
		Me.btnOK = New System.Windows.Forms.Button
		Me.txtVerify = New System.Windows.Forms.TextBox
		Me.txtPassword = New System.Windows.Forms.TextBox
		Me.lblVerify = New System.Windows.Forms.Label
		Me.lblPassword = New System.Windows.Forms.Label
		Me.lblHeading = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'btnCancel
		'
		Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnCancel.Location = New System.Drawing.Point(176, 140)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(96, 24)
		Me.btnCancel.TabIndex = 6
		Me.btnCancel.Text = "Cancel"
		'
		'btnOK
		'
		Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnOK.Location = New System.Drawing.Point(72, 140)
		Me.btnOK.Name = "btnOK"
		Me.btnOK.Size = New System.Drawing.Size(96, 24)
		Me.btnOK.TabIndex = 5
		Me.btnOK.Text = "OK"
		'
		'txtVerify
		'
		Me.txtVerify.Location = New System.Drawing.Point(148, 100)
		Me.txtVerify.MaxLength = 16
		Me.txtVerify.Name = "txtVerify"
		Me.txtVerify.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
		Me.txtVerify.Size = New System.Drawing.Size(152, 20)
		Me.txtVerify.TabIndex = 4
		'
		'txtPassword
		'
		Me.txtPassword.Location = New System.Drawing.Point(148, 72)
		Me.txtPassword.MaxLength = 16
		Me.txtPassword.Name = "txtPassword"
		Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
		Me.txtPassword.Size = New System.Drawing.Size(152, 20)
		Me.txtPassword.TabIndex = 2
		'
		'lblVerify
		'
		Me.lblVerify.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblVerify.Location = New System.Drawing.Point(24, 104)
		Me.lblVerify.Name = "lblVerify"
		Me.lblVerify.Size = New System.Drawing.Size(108, 16)
		Me.lblVerify.TabIndex = 3
		Me.lblVerify.Text = "Verify Password:"
		'
		'lblPassword
		'
		Me.lblPassword.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblPassword.Location = New System.Drawing.Point(24, 76)
		Me.lblPassword.Name = "lblPassword"
		Me.lblPassword.Size = New System.Drawing.Size(108, 16)
		Me.lblPassword.TabIndex = 1
		Me.lblPassword.Text = "New Password:"
		'
		'lblHeading
		'
		Me.lblHeading.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblHeading.Location = New System.Drawing.Point(24, 20)
		Me.lblHeading.Name = "lblHeading"
		Me.lblHeading.Size = New System.Drawing.Size(276, 44)
		Me.lblHeading.TabIndex = 0
		'
		'frmMainPasswordNew
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.CancelButton = Me.btnCancel
		Me.ClientSize = New System.Drawing.Size(326, 188)
		Me.ControlBox = False
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.btnOK)
		Me.Controls.Add(Me.txtVerify)
		Me.Controls.Add(Me.txtPassword)
		Me.Controls.Add(Me.lblVerify)
		Me.Controls.Add(Me.lblPassword)
		Me.Controls.Add(Me.lblHeading)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Name = "frmMainPasswordNew"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = " New Password"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region

End Class
End Namespace
