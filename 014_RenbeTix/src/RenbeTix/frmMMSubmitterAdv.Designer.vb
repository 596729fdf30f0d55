Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMMSubmitterAdv
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
    Friend WithEvents lblCountryCode As System.Windows.Forms.Label
    Friend WithEvents txtCountryCode As System.Windows.Forms.TextBox
    Friend WithEvents cboNotification As System.Windows.Forms.ComboBox
    Friend WithEvents grpContact As System.Windows.Forms.GroupBox
    Friend WithEvents lblNotification As System.Windows.Forms.Label
    Friend WithEvents lblPreparerCode As System.Windows.Forms.Label
    Friend WithEvents cboPreparerCode As System.Windows.Forms.ComboBox
    Friend WithEvents grpSubmitter As System.Windows.Forms.GroupBox
    Friend WithEvents chkForeign As System.Windows.Forms.CheckBox
    Friend WithEvents grpResubmission As System.Windows.Forms.GroupBox
    Friend WithEvents lblResubmissionWFID As System.Windows.Forms.Label
    Friend WithEvents txtResubmissionWFID As System.Windows.Forms.TextBox
    Friend WithEvents chkResubmission As System.Windows.Forms.CheckBox
    Friend WithEvents txtProvince As System.Windows.Forms.TextBox
    Friend WithEvents lblProvince As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.grpSubmitter = New System.Windows.Forms.GroupBox
        Me.txtProvince = New System.Windows.Forms.TextBox
        Me.lblProvince = New System.Windows.Forms.Label
        Me.chkForeign = New System.Windows.Forms.CheckBox
        Me.lblCountryCode = New System.Windows.Forms.Label
        Me.txtCountryCode = New System.Windows.Forms.TextBox
        Me.cboNotification = New System.Windows.Forms.ComboBox
        Me.grpContact = New System.Windows.Forms.GroupBox
        Me.lblPreparerCode = New System.Windows.Forms.Label
        Me.cboPreparerCode = New System.Windows.Forms.ComboBox
        Me.lblNotification = New System.Windows.Forms.Label
        Me.grpResubmission = New System.Windows.Forms.GroupBox
        Me.chkResubmission = New System.Windows.Forms.CheckBox
        Me.txtResubmissionWFID = New System.Windows.Forms.TextBox
        Me.lblResubmissionWFID = New System.Windows.Forms.Label
        Me.grpSubmitter.SuspendLayout()
        Me.grpContact.SuspendLayout()
        Me.grpResubmission.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(372, 88)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 5
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(372, 56)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(372, 24)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        '
        'grpSubmitter
        '
        Me.grpSubmitter.Controls.Add(Me.txtProvince)
        Me.grpSubmitter.Controls.Add(Me.lblProvince)
        Me.grpSubmitter.Controls.Add(Me.chkForeign)
        Me.grpSubmitter.Controls.Add(Me.lblCountryCode)
        Me.grpSubmitter.Controls.Add(Me.txtCountryCode)
        Me.grpSubmitter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpSubmitter.Location = New System.Drawing.Point(20, 16)
        Me.grpSubmitter.Name = "grpSubmitter"
        Me.grpSubmitter.Size = New System.Drawing.Size(328, 124)
        Me.grpSubmitter.TabIndex = 0
        Me.grpSubmitter.TabStop = False
        Me.grpSubmitter.Text = "Submitter"
        '
        'txtProvince
        '
        Me.txtProvince.Enabled = False
        Me.txtProvince.Location = New System.Drawing.Point(124, 52)
        Me.txtProvince.MaxLength = 23
        Me.txtProvince.Name = "txtProvince"
        Me.txtProvince.Size = New System.Drawing.Size(160, 20)
        Me.txtProvince.TabIndex = 2
        '
        'lblProvince
        '
        Me.lblProvince.Enabled = False
        Me.lblProvince.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblProvince.Location = New System.Drawing.Point(36, 56)
        Me.lblProvince.Name = "lblProvince"
        Me.lblProvince.Size = New System.Drawing.Size(84, 16)
        Me.lblProvince.TabIndex = 1
        Me.lblProvince.Text = "State/Province:"
        '
        'chkForeign
        '
        Me.chkForeign.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkForeign.Location = New System.Drawing.Point(16, 28)
        Me.chkForeign.Name = "chkForeign"
        Me.chkForeign.Size = New System.Drawing.Size(280, 16)
        Me.chkForeign.TabIndex = 0
        Me.chkForeign.Text = "The submitter's address is not in the United States."
        '
        'lblCountryCode
        '
        Me.lblCountryCode.Enabled = False
        Me.lblCountryCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCountryCode.Location = New System.Drawing.Point(36, 84)
        Me.lblCountryCode.Name = "lblCountryCode"
        Me.lblCountryCode.Size = New System.Drawing.Size(84, 16)
        Me.lblCountryCode.TabIndex = 3
        Me.lblCountryCode.Text = "Country Code:"
        '
        'txtCountryCode
        '
        Me.txtCountryCode.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtCountryCode.Enabled = False
        Me.txtCountryCode.Location = New System.Drawing.Point(124, 80)
        Me.txtCountryCode.MaxLength = 2
        Me.txtCountryCode.Name = "txtCountryCode"
        Me.txtCountryCode.Size = New System.Drawing.Size(32, 20)
        Me.txtCountryCode.TabIndex = 4
        '
        'cboNotification
        '
        Me.cboNotification.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNotification.Location = New System.Drawing.Point(124, 24)
        Me.cboNotification.Name = "cboNotification"
        Me.cboNotification.Size = New System.Drawing.Size(160, 21)
        Me.cboNotification.TabIndex = 1
        '
        'grpContact
        '
        Me.grpContact.Controls.Add(Me.lblPreparerCode)
        Me.grpContact.Controls.Add(Me.cboPreparerCode)
        Me.grpContact.Controls.Add(Me.lblNotification)
        Me.grpContact.Controls.Add(Me.cboNotification)
        Me.grpContact.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpContact.Location = New System.Drawing.Point(20, 148)
        Me.grpContact.Name = "grpContact"
        Me.grpContact.Size = New System.Drawing.Size(328, 96)
        Me.grpContact.TabIndex = 1
        Me.grpContact.TabStop = False
        Me.grpContact.Text = "Contact"
        '
        'lblPreparerCode
        '
        Me.lblPreparerCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPreparerCode.Location = New System.Drawing.Point(16, 60)
        Me.lblPreparerCode.Name = "lblPreparerCode"
        Me.lblPreparerCode.Size = New System.Drawing.Size(104, 16)
        Me.lblPreparerCode.TabIndex = 2
        Me.lblPreparerCode.Text = "Preparer Code:"
        '
        'cboPreparerCode
        '
        Me.cboPreparerCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPreparerCode.Location = New System.Drawing.Point(124, 56)
        Me.cboPreparerCode.Name = "cboPreparerCode"
        Me.cboPreparerCode.Size = New System.Drawing.Size(160, 21)
        Me.cboPreparerCode.TabIndex = 3
        '
        'lblNotification
        '
        Me.lblNotification.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNotification.Location = New System.Drawing.Point(16, 28)
        Me.lblNotification.Name = "lblNotification"
        Me.lblNotification.Size = New System.Drawing.Size(104, 16)
        Me.lblNotification.TabIndex = 0
        Me.lblNotification.Text = "Problem Notification:"
        '
        'grpResubmission
        '
        Me.grpResubmission.Controls.Add(Me.chkResubmission)
        Me.grpResubmission.Controls.Add(Me.txtResubmissionWFID)
        Me.grpResubmission.Controls.Add(Me.lblResubmissionWFID)
        Me.grpResubmission.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpResubmission.Location = New System.Drawing.Point(20, 256)
        Me.grpResubmission.Name = "grpResubmission"
        Me.grpResubmission.Size = New System.Drawing.Size(328, 80)
        Me.grpResubmission.TabIndex = 2
        Me.grpResubmission.TabStop = False
        Me.grpResubmission.Text = "Resubmission"
        '
        'chkResubmission
        '
        Me.chkResubmission.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkResubmission.Location = New System.Drawing.Point(20, 28)
        Me.chkResubmission.Name = "chkResubmission"
        Me.chkResubmission.Size = New System.Drawing.Size(280, 16)
        Me.chkResubmission.TabIndex = 0
        Me.chkResubmission.Text = "This is a resubmission of a rejected file."
        '
        'txtResubmissionWFID
        '
        Me.txtResubmissionWFID.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtResubmissionWFID.Enabled = False
        Me.txtResubmissionWFID.Location = New System.Drawing.Point(124, 48)
        Me.txtResubmissionWFID.MaxLength = 6
        Me.txtResubmissionWFID.Name = "txtResubmissionWFID"
        Me.txtResubmissionWFID.Size = New System.Drawing.Size(72, 20)
        Me.txtResubmissionWFID.TabIndex = 2
        '
        'lblResubmissionWFID
        '
        Me.lblResubmissionWFID.Enabled = False
        Me.lblResubmissionWFID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblResubmissionWFID.Location = New System.Drawing.Point(40, 52)
        Me.lblResubmissionWFID.Name = "lblResubmissionWFID"
        Me.lblResubmissionWFID.Size = New System.Drawing.Size(80, 16)
        Me.lblResubmissionWFID.TabIndex = 1
        Me.lblResubmissionWFID.Text = "WFID:"
        '
        'frmMMSubmitterAdv
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(486, 352)
        Me.Controls.Add(Me.grpResubmission)
        Me.Controls.Add(Me.grpContact)
        Me.Controls.Add(Me.grpSubmitter)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmMMSubmitterAdv"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " Electronic Filinig/Magnetic Media Submitter Setup Advanced"
        Me.grpSubmitter.ResumeLayout(False)
        Me.grpSubmitter.PerformLayout()
        Me.grpContact.ResumeLayout(False)
        Me.grpResubmission.ResumeLayout(False)
        Me.grpResubmission.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
