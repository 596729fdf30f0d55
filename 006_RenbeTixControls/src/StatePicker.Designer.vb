<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StatePicker
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cbo As System.Windows.Forms.ComboBox
    Friend WithEvents txt As System.Windows.Forms.TextBox
    Friend WithEvents lbl As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cbo = New System.Windows.Forms.ComboBox
        Me.txt = New System.Windows.Forms.TextBox
        Me.lbl = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cbo
        '
        Me.cbo.DropDownWidth = 170
        Me.cbo.Location = New System.Drawing.Point(0, 0)
        Me.cbo.MaxDropDownItems = 20
        Me.cbo.Name = "cbo"
        Me.cbo.Size = New System.Drawing.Size(52, 21)
        Me.cbo.Sorted = True
        Me.cbo.TabIndex = 0
        Me.cbo.TabStop = False
        '
        'txt
        '
        Me.txt.BackColor = System.Drawing.SystemColors.Window
        Me.txt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt.Location = New System.Drawing.Point(3, 4)
        Me.txt.MaxLength = 2
        Me.txt.Name = "txt"
        Me.txt.Size = New System.Drawing.Size(28, 13)
        Me.txt.TabIndex = 1
        '
        'lbl
        '
        Me.lbl.BackColor = System.Drawing.SystemColors.Window
        Me.lbl.Location = New System.Drawing.Point(2, 2)
        Me.lbl.Name = "lbl"
        Me.lbl.Size = New System.Drawing.Size(32, 16)
        Me.lbl.TabIndex = 2
        '
        'StatePicker
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txt)
        Me.Controls.Add(Me.lbl)
        Me.Controls.Add(Me.cbo)
        Me.Name = "StatePicker"
        Me.Size = New System.Drawing.Size(56, 22)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
