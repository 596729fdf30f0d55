Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRmPayrollAdd_Email
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblPayDate = New System.Windows.Forms.Label
        Me.txtPayDate = New System.Windows.Forms.TextBox
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.txtCount = New System.Windows.Forms.TextBox
        Me.lblCount = New System.Windows.Forms.Label
        Me.txtStatus = New System.Windows.Forms.TextBox
        Me.lblStatus = New System.Windows.Forms.Label
        Me.lst = New System.Windows.Forms.CheckedListBox
        Me.btnEmail = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.lnkClear = New System.Windows.Forms.LinkLabel
        Me.lnkCheck = New System.Windows.Forms.LinkLabel
        Me.txtVisible = New System.Windows.Forms.TextBox
        Me.lblVisible = New System.Windows.Forms.Label
        Me.grpEmail = New System.Windows.Forms.GroupBox
        Me.grpEmail.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblPayDate
        '
        Me.lblPayDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPayDate.Location = New System.Drawing.Point(24, 20)
        Me.lblPayDate.Name = "lblPayDate"
        Me.lblPayDate.Size = New System.Drawing.Size(60, 16)
        Me.lblPayDate.TabIndex = 0
        Me.lblPayDate.Text = "Pay Date:"
        '
        'txtPayDate
        '
        Me.txtPayDate.Location = New System.Drawing.Point(88, 16)
        Me.txtPayDate.Name = "txtPayDate"
        Me.txtPayDate.ReadOnly = True
        Me.txtPayDate.Size = New System.Drawing.Size(104, 20)
        Me.txtPayDate.TabIndex = 1
        Me.txtPayDate.TabStop = False
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(88, 40)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.ReadOnly = True
        Me.txtTitle.Size = New System.Drawing.Size(260, 20)
        Me.txtTitle.TabIndex = 3
        Me.txtTitle.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitle.Location = New System.Drawing.Point(24, 44)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(60, 16)
        Me.lblTitle.TabIndex = 2
        Me.lblTitle.Text = "Title:"
        '
        'txtCount
        '
        Me.txtCount.Location = New System.Drawing.Point(88, 64)
        Me.txtCount.Name = "txtCount"
        Me.txtCount.ReadOnly = True
        Me.txtCount.Size = New System.Drawing.Size(44, 20)
        Me.txtCount.TabIndex = 5
        Me.txtCount.TabStop = False
        '
        'lblCount
        '
        Me.lblCount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCount.Location = New System.Drawing.Point(24, 68)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(60, 16)
        Me.lblCount.TabIndex = 4
        Me.lblCount.Text = "Employees:"
        '
        'txtStatus
        '
        Me.txtStatus.Location = New System.Drawing.Point(88, 88)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.ReadOnly = True
        Me.txtStatus.Size = New System.Drawing.Size(108, 20)
        Me.txtStatus.TabIndex = 7
        Me.txtStatus.TabStop = False
        '
        'lblStatus
        '
        Me.lblStatus.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblStatus.Location = New System.Drawing.Point(24, 92)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(60, 16)
        Me.lblStatus.TabIndex = 6
        Me.lblStatus.Text = "Status:"
        '
        'lst
        '
        Me.lst.CheckOnClick = True
        Me.lst.Location = New System.Drawing.Point(16, 28)
        Me.lst.Name = "lst"
        Me.lst.Size = New System.Drawing.Size(292, 139)
        Me.lst.TabIndex = 0
        '
        'btnEmail
        '
        Me.btnEmail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnEmail.Location = New System.Drawing.Point(324, 28)
        Me.btnEmail.Name = "btnEmail"
        Me.btnEmail.Size = New System.Drawing.Size(96, 24)
        Me.btnEmail.TabIndex = 3
        Me.btnEmail.Text = "Send Email"
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(368, 16)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 11
        Me.btnClose.Text = "Close"
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(368, 48)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 12
        Me.btnHelp.Text = "Help"
        '
        'lnkClear
        '
        Me.lnkClear.Location = New System.Drawing.Point(192, 176)
        Me.lnkClear.Name = "lnkClear"
        Me.lnkClear.Size = New System.Drawing.Size(56, 16)
        Me.lnkClear.TabIndex = 1
        Me.lnkClear.TabStop = True
        Me.lnkClear.Text = "Clear All"
        Me.lnkClear.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'lnkCheck
        '
        Me.lnkCheck.Location = New System.Drawing.Point(252, 176)
        Me.lnkCheck.Name = "lnkCheck"
        Me.lnkCheck.Size = New System.Drawing.Size(56, 16)
        Me.lnkCheck.TabIndex = 2
        Me.lnkCheck.TabStop = True
        Me.lnkCheck.Text = "Check All"
        Me.lnkCheck.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'txtVisible
        '
        Me.txtVisible.Location = New System.Drawing.Point(88, 112)
        Me.txtVisible.Name = "txtVisible"
        Me.txtVisible.ReadOnly = True
        Me.txtVisible.Size = New System.Drawing.Size(260, 20)
        Me.txtVisible.TabIndex = 9
        Me.txtVisible.TabStop = False
        '
        'lblVisible
        '
        Me.lblVisible.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVisible.Location = New System.Drawing.Point(24, 116)
        Me.lblVisible.Name = "lblVisible"
        Me.lblVisible.Size = New System.Drawing.Size(60, 16)
        Me.lblVisible.TabIndex = 8
        Me.lblVisible.Text = "Visible by:"
        '
        'grpEmail
        '
        Me.grpEmail.Controls.Add(Me.lst)
        Me.grpEmail.Controls.Add(Me.lnkClear)
        Me.grpEmail.Controls.Add(Me.lnkCheck)
        Me.grpEmail.Controls.Add(Me.btnEmail)
        Me.grpEmail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpEmail.Location = New System.Drawing.Point(24, 144)
        Me.grpEmail.Name = "grpEmail"
        Me.grpEmail.Size = New System.Drawing.Size(440, 212)
        Me.grpEmail.TabIndex = 10
        Me.grpEmail.TabStop = False
        Me.grpEmail.Text = "Notify by Email"
        '
        'frmRmPayrollAdd_Email
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(482, 388)
        Me.Controls.Add(Me.grpEmail)
        Me.Controls.Add(Me.txtVisible)
        Me.Controls.Add(Me.lblVisible)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.txtStatus)
        Me.Controls.Add(Me.txtCount)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.txtPayDate)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblPayDate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRmPayrollAdd_Email"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Post Remote Payroll Data Set"
        Me.grpEmail.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblPayDate As System.Windows.Forms.Label
    Friend WithEvents txtPayDate As System.Windows.Forms.TextBox
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtCount As System.Windows.Forms.TextBox
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lst As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnEmail As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lnkClear As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkCheck As System.Windows.Forms.LinkLabel
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents txtVisible As System.Windows.Forms.TextBox
    Friend WithEvents lblVisible As System.Windows.Forms.Label
    Friend WithEvents grpEmail As System.Windows.Forms.GroupBox
End Class
End Namespace
