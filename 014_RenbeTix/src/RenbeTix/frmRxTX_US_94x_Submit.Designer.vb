Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRxTX_US_94x_Submit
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
        Me.txtPeriod = New System.Windows.Forms.TextBox
        Me.lblPeriod = New System.Windows.Forms.Label
        Me.txtReturn = New System.Windows.Forms.TextBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.txtRegPIN = New System.Windows.Forms.TextBox
        Me.lblRegPIN = New System.Windows.Forms.Label
        Me.btnSubmit = New System.Windows.Forms.Button
        Me.lblRegType = New System.Windows.Forms.Label
        Me.grp = New System.Windows.Forms.GroupBox
        Me.lnkChange = New System.Windows.Forms.LinkLabel
        Me.txtRegType = New System.Windows.Forms.TextBox
        Me.txtRegEFIN = New System.Windows.Forms.TextBox
        Me.lblRegEFIN = New System.Windows.Forms.Label
        Me.pic = New System.Windows.Forms.PictureBox
        Me.grp.SuspendLayout()
        CType(Me.pic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtPeriod
        '
        Me.txtPeriod.Location = New System.Drawing.Point(149, 42)
        Me.txtPeriod.Name = "txtPeriod"
        Me.txtPeriod.ReadOnly = True
        Me.txtPeriod.Size = New System.Drawing.Size(135, 20)
        Me.txtPeriod.TabIndex = 3
        Me.txtPeriod.TabStop = False
        '
        'lblPeriod
        '
        Me.lblPeriod.AutoSize = True
        Me.lblPeriod.Location = New System.Drawing.Point(101, 45)
        Me.lblPeriod.Name = "lblPeriod"
        Me.lblPeriod.Size = New System.Drawing.Size(40, 13)
        Me.lblPeriod.TabIndex = 2
        Me.lblPeriod.Text = "Period:"
        '
        'txtReturn
        '
        Me.txtReturn.Location = New System.Drawing.Point(149, 16)
        Me.txtReturn.Name = "txtReturn"
        Me.txtReturn.ReadOnly = True
        Me.txtReturn.Size = New System.Drawing.Size(385, 20)
        Me.txtReturn.TabIndex = 1
        Me.txtReturn.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Location = New System.Drawing.Point(101, 19)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(42, 13)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Return:"
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(438, 218)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 7
        Me.btnHelp.Text = "Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(336, 218)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'txtRegPIN
        '
        Me.txtRegPIN.Location = New System.Drawing.Point(60, 81)
        Me.txtRegPIN.MaxLength = 10
        Me.txtRegPIN.Name = "txtRegPIN"
        Me.txtRegPIN.ReadOnly = True
        Me.txtRegPIN.Size = New System.Drawing.Size(101, 20)
        Me.txtRegPIN.TabIndex = 5
        Me.txtRegPIN.TabStop = False
        '
        'lblRegPIN
        '
        Me.lblRegPIN.AutoSize = True
        Me.lblRegPIN.Location = New System.Drawing.Point(20, 84)
        Me.lblRegPIN.Name = "lblRegPIN"
        Me.lblRegPIN.Size = New System.Drawing.Size(28, 13)
        Me.lblRegPIN.TabIndex = 4
        Me.lblRegPIN.Text = "PIN:"
        '
        'btnSubmit
        '
        Me.btnSubmit.Location = New System.Drawing.Point(234, 218)
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.Size = New System.Drawing.Size(96, 24)
        Me.btnSubmit.TabIndex = 5
        Me.btnSubmit.Text = "Submit Return"
        Me.btnSubmit.UseVisualStyleBackColor = True
        '
        'lblRegType
        '
        Me.lblRegType.AutoSize = True
        Me.lblRegType.Location = New System.Drawing.Point(20, 32)
        Me.lblRegType.Name = "lblRegType"
        Me.lblRegType.Size = New System.Drawing.Size(34, 13)
        Me.lblRegType.TabIndex = 0
        Me.lblRegType.Text = "Type:"
        '
        'grp
        '
        Me.grp.Controls.Add(Me.lnkChange)
        Me.grp.Controls.Add(Me.txtRegType)
        Me.grp.Controls.Add(Me.txtRegEFIN)
        Me.grp.Controls.Add(Me.lblRegEFIN)
        Me.grp.Controls.Add(Me.lblRegType)
        Me.grp.Controls.Add(Me.txtRegPIN)
        Me.grp.Controls.Add(Me.lblRegPIN)
        Me.grp.Location = New System.Drawing.Point(104, 74)
        Me.grp.Name = "grp"
        Me.grp.Size = New System.Drawing.Size(429, 124)
        Me.grp.TabIndex = 4
        Me.grp.TabStop = False
        Me.grp.Text = "Originator Registration Data"
        '
        'lnkChange
        '
        Me.lnkChange.AutoSize = True
        Me.lnkChange.Location = New System.Drawing.Point(275, 99)
        Me.lnkChange.Name = "lnkChange"
        Me.lnkChange.Size = New System.Drawing.Size(129, 13)
        Me.lnkChange.TabIndex = 6
        Me.lnkChange.TabStop = True
        Me.lnkChange.Text = "Change Registration Data"
        '
        'txtRegType
        '
        Me.txtRegType.Location = New System.Drawing.Point(60, 29)
        Me.txtRegType.MaxLength = 10
        Me.txtRegType.Name = "txtRegType"
        Me.txtRegType.ReadOnly = True
        Me.txtRegType.Size = New System.Drawing.Size(200, 20)
        Me.txtRegType.TabIndex = 1
        Me.txtRegType.TabStop = False
        '
        'txtRegEFIN
        '
        Me.txtRegEFIN.Location = New System.Drawing.Point(60, 55)
        Me.txtRegEFIN.MaxLength = 10
        Me.txtRegEFIN.Name = "txtRegEFIN"
        Me.txtRegEFIN.ReadOnly = True
        Me.txtRegEFIN.Size = New System.Drawing.Size(101, 20)
        Me.txtRegEFIN.TabIndex = 3
        Me.txtRegEFIN.TabStop = False
        '
        'lblRegEFIN
        '
        Me.lblRegEFIN.AutoSize = True
        Me.lblRegEFIN.Location = New System.Drawing.Point(20, 58)
        Me.lblRegEFIN.Name = "lblRegEFIN"
        Me.lblRegEFIN.Size = New System.Drawing.Size(34, 13)
        Me.lblRegEFIN.TabIndex = 2
        Me.lblRegEFIN.Text = "EFIN:"
        '
        'pic
        '
        Me.pic.BackColor = System.Drawing.Color.Transparent
        Me.pic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pic.Image = My.Resources.Resources.Efile94x
        Me.pic.Location = New System.Drawing.Point(12, 19)
        Me.pic.Name = "pic"
        Me.pic.Size = New System.Drawing.Size(62, 74)
        Me.pic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic.TabIndex = 17
        Me.pic.TabStop = False
        '
        'frmRxTX_US_94x_Submit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(551, 258)
        Me.Controls.Add(Me.pic)
        Me.Controls.Add(Me.grp)
        Me.Controls.Add(Me.txtPeriod)
        Me.Controls.Add(Me.lblPeriod)
        Me.Controls.Add(Me.txtReturn)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSubmit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxTX_US_94x_Submit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Efile (94x) Submission"
        Me.grp.ResumeLayout(False)
        Me.grp.PerformLayout()
        CType(Me.pic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtPeriod As System.Windows.Forms.TextBox
    Friend WithEvents lblPeriod As System.Windows.Forms.Label
    Friend WithEvents txtReturn As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtRegPIN As System.Windows.Forms.TextBox
    Friend WithEvents lblRegPIN As System.Windows.Forms.Label
    Friend WithEvents btnSubmit As System.Windows.Forms.Button
    Friend WithEvents lblRegType As System.Windows.Forms.Label
    Friend WithEvents grp As System.Windows.Forms.GroupBox
    Friend WithEvents txtRegEFIN As System.Windows.Forms.TextBox
    Friend WithEvents lblRegEFIN As System.Windows.Forms.Label
    Friend WithEvents pic As System.Windows.Forms.PictureBox
    Friend WithEvents lnkChange As System.Windows.Forms.LinkLabel
    Friend WithEvents txtRegType As System.Windows.Forms.TextBox
End Class
End Namespace
