Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTmProcessDialog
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
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.btnYes = New System.Windows.Forms.Button()
        Me.btnYesToAll = New System.Windows.Forms.Button()
        Me.btnNo = New System.Windows.Forms.Button()
        Me.btnNoToAll = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblMessage
        '
        Me.lblMessage.AutoSize = False
        Me.lblMessage.Location = New System.Drawing.Point(12, 12)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(448, 90)
        Me.lblMessage.TabIndex = 0
        '
        'btnYes
        '
        Me.btnYes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnYes.Location = New System.Drawing.Point(26, 114)
        Me.btnYes.Name = "btnYes"
        Me.btnYes.Size = New System.Drawing.Size(82, 24)
        Me.btnYes.TabIndex = 1
        Me.btnYes.Text = "&Yes"
        '
        'btnYesToAll
        '
        Me.btnYesToAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnYesToAll.Location = New System.Drawing.Point(114, 114)
        Me.btnYesToAll.Name = "btnYesToAll"
        Me.btnYesToAll.Size = New System.Drawing.Size(82, 24)
        Me.btnYesToAll.TabIndex = 2
        Me.btnYesToAll.Text = "Yes to &All"
        '
        'btnNo
        '
        Me.btnNo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNo.Location = New System.Drawing.Point(202, 114)
        Me.btnNo.Name = "btnNo"
        Me.btnNo.Size = New System.Drawing.Size(82, 24)
        Me.btnNo.TabIndex = 3
        Me.btnNo.Text = "&No"
        '
        'btnNoToAll
        '
        Me.btnNoToAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNoToAll.Location = New System.Drawing.Point(290, 114)
        Me.btnNoToAll.Name = "btnNoToAll"
        Me.btnNoToAll.Size = New System.Drawing.Size(82, 24)
        Me.btnNoToAll.TabIndex = 4
        Me.btnNoToAll.Text = "N&o to All"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(378, 114)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(82, 24)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'frmTmProcessDialog
        '
        Me.CancelButton = Me.btnCancel
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(472, 150)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnNoToAll)
        Me.Controls.Add(Me.btnNo)
        Me.Controls.Add(Me.btnYesToAll)
        Me.Controls.Add(Me.btnYes)
        Me.Controls.Add(Me.lblMessage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = False
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTmProcessDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Pay Period and Pay Frequency"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents btnYes As System.Windows.Forms.Button
    Friend WithEvents btnYesToAll As System.Windows.Forms.Button
    Friend WithEvents btnNo As System.Windows.Forms.Button
    Friend WithEvents btnNoToAll As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
End Namespace
