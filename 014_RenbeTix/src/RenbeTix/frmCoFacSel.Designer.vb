Namespace RenbeTix
Partial Class frmCoFacSel
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	Friend WithEvents btnOK As System.Windows.Forms.Button
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents btnAdd As System.Windows.Forms.Button
	Friend WithEvents btnModify As System.Windows.Forms.Button
	Friend WithEvents btnDelete As System.Windows.Forms.Button
	Friend WithEvents btnHelp As System.Windows.Forms.Button
	Friend WithEvents rptUP As RenbeTix.Controls.RepeatButton
	Friend WithEvents lst As System.Windows.Forms.ListBox
	Friend WithEvents chk As System.Windows.Forms.CheckBox
	Friend WithEvents rptDown As RenbeTix.Controls.RepeatButton

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	Friend WithEvents lblTS_Count As System.Windows.Forms.Label
	Friend WithEvents lblTS_CountData As System.Windows.Forms.Label
	Friend WithEvents btnTechSupport As System.Windows.Forms.Button
	Friend WithEvents grpTech As System.Windows.Forms.GroupBox

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.btnOK = New System.Windows.Forms.Button()
		Me.lst = New System.Windows.Forms.ListBox()
		Me.chk = New System.Windows.Forms.CheckBox()
		Me.rptUP = New RenbeTix.Controls.RepeatButton()
		Me.btnCancel = New System.Windows.Forms.Button()
		Me.btnAdd = New System.Windows.Forms.Button()
		Me.btnModify = New System.Windows.Forms.Button()
		Me.btnDelete = New System.Windows.Forms.Button()
		Me.btnHelp = New System.Windows.Forms.Button()
		Me.rptDown = New RenbeTix.Controls.RepeatButton()
		Me.lblTS_Count = New System.Windows.Forms.Label()
		Me.lblTS_CountData = New System.Windows.Forms.Label()
		Me.btnTechSupport = New System.Windows.Forms.Button()
		Me.grpTech = New System.Windows.Forms.GroupBox()
		Me.grpTech.SuspendLayout()
		Me.SuspendLayout()
		'
		'btnOK
		'
		Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnOK.Location = New System.Drawing.Point(348, 20)
		Me.btnOK.Name = "btnOK"
		Me.btnOK.Size = New System.Drawing.Size(96, 24)
		Me.btnOK.TabIndex = 2
		Me.btnOK.Text = "OK"
		'
		'lst
		'
		Me.lst.Location = New System.Drawing.Point(20, 20)
		Me.lst.Name = "lst"
		Me.lst.Size = New System.Drawing.Size(276, 251)
		Me.lst.TabIndex = 0
		'
		'chk
		'
		Me.chk.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chk.Location = New System.Drawing.Point(20, 280)
		Me.chk.Name = "chk"
		Me.chk.Size = New System.Drawing.Size(148, 16)
		Me.chk.TabIndex = 1
		Me.chk.Text = "Sort Alphabetically"
		'
		'rptUP
		'
		Me.rptUP.Location = New System.Drawing.Point(308, 120)
		Me.rptUP.Name = "rptUP"
		Me.rptUP.Orientation = RenbeTix.Support.cEnum.Orientation.Up
		Me.rptUP.Size = New System.Drawing.Size(20, 20)
		Me.rptUP.TabIndex = 8
		Me.rptUP.TabStop = False
		'
		'btnCancel
		'
		Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnCancel.Location = New System.Drawing.Point(348, 52)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(96, 24)
		Me.btnCancel.TabIndex = 3
		Me.btnCancel.Text = "Cancel"
		'
		'btnAdd
		'
		Me.btnAdd.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnAdd.Location = New System.Drawing.Point(348, 96)
		Me.btnAdd.Name = "btnAdd"
		Me.btnAdd.Size = New System.Drawing.Size(96, 24)
		Me.btnAdd.TabIndex = 4
		Me.btnAdd.Text = "Add..."
		'
		'btnModify
		'
		Me.btnModify.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnModify.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnModify.Location = New System.Drawing.Point(348, 128)
		Me.btnModify.Name = "btnModify"
		Me.btnModify.Size = New System.Drawing.Size(96, 24)
		Me.btnModify.TabIndex = 5
		Me.btnModify.Text = "Modify..."
		'
		'btnDelete
		'
		Me.btnDelete.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnDelete.Location = New System.Drawing.Point(348, 160)
		Me.btnDelete.Name = "btnDelete"
		Me.btnDelete.Size = New System.Drawing.Size(96, 24)
		Me.btnDelete.TabIndex = 6
		Me.btnDelete.Text = "Delete"
		'
		'btnHelp
		'
		Me.btnHelp.CausesValidation = False
		Me.btnHelp.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnHelp.Location = New System.Drawing.Point(348, 204)
		Me.btnHelp.Name = "btnHelp"
		Me.btnHelp.Size = New System.Drawing.Size(96, 24)
		Me.btnHelp.TabIndex = 7
		Me.btnHelp.Text = "Help"
		'
		'rptDown
		'
		Me.rptDown.Location = New System.Drawing.Point(308, 148)
		Me.rptDown.Name = "rptDown"
		Me.rptDown.Orientation = RenbeTix.Support.cEnum.Orientation.Down
		Me.rptDown.Size = New System.Drawing.Size(20, 20)
		Me.rptDown.TabIndex = 9
		Me.rptDown.TabStop = False
		'
		'lblTS_Count
		'
		Me.lblTS_Count.ForeColor = System.Drawing.Color.Red
		Me.lblTS_Count.Location = New System.Drawing.Point(216, 4)
		Me.lblTS_Count.Name = "lblTS_Count"
		Me.lblTS_Count.Size = New System.Drawing.Size(40, 16)
		Me.lblTS_Count.TabIndex = 10
		Me.lblTS_Count.Text = "Count:"
		Me.lblTS_Count.Visible = False
		'
		'lblTS_CountData
		'
		Me.lblTS_CountData.ForeColor = System.Drawing.Color.Red
		Me.lblTS_CountData.Location = New System.Drawing.Point(260, 4)
		Me.lblTS_CountData.Name = "lblTS_CountData"
		Me.lblTS_CountData.Size = New System.Drawing.Size(36, 16)
		Me.lblTS_CountData.TabIndex = 11
		Me.lblTS_CountData.Text = "0"
		Me.lblTS_CountData.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.lblTS_CountData.Visible = False
		'
		'btnTechSupport
		'
		Me.btnTechSupport.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnTechSupport.ForeColor = System.Drawing.Color.Red
		Me.btnTechSupport.Location = New System.Drawing.Point(16, 20)
		Me.btnTechSupport.Name = "btnTechSupport"
		Me.btnTechSupport.Size = New System.Drawing.Size(96, 24)
		Me.btnTechSupport.TabIndex = 12
		Me.btnTechSupport.Text = "Show Report"
		'
		'grpTech
		'
		Me.grpTech.Controls.Add(Me.btnTechSupport)
		Me.grpTech.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.grpTech.Location = New System.Drawing.Point(316, 240)
		Me.grpTech.Name = "grpTech"
		Me.grpTech.Size = New System.Drawing.Size(128, 56)
		Me.grpTech.TabIndex = 13
		Me.grpTech.TabStop = False
		Me.grpTech.Text = "Tech Support"
		Me.grpTech.Visible = False
		'
		'frmCoFacSel
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.CancelButton = Me.btnCancel
		Me.ClientSize = New System.Drawing.Size(466, 316)
		Me.Controls.Add(Me.grpTech)
		Me.Controls.Add(Me.lblTS_CountData)
		Me.Controls.Add(Me.lblTS_Count)
		Me.Controls.Add(Me.rptDown)
		Me.Controls.Add(Me.btnHelp)
		Me.Controls.Add(Me.btnDelete)
		Me.Controls.Add(Me.btnModify)
		Me.Controls.Add(Me.btnAdd)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.rptUP)
		Me.Controls.Add(Me.chk)
		Me.Controls.Add(Me.lst)
		Me.Controls.Add(Me.btnOK)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Name = "frmCoFacSel"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.grpTech.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

End Class
End Namespace
