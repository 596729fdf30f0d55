Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSpCalculator_Setup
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
        Me.txtOvertime = New System.Windows.Forms.TextBox
        Me.lblOvertime = New System.Windows.Forms.Label
        Me.chkOvertime = New System.Windows.Forms.CheckBox
        Me.rdo12Hour = New System.Windows.Forms.RadioButton
        Me.rdo24Decimal = New System.Windows.Forms.RadioButton
        Me.rdo24Hour = New System.Windows.Forms.RadioButton
        Me.rdo12Decimal = New System.Windows.Forms.RadioButton
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txtOvertime
        '
        Me.txtOvertime.Enabled = False
        Me.txtOvertime.Location = New System.Drawing.Point(148, 85)
        Me.txtOvertime.Name = "txtOvertime"
        Me.txtOvertime.Size = New System.Drawing.Size(44, 20)
        Me.txtOvertime.TabIndex = 18
        Me.txtOvertime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblOvertime
        '
        Me.lblOvertime.Enabled = False
        Me.lblOvertime.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOvertime.Location = New System.Drawing.Point(40, 87)
        Me.lblOvertime.Name = "lblOvertime"
        Me.lblOvertime.Size = New System.Drawing.Size(104, 16)
        Me.lblOvertime.TabIndex = 17
        Me.lblOvertime.Text = "Start Overtime after:"
        '
        'chkOvertime
        '
        Me.chkOvertime.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkOvertime.Location = New System.Drawing.Point(22, 67)
        Me.chkOvertime.Name = "chkOvertime"
        Me.chkOvertime.Size = New System.Drawing.Size(152, 16)
        Me.chkOvertime.TabIndex = 16
        Me.chkOvertime.Text = "Auto overtime calculation."
        '
        'rdo12Hour
        '
        Me.rdo12Hour.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdo12Hour.Location = New System.Drawing.Point(22, 21)
        Me.rdo12Hour.Name = "rdo12Hour"
        Me.rdo12Hour.Size = New System.Drawing.Size(100, 16)
        Me.rdo12Hour.TabIndex = 12
        Me.rdo12Hour.Text = "12 Hour clock."
        '
        'rdo24Decimal
        '
        Me.rdo24Decimal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdo24Decimal.Location = New System.Drawing.Point(142, 41)
        Me.rdo24Decimal.Name = "rdo24Decimal"
        Me.rdo24Decimal.Size = New System.Drawing.Size(144, 16)
        Me.rdo24Decimal.TabIndex = 15
        Me.rdo24Decimal.Text = "Decimal 24 Hour clock."
        '
        'rdo24Hour
        '
        Me.rdo24Hour.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdo24Hour.Location = New System.Drawing.Point(22, 41)
        Me.rdo24Hour.Name = "rdo24Hour"
        Me.rdo24Hour.Size = New System.Drawing.Size(100, 16)
        Me.rdo24Hour.TabIndex = 13
        Me.rdo24Hour.Text = "24 Hour clock."
        '
        'rdo12Decimal
        '
        Me.rdo12Decimal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdo12Decimal.Location = New System.Drawing.Point(142, 21)
        Me.rdo12Decimal.Name = "rdo12Decimal"
        Me.rdo12Decimal.Size = New System.Drawing.Size(144, 16)
        Me.rdo12Decimal.TabIndex = 14
        Me.rdo12Decimal.Text = "Decimal 12 Hour clock."
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(88, 122)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 19
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(190, 122)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 20
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmSpCalculator_Setup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(298, 158)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtOvertime)
        Me.Controls.Add(Me.lblOvertime)
        Me.Controls.Add(Me.chkOvertime)
        Me.Controls.Add(Me.rdo12Hour)
        Me.Controls.Add(Me.rdo24Decimal)
        Me.Controls.Add(Me.rdo24Hour)
        Me.Controls.Add(Me.rdo12Decimal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmSpCalculator_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Time Calculator Options"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtOvertime As System.Windows.Forms.TextBox
    Friend WithEvents lblOvertime As System.Windows.Forms.Label
    Friend WithEvents chkOvertime As System.Windows.Forms.CheckBox
    Friend WithEvents rdo12Hour As System.Windows.Forms.RadioButton
    Friend WithEvents rdo24Decimal As System.Windows.Forms.RadioButton
    Friend WithEvents rdo24Hour As System.Windows.Forms.RadioButton
    Friend WithEvents rdo12Decimal As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
End Namespace
