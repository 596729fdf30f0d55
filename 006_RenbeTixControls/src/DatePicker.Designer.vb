Partial Class DatePicker

    Friend WithEvents dtp As System.Windows.Forms.DateTimePicker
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.dtp = New System.Windows.Forms.DateTimePicker
        Me.txt = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'dtp
        '
        Me.dtp.CustomFormat = ""
        Me.dtp.Location = New System.Drawing.Point(0, 0)
        Me.dtp.Name = "dtp"
        Me.dtp.Size = New System.Drawing.Size(132, 20)
        Me.dtp.TabIndex = 0
        Me.dtp.TabStop = False
        '
        'txt
        '
        Me.txt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt.Location = New System.Drawing.Point(4, 4)
        Me.txt.Name = "txt"
        Me.txt.Size = New System.Drawing.Size(104, 13)
        Me.txt.TabIndex = 0
        '
        'DatePicker
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txt)
        Me.Controls.Add(Me.dtp)
        Me.Name = "DatePicker"
        Me.Size = New System.Drawing.Size(136, 24)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
