Namespace RenbeTix
Partial Class frmRcMod
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkDefaultRc = New System.Windows.Forms.CheckBox
        Me.cboSuffix = New System.Windows.Forms.ComboBox
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.cboPrefix = New System.Windows.Forms.ComboBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.cboStatus = New System.Windows.Forms.ComboBox
        Me.lblStatus = New System.Windows.Forms.Label
        Me.lblSSAN = New System.Windows.Forms.Label
        Me.txtSSAN = New System.Windows.Forms.TextBox
        Me.lblFederalEIN = New System.Windows.Forms.Label
        Me.txtFederalEIN = New System.Windows.Forms.TextBox
        Me.lblSuffix = New System.Windows.Forms.Label
        Me.lblPrefix = New System.Windows.Forms.Label
        Me.lblMiddleName = New System.Windows.Forms.Label
        Me.txtMiddleName = New System.Windows.Forms.TextBox
        Me.lblFirstName = New System.Windows.Forms.Label
        Me.txtFirstName = New System.Windows.Forms.TextBox
        Me.lblLastName = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.txtLastName = New System.Windows.Forms.TextBox
        Me.MainTabs = New System.Windows.Forms.TabControl
        Me.tabAddress = New System.Windows.Forms.TabPage
        Me.btnAddressAdvanced = New System.Windows.Forms.Button
        Me.txtAddressCity = New System.Windows.Forms.TextBox
        Me.txtAddressStreet2 = New System.Windows.Forms.TextBox
        Me.txtAddressStreet1 = New System.Windows.Forms.TextBox
        Me.txtAddressPostalCode = New System.Windows.Forms.TextBox
        Me.lblAddressPostalCode = New System.Windows.Forms.Label
        Me.usrAddressState = New RenbeTix.Controls.StatePicker
        Me.lblAddressState = New System.Windows.Forms.Label
        Me.lblAddressCity = New System.Windows.Forms.Label
        Me.lblAddressStreet2 = New System.Windows.Forms.Label
        Me.lblAddressStreet1 = New System.Windows.Forms.Label
        Me.tabPersonal = New System.Windows.Forms.TabPage
        Me.txtPersonalMobilePhone = New System.Windows.Forms.TextBox
        Me.lblPersonalMobilePhone = New System.Windows.Forms.Label
        Me.txtPersonalRace = New System.Windows.Forms.TextBox
        Me.lblPersonalRace = New System.Windows.Forms.Label
        Me.dtpPersonalDateOfBirth = New RenbeTix.Controls.DatePicker
        Me.lblPersonalDateOfBirth = New System.Windows.Forms.Label
        Me.rdoPersonalSexFemale = New System.Windows.Forms.RadioButton
        Me.rdoPersonalSexMale = New System.Windows.Forms.RadioButton
        Me.lblPersonalSex = New System.Windows.Forms.Label
        Me.txtPersonalEmailAddress = New System.Windows.Forms.TextBox
        Me.lblPersonalEmailAddress = New System.Windows.Forms.Label
        Me.txtPersonalContactName = New System.Windows.Forms.TextBox
        Me.lblPersonalContactName = New System.Windows.Forms.Label
        Me.txtPersonalEmergencyPhone = New System.Windows.Forms.TextBox
        Me.lblPersonalEmergencyPhone = New System.Windows.Forms.Label
        Me.txtPersonalSpouseName = New System.Windows.Forms.TextBox
        Me.lblPersonalSpouseName = New System.Windows.Forms.Label
        Me.txtPersonalHomePhone = New System.Windows.Forms.TextBox
        Me.lblPersonalHomePhone = New System.Windows.Forms.Label
        Me.tabAccount = New System.Windows.Forms.TabPage
        Me.pnlAccountR = New System.Windows.Forms.Panel
        Me.cboAccountFrequency = New System.Windows.Forms.ComboBox
        Me.lblAccountFrequency = New System.Windows.Forms.Label
        Me.pnlAccountR1 = New System.Windows.Forms.Panel
        Me.txtAccountDistributionCodes = New System.Windows.Forms.TextBox
        Me.chkAccountIRASEPSIMPLE = New System.Windows.Forms.CheckBox
        Me.lblAccountCodes = New System.Windows.Forms.Label
        Me.txtAccountFirstYear = New System.Windows.Forms.TextBox
        Me.lblAccount1stYear = New System.Windows.Forms.Label
        Me.grpAccountTermination = New System.Windows.Forms.GroupBox
        Me.txtAccountReason = New System.Windows.Forms.TextBox
        Me.lblAccountReason = New System.Windows.Forms.Label
        Me.lblAccountTerminated = New System.Windows.Forms.Label
        Me.chkAccountTerminated = New System.Windows.Forms.CheckBox
        Me.dtpAccountTerminated = New RenbeTix.Controls.DatePicker
        Me.txtAccountCkMemo = New System.Windows.Forms.TextBox
        Me.lblAccountCkMemo = New System.Windows.Forms.Label
        Me.cboAccountPayFrom = New System.Windows.Forms.ComboBox
        Me.lblAccountPayFrom = New System.Windows.Forms.Label
        Me.txtAccountNumber = New System.Windows.Forms.TextBox
        Me.lblAccountNumber = New System.Windows.Forms.Label
        Me.pnlAccountMISC = New System.Windows.Forms.Panel
        Me.dtpAccountStart = New RenbeTix.Controls.DatePicker
        Me.lblAccountStart = New System.Windows.Forms.Label
        Me.txtAccountTitle = New System.Windows.Forms.TextBox
        Me.lblAccountTitle = New System.Windows.Forms.Label
        Me.tabCompensations = New System.Windows.Forms.TabPage
        Me.pnlCmpSize = New System.Windows.Forms.Panel
        Me.btnCmpDelete = New System.Windows.Forms.Button
        Me.btnCmpModify = New System.Windows.Forms.Button
        Me.btnCmpAdd = New System.Windows.Forms.Button
        Me.lsvCmp = New System.Windows.Forms.ListView
        Me.colCompensation = New System.Windows.Forms.ColumnHeader
        Me.colRate = New System.Windows.Forms.ColumnHeader
        Me.colId = New System.Windows.Forms.ColumnHeader
        Me.tabTaxes = New System.Windows.Forms.TabPage
        Me.pnlTaxSize = New System.Windows.Forms.Panel
        Me.btnTaxDelete = New System.Windows.Forms.Button
        Me.btnTaxModify = New System.Windows.Forms.Button
        Me.btnTaxAdd = New System.Windows.Forms.Button
        Me.lsvTax = New System.Windows.Forms.ListView
        Me.colName = New System.Windows.Forms.ColumnHeader
        Me.colAmount = New System.Windows.Forms.ColumnHeader
        Me.tabStatus = New System.Windows.Forms.TabPage
        Me.grpStatusState = New System.Windows.Forms.GroupBox
        Me.chkStatusSpecial = New System.Windows.Forms.CheckBox
        Me.lblStatusStateFiling = New System.Windows.Forms.Label
        Me.cboStatusStateFiling = New System.Windows.Forms.ComboBox
        Me.lblStatusCurrentState = New System.Windows.Forms.Label
        Me.txtStatusExemptionsB = New System.Windows.Forms.TextBox
        Me.lblStatusExemptionsB = New System.Windows.Forms.Label
        Me.txtStatusExemptionsA = New System.Windows.Forms.TextBox
        Me.lblStatusExemptionsA = New System.Windows.Forms.Label
        Me.lblStatusState = New System.Windows.Forms.Label
        Me.cboStatusState = New System.Windows.Forms.ComboBox
        Me.cboStatusSpecial = New System.Windows.Forms.ComboBox
        Me.grpStatusFederal = New System.Windows.Forms.GroupBox
        Me.lblStatusFedFiling = New System.Windows.Forms.Label
        Me.cboStatusFedFiling = New System.Windows.Forms.ComboBox
        Me.txtStatusFedExemptions = New System.Windows.Forms.TextBox
        Me.lblStatusFedExemptions = New System.Windows.Forms.Label
        Me.tabDeductions = New System.Windows.Forms.TabPage
        Me.pnlDedSize = New System.Windows.Forms.Panel
        Me.btnDedDelete = New System.Windows.Forms.Button
        Me.btnDedModify = New System.Windows.Forms.Button
        Me.btnDedAdd = New System.Windows.Forms.Button
        Me.lsvDed = New System.Windows.Forms.ListView
        Me.colDeduction = New System.Windows.Forms.ColumnHeader
        Me.colDedRate = New System.Windows.Forms.ColumnHeader
        Me.tabDirectDeposit = New System.Windows.Forms.TabPage
        Me.grpDDEntryClass = New System.Windows.Forms.GroupBox
        Me.rdoDD_CCD = New System.Windows.Forms.RadioButton
        Me.rdoDD_PPD = New System.Windows.Forms.RadioButton
        Me.pnlDDSize = New System.Windows.Forms.Panel
        Me.rptDDDown = New RenbeTix.Controls.RepeatButton
        Me.rptDDUp = New RenbeTix.Controls.RepeatButton
        Me.btnDDDelete = New System.Windows.Forms.Button
        Me.btnDDModify = New System.Windows.Forms.Button
        Me.btnDDAdd = New System.Windows.Forms.Button
        Me.lsvDD = New System.Windows.Forms.ListView
        Me.colIndex = New System.Windows.Forms.ColumnHeader
        Me.colACH = New System.Windows.Forms.ColumnHeader
        Me.colAccount = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.tabJobs = New System.Windows.Forms.TabPage
        Me.grpJobJX = New System.Windows.Forms.GroupBox
        Me.cboJobJ3 = New System.Windows.Forms.ComboBox
        Me.lblJobJ3 = New System.Windows.Forms.Label
        Me.cboJobJ2 = New System.Windows.Forms.ComboBox
        Me.lblJobJ2 = New System.Windows.Forms.Label
        Me.chkJob = New System.Windows.Forms.CheckBox
        Me.cboJobJ1 = New System.Windows.Forms.ComboBox
        Me.lblJobJ1 = New System.Windows.Forms.Label
        Me.grpJobDp = New System.Windows.Forms.GroupBox
        Me.cboJobDp = New System.Windows.Forms.ComboBox
        Me.lblJobDp = New System.Windows.Forms.Label
        Me.tabCustom = New System.Windows.Forms.TabPage
        Me.customInput7 = New RenbeTix.Controls.CustomInput
        Me.customInput6 = New RenbeTix.Controls.CustomInput
        Me.CustomInputSlot5 = New RenbeTix.Controls.CustomInput
        Me.CustomInputSlot4 = New RenbeTix.Controls.CustomInput
        Me.CustomInputSlot3 = New RenbeTix.Controls.CustomInput
        Me.CustomInputSlot2 = New RenbeTix.Controls.CustomInput
        Me.CustomInputSlot0 = New RenbeTix.Controls.CustomInput
        Me.CustomInputSlot1 = New RenbeTix.Controls.CustomInput
        Me.lblCustom7 = New System.Windows.Forms.Label
        Me.lblCustom6 = New System.Windows.Forms.Label
        Me.lblCustom5 = New System.Windows.Forms.Label
        Me.lblCustom4 = New System.Windows.Forms.Label
        Me.lblCustom3 = New System.Windows.Forms.Label
        Me.lblCustom2 = New System.Windows.Forms.Label
        Me.lblCustom1 = New System.Windows.Forms.Label
        Me.lblCustom0 = New System.Windows.Forms.Label
        Me.tabNotes = New System.Windows.Forms.TabPage
        Me.btnNotesPrint = New System.Windows.Forms.Button
        Me.btnNotesNew = New System.Windows.Forms.Button
        Me.txtNotes = New System.Windows.Forms.TextBox
        Me.grpGroups = New System.Windows.Forms.GroupBox
        Me.chkGroupD = New System.Windows.Forms.CheckBox
        Me.chkGroupB = New System.Windows.Forms.CheckBox
        Me.chkGroupF = New System.Windows.Forms.CheckBox
        Me.chkGroupH = New System.Windows.Forms.CheckBox
        Me.chkGroupE = New System.Windows.Forms.CheckBox
        Me.chkGroupA = New System.Windows.Forms.CheckBox
        Me.chkGroupC = New System.Windows.Forms.CheckBox
        Me.chkGroupG = New System.Windows.Forms.CheckBox
        Me.MainTabs.SuspendLayout()
        Me.tabAddress.SuspendLayout()
        Me.tabPersonal.SuspendLayout()
        Me.tabAccount.SuspendLayout()
        Me.pnlAccountR.SuspendLayout()
        Me.pnlAccountR1.SuspendLayout()
        Me.grpAccountTermination.SuspendLayout()
        Me.pnlAccountMISC.SuspendLayout()
        Me.tabCompensations.SuspendLayout()
        Me.tabTaxes.SuspendLayout()
        Me.tabStatus.SuspendLayout()
        Me.grpStatusState.SuspendLayout()
        Me.grpStatusFederal.SuspendLayout()
        Me.tabDeductions.SuspendLayout()
        Me.tabDirectDeposit.SuspendLayout()
        Me.grpDDEntryClass.SuspendLayout()
        Me.tabJobs.SuspendLayout()
        Me.grpJobJX.SuspendLayout()
        Me.grpJobDp.SuspendLayout()
        Me.tabCustom.SuspendLayout()
        Me.tabNotes.SuspendLayout()
        Me.grpGroups.SuspendLayout()
        Me.SuspendLayout()
        'chkDefaultRc
        Me.chkDefaultRc.Location = New System.Drawing.Point(440, 92)
        Me.chkDefaultRc.Name = "chkDefaultRc"
        Me.chkDefaultRc.Size = New System.Drawing.Size(108, 16)
        Me.chkDefaultRc.TabIndex = 16
        Me.chkDefaultRc.Text = "Default recipient."
        'cboSuffix
        Me.cboSuffix.Items.AddRange(New Object() {"Esq", "II", "III", "IV", "Jr", "MD", "PhD", "Sr"})
        Me.cboSuffix.Location = New System.Drawing.Point(140, 112)
        Me.cboSuffix.MaxLength = 5
        Me.cboSuffix.Name = "cboSuffix"
        Me.cboSuffix.Size = New System.Drawing.Size(64, 21)
        Me.cboSuffix.Sorted = True
        Me.cboSuffix.TabIndex = 9
        'btnHelp
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(568, 106)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 21
        Me.btnHelp.Text = "Help"
        'btnPrint
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPrint.Location = New System.Drawing.Point(568, 76)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(96, 24)
        Me.btnPrint.TabIndex = 20
        Me.btnPrint.Text = "Print"
        'cboPrefix
        Me.cboPrefix.Items.AddRange(New Object() {"Dr", "Miss", "Mr", "Mrs", "Ms", "Prof"})
        Me.cboPrefix.Location = New System.Drawing.Point(140, 16)
        Me.cboPrefix.MaxLength = 5
        Me.cboPrefix.Name = "cboPrefix"
        Me.cboPrefix.Size = New System.Drawing.Size(64, 21)
        Me.cboPrefix.Sorted = True
        Me.cboPrefix.TabIndex = 1
        'btnCancel
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(568, 46)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 19
        Me.btnCancel.Text = "Cancel"
        'cboStatus
        Me.cboStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatus.Items.AddRange(New Object() {"Active", "Inactive", "Archived"})
        Me.cboStatus.Location = New System.Drawing.Point(440, 64)
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.Size = New System.Drawing.Size(104, 21)
        Me.cboStatus.TabIndex = 15
        'lblStatus
        Me.lblStatus.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblStatus.Location = New System.Drawing.Point(340, 68)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(96, 16)
        Me.lblStatus.TabIndex = 14
        Me.lblStatus.Text = "Status:"
        'lblSSAN
        Me.lblSSAN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSSAN.Location = New System.Drawing.Point(340, 44)
        Me.lblSSAN.Name = "lblSSAN"
        Me.lblSSAN.Size = New System.Drawing.Size(96, 16)
        Me.lblSSAN.TabIndex = 12
        Me.lblSSAN.Text = "Social Security No:"
        'txtSSAN
        Me.txtSSAN.Location = New System.Drawing.Point(440, 40)
        Me.txtSSAN.MaxLength = 11
        Me.txtSSAN.Name = "txtSSAN"
        Me.txtSSAN.Size = New System.Drawing.Size(104, 20)
        Me.txtSSAN.TabIndex = 13
        'lblFederalEIN
        Me.lblFederalEIN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFederalEIN.Location = New System.Drawing.Point(340, 20)
        Me.lblFederalEIN.Name = "lblFederalEIN"
        Me.lblFederalEIN.Size = New System.Drawing.Size(96, 16)
        Me.lblFederalEIN.TabIndex = 10
        Me.lblFederalEIN.Text = "Federal EIN:"
        'txtFederalEIN
        Me.txtFederalEIN.Location = New System.Drawing.Point(440, 16)
        Me.txtFederalEIN.MaxLength = 10
        Me.txtFederalEIN.Name = "txtFederalEIN"
        Me.txtFederalEIN.Size = New System.Drawing.Size(104, 20)
        Me.txtFederalEIN.TabIndex = 11
        'lblSuffix
        Me.lblSuffix.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSuffix.Location = New System.Drawing.Point(20, 116)
        Me.lblSuffix.Name = "lblSuffix"
        Me.lblSuffix.Size = New System.Drawing.Size(116, 16)
        Me.lblSuffix.TabIndex = 8
        Me.lblSuffix.Text = "Suffix:"
        'lblPrefix
        Me.lblPrefix.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPrefix.Location = New System.Drawing.Point(20, 20)
        Me.lblPrefix.Name = "lblPrefix"
        Me.lblPrefix.Size = New System.Drawing.Size(116, 16)
        Me.lblPrefix.TabIndex = 0
        Me.lblPrefix.Text = "Title:"
        'lblMiddleName
        Me.lblMiddleName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMiddleName.Location = New System.Drawing.Point(20, 68)
        Me.lblMiddleName.Name = "lblMiddleName"
        Me.lblMiddleName.Size = New System.Drawing.Size(116, 16)
        Me.lblMiddleName.TabIndex = 4
        Me.lblMiddleName.Text = "Middle Name:"
        'txtMiddleName
        Me.txtMiddleName.Location = New System.Drawing.Point(140, 64)
        Me.txtMiddleName.MaxLength = 25
        Me.txtMiddleName.Name = "txtMiddleName"
        Me.txtMiddleName.Size = New System.Drawing.Size(132, 20)
        Me.txtMiddleName.TabIndex = 5
        'lblFirstName
        Me.lblFirstName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFirstName.Location = New System.Drawing.Point(20, 44)
        Me.lblFirstName.Name = "lblFirstName"
        Me.lblFirstName.Size = New System.Drawing.Size(116, 16)
        Me.lblFirstName.TabIndex = 2
        Me.lblFirstName.Text = "First Name:"
        'txtFirstName
        Me.txtFirstName.Location = New System.Drawing.Point(140, 40)
        Me.txtFirstName.MaxLength = 25
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(132, 20)
        Me.txtFirstName.TabIndex = 3
        'lblLastName
        Me.lblLastName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLastName.Location = New System.Drawing.Point(20, 92)
        Me.lblLastName.Name = "lblLastName"
        Me.lblLastName.Size = New System.Drawing.Size(116, 16)
        Me.lblLastName.TabIndex = 6
        Me.lblLastName.Text = "Company or Last Name:"
        'btnOK
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(568, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 18
        Me.btnOK.Text = "OK"
        'txtLastName
        Me.txtLastName.Location = New System.Drawing.Point(140, 88)
        Me.txtLastName.MaxLength = 25
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(176, 20)
        Me.txtLastName.TabIndex = 7
        'MainTabs
        Me.MainTabs.Controls.Add(Me.tabAddress)
        Me.MainTabs.Controls.Add(Me.tabPersonal)
        Me.MainTabs.Controls.Add(Me.tabAccount)
        Me.MainTabs.Controls.Add(Me.tabCompensations)
        Me.MainTabs.Controls.Add(Me.tabTaxes)
        Me.MainTabs.Controls.Add(Me.tabStatus)
        Me.MainTabs.Controls.Add(Me.tabDeductions)
        Me.MainTabs.Controls.Add(Me.tabDirectDeposit)
        Me.MainTabs.Controls.Add(Me.tabJobs)
        Me.MainTabs.Controls.Add(Me.tabCustom)
        Me.MainTabs.Controls.Add(Me.tabNotes)
        Me.MainTabs.HotTrack = True
        Me.MainTabs.ItemSize = New System.Drawing.Size(80, 18)
        Me.MainTabs.Location = New System.Drawing.Point(20, 148)
        Me.MainTabs.Multiline = True
        Me.MainTabs.Name = "tbs"
        Me.MainTabs.SelectedIndex = 0
        Me.MainTabs.Size = New System.Drawing.Size(532, 256)
        Me.MainTabs.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.MainTabs.TabIndex = 0
        'tabAddress
        Me.tabAddress.Controls.Add(Me.btnAddressAdvanced)
        Me.tabAddress.Controls.Add(Me.txtAddressCity)
        Me.tabAddress.Controls.Add(Me.txtAddressStreet2)
        Me.tabAddress.Controls.Add(Me.txtAddressStreet1)
        Me.tabAddress.Controls.Add(Me.txtAddressPostalCode)
        Me.tabAddress.Controls.Add(Me.lblAddressPostalCode)
        Me.tabAddress.Controls.Add(Me.usrAddressState)
        Me.tabAddress.Controls.Add(Me.lblAddressState)
        Me.tabAddress.Controls.Add(Me.lblAddressCity)
        Me.tabAddress.Controls.Add(Me.lblAddressStreet2)
        Me.tabAddress.Controls.Add(Me.lblAddressStreet1)
        Me.tabAddress.Location = New System.Drawing.Point(4, 40)
        Me.tabAddress.Name = "tabAddress"
        Me.tabAddress.Size = New System.Drawing.Size(524, 212)
        Me.tabAddress.TabIndex = 0
        Me.tabAddress.Text = "Address"
        Me.tabAddress.UseVisualStyleBackColor = True
        'btnAddressAdvanced
        Me.btnAddressAdvanced.DialogResult = System.Windows.Forms.DialogResult.None
        Me.btnAddressAdvanced.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAddressAdvanced.Location = New System.Drawing.Point(396, 154)
        Me.btnAddressAdvanced.Name = "btnAddressAdvanced"
        Me.btnAddressAdvanced.Size = New System.Drawing.Size(96, 24)
        Me.btnAddressAdvanced.TabIndex = 10
        Me.btnAddressAdvanced.TabStop = False
        Me.btnAddressAdvanced.Text = "&Advanced..."
        'txtAddressCity
        Me.txtAddressCity.Location = New System.Drawing.Point(116, 76)
        Me.txtAddressCity.MaxLength = 20
        Me.txtAddressCity.Name = "txtAddressCity"
        Me.txtAddressCity.Size = New System.Drawing.Size(204, 20)
        Me.txtAddressCity.TabIndex = 5
        'txtAddressStreet2
        Me.txtAddressStreet2.Location = New System.Drawing.Point(116, 48)
        Me.txtAddressStreet2.MaxLength = 30
        Me.txtAddressStreet2.Name = "txtAddressStreet2"
        Me.txtAddressStreet2.Size = New System.Drawing.Size(348, 20)
        Me.txtAddressStreet2.TabIndex = 3
        'txtAddressStreet1
        Me.txtAddressStreet1.Location = New System.Drawing.Point(116, 20)
        Me.txtAddressStreet1.MaxLength = 30
        Me.txtAddressStreet1.Name = "txtAddressStreet1"
        Me.txtAddressStreet1.Size = New System.Drawing.Size(348, 20)
        Me.txtAddressStreet1.TabIndex = 1
        'txtAddressPostalCode
        Me.txtAddressPostalCode.Location = New System.Drawing.Point(116, 132)
        Me.txtAddressPostalCode.MaxLength = 10
        Me.txtAddressPostalCode.Name = "txtAddressPostalCode"
        Me.txtAddressPostalCode.Size = New System.Drawing.Size(97, 20)
        Me.txtAddressPostalCode.TabIndex = 9
        'lblAddressPostalCode
        Me.lblAddressPostalCode.AutoSize = True
        Me.lblAddressPostalCode.Location = New System.Drawing.Point(28, 136)
        Me.lblAddressPostalCode.Name = "lblAddressPostalCode"
        Me.lblAddressPostalCode.Size = New System.Drawing.Size(67, 13)
        Me.lblAddressPostalCode.TabIndex = 8
        Me.lblAddressPostalCode.Text = "Postal Code:"
        'usrAddressState
        Me.usrAddressState.Location = New System.Drawing.Point(116, 104)
        Me.usrAddressState.Name = "usrAddressState"
        Me.usrAddressState.Size = New System.Drawing.Size(56, 24)
        Me.usrAddressState.Style = RenbeTix.Support.cEnum.StateSet.UnitedStates
        Me.usrAddressState.TabIndex = 7
        'lblAddressState
        Me.lblAddressState.AutoSize = True
        Me.lblAddressState.Location = New System.Drawing.Point(28, 108)
        Me.lblAddressState.Name = "lblAddressState"
        Me.lblAddressState.Size = New System.Drawing.Size(82, 13)
        Me.lblAddressState.TabIndex = 6
        Me.lblAddressState.Text = "State/Province:"
        'lblAddressCity
        Me.lblAddressCity.AutoSize = True
        Me.lblAddressCity.Location = New System.Drawing.Point(28, 80)
        Me.lblAddressCity.Name = "lblAddressCity"
        Me.lblAddressCity.Size = New System.Drawing.Size(27, 13)
        Me.lblAddressCity.TabIndex = 4
        Me.lblAddressCity.Text = "City:"
        'lblAddressStreet2
        Me.lblAddressStreet2.AutoSize = True
        Me.lblAddressStreet2.Location = New System.Drawing.Point(28, 52)
        Me.lblAddressStreet2.Name = "lblAddressStreet2"
        Me.lblAddressStreet2.Size = New System.Drawing.Size(48, 13)
        Me.lblAddressStreet2.TabIndex = 2
        Me.lblAddressStreet2.Text = "Address:"
        'lblAddressStreet1
        Me.lblAddressStreet1.AutoSize = True
        Me.lblAddressStreet1.Location = New System.Drawing.Point(28, 24)
        Me.lblAddressStreet1.Name = "lblAddressStreet1"
        Me.lblAddressStreet1.Size = New System.Drawing.Size(48, 13)
        Me.lblAddressStreet1.TabIndex = 0
        Me.lblAddressStreet1.Text = "Address:"
        'tabPersonal
        Me.tabPersonal.Controls.Add(Me.txtPersonalMobilePhone)
        Me.tabPersonal.Controls.Add(Me.lblPersonalMobilePhone)
        Me.tabPersonal.Controls.Add(Me.txtPersonalRace)
        Me.tabPersonal.Controls.Add(Me.lblPersonalRace)
        Me.tabPersonal.Controls.Add(Me.dtpPersonalDateOfBirth)
        Me.tabPersonal.Controls.Add(Me.lblPersonalDateOfBirth)
        Me.tabPersonal.Controls.Add(Me.rdoPersonalSexFemale)
        Me.tabPersonal.Controls.Add(Me.rdoPersonalSexMale)
        Me.tabPersonal.Controls.Add(Me.lblPersonalSex)
        Me.tabPersonal.Controls.Add(Me.txtPersonalEmailAddress)
        Me.tabPersonal.Controls.Add(Me.lblPersonalEmailAddress)
        Me.tabPersonal.Controls.Add(Me.txtPersonalContactName)
        Me.tabPersonal.Controls.Add(Me.lblPersonalContactName)
        Me.tabPersonal.Controls.Add(Me.txtPersonalEmergencyPhone)
        Me.tabPersonal.Controls.Add(Me.lblPersonalEmergencyPhone)
        Me.tabPersonal.Controls.Add(Me.txtPersonalSpouseName)
        Me.tabPersonal.Controls.Add(Me.lblPersonalSpouseName)
        Me.tabPersonal.Controls.Add(Me.txtPersonalHomePhone)
        Me.tabPersonal.Controls.Add(Me.lblPersonalHomePhone)
        Me.tabPersonal.Location = New System.Drawing.Point(4, 40)
        Me.tabPersonal.Name = "tabPersonal"
        Me.tabPersonal.Size = New System.Drawing.Size(524, 212)
        Me.tabPersonal.TabIndex = 1
        Me.tabPersonal.Text = "Personal Data"
        Me.tabPersonal.UseVisualStyleBackColor = True
        'txtPersonalMobilePhone
        Me.txtPersonalMobilePhone.Location = New System.Drawing.Point(152, 104)
        Me.txtPersonalMobilePhone.MaxLength = 16
        Me.txtPersonalMobilePhone.Name = "txtPersonalMobilePhone"
        Me.txtPersonalMobilePhone.Size = New System.Drawing.Size(116, 20)
        Me.txtPersonalMobilePhone.TabIndex = 7
        'lblPersonalMobilePhone
        Me.lblPersonalMobilePhone.AutoSize = True
        Me.lblPersonalMobilePhone.Location = New System.Drawing.Point(24, 108)
        Me.lblPersonalMobilePhone.Name = "lblPersonalMobilePhone"
        Me.lblPersonalMobilePhone.Size = New System.Drawing.Size(95, 13)
        Me.lblPersonalMobilePhone.TabIndex = 6
        Me.lblPersonalMobilePhone.Text = "Mobile Telephone:"
        'txtPersonalRace
        Me.txtPersonalRace.Location = New System.Drawing.Point(384, 48)
        Me.txtPersonalRace.MaxLength = 15
        Me.txtPersonalRace.Name = "txtPersonalRace"
        Me.txtPersonalRace.Size = New System.Drawing.Size(116, 20)
        Me.txtPersonalRace.TabIndex = 14
        'lblPersonalRace
        Me.lblPersonalRace.AutoSize = True
        Me.lblPersonalRace.Location = New System.Drawing.Point(292, 52)
        Me.lblPersonalRace.Name = "lblPersonalRace"
        Me.lblPersonalRace.Size = New System.Drawing.Size(36, 13)
        Me.lblPersonalRace.TabIndex = 13
        Me.lblPersonalRace.Text = "Race:"
        'dtpPersonalDateOfBirth
        Me.dtpPersonalDateOfBirth.Location = New System.Drawing.Point(152, 20)
        Me.dtpPersonalDateOfBirth.Name = "dtpPersonalDateOfBirth"
        Me.dtpPersonalDateOfBirth.Size = New System.Drawing.Size(116, 20)
        Me.dtpPersonalDateOfBirth.TabIndex = 1
        Me.dtpPersonalDateOfBirth.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        'lblPersonalDateOfBirth
        Me.lblPersonalDateOfBirth.AutoSize = True
        Me.lblPersonalDateOfBirth.Location = New System.Drawing.Point(24, 24)
        Me.lblPersonalDateOfBirth.Name = "lblPersonalDateOfBirth"
        Me.lblPersonalDateOfBirth.Size = New System.Drawing.Size(69, 13)
        Me.lblPersonalDateOfBirth.TabIndex = 0
        Me.lblPersonalDateOfBirth.Text = "Date of Birth:"
        'rdoPersonalSexFemale
        Me.rdoPersonalSexFemale.AutoSize = True
        Me.rdoPersonalSexFemale.Location = New System.Drawing.Point(440, 24)
        Me.rdoPersonalSexFemale.Name = "rdoPersonalSexFemale"
        Me.rdoPersonalSexFemale.Size = New System.Drawing.Size(59, 17)
        Me.rdoPersonalSexFemale.TabIndex = 12
        Me.rdoPersonalSexFemale.TabStop = True
        Me.rdoPersonalSexFemale.Text = "Female"
        'rdoPersonalSexMale
        Me.rdoPersonalSexMale.AutoSize = True
        Me.rdoPersonalSexMale.Location = New System.Drawing.Point(384, 24)
        Me.rdoPersonalSexMale.Name = "rdoPersonalSexMale"
        Me.rdoPersonalSexMale.Size = New System.Drawing.Size(48, 17)
        Me.rdoPersonalSexMale.TabIndex = 11
        Me.rdoPersonalSexMale.TabStop = True
        Me.rdoPersonalSexMale.Text = "Male"
        'lblPersonalSex
        Me.lblPersonalSex.AutoSize = True
        Me.lblPersonalSex.Location = New System.Drawing.Point(292, 24)
        Me.lblPersonalSex.Name = "lblPersonalSex"
        Me.lblPersonalSex.Size = New System.Drawing.Size(28, 13)
        Me.lblPersonalSex.TabIndex = 10
        Me.lblPersonalSex.Text = "Sex:"
        'txtPersonalEmailAddress
        Me.txtPersonalEmailAddress.Location = New System.Drawing.Point(152, 132)
        Me.txtPersonalEmailAddress.MaxLength = 50
        Me.txtPersonalEmailAddress.Name = "txtPersonalEmailAddress"
        Me.txtPersonalEmailAddress.Size = New System.Drawing.Size(348, 20)
        Me.txtPersonalEmailAddress.TabIndex = 9
        'lblPersonalEmailAddress
        Me.lblPersonalEmailAddress.AutoSize = True
        Me.lblPersonalEmailAddress.Location = New System.Drawing.Point(24, 136)
        Me.lblPersonalEmailAddress.Name = "lblPersonalEmailAddress"
        Me.lblPersonalEmailAddress.Size = New System.Drawing.Size(76, 13)
        Me.lblPersonalEmailAddress.TabIndex = 8
        Me.lblPersonalEmailAddress.Text = "Email Address:"
        'txtPersonalContactName
        Me.txtPersonalContactName.Location = New System.Drawing.Point(384, 104)
        Me.txtPersonalContactName.MaxLength = 20
        Me.txtPersonalContactName.Name = "txtPersonalContactName"
        Me.txtPersonalContactName.Size = New System.Drawing.Size(116, 20)
        Me.txtPersonalContactName.TabIndex = 18
        'lblPersonalContactName
        Me.lblPersonalContactName.AutoSize = True
        Me.lblPersonalContactName.Location = New System.Drawing.Point(292, 108)
        Me.lblPersonalContactName.Name = "lblPersonalContactName"
        Me.lblPersonalContactName.Size = New System.Drawing.Size(78, 13)
        Me.lblPersonalContactName.TabIndex = 17
        Me.lblPersonalContactName.Text = "Contact Name:"
        'txtPersonalEmergencyPhone
        Me.txtPersonalEmergencyPhone.Location = New System.Drawing.Point(152, 76)
        Me.txtPersonalEmergencyPhone.MaxLength = 16
        Me.txtPersonalEmergencyPhone.Name = "txtPersonalEmergencyPhone"
        Me.txtPersonalEmergencyPhone.Size = New System.Drawing.Size(116, 20)
        Me.txtPersonalEmergencyPhone.TabIndex = 5
        'lblPersonalEmergencyPhone
        Me.lblPersonalEmergencyPhone.AutoSize = True
        Me.lblPersonalEmergencyPhone.Location = New System.Drawing.Point(24, 80)
        Me.lblPersonalEmergencyPhone.Name = "lblPersonalEmergencyPhone"
        Me.lblPersonalEmergencyPhone.Size = New System.Drawing.Size(117, 13)
        Me.lblPersonalEmergencyPhone.TabIndex = 4
        Me.lblPersonalEmergencyPhone.Text = "Emergency Telephone:"
        'txtPersonalSpouseName
        Me.txtPersonalSpouseName.Location = New System.Drawing.Point(384, 76)
        Me.txtPersonalSpouseName.MaxLength = 20
        Me.txtPersonalSpouseName.Name = "txtPersonalSpouseName"
        Me.txtPersonalSpouseName.Size = New System.Drawing.Size(116, 20)
        Me.txtPersonalSpouseName.TabIndex = 16
        'lblPersonalSpouseName
        Me.lblPersonalSpouseName.AutoSize = True
        Me.lblPersonalSpouseName.Location = New System.Drawing.Point(292, 80)
        Me.lblPersonalSpouseName.Name = "lblPersonalSpouseName"
        Me.lblPersonalSpouseName.Size = New System.Drawing.Size(84, 13)
        Me.lblPersonalSpouseName.TabIndex = 15
        Me.lblPersonalSpouseName.Text = "Spouse's Name:"
        'txtPersonalHomePhone
        Me.txtPersonalHomePhone.Location = New System.Drawing.Point(152, 48)
        Me.txtPersonalHomePhone.MaxLength = 16
        Me.txtPersonalHomePhone.Name = "txtPersonalHomePhone"
        Me.txtPersonalHomePhone.Size = New System.Drawing.Size(116, 20)
        Me.txtPersonalHomePhone.TabIndex = 3
        'lblPersonalHomePhone
        Me.lblPersonalHomePhone.AutoSize = True
        Me.lblPersonalHomePhone.Location = New System.Drawing.Point(24, 52)
        Me.lblPersonalHomePhone.Name = "lblPersonalHomePhone"
        Me.lblPersonalHomePhone.Size = New System.Drawing.Size(92, 13)
        Me.lblPersonalHomePhone.TabIndex = 2
        Me.lblPersonalHomePhone.Text = "Home Telephone:"
        'tabAccount
        Me.tabAccount.Controls.Add(Me.pnlAccountR)
        Me.tabAccount.Controls.Add(Me.pnlAccountR1)
        Me.tabAccount.Controls.Add(Me.grpAccountTermination)
        Me.tabAccount.Controls.Add(Me.txtAccountCkMemo)
        Me.tabAccount.Controls.Add(Me.lblAccountCkMemo)
        Me.tabAccount.Controls.Add(Me.cboAccountPayFrom)
        Me.tabAccount.Controls.Add(Me.lblAccountPayFrom)
        Me.tabAccount.Controls.Add(Me.txtAccountNumber)
        Me.tabAccount.Controls.Add(Me.lblAccountNumber)
        Me.tabAccount.Controls.Add(Me.pnlAccountMISC)
        Me.tabAccount.Location = New System.Drawing.Point(4, 40)
        Me.tabAccount.Name = "tabAccount"
        Me.tabAccount.Size = New System.Drawing.Size(524, 212)
        Me.tabAccount.TabIndex = 2
        Me.tabAccount.Text = "Account"
        Me.tabAccount.UseVisualStyleBackColor = True
        'pnlAccountR
        Me.pnlAccountR.Controls.Add(Me.cboAccountFrequency)
        Me.pnlAccountR.Controls.Add(Me.lblAccountFrequency)
        Me.pnlAccountR.Location = New System.Drawing.Point(3, 184)
        Me.pnlAccountR.Name = "pnlAccountR"
        Me.pnlAccountR.Size = New System.Drawing.Size(237, 32)
        Me.pnlAccountR.TabIndex = 7
        Me.pnlAccountR.Visible = False
        'cboAccountFrequency
        Me.cboAccountFrequency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAccountFrequency.Location = New System.Drawing.Point(104, 4)
        Me.cboAccountFrequency.Name = "cboAccountFrequency"
        Me.cboAccountFrequency.Size = New System.Drawing.Size(116, 21)
        Me.cboAccountFrequency.TabIndex = 1
        'lblAccountFrequency
        Me.lblAccountFrequency.AutoSize = True
        Me.lblAccountFrequency.Location = New System.Drawing.Point(8, 8)
        Me.lblAccountFrequency.Name = "lblAccountFrequency"
        Me.lblAccountFrequency.Size = New System.Drawing.Size(81, 13)
        Me.lblAccountFrequency.TabIndex = 0
        Me.lblAccountFrequency.Text = "Pay Frequency:"
        'pnlAccountR1
        Me.pnlAccountR1.Controls.Add(Me.txtAccountDistributionCodes)
        Me.pnlAccountR1.Controls.Add(Me.chkAccountIRASEPSIMPLE)
        Me.pnlAccountR1.Controls.Add(Me.lblAccountCodes)
        Me.pnlAccountR1.Controls.Add(Me.txtAccountFirstYear)
        Me.pnlAccountR1.Controls.Add(Me.lblAccount1stYear)
        Me.pnlAccountR1.Location = New System.Drawing.Point(345, 3)
        Me.pnlAccountR1.Name = "pnlAccountR1"
        Me.pnlAccountR1.Size = New System.Drawing.Size(173, 91)
        Me.pnlAccountR1.TabIndex = 9
        Me.pnlAccountR1.Visible = False
        'txtAccountDistributionCodes
        Me.txtAccountDistributionCodes.Location = New System.Drawing.Point(107, 38)
        Me.txtAccountDistributionCodes.MaxLength = 30
        Me.txtAccountDistributionCodes.Name = "txtAccountDistributionCodes"
        Me.txtAccountDistributionCodes.Size = New System.Drawing.Size(52, 20)
        Me.txtAccountDistributionCodes.TabIndex = 3
        'chkAccountIRASEPSIMPLE
        Me.chkAccountIRASEPSIMPLE.AutoSize = True
        Me.chkAccountIRASEPSIMPLE.Location = New System.Drawing.Point(9, 67)
        Me.chkAccountIRASEPSIMPLE.Name = "chkAccountIRASEPSIMPLE"
        Me.chkAccountIRASEPSIMPLE.Size = New System.Drawing.Size(114, 17)
        Me.chkAccountIRASEPSIMPLE.TabIndex = 4
        Me.chkAccountIRASEPSIMPLE.Text = "IRA/SEP/SIMPLE"
        'lblAccountCodes
        Me.lblAccountCodes.AutoSize = True
        Me.lblAccountCodes.Location = New System.Drawing.Point(6, 41)
        Me.lblAccountCodes.Name = "lblAccountCodes"
        Me.lblAccountCodes.Size = New System.Drawing.Size(95, 13)
        Me.lblAccountCodes.TabIndex = 2
        Me.lblAccountCodes.Text = "Distribution Codes:"
        'txtAccountFirstYear
        Me.txtAccountFirstYear.Location = New System.Drawing.Point(107, 9)
        Me.txtAccountFirstYear.MaxLength = 4
        Me.txtAccountFirstYear.Name = "txtAccountFirstYear"
        Me.txtAccountFirstYear.Size = New System.Drawing.Size(52, 20)
        Me.txtAccountFirstYear.TabIndex = 1
        'lblAccount1stYear
        Me.lblAccount1stYear.AutoSize = True
        Me.lblAccount1stYear.Location = New System.Drawing.Point(6, 12)
        Me.lblAccount1stYear.Name = "lblAccount1stYear"
        Me.lblAccount1stYear.Size = New System.Drawing.Size(92, 13)
        Me.lblAccount1stYear.TabIndex = 0
        Me.lblAccount1stYear.Text = "First Year of Roth:"
        'grpAccountTermination
        Me.grpAccountTermination.Controls.Add(Me.txtAccountReason)
        Me.grpAccountTermination.Controls.Add(Me.lblAccountReason)
        Me.grpAccountTermination.Controls.Add(Me.lblAccountTerminated)
        Me.grpAccountTermination.Controls.Add(Me.chkAccountTerminated)
        Me.grpAccountTermination.Controls.Add(Me.dtpAccountTerminated)
        Me.grpAccountTermination.Location = New System.Drawing.Point(16, 128)
        Me.grpAccountTermination.Name = "grpAccountTermination"
        Me.grpAccountTermination.Size = New System.Drawing.Size(492, 72)
        Me.grpAccountTermination.TabIndex = 8
        Me.grpAccountTermination.TabStop = False
        Me.grpAccountTermination.Text = "Termination"
        'txtAccountReason
        Me.txtAccountReason.Enabled = False
        Me.txtAccountReason.Location = New System.Drawing.Point(300, 40)
        Me.txtAccountReason.MaxLength = 30
        Me.txtAccountReason.Name = "txtAccountReason"
        Me.txtAccountReason.Size = New System.Drawing.Size(176, 20)
        Me.txtAccountReason.TabIndex = 4
        'lblAccountReason
        Me.lblAccountReason.AutoSize = True
        Me.lblAccountReason.Enabled = False
        Me.lblAccountReason.Location = New System.Drawing.Point(240, 44)
        Me.lblAccountReason.Name = "lblAccountReason"
        Me.lblAccountReason.Size = New System.Drawing.Size(47, 13)
        Me.lblAccountReason.TabIndex = 3
        Me.lblAccountReason.Text = "Reason:"
        'lblAccountTerminated
        Me.lblAccountTerminated.AutoSize = True
        Me.lblAccountTerminated.Enabled = False
        Me.lblAccountTerminated.Location = New System.Drawing.Point(12, 44)
        Me.lblAccountTerminated.Name = "lblAccountTerminated"
        Me.lblAccountTerminated.Size = New System.Drawing.Size(89, 13)
        Me.lblAccountTerminated.TabIndex = 1
        Me.lblAccountTerminated.Text = "Date Terminated:"
        'chkAccountTerminated
        Me.chkAccountTerminated.AutoSize = True
        Me.chkAccountTerminated.Location = New System.Drawing.Point(12, 20)
        Me.chkAccountTerminated.Name = "chkAccountTerminated"
        Me.chkAccountTerminated.Size = New System.Drawing.Size(190, 17)
        Me.chkAccountTerminated.TabIndex = 0
        Me.chkAccountTerminated.Text = "This account has been terminated."
        'dtpAccountTerminated
        Me.dtpAccountTerminated.Enabled = False
        Me.dtpAccountTerminated.Location = New System.Drawing.Point(108, 40)
        Me.dtpAccountTerminated.Name = "dtpAccountTerminated"
        Me.dtpAccountTerminated.Size = New System.Drawing.Size(116, 20)
        Me.dtpAccountTerminated.TabIndex = 2
        Me.dtpAccountTerminated.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        'txtAccountCkMemo
        Me.txtAccountCkMemo.Location = New System.Drawing.Point(112, 68)
        Me.txtAccountCkMemo.MaxLength = 30
        Me.txtAccountCkMemo.Name = "txtAccountCkMemo"
        Me.txtAccountCkMemo.Size = New System.Drawing.Size(216, 20)
        Me.txtAccountCkMemo.TabIndex = 5
        'lblAccountCkMemo
        Me.lblAccountCkMemo.AutoSize = True
        Me.lblAccountCkMemo.Location = New System.Drawing.Point(16, 72)
        Me.lblAccountCkMemo.Name = "lblAccountCkMemo"
        Me.lblAccountCkMemo.Size = New System.Drawing.Size(73, 13)
        Me.lblAccountCkMemo.TabIndex = 4
        Me.lblAccountCkMemo.Text = "Check Memo:"
        'cboAccountPayFrom
        Me.cboAccountPayFrom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAccountPayFrom.Location = New System.Drawing.Point(112, 40)
        Me.cboAccountPayFrom.Name = "cboAccountPayFrom"
        Me.cboAccountPayFrom.Size = New System.Drawing.Size(216, 21)
        Me.cboAccountPayFrom.TabIndex = 3
        'lblAccountPayFrom
        Me.lblAccountPayFrom.AutoSize = True
        Me.lblAccountPayFrom.Location = New System.Drawing.Point(16, 44)
        Me.lblAccountPayFrom.Name = "lblAccountPayFrom"
        Me.lblAccountPayFrom.Size = New System.Drawing.Size(54, 13)
        Me.lblAccountPayFrom.TabIndex = 2
        Me.lblAccountPayFrom.Text = "Pay From:"
        'txtAccountNumber
        Me.txtAccountNumber.Location = New System.Drawing.Point(112, 12)
        Me.txtAccountNumber.MaxLength = 30
        Me.txtAccountNumber.Name = "txtAccountNumber"
        Me.txtAccountNumber.Size = New System.Drawing.Size(216, 20)
        Me.txtAccountNumber.TabIndex = 1
        'lblAccountNumber
        Me.lblAccountNumber.AutoSize = True
        Me.lblAccountNumber.Location = New System.Drawing.Point(16, 16)
        Me.lblAccountNumber.Name = "lblAccountNumber"
        Me.lblAccountNumber.Size = New System.Drawing.Size(90, 13)
        Me.lblAccountNumber.TabIndex = 0
        Me.lblAccountNumber.Text = "Account Number:"
        'pnlAccountMISC
        Me.pnlAccountMISC.Controls.Add(Me.dtpAccountStart)
        Me.pnlAccountMISC.Controls.Add(Me.lblAccountStart)
        Me.pnlAccountMISC.Controls.Add(Me.txtAccountTitle)
        Me.pnlAccountMISC.Controls.Add(Me.lblAccountTitle)
        Me.pnlAccountMISC.Location = New System.Drawing.Point(8, 92)
        Me.pnlAccountMISC.Name = "pnlAccountMISC"
        Me.pnlAccountMISC.Size = New System.Drawing.Size(504, 32)
        Me.pnlAccountMISC.TabIndex = 6
        Me.pnlAccountMISC.Visible = False
        'dtpAccountStart
        Me.dtpAccountStart.Location = New System.Drawing.Point(368, 4)
        Me.dtpAccountStart.Name = "dtpAccountStart"
        Me.dtpAccountStart.Size = New System.Drawing.Size(116, 20)
        Me.dtpAccountStart.TabIndex = 3
        Me.dtpAccountStart.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
        'lblAccountStart
        Me.lblAccountStart.AutoSize = True
        Me.lblAccountStart.Location = New System.Drawing.Point(292, 8)
        Me.lblAccountStart.Name = "lblAccountStart"
        Me.lblAccountStart.Size = New System.Drawing.Size(72, 13)
        Me.lblAccountStart.TabIndex = 2
        Me.lblAccountStart.Text = "Starting Date:"
        'txtAccountTitle
        Me.txtAccountTitle.Location = New System.Drawing.Point(104, 4)
        Me.txtAccountTitle.MaxLength = 30
        Me.txtAccountTitle.Name = "txtAccountTitle"
        Me.txtAccountTitle.Size = New System.Drawing.Size(164, 20)
        Me.txtAccountTitle.TabIndex = 1
        'lblAccountTitle
        Me.lblAccountTitle.AutoSize = True
        Me.lblAccountTitle.Location = New System.Drawing.Point(8, 8)
        Me.lblAccountTitle.Name = "lblAccountTitle"
        Me.lblAccountTitle.Size = New System.Drawing.Size(73, 13)
        Me.lblAccountTitle.TabIndex = 0
        Me.lblAccountTitle.Text = "Contract Title:"
        'tabCompensations
        Me.tabCompensations.Controls.Add(Me.pnlCmpSize)
        Me.tabCompensations.Controls.Add(Me.btnCmpDelete)
        Me.tabCompensations.Controls.Add(Me.btnCmpModify)
        Me.tabCompensations.Controls.Add(Me.btnCmpAdd)
        Me.tabCompensations.Controls.Add(Me.lsvCmp)
        Me.tabCompensations.Location = New System.Drawing.Point(4, 40)
        Me.tabCompensations.Name = "tabCompensations"
        Me.tabCompensations.Size = New System.Drawing.Size(524, 212)
        Me.tabCompensations.TabIndex = 9
        Me.tabCompensations.Text = "Compensations"
        Me.tabCompensations.UseVisualStyleBackColor = True
        'pnlCmpSize
        Me.pnlCmpSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlCmpSize.Location = New System.Drawing.Point(124, 6)
        Me.pnlCmpSize.Name = "pnlCmpSize"
        Me.pnlCmpSize.Size = New System.Drawing.Size(284, 8)
        Me.pnlCmpSize.TabIndex = 6
        Me.pnlCmpSize.Visible = False
        'btnCmpDelete
        Me.btnCmpDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCmpDelete.Location = New System.Drawing.Point(316, 172)
        Me.btnCmpDelete.Name = "btnCmpDelete"
        Me.btnCmpDelete.Size = New System.Drawing.Size(92, 24)
        Me.btnCmpDelete.TabIndex = 3
        Me.btnCmpDelete.Text = "Delete"
        'btnCmpModify
        Me.btnCmpModify.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCmpModify.Location = New System.Drawing.Point(220, 172)
        Me.btnCmpModify.Name = "btnCmpModify"
        Me.btnCmpModify.Size = New System.Drawing.Size(92, 24)
        Me.btnCmpModify.TabIndex = 2
        Me.btnCmpModify.Text = "Modify..."
        'btnCmpAdd
        Me.btnCmpAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCmpAdd.Location = New System.Drawing.Point(124, 172)
        Me.btnCmpAdd.Name = "btnCmpAdd"
        Me.btnCmpAdd.Size = New System.Drawing.Size(92, 24)
        Me.btnCmpAdd.TabIndex = 1
        Me.btnCmpAdd.Text = "Add..."
        'lsvCmp
        Me.lsvCmp.AutoArrange = False
        Me.lsvCmp.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colCompensation, Me.colRate, Me.colId})
        Me.lsvCmp.FullRowSelect = True
        Me.lsvCmp.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lsvCmp.HideSelection = False
        Me.lsvCmp.Location = New System.Drawing.Point(124, 20)
        Me.lsvCmp.Name = "lsvCmp"
        Me.lsvCmp.Size = New System.Drawing.Size(284, 150)
        Me.lsvCmp.TabIndex = 0
        Me.lsvCmp.UseCompatibleStateImageBehavior = False
        Me.lsvCmp.View = System.Windows.Forms.View.Details
        'colCompensation
        Me.colCompensation.Text = "Compensation"
        Me.colCompensation.Width = 200
        'colRate
        Me.colRate.Text = "Rate/Amount"
        Me.colRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colRate.Width = 80
        'colId
        Me.colId.Text = ""
        Me.colId.Width = 0
        'tabTaxes
        Me.tabTaxes.Controls.Add(Me.pnlTaxSize)
        Me.tabTaxes.Controls.Add(Me.btnTaxDelete)
        Me.tabTaxes.Controls.Add(Me.btnTaxModify)
        Me.tabTaxes.Controls.Add(Me.btnTaxAdd)
        Me.tabTaxes.Controls.Add(Me.lsvTax)
        Me.tabTaxes.Location = New System.Drawing.Point(4, 40)
        Me.tabTaxes.Name = "tabTaxes"
        Me.tabTaxes.Size = New System.Drawing.Size(524, 212)
        Me.tabTaxes.TabIndex = 4
        Me.tabTaxes.Text = "Taxes"
        Me.tabTaxes.UseVisualStyleBackColor = True
        'pnlTaxSize
        Me.pnlTaxSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTaxSize.Location = New System.Drawing.Point(124, 6)
        Me.pnlTaxSize.Name = "pnlTaxSize"
        Me.pnlTaxSize.Size = New System.Drawing.Size(284, 8)
        Me.pnlTaxSize.TabIndex = 7
        Me.pnlTaxSize.Visible = False
        'btnTaxDelete
        Me.btnTaxDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTaxDelete.Location = New System.Drawing.Point(316, 172)
        Me.btnTaxDelete.Name = "btnTaxDelete"
        Me.btnTaxDelete.Size = New System.Drawing.Size(92, 24)
        Me.btnTaxDelete.TabIndex = 3
        Me.btnTaxDelete.Text = "Delete"
        'btnTaxModify
        Me.btnTaxModify.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTaxModify.Location = New System.Drawing.Point(220, 172)
        Me.btnTaxModify.Name = "btnTaxModify"
        Me.btnTaxModify.Size = New System.Drawing.Size(92, 24)
        Me.btnTaxModify.TabIndex = 2
        Me.btnTaxModify.Text = "Modify..."
        'btnTaxAdd
        Me.btnTaxAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTaxAdd.Location = New System.Drawing.Point(124, 172)
        Me.btnTaxAdd.Name = "btnTaxAdd"
        Me.btnTaxAdd.Size = New System.Drawing.Size(92, 24)
        Me.btnTaxAdd.TabIndex = 1
        Me.btnTaxAdd.Text = "Add..."
        'lsvTax
        Me.lsvTax.AutoArrange = False
        Me.lsvTax.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colName, Me.colAmount})
        Me.lsvTax.FullRowSelect = True
        Me.lsvTax.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lsvTax.HideSelection = False
        Me.lsvTax.Location = New System.Drawing.Point(124, 20)
        Me.lsvTax.Name = "lsvTax"
        Me.lsvTax.Size = New System.Drawing.Size(284, 150)
        Me.lsvTax.TabIndex = 0
        Me.lsvTax.UseCompatibleStateImageBehavior = False
        Me.lsvTax.View = System.Windows.Forms.View.Details
        'colName
        Me.colName.Text = "Tax"
        Me.colName.Width = 200
        'colAmount
        Me.colAmount.Text = "Rate/Amount"
        Me.colAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colAmount.Width = 80
        'tabStatus
        Me.tabStatus.Controls.Add(Me.grpStatusState)
        Me.tabStatus.Controls.Add(Me.grpStatusFederal)
        Me.tabStatus.Location = New System.Drawing.Point(4, 40)
        Me.tabStatus.Name = "tabStatus"
        Me.tabStatus.Size = New System.Drawing.Size(524, 212)
        Me.tabStatus.TabIndex = 11
        Me.tabStatus.Text = "Tax Status"
        Me.tabStatus.UseVisualStyleBackColor = True
        'grpStatusState
        Me.grpStatusState.Controls.Add(Me.chkStatusSpecial)
        Me.grpStatusState.Controls.Add(Me.lblStatusStateFiling)
        Me.grpStatusState.Controls.Add(Me.cboStatusStateFiling)
        Me.grpStatusState.Controls.Add(Me.lblStatusCurrentState)
        Me.grpStatusState.Controls.Add(Me.txtStatusExemptionsB)
        Me.grpStatusState.Controls.Add(Me.lblStatusExemptionsB)
        Me.grpStatusState.Controls.Add(Me.txtStatusExemptionsA)
        Me.grpStatusState.Controls.Add(Me.lblStatusExemptionsA)
        Me.grpStatusState.Controls.Add(Me.lblStatusState)
        Me.grpStatusState.Controls.Add(Me.cboStatusState)
        Me.grpStatusState.Controls.Add(Me.cboStatusSpecial)
        Me.grpStatusState.Location = New System.Drawing.Point(204, 8)
        Me.grpStatusState.Name = "grpStatusState"
        Me.grpStatusState.Size = New System.Drawing.Size(312, 196)
        Me.grpStatusState.TabIndex = 1
        Me.grpStatusState.TabStop = False
        Me.grpStatusState.Text = "State Income Tax Status"
        'chkStatusSpecial
        Me.chkStatusSpecial.AutoSize = True
        Me.chkStatusSpecial.Location = New System.Drawing.Point(112, 127)
        Me.chkStatusSpecial.Name = "chkStatusSpecial"
        Me.chkStatusSpecial.Size = New System.Drawing.Size(15, 14)
        Me.chkStatusSpecial.TabIndex = 10
        Me.chkStatusSpecial.UseVisualStyleBackColor = True
        Me.chkStatusSpecial.Visible = False
        'lblStatusStateFiling
        Me.lblStatusStateFiling.AutoSize = True
        Me.lblStatusStateFiling.Location = New System.Drawing.Point(36, 64)
        Me.lblStatusStateFiling.Name = "lblStatusStateFiling"
        Me.lblStatusStateFiling.Size = New System.Drawing.Size(67, 13)
        Me.lblStatusStateFiling.TabIndex = 2
        Me.lblStatusStateFiling.Text = "Filing Status:"
        Me.lblStatusStateFiling.Visible = False
        'cboStatusStateFiling
        Me.cboStatusStateFiling.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatusStateFiling.Location = New System.Drawing.Point(112, 60)
        Me.cboStatusStateFiling.MaxDropDownItems = 30
        Me.cboStatusStateFiling.Name = "cboStatusStateFiling"
        Me.cboStatusStateFiling.Size = New System.Drawing.Size(164, 21)
        Me.cboStatusStateFiling.TabIndex = 3
        'lblStatusCurrentState
        Me.lblStatusCurrentState.ForeColor = System.Drawing.Color.Red
        Me.lblStatusCurrentState.Location = New System.Drawing.Point(16, 160)
        Me.lblStatusCurrentState.Name = "lblStatusCurrentState"
        Me.lblStatusCurrentState.Size = New System.Drawing.Size(24, 24)
        Me.lblStatusCurrentState.TabIndex = 8
        Me.lblStatusCurrentState.Visible = False
        'txtStatusExemptionsB
        Me.txtStatusExemptionsB.Location = New System.Drawing.Point(112, 124)
        Me.txtStatusExemptionsB.MaxLength = 8
        Me.txtStatusExemptionsB.Name = "txtStatusExemptionsB"
        Me.txtStatusExemptionsB.Size = New System.Drawing.Size(68, 20)
        Me.txtStatusExemptionsB.TabIndex = 7
        Me.txtStatusExemptionsB.Visible = False
        'lblStatusExemptionsB
        Me.lblStatusExemptionsB.AutoSize = True
        Me.lblStatusExemptionsB.Location = New System.Drawing.Point(36, 128)
        Me.lblStatusExemptionsB.Name = "lblStatusExemptionsB"
        Me.lblStatusExemptionsB.Size = New System.Drawing.Size(0, 13)
        Me.lblStatusExemptionsB.TabIndex = 6
        Me.lblStatusExemptionsB.Visible = False
        'txtStatusExemptionsA
        Me.txtStatusExemptionsA.Location = New System.Drawing.Point(112, 92)
        Me.txtStatusExemptionsA.MaxLength = 8
        Me.txtStatusExemptionsA.Name = "txtStatusExemptionsA"
        Me.txtStatusExemptionsA.Size = New System.Drawing.Size(68, 20)
        Me.txtStatusExemptionsA.TabIndex = 5
        Me.txtStatusExemptionsA.Visible = False
        'lblStatusExemptionsA
        Me.lblStatusExemptionsA.AutoSize = True
        Me.lblStatusExemptionsA.Location = New System.Drawing.Point(36, 96)
        Me.lblStatusExemptionsA.Name = "lblStatusExemptionsA"
        Me.lblStatusExemptionsA.Size = New System.Drawing.Size(0, 13)
        Me.lblStatusExemptionsA.TabIndex = 4
        Me.lblStatusExemptionsA.Visible = False
        'lblStatusState
        Me.lblStatusState.AutoSize = True
        Me.lblStatusState.Location = New System.Drawing.Point(36, 32)
        Me.lblStatusState.Name = "lblStatusState"
        Me.lblStatusState.Size = New System.Drawing.Size(35, 13)
        Me.lblStatusState.TabIndex = 0
        Me.lblStatusState.Text = "State:"
        'cboStatusState
        Me.cboStatusState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatusState.Location = New System.Drawing.Point(112, 28)
        Me.cboStatusState.MaxDropDownItems = 20
        Me.cboStatusState.Name = "cboStatusState"
        Me.cboStatusState.Size = New System.Drawing.Size(164, 21)
        Me.cboStatusState.TabIndex = 1
        'cboStatusSpecial
        Me.cboStatusSpecial.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatusSpecial.Location = New System.Drawing.Point(112, 124)
        Me.cboStatusSpecial.MaxDropDownItems = 30
        Me.cboStatusSpecial.Name = "cboStatusSpecial"
        Me.cboStatusSpecial.Size = New System.Drawing.Size(164, 21)
        Me.cboStatusSpecial.TabIndex = 9
        Me.cboStatusSpecial.Visible = False
        'grpStatusFederal
        Me.grpStatusFederal.Controls.Add(Me.lblStatusFedFiling)
        Me.grpStatusFederal.Controls.Add(Me.cboStatusFedFiling)
        Me.grpStatusFederal.Controls.Add(Me.txtStatusFedExemptions)
        Me.grpStatusFederal.Controls.Add(Me.lblStatusFedExemptions)
        Me.grpStatusFederal.Location = New System.Drawing.Point(12, 8)
        Me.grpStatusFederal.Name = "grpStatusFederal"
        Me.grpStatusFederal.Size = New System.Drawing.Size(180, 196)
        Me.grpStatusFederal.TabIndex = 0
        Me.grpStatusFederal.TabStop = False
        Me.grpStatusFederal.Text = "Federal Income Tax Status"
        'lblStatusFedFiling
        Me.lblStatusFedFiling.AutoSize = True
        Me.lblStatusFedFiling.Location = New System.Drawing.Point(12, 32)
        Me.lblStatusFedFiling.Name = "lblStatusFedFiling"
        Me.lblStatusFedFiling.Size = New System.Drawing.Size(67, 13)
        Me.lblStatusFedFiling.TabIndex = 0
        Me.lblStatusFedFiling.Text = "Filing Status:"
        'cboStatusFedFiling
        Me.cboStatusFedFiling.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatusFedFiling.Items.AddRange(New Object() {"Single", "Married"})
        Me.cboStatusFedFiling.Location = New System.Drawing.Point(92, 28)
        Me.cboStatusFedFiling.Name = "cboStatusFedFiling"
        Me.cboStatusFedFiling.Size = New System.Drawing.Size(68, 21)
        Me.cboStatusFedFiling.TabIndex = 1
        'txtStatusFedExemptions
        Me.txtStatusFedExemptions.Location = New System.Drawing.Point(92, 60)
        Me.txtStatusFedExemptions.MaxLength = 3
        Me.txtStatusFedExemptions.Name = "txtStatusFedExemptions"
        Me.txtStatusFedExemptions.Size = New System.Drawing.Size(68, 20)
        Me.txtStatusFedExemptions.TabIndex = 3
        'lblStatusFedExemptions
        Me.lblStatusFedExemptions.AutoSize = True
        Me.lblStatusFedExemptions.Location = New System.Drawing.Point(12, 64)
        Me.lblStatusFedExemptions.Name = "lblStatusFedExemptions"
        Me.lblStatusFedExemptions.Size = New System.Drawing.Size(64, 13)
        Me.lblStatusFedExemptions.TabIndex = 2
        Me.lblStatusFedExemptions.Text = "Exemptions:"
        'tabDeductions
        Me.tabDeductions.Controls.Add(Me.pnlDedSize)
        Me.tabDeductions.Controls.Add(Me.btnDedDelete)
        Me.tabDeductions.Controls.Add(Me.btnDedModify)
        Me.tabDeductions.Controls.Add(Me.btnDedAdd)
        Me.tabDeductions.Controls.Add(Me.lsvDed)
        Me.tabDeductions.Location = New System.Drawing.Point(4, 40)
        Me.tabDeductions.Name = "tabDeductions"
        Me.tabDeductions.Size = New System.Drawing.Size(524, 212)
        Me.tabDeductions.TabIndex = 5
        Me.tabDeductions.Text = "Deductions"
        Me.tabDeductions.UseVisualStyleBackColor = True
        'pnlDedSize
        Me.pnlDedSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlDedSize.Location = New System.Drawing.Point(124, 6)
        Me.pnlDedSize.Name = "pnlDedSize"
        Me.pnlDedSize.Size = New System.Drawing.Size(284, 8)
        Me.pnlDedSize.TabIndex = 7
        Me.pnlDedSize.Visible = False
        'btnDedDelete
        Me.btnDedDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDedDelete.Location = New System.Drawing.Point(316, 172)
        Me.btnDedDelete.Name = "btnDedDelete"
        Me.btnDedDelete.Size = New System.Drawing.Size(92, 24)
        Me.btnDedDelete.TabIndex = 3
        Me.btnDedDelete.Text = "Delete"
        'btnDedModify
        Me.btnDedModify.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDedModify.Location = New System.Drawing.Point(220, 172)
        Me.btnDedModify.Name = "btnDedModify"
        Me.btnDedModify.Size = New System.Drawing.Size(92, 24)
        Me.btnDedModify.TabIndex = 2
        Me.btnDedModify.Text = "Modify..."
        'btnDedAdd
        Me.btnDedAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDedAdd.Location = New System.Drawing.Point(124, 172)
        Me.btnDedAdd.Name = "btnDedAdd"
        Me.btnDedAdd.Size = New System.Drawing.Size(92, 24)
        Me.btnDedAdd.TabIndex = 1
        Me.btnDedAdd.Text = "Add..."
        'lsvDed
        Me.lsvDed.AutoArrange = False
        Me.lsvDed.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colDeduction, Me.colDedRate})
        Me.lsvDed.FullRowSelect = True
        Me.lsvDed.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lsvDed.HideSelection = False
        Me.lsvDed.Location = New System.Drawing.Point(124, 20)
        Me.lsvDed.Name = "lsvDed"
        Me.lsvDed.Size = New System.Drawing.Size(284, 150)
        Me.lsvDed.TabIndex = 0
        Me.lsvDed.UseCompatibleStateImageBehavior = False
        Me.lsvDed.View = System.Windows.Forms.View.Details
        'colDeduction
        Me.colDeduction.Text = "Deduction"
        Me.colDeduction.Width = 200
        'colDedRate
        Me.colDedRate.Text = "Rate/Amount"
        Me.colDedRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colDedRate.Width = 80
        'tabDirectDeposit
        Me.tabDirectDeposit.Controls.Add(Me.grpDDEntryClass)
        Me.tabDirectDeposit.Controls.Add(Me.pnlDDSize)
        Me.tabDirectDeposit.Controls.Add(Me.rptDDDown)
        Me.tabDirectDeposit.Controls.Add(Me.rptDDUp)
        Me.tabDirectDeposit.Controls.Add(Me.btnDDDelete)
        Me.tabDirectDeposit.Controls.Add(Me.btnDDModify)
        Me.tabDirectDeposit.Controls.Add(Me.btnDDAdd)
        Me.tabDirectDeposit.Controls.Add(Me.lsvDD)
        Me.tabDirectDeposit.Location = New System.Drawing.Point(4, 40)
        Me.tabDirectDeposit.Name = "tabDirectDeposit"
        Me.tabDirectDeposit.Size = New System.Drawing.Size(524, 212)
        Me.tabDirectDeposit.TabIndex = 7
        Me.tabDirectDeposit.Text = "Direct Deposit"
        Me.tabDirectDeposit.UseVisualStyleBackColor = True
        'grpDDEntryClass
        Me.grpDDEntryClass.Controls.Add(Me.rdoDD_CCD)
        Me.grpDDEntryClass.Controls.Add(Me.rdoDD_PPD)
        Me.grpDDEntryClass.Enabled = False
        Me.grpDDEntryClass.Location = New System.Drawing.Point(17, 10)
        Me.grpDDEntryClass.Name = "grpDDEntryClass"
        Me.grpDDEntryClass.Size = New System.Drawing.Size(153, 156)
        Me.grpDDEntryClass.TabIndex = 0
        Me.grpDDEntryClass.TabStop = False
        Me.grpDDEntryClass.Text = "Standard Entry Class"
        'rdoDD_CCD
        Me.rdoDD_CCD.Location = New System.Drawing.Point(13, 77)
        Me.rdoDD_CCD.Name = "rdoDD_CCD"
        Me.rdoDD_CCD.Size = New System.Drawing.Size(126, 44)
        Me.rdoDD_CCD.TabIndex = 1
        Me.rdoDD_CCD.TabStop = True
        Me.rdoDD_CCD.Text = "Cash Concentration or Disbursement (CCD)"
        Me.rdoDD_CCD.UseVisualStyleBackColor = True
        'rdoDD_PPD
        Me.rdoDD_PPD.Location = New System.Drawing.Point(13, 27)
        Me.rdoDD_PPD.Name = "rdoDD_PPD"
        Me.rdoDD_PPD.Size = New System.Drawing.Size(126, 44)
        Me.rdoDD_PPD.TabIndex = 0
        Me.rdoDD_PPD.TabStop = True
        Me.rdoDD_PPD.Text = "Prearranged Payment and Deposit (PPD)"
        Me.rdoDD_PPD.UseVisualStyleBackColor = True
        'pnlDDSize
        Me.pnlDDSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlDDSize.Location = New System.Drawing.Point(176, 2)
        Me.pnlDDSize.Name = "pnlDDSize"
        Me.pnlDDSize.Size = New System.Drawing.Size(306, 10)
        Me.pnlDDSize.TabIndex = 1
        Me.pnlDDSize.Visible = False
        'rptDDDown
        Me.rptDDDown.Location = New System.Drawing.Point(488, 90)
        Me.rptDDDown.Name = "rptDDDown"
        Me.rptDDDown.Orientation = RenbeTix.Support.cEnum.Orientation.vbDOWN
        Me.rptDDDown.Size = New System.Drawing.Size(20, 20)
        Me.rptDDDown.TabIndex = 7
        Me.rptDDDown.TabStop = False
        'rptDDUp
        Me.rptDDUp.Location = New System.Drawing.Point(488, 64)
        Me.rptDDUp.Name = "rptDDUp"
        Me.rptDDUp.Orientation = RenbeTix.Support.cEnum.Orientation.vbUP
        Me.rptDDUp.Size = New System.Drawing.Size(20, 20)
        Me.rptDDUp.TabIndex = 6
        Me.rptDDUp.TabStop = False
        'btnDDDelete
        Me.btnDDDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDDDelete.Location = New System.Drawing.Point(378, 169)
        Me.btnDDDelete.Name = "btnDDDelete"
        Me.btnDDDelete.Size = New System.Drawing.Size(92, 24)
        Me.btnDDDelete.TabIndex = 5
        Me.btnDDDelete.Text = "Delete"
        'btnDDModify
        Me.btnDDModify.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDDModify.Location = New System.Drawing.Point(282, 169)
        Me.btnDDModify.Name = "btnDDModify"
        Me.btnDDModify.Size = New System.Drawing.Size(92, 24)
        Me.btnDDModify.TabIndex = 4
        Me.btnDDModify.Text = "Modify..."
        'btnDDAdd
        Me.btnDDAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDDAdd.Location = New System.Drawing.Point(186, 169)
        Me.btnDDAdd.Name = "btnDDAdd"
        Me.btnDDAdd.Size = New System.Drawing.Size(92, 24)
        Me.btnDDAdd.TabIndex = 3
        Me.btnDDAdd.Text = "Add..."
        'lsvDD
        Me.lsvDD.AutoArrange = False
        Me.lsvDD.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colIndex, Me.colACH, Me.colAccount, Me.ColumnHeader1})
        Me.lsvDD.FullRowSelect = True
        Me.lsvDD.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lsvDD.HideSelection = False
        Me.lsvDD.Location = New System.Drawing.Point(176, 16)
        Me.lsvDD.MultiSelect = False
        Me.lsvDD.Name = "lsvDD"
        Me.lsvDD.Size = New System.Drawing.Size(306, 150)
        Me.lsvDD.TabIndex = 2
        Me.lsvDD.UseCompatibleStateImageBehavior = False
        Me.lsvDD.View = System.Windows.Forms.View.Details
        'colIndex
        Me.colIndex.Width = 0
        'colACH
        Me.colACH.Text = "Bank Routing No."
        Me.colACH.Width = 100
        'colAccount
        Me.colAccount.Text = "Account No."
        Me.colAccount.Width = 120
        'ColumnHeader1
        Me.ColumnHeader1.Text = "Amount/Pct"
        Me.ColumnHeader1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader1.Width = 80
        'tabJobs
        Me.tabJobs.Controls.Add(Me.grpJobJX)
        Me.tabJobs.Controls.Add(Me.grpJobDp)
        Me.tabJobs.Location = New System.Drawing.Point(4, 40)
        Me.tabJobs.Name = "tabJobs"
        Me.tabJobs.Size = New System.Drawing.Size(524, 212)
        Me.tabJobs.TabIndex = 8
        Me.tabJobs.Text = "Departments/Job Costing"
        Me.tabJobs.UseVisualStyleBackColor = True
        'grpJobJX
        Me.grpJobJX.Controls.Add(Me.cboJobJ3)
        Me.grpJobJX.Controls.Add(Me.lblJobJ3)
        Me.grpJobJX.Controls.Add(Me.cboJobJ2)
        Me.grpJobJX.Controls.Add(Me.lblJobJ2)
        Me.grpJobJX.Controls.Add(Me.chkJob)
        Me.grpJobJX.Controls.Add(Me.cboJobJ1)
        Me.grpJobJX.Controls.Add(Me.lblJobJ1)
        Me.grpJobJX.Location = New System.Drawing.Point(46, 66)
        Me.grpJobJX.Name = "grpJobJX"
        Me.grpJobJX.Size = New System.Drawing.Size(432, 132)
        Me.grpJobJX.TabIndex = 1
        Me.grpJobJX.TabStop = False
        Me.grpJobJX.Text = "Job Costing"
        'cboJobJ3
        Me.cboJobJ3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJobJ3.Location = New System.Drawing.Point(160, 104)
        Me.cboJobJ3.Name = "cboJobJ3"
        Me.cboJobJ3.Size = New System.Drawing.Size(204, 21)
        Me.cboJobJ3.TabIndex = 6
        'lblJobJ3
        Me.lblJobJ3.AutoSize = True
        Me.lblJobJ3.Location = New System.Drawing.Point(44, 108)
        Me.lblJobJ3.Name = "lblJobJ3"
        Me.lblJobJ3.Size = New System.Drawing.Size(109, 13)
        Me.lblJobJ3.TabIndex = 5
        Me.lblJobJ3.Text = "Default Job Category:"
        'cboJobJ2
        Me.cboJobJ2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJobJ2.Location = New System.Drawing.Point(160, 76)
        Me.cboJobJ2.Name = "cboJobJ2"
        Me.cboJobJ2.Size = New System.Drawing.Size(204, 21)
        Me.cboJobJ2.TabIndex = 4
        'lblJobJ2
        Me.lblJobJ2.AutoSize = True
        Me.lblJobJ2.Location = New System.Drawing.Point(44, 80)
        Me.lblJobJ2.Name = "lblJobJ2"
        Me.lblJobJ2.Size = New System.Drawing.Size(92, 13)
        Me.lblJobJ2.TabIndex = 3
        Me.lblJobJ2.Text = "Default Job Class:"
        'chkJob
        Me.chkJob.AutoSize = True
        Me.chkJob.Location = New System.Drawing.Point(44, 24)
        Me.chkJob.Name = "chkJob"
        Me.chkJob.Size = New System.Drawing.Size(78, 17)
        Me.chkJob.TabIndex = 0
        Me.chkJob.Text = "Pay by job."
        'cboJobJ1
        Me.cboJobJ1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJobJ1.Location = New System.Drawing.Point(160, 48)
        Me.cboJobJ1.Name = "cboJobJ1"
        Me.cboJobJ1.Size = New System.Drawing.Size(204, 21)
        Me.cboJobJ1.TabIndex = 2
        'lblJobJ1
        Me.lblJobJ1.AutoSize = True
        Me.lblJobJ1.Location = New System.Drawing.Point(44, 52)
        Me.lblJobJ1.Name = "lblJobJ1"
        Me.lblJobJ1.Size = New System.Drawing.Size(92, 13)
        Me.lblJobJ1.TabIndex = 1
        Me.lblJobJ1.Text = "Default Job Code:"
        'grpJobDp
        Me.grpJobDp.Controls.Add(Me.cboJobDp)
        Me.grpJobDp.Controls.Add(Me.lblJobDp)
        Me.grpJobDp.Location = New System.Drawing.Point(46, 14)
        Me.grpJobDp.Name = "grpJobDp"
        Me.grpJobDp.Size = New System.Drawing.Size(432, 44)
        Me.grpJobDp.TabIndex = 0
        Me.grpJobDp.TabStop = False
        Me.grpJobDp.Text = "Departments"
        'cboJobDp
        Me.cboJobDp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJobDp.Location = New System.Drawing.Point(160, 16)
        Me.cboJobDp.Name = "cboJobDp"
        Me.cboJobDp.Size = New System.Drawing.Size(204, 21)
        Me.cboJobDp.TabIndex = 1
        'lblJobDp
        Me.lblJobDp.AutoSize = True
        Me.lblJobDp.Location = New System.Drawing.Point(44, 20)
        Me.lblJobDp.Name = "lblJobDp"
        Me.lblJobDp.Size = New System.Drawing.Size(102, 13)
        Me.lblJobDp.TabIndex = 0
        Me.lblJobDp.Text = "Default Department:"
        'tabCustom
        Me.tabCustom.Controls.Add(Me.customInput7)
        Me.tabCustom.Controls.Add(Me.customInput6)
        Me.tabCustom.Controls.Add(Me.CustomInputSlot5)
        Me.tabCustom.Controls.Add(Me.CustomInputSlot4)
        Me.tabCustom.Controls.Add(Me.CustomInputSlot3)
        Me.tabCustom.Controls.Add(Me.CustomInputSlot2)
        Me.tabCustom.Controls.Add(Me.CustomInputSlot0)
        Me.tabCustom.Controls.Add(Me.CustomInputSlot1)
        Me.tabCustom.Controls.Add(Me.lblCustom7)
        Me.tabCustom.Controls.Add(Me.lblCustom6)
        Me.tabCustom.Controls.Add(Me.lblCustom5)
        Me.tabCustom.Controls.Add(Me.lblCustom4)
        Me.tabCustom.Controls.Add(Me.lblCustom3)
        Me.tabCustom.Controls.Add(Me.lblCustom2)
        Me.tabCustom.Controls.Add(Me.lblCustom1)
        Me.tabCustom.Controls.Add(Me.lblCustom0)
        Me.tabCustom.Location = New System.Drawing.Point(4, 40)
        Me.tabCustom.Name = "tabCustom"
        Me.tabCustom.Size = New System.Drawing.Size(524, 212)
        Me.tabCustom.TabIndex = 10
        Me.tabCustom.Text = "Custom Data"
        Me.tabCustom.UseVisualStyleBackColor = True
        'inp7
        Me.customInput7.Location = New System.Drawing.Point(368, 124)
        Me.customInput7.MaxLength = 20
        Me.customInput7.Mode = RenbeTix.Support.cEnum.InputMode.AlphaNumeric
        Me.customInput7.Name = "inp7"
        Me.customInput7.Size = New System.Drawing.Size(116, 20)
        Me.customInput7.TabIndex = 15
        'inp6
        Me.customInput6.Location = New System.Drawing.Point(368, 92)
        Me.customInput6.MaxLength = 20
        Me.customInput6.Mode = RenbeTix.Support.cEnum.InputMode.AlphaNumeric
        Me.customInput6.Name = "inp6"
        Me.customInput6.Size = New System.Drawing.Size(116, 20)
        Me.customInput6.TabIndex = 13
        'CustomInputSlot5
        Me.CustomInputSlot5.Location = New System.Drawing.Point(368, 60)
        Me.CustomInputSlot5.MaxLength = 20
        Me.CustomInputSlot5.Mode = RenbeTix.Support.cEnum.InputMode.AlphaNumeric
        Me.CustomInputSlot5.Name = "inp5"
        Me.CustomInputSlot5.Size = New System.Drawing.Size(116, 20)
        Me.CustomInputSlot5.TabIndex = 11
        'CustomInputSlot4
        Me.CustomInputSlot4.Location = New System.Drawing.Point(368, 28)
        Me.CustomInputSlot4.MaxLength = 20
        Me.CustomInputSlot4.Mode = RenbeTix.Support.cEnum.InputMode.AlphaNumeric
        Me.CustomInputSlot4.Name = "inp4"
        Me.CustomInputSlot4.Size = New System.Drawing.Size(116, 20)
        Me.CustomInputSlot4.TabIndex = 9
        'CustomInputSlot3
        Me.CustomInputSlot3.Location = New System.Drawing.Point(124, 124)
        Me.CustomInputSlot3.MaxLength = 20
        Me.CustomInputSlot3.Mode = RenbeTix.Support.cEnum.InputMode.AlphaNumeric
        Me.CustomInputSlot3.Name = "inp3"
        Me.CustomInputSlot3.Size = New System.Drawing.Size(116, 20)
        Me.CustomInputSlot3.TabIndex = 7
        'CustomInputSlot2
        Me.CustomInputSlot2.Location = New System.Drawing.Point(124, 92)
        Me.CustomInputSlot2.MaxLength = 20
        Me.CustomInputSlot2.Mode = RenbeTix.Support.cEnum.InputMode.AlphaNumeric
        Me.CustomInputSlot2.Name = "inp2"
        Me.CustomInputSlot2.Size = New System.Drawing.Size(116, 20)
        Me.CustomInputSlot2.TabIndex = 5
        'CustomInputSlot0
        Me.CustomInputSlot0.Location = New System.Drawing.Point(124, 28)
        Me.CustomInputSlot0.MaxLength = 20
        Me.CustomInputSlot0.Mode = RenbeTix.Support.cEnum.InputMode.AlphaNumeric
        Me.CustomInputSlot0.Name = "inp0"
        Me.CustomInputSlot0.Size = New System.Drawing.Size(116, 20)
        Me.CustomInputSlot0.TabIndex = 1
        'CustomInputSlot1
        Me.CustomInputSlot1.Location = New System.Drawing.Point(124, 60)
        Me.CustomInputSlot1.MaxLength = 20
        Me.CustomInputSlot1.Mode = RenbeTix.Support.cEnum.InputMode.AlphaNumeric
        Me.CustomInputSlot1.Name = "inp1"
        Me.CustomInputSlot1.Size = New System.Drawing.Size(116, 20)
        Me.CustomInputSlot1.TabIndex = 3
        'lblCustom7
        Me.lblCustom7.AutoSize = True
        Me.lblCustom7.Location = New System.Drawing.Point(272, 128)
        Me.lblCustom7.Name = "lblCustom7"
        Me.lblCustom7.Size = New System.Drawing.Size(0, 13)
        Me.lblCustom7.TabIndex = 14
        'lblCustom6
        Me.lblCustom6.AutoSize = True
        Me.lblCustom6.Location = New System.Drawing.Point(272, 96)
        Me.lblCustom6.Name = "lblCustom6"
        Me.lblCustom6.Size = New System.Drawing.Size(0, 13)
        Me.lblCustom6.TabIndex = 12
        'lblCustom5
        Me.lblCustom5.AutoSize = True
        Me.lblCustom5.Location = New System.Drawing.Point(272, 64)
        Me.lblCustom5.Name = "lblCustom5"
        Me.lblCustom5.Size = New System.Drawing.Size(0, 13)
        Me.lblCustom5.TabIndex = 10
        'lblCustom4
        Me.lblCustom4.AutoSize = True
        Me.lblCustom4.Location = New System.Drawing.Point(272, 32)
        Me.lblCustom4.Name = "lblCustom4"
        Me.lblCustom4.Size = New System.Drawing.Size(0, 13)
        Me.lblCustom4.TabIndex = 8
        'lblCustom3
        Me.lblCustom3.AutoSize = True
        Me.lblCustom3.Location = New System.Drawing.Point(28, 128)
        Me.lblCustom3.Name = "lblCustom3"
        Me.lblCustom3.Size = New System.Drawing.Size(0, 13)
        Me.lblCustom3.TabIndex = 6
        'lblCustom2
        Me.lblCustom2.AutoSize = True
        Me.lblCustom2.Location = New System.Drawing.Point(28, 96)
        Me.lblCustom2.Name = "lblCustom2"
        Me.lblCustom2.Size = New System.Drawing.Size(0, 13)
        Me.lblCustom2.TabIndex = 4
        'lblCustom1
        Me.lblCustom1.AutoSize = True
        Me.lblCustom1.Location = New System.Drawing.Point(28, 64)
        Me.lblCustom1.Name = "lblCustom1"
        Me.lblCustom1.Size = New System.Drawing.Size(0, 13)
        Me.lblCustom1.TabIndex = 2
        'lblCustom0
        Me.lblCustom0.AutoSize = True
        Me.lblCustom0.Location = New System.Drawing.Point(28, 32)
        Me.lblCustom0.Name = "lblCustom0"
        Me.lblCustom0.Size = New System.Drawing.Size(0, 13)
        Me.lblCustom0.TabIndex = 0
        'tabNotes
        Me.tabNotes.Controls.Add(Me.btnNotesPrint)
        Me.tabNotes.Controls.Add(Me.btnNotesNew)
        Me.tabNotes.Controls.Add(Me.txtNotes)
        Me.tabNotes.Location = New System.Drawing.Point(4, 40)
        Me.tabNotes.Name = "tabNotes"
        Me.tabNotes.Size = New System.Drawing.Size(524, 212)
        Me.tabNotes.TabIndex = 6
        Me.tabNotes.Text = "Notes"
        Me.tabNotes.UseVisualStyleBackColor = True
        'btnNotesPrint
        Me.btnNotesPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNotesPrint.Location = New System.Drawing.Point(406, 50)
        Me.btnNotesPrint.Name = "btnNotesPrint"
        Me.btnNotesPrint.Size = New System.Drawing.Size(96, 24)
        Me.btnNotesPrint.TabIndex = 2
        Me.btnNotesPrint.Text = "Print Notes"
        'btnNotesNew
        Me.btnNotesNew.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNotesNew.Location = New System.Drawing.Point(406, 18)
        Me.btnNotesNew.Name = "btnNotesNew"
        Me.btnNotesNew.Size = New System.Drawing.Size(96, 24)
        Me.btnNotesNew.TabIndex = 1
        Me.btnNotesNew.Text = "New Note"
        'txtNotes
        Me.txtNotes.AcceptsReturn = True
        Me.txtNotes.AcceptsTab = True
        Me.txtNotes.Location = New System.Drawing.Point(22, 18)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(368, 176)
        Me.txtNotes.TabIndex = 0
        'grpGroups
        Me.grpGroups.Controls.Add(Me.chkGroupD)
        Me.grpGroups.Controls.Add(Me.chkGroupB)
        Me.grpGroups.Controls.Add(Me.chkGroupF)
        Me.grpGroups.Controls.Add(Me.chkGroupH)
        Me.grpGroups.Controls.Add(Me.chkGroupE)
        Me.grpGroups.Controls.Add(Me.chkGroupA)
        Me.grpGroups.Controls.Add(Me.chkGroupC)
        Me.grpGroups.Controls.Add(Me.chkGroupG)
        Me.grpGroups.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpGroups.Location = New System.Drawing.Point(568, 180)
        Me.grpGroups.Name = "grpGroups"
        Me.grpGroups.Size = New System.Drawing.Size(96, 224)
        Me.grpGroups.TabIndex = 22
        Me.grpGroups.TabStop = False
        Me.grpGroups.Text = "Groups"
        Me.grpGroups.Visible = False
        'chkGroupD
        Me.chkGroupD.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkGroupD.Location = New System.Drawing.Point(8, 96)
        Me.chkGroupD.Name = "chkGroupD"
        Me.chkGroupD.Size = New System.Drawing.Size(84, 16)
        Me.chkGroupD.TabIndex = 3
        'chkGroupB
        Me.chkGroupB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkGroupB.Location = New System.Drawing.Point(8, 48)
        Me.chkGroupB.Name = "chkGroupB"
        Me.chkGroupB.Size = New System.Drawing.Size(84, 16)
        Me.chkGroupB.TabIndex = 1
        'chkGroupF
        Me.chkGroupF.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkGroupF.Location = New System.Drawing.Point(8, 144)
        Me.chkGroupF.Name = "chkGroupF"
        Me.chkGroupF.Size = New System.Drawing.Size(84, 16)
        Me.chkGroupF.TabIndex = 5
        'chkGroupH
        Me.chkGroupH.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkGroupH.Location = New System.Drawing.Point(8, 192)
        Me.chkGroupH.Name = "chkGroupH"
        Me.chkGroupH.Size = New System.Drawing.Size(84, 16)
        Me.chkGroupH.TabIndex = 7
        'chkGroupE
        Me.chkGroupE.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkGroupE.Location = New System.Drawing.Point(8, 120)
        Me.chkGroupE.Name = "chkGroupE"
        Me.chkGroupE.Size = New System.Drawing.Size(84, 16)
        Me.chkGroupE.TabIndex = 4
        'chkGroupA
        Me.chkGroupA.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkGroupA.Location = New System.Drawing.Point(8, 24)
        Me.chkGroupA.Name = "chkGroupA"
        Me.chkGroupA.Size = New System.Drawing.Size(84, 16)
        Me.chkGroupA.TabIndex = 0
        'chkGroupC
        Me.chkGroupC.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkGroupC.Location = New System.Drawing.Point(8, 72)
        Me.chkGroupC.Name = "chkGroupC"
        Me.chkGroupC.Size = New System.Drawing.Size(84, 16)
        Me.chkGroupC.TabIndex = 2
        'chkGroupG
        Me.chkGroupG.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkGroupG.Location = New System.Drawing.Point(8, 168)
        Me.chkGroupG.Name = "chkGroupG"
        Me.chkGroupG.Size = New System.Drawing.Size(84, 16)
        Me.chkGroupG.TabIndex = 6
        'frmRcMod
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.CausesValidation = False
        Me.ClientSize = New System.Drawing.Size(686, 424)
        Me.Controls.Add(Me.grpGroups)
        Me.Controls.Add(Me.MainTabs)
        Me.Controls.Add(Me.chkDefaultRc)
        Me.Controls.Add(Me.cboSuffix)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.cboPrefix)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.cboStatus)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.lblSSAN)
        Me.Controls.Add(Me.txtSSAN)
        Me.Controls.Add(Me.txtFederalEIN)
        Me.Controls.Add(Me.txtMiddleName)
        Me.Controls.Add(Me.txtFirstName)
        Me.Controls.Add(Me.txtLastName)
        Me.Controls.Add(Me.lblFederalEIN)
        Me.Controls.Add(Me.lblSuffix)
        Me.Controls.Add(Me.lblPrefix)
        Me.Controls.Add(Me.lblMiddleName)
        Me.Controls.Add(Me.lblFirstName)
        Me.Controls.Add(Me.lblLastName)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRcMod"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.MainTabs.ResumeLayout(False)
        Me.tabAddress.ResumeLayout(False)
        Me.tabAddress.PerformLayout()
        Me.tabPersonal.ResumeLayout(False)
        Me.tabPersonal.PerformLayout()
        Me.tabAccount.ResumeLayout(False)
        Me.tabAccount.PerformLayout()
        Me.pnlAccountR.ResumeLayout(False)
        Me.pnlAccountR.PerformLayout()
        Me.pnlAccountR1.ResumeLayout(False)
        Me.pnlAccountR1.PerformLayout()
        Me.grpAccountTermination.ResumeLayout(False)
        Me.grpAccountTermination.PerformLayout()
        Me.pnlAccountMISC.ResumeLayout(False)
        Me.pnlAccountMISC.PerformLayout()
        Me.tabCompensations.ResumeLayout(False)
        Me.tabTaxes.ResumeLayout(False)
        Me.tabStatus.ResumeLayout(False)
        Me.grpStatusState.ResumeLayout(False)
        Me.grpStatusState.PerformLayout()
        Me.grpStatusFederal.ResumeLayout(False)
        Me.grpStatusFederal.PerformLayout()
        Me.tabDeductions.ResumeLayout(False)
        Me.tabDirectDeposit.ResumeLayout(False)
        Me.grpDDEntryClass.ResumeLayout(False)
        Me.tabJobs.ResumeLayout(False)
        Me.grpJobJX.ResumeLayout(False)
        Me.grpJobJX.PerformLayout()
        Me.grpJobDp.ResumeLayout(False)
        Me.grpJobDp.PerformLayout()
        Me.tabCustom.ResumeLayout(False)
        Me.tabCustom.PerformLayout()
        Me.tabNotes.ResumeLayout(False)
        Me.tabNotes.PerformLayout()
        Me.grpGroups.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
