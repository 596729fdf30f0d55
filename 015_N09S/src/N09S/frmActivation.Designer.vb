Namespace N09S
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmActivation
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

  Private components As System.ComponentModel.IContainer

  Friend WithEvents tbs As System.Windows.Forms.TabControl
  Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
  Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
  Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
  Friend WithEvents pic As System.Windows.Forms.PictureBox
  Friend WithEvents btnPrevious As System.Windows.Forms.Button
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents btnNext As System.Windows.Forms.Button
  Friend WithEvents lblActivation As System.Windows.Forms.Label
  Friend WithEvents pnlAct As System.Windows.Forms.Panel
  Friend WithEvents lblActVerbiage As System.Windows.Forms.Label
  Friend WithEvents pnlRef As System.Windows.Forms.Panel
  Friend WithEvents lblRefVerbiage As System.Windows.Forms.Label
  Friend WithEvents lblReference As System.Windows.Forms.Label
  Friend WithEvents txtAct As System.Windows.Forms.TextBox
  Friend WithEvents lblActTitle As System.Windows.Forms.Label
  Friend WithEvents lblRefTitle As System.Windows.Forms.Label
  Friend WithEvents lblTrialTitle As System.Windows.Forms.Label
  Friend WithEvents lblTrialVerbiage As System.Windows.Forms.Label
  Friend WithEvents pnlTrial As System.Windows.Forms.Panel
  Friend WithEvents txtRef As System.Windows.Forms.TextBox

  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.pic = New System.Windows.Forms.PictureBox
    Me.lblActTitle = New System.Windows.Forms.Label
    Me.pnlAct = New System.Windows.Forms.Panel
    Me.txtAct = New System.Windows.Forms.TextBox
    Me.lblActivation = New System.Windows.Forms.Label
    Me.lblActVerbiage = New System.Windows.Forms.Label
    Me.btnPrevious = New System.Windows.Forms.Button
    Me.btnCancel = New System.Windows.Forms.Button
    Me.btnNext = New System.Windows.Forms.Button
    Me.pnlRef = New System.Windows.Forms.Panel
    Me.txtRef = New System.Windows.Forms.TextBox
    Me.lblReference = New System.Windows.Forms.Label
    Me.lblRefVerbiage = New System.Windows.Forms.Label
    Me.lblRefTitle = New System.Windows.Forms.Label
    Me.pnlTrial = New System.Windows.Forms.Panel
    Me.lblTrialVerbiage = New System.Windows.Forms.Label
    Me.lblTrialTitle = New System.Windows.Forms.Label
    Me.tbs = New System.Windows.Forms.TabControl
    Me.TabPage1 = New System.Windows.Forms.TabPage
    Me.TabPage2 = New System.Windows.Forms.TabPage
    Me.TabPage3 = New System.Windows.Forms.TabPage
    CType(Me.pic, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.pnlAct.SuspendLayout()
    Me.pnlRef.SuspendLayout()
    Me.pnlTrial.SuspendLayout()
    Me.tbs.SuspendLayout()
    Me.TabPage1.SuspendLayout()
    Me.TabPage2.SuspendLayout()
    Me.TabPage3.SuspendLayout()
    Me.SuspendLayout()
    '
    'pic
    '
    Me.pic.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.pic.Image = My.Resources.ActivationImage
    Me.pic.Location = New System.Drawing.Point(20, 20)
    Me.pic.Name = "pic"
    Me.pic.Size = New System.Drawing.Size(112, 196)
    Me.pic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
    Me.pic.TabIndex = 0
    Me.pic.TabStop = False
    '
    'lblActTitle
    '
    Me.lblActTitle.BackColor = System.Drawing.SystemColors.Highlight
    Me.lblActTitle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lblActTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblActTitle.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.lblActTitle.Location = New System.Drawing.Point(0, 0)
    Me.lblActTitle.Name = "lblActTitle"
    Me.lblActTitle.Size = New System.Drawing.Size(292, 44)
    Me.lblActTitle.TabIndex = 1
    Me.lblActTitle.Text = "Activation Code"
    Me.lblActTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'pnlAct
    '
    Me.pnlAct.Controls.Add(Me.txtAct)
    Me.pnlAct.Controls.Add(Me.lblActivation)
    Me.pnlAct.Controls.Add(Me.lblActVerbiage)
    Me.pnlAct.Controls.Add(Me.lblActTitle)
    Me.pnlAct.Location = New System.Drawing.Point(6, 6)
    Me.pnlAct.Name = "pnlAct"
    Me.pnlAct.Size = New System.Drawing.Size(300, 161)
    Me.pnlAct.TabIndex = 0
    '
    'txtAct
    '
    Me.txtAct.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
    Me.txtAct.Location = New System.Drawing.Point(157, 120)
    Me.txtAct.MaxLength = 5
    Me.txtAct.Name = "txtAct"
    Me.txtAct.Size = New System.Drawing.Size(80, 20)
    Me.txtAct.TabIndex = 4
    '
    'lblActivation
    '
    Me.lblActivation.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblActivation.Location = New System.Drawing.Point(53, 124)
    Me.lblActivation.Name = "lblActivation"
    Me.lblActivation.Size = New System.Drawing.Size(100, 16)
    Me.lblActivation.TabIndex = 3
    Me.lblActivation.Text = "Activation Code:"
    '
    'lblActVerbiage
    '
    Me.lblActVerbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblActVerbiage.Location = New System.Drawing.Point(17, 64)
    Me.lblActVerbiage.Name = "lblActVerbiage"
    Me.lblActVerbiage.Size = New System.Drawing.Size(264, 32)
    Me.lblActVerbiage.TabIndex = 2
    Me.lblActVerbiage.Text = "Enter the five letter activation code distributed with RenbeTix Payroll."
    '
    'btnPrevious
    '
    Me.btnPrevious.CausesValidation = False
    Me.btnPrevious.Enabled = False
    Me.btnPrevious.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnPrevious.Location = New System.Drawing.Point(240, 232)
    Me.btnPrevious.Name = "btnPrevious"
    Me.btnPrevious.Size = New System.Drawing.Size(96, 24)
    Me.btnPrevious.TabIndex = 4
    Me.btnPrevious.Text = "Previous"
    '
    'btnCancel
    '
    Me.btnCancel.CausesValidation = False
    Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnCancel.Location = New System.Drawing.Point(136, 232)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(96, 24)
    Me.btnCancel.TabIndex = 5
    Me.btnCancel.Text = "Cancel"
    '
    'btnNext
    '
    Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnNext.Location = New System.Drawing.Point(344, 232)
    Me.btnNext.Name = "btnNext"
    Me.btnNext.Size = New System.Drawing.Size(96, 24)
    Me.btnNext.TabIndex = 3
    Me.btnNext.Text = "Next"
    '
    'pnlRef
    '
    Me.pnlRef.Controls.Add(Me.txtRef)
    Me.pnlRef.Controls.Add(Me.lblReference)
    Me.pnlRef.Controls.Add(Me.lblRefVerbiage)
    Me.pnlRef.Controls.Add(Me.lblRefTitle)
    Me.pnlRef.Location = New System.Drawing.Point(6, 6)
    Me.pnlRef.Name = "pnlRef"
    Me.pnlRef.Size = New System.Drawing.Size(300, 208)
    Me.pnlRef.TabIndex = 1
    Me.pnlRef.Visible = False
    '
    'txtRef
    '
    Me.txtRef.CausesValidation = False
    Me.txtRef.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
    Me.txtRef.Location = New System.Drawing.Point(156, 120)
    Me.txtRef.MaxLength = 20
    Me.txtRef.Name = "txtRef"
    Me.txtRef.Size = New System.Drawing.Size(80, 20)
    Me.txtRef.TabIndex = 4
    '
    'lblReference
    '
    Me.lblReference.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblReference.Location = New System.Drawing.Point(52, 124)
    Me.lblReference.Name = "lblReference"
    Me.lblReference.Size = New System.Drawing.Size(100, 16)
    Me.lblReference.TabIndex = 3
    Me.lblReference.Text = "Reference Number:"
    '
    'lblRefVerbiage
    '
    Me.lblRefVerbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblRefVerbiage.Location = New System.Drawing.Point(16, 64)
    Me.lblRefVerbiage.Name = "lblRefVerbiage"
    Me.lblRefVerbiage.Size = New System.Drawing.Size(264, 32)
    Me.lblRefVerbiage.TabIndex = 2
    Me.lblRefVerbiage.Text = "Enter the customer reference number for RenbeTix Payroll."
    '
    'lblRefTitle
    '
    Me.lblRefTitle.BackColor = System.Drawing.SystemColors.Highlight
    Me.lblRefTitle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lblRefTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblRefTitle.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.lblRefTitle.Location = New System.Drawing.Point(0, 0)
    Me.lblRefTitle.Name = "lblRefTitle"
    Me.lblRefTitle.Size = New System.Drawing.Size(292, 44)
    Me.lblRefTitle.TabIndex = 1
    Me.lblRefTitle.Text = "Reference Number"
    Me.lblRefTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'pnlTrial
    '
    Me.pnlTrial.Controls.Add(Me.lblTrialVerbiage)
    Me.pnlTrial.Controls.Add(Me.lblTrialTitle)
    Me.pnlTrial.Location = New System.Drawing.Point(6, 6)
    Me.pnlTrial.Name = "pnlTrial"
    Me.pnlTrial.Size = New System.Drawing.Size(300, 164)
    Me.pnlTrial.TabIndex = 2
    Me.pnlTrial.Visible = False
    '
    'lblTrialVerbiage
    '
    Me.lblTrialVerbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblTrialVerbiage.Location = New System.Drawing.Point(14, 60)
    Me.lblTrialVerbiage.Name = "lblTrialVerbiage"
    Me.lblTrialVerbiage.Size = New System.Drawing.Size(264, 44)
    Me.lblTrialVerbiage.TabIndex = 2
    Me.lblTrialVerbiage.Text = "This is the trial edition of RenbeTix Payroll.  You can enter data for up to 30 da" & _
        "ys starting with the date of your first payroll."
    '
    'lblTrialTitle
    '
    Me.lblTrialTitle.BackColor = System.Drawing.SystemColors.Highlight
    Me.lblTrialTitle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lblTrialTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblTrialTitle.ForeColor = System.Drawing.SystemColors.HighlightText
    Me.lblTrialTitle.Location = New System.Drawing.Point(0, 0)
    Me.lblTrialTitle.Name = "lblTrialTitle"
    Me.lblTrialTitle.Size = New System.Drawing.Size(292, 44)
    Me.lblTrialTitle.TabIndex = 1
    Me.lblTrialTitle.Text = "Trial Edition"
    Me.lblTrialTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'tbs
    '
    Me.tbs.Controls.Add(Me.TabPage1)
    Me.tbs.Controls.Add(Me.TabPage2)
    Me.tbs.Controls.Add(Me.TabPage3)
    Me.tbs.Location = New System.Drawing.Point(147, 20)
    Me.tbs.Name = "tbs"
    Me.tbs.SelectedIndex = 0
    Me.tbs.Size = New System.Drawing.Size(293, 196)
    Me.tbs.TabIndex = 6
    Me.tbs.Visible = False
    '
    'TabPage1
    '
    Me.TabPage1.Controls.Add(Me.pnlAct)
    Me.TabPage1.Location = New System.Drawing.Point(4, 22)
    Me.TabPage1.Name = "TabPage1"
    Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
    Me.TabPage1.Size = New System.Drawing.Size(285, 170)
    Me.TabPage1.TabIndex = 0
    Me.TabPage1.Text = "TabPage1"
    Me.TabPage1.UseVisualStyleBackColor = True
    '
    'TabPage2
    '
    Me.TabPage2.Controls.Add(Me.pnlRef)
    Me.TabPage2.Location = New System.Drawing.Point(4, 22)
    Me.TabPage2.Name = "TabPage2"
    Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
    Me.TabPage2.Size = New System.Drawing.Size(285, 170)
    Me.TabPage2.TabIndex = 1
    Me.TabPage2.Text = "TabPage2"
    Me.TabPage2.UseVisualStyleBackColor = True
    '
    'TabPage3
    '
    Me.TabPage3.Controls.Add(Me.pnlTrial)
    Me.TabPage3.Location = New System.Drawing.Point(4, 22)
    Me.TabPage3.Name = "TabPage3"
    Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
    Me.TabPage3.Size = New System.Drawing.Size(285, 170)
    Me.TabPage3.TabIndex = 2
    Me.TabPage3.Text = "TabPage3"
    Me.TabPage3.UseVisualStyleBackColor = True
    '
    'frmActivation
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.CausesValidation = False
    Me.ClientSize = New System.Drawing.Size(455, 274)
    Me.Controls.Add(Me.tbs)
    Me.Controls.Add(Me.btnNext)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.btnPrevious)
    Me.Controls.Add(Me.pic)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.Name = "frmActivation"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = " RenbeTix Payroll Activation"
    CType(Me.pic, System.ComponentModel.ISupportInitialize).EndInit()
    Me.pnlAct.ResumeLayout(False)
    Me.pnlAct.PerformLayout()
    Me.pnlRef.ResumeLayout(False)
    Me.pnlRef.PerformLayout()
    Me.pnlTrial.ResumeLayout(False)
    Me.tbs.ResumeLayout(False)
    Me.TabPage1.ResumeLayout(False)
    Me.TabPage2.ResumeLayout(False)
    Me.TabPage3.ResumeLayout(False)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

End Class
End Namespace
