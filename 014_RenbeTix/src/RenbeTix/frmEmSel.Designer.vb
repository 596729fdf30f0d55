Namespace RenbeTix
Partial Class frmEmSel
  Inherits System.Windows.Forms.Form

  '''<summary>
  '''Clean up any resources being used.
  '''</summary>
  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing Then
      If Not (components Is Nothing) Then
        components.Dispose()
      End If
    End If
    MyBase.Dispose(disposing)
  End Sub 'Dispose

  Private components As System.ComponentModel.IContainer

  Friend WithEvents chkSortLock As System.Windows.Forms.CheckBox

  Friend WithEvents lst As System.Windows.Forms.ListBox
  Friend WithEvents btnClose As System.Windows.Forms.Button
  Friend WithEvents btnAdd As System.Windows.Forms.Button
  Friend WithEvents btnModify As System.Windows.Forms.Button
  Friend WithEvents btnDelete As System.Windows.Forms.Button
  Friend WithEvents cbo As System.Windows.Forms.ComboBox
  Friend WithEvents lblSort As System.Windows.Forms.Label
  Friend WithEvents btnHelp As System.Windows.Forms.Button
  Friend WithEvents rptDown As RenbeTix.Controls.RepeatButton
  Friend WithEvents rptUp As RenbeTix.Controls.RepeatButton
  Friend WithEvents btnFind As System.Windows.Forms.Button
  Friend WithEvents chk As System.Windows.Forms.CheckBox
  Friend WithEvents btnInactive As System.Windows.Forms.Button
  Friend WithEvents btnArchive As System.Windows.Forms.Button
  Friend WithEvents btnLabels As System.Windows.Forms.Button
  Friend WithEvents btnWorksheets As System.Windows.Forms.Button
  Friend WithEvents lblCount As System.Windows.Forms.Label
  Friend WithEvents btnRemote As System.Windows.Forms.Button
  Friend WithEvents lnkEmLimit As System.Windows.Forms.LinkLabel
  ' -- NOTE: The following procedure is required by the Windows Form Designer
  ' -- It can be modified using the Windows Form Designer.
  ' -- Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.lst = New System.Windows.Forms.ListBox
    Me.btnClose = New System.Windows.Forms.Button
    Me.btnAdd = New System.Windows.Forms.Button
    Me.btnModify = New System.Windows.Forms.Button
    Me.btnDelete = New System.Windows.Forms.Button
    Me.cbo = New System.Windows.Forms.ComboBox
    Me.lblSort = New System.Windows.Forms.Label
    Me.btnHelp = New System.Windows.Forms.Button
    Me.rptDown = New RenbeTix.Controls.RepeatButton
    Me.rptUp = New RenbeTix.Controls.RepeatButton
    Me.btnFind = New System.Windows.Forms.Button
    Me.chk = New System.Windows.Forms.CheckBox
    Me.btnWorksheets = New System.Windows.Forms.Button
    Me.btnLabels = New System.Windows.Forms.Button
    Me.btnArchive = New System.Windows.Forms.Button
    Me.btnInactive = New System.Windows.Forms.Button
    Me.lblCount = New System.Windows.Forms.Label
    Me.btnRemote = New System.Windows.Forms.Button
    Me.lnkEmLimit = New System.Windows.Forms.LinkLabel
    Me.chkSortLock = New System.Windows.Forms.CheckBox
    Me.SuspendLayout()
    '
    'lst
    '
    Me.lst.Location = New System.Drawing.Point(20, 19)
    Me.lst.Name = "lst"
    Me.lst.Size = New System.Drawing.Size(252, 368)
    Me.lst.TabIndex = 1
    Me.lst.Visible = False
    '
    'btnClose
    '
    Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnClose.Location = New System.Drawing.Point(334, 323)
    Me.btnClose.Name = "btnClose"
    Me.btnClose.Size = New System.Drawing.Size(96, 24)
    Me.btnClose.TabIndex = 16
    Me.btnClose.Text = "Close"
    '
    'btnAdd
    '
    Me.btnAdd.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnAdd.Location = New System.Drawing.Point(334, 19)
    Me.btnAdd.Name = "btnAdd"
    Me.btnAdd.Size = New System.Drawing.Size(96, 24)
    Me.btnAdd.TabIndex = 6
    Me.btnAdd.Text = "Add..."
    '
    'btnModify
    '
    Me.btnModify.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnModify.Location = New System.Drawing.Point(334, 109)
    Me.btnModify.Name = "btnModify"
    Me.btnModify.Size = New System.Drawing.Size(96, 24)
    Me.btnModify.TabIndex = 10
    Me.btnModify.Text = "Modify..."
    '
    'btnDelete
    '
    Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnDelete.Location = New System.Drawing.Point(334, 139)
    Me.btnDelete.Name = "btnDelete"
    Me.btnDelete.Size = New System.Drawing.Size(96, 24)
    Me.btnDelete.TabIndex = 11
    Me.btnDelete.Text = "Delete"
    '
    'cbo
    '
    Me.cbo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cbo.Location = New System.Drawing.Point(66, 392)
    Me.cbo.MaxDropDownItems = 20
    Me.cbo.Name = "cbo"
    Me.cbo.Size = New System.Drawing.Size(150, 21)
    Me.cbo.TabIndex = 3
    '
    'lblSort
    '
    Me.lblSort.AutoSize = True
    Me.lblSort.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblSort.Location = New System.Drawing.Point(20, 395)
    Me.lblSort.Name = "lblSort"
    Me.lblSort.Size = New System.Drawing.Size(43, 13)
    Me.lblSort.TabIndex = 2
    Me.lblSort.Text = "Sort by:"
    '
    'btnHelp
    '
    Me.btnHelp.CausesValidation = False
    Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnHelp.Location = New System.Drawing.Point(334, 353)
    Me.btnHelp.Name = "btnHelp"
    Me.btnHelp.Size = New System.Drawing.Size(96, 24)
    Me.btnHelp.TabIndex = 17
    Me.btnHelp.Text = "Help"
    '
    'rptDown
    '
    Me.rptDown.Location = New System.Drawing.Point(288, 212)
    Me.rptDown.Name = "rptDown"
    Me.rptDown.Orientation = RenbeTix.Support.cEnum.Orientation.Down
    Me.rptDown.Size = New System.Drawing.Size(20, 20)
    Me.rptDown.TabIndex = 19
    Me.rptDown.TabStop = False
    '
    'rptUp
    '
    Me.rptUp.Location = New System.Drawing.Point(288, 180)
    Me.rptUp.Name = "rptUp"
    Me.rptUp.Orientation = RenbeTix.Support.cEnum.Orientation.Up
    Me.rptUp.Size = New System.Drawing.Size(20, 20)
    Me.rptUp.TabIndex = 18
    Me.rptUp.TabStop = False
    '
    'btnFind
    '
    Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnFind.Location = New System.Drawing.Point(334, 79)
    Me.btnFind.Name = "btnFind"
    Me.btnFind.Size = New System.Drawing.Size(96, 24)
    Me.btnFind.TabIndex = 9
    Me.btnFind.Text = "Find..."
    '
    'chk
    '
    Me.chk.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.chk.Location = New System.Drawing.Point(66, 419)
    Me.chk.Name = "chk"
    Me.chk.Size = New System.Drawing.Size(176, 16)
    Me.chk.TabIndex = 5
    Me.chk.Text = "Add new employees at the top"
    '
    'btnWorksheets
    '
    Me.btnWorksheets.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnWorksheets.Location = New System.Drawing.Point(334, 276)
    Me.btnWorksheets.Name = "btnWorksheets"
    Me.btnWorksheets.Size = New System.Drawing.Size(96, 24)
    Me.btnWorksheets.TabIndex = 15
    Me.btnWorksheets.Text = "Worksheets..."
    '
    'btnLabels
    '
    Me.btnLabels.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnLabels.Location = New System.Drawing.Point(334, 246)
    Me.btnLabels.Name = "btnLabels"
    Me.btnLabels.Size = New System.Drawing.Size(96, 24)
    Me.btnLabels.TabIndex = 14
    Me.btnLabels.Text = "Labels..."
    '
    'btnArchive
    '
    Me.btnArchive.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnArchive.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnArchive.Location = New System.Drawing.Point(334, 216)
    Me.btnArchive.Name = "btnArchive"
    Me.btnArchive.Size = New System.Drawing.Size(96, 24)
    Me.btnArchive.TabIndex = 13
    Me.btnArchive.Text = "Archive List..."
    '
    'btnInactive
    '
    Me.btnInactive.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnInactive.Location = New System.Drawing.Point(334, 186)
    Me.btnInactive.Name = "btnInactive"
    Me.btnInactive.Size = New System.Drawing.Size(96, 24)
    Me.btnInactive.TabIndex = 12
    Me.btnInactive.Text = "Inactive List..."
    '
    'lblCount
    '
    Me.lblCount.Location = New System.Drawing.Point(224, 4)
    Me.lblCount.Name = "lblCount"
    Me.lblCount.Size = New System.Drawing.Size(48, 12)
    Me.lblCount.TabIndex = 0
    Me.lblCount.Text = "0"
    Me.lblCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'btnRemote
    '
    Me.btnRemote.CausesValidation = False
    Me.btnRemote.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnRemote.Location = New System.Drawing.Point(334, 49)
    Me.btnRemote.Name = "btnRemote"
    Me.btnRemote.Size = New System.Drawing.Size(96, 24)
    Me.btnRemote.TabIndex = 8
    Me.btnRemote.Text = "Remote Add..."
    '
    'lnkEmLimit
    '
    Me.lnkEmLimit.Location = New System.Drawing.Point(434, 23)
    Me.lnkEmLimit.Name = "lnkEmLimit"
    Me.lnkEmLimit.Size = New System.Drawing.Size(12, 16)
    Me.lnkEmLimit.TabIndex = 7
    Me.lnkEmLimit.TabStop = True
    Me.lnkEmLimit.Text = "?"
    '
    'chkSortLock
    '
    Me.chkSortLock.Appearance = System.Windows.Forms.Appearance.Button
    Me.chkSortLock.Location = New System.Drawing.Point(222, 391)
    Me.chkSortLock.Name = "chkSortLock"
    Me.chkSortLock.Size = New System.Drawing.Size(50, 22)
    Me.chkSortLock.TabIndex = 4
    Me.chkSortLock.Text = "Lock"
    Me.chkSortLock.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.chkSortLock.UseVisualStyleBackColor = True
    '
    'frmEmSel
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.CancelButton = Me.btnClose
    Me.ClientSize = New System.Drawing.Size(454, 448)
    Me.Controls.Add(Me.chkSortLock)
    Me.Controls.Add(Me.lnkEmLimit)
    Me.Controls.Add(Me.btnRemote)
    Me.Controls.Add(Me.lblCount)
    Me.Controls.Add(Me.chk)
    Me.Controls.Add(Me.btnFind)
    Me.Controls.Add(Me.rptDown)
    Me.Controls.Add(Me.rptUp)
    Me.Controls.Add(Me.btnHelp)
    Me.Controls.Add(Me.lblSort)
    Me.Controls.Add(Me.cbo)
    Me.Controls.Add(Me.btnDelete)
    Me.Controls.Add(Me.btnModify)
    Me.Controls.Add(Me.btnAdd)
    Me.Controls.Add(Me.btnClose)
    Me.Controls.Add(Me.lst)
    Me.Controls.Add(Me.btnInactive)
    Me.Controls.Add(Me.btnArchive)
    Me.Controls.Add(Me.btnLabels)
    Me.Controls.Add(Me.btnWorksheets)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.Name = "frmEmSel"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = " Active Employees"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

End Class
End Namespace
