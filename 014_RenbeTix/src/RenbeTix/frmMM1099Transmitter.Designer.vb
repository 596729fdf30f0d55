Namespace RenbeTix
Partial Public Class frmMM1099Transmitter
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
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblTransmitterName As System.Windows.Forms.Label
    Friend WithEvents txtTransmitterName As System.Windows.Forms.TextBox
    Friend WithEvents txtTransmitterCode As System.Windows.Forms.TextBox
    Friend WithEvents lblTransmitterCode As System.Windows.Forms.Label
    Friend WithEvents txtTransmitterTIN As System.Windows.Forms.TextBox
    Friend WithEvents lblTransmitterTIN As System.Windows.Forms.Label
    Friend WithEvents grpTransmitter As System.Windows.Forms.GroupBox
    Friend WithEvents grpContact As System.Windows.Forms.GroupBox
    Friend WithEvents lblContactCompany As System.Windows.Forms.Label
    Friend WithEvents txtContactCompany As System.Windows.Forms.TextBox
    Friend WithEvents lblContactName As System.Windows.Forms.Label
    Friend WithEvents txtContactName As System.Windows.Forms.TextBox
    Friend WithEvents lblContactAddress As System.Windows.Forms.Label
    Friend WithEvents txtContactAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblContactCity As System.Windows.Forms.Label
    Friend WithEvents txtContactCity As System.Windows.Forms.TextBox
    Friend WithEvents lblContactState As System.Windows.Forms.Label
    Friend WithEvents lblContactPostalCode As System.Windows.Forms.Label
    Friend WithEvents txtContactPostalCode As System.Windows.Forms.TextBox
    Friend WithEvents lblContactEmail As System.Windows.Forms.Label
    Friend WithEvents txtContactEmail As System.Windows.Forms.TextBox
    Friend WithEvents btnAdvanced As System.Windows.Forms.Button
    Friend WithEvents usrState As RenbeTix.Controls.StatePicker
    Friend WithEvents lblContactTelephone As System.Windows.Forms.Label
    Friend WithEvents txtContactTelephone As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblTransmitterName = New System.Windows.Forms.Label()
        Me.txtTransmitterName = New System.Windows.Forms.TextBox()
        Me.txtTransmitterCode = New System.Windows.Forms.TextBox()
        Me.lblTransmitterCode = New System.Windows.Forms.Label()
        Me.txtTransmitterTIN = New System.Windows.Forms.TextBox()
        Me.lblTransmitterTIN = New System.Windows.Forms.Label()
        Me.grpTransmitter = New System.Windows.Forms.GroupBox()
        Me.grpContact = New System.Windows.Forms.GroupBox()
        Me.lblContactEmail = New System.Windows.Forms.Label()
        Me.txtContactEmail = New System.Windows.Forms.TextBox()
        Me.lblContactTelephone = New System.Windows.Forms.Label()
        Me.txtContactTelephone = New System.Windows.Forms.TextBox()
        Me.lblContactPostalCode = New System.Windows.Forms.Label()
        Me.txtContactPostalCode = New System.Windows.Forms.TextBox()
        Me.usrState = New RenbeTix.Controls.StatePicker()
        Me.lblContactState = New System.Windows.Forms.Label()
        Me.lblContactCity = New System.Windows.Forms.Label()
        Me.txtContactCity = New System.Windows.Forms.TextBox()
        Me.lblContactAddress = New System.Windows.Forms.Label()
        Me.txtContactAddress = New System.Windows.Forms.TextBox()
        Me.lblContactName = New System.Windows.Forms.Label()
        Me.txtContactName = New System.Windows.Forms.TextBox()
        Me.lblContactCompany = New System.Windows.Forms.Label()
        Me.txtContactCompany = New System.Windows.Forms.TextBox()
        Me.btnAdvanced = New System.Windows.Forms.Button()
        Me.grpTransmitter.SuspendLayout()
        Me.grpContact.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(508, 84)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 4
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.CausesValidation = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(508, 52)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(508, 20)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        '
        'lblTransmitterName
        '
        Me.lblTransmitterName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTransmitterName.Location = New System.Drawing.Point(12, 28)
        Me.lblTransmitterName.Name = "lblTransmitterName"
        Me.lblTransmitterName.Size = New System.Drawing.Size(124, 16)
        Me.lblTransmitterName.TabIndex = 0
        Me.lblTransmitterName.Text = "Transmitter Name:"
        '
        'txtTransmitterName
        '
        Me.txtTransmitterName.Location = New System.Drawing.Point(140, 24)
        Me.txtTransmitterName.MaxLength = 40
        Me.txtTransmitterName.Name = "txtTransmitterName"
        Me.txtTransmitterName.Size = New System.Drawing.Size(308, 20)
        Me.txtTransmitterName.TabIndex = 1
        '
        'txtTransmitterCode
        '
        Me.txtTransmitterCode.Location = New System.Drawing.Point(140, 48)
        Me.txtTransmitterCode.MaxLength = 5
        Me.txtTransmitterCode.Name = "txtTransmitterCode"
        Me.txtTransmitterCode.Size = New System.Drawing.Size(60, 20)
        Me.txtTransmitterCode.TabIndex = 3
        '
        'lblTransmitterCode
        '
        Me.lblTransmitterCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTransmitterCode.Location = New System.Drawing.Point(12, 52)
        Me.lblTransmitterCode.Name = "lblTransmitterCode"
        Me.lblTransmitterCode.Size = New System.Drawing.Size(124, 16)
        Me.lblTransmitterCode.TabIndex = 2
        Me.lblTransmitterCode.Text = "Transmitter Control Code:"
        '
        'txtTransmitterTIN
        '
        Me.txtTransmitterTIN.Location = New System.Drawing.Point(140, 72)
        Me.txtTransmitterTIN.MaxLength = 10
        Me.txtTransmitterTIN.Name = "txtTransmitterTIN"
        Me.txtTransmitterTIN.Size = New System.Drawing.Size(88, 20)
        Me.txtTransmitterTIN.TabIndex = 5
        '
        'lblTransmitterTIN
        '
        Me.lblTransmitterTIN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTransmitterTIN.Location = New System.Drawing.Point(12, 76)
        Me.lblTransmitterTIN.Name = "lblTransmitterTIN"
        Me.lblTransmitterTIN.Size = New System.Drawing.Size(124, 16)
        Me.lblTransmitterTIN.TabIndex = 4
        Me.lblTransmitterTIN.Text = "Transmitter TIN:"
        '
        'grpTransmitter
        '
        Me.grpTransmitter.Controls.Add(Me.lblTransmitterName)
        Me.grpTransmitter.Controls.Add(Me.lblTransmitterCode)
        Me.grpTransmitter.Controls.Add(Me.txtTransmitterCode)
        Me.grpTransmitter.Controls.Add(Me.txtTransmitterTIN)
        Me.grpTransmitter.Controls.Add(Me.lblTransmitterTIN)
        Me.grpTransmitter.Controls.Add(Me.txtTransmitterName)
        Me.grpTransmitter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpTransmitter.Location = New System.Drawing.Point(20, 16)
        Me.grpTransmitter.Name = "grpTransmitter"
        Me.grpTransmitter.Size = New System.Drawing.Size(464, 108)
        Me.grpTransmitter.TabIndex = 0
        Me.grpTransmitter.TabStop = False
        Me.grpTransmitter.Text = "Transmitter"
        '
        'grpContact
        '
        Me.grpContact.Controls.Add(Me.lblContactEmail)
        Me.grpContact.Controls.Add(Me.txtContactEmail)
        Me.grpContact.Controls.Add(Me.lblContactTelephone)
        Me.grpContact.Controls.Add(Me.txtContactTelephone)
        Me.grpContact.Controls.Add(Me.lblContactPostalCode)
        Me.grpContact.Controls.Add(Me.txtContactPostalCode)
        Me.grpContact.Controls.Add(Me.usrState)
        Me.grpContact.Controls.Add(Me.lblContactState)
        Me.grpContact.Controls.Add(Me.lblContactCity)
        Me.grpContact.Controls.Add(Me.txtContactCity)
        Me.grpContact.Controls.Add(Me.lblContactAddress)
        Me.grpContact.Controls.Add(Me.txtContactAddress)
        Me.grpContact.Controls.Add(Me.lblContactName)
        Me.grpContact.Controls.Add(Me.txtContactName)
        Me.grpContact.Controls.Add(Me.lblContactCompany)
        Me.grpContact.Controls.Add(Me.txtContactCompany)
        Me.grpContact.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpContact.Location = New System.Drawing.Point(20, 132)
        Me.grpContact.Name = "grpContact"
        Me.grpContact.Size = New System.Drawing.Size(464, 228)
        Me.grpContact.TabIndex = 1
        Me.grpContact.TabStop = False
        Me.grpContact.Text = "Contact"
        '
        'lblContactEmail
        '
        Me.lblContactEmail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblContactEmail.Location = New System.Drawing.Point(12, 196)
        Me.lblContactEmail.Name = "lblContactEmail"
        Me.lblContactEmail.Size = New System.Drawing.Size(124, 16)
        Me.lblContactEmail.TabIndex = 14
        Me.lblContactEmail.Text = "Contact Email Address:"
        '
        'txtContactEmail
        '
        Me.txtContactEmail.Location = New System.Drawing.Point(140, 192)
        Me.txtContactEmail.MaxLength = 35
        Me.txtContactEmail.Name = "txtContactEmail"
        Me.txtContactEmail.Size = New System.Drawing.Size(308, 20)
        Me.txtContactEmail.TabIndex = 15
        '
        'lblContactTelephone
        '
        Me.lblContactTelephone.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblContactTelephone.Location = New System.Drawing.Point(12, 172)
        Me.lblContactTelephone.Name = "lblContactTelephone"
        Me.lblContactTelephone.Size = New System.Drawing.Size(124, 16)
        Me.lblContactTelephone.TabIndex = 12
        Me.lblContactTelephone.Text = "Contact Telephone:"
        '
        'txtContactTelephone
        '
        Me.txtContactTelephone.Location = New System.Drawing.Point(140, 168)
        Me.txtContactTelephone.MaxLength = 15
        Me.txtContactTelephone.Name = "txtContactTelephone"
        Me.txtContactTelephone.Size = New System.Drawing.Size(148, 20)
        Me.txtContactTelephone.TabIndex = 13
        '
        'lblContactPostalCode
        '
        Me.lblContactPostalCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblContactPostalCode.Location = New System.Drawing.Point(12, 148)
        Me.lblContactPostalCode.Name = "lblContactPostalCode"
        Me.lblContactPostalCode.Size = New System.Drawing.Size(124, 16)
        Me.lblContactPostalCode.TabIndex = 10
        Me.lblContactPostalCode.Text = "Contact Postal Code:"
        '
        'txtContactPostalCode
        '
        Me.txtContactPostalCode.Location = New System.Drawing.Point(140, 144)
        Me.txtContactPostalCode.Name = "txtContactPostalCode"
        Me.txtContactPostalCode.Size = New System.Drawing.Size(100, 20)
        Me.txtContactPostalCode.TabIndex = 11
        '
        'usrState
        '
        Me.usrState.Location = New System.Drawing.Point(140, 120)
        Me.usrState.Name = "usrState"
        Me.usrState.Size = New System.Drawing.Size(56, 24)
        Me.usrState.Style = RenbeTix.Support.cEnum.StateSet.State_StateNames
        Me.usrState.TabIndex = 9
        '
        'lblContactState
        '
        Me.lblContactState.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblContactState.Location = New System.Drawing.Point(12, 124)
        Me.lblContactState.Name = "lblContactState"
        Me.lblContactState.Size = New System.Drawing.Size(124, 16)
        Me.lblContactState.TabIndex = 8
        Me.lblContactState.Text = "Contact State:"
        '
        'lblContactCity
        '
        Me.lblContactCity.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblContactCity.Location = New System.Drawing.Point(12, 100)
        Me.lblContactCity.Name = "lblContactCity"
        Me.lblContactCity.Size = New System.Drawing.Size(124, 16)
        Me.lblContactCity.TabIndex = 6
        Me.lblContactCity.Text = "Contact City:"
        '
        'txtContactCity
        '
        Me.txtContactCity.Location = New System.Drawing.Point(140, 96)
        Me.txtContactCity.MaxLength = 40
        Me.txtContactCity.Name = "txtContactCity"
        Me.txtContactCity.Size = New System.Drawing.Size(192, 20)
        Me.txtContactCity.TabIndex = 7
        '
        'lblContactAddress
        '
        Me.lblContactAddress.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblContactAddress.Location = New System.Drawing.Point(12, 76)
        Me.lblContactAddress.Name = "lblContactAddress"
        Me.lblContactAddress.Size = New System.Drawing.Size(124, 16)
        Me.lblContactAddress.TabIndex = 4
        Me.lblContactAddress.Text = "Contact Address:"
        '
        'txtContactAddress
        '
        Me.txtContactAddress.Location = New System.Drawing.Point(140, 72)
        Me.txtContactAddress.MaxLength = 40
        Me.txtContactAddress.Name = "txtContactAddress"
        Me.txtContactAddress.Size = New System.Drawing.Size(308, 20)
        Me.txtContactAddress.TabIndex = 5
        '
        'lblContactName
        '
        Me.lblContactName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblContactName.Location = New System.Drawing.Point(12, 52)
        Me.lblContactName.Name = "lblContactName"
        Me.lblContactName.Size = New System.Drawing.Size(124, 16)
        Me.lblContactName.TabIndex = 2
        Me.lblContactName.Text = "Contact Name:"
        '
        'txtContactName
        '
        Me.txtContactName.Location = New System.Drawing.Point(140, 48)
        Me.txtContactName.MaxLength = 40
        Me.txtContactName.Name = "txtContactName"
        Me.txtContactName.Size = New System.Drawing.Size(308, 20)
        Me.txtContactName.TabIndex = 3
        '
        'lblContactCompany
        '
        Me.lblContactCompany.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblContactCompany.Location = New System.Drawing.Point(12, 28)
        Me.lblContactCompany.Name = "lblContactCompany"
        Me.lblContactCompany.Size = New System.Drawing.Size(124, 16)
        Me.lblContactCompany.TabIndex = 0
        Me.lblContactCompany.Text = "Contact Company:"
        '
        'txtContactCompany
        '
        Me.txtContactCompany.Location = New System.Drawing.Point(140, 24)
        Me.txtContactCompany.MaxLength = 40
        Me.txtContactCompany.Name = "txtContactCompany"
        Me.txtContactCompany.Size = New System.Drawing.Size(308, 20)
        Me.txtContactCompany.TabIndex = 1
        '
        'btnAdvanced
        '
        Me.btnAdvanced.CausesValidation = False
        Me.btnAdvanced.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdvanced.Location = New System.Drawing.Point(508, 332)
        Me.btnAdvanced.Name = "btnAdvanced"
        Me.btnAdvanced.Size = New System.Drawing.Size(96, 24)
        Me.btnAdvanced.TabIndex = 5
        Me.btnAdvanced.Text = "Advanced..."
        '
        'frmMM1099Transmitter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(626, 380)
        Me.Controls.Add(Me.btnAdvanced)
        Me.Controls.Add(Me.grpContact)
        Me.Controls.Add(Me.grpTransmitter)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmMM1099Transmitter"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Form 1099 Electronic Filing Transmitter Setup"
        Me.grpTransmitter.ResumeLayout(False)
        Me.grpTransmitter.PerformLayout()
        Me.grpContact.ResumeLayout(False)
        Me.grpContact.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
