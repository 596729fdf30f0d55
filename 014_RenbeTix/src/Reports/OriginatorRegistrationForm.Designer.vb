Namespace Reports
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OriginatorRegistrationForm
  Inherits System.Windows.Forms.Form

  'Form overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    Try
      If disposing AndAlso components IsNot Nothing Then
        components.Dispose()
      End If
    Finally
      MyBase.Dispose(disposing)
    End Try
  End Sub

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.btnHelp = New System.Windows.Forms.Button
    Me.btnCancel = New System.Windows.Forms.Button
    Me.btnOK = New System.Windows.Forms.Button
    Me.cboRegType = New System.Windows.Forms.ComboBox
    Me.lblRegType = New System.Windows.Forms.Label
    Me.txtRegEFIN = New System.Windows.Forms.TextBox
    Me.lblRegEFIN = New System.Windows.Forms.Label
    Me.txtRegPIN = New System.Windows.Forms.TextBox
    Me.lblRegPIN = New System.Windows.Forms.Label
    Me.SuspendLayout()
    '
    'btnHelp
    '
    Me.btnHelp.CausesValidation = False
    Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnHelp.Location = New System.Drawing.Point(227, 76)
    Me.btnHelp.Name = "btnHelp"
    Me.btnHelp.Size = New System.Drawing.Size(96, 24)
    Me.btnHelp.TabIndex = 8
    Me.btnHelp.Text = "Help"
    '
    'btnCancel
    '
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnCancel.Location = New System.Drawing.Point(227, 46)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(96, 24)
    Me.btnCancel.TabIndex = 7
    Me.btnCancel.Text = "Cancel"
    '
    'btnOK
    '
    Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnOK.Location = New System.Drawing.Point(227, 16)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(96, 24)
    Me.btnOK.TabIndex = 6
    Me.btnOK.Text = "OK"
    '
    'cboRegType
    '
    Me.cboRegType.FormattingEnabled = True
    Me.cboRegType.Location = New System.Drawing.Point(59, 19)
    Me.cboRegType.Name = "cboRegType"
    Me.cboRegType.Size = New System.Drawing.Size(151, 21)
    Me.cboRegType.TabIndex = 1
    '
    'lblRegType
    '
    Me.lblRegType.AutoSize = True
    Me.lblRegType.Location = New System.Drawing.Point(19, 22)
    Me.lblRegType.Name = "lblRegType"
    Me.lblRegType.Size = New System.Drawing.Size(34, 13)
    Me.lblRegType.TabIndex = 0
    Me.lblRegType.Text = "Type:"
    '
    'txtRegEFIN
    '
    Me.txtRegEFIN.Location = New System.Drawing.Point(59, 46)
    Me.txtRegEFIN.MaxLength = 6
    Me.txtRegEFIN.Name = "txtRegEFIN"
    Me.txtRegEFIN.Size = New System.Drawing.Size(101, 20)
    Me.txtRegEFIN.TabIndex = 3
    '
    'lblRegEFIN
    '
    Me.lblRegEFIN.AutoSize = True
    Me.lblRegEFIN.Location = New System.Drawing.Point(19, 49)
    Me.lblRegEFIN.Name = "lblRegEFIN"
    Me.lblRegEFIN.Size = New System.Drawing.Size(34, 13)
    Me.lblRegEFIN.TabIndex = 2
    Me.lblRegEFIN.Text = "EFIN:"
    '
    'txtRegPIN
    '
    Me.txtRegPIN.Location = New System.Drawing.Point(59, 72)
    Me.txtRegPIN.MaxLength = 10
    Me.txtRegPIN.Name = "txtRegPIN"
    Me.txtRegPIN.Size = New System.Drawing.Size(101, 20)
    Me.txtRegPIN.TabIndex = 5
    '
    'lblRegPIN
    '
    Me.lblRegPIN.AutoSize = True
    Me.lblRegPIN.Location = New System.Drawing.Point(19, 75)
    Me.lblRegPIN.Name = "lblRegPIN"
    Me.lblRegPIN.Size = New System.Drawing.Size(28, 13)
    Me.lblRegPIN.TabIndex = 4
    Me.lblRegPIN.Text = "PIN:"
    '
    'frmRxTX_US_94x_Registration
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(346, 133)
    Me.Controls.Add(Me.txtRegPIN)
    Me.Controls.Add(Me.lblRegPIN)
    Me.Controls.Add(Me.txtRegEFIN)
    Me.Controls.Add(Me.lblRegEFIN)
    Me.Controls.Add(Me.cboRegType)
    Me.Controls.Add(Me.lblRegType)
    Me.Controls.Add(Me.btnHelp)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.btnOK)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.Name = "frmRxTX_US_94x_Registration"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = " Efile (94x) Originator Registration"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

  Friend WithEvents btnHelp As System.Windows.Forms.Button
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents btnOK As System.Windows.Forms.Button
  Friend WithEvents cboRegType As System.Windows.Forms.ComboBox
  Friend WithEvents lblRegType As System.Windows.Forms.Label
  Friend WithEvents txtRegEFIN As System.Windows.Forms.TextBox
  Friend WithEvents lblRegEFIN As System.Windows.Forms.Label
  Friend WithEvents txtRegPIN As System.Windows.Forms.TextBox
  Friend WithEvents lblRegPIN As System.Windows.Forms.Label

End Class
End Namespace
