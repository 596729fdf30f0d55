<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCkEdit_BlockLayoutAdv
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
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblBlock0 As System.Windows.Forms.Label
    Friend WithEvents txtBlock0 As System.Windows.Forms.TextBox
    Friend WithEvents txtBlock1 As System.Windows.Forms.TextBox
    Friend WithEvents lblBlock1 As System.Windows.Forms.Label
    Friend WithEvents txtBlock2 As System.Windows.Forms.TextBox
    Friend WithEvents lblBlock2 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblBlock0 = New System.Windows.Forms.Label
        Me.txtBlock0 = New System.Windows.Forms.TextBox
        Me.txtBlock1 = New System.Windows.Forms.TextBox
        Me.lblBlock1 = New System.Windows.Forms.Label
        Me.txtBlock2 = New System.Windows.Forms.TextBox
        Me.lblBlock2 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(296, 52)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(296, 20)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "OK"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(296, 84)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 10
        Me.btnHelp.Text = "Help"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(96, 20)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.ReadOnly = True
        Me.txtTitle.Size = New System.Drawing.Size(152, 20)
        Me.txtTitle.TabIndex = 1
        Me.txtTitle.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitle.Location = New System.Drawing.Point(28, 24)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(64, 16)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Check Style:"
        '
        'lblBlock0
        '
        Me.lblBlock0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBlock0.Location = New System.Drawing.Point(76, 72)
        Me.lblBlock0.Name = "lblBlock0"
        Me.lblBlock0.Size = New System.Drawing.Size(88, 16)
        Me.lblBlock0.TabIndex = 2
        Me.lblBlock0.Text = "Block 1 Position:"
        '
        'txtBlock0
        '
        Me.txtBlock0.Location = New System.Drawing.Point(168, 68)
        Me.txtBlock0.Name = "txtBlock0"
        Me.txtBlock0.Size = New System.Drawing.Size(56, 20)
        Me.txtBlock0.TabIndex = 3
        '
        'txtBlock1
        '
        Me.txtBlock1.Location = New System.Drawing.Point(168, 96)
        Me.txtBlock1.Name = "txtBlock1"
        Me.txtBlock1.Size = New System.Drawing.Size(56, 20)
        Me.txtBlock1.TabIndex = 5
        '
        'lblBlock1
        '
        Me.lblBlock1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBlock1.Location = New System.Drawing.Point(76, 100)
        Me.lblBlock1.Name = "lblBlock1"
        Me.lblBlock1.Size = New System.Drawing.Size(88, 16)
        Me.lblBlock1.TabIndex = 4
        Me.lblBlock1.Text = "Block 2 Position:"
        '
        'txtBlock2
        '
        Me.txtBlock2.Location = New System.Drawing.Point(168, 124)
        Me.txtBlock2.Name = "txtBlock2"
        Me.txtBlock2.Size = New System.Drawing.Size(56, 20)
        Me.txtBlock2.TabIndex = 7
        '
        'lblBlock2
        '
        Me.lblBlock2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBlock2.Location = New System.Drawing.Point(76, 128)
        Me.lblBlock2.Name = "lblBlock2"
        Me.lblBlock2.Size = New System.Drawing.Size(88, 16)
        Me.lblBlock2.TabIndex = 6
        Me.lblBlock2.Text = "Block 3 Position:"
        '
        'frmCkEdit_BlockLayoutAdv
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(416, 190)
        Me.Controls.Add(Me.txtBlock2)
        Me.Controls.Add(Me.lblBlock2)
        Me.Controls.Add(Me.txtBlock1)
        Me.Controls.Add(Me.lblBlock1)
        Me.Controls.Add(Me.txtBlock0)
        Me.Controls.Add(Me.lblBlock0)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmCkEdit_BlockLayoutAdv"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Check Style Block Positions"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
