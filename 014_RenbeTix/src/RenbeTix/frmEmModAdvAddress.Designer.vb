Namespace RenbeTix
Partial Public Class frmEmModAdvAddress
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.grpCountry = New System.Windows.Forms.GroupBox
        Me.lblCountry = New System.Windows.Forms.Label
        Me.chkCountry = New System.Windows.Forms.CheckBox
        Me.txtCountry = New System.Windows.Forms.TextBox
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.grpCountryCode = New System.Windows.Forms.GroupBox
        Me.lblProvince = New System.Windows.Forms.Label
        Me.txtProvince = New System.Windows.Forms.TextBox
        Me.lblCountryCodeReason = New System.Windows.Forms.Label
        Me.chkCountryCode = New System.Windows.Forms.CheckBox
        Me.lblCountryCode = New System.Windows.Forms.Label
        Me.txtCountryCode = New System.Windows.Forms.TextBox
        Me.grpCountry.SuspendLayout()
        Me.grpCountryCode.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpCountry
        '
        Me.grpCountry.Controls.Add(Me.lblCountry)
        Me.grpCountry.Controls.Add(Me.chkCountry)
        Me.grpCountry.Controls.Add(Me.txtCountry)
        Me.grpCountry.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpCountry.Location = New System.Drawing.Point(20, 16)
        Me.grpCountry.Name = "grpCountry"
        Me.grpCountry.Size = New System.Drawing.Size(368, 84)
        Me.grpCountry.TabIndex = 0
        Me.grpCountry.TabStop = False
        '
        'lblCountry
        '
        Me.lblCountry.Enabled = False
        Me.lblCountry.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCountry.Location = New System.Drawing.Point(32, 44)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Size = New System.Drawing.Size(76, 16)
        Me.lblCountry.TabIndex = 1
        Me.lblCountry.Text = "Country:"
        '
        'chkCountry
        '
        Me.chkCountry.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCountry.Location = New System.Drawing.Point(12, 16)
        Me.chkCountry.Name = "chkCountry"
        Me.chkCountry.Size = New System.Drawing.Size(320, 16)
        Me.chkCountry.TabIndex = 0
        Me.chkCountry.Text = "Include the country when printing this employee's address."
        '
        'txtCountry
        '
        Me.txtCountry.Enabled = False
        Me.txtCountry.Location = New System.Drawing.Point(112, 42)
        Me.txtCountry.MaxLength = 30
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(200, 20)
        Me.txtCountry.TabIndex = 2
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(292, 264)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 4
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(188, 264)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(84, 264)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        '
        'grpCountryCode
        '
        Me.grpCountryCode.Controls.Add(Me.lblProvince)
        Me.grpCountryCode.Controls.Add(Me.txtProvince)
        Me.grpCountryCode.Controls.Add(Me.lblCountryCodeReason)
        Me.grpCountryCode.Controls.Add(Me.chkCountryCode)
        Me.grpCountryCode.Controls.Add(Me.lblCountryCode)
        Me.grpCountryCode.Controls.Add(Me.txtCountryCode)
        Me.grpCountryCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpCountryCode.Location = New System.Drawing.Point(20, 108)
        Me.grpCountryCode.Name = "grpCountryCode"
        Me.grpCountryCode.Size = New System.Drawing.Size(368, 140)
        Me.grpCountryCode.TabIndex = 1
        Me.grpCountryCode.TabStop = False
        '
        'lblProvince
        '
        Me.lblProvince.Enabled = False
        Me.lblProvince.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblProvince.Location = New System.Drawing.Point(32, 80)
        Me.lblProvince.Name = "lblProvince"
        Me.lblProvince.Size = New System.Drawing.Size(80, 16)
        Me.lblProvince.TabIndex = 2
        Me.lblProvince.Text = "State/Province:"
        '
        'txtProvince
        '
        Me.txtProvince.Enabled = False
        Me.txtProvince.Location = New System.Drawing.Point(116, 76)
        Me.txtProvince.MaxLength = 15
        Me.txtProvince.Name = "txtProvince"
        Me.txtProvince.Size = New System.Drawing.Size(148, 20)
        Me.txtProvince.TabIndex = 3
        '
        'lblCountryCodeReason
        '
        Me.lblCountryCodeReason.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCountryCodeReason.Location = New System.Drawing.Point(12, 16)
        Me.lblCountryCodeReason.Name = "lblCountryCodeReason"
        Me.lblCountryCodeReason.Size = New System.Drawing.Size(348, 32)
        Me.lblCountryCodeReason.TabIndex = 0
        Me.lblCountryCodeReason.Text = "If the employee's address is NOT in the United States, and you file Forms W-2 ele" & _
            "ctronically, you must specify a country code."
        '
        'chkCountryCode
        '
        Me.chkCountryCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCountryCode.Location = New System.Drawing.Point(12, 56)
        Me.chkCountryCode.Name = "chkCountryCode"
        Me.chkCountryCode.Size = New System.Drawing.Size(332, 16)
        Me.chkCountryCode.TabIndex = 1
        Me.chkCountryCode.Text = "The employee's address is not in the United States."
        '
        'lblCountryCode
        '
        Me.lblCountryCode.Enabled = False
        Me.lblCountryCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCountryCode.Location = New System.Drawing.Point(32, 104)
        Me.lblCountryCode.Name = "lblCountryCode"
        Me.lblCountryCode.Size = New System.Drawing.Size(80, 16)
        Me.lblCountryCode.TabIndex = 4
        Me.lblCountryCode.Text = "Country Code:"
        '
        'txtCountryCode
        '
        Me.txtCountryCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCountryCode.Enabled = False
        Me.txtCountryCode.Location = New System.Drawing.Point(116, 100)
        Me.txtCountryCode.MaxLength = 2
        Me.txtCountryCode.Name = "txtCountryCode"
        Me.txtCountryCode.Size = New System.Drawing.Size(32, 20)
        Me.txtCountryCode.TabIndex = 5
        '
        'frmEmModAdvAddress
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(406, 304)
        Me.Controls.Add(Me.grpCountryCode)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.grpCountry)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmEmModAdvAddress"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Employee Setup - Advanced Address Settings"
        Me.grpCountry.ResumeLayout(False)
        Me.grpCountry.PerformLayout()
        Me.grpCountryCode.ResumeLayout(False)
        Me.grpCountryCode.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region

    Friend WithEvents lblCountry As System.Windows.Forms.Label
    Friend WithEvents chkCountry As System.Windows.Forms.CheckBox
    Friend WithEvents txtCountry As System.Windows.Forms.TextBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblCountryCodeReason As System.Windows.Forms.Label
    Friend WithEvents chkCountryCode As System.Windows.Forms.CheckBox
    Friend WithEvents lblCountryCode As System.Windows.Forms.Label
    Friend WithEvents txtCountryCode As System.Windows.Forms.TextBox
    Friend WithEvents grpCountry As System.Windows.Forms.GroupBox
    Friend WithEvents grpCountryCode As System.Windows.Forms.GroupBox
    Friend WithEvents lblProvince As System.Windows.Forms.Label
    Friend WithEvents txtProvince As System.Windows.Forms.TextBox

End Class
End Namespace
