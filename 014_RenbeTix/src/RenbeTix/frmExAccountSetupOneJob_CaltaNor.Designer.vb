Namespace RenbeTix
    Partial Class frmExAccountSetupOneJob_CaltaNor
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
        Friend WithEvents lblType As System.Windows.Forms.Label
        Friend WithEvents lblTitle As System.Windows.Forms.Label
        Friend WithEvents lblAccount As System.Windows.Forms.Label
        Friend WithEvents txtAccount As System.Windows.Forms.TextBox
        Friend WithEvents cboUseJob As System.Windows.Forms.ComboBox
        Friend WithEvents lblJob As System.Windows.Forms.Label
        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            Me.btnHelp = New System.Windows.Forms.Button
            Me.btnCancel = New System.Windows.Forms.Button
            Me.btnOK = New System.Windows.Forms.Button
            Me.lblType = New System.Windows.Forms.Label
            Me.lblTitle = New System.Windows.Forms.Label
            Me.lblAccount = New System.Windows.Forms.Label
            Me.txtAccount = New System.Windows.Forms.TextBox
            Me.cboUseJob = New System.Windows.Forms.ComboBox
            Me.lblJob = New System.Windows.Forms.Label
            Me.SuspendLayout()
            '
            'btnHelp
            '
            Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnHelp.Location = New System.Drawing.Point(296, 116)
            Me.btnHelp.Name = "btnHelp"
            Me.btnHelp.Size = New System.Drawing.Size(96, 24)
            Me.btnHelp.TabIndex = 8
            Me.btnHelp.Text = "Help"
            '
            'btnCancel
            '
            Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnCancel.Location = New System.Drawing.Point(192, 116)
            Me.btnCancel.Name = "btnCancel"
            Me.btnCancel.Size = New System.Drawing.Size(96, 24)
            Me.btnCancel.TabIndex = 7
            Me.btnCancel.Text = "Cancel"
            '
            'btnOK
            '
            Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnOK.Location = New System.Drawing.Point(88, 116)
            Me.btnOK.Name = "btnOK"
            Me.btnOK.Size = New System.Drawing.Size(96, 24)
            Me.btnOK.TabIndex = 6
            Me.btnOK.Text = "OK"
            '
            'lblType
            '
            Me.lblType.Location = New System.Drawing.Point(20, 20)
            Me.lblType.Name = "lblType"
            Me.lblType.Size = New System.Drawing.Size(64, 16)
            Me.lblType.TabIndex = 0
            '
            'lblTitle
            '
            Me.lblTitle.Location = New System.Drawing.Point(92, 20)
            Me.lblTitle.Name = "lblTitle"
            Me.lblTitle.Size = New System.Drawing.Size(300, 16)
            Me.lblTitle.TabIndex = 1
            '
            'lblAccount
            '
            Me.lblAccount.Location = New System.Drawing.Point(20, 56)
            Me.lblAccount.Name = "lblAccount"
            Me.lblAccount.Size = New System.Drawing.Size(64, 16)
            Me.lblAccount.TabIndex = 2
            Me.lblAccount.Text = "Account:"
            '
            'txtAccount
            '
            Me.txtAccount.Location = New System.Drawing.Point(88, 52)
            Me.txtAccount.MaxLength = 100
            Me.txtAccount.Name = "txtAccount"
            Me.txtAccount.Size = New System.Drawing.Size(304, 20)
            Me.txtAccount.TabIndex = 3
            '
            'cboUseJob
            '
            Me.cboUseJob.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.cboUseJob.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cboUseJob.Location = New System.Drawing.Point(88, 80)
            Me.cboUseJob.MaxDropDownItems = 50
            Me.cboUseJob.Name = "cboUseJob"
            Me.cboUseJob.Size = New System.Drawing.Size(196, 21)
            Me.cboUseJob.TabIndex = 5
            '
            'lblJob
            '
            Me.lblJob.Location = New System.Drawing.Point(20, 84)
            Me.lblJob.Name = "lblJob"
            Me.lblJob.Size = New System.Drawing.Size(64, 16)
            Me.lblJob.TabIndex = 4
            Me.lblJob.Text = "Assign to:"
            '
            'frmExAccountSetupOneJob_CaltaNor
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.CancelButton = Me.btnCancel
            Me.ClientSize = New System.Drawing.Size(410, 164)
            Me.Controls.Add(Me.cboUseJob)
            Me.Controls.Add(Me.lblJob)
            Me.Controls.Add(Me.txtAccount)
            Me.Controls.Add(Me.lblAccount)
            Me.Controls.Add(Me.lblTitle)
            Me.Controls.Add(Me.lblType)
            Me.Controls.Add(Me.btnHelp)
            Me.Controls.Add(Me.btnCancel)
            Me.Controls.Add(Me.btnOK)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
            Me.Name = "frmExAccountSetupOneJob_CaltaNor"
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
            Me.Text = " C-Store Books GL Export Setup"
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub

    End Class
End Namespace
