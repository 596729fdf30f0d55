Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVALSANEX_Manager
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
        Me.lblCoName = New System.Windows.Forms.Label
        Me.txtCoName = New System.Windows.Forms.TextBox
        Me.txtIdCompany = New System.Windows.Forms.TextBox
        Me.CompanyIdLabel = New System.Windows.Forms.Label
        Me.MainTabs = New System.Windows.Forms.TabControl
        Me.tabOptions = New System.Windows.Forms.TabPage
        Me.grpOptions_NewPersonnel = New System.Windows.Forms.GroupBox
        Me.grpOptions_Password = New System.Windows.Forms.GroupBox
        Me.chkPasswords_RequireChange = New System.Windows.Forms.CheckBox
        Me.txtPasswords_Fixed = New System.Windows.Forms.TextBox
        Me.lblPassword_Fixed = New System.Windows.Forms.Label
        Me.rdoPasswords_Fixed = New System.Windows.Forms.RadioButton
        Me.rdoPasswords_Random = New System.Windows.Forms.RadioButton
        Me.grpOptions_UserName = New System.Windows.Forms.GroupBox
        Me.rdoUserNames_EmNumber = New System.Windows.Forms.RadioButton
        Me.rdoUserNames_FirstLast = New System.Windows.Forms.RadioButton
        Me.rdoUserNames_FLast = New System.Windows.Forms.RadioButton
        Me.tabEmployees = New System.Windows.Forms.TabPage
        Me.lstEmployees_TimeOnLine = New System.Windows.Forms.ListBox
        Me.lstEmployees_Payroll = New System.Windows.Forms.ListBox
        Me.lblEmployees_TimeOnLine = New System.Windows.Forms.Label
        Me.lblEmployees_Payroll = New System.Windows.Forms.Label
        Me.btnEmployees_Remove = New System.Windows.Forms.Button
        Me.btnEmployees_Update = New System.Windows.Forms.Button
        Me.tabRecipients = New System.Windows.Forms.TabPage
        Me.lstRecipients_TimeOnLine = New System.Windows.Forms.ListBox
        Me.lstRecipients_Payroll = New System.Windows.Forms.ListBox
        Me.lblRecipients_TimeOnLine = New System.Windows.Forms.Label
        Me.lblRecipients_Payroll = New System.Windows.Forms.Label
        Me.btnRecipients_Remove = New System.Windows.Forms.Button
        Me.btnRecipients_Update = New System.Windows.Forms.Button
        Me.tabAppearance = New System.Windows.Forms.TabPage
        Me.grpColors_Logos = New System.Windows.Forms.GroupBox
        Me.btnLogos_RightClear = New System.Windows.Forms.Button
        Me.btnLogos_LeftClear = New System.Windows.Forms.Button
        Me.pnlLogos_Right = New System.Windows.Forms.Panel
        Me.picLogos_Right = New System.Windows.Forms.PictureBox
        Me.pnlLogos_Left = New System.Windows.Forms.Panel
        Me.picLogos_Left = New System.Windows.Forms.PictureBox
        Me.lblLogos_Right = New System.Windows.Forms.Label
        Me.btnLogos_RightLoad = New System.Windows.Forms.Button
        Me.lblLogos_Left = New System.Windows.Forms.Label
        Me.btnLogos_LeftLoad = New System.Windows.Forms.Button
        Me.grpColors = New System.Windows.Forms.GroupBox
        Me.dspColor_Body = New System.Windows.Forms.Label
        Me.lblColor_Body = New System.Windows.Forms.Label
        Me.btnColor_Body = New System.Windows.Forms.Button
        Me.lnkColors_SaveDefault = New System.Windows.Forms.LinkLabel
        Me.dspColor_BodyText = New System.Windows.Forms.Label
        Me.btnColor_BodyText = New System.Windows.Forms.Button
        Me.lblColor_BodyText = New System.Windows.Forms.Label
        Me.dspColor_BorderText = New System.Windows.Forms.Label
        Me.lblColor_Header = New System.Windows.Forms.Label
        Me.btnColor_BorderText = New System.Windows.Forms.Button
        Me.btnColor_Header = New System.Windows.Forms.Button
        Me.lblColor_BorderText = New System.Windows.Forms.Label
        Me.dspColor_Header = New System.Windows.Forms.Label
        Me.dspColor_Border = New System.Windows.Forms.Label
        Me.lblColor_HeaderText = New System.Windows.Forms.Label
        Me.btnColor_Border = New System.Windows.Forms.Button
        Me.btnColor_HeaderText = New System.Windows.Forms.Button
        Me.lblColor_Border = New System.Windows.Forms.Label
        Me.dspColor_HeaderText = New System.Windows.Forms.Label
        Me.dspColor_ControlText = New System.Windows.Forms.Label
        Me.lblColor_Control = New System.Windows.Forms.Label
        Me.btnColor_ControlText = New System.Windows.Forms.Button
        Me.btnColor_Control = New System.Windows.Forms.Button
        Me.lblColor_ControlText = New System.Windows.Forms.Label
        Me.dspColor_Control = New System.Windows.Forms.Label
        Me.grpColors_Reset = New System.Windows.Forms.GroupBox
        Me.cboColors = New System.Windows.Forms.ComboBox
        Me.tabReports = New System.Windows.Forms.TabPage
        Me.rptLogOnSummary = New RenbeTix.Controls.ReportButton
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.MainTabs.SuspendLayout()
        Me.tabOptions.SuspendLayout()
        Me.grpOptions_NewPersonnel.SuspendLayout()
        Me.grpOptions_Password.SuspendLayout()
        Me.grpOptions_UserName.SuspendLayout()
        Me.tabEmployees.SuspendLayout()
        Me.tabRecipients.SuspendLayout()
        Me.tabAppearance.SuspendLayout()
        Me.grpColors_Logos.SuspendLayout()
        Me.pnlLogos_Right.SuspendLayout()
        CType(Me.picLogos_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlLogos_Left.SuspendLayout()
        CType(Me.picLogos_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpColors.SuspendLayout()
        Me.grpColors_Reset.SuspendLayout()
        Me.tabReports.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblCoName
        '
        Me.lblCoName.AutoSize = True
        Me.lblCoName.Location = New System.Drawing.Point(24, 19)
        Me.lblCoName.Name = "lblCoName"
        Me.lblCoName.Size = New System.Drawing.Size(85, 13)
        Me.lblCoName.TabIndex = 0
        Me.lblCoName.Text = "Company Name:"
        '
        'txtCoName
        '
        Me.txtCoName.Location = New System.Drawing.Point(130, 16)
        Me.txtCoName.Name = "txtCoName"
        Me.txtCoName.ReadOnly = True
        Me.txtCoName.Size = New System.Drawing.Size(236, 20)
        Me.txtCoName.TabIndex = 1
        '
        'txtIdCompany
        '
        Me.txtIdCompany.Location = New System.Drawing.Point(130, 42)
        Me.txtIdCompany.Name = "txtIdCompany"
        Me.txtIdCompany.ReadOnly = True
        Me.txtIdCompany.Size = New System.Drawing.Size(61, 20)
        Me.txtIdCompany.TabIndex = 3
        '
        'CompanyIdLabel
        '
        Me.CompanyIdLabel.AutoSize = True
        Me.CompanyIdLabel.Location = New System.Drawing.Point(24, 45)
        Me.CompanyIdLabel.Name = "CompanyIdLabel"
        Me.CompanyIdLabel.Size = New System.Drawing.Size(100, 13)
        Me.CompanyIdLabel.TabIndex = 2
        Me.CompanyIdLabel.Text = "Reference Number:"
        '
        'MainTabs
        '
        Me.MainTabs.Controls.Add(Me.tabOptions)
        Me.MainTabs.Controls.Add(Me.tabEmployees)
        Me.MainTabs.Controls.Add(Me.tabRecipients)
        Me.MainTabs.Controls.Add(Me.tabAppearance)
        Me.MainTabs.Controls.Add(Me.tabReports)
        Me.MainTabs.Location = New System.Drawing.Point(27, 89)
        Me.MainTabs.Name = "MainTabs"
        Me.MainTabs.SelectedIndex = 0
        Me.MainTabs.Size = New System.Drawing.Size(705, 377)
        Me.MainTabs.TabIndex = 4
        Me.MainTabs.Tag = ""
        '
        'tabOptions
        '
        Me.tabOptions.Controls.Add(Me.grpOptions_NewPersonnel)
        Me.tabOptions.Location = New System.Drawing.Point(4, 22)
        Me.tabOptions.Name = "tabOptions"
        Me.tabOptions.Size = New System.Drawing.Size(697, 351)
        Me.tabOptions.TabIndex = 5
        Me.tabOptions.Text = "Options"
        Me.tabOptions.UseVisualStyleBackColor = True
        '
        'grpOptions_NewPersonnel
        '
        Me.grpOptions_NewPersonnel.Controls.Add(Me.grpOptions_Password)
        Me.grpOptions_NewPersonnel.Controls.Add(Me.grpOptions_UserName)
        Me.grpOptions_NewPersonnel.Location = New System.Drawing.Point(33, 20)
        Me.grpOptions_NewPersonnel.Name = "grpOptions_NewPersonnel"
        Me.grpOptions_NewPersonnel.Size = New System.Drawing.Size(342, 310)
        Me.grpOptions_NewPersonnel.TabIndex = 1
        Me.grpOptions_NewPersonnel.TabStop = False
        Me.grpOptions_NewPersonnel.Text = "Pesonnel Added to RenbeTix Time-on-Line"
        '
        'grpOptions_Password
        '
        Me.grpOptions_Password.Controls.Add(Me.chkPasswords_RequireChange)
        Me.grpOptions_Password.Controls.Add(Me.txtPasswords_Fixed)
        Me.grpOptions_Password.Controls.Add(Me.lblPassword_Fixed)
        Me.grpOptions_Password.Controls.Add(Me.rdoPasswords_Fixed)
        Me.grpOptions_Password.Controls.Add(Me.rdoPasswords_Random)
        Me.grpOptions_Password.Location = New System.Drawing.Point(15, 133)
        Me.grpOptions_Password.Name = "grpOptions_Password"
        Me.grpOptions_Password.Size = New System.Drawing.Size(309, 140)
        Me.grpOptions_Password.TabIndex = 1
        Me.grpOptions_Password.TabStop = False
        Me.grpOptions_Password.Text = "Password"
        '
        'chkPasswords_RequireChange
        '
        Me.chkPasswords_RequireChange.AutoSize = True
        Me.chkPasswords_RequireChange.Location = New System.Drawing.Point(17, 100)
        Me.chkPasswords_RequireChange.Name = "chkPasswords_RequireChange"
        Me.chkPasswords_RequireChange.Size = New System.Drawing.Size(245, 17)
        Me.chkPasswords_RequireChange.TabIndex = 13
        Me.chkPasswords_RequireChange.Text = "Require each person to change the password."
        Me.chkPasswords_RequireChange.UseVisualStyleBackColor = True
        '
        'txtPasswords_Fixed
        '
        Me.txtPasswords_Fixed.Enabled = False
        Me.txtPasswords_Fixed.Location = New System.Drawing.Point(96, 64)
        Me.txtPasswords_Fixed.Name = "txtPasswords_Fixed"
        Me.txtPasswords_Fixed.Size = New System.Drawing.Size(98, 20)
        Me.txtPasswords_Fixed.TabIndex = 12
        '
        'lblPassword_Fixed
        '
        Me.lblPassword_Fixed.AutoSize = True
        Me.lblPassword_Fixed.Enabled = False
        Me.lblPassword_Fixed.Location = New System.Drawing.Point(34, 67)
        Me.lblPassword_Fixed.Name = "lblPassword_Fixed"
        Me.lblPassword_Fixed.Size = New System.Drawing.Size(56, 13)
        Me.lblPassword_Fixed.TabIndex = 11
        Me.lblPassword_Fixed.Text = "Password:"
        '
        'rdoPasswords_Fixed
        '
        Me.rdoPasswords_Fixed.AutoSize = True
        Me.rdoPasswords_Fixed.Location = New System.Drawing.Point(17, 47)
        Me.rdoPasswords_Fixed.Name = "rdoPasswords_Fixed"
        Me.rdoPasswords_Fixed.Size = New System.Drawing.Size(227, 17)
        Me.rdoPasswords_Fixed.TabIndex = 10
        Me.rdoPasswords_Fixed.TabStop = True
        Me.rdoPasswords_Fixed.Text = "Assign the same password to each person."
        Me.rdoPasswords_Fixed.UseVisualStyleBackColor = True
        '
        'rdoPasswords_Random
        '
        Me.rdoPasswords_Random.AutoSize = True
        Me.rdoPasswords_Random.Location = New System.Drawing.Point(17, 24)
        Me.rdoPasswords_Random.Name = "rdoPasswords_Random"
        Me.rdoPasswords_Random.Size = New System.Drawing.Size(228, 17)
        Me.rdoPasswords_Random.TabIndex = 9
        Me.rdoPasswords_Random.TabStop = True
        Me.rdoPasswords_Random.Text = "Assign a random password to each person."
        Me.rdoPasswords_Random.UseVisualStyleBackColor = True
        '
        'grpOptions_UserName
        '
        Me.grpOptions_UserName.Controls.Add(Me.rdoUserNames_EmNumber)
        Me.grpOptions_UserName.Controls.Add(Me.rdoUserNames_FirstLast)
        Me.grpOptions_UserName.Controls.Add(Me.rdoUserNames_FLast)
        Me.grpOptions_UserName.Location = New System.Drawing.Point(15, 19)
        Me.grpOptions_UserName.Name = "grpOptions_UserName"
        Me.grpOptions_UserName.Size = New System.Drawing.Size(309, 108)
        Me.grpOptions_UserName.TabIndex = 0
        Me.grpOptions_UserName.TabStop = False
        Me.grpOptions_UserName.Text = "User Names"
        '
        'rdoUserNames_EmNumber
        '
        Me.rdoUserNames_EmNumber.AutoSize = True
        Me.rdoUserNames_EmNumber.Location = New System.Drawing.Point(17, 70)
        Me.rdoUserNames_EmNumber.Name = "rdoUserNames_EmNumber"
        Me.rdoUserNames_EmNumber.Size = New System.Drawing.Size(270, 17)
        Me.rdoUserNames_EmNumber.TabIndex = 11
        Me.rdoUserNames_EmNumber.TabStop = True
        Me.rdoUserNames_EmNumber.Text = "Use each person's employee number or federal EIN."
        Me.rdoUserNames_EmNumber.UseVisualStyleBackColor = True
        '
        'rdoUserNames_FirstLast
        '
        Me.rdoUserNames_FirstLast.AutoSize = True
        Me.rdoUserNames_FirstLast.Location = New System.Drawing.Point(17, 47)
        Me.rdoUserNames_FirstLast.Name = "rdoUserNames_FirstLast"
        Me.rdoUserNames_FirstLast.Size = New System.Drawing.Size(233, 17)
        Me.rdoUserNames_FirstLast.TabIndex = 10
        Me.rdoUserNames_FirstLast.TabStop = True
        Me.rdoUserNames_FirstLast.Text = "Use each person's first name and last name."
        Me.rdoUserNames_FirstLast.UseVisualStyleBackColor = True
        '
        'rdoUserNames_FLast
        '
        Me.rdoUserNames_FLast.AutoSize = True
        Me.rdoUserNames_FLast.Location = New System.Drawing.Point(17, 24)
        Me.rdoUserNames_FLast.Name = "rdoUserNames_FLast"
        Me.rdoUserNames_FLast.Size = New System.Drawing.Size(230, 17)
        Me.rdoUserNames_FLast.TabIndex = 9
        Me.rdoUserNames_FLast.TabStop = True
        Me.rdoUserNames_FLast.Text = "Use each person's first initial and last name."
        Me.rdoUserNames_FLast.UseVisualStyleBackColor = True
        '
        'tabEmployees
        '
        Me.tabEmployees.Controls.Add(Me.lstEmployees_TimeOnLine)
        Me.tabEmployees.Controls.Add(Me.lstEmployees_Payroll)
        Me.tabEmployees.Controls.Add(Me.lblEmployees_TimeOnLine)
        Me.tabEmployees.Controls.Add(Me.lblEmployees_Payroll)
        Me.tabEmployees.Controls.Add(Me.btnEmployees_Remove)
        Me.tabEmployees.Controls.Add(Me.btnEmployees_Update)
        Me.tabEmployees.Location = New System.Drawing.Point(4, 22)
        Me.tabEmployees.Name = "tabEmployees"
        Me.tabEmployees.Size = New System.Drawing.Size(697, 351)
        Me.tabEmployees.TabIndex = 2
        Me.tabEmployees.Text = "Employees"
        Me.tabEmployees.UseVisualStyleBackColor = True
        '
        'lstEmployees_TimeOnLine
        '
        Me.lstEmployees_TimeOnLine.FormattingEnabled = True
        Me.lstEmployees_TimeOnLine.Location = New System.Drawing.Point(422, 35)
        Me.lstEmployees_TimeOnLine.Name = "lstEmployees_TimeOnLine"
        Me.lstEmployees_TimeOnLine.Size = New System.Drawing.Size(229, 290)
        Me.lstEmployees_TimeOnLine.TabIndex = 2
        '
        'lstEmployees_Payroll
        '
        Me.lstEmployees_Payroll.FormattingEnabled = True
        Me.lstEmployees_Payroll.Location = New System.Drawing.Point(46, 35)
        Me.lstEmployees_Payroll.Name = "lstEmployees_Payroll"
        Me.lstEmployees_Payroll.Size = New System.Drawing.Size(229, 290)
        Me.lstEmployees_Payroll.TabIndex = 0
        '
        'lblEmployees_TimeOnLine
        '
        Me.lblEmployees_TimeOnLine.AutoSize = True
        Me.lblEmployees_TimeOnLine.Location = New System.Drawing.Point(419, 19)
        Me.lblEmployees_TimeOnLine.Name = "lblEmployees_TimeOnLine"
        Me.lblEmployees_TimeOnLine.Size = New System.Drawing.Size(168, 13)
        Me.lblEmployees_TimeOnLine.TabIndex = 5
        Me.lblEmployees_TimeOnLine.Text = "RenbeTix Time-On-Line Employees:"
        '
        'lblEmployees_Payroll
        '
        Me.lblEmployees_Payroll.AutoSize = True
        Me.lblEmployees_Payroll.Location = New System.Drawing.Point(43, 19)
        Me.lblEmployees_Payroll.Name = "lblEmployees_Payroll"
        Me.lblEmployees_Payroll.Size = New System.Drawing.Size(169, 13)
        Me.lblEmployees_Payroll.TabIndex = 4
        Me.lblEmployees_Payroll.Text = "Active RenbeTix Payroll Employees:"
        '
        'btnEmployees_Remove
        '
        Me.btnEmployees_Remove.Location = New System.Drawing.Point(301, 63)
        Me.btnEmployees_Remove.Name = "btnEmployees_Remove"
        Me.btnEmployees_Remove.Size = New System.Drawing.Size(96, 24)
        Me.btnEmployees_Remove.TabIndex = 3
        Me.btnEmployees_Remove.Text = "< Remove"
        Me.btnEmployees_Remove.UseVisualStyleBackColor = True
        '
        'btnEmployees_Update
        '
        Me.btnEmployees_Update.Location = New System.Drawing.Point(301, 33)
        Me.btnEmployees_Update.Name = "btnEmployees_Update"
        Me.btnEmployees_Update.Size = New System.Drawing.Size(96, 24)
        Me.btnEmployees_Update.TabIndex = 1
        Me.btnEmployees_Update.Text = "Add/Update >"
        Me.btnEmployees_Update.UseVisualStyleBackColor = True
        '
        'tabRecipients
        '
        Me.tabRecipients.Controls.Add(Me.lstRecipients_TimeOnLine)
        Me.tabRecipients.Controls.Add(Me.lstRecipients_Payroll)
        Me.tabRecipients.Controls.Add(Me.lblRecipients_TimeOnLine)
        Me.tabRecipients.Controls.Add(Me.lblRecipients_Payroll)
        Me.tabRecipients.Controls.Add(Me.btnRecipients_Remove)
        Me.tabRecipients.Controls.Add(Me.btnRecipients_Update)
        Me.tabRecipients.Location = New System.Drawing.Point(4, 22)
        Me.tabRecipients.Name = "tabRecipients"
        Me.tabRecipients.Size = New System.Drawing.Size(697, 351)
        Me.tabRecipients.TabIndex = 4
        Me.tabRecipients.Text = "Recipients"
        Me.tabRecipients.UseVisualStyleBackColor = True
        '
        'lstRecipients_TimeOnLine
        '
        Me.lstRecipients_TimeOnLine.FormattingEnabled = True
        Me.lstRecipients_TimeOnLine.Location = New System.Drawing.Point(418, 38)
        Me.lstRecipients_TimeOnLine.Name = "lstRecipients_TimeOnLine"
        Me.lstRecipients_TimeOnLine.Size = New System.Drawing.Size(229, 290)
        Me.lstRecipients_TimeOnLine.TabIndex = 8
        '
        'lstRecipients_Payroll
        '
        Me.lstRecipients_Payroll.FormattingEnabled = True
        Me.lstRecipients_Payroll.Location = New System.Drawing.Point(42, 38)
        Me.lstRecipients_Payroll.Name = "lstRecipients_Payroll"
        Me.lstRecipients_Payroll.Size = New System.Drawing.Size(229, 290)
        Me.lstRecipients_Payroll.TabIndex = 6
        '
        'lblRecipients_TimeOnLine
        '
        Me.lblRecipients_TimeOnLine.AutoSize = True
        Me.lblRecipients_TimeOnLine.Location = New System.Drawing.Point(415, 22)
        Me.lblRecipients_TimeOnLine.Name = "lblRecipients_TimeOnLine"
        Me.lblRecipients_TimeOnLine.Size = New System.Drawing.Size(167, 13)
        Me.lblRecipients_TimeOnLine.TabIndex = 11
        Me.lblRecipients_TimeOnLine.Text = "RenbeTix Time-On-Line Recipients:"
        '
        'lblRecipients_Payroll
        '
        Me.lblRecipients_Payroll.AutoSize = True
        Me.lblRecipients_Payroll.Location = New System.Drawing.Point(39, 22)
        Me.lblRecipients_Payroll.Name = "lblRecipients_Payroll"
        Me.lblRecipients_Payroll.Size = New System.Drawing.Size(216, 13)
        Me.lblRecipients_Payroll.TabIndex = 10
        Me.lblRecipients_Payroll.Text = "Active RenbeTix Form 1099-MISC Recipients:"
        '
        'btnRecipients_Remove
        '
        Me.btnRecipients_Remove.Location = New System.Drawing.Point(297, 66)
        Me.btnRecipients_Remove.Name = "btnRecipients_Remove"
        Me.btnRecipients_Remove.Size = New System.Drawing.Size(96, 24)
        Me.btnRecipients_Remove.TabIndex = 9
        Me.btnRecipients_Remove.Text = "< Remove"
        Me.btnRecipients_Remove.UseVisualStyleBackColor = True
        '
        'btnRecipients_Update
        '
        Me.btnRecipients_Update.Location = New System.Drawing.Point(297, 36)
        Me.btnRecipients_Update.Name = "btnRecipients_Update"
        Me.btnRecipients_Update.Size = New System.Drawing.Size(96, 24)
        Me.btnRecipients_Update.TabIndex = 7
        Me.btnRecipients_Update.Text = "Add/Update >"
        Me.btnRecipients_Update.UseVisualStyleBackColor = True
        '
        'tabAppearance
        '
        Me.tabAppearance.Controls.Add(Me.grpColors_Logos)
        Me.tabAppearance.Controls.Add(Me.grpColors)
        Me.tabAppearance.Controls.Add(Me.grpColors_Reset)
        Me.tabAppearance.Location = New System.Drawing.Point(4, 22)
        Me.tabAppearance.Name = "tabAppearance"
        Me.tabAppearance.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAppearance.Size = New System.Drawing.Size(697, 351)
        Me.tabAppearance.TabIndex = 1
        Me.tabAppearance.Text = "Appearance"
        Me.tabAppearance.UseVisualStyleBackColor = True
        '
        'grpColors_Logos
        '
        Me.grpColors_Logos.Controls.Add(Me.btnLogos_RightClear)
        Me.grpColors_Logos.Controls.Add(Me.btnLogos_LeftClear)
        Me.grpColors_Logos.Controls.Add(Me.pnlLogos_Right)
        Me.grpColors_Logos.Controls.Add(Me.pnlLogos_Left)
        Me.grpColors_Logos.Controls.Add(Me.lblLogos_Right)
        Me.grpColors_Logos.Controls.Add(Me.btnLogos_RightLoad)
        Me.grpColors_Logos.Controls.Add(Me.lblLogos_Left)
        Me.grpColors_Logos.Controls.Add(Me.btnLogos_LeftLoad)
        Me.grpColors_Logos.Location = New System.Drawing.Point(412, 21)
        Me.grpColors_Logos.Name = "grpColors_Logos"
        Me.grpColors_Logos.Size = New System.Drawing.Size(261, 297)
        Me.grpColors_Logos.TabIndex = 2
        Me.grpColors_Logos.TabStop = False
        Me.grpColors_Logos.Text = "Logos"
        '
        'btnLogos_RightClear
        '
        Me.btnLogos_RightClear.Location = New System.Drawing.Point(32, 264)
        Me.btnLogos_RightClear.Name = "btnLogos_RightClear"
        Me.btnLogos_RightClear.Size = New System.Drawing.Size(96, 24)
        Me.btnLogos_RightClear.TabIndex = 6
        Me.btnLogos_RightClear.Text = "Clear"
        Me.btnLogos_RightClear.UseVisualStyleBackColor = True
        '
        'btnLogos_LeftClear
        '
        Me.btnLogos_LeftClear.Location = New System.Drawing.Point(32, 122)
        Me.btnLogos_LeftClear.Name = "btnLogos_LeftClear"
        Me.btnLogos_LeftClear.Size = New System.Drawing.Size(96, 24)
        Me.btnLogos_LeftClear.TabIndex = 2
        Me.btnLogos_LeftClear.Text = "Clear"
        Me.btnLogos_LeftClear.UseVisualStyleBackColor = True
        '
        'pnlLogos_Right
        '
        Me.pnlLogos_Right.BackColor = System.Drawing.Color.Cyan
        Me.pnlLogos_Right.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlLogos_Right.Controls.Add(Me.picLogos_Right)
        Me.pnlLogos_Right.Location = New System.Drawing.Point(22, 178)
        Me.pnlLogos_Right.Name = "pnlLogos_Right"
        Me.pnlLogos_Right.Size = New System.Drawing.Size(218, 80)
        Me.pnlLogos_Right.TabIndex = 5
        '
        'picLogos_Right
        '
        Me.picLogos_Right.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picLogos_Right.Location = New System.Drawing.Point(58, 14)
        Me.picLogos_Right.Name = "picLogos_Right"
        Me.picLogos_Right.Size = New System.Drawing.Size(150, 50)
        Me.picLogos_Right.TabIndex = 77
        Me.picLogos_Right.TabStop = False
        '
        'pnlLogos_Left
        '
        Me.pnlLogos_Left.BackColor = System.Drawing.Color.Cyan
        Me.pnlLogos_Left.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlLogos_Left.Controls.Add(Me.picLogos_Left)
        Me.pnlLogos_Left.Location = New System.Drawing.Point(22, 36)
        Me.pnlLogos_Left.Name = "pnlLogos_Left"
        Me.pnlLogos_Left.Size = New System.Drawing.Size(218, 80)
        Me.pnlLogos_Left.TabIndex = 1
        '
        'picLogos_Left
        '
        Me.picLogos_Left.Location = New System.Drawing.Point(8, 14)
        Me.picLogos_Left.MaximumSize = New System.Drawing.Size(150, 50)
        Me.picLogos_Left.Name = "picLogos_Left"
        Me.picLogos_Left.Size = New System.Drawing.Size(150, 50)
        Me.picLogos_Left.TabIndex = 0
        Me.picLogos_Left.TabStop = False
        '
        'lblLogos_Right
        '
        Me.lblLogos_Right.AutoSize = True
        Me.lblLogos_Right.Location = New System.Drawing.Point(19, 162)
        Me.lblLogos_Right.Name = "lblLogos_Right"
        Me.lblLogos_Right.Size = New System.Drawing.Size(62, 13)
        Me.lblLogos_Right.TabIndex = 4
        Me.lblLogos_Right.Text = "Right Logo:"
        '
        'btnLogos_RightLoad
        '
        Me.btnLogos_RightLoad.Location = New System.Drawing.Point(134, 264)
        Me.btnLogos_RightLoad.Name = "btnLogos_RightLoad"
        Me.btnLogos_RightLoad.Size = New System.Drawing.Size(96, 24)
        Me.btnLogos_RightLoad.TabIndex = 7
        Me.btnLogos_RightLoad.Text = "Load..."
        Me.btnLogos_RightLoad.UseVisualStyleBackColor = True
        '
        'lblLogos_Left
        '
        Me.lblLogos_Left.AutoSize = True
        Me.lblLogos_Left.Location = New System.Drawing.Point(19, 20)
        Me.lblLogos_Left.Name = "lblLogos_Left"
        Me.lblLogos_Left.Size = New System.Drawing.Size(55, 13)
        Me.lblLogos_Left.TabIndex = 0
        Me.lblLogos_Left.Text = "Left Logo:"
        '
        'btnLogos_LeftLoad
        '
        Me.btnLogos_LeftLoad.Location = New System.Drawing.Point(134, 122)
        Me.btnLogos_LeftLoad.Name = "btnLogos_LeftLoad"
        Me.btnLogos_LeftLoad.Size = New System.Drawing.Size(96, 24)
        Me.btnLogos_LeftLoad.TabIndex = 3
        Me.btnLogos_LeftLoad.Text = "Load..."
        Me.btnLogos_LeftLoad.UseVisualStyleBackColor = True
        '
        'grpColors
        '
        Me.grpColors.Controls.Add(Me.dspColor_Body)
        Me.grpColors.Controls.Add(Me.lblColor_Body)
        Me.grpColors.Controls.Add(Me.btnColor_Body)
        Me.grpColors.Controls.Add(Me.lnkColors_SaveDefault)
        Me.grpColors.Controls.Add(Me.dspColor_BodyText)
        Me.grpColors.Controls.Add(Me.btnColor_BodyText)
        Me.grpColors.Controls.Add(Me.lblColor_BodyText)
        Me.grpColors.Controls.Add(Me.dspColor_BorderText)
        Me.grpColors.Controls.Add(Me.lblColor_Header)
        Me.grpColors.Controls.Add(Me.btnColor_BorderText)
        Me.grpColors.Controls.Add(Me.btnColor_Header)
        Me.grpColors.Controls.Add(Me.lblColor_BorderText)
        Me.grpColors.Controls.Add(Me.dspColor_Header)
        Me.grpColors.Controls.Add(Me.dspColor_Border)
        Me.grpColors.Controls.Add(Me.lblColor_HeaderText)
        Me.grpColors.Controls.Add(Me.btnColor_Border)
        Me.grpColors.Controls.Add(Me.btnColor_HeaderText)
        Me.grpColors.Controls.Add(Me.lblColor_Border)
        Me.grpColors.Controls.Add(Me.dspColor_HeaderText)
        Me.grpColors.Controls.Add(Me.dspColor_ControlText)
        Me.grpColors.Controls.Add(Me.lblColor_Control)
        Me.grpColors.Controls.Add(Me.btnColor_ControlText)
        Me.grpColors.Controls.Add(Me.btnColor_Control)
        Me.grpColors.Controls.Add(Me.lblColor_ControlText)
        Me.grpColors.Controls.Add(Me.dspColor_Control)
        Me.grpColors.Location = New System.Drawing.Point(28, 21)
        Me.grpColors.Name = "grpColors"
        Me.grpColors.Size = New System.Drawing.Size(362, 211)
        Me.grpColors.TabIndex = 0
        Me.grpColors.TabStop = False
        Me.grpColors.Text = "Color Scheme"
        '
        'dspColor_Body
        '
        Me.dspColor_Body.BackColor = System.Drawing.Color.Turquoise
        Me.dspColor_Body.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dspColor_Body.Location = New System.Drawing.Point(91, 95)
        Me.dspColor_Body.Name = "dspColor_Body"
        Me.dspColor_Body.Size = New System.Drawing.Size(45, 21)
        Me.dspColor_Body.TabIndex = 1
        Me.dspColor_Body.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblColor_Body
        '
        Me.lblColor_Body.AutoSize = True
        Me.lblColor_Body.Location = New System.Drawing.Point(17, 99)
        Me.lblColor_Body.Name = "lblColor_Body"
        Me.lblColor_Body.Size = New System.Drawing.Size(34, 13)
        Me.lblColor_Body.TabIndex = 0
        Me.lblColor_Body.Text = "Body:"
        '
        'btnColor_Body
        '
        Me.btnColor_Body.Location = New System.Drawing.Point(142, 93)
        Me.btnColor_Body.Name = "btnColor_Body"
        Me.btnColor_Body.Size = New System.Drawing.Size(24, 24)
        Me.btnColor_Body.TabIndex = 2
        Me.btnColor_Body.Text = "..."
        Me.btnColor_Body.UseVisualStyleBackColor = True
        '
        'lnkColors_SaveDefault
        '
        Me.lnkColors_SaveDefault.AutoSize = True
        Me.lnkColors_SaveDefault.Location = New System.Drawing.Point(17, 182)
        Me.lnkColors_SaveDefault.Name = "lnkColors_SaveDefault"
        Me.lnkColors_SaveDefault.Size = New System.Drawing.Size(170, 13)
        Me.lnkColors_SaveDefault.TabIndex = 24
        Me.lnkColors_SaveDefault.TabStop = True
        Me.lnkColors_SaveDefault.Text = "Save as the Default Color Scheme"
        '
        'dspColor_BodyText
        '
        Me.dspColor_BodyText.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.dspColor_BodyText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dspColor_BodyText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dspColor_BodyText.Location = New System.Drawing.Point(91, 125)
        Me.dspColor_BodyText.Name = "dspColor_BodyText"
        Me.dspColor_BodyText.Size = New System.Drawing.Size(45, 21)
        Me.dspColor_BodyText.TabIndex = 4
        Me.dspColor_BodyText.Text = "Text"
        Me.dspColor_BodyText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnColor_BodyText
        '
        Me.btnColor_BodyText.Location = New System.Drawing.Point(143, 123)
        Me.btnColor_BodyText.Name = "btnColor_BodyText"
        Me.btnColor_BodyText.Size = New System.Drawing.Size(24, 24)
        Me.btnColor_BodyText.TabIndex = 5
        Me.btnColor_BodyText.Text = "..."
        Me.btnColor_BodyText.UseVisualStyleBackColor = True
        '
        'lblColor_BodyText
        '
        Me.lblColor_BodyText.AutoSize = True
        Me.lblColor_BodyText.Location = New System.Drawing.Point(17, 129)
        Me.lblColor_BodyText.Name = "lblColor_BodyText"
        Me.lblColor_BodyText.Size = New System.Drawing.Size(58, 13)
        Me.lblColor_BodyText.TabIndex = 3
        Me.lblColor_BodyText.Text = "Body Text:"
        '
        'dspColor_BorderText
        '
        Me.dspColor_BorderText.BackColor = System.Drawing.Color.Turquoise
        Me.dspColor_BorderText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dspColor_BorderText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dspColor_BorderText.Location = New System.Drawing.Point(262, 66)
        Me.dspColor_BorderText.Name = "dspColor_BorderText"
        Me.dspColor_BorderText.Size = New System.Drawing.Size(45, 21)
        Me.dspColor_BorderText.TabIndex = 16
        Me.dspColor_BorderText.Text = "Text"
        Me.dspColor_BorderText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblColor_Header
        '
        Me.lblColor_Header.AutoSize = True
        Me.lblColor_Header.Location = New System.Drawing.Point(17, 40)
        Me.lblColor_Header.Name = "lblColor_Header"
        Me.lblColor_Header.Size = New System.Drawing.Size(45, 13)
        Me.lblColor_Header.TabIndex = 6
        Me.lblColor_Header.Text = "Header:"
        '
        'btnColor_BorderText
        '
        Me.btnColor_BorderText.Location = New System.Drawing.Point(313, 64)
        Me.btnColor_BorderText.Name = "btnColor_BorderText"
        Me.btnColor_BorderText.Size = New System.Drawing.Size(24, 24)
        Me.btnColor_BorderText.TabIndex = 17
        Me.btnColor_BorderText.Text = "..."
        Me.btnColor_BorderText.UseVisualStyleBackColor = True
        '
        'btnColor_Header
        '
        Me.btnColor_Header.Location = New System.Drawing.Point(142, 34)
        Me.btnColor_Header.Name = "btnColor_Header"
        Me.btnColor_Header.Size = New System.Drawing.Size(24, 24)
        Me.btnColor_Header.TabIndex = 8
        Me.btnColor_Header.Text = "..."
        Me.btnColor_Header.UseVisualStyleBackColor = True
        '
        'lblColor_BorderText
        '
        Me.lblColor_BorderText.AutoSize = True
        Me.lblColor_BorderText.Location = New System.Drawing.Point(188, 70)
        Me.lblColor_BorderText.Name = "lblColor_BorderText"
        Me.lblColor_BorderText.Size = New System.Drawing.Size(65, 13)
        Me.lblColor_BorderText.TabIndex = 15
        Me.lblColor_BorderText.Text = "Border Text:"
        '
        'dspColor_Header
        '
        Me.dspColor_Header.BackColor = System.Drawing.Color.Turquoise
        Me.dspColor_Header.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dspColor_Header.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dspColor_Header.Location = New System.Drawing.Point(91, 36)
        Me.dspColor_Header.Name = "dspColor_Header"
        Me.dspColor_Header.Size = New System.Drawing.Size(45, 21)
        Me.dspColor_Header.TabIndex = 7
        Me.dspColor_Header.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dspColor_Border
        '
        Me.dspColor_Border.BackColor = System.Drawing.Color.Turquoise
        Me.dspColor_Border.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dspColor_Border.Location = New System.Drawing.Point(262, 36)
        Me.dspColor_Border.Name = "dspColor_Border"
        Me.dspColor_Border.Size = New System.Drawing.Size(45, 21)
        Me.dspColor_Border.TabIndex = 13
        Me.dspColor_Border.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblColor_HeaderText
        '
        Me.lblColor_HeaderText.AutoSize = True
        Me.lblColor_HeaderText.Location = New System.Drawing.Point(17, 70)
        Me.lblColor_HeaderText.Name = "lblColor_HeaderText"
        Me.lblColor_HeaderText.Size = New System.Drawing.Size(69, 13)
        Me.lblColor_HeaderText.TabIndex = 9
        Me.lblColor_HeaderText.Text = "Header Text:"
        '
        'btnColor_Border
        '
        Me.btnColor_Border.Location = New System.Drawing.Point(313, 34)
        Me.btnColor_Border.Name = "btnColor_Border"
        Me.btnColor_Border.Size = New System.Drawing.Size(24, 24)
        Me.btnColor_Border.TabIndex = 14
        Me.btnColor_Border.Text = "..."
        Me.btnColor_Border.UseVisualStyleBackColor = True
        '
        'btnColor_HeaderText
        '
        Me.btnColor_HeaderText.Location = New System.Drawing.Point(142, 64)
        Me.btnColor_HeaderText.Name = "btnColor_HeaderText"
        Me.btnColor_HeaderText.Size = New System.Drawing.Size(24, 24)
        Me.btnColor_HeaderText.TabIndex = 11
        Me.btnColor_HeaderText.Text = "..."
        Me.btnColor_HeaderText.UseVisualStyleBackColor = True
        '
        'lblColor_Border
        '
        Me.lblColor_Border.AutoSize = True
        Me.lblColor_Border.Location = New System.Drawing.Point(188, 40)
        Me.lblColor_Border.Name = "lblColor_Border"
        Me.lblColor_Border.Size = New System.Drawing.Size(41, 13)
        Me.lblColor_Border.TabIndex = 12
        Me.lblColor_Border.Text = "Border:"
        '
        'dspColor_HeaderText
        '
        Me.dspColor_HeaderText.BackColor = System.Drawing.Color.Turquoise
        Me.dspColor_HeaderText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dspColor_HeaderText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dspColor_HeaderText.Location = New System.Drawing.Point(91, 66)
        Me.dspColor_HeaderText.Name = "dspColor_HeaderText"
        Me.dspColor_HeaderText.Size = New System.Drawing.Size(45, 21)
        Me.dspColor_HeaderText.TabIndex = 10
        Me.dspColor_HeaderText.Text = "Text"
        Me.dspColor_HeaderText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dspColor_ControlText
        '
        Me.dspColor_ControlText.BackColor = System.Drawing.Color.Turquoise
        Me.dspColor_ControlText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dspColor_ControlText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dspColor_ControlText.Location = New System.Drawing.Point(262, 125)
        Me.dspColor_ControlText.Name = "dspColor_ControlText"
        Me.dspColor_ControlText.Size = New System.Drawing.Size(45, 21)
        Me.dspColor_ControlText.TabIndex = 22
        Me.dspColor_ControlText.Text = "Text"
        Me.dspColor_ControlText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblColor_Control
        '
        Me.lblColor_Control.AutoSize = True
        Me.lblColor_Control.Location = New System.Drawing.Point(188, 99)
        Me.lblColor_Control.Name = "lblColor_Control"
        Me.lblColor_Control.Size = New System.Drawing.Size(43, 13)
        Me.lblColor_Control.TabIndex = 18
        Me.lblColor_Control.Text = "Control:"
        '
        'btnColor_ControlText
        '
        Me.btnColor_ControlText.Location = New System.Drawing.Point(313, 123)
        Me.btnColor_ControlText.Name = "btnColor_ControlText"
        Me.btnColor_ControlText.Size = New System.Drawing.Size(24, 24)
        Me.btnColor_ControlText.TabIndex = 23
        Me.btnColor_ControlText.Text = "..."
        Me.btnColor_ControlText.UseVisualStyleBackColor = True
        '
        'btnColor_Control
        '
        Me.btnColor_Control.Location = New System.Drawing.Point(313, 93)
        Me.btnColor_Control.Name = "btnColor_Control"
        Me.btnColor_Control.Size = New System.Drawing.Size(24, 24)
        Me.btnColor_Control.TabIndex = 20
        Me.btnColor_Control.Text = "..."
        Me.btnColor_Control.UseVisualStyleBackColor = True
        '
        'lblColor_ControlText
        '
        Me.lblColor_ControlText.AutoSize = True
        Me.lblColor_ControlText.Location = New System.Drawing.Point(188, 129)
        Me.lblColor_ControlText.Name = "lblColor_ControlText"
        Me.lblColor_ControlText.Size = New System.Drawing.Size(67, 13)
        Me.lblColor_ControlText.TabIndex = 21
        Me.lblColor_ControlText.Text = "Control Text:"
        '
        'dspColor_Control
        '
        Me.dspColor_Control.BackColor = System.Drawing.Color.Turquoise
        Me.dspColor_Control.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dspColor_Control.Location = New System.Drawing.Point(262, 95)
        Me.dspColor_Control.Name = "dspColor_Control"
        Me.dspColor_Control.Size = New System.Drawing.Size(45, 21)
        Me.dspColor_Control.TabIndex = 19
        Me.dspColor_Control.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpColors_Reset
        '
        Me.grpColors_Reset.Controls.Add(Me.cboColors)
        Me.grpColors_Reset.Location = New System.Drawing.Point(28, 243)
        Me.grpColors_Reset.Name = "grpColors_Reset"
        Me.grpColors_Reset.Size = New System.Drawing.Size(362, 75)
        Me.grpColors_Reset.TabIndex = 1
        Me.grpColors_Reset.TabStop = False
        Me.grpColors_Reset.Text = "Choose a Defined Color Scheme"
        '
        'cboColors
        '
        Me.cboColors.FormattingEnabled = True
        Me.cboColors.Items.AddRange(New Object() {"<Select>", "RenbeTix Blue", "Desert Brown", "Forest Green", "Fire Engine Red", "Monochrome"})
        Me.cboColors.Location = New System.Drawing.Point(71, 36)
        Me.cboColors.Name = "cboColors"
        Me.cboColors.Size = New System.Drawing.Size(219, 21)
        Me.cboColors.TabIndex = 0
        '
        'tabReports
        '
        Me.tabReports.Controls.Add(Me.rptLogOnSummary)
        Me.tabReports.Location = New System.Drawing.Point(4, 22)
        Me.tabReports.Name = "tabReports"
        Me.tabReports.Size = New System.Drawing.Size(697, 351)
        Me.tabReports.TabIndex = 3
        Me.tabReports.Text = "Reports"
        Me.tabReports.UseVisualStyleBackColor = True
        '
        'rptLogOnSummary
        '
        Me.rptLogOnSummary.ButtonText = "Log-On Summary"
        Me.rptLogOnSummary.CanLayout = True
        Me.rptLogOnSummary.CanSetup = False
        Me.rptLogOnSummary.CaptionText = "List each employee's user name and password."
        Me.rptLogOnSummary.Location = New System.Drawing.Point(13, 13)
        Me.rptLogOnSummary.Name = "rptLogOnSummary"
        Me.rptLogOnSummary.Size = New System.Drawing.Size(338, 56)
        Me.rptLogOnSummary.TabIndex = 0
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(636, 13)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(636, 43)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnHelp
        '
        Me.btnHelp.Location = New System.Drawing.Point(636, 73)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 7
        Me.btnHelp.Text = "Help"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'frmVALSANEX_Manager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(754, 478)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.MainTabs)
        Me.Controls.Add(Me.txtIdCompany)
        Me.Controls.Add(Me.CompanyIdLabel)
        Me.Controls.Add(Me.txtCoName)
        Me.Controls.Add(Me.lblCoName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmVALSANEX_Manager"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Time-on-Line Manager"
        Me.MainTabs.ResumeLayout(False)
        Me.tabOptions.ResumeLayout(False)
        Me.grpOptions_NewPersonnel.ResumeLayout(False)
        Me.grpOptions_Password.ResumeLayout(False)
        Me.grpOptions_Password.PerformLayout()
        Me.grpOptions_UserName.ResumeLayout(False)
        Me.grpOptions_UserName.PerformLayout()
        Me.tabEmployees.ResumeLayout(False)
        Me.tabEmployees.PerformLayout()
        Me.tabRecipients.ResumeLayout(False)
        Me.tabRecipients.PerformLayout()
        Me.tabAppearance.ResumeLayout(False)
        Me.grpColors_Logos.ResumeLayout(False)
        Me.grpColors_Logos.PerformLayout()
        Me.pnlLogos_Right.ResumeLayout(False)
        CType(Me.picLogos_Right, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLogos_Left.ResumeLayout(False)
        CType(Me.picLogos_Left, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpColors.ResumeLayout(False)
        Me.grpColors.PerformLayout()
        Me.grpColors_Reset.ResumeLayout(False)
        Me.tabReports.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCoName As System.Windows.Forms.Label
    Friend WithEvents txtCoName As System.Windows.Forms.TextBox
    Friend WithEvents txtIdCompany As System.Windows.Forms.TextBox
    Friend WithEvents CompanyIdLabel As System.Windows.Forms.Label
    Friend WithEvents MainTabs As System.Windows.Forms.TabControl
    Friend WithEvents tabAppearance As System.Windows.Forms.TabPage
    Friend WithEvents lnkColors_SaveDefault As System.Windows.Forms.LinkLabel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents tabEmployees As System.Windows.Forms.TabPage
    Friend WithEvents btnEmployees_Update As System.Windows.Forms.Button
    Friend WithEvents lstEmployees_Payroll As System.Windows.Forms.ListBox
    Friend WithEvents dspColor_BodyText As System.Windows.Forms.Label
    Friend WithEvents btnColor_BodyText As System.Windows.Forms.Button
    Friend WithEvents lblColor_BodyText As System.Windows.Forms.Label
    Friend WithEvents dspColor_BorderText As System.Windows.Forms.Label
    Friend WithEvents btnColor_BorderText As System.Windows.Forms.Button
    Friend WithEvents lblColor_BorderText As System.Windows.Forms.Label
    Friend WithEvents dspColor_Border As System.Windows.Forms.Label
    Friend WithEvents btnColor_Border As System.Windows.Forms.Button
    Friend WithEvents lblColor_Border As System.Windows.Forms.Label
    Friend WithEvents dspColor_ControlText As System.Windows.Forms.Label
    Friend WithEvents btnColor_ControlText As System.Windows.Forms.Button
    Friend WithEvents lblColor_ControlText As System.Windows.Forms.Label
    Friend WithEvents dspColor_Control As System.Windows.Forms.Label
    Friend WithEvents btnColor_Control As System.Windows.Forms.Button
    Friend WithEvents lblColor_Control As System.Windows.Forms.Label
    Friend WithEvents dspColor_HeaderText As System.Windows.Forms.Label
    Friend WithEvents btnColor_HeaderText As System.Windows.Forms.Button
    Friend WithEvents lblColor_HeaderText As System.Windows.Forms.Label
    Friend WithEvents dspColor_Header As System.Windows.Forms.Label
    Friend WithEvents btnColor_Header As System.Windows.Forms.Button
    Friend WithEvents lblColor_Header As System.Windows.Forms.Label
    Friend WithEvents dspColor_Body As System.Windows.Forms.Label
    Friend WithEvents btnColor_Body As System.Windows.Forms.Button
    Friend WithEvents lblColor_Body As System.Windows.Forms.Label
    Friend WithEvents tabReports As System.Windows.Forms.TabPage
    Friend WithEvents rptLogOnSummary As RenbeTix.Controls.ReportButton
    Friend WithEvents grpColors_Reset As System.Windows.Forms.GroupBox
    Friend WithEvents cboColors As System.Windows.Forms.ComboBox
    Friend WithEvents grpColors As System.Windows.Forms.GroupBox
    Friend WithEvents grpColors_Logos As System.Windows.Forms.GroupBox
    Friend WithEvents picLogos_Left As System.Windows.Forms.PictureBox
    Friend WithEvents btnLogos_RightLoad As System.Windows.Forms.Button
    Friend WithEvents picLogos_Right As System.Windows.Forms.PictureBox
    Friend WithEvents lblLogos_Left As System.Windows.Forms.Label
    Friend WithEvents btnLogos_LeftLoad As System.Windows.Forms.Button
    Friend WithEvents lblLogos_Right As System.Windows.Forms.Label
    Friend WithEvents pnlLogos_Left As System.Windows.Forms.Panel
    Friend WithEvents pnlLogos_Right As System.Windows.Forms.Panel
    Friend WithEvents btnLogos_LeftClear As System.Windows.Forms.Button
    Friend WithEvents btnLogos_RightClear As System.Windows.Forms.Button
    Friend WithEvents btnEmployees_Remove As System.Windows.Forms.Button
    Friend WithEvents lstEmployees_TimeOnLine As System.Windows.Forms.ListBox
    Friend WithEvents tabRecipients As System.Windows.Forms.TabPage
    Friend WithEvents lblEmployees_TimeOnLine As System.Windows.Forms.Label
    Friend WithEvents lblEmployees_Payroll As System.Windows.Forms.Label
    Friend WithEvents lstRecipients_TimeOnLine As System.Windows.Forms.ListBox
    Friend WithEvents lstRecipients_Payroll As System.Windows.Forms.ListBox
    Friend WithEvents lblRecipients_TimeOnLine As System.Windows.Forms.Label
    Friend WithEvents lblRecipients_Payroll As System.Windows.Forms.Label
    Friend WithEvents btnRecipients_Remove As System.Windows.Forms.Button
    Friend WithEvents btnRecipients_Update As System.Windows.Forms.Button
    Friend WithEvents tabOptions As System.Windows.Forms.TabPage
    Friend WithEvents grpOptions_UserName As System.Windows.Forms.GroupBox
    Friend WithEvents grpOptions_NewPersonnel As System.Windows.Forms.GroupBox
    Friend WithEvents rdoUserNames_EmNumber As System.Windows.Forms.RadioButton
    Friend WithEvents rdoUserNames_FirstLast As System.Windows.Forms.RadioButton
    Friend WithEvents rdoUserNames_FLast As System.Windows.Forms.RadioButton
    Friend WithEvents grpOptions_Password As System.Windows.Forms.GroupBox
    Friend WithEvents chkPasswords_RequireChange As System.Windows.Forms.CheckBox
    Friend WithEvents txtPasswords_Fixed As System.Windows.Forms.TextBox
    Friend WithEvents lblPassword_Fixed As System.Windows.Forms.Label
    Friend WithEvents rdoPasswords_Fixed As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPasswords_Random As System.Windows.Forms.RadioButton

End Class
End Namespace
