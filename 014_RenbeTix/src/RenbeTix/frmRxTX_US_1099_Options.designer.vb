Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRxTX_US_1099_Options
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso Not (components Is Nothing) Then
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
        Me.cboNameFormat = New System.Windows.Forms.ComboBox
        Me.lblNameFormat = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.txtLimit = New System.Windows.Forms.TextBox
        Me.lblLimit = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cboNameFormat
        '
        Me.cboNameFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNameFormat.Location = New System.Drawing.Point(201, 35)
        Me.cboNameFormat.MaxDropDownItems = 25
        Me.cboNameFormat.Name = "cboNameFormat"
        Me.cboNameFormat.Size = New System.Drawing.Size(164, 21)
        Me.cboNameFormat.TabIndex = 9
        '
        'lblNameFormat
        '
        Me.lblNameFormat.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNameFormat.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNameFormat.Location = New System.Drawing.Point(17, 39)
        Me.lblNameFormat.Name = "lblNameFormat"
        Me.lblNameFormat.Size = New System.Drawing.Size(180, 16)
        Me.lblNameFormat.TabIndex = 8
        Me.lblNameFormat.Text = "Recipient Name Format:"
        '
        'btnCancel
        '
        Me.btnCancel.CausesValidation = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCancel.Location = New System.Drawing.Point(269, 73)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnOK.Location = New System.Drawing.Point(165, 73)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 10
        Me.btnOK.Text = "OK"
        '
        'txtLimit
        '
        Me.txtLimit.Location = New System.Drawing.Point(201, 11)
        Me.txtLimit.Name = "txtLimit"
        Me.txtLimit.Size = New System.Drawing.Size(88, 20)
        Me.txtLimit.TabIndex = 7
        '
        'lblLimit
        '
        Me.lblLimit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLimit.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblLimit.Location = New System.Drawing.Point(17, 15)
        Me.lblLimit.Name = "lblLimit"
        Me.lblLimit.Size = New System.Drawing.Size(180, 16)
        Me.lblLimit.TabIndex = 6
        Me.lblLimit.Text = "Minimum Reportable Compensation:"
        '
        'frmRxTX_US_1099_Options
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(386, 120)
        Me.Controls.Add(Me.cboNameFormat)
        Me.Controls.Add(Me.lblNameFormat)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtLimit)
        Me.Controls.Add(Me.lblLimit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxTX_US_1099_Options"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboNameFormat As System.Windows.Forms.ComboBox
    Friend WithEvents lblNameFormat As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtLimit As System.Windows.Forms.TextBox
    Friend WithEvents lblLimit As System.Windows.Forms.Label
End Class
End Namespace
