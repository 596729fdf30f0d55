Namespace RenbeTix
Partial Class frmEx_LegacyEmData
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents lnkSelect As System.Windows.Forms.LinkLabel
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents lst As System.Windows.Forms.ListBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents btnCreate As System.Windows.Forms.Button
    Friend WithEvents btnSetup As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lnkSelect = New System.Windows.Forms.LinkLabel()
        Me.chkInactive = New System.Windows.Forms.CheckBox()
        Me.lst = New System.Windows.Forms.ListBox()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnView = New System.Windows.Forms.Button()
        Me.btnCreate = New System.Windows.Forms.Button()
        Me.btnSetup = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lnkSelect
        '
        Me.lnkSelect.AutoSize = True
        Me.lnkSelect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkSelect.Location = New System.Drawing.Point(236, 392)
        Me.lnkSelect.Name = "lnkSelect"
        Me.lnkSelect.Size = New System.Drawing.Size(37, 13)
        Me.lnkSelect.TabIndex = 2
        Me.lnkSelect.TabStop = True
        Me.lnkSelect.Text = "Select"
        '
        'chkInactive
        '
        Me.chkInactive.AutoSize = True
        Me.chkInactive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkInactive.Location = New System.Drawing.Point(20, 392)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(163, 18)
        Me.chkInactive.TabIndex = 1
        Me.chkInactive.Text = "Include inactive employees."
        '
        'lst
        '
        Me.lst.Location = New System.Drawing.Point(20, 20)
        Me.lst.Name = "lst"
        Me.lst.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lst.Size = New System.Drawing.Size(252, 368)
        Me.lst.TabIndex = 0
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(292, 160)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 7
        Me.btnHelp.Text = "Help"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(292, 128)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "Cancel"
        '
        'btnView
        '
        Me.btnView.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnView.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnView.Location = New System.Drawing.Point(292, 52)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(96, 24)
        Me.btnView.TabIndex = 4
        Me.btnView.Text = "View File"
        '
        'btnCreate
        '
        Me.btnCreate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCreate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCreate.Location = New System.Drawing.Point(292, 20)
        Me.btnCreate.Name = "btnCreate"
        Me.btnCreate.Size = New System.Drawing.Size(96, 24)
        Me.btnCreate.TabIndex = 3
        Me.btnCreate.Text = "Create File"
        '
        'btnSetup
        '
        Me.btnSetup.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSetup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSetup.Location = New System.Drawing.Point(292, 84)
        Me.btnSetup.Name = "btnSetup"
        Me.btnSetup.Size = New System.Drawing.Size(96, 24)
        Me.btnSetup.TabIndex = 5
        Me.btnSetup.Text = "Setup"
        '
        'frmEx_LegacyEmData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(406, 428)
        Me.Controls.Add(Me.btnSetup)
        Me.Controls.Add(Me.lnkSelect)
        Me.Controls.Add(Me.chkInactive)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnView)
        Me.Controls.Add(Me.btnCreate)
        Me.Controls.Add(Me.lst)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEx_LegacyEmData"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Employee Data Export - Complete Format"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
