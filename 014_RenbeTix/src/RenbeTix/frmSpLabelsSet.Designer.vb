Imports RenbeTix.Support
Namespace RenbeTix
Partial Class frmSpLabelsSet
    Inherits System.Windows.Forms.Form

#Region " Designer "

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.lstLabel = New System.Windows.Forms.ListBox
        Me.lstItems = New System.Windows.Forms.ListBox
        Me.lblItemsIncluded = New System.Windows.Forms.Label
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnRemove = New System.Windows.Forms.Button
        Me.rptDown = New RenbeTix.Controls.RepeatButton
        Me.MoveUpButton = New RenbeTix.Controls.RepeatButton
        Me.lblFormat = New System.Windows.Forms.Label
        Me.FormatCombo = New System.Windows.Forms.ComboBox
        Me.lblItems = New System.Windows.Forms.Label
        Me.lnkLayout = New System.Windows.Forms.LinkLabel
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(172, 195)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 11
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(274, 195)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(376, 195)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 13
        Me.btnHelp.Text = "Help"
        '
        'lstLabel
        '
        Me.lstLabel.AllowDrop = True
        Me.lstLabel.Location = New System.Drawing.Point(292, 36)
        Me.lstLabel.Name = "lstLabel"
        Me.lstLabel.Size = New System.Drawing.Size(180, 82)
        Me.lstLabel.TabIndex = 5
        '
        'lstItems
        '
        Me.lstItems.AllowDrop = True
        Me.lstItems.Location = New System.Drawing.Point(20, 36)
        Me.lstItems.Name = "lstItems"
        Me.lstItems.Size = New System.Drawing.Size(180, 82)
        Me.lstItems.TabIndex = 1
        '
        'lblItemsIncluded
        '
        Me.lblItemsIncluded.Location = New System.Drawing.Point(292, 20)
        Me.lblItemsIncluded.Name = "lblItemsIncluded"
        Me.lblItemsIncluded.Size = New System.Drawing.Size(168, 16)
        Me.lblItemsIncluded.TabIndex = 4
        Me.lblItemsIncluded.Text = "Data on Labels:"
        '
        'btnAdd
        '
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdd.Location = New System.Drawing.Point(212, 44)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(64, 24)
        Me.btnAdd.TabIndex = 2
        Me.btnAdd.Text = "Add >"
        '
        'btnRemove
        '
        Me.btnRemove.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRemove.Location = New System.Drawing.Point(212, 76)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(64, 24)
        Me.btnRemove.TabIndex = 3
        Me.btnRemove.Text = "Remove"
        '
        'rptDown
        '
        Me.rptDown.Location = New System.Drawing.Point(484, 80)
        Me.rptDown.Name = "rptDown"
        Me.rptDown.Orientation = RenbeTix.Support.cEnum.Orientation.Down
        Me.rptDown.Size = New System.Drawing.Size(20, 20)
        Me.rptDown.TabIndex = 7
        Me.rptDown.TabStop = False
        '
        'MoveUpButton
        '
        Me.MoveUpButton.Location = New System.Drawing.Point(484, 52)
        Me.MoveUpButton.Name = "MoveUpButton"
        Me.MoveUpButton.Orientation = RenbeTix.Support.cEnum.Orientation.Up
        Me.MoveUpButton.Size = New System.Drawing.Size(20, 20)
        Me.MoveUpButton.TabIndex = 6
        Me.MoveUpButton.TabStop = False
        '
        'lblFormat
        '
        Me.lblFormat.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFormat.Location = New System.Drawing.Point(212, 132)
        Me.lblFormat.Name = "lblFormat"
        Me.lblFormat.Size = New System.Drawing.Size(76, 16)
        Me.lblFormat.TabIndex = 8
        Me.lblFormat.Text = "Name Format:"
        '
        'FormatCombo
        '
        Me.FormatCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FormatCombo.Location = New System.Drawing.Point(292, 128)
        Me.FormatCombo.MaxDropDownItems = 15
        Me.FormatCombo.Name = "FormatCombo"
        Me.FormatCombo.Size = New System.Drawing.Size(180, 21)
        Me.FormatCombo.TabIndex = 9
        '
        'lblItems
        '
        Me.lblItems.Location = New System.Drawing.Point(20, 20)
        Me.lblItems.Name = "lblItems"
        Me.lblItems.Size = New System.Drawing.Size(128, 16)
        Me.lblItems.TabIndex = 0
        Me.lblItems.Text = "Available Data Items:"
        '
        'lnkLayout
        '
        Me.lnkLayout.AutoSize = True
        Me.lnkLayout.Location = New System.Drawing.Point(437, 162)
        Me.lnkLayout.Name = "lnkLayout"
        Me.lnkLayout.Size = New System.Drawing.Size(35, 13)
        Me.lnkLayout.TabIndex = 10
        Me.lnkLayout.TabStop = True
        Me.lnkLayout.Text = "layout"
        Me.lnkLayout.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'frmSpLabelsSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(524, 245)
        Me.Controls.Add(Me.lnkLayout)
        Me.Controls.Add(Me.lstItems)
        Me.Controls.Add(Me.lstLabel)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblItems)
        Me.Controls.Add(Me.FormatCombo)
        Me.Controls.Add(Me.lblItemsIncluded)
        Me.Controls.Add(Me.rptDown)
        Me.Controls.Add(Me.MoveUpButton)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.lblFormat)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmSpLabelsSet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Employee Labels Setup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lstLabel As System.Windows.Forms.ListBox
    Friend WithEvents lstItems As System.Windows.Forms.ListBox
    Friend WithEvents lblItemsIncluded As System.Windows.Forms.Label
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents rptDown As RenbeTix.Controls.RepeatButton
    Friend WithEvents MoveUpButton As RenbeTix.Controls.RepeatButton
    Friend WithEvents lblFormat As System.Windows.Forms.Label
    Friend WithEvents FormatCombo As System.Windows.Forms.ComboBox
    Friend WithEvents lblItems As System.Windows.Forms.Label
    Friend WithEvents lnkLayout As System.Windows.Forms.LinkLabel

#End Region

End Class
End Namespace
