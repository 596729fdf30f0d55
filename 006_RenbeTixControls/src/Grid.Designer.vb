Partial Public Class Grid
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents pnl As System.Windows.Forms.Panel
    Friend WithEvents scr As System.Windows.Forms.VScrollBar
    Friend WithEvents picHeading As System.Windows.Forms.PictureBox
    Friend WithEvents picGrid As System.Windows.Forms.PictureBox
    Friend WithEvents txt As System.Windows.Forms.TextBox

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
        Me.pnl = New System.Windows.Forms.Panel
        Me.txt = New System.Windows.Forms.TextBox
        Me.picHeading = New System.Windows.Forms.PictureBox
        Me.picGrid = New System.Windows.Forms.PictureBox
        Me.scr = New System.Windows.Forms.VScrollBar
        Me.pnl.SuspendLayout()
        CType(Me.picHeading, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnl
        '
        Me.pnl.BackColor = System.Drawing.SystemColors.Window
        Me.pnl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnl.Controls.Add(Me.txt)
        Me.pnl.Controls.Add(Me.picHeading)
        Me.pnl.Controls.Add(Me.picGrid)
        Me.pnl.Location = New System.Drawing.Point(16, 12)
        Me.pnl.Name = "pnl"
        Me.pnl.Size = New System.Drawing.Size(268, 188)
        Me.pnl.TabIndex = 0
        '
        'txt
        '
        Me.txt.BackColor = System.Drawing.SystemColors.Window
        Me.txt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt.Location = New System.Drawing.Point(72, 148)
        Me.txt.Name = "txt"
        Me.txt.Size = New System.Drawing.Size(40, 13)
        Me.txt.TabIndex = 0
        Me.txt.Text = "XXXXXXXXXXXXXXX"
        Me.txt.Visible = False
        '
        'picHeading
        '
        Me.picHeading.BackColor = System.Drawing.SystemColors.Control
        Me.picHeading.Location = New System.Drawing.Point(32, 8)
        Me.picHeading.Name = "picHeading"
        Me.picHeading.Size = New System.Drawing.Size(168, 32)
        Me.picHeading.TabIndex = 0
        Me.picHeading.TabStop = False
        '
        'picGrid
        '
        Me.picGrid.BackColor = System.Drawing.SystemColors.Window
        Me.picGrid.Location = New System.Drawing.Point(24, 68)
        Me.picGrid.Name = "picGrid"
        Me.picGrid.Size = New System.Drawing.Size(176, 56)
        Me.picGrid.TabIndex = 1
        Me.picGrid.TabStop = False
        '
        'scr
        '
        Me.scr.LargeChange = 1
        Me.scr.Location = New System.Drawing.Point(312, 96)
        Me.scr.Name = "scr"
        Me.scr.Size = New System.Drawing.Size(16, 36)
        Me.scr.TabIndex = 1
        '
        'Grid
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.scr)
        Me.Controls.Add(Me.pnl)
        Me.Name = "Grid"
        Me.Size = New System.Drawing.Size(416, 260)
        Me.pnl.ResumeLayout(False)
        Me.pnl.PerformLayout()
        CType(Me.picHeading, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
