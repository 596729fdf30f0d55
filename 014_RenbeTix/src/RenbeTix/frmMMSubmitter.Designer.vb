Namespace RenbeTix
Partial Class frmMMSubmitter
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

    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnAdvanced As System.Windows.Forms.Button
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtPIN As System.Windows.Forms.TextBox
    Friend WithEvents lblPIN As System.Windows.Forms.Label
    Friend WithEvents txtFEIN As System.Windows.Forms.TextBox
    Friend WithEvents lblFEIN As System.Windows.Forms.Label
    Friend WithEvents txtLocation As System.Windows.Forms.TextBox
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents txtDelivery As System.Windows.Forms.TextBox
    Friend WithEvents lblDelivery As System.Windows.Forms.Label
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents lblCity As System.Windows.Forms.Label
    Friend WithEvents txtPostalCode As System.Windows.Forms.TextBox
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents lblPostalCode As System.Windows.Forms.Label
    Friend WithEvents usrState As RenbeTix.Controls.StatePicker
    Friend WithEvents lblContact As System.Windows.Forms.Label
    Friend WithEvents txtContact As System.Windows.Forms.TextBox
    Friend WithEvents lblTelephone As System.Windows.Forms.Label
    Friend WithEvents txtTelephone As System.Windows.Forms.TextBox
    Friend WithEvents lblExtension As System.Windows.Forms.Label
    Friend WithEvents txtExtension As System.Windows.Forms.TextBox
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblFAX As System.Windows.Forms.Label
    Friend WithEvents txtFAX As System.Windows.Forms.TextBox
    Friend WithEvents btnState As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnAdvanced = New System.Windows.Forms.Button()
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.txtPIN = New System.Windows.Forms.TextBox()
        Me.lblPIN = New System.Windows.Forms.Label()
        Me.txtFEIN = New System.Windows.Forms.TextBox()
        Me.lblFEIN = New System.Windows.Forms.Label()
        Me.txtLocation = New System.Windows.Forms.TextBox()
        Me.lblLocation = New System.Windows.Forms.Label()
        Me.txtDelivery = New System.Windows.Forms.TextBox()
        Me.lblDelivery = New System.Windows.Forms.Label()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.lblCity = New System.Windows.Forms.Label()
        Me.txtPostalCode = New System.Windows.Forms.TextBox()
        Me.lblState = New System.Windows.Forms.Label()
        Me.lblPostalCode = New System.Windows.Forms.Label()
        Me.usrState = New RenbeTix.Controls.StatePicker()
        Me.lblContact = New System.Windows.Forms.Label()
        Me.txtContact = New System.Windows.Forms.TextBox()
        Me.lblTelephone = New System.Windows.Forms.Label()
        Me.txtTelephone = New System.Windows.Forms.TextBox()
        Me.lblExtension = New System.Windows.Forms.Label()
        Me.txtExtension = New System.Windows.Forms.TextBox()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.lblFAX = New System.Windows.Forms.Label()
        Me.txtFAX = New System.Windows.Forms.TextBox()
        Me.btnState = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(404, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 26
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.CausesValidation = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(404, 48)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 27
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(404, 80)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 28
        Me.btnHelp.Text = "Help"
        '
        'btnAdvanced
        '
        Me.btnAdvanced.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdvanced.Location = New System.Drawing.Point(404, 312)
        Me.btnAdvanced.Name = "btnAdvanced"
        Me.btnAdvanced.Size = New System.Drawing.Size(96, 24)
        Me.btnAdvanced.TabIndex = 29
        Me.btnAdvanced.Text = "Advanced..."
        '
        'lblName
        '
        Me.lblName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblName.Location = New System.Drawing.Point(20, 20)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(96, 16)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Submitter Name:"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(120, 16)
        Me.txtName.MaxLength = 57
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(260, 20)
        Me.txtName.TabIndex = 1
        '
        'txtPIN
        '
        Me.txtPIN.Location = New System.Drawing.Point(120, 40)
        Me.txtPIN.MaxLength = 17
        Me.txtPIN.Name = "txtPIN"
        Me.txtPIN.Size = New System.Drawing.Size(76, 20)
        Me.txtPIN.TabIndex = 3
        '
        'lblPIN
        '
        Me.lblPIN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPIN.Location = New System.Drawing.Point(20, 44)
        Me.lblPIN.Name = "lblPIN"
        Me.lblPIN.Size = New System.Drawing.Size(96, 16)
        Me.lblPIN.TabIndex = 2
        Me.lblPIN.Text = "User ID:"
        '
        'txtFEIN
        '
        Me.txtFEIN.Location = New System.Drawing.Point(120, 64)
        Me.txtFEIN.MaxLength = 10
        Me.txtFEIN.Name = "txtFEIN"
        Me.txtFEIN.Size = New System.Drawing.Size(104, 20)
        Me.txtFEIN.TabIndex = 5
        '
        'lblFEIN
        '
        Me.lblFEIN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFEIN.Location = New System.Drawing.Point(20, 68)
        Me.lblFEIN.Name = "lblFEIN"
        Me.lblFEIN.Size = New System.Drawing.Size(96, 16)
        Me.lblFEIN.TabIndex = 4
        Me.lblFEIN.Text = "Federal EIN:"
        '
        'txtLocation
        '
        Me.txtLocation.Location = New System.Drawing.Point(120, 128)
        Me.txtLocation.MaxLength = 22
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.Size = New System.Drawing.Size(260, 20)
        Me.txtLocation.TabIndex = 9
        '
        'lblLocation
        '
        Me.lblLocation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLocation.Location = New System.Drawing.Point(20, 132)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(96, 16)
        Me.lblLocation.TabIndex = 8
        Me.lblLocation.Text = "Location Address:"
        '
        'txtDelivery
        '
        Me.txtDelivery.Location = New System.Drawing.Point(120, 104)
        Me.txtDelivery.MaxLength = 22
        Me.txtDelivery.Name = "txtDelivery"
        Me.txtDelivery.Size = New System.Drawing.Size(260, 20)
        Me.txtDelivery.TabIndex = 7
        '
        'lblDelivery
        '
        Me.lblDelivery.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDelivery.Location = New System.Drawing.Point(20, 108)
        Me.lblDelivery.Name = "lblDelivery"
        Me.lblDelivery.Size = New System.Drawing.Size(96, 16)
        Me.lblDelivery.TabIndex = 6
        Me.lblDelivery.Text = "Delivery Address:"
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(120, 152)
        Me.txtCity.MaxLength = 22
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(144, 20)
        Me.txtCity.TabIndex = 11
        '
        'lblCity
        '
        Me.lblCity.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCity.Location = New System.Drawing.Point(20, 156)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(96, 16)
        Me.lblCity.TabIndex = 10
        Me.lblCity.Text = "City:"
        '
        'txtPostalCode
        '
        Me.txtPostalCode.Location = New System.Drawing.Point(120, 200)
        Me.txtPostalCode.MaxLength = 15
        Me.txtPostalCode.Name = "txtPostalCode"
        Me.txtPostalCode.Size = New System.Drawing.Size(144, 20)
        Me.txtPostalCode.TabIndex = 15
        '
        'lblState
        '
        Me.lblState.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblState.Location = New System.Drawing.Point(20, 180)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(96, 16)
        Me.lblState.TabIndex = 12
        Me.lblState.Text = "State/Province:"
        '
        'lblPostalCode
        '
        Me.lblPostalCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPostalCode.Location = New System.Drawing.Point(20, 204)
        Me.lblPostalCode.Name = "lblPostalCode"
        Me.lblPostalCode.Size = New System.Drawing.Size(96, 16)
        Me.lblPostalCode.TabIndex = 14
        Me.lblPostalCode.Text = "Postal Code:"
        '
        'usrState
        '
        Me.usrState.Location = New System.Drawing.Point(120, 176)
        Me.usrState.Name = "usrState"
        Me.usrState.Size = New System.Drawing.Size(56, 24)
        Me.usrState.Style = RenbeTix.Support.cEnum.StateSet.UnitedStates
        Me.usrState.TabIndex = 13
        '
        'lblContact
        '
        Me.lblContact.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblContact.Location = New System.Drawing.Point(20, 244)
        Me.lblContact.Name = "lblContact"
        Me.lblContact.Size = New System.Drawing.Size(96, 16)
        Me.lblContact.TabIndex = 16
        Me.lblContact.Text = "Contact Name:"
        '
        'txtContact
        '
        Me.txtContact.Location = New System.Drawing.Point(120, 240)
        Me.txtContact.MaxLength = 27
        Me.txtContact.Name = "txtContact"
        Me.txtContact.Size = New System.Drawing.Size(260, 20)
        Me.txtContact.TabIndex = 17
        '
        'lblTelephone
        '
        Me.lblTelephone.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTelephone.Location = New System.Drawing.Point(20, 268)
        Me.lblTelephone.Name = "lblTelephone"
        Me.lblTelephone.Size = New System.Drawing.Size(96, 16)
        Me.lblTelephone.TabIndex = 18
        Me.lblTelephone.Text = "Telephone:"
        '
        'txtTelephone
        '
        Me.txtTelephone.Location = New System.Drawing.Point(120, 264)
        Me.txtTelephone.MaxLength = 15
        Me.txtTelephone.Name = "txtTelephone"
        Me.txtTelephone.Size = New System.Drawing.Size(112, 20)
        Me.txtTelephone.TabIndex = 19
        '
        'lblExtension
        '
        Me.lblExtension.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblExtension.Location = New System.Drawing.Point(256, 268)
        Me.lblExtension.Name = "lblExtension"
        Me.lblExtension.Size = New System.Drawing.Size(52, 16)
        Me.lblExtension.TabIndex = 20
        Me.lblExtension.Text = "Extension:"
        '
        'txtExtension
        '
        Me.txtExtension.Location = New System.Drawing.Point(312, 264)
        Me.txtExtension.MaxLength = 5
        Me.txtExtension.Name = "txtExtension"
        Me.txtExtension.Size = New System.Drawing.Size(68, 20)
        Me.txtExtension.TabIndex = 21
        '
        'lblEmail
        '
        Me.lblEmail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEmail.Location = New System.Drawing.Point(20, 292)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(96, 16)
        Me.lblEmail.TabIndex = 22
        Me.lblEmail.Text = "Email Address:"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(120, 288)
        Me.txtEmail.MaxLength = 40
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(260, 20)
        Me.txtEmail.TabIndex = 23
        '
        'lblFAX
        '
        Me.lblFAX.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFAX.Location = New System.Drawing.Point(20, 316)
        Me.lblFAX.Name = "lblFAX"
        Me.lblFAX.Size = New System.Drawing.Size(96, 16)
        Me.lblFAX.TabIndex = 24
        Me.lblFAX.Text = "FAX Number:"
        '
        'txtFAX
        '
        Me.txtFAX.Location = New System.Drawing.Point(120, 312)
        Me.txtFAX.MaxLength = 15
        Me.txtFAX.Name = "txtFAX"
        Me.txtFAX.Size = New System.Drawing.Size(112, 20)
        Me.txtFAX.TabIndex = 25
        '
        'btnState
        '
        Me.btnState.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnState.Location = New System.Drawing.Point(404, 280)
        Me.btnState.Name = "btnState"
        Me.btnState.Size = New System.Drawing.Size(96, 24)
        Me.btnState.TabIndex = 30
        Me.btnState.Text = "State Setup..."
        '
        'frmMMSubmitter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(518, 360)
        Me.Controls.Add(Me.btnState)
        Me.Controls.Add(Me.lblFAX)
        Me.Controls.Add(Me.txtFAX)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.txtExtension)
        Me.Controls.Add(Me.txtTelephone)
        Me.Controls.Add(Me.txtContact)
        Me.Controls.Add(Me.txtPostalCode)
        Me.Controls.Add(Me.txtCity)
        Me.Controls.Add(Me.txtDelivery)
        Me.Controls.Add(Me.txtLocation)
        Me.Controls.Add(Me.txtFEIN)
        Me.Controls.Add(Me.txtPIN)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblEmail)
        Me.Controls.Add(Me.lblExtension)
        Me.Controls.Add(Me.lblTelephone)
        Me.Controls.Add(Me.lblContact)
        Me.Controls.Add(Me.usrState)
        Me.Controls.Add(Me.lblPostalCode)
        Me.Controls.Add(Me.lblState)
        Me.Controls.Add(Me.lblCity)
        Me.Controls.Add(Me.lblDelivery)
        Me.Controls.Add(Me.lblLocation)
        Me.Controls.Add(Me.lblFEIN)
        Me.Controls.Add(Me.lblPIN)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.btnAdvanced)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmMMSubmitter"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Electronic Filing/Magnetic Media Submitter Setup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
