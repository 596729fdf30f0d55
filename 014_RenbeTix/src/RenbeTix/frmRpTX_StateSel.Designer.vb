Namespace RenbeTix
Partial Class frmRpTX_StateSel
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ReportList As System.Windows.Forms.ListBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnLayout As System.Windows.Forms.Button
    Friend WithEvents btnSetup As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ReportList = New System.Windows.Forms.ListBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnLayout = New System.Windows.Forms.Button
        Me.btnSetup = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.lblShow = New System.Windows.Forms.Label
        Me.cboShow = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'ReportList
        '
        Me.ReportList.Location = New System.Drawing.Point(20, 20)
        Me.ReportList.Name = "ReportList"
        Me.ReportList.Size = New System.Drawing.Size(480, 394)
        Me.ReportList.TabIndex = 0
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(524, 20)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(524, 52)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "Close"
        '
        'btnLayout
        '
        Me.btnLayout.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnLayout.Location = New System.Drawing.Point(524, 96)
        Me.btnLayout.Name = "btnLayout"
        Me.btnLayout.Size = New System.Drawing.Size(96, 24)
        Me.btnLayout.TabIndex = 5
        Me.btnLayout.Text = "Layout..."
        '
        'btnSetup
        '
        Me.btnSetup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSetup.Location = New System.Drawing.Point(524, 128)
        Me.btnSetup.Name = "btnSetup"
        Me.btnSetup.Size = New System.Drawing.Size(96, 24)
        Me.btnSetup.TabIndex = 6
        Me.btnSetup.Text = "Setup..."
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(524, 172)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 7
        Me.btnHelp.Text = "Help"
        '
        'lblShow
        '
        Me.lblShow.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblShow.Location = New System.Drawing.Point(20, 424)
        Me.lblShow.Name = "lblShow"
        Me.lblShow.Size = New System.Drawing.Size(96, 16)
        Me.lblShow.TabIndex = 1
        Me.lblShow.Text = "Show Reports for:"
        '
        'cboShow
        '
        Me.cboShow.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboShow.Location = New System.Drawing.Point(120, 420)
        Me.cboShow.MaxDropDownItems = 50
        Me.cboShow.Name = "cboShow"
        Me.cboShow.Size = New System.Drawing.Size(176, 21)
        Me.cboShow.TabIndex = 2
        '
        'frmRpTX_StateSel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(642, 456)
        Me.Controls.Add(Me.cboShow)
        Me.Controls.Add(Me.lblShow)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnSetup)
        Me.Controls.Add(Me.btnLayout)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.ReportList)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRpTX_StateSel"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " State Tax Reports"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblShow As System.Windows.Forms.Label
    Friend WithEvents cboShow As System.Windows.Forms.ComboBox
End Class
End Namespace
