Namespace RenbeTix
Partial Class frmMainPasswordOption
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
    Friend WithEvents rdoNone As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPassword As System.Windows.Forms.RadioButton
    Friend WithEvents chkPasswordSystem As System.Windows.Forms.CheckBox
    Friend WithEvents chkPasswordCompany As System.Windows.Forms.CheckBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents rdoLogon As System.Windows.Forms.RadioButton
    Friend WithEvents lblLogon As System.Windows.Forms.Label
    Friend WithEvents lblLineTop As System.Windows.Forms.Label
    Friend WithEvents lblBottom As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.rdoNone = New System.Windows.Forms.RadioButton
        Me.rdoPassword = New System.Windows.Forms.RadioButton
        Me.chkPasswordSystem = New System.Windows.Forms.CheckBox
        Me.chkPasswordCompany = New System.Windows.Forms.CheckBox
        Me.rdoLogon = New System.Windows.Forms.RadioButton
        Me.lblLogon = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.lblLineTop = New System.Windows.Forms.Label
        Me.lblBottom = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'rdoNone
        '
        Me.rdoNone.AutoSize = True
        Me.rdoNone.Checked = True
        Me.rdoNone.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoNone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoNone.Location = New System.Drawing.Point(24, 20)
        Me.rdoNone.Name = "rdoNone"
        Me.rdoNone.Size = New System.Drawing.Size(184, 18)
        Me.rdoNone.TabIndex = 0
        Me.rdoNone.TabStop = True
        Me.rdoNone.Text = "Do not use password protection."
        '
        'rdoPassword
        '
        Me.rdoPassword.AutoSize = True
        Me.rdoPassword.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoPassword.Location = New System.Drawing.Point(24, 72)
        Me.rdoPassword.Name = "rdoPassword"
        Me.rdoPassword.Size = New System.Drawing.Size(106, 18)
        Me.rdoPassword.TabIndex = 2
        Me.rdoPassword.Text = "Use passwords."
        '
        'chkPasswordSystem
        '
        Me.chkPasswordSystem.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkPasswordSystem.Enabled = False
        Me.chkPasswordSystem.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPasswordSystem.Location = New System.Drawing.Point(40, 108)
        Me.chkPasswordSystem.Name = "chkPasswordSystem"
        Me.chkPasswordSystem.Size = New System.Drawing.Size(296, 28)
        Me.chkPasswordSystem.TabIndex = 3
        Me.chkPasswordSystem.Text = "Require a system password. The system password must be entered to use RenbeTix Pay" & _
        "roll."
        '
        'chkPasswordCompany
        '
        Me.chkPasswordCompany.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkPasswordCompany.Enabled = False
        Me.chkPasswordCompany.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPasswordCompany.Location = New System.Drawing.Point(40, 148)
        Me.chkPasswordCompany.Name = "chkPasswordCompany"
        Me.chkPasswordCompany.Size = New System.Drawing.Size(296, 28)
        Me.chkPasswordCompany.TabIndex = 4
        Me.chkPasswordCompany.Text = "Require a company password. This password must be entered to open the current com" & _
        "pany."
        '
        'rdoLogon
        '
        Me.rdoLogon.AutoSize = True
        Me.rdoLogon.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoLogon.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoLogon.Location = New System.Drawing.Point(24, 198)
        Me.rdoLogon.Name = "rdoLogon"
        Me.rdoLogon.Size = New System.Drawing.Size(170, 18)
        Me.rdoLogon.TabIndex = 6
        Me.rdoLogon.Text = "Require individual user logon."
        '
        'lblLogon
        '
        Me.lblLogon.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLogon.Location = New System.Drawing.Point(36, 232)
        Me.lblLogon.Name = "lblLogon"
        Me.lblLogon.Size = New System.Drawing.Size(300, 48)
        Me.lblLogon.TabIndex = 7
        Me.lblLogon.Text = "By requiring each user to logon you can control which companies can be opened by e" & _
        "ach user and what functions each user can use."
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(128, 300)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(232, 300)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 10
        Me.btnHelp.Text = "Help"
        '
        'lblLineTop
        '
        Me.lblLineTop.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLineTop.Location = New System.Drawing.Point(24, 52)
        Me.lblLineTop.Name = "lblLineTop"
        Me.lblLineTop.Size = New System.Drawing.Size(308, 3)
        Me.lblLineTop.TabIndex = 1
        '
        'lblBottom
        '
        Me.lblBottom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBottom.Location = New System.Drawing.Point(20, 192)
        Me.lblBottom.Name = "lblBottom"
        Me.lblBottom.Size = New System.Drawing.Size(312, 3)
        Me.lblBottom.TabIndex = 5
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(24, 300)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "OK"
        '
        'frmMainPasswordOption
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(350, 342)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblBottom)
        Me.Controls.Add(Me.lblLineTop)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblLogon)
        Me.Controls.Add(Me.rdoLogon)
        Me.Controls.Add(Me.chkPasswordCompany)
        Me.Controls.Add(Me.chkPasswordSystem)
        Me.Controls.Add(Me.rdoPassword)
        Me.Controls.Add(Me.rdoNone)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmMainPasswordOption"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Password Options"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
