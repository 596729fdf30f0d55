Namespace RenbeTix
Partial Class frmTmUtDeleteByDate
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
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents lst As System.Windows.Forms.ListBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblVerbiage1 As System.Windows.Forms.Label
    Friend WithEvents lblVerbiage2 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lst = New System.Windows.Forms.ListBox
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.lblVerbiage1 = New System.Windows.Forms.Label
        Me.lblVerbiage2 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lst
        '
        Me.lst.Location = New System.Drawing.Point(20, 20)
        Me.lst.Name = "lst"
        Me.lst.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lst.Size = New System.Drawing.Size(128, 225)
        Me.lst.TabIndex = 0
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(324, 268)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 5
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(220, 268)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.Enabled = False
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(116, 268)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        '
        'lblVerbiage1
        '
        Me.lblVerbiage1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVerbiage1.Location = New System.Drawing.Point(164, 20)
        Me.lblVerbiage1.Name = "lblVerbiage1"
        Me.lblVerbiage1.Size = New System.Drawing.Size(252, 44)
        Me.lblVerbiage1.TabIndex = 1
        Me.lblVerbiage1.Text = "This will delete all unprocessed timesheet data records for the selected dates.  " & _
        "This function is NOT reversable."
        '
        'lblVerbiage2
        '
        Me.lblVerbiage2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVerbiage2.Location = New System.Drawing.Point(164, 72)
        Me.lblVerbiage2.Name = "lblVerbiage2"
        Me.lblVerbiage2.Size = New System.Drawing.Size(252, 48)
        Me.lblVerbiage2.TabIndex = 2
        Me.lblVerbiage2.Text = "If you are absolutely certain this is what you want to do then select the dates y" & _
        "ou want to delete and click the OK button."
        '
        'frmTmUtDeleteByDate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(438, 312)
        Me.Controls.Add(Me.lblVerbiage2)
        Me.Controls.Add(Me.lblVerbiage1)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lst)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmTmUtDeleteByDate"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Delete Timesheet Data by Date"
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
