Namespace RenbeTix
Partial Class frmMainPassword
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
	Friend WithEvents lblPassword As System.Windows.Forms.Label
	Friend WithEvents lblHeading As System.Windows.Forms.Label
	Friend WithEvents PasswordBox As System.Windows.Forms.TextBox

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.btnCancel = New System.Windows.Forms.Button
		Me.btnOK = New System.Windows.Forms.Button
		Me.PasswordBox = New System.Windows.Forms.TextBox
		Me.lblPassword = New System.Windows.Forms.Label
		Me.lblHeading = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'btnCancel
		'
		Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnCancel.Location = New System.Drawing.Point(164, 96)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(96, 24)
		Me.btnCancel.TabIndex = 13
		Me.btnCancel.Text = "Cancel"
		'
		'btnOK
		'
		Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnOK.Location = New System.Drawing.Point(60, 96)
		Me.btnOK.Name = "btnOK"
		Me.btnOK.Size = New System.Drawing.Size(96, 24)
		Me.btnOK.TabIndex = 12
		Me.btnOK.Text = "OK"
		'
		'PasswordBox
		'
		Me.PasswordBox.Location = New System.Drawing.Point(120, 60)
		Me.PasswordBox.MaxLength = 16
		Me.PasswordBox.Name = "PasswordBox"
		Me.PasswordBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
		Me.PasswordBox.Size = New System.Drawing.Size(152, 20)
		Me.PasswordBox.TabIndex = 11
		'
		'lblPassword
		'
		Me.lblPassword.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblPassword.Location = New System.Drawing.Point(52, 64)
		Me.lblPassword.Name = "lblPassword"
		Me.lblPassword.Size = New System.Drawing.Size(64, 16)
		Me.lblPassword.TabIndex = 10
		Me.lblPassword.Text = "Password:"
		'
		'lblHeading
		'
		Me.lblHeading.Location = New System.Drawing.Point(20, 16)
		Me.lblHeading.Name = "lblHeading"
		Me.lblHeading.Size = New System.Drawing.Size(276, 36)
		Me.lblHeading.TabIndex = 9
		Me.lblHeading.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'frmMainPassword
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.CancelButton = Me.btnCancel
		Me.ClientSize = New System.Drawing.Size(318, 136)
		Me.ControlBox = False
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.btnOK)
		Me.Controls.Add(Me.PasswordBox)
		Me.Controls.Add(Me.lblPassword)
		Me.Controls.Add(Me.lblHeading)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Name = "frmMainPassword"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = " Password"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region

End Class
End Namespace
