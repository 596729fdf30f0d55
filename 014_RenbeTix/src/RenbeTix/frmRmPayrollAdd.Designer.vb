Option Strict On
Option Explicit On
Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmRmPayrollAdd
  Inherits System.Windows.Forms.Form

  'Form overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing AndAlso components IsNot Nothing Then
      components.Dispose()
    End If
    MyBase.Dispose(disposing)
  End Sub

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  Friend WithEvents lblToBePaid As System.Windows.Forms.Label
  Friend WithEvents lblTitle As System.Windows.Forms.Label
  Friend WithEvents txtTitle As System.Windows.Forms.TextBox
  Friend WithEvents lnkSelect As System.Windows.Forms.LinkLabel
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents btnHelp As System.Windows.Forms.Button
  Friend WithEvents pic As System.Windows.Forms.PictureBox
  Friend WithEvents dtpPayDate As RenbeTix.Controls.DatePicker
  Friend WithEvents lblPayDate As System.Windows.Forms.Label
  Friend WithEvents lst As System.Windows.Forms.ListBox
  Friend WithEvents grp As System.Windows.Forms.GroupBox
  Friend WithEvents dtpEndDate As RenbeTix.Controls.DatePicker
  Friend WithEvents lblEndDate As System.Windows.Forms.Label
  Friend WithEvents dtpBeginDate As RenbeTix.Controls.DatePicker
  Friend WithEvents lblBeginDate As System.Windows.Forms.Label
  Friend WithEvents btnPost As System.Windows.Forms.Button
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.lblToBePaid = New System.Windows.Forms.Label
    Me.lst = New System.Windows.Forms.ListBox
    Me.btnPost = New System.Windows.Forms.Button
    Me.lblTitle = New System.Windows.Forms.Label
    Me.txtTitle = New System.Windows.Forms.TextBox
    Me.lnkSelect = New System.Windows.Forms.LinkLabel
    Me.btnCancel = New System.Windows.Forms.Button
    Me.btnHelp = New System.Windows.Forms.Button
    Me.pic = New System.Windows.Forms.PictureBox
    Me.dtpPayDate = New RenbeTix.Controls.DatePicker
    Me.lblPayDate = New System.Windows.Forms.Label
    Me.grp = New System.Windows.Forms.GroupBox
    Me.dtpEndDate = New RenbeTix.Controls.DatePicker
    Me.lblEndDate = New System.Windows.Forms.Label
    Me.dtpBeginDate = New RenbeTix.Controls.DatePicker
    Me.lblBeginDate = New System.Windows.Forms.Label
    CType(Me.pic, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.grp.SuspendLayout()
    Me.SuspendLayout()
    '
    'lblToBePaid
    '
    Me.lblToBePaid.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblToBePaid.Location = New System.Drawing.Point(92, 72)
    Me.lblToBePaid.Name = "lblToBePaid"
    Me.lblToBePaid.Size = New System.Drawing.Size(256, 16)
    Me.lblToBePaid.TabIndex = 4
    Me.lblToBePaid.Text = "Employees to Be Paid:"
    '
    'lst
    '
    Me.lst.Location = New System.Drawing.Point(92, 88)
    Me.lst.Name = "lst"
    Me.lst.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
    Me.lst.Size = New System.Drawing.Size(252, 342)
    Me.lst.TabIndex = 5
    '
    'btnPost
    '
    Me.btnPost.Enabled = False
    Me.btnPost.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnPost.Location = New System.Drawing.Point(396, 16)
    Me.btnPost.Name = "btnPost"
    Me.btnPost.Size = New System.Drawing.Size(96, 24)
    Me.btnPost.TabIndex = 8
    Me.btnPost.Text = "Post"
    '
    'lblTitle
    '
    Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblTitle.Location = New System.Drawing.Point(92, 48)
    Me.lblTitle.Name = "lblTitle"
    Me.lblTitle.Size = New System.Drawing.Size(52, 16)
    Me.lblTitle.TabIndex = 2
    Me.lblTitle.Text = "Title:"
    '
    'txtTitle
    '
    Me.txtTitle.Location = New System.Drawing.Point(148, 44)
    Me.txtTitle.Name = "txtTitle"
    Me.txtTitle.Size = New System.Drawing.Size(196, 20)
    Me.txtTitle.TabIndex = 3
    '
    'lnkSelect
    '
    Me.lnkSelect.Location = New System.Drawing.Point(300, 436)
    Me.lnkSelect.Name = "lnkSelect"
    Me.lnkSelect.Size = New System.Drawing.Size(44, 16)
    Me.lnkSelect.TabIndex = 6
    Me.lnkSelect.TabStop = True
    Me.lnkSelect.Text = "Select"
    '
    'btnCancel
    '
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnCancel.Location = New System.Drawing.Point(396, 48)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(96, 24)
    Me.btnCancel.TabIndex = 9
    Me.btnCancel.Text = "Cancel"
    '
    'btnHelp
    '
    Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnHelp.Location = New System.Drawing.Point(396, 80)
    Me.btnHelp.Name = "btnHelp"
    Me.btnHelp.Size = New System.Drawing.Size(96, 24)
    Me.btnHelp.TabIndex = 10
    Me.btnHelp.Text = "Help"
    '
    'pic
    '
    Me.pic.BackColor = System.Drawing.Color.Transparent
    Me.pic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.pic.Location = New System.Drawing.Point(16, 16)
    Me.pic.Name = "pic"
    Me.pic.Size = New System.Drawing.Size(60, 72)
    Me.pic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
    Me.pic.TabIndex = 18
    Me.pic.TabStop = False
    '
    'dtpPayDate
    '
    Me.dtpPayDate.Location = New System.Drawing.Point(148, 16)
    Me.dtpPayDate.Name = "dtpPayDate"
    Me.dtpPayDate.Size = New System.Drawing.Size(124, 20)
    Me.dtpPayDate.TabIndex = 1
    Me.dtpPayDate.Value = New Date(0)
    '
    'lblPayDate
    '
    Me.lblPayDate.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblPayDate.Location = New System.Drawing.Point(92, 20)
    Me.lblPayDate.Name = "lblPayDate"
    Me.lblPayDate.Size = New System.Drawing.Size(52, 16)
    Me.lblPayDate.TabIndex = 0
    Me.lblPayDate.Text = "Pay Date:"
    '
    'grp
    '
    Me.grp.Controls.Add(Me.dtpEndDate)
    Me.grp.Controls.Add(Me.lblEndDate)
    Me.grp.Controls.Add(Me.dtpBeginDate)
    Me.grp.Controls.Add(Me.lblBeginDate)
    Me.grp.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.grp.Location = New System.Drawing.Point(360, 308)
    Me.grp.Name = "grp"
    Me.grp.Size = New System.Drawing.Size(140, 124)
    Me.grp.TabIndex = 7
    Me.grp.TabStop = False
    Me.grp.Text = "Default Work Period"
    '
    'dtpEndDate
    '
    Me.dtpEndDate.Location = New System.Drawing.Point(12, 88)
    Me.dtpEndDate.Name = "dtpEndDate"
    Me.dtpEndDate.Size = New System.Drawing.Size(116, 20)
    Me.dtpEndDate.TabIndex = 3
    Me.dtpEndDate.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
    '
    'lblEndDate
    '
    Me.lblEndDate.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblEndDate.Location = New System.Drawing.Point(12, 72)
    Me.lblEndDate.Name = "lblEndDate"
    Me.lblEndDate.Size = New System.Drawing.Size(112, 16)
    Me.lblEndDate.TabIndex = 2
    Me.lblEndDate.Text = "Ending Date:"
    '
    'dtpBeginDate
    '
    Me.dtpBeginDate.Location = New System.Drawing.Point(12, 44)
    Me.dtpBeginDate.Name = "dtpBeginDate"
    Me.dtpBeginDate.Size = New System.Drawing.Size(116, 20)
    Me.dtpBeginDate.TabIndex = 1
    Me.dtpBeginDate.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
    '
    'lblBeginDate
    '
    Me.lblBeginDate.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblBeginDate.Location = New System.Drawing.Point(12, 28)
    Me.lblBeginDate.Name = "lblBeginDate"
    Me.lblBeginDate.Size = New System.Drawing.Size(112, 16)
    Me.lblBeginDate.TabIndex = 0
    Me.lblBeginDate.Text = "Beginning Date:"
    '
    'frmRmPayrollAdd
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.CancelButton = Me.btnCancel
    Me.ClientSize = New System.Drawing.Size(514, 468)
    Me.Controls.Add(Me.grp)
    Me.Controls.Add(Me.dtpPayDate)
    Me.Controls.Add(Me.lblPayDate)
    Me.Controls.Add(Me.pic)
    Me.Controls.Add(Me.btnHelp)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.lnkSelect)
    Me.Controls.Add(Me.txtTitle)
    Me.Controls.Add(Me.lblTitle)
    Me.Controls.Add(Me.btnPost)
    Me.Controls.Add(Me.lblToBePaid)
    Me.Controls.Add(Me.lst)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.Name = "frmRmPayrollAdd"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = " Add a Remote Payroll Data Set"
    CType(Me.pic, System.ComponentModel.ISupportInitialize).EndInit()
    Me.grp.ResumeLayout(False)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

End Class
End Namespace
