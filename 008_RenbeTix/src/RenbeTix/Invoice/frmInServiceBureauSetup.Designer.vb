Namespace RenbeTix.Invoice
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInServiceBureauSetup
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
        Me.txtWebSite = New System.Windows.Forms.TextBox
        Me.lblWebSite = New System.Windows.Forms.Label
        Me.lblEmail = New System.Windows.Forms.Label
        Me.lblFAX = New System.Windows.Forms.Label
        Me.lblTelephone = New System.Windows.Forms.Label
        Me.lblPostalCode = New System.Windows.Forms.Label
        Me.lblState_Pro = New System.Windows.Forms.Label
        Me.lbCity = New System.Windows.Forms.Label
        Me.lblAddress2 = New System.Windows.Forms.Label
        Me.lblAddress1 = New System.Windows.Forms.Label
        Me.lblName = New System.Windows.Forms.Label
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.txtFAX = New System.Windows.Forms.TextBox
        Me.txtTelephone = New System.Windows.Forms.TextBox
        Me.txtPostalCode = New System.Windows.Forms.TextBox
        Me.txtStreet2 = New System.Windows.Forms.TextBox
        Me.txtStreet1 = New System.Windows.Forms.TextBox
        Me.txtName = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ctlState = New RenbeTix.Controls.StatePicker
        Me.txtCity = New System.Windows.Forms.TextBox
        Me.btnHelp = New System.Windows.Forms.Button
        Me.pnl = New System.Windows.Forms.Panel
        Me.chkLogo = New System.Windows.Forms.CheckBox
        Me.btnLogoLoad = New System.Windows.Forms.Button
        Me.btnLogoRemove = New System.Windows.Forms.Button
        Me.btnLogoSave = New System.Windows.Forms.Button
        Me.nudZoom = New System.Windows.Forms.NumericUpDown
        Me.lblZoom = New System.Windows.Forms.Label
        Me.lblX = New System.Windows.Forms.Label
        Me.lblY = New System.Windows.Forms.Label
        Me.nudY = New System.Windows.Forms.NumericUpDown
        Me.nudX = New System.Windows.Forms.NumericUpDown
        Me.chkIncludeEmail = New System.Windows.Forms.CheckBox
        CType(Me.nudZoom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtWebSite
        '
        Me.txtWebSite.Location = New System.Drawing.Point(103, 222)
        Me.txtWebSite.MaxLength = 166
        Me.txtWebSite.Name = "txtWebSite"
        Me.txtWebSite.Size = New System.Drawing.Size(291, 20)
        Me.txtWebSite.TabIndex = 19
        '
        'lblWebSite
        '
        Me.lblWebSite.AutoSize = True
        Me.lblWebSite.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblWebSite.Location = New System.Drawing.Point(18, 225)
        Me.lblWebSite.Name = "lblWebSite"
        Me.lblWebSite.Size = New System.Drawing.Size(54, 13)
        Me.lblWebSite.TabIndex = 18
        Me.lblWebSite.Text = "Web Site:"
        '
        'lblEmail
        '
        Me.lblEmail.AutoSize = True
        Me.lblEmail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEmail.Location = New System.Drawing.Point(18, 202)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(76, 13)
        Me.lblEmail.TabIndex = 16
        Me.lblEmail.Text = "Email Address:"
        '
        'lblFAX
        '
        Me.lblFAX.AutoSize = True
        Me.lblFAX.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFAX.Location = New System.Drawing.Point(19, 179)
        Me.lblFAX.Name = "lblFAX"
        Me.lblFAX.Size = New System.Drawing.Size(30, 13)
        Me.lblFAX.TabIndex = 14
        Me.lblFAX.Text = "FAX:"
        '
        'lblTelephone
        '
        Me.lblTelephone.AutoSize = True
        Me.lblTelephone.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTelephone.Location = New System.Drawing.Point(19, 156)
        Me.lblTelephone.Name = "lblTelephone"
        Me.lblTelephone.Size = New System.Drawing.Size(61, 13)
        Me.lblTelephone.TabIndex = 12
        Me.lblTelephone.Text = "Telephone:"
        '
        'lblPostalCode
        '
        Me.lblPostalCode.AutoSize = True
        Me.lblPostalCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPostalCode.Location = New System.Drawing.Point(19, 133)
        Me.lblPostalCode.Name = "lblPostalCode"
        Me.lblPostalCode.Size = New System.Drawing.Size(67, 13)
        Me.lblPostalCode.TabIndex = 10
        Me.lblPostalCode.Text = "Postal Code:"
        '
        'lblState_Pro
        '
        Me.lblState_Pro.AutoSize = True
        Me.lblState_Pro.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblState_Pro.Location = New System.Drawing.Point(19, 109)
        Me.lblState_Pro.Name = "lblState_Pro"
        Me.lblState_Pro.Size = New System.Drawing.Size(76, 13)
        Me.lblState_Pro.TabIndex = 8
        Me.lblState_Pro.Text = "State/Provice:"
        '
        'lbCity
        '
        Me.lbCity.AutoSize = True
        Me.lbCity.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbCity.Location = New System.Drawing.Point(19, 86)
        Me.lbCity.Name = "lbCity"
        Me.lbCity.Size = New System.Drawing.Size(24, 13)
        Me.lbCity.TabIndex = 6
        Me.lbCity.Text = "City"
        '
        'lblAddress2
        '
        Me.lblAddress2.AutoSize = True
        Me.lblAddress2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAddress2.Location = New System.Drawing.Point(18, 63)
        Me.lblAddress2.Name = "lblAddress2"
        Me.lblAddress2.Size = New System.Drawing.Size(48, 13)
        Me.lblAddress2.TabIndex = 4
        Me.lblAddress2.Text = "Address:"
        '
        'lblAddress1
        '
        Me.lblAddress1.AutoSize = True
        Me.lblAddress1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAddress1.Location = New System.Drawing.Point(19, 40)
        Me.lblAddress1.Name = "lblAddress1"
        Me.lblAddress1.Size = New System.Drawing.Size(48, 13)
        Me.lblAddress1.TabIndex = 2
        Me.lblAddress1.Text = "Address:"
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblName.Location = New System.Drawing.Point(19, 17)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(38, 13)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Name:"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(103, 199)
        Me.txtEmail.MaxLength = 166
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(291, 20)
        Me.txtEmail.TabIndex = 17
        '
        'txtFAX
        '
        Me.txtFAX.Location = New System.Drawing.Point(103, 176)
        Me.txtFAX.MaxLength = 25
        Me.txtFAX.Name = "txtFAX"
        Me.txtFAX.Size = New System.Drawing.Size(120, 20)
        Me.txtFAX.TabIndex = 15
        '
        'txtTelephone
        '
        Me.txtTelephone.Location = New System.Drawing.Point(103, 153)
        Me.txtTelephone.MaxLength = 25
        Me.txtTelephone.Name = "txtTelephone"
        Me.txtTelephone.Size = New System.Drawing.Size(120, 20)
        Me.txtTelephone.TabIndex = 13
        '
        'txtPostalCode
        '
        Me.txtPostalCode.Location = New System.Drawing.Point(103, 130)
        Me.txtPostalCode.MaxLength = 20
        Me.txtPostalCode.Name = "txtPostalCode"
        Me.txtPostalCode.Size = New System.Drawing.Size(120, 20)
        Me.txtPostalCode.TabIndex = 11
        '
        'txtStreet2
        '
        Me.txtStreet2.Location = New System.Drawing.Point(103, 60)
        Me.txtStreet2.MaxLength = 255
        Me.txtStreet2.Name = "txtStreet2"
        Me.txtStreet2.Size = New System.Drawing.Size(291, 20)
        Me.txtStreet2.TabIndex = 5
        '
        'txtStreet1
        '
        Me.txtStreet1.Location = New System.Drawing.Point(103, 37)
        Me.txtStreet1.MaxLength = 255
        Me.txtStreet1.Name = "txtStreet1"
        Me.txtStreet1.Size = New System.Drawing.Size(291, 20)
        Me.txtStreet1.TabIndex = 3
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(103, 14)
        Me.txtName.MaxLength = 166
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(291, 20)
        Me.txtName.TabIndex = 1
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(411, 11)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 34
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(411, 41)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 35
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'ctlState
        '
        Me.ctlState.Location = New System.Drawing.Point(103, 106)
        Me.ctlState.Name = "ctlState"
        Me.ctlState.Size = New System.Drawing.Size(59, 22)
        Me.ctlState.Style = RenbeTix.Support.cEnum.StateSet.StatesAndProvinces
        Me.ctlState.TabIndex = 9
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(103, 83)
        Me.txtCity.MaxLength = 80
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(120, 20)
        Me.txtCity.TabIndex = 7
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(411, 71)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 36
        Me.btnHelp.Text = "Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'pnl
        '
        Me.pnl.BackColor = System.Drawing.Color.White
        Me.pnl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl.Enabled = False
        Me.pnl.Location = New System.Drawing.Point(34, 275)
        Me.pnl.Name = "pnl"
        Me.pnl.Size = New System.Drawing.Size(360, 125)
        Me.pnl.TabIndex = 21
        '
        'chkLogo
        '
        Me.chkLogo.AutoSize = True
        Me.chkLogo.Location = New System.Drawing.Point(21, 252)
        Me.chkLogo.Name = "chkLogo"
        Me.chkLogo.Size = New System.Drawing.Size(467, 17)
        Me.chkLogo.TabIndex = 20
        Me.chkLogo.Text = "Use a graphic logo instead of printing the service bureau information when printi" & _
            "ng an invoice."
        Me.chkLogo.UseVisualStyleBackColor = True
        '
        'btnLogoLoad
        '
        Me.btnLogoLoad.Enabled = False
        Me.btnLogoLoad.Location = New System.Drawing.Point(411, 275)
        Me.btnLogoLoad.Name = "btnLogoLoad"
        Me.btnLogoLoad.Size = New System.Drawing.Size(96, 24)
        Me.btnLogoLoad.TabIndex = 22
        Me.btnLogoLoad.Text = "Load Logo..."
        Me.btnLogoLoad.UseVisualStyleBackColor = True
        '
        'btnLogoRemove
        '
        Me.btnLogoRemove.Enabled = False
        Me.btnLogoRemove.Location = New System.Drawing.Point(411, 305)
        Me.btnLogoRemove.Name = "btnLogoRemove"
        Me.btnLogoRemove.Size = New System.Drawing.Size(96, 24)
        Me.btnLogoRemove.TabIndex = 23
        Me.btnLogoRemove.Text = "Remove Logo"
        Me.btnLogoRemove.UseVisualStyleBackColor = True
        '
        'btnLogoSave
        '
        Me.btnLogoSave.Enabled = False
        Me.btnLogoSave.Location = New System.Drawing.Point(411, 335)
        Me.btnLogoSave.Name = "btnLogoSave"
        Me.btnLogoSave.Size = New System.Drawing.Size(96, 24)
        Me.btnLogoSave.TabIndex = 24
        Me.btnLogoSave.Text = "Save Logo..."
        Me.btnLogoSave.UseVisualStyleBackColor = True
        Me.btnLogoSave.Visible = False
        '
        'nudZoom
        '
        Me.nudZoom.Enabled = False
        Me.nudZoom.Location = New System.Drawing.Point(325, 402)
        Me.nudZoom.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.nudZoom.Minimum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudZoom.Name = "nudZoom"
        Me.nudZoom.Size = New System.Drawing.Size(44, 20)
        Me.nudZoom.TabIndex = 30
        Me.nudZoom.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'lblZoom
        '
        Me.lblZoom.Enabled = False
        Me.lblZoom.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblZoom.Location = New System.Drawing.Point(287, 404)
        Me.lblZoom.Name = "lblZoom"
        Me.lblZoom.Size = New System.Drawing.Size(32, 16)
        Me.lblZoom.TabIndex = 29
        Me.lblZoom.Text = "Zoom:"
        '
        'lblX
        '
        Me.lblX.Enabled = False
        Me.lblX.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblX.Location = New System.Drawing.Point(55, 404)
        Me.lblX.Name = "lblX"
        Me.lblX.Size = New System.Drawing.Size(52, 16)
        Me.lblX.TabIndex = 25
        Me.lblX.Text = "Left/Right:"
        '
        'lblY
        '
        Me.lblY.Enabled = False
        Me.lblY.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblY.Location = New System.Drawing.Point(171, 404)
        Me.lblY.Name = "lblY"
        Me.lblY.Size = New System.Drawing.Size(52, 16)
        Me.lblY.TabIndex = 27
        Me.lblY.Text = "Up/Down:"
        '
        'nudY
        '
        Me.nudY.Enabled = False
        Me.nudY.Location = New System.Drawing.Point(229, 402)
        Me.nudY.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.nudY.Name = "nudY"
        Me.nudY.Size = New System.Drawing.Size(44, 20)
        Me.nudY.TabIndex = 28
        '
        'nudX
        '
        Me.nudX.Enabled = False
        Me.nudX.Location = New System.Drawing.Point(113, 402)
        Me.nudX.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.nudX.Name = "nudX"
        Me.nudX.Size = New System.Drawing.Size(44, 20)
        Me.nudX.TabIndex = 26
        '
        'chkIncludeEmail
        '
        Me.chkIncludeEmail.AutoSize = True
        Me.chkIncludeEmail.Location = New System.Drawing.Point(400, 202)
        Me.chkIncludeEmail.Name = "chkIncludeEmail"
        Me.chkIncludeEmail.Size = New System.Drawing.Size(116, 17)
        Me.chkIncludeEmail.TabIndex = 37
        Me.chkIncludeEmail.Text = "Include on invoice."
        Me.chkIncludeEmail.UseVisualStyleBackColor = True
        '
        'frmInServiceBureauSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(528, 444)
        Me.Controls.Add(Me.chkIncludeEmail)
        Me.Controls.Add(Me.nudZoom)
        Me.Controls.Add(Me.lblZoom)
        Me.Controls.Add(Me.lblX)
        Me.Controls.Add(Me.lblY)
        Me.Controls.Add(Me.nudY)
        Me.Controls.Add(Me.nudX)
        Me.Controls.Add(Me.btnLogoSave)
        Me.Controls.Add(Me.btnLogoRemove)
        Me.Controls.Add(Me.btnLogoLoad)
        Me.Controls.Add(Me.chkLogo)
        Me.Controls.Add(Me.pnl)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.ctlState)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtWebSite)
        Me.Controls.Add(Me.lblWebSite)
        Me.Controls.Add(Me.lblEmail)
        Me.Controls.Add(Me.lblFAX)
        Me.Controls.Add(Me.lblTelephone)
        Me.Controls.Add(Me.lblPostalCode)
        Me.Controls.Add(Me.lblState_Pro)
        Me.Controls.Add(Me.lbCity)
        Me.Controls.Add(Me.lblAddress2)
        Me.Controls.Add(Me.lblAddress1)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.txtFAX)
        Me.Controls.Add(Me.txtTelephone)
        Me.Controls.Add(Me.txtPostalCode)
        Me.Controls.Add(Me.txtCity)
        Me.Controls.Add(Me.txtStreet2)
        Me.Controls.Add(Me.txtStreet1)
        Me.Controls.Add(Me.txtName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmInServiceBureauSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Service Bureau Setup"
        CType(Me.nudZoom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtWebSite As System.Windows.Forms.TextBox
    Friend WithEvents lblWebSite As System.Windows.Forms.Label
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents lblFAX As System.Windows.Forms.Label
    Friend WithEvents lblTelephone As System.Windows.Forms.Label
    Friend WithEvents lblPostalCode As System.Windows.Forms.Label
    Friend WithEvents lblState_Pro As System.Windows.Forms.Label
    Friend WithEvents lbCity As System.Windows.Forms.Label
    Friend WithEvents lblAddress2 As System.Windows.Forms.Label
    Friend WithEvents lblAddress1 As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtFAX As System.Windows.Forms.TextBox
    Friend WithEvents txtTelephone As System.Windows.Forms.TextBox
    Friend WithEvents txtPostalCode As System.Windows.Forms.TextBox
    Friend WithEvents txtStreet2 As System.Windows.Forms.TextBox
    Friend WithEvents txtStreet1 As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ctlState As RenbeTix.Controls.StatePicker
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents pnl As System.Windows.Forms.Panel
    Friend WithEvents chkLogo As System.Windows.Forms.CheckBox
    Friend WithEvents btnLogoLoad As System.Windows.Forms.Button
    Friend WithEvents btnLogoRemove As System.Windows.Forms.Button
    Friend WithEvents btnLogoSave As System.Windows.Forms.Button
    Friend WithEvents nudZoom As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblZoom As System.Windows.Forms.Label
    Friend WithEvents lblX As System.Windows.Forms.Label
    Friend WithEvents lblY As System.Windows.Forms.Label
    Friend WithEvents nudY As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudX As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkIncludeEmail As System.Windows.Forms.CheckBox
End Class
End Namespace
