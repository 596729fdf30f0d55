Namespace RenbeTix
Partial Class frmCkOptionsSummaries
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkPySSAN_LastFour As System.Windows.Forms.CheckBox
    Friend WithEvents chkPaSSAN_LastFour As System.Windows.Forms.CheckBox
    Friend WithEvents cboPyFormat As System.Windows.Forms.ComboBox
    Friend WithEvents lblPyFormat As System.Windows.Forms.Label
    Friend WithEvents cboPaFormat As System.Windows.Forms.ComboBox
    Friend WithEvents lblPaFormat As System.Windows.Forms.Label
    Friend WithEvents txtPyTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblPyTitle As System.Windows.Forms.Label
    Friend WithEvents txtPaTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblPaTitle As System.Windows.Forms.Label
    Friend WithEvents txtTaxTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblTaxTitle As System.Windows.Forms.Label
    Friend WithEvents txtDedTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblDedTitle As System.Windows.Forms.Label
    Friend WithEvents chkPyDDAccount_LastFour As System.Windows.Forms.CheckBox
    Friend WithEvents chkPaDDAccount_LastFour As System.Windows.Forms.CheckBox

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.tbs = New System.Windows.Forms.TabControl()
        Me.tabPy = New System.Windows.Forms.TabPage()
        Me.chkPyMessage = New System.Windows.Forms.CheckBox()
        Me.chkPyCoFEIN = New System.Windows.Forms.CheckBox()
        Me.chkPyMemo = New System.Windows.Forms.CheckBox()
        Me.chkPyDDAccount = New System.Windows.Forms.CheckBox()
        Me.chkPyCoDed = New System.Windows.Forms.CheckBox()
        Me.chkPyJob = New System.Windows.Forms.CheckBox()
        Me.chkPyDepartment = New System.Windows.Forms.CheckBox()
        Me.txtPyTitle = New System.Windows.Forms.TextBox()
        Me.lblPyTitle = New System.Windows.Forms.Label()
        Me.cboPyFormat = New System.Windows.Forms.ComboBox()
        Me.lblPyFormat = New System.Windows.Forms.Label()
        Me.chkPySSAN_LastFour = New System.Windows.Forms.CheckBox()
        Me.chkPyZeroCheck = New System.Windows.Forms.CheckBox()
        Me.chkPyUseOrLose = New System.Windows.Forms.CheckBox()
        Me.chkPyEmNumber = New System.Windows.Forms.CheckBox()
        Me.chkPySSAN = New System.Windows.Forms.CheckBox()
        Me.chkPyLeave = New System.Windows.Forms.CheckBox()
        Me.chkPyEnding = New System.Windows.Forms.CheckBox()
        Me.chkPyBeginning = New System.Windows.Forms.CheckBox()
        Me.tabPa = New System.Windows.Forms.TabPage()
        Me.chkPaMessage = New System.Windows.Forms.CheckBox()
        Me.chkPaCoFEIN = New System.Windows.Forms.CheckBox()
        Me.chkPaMemo = New System.Windows.Forms.CheckBox()
        Me.chkPaDDAccount = New System.Windows.Forms.CheckBox()
        Me.chkPaJob = New System.Windows.Forms.CheckBox()
        Me.chkPaDepartment = New System.Windows.Forms.CheckBox()
        Me.txtPaTitle = New System.Windows.Forms.TextBox()
        Me.lblPaTitle = New System.Windows.Forms.Label()
        Me.cboPaFormat = New System.Windows.Forms.ComboBox()
        Me.lblPaFormat = New System.Windows.Forms.Label()
        Me.chkPaSSAN_LastFour = New System.Windows.Forms.CheckBox()
        Me.chkPaZeroCheck = New System.Windows.Forms.CheckBox()
        Me.chkPaSSAN = New System.Windows.Forms.CheckBox()
        Me.chkPaFEIN = New System.Windows.Forms.CheckBox()
        Me.chkPaEnding = New System.Windows.Forms.CheckBox()
        Me.chkPaBeginning = New System.Windows.Forms.CheckBox()
        Me.tabPmt = New System.Windows.Forms.TabPage()
        Me.txtDedTitle = New System.Windows.Forms.TextBox()
        Me.lblDedTitle = New System.Windows.Forms.Label()
        Me.txtTaxTitle = New System.Windows.Forms.TextBox()
        Me.lblTaxTitle = New System.Windows.Forms.Label()
        Me.chkPmtMessage = New System.Windows.Forms.CheckBox()
        Me.chkPmtMemo = New System.Windows.Forms.CheckBox()
        Me.lnk = New System.Windows.Forms.LinkLabel()
        Me.chkPyWindow = New System.Windows.Forms.CheckBox()
        Me.chkPyAssign = New System.Windows.Forms.CheckBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.nupLeftRight = New System.Windows.Forms.NumericUpDown()
        Me.nupUpDown = New System.Windows.Forms.NumericUpDown()
        Me.lblLeftRight = New System.Windows.Forms.Label()
        Me.lblUpDown = New System.Windows.Forms.Label()
        Me.chkPyAssignEmail = New System.Windows.Forms.CheckBox()
        Me.chkPyAssignPost = New System.Windows.Forms.CheckBox()
        Me.chkPyDDAccount_LastFour = New System.Windows.Forms.CheckBox()
        Me.chkPaDDAccount_LastFour = New System.Windows.Forms.CheckBox()
        Me.tbs.SuspendLayout
        Me.tabPy.SuspendLayout
        Me.tabPa.SuspendLayout
        Me.tabPmt.SuspendLayout
        CType(Me.nupLeftRight,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.nupUpDown,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        'tbs
        Me.tbs.Controls.Add(Me.tabPy)
        Me.tbs.Controls.Add(Me.tabPa)
        Me.tbs.Controls.Add(Me.tabPmt)
        Me.tbs.Location = New System.Drawing.Point(24, 119)
        Me.tbs.Name = "tbs"
        Me.tbs.SelectedIndex = 0
        Me.tbs.Size = New System.Drawing.Size(604, 338)
        Me.tbs.TabIndex = 0
        'tabPy
        Me.tabPy.Controls.Add(Me.chkPyDDAccount_LastFour)
        Me.tabPy.Controls.Add(Me.chkPyMessage)
        Me.tabPy.Controls.Add(Me.chkPyCoFEIN)
        Me.tabPy.Controls.Add(Me.chkPyMemo)
        Me.tabPy.Controls.Add(Me.chkPyDDAccount)
        Me.tabPy.Controls.Add(Me.chkPyCoDed)
        Me.tabPy.Controls.Add(Me.chkPyJob)
        Me.tabPy.Controls.Add(Me.chkPyDepartment)
        Me.tabPy.Controls.Add(Me.txtPyTitle)
        Me.tabPy.Controls.Add(Me.lblPyTitle)
        Me.tabPy.Controls.Add(Me.cboPyFormat)
        Me.tabPy.Controls.Add(Me.lblPyFormat)
        Me.tabPy.Controls.Add(Me.chkPySSAN_LastFour)
        Me.tabPy.Controls.Add(Me.chkPyZeroCheck)
        Me.tabPy.Controls.Add(Me.chkPyUseOrLose)
        Me.tabPy.Controls.Add(Me.chkPyEmNumber)
        Me.tabPy.Controls.Add(Me.chkPySSAN)
        Me.tabPy.Controls.Add(Me.chkPyLeave)
        Me.tabPy.Controls.Add(Me.chkPyEnding)
        Me.tabPy.Controls.Add(Me.chkPyBeginning)
        Me.tabPy.Location = New System.Drawing.Point(4, 22)
        Me.tabPy.Name = "tabPy"
        Me.tabPy.Size = New System.Drawing.Size(596, 312)
        Me.tabPy.TabIndex = 0
        Me.tabPy.Text = "Payroll Summaries"
        Me.tabPy.UseVisualStyleBackColor = true
        'chkPyMessage
        Me.chkPyMessage.AutoSize = true
        Me.chkPyMessage.Location = New System.Drawing.Point(344, 220)
        Me.chkPyMessage.Name = "chkPyMessage"
        Me.chkPyMessage.Size = New System.Drawing.Size(160, 17)
        Me.chkPyMessage.TabIndex = 19
        Me.chkPyMessage.Text = "Include the check message."
        'chkPyCoFEIN
        Me.chkPyCoFEIN.AutoSize = true
        Me.chkPyCoFEIN.Location = New System.Drawing.Point(18, 262)
        Me.chkPyCoFEIN.Name = "chkPyCoFEIN"
        Me.chkPyCoFEIN.Size = New System.Drawing.Size(155, 17)
        Me.chkPyCoFEIN.TabIndex = 12
        Me.chkPyCoFEIN.Text = "Include the company FEIN."
        'chkPyMemo
        Me.chkPyMemo.AutoSize = true
        Me.chkPyMemo.Location = New System.Drawing.Point(344, 197)
        Me.chkPyMemo.Name = "chkPyMemo"
        Me.chkPyMemo.Size = New System.Drawing.Size(146, 17)
        Me.chkPyMemo.TabIndex = 18
        Me.chkPyMemo.Text = "Include the check memo."
        'chkPyDDAccount
        Me.chkPyDDAccount.AutoSize = true
        Me.chkPyDDAccount.Location = New System.Drawing.Point(344, 159)
        Me.chkPyDDAccount.Name = "chkPyDDAccount"
        Me.chkPyDDAccount.Size = New System.Drawing.Size(225, 17)
        Me.chkPyDDAccount.TabIndex = 16
        Me.chkPyDDAccount.Text = "Include account number for direct deposit."
        'chkPyCoDed
        Me.chkPyCoDed.AutoSize = true
        Me.chkPyCoDed.Location = New System.Drawing.Point(344, 90)
        Me.chkPyCoDed.Name = "chkPyCoDed"
        Me.chkPyCoDed.Size = New System.Drawing.Size(188, 17)
        Me.chkPyCoDed.TabIndex = 13
        Me.chkPyCoDed.Text = "Include company paid deductions."
        'chkPyJob
        Me.chkPyJob.AutoSize = true
        Me.chkPyJob.Location = New System.Drawing.Point(344, 136)
        Me.chkPyJob.Name = "chkPyJob"
        Me.chkPyJob.Size = New System.Drawing.Size(142, 17)
        Me.chkPyJob.TabIndex = 15
        Me.chkPyJob.Text = "Include job costing data."
        'chkPyDepartment
        Me.chkPyDepartment.AutoSize = true
        Me.chkPyDepartment.Location = New System.Drawing.Point(344, 113)
        Me.chkPyDepartment.Name = "chkPyDepartment"
        Me.chkPyDepartment.Size = New System.Drawing.Size(138, 17)
        Me.chkPyDepartment.TabIndex = 14
        Me.chkPyDepartment.Text = "Include the department."
        'txtPyTitle
        Me.txtPyTitle.Location = New System.Drawing.Point(127, 27)
        Me.txtPyTitle.Name = "txtPyTitle"
        Me.txtPyTitle.Size = New System.Drawing.Size(172, 20)
        Me.txtPyTitle.TabIndex = 1
        'lblPyTitle
        Me.lblPyTitle.AutoSize = true
        Me.lblPyTitle.Location = New System.Drawing.Point(15, 27)
        Me.lblPyTitle.Name = "lblPyTitle"
        Me.lblPyTitle.Size = New System.Drawing.Size(89, 13)
        Me.lblPyTitle.TabIndex = 0
        Me.lblPyTitle.Text = "Title (with Name):"
        'cboPyFormat
        Me.cboPyFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPyFormat.Location = New System.Drawing.Point(127, 53)
        Me.cboPyFormat.MaxDropDownItems = 20
        Me.cboPyFormat.Name = "cboPyFormat"
        Me.cboPyFormat.Size = New System.Drawing.Size(172, 21)
        Me.cboPyFormat.TabIndex = 3
        'lblPyFormat
        Me.lblPyFormat.AutoSize = true
        Me.lblPyFormat.Location = New System.Drawing.Point(15, 56)
        Me.lblPyFormat.Name = "lblPyFormat"
        Me.lblPyFormat.Size = New System.Drawing.Size(106, 13)
        Me.lblPyFormat.TabIndex = 2
        Me.lblPyFormat.Text = "Payee Name Format:"
        'chkPySSAN_LastFour
        Me.chkPySSAN_LastFour.AutoSize = true
        Me.chkPySSAN_LastFour.Enabled = false
        Me.chkPySSAN_LastFour.Location = New System.Drawing.Point(36, 193)
        Me.chkPySSAN_LastFour.Name = "chkPySSAN_LastFour"
        Me.chkPySSAN_LastFour.Size = New System.Drawing.Size(171, 17)
        Me.chkPySSAN_LastFour.TabIndex = 9
        Me.chkPySSAN_LastFour.Text = "Include the last four digits only."
        'chkPyZeroCheck
        Me.chkPyZeroCheck.AutoSize = true
        Me.chkPyZeroCheck.Location = New System.Drawing.Point(18, 216)
        Me.chkPyZeroCheck.Name = "chkPyZeroCheck"
        Me.chkPyZeroCheck.Size = New System.Drawing.Size(315, 17)
        Me.chkPyZeroCheck.TabIndex = 10
        Me.chkPyZeroCheck.Text = "Include check in payment section even when amount is zero."
        'chkPyUseOrLose
        Me.chkPyUseOrLose.AutoSize = true
        Me.chkPyUseOrLose.Enabled = false
        Me.chkPyUseOrLose.Location = New System.Drawing.Point(36, 153)
        Me.chkPyUseOrLose.Name = "chkPyUseOrLose"
        Me.chkPyUseOrLose.Size = New System.Drawing.Size(282, 17)
        Me.chkPyUseOrLose.TabIndex = 7
        Me.chkPyUseOrLose.Text = "Include a Use-or-Lose column in the leave information."
        'chkPyEmNumber
        Me.chkPyEmNumber.AutoSize = true
        Me.chkPyEmNumber.Location = New System.Drawing.Point(18, 239)
        Me.chkPyEmNumber.Name = "chkPyEmNumber"
        Me.chkPyEmNumber.Size = New System.Drawing.Size(168, 17)
        Me.chkPyEmNumber.TabIndex = 11
        Me.chkPyEmNumber.Text = "Include the employee number."
        'chkPySSAN
        Me.chkPySSAN.AutoSize = true
        Me.chkPySSAN.Location = New System.Drawing.Point(18, 176)
        Me.chkPySSAN.Name = "chkPySSAN"
        Me.chkPySSAN.Size = New System.Drawing.Size(244, 17)
        Me.chkPySSAN.TabIndex = 8
        Me.chkPySSAN.Text = "Include the employee's social security number."
        'chkPyLeave
        Me.chkPyLeave.AutoSize = true
        Me.chkPyLeave.Location = New System.Drawing.Point(18, 136)
        Me.chkPyLeave.Name = "chkPyLeave"
        Me.chkPyLeave.Size = New System.Drawing.Size(147, 17)
        Me.chkPyLeave.TabIndex = 6
        Me.chkPyLeave.Text = "Include leave information."
        'chkPyEnding
        Me.chkPyEnding.AutoSize = true
        Me.chkPyEnding.Location = New System.Drawing.Point(18, 113)
        Me.chkPyEnding.Name = "chkPyEnding"
        Me.chkPyEnding.Size = New System.Drawing.Size(173, 17)
        Me.chkPyEnding.TabIndex = 5
        Me.chkPyEnding.Text = "Include the period ending date."
        'chkPyBeginning
        Me.chkPyBeginning.AutoSize = true
        Me.chkPyBeginning.Location = New System.Drawing.Point(18, 90)
        Me.chkPyBeginning.Name = "chkPyBeginning"
        Me.chkPyBeginning.Size = New System.Drawing.Size(187, 17)
        Me.chkPyBeginning.TabIndex = 4
        Me.chkPyBeginning.Text = "Include the period beginning date."
        'tabPa
        Me.tabPa.Controls.Add(Me.chkPaDDAccount_LastFour)
        Me.tabPa.Controls.Add(Me.chkPaMessage)
        Me.tabPa.Controls.Add(Me.chkPaCoFEIN)
        Me.tabPa.Controls.Add(Me.chkPaMemo)
        Me.tabPa.Controls.Add(Me.chkPaDDAccount)
        Me.tabPa.Controls.Add(Me.chkPaJob)
        Me.tabPa.Controls.Add(Me.chkPaDepartment)
        Me.tabPa.Controls.Add(Me.txtPaTitle)
        Me.tabPa.Controls.Add(Me.lblPaTitle)
        Me.tabPa.Controls.Add(Me.cboPaFormat)
        Me.tabPa.Controls.Add(Me.lblPaFormat)
        Me.tabPa.Controls.Add(Me.chkPaSSAN_LastFour)
        Me.tabPa.Controls.Add(Me.chkPaZeroCheck)
        Me.tabPa.Controls.Add(Me.chkPaSSAN)
        Me.tabPa.Controls.Add(Me.chkPaFEIN)
        Me.tabPa.Controls.Add(Me.chkPaEnding)
        Me.tabPa.Controls.Add(Me.chkPaBeginning)
        Me.tabPa.Location = New System.Drawing.Point(4, 22)
        Me.tabPa.Name = "tabPa"
        Me.tabPa.Size = New System.Drawing.Size(596, 312)
        Me.tabPa.TabIndex = 1
        Me.tabPa.Text = "Form 1099 Summaries"
        Me.tabPa.UseVisualStyleBackColor = true
        'chkPaMessage
        Me.chkPaMessage.AutoSize = true
        Me.chkPaMessage.Location = New System.Drawing.Point(344, 199)
        Me.chkPaMessage.Name = "chkPaMessage"
        Me.chkPaMessage.Size = New System.Drawing.Size(160, 17)
        Me.chkPaMessage.TabIndex = 16
        Me.chkPaMessage.Text = "Include the check message."
        'chkPaCoFEIN
        Me.chkPaCoFEIN.AutoSize = true
        Me.chkPaCoFEIN.Location = New System.Drawing.Point(18, 222)
        Me.chkPaCoFEIN.Name = "chkPaCoFEIN"
        Me.chkPaCoFEIN.Size = New System.Drawing.Size(155, 17)
        Me.chkPaCoFEIN.TabIndex = 10
        Me.chkPaCoFEIN.Text = "Include the company FEIN."
        'chkPaMemo
        Me.chkPaMemo.AutoSize = true
        Me.chkPaMemo.Location = New System.Drawing.Point(344, 176)
        Me.chkPaMemo.Name = "chkPaMemo"
        Me.chkPaMemo.Size = New System.Drawing.Size(146, 17)
        Me.chkPaMemo.TabIndex = 15
        Me.chkPaMemo.Text = "Include the check memo."
        'chkPaDDAccount
        Me.chkPaDDAccount.AutoSize = true
        Me.chkPaDDAccount.Location = New System.Drawing.Point(344, 136)
        Me.chkPaDDAccount.Name = "chkPaDDAccount"
        Me.chkPaDDAccount.Size = New System.Drawing.Size(225, 17)
        Me.chkPaDDAccount.TabIndex = 13
        Me.chkPaDDAccount.Text = "Include account number for direct deposit."
        'chkPaJob
        Me.chkPaJob.AutoSize = true
        Me.chkPaJob.Location = New System.Drawing.Point(344, 113)
        Me.chkPaJob.Name = "chkPaJob"
        Me.chkPaJob.Size = New System.Drawing.Size(142, 17)
        Me.chkPaJob.TabIndex = 12
        Me.chkPaJob.Text = "Include job costing data."
        'chkPaDepartment
        Me.chkPaDepartment.AutoSize = true
        Me.chkPaDepartment.Location = New System.Drawing.Point(344, 90)
        Me.chkPaDepartment.Name = "chkPaDepartment"
        Me.chkPaDepartment.Size = New System.Drawing.Size(138, 17)
        Me.chkPaDepartment.TabIndex = 11
        Me.chkPaDepartment.Text = "Include the department."
        'txtPaTitle
        Me.txtPaTitle.Location = New System.Drawing.Point(127, 27)
        Me.txtPaTitle.Name = "txtPaTitle"
        Me.txtPaTitle.Size = New System.Drawing.Size(172, 20)
        Me.txtPaTitle.TabIndex = 1
        'lblPaTitle
        Me.lblPaTitle.AutoSize = true
        Me.lblPaTitle.Location = New System.Drawing.Point(15, 27)
        Me.lblPaTitle.Name = "lblPaTitle"
        Me.lblPaTitle.Size = New System.Drawing.Size(89, 13)
        Me.lblPaTitle.TabIndex = 0
        Me.lblPaTitle.Text = "Title (with Name):"
        'cboPaFormat
        Me.cboPaFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPaFormat.Location = New System.Drawing.Point(127, 53)
        Me.cboPaFormat.MaxDropDownItems = 20
        Me.cboPaFormat.Name = "cboPaFormat"
        Me.cboPaFormat.Size = New System.Drawing.Size(172, 21)
        Me.cboPaFormat.TabIndex = 3
        'lblPaFormat
        Me.lblPaFormat.AutoSize = true
        Me.lblPaFormat.Location = New System.Drawing.Point(15, 56)
        Me.lblPaFormat.Name = "lblPaFormat"
        Me.lblPaFormat.Size = New System.Drawing.Size(106, 13)
        Me.lblPaFormat.TabIndex = 2
        Me.lblPaFormat.Text = "Payee Name Format:"
        'chkPaSSAN_LastFour
        Me.chkPaSSAN_LastFour.AutoSize = true
        Me.chkPaSSAN_LastFour.Enabled = false
        Me.chkPaSSAN_LastFour.Location = New System.Drawing.Point(36, 176)
        Me.chkPaSSAN_LastFour.Name = "chkPaSSAN_LastFour"
        Me.chkPaSSAN_LastFour.Size = New System.Drawing.Size(171, 17)
        Me.chkPaSSAN_LastFour.TabIndex = 8
        Me.chkPaSSAN_LastFour.Text = "Include the last four digits only."
        'chkPaZeroCheck
        Me.chkPaZeroCheck.AutoSize = true
        Me.chkPaZeroCheck.Location = New System.Drawing.Point(19, 199)
        Me.chkPaZeroCheck.Name = "chkPaZeroCheck"
        Me.chkPaZeroCheck.Size = New System.Drawing.Size(315, 17)
        Me.chkPaZeroCheck.TabIndex = 9
        Me.chkPaZeroCheck.Text = "Include check in payment section even when amount is zero."
        'chkPaSSAN
        Me.chkPaSSAN.AutoSize = true
        Me.chkPaSSAN.Location = New System.Drawing.Point(19, 159)
        Me.chkPaSSAN.Name = "chkPaSSAN"
        Me.chkPaSSAN.Size = New System.Drawing.Size(239, 17)
        Me.chkPaSSAN.TabIndex = 7
        Me.chkPaSSAN.Text = "Include the recipient's social security number."
        'chkPaFEIN
        Me.chkPaFEIN.AutoSize = true
        Me.chkPaFEIN.Location = New System.Drawing.Point(19, 136)
        Me.chkPaFEIN.Name = "chkPaFEIN"
        Me.chkPaFEIN.Size = New System.Drawing.Size(159, 17)
        Me.chkPaFEIN.TabIndex = 6
        Me.chkPaFEIN.Text = "Include the recipient's FEIN."
        'chkPaEnding
        Me.chkPaEnding.AutoSize = true
        Me.chkPaEnding.Location = New System.Drawing.Point(19, 113)
        Me.chkPaEnding.Name = "chkPaEnding"
        Me.chkPaEnding.Size = New System.Drawing.Size(173, 17)
        Me.chkPaEnding.TabIndex = 5
        Me.chkPaEnding.Text = "Include the period ending date."
        'chkPaBeginning
        Me.chkPaBeginning.AutoSize = true
        Me.chkPaBeginning.Location = New System.Drawing.Point(18, 90)
        Me.chkPaBeginning.Name = "chkPaBeginning"
        Me.chkPaBeginning.Size = New System.Drawing.Size(187, 17)
        Me.chkPaBeginning.TabIndex = 4
        Me.chkPaBeginning.Text = "Include the period beginning date."
        'tabPmt
        Me.tabPmt.Controls.Add(Me.txtDedTitle)
        Me.tabPmt.Controls.Add(Me.lblDedTitle)
        Me.tabPmt.Controls.Add(Me.txtTaxTitle)
        Me.tabPmt.Controls.Add(Me.lblTaxTitle)
        Me.tabPmt.Controls.Add(Me.chkPmtMessage)
        Me.tabPmt.Controls.Add(Me.chkPmtMemo)
        Me.tabPmt.Location = New System.Drawing.Point(4, 22)
        Me.tabPmt.Name = "tabPmt"
        Me.tabPmt.Size = New System.Drawing.Size(596, 312)
        Me.tabPmt.TabIndex = 2
        Me.tabPmt.Text = "Deposit/Payment Summaries"
        Me.tabPmt.UseVisualStyleBackColor = true
        'txtDedTitle
        Me.txtDedTitle.Location = New System.Drawing.Point(187, 51)
        Me.txtDedTitle.Name = "txtDedTitle"
        Me.txtDedTitle.Size = New System.Drawing.Size(172, 20)
        Me.txtDedTitle.TabIndex = 3
        'lblDedTitle
        Me.lblDedTitle.AutoSize = true
        Me.lblDedTitle.Location = New System.Drawing.Point(35, 54)
        Me.lblDedTitle.Name = "lblDedTitle"
        Me.lblDedTitle.Size = New System.Drawing.Size(146, 13)
        Me.lblDedTitle.TabIndex = 2
        Me.lblDedTitle.Text = "Title for Deduction Payments:"
        'txtTaxTitle
        Me.txtTaxTitle.Location = New System.Drawing.Point(187, 25)
        Me.txtTaxTitle.Name = "txtTaxTitle"
        Me.txtTaxTitle.Size = New System.Drawing.Size(172, 20)
        Me.txtTaxTitle.TabIndex = 1
        'lblTaxTitle
        Me.lblTaxTitle.AutoSize = true
        Me.lblTaxTitle.Location = New System.Drawing.Point(34, 28)
        Me.lblTaxTitle.Name = "lblTaxTitle"
        Me.lblTaxTitle.Size = New System.Drawing.Size(110, 13)
        Me.lblTaxTitle.TabIndex = 0
        Me.lblTaxTitle.Text = "Title for Tax Deposits:"
        'chkPmtMessage
        Me.chkPmtMessage.AutoSize = true
        Me.chkPmtMessage.Location = New System.Drawing.Point(37, 105)
        Me.chkPmtMessage.Name = "chkPmtMessage"
        Me.chkPmtMessage.Size = New System.Drawing.Size(160, 17)
        Me.chkPmtMessage.TabIndex = 5
        Me.chkPmtMessage.Text = "Include the check message."
        'chkPmtMemo
        Me.chkPmtMemo.AutoSize = true
        Me.chkPmtMemo.Location = New System.Drawing.Point(37, 82)
        Me.chkPmtMemo.Name = "chkPmtMemo"
        Me.chkPmtMemo.Size = New System.Drawing.Size(146, 17)
        Me.chkPmtMemo.TabIndex = 4
        Me.chkPmtMemo.Text = "Include the check memo."
        'lnk
        Me.lnk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnk.Location = New System.Drawing.Point(548, 456)
        Me.lnk.Name = "lnk"
        Me.lnk.Size = New System.Drawing.Size(80, 16)
        Me.lnk.TabIndex = 10
        Me.lnk.TabStop = true
        Me.lnk.Text = "Report Layout"
        Me.lnk.TextAlign = System.Drawing.ContentAlignment.TopLeft
        'chkPyWindow
        Me.chkPyWindow.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPyWindow.Location = New System.Drawing.Point(24, 75)
        Me.chkPyWindow.Name = "chkPyWindow"
        Me.chkPyWindow.Size = New System.Drawing.Size(268, 16)
        Me.chkPyWindow.TabIndex = 3
        Me.chkPyWindow.Text = "Format for a windowed envelope."
        'chkPyAssign
        Me.chkPyAssign.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPyAssign.Location = New System.Drawing.Point(24, 15)
        Me.chkPyAssign.Name = "chkPyAssign"
        Me.chkPyAssign.Size = New System.Drawing.Size(268, 16)
        Me.chkPyAssign.TabIndex = 0
        Me.chkPyAssign.Text = "Assign a check number when a summary is printed."
        'btnOK
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(532, 15)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 9
        Me.btnOK.Text = "OK"
        'btnCancel
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(532, 45)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "Cancel"
        'btnHelp
        Me.btnHelp.CausesValidation = false
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(532, 75)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 11
        Me.btnHelp.Text = "Help"
        'nupLeftRight
        Me.nupLeftRight.Enabled = false
        Me.nupLeftRight.Location = New System.Drawing.Point(262, 93)
        Me.nupLeftRight.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.nupLeftRight.Name = "nupLeftRight"
        Me.nupLeftRight.Size = New System.Drawing.Size(42, 20)
        Me.nupLeftRight.TabIndex = 7
        'nupUpDown
        Me.nupUpDown.Enabled = false
        Me.nupUpDown.Location = New System.Drawing.Point(130, 95)
        Me.nupUpDown.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.nupUpDown.Name = "nupUpDown"
        Me.nupUpDown.Size = New System.Drawing.Size(42, 20)
        Me.nupUpDown.TabIndex = 5
        'lblLeftRight
        Me.lblLeftRight.Enabled = false
        Me.lblLeftRight.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLeftRight.Location = New System.Drawing.Point(176, 97)
        Me.lblLeftRight.Name = "lblLeftRight"
        Me.lblLeftRight.Size = New System.Drawing.Size(112, 16)
        Me.lblLeftRight.TabIndex = 6
        Me.lblLeftRight.Text = "Left/Right Offset:"
        'lblUpDown
        Me.lblUpDown.Enabled = false
        Me.lblUpDown.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblUpDown.Location = New System.Drawing.Point(44, 97)
        Me.lblUpDown.Name = "lblUpDown"
        Me.lblUpDown.Size = New System.Drawing.Size(112, 16)
        Me.lblUpDown.TabIndex = 4
        Me.lblUpDown.Text = "Up/Down Offset:"
        'chkPyAssignEmail
        Me.chkPyAssignEmail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPyAssignEmail.Location = New System.Drawing.Point(24, 55)
        Me.chkPyAssignEmail.Name = "chkPyAssignEmail"
        Me.chkPyAssignEmail.Size = New System.Drawing.Size(268, 16)
        Me.chkPyAssignEmail.TabIndex = 2
        Me.chkPyAssignEmail.Text = "Assign a check number when a summary is emailed."
        'chkPyAssignPost
        Me.chkPyAssignPost.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPyAssignPost.Location = New System.Drawing.Point(24, 35)
        Me.chkPyAssignPost.Name = "chkPyAssignPost"
        Me.chkPyAssignPost.Size = New System.Drawing.Size(268, 16)
        Me.chkPyAssignPost.TabIndex = 1
        Me.chkPyAssignPost.Text = "Assign a check number when a summary is posted"
        'chkPyDDAccount_LastFour
        Me.chkPyDDAccount_LastFour.AutoSize = true
        Me.chkPyDDAccount_LastFour.Enabled = false
        Me.chkPyDDAccount_LastFour.Location = New System.Drawing.Point(362, 176)
        Me.chkPyDDAccount_LastFour.Name = "chkPyDDAccount_LastFour"
        Me.chkPyDDAccount_LastFour.Size = New System.Drawing.Size(171, 17)
        Me.chkPyDDAccount_LastFour.TabIndex = 17
        Me.chkPyDDAccount_LastFour.Text = "Include the last four digits only."
        Me.chkPyDDAccount_LastFour.UseVisualStyleBackColor = true
        'chkPaDDAccount_LastFour
        Me.chkPaDDAccount_LastFour.AutoSize = true
        Me.chkPaDDAccount_LastFour.Enabled = false
        Me.chkPaDDAccount_LastFour.Location = New System.Drawing.Point(361, 153)
        Me.chkPaDDAccount_LastFour.Name = "chkPaDDAccount_LastFour"
        Me.chkPaDDAccount_LastFour.Size = New System.Drawing.Size(171, 17)
        Me.chkPaDDAccount_LastFour.TabIndex = 14
        Me.chkPaDDAccount_LastFour.Text = "Include the last four digits only."
        Me.chkPaDDAccount_LastFour.UseVisualStyleBackColor = true
        'frmCkOptionsSummaries
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(645, 475)
        Me.Controls.Add(Me.chkPyAssignPost)
        Me.Controls.Add(Me.chkPyAssignEmail)
        Me.Controls.Add(Me.nupLeftRight)
        Me.Controls.Add(Me.nupUpDown)
        Me.Controls.Add(Me.lblLeftRight)
        Me.Controls.Add(Me.lblUpDown)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.tbs)
        Me.Controls.Add(Me.chkPyAssign)
        Me.Controls.Add(Me.chkPyWindow)
        Me.Controls.Add(Me.lnk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmCkOptionsSummaries"
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Plain-Paper Summary Options"
        Me.tbs.ResumeLayout(false)
        Me.tabPy.ResumeLayout(false)
        Me.tabPy.PerformLayout
        Me.tabPa.ResumeLayout(false)
        Me.tabPa.PerformLayout
        Me.tabPmt.ResumeLayout(false)
        Me.tabPmt.PerformLayout
        CType(Me.nupLeftRight,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.nupUpDown,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents tbs As System.Windows.Forms.TabControl
    Friend WithEvents tabPy As System.Windows.Forms.TabPage
    Friend WithEvents tabPa As System.Windows.Forms.TabPage
    Friend WithEvents chkPyAssign As System.Windows.Forms.CheckBox
    Friend WithEvents chkPyWindow As System.Windows.Forms.CheckBox
    Friend WithEvents chkPyBeginning As System.Windows.Forms.CheckBox
    Friend WithEvents chkPyEnding As System.Windows.Forms.CheckBox
    Friend WithEvents chkPyDepartment As System.Windows.Forms.CheckBox
    Friend WithEvents chkPyJob As System.Windows.Forms.CheckBox
    Friend WithEvents chkPyLeave As System.Windows.Forms.CheckBox
    Friend WithEvents chkPySSAN As System.Windows.Forms.CheckBox
    Friend WithEvents chkPyEmNumber As System.Windows.Forms.CheckBox
    Friend WithEvents chkPyCoDed As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents nupLeftRight As System.Windows.Forms.NumericUpDown
    Friend WithEvents nupUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblLeftRight As System.Windows.Forms.Label
    Friend WithEvents lblUpDown As System.Windows.Forms.Label
    Friend WithEvents lnk As System.Windows.Forms.LinkLabel
    Friend WithEvents chkPaFEIN As System.Windows.Forms.CheckBox
    Friend WithEvents chkPaEnding As System.Windows.Forms.CheckBox
    Friend WithEvents chkPaBeginning As System.Windows.Forms.CheckBox
    Friend WithEvents chkPaJob As System.Windows.Forms.CheckBox
    Friend WithEvents chkPaDepartment As System.Windows.Forms.CheckBox
    Friend WithEvents chkPaSSAN As System.Windows.Forms.CheckBox
    Friend WithEvents chkPyUseOrLose As System.Windows.Forms.CheckBox
    Friend WithEvents chkPyDDAccount As System.Windows.Forms.CheckBox
    Friend WithEvents chkPaDDAccount As System.Windows.Forms.CheckBox
    Friend WithEvents chkPyMemo As System.Windows.Forms.CheckBox
    Friend WithEvents chkPaMemo As System.Windows.Forms.CheckBox
    Friend WithEvents tabPmt As System.Windows.Forms.TabPage
    Friend WithEvents chkPmtMemo As System.Windows.Forms.CheckBox
    Friend WithEvents chkPyCoFEIN As System.Windows.Forms.CheckBox
    Friend WithEvents chkPaCoFEIN As System.Windows.Forms.CheckBox
    Friend WithEvents chkPyMessage As System.Windows.Forms.CheckBox
    Friend WithEvents chkPaMessage As System.Windows.Forms.CheckBox
    Friend WithEvents chkPmtMessage As System.Windows.Forms.CheckBox
    Friend WithEvents chkPyZeroCheck As System.Windows.Forms.CheckBox
    Friend WithEvents chkPaZeroCheck As System.Windows.Forms.CheckBox
    Friend WithEvents chkPyAssignPost As System.Windows.Forms.CheckBox
    Friend WithEvents chkPyAssignEmail As System.Windows.Forms.CheckBox
End Class
End Namespace
