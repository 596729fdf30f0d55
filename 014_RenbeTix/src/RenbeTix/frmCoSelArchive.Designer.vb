Namespace RenbeTix

Partial Class frmCoSelArchive
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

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

	Friend WithEvents lst As System.Windows.Forms.ListBox
	Friend WithEvents btnOpen As System.Windows.Forms.Button
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents btnHelp As System.Windows.Forms.Button
	Friend WithEvents lblCount As System.Windows.Forms.Label

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.lst = New System.Windows.Forms.ListBox()
		Me.btnOpen = New System.Windows.Forms.Button()
		Me.btnCancel = New System.Windows.Forms.Button()
		Me.btnHelp = New System.Windows.Forms.Button()
		Me.lblCount = New System.Windows.Forms.Label()
		Me.SuspendLayout()
		'
		'lst
		'
		Me.lst.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
		 Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.lst.Location = New System.Drawing.Point(16, 16)
		Me.lst.Name = "lst"
		Me.lst.Size = New System.Drawing.Size(312, 329)
		Me.lst.TabIndex = 1
		'
		'btnOpen
		'
		Me.btnOpen.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnOpen.Location = New System.Drawing.Point(352, 16)
		Me.btnOpen.Name = "btnOpen"
		Me.btnOpen.Size = New System.Drawing.Size(96, 24)
		Me.btnOpen.TabIndex = 2
		Me.btnOpen.Text = "Open"
		'
		'btnCancel
		'
		Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnCancel.Location = New System.Drawing.Point(352, 48)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(96, 24)
		Me.btnCancel.TabIndex = 3
		Me.btnCancel.Text = "Cancel"
		'
		'btnHelp
		'
		Me.btnHelp.CausesValidation = False
		Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnHelp.Location = New System.Drawing.Point(352, 80)
		Me.btnHelp.Name = "btnHelp"
		Me.btnHelp.Size = New System.Drawing.Size(96, 24)
		Me.btnHelp.TabIndex = 4
		Me.btnHelp.Text = "Help"
		'
		'lblCount
		'
		Me.lblCount.ForeColor = System.Drawing.Color.Red
		Me.lblCount.Location = New System.Drawing.Point(292, 4)
		Me.lblCount.Name = "lblCount"
		Me.lblCount.Size = New System.Drawing.Size(36, 12)
		Me.lblCount.TabIndex = 0
		Me.lblCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'frmCoSelArchive
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.CancelButton = Me.btnCancel
		Me.ClientSize = New System.Drawing.Size(468, 378)
		Me.Controls.Add(Me.lblCount)
		Me.Controls.Add(Me.btnHelp)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.btnOpen)
		Me.Controls.Add(Me.lst)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Name = "frmCoSelArchive"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = " Archived Companies"
		Me.ResumeLayout(False)

	End Sub

#End Region

End Class

End Namespace
