Namespace RenbeTix
Partial Class frmUtDeleteByDate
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents DateList As System.Windows.Forms.ListBox
    Friend WithEvents lblVerbiage As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents VoidCheck As System.Windows.Forms.CheckBox
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents OptionsGroup As System.Windows.Forms.GroupBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUtDeleteByDate))
        Me.DateList = New System.Windows.Forms.ListBox
        Me.lblVerbiage = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.VoidCheck = New System.Windows.Forms.CheckBox
        Me.lblNote = New System.Windows.Forms.Label
        Me.OptionsGroup = New System.Windows.Forms.GroupBox
        Me.OptionsGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'DateList
        '
        Me.DateList.Location = New System.Drawing.Point(24, 20)
        Me.DateList.Name = "lst"
        Me.DateList.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.DateList.Size = New System.Drawing.Size(128, 277)
        Me.DateList.TabIndex = 0
        '
        'lblVerbiage
        '
        Me.lblVerbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVerbiage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVerbiage.Location = New System.Drawing.Point(176, 24)
        Me.lblVerbiage.Name = "lblVerbiage"
        Me.lblVerbiage.Size = New System.Drawing.Size(248, 104)
        Me.lblVerbiage.TabIndex = 1
        '
        'btnOK
        '
        Me.btnOK.Enabled = False
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(448, 24)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(448, 56)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(448, 88)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 5
        Me.btnHelp.Text = "Help"
        '
        'VoidCheck
        '
        Me.VoidCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.VoidCheck.Location = New System.Drawing.Point(20, 20)
        Me.VoidCheck.Name = "chk"
        Me.VoidCheck.Size = New System.Drawing.Size(208, 20)
        Me.VoidCheck.TabIndex = 0
        Me.VoidCheck.Text = "Mark records as voided."
        '
        'lblNote
        '
        Me.lblNote.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNote.Location = New System.Drawing.Point(20, 48)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(220, 84)
        Me.lblNote.TabIndex = 1
        Me.lblNote.Text = resources.GetString("lblNote.Text")
        '
        'OptionsGroup
        '
        Me.OptionsGroup.Controls.Add(Me.VoidCheck)
        Me.OptionsGroup.Controls.Add(Me.lblNote)
        Me.OptionsGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OptionsGroup.Location = New System.Drawing.Point(172, 142)
        Me.OptionsGroup.Name = "grp"
        Me.OptionsGroup.Size = New System.Drawing.Size(256, 156)
        Me.OptionsGroup.TabIndex = 2
        Me.OptionsGroup.TabStop = False
        '
        'frmUtDeleteByDate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(566, 328)
        Me.Controls.Add(Me.OptionsGroup)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblVerbiage)
        Me.Controls.Add(Me.DateList)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmUtDeleteByDate"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Delete Payroll Data"
        Me.OptionsGroup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
