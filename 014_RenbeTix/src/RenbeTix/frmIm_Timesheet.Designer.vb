Namespace RenbeTix
Partial Class frmIm_Timesheet
    Inherits System.Windows.Forms.Form

	Friend WithEvents btnView As System.Windows.Forms.Button
	Friend WithEvents btnFileBrowse As System.Windows.Forms.Button
	Friend WithEvents txtFile As System.Windows.Forms.TextBox
	Friend WithEvents lblFile As System.Windows.Forms.Label
	Friend WithEvents btnHelp As System.Windows.Forms.Button
	Friend WithEvents btnClose As System.Windows.Forms.Button
	Friend WithEvents btnImport As System.Windows.Forms.Button
	Friend WithEvents chkSkip As System.Windows.Forms.CheckBox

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
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.btnView = New System.Windows.Forms.Button()
		Me.btnFileBrowse = New System.Windows.Forms.Button()
		Me.txtFile = New System.Windows.Forms.TextBox()
		Me.lblFile = New System.Windows.Forms.Label()
		Me.btnHelp = New System.Windows.Forms.Button()
		Me.btnClose = New System.Windows.Forms.Button()
		Me.btnImport = New System.Windows.Forms.Button()
		Me.chkSkip = New System.Windows.Forms.CheckBox()
		Me.SuspendLayout()
		'
		'btnView
		'
		Me.btnView.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnView.Location = New System.Drawing.Point(440, 16)
		Me.btnView.Name = "btnView"
		Me.btnView.Size = New System.Drawing.Size(52, 20)
		Me.btnView.TabIndex = 3
		Me.btnView.Text = "View"
		'
		'btnFileBrowse
		'
		Me.btnFileBrowse.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnFileBrowse.Location = New System.Drawing.Point(408, 16)
		Me.btnFileBrowse.Name = "btnFileBrowse"
		Me.btnFileBrowse.Size = New System.Drawing.Size(22, 20)
		Me.btnFileBrowse.TabIndex = 2
		Me.btnFileBrowse.Text = "..."
		'
		'txtFile
		'
		Me.txtFile.Location = New System.Drawing.Point(92, 16)
		Me.txtFile.Name = "txtFile"
		Me.txtFile.Size = New System.Drawing.Size(312, 20)
		Me.txtFile.TabIndex = 1
		'
		'lblFile
		'
		Me.lblFile.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblFile.Location = New System.Drawing.Point(16, 20)
		Me.lblFile.Name = "lblFile"
		Me.lblFile.Size = New System.Drawing.Size(72, 16)
		Me.lblFile.TabIndex = 0
		Me.lblFile.Text = "Import File:"
		'
		'btnHelp
		'
		Me.btnHelp.CausesValidation = False
		Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnHelp.Location = New System.Drawing.Point(396, 84)
		Me.btnHelp.Name = "btnHelp"
		Me.btnHelp.Size = New System.Drawing.Size(96, 24)
		Me.btnHelp.TabIndex = 7
		Me.btnHelp.Text = "Help"
		'
		'btnClose
		'
		Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnClose.Location = New System.Drawing.Point(292, 84)
		Me.btnClose.Name = "btnClose"
		Me.btnClose.Size = New System.Drawing.Size(96, 24)
		Me.btnClose.TabIndex = 6
		Me.btnClose.Text = "Close"
		'
		'btnImport
		'
		Me.btnImport.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnImport.Location = New System.Drawing.Point(188, 84)
		Me.btnImport.Name = "btnImport"
		Me.btnImport.Size = New System.Drawing.Size(96, 24)
		Me.btnImport.TabIndex = 5
		Me.btnImport.Text = "Import"
		'
		'chkSkip
		'
		Me.chkSkip.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkSkip.Location = New System.Drawing.Point(92, 48)
		Me.chkSkip.Name = "chkSkip"
		Me.chkSkip.Size = New System.Drawing.Size(408, 16)
		Me.chkSkip.TabIndex = 4
		Me.chkSkip.Text = "Skip data if an employee already has timesheet data on the specified date."
		'
		'frmIm_Timesheet
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.CancelButton = Me.btnClose
		Me.ClientSize = New System.Drawing.Size(514, 124)
		Me.Controls.Add(Me.chkSkip)
		Me.Controls.Add(Me.btnHelp)
		Me.Controls.Add(Me.btnClose)
		Me.Controls.Add(Me.btnImport)
		Me.Controls.Add(Me.btnView)
		Me.Controls.Add(Me.btnFileBrowse)
		Me.Controls.Add(Me.txtFile)
		Me.Controls.Add(Me.lblFile)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Name = "frmIm_Timesheet"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = " Import Timesheet Data"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

End Class
End Namespace
