Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTmType4_Setup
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
    Friend WithEvents grpClock As System.Windows.Forms.GroupBox
    Friend WithEvents cboRoundOption As System.Windows.Forms.ComboBox
    Friend WithEvents cboClockOption As System.Windows.Forms.ComboBox
    Friend WithEvents lblRoundOption As System.Windows.Forms.Label
    Friend WithEvents lblClockOption As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.grpClock = New System.Windows.Forms.GroupBox
        Me.cboRoundOption = New System.Windows.Forms.ComboBox
        Me.cboClockOption = New System.Windows.Forms.ComboBox
        Me.lblRoundOption = New System.Windows.Forms.Label
        Me.lblClockOption = New System.Windows.Forms.Label
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.grpClock.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpClock
        '
        Me.grpClock.Controls.Add(Me.cboRoundOption)
        Me.grpClock.Controls.Add(Me.cboClockOption)
        Me.grpClock.Controls.Add(Me.lblRoundOption)
        Me.grpClock.Controls.Add(Me.lblClockOption)
        Me.grpClock.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpClock.Location = New System.Drawing.Point(12, 12)
        Me.grpClock.Name = "grpClock"
        Me.grpClock.Size = New System.Drawing.Size(376, 72)
        Me.grpClock.TabIndex = 0
        Me.grpClock.TabStop = False
        Me.grpClock.Text = "Clock Options"
        '
        'cboRoundOption
        '
        Me.cboRoundOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRoundOption.Location = New System.Drawing.Point(96, 44)
        Me.cboRoundOption.Name = "cboRoundOption"
        Me.cboRoundOption.Size = New System.Drawing.Size(256, 21)
        Me.cboRoundOption.TabIndex = 3
        '
        'cboClockOption
        '
        Me.cboClockOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboClockOption.Location = New System.Drawing.Point(96, 20)
        Me.cboClockOption.Name = "cboClockOption"
        Me.cboClockOption.Size = New System.Drawing.Size(160, 21)
        Me.cboClockOption.TabIndex = 1
        '
        'lblRoundOption
        '
        Me.lblRoundOption.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRoundOption.Location = New System.Drawing.Point(20, 48)
        Me.lblRoundOption.Name = "lblRoundOption"
        Me.lblRoundOption.Size = New System.Drawing.Size(72, 16)
        Me.lblRoundOption.TabIndex = 2
        Me.lblRoundOption.Text = "Round Hours:"
        '
        'lblClockOption
        '
        Me.lblClockOption.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblClockOption.Location = New System.Drawing.Point(20, 24)
        Me.lblClockOption.Name = "lblClockOption"
        Me.lblClockOption.Size = New System.Drawing.Size(72, 16)
        Me.lblClockOption.TabIndex = 0
        Me.lblClockOption.Text = "Clock Type:"
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(293, 101)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 3
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(191, 101)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(89, 101)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        '
        'frmTmType4_Setup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(401, 137)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.grpClock)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmTmType4_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Timesheet Setup"
        Me.grpClock.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
