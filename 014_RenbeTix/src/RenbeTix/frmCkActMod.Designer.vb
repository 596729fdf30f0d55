Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCkActMod
    Inherits System.Windows.Forms.Form

    Friend WithEvents cboPaperSource As System.Windows.Forms.ComboBox
    Friend WithEvents lblPaperSource As System.Windows.Forms.Label
    Friend WithEvents grpAssign As System.Windows.Forms.GroupBox
    Friend WithEvents lnkAssignRc As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkAssignEm As System.Windows.Forms.LinkLabel

    'Form overrides dispose to clean up the component list.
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

    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.lblStyle = New System.Windows.Forms.Label
        Me.cboStyle = New System.Windows.Forms.ComboBox
        Me.grpPrinting = New System.Windows.Forms.GroupBox
        Me.cboPaperSource = New System.Windows.Forms.ComboBox
        Me.lblPaperSource = New System.Windows.Forms.Label
        Me.lnkMICR_NotEnabled = New System.Windows.Forms.LinkLabel
        Me.lnkTest_NotEnabled = New System.Windows.Forms.LinkLabel
        Me.btnTest = New System.Windows.Forms.Button
        Me.btnFont = New System.Windows.Forms.Button
        Me.btnMICR = New System.Windows.Forms.Button
        Me.nupLeftRight = New System.Windows.Forms.NumericUpDown
        Me.nupUpDown = New System.Windows.Forms.NumericUpDown
        Me.cboPrinter = New System.Windows.Forms.ComboBox
        Me.lblPrinter = New System.Windows.Forms.Label
        Me.txtFont = New System.Windows.Forms.TextBox
        Me.lblLeftRight = New System.Windows.Forms.Label
        Me.lblUpDown = New System.Windows.Forms.Label
        Me.lblFont = New System.Windows.Forms.Label
        Me.btnAdvanced = New System.Windows.Forms.Button
        Me.lblNextNumber = New System.Windows.Forms.Label
        Me.txtNextNumber = New System.Windows.Forms.TextBox
        Me.grpAccountInfo = New System.Windows.Forms.GroupBox
        Me.txtAccountNumber = New System.Windows.Forms.TextBox
        Me.lblAccountNumber = New System.Windows.Forms.Label
        Me.txtRoutingNumber = New System.Windows.Forms.TextBox
        Me.lblRoutingNumber = New System.Windows.Forms.Label
        Me.grpDD = New System.Windows.Forms.GroupBox
        Me.cboDDTransactionCode = New System.Windows.Forms.ComboBox
        Me.lblDDTransactionCode = New System.Windows.Forms.Label
        Me.grpAssign = New System.Windows.Forms.GroupBox
        Me.lnkAssignEm = New System.Windows.Forms.LinkLabel
        Me.lnkAssignRc = New System.Windows.Forms.LinkLabel
        Me.grpPrinting.SuspendLayout()
        CType(Me.nupLeftRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nupUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAccountInfo.SuspendLayout()
        Me.grpDD.SuspendLayout()
        Me.grpAssign.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitle.Location = New System.Drawing.Point(20, 24)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(124, 16)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Account Name:"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(148, 20)
        Me.txtTitle.MaxLength = 30
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(252, 20)
        Me.txtTitle.TabIndex = 1
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(424, 84)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 10
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(424, 52)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(424, 20)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "OK"
        '
        'lblStyle
        '
        Me.lblStyle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblStyle.Location = New System.Drawing.Point(12, 26)
        Me.lblStyle.Name = "lblStyle"
        Me.lblStyle.Size = New System.Drawing.Size(112, 16)
        Me.lblStyle.TabIndex = 0
        Me.lblStyle.Text = "Check Style:"
        '
        'cboStyle
        '
        Me.cboStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStyle.Location = New System.Drawing.Point(128, 22)
        Me.cboStyle.MaxDropDownItems = 20
        Me.cboStyle.Name = "cboStyle"
        Me.cboStyle.Size = New System.Drawing.Size(252, 21)
        Me.cboStyle.TabIndex = 1
        '
        'grpPrinting
        '
        Me.grpPrinting.Controls.Add(Me.cboPaperSource)
        Me.grpPrinting.Controls.Add(Me.lblPaperSource)
        Me.grpPrinting.Controls.Add(Me.lnkMICR_NotEnabled)
        Me.grpPrinting.Controls.Add(Me.lnkTest_NotEnabled)
        Me.grpPrinting.Controls.Add(Me.btnTest)
        Me.grpPrinting.Controls.Add(Me.btnFont)
        Me.grpPrinting.Controls.Add(Me.btnMICR)
        Me.grpPrinting.Controls.Add(Me.nupLeftRight)
        Me.grpPrinting.Controls.Add(Me.nupUpDown)
        Me.grpPrinting.Controls.Add(Me.cboPrinter)
        Me.grpPrinting.Controls.Add(Me.lblPrinter)
        Me.grpPrinting.Controls.Add(Me.txtFont)
        Me.grpPrinting.Controls.Add(Me.lblLeftRight)
        Me.grpPrinting.Controls.Add(Me.lblUpDown)
        Me.grpPrinting.Controls.Add(Me.lblFont)
        Me.grpPrinting.Controls.Add(Me.cboStyle)
        Me.grpPrinting.Controls.Add(Me.lblStyle)
        Me.grpPrinting.Controls.Add(Me.btnAdvanced)
        Me.grpPrinting.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpPrinting.Location = New System.Drawing.Point(20, 155)
        Me.grpPrinting.Name = "grpPrinting"
        Me.grpPrinting.Size = New System.Drawing.Size(500, 192)
        Me.grpPrinting.TabIndex = 5
        Me.grpPrinting.TabStop = False
        Me.grpPrinting.Text = "Printing Checks for this Account"
        '
        'cboPaperSource
        '
        Me.cboPaperSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPaperSource.Location = New System.Drawing.Point(128, 76)
        Me.cboPaperSource.Name = "cboPaperSource"
        Me.cboPaperSource.Size = New System.Drawing.Size(252, 21)
        Me.cboPaperSource.TabIndex = 7
        '
        'lblPaperSource
        '
        Me.lblPaperSource.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPaperSource.Location = New System.Drawing.Point(12, 79)
        Me.lblPaperSource.Name = "lblPaperSource"
        Me.lblPaperSource.Size = New System.Drawing.Size(76, 16)
        Me.lblPaperSource.TabIndex = 6
        Me.lblPaperSource.Text = "Paper Source:"
        '
        'lnkMICR_NotEnabled
        '
        Me.lnkMICR_NotEnabled.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkMICR_NotEnabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkMICR_NotEnabled.Location = New System.Drawing.Point(482, 26)
        Me.lnkMICR_NotEnabled.Name = "lnkMICR_NotEnabled"
        Me.lnkMICR_NotEnabled.Size = New System.Drawing.Size(14, 16)
        Me.lnkMICR_NotEnabled.TabIndex = 3
        Me.lnkMICR_NotEnabled.TabStop = True
        Me.lnkMICR_NotEnabled.Text = "?"
        Me.lnkMICR_NotEnabled.Visible = False
        '
        'lnkTest_NotEnabled
        '
        Me.lnkTest_NotEnabled.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkTest_NotEnabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkTest_NotEnabled.Location = New System.Drawing.Point(268, 155)
        Me.lnkTest_NotEnabled.Name = "lnkTest_NotEnabled"
        Me.lnkTest_NotEnabled.Size = New System.Drawing.Size(14, 16)
        Me.lnkTest_NotEnabled.TabIndex = 15
        Me.lnkTest_NotEnabled.TabStop = True
        Me.lnkTest_NotEnabled.Text = "?"
        Me.lnkTest_NotEnabled.Visible = False
        '
        'btnTest
        '
        Me.btnTest.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTest.Location = New System.Drawing.Point(284, 151)
        Me.btnTest.Name = "btnTest"
        Me.btnTest.Size = New System.Drawing.Size(96, 24)
        Me.btnTest.TabIndex = 16
        Me.btnTest.Text = "Print Test Check"
        '
        'btnFont
        '
        Me.btnFont.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnFont.Location = New System.Drawing.Point(386, 100)
        Me.btnFont.Name = "btnFont"
        Me.btnFont.Size = New System.Drawing.Size(96, 24)
        Me.btnFont.TabIndex = 10
        Me.btnFont.Text = "Font Setup..."
        '
        'btnMICR
        '
        Me.btnMICR.Enabled = False
        Me.btnMICR.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnMICR.Location = New System.Drawing.Point(386, 20)
        Me.btnMICR.Name = "btnMICR"
        Me.btnMICR.Size = New System.Drawing.Size(96, 24)
        Me.btnMICR.TabIndex = 2
        Me.btnMICR.Text = "MICR Setup..."
        '
        'nupLeftRight
        '
        Me.nupLeftRight.Location = New System.Drawing.Point(128, 155)
        Me.nupLeftRight.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.nupLeftRight.Name = "nupLeftRight"
        Me.nupLeftRight.Size = New System.Drawing.Size(56, 20)
        Me.nupLeftRight.TabIndex = 14
        '
        'nupUpDown
        '
        Me.nupUpDown.Location = New System.Drawing.Point(128, 129)
        Me.nupUpDown.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.nupUpDown.Name = "nupUpDown"
        Me.nupUpDown.Size = New System.Drawing.Size(56, 20)
        Me.nupUpDown.TabIndex = 12
        '
        'cboPrinter
        '
        Me.cboPrinter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrinter.Location = New System.Drawing.Point(128, 49)
        Me.cboPrinter.MaxDropDownItems = 20
        Me.cboPrinter.Name = "cboPrinter"
        Me.cboPrinter.Size = New System.Drawing.Size(352, 21)
        Me.cboPrinter.TabIndex = 5
        '
        'lblPrinter
        '
        Me.lblPrinter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPrinter.Location = New System.Drawing.Point(12, 52)
        Me.lblPrinter.Name = "lblPrinter"
        Me.lblPrinter.Size = New System.Drawing.Size(112, 16)
        Me.lblPrinter.TabIndex = 4
        Me.lblPrinter.Text = "Printer:"
        '
        'txtFont
        '
        Me.txtFont.BackColor = System.Drawing.SystemColors.Control
        Me.txtFont.Location = New System.Drawing.Point(128, 103)
        Me.txtFont.Name = "txtFont"
        Me.txtFont.ReadOnly = True
        Me.txtFont.Size = New System.Drawing.Size(252, 20)
        Me.txtFont.TabIndex = 9
        Me.txtFont.TabStop = False
        '
        'lblLeftRight
        '
        Me.lblLeftRight.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLeftRight.Location = New System.Drawing.Point(12, 157)
        Me.lblLeftRight.Name = "lblLeftRight"
        Me.lblLeftRight.Size = New System.Drawing.Size(112, 16)
        Me.lblLeftRight.TabIndex = 13
        Me.lblLeftRight.Text = "Left/Right Offset:"
        '
        'lblUpDown
        '
        Me.lblUpDown.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblUpDown.Location = New System.Drawing.Point(12, 131)
        Me.lblUpDown.Name = "lblUpDown"
        Me.lblUpDown.Size = New System.Drawing.Size(112, 16)
        Me.lblUpDown.TabIndex = 11
        Me.lblUpDown.Text = "Up/Down Offset:"
        '
        'lblFont
        '
        Me.lblFont.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFont.Location = New System.Drawing.Point(12, 106)
        Me.lblFont.Name = "lblFont"
        Me.lblFont.Size = New System.Drawing.Size(112, 16)
        Me.lblFont.TabIndex = 8
        Me.lblFont.Text = "Font:"
        '
        'btnAdvanced
        '
        Me.btnAdvanced.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdvanced.Location = New System.Drawing.Point(386, 151)
        Me.btnAdvanced.Name = "btnAdvanced"
        Me.btnAdvanced.Size = New System.Drawing.Size(96, 24)
        Me.btnAdvanced.TabIndex = 17
        Me.btnAdvanced.Text = "Advanced..."
        '
        'lblNextNumber
        '
        Me.lblNextNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNextNumber.Location = New System.Drawing.Point(20, 49)
        Me.lblNextNumber.Name = "lblNextNumber"
        Me.lblNextNumber.Size = New System.Drawing.Size(124, 16)
        Me.lblNextNumber.TabIndex = 2
        Me.lblNextNumber.Text = "Next Check Number:"
        '
        'txtNextNumber
        '
        Me.txtNextNumber.Location = New System.Drawing.Point(148, 46)
        Me.txtNextNumber.MaxLength = 9
        Me.txtNextNumber.Name = "txtNextNumber"
        Me.txtNextNumber.Size = New System.Drawing.Size(80, 20)
        Me.txtNextNumber.TabIndex = 3
        '
        'grpAccountInfo
        '
        Me.grpAccountInfo.Controls.Add(Me.txtAccountNumber)
        Me.grpAccountInfo.Controls.Add(Me.lblAccountNumber)
        Me.grpAccountInfo.Controls.Add(Me.txtRoutingNumber)
        Me.grpAccountInfo.Controls.Add(Me.lblRoutingNumber)
        Me.grpAccountInfo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpAccountInfo.Location = New System.Drawing.Point(20, 72)
        Me.grpAccountInfo.Name = "grpAccountInfo"
        Me.grpAccountInfo.Size = New System.Drawing.Size(380, 77)
        Me.grpAccountInfo.TabIndex = 4
        Me.grpAccountInfo.TabStop = False
        Me.grpAccountInfo.Text = "Account Information"
        '
        'txtAccountNumber
        '
        Me.txtAccountNumber.Location = New System.Drawing.Point(128, 44)
        Me.txtAccountNumber.MaxLength = 17
        Me.txtAccountNumber.Name = "txtAccountNumber"
        Me.txtAccountNumber.Size = New System.Drawing.Size(156, 20)
        Me.txtAccountNumber.TabIndex = 3
        '
        'lblAccountNumber
        '
        Me.lblAccountNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAccountNumber.Location = New System.Drawing.Point(12, 47)
        Me.lblAccountNumber.Name = "lblAccountNumber"
        Me.lblAccountNumber.Size = New System.Drawing.Size(112, 16)
        Me.lblAccountNumber.TabIndex = 2
        Me.lblAccountNumber.Text = "Account Number:"
        '
        'txtRoutingNumber
        '
        Me.txtRoutingNumber.Location = New System.Drawing.Point(128, 18)
        Me.txtRoutingNumber.MaxLength = 9
        Me.txtRoutingNumber.Name = "txtRoutingNumber"
        Me.txtRoutingNumber.Size = New System.Drawing.Size(120, 20)
        Me.txtRoutingNumber.TabIndex = 1
        '
        'lblRoutingNumber
        '
        Me.lblRoutingNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRoutingNumber.Location = New System.Drawing.Point(12, 22)
        Me.lblRoutingNumber.Name = "lblRoutingNumber"
        Me.lblRoutingNumber.Size = New System.Drawing.Size(112, 16)
        Me.lblRoutingNumber.TabIndex = 0
        Me.lblRoutingNumber.Text = "Bank Routing Number:"
        '
        'grpDD
        '
        Me.grpDD.Controls.Add(Me.cboDDTransactionCode)
        Me.grpDD.Controls.Add(Me.lblDDTransactionCode)
        Me.grpDD.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpDD.Location = New System.Drawing.Point(20, 353)
        Me.grpDD.Name = "grpDD"
        Me.grpDD.Size = New System.Drawing.Size(500, 54)
        Me.grpDD.TabIndex = 6
        Me.grpDD.TabStop = False
        Me.grpDD.Text = "Direct Deposit"
        '
        'cboDDTransactionCode
        '
        Me.cboDDTransactionCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDDTransactionCode.Location = New System.Drawing.Point(128, 18)
        Me.cboDDTransactionCode.Name = "cboDDTransactionCode"
        Me.cboDDTransactionCode.Size = New System.Drawing.Size(252, 21)
        Me.cboDDTransactionCode.TabIndex = 1
        '
        'lblDDTransactionCode
        '
        Me.lblDDTransactionCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDDTransactionCode.Location = New System.Drawing.Point(12, 22)
        Me.lblDDTransactionCode.Name = "lblDDTransactionCode"
        Me.lblDDTransactionCode.Size = New System.Drawing.Size(112, 16)
        Me.lblDDTransactionCode.TabIndex = 0
        Me.lblDDTransactionCode.Text = "Transaction Code:"
        '
        'grpAssign
        '
        Me.grpAssign.Controls.Add(Me.lnkAssignRc)
        Me.grpAssign.Controls.Add(Me.lnkAssignEm)
        Me.grpAssign.Location = New System.Drawing.Point(20, 413)
        Me.grpAssign.Name = "grpAssign"
        Me.grpAssign.Size = New System.Drawing.Size(499, 46)
        Me.grpAssign.TabIndex = 7
        Me.grpAssign.TabStop = False
        Me.grpAssign.Text = "Payroll Assignment"
        '
        'lnkAssignEm
        '
        Me.lnkAssignEm.AutoSize = True
        Me.lnkAssignEm.Location = New System.Drawing.Point(30, 21)
        Me.lnkAssignEm.Name = "lnkAssignEm"
        Me.lnkAssignEm.Size = New System.Drawing.Size(178, 13)
        Me.lnkAssignEm.TabIndex = 0
        Me.lnkAssignEm.TabStop = True
        Me.lnkAssignEm.Text = "Pay All Employees from this Account"
        '
        'lnkAssignRc
        '
        Me.lnkAssignRc.AutoSize = True
        Me.lnkAssignRc.Location = New System.Drawing.Point(242, 21)
        Me.lnkAssignRc.Name = "lnkAssignRc"
        Me.lnkAssignRc.Size = New System.Drawing.Size(230, 13)
        Me.lnkAssignRc.TabIndex = 1
        Me.lnkAssignRc.TabStop = True
        Me.lnkAssignRc.Text = "Pay All Form 1099 Recipients from this Account"
        '
        'frmCkActMod
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(546, 471)
        Me.Controls.Add(Me.grpAssign)
        Me.Controls.Add(Me.grpDD)
        Me.Controls.Add(Me.grpAccountInfo)
        Me.Controls.Add(Me.txtNextNumber)
        Me.Controls.Add(Me.lblNextNumber)
        Me.Controls.Add(Me.grpPrinting)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmCkActMod"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.grpPrinting.ResumeLayout(False)
        Me.grpPrinting.PerformLayout()
        CType(Me.nupLeftRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nupUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAccountInfo.ResumeLayout(False)
        Me.grpAccountInfo.PerformLayout()
        Me.grpDD.ResumeLayout(False)
        Me.grpAssign.ResumeLayout(False)
        Me.grpAssign.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblStyle As System.Windows.Forms.Label
    Friend WithEvents cboStyle As System.Windows.Forms.ComboBox
    Friend WithEvents lblFont As System.Windows.Forms.Label
    Friend WithEvents lblUpDown As System.Windows.Forms.Label
    Friend WithEvents lblLeftRight As System.Windows.Forms.Label
    Friend WithEvents lblNextNumber As System.Windows.Forms.Label
    Friend WithEvents lblPrinter As System.Windows.Forms.Label
    Friend WithEvents nupUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents nupLeftRight As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboPrinter As System.Windows.Forms.ComboBox
    Friend WithEvents btnMICR As System.Windows.Forms.Button
    Friend WithEvents btnFont As System.Windows.Forms.Button
    Friend WithEvents btnAdvanced As System.Windows.Forms.Button
    Friend WithEvents txtFont As System.Windows.Forms.TextBox
    Friend WithEvents txtNextNumber As System.Windows.Forms.TextBox
    Friend WithEvents btnTest As System.Windows.Forms.Button
    Friend WithEvents grpAccountInfo As System.Windows.Forms.GroupBox
    Friend WithEvents lblAccountNumber As System.Windows.Forms.Label
    Friend WithEvents txtRoutingNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblRoutingNumber As System.Windows.Forms.Label
    Friend WithEvents txtAccountNumber As System.Windows.Forms.TextBox
    Friend WithEvents grpPrinting As System.Windows.Forms.GroupBox
    Friend WithEvents grpDD As System.Windows.Forms.GroupBox
    Friend WithEvents cboDDTransactionCode As System.Windows.Forms.ComboBox
    Friend WithEvents lblDDTransactionCode As System.Windows.Forms.Label
    Friend WithEvents lnkTest_NotEnabled As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkMICR_NotEnabled As System.Windows.Forms.LinkLabel
End Class
End Namespace
