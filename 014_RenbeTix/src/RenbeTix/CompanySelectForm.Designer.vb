Namespace RenbeTix
Partial Class CompanySelectForm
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

    Friend WithEvents CompanyList As System.Windows.Forms.ListBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnMod As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnTech As System.Windows.Forms.Button
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents SortCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents btnArchive As System.Windows.Forms.Button
    Friend WithEvents btnLabels As System.Windows.Forms.Button
    Friend WithEvents btnFind As System.Windows.Forms.Button
    Friend WithEvents UpRepeatButton As RenbeTix.Controls.RepeatButton
    Friend WithEvents rptDown As RenbeTix.Controls.RepeatButton

    'This procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.SortCheckBox = New System.Windows.Forms.CheckBox
        Me.btnHelp = New System.Windows.Forms.Button
        Me.CompanyList = New System.Windows.Forms.ListBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnMod = New System.Windows.Forms.Button
        Me.btnTech = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.lblCount = New System.Windows.Forms.Label
        Me.btnArchive = New System.Windows.Forms.Button
        Me.btnLabels = New System.Windows.Forms.Button
        Me.btnFind = New System.Windows.Forms.Button
        Me.UpRepeatButton = New RenbeTix.Controls.RepeatButton
        Me.rptDown = New RenbeTix.Controls.RepeatButton
        Me.SuspendLayout()
        '
        'SortCheckBox
        '
        Me.SortCheckBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.SortCheckBox.Location = New System.Drawing.Point(16, 404)
        Me.SortCheckBox.Name = "chk"
        Me.SortCheckBox.Size = New System.Drawing.Size(216, 16)
        Me.SortCheckBox.TabIndex = 12
        Me.SortCheckBox.Text = "Sort Alphabetically"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(380, 308)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 9
        Me.btnHelp.Text = "Help"
        '
        'CompanyList
        '
        Me.CompanyList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CompanyList.Location = New System.Drawing.Point(16, 16)
        Me.CompanyList.Name = "lst"
        Me.CompanyList.Size = New System.Drawing.Size(312, 381)
        Me.CompanyList.TabIndex = 0
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(380, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        '
        'btnMod
        '
        Me.btnMod.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnMod.Location = New System.Drawing.Point(380, 152)
        Me.btnMod.Name = "btnMod"
        Me.btnMod.Size = New System.Drawing.Size(96, 24)
        Me.btnMod.TabIndex = 5
        Me.btnMod.Text = "Modify..."
        '
        'btnTech
        '
        Me.btnTech.BackColor = System.Drawing.SystemColors.Control
        Me.btnTech.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTech.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTech.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnTech.Location = New System.Drawing.Point(380, 376)
        Me.btnTech.Name = "btnTech"
        Me.btnTech.Size = New System.Drawing.Size(96, 24)
        Me.btnTech.TabIndex = 10
        Me.btnTech.Text = "Tech Support"
        Me.btnTech.UseVisualStyleBackColor = False
        '
        'btnAdd
        '
        Me.btnAdd.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdd.Location = New System.Drawing.Point(380, 92)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(96, 24)
        Me.btnAdd.TabIndex = 3
        Me.btnAdd.Text = "Add..."
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(380, 46)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'btnBrowse
        '
        Me.btnBrowse.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBrowse.Location = New System.Drawing.Point(380, 182)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(96, 24)
        Me.btnBrowse.TabIndex = 6
        Me.btnBrowse.Text = "Browse..."
        '
        'lblCount
        '
        Me.lblCount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCount.Location = New System.Drawing.Point(292, 4)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(36, 12)
        Me.lblCount.TabIndex = 11
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnArchive
        '
        Me.btnArchive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnArchive.Location = New System.Drawing.Point(380, 232)
        Me.btnArchive.Name = "btnArchive"
        Me.btnArchive.Size = New System.Drawing.Size(96, 24)
        Me.btnArchive.TabIndex = 7
        Me.btnArchive.Text = "Archive List..."
        '
        'btnLabels
        '
        Me.btnLabels.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnLabels.Location = New System.Drawing.Point(380, 262)
        Me.btnLabels.Name = "btnLabels"
        Me.btnLabels.Size = New System.Drawing.Size(96, 24)
        Me.btnLabels.TabIndex = 8
        Me.btnLabels.Text = "Print Labels..."
        '
        'btnFind
        '
        Me.btnFind.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnFind.Location = New System.Drawing.Point(380, 122)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(96, 24)
        Me.btnFind.TabIndex = 4
        Me.btnFind.Text = "Find..."
        '
        'UpRepeatButton
        '
        Me.UpRepeatButton.Location = New System.Drawing.Point(340, 172)
        Me.UpRepeatButton.Name = "rptUp"
        Me.UpRepeatButton.Orientation = RenbeTix.Support.cEnum.Orientation.orUp
        Me.UpRepeatButton.Size = New System.Drawing.Size(20, 20)
        Me.UpRepeatButton.TabIndex = 13
        Me.UpRepeatButton.TabStop = False
        '
        'rptDown
        '
        Me.rptDown.Location = New System.Drawing.Point(340, 200)
        Me.rptDown.Name = "rptDown"
        Me.rptDown.Orientation = RenbeTix.Support.cEnum.Orientation.orDown
        Me.rptDown.Size = New System.Drawing.Size(20, 20)
        Me.rptDown.TabIndex = 14
        Me.rptDown.TabStop = False
        '
        'CompanySelectForm
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(498, 448)
        Me.Controls.Add(Me.rptDown)
        Me.Controls.Add(Me.UpRepeatButton)
        Me.Controls.Add(Me.btnFind)
        Me.Controls.Add(Me.btnLabels)
        Me.Controls.Add(Me.btnArchive)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.SortCheckBox)
        Me.Controls.Add(Me.btnTech)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.btnMod)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.CompanyList)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(504, 320)
        Me.Name = "frmCoSel"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Select Company"
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
