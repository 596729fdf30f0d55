Namespace RenbeTix
Partial Class frmCkOptionsChecks
  Inherits System.Windows.Forms.Form

  ' =========================================================================================
  ' Procedure : Dispose (Overloads)
  ' DateTime  : 9/21/2005 07:46
  ' Purpose   : Dispose of the form when it is closed.
  ' -----------------------------------------------------------------------------------------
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
    Me.btnOK = New System.Windows.Forms.Button
    Me.btnCancel = New System.Windows.Forms.Button
    Me.btnHelp = New System.Windows.Forms.Button
    Me.tbs = New System.Windows.Forms.TabControl
    Me.tabPy = New System.Windows.Forms.TabPage
    Me.chkPySSAN_LastFour = New System.Windows.Forms.CheckBox
    Me.grpPyMemo = New System.Windows.Forms.GroupBox
    Me.txtPyMemo = New System.Windows.Forms.TextBox
    Me.rdoPyText = New System.Windows.Forms.RadioButton
    Me.rdoPyEmployee = New System.Windows.Forms.RadioButton
    Me.rdoPyBlank = New System.Windows.Forms.RadioButton
    Me.rdoPyDates = New System.Windows.Forms.RadioButton
    Me.grpPyMsg = New System.Windows.Forms.GroupBox
    Me.btnPyMsgBrowse = New System.Windows.Forms.Button
    Me.lblPyMsgFile = New System.Windows.Forms.Label
    Me.txtPyMsgFile = New System.Windows.Forms.TextBox
    Me.rdoPyMsgFile = New System.Windows.Forms.RadioButton
    Me.rdoPyMsgNotes = New System.Windows.Forms.RadioButton
    Me.rdoPyMsgText = New System.Windows.Forms.RadioButton
    Me.rdoPyMsgBlank = New System.Windows.Forms.RadioButton
    Me.btnPyMsg = New System.Windows.Forms.Button
    Me.cboPyFormat = New System.Windows.Forms.ComboBox
    Me.lblPyFormat = New System.Windows.Forms.Label
    Me.chkPyBeginning = New System.Windows.Forms.CheckBox
    Me.chkPySSAN = New System.Windows.Forms.CheckBox
    Me.chkPyLeave = New System.Windows.Forms.CheckBox
    Me.chkPyCoDed = New System.Windows.Forms.CheckBox
    Me.chkPyEnding = New System.Windows.Forms.CheckBox
    Me.chkPyUseOrLose = New System.Windows.Forms.CheckBox
    Me.tabPa = New System.Windows.Forms.TabPage
    Me.chkPaSSAN_LastFour = New System.Windows.Forms.CheckBox
    Me.chkPaSSAN = New System.Windows.Forms.CheckBox
    Me.grpPaMemo = New System.Windows.Forms.GroupBox
    Me.txtPaMemo = New System.Windows.Forms.TextBox
    Me.rdoPaBlank = New System.Windows.Forms.RadioButton
    Me.rdoPaDates = New System.Windows.Forms.RadioButton
    Me.rdoPaText = New System.Windows.Forms.RadioButton
    Me.rdoPaRecipient = New System.Windows.Forms.RadioButton
    Me.grpPaMsg = New System.Windows.Forms.GroupBox
    Me.btnPaMsgBrowse = New System.Windows.Forms.Button
    Me.lblPaMsgFile = New System.Windows.Forms.Label
    Me.txtPaMsgFile = New System.Windows.Forms.TextBox
    Me.rdoPaMsgFile = New System.Windows.Forms.RadioButton
    Me.rdoPaMsgNotes = New System.Windows.Forms.RadioButton
    Me.rdoPaMsgText = New System.Windows.Forms.RadioButton
    Me.rdoPaMsgBlank = New System.Windows.Forms.RadioButton
    Me.btnPaMsg = New System.Windows.Forms.Button
    Me.cboPaFormat = New System.Windows.Forms.ComboBox
    Me.lblPaFormat = New System.Windows.Forms.Label
    Me.chkPaFEIN = New System.Windows.Forms.CheckBox
    Me.chkPaBeginning = New System.Windows.Forms.CheckBox
    Me.chkPaEnding = New System.Windows.Forms.CheckBox
    Me.tabPr = New System.Windows.Forms.TabPage
    Me.grpBlank = New System.Windows.Forms.GroupBox
    Me.chkBlank_Signature = New System.Windows.Forms.CheckBox
    Me.btnBlank_Print = New System.Windows.Forms.Button
    Me.txtBlank_Count = New System.Windows.Forms.TextBox
    Me.lblBlank_Count = New System.Windows.Forms.Label
    Me.txtBlank_Number = New System.Windows.Forms.TextBox
    Me.lblBlank_Number = New System.Windows.Forms.Label
    Me.cboBlank_Style = New System.Windows.Forms.ComboBox
    Me.lblBlank_Style = New System.Windows.Forms.Label
    Me.cboBlank_CkAct = New System.Windows.Forms.ComboBox
    Me.lblBlank_CkAct = New System.Windows.Forms.Label
    Me.grpPrPause = New System.Windows.Forms.GroupBox
    Me.rdoPrSeparate = New System.Windows.Forms.RadioButton
    Me.rdoPrBatch = New System.Windows.Forms.RadioButton
    Me.lblPrDelay = New System.Windows.Forms.Label
    Me.nudPrInterval = New System.Windows.Forms.NumericUpDown
    Me.lblPrIntervalChecks = New System.Windows.Forms.Label
    Me.lblPrInterval = New System.Windows.Forms.Label
    Me.lblPrDelaySeconds = New System.Windows.Forms.Label
    Me.chkPrPause = New System.Windows.Forms.CheckBox
    Me.nudPrDelay = New System.Windows.Forms.NumericUpDown
    Me.chkPyNetYTD = New System.Windows.Forms.CheckBox
    Me.tbs.SuspendLayout()
    Me.tabPy.SuspendLayout()
    Me.grpPyMemo.SuspendLayout()
    Me.grpPyMsg.SuspendLayout()
    Me.tabPa.SuspendLayout()
    Me.grpPaMemo.SuspendLayout()
    Me.grpPaMsg.SuspendLayout()
    Me.tabPr.SuspendLayout()
    Me.grpBlank.SuspendLayout()
    Me.grpPrPause.SuspendLayout()
    CType(Me.nudPrInterval, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.nudPrDelay, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'btnOK
    '
    Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnOK.Location = New System.Drawing.Point(440, 16)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(96, 24)
    Me.btnOK.TabIndex = 1
    Me.btnOK.Text = "OK"
    '
    'btnCancel
    '
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnCancel.Location = New System.Drawing.Point(440, 48)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(96, 24)
    Me.btnCancel.TabIndex = 2
    Me.btnCancel.Text = "Cancel"
    '
    'btnHelp
    '
    Me.btnHelp.CausesValidation = False
    Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnHelp.Location = New System.Drawing.Point(440, 80)
    Me.btnHelp.Name = "btnHelp"
    Me.btnHelp.Size = New System.Drawing.Size(96, 24)
    Me.btnHelp.TabIndex = 3
    Me.btnHelp.Text = "Help"
    '
    'tbs
    '
    Me.tbs.Controls.Add(Me.tabPy)
    Me.tbs.Controls.Add(Me.tabPa)
    Me.tbs.Controls.Add(Me.tabPr)
    Me.tbs.Location = New System.Drawing.Point(16, 16)
    Me.tbs.Name = "tbs"
    Me.tbs.SelectedIndex = 0
    Me.tbs.Size = New System.Drawing.Size(400, 491)
    Me.tbs.TabIndex = 0
    '
    'tabPy
    '
    Me.tabPy.Controls.Add(Me.chkPyNetYTD)
    Me.tabPy.Controls.Add(Me.chkPySSAN_LastFour)
    Me.tabPy.Controls.Add(Me.grpPyMemo)
    Me.tabPy.Controls.Add(Me.grpPyMsg)
    Me.tabPy.Controls.Add(Me.cboPyFormat)
    Me.tabPy.Controls.Add(Me.lblPyFormat)
    Me.tabPy.Controls.Add(Me.chkPyBeginning)
    Me.tabPy.Controls.Add(Me.chkPySSAN)
    Me.tabPy.Controls.Add(Me.chkPyLeave)
    Me.tabPy.Controls.Add(Me.chkPyCoDed)
    Me.tabPy.Controls.Add(Me.chkPyEnding)
    Me.tabPy.Controls.Add(Me.chkPyUseOrLose)
    Me.tabPy.Location = New System.Drawing.Point(4, 22)
    Me.tabPy.Name = "tabPy"
    Me.tabPy.Size = New System.Drawing.Size(392, 465)
    Me.tabPy.TabIndex = 0
    Me.tabPy.Text = "Payroll Checks"
    Me.tabPy.UseVisualStyleBackColor = True
    '
    'chkPySSAN_LastFour
    '
    Me.chkPySSAN_LastFour.AutoSize = True
    Me.chkPySSAN_LastFour.Enabled = False
    Me.chkPySSAN_LastFour.Location = New System.Drawing.Point(44, 156)
    Me.chkPySSAN_LastFour.Name = "chkPySSAN_LastFour"
    Me.chkPySSAN_LastFour.Size = New System.Drawing.Size(171, 17)
    Me.chkPySSAN_LastFour.TabIndex = 8
    Me.chkPySSAN_LastFour.Text = "Include the last four digits only."
    '
    'grpPyMemo
    '
    Me.grpPyMemo.Controls.Add(Me.txtPyMemo)
    Me.grpPyMemo.Controls.Add(Me.rdoPyText)
    Me.grpPyMemo.Controls.Add(Me.rdoPyEmployee)
    Me.grpPyMemo.Controls.Add(Me.rdoPyBlank)
    Me.grpPyMemo.Controls.Add(Me.rdoPyDates)
    Me.grpPyMemo.Location = New System.Drawing.Point(24, 198)
    Me.grpPyMemo.Name = "grpPyMemo"
    Me.grpPyMemo.Size = New System.Drawing.Size(348, 112)
    Me.grpPyMemo.TabIndex = 10
    Me.grpPyMemo.TabStop = False
    Me.grpPyMemo.Text = "Check Memo Field"
    '
    'txtPyMemo
    '
    Me.txtPyMemo.Enabled = False
    Me.txtPyMemo.Location = New System.Drawing.Point(180, 40)
    Me.txtPyMemo.MaxLength = 20
    Me.txtPyMemo.Name = "txtPyMemo"
    Me.txtPyMemo.Size = New System.Drawing.Size(140, 20)
    Me.txtPyMemo.TabIndex = 2
    '
    'rdoPyText
    '
    Me.rdoPyText.AutoSize = True
    Me.rdoPyText.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.rdoPyText.Location = New System.Drawing.Point(16, 44)
    Me.rdoPyText.Name = "rdoPyText"
    Me.rdoPyText.Size = New System.Drawing.Size(157, 18)
    Me.rdoPyText.TabIndex = 1
    Me.rdoPyText.Text = "Print text in the memo field:"
    '
    'rdoPyEmployee
    '
    Me.rdoPyEmployee.AutoSize = True
    Me.rdoPyEmployee.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.rdoPyEmployee.Location = New System.Drawing.Point(16, 64)
    Me.rdoPyEmployee.Name = "rdoPyEmployee"
    Me.rdoPyEmployee.Size = New System.Drawing.Size(238, 18)
    Me.rdoPyEmployee.TabIndex = 3
    Me.rdoPyEmployee.Text = "Print text from the employee setup (Pay tab)."
    '
    'rdoPyBlank
    '
    Me.rdoPyBlank.AutoSize = True
    Me.rdoPyBlank.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.rdoPyBlank.Location = New System.Drawing.Point(16, 24)
    Me.rdoPyBlank.Name = "rdoPyBlank"
    Me.rdoPyBlank.Size = New System.Drawing.Size(164, 18)
    Me.rdoPyBlank.TabIndex = 0
    Me.rdoPyBlank.Text = "Leave the memo field blank."
    '
    'rdoPyDates
    '
    Me.rdoPyDates.AutoSize = True
    Me.rdoPyDates.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.rdoPyDates.Location = New System.Drawing.Point(16, 84)
    Me.rdoPyDates.Name = "rdoPyDates"
    Me.rdoPyDates.Size = New System.Drawing.Size(321, 18)
    Me.rdoPyDates.TabIndex = 4
    Me.rdoPyDates.Text = "Print the period beginning and ending dates in the memo field."
    '
    'grpPyMsg
    '
    Me.grpPyMsg.Controls.Add(Me.btnPyMsgBrowse)
    Me.grpPyMsg.Controls.Add(Me.lblPyMsgFile)
    Me.grpPyMsg.Controls.Add(Me.txtPyMsgFile)
    Me.grpPyMsg.Controls.Add(Me.rdoPyMsgFile)
    Me.grpPyMsg.Controls.Add(Me.rdoPyMsgNotes)
    Me.grpPyMsg.Controls.Add(Me.rdoPyMsgText)
    Me.grpPyMsg.Controls.Add(Me.rdoPyMsgBlank)
    Me.grpPyMsg.Controls.Add(Me.btnPyMsg)
    Me.grpPyMsg.Location = New System.Drawing.Point(24, 316)
    Me.grpPyMsg.Name = "grpPyMsg"
    Me.grpPyMsg.Size = New System.Drawing.Size(348, 136)
    Me.grpPyMsg.TabIndex = 11
    Me.grpPyMsg.TabStop = False
    Me.grpPyMsg.Text = "Check Stub Message Block"
    '
    'btnPyMsgBrowse
    '
    Me.btnPyMsgBrowse.Enabled = False
    Me.btnPyMsgBrowse.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnPyMsgBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnPyMsgBrowse.Location = New System.Drawing.Point(292, 100)
    Me.btnPyMsgBrowse.Name = "btnPyMsgBrowse"
    Me.btnPyMsgBrowse.Size = New System.Drawing.Size(23, 21)
    Me.btnPyMsgBrowse.TabIndex = 7
    Me.btnPyMsgBrowse.TabStop = False
    Me.btnPyMsgBrowse.Text = "..."
    '
    'lblPyMsgFile
    '
    Me.lblPyMsgFile.AutoSize = True
    Me.lblPyMsgFile.Enabled = False
    Me.lblPyMsgFile.Location = New System.Drawing.Point(32, 104)
    Me.lblPyMsgFile.Name = "lblPyMsgFile"
    Me.lblPyMsgFile.Size = New System.Drawing.Size(26, 13)
    Me.lblPyMsgFile.TabIndex = 5
    Me.lblPyMsgFile.Text = "File:"
    '
    'txtPyMsgFile
    '
    Me.txtPyMsgFile.Enabled = False
    Me.txtPyMsgFile.Location = New System.Drawing.Point(64, 100)
    Me.txtPyMsgFile.Name = "txtPyMsgFile"
    Me.txtPyMsgFile.Size = New System.Drawing.Size(224, 20)
    Me.txtPyMsgFile.TabIndex = 6
    '
    'rdoPyMsgFile
    '
    Me.rdoPyMsgFile.AutoSize = True
    Me.rdoPyMsgFile.Location = New System.Drawing.Point(16, 80)
    Me.rdoPyMsgFile.Name = "rdoPyMsgFile"
    Me.rdoPyMsgFile.Size = New System.Drawing.Size(234, 17)
    Me.rdoPyMsgFile.TabIndex = 4
    Me.rdoPyMsgFile.Text = "Include text from a file in the message block:"
    '
    'rdoPyMsgNotes
    '
    Me.rdoPyMsgNotes.AutoSize = True
    Me.rdoPyMsgNotes.Location = New System.Drawing.Point(16, 60)
    Me.rdoPyMsgNotes.Name = "rdoPyMsgNotes"
    Me.rdoPyMsgNotes.Size = New System.Drawing.Size(268, 17)
    Me.rdoPyMsgNotes.TabIndex = 3
    Me.rdoPyMsgNotes.Text = "Include the employee's notes in the message block."
    '
    'rdoPyMsgText
    '
    Me.rdoPyMsgText.AutoSize = True
    Me.rdoPyMsgText.Location = New System.Drawing.Point(16, 40)
    Me.rdoPyMsgText.Name = "rdoPyMsgText"
    Me.rdoPyMsgText.Size = New System.Drawing.Size(186, 17)
    Me.rdoPyMsgText.TabIndex = 1
    Me.rdoPyMsgText.Text = "Include text in the message block:"
    '
    'rdoPyMsgBlank
    '
    Me.rdoPyMsgBlank.AutoSize = True
    Me.rdoPyMsgBlank.Location = New System.Drawing.Point(16, 20)
    Me.rdoPyMsgBlank.Name = "rdoPyMsgBlank"
    Me.rdoPyMsgBlank.Size = New System.Drawing.Size(161, 17)
    Me.rdoPyMsgBlank.TabIndex = 0
    Me.rdoPyMsgBlank.Text = "Leave message block blank."
    '
    'btnPyMsg
    '
    Me.btnPyMsg.Enabled = False
    Me.btnPyMsg.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnPyMsg.Location = New System.Drawing.Point(220, 34)
    Me.btnPyMsg.Name = "btnPyMsg"
    Me.btnPyMsg.Size = New System.Drawing.Size(96, 24)
    Me.btnPyMsg.TabIndex = 2
    Me.btnPyMsg.Text = "Enter Text..."
    '
    'cboPyFormat
    '
    Me.cboPyFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboPyFormat.Location = New System.Drawing.Point(176, 12)
    Me.cboPyFormat.MaxDropDownItems = 20
    Me.cboPyFormat.Name = "cboPyFormat"
    Me.cboPyFormat.Size = New System.Drawing.Size(172, 21)
    Me.cboPyFormat.TabIndex = 1
    '
    'lblPyFormat
    '
    Me.lblPyFormat.AutoSize = True
    Me.lblPyFormat.Location = New System.Drawing.Point(24, 16)
    Me.lblPyFormat.Name = "lblPyFormat"
    Me.lblPyFormat.Size = New System.Drawing.Size(106, 13)
    Me.lblPyFormat.TabIndex = 0
    Me.lblPyFormat.Text = "Payee Name Format:"
    '
    'chkPyBeginning
    '
    Me.chkPyBeginning.AutoSize = True
    Me.chkPyBeginning.Location = New System.Drawing.Point(24, 44)
    Me.chkPyBeginning.Name = "chkPyBeginning"
    Me.chkPyBeginning.Size = New System.Drawing.Size(243, 17)
    Me.chkPyBeginning.TabIndex = 2
    Me.chkPyBeginning.Text = "Include the period beginning date on the stub."
    '
    'chkPySSAN
    '
    Me.chkPySSAN.AutoSize = True
    Me.chkPySSAN.Location = New System.Drawing.Point(24, 138)
    Me.chkPySSAN.Name = "chkPySSAN"
    Me.chkPySSAN.Size = New System.Drawing.Size(300, 17)
    Me.chkPySSAN.TabIndex = 7
    Me.chkPySSAN.Text = "Include the employee's social security number on the stub."
    '
    'chkPyLeave
    '
    Me.chkPyLeave.AutoSize = True
    Me.chkPyLeave.Location = New System.Drawing.Point(24, 104)
    Me.chkPyLeave.Name = "chkPyLeave"
    Me.chkPyLeave.Size = New System.Drawing.Size(203, 17)
    Me.chkPyLeave.TabIndex = 5
    Me.chkPyLeave.Text = "Include leave information on the stub."
    '
    'chkPyCoDed
    '
    Me.chkPyCoDed.AutoSize = True
    Me.chkPyCoDed.Location = New System.Drawing.Point(24, 176)
    Me.chkPyCoDed.Name = "chkPyCoDed"
    Me.chkPyCoDed.Size = New System.Drawing.Size(244, 17)
    Me.chkPyCoDed.TabIndex = 9
    Me.chkPyCoDed.Text = "Include company paid deductions on the stub."
    '
    'chkPyEnding
    '
    Me.chkPyEnding.AutoSize = True
    Me.chkPyEnding.Location = New System.Drawing.Point(24, 64)
    Me.chkPyEnding.Name = "chkPyEnding"
    Me.chkPyEnding.Size = New System.Drawing.Size(229, 17)
    Me.chkPyEnding.TabIndex = 3
    Me.chkPyEnding.Text = "Include the period ending date on the stub."
    '
    'chkPyUseOrLose
    '
    Me.chkPyUseOrLose.AutoSize = True
    Me.chkPyUseOrLose.Enabled = False
    Me.chkPyUseOrLose.Location = New System.Drawing.Point(44, 120)
    Me.chkPyUseOrLose.Name = "chkPyUseOrLose"
    Me.chkPyUseOrLose.Size = New System.Drawing.Size(282, 17)
    Me.chkPyUseOrLose.TabIndex = 6
    Me.chkPyUseOrLose.Text = "Include a Use-or-Lose column in the leave information."
    '
    'tabPa
    '
    Me.tabPa.Controls.Add(Me.chkPaSSAN_LastFour)
    Me.tabPa.Controls.Add(Me.chkPaSSAN)
    Me.tabPa.Controls.Add(Me.grpPaMemo)
    Me.tabPa.Controls.Add(Me.grpPaMsg)
    Me.tabPa.Controls.Add(Me.cboPaFormat)
    Me.tabPa.Controls.Add(Me.lblPaFormat)
    Me.tabPa.Controls.Add(Me.chkPaFEIN)
    Me.tabPa.Controls.Add(Me.chkPaBeginning)
    Me.tabPa.Controls.Add(Me.chkPaEnding)
    Me.tabPa.Location = New System.Drawing.Point(4, 22)
    Me.tabPa.Name = "tabPa"
    Me.tabPa.Size = New System.Drawing.Size(392, 448)
    Me.tabPa.TabIndex = 1
    Me.tabPa.Text = "Form 1099 Checks"
    Me.tabPa.UseVisualStyleBackColor = True
    '
    'chkPaSSAN_LastFour
    '
    Me.chkPaSSAN_LastFour.AutoSize = True
    Me.chkPaSSAN_LastFour.Enabled = False
    Me.chkPaSSAN_LastFour.Location = New System.Drawing.Point(40, 128)
    Me.chkPaSSAN_LastFour.Name = "chkPaSSAN_LastFour"
    Me.chkPaSSAN_LastFour.Size = New System.Drawing.Size(171, 17)
    Me.chkPaSSAN_LastFour.TabIndex = 6
    Me.chkPaSSAN_LastFour.Text = "Include the last four digits only."
    '
    'chkPaSSAN
    '
    Me.chkPaSSAN.AutoSize = True
    Me.chkPaSSAN.Location = New System.Drawing.Point(24, 111)
    Me.chkPaSSAN.Name = "chkPaSSAN"
    Me.chkPaSSAN.Size = New System.Drawing.Size(301, 17)
    Me.chkPaSSAN.TabIndex = 5
    Me.chkPaSSAN.Text = "Include the recipient's Social Security Number on the stub."
    '
    'grpPaMemo
    '
    Me.grpPaMemo.Controls.Add(Me.txtPaMemo)
    Me.grpPaMemo.Controls.Add(Me.rdoPaBlank)
    Me.grpPaMemo.Controls.Add(Me.rdoPaDates)
    Me.grpPaMemo.Controls.Add(Me.rdoPaText)
    Me.grpPaMemo.Controls.Add(Me.rdoPaRecipient)
    Me.grpPaMemo.Location = New System.Drawing.Point(24, 152)
    Me.grpPaMemo.Name = "grpPaMemo"
    Me.grpPaMemo.Size = New System.Drawing.Size(352, 112)
    Me.grpPaMemo.TabIndex = 7
    Me.grpPaMemo.TabStop = False
    Me.grpPaMemo.Text = "Check Memo Field"
    '
    'txtPaMemo
    '
    Me.txtPaMemo.Enabled = False
    Me.txtPaMemo.Location = New System.Drawing.Point(176, 40)
    Me.txtPaMemo.MaxLength = 20
    Me.txtPaMemo.Name = "txtPaMemo"
    Me.txtPaMemo.Size = New System.Drawing.Size(144, 20)
    Me.txtPaMemo.TabIndex = 2
    '
    'rdoPaBlank
    '
    Me.rdoPaBlank.AutoSize = True
    Me.rdoPaBlank.Location = New System.Drawing.Point(16, 24)
    Me.rdoPaBlank.Name = "rdoPaBlank"
    Me.rdoPaBlank.Size = New System.Drawing.Size(158, 17)
    Me.rdoPaBlank.TabIndex = 0
    Me.rdoPaBlank.Text = "Leave the memo field blank."
    '
    'rdoPaDates
    '
    Me.rdoPaDates.AutoSize = True
    Me.rdoPaDates.Location = New System.Drawing.Point(16, 84)
    Me.rdoPaDates.Name = "rdoPaDates"
    Me.rdoPaDates.Size = New System.Drawing.Size(315, 17)
    Me.rdoPaDates.TabIndex = 4
    Me.rdoPaDates.Text = "Print the period beginning and ending dates in the memo field."
    '
    'rdoPaText
    '
    Me.rdoPaText.AutoSize = True
    Me.rdoPaText.Location = New System.Drawing.Point(16, 44)
    Me.rdoPaText.Name = "rdoPaText"
    Me.rdoPaText.Size = New System.Drawing.Size(151, 17)
    Me.rdoPaText.TabIndex = 1
    Me.rdoPaText.Text = "Print text in the memo field:"
    '
    'rdoPaRecipient
    '
    Me.rdoPaRecipient.AutoSize = True
    Me.rdoPaRecipient.Location = New System.Drawing.Point(16, 64)
    Me.rdoPaRecipient.Name = "rdoPaRecipient"
    Me.rdoPaRecipient.Size = New System.Drawing.Size(249, 17)
    Me.rdoPaRecipient.TabIndex = 3
    Me.rdoPaRecipient.Text = "Print text from the recipient setup (Account tab)."
    '
    'grpPaMsg
    '
    Me.grpPaMsg.Controls.Add(Me.btnPaMsgBrowse)
    Me.grpPaMsg.Controls.Add(Me.lblPaMsgFile)
    Me.grpPaMsg.Controls.Add(Me.txtPaMsgFile)
    Me.grpPaMsg.Controls.Add(Me.rdoPaMsgFile)
    Me.grpPaMsg.Controls.Add(Me.rdoPaMsgNotes)
    Me.grpPaMsg.Controls.Add(Me.rdoPaMsgText)
    Me.grpPaMsg.Controls.Add(Me.rdoPaMsgBlank)
    Me.grpPaMsg.Controls.Add(Me.btnPaMsg)
    Me.grpPaMsg.Location = New System.Drawing.Point(24, 270)
    Me.grpPaMsg.Name = "grpPaMsg"
    Me.grpPaMsg.Size = New System.Drawing.Size(352, 140)
    Me.grpPaMsg.TabIndex = 8
    Me.grpPaMsg.TabStop = False
    Me.grpPaMsg.Text = "Check Stub Message Block"
    '
    'btnPaMsgBrowse
    '
    Me.btnPaMsgBrowse.Enabled = False
    Me.btnPaMsgBrowse.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnPaMsgBrowse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnPaMsgBrowse.Location = New System.Drawing.Point(296, 104)
    Me.btnPaMsgBrowse.Name = "btnPaMsgBrowse"
    Me.btnPaMsgBrowse.Size = New System.Drawing.Size(23, 21)
    Me.btnPaMsgBrowse.TabIndex = 7
    Me.btnPaMsgBrowse.TabStop = False
    Me.btnPaMsgBrowse.Text = "..."
    '
    'lblPaMsgFile
    '
    Me.lblPaMsgFile.AutoSize = True
    Me.lblPaMsgFile.Enabled = False
    Me.lblPaMsgFile.Location = New System.Drawing.Point(32, 108)
    Me.lblPaMsgFile.Name = "lblPaMsgFile"
    Me.lblPaMsgFile.Size = New System.Drawing.Size(26, 13)
    Me.lblPaMsgFile.TabIndex = 5
    Me.lblPaMsgFile.Text = "File:"
    '
    'txtPaMsgFile
    '
    Me.txtPaMsgFile.Enabled = False
    Me.txtPaMsgFile.Location = New System.Drawing.Point(64, 104)
    Me.txtPaMsgFile.Name = "txtPaMsgFile"
    Me.txtPaMsgFile.Size = New System.Drawing.Size(228, 20)
    Me.txtPaMsgFile.TabIndex = 6
    '
    'rdoPaMsgFile
    '
    Me.rdoPaMsgFile.AutoSize = True
    Me.rdoPaMsgFile.Location = New System.Drawing.Point(16, 84)
    Me.rdoPaMsgFile.Name = "rdoPaMsgFile"
    Me.rdoPaMsgFile.Size = New System.Drawing.Size(234, 17)
    Me.rdoPaMsgFile.TabIndex = 4
    Me.rdoPaMsgFile.Text = "Include text from a file in the message block:"
    '
    'rdoPaMsgNotes
    '
    Me.rdoPaMsgNotes.AutoSize = True
    Me.rdoPaMsgNotes.Location = New System.Drawing.Point(16, 64)
    Me.rdoPaMsgNotes.Name = "rdoPaMsgNotes"
    Me.rdoPaMsgNotes.Size = New System.Drawing.Size(268, 17)
    Me.rdoPaMsgNotes.TabIndex = 3
    Me.rdoPaMsgNotes.Text = "Include the employee's notes in the message block."
    '
    'rdoPaMsgText
    '
    Me.rdoPaMsgText.AutoSize = True
    Me.rdoPaMsgText.Location = New System.Drawing.Point(16, 44)
    Me.rdoPaMsgText.Name = "rdoPaMsgText"
    Me.rdoPaMsgText.Size = New System.Drawing.Size(186, 17)
    Me.rdoPaMsgText.TabIndex = 1
    Me.rdoPaMsgText.Text = "Include text in the message block:"
    '
    'rdoPaMsgBlank
    '
    Me.rdoPaMsgBlank.AutoSize = True
    Me.rdoPaMsgBlank.Location = New System.Drawing.Point(16, 24)
    Me.rdoPaMsgBlank.Name = "rdoPaMsgBlank"
    Me.rdoPaMsgBlank.Size = New System.Drawing.Size(161, 17)
    Me.rdoPaMsgBlank.TabIndex = 0
    Me.rdoPaMsgBlank.Text = "Leave message block blank."
    '
    'btnPaMsg
    '
    Me.btnPaMsg.Enabled = False
    Me.btnPaMsg.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnPaMsg.Location = New System.Drawing.Point(224, 38)
    Me.btnPaMsg.Name = "btnPaMsg"
    Me.btnPaMsg.Size = New System.Drawing.Size(96, 24)
    Me.btnPaMsg.TabIndex = 2
    Me.btnPaMsg.Text = "Enter Text..."
    '
    'cboPaFormat
    '
    Me.cboPaFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboPaFormat.Location = New System.Drawing.Point(168, 20)
    Me.cboPaFormat.MaxDropDownItems = 20
    Me.cboPaFormat.Name = "cboPaFormat"
    Me.cboPaFormat.Size = New System.Drawing.Size(176, 21)
    Me.cboPaFormat.TabIndex = 1
    '
    'lblPaFormat
    '
    Me.lblPaFormat.AutoSize = True
    Me.lblPaFormat.Location = New System.Drawing.Point(24, 24)
    Me.lblPaFormat.Name = "lblPaFormat"
    Me.lblPaFormat.Size = New System.Drawing.Size(106, 13)
    Me.lblPaFormat.TabIndex = 0
    Me.lblPaFormat.Text = "Payee Name Format:"
    '
    'chkPaFEIN
    '
    Me.chkPaFEIN.AutoSize = True
    Me.chkPaFEIN.Location = New System.Drawing.Point(24, 92)
    Me.chkPaFEIN.Name = "chkPaFEIN"
    Me.chkPaFEIN.Size = New System.Drawing.Size(215, 17)
    Me.chkPaFEIN.TabIndex = 4
    Me.chkPaFEIN.Text = "Include the recipient's FEIN on the stub."
    '
    'chkPaBeginning
    '
    Me.chkPaBeginning.AutoSize = True
    Me.chkPaBeginning.Location = New System.Drawing.Point(24, 52)
    Me.chkPaBeginning.Name = "chkPaBeginning"
    Me.chkPaBeginning.Size = New System.Drawing.Size(243, 17)
    Me.chkPaBeginning.TabIndex = 2
    Me.chkPaBeginning.Text = "Include the period beginning date on the stub."
    '
    'chkPaEnding
    '
    Me.chkPaEnding.AutoSize = True
    Me.chkPaEnding.Location = New System.Drawing.Point(24, 72)
    Me.chkPaEnding.Name = "chkPaEnding"
    Me.chkPaEnding.Size = New System.Drawing.Size(229, 17)
    Me.chkPaEnding.TabIndex = 3
    Me.chkPaEnding.Text = "Include the period ending date on the stub."
    '
    'tabPr
    '
    Me.tabPr.Controls.Add(Me.grpBlank)
    Me.tabPr.Controls.Add(Me.grpPrPause)
    Me.tabPr.Location = New System.Drawing.Point(4, 22)
    Me.tabPr.Name = "tabPr"
    Me.tabPr.Size = New System.Drawing.Size(392, 448)
    Me.tabPr.TabIndex = 2
    Me.tabPr.Text = "Printing"
    Me.tabPr.UseVisualStyleBackColor = True
    '
    'grpBlank
    '
    Me.grpBlank.Controls.Add(Me.chkBlank_Signature)
    Me.grpBlank.Controls.Add(Me.btnBlank_Print)
    Me.grpBlank.Controls.Add(Me.txtBlank_Count)
    Me.grpBlank.Controls.Add(Me.lblBlank_Count)
    Me.grpBlank.Controls.Add(Me.txtBlank_Number)
    Me.grpBlank.Controls.Add(Me.lblBlank_Number)
    Me.grpBlank.Controls.Add(Me.cboBlank_Style)
    Me.grpBlank.Controls.Add(Me.lblBlank_Style)
    Me.grpBlank.Controls.Add(Me.cboBlank_CkAct)
    Me.grpBlank.Controls.Add(Me.lblBlank_CkAct)
    Me.grpBlank.Location = New System.Drawing.Point(20, 179)
    Me.grpBlank.Name = "grpBlank"
    Me.grpBlank.Size = New System.Drawing.Size(352, 178)
    Me.grpBlank.TabIndex = 1
    Me.grpBlank.TabStop = False
    Me.grpBlank.Text = "Print Blank Checks"
    '
    'chkBlank_Signature
    '
    Me.chkBlank_Signature.AutoSize = True
    Me.chkBlank_Signature.Location = New System.Drawing.Point(19, 138)
    Me.chkBlank_Signature.Name = "chkBlank_Signature"
    Me.chkBlank_Signature.Size = New System.Drawing.Size(192, 17)
    Me.chkBlank_Signature.TabIndex = 8
    Me.chkBlank_Signature.Text = "Include signature on blank checks."
    '
    'btnBlank_Print
    '
    Me.btnBlank_Print.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnBlank_Print.Location = New System.Drawing.Point(232, 133)
    Me.btnBlank_Print.Name = "btnBlank_Print"
    Me.btnBlank_Print.Size = New System.Drawing.Size(96, 24)
    Me.btnBlank_Print.TabIndex = 9
    Me.btnBlank_Print.Text = "Print"
    '
    'txtBlank_Count
    '
    Me.txtBlank_Count.Location = New System.Drawing.Point(112, 112)
    Me.txtBlank_Count.Name = "txtBlank_Count"
    Me.txtBlank_Count.Size = New System.Drawing.Size(60, 20)
    Me.txtBlank_Count.TabIndex = 7
    '
    'lblBlank_Count
    '
    Me.lblBlank_Count.AutoSize = True
    Me.lblBlank_Count.Location = New System.Drawing.Point(16, 116)
    Me.lblBlank_Count.Name = "lblBlank_Count"
    Me.lblBlank_Count.Size = New System.Drawing.Size(83, 13)
    Me.lblBlank_Count.TabIndex = 6
    Me.lblBlank_Count.Text = "Number to Print:"
    '
    'txtBlank_Number
    '
    Me.txtBlank_Number.Location = New System.Drawing.Point(112, 84)
    Me.txtBlank_Number.Name = "txtBlank_Number"
    Me.txtBlank_Number.Size = New System.Drawing.Size(60, 20)
    Me.txtBlank_Number.TabIndex = 5
    '
    'lblBlank_Number
    '
    Me.lblBlank_Number.AutoSize = True
    Me.lblBlank_Number.Location = New System.Drawing.Point(16, 88)
    Me.lblBlank_Number.Name = "lblBlank_Number"
    Me.lblBlank_Number.Size = New System.Drawing.Size(83, 13)
    Me.lblBlank_Number.TabIndex = 4
    Me.lblBlank_Number.Text = "Next Check No:"
    '
    'cboBlank_Style
    '
    Me.cboBlank_Style.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboBlank_Style.Location = New System.Drawing.Point(112, 56)
    Me.cboBlank_Style.Name = "cboBlank_Style"
    Me.cboBlank_Style.Size = New System.Drawing.Size(216, 21)
    Me.cboBlank_Style.TabIndex = 3
    '
    'lblBlank_Style
    '
    Me.lblBlank_Style.AutoSize = True
    Me.lblBlank_Style.Location = New System.Drawing.Point(16, 60)
    Me.lblBlank_Style.Name = "lblBlank_Style"
    Me.lblBlank_Style.Size = New System.Drawing.Size(67, 13)
    Me.lblBlank_Style.TabIndex = 2
    Me.lblBlank_Style.Text = "Check Style:"
    '
    'cboBlank_CkAct
    '
    Me.cboBlank_CkAct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboBlank_CkAct.Location = New System.Drawing.Point(112, 28)
    Me.cboBlank_CkAct.Name = "cboBlank_CkAct"
    Me.cboBlank_CkAct.Size = New System.Drawing.Size(216, 21)
    Me.cboBlank_CkAct.TabIndex = 1
    '
    'lblBlank_CkAct
    '
    Me.lblBlank_CkAct.AutoSize = True
    Me.lblBlank_CkAct.Location = New System.Drawing.Point(16, 32)
    Me.lblBlank_CkAct.Name = "lblBlank_CkAct"
    Me.lblBlank_CkAct.Size = New System.Drawing.Size(98, 13)
    Me.lblBlank_CkAct.TabIndex = 0
    Me.lblBlank_CkAct.Text = "Checking Account:"
    '
    'grpPrPause
    '
    Me.grpPrPause.Controls.Add(Me.rdoPrSeparate)
    Me.grpPrPause.Controls.Add(Me.rdoPrBatch)
    Me.grpPrPause.Controls.Add(Me.lblPrDelay)
    Me.grpPrPause.Controls.Add(Me.nudPrInterval)
    Me.grpPrPause.Controls.Add(Me.lblPrIntervalChecks)
    Me.grpPrPause.Controls.Add(Me.lblPrInterval)
    Me.grpPrPause.Controls.Add(Me.lblPrDelaySeconds)
    Me.grpPrPause.Controls.Add(Me.chkPrPause)
    Me.grpPrPause.Controls.Add(Me.nudPrDelay)
    Me.grpPrPause.Location = New System.Drawing.Point(20, 20)
    Me.grpPrPause.Name = "grpPrPause"
    Me.grpPrPause.Size = New System.Drawing.Size(352, 153)
    Me.grpPrPause.TabIndex = 0
    Me.grpPrPause.TabStop = False
    Me.grpPrPause.Text = "Printer Delay Factor"
    '
    'rdoPrSeparate
    '
    Me.rdoPrSeparate.AutoSize = True
    Me.rdoPrSeparate.Location = New System.Drawing.Point(19, 43)
    Me.rdoPrSeparate.Name = "rdoPrSeparate"
    Me.rdoPrSeparate.Size = New System.Drawing.Size(207, 17)
    Me.rdoPrSeparate.TabIndex = 1
    Me.rdoPrSeparate.TabStop = True
    Me.rdoPrSeparate.Text = "Print each check as separate print job."
    Me.rdoPrSeparate.UseVisualStyleBackColor = True
    '
    'rdoPrBatch
    '
    Me.rdoPrBatch.AutoSize = True
    Me.rdoPrBatch.Location = New System.Drawing.Point(19, 20)
    Me.rdoPrBatch.Name = "rdoPrBatch"
    Me.rdoPrBatch.Size = New System.Drawing.Size(190, 17)
    Me.rdoPrBatch.TabIndex = 0
    Me.rdoPrBatch.TabStop = True
    Me.rdoPrBatch.Text = "Print all checks in a single print job."
    Me.rdoPrBatch.UseVisualStyleBackColor = True
    '
    'lblPrDelay
    '
    Me.lblPrDelay.AutoSize = True
    Me.lblPrDelay.Enabled = False
    Me.lblPrDelay.Location = New System.Drawing.Point(54, 86)
    Me.lblPrDelay.Name = "lblPrDelay"
    Me.lblPrDelay.Size = New System.Drawing.Size(37, 13)
    Me.lblPrDelay.TabIndex = 3
    Me.lblPrDelay.Text = "Delay:"
    '
    'nudPrInterval
    '
    Me.nudPrInterval.Enabled = False
    Me.nudPrInterval.Location = New System.Drawing.Point(98, 111)
    Me.nudPrInterval.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
    Me.nudPrInterval.Name = "nudPrInterval"
    Me.nudPrInterval.Size = New System.Drawing.Size(56, 20)
    Me.nudPrInterval.TabIndex = 7
    '
    'lblPrIntervalChecks
    '
    Me.lblPrIntervalChecks.AutoSize = True
    Me.lblPrIntervalChecks.Enabled = False
    Me.lblPrIntervalChecks.Location = New System.Drawing.Point(158, 112)
    Me.lblPrIntervalChecks.Name = "lblPrIntervalChecks"
    Me.lblPrIntervalChecks.Size = New System.Drawing.Size(48, 13)
    Me.lblPrIntervalChecks.TabIndex = 8
    Me.lblPrIntervalChecks.Text = "(checks)"
    '
    'lblPrInterval
    '
    Me.lblPrInterval.AutoSize = True
    Me.lblPrInterval.Enabled = False
    Me.lblPrInterval.Location = New System.Drawing.Point(54, 112)
    Me.lblPrInterval.Name = "lblPrInterval"
    Me.lblPrInterval.Size = New System.Drawing.Size(37, 13)
    Me.lblPrInterval.TabIndex = 6
    Me.lblPrInterval.Text = "Every:"
    '
    'lblPrDelaySeconds
    '
    Me.lblPrDelaySeconds.AutoSize = True
    Me.lblPrDelaySeconds.Enabled = False
    Me.lblPrDelaySeconds.Location = New System.Drawing.Point(158, 86)
    Me.lblPrDelaySeconds.Name = "lblPrDelaySeconds"
    Me.lblPrDelaySeconds.Size = New System.Drawing.Size(53, 13)
    Me.lblPrDelaySeconds.TabIndex = 5
    Me.lblPrDelaySeconds.Text = "(seconds)"
    '
    'chkPrPause
    '
    Me.chkPrPause.AutoSize = True
    Me.chkPrPause.Location = New System.Drawing.Point(39, 62)
    Me.chkPrPause.Name = "chkPrPause"
    Me.chkPrPause.Size = New System.Drawing.Size(201, 17)
    Me.chkPrPause.TabIndex = 2
    Me.chkPrPause.Text = "Pause when printing multiple checks."
    '
    'nudPrDelay
    '
    Me.nudPrDelay.Enabled = False
    Me.nudPrDelay.Location = New System.Drawing.Point(98, 85)
    Me.nudPrDelay.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
    Me.nudPrDelay.Name = "nudPrDelay"
    Me.nudPrDelay.Size = New System.Drawing.Size(56, 20)
    Me.nudPrDelay.TabIndex = 4
    '
    'chkPyNetYTD
    '
    Me.chkPyNetYTD.AutoSize = True
    Me.chkPyNetYTD.Location = New System.Drawing.Point(24, 84)
    Me.chkPyNetYTD.Name = "chkPyNetYTD"
    Me.chkPyNetYTD.Size = New System.Drawing.Size(235, 17)
    Me.chkPyNetYTD.TabIndex = 4
    Me.chkPyNetYTD.Text = "Include the year-to-date net pay on the stub."
    '
    'frmCkOptionsChecks
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.CancelButton = Me.btnCancel
    Me.ClientSize = New System.Drawing.Size(554, 519)
    Me.Controls.Add(Me.tbs)
    Me.Controls.Add(Me.btnHelp)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.btnOK)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.Name = "frmCkOptionsChecks"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = " Check Options"
    Me.tbs.ResumeLayout(False)
    Me.tabPy.ResumeLayout(False)
    Me.tabPy.PerformLayout()
    Me.grpPyMemo.ResumeLayout(False)
    Me.grpPyMemo.PerformLayout()
    Me.grpPyMsg.ResumeLayout(False)
    Me.grpPyMsg.PerformLayout()
    Me.tabPa.ResumeLayout(False)
    Me.tabPa.PerformLayout()
    Me.grpPaMemo.ResumeLayout(False)
    Me.grpPaMemo.PerformLayout()
    Me.grpPaMsg.ResumeLayout(False)
    Me.grpPaMsg.PerformLayout()
    Me.tabPr.ResumeLayout(False)
    Me.grpBlank.ResumeLayout(False)
    Me.grpBlank.PerformLayout()
    Me.grpPrPause.ResumeLayout(False)
    Me.grpPrPause.PerformLayout()
    CType(Me.nudPrInterval, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.nudPrDelay, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents btnOK As System.Windows.Forms.Button
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents btnHelp As System.Windows.Forms.Button
  Friend WithEvents tbs As System.Windows.Forms.TabControl
  Friend WithEvents tabPy As System.Windows.Forms.TabPage
  Friend WithEvents tabPa As System.Windows.Forms.TabPage
  Friend WithEvents rdoPyEmployee As System.Windows.Forms.RadioButton
  Friend WithEvents rdoPyDates As System.Windows.Forms.RadioButton
  Friend WithEvents txtPyMemo As System.Windows.Forms.TextBox
  Friend WithEvents rdoPyText As System.Windows.Forms.RadioButton
  Friend WithEvents rdoPyBlank As System.Windows.Forms.RadioButton
  Friend WithEvents chkPyBeginning As System.Windows.Forms.CheckBox
  Friend WithEvents chkPySSAN As System.Windows.Forms.CheckBox
  Friend WithEvents chkPyLeave As System.Windows.Forms.CheckBox
  Friend WithEvents chkPyCoDed As System.Windows.Forms.CheckBox
  Friend WithEvents chkPyEnding As System.Windows.Forms.CheckBox
  Friend WithEvents rdoPaRecipient As System.Windows.Forms.RadioButton
  Friend WithEvents rdoPaDates As System.Windows.Forms.RadioButton
  Friend WithEvents txtPaMemo As System.Windows.Forms.TextBox
  Friend WithEvents rdoPaText As System.Windows.Forms.RadioButton
  Friend WithEvents rdoPaBlank As System.Windows.Forms.RadioButton
  Friend WithEvents chkPaFEIN As System.Windows.Forms.CheckBox
  Friend WithEvents chkPaBeginning As System.Windows.Forms.CheckBox
  Friend WithEvents chkPaEnding As System.Windows.Forms.CheckBox
  Friend WithEvents lblPyFormat As System.Windows.Forms.Label
  Friend WithEvents cboPyFormat As System.Windows.Forms.ComboBox
  Friend WithEvents cboPaFormat As System.Windows.Forms.ComboBox
  Friend WithEvents lblPaFormat As System.Windows.Forms.Label
  Friend WithEvents rdoPyMsgBlank As System.Windows.Forms.RadioButton
  Friend WithEvents rdoPyMsgText As System.Windows.Forms.RadioButton
  Friend WithEvents rdoPyMsgNotes As System.Windows.Forms.RadioButton
  Friend WithEvents txtPyMsgFile As System.Windows.Forms.TextBox
  Friend WithEvents lblPyMsgFile As System.Windows.Forms.Label
  Friend WithEvents btnPyMsgBrowse As System.Windows.Forms.Button
  Friend WithEvents rdoPyMsgFile As System.Windows.Forms.RadioButton
  Friend WithEvents grpPyMsg As System.Windows.Forms.GroupBox
  Friend WithEvents btnPyMsg As System.Windows.Forms.Button
  Friend WithEvents grpPaMsg As System.Windows.Forms.GroupBox
  Friend WithEvents btnPaMsgBrowse As System.Windows.Forms.Button
  Friend WithEvents lblPaMsgFile As System.Windows.Forms.Label
  Friend WithEvents txtPaMsgFile As System.Windows.Forms.TextBox
  Friend WithEvents rdoPaMsgFile As System.Windows.Forms.RadioButton
  Friend WithEvents rdoPaMsgNotes As System.Windows.Forms.RadioButton
  Friend WithEvents rdoPaMsgText As System.Windows.Forms.RadioButton
  Friend WithEvents rdoPaMsgBlank As System.Windows.Forms.RadioButton
  Friend WithEvents btnPaMsg As System.Windows.Forms.Button
  Friend WithEvents grpPyMemo As System.Windows.Forms.GroupBox
  Friend WithEvents grpPaMemo As System.Windows.Forms.GroupBox
  Friend WithEvents chkPyUseOrLose As System.Windows.Forms.CheckBox
  Friend WithEvents tabPr As System.Windows.Forms.TabPage
  Friend WithEvents chkPrPause As System.Windows.Forms.CheckBox
  Friend WithEvents lblPrDelay As System.Windows.Forms.Label
  Friend WithEvents lblPrDelaySeconds As System.Windows.Forms.Label
  Friend WithEvents nudPrDelay As System.Windows.Forms.NumericUpDown
  Friend WithEvents nudPrInterval As System.Windows.Forms.NumericUpDown
  Friend WithEvents lblPrIntervalChecks As System.Windows.Forms.Label
  Friend WithEvents lblPrInterval As System.Windows.Forms.Label
  Friend WithEvents grpPrPause As System.Windows.Forms.GroupBox
  Friend WithEvents grpBlank As System.Windows.Forms.GroupBox
  Friend WithEvents lblBlank_CkAct As System.Windows.Forms.Label
  Friend WithEvents cboBlank_CkAct As System.Windows.Forms.ComboBox
  Friend WithEvents lblBlank_Style As System.Windows.Forms.Label
  Friend WithEvents cboBlank_Style As System.Windows.Forms.ComboBox
  Friend WithEvents lblBlank_Number As System.Windows.Forms.Label
  Friend WithEvents txtBlank_Number As System.Windows.Forms.TextBox
  Friend WithEvents txtBlank_Count As System.Windows.Forms.TextBox
  Friend WithEvents lblBlank_Count As System.Windows.Forms.Label
  Friend WithEvents btnBlank_Print As System.Windows.Forms.Button
  Friend WithEvents rdoPrSeparate As System.Windows.Forms.RadioButton
  Friend WithEvents rdoPrBatch As System.Windows.Forms.RadioButton
  Friend WithEvents chkBlank_Signature As System.Windows.Forms.CheckBox
  Friend WithEvents chkPaSSAN As System.Windows.Forms.CheckBox
  Friend WithEvents chkPySSAN_LastFour As System.Windows.Forms.CheckBox
  Friend WithEvents chkPaSSAN_LastFour As System.Windows.Forms.CheckBox
  Friend WithEvents chkPyNetYTD As System.Windows.Forms.CheckBox
End Class
End Namespace
