Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TimesheetSelectForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form Designer が必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Friend WithEvents EmployeeList As System.Windows.Forms.ListBox
    Friend WithEvents lnkSelect As System.Windows.Forms.LinkLabel
    Friend WithEvents lblEmployees As System.Windows.Forms.Label
    Friend WithEvents btnEnter As System.Windows.Forms.Button
    Friend WithEvents btnProcess As System.Windows.Forms.Button
    Friend WithEvents btnMode As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.EmployeeList = New System.Windows.Forms.ListBox
        Me.lnkSelect = New System.Windows.Forms.LinkLabel
        Me.lblEmployees = New System.Windows.Forms.Label
        Me.btnEnter = New System.Windows.Forms.Button
        Me.btnProcess = New System.Windows.Forms.Button
        Me.btnMode = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'EmployeeList
        '
        Me.EmployeeList.Location = New System.Drawing.Point(16, 32)
        Me.EmployeeList.Name = "EmployeeList"
        Me.EmployeeList.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.EmployeeList.Size = New System.Drawing.Size(252, 381)
        Me.EmployeeList.TabIndex = 1
        '
        'lnkSelect
        '
        Me.lnkSelect.AutoSize = True
        Me.lnkSelect.Location = New System.Drawing.Point(231, 416)
        Me.lnkSelect.Name = "lnkSelect"
        Me.lnkSelect.Size = New System.Drawing.Size(37, 13)
        Me.lnkSelect.TabIndex = 2
        Me.lnkSelect.TabStop = True
        Me.lnkSelect.Text = "Select"
        Me.lnkSelect.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'lblEmployees
        '
        Me.lblEmployees.AutoSize = True
        Me.lblEmployees.Location = New System.Drawing.Point(13, 16)
        Me.lblEmployees.Name = "lblEmployees"
        Me.lblEmployees.Size = New System.Drawing.Size(61, 13)
        Me.lblEmployees.TabIndex = 0
        Me.lblEmployees.Text = "Employees:"
        '
        'btnEnter
        '
        Me.btnEnter.Enabled = False
        Me.btnEnter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnEnter.Location = New System.Drawing.Point(288, 16)
        Me.btnEnter.Name = "btnEnter"
        Me.btnEnter.Size = New System.Drawing.Size(152, 24)
        Me.btnEnter.TabIndex = 3
        Me.btnEnter.Text = "Enter Timesheet Data..."
        '
        'btnProcess
        '
        Me.btnProcess.Enabled = False
        Me.btnProcess.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnProcess.Location = New System.Drawing.Point(288, 46)
        Me.btnProcess.Name = "btnProcess"
        Me.btnProcess.Size = New System.Drawing.Size(152, 24)
        Me.btnProcess.TabIndex = 4
        Me.btnProcess.Text = "Process Timesheet Data..."
        '
        'btnMode
        '
        Me.btnMode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnMode.Location = New System.Drawing.Point(288, 76)
        Me.btnMode.Name = "btnMode"
        Me.btnMode.Size = New System.Drawing.Size(152, 24)
        Me.btnMode.TabIndex = 5
        Me.btnMode.Text = "Setup Data Entry Mode..."
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(288, 106)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(152, 24)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "Close"
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(288, 136)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(152, 24)
        Me.btnHelp.TabIndex = 7
        Me.btnHelp.Text = "Help"
        '
        'TimesheetSelectForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(457, 456)
        Me.Controls.Add(Me.EmployeeList)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnMode)
        Me.Controls.Add(Me.btnProcess)
        Me.Controls.Add(Me.btnEnter)
        Me.Controls.Add(Me.lblEmployees)
        Me.Controls.Add(Me.lnkSelect)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "TimesheetSelectForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Timesheet Data"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
