Namespace RenbeTix
Partial Class frmTechSupport
  Inherits System.Windows.Forms.Form

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.MainTabs = New System.Windows.Forms.TabControl
    Me.tabProgram = New System.Windows.Forms.TabPage
    Me.rpbPgGUID = New RenbeTix.Controls.ReportButton
    Me.lnkCmnDOS = New System.Windows.Forms.LinkLabel
    Me.lnkCmnExplorer = New System.Windows.Forms.LinkLabel
    Me.txtSysNetworkAvailable = New System.Windows.Forms.TextBox
    Me.lblSysNetworkAvailable = New System.Windows.Forms.Label
    Me.txtProgUser = New System.Windows.Forms.TextBox
    Me.lblProgUser = New System.Windows.Forms.Label
    Me.txtProgCommon = New System.Windows.Forms.TextBox
    Me.lblProgCommon = New System.Windows.Forms.Label
    Me.txtProgEmLimit = New System.Windows.Forms.TextBox
    Me.lblProgEmLimit = New System.Windows.Forms.Label
    Me.txtProgEdition = New System.Windows.Forms.TextBox
    Me.lblProgEdition = New System.Windows.Forms.Label
    Me.txtProgVersion = New System.Windows.Forms.TextBox
    Me.lblProgVersion = New System.Windows.Forms.Label
    Me.tabUpdates = New System.Windows.Forms.TabPage
    Me.btnUp3_09_2_02 = New System.Windows.Forms.Button
    Me.btnUp_All08 = New System.Windows.Forms.Button
    Me.btnUp_All09 = New System.Windows.Forms.Button
    Me.btnUp3_09_1_02 = New System.Windows.Forms.Button
    Me.btnUp3_09_Pre4 = New System.Windows.Forms.Button
    Me.btnUp3_09_Pre3 = New System.Windows.Forms.Button
    Me.btnUp3_09_Pre2 = New System.Windows.Forms.Button
    Me.btnUp3_09_Pre1 = New System.Windows.Forms.Button
    Me.btnUp3_08_4_04 = New System.Windows.Forms.Button
    Me.btnUp3_08_3_21 = New System.Windows.Forms.Button
    Me.btnUp3_08_3_15 = New System.Windows.Forms.Button
    Me.btnUp3_08_2_11 = New System.Windows.Forms.Button
    Me.btnUp3_08_2_09 = New System.Windows.Forms.Button
    Me.btnUp3_08_2_07 = New System.Windows.Forms.Button
    Me.btnUp3_08_2_05 = New System.Windows.Forms.Button
    Me.btnUp3_08_2_04 = New System.Windows.Forms.Button
    Me.btnUp3_08_1_12 = New System.Windows.Forms.Button
    Me.btnUp3_08_1_05 = New System.Windows.Forms.Button
    Me.btnUp3_08_1_04 = New System.Windows.Forms.Button
    Me.btnUp3_08_1_02 = New System.Windows.Forms.Button
    Me.btnUp3_08_Pre5 = New System.Windows.Forms.Button
    Me.btnUp3_08_Pre4 = New System.Windows.Forms.Button
    Me.btnUp3_08_Pre3 = New System.Windows.Forms.Button
    Me.btnUp3_08_Pre2 = New System.Windows.Forms.Button
    Me.btnUp3_08_Pre1 = New System.Windows.Forms.Button
    Me.tabAction = New System.Windows.Forms.TabPage
    Me.rpbAction_Calulate = New RenbeTix.Controls.ReportButton
    Me.rpbAction_GUID = New RenbeTix.Controls.ReportButton
    Me.rpbAction_ResetEmployment = New RenbeTix.Controls.ReportButton
    Me.rpbAction_Time = New RenbeTix.Controls.ReportButton
    Me.rpbAction_SendMsg = New RenbeTix.Controls.ReportButton
    Me.rpbAction_Clean = New RenbeTix.Controls.ReportButton
    Me.rpbAction_Utility = New RenbeTix.Controls.ReportButton
    Me.tabCompany = New System.Windows.Forms.TabPage
    Me.lnkCoGUID = New System.Windows.Forms.LinkLabel
    Me.lnkCoDOS = New System.Windows.Forms.LinkLabel
    Me.lnkCoExplore = New System.Windows.Forms.LinkLabel
    Me.rpbCoDpoList = New RenbeTix.Controls.ReportButton
    Me.rpbCoTaxList = New RenbeTix.Controls.ReportButton
    Me.rpbCoCmpList = New RenbeTix.Controls.ReportButton
    Me.rpbCoLvList = New RenbeTix.Controls.ReportButton
    Me.rpbCoDedList = New RenbeTix.Controls.ReportButton
    Me.rpbCoIncList = New RenbeTix.Controls.ReportButton
    Me.txtCoGUID = New System.Windows.Forms.TextBox
    Me.lblCoGUID = New System.Windows.Forms.Label
    Me.txtCoVersion = New System.Windows.Forms.TextBox
    Me.lblCoVersion = New System.Windows.Forms.Label
    Me.txtCoDatabase = New System.Windows.Forms.TextBox
    Me.lblCoDatabase = New System.Windows.Forms.Label
    Me.txtCoName = New System.Windows.Forms.TextBox
    Me.lblCoName = New System.Windows.Forms.Label
    Me.tabEmployees = New System.Windows.Forms.TabPage
    Me.rpbEmDedList = New RenbeTix.Controls.ReportButton
    Me.rpbEmIncList = New RenbeTix.Controls.ReportButton
    Me.chkEmArchive = New System.Windows.Forms.CheckBox
    Me.chkEmInactive = New System.Windows.Forms.CheckBox
    Me.lstEm = New System.Windows.Forms.ListBox
    Me.tabPayroll = New System.Windows.Forms.TabPage
    Me.rpbPy = New RenbeTix.Controls.ReportButton
    Me.lblPyRecordNumber = New System.Windows.Forms.Label
    Me.txtPy = New System.Windows.Forms.TextBox
    Me.lblPyRecords = New System.Windows.Forms.Label
    Me.lblPyDates = New System.Windows.Forms.Label
    Me.lblPyEmployees = New System.Windows.Forms.Label
    Me.chkPyActiveOnly = New System.Windows.Forms.CheckBox
    Me.lstPyRecords = New System.Windows.Forms.ListBox
    Me.lstPyDates = New System.Windows.Forms.ListBox
    Me.chkPyInactive = New System.Windows.Forms.CheckBox
    Me.lstPyEmployees = New System.Windows.Forms.ListBox
    Me.tab1099 = New System.Windows.Forms.TabPage
    Me.rpbPa = New RenbeTix.Controls.ReportButton
    Me.lblPaRecordNumber = New System.Windows.Forms.Label
    Me.txtPa = New System.Windows.Forms.TextBox
    Me.lblPaRecords = New System.Windows.Forms.Label
    Me.lblPaDates = New System.Windows.Forms.Label
    Me.lblPaRecipients = New System.Windows.Forms.Label
    Me.chkPaActiveOnly = New System.Windows.Forms.CheckBox
    Me.lstPaRecords = New System.Windows.Forms.ListBox
    Me.lstPaDates = New System.Windows.Forms.ListBox
    Me.chkPaInactive = New System.Windows.Forms.CheckBox
    Me.lstPaRecipients = New System.Windows.Forms.ListBox
    Me.tabRecipients = New System.Windows.Forms.TabPage
    Me.rpbRcTaxList = New RenbeTix.Controls.ReportButton
    Me.rpbRcCmpList = New RenbeTix.Controls.ReportButton
    Me.chkRcArchive = New System.Windows.Forms.CheckBox
    Me.chkRcInactive = New System.Windows.Forms.CheckBox
    Me.lstRc = New System.Windows.Forms.ListBox
    Me.tabForms = New System.Windows.Forms.TabPage
    Me.nudCopies = New System.Windows.Forms.NumericUpDown
    Me.lblCopies = New System.Windows.Forms.Label
    Me.nudShade = New System.Windows.Forms.NumericUpDown
    Me.lblShadeLabel = New System.Windows.Forms.Label
    Me.nudFormUD = New System.Windows.Forms.NumericUpDown
    Me.lblFormLR = New System.Windows.Forms.Label
    Me.nudFormLR = New System.Windows.Forms.NumericUpDown
    Me.lblFormUD = New System.Windows.Forms.Label
    Me.btnFormsPrint = New System.Windows.Forms.Button
    Me.lstForms = New System.Windows.Forms.ListBox
    Me.btnClose = New System.Windows.Forms.Button
    Me.btnUp3_09_2_04 = New System.Windows.Forms.Button
    Me.MainTabs.SuspendLayout()
    Me.tabProgram.SuspendLayout()
    Me.tabUpdates.SuspendLayout()
    Me.tabAction.SuspendLayout()
    Me.tabCompany.SuspendLayout()
    Me.tabEmployees.SuspendLayout()
    Me.tabPayroll.SuspendLayout()
    Me.tab1099.SuspendLayout()
    Me.tabRecipients.SuspendLayout()
    Me.tabForms.SuspendLayout()
    CType(Me.nudCopies, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.nudShade, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.nudFormUD, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.nudFormLR, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'MainTabs
    '
    Me.MainTabs.Controls.Add(Me.tabProgram)
    Me.MainTabs.Controls.Add(Me.tabUpdates)
    Me.MainTabs.Controls.Add(Me.tabAction)
    Me.MainTabs.Controls.Add(Me.tabCompany)
    Me.MainTabs.Controls.Add(Me.tabEmployees)
    Me.MainTabs.Controls.Add(Me.tabPayroll)
    Me.MainTabs.Controls.Add(Me.tab1099)
    Me.MainTabs.Controls.Add(Me.tabRecipients)
    Me.MainTabs.Controls.Add(Me.tabForms)
    Me.MainTabs.Location = New System.Drawing.Point(12, 12)
    Me.MainTabs.Name = "tbs"
    Me.MainTabs.SelectedIndex = 0
    Me.MainTabs.Size = New System.Drawing.Size(704, 416)
    Me.MainTabs.TabIndex = 0
    '
    'tabProgram
    '
    Me.tabProgram.Controls.Add(Me.rpbPgGUID)
    Me.tabProgram.Controls.Add(Me.lnkCmnDOS)
    Me.tabProgram.Controls.Add(Me.lnkCmnExplorer)
    Me.tabProgram.Controls.Add(Me.txtSysNetworkAvailable)
    Me.tabProgram.Controls.Add(Me.lblSysNetworkAvailable)
    Me.tabProgram.Controls.Add(Me.txtProgUser)
    Me.tabProgram.Controls.Add(Me.lblProgUser)
    Me.tabProgram.Controls.Add(Me.txtProgCommon)
    Me.tabProgram.Controls.Add(Me.lblProgCommon)
    Me.tabProgram.Controls.Add(Me.txtProgEmLimit)
    Me.tabProgram.Controls.Add(Me.lblProgEmLimit)
    Me.tabProgram.Controls.Add(Me.txtProgEdition)
    Me.tabProgram.Controls.Add(Me.lblProgEdition)
    Me.tabProgram.Controls.Add(Me.txtProgVersion)
    Me.tabProgram.Controls.Add(Me.lblProgVersion)
    Me.tabProgram.Location = New System.Drawing.Point(4, 22)
    Me.tabProgram.Name = "tabProgram"
    Me.tabProgram.Size = New System.Drawing.Size(696, 390)
    Me.tabProgram.TabIndex = 2
    Me.tabProgram.Text = "Program"
    Me.tabProgram.UseVisualStyleBackColor = True
    '
    'rpbPgGUID
    '
    Me.rpbPgGUID.ButtonText = "Remote GUIDs"
    Me.rpbPgGUID.CanLayout = True
    Me.rpbPgGUID.CanSetup = False
    Me.rpbPgGUID.CaptionText = "Generate a list of all companies with the assigned remote GUID."
    Me.rpbPgGUID.Location = New System.Drawing.Point(27, 302)
    Me.rpbPgGUID.Name = "rpbPgGUID"
    Me.rpbPgGUID.Size = New System.Drawing.Size(340, 62)
    Me.rpbPgGUID.TabIndex = 28
    '
    'lnkCmnDOS
    '
    Me.lnkCmnDOS.AutoSize = True
    Me.lnkCmnDOS.Location = New System.Drawing.Point(607, 104)
    Me.lnkCmnDOS.Name = "lnkCmnDOS"
    Me.lnkCmnDOS.Size = New System.Drawing.Size(30, 13)
    Me.lnkCmnDOS.TabIndex = 27
    Me.lnkCmnDOS.TabStop = True
    Me.lnkCmnDOS.Text = "DOS"
    '
    'lnkCmnExplorer
    '
    Me.lnkCmnExplorer.AutoSize = True
    Me.lnkCmnExplorer.Location = New System.Drawing.Point(559, 104)
    Me.lnkCmnExplorer.Name = "lnkCmnExplorer"
    Me.lnkCmnExplorer.Size = New System.Drawing.Size(42, 13)
    Me.lnkCmnExplorer.TabIndex = 26
    Me.lnkCmnExplorer.TabStop = True
    Me.lnkCmnExplorer.Text = "Explore"
    '
    'txtSysNetworkAvailable
    '
    Me.txtSysNetworkAvailable.Location = New System.Drawing.Point(129, 193)
    Me.txtSysNetworkAvailable.Name = "txtSysNetworkAvailable"
    Me.txtSysNetworkAvailable.ReadOnly = True
    Me.txtSysNetworkAvailable.Size = New System.Drawing.Size(100, 20)
    Me.txtSysNetworkAvailable.TabIndex = 25
    Me.txtSysNetworkAvailable.TabStop = False
    '
    'lblSysNetworkAvailable
    '
    Me.lblSysNetworkAvailable.AutoSize = True
    Me.lblSysNetworkAvailable.Location = New System.Drawing.Point(24, 196)
    Me.lblSysNetworkAvailable.Name = "lblSysNetworkAvailable"
    Me.lblSysNetworkAvailable.Size = New System.Drawing.Size(96, 13)
    Me.lblSysNetworkAvailable.TabIndex = 24
    Me.lblSysNetworkAvailable.Text = "Network Available:"
    '
    'txtProgUser
    '
    Me.txtProgUser.Location = New System.Drawing.Point(129, 129)
    Me.txtProgUser.Name = "txtProgUser"
    Me.txtProgUser.ReadOnly = True
    Me.txtProgUser.Size = New System.Drawing.Size(212, 20)
    Me.txtProgUser.TabIndex = 23
    Me.txtProgUser.TabStop = False
    '
    'lblProgUser
    '
    Me.lblProgUser.AutoSize = True
    Me.lblProgUser.Location = New System.Drawing.Point(24, 132)
    Me.lblProgUser.Name = "lblProgUser"
    Me.lblProgUser.Size = New System.Drawing.Size(69, 13)
    Me.lblProgUser.TabIndex = 22
    Me.lblProgUser.Text = "Current User:"
    '
    'txtProgCommon
    '
    Me.txtProgCommon.Location = New System.Drawing.Point(129, 101)
    Me.txtProgCommon.Name = "txtProgCommon"
    Me.txtProgCommon.ReadOnly = True
    Me.txtProgCommon.Size = New System.Drawing.Size(424, 20)
    Me.txtProgCommon.TabIndex = 21
    Me.txtProgCommon.TabStop = False
    '
    'lblProgCommon
    '
    Me.lblProgCommon.AutoSize = True
    Me.lblProgCommon.Location = New System.Drawing.Point(24, 104)
    Me.lblProgCommon.Name = "lblProgCommon"
    Me.lblProgCommon.Size = New System.Drawing.Size(77, 13)
    Me.lblProgCommon.TabIndex = 20
    Me.lblProgCommon.Text = "Common Data:"
    '
    'txtProgEmLimit
    '
    Me.txtProgEmLimit.Location = New System.Drawing.Point(129, 45)
    Me.txtProgEmLimit.Name = "txtProgEmLimit"
    Me.txtProgEmLimit.ReadOnly = True
    Me.txtProgEmLimit.Size = New System.Drawing.Size(100, 20)
    Me.txtProgEmLimit.TabIndex = 17
    Me.txtProgEmLimit.TabStop = False
    '
    'lblProgEmLimit
    '
    Me.lblProgEmLimit.AutoSize = True
    Me.lblProgEmLimit.Location = New System.Drawing.Point(24, 48)
    Me.lblProgEmLimit.Name = "lblProgEmLimit"
    Me.lblProgEmLimit.Size = New System.Drawing.Size(84, 13)
    Me.lblProgEmLimit.TabIndex = 16
    Me.lblProgEmLimit.Text = "Max Employees:"
    '
    'txtProgEdition
    '
    Me.txtProgEdition.Location = New System.Drawing.Point(129, 17)
    Me.txtProgEdition.Name = "txtProgEdition"
    Me.txtProgEdition.ReadOnly = True
    Me.txtProgEdition.Size = New System.Drawing.Size(424, 20)
    Me.txtProgEdition.TabIndex = 15
    Me.txtProgEdition.TabStop = False
    '
    'lblProgEdition
    '
    Me.lblProgEdition.AutoSize = True
    Me.lblProgEdition.Location = New System.Drawing.Point(24, 20)
    Me.lblProgEdition.Name = "lblProgEdition"
    Me.lblProgEdition.Size = New System.Drawing.Size(42, 13)
    Me.lblProgEdition.TabIndex = 14
    Me.lblProgEdition.Text = "Edition:"
    '
    'txtProgVersion
    '
    Me.txtProgVersion.Location = New System.Drawing.Point(129, 73)
    Me.txtProgVersion.Name = "txtProgVersion"
    Me.txtProgVersion.ReadOnly = True
    Me.txtProgVersion.Size = New System.Drawing.Size(144, 20)
    Me.txtProgVersion.TabIndex = 13
    Me.txtProgVersion.TabStop = False
    '
    'lblProgVersion
    '
    Me.lblProgVersion.AutoSize = True
    Me.lblProgVersion.Location = New System.Drawing.Point(24, 76)
    Me.lblProgVersion.Name = "lblProgVersion"
    Me.lblProgVersion.Size = New System.Drawing.Size(45, 13)
    Me.lblProgVersion.TabIndex = 12
    Me.lblProgVersion.Text = "Version:"
    '
    'tabUpdates
    '
    Me.tabUpdates.Controls.Add(Me.btnUp3_09_2_04)
    Me.tabUpdates.Controls.Add(Me.btnUp3_09_2_02)
    Me.tabUpdates.Controls.Add(Me.btnUp_All08)
    Me.tabUpdates.Controls.Add(Me.btnUp_All09)
    Me.tabUpdates.Controls.Add(Me.btnUp3_09_1_02)
    Me.tabUpdates.Controls.Add(Me.btnUp3_09_Pre4)
    Me.tabUpdates.Controls.Add(Me.btnUp3_09_Pre3)
    Me.tabUpdates.Controls.Add(Me.btnUp3_09_Pre2)
    Me.tabUpdates.Controls.Add(Me.btnUp3_09_Pre1)
    Me.tabUpdates.Controls.Add(Me.btnUp3_08_4_04)
    Me.tabUpdates.Controls.Add(Me.btnUp3_08_3_21)
    Me.tabUpdates.Controls.Add(Me.btnUp3_08_3_15)
    Me.tabUpdates.Controls.Add(Me.btnUp3_08_2_11)
    Me.tabUpdates.Controls.Add(Me.btnUp3_08_2_09)
    Me.tabUpdates.Controls.Add(Me.btnUp3_08_2_07)
    Me.tabUpdates.Controls.Add(Me.btnUp3_08_2_05)
    Me.tabUpdates.Controls.Add(Me.btnUp3_08_2_04)
    Me.tabUpdates.Controls.Add(Me.btnUp3_08_1_12)
    Me.tabUpdates.Controls.Add(Me.btnUp3_08_1_05)
    Me.tabUpdates.Controls.Add(Me.btnUp3_08_1_04)
    Me.tabUpdates.Controls.Add(Me.btnUp3_08_1_02)
    Me.tabUpdates.Controls.Add(Me.btnUp3_08_Pre5)
    Me.tabUpdates.Controls.Add(Me.btnUp3_08_Pre4)
    Me.tabUpdates.Controls.Add(Me.btnUp3_08_Pre3)
    Me.tabUpdates.Controls.Add(Me.btnUp3_08_Pre2)
    Me.tabUpdates.Controls.Add(Me.btnUp3_08_Pre1)
    Me.tabUpdates.Location = New System.Drawing.Point(4, 22)
    Me.tabUpdates.Name = "tabUpdates"
    Me.tabUpdates.Size = New System.Drawing.Size(696, 390)
    Me.tabUpdates.TabIndex = 8
    Me.tabUpdates.Text = "Updates"
    Me.tabUpdates.UseVisualStyleBackColor = True
    '
    'btnUp3_09_2_02
    '
    Me.btnUp3_09_2_02.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnUp3_09_2_02.Location = New System.Drawing.Point(269, 233)
    Me.btnUp3_09_2_02.Name = "btnUp3_09_2_02"
    Me.btnUp3_09_2_02.Size = New System.Drawing.Size(96, 24)
    Me.btnUp3_09_2_02.TabIndex = 60
    Me.btnUp3_09_2_02.Text = "3.09.2.02"
    '
    'btnUp_All08
    '
    Me.btnUp_All08.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnUp_All08.Location = New System.Drawing.Point(125, 353)
    Me.btnUp_All08.Name = "btnUp_All08"
    Me.btnUp_All08.Size = New System.Drawing.Size(96, 24)
    Me.btnUp_All08.TabIndex = 59
    Me.btnUp_All08.Text = "All 2008"
    '
    'btnUp_All09
    '
    Me.btnUp_All09.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnUp_All09.Location = New System.Drawing.Point(269, 353)
    Me.btnUp_All09.Name = "btnUp_All09"
    Me.btnUp_All09.Size = New System.Drawing.Size(96, 24)
    Me.btnUp_All09.TabIndex = 58
    Me.btnUp_All09.Text = "All 2009"
    '
    'btnUp3_09_1_02
    '
    Me.btnUp3_09_1_02.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnUp3_09_1_02.Location = New System.Drawing.Point(269, 203)
    Me.btnUp3_09_1_02.Name = "btnUp3_09_1_02"
    Me.btnUp3_09_1_02.Size = New System.Drawing.Size(96, 24)
    Me.btnUp3_09_1_02.TabIndex = 57
    Me.btnUp3_09_1_02.Text = "3.09.1.02"
    '
    'btnUp3_09_Pre4
    '
    Me.btnUp3_09_Pre4.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnUp3_09_Pre4.Location = New System.Drawing.Point(269, 113)
    Me.btnUp3_09_Pre4.Name = "btnUp3_09_Pre4"
    Me.btnUp3_09_Pre4.Size = New System.Drawing.Size(96, 24)
    Me.btnUp3_09_Pre4.TabIndex = 56
    Me.btnUp3_09_Pre4.Text = "3.09.0 Pre4"
    '
    'btnUp3_09_Pre3
    '
    Me.btnUp3_09_Pre3.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnUp3_09_Pre3.Location = New System.Drawing.Point(269, 83)
    Me.btnUp3_09_Pre3.Name = "btnUp3_09_Pre3"
    Me.btnUp3_09_Pre3.Size = New System.Drawing.Size(96, 24)
    Me.btnUp3_09_Pre3.TabIndex = 55
    Me.btnUp3_09_Pre3.Text = "3.09.0 Pre3"
    '
    'btnUp3_09_Pre2
    '
    Me.btnUp3_09_Pre2.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnUp3_09_Pre2.Location = New System.Drawing.Point(269, 53)
    Me.btnUp3_09_Pre2.Name = "btnUp3_09_Pre2"
    Me.btnUp3_09_Pre2.Size = New System.Drawing.Size(96, 24)
    Me.btnUp3_09_Pre2.TabIndex = 54
    Me.btnUp3_09_Pre2.Text = "3.09.0 Pre2"
    '
    'btnUp3_09_Pre1
    '
    Me.btnUp3_09_Pre1.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnUp3_09_Pre1.Location = New System.Drawing.Point(269, 23)
    Me.btnUp3_09_Pre1.Name = "btnUp3_09_Pre1"
    Me.btnUp3_09_Pre1.Size = New System.Drawing.Size(96, 24)
    Me.btnUp3_09_Pre1.TabIndex = 53
    Me.btnUp3_09_Pre1.Text = "3.09.0 Pre1"
    '
    'btnUp3_08_4_04
    '
    Me.btnUp3_08_4_04.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnUp3_08_4_04.Location = New System.Drawing.Point(125, 293)
    Me.btnUp3_08_4_04.Name = "btnUp3_08_4_04"
    Me.btnUp3_08_4_04.Size = New System.Drawing.Size(96, 24)
    Me.btnUp3_08_4_04.TabIndex = 52
    Me.btnUp3_08_4_04.Text = "3.08.4.04"
    '
    'btnUp3_08_3_21
    '
    Me.btnUp3_08_3_21.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnUp3_08_3_21.Location = New System.Drawing.Point(125, 233)
    Me.btnUp3_08_3_21.Name = "btnUp3_08_3_21"
    Me.btnUp3_08_3_21.Size = New System.Drawing.Size(96, 24)
    Me.btnUp3_08_3_21.TabIndex = 51
    Me.btnUp3_08_3_21.Text = "3.08.3.21"
    '
    'btnUp3_08_3_15
    '
    Me.btnUp3_08_3_15.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnUp3_08_3_15.Location = New System.Drawing.Point(125, 203)
    Me.btnUp3_08_3_15.Name = "btnUp3_08_3_15"
    Me.btnUp3_08_3_15.Size = New System.Drawing.Size(96, 24)
    Me.btnUp3_08_3_15.TabIndex = 50
    Me.btnUp3_08_3_15.Text = "3.08.3.15"
    '
    'btnUp3_08_2_11
    '
    Me.btnUp3_08_2_11.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnUp3_08_2_11.Location = New System.Drawing.Point(125, 143)
    Me.btnUp3_08_2_11.Name = "btnUp3_08_2_11"
    Me.btnUp3_08_2_11.Size = New System.Drawing.Size(96, 24)
    Me.btnUp3_08_2_11.TabIndex = 49
    Me.btnUp3_08_2_11.Text = "3.08.2.11"
    '
    'btnUp3_08_2_09
    '
    Me.btnUp3_08_2_09.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnUp3_08_2_09.Location = New System.Drawing.Point(125, 113)
    Me.btnUp3_08_2_09.Name = "btnUp3_08_2_09"
    Me.btnUp3_08_2_09.Size = New System.Drawing.Size(96, 24)
    Me.btnUp3_08_2_09.TabIndex = 48
    Me.btnUp3_08_2_09.Text = "3.08.2.09"
    '
    'btnUp3_08_2_07
    '
    Me.btnUp3_08_2_07.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnUp3_08_2_07.Location = New System.Drawing.Point(125, 83)
    Me.btnUp3_08_2_07.Name = "btnUp3_08_2_07"
    Me.btnUp3_08_2_07.Size = New System.Drawing.Size(96, 24)
    Me.btnUp3_08_2_07.TabIndex = 47
    Me.btnUp3_08_2_07.Text = "3.08.2.07"
    '
    'btnUp3_08_2_05
    '
    Me.btnUp3_08_2_05.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnUp3_08_2_05.Location = New System.Drawing.Point(125, 53)
    Me.btnUp3_08_2_05.Name = "btnUp3_08_2_05"
    Me.btnUp3_08_2_05.Size = New System.Drawing.Size(96, 24)
    Me.btnUp3_08_2_05.TabIndex = 46
    Me.btnUp3_08_2_05.Text = "3.08.2.05"
    '
    'btnUp3_08_2_04
    '
    Me.btnUp3_08_2_04.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnUp3_08_2_04.Location = New System.Drawing.Point(125, 23)
    Me.btnUp3_08_2_04.Name = "btnUp3_08_2_04"
    Me.btnUp3_08_2_04.Size = New System.Drawing.Size(96, 24)
    Me.btnUp3_08_2_04.TabIndex = 45
    Me.btnUp3_08_2_04.Text = "3.08.2.04"
    '
    'btnUp3_08_1_12
    '
    Me.btnUp3_08_1_12.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnUp3_08_1_12.Location = New System.Drawing.Point(23, 293)
    Me.btnUp3_08_1_12.Name = "btnUp3_08_1_12"
    Me.btnUp3_08_1_12.Size = New System.Drawing.Size(96, 24)
    Me.btnUp3_08_1_12.TabIndex = 44
    Me.btnUp3_08_1_12.Text = "3.08.1.12"
    '
    'btnUp3_08_1_05
    '
    Me.btnUp3_08_1_05.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnUp3_08_1_05.Location = New System.Drawing.Point(23, 263)
    Me.btnUp3_08_1_05.Name = "btnUp3_08_1_05"
    Me.btnUp3_08_1_05.Size = New System.Drawing.Size(96, 24)
    Me.btnUp3_08_1_05.TabIndex = 43
    Me.btnUp3_08_1_05.Text = "3.08.1.05"
    '
    'btnUp3_08_1_04
    '
    Me.btnUp3_08_1_04.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnUp3_08_1_04.Location = New System.Drawing.Point(23, 233)
    Me.btnUp3_08_1_04.Name = "btnUp3_08_1_04"
    Me.btnUp3_08_1_04.Size = New System.Drawing.Size(96, 24)
    Me.btnUp3_08_1_04.TabIndex = 42
    Me.btnUp3_08_1_04.Text = "3.08.1.04"
    '
    'btnUp3_08_1_02
    '
    Me.btnUp3_08_1_02.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnUp3_08_1_02.Location = New System.Drawing.Point(23, 203)
    Me.btnUp3_08_1_02.Name = "btnUp3_08_1_02"
    Me.btnUp3_08_1_02.Size = New System.Drawing.Size(96, 24)
    Me.btnUp3_08_1_02.TabIndex = 41
    Me.btnUp3_08_1_02.Text = "3.08.1.02"
    '
    'btnUp3_08_Pre5
    '
    Me.btnUp3_08_Pre5.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnUp3_08_Pre5.Location = New System.Drawing.Point(23, 143)
    Me.btnUp3_08_Pre5.Name = "btnUp3_08_Pre5"
    Me.btnUp3_08_Pre5.Size = New System.Drawing.Size(96, 24)
    Me.btnUp3_08_Pre5.TabIndex = 40
    Me.btnUp3_08_Pre5.Text = "3.08.0 Pre5"
    '
    'btnUp3_08_Pre4
    '
    Me.btnUp3_08_Pre4.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnUp3_08_Pre4.Location = New System.Drawing.Point(23, 113)
    Me.btnUp3_08_Pre4.Name = "btnUp3_08_Pre4"
    Me.btnUp3_08_Pre4.Size = New System.Drawing.Size(96, 24)
    Me.btnUp3_08_Pre4.TabIndex = 39
    Me.btnUp3_08_Pre4.Text = "3.08.0 Pre4"
    '
    'btnUp3_08_Pre3
    '
    Me.btnUp3_08_Pre3.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnUp3_08_Pre3.Location = New System.Drawing.Point(23, 83)
    Me.btnUp3_08_Pre3.Name = "btnUp3_08_Pre3"
    Me.btnUp3_08_Pre3.Size = New System.Drawing.Size(96, 24)
    Me.btnUp3_08_Pre3.TabIndex = 38
    Me.btnUp3_08_Pre3.Text = "3.08.0 Pre3"
    '
    'btnUp3_08_Pre2
    '
    Me.btnUp3_08_Pre2.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnUp3_08_Pre2.Location = New System.Drawing.Point(23, 53)
    Me.btnUp3_08_Pre2.Name = "btnUp3_08_Pre2"
    Me.btnUp3_08_Pre2.Size = New System.Drawing.Size(96, 24)
    Me.btnUp3_08_Pre2.TabIndex = 37
    Me.btnUp3_08_Pre2.Text = "3.08.0 Pre2"
    '
    'btnUp3_08_Pre1
    '
    Me.btnUp3_08_Pre1.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnUp3_08_Pre1.Location = New System.Drawing.Point(23, 23)
    Me.btnUp3_08_Pre1.Name = "btnUp3_08_Pre1"
    Me.btnUp3_08_Pre1.Size = New System.Drawing.Size(96, 24)
    Me.btnUp3_08_Pre1.TabIndex = 36
    Me.btnUp3_08_Pre1.Text = "3.08.0 Pre1"
    '
    'tabAction
    '
    Me.tabAction.Controls.Add(Me.rpbAction_Calulate)
    Me.tabAction.Controls.Add(Me.rpbAction_GUID)
    Me.tabAction.Controls.Add(Me.rpbAction_ResetEmployment)
    Me.tabAction.Controls.Add(Me.rpbAction_Time)
    Me.tabAction.Controls.Add(Me.rpbAction_SendMsg)
    Me.tabAction.Controls.Add(Me.rpbAction_Clean)
    Me.tabAction.Controls.Add(Me.rpbAction_Utility)
    Me.tabAction.Location = New System.Drawing.Point(4, 22)
    Me.tabAction.Name = "tabAction"
    Me.tabAction.Size = New System.Drawing.Size(696, 390)
    Me.tabAction.TabIndex = 6
    Me.tabAction.Text = "Actions"
    Me.tabAction.UseVisualStyleBackColor = True
    '
    'rpbAction_Calulate
    '
    Me.rpbAction_Calulate.ButtonText = "Calculate"
    Me.rpbAction_Calulate.CanLayout = False
    Me.rpbAction_Calulate.CanSetup = False
    Me.rpbAction_Calulate.CaptionText = "Calculate all payroll records."
    Me.rpbAction_Calulate.Location = New System.Drawing.Point(357, 152)
    Me.rpbAction_Calulate.Name = "rpbAction_Calulate"
    Me.rpbAction_Calulate.Size = New System.Drawing.Size(336, 64)
    Me.rpbAction_Calulate.TabIndex = 8
    '
    'rpbAction_GUID
    '
    Me.rpbAction_GUID.ButtonText = "GUIDs"
    Me.rpbAction_GUID.CanLayout = False
    Me.rpbAction_GUID.CanSetup = False
    Me.rpbAction_GUID.CaptionText = "Add missing GUIDs to appropriate records."
    Me.rpbAction_GUID.Location = New System.Drawing.Point(357, 84)
    Me.rpbAction_GUID.Name = "rpbAction_GUID"
    Me.rpbAction_GUID.Size = New System.Drawing.Size(336, 64)
    Me.rpbAction_GUID.TabIndex = 7
    '
    'rpbAction_ResetEmployment
    '
    Me.rpbAction_ResetEmployment.ButtonText = "Reset Employment"
    Me.rpbAction_ResetEmployment.CanLayout = False
    Me.rpbAction_ResetEmployment.CanSetup = False
    Me.rpbAction_ResetEmployment.CaptionText = "Reset all employee's monthly employment to 'Y' for all months."
    Me.rpbAction_ResetEmployment.Location = New System.Drawing.Point(16, 222)
    Me.rpbAction_ResetEmployment.Name = "rpbAction_ResetEmployment"
    Me.rpbAction_ResetEmployment.Size = New System.Drawing.Size(336, 64)
    Me.rpbAction_ResetEmployment.TabIndex = 6
    '
    'rpbAction_Time
    '
    Me.rpbAction_Time.ButtonText = "Modified Time Data..."
    Me.rpbAction_Time.CanLayout = False
    Me.rpbAction_Time.CanSetup = False
    Me.rpbAction_Time.CaptionText = "Remove time sheet data associated with modified payroll records."
    Me.rpbAction_Time.Location = New System.Drawing.Point(357, 16)
    Me.rpbAction_Time.Name = "rpbAction_Time"
    Me.rpbAction_Time.Size = New System.Drawing.Size(336, 64)
    Me.rpbAction_Time.TabIndex = 5
    '
    'rpbAction_SendMsg
    '
    Me.rpbAction_SendMsg.ButtonText = "Email RenbeTix..."
    Me.rpbAction_SendMsg.CanLayout = False
    Me.rpbAction_SendMsg.CanSetup = False
    Me.rpbAction_SendMsg.CaptionText = "Send email to RenbeTix Tech Support, optionally including a backup."
    Me.rpbAction_SendMsg.Location = New System.Drawing.Point(16, 152)
    Me.rpbAction_SendMsg.Name = "rpbAction_SendMsg"
    Me.rpbAction_SendMsg.Size = New System.Drawing.Size(336, 64)
    Me.rpbAction_SendMsg.TabIndex = 2
    '
    'rpbAction_Clean
    '
    Me.rpbAction_Clean.ButtonText = "Remove Records"
    Me.rpbAction_Clean.CanLayout = False
    Me.rpbAction_Clean.CanSetup = False
    Me.rpbAction_Clean.CaptionText = "Permanently remove modified, voided, or deleted records."
    Me.rpbAction_Clean.Location = New System.Drawing.Point(16, 84)
    Me.rpbAction_Clean.Name = "rpbAction_Clean"
    Me.rpbAction_Clean.Size = New System.Drawing.Size(336, 64)
    Me.rpbAction_Clean.TabIndex = 1
    '
    'rpbAction_Utility
    '
    Me.rpbAction_Utility.ButtonText = "Utility Program"
    Me.rpbAction_Utility.CanLayout = False
    Me.rpbAction_Utility.CanSetup = False
    Me.rpbAction_Utility.CaptionText = "Run the utility program."
    Me.rpbAction_Utility.Location = New System.Drawing.Point(16, 16)
    Me.rpbAction_Utility.Name = "rpbAction_Utility"
    Me.rpbAction_Utility.Size = New System.Drawing.Size(336, 64)
    Me.rpbAction_Utility.TabIndex = 0
    '
    'tabCompany
    '
    Me.tabCompany.Controls.Add(Me.lnkCoGUID)
    Me.tabCompany.Controls.Add(Me.lnkCoDOS)
    Me.tabCompany.Controls.Add(Me.lnkCoExplore)
    Me.tabCompany.Controls.Add(Me.rpbCoDpoList)
    Me.tabCompany.Controls.Add(Me.rpbCoTaxList)
    Me.tabCompany.Controls.Add(Me.rpbCoCmpList)
    Me.tabCompany.Controls.Add(Me.rpbCoLvList)
    Me.tabCompany.Controls.Add(Me.rpbCoDedList)
    Me.tabCompany.Controls.Add(Me.rpbCoIncList)
    Me.tabCompany.Controls.Add(Me.txtCoGUID)
    Me.tabCompany.Controls.Add(Me.lblCoGUID)
    Me.tabCompany.Controls.Add(Me.txtCoVersion)
    Me.tabCompany.Controls.Add(Me.lblCoVersion)
    Me.tabCompany.Controls.Add(Me.txtCoDatabase)
    Me.tabCompany.Controls.Add(Me.lblCoDatabase)
    Me.tabCompany.Controls.Add(Me.txtCoName)
    Me.tabCompany.Controls.Add(Me.lblCoName)
    Me.tabCompany.Location = New System.Drawing.Point(4, 22)
    Me.tabCompany.Name = "tabCompany"
    Me.tabCompany.Size = New System.Drawing.Size(696, 390)
    Me.tabCompany.TabIndex = 0
    Me.tabCompany.Text = "Company"
    Me.tabCompany.UseVisualStyleBackColor = True
    '
    'lnkCoGUID
    '
    Me.lnkCoGUID.AutoSize = True
    Me.lnkCoGUID.Location = New System.Drawing.Point(346, 103)
    Me.lnkCoGUID.Name = "lnkCoGUID"
    Me.lnkCoGUID.Size = New System.Drawing.Size(59, 13)
    Me.lnkCoGUID.TabIndex = 22
    Me.lnkCoGUID.TabStop = True
    Me.lnkCoGUID.Text = "New GUID"
    '
    'lnkCoDOS
    '
    Me.lnkCoDOS.AutoSize = True
    Me.lnkCoDOS.Location = New System.Drawing.Point(494, 48)
    Me.lnkCoDOS.Name = "lnkCoDOS"
    Me.lnkCoDOS.Size = New System.Drawing.Size(30, 13)
    Me.lnkCoDOS.TabIndex = 21
    Me.lnkCoDOS.TabStop = True
    Me.lnkCoDOS.Text = "DOS"
    '
    'lnkCoExplore
    '
    Me.lnkCoExplore.AutoSize = True
    Me.lnkCoExplore.Location = New System.Drawing.Point(446, 48)
    Me.lnkCoExplore.Name = "lnkCoExplore"
    Me.lnkCoExplore.Size = New System.Drawing.Size(42, 13)
    Me.lnkCoExplore.TabIndex = 20
    Me.lnkCoExplore.TabStop = True
    Me.lnkCoExplore.Text = "Explore"
    '
    'rpbCoDpoList
    '
    Me.rpbCoDpoList.ButtonText = "Deposit Types"
    Me.rpbCoDpoList.CanLayout = True
    Me.rpbCoDpoList.CanSetup = False
    Me.rpbCoDpoList.CaptionText = "Generate a complete list of all company deposit types."
    Me.rpbCoDpoList.Location = New System.Drawing.Point(356, 288)
    Me.rpbCoDpoList.Name = "rpbCoDpoList"
    Me.rpbCoDpoList.Size = New System.Drawing.Size(336, 64)
    Me.rpbCoDpoList.TabIndex = 19
    '
    'rpbCoTaxList
    '
    Me.rpbCoTaxList.ButtonText = "Taxes && Deductions"
    Me.rpbCoTaxList.CanLayout = True
    Me.rpbCoTaxList.CanSetup = False
    Me.rpbCoTaxList.CaptionText = "Generate a complete list of all company Form 1099 taxes and deductions."
    Me.rpbCoTaxList.Location = New System.Drawing.Point(356, 220)
    Me.rpbCoTaxList.Name = "rpbCoTaxList"
    Me.rpbCoTaxList.Size = New System.Drawing.Size(336, 64)
    Me.rpbCoTaxList.TabIndex = 18
    '
    'rpbCoCmpList
    '
    Me.rpbCoCmpList.ButtonText = "Compensations"
    Me.rpbCoCmpList.CanLayout = True
    Me.rpbCoCmpList.CanSetup = False
    Me.rpbCoCmpList.CaptionText = "Generate a complete list of all company Form 1099 Compensations."
    Me.rpbCoCmpList.Location = New System.Drawing.Point(352, 148)
    Me.rpbCoCmpList.Name = "rpbCoCmpList"
    Me.rpbCoCmpList.Size = New System.Drawing.Size(336, 64)
    Me.rpbCoCmpList.TabIndex = 17
    '
    'rpbCoLvList
    '
    Me.rpbCoLvList.ButtonText = "Leave Types"
    Me.rpbCoLvList.CanLayout = True
    Me.rpbCoLvList.CanSetup = False
    Me.rpbCoLvList.CaptionText = "Generate a complete list of all company leave types."
    Me.rpbCoLvList.Location = New System.Drawing.Point(12, 292)
    Me.rpbCoLvList.Name = "rpbCoLvList"
    Me.rpbCoLvList.Size = New System.Drawing.Size(336, 64)
    Me.rpbCoLvList.TabIndex = 16
    '
    'rpbCoDedList
    '
    Me.rpbCoDedList.ButtonText = "Taxes && Deductions"
    Me.rpbCoDedList.CanLayout = True
    Me.rpbCoDedList.CanSetup = False
    Me.rpbCoDedList.CaptionText = "Generate a complete list of all company payroll taxes and deducutions."
    Me.rpbCoDedList.Location = New System.Drawing.Point(12, 220)
    Me.rpbCoDedList.Name = "rpbCoDedList"
    Me.rpbCoDedList.Size = New System.Drawing.Size(336, 64)
    Me.rpbCoDedList.TabIndex = 15
    '
    'rpbCoIncList
    '
    Me.rpbCoIncList.ButtonText = "Incomes"
    Me.rpbCoIncList.CanLayout = True
    Me.rpbCoIncList.CanSetup = False
    Me.rpbCoIncList.CaptionText = "Generate a complete list of all company incomes."
    Me.rpbCoIncList.Location = New System.Drawing.Point(12, 148)
    Me.rpbCoIncList.Name = "rpbCoIncList"
    Me.rpbCoIncList.Size = New System.Drawing.Size(336, 64)
    Me.rpbCoIncList.TabIndex = 14
    '
    'txtCoGUID
    '
    Me.txtCoGUID.Location = New System.Drawing.Point(112, 100)
    Me.txtCoGUID.Name = "txtCoGUID"
    Me.txtCoGUID.ReadOnly = True
    Me.txtCoGUID.Size = New System.Drawing.Size(228, 20)
    Me.txtCoGUID.TabIndex = 13
    Me.txtCoGUID.TabStop = False
    '
    'lblCoGUID
    '
    Me.lblCoGUID.AutoSize = True
    Me.lblCoGUID.Location = New System.Drawing.Point(16, 104)
    Me.lblCoGUID.Name = "lblCoGUID"
    Me.lblCoGUID.Size = New System.Drawing.Size(77, 13)
    Me.lblCoGUID.TabIndex = 12
    Me.lblCoGUID.Text = "Remote GUID:"
    '
    'txtCoVersion
    '
    Me.txtCoVersion.Location = New System.Drawing.Point(112, 72)
    Me.txtCoVersion.Name = "txtCoVersion"
    Me.txtCoVersion.ReadOnly = True
    Me.txtCoVersion.Size = New System.Drawing.Size(120, 20)
    Me.txtCoVersion.TabIndex = 11
    Me.txtCoVersion.TabStop = False
    '
    'lblCoVersion
    '
    Me.lblCoVersion.AutoSize = True
    Me.lblCoVersion.Location = New System.Drawing.Point(16, 76)
    Me.lblCoVersion.Name = "lblCoVersion"
    Me.lblCoVersion.Size = New System.Drawing.Size(45, 13)
    Me.lblCoVersion.TabIndex = 10
    Me.lblCoVersion.Text = "Version:"
    '
    'txtCoDatabase
    '
    Me.txtCoDatabase.Location = New System.Drawing.Point(112, 44)
    Me.txtCoDatabase.Name = "txtCoDatabase"
    Me.txtCoDatabase.ReadOnly = True
    Me.txtCoDatabase.Size = New System.Drawing.Size(328, 20)
    Me.txtCoDatabase.TabIndex = 9
    Me.txtCoDatabase.TabStop = False
    '
    'lblCoDatabase
    '
    Me.lblCoDatabase.AutoSize = True
    Me.lblCoDatabase.Location = New System.Drawing.Point(16, 48)
    Me.lblCoDatabase.Name = "lblCoDatabase"
    Me.lblCoDatabase.Size = New System.Drawing.Size(60, 13)
    Me.lblCoDatabase.TabIndex = 8
    Me.lblCoDatabase.Text = "Data Base:"
    '
    'txtCoName
    '
    Me.txtCoName.Location = New System.Drawing.Point(112, 16)
    Me.txtCoName.Name = "txtCoName"
    Me.txtCoName.ReadOnly = True
    Me.txtCoName.Size = New System.Drawing.Size(328, 20)
    Me.txtCoName.TabIndex = 7
    Me.txtCoName.TabStop = False
    '
    'lblCoName
    '
    Me.lblCoName.AutoSize = True
    Me.lblCoName.Location = New System.Drawing.Point(16, 20)
    Me.lblCoName.Name = "lblCoName"
    Me.lblCoName.Size = New System.Drawing.Size(85, 13)
    Me.lblCoName.TabIndex = 6
    Me.lblCoName.Text = "Company Name:"
    '
    'tabEmployees
    '
    Me.tabEmployees.Controls.Add(Me.rpbEmDedList)
    Me.tabEmployees.Controls.Add(Me.rpbEmIncList)
    Me.tabEmployees.Controls.Add(Me.chkEmArchive)
    Me.tabEmployees.Controls.Add(Me.chkEmInactive)
    Me.tabEmployees.Controls.Add(Me.lstEm)
    Me.tabEmployees.Location = New System.Drawing.Point(4, 22)
    Me.tabEmployees.Name = "tabEmployees"
    Me.tabEmployees.Size = New System.Drawing.Size(696, 390)
    Me.tabEmployees.TabIndex = 1
    Me.tabEmployees.Text = "Employees"
    Me.tabEmployees.UseVisualStyleBackColor = True
    '
    'rpbEmDedList
    '
    Me.rpbEmDedList.ButtonText = "Taxes && Deductions"
    Me.rpbEmDedList.CanLayout = True
    Me.rpbEmDedList.CanSetup = False
    Me.rpbEmDedList.CaptionText = "Generate a complete list of an employee's taxes and deductions."
    Me.rpbEmDedList.Location = New System.Drawing.Point(312, 84)
    Me.rpbEmDedList.Name = "rpbEmDedList"
    Me.rpbEmDedList.Size = New System.Drawing.Size(336, 64)
    Me.rpbEmDedList.TabIndex = 12
    '
    'rpbEmIncList
    '
    Me.rpbEmIncList.ButtonText = "Incomes"
    Me.rpbEmIncList.CanLayout = True
    Me.rpbEmIncList.CanSetup = False
    Me.rpbEmIncList.CaptionText = "Generate a complete list of an employee's incomes."
    Me.rpbEmIncList.Location = New System.Drawing.Point(312, 16)
    Me.rpbEmIncList.Name = "rpbEmIncList"
    Me.rpbEmIncList.Size = New System.Drawing.Size(336, 64)
    Me.rpbEmIncList.TabIndex = 11
    '
    'chkEmArchive
    '
    Me.chkEmArchive.AutoSize = True
    Me.chkEmArchive.Location = New System.Drawing.Point(28, 356)
    Me.chkEmArchive.Name = "chkEmArchive"
    Me.chkEmArchive.Size = New System.Drawing.Size(154, 17)
    Me.chkEmArchive.TabIndex = 10
    Me.chkEmArchive.Text = "Include Archive Employees"
    '
    'chkEmInactive
    '
    Me.chkEmInactive.AutoSize = True
    Me.chkEmInactive.Location = New System.Drawing.Point(28, 336)
    Me.chkEmInactive.Name = "chkEmInactive"
    Me.chkEmInactive.Size = New System.Drawing.Size(156, 17)
    Me.chkEmInactive.TabIndex = 9
    Me.chkEmInactive.Text = "Include Inactive Employees"
    '
    'lstEm
    '
    Me.lstEm.Location = New System.Drawing.Point(28, 16)
    Me.lstEm.Name = "lstEm"
    Me.lstEm.Size = New System.Drawing.Size(244, 316)
    Me.lstEm.TabIndex = 8
    '
    'tabPayroll
    '
    Me.tabPayroll.Controls.Add(Me.rpbPy)
    Me.tabPayroll.Controls.Add(Me.lblPyRecordNumber)
    Me.tabPayroll.Controls.Add(Me.txtPy)
    Me.tabPayroll.Controls.Add(Me.lblPyRecords)
    Me.tabPayroll.Controls.Add(Me.lblPyDates)
    Me.tabPayroll.Controls.Add(Me.lblPyEmployees)
    Me.tabPayroll.Controls.Add(Me.chkPyActiveOnly)
    Me.tabPayroll.Controls.Add(Me.lstPyRecords)
    Me.tabPayroll.Controls.Add(Me.lstPyDates)
    Me.tabPayroll.Controls.Add(Me.chkPyInactive)
    Me.tabPayroll.Controls.Add(Me.lstPyEmployees)
    Me.tabPayroll.Location = New System.Drawing.Point(4, 22)
    Me.tabPayroll.Name = "tabPayroll"
    Me.tabPayroll.Size = New System.Drawing.Size(696, 390)
    Me.tabPayroll.TabIndex = 3
    Me.tabPayroll.Text = "Payroll Records"
    Me.tabPayroll.UseVisualStyleBackColor = True
    '
    'rpbPy
    '
    Me.rpbPy.ButtonText = "Payroll Record"
    Me.rpbPy.CanLayout = True
    Me.rpbPy.CanSetup = False
    Me.rpbPy.CaptionText = "Generate a complete report of all data in a specific payroll record."
    Me.rpbPy.Location = New System.Drawing.Point(312, 296)
    Me.rpbPy.Name = "rpbPy"
    Me.rpbPy.Size = New System.Drawing.Size(340, 64)
    Me.rpbPy.TabIndex = 21
    '
    'lblPyRecordNumber
    '
    Me.lblPyRecordNumber.AutoSize = True
    Me.lblPyRecordNumber.Location = New System.Drawing.Point(496, 246)
    Me.lblPyRecordNumber.Name = "lblPyRecordNumber"
    Me.lblPyRecordNumber.Size = New System.Drawing.Size(85, 13)
    Me.lblPyRecordNumber.TabIndex = 20
    Me.lblPyRecordNumber.Text = "Record Number:"
    '
    'txtPy
    '
    Me.txtPy.Location = New System.Drawing.Point(492, 264)
    Me.txtPy.Name = "txtPy"
    Me.txtPy.Size = New System.Drawing.Size(148, 20)
    Me.txtPy.TabIndex = 19
    '
    'lblPyRecords
    '
    Me.lblPyRecords.AutoSize = True
    Me.lblPyRecords.Location = New System.Drawing.Point(496, 14)
    Me.lblPyRecords.Name = "lblPyRecords"
    Me.lblPyRecords.Size = New System.Drawing.Size(124, 13)
    Me.lblPyRecords.TabIndex = 18
    Me.lblPyRecords.Text = "Payroll Record Numbers:"
    '
    'lblPyDates
    '
    Me.lblPyDates.AutoSize = True
    Me.lblPyDates.Location = New System.Drawing.Point(316, 14)
    Me.lblPyDates.Name = "lblPyDates"
    Me.lblPyDates.Size = New System.Drawing.Size(54, 13)
    Me.lblPyDates.TabIndex = 17
    Me.lblPyDates.Text = "Pay Date:"
    '
    'lblPyEmployees
    '
    Me.lblPyEmployees.AutoSize = True
    Me.lblPyEmployees.Location = New System.Drawing.Point(56, 14)
    Me.lblPyEmployees.Name = "lblPyEmployees"
    Me.lblPyEmployees.Size = New System.Drawing.Size(56, 13)
    Me.lblPyEmployees.TabIndex = 16
    Me.lblPyEmployees.Text = "Employee:"
    '
    'chkPyActiveOnly
    '
    Me.chkPyActiveOnly.AutoSize = True
    Me.chkPyActiveOnly.Checked = True
    Me.chkPyActiveOnly.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chkPyActiveOnly.Location = New System.Drawing.Point(492, 212)
    Me.chkPyActiveOnly.Name = "chkPyActiveOnly"
    Me.chkPyActiveOnly.Size = New System.Drawing.Size(123, 17)
    Me.chkPyActiveOnly.TabIndex = 15
    Me.chkPyActiveOnly.Text = "Active Records Only"
    '
    'lstPyRecords
    '
    Me.lstPyRecords.Location = New System.Drawing.Point(492, 32)
    Me.lstPyRecords.Name = "lstPyRecords"
    Me.lstPyRecords.Size = New System.Drawing.Size(148, 173)
    Me.lstPyRecords.TabIndex = 14
    '
    'lstPyDates
    '
    Me.lstPyDates.Location = New System.Drawing.Point(312, 32)
    Me.lstPyDates.Name = "lstPyDates"
    Me.lstPyDates.Size = New System.Drawing.Size(164, 251)
    Me.lstPyDates.TabIndex = 13
    '
    'chkPyInactive
    '
    Me.chkPyInactive.AutoSize = True
    Me.chkPyInactive.Location = New System.Drawing.Point(52, 352)
    Me.chkPyInactive.Name = "chkPyInactive"
    Me.chkPyInactive.Size = New System.Drawing.Size(156, 17)
    Me.chkPyInactive.TabIndex = 11
    Me.chkPyInactive.Text = "Include Inactive Employees"
    '
    'lstPyEmployees
    '
    Me.lstPyEmployees.Location = New System.Drawing.Point(52, 32)
    Me.lstPyEmployees.Name = "lstPyEmployees"
    Me.lstPyEmployees.Size = New System.Drawing.Size(244, 316)
    Me.lstPyEmployees.TabIndex = 10
    '
    'tab1099
    '
    Me.tab1099.Controls.Add(Me.rpbPa)
    Me.tab1099.Controls.Add(Me.lblPaRecordNumber)
    Me.tab1099.Controls.Add(Me.txtPa)
    Me.tab1099.Controls.Add(Me.lblPaRecords)
    Me.tab1099.Controls.Add(Me.lblPaDates)
    Me.tab1099.Controls.Add(Me.lblPaRecipients)
    Me.tab1099.Controls.Add(Me.chkPaActiveOnly)
    Me.tab1099.Controls.Add(Me.lstPaRecords)
    Me.tab1099.Controls.Add(Me.lstPaDates)
    Me.tab1099.Controls.Add(Me.chkPaInactive)
    Me.tab1099.Controls.Add(Me.lstPaRecipients)
    Me.tab1099.Location = New System.Drawing.Point(4, 22)
    Me.tab1099.Name = "tab1099"
    Me.tab1099.Size = New System.Drawing.Size(696, 390)
    Me.tab1099.TabIndex = 5
    Me.tab1099.Text = "Form 1099 Records"
    Me.tab1099.UseVisualStyleBackColor = True
    '
    'rpbPa
    '
    Me.rpbPa.ButtonText = "Payroll Record"
    Me.rpbPa.CanLayout = True
    Me.rpbPa.CanSetup = False
    Me.rpbPa.CaptionText = "Generate a complete report of all data in a specific Form 1099 record."
    Me.rpbPa.Location = New System.Drawing.Point(312, 292)
    Me.rpbPa.Name = "rpbPa"
    Me.rpbPa.Size = New System.Drawing.Size(344, 64)
    Me.rpbPa.TabIndex = 32
    '
    'lblPaRecordNumber
    '
    Me.lblPaRecordNumber.AutoSize = True
    Me.lblPaRecordNumber.Location = New System.Drawing.Point(496, 247)
    Me.lblPaRecordNumber.Name = "lblPaRecordNumber"
    Me.lblPaRecordNumber.Size = New System.Drawing.Size(85, 13)
    Me.lblPaRecordNumber.TabIndex = 31
    Me.lblPaRecordNumber.Text = "Record Number:"
    '
    'txtPa
    '
    Me.txtPa.Location = New System.Drawing.Point(492, 264)
    Me.txtPa.Name = "txtPa"
    Me.txtPa.Size = New System.Drawing.Size(148, 20)
    Me.txtPa.TabIndex = 30
    '
    'lblPaRecords
    '
    Me.lblPaRecords.AutoSize = True
    Me.lblPaRecords.Location = New System.Drawing.Point(496, 14)
    Me.lblPaRecords.Name = "lblPaRecords"
    Me.lblPaRecords.Size = New System.Drawing.Size(143, 13)
    Me.lblPaRecords.TabIndex = 29
    Me.lblPaRecords.Text = "Form 1099 Record Numbers:"
    '
    'lblPaDates
    '
    Me.lblPaDates.AutoSize = True
    Me.lblPaDates.Location = New System.Drawing.Point(316, 14)
    Me.lblPaDates.Name = "lblPaDates"
    Me.lblPaDates.Size = New System.Drawing.Size(54, 13)
    Me.lblPaDates.TabIndex = 28
    Me.lblPaDates.Text = "Pay Date:"
    '
    'lblPaRecipients
    '
    Me.lblPaRecipients.AutoSize = True
    Me.lblPaRecipients.Location = New System.Drawing.Point(56, 14)
    Me.lblPaRecipients.Name = "lblPaRecipients"
    Me.lblPaRecipients.Size = New System.Drawing.Size(55, 13)
    Me.lblPaRecipients.TabIndex = 27
    Me.lblPaRecipients.Text = "Recipient:"
    '
    'chkPaActiveOnly
    '
    Me.chkPaActiveOnly.AutoSize = True
    Me.chkPaActiveOnly.Checked = True
    Me.chkPaActiveOnly.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chkPaActiveOnly.Location = New System.Drawing.Point(492, 212)
    Me.chkPaActiveOnly.Name = "chkPaActiveOnly"
    Me.chkPaActiveOnly.Size = New System.Drawing.Size(119, 17)
    Me.chkPaActiveOnly.TabIndex = 26
    Me.chkPaActiveOnly.Text = "Active records only."
    '
    'lstPaRecords
    '
    Me.lstPaRecords.Location = New System.Drawing.Point(492, 32)
    Me.lstPaRecords.Name = "lstPaRecords"
    Me.lstPaRecords.Size = New System.Drawing.Size(148, 173)
    Me.lstPaRecords.TabIndex = 25
    '
    'lstPaDates
    '
    Me.lstPaDates.Location = New System.Drawing.Point(312, 32)
    Me.lstPaDates.Name = "lstPaDates"
    Me.lstPaDates.Size = New System.Drawing.Size(164, 251)
    Me.lstPaDates.TabIndex = 24
    '
    'chkPaInactive
    '
    Me.chkPaInactive.AutoSize = True
    Me.chkPaInactive.Location = New System.Drawing.Point(52, 352)
    Me.chkPaInactive.Name = "chkPaInactive"
    Me.chkPaInactive.Size = New System.Drawing.Size(152, 17)
    Me.chkPaInactive.TabIndex = 22
    Me.chkPaInactive.Text = "Include inactive recipients."
    '
    'lstPaRecipients
    '
    Me.lstPaRecipients.Location = New System.Drawing.Point(52, 32)
    Me.lstPaRecipients.Name = "lstPaRecipients"
    Me.lstPaRecipients.Size = New System.Drawing.Size(244, 316)
    Me.lstPaRecipients.TabIndex = 21
    '
    'tabRecipients
    '
    Me.tabRecipients.Controls.Add(Me.rpbRcTaxList)
    Me.tabRecipients.Controls.Add(Me.rpbRcCmpList)
    Me.tabRecipients.Controls.Add(Me.chkRcArchive)
    Me.tabRecipients.Controls.Add(Me.chkRcInactive)
    Me.tabRecipients.Controls.Add(Me.lstRc)
    Me.tabRecipients.Location = New System.Drawing.Point(4, 22)
    Me.tabRecipients.Name = "tabRecipients"
    Me.tabRecipients.Size = New System.Drawing.Size(696, 390)
    Me.tabRecipients.TabIndex = 4
    Me.tabRecipients.Text = "Recipients"
    Me.tabRecipients.UseVisualStyleBackColor = True
    '
    'rpbRcTaxList
    '
    Me.rpbRcTaxList.ButtonText = "Taxes && Deductions"
    Me.rpbRcTaxList.CanLayout = True
    Me.rpbRcTaxList.CanSetup = False
    Me.rpbRcTaxList.CaptionText = "Generate a complete list of a recipient's taxes and deductions."
    Me.rpbRcTaxList.Location = New System.Drawing.Point(312, 88)
    Me.rpbRcTaxList.Name = "rpbRcTaxList"
    Me.rpbRcTaxList.Size = New System.Drawing.Size(340, 64)
    Me.rpbRcTaxList.TabIndex = 34
    '
    'rpbRcCmpList
    '
    Me.rpbRcCmpList.ButtonText = "Compensations"
    Me.rpbRcCmpList.CanLayout = True
    Me.rpbRcCmpList.CanSetup = False
    Me.rpbRcCmpList.CaptionText = "Generate a complete list of a recipient's compensations."
    Me.rpbRcCmpList.Location = New System.Drawing.Point(312, 20)
    Me.rpbRcCmpList.Name = "rpbRcCmpList"
    Me.rpbRcCmpList.Size = New System.Drawing.Size(340, 64)
    Me.rpbRcCmpList.TabIndex = 33
    '
    'chkRcArchive
    '
    Me.chkRcArchive.AutoSize = True
    Me.chkRcArchive.Location = New System.Drawing.Point(28, 356)
    Me.chkRcArchive.Name = "chkRcArchive"
    Me.chkRcArchive.Size = New System.Drawing.Size(153, 17)
    Me.chkRcArchive.TabIndex = 15
    Me.chkRcArchive.Text = "Include Archive Recipients"
    '
    'chkRcInactive
    '
    Me.chkRcInactive.AutoSize = True
    Me.chkRcInactive.Location = New System.Drawing.Point(28, 336)
    Me.chkRcInactive.Name = "chkRcInactive"
    Me.chkRcInactive.Size = New System.Drawing.Size(155, 17)
    Me.chkRcInactive.TabIndex = 14
    Me.chkRcInactive.Text = "Include Inactive Recipients"
    '
    'lstRc
    '
    Me.lstRc.Location = New System.Drawing.Point(28, 16)
    Me.lstRc.Name = "lstRc"
    Me.lstRc.Size = New System.Drawing.Size(244, 316)
    Me.lstRc.TabIndex = 13
    '
    'tabForms
    '
    Me.tabForms.Controls.Add(Me.nudCopies)
    Me.tabForms.Controls.Add(Me.lblCopies)
    Me.tabForms.Controls.Add(Me.nudShade)
    Me.tabForms.Controls.Add(Me.lblShadeLabel)
    Me.tabForms.Controls.Add(Me.nudFormUD)
    Me.tabForms.Controls.Add(Me.lblFormLR)
    Me.tabForms.Controls.Add(Me.nudFormLR)
    Me.tabForms.Controls.Add(Me.lblFormUD)
    Me.tabForms.Controls.Add(Me.btnFormsPrint)
    Me.tabForms.Controls.Add(Me.lstForms)
    Me.tabForms.Location = New System.Drawing.Point(4, 22)
    Me.tabForms.Name = "tabForms"
    Me.tabForms.Size = New System.Drawing.Size(696, 390)
    Me.tabForms.TabIndex = 9
    Me.tabForms.Text = "Blank Forms"
    Me.tabForms.UseVisualStyleBackColor = True
    '
    'nudCopies
    '
    Me.nudCopies.Location = New System.Drawing.Point(372, 112)
    Me.nudCopies.Name = "nudCopies"
    Me.nudCopies.Size = New System.Drawing.Size(52, 20)
    Me.nudCopies.TabIndex = 12
    Me.nudCopies.Value = New Decimal(New Integer() {1, 0, 0, 0})
    '
    'lblCopies
    '
    Me.lblCopies.AutoSize = True
    Me.lblCopies.Location = New System.Drawing.Point(280, 116)
    Me.lblCopies.Name = "lblCopies"
    Me.lblCopies.Size = New System.Drawing.Size(42, 13)
    Me.lblCopies.TabIndex = 11
    Me.lblCopies.Text = "Copies:"
    '
    'nudShade
    '
    Me.nudShade.Location = New System.Drawing.Point(372, 84)
    Me.nudShade.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
    Me.nudShade.Name = "nudShade"
    Me.nudShade.Size = New System.Drawing.Size(52, 20)
    Me.nudShade.TabIndex = 10
    '
    'lblShadeLabel
    '
    Me.lblShadeLabel.AutoSize = True
    Me.lblShadeLabel.Location = New System.Drawing.Point(280, 88)
    Me.lblShadeLabel.Name = "lblShadeLabel"
    Me.lblShadeLabel.Size = New System.Drawing.Size(91, 13)
    Me.lblShadeLabel.TabIndex = 9
    Me.lblShadeLabel.Text = "Relative Shading:"
    '
    'nudFormUD
    '
    Me.nudFormUD.Location = New System.Drawing.Point(372, 28)
    Me.nudFormUD.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
    Me.nudFormUD.Name = "nudFormUD"
    Me.nudFormUD.Size = New System.Drawing.Size(52, 20)
    Me.nudFormUD.TabIndex = 6
    '
    'lblFormLR
    '
    Me.lblFormLR.AutoSize = True
    Me.lblFormLR.Location = New System.Drawing.Point(280, 60)
    Me.lblFormLR.Name = "lblFormLR"
    Me.lblFormLR.Size = New System.Drawing.Size(89, 13)
    Me.lblFormLR.TabIndex = 7
    Me.lblFormLR.Text = "Left/Right Offset:"
    '
    'nudFormLR
    '
    Me.nudFormLR.Location = New System.Drawing.Point(372, 56)
    Me.nudFormLR.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
    Me.nudFormLR.Name = "nudFormLR"
    Me.nudFormLR.Size = New System.Drawing.Size(52, 20)
    Me.nudFormLR.TabIndex = 8
    '
    'lblFormUD
    '
    Me.lblFormUD.AutoSize = True
    Me.lblFormUD.Location = New System.Drawing.Point(280, 32)
    Me.lblFormUD.Name = "lblFormUD"
    Me.lblFormUD.Size = New System.Drawing.Size(88, 13)
    Me.lblFormUD.TabIndex = 5
    Me.lblFormUD.Text = "Up/Down Offset:"
    '
    'btnFormsPrint
    '
    Me.btnFormsPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnFormsPrint.Location = New System.Drawing.Point(328, 156)
    Me.btnFormsPrint.Name = "btnFormsPrint"
    Me.btnFormsPrint.Size = New System.Drawing.Size(96, 24)
    Me.btnFormsPrint.TabIndex = 1
    Me.btnFormsPrint.Text = "Print"
    '
    'lstForms
    '
    Me.lstForms.Location = New System.Drawing.Point(40, 28)
    Me.lstForms.Name = "lstForms"
    Me.lstForms.Size = New System.Drawing.Size(212, 329)
    Me.lstForms.TabIndex = 0
    '
    'btnClose
    '
    Me.btnClose.CausesValidation = False
    Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnClose.Location = New System.Drawing.Point(616, 436)
    Me.btnClose.Name = "btnClose"
    Me.btnClose.Size = New System.Drawing.Size(96, 24)
    Me.btnClose.TabIndex = 1
    Me.btnClose.Text = "Close"
    '
    'btnUp3_09_2_04
    '
    Me.btnUp3_09_2_04.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnUp3_09_2_04.Location = New System.Drawing.Point(269, 263)
    Me.btnUp3_09_2_04.Name = "btnUp3_09_2_04"
    Me.btnUp3_09_2_04.Size = New System.Drawing.Size(96, 24)
    Me.btnUp3_09_2_04.TabIndex = 61
    Me.btnUp3_09_2_04.Text = "3.09.2.04"
    '
    'frmTechSupport
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.CancelButton = Me.btnClose
    Me.ClientSize = New System.Drawing.Size(730, 468)
    Me.Controls.Add(Me.btnClose)
    Me.Controls.Add(Me.MainTabs)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.Name = "frmTechSupport"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = " Tech Support"
    Me.MainTabs.ResumeLayout(False)
    Me.tabProgram.ResumeLayout(False)
    Me.tabProgram.PerformLayout()
    Me.tabUpdates.ResumeLayout(False)
    Me.tabAction.ResumeLayout(False)
    Me.tabCompany.ResumeLayout(False)
    Me.tabCompany.PerformLayout()
    Me.tabEmployees.ResumeLayout(False)
    Me.tabEmployees.PerformLayout()
    Me.tabPayroll.ResumeLayout(False)
    Me.tabPayroll.PerformLayout()
    Me.tab1099.ResumeLayout(False)
    Me.tab1099.PerformLayout()
    Me.tabRecipients.ResumeLayout(False)
    Me.tabRecipients.PerformLayout()
    Me.tabForms.ResumeLayout(False)
    Me.tabForms.PerformLayout()
    CType(Me.nudCopies, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.nudShade, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.nudFormUD, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.nudFormLR, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub

End Class
End Namespace
