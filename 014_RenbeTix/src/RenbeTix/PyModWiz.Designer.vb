Namespace RenbeTix
Partial Class frmPyModGrossUp
   Inherits System.Windows.Forms.Form

   Private components As System.ComponentModel.IContainer

   Friend WithEvents lblNet As System.Windows.Forms.Label
   Friend WithEvents txtNet As System.Windows.Forms.TextBox
   Friend WithEvents cboInc As System.Windows.Forms.ComboBox
   Friend WithEvents lblInc As System.Windows.Forms.Label
   Friend WithEvents btnOK As System.Windows.Forms.Button
   Friend WithEvents btnCancel As System.Windows.Forms.Button
   Friend WithEvents btnHelp As System.Windows.Forms.Button

   ' Form overrides dispose to clean up the component list.
   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      If disposing Then
         If Not (components Is Nothing) Then
            components.Dispose()
         End If
      End If
      MyBase.Dispose(disposing)
   End Sub

   ' Required by the Windows Form Designer
   ' Do not modify the following code with the code editor.
   <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
      Me.lblNet = New System.Windows.Forms.Label
      Me.txtNet = New System.Windows.Forms.TextBox
      Me.cboInc = New System.Windows.Forms.ComboBox
      Me.lblInc = New System.Windows.Forms.Label
      Me.btnOK = New System.Windows.Forms.Button
      Me.btnCancel = New System.Windows.Forms.Button
      Me.btnHelp = New System.Windows.Forms.Button
      Me.SuspendLayout()
      '
      'lblNet
      '
      Me.lblNet.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.lblNet.Location = New System.Drawing.Point(20, 20)
      Me.lblNet.Name = "lblNet"
      Me.lblNet.Size = New System.Drawing.Size(88, 16)
      Me.lblNet.TabIndex = 0
      Me.lblNet.Text = "Desired Net Pay:"
      '
      'txtNet
      '
      Me.txtNet.Location = New System.Drawing.Point(116, 16)
      Me.txtNet.Name = "txtNet"
      Me.txtNet.Size = New System.Drawing.Size(208, 20)
      Me.txtNet.TabIndex = 1
      '
      'cboInc
      '
      Me.cboInc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
      Me.cboInc.Location = New System.Drawing.Point(116, 44)
      Me.cboInc.Name = "cboInc"
      Me.cboInc.Size = New System.Drawing.Size(208, 21)
      Me.cboInc.TabIndex = 3
      '
      'lblInc
      '
      Me.lblInc.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.lblInc.Location = New System.Drawing.Point(20, 48)
      Me.lblInc.Name = "lblInc"
      Me.lblInc.Size = New System.Drawing.Size(88, 16)
      Me.lblInc.TabIndex = 2
      Me.lblInc.Text = "Income to Adjust:"
      '
      'btnOK
      '
      Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnOK.Location = New System.Drawing.Point(20, 88)
      Me.btnOK.Name = "btnOK"
      Me.btnOK.Size = New System.Drawing.Size(96, 24)
      Me.btnOK.TabIndex = 4
      Me.btnOK.Text = "OK"
      '
      'btnCancel
      '
      Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
      Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnCancel.Location = New System.Drawing.Point(124, 88)
      Me.btnCancel.Name = "btnCancel"
      Me.btnCancel.Size = New System.Drawing.Size(96, 24)
      Me.btnCancel.TabIndex = 5
      Me.btnCancel.Text = "Cancel"
      '
      'btnHelp
      '
      Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnHelp.Location = New System.Drawing.Point(228, 88)
      Me.btnHelp.Name = "btnHelp"
      Me.btnHelp.Size = New System.Drawing.Size(96, 24)
      Me.btnHelp.TabIndex = 6
      Me.btnHelp.Text = "Help"
      '
      'frmPyModGrossUp
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.CancelButton = Me.btnCancel
      Me.ClientSize = New System.Drawing.Size(342, 132)
      Me.Controls.Add(Me.btnHelp)
      Me.Controls.Add(Me.btnCancel)
      Me.Controls.Add(Me.btnOK)
      Me.Controls.Add(Me.lblInc)
      Me.Controls.Add(Me.cboInc)
      Me.Controls.Add(Me.txtNet)
      Me.Controls.Add(Me.lblNet)
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
      Me.Name = "frmPyModGrossUp"
      Me.ShowInTaskbar = False
      Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
      Me.Text = " Payroll Gross-Up"
      Me.ResumeLayout(False)
      Me.PerformLayout()

   End Sub

End Class

Partial Class frmPyModNewDed
   Inherits System.Windows.Forms.Form

   Private components As System.ComponentModel.IContainer

   Friend WithEvents btnCancel As System.Windows.Forms.Button
   Friend WithEvents btnOK As System.Windows.Forms.Button
   Friend WithEvents DedList As System.Windows.Forms.ListBox

   ' Form overrides dispose to clean up the component list.
   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      If disposing Then
         If Not (components Is Nothing) Then
            components.Dispose()
         End If
      End If
      MyBase.Dispose(disposing)
   End Sub

   ' Required by the Windows Form Designer
   ' Do not modify the following code with the code editor.
   <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
      Me.btnCancel = New System.Windows.Forms.Button
      Me.btnOK = New System.Windows.Forms.Button
      Me.DedList = New System.Windows.Forms.ListBox
      Me.SuspendLayout()
      '
      'btnCancel
      '
      Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
      Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnCancel.Location = New System.Drawing.Point(188, 268)
      Me.btnCancel.Name = "btnCancel"
      Me.btnCancel.Size = New System.Drawing.Size(96, 24)
      Me.btnCancel.TabIndex = 2
      Me.btnCancel.Text = "Cancel"
      '
      'btnOK
      '
      Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnOK.Location = New System.Drawing.Point(84, 268)
      Me.btnOK.Name = "btnOK"
      Me.btnOK.Size = New System.Drawing.Size(96, 24)
      Me.btnOK.TabIndex = 1
      Me.btnOK.Text = "OK"
      '
      'DedList
      '
      Me.DedList.Location = New System.Drawing.Point(8, 8)
      Me.DedList.Name = "DedList"
      Me.DedList.Size = New System.Drawing.Size(276, 251)
      Me.DedList.TabIndex = 0
      '
      'frmPyModNewDed
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.CancelButton = Me.btnCancel
      Me.ClientSize = New System.Drawing.Size(290, 304)
      Me.Controls.Add(Me.btnCancel)
      Me.Controls.Add(Me.btnOK)
      Me.Controls.Add(Me.DedList)
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
      Me.Name = "frmPyModNewDed"
      Me.ShowInTaskbar = False
      Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
      Me.ResumeLayout(False)

   End Sub

End Class

Partial Class frmPyModNewInc
   Inherits System.Windows.Forms.Form

   Private components As System.ComponentModel.IContainer

   Friend WithEvents IncList As System.Windows.Forms.ListBox
   Friend WithEvents btnOK As System.Windows.Forms.Button
   Friend WithEvents btnCancel As System.Windows.Forms.Button

   ' Form overrides dispose to clean up the component list.
   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      If disposing Then
         If Not (components Is Nothing) Then
            components.Dispose()
         End If
      End If
      MyBase.Dispose(disposing)
   End Sub

   ' Required by the Windows Form Designer
   ' Do not modify the following code with the code editor.
   <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
      Me.IncList = New System.Windows.Forms.ListBox
      Me.btnOK = New System.Windows.Forms.Button
      Me.btnCancel = New System.Windows.Forms.Button
      Me.SuspendLayout()
      '
      'IncList
      '
      Me.IncList.Location = New System.Drawing.Point(8, 8)
      Me.IncList.Name = "IncList"
      Me.IncList.Size = New System.Drawing.Size(276, 251)
      Me.IncList.TabIndex = 0
      '
      'btnOK
      '
      Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnOK.Location = New System.Drawing.Point(84, 268)
      Me.btnOK.Name = "btnOK"
      Me.btnOK.Size = New System.Drawing.Size(96, 24)
      Me.btnOK.TabIndex = 1
      Me.btnOK.Text = "OK"
      '
      'btnCancel
      '
      Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
      Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnCancel.Location = New System.Drawing.Point(188, 268)
      Me.btnCancel.Name = "btnCancel"
      Me.btnCancel.Size = New System.Drawing.Size(96, 24)
      Me.btnCancel.TabIndex = 2
      Me.btnCancel.Text = "Cancel"
      '
      'frmPyModNewInc
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.CancelButton = Me.btnCancel
      Me.ClientSize = New System.Drawing.Size(294, 304)
      Me.Controls.Add(Me.btnCancel)
      Me.Controls.Add(Me.btnOK)
      Me.Controls.Add(Me.IncList)
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
      Me.Name = "frmPyModNewInc"
      Me.ShowInTaskbar = False
      Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
      Me.Text = " Add Another Income"
      Me.ResumeLayout(False)

   End Sub

End Class
End Namespace
