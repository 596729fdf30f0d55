Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPmtEFTPSBatchCoSel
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
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lst = New System.Windows.Forms.CheckedListBox
        Me.lblCoSelect = New System.Windows.Forms.Label
        Me.lnkCheck = New System.Windows.Forms.LinkLabel
        Me.lnkClear = New System.Windows.Forms.LinkLabel
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(372, 12)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 9
        Me.btnOK.Text = "OK"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(372, 76)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 11
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(372, 44)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "Cancel"
        '
        'lst
        '
        Me.lst.CheckOnClick = True
        Me.lst.Location = New System.Drawing.Point(15, 41)
        Me.lst.Name = "lst"
        Me.lst.Size = New System.Drawing.Size(332, 274)
        Me.lst.TabIndex = 12
        '
        'lblCoSelect
        '
        Me.lblCoSelect.AutoSize = True
        Me.lblCoSelect.Location = New System.Drawing.Point(12, 23)
        Me.lblCoSelect.Name = "lblCoSelect"
        Me.lblCoSelect.Size = New System.Drawing.Size(192, 13)
        Me.lblCoSelect.TabIndex = 13
        Me.lblCoSelect.Text = "Select the Companies to be processed:"
        '
        'lnkCheck
        '
        Me.lnkCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkCheck.Location = New System.Drawing.Point(295, 320)
        Me.lnkCheck.Name = "lnkCheck"
        Me.lnkCheck.Size = New System.Drawing.Size(56, 16)
        Me.lnkCheck.TabIndex = 15
        Me.lnkCheck.TabStop = True
        Me.lnkCheck.Text = "Check All"
        '
        'lnkClear
        '
        Me.lnkClear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkClear.Location = New System.Drawing.Point(235, 320)
        Me.lnkClear.Name = "lnkClear"
        Me.lnkClear.Size = New System.Drawing.Size(52, 16)
        Me.lnkClear.TabIndex = 14
        Me.lnkClear.TabStop = True
        Me.lnkClear.Text = "Clear All"
        '
        'frmPmtEFTPSBatchCoSel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(480, 353)
        Me.Controls.Add(Me.lnkCheck)
        Me.Controls.Add(Me.lnkClear)
        Me.Controls.Add(Me.lblCoSelect)
        Me.Controls.Add(Me.lst)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmPmtEFTPSBatchCoSel"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " EFTPS Batch Company Selection"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lst As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblCoSelect As System.Windows.Forms.Label
    Friend WithEvents lnkCheck As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkClear As System.Windows.Forms.LinkLabel
End Class
End Namespace
