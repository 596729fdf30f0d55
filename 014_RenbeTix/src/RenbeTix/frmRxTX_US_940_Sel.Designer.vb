Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRxTX_US_940_Sel
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents rpbExemptList As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbWageList As RenbeTix.Controls.ReportButton
    Friend WithEvents Form940Button As RenbeTix.Controls.ReportButton

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.rpbExemptList = New RenbeTix.Controls.ReportButton
        Me.rpbWageList = New RenbeTix.Controls.ReportButton
        Me.Form940Button = New RenbeTix.Controls.ReportButton
        Me.SuspendLayout()
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(364, 56)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 4
        Me.btnHelp.Text = "Help"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(364, 24)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close"
        '
        'rpbExemptList
        '
        Me.rpbExemptList.ButtonText = "Exempt List"
        Me.rpbExemptList.CanLayout = True
        Me.rpbExemptList.CanSetup = False
        Me.rpbExemptList.CaptionText = "Federal Unemployment Insurance (FUTA) Exempt List."
        Me.rpbExemptList.Location = New System.Drawing.Point(16, 160)
        Me.rpbExemptList.Name = "rpbExemptList"
        Me.rpbExemptList.Size = New System.Drawing.Size(332, 64)
        Me.rpbExemptList.TabIndex = 2
        '
        'rpbWageList
        '
        Me.rpbWageList.ButtonText = "Wage List"
        Me.rpbWageList.CanLayout = True
        Me.rpbWageList.CanSetup = False
        Me.rpbWageList.CaptionText = "Federal Unemployment Insuance (FUTA) Wage List."
        Me.rpbWageList.Location = New System.Drawing.Point(16, 88)
        Me.rpbWageList.Name = "rpbWageList"
        Me.rpbWageList.Size = New System.Drawing.Size(332, 64)
        Me.rpbWageList.TabIndex = 1
        '
        'Form940Button
        '
        Me.Form940Button.ButtonText = "Form 940"
        Me.Form940Button.CanLayout = True
        Me.Form940Button.CanSetup = True
        Me.Form940Button.CaptionText = "Form 940: Employer's Annual Federal Unemployment (FUTA) Return"
        Me.Form940Button.Location = New System.Drawing.Point(16, 16)
        Me.Form940Button.Name = "rpb940"
        Me.Form940Button.Size = New System.Drawing.Size(332, 64)
        Me.Form940Button.TabIndex = 0
        '
        'frmRxTX_US_940_Sel
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(482, 256)
        Me.Controls.Add(Me.rpbExemptList)
        Me.Controls.Add(Me.rpbWageList)
        Me.Controls.Add(Me.Form940Button)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxTX_US_940_Sel"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " FUTA Reports"
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
