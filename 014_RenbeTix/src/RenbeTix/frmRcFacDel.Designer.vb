Namespace RenbeTix
Partial Class frmRcFacDel
  Inherits System.Windows.Forms.Form

  'Form overrides dispose to clean up the component list.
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
  Friend WithEvents btnHelp As System.Windows.Forms.Button
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents btnOK As System.Windows.Forms.Button
  Friend WithEvents txtFactor As System.Windows.Forms.TextBox
  Friend WithEvents lblFactor As System.Windows.Forms.Label
  Friend WithEvents rdoAll As System.Windows.Forms.RadioButton
  Friend WithEvents txtName As System.Windows.Forms.TextBox
  Friend WithEvents lblName As System.Windows.Forms.Label
  Friend WithEvents rdoOne As System.Windows.Forms.RadioButton
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.btnHelp = New System.Windows.Forms.Button
    Me.btnCancel = New System.Windows.Forms.Button
    Me.btnOK = New System.Windows.Forms.Button
    Me.txtFactor = New System.Windows.Forms.TextBox
    Me.lblFactor = New System.Windows.Forms.Label
    Me.rdoAll = New System.Windows.Forms.RadioButton
    Me.txtName = New System.Windows.Forms.TextBox
    Me.lblName = New System.Windows.Forms.Label
    Me.rdoOne = New System.Windows.Forms.RadioButton
    Me.SuspendLayout()
    '
    'btnHelp
    '
    Me.btnHelp.CausesValidation = False
    Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnHelp.Location = New System.Drawing.Point(272, 164)
    Me.btnHelp.Name = "btnHelp"
    Me.btnHelp.Size = New System.Drawing.Size(96, 24)
    Me.btnHelp.TabIndex = 8
    Me.btnHelp.Text = "Help"
    '
    'btnCancel
    '
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnCancel.Location = New System.Drawing.Point(168, 164)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(96, 24)
    Me.btnCancel.TabIndex = 7
    Me.btnCancel.Text = "Cancel"
    '
    'btnOK
    '
    Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnOK.Location = New System.Drawing.Point(64, 164)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(96, 24)
    Me.btnOK.TabIndex = 6
    Me.btnOK.Text = "OK"
    '
    'txtFactor
    '
    Me.txtFactor.Location = New System.Drawing.Point(100, 44)
    Me.txtFactor.Name = "txtFactor"
    Me.txtFactor.ReadOnly = True
    Me.txtFactor.Size = New System.Drawing.Size(268, 20)
    Me.txtFactor.TabIndex = 3
    Me.txtFactor.TabStop = False
    '
    'lblFactor
    '
    Me.lblFactor.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblFactor.Location = New System.Drawing.Point(20, 48)
    Me.lblFactor.Name = "lblFactor"
    Me.lblFactor.Size = New System.Drawing.Size(76, 16)
    Me.lblFactor.TabIndex = 2
    Me.lblFactor.Text = "Compensation:"
    '
    'rdoAll
    '
    Me.rdoAll.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.rdoAll.Location = New System.Drawing.Point(100, 108)
    Me.rdoAll.Name = "rdoAll"
    Me.rdoAll.Size = New System.Drawing.Size(220, 20)
    Me.rdoAll.TabIndex = 5
    Me.rdoAll.Text = "Delete from from all recipients."
    '
    'txtName
    '
    Me.txtName.Location = New System.Drawing.Point(100, 16)
    Me.txtName.Name = "txtName"
    Me.txtName.ReadOnly = True
    Me.txtName.Size = New System.Drawing.Size(268, 20)
    Me.txtName.TabIndex = 1
    Me.txtName.TabStop = False
    '
    'lblName
    '
    Me.lblName.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblName.Location = New System.Drawing.Point(20, 20)
    Me.lblName.Name = "lblName"
    Me.lblName.Size = New System.Drawing.Size(76, 16)
    Me.lblName.TabIndex = 0
    Me.lblName.Text = "Recipient:"
    '
    'rdoOne
    '
    Me.rdoOne.Checked = True
    Me.rdoOne.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.rdoOne.Location = New System.Drawing.Point(100, 80)
    Me.rdoOne.Name = "rdoOne"
    Me.rdoOne.Size = New System.Drawing.Size(220, 20)
    Me.rdoOne.TabIndex = 4
    Me.rdoOne.TabStop = True
    Me.rdoOne.Text = "Delete from this recipient only."
    '
    'frmRcFacDel
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.CancelButton = Me.btnCancel
    Me.ClientSize = New System.Drawing.Size(390, 212)
    Me.Controls.Add(Me.btnHelp)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.btnOK)
    Me.Controls.Add(Me.txtFactor)
    Me.Controls.Add(Me.lblFactor)
    Me.Controls.Add(Me.rdoAll)
    Me.Controls.Add(Me.txtName)
    Me.Controls.Add(Me.lblName)
    Me.Controls.Add(Me.rdoOne)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.Name = "frmRcFacDel"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

End Class
End Namespace
