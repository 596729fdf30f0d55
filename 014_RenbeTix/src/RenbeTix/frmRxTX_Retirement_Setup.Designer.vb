Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRxTX_Retirement_Setup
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
        Dim clsRpItem26 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem27 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem28 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem29 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem30 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem31 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem19 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem20 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem21 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem22 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem23 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem24 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem25 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem32 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Dim clsRpItem33 As RenbeTix.Support.clsRpItem = New RenbeTix.Support.clsRpItem
        Me.btnClear = New System.Windows.Forms.Button
        Me.grpCo = New System.Windows.Forms.GroupBox
        Me.chkCoPhone = New System.Windows.Forms.CheckBox
        Me.chkCoAdministrator = New System.Windows.Forms.CheckBox
        Me.chkCoAccount = New System.Windows.Forms.CheckBox
        Me.chkCo = New System.Windows.Forms.CheckBox
        Me.chkCoName = New System.Windows.Forms.CheckBox
        Me.grpInclude = New System.Windows.Forms.GroupBox
        Me.lblIncludeDeductionAndPaid = New System.Windows.Forms.Label
        Me.lblIncludePaid = New System.Windows.Forms.Label
        Me.lblIncludeDeduction = New System.Windows.Forms.Label
        Me.rdoIncludeActive = New System.Windows.Forms.RadioButton
        Me.rdoIncludeDeductionAndPaid = New System.Windows.Forms.RadioButton
        Me.rdoIncludeAll = New System.Windows.Forms.RadioButton
        Me.rdoIncludePaid = New System.Windows.Forms.RadioButton
        Me.rdoIncludeDeduction = New System.Windows.Forms.RadioButton
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.grpBase = New System.Windows.Forms.GroupBox
        Me.txtRpButton = New System.Windows.Forms.TextBox
        Me.lblRpButton = New System.Windows.Forms.Label
        Me.txtRpTitle = New System.Windows.Forms.TextBox
        Me.lblRpTitle = New System.Windows.Forms.Label
        Me.cboRpMatch = New System.Windows.Forms.ComboBox
        Me.lblRpMatch = New System.Windows.Forms.Label
        Me.cboRpBase = New System.Windows.Forms.ComboBox
        Me.lblRpBase = New System.Windows.Forms.Label
        Me.grpData = New System.Windows.Forms.GroupBox
        Me.lblCnt = New System.Windows.Forms.Label
        Me.lblMan = New System.Windows.Forms.Label
        Me.drp24 = New RenbeTix.Controls.DropBox
        Me.drp21 = New RenbeTix.Controls.DropBox
        Me.drp20 = New RenbeTix.Controls.DropBox
        Me.drp23 = New RenbeTix.Controls.DropBox
        Me.drp22 = New RenbeTix.Controls.DropBox
        Me.drp14 = New RenbeTix.Controls.DropBox
        Me.drp04 = New RenbeTix.Controls.DropBox
        Me.nudColumns = New System.Windows.Forms.NumericUpDown
        Me.nudLines = New System.Windows.Forms.NumericUpDown
        Me.lblColumns = New System.Windows.Forms.Label
        Me.lblLines = New System.Windows.Forms.Label
        Me.lstMan = New System.Windows.Forms.ListBox
        Me.drp11 = New RenbeTix.Controls.DropBox
        Me.drp10 = New RenbeTix.Controls.DropBox
        Me.drp01 = New RenbeTix.Controls.DropBox
        Me.drp00 = New RenbeTix.Controls.DropBox
        Me.lstCnt = New System.Windows.Forms.ListBox
        Me.drp13 = New RenbeTix.Controls.DropBox
        Me.drp02 = New RenbeTix.Controls.DropBox
        Me.drp12 = New RenbeTix.Controls.DropBox
        Me.drp03 = New RenbeTix.Controls.DropBox
        Me.grpEm = New System.Windows.Forms.GroupBox
        Me.lblEmName = New System.Windows.Forms.Label
        Me.cboEmFormat = New System.Windows.Forms.ComboBox
        Me.chkEmAddress = New System.Windows.Forms.CheckBox
        Me.grpCo.SuspendLayout()
        Me.grpInclude.SuspendLayout()
        Me.grpBase.SuspendLayout()
        Me.grpData.SuspendLayout()
        CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLines, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpEm.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClear
        '
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClear.Location = New System.Drawing.Point(449, 500)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(96, 24)
        Me.btnClear.TabIndex = 15
        Me.btnClear.Text = "Clear"
        '
        'grpCo
        '
        Me.grpCo.Controls.Add(Me.chkCoPhone)
        Me.grpCo.Controls.Add(Me.chkCoAdministrator)
        Me.grpCo.Controls.Add(Me.chkCoAccount)
        Me.grpCo.Controls.Add(Me.chkCo)
        Me.grpCo.Controls.Add(Me.chkCoName)
        Me.grpCo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpCo.Location = New System.Drawing.Point(17, 392)
        Me.grpCo.Name = "grpCo"
        Me.grpCo.Size = New System.Drawing.Size(268, 132)
        Me.grpCo.TabIndex = 12
        Me.grpCo.TabStop = False
        Me.grpCo.Text = "Company Heading Section"
        '
        'chkCoPhone
        '
        Me.chkCoPhone.Enabled = False
        Me.chkCoPhone.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCoPhone.Location = New System.Drawing.Point(24, 100)
        Me.chkCoPhone.Name = "chkCoPhone"
        Me.chkCoPhone.Size = New System.Drawing.Size(228, 16)
        Me.chkCoPhone.TabIndex = 4
        Me.chkCoPhone.Text = "Include the administrator's telephone."
        '
        'chkCoAdministrator
        '
        Me.chkCoAdministrator.Enabled = False
        Me.chkCoAdministrator.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCoAdministrator.Location = New System.Drawing.Point(24, 80)
        Me.chkCoAdministrator.Name = "chkCoAdministrator"
        Me.chkCoAdministrator.Size = New System.Drawing.Size(228, 16)
        Me.chkCoAdministrator.TabIndex = 3
        Me.chkCoAdministrator.Text = "Include the administrator's name."
        '
        'chkCoAccount
        '
        Me.chkCoAccount.Enabled = False
        Me.chkCoAccount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCoAccount.Location = New System.Drawing.Point(24, 60)
        Me.chkCoAccount.Name = "chkCoAccount"
        Me.chkCoAccount.Size = New System.Drawing.Size(228, 16)
        Me.chkCoAccount.TabIndex = 2
        Me.chkCoAccount.Text = "Include the plan's account number."
        '
        'chkCo
        '
        Me.chkCo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCo.Location = New System.Drawing.Point(16, 20)
        Me.chkCo.Name = "chkCo"
        Me.chkCo.Size = New System.Drawing.Size(236, 16)
        Me.chkCo.TabIndex = 0
        Me.chkCo.Text = "Include a company heading section."
        '
        'chkCoName
        '
        Me.chkCoName.Enabled = False
        Me.chkCoName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCoName.Location = New System.Drawing.Point(24, 40)
        Me.chkCoName.Name = "chkCoName"
        Me.chkCoName.Size = New System.Drawing.Size(228, 16)
        Me.chkCoName.TabIndex = 1
        Me.chkCoName.Text = "Include the company plan name."
        '
        'grpInclude
        '
        Me.grpInclude.Controls.Add(Me.lblIncludeDeductionAndPaid)
        Me.grpInclude.Controls.Add(Me.lblIncludePaid)
        Me.grpInclude.Controls.Add(Me.lblIncludeDeduction)
        Me.grpInclude.Controls.Add(Me.rdoIncludeActive)
        Me.grpInclude.Controls.Add(Me.rdoIncludeDeductionAndPaid)
        Me.grpInclude.Controls.Add(Me.rdoIncludeAll)
        Me.grpInclude.Controls.Add(Me.rdoIncludePaid)
        Me.grpInclude.Controls.Add(Me.rdoIncludeDeduction)
        Me.grpInclude.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpInclude.Location = New System.Drawing.Point(17, 204)
        Me.grpInclude.Name = "grpInclude"
        Me.grpInclude.Size = New System.Drawing.Size(268, 180)
        Me.grpInclude.TabIndex = 11
        Me.grpInclude.TabStop = False
        Me.grpInclude.Text = "Employees in Report"
        '
        'lblIncludeDeductionAndPaid
        '
        Me.lblIncludeDeductionAndPaid.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblIncludeDeductionAndPaid.Location = New System.Drawing.Point(36, 148)
        Me.lblIncludeDeductionAndPaid.Name = "lblIncludeDeductionAndPaid"
        Me.lblIncludeDeductionAndPaid.Size = New System.Drawing.Size(224, 16)
        Me.lblIncludeDeductionAndPaid.TabIndex = 7
        Me.lblIncludeDeductionAndPaid.Text = "their setup and who were paid in the period."
        '
        'lblIncludePaid
        '
        Me.lblIncludePaid.Location = New System.Drawing.Point(32, 112)
        Me.lblIncludePaid.Name = "lblIncludePaid"
        Me.lblIncludePaid.Size = New System.Drawing.Size(228, 16)
        Me.lblIncludePaid.TabIndex = 5
        Me.lblIncludePaid.Text = "selected period."
        '
        'lblIncludeDeduction
        '
        Me.lblIncludeDeduction.Location = New System.Drawing.Point(32, 74)
        Me.lblIncludeDeduction.Name = "lblIncludeDeduction"
        Me.lblIncludeDeduction.Size = New System.Drawing.Size(228, 16)
        Me.lblIncludeDeduction.TabIndex = 3
        Me.lblIncludeDeduction.Text = "in their setup."
        '
        'rdoIncludeActive
        '
        Me.rdoIncludeActive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoIncludeActive.Location = New System.Drawing.Point(16, 40)
        Me.rdoIncludeActive.Name = "rdoIncludeActive"
        Me.rdoIncludeActive.Size = New System.Drawing.Size(244, 16)
        Me.rdoIncludeActive.TabIndex = 1
        Me.rdoIncludeActive.Text = "Include all active employees."
        '
        'rdoIncludeDeductionAndPaid
        '
        Me.rdoIncludeDeductionAndPaid.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoIncludeDeductionAndPaid.Location = New System.Drawing.Point(16, 132)
        Me.rdoIncludeDeductionAndPaid.Name = "rdoIncludeDeductionAndPaid"
        Me.rdoIncludeDeductionAndPaid.Size = New System.Drawing.Size(244, 16)
        Me.rdoIncludeDeductionAndPaid.TabIndex = 6
        Me.rdoIncludeDeductionAndPaid.Text = "Include employees with the base deduction in"
        '
        'rdoIncludeAll
        '
        Me.rdoIncludeAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoIncludeAll.Location = New System.Drawing.Point(16, 20)
        Me.rdoIncludeAll.Name = "rdoIncludeAll"
        Me.rdoIncludeAll.Size = New System.Drawing.Size(244, 16)
        Me.rdoIncludeAll.TabIndex = 0
        Me.rdoIncludeAll.Text = "Include all employees."
        '
        'rdoIncludePaid
        '
        Me.rdoIncludePaid.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoIncludePaid.Location = New System.Drawing.Point(16, 96)
        Me.rdoIncludePaid.Name = "rdoIncludePaid"
        Me.rdoIncludePaid.Size = New System.Drawing.Size(244, 16)
        Me.rdoIncludePaid.TabIndex = 4
        Me.rdoIncludePaid.Text = "Include employees who were paid in the"
        '
        'rdoIncludeDeduction
        '
        Me.rdoIncludeDeduction.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoIncludeDeduction.Location = New System.Drawing.Point(16, 60)
        Me.rdoIncludeDeduction.Name = "rdoIncludeDeduction"
        Me.rdoIncludeDeduction.Size = New System.Drawing.Size(244, 16)
        Me.rdoIncludeDeduction.TabIndex = 2
        Me.rdoIncludeDeduction.Text = "Include employees with the base deduction"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(657, 500)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 17
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(553, 500)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 16
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(345, 500)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 14
        Me.btnOK.Text = "OK"
        '
        'grpBase
        '
        Me.grpBase.Controls.Add(Me.txtRpButton)
        Me.grpBase.Controls.Add(Me.lblRpButton)
        Me.grpBase.Controls.Add(Me.txtRpTitle)
        Me.grpBase.Controls.Add(Me.lblRpTitle)
        Me.grpBase.Controls.Add(Me.cboRpMatch)
        Me.grpBase.Controls.Add(Me.lblRpMatch)
        Me.grpBase.Controls.Add(Me.cboRpBase)
        Me.grpBase.Controls.Add(Me.lblRpBase)
        Me.grpBase.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpBase.Location = New System.Drawing.Point(17, 12)
        Me.grpBase.Name = "grpBase"
        Me.grpBase.Size = New System.Drawing.Size(736, 88)
        Me.grpBase.TabIndex = 9
        Me.grpBase.TabStop = False
        Me.grpBase.Text = "Report"
        '
        'txtRpButton
        '
        Me.txtRpButton.Location = New System.Drawing.Point(100, 52)
        Me.txtRpButton.MaxLength = 256
        Me.txtRpButton.Name = "txtRpButton"
        Me.txtRpButton.Size = New System.Drawing.Size(108, 20)
        Me.txtRpButton.TabIndex = 3
        Me.txtRpButton.Visible = False
        '
        'lblRpButton
        '
        Me.lblRpButton.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRpButton.Location = New System.Drawing.Point(16, 56)
        Me.lblRpButton.Name = "lblRpButton"
        Me.lblRpButton.Size = New System.Drawing.Size(80, 16)
        Me.lblRpButton.TabIndex = 2
        Me.lblRpButton.Text = "Button Caption:"
        Me.lblRpButton.Visible = False
        '
        'txtRpTitle
        '
        Me.txtRpTitle.Location = New System.Drawing.Point(100, 24)
        Me.txtRpTitle.MaxLength = 100
        Me.txtRpTitle.Name = "txtRpTitle"
        Me.txtRpTitle.Size = New System.Drawing.Size(208, 20)
        Me.txtRpTitle.TabIndex = 1
        '
        'lblRpTitle
        '
        Me.lblRpTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRpTitle.Location = New System.Drawing.Point(16, 28)
        Me.lblRpTitle.Name = "lblRpTitle"
        Me.lblRpTitle.Size = New System.Drawing.Size(80, 16)
        Me.lblRpTitle.TabIndex = 0
        Me.lblRpTitle.Text = "Report Title:"
        '
        'cboRpMatch
        '
        Me.cboRpMatch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRpMatch.Location = New System.Drawing.Point(488, 52)
        Me.cboRpMatch.MaxDropDownItems = 25
        Me.cboRpMatch.Name = "cboRpMatch"
        Me.cboRpMatch.Size = New System.Drawing.Size(192, 21)
        Me.cboRpMatch.TabIndex = 7
        '
        'lblRpMatch
        '
        Me.lblRpMatch.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRpMatch.Location = New System.Drawing.Point(364, 56)
        Me.lblRpMatch.Name = "lblRpMatch"
        Me.lblRpMatch.Size = New System.Drawing.Size(120, 16)
        Me.lblRpMatch.TabIndex = 6
        Me.lblRpMatch.Text = "Base Matching Data on:"
        '
        'cboRpBase
        '
        Me.cboRpBase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRpBase.Location = New System.Drawing.Point(488, 24)
        Me.cboRpBase.MaxDropDownItems = 25
        Me.cboRpBase.Name = "cboRpBase"
        Me.cboRpBase.Size = New System.Drawing.Size(192, 21)
        Me.cboRpBase.TabIndex = 5
        '
        'lblRpBase
        '
        Me.lblRpBase.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRpBase.Location = New System.Drawing.Point(364, 28)
        Me.lblRpBase.Name = "lblRpBase"
        Me.lblRpBase.Size = New System.Drawing.Size(120, 16)
        Me.lblRpBase.TabIndex = 4
        Me.lblRpBase.Text = "Base Report on:"
        '
        'grpData
        '
        Me.grpData.Controls.Add(Me.lblCnt)
        Me.grpData.Controls.Add(Me.lblMan)
        Me.grpData.Controls.Add(Me.drp24)
        Me.grpData.Controls.Add(Me.drp21)
        Me.grpData.Controls.Add(Me.drp20)
        Me.grpData.Controls.Add(Me.drp23)
        Me.grpData.Controls.Add(Me.drp22)
        Me.grpData.Controls.Add(Me.drp14)
        Me.grpData.Controls.Add(Me.drp04)
        Me.grpData.Controls.Add(Me.nudColumns)
        Me.grpData.Controls.Add(Me.nudLines)
        Me.grpData.Controls.Add(Me.lblColumns)
        Me.grpData.Controls.Add(Me.lblLines)
        Me.grpData.Controls.Add(Me.lstMan)
        Me.grpData.Controls.Add(Me.drp11)
        Me.grpData.Controls.Add(Me.drp10)
        Me.grpData.Controls.Add(Me.drp01)
        Me.grpData.Controls.Add(Me.drp00)
        Me.grpData.Controls.Add(Me.lstCnt)
        Me.grpData.Controls.Add(Me.drp13)
        Me.grpData.Controls.Add(Me.drp02)
        Me.grpData.Controls.Add(Me.drp12)
        Me.grpData.Controls.Add(Me.drp03)
        Me.grpData.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpData.Location = New System.Drawing.Point(297, 112)
        Me.grpData.Name = "grpData"
        Me.grpData.Size = New System.Drawing.Size(456, 376)
        Me.grpData.TabIndex = 13
        Me.grpData.TabStop = False
        Me.grpData.Text = "Data Section"
        '
        'lblCnt
        '
        Me.lblCnt.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCnt.Location = New System.Drawing.Point(236, 104)
        Me.lblCnt.Name = "lblCnt"
        Me.lblCnt.Size = New System.Drawing.Size(200, 16)
        Me.lblCnt.TabIndex = 21
        Me.lblCnt.Text = "Contribution Data:"
        '
        'lblMan
        '
        Me.lblMan.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMan.Location = New System.Drawing.Point(20, 104)
        Me.lblMan.Name = "lblMan"
        Me.lblMan.Size = New System.Drawing.Size(200, 16)
        Me.lblMan.TabIndex = 19
        Me.lblMan.Text = "Management Data:"
        '
        'drp24
        '
        Me.drp24.AllowDrop = True
        Me.drp24.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp24.ColNumber = 4
        Me.drp24.LinNumber = 2
        Me.drp24.Location = New System.Drawing.Point(272, 68)
        Me.drp24.Name = "drp24"
        Me.drp24.ReadOnly = True
        clsRpItem26.Abbreviation = ""
        clsRpItem26.ColNumber = 0
        clsRpItem26.Family = RenbeTix.Support.cEnum.RpItemFamily.Undefined
        clsRpItem26.Id = 0
        clsRpItem26.IdItem = 0
        clsRpItem26.Index = 0
        clsRpItem26.LinNumber = 0
        clsRpItem26.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Undefined
        clsRpItem26.Status = RenbeTix.Support.cEnum.Status.Undefined
        clsRpItem26.Title = ""
        Me.drp24.RpItem = clsRpItem26
        Me.drp24.Size = New System.Drawing.Size(62, 20)
        Me.drp24.TabIndex = 14
        Me.drp24.TabStop = False
        Me.drp24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp21
        '
        Me.drp21.AllowDrop = True
        Me.drp21.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp21.ColNumber = 1
        Me.drp21.LinNumber = 2
        Me.drp21.Location = New System.Drawing.Point(80, 68)
        Me.drp21.Name = "drp21"
        Me.drp21.ReadOnly = True
        clsRpItem27.Abbreviation = ""
        clsRpItem27.ColNumber = 0
        clsRpItem27.Family = RenbeTix.Support.cEnum.RpItemFamily.Undefined
        clsRpItem27.Id = 0
        clsRpItem27.IdItem = 0
        clsRpItem27.Index = 0
        clsRpItem27.LinNumber = 0
        clsRpItem27.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Undefined
        clsRpItem27.Status = RenbeTix.Support.cEnum.Status.Undefined
        clsRpItem27.Title = ""
        Me.drp21.RpItem = clsRpItem27
        Me.drp21.Size = New System.Drawing.Size(62, 20)
        Me.drp21.TabIndex = 11
        Me.drp21.TabStop = False
        Me.drp21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp20
        '
        Me.drp20.AllowDrop = True
        Me.drp20.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp20.ColNumber = 0
        Me.drp20.LinNumber = 2
        Me.drp20.Location = New System.Drawing.Point(16, 68)
        Me.drp20.Name = "drp20"
        Me.drp20.ReadOnly = True
        clsRpItem28.Abbreviation = ""
        clsRpItem28.ColNumber = 0
        clsRpItem28.Family = RenbeTix.Support.cEnum.RpItemFamily.Undefined
        clsRpItem28.Id = 0
        clsRpItem28.IdItem = 0
        clsRpItem28.Index = 0
        clsRpItem28.LinNumber = 0
        clsRpItem28.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Undefined
        clsRpItem28.Status = RenbeTix.Support.cEnum.Status.Undefined
        clsRpItem28.Title = ""
        Me.drp20.RpItem = clsRpItem28
        Me.drp20.Size = New System.Drawing.Size(62, 20)
        Me.drp20.TabIndex = 10
        Me.drp20.TabStop = False
        Me.drp20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp23
        '
        Me.drp23.AllowDrop = True
        Me.drp23.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp23.ColNumber = 3
        Me.drp23.LinNumber = 2
        Me.drp23.Location = New System.Drawing.Point(208, 68)
        Me.drp23.Name = "drp23"
        Me.drp23.ReadOnly = True
        clsRpItem29.Abbreviation = ""
        clsRpItem29.ColNumber = 0
        clsRpItem29.Family = RenbeTix.Support.cEnum.RpItemFamily.Undefined
        clsRpItem29.Id = 0
        clsRpItem29.IdItem = 0
        clsRpItem29.Index = 0
        clsRpItem29.LinNumber = 0
        clsRpItem29.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Undefined
        clsRpItem29.Status = RenbeTix.Support.cEnum.Status.Undefined
        clsRpItem29.Title = ""
        Me.drp23.RpItem = clsRpItem29
        Me.drp23.Size = New System.Drawing.Size(62, 20)
        Me.drp23.TabIndex = 13
        Me.drp23.TabStop = False
        Me.drp23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp22
        '
        Me.drp22.AllowDrop = True
        Me.drp22.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp22.ColNumber = 2
        Me.drp22.LinNumber = 2
        Me.drp22.Location = New System.Drawing.Point(144, 68)
        Me.drp22.Name = "drp22"
        Me.drp22.ReadOnly = True
        clsRpItem30.Abbreviation = ""
        clsRpItem30.ColNumber = 0
        clsRpItem30.Family = RenbeTix.Support.cEnum.RpItemFamily.Undefined
        clsRpItem30.Id = 0
        clsRpItem30.IdItem = 0
        clsRpItem30.Index = 0
        clsRpItem30.LinNumber = 0
        clsRpItem30.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Undefined
        clsRpItem30.Status = RenbeTix.Support.cEnum.Status.Undefined
        clsRpItem30.Title = ""
        Me.drp22.RpItem = clsRpItem30
        Me.drp22.Size = New System.Drawing.Size(62, 20)
        Me.drp22.TabIndex = 12
        Me.drp22.TabStop = False
        Me.drp22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp14
        '
        Me.drp14.AllowDrop = True
        Me.drp14.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp14.ColNumber = 4
        Me.drp14.LinNumber = 1
        Me.drp14.Location = New System.Drawing.Point(272, 46)
        Me.drp14.Name = "drp14"
        Me.drp14.ReadOnly = True
        clsRpItem31.Abbreviation = ""
        clsRpItem31.ColNumber = 0
        clsRpItem31.Family = RenbeTix.Support.cEnum.RpItemFamily.Undefined
        clsRpItem31.Id = 0
        clsRpItem31.IdItem = 0
        clsRpItem31.Index = 0
        clsRpItem31.LinNumber = 0
        clsRpItem31.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Undefined
        clsRpItem31.Status = RenbeTix.Support.cEnum.Status.Undefined
        clsRpItem31.Title = ""
        Me.drp14.RpItem = clsRpItem31
        Me.drp14.Size = New System.Drawing.Size(62, 20)
        Me.drp14.TabIndex = 9
        Me.drp14.TabStop = False
        Me.drp14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp04
        '
        Me.drp04.AllowDrop = True
        Me.drp04.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp04.ColNumber = 4
        Me.drp04.LinNumber = 0
        Me.drp04.Location = New System.Drawing.Point(272, 24)
        Me.drp04.Name = "drp04"
        Me.drp04.ReadOnly = True
        clsRpItem19.Abbreviation = ""
        clsRpItem19.ColNumber = 0
        clsRpItem19.Family = RenbeTix.Support.cEnum.RpItemFamily.Undefined
        clsRpItem19.Id = 0
        clsRpItem19.IdItem = 0
        clsRpItem19.Index = 0
        clsRpItem19.LinNumber = 0
        clsRpItem19.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Undefined
        clsRpItem19.Status = RenbeTix.Support.cEnum.Status.Undefined
        clsRpItem19.Title = ""
        Me.drp04.RpItem = clsRpItem19
        Me.drp04.Size = New System.Drawing.Size(62, 20)
        Me.drp04.TabIndex = 4
        Me.drp04.TabStop = False
        Me.drp04.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'nudColumns
        '
        Me.nudColumns.Location = New System.Drawing.Point(392, 48)
        Me.nudColumns.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudColumns.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudColumns.Name = "nudColumns"
        Me.nudColumns.Size = New System.Drawing.Size(48, 20)
        Me.nudColumns.TabIndex = 18
        Me.nudColumns.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'nudLines
        '
        Me.nudLines.Location = New System.Drawing.Point(392, 24)
        Me.nudLines.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.nudLines.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudLines.Name = "nudLines"
        Me.nudLines.Size = New System.Drawing.Size(48, 20)
        Me.nudLines.TabIndex = 16
        Me.nudLines.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblColumns
        '
        Me.lblColumns.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblColumns.Location = New System.Drawing.Point(344, 52)
        Me.lblColumns.Name = "lblColumns"
        Me.lblColumns.Size = New System.Drawing.Size(44, 16)
        Me.lblColumns.TabIndex = 17
        Me.lblColumns.Text = "Columns:"
        '
        'lblLines
        '
        Me.lblLines.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLines.Location = New System.Drawing.Point(344, 28)
        Me.lblLines.Name = "lblLines"
        Me.lblLines.Size = New System.Drawing.Size(44, 16)
        Me.lblLines.TabIndex = 15
        Me.lblLines.Text = "Lines:"
        '
        'lstMan
        '
        Me.lstMan.Location = New System.Drawing.Point(16, 120)
        Me.lstMan.Name = "lstMan"
        Me.lstMan.Size = New System.Drawing.Size(204, 238)
        Me.lstMan.TabIndex = 20
        '
        'drp11
        '
        Me.drp11.AllowDrop = True
        Me.drp11.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp11.ColNumber = 1
        Me.drp11.LinNumber = 1
        Me.drp11.Location = New System.Drawing.Point(80, 46)
        Me.drp11.Name = "drp11"
        Me.drp11.ReadOnly = True
        clsRpItem20.Abbreviation = ""
        clsRpItem20.ColNumber = 0
        clsRpItem20.Family = RenbeTix.Support.cEnum.RpItemFamily.Undefined
        clsRpItem20.Id = 0
        clsRpItem20.IdItem = 0
        clsRpItem20.Index = 0
        clsRpItem20.LinNumber = 0
        clsRpItem20.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Undefined
        clsRpItem20.Status = RenbeTix.Support.cEnum.Status.Undefined
        clsRpItem20.Title = ""
        Me.drp11.RpItem = clsRpItem20
        Me.drp11.Size = New System.Drawing.Size(62, 20)
        Me.drp11.TabIndex = 6
        Me.drp11.TabStop = False
        Me.drp11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp10
        '
        Me.drp10.AllowDrop = True
        Me.drp10.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp10.ColNumber = 0
        Me.drp10.LinNumber = 1
        Me.drp10.Location = New System.Drawing.Point(16, 46)
        Me.drp10.Name = "drp10"
        Me.drp10.ReadOnly = True
        clsRpItem21.Abbreviation = ""
        clsRpItem21.ColNumber = 0
        clsRpItem21.Family = RenbeTix.Support.cEnum.RpItemFamily.Undefined
        clsRpItem21.Id = 0
        clsRpItem21.IdItem = 0
        clsRpItem21.Index = 0
        clsRpItem21.LinNumber = 0
        clsRpItem21.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Undefined
        clsRpItem21.Status = RenbeTix.Support.cEnum.Status.Undefined
        clsRpItem21.Title = ""
        Me.drp10.RpItem = clsRpItem21
        Me.drp10.Size = New System.Drawing.Size(62, 20)
        Me.drp10.TabIndex = 5
        Me.drp10.TabStop = False
        Me.drp10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp01
        '
        Me.drp01.AllowDrop = True
        Me.drp01.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp01.ColNumber = 1
        Me.drp01.LinNumber = 0
        Me.drp01.Location = New System.Drawing.Point(80, 24)
        Me.drp01.Name = "drp01"
        Me.drp01.ReadOnly = True
        clsRpItem22.Abbreviation = ""
        clsRpItem22.ColNumber = 0
        clsRpItem22.Family = RenbeTix.Support.cEnum.RpItemFamily.Undefined
        clsRpItem22.Id = 0
        clsRpItem22.IdItem = 0
        clsRpItem22.Index = 0
        clsRpItem22.LinNumber = 0
        clsRpItem22.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Undefined
        clsRpItem22.Status = RenbeTix.Support.cEnum.Status.Undefined
        clsRpItem22.Title = ""
        Me.drp01.RpItem = clsRpItem22
        Me.drp01.Size = New System.Drawing.Size(62, 20)
        Me.drp01.TabIndex = 1
        Me.drp01.TabStop = False
        Me.drp01.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp00
        '
        Me.drp00.AllowDrop = True
        Me.drp00.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp00.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp00.ColNumber = 0
        Me.drp00.LinNumber = 0
        Me.drp00.Location = New System.Drawing.Point(16, 24)
        Me.drp00.Name = "drp00"
        Me.drp00.ReadOnly = True
        clsRpItem23.Abbreviation = ""
        clsRpItem23.ColNumber = 0
        clsRpItem23.Family = RenbeTix.Support.cEnum.RpItemFamily.Undefined
        clsRpItem23.Id = 0
        clsRpItem23.IdItem = 0
        clsRpItem23.Index = 0
        clsRpItem23.LinNumber = 0
        clsRpItem23.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Undefined
        clsRpItem23.Status = RenbeTix.Support.cEnum.Status.Undefined
        clsRpItem23.Title = ""
        Me.drp00.RpItem = clsRpItem23
        Me.drp00.Size = New System.Drawing.Size(62, 20)
        Me.drp00.TabIndex = 0
        Me.drp00.TabStop = False
        Me.drp00.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lstCnt
        '
        Me.lstCnt.Location = New System.Drawing.Point(236, 120)
        Me.lstCnt.Name = "lstCnt"
        Me.lstCnt.Size = New System.Drawing.Size(204, 238)
        Me.lstCnt.TabIndex = 22
        '
        'drp13
        '
        Me.drp13.AllowDrop = True
        Me.drp13.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp13.ColNumber = 3
        Me.drp13.LinNumber = 1
        Me.drp13.Location = New System.Drawing.Point(208, 46)
        Me.drp13.Name = "drp13"
        Me.drp13.ReadOnly = True
        clsRpItem24.Abbreviation = ""
        clsRpItem24.ColNumber = 0
        clsRpItem24.Family = RenbeTix.Support.cEnum.RpItemFamily.Undefined
        clsRpItem24.Id = 0
        clsRpItem24.IdItem = 0
        clsRpItem24.Index = 0
        clsRpItem24.LinNumber = 0
        clsRpItem24.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Undefined
        clsRpItem24.Status = RenbeTix.Support.cEnum.Status.Undefined
        clsRpItem24.Title = ""
        Me.drp13.RpItem = clsRpItem24
        Me.drp13.Size = New System.Drawing.Size(62, 20)
        Me.drp13.TabIndex = 8
        Me.drp13.TabStop = False
        Me.drp13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp02
        '
        Me.drp02.AllowDrop = True
        Me.drp02.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp02.ColNumber = 2
        Me.drp02.LinNumber = 0
        Me.drp02.Location = New System.Drawing.Point(144, 24)
        Me.drp02.Name = "drp02"
        Me.drp02.ReadOnly = True
        clsRpItem25.Abbreviation = ""
        clsRpItem25.ColNumber = 0
        clsRpItem25.Family = RenbeTix.Support.cEnum.RpItemFamily.Undefined
        clsRpItem25.Id = 0
        clsRpItem25.IdItem = 0
        clsRpItem25.Index = 0
        clsRpItem25.LinNumber = 0
        clsRpItem25.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Undefined
        clsRpItem25.Status = RenbeTix.Support.cEnum.Status.Undefined
        clsRpItem25.Title = ""
        Me.drp02.RpItem = clsRpItem25
        Me.drp02.Size = New System.Drawing.Size(62, 20)
        Me.drp02.TabIndex = 2
        Me.drp02.TabStop = False
        Me.drp02.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp12
        '
        Me.drp12.AllowDrop = True
        Me.drp12.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp12.ColNumber = 2
        Me.drp12.LinNumber = 1
        Me.drp12.Location = New System.Drawing.Point(144, 46)
        Me.drp12.Name = "drp12"
        Me.drp12.ReadOnly = True
        clsRpItem32.Abbreviation = ""
        clsRpItem32.ColNumber = 0
        clsRpItem32.Family = RenbeTix.Support.cEnum.RpItemFamily.Undefined
        clsRpItem32.Id = 0
        clsRpItem32.IdItem = 0
        clsRpItem32.Index = 0
        clsRpItem32.LinNumber = 0
        clsRpItem32.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Undefined
        clsRpItem32.Status = RenbeTix.Support.cEnum.Status.Undefined
        clsRpItem32.Title = ""
        Me.drp12.RpItem = clsRpItem32
        Me.drp12.Size = New System.Drawing.Size(62, 20)
        Me.drp12.TabIndex = 7
        Me.drp12.TabStop = False
        Me.drp12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drp03
        '
        Me.drp03.AllowDrop = True
        Me.drp03.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.drp03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.drp03.ColNumber = 3
        Me.drp03.LinNumber = 0
        Me.drp03.Location = New System.Drawing.Point(208, 24)
        Me.drp03.Name = "drp03"
        Me.drp03.ReadOnly = True
        clsRpItem33.Abbreviation = ""
        clsRpItem33.ColNumber = 0
        clsRpItem33.Family = RenbeTix.Support.cEnum.RpItemFamily.Undefined
        clsRpItem33.Id = 0
        clsRpItem33.IdItem = 0
        clsRpItem33.Index = 0
        clsRpItem33.LinNumber = 0
        clsRpItem33.RpIdentifier = RenbeTix.Support.cEnum.RpIdentifier.Undefined
        clsRpItem33.Status = RenbeTix.Support.cEnum.Status.Undefined
        clsRpItem33.Title = ""
        Me.drp03.RpItem = clsRpItem33
        Me.drp03.Size = New System.Drawing.Size(62, 20)
        Me.drp03.TabIndex = 3
        Me.drp03.TabStop = False
        Me.drp03.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'grpEm
        '
        Me.grpEm.Controls.Add(Me.lblEmName)
        Me.grpEm.Controls.Add(Me.cboEmFormat)
        Me.grpEm.Controls.Add(Me.chkEmAddress)
        Me.grpEm.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpEm.Location = New System.Drawing.Point(17, 112)
        Me.grpEm.Name = "grpEm"
        Me.grpEm.Size = New System.Drawing.Size(268, 84)
        Me.grpEm.TabIndex = 10
        Me.grpEm.TabStop = False
        Me.grpEm.Text = "Name and Address Section"
        '
        'lblEmName
        '
        Me.lblEmName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEmName.Location = New System.Drawing.Point(16, 28)
        Me.lblEmName.Name = "lblEmName"
        Me.lblEmName.Size = New System.Drawing.Size(76, 16)
        Me.lblEmName.TabIndex = 0
        Me.lblEmName.Text = "Name Format:"
        '
        'cboEmFormat
        '
        Me.cboEmFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEmFormat.Location = New System.Drawing.Point(100, 24)
        Me.cboEmFormat.MaxDropDownItems = 25
        Me.cboEmFormat.Name = "cboEmFormat"
        Me.cboEmFormat.Size = New System.Drawing.Size(152, 21)
        Me.cboEmFormat.TabIndex = 1
        '
        'chkEmAddress
        '
        Me.chkEmAddress.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkEmAddress.Location = New System.Drawing.Point(16, 52)
        Me.chkEmAddress.Name = "chkEmAddress"
        Me.chkEmAddress.Size = New System.Drawing.Size(228, 16)
        Me.chkEmAddress.TabIndex = 2
        Me.chkEmAddress.Text = "Include each employee's address."
        '
        'frmRxTX_Retirement_Setup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(770, 540)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.grpCo)
        Me.Controls.Add(Me.grpInclude)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.grpBase)
        Me.Controls.Add(Me.grpData)
        Me.Controls.Add(Me.grpEm)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRxTX_Retirement_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Retirement Summary Report Setup"
        Me.grpCo.ResumeLayout(False)
        Me.grpInclude.ResumeLayout(False)
        Me.grpBase.ResumeLayout(False)
        Me.grpBase.PerformLayout()
        Me.grpData.ResumeLayout(False)
        Me.grpData.PerformLayout()
        CType(Me.nudColumns, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLines, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpEm.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents grpCo As System.Windows.Forms.GroupBox
    Friend WithEvents chkCoPhone As System.Windows.Forms.CheckBox
    Friend WithEvents chkCoAdministrator As System.Windows.Forms.CheckBox
    Friend WithEvents chkCoAccount As System.Windows.Forms.CheckBox
    Friend WithEvents chkCo As System.Windows.Forms.CheckBox
    Friend WithEvents chkCoName As System.Windows.Forms.CheckBox
    Friend WithEvents grpInclude As System.Windows.Forms.GroupBox
    Friend WithEvents lblIncludeDeductionAndPaid As System.Windows.Forms.Label
    Friend WithEvents lblIncludePaid As System.Windows.Forms.Label
    Friend WithEvents lblIncludeDeduction As System.Windows.Forms.Label
    Friend WithEvents rdoIncludeActive As System.Windows.Forms.RadioButton
    Friend WithEvents rdoIncludeDeductionAndPaid As System.Windows.Forms.RadioButton
    Friend WithEvents rdoIncludeAll As System.Windows.Forms.RadioButton
    Friend WithEvents rdoIncludePaid As System.Windows.Forms.RadioButton
    Friend WithEvents rdoIncludeDeduction As System.Windows.Forms.RadioButton
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents grpBase As System.Windows.Forms.GroupBox
    Friend WithEvents txtRpButton As System.Windows.Forms.TextBox
    Friend WithEvents lblRpButton As System.Windows.Forms.Label
    Friend WithEvents txtRpTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblRpTitle As System.Windows.Forms.Label
    Friend WithEvents cboRpMatch As System.Windows.Forms.ComboBox
    Friend WithEvents lblRpMatch As System.Windows.Forms.Label
    Friend WithEvents cboRpBase As System.Windows.Forms.ComboBox
    Friend WithEvents lblRpBase As System.Windows.Forms.Label
    Friend WithEvents grpData As System.Windows.Forms.GroupBox
    Friend WithEvents lblCnt As System.Windows.Forms.Label
    Friend WithEvents lblMan As System.Windows.Forms.Label
    Friend WithEvents drp24 As RenbeTix.Controls.DropBox
    Friend WithEvents drp21 As RenbeTix.Controls.DropBox
    Friend WithEvents drp20 As RenbeTix.Controls.DropBox
    Friend WithEvents drp23 As RenbeTix.Controls.DropBox
    Friend WithEvents drp22 As RenbeTix.Controls.DropBox
    Friend WithEvents drp14 As RenbeTix.Controls.DropBox
    Friend WithEvents drp04 As RenbeTix.Controls.DropBox
    Friend WithEvents nudColumns As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLines As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblColumns As System.Windows.Forms.Label
    Friend WithEvents lblLines As System.Windows.Forms.Label
    Friend WithEvents lstMan As System.Windows.Forms.ListBox
    Friend WithEvents drp11 As RenbeTix.Controls.DropBox
    Friend WithEvents drp10 As RenbeTix.Controls.DropBox
    Friend WithEvents drp01 As RenbeTix.Controls.DropBox
    Friend WithEvents drp00 As RenbeTix.Controls.DropBox
    Friend WithEvents lstCnt As System.Windows.Forms.ListBox
    Friend WithEvents drp13 As RenbeTix.Controls.DropBox
    Friend WithEvents drp02 As RenbeTix.Controls.DropBox
    Friend WithEvents drp12 As RenbeTix.Controls.DropBox
    Friend WithEvents drp03 As RenbeTix.Controls.DropBox
    Friend WithEvents grpEm As System.Windows.Forms.GroupBox
    Friend WithEvents lblEmName As System.Windows.Forms.Label
    Friend WithEvents cboEmFormat As System.Windows.Forms.ComboBox
    Friend WithEvents chkEmAddress As System.Windows.Forms.CheckBox

End Class
End Namespace
