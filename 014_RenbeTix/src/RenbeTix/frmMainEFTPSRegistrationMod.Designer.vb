Namespace RenbeTix
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class frmMainEFTPSRegistrationMod
        Inherits System.Windows.Forms.Form

        'Form overrides dispose to clean up the component list.
        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            Me.lblTitle = New System.Windows.Forms.Label
            Me.txtTitle = New System.Windows.Forms.TextBox
            Me.txtRegistrationId = New System.Windows.Forms.TextBox
            Me.lblRegistrationId = New System.Windows.Forms.Label
            Me.txtMasterPIN = New System.Windows.Forms.TextBox
            Me.lblMasterPIN = New System.Windows.Forms.Label
            Me.btnCancel = New System.Windows.Forms.Button
            Me.btnOK = New System.Windows.Forms.Button
            Me.btnHelp = New System.Windows.Forms.Button
            Me.SuspendLayout()
            '
            'lblTitle
            '
            Me.lblTitle.AutoSize = True
            Me.lblTitle.Location = New System.Drawing.Point(14, 21)
            Me.lblTitle.Name = "lblTitle"
            Me.lblTitle.Size = New System.Drawing.Size(63, 13)
            Me.lblTitle.TabIndex = 0
            Me.lblTitle.Text = "Description:"
            '
            'txtTitle
            '
            Me.txtTitle.Location = New System.Drawing.Point(98, 18)
            Me.txtTitle.MaxLength = 50
            Me.txtTitle.Name = "txtTitle"
            Me.txtTitle.Size = New System.Drawing.Size(298, 20)
            Me.txtTitle.TabIndex = 1
            '
            'txtRegistrationId
            '
            Me.txtRegistrationId.Location = New System.Drawing.Point(98, 44)
            Me.txtRegistrationId.MaxLength = 9
            Me.txtRegistrationId.Name = "txtRegistrationId"
            Me.txtRegistrationId.Size = New System.Drawing.Size(104, 20)
            Me.txtRegistrationId.TabIndex = 3
            '
            'lblRegistrationId
            '
            Me.lblRegistrationId.AutoSize = True
            Me.lblRegistrationId.Location = New System.Drawing.Point(14, 47)
            Me.lblRegistrationId.Name = "lblRegistrationId"
            Me.lblRegistrationId.Size = New System.Drawing.Size(78, 13)
            Me.lblRegistrationId.TabIndex = 2
            Me.lblRegistrationId.Text = "Registration Id:"
            '
            'txtMasterPIN
            '
            Me.txtMasterPIN.Location = New System.Drawing.Point(98, 70)
            Me.txtMasterPIN.MaxLength = 4
            Me.txtMasterPIN.Name = "txtMasterPIN"
            Me.txtMasterPIN.Size = New System.Drawing.Size(55, 20)
            Me.txtMasterPIN.TabIndex = 5
            '
            'lblMasterPIN
            '
            Me.lblMasterPIN.AutoSize = True
            Me.lblMasterPIN.Location = New System.Drawing.Point(14, 73)
            Me.lblMasterPIN.Name = "lblMasterPIN"
            Me.lblMasterPIN.Size = New System.Drawing.Size(63, 13)
            Me.lblMasterPIN.TabIndex = 4
            Me.lblMasterPIN.Text = "Master PIN:"
            '
            'btnCancel
            '
            Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnCancel.Location = New System.Drawing.Point(198, 108)
            Me.btnCancel.Name = "btnCancel"
            Me.btnCancel.Size = New System.Drawing.Size(96, 24)
            Me.btnCancel.TabIndex = 7
            Me.btnCancel.Text = "Cancel"
            '
            'btnOK
            '
            Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnOK.Location = New System.Drawing.Point(96, 108)
            Me.btnOK.Name = "btnOK"
            Me.btnOK.Size = New System.Drawing.Size(96, 24)
            Me.btnOK.TabIndex = 6
            Me.btnOK.Text = "OK"
            '
            'btnHelp
            '
            Me.btnHelp.CausesValidation = False
            Me.btnHelp.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnHelp.Location = New System.Drawing.Point(300, 108)
            Me.btnHelp.Name = "btnHelp"
            Me.btnHelp.Size = New System.Drawing.Size(96, 24)
            Me.btnHelp.TabIndex = 10
            Me.btnHelp.Text = "Help"
            '
            'frmMainEFTPSRegistrationMod
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.CancelButton = Me.btnCancel
            Me.ClientSize = New System.Drawing.Size(413, 152)
            Me.Controls.Add(Me.btnHelp)
            Me.Controls.Add(Me.btnCancel)
            Me.Controls.Add(Me.btnOK)
            Me.Controls.Add(Me.txtMasterPIN)
            Me.Controls.Add(Me.lblMasterPIN)
            Me.Controls.Add(Me.txtRegistrationId)
            Me.Controls.Add(Me.lblRegistrationId)
            Me.Controls.Add(Me.txtTitle)
            Me.Controls.Add(Me.lblTitle)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
            Me.Name = "frmMainEFTPSRegistrationMod"
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = " EFTPS Registration"
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub
        Friend WithEvents lblTitle As System.Windows.Forms.Label
        Friend WithEvents txtTitle As System.Windows.Forms.TextBox
        Friend WithEvents txtRegistrationId As System.Windows.Forms.TextBox
        Friend WithEvents lblRegistrationId As System.Windows.Forms.Label
        Friend WithEvents txtMasterPIN As System.Windows.Forms.TextBox
        Friend WithEvents lblMasterPIN As System.Windows.Forms.Label
        Friend WithEvents btnCancel As System.Windows.Forms.Button
        Friend WithEvents btnOK As System.Windows.Forms.Button
        Friend WithEvents btnHelp As System.Windows.Forms.Button

    End Class
End Namespace
