Namespace RenbeTix
Partial Class frmIm_Employees
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents btnFileBrowse As System.Windows.Forms.Button
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents pnlPa As System.Windows.Forms.Panel
    Friend WithEvents pnlPy As System.Windows.Forms.Panel
    Friend WithEvents lblRc_Type As System.Windows.Forms.Label
    Friend WithEvents cboRc_Type As System.Windows.Forms.ComboBox
    Friend WithEvents chkRc_GetEm As System.Windows.Forms.CheckBox
    Friend WithEvents chkEm_GetRc As System.Windows.Forms.CheckBox
    Friend WithEvents chkEm_NoSSAN As System.Windows.Forms.CheckBox
    Friend WithEvents chkRc_NoSSAN As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnView = New System.Windows.Forms.Button
        Me.btnFileBrowse = New System.Windows.Forms.Button
        Me.txtFile = New System.Windows.Forms.TextBox
        Me.lblFile = New System.Windows.Forms.Label
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnImport = New System.Windows.Forms.Button
        Me.pnlPa = New System.Windows.Forms.Panel
        Me.chkRc_NoSSAN = New System.Windows.Forms.CheckBox
        Me.lblRc_Type = New System.Windows.Forms.Label
        Me.cboRc_Type = New System.Windows.Forms.ComboBox
        Me.chkRc_GetEm = New System.Windows.Forms.CheckBox
        Me.pnlPy = New System.Windows.Forms.Panel
        Me.chkEm_NoSSAN = New System.Windows.Forms.CheckBox
        Me.chkEm_GetRc = New System.Windows.Forms.CheckBox
        Me.pnlPa.SuspendLayout()
        Me.pnlPy.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnView
        '
        Me.btnView.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnView.Location = New System.Drawing.Point(444, 20)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(52, 20)
        Me.btnView.TabIndex = 3
        Me.btnView.Text = "View"
        '
        'btnFileBrowse
        '
        Me.btnFileBrowse.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnFileBrowse.Location = New System.Drawing.Point(412, 20)
        Me.btnFileBrowse.Name = "btnFileBrowse"
        Me.btnFileBrowse.Size = New System.Drawing.Size(22, 20)
        Me.btnFileBrowse.TabIndex = 2
        Me.btnFileBrowse.Text = "..."
        '
        'txtFile
        '
        Me.txtFile.Location = New System.Drawing.Point(96, 20)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(312, 20)
        Me.txtFile.TabIndex = 1
        '
        'lblFile
        '
        Me.lblFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFile.Location = New System.Drawing.Point(20, 24)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(72, 16)
        Me.lblFile.TabIndex = 0
        Me.lblFile.Text = "Import File:"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(400, 142)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 9
        Me.btnHelp.Text = "Help"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(296, 142)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 8
        Me.btnClose.Text = "Close"
        '
        'btnImport
        '
        Me.btnImport.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnImport.Location = New System.Drawing.Point(194, 142)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(96, 24)
        Me.btnImport.TabIndex = 6
        Me.btnImport.Text = "Import"
        '
        'pnlPa
        '
        Me.pnlPa.Controls.Add(Me.chkRc_NoSSAN)
        Me.pnlPa.Controls.Add(Me.lblRc_Type)
        Me.pnlPa.Controls.Add(Me.cboRc_Type)
        Me.pnlPa.Controls.Add(Me.chkRc_GetEm)
        Me.pnlPa.Location = New System.Drawing.Point(20, 56)
        Me.pnlPa.Name = "pnlPa"
        Me.pnlPa.Size = New System.Drawing.Size(476, 76)
        Me.pnlPa.TabIndex = 5
        Me.pnlPa.Visible = False
        '
        'chkRc_NoSSAN
        '
        Me.chkRc_NoSSAN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkRc_NoSSAN.Location = New System.Drawing.Point(80, 52)
        Me.chkRc_NoSSAN.Name = "chkRc_NoSSAN"
        Me.chkRc_NoSSAN.Size = New System.Drawing.Size(380, 16)
        Me.chkRc_NoSSAN.TabIndex = 3
        Me.chkRc_NoSSAN.Text = "Import any data without a social security number or FEIN as a new recipient."
        '
        'lblRc_Type
        '
        Me.lblRc_Type.Enabled = False
        Me.lblRc_Type.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRc_Type.Location = New System.Drawing.Point(98, 28)
        Me.lblRc_Type.Name = "lblRc_Type"
        Me.lblRc_Type.Size = New System.Drawing.Size(132, 16)
        Me.lblRc_Type.TabIndex = 1
        Me.lblRc_Type.Text = "Import as Form 1099 Type:"
        '
        'cboRc_Type
        '
        Me.cboRc_Type.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRc_Type.Enabled = False
        Me.cboRc_Type.Location = New System.Drawing.Point(236, 25)
        Me.cboRc_Type.Name = "cboRc_Type"
        Me.cboRc_Type.Size = New System.Drawing.Size(68, 21)
        Me.cboRc_Type.TabIndex = 2
        '
        'chkRc_GetEm
        '
        Me.chkRc_GetEm.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkRc_GetEm.Location = New System.Drawing.Point(80, 8)
        Me.chkRc_GetEm.Name = "chkRc_GetEm"
        Me.chkRc_GetEm.Size = New System.Drawing.Size(320, 16)
        Me.chkRc_GetEm.TabIndex = 0
        Me.chkRc_GetEm.Text = "Import employee data as Form 1099 recipients."
        '
        'pnlPy
        '
        Me.pnlPy.Controls.Add(Me.chkEm_NoSSAN)
        Me.pnlPy.Controls.Add(Me.chkEm_GetRc)
        Me.pnlPy.Location = New System.Drawing.Point(16, 52)
        Me.pnlPy.Name = "pnlPy"
        Me.pnlPy.Size = New System.Drawing.Size(476, 60)
        Me.pnlPy.TabIndex = 4
        Me.pnlPy.Visible = False
        '
        'chkEm_NoSSAN
        '
        Me.chkEm_NoSSAN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkEm_NoSSAN.Location = New System.Drawing.Point(80, 28)
        Me.chkEm_NoSSAN.Name = "chkEm_NoSSAN"
        Me.chkEm_NoSSAN.Size = New System.Drawing.Size(380, 16)
        Me.chkEm_NoSSAN.TabIndex = 1
        Me.chkEm_NoSSAN.Text = "Import any data without a social security number as a new employee."
        '
        'chkEm_GetRc
        '
        Me.chkEm_GetRc.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkEm_GetRc.Location = New System.Drawing.Point(80, 4)
        Me.chkEm_GetRc.Name = "chkEm_GetRc"
        Me.chkEm_GetRc.Size = New System.Drawing.Size(380, 16)
        Me.chkEm_GetRc.TabIndex = 0
        Me.chkEm_GetRc.Text = "Import Form 1099 recipient data as employees."
        '
        'frmIm_Employees
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(518, 185)
        Me.Controls.Add(Me.pnlPy)
        Me.Controls.Add(Me.pnlPa)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnImport)
        Me.Controls.Add(Me.btnView)
        Me.Controls.Add(Me.btnFileBrowse)
        Me.Controls.Add(Me.txtFile)
        Me.Controls.Add(Me.lblFile)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmIm_Employees"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Import Employee Data"
        Me.pnlPa.ResumeLayout(False)
        Me.pnlPy.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
