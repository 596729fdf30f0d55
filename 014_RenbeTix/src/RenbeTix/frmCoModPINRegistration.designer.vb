Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCoModPINRegistration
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
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSubmit = New System.Windows.Forms.Button
        Me.txt = New System.Windows.Forms.TextBox
        Me.lnkChange = New System.Windows.Forms.LinkLabel
        Me.grp = New System.Windows.Forms.GroupBox
        Me.txtRegType = New System.Windows.Forms.TextBox
        Me.txtRegEFIN = New System.Windows.Forms.TextBox
        Me.lblRegEFIN = New System.Windows.Forms.Label
        Me.lblRegType = New System.Windows.Forms.Label
        Me.txtRegPIN = New System.Windows.Forms.TextBox
        Me.lblRegPIN = New System.Windows.Forms.Label
        Me.pic = New System.Windows.Forms.PictureBox
        Me.grpData = New System.Windows.Forms.GroupBox
        Me.grp.SuspendLayout()
        CType(Me.pic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpData.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(445, 72)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 3
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(445, 42)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'btnSubmit
        '
        Me.btnSubmit.Enabled = False
        Me.btnSubmit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSubmit.Location = New System.Drawing.Point(445, 12)
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.Size = New System.Drawing.Size(96, 24)
        Me.btnSubmit.TabIndex = 1
        Me.btnSubmit.Text = "Submit"
        '
        'txt
        '
        Me.txt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt.Location = New System.Drawing.Point(14, 19)
        Me.txt.Multiline = True
        Me.txt.Name = "txt"
        Me.txt.ReadOnly = True
        Me.txt.Size = New System.Drawing.Size(320, 196)
        Me.txt.TabIndex = 0
        Me.txt.TabStop = False
        '
        'lnkChange
        '
        Me.lnkChange.AutoSize = True
        Me.lnkChange.Location = New System.Drawing.Point(176, 97)
        Me.lnkChange.Name = "lnkChange"
        Me.lnkChange.Size = New System.Drawing.Size(129, 13)
        Me.lnkChange.TabIndex = 6
        Me.lnkChange.TabStop = True
        Me.lnkChange.Text = "Change Registration Data"
        '
        'grp
        '
        Me.grp.Controls.Add(Me.txtRegType)
        Me.grp.Controls.Add(Me.lnkChange)
        Me.grp.Controls.Add(Me.txtRegEFIN)
        Me.grp.Controls.Add(Me.lblRegEFIN)
        Me.grp.Controls.Add(Me.lblRegType)
        Me.grp.Controls.Add(Me.txtRegPIN)
        Me.grp.Controls.Add(Me.lblRegPIN)
        Me.grp.Location = New System.Drawing.Point(89, 245)
        Me.grp.Name = "grp"
        Me.grp.Size = New System.Drawing.Size(342, 124)
        Me.grp.TabIndex = 4
        Me.grp.TabStop = False
        Me.grp.Text = "Originator Registration Data"
        Me.grp.Visible = False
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
        'lblRegType
        '
        Me.lblRegType.AutoSize = True
        Me.lblRegType.Location = New System.Drawing.Point(20, 32)
        Me.lblRegType.Name = "lblRegType"
        Me.lblRegType.Size = New System.Drawing.Size(34, 13)
        Me.lblRegType.TabIndex = 0
        Me.lblRegType.Text = "Type:"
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
        'pic
        '
        Me.pic.BackColor = System.Drawing.Color.Transparent
        Me.pic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pic.Image = My.Resources.Resources.Efile94x
        Me.pic.Location = New System.Drawing.Point(12, 12)
        Me.pic.Name = "pic"
        Me.pic.Size = New System.Drawing.Size(62, 74)
        Me.pic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic.TabIndex = 18
        Me.pic.TabStop = False
        '
        'grpData
        '
        Me.grpData.Controls.Add(Me.txt)
        Me.grpData.Location = New System.Drawing.Point(89, 12)
        Me.grpData.Name = "grpData"
        Me.grpData.Size = New System.Drawing.Size(342, 227)
        Me.grpData.TabIndex = 0
        Me.grpData.TabStop = False
        Me.grpData.Text = "PIN Registration Data"
        '
        'frmCoModPINRegistration
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(555, 276)
        Me.Controls.Add(Me.grpData)
        Me.Controls.Add(Me.pic)
        Me.Controls.Add(Me.grp)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSubmit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmCoModPINRegistration"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Form 94x Signature PIN Registration"
        Me.grp.ResumeLayout(False)
        Me.grp.PerformLayout()
        CType(Me.pic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpData.ResumeLayout(False)
        Me.grpData.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSubmit As System.Windows.Forms.Button
    Friend WithEvents txt As System.Windows.Forms.TextBox
    Friend WithEvents lnkChange As System.Windows.Forms.LinkLabel
    Friend WithEvents grp As System.Windows.Forms.GroupBox
    Friend WithEvents txtRegType As System.Windows.Forms.TextBox
    Friend WithEvents txtRegEFIN As System.Windows.Forms.TextBox
    Friend WithEvents lblRegEFIN As System.Windows.Forms.Label
    Friend WithEvents lblRegType As System.Windows.Forms.Label
    Friend WithEvents txtRegPIN As System.Windows.Forms.TextBox
    Friend WithEvents lblRegPIN As System.Windows.Forms.Label
    Friend WithEvents pic As System.Windows.Forms.PictureBox
    Friend WithEvents grpData As System.Windows.Forms.GroupBox
End Class
End Namespace
