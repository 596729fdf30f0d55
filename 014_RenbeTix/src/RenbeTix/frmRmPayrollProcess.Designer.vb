Namespace RenbeTix
    Partial Class frmRmPayrollProcess
        Inherits System.Windows.Forms.Form

        Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
            MyBase.Dispose(disposing)
        End Sub

        Private components As System.ComponentModel.IContainer

        Friend WithEvents btnOK As System.Windows.Forms.Button
        Friend WithEvents btnCancel As System.Windows.Forms.Button
        Friend WithEvents btnHelp As System.Windows.Forms.Button
        Friend WithEvents rdoSkipExisting As System.Windows.Forms.RadioButton
        Friend WithEvents rdoDoubleExisting As System.Windows.Forms.RadioButton
        Friend WithEvents lblPayDate As System.Windows.Forms.Label
        Friend WithEvents txtPayDate As System.Windows.Forms.TextBox
        Friend WithEvents txtTitle As System.Windows.Forms.TextBox
        Friend WithEvents lblTitle As System.Windows.Forms.Label

        'NOTE: The following procedure is required by the Windows Form Designer
        'It can be modified using the Windows Form Designer.  
        'Do not modify it using the code editor.
        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            Me.btnOK = New System.Windows.Forms.Button
            Me.btnCancel = New System.Windows.Forms.Button
            Me.btnHelp = New System.Windows.Forms.Button
            Me.rdoDoubleExisting = New System.Windows.Forms.RadioButton
            Me.rdoSkipExisting = New System.Windows.Forms.RadioButton
            Me.lblPayDate = New System.Windows.Forms.Label
            Me.txtPayDate = New System.Windows.Forms.TextBox
            Me.txtTitle = New System.Windows.Forms.TextBox
            Me.lblTitle = New System.Windows.Forms.Label
            Me.SuspendLayout()
            '
            'btnOK
            '
            Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnOK.Location = New System.Drawing.Point(20, 160)
            Me.btnOK.Name = "btnOK"
            Me.btnOK.Size = New System.Drawing.Size(96, 24)
            Me.btnOK.TabIndex = 0
            Me.btnOK.Text = "OK"
            '
            'btnCancel
            '
            Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnCancel.Location = New System.Drawing.Point(124, 160)
            Me.btnCancel.Name = "btnCancel"
            Me.btnCancel.Size = New System.Drawing.Size(96, 24)
            Me.btnCancel.TabIndex = 1
            Me.btnCancel.Text = "Cancel"
            '
            'btnHelp
            '
            Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnHelp.Location = New System.Drawing.Point(228, 160)
            Me.btnHelp.Name = "btnHelp"
            Me.btnHelp.Size = New System.Drawing.Size(96, 24)
            Me.btnHelp.TabIndex = 2
            Me.btnHelp.Text = "Help"
            '
            'rdoDoubleExisting
            '
            Me.rdoDoubleExisting.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.rdoDoubleExisting.Location = New System.Drawing.Point(20, 116)
            Me.rdoDoubleExisting.Name = "rdoDoubleExisting"
            Me.rdoDoubleExisting.Size = New System.Drawing.Size(300, 32)
            Me.rdoDoubleExisting.TabIndex = 1
            Me.rdoDoubleExisting.Text = "Add an additional payroll record for employees who already have payroll records " & _
            "on this date."
            '
            'rdoSkipExisting
            '
            Me.rdoSkipExisting.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.rdoSkipExisting.Location = New System.Drawing.Point(20, 84)
            Me.rdoSkipExisting.Name = "rdoSkipExisting"
            Me.rdoSkipExisting.Size = New System.Drawing.Size(300, 28)
            Me.rdoSkipExisting.TabIndex = 0
            Me.rdoSkipExisting.Text = "Skip any employees who already have payroll records on this date."
            '
            'lblPayDate
            '
            Me.lblPayDate.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.lblPayDate.Location = New System.Drawing.Point(24, 20)
            Me.lblPayDate.Name = "lblPayDate"
            Me.lblPayDate.Size = New System.Drawing.Size(64, 16)
            Me.lblPayDate.TabIndex = 5
            Me.lblPayDate.Text = "Pay Date:"
            '
            'txtPayDate
            '
            Me.txtPayDate.Location = New System.Drawing.Point(92, 16)
            Me.txtPayDate.Name = "txtPayDate"
            Me.txtPayDate.ReadOnly = True
            Me.txtPayDate.Size = New System.Drawing.Size(124, 20)
            Me.txtPayDate.TabIndex = 6
            '
            'txtTitle
            '
            Me.txtTitle.Location = New System.Drawing.Point(92, 44)
            Me.txtTitle.Name = "txtTitle"
            Me.txtTitle.ReadOnly = True
            Me.txtTitle.Size = New System.Drawing.Size(232, 20)
            Me.txtTitle.TabIndex = 8
            '
            'lblTitle
            '
            Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.lblTitle.Location = New System.Drawing.Point(24, 48)
            Me.lblTitle.Name = "lblTitle"
            Me.lblTitle.Size = New System.Drawing.Size(64, 16)
            Me.lblTitle.TabIndex = 7
            Me.lblTitle.Text = "Title:"
            '
            'frmRmPayrollProcess
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(342, 204)
            Me.Controls.Add(Me.txtTitle)
            Me.Controls.Add(Me.lblTitle)
            Me.Controls.Add(Me.txtPayDate)
            Me.Controls.Add(Me.lblPayDate)
            Me.Controls.Add(Me.btnHelp)
            Me.Controls.Add(Me.btnCancel)
            Me.Controls.Add(Me.btnOK)
            Me.Controls.Add(Me.rdoDoubleExisting)
            Me.Controls.Add(Me.rdoSkipExisting)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
            Me.Name = "frmRmPayrollProcess"
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            Me.Text = " Remote Payroll Process"
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub

    End Class
End Namespace
