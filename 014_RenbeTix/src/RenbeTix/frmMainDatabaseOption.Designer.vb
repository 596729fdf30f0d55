Namespace RenbeTix
    Partial Class frmMainDatabaseOption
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
        Friend WithEvents btnOK As System.Windows.Forms.Button
        Friend WithEvents btnCancel As System.Windows.Forms.Button
        Friend WithEvents btnHelp As System.Windows.Forms.Button
        Friend WithEvents btnJET As System.Windows.Forms.Button
        Friend WithEvents txtJET As System.Windows.Forms.TextBox
        Friend WithEvents lblJET As System.Windows.Forms.Label
        Friend WithEvents btnBrowse As System.Windows.Forms.Button
        Friend WithEvents chk As System.Windows.Forms.CheckBox
        Friend WithEvents hlp As System.Windows.Forms.HelpProvider
        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            Me.btnOK = New System.Windows.Forms.Button
            Me.btnCancel = New System.Windows.Forms.Button
            Me.btnHelp = New System.Windows.Forms.Button
            Me.btnJET = New System.Windows.Forms.Button
            Me.txtJET = New System.Windows.Forms.TextBox
            Me.lblJET = New System.Windows.Forms.Label
            Me.SuspendLayout()
            '
            'btnOK
            '
            Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnOK.Location = New System.Drawing.Point(237, 72)
            Me.btnOK.Name = "btnOK"
            Me.btnOK.Size = New System.Drawing.Size(96, 24)
            Me.btnOK.TabIndex = 8
            Me.btnOK.Text = "OK"
            '
            'btnCancel
            '
            Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnCancel.Location = New System.Drawing.Point(341, 72)
            Me.btnCancel.Name = "btnCancel"
            Me.btnCancel.Size = New System.Drawing.Size(96, 24)
            Me.btnCancel.TabIndex = 9
            Me.btnCancel.Text = "Cancel"
            '
            'btnHelp
            '
            Me.btnHelp.CausesValidation = False
            Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnHelp.Location = New System.Drawing.Point(445, 72)
            Me.btnHelp.Name = "btnHelp"
            Me.btnHelp.Size = New System.Drawing.Size(96, 24)
            Me.btnHelp.TabIndex = 10
            Me.btnHelp.Text = "Help"
            '
            'btnJET
            '
            Me.btnJET.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnJET.Location = New System.Drawing.Point(519, 25)
            Me.btnJET.Name = "btnJET"
            Me.btnJET.Size = New System.Drawing.Size(22, 20)
            Me.btnJET.TabIndex = 3
            Me.btnJET.TabStop = False
            Me.btnJET.Text = "..."
            '
            'txtJET
            '
            Me.txtJET.Location = New System.Drawing.Point(159, 25)
            Me.txtJET.Name = "txtJET"
            Me.txtJET.Size = New System.Drawing.Size(356, 20)
            Me.txtJET.TabIndex = 2
            '
            'lblJET
            '
            Me.lblJET.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.lblJET.Location = New System.Drawing.Point(23, 29)
            Me.lblJET.Name = "lblJET"
            Me.lblJET.Size = New System.Drawing.Size(132, 16)
            Me.lblJET.TabIndex = 1
            Me.lblJET.Text = "Folder for Common Data:"
            '
            'frmMainDatabaseOption
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.CancelButton = Me.btnCancel
            Me.ClientSize = New System.Drawing.Size(565, 129)
            Me.Controls.Add(Me.btnJET)
            Me.Controls.Add(Me.txtJET)
            Me.Controls.Add(Me.lblJET)
            Me.Controls.Add(Me.btnHelp)
            Me.Controls.Add(Me.btnCancel)
            Me.Controls.Add(Me.btnOK)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
            Me.Name = "frmMainDatabaseOption"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            Me.Text = " Common Data"
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub

    End Class

End Namespace
