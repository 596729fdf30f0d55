Namespace RenbeTix
Partial Class frmCoJobMod
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose( _
     ByVal disposing As Boolean)

        If disposing Then
            If Not (components Is Nothing) Then components.Dispose()
        End If
        MyBase.Dispose(disposing)

    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.txtAbbreviation = New System.Windows.Forms.TextBox
        Me.lblAbbreviation = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.txtId = New System.Windows.Forms.TextBox
        Me.lblId = New System.Windows.Forms.Label
        Me.grpTech = New System.Windows.Forms.GroupBox
        Me.lblRecType = New System.Windows.Forms.Label
        Me.txtRecType = New System.Windows.Forms.TextBox
        Me.txtStatus = New System.Windows.Forms.TextBox
        Me.lblStatus = New System.Windows.Forms.Label
        Me.grd = New RenbeTix.Controls.Grid
        Me.lnkShowGUID = New System.Windows.Forms.LinkLabel
        Me.grpTech.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitle.Location = New System.Drawing.Point(16, 20)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(72, 16)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Title:"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(92, 16)
        Me.txtTitle.MaxLength = 30
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(208, 20)
        Me.txtTitle.TabIndex = 1
        '
        'txtAbbreviation
        '
        Me.txtAbbreviation.Location = New System.Drawing.Point(92, 44)
        Me.txtAbbreviation.MaxLength = 8
        Me.txtAbbreviation.Name = "txtAbbreviation"
        Me.txtAbbreviation.Size = New System.Drawing.Size(72, 20)
        Me.txtAbbreviation.TabIndex = 3
        '
        'lblAbbreviation
        '
        Me.lblAbbreviation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAbbreviation.Location = New System.Drawing.Point(16, 48)
        Me.lblAbbreviation.Name = "lblAbbreviation"
        Me.lblAbbreviation.Size = New System.Drawing.Size(72, 16)
        Me.lblAbbreviation.TabIndex = 2
        Me.lblAbbreviation.Text = "Abbreviation:"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(320, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(320, 48)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(320, 80)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 8
        Me.btnHelp.Text = "Help"
        '
        'txtId
        '
        Me.txtId.Location = New System.Drawing.Point(36, 16)
        Me.txtId.MaxLength = 30
        Me.txtId.Name = "txtId"
        Me.txtId.ReadOnly = True
        Me.txtId.Size = New System.Drawing.Size(32, 20)
        Me.txtId.TabIndex = 1
        '
        'lblId
        '
        Me.lblId.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblId.Location = New System.Drawing.Point(16, 20)
        Me.lblId.Name = "lblId"
        Me.lblId.Size = New System.Drawing.Size(16, 16)
        Me.lblId.TabIndex = 0
        Me.lblId.Text = "Id:"
        '
        'grpTech
        '
        Me.grpTech.Controls.Add(Me.lblRecType)
        Me.grpTech.Controls.Add(Me.txtRecType)
        Me.grpTech.Controls.Add(Me.txtStatus)
        Me.grpTech.Controls.Add(Me.lblStatus)
        Me.grpTech.Controls.Add(Me.txtId)
        Me.grpTech.Controls.Add(Me.lblId)
        Me.grpTech.ForeColor = System.Drawing.Color.Red
        Me.grpTech.Location = New System.Drawing.Point(12, 216)
        Me.grpTech.Name = "grpTech"
        Me.grpTech.Size = New System.Drawing.Size(400, 44)
        Me.grpTech.TabIndex = 5
        Me.grpTech.TabStop = False
        Me.grpTech.Text = "Tech Support"
        Me.grpTech.Visible = False
        '
        'lblRecType
        '
        Me.lblRecType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRecType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRecType.Location = New System.Drawing.Point(236, 20)
        Me.lblRecType.Name = "lblRecType"
        Me.lblRecType.Size = New System.Drawing.Size(60, 16)
        Me.lblRecType.TabIndex = 4
        Me.lblRecType.Text = "Rec Type:"
        '
        'txtRecType
        '
        Me.txtRecType.Location = New System.Drawing.Point(296, 16)
        Me.txtRecType.Name = "txtRecType"
        Me.txtRecType.Size = New System.Drawing.Size(32, 20)
        Me.txtRecType.TabIndex = 5
        '
        'txtStatus
        '
        Me.txtStatus.Location = New System.Drawing.Point(164, 16)
        Me.txtStatus.MaxLength = 30
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.Size = New System.Drawing.Size(32, 20)
        Me.txtStatus.TabIndex = 3
        '
        'lblStatus
        '
        Me.lblStatus.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatus.Location = New System.Drawing.Point(112, 20)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(44, 16)
        Me.lblStatus.TabIndex = 2
        Me.lblStatus.Text = "Status:"
        '
        'grd
        '
        Me.grd.CalculatorOn = False
        Me.grd.Columns = 4
        Me.grd.IsDoubleHeading = False
        Me.grd.Location = New System.Drawing.Point(16, 84)
        Me.grd.Name = "grd"
        Me.grd.Rows = 0
        Me.grd.RowsVisible = 6
        Me.grd.Size = New System.Drawing.Size(284, 118)
        Me.grd.TabIndex = 4
        '
        'lnkShowGUID
        '
        Me.lnkShowGUID.AutoSize = True
        Me.lnkShowGUID.Location = New System.Drawing.Point(337, 107)
        Me.lnkShowGUID.Name = "lnkShowGUID"
        Me.lnkShowGUID.Size = New System.Drawing.Size(64, 13)
        Me.lnkShowGUID.TabIndex = 9
        Me.lnkShowGUID.TabStop = True
        Me.lnkShowGUID.Text = "Show GUID"
        Me.lnkShowGUID.Visible = False
        '
        'frmCoJobMod
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(434, 276)
        Me.Controls.Add(Me.lnkShowGUID)
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.grpTech)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtAbbreviation)
        Me.Controls.Add(Me.lblAbbreviation)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmCoJobMod"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.grpTech.ResumeLayout(False)
        Me.grpTech.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lnkShowGUID As System.Windows.Forms.LinkLabel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblAbbreviation As System.Windows.Forms.Label
    Friend WithEvents txtAbbreviation As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents txtId As System.Windows.Forms.TextBox
    Friend WithEvents lblId As System.Windows.Forms.Label
    Friend WithEvents grpTech As System.Windows.Forms.GroupBox
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblRecType As System.Windows.Forms.Label
    Friend WithEvents txtRecType As System.Windows.Forms.TextBox
    Friend WithEvents grd As RenbeTix.Controls.Grid

End Class
End Namespace
