Namespace RenbeTix
Partial Class frmPmtDelete
	Inherits System.Windows.Forms.Form

	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If

		MyBase.Dispose(disposing)
	End Sub

	Private components As System.ComponentModel.IContainer

	Friend WithEvents lblVoidArrow As System.Windows.Forms.Label
	Friend WithEvents lblModifyArrow As System.Windows.Forms.Label
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents btnDelete As System.Windows.Forms.Button
	Friend WithEvents lblVoid As System.Windows.Forms.Label
	Friend WithEvents btnVoid As System.Windows.Forms.Button
	Friend WithEvents lblVerbiage As System.Windows.Forms.Label
	Friend WithEvents lblDelete As System.Windows.Forms.Label
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.lblVoidArrow = New System.Windows.Forms.Label
		Me.lblModifyArrow = New System.Windows.Forms.Label
		Me.btnCancel = New System.Windows.Forms.Button
		Me.lblDelete = New System.Windows.Forms.Label
		Me.btnDelete = New System.Windows.Forms.Button
		Me.lblVoid = New System.Windows.Forms.Label
		Me.btnVoid = New System.Windows.Forms.Button
		Me.lblVerbiage = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'lblVoidArrow
		'
		Me.lblVoidArrow.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblVoidArrow.Location = New System.Drawing.Point(256, 156)
		Me.lblVoidArrow.Name = "lblVoidArrow"
		Me.lblVoidArrow.Size = New System.Drawing.Size(20, 16)
		Me.lblVoidArrow.TabIndex = 26
		Me.lblVoidArrow.Text = "-->"
		'
		'lblModifyArrow
		'
		Me.lblModifyArrow.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblModifyArrow.Location = New System.Drawing.Point(256, 112)
		Me.lblModifyArrow.Name = "lblModifyArrow"
		Me.lblModifyArrow.Size = New System.Drawing.Size(20, 16)
		Me.lblModifyArrow.TabIndex = 25
		Me.lblModifyArrow.Text = "-->"
		'
		'btnCancel
		'
		Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnCancel.Location = New System.Drawing.Point(284, 24)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(96, 24)
		Me.btnCancel.TabIndex = 23
		Me.btnCancel.Text = "Cancel"
		'
		'lblDelete
		'
		Me.lblDelete.Location = New System.Drawing.Point(20, 152)
		Me.lblDelete.Name = "lblDelete"
		Me.lblDelete.Size = New System.Drawing.Size(228, 28)
		Me.lblDelete.TabIndex = 22
		'
		'btnDelete
		'
		Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnDelete.Location = New System.Drawing.Point(284, 152)
		Me.btnDelete.Name = "btnDelete"
		Me.btnDelete.Size = New System.Drawing.Size(96, 24)
		Me.btnDelete.TabIndex = 21
		Me.btnDelete.Text = "Delete"
		'
		'lblVoid
		'
		Me.lblVoid.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblVoid.Location = New System.Drawing.Point(20, 108)
		Me.lblVoid.Name = "lblVoid"
		Me.lblVoid.Size = New System.Drawing.Size(228, 28)
		Me.lblVoid.TabIndex = 20
		'
		'btnVoid
		'
		Me.btnVoid.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnVoid.Location = New System.Drawing.Point(284, 108)
		Me.btnVoid.Name = "btnVoid"
		Me.btnVoid.Size = New System.Drawing.Size(96, 24)
		Me.btnVoid.TabIndex = 19
		Me.btnVoid.Text = "Void"
		'
		'lblVerbiage
		'
		Me.lblVerbiage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblVerbiage.Location = New System.Drawing.Point(20, 24)
		Me.lblVerbiage.Name = "lblVerbiage"
		Me.lblVerbiage.Size = New System.Drawing.Size(228, 80)
		Me.lblVerbiage.TabIndex = 18
		'
		'frmPmtDelete
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6, 13)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(402, 212)
		Me.Controls.Add(Me.lblVoidArrow)
		Me.Controls.Add(Me.lblModifyArrow)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.lblDelete)
		Me.Controls.Add(Me.btnDelete)
		Me.Controls.Add(Me.lblVoid)
		Me.Controls.Add(Me.btnVoid)
		Me.Controls.Add(Me.lblVerbiage)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Name = "frmPmtDelete"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.ResumeLayout(False)

	End Sub

End Class
End Namespace
