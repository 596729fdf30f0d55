Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDDIntercept_Transmit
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
    Me.lblOriginator = New System.Windows.Forms.Label
    Me.txtOriginator = New System.Windows.Forms.TextBox
    Me.lblFile = New System.Windows.Forms.Label
    Me.txtFile = New System.Windows.Forms.TextBox
    Me.lblChallenge = New System.Windows.Forms.Label
    Me.txtAnswer = New System.Windows.Forms.TextBox
    Me.btnHelp = New System.Windows.Forms.Button
    Me.btnCancel = New System.Windows.Forms.Button
    Me.btnTransmit = New System.Windows.Forms.Button
    Me.SuspendLayout()
    '
    'lblOriginator
    '
    Me.lblOriginator.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblOriginator.Location = New System.Drawing.Point(12, 16)
    Me.lblOriginator.Name = "lblOriginator"
    Me.lblOriginator.Size = New System.Drawing.Size(80, 16)
    Me.lblOriginator.TabIndex = 0
    Me.lblOriginator.Text = "Originator:"
    '
    'txtOriginator
    '
    Me.txtOriginator.Location = New System.Drawing.Point(96, 12)
    Me.txtOriginator.Name = "txtOriginator"
    Me.txtOriginator.ReadOnly = True
    Me.txtOriginator.Size = New System.Drawing.Size(292, 20)
    Me.txtOriginator.TabIndex = 1
    Me.txtOriginator.TabStop = False
    '
    'lblFile
    '
    Me.lblFile.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblFile.Location = New System.Drawing.Point(12, 42)
    Me.lblFile.Name = "lblFile"
    Me.lblFile.Size = New System.Drawing.Size(80, 16)
    Me.lblFile.TabIndex = 2
    Me.lblFile.Text = "ACH File:"
    '
    'txtFile
    '
    Me.txtFile.Location = New System.Drawing.Point(96, 38)
    Me.txtFile.Name = "txtFile"
    Me.txtFile.ReadOnly = True
    Me.txtFile.Size = New System.Drawing.Size(292, 20)
    Me.txtFile.TabIndex = 3
    Me.txtFile.TabStop = False
    '
    'lblChallenge
    '
    Me.lblChallenge.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblChallenge.Location = New System.Drawing.Point(12, 68)
    Me.lblChallenge.Name = "lblChallenge"
    Me.lblChallenge.Size = New System.Drawing.Size(376, 30)
    Me.lblChallenge.TabIndex = 4
    Me.lblChallenge.Text = "Answer:"
    '
    'txtAnswer
    '
    Me.txtAnswer.Location = New System.Drawing.Point(96, 100)
    Me.txtAnswer.Name = "txtAnswer"
    Me.txtAnswer.Size = New System.Drawing.Size(292, 20)
    Me.txtAnswer.TabIndex = 5
    '
    'btnHelp
    '
    Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnHelp.Location = New System.Drawing.Point(312, 136)
    Me.btnHelp.Name = "btnHelp"
    Me.btnHelp.Size = New System.Drawing.Size(76, 24)
    Me.btnHelp.TabIndex = 8
    Me.btnHelp.Text = "&Help"
    '
    'btnCancel
    '
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnCancel.Location = New System.Drawing.Point(230, 136)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(76, 24)
    Me.btnCancel.TabIndex = 7
    Me.btnCancel.Text = "Close"
    '
    'btnTransmit
    '
    Me.btnTransmit.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnTransmit.Location = New System.Drawing.Point(148, 136)
    Me.btnTransmit.Name = "btnTransmit"
    Me.btnTransmit.Size = New System.Drawing.Size(76, 24)
    Me.btnTransmit.TabIndex = 6
    Me.btnTransmit.Text = "&Transmit"
    '
    'frmDDIntercept_Transmit
    '
    Me.AcceptButton = Me.btnTransmit
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.CancelButton = Me.btnCancel
    Me.ClientSize = New System.Drawing.Size(400, 172)
    Me.Controls.Add(Me.lblOriginator)
    Me.Controls.Add(Me.txtOriginator)
    Me.Controls.Add(Me.lblFile)
    Me.Controls.Add(Me.txtFile)
    Me.Controls.Add(Me.lblChallenge)
    Me.Controls.Add(Me.txtAnswer)
    Me.Controls.Add(Me.btnTransmit)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.btnHelp)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmDDIntercept_Transmit"
    Me.Text = " InterceptEFT - Transmit ACH File"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents lblOriginator As System.Windows.Forms.Label
  Friend WithEvents txtOriginator As System.Windows.Forms.TextBox
  Friend WithEvents lblFile As System.Windows.Forms.Label
  Friend WithEvents txtFile As System.Windows.Forms.TextBox
  Friend WithEvents lblChallenge As System.Windows.Forms.Label
  Friend WithEvents txtAnswer As System.Windows.Forms.TextBox
  Friend WithEvents btnHelp As System.Windows.Forms.Button
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents btnTransmit As System.Windows.Forms.Button
End Class
End Namespace
