Namespace RenbeTix.Invoice
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInDefaultSetup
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
        Me.tbs = New System.Windows.Forms.TabControl
        Me.tabNumber = New System.Windows.Forms.TabPage
        Me.rdoNumberNone = New System.Windows.Forms.RadioButton
        Me.txtNumberNext = New System.Windows.Forms.TextBox
        Me.lblNumberNext = New System.Windows.Forms.Label
        Me.rdoNumberCommon = New System.Windows.Forms.RadioButton
        Me.rdoNumberCompany = New System.Windows.Forms.RadioButton
        Me.tabItems = New System.Windows.Forms.TabPage
        Me.chkAddItem = New System.Windows.Forms.CheckBox
        Me.chkUseMaster = New System.Windows.Forms.CheckBox
        Me.rptUp = New RenbeTix.Controls.RepeatButton
        Me.rptDown = New RenbeTix.Controls.RepeatButton
        Me.lsv = New System.Windows.Forms.ListView
        Me.colId = New System.Windows.Forms.ColumnHeader
        Me.colIndex = New System.Windows.Forms.ColumnHeader
        Me.colTitle = New System.Windows.Forms.ColumnHeader
        Me.colRate = New System.Windows.Forms.ColumnHeader
        Me.colBlank = New System.Windows.Forms.ColumnHeader
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnModify = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.tabClient = New System.Windows.Forms.TabPage
        Me.pnlClient = New System.Windows.Forms.Panel
        Me.ctrClientState = New RenbeTix.Controls.StatePicker
        Me.txtClientName = New System.Windows.Forms.TextBox
        Me.lblPostal = New System.Windows.Forms.Label
        Me.txtClientStreet1 = New System.Windows.Forms.TextBox
        Me.lblState = New System.Windows.Forms.Label
        Me.txtClientStreet2 = New System.Windows.Forms.TextBox
        Me.lblCity = New System.Windows.Forms.Label
        Me.txtClientCity = New System.Windows.Forms.TextBox
        Me.lblStreet2 = New System.Windows.Forms.Label
        Me.txtClientPostalCode = New System.Windows.Forms.TextBox
        Me.lblStreet1 = New System.Windows.Forms.Label
        Me.lblName = New System.Windows.Forms.Label
        Me.chkIncludeClient = New System.Windows.Forms.CheckBox
        Me.chkIncludeCompany = New System.Windows.Forms.CheckBox
        Me.tabNotices = New System.Windows.Forms.TabPage
        Me.pnlMemo = New System.Windows.Forms.Panel
        Me.txtMemo = New System.Windows.Forms.TextBox
        Me.lblMemo = New System.Windows.Forms.Label
        Me.chkIncludeMemo = New System.Windows.Forms.CheckBox
        Me.pnlTerms = New System.Windows.Forms.Panel
        Me.txtTerms = New System.Windows.Forms.TextBox
        Me.lblTerms = New System.Windows.Forms.Label
        Me.chkIncludeTerms = New System.Windows.Forms.CheckBox
        Me.tabEmail = New System.Windows.Forms.TabPage
        Me.grpSubject = New System.Windows.Forms.GroupBox
        Me.rdoSubjectNumberDate = New System.Windows.Forms.RadioButton
        Me.rdoSubjectTextNumberDate = New System.Windows.Forms.RadioButton
        Me.rdoSubjectTextDate = New System.Windows.Forms.RadioButton
        Me.rdoSubjectTextNumber = New System.Windows.Forms.RadioButton
        Me.rdoSubjectTextOnly = New System.Windows.Forms.RadioButton
        Me.txtEmailText = New System.Windows.Forms.TextBox
        Me.lblEmailText = New System.Windows.Forms.Label
        Me.grpRecipients = New System.Windows.Forms.GroupBox
        Me.txtEmailCC = New System.Windows.Forms.TextBox
        Me.lblEmailCC = New System.Windows.Forms.Label
        Me.txtEmailTo = New System.Windows.Forms.TextBox
        Me.lblEmailTo = New System.Windows.Forms.Label
        Me.chkEmailCoContact = New System.Windows.Forms.CheckBox
        Me.tabOptions = New System.Windows.Forms.TabPage
        Me.chkNoteFlash = New System.Windows.Forms.CheckBox
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.lblNote = New System.Windows.Forms.Label
        Me.pnlAccount = New System.Windows.Forms.Panel
        Me.lblAccount = New System.Windows.Forms.Label
        Me.txtAccount = New System.Windows.Forms.TextBox
        Me.chkIncludeAccount = New System.Windows.Forms.CheckBox
        Me.lnkBureau = New System.Windows.Forms.LinkLabel
        Me.chkIncludeBureau = New System.Windows.Forms.CheckBox
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.tbs.SuspendLayout()
        Me.tabNumber.SuspendLayout()
        Me.tabItems.SuspendLayout()
        Me.tabClient.SuspendLayout()
        Me.pnlClient.SuspendLayout()
        Me.tabNotices.SuspendLayout()
        Me.pnlMemo.SuspendLayout()
        Me.pnlTerms.SuspendLayout()
        Me.tabEmail.SuspendLayout()
        Me.grpSubject.SuspendLayout()
        Me.grpRecipients.SuspendLayout()
        Me.tabOptions.SuspendLayout()
        Me.pnlAccount.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbs
        '
        Me.tbs.Controls.Add(Me.tabNumber)
        Me.tbs.Controls.Add(Me.tabItems)
        Me.tbs.Controls.Add(Me.tabClient)
        Me.tbs.Controls.Add(Me.tabNotices)
        Me.tbs.Controls.Add(Me.tabEmail)
        Me.tbs.Controls.Add(Me.tabOptions)
        Me.tbs.Location = New System.Drawing.Point(24, 21)
        Me.tbs.Name = "tbs"
        Me.tbs.SelectedIndex = 0
        Me.tbs.Size = New System.Drawing.Size(518, 421)
        Me.tbs.TabIndex = 0
        '
        'tabNumber
        '
        Me.tabNumber.Controls.Add(Me.rdoNumberNone)
        Me.tabNumber.Controls.Add(Me.txtNumberNext)
        Me.tabNumber.Controls.Add(Me.lblNumberNext)
        Me.tabNumber.Controls.Add(Me.rdoNumberCommon)
        Me.tabNumber.Controls.Add(Me.rdoNumberCompany)
        Me.tabNumber.Location = New System.Drawing.Point(4, 22)
        Me.tabNumber.Name = "tabNumber"
        Me.tabNumber.Size = New System.Drawing.Size(510, 395)
        Me.tabNumber.TabIndex = 5
        Me.tabNumber.Text = "Invoice Numbers"
        Me.tabNumber.UseVisualStyleBackColor = True
        '
        'rdoNumberNone
        '
        Me.rdoNumberNone.AutoSize = True
        Me.rdoNumberNone.Location = New System.Drawing.Point(64, 137)
        Me.rdoNumberNone.Name = "rdoNumberNone"
        Me.rdoNumberNone.Size = New System.Drawing.Size(199, 17)
        Me.rdoNumberNone.TabIndex = 4
        Me.rdoNumberNone.TabStop = True
        Me.rdoNumberNone.Text = "Enter each invoice number manually."
        Me.rdoNumberNone.UseVisualStyleBackColor = True
        '
        'txtNumberNext
        '
        Me.txtNumberNext.Enabled = False
        Me.txtNumberNext.Location = New System.Drawing.Point(158, 68)
        Me.txtNumberNext.Name = "txtNumberNext"
        Me.txtNumberNext.Size = New System.Drawing.Size(112, 20)
        Me.txtNumberNext.TabIndex = 2
        '
        'lblNumberNext
        '
        Me.lblNumberNext.AutoSize = True
        Me.lblNumberNext.Enabled = False
        Me.lblNumberNext.Location = New System.Drawing.Point(80, 71)
        Me.lblNumberNext.Name = "lblNumberNext"
        Me.lblNumberNext.Size = New System.Drawing.Size(72, 13)
        Me.lblNumberNext.TabIndex = 1
        Me.lblNumberNext.Text = "Next Number:"
        '
        'rdoNumberCommon
        '
        Me.rdoNumberCommon.AutoSize = True
        Me.rdoNumberCommon.Location = New System.Drawing.Point(64, 45)
        Me.rdoNumberCommon.Name = "rdoNumberCommon"
        Me.rdoNumberCommon.Size = New System.Drawing.Size(285, 17)
        Me.rdoNumberCommon.TabIndex = 0
        Me.rdoNumberCommon.TabStop = True
        Me.rdoNumberCommon.Text = "Use a list of invoice numbers common to all companies."
        Me.rdoNumberCommon.UseVisualStyleBackColor = True
        '
        'rdoNumberCompany
        '
        Me.rdoNumberCompany.AutoSize = True
        Me.rdoNumberCompany.Location = New System.Drawing.Point(64, 105)
        Me.rdoNumberCompany.Name = "rdoNumberCompany"
        Me.rdoNumberCompany.Size = New System.Drawing.Size(248, 17)
        Me.rdoNumberCompany.TabIndex = 3
        Me.rdoNumberCompany.TabStop = True
        Me.rdoNumberCompany.Text = "Use a company-specific list of invoice numbers."
        Me.rdoNumberCompany.UseVisualStyleBackColor = True
        '
        'tabItems
        '
        Me.tabItems.Controls.Add(Me.chkAddItem)
        Me.tabItems.Controls.Add(Me.chkUseMaster)
        Me.tabItems.Controls.Add(Me.rptUp)
        Me.tabItems.Controls.Add(Me.rptDown)
        Me.tabItems.Controls.Add(Me.lsv)
        Me.tabItems.Controls.Add(Me.btnDelete)
        Me.tabItems.Controls.Add(Me.btnModify)
        Me.tabItems.Controls.Add(Me.btnAdd)
        Me.tabItems.Location = New System.Drawing.Point(4, 22)
        Me.tabItems.Name = "tabItems"
        Me.tabItems.Padding = New System.Windows.Forms.Padding(3)
        Me.tabItems.Size = New System.Drawing.Size(510, 395)
        Me.tabItems.TabIndex = 0
        Me.tabItems.Text = "Billing Items"
        Me.tabItems.UseVisualStyleBackColor = True
        '
        'chkAddItem
        '
        Me.chkAddItem.AutoSize = True
        Me.chkAddItem.Location = New System.Drawing.Point(77, 343)
        Me.chkAddItem.Name = "chkAddItem"
        Me.chkAddItem.Size = New System.Drawing.Size(304, 17)
        Me.chkAddItem.TabIndex = 5
        Me.chkAddItem.Text = "Allow additional items to be added when editing an invoice."
        Me.chkAddItem.UseVisualStyleBackColor = True
        '
        'chkUseMaster
        '
        Me.chkUseMaster.AutoSize = True
        Me.chkUseMaster.Location = New System.Drawing.Point(77, 320)
        Me.chkUseMaster.Name = "chkUseMaster"
        Me.chkUseMaster.Size = New System.Drawing.Size(275, 17)
        Me.chkUseMaster.TabIndex = 4
        Me.chkUseMaster.Text = "Use rates and settings from the master billing item list."
        Me.chkUseMaster.UseVisualStyleBackColor = True
        '
        'rptUp
        '
        Me.rptUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rptUp.Location = New System.Drawing.Point(421, 130)
        Me.rptUp.Name = "rptUp"
        Me.rptUp.Orientation = RenbeTix.Support.cEnum.Orientation.nUp
        Me.rptUp.Size = New System.Drawing.Size(20, 20)
        Me.rptUp.TabIndex = 6
        '
        'rptDown
        '
        Me.rptDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rptDown.Location = New System.Drawing.Point(421, 156)
        Me.rptDown.Name = "rptDown"
        Me.rptDown.Orientation = RenbeTix.Support.cEnum.Orientation.nDown
        Me.rptDown.Size = New System.Drawing.Size(20, 20)
        Me.rptDown.TabIndex = 7
        '
        'lsv
        '
        Me.lsv.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colId, Me.colIndex, Me.colTitle, Me.colRate, Me.colBlank})
        Me.lsv.FullRowSelect = True
        Me.lsv.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lsv.HideSelection = False
        Me.lsv.Location = New System.Drawing.Point(77, 25)
        Me.lsv.MultiSelect = False
        Me.lsv.Name = "lsv"
        Me.lsv.Size = New System.Drawing.Size(338, 247)
        Me.lsv.TabIndex = 0
        Me.lsv.UseCompatibleStateImageBehavior = False
        Me.lsv.View = System.Windows.Forms.View.Details
        '
        'colId
        '
        Me.colId.Text = "Id"
        Me.colId.Width = 0
        '
        'colIndex
        '
        Me.colIndex.Text = "Index"
        Me.colIndex.Width = 0
        '
        'colTitle
        '
        Me.colTitle.Text = "Description"
        Me.colTitle.Width = 220
        '
        'colRate
        '
        Me.colRate.Text = "Amount / Rate"
        Me.colRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colRate.Width = 90
        '
        'colBlank
        '
        Me.colBlank.Text = ""
        Me.colBlank.Width = 24
        '
        'btnDelete
        '
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDelete.Location = New System.Drawing.Point(299, 274)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(96, 24)
        Me.btnDelete.TabIndex = 3
        Me.btnDelete.Text = "Delete"
        '
        'btnModify
        '
        Me.btnModify.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnModify.Location = New System.Drawing.Point(199, 274)
        Me.btnModify.Name = "btnModify"
        Me.btnModify.Size = New System.Drawing.Size(96, 24)
        Me.btnModify.TabIndex = 2
        Me.btnModify.Text = "Modify..."
        '
        'btnAdd
        '
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdd.Location = New System.Drawing.Point(99, 274)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(96, 24)
        Me.btnAdd.TabIndex = 1
        Me.btnAdd.Text = "Add..."
        '
        'tabClient
        '
        Me.tabClient.Controls.Add(Me.pnlClient)
        Me.tabClient.Controls.Add(Me.chkIncludeClient)
        Me.tabClient.Controls.Add(Me.chkIncludeCompany)
        Me.tabClient.Location = New System.Drawing.Point(4, 22)
        Me.tabClient.Name = "tabClient"
        Me.tabClient.Padding = New System.Windows.Forms.Padding(3)
        Me.tabClient.Size = New System.Drawing.Size(510, 395)
        Me.tabClient.TabIndex = 1
        Me.tabClient.Text = "Client Area"
        Me.tabClient.UseVisualStyleBackColor = True
        '
        'pnlClient
        '
        Me.pnlClient.Controls.Add(Me.ctrClientState)
        Me.pnlClient.Controls.Add(Me.txtClientName)
        Me.pnlClient.Controls.Add(Me.lblPostal)
        Me.pnlClient.Controls.Add(Me.txtClientStreet1)
        Me.pnlClient.Controls.Add(Me.lblState)
        Me.pnlClient.Controls.Add(Me.txtClientStreet2)
        Me.pnlClient.Controls.Add(Me.lblCity)
        Me.pnlClient.Controls.Add(Me.txtClientCity)
        Me.pnlClient.Controls.Add(Me.lblStreet2)
        Me.pnlClient.Controls.Add(Me.txtClientPostalCode)
        Me.pnlClient.Controls.Add(Me.lblStreet1)
        Me.pnlClient.Controls.Add(Me.lblName)
        Me.pnlClient.Enabled = False
        Me.pnlClient.Location = New System.Drawing.Point(41, 82)
        Me.pnlClient.Name = "pnlClient"
        Me.pnlClient.Size = New System.Drawing.Size(460, 164)
        Me.pnlClient.TabIndex = 2
        '
        'ctrClientState
        '
        Me.ctrClientState.Location = New System.Drawing.Point(87, 107)
        Me.ctrClientState.Name = "ctrClientState"
        Me.ctrClientState.Size = New System.Drawing.Size(57, 21)
        Me.ctrClientState.Style = RenbeTix.Support.cEnum.StateSet.UsaOnly
        Me.ctrClientState.TabIndex = 9
        '
        'txtClientName
        '
        Me.txtClientName.Location = New System.Drawing.Point(87, 3)
        Me.txtClientName.MaxLength = 255
        Me.txtClientName.Name = "txtClientName"
        Me.txtClientName.Size = New System.Drawing.Size(328, 20)
        Me.txtClientName.TabIndex = 1
        '
        'lblPostal
        '
        Me.lblPostal.AutoSize = True
        Me.lblPostal.Location = New System.Drawing.Point(5, 137)
        Me.lblPostal.Name = "lblPostal"
        Me.lblPostal.Size = New System.Drawing.Size(67, 13)
        Me.lblPostal.TabIndex = 10
        Me.lblPostal.Text = "Postal Code:"
        '
        'txtClientStreet1
        '
        Me.txtClientStreet1.Location = New System.Drawing.Point(87, 29)
        Me.txtClientStreet1.MaxLength = 255
        Me.txtClientStreet1.Name = "txtClientStreet1"
        Me.txtClientStreet1.Size = New System.Drawing.Size(328, 20)
        Me.txtClientStreet1.TabIndex = 3
        '
        'lblState
        '
        Me.lblState.AutoSize = True
        Me.lblState.Location = New System.Drawing.Point(5, 111)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(76, 13)
        Me.lblState.TabIndex = 8
        Me.lblState.Text = "State/Provice:"
        '
        'txtClientStreet2
        '
        Me.txtClientStreet2.Location = New System.Drawing.Point(87, 55)
        Me.txtClientStreet2.MaxLength = 255
        Me.txtClientStreet2.Name = "txtClientStreet2"
        Me.txtClientStreet2.Size = New System.Drawing.Size(328, 20)
        Me.txtClientStreet2.TabIndex = 5
        '
        'lblCity
        '
        Me.lblCity.AutoSize = True
        Me.lblCity.Location = New System.Drawing.Point(5, 84)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(24, 13)
        Me.lblCity.TabIndex = 6
        Me.lblCity.Text = "City"
        '
        'txtClientCity
        '
        Me.txtClientCity.Location = New System.Drawing.Point(87, 81)
        Me.txtClientCity.MaxLength = 80
        Me.txtClientCity.Name = "txtClientCity"
        Me.txtClientCity.Size = New System.Drawing.Size(152, 20)
        Me.txtClientCity.TabIndex = 7
        '
        'lblStreet2
        '
        Me.lblStreet2.AutoSize = True
        Me.lblStreet2.Location = New System.Drawing.Point(5, 58)
        Me.lblStreet2.Name = "lblStreet2"
        Me.lblStreet2.Size = New System.Drawing.Size(48, 13)
        Me.lblStreet2.TabIndex = 4
        Me.lblStreet2.Text = "Address:"
        '
        'txtClientPostalCode
        '
        Me.txtClientPostalCode.Location = New System.Drawing.Point(87, 134)
        Me.txtClientPostalCode.MaxLength = 20
        Me.txtClientPostalCode.Name = "txtClientPostalCode"
        Me.txtClientPostalCode.Size = New System.Drawing.Size(96, 20)
        Me.txtClientPostalCode.TabIndex = 11
        '
        'lblStreet1
        '
        Me.lblStreet1.AutoSize = True
        Me.lblStreet1.Location = New System.Drawing.Point(5, 32)
        Me.lblStreet1.Name = "lblStreet1"
        Me.lblStreet1.Size = New System.Drawing.Size(48, 13)
        Me.lblStreet1.TabIndex = 2
        Me.lblStreet1.Text = "Address:"
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(5, 6)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(38, 13)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Name:"
        '
        'chkIncludeClient
        '
        Me.chkIncludeClient.AutoSize = True
        Me.chkIncludeClient.Location = New System.Drawing.Point(25, 59)
        Me.chkIncludeClient.Name = "chkIncludeClient"
        Me.chkIncludeClient.Size = New System.Drawing.Size(116, 17)
        Me.chkIncludeClient.TabIndex = 1
        Me.chkIncludeClient.Text = "Include client data."
        Me.chkIncludeClient.UseVisualStyleBackColor = True
        '
        'chkIncludeCompany
        '
        Me.chkIncludeCompany.AutoSize = True
        Me.chkIncludeCompany.Location = New System.Drawing.Point(25, 25)
        Me.chkIncludeCompany.Name = "chkIncludeCompany"
        Me.chkIncludeCompany.Size = New System.Drawing.Size(218, 17)
        Me.chkIncludeCompany.TabIndex = 0
        Me.chkIncludeCompany.Text = "Include the company name and address."
        Me.chkIncludeCompany.UseVisualStyleBackColor = True
        '
        'tabNotices
        '
        Me.tabNotices.Controls.Add(Me.pnlMemo)
        Me.tabNotices.Controls.Add(Me.chkIncludeMemo)
        Me.tabNotices.Controls.Add(Me.pnlTerms)
        Me.tabNotices.Controls.Add(Me.chkIncludeTerms)
        Me.tabNotices.Location = New System.Drawing.Point(4, 22)
        Me.tabNotices.Name = "tabNotices"
        Me.tabNotices.Size = New System.Drawing.Size(510, 395)
        Me.tabNotices.TabIndex = 2
        Me.tabNotices.Text = "Notices"
        Me.tabNotices.UseVisualStyleBackColor = True
        '
        'pnlMemo
        '
        Me.pnlMemo.Controls.Add(Me.txtMemo)
        Me.pnlMemo.Controls.Add(Me.lblMemo)
        Me.pnlMemo.Enabled = False
        Me.pnlMemo.Location = New System.Drawing.Point(54, 142)
        Me.pnlMemo.Name = "pnlMemo"
        Me.pnlMemo.Size = New System.Drawing.Size(439, 40)
        Me.pnlMemo.TabIndex = 4
        '
        'txtMemo
        '
        Me.txtMemo.Location = New System.Drawing.Point(48, 3)
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.Size = New System.Drawing.Size(375, 20)
        Me.txtMemo.TabIndex = 2
        '
        'lblMemo
        '
        Me.lblMemo.AutoSize = True
        Me.lblMemo.Location = New System.Drawing.Point(3, 6)
        Me.lblMemo.Name = "lblMemo"
        Me.lblMemo.Size = New System.Drawing.Size(39, 13)
        Me.lblMemo.TabIndex = 1
        Me.lblMemo.Text = "Memo:"
        '
        'chkIncludeMemo
        '
        Me.chkIncludeMemo.AutoSize = True
        Me.chkIncludeMemo.Location = New System.Drawing.Point(31, 119)
        Me.chkIncludeMemo.Name = "chkIncludeMemo"
        Me.chkIncludeMemo.Size = New System.Drawing.Size(226, 17)
        Me.chkIncludeMemo.TabIndex = 3
        Me.chkIncludeMemo.Text = "Include a memo at the bottom of the page."
        Me.chkIncludeMemo.UseVisualStyleBackColor = True
        '
        'pnlTerms
        '
        Me.pnlTerms.Controls.Add(Me.txtTerms)
        Me.pnlTerms.Controls.Add(Me.lblTerms)
        Me.pnlTerms.Enabled = False
        Me.pnlTerms.Location = New System.Drawing.Point(54, 52)
        Me.pnlTerms.Name = "pnlTerms"
        Me.pnlTerms.Size = New System.Drawing.Size(439, 40)
        Me.pnlTerms.TabIndex = 2
        '
        'txtTerms
        '
        Me.txtTerms.Location = New System.Drawing.Point(48, 3)
        Me.txtTerms.Name = "txtTerms"
        Me.txtTerms.Size = New System.Drawing.Size(375, 20)
        Me.txtTerms.TabIndex = 2
        '
        'lblTerms
        '
        Me.lblTerms.AutoSize = True
        Me.lblTerms.Location = New System.Drawing.Point(3, 6)
        Me.lblTerms.Name = "lblTerms"
        Me.lblTerms.Size = New System.Drawing.Size(39, 13)
        Me.lblTerms.TabIndex = 1
        Me.lblTerms.Text = "Terms:"
        '
        'chkIncludeTerms
        '
        Me.chkIncludeTerms.AutoSize = True
        Me.chkIncludeTerms.Location = New System.Drawing.Point(31, 29)
        Me.chkIncludeTerms.Name = "chkIncludeTerms"
        Me.chkIncludeTerms.Size = New System.Drawing.Size(229, 17)
        Me.chkIncludeTerms.TabIndex = 0
        Me.chkIncludeTerms.Text = "Include a terms notice on the total due line."
        Me.chkIncludeTerms.UseVisualStyleBackColor = True
        '
        'tabEmail
        '
        Me.tabEmail.Controls.Add(Me.grpSubject)
        Me.tabEmail.Controls.Add(Me.grpRecipients)
        Me.tabEmail.Location = New System.Drawing.Point(4, 22)
        Me.tabEmail.Name = "tabEmail"
        Me.tabEmail.Size = New System.Drawing.Size(510, 395)
        Me.tabEmail.TabIndex = 4
        Me.tabEmail.Text = "Email"
        Me.tabEmail.UseVisualStyleBackColor = True
        '
        'grpSubject
        '
        Me.grpSubject.Controls.Add(Me.rdoSubjectNumberDate)
        Me.grpSubject.Controls.Add(Me.rdoSubjectTextNumberDate)
        Me.grpSubject.Controls.Add(Me.rdoSubjectTextDate)
        Me.grpSubject.Controls.Add(Me.rdoSubjectTextNumber)
        Me.grpSubject.Controls.Add(Me.rdoSubjectTextOnly)
        Me.grpSubject.Controls.Add(Me.txtEmailText)
        Me.grpSubject.Controls.Add(Me.lblEmailText)
        Me.grpSubject.Location = New System.Drawing.Point(27, 153)
        Me.grpSubject.Name = "grpSubject"
        Me.grpSubject.Size = New System.Drawing.Size(453, 180)
        Me.grpSubject.TabIndex = 1
        Me.grpSubject.TabStop = False
        Me.grpSubject.Text = "Subject Line"
        '
        'rdoSubjectNumberDate
        '
        Me.rdoSubjectNumberDate.AutoSize = True
        Me.rdoSubjectNumberDate.Location = New System.Drawing.Point(22, 146)
        Me.rdoSubjectNumberDate.Name = "rdoSubjectNumberDate"
        Me.rdoSubjectNumberDate.Size = New System.Drawing.Size(220, 17)
        Me.rdoSubjectNumberDate.TabIndex = 6
        Me.rdoSubjectNumberDate.TabStop = True
        Me.rdoSubjectNumberDate.Text = "Include invoice number and invoice date."
        Me.rdoSubjectNumberDate.UseVisualStyleBackColor = True
        '
        'rdoSubjectTextNumberDate
        '
        Me.rdoSubjectTextNumberDate.AutoSize = True
        Me.rdoSubjectTextNumberDate.Location = New System.Drawing.Point(22, 123)
        Me.rdoSubjectTextNumberDate.Name = "rdoSubjectTextNumberDate"
        Me.rdoSubjectTextNumberDate.Size = New System.Drawing.Size(246, 17)
        Me.rdoSubjectTextNumberDate.TabIndex = 5
        Me.rdoSubjectTextNumberDate.TabStop = True
        Me.rdoSubjectTextNumberDate.Text = "Include text, invoice number, and invoice date."
        Me.rdoSubjectTextNumberDate.UseVisualStyleBackColor = True
        '
        'rdoSubjectTextDate
        '
        Me.rdoSubjectTextDate.AutoSize = True
        Me.rdoSubjectTextDate.Location = New System.Drawing.Point(22, 100)
        Me.rdoSubjectTextDate.Name = "rdoSubjectTextDate"
        Me.rdoSubjectTextDate.Size = New System.Drawing.Size(165, 17)
        Me.rdoSubjectTextDate.TabIndex = 4
        Me.rdoSubjectTextDate.TabStop = True
        Me.rdoSubjectTextDate.Text = "Include text and invoice date."
        Me.rdoSubjectTextDate.UseVisualStyleBackColor = True
        '
        'rdoSubjectTextNumber
        '
        Me.rdoSubjectTextNumber.AutoSize = True
        Me.rdoSubjectTextNumber.Location = New System.Drawing.Point(22, 77)
        Me.rdoSubjectTextNumber.Name = "rdoSubjectTextNumber"
        Me.rdoSubjectTextNumber.Size = New System.Drawing.Size(179, 17)
        Me.rdoSubjectTextNumber.TabIndex = 3
        Me.rdoSubjectTextNumber.TabStop = True
        Me.rdoSubjectTextNumber.Text = "Include text and invoice number."
        Me.rdoSubjectTextNumber.UseVisualStyleBackColor = True
        '
        'rdoSubjectTextOnly
        '
        Me.rdoSubjectTextOnly.AutoSize = True
        Me.rdoSubjectTextOnly.Location = New System.Drawing.Point(22, 54)
        Me.rdoSubjectTextOnly.Name = "rdoSubjectTextOnly"
        Me.rdoSubjectTextOnly.Size = New System.Drawing.Size(105, 17)
        Me.rdoSubjectTextOnly.TabIndex = 2
        Me.rdoSubjectTextOnly.TabStop = True
        Me.rdoSubjectTextOnly.Text = "Include text only."
        Me.rdoSubjectTextOnly.UseVisualStyleBackColor = True
        '
        'txtEmailText
        '
        Me.txtEmailText.Location = New System.Drawing.Point(104, 22)
        Me.txtEmailText.Name = "txtEmailText"
        Me.txtEmailText.Size = New System.Drawing.Size(332, 20)
        Me.txtEmailText.TabIndex = 1
        '
        'lblEmailText
        '
        Me.lblEmailText.AutoSize = True
        Me.lblEmailText.Location = New System.Drawing.Point(19, 29)
        Me.lblEmailText.Name = "lblEmailText"
        Me.lblEmailText.Size = New System.Drawing.Size(31, 13)
        Me.lblEmailText.TabIndex = 0
        Me.lblEmailText.Text = "Text:"
        '
        'grpRecipients
        '
        Me.grpRecipients.Controls.Add(Me.txtEmailCC)
        Me.grpRecipients.Controls.Add(Me.lblEmailCC)
        Me.grpRecipients.Controls.Add(Me.txtEmailTo)
        Me.grpRecipients.Controls.Add(Me.lblEmailTo)
        Me.grpRecipients.Controls.Add(Me.chkEmailCoContact)
        Me.grpRecipients.Location = New System.Drawing.Point(25, 21)
        Me.grpRecipients.Name = "grpRecipients"
        Me.grpRecipients.Size = New System.Drawing.Size(456, 120)
        Me.grpRecipients.TabIndex = 0
        Me.grpRecipients.TabStop = False
        Me.grpRecipients.Text = "Recipients"
        '
        'txtEmailCC
        '
        Me.txtEmailCC.Location = New System.Drawing.Point(106, 73)
        Me.txtEmailCC.Name = "txtEmailCC"
        Me.txtEmailCC.Size = New System.Drawing.Size(332, 20)
        Me.txtEmailCC.TabIndex = 4
        '
        'lblEmailCC
        '
        Me.lblEmailCC.AutoSize = True
        Me.lblEmailCC.Location = New System.Drawing.Point(21, 76)
        Me.lblEmailCC.Name = "lblEmailCC"
        Me.lblEmailCC.Size = New System.Drawing.Size(80, 13)
        Me.lblEmailCC.TabIndex = 3
        Me.lblEmailCC.Text = "'CC' Addresses:"
        '
        'txtEmailTo
        '
        Me.txtEmailTo.Location = New System.Drawing.Point(106, 47)
        Me.txtEmailTo.Name = "txtEmailTo"
        Me.txtEmailTo.Size = New System.Drawing.Size(332, 20)
        Me.txtEmailTo.TabIndex = 2
        '
        'lblEmailTo
        '
        Me.lblEmailTo.AutoSize = True
        Me.lblEmailTo.Location = New System.Drawing.Point(21, 50)
        Me.lblEmailTo.Name = "lblEmailTo"
        Me.lblEmailTo.Size = New System.Drawing.Size(79, 13)
        Me.lblEmailTo.TabIndex = 1
        Me.lblEmailTo.Text = "'To' Addresses:"
        '
        'chkEmailCoContact
        '
        Me.chkEmailCoContact.AutoSize = True
        Me.chkEmailCoContact.Location = New System.Drawing.Point(24, 24)
        Me.chkEmailCoContact.Name = "chkEmailCoContact"
        Me.chkEmailCoContact.Size = New System.Drawing.Size(234, 17)
        Me.chkEmailCoContact.TabIndex = 0
        Me.chkEmailCoContact.Text = "Include the company contact email address."
        Me.chkEmailCoContact.UseVisualStyleBackColor = True
        '
        'tabOptions
        '
        Me.tabOptions.Controls.Add(Me.chkNoteFlash)
        Me.tabOptions.Controls.Add(Me.txtNote)
        Me.tabOptions.Controls.Add(Me.lblNote)
        Me.tabOptions.Controls.Add(Me.pnlAccount)
        Me.tabOptions.Controls.Add(Me.chkIncludeAccount)
        Me.tabOptions.Controls.Add(Me.lnkBureau)
        Me.tabOptions.Controls.Add(Me.chkIncludeBureau)
        Me.tabOptions.Location = New System.Drawing.Point(4, 22)
        Me.tabOptions.Name = "tabOptions"
        Me.tabOptions.Size = New System.Drawing.Size(510, 395)
        Me.tabOptions.TabIndex = 3
        Me.tabOptions.Text = "Options"
        Me.tabOptions.UseVisualStyleBackColor = True
        '
        'chkNoteFlash
        '
        Me.chkNoteFlash.AutoSize = True
        Me.chkNoteFlash.Location = New System.Drawing.Point(111, 166)
        Me.chkNoteFlash.Name = "chkNoteFlash"
        Me.chkNoteFlash.Size = New System.Drawing.Size(195, 17)
        Me.chkNoteFlash.TabIndex = 6
        Me.chkNoteFlash.Text = "Flash note when window is opened."
        Me.chkNoteFlash.UseVisualStyleBackColor = True
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(111, 140)
        Me.txtNote.MaxLength = 80
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(376, 20)
        Me.txtNote.TabIndex = 5
        '
        'lblNote
        '
        Me.lblNote.AutoSize = True
        Me.lblNote.Location = New System.Drawing.Point(31, 143)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(70, 13)
        Me.lblNote.TabIndex = 4
        Me.lblNote.Text = "Default Note:"
        '
        'pnlAccount
        '
        Me.pnlAccount.Controls.Add(Me.lblAccount)
        Me.pnlAccount.Controls.Add(Me.txtAccount)
        Me.pnlAccount.Enabled = False
        Me.pnlAccount.Location = New System.Drawing.Point(50, 82)
        Me.pnlAccount.Name = "pnlAccount"
        Me.pnlAccount.Size = New System.Drawing.Size(437, 40)
        Me.pnlAccount.TabIndex = 3
        '
        'lblAccount
        '
        Me.lblAccount.AutoSize = True
        Me.lblAccount.Location = New System.Drawing.Point(5, 6)
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.Size = New System.Drawing.Size(50, 13)
        Me.lblAccount.TabIndex = 0
        Me.lblAccount.Text = "Account:"
        '
        'txtAccount
        '
        Me.txtAccount.Location = New System.Drawing.Point(61, 3)
        Me.txtAccount.MaxLength = 80
        Me.txtAccount.Name = "txtAccount"
        Me.txtAccount.Size = New System.Drawing.Size(152, 20)
        Me.txtAccount.TabIndex = 1
        '
        'chkIncludeAccount
        '
        Me.chkIncludeAccount.AutoSize = True
        Me.chkIncludeAccount.Location = New System.Drawing.Point(34, 59)
        Me.chkIncludeAccount.Name = "chkIncludeAccount"
        Me.chkIncludeAccount.Size = New System.Drawing.Size(159, 17)
        Me.chkIncludeAccount.TabIndex = 2
        Me.chkIncludeAccount.Text = "Include an account number."
        Me.chkIncludeAccount.UseVisualStyleBackColor = True
        '
        'lnkBureau
        '
        Me.lnkBureau.AutoSize = True
        Me.lnkBureau.Location = New System.Drawing.Point(364, 27)
        Me.lnkBureau.Name = "lnkBureau"
        Me.lnkBureau.Size = New System.Drawing.Size(111, 13)
        Me.lnkBureau.TabIndex = 1
        Me.lnkBureau.TabStop = True
        Me.lnkBureau.Text = "Service Bureau Setup"
        '
        'chkIncludeBureau
        '
        Me.chkIncludeBureau.AutoSize = True
        Me.chkIncludeBureau.Location = New System.Drawing.Point(34, 26)
        Me.chkIncludeBureau.Name = "chkIncludeBureau"
        Me.chkIncludeBureau.Size = New System.Drawing.Size(314, 17)
        Me.chkIncludeBureau.TabIndex = 0
        Me.chkIncludeBureau.Text = "Include the service bureau information at the top of the page."
        Me.chkIncludeBureau.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(564, 81)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 3
        Me.btnHelp.Text = "Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(564, 51)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(564, 21)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'frmInDefaultSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(681, 462)
        Me.Controls.Add(Me.tbs)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmInDefaultSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Default Invoice Setup"
        Me.tbs.ResumeLayout(False)
        Me.tabNumber.ResumeLayout(False)
        Me.tabNumber.PerformLayout()
        Me.tabItems.ResumeLayout(False)
        Me.tabItems.PerformLayout()
        Me.tabClient.ResumeLayout(False)
        Me.tabClient.PerformLayout()
        Me.pnlClient.ResumeLayout(False)
        Me.pnlClient.PerformLayout()
        Me.tabNotices.ResumeLayout(False)
        Me.tabNotices.PerformLayout()
        Me.pnlMemo.ResumeLayout(False)
        Me.pnlMemo.PerformLayout()
        Me.pnlTerms.ResumeLayout(False)
        Me.pnlTerms.PerformLayout()
        Me.tabEmail.ResumeLayout(False)
        Me.grpSubject.ResumeLayout(False)
        Me.grpSubject.PerformLayout()
        Me.grpRecipients.ResumeLayout(False)
        Me.grpRecipients.PerformLayout()
        Me.tabOptions.ResumeLayout(False)
        Me.tabOptions.PerformLayout()
        Me.pnlAccount.ResumeLayout(False)
        Me.pnlAccount.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tbs As System.Windows.Forms.TabControl
    Friend WithEvents tabItems As System.Windows.Forms.TabPage
    Friend WithEvents rptUp As RenbeTix.Controls.RepeatButton
    Friend WithEvents rptDown As RenbeTix.Controls.RepeatButton
    Friend WithEvents lsv As System.Windows.Forms.ListView
    Friend WithEvents colId As System.Windows.Forms.ColumnHeader
    Friend WithEvents colTitle As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnModify As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents tabClient As System.Windows.Forms.TabPage
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents colRate As System.Windows.Forms.ColumnHeader
    Friend WithEvents chkUseMaster As System.Windows.Forms.CheckBox
    Friend WithEvents colIndex As System.Windows.Forms.ColumnHeader
    Friend WithEvents colBlank As System.Windows.Forms.ColumnHeader
    Friend WithEvents chkIncludeClient As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeCompany As System.Windows.Forms.CheckBox
    Friend WithEvents pnlClient As System.Windows.Forms.Panel
    Friend WithEvents ctrClientState As RenbeTix.Controls.StatePicker
    Friend WithEvents txtClientName As System.Windows.Forms.TextBox
    Friend WithEvents lblPostal As System.Windows.Forms.Label
    Friend WithEvents txtClientStreet1 As System.Windows.Forms.TextBox
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents txtClientStreet2 As System.Windows.Forms.TextBox
    Friend WithEvents lblCity As System.Windows.Forms.Label
    Friend WithEvents txtClientCity As System.Windows.Forms.TextBox
    Friend WithEvents lblStreet2 As System.Windows.Forms.Label
    Friend WithEvents txtClientPostalCode As System.Windows.Forms.TextBox
    Friend WithEvents lblStreet1 As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents tabNotices As System.Windows.Forms.TabPage
    Friend WithEvents pnlMemo As System.Windows.Forms.Panel
    Friend WithEvents txtMemo As System.Windows.Forms.TextBox
    Friend WithEvents lblMemo As System.Windows.Forms.Label
    Friend WithEvents chkIncludeMemo As System.Windows.Forms.CheckBox
    Friend WithEvents pnlTerms As System.Windows.Forms.Panel
    Friend WithEvents txtTerms As System.Windows.Forms.TextBox
    Friend WithEvents lblTerms As System.Windows.Forms.Label
    Friend WithEvents chkIncludeTerms As System.Windows.Forms.CheckBox
    Friend WithEvents tabOptions As System.Windows.Forms.TabPage
    Friend WithEvents lnkBureau As System.Windows.Forms.LinkLabel
    Friend WithEvents chkIncludeBureau As System.Windows.Forms.CheckBox
	Friend WithEvents tabEmail As System.Windows.Forms.TabPage
	Friend WithEvents grpSubject As System.Windows.Forms.GroupBox
	Friend WithEvents rdoSubjectNumberDate As System.Windows.Forms.RadioButton
	Friend WithEvents rdoSubjectTextNumberDate As System.Windows.Forms.RadioButton
	Friend WithEvents rdoSubjectTextDate As System.Windows.Forms.RadioButton
	Friend WithEvents rdoSubjectTextNumber As System.Windows.Forms.RadioButton
	Friend WithEvents rdoSubjectTextOnly As System.Windows.Forms.RadioButton
	Friend WithEvents txtEmailText As System.Windows.Forms.TextBox
	Friend WithEvents lblEmailText As System.Windows.Forms.Label
	Friend WithEvents grpRecipients As System.Windows.Forms.GroupBox
	Friend WithEvents txtEmailCC As System.Windows.Forms.TextBox
	Friend WithEvents lblEmailCC As System.Windows.Forms.Label
	Friend WithEvents txtEmailTo As System.Windows.Forms.TextBox
	Friend WithEvents lblEmailTo As System.Windows.Forms.Label
	Friend WithEvents chkEmailCoContact As System.Windows.Forms.CheckBox
	Friend WithEvents pnlAccount As System.Windows.Forms.Panel
	Friend WithEvents lblAccount As System.Windows.Forms.Label
	Friend WithEvents txtAccount As System.Windows.Forms.TextBox
	Friend WithEvents chkIncludeAccount As System.Windows.Forms.CheckBox
	Friend WithEvents tabNumber As System.Windows.Forms.TabPage
	Friend WithEvents rdoNumberNone As System.Windows.Forms.RadioButton
	Friend WithEvents txtNumberNext As System.Windows.Forms.TextBox
	Friend WithEvents lblNumberNext As System.Windows.Forms.Label
	Friend WithEvents rdoNumberCommon As System.Windows.Forms.RadioButton
	Friend WithEvents rdoNumberCompany As System.Windows.Forms.RadioButton
	Friend WithEvents chkNoteFlash As System.Windows.Forms.CheckBox
	Friend WithEvents txtNote As System.Windows.Forms.TextBox
	Friend WithEvents lblNote As System.Windows.Forms.Label
	Friend WithEvents chkAddItem As System.Windows.Forms.CheckBox

End Class
End Namespace
