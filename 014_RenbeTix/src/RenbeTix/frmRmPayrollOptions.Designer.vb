Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRmPayrollOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents grpWorkPeriod As System.Windows.Forms.GroupBox
    Friend WithEvents chkIncludeBeginDate As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeEndDate As System.Windows.Forms.CheckBox
    Friend WithEvents grpLeave As System.Windows.Forms.GroupBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents grpDepartments As System.Windows.Forms.GroupBox
    Friend WithEvents chkIncludeDp As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeLvUsed As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeLvEarned As System.Windows.Forms.CheckBox
    Friend WithEvents grpSelection As System.Windows.Forms.GroupBox
    Friend WithEvents chkSelect As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeJb As System.Windows.Forms.CheckBox
    Friend WithEvents grpBatch As System.Windows.Forms.GroupBox
    Friend WithEvents chkBatch As System.Windows.Forms.CheckBox
    Friend WithEvents btnBatch As System.Windows.Forms.Button
    Friend WithEvents grpVisibility As System.Windows.Forms.GroupBox
    Friend WithEvents chkVisibility As System.Windows.Forms.CheckBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpWorkPeriod = New System.Windows.Forms.GroupBox
        Me.chkIncludeEndDate = New System.Windows.Forms.CheckBox
        Me.chkIncludeBeginDate = New System.Windows.Forms.CheckBox
        Me.grpLeave = New System.Windows.Forms.GroupBox
        Me.chkIncludeLvUsed = New System.Windows.Forms.CheckBox
        Me.chkIncludeLvEarned = New System.Windows.Forms.CheckBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.grpDepartments = New System.Windows.Forms.GroupBox
        Me.chkIncludeJb = New System.Windows.Forms.CheckBox
        Me.chkIncludeDp = New System.Windows.Forms.CheckBox
        Me.grpSelection = New System.Windows.Forms.GroupBox
        Me.chkSelect = New System.Windows.Forms.CheckBox
        Me.grpBatch = New System.Windows.Forms.GroupBox
        Me.btnBatch = New System.Windows.Forms.Button
        Me.chkBatch = New System.Windows.Forms.CheckBox
        Me.grpVisibility = New System.Windows.Forms.GroupBox
        Me.chkVisibility = New System.Windows.Forms.CheckBox
        Me.grpWorkPeriod.SuspendLayout()
        Me.grpLeave.SuspendLayout()
        Me.grpDepartments.SuspendLayout()
        Me.grpSelection.SuspendLayout()
        Me.grpBatch.SuspendLayout()
        Me.grpVisibility.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpWorkPeriod
        '
        Me.grpWorkPeriod.Controls.Add(Me.chkIncludeEndDate)
        Me.grpWorkPeriod.Controls.Add(Me.chkIncludeBeginDate)
        Me.grpWorkPeriod.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpWorkPeriod.Location = New System.Drawing.Point(344, 12)
        Me.grpWorkPeriod.Name = "grpWorkPeriod"
        Me.grpWorkPeriod.Size = New System.Drawing.Size(304, 68)
        Me.grpWorkPeriod.TabIndex = 3
        Me.grpWorkPeriod.TabStop = False
        Me.grpWorkPeriod.Text = "Work Period"
        '
        'chkIncludeEndDate
        '
        Me.chkIncludeEndDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeEndDate.Location = New System.Drawing.Point(20, 40)
        Me.chkIncludeEndDate.Name = "chkIncludeEndDate"
        Me.chkIncludeEndDate.Size = New System.Drawing.Size(280, 16)
        Me.chkIncludeEndDate.TabIndex = 1
        Me.chkIncludeEndDate.Text = "Allow client to change the work period ending date."
        '
        'chkIncludeBeginDate
        '
        Me.chkIncludeBeginDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeBeginDate.Location = New System.Drawing.Point(20, 20)
        Me.chkIncludeBeginDate.Name = "chkIncludeBeginDate"
        Me.chkIncludeBeginDate.Size = New System.Drawing.Size(280, 16)
        Me.chkIncludeBeginDate.TabIndex = 0
        Me.chkIncludeBeginDate.Text = "Allow client to change the work period beginning date."
        '
        'grpLeave
        '
        Me.grpLeave.Controls.Add(Me.chkIncludeLvUsed)
        Me.grpLeave.Controls.Add(Me.chkIncludeLvEarned)
        Me.grpLeave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpLeave.Location = New System.Drawing.Point(344, 88)
        Me.grpLeave.Name = "grpLeave"
        Me.grpLeave.Size = New System.Drawing.Size(304, 68)
        Me.grpLeave.TabIndex = 4
        Me.grpLeave.TabStop = False
        Me.grpLeave.Text = "Leave"
        '
        'chkIncludeLvUsed
        '
        Me.chkIncludeLvUsed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeLvUsed.Location = New System.Drawing.Point(20, 40)
        Me.chkIncludeLvUsed.Name = "chkIncludeLvUsed"
        Me.chkIncludeLvUsed.Size = New System.Drawing.Size(236, 16)
        Me.chkIncludeLvUsed.TabIndex = 1
        Me.chkIncludeLvUsed.Text = "Include leave used items."
        '
        'chkIncludeLvEarned
        '
        Me.chkIncludeLvEarned.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeLvEarned.Location = New System.Drawing.Point(20, 20)
        Me.chkIncludeLvEarned.Name = "chkIncludeLvEarned"
        Me.chkIncludeLvEarned.Size = New System.Drawing.Size(236, 16)
        Me.chkIncludeLvEarned.TabIndex = 0
        Me.chkIncludeLvEarned.Text = "Include leave earned items."
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(344, 248)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(448, 248)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(552, 248)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 8
        Me.btnHelp.Text = "Help"
        '
        'grpDepartments
        '
        Me.grpDepartments.Controls.Add(Me.chkIncludeJb)
        Me.grpDepartments.Controls.Add(Me.chkIncludeDp)
        Me.grpDepartments.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpDepartments.Location = New System.Drawing.Point(344, 164)
        Me.grpDepartments.Name = "grpDepartments"
        Me.grpDepartments.Size = New System.Drawing.Size(304, 72)
        Me.grpDepartments.TabIndex = 5
        Me.grpDepartments.TabStop = False
        Me.grpDepartments.Text = "Departments"
        '
        'chkIncludeJb
        '
        Me.chkIncludeJb.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeJb.Location = New System.Drawing.Point(20, 40)
        Me.chkIncludeJb.Name = "chkIncludeJb"
        Me.chkIncludeJb.Size = New System.Drawing.Size(236, 16)
        Me.chkIncludeJb.TabIndex = 1
        Me.chkIncludeJb.Text = "Allow client to enter job-costing data."
        '
        'chkIncludeDp
        '
        Me.chkIncludeDp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeDp.Location = New System.Drawing.Point(20, 20)
        Me.chkIncludeDp.Name = "chkIncludeDp"
        Me.chkIncludeDp.Size = New System.Drawing.Size(236, 16)
        Me.chkIncludeDp.TabIndex = 0
        Me.chkIncludeDp.Text = "Allow client to change the department."
        '
        'grpSelection
        '
        Me.grpSelection.Controls.Add(Me.chkSelect)
        Me.grpSelection.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpSelection.Location = New System.Drawing.Point(24, 12)
        Me.grpSelection.Name = "grpSelection"
        Me.grpSelection.Size = New System.Drawing.Size(304, 48)
        Me.grpSelection.TabIndex = 0
        Me.grpSelection.TabStop = False
        Me.grpSelection.Text = "Selection"
        '
        'chkSelect
        '
        Me.chkSelect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSelect.Location = New System.Drawing.Point(20, 20)
        Me.chkSelect.Name = "chkSelect"
        Me.chkSelect.Size = New System.Drawing.Size(236, 16)
        Me.chkSelect.TabIndex = 0
        Me.chkSelect.Text = "Select all employees by default."
        '
        'grpBatch
        '
        Me.grpBatch.Controls.Add(Me.btnBatch)
        Me.grpBatch.Controls.Add(Me.chkBatch)
        Me.grpBatch.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpBatch.Location = New System.Drawing.Point(24, 124)
        Me.grpBatch.Name = "grpBatch"
        Me.grpBatch.Size = New System.Drawing.Size(300, 112)
        Me.grpBatch.TabIndex = 2
        Me.grpBatch.TabStop = False
        Me.grpBatch.Text = "Batch Mode"
        '
        'btnBatch
        '
        Me.btnBatch.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBatch.Location = New System.Drawing.Point(88, 56)
        Me.btnBatch.Name = "btnBatch"
        Me.btnBatch.Size = New System.Drawing.Size(124, 24)
        Me.btnBatch.TabIndex = 1
        Me.btnBatch.Text = "Batch Mode Setup..."
        '
        'chkBatch
        '
        Me.chkBatch.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkBatch.Location = New System.Drawing.Point(20, 20)
        Me.chkBatch.Name = "chkBatch"
        Me.chkBatch.Size = New System.Drawing.Size(256, 16)
        Me.chkBatch.TabIndex = 0
        Me.chkBatch.Text = "Allow the client to enter data using batch mode."
        '
        'grpVisibility
        '
        Me.grpVisibility.Controls.Add(Me.chkVisibility)
        Me.grpVisibility.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpVisibility.Location = New System.Drawing.Point(24, 68)
        Me.grpVisibility.Name = "grpVisibility"
        Me.grpVisibility.Size = New System.Drawing.Size(300, 48)
        Me.grpVisibility.TabIndex = 1
        Me.grpVisibility.TabStop = False
        Me.grpVisibility.Text = "Visibility"
        '
        'chkVisibility
        '
        Me.chkVisibility.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkVisibility.Location = New System.Drawing.Point(20, 20)
        Me.chkVisibility.Name = "chkVisibility"
        Me.chkVisibility.Size = New System.Drawing.Size(236, 16)
        Me.chkVisibility.TabIndex = 0
        Me.chkVisibility.Text = "Allow visibility to be limited to a single client."
        '
        'frmRmPayrollOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(666, 292)
        Me.Controls.Add(Me.grpVisibility)
        Me.Controls.Add(Me.grpBatch)
        Me.Controls.Add(Me.grpSelection)
        Me.Controls.Add(Me.grpDepartments)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.grpLeave)
        Me.Controls.Add(Me.grpWorkPeriod)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRmPayrollOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Remote Payroll Options"
        Me.grpWorkPeriod.ResumeLayout(False)
        Me.grpLeave.ResumeLayout(False)
        Me.grpDepartments.ResumeLayout(False)
        Me.grpSelection.ResumeLayout(False)
        Me.grpBatch.ResumeLayout(False)
        Me.grpVisibility.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
