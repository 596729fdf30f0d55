Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVALSANEX_AddCompanyWizard
   Inherits System.Windows.Forms.Form

   'Form overrides dispose to clean up the component list.
   <System.Diagnostics.DebuggerNonUserCode()> _
   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      If disposing AndAlso components IsNot Nothing Then
         components.Dispose()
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
      Me.lblIntro = New System.Windows.Forms.Label
      Me.lblCoName = New System.Windows.Forms.Label
      Me.txtCoName = New System.Windows.Forms.TextBox
      Me.btnCancel = New System.Windows.Forms.Button
      Me.btnAdd = New System.Windows.Forms.Button
      Me.SuspendLayout()
      '
      'lblIntro
      '
      Me.lblIntro.Location = New System.Drawing.Point(12, 12)
      Me.lblIntro.Name = "lblIntro"
      Me.lblIntro.Size = New System.Drawing.Size(376, 44)
      Me.lblIntro.TabIndex = 0
      Me.lblIntro.Text = "This company is not yet set up for RenbeTix Time-on-Line.  Click Add to create it on the Time-on-Line service."
      '
      'lblCoName
      '
      Me.lblCoName.Location = New System.Drawing.Point(12, 66)
      Me.lblCoName.Name = "lblCoName"
      Me.lblCoName.Size = New System.Drawing.Size(92, 16)
      Me.lblCoName.TabIndex = 1
      Me.lblCoName.Text = "Company Name:"
      '
      'txtCoName
      '
      Me.txtCoName.Location = New System.Drawing.Point(108, 62)
      Me.txtCoName.Name = "txtCoName"
      Me.txtCoName.Size = New System.Drawing.Size(280, 20)
      Me.txtCoName.TabIndex = 2
      '
      'btnCancel
      '
      Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
      Me.btnCancel.Location = New System.Drawing.Point(312, 98)
      Me.btnCancel.Name = "btnCancel"
      Me.btnCancel.Size = New System.Drawing.Size(76, 24)
      Me.btnCancel.TabIndex = 4
      Me.btnCancel.Text = "Cancel"
      '
      'btnAdd
      '
      Me.btnAdd.Location = New System.Drawing.Point(230, 98)
      Me.btnAdd.Name = "btnAdd"
      Me.btnAdd.Size = New System.Drawing.Size(76, 24)
      Me.btnAdd.TabIndex = 3
      Me.btnAdd.Text = "&Add"
      '
      'frmVALSANEX_AddCompanyWizard
      '
      Me.AcceptButton = Me.btnAdd
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.CancelButton = Me.btnCancel
      Me.ClientSize = New System.Drawing.Size(400, 134)
      Me.Controls.Add(Me.lblIntro)
      Me.Controls.Add(Me.lblCoName)
      Me.Controls.Add(Me.txtCoName)
      Me.Controls.Add(Me.btnAdd)
      Me.Controls.Add(Me.btnCancel)
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
      Me.MaximizeBox = False
      Me.MinimizeBox = False
      Me.Name = "frmVALSANEX_AddCompanyWizard"
      Me.Text = " RenbeTix Time-on-Line - Add Company"
      Me.ResumeLayout(False)
      Me.PerformLayout()

   End Sub
   Friend WithEvents lblIntro As System.Windows.Forms.Label
   Friend WithEvents lblCoName As System.Windows.Forms.Label
   Friend WithEvents txtCoName As System.Windows.Forms.TextBox
   Friend WithEvents btnCancel As System.Windows.Forms.Button
   Friend WithEvents btnAdd As System.Windows.Forms.Button
End Class
End Namespace
