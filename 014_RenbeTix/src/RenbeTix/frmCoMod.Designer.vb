Namespace RenbeTix
Partial Public Class frmCoMod
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.MainTabs = New System.Windows.Forms.TabControl()
        Me.tabAddress = New System.Windows.Forms.TabPage()
        Me.btnAddressAdvanced = New System.Windows.Forms.Button()
        Me.usrAddressState = New RenbeTix.Controls.StatePicker()
        Me.txtAddressPostalCode = New System.Windows.Forms.TextBox()
        Me.lblAddressPostalCode = New System.Windows.Forms.Label()
        Me.lblAddressState = New System.Windows.Forms.Label()
        Me.txtAddressCity = New System.Windows.Forms.TextBox()
        Me.lblAddressCity = New System.Windows.Forms.Label()
        Me.txtAddressStreet2 = New System.Windows.Forms.TextBox()
        Me.lblAddressStreet2 = New System.Windows.Forms.Label()
        Me.txtAddressStreet1 = New System.Windows.Forms.TextBox()
        Me.lblAddressStreet1 = New System.Windows.Forms.Label()
        Me.tabContact = New System.Windows.Forms.TabPage()
        Me.txtContactTitle = New System.Windows.Forms.TextBox()
        Me.lblContactTitle = New System.Windows.Forms.Label()
        Me.txtContactMobile = New System.Windows.Forms.TextBox()
        Me.lblContactMobile = New System.Windows.Forms.Label()
        Me.txtContactEmail = New System.Windows.Forms.TextBox()
        Me.lblContactEmail = New System.Windows.Forms.Label()
        Me.txtContactFax = New System.Windows.Forms.TextBox()
        Me.lblContactFax = New System.Windows.Forms.Label()
        Me.txtContactTelephone = New System.Windows.Forms.TextBox()
        Me.lblContactTelephone = New System.Windows.Forms.Label()
        Me.txtContactName = New System.Windows.Forms.TextBox()
        Me.lblContactName = New System.Windows.Forms.Label()
        Me.tabSettings = New System.Windows.Forms.TabPage()
        Me.txtSettingsNameControl = New System.Windows.Forms.TextBox()
        Me.lblSettingsNameControl = New System.Windows.Forms.Label()
        Me.chkSettingsLeaveCheck = New System.Windows.Forms.CheckBox()
        Me.chkSettingsLastRaise = New System.Windows.Forms.CheckBox()
        Me.chkSettingsOvertime = New System.Windows.Forms.CheckBox()
        Me.txtSettingsEmail = New System.Windows.Forms.TextBox()
        Me.lblSettingsEmail = New System.Windows.Forms.Label()
        Me.pnlSettings = New System.Windows.Forms.Panel()
        Me.lblSettingsMinWage = New System.Windows.Forms.Label()
        Me.txtSettingsMinWage = New System.Windows.Forms.TextBox()
        Me.chkSettingsMinWage = New System.Windows.Forms.CheckBox()
        Me.chkSettingsAddDeductions = New System.Windows.Forms.CheckBox()
        Me.chkSettingsAddTaxes = New System.Windows.Forms.CheckBox()
        Me.chkSettingsAddIncomes = New System.Windows.Forms.CheckBox()
        Me.chkSettingsBackup = New System.Windows.Forms.CheckBox()
        Me.chkSettingsNegativeNetPay = New System.Windows.Forms.CheckBox()
        Me.chkSettingsZeroNetPay = New System.Windows.Forms.CheckBox()
        Me.chkSettingsAfterTheFact = New System.Windows.Forms.CheckBox()
        Me.cboSettingsDateFormat = New System.Windows.Forms.ComboBox()
        Me.lblSettingsDateFormat = New System.Windows.Forms.Label()
        Me.cboSettingsNameFormat = New System.Windows.Forms.ComboBox()
        Me.lblSettingsNameFormat = New System.Windows.Forms.Label()
        Me.tabFederal = New System.Windows.Forms.TabPage()
        Me.txtFederalSSAN = New System.Windows.Forms.TextBox()
        Me.lblFederalSSAN = New System.Windows.Forms.Label()
        Me.grpFederal = New System.Windows.Forms.GroupBox()
        Me.rdoFederalEmPays = New System.Windows.Forms.RadioButton()
        Me.rdoFederalCoPays = New System.Windows.Forms.RadioButton()
        Me.btnFederalAdvanced = New System.Windows.Forms.Button()
        Me.chkFederalRound = New System.Windows.Forms.CheckBox()
        Me.cboFederalType = New System.Windows.Forms.ComboBox()
        Me.lblFederalType = New System.Windows.Forms.Label()
        Me.txtFederalEIN = New System.Windows.Forms.TextBox()
        Me.lblFederalEIN = New System.Windows.Forms.Label()
        Me.tabState = New System.Windows.Forms.TabPage()
        Me.txtStateUI = New System.Windows.Forms.TextBox()
        Me.btnState_TX_UICalc = New System.Windows.Forms.Button()
        Me.btnStateAdditional = New System.Windows.Forms.Button()
        Me.chkState = New System.Windows.Forms.CheckBox()
        Me.grdState = New RenbeTix.Controls.Grid()
        Me.btnStateRemove = New System.Windows.Forms.Button()
        Me.txtStateWH = New System.Windows.Forms.TextBox()
        Me.lblStateUI = New System.Windows.Forms.Label()
        Me.lblStateWH = New System.Windows.Forms.Label()
        Me.btnStateAdd = New System.Windows.Forms.Button()
        Me.lblStateTaxState = New System.Windows.Forms.Label()
        Me.cboState = New System.Windows.Forms.ComboBox()
        Me.tabDirectDeposit = New System.Windows.Forms.TabPage()
        Me.chkDDRemoveDashes = New System.Windows.Forms.CheckBox()
        Me.chkDDIncludeSSAN = New System.Windows.Forms.CheckBox()
        Me.chkDDIntercept = New System.Windows.Forms.CheckBox()
        Me.btnDDAdvanced = New System.Windows.Forms.Button()
        Me.btnOrgSetup = New System.Windows.Forms.Button()
        Me.grpDDFileBalanceOptions = New System.Windows.Forms.GroupBox()
        Me.rdoDDOmitCompany = New System.Windows.Forms.RadioButton()
        Me.rdoDDCompanyZero = New System.Windows.Forms.RadioButton()
        Me.rdoDDBalanced = New System.Windows.Forms.RadioButton()
        Me.tabJobs = New System.Windows.Forms.TabPage()
        Me.lstJob = New System.Windows.Forms.ListBox()
        Me.lblJobCount = New System.Windows.Forms.Label()
        Me.chkJob = New System.Windows.Forms.CheckBox()
        Me.rptJobDown = New RenbeTix.Controls.RepeatButton()
        Me.rptJobUp = New RenbeTix.Controls.RepeatButton()
        Me.btnJobDelete = New System.Windows.Forms.Button()
        Me.btnJobModify = New System.Windows.Forms.Button()
        Me.btnJobAdd = New System.Windows.Forms.Button()
        Me.lblJob = New System.Windows.Forms.Label()
        Me.rdoJobJ3 = New System.Windows.Forms.RadioButton()
        Me.rdoJobJ2 = New System.Windows.Forms.RadioButton()
        Me.rdoJobJ1 = New System.Windows.Forms.RadioButton()
        Me.rdoJobDp = New System.Windows.Forms.RadioButton()
        Me.tabRetire = New System.Windows.Forms.TabPage()
        Me.txtRetirePhone = New System.Windows.Forms.TextBox()
        Me.lblRetirePhone = New System.Windows.Forms.Label()
        Me.txtRetireAdministrator = New System.Windows.Forms.TextBox()
        Me.lblRetireAdministrator = New System.Windows.Forms.Label()
        Me.txtRetireAccount = New System.Windows.Forms.TextBox()
        Me.lblRetireAccount = New System.Windows.Forms.Label()
        Me.txtRetireName = New System.Windows.Forms.TextBox()
        Me.lblRetireName = New System.Windows.Forms.Label()
        Me.tabSignatory = New System.Windows.Forms.TabPage()
        Me.grpSign = New System.Windows.Forms.GroupBox()
        Me.txtSignName = New System.Windows.Forms.TextBox()
        Me.txtSignFAX = New System.Windows.Forms.TextBox()
        Me.lblSignEmail = New System.Windows.Forms.Label()
        Me.lblSignTelephone = New System.Windows.Forms.Label()
        Me.txtSignEmail = New System.Windows.Forms.TextBox()
        Me.txtSignTelephone = New System.Windows.Forms.TextBox()
        Me.lblSignSSAN = New System.Windows.Forms.Label()
        Me.lblSignFAX = New System.Windows.Forms.Label()
        Me.txtSignSSAN = New System.Windows.Forms.TextBox()
        Me.lblSignName = New System.Windows.Forms.Label()
        Me.txtSignTitle = New System.Windows.Forms.TextBox()
        Me.lblSignTitle = New System.Windows.Forms.Label()
        Me.grpSign94x = New System.Windows.Forms.GroupBox()
        Me.btnSignPINReg = New System.Windows.Forms.Button()
        Me.txtSignEfilePIN = New System.Windows.Forms.TextBox()
        Me.lblSignEfilePIN = New System.Windows.Forms.Label()
        Me.tab3rdParty = New System.Windows.Forms.TabPage()
        Me.chk3rdPartyUse = New System.Windows.Forms.CheckBox()
        Me.pnl3rdParty = New System.Windows.Forms.Panel()
        Me.txt3rdPartyPIN = New System.Windows.Forms.TextBox()
        Me.lbl3rdPartyPIN = New System.Windows.Forms.Label()
        Me.txt3rdPartyTelephone = New System.Windows.Forms.TextBox()
        Me.lbl3rdPartyTelephone = New System.Windows.Forms.Label()
        Me.txt3rdPartyName = New System.Windows.Forms.TextBox()
        Me.lbl3rdPartyName = New System.Windows.Forms.Label()
        Me.tabPreparer = New System.Windows.Forms.TabPage()
        Me.chkPrepUse = New System.Windows.Forms.CheckBox()
        Me.pnlPrep = New System.Windows.Forms.Panel()
        Me.txtPrepEmail = New System.Windows.Forms.TextBox()
        Me.lblPrepEmail = New System.Windows.Forms.Label()
        Me.txtPrepPTIN = New System.Windows.Forms.TextBox()
        Me.lblPrepPTIN = New System.Windows.Forms.Label()
        Me.txtPrepLicense = New System.Windows.Forms.TextBox()
        Me.txtPrepFax = New System.Windows.Forms.TextBox()
        Me.txtPrepTitle = New System.Windows.Forms.TextBox()
        Me.txtPrepFirm = New System.Windows.Forms.TextBox()
        Me.txtPrepSSN = New System.Windows.Forms.TextBox()
        Me.txtPrepEIN = New System.Windows.Forms.TextBox()
        Me.usrPrepState = New RenbeTix.Controls.StatePicker()
        Me.txtPrepPostalCode = New System.Windows.Forms.TextBox()
        Me.txtPrepCity = New System.Windows.Forms.TextBox()
        Me.txtPrepStreet2 = New System.Windows.Forms.TextBox()
        Me.txtPrepStreet1 = New System.Windows.Forms.TextBox()
        Me.txtPrepTelephone = New System.Windows.Forms.TextBox()
        Me.txtPrepName = New System.Windows.Forms.TextBox()
        Me.lblPrepLicense = New System.Windows.Forms.Label()
        Me.lblPrepFirmEIN = New System.Windows.Forms.Label()
        Me.lblPrepFax = New System.Windows.Forms.Label()
        Me.lblPrepTitle = New System.Windows.Forms.Label()
        Me.lblPrepFirm = New System.Windows.Forms.Label()
        Me.chkPrepSelfEmployed = New System.Windows.Forms.CheckBox()
        Me.lblPrepSSN = New System.Windows.Forms.Label()
        Me.lblPrepPostalCode = New System.Windows.Forms.Label()
        Me.lblPrepState = New System.Windows.Forms.Label()
        Me.lblPrepCity = New System.Windows.Forms.Label()
        Me.lblPrepStreet2 = New System.Windows.Forms.Label()
        Me.lblPrepStreet1 = New System.Windows.Forms.Label()
        Me.lblPrepTelephone = New System.Windows.Forms.Label()
        Me.lblPrepName = New System.Windows.Forms.Label()
        Me.tabNotes = New System.Windows.Forms.TabPage()
        Me.btnNotesPrint = New System.Windows.Forms.Button()
        Me.btnNotesNew = New System.Windows.Forms.Button()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.cboStatus = New System.Windows.Forms.ComboBox()
        Me.chkLegalName = New System.Windows.Forms.CheckBox()
        Me.txtDBA = New System.Windows.Forms.TextBox()
        Me.lblDBA = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.MainTabs.SuspendLayout()
        Me.tabAddress.SuspendLayout()
        Me.tabContact.SuspendLayout()
        Me.tabSettings.SuspendLayout()
        Me.pnlSettings.SuspendLayout()
        Me.tabFederal.SuspendLayout()
        Me.grpFederal.SuspendLayout()
        Me.tabState.SuspendLayout()
        Me.tabDirectDeposit.SuspendLayout()
        Me.grpDDFileBalanceOptions.SuspendLayout()
        Me.tabJobs.SuspendLayout()
        Me.tabRetire.SuspendLayout()
        Me.tabSignatory.SuspendLayout()
        Me.grpSign.SuspendLayout()
        Me.grpSign94x.SuspendLayout()
        Me.tab3rdParty.SuspendLayout()
        Me.pnl3rdParty.SuspendLayout()
        Me.tabPreparer.SuspendLayout()
        Me.pnlPrep.SuspendLayout()
        Me.tabNotes.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(596, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        '
        'MainTabs
        '
        Me.MainTabs.Controls.Add(Me.tabAddress)
        Me.MainTabs.Controls.Add(Me.tabContact)
        Me.MainTabs.Controls.Add(Me.tabSettings)
        Me.MainTabs.Controls.Add(Me.tabFederal)
        Me.MainTabs.Controls.Add(Me.tabState)
        Me.MainTabs.Controls.Add(Me.tabDirectDeposit)
        Me.MainTabs.Controls.Add(Me.tabJobs)
        Me.MainTabs.Controls.Add(Me.tabRetire)
        Me.MainTabs.Controls.Add(Me.tabSignatory)
        Me.MainTabs.Controls.Add(Me.tab3rdParty)
        Me.MainTabs.Controls.Add(Me.tabPreparer)
        Me.MainTabs.Controls.Add(Me.tabNotes)
        Me.MainTabs.HotTrack = True
        Me.MainTabs.Location = New System.Drawing.Point(16, 72)
        Me.MainTabs.Multiline = True
        Me.MainTabs.Name = "tbs"
        Me.MainTabs.SelectedIndex = 0
        Me.MainTabs.Size = New System.Drawing.Size(560, 336)
        Me.MainTabs.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.MainTabs.TabIndex = 4
        '
        'tabAddress
        '
        Me.tabAddress.BackColor = System.Drawing.Color.Transparent
        Me.tabAddress.Controls.Add(Me.btnAddressAdvanced)
        Me.tabAddress.Controls.Add(Me.usrAddressState)
        Me.tabAddress.Controls.Add(Me.txtAddressPostalCode)
        Me.tabAddress.Controls.Add(Me.lblAddressPostalCode)
        Me.tabAddress.Controls.Add(Me.lblAddressState)
        Me.tabAddress.Controls.Add(Me.txtAddressCity)
        Me.tabAddress.Controls.Add(Me.lblAddressCity)
        Me.tabAddress.Controls.Add(Me.txtAddressStreet2)
        Me.tabAddress.Controls.Add(Me.lblAddressStreet2)
        Me.tabAddress.Controls.Add(Me.txtAddressStreet1)
        Me.tabAddress.Controls.Add(Me.lblAddressStreet1)
        Me.tabAddress.Location = New System.Drawing.Point(4, 40)
        Me.tabAddress.Name = "tabAddress"
        Me.tabAddress.Size = New System.Drawing.Size(552, 292)
        Me.tabAddress.TabIndex = 4
        Me.tabAddress.Text = "Address"
        Me.tabAddress.UseVisualStyleBackColor = True
        '
        'btnAddressAdvanced
        '
        Me.btnAddressAdvanced.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAddressAdvanced.Location = New System.Drawing.Point(408, 244)
        Me.btnAddressAdvanced.Name = "btnAddressAdvanced"
        Me.btnAddressAdvanced.Size = New System.Drawing.Size(96, 24)
        Me.btnAddressAdvanced.TabIndex = 9
        Me.btnAddressAdvanced.TabStop = False
        Me.btnAddressAdvanced.Text = "&Advanced..."
        '
        'usrAddressState
        '
        Me.usrAddressState.Enabled = False
        Me.usrAddressState.Location = New System.Drawing.Point(116, 108)
        Me.usrAddressState.Name = "usrAddressState"
        Me.usrAddressState.Size = New System.Drawing.Size(56, 24)
        Me.usrAddressState.Style = RenbeTix.Support.cEnum.StateSet.AllStatesProvincesAndTerritories
        Me.usrAddressState.TabIndex = 3
        '
        'txtAddressPostalCode
        '
        Me.txtAddressPostalCode.Location = New System.Drawing.Point(116, 136)
        Me.txtAddressPostalCode.MaxLength = 11
        Me.txtAddressPostalCode.Name = "txtAddressPostalCode"
        Me.txtAddressPostalCode.Size = New System.Drawing.Size(97, 20)
        Me.txtAddressPostalCode.TabIndex = 4
        '
        'lblAddressPostalCode
        '
        Me.lblAddressPostalCode.AutoSize = True
        Me.lblAddressPostalCode.Location = New System.Drawing.Point(26, 139)
        Me.lblAddressPostalCode.Name = "lblAddressPostalCode"
        Me.lblAddressPostalCode.Size = New System.Drawing.Size(67, 13)
        Me.lblAddressPostalCode.TabIndex = 8
        Me.lblAddressPostalCode.Text = "Postal Code:"
        '
        'lblAddressState
        '
        Me.lblAddressState.AutoSize = True
        Me.lblAddressState.Location = New System.Drawing.Point(26, 110)
        Me.lblAddressState.Name = "lblAddressState"
        Me.lblAddressState.Size = New System.Drawing.Size(82, 13)
        Me.lblAddressState.TabIndex = 6
        Me.lblAddressState.Text = "State/Province:"
        '
        'txtAddressCity
        '
        Me.txtAddressCity.Location = New System.Drawing.Point(116, 80)
        Me.txtAddressCity.MaxLength = 255
        Me.txtAddressCity.Name = "txtAddressCity"
        Me.txtAddressCity.Size = New System.Drawing.Size(204, 20)
        Me.txtAddressCity.TabIndex = 2
        '
        'lblAddressCity
        '
        Me.lblAddressCity.AutoSize = True
        Me.lblAddressCity.Location = New System.Drawing.Point(26, 83)
        Me.lblAddressCity.Name = "lblAddressCity"
        Me.lblAddressCity.Size = New System.Drawing.Size(27, 13)
        Me.lblAddressCity.TabIndex = 4
        Me.lblAddressCity.Text = "City:"
        '
        'txtAddressStreet2
        '
        Me.txtAddressStreet2.Location = New System.Drawing.Point(116, 52)
        Me.txtAddressStreet2.MaxLength = 255
        Me.txtAddressStreet2.Name = "txtAddressStreet2"
        Me.txtAddressStreet2.Size = New System.Drawing.Size(348, 20)
        Me.txtAddressStreet2.TabIndex = 1
        '
        'lblAddressStreet2
        '
        Me.lblAddressStreet2.AutoSize = True
        Me.lblAddressStreet2.Location = New System.Drawing.Point(26, 55)
        Me.lblAddressStreet2.Name = "lblAddressStreet2"
        Me.lblAddressStreet2.Size = New System.Drawing.Size(48, 13)
        Me.lblAddressStreet2.TabIndex = 2
        Me.lblAddressStreet2.Text = "Address:"
        '
        'txtAddressStreet1
        '
        Me.txtAddressStreet1.Location = New System.Drawing.Point(116, 24)
        Me.txtAddressStreet1.MaxLength = 255
        Me.txtAddressStreet1.Name = "txtAddressStreet1"
        Me.txtAddressStreet1.Size = New System.Drawing.Size(348, 20)
        Me.txtAddressStreet1.TabIndex = 0
        '
        'lblAddressStreet1
        '
        Me.lblAddressStreet1.AutoSize = True
        Me.lblAddressStreet1.BackColor = System.Drawing.Color.Transparent
        Me.lblAddressStreet1.Location = New System.Drawing.Point(26, 27)
        Me.lblAddressStreet1.Name = "lblAddressStreet1"
        Me.lblAddressStreet1.Size = New System.Drawing.Size(48, 13)
        Me.lblAddressStreet1.TabIndex = 0
        Me.lblAddressStreet1.Text = "Address:"
        '
        'tabContact
        '
        Me.tabContact.Controls.Add(Me.txtContactTitle)
        Me.tabContact.Controls.Add(Me.lblContactTitle)
        Me.tabContact.Controls.Add(Me.txtContactMobile)
        Me.tabContact.Controls.Add(Me.lblContactMobile)
        Me.tabContact.Controls.Add(Me.txtContactEmail)
        Me.tabContact.Controls.Add(Me.lblContactEmail)
        Me.tabContact.Controls.Add(Me.txtContactFax)
        Me.tabContact.Controls.Add(Me.lblContactFax)
        Me.tabContact.Controls.Add(Me.txtContactTelephone)
        Me.tabContact.Controls.Add(Me.lblContactTelephone)
        Me.tabContact.Controls.Add(Me.txtContactName)
        Me.tabContact.Controls.Add(Me.lblContactName)
        Me.tabContact.Location = New System.Drawing.Point(4, 40)
        Me.tabContact.Name = "tabContact"
        Me.tabContact.Size = New System.Drawing.Size(552, 292)
        Me.tabContact.TabIndex = 1
        Me.tabContact.Text = "Contact"
        Me.tabContact.UseVisualStyleBackColor = True
        '
        'txtContactTitle
        '
        Me.txtContactTitle.Location = New System.Drawing.Point(132, 49)
        Me.txtContactTitle.MaxLength = 255
        Me.txtContactTitle.Name = "txtContactTitle"
        Me.txtContactTitle.Size = New System.Drawing.Size(124, 20)
        Me.txtContactTitle.TabIndex = 3
        '
        'lblContactTitle
        '
        Me.lblContactTitle.AutoSize = True
        Me.lblContactTitle.Location = New System.Drawing.Point(32, 52)
        Me.lblContactTitle.Name = "lblContactTitle"
        Me.lblContactTitle.Size = New System.Drawing.Size(30, 13)
        Me.lblContactTitle.TabIndex = 2
        Me.lblContactTitle.Text = "Title:"
        '
        'txtContactMobile
        '
        Me.txtContactMobile.Location = New System.Drawing.Point(132, 134)
        Me.txtContactMobile.MaxLength = 255
        Me.txtContactMobile.Name = "txtContactMobile"
        Me.txtContactMobile.Size = New System.Drawing.Size(124, 20)
        Me.txtContactMobile.TabIndex = 9
        '
        'lblContactMobile
        '
        Me.lblContactMobile.AutoSize = True
        Me.lblContactMobile.Location = New System.Drawing.Point(31, 137)
        Me.lblContactMobile.Name = "lblContactMobile"
        Me.lblContactMobile.Size = New System.Drawing.Size(95, 13)
        Me.lblContactMobile.TabIndex = 8
        Me.lblContactMobile.Text = "Mobile Telephone:"
        '
        'txtContactEmail
        '
        Me.txtContactEmail.Location = New System.Drawing.Point(132, 162)
        Me.txtContactEmail.MaxLength = 255
        Me.txtContactEmail.Name = "txtContactEmail"
        Me.txtContactEmail.Size = New System.Drawing.Size(316, 20)
        Me.txtContactEmail.TabIndex = 11
        '
        'lblContactEmail
        '
        Me.lblContactEmail.AutoSize = True
        Me.lblContactEmail.Location = New System.Drawing.Point(32, 165)
        Me.lblContactEmail.Name = "lblContactEmail"
        Me.lblContactEmail.Size = New System.Drawing.Size(76, 13)
        Me.lblContactEmail.TabIndex = 10
        Me.lblContactEmail.Text = "Email Address:"
        '
        'txtContactFax
        '
        Me.txtContactFax.Location = New System.Drawing.Point(132, 106)
        Me.txtContactFax.MaxLength = 255
        Me.txtContactFax.Name = "txtContactFax"
        Me.txtContactFax.Size = New System.Drawing.Size(124, 20)
        Me.txtContactFax.TabIndex = 7
        '
        'lblContactFax
        '
        Me.lblContactFax.AutoSize = True
        Me.lblContactFax.Location = New System.Drawing.Point(32, 109)
        Me.lblContactFax.Name = "lblContactFax"
        Me.lblContactFax.Size = New System.Drawing.Size(67, 13)
        Me.lblContactFax.TabIndex = 6
        Me.lblContactFax.Text = "Fax Number:"
        '
        'txtContactTelephone
        '
        Me.txtContactTelephone.Location = New System.Drawing.Point(132, 78)
        Me.txtContactTelephone.MaxLength = 255
        Me.txtContactTelephone.Name = "txtContactTelephone"
        Me.txtContactTelephone.Size = New System.Drawing.Size(124, 20)
        Me.txtContactTelephone.TabIndex = 5
        '
        'lblContactTelephone
        '
        Me.lblContactTelephone.AutoSize = True
        Me.lblContactTelephone.Location = New System.Drawing.Point(32, 81)
        Me.lblContactTelephone.Name = "lblContactTelephone"
        Me.lblContactTelephone.Size = New System.Drawing.Size(61, 13)
        Me.lblContactTelephone.TabIndex = 4
        Me.lblContactTelephone.Text = "Telephone:"
        '
        'txtContactName
        '
        Me.txtContactName.Location = New System.Drawing.Point(132, 20)
        Me.txtContactName.MaxLength = 255
        Me.txtContactName.Name = "txtContactName"
        Me.txtContactName.Size = New System.Drawing.Size(192, 20)
        Me.txtContactName.TabIndex = 1
        '
        'lblContactName
        '
        Me.lblContactName.AutoSize = True
        Me.lblContactName.Location = New System.Drawing.Point(32, 23)
        Me.lblContactName.Name = "lblContactName"
        Me.lblContactName.Size = New System.Drawing.Size(78, 13)
        Me.lblContactName.TabIndex = 0
        Me.lblContactName.Text = "Contact Name:"
        '
        'tabSettings
        '
        Me.tabSettings.BackColor = System.Drawing.Color.Transparent
        Me.tabSettings.Controls.Add(Me.txtSettingsNameControl)
        Me.tabSettings.Controls.Add(Me.lblSettingsNameControl)
        Me.tabSettings.Controls.Add(Me.chkSettingsLeaveCheck)
        Me.tabSettings.Controls.Add(Me.chkSettingsLastRaise)
        Me.tabSettings.Controls.Add(Me.chkSettingsOvertime)
        Me.tabSettings.Controls.Add(Me.txtSettingsEmail)
        Me.tabSettings.Controls.Add(Me.lblSettingsEmail)
        Me.tabSettings.Controls.Add(Me.pnlSettings)
        Me.tabSettings.Controls.Add(Me.chkSettingsAddDeductions)
        Me.tabSettings.Controls.Add(Me.chkSettingsAddTaxes)
        Me.tabSettings.Controls.Add(Me.chkSettingsAddIncomes)
        Me.tabSettings.Controls.Add(Me.chkSettingsBackup)
        Me.tabSettings.Controls.Add(Me.chkSettingsNegativeNetPay)
        Me.tabSettings.Controls.Add(Me.chkSettingsZeroNetPay)
        Me.tabSettings.Controls.Add(Me.chkSettingsAfterTheFact)
        Me.tabSettings.Controls.Add(Me.cboSettingsDateFormat)
        Me.tabSettings.Controls.Add(Me.lblSettingsDateFormat)
        Me.tabSettings.Controls.Add(Me.cboSettingsNameFormat)
        Me.tabSettings.Controls.Add(Me.lblSettingsNameFormat)
        Me.tabSettings.Location = New System.Drawing.Point(4, 40)
        Me.tabSettings.Name = "tabSettings"
        Me.tabSettings.Size = New System.Drawing.Size(552, 292)
        Me.tabSettings.TabIndex = 12
        Me.tabSettings.Text = "Settings"
        Me.tabSettings.UseVisualStyleBackColor = True
        '
        'txtSettingsNameControl
        '
        Me.txtSettingsNameControl.Location = New System.Drawing.Point(400, 177)
        Me.txtSettingsNameControl.MaxLength = 4
        Me.txtSettingsNameControl.Name = "txtSettingsNameControl"
        Me.txtSettingsNameControl.Size = New System.Drawing.Size(64, 20)
        Me.txtSettingsNameControl.TabIndex = 18
        '
        'lblSettingsNameControl
        '
        Me.lblSettingsNameControl.AutoSize = True
        Me.lblSettingsNameControl.BackColor = System.Drawing.Color.Transparent
        Me.lblSettingsNameControl.Location = New System.Drawing.Point(304, 180)
        Me.lblSettingsNameControl.Name = "lblSettingsNameControl"
        Me.lblSettingsNameControl.Size = New System.Drawing.Size(74, 13)
        Me.lblSettingsNameControl.TabIndex = 17
        Me.lblSettingsNameControl.Text = "Name Control:"
        '
        'chkSettingsLeaveCheck
        '
        Me.chkSettingsLeaveCheck.AutoSize = True
        Me.chkSettingsLeaveCheck.Location = New System.Drawing.Point(16, 152)
        Me.chkSettingsLeaveCheck.Name = "chkSettingsLeaveCheck"
        Me.chkSettingsLeaveCheck.Size = New System.Drawing.Size(257, 17)
        Me.chkSettingsLeaveCheck.TabIndex = 6
        Me.chkSettingsLeaveCheck.Text = "Allow checking leave when entering payroll data."
        '
        'chkSettingsLastRaise
        '
        Me.chkSettingsLastRaise.AutoSize = True
        Me.chkSettingsLastRaise.Location = New System.Drawing.Point(304, 152)
        Me.chkSettingsLastRaise.Name = "chkSettingsLastRaise"
        Me.chkSettingsLastRaise.Size = New System.Drawing.Size(246, 17)
        Me.chkSettingsLastRaise.TabIndex = 16
        Me.chkSettingsLastRaise.Text = "Always use today as the default last raise date."
        '
        'chkSettingsOvertime
        '
        Me.chkSettingsOvertime.AutoSize = True
        Me.chkSettingsOvertime.Location = New System.Drawing.Point(304, 128)
        Me.chkSettingsOvertime.Name = "chkSettingsOvertime"
        Me.chkSettingsOvertime.Size = New System.Drawing.Size(216, 17)
        Me.chkSettingsOvertime.TabIndex = 15
        Me.chkSettingsOvertime.Text = "Automatically update overtime pay rates."
        '
        'txtSettingsEmail
        '
        Me.txtSettingsEmail.Location = New System.Drawing.Point(124, 240)
        Me.txtSettingsEmail.MaxLength = 255
        Me.txtSettingsEmail.Name = "txtSettingsEmail"
        Me.txtSettingsEmail.Size = New System.Drawing.Size(392, 20)
        Me.txtSettingsEmail.TabIndex = 9
        '
        'lblSettingsEmail
        '
        Me.lblSettingsEmail.AutoSize = True
        Me.lblSettingsEmail.Location = New System.Drawing.Point(16, 244)
        Me.lblSettingsEmail.Name = "lblSettingsEmail"
        Me.lblSettingsEmail.Size = New System.Drawing.Size(109, 13)
        Me.lblSettingsEmail.TabIndex = 8
        Me.lblSettingsEmail.Text = "Email 'From:' Address:"
        '
        'pnlSettings
        '
        Me.pnlSettings.Controls.Add(Me.lblSettingsMinWage)
        Me.pnlSettings.Controls.Add(Me.txtSettingsMinWage)
        Me.pnlSettings.Controls.Add(Me.chkSettingsMinWage)
        Me.pnlSettings.Location = New System.Drawing.Point(16, 176)
        Me.pnlSettings.Name = "pnlSettings"
        Me.pnlSettings.Size = New System.Drawing.Size(280, 48)
        Me.pnlSettings.TabIndex = 7
        '
        'lblSettingsMinWage
        '
        Me.lblSettingsMinWage.AutoSize = True
        Me.lblSettingsMinWage.Enabled = False
        Me.lblSettingsMinWage.Location = New System.Drawing.Point(16, 23)
        Me.lblSettingsMinWage.Name = "lblSettingsMinWage"
        Me.lblSettingsMinWage.Size = New System.Drawing.Size(83, 13)
        Me.lblSettingsMinWage.TabIndex = 1
        Me.lblSettingsMinWage.Text = "Minimum Wage:"
        '
        'txtSettingsMinWage
        '
        Me.txtSettingsMinWage.Enabled = False
        Me.txtSettingsMinWage.Location = New System.Drawing.Point(108, 20)
        Me.txtSettingsMinWage.Name = "txtSettingsMinWage"
        Me.txtSettingsMinWage.Size = New System.Drawing.Size(64, 20)
        Me.txtSettingsMinWage.TabIndex = 2
        '
        'chkSettingsMinWage
        '
        Me.chkSettingsMinWage.AutoSize = True
        Me.chkSettingsMinWage.CausesValidation = False
        Me.chkSettingsMinWage.Location = New System.Drawing.Point(0, 3)
        Me.chkSettingsMinWage.Name = "chkSettingsMinWage"
        Me.chkSettingsMinWage.Size = New System.Drawing.Size(252, 17)
        Me.chkSettingsMinWage.TabIndex = 0
        Me.chkSettingsMinWage.Text = "Warn when income is below the minimum wage."
        '
        'chkSettingsAddDeductions
        '
        Me.chkSettingsAddDeductions.AutoSize = True
        Me.chkSettingsAddDeductions.Location = New System.Drawing.Point(16, 128)
        Me.chkSettingsAddDeductions.Name = "chkSettingsAddDeductions"
        Me.chkSettingsAddDeductions.Size = New System.Drawing.Size(271, 17)
        Me.chkSettingsAddDeductions.TabIndex = 5
        Me.chkSettingsAddDeductions.Text = "Allow adding deductions when entering payroll data."
        '
        'chkSettingsAddTaxes
        '
        Me.chkSettingsAddTaxes.AutoSize = True
        Me.chkSettingsAddTaxes.Location = New System.Drawing.Point(16, 104)
        Me.chkSettingsAddTaxes.Name = "chkSettingsAddTaxes"
        Me.chkSettingsAddTaxes.Size = New System.Drawing.Size(244, 17)
        Me.chkSettingsAddTaxes.TabIndex = 4
        Me.chkSettingsAddTaxes.Text = "Allow adding taxes when entering payroll data."
        '
        'chkSettingsAddIncomes
        '
        Me.chkSettingsAddIncomes.AutoSize = True
        Me.chkSettingsAddIncomes.Location = New System.Drawing.Point(16, 80)
        Me.chkSettingsAddIncomes.Name = "chkSettingsAddIncomes"
        Me.chkSettingsAddIncomes.Size = New System.Drawing.Size(258, 17)
        Me.chkSettingsAddIncomes.TabIndex = 3
        Me.chkSettingsAddIncomes.Text = "Allow adding incomes when entering payroll data."
        '
        'chkSettingsBackup
        '
        Me.chkSettingsBackup.AutoSize = True
        Me.chkSettingsBackup.Location = New System.Drawing.Point(304, 104)
        Me.chkSettingsBackup.Name = "chkSettingsBackup"
        Me.chkSettingsBackup.Size = New System.Drawing.Size(167, 17)
        Me.chkSettingsBackup.TabIndex = 14
        Me.chkSettingsBackup.Text = "Prompt for backup on closing."
        '
        'chkSettingsNegativeNetPay
        '
        Me.chkSettingsNegativeNetPay.AutoSize = True
        Me.chkSettingsNegativeNetPay.Location = New System.Drawing.Point(304, 80)
        Me.chkSettingsNegativeNetPay.Name = "chkSettingsNegativeNetPay"
        Me.chkSettingsNegativeNetPay.Size = New System.Drawing.Size(229, 17)
        Me.chkSettingsNegativeNetPay.TabIndex = 13
        Me.chkSettingsNegativeNetPay.Text = "Allow payroll records with negative net pay."
        '
        'chkSettingsZeroNetPay
        '
        Me.chkSettingsZeroNetPay.AutoSize = True
        Me.chkSettingsZeroNetPay.Location = New System.Drawing.Point(304, 56)
        Me.chkSettingsZeroNetPay.Name = "chkSettingsZeroNetPay"
        Me.chkSettingsZeroNetPay.Size = New System.Drawing.Size(208, 17)
        Me.chkSettingsZeroNetPay.TabIndex = 12
        Me.chkSettingsZeroNetPay.Text = "Allow payroll records with zero net pay."
        '
        'chkSettingsAfterTheFact
        '
        Me.chkSettingsAfterTheFact.AutoSize = True
        Me.chkSettingsAfterTheFact.Location = New System.Drawing.Point(16, 56)
        Me.chkSettingsAfterTheFact.Name = "chkSettingsAfterTheFact"
        Me.chkSettingsAfterTheFact.Size = New System.Drawing.Size(182, 17)
        Me.chkSettingsAfterTheFact.TabIndex = 2
        Me.chkSettingsAfterTheFact.Text = "Enter payroll data 'After-the-Fact'."
        '
        'cboSettingsDateFormat
        '
        Me.cboSettingsDateFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSettingsDateFormat.Location = New System.Drawing.Point(400, 20)
        Me.cboSettingsDateFormat.Name = "cboSettingsDateFormat"
        Me.cboSettingsDateFormat.Size = New System.Drawing.Size(120, 21)
        Me.cboSettingsDateFormat.TabIndex = 11
        '
        'lblSettingsDateFormat
        '
        Me.lblSettingsDateFormat.AutoSize = True
        Me.lblSettingsDateFormat.Location = New System.Drawing.Point(304, 24)
        Me.lblSettingsDateFormat.Name = "lblSettingsDateFormat"
        Me.lblSettingsDateFormat.Size = New System.Drawing.Size(68, 13)
        Me.lblSettingsDateFormat.TabIndex = 10
        Me.lblSettingsDateFormat.Text = "Date Format:"
        '
        'cboSettingsNameFormat
        '
        Me.cboSettingsNameFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSettingsNameFormat.Location = New System.Drawing.Point(128, 20)
        Me.cboSettingsNameFormat.MaxDropDownItems = 50
        Me.cboSettingsNameFormat.Name = "cboSettingsNameFormat"
        Me.cboSettingsNameFormat.Size = New System.Drawing.Size(156, 21)
        Me.cboSettingsNameFormat.TabIndex = 1
        '
        'lblSettingsNameFormat
        '
        Me.lblSettingsNameFormat.AutoSize = True
        Me.lblSettingsNameFormat.BackColor = System.Drawing.Color.Transparent
        Me.lblSettingsNameFormat.Location = New System.Drawing.Point(12, 23)
        Me.lblSettingsNameFormat.Name = "lblSettingsNameFormat"
        Me.lblSettingsNameFormat.Size = New System.Drawing.Size(110, 13)
        Me.lblSettingsNameFormat.TabIndex = 0
        Me.lblSettingsNameFormat.Text = "Display Name Format:"
        '
        'tabFederal
        '
        Me.tabFederal.BackColor = System.Drawing.Color.Transparent
        Me.tabFederal.Controls.Add(Me.txtFederalSSAN)
        Me.tabFederal.Controls.Add(Me.lblFederalSSAN)
        Me.tabFederal.Controls.Add(Me.grpFederal)
        Me.tabFederal.Controls.Add(Me.btnFederalAdvanced)
        Me.tabFederal.Controls.Add(Me.chkFederalRound)
        Me.tabFederal.Controls.Add(Me.cboFederalType)
        Me.tabFederal.Controls.Add(Me.lblFederalType)
        Me.tabFederal.Controls.Add(Me.txtFederalEIN)
        Me.tabFederal.Controls.Add(Me.lblFederalEIN)
        Me.tabFederal.Location = New System.Drawing.Point(4, 40)
        Me.tabFederal.Name = "tabFederal"
        Me.tabFederal.Size = New System.Drawing.Size(552, 292)
        Me.tabFederal.TabIndex = 6
        Me.tabFederal.Text = "Federal Setup"
        Me.tabFederal.UseVisualStyleBackColor = True
        '
        'txtFederalSSAN
        '
        Me.txtFederalSSAN.Location = New System.Drawing.Point(272, 81)
        Me.txtFederalSSAN.MaxLength = 10
        Me.txtFederalSSAN.Name = "txtFederalSSAN"
        Me.txtFederalSSAN.Size = New System.Drawing.Size(104, 20)
        Me.txtFederalSSAN.TabIndex = 5
        Me.txtFederalSSAN.Visible = False
        '
        'lblFederalSSAN
        '
        Me.lblFederalSSAN.AutoSize = True
        Me.lblFederalSSAN.Location = New System.Drawing.Point(60, 84)
        Me.lblFederalSSAN.Name = "lblFederalSSAN"
        Me.lblFederalSSAN.Size = New System.Drawing.Size(120, 13)
        Me.lblFederalSSAN.TabIndex = 4
        Me.lblFederalSSAN.Text = "Social Security Number:"
        Me.lblFederalSSAN.Visible = False
        '
        'grpFederal
        '
        Me.grpFederal.Controls.Add(Me.rdoFederalEmPays)
        Me.grpFederal.Controls.Add(Me.rdoFederalCoPays)
        Me.grpFederal.Location = New System.Drawing.Point(60, 138)
        Me.grpFederal.Name = "grpFederal"
        Me.grpFederal.Size = New System.Drawing.Size(404, 104)
        Me.grpFederal.TabIndex = 7
        Me.grpFederal.TabStop = False
        Me.grpFederal.Text = "Household Employer Tax Option"
        Me.grpFederal.Visible = False
        '
        'rdoFederalEmPays
        '
        Me.rdoFederalEmPays.Location = New System.Drawing.Point(20, 24)
        Me.rdoFederalEmPays.Name = "rdoFederalEmPays"
        Me.rdoFederalEmPays.Size = New System.Drawing.Size(292, 32)
        Me.rdoFederalEmPays.TabIndex = 0
        Me.rdoFederalEmPays.Text = "Employee's social security and Medicare taxes will be withheld from the employee'" & _
            "s pay."
        '
        'rdoFederalCoPays
        '
        Me.rdoFederalCoPays.Location = New System.Drawing.Point(20, 60)
        Me.rdoFederalCoPays.Name = "rdoFederalCoPays"
        Me.rdoFederalCoPays.Size = New System.Drawing.Size(292, 32)
        Me.rdoFederalCoPays.TabIndex = 1
        Me.rdoFederalCoPays.Text = "Employee's social security and Medicare taxes will be paid by the company."
        '
        'btnFederalAdvanced
        '
        Me.btnFederalAdvanced.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnFederalAdvanced.Location = New System.Drawing.Point(417, 256)
        Me.btnFederalAdvanced.Name = "btnFederalAdvanced"
        Me.btnFederalAdvanced.Size = New System.Drawing.Size(96, 24)
        Me.btnFederalAdvanced.TabIndex = 8
        Me.btnFederalAdvanced.Text = "Advanced..."
        '
        'chkFederalRound
        '
        Me.chkFederalRound.AutoSize = True
        Me.chkFederalRound.Location = New System.Drawing.Point(63, 107)
        Me.chkFederalRound.Name = "chkFederalRound"
        Me.chkFederalRound.Size = New System.Drawing.Size(288, 17)
        Me.chkFederalRound.TabIndex = 6
        Me.chkFederalRound.Text = "Round federal income tax withheld to the nearest dollar."
        '
        'cboFederalType
        '
        Me.cboFederalType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFederalType.Location = New System.Drawing.Point(272, 28)
        Me.cboFederalType.Name = "cboFederalType"
        Me.cboFederalType.Size = New System.Drawing.Size(192, 21)
        Me.cboFederalType.TabIndex = 1
        '
        'lblFederalType
        '
        Me.lblFederalType.AutoSize = True
        Me.lblFederalType.Location = New System.Drawing.Point(60, 31)
        Me.lblFederalType.Name = "lblFederalType"
        Me.lblFederalType.Size = New System.Drawing.Size(81, 13)
        Me.lblFederalType.TabIndex = 0
        Me.lblFederalType.Text = "Company Type:"
        '
        'txtFederalEIN
        '
        Me.txtFederalEIN.Location = New System.Drawing.Point(272, 55)
        Me.txtFederalEIN.MaxLength = 10
        Me.txtFederalEIN.Name = "txtFederalEIN"
        Me.txtFederalEIN.Size = New System.Drawing.Size(104, 20)
        Me.txtFederalEIN.TabIndex = 3
        '
        'lblFederalEIN
        '
        Me.lblFederalEIN.AutoSize = True
        Me.lblFederalEIN.Location = New System.Drawing.Point(60, 58)
        Me.lblFederalEIN.Name = "lblFederalEIN"
        Me.lblFederalEIN.Size = New System.Drawing.Size(194, 13)
        Me.lblFederalEIN.TabIndex = 2
        Me.lblFederalEIN.Text = "Federal Employer Identification Number:"
        '
        'tabState
        '
        Me.tabState.BackColor = System.Drawing.Color.Transparent
        Me.tabState.Controls.Add(Me.txtStateUI)
        Me.tabState.Controls.Add(Me.btnState_TX_UICalc)
        Me.tabState.Controls.Add(Me.btnStateAdditional)
        Me.tabState.Controls.Add(Me.chkState)
        Me.tabState.Controls.Add(Me.grdState)
        Me.tabState.Controls.Add(Me.btnStateRemove)
        Me.tabState.Controls.Add(Me.txtStateWH)
        Me.tabState.Controls.Add(Me.lblStateUI)
        Me.tabState.Controls.Add(Me.lblStateWH)
        Me.tabState.Controls.Add(Me.btnStateAdd)
        Me.tabState.Controls.Add(Me.lblStateTaxState)
        Me.tabState.Controls.Add(Me.cboState)
        Me.tabState.Location = New System.Drawing.Point(4, 40)
        Me.tabState.Name = "tabState"
        Me.tabState.Size = New System.Drawing.Size(552, 292)
        Me.tabState.TabIndex = 7
        Me.tabState.Text = "State Setup"
        Me.tabState.UseVisualStyleBackColor = True
        '
        'txtStateUI
        '
        Me.txtStateUI.Location = New System.Drawing.Point(240, 76)
        Me.txtStateUI.MaxLength = 20
        Me.txtStateUI.Name = "txtStateUI"
        Me.txtStateUI.Size = New System.Drawing.Size(152, 20)
        Me.txtStateUI.TabIndex = 5
        '
        'btnState_TX_UICalc
        '
        Me.btnState_TX_UICalc.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnState_TX_UICalc.Location = New System.Drawing.Point(256, 252)
        Me.btnState_TX_UICalc.Name = "btnState_TX_UICalc"
        Me.btnState_TX_UICalc.Size = New System.Drawing.Size(148, 24)
        Me.btnState_TX_UICalc.TabIndex = 11
        Me.btnState_TX_UICalc.Text = "Texas UI Rate Calculator"
        Me.btnState_TX_UICalc.Visible = False
        '
        'btnStateAdditional
        '
        Me.btnStateAdditional.Enabled = False
        Me.btnStateAdditional.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnStateAdditional.Location = New System.Drawing.Point(412, 252)
        Me.btnStateAdditional.Name = "btnStateAdditional"
        Me.btnStateAdditional.Size = New System.Drawing.Size(120, 24)
        Me.btnStateAdditional.TabIndex = 10
        Me.btnStateAdditional.Text = "Additional Data..."
        '
        'chkState
        '
        Me.chkState.AutoSize = True
        Me.chkState.Location = New System.Drawing.Point(20, 256)
        Me.chkState.Name = "chkState"
        Me.chkState.Size = New System.Drawing.Size(279, 17)
        Me.chkState.TabIndex = 7
        Me.chkState.Text = "Round state income tax withheld to the nearest dollar."
        '
        'grdState
        '
        Me.grdState.CalculatorOn = False
        Me.grdState.Columns = 6
        Me.grdState.IsDoubleHeading = False
        Me.grdState.Location = New System.Drawing.Point(20, 124)
        Me.grdState.Name = "grdState"
        Me.grdState.Rows = 0
        Me.grdState.RowsVisible = 6
        Me.grdState.Size = New System.Drawing.Size(512, 116)
        Me.grdState.TabIndex = 6
        '
        'btnStateRemove
        '
        Me.btnStateRemove.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnStateRemove.Location = New System.Drawing.Point(412, 52)
        Me.btnStateRemove.Name = "btnStateRemove"
        Me.btnStateRemove.Size = New System.Drawing.Size(120, 24)
        Me.btnStateRemove.TabIndex = 9
        Me.btnStateRemove.Text = "Remove State"
        '
        'txtStateWH
        '
        Me.txtStateWH.Location = New System.Drawing.Point(240, 48)
        Me.txtStateWH.MaxLength = 20
        Me.txtStateWH.Name = "txtStateWH"
        Me.txtStateWH.Size = New System.Drawing.Size(152, 20)
        Me.txtStateWH.TabIndex = 3
        '
        'lblStateUI
        '
        Me.lblStateUI.AutoSize = True
        Me.lblStateUI.Location = New System.Drawing.Point(20, 80)
        Me.lblStateUI.Name = "lblStateUI"
        Me.lblStateUI.Size = New System.Drawing.Size(213, 13)
        Me.lblStateUI.TabIndex = 4
        Me.lblStateUI.Text = "Unemployment Insurance Account Number:"
        '
        'lblStateWH
        '
        Me.lblStateWH.AutoSize = True
        Me.lblStateWH.Location = New System.Drawing.Point(20, 52)
        Me.lblStateWH.Name = "lblStateWH"
        Me.lblStateWH.Size = New System.Drawing.Size(149, 13)
        Me.lblStateWH.TabIndex = 2
        Me.lblStateWH.Text = "Income Tax Account Number:"
        '
        'btnStateAdd
        '
        Me.btnStateAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnStateAdd.Location = New System.Drawing.Point(412, 20)
        Me.btnStateAdd.Name = "btnStateAdd"
        Me.btnStateAdd.Size = New System.Drawing.Size(120, 24)
        Me.btnStateAdd.TabIndex = 8
        Me.btnStateAdd.Text = "Add a State..."
        '
        'lblStateTaxState
        '
        Me.lblStateTaxState.AutoSize = True
        Me.lblStateTaxState.Location = New System.Drawing.Point(20, 24)
        Me.lblStateTaxState.Name = "lblStateTaxState"
        Me.lblStateTaxState.Size = New System.Drawing.Size(79, 13)
        Me.lblStateTaxState.TabIndex = 0
        Me.lblStateTaxState.Text = "Taxation State:"
        '
        'cboState
        '
        Me.cboState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboState.Location = New System.Drawing.Point(240, 20)
        Me.cboState.MaxDropDownItems = 20
        Me.cboState.Name = "cboState"
        Me.cboState.Size = New System.Drawing.Size(152, 21)
        Me.cboState.Sorted = True
        Me.cboState.TabIndex = 1
        '
        'tabDirectDeposit
        '
        Me.tabDirectDeposit.BackColor = System.Drawing.Color.Transparent
        Me.tabDirectDeposit.Controls.Add(Me.chkDDRemoveDashes)
        Me.tabDirectDeposit.Controls.Add(Me.chkDDIncludeSSAN)
        Me.tabDirectDeposit.Controls.Add(Me.chkDDIntercept)
        Me.tabDirectDeposit.Controls.Add(Me.btnDDAdvanced)
        Me.tabDirectDeposit.Controls.Add(Me.btnOrgSetup)
        Me.tabDirectDeposit.Controls.Add(Me.grpDDFileBalanceOptions)
        Me.tabDirectDeposit.Location = New System.Drawing.Point(4, 40)
        Me.tabDirectDeposit.Name = "tabDirectDeposit"
        Me.tabDirectDeposit.Size = New System.Drawing.Size(552, 292)
        Me.tabDirectDeposit.TabIndex = 9
        Me.tabDirectDeposit.Text = "Direct Deposit"
        Me.tabDirectDeposit.UseVisualStyleBackColor = True
        '
        'chkDDRemoveDashes
        '
        Me.chkDDRemoveDashes.AutoSize = True
        Me.chkDDRemoveDashes.Location = New System.Drawing.Point(44, 199)
        Me.chkDDRemoveDashes.Name = "chkDDRemoveDashes"
        Me.chkDDRemoveDashes.Size = New System.Drawing.Size(214, 17)
        Me.chkDDRemoveDashes.TabIndex = 3
        Me.chkDDRemoveDashes.Text = "Remove dashes from account numbers."
        '
        'chkDDIncludeSSAN
        '
        Me.chkDDIncludeSSAN.AutoSize = True
        Me.chkDDIncludeSSAN.Location = New System.Drawing.Point(44, 176)
        Me.chkDDIncludeSSAN.Name = "chkDDIncludeSSAN"
        Me.chkDDIncludeSSAN.Size = New System.Drawing.Size(366, 17)
        Me.chkDDIncludeSSAN.TabIndex = 2
        Me.chkDDIncludeSSAN.Text = "Include social security number in employee/Form 1099 recipient records."
        '
        'chkDDIntercept
        '
        Me.chkDDIntercept.AutoSize = True
        Me.chkDDIntercept.Location = New System.Drawing.Point(44, 152)
        Me.chkDDIntercept.Name = "chkDDIntercept"
        Me.chkDDIntercept.Size = New System.Drawing.Size(223, 17)
        Me.chkDDIntercept.TabIndex = 1
        Me.chkDDIntercept.Text = "Format the file for processing by Intercept."
        '
        'btnDDAdvanced
        '
        Me.btnDDAdvanced.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDDAdvanced.Location = New System.Drawing.Point(404, 244)
        Me.btnDDAdvanced.Name = "btnDDAdvanced"
        Me.btnDDAdvanced.Size = New System.Drawing.Size(108, 24)
        Me.btnDDAdvanced.TabIndex = 5
        Me.btnDDAdvanced.TabStop = False
        Me.btnDDAdvanced.Text = "&Advanced..."
        '
        'btnOrgSetup
        '
        Me.btnOrgSetup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOrgSetup.Location = New System.Drawing.Point(404, 32)
        Me.btnOrgSetup.Name = "btnOrgSetup"
        Me.btnOrgSetup.Size = New System.Drawing.Size(108, 24)
        Me.btnOrgSetup.TabIndex = 4
        Me.btnOrgSetup.Text = "Originator Setup..."
        '
        'grpDDFileBalanceOptions
        '
        Me.grpDDFileBalanceOptions.Controls.Add(Me.rdoDDOmitCompany)
        Me.grpDDFileBalanceOptions.Controls.Add(Me.rdoDDCompanyZero)
        Me.grpDDFileBalanceOptions.Controls.Add(Me.rdoDDBalanced)
        Me.grpDDFileBalanceOptions.Location = New System.Drawing.Point(32, 28)
        Me.grpDDFileBalanceOptions.Name = "grpDDFileBalanceOptions"
        Me.grpDDFileBalanceOptions.Size = New System.Drawing.Size(344, 104)
        Me.grpDDFileBalanceOptions.TabIndex = 0
        Me.grpDDFileBalanceOptions.TabStop = False
        Me.grpDDFileBalanceOptions.Text = "Direct Deposit File Balance Options"
        '
        'rdoDDOmitCompany
        '
        Me.rdoDDOmitCompany.AutoSize = True
        Me.rdoDDOmitCompany.Location = New System.Drawing.Point(12, 72)
        Me.rdoDDOmitCompany.Name = "rdoDDOmitCompany"
        Me.rdoDDOmitCompany.Size = New System.Drawing.Size(133, 17)
        Me.rdoDDOmitCompany.TabIndex = 2
        Me.rdoDDOmitCompany.Text = "Omit company records."
        '
        'rdoDDCompanyZero
        '
        Me.rdoDDCompanyZero.AutoSize = True
        Me.rdoDDCompanyZero.Location = New System.Drawing.Point(12, 48)
        Me.rdoDDCompanyZero.Name = "rdoDDCompanyZero"
        Me.rdoDDCompanyZero.Size = New System.Drawing.Size(253, 17)
        Me.rdoDDCompanyZero.TabIndex = 1
        Me.rdoDDCompanyZero.Text = "Include company records but with zero amounts."
        '
        'rdoDDBalanced
        '
        Me.rdoDDBalanced.AutoSize = True
        Me.rdoDDBalanced.Location = New System.Drawing.Point(12, 24)
        Me.rdoDDBalanced.Name = "rdoDDBalanced"
        Me.rdoDDBalanced.Size = New System.Drawing.Size(131, 17)
        Me.rdoDDBalanced.TabIndex = 0
        Me.rdoDDBalanced.Text = "Create a balanced file."
        '
        'tabJobs
        '
        Me.tabJobs.Controls.Add(Me.lstJob)
        Me.tabJobs.Controls.Add(Me.lblJobCount)
        Me.tabJobs.Controls.Add(Me.chkJob)
        Me.tabJobs.Controls.Add(Me.rptJobDown)
        Me.tabJobs.Controls.Add(Me.rptJobUp)
        Me.tabJobs.Controls.Add(Me.btnJobDelete)
        Me.tabJobs.Controls.Add(Me.btnJobModify)
        Me.tabJobs.Controls.Add(Me.btnJobAdd)
        Me.tabJobs.Controls.Add(Me.lblJob)
        Me.tabJobs.Controls.Add(Me.rdoJobJ3)
        Me.tabJobs.Controls.Add(Me.rdoJobJ2)
        Me.tabJobs.Controls.Add(Me.rdoJobJ1)
        Me.tabJobs.Controls.Add(Me.rdoJobDp)
        Me.tabJobs.Location = New System.Drawing.Point(4, 40)
        Me.tabJobs.Name = "tabJobs"
        Me.tabJobs.Size = New System.Drawing.Size(552, 292)
        Me.tabJobs.TabIndex = 10
        Me.tabJobs.Text = "Departments & Job Costing"
        Me.tabJobs.UseVisualStyleBackColor = True
        '
        'lstJob
        '
        Me.lstJob.Location = New System.Drawing.Point(136, 28)
        Me.lstJob.Name = "lstJob"
        Me.lstJob.Size = New System.Drawing.Size(252, 225)
        Me.lstJob.TabIndex = 4
        '
        'lblJobCount
        '
        Me.lblJobCount.ForeColor = System.Drawing.Color.Red
        Me.lblJobCount.Location = New System.Drawing.Point(348, 12)
        Me.lblJobCount.Name = "lblJobCount"
        Me.lblJobCount.Size = New System.Drawing.Size(40, 16)
        Me.lblJobCount.TabIndex = 20
        Me.lblJobCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblJobCount.Visible = False
        '
        'chkJob
        '
        Me.chkJob.AutoSize = True
        Me.chkJob.Location = New System.Drawing.Point(136, 260)
        Me.chkJob.Name = "chkJob"
        Me.chkJob.Size = New System.Drawing.Size(115, 17)
        Me.chkJob.TabIndex = 19
        Me.chkJob.Text = "Sort alphabetically."
        '
        'rptJobDown
        '
        Me.rptJobDown.Location = New System.Drawing.Point(400, 148)
        Me.rptJobDown.Name = "rptJobDown"
        Me.rptJobDown.Orientation = RenbeTix.Support.cEnum.Orientation.Vertically
        Me.rptJobDown.Size = New System.Drawing.Size(20, 20)
        Me.rptJobDown.TabIndex = 18
        Me.rptJobDown.TabStop = False
        '
        'rptJobUp
        '
        Me.rptJobUp.Location = New System.Drawing.Point(400, 116)
        Me.rptJobUp.Name = "rptJobUp"
        Me.rptJobUp.Orientation = RenbeTix.Support.cEnum.Orientation.Horizontally
        Me.rptJobUp.Size = New System.Drawing.Size(20, 20)
        Me.rptJobUp.TabIndex = 17
        Me.rptJobUp.TabStop = False
        '
        'btnJobDelete
        '
        Me.btnJobDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJobDelete.Location = New System.Drawing.Point(440, 92)
        Me.btnJobDelete.Name = "btnJobDelete"
        Me.btnJobDelete.Size = New System.Drawing.Size(96, 24)
        Me.btnJobDelete.TabIndex = 8
        Me.btnJobDelete.Text = "Delete"
        '
        'btnJobModify
        '
        Me.btnJobModify.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJobModify.Location = New System.Drawing.Point(440, 60)
        Me.btnJobModify.Name = "btnJobModify"
        Me.btnJobModify.Size = New System.Drawing.Size(96, 24)
        Me.btnJobModify.TabIndex = 7
        Me.btnJobModify.Text = "Modify..."
        '
        'btnJobAdd
        '
        Me.btnJobAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJobAdd.Location = New System.Drawing.Point(440, 28)
        Me.btnJobAdd.Name = "btnJobAdd"
        Me.btnJobAdd.Size = New System.Drawing.Size(96, 24)
        Me.btnJobAdd.TabIndex = 6
        Me.btnJobAdd.Text = "Add..."
        '
        'lblJob
        '
        Me.lblJob.AutoSize = True
        Me.lblJob.Location = New System.Drawing.Point(139, 12)
        Me.lblJob.Name = "lblJob"
        Me.lblJob.Size = New System.Drawing.Size(70, 13)
        Me.lblJob.TabIndex = 5
        Me.lblJob.Text = "Departments:"
        '
        'rdoJobJ3
        '
        Me.rdoJobJ3.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoJobJ3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoJobJ3.Location = New System.Drawing.Point(20, 124)
        Me.rdoJobJ3.Name = "rdoJobJ3"
        Me.rdoJobJ3.Size = New System.Drawing.Size(96, 24)
        Me.rdoJobJ3.TabIndex = 3
        Me.rdoJobJ3.Text = "Job Categories"
        Me.rdoJobJ3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rdoJobJ2
        '
        Me.rdoJobJ2.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoJobJ2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoJobJ2.Location = New System.Drawing.Point(20, 92)
        Me.rdoJobJ2.Name = "rdoJobJ2"
        Me.rdoJobJ2.Size = New System.Drawing.Size(96, 24)
        Me.rdoJobJ2.TabIndex = 2
        Me.rdoJobJ2.Text = "Job Classes"
        Me.rdoJobJ2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rdoJobJ1
        '
        Me.rdoJobJ1.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoJobJ1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoJobJ1.Location = New System.Drawing.Point(20, 60)
        Me.rdoJobJ1.Name = "rdoJobJ1"
        Me.rdoJobJ1.Size = New System.Drawing.Size(96, 24)
        Me.rdoJobJ1.TabIndex = 1
        Me.rdoJobJ1.Text = "Job Codes"
        Me.rdoJobJ1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rdoJobDp
        '
        Me.rdoJobDp.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdoJobDp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoJobDp.Location = New System.Drawing.Point(20, 28)
        Me.rdoJobDp.Name = "rdoJobDp"
        Me.rdoJobDp.Size = New System.Drawing.Size(96, 24)
        Me.rdoJobDp.TabIndex = 0
        Me.rdoJobDp.Text = "Departments"
        Me.rdoJobDp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tabRetire
        '
        Me.tabRetire.BackColor = System.Drawing.Color.Transparent
        Me.tabRetire.Controls.Add(Me.txtRetirePhone)
        Me.tabRetire.Controls.Add(Me.lblRetirePhone)
        Me.tabRetire.Controls.Add(Me.txtRetireAdministrator)
        Me.tabRetire.Controls.Add(Me.lblRetireAdministrator)
        Me.tabRetire.Controls.Add(Me.txtRetireAccount)
        Me.tabRetire.Controls.Add(Me.lblRetireAccount)
        Me.tabRetire.Controls.Add(Me.txtRetireName)
        Me.tabRetire.Controls.Add(Me.lblRetireName)
        Me.tabRetire.Location = New System.Drawing.Point(4, 40)
        Me.tabRetire.Name = "tabRetire"
        Me.tabRetire.Size = New System.Drawing.Size(552, 292)
        Me.tabRetire.TabIndex = 13
        Me.tabRetire.Text = "Retirement Plan"
        Me.tabRetire.UseVisualStyleBackColor = True
        '
        'txtRetirePhone
        '
        Me.txtRetirePhone.Location = New System.Drawing.Point(128, 112)
        Me.txtRetirePhone.MaxLength = 255
        Me.txtRetirePhone.Name = "txtRetirePhone"
        Me.txtRetirePhone.Size = New System.Drawing.Size(136, 20)
        Me.txtRetirePhone.TabIndex = 7
        '
        'lblRetirePhone
        '
        Me.lblRetirePhone.AutoSize = True
        Me.lblRetirePhone.Location = New System.Drawing.Point(36, 116)
        Me.lblRetirePhone.Name = "lblRetirePhone"
        Me.lblRetirePhone.Size = New System.Drawing.Size(78, 13)
        Me.lblRetirePhone.TabIndex = 6
        Me.lblRetirePhone.Text = "Telephone No:"
        '
        'txtRetireAdministrator
        '
        Me.txtRetireAdministrator.Location = New System.Drawing.Point(128, 84)
        Me.txtRetireAdministrator.MaxLength = 255
        Me.txtRetireAdministrator.Name = "txtRetireAdministrator"
        Me.txtRetireAdministrator.Size = New System.Drawing.Size(276, 20)
        Me.txtRetireAdministrator.TabIndex = 5
        '
        'lblRetireAdministrator
        '
        Me.lblRetireAdministrator.AutoSize = True
        Me.lblRetireAdministrator.Location = New System.Drawing.Point(36, 88)
        Me.lblRetireAdministrator.Name = "lblRetireAdministrator"
        Me.lblRetireAdministrator.Size = New System.Drawing.Size(70, 13)
        Me.lblRetireAdministrator.TabIndex = 4
        Me.lblRetireAdministrator.Text = "Administrator:"
        '
        'txtRetireAccount
        '
        Me.txtRetireAccount.Location = New System.Drawing.Point(128, 56)
        Me.txtRetireAccount.MaxLength = 255
        Me.txtRetireAccount.Name = "txtRetireAccount"
        Me.txtRetireAccount.Size = New System.Drawing.Size(136, 20)
        Me.txtRetireAccount.TabIndex = 3
        '
        'lblRetireAccount
        '
        Me.lblRetireAccount.AutoSize = True
        Me.lblRetireAccount.Location = New System.Drawing.Point(36, 60)
        Me.lblRetireAccount.Name = "lblRetireAccount"
        Me.lblRetireAccount.Size = New System.Drawing.Size(67, 13)
        Me.lblRetireAccount.TabIndex = 2
        Me.lblRetireAccount.Text = "Account No:"
        '
        'txtRetireName
        '
        Me.txtRetireName.Location = New System.Drawing.Point(128, 28)
        Me.txtRetireName.MaxLength = 255
        Me.txtRetireName.Name = "txtRetireName"
        Me.txtRetireName.Size = New System.Drawing.Size(276, 20)
        Me.txtRetireName.TabIndex = 1
        '
        'lblRetireName
        '
        Me.lblRetireName.AutoSize = True
        Me.lblRetireName.Location = New System.Drawing.Point(36, 32)
        Me.lblRetireName.Name = "lblRetireName"
        Me.lblRetireName.Size = New System.Drawing.Size(62, 13)
        Me.lblRetireName.TabIndex = 0
        Me.lblRetireName.Text = "Plan Name:"
        '
        'tabSignatory
        '
        Me.tabSignatory.Controls.Add(Me.grpSign)
        Me.tabSignatory.Controls.Add(Me.grpSign94x)
        Me.tabSignatory.Location = New System.Drawing.Point(4, 40)
        Me.tabSignatory.Name = "tabSignatory"
        Me.tabSignatory.Size = New System.Drawing.Size(552, 292)
        Me.tabSignatory.TabIndex = 15
        Me.tabSignatory.Text = "Signatory"
        Me.tabSignatory.UseVisualStyleBackColor = True
        '
        'grpSign
        '
        Me.grpSign.Controls.Add(Me.txtSignName)
        Me.grpSign.Controls.Add(Me.txtSignFAX)
        Me.grpSign.Controls.Add(Me.lblSignEmail)
        Me.grpSign.Controls.Add(Me.lblSignTelephone)
        Me.grpSign.Controls.Add(Me.txtSignEmail)
        Me.grpSign.Controls.Add(Me.txtSignTelephone)
        Me.grpSign.Controls.Add(Me.lblSignSSAN)
        Me.grpSign.Controls.Add(Me.lblSignFAX)
        Me.grpSign.Controls.Add(Me.txtSignSSAN)
        Me.grpSign.Controls.Add(Me.lblSignName)
        Me.grpSign.Controls.Add(Me.txtSignTitle)
        Me.grpSign.Controls.Add(Me.lblSignTitle)
        Me.grpSign.Location = New System.Drawing.Point(44, 15)
        Me.grpSign.Name = "grpSign"
        Me.grpSign.Size = New System.Drawing.Size(460, 197)
        Me.grpSign.TabIndex = 0
        Me.grpSign.TabStop = False
        Me.grpSign.Text = "Person Who Will Sign Tax Forms"
        '
        'txtSignName
        '
        Me.txtSignName.Location = New System.Drawing.Point(98, 25)
        Me.txtSignName.MaxLength = 255
        Me.txtSignName.Name = "txtSignName"
        Me.txtSignName.Size = New System.Drawing.Size(188, 20)
        Me.txtSignName.TabIndex = 1
        '
        'txtSignFAX
        '
        Me.txtSignFAX.Location = New System.Drawing.Point(98, 103)
        Me.txtSignFAX.MaxLength = 255
        Me.txtSignFAX.Name = "txtSignFAX"
        Me.txtSignFAX.Size = New System.Drawing.Size(116, 20)
        Me.txtSignFAX.TabIndex = 7
        '
        'lblSignEmail
        '
        Me.lblSignEmail.AutoSize = True
        Me.lblSignEmail.Location = New System.Drawing.Point(19, 158)
        Me.lblSignEmail.Name = "lblSignEmail"
        Me.lblSignEmail.Size = New System.Drawing.Size(35, 13)
        Me.lblSignEmail.TabIndex = 10
        Me.lblSignEmail.Text = "Email:"
        '
        'lblSignTelephone
        '
        Me.lblSignTelephone.AutoSize = True
        Me.lblSignTelephone.Location = New System.Drawing.Point(16, 80)
        Me.lblSignTelephone.Name = "lblSignTelephone"
        Me.lblSignTelephone.Size = New System.Drawing.Size(61, 13)
        Me.lblSignTelephone.TabIndex = 4
        Me.lblSignTelephone.Text = "Telephone:"
        '
        'txtSignEmail
        '
        Me.txtSignEmail.Location = New System.Drawing.Point(98, 155)
        Me.txtSignEmail.MaxLength = 255
        Me.txtSignEmail.Name = "txtSignEmail"
        Me.txtSignEmail.Size = New System.Drawing.Size(326, 20)
        Me.txtSignEmail.TabIndex = 11
        '
        'txtSignTelephone
        '
        Me.txtSignTelephone.Location = New System.Drawing.Point(98, 77)
        Me.txtSignTelephone.MaxLength = 255
        Me.txtSignTelephone.Name = "txtSignTelephone"
        Me.txtSignTelephone.Size = New System.Drawing.Size(116, 20)
        Me.txtSignTelephone.TabIndex = 5
        '
        'lblSignSSAN
        '
        Me.lblSignSSAN.AutoSize = True
        Me.lblSignSSAN.Location = New System.Drawing.Point(19, 132)
        Me.lblSignSSAN.Name = "lblSignSSAN"
        Me.lblSignSSAN.Size = New System.Drawing.Size(39, 13)
        Me.lblSignSSAN.TabIndex = 8
        Me.lblSignSSAN.Text = "SSAN:"
        '
        'lblSignFAX
        '
        Me.lblSignFAX.AutoSize = True
        Me.lblSignFAX.Location = New System.Drawing.Point(19, 106)
        Me.lblSignFAX.Name = "lblSignFAX"
        Me.lblSignFAX.Size = New System.Drawing.Size(30, 13)
        Me.lblSignFAX.TabIndex = 6
        Me.lblSignFAX.Text = "FAX:"
        '
        'txtSignSSAN
        '
        Me.txtSignSSAN.Location = New System.Drawing.Point(98, 129)
        Me.txtSignSSAN.MaxLength = 255
        Me.txtSignSSAN.Name = "txtSignSSAN"
        Me.txtSignSSAN.Size = New System.Drawing.Size(116, 20)
        Me.txtSignSSAN.TabIndex = 9
        '
        'lblSignName
        '
        Me.lblSignName.AutoSize = True
        Me.lblSignName.Location = New System.Drawing.Point(16, 28)
        Me.lblSignName.Name = "lblSignName"
        Me.lblSignName.Size = New System.Drawing.Size(38, 13)
        Me.lblSignName.TabIndex = 0
        Me.lblSignName.Text = "Name:"
        '
        'txtSignTitle
        '
        Me.txtSignTitle.Location = New System.Drawing.Point(98, 51)
        Me.txtSignTitle.MaxLength = 255
        Me.txtSignTitle.Name = "txtSignTitle"
        Me.txtSignTitle.Size = New System.Drawing.Size(116, 20)
        Me.txtSignTitle.TabIndex = 3
        '
        'lblSignTitle
        '
        Me.lblSignTitle.AutoSize = True
        Me.lblSignTitle.Location = New System.Drawing.Point(16, 54)
        Me.lblSignTitle.Name = "lblSignTitle"
        Me.lblSignTitle.Size = New System.Drawing.Size(30, 13)
        Me.lblSignTitle.TabIndex = 2
        Me.lblSignTitle.Text = "Title:"
        '
        'grpSign94x
        '
        Me.grpSign94x.Controls.Add(Me.btnSignPINReg)
        Me.grpSign94x.Controls.Add(Me.txtSignEfilePIN)
        Me.grpSign94x.Controls.Add(Me.lblSignEfilePIN)
        Me.grpSign94x.Location = New System.Drawing.Point(44, 218)
        Me.grpSign94x.Name = "grpSign94x"
        Me.grpSign94x.Size = New System.Drawing.Size(460, 54)
        Me.grpSign94x.TabIndex = 1
        Me.grpSign94x.TabStop = False
        Me.grpSign94x.Text = "Form 94x Efile"
        '
        'btnSignPINReg
        '
        Me.btnSignPINReg.Location = New System.Drawing.Point(220, 16)
        Me.btnSignPINReg.Name = "btnSignPINReg"
        Me.btnSignPINReg.Size = New System.Drawing.Size(107, 24)
        Me.btnSignPINReg.TabIndex = 2
        Me.btnSignPINReg.Text = "PIN Registration..."
        Me.btnSignPINReg.UseVisualStyleBackColor = True
        '
        'txtSignEfilePIN
        '
        Me.txtSignEfilePIN.Location = New System.Drawing.Point(98, 19)
        Me.txtSignEfilePIN.MaxLength = 10
        Me.txtSignEfilePIN.Name = "txtSignEfilePIN"
        Me.txtSignEfilePIN.Size = New System.Drawing.Size(116, 20)
        Me.txtSignEfilePIN.TabIndex = 1
        '
        'lblSignEfilePIN
        '
        Me.lblSignEfilePIN.AutoSize = True
        Me.lblSignEfilePIN.Location = New System.Drawing.Point(16, 22)
        Me.lblSignEfilePIN.Name = "lblSignEfilePIN"
        Me.lblSignEfilePIN.Size = New System.Drawing.Size(76, 13)
        Me.lblSignEfilePIN.TabIndex = 0
        Me.lblSignEfilePIN.Text = "Signature PIN:"
        '
        'tab3rdParty
        '
        Me.tab3rdParty.Controls.Add(Me.chk3rdPartyUse)
        Me.tab3rdParty.Controls.Add(Me.pnl3rdParty)
        Me.tab3rdParty.Location = New System.Drawing.Point(4, 40)
        Me.tab3rdParty.Name = "tab3rdParty"
        Me.tab3rdParty.Size = New System.Drawing.Size(552, 292)
        Me.tab3rdParty.TabIndex = 16
        Me.tab3rdParty.Text = "3rd-Party Designee"
        Me.tab3rdParty.UseVisualStyleBackColor = True
        '
        'chk3rdPartyUse
        '
        Me.chk3rdPartyUse.AutoSize = True
        Me.chk3rdPartyUse.Location = New System.Drawing.Point(56, 36)
        Me.chk3rdPartyUse.Name = "chk3rdPartyUse"
        Me.chk3rdPartyUse.Size = New System.Drawing.Size(210, 17)
        Me.chk3rdPartyUse.TabIndex = 1
        Me.chk3rdPartyUse.Text = "Use common 3rd party designee setup."
        '
        'pnl3rdParty
        '
        Me.pnl3rdParty.Controls.Add(Me.txt3rdPartyPIN)
        Me.pnl3rdParty.Controls.Add(Me.lbl3rdPartyPIN)
        Me.pnl3rdParty.Controls.Add(Me.txt3rdPartyTelephone)
        Me.pnl3rdParty.Controls.Add(Me.lbl3rdPartyTelephone)
        Me.pnl3rdParty.Controls.Add(Me.txt3rdPartyName)
        Me.pnl3rdParty.Controls.Add(Me.lbl3rdPartyName)
        Me.pnl3rdParty.Location = New System.Drawing.Point(44, 60)
        Me.pnl3rdParty.Name = "pnl3rdParty"
        Me.pnl3rdParty.Size = New System.Drawing.Size(420, 152)
        Me.pnl3rdParty.TabIndex = 0
        '
        'txt3rdPartyPIN
        '
        Me.txt3rdPartyPIN.Location = New System.Drawing.Point(120, 64)
        Me.txt3rdPartyPIN.MaxLength = 5
        Me.txt3rdPartyPIN.Name = "txt3rdPartyPIN"
        Me.txt3rdPartyPIN.Size = New System.Drawing.Size(80, 20)
        Me.txt3rdPartyPIN.TabIndex = 11
        '
        'lbl3rdPartyPIN
        '
        Me.lbl3rdPartyPIN.AutoSize = True
        Me.lbl3rdPartyPIN.Location = New System.Drawing.Point(12, 68)
        Me.lbl3rdPartyPIN.Name = "lbl3rdPartyPIN"
        Me.lbl3rdPartyPIN.Size = New System.Drawing.Size(107, 13)
        Me.lbl3rdPartyPIN.TabIndex = 10
        Me.lbl3rdPartyPIN.Text = "Personal Id No (PIN):"
        '
        'txt3rdPartyTelephone
        '
        Me.txt3rdPartyTelephone.Location = New System.Drawing.Point(120, 36)
        Me.txt3rdPartyTelephone.MaxLength = 30
        Me.txt3rdPartyTelephone.Name = "txt3rdPartyTelephone"
        Me.txt3rdPartyTelephone.Size = New System.Drawing.Size(136, 20)
        Me.txt3rdPartyTelephone.TabIndex = 9
        '
        'lbl3rdPartyTelephone
        '
        Me.lbl3rdPartyTelephone.AutoSize = True
        Me.lbl3rdPartyTelephone.Location = New System.Drawing.Point(12, 40)
        Me.lbl3rdPartyTelephone.Name = "lbl3rdPartyTelephone"
        Me.lbl3rdPartyTelephone.Size = New System.Drawing.Size(81, 13)
        Me.lbl3rdPartyTelephone.TabIndex = 8
        Me.lbl3rdPartyTelephone.Text = "Phone Number:"
        '
        'txt3rdPartyName
        '
        Me.txt3rdPartyName.Location = New System.Drawing.Point(120, 8)
        Me.txt3rdPartyName.MaxLength = 50
        Me.txt3rdPartyName.Name = "txt3rdPartyName"
        Me.txt3rdPartyName.Size = New System.Drawing.Size(220, 20)
        Me.txt3rdPartyName.TabIndex = 7
        '
        'lbl3rdPartyName
        '
        Me.lbl3rdPartyName.AutoSize = True
        Me.lbl3rdPartyName.Location = New System.Drawing.Point(12, 12)
        Me.lbl3rdPartyName.Name = "lbl3rdPartyName"
        Me.lbl3rdPartyName.Size = New System.Drawing.Size(93, 13)
        Me.lbl3rdPartyName.TabIndex = 6
        Me.lbl3rdPartyName.Text = "Designee's Name:"
        '
        'tabPreparer
        '
        Me.tabPreparer.Controls.Add(Me.chkPrepUse)
        Me.tabPreparer.Controls.Add(Me.pnlPrep)
        Me.tabPreparer.Location = New System.Drawing.Point(4, 40)
        Me.tabPreparer.Name = "tabPreparer"
        Me.tabPreparer.Size = New System.Drawing.Size(552, 292)
        Me.tabPreparer.TabIndex = 17
        Me.tabPreparer.Text = "Paid Preparer"
        Me.tabPreparer.UseVisualStyleBackColor = True
        '
        'chkPrepUse
        '
        Me.chkPrepUse.Location = New System.Drawing.Point(27, 13)
        Me.chkPrepUse.Name = "chkPrepUse"
        Me.chkPrepUse.Size = New System.Drawing.Size(316, 16)
        Me.chkPrepUse.TabIndex = 0
        Me.chkPrepUse.Text = "Use common tax form preparer setup."
        '
        'pnlPrep
        '
        Me.pnlPrep.AutoSize = True
        Me.pnlPrep.Controls.Add(Me.txtPrepEmail)
        Me.pnlPrep.Controls.Add(Me.lblPrepEmail)
        Me.pnlPrep.Controls.Add(Me.txtPrepPTIN)
        Me.pnlPrep.Controls.Add(Me.lblPrepPTIN)
        Me.pnlPrep.Controls.Add(Me.txtPrepLicense)
        Me.pnlPrep.Controls.Add(Me.txtPrepFax)
        Me.pnlPrep.Controls.Add(Me.txtPrepTitle)
        Me.pnlPrep.Controls.Add(Me.txtPrepFirm)
        Me.pnlPrep.Controls.Add(Me.txtPrepSSN)
        Me.pnlPrep.Controls.Add(Me.txtPrepEIN)
        Me.pnlPrep.Controls.Add(Me.usrPrepState)
        Me.pnlPrep.Controls.Add(Me.txtPrepPostalCode)
        Me.pnlPrep.Controls.Add(Me.txtPrepCity)
        Me.pnlPrep.Controls.Add(Me.txtPrepStreet2)
        Me.pnlPrep.Controls.Add(Me.txtPrepStreet1)
        Me.pnlPrep.Controls.Add(Me.txtPrepTelephone)
        Me.pnlPrep.Controls.Add(Me.txtPrepName)
        Me.pnlPrep.Controls.Add(Me.lblPrepLicense)
        Me.pnlPrep.Controls.Add(Me.lblPrepFirmEIN)
        Me.pnlPrep.Controls.Add(Me.lblPrepFax)
        Me.pnlPrep.Controls.Add(Me.lblPrepTitle)
        Me.pnlPrep.Controls.Add(Me.lblPrepFirm)
        Me.pnlPrep.Controls.Add(Me.chkPrepSelfEmployed)
        Me.pnlPrep.Controls.Add(Me.lblPrepSSN)
        Me.pnlPrep.Controls.Add(Me.lblPrepPostalCode)
        Me.pnlPrep.Controls.Add(Me.lblPrepState)
        Me.pnlPrep.Controls.Add(Me.lblPrepCity)
        Me.pnlPrep.Controls.Add(Me.lblPrepStreet2)
        Me.pnlPrep.Controls.Add(Me.lblPrepStreet1)
        Me.pnlPrep.Controls.Add(Me.lblPrepTelephone)
        Me.pnlPrep.Controls.Add(Me.lblPrepName)
        Me.pnlPrep.Location = New System.Drawing.Point(16, 35)
        Me.pnlPrep.Name = "pnlPrep"
        Me.pnlPrep.Size = New System.Drawing.Size(524, 254)
        Me.pnlPrep.TabIndex = 1
        '
        'txtPrepEmail
        '
        Me.txtPrepEmail.Location = New System.Drawing.Point(96, 52)
        Me.txtPrepEmail.MaxLength = 255
        Me.txtPrepEmail.Name = "txtPrepEmail"
        Me.txtPrepEmail.Size = New System.Drawing.Size(388, 20)
        Me.txtPrepEmail.TabIndex = 5
        '
        'lblPrepEmail
        '
        Me.lblPrepEmail.AutoSize = True
        Me.lblPrepEmail.Location = New System.Drawing.Point(7, 55)
        Me.lblPrepEmail.Name = "lblPrepEmail"
        Me.lblPrepEmail.Size = New System.Drawing.Size(76, 13)
        Me.lblPrepEmail.TabIndex = 4
        Me.lblPrepEmail.Text = "Email Address:"
        '
        'txtPrepPTIN
        '
        Me.txtPrepPTIN.Location = New System.Drawing.Point(400, 28)
        Me.txtPrepPTIN.MaxLength = 11
        Me.txtPrepPTIN.Name = "txtPrepPTIN"
        Me.txtPrepPTIN.Size = New System.Drawing.Size(84, 20)
        Me.txtPrepPTIN.TabIndex = 22
        '
        'lblPrepPTIN
        '
        Me.lblPrepPTIN.AutoSize = True
        Me.lblPrepPTIN.Location = New System.Drawing.Point(320, 31)
        Me.lblPrepPTIN.Name = "lblPrepPTIN"
        Me.lblPrepPTIN.Size = New System.Drawing.Size(35, 13)
        Me.lblPrepPTIN.TabIndex = 21
        Me.lblPrepPTIN.Text = "PTIN:"
        '
        'txtPrepLicense
        '
        Me.txtPrepLicense.Location = New System.Drawing.Point(400, 194)
        Me.txtPrepLicense.MaxLength = 255
        Me.txtPrepLicense.Name = "txtPrepLicense"
        Me.txtPrepLicense.Size = New System.Drawing.Size(108, 20)
        Me.txtPrepLicense.TabIndex = 30
        '
        'txtPrepFax
        '
        Me.txtPrepFax.Location = New System.Drawing.Point(400, 146)
        Me.txtPrepFax.MaxLength = 255
        Me.txtPrepFax.Name = "txtPrepFax"
        Me.txtPrepFax.Size = New System.Drawing.Size(108, 20)
        Me.txtPrepFax.TabIndex = 28
        '
        'txtPrepTitle
        '
        Me.txtPrepTitle.Location = New System.Drawing.Point(96, 28)
        Me.txtPrepTitle.MaxLength = 255
        Me.txtPrepTitle.Name = "txtPrepTitle"
        Me.txtPrepTitle.Size = New System.Drawing.Size(116, 20)
        Me.txtPrepTitle.TabIndex = 3
        '
        'txtPrepFirm
        '
        Me.txtPrepFirm.Location = New System.Drawing.Point(96, 98)
        Me.txtPrepFirm.MaxLength = 255
        Me.txtPrepFirm.Name = "txtPrepFirm"
        Me.txtPrepFirm.Size = New System.Drawing.Size(212, 20)
        Me.txtPrepFirm.TabIndex = 8
        '
        'txtPrepSSN
        '
        Me.txtPrepSSN.Location = New System.Drawing.Point(400, 4)
        Me.txtPrepSSN.MaxLength = 11
        Me.txtPrepSSN.Name = "txtPrepSSN"
        Me.txtPrepSSN.Size = New System.Drawing.Size(84, 20)
        Me.txtPrepSSN.TabIndex = 20
        '
        'txtPrepEIN
        '
        Me.txtPrepEIN.Location = New System.Drawing.Point(400, 98)
        Me.txtPrepEIN.MaxLength = 11
        Me.txtPrepEIN.Name = "txtPrepEIN"
        Me.txtPrepEIN.Size = New System.Drawing.Size(84, 20)
        Me.txtPrepEIN.TabIndex = 24
        '
        'usrPrepState
        '
        Me.usrPrepState.Location = New System.Drawing.Point(96, 194)
        Me.usrPrepState.Name = "usrPrepState"
        Me.usrPrepState.Size = New System.Drawing.Size(56, 24)
        Me.usrPrepState.Style = RenbeTix.Support.cEnum.StateSet.AllStatesProvincesAndTerritories
        Me.usrPrepState.TabIndex = 16
        '
        'txtPrepPostalCode
        '
        Me.txtPrepPostalCode.Location = New System.Drawing.Point(96, 219)
        Me.txtPrepPostalCode.MaxLength = 11
        Me.txtPrepPostalCode.Name = "txtPrepPostalCode"
        Me.txtPrepPostalCode.Size = New System.Drawing.Size(76, 20)
        Me.txtPrepPostalCode.TabIndex = 18
        '
        'txtPrepCity
        '
        Me.txtPrepCity.Location = New System.Drawing.Point(96, 170)
        Me.txtPrepCity.MaxLength = 255
        Me.txtPrepCity.Name = "txtPrepCity"
        Me.txtPrepCity.Size = New System.Drawing.Size(144, 20)
        Me.txtPrepCity.TabIndex = 14
        '
        'txtPrepStreet2
        '
        Me.txtPrepStreet2.Location = New System.Drawing.Point(96, 146)
        Me.txtPrepStreet2.MaxLength = 255
        Me.txtPrepStreet2.Name = "txtPrepStreet2"
        Me.txtPrepStreet2.Size = New System.Drawing.Size(212, 20)
        Me.txtPrepStreet2.TabIndex = 12
        '
        'txtPrepStreet1
        '
        Me.txtPrepStreet1.Location = New System.Drawing.Point(96, 122)
        Me.txtPrepStreet1.MaxLength = 255
        Me.txtPrepStreet1.Name = "txtPrepStreet1"
        Me.txtPrepStreet1.Size = New System.Drawing.Size(212, 20)
        Me.txtPrepStreet1.TabIndex = 10
        '
        'txtPrepTelephone
        '
        Me.txtPrepTelephone.Location = New System.Drawing.Point(400, 122)
        Me.txtPrepTelephone.MaxLength = 255
        Me.txtPrepTelephone.Name = "txtPrepTelephone"
        Me.txtPrepTelephone.Size = New System.Drawing.Size(108, 20)
        Me.txtPrepTelephone.TabIndex = 26
        '
        'txtPrepName
        '
        Me.txtPrepName.Location = New System.Drawing.Point(96, 4)
        Me.txtPrepName.MaxLength = 255
        Me.txtPrepName.Name = "txtPrepName"
        Me.txtPrepName.Size = New System.Drawing.Size(212, 20)
        Me.txtPrepName.TabIndex = 1
        '
        'lblPrepLicense
        '
        Me.lblPrepLicense.AutoSize = True
        Me.lblPrepLicense.Location = New System.Drawing.Point(320, 198)
        Me.lblPrepLicense.Name = "lblPrepLicense"
        Me.lblPrepLicense.Size = New System.Drawing.Size(47, 13)
        Me.lblPrepLicense.TabIndex = 29
        Me.lblPrepLicense.Text = "License:"
        '
        'lblPrepFirmEIN
        '
        Me.lblPrepFirmEIN.AutoSize = True
        Me.lblPrepFirmEIN.Location = New System.Drawing.Point(320, 102)
        Me.lblPrepFirmEIN.Name = "lblPrepFirmEIN"
        Me.lblPrepFirmEIN.Size = New System.Drawing.Size(57, 13)
        Me.lblPrepFirmEIN.TabIndex = 23
        Me.lblPrepFirmEIN.Text = "Firm's EIN:"
        '
        'lblPrepFax
        '
        Me.lblPrepFax.AutoSize = True
        Me.lblPrepFax.Location = New System.Drawing.Point(320, 150)
        Me.lblPrepFax.Name = "lblPrepFax"
        Me.lblPrepFax.Size = New System.Drawing.Size(27, 13)
        Me.lblPrepFax.TabIndex = 27
        Me.lblPrepFax.Text = "Fax:"
        '
        'lblPrepTitle
        '
        Me.lblPrepTitle.AutoSize = True
        Me.lblPrepTitle.Location = New System.Drawing.Point(8, 32)
        Me.lblPrepTitle.Name = "lblPrepTitle"
        Me.lblPrepTitle.Size = New System.Drawing.Size(80, 13)
        Me.lblPrepTitle.TabIndex = 2
        Me.lblPrepTitle.Text = "Preparer's Title:"
        '
        'lblPrepFirm
        '
        Me.lblPrepFirm.AutoSize = True
        Me.lblPrepFirm.Location = New System.Drawing.Point(8, 102)
        Me.lblPrepFirm.Name = "lblPrepFirm"
        Me.lblPrepFirm.Size = New System.Drawing.Size(79, 13)
        Me.lblPrepFirm.TabIndex = 7
        Me.lblPrepFirm.Text = "Preparer's Firm:"
        '
        'chkPrepSelfEmployed
        '
        Me.chkPrepSelfEmployed.AutoSize = True
        Me.chkPrepSelfEmployed.Location = New System.Drawing.Point(96, 78)
        Me.chkPrepSelfEmployed.Name = "chkPrepSelfEmployed"
        Me.chkPrepSelfEmployed.Size = New System.Drawing.Size(95, 17)
        Me.chkPrepSelfEmployed.TabIndex = 6
        Me.chkPrepSelfEmployed.Text = "Self employed."
        '
        'lblPrepSSN
        '
        Me.lblPrepSSN.AutoSize = True
        Me.lblPrepSSN.Location = New System.Drawing.Point(320, 7)
        Me.lblPrepSSN.Name = "lblPrepSSN"
        Me.lblPrepSSN.Size = New System.Drawing.Size(32, 13)
        Me.lblPrepSSN.TabIndex = 19
        Me.lblPrepSSN.Text = "SSN:"
        '
        'lblPrepPostalCode
        '
        Me.lblPrepPostalCode.AutoSize = True
        Me.lblPrepPostalCode.Location = New System.Drawing.Point(7, 222)
        Me.lblPrepPostalCode.Name = "lblPrepPostalCode"
        Me.lblPrepPostalCode.Size = New System.Drawing.Size(67, 13)
        Me.lblPrepPostalCode.TabIndex = 17
        Me.lblPrepPostalCode.Text = "Postal Code:"
        '
        'lblPrepState
        '
        Me.lblPrepState.AutoSize = True
        Me.lblPrepState.Location = New System.Drawing.Point(8, 198)
        Me.lblPrepState.Name = "lblPrepState"
        Me.lblPrepState.Size = New System.Drawing.Size(82, 13)
        Me.lblPrepState.TabIndex = 15
        Me.lblPrepState.Text = "State/Province:"
        '
        'lblPrepCity
        '
        Me.lblPrepCity.AutoSize = True
        Me.lblPrepCity.Location = New System.Drawing.Point(8, 173)
        Me.lblPrepCity.Name = "lblPrepCity"
        Me.lblPrepCity.Size = New System.Drawing.Size(27, 13)
        Me.lblPrepCity.TabIndex = 13
        Me.lblPrepCity.Text = "City:"
        '
        'lblPrepStreet2
        '
        Me.lblPrepStreet2.AutoSize = True
        Me.lblPrepStreet2.Location = New System.Drawing.Point(8, 150)
        Me.lblPrepStreet2.Name = "lblPrepStreet2"
        Me.lblPrepStreet2.Size = New System.Drawing.Size(48, 13)
        Me.lblPrepStreet2.TabIndex = 11
        Me.lblPrepStreet2.Text = "Address:"
        '
        'lblPrepStreet1
        '
        Me.lblPrepStreet1.AutoSize = True
        Me.lblPrepStreet1.Location = New System.Drawing.Point(8, 126)
        Me.lblPrepStreet1.Name = "lblPrepStreet1"
        Me.lblPrepStreet1.Size = New System.Drawing.Size(48, 13)
        Me.lblPrepStreet1.TabIndex = 9
        Me.lblPrepStreet1.Text = "Address:"
        '
        'lblPrepTelephone
        '
        Me.lblPrepTelephone.AutoSize = True
        Me.lblPrepTelephone.Location = New System.Drawing.Point(320, 126)
        Me.lblPrepTelephone.Name = "lblPrepTelephone"
        Me.lblPrepTelephone.Size = New System.Drawing.Size(61, 13)
        Me.lblPrepTelephone.TabIndex = 25
        Me.lblPrepTelephone.Text = "Telephone:"
        '
        'lblPrepName
        '
        Me.lblPrepName.AutoSize = True
        Me.lblPrepName.Location = New System.Drawing.Point(8, 8)
        Me.lblPrepName.Name = "lblPrepName"
        Me.lblPrepName.Size = New System.Drawing.Size(88, 13)
        Me.lblPrepName.TabIndex = 0
        Me.lblPrepName.Text = "Preparer's Name:"
        '
        'tabNotes
        '
        Me.tabNotes.Controls.Add(Me.btnNotesPrint)
        Me.tabNotes.Controls.Add(Me.btnNotesNew)
        Me.tabNotes.Controls.Add(Me.txtNotes)
        Me.tabNotes.Location = New System.Drawing.Point(4, 40)
        Me.tabNotes.Name = "tabNotes"
        Me.tabNotes.Size = New System.Drawing.Size(552, 292)
        Me.tabNotes.TabIndex = 5
        Me.tabNotes.Text = "Notes"
        Me.tabNotes.UseVisualStyleBackColor = True
        '
        'btnNotesPrint
        '
        Me.btnNotesPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNotesPrint.Location = New System.Drawing.Point(436, 52)
        Me.btnNotesPrint.Name = "btnNotesPrint"
        Me.btnNotesPrint.Size = New System.Drawing.Size(96, 24)
        Me.btnNotesPrint.TabIndex = 2
        Me.btnNotesPrint.Text = "Print"
        '
        'btnNotesNew
        '
        Me.btnNotesNew.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNotesNew.Location = New System.Drawing.Point(436, 20)
        Me.btnNotesNew.Name = "btnNotesNew"
        Me.btnNotesNew.Size = New System.Drawing.Size(96, 24)
        Me.btnNotesNew.TabIndex = 1
        Me.btnNotesNew.Text = "New Note"
        '
        'txtNotes
        '
        Me.txtNotes.AcceptsReturn = True
        Me.txtNotes.AcceptsTab = True
        Me.txtNotes.Location = New System.Drawing.Point(20, 20)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(396, 252)
        Me.txtNotes.TabIndex = 0
        '
        'lblName
        '
        Me.lblName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblName.Location = New System.Drawing.Point(20, 20)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(112, 16)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Company Name:"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(136, 16)
        Me.txtName.MaxLength = 80
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(340, 20)
        Me.txtName.TabIndex = 1
        '
        'btnCancel
        '
        Me.btnCancel.CausesValidation = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(596, 46)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(596, 76)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 8
        Me.btnHelp.Text = "Help"
        '
        'cboStatus
        '
        Me.cboStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatus.Items.AddRange(New Object() {"Active", "Archived"})
        Me.cboStatus.Location = New System.Drawing.Point(600, 384)
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.Size = New System.Drawing.Size(88, 21)
        Me.cboStatus.TabIndex = 10
        '
        'chkLegalName
        '
        Me.chkLegalName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkLegalName.Location = New System.Drawing.Point(496, 18)
        Me.chkLegalName.Name = "chkLegalName"
        Me.chkLegalName.Size = New System.Drawing.Size(84, 16)
        Me.chkLegalName.TabIndex = 5
        Me.chkLegalName.Text = "Legal name."
        '
        'txtDBA
        '
        Me.txtDBA.Enabled = False
        Me.txtDBA.Location = New System.Drawing.Point(136, 40)
        Me.txtDBA.MaxLength = 80
        Me.txtDBA.Name = "txtDBA"
        Me.txtDBA.Size = New System.Drawing.Size(340, 20)
        Me.txtDBA.TabIndex = 3
        '
        'lblDBA
        '
        Me.lblDBA.Enabled = False
        Me.lblDBA.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDBA.Location = New System.Drawing.Point(20, 44)
        Me.lblDBA.Name = "lblDBA"
        Me.lblDBA.Size = New System.Drawing.Size(112, 16)
        Me.lblDBA.TabIndex = 2
        Me.lblDBA.Text = "Doing Business as:"
        '
        'lblStatus
        '
        Me.lblStatus.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblStatus.Location = New System.Drawing.Point(600, 368)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(92, 16)
        Me.lblStatus.TabIndex = 9
        Me.lblStatus.Text = "Company Status:"
        '
        'frmCoMod
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.CausesValidation = False
        Me.ClientSize = New System.Drawing.Size(710, 424)
        Me.Controls.Add(Me.MainTabs)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.txtDBA)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblDBA)
        Me.Controls.Add(Me.chkLegalName)
        Me.Controls.Add(Me.cboStatus)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.Name = "frmCoMod"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Company Setup"
        Me.MainTabs.ResumeLayout(False)
        Me.tabAddress.ResumeLayout(False)
        Me.tabAddress.PerformLayout()
        Me.tabContact.ResumeLayout(False)
        Me.tabContact.PerformLayout()
        Me.tabSettings.ResumeLayout(False)
        Me.tabSettings.PerformLayout()
        Me.pnlSettings.ResumeLayout(False)
        Me.pnlSettings.PerformLayout()
        Me.tabFederal.ResumeLayout(False)
        Me.tabFederal.PerformLayout()
        Me.grpFederal.ResumeLayout(False)
        Me.tabState.ResumeLayout(False)
        Me.tabState.PerformLayout()
        Me.tabDirectDeposit.ResumeLayout(False)
        Me.tabDirectDeposit.PerformLayout()
        Me.grpDDFileBalanceOptions.ResumeLayout(False)
        Me.grpDDFileBalanceOptions.PerformLayout()
        Me.tabJobs.ResumeLayout(False)
        Me.tabJobs.PerformLayout()
        Me.tabRetire.ResumeLayout(False)
        Me.tabRetire.PerformLayout()
        Me.tabSignatory.ResumeLayout(False)
        Me.grpSign.ResumeLayout(False)
        Me.grpSign.PerformLayout()
        Me.grpSign94x.ResumeLayout(False)
        Me.grpSign94x.PerformLayout()
        Me.tab3rdParty.ResumeLayout(False)
        Me.tab3rdParty.PerformLayout()
        Me.pnl3rdParty.ResumeLayout(False)
        Me.pnl3rdParty.PerformLayout()
        Me.tabPreparer.ResumeLayout(False)
        Me.tabPreparer.PerformLayout()
        Me.pnlPrep.ResumeLayout(False)
        Me.pnlPrep.PerformLayout()
        Me.tabNotes.ResumeLayout(False)
        Me.tabNotes.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
