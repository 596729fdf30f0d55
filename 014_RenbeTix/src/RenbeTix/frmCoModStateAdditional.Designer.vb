Namespace RenbeTix
Partial Class frmCoModStateAdditional
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.btnHelp = New System.Windows.Forms.Button
    Me.btnCancel = New System.Windows.Forms.Button
    Me.btnOK = New System.Windows.Forms.Button
    Me.pnlTX = New System.Windows.Forms.Panel
    Me.txtTX_NAICSCode = New System.Windows.Forms.TextBox
    Me.lblTX_NAICSCode = New System.Windows.Forms.Label
    Me.lblTX_Header = New System.Windows.Forms.Label
    Me.txtTX_MostEmployees = New System.Windows.Forms.TextBox
    Me.lblTX_MostEmployees = New System.Windows.Forms.Label
    Me.txtTX_CountyCode = New System.Windows.Forms.TextBox
    Me.lblTX_CountyCode = New System.Windows.Forms.Label
    Me.pnlCA = New System.Windows.Forms.Panel
    Me.txtCA_Branch = New System.Windows.Forms.TextBox
    Me.lblCA_Branch = New System.Windows.Forms.Label
    Me.cboCA_WageCode = New System.Windows.Forms.ComboBox
    Me.lblCA_WagePlan = New System.Windows.Forms.Label
    Me.lblCA_Header = New System.Windows.Forms.Label
    Me.pnlNJ = New System.Windows.Forms.Panel
    Me.txtNJ_Syn = New System.Windows.Forms.TextBox
    Me.lblNJ_Syn = New System.Windows.Forms.Label
    Me.lblNJ_Header = New System.Windows.Forms.Label
    Me.pnlSC = New System.Windows.Forms.Panel
    Me.dtpSC_Accomplish = New RenbeTix.Controls.DatePicker
    Me.dtpSC_Establish = New RenbeTix.Controls.DatePicker
    Me.lblSC_Accomplish = New System.Windows.Forms.Label
    Me.lblSC_Establish = New System.Windows.Forms.Label
    Me.lblSC_Header = New System.Windows.Forms.Label
    Me.pnlOH = New System.Windows.Forms.Panel
    Me.txtOH_Unit = New System.Windows.Forms.TextBox
    Me.lblOH_Unit = New System.Windows.Forms.Label
    Me.lblOH_Header = New System.Windows.Forms.Label
    Me.pnlIL = New System.Windows.Forms.Panel
    Me.txtIL_Plant = New System.Windows.Forms.TextBox
    Me.lblIL_Plant = New System.Windows.Forms.Label
    Me.lblIL_Header = New System.Windows.Forms.Label
    Me.tbs = New System.Windows.Forms.TabControl
    Me.tabCA = New System.Windows.Forms.TabPage
    Me.tabSC = New System.Windows.Forms.TabPage
    Me.tabTX = New System.Windows.Forms.TabPage
    Me.tabIL = New System.Windows.Forms.TabPage
    Me.tabOH = New System.Windows.Forms.TabPage
    Me.tabLA = New System.Windows.Forms.TabPage
    Me.pnlLA = New System.Windows.Forms.Panel
    Me.chkLA_Electric = New System.Windows.Forms.CheckBox
    Me.lblLA_Header = New System.Windows.Forms.Label
    Me.tabNJ = New System.Windows.Forms.TabPage
    Me.tabIN = New System.Windows.Forms.TabPage
    Me.pnlIN = New System.Windows.Forms.Panel
    Me.txtIN_LocationNumber = New System.Windows.Forms.TextBox
    Me.lblIN_LocationNumber = New System.Windows.Forms.Label
    Me.txtIN_Seasonal = New System.Windows.Forms.TextBox
    Me.lblIN_Seasonal = New System.Windows.Forms.Label
    Me.lblIN_Header = New System.Windows.Forms.Label
    Me.txtIN_County = New System.Windows.Forms.TextBox
    Me.lblIN_County = New System.Windows.Forms.Label
    Me.tabFL = New System.Windows.Forms.TabPage
    Me.pnlFL = New System.Windows.Forms.Panel
    Me.chkFL_Electric = New System.Windows.Forms.CheckBox
    Me.lblFL_Header = New System.Windows.Forms.Label
    Me.tabAZ = New System.Windows.Forms.TabPage
    Me.pnlAZ = New System.Windows.Forms.Panel
    Me.chkAZ_JobTraining = New System.Windows.Forms.CheckBox
    Me.chkAZ_Branch = New System.Windows.Forms.CheckBox
    Me.chkAZ_MagMedia = New System.Windows.Forms.CheckBox
    Me.chkAZ_Reimbursable = New System.Windows.Forms.CheckBox
    Me.lblAZ_Header = New System.Windows.Forms.Label
    Me.pnlTX.SuspendLayout()
    Me.pnlCA.SuspendLayout()
    Me.pnlNJ.SuspendLayout()
    Me.pnlSC.SuspendLayout()
    Me.pnlOH.SuspendLayout()
    Me.pnlIL.SuspendLayout()
    Me.tbs.SuspendLayout()
    Me.tabCA.SuspendLayout()
    Me.tabSC.SuspendLayout()
    Me.tabTX.SuspendLayout()
    Me.tabIL.SuspendLayout()
    Me.tabOH.SuspendLayout()
    Me.tabLA.SuspendLayout()
    Me.pnlLA.SuspendLayout()
    Me.tabNJ.SuspendLayout()
    Me.tabIN.SuspendLayout()
    Me.pnlIN.SuspendLayout()
    Me.tabFL.SuspendLayout()
    Me.pnlFL.SuspendLayout()
    Me.tabAZ.SuspendLayout()
    Me.pnlAZ.SuspendLayout()
    Me.SuspendLayout()
    '
    'btnHelp
    '
    Me.btnHelp.CausesValidation = False
    Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnHelp.Location = New System.Drawing.Point(244, 155)
    Me.btnHelp.Name = "btnHelp"
    Me.btnHelp.Size = New System.Drawing.Size(96, 24)
    Me.btnHelp.TabIndex = 3
    Me.btnHelp.Text = "Help"
    '
    'btnCancel
    '
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnCancel.Location = New System.Drawing.Point(140, 155)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(96, 24)
    Me.btnCancel.TabIndex = 2
    Me.btnCancel.Text = "Cancel"
    '
    'btnOK
    '
    Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnOK.Location = New System.Drawing.Point(36, 155)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(96, 24)
    Me.btnOK.TabIndex = 1
    Me.btnOK.Text = "OK"
    '
    'pnlTX
    '
    Me.pnlTX.Controls.Add(Me.txtTX_NAICSCode)
    Me.pnlTX.Controls.Add(Me.lblTX_NAICSCode)
    Me.pnlTX.Controls.Add(Me.lblTX_Header)
    Me.pnlTX.Controls.Add(Me.txtTX_MostEmployees)
    Me.pnlTX.Controls.Add(Me.lblTX_MostEmployees)
    Me.pnlTX.Controls.Add(Me.txtTX_CountyCode)
    Me.pnlTX.Controls.Add(Me.lblTX_CountyCode)
    Me.pnlTX.Location = New System.Drawing.Point(8, 8)
    Me.pnlTX.Name = "pnlTX"
    Me.pnlTX.Size = New System.Drawing.Size(344, 128)
    Me.pnlTX.TabIndex = 0
    Me.pnlTX.Visible = False
    '
    'txtTX_NAICSCode
    '
    Me.txtTX_NAICSCode.Location = New System.Drawing.Point(216, 100)
    Me.txtTX_NAICSCode.Name = "txtTX_NAICSCode"
    Me.txtTX_NAICSCode.Size = New System.Drawing.Size(56, 20)
    Me.txtTX_NAICSCode.TabIndex = 6
    '
    'lblTX_NAICSCode
    '
    Me.lblTX_NAICSCode.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblTX_NAICSCode.Location = New System.Drawing.Point(72, 104)
    Me.lblTX_NAICSCode.Name = "lblTX_NAICSCode"
    Me.lblTX_NAICSCode.Size = New System.Drawing.Size(140, 16)
    Me.lblTX_NAICSCode.TabIndex = 5
    Me.lblTX_NAICSCode.Text = "NAICS Code:"
    '
    'lblTX_Header
    '
    Me.lblTX_Header.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblTX_Header.Location = New System.Drawing.Point(20, 16)
    Me.lblTX_Header.Name = "lblTX_Header"
    Me.lblTX_Header.Size = New System.Drawing.Size(308, 20)
    Me.lblTX_Header.TabIndex = 0
    Me.lblTX_Header.Text = "Data Required for the Texas C3/C4 Employer's Quarterly Report"
    '
    'txtTX_MostEmployees
    '
    Me.txtTX_MostEmployees.Location = New System.Drawing.Point(216, 72)
    Me.txtTX_MostEmployees.Name = "txtTX_MostEmployees"
    Me.txtTX_MostEmployees.Size = New System.Drawing.Size(56, 20)
    Me.txtTX_MostEmployees.TabIndex = 4
    '
    'lblTX_MostEmployees
    '
    Me.lblTX_MostEmployees.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblTX_MostEmployees.Location = New System.Drawing.Point(72, 76)
    Me.lblTX_MostEmployees.Name = "lblTX_MostEmployees"
    Me.lblTX_MostEmployees.Size = New System.Drawing.Size(140, 16)
    Me.lblTX_MostEmployees.TabIndex = 3
    Me.lblTX_MostEmployees.Text = "County with Most Employees:"
    '
    'txtTX_CountyCode
    '
    Me.txtTX_CountyCode.Location = New System.Drawing.Point(216, 44)
    Me.txtTX_CountyCode.Name = "txtTX_CountyCode"
    Me.txtTX_CountyCode.Size = New System.Drawing.Size(56, 20)
    Me.txtTX_CountyCode.TabIndex = 2
    '
    'lblTX_CountyCode
    '
    Me.lblTX_CountyCode.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblTX_CountyCode.Location = New System.Drawing.Point(72, 48)
    Me.lblTX_CountyCode.Name = "lblTX_CountyCode"
    Me.lblTX_CountyCode.Size = New System.Drawing.Size(140, 16)
    Me.lblTX_CountyCode.TabIndex = 1
    Me.lblTX_CountyCode.Text = "County Code:"
    '
    'pnlCA
    '
    Me.pnlCA.Controls.Add(Me.txtCA_Branch)
    Me.pnlCA.Controls.Add(Me.lblCA_Branch)
    Me.pnlCA.Controls.Add(Me.cboCA_WageCode)
    Me.pnlCA.Controls.Add(Me.lblCA_WagePlan)
    Me.pnlCA.Controls.Add(Me.lblCA_Header)
    Me.pnlCA.Location = New System.Drawing.Point(8, 8)
    Me.pnlCA.Name = "pnlCA"
    Me.pnlCA.Size = New System.Drawing.Size(344, 128)
    Me.pnlCA.TabIndex = 0
    Me.pnlCA.Visible = False
    '
    'txtCA_Branch
    '
    Me.txtCA_Branch.Location = New System.Drawing.Point(84, 84)
    Me.txtCA_Branch.MaxLength = 3
    Me.txtCA_Branch.Name = "txtCA_Branch"
    Me.txtCA_Branch.Size = New System.Drawing.Size(56, 20)
    Me.txtCA_Branch.TabIndex = 4
    '
    'lblCA_Branch
    '
    Me.lblCA_Branch.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblCA_Branch.Location = New System.Drawing.Point(20, 88)
    Me.lblCA_Branch.Name = "lblCA_Branch"
    Me.lblCA_Branch.Size = New System.Drawing.Size(60, 16)
    Me.lblCA_Branch.TabIndex = 3
    Me.lblCA_Branch.Text = "Branch:"
    '
    'cboCA_WageCode
    '
    Me.cboCA_WageCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboCA_WageCode.Location = New System.Drawing.Point(84, 56)
    Me.cboCA_WageCode.Name = "cboCA_WageCode"
    Me.cboCA_WageCode.Size = New System.Drawing.Size(244, 21)
    Me.cboCA_WageCode.TabIndex = 2
    '
    'lblCA_WagePlan
    '
    Me.lblCA_WagePlan.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblCA_WagePlan.Location = New System.Drawing.Point(20, 60)
    Me.lblCA_WagePlan.Name = "lblCA_WagePlan"
    Me.lblCA_WagePlan.Size = New System.Drawing.Size(60, 16)
    Me.lblCA_WagePlan.TabIndex = 1
    Me.lblCA_WagePlan.Text = "Wage Plan:"
    '
    'lblCA_Header
    '
    Me.lblCA_Header.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblCA_Header.Location = New System.Drawing.Point(20, 16)
    Me.lblCA_Header.Name = "lblCA_Header"
    Me.lblCA_Header.Size = New System.Drawing.Size(320, 32)
    Me.lblCA_Header.TabIndex = 0
    Me.lblCA_Header.Text = "Data Required for the California DE-6, Quarterly Wage and Withholding Report, wh" & _
        "en filing via magnetic media."
    '
    'pnlNJ
    '
    Me.pnlNJ.Controls.Add(Me.txtNJ_Syn)
    Me.pnlNJ.Controls.Add(Me.lblNJ_Syn)
    Me.pnlNJ.Controls.Add(Me.lblNJ_Header)
    Me.pnlNJ.Location = New System.Drawing.Point(8, 8)
    Me.pnlNJ.Name = "pnlNJ"
    Me.pnlNJ.Size = New System.Drawing.Size(344, 128)
    Me.pnlNJ.TabIndex = 0
    Me.pnlNJ.Visible = False
    '
    'txtNJ_Syn
    '
    Me.txtNJ_Syn.Location = New System.Drawing.Point(212, 44)
    Me.txtNJ_Syn.MaxLength = 6
    Me.txtNJ_Syn.Name = "txtNJ_Syn"
    Me.txtNJ_Syn.Size = New System.Drawing.Size(56, 20)
    Me.txtNJ_Syn.TabIndex = 2
    '
    'lblNJ_Syn
    '
    Me.lblNJ_Syn.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblNJ_Syn.Location = New System.Drawing.Point(68, 48)
    Me.lblNJ_Syn.Name = "lblNJ_Syn"
    Me.lblNJ_Syn.Size = New System.Drawing.Size(140, 16)
    Me.lblNJ_Syn.TabIndex = 1
    Me.lblNJ_Syn.Text = "Multi-Site Identification:"
    '
    'lblNJ_Header
    '
    Me.lblNJ_Header.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblNJ_Header.Location = New System.Drawing.Point(20, 16)
    Me.lblNJ_Header.Name = "lblNJ_Header"
    Me.lblNJ_Header.Size = New System.Drawing.Size(244, 16)
    Me.lblNJ_Header.TabIndex = 0
    Me.lblNJ_Header.Text = "Data required for New Jersey Form WR-30."
    '
    'pnlSC
    '
    Me.pnlSC.Controls.Add(Me.dtpSC_Accomplish)
    Me.pnlSC.Controls.Add(Me.dtpSC_Establish)
    Me.pnlSC.Controls.Add(Me.lblSC_Accomplish)
    Me.pnlSC.Controls.Add(Me.lblSC_Establish)
    Me.pnlSC.Controls.Add(Me.lblSC_Header)
    Me.pnlSC.Location = New System.Drawing.Point(8, 8)
    Me.pnlSC.Name = "pnlSC"
    Me.pnlSC.Size = New System.Drawing.Size(344, 128)
    Me.pnlSC.TabIndex = 0
    Me.pnlSC.Visible = False
    '
    'dtpSC_Accomplish
    '
    Me.dtpSC_Accomplish.Location = New System.Drawing.Point(172, 76)
    Me.dtpSC_Accomplish.Name = "dtpSC_Accomplish"
    Me.dtpSC_Accomplish.Size = New System.Drawing.Size(116, 20)
    Me.dtpSC_Accomplish.TabIndex = 13
    Me.dtpSC_Accomplish.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
    '
    'dtpSC_Establish
    '
    Me.dtpSC_Establish.Location = New System.Drawing.Point(172, 44)
    Me.dtpSC_Establish.Name = "dtpSC_Establish"
    Me.dtpSC_Establish.Size = New System.Drawing.Size(116, 20)
    Me.dtpSC_Establish.TabIndex = 12
    Me.dtpSC_Establish.Value = New Date(1753, 1, 1, 0, 0, 0, 0)
    '
    'lblSC_Accomplish
    '
    Me.lblSC_Accomplish.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblSC_Accomplish.Location = New System.Drawing.Point(36, 78)
    Me.lblSC_Accomplish.Name = "lblSC_Accomplish"
    Me.lblSC_Accomplish.Size = New System.Drawing.Size(128, 16)
    Me.lblSC_Accomplish.TabIndex = 3
    Me.lblSC_Accomplish.Text = "Liability Accomplish Date:"
    '
    'lblSC_Establish
    '
    Me.lblSC_Establish.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblSC_Establish.Location = New System.Drawing.Point(36, 48)
    Me.lblSC_Establish.Name = "lblSC_Establish"
    Me.lblSC_Establish.Size = New System.Drawing.Size(128, 16)
    Me.lblSC_Establish.TabIndex = 1
    Me.lblSC_Establish.Text = "Liability Establish Date:"
    '
    'lblSC_Header
    '
    Me.lblSC_Header.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblSC_Header.Location = New System.Drawing.Point(20, 16)
    Me.lblSC_Header.Name = "lblSC_Header"
    Me.lblSC_Header.Size = New System.Drawing.Size(244, 16)
    Me.lblSC_Header.TabIndex = 0
    Me.lblSC_Header.Text = "Data required for South Carolina Form UCE-120"
    '
    'pnlOH
    '
    Me.pnlOH.Controls.Add(Me.txtOH_Unit)
    Me.pnlOH.Controls.Add(Me.lblOH_Unit)
    Me.pnlOH.Controls.Add(Me.lblOH_Header)
    Me.pnlOH.Location = New System.Drawing.Point(8, 8)
    Me.pnlOH.Name = "pnlOH"
    Me.pnlOH.Size = New System.Drawing.Size(344, 128)
    Me.pnlOH.TabIndex = 0
    Me.pnlOH.Visible = False
    '
    'txtOH_Unit
    '
    Me.txtOH_Unit.Location = New System.Drawing.Point(112, 44)
    Me.txtOH_Unit.MaxLength = 3
    Me.txtOH_Unit.Name = "txtOH_Unit"
    Me.txtOH_Unit.Size = New System.Drawing.Size(56, 20)
    Me.txtOH_Unit.TabIndex = 2
    '
    'lblOH_Unit
    '
    Me.lblOH_Unit.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblOH_Unit.Location = New System.Drawing.Point(52, 48)
    Me.lblOH_Unit.Name = "lblOH_Unit"
    Me.lblOH_Unit.Size = New System.Drawing.Size(56, 16)
    Me.lblOH_Unit.TabIndex = 1
    Me.lblOH_Unit.Text = "Unit/Plant:"
    '
    'lblOH_Header
    '
    Me.lblOH_Header.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblOH_Header.Location = New System.Drawing.Point(20, 16)
    Me.lblOH_Header.Name = "lblOH_Header"
    Me.lblOH_Header.Size = New System.Drawing.Size(312, 16)
    Me.lblOH_Header.TabIndex = 0
    Me.lblOH_Header.Text = "Data required for Ohio JFS-66113 Mag Media Processing."
    '
    'pnlIL
    '
    Me.pnlIL.Controls.Add(Me.txtIL_Plant)
    Me.pnlIL.Controls.Add(Me.lblIL_Plant)
    Me.pnlIL.Controls.Add(Me.lblIL_Header)
    Me.pnlIL.Location = New System.Drawing.Point(8, 8)
    Me.pnlIL.Name = "pnlIL"
    Me.pnlIL.Size = New System.Drawing.Size(344, 128)
    Me.pnlIL.TabIndex = 0
    Me.pnlIL.Visible = False
    '
    'txtIL_Plant
    '
    Me.txtIL_Plant.Location = New System.Drawing.Point(112, 44)
    Me.txtIL_Plant.MaxLength = 3
    Me.txtIL_Plant.Name = "txtIL_Plant"
    Me.txtIL_Plant.Size = New System.Drawing.Size(56, 20)
    Me.txtIL_Plant.TabIndex = 2
    '
    'lblIL_Plant
    '
    Me.lblIL_Plant.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblIL_Plant.Location = New System.Drawing.Point(52, 48)
    Me.lblIL_Plant.Name = "lblIL_Plant"
    Me.lblIL_Plant.Size = New System.Drawing.Size(56, 16)
    Me.lblIL_Plant.TabIndex = 1
    Me.lblIL_Plant.Text = "Plant Code:"
    '
    'lblIL_Header
    '
    Me.lblIL_Header.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblIL_Header.Location = New System.Drawing.Point(20, 16)
    Me.lblIL_Header.Name = "lblIL_Header"
    Me.lblIL_Header.Size = New System.Drawing.Size(312, 16)
    Me.lblIL_Header.TabIndex = 0
    Me.lblIL_Header.Text = "Data required for Illinois UI-3/40A and Mag Media Processing."
    '
    'tbs
    '
    Me.tbs.Controls.Add(Me.tabCA)
    Me.tbs.Controls.Add(Me.tabSC)
    Me.tbs.Controls.Add(Me.tabTX)
    Me.tbs.Controls.Add(Me.tabIL)
    Me.tbs.Controls.Add(Me.tabOH)
    Me.tbs.Controls.Add(Me.tabLA)
    Me.tbs.Controls.Add(Me.tabNJ)
    Me.tbs.Controls.Add(Me.tabIN)
    Me.tbs.Controls.Add(Me.tabFL)
    Me.tbs.Controls.Add(Me.tabAZ)
    Me.tbs.Location = New System.Drawing.Point(0, 0)
    Me.tbs.Name = "tbs"
    Me.tbs.SelectedIndex = 0
    Me.tbs.Size = New System.Drawing.Size(368, 168)
    Me.tbs.TabIndex = 0
    Me.tbs.Visible = False
    '
    'tabCA
    '
    Me.tabCA.Controls.Add(Me.pnlCA)
    Me.tabCA.Location = New System.Drawing.Point(4, 22)
    Me.tabCA.Name = "tabCA"
    Me.tabCA.Size = New System.Drawing.Size(360, 142)
    Me.tabCA.TabIndex = 0
    Me.tabCA.Text = "CA"
    Me.tabCA.UseVisualStyleBackColor = True
    '
    'tabSC
    '
    Me.tabSC.Controls.Add(Me.pnlSC)
    Me.tabSC.Location = New System.Drawing.Point(4, 22)
    Me.tabSC.Name = "tabSC"
    Me.tabSC.Size = New System.Drawing.Size(360, 142)
    Me.tabSC.TabIndex = 4
    Me.tabSC.Text = "SC"
    Me.tabSC.UseVisualStyleBackColor = True
    '
    'tabTX
    '
    Me.tabTX.Controls.Add(Me.pnlTX)
    Me.tabTX.Location = New System.Drawing.Point(4, 22)
    Me.tabTX.Name = "tabTX"
    Me.tabTX.Size = New System.Drawing.Size(360, 142)
    Me.tabTX.TabIndex = 5
    Me.tabTX.Text = "TX"
    Me.tabTX.UseVisualStyleBackColor = True
    '
    'tabIL
    '
    Me.tabIL.Controls.Add(Me.pnlIL)
    Me.tabIL.Location = New System.Drawing.Point(4, 22)
    Me.tabIL.Name = "tabIL"
    Me.tabIL.Size = New System.Drawing.Size(360, 142)
    Me.tabIL.TabIndex = 1
    Me.tabIL.Text = "IL"
    Me.tabIL.UseVisualStyleBackColor = True
    '
    'tabOH
    '
    Me.tabOH.Controls.Add(Me.pnlOH)
    Me.tabOH.Location = New System.Drawing.Point(4, 22)
    Me.tabOH.Name = "tabOH"
    Me.tabOH.Size = New System.Drawing.Size(360, 142)
    Me.tabOH.TabIndex = 3
    Me.tabOH.Text = "OH"
    Me.tabOH.UseVisualStyleBackColor = True
    '
    'tabLA
    '
    Me.tabLA.Controls.Add(Me.pnlLA)
    Me.tabLA.Location = New System.Drawing.Point(4, 22)
    Me.tabLA.Name = "tabLA"
    Me.tabLA.Size = New System.Drawing.Size(360, 142)
    Me.tabLA.TabIndex = 6
    Me.tabLA.Text = "LA"
    Me.tabLA.UseVisualStyleBackColor = True
    '
    'pnlLA
    '
    Me.pnlLA.Controls.Add(Me.chkLA_Electric)
    Me.pnlLA.Controls.Add(Me.lblLA_Header)
    Me.pnlLA.Location = New System.Drawing.Point(8, 7)
    Me.pnlLA.Name = "pnlLA"
    Me.pnlLA.Size = New System.Drawing.Size(344, 128)
    Me.pnlLA.TabIndex = 0
    Me.pnlLA.Visible = False
    '
    'chkLA_Electric
    '
    Me.chkLA_Electric.Location = New System.Drawing.Point(24, 44)
    Me.chkLA_Electric.Name = "chkLA_Electric"
    Me.chkLA_Electric.Size = New System.Drawing.Size(248, 32)
    Me.chkLA_Electric.TabIndex = 1
    Me.chkLA_Electric.Text = "Participates in electronic funds transfer of quarterly UI payroll taxes."
    '
    'lblLA_Header
    '
    Me.lblLA_Header.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblLA_Header.Location = New System.Drawing.Point(20, 16)
    Me.lblLA_Header.Name = "lblLA_Header"
    Me.lblLA_Header.Size = New System.Drawing.Size(312, 16)
    Me.lblLA_Header.TabIndex = 0
    Me.lblLA_Header.Text = "Data required for Louisiana ES-4 Mag Media Processing."
    '
    'tabNJ
    '
    Me.tabNJ.Controls.Add(Me.pnlNJ)
    Me.tabNJ.Location = New System.Drawing.Point(4, 22)
    Me.tabNJ.Name = "tabNJ"
    Me.tabNJ.Size = New System.Drawing.Size(360, 142)
    Me.tabNJ.TabIndex = 2
    Me.tabNJ.Text = "NJ"
    Me.tabNJ.UseVisualStyleBackColor = True
    '
    'tabIN
    '
    Me.tabIN.Controls.Add(Me.pnlIN)
    Me.tabIN.Location = New System.Drawing.Point(4, 22)
    Me.tabIN.Name = "tabIN"
    Me.tabIN.Size = New System.Drawing.Size(360, 142)
    Me.tabIN.TabIndex = 7
    Me.tabIN.Text = "IN"
    Me.tabIN.UseVisualStyleBackColor = True
    '
    'pnlIN
    '
    Me.pnlIN.Controls.Add(Me.txtIN_LocationNumber)
    Me.pnlIN.Controls.Add(Me.lblIN_LocationNumber)
    Me.pnlIN.Controls.Add(Me.txtIN_Seasonal)
    Me.pnlIN.Controls.Add(Me.lblIN_Seasonal)
    Me.pnlIN.Controls.Add(Me.lblIN_Header)
    Me.pnlIN.Controls.Add(Me.txtIN_County)
    Me.pnlIN.Controls.Add(Me.lblIN_County)
    Me.pnlIN.Location = New System.Drawing.Point(8, 8)
    Me.pnlIN.Name = "pnlIN"
    Me.pnlIN.Size = New System.Drawing.Size(316, 128)
    Me.pnlIN.TabIndex = 0
    Me.pnlIN.Visible = False
    '
    'txtIN_LocationNumber
    '
    Me.txtIN_LocationNumber.Location = New System.Drawing.Point(128, 96)
    Me.txtIN_LocationNumber.Name = "txtIN_LocationNumber"
    Me.txtIN_LocationNumber.Size = New System.Drawing.Size(48, 20)
    Me.txtIN_LocationNumber.TabIndex = 6
    '
    'lblIN_LocationNumber
    '
    Me.lblIN_LocationNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblIN_LocationNumber.Location = New System.Drawing.Point(40, 100)
    Me.lblIN_LocationNumber.Name = "lblIN_LocationNumber"
    Me.lblIN_LocationNumber.Size = New System.Drawing.Size(84, 16)
    Me.lblIN_LocationNumber.TabIndex = 5
    Me.lblIN_LocationNumber.Text = "Location Number"
    '
    'txtIN_Seasonal
    '
    Me.txtIN_Seasonal.Location = New System.Drawing.Point(128, 68)
    Me.txtIN_Seasonal.Name = "txtIN_Seasonal"
    Me.txtIN_Seasonal.Size = New System.Drawing.Size(48, 20)
    Me.txtIN_Seasonal.TabIndex = 4
    '
    'lblIN_Seasonal
    '
    Me.lblIN_Seasonal.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblIN_Seasonal.Location = New System.Drawing.Point(40, 72)
    Me.lblIN_Seasonal.Name = "lblIN_Seasonal"
    Me.lblIN_Seasonal.Size = New System.Drawing.Size(84, 16)
    Me.lblIN_Seasonal.TabIndex = 3
    Me.lblIN_Seasonal.Text = "Seasonal Code:"
    '
    'lblIN_Header
    '
    Me.lblIN_Header.Location = New System.Drawing.Point(12, 12)
    Me.lblIN_Header.Name = "lblIN_Header"
    Me.lblIN_Header.Size = New System.Drawing.Size(272, 16)
    Me.lblIN_Header.TabIndex = 2
    Me.lblIN_Header.Text = "Data Required for the Indiana Form UC-1/UC-5"
    '
    'txtIN_County
    '
    Me.txtIN_County.Location = New System.Drawing.Point(128, 40)
    Me.txtIN_County.Name = "txtIN_County"
    Me.txtIN_County.Size = New System.Drawing.Size(48, 20)
    Me.txtIN_County.TabIndex = 1
    '
    'lblIN_County
    '
    Me.lblIN_County.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblIN_County.Location = New System.Drawing.Point(40, 44)
    Me.lblIN_County.Name = "lblIN_County"
    Me.lblIN_County.Size = New System.Drawing.Size(84, 16)
    Me.lblIN_County.TabIndex = 0
    Me.lblIN_County.Text = "County Code:"
    '
    'tabFL
    '
    Me.tabFL.BackColor = System.Drawing.Color.Transparent
    Me.tabFL.Controls.Add(Me.pnlFL)
    Me.tabFL.Location = New System.Drawing.Point(4, 22)
    Me.tabFL.Name = "tabFL"
    Me.tabFL.Padding = New System.Windows.Forms.Padding(3)
    Me.tabFL.Size = New System.Drawing.Size(360, 142)
    Me.tabFL.TabIndex = 8
    Me.tabFL.Text = "FL"
    Me.tabFL.UseVisualStyleBackColor = True
    '
    'pnlFL
    '
    Me.pnlFL.Controls.Add(Me.chkFL_Electric)
    Me.pnlFL.Controls.Add(Me.lblFL_Header)
    Me.pnlFL.Location = New System.Drawing.Point(8, 7)
    Me.pnlFL.Name = "pnlFL"
    Me.pnlFL.Size = New System.Drawing.Size(344, 128)
    Me.pnlFL.TabIndex = 1
    Me.pnlFL.Visible = False
    '
    'chkFL_Electric
    '
    Me.chkFL_Electric.Location = New System.Drawing.Point(24, 44)
    Me.chkFL_Electric.Name = "chkFL_Electric"
    Me.chkFL_Electric.Size = New System.Drawing.Size(248, 32)
    Me.chkFL_Electric.TabIndex = 1
    Me.chkFL_Electric.Text = "Participates in electronic funds transfer of quarterly UI payroll taxes."
    '
    'lblFL_Header
    '
    Me.lblFL_Header.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblFL_Header.Location = New System.Drawing.Point(20, 16)
    Me.lblFL_Header.Name = "lblFL_Header"
    Me.lblFL_Header.Size = New System.Drawing.Size(312, 16)
    Me.lblFL_Header.TabIndex = 0
    Me.lblFL_Header.Text = "Data required for the Florida UCT-6 Employer's Quarterly Report." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
    '
    'tabAZ
    '
    Me.tabAZ.BackColor = System.Drawing.Color.Transparent
    Me.tabAZ.Controls.Add(Me.pnlAZ)
    Me.tabAZ.Location = New System.Drawing.Point(4, 22)
    Me.tabAZ.Name = "tabAZ"
    Me.tabAZ.Padding = New System.Windows.Forms.Padding(3)
    Me.tabAZ.Size = New System.Drawing.Size(360, 142)
    Me.tabAZ.TabIndex = 9
    Me.tabAZ.Text = "AZ"
    Me.tabAZ.UseVisualStyleBackColor = True
    '
    'pnlAZ
    '
    Me.pnlAZ.Controls.Add(Me.chkAZ_JobTraining)
    Me.pnlAZ.Controls.Add(Me.chkAZ_Branch)
    Me.pnlAZ.Controls.Add(Me.chkAZ_MagMedia)
    Me.pnlAZ.Controls.Add(Me.chkAZ_Reimbursable)
    Me.pnlAZ.Controls.Add(Me.lblAZ_Header)
    Me.pnlAZ.Location = New System.Drawing.Point(8, 7)
    Me.pnlAZ.Name = "pnlAZ"
    Me.pnlAZ.Size = New System.Drawing.Size(344, 128)
    Me.pnlAZ.TabIndex = 1
    Me.pnlAZ.Visible = False
    '
    'chkAZ_JobTraining
    '
    Me.chkAZ_JobTraining.AutoSize = True
    Me.chkAZ_JobTraining.Location = New System.Drawing.Point(38, 110)
    Me.chkAZ_JobTraining.Name = "chkAZ_JobTraining"
    Me.chkAZ_JobTraining.Size = New System.Drawing.Size(166, 17)
    Me.chkAZ_JobTraining.TabIndex = 6
    Me.chkAZ_JobTraining.Text = "Exempt from Job Training Tax"
    Me.chkAZ_JobTraining.UseVisualStyleBackColor = True
    '
    'chkAZ_Branch
    '
    Me.chkAZ_Branch.AutoSize = True
    Me.chkAZ_Branch.Location = New System.Drawing.Point(38, 87)
    Me.chkAZ_Branch.Name = "chkAZ_Branch"
    Me.chkAZ_Branch.Size = New System.Drawing.Size(105, 17)
    Me.chkAZ_Branch.TabIndex = 4
    Me.chkAZ_Branch.Text = "Branch Numbers"
    Me.chkAZ_Branch.UseVisualStyleBackColor = True
    '
    'chkAZ_MagMedia
    '
    Me.chkAZ_MagMedia.AutoSize = True
    Me.chkAZ_MagMedia.Location = New System.Drawing.Point(38, 64)
    Me.chkAZ_MagMedia.Name = "chkAZ_MagMedia"
    Me.chkAZ_MagMedia.Size = New System.Drawing.Size(146, 17)
    Me.chkAZ_MagMedia.TabIndex = 3
    Me.chkAZ_MagMedia.Text = "Filing via Magnetic Media"
    Me.chkAZ_MagMedia.UseVisualStyleBackColor = True
    '
    'chkAZ_Reimbursable
    '
    Me.chkAZ_Reimbursable.AutoSize = True
    Me.chkAZ_Reimbursable.Location = New System.Drawing.Point(38, 41)
    Me.chkAZ_Reimbursable.Name = "chkAZ_Reimbursable"
    Me.chkAZ_Reimbursable.Size = New System.Drawing.Size(136, 17)
    Me.chkAZ_Reimbursable.TabIndex = 2
    Me.chkAZ_Reimbursable.Text = "Reimbursable Employer"
    Me.chkAZ_Reimbursable.UseVisualStyleBackColor = True
    '
    'lblAZ_Header
    '
    Me.lblAZ_Header.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblAZ_Header.Location = New System.Drawing.Point(20, 16)
    Me.lblAZ_Header.Name = "lblAZ_Header"
    Me.lblAZ_Header.Size = New System.Drawing.Size(307, 22)
    Me.lblAZ_Header.TabIndex = 1
    Me.lblAZ_Header.Text = "Data required for Arizona Form UC-018 (check those that apply)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
    '
    'frmCoModStateAdditional
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.CancelButton = Me.btnCancel
    Me.ClientSize = New System.Drawing.Size(370, 193)
    Me.Controls.Add(Me.tbs)
    Me.Controls.Add(Me.btnHelp)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.btnOK)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.Name = "frmCoModStateAdditional"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = " Addtional State Data"
    Me.pnlTX.ResumeLayout(False)
    Me.pnlTX.PerformLayout()
    Me.pnlCA.ResumeLayout(False)
    Me.pnlCA.PerformLayout()
    Me.pnlNJ.ResumeLayout(False)
    Me.pnlNJ.PerformLayout()
    Me.pnlSC.ResumeLayout(False)
    Me.pnlOH.ResumeLayout(False)
    Me.pnlOH.PerformLayout()
    Me.pnlIL.ResumeLayout(False)
    Me.pnlIL.PerformLayout()
    Me.tbs.ResumeLayout(False)
    Me.tabCA.ResumeLayout(False)
    Me.tabSC.ResumeLayout(False)
    Me.tabTX.ResumeLayout(False)
    Me.tabIL.ResumeLayout(False)
    Me.tabOH.ResumeLayout(False)
    Me.tabLA.ResumeLayout(False)
    Me.pnlLA.ResumeLayout(False)
    Me.tabNJ.ResumeLayout(False)
    Me.tabIN.ResumeLayout(False)
    Me.pnlIN.ResumeLayout(False)
    Me.pnlIN.PerformLayout()
    Me.tabFL.ResumeLayout(False)
    Me.pnlFL.ResumeLayout(False)
    Me.tabAZ.ResumeLayout(False)
    Me.pnlAZ.ResumeLayout(False)
    Me.pnlAZ.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
	Friend WithEvents btnHelp As System.Windows.Forms.Button
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents btnOK As System.Windows.Forms.Button
	Friend WithEvents pnlTX As System.Windows.Forms.Panel
	Friend WithEvents txtTX_CountyCode As System.Windows.Forms.TextBox
	Friend WithEvents lblTX_CountyCode As System.Windows.Forms.Label
	Friend WithEvents txtTX_MostEmployees As System.Windows.Forms.TextBox
	Friend WithEvents lblTX_MostEmployees As System.Windows.Forms.Label
	Friend WithEvents pnlCA As System.Windows.Forms.Panel
	Friend WithEvents lblCA_WagePlan As System.Windows.Forms.Label
	Friend WithEvents cboCA_WageCode As System.Windows.Forms.ComboBox
	Friend WithEvents lblCA_Branch As System.Windows.Forms.Label
	Friend WithEvents txtCA_Branch As System.Windows.Forms.TextBox
	Friend WithEvents txtTX_NAICSCode As System.Windows.Forms.TextBox
	Friend WithEvents lblTX_NAICSCode As System.Windows.Forms.Label
	Friend WithEvents pnlNJ As System.Windows.Forms.Panel
	Friend WithEvents lblNJ_Header As System.Windows.Forms.Label
	Friend WithEvents txtNJ_Syn As System.Windows.Forms.TextBox
	Friend WithEvents lblNJ_Syn As System.Windows.Forms.Label
	Friend WithEvents pnlSC As System.Windows.Forms.Panel
	Friend WithEvents lblSC_Header As System.Windows.Forms.Label
	Friend WithEvents lblSC_Establish As System.Windows.Forms.Label
	Friend WithEvents lblSC_Accomplish As System.Windows.Forms.Label
	Friend WithEvents pnlOH As System.Windows.Forms.Panel
	Friend WithEvents lblOH_Header As System.Windows.Forms.Label
	Friend WithEvents txtOH_Unit As System.Windows.Forms.TextBox
	Friend WithEvents lblOH_Unit As System.Windows.Forms.Label
	Friend WithEvents pnlIL As System.Windows.Forms.Panel
	Friend WithEvents txtIL_Plant As System.Windows.Forms.TextBox
	Friend WithEvents lblIL_Plant As System.Windows.Forms.Label
	Friend WithEvents lblIL_Header As System.Windows.Forms.Label
	Friend WithEvents tbs As System.Windows.Forms.TabControl
	Friend WithEvents tabCA As System.Windows.Forms.TabPage
	Friend WithEvents tabIL As System.Windows.Forms.TabPage
	Friend WithEvents tabNJ As System.Windows.Forms.TabPage
	Friend WithEvents tabOH As System.Windows.Forms.TabPage
	Friend WithEvents tabSC As System.Windows.Forms.TabPage
	Friend WithEvents tabTX As System.Windows.Forms.TabPage
  Friend WithEvents tabLA As System.Windows.Forms.TabPage
  Friend WithEvents pnlLA As System.Windows.Forms.Panel
  Friend WithEvents lblLA_Header As System.Windows.Forms.Label
  Friend WithEvents chkLA_Electric As System.Windows.Forms.CheckBox
  Friend WithEvents tabIN As System.Windows.Forms.TabPage
  Friend WithEvents lblIN_County As System.Windows.Forms.Label
  Friend WithEvents txtIN_County As System.Windows.Forms.TextBox
  Friend WithEvents pnlIN As System.Windows.Forms.Panel
  Friend WithEvents lblIN_Header As System.Windows.Forms.Label
  Friend WithEvents txtIN_Seasonal As System.Windows.Forms.TextBox
  Friend WithEvents lblIN_Seasonal As System.Windows.Forms.Label
  Friend WithEvents txtIN_LocationNumber As System.Windows.Forms.TextBox
  Friend WithEvents lblTX_Header As System.Windows.Forms.Label
  Friend WithEvents lblCA_Header As System.Windows.Forms.Label
  Friend WithEvents lblIN_LocationNumber As System.Windows.Forms.Label
  Friend WithEvents dtpSC_Establish As RenbeTix.Controls.DatePicker
  Friend WithEvents tabFL As System.Windows.Forms.TabPage
  Friend WithEvents pnlFL As System.Windows.Forms.Panel
  Friend WithEvents chkFL_Electric As System.Windows.Forms.CheckBox
  Friend WithEvents lblFL_Header As System.Windows.Forms.Label
	Friend WithEvents tabAZ As System.Windows.Forms.TabPage
	Friend WithEvents pnlAZ As System.Windows.Forms.Panel
	Friend WithEvents lblAZ_Header As System.Windows.Forms.Label
	Friend WithEvents chkAZ_Branch As System.Windows.Forms.CheckBox
	Friend WithEvents chkAZ_MagMedia As System.Windows.Forms.CheckBox
	Friend WithEvents chkAZ_Reimbursable As System.Windows.Forms.CheckBox
	Friend WithEvents chkAZ_JobTraining As System.Windows.Forms.CheckBox
	Friend WithEvents dtpSC_Accomplish As RenbeTix.Controls.DatePicker
End Class
End Namespace
