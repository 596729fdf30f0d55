Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRxTM_Summary_Setup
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
    Friend WithEvents chkAmount As System.Windows.Forms.CheckBox
    Friend WithEvents chkSales As System.Windows.Forms.CheckBox
    Friend WithEvents chkPieces As System.Windows.Forms.CheckBox
    Friend WithEvents chkHours As System.Windows.Forms.CheckBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblInclude As System.Windows.Forms.Label
    Friend WithEvents cboInclude As System.Windows.Forms.ComboBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.chkAmount = New System.Windows.Forms.CheckBox
        Me.chkSales = New System.Windows.Forms.CheckBox
        Me.chkPieces = New System.Windows.Forms.CheckBox
        Me.chkHours = New System.Windows.Forms.CheckBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.lblInclude = New System.Windows.Forms.Label
        Me.cboInclude = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'chkAmount
        '
        Me.chkAmount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAmount.Location = New System.Drawing.Point(20, 129)
        Me.chkAmount.Name = "chkAmount"
        Me.chkAmount.Size = New System.Drawing.Size(240, 20)
        Me.chkAmount.TabIndex = 5
        Me.chkAmount.Text = "Include amount."
        '
        'chkSales
        '
        Me.chkSales.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSales.Location = New System.Drawing.Point(20, 105)
        Me.chkSales.Name = "chkSales"
        Me.chkSales.Size = New System.Drawing.Size(240, 20)
        Me.chkSales.TabIndex = 4
        Me.chkSales.Text = "Include sales."
        '
        'chkPieces
        '
        Me.chkPieces.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPieces.Location = New System.Drawing.Point(20, 81)
        Me.chkPieces.Name = "chkPieces"
        Me.chkPieces.Size = New System.Drawing.Size(240, 20)
        Me.chkPieces.TabIndex = 3
        Me.chkPieces.Text = "Include pieces."
        '
        'chkHours
        '
        Me.chkHours.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkHours.Location = New System.Drawing.Point(20, 57)
        Me.chkHours.Name = "chkHours"
        Me.chkHours.Size = New System.Drawing.Size(240, 20)
        Me.chkHours.TabIndex = 2
        Me.chkHours.Text = "Include hours."
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(288, 53)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(288, 21)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        '
        'lblInclude
        '
        Me.lblInclude.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblInclude.Location = New System.Drawing.Point(20, 25)
        Me.lblInclude.Name = "lblInclude"
        Me.lblInclude.Size = New System.Drawing.Size(48, 16)
        Me.lblInclude.TabIndex = 0
        Me.lblInclude.Text = "Include:"
        '
        'cboInclude
        '
        Me.cboInclude.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInclude.Location = New System.Drawing.Point(72, 21)
        Me.cboInclude.Name = "cboInclude"
        Me.cboInclude.Size = New System.Drawing.Size(192, 21)
        Me.cboInclude.TabIndex = 1
        '
        'frmRxTM_Summary_Setup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(405, 173)
        Me.Controls.Add(Me.chkAmount)
        Me.Controls.Add(Me.chkSales)
        Me.Controls.Add(Me.chkPieces)
        Me.Controls.Add(Me.chkHours)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblInclude)
        Me.Controls.Add(Me.cboInclude)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxTM_Summary_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Timesheet Summary Report Setup"
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
