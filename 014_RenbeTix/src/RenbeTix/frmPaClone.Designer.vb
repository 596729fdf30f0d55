Namespace RenbeTix

    Partial Class frmPaClone
        Inherits System.Windows.Forms.Form

        'Form overrides dispose to clean up the component list.
        Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                If Not components Is Nothing Then
                    components.Dispose()
                End If
            End If
            MyBase.Dispose(disposing)
        End Sub

        'Required by the Windows Form Designer
        Private components As System.ComponentModel.IContainer

        Friend WithEvents lblPayDate As System.Windows.Forms.Label
        Friend WithEvents txtPayDate As System.Windows.Forms.TextBox
        Friend WithEvents lblBaseDate As System.Windows.Forms.Label
        Friend WithEvents cboBaseDate As System.Windows.Forms.ComboBox
        Friend WithEvents grpOptions As System.Windows.Forms.GroupBox
        Friend WithEvents chkDD As System.Windows.Forms.CheckBox
        Friend WithEvents btnOK As System.Windows.Forms.Button
        Friend WithEvents btnCancel As System.Windows.Forms.Button
        Friend WithEvents btnHelp As System.Windows.Forms.Button
        'NOTE: The following procedure is required by the Windows Form Designer
        'It can be modified using the Windows Form Designer.  
        'Do not modify it using the code editor.
        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            Me.lblPayDate = New System.Windows.Forms.Label()
            Me.txtPayDate = New System.Windows.Forms.TextBox()
            Me.lblBaseDate = New System.Windows.Forms.Label()
            Me.cboBaseDate = New System.Windows.Forms.ComboBox()
            Me.grpOptions = New System.Windows.Forms.GroupBox()
            Me.chkDD = New System.Windows.Forms.CheckBox()
            Me.btnOK = New System.Windows.Forms.Button()
            Me.btnCancel = New System.Windows.Forms.Button()
            Me.btnHelp = New System.Windows.Forms.Button()
            Me.grpOptions.SuspendLayout()
            Me.SuspendLayout()
            '
            'lblPayDate
            '
            Me.lblPayDate.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.lblPayDate.Location = New System.Drawing.Point(24, 24)
            Me.lblPayDate.Name = "lblPayDate"
            Me.lblPayDate.Size = New System.Drawing.Size(108, 16)
            Me.lblPayDate.TabIndex = 0
            Me.lblPayDate.Text = "New Pay Date:"
            '
            'txtPayDate
            '
            Me.txtPayDate.Location = New System.Drawing.Point(136, 20)
            Me.txtPayDate.Name = "txtPayDate"
            Me.txtPayDate.ReadOnly = True
            Me.txtPayDate.Size = New System.Drawing.Size(136, 20)
            Me.txtPayDate.TabIndex = 1
            Me.txtPayDate.TabStop = False
            '
            'lblBaseDate
            '
            Me.lblBaseDate.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.lblBaseDate.Location = New System.Drawing.Point(24, 56)
            Me.lblBaseDate.Name = "lblBaseDate"
            Me.lblBaseDate.Size = New System.Drawing.Size(108, 16)
            Me.lblBaseDate.TabIndex = 2
            Me.lblBaseDate.Text = "Based on Data from:"
            '
            'cboBaseDate
            '
            Me.cboBaseDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cboBaseDate.Location = New System.Drawing.Point(136, 52)
            Me.cboBaseDate.Name = "cboBaseDate"
            Me.cboBaseDate.Size = New System.Drawing.Size(136, 21)
            Me.cboBaseDate.TabIndex = 3
            '
            'grpOptions
            '
            Me.grpOptions.Controls.Add(Me.chkDD)
            Me.grpOptions.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.grpOptions.Location = New System.Drawing.Point(20, 88)
            Me.grpOptions.Name = "grpOptions"
            Me.grpOptions.Size = New System.Drawing.Size(252, 112)
            Me.grpOptions.TabIndex = 4
            Me.grpOptions.TabStop = False
            Me.grpOptions.Text = "Options"
            '
            'chkDD
            '
            Me.chkDD.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.chkDD.Location = New System.Drawing.Point(16, 28)
            Me.chkDD.Name = "chkDD"
            Me.chkDD.Size = New System.Drawing.Size(224, 16)
            Me.chkDD.TabIndex = 2
            Me.chkDD.Text = "Include direct deposit data."
            '
            'btnOK
            '
            Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnOK.Location = New System.Drawing.Point(296, 20)
            Me.btnOK.Name = "btnOK"
            Me.btnOK.Size = New System.Drawing.Size(96, 24)
            Me.btnOK.TabIndex = 5
            Me.btnOK.Text = "OK"
            '
            'btnCancel
            '
            Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnCancel.Location = New System.Drawing.Point(296, 52)
            Me.btnCancel.Name = "btnCancel"
            Me.btnCancel.Size = New System.Drawing.Size(96, 24)
            Me.btnCancel.TabIndex = 6
            Me.btnCancel.Text = "Cancel"
            '
            'btnHelp
            '
            Me.btnHelp.CausesValidation = False
            Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnHelp.Location = New System.Drawing.Point(296, 84)
            Me.btnHelp.Name = "btnHelp"
            Me.btnHelp.Size = New System.Drawing.Size(96, 24)
            Me.btnHelp.TabIndex = 7
            Me.btnHelp.Text = "Help"
            '
            'frmPaClone
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.CancelButton = Me.btnCancel
            Me.ClientSize = New System.Drawing.Size(414, 236)
            Me.Controls.Add(Me.btnHelp)
            Me.Controls.Add(Me.btnCancel)
            Me.Controls.Add(Me.btnOK)
            Me.Controls.Add(Me.grpOptions)
            Me.Controls.Add(Me.cboBaseDate)
            Me.Controls.Add(Me.lblBaseDate)
            Me.Controls.Add(Me.txtPayDate)
            Me.Controls.Add(Me.lblPayDate)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
            Me.Name = "frmPaClone"
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = " Clone a Previous Payroll"
            Me.grpOptions.ResumeLayout(False)
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub

    End Class

End Namespace
