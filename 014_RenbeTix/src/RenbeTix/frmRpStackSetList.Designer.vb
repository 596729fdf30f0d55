Namespace RenbeTix
	<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
	Partial Class frmRpStackSetList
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

		Friend WithEvents lblStacks As System.Windows.Forms.Label
		Friend WithEvents lst As System.Windows.Forms.ListBox
		Friend WithEvents btnOK As System.Windows.Forms.Button
		Friend WithEvents btnCancel As System.Windows.Forms.Button
		Friend WithEvents btnHelp As System.Windows.Forms.Button
		<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
			Me.lblStacks = New System.Windows.Forms.Label()
			Me.lst = New System.Windows.Forms.ListBox()
			Me.btnOK = New System.Windows.Forms.Button()
			Me.btnCancel = New System.Windows.Forms.Button()
			Me.btnHelp = New System.Windows.Forms.Button()
			Me.SuspendLayout()
			'
			'lblStacks
			'
			Me.lblStacks.Location = New System.Drawing.Point(16, 12)
			Me.lblStacks.Name = "lblStacks"
			Me.lblStacks.Size = New System.Drawing.Size(252, 16)
			Me.lblStacks.Text = "Report stacks of this company:"
			'
			'lst
			'
			Me.lst.Location = New System.Drawing.Point(16, 32)
			Me.lst.Name = "lst"
			Me.lst.Size = New System.Drawing.Size(252, 225)
			Me.lst.TabIndex = 0
			'
			'btnOK
			'
			Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
			Me.btnOK.Location = New System.Drawing.Point(284, 32)
			Me.btnOK.Name = "btnOK"
			Me.btnOK.Size = New System.Drawing.Size(96, 24)
			Me.btnOK.TabIndex = 1
			Me.btnOK.Text = "OK"
			'
			'btnCancel
			'
			Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
			Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
			Me.btnCancel.Location = New System.Drawing.Point(284, 64)
			Me.btnCancel.Name = "btnCancel"
			Me.btnCancel.Size = New System.Drawing.Size(96, 24)
			Me.btnCancel.TabIndex = 2
			Me.btnCancel.Text = "Cancel"
			'
			'btnHelp
			'
			Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
			Me.btnHelp.Location = New System.Drawing.Point(284, 96)
			Me.btnHelp.Name = "btnHelp"
			Me.btnHelp.Size = New System.Drawing.Size(96, 24)
			Me.btnHelp.TabIndex = 3
			Me.btnHelp.Text = "Help"
			'
			'frmRpStackSetList
			'
			Me.AcceptButton = Me.btnOK
			Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
			Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
			Me.CancelButton = Me.btnCancel
			Me.ClientSize = New System.Drawing.Size(396, 272)
			Me.Controls.Add(Me.lblStacks)
			Me.Controls.Add(Me.lst)
			Me.Controls.Add(Me.btnOK)
			Me.Controls.Add(Me.btnCancel)
			Me.Controls.Add(Me.btnHelp)
			Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
			Me.MaximizeBox = False
			Me.MinimizeBox = False
			Me.Name = "frmRpStackSetList"
			Me.ShowInTaskbar = False
			Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
			Me.Text = "Add a Report Stack"
			Me.ResumeLayout(False)

		End Sub
	End Class
End Namespace
