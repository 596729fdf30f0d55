Namespace RenbeTix
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Public Class frmRxLV_Details_Setup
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
            Me.chkAccrueDate = New System.Windows.Forms.CheckBox
            Me.btnHelp = New System.Windows.Forms.Button
            Me.btnCancel = New System.Windows.Forms.Button
            Me.btnOK = New System.Windows.Forms.Button
            Me.chkUsed = New System.Windows.Forms.CheckBox
            Me.chkEarned = New System.Windows.Forms.CheckBox
            Me.chkUseOrLose = New System.Windows.Forms.CheckBox
            Me.chkSummary = New System.Windows.Forms.CheckBox
            Me.SuspendLayout()
            '
            'chkAccrueDate
            '
            Me.chkAccrueDate.AutoSize = True
            Me.chkAccrueDate.Enabled = False
            Me.chkAccrueDate.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.chkAccrueDate.Location = New System.Drawing.Point(33, 36)
            Me.chkAccrueDate.Name = "chkAccrueDate"
            Me.chkAccrueDate.Size = New System.Drawing.Size(169, 18)
            Me.chkAccrueDate.TabIndex = 1
            Me.chkAccrueDate.Text = "Include the anniversary date."
            '
            'btnHelp
            '
            Me.btnHelp.CausesValidation = False
            Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnHelp.Location = New System.Drawing.Point(225, 146)
            Me.btnHelp.Name = "btnHelp"
            Me.btnHelp.Size = New System.Drawing.Size(96, 24)
            Me.btnHelp.TabIndex = 7
            Me.btnHelp.Text = "Help"
            '
            'btnCancel
            '
            Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnCancel.Location = New System.Drawing.Point(121, 146)
            Me.btnCancel.Name = "btnCancel"
            Me.btnCancel.Size = New System.Drawing.Size(96, 24)
            Me.btnCancel.TabIndex = 6
            Me.btnCancel.Text = "Cancel"
            '
            'btnOK
            '
            Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.btnOK.Location = New System.Drawing.Point(17, 146)
            Me.btnOK.Name = "btnOK"
            Me.btnOK.Size = New System.Drawing.Size(96, 24)
            Me.btnOK.TabIndex = 5
            Me.btnOK.Text = "OK"
            '
            'chkUsed
            '
            Me.chkUsed.AutoSize = True
            Me.chkUsed.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.chkUsed.Location = New System.Drawing.Point(17, 108)
            Me.chkUsed.Name = "chkUsed"
            Me.chkUsed.Size = New System.Drawing.Size(158, 18)
            Me.chkUsed.TabIndex = 4
            Me.chkUsed.Text = "Include the leave used list."
            '
            'chkEarned
            '
            Me.chkEarned.AutoSize = True
            Me.chkEarned.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.chkEarned.Location = New System.Drawing.Point(17, 84)
            Me.chkEarned.Name = "chkEarned"
            Me.chkEarned.Size = New System.Drawing.Size(168, 18)
            Me.chkEarned.TabIndex = 3
            Me.chkEarned.Text = "Include the leave earned list."
            '
            'chkUseOrLose
            '
            Me.chkUseOrLose.AutoSize = True
            Me.chkUseOrLose.Enabled = False
            Me.chkUseOrLose.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.chkUseOrLose.Location = New System.Drawing.Point(33, 56)
            Me.chkUseOrLose.Name = "chkUseOrLose"
            Me.chkUseOrLose.Size = New System.Drawing.Size(185, 18)
            Me.chkUseOrLose.TabIndex = 2
            Me.chkUseOrLose.Text = "Include the Use-or-Lose column."
            '
            'chkSummary
            '
            Me.chkSummary.AutoSize = True
            Me.chkSummary.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.chkSummary.Location = New System.Drawing.Point(17, 16)
            Me.chkSummary.Name = "chkSummary"
            Me.chkSummary.Size = New System.Drawing.Size(173, 18)
            Me.chkSummary.TabIndex = 0
            Me.chkSummary.Text = "Include the leave balance list."
            '
            'frmRxLV_Details_Setup
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(337, 188)
            Me.Controls.Add(Me.chkAccrueDate)
            Me.Controls.Add(Me.btnHelp)
            Me.Controls.Add(Me.btnCancel)
            Me.Controls.Add(Me.btnOK)
            Me.Controls.Add(Me.chkUsed)
            Me.Controls.Add(Me.chkEarned)
            Me.Controls.Add(Me.chkUseOrLose)
            Me.Controls.Add(Me.chkSummary)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
            Me.Name = "frmRxLV_Details_Setup"
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = " Leave Details Report Setup"
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub

        Friend WithEvents chkAccrueDate As System.Windows.Forms.CheckBox
        Friend WithEvents btnHelp As System.Windows.Forms.Button
        Friend WithEvents btnCancel As System.Windows.Forms.Button
        Friend WithEvents btnOK As System.Windows.Forms.Button
        Friend WithEvents chkUsed As System.Windows.Forms.CheckBox
        Friend WithEvents chkEarned As System.Windows.Forms.CheckBox
        Friend WithEvents chkUseOrLose As System.Windows.Forms.CheckBox
        Friend WithEvents chkSummary As System.Windows.Forms.CheckBox
    End Class
End Namespace
