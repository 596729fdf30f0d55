Namespace RenbeTix
	Partial Class EmployeeSelectForm
		Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

		'Required by the Windows Form Designer
		Private components As System.ComponentModel.IContainer

		Friend WithEvents btnCreateNew As System.Windows.Forms.Button
		Friend WithEvents btnHelp As System.Windows.Forms.Button
		Friend WithEvents btnCancel As System.Windows.Forms.Button
		Friend WithEvents btnOK As System.Windows.Forms.Button
		Friend WithEvents lst As System.Windows.Forms.ListBox
		Friend WithEvents rdoOne As System.Windows.Forms.RadioButton
		Friend WithEvents grp As System.Windows.Forms.GroupBox
		Friend WithEvents rdoAll As System.Windows.Forms.RadioButton

		'This call is required by the Windows Form Designer.
		<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
			Me.btnCreateNew = New System.Windows.Forms.Button
			Me.btnHelp = New System.Windows.Forms.Button
			Me.btnCancel = New System.Windows.Forms.Button
			Me.btnOK = New System.Windows.Forms.Button
			Me.lst = New System.Windows.Forms.ListBox
			Me.rdoOne = New System.Windows.Forms.RadioButton
			Me.rdoAll = New System.Windows.Forms.RadioButton
			Me.grp = New System.Windows.Forms.GroupBox
			Me.grp.SuspendLayout()
			Me.SuspendLayout()
			'
			'btnCreateNew
			'
			Me.btnCreateNew.FlatStyle = System.Windows.Forms.FlatStyle.System
			Me.btnCreateNew.Location = New System.Drawing.Point(320, 88)
			Me.btnCreateNew.Name = "btnCreateNew"
			Me.btnCreateNew.Size = New System.Drawing.Size(96, 24)
			Me.btnCreateNew.TabIndex = 8
			Me.btnCreateNew.Text = "Create New..."
			'
			'btnHelp
			'
			Me.btnHelp.CausesValidation = False
			Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
			Me.btnHelp.Location = New System.Drawing.Point(320, 120)
			Me.btnHelp.Name = "btnHelp"
			Me.btnHelp.Size = New System.Drawing.Size(96, 24)
			Me.btnHelp.TabIndex = 7
			Me.btnHelp.Text = "Help"
			'
			'btnCancel
			'
			Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
			Me.btnCancel.Location = New System.Drawing.Point(320, 56)
			Me.btnCancel.Name = "btnCancel"
			Me.btnCancel.Size = New System.Drawing.Size(96, 24)
			Me.btnCancel.TabIndex = 6
			Me.btnCancel.Text = "Cancel"
			'
			'btnOK
			'
			Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
			Me.btnOK.Location = New System.Drawing.Point(320, 24)
			Me.btnOK.Name = "btnOK"
			Me.btnOK.Size = New System.Drawing.Size(96, 24)
			Me.btnOK.TabIndex = 5
			Me.btnOK.Text = "OK"
			'
			'lst
			'
			Me.lst.Location = New System.Drawing.Point(20, 20)
			Me.lst.Name = "lst"
			Me.lst.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
			Me.lst.Size = New System.Drawing.Size(276, 251)
			Me.lst.TabIndex = 9
			'
			'rdoOne
			'
			Me.rdoOne.Checked = True
			Me.rdoOne.FlatStyle = System.Windows.Forms.FlatStyle.System
			Me.rdoOne.Location = New System.Drawing.Point(12, 16)
			Me.rdoOne.Name = "rdoOne"
			Me.rdoOne.Size = New System.Drawing.Size(200, 20)
			Me.rdoOne.TabIndex = 10
			Me.rdoOne.TabStop = True
			Me.rdoOne.Text = "Add to this employee only."
			'
			'rdoAll
			'
			Me.rdoAll.FlatStyle = System.Windows.Forms.FlatStyle.System
			Me.rdoAll.Location = New System.Drawing.Point(12, 40)
			Me.rdoAll.Name = "rdoAll"
			Me.rdoAll.Size = New System.Drawing.Size(200, 20)
			Me.rdoAll.TabIndex = 11
			Me.rdoAll.Text = "Add to all employees."
			'
			'grp
			'
			Me.grp.Controls.Add(Me.rdoOne)
			Me.grp.Controls.Add(Me.rdoAll)
			Me.grp.Location = New System.Drawing.Point(20, 280)
			Me.grp.Name = "grp"
			Me.grp.Size = New System.Drawing.Size(276, 72)
			Me.grp.TabIndex = 12
			Me.grp.TabStop = False
			'
			'EmployeeSelectForm
			'
			Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
			Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
			Me.ClientSize = New System.Drawing.Size(438, 372)
			Me.Controls.Add(Me.grp)
			Me.Controls.Add(Me.lst)
			Me.Controls.Add(Me.btnCreateNew)
			Me.Controls.Add(Me.btnHelp)
			Me.Controls.Add(Me.btnCancel)
			Me.Controls.Add(Me.btnOK)
			Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
			Me.Name = "EmployeeSelectForm"
			Me.ShowInTaskbar = False
			Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
			Me.grp.ResumeLayout(False)
			Me.ResumeLayout(False)

		End Sub

		'Form overrides dispose to clean up the component list.
		Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
			If disposing Then
				If Not (components Is Nothing) Then
					components.Dispose()
				End If
			End If
			MyBase.Dispose(disposing)
		End Sub

#End Region

	End Class

End Namespace
