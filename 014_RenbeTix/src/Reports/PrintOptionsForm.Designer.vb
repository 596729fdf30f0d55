Namespace Reports
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrintOptionsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PrintOptionsForm))
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.cboOutput = New System.Windows.Forms.ComboBox
        Me.lblOutput = New System.Windows.Forms.Label
        Me.txtForm = New System.Windows.Forms.TextBox
        Me.lblForm = New System.Windows.Forms.Label
        Me.tbs = New System.Windows.Forms.TabControl
        Me.tabData = New System.Windows.Forms.TabPage
        Me.pnlData = New System.Windows.Forms.Panel
        Me.nudDataUD = New System.Windows.Forms.NumericUpDown
        Me.lblDataUD = New System.Windows.Forms.Label
        Me.nudDataLR = New System.Windows.Forms.NumericUpDown
        Me.lblDataLR = New System.Windows.Forms.Label
        Me.lblData = New System.Windows.Forms.Label
        Me.tabForm = New System.Windows.Forms.TabPage
        Me.pnlForm = New System.Windows.Forms.Panel
        Me.nudFormUD = New System.Windows.Forms.NumericUpDown
        Me.lblFormLR = New System.Windows.Forms.Label
        Me.nudFormLR = New System.Windows.Forms.NumericUpDown
        Me.lblFormUD = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.tabShade = New System.Windows.Forms.TabPage
        Me.pnlShade = New System.Windows.Forms.Panel
        Me.nudShade = New System.Windows.Forms.NumericUpDown
        Me.lblShadeLabel = New System.Windows.Forms.Label
        Me.lblShade = New System.Windows.Forms.Label
        Me.chkPause = New System.Windows.Forms.CheckBox
        Me.tbs.SuspendLayout()
        Me.tabData.SuspendLayout()
        Me.pnlData.SuspendLayout()
        CType(Me.nudDataUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDataLR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabForm.SuspendLayout()
        Me.pnlForm.SuspendLayout()
        CType(Me.nudFormUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudFormLR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabShade.SuspendLayout()
        Me.pnlShade.SuspendLayout()
        CType(Me.nudShade, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(349, 74)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 8
        Me.btnHelp.Text = "Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(349, 44)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(349, 14)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(96, 24)
        Me.btnPrint.TabIndex = 6
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'cboOutput
        '
        Me.cboOutput.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOutput.FormattingEnabled = True
        Me.cboOutput.Location = New System.Drawing.Point(80, 43)
        Me.cboOutput.MaxDropDownItems = 25
        Me.cboOutput.Name = "cboOutput"
        Me.cboOutput.Size = New System.Drawing.Size(253, 21)
        Me.cboOutput.TabIndex = 3
        '
        'lblOutput
        '
        Me.lblOutput.AutoSize = True
        Me.lblOutput.Location = New System.Drawing.Point(16, 46)
        Me.lblOutput.Name = "lblOutput"
        Me.lblOutput.Size = New System.Drawing.Size(42, 13)
        Me.lblOutput.TabIndex = 2
        Me.lblOutput.Text = "Output:"
        '
        'txtForm
        '
        Me.txtForm.Location = New System.Drawing.Point(80, 17)
        Me.txtForm.Name = "txtForm"
        Me.txtForm.ReadOnly = True
        Me.txtForm.Size = New System.Drawing.Size(253, 20)
        Me.txtForm.TabIndex = 1
        Me.txtForm.TabStop = False
        '
        'lblForm
        '
        Me.lblForm.AutoSize = True
        Me.lblForm.Location = New System.Drawing.Point(16, 20)
        Me.lblForm.Name = "lblForm"
        Me.lblForm.Size = New System.Drawing.Size(33, 13)
        Me.lblForm.TabIndex = 0
        Me.lblForm.Text = "Form:"
        '
        'tbs
        '
        Me.tbs.Controls.Add(Me.tabData)
        Me.tbs.Controls.Add(Me.tabForm)
        Me.tbs.Controls.Add(Me.tabShade)
        Me.tbs.Location = New System.Drawing.Point(19, 104)
        Me.tbs.Name = "tbs"
        Me.tbs.SelectedIndex = 0
        Me.tbs.Size = New System.Drawing.Size(314, 192)
        Me.tbs.TabIndex = 5
        '
        'tabData
        '
        Me.tabData.Controls.Add(Me.pnlData)
        Me.tabData.Location = New System.Drawing.Point(4, 22)
        Me.tabData.Name = "tabData"
        Me.tabData.Size = New System.Drawing.Size(306, 166)
        Me.tabData.TabIndex = 0
        Me.tabData.Text = "Data Offsets"
        Me.tabData.UseVisualStyleBackColor = True
        '
        'pnlData
        '
        Me.pnlData.Controls.Add(Me.nudDataUD)
        Me.pnlData.Controls.Add(Me.lblDataUD)
        Me.pnlData.Controls.Add(Me.nudDataLR)
        Me.pnlData.Controls.Add(Me.lblDataLR)
        Me.pnlData.Controls.Add(Me.lblData)
        Me.pnlData.Location = New System.Drawing.Point(8, 8)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(293, 152)
        Me.pnlData.TabIndex = 0
        '
        'nudDataUD
        '
        Me.nudDataUD.Location = New System.Drawing.Point(102, 115)
        Me.nudDataUD.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.nudDataUD.Name = "nudDataUD"
        Me.nudDataUD.Size = New System.Drawing.Size(40, 20)
        Me.nudDataUD.TabIndex = 2
        '
        'lblDataUD
        '
        Me.lblDataUD.AutoSize = True
        Me.lblDataUD.Location = New System.Drawing.Point(8, 117)
        Me.lblDataUD.Name = "lblDataUD"
        Me.lblDataUD.Size = New System.Drawing.Size(88, 13)
        Me.lblDataUD.TabIndex = 1
        Me.lblDataUD.Text = "Up/Down Offset:"
        '
        'nudDataLR
        '
        Me.nudDataLR.Location = New System.Drawing.Point(241, 115)
        Me.nudDataLR.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.nudDataLR.Name = "nudDataLR"
        Me.nudDataLR.Size = New System.Drawing.Size(40, 20)
        Me.nudDataLR.TabIndex = 4
        '
        'lblDataLR
        '
        Me.lblDataLR.AutoSize = True
        Me.lblDataLR.Location = New System.Drawing.Point(146, 117)
        Me.lblDataLR.Name = "lblDataLR"
        Me.lblDataLR.Size = New System.Drawing.Size(89, 13)
        Me.lblDataLR.TabIndex = 3
        Me.lblDataLR.Text = "Left/Right Offset:"
        '
        'lblData
        '
        Me.lblData.Location = New System.Drawing.Point(8, 8)
        Me.lblData.Name = "lblData"
        Me.lblData.Size = New System.Drawing.Size(280, 90)
        Me.lblData.TabIndex = 0
        Me.lblData.Text = resources.GetString("lblData.Text")
        '
        'tabForm
        '
        Me.tabForm.Controls.Add(Me.pnlForm)
        Me.tabForm.Location = New System.Drawing.Point(4, 22)
        Me.tabForm.Name = "tabForm"
        Me.tabForm.Size = New System.Drawing.Size(306, 166)
        Me.tabForm.TabIndex = 1
        Me.tabForm.Text = "Form Offsets"
        Me.tabForm.UseVisualStyleBackColor = True
        Me.tabForm.Visible = False
        '
        'pnlForm
        '
        Me.pnlForm.Controls.Add(Me.nudFormUD)
        Me.pnlForm.Controls.Add(Me.lblFormLR)
        Me.pnlForm.Controls.Add(Me.nudFormLR)
        Me.pnlForm.Controls.Add(Me.lblFormUD)
        Me.pnlForm.Controls.Add(Me.Label1)
        Me.pnlForm.Location = New System.Drawing.Point(8, 8)
        Me.pnlForm.Name = "pnlForm"
        Me.pnlForm.Size = New System.Drawing.Size(293, 152)
        Me.pnlForm.TabIndex = 0
        '
        'nudFormUD
        '
        Me.nudFormUD.Location = New System.Drawing.Point(102, 115)
        Me.nudFormUD.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.nudFormUD.Name = "nudFormUD"
        Me.nudFormUD.Size = New System.Drawing.Size(40, 20)
        Me.nudFormUD.TabIndex = 2
        '
        'lblFormLR
        '
        Me.lblFormLR.AutoSize = True
        Me.lblFormLR.Location = New System.Drawing.Point(146, 117)
        Me.lblFormLR.Name = "lblFormLR"
        Me.lblFormLR.Size = New System.Drawing.Size(89, 13)
        Me.lblFormLR.TabIndex = 3
        Me.lblFormLR.Text = "Left/Right Offset:"
        '
        'nudFormLR
        '
        Me.nudFormLR.Location = New System.Drawing.Point(241, 115)
        Me.nudFormLR.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.nudFormLR.Name = "nudFormLR"
        Me.nudFormLR.Size = New System.Drawing.Size(40, 20)
        Me.nudFormLR.TabIndex = 4
        '
        'lblFormUD
        '
        Me.lblFormUD.AutoSize = True
        Me.lblFormUD.Location = New System.Drawing.Point(8, 117)
        Me.lblFormUD.Name = "lblFormUD"
        Me.lblFormUD.Size = New System.Drawing.Size(88, 13)
        Me.lblFormUD.TabIndex = 1
        Me.lblFormUD.Text = "Up/Down Offset:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(280, 90)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'tabShade
        '
        Me.tabShade.Controls.Add(Me.pnlShade)
        Me.tabShade.Location = New System.Drawing.Point(4, 22)
        Me.tabShade.Name = "tabShade"
        Me.tabShade.Size = New System.Drawing.Size(306, 166)
        Me.tabShade.TabIndex = 2
        Me.tabShade.Text = "Shading"
        Me.tabShade.UseVisualStyleBackColor = True
        Me.tabShade.Visible = False
        '
        'pnlShade
        '
        Me.pnlShade.Controls.Add(Me.nudShade)
        Me.pnlShade.Controls.Add(Me.lblShadeLabel)
        Me.pnlShade.Controls.Add(Me.lblShade)
        Me.pnlShade.Location = New System.Drawing.Point(8, 8)
        Me.pnlShade.Name = "pnlShade"
        Me.pnlShade.Size = New System.Drawing.Size(294, 152)
        Me.pnlShade.TabIndex = 0
        '
        'nudShade
        '
        Me.nudShade.Location = New System.Drawing.Point(155, 114)
        Me.nudShade.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.nudShade.Name = "nudShade"
        Me.nudShade.Size = New System.Drawing.Size(52, 20)
        Me.nudShade.TabIndex = 2
        '
        'lblShadeLabel
        '
        Me.lblShadeLabel.AutoSize = True
        Me.lblShadeLabel.Location = New System.Drawing.Point(63, 118)
        Me.lblShadeLabel.Name = "lblShadeLabel"
        Me.lblShadeLabel.Size = New System.Drawing.Size(91, 13)
        Me.lblShadeLabel.TabIndex = 1
        Me.lblShadeLabel.Text = "Relative Shading:"
        '
        'lblShade
        '
        Me.lblShade.Location = New System.Drawing.Point(8, 8)
        Me.lblShade.Name = "lblShade"
        Me.lblShade.Size = New System.Drawing.Size(278, 89)
        Me.lblShade.TabIndex = 0
        Me.lblShade.Text = resources.GetString("lblShade.Text")
        '
        'chkPause
        '
        Me.chkPause.AutoSize = True
        Me.chkPause.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPause.Location = New System.Drawing.Point(80, 74)
        Me.chkPause.Name = "chkPause"
        Me.chkPause.Size = New System.Drawing.Size(189, 18)
        Me.chkPause.TabIndex = 4
        Me.chkPause.Text = "Pause before printing each page."
        '
        'frmRxPrint_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(463, 310)
        Me.Controls.Add(Me.tbs)
        Me.Controls.Add(Me.chkPause)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.cboOutput)
        Me.Controls.Add(Me.lblOutput)
        Me.Controls.Add(Me.txtForm)
        Me.Controls.Add(Me.lblForm)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxPrint_Form"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Print Form"
        Me.tbs.ResumeLayout(False)
        Me.tabData.ResumeLayout(False)
        Me.pnlData.ResumeLayout(False)
        Me.pnlData.PerformLayout()
        CType(Me.nudDataUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDataLR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabForm.ResumeLayout(False)
        Me.pnlForm.ResumeLayout(False)
        Me.pnlForm.PerformLayout()
        CType(Me.nudFormUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudFormLR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabShade.ResumeLayout(False)
        Me.pnlShade.ResumeLayout(False)
        Me.pnlShade.PerformLayout()
        CType(Me.nudShade, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents cboOutput As System.Windows.Forms.ComboBox
    Friend WithEvents lblOutput As System.Windows.Forms.Label
    Friend WithEvents txtForm As System.Windows.Forms.TextBox
    Friend WithEvents lblForm As System.Windows.Forms.Label
    Friend WithEvents tbs As System.Windows.Forms.TabControl
    Friend WithEvents tabData As System.Windows.Forms.TabPage
    Friend WithEvents pnlData As System.Windows.Forms.Panel
    Friend WithEvents nudDataUD As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblDataUD As System.Windows.Forms.Label
    Friend WithEvents nudDataLR As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblDataLR As System.Windows.Forms.Label
    Friend WithEvents lblData As System.Windows.Forms.Label
    Friend WithEvents tabForm As System.Windows.Forms.TabPage
    Friend WithEvents pnlForm As System.Windows.Forms.Panel
    Friend WithEvents nudFormUD As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblFormLR As System.Windows.Forms.Label
    Friend WithEvents nudFormLR As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblFormUD As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tabShade As System.Windows.Forms.TabPage
    Friend WithEvents pnlShade As System.Windows.Forms.Panel
    Friend WithEvents nudShade As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblShadeLabel As System.Windows.Forms.Label
    Friend WithEvents lblShade As System.Windows.Forms.Label
    Friend WithEvents chkPause As System.Windows.Forms.CheckBox
End Class
End Namespace
