Namespace RenbeTix
Partial Class frmCoModAdvFederal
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

  Friend WithEvents grpSSAN As System.Windows.Forms.GroupBox
  Friend WithEvents chkSSAN As System.Windows.Forms.CheckBox
  Friend WithEvents btnHelp As System.Windows.Forms.Button
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents btnOK As System.Windows.Forms.Button

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.grpSSAN = New System.Windows.Forms.GroupBox()
    Me.chkSSAN = New System.Windows.Forms.CheckBox()
    Me.btnHelp = New System.Windows.Forms.Button()
    Me.btnCancel = New System.Windows.Forms.Button()
    Me.btnOK = New System.Windows.Forms.Button()
    Me.grpSSAN.SuspendLayout()
    Me.SuspendLayout()
    '
    'grpSSAN
    '
    Me.grpSSAN.Controls.Add(Me.chkSSAN)
    Me.grpSSAN.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.grpSSAN.Location = New System.Drawing.Point(20, 16)
    Me.grpSSAN.Name = "grpSSAN"
    Me.grpSSAN.Size = New System.Drawing.Size(368, 80)
    Me.grpSSAN.TabIndex = 0
    Me.grpSSAN.TabStop = False
    '
    'chkSSAN
    '
    Me.chkSSAN.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.chkSSAN.Location = New System.Drawing.Point(24, 28)
    Me.chkSSAN.Name = "chkSSAN"
    Me.chkSSAN.Size = New System.Drawing.Size(324, 32)
    Me.chkSSAN.TabIndex = 0
    Me.chkSSAN.Text = "Use a social security number in lieu of a federal employer identification number."
    '
    'btnHelp
    '
    Me.btnHelp.CausesValidation = False
    Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnHelp.Location = New System.Drawing.Point(292, 116)
    Me.btnHelp.Name = "btnHelp"
    Me.btnHelp.Size = New System.Drawing.Size(96, 24)
    Me.btnHelp.TabIndex = 4
    Me.btnHelp.Text = "Help"
    '
    'btnCancel
    '
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnCancel.Location = New System.Drawing.Point(188, 116)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(96, 24)
    Me.btnCancel.TabIndex = 3
    Me.btnCancel.Text = "Cancel"
    '
    'btnOK
    '
    Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnOK.Location = New System.Drawing.Point(84, 116)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(96, 24)
    Me.btnOK.TabIndex = 2
    Me.btnOK.Text = "OK"
    '
    'frmCoModAdvFederal
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.CancelButton = Me.btnCancel
    Me.ClientSize = New System.Drawing.Size(410, 168)
    Me.Controls.Add(Me.btnHelp)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.btnOK)
    Me.Controls.Add(Me.grpSSAN)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.Name = "frmCoModAdvFederal"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = " Company Setup - Advanced Federal Settings"
    Me.grpSSAN.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub

End Class
End Namespace
