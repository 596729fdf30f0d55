Partial Class CustomInput

    Friend WithEvents dtp As DatePicker
    Friend WithEvents txt As System.Windows.Forms.TextBox

    'UserControl1 overrides dispose to clean up the component list.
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.dtp = New RenbeTix.Controls.DatePicker
        Me.txt = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'dtp
        '
        Me.dtp.Location = New System.Drawing.Point(0, 0)
        Me.dtp.Name = "dtp"
        Me.dtp.Size = New System.Drawing.Size(116, 20)
        Me.dtp.TabIndex = 0
        Me.dtp.Value = System.Windows.Forms.DateTimePicker.MinimumDateTime
        '
        'txt
        '
        Me.txt.Location = New System.Drawing.Point(0, 0)
        Me.txt.Name = "txt"
        Me.txt.Size = New System.Drawing.Size(100, 20)
        Me.txt.TabIndex = 1
        Me.txt.Visible = False
        '
        'CustomInput
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txt)
        Me.Controls.Add(Me.dtp)
        Me.Name = "CustomInput"
        Me.Size = New System.Drawing.Size(116, 20)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
