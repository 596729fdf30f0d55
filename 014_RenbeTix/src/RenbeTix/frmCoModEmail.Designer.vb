Namespace RenbeTix
Partial Class frmCoModEmail
  Inherits System.Windows.Forms.Form

  'Form overrides dispose to clean up the component list.
  Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
    If Disposing Then
      If Not (components Is Nothing) Then
        components.Dispose()
      End If
    End If
    MyBase.Dispose(Disposing)
  End Sub

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  Friend WithEvents btnOK As System.Windows.Forms.Button
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents lbl As System.Windows.Forms.Label
  Friend WithEvents txt As System.Windows.Forms.TextBox

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.btnOK = New System.Windows.Forms.Button()
    Me.btnCancel = New System.Windows.Forms.Button()
    Me.lbl = New System.Windows.Forms.Label()
    Me.txt = New System.Windows.Forms.TextBox()
    Me.SuspendLayout()
    '
    'btnOK
    '
    Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnOK.Location = New System.Drawing.Point(140, 92)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(96, 24)
    Me.btnOK.TabIndex = 2
    Me.btnOK.Text = "OK"
    '
    'btnCancel
    '
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnCancel.Location = New System.Drawing.Point(244, 92)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(96, 24)
    Me.btnCancel.TabIndex = 3
    Me.btnCancel.Text = "Cancel"
    '
    'lbl
    '
    Me.lbl.Location = New System.Drawing.Point(16, 20)
    Me.lbl.Name = "lbl"
    Me.lbl.Size = New System.Drawing.Size(324, 28)
    Me.lbl.TabIndex = 0
    Me.lbl.Text = "Enter this an email address to be used as the ""From"" address for this company:"
    '
    'txt
    '
    Me.txt.Location = New System.Drawing.Point(16, 56)
    Me.txt.Name = "txt"
    Me.txt.Size = New System.Drawing.Size(324, 20)
    Me.txt.TabIndex = 1
    '
    'frmCoModEmail
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.CancelButton = Me.btnCancel
    Me.ClientSize = New System.Drawing.Size(362, 144)
    Me.Controls.Add(Me.txt)
    Me.Controls.Add(Me.lbl)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.btnOK)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.Name = "frmCoModEmail"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = " Company Email ""From""  Address"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

End Class
End Namespace
