Imports RenbeTix.Support
Namespace RenbeTix
Partial Public Class frmExSetup
  Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnPy = New System.Windows.Forms.Button
        Me.btnDpoTax = New System.Windows.Forms.Button
        Me.btnDpoDed = New System.Windows.Forms.Button
        Me.btnPa = New System.Windows.Forms.Button
        Me.chkPy = New System.Windows.Forms.CheckBox
        Me.chkDpoTax = New System.Windows.Forms.CheckBox
        Me.chkDpoDed = New System.Windows.Forms.CheckBox
        Me.chkPa = New System.Windows.Forms.CheckBox
        Me.grpQuicken = New System.Windows.Forms.GroupBox
        Me.cboQuicken_DateFormat = New System.Windows.Forms.ComboBox
        Me.lblQuicken_DateFormat = New System.Windows.Forms.Label
        Me.cboQuicken_NameFormat = New System.Windows.Forms.ComboBox
        Me.lblQuicken_NameFormat = New System.Windows.Forms.Label
        Me.cboQuicken_Data = New System.Windows.Forms.ComboBox
        Me.lblQuicken_Data = New System.Windows.Forms.Label
        Me.grpMoney = New System.Windows.Forms.GroupBox
        Me.cboMoney_DateFormat = New System.Windows.Forms.ComboBox
        Me.lblMoney_DateFormat = New System.Windows.Forms.Label
        Me.cboMoney_NameFormat = New System.Windows.Forms.ComboBox
        Me.lblMoney_NameFormat = New System.Windows.Forms.Label
        Me.cboMoney_Data = New System.Windows.Forms.ComboBox
        Me.lblMoney_Data = New System.Windows.Forms.Label
        Me.grpQuickBooks = New System.Windows.Forms.GroupBox
        Me.cboQuickBooks_NameFormat = New System.Windows.Forms.ComboBox
        Me.lblQuickBooks_NameFormat = New System.Windows.Forms.Label
        Me.chkQuickBooks_Reversing = New System.Windows.Forms.CheckBox
        Me.btnPrint = New System.Windows.Forms.Button
        Me.grpCharter = New System.Windows.Forms.GroupBox
        Me.cboCharter = New System.Windows.Forms.ComboBox
        Me.lblCharter = New System.Windows.Forms.Label
        Me.grpCompUFloor = New System.Windows.Forms.GroupBox
        Me.txtCompUFloor_StoreNumber = New System.Windows.Forms.TextBox
        Me.lblCompUFloor_StoreNumber = New System.Windows.Forms.Label
        Me.txtCompUFloor_CompanyNumber = New System.Windows.Forms.TextBox
        Me.lblCompUFloor_CompanyNumber = New System.Windows.Forms.Label
        Me.grpP21_Acclaim = New System.Windows.Forms.GroupBox
        Me.rdoP21_Acclaim_Positive = New System.Windows.Forms.RadioButton
        Me.rdoP21_Acclaim_Negative = New System.Windows.Forms.RadioButton
        Me.txtP21_Acclaim = New System.Windows.Forms.TextBox
        Me.lblP21_Acclaim = New System.Windows.Forms.Label
        Me.chkP21_Acclaim = New System.Windows.Forms.CheckBox
        Me.grpCustom = New System.Windows.Forms.GroupBox
        Me.chkCustom_Net = New System.Windows.Forms.CheckBox
        Me.chkCustom_Reversing = New System.Windows.Forms.CheckBox
        Me.chkCustom_Number = New System.Windows.Forms.CheckBox
        Me.chkCustom_SSAN = New System.Windows.Forms.CheckBox
        Me.rdoCustom_Append = New System.Windows.Forms.RadioButton
        Me.rdoCustom_Overwrite = New System.Windows.Forms.RadioButton
        Me.chkCustom_Name = New System.Windows.Forms.CheckBox
        Me.cboCustom_Date = New System.Windows.Forms.ComboBox
        Me.lblCustom_Date = New System.Windows.Forms.Label
        Me.cboCustom_Name = New System.Windows.Forms.ComboBox
        Me.lblCustom_Name = New System.Windows.Forms.Label
        Me.grpCaltaNorSolutions = New System.Windows.Forms.GroupBox
        Me.txtCaltaNor_NoJob = New System.Windows.Forms.TextBox
        Me.lblCaltaNor_NoJob = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.rdoCaltaNor_Number = New System.Windows.Forms.RadioButton
        Me.rdoCaltaNor_Name = New System.Windows.Forms.RadioButton
        Me.cboCaltaNor_Name = New System.Windows.Forms.ComboBox
        Me.lblCaltaNor_Name = New System.Windows.Forms.Label
        Me.cboCaltaNor_Allocate = New System.Windows.Forms.ComboBox
        Me.lblCaltaNor_Allocate = New System.Windows.Forms.Label
        Me.chkCaltaNor_Reversing = New System.Windows.Forms.CheckBox
        Me.rdoCaltaNor_Append = New System.Windows.Forms.RadioButton
        Me.rdoCaltaNor_Overwrite = New System.Windows.Forms.RadioButton
        Me.grpUniversal = New System.Windows.Forms.GroupBox
        Me.btnUnivRemove = New System.Windows.Forms.Button
        Me.btnUnivAdd = New System.Windows.Forms.Button
        Me.rptUnivDown = New RenbeTix.Controls.RepeatButton
        Me.rptUnivUp = New RenbeTix.Controls.RepeatButton
        Me.lblUnivBreakout = New System.Windows.Forms.Label
        Me.lblUnivAvailable = New System.Windows.Forms.Label
        Me.lstUnivAvailable = New System.Windows.Forms.ListBox
        Me.lstUnivBreakout = New System.Windows.Forms.ListBox
        Me.chkExpand_IncludeHeader = New System.Windows.Forms.CheckBox
        Me.chkExpand_Reversing = New System.Windows.Forms.CheckBox
        Me.rdoExpand_Append = New System.Windows.Forms.RadioButton
        Me.rdoExpand_Overwrite = New System.Windows.Forms.RadioButton
        Me.btnExpand_FileMarker = New System.Windows.Forms.Button
        Me.tab = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.TabPage8 = New System.Windows.Forms.TabPage
        Me.TabPage9 = New System.Windows.Forms.TabPage
        Me.TabPage10 = New System.Windows.Forms.TabPage
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.grpGeneralLedger_Dept = New System.Windows.Forms.GroupBox
        Me.btnGLRemove = New System.Windows.Forms.Button
        Me.btnGLAdd = New System.Windows.Forms.Button
        Me.rptGLDown = New RenbeTix.Controls.RepeatButton
        Me.rptGLUp = New RenbeTix.Controls.RepeatButton
        Me.lblGLBreakout = New System.Windows.Forms.Label
        Me.lblGLAvailable = New System.Windows.Forms.Label
        Me.lstGLAvailable = New System.Windows.Forms.ListBox
        Me.lstGLBreakout = New System.Windows.Forms.ListBox
        Me.grpQuicken.SuspendLayout()
        Me.grpMoney.SuspendLayout()
        Me.grpQuickBooks.SuspendLayout()
        Me.grpCharter.SuspendLayout()
        Me.grpCompUFloor.SuspendLayout()
        Me.grpP21_Acclaim.SuspendLayout()
        Me.grpCustom.SuspendLayout()
        Me.grpCaltaNorSolutions.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.grpUniversal.SuspendLayout()
        Me.tab.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.grpGeneralLedger_Dept.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(320, 425)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(92, 24)
        Me.btnHelp.TabIndex = 18
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(224, 425)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(92, 24)
        Me.btnCancel.TabIndex = 17
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(30, 425)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(92, 24)
        Me.btnOK.TabIndex = 15
        Me.btnOK.Text = "OK"
        '
        'btnPy
        '
        Me.btnPy.Enabled = False
        Me.btnPy.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPy.Location = New System.Drawing.Point(292, 16)
        Me.btnPy.Name = "btnPy"
        Me.btnPy.Size = New System.Drawing.Size(120, 24)
        Me.btnPy.TabIndex = 1
        '
        'btnDpoTax
        '
        Me.btnDpoTax.Enabled = False
        Me.btnDpoTax.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDpoTax.Location = New System.Drawing.Point(292, 48)
        Me.btnDpoTax.Name = "btnDpoTax"
        Me.btnDpoTax.Size = New System.Drawing.Size(120, 24)
        Me.btnDpoTax.TabIndex = 3
        '
        'btnDpoDed
        '
        Me.btnDpoDed.Enabled = False
        Me.btnDpoDed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDpoDed.Location = New System.Drawing.Point(292, 80)
        Me.btnDpoDed.Name = "btnDpoDed"
        Me.btnDpoDed.Size = New System.Drawing.Size(120, 24)
        Me.btnDpoDed.TabIndex = 5
        '
        'btnPa
        '
        Me.btnPa.Enabled = False
        Me.btnPa.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPa.Location = New System.Drawing.Point(292, 112)
        Me.btnPa.Name = "btnPa"
        Me.btnPa.Size = New System.Drawing.Size(120, 24)
        Me.btnPa.TabIndex = 7
        '
        'chkPy
        '
        Me.chkPy.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPy.Location = New System.Drawing.Point(28, 20)
        Me.chkPy.Name = "chkPy"
        Me.chkPy.Size = New System.Drawing.Size(252, 16)
        Me.chkPy.TabIndex = 0
        Me.chkPy.Text = "Include payroll data in the export."
        '
        'chkDpoTax
        '
        Me.chkDpoTax.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDpoTax.Location = New System.Drawing.Point(28, 52)
        Me.chkDpoTax.Name = "chkDpoTax"
        Me.chkDpoTax.Size = New System.Drawing.Size(252, 16)
        Me.chkDpoTax.TabIndex = 2
        Me.chkDpoTax.Text = "Include tax deposit data in the export."
        '
        'chkDpoDed
        '
        Me.chkDpoDed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDpoDed.Location = New System.Drawing.Point(28, 84)
        Me.chkDpoDed.Name = "chkDpoDed"
        Me.chkDpoDed.Size = New System.Drawing.Size(252, 16)
        Me.chkDpoDed.TabIndex = 4
        Me.chkDpoDed.Text = "Include deduction payment data in the export."
        '
        'chkPa
        '
        Me.chkPa.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPa.Location = New System.Drawing.Point(28, 116)
        Me.chkPa.Name = "chkPa"
        Me.chkPa.Size = New System.Drawing.Size(252, 16)
        Me.chkPa.TabIndex = 6
        Me.chkPa.Text = "Include Form 1099 data in the export."
        '
        'grpQuicken
        '
        Me.grpQuicken.Controls.Add(Me.cboQuicken_DateFormat)
        Me.grpQuicken.Controls.Add(Me.lblQuicken_DateFormat)
        Me.grpQuicken.Controls.Add(Me.cboQuicken_NameFormat)
        Me.grpQuicken.Controls.Add(Me.lblQuicken_NameFormat)
        Me.grpQuicken.Controls.Add(Me.cboQuicken_Data)
        Me.grpQuicken.Controls.Add(Me.lblQuicken_Data)
        Me.grpQuicken.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpQuicken.Location = New System.Drawing.Point(12, 19)
        Me.grpQuicken.Name = "grpQuicken"
        Me.grpQuicken.Size = New System.Drawing.Size(384, 132)
        Me.grpQuicken.TabIndex = 13
        Me.grpQuicken.TabStop = False
        Me.grpQuicken.Text = "Quicken Export Settings"
        Me.grpQuicken.Visible = False
        '
        'cboQuicken_DateFormat
        '
        Me.cboQuicken_DateFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuicken_DateFormat.Location = New System.Drawing.Point(100, 80)
        Me.cboQuicken_DateFormat.Name = "cboQuicken_DateFormat"
        Me.cboQuicken_DateFormat.Size = New System.Drawing.Size(140, 21)
        Me.cboQuicken_DateFormat.TabIndex = 5
        '
        'lblQuicken_DateFormat
        '
        Me.lblQuicken_DateFormat.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblQuicken_DateFormat.Location = New System.Drawing.Point(20, 84)
        Me.lblQuicken_DateFormat.Name = "lblQuicken_DateFormat"
        Me.lblQuicken_DateFormat.Size = New System.Drawing.Size(76, 16)
        Me.lblQuicken_DateFormat.TabIndex = 4
        Me.lblQuicken_DateFormat.Text = "Date Format:"
        '
        'cboQuicken_NameFormat
        '
        Me.cboQuicken_NameFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuicken_NameFormat.Location = New System.Drawing.Point(100, 52)
        Me.cboQuicken_NameFormat.MaxDropDownItems = 50
        Me.cboQuicken_NameFormat.Name = "cboQuicken_NameFormat"
        Me.cboQuicken_NameFormat.Size = New System.Drawing.Size(240, 21)
        Me.cboQuicken_NameFormat.TabIndex = 3
        '
        'lblQuicken_NameFormat
        '
        Me.lblQuicken_NameFormat.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblQuicken_NameFormat.Location = New System.Drawing.Point(20, 56)
        Me.lblQuicken_NameFormat.Name = "lblQuicken_NameFormat"
        Me.lblQuicken_NameFormat.Size = New System.Drawing.Size(76, 16)
        Me.lblQuicken_NameFormat.TabIndex = 2
        Me.lblQuicken_NameFormat.Text = "Name Format:"
        '
        'cboQuicken_Data
        '
        Me.cboQuicken_Data.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuicken_Data.Location = New System.Drawing.Point(100, 24)
        Me.cboQuicken_Data.Name = "cboQuicken_Data"
        Me.cboQuicken_Data.Size = New System.Drawing.Size(240, 21)
        Me.cboQuicken_Data.TabIndex = 1
        '
        'lblQuicken_Data
        '
        Me.lblQuicken_Data.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblQuicken_Data.Location = New System.Drawing.Point(20, 28)
        Me.lblQuicken_Data.Name = "lblQuicken_Data"
        Me.lblQuicken_Data.Size = New System.Drawing.Size(76, 16)
        Me.lblQuicken_Data.TabIndex = 0
        Me.lblQuicken_Data.Text = "Export Data:"
        '
        'grpMoney
        '
        Me.grpMoney.Controls.Add(Me.cboMoney_DateFormat)
        Me.grpMoney.Controls.Add(Me.lblMoney_DateFormat)
        Me.grpMoney.Controls.Add(Me.cboMoney_NameFormat)
        Me.grpMoney.Controls.Add(Me.lblMoney_NameFormat)
        Me.grpMoney.Controls.Add(Me.cboMoney_Data)
        Me.grpMoney.Controls.Add(Me.lblMoney_Data)
        Me.grpMoney.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpMoney.Location = New System.Drawing.Point(17, 15)
        Me.grpMoney.Name = "grpMoney"
        Me.grpMoney.Size = New System.Drawing.Size(384, 132)
        Me.grpMoney.TabIndex = 11
        Me.grpMoney.TabStop = False
        Me.grpMoney.Text = "Microsoft Money Export Settings"
        Me.grpMoney.Visible = False
        '
        'cboMoney_DateFormat
        '
        Me.cboMoney_DateFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMoney_DateFormat.Location = New System.Drawing.Point(100, 80)
        Me.cboMoney_DateFormat.Name = "cboMoney_DateFormat"
        Me.cboMoney_DateFormat.Size = New System.Drawing.Size(140, 21)
        Me.cboMoney_DateFormat.TabIndex = 5
        '
        'lblMoney_DateFormat
        '
        Me.lblMoney_DateFormat.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMoney_DateFormat.Location = New System.Drawing.Point(20, 84)
        Me.lblMoney_DateFormat.Name = "lblMoney_DateFormat"
        Me.lblMoney_DateFormat.Size = New System.Drawing.Size(76, 16)
        Me.lblMoney_DateFormat.TabIndex = 4
        Me.lblMoney_DateFormat.Text = "Date Format:"
        '
        'cboMoney_NameFormat
        '
        Me.cboMoney_NameFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMoney_NameFormat.Location = New System.Drawing.Point(100, 52)
        Me.cboMoney_NameFormat.MaxDropDownItems = 50
        Me.cboMoney_NameFormat.Name = "cboMoney_NameFormat"
        Me.cboMoney_NameFormat.Size = New System.Drawing.Size(240, 21)
        Me.cboMoney_NameFormat.TabIndex = 3
        '
        'lblMoney_NameFormat
        '
        Me.lblMoney_NameFormat.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMoney_NameFormat.Location = New System.Drawing.Point(20, 56)
        Me.lblMoney_NameFormat.Name = "lblMoney_NameFormat"
        Me.lblMoney_NameFormat.Size = New System.Drawing.Size(76, 16)
        Me.lblMoney_NameFormat.TabIndex = 2
        Me.lblMoney_NameFormat.Text = "Name Format:"
        '
        'cboMoney_Data
        '
        Me.cboMoney_Data.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMoney_Data.Location = New System.Drawing.Point(100, 24)
        Me.cboMoney_Data.Name = "cboMoney_Data"
        Me.cboMoney_Data.Size = New System.Drawing.Size(240, 21)
        Me.cboMoney_Data.TabIndex = 1
        '
        'lblMoney_Data
        '
        Me.lblMoney_Data.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMoney_Data.Location = New System.Drawing.Point(20, 28)
        Me.lblMoney_Data.Name = "lblMoney_Data"
        Me.lblMoney_Data.Size = New System.Drawing.Size(76, 16)
        Me.lblMoney_Data.TabIndex = 0
        Me.lblMoney_Data.Text = "Export Data:"
        '
        'grpQuickBooks
        '
        Me.grpQuickBooks.Controls.Add(Me.cboQuickBooks_NameFormat)
        Me.grpQuickBooks.Controls.Add(Me.lblQuickBooks_NameFormat)
        Me.grpQuickBooks.Controls.Add(Me.chkQuickBooks_Reversing)
        Me.grpQuickBooks.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpQuickBooks.Location = New System.Drawing.Point(6, 13)
        Me.grpQuickBooks.Name = "grpQuickBooks"
        Me.grpQuickBooks.Size = New System.Drawing.Size(384, 88)
        Me.grpQuickBooks.TabIndex = 8
        Me.grpQuickBooks.TabStop = False
        Me.grpQuickBooks.Text = "QuickBooks Export Settings"
        Me.grpQuickBooks.Visible = False
        '
        'cboQuickBooks_NameFormat
        '
        Me.cboQuickBooks_NameFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuickBooks_NameFormat.Location = New System.Drawing.Point(100, 48)
        Me.cboQuickBooks_NameFormat.MaxDropDownItems = 50
        Me.cboQuickBooks_NameFormat.Name = "cboQuickBooks_NameFormat"
        Me.cboQuickBooks_NameFormat.Size = New System.Drawing.Size(240, 21)
        Me.cboQuickBooks_NameFormat.TabIndex = 2
        '
        'lblQuickBooks_NameFormat
        '
        Me.lblQuickBooks_NameFormat.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblQuickBooks_NameFormat.Location = New System.Drawing.Point(20, 52)
        Me.lblQuickBooks_NameFormat.Name = "lblQuickBooks_NameFormat"
        Me.lblQuickBooks_NameFormat.Size = New System.Drawing.Size(76, 16)
        Me.lblQuickBooks_NameFormat.TabIndex = 1
        Me.lblQuickBooks_NameFormat.Text = "Name Format:"
        '
        'chkQuickBooks_Reversing
        '
        Me.chkQuickBooks_Reversing.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkQuickBooks_Reversing.Location = New System.Drawing.Point(20, 28)
        Me.chkQuickBooks_Reversing.Name = "chkQuickBooks_Reversing"
        Me.chkQuickBooks_Reversing.Size = New System.Drawing.Size(312, 16)
        Me.chkQuickBooks_Reversing.TabIndex = 0
        Me.chkQuickBooks_Reversing.Text = "Export reversing entries for modified/deleted/voided data."
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPrint.Location = New System.Drawing.Point(128, 425)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(92, 24)
        Me.btnPrint.TabIndex = 16
        Me.btnPrint.Text = "Print"
        '
        'grpCharter
        '
        Me.grpCharter.Controls.Add(Me.cboCharter)
        Me.grpCharter.Controls.Add(Me.lblCharter)
        Me.grpCharter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpCharter.Location = New System.Drawing.Point(12, 11)
        Me.grpCharter.Name = "grpCharter"
        Me.grpCharter.Size = New System.Drawing.Size(384, 88)
        Me.grpCharter.TabIndex = 12
        Me.grpCharter.TabStop = False
        Me.grpCharter.Text = "Charter Software Export Settings"
        Me.grpCharter.Visible = False
        '
        'cboCharter
        '
        Me.cboCharter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCharter.Location = New System.Drawing.Point(104, 28)
        Me.cboCharter.Name = "cboCharter"
        Me.cboCharter.Size = New System.Drawing.Size(260, 21)
        Me.cboCharter.TabIndex = 1
        '
        'lblCharter
        '
        Me.lblCharter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCharter.Location = New System.Drawing.Point(16, 32)
        Me.lblCharter.Name = "lblCharter"
        Me.lblCharter.Size = New System.Drawing.Size(84, 16)
        Me.lblCharter.TabIndex = 0
        Me.lblCharter.Text = "Debit Accounts:"
        '
        'grpCompUFloor
        '
        Me.grpCompUFloor.Controls.Add(Me.txtCompUFloor_StoreNumber)
        Me.grpCompUFloor.Controls.Add(Me.lblCompUFloor_StoreNumber)
        Me.grpCompUFloor.Controls.Add(Me.txtCompUFloor_CompanyNumber)
        Me.grpCompUFloor.Controls.Add(Me.lblCompUFloor_CompanyNumber)
        Me.grpCompUFloor.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpCompUFloor.Location = New System.Drawing.Point(30, 58)
        Me.grpCompUFloor.Name = "grpCompUFloor"
        Me.grpCompUFloor.Size = New System.Drawing.Size(384, 88)
        Me.grpCompUFloor.TabIndex = 9
        Me.grpCompUFloor.TabStop = False
        Me.grpCompUFloor.Text = "Comp-U-Floor Export Settings"
        Me.grpCompUFloor.Visible = False
        '
        'txtCompUFloor_StoreNumber
        '
        Me.txtCompUFloor_StoreNumber.Location = New System.Drawing.Point(140, 52)
        Me.txtCompUFloor_StoreNumber.Name = "txtCompUFloor_StoreNumber"
        Me.txtCompUFloor_StoreNumber.Size = New System.Drawing.Size(44, 20)
        Me.txtCompUFloor_StoreNumber.TabIndex = 3
        '
        'lblCompUFloor_StoreNumber
        '
        Me.lblCompUFloor_StoreNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCompUFloor_StoreNumber.Location = New System.Drawing.Point(24, 56)
        Me.lblCompUFloor_StoreNumber.Name = "lblCompUFloor_StoreNumber"
        Me.lblCompUFloor_StoreNumber.Size = New System.Drawing.Size(112, 16)
        Me.lblCompUFloor_StoreNumber.TabIndex = 2
        Me.lblCompUFloor_StoreNumber.Text = "'No Job' Store Number:"
        '
        'txtCompUFloor_CompanyNumber
        '
        Me.txtCompUFloor_CompanyNumber.Location = New System.Drawing.Point(140, 24)
        Me.txtCompUFloor_CompanyNumber.Name = "txtCompUFloor_CompanyNumber"
        Me.txtCompUFloor_CompanyNumber.Size = New System.Drawing.Size(44, 20)
        Me.txtCompUFloor_CompanyNumber.TabIndex = 1
        '
        'lblCompUFloor_CompanyNumber
        '
        Me.lblCompUFloor_CompanyNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCompUFloor_CompanyNumber.Location = New System.Drawing.Point(24, 28)
        Me.lblCompUFloor_CompanyNumber.Name = "lblCompUFloor_CompanyNumber"
        Me.lblCompUFloor_CompanyNumber.Size = New System.Drawing.Size(112, 16)
        Me.lblCompUFloor_CompanyNumber.TabIndex = 0
        Me.lblCompUFloor_CompanyNumber.Text = "Company Number:"
        '
        'grpP21_Acclaim
        '
        Me.grpP21_Acclaim.Controls.Add(Me.rdoP21_Acclaim_Positive)
        Me.grpP21_Acclaim.Controls.Add(Me.rdoP21_Acclaim_Negative)
        Me.grpP21_Acclaim.Controls.Add(Me.txtP21_Acclaim)
        Me.grpP21_Acclaim.Controls.Add(Me.lblP21_Acclaim)
        Me.grpP21_Acclaim.Controls.Add(Me.chkP21_Acclaim)
        Me.grpP21_Acclaim.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpP21_Acclaim.Location = New System.Drawing.Point(15, 24)
        Me.grpP21_Acclaim.Name = "grpP21_Acclaim"
        Me.grpP21_Acclaim.Size = New System.Drawing.Size(384, 132)
        Me.grpP21_Acclaim.TabIndex = 10
        Me.grpP21_Acclaim.TabStop = False
        Me.grpP21_Acclaim.Text = "Prophet 21 Acclaim Export Settings"
        Me.grpP21_Acclaim.Visible = False
        '
        'rdoP21_Acclaim_Positive
        '
        Me.rdoP21_Acclaim_Positive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoP21_Acclaim_Positive.Location = New System.Drawing.Point(16, 104)
        Me.rdoP21_Acclaim_Positive.Name = "rdoP21_Acclaim_Positive"
        Me.rdoP21_Acclaim_Positive.Size = New System.Drawing.Size(352, 16)
        Me.rdoP21_Acclaim_Positive.TabIndex = 4
        Me.rdoP21_Acclaim_Positive.Text = "Export credits as negative amounts, debits as positive."
        '
        'rdoP21_Acclaim_Negative
        '
        Me.rdoP21_Acclaim_Negative.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoP21_Acclaim_Negative.Location = New System.Drawing.Point(16, 84)
        Me.rdoP21_Acclaim_Negative.Name = "rdoP21_Acclaim_Negative"
        Me.rdoP21_Acclaim_Negative.Size = New System.Drawing.Size(352, 16)
        Me.rdoP21_Acclaim_Negative.TabIndex = 3
        Me.rdoP21_Acclaim_Negative.Text = "Export debits as negative amounts, credits as positive."
        '
        'txtP21_Acclaim
        '
        Me.txtP21_Acclaim.Location = New System.Drawing.Point(148, 24)
        Me.txtP21_Acclaim.Name = "txtP21_Acclaim"
        Me.txtP21_Acclaim.Size = New System.Drawing.Size(56, 20)
        Me.txtP21_Acclaim.TabIndex = 1
        '
        'lblP21_Acclaim
        '
        Me.lblP21_Acclaim.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblP21_Acclaim.Location = New System.Drawing.Point(16, 28)
        Me.lblP21_Acclaim.Name = "lblP21_Acclaim"
        Me.lblP21_Acclaim.Size = New System.Drawing.Size(128, 16)
        Me.lblP21_Acclaim.TabIndex = 0
        Me.lblP21_Acclaim.Text = "'No Job' Branch Number:"
        '
        'chkP21_Acclaim
        '
        Me.chkP21_Acclaim.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkP21_Acclaim.Location = New System.Drawing.Point(16, 56)
        Me.chkP21_Acclaim.Name = "chkP21_Acclaim"
        Me.chkP21_Acclaim.Size = New System.Drawing.Size(352, 16)
        Me.chkP21_Acclaim.TabIndex = 2
        Me.chkP21_Acclaim.Text = "Include branch number as part of general ledger account number."
        '
        'grpCustom
        '
        Me.grpCustom.Controls.Add(Me.chkCustom_Net)
        Me.grpCustom.Controls.Add(Me.chkCustom_Reversing)
        Me.grpCustom.Controls.Add(Me.chkCustom_Number)
        Me.grpCustom.Controls.Add(Me.chkCustom_SSAN)
        Me.grpCustom.Controls.Add(Me.rdoCustom_Append)
        Me.grpCustom.Controls.Add(Me.rdoCustom_Overwrite)
        Me.grpCustom.Controls.Add(Me.chkCustom_Name)
        Me.grpCustom.Controls.Add(Me.cboCustom_Date)
        Me.grpCustom.Controls.Add(Me.lblCustom_Date)
        Me.grpCustom.Controls.Add(Me.cboCustom_Name)
        Me.grpCustom.Controls.Add(Me.lblCustom_Name)
        Me.grpCustom.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpCustom.Location = New System.Drawing.Point(29, 20)
        Me.grpCustom.Name = "grpCustom"
        Me.grpCustom.Size = New System.Drawing.Size(384, 216)
        Me.grpCustom.TabIndex = 14
        Me.grpCustom.TabStop = False
        Me.grpCustom.Text = "Custom Export Settings"
        '
        'chkCustom_Net
        '
        Me.chkCustom_Net.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCustom_Net.Location = New System.Drawing.Point(20, 188)
        Me.chkCustom_Net.Name = "chkCustom_Net"
        Me.chkCustom_Net.Size = New System.Drawing.Size(340, 16)
        Me.chkCustom_Net.TabIndex = 10
        Me.chkCustom_Net.Text = "Include net pay even when it is zero."
        '
        'chkCustom_Reversing
        '
        Me.chkCustom_Reversing.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCustom_Reversing.Location = New System.Drawing.Point(20, 84)
        Me.chkCustom_Reversing.Name = "chkCustom_Reversing"
        Me.chkCustom_Reversing.Size = New System.Drawing.Size(340, 16)
        Me.chkCustom_Reversing.TabIndex = 4
        Me.chkCustom_Reversing.Text = "Export reversing entries for modified/deleted/voided data."
        '
        'chkCustom_Number
        '
        Me.chkCustom_Number.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCustom_Number.Location = New System.Drawing.Point(20, 168)
        Me.chkCustom_Number.Name = "chkCustom_Number"
        Me.chkCustom_Number.Size = New System.Drawing.Size(340, 16)
        Me.chkCustom_Number.TabIndex = 9
        Me.chkCustom_Number.Text = "Include employee numbers."
        '
        'chkCustom_SSAN
        '
        Me.chkCustom_SSAN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCustom_SSAN.Location = New System.Drawing.Point(20, 148)
        Me.chkCustom_SSAN.Name = "chkCustom_SSAN"
        Me.chkCustom_SSAN.Size = New System.Drawing.Size(340, 16)
        Me.chkCustom_SSAN.TabIndex = 8
        Me.chkCustom_SSAN.Text = "Include social security numbers."
        '
        'rdoCustom_Append
        '
        Me.rdoCustom_Append.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoCustom_Append.Location = New System.Drawing.Point(176, 28)
        Me.rdoCustom_Append.Name = "rdoCustom_Append"
        Me.rdoCustom_Append.Size = New System.Drawing.Size(192, 16)
        Me.rdoCustom_Append.TabIndex = 1
        Me.rdoCustom_Append.Text = "Append data to any existing file."
        '
        'rdoCustom_Overwrite
        '
        Me.rdoCustom_Overwrite.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoCustom_Overwrite.Location = New System.Drawing.Point(20, 28)
        Me.rdoCustom_Overwrite.Name = "rdoCustom_Overwrite"
        Me.rdoCustom_Overwrite.Size = New System.Drawing.Size(144, 16)
        Me.rdoCustom_Overwrite.TabIndex = 0
        Me.rdoCustom_Overwrite.Text = "Overwrite any existing file."
        '
        'chkCustom_Name
        '
        Me.chkCustom_Name.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCustom_Name.Location = New System.Drawing.Point(20, 104)
        Me.chkCustom_Name.Name = "chkCustom_Name"
        Me.chkCustom_Name.Size = New System.Drawing.Size(340, 16)
        Me.chkCustom_Name.TabIndex = 5
        Me.chkCustom_Name.Text = "Include employee's name."
        '
        'cboCustom_Date
        '
        Me.cboCustom_Date.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCustom_Date.Location = New System.Drawing.Point(116, 52)
        Me.cboCustom_Date.Name = "cboCustom_Date"
        Me.cboCustom_Date.Size = New System.Drawing.Size(140, 21)
        Me.cboCustom_Date.TabIndex = 3
        '
        'lblCustom_Date
        '
        Me.lblCustom_Date.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCustom_Date.Location = New System.Drawing.Point(20, 56)
        Me.lblCustom_Date.Name = "lblCustom_Date"
        Me.lblCustom_Date.Size = New System.Drawing.Size(92, 16)
        Me.lblCustom_Date.TabIndex = 2
        Me.lblCustom_Date.Text = "Date Format:"
        '
        'cboCustom_Name
        '
        Me.cboCustom_Name.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCustom_Name.Enabled = False
        Me.cboCustom_Name.Location = New System.Drawing.Point(116, 120)
        Me.cboCustom_Name.MaxDropDownItems = 50
        Me.cboCustom_Name.Name = "cboCustom_Name"
        Me.cboCustom_Name.Size = New System.Drawing.Size(240, 21)
        Me.cboCustom_Name.TabIndex = 7
        '
        'lblCustom_Name
        '
        Me.lblCustom_Name.Enabled = False
        Me.lblCustom_Name.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCustom_Name.Location = New System.Drawing.Point(36, 124)
        Me.lblCustom_Name.Name = "lblCustom_Name"
        Me.lblCustom_Name.Size = New System.Drawing.Size(76, 16)
        Me.lblCustom_Name.TabIndex = 6
        Me.lblCustom_Name.Text = "Name Format:"
        '
        'grpCaltaNorSolutions
        '
        Me.grpCaltaNorSolutions.Controls.Add(Me.txtCaltaNor_NoJob)
        Me.grpCaltaNorSolutions.Controls.Add(Me.lblCaltaNor_NoJob)
        Me.grpCaltaNorSolutions.Controls.Add(Me.Panel1)
        Me.grpCaltaNorSolutions.Controls.Add(Me.cboCaltaNor_Allocate)
        Me.grpCaltaNorSolutions.Controls.Add(Me.lblCaltaNor_Allocate)
        Me.grpCaltaNorSolutions.Controls.Add(Me.chkCaltaNor_Reversing)
        Me.grpCaltaNorSolutions.Controls.Add(Me.rdoCaltaNor_Append)
        Me.grpCaltaNorSolutions.Controls.Add(Me.rdoCaltaNor_Overwrite)
        Me.grpCaltaNorSolutions.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpCaltaNorSolutions.Location = New System.Drawing.Point(19, 17)
        Me.grpCaltaNorSolutions.Name = "grpCaltaNorSolutions"
        Me.grpCaltaNorSolutions.Size = New System.Drawing.Size(384, 208)
        Me.grpCaltaNorSolutions.TabIndex = 20
        Me.grpCaltaNorSolutions.TabStop = False
        Me.grpCaltaNorSolutions.Text = "C-Store Books GL Export Settings"
        '
        'txtCaltaNor_NoJob
        '
        Me.txtCaltaNor_NoJob.Location = New System.Drawing.Point(120, 52)
        Me.txtCaltaNor_NoJob.Name = "txtCaltaNor_NoJob"
        Me.txtCaltaNor_NoJob.Size = New System.Drawing.Size(56, 20)
        Me.txtCaltaNor_NoJob.TabIndex = 12
        '
        'lblCaltaNor_NoJob
        '
        Me.lblCaltaNor_NoJob.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCaltaNor_NoJob.Location = New System.Drawing.Point(20, 56)
        Me.lblCaltaNor_NoJob.Name = "lblCaltaNor_NoJob"
        Me.lblCaltaNor_NoJob.Size = New System.Drawing.Size(92, 16)
        Me.lblCaltaNor_NoJob.TabIndex = 11
        Me.lblCaltaNor_NoJob.Text = "Assign 'No Job' To:"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.rdoCaltaNor_Number)
        Me.Panel1.Controls.Add(Me.rdoCaltaNor_Name)
        Me.Panel1.Controls.Add(Me.cboCaltaNor_Name)
        Me.Panel1.Controls.Add(Me.lblCaltaNor_Name)
        Me.Panel1.Location = New System.Drawing.Point(16, 120)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(348, 76)
        Me.Panel1.TabIndex = 10
        '
        'rdoCaltaNor_Number
        '
        Me.rdoCaltaNor_Number.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoCaltaNor_Number.Location = New System.Drawing.Point(4, 56)
        Me.rdoCaltaNor_Number.Name = "rdoCaltaNor_Number"
        Me.rdoCaltaNor_Number.Size = New System.Drawing.Size(216, 16)
        Me.rdoCaltaNor_Number.TabIndex = 7
        Me.rdoCaltaNor_Number.Text = "Include employee numbers."
        '
        'rdoCaltaNor_Name
        '
        Me.rdoCaltaNor_Name.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoCaltaNor_Name.Location = New System.Drawing.Point(4, 8)
        Me.rdoCaltaNor_Name.Name = "rdoCaltaNor_Name"
        Me.rdoCaltaNor_Name.Size = New System.Drawing.Size(200, 16)
        Me.rdoCaltaNor_Name.TabIndex = 5
        Me.rdoCaltaNor_Name.Text = "Include employee's name."
        '
        'cboCaltaNor_Name
        '
        Me.cboCaltaNor_Name.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCaltaNor_Name.Enabled = False
        Me.cboCaltaNor_Name.Location = New System.Drawing.Point(100, 28)
        Me.cboCaltaNor_Name.MaxDropDownItems = 50
        Me.cboCaltaNor_Name.Name = "cboCaltaNor_Name"
        Me.cboCaltaNor_Name.Size = New System.Drawing.Size(240, 21)
        Me.cboCaltaNor_Name.TabIndex = 6
        '
        'lblCaltaNor_Name
        '
        Me.lblCaltaNor_Name.Enabled = False
        Me.lblCaltaNor_Name.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCaltaNor_Name.Location = New System.Drawing.Point(20, 32)
        Me.lblCaltaNor_Name.Name = "lblCaltaNor_Name"
        Me.lblCaltaNor_Name.Size = New System.Drawing.Size(76, 16)
        Me.lblCaltaNor_Name.TabIndex = 9
        Me.lblCaltaNor_Name.Text = "Name Format:"
        '
        'cboCaltaNor_Allocate
        '
        Me.cboCaltaNor_Allocate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCaltaNor_Allocate.Location = New System.Drawing.Point(120, 26)
        Me.cboCaltaNor_Allocate.MaxDropDownItems = 50
        Me.cboCaltaNor_Allocate.Name = "cboCaltaNor_Allocate"
        Me.cboCaltaNor_Allocate.Size = New System.Drawing.Size(240, 21)
        Me.cboCaltaNor_Allocate.TabIndex = 0
        '
        'lblCaltaNor_Allocate
        '
        Me.lblCaltaNor_Allocate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCaltaNor_Allocate.Location = New System.Drawing.Point(20, 28)
        Me.lblCaltaNor_Allocate.Name = "lblCaltaNor_Allocate"
        Me.lblCaltaNor_Allocate.Size = New System.Drawing.Size(84, 16)
        Me.lblCaltaNor_Allocate.TabIndex = 8
        Me.lblCaltaNor_Allocate.Text = "Export Items By:"
        '
        'chkCaltaNor_Reversing
        '
        Me.chkCaltaNor_Reversing.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCaltaNor_Reversing.Location = New System.Drawing.Point(20, 104)
        Me.chkCaltaNor_Reversing.Name = "chkCaltaNor_Reversing"
        Me.chkCaltaNor_Reversing.Size = New System.Drawing.Size(340, 16)
        Me.chkCaltaNor_Reversing.TabIndex = 4
        Me.chkCaltaNor_Reversing.Text = "Export reversing entries for modified/deleted/voided data."
        '
        'rdoCaltaNor_Append
        '
        Me.rdoCaltaNor_Append.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoCaltaNor_Append.Location = New System.Drawing.Point(176, 80)
        Me.rdoCaltaNor_Append.Name = "rdoCaltaNor_Append"
        Me.rdoCaltaNor_Append.Size = New System.Drawing.Size(192, 16)
        Me.rdoCaltaNor_Append.TabIndex = 2
        Me.rdoCaltaNor_Append.Text = "Append data to any existing file."
        '
        'rdoCaltaNor_Overwrite
        '
        Me.rdoCaltaNor_Overwrite.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoCaltaNor_Overwrite.Location = New System.Drawing.Point(20, 80)
        Me.rdoCaltaNor_Overwrite.Name = "rdoCaltaNor_Overwrite"
        Me.rdoCaltaNor_Overwrite.Size = New System.Drawing.Size(144, 16)
        Me.rdoCaltaNor_Overwrite.TabIndex = 1
        Me.rdoCaltaNor_Overwrite.Text = "Overwrite any existing file."
        '
        'grpUniversal
        '
        Me.grpUniversal.Controls.Add(Me.btnUnivRemove)
        Me.grpUniversal.Controls.Add(Me.btnUnivAdd)
        Me.grpUniversal.Controls.Add(Me.rptUnivDown)
        Me.grpUniversal.Controls.Add(Me.rptUnivUp)
        Me.grpUniversal.Controls.Add(Me.lblUnivBreakout)
        Me.grpUniversal.Controls.Add(Me.lblUnivAvailable)
        Me.grpUniversal.Controls.Add(Me.lstUnivAvailable)
        Me.grpUniversal.Controls.Add(Me.lstUnivBreakout)
        Me.grpUniversal.Controls.Add(Me.chkExpand_IncludeHeader)
        Me.grpUniversal.Controls.Add(Me.chkExpand_Reversing)
        Me.grpUniversal.Controls.Add(Me.rdoExpand_Append)
        Me.grpUniversal.Controls.Add(Me.rdoExpand_Overwrite)
        Me.grpUniversal.Controls.Add(Me.btnExpand_FileMarker)
        Me.grpUniversal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpUniversal.Location = New System.Drawing.Point(34, 3)
        Me.grpUniversal.Name = "grpUniversal"
        Me.grpUniversal.Size = New System.Drawing.Size(384, 237)
        Me.grpUniversal.TabIndex = 21
        Me.grpUniversal.TabStop = False
        Me.grpUniversal.Text = "Universal Export Settings"
        '
        'btnUnivRemove
        '
        Me.btnUnivRemove.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnUnivRemove.Location = New System.Drawing.Point(156, 192)
        Me.btnUnivRemove.Name = "btnUnivRemove"
        Me.btnUnivRemove.Size = New System.Drawing.Size(60, 24)
        Me.btnUnivRemove.TabIndex = 26
        Me.btnUnivRemove.Text = "Remove"
        '
        'btnUnivAdd
        '
        Me.btnUnivAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnUnivAdd.Location = New System.Drawing.Point(156, 160)
        Me.btnUnivAdd.Name = "btnUnivAdd"
        Me.btnUnivAdd.Size = New System.Drawing.Size(60, 24)
        Me.btnUnivAdd.TabIndex = 25
        Me.btnUnivAdd.Text = "Add >"
        '
        'rptUnivDown
        '
        Me.rptUnivDown.Location = New System.Drawing.Point(358, 196)
        Me.rptUnivDown.Name = "rptUnivDown"
        Me.rptUnivDown.Orientation = cEnum.Orientation.Vertical_Bottom
        Me.rptUnivDown.Size = New System.Drawing.Size(20, 20)
        Me.rptUnivDown.TabIndex = 30
        Me.rptUnivDown.TabStop = False
        '
        'rptUnivUp
        '
        Me.rptUnivUp.Location = New System.Drawing.Point(358, 164)
        Me.rptUnivUp.Name = "rptUnivUp"
        Me.rptUnivUp.Orientation = cEnum.Orientation.Vertical_Top
        Me.rptUnivUp.Size = New System.Drawing.Size(20, 20)
        Me.rptUnivUp.TabIndex = 29
        Me.rptUnivUp.TabStop = False
        '
        'lblUnivBreakout
        '
        Me.lblUnivBreakout.Location = New System.Drawing.Point(230, 141)
        Me.lblUnivBreakout.Name = "lblUnivBreakout"
        Me.lblUnivBreakout.Size = New System.Drawing.Size(120, 16)
        Me.lblUnivBreakout.TabIndex = 27
        Me.lblUnivBreakout.Text = "Current Breakout List:"
        '
        'lblUnivAvailable
        '
        Me.lblUnivAvailable.Location = New System.Drawing.Point(26, 141)
        Me.lblUnivAvailable.Name = "lblUnivAvailable"
        Me.lblUnivAvailable.Size = New System.Drawing.Size(116, 16)
        Me.lblUnivAvailable.TabIndex = 23
        Me.lblUnivAvailable.Text = "Available Items:"
        '
        'lstUnivAvailable
        '
        Me.lstUnivAvailable.Location = New System.Drawing.Point(26, 157)
        Me.lstUnivAvailable.Name = "lstUnivAvailable"
        Me.lstUnivAvailable.Size = New System.Drawing.Size(114, 69)
        Me.lstUnivAvailable.TabIndex = 24
        '
        'lstUnivBreakout
        '
        Me.lstUnivBreakout.Location = New System.Drawing.Point(230, 157)
        Me.lstUnivBreakout.Name = "lstUnivBreakout"
        Me.lstUnivBreakout.Size = New System.Drawing.Size(120, 69)
        Me.lstUnivBreakout.TabIndex = 28
        '
        'chkExpand_IncludeHeader
        '
        Me.chkExpand_IncludeHeader.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkExpand_IncludeHeader.Location = New System.Drawing.Point(20, 85)
        Me.chkExpand_IncludeHeader.Name = "chkExpand_IncludeHeader"
        Me.chkExpand_IncludeHeader.Size = New System.Drawing.Size(340, 16)
        Me.chkExpand_IncludeHeader.TabIndex = 5
        Me.chkExpand_IncludeHeader.Text = "Include a heading line for each export type."
        '
        'chkExpand_Reversing
        '
        Me.chkExpand_Reversing.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkExpand_Reversing.Location = New System.Drawing.Point(20, 63)
        Me.chkExpand_Reversing.Name = "chkExpand_Reversing"
        Me.chkExpand_Reversing.Size = New System.Drawing.Size(340, 16)
        Me.chkExpand_Reversing.TabIndex = 4
        Me.chkExpand_Reversing.Text = "Export reversing entries for modified/deleted/voided data."
        '
        'rdoExpand_Append
        '
        Me.rdoExpand_Append.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoExpand_Append.Location = New System.Drawing.Point(20, 41)
        Me.rdoExpand_Append.Name = "rdoExpand_Append"
        Me.rdoExpand_Append.Size = New System.Drawing.Size(192, 16)
        Me.rdoExpand_Append.TabIndex = 2
        Me.rdoExpand_Append.Text = "Append data to any existing file."
        '
        'rdoExpand_Overwrite
        '
        Me.rdoExpand_Overwrite.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoExpand_Overwrite.Location = New System.Drawing.Point(20, 19)
        Me.rdoExpand_Overwrite.Name = "rdoExpand_Overwrite"
        Me.rdoExpand_Overwrite.Size = New System.Drawing.Size(144, 16)
        Me.rdoExpand_Overwrite.TabIndex = 1
        Me.rdoExpand_Overwrite.Text = "Overwrite any existing file."
        '
        'btnExpand_FileMarker
        '
        Me.btnExpand_FileMarker.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnExpand_FileMarker.Location = New System.Drawing.Point(20, 107)
        Me.btnExpand_FileMarker.Name = "btnExpand_FileMarker"
        Me.btnExpand_FileMarker.Size = New System.Drawing.Size(120, 24)
        Me.btnExpand_FileMarker.TabIndex = 22
        Me.btnExpand_FileMarker.Text = "File Marker..."
        '
        'tab
        '
        Me.tab.Controls.Add(Me.TabPage1)
        Me.tab.Controls.Add(Me.TabPage2)
        Me.tab.Controls.Add(Me.TabPage3)
        Me.tab.Controls.Add(Me.TabPage5)
        Me.tab.Controls.Add(Me.TabPage6)
        Me.tab.Controls.Add(Me.TabPage7)
        Me.tab.Controls.Add(Me.TabPage8)
        Me.tab.Controls.Add(Me.TabPage9)
        Me.tab.Controls.Add(Me.TabPage10)
        Me.tab.Controls.Add(Me.TabPage4)
        Me.tab.Location = New System.Drawing.Point(28, 142)
        Me.tab.Name = "tab"
        Me.tab.SelectedIndex = 0
        Me.tab.Size = New System.Drawing.Size(557, 266)
        Me.tab.TabIndex = 23
        Me.tab.Visible = False
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.grpQuickBooks)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(549, 240)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "QuickBooks"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.grpCompUFloor)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(549, 240)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "CompUFloor"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.grpP21_Acclaim)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(549, 240)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Prophet21"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.grpMoney)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(549, 240)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "MSMoney"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.grpCharter)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(549, 240)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Charter"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.grpQuicken)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(549, 240)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "Quicken"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.grpCustom)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(549, 240)
        Me.TabPage8.TabIndex = 7
        Me.TabPage8.Text = "Custom"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.grpUniversal)
        Me.TabPage9.Location = New System.Drawing.Point(4, 22)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Size = New System.Drawing.Size(549, 240)
        Me.TabPage9.TabIndex = 8
        Me.TabPage9.Text = "Universal"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.grpCaltaNorSolutions)
        Me.TabPage10.Location = New System.Drawing.Point(4, 22)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Size = New System.Drawing.Size(549, 240)
        Me.TabPage10.TabIndex = 9
        Me.TabPage10.Text = "C-Store"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.grpGeneralLedger_Dept)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(549, 240)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "GLBreakOut"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'grpGeneralLedger_Dept
        '
        Me.grpGeneralLedger_Dept.Controls.Add(Me.btnGLRemove)
        Me.grpGeneralLedger_Dept.Controls.Add(Me.btnGLAdd)
        Me.grpGeneralLedger_Dept.Controls.Add(Me.rptGLDown)
        Me.grpGeneralLedger_Dept.Controls.Add(Me.rptGLUp)
        Me.grpGeneralLedger_Dept.Controls.Add(Me.lblGLBreakout)
        Me.grpGeneralLedger_Dept.Controls.Add(Me.lblGLAvailable)
        Me.grpGeneralLedger_Dept.Controls.Add(Me.lstGLAvailable)
        Me.grpGeneralLedger_Dept.Controls.Add(Me.lstGLBreakout)
        Me.grpGeneralLedger_Dept.Location = New System.Drawing.Point(46, 25)
        Me.grpGeneralLedger_Dept.Name = "grpGeneralLedger_Dept"
        Me.grpGeneralLedger_Dept.Size = New System.Drawing.Size(384, 119)
        Me.grpGeneralLedger_Dept.TabIndex = 0
        Me.grpGeneralLedger_Dept.TabStop = False
        Me.grpGeneralLedger_Dept.Text = "General Ledger Breakout"
        '
        'btnGLRemove
        '
        Me.btnGLRemove.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnGLRemove.Location = New System.Drawing.Point(148, 69)
        Me.btnGLRemove.Name = "btnGLRemove"
        Me.btnGLRemove.Size = New System.Drawing.Size(60, 24)
        Me.btnGLRemove.TabIndex = 34
        Me.btnGLRemove.Text = "Remove"
        '
        'btnGLAdd
        '
        Me.btnGLAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnGLAdd.Location = New System.Drawing.Point(148, 37)
        Me.btnGLAdd.Name = "btnGLAdd"
        Me.btnGLAdd.Size = New System.Drawing.Size(60, 24)
        Me.btnGLAdd.TabIndex = 33
        Me.btnGLAdd.Text = "Add >"
        '
        'rptGLDown
        '
        Me.rptGLDown.Location = New System.Drawing.Point(350, 73)
        Me.rptGLDown.Name = "rptGLDown"
        Me.rptGLDown.Orientation = cEnum.Orientation.Vertical_Bottom
        Me.rptGLDown.Size = New System.Drawing.Size(20, 20)
        Me.rptGLDown.TabIndex = 38
        Me.rptGLDown.TabStop = False
        '
        'rptGLUp
        '
        Me.rptGLUp.Location = New System.Drawing.Point(350, 41)
        Me.rptGLUp.Name = "rptGLUp"
        Me.rptGLUp.Orientation = cEnum.Orientation.Vertical_Top
        Me.rptGLUp.Size = New System.Drawing.Size(20, 20)
        Me.rptGLUp.TabIndex = 37
        Me.rptGLUp.TabStop = False
        '
        'lblGLBreakout
        '
        Me.lblGLBreakout.Location = New System.Drawing.Point(222, 18)
        Me.lblGLBreakout.Name = "lblGLBreakout"
        Me.lblGLBreakout.Size = New System.Drawing.Size(120, 16)
        Me.lblGLBreakout.TabIndex = 35
        Me.lblGLBreakout.Text = "Current Breakout List:"
        '
        'lblGLAvailable
        '
        Me.lblGLAvailable.Location = New System.Drawing.Point(18, 18)
        Me.lblGLAvailable.Name = "lblGLAvailable"
        Me.lblGLAvailable.Size = New System.Drawing.Size(116, 16)
        Me.lblGLAvailable.TabIndex = 31
        Me.lblGLAvailable.Text = "Available Items:"
        '
        'lstGLAvailable
        '
        Me.lstGLAvailable.Location = New System.Drawing.Point(18, 34)
        Me.lstGLAvailable.Name = "lstGLAvailable"
        Me.lstGLAvailable.Size = New System.Drawing.Size(114, 69)
        Me.lstGLAvailable.TabIndex = 32
        '
        'lstGLBreakout
        '
        Me.lstGLBreakout.Location = New System.Drawing.Point(222, 34)
        Me.lstGLBreakout.Name = "lstGLBreakout"
        Me.lstGLBreakout.Size = New System.Drawing.Size(120, 69)
        Me.lstGLBreakout.TabIndex = 36
        '
        'frmExSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(609, 461)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.tab)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.chkPa)
        Me.Controls.Add(Me.chkDpoDed)
        Me.Controls.Add(Me.chkDpoTax)
        Me.Controls.Add(Me.chkPy)
        Me.Controls.Add(Me.btnPa)
        Me.Controls.Add(Me.btnDpoDed)
        Me.Controls.Add(Me.btnDpoTax)
        Me.Controls.Add(Me.btnPy)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmExSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.grpQuicken.ResumeLayout(False)
        Me.grpMoney.ResumeLayout(False)
        Me.grpQuickBooks.ResumeLayout(False)
        Me.grpCharter.ResumeLayout(False)
        Me.grpCompUFloor.ResumeLayout(False)
        Me.grpCompUFloor.PerformLayout()
        Me.grpP21_Acclaim.ResumeLayout(False)
        Me.grpP21_Acclaim.PerformLayout()
        Me.grpCustom.ResumeLayout(False)
        Me.grpCaltaNorSolutions.ResumeLayout(False)
        Me.grpCaltaNorSolutions.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.grpUniversal.ResumeLayout(False)
        Me.tab.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage10.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.grpGeneralLedger_Dept.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
End Namespace
