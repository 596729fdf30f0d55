Namespace RenbeTix
Partial Class frmRcSel
	Inherits System.Windows.Forms.Form

	Friend WithEvents chkSortLock As System.Windows.Forms.CheckBox

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	Friend WithEvents btnFind As System.Windows.Forms.Button
	Friend WithEvents btnHelp As System.Windows.Forms.Button
	Friend WithEvents btnDelete As System.Windows.Forms.Button
	Friend WithEvents btnModify As System.Windows.Forms.Button
	Friend WithEvents btnAdd As System.Windows.Forms.Button
	Friend WithEvents btnClose As System.Windows.Forms.Button
	Friend WithEvents btnInactive As System.Windows.Forms.Button
	Friend WithEvents btnArchive As System.Windows.Forms.Button
	Friend WithEvents btnLabels As System.Windows.Forms.Button
	Friend WithEvents btnWorksheets As System.Windows.Forms.Button
	Friend WithEvents lblCount As System.Windows.Forms.Label
	Friend WithEvents chk As System.Windows.Forms.CheckBox
	Friend WithEvents rptDown As RenbeTix.Controls.RepeatButton
	Friend WithEvents rptUp As RenbeTix.Controls.RepeatButton
	Friend WithEvents lblSort As System.Windows.Forms.Label
	Friend WithEvents cbo As System.Windows.Forms.ComboBox
	Friend WithEvents lst As System.Windows.Forms.ListBox
	Friend WithEvents cboFormType As System.Windows.Forms.ComboBox
	Friend WithEvents grp As System.Windows.Forms.GroupBox
	Friend WithEvents lnkRcLimit As System.Windows.Forms.LinkLabel
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.btnFind = New System.Windows.Forms.Button
		Me.btnHelp = New System.Windows.Forms.Button
		Me.btnDelete = New System.Windows.Forms.Button
		Me.btnModify = New System.Windows.Forms.Button
		Me.btnAdd = New System.Windows.Forms.Button
		Me.btnClose = New System.Windows.Forms.Button
		Me.btnInactive = New System.Windows.Forms.Button
		Me.btnArchive = New System.Windows.Forms.Button
		Me.btnLabels = New System.Windows.Forms.Button
		Me.btnWorksheets = New System.Windows.Forms.Button
		Me.lblCount = New System.Windows.Forms.Label
		Me.chk = New System.Windows.Forms.CheckBox
		Me.rptDown = New RenbeTix.Controls.RepeatButton
		Me.rptUp = New RenbeTix.Controls.RepeatButton
		Me.lblSort = New System.Windows.Forms.Label
		Me.cbo = New System.Windows.Forms.ComboBox
		Me.lst = New System.Windows.Forms.ListBox
		Me.cboFormType = New System.Windows.Forms.ComboBox
		Me.grp = New System.Windows.Forms.GroupBox
		Me.lnkRcLimit = New System.Windows.Forms.LinkLabel
		Me.chkSortLock = New System.Windows.Forms.CheckBox
		Me.grp.SuspendLayout()
		Me.SuspendLayout()
		'
		'btnFind
		'
		Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnFind.Location = New System.Drawing.Point(376, 54)
		Me.btnFind.Name = "btnFind"
		Me.btnFind.Size = New System.Drawing.Size(96, 24)
		Me.btnFind.TabIndex = 8
		Me.btnFind.Text = "Find..."
		'
		'btnHelp
		'
		Me.btnHelp.CausesValidation = False
		Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnHelp.Location = New System.Drawing.Point(376, 344)
		Me.btnHelp.Name = "btnHelp"
		Me.btnHelp.Size = New System.Drawing.Size(96, 24)
		Me.btnHelp.TabIndex = 16
		Me.btnHelp.Text = "Help"
		'
		'btnDelete
		'
		Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnDelete.Location = New System.Drawing.Point(376, 114)
		Me.btnDelete.Name = "btnDelete"
		Me.btnDelete.Size = New System.Drawing.Size(96, 24)
		Me.btnDelete.TabIndex = 10
		Me.btnDelete.Text = "Delete"
		'
		'btnModify
		'
		Me.btnModify.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnModify.Location = New System.Drawing.Point(376, 84)
		Me.btnModify.Name = "btnModify"
		Me.btnModify.Size = New System.Drawing.Size(96, 24)
		Me.btnModify.TabIndex = 9
		Me.btnModify.Text = "Modify..."
		'
		'btnAdd
		'
		Me.btnAdd.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnAdd.Location = New System.Drawing.Point(66, 12)
		Me.btnAdd.Name = "btnAdd"
		Me.btnAdd.Size = New System.Drawing.Size(96, 24)
		Me.btnAdd.TabIndex = 1
		Me.btnAdd.Text = "Add..."
		'
		'btnClose
		'
		Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnClose.Location = New System.Drawing.Point(376, 314)
		Me.btnClose.Name = "btnClose"
		Me.btnClose.Size = New System.Drawing.Size(96, 24)
		Me.btnClose.TabIndex = 15
		Me.btnClose.Text = "Close"
		'
		'btnInactive
		'
		Me.btnInactive.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnInactive.Location = New System.Drawing.Point(376, 164)
		Me.btnInactive.Name = "btnInactive"
		Me.btnInactive.Size = New System.Drawing.Size(96, 24)
		Me.btnInactive.TabIndex = 11
		Me.btnInactive.Text = "Inactive List..."
		'
		'btnArchive
		'
		Me.btnArchive.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnArchive.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnArchive.Location = New System.Drawing.Point(376, 194)
		Me.btnArchive.Name = "btnArchive"
		Me.btnArchive.Size = New System.Drawing.Size(96, 24)
		Me.btnArchive.TabIndex = 12
		Me.btnArchive.Text = "Archive List..."
		'
		'btnLabels
		'
		Me.btnLabels.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnLabels.Location = New System.Drawing.Point(376, 240)
		Me.btnLabels.Name = "btnLabels"
		Me.btnLabels.Size = New System.Drawing.Size(96, 24)
		Me.btnLabels.TabIndex = 13
		Me.btnLabels.Text = "Labels..."
		'
		'btnWorksheets
		'
		Me.btnWorksheets.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnWorksheets.Location = New System.Drawing.Point(376, 270)
		Me.btnWorksheets.Name = "btnWorksheets"
		Me.btnWorksheets.Size = New System.Drawing.Size(96, 24)
		Me.btnWorksheets.TabIndex = 14
		Me.btnWorksheets.Text = "Worksheets..."
		'
		'lblCount
		'
		Me.lblCount.Location = New System.Drawing.Point(252, 8)
		Me.lblCount.Name = "lblCount"
		Me.lblCount.Size = New System.Drawing.Size(48, 12)
		Me.lblCount.TabIndex = 0
		Me.lblCount.Text = "0"
		Me.lblCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'chk
		'
		Me.chk.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chk.Location = New System.Drawing.Point(73, 424)
		Me.chk.Name = "chk"
		Me.chk.Size = New System.Drawing.Size(176, 16)
		Me.chk.TabIndex = 5
		Me.chk.Text = "Add new recipients at the top"
		'
		'rptDown
		'
		Me.rptDown.Location = New System.Drawing.Point(316, 216)
		Me.rptDown.Name = "rptDown"
		Me.rptDown.Orientation = Support.cEnum.Orientation.Vertical
		Me.rptDown.Size = New System.Drawing.Size(20, 20)
		Me.rptDown.TabIndex = 18
		Me.rptDown.TabStop = False
		'
		'rptUp
		'
		Me.rptUp.Location = New System.Drawing.Point(316, 184)
		Me.rptUp.Name = "rptUp"
		Me.rptUp.Orientation = Support.cEnum.Orientation.Horizontal
		Me.rptUp.Size = New System.Drawing.Size(20, 20)
		Me.rptUp.TabIndex = 17
		Me.rptUp.TabStop = False
		'
		'lblSort
		'
		Me.lblSort.AutoSize = True
		Me.lblSort.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblSort.Location = New System.Drawing.Point(24, 400)
		Me.lblSort.Name = "lblSort"
		Me.lblSort.Size = New System.Drawing.Size(43, 13)
		Me.lblSort.TabIndex = 2
		Me.lblSort.Text = "Sort by:"
		'
		'cbo
		'
		Me.cbo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cbo.Location = New System.Drawing.Point(73, 397)
		Me.cbo.MaxDropDownItems = 20
		Me.cbo.Name = "cbo"
		Me.cbo.Size = New System.Drawing.Size(171, 21)
		Me.cbo.TabIndex = 3
		'
		'lst
		'
		Me.lst.Location = New System.Drawing.Point(20, 24)
		Me.lst.Name = "lst"
		Me.lst.Size = New System.Drawing.Size(280, 368)
		Me.lst.TabIndex = 1
		'
		'cboFormType
		'
		Me.cboFormType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboFormType.Location = New System.Drawing.Point(6, 13)
		Me.cboFormType.Name = "cboFormType"
		Me.cboFormType.Size = New System.Drawing.Size(56, 21)
		Me.cboFormType.TabIndex = 0
		'
		'grp
		'
		Me.grp.Controls.Add(Me.cboFormType)
		Me.grp.Controls.Add(Me.btnAdd)
		Me.grp.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.grp.Location = New System.Drawing.Point(310, 12)
		Me.grp.Name = "grp"
		Me.grp.Size = New System.Drawing.Size(168, 40)
		Me.grp.TabIndex = 6
		Me.grp.TabStop = False
		'
		'lnkRcLimit
		'
		Me.lnkRcLimit.Location = New System.Drawing.Point(480, 28)
		Me.lnkRcLimit.Name = "lnkRcLimit"
		Me.lnkRcLimit.Size = New System.Drawing.Size(16, 16)
		Me.lnkRcLimit.TabIndex = 7
		Me.lnkRcLimit.TabStop = True
		Me.lnkRcLimit.Text = "?"
		'
		'chkSortLock
		'
		Me.chkSortLock.Appearance = System.Windows.Forms.Appearance.Button
		Me.chkSortLock.Location = New System.Drawing.Point(250, 396)
		Me.chkSortLock.Name = "chkSortLock"
		Me.chkSortLock.Size = New System.Drawing.Size(50, 22)
		Me.chkSortLock.TabIndex = 4
		Me.chkSortLock.Text = "Lock"
		Me.chkSortLock.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.chkSortLock.UseVisualStyleBackColor = True
		'
		'frmRcSel
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.CancelButton = Me.btnClose
		Me.ClientSize = New System.Drawing.Size(502, 460)
		Me.Controls.Add(Me.chkSortLock)
		Me.Controls.Add(Me.lnkRcLimit)
		Me.Controls.Add(Me.grp)
		Me.Controls.Add(Me.lblCount)
		Me.Controls.Add(Me.chk)
		Me.Controls.Add(Me.rptDown)
		Me.Controls.Add(Me.rptUp)
		Me.Controls.Add(Me.lblSort)
		Me.Controls.Add(Me.cbo)
		Me.Controls.Add(Me.lst)
		Me.Controls.Add(Me.btnFind)
		Me.Controls.Add(Me.btnHelp)
		Me.Controls.Add(Me.btnDelete)
		Me.Controls.Add(Me.btnModify)
		Me.Controls.Add(Me.btnClose)
		Me.Controls.Add(Me.btnInactive)
		Me.Controls.Add(Me.btnArchive)
		Me.Controls.Add(Me.btnLabels)
		Me.Controls.Add(Me.btnWorksheets)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Name = "frmRcSel"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = " Active Form 1099 Recipients"
		Me.grp.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

End Class
End Namespace
