Namespace RenbeTix
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class frmRxMN_Management_Setup_NewHire
        Inherits System.Windows.Forms.Form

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

        Private components As System.ComponentModel.IContainer

        Friend WithEvents chkIdentification As System.Windows.Forms.CheckBox
        Friend WithEvents chkCoName As System.Windows.Forms.CheckBox
        Friend WithEvents chkCoAddress As System.Windows.Forms.CheckBox
        Friend WithEvents chkFEIN As System.Windows.Forms.CheckBox
        Friend WithEvents btnOK As System.Windows.Forms.Button
        Friend WithEvents btnCancel As System.Windows.Forms.Button
        Friend WithEvents chkWH As System.Windows.Forms.CheckBox
        Friend WithEvents chkUI As System.Windows.Forms.CheckBox
        Friend WithEvents cboWH As System.Windows.Forms.ComboBox
        Friend WithEvents cboUI As System.Windows.Forms.ComboBox

        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Me.chkIdentification = New System.Windows.Forms.CheckBox
            Me.chkCoName = New System.Windows.Forms.CheckBox
            Me.chkCoAddress = New System.Windows.Forms.CheckBox
            Me.chkFEIN = New System.Windows.Forms.CheckBox
            Me.btnOK = New System.Windows.Forms.Button
            Me.btnCancel = New System.Windows.Forms.Button
            Me.chkWH = New System.Windows.Forms.CheckBox
            Me.chkUI = New System.Windows.Forms.CheckBox
            Me.cboWH = New System.Windows.Forms.ComboBox
            Me.cboUI = New System.Windows.Forms.ComboBox
            Me.SuspendLayout()
            '
            'chkIdentification
            '
            Me.chkIdentification.AutoSize = True
            Me.chkIdentification.Location = New System.Drawing.Point(20, 17)
            Me.chkIdentification.Name = "chkIdentification"
            Me.chkIdentification.Size = New System.Drawing.Size(257, 17)
            Me.chkIdentification.TabIndex = 0
            Me.chkIdentification.Text = "Include an identification section on the first page."
            Me.chkIdentification.UseVisualStyleBackColor = True
            '
            'chkCoName
            '
            Me.chkCoName.AutoSize = True
            Me.chkCoName.Enabled = False
            Me.chkCoName.Location = New System.Drawing.Point(34, 40)
            Me.chkCoName.Name = "chkCoName"
            Me.chkCoName.Size = New System.Drawing.Size(157, 17)
            Me.chkCoName.TabIndex = 1
            Me.chkCoName.Text = "Include the company name."
            Me.chkCoName.UseVisualStyleBackColor = True
            '
            'chkCoAddress
            '
            Me.chkCoAddress.AutoSize = True
            Me.chkCoAddress.Enabled = False
            Me.chkCoAddress.Location = New System.Drawing.Point(34, 63)
            Me.chkCoAddress.Name = "chkCoAddress"
            Me.chkCoAddress.Size = New System.Drawing.Size(175, 17)
            Me.chkCoAddress.TabIndex = 2
            Me.chkCoAddress.Text = "Include the company's address."
            Me.chkCoAddress.UseVisualStyleBackColor = True
            '
            'chkFEIN
            '
            Me.chkFEIN.AutoSize = True
            Me.chkFEIN.Enabled = False
            Me.chkFEIN.Location = New System.Drawing.Point(34, 86)
            Me.chkFEIN.Name = "chkFEIN"
            Me.chkFEIN.Size = New System.Drawing.Size(348, 17)
            Me.chkFEIN.TabIndex = 3
            Me.chkFEIN.Text = "Include the company's federal employer identification number (FEIN)."
            Me.chkFEIN.UseVisualStyleBackColor = True
            '
            'btnOK
            '
            Me.btnOK.Location = New System.Drawing.Point(256, 168)
            Me.btnOK.Name = "btnOK"
            Me.btnOK.Size = New System.Drawing.Size(96, 24)
            Me.btnOK.TabIndex = 8
            Me.btnOK.Text = "OK"
            Me.btnOK.UseVisualStyleBackColor = True
            '
            'btnCancel
            '
            Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.btnCancel.Location = New System.Drawing.Point(358, 168)
            Me.btnCancel.Name = "btnCancel"
            Me.btnCancel.Size = New System.Drawing.Size(96, 24)
            Me.btnCancel.TabIndex = 9
            Me.btnCancel.Text = "Cancel"
            Me.btnCancel.UseVisualStyleBackColor = True
            '
            'chkWH
            '
            Me.chkWH.AutoSize = True
            Me.chkWH.Enabled = False
            Me.chkWH.Location = New System.Drawing.Point(34, 109)
            Me.chkWH.Name = "chkWH"
            Me.chkWH.Size = New System.Drawing.Size(295, 17)
            Me.chkWH.TabIndex = 4
            Me.chkWH.Text = "Include the company's state income tax account number:"
            Me.chkWH.UseVisualStyleBackColor = True
            '
            'chkUI
            '
            Me.chkUI.AutoSize = True
            Me.chkUI.Enabled = False
            Me.chkUI.Location = New System.Drawing.Point(34, 132)
            Me.chkUI.Name = "chkUI"
            Me.chkUI.Size = New System.Drawing.Size(361, 17)
            Me.chkUI.TabIndex = 6
            Me.chkUI.Text = "Include the company's state unemployment insurance account number:"
            Me.chkUI.UseVisualStyleBackColor = True
            '
            'cboWH
            '
            Me.cboWH.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cboWH.Enabled = False
            Me.cboWH.FormattingEnabled = True
            Me.cboWH.Location = New System.Drawing.Point(401, 107)
            Me.cboWH.Name = "cboWH"
            Me.cboWH.Size = New System.Drawing.Size(53, 21)
            Me.cboWH.TabIndex = 5
            '
            'cboUI
            '
            Me.cboUI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cboUI.Enabled = False
            Me.cboUI.FormattingEnabled = True
            Me.cboUI.Location = New System.Drawing.Point(401, 130)
            Me.cboUI.Name = "cboUI"
            Me.cboUI.Size = New System.Drawing.Size(53, 21)
            Me.cboUI.TabIndex = 7
            '
            'frmRxMN_Management_Setup_NewHire
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.CancelButton = Me.btnCancel
            Me.ClientSize = New System.Drawing.Size(475, 213)
            Me.Controls.Add(Me.chkCoName)
            Me.Controls.Add(Me.cboUI)
            Me.Controls.Add(Me.chkCoAddress)
            Me.Controls.Add(Me.btnCancel)
            Me.Controls.Add(Me.cboWH)
            Me.Controls.Add(Me.btnOK)
            Me.Controls.Add(Me.chkFEIN)
            Me.Controls.Add(Me.chkIdentification)
            Me.Controls.Add(Me.chkUI)
            Me.Controls.Add(Me.chkWH)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
            Me.Name = "frmRxMN_Management_Setup_NewHire"
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = " New Hire Report Options"
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub

    End Class
End Namespace
