Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRxLV_Summary_Setup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.chkAccrueDate = New System.Windows.Forms.CheckBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.grpData = New System.Windows.Forms.GroupBox()
        Me.chkUseOrLose = New System.Windows.Forms.CheckBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.txtTitle = New System.Windows.Forms.TextBox()
        Me.grpEm = New System.Windows.Forms.GroupBox()
        Me.rdoManual = New System.Windows.Forms.RadioButton()
        Me.rdoAutomatic = New System.Windows.Forms.RadioButton()
        Me.chkInSetup = New System.Windows.Forms.CheckBox()
        Me.chkInactive = New System.Windows.Forms.CheckBox()
        Me.grpData.SuspendLayout()
        Me.grpEm.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(277, 293)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 6
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(173, 293)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'chkAccrueDate
        '
        Me.chkAccrueDate.AutoSize = True
        Me.chkAccrueDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAccrueDate.Location = New System.Drawing.Point(18, 19)
        Me.chkAccrueDate.Name = "chkAccrueDate"
        Me.chkAccrueDate.Size = New System.Drawing.Size(169, 18)
        Me.chkAccrueDate.TabIndex = 0
        Me.chkAccrueDate.Text = "Include the anniversary date."
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(69, 293)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        '
        'grpData
        '
        Me.grpData.Controls.Add(Me.chkAccrueDate)
        Me.grpData.Controls.Add(Me.chkUseOrLose)
        Me.grpData.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpData.Location = New System.Drawing.Point(23, 199)
        Me.grpData.Name = "grpData"
        Me.grpData.Size = New System.Drawing.Size(350, 80)
        Me.grpData.TabIndex = 3
        Me.grpData.TabStop = False
        Me.grpData.Text = "Data"
        '
        'chkUseOrLose
        '
        Me.chkUseOrLose.AutoSize = True
        Me.chkUseOrLose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUseOrLose.Location = New System.Drawing.Point(18, 45)
        Me.chkUseOrLose.Name = "chkUseOrLose"
        Me.chkUseOrLose.Size = New System.Drawing.Size(185, 18)
        Me.chkUseOrLose.TabIndex = 1
        Me.chkUseOrLose.Text = "Include the Use-or-Lose column."
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Location = New System.Drawing.Point(20, 18)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(42, 13)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Report:"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(65, 15)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.ReadOnly = True
        Me.txtTitle.Size = New System.Drawing.Size(308, 20)
        Me.txtTitle.TabIndex = 1
        Me.txtTitle.TabStop = False
        '
        'grpEm
        '
        Me.grpEm.Controls.Add(Me.rdoManual)
        Me.grpEm.Controls.Add(Me.rdoAutomatic)
        Me.grpEm.Controls.Add(Me.chkInSetup)
        Me.grpEm.Controls.Add(Me.chkInactive)
        Me.grpEm.Location = New System.Drawing.Point(23, 45)
        Me.grpEm.Name = "grpEm"
        Me.grpEm.Size = New System.Drawing.Size(350, 144)
        Me.grpEm.TabIndex = 2
        Me.grpEm.TabStop = False
        Me.grpEm.Text = "Employees"
        '
        'rdoManual
        '
        Me.rdoManual.AutoSize = True
        Me.rdoManual.Location = New System.Drawing.Point(18, 109)
        Me.rdoManual.Name = "rdoManual"
        Me.rdoManual.Size = New System.Drawing.Size(224, 17)
        Me.rdoManual.TabIndex = 3
        Me.rdoManual.TabStop = True
        Me.rdoManual.Text = "Manually select employees to be included."
        Me.rdoManual.UseVisualStyleBackColor = True
        '
        'rdoAutomatic
        '
        Me.rdoAutomatic.AutoSize = True
        Me.rdoAutomatic.Location = New System.Drawing.Point(18, 24)
        Me.rdoAutomatic.Name = "rdoAutomatic"
        Me.rdoAutomatic.Size = New System.Drawing.Size(244, 17)
        Me.rdoAutomatic.TabIndex = 0
        Me.rdoAutomatic.TabStop = True
        Me.rdoAutomatic.Text = "Automatically select employees to be included."
        Me.rdoAutomatic.UseVisualStyleBackColor = True
        '
        'chkInSetup
        '
        Me.chkInSetup.AutoSize = True
        Me.chkInSetup.Enabled = False
        Me.chkInSetup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkInSetup.Location = New System.Drawing.Point(36, 47)
        Me.chkInSetup.Name = "chkInSetup"
        Me.chkInSetup.Size = New System.Drawing.Size(306, 18)
        Me.chkInSetup.TabIndex = 1
        Me.chkInSetup.Text = "Include only employees with this leave types in their setup."
        '
        'chkInactive
        '
        Me.chkInactive.AutoSize = True
        Me.chkInactive.Enabled = False
        Me.chkInactive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkInactive.Location = New System.Drawing.Point(36, 70)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(163, 18)
        Me.chkInactive.TabIndex = 2
        Me.chkInactive.Text = "Include inactive employees."
        '
        'frmRxLV_Summary_Setup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(398, 329)
        Me.Controls.Add(Me.grpEm)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.grpData)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.txtTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxLV_Summary_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Leave Summary Report Setup"
        Me.grpData.ResumeLayout(False)
        Me.grpData.PerformLayout()
        Me.grpEm.ResumeLayout(False)
        Me.grpEm.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents chkAccrueDate As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents grpData As System.Windows.Forms.GroupBox
    Friend WithEvents chkUseOrLose As System.Windows.Forms.CheckBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents grpEm As System.Windows.Forms.GroupBox
    Friend WithEvents rdoManual As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAutomatic As System.Windows.Forms.RadioButton
    Friend WithEvents chkInSetup As System.Windows.Forms.CheckBox
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
End Class
End Namespace
