Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMM_XX_Label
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblMulti As System.Windows.Forms.Label
    Friend WithEvents nudMulti As System.Windows.Forms.NumericUpDown
    Friend WithEvents rdoMulti As System.Windows.Forms.RadioButton
    Friend WithEvents rdoIndividual As System.Windows.Forms.RadioButton
    Friend WithEvents lblIndividual As System.Windows.Forms.Label
    Friend WithEvents nudIndividual As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lnkLayout As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkStart As System.Windows.Forms.LinkLabel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblMulti = New System.Windows.Forms.Label
        Me.nudMulti = New System.Windows.Forms.NumericUpDown
        Me.rdoMulti = New System.Windows.Forms.RadioButton
        Me.rdoIndividual = New System.Windows.Forms.RadioButton
        Me.lblIndividual = New System.Windows.Forms.Label
        Me.nudIndividual = New System.Windows.Forms.NumericUpDown
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.lnkLayout = New System.Windows.Forms.LinkLabel
        Me.lnkStart = New System.Windows.Forms.LinkLabel
        CType(Me.nudMulti, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudIndividual, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblMulti
        '
        Me.lblMulti.Enabled = False
        Me.lblMulti.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMulti.Location = New System.Drawing.Point(48, 108)
        Me.lblMulti.Name = "lblMulti"
        Me.lblMulti.Size = New System.Drawing.Size(88, 16)
        Me.lblMulti.TabIndex = 4
        Me.lblMulti.Text = "Number of Labels:"
        '
        'nudMulti
        '
        Me.nudMulti.Enabled = False
        Me.nudMulti.Location = New System.Drawing.Point(144, 104)
        Me.nudMulti.Name = "nudMulti"
        Me.nudMulti.Size = New System.Drawing.Size(56, 20)
        Me.nudMulti.TabIndex = 5
        Me.nudMulti.ThousandsSeparator = True
        Me.nudMulti.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'rdoMulti
        '
        Me.rdoMulti.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoMulti.Location = New System.Drawing.Point(28, 84)
        Me.rdoMulti.Name = "rdoMulti"
        Me.rdoMulti.Size = New System.Drawing.Size(236, 16)
        Me.rdoMulti.TabIndex = 3
        Me.rdoMulti.Text = "Print a series of labels for a multi-volume file."
        '
        'rdoIndividual
        '
        Me.rdoIndividual.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoIndividual.Location = New System.Drawing.Point(28, 24)
        Me.rdoIndividual.Name = "rdoIndividual"
        Me.rdoIndividual.Size = New System.Drawing.Size(236, 16)
        Me.rdoIndividual.TabIndex = 0
        Me.rdoIndividual.Text = "Print individual labels."
        '
        'lblIndividual
        '
        Me.lblIndividual.Enabled = False
        Me.lblIndividual.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblIndividual.Location = New System.Drawing.Point(48, 48)
        Me.lblIndividual.Name = "lblIndividual"
        Me.lblIndividual.Size = New System.Drawing.Size(88, 16)
        Me.lblIndividual.TabIndex = 1
        Me.lblIndividual.Text = "Number of Labels:"
        '
        'nudIndividual
        '
        Me.nudIndividual.Enabled = False
        Me.nudIndividual.Location = New System.Drawing.Point(144, 44)
        Me.nudIndividual.Name = "nudIndividual"
        Me.nudIndividual.Size = New System.Drawing.Size(56, 20)
        Me.nudIndividual.TabIndex = 2
        Me.nudIndividual.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(288, 84)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(112, 24)
        Me.btnHelp.TabIndex = 9
        Me.btnHelp.Text = "Help"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(288, 52)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(112, 24)
        Me.btnClose.TabIndex = 8
        Me.btnClose.Text = "Close"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(288, 20)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(112, 24)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        '
        'lnkLayout
        '
        Me.lnkLayout.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkLayout.Location = New System.Drawing.Point(24, 180)
        Me.lnkLayout.Name = "lnkLayout"
        Me.lnkLayout.Size = New System.Drawing.Size(120, 16)
        Me.lnkLayout.TabIndex = 10
        Me.lnkLayout.TabStop = True
        Me.lnkLayout.Text = "Edit Layout"
        '
        'lnkStart
        '
        Me.lnkStart.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkStart.Location = New System.Drawing.Point(24, 156)
        Me.lnkStart.Name = "lnkStart"
        Me.lnkStart.Size = New System.Drawing.Size(124, 16)
        Me.lnkStart.TabIndex = 11
        Me.lnkStart.TabStop = True
        Me.lnkStart.Text = "Set Starting Position"
        '
        'frmMM_XX_Label
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(422, 216)
        Me.Controls.Add(Me.lnkStart)
        Me.Controls.Add(Me.lnkLayout)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblIndividual)
        Me.Controls.Add(Me.nudIndividual)
        Me.Controls.Add(Me.lblMulti)
        Me.Controls.Add(Me.nudMulti)
        Me.Controls.Add(Me.rdoMulti)
        Me.Controls.Add(Me.rdoIndividual)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmMM_XX_Label"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Mag Media Labels"
        CType(Me.nudMulti, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudIndividual, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
