Namespace Reports
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LocalTaxReportSelectForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cboShow = New System.Windows.Forms.ComboBox
        Me.lblShow = New System.Windows.Forms.Label
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnSetup = New System.Windows.Forms.Button
        Me.btnLayout = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.lst = New System.Windows.Forms.ListBox
        Me.SuspendLayout()
        '
        'cboShow
        '
        Me.cboShow.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboShow.Location = New System.Drawing.Point(116, 416)
        Me.cboShow.MaxDropDownItems = 50
        Me.cboShow.Name = "cboShow"
        Me.cboShow.Size = New System.Drawing.Size(176, 21)
        Me.cboShow.TabIndex = 2
        '
        'lblShow
        '
        Me.lblShow.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblShow.Location = New System.Drawing.Point(16, 420)
        Me.lblShow.Name = "lblShow"
        Me.lblShow.Size = New System.Drawing.Size(96, 16)
        Me.lblShow.TabIndex = 1
        Me.lblShow.Text = "Show Reports for:"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(520, 154)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 7
        Me.btnHelp.Text = "Help"
        '
        'btnSetup
        '
        Me.btnSetup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSetup.Location = New System.Drawing.Point(520, 115)
        Me.btnSetup.Name = "btnSetup"
        Me.btnSetup.Size = New System.Drawing.Size(96, 24)
        Me.btnSetup.TabIndex = 6
        Me.btnSetup.Text = "Setup..."
        '
        'btnLayout
        '
        Me.btnLayout.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnLayout.Location = New System.Drawing.Point(520, 85)
        Me.btnLayout.Name = "btnLayout"
        Me.btnLayout.Size = New System.Drawing.Size(96, 24)
        Me.btnLayout.TabIndex = 5
        Me.btnLayout.Text = "Layout..."
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(520, 46)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "Close"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(520, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        '
        'lst
        '
        Me.lst.Location = New System.Drawing.Point(16, 16)
        Me.lst.Name = "lst"
        Me.lst.Size = New System.Drawing.Size(480, 394)
        Me.lst.TabIndex = 0
        '
        'frmRxTX_LocalSel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(636, 457)
        Me.Controls.Add(Me.cboShow)
        Me.Controls.Add(Me.lblShow)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnSetup)
        Me.Controls.Add(Me.btnLayout)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lst)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxTX_LocalSel"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Local Tax Reports"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cboShow As System.Windows.Forms.ComboBox
    Friend WithEvents lblShow As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnSetup As System.Windows.Forms.Button
    Friend WithEvents btnLayout As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lst As System.Windows.Forms.ListBox
End Class
End Namespace
