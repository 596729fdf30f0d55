Namespace RenbeTix
Partial Class frmUserPermissionsGroup
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	Friend WithEvents chkGroupA As System.Windows.Forms.CheckBox
	Friend WithEvents lblCompany As System.Windows.Forms.Label
	Friend WithEvents txtCompany As System.Windows.Forms.TextBox
	Friend WithEvents lblPermission As System.Windows.Forms.Label
	Friend WithEvents txtPermission As System.Windows.Forms.TextBox
	Friend WithEvents chkGroupB As System.Windows.Forms.CheckBox
	Friend WithEvents chkGroupC As System.Windows.Forms.CheckBox
	Friend WithEvents chkGroupD As System.Windows.Forms.CheckBox
	Friend WithEvents chkGroupE As System.Windows.Forms.CheckBox
	Friend WithEvents chkGroupF As System.Windows.Forms.CheckBox
	Friend WithEvents chkGroupG As System.Windows.Forms.CheckBox
	Friend WithEvents chkGroupH As System.Windows.Forms.CheckBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents txtUser As System.Windows.Forms.TextBox
    Friend WithEvents PermissionGroupBox As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblUser = New System.Windows.Forms.Label
        Me.chkGroupA = New System.Windows.Forms.CheckBox
        Me.lblCompany = New System.Windows.Forms.Label
        Me.txtUser = New System.Windows.Forms.TextBox
        Me.txtCompany = New System.Windows.Forms.TextBox
        Me.lblPermission = New System.Windows.Forms.Label
        Me.txtPermission = New System.Windows.Forms.TextBox
        Me.chkGroupB = New System.Windows.Forms.CheckBox
        Me.chkGroupC = New System.Windows.Forms.CheckBox
        Me.chkGroupD = New System.Windows.Forms.CheckBox
        Me.chkGroupE = New System.Windows.Forms.CheckBox
        Me.chkGroupF = New System.Windows.Forms.CheckBox
        Me.chkGroupG = New System.Windows.Forms.CheckBox
        Me.chkGroupH = New System.Windows.Forms.CheckBox
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.PermissionGroupBox = New System.Windows.Forms.GroupBox
        Me.PermissionGroupBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblUser
        '
        Me.lblUser.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblUser.Location = New System.Drawing.Point(24, 24)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(68, 16)
        Me.lblUser.TabIndex = 0
        Me.lblUser.Text = "User:"
        '
        'chkGroupA
        '
        Me.chkGroupA.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkGroupA.Location = New System.Drawing.Point(16, 28)
        Me.chkGroupA.Name = "chkGroupA"
        Me.chkGroupA.Size = New System.Drawing.Size(144, 16)
        Me.chkGroupA.TabIndex = 0
        '
        'lblCompany
        '
        Me.lblCompany.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCompany.Location = New System.Drawing.Point(24, 52)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(68, 16)
        Me.lblCompany.TabIndex = 2
        Me.lblCompany.Text = "Company:"
        '
        'txtUser
        '
        Me.txtUser.Location = New System.Drawing.Point(96, 20)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.ReadOnly = True
        Me.txtUser.Size = New System.Drawing.Size(260, 20)
        Me.txtUser.TabIndex = 1
        Me.txtUser.TabStop = False
        '
        'txtCompany
        '
        Me.txtCompany.Location = New System.Drawing.Point(96, 48)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.ReadOnly = True
        Me.txtCompany.Size = New System.Drawing.Size(260, 20)
        Me.txtCompany.TabIndex = 3
        Me.txtCompany.TabStop = False
        '
        'lblPermission
        '
        Me.lblPermission.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPermission.Location = New System.Drawing.Point(24, 80)
        Me.lblPermission.Name = "lblPermission"
        Me.lblPermission.Size = New System.Drawing.Size(68, 16)
        Me.lblPermission.TabIndex = 4
        Me.lblPermission.Text = "Permission:"
        '
        'txtPermission
        '
        Me.txtPermission.Location = New System.Drawing.Point(96, 76)
        Me.txtPermission.Name = "txtPermission"
        Me.txtPermission.ReadOnly = True
        Me.txtPermission.Size = New System.Drawing.Size(260, 20)
        Me.txtPermission.TabIndex = 5
        Me.txtPermission.TabStop = False
        '
        'chkGroupB
        '
        Me.chkGroupB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkGroupB.Location = New System.Drawing.Point(16, 48)
        Me.chkGroupB.Name = "chkGroupB"
        Me.chkGroupB.Size = New System.Drawing.Size(144, 16)
        Me.chkGroupB.TabIndex = 1
        '
        'chkGroupC
        '
        Me.chkGroupC.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkGroupC.Location = New System.Drawing.Point(16, 68)
        Me.chkGroupC.Name = "chkGroupC"
        Me.chkGroupC.Size = New System.Drawing.Size(144, 16)
        Me.chkGroupC.TabIndex = 2
        '
        'chkGroupD
        '
        Me.chkGroupD.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkGroupD.Location = New System.Drawing.Point(16, 88)
        Me.chkGroupD.Name = "chkGroupD"
        Me.chkGroupD.Size = New System.Drawing.Size(144, 16)
        Me.chkGroupD.TabIndex = 3
        '
        'chkGroupE
        '
        Me.chkGroupE.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkGroupE.Location = New System.Drawing.Point(176, 28)
        Me.chkGroupE.Name = "chkGroupE"
        Me.chkGroupE.Size = New System.Drawing.Size(144, 16)
        Me.chkGroupE.TabIndex = 4
        '
        'chkGroupF
        '
        Me.chkGroupF.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkGroupF.Location = New System.Drawing.Point(176, 48)
        Me.chkGroupF.Name = "chkGroupF"
        Me.chkGroupF.Size = New System.Drawing.Size(144, 16)
        Me.chkGroupF.TabIndex = 5
        '
        'chkGroupG
        '
        Me.chkGroupG.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkGroupG.Location = New System.Drawing.Point(176, 68)
        Me.chkGroupG.Name = "chkGroupG"
        Me.chkGroupG.Size = New System.Drawing.Size(144, 16)
        Me.chkGroupG.TabIndex = 6
        '
        'chkGroupH
        '
        Me.chkGroupH.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkGroupH.Location = New System.Drawing.Point(176, 88)
        Me.chkGroupH.Name = "chkGroupH"
        Me.chkGroupH.Size = New System.Drawing.Size(144, 16)
        Me.chkGroupH.TabIndex = 7
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(248, 248)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 9
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(144, 248)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(40, 248)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "OK"
        '
        'PermissionGroupBox
        '
        Me.PermissionGroupBox.Controls.Add(Me.chkGroupB)
        Me.PermissionGroupBox.Controls.Add(Me.chkGroupF)
        Me.PermissionGroupBox.Controls.Add(Me.chkGroupD)
        Me.PermissionGroupBox.Controls.Add(Me.chkGroupH)
        Me.PermissionGroupBox.Controls.Add(Me.chkGroupC)
        Me.PermissionGroupBox.Controls.Add(Me.chkGroupA)
        Me.PermissionGroupBox.Controls.Add(Me.chkGroupG)
        Me.PermissionGroupBox.Controls.Add(Me.chkGroupE)
        Me.PermissionGroupBox.Location = New System.Drawing.Point(24, 108)
        Me.PermissionGroupBox.Name = "PermissionGroupBox"
        Me.PermissionGroupBox.Size = New System.Drawing.Size(336, 124)
        Me.PermissionGroupBox.TabIndex = 6
        Me.PermissionGroupBox.TabStop = False
        '
        'frmUserPermissionsGroup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(382, 292)
        Me.Controls.Add(Me.PermissionGroupBox)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtPermission)
        Me.Controls.Add(Me.lblPermission)
        Me.Controls.Add(Me.txtCompany)
        Me.Controls.Add(Me.txtUser)
        Me.Controls.Add(Me.lblCompany)
        Me.Controls.Add(Me.lblUser)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmUserPermissionsGroup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Permissions by Group"
        Me.PermissionGroupBox.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

	End Sub

End Class
End Namespace
