Namespace RenbeTix
Partial Class frmEmFacDel
   Inherits System.Windows.Forms.Form
	#Region " Windows Form Designer generated code "

   'Form overrides dispose to clean up the component list.
   Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
      If disposing AndAlso components IsNot Nothing Then
         components.Dispose()
      End If
      MyBase.Dispose(disposing)
   End Sub

   'Required by the Windows Form Designer
   Private components As System.ComponentModel.IContainer

   Friend WithEvents rdoOne As System.Windows.Forms.RadioButton
   Friend WithEvents rdoAll As System.Windows.Forms.RadioButton
   Friend WithEvents lblFactor As System.Windows.Forms.Label
   Friend WithEvents btnOK As System.Windows.Forms.Button
   Friend WithEvents btnCancel As System.Windows.Forms.Button
   Friend WithEvents btnHelp As System.Windows.Forms.Button
   Friend WithEvents txtFactor As System.Windows.Forms.TextBox
   Friend WithEvents lblName As System.Windows.Forms.Label
   Friend WithEvents txtName As System.Windows.Forms.TextBox

   'Required method for Designer support - do not modify
   'the contents of this method with the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
      Me.rdoOne = New System.Windows.Forms.RadioButton
      Me.lblName = New System.Windows.Forms.Label
      Me.txtName = New System.Windows.Forms.TextBox
      Me.rdoAll = New System.Windows.Forms.RadioButton
      Me.txtFactor = New System.Windows.Forms.TextBox
      Me.lblFactor = New System.Windows.Forms.Label
      Me.btnOK = New System.Windows.Forms.Button
      Me.btnCancel = New System.Windows.Forms.Button
      Me.btnHelp = New System.Windows.Forms.Button
      Me.SuspendLayout()
      '
      'rdoOne
      '
      Me.rdoOne.Checked = True
      Me.rdoOne.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.rdoOne.Location = New System.Drawing.Point(104, 84)
      Me.rdoOne.Name = "rdoOne"
      Me.rdoOne.Size = New System.Drawing.Size(220, 20)
      Me.rdoOne.TabIndex = 4
      Me.rdoOne.TabStop = True
      Me.rdoOne.Text = "Delete from this employee only."
      '
      'lblName
      '
      Me.lblName.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.lblName.Location = New System.Drawing.Point(24, 24)
      Me.lblName.Name = "lblName"
      Me.lblName.Size = New System.Drawing.Size(76, 16)
      Me.lblName.TabIndex = 0
      Me.lblName.Text = "Employee:"
      '
      'txtName
      '
      Me.txtName.Location = New System.Drawing.Point(104, 20)
      Me.txtName.Name = "txtName"
      Me.txtName.ReadOnly = True
      Me.txtName.Size = New System.Drawing.Size(268, 20)
      Me.txtName.TabIndex = 1
      Me.txtName.TabStop = False
      '
      'rdoAll
      '
      Me.rdoAll.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.rdoAll.Location = New System.Drawing.Point(104, 112)
      Me.rdoAll.Name = "rdoAll"
      Me.rdoAll.Size = New System.Drawing.Size(220, 20)
      Me.rdoAll.TabIndex = 5
      Me.rdoAll.Text = "Delete from from all employees."
      '
      'txtFactor
      '
      Me.txtFactor.Location = New System.Drawing.Point(104, 48)
      Me.txtFactor.Name = "txtFactor"
      Me.txtFactor.ReadOnly = True
      Me.txtFactor.Size = New System.Drawing.Size(268, 20)
      Me.txtFactor.TabIndex = 3
      Me.txtFactor.TabStop = False
      '
      'lblFactor
      '
      Me.lblFactor.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.lblFactor.Location = New System.Drawing.Point(24, 52)
      Me.lblFactor.Name = "lblFactor"
      Me.lblFactor.Size = New System.Drawing.Size(76, 16)
      Me.lblFactor.TabIndex = 2
      Me.lblFactor.Text = "Income:"
      '
      'btnOK
      '
      Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnOK.Location = New System.Drawing.Point(68, 168)
      Me.btnOK.Name = "btnOK"
      Me.btnOK.Size = New System.Drawing.Size(96, 24)
      Me.btnOK.TabIndex = 6
      Me.btnOK.Text = "OK"
      '
      'btnCancel
      '
      Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
      Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnCancel.Location = New System.Drawing.Point(172, 168)
      Me.btnCancel.Name = "btnCancel"
      Me.btnCancel.Size = New System.Drawing.Size(96, 24)
      Me.btnCancel.TabIndex = 7
      Me.btnCancel.Text = "Cancel"
      '
      'btnHelp
      '
      Me.btnHelp.CausesValidation = False
      Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnHelp.Location = New System.Drawing.Point(276, 168)
      Me.btnHelp.Name = "btnHelp"
      Me.btnHelp.Size = New System.Drawing.Size(96, 24)
      Me.btnHelp.TabIndex = 8
      Me.btnHelp.Text = "Help"
      '
      'frmEmFacDel
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.CancelButton = Me.btnCancel
      Me.ClientSize = New System.Drawing.Size(394, 216)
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
      Me.Name = "frmEmFacDel"
      Me.ShowInTaskbar = False
      Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
      Me.ResumeLayout(False)
      Me.PerformLayout()

   End Sub

#End Region

End Class
End Namespace
