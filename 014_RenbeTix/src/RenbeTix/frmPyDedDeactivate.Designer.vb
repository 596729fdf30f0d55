Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPyDedDeactivate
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblDeduction = New System.Windows.Forms.Label()
        Me.cboDeduction = New System.Windows.Forms.ComboBox()
        Me.lblEmployees = New System.Windows.Forms.Label()
        Me.lstEmployees = New System.Windows.Forms.CheckedListBox()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblDeduction
        '
        Me.lblDeduction.AutoSize = False
        Me.lblDeduction.Location = New System.Drawing.Point(12, 15)
        Me.lblDeduction.Name = "lblDeduction"
        Me.lblDeduction.Size = New System.Drawing.Size(80, 16)
        Me.lblDeduction.TabIndex = 0
        Me.lblDeduction.Text = "Deduction:"
        '
        'cboDeduction
        '
        Me.cboDeduction.Location = New System.Drawing.Point(96, 12)
        Me.cboDeduction.Name = "cboDeduction"
        Me.cboDeduction.Size = New System.Drawing.Size(272, 21)
        Me.cboDeduction.TabIndex = 1
        Me.cboDeduction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblEmployees
        '
        Me.lblEmployees.AutoSize = False
        Me.lblEmployees.Location = New System.Drawing.Point(12, 44)
        Me.lblEmployees.Name = "lblEmployees"
        Me.lblEmployees.Size = New System.Drawing.Size(356, 16)
        Me.lblEmployees.TabIndex = 2
        Me.lblEmployees.Text = "Employees whose deduction is to stop:"
        '
        'lstEmployees
        '
        Me.lstEmployees.Location = New System.Drawing.Point(12, 64)
        Me.lstEmployees.Name = "lstEmployees"
        Me.lstEmployees.Size = New System.Drawing.Size(356, 224)
        Me.lstEmployees.TabIndex = 3
        Me.lstEmployees.CheckOnClick = True
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(12, 304)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(82, 24)
        Me.btnHelp.TabIndex = 4
        Me.btnHelp.Text = "&Help"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(198, 304)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(82, 24)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(286, 304)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(82, 24)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'frmPyDedDeactivate
        '
        Me.CancelButton = Me.btnCancel
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(380, 340)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.lstEmployees)
        Me.Controls.Add(Me.lblEmployees)
        Me.Controls.Add(Me.cboDeduction)
        Me.Controls.Add(Me.lblDeduction)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = False
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPyDedDeactivate"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Deactivate Deductions"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblDeduction As System.Windows.Forms.Label
    Friend WithEvents cboDeduction As System.Windows.Forms.ComboBox
    Friend WithEvents lblEmployees As System.Windows.Forms.Label
    Friend WithEvents lstEmployees As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
End Namespace
