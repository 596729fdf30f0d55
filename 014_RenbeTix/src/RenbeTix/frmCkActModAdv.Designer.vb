Namespace RenbeTix
Partial Class frmCkActModAdv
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
    Friend WithEvents chkIncrementOnTest As System.Windows.Forms.CheckBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents chkPrintNumbers As System.Windows.Forms.CheckBox
    Friend WithEvents chkZeroNet As System.Windows.Forms.CheckBox
    Friend WithEvents chkCompanyName As System.Windows.Forms.CheckBox
    Friend WithEvents chkSignature As System.Windows.Forms.CheckBox
    Friend WithEvents btnAssign As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents grp As System.Windows.Forms.GroupBox
    Friend WithEvents chkIncrement As System.Windows.Forms.CheckBox
    Friend WithEvents chkNegative As System.Windows.Forms.CheckBox
    Friend WithEvents txtAccountName As System.Windows.Forms.TextBox
    Friend WithEvents lblAccountName As System.Windows.Forms.Label
    Friend WithEvents pnl As System.Windows.Forms.Panel
    Friend WithEvents nudX As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudY As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblY As System.Windows.Forms.Label
    Friend WithEvents lblX As System.Windows.Forms.Label
    Friend WithEvents btnExtract As System.Windows.Forms.Button
    Friend WithEvents lblZoom As System.Windows.Forms.Label
    Friend WithEvents nudZoom As System.Windows.Forms.NumericUpDown
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.chkPrintNumbers = New System.Windows.Forms.CheckBox
        Me.chkZeroNet = New System.Windows.Forms.CheckBox
        Me.chkCompanyName = New System.Windows.Forms.CheckBox
        Me.chkSignature = New System.Windows.Forms.CheckBox
        Me.btnAssign = New System.Windows.Forms.Button
        Me.btnRemove = New System.Windows.Forms.Button
        Me.grp = New System.Windows.Forms.GroupBox
        Me.nudZoom = New System.Windows.Forms.NumericUpDown
        Me.lblZoom = New System.Windows.Forms.Label
        Me.btnExtract = New System.Windows.Forms.Button
        Me.lblX = New System.Windows.Forms.Label
        Me.lblY = New System.Windows.Forms.Label
        Me.nudY = New System.Windows.Forms.NumericUpDown
        Me.nudX = New System.Windows.Forms.NumericUpDown
        Me.pnl = New System.Windows.Forms.Panel
        Me.chkIncrement = New System.Windows.Forms.CheckBox
        Me.chkNegative = New System.Windows.Forms.CheckBox
        Me.txtAccountName = New System.Windows.Forms.TextBox
        Me.lblAccountName = New System.Windows.Forms.Label
        Me.chkIncrementOnTest = New System.Windows.Forms.CheckBox
        Me.grp.SuspendLayout()
        CType(Me.nudZoom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(404, 76)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 12
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(404, 46)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(404, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 10
        Me.btnOK.Text = "OK"
        '
        'chkPrintNumbers
        '
        Me.chkPrintNumbers.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPrintNumbers.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkPrintNumbers.Location = New System.Drawing.Point(24, 48)
        Me.chkPrintNumbers.Name = "chkPrintNumbers"
        Me.chkPrintNumbers.Size = New System.Drawing.Size(300, 16)
        Me.chkPrintNumbers.TabIndex = 2
        Me.chkPrintNumbers.Text = "Print a check number on each check."
        '
        'chkZeroNet
        '
        Me.chkZeroNet.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkZeroNet.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkZeroNet.Location = New System.Drawing.Point(24, 114)
        Me.chkZeroNet.Name = "chkZeroNet"
        Me.chkZeroNet.Size = New System.Drawing.Size(300, 16)
        Me.chkZeroNet.TabIndex = 5
        Me.chkZeroNet.Text = "Generate a check even when the amount is zero."
        '
        'chkCompanyName
        '
        Me.chkCompanyName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCompanyName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkCompanyName.Location = New System.Drawing.Point(24, 92)
        Me.chkCompanyName.Name = "chkCompanyName"
        Me.chkCompanyName.Size = New System.Drawing.Size(300, 16)
        Me.chkCompanyName.TabIndex = 4
        Me.chkCompanyName.Text = "Print the company name and address on each check."
        '
        'chkSignature
        '
        Me.chkSignature.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSignature.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkSignature.Location = New System.Drawing.Point(24, 158)
        Me.chkSignature.Name = "chkSignature"
        Me.chkSignature.Size = New System.Drawing.Size(300, 16)
        Me.chkSignature.TabIndex = 7
        Me.chkSignature.Text = "Print a signature on each check."
        '
        'btnAssign
        '
        Me.btnAssign.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAssign.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnAssign.Location = New System.Drawing.Point(328, 24)
        Me.btnAssign.Name = "btnAssign"
        Me.btnAssign.Size = New System.Drawing.Size(140, 24)
        Me.btnAssign.TabIndex = 1
        Me.btnAssign.Text = "Load Signature from File..."
        '
        'btnRemove
        '
        Me.btnRemove.Enabled = False
        Me.btnRemove.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRemove.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRemove.Location = New System.Drawing.Point(328, 54)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(140, 24)
        Me.btnRemove.TabIndex = 2
        Me.btnRemove.Text = "Remove Signature"
        '
        'grp
        '
        Me.grp.Controls.Add(Me.nudZoom)
        Me.grp.Controls.Add(Me.lblZoom)
        Me.grp.Controls.Add(Me.btnExtract)
        Me.grp.Controls.Add(Me.lblX)
        Me.grp.Controls.Add(Me.lblY)
        Me.grp.Controls.Add(Me.nudY)
        Me.grp.Controls.Add(Me.nudX)
        Me.grp.Controls.Add(Me.pnl)
        Me.grp.Controls.Add(Me.btnRemove)
        Me.grp.Controls.Add(Me.btnAssign)
        Me.grp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grp.Location = New System.Drawing.Point(16, 202)
        Me.grp.Name = "grp"
        Me.grp.Size = New System.Drawing.Size(484, 144)
        Me.grp.TabIndex = 9
        Me.grp.TabStop = False
        Me.grp.Text = "Signature"
        '
        'nudZoom
        '
        Me.nudZoom.Enabled = False
        Me.nudZoom.Location = New System.Drawing.Point(268, 108)
        Me.nudZoom.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.nudZoom.Minimum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudZoom.Name = "nudZoom"
        Me.nudZoom.Size = New System.Drawing.Size(44, 20)
        Me.nudZoom.TabIndex = 9
        Me.nudZoom.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'lblZoom
        '
        Me.lblZoom.Enabled = False
        Me.lblZoom.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblZoom.Location = New System.Drawing.Point(232, 112)
        Me.lblZoom.Name = "lblZoom"
        Me.lblZoom.Size = New System.Drawing.Size(32, 16)
        Me.lblZoom.TabIndex = 8
        Me.lblZoom.Text = "Zoom:"
        '
        'btnExtract
        '
        Me.btnExtract.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnExtract.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnExtract.Location = New System.Drawing.Point(328, 84)
        Me.btnExtract.Name = "btnExtract"
        Me.btnExtract.Size = New System.Drawing.Size(140, 24)
        Me.btnExtract.TabIndex = 3
        Me.btnExtract.Text = "Save Signature to a File..."
        Me.btnExtract.Visible = False
        '
        'lblX
        '
        Me.lblX.Enabled = False
        Me.lblX.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblX.Location = New System.Drawing.Point(12, 112)
        Me.lblX.Name = "lblX"
        Me.lblX.Size = New System.Drawing.Size(52, 16)
        Me.lblX.TabIndex = 4
        Me.lblX.Text = "Left/Right:"
        '
        'lblY
        '
        Me.lblY.Enabled = False
        Me.lblY.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblY.Location = New System.Drawing.Point(120, 112)
        Me.lblY.Name = "lblY"
        Me.lblY.Size = New System.Drawing.Size(52, 16)
        Me.lblY.TabIndex = 6
        Me.lblY.Text = "Up/Down:"
        '
        'nudY
        '
        Me.nudY.Enabled = False
        Me.nudY.Location = New System.Drawing.Point(176, 108)
        Me.nudY.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.nudY.Name = "nudY"
        Me.nudY.Size = New System.Drawing.Size(44, 20)
        Me.nudY.TabIndex = 7
        '
        'nudX
        '
        Me.nudX.Enabled = False
        Me.nudX.Location = New System.Drawing.Point(68, 108)
        Me.nudX.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.nudX.Name = "nudX"
        Me.nudX.Size = New System.Drawing.Size(44, 20)
        Me.nudX.TabIndex = 5
        '
        'pnl
        '
        Me.pnl.BackColor = System.Drawing.Color.White
        Me.pnl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnl.Location = New System.Drawing.Point(12, 20)
        Me.pnl.Name = "pnl"
        Me.pnl.Size = New System.Drawing.Size(300, 80)
        Me.pnl.TabIndex = 0
        '
        'chkIncrement
        '
        Me.chkIncrement.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncrement.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkIncrement.Location = New System.Drawing.Point(24, 70)
        Me.chkIncrement.Name = "chkIncrement"
        Me.chkIncrement.Size = New System.Drawing.Size(300, 16)
        Me.chkIncrement.TabIndex = 3
        Me.chkIncrement.Text = "Assign check numbers in reverse order."
        '
        'chkNegative
        '
        Me.chkNegative.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkNegative.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkNegative.Location = New System.Drawing.Point(24, 136)
        Me.chkNegative.Name = "chkNegative"
        Me.chkNegative.Size = New System.Drawing.Size(300, 16)
        Me.chkNegative.TabIndex = 6
        Me.chkNegative.Text = "Generate a check even when the amount is negative."
        '
        'txtAccountName
        '
        Me.txtAccountName.Location = New System.Drawing.Point(104, 16)
        Me.txtAccountName.Name = "txtAccountName"
        Me.txtAccountName.ReadOnly = True
        Me.txtAccountName.Size = New System.Drawing.Size(232, 20)
        Me.txtAccountName.TabIndex = 1
        Me.txtAccountName.TabStop = False
        '
        'lblAccountName
        '
        Me.lblAccountName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAccountName.Location = New System.Drawing.Point(24, 20)
        Me.lblAccountName.Name = "lblAccountName"
        Me.lblAccountName.Size = New System.Drawing.Size(76, 16)
        Me.lblAccountName.TabIndex = 0
        Me.lblAccountName.Text = "Account Name:"
        '
        'chkIncrementOnTest
        '
        Me.chkIncrementOnTest.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncrementOnTest.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkIncrementOnTest.Location = New System.Drawing.Point(24, 180)
        Me.chkIncrementOnTest.Name = "chkIncrementOnTest"
        Me.chkIncrementOnTest.Size = New System.Drawing.Size(300, 16)
        Me.chkIncrementOnTest.TabIndex = 8
        Me.chkIncrementOnTest.Text = "Increment the check number when a test check is printed."
        '
        'frmCkActModAdv
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(522, 363)
        Me.Controls.Add(Me.chkIncrementOnTest)
        Me.Controls.Add(Me.txtAccountName)
        Me.Controls.Add(Me.lblAccountName)
        Me.Controls.Add(Me.chkNegative)
        Me.Controls.Add(Me.chkIncrement)
        Me.Controls.Add(Me.grp)
        Me.Controls.Add(Me.chkSignature)
        Me.Controls.Add(Me.chkCompanyName)
        Me.Controls.Add(Me.chkZeroNet)
        Me.Controls.Add(Me.chkPrintNumbers)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmCkActModAdv"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " Checking Account Setup - Advanced"
        Me.grp.ResumeLayout(False)
        CType(Me.nudZoom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
