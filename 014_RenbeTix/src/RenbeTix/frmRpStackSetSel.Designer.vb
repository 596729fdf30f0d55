Imports RenbeTix.Controls

Namespace RenbeTix
	Partial Class frmRpStackSetSel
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
		Friend WithEvents lst As System.Windows.Forms.ListBox
		Friend WithEvents btnRun As System.Windows.Forms.Button
		Friend WithEvents btnAdd As System.Windows.Forms.Button
		Friend WithEvents btnModify As System.Windows.Forms.Button
		Friend WithEvents btnDelete As System.Windows.Forms.Button
		Friend WithEvents btnClose As System.Windows.Forms.Button
		Friend WithEvents btnHelp As System.Windows.Forms.Button
		Friend WithEvents chkSort As System.Windows.Forms.CheckBox
		Friend WithEvents rptDown As RepeatButton
		Friend WithEvents rptUp As RepeatButton
		<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
			Me.lst = New System.Windows.Forms.ListBox()
			Me.btnRun = New System.Windows.Forms.Button()
			Me.btnAdd = New System.Windows.Forms.Button()
			Me.btnModify = New System.Windows.Forms.Button()
			Me.btnDelete = New System.Windows.Forms.Button()
			Me.btnClose = New System.Windows.Forms.Button()
			Me.btnHelp = New System.Windows.Forms.Button()
			Me.chkSort = New System.Windows.Forms.CheckBox()
			Me.rptDown = New RenbeTix.Controls.RepeatButton()
			Me.rptUp = New RenbeTix.Controls.RepeatButton()
			Me.SuspendLayout()
			'
			'lst
			'
			Me.lst.Location = New System.Drawing.Point(16, 20)
			Me.lst.Name = "lst"
			Me.lst.Size = New System.Drawing.Size(252, 290)
			Me.lst.TabIndex = 0
			'
			'btnRun
			'
			Me.btnRun.FlatStyle = System.Windows.Forms.FlatStyle.System
			Me.btnRun.Location = New System.Drawing.Point(340, 20)
			Me.btnRun.Name = "btnRun"
			Me.btnRun.Size = New System.Drawing.Size(168, 24)
			Me.btnRun.TabIndex = 2
			Me.btnRun.Text = "Run the Selected Stack Set..."
			'
			'btnAdd
			'
			Me.btnAdd.DialogResult = System.Windows.Forms.DialogResult.Cancel
			Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
			Me.btnAdd.Location = New System.Drawing.Point(340, 64)
			Me.btnAdd.Name = "btnAdd"
			Me.btnAdd.Size = New System.Drawing.Size(168, 24)
			Me.btnAdd.TabIndex = 3
			Me.btnAdd.Text = "Add a New Stack Set..."
			'
			'btnModify
			'
			Me.btnModify.FlatStyle = System.Windows.Forms.FlatStyle.System
			Me.btnModify.Location = New System.Drawing.Point(340, 96)
			Me.btnModify.Name = "btnModify"
			Me.btnModify.Size = New System.Drawing.Size(168, 24)
			Me.btnModify.TabIndex = 4
			Me.btnModify.Text = "Modify the Selected Set..."
			'
			'btnDelete
			'
			Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
			Me.btnDelete.Location = New System.Drawing.Point(340, 128)
			Me.btnDelete.Name = "btnDelete"
			Me.btnDelete.Size = New System.Drawing.Size(168, 24)
			Me.btnDelete.TabIndex = 5
			Me.btnDelete.Text = "Delete the Selected Set..."
			'
			'btnClose
			'
			Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
			Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
			Me.btnClose.Location = New System.Drawing.Point(340, 172)
			Me.btnClose.Name = "btnClose"
			Me.btnClose.Size = New System.Drawing.Size(168, 24)
			Me.btnClose.TabIndex = 6
			Me.btnClose.Text = "Close"
			'
			'btnHelp
			'
			Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
			Me.btnHelp.Location = New System.Drawing.Point(340, 204)
			Me.btnHelp.Name = "btnHelp"
			Me.btnHelp.Size = New System.Drawing.Size(168, 24)
			Me.btnHelp.TabIndex = 7
			Me.btnHelp.Text = "Help"
			'
			'chkSort
			'
			Me.chkSort.FlatStyle = System.Windows.Forms.FlatStyle.System
			Me.chkSort.Location = New System.Drawing.Point(16, 316)
			Me.chkSort.Name = "chkSort"
			Me.chkSort.Size = New System.Drawing.Size(152, 16)
			Me.chkSort.TabIndex = 1
			Me.chkSort.Text = "Sort alphabetically."
			'
			'rptDown
			'
			Me.rptDown.Location = New System.Drawing.Point(288, 168)
			Me.rptDown.Name = "rptDown"
			Me.rptDown.Orientation = RenbeTix.Support.cEnum.Orientation.Down
			Me.rptDown.Size = New System.Drawing.Size(20, 20)
			Me.rptDown.TabIndex = 9
			Me.rptDown.TabStop = False
			'
			'rptUp
			'
			Me.rptUp.Location = New System.Drawing.Point(288, 136)
			Me.rptUp.Name = "rptUp"
			Me.rptUp.Orientation = RenbeTix.Support.cEnum.Orientation.Up
			Me.rptUp.Size = New System.Drawing.Size(20, 20)
			Me.rptUp.TabIndex = 8
			Me.rptUp.TabStop = False
			'
			'frmRpStackSetSel
			'
			Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
			Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
			Me.CancelButton = Me.btnClose
			Me.ClientSize = New System.Drawing.Size(526, 360)
			Me.Controls.Add(Me.rptDown)
			Me.Controls.Add(Me.rptUp)
			Me.Controls.Add(Me.chkSort)
			Me.Controls.Add(Me.btnHelp)
			Me.Controls.Add(Me.btnClose)
			Me.Controls.Add(Me.btnDelete)
			Me.Controls.Add(Me.btnModify)
			Me.Controls.Add(Me.btnAdd)
			Me.Controls.Add(Me.btnRun)
			Me.Controls.Add(Me.lst)
			Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
			Me.Name = "frmRpStackSetSel"
			Me.ShowInTaskbar = False
			Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
			Me.Text = " Report Stack Sets"
			Me.ResumeLayout(False)

		End Sub

	End Class
End Namespace
