Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTmOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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

    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents chkWeekLimit As System.Windows.Forms.CheckBox
    Friend WithEvents chkExistingPayroll As System.Windows.Forms.CheckBox
    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.chkWeekLimit = New System.Windows.Forms.CheckBox
        Me.chkExistingPayroll = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(132, 108)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(236, 108)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(340, 108)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 4
        Me.btnHelp.Text = "Help"
        '
        'chkWeekLimit
        '
        Me.chkWeekLimit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkWeekLimit.Location = New System.Drawing.Point(28, 24)
        Me.chkWeekLimit.Name = "chkWeekLimit"
        Me.chkWeekLimit.Size = New System.Drawing.Size(408, 16)
        Me.chkWeekLimit.TabIndex = 0
        Me.chkWeekLimit.Text = "Warn if the selected period exceeds the requirements for a certified payroll repo" & _
            "rt."
        '
        'chkExistingPayroll
        '
        Me.chkExistingPayroll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkExistingPayroll.Location = New System.Drawing.Point(28, 56)
        Me.chkExistingPayroll.Name = "chkExistingPayroll"
        Me.chkExistingPayroll.Size = New System.Drawing.Size(408, 16)
        Me.chkExistingPayroll.TabIndex = 1
        Me.chkExistingPayroll.Text = "Skip employees with an existing payroll record."
        '
        'frmTmOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(454, 168)
        Me.Controls.Add(Me.chkExistingPayroll)
        Me.Controls.Add(Me.chkWeekLimit)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmTmOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " Timesheet Processing Options"
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
