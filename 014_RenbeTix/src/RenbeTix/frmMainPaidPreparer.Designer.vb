Option Strict Off
Option Explicit On
Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmMainPaidPreparer
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents usrState As RenbeTix.Controls.StatePicker
    Friend WithEvents txtPostalCode As System.Windows.Forms.TextBox
    Friend WithEvents lblPostalCode As System.Windows.Forms.Label
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents lblCity As System.Windows.Forms.Label
    Friend WithEvents txtStreet2 As System.Windows.Forms.TextBox
    Friend WithEvents lblStreet2 As System.Windows.Forms.Label
    Friend WithEvents txtStreet1 As System.Windows.Forms.TextBox
    Friend WithEvents lblStreet1 As System.Windows.Forms.Label
    Friend WithEvents txtTelephone As System.Windows.Forms.TextBox
    Friend WithEvents lblTelephone As System.Windows.Forms.Label
    Friend WithEvents txtEIN As System.Windows.Forms.TextBox
    Friend WithEvents txtSSN As System.Windows.Forms.TextBox
    Friend WithEvents lblSSN As System.Windows.Forms.Label
    Friend WithEvents chkSelfEmployed As System.Windows.Forms.CheckBox
    Friend WithEvents txtFirm As System.Windows.Forms.TextBox
    Friend WithEvents lblFirm As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtServiceName As System.Windows.Forms.TextBox
    Friend WithEvents lblServiceName As System.Windows.Forms.Label
    Friend WithEvents line As System.Windows.Forms.GroupBox
    Friend WithEvents lblServiceFEIN As System.Windows.Forms.Label
    Friend WithEvents txtServiceEIN As System.Windows.Forms.TextBox
    Friend WithEvents txtFax As System.Windows.Forms.TextBox
    Friend WithEvents lblFax As System.Windows.Forms.Label
    Friend WithEvents lblFirmEIN As System.Windows.Forms.Label
    Friend WithEvents txtLicense As System.Windows.Forms.TextBox
    Friend WithEvents txtPTIN As System.Windows.Forms.TextBox
    Friend WithEvents lblPTIN As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents lblLicense As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.txtFirm = New System.Windows.Forms.TextBox
        Me.lblFirm = New System.Windows.Forms.Label
        Me.usrState = New RenbeTix.Controls.StatePicker
        Me.txtPostalCode = New System.Windows.Forms.TextBox
        Me.lblPostalCode = New System.Windows.Forms.Label
        Me.lblState = New System.Windows.Forms.Label
        Me.txtCity = New System.Windows.Forms.TextBox
        Me.lblCity = New System.Windows.Forms.Label
        Me.txtStreet2 = New System.Windows.Forms.TextBox
        Me.lblStreet2 = New System.Windows.Forms.Label
        Me.txtStreet1 = New System.Windows.Forms.TextBox
        Me.lblStreet1 = New System.Windows.Forms.Label
        Me.txtTelephone = New System.Windows.Forms.TextBox
        Me.lblTelephone = New System.Windows.Forms.Label
        Me.txtEIN = New System.Windows.Forms.TextBox
        Me.txtSSN = New System.Windows.Forms.TextBox
        Me.lblSSN = New System.Windows.Forms.Label
        Me.chkSelfEmployed = New System.Windows.Forms.CheckBox
        Me.txtName = New System.Windows.Forms.TextBox
        Me.lblName = New System.Windows.Forms.Label
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.txtServiceName = New System.Windows.Forms.TextBox
        Me.lblServiceName = New System.Windows.Forms.Label
        Me.line = New System.Windows.Forms.GroupBox
        Me.lblServiceFEIN = New System.Windows.Forms.Label
        Me.txtServiceEIN = New System.Windows.Forms.TextBox
        Me.txtFax = New System.Windows.Forms.TextBox
        Me.lblFax = New System.Windows.Forms.Label
        Me.lblFirmEIN = New System.Windows.Forms.Label
        Me.txtLicense = New System.Windows.Forms.TextBox
        Me.lblLicense = New System.Windows.Forms.Label
        Me.txtPTIN = New System.Windows.Forms.TextBox
        Me.lblPTIN = New System.Windows.Forms.Label
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.lblEmail = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(395, 353)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 38
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(291, 353)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 37
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(187, 353)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 36
        Me.btnOK.Text = "OK"
        '
        'txtFirm
        '
        Me.txtFirm.Location = New System.Drawing.Point(104, 112)
        Me.txtFirm.MaxLength = 50
        Me.txtFirm.Name = "txtFirm"
        Me.txtFirm.Size = New System.Drawing.Size(212, 20)
        Me.txtFirm.TabIndex = 8
        '
        'lblFirm
        '
        Me.lblFirm.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFirm.Location = New System.Drawing.Point(16, 116)
        Me.lblFirm.Name = "lblFirm"
        Me.lblFirm.Size = New System.Drawing.Size(84, 16)
        Me.lblFirm.TabIndex = 7
        Me.lblFirm.Text = "Firm's Name:"
        '
        'usrState
        '
        Me.usrState.Location = New System.Drawing.Point(104, 208)
        Me.usrState.Name = "usrState"
        Me.usrState.Size = New System.Drawing.Size(56, 24)
        Me.usrState.Style = RenbeTix.Support.cEnum.StateSet.TS
        Me.usrState.TabIndex = 16
        '
        'txtPostalCode
        '
        Me.txtPostalCode.Location = New System.Drawing.Point(104, 232)
        Me.txtPostalCode.MaxLength = 11
        Me.txtPostalCode.Name = "txtPostalCode"
        Me.txtPostalCode.Size = New System.Drawing.Size(84, 20)
        Me.txtPostalCode.TabIndex = 18
        '
        'lblPostalCode
        '
        Me.lblPostalCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPostalCode.Location = New System.Drawing.Point(16, 236)
        Me.lblPostalCode.Name = "lblPostalCode"
        Me.lblPostalCode.Size = New System.Drawing.Size(84, 16)
        Me.lblPostalCode.TabIndex = 17
        Me.lblPostalCode.Text = "Postal Code:"
        '
        'lblState
        '
        Me.lblState.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblState.Location = New System.Drawing.Point(16, 212)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(84, 16)
        Me.lblState.TabIndex = 15
        Me.lblState.Text = "State/Province:"
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(104, 184)
        Me.txtCity.MaxLength = 255
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(180, 20)
        Me.txtCity.TabIndex = 14
        '
        'lblCity
        '
        Me.lblCity.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCity.Location = New System.Drawing.Point(16, 188)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(84, 16)
        Me.lblCity.TabIndex = 13
        Me.lblCity.Text = "City:"
        '
        'txtStreet2
        '
        Me.txtStreet2.Location = New System.Drawing.Point(104, 160)
        Me.txtStreet2.MaxLength = 255
        Me.txtStreet2.Name = "txtStreet2"
        Me.txtStreet2.Size = New System.Drawing.Size(212, 20)
        Me.txtStreet2.TabIndex = 12
        '
        'lblStreet2
        '
        Me.lblStreet2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblStreet2.Location = New System.Drawing.Point(16, 164)
        Me.lblStreet2.Name = "lblStreet2"
        Me.lblStreet2.Size = New System.Drawing.Size(84, 16)
        Me.lblStreet2.TabIndex = 11
        Me.lblStreet2.Text = "Address:"
        '
        'txtStreet1
        '
        Me.txtStreet1.Location = New System.Drawing.Point(104, 136)
        Me.txtStreet1.MaxLength = 255
        Me.txtStreet1.Name = "txtStreet1"
        Me.txtStreet1.Size = New System.Drawing.Size(212, 20)
        Me.txtStreet1.TabIndex = 10
        '
        'lblStreet1
        '
        Me.lblStreet1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblStreet1.Location = New System.Drawing.Point(16, 140)
        Me.lblStreet1.Name = "lblStreet1"
        Me.lblStreet1.Size = New System.Drawing.Size(84, 16)
        Me.lblStreet1.TabIndex = 9
        Me.lblStreet1.Text = "Address:"
        '
        'txtTelephone
        '
        Me.txtTelephone.Location = New System.Drawing.Point(407, 136)
        Me.txtTelephone.MaxLength = 11
        Me.txtTelephone.Name = "txtTelephone"
        Me.txtTelephone.Size = New System.Drawing.Size(84, 20)
        Me.txtTelephone.TabIndex = 26
        '
        'lblTelephone
        '
        Me.lblTelephone.AutoSize = True
        Me.lblTelephone.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTelephone.Location = New System.Drawing.Point(340, 140)
        Me.lblTelephone.Name = "lblTelephone"
        Me.lblTelephone.Size = New System.Drawing.Size(61, 13)
        Me.lblTelephone.TabIndex = 25
        Me.lblTelephone.Text = "Telephone:"
        '
        'txtEIN
        '
        Me.txtEIN.Location = New System.Drawing.Point(407, 113)
        Me.txtEIN.MaxLength = 11
        Me.txtEIN.Name = "txtEIN"
        Me.txtEIN.Size = New System.Drawing.Size(84, 20)
        Me.txtEIN.TabIndex = 24
        '
        'txtSSN
        '
        Me.txtSSN.Location = New System.Drawing.Point(407, 16)
        Me.txtSSN.MaxLength = 11
        Me.txtSSN.Name = "txtSSN"
        Me.txtSSN.Size = New System.Drawing.Size(84, 20)
        Me.txtSSN.TabIndex = 20
        '
        'lblSSN
        '
        Me.lblSSN.AutoSize = True
        Me.lblSSN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSSN.Location = New System.Drawing.Point(340, 19)
        Me.lblSSN.Name = "lblSSN"
        Me.lblSSN.Size = New System.Drawing.Size(32, 13)
        Me.lblSSN.TabIndex = 19
        Me.lblSSN.Text = "SSN:"
        '
        'chkSelfEmployed
        '
        Me.chkSelfEmployed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSelfEmployed.Location = New System.Drawing.Point(104, 90)
        Me.chkSelfEmployed.Name = "chkSelfEmployed"
        Me.chkSelfEmployed.Size = New System.Drawing.Size(96, 16)
        Me.chkSelfEmployed.TabIndex = 6
        Me.chkSelfEmployed.Text = "Self employed."
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(104, 16)
        Me.txtName.MaxLength = 50
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(212, 20)
        Me.txtName.TabIndex = 1
        '
        'lblName
        '
        Me.lblName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblName.Location = New System.Drawing.Point(16, 20)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(84, 16)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Preparer's Name:"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(104, 40)
        Me.txtTitle.MaxLength = 50
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(124, 20)
        Me.txtTitle.TabIndex = 3
        '
        'lblTitle
        '
        Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitle.Location = New System.Drawing.Point(16, 44)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(84, 16)
        Me.lblTitle.TabIndex = 2
        Me.lblTitle.Text = "Preparer's Title:"
        '
        'txtServiceName
        '
        Me.txtServiceName.Location = New System.Drawing.Point(104, 288)
        Me.txtServiceName.MaxLength = 50
        Me.txtServiceName.Name = "txtServiceName"
        Me.txtServiceName.Size = New System.Drawing.Size(387, 20)
        Me.txtServiceName.TabIndex = 33
        '
        'lblServiceName
        '
        Me.lblServiceName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblServiceName.Location = New System.Drawing.Point(16, 292)
        Me.lblServiceName.Name = "lblServiceName"
        Me.lblServiceName.Size = New System.Drawing.Size(84, 16)
        Me.lblServiceName.TabIndex = 32
        Me.lblServiceName.Text = "Payroll Service:"
        '
        'line
        '
        Me.line.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.line.Location = New System.Drawing.Point(16, 268)
        Me.line.Name = "line"
        Me.line.Size = New System.Drawing.Size(475, 10)
        Me.line.TabIndex = 31
        Me.line.TabStop = False
        '
        'lblServiceFEIN
        '
        Me.lblServiceFEIN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblServiceFEIN.Location = New System.Drawing.Point(16, 320)
        Me.lblServiceFEIN.Name = "lblServiceFEIN"
        Me.lblServiceFEIN.Size = New System.Drawing.Size(84, 16)
        Me.lblServiceFEIN.TabIndex = 34
        Me.lblServiceFEIN.Text = "EIN:"
        '
        'txtServiceEIN
        '
        Me.txtServiceEIN.Location = New System.Drawing.Point(104, 316)
        Me.txtServiceEIN.MaxLength = 11
        Me.txtServiceEIN.Name = "txtServiceEIN"
        Me.txtServiceEIN.Size = New System.Drawing.Size(84, 20)
        Me.txtServiceEIN.TabIndex = 35
        '
        'txtFax
        '
        Me.txtFax.Location = New System.Drawing.Point(407, 160)
        Me.txtFax.MaxLength = 11
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(84, 20)
        Me.txtFax.TabIndex = 28
        '
        'lblFax
        '
        Me.lblFax.AutoSize = True
        Me.lblFax.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFax.Location = New System.Drawing.Point(340, 164)
        Me.lblFax.Name = "lblFax"
        Me.lblFax.Size = New System.Drawing.Size(27, 13)
        Me.lblFax.TabIndex = 27
        Me.lblFax.Text = "Fax:"
        '
        'lblFirmEIN
        '
        Me.lblFirmEIN.AutoSize = True
        Me.lblFirmEIN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFirmEIN.Location = New System.Drawing.Point(340, 116)
        Me.lblFirmEIN.Name = "lblFirmEIN"
        Me.lblFirmEIN.Size = New System.Drawing.Size(57, 13)
        Me.lblFirmEIN.TabIndex = 23
        Me.lblFirmEIN.Text = "Firm's EIN:"
        '
        'txtLicense
        '
        Me.txtLicense.Location = New System.Drawing.Point(407, 208)
        Me.txtLicense.MaxLength = 11
        Me.txtLicense.Name = "txtLicense"
        Me.txtLicense.Size = New System.Drawing.Size(84, 20)
        Me.txtLicense.TabIndex = 30
        '
        'lblLicense
        '
        Me.lblLicense.AutoSize = True
        Me.lblLicense.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLicense.Location = New System.Drawing.Point(340, 212)
        Me.lblLicense.Name = "lblLicense"
        Me.lblLicense.Size = New System.Drawing.Size(44, 13)
        Me.lblLicense.TabIndex = 29
        Me.lblLicense.Text = "License"
        '
        'txtPTIN
        '
        Me.txtPTIN.Location = New System.Drawing.Point(407, 40)
        Me.txtPTIN.MaxLength = 11
        Me.txtPTIN.Name = "txtPTIN"
        Me.txtPTIN.Size = New System.Drawing.Size(84, 20)
        Me.txtPTIN.TabIndex = 22
        '
        'lblPTIN
        '
        Me.lblPTIN.AutoSize = True
        Me.lblPTIN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPTIN.Location = New System.Drawing.Point(340, 43)
        Me.lblPTIN.Name = "lblPTIN"
        Me.lblPTIN.Size = New System.Drawing.Size(35, 13)
        Me.lblPTIN.TabIndex = 21
        Me.lblPTIN.Text = "PTIN:"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(104, 64)
        Me.txtEmail.MaxLength = 50
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(387, 20)
        Me.txtEmail.TabIndex = 5
        '
        'lblEmail
        '
        Me.lblEmail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEmail.Location = New System.Drawing.Point(16, 67)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(84, 16)
        Me.lblEmail.TabIndex = 4
        Me.lblEmail.Text = "Email Address:"
        '
        'frmMainPaidPreparer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(511, 389)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.lblEmail)
        Me.Controls.Add(Me.txtPTIN)
        Me.Controls.Add(Me.lblPTIN)
        Me.Controls.Add(Me.txtLicense)
        Me.Controls.Add(Me.lblLicense)
        Me.Controls.Add(Me.lblFirmEIN)
        Me.Controls.Add(Me.txtFax)
        Me.Controls.Add(Me.lblFax)
        Me.Controls.Add(Me.txtServiceEIN)
        Me.Controls.Add(Me.lblServiceFEIN)
        Me.Controls.Add(Me.line)
        Me.Controls.Add(Me.txtServiceName)
        Me.Controls.Add(Me.lblServiceName)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtEIN)
        Me.Controls.Add(Me.txtSSN)
        Me.Controls.Add(Me.lblSSN)
        Me.Controls.Add(Me.chkSelfEmployed)
        Me.Controls.Add(Me.txtFirm)
        Me.Controls.Add(Me.lblFirm)
        Me.Controls.Add(Me.usrState)
        Me.Controls.Add(Me.txtPostalCode)
        Me.Controls.Add(Me.lblPostalCode)
        Me.Controls.Add(Me.lblState)
        Me.Controls.Add(Me.txtCity)
        Me.Controls.Add(Me.lblCity)
        Me.Controls.Add(Me.txtStreet2)
        Me.Controls.Add(Me.lblStreet2)
        Me.Controls.Add(Me.txtStreet1)
        Me.Controls.Add(Me.lblStreet1)
        Me.Controls.Add(Me.txtTelephone)
        Me.Controls.Add(Me.lblTelephone)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmMainPaidPreparer"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Common Tax Form Preparer Setup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
