Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRxLabelPrint
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents nudDataUD As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblDataUD As System.Windows.Forms.Label
    Friend WithEvents nudDataLR As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblDataLR As System.Windows.Forms.Label
    Friend WithEvents chkPause As System.Windows.Forms.CheckBox
    Friend WithEvents lblVerbiage As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRxLabelPrint))
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.nudDataUD = New System.Windows.Forms.NumericUpDown
        Me.lblDataUD = New System.Windows.Forms.Label
        Me.nudDataLR = New System.Windows.Forms.NumericUpDown
        Me.lblDataLR = New System.Windows.Forms.Label
        Me.lblVerbiage = New System.Windows.Forms.Label
        Me.chkPause = New System.Windows.Forms.CheckBox
        CType(Me.nudDataUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDataLR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(236, 156)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(132, 156)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        '
        'nudDataUD
        '
        Me.nudDataUD.Location = New System.Drawing.Point(114, 92)
        Me.nudDataUD.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.nudDataUD.Name = "nudDataUD"
        Me.nudDataUD.Size = New System.Drawing.Size(56, 20)
        Me.nudDataUD.TabIndex = 2
        '
        'lblDataUD
        '
        Me.lblDataUD.AutoSize = True
        Me.lblDataUD.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDataUD.Location = New System.Drawing.Point(20, 94)
        Me.lblDataUD.Name = "lblDataUD"
        Me.lblDataUD.Size = New System.Drawing.Size(88, 13)
        Me.lblDataUD.TabIndex = 1
        Me.lblDataUD.Text = "Up/Down Offset:"
        '
        'nudDataLR
        '
        Me.nudDataLR.Location = New System.Drawing.Point(280, 92)
        Me.nudDataLR.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.nudDataLR.Name = "nudDataLR"
        Me.nudDataLR.Size = New System.Drawing.Size(52, 20)
        Me.nudDataLR.TabIndex = 4
        '
        'lblDataLR
        '
        Me.lblDataLR.AutoSize = True
        Me.lblDataLR.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDataLR.Location = New System.Drawing.Point(185, 94)
        Me.lblDataLR.Name = "lblDataLR"
        Me.lblDataLR.Size = New System.Drawing.Size(89, 13)
        Me.lblDataLR.TabIndex = 3
        Me.lblDataLR.Text = "Left/Right Offset:"
        '
        'lblVerbiage
        '
        Me.lblVerbiage.Location = New System.Drawing.Point(20, 16)
        Me.lblVerbiage.Name = "lblVerbiage"
        Me.lblVerbiage.Size = New System.Drawing.Size(312, 68)
        Me.lblVerbiage.TabIndex = 0
        Me.lblVerbiage.Text = resources.GetString("lblVerbiage.Text")
        '
        'chkPause
        '
        Me.chkPause.AutoSize = True
        Me.chkPause.Location = New System.Drawing.Point(23, 124)
        Me.chkPause.Name = "chkPause"
        Me.chkPause.Size = New System.Drawing.Size(159, 17)
        Me.chkPause.TabIndex = 7
        Me.chkPause.Text = "Pause between each sheet."
        Me.chkPause.UseVisualStyleBackColor = True
        '
        'frmRxLabelPrint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(350, 199)
        Me.Controls.Add(Me.chkPause)
        Me.Controls.Add(Me.lblVerbiage)
        Me.Controls.Add(Me.nudDataUD)
        Me.Controls.Add(Me.lblDataUD)
        Me.Controls.Add(Me.nudDataLR)
        Me.Controls.Add(Me.lblDataLR)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxLabelPrint"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Print Labels"
        CType(Me.nudDataUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDataLR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
