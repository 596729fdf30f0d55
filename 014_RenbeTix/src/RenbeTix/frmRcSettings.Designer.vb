Namespace RenbeTix

Partial Class frmRcSettings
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

    'Required by the Windows Form Designer
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lblDefaultINT As System.Windows.Forms.Label
    Friend WithEvents cboDefaultINT As System.Windows.Forms.ComboBox
    Friend WithEvents grpDefault As System.Windows.Forms.GroupBox
    Friend WithEvents lblDefaultMISC As System.Windows.Forms.Label
    Friend WithEvents cboDefaultMISC As System.Windows.Forms.ComboBox
    Friend WithEvents cboDefaultDIV As System.Windows.Forms.ComboBox
    Friend WithEvents lblDefaultDIV As System.Windows.Forms.Label
    Friend WithEvents cboDefaultR As System.Windows.Forms.ComboBox
    Friend WithEvents lblDefaultR As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.grpDefault = New System.Windows.Forms.GroupBox()
        Me.cboDefaultR = New System.Windows.Forms.ComboBox()
        Me.lblDefaultR = New System.Windows.Forms.Label()
        Me.cboDefaultDIV = New System.Windows.Forms.ComboBox()
        Me.lblDefaultDIV = New System.Windows.Forms.Label()
        Me.cboDefaultINT = New System.Windows.Forms.ComboBox()
        Me.lblDefaultINT = New System.Windows.Forms.Label()
        Me.lblDefaultMISC = New System.Windows.Forms.Label()
        Me.cboDefaultMISC = New System.Windows.Forms.ComboBox()
        Me.grpDefault.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(112, 196)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(216, 196)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(320, 196)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 3
        Me.btnHelp.Text = "Help"
        '
        'grpDefault
        '
        Me.grpDefault.Controls.Add(Me.cboDefaultR)
        Me.grpDefault.Controls.Add(Me.lblDefaultR)
        Me.grpDefault.Controls.Add(Me.cboDefaultDIV)
        Me.grpDefault.Controls.Add(Me.lblDefaultDIV)
        Me.grpDefault.Controls.Add(Me.cboDefaultINT)
        Me.grpDefault.Controls.Add(Me.lblDefaultINT)
        Me.grpDefault.Controls.Add(Me.lblDefaultMISC)
        Me.grpDefault.Controls.Add(Me.cboDefaultMISC)
        Me.grpDefault.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpDefault.Location = New System.Drawing.Point(20, 16)
        Me.grpDefault.Name = "grpDefault"
        Me.grpDefault.Size = New System.Drawing.Size(396, 164)
        Me.grpDefault.TabIndex = 0
        Me.grpDefault.TabStop = False
        Me.grpDefault.Text = "Default  Recipient"
        '
        'cboDefaultR
        '
        Me.cboDefaultR.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefaultR.Location = New System.Drawing.Point(124, 109)
        Me.cboDefaultR.Name = "cboDefaultR"
        Me.cboDefaultR.Size = New System.Drawing.Size(260, 21)
        Me.cboDefaultR.TabIndex = 7
        '
        'lblDefaultR
        '
        Me.lblDefaultR.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDefaultR.Location = New System.Drawing.Point(20, 112)
        Me.lblDefaultR.Name = "lblDefaultR"
        Me.lblDefaultR.Size = New System.Drawing.Size(96, 16)
        Me.lblDefaultR.TabIndex = 6
        Me.lblDefaultR.Text = "Form 1099-R:"
        '
        'cboDefaultDIV
        '
        Me.cboDefaultDIV.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefaultDIV.Location = New System.Drawing.Point(124, 55)
        Me.cboDefaultDIV.Name = "cboDefaultDIV"
        Me.cboDefaultDIV.Size = New System.Drawing.Size(260, 21)
        Me.cboDefaultDIV.TabIndex = 3
        '
        'lblDefaultDIV
        '
        Me.lblDefaultDIV.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDefaultDIV.Location = New System.Drawing.Point(20, 58)
        Me.lblDefaultDIV.Name = "lblDefaultDIV"
        Me.lblDefaultDIV.Size = New System.Drawing.Size(96, 16)
        Me.lblDefaultDIV.TabIndex = 2
        Me.lblDefaultDIV.Text = "Form 1099-DIV:"
        '
        'cboDefaultINT
        '
        Me.cboDefaultINT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefaultINT.Location = New System.Drawing.Point(124, 82)
        Me.cboDefaultINT.Name = "cboDefaultINT"
        Me.cboDefaultINT.Size = New System.Drawing.Size(260, 21)
        Me.cboDefaultINT.TabIndex = 5
        '
        'lblDefaultINT
        '
        Me.lblDefaultINT.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDefaultINT.Location = New System.Drawing.Point(20, 85)
        Me.lblDefaultINT.Name = "lblDefaultINT"
        Me.lblDefaultINT.Size = New System.Drawing.Size(96, 16)
        Me.lblDefaultINT.TabIndex = 4
        Me.lblDefaultINT.Text = "Form 1099-INT:"
        '
        'lblDefaultMISC
        '
        Me.lblDefaultMISC.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDefaultMISC.Location = New System.Drawing.Point(20, 31)
        Me.lblDefaultMISC.Name = "lblDefaultMISC"
        Me.lblDefaultMISC.Size = New System.Drawing.Size(96, 16)
        Me.lblDefaultMISC.TabIndex = 0
        Me.lblDefaultMISC.Text = "Form 1099-MISC:"
        '
        'cboDefaultMISC
        '
        Me.cboDefaultMISC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefaultMISC.Location = New System.Drawing.Point(124, 28)
        Me.cboDefaultMISC.Name = "cboDefaultMISC"
        Me.cboDefaultMISC.Size = New System.Drawing.Size(260, 21)
        Me.cboDefaultMISC.TabIndex = 1
        '
        'frmRcSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(434, 252)
        Me.Controls.Add(Me.grpDefault)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRcSettings"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Form 1099 Recipient Setup Settings"
        Me.grpDefault.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

End Namespace
