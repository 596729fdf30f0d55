Namespace RenbeTix
Partial Class frmRpStackMod
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblName = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.lblPeriod = New System.Windows.Forms.Label
        Me.PeriodCombo = New System.Windows.Forms.ComboBox
        Me.ReportTree = New System.Windows.Forms.TreeView
        Me.StackList = New System.Windows.Forms.ListBox
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnRemove = New System.Windows.Forms.Button
        Me.chkExpand = New System.Windows.Forms.CheckBox
        Me.rptDown = New RenbeTix.Controls.RepeatButton
        Me.UpButton = New RenbeTix.Controls.RepeatButton
        Me.chkIncludeCover = New System.Windows.Forms.CheckBox
        Me.btnCover = New System.Windows.Forms.Button
        Me.ReportGroup = New System.Windows.Forms.GroupBox
        Me.lblAvailable = New System.Windows.Forms.Label
        Me.lblReports = New System.Windows.Forms.Label
        Me.chkDefault = New System.Windows.Forms.CheckBox
        Me.ReportGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblName
        '
        Me.lblName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblName.Location = New System.Drawing.Point(20, 24)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(76, 16)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Stack Name:"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(100, 20)
        Me.txtName.MaxLength = 25
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(164, 20)
        Me.txtName.TabIndex = 1
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(368, 432)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 13
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(472, 432)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 14
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(576, 432)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 15
        Me.btnHelp.Text = "Help"
        '
        'lblPeriod
        '
        Me.lblPeriod.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPeriod.Location = New System.Drawing.Point(20, 52)
        Me.lblPeriod.Name = "lblPeriod"
        Me.lblPeriod.Size = New System.Drawing.Size(76, 16)
        Me.lblPeriod.TabIndex = 2
        Me.lblPeriod.Text = "Default Period:"
        '
        'PeriodCombo
        '
        Me.PeriodCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PeriodCombo.Location = New System.Drawing.Point(100, 48)
        Me.PeriodCombo.Name = "PeriodCombo"
        Me.PeriodCombo.Size = New System.Drawing.Size(164, 21)
        Me.PeriodCombo.TabIndex = 3
        '
        'ReportTree
        '
        Me.ReportTree.AllowDrop = True
        Me.ReportTree.HideSelection = False
        Me.ReportTree.Location = New System.Drawing.Point(20, 116)
        Me.ReportTree.Name = "ReportTree"
        Me.ReportTree.Size = New System.Drawing.Size(288, 300)
        Me.ReportTree.TabIndex = 4
        '
        'StackList
        '
        Me.StackList.AllowDrop = True
        Me.StackList.Location = New System.Drawing.Point(388, 116)
        Me.StackList.Name = "StackList"
        Me.StackList.Size = New System.Drawing.Size(284, 303)
        Me.StackList.TabIndex = 8
        '
        'btnAdd
        '
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdd.Location = New System.Drawing.Point(320, 172)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(56, 24)
        Me.btnAdd.TabIndex = 9
        Me.btnAdd.Text = "Add >"
        '
        'btnRemove
        '
        Me.btnRemove.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRemove.Location = New System.Drawing.Point(320, 208)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(56, 24)
        Me.btnRemove.TabIndex = 10
        Me.btnRemove.Text = "Remove"
        '
        'chkExpand
        '
        Me.chkExpand.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkExpand.Location = New System.Drawing.Point(20, 424)
        Me.chkExpand.Name = "chkExpand"
        Me.chkExpand.Size = New System.Drawing.Size(84, 16)
        Me.chkExpand.TabIndex = 5
        Me.chkExpand.Text = "Expand all."
        '
        'rptDown
        '
        Me.rptDown.Location = New System.Drawing.Point(684, 204)
        Me.rptDown.Name = "rptDown"
        Me.rptDown.Orientation = RenbeTix.Support.cEnum.Orientation.Down
        Me.rptDown.Size = New System.Drawing.Size(20, 20)
        Me.rptDown.TabIndex = 12
        Me.rptDown.TabStop = False
        '
        'UpButton
        '
        Me.UpButton.Location = New System.Drawing.Point(684, 176)
        Me.UpButton.Name = "UpButton"
        Me.UpButton.Orientation = RenbeTix.Support.cEnum.Orientation.Up
        Me.UpButton.Size = New System.Drawing.Size(20, 20)
        Me.UpButton.TabIndex = 11
        Me.UpButton.TabStop = False
        '
        'chkIncludeCover
        '
        Me.chkIncludeCover.AutoSize = True
        Me.chkIncludeCover.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeCover.Location = New System.Drawing.Point(535, 22)
        Me.chkIncludeCover.Name = "chkIncludeCover"
        Me.chkIncludeCover.Size = New System.Drawing.Size(138, 18)
        Me.chkIncludeCover.TabIndex = 6
        Me.chkIncludeCover.Text = "Include a cover sheet."
        '
        'btnCover
        '
        Me.btnCover.Enabled = False
        Me.btnCover.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCover.Location = New System.Drawing.Point(543, 46)
        Me.btnCover.Name = "btnCover"
        Me.btnCover.Size = New System.Drawing.Size(130, 24)
        Me.btnCover.TabIndex = 7
        Me.btnCover.Text = "Cover Sheet Options..."
        '
        'ReportGroup
        '
        Me.ReportGroup.Controls.Add(Me.chkDefault)
        Me.ReportGroup.Controls.Add(Me.btnCover)
        Me.ReportGroup.Controls.Add(Me.lblName)
        Me.ReportGroup.Controls.Add(Me.PeriodCombo)
        Me.ReportGroup.Controls.Add(Me.chkIncludeCover)
        Me.ReportGroup.Controls.Add(Me.txtName)
        Me.ReportGroup.Controls.Add(Me.lblPeriod)
        Me.ReportGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ReportGroup.Location = New System.Drawing.Point(20, 12)
        Me.ReportGroup.Name = "ReportGroup"
        Me.ReportGroup.Size = New System.Drawing.Size(688, 80)
        Me.ReportGroup.TabIndex = 16
        Me.ReportGroup.TabStop = False
        '
        'lblAvailable
        '
        Me.lblAvailable.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAvailable.Location = New System.Drawing.Point(24, 100)
        Me.lblAvailable.Name = "lblAvailable"
        Me.lblAvailable.Size = New System.Drawing.Size(172, 16)
        Me.lblAvailable.TabIndex = 17
        Me.lblAvailable.Text = "Available Reports:"
        '
        'lblReports
        '
        Me.lblReports.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblReports.Location = New System.Drawing.Point(392, 100)
        Me.lblReports.Name = "lblReports"
        Me.lblReports.Size = New System.Drawing.Size(172, 16)
        Me.lblReports.TabIndex = 18
        Me.lblReports.Text = "Reports in this Stack:"
        '
        'chkDefault
        '
        Me.chkDefault.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDefault.Location = New System.Drawing.Point(270, 23)
        Me.chkDefault.Name = "chkDefault"
        Me.chkDefault.Size = New System.Drawing.Size(136, 16)
        Me.chkDefault.TabIndex = 8
        Me.chkDefault.Text = "Set as default stack."
        '
        'frmRpStackMod
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(726, 468)
        Me.Controls.Add(Me.lblReports)
        Me.Controls.Add(Me.lblAvailable)
        Me.Controls.Add(Me.ReportGroup)
        Me.Controls.Add(Me.rptDown)
        Me.Controls.Add(Me.UpButton)
        Me.Controls.Add(Me.chkExpand)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.StackList)
        Me.Controls.Add(Me.ReportTree)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRpStackMod"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Report Stack"
        Me.ReportGroup.ResumeLayout(False)
        Me.ReportGroup.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents lblPeriod As System.Windows.Forms.Label
    Friend WithEvents PeriodCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ReportTree As System.Windows.Forms.TreeView
    Friend WithEvents StackList As System.Windows.Forms.ListBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents chkExpand As System.Windows.Forms.CheckBox
    Friend WithEvents rptDown As RenbeTix.Controls.RepeatButton
    Friend WithEvents UpButton As RenbeTix.Controls.RepeatButton
    Friend WithEvents chkIncludeCover As System.Windows.Forms.CheckBox
    Friend WithEvents btnCover As System.Windows.Forms.Button
    Friend WithEvents ReportGroup As System.Windows.Forms.GroupBox
    Friend WithEvents lblAvailable As System.Windows.Forms.Label
    Friend WithEvents lblReports As System.Windows.Forms.Label

#End Region

    Friend WithEvents chkDefault As CheckBox

End Class
End Namespace
