Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTmUtDeleteByEmployee
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not components Is Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblVerbiage2 As System.Windows.Forms.Label
    Friend WithEvents lblVerbiage1 As System.Windows.Forms.Label
    Friend WithEvents lstDates As System.Windows.Forms.ListBox
    Friend WithEvents lstEmployees As System.Windows.Forms.ListBox
    Friend WithEvents lnkSelect As System.Windows.Forms.LinkLabel
    Friend WithEvents chk As System.Windows.Forms.CheckBox
    Friend WithEvents lblEmployees As System.Windows.Forms.Label
    Friend WithEvents lblDates As System.Windows.Forms.Label
   'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.btnHelp = New System.Windows.Forms.Button
    Me.btnCancel = New System.Windows.Forms.Button
    Me.btnOK = New System.Windows.Forms.Button
    Me.lblVerbiage2 = New System.Windows.Forms.Label
    Me.lblVerbiage1 = New System.Windows.Forms.Label
    Me.lstDates = New System.Windows.Forms.ListBox
    Me.lstEmployees = New System.Windows.Forms.ListBox
    Me.lnkSelect = New System.Windows.Forms.LinkLabel
    Me.chk = New System.Windows.Forms.CheckBox
    Me.lblEmployees = New System.Windows.Forms.Label
    Me.lblDates = New System.Windows.Forms.Label
    Me.SuspendLayout()
    '
    'btnHelp
    '
    Me.btnHelp.CausesValidation = False
    Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnHelp.Location = New System.Drawing.Point(592, 400)
    Me.btnHelp.Name = "btnHelp"
    Me.btnHelp.Size = New System.Drawing.Size(96, 24)
    Me.btnHelp.TabIndex = 8
    Me.btnHelp.Text = "Help"
    '
    'btnCancel
    '
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnCancel.Location = New System.Drawing.Point(488, 400)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(96, 24)
    Me.btnCancel.TabIndex = 7
    Me.btnCancel.Text = "Cancel"
    '
    'btnOK
    '
    Me.btnOK.Enabled = False
    Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnOK.Location = New System.Drawing.Point(384, 400)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(96, 24)
    Me.btnOK.TabIndex = 6
    Me.btnOK.Text = "OK"
    '
    'lblVerbiage2
    '
    Me.lblVerbiage2.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblVerbiage2.Location = New System.Drawing.Point(432, 68)
    Me.lblVerbiage2.Name = "lblVerbiage2"
    Me.lblVerbiage2.Size = New System.Drawing.Size(252, 48)
    Me.lblVerbiage2.TabIndex = 11
    Me.lblVerbiage2.Text = "If you are absolutely certain this is what you want to do then select the dates y" & _
        "ou want to delete and click the OK button."
    '
    'lblVerbiage1
    '
    Me.lblVerbiage1.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblVerbiage1.Location = New System.Drawing.Point(432, 16)
    Me.lblVerbiage1.Name = "lblVerbiage1"
    Me.lblVerbiage1.Size = New System.Drawing.Size(252, 44)
    Me.lblVerbiage1.TabIndex = 10
    Me.lblVerbiage1.Text = "This will delete all unprocessed timesheet data records for the selected employee" & _
        "s and the selected dates.  This function is NOT reversable."
    '
    'lstDates
    '
    Me.lstDates.Location = New System.Drawing.Point(288, 32)
    Me.lstDates.Name = "lstDates"
    Me.lstDates.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
    Me.lstDates.Size = New System.Drawing.Size(128, 342)
    Me.lstDates.TabIndex = 9
    '
    'lstEmployees
    '
    Me.lstEmployees.Location = New System.Drawing.Point(20, 32)
    Me.lstEmployees.Name = "lstEmployees"
    Me.lstEmployees.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
    Me.lstEmployees.Size = New System.Drawing.Size(252, 342)
    Me.lstEmployees.TabIndex = 12
    '
    'lnkSelect
    '
    Me.lnkSelect.Location = New System.Drawing.Point(232, 380)
    Me.lnkSelect.Name = "lnkSelect"
    Me.lnkSelect.Size = New System.Drawing.Size(40, 16)
    Me.lnkSelect.TabIndex = 13
    Me.lnkSelect.TabStop = True
    Me.lnkSelect.Text = "Select"
    '
    'chk
    '
    Me.chk.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.chk.Location = New System.Drawing.Point(20, 380)
    Me.chk.Name = "chk"
    Me.chk.Size = New System.Drawing.Size(196, 16)
    Me.chk.TabIndex = 14
    Me.chk.Text = "Include inactive employees."
    '
    'lblEmployees
    '
    Me.lblEmployees.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblEmployees.Location = New System.Drawing.Point(24, 16)
    Me.lblEmployees.Name = "lblEmployees"
    Me.lblEmployees.Size = New System.Drawing.Size(248, 16)
    Me.lblEmployees.TabIndex = 15
    Me.lblEmployees.Text = "Employees:"
    '
    'lblDates
    '
    Me.lblDates.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblDates.Location = New System.Drawing.Point(292, 16)
    Me.lblDates.Name = "lblDates"
    Me.lblDates.Size = New System.Drawing.Size(124, 16)
    Me.lblDates.TabIndex = 16
    Me.lblDates.Text = "Timesheet Dates:"
    '
    'frmTmUtDeleteByEmployee
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(706, 440)
    Me.Controls.Add(Me.lblDates)
    Me.Controls.Add(Me.lblEmployees)
    Me.Controls.Add(Me.chk)
    Me.Controls.Add(Me.lnkSelect)
    Me.Controls.Add(Me.lstEmployees)
    Me.Controls.Add(Me.lblVerbiage2)
    Me.Controls.Add(Me.lblVerbiage1)
    Me.Controls.Add(Me.lstDates)
    Me.Controls.Add(Me.btnHelp)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.btnOK)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.Name = "frmTmUtDeleteByEmployee"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = " Delete Timesheet Data by Employee"
    Me.ResumeLayout(False)

End Sub

End Class
End Namespace
