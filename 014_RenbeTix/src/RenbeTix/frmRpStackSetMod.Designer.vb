Namespace RenbeTix
Partial Class frmRpStackSetMod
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
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents PeriodCombo As System.Windows.Forms.ComboBox
    Friend WithEvents lblPeriod As System.Windows.Forms.Label
    Friend WithEvents StackList As System.Windows.Forms.ListBox
    Friend WithEvents rptDown As RenbeTix.Controls.RepeatButton
    Friend WithEvents MoveUpButton As RenbeTix.Controls.RepeatButton
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents SortCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lblDiscription As System.Windows.Forms.Label
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblName = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.PeriodCombo = New System.Windows.Forms.ComboBox
        Me.lblPeriod = New System.Windows.Forms.Label
        Me.StackList = New System.Windows.Forms.ListBox
        Me.rptDown = New RenbeTix.Controls.RepeatButton
        Me.MoveUpButton = New RenbeTix.Controls.RepeatButton
        Me.btnClose = New System.Windows.Forms.Button
        Me.SortCheckBox = New System.Windows.Forms.CheckBox
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnRemove = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.lblDiscription = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblName
        '
        Me.lblName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblName.Location = New System.Drawing.Point(16, 16)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(88, 16)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Stack Set Name:"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(108, 12)
        Me.txtName.MaxLength = 25
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(164, 20)
        Me.txtName.TabIndex = 1
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(468, 20)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        '
        'PeriodCombo
        '
        Me.PeriodCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PeriodCombo.Location = New System.Drawing.Point(108, 36)
        Me.PeriodCombo.Name = "PeriodCombo"
        Me.PeriodCombo.Size = New System.Drawing.Size(164, 21)
        Me.PeriodCombo.TabIndex = 3
        '
        'lblPeriod
        '
        Me.lblPeriod.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPeriod.Location = New System.Drawing.Point(16, 40)
        Me.lblPeriod.Name = "lblPeriod"
        Me.lblPeriod.Size = New System.Drawing.Size(88, 16)
        Me.lblPeriod.TabIndex = 2
        Me.lblPeriod.Text = "Default Period:"
        '
        'StackList
        '
        Me.StackList.Location = New System.Drawing.Point(16, 80)
        Me.StackList.Name = "StackList"
        Me.StackList.Size = New System.Drawing.Size(396, 277)
        Me.StackList.TabIndex = 4
        '
        'rptDown
        '
        Me.rptDown.Location = New System.Drawing.Point(428, 208)
        Me.rptDown.Name = "rptDown"
        Me.rptDown.Orientation = RenbeTix.Support.cEnum.Orientation.Down
        Me.rptDown.Size = New System.Drawing.Size(20, 20)
        Me.rptDown.TabIndex = 12
        Me.rptDown.TabStop = False
        '
        'MoveUpButton
        '
        Me.MoveUpButton.Location = New System.Drawing.Point(428, 180)
        Me.MoveUpButton.Name = "MoveUpButton"
        Me.MoveUpButton.Orientation = RenbeTix.Support.cEnum.Orientation.Up
        Me.MoveUpButton.Size = New System.Drawing.Size(20, 20)
        Me.MoveUpButton.TabIndex = 11
        Me.MoveUpButton.TabStop = False
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(468, 52)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Text = "Close"
        '
        'SortCheckBox
        '
        Me.SortCheckBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.SortCheckBox.Location = New System.Drawing.Point(16, 364)
        Me.SortCheckBox.Name = "SortCheckBox"
        Me.SortCheckBox.Size = New System.Drawing.Size(212, 16)
        Me.SortCheckBox.TabIndex = 5
        Me.SortCheckBox.Text = "Sort alphabetically."
        '
        'btnAdd
        '
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdd.Location = New System.Drawing.Point(468, 96)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(96, 24)
        Me.btnAdd.TabIndex = 8
        Me.btnAdd.Text = "Add a Stack..."
        '
        'btnRemove
        '
        Me.btnRemove.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRemove.Location = New System.Drawing.Point(468, 128)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(96, 24)
        Me.btnRemove.TabIndex = 9
        Me.btnRemove.Text = "Remove a Stack"
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(468, 172)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 10
        Me.btnHelp.Text = "Help"
        '
        'lblDiscription
        '
        Me.lblDiscription.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDiscription.Location = New System.Drawing.Point(16, 64)
        Me.lblDiscription.Name = "lblDiscription"
        Me.lblDiscription.Size = New System.Drawing.Size(252, 16)
        Me.lblDiscription.TabIndex = 13
        Me.lblDiscription.Text = "Report Stacks in this Set:"
        '
        'frmRpStackSetMod
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(582, 404)
        Me.Controls.Add(Me.StackList)
        Me.Controls.Add(Me.lblDiscription)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.SortCheckBox)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.rptDown)
        Me.Controls.Add(Me.MoveUpButton)
        Me.Controls.Add(Me.PeriodCombo)
        Me.Controls.Add(Me.lblPeriod)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRpStackSetMod"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Stack Set Setup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
