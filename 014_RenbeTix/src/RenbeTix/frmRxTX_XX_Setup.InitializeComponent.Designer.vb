Namespace RenbeTix
Partial Class frmRxTX_XX_Setup
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer. Every state's panel
    'sits on its own tab page of tbs; LayoutStatePanels moves the one panel the report needs onto
    'the form.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txtAR_PriorAmount = New System.Windows.Forms.TextBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.txtMD508_Reported = New System.Windows.Forms.TextBox()
        Me.lblMD508_Line2 = New System.Windows.Forms.Label()
        Me.lblME_Seasonal = New System.Windows.Forms.Label()
        Me.dtpME_End = New RenbeTix.Controls.DatePicker()
        Me.lblME_End = New System.Windows.Forms.Label()
        Me.dtpME_Start = New RenbeTix.Controls.DatePicker()
        Me.lblME_Start = New System.Windows.Forms.Label()
        Me.txtME_Seasonal = New System.Windows.Forms.TextBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.rdoNH_BalanceDue = New System.Windows.Forms.RadioButton()
        Me.rdoNH_Credit = New System.Windows.Forms.RadioButton()
        Me.txtNH_Line16 = New System.Windows.Forms.TextBox()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.tabMD_MW508 = New System.Windows.Forms.TabPage()
        Me.pnlMD_MW508 = New System.Windows.Forms.Panel()
        Me.chkMD_ApplyAsCredit = New System.Windows.Forms.CheckBox()
        Me.txtMD508_Credit = New System.Windows.Forms.TextBox()
        Me.lblMD508_Line3b = New System.Windows.Forms.Label()
        Me.tabAR = New System.Windows.Forms.TabPage()
        Me.pnlAR = New System.Windows.Forms.Panel()
        Me.txtAR_Penalty = New System.Windows.Forms.TextBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.txtAR_Interest = New System.Windows.Forms.TextBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.txtAR_Credit = New System.Windows.Forms.TextBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.tabIN_UC5 = New System.Windows.Forms.TabPage()
        Me.pnlIN_UC5 = New System.Windows.Forms.Panel()
        Me.txtIN_UC5_Location = New System.Windows.Forms.TextBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.txtIN_UC5_Seasonal = New System.Windows.Forms.TextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.txtIN_UC5_County = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.tabVT = New System.Windows.Forms.TabPage()
        Me.pnlVT = New System.Windows.Forms.Panel()
        Me.txtVT_HCContrib = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtVT_UncoveredFTE = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtVT_Credit = New System.Windows.Forms.TextBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.tabMT = New System.Windows.Forms.TabPage()
        Me.pnlMT = New System.Windows.Forms.Panel()
        Me.txtMT_Credit = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.txtMT_Penalty = New System.Windows.Forms.TextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.txtMT_Interest = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.txtMT_PriorAdj = New System.Windows.Forms.TextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.tabXX_UI = New System.Windows.Forms.TabPage()
        Me.pnlXX_UI = New System.Windows.Forms.Panel()
        Me.chkXX_UI_IncludeFEIN = New System.Windows.Forms.CheckBox()
        Me.lblXX_UI_Penalty = New System.Windows.Forms.Label()
        Me.lblXX_UI_Interest = New System.Windows.Forms.Label()
        Me.lblXX_UI_Credit = New System.Windows.Forms.Label()
        Me.txtXX_UI_Penalty = New System.Windows.Forms.TextBox()
        Me.txtXX_UI_Interest = New System.Windows.Forms.TextBox()
        Me.txtXX_UI_Credit = New System.Windows.Forms.TextBox()
        Me.chkXX_UI_Round = New System.Windows.Forms.CheckBox()
        Me.chkXX_UI_IncludeAccount = New System.Windows.Forms.CheckBox()
        Me.tabMA_1700HI = New System.Windows.Forms.TabPage()
        Me.pnlMA_1700HI = New System.Windows.Forms.Panel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtMA_HICredit = New System.Windows.Forms.TextBox()
        Me.grp_MA_1700HI = New System.Windows.Forms.GroupBox()
        Me.rdo_MA_1700HI_No = New System.Windows.Forms.RadioButton()
        Me.rdo_MA_1700HI_Yes = New System.Windows.Forms.RadioButton()
        Me.chkOK_Disk = New System.Windows.Forms.CheckBox()
        Me.tabMA_Form1 = New System.Windows.Forms.TabPage()
        Me.pnlMA_Form1 = New System.Windows.Forms.Panel()
        Me.grp_MA_Form1 = New System.Windows.Forms.GroupBox()
        Me.txtMA_TypeOther = New System.Windows.Forms.TextBox()
        Me.rdo_MA_Form1_Other = New System.Windows.Forms.RadioButton()
        Me.rdo_MA_Form1_Partnership = New System.Windows.Forms.RadioButton()
        Me.rdo_MA_Form1_Estate = New System.Windows.Forms.RadioButton()
        Me.rdo_MA_Form1_Trust = New System.Windows.Forms.RadioButton()
        Me.rdo_MA_Form1_Corporation = New System.Windows.Forms.RadioButton()
        Me.rdo_MA_Form1_Individual = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtMA_PrevDef = New System.Windows.Forms.TextBox()
        Me.txtMA_MaxDef = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.lblMA_PrevDef = New System.Windows.Forms.Label()
        Me.lblMA_MaxDef = New System.Windows.Forms.Label()
        Me.txtMA_Credit = New System.Windows.Forms.TextBox()
        Me.tabAZ = New System.Windows.Forms.TabPage()
        Me.pnlAZ = New System.Windows.Forms.Panel()
        Me.txtAZ_Penalty = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtAZ_Interest = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtAZ_Credit = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.tabOK = New System.Windows.Forms.TabPage()
        Me.pnlOK = New System.Windows.Forms.Panel()
        Me.txtOK_Credit = New System.Windows.Forms.TextBox()
        Me.txtOK_Debit = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtOK_Penalty = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtOK_Interest = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.tabME = New System.Windows.Forms.TabPage()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblPeriod = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.tbs = New System.Windows.Forms.TabControl()
        Me.pnlME = New System.Windows.Forms.Panel()
        Me.chkME_TestData = New System.Windows.Forms.CheckBox()
        Me.chkME_Semiweekly = New System.Windows.Forms.CheckBox()
        Me.pnlButton = New System.Windows.Forms.Panel()
        Me.chkME_FileElectronically = New System.Windows.Forms.CheckBox()
        Me.tabUT = New System.Windows.Forms.TabPage()
        Me.pnlUT = New System.Windows.Forms.Panel()
        Me.lblUT_Interest = New System.Windows.Forms.Label()
        Me.txtUT_Interest = New System.Windows.Forms.TextBox()
        Me.txtUT_Penalty = New System.Windows.Forms.TextBox()
        Me.lblUT_Penalty = New System.Windows.Forms.Label()
        Me.txtUT_Credit = New System.Windows.Forms.TextBox()
        Me.lblUT_Credit = New System.Windows.Forms.Label()
        Me.tabIN_UC1 = New System.Windows.Forms.TabPage()
        Me.txtIN_Credit = New System.Windows.Forms.TextBox()
        Me.lblIN_Credit = New System.Windows.Forms.Label()
        Me.txtIN_Penalty = New System.Windows.Forms.TextBox()
        Me.lblIN_Penalty = New System.Windows.Forms.Label()
        Me.txtIN_Interest = New System.Windows.Forms.TextBox()
        Me.lblIN_Interest = New System.Windows.Forms.Label()
        Me.txtIN_County = New System.Windows.Forms.TextBox()
        Me.lblIN_County = New System.Windows.Forms.Label()
        Me.tabVA = New System.Windows.Forms.TabPage()
        Me.pnlVA = New System.Windows.Forms.Panel()
        Me.txtVA_Penalty = New System.Windows.Forms.TextBox()
        Me.lblVA_Penalty = New System.Windows.Forms.Label()
        Me.txtVA_Interest = New System.Windows.Forms.TextBox()
        Me.lblVA_Interest = New System.Windows.Forms.Label()
        Me.txtVA_Balance = New System.Windows.Forms.TextBox()
        Me.lblVA_Balance = New System.Windows.Forms.Label()
        Me.txtVA_Enclosed = New System.Windows.Forms.TextBox()
        Me.lblVA_Enclosed = New System.Windows.Forms.Label()
        Me.pnlIN_UC1 = New System.Windows.Forms.Panel()
        Me.tabCO = New System.Windows.Forms.TabPage()
        Me.pnlCO = New System.Windows.Forms.Panel()
        Me.txtCO_Penalty = New System.Windows.Forms.TextBox()
        Me.lblCO_Penalty = New System.Windows.Forms.Label()
        Me.txtCO_Interest = New System.Windows.Forms.TextBox()
        Me.lblCO_Interest = New System.Windows.Forms.Label()
        Me.tabWI = New System.Windows.Forms.TabPage()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtWI_EFTPayments = New System.Windows.Forms.TextBox()
        Me.txtWI_ReportLate = New System.Windows.Forms.TextBox()
        Me.txtWI_AfterDueDate = New System.Windows.Forms.TextBox()
        Me.txtWI_Credit = New System.Windows.Forms.TextBox()
        Me.pnlWI = New System.Windows.Forms.Panel()
        Me.txtCOReportMethod = New System.Windows.Forms.Label()
        Me.rdoCO_Form = New System.Windows.Forms.RadioButton()
        Me.rdoCO_MagMedia = New System.Windows.Forms.RadioButton()
        Me.rdoCO_Internet = New System.Windows.Forms.RadioButton()
        Me.txtWI_AcctNum = New System.Windows.Forms.TextBox()
        Me.txtWI_AmtEnclosed = New System.Windows.Forms.TextBox()
        Me.lblWI_Enclosed = New System.Windows.Forms.Label()
        Me.lblWI_Acct = New System.Windows.Forms.Label()
        Me.tabWA = New System.Windows.Forms.TabPage()
        Me.pnlWA = New System.Windows.Forms.Panel()
        Me.grpAdjustments = New System.Windows.Forms.GroupBox()
        Me.txt_WA_5208_Balance = New System.Windows.Forms.TextBox()
        Me.WaNoteLabel = New System.Windows.Forms.Label()
        Me.txt_WA_5208_LatePayment = New System.Windows.Forms.TextBox()
        Me.txt_WA_5208_Interest = New System.Windows.Forms.TextBox()
        Me.WaFootnoteLabel = New System.Windows.Forms.Label()
        Me.WaHeaderLabel = New System.Windows.Forms.Label()
        Me.WaDescriptionLabel = New System.Windows.Forms.Label()
        Me.txt_WA_5208_LateReport = New System.Windows.Forms.TextBox()
        Me.grp_WA_5208_A = New System.Windows.Forms.GroupBox()
        Me.txt_WA_5208_ExemptCount = New System.Windows.Forms.TextBox()
        Me.lbl_WA_5208_ExemptCount = New System.Windows.Forms.Label()
        Me.txt_WA_5208_ExemptAmount = New System.Windows.Forms.TextBox()
        Me.lbl_WA_5208_ExemptAmount = New System.Windows.Forms.Label()
        Me.grp_WA_5208_B = New System.Windows.Forms.GroupBox()
        Me.txt_WA_5208_Remit = New System.Windows.Forms.TextBox()
        Me.lbl_WA_5208_Remit = New System.Windows.Forms.Label()
        Me.tabSC = New System.Windows.Forms.TabPage()
        Me.pnlSC = New System.Windows.Forms.Panel()
        Me.txtSC_Credit = New System.Windows.Forms.TextBox()
        Me.lblSC_Credit = New System.Windows.Forms.Label()
        Me.txtSC_Penalty = New System.Windows.Forms.TextBox()
        Me.lblSC_Penalty = New System.Windows.Forms.Label()
        Me.txtSC_Interest = New System.Windows.Forms.TextBox()
        Me.lblSC_Interest = New System.Windows.Forms.Label()
        Me.dtpSC_Accomplish = New RenbeTix.Controls.DatePicker()
        Me.dtpSC_Establish = New RenbeTix.Controls.DatePicker()
        Me.lblSC_Accomplish = New System.Windows.Forms.Label()
        Me.lblSC_Establish = New System.Windows.Forms.Label()
        Me.txtCO_Credit = New System.Windows.Forms.TextBox()
        Me.lblCO_Credit = New System.Windows.Forms.Label()
        Me.txtCO_Debit = New System.Windows.Forms.TextBox()
        Me.lblCO_Debit = New System.Windows.Forms.Label()
        Me.tabWA_IIF = New System.Windows.Forms.TabPage()
        Me.chk_WA_Zero = New System.Windows.Forms.CheckBox()
        Me.rdo_WA_Other = New System.Windows.Forms.RadioButton()
        Me.rdo_WA_Partnership = New System.Windows.Forms.RadioButton()
        Me.rdo_WA_Individual = New System.Windows.Forms.RadioButton()
        Me.rdo_WA_LLC = New System.Windows.Forms.RadioButton()
        Me.rdo_WA_Corp = New System.Windows.Forms.RadioButton()
        Me.lbl_WA_Org = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txt_WA_IIF_Work = New System.Windows.Forms.TextBox()
        Me.lbl_WA_IIF_Work = New System.Windows.Forms.Label()
        Me.txt_WA_IIF_SubClass = New System.Windows.Forms.TextBox()
        Me.lbl_WA_IIF_SubClass = New System.Windows.Forms.Label()
        Me.txt_WA_IIF_Class = New System.Windows.Forms.TextBox()
        Me.lbl_WA_IIF_Class = New System.Windows.Forms.Label()
        Me.txt_WA_IIF_Account = New System.Windows.Forms.TextBox()
        Me.lbl_WA_IIF_Account = New System.Windows.Forms.Label()
        Me.cbo_WA_IIF_Base = New System.Windows.Forms.ComboBox()
        Me.lbl_WA_IIF_Base = New System.Windows.Forms.Label()
        Me.pnlWA_IIF = New System.Windows.Forms.GroupBox()
        Me.grp_WA_IIF_job = New System.Windows.Forms.GroupBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.grp_WA_IIF_adj = New System.Windows.Forms.GroupBox()
        Me.txt_WA_IIF_Penalty = New System.Windows.Forms.TextBox()
        Me.txt_WA_IIF_Interest = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txt_WA_IIF_Balance = New System.Windows.Forms.TextBox()
        Me.tabMI = New System.Windows.Forms.TabPage()
        Me.txtMI_Enclosed = New System.Windows.Forms.TextBox()
        Me.lblMI_Enclosed = New System.Windows.Forms.Label()
        Me.txtMI_Balance = New System.Windows.Forms.TextBox()
        Me.lblMI_Balance = New System.Windows.Forms.Label()
        Me.pnlMI = New System.Windows.Forms.Panel()
        Me.tabAL = New System.Windows.Forms.TabPage()
        Me.txtAL_Penalty = New System.Windows.Forms.TextBox()
        Me.lblAL_Penalty = New System.Windows.Forms.Label()
        Me.txtAL_Interest = New System.Windows.Forms.TextBox()
        Me.lblAL_Interest = New System.Windows.Forms.Label()
        Me.txtAL_Credit = New System.Windows.Forms.TextBox()
        Me.lblAL_Credit = New System.Windows.Forms.Label()
        Me.pnlAL = New System.Windows.Forms.Panel()
        Me.txtKY_PriorAmt = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtKY_Penalty = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtKY_Interest = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.pnlKY = New System.Windows.Forms.Panel()
        Me.tavIL = New System.Windows.Forms.TabPage()
        Me.pnlIL = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtIL_Overpayment = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtIL_Underpayment = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtIL_Interest = New System.Windows.Forms.TextBox()
        Me.txtIL_Penalty = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.grp_IL_UI340 = New System.Windows.Forms.GroupBox()
        Me.lbl_IL_UI340_Doc = New System.Windows.Forms.Label()
        Me.txtIL_DocCtrlNum = New System.Windows.Forms.TextBox()
        Me.tabKY = New System.Windows.Forms.TabPage()
        Me.tabLA = New System.Windows.Forms.TabPage()
        Me.pnlLA = New System.Windows.Forms.Panel()
        Me.txtLA_Penalty = New System.Windows.Forms.TextBox()
        Me.lblLA_Penalty = New System.Windows.Forms.Label()
        Me.txtLA_Interest = New System.Windows.Forms.TextBox()
        Me.lblLA_Interest = New System.Windows.Forms.Label()
        Me.txtLA_Delinquency = New System.Windows.Forms.TextBox()
        Me.lblLA_Delinquency = New System.Windows.Forms.Label()
        Me.txtLA_Overpayment = New System.Windows.Forms.TextBox()
        Me.lblLA_Overpayment = New System.Windows.Forms.Label()
        Me.tabMD = New System.Windows.Forms.TabPage()
        Me.pnlMD = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtMD_Penalty = New System.Windows.Forms.TextBox()
        Me.txtMD_Interest = New System.Windows.Forms.TextBox()
        Me.txtMD_Credit = New System.Windows.Forms.TextBox()
        Me.txtMD_Balance = New System.Windows.Forms.TextBox()
        Me.tabKS = New System.Windows.Forms.TabPage()
        Me.pnlKS = New System.Windows.Forms.Panel()
        Me.txtKS_Overpayment = New System.Windows.Forms.TextBox()
        Me.lblKS_Overpayment = New System.Windows.Forms.Label()
        Me.txtKS_Interest = New System.Windows.Forms.TextBox()
        Me.lblKS_Interest = New System.Windows.Forms.Label()
        Me.txtKS_Penalty = New System.Windows.Forms.TextBox()
        Me.lblKS_Penalty = New System.Windows.Forms.Label()
        Me.txtKS_PriorAmount = New System.Windows.Forms.TextBox()
        Me.lblKS_PriorAmount = New System.Windows.Forms.Label()
        Me.lblKS_SUTA = New System.Windows.Forms.Label()
        Me.txtKS_SUTA = New System.Windows.Forms.TextBox()
        Me.tabNV = New System.Windows.Forms.TabPage()
        Me.pnlNV = New System.Windows.Forms.Panel()
        Me.txtNV_Credit = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtNV_LateFile = New System.Windows.Forms.TextBox()
        Me.txtNV_Interest = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtNV_LateAddit = New System.Windows.Forms.TextBox()
        Me.tbsNE = New System.Windows.Forms.TabPage()
        Me.pnlNE = New System.Windows.Forms.Panel()
        Me.txtNE_Adjustment = New System.Windows.Forms.TextBox()
        Me.lblNE_Adjustment = New System.Windows.Forms.Label()
        Me.txtNE_Overpayment = New System.Windows.Forms.TextBox()
        Me.lblNE_Overpayment = New System.Windows.Forms.Label()
        Me.tabIA = New System.Windows.Forms.TabPage()
        Me.tabMO = New System.Windows.Forms.TabPage()
        Me.pnlMO = New System.Windows.Forms.Panel()
        Me.chkMO_Sold = New System.Windows.Forms.CheckBox()
        Me.tabDC = New System.Windows.Forms.TabPage()
        Me.pnlDC = New System.Windows.Forms.Panel()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.txtDC_Interest = New System.Windows.Forms.TextBox()
        Me.txtDC_Penalty = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtDC_Credit = New System.Windows.Forms.TextBox()
        Me.grpDC_UC30 = New System.Windows.Forms.GroupBox()
        Me.chkDC_SelfInsured = New System.Windows.Forms.CheckBox()
        Me.chkDC_MagMedia = New System.Windows.Forms.CheckBox()
        Me.tabOH = New System.Windows.Forms.TabPage()
        Me.pnlOH = New System.Windows.Forms.Panel()
        Me.txtOH_Interest = New System.Windows.Forms.TextBox()
        Me.lblOH_Interest = New System.Windows.Forms.Label()
        Me.txtOH_Forfeiture = New System.Windows.Forms.TextBox()
        Me.lblOH_Forfeiture = New System.Windows.Forms.Label()
        Me.tabTN = New System.Windows.Forms.TabPage()
        Me.pnlTN = New System.Windows.Forms.Panel()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.txtTN_Debit = New System.Windows.Forms.TextBox()
        Me.txtTN_Credit = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.TnCaptionLabel = New System.Windows.Forms.Label()
        Me.txtTN_Interest = New System.Windows.Forms.TextBox()
        Me.txtTN_JSFInterest = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.txtTN_Penalty = New System.Windows.Forms.TextBox()
        Me.tabTX = New System.Windows.Forms.TabPage()
        Me.pnlTX = New System.Windows.Forms.Panel()
        Me.grpTX_Adjustments = New System.Windows.Forms.GroupBox()
        Me.lblTX_BalanceDue = New System.Windows.Forms.Label()
        Me.txtTX_BalanceDue = New System.Windows.Forms.TextBox()
        Me.lblTX_Interest = New System.Windows.Forms.Label()
        Me.lblTX_Penalty = New System.Windows.Forms.Label()
        Me.txtTX_Penalty = New System.Windows.Forms.TextBox()
        Me.txtTX_Interest = New System.Windows.Forms.TextBox()
        Me.grpTX_Options = New System.Windows.Forms.GroupBox()
        Me.lblTX_County = New System.Windows.Forms.Label()
        Me.chkTX_State = New System.Windows.Forms.CheckBox()
        Me.txtTX_County = New System.Windows.Forms.TextBox()
        Me.tabFL = New System.Windows.Forms.TabPage()
        Me.pnlFL = New System.Windows.Forms.Panel()
        Me.grpFL_Adjustments = New System.Windows.Forms.GroupBox()
        Me.txtFL_Interest = New System.Windows.Forms.TextBox()
        Me.lblFL_Interest = New System.Windows.Forms.Label()
        Me.txtFL_Penalty = New System.Windows.Forms.TextBox()
        Me.lblFL_Penalty = New System.Windows.Forms.Label()
        Me.tabCT = New System.Windows.Forms.TabPage()
        Me.pnlCT = New System.Windows.Forms.Panel()
        Me.txtCT_Penalty = New System.Windows.Forms.TextBox()
        Me.lblCT_Penalty = New System.Windows.Forms.Label()
        Me.txtCT_Interest = New System.Windows.Forms.TextBox()
        Me.lblCT_Interest = New System.Windows.Forms.Label()
        Me.txtCT_LateFee = New System.Windows.Forms.TextBox()
        Me.lblCT_LateFee = New System.Windows.Forms.Label()
        Me.grpMO_Adjustments = New System.Windows.Forms.GroupBox()
        Me.lblMO_Penalty = New System.Windows.Forms.Label()
        Me.txtMO_Penalty = New System.Windows.Forms.TextBox()
        Me.lblMO_Assessment = New System.Windows.Forms.Label()
        Me.lblMO_Interest = New System.Windows.Forms.Label()
        Me.txtMO_Interest = New System.Windows.Forms.TextBox()
        Me.txtMO_Assessment = New System.Windows.Forms.TextBox()
        Me.txtMO_Outstanding = New System.Windows.Forms.TextBox()
        Me.lblMO_Outstanding = New System.Windows.Forms.Label()
        Me.txtMO_Adjustment = New System.Windows.Forms.TextBox()
        Me.lblMO_Adjustment = New System.Windows.Forms.Label()
        Me.chkMO_AddressChanged = New System.Windows.Forms.CheckBox()
        Me.chkMO_CeasedEmployment = New System.Windows.Forms.CheckBox()
        Me.grpFL_Options = New System.Windows.Forms.GroupBox()
        Me.chkFL_SoleProprietor = New System.Windows.Forms.CheckBox()
        Me.chkFL_Domestic = New System.Windows.Forms.CheckBox()
        Me.tabCA_DE6 = New System.Windows.Forms.TabPage()
        Me.pnlCA_DE6 = New System.Windows.Forms.Panel()
        Me.grp_CA_DE6 = New System.Windows.Forms.GroupBox()
        Me.pnl_CA_DE6 = New System.Windows.Forms.Panel()
        Me.grp_CA_DE6_ExemptionStatus = New System.Windows.Forms.GroupBox()
        Me.chk_CA_DE6_Sickpay = New System.Windows.Forms.CheckBox()
        Me.chk_CA_DE6_Stockholder = New System.Windows.Forms.CheckBox()
        Me.chk_CA_DE6_Religious = New System.Windows.Forms.CheckBox()
        Me.dtp_CA_DE6_FinalDate = New RenbeTix.Controls.DatePicker()
        Me.lbl_CA_DE6_FinalDate = New System.Windows.Forms.Label()
        Me.chk_CA_DE6_NoPayroll = New System.Windows.Forms.CheckBox()
        Me.chk_CA_DE6_Final = New System.Windows.Forms.CheckBox()
        Me.chk_CA_DE6_VoluntaryDI = New System.Windows.Forms.CheckBox()
        Me.tabCA_DE7 = New System.Windows.Forms.TabPage()
        Me.pnlCA_DE7 = New System.Windows.Forms.Panel()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.dtp_CA_DE7_FinalDate = New RenbeTix.Controls.DatePicker()
        Me.lbl_CA_DE7_FinalDate = New System.Windows.Forms.Label()
        Me.chk_CA_DE7_NoPayroll = New System.Windows.Forms.CheckBox()
        Me.chk_CA_DE7_Final = New System.Windows.Forms.CheckBox()
        Me.tabCA_DE88 = New System.Windows.Forms.TabPage()
        Me.pnlCA_DE88 = New System.Windows.Forms.Panel()
        Me.grpCADE88 = New System.Windows.Forms.GroupBox()
        Me.rdoCADE88_Quarterly = New System.Windows.Forms.RadioButton()
        Me.rdoCADE88_Monthly = New System.Windows.Forms.RadioButton()
        Me.rdoCADE88_SemiWeekly = New System.Windows.Forms.RadioButton()
        Me.rdoCADE88_NextDay = New System.Windows.Forms.RadioButton()
        Me.txtCA_DE88_Interest = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtCA_DE88_Penalty = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.tabPA = New System.Windows.Forms.TabPage()
        Me.pnlPA = New System.Windows.Forms.Panel()
        Me.txtPA_Interest = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.txtPA_Penalty = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.tabNJ = New System.Windows.Forms.TabPage()
        Me.pnlNJ = New System.Windows.Forms.Panel()
        Me.grpNJ_Disabilty = New System.Windows.Forms.GroupBox()
        Me.lblNJ_Workers = New System.Windows.Forms.Label()
        Me.rdoNJ_Combination = New System.Windows.Forms.RadioButton()
        Me.rdoNJ_Private = New System.Windows.Forms.RadioButton()
        Me.rdoNJ_State = New System.Windows.Forms.RadioButton()
        Me.txtNJ_Workers = New System.Windows.Forms.TextBox()
        Me.grpNJ_Overpayment = New System.Windows.Forms.GroupBox()
        Me.rdoNJ_Refund = New System.Windows.Forms.RadioButton()
        Me.rdoNJ_Credit = New System.Windows.Forms.RadioButton()
        Me.tabNY = New System.Windows.Forms.TabPage()
        Me.pnlNY = New System.Windows.Forms.Panel()
        Me.grpNY_Options = New System.Windows.Forms.GroupBox()
        Me.chkNY_Amended = New System.Windows.Forms.CheckBox()
        Me.chkNY_WTRefund = New System.Windows.Forms.CheckBox()
        Me.chkNY_UIRefund = New System.Windows.Forms.CheckBox()
        Me.txtNY_Underpaid = New System.Windows.Forms.TextBox()
        Me.lblNY_Underpaid = New System.Windows.Forms.Label()
        Me.chkNY_Seasonal = New System.Windows.Forms.CheckBox()
        Me.tabMN = New System.Windows.Forms.TabPage()
        Me.pnlMN = New System.Windows.Forms.Panel()
        Me.txtMN_PriorQtrs = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.txtMN_Penalty = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.txtMN_Interest = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.tabNC = New System.Windows.Forms.TabPage()
        Me.pnlNC = New System.Windows.Forms.Panel()
        Me.txtNC_PenaltyPayment = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.txtNC_PenaltyFile = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.txtNC_Interest = New System.Windows.Forms.TextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.chkNY_TestPrint = New System.Windows.Forms.CheckBox()
        Me.pnlIA = New System.Windows.Forms.Panel()
        Me.grpIA_Other = New System.Windows.Forms.GroupBox()
        Me.txtIA_Exceeding = New System.Windows.Forms.TextBox()
        Me.lblIA_Exceeding = New System.Windows.Forms.Label()
        Me.txtIA_County = New System.Windows.Forms.TextBox()
        Me.lblIA_County = New System.Windows.Forms.Label()
        Me.grpIA_Reasons = New System.Windows.Forms.GroupBox()
        Me.chkIA_Reason6 = New System.Windows.Forms.CheckBox()
        Me.chkIA_Reason5 = New System.Windows.Forms.CheckBox()
        Me.chkIA_Reason4 = New System.Windows.Forms.CheckBox()
        Me.chkIA_Reason3 = New System.Windows.Forms.CheckBox()
        Me.chkIA_Reason2 = New System.Windows.Forms.CheckBox()
        Me.chkIA_Reason1 = New System.Windows.Forms.CheckBox()
        Me.lblIA_MediaType = New System.Windows.Forms.Label()
        Me.rdoIA_CD = New System.Windows.Forms.RadioButton()
        Me.grpIA_PaymentMethod = New System.Windows.Forms.GroupBox()
        Me.rdoIA_CreditMemo = New System.Windows.Forms.RadioButton()
        Me.rdoIA_None = New System.Windows.Forms.RadioButton()
        Me.rdoIA_eCheck = New System.Windows.Forms.RadioButton()
        Me.rdoIA_PaperCheck = New System.Windows.Forms.RadioButton()
        Me.rdoIA_CreditCard = New System.Windows.Forms.RadioButton()
        Me.tabGA = New System.Windows.Forms.TabPage()
        Me.pnlGA = New System.Windows.Forms.Panel()
        Me.txtGA_Balance = New System.Windows.Forms.TextBox()
        Me.lblGA_Balance = New System.Windows.Forms.Label()
        Me.txtGA_Penalty = New System.Windows.Forms.TextBox()
        Me.lblGA_Penalty = New System.Windows.Forms.Label()
        Me.txtGA_Interest = New System.Windows.Forms.TextBox()
        Me.lblGA_Interest = New System.Windows.Forms.Label()
        Me.tabHI = New System.Windows.Forms.TabPage()
        Me.HiPanel = New System.Windows.Forms.Panel()
        Me.txtHI_Remittance = New System.Windows.Forms.TextBox()
        Me.lblHI_Remittance = New System.Windows.Forms.Label()
        Me.txtHI_Penalty = New System.Windows.Forms.TextBox()
        Me.lblHI_Penalty = New System.Windows.Forms.Label()
        Me.txtHI_Interest = New System.Windows.Forms.TextBox()
        Me.lblHI_Interest = New System.Windows.Forms.Label()
        Me.txtHI_Overpayment = New System.Windows.Forms.TextBox()
        Me.lblHI_Overpayment = New System.Windows.Forms.Label()
        Me.lblIA_PreparerEmail = New System.Windows.Forms.Label()
        Me.lblIA_DateSubmitted = New System.Windows.Forms.Label()
        Me.txtIA_Email = New System.Windows.Forms.TextBox()
        Me.dtpIA_DateSubmitted = New RenbeTix.Controls.DatePicker()
        Me.grpIA_Adjustments = New System.Windows.Forms.GroupBox()
        Me.txtIA_AmountPaid = New System.Windows.Forms.TextBox()
        Me.lblIA_AmountPaid = New System.Windows.Forms.Label()
        Me.lblIA_Interest = New System.Windows.Forms.Label()
        Me.txtIA_CreditDue = New System.Windows.Forms.TextBox()
        Me.txtIA_Interest = New System.Windows.Forms.TextBox()
        Me.lblIA_CreditDue = New System.Windows.Forms.Label()
        Me.lblIA_Penalty = New System.Windows.Forms.Label()
        Me.txtIA_AmountDue = New System.Windows.Forms.TextBox()
        Me.txtIA_Penalty = New System.Windows.Forms.TextBox()
        Me.lblIA_AmountDue = New System.Windows.Forms.Label()
        Me.tabNH = New System.Windows.Forms.TabPage()
        Me.NhPanel = New System.Windows.Forms.Panel()
        Me.txtNH_LateReport = New System.Windows.Forms.TextBox()
        Me.lblNH_LateReport = New System.Windows.Forms.Label()
        Me.txtNH_LatePayment = New System.Windows.Forms.TextBox()
        Me.lblNH_LatePayment = New System.Windows.Forms.Label()
        Me.rdoIA_Paper = New System.Windows.Forms.RadioButton()
        Me.grpMO_Options = New System.Windows.Forms.GroupBox()
        Me.tabCT941 = New System.Windows.Forms.TabPage()
        Me.Ct941Panel = New System.Windows.Forms.Panel()
        Me.grpCT941_Schedule = New System.Windows.Forms.GroupBox()
        Me.txtCT941_Penalty = New System.Windows.Forms.TextBox()
        Me.lblCT941_Penalty = New System.Windows.Forms.Label()
        Me.grpCT941_Adjustments = New System.Windows.Forms.GroupBox()
        Me.rdoCT941_Weekly = New System.Windows.Forms.RadioButton()
        Me.rdoCT941_Monthly = New System.Windows.Forms.RadioButton()
        Me.rdoCT941_Quarterly = New System.Windows.Forms.RadioButton()
        Me.lblCT941_Credit = New System.Windows.Forms.Label()
        Me.txtCT941_Credit = New System.Windows.Forms.TextBox()
        Me.lblCT941_Interest = New System.Windows.Forms.Label()
        Me.txtCT941_Interest = New System.Windows.Forms.TextBox()
        Me.lblCT941_Refund = New System.Windows.Forms.Label()
        Me.txtCT941_Refund = New System.Windows.Forms.TextBox()
        Me.tabOR = New System.Windows.Forms.TabPage()
        Me.OrPanel = New System.Windows.Forms.Panel()
        Me.txtOR_Penalty = New System.Windows.Forms.TextBox()
        Me.lblOR_Penalty = New System.Windows.Forms.Label()
        Me.chkOR_MagMedia = New System.Windows.Forms.CheckBox()
        Me.chkOR_Lane = New System.Windows.Forms.CheckBox()
        Me.OrTriMetCheckBox = New System.Windows.Forms.CheckBox()
        Me.chkOR_Offset = New System.Windows.Forms.CheckBox()
        Me.chkOR_Monthly = New System.Windows.Forms.CheckBox()
        Me.grpOR_Form132 = New System.Windows.Forms.GroupBox()
        Me.OrOqGroup = New System.Windows.Forms.GroupBox()
        Me.tabRI = New System.Windows.Forms.TabPage()
        Me.RiPanel = New System.Windows.Forms.Panel()
        Me.RiEftCheckBox = New System.Windows.Forms.CheckBox()
        Me.chkRI_MagMedia = New System.Windows.Forms.CheckBox()
        Me.chkRI_Change = New System.Windows.Forms.CheckBox()
        Me.lblRI_FilingMethod = New System.Windows.Forms.Label()
        Me.rdoRI_Internet = New System.Windows.Forms.RadioButton()
        Me.rdoRI_CD = New System.Windows.Forms.RadioButton()
        Me.rdoRI_Diskette = New System.Windows.Forms.RadioButton()
        Me.tabSD = New System.Windows.Forms.TabPage()
        Me.pnlSD = New System.Windows.Forms.Panel()
        Me.txtSD_LatePayment = New System.Windows.Forms.TextBox()
        Me.lblSD_LatePayment = New System.Windows.Forms.Label()
        Me.txtSD_LateFiling = New System.Windows.Forms.TextBox()
        Me.lblSD_LateFiling = New System.Windows.Forms.Label()
        Me.txtSD_Interest = New System.Windows.Forms.TextBox()
        Me.lblSD_Interest = New System.Windows.Forms.Label()
        Me.txtSD_Adjustments = New System.Windows.Forms.TextBox()
        Me.lblSD_Adjustments = New System.Windows.Forms.Label()
        Me.chkSD_MultipleLocales = New System.Windows.Forms.CheckBox()
        Me.tabID = New System.Windows.Forms.TabPage()
        Me.pnlID = New System.Windows.Forms.Panel()
        Me.txtID_Balance = New System.Windows.Forms.TextBox()
        Me.lblID_Balance = New System.Windows.Forms.Label()
        Me.txtID_Penalty = New System.Windows.Forms.TextBox()
        Me.lblID_Penalty = New System.Windows.Forms.Label()
        Me.chkID_EFT = New System.Windows.Forms.CheckBox()
        Me.chkID_MagMedia = New System.Windows.Forms.CheckBox()
        Me.tabMS = New System.Windows.Forms.TabPage()
        Me.pnlMS = New System.Windows.Forms.Panel()
        Me.txtMS_Damages = New System.Windows.Forms.TextBox()
        Me.txtMS_Interest = New System.Windows.Forms.TextBox()
        Me.lblMS_Interest = New System.Windows.Forms.Label()
        Me.lblMS_Damages = New System.Windows.Forms.Label()
        Me.tabWV = New System.Windows.Forms.TabPage()
        Me.pnlWV = New System.Windows.Forms.Panel()
        Me.txtWV_Balance = New System.Windows.Forms.TextBox()
        Me.lblWV_Balance = New System.Windows.Forms.Label()
        Me.txtWV_Credit = New System.Windows.Forms.TextBox()
        Me.lblWV_Credit = New System.Windows.Forms.Label()
        Me.txtWV_Interest = New System.Windows.Forms.TextBox()
        Me.lblWV_Interest = New System.Windows.Forms.Label()
        Me.txtWV_Penalty = New System.Windows.Forms.TextBox()
        Me.lblWV_Penalty = New System.Windows.Forms.Label()
        Me.tabND = New System.Windows.Forms.TabPage()
        Me.pnlND = New System.Windows.Forms.Panel()
        Me.txtND_Balance = New System.Windows.Forms.TextBox()
        Me.lblND_Balance = New System.Windows.Forms.Label()
        Me.txtND_Interest = New System.Windows.Forms.TextBox()
        Me.lblND_Interest = New System.Windows.Forms.Label()
        Me.txtND_Penalty = New System.Windows.Forms.TextBox()
        Me.lblND_Penalty = New System.Windows.Forms.Label()
        Me.tabDE = New System.Windows.Forms.TabPage()
        Me.pnlDE = New System.Windows.Forms.Panel()
        Me.chkDE_MagMedia = New System.Windows.Forms.CheckBox()
        Me.txtDE_Penalty = New System.Windows.Forms.TextBox()
        Me.lblDE_Penalty = New System.Windows.Forms.Label()
        Me.txtDE_Interest = New System.Windows.Forms.TextBox()
        Me.lblDE_Interest = New System.Windows.Forms.Label()
        Me.txtDE_Credit = New System.Windows.Forms.TextBox()
        Me.lblDE_Credit = New System.Windows.Forms.Label()
        Me.tabAK = New System.Windows.Forms.TabPage()
        Me.pnlAK = New System.Windows.Forms.Panel()
        Me.txtAK_GeoCode = New System.Windows.Forms.TextBox()
        Me.lblAK_GeoCode = New System.Windows.Forms.Label()
        Me.tbs.SuspendLayout()
        Me.tabMD_MW508.SuspendLayout()
        Me.pnlMD_MW508.SuspendLayout()
        Me.tabAR.SuspendLayout()
        Me.pnlAR.SuspendLayout()
        Me.tabIN_UC5.SuspendLayout()
        Me.pnlIN_UC5.SuspendLayout()
        Me.tabVT.SuspendLayout()
        Me.pnlVT.SuspendLayout()
        Me.tabMT.SuspendLayout()
        Me.pnlMT.SuspendLayout()
        Me.tabXX_UI.SuspendLayout()
        Me.pnlXX_UI.SuspendLayout()
        Me.tabMA_1700HI.SuspendLayout()
        Me.pnlMA_1700HI.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.grp_MA_1700HI.SuspendLayout()
        Me.tabMA_Form1.SuspendLayout()
        Me.pnlMA_Form1.SuspendLayout()
        Me.grp_MA_Form1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.tabAZ.SuspendLayout()
        Me.pnlAZ.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.tabOK.SuspendLayout()
        Me.pnlOK.SuspendLayout()
        Me.tabME.SuspendLayout()
        Me.pnlME.SuspendLayout()
        Me.pnlButton.SuspendLayout()
        Me.tabUT.SuspendLayout()
        Me.pnlUT.SuspendLayout()
        Me.tabIN_UC1.SuspendLayout()
        Me.tabVA.SuspendLayout()
        Me.pnlVA.SuspendLayout()
        Me.pnlIN_UC1.SuspendLayout()
        Me.tabCO.SuspendLayout()
        Me.pnlCO.SuspendLayout()
        Me.tabWI.SuspendLayout()
        Me.pnlWI.SuspendLayout()
        Me.tabWA.SuspendLayout()
        Me.pnlWA.SuspendLayout()
        Me.grpAdjustments.SuspendLayout()
        Me.grp_WA_5208_A.SuspendLayout()
        Me.grp_WA_5208_B.SuspendLayout()
        Me.tabSC.SuspendLayout()
        Me.pnlSC.SuspendLayout()
        Me.tabWA_IIF.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlWA_IIF.SuspendLayout()
        Me.grp_WA_IIF_job.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.grp_WA_IIF_adj.SuspendLayout()
        Me.tabMI.SuspendLayout()
        Me.pnlMI.SuspendLayout()
        Me.tabAL.SuspendLayout()
        Me.pnlAL.SuspendLayout()
        Me.pnlKY.SuspendLayout()
        Me.tavIL.SuspendLayout()
        Me.pnlIL.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grp_IL_UI340.SuspendLayout()
        Me.tabKY.SuspendLayout()
        Me.tabLA.SuspendLayout()
        Me.pnlLA.SuspendLayout()
        Me.tabMD.SuspendLayout()
        Me.pnlMD.SuspendLayout()
        Me.tabKS.SuspendLayout()
        Me.pnlKS.SuspendLayout()
        Me.tabNV.SuspendLayout()
        Me.pnlNV.SuspendLayout()
        Me.tbsNE.SuspendLayout()
        Me.pnlNE.SuspendLayout()
        Me.tabIA.SuspendLayout()
        Me.tabMO.SuspendLayout()
        Me.pnlMO.SuspendLayout()
        Me.tabDC.SuspendLayout()
        Me.pnlDC.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.grpDC_UC30.SuspendLayout()
        Me.tabOH.SuspendLayout()
        Me.pnlOH.SuspendLayout()
        Me.tabTN.SuspendLayout()
        Me.pnlTN.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.tabTX.SuspendLayout()
        Me.pnlTX.SuspendLayout()
        Me.grpTX_Adjustments.SuspendLayout()
        Me.grpTX_Options.SuspendLayout()
        Me.tabFL.SuspendLayout()
        Me.pnlFL.SuspendLayout()
        Me.grpFL_Adjustments.SuspendLayout()
        Me.tabCT.SuspendLayout()
        Me.pnlCT.SuspendLayout()
        Me.grpMO_Adjustments.SuspendLayout()
        Me.grpFL_Options.SuspendLayout()
        Me.tabCA_DE6.SuspendLayout()
        Me.pnlCA_DE6.SuspendLayout()
        Me.grp_CA_DE6.SuspendLayout()
        Me.pnl_CA_DE6.SuspendLayout()
        Me.grp_CA_DE6_ExemptionStatus.SuspendLayout()
        Me.tabCA_DE7.SuspendLayout()
        Me.pnlCA_DE7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.tabCA_DE88.SuspendLayout()
        Me.pnlCA_DE88.SuspendLayout()
        Me.grpCADE88.SuspendLayout()
        Me.tabPA.SuspendLayout()
        Me.pnlPA.SuspendLayout()
        Me.tabNJ.SuspendLayout()
        Me.pnlNJ.SuspendLayout()
        Me.grpNJ_Disabilty.SuspendLayout()
        Me.grpNJ_Overpayment.SuspendLayout()
        Me.tabNY.SuspendLayout()
        Me.pnlNY.SuspendLayout()
        Me.grpNY_Options.SuspendLayout()
        Me.tabMN.SuspendLayout()
        Me.pnlMN.SuspendLayout()
        Me.tabNC.SuspendLayout()
        Me.pnlNC.SuspendLayout()
        Me.pnlIA.SuspendLayout()
        Me.grpIA_Other.SuspendLayout()
        Me.grpIA_Reasons.SuspendLayout()
        Me.grpIA_PaymentMethod.SuspendLayout()
        Me.tabGA.SuspendLayout()
        Me.pnlGA.SuspendLayout()
        Me.tabHI.SuspendLayout()
        Me.HiPanel.SuspendLayout()
        Me.grpIA_Adjustments.SuspendLayout()
        Me.tabNH.SuspendLayout()
        Me.NhPanel.SuspendLayout()
        Me.grpMO_Options.SuspendLayout()
        Me.tabCT941.SuspendLayout()
        Me.Ct941Panel.SuspendLayout()
        Me.grpCT941_Schedule.SuspendLayout()
        Me.grpCT941_Adjustments.SuspendLayout()
        Me.tabOR.SuspendLayout()
        Me.OrPanel.SuspendLayout()
        Me.grpOR_Form132.SuspendLayout()
        Me.OrOqGroup.SuspendLayout()
        Me.tabRI.SuspendLayout()
        Me.RiPanel.SuspendLayout()
        Me.tabSD.SuspendLayout()
        Me.pnlSD.SuspendLayout()
        Me.tabID.SuspendLayout()
        Me.pnlID.SuspendLayout()
        Me.tabMS.SuspendLayout()
        Me.pnlMS.SuspendLayout()
        Me.tabWV.SuspendLayout()
        Me.pnlWV.SuspendLayout()
        Me.tabND.SuspendLayout()
        Me.pnlND.SuspendLayout()
        Me.tabDE.SuspendLayout()
        Me.pnlDE.SuspendLayout()
        Me.tabAK.SuspendLayout()
        Me.pnlAK.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabMD_MW508
        '
        Me.tabMD_MW508.Controls.Add(Me.pnlMD_MW508)
        Me.tabMD_MW508.Location = New System.Drawing.Point(4, 22)
        Me.tabMD_MW508.Name = "tabMD_MW508"
        Me.tabMD_MW508.Size = New System.Drawing.Size(384, 92)
        Me.tabMD_MW508.Text = "MD_MW508"
        Me.tabMD_MW508.UseVisualStyleBackColor = True
        '
        'tabAR
        '
        Me.tabAR.Controls.Add(Me.pnlAR)
        Me.tabAR.Location = New System.Drawing.Point(4, 22)
        Me.tabAR.Name = "tabAR"
        Me.tabAR.Size = New System.Drawing.Size(384, 122)
        Me.tabAR.Text = "AR"
        Me.tabAR.UseVisualStyleBackColor = True
        '
        'tabIN_UC5
        '
        Me.tabIN_UC5.Controls.Add(Me.pnlIN_UC5)
        Me.tabIN_UC5.Location = New System.Drawing.Point(4, 22)
        Me.tabIN_UC5.Name = "tabIN_UC5"
        Me.tabIN_UC5.Size = New System.Drawing.Size(384, 96)
        Me.tabIN_UC5.Text = "IN_UC5"
        Me.tabIN_UC5.UseVisualStyleBackColor = True
        '
        'tabVT
        '
        Me.tabVT.Controls.Add(Me.pnlVT)
        Me.tabVT.Location = New System.Drawing.Point(4, 22)
        Me.tabVT.Name = "tabVT"
        Me.tabVT.Size = New System.Drawing.Size(384, 96)
        Me.tabVT.Text = "VT"
        Me.tabVT.UseVisualStyleBackColor = True
        '
        'tabMT
        '
        Me.tabMT.Controls.Add(Me.pnlMT)
        Me.tabMT.Location = New System.Drawing.Point(4, 22)
        Me.tabMT.Name = "tabMT"
        Me.tabMT.Size = New System.Drawing.Size(384, 122)
        Me.tabMT.Text = "MT"
        Me.tabMT.UseVisualStyleBackColor = True
        '
        'tabXX_UI
        '
        Me.tabXX_UI.Controls.Add(Me.pnlXX_UI)
        Me.tabXX_UI.Location = New System.Drawing.Point(4, 22)
        Me.tabXX_UI.Name = "tabXX_UI"
        Me.tabXX_UI.Size = New System.Drawing.Size(384, 162)
        Me.tabXX_UI.Text = "XX_UI"
        Me.tabXX_UI.UseVisualStyleBackColor = True
        '
        'tabMA_1700HI
        '
        Me.tabMA_1700HI.Controls.Add(Me.pnlMA_1700HI)
        Me.tabMA_1700HI.Location = New System.Drawing.Point(4, 22)
        Me.tabMA_1700HI.Name = "tabMA_1700HI"
        Me.tabMA_1700HI.Size = New System.Drawing.Size(384, 148)
        Me.tabMA_1700HI.Text = "MA_1700HI"
        Me.tabMA_1700HI.UseVisualStyleBackColor = True
        '
        'tabMA_Form1
        '
        Me.tabMA_Form1.Controls.Add(Me.pnlMA_Form1)
        Me.tabMA_Form1.Location = New System.Drawing.Point(4, 22)
        Me.tabMA_Form1.Name = "tabMA_Form1"
        Me.tabMA_Form1.Size = New System.Drawing.Size(384, 314)
        Me.tabMA_Form1.Text = "MA_FORM1"
        Me.tabMA_Form1.UseVisualStyleBackColor = True
        '
        'tabAZ
        '
        Me.tabAZ.Controls.Add(Me.pnlAZ)
        Me.tabAZ.Location = New System.Drawing.Point(4, 22)
        Me.tabAZ.Name = "tabAZ"
        Me.tabAZ.Size = New System.Drawing.Size(384, 96)
        Me.tabAZ.Text = "AZ"
        Me.tabAZ.UseVisualStyleBackColor = True
        '
        'tabOK
        '
        Me.tabOK.Controls.Add(Me.pnlOK)
        Me.tabOK.Location = New System.Drawing.Point(4, 22)
        Me.tabOK.Name = "tabOK"
        Me.tabOK.Size = New System.Drawing.Size(384, 144)
        Me.tabOK.Text = "OK"
        Me.tabOK.UseVisualStyleBackColor = True
        '
        'tabME
        '
        Me.tabME.Controls.Add(Me.pnlME)
        Me.tabME.Location = New System.Drawing.Point(4, 22)
        Me.tabME.Name = "tabME"
        Me.tabME.Size = New System.Drawing.Size(384, 162)
        Me.tabME.Text = "ME"
        Me.tabME.UseVisualStyleBackColor = True
        '
        'tabUT
        '
        Me.tabUT.Controls.Add(Me.pnlUT)
        Me.tabUT.Location = New System.Drawing.Point(4, 22)
        Me.tabUT.Name = "tabUT"
        Me.tabUT.Size = New System.Drawing.Size(384, 96)
        Me.tabUT.Text = "UT"
        Me.tabUT.UseVisualStyleBackColor = True
        '
        'tabIN_UC1
        '
        Me.tabIN_UC1.Controls.Add(Me.pnlIN_UC1)
        Me.tabIN_UC1.Location = New System.Drawing.Point(4, 22)
        Me.tabIN_UC1.Name = "tabIN_UC1"
        Me.tabIN_UC1.Size = New System.Drawing.Size(384, 122)
        Me.tabIN_UC1.Text = "IN_UC1"
        Me.tabIN_UC1.UseVisualStyleBackColor = True
        '
        'tabVA
        '
        Me.tabVA.Controls.Add(Me.pnlVA)
        Me.tabVA.Location = New System.Drawing.Point(4, 22)
        Me.tabVA.Name = "tabVA"
        Me.tabVA.Size = New System.Drawing.Size(384, 122)
        Me.tabVA.Text = "VA"
        Me.tabVA.UseVisualStyleBackColor = True
        '
        'tabCO
        '
        Me.tabCO.Controls.Add(Me.pnlCO)
        Me.tabCO.Location = New System.Drawing.Point(4, 22)
        Me.tabCO.Name = "tabCO"
        Me.tabCO.Size = New System.Drawing.Size(384, 208)
        Me.tabCO.Text = "CO"
        Me.tabCO.UseVisualStyleBackColor = True
        '
        'tabWI
        '
        Me.tabWI.Controls.Add(Me.pnlWI)
        Me.tabWI.Location = New System.Drawing.Point(4, 22)
        Me.tabWI.Name = "tabWI"
        Me.tabWI.Size = New System.Drawing.Size(384, 174)
        Me.tabWI.Text = "WI"
        Me.tabWI.UseVisualStyleBackColor = True
        '
        'tabWA
        '
        Me.tabWA.Controls.Add(Me.pnlWA)
        Me.tabWA.Location = New System.Drawing.Point(4, 22)
        Me.tabWA.Name = "tabWA"
        Me.tabWA.Size = New System.Drawing.Size(384, 290)
        Me.tabWA.Text = "WA"
        Me.tabWA.UseVisualStyleBackColor = True
        '
        'tabSC
        '
        Me.tabSC.Controls.Add(Me.pnlSC)
        Me.tabSC.Location = New System.Drawing.Point(4, 22)
        Me.tabSC.Name = "tabSC"
        Me.tabSC.Size = New System.Drawing.Size(384, 148)
        Me.tabSC.Text = "SC"
        Me.tabSC.UseVisualStyleBackColor = True
        '
        'tabWA_IIF
        '
        Me.tabWA_IIF.Controls.Add(Me.pnlWA_IIF)
        Me.tabWA_IIF.Location = New System.Drawing.Point(4, 22)
        Me.tabWA_IIF.Name = "tabWA_IIF"
        Me.tabWA_IIF.Size = New System.Drawing.Size(384, 422)
        Me.tabWA_IIF.Text = "WA_IIF"
        Me.tabWA_IIF.UseVisualStyleBackColor = True
        '
        'tabMI
        '
        Me.tabMI.Controls.Add(Me.pnlMI)
        Me.tabMI.Location = New System.Drawing.Point(4, 22)
        Me.tabMI.Name = "tabMI"
        Me.tabMI.Size = New System.Drawing.Size(384, 70)
        Me.tabMI.Text = "MI"
        Me.tabMI.UseVisualStyleBackColor = True
        '
        'tabAL
        '
        Me.tabAL.Controls.Add(Me.pnlAL)
        Me.tabAL.Location = New System.Drawing.Point(4, 22)
        Me.tabAL.Name = "tabAL"
        Me.tabAL.Size = New System.Drawing.Size(384, 96)
        Me.tabAL.Text = "AL"
        Me.tabAL.UseVisualStyleBackColor = True
        '
        'tavIL
        '
        Me.tavIL.Controls.Add(Me.pnlIL)
        Me.tavIL.Location = New System.Drawing.Point(4, 22)
        Me.tavIL.Name = "tavIL"
        Me.tavIL.Size = New System.Drawing.Size(384, 208)
        Me.tavIL.Text = "IL"
        Me.tavIL.UseVisualStyleBackColor = True
        '
        'tabKY
        '
        Me.tabKY.Controls.Add(Me.pnlKY)
        Me.tabKY.Location = New System.Drawing.Point(4, 22)
        Me.tabKY.Name = "tabKY"
        Me.tabKY.Size = New System.Drawing.Size(384, 96)
        Me.tabKY.Text = "KY"
        Me.tabKY.UseVisualStyleBackColor = True
        '
        'tabLA
        '
        Me.tabLA.Controls.Add(Me.pnlLA)
        Me.tabLA.Location = New System.Drawing.Point(4, 22)
        Me.tabLA.Name = "tabLA"
        Me.tabLA.Size = New System.Drawing.Size(384, 122)
        Me.tabLA.Text = "LA"
        Me.tabLA.UseVisualStyleBackColor = True
        '
        'tabMD
        '
        Me.tabMD.Controls.Add(Me.pnlMD)
        Me.tabMD.Location = New System.Drawing.Point(4, 22)
        Me.tabMD.Name = "tabMD"
        Me.tabMD.Size = New System.Drawing.Size(384, 122)
        Me.tabMD.Text = "MD"
        Me.tabMD.UseVisualStyleBackColor = True
        '
        'tabKS
        '
        Me.tabKS.Controls.Add(Me.pnlKS)
        Me.tabKS.Location = New System.Drawing.Point(4, 22)
        Me.tabKS.Name = "tabKS"
        Me.tabKS.Size = New System.Drawing.Size(384, 148)
        Me.tabKS.Text = "KS"
        Me.tabKS.UseVisualStyleBackColor = True
        '
        'tabNV
        '
        Me.tabNV.Controls.Add(Me.pnlNV)
        Me.tabNV.Location = New System.Drawing.Point(4, 22)
        Me.tabNV.Name = "tabNV"
        Me.tabNV.Size = New System.Drawing.Size(384, 122)
        Me.tabNV.Text = "NV"
        Me.tabNV.UseVisualStyleBackColor = True
        '
        'tbsNE
        '
        Me.tbsNE.Controls.Add(Me.pnlNE)
        Me.tbsNE.Location = New System.Drawing.Point(4, 22)
        Me.tbsNE.Name = "tbsNE"
        Me.tbsNE.Size = New System.Drawing.Size(384, 70)
        Me.tbsNE.Text = "NE"
        Me.tbsNE.UseVisualStyleBackColor = True
        '
        'tabIA
        '
        Me.tabIA.Controls.Add(Me.pnlIA)
        Me.tabIA.Location = New System.Drawing.Point(4, 22)
        Me.tabIA.Name = "tabIA"
        Me.tabIA.Size = New System.Drawing.Size(384, 678)
        Me.tabIA.Text = "IA"
        Me.tabIA.UseVisualStyleBackColor = True
        '
        'tabMO
        '
        Me.tabMO.Controls.Add(Me.pnlMO)
        Me.tabMO.Location = New System.Drawing.Point(4, 22)
        Me.tabMO.Name = "tabMO"
        Me.tabMO.Size = New System.Drawing.Size(384, 274)
        Me.tabMO.Text = "MO"
        Me.tabMO.UseVisualStyleBackColor = True
        '
        'tabDC
        '
        Me.tabDC.Controls.Add(Me.pnlDC)
        Me.tabDC.Location = New System.Drawing.Point(4, 22)
        Me.tabDC.Name = "tabDC"
        Me.tabDC.Size = New System.Drawing.Size(384, 200)
        Me.tabDC.Text = "DC"
        Me.tabDC.UseVisualStyleBackColor = True
        '
        'tabOH
        '
        Me.tabOH.Controls.Add(Me.pnlOH)
        Me.tabOH.Location = New System.Drawing.Point(4, 22)
        Me.tabOH.Name = "tabOH"
        Me.tabOH.Size = New System.Drawing.Size(384, 70)
        Me.tabOH.Text = "OH"
        Me.tabOH.UseVisualStyleBackColor = True
        '
        'tabTN
        '
        Me.tabTN.Controls.Add(Me.pnlTN)
        Me.tabTN.Location = New System.Drawing.Point(4, 22)
        Me.tabTN.Name = "tabTN"
        Me.tabTN.Size = New System.Drawing.Size(384, 178)
        Me.tabTN.Text = "TN"
        Me.tabTN.UseVisualStyleBackColor = True
        '
        'tabTX
        '
        Me.tabTX.Controls.Add(Me.pnlTX)
        Me.tabTX.Location = New System.Drawing.Point(4, 22)
        Me.tabTX.Name = "tabTX"
        Me.tabTX.Size = New System.Drawing.Size(384, 204)
        Me.tabTX.Text = "TX"
        Me.tabTX.UseVisualStyleBackColor = True
        '
        'tabFL
        '
        Me.tabFL.Controls.Add(Me.pnlFL)
        Me.tabFL.Location = New System.Drawing.Point(4, 22)
        Me.tabFL.Name = "tabFL"
        Me.tabFL.Size = New System.Drawing.Size(384, 174)
        Me.tabFL.Text = "FL"
        Me.tabFL.UseVisualStyleBackColor = True
        '
        'tabCT
        '
        Me.tabCT.Controls.Add(Me.pnlCT)
        Me.tabCT.Location = New System.Drawing.Point(4, 22)
        Me.tabCT.Name = "tabCT"
        Me.tabCT.Size = New System.Drawing.Size(384, 96)
        Me.tabCT.Text = "CT"
        Me.tabCT.UseVisualStyleBackColor = True
        '
        'tabCA_DE6
        '
        Me.tabCA_DE6.Controls.Add(Me.pnlCA_DE6)
        Me.tabCA_DE6.Location = New System.Drawing.Point(4, 22)
        Me.tabCA_DE6.Name = "tabCA_DE6"
        Me.tabCA_DE6.Size = New System.Drawing.Size(384, 206)
        Me.tabCA_DE6.Text = "CA_DE6"
        Me.tabCA_DE6.UseVisualStyleBackColor = True
        '
        'tabCA_DE7
        '
        Me.tabCA_DE7.Controls.Add(Me.pnlCA_DE7)
        Me.tabCA_DE7.Location = New System.Drawing.Point(4, 22)
        Me.tabCA_DE7.Name = "tabCA_DE7"
        Me.tabCA_DE7.Size = New System.Drawing.Size(384, 118)
        Me.tabCA_DE7.Text = "CA_DE7"
        Me.tabCA_DE7.UseVisualStyleBackColor = True
        '
        'tabCA_DE88
        '
        Me.tabCA_DE88.Controls.Add(Me.pnlCA_DE88)
        Me.tabCA_DE88.Location = New System.Drawing.Point(4, 22)
        Me.tabCA_DE88.Name = "tabCA_DE88"
        Me.tabCA_DE88.Size = New System.Drawing.Size(384, 188)
        Me.tabCA_DE88.Text = "CA_DE88"
        Me.tabCA_DE88.UseVisualStyleBackColor = True
        '
        'tabPA
        '
        Me.tabPA.Controls.Add(Me.pnlPA)
        Me.tabPA.Location = New System.Drawing.Point(4, 22)
        Me.tabPA.Name = "tabPA"
        Me.tabPA.Size = New System.Drawing.Size(384, 70)
        Me.tabPA.Text = "PA"
        Me.tabPA.UseVisualStyleBackColor = True
        '
        'tabNJ
        '
        Me.tabNJ.Controls.Add(Me.pnlNJ)
        Me.tabNJ.Location = New System.Drawing.Point(4, 22)
        Me.tabNJ.Name = "tabNJ"
        Me.tabNJ.Size = New System.Drawing.Size(384, 214)
        Me.tabNJ.Text = "NJ"
        Me.tabNJ.UseVisualStyleBackColor = True
        '
        'tabNY
        '
        Me.tabNY.Controls.Add(Me.pnlNY)
        Me.tabNY.Location = New System.Drawing.Point(4, 22)
        Me.tabNY.Name = "tabNY"
        Me.tabNY.Size = New System.Drawing.Size(384, 184)
        Me.tabNY.Text = "NY"
        Me.tabNY.UseVisualStyleBackColor = True
        '
        'tabMN
        '
        Me.tabMN.Controls.Add(Me.pnlMN)
        Me.tabMN.Location = New System.Drawing.Point(4, 22)
        Me.tabMN.Name = "tabMN"
        Me.tabMN.Size = New System.Drawing.Size(384, 96)
        Me.tabMN.Text = "MN"
        Me.tabMN.UseVisualStyleBackColor = True
        '
        'tabNC
        '
        Me.tabNC.Controls.Add(Me.pnlNC)
        Me.tabNC.Location = New System.Drawing.Point(4, 22)
        Me.tabNC.Name = "tabNC"
        Me.tabNC.Size = New System.Drawing.Size(384, 96)
        Me.tabNC.Text = "NC"
        Me.tabNC.UseVisualStyleBackColor = True
        '
        'tabGA
        '
        Me.tabGA.Controls.Add(Me.pnlGA)
        Me.tabGA.Location = New System.Drawing.Point(4, 22)
        Me.tabGA.Name = "tabGA"
        Me.tabGA.Size = New System.Drawing.Size(384, 96)
        Me.tabGA.Text = "GA"
        Me.tabGA.UseVisualStyleBackColor = True
        '
        'tabHI
        '
        Me.tabHI.Controls.Add(Me.HiPanel)
        Me.tabHI.Location = New System.Drawing.Point(4, 22)
        Me.tabHI.Name = "tabHI"
        Me.tabHI.Size = New System.Drawing.Size(384, 122)
        Me.tabHI.Text = "HI"
        Me.tabHI.UseVisualStyleBackColor = True
        '
        'tabNH
        '
        Me.tabNH.Controls.Add(Me.NhPanel)
        Me.tabNH.Location = New System.Drawing.Point(4, 22)
        Me.tabNH.Name = "tabNH"
        Me.tabNH.Size = New System.Drawing.Size(384, 160)
        Me.tabNH.Text = "NH"
        Me.tabNH.UseVisualStyleBackColor = True
        '
        'tabCT941
        '
        Me.tabCT941.Controls.Add(Me.Ct941Panel)
        Me.tabCT941.Location = New System.Drawing.Point(4, 22)
        Me.tabCT941.Name = "tabCT941"
        Me.tabCT941.Size = New System.Drawing.Size(384, 248)
        Me.tabCT941.Text = "CT941"
        Me.tabCT941.UseVisualStyleBackColor = True
        '
        'tabOR
        '
        Me.tabOR.Controls.Add(Me.OrPanel)
        Me.tabOR.Location = New System.Drawing.Point(4, 22)
        Me.tabOR.Name = "tabOR"
        Me.tabOR.Size = New System.Drawing.Size(384, 154)
        Me.tabOR.Text = "OR"
        Me.tabOR.UseVisualStyleBackColor = True
        '
        'tabRI
        '
        Me.tabRI.Controls.Add(Me.RiPanel)
        Me.tabRI.Location = New System.Drawing.Point(4, 22)
        Me.tabRI.Name = "tabRI"
        Me.tabRI.Size = New System.Drawing.Size(384, 170)
        Me.tabRI.Text = "RI"
        Me.tabRI.UseVisualStyleBackColor = True
        '
        'tabSD
        '
        Me.tabSD.Controls.Add(Me.pnlSD)
        Me.tabSD.Location = New System.Drawing.Point(4, 22)
        Me.tabSD.Name = "tabSD"
        Me.tabSD.Size = New System.Drawing.Size(384, 144)
        Me.tabSD.Text = "SD"
        Me.tabSD.UseVisualStyleBackColor = True
        '
        'tabID
        '
        Me.tabID.Controls.Add(Me.pnlID)
        Me.tabID.Location = New System.Drawing.Point(4, 22)
        Me.tabID.Name = "tabID"
        Me.tabID.Size = New System.Drawing.Size(384, 114)
        Me.tabID.Text = "ID"
        Me.tabID.UseVisualStyleBackColor = True
        '
        'tabMS
        '
        Me.tabMS.Controls.Add(Me.pnlMS)
        Me.tabMS.Location = New System.Drawing.Point(4, 22)
        Me.tabMS.Name = "tabMS"
        Me.tabMS.Size = New System.Drawing.Size(384, 70)
        Me.tabMS.Text = "MS"
        Me.tabMS.UseVisualStyleBackColor = True
        '
        'tabWV
        '
        Me.tabWV.Controls.Add(Me.pnlWV)
        Me.tabWV.Location = New System.Drawing.Point(4, 22)
        Me.tabWV.Name = "tabWV"
        Me.tabWV.Size = New System.Drawing.Size(384, 122)
        Me.tabWV.Text = "WV"
        Me.tabWV.UseVisualStyleBackColor = True
        '
        'tabND
        '
        Me.tabND.Controls.Add(Me.pnlND)
        Me.tabND.Location = New System.Drawing.Point(4, 22)
        Me.tabND.Name = "tabND"
        Me.tabND.Size = New System.Drawing.Size(384, 96)
        Me.tabND.Text = "ND"
        Me.tabND.UseVisualStyleBackColor = True
        '
        'tabDE
        '
        Me.tabDE.Controls.Add(Me.pnlDE)
        Me.tabDE.Location = New System.Drawing.Point(4, 22)
        Me.tabDE.Name = "tabDE"
        Me.tabDE.Size = New System.Drawing.Size(384, 118)
        Me.tabDE.Text = "DE"
        Me.tabDE.UseVisualStyleBackColor = True
        '
        'tabAK
        '
        Me.tabAK.Controls.Add(Me.pnlAK)
        Me.tabAK.Location = New System.Drawing.Point(4, 22)
        Me.tabAK.Name = "tabAK"
        Me.tabAK.Size = New System.Drawing.Size(384, 44)
        Me.tabAK.Text = "AK"
        Me.tabAK.UseVisualStyleBackColor = True
        '
        'txtAR_PriorAmount
        '
        Me.txtAR_PriorAmount.Location = New System.Drawing.Point(182, 6)
        Me.txtAR_PriorAmount.Name = "txtAR_PriorAmount"
        Me.txtAR_PriorAmount.Size = New System.Drawing.Size(90, 20)
        Me.txtAR_PriorAmount.TabIndex = 0
        Me.txtAR_PriorAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label68
        '
        Me.Label68.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label68.Location = New System.Drawing.Point(8, 9)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(170, 16)
        Me.Label68.TabIndex = 1
        Me.Label68.Text = "Prior Amount:"
        '
        'txtMD508_Reported
        '
        Me.txtMD508_Reported.Location = New System.Drawing.Point(182, 6)
        Me.txtMD508_Reported.Name = "txtMD508_Reported"
        Me.txtMD508_Reported.Size = New System.Drawing.Size(160, 20)
        Me.txtMD508_Reported.TabIndex = 0
        '
        'lblMD508_Line2
        '
        Me.lblMD508_Line2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMD508_Line2.Location = New System.Drawing.Point(8, 9)
        Me.lblMD508_Line2.Name = "lblMD508_Line2"
        Me.lblMD508_Line2.Size = New System.Drawing.Size(170, 16)
        Me.lblMD508_Line2.TabIndex = 1
        Me.lblMD508_Line2.Text = "Line 2:"
        '
        'lblME_Seasonal
        '
        Me.lblME_Seasonal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblME_Seasonal.Location = New System.Drawing.Point(8, 61)
        Me.lblME_Seasonal.Name = "lblME_Seasonal"
        Me.lblME_Seasonal.Size = New System.Drawing.Size(170, 16)
        Me.lblME_Seasonal.TabIndex = 0
        Me.lblME_Seasonal.Text = "Seasonal:"
        '
        'dtpME_End
        '
        Me.dtpME_End.Location = New System.Drawing.Point(182, 6)
        Me.dtpME_End.Name = "dtpME_End"
        Me.dtpME_End.Size = New System.Drawing.Size(110, 20)
        Me.dtpME_End.TabIndex = 1
        '
        'lblME_End
        '
        Me.lblME_End.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblME_End.Location = New System.Drawing.Point(8, 9)
        Me.lblME_End.Name = "lblME_End"
        Me.lblME_End.Size = New System.Drawing.Size(170, 16)
        Me.lblME_End.TabIndex = 2
        Me.lblME_End.Text = "End:"
        '
        'dtpME_Start
        '
        Me.dtpME_Start.Location = New System.Drawing.Point(182, 32)
        Me.dtpME_Start.Name = "dtpME_Start"
        Me.dtpME_Start.Size = New System.Drawing.Size(110, 20)
        Me.dtpME_Start.TabIndex = 3
        '
        'lblME_Start
        '
        Me.lblME_Start.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblME_Start.Location = New System.Drawing.Point(8, 35)
        Me.lblME_Start.Name = "lblME_Start"
        Me.lblME_Start.Size = New System.Drawing.Size(170, 16)
        Me.lblME_Start.TabIndex = 4
        Me.lblME_Start.Text = "Start:"
        '
        'txtME_Seasonal
        '
        Me.txtME_Seasonal.Location = New System.Drawing.Point(182, 58)
        Me.txtME_Seasonal.Name = "txtME_Seasonal"
        Me.txtME_Seasonal.Size = New System.Drawing.Size(160, 20)
        Me.txtME_Seasonal.TabIndex = 5
        '
        'Label67
        '
        Me.Label67.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label67.Location = New System.Drawing.Point(8, 6)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(360, 16)
        Me.Label67.TabIndex = 0
        Me.Label67.Text = "Line 16 is a:"
        '
        'rdoNH_BalanceDue
        '
        Me.rdoNH_BalanceDue.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoNH_BalanceDue.Location = New System.Drawing.Point(16, 26)
        Me.rdoNH_BalanceDue.Name = "rdoNH_BalanceDue"
        Me.rdoNH_BalanceDue.Size = New System.Drawing.Size(352, 20)
        Me.rdoNH_BalanceDue.TabIndex = 1
        Me.rdoNH_BalanceDue.Text = "Balance Due"
        '
        'rdoNH_Credit
        '
        Me.rdoNH_Credit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoNH_Credit.Location = New System.Drawing.Point(16, 48)
        Me.rdoNH_Credit.Name = "rdoNH_Credit"
        Me.rdoNH_Credit.Size = New System.Drawing.Size(352, 20)
        Me.rdoNH_Credit.TabIndex = 2
        Me.rdoNH_Credit.Text = "Credit"
        '
        'txtNH_Line16
        '
        Me.txtNH_Line16.Location = New System.Drawing.Point(182, 70)
        Me.txtNH_Line16.Name = "txtNH_Line16"
        Me.txtNH_Line16.Size = New System.Drawing.Size(90, 20)
        Me.txtNH_Line16.TabIndex = 3
        Me.txtNH_Line16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label66
        '
        Me.Label66.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label66.Location = New System.Drawing.Point(8, 73)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(170, 16)
        Me.Label66.TabIndex = 4
        Me.Label66.Text = "Line 16:"
        '
        'pnlMD_MW508
        '
        Me.pnlMD_MW508.Controls.Add(Me.lblMD508_Line3b)
        Me.pnlMD_MW508.Controls.Add(Me.txtMD508_Credit)
        Me.pnlMD_MW508.Controls.Add(Me.chkMD_ApplyAsCredit)
        Me.pnlMD_MW508.Controls.Add(Me.lblMD508_Line2)
        Me.pnlMD_MW508.Controls.Add(Me.txtMD508_Reported)
        Me.pnlMD_MW508.Location = New System.Drawing.Point(0, 0)
        Me.pnlMD_MW508.Name = "pnlMD_MW508"
        Me.pnlMD_MW508.Size = New System.Drawing.Size(376, 84)
        Me.pnlMD_MW508.Visible = False
        '
        'chkMD_ApplyAsCredit
        '
        Me.chkMD_ApplyAsCredit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkMD_ApplyAsCredit.Location = New System.Drawing.Point(8, 32)
        Me.chkMD_ApplyAsCredit.Name = "chkMD_ApplyAsCredit"
        Me.chkMD_ApplyAsCredit.Size = New System.Drawing.Size(352, 20)
        Me.chkMD_ApplyAsCredit.TabIndex = 2
        Me.chkMD_ApplyAsCredit.Text = "Overpayment Refund"
        '
        'txtMD508_Credit
        '
        Me.txtMD508_Credit.Location = New System.Drawing.Point(182, 54)
        Me.txtMD508_Credit.Name = "txtMD508_Credit"
        Me.txtMD508_Credit.Size = New System.Drawing.Size(160, 20)
        Me.txtMD508_Credit.TabIndex = 3
        '
        'lblMD508_Line3b
        '
        Me.lblMD508_Line3b.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMD508_Line3b.Location = New System.Drawing.Point(8, 57)
        Me.lblMD508_Line3b.Name = "lblMD508_Line3b"
        Me.lblMD508_Line3b.Size = New System.Drawing.Size(170, 16)
        Me.lblMD508_Line3b.TabIndex = 4
        Me.lblMD508_Line3b.Text = "Line 3b:"
        '
        'pnlAR
        '
        Me.pnlAR.Controls.Add(Me.Label65)
        Me.pnlAR.Controls.Add(Me.txtAR_Credit)
        Me.pnlAR.Controls.Add(Me.Label64)
        Me.pnlAR.Controls.Add(Me.txtAR_Interest)
        Me.pnlAR.Controls.Add(Me.Label63)
        Me.pnlAR.Controls.Add(Me.txtAR_Penalty)
        Me.pnlAR.Controls.Add(Me.Label68)
        Me.pnlAR.Controls.Add(Me.txtAR_PriorAmount)
        Me.pnlAR.Location = New System.Drawing.Point(0, 0)
        Me.pnlAR.Name = "pnlAR"
        Me.pnlAR.Size = New System.Drawing.Size(376, 114)
        Me.pnlAR.Visible = False
        '
        'txtAR_Penalty
        '
        Me.txtAR_Penalty.Location = New System.Drawing.Point(182, 32)
        Me.txtAR_Penalty.Name = "txtAR_Penalty"
        Me.txtAR_Penalty.Size = New System.Drawing.Size(90, 20)
        Me.txtAR_Penalty.TabIndex = 2
        Me.txtAR_Penalty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label63
        '
        Me.Label63.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label63.Location = New System.Drawing.Point(8, 35)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(170, 16)
        Me.Label63.TabIndex = 3
        Me.Label63.Text = "Penalty:"
        '
        'txtAR_Interest
        '
        Me.txtAR_Interest.Location = New System.Drawing.Point(182, 58)
        Me.txtAR_Interest.Name = "txtAR_Interest"
        Me.txtAR_Interest.Size = New System.Drawing.Size(90, 20)
        Me.txtAR_Interest.TabIndex = 4
        Me.txtAR_Interest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label64
        '
        Me.Label64.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label64.Location = New System.Drawing.Point(8, 61)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(170, 16)
        Me.Label64.TabIndex = 5
        Me.Label64.Text = "Interest:"
        '
        'txtAR_Credit
        '
        Me.txtAR_Credit.Location = New System.Drawing.Point(182, 84)
        Me.txtAR_Credit.Name = "txtAR_Credit"
        Me.txtAR_Credit.Size = New System.Drawing.Size(90, 20)
        Me.txtAR_Credit.TabIndex = 6
        Me.txtAR_Credit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label65
        '
        Me.Label65.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label65.Location = New System.Drawing.Point(8, 87)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(170, 16)
        Me.Label65.TabIndex = 7
        Me.Label65.Text = "Credit:"
        '
        'pnlIN_UC5
        '
        Me.pnlIN_UC5.Controls.Add(Me.Label60)
        Me.pnlIN_UC5.Controls.Add(Me.txtIN_UC5_County)
        Me.pnlIN_UC5.Controls.Add(Me.Label59)
        Me.pnlIN_UC5.Controls.Add(Me.txtIN_UC5_Seasonal)
        Me.pnlIN_UC5.Controls.Add(Me.Label58)
        Me.pnlIN_UC5.Controls.Add(Me.txtIN_UC5_Location)
        Me.pnlIN_UC5.Location = New System.Drawing.Point(0, 0)
        Me.pnlIN_UC5.Name = "pnlIN_UC5"
        Me.pnlIN_UC5.Size = New System.Drawing.Size(376, 88)
        Me.pnlIN_UC5.Visible = False
        '
        'txtIN_UC5_Location
        '
        Me.txtIN_UC5_Location.Location = New System.Drawing.Point(182, 6)
        Me.txtIN_UC5_Location.Name = "txtIN_UC5_Location"
        Me.txtIN_UC5_Location.Size = New System.Drawing.Size(160, 20)
        Me.txtIN_UC5_Location.TabIndex = 0
        '
        'Label58
        '
        Me.Label58.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label58.Location = New System.Drawing.Point(8, 9)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(170, 16)
        Me.Label58.TabIndex = 1
        Me.Label58.Text = "Location:"
        '
        'txtIN_UC5_Seasonal
        '
        Me.txtIN_UC5_Seasonal.Location = New System.Drawing.Point(182, 32)
        Me.txtIN_UC5_Seasonal.Name = "txtIN_UC5_Seasonal"
        Me.txtIN_UC5_Seasonal.Size = New System.Drawing.Size(160, 20)
        Me.txtIN_UC5_Seasonal.TabIndex = 2
        '
        'Label59
        '
        Me.Label59.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label59.Location = New System.Drawing.Point(8, 35)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(170, 16)
        Me.Label59.TabIndex = 3
        Me.Label59.Text = "Seasonal:"
        '
        'txtIN_UC5_County
        '
        Me.txtIN_UC5_County.Location = New System.Drawing.Point(182, 58)
        Me.txtIN_UC5_County.Name = "txtIN_UC5_County"
        Me.txtIN_UC5_County.Size = New System.Drawing.Size(160, 20)
        Me.txtIN_UC5_County.TabIndex = 4
        '
        'Label60
        '
        Me.Label60.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label60.Location = New System.Drawing.Point(8, 61)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(170, 16)
        Me.Label60.TabIndex = 5
        Me.Label60.Text = "County:"
        '
        'pnlVT
        '
        Me.pnlVT.Controls.Add(Me.Label61)
        Me.pnlVT.Controls.Add(Me.txtVT_Credit)
        Me.pnlVT.Controls.Add(Me.Label2)
        Me.pnlVT.Controls.Add(Me.txtVT_UncoveredFTE)
        Me.pnlVT.Controls.Add(Me.Label1)
        Me.pnlVT.Controls.Add(Me.txtVT_HCContrib)
        Me.pnlVT.Location = New System.Drawing.Point(0, 0)
        Me.pnlVT.Name = "pnlVT"
        Me.pnlVT.Size = New System.Drawing.Size(376, 88)
        Me.pnlVT.Visible = False
        '
        'txtVT_HCContrib
        '
        Me.txtVT_HCContrib.Location = New System.Drawing.Point(182, 6)
        Me.txtVT_HCContrib.Name = "txtVT_HCContrib"
        Me.txtVT_HCContrib.Size = New System.Drawing.Size(90, 20)
        Me.txtVT_HCContrib.TabIndex = 0
        Me.txtVT_HCContrib.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(8, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(170, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "HC Contribution:"
        '
        'txtVT_UncoveredFTE
        '
        Me.txtVT_UncoveredFTE.Location = New System.Drawing.Point(182, 32)
        Me.txtVT_UncoveredFTE.Name = "txtVT_UncoveredFTE"
        Me.txtVT_UncoveredFTE.Size = New System.Drawing.Size(160, 20)
        Me.txtVT_UncoveredFTE.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Location = New System.Drawing.Point(8, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(170, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Uncovered FTE:"
        '
        'txtVT_Credit
        '
        Me.txtVT_Credit.Location = New System.Drawing.Point(182, 58)
        Me.txtVT_Credit.Name = "txtVT_Credit"
        Me.txtVT_Credit.Size = New System.Drawing.Size(90, 20)
        Me.txtVT_Credit.TabIndex = 4
        Me.txtVT_Credit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label61
        '
        Me.Label61.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label61.Location = New System.Drawing.Point(8, 61)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(170, 16)
        Me.Label61.TabIndex = 5
        Me.Label61.Text = "Credit:"
        '
        'pnlMT
        '
        Me.pnlMT.Controls.Add(Me.Label57)
        Me.pnlMT.Controls.Add(Me.txtMT_PriorAdj)
        Me.pnlMT.Controls.Add(Me.Label56)
        Me.pnlMT.Controls.Add(Me.txtMT_Interest)
        Me.pnlMT.Controls.Add(Me.Label55)
        Me.pnlMT.Controls.Add(Me.txtMT_Penalty)
        Me.pnlMT.Controls.Add(Me.Label54)
        Me.pnlMT.Controls.Add(Me.txtMT_Credit)
        Me.pnlMT.Location = New System.Drawing.Point(0, 0)
        Me.pnlMT.Name = "pnlMT"
        Me.pnlMT.Size = New System.Drawing.Size(376, 114)
        Me.pnlMT.Visible = False
        '
        'txtMT_Credit
        '
        Me.txtMT_Credit.Location = New System.Drawing.Point(182, 6)
        Me.txtMT_Credit.Name = "txtMT_Credit"
        Me.txtMT_Credit.Size = New System.Drawing.Size(90, 20)
        Me.txtMT_Credit.TabIndex = 0
        Me.txtMT_Credit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label54
        '
        Me.Label54.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label54.Location = New System.Drawing.Point(8, 9)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(170, 16)
        Me.Label54.TabIndex = 1
        Me.Label54.Text = "Credit:"
        '
        'txtMT_Penalty
        '
        Me.txtMT_Penalty.Location = New System.Drawing.Point(182, 32)
        Me.txtMT_Penalty.Name = "txtMT_Penalty"
        Me.txtMT_Penalty.Size = New System.Drawing.Size(90, 20)
        Me.txtMT_Penalty.TabIndex = 2
        Me.txtMT_Penalty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label55
        '
        Me.Label55.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label55.Location = New System.Drawing.Point(8, 35)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(170, 16)
        Me.Label55.TabIndex = 3
        Me.Label55.Text = "Penalty:"
        '
        'txtMT_Interest
        '
        Me.txtMT_Interest.Location = New System.Drawing.Point(182, 58)
        Me.txtMT_Interest.Name = "txtMT_Interest"
        Me.txtMT_Interest.Size = New System.Drawing.Size(90, 20)
        Me.txtMT_Interest.TabIndex = 4
        Me.txtMT_Interest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label56
        '
        Me.Label56.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label56.Location = New System.Drawing.Point(8, 61)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(170, 16)
        Me.Label56.TabIndex = 5
        Me.Label56.Text = "Interest:"
        '
        'txtMT_PriorAdj
        '
        Me.txtMT_PriorAdj.Location = New System.Drawing.Point(182, 84)
        Me.txtMT_PriorAdj.Name = "txtMT_PriorAdj"
        Me.txtMT_PriorAdj.Size = New System.Drawing.Size(90, 20)
        Me.txtMT_PriorAdj.TabIndex = 6
        Me.txtMT_PriorAdj.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label57
        '
        Me.Label57.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label57.Location = New System.Drawing.Point(8, 87)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(170, 16)
        Me.Label57.TabIndex = 7
        Me.Label57.Text = "Prior Qtr Ajustment:"
        '
        'pnlXX_UI
        '
        Me.pnlXX_UI.Controls.Add(Me.chkXX_UI_IncludeAccount)
        Me.pnlXX_UI.Controls.Add(Me.chkXX_UI_Round)
        Me.pnlXX_UI.Controls.Add(Me.txtXX_UI_Credit)
        Me.pnlXX_UI.Controls.Add(Me.txtXX_UI_Interest)
        Me.pnlXX_UI.Controls.Add(Me.txtXX_UI_Penalty)
        Me.pnlXX_UI.Controls.Add(Me.lblXX_UI_Credit)
        Me.pnlXX_UI.Controls.Add(Me.lblXX_UI_Interest)
        Me.pnlXX_UI.Controls.Add(Me.lblXX_UI_Penalty)
        Me.pnlXX_UI.Controls.Add(Me.chkXX_UI_IncludeFEIN)
        Me.pnlXX_UI.Location = New System.Drawing.Point(0, 0)
        Me.pnlXX_UI.Name = "pnlXX_UI"
        Me.pnlXX_UI.Size = New System.Drawing.Size(376, 154)
        Me.pnlXX_UI.Visible = False
        '
        'chkXX_UI_IncludeFEIN
        '
        Me.chkXX_UI_IncludeFEIN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkXX_UI_IncludeFEIN.Location = New System.Drawing.Point(8, 6)
        Me.chkXX_UI_IncludeFEIN.Name = "chkXX_UI_IncludeFEIN"
        Me.chkXX_UI_IncludeFEIN.Size = New System.Drawing.Size(352, 20)
        Me.chkXX_UI_IncludeFEIN.TabIndex = 0
        Me.chkXX_UI_IncludeFEIN.Text = "Include FEIN"
        '
        'lblXX_UI_Penalty
        '
        Me.lblXX_UI_Penalty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblXX_UI_Penalty.Location = New System.Drawing.Point(8, 31)
        Me.lblXX_UI_Penalty.Name = "lblXX_UI_Penalty"
        Me.lblXX_UI_Penalty.Size = New System.Drawing.Size(170, 16)
        Me.lblXX_UI_Penalty.TabIndex = 1
        Me.lblXX_UI_Penalty.Text = "Penalty:"
        '
        'lblXX_UI_Interest
        '
        Me.lblXX_UI_Interest.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblXX_UI_Interest.Location = New System.Drawing.Point(8, 57)
        Me.lblXX_UI_Interest.Name = "lblXX_UI_Interest"
        Me.lblXX_UI_Interest.Size = New System.Drawing.Size(170, 16)
        Me.lblXX_UI_Interest.TabIndex = 2
        Me.lblXX_UI_Interest.Text = "Interest:"
        '
        'lblXX_UI_Credit
        '
        Me.lblXX_UI_Credit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblXX_UI_Credit.Location = New System.Drawing.Point(8, 83)
        Me.lblXX_UI_Credit.Name = "lblXX_UI_Credit"
        Me.lblXX_UI_Credit.Size = New System.Drawing.Size(170, 16)
        Me.lblXX_UI_Credit.TabIndex = 3
        Me.lblXX_UI_Credit.Text = "Credit:"
        '
        'txtXX_UI_Penalty
        '
        Me.txtXX_UI_Penalty.Location = New System.Drawing.Point(182, 28)
        Me.txtXX_UI_Penalty.Name = "txtXX_UI_Penalty"
        Me.txtXX_UI_Penalty.Size = New System.Drawing.Size(90, 20)
        Me.txtXX_UI_Penalty.TabIndex = 4
        Me.txtXX_UI_Penalty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtXX_UI_Interest
        '
        Me.txtXX_UI_Interest.Location = New System.Drawing.Point(182, 54)
        Me.txtXX_UI_Interest.Name = "txtXX_UI_Interest"
        Me.txtXX_UI_Interest.Size = New System.Drawing.Size(90, 20)
        Me.txtXX_UI_Interest.TabIndex = 5
        Me.txtXX_UI_Interest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtXX_UI_Credit
        '
        Me.txtXX_UI_Credit.Location = New System.Drawing.Point(182, 80)
        Me.txtXX_UI_Credit.Name = "txtXX_UI_Credit"
        Me.txtXX_UI_Credit.Size = New System.Drawing.Size(90, 20)
        Me.txtXX_UI_Credit.TabIndex = 6
        Me.txtXX_UI_Credit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkXX_UI_Round
        '
        Me.chkXX_UI_Round.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkXX_UI_Round.Location = New System.Drawing.Point(8, 106)
        Me.chkXX_UI_Round.Name = "chkXX_UI_Round"
        Me.chkXX_UI_Round.Size = New System.Drawing.Size(352, 20)
        Me.chkXX_UI_Round.TabIndex = 7
        Me.chkXX_UI_Round.Text = "Round"
        '
        'chkXX_UI_IncludeAccount
        '
        Me.chkXX_UI_IncludeAccount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkXX_UI_IncludeAccount.Location = New System.Drawing.Point(8, 128)
        Me.chkXX_UI_IncludeAccount.Name = "chkXX_UI_IncludeAccount"
        Me.chkXX_UI_IncludeAccount.Size = New System.Drawing.Size(352, 20)
        Me.chkXX_UI_IncludeAccount.TabIndex = 8
        Me.chkXX_UI_IncludeAccount.Text = "Include Account"
        '
        'pnlMA_1700HI
        '
        Me.pnlMA_1700HI.Controls.Add(Me.grp_MA_1700HI)
        Me.pnlMA_1700HI.Controls.Add(Me.GroupBox3)
        Me.pnlMA_1700HI.Location = New System.Drawing.Point(0, 0)
        Me.pnlMA_1700HI.Name = "pnlMA_1700HI"
        Me.pnlMA_1700HI.Size = New System.Drawing.Size(376, 140)
        Me.pnlMA_1700HI.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtMA_HICredit)
        Me.GroupBox3.Controls.Add(Me.Label36)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox3.Location = New System.Drawing.Point(8, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(360, 50)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = ""
        '
        'Label36
        '
        Me.Label36.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label36.Location = New System.Drawing.Point(8, 23)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(170, 16)
        Me.Label36.TabIndex = 0
        Me.Label36.Text = "Credit:"
        '
        'txtMA_HICredit
        '
        Me.txtMA_HICredit.Location = New System.Drawing.Point(182, 20)
        Me.txtMA_HICredit.Name = "txtMA_HICredit"
        Me.txtMA_HICredit.Size = New System.Drawing.Size(90, 20)
        Me.txtMA_HICredit.TabIndex = 1
        Me.txtMA_HICredit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'grp_MA_1700HI
        '
        Me.grp_MA_1700HI.Controls.Add(Me.rdo_MA_1700HI_Yes)
        Me.grp_MA_1700HI.Controls.Add(Me.rdo_MA_1700HI_No)
        Me.grp_MA_1700HI.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grp_MA_1700HI.Location = New System.Drawing.Point(8, 62)
        Me.grp_MA_1700HI.Name = "grp_MA_1700HI"
        Me.grp_MA_1700HI.Size = New System.Drawing.Size(360, 68)
        Me.grp_MA_1700HI.TabIndex = 1
        Me.grp_MA_1700HI.TabStop = False
        Me.grp_MA_1700HI.Text = "Health Insurance"
        '
        'rdo_MA_1700HI_No
        '
        Me.rdo_MA_1700HI_No.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdo_MA_1700HI_No.Location = New System.Drawing.Point(8, 20)
        Me.rdo_MA_1700HI_No.Name = "rdo_MA_1700HI_No"
        Me.rdo_MA_1700HI_No.Size = New System.Drawing.Size(336, 20)
        Me.rdo_MA_1700HI_No.TabIndex = 0
        Me.rdo_MA_1700HI_No.Text = "No"
        '
        'rdo_MA_1700HI_Yes
        '
        Me.rdo_MA_1700HI_Yes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdo_MA_1700HI_Yes.Location = New System.Drawing.Point(8, 42)
        Me.rdo_MA_1700HI_Yes.Name = "rdo_MA_1700HI_Yes"
        Me.rdo_MA_1700HI_Yes.Size = New System.Drawing.Size(336, 20)
        Me.rdo_MA_1700HI_Yes.TabIndex = 1
        Me.rdo_MA_1700HI_Yes.Text = "Yes"
        '
        'chkOK_Disk
        '
        Me.chkOK_Disk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkOK_Disk.Location = New System.Drawing.Point(8, 6)
        Me.chkOK_Disk.Name = "chkOK_Disk"
        Me.chkOK_Disk.Size = New System.Drawing.Size(352, 20)
        Me.chkOK_Disk.TabIndex = 0
        Me.chkOK_Disk.Text = "Disk"
        '
        'pnlMA_Form1
        '
        Me.pnlMA_Form1.Controls.Add(Me.GroupBox2)
        Me.pnlMA_Form1.Controls.Add(Me.grp_MA_Form1)
        Me.pnlMA_Form1.Location = New System.Drawing.Point(0, 0)
        Me.pnlMA_Form1.Name = "pnlMA_Form1"
        Me.pnlMA_Form1.Size = New System.Drawing.Size(376, 306)
        Me.pnlMA_Form1.Visible = False
        '
        'grp_MA_Form1
        '
        Me.grp_MA_Form1.Controls.Add(Me.Label37)
        Me.grp_MA_Form1.Controls.Add(Me.rdo_MA_Form1_Individual)
        Me.grp_MA_Form1.Controls.Add(Me.rdo_MA_Form1_Corporation)
        Me.grp_MA_Form1.Controls.Add(Me.rdo_MA_Form1_Trust)
        Me.grp_MA_Form1.Controls.Add(Me.rdo_MA_Form1_Estate)
        Me.grp_MA_Form1.Controls.Add(Me.rdo_MA_Form1_Partnership)
        Me.grp_MA_Form1.Controls.Add(Me.rdo_MA_Form1_Other)
        Me.grp_MA_Form1.Controls.Add(Me.txtMA_TypeOther)
        Me.grp_MA_Form1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grp_MA_Form1.Location = New System.Drawing.Point(8, 6)
        Me.grp_MA_Form1.Name = "grp_MA_Form1"
        Me.grp_MA_Form1.Size = New System.Drawing.Size(360, 182)
        Me.grp_MA_Form1.TabIndex = 0
        Me.grp_MA_Form1.TabStop = False
        Me.grp_MA_Form1.Text = "Type of Employer"
        '
        'txtMA_TypeOther
        '
        Me.txtMA_TypeOther.Location = New System.Drawing.Point(182, 20)
        Me.txtMA_TypeOther.Name = "txtMA_TypeOther"
        Me.txtMA_TypeOther.Size = New System.Drawing.Size(160, 20)
        Me.txtMA_TypeOther.TabIndex = 0
        '
        'rdo_MA_Form1_Other
        '
        Me.rdo_MA_Form1_Other.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdo_MA_Form1_Other.Location = New System.Drawing.Point(8, 46)
        Me.rdo_MA_Form1_Other.Name = "rdo_MA_Form1_Other"
        Me.rdo_MA_Form1_Other.Size = New System.Drawing.Size(336, 20)
        Me.rdo_MA_Form1_Other.TabIndex = 1
        Me.rdo_MA_Form1_Other.Text = "Other"
        '
        'rdo_MA_Form1_Partnership
        '
        Me.rdo_MA_Form1_Partnership.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdo_MA_Form1_Partnership.Location = New System.Drawing.Point(8, 68)
        Me.rdo_MA_Form1_Partnership.Name = "rdo_MA_Form1_Partnership"
        Me.rdo_MA_Form1_Partnership.Size = New System.Drawing.Size(336, 20)
        Me.rdo_MA_Form1_Partnership.TabIndex = 2
        Me.rdo_MA_Form1_Partnership.Text = "Partnership"
        '
        'rdo_MA_Form1_Estate
        '
        Me.rdo_MA_Form1_Estate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdo_MA_Form1_Estate.Location = New System.Drawing.Point(8, 90)
        Me.rdo_MA_Form1_Estate.Name = "rdo_MA_Form1_Estate"
        Me.rdo_MA_Form1_Estate.Size = New System.Drawing.Size(336, 20)
        Me.rdo_MA_Form1_Estate.TabIndex = 3
        Me.rdo_MA_Form1_Estate.Text = "Estate"
        '
        'rdo_MA_Form1_Trust
        '
        Me.rdo_MA_Form1_Trust.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdo_MA_Form1_Trust.Location = New System.Drawing.Point(8, 112)
        Me.rdo_MA_Form1_Trust.Name = "rdo_MA_Form1_Trust"
        Me.rdo_MA_Form1_Trust.Size = New System.Drawing.Size(336, 20)
        Me.rdo_MA_Form1_Trust.TabIndex = 4
        Me.rdo_MA_Form1_Trust.Text = "Trust"
        '
        'rdo_MA_Form1_Corporation
        '
        Me.rdo_MA_Form1_Corporation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdo_MA_Form1_Corporation.Location = New System.Drawing.Point(8, 134)
        Me.rdo_MA_Form1_Corporation.Name = "rdo_MA_Form1_Corporation"
        Me.rdo_MA_Form1_Corporation.Size = New System.Drawing.Size(336, 20)
        Me.rdo_MA_Form1_Corporation.TabIndex = 5
        Me.rdo_MA_Form1_Corporation.Text = "Corporation"
        '
        'rdo_MA_Form1_Individual
        '
        Me.rdo_MA_Form1_Individual.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdo_MA_Form1_Individual.Location = New System.Drawing.Point(8, 156)
        Me.rdo_MA_Form1_Individual.Name = "rdo_MA_Form1_Individual"
        Me.rdo_MA_Form1_Individual.Size = New System.Drawing.Size(336, 20)
        Me.rdo_MA_Form1_Individual.TabIndex = 6
        Me.rdo_MA_Form1_Individual.Text = "Individual"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtMA_Credit)
        Me.GroupBox2.Controls.Add(Me.lblMA_MaxDef)
        Me.GroupBox2.Controls.Add(Me.lblMA_PrevDef)
        Me.GroupBox2.Controls.Add(Me.txtMA_MaxDef)
        Me.GroupBox2.Controls.Add(Me.txtMA_PrevDef)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Location = New System.Drawing.Point(8, 194)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(360, 102)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = ""
        '
        'txtMA_PrevDef
        '
        Me.txtMA_PrevDef.Location = New System.Drawing.Point(182, 20)
        Me.txtMA_PrevDef.Name = "txtMA_PrevDef"
        Me.txtMA_PrevDef.Size = New System.Drawing.Size(90, 20)
        Me.txtMA_PrevDef.TabIndex = 0
        Me.txtMA_PrevDef.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMA_MaxDef
        '
        Me.txtMA_MaxDef.Location = New System.Drawing.Point(182, 46)
        Me.txtMA_MaxDef.Name = "txtMA_MaxDef"
        Me.txtMA_MaxDef.Size = New System.Drawing.Size(90, 20)
        Me.txtMA_MaxDef.TabIndex = 1
        Me.txtMA_MaxDef.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label37
        '
        Me.Label37.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label37.Location = New System.Drawing.Point(8, 23)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(170, 16)
        Me.Label37.TabIndex = 7
        Me.Label37.Text = "Other:"
        '
        'lblMA_PrevDef
        '
        Me.lblMA_PrevDef.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMA_PrevDef.Location = New System.Drawing.Point(8, 23)
        Me.lblMA_PrevDef.Name = "lblMA_PrevDef"
        Me.lblMA_PrevDef.Size = New System.Drawing.Size(170, 16)
        Me.lblMA_PrevDef.TabIndex = 2
        Me.lblMA_PrevDef.Text = "Prev Def:"
        '
        'lblMA_MaxDef
        '
        Me.lblMA_MaxDef.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMA_MaxDef.Location = New System.Drawing.Point(8, 49)
        Me.lblMA_MaxDef.Name = "lblMA_MaxDef"
        Me.lblMA_MaxDef.Size = New System.Drawing.Size(170, 16)
        Me.lblMA_MaxDef.TabIndex = 3
        Me.lblMA_MaxDef.Text = "Max Def:"
        '
        'txtMA_Credit
        '
        Me.txtMA_Credit.Location = New System.Drawing.Point(182, 72)
        Me.txtMA_Credit.Name = "txtMA_Credit"
        Me.txtMA_Credit.Size = New System.Drawing.Size(90, 20)
        Me.txtMA_Credit.TabIndex = 4
        Me.txtMA_Credit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnlAZ
        '
        Me.pnlAZ.Controls.Add(Me.Panel3)
        Me.pnlAZ.Controls.Add(Me.Label31)
        Me.pnlAZ.Controls.Add(Me.txtAZ_Credit)
        Me.pnlAZ.Controls.Add(Me.Label30)
        Me.pnlAZ.Controls.Add(Me.txtAZ_Interest)
        Me.pnlAZ.Controls.Add(Me.Label29)
        Me.pnlAZ.Controls.Add(Me.txtAZ_Penalty)
        Me.pnlAZ.Location = New System.Drawing.Point(0, 0)
        Me.pnlAZ.Name = "pnlAZ"
        Me.pnlAZ.Size = New System.Drawing.Size(376, 88)
        Me.pnlAZ.Visible = False
        '
        'txtAZ_Penalty
        '
        Me.txtAZ_Penalty.Location = New System.Drawing.Point(182, 6)
        Me.txtAZ_Penalty.Name = "txtAZ_Penalty"
        Me.txtAZ_Penalty.Size = New System.Drawing.Size(90, 20)
        Me.txtAZ_Penalty.TabIndex = 0
        Me.txtAZ_Penalty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label29
        '
        Me.Label29.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label29.Location = New System.Drawing.Point(8, 9)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(170, 16)
        Me.Label29.TabIndex = 1
        Me.Label29.Text = "Penalty:"
        '
        'txtAZ_Interest
        '
        Me.txtAZ_Interest.Location = New System.Drawing.Point(182, 32)
        Me.txtAZ_Interest.Name = "txtAZ_Interest"
        Me.txtAZ_Interest.Size = New System.Drawing.Size(90, 20)
        Me.txtAZ_Interest.TabIndex = 2
        Me.txtAZ_Interest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label30
        '
        Me.Label30.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label30.Location = New System.Drawing.Point(8, 35)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(170, 16)
        Me.Label30.TabIndex = 3
        Me.Label30.Text = "Interest:"
        '
        'txtAZ_Credit
        '
        Me.txtAZ_Credit.Location = New System.Drawing.Point(182, 58)
        Me.txtAZ_Credit.Name = "txtAZ_Credit"
        Me.txtAZ_Credit.Size = New System.Drawing.Size(90, 20)
        Me.txtAZ_Credit.TabIndex = 4
        Me.txtAZ_Credit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label31
        '
        Me.Label31.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label31.Location = New System.Drawing.Point(8, 61)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(170, 16)
        Me.Label31.TabIndex = 5
        Me.Label31.Text = "Credit:"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label28)
        Me.Panel3.Controls.Add(Me.TextBox3)
        Me.Panel3.Controls.Add(Me.Label27)
        Me.Panel3.Controls.Add(Me.TextBox2)
        Me.Panel3.Controls.Add(Me.Label23)
        Me.Panel3.Controls.Add(Me.TextBox1)
        Me.Panel3.Location = New System.Drawing.Point(8, 84)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(360, 88)
        Me.Panel3.TabIndex = 6
        Me.Panel3.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(182, 6)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(160, 20)
        Me.TextBox1.TabIndex = 0
        '
        'Label23
        '
        Me.Label23.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label23.Location = New System.Drawing.Point(8, 9)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(170, 16)
        Me.Label23.TabIndex = 1
        Me.Label23.Text = "Text Box 1:"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(182, 32)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(160, 20)
        Me.TextBox2.TabIndex = 2
        '
        'Label27
        '
        Me.Label27.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label27.Location = New System.Drawing.Point(8, 35)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(170, 16)
        Me.Label27.TabIndex = 3
        Me.Label27.Text = "Text Box 2:"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(182, 58)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(160, 20)
        Me.TextBox3.TabIndex = 4
        '
        'Label28
        '
        Me.Label28.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label28.Location = New System.Drawing.Point(8, 61)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(170, 16)
        Me.Label28.TabIndex = 5
        Me.Label28.Text = "Text Box 3:"
        '
        'pnlOK
        '
        Me.pnlOK.Controls.Add(Me.Label35)
        Me.pnlOK.Controls.Add(Me.txtOK_Interest)
        Me.pnlOK.Controls.Add(Me.Label34)
        Me.pnlOK.Controls.Add(Me.txtOK_Penalty)
        Me.pnlOK.Controls.Add(Me.Label33)
        Me.pnlOK.Controls.Add(Me.Label32)
        Me.pnlOK.Controls.Add(Me.txtOK_Debit)
        Me.pnlOK.Controls.Add(Me.txtOK_Credit)
        Me.pnlOK.Controls.Add(Me.chkOK_Disk)
        Me.pnlOK.Location = New System.Drawing.Point(0, 0)
        Me.pnlOK.Name = "pnlOK"
        Me.pnlOK.Size = New System.Drawing.Size(376, 136)
        Me.pnlOK.Visible = False
        '
        'txtOK_Credit
        '
        Me.txtOK_Credit.Location = New System.Drawing.Point(182, 28)
        Me.txtOK_Credit.Name = "txtOK_Credit"
        Me.txtOK_Credit.Size = New System.Drawing.Size(90, 20)
        Me.txtOK_Credit.TabIndex = 1
        Me.txtOK_Credit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtOK_Debit
        '
        Me.txtOK_Debit.Location = New System.Drawing.Point(182, 54)
        Me.txtOK_Debit.Name = "txtOK_Debit"
        Me.txtOK_Debit.Size = New System.Drawing.Size(90, 20)
        Me.txtOK_Debit.TabIndex = 2
        Me.txtOK_Debit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label32
        '
        Me.Label32.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label32.Location = New System.Drawing.Point(8, 57)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(170, 16)
        Me.Label32.TabIndex = 3
        Me.Label32.Text = "Debit:"
        '
        'Label33
        '
        Me.Label33.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label33.Location = New System.Drawing.Point(8, 83)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(170, 16)
        Me.Label33.TabIndex = 4
        Me.Label33.Text = "Penalty:"
        '
        'txtOK_Penalty
        '
        Me.txtOK_Penalty.Location = New System.Drawing.Point(182, 80)
        Me.txtOK_Penalty.Name = "txtOK_Penalty"
        Me.txtOK_Penalty.Size = New System.Drawing.Size(90, 20)
        Me.txtOK_Penalty.TabIndex = 5
        Me.txtOK_Penalty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label34
        '
        Me.Label34.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label34.Location = New System.Drawing.Point(8, 109)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(170, 16)
        Me.Label34.TabIndex = 6
        Me.Label34.Text = "Interest:"
        '
        'txtOK_Interest
        '
        Me.txtOK_Interest.Location = New System.Drawing.Point(182, 106)
        Me.txtOK_Interest.Name = "txtOK_Interest"
        Me.txtOK_Interest.Size = New System.Drawing.Size(90, 20)
        Me.txtOK_Interest.TabIndex = 7
        Me.txtOK_Interest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label35
        '
        Me.Label35.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label35.Location = New System.Drawing.Point(8, 31)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(170, 16)
        Me.Label35.TabIndex = 8
        Me.Label35.Text = "Credit:"
        '
        'pnlME
        '
        Me.pnlME.Controls.Add(Me.chkME_FileElectronically)
        Me.pnlME.Controls.Add(Me.chkME_Semiweekly)
        Me.pnlME.Controls.Add(Me.chkME_TestData)
        Me.pnlME.Controls.Add(Me.txtME_Seasonal)
        Me.pnlME.Controls.Add(Me.lblME_Start)
        Me.pnlME.Controls.Add(Me.dtpME_Start)
        Me.pnlME.Controls.Add(Me.lblME_End)
        Me.pnlME.Controls.Add(Me.dtpME_End)
        Me.pnlME.Controls.Add(Me.lblME_Seasonal)
        Me.pnlME.Location = New System.Drawing.Point(0, 0)
        Me.pnlME.Name = "pnlME"
        Me.pnlME.Size = New System.Drawing.Size(376, 154)
        Me.pnlME.Visible = False
        '
        'chkME_TestData
        '
        Me.chkME_TestData.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkME_TestData.Location = New System.Drawing.Point(8, 84)
        Me.chkME_TestData.Name = "chkME_TestData"
        Me.chkME_TestData.Size = New System.Drawing.Size(352, 20)
        Me.chkME_TestData.TabIndex = 6
        Me.chkME_TestData.Text = "Test Data"
        '
        'chkME_Semiweekly
        '
        Me.chkME_Semiweekly.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkME_Semiweekly.Location = New System.Drawing.Point(8, 106)
        Me.chkME_Semiweekly.Name = "chkME_Semiweekly"
        Me.chkME_Semiweekly.Size = New System.Drawing.Size(352, 20)
        Me.chkME_Semiweekly.TabIndex = 7
        Me.chkME_Semiweekly.Text = "Semiweekly"
        '
        'chkME_FileElectronically
        '
        Me.chkME_FileElectronically.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkME_FileElectronically.Location = New System.Drawing.Point(8, 128)
        Me.chkME_FileElectronically.Name = "chkME_FileElectronically"
        Me.chkME_FileElectronically.Size = New System.Drawing.Size(352, 20)
        Me.chkME_FileElectronically.TabIndex = 8
        Me.chkME_FileElectronically.Text = "File Electronically"
        '
        'pnlUT
        '
        Me.pnlUT.Controls.Add(Me.lblUT_Credit)
        Me.pnlUT.Controls.Add(Me.txtUT_Credit)
        Me.pnlUT.Controls.Add(Me.lblUT_Penalty)
        Me.pnlUT.Controls.Add(Me.txtUT_Penalty)
        Me.pnlUT.Controls.Add(Me.txtUT_Interest)
        Me.pnlUT.Controls.Add(Me.lblUT_Interest)
        Me.pnlUT.Location = New System.Drawing.Point(0, 0)
        Me.pnlUT.Name = "pnlUT"
        Me.pnlUT.Size = New System.Drawing.Size(376, 88)
        Me.pnlUT.Visible = False
        '
        'lblUT_Interest
        '
        Me.lblUT_Interest.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblUT_Interest.Location = New System.Drawing.Point(8, 9)
        Me.lblUT_Interest.Name = "lblUT_Interest"
        Me.lblUT_Interest.Size = New System.Drawing.Size(170, 16)
        Me.lblUT_Interest.TabIndex = 0
        Me.lblUT_Interest.Text = "Interest:"
        '
        'txtUT_Interest
        '
        Me.txtUT_Interest.Location = New System.Drawing.Point(182, 6)
        Me.txtUT_Interest.Name = "txtUT_Interest"
        Me.txtUT_Interest.Size = New System.Drawing.Size(90, 20)
        Me.txtUT_Interest.TabIndex = 1
        Me.txtUT_Interest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtUT_Penalty
        '
        Me.txtUT_Penalty.Location = New System.Drawing.Point(182, 32)
        Me.txtUT_Penalty.Name = "txtUT_Penalty"
        Me.txtUT_Penalty.Size = New System.Drawing.Size(90, 20)
        Me.txtUT_Penalty.TabIndex = 2
        Me.txtUT_Penalty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblUT_Penalty
        '
        Me.lblUT_Penalty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblUT_Penalty.Location = New System.Drawing.Point(8, 35)
        Me.lblUT_Penalty.Name = "lblUT_Penalty"
        Me.lblUT_Penalty.Size = New System.Drawing.Size(170, 16)
        Me.lblUT_Penalty.TabIndex = 3
        Me.lblUT_Penalty.Text = "Penalty:"
        '
        'txtUT_Credit
        '
        Me.txtUT_Credit.Location = New System.Drawing.Point(182, 58)
        Me.txtUT_Credit.Name = "txtUT_Credit"
        Me.txtUT_Credit.Size = New System.Drawing.Size(90, 20)
        Me.txtUT_Credit.TabIndex = 4
        Me.txtUT_Credit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblUT_Credit
        '
        Me.lblUT_Credit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblUT_Credit.Location = New System.Drawing.Point(8, 61)
        Me.lblUT_Credit.Name = "lblUT_Credit"
        Me.lblUT_Credit.Size = New System.Drawing.Size(170, 16)
        Me.lblUT_Credit.TabIndex = 5
        Me.lblUT_Credit.Text = "Credit:"
        '
        'txtIN_Credit
        '
        Me.txtIN_Credit.Location = New System.Drawing.Point(182, 6)
        Me.txtIN_Credit.Name = "txtIN_Credit"
        Me.txtIN_Credit.Size = New System.Drawing.Size(90, 20)
        Me.txtIN_Credit.TabIndex = 0
        Me.txtIN_Credit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblIN_Credit
        '
        Me.lblIN_Credit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblIN_Credit.Location = New System.Drawing.Point(8, 9)
        Me.lblIN_Credit.Name = "lblIN_Credit"
        Me.lblIN_Credit.Size = New System.Drawing.Size(170, 16)
        Me.lblIN_Credit.TabIndex = 1
        Me.lblIN_Credit.Text = "Credit:"
        '
        'txtIN_Penalty
        '
        Me.txtIN_Penalty.Location = New System.Drawing.Point(182, 32)
        Me.txtIN_Penalty.Name = "txtIN_Penalty"
        Me.txtIN_Penalty.Size = New System.Drawing.Size(90, 20)
        Me.txtIN_Penalty.TabIndex = 2
        Me.txtIN_Penalty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblIN_Penalty
        '
        Me.lblIN_Penalty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblIN_Penalty.Location = New System.Drawing.Point(8, 35)
        Me.lblIN_Penalty.Name = "lblIN_Penalty"
        Me.lblIN_Penalty.Size = New System.Drawing.Size(170, 16)
        Me.lblIN_Penalty.TabIndex = 3
        Me.lblIN_Penalty.Text = "Penalty:"
        '
        'txtIN_Interest
        '
        Me.txtIN_Interest.Location = New System.Drawing.Point(182, 58)
        Me.txtIN_Interest.Name = "txtIN_Interest"
        Me.txtIN_Interest.Size = New System.Drawing.Size(90, 20)
        Me.txtIN_Interest.TabIndex = 4
        Me.txtIN_Interest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblIN_Interest
        '
        Me.lblIN_Interest.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblIN_Interest.Location = New System.Drawing.Point(8, 61)
        Me.lblIN_Interest.Name = "lblIN_Interest"
        Me.lblIN_Interest.Size = New System.Drawing.Size(170, 16)
        Me.lblIN_Interest.TabIndex = 5
        Me.lblIN_Interest.Text = "Interest:"
        '
        'txtIN_County
        '
        Me.txtIN_County.Location = New System.Drawing.Point(182, 84)
        Me.txtIN_County.Name = "txtIN_County"
        Me.txtIN_County.Size = New System.Drawing.Size(160, 20)
        Me.txtIN_County.TabIndex = 6
        '
        'lblIN_County
        '
        Me.lblIN_County.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblIN_County.Location = New System.Drawing.Point(8, 87)
        Me.lblIN_County.Name = "lblIN_County"
        Me.lblIN_County.Size = New System.Drawing.Size(170, 16)
        Me.lblIN_County.TabIndex = 7
        Me.lblIN_County.Text = "County:"
        '
        'pnlVA
        '
        Me.pnlVA.Controls.Add(Me.lblVA_Enclosed)
        Me.pnlVA.Controls.Add(Me.txtVA_Enclosed)
        Me.pnlVA.Controls.Add(Me.lblVA_Balance)
        Me.pnlVA.Controls.Add(Me.txtVA_Balance)
        Me.pnlVA.Controls.Add(Me.lblVA_Interest)
        Me.pnlVA.Controls.Add(Me.txtVA_Interest)
        Me.pnlVA.Controls.Add(Me.lblVA_Penalty)
        Me.pnlVA.Controls.Add(Me.txtVA_Penalty)
        Me.pnlVA.Location = New System.Drawing.Point(0, 0)
        Me.pnlVA.Name = "pnlVA"
        Me.pnlVA.Size = New System.Drawing.Size(376, 114)
        Me.pnlVA.Visible = False
        '
        'txtVA_Penalty
        '
        Me.txtVA_Penalty.Location = New System.Drawing.Point(182, 6)
        Me.txtVA_Penalty.Name = "txtVA_Penalty"
        Me.txtVA_Penalty.Size = New System.Drawing.Size(90, 20)
        Me.txtVA_Penalty.TabIndex = 0
        Me.txtVA_Penalty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblVA_Penalty
        '
        Me.lblVA_Penalty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVA_Penalty.Location = New System.Drawing.Point(8, 9)
        Me.lblVA_Penalty.Name = "lblVA_Penalty"
        Me.lblVA_Penalty.Size = New System.Drawing.Size(170, 16)
        Me.lblVA_Penalty.TabIndex = 1
        Me.lblVA_Penalty.Text = "Penalty:"
        '
        'txtVA_Interest
        '
        Me.txtVA_Interest.Location = New System.Drawing.Point(182, 32)
        Me.txtVA_Interest.Name = "txtVA_Interest"
        Me.txtVA_Interest.Size = New System.Drawing.Size(90, 20)
        Me.txtVA_Interest.TabIndex = 2
        Me.txtVA_Interest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblVA_Interest
        '
        Me.lblVA_Interest.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVA_Interest.Location = New System.Drawing.Point(8, 35)
        Me.lblVA_Interest.Name = "lblVA_Interest"
        Me.lblVA_Interest.Size = New System.Drawing.Size(170, 16)
        Me.lblVA_Interest.TabIndex = 3
        Me.lblVA_Interest.Text = "Interest:"
        '
        'txtVA_Balance
        '
        Me.txtVA_Balance.Location = New System.Drawing.Point(182, 58)
        Me.txtVA_Balance.Name = "txtVA_Balance"
        Me.txtVA_Balance.Size = New System.Drawing.Size(90, 20)
        Me.txtVA_Balance.TabIndex = 4
        Me.txtVA_Balance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblVA_Balance
        '
        Me.lblVA_Balance.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVA_Balance.Location = New System.Drawing.Point(8, 61)
        Me.lblVA_Balance.Name = "lblVA_Balance"
        Me.lblVA_Balance.Size = New System.Drawing.Size(170, 16)
        Me.lblVA_Balance.TabIndex = 5
        Me.lblVA_Balance.Text = "Balance:"
        '
        'txtVA_Enclosed
        '
        Me.txtVA_Enclosed.Location = New System.Drawing.Point(182, 84)
        Me.txtVA_Enclosed.Name = "txtVA_Enclosed"
        Me.txtVA_Enclosed.Size = New System.Drawing.Size(90, 20)
        Me.txtVA_Enclosed.TabIndex = 6
        Me.txtVA_Enclosed.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblVA_Enclosed
        '
        Me.lblVA_Enclosed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVA_Enclosed.Location = New System.Drawing.Point(8, 87)
        Me.lblVA_Enclosed.Name = "lblVA_Enclosed"
        Me.lblVA_Enclosed.Size = New System.Drawing.Size(170, 16)
        Me.lblVA_Enclosed.TabIndex = 7
        Me.lblVA_Enclosed.Text = "Enclosed:"
        '
        'pnlIN_UC1
        '
        Me.pnlIN_UC1.Controls.Add(Me.lblIN_County)
        Me.pnlIN_UC1.Controls.Add(Me.txtIN_County)
        Me.pnlIN_UC1.Controls.Add(Me.lblIN_Interest)
        Me.pnlIN_UC1.Controls.Add(Me.txtIN_Interest)
        Me.pnlIN_UC1.Controls.Add(Me.lblIN_Penalty)
        Me.pnlIN_UC1.Controls.Add(Me.txtIN_Penalty)
        Me.pnlIN_UC1.Controls.Add(Me.lblIN_Credit)
        Me.pnlIN_UC1.Controls.Add(Me.txtIN_Credit)
        Me.pnlIN_UC1.Location = New System.Drawing.Point(0, 0)
        Me.pnlIN_UC1.Name = "pnlIN_UC1"
        Me.pnlIN_UC1.Size = New System.Drawing.Size(376, 114)
        Me.pnlIN_UC1.Visible = False
        '
        'pnlCO
        '
        Me.pnlCO.Controls.Add(Me.lblCO_Debit)
        Me.pnlCO.Controls.Add(Me.txtCO_Debit)
        Me.pnlCO.Controls.Add(Me.lblCO_Credit)
        Me.pnlCO.Controls.Add(Me.txtCO_Credit)
        Me.pnlCO.Controls.Add(Me.rdoCO_Internet)
        Me.pnlCO.Controls.Add(Me.rdoCO_MagMedia)
        Me.pnlCO.Controls.Add(Me.rdoCO_Form)
        Me.pnlCO.Controls.Add(Me.txtCOReportMethod)
        Me.pnlCO.Controls.Add(Me.lblCO_Interest)
        Me.pnlCO.Controls.Add(Me.txtCO_Interest)
        Me.pnlCO.Controls.Add(Me.lblCO_Penalty)
        Me.pnlCO.Controls.Add(Me.txtCO_Penalty)
        Me.pnlCO.Location = New System.Drawing.Point(0, 0)
        Me.pnlCO.Name = "pnlCO"
        Me.pnlCO.Size = New System.Drawing.Size(376, 200)
        Me.pnlCO.Visible = False
        '
        'txtCO_Penalty
        '
        Me.txtCO_Penalty.Location = New System.Drawing.Point(182, 6)
        Me.txtCO_Penalty.Name = "txtCO_Penalty"
        Me.txtCO_Penalty.Size = New System.Drawing.Size(90, 20)
        Me.txtCO_Penalty.TabIndex = 0
        Me.txtCO_Penalty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCO_Penalty
        '
        Me.lblCO_Penalty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCO_Penalty.Location = New System.Drawing.Point(8, 9)
        Me.lblCO_Penalty.Name = "lblCO_Penalty"
        Me.lblCO_Penalty.Size = New System.Drawing.Size(170, 16)
        Me.lblCO_Penalty.TabIndex = 1
        Me.lblCO_Penalty.Text = "Penalty:"
        '
        'txtCO_Interest
        '
        Me.txtCO_Interest.Location = New System.Drawing.Point(182, 32)
        Me.txtCO_Interest.Name = "txtCO_Interest"
        Me.txtCO_Interest.Size = New System.Drawing.Size(90, 20)
        Me.txtCO_Interest.TabIndex = 2
        Me.txtCO_Interest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCO_Interest
        '
        Me.lblCO_Interest.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCO_Interest.Location = New System.Drawing.Point(8, 35)
        Me.lblCO_Interest.Name = "lblCO_Interest"
        Me.lblCO_Interest.Size = New System.Drawing.Size(170, 16)
        Me.lblCO_Interest.TabIndex = 3
        Me.lblCO_Interest.Text = "Interest:"
        '
        'Label3
        '
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Location = New System.Drawing.Point(8, 35)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(170, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Penalty:"
        '
        'Label4
        '
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label4.Location = New System.Drawing.Point(8, 61)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(170, 16)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Interest:"
        '
        'Label5
        '
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label5.Location = New System.Drawing.Point(8, 87)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(170, 16)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Credit:"
        '
        'Label6
        '
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label6.Location = New System.Drawing.Point(8, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(170, 16)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "EFT Payments:"
        '
        'txtWI_EFTPayments
        '
        Me.txtWI_EFTPayments.Location = New System.Drawing.Point(182, 6)
        Me.txtWI_EFTPayments.Name = "txtWI_EFTPayments"
        Me.txtWI_EFTPayments.Size = New System.Drawing.Size(90, 20)
        Me.txtWI_EFTPayments.TabIndex = 4
        Me.txtWI_EFTPayments.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtWI_ReportLate
        '
        Me.txtWI_ReportLate.Location = New System.Drawing.Point(182, 32)
        Me.txtWI_ReportLate.Name = "txtWI_ReportLate"
        Me.txtWI_ReportLate.Size = New System.Drawing.Size(90, 20)
        Me.txtWI_ReportLate.TabIndex = 5
        Me.txtWI_ReportLate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtWI_AfterDueDate
        '
        Me.txtWI_AfterDueDate.Location = New System.Drawing.Point(182, 58)
        Me.txtWI_AfterDueDate.Name = "txtWI_AfterDueDate"
        Me.txtWI_AfterDueDate.Size = New System.Drawing.Size(90, 20)
        Me.txtWI_AfterDueDate.TabIndex = 6
        Me.txtWI_AfterDueDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtWI_Credit
        '
        Me.txtWI_Credit.Location = New System.Drawing.Point(182, 84)
        Me.txtWI_Credit.Name = "txtWI_Credit"
        Me.txtWI_Credit.Size = New System.Drawing.Size(90, 20)
        Me.txtWI_Credit.TabIndex = 7
        Me.txtWI_Credit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnlWI
        '
        Me.pnlWI.Controls.Add(Me.lblWI_Acct)
        Me.pnlWI.Controls.Add(Me.lblWI_Enclosed)
        Me.pnlWI.Controls.Add(Me.txtWI_AmtEnclosed)
        Me.pnlWI.Controls.Add(Me.txtWI_AcctNum)
        Me.pnlWI.Controls.Add(Me.txtWI_Credit)
        Me.pnlWI.Controls.Add(Me.txtWI_AfterDueDate)
        Me.pnlWI.Controls.Add(Me.txtWI_ReportLate)
        Me.pnlWI.Controls.Add(Me.txtWI_EFTPayments)
        Me.pnlWI.Controls.Add(Me.Label6)
        Me.pnlWI.Controls.Add(Me.Label5)
        Me.pnlWI.Controls.Add(Me.Label4)
        Me.pnlWI.Controls.Add(Me.Label3)
        Me.pnlWI.Location = New System.Drawing.Point(0, 0)
        Me.pnlWI.Name = "pnlWI"
        Me.pnlWI.Size = New System.Drawing.Size(376, 166)
        Me.pnlWI.Visible = False
        '
        'txtCOReportMethod
        '
        Me.txtCOReportMethod.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.txtCOReportMethod.Location = New System.Drawing.Point(8, 58)
        Me.txtCOReportMethod.Name = "txtCOReportMethod"
        Me.txtCOReportMethod.Size = New System.Drawing.Size(360, 16)
        Me.txtCOReportMethod.TabIndex = 4
        Me.txtCOReportMethod.Text = "Report Method:"
        '
        'rdoCO_Form
        '
        Me.rdoCO_Form.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoCO_Form.Location = New System.Drawing.Point(16, 78)
        Me.rdoCO_Form.Name = "rdoCO_Form"
        Me.rdoCO_Form.Size = New System.Drawing.Size(352, 20)
        Me.rdoCO_Form.TabIndex = 5
        Me.rdoCO_Form.Text = "Form"
        '
        'rdoCO_MagMedia
        '
        Me.rdoCO_MagMedia.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoCO_MagMedia.Location = New System.Drawing.Point(16, 100)
        Me.rdoCO_MagMedia.Name = "rdoCO_MagMedia"
        Me.rdoCO_MagMedia.Size = New System.Drawing.Size(352, 20)
        Me.rdoCO_MagMedia.TabIndex = 6
        Me.rdoCO_MagMedia.Text = "Mag Media"
        '
        'rdoCO_Internet
        '
        Me.rdoCO_Internet.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoCO_Internet.Location = New System.Drawing.Point(16, 122)
        Me.rdoCO_Internet.Name = "rdoCO_Internet"
        Me.rdoCO_Internet.Size = New System.Drawing.Size(352, 20)
        Me.rdoCO_Internet.TabIndex = 7
        Me.rdoCO_Internet.Text = "Internet"
        '
        'txtWI_AcctNum
        '
        Me.txtWI_AcctNum.Location = New System.Drawing.Point(182, 110)
        Me.txtWI_AcctNum.Name = "txtWI_AcctNum"
        Me.txtWI_AcctNum.Size = New System.Drawing.Size(160, 20)
        Me.txtWI_AcctNum.TabIndex = 8
        '
        'txtWI_AmtEnclosed
        '
        Me.txtWI_AmtEnclosed.Location = New System.Drawing.Point(182, 136)
        Me.txtWI_AmtEnclosed.Name = "txtWI_AmtEnclosed"
        Me.txtWI_AmtEnclosed.Size = New System.Drawing.Size(90, 20)
        Me.txtWI_AmtEnclosed.TabIndex = 9
        Me.txtWI_AmtEnclosed.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblWI_Enclosed
        '
        Me.lblWI_Enclosed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblWI_Enclosed.Location = New System.Drawing.Point(8, 139)
        Me.lblWI_Enclosed.Name = "lblWI_Enclosed"
        Me.lblWI_Enclosed.Size = New System.Drawing.Size(170, 16)
        Me.lblWI_Enclosed.TabIndex = 10
        Me.lblWI_Enclosed.Text = "Enclosed:"
        '
        'lblWI_Acct
        '
        Me.lblWI_Acct.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblWI_Acct.Location = New System.Drawing.Point(8, 113)
        Me.lblWI_Acct.Name = "lblWI_Acct"
        Me.lblWI_Acct.Size = New System.Drawing.Size(170, 16)
        Me.lblWI_Acct.TabIndex = 11
        Me.lblWI_Acct.Text = "Acct:"
        '
        'pnlWA
        '
        Me.pnlWA.Controls.Add(Me.Panel1)
        Me.pnlWA.Controls.Add(Me.grp_WA_5208_B)
        Me.pnlWA.Controls.Add(Me.grp_WA_5208_A)
        Me.pnlWA.Controls.Add(Me.grpAdjustments)
        Me.pnlWA.Location = New System.Drawing.Point(0, 0)
        Me.pnlWA.Name = "pnlWA"
        Me.pnlWA.Size = New System.Drawing.Size(376, 282)
        Me.pnlWA.Visible = False
        '
        'grpAdjustments
        '
        Me.grpAdjustments.Controls.Add(Me.txt_WA_5208_LateReport)
        Me.grpAdjustments.Controls.Add(Me.WaDescriptionLabel)
        Me.grpAdjustments.Controls.Add(Me.WaHeaderLabel)
        Me.grpAdjustments.Controls.Add(Me.WaFootnoteLabel)
        Me.grpAdjustments.Controls.Add(Me.txt_WA_5208_Interest)
        Me.grpAdjustments.Controls.Add(Me.txt_WA_5208_LatePayment)
        Me.grpAdjustments.Controls.Add(Me.WaNoteLabel)
        Me.grpAdjustments.Controls.Add(Me.txt_WA_5208_Balance)
        Me.grpAdjustments.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpAdjustments.Location = New System.Drawing.Point(8, 6)
        Me.grpAdjustments.Name = "grpAdjustments"
        Me.grpAdjustments.Size = New System.Drawing.Size(360, 128)
        Me.grpAdjustments.TabIndex = 0
        Me.grpAdjustments.TabStop = False
        Me.grpAdjustments.Text = "Adjustments"
        '
        'txt_WA_5208_Balance
        '
        Me.txt_WA_5208_Balance.Location = New System.Drawing.Point(182, 20)
        Me.txt_WA_5208_Balance.Name = "txt_WA_5208_Balance"
        Me.txt_WA_5208_Balance.Size = New System.Drawing.Size(90, 20)
        Me.txt_WA_5208_Balance.TabIndex = 0
        Me.txt_WA_5208_Balance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'WaNoteLabel
        '
        Me.WaNoteLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.WaNoteLabel.Location = New System.Drawing.Point(8, 23)
        Me.WaNoteLabel.Name = "WaNoteLabel"
        Me.WaNoteLabel.Size = New System.Drawing.Size(170, 16)
        Me.WaNoteLabel.TabIndex = 1
        Me.WaNoteLabel.Text = "Balance:"
        '
        'txt_WA_5208_LatePayment
        '
        Me.txt_WA_5208_LatePayment.Location = New System.Drawing.Point(182, 46)
        Me.txt_WA_5208_LatePayment.Name = "txt_WA_5208_LatePayment"
        Me.txt_WA_5208_LatePayment.Size = New System.Drawing.Size(90, 20)
        Me.txt_WA_5208_LatePayment.TabIndex = 2
        Me.txt_WA_5208_LatePayment.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_WA_5208_Interest
        '
        Me.txt_WA_5208_Interest.Location = New System.Drawing.Point(182, 72)
        Me.txt_WA_5208_Interest.Name = "txt_WA_5208_Interest"
        Me.txt_WA_5208_Interest.Size = New System.Drawing.Size(90, 20)
        Me.txt_WA_5208_Interest.TabIndex = 3
        Me.txt_WA_5208_Interest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'WaFootnoteLabel
        '
        Me.WaFootnoteLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.WaFootnoteLabel.Location = New System.Drawing.Point(8, 75)
        Me.WaFootnoteLabel.Name = "WaFootnoteLabel"
        Me.WaFootnoteLabel.Size = New System.Drawing.Size(170, 16)
        Me.WaFootnoteLabel.TabIndex = 4
        Me.WaFootnoteLabel.Text = "Interest:"
        '
        'WaHeaderLabel
        '
        Me.WaHeaderLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.WaHeaderLabel.Location = New System.Drawing.Point(8, 49)
        Me.WaHeaderLabel.Name = "WaHeaderLabel"
        Me.WaHeaderLabel.Size = New System.Drawing.Size(170, 16)
        Me.WaHeaderLabel.TabIndex = 5
        Me.WaHeaderLabel.Text = "Late Payment Penalty:"
        '
        'WaDescriptionLabel
        '
        Me.WaDescriptionLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.WaDescriptionLabel.Location = New System.Drawing.Point(8, 101)
        Me.WaDescriptionLabel.Name = "WaDescriptionLabel"
        Me.WaDescriptionLabel.Size = New System.Drawing.Size(170, 16)
        Me.WaDescriptionLabel.TabIndex = 6
        Me.WaDescriptionLabel.Text = "Late Report Penalty:"
        '
        'txt_WA_5208_LateReport
        '
        Me.txt_WA_5208_LateReport.Location = New System.Drawing.Point(182, 98)
        Me.txt_WA_5208_LateReport.Name = "txt_WA_5208_LateReport"
        Me.txt_WA_5208_LateReport.Size = New System.Drawing.Size(90, 20)
        Me.txt_WA_5208_LateReport.TabIndex = 7
        Me.txt_WA_5208_LateReport.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'grp_WA_5208_A
        '
        Me.grp_WA_5208_A.Controls.Add(Me.lbl_WA_5208_ExemptAmount)
        Me.grp_WA_5208_A.Controls.Add(Me.txt_WA_5208_ExemptAmount)
        Me.grp_WA_5208_A.Controls.Add(Me.lbl_WA_5208_ExemptCount)
        Me.grp_WA_5208_A.Controls.Add(Me.txt_WA_5208_ExemptCount)
        Me.grp_WA_5208_A.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grp_WA_5208_A.Location = New System.Drawing.Point(8, 140)
        Me.grp_WA_5208_A.Name = "grp_WA_5208_A"
        Me.grp_WA_5208_A.Size = New System.Drawing.Size(360, 76)
        Me.grp_WA_5208_A.TabIndex = 1
        Me.grp_WA_5208_A.TabStop = False
        Me.grp_WA_5208_A.Text = "Part A"
        '
        'txt_WA_5208_ExemptCount
        '
        Me.txt_WA_5208_ExemptCount.Location = New System.Drawing.Point(182, 20)
        Me.txt_WA_5208_ExemptCount.Name = "txt_WA_5208_ExemptCount"
        Me.txt_WA_5208_ExemptCount.Size = New System.Drawing.Size(160, 20)
        Me.txt_WA_5208_ExemptCount.TabIndex = 0
        '
        'lbl_WA_5208_ExemptCount
        '
        Me.lbl_WA_5208_ExemptCount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_WA_5208_ExemptCount.Location = New System.Drawing.Point(8, 23)
        Me.lbl_WA_5208_ExemptCount.Name = "lbl_WA_5208_ExemptCount"
        Me.lbl_WA_5208_ExemptCount.Size = New System.Drawing.Size(170, 16)
        Me.lbl_WA_5208_ExemptCount.TabIndex = 1
        Me.lbl_WA_5208_ExemptCount.Text = "Exempt Count:"
        '
        'txt_WA_5208_ExemptAmount
        '
        Me.txt_WA_5208_ExemptAmount.Location = New System.Drawing.Point(182, 46)
        Me.txt_WA_5208_ExemptAmount.Name = "txt_WA_5208_ExemptAmount"
        Me.txt_WA_5208_ExemptAmount.Size = New System.Drawing.Size(90, 20)
        Me.txt_WA_5208_ExemptAmount.TabIndex = 2
        Me.txt_WA_5208_ExemptAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl_WA_5208_ExemptAmount
        '
        Me.lbl_WA_5208_ExemptAmount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_WA_5208_ExemptAmount.Location = New System.Drawing.Point(8, 49)
        Me.lbl_WA_5208_ExemptAmount.Name = "lbl_WA_5208_ExemptAmount"
        Me.lbl_WA_5208_ExemptAmount.Size = New System.Drawing.Size(170, 16)
        Me.lbl_WA_5208_ExemptAmount.TabIndex = 3
        Me.lbl_WA_5208_ExemptAmount.Text = "Exempt Amount:"
        '
        'grp_WA_5208_B
        '
        Me.grp_WA_5208_B.Controls.Add(Me.lbl_WA_5208_Remit)
        Me.grp_WA_5208_B.Controls.Add(Me.txt_WA_5208_Remit)
        Me.grp_WA_5208_B.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grp_WA_5208_B.Location = New System.Drawing.Point(8, 222)
        Me.grp_WA_5208_B.Name = "grp_WA_5208_B"
        Me.grp_WA_5208_B.Size = New System.Drawing.Size(360, 50)
        Me.grp_WA_5208_B.TabIndex = 2
        Me.grp_WA_5208_B.TabStop = False
        Me.grp_WA_5208_B.Text = "Part B"
        '
        'txt_WA_5208_Remit
        '
        Me.txt_WA_5208_Remit.Location = New System.Drawing.Point(182, 20)
        Me.txt_WA_5208_Remit.Name = "txt_WA_5208_Remit"
        Me.txt_WA_5208_Remit.Size = New System.Drawing.Size(90, 20)
        Me.txt_WA_5208_Remit.TabIndex = 0
        Me.txt_WA_5208_Remit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbl_WA_5208_Remit
        '
        Me.lbl_WA_5208_Remit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_WA_5208_Remit.Location = New System.Drawing.Point(8, 23)
        Me.lbl_WA_5208_Remit.Name = "lbl_WA_5208_Remit"
        Me.lbl_WA_5208_Remit.Size = New System.Drawing.Size(170, 16)
        Me.lbl_WA_5208_Remit.TabIndex = 1
        Me.lbl_WA_5208_Remit.Text = "Remit:"
        '
        'pnlSC
        '
        Me.pnlSC.Controls.Add(Me.lblSC_Establish)
        Me.pnlSC.Controls.Add(Me.lblSC_Accomplish)
        Me.pnlSC.Controls.Add(Me.dtpSC_Establish)
        Me.pnlSC.Controls.Add(Me.dtpSC_Accomplish)
        Me.pnlSC.Controls.Add(Me.lblSC_Interest)
        Me.pnlSC.Controls.Add(Me.txtSC_Interest)
        Me.pnlSC.Controls.Add(Me.lblSC_Penalty)
        Me.pnlSC.Controls.Add(Me.txtSC_Penalty)
        Me.pnlSC.Controls.Add(Me.lblSC_Credit)
        Me.pnlSC.Controls.Add(Me.txtSC_Credit)
        Me.pnlSC.Location = New System.Drawing.Point(0, 0)
        Me.pnlSC.Name = "pnlSC"
        Me.pnlSC.Size = New System.Drawing.Size(376, 140)
        Me.pnlSC.Visible = False
        '
        'txtSC_Credit
        '
        Me.txtSC_Credit.Location = New System.Drawing.Point(182, 6)
        Me.txtSC_Credit.Name = "txtSC_Credit"
        Me.txtSC_Credit.Size = New System.Drawing.Size(90, 20)
        Me.txtSC_Credit.TabIndex = 0
        Me.txtSC_Credit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSC_Credit
        '
        Me.lblSC_Credit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSC_Credit.Location = New System.Drawing.Point(8, 9)
        Me.lblSC_Credit.Name = "lblSC_Credit"
        Me.lblSC_Credit.Size = New System.Drawing.Size(170, 16)
        Me.lblSC_Credit.TabIndex = 1
        Me.lblSC_Credit.Text = "Credit:"
        '
        'txtSC_Penalty
        '
        Me.txtSC_Penalty.Location = New System.Drawing.Point(182, 32)
        Me.txtSC_Penalty.Name = "txtSC_Penalty"
        Me.txtSC_Penalty.Size = New System.Drawing.Size(90, 20)
        Me.txtSC_Penalty.TabIndex = 2
        Me.txtSC_Penalty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSC_Penalty
        '
        Me.lblSC_Penalty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSC_Penalty.Location = New System.Drawing.Point(8, 35)
        Me.lblSC_Penalty.Name = "lblSC_Penalty"
        Me.lblSC_Penalty.Size = New System.Drawing.Size(170, 16)
        Me.lblSC_Penalty.TabIndex = 3
        Me.lblSC_Penalty.Text = "Penalty:"
        '
        'txtSC_Interest
        '
        Me.txtSC_Interest.Location = New System.Drawing.Point(182, 58)
        Me.txtSC_Interest.Name = "txtSC_Interest"
        Me.txtSC_Interest.Size = New System.Drawing.Size(90, 20)
        Me.txtSC_Interest.TabIndex = 4
        Me.txtSC_Interest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSC_Interest
        '
        Me.lblSC_Interest.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSC_Interest.Location = New System.Drawing.Point(8, 61)
        Me.lblSC_Interest.Name = "lblSC_Interest"
        Me.lblSC_Interest.Size = New System.Drawing.Size(170, 16)
        Me.lblSC_Interest.TabIndex = 5
        Me.lblSC_Interest.Text = "Interest:"
        '
        'dtpSC_Accomplish
        '
        Me.dtpSC_Accomplish.Location = New System.Drawing.Point(182, 84)
        Me.dtpSC_Accomplish.Name = "dtpSC_Accomplish"
        Me.dtpSC_Accomplish.Size = New System.Drawing.Size(110, 20)
        Me.dtpSC_Accomplish.TabIndex = 6
        '
        'dtpSC_Establish
        '
        Me.dtpSC_Establish.Location = New System.Drawing.Point(182, 110)
        Me.dtpSC_Establish.Name = "dtpSC_Establish"
        Me.dtpSC_Establish.Size = New System.Drawing.Size(110, 20)
        Me.dtpSC_Establish.TabIndex = 7
        '
        'lblSC_Accomplish
        '
        Me.lblSC_Accomplish.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSC_Accomplish.Location = New System.Drawing.Point(8, 87)
        Me.lblSC_Accomplish.Name = "lblSC_Accomplish"
        Me.lblSC_Accomplish.Size = New System.Drawing.Size(170, 16)
        Me.lblSC_Accomplish.TabIndex = 8
        Me.lblSC_Accomplish.Text = "Accomplish:"
        '
        'lblSC_Establish
        '
        Me.lblSC_Establish.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSC_Establish.Location = New System.Drawing.Point(8, 113)
        Me.lblSC_Establish.Name = "lblSC_Establish"
        Me.lblSC_Establish.Size = New System.Drawing.Size(170, 16)
        Me.lblSC_Establish.TabIndex = 9
        Me.lblSC_Establish.Text = "Establish:"
        '
        'txtCO_Credit
        '
        Me.txtCO_Credit.Location = New System.Drawing.Point(182, 144)
        Me.txtCO_Credit.Name = "txtCO_Credit"
        Me.txtCO_Credit.Size = New System.Drawing.Size(90, 20)
        Me.txtCO_Credit.TabIndex = 8
        Me.txtCO_Credit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCO_Credit
        '
        Me.lblCO_Credit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCO_Credit.Location = New System.Drawing.Point(8, 147)
        Me.lblCO_Credit.Name = "lblCO_Credit"
        Me.lblCO_Credit.Size = New System.Drawing.Size(170, 16)
        Me.lblCO_Credit.TabIndex = 9
        Me.lblCO_Credit.Text = "Credit:"
        '
        'txtCO_Debit
        '
        Me.txtCO_Debit.Location = New System.Drawing.Point(182, 170)
        Me.txtCO_Debit.Name = "txtCO_Debit"
        Me.txtCO_Debit.Size = New System.Drawing.Size(90, 20)
        Me.txtCO_Debit.TabIndex = 10
        Me.txtCO_Debit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCO_Debit
        '
        Me.lblCO_Debit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCO_Debit.Location = New System.Drawing.Point(8, 173)
        Me.lblCO_Debit.Name = "lblCO_Debit"
        Me.lblCO_Debit.Size = New System.Drawing.Size(170, 16)
        Me.lblCO_Debit.TabIndex = 11
        Me.lblCO_Debit.Text = "Debit:"
        '
        'chk_WA_Zero
        '
        Me.chk_WA_Zero.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk_WA_Zero.Location = New System.Drawing.Point(8, 20)
        Me.chk_WA_Zero.Name = "chk_WA_Zero"
        Me.chk_WA_Zero.Size = New System.Drawing.Size(352, 20)
        Me.chk_WA_Zero.TabIndex = 0
        Me.chk_WA_Zero.Text = "IIF Zero"
        '
        'rdo_WA_Other
        '
        Me.rdo_WA_Other.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdo_WA_Other.Location = New System.Drawing.Point(8, 62)
        Me.rdo_WA_Other.Name = "rdo_WA_Other"
        Me.rdo_WA_Other.Size = New System.Drawing.Size(352, 20)
        Me.rdo_WA_Other.TabIndex = 1
        Me.rdo_WA_Other.Text = "Other"
        '
        'rdo_WA_Partnership
        '
        Me.rdo_WA_Partnership.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdo_WA_Partnership.Location = New System.Drawing.Point(8, 84)
        Me.rdo_WA_Partnership.Name = "rdo_WA_Partnership"
        Me.rdo_WA_Partnership.Size = New System.Drawing.Size(352, 20)
        Me.rdo_WA_Partnership.TabIndex = 2
        Me.rdo_WA_Partnership.Text = "Partnership"
        '
        'rdo_WA_Individual
        '
        Me.rdo_WA_Individual.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdo_WA_Individual.Location = New System.Drawing.Point(8, 106)
        Me.rdo_WA_Individual.Name = "rdo_WA_Individual"
        Me.rdo_WA_Individual.Size = New System.Drawing.Size(352, 20)
        Me.rdo_WA_Individual.TabIndex = 3
        Me.rdo_WA_Individual.Text = "Individual"
        '
        'rdo_WA_LLC
        '
        Me.rdo_WA_LLC.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdo_WA_LLC.Location = New System.Drawing.Point(8, 128)
        Me.rdo_WA_LLC.Name = "rdo_WA_LLC"
        Me.rdo_WA_LLC.Size = New System.Drawing.Size(352, 20)
        Me.rdo_WA_LLC.TabIndex = 4
        Me.rdo_WA_LLC.Text = "LLC"
        '
        'rdo_WA_Corp
        '
        Me.rdo_WA_Corp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdo_WA_Corp.Location = New System.Drawing.Point(8, 150)
        Me.rdo_WA_Corp.Name = "rdo_WA_Corp"
        Me.rdo_WA_Corp.Size = New System.Drawing.Size(352, 20)
        Me.rdo_WA_Corp.TabIndex = 5
        Me.rdo_WA_Corp.Text = "Corp"
        '
        'lbl_WA_Org
        '
        Me.lbl_WA_Org.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_WA_Org.Location = New System.Drawing.Point(8, 42)
        Me.lbl_WA_Org.Name = "lbl_WA_Org"
        Me.lbl_WA_Org.Size = New System.Drawing.Size(360, 16)
        Me.lbl_WA_Org.TabIndex = 6
        Me.lbl_WA_Org.Text = "Organization:"
        '
        'Panel1
        '
        Me.Panel1.Location = New System.Drawing.Point(8, 278)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(360, 10)
        Me.Panel1.TabIndex = 3
        Me.Panel1.Visible = False
        '
        'txt_WA_IIF_Work
        '
        Me.txt_WA_IIF_Work.Location = New System.Drawing.Point(182, 172)
        Me.txt_WA_IIF_Work.Name = "txt_WA_IIF_Work"
        Me.txt_WA_IIF_Work.Size = New System.Drawing.Size(160, 20)
        Me.txt_WA_IIF_Work.TabIndex = 7
        '
        'lbl_WA_IIF_Work
        '
        Me.lbl_WA_IIF_Work.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_WA_IIF_Work.Location = New System.Drawing.Point(8, 175)
        Me.lbl_WA_IIF_Work.Name = "lbl_WA_IIF_Work"
        Me.lbl_WA_IIF_Work.Size = New System.Drawing.Size(170, 16)
        Me.lbl_WA_IIF_Work.TabIndex = 8
        Me.lbl_WA_IIF_Work.Text = "Work:"
        '
        'txt_WA_IIF_SubClass
        '
        Me.txt_WA_IIF_SubClass.Location = New System.Drawing.Point(182, 198)
        Me.txt_WA_IIF_SubClass.Name = "txt_WA_IIF_SubClass"
        Me.txt_WA_IIF_SubClass.Size = New System.Drawing.Size(160, 20)
        Me.txt_WA_IIF_SubClass.TabIndex = 9
        '
        'lbl_WA_IIF_SubClass
        '
        Me.lbl_WA_IIF_SubClass.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_WA_IIF_SubClass.Location = New System.Drawing.Point(8, 201)
        Me.lbl_WA_IIF_SubClass.Name = "lbl_WA_IIF_SubClass"
        Me.lbl_WA_IIF_SubClass.Size = New System.Drawing.Size(170, 16)
        Me.lbl_WA_IIF_SubClass.TabIndex = 10
        Me.lbl_WA_IIF_SubClass.Text = "Sub Class:"
        '
        'txt_WA_IIF_Class
        '
        Me.txt_WA_IIF_Class.Location = New System.Drawing.Point(182, 224)
        Me.txt_WA_IIF_Class.Name = "txt_WA_IIF_Class"
        Me.txt_WA_IIF_Class.Size = New System.Drawing.Size(160, 20)
        Me.txt_WA_IIF_Class.TabIndex = 11
        '
        'lbl_WA_IIF_Class
        '
        Me.lbl_WA_IIF_Class.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_WA_IIF_Class.Location = New System.Drawing.Point(8, 227)
        Me.lbl_WA_IIF_Class.Name = "lbl_WA_IIF_Class"
        Me.lbl_WA_IIF_Class.Size = New System.Drawing.Size(170, 16)
        Me.lbl_WA_IIF_Class.TabIndex = 12
        Me.lbl_WA_IIF_Class.Text = "Class:"
        '
        'txt_WA_IIF_Account
        '
        Me.txt_WA_IIF_Account.Location = New System.Drawing.Point(182, 250)
        Me.txt_WA_IIF_Account.Name = "txt_WA_IIF_Account"
        Me.txt_WA_IIF_Account.Size = New System.Drawing.Size(160, 20)
        Me.txt_WA_IIF_Account.TabIndex = 13
        '
        'lbl_WA_IIF_Account
        '
        Me.lbl_WA_IIF_Account.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_WA_IIF_Account.Location = New System.Drawing.Point(8, 253)
        Me.lbl_WA_IIF_Account.Name = "lbl_WA_IIF_Account"
        Me.lbl_WA_IIF_Account.Size = New System.Drawing.Size(170, 16)
        Me.lbl_WA_IIF_Account.TabIndex = 14
        Me.lbl_WA_IIF_Account.Text = "Account:"
        '
        'cbo_WA_IIF_Base
        '
        Me.cbo_WA_IIF_Base.Location = New System.Drawing.Point(182, 276)
        Me.cbo_WA_IIF_Base.Name = "cbo_WA_IIF_Base"
        Me.cbo_WA_IIF_Base.Size = New System.Drawing.Size(160, 20)
        Me.cbo_WA_IIF_Base.TabIndex = 15
        Me.cbo_WA_IIF_Base.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_WA_IIF_Base.Items.AddRange(New Object() {"State Setup", "Departments", "Job Codes", "Job Classes", "Job Categories"})
        '
        'lbl_WA_IIF_Base
        '
        Me.lbl_WA_IIF_Base.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_WA_IIF_Base.Location = New System.Drawing.Point(8, 279)
        Me.lbl_WA_IIF_Base.Name = "lbl_WA_IIF_Base"
        Me.lbl_WA_IIF_Base.Size = New System.Drawing.Size(170, 16)
        Me.lbl_WA_IIF_Base.TabIndex = 16
        Me.lbl_WA_IIF_Base.Text = "Base:"
        '
        'pnlWA_IIF
        '
        Me.pnlWA_IIF.Controls.Add(Me.grp_WA_IIF_adj)
        Me.pnlWA_IIF.Controls.Add(Me.Panel2)
        Me.pnlWA_IIF.Controls.Add(Me.grp_WA_IIF_job)
        Me.pnlWA_IIF.Controls.Add(Me.lbl_WA_IIF_Base)
        Me.pnlWA_IIF.Controls.Add(Me.cbo_WA_IIF_Base)
        Me.pnlWA_IIF.Controls.Add(Me.lbl_WA_IIF_Account)
        Me.pnlWA_IIF.Controls.Add(Me.txt_WA_IIF_Account)
        Me.pnlWA_IIF.Controls.Add(Me.lbl_WA_IIF_Class)
        Me.pnlWA_IIF.Controls.Add(Me.txt_WA_IIF_Class)
        Me.pnlWA_IIF.Controls.Add(Me.lbl_WA_IIF_SubClass)
        Me.pnlWA_IIF.Controls.Add(Me.txt_WA_IIF_SubClass)
        Me.pnlWA_IIF.Controls.Add(Me.lbl_WA_IIF_Work)
        Me.pnlWA_IIF.Controls.Add(Me.txt_WA_IIF_Work)
        Me.pnlWA_IIF.Controls.Add(Me.rdo_WA_Corp)
        Me.pnlWA_IIF.Controls.Add(Me.rdo_WA_LLC)
        Me.pnlWA_IIF.Controls.Add(Me.rdo_WA_Individual)
        Me.pnlWA_IIF.Controls.Add(Me.rdo_WA_Partnership)
        Me.pnlWA_IIF.Controls.Add(Me.rdo_WA_Other)
        Me.pnlWA_IIF.Controls.Add(Me.lbl_WA_Org)
        Me.pnlWA_IIF.Controls.Add(Me.chk_WA_Zero)
        Me.pnlWA_IIF.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.pnlWA_IIF.Location = New System.Drawing.Point(0, 0)
        Me.pnlWA_IIF.Name = "pnlWA_IIF"
        Me.pnlWA_IIF.Size = New System.Drawing.Size(376, 414)
        Me.pnlWA_IIF.TabStop = False
        Me.pnlWA_IIF.Visible = False
        '
        'grp_WA_IIF_job
        '
        Me.grp_WA_IIF_job.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grp_WA_IIF_job.Location = New System.Drawing.Point(8, 302)
        Me.grp_WA_IIF_job.Name = "grp_WA_IIF_job"
        Me.grp_WA_IIF_job.Size = New System.Drawing.Size(360, 24)
        Me.grp_WA_IIF_job.TabIndex = 17
        Me.grp_WA_IIF_job.TabStop = False
        Me.grp_WA_IIF_job.Text = "Job"
        Me.grp_WA_IIF_job.Visible = False
        '
        'Panel2
        '
        Me.Panel2.Location = New System.Drawing.Point(8, 302)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(360, 10)
        Me.Panel2.TabIndex = 18
        Me.Panel2.Visible = False
        '
        'grp_WA_IIF_adj
        '
        Me.grp_WA_IIF_adj.Controls.Add(Me.txt_WA_IIF_Balance)
        Me.grp_WA_IIF_adj.Controls.Add(Me.Label12)
        Me.grp_WA_IIF_adj.Controls.Add(Me.Label11)
        Me.grp_WA_IIF_adj.Controls.Add(Me.Label10)
        Me.grp_WA_IIF_adj.Controls.Add(Me.txt_WA_IIF_Interest)
        Me.grp_WA_IIF_adj.Controls.Add(Me.txt_WA_IIF_Penalty)
        Me.grp_WA_IIF_adj.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grp_WA_IIF_adj.Location = New System.Drawing.Point(8, 302)
        Me.grp_WA_IIF_adj.Name = "grp_WA_IIF_adj"
        Me.grp_WA_IIF_adj.Size = New System.Drawing.Size(360, 102)
        Me.grp_WA_IIF_adj.TabIndex = 19
        Me.grp_WA_IIF_adj.TabStop = False
        Me.grp_WA_IIF_adj.Text = "Adjustments"
        '
        'txt_WA_IIF_Penalty
        '
        Me.txt_WA_IIF_Penalty.Location = New System.Drawing.Point(182, 20)
        Me.txt_WA_IIF_Penalty.Name = "txt_WA_IIF_Penalty"
        Me.txt_WA_IIF_Penalty.Size = New System.Drawing.Size(90, 20)
        Me.txt_WA_IIF_Penalty.TabIndex = 0
        Me.txt_WA_IIF_Penalty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_WA_IIF_Interest
        '
        Me.txt_WA_IIF_Interest.Location = New System.Drawing.Point(182, 46)
        Me.txt_WA_IIF_Interest.Name = "txt_WA_IIF_Interest"
        Me.txt_WA_IIF_Interest.Size = New System.Drawing.Size(90, 20)
        Me.txt_WA_IIF_Interest.TabIndex = 1
        Me.txt_WA_IIF_Interest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label10.Location = New System.Drawing.Point(8, 49)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(170, 16)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "Interest:"
        '
        'Label11
        '
        Me.Label11.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label11.Location = New System.Drawing.Point(8, 23)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(170, 16)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = "Penalty:"
        '
        'Label12
        '
        Me.Label12.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label12.Location = New System.Drawing.Point(8, 75)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(170, 16)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "Balance:"
        '
        'txt_WA_IIF_Balance
        '
        Me.txt_WA_IIF_Balance.Location = New System.Drawing.Point(182, 72)
        Me.txt_WA_IIF_Balance.Name = "txt_WA_IIF_Balance"
        Me.txt_WA_IIF_Balance.Size = New System.Drawing.Size(90, 20)
        Me.txt_WA_IIF_Balance.TabIndex = 5
        Me.txt_WA_IIF_Balance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMI_Enclosed
        '
        Me.txtMI_Enclosed.Location = New System.Drawing.Point(182, 6)
        Me.txtMI_Enclosed.Name = "txtMI_Enclosed"
        Me.txtMI_Enclosed.Size = New System.Drawing.Size(90, 20)
        Me.txtMI_Enclosed.TabIndex = 0
        Me.txtMI_Enclosed.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMI_Enclosed
        '
        Me.lblMI_Enclosed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMI_Enclosed.Location = New System.Drawing.Point(8, 9)
        Me.lblMI_Enclosed.Name = "lblMI_Enclosed"
        Me.lblMI_Enclosed.Size = New System.Drawing.Size(170, 16)
        Me.lblMI_Enclosed.TabIndex = 1
        Me.lblMI_Enclosed.Text = "Enclosed:"
        '
        'txtMI_Balance
        '
        Me.txtMI_Balance.Location = New System.Drawing.Point(182, 32)
        Me.txtMI_Balance.Name = "txtMI_Balance"
        Me.txtMI_Balance.Size = New System.Drawing.Size(90, 20)
        Me.txtMI_Balance.TabIndex = 2
        Me.txtMI_Balance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMI_Balance
        '
        Me.lblMI_Balance.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMI_Balance.Location = New System.Drawing.Point(8, 35)
        Me.lblMI_Balance.Name = "lblMI_Balance"
        Me.lblMI_Balance.Size = New System.Drawing.Size(170, 16)
        Me.lblMI_Balance.TabIndex = 3
        Me.lblMI_Balance.Text = "Balance:"
        '
        'pnlMI
        '
        Me.pnlMI.Controls.Add(Me.lblMI_Balance)
        Me.pnlMI.Controls.Add(Me.txtMI_Balance)
        Me.pnlMI.Controls.Add(Me.lblMI_Enclosed)
        Me.pnlMI.Controls.Add(Me.txtMI_Enclosed)
        Me.pnlMI.Location = New System.Drawing.Point(0, 0)
        Me.pnlMI.Name = "pnlMI"
        Me.pnlMI.Size = New System.Drawing.Size(376, 62)
        Me.pnlMI.Visible = False
        '
        'txtAL_Penalty
        '
        Me.txtAL_Penalty.Location = New System.Drawing.Point(182, 6)
        Me.txtAL_Penalty.Name = "txtAL_Penalty"
        Me.txtAL_Penalty.Size = New System.Drawing.Size(90, 20)
        Me.txtAL_Penalty.TabIndex = 0
        Me.txtAL_Penalty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblAL_Penalty
        '
        Me.lblAL_Penalty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAL_Penalty.Location = New System.Drawing.Point(8, 9)
        Me.lblAL_Penalty.Name = "lblAL_Penalty"
        Me.lblAL_Penalty.Size = New System.Drawing.Size(170, 16)
        Me.lblAL_Penalty.TabIndex = 1
        Me.lblAL_Penalty.Text = "Penalty:"
        '
        'txtAL_Interest
        '
        Me.txtAL_Interest.Location = New System.Drawing.Point(182, 32)
        Me.txtAL_Interest.Name = "txtAL_Interest"
        Me.txtAL_Interest.Size = New System.Drawing.Size(90, 20)
        Me.txtAL_Interest.TabIndex = 2
        Me.txtAL_Interest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblAL_Interest
        '
        Me.lblAL_Interest.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAL_Interest.Location = New System.Drawing.Point(8, 35)
        Me.lblAL_Interest.Name = "lblAL_Interest"
        Me.lblAL_Interest.Size = New System.Drawing.Size(170, 16)
        Me.lblAL_Interest.TabIndex = 3
        Me.lblAL_Interest.Text = "Interest:"
        '
        'txtAL_Credit
        '
        Me.txtAL_Credit.Location = New System.Drawing.Point(182, 58)
        Me.txtAL_Credit.Name = "txtAL_Credit"
        Me.txtAL_Credit.Size = New System.Drawing.Size(90, 20)
        Me.txtAL_Credit.TabIndex = 4
        Me.txtAL_Credit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblAL_Credit
        '
        Me.lblAL_Credit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAL_Credit.Location = New System.Drawing.Point(8, 61)
        Me.lblAL_Credit.Name = "lblAL_Credit"
        Me.lblAL_Credit.Size = New System.Drawing.Size(170, 16)
        Me.lblAL_Credit.TabIndex = 5
        Me.lblAL_Credit.Text = "Credit:"
        '
        'pnlAL
        '
        Me.pnlAL.Controls.Add(Me.lblAL_Credit)
        Me.pnlAL.Controls.Add(Me.txtAL_Credit)
        Me.pnlAL.Controls.Add(Me.lblAL_Interest)
        Me.pnlAL.Controls.Add(Me.txtAL_Interest)
        Me.pnlAL.Controls.Add(Me.lblAL_Penalty)
        Me.pnlAL.Controls.Add(Me.txtAL_Penalty)
        Me.pnlAL.Location = New System.Drawing.Point(0, 0)
        Me.pnlAL.Name = "pnlAL"
        Me.pnlAL.Size = New System.Drawing.Size(376, 88)
        Me.pnlAL.Visible = False
        '
        'txtKY_PriorAmt
        '
        Me.txtKY_PriorAmt.Location = New System.Drawing.Point(182, 6)
        Me.txtKY_PriorAmt.Name = "txtKY_PriorAmt"
        Me.txtKY_PriorAmt.Size = New System.Drawing.Size(90, 20)
        Me.txtKY_PriorAmt.TabIndex = 0
        Me.txtKY_PriorAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label8.Location = New System.Drawing.Point(8, 9)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(170, 16)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Prior Amount:"
        '
        'txtKY_Penalty
        '
        Me.txtKY_Penalty.Location = New System.Drawing.Point(182, 32)
        Me.txtKY_Penalty.Name = "txtKY_Penalty"
        Me.txtKY_Penalty.Size = New System.Drawing.Size(90, 20)
        Me.txtKY_Penalty.TabIndex = 2
        Me.txtKY_Penalty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label9.Location = New System.Drawing.Point(8, 35)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(170, 16)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "Penalty:"
        '
        'txtKY_Interest
        '
        Me.txtKY_Interest.Location = New System.Drawing.Point(182, 58)
        Me.txtKY_Interest.Name = "txtKY_Interest"
        Me.txtKY_Interest.Size = New System.Drawing.Size(90, 20)
        Me.txtKY_Interest.TabIndex = 4
        Me.txtKY_Interest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label13.Location = New System.Drawing.Point(8, 61)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(170, 16)
        Me.Label13.TabIndex = 5
        Me.Label13.Text = "Interest:"
        '
        'pnlKY
        '
        Me.pnlKY.Controls.Add(Me.Label13)
        Me.pnlKY.Controls.Add(Me.txtKY_Interest)
        Me.pnlKY.Controls.Add(Me.Label9)
        Me.pnlKY.Controls.Add(Me.txtKY_Penalty)
        Me.pnlKY.Controls.Add(Me.Label8)
        Me.pnlKY.Controls.Add(Me.txtKY_PriorAmt)
        Me.pnlKY.Location = New System.Drawing.Point(0, 0)
        Me.pnlKY.Name = "pnlKY"
        Me.pnlKY.Size = New System.Drawing.Size(376, 88)
        Me.pnlKY.Visible = False
        '
        'pnlIL
        '
        Me.pnlIL.Controls.Add(Me.grp_IL_UI340)
        Me.pnlIL.Controls.Add(Me.GroupBox1)
        Me.pnlIL.Location = New System.Drawing.Point(0, 0)
        Me.pnlIL.Name = "pnlIL"
        Me.pnlIL.Size = New System.Drawing.Size(376, 200)
        Me.pnlIL.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.txtIL_Penalty)
        Me.GroupBox1.Controls.Add(Me.txtIL_Interest)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.txtIL_Underpayment)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.txtIL_Overpayment)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(8, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(360, 128)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = ""
        '
        'txtIL_Overpayment
        '
        Me.txtIL_Overpayment.Location = New System.Drawing.Point(182, 20)
        Me.txtIL_Overpayment.Name = "txtIL_Overpayment"
        Me.txtIL_Overpayment.Size = New System.Drawing.Size(90, 20)
        Me.txtIL_Overpayment.TabIndex = 0
        Me.txtIL_Overpayment.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label14.Location = New System.Drawing.Point(8, 23)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(170, 16)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "Overpayment:"
        '
        'txtIL_Underpayment
        '
        Me.txtIL_Underpayment.Location = New System.Drawing.Point(182, 46)
        Me.txtIL_Underpayment.Name = "txtIL_Underpayment"
        Me.txtIL_Underpayment.Size = New System.Drawing.Size(90, 20)
        Me.txtIL_Underpayment.TabIndex = 2
        Me.txtIL_Underpayment.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label15.Location = New System.Drawing.Point(8, 49)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(170, 16)
        Me.Label15.TabIndex = 3
        Me.Label15.Text = "Underpayment:"
        '
        'txtIL_Interest
        '
        Me.txtIL_Interest.Location = New System.Drawing.Point(182, 72)
        Me.txtIL_Interest.Name = "txtIL_Interest"
        Me.txtIL_Interest.Size = New System.Drawing.Size(90, 20)
        Me.txtIL_Interest.TabIndex = 4
        Me.txtIL_Interest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtIL_Penalty
        '
        Me.txtIL_Penalty.Location = New System.Drawing.Point(182, 98)
        Me.txtIL_Penalty.Name = "txtIL_Penalty"
        Me.txtIL_Penalty.Size = New System.Drawing.Size(90, 20)
        Me.txtIL_Penalty.TabIndex = 5
        Me.txtIL_Penalty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label17
        '
        Me.Label17.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label17.Location = New System.Drawing.Point(8, 101)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(170, 16)
        Me.Label17.TabIndex = 6
        Me.Label17.Text = "Penalty:"
        '
        'Label18
        '
        Me.Label18.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label18.Location = New System.Drawing.Point(8, 75)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(170, 16)
        Me.Label18.TabIndex = 7
        Me.Label18.Text = "Interest:"
        '
        'grp_IL_UI340
        '
        Me.grp_IL_UI340.Controls.Add(Me.txtIL_DocCtrlNum)
        Me.grp_IL_UI340.Controls.Add(Me.lbl_IL_UI340_Doc)
        Me.grp_IL_UI340.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grp_IL_UI340.Location = New System.Drawing.Point(8, 140)
        Me.grp_IL_UI340.Name = "grp_IL_UI340"
        Me.grp_IL_UI340.Size = New System.Drawing.Size(360, 50)
        Me.grp_IL_UI340.TabIndex = 1
        Me.grp_IL_UI340.TabStop = False
        Me.grp_IL_UI340.Text = "UI-340"
        '
        'lbl_IL_UI340_Doc
        '
        Me.lbl_IL_UI340_Doc.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_IL_UI340_Doc.Location = New System.Drawing.Point(8, 23)
        Me.lbl_IL_UI340_Doc.Name = "lbl_IL_UI340_Doc"
        Me.lbl_IL_UI340_Doc.Size = New System.Drawing.Size(170, 16)
        Me.lbl_IL_UI340_Doc.TabIndex = 0
        Me.lbl_IL_UI340_Doc.Text = "Doc:"
        '
        'txtIL_DocCtrlNum
        '
        Me.txtIL_DocCtrlNum.Location = New System.Drawing.Point(182, 20)
        Me.txtIL_DocCtrlNum.Name = "txtIL_DocCtrlNum"
        Me.txtIL_DocCtrlNum.Size = New System.Drawing.Size(160, 20)
        Me.txtIL_DocCtrlNum.TabIndex = 1
        '
        'pnlLA
        '
        Me.pnlLA.Controls.Add(Me.lblLA_Overpayment)
        Me.pnlLA.Controls.Add(Me.txtLA_Overpayment)
        Me.pnlLA.Controls.Add(Me.lblLA_Delinquency)
        Me.pnlLA.Controls.Add(Me.txtLA_Delinquency)
        Me.pnlLA.Controls.Add(Me.lblLA_Interest)
        Me.pnlLA.Controls.Add(Me.txtLA_Interest)
        Me.pnlLA.Controls.Add(Me.lblLA_Penalty)
        Me.pnlLA.Controls.Add(Me.txtLA_Penalty)
        Me.pnlLA.Location = New System.Drawing.Point(0, 0)
        Me.pnlLA.Name = "pnlLA"
        Me.pnlLA.Size = New System.Drawing.Size(376, 114)
        Me.pnlLA.Visible = False
        '
        'txtLA_Penalty
        '
        Me.txtLA_Penalty.Location = New System.Drawing.Point(182, 6)
        Me.txtLA_Penalty.Name = "txtLA_Penalty"
        Me.txtLA_Penalty.Size = New System.Drawing.Size(90, 20)
        Me.txtLA_Penalty.TabIndex = 0
        Me.txtLA_Penalty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblLA_Penalty
        '
        Me.lblLA_Penalty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLA_Penalty.Location = New System.Drawing.Point(8, 9)
        Me.lblLA_Penalty.Name = "lblLA_Penalty"
        Me.lblLA_Penalty.Size = New System.Drawing.Size(170, 16)
        Me.lblLA_Penalty.TabIndex = 1
        Me.lblLA_Penalty.Text = "Penalty:"
        '
        'txtLA_Interest
        '
        Me.txtLA_Interest.Location = New System.Drawing.Point(182, 32)
        Me.txtLA_Interest.Name = "txtLA_Interest"
        Me.txtLA_Interest.Size = New System.Drawing.Size(90, 20)
        Me.txtLA_Interest.TabIndex = 2
        Me.txtLA_Interest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblLA_Interest
        '
        Me.lblLA_Interest.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLA_Interest.Location = New System.Drawing.Point(8, 35)
        Me.lblLA_Interest.Name = "lblLA_Interest"
        Me.lblLA_Interest.Size = New System.Drawing.Size(170, 16)
        Me.lblLA_Interest.TabIndex = 3
        Me.lblLA_Interest.Text = "Interest:"
        '
        'txtLA_Delinquency
        '
        Me.txtLA_Delinquency.Location = New System.Drawing.Point(182, 58)
        Me.txtLA_Delinquency.Name = "txtLA_Delinquency"
        Me.txtLA_Delinquency.Size = New System.Drawing.Size(90, 20)
        Me.txtLA_Delinquency.TabIndex = 4
        Me.txtLA_Delinquency.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblLA_Delinquency
        '
        Me.lblLA_Delinquency.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLA_Delinquency.Location = New System.Drawing.Point(8, 61)
        Me.lblLA_Delinquency.Name = "lblLA_Delinquency"
        Me.lblLA_Delinquency.Size = New System.Drawing.Size(170, 16)
        Me.lblLA_Delinquency.TabIndex = 5
        Me.lblLA_Delinquency.Text = "Delinquency:"
        '
        'txtLA_Overpayment
        '
        Me.txtLA_Overpayment.Location = New System.Drawing.Point(182, 84)
        Me.txtLA_Overpayment.Name = "txtLA_Overpayment"
        Me.txtLA_Overpayment.Size = New System.Drawing.Size(90, 20)
        Me.txtLA_Overpayment.TabIndex = 6
        Me.txtLA_Overpayment.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblLA_Overpayment
        '
        Me.lblLA_Overpayment.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLA_Overpayment.Location = New System.Drawing.Point(8, 87)
        Me.lblLA_Overpayment.Name = "lblLA_Overpayment"
        Me.lblLA_Overpayment.Size = New System.Drawing.Size(170, 16)
        Me.lblLA_Overpayment.TabIndex = 7
        Me.lblLA_Overpayment.Text = "Overpayment:"
        '
        'pnlMD
        '
        Me.pnlMD.Controls.Add(Me.txtMD_Balance)
        Me.pnlMD.Controls.Add(Me.txtMD_Credit)
        Me.pnlMD.Controls.Add(Me.txtMD_Interest)
        Me.pnlMD.Controls.Add(Me.txtMD_Penalty)
        Me.pnlMD.Controls.Add(Me.Label22)
        Me.pnlMD.Controls.Add(Me.Label21)
        Me.pnlMD.Controls.Add(Me.Label19)
        Me.pnlMD.Controls.Add(Me.Label16)
        Me.pnlMD.Location = New System.Drawing.Point(0, 0)
        Me.pnlMD.Name = "pnlMD"
        Me.pnlMD.Size = New System.Drawing.Size(376, 114)
        Me.pnlMD.Visible = False
        '
        'Label16
        '
        Me.Label16.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label16.Location = New System.Drawing.Point(8, 35)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(170, 16)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Interest:"
        '
        'Label19
        '
        Me.Label19.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label19.Location = New System.Drawing.Point(8, 61)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(170, 16)
        Me.Label19.TabIndex = 1
        Me.Label19.Text = "Credit:"
        '
        'Label21
        '
        Me.Label21.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label21.Location = New System.Drawing.Point(8, 87)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(170, 16)
        Me.Label21.TabIndex = 2
        Me.Label21.Text = "Balance:"
        '
        'Label22
        '
        Me.Label22.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label22.Location = New System.Drawing.Point(8, 9)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(170, 16)
        Me.Label22.TabIndex = 3
        Me.Label22.Text = "Penalty:"
        '
        'txtMD_Penalty
        '
        Me.txtMD_Penalty.Location = New System.Drawing.Point(182, 6)
        Me.txtMD_Penalty.Name = "txtMD_Penalty"
        Me.txtMD_Penalty.Size = New System.Drawing.Size(90, 20)
        Me.txtMD_Penalty.TabIndex = 4
        Me.txtMD_Penalty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMD_Interest
        '
        Me.txtMD_Interest.Location = New System.Drawing.Point(182, 32)
        Me.txtMD_Interest.Name = "txtMD_Interest"
        Me.txtMD_Interest.Size = New System.Drawing.Size(90, 20)
        Me.txtMD_Interest.TabIndex = 5
        Me.txtMD_Interest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMD_Credit
        '
        Me.txtMD_Credit.Location = New System.Drawing.Point(182, 58)
        Me.txtMD_Credit.Name = "txtMD_Credit"
        Me.txtMD_Credit.Size = New System.Drawing.Size(90, 20)
        Me.txtMD_Credit.TabIndex = 6
        Me.txtMD_Credit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMD_Balance
        '
        Me.txtMD_Balance.Location = New System.Drawing.Point(182, 84)
        Me.txtMD_Balance.Name = "txtMD_Balance"
        Me.txtMD_Balance.Size = New System.Drawing.Size(90, 20)
        Me.txtMD_Balance.TabIndex = 7
        Me.txtMD_Balance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnlKS
        '
        Me.pnlKS.Controls.Add(Me.txtKS_SUTA)
        Me.pnlKS.Controls.Add(Me.lblKS_SUTA)
        Me.pnlKS.Controls.Add(Me.lblKS_PriorAmount)
        Me.pnlKS.Controls.Add(Me.txtKS_PriorAmount)
        Me.pnlKS.Controls.Add(Me.lblKS_Penalty)
        Me.pnlKS.Controls.Add(Me.txtKS_Penalty)
        Me.pnlKS.Controls.Add(Me.lblKS_Interest)
        Me.pnlKS.Controls.Add(Me.txtKS_Interest)
        Me.pnlKS.Controls.Add(Me.lblKS_Overpayment)
        Me.pnlKS.Controls.Add(Me.txtKS_Overpayment)
        Me.pnlKS.Location = New System.Drawing.Point(0, 0)
        Me.pnlKS.Name = "pnlKS"
        Me.pnlKS.Size = New System.Drawing.Size(376, 140)
        Me.pnlKS.Visible = False
        '
        'txtKS_Overpayment
        '
        Me.txtKS_Overpayment.Location = New System.Drawing.Point(182, 6)
        Me.txtKS_Overpayment.Name = "txtKS_Overpayment"
        Me.txtKS_Overpayment.Size = New System.Drawing.Size(90, 20)
        Me.txtKS_Overpayment.TabIndex = 0
        Me.txtKS_Overpayment.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblKS_Overpayment
        '
        Me.lblKS_Overpayment.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblKS_Overpayment.Location = New System.Drawing.Point(8, 9)
        Me.lblKS_Overpayment.Name = "lblKS_Overpayment"
        Me.lblKS_Overpayment.Size = New System.Drawing.Size(170, 16)
        Me.lblKS_Overpayment.TabIndex = 1
        Me.lblKS_Overpayment.Text = "Overpayment:"
        '
        'txtKS_Interest
        '
        Me.txtKS_Interest.Location = New System.Drawing.Point(182, 32)
        Me.txtKS_Interest.Name = "txtKS_Interest"
        Me.txtKS_Interest.Size = New System.Drawing.Size(90, 20)
        Me.txtKS_Interest.TabIndex = 2
        Me.txtKS_Interest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblKS_Interest
        '
        Me.lblKS_Interest.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblKS_Interest.Location = New System.Drawing.Point(8, 35)
        Me.lblKS_Interest.Name = "lblKS_Interest"
        Me.lblKS_Interest.Size = New System.Drawing.Size(170, 16)
        Me.lblKS_Interest.TabIndex = 3
        Me.lblKS_Interest.Text = "Interest:"
        '
        'txtKS_Penalty
        '
        Me.txtKS_Penalty.Location = New System.Drawing.Point(182, 58)
        Me.txtKS_Penalty.Name = "txtKS_Penalty"
        Me.txtKS_Penalty.Size = New System.Drawing.Size(90, 20)
        Me.txtKS_Penalty.TabIndex = 4
        Me.txtKS_Penalty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblKS_Penalty
        '
        Me.lblKS_Penalty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblKS_Penalty.Location = New System.Drawing.Point(8, 61)
        Me.lblKS_Penalty.Name = "lblKS_Penalty"
        Me.lblKS_Penalty.Size = New System.Drawing.Size(170, 16)
        Me.lblKS_Penalty.TabIndex = 5
        Me.lblKS_Penalty.Text = "Penalty:"
        '
        'txtKS_PriorAmount
        '
        Me.txtKS_PriorAmount.Location = New System.Drawing.Point(182, 84)
        Me.txtKS_PriorAmount.Name = "txtKS_PriorAmount"
        Me.txtKS_PriorAmount.Size = New System.Drawing.Size(90, 20)
        Me.txtKS_PriorAmount.TabIndex = 6
        Me.txtKS_PriorAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblKS_PriorAmount
        '
        Me.lblKS_PriorAmount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblKS_PriorAmount.Location = New System.Drawing.Point(8, 87)
        Me.lblKS_PriorAmount.Name = "lblKS_PriorAmount"
        Me.lblKS_PriorAmount.Size = New System.Drawing.Size(170, 16)
        Me.lblKS_PriorAmount.TabIndex = 7
        Me.lblKS_PriorAmount.Text = "Prior Amount:"
        '
        'lblKS_SUTA
        '
        Me.lblKS_SUTA.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblKS_SUTA.Location = New System.Drawing.Point(8, 113)
        Me.lblKS_SUTA.Name = "lblKS_SUTA"
        Me.lblKS_SUTA.Size = New System.Drawing.Size(170, 16)
        Me.lblKS_SUTA.TabIndex = 8
        Me.lblKS_SUTA.Text = "SUTA:"
        '
        'txtKS_SUTA
        '
        Me.txtKS_SUTA.Location = New System.Drawing.Point(182, 110)
        Me.txtKS_SUTA.Name = "txtKS_SUTA"
        Me.txtKS_SUTA.Size = New System.Drawing.Size(90, 20)
        Me.txtKS_SUTA.TabIndex = 9
        Me.txtKS_SUTA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnlNV
        '
        Me.pnlNV.Controls.Add(Me.txtNV_LateAddit)
        Me.pnlNV.Controls.Add(Me.Label26)
        Me.pnlNV.Controls.Add(Me.Label25)
        Me.pnlNV.Controls.Add(Me.Label24)
        Me.pnlNV.Controls.Add(Me.txtNV_Interest)
        Me.pnlNV.Controls.Add(Me.txtNV_LateFile)
        Me.pnlNV.Controls.Add(Me.Label20)
        Me.pnlNV.Controls.Add(Me.txtNV_Credit)
        Me.pnlNV.Location = New System.Drawing.Point(0, 0)
        Me.pnlNV.Name = "pnlNV"
        Me.pnlNV.Size = New System.Drawing.Size(376, 114)
        Me.pnlNV.Visible = False
        '
        'txtNV_Credit
        '
        Me.txtNV_Credit.Location = New System.Drawing.Point(182, 6)
        Me.txtNV_Credit.Name = "txtNV_Credit"
        Me.txtNV_Credit.Size = New System.Drawing.Size(90, 20)
        Me.txtNV_Credit.TabIndex = 0
        Me.txtNV_Credit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label20
        '
        Me.Label20.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label20.Location = New System.Drawing.Point(8, 9)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(170, 16)
        Me.Label20.TabIndex = 1
        Me.Label20.Text = "Credit:"
        '
        'txtNV_LateFile
        '
        Me.txtNV_LateFile.Location = New System.Drawing.Point(182, 32)
        Me.txtNV_LateFile.Name = "txtNV_LateFile"
        Me.txtNV_LateFile.Size = New System.Drawing.Size(90, 20)
        Me.txtNV_LateFile.TabIndex = 2
        Me.txtNV_LateFile.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNV_Interest
        '
        Me.txtNV_Interest.Location = New System.Drawing.Point(182, 58)
        Me.txtNV_Interest.Name = "txtNV_Interest"
        Me.txtNV_Interest.Size = New System.Drawing.Size(90, 20)
        Me.txtNV_Interest.TabIndex = 3
        Me.txtNV_Interest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label24
        '
        Me.Label24.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label24.Location = New System.Drawing.Point(8, 61)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(170, 16)
        Me.Label24.TabIndex = 4
        Me.Label24.Text = "Interest:"
        '
        'Label25
        '
        Me.Label25.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label25.Location = New System.Drawing.Point(8, 35)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(170, 16)
        Me.Label25.TabIndex = 5
        Me.Label25.Text = "Late File Penalty:"
        '
        'Label26
        '
        Me.Label26.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label26.Location = New System.Drawing.Point(8, 87)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(170, 16)
        Me.Label26.TabIndex = 6
        Me.Label26.Text = "Late Additional:"
        '
        'txtNV_LateAddit
        '
        Me.txtNV_LateAddit.Location = New System.Drawing.Point(182, 84)
        Me.txtNV_LateAddit.Name = "txtNV_LateAddit"
        Me.txtNV_LateAddit.Size = New System.Drawing.Size(90, 20)
        Me.txtNV_LateAddit.TabIndex = 7
        Me.txtNV_LateAddit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnlNE
        '
        Me.pnlNE.Controls.Add(Me.lblNE_Overpayment)
        Me.pnlNE.Controls.Add(Me.txtNE_Overpayment)
        Me.pnlNE.Controls.Add(Me.lblNE_Adjustment)
        Me.pnlNE.Controls.Add(Me.txtNE_Adjustment)
        Me.pnlNE.Location = New System.Drawing.Point(0, 0)
        Me.pnlNE.Name = "pnlNE"
        Me.pnlNE.Size = New System.Drawing.Size(376, 62)
        Me.pnlNE.Visible = False
        '
        'txtNE_Adjustment
        '
        Me.txtNE_Adjustment.Location = New System.Drawing.Point(182, 6)
        Me.txtNE_Adjustment.Name = "txtNE_Adjustment"
        Me.txtNE_Adjustment.Size = New System.Drawing.Size(90, 20)
        Me.txtNE_Adjustment.TabIndex = 0
        Me.txtNE_Adjustment.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblNE_Adjustment
        '
        Me.lblNE_Adjustment.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNE_Adjustment.Location = New System.Drawing.Point(8, 9)
        Me.lblNE_Adjustment.Name = "lblNE_Adjustment"
        Me.lblNE_Adjustment.Size = New System.Drawing.Size(170, 16)
        Me.lblNE_Adjustment.TabIndex = 1
        Me.lblNE_Adjustment.Text = "Adjustment:"
        '
        'txtNE_Overpayment
        '
        Me.txtNE_Overpayment.Location = New System.Drawing.Point(182, 32)
        Me.txtNE_Overpayment.Name = "txtNE_Overpayment"
        Me.txtNE_Overpayment.Size = New System.Drawing.Size(90, 20)
        Me.txtNE_Overpayment.TabIndex = 2
        Me.txtNE_Overpayment.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblNE_Overpayment
        '
        Me.lblNE_Overpayment.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNE_Overpayment.Location = New System.Drawing.Point(8, 35)
        Me.lblNE_Overpayment.Name = "lblNE_Overpayment"
        Me.lblNE_Overpayment.Size = New System.Drawing.Size(170, 16)
        Me.lblNE_Overpayment.TabIndex = 3
        Me.lblNE_Overpayment.Text = "Overpayment:"
        '
        'pnlMO
        '
        Me.pnlMO.Controls.Add(Me.grpMO_Options)
        Me.pnlMO.Controls.Add(Me.grpMO_Adjustments)
        Me.pnlMO.Location = New System.Drawing.Point(0, 0)
        Me.pnlMO.Name = "pnlMO"
        Me.pnlMO.Size = New System.Drawing.Size(376, 266)
        Me.pnlMO.Visible = False
        '
        'chkMO_Sold
        '
        Me.chkMO_Sold.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkMO_Sold.Location = New System.Drawing.Point(8, 20)
        Me.chkMO_Sold.Name = "chkMO_Sold"
        Me.chkMO_Sold.Size = New System.Drawing.Size(336, 20)
        Me.chkMO_Sold.TabIndex = 0
        Me.chkMO_Sold.Text = "Sold"
        '
        'pnlDC
        '
        Me.pnlDC.Controls.Add(Me.grpDC_UC30)
        Me.pnlDC.Controls.Add(Me.GroupBox4)
        Me.pnlDC.Location = New System.Drawing.Point(0, 0)
        Me.pnlDC.Name = "pnlDC"
        Me.pnlDC.Size = New System.Drawing.Size(376, 192)
        Me.pnlDC.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtDC_Credit)
        Me.GroupBox4.Controls.Add(Me.Label40)
        Me.GroupBox4.Controls.Add(Me.Label39)
        Me.GroupBox4.Controls.Add(Me.Label38)
        Me.GroupBox4.Controls.Add(Me.txtDC_Penalty)
        Me.GroupBox4.Controls.Add(Me.txtDC_Interest)
        Me.GroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox4.Location = New System.Drawing.Point(8, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(360, 102)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = ""
        '
        'txtDC_Interest
        '
        Me.txtDC_Interest.Location = New System.Drawing.Point(182, 20)
        Me.txtDC_Interest.Name = "txtDC_Interest"
        Me.txtDC_Interest.Size = New System.Drawing.Size(90, 20)
        Me.txtDC_Interest.TabIndex = 0
        Me.txtDC_Interest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDC_Penalty
        '
        Me.txtDC_Penalty.Location = New System.Drawing.Point(182, 46)
        Me.txtDC_Penalty.Name = "txtDC_Penalty"
        Me.txtDC_Penalty.Size = New System.Drawing.Size(90, 20)
        Me.txtDC_Penalty.TabIndex = 1
        Me.txtDC_Penalty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label38
        '
        Me.Label38.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label38.Location = New System.Drawing.Point(8, 49)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(170, 16)
        Me.Label38.TabIndex = 2
        Me.Label38.Text = "Penalty:"
        '
        'Label39
        '
        Me.Label39.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label39.Location = New System.Drawing.Point(8, 23)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(170, 16)
        Me.Label39.TabIndex = 3
        Me.Label39.Text = "Interest:"
        '
        'Label40
        '
        Me.Label40.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label40.Location = New System.Drawing.Point(8, 75)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(170, 16)
        Me.Label40.TabIndex = 4
        Me.Label40.Text = "Credit:"
        '
        'txtDC_Credit
        '
        Me.txtDC_Credit.Location = New System.Drawing.Point(182, 72)
        Me.txtDC_Credit.Name = "txtDC_Credit"
        Me.txtDC_Credit.Size = New System.Drawing.Size(90, 20)
        Me.txtDC_Credit.TabIndex = 5
        Me.txtDC_Credit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'grpDC_UC30
        '
        Me.grpDC_UC30.Controls.Add(Me.chkDC_MagMedia)
        Me.grpDC_UC30.Controls.Add(Me.chkDC_SelfInsured)
        Me.grpDC_UC30.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpDC_UC30.Location = New System.Drawing.Point(8, 114)
        Me.grpDC_UC30.Name = "grpDC_UC30"
        Me.grpDC_UC30.Size = New System.Drawing.Size(360, 68)
        Me.grpDC_UC30.TabIndex = 1
        Me.grpDC_UC30.TabStop = False
        Me.grpDC_UC30.Text = "UC-30"
        '
        'chkDC_SelfInsured
        '
        Me.chkDC_SelfInsured.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDC_SelfInsured.Location = New System.Drawing.Point(8, 20)
        Me.chkDC_SelfInsured.Name = "chkDC_SelfInsured"
        Me.chkDC_SelfInsured.Size = New System.Drawing.Size(336, 20)
        Me.chkDC_SelfInsured.TabIndex = 0
        Me.chkDC_SelfInsured.Text = "Self Insured"
        '
        'chkDC_MagMedia
        '
        Me.chkDC_MagMedia.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDC_MagMedia.Location = New System.Drawing.Point(8, 42)
        Me.chkDC_MagMedia.Name = "chkDC_MagMedia"
        Me.chkDC_MagMedia.Size = New System.Drawing.Size(336, 20)
        Me.chkDC_MagMedia.TabIndex = 1
        Me.chkDC_MagMedia.Text = "Mag Media"
        '
        'pnlOH
        '
        Me.pnlOH.Controls.Add(Me.lblOH_Forfeiture)
        Me.pnlOH.Controls.Add(Me.txtOH_Forfeiture)
        Me.pnlOH.Controls.Add(Me.lblOH_Interest)
        Me.pnlOH.Controls.Add(Me.txtOH_Interest)
        Me.pnlOH.Location = New System.Drawing.Point(0, 0)
        Me.pnlOH.Name = "pnlOH"
        Me.pnlOH.Size = New System.Drawing.Size(376, 62)
        Me.pnlOH.Visible = False
        '
        'txtOH_Interest
        '
        Me.txtOH_Interest.Location = New System.Drawing.Point(182, 6)
        Me.txtOH_Interest.Name = "txtOH_Interest"
        Me.txtOH_Interest.Size = New System.Drawing.Size(90, 20)
        Me.txtOH_Interest.TabIndex = 0
        Me.txtOH_Interest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblOH_Interest
        '
        Me.lblOH_Interest.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOH_Interest.Location = New System.Drawing.Point(8, 9)
        Me.lblOH_Interest.Name = "lblOH_Interest"
        Me.lblOH_Interest.Size = New System.Drawing.Size(170, 16)
        Me.lblOH_Interest.TabIndex = 1
        Me.lblOH_Interest.Text = "Interest:"
        '
        'txtOH_Forfeiture
        '
        Me.txtOH_Forfeiture.Location = New System.Drawing.Point(182, 32)
        Me.txtOH_Forfeiture.Name = "txtOH_Forfeiture"
        Me.txtOH_Forfeiture.Size = New System.Drawing.Size(90, 20)
        Me.txtOH_Forfeiture.TabIndex = 2
        Me.txtOH_Forfeiture.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblOH_Forfeiture
        '
        Me.lblOH_Forfeiture.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOH_Forfeiture.Location = New System.Drawing.Point(8, 35)
        Me.lblOH_Forfeiture.Name = "lblOH_Forfeiture"
        Me.lblOH_Forfeiture.Size = New System.Drawing.Size(170, 16)
        Me.lblOH_Forfeiture.TabIndex = 3
        Me.lblOH_Forfeiture.Text = "Forfeiture:"
        '
        'pnlTN
        '
        Me.pnlTN.Controls.Add(Me.GroupBox5)
        Me.pnlTN.Location = New System.Drawing.Point(0, 0)
        Me.pnlTN.Name = "pnlTN"
        Me.pnlTN.Size = New System.Drawing.Size(376, 170)
        Me.pnlTN.Visible = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtTN_Penalty)
        Me.GroupBox5.Controls.Add(Me.Label44)
        Me.GroupBox5.Controls.Add(Me.Label43)
        Me.GroupBox5.Controls.Add(Me.Label42)
        Me.GroupBox5.Controls.Add(Me.txtTN_JSFInterest)
        Me.GroupBox5.Controls.Add(Me.txtTN_Interest)
        Me.GroupBox5.Controls.Add(Me.TnCaptionLabel)
        Me.GroupBox5.Controls.Add(Me.Label41)
        Me.GroupBox5.Controls.Add(Me.txtTN_Credit)
        Me.GroupBox5.Controls.Add(Me.txtTN_Debit)
        Me.GroupBox5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox5.Location = New System.Drawing.Point(8, 6)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(360, 154)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = ""
        '
        'txtTN_Debit
        '
        Me.txtTN_Debit.Location = New System.Drawing.Point(182, 20)
        Me.txtTN_Debit.Name = "txtTN_Debit"
        Me.txtTN_Debit.Size = New System.Drawing.Size(90, 20)
        Me.txtTN_Debit.TabIndex = 0
        Me.txtTN_Debit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTN_Credit
        '
        Me.txtTN_Credit.Location = New System.Drawing.Point(182, 46)
        Me.txtTN_Credit.Name = "txtTN_Credit"
        Me.txtTN_Credit.Size = New System.Drawing.Size(90, 20)
        Me.txtTN_Credit.TabIndex = 1
        Me.txtTN_Credit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label41
        '
        Me.Label41.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label41.Location = New System.Drawing.Point(8, 49)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(170, 16)
        Me.Label41.TabIndex = 2
        Me.Label41.Text = "Outstanding Credit:"
        '
        'TnCaptionLabel
        '
        Me.TnCaptionLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.TnCaptionLabel.Location = New System.Drawing.Point(8, 75)
        Me.TnCaptionLabel.Name = "TnCaptionLabel"
        Me.TnCaptionLabel.Size = New System.Drawing.Size(170, 16)
        Me.TnCaptionLabel.TabIndex = 3
        Me.TnCaptionLabel.Text = "Interest:"
        '
        'txtTN_Interest
        '
        Me.txtTN_Interest.Location = New System.Drawing.Point(182, 72)
        Me.txtTN_Interest.Name = "txtTN_Interest"
        Me.txtTN_Interest.Size = New System.Drawing.Size(90, 20)
        Me.txtTN_Interest.TabIndex = 4
        Me.txtTN_Interest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTN_JSFInterest
        '
        Me.txtTN_JSFInterest.Location = New System.Drawing.Point(182, 98)
        Me.txtTN_JSFInterest.Name = "txtTN_JSFInterest"
        Me.txtTN_JSFInterest.Size = New System.Drawing.Size(90, 20)
        Me.txtTN_JSFInterest.TabIndex = 5
        Me.txtTN_JSFInterest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label42
        '
        Me.Label42.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label42.Location = New System.Drawing.Point(8, 101)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(170, 16)
        Me.Label42.TabIndex = 6
        Me.Label42.Text = "JSF Interest:"
        '
        'Label43
        '
        Me.Label43.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label43.Location = New System.Drawing.Point(8, 23)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(170, 16)
        Me.Label43.TabIndex = 7
        Me.Label43.Text = "Outstanding Debit:"
        '
        'Label44
        '
        Me.Label44.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label44.Location = New System.Drawing.Point(8, 127)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(170, 16)
        Me.Label44.TabIndex = 8
        Me.Label44.Text = "Penalty:"
        '
        'txtTN_Penalty
        '
        Me.txtTN_Penalty.Location = New System.Drawing.Point(182, 124)
        Me.txtTN_Penalty.Name = "txtTN_Penalty"
        Me.txtTN_Penalty.Size = New System.Drawing.Size(90, 20)
        Me.txtTN_Penalty.TabIndex = 9
        Me.txtTN_Penalty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnlTX
        '
        Me.pnlTX.Controls.Add(Me.grpTX_Options)
        Me.pnlTX.Controls.Add(Me.grpTX_Adjustments)
        Me.pnlTX.Location = New System.Drawing.Point(0, 0)
        Me.pnlTX.Name = "pnlTX"
        Me.pnlTX.Size = New System.Drawing.Size(376, 196)
        Me.pnlTX.Visible = False
        '
        'grpTX_Adjustments
        '
        Me.grpTX_Adjustments.Controls.Add(Me.txtTX_Interest)
        Me.grpTX_Adjustments.Controls.Add(Me.txtTX_Penalty)
        Me.grpTX_Adjustments.Controls.Add(Me.lblTX_Penalty)
        Me.grpTX_Adjustments.Controls.Add(Me.lblTX_Interest)
        Me.grpTX_Adjustments.Controls.Add(Me.txtTX_BalanceDue)
        Me.grpTX_Adjustments.Controls.Add(Me.lblTX_BalanceDue)
        Me.grpTX_Adjustments.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpTX_Adjustments.Location = New System.Drawing.Point(8, 6)
        Me.grpTX_Adjustments.Name = "grpTX_Adjustments"
        Me.grpTX_Adjustments.Size = New System.Drawing.Size(360, 102)
        Me.grpTX_Adjustments.TabIndex = 0
        Me.grpTX_Adjustments.TabStop = False
        Me.grpTX_Adjustments.Text = "Adjustments"
        '
        'lblTX_BalanceDue
        '
        Me.lblTX_BalanceDue.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTX_BalanceDue.Location = New System.Drawing.Point(8, 23)
        Me.lblTX_BalanceDue.Name = "lblTX_BalanceDue"
        Me.lblTX_BalanceDue.Size = New System.Drawing.Size(170, 16)
        Me.lblTX_BalanceDue.TabIndex = 0
        Me.lblTX_BalanceDue.Text = "Balance Due:"
        '
        'txtTX_BalanceDue
        '
        Me.txtTX_BalanceDue.Location = New System.Drawing.Point(182, 20)
        Me.txtTX_BalanceDue.Name = "txtTX_BalanceDue"
        Me.txtTX_BalanceDue.Size = New System.Drawing.Size(90, 20)
        Me.txtTX_BalanceDue.TabIndex = 1
        Me.txtTX_BalanceDue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTX_Interest
        '
        Me.lblTX_Interest.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTX_Interest.Location = New System.Drawing.Point(8, 75)
        Me.lblTX_Interest.Name = "lblTX_Interest"
        Me.lblTX_Interest.Size = New System.Drawing.Size(170, 16)
        Me.lblTX_Interest.TabIndex = 2
        Me.lblTX_Interest.Text = "Interest:"
        '
        'lblTX_Penalty
        '
        Me.lblTX_Penalty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTX_Penalty.Location = New System.Drawing.Point(8, 49)
        Me.lblTX_Penalty.Name = "lblTX_Penalty"
        Me.lblTX_Penalty.Size = New System.Drawing.Size(170, 16)
        Me.lblTX_Penalty.TabIndex = 3
        Me.lblTX_Penalty.Text = "Penalty:"
        '
        'txtTX_Penalty
        '
        Me.txtTX_Penalty.Location = New System.Drawing.Point(182, 46)
        Me.txtTX_Penalty.Name = "txtTX_Penalty"
        Me.txtTX_Penalty.Size = New System.Drawing.Size(90, 20)
        Me.txtTX_Penalty.TabIndex = 4
        Me.txtTX_Penalty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTX_Interest
        '
        Me.txtTX_Interest.Location = New System.Drawing.Point(182, 72)
        Me.txtTX_Interest.Name = "txtTX_Interest"
        Me.txtTX_Interest.Size = New System.Drawing.Size(90, 20)
        Me.txtTX_Interest.TabIndex = 5
        Me.txtTX_Interest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'grpTX_Options
        '
        Me.grpTX_Options.Controls.Add(Me.txtTX_County)
        Me.grpTX_Options.Controls.Add(Me.chkTX_State)
        Me.grpTX_Options.Controls.Add(Me.lblTX_County)
        Me.grpTX_Options.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpTX_Options.Location = New System.Drawing.Point(8, 114)
        Me.grpTX_Options.Name = "grpTX_Options"
        Me.grpTX_Options.Size = New System.Drawing.Size(360, 72)
        Me.grpTX_Options.TabIndex = 1
        Me.grpTX_Options.TabStop = False
        Me.grpTX_Options.Text = "Options"
        '
        'lblTX_County
        '
        Me.lblTX_County.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTX_County.Location = New System.Drawing.Point(8, 45)
        Me.lblTX_County.Name = "lblTX_County"
        Me.lblTX_County.Size = New System.Drawing.Size(170, 16)
        Me.lblTX_County.TabIndex = 0
        Me.lblTX_County.Text = "County:"
        '
        'chkTX_State
        '
        Me.chkTX_State.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkTX_State.Location = New System.Drawing.Point(8, 20)
        Me.chkTX_State.Name = "chkTX_State"
        Me.chkTX_State.Size = New System.Drawing.Size(336, 20)
        Me.chkTX_State.TabIndex = 1
        Me.chkTX_State.Text = "State"
        '
        'txtTX_County
        '
        Me.txtTX_County.Location = New System.Drawing.Point(182, 42)
        Me.txtTX_County.Name = "txtTX_County"
        Me.txtTX_County.Size = New System.Drawing.Size(160, 20)
        Me.txtTX_County.TabIndex = 2
        '
        'pnlFL
        '
        Me.pnlFL.Controls.Add(Me.grpFL_Options)
        Me.pnlFL.Controls.Add(Me.grpFL_Adjustments)
        Me.pnlFL.Location = New System.Drawing.Point(0, 0)
        Me.pnlFL.Name = "pnlFL"
        Me.pnlFL.Size = New System.Drawing.Size(376, 166)
        Me.pnlFL.Visible = False
        '
        'grpFL_Adjustments
        '
        Me.grpFL_Adjustments.Controls.Add(Me.lblFL_Penalty)
        Me.grpFL_Adjustments.Controls.Add(Me.txtFL_Penalty)
        Me.grpFL_Adjustments.Controls.Add(Me.lblFL_Interest)
        Me.grpFL_Adjustments.Controls.Add(Me.txtFL_Interest)
        Me.grpFL_Adjustments.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpFL_Adjustments.Location = New System.Drawing.Point(8, 6)
        Me.grpFL_Adjustments.Name = "grpFL_Adjustments"
        Me.grpFL_Adjustments.Size = New System.Drawing.Size(360, 76)
        Me.grpFL_Adjustments.TabIndex = 0
        Me.grpFL_Adjustments.TabStop = False
        Me.grpFL_Adjustments.Text = "Adjustments"
        '
        'txtFL_Interest
        '
        Me.txtFL_Interest.Location = New System.Drawing.Point(182, 20)
        Me.txtFL_Interest.Name = "txtFL_Interest"
        Me.txtFL_Interest.Size = New System.Drawing.Size(90, 20)
        Me.txtFL_Interest.TabIndex = 0
        Me.txtFL_Interest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblFL_Interest
        '
        Me.lblFL_Interest.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFL_Interest.Location = New System.Drawing.Point(8, 23)
        Me.lblFL_Interest.Name = "lblFL_Interest"
        Me.lblFL_Interest.Size = New System.Drawing.Size(170, 16)
        Me.lblFL_Interest.TabIndex = 1
        Me.lblFL_Interest.Text = "Interest:"
        '
        'txtFL_Penalty
        '
        Me.txtFL_Penalty.Location = New System.Drawing.Point(182, 46)
        Me.txtFL_Penalty.Name = "txtFL_Penalty"
        Me.txtFL_Penalty.Size = New System.Drawing.Size(90, 20)
        Me.txtFL_Penalty.TabIndex = 2
        Me.txtFL_Penalty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblFL_Penalty
        '
        Me.lblFL_Penalty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFL_Penalty.Location = New System.Drawing.Point(8, 49)
        Me.lblFL_Penalty.Name = "lblFL_Penalty"
        Me.lblFL_Penalty.Size = New System.Drawing.Size(170, 16)
        Me.lblFL_Penalty.TabIndex = 3
        Me.lblFL_Penalty.Text = "Penalty:"
        '
        'pnlCT
        '
        Me.pnlCT.Controls.Add(Me.lblCT_LateFee)
        Me.pnlCT.Controls.Add(Me.txtCT_LateFee)
        Me.pnlCT.Controls.Add(Me.lblCT_Interest)
        Me.pnlCT.Controls.Add(Me.txtCT_Interest)
        Me.pnlCT.Controls.Add(Me.lblCT_Penalty)
        Me.pnlCT.Controls.Add(Me.txtCT_Penalty)
        Me.pnlCT.Location = New System.Drawing.Point(0, 0)
        Me.pnlCT.Name = "pnlCT"
        Me.pnlCT.Size = New System.Drawing.Size(376, 88)
        Me.pnlCT.Visible = False
        '
        'txtCT_Penalty
        '
        Me.txtCT_Penalty.Location = New System.Drawing.Point(182, 6)
        Me.txtCT_Penalty.Name = "txtCT_Penalty"
        Me.txtCT_Penalty.Size = New System.Drawing.Size(90, 20)
        Me.txtCT_Penalty.TabIndex = 0
        Me.txtCT_Penalty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCT_Penalty
        '
        Me.lblCT_Penalty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCT_Penalty.Location = New System.Drawing.Point(8, 9)
        Me.lblCT_Penalty.Name = "lblCT_Penalty"
        Me.lblCT_Penalty.Size = New System.Drawing.Size(170, 16)
        Me.lblCT_Penalty.TabIndex = 1
        Me.lblCT_Penalty.Text = "Penalty:"
        '
        'txtCT_Interest
        '
        Me.txtCT_Interest.Location = New System.Drawing.Point(182, 32)
        Me.txtCT_Interest.Name = "txtCT_Interest"
        Me.txtCT_Interest.Size = New System.Drawing.Size(90, 20)
        Me.txtCT_Interest.TabIndex = 2
        Me.txtCT_Interest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCT_Interest
        '
        Me.lblCT_Interest.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCT_Interest.Location = New System.Drawing.Point(8, 35)
        Me.lblCT_Interest.Name = "lblCT_Interest"
        Me.lblCT_Interest.Size = New System.Drawing.Size(170, 16)
        Me.lblCT_Interest.TabIndex = 3
        Me.lblCT_Interest.Text = "Interest:"
        '
        'txtCT_LateFee
        '
        Me.txtCT_LateFee.Location = New System.Drawing.Point(182, 58)
        Me.txtCT_LateFee.Name = "txtCT_LateFee"
        Me.txtCT_LateFee.Size = New System.Drawing.Size(90, 20)
        Me.txtCT_LateFee.TabIndex = 4
        Me.txtCT_LateFee.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCT_LateFee
        '
        Me.lblCT_LateFee.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCT_LateFee.Location = New System.Drawing.Point(8, 61)
        Me.lblCT_LateFee.Name = "lblCT_LateFee"
        Me.lblCT_LateFee.Size = New System.Drawing.Size(170, 16)
        Me.lblCT_LateFee.TabIndex = 5
        Me.lblCT_LateFee.Text = "Late Fee:"
        '
        'grpMO_Adjustments
        '
        Me.grpMO_Adjustments.Controls.Add(Me.lblMO_Adjustment)
        Me.grpMO_Adjustments.Controls.Add(Me.txtMO_Adjustment)
        Me.grpMO_Adjustments.Controls.Add(Me.lblMO_Outstanding)
        Me.grpMO_Adjustments.Controls.Add(Me.txtMO_Outstanding)
        Me.grpMO_Adjustments.Controls.Add(Me.txtMO_Assessment)
        Me.grpMO_Adjustments.Controls.Add(Me.txtMO_Interest)
        Me.grpMO_Adjustments.Controls.Add(Me.lblMO_Interest)
        Me.grpMO_Adjustments.Controls.Add(Me.lblMO_Assessment)
        Me.grpMO_Adjustments.Controls.Add(Me.txtMO_Penalty)
        Me.grpMO_Adjustments.Controls.Add(Me.lblMO_Penalty)
        Me.grpMO_Adjustments.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpMO_Adjustments.Location = New System.Drawing.Point(8, 6)
        Me.grpMO_Adjustments.Name = "grpMO_Adjustments"
        Me.grpMO_Adjustments.Size = New System.Drawing.Size(360, 154)
        Me.grpMO_Adjustments.TabIndex = 0
        Me.grpMO_Adjustments.TabStop = False
        Me.grpMO_Adjustments.Text = "Adjustments"
        '
        'lblMO_Penalty
        '
        Me.lblMO_Penalty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMO_Penalty.Location = New System.Drawing.Point(8, 23)
        Me.lblMO_Penalty.Name = "lblMO_Penalty"
        Me.lblMO_Penalty.Size = New System.Drawing.Size(170, 16)
        Me.lblMO_Penalty.TabIndex = 0
        Me.lblMO_Penalty.Text = "Penalty:"
        '
        'txtMO_Penalty
        '
        Me.txtMO_Penalty.Location = New System.Drawing.Point(182, 20)
        Me.txtMO_Penalty.Name = "txtMO_Penalty"
        Me.txtMO_Penalty.Size = New System.Drawing.Size(90, 20)
        Me.txtMO_Penalty.TabIndex = 1
        Me.txtMO_Penalty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMO_Assessment
        '
        Me.lblMO_Assessment.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMO_Assessment.Location = New System.Drawing.Point(8, 75)
        Me.lblMO_Assessment.Name = "lblMO_Assessment"
        Me.lblMO_Assessment.Size = New System.Drawing.Size(170, 16)
        Me.lblMO_Assessment.TabIndex = 2
        Me.lblMO_Assessment.Text = "Assessment:"
        '
        'lblMO_Interest
        '
        Me.lblMO_Interest.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMO_Interest.Location = New System.Drawing.Point(8, 49)
        Me.lblMO_Interest.Name = "lblMO_Interest"
        Me.lblMO_Interest.Size = New System.Drawing.Size(170, 16)
        Me.lblMO_Interest.TabIndex = 3
        Me.lblMO_Interest.Text = "Interest:"
        '
        'txtMO_Interest
        '
        Me.txtMO_Interest.Location = New System.Drawing.Point(182, 46)
        Me.txtMO_Interest.Name = "txtMO_Interest"
        Me.txtMO_Interest.Size = New System.Drawing.Size(90, 20)
        Me.txtMO_Interest.TabIndex = 4
        Me.txtMO_Interest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMO_Assessment
        '
        Me.txtMO_Assessment.Location = New System.Drawing.Point(182, 72)
        Me.txtMO_Assessment.Name = "txtMO_Assessment"
        Me.txtMO_Assessment.Size = New System.Drawing.Size(90, 20)
        Me.txtMO_Assessment.TabIndex = 5
        Me.txtMO_Assessment.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMO_Outstanding
        '
        Me.txtMO_Outstanding.Location = New System.Drawing.Point(182, 98)
        Me.txtMO_Outstanding.Name = "txtMO_Outstanding"
        Me.txtMO_Outstanding.Size = New System.Drawing.Size(90, 20)
        Me.txtMO_Outstanding.TabIndex = 6
        Me.txtMO_Outstanding.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMO_Outstanding
        '
        Me.lblMO_Outstanding.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMO_Outstanding.Location = New System.Drawing.Point(8, 101)
        Me.lblMO_Outstanding.Name = "lblMO_Outstanding"
        Me.lblMO_Outstanding.Size = New System.Drawing.Size(170, 16)
        Me.lblMO_Outstanding.TabIndex = 7
        Me.lblMO_Outstanding.Text = "Outstanding:"
        '
        'txtMO_Adjustment
        '
        Me.txtMO_Adjustment.Location = New System.Drawing.Point(182, 124)
        Me.txtMO_Adjustment.Name = "txtMO_Adjustment"
        Me.txtMO_Adjustment.Size = New System.Drawing.Size(90, 20)
        Me.txtMO_Adjustment.TabIndex = 8
        Me.txtMO_Adjustment.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMO_Adjustment
        '
        Me.lblMO_Adjustment.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMO_Adjustment.Location = New System.Drawing.Point(8, 127)
        Me.lblMO_Adjustment.Name = "lblMO_Adjustment"
        Me.lblMO_Adjustment.Size = New System.Drawing.Size(170, 16)
        Me.lblMO_Adjustment.TabIndex = 9
        Me.lblMO_Adjustment.Text = "Adjustment:"
        '
        'chkMO_AddressChanged
        '
        Me.chkMO_AddressChanged.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkMO_AddressChanged.Location = New System.Drawing.Point(8, 42)
        Me.chkMO_AddressChanged.Name = "chkMO_AddressChanged"
        Me.chkMO_AddressChanged.Size = New System.Drawing.Size(336, 20)
        Me.chkMO_AddressChanged.TabIndex = 1
        Me.chkMO_AddressChanged.Text = "Address Changed"
        '
        'chkMO_CeasedEmployment
        '
        Me.chkMO_CeasedEmployment.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkMO_CeasedEmployment.Location = New System.Drawing.Point(8, 64)
        Me.chkMO_CeasedEmployment.Name = "chkMO_CeasedEmployment"
        Me.chkMO_CeasedEmployment.Size = New System.Drawing.Size(336, 20)
        Me.chkMO_CeasedEmployment.TabIndex = 2
        Me.chkMO_CeasedEmployment.Text = "Ceased Employment"
        '
        'grpFL_Options
        '
        Me.grpFL_Options.Controls.Add(Me.chkFL_Domestic)
        Me.grpFL_Options.Controls.Add(Me.chkFL_SoleProprietor)
        Me.grpFL_Options.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpFL_Options.Location = New System.Drawing.Point(8, 88)
        Me.grpFL_Options.Name = "grpFL_Options"
        Me.grpFL_Options.Size = New System.Drawing.Size(360, 68)
        Me.grpFL_Options.TabIndex = 1
        Me.grpFL_Options.TabStop = False
        Me.grpFL_Options.Text = "Options"
        '
        'chkFL_SoleProprietor
        '
        Me.chkFL_SoleProprietor.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFL_SoleProprietor.Location = New System.Drawing.Point(8, 20)
        Me.chkFL_SoleProprietor.Name = "chkFL_SoleProprietor"
        Me.chkFL_SoleProprietor.Size = New System.Drawing.Size(336, 20)
        Me.chkFL_SoleProprietor.TabIndex = 0
        Me.chkFL_SoleProprietor.Text = "Sole Proprietor"
        '
        'chkFL_Domestic
        '
        Me.chkFL_Domestic.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFL_Domestic.Location = New System.Drawing.Point(8, 42)
        Me.chkFL_Domestic.Name = "chkFL_Domestic"
        Me.chkFL_Domestic.Size = New System.Drawing.Size(336, 20)
        Me.chkFL_Domestic.TabIndex = 1
        Me.chkFL_Domestic.Text = "Domestic Employment"
        '
        'pnlCA_DE6
        '
        Me.pnlCA_DE6.Controls.Add(Me.grp_CA_DE6_ExemptionStatus)
        Me.pnlCA_DE6.Controls.Add(Me.pnl_CA_DE6)
        Me.pnlCA_DE6.Controls.Add(Me.grp_CA_DE6)
        Me.pnlCA_DE6.Location = New System.Drawing.Point(0, 0)
        Me.pnlCA_DE6.Name = "pnlCA_DE6"
        Me.pnlCA_DE6.Size = New System.Drawing.Size(376, 198)
        Me.pnlCA_DE6.Visible = False
        '
        'grp_CA_DE6
        '
        Me.grp_CA_DE6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grp_CA_DE6.Location = New System.Drawing.Point(8, 6)
        Me.grp_CA_DE6.Name = "grp_CA_DE6"
        Me.grp_CA_DE6.Size = New System.Drawing.Size(360, 24)
        Me.grp_CA_DE6.TabIndex = 0
        Me.grp_CA_DE6.TabStop = False
        Me.grp_CA_DE6.Text = "DE6"
        Me.grp_CA_DE6.Visible = False
        '
        'pnl_CA_DE6
        '
        Me.pnl_CA_DE6.Location = New System.Drawing.Point(8, 6)
        Me.pnl_CA_DE6.Name = "pnl_CA_DE6"
        Me.pnl_CA_DE6.Size = New System.Drawing.Size(360, 10)
        Me.pnl_CA_DE6.TabIndex = 1
        Me.pnl_CA_DE6.Visible = False
        '
        'grp_CA_DE6_ExemptionStatus
        '
        Me.grp_CA_DE6_ExemptionStatus.Controls.Add(Me.chk_CA_DE6_VoluntaryDI)
        Me.grp_CA_DE6_ExemptionStatus.Controls.Add(Me.chk_CA_DE6_Final)
        Me.grp_CA_DE6_ExemptionStatus.Controls.Add(Me.chk_CA_DE6_NoPayroll)
        Me.grp_CA_DE6_ExemptionStatus.Controls.Add(Me.lbl_CA_DE6_FinalDate)
        Me.grp_CA_DE6_ExemptionStatus.Controls.Add(Me.dtp_CA_DE6_FinalDate)
        Me.grp_CA_DE6_ExemptionStatus.Controls.Add(Me.chk_CA_DE6_Religious)
        Me.grp_CA_DE6_ExemptionStatus.Controls.Add(Me.chk_CA_DE6_Stockholder)
        Me.grp_CA_DE6_ExemptionStatus.Controls.Add(Me.chk_CA_DE6_Sickpay)
        Me.grp_CA_DE6_ExemptionStatus.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grp_CA_DE6_ExemptionStatus.Location = New System.Drawing.Point(8, 6)
        Me.grp_CA_DE6_ExemptionStatus.Name = "grp_CA_DE6_ExemptionStatus"
        Me.grp_CA_DE6_ExemptionStatus.Size = New System.Drawing.Size(360, 182)
        Me.grp_CA_DE6_ExemptionStatus.TabIndex = 2
        Me.grp_CA_DE6_ExemptionStatus.TabStop = False
        Me.grp_CA_DE6_ExemptionStatus.Text = "Exemption Status"
        '
        'chk_CA_DE6_Sickpay
        '
        Me.chk_CA_DE6_Sickpay.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk_CA_DE6_Sickpay.Location = New System.Drawing.Point(8, 20)
        Me.chk_CA_DE6_Sickpay.Name = "chk_CA_DE6_Sickpay"
        Me.chk_CA_DE6_Sickpay.Size = New System.Drawing.Size(336, 20)
        Me.chk_CA_DE6_Sickpay.TabIndex = 0
        Me.chk_CA_DE6_Sickpay.Text = "Exemption: Sick Pay"
        '
        'chk_CA_DE6_Stockholder
        '
        Me.chk_CA_DE6_Stockholder.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk_CA_DE6_Stockholder.Location = New System.Drawing.Point(8, 42)
        Me.chk_CA_DE6_Stockholder.Name = "chk_CA_DE6_Stockholder"
        Me.chk_CA_DE6_Stockholder.Size = New System.Drawing.Size(336, 20)
        Me.chk_CA_DE6_Stockholder.TabIndex = 1
        Me.chk_CA_DE6_Stockholder.Text = "Exemption: Stock Holder"
        '
        'chk_CA_DE6_Religious
        '
        Me.chk_CA_DE6_Religious.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk_CA_DE6_Religious.Location = New System.Drawing.Point(8, 64)
        Me.chk_CA_DE6_Religious.Name = "chk_CA_DE6_Religious"
        Me.chk_CA_DE6_Religious.Size = New System.Drawing.Size(336, 20)
        Me.chk_CA_DE6_Religious.TabIndex = 2
        Me.chk_CA_DE6_Religious.Text = "Exemption: Religious"
        '
        'dtp_CA_DE6_FinalDate
        '
        Me.dtp_CA_DE6_FinalDate.Location = New System.Drawing.Point(182, 86)
        Me.dtp_CA_DE6_FinalDate.Name = "dtp_CA_DE6_FinalDate"
        Me.dtp_CA_DE6_FinalDate.Size = New System.Drawing.Size(110, 20)
        Me.dtp_CA_DE6_FinalDate.TabIndex = 3
        '
        'lbl_CA_DE6_FinalDate
        '
        Me.lbl_CA_DE6_FinalDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_CA_DE6_FinalDate.Location = New System.Drawing.Point(8, 89)
        Me.lbl_CA_DE6_FinalDate.Name = "lbl_CA_DE6_FinalDate"
        Me.lbl_CA_DE6_FinalDate.Size = New System.Drawing.Size(170, 16)
        Me.lbl_CA_DE6_FinalDate.TabIndex = 4
        Me.lbl_CA_DE6_FinalDate.Text = "Final Date:"
        '
        'chk_CA_DE6_NoPayroll
        '
        Me.chk_CA_DE6_NoPayroll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk_CA_DE6_NoPayroll.Location = New System.Drawing.Point(8, 112)
        Me.chk_CA_DE6_NoPayroll.Name = "chk_CA_DE6_NoPayroll"
        Me.chk_CA_DE6_NoPayroll.Size = New System.Drawing.Size(336, 20)
        Me.chk_CA_DE6_NoPayroll.TabIndex = 5
        Me.chk_CA_DE6_NoPayroll.Text = "No Payroll"
        '
        'chk_CA_DE6_Final
        '
        Me.chk_CA_DE6_Final.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk_CA_DE6_Final.Location = New System.Drawing.Point(8, 134)
        Me.chk_CA_DE6_Final.Name = "chk_CA_DE6_Final"
        Me.chk_CA_DE6_Final.Size = New System.Drawing.Size(336, 20)
        Me.chk_CA_DE6_Final.TabIndex = 6
        Me.chk_CA_DE6_Final.Text = "Final"
        '
        'chk_CA_DE6_VoluntaryDI
        '
        Me.chk_CA_DE6_VoluntaryDI.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk_CA_DE6_VoluntaryDI.Location = New System.Drawing.Point(8, 156)
        Me.chk_CA_DE6_VoluntaryDI.Name = "chk_CA_DE6_VoluntaryDI"
        Me.chk_CA_DE6_VoluntaryDI.Size = New System.Drawing.Size(336, 20)
        Me.chk_CA_DE6_VoluntaryDI.TabIndex = 7
        Me.chk_CA_DE6_VoluntaryDI.Text = "Voluntary DI"
        '
        'pnlCA_DE7
        '
        Me.pnlCA_DE7.Controls.Add(Me.GroupBox6)
        Me.pnlCA_DE7.Location = New System.Drawing.Point(0, 0)
        Me.pnlCA_DE7.Name = "pnlCA_DE7"
        Me.pnlCA_DE7.Size = New System.Drawing.Size(376, 110)
        Me.pnlCA_DE7.Visible = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.chk_CA_DE7_Final)
        Me.GroupBox6.Controls.Add(Me.chk_CA_DE7_NoPayroll)
        Me.GroupBox6.Controls.Add(Me.lbl_CA_DE7_FinalDate)
        Me.GroupBox6.Controls.Add(Me.dtp_CA_DE7_FinalDate)
        Me.GroupBox6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox6.Location = New System.Drawing.Point(8, 6)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(360, 94)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = ""
        '
        'dtp_CA_DE7_FinalDate
        '
        Me.dtp_CA_DE7_FinalDate.Location = New System.Drawing.Point(182, 20)
        Me.dtp_CA_DE7_FinalDate.Name = "dtp_CA_DE7_FinalDate"
        Me.dtp_CA_DE7_FinalDate.Size = New System.Drawing.Size(110, 20)
        Me.dtp_CA_DE7_FinalDate.TabIndex = 0
        '
        'lbl_CA_DE7_FinalDate
        '
        Me.lbl_CA_DE7_FinalDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_CA_DE7_FinalDate.Location = New System.Drawing.Point(8, 23)
        Me.lbl_CA_DE7_FinalDate.Name = "lbl_CA_DE7_FinalDate"
        Me.lbl_CA_DE7_FinalDate.Size = New System.Drawing.Size(170, 16)
        Me.lbl_CA_DE7_FinalDate.TabIndex = 1
        Me.lbl_CA_DE7_FinalDate.Text = "Final Date:"
        '
        'chk_CA_DE7_NoPayroll
        '
        Me.chk_CA_DE7_NoPayroll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk_CA_DE7_NoPayroll.Location = New System.Drawing.Point(8, 46)
        Me.chk_CA_DE7_NoPayroll.Name = "chk_CA_DE7_NoPayroll"
        Me.chk_CA_DE7_NoPayroll.Size = New System.Drawing.Size(336, 20)
        Me.chk_CA_DE7_NoPayroll.TabIndex = 2
        Me.chk_CA_DE7_NoPayroll.Text = "No Payroll"
        '
        'chk_CA_DE7_Final
        '
        Me.chk_CA_DE7_Final.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk_CA_DE7_Final.Location = New System.Drawing.Point(8, 68)
        Me.chk_CA_DE7_Final.Name = "chk_CA_DE7_Final"
        Me.chk_CA_DE7_Final.Size = New System.Drawing.Size(336, 20)
        Me.chk_CA_DE7_Final.TabIndex = 3
        Me.chk_CA_DE7_Final.Text = "Final"
        '
        'pnlCA_DE88
        '
        Me.pnlCA_DE88.Controls.Add(Me.grpCADE88)
        Me.pnlCA_DE88.Location = New System.Drawing.Point(0, 0)
        Me.pnlCA_DE88.Name = "pnlCA_DE88"
        Me.pnlCA_DE88.Size = New System.Drawing.Size(376, 180)
        Me.pnlCA_DE88.Visible = False
        '
        'grpCADE88
        '
        Me.grpCADE88.Controls.Add(Me.Label45)
        Me.grpCADE88.Controls.Add(Me.txtCA_DE88_Penalty)
        Me.grpCADE88.Controls.Add(Me.Label7)
        Me.grpCADE88.Controls.Add(Me.txtCA_DE88_Interest)
        Me.grpCADE88.Controls.Add(Me.rdoCADE88_NextDay)
        Me.grpCADE88.Controls.Add(Me.rdoCADE88_SemiWeekly)
        Me.grpCADE88.Controls.Add(Me.rdoCADE88_Monthly)
        Me.grpCADE88.Controls.Add(Me.rdoCADE88_Quarterly)
        Me.grpCADE88.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpCADE88.Location = New System.Drawing.Point(8, 6)
        Me.grpCADE88.Name = "grpCADE88"
        Me.grpCADE88.Size = New System.Drawing.Size(360, 164)
        Me.grpCADE88.TabIndex = 0
        Me.grpCADE88.TabStop = False
        Me.grpCADE88.Text = "CADE88"
        '
        'rdoCADE88_Quarterly
        '
        Me.rdoCADE88_Quarterly.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoCADE88_Quarterly.Location = New System.Drawing.Point(8, 20)
        Me.rdoCADE88_Quarterly.Name = "rdoCADE88_Quarterly"
        Me.rdoCADE88_Quarterly.Size = New System.Drawing.Size(336, 20)
        Me.rdoCADE88_Quarterly.TabIndex = 0
        Me.rdoCADE88_Quarterly.Text = "Quarterly"
        '
        'rdoCADE88_Monthly
        '
        Me.rdoCADE88_Monthly.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoCADE88_Monthly.Location = New System.Drawing.Point(8, 42)
        Me.rdoCADE88_Monthly.Name = "rdoCADE88_Monthly"
        Me.rdoCADE88_Monthly.Size = New System.Drawing.Size(336, 20)
        Me.rdoCADE88_Monthly.TabIndex = 1
        Me.rdoCADE88_Monthly.Text = "Monthly"
        '
        'rdoCADE88_SemiWeekly
        '
        Me.rdoCADE88_SemiWeekly.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoCADE88_SemiWeekly.Location = New System.Drawing.Point(8, 64)
        Me.rdoCADE88_SemiWeekly.Name = "rdoCADE88_SemiWeekly"
        Me.rdoCADE88_SemiWeekly.Size = New System.Drawing.Size(336, 20)
        Me.rdoCADE88_SemiWeekly.TabIndex = 2
        Me.rdoCADE88_SemiWeekly.Text = "Semi Weekly"
        '
        'rdoCADE88_NextDay
        '
        Me.rdoCADE88_NextDay.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoCADE88_NextDay.Location = New System.Drawing.Point(8, 86)
        Me.rdoCADE88_NextDay.Name = "rdoCADE88_NextDay"
        Me.rdoCADE88_NextDay.Size = New System.Drawing.Size(336, 20)
        Me.rdoCADE88_NextDay.TabIndex = 3
        Me.rdoCADE88_NextDay.Text = "Next Day"
        '
        'txtCA_DE88_Interest
        '
        Me.txtCA_DE88_Interest.Location = New System.Drawing.Point(182, 108)
        Me.txtCA_DE88_Interest.Name = "txtCA_DE88_Interest"
        Me.txtCA_DE88_Interest.Size = New System.Drawing.Size(90, 20)
        Me.txtCA_DE88_Interest.TabIndex = 4
        Me.txtCA_DE88_Interest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label7.Location = New System.Drawing.Point(8, 111)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(170, 16)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Interest:"
        '
        'txtCA_DE88_Penalty
        '
        Me.txtCA_DE88_Penalty.Location = New System.Drawing.Point(182, 134)
        Me.txtCA_DE88_Penalty.Name = "txtCA_DE88_Penalty"
        Me.txtCA_DE88_Penalty.Size = New System.Drawing.Size(90, 20)
        Me.txtCA_DE88_Penalty.TabIndex = 6
        Me.txtCA_DE88_Penalty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label45
        '
        Me.Label45.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label45.Location = New System.Drawing.Point(8, 137)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(170, 16)
        Me.Label45.TabIndex = 7
        Me.Label45.Text = "Penalty:"
        '
        'pnlPA
        '
        Me.pnlPA.Controls.Add(Me.Label47)
        Me.pnlPA.Controls.Add(Me.txtPA_Penalty)
        Me.pnlPA.Controls.Add(Me.Label46)
        Me.pnlPA.Controls.Add(Me.txtPA_Interest)
        Me.pnlPA.Location = New System.Drawing.Point(0, 0)
        Me.pnlPA.Name = "pnlPA"
        Me.pnlPA.Size = New System.Drawing.Size(376, 62)
        Me.pnlPA.Visible = False
        '
        'txtPA_Interest
        '
        Me.txtPA_Interest.Location = New System.Drawing.Point(182, 6)
        Me.txtPA_Interest.Name = "txtPA_Interest"
        Me.txtPA_Interest.Size = New System.Drawing.Size(90, 20)
        Me.txtPA_Interest.TabIndex = 0
        Me.txtPA_Interest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label46
        '
        Me.Label46.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label46.Location = New System.Drawing.Point(8, 9)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(170, 16)
        Me.Label46.TabIndex = 1
        Me.Label46.Text = "Interest:"
        '
        'txtPA_Penalty
        '
        Me.txtPA_Penalty.Location = New System.Drawing.Point(182, 32)
        Me.txtPA_Penalty.Name = "txtPA_Penalty"
        Me.txtPA_Penalty.Size = New System.Drawing.Size(90, 20)
        Me.txtPA_Penalty.TabIndex = 2
        Me.txtPA_Penalty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label47
        '
        Me.Label47.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label47.Location = New System.Drawing.Point(8, 35)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(170, 16)
        Me.Label47.TabIndex = 3
        Me.Label47.Text = "Penalty:"
        '
        'pnlNJ
        '
        Me.pnlNJ.Controls.Add(Me.grpNJ_Overpayment)
        Me.pnlNJ.Controls.Add(Me.grpNJ_Disabilty)
        Me.pnlNJ.Location = New System.Drawing.Point(0, 0)
        Me.pnlNJ.Name = "pnlNJ"
        Me.pnlNJ.Size = New System.Drawing.Size(376, 206)
        Me.pnlNJ.Visible = False
        '
        'grpNJ_Disabilty
        '
        Me.grpNJ_Disabilty.Controls.Add(Me.txtNJ_Workers)
        Me.grpNJ_Disabilty.Controls.Add(Me.rdoNJ_State)
        Me.grpNJ_Disabilty.Controls.Add(Me.rdoNJ_Private)
        Me.grpNJ_Disabilty.Controls.Add(Me.rdoNJ_Combination)
        Me.grpNJ_Disabilty.Controls.Add(Me.lblNJ_Workers)
        Me.grpNJ_Disabilty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpNJ_Disabilty.Location = New System.Drawing.Point(8, 6)
        Me.grpNJ_Disabilty.Name = "grpNJ_Disabilty"
        Me.grpNJ_Disabilty.Size = New System.Drawing.Size(360, 116)
        Me.grpNJ_Disabilty.TabIndex = 0
        Me.grpNJ_Disabilty.TabStop = False
        Me.grpNJ_Disabilty.Text = "Disability"
        '
        'lblNJ_Workers
        '
        Me.lblNJ_Workers.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNJ_Workers.Location = New System.Drawing.Point(8, 89)
        Me.lblNJ_Workers.Name = "lblNJ_Workers"
        Me.lblNJ_Workers.Size = New System.Drawing.Size(170, 16)
        Me.lblNJ_Workers.TabIndex = 0
        Me.lblNJ_Workers.Text = "Workers:"
        '
        'rdoNJ_Combination
        '
        Me.rdoNJ_Combination.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoNJ_Combination.Location = New System.Drawing.Point(8, 20)
        Me.rdoNJ_Combination.Name = "rdoNJ_Combination"
        Me.rdoNJ_Combination.Size = New System.Drawing.Size(336, 20)
        Me.rdoNJ_Combination.TabIndex = 1
        Me.rdoNJ_Combination.Text = "Combination"
        '
        'rdoNJ_Private
        '
        Me.rdoNJ_Private.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoNJ_Private.Location = New System.Drawing.Point(8, 42)
        Me.rdoNJ_Private.Name = "rdoNJ_Private"
        Me.rdoNJ_Private.Size = New System.Drawing.Size(336, 20)
        Me.rdoNJ_Private.TabIndex = 2
        Me.rdoNJ_Private.Text = "Private"
        '
        'rdoNJ_State
        '
        Me.rdoNJ_State.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoNJ_State.Location = New System.Drawing.Point(8, 64)
        Me.rdoNJ_State.Name = "rdoNJ_State"
        Me.rdoNJ_State.Size = New System.Drawing.Size(336, 20)
        Me.rdoNJ_State.TabIndex = 3
        Me.rdoNJ_State.Text = "State"
        '
        'txtNJ_Workers
        '
        Me.txtNJ_Workers.Location = New System.Drawing.Point(182, 86)
        Me.txtNJ_Workers.Name = "txtNJ_Workers"
        Me.txtNJ_Workers.Size = New System.Drawing.Size(160, 20)
        Me.txtNJ_Workers.TabIndex = 4
        '
        'grpNJ_Overpayment
        '
        Me.grpNJ_Overpayment.Controls.Add(Me.rdoNJ_Credit)
        Me.grpNJ_Overpayment.Controls.Add(Me.rdoNJ_Refund)
        Me.grpNJ_Overpayment.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpNJ_Overpayment.Location = New System.Drawing.Point(8, 128)
        Me.grpNJ_Overpayment.Name = "grpNJ_Overpayment"
        Me.grpNJ_Overpayment.Size = New System.Drawing.Size(360, 68)
        Me.grpNJ_Overpayment.TabIndex = 1
        Me.grpNJ_Overpayment.TabStop = False
        Me.grpNJ_Overpayment.Text = "Overpayment"
        '
        'rdoNJ_Refund
        '
        Me.rdoNJ_Refund.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoNJ_Refund.Location = New System.Drawing.Point(8, 20)
        Me.rdoNJ_Refund.Name = "rdoNJ_Refund"
        Me.rdoNJ_Refund.Size = New System.Drawing.Size(336, 20)
        Me.rdoNJ_Refund.TabIndex = 0
        Me.rdoNJ_Refund.Text = "Refund"
        '
        'rdoNJ_Credit
        '
        Me.rdoNJ_Credit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoNJ_Credit.Location = New System.Drawing.Point(8, 42)
        Me.rdoNJ_Credit.Name = "rdoNJ_Credit"
        Me.rdoNJ_Credit.Size = New System.Drawing.Size(336, 20)
        Me.rdoNJ_Credit.TabIndex = 1
        Me.rdoNJ_Credit.Text = "Credit"
        '
        'pnlNY
        '
        Me.pnlNY.Controls.Add(Me.grpNY_Options)
        Me.pnlNY.Location = New System.Drawing.Point(0, 0)
        Me.pnlNY.Name = "pnlNY"
        Me.pnlNY.Size = New System.Drawing.Size(376, 176)
        Me.pnlNY.Visible = False
        '
        'grpNY_Options
        '
        Me.grpNY_Options.Controls.Add(Me.chkNY_TestPrint)
        Me.grpNY_Options.Controls.Add(Me.chkNY_Seasonal)
        Me.grpNY_Options.Controls.Add(Me.lblNY_Underpaid)
        Me.grpNY_Options.Controls.Add(Me.txtNY_Underpaid)
        Me.grpNY_Options.Controls.Add(Me.chkNY_UIRefund)
        Me.grpNY_Options.Controls.Add(Me.chkNY_WTRefund)
        Me.grpNY_Options.Controls.Add(Me.chkNY_Amended)
        Me.grpNY_Options.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpNY_Options.Location = New System.Drawing.Point(8, 6)
        Me.grpNY_Options.Name = "grpNY_Options"
        Me.grpNY_Options.Size = New System.Drawing.Size(360, 160)
        Me.grpNY_Options.TabIndex = 0
        Me.grpNY_Options.TabStop = False
        Me.grpNY_Options.Text = "Options"
        '
        'chkNY_Amended
        '
        Me.chkNY_Amended.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkNY_Amended.Location = New System.Drawing.Point(8, 20)
        Me.chkNY_Amended.Name = "chkNY_Amended"
        Me.chkNY_Amended.Size = New System.Drawing.Size(336, 20)
        Me.chkNY_Amended.TabIndex = 0
        Me.chkNY_Amended.Text = "Amended"
        '
        'chkNY_WTRefund
        '
        Me.chkNY_WTRefund.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkNY_WTRefund.Location = New System.Drawing.Point(8, 42)
        Me.chkNY_WTRefund.Name = "chkNY_WTRefund"
        Me.chkNY_WTRefund.Size = New System.Drawing.Size(336, 20)
        Me.chkNY_WTRefund.TabIndex = 1
        Me.chkNY_WTRefund.Text = "WT Refund"
        '
        'chkNY_UIRefund
        '
        Me.chkNY_UIRefund.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkNY_UIRefund.Location = New System.Drawing.Point(8, 64)
        Me.chkNY_UIRefund.Name = "chkNY_UIRefund"
        Me.chkNY_UIRefund.Size = New System.Drawing.Size(336, 20)
        Me.chkNY_UIRefund.TabIndex = 2
        Me.chkNY_UIRefund.Text = "UI Refund"
        '
        'txtNY_Underpaid
        '
        Me.txtNY_Underpaid.Location = New System.Drawing.Point(182, 86)
        Me.txtNY_Underpaid.Name = "txtNY_Underpaid"
        Me.txtNY_Underpaid.Size = New System.Drawing.Size(90, 20)
        Me.txtNY_Underpaid.TabIndex = 3
        Me.txtNY_Underpaid.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblNY_Underpaid
        '
        Me.lblNY_Underpaid.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNY_Underpaid.Location = New System.Drawing.Point(8, 89)
        Me.lblNY_Underpaid.Name = "lblNY_Underpaid"
        Me.lblNY_Underpaid.Size = New System.Drawing.Size(170, 16)
        Me.lblNY_Underpaid.TabIndex = 4
        Me.lblNY_Underpaid.Text = "Underpaid:"
        '
        'chkNY_Seasonal
        '
        Me.chkNY_Seasonal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkNY_Seasonal.Location = New System.Drawing.Point(8, 112)
        Me.chkNY_Seasonal.Name = "chkNY_Seasonal"
        Me.chkNY_Seasonal.Size = New System.Drawing.Size(336, 20)
        Me.chkNY_Seasonal.TabIndex = 5
        Me.chkNY_Seasonal.Text = "Seasonal"
        '
        'pnlMN
        '
        Me.pnlMN.Controls.Add(Me.Label50)
        Me.pnlMN.Controls.Add(Me.txtMN_Interest)
        Me.pnlMN.Controls.Add(Me.Label49)
        Me.pnlMN.Controls.Add(Me.txtMN_Penalty)
        Me.pnlMN.Controls.Add(Me.Label48)
        Me.pnlMN.Controls.Add(Me.txtMN_PriorQtrs)
        Me.pnlMN.Location = New System.Drawing.Point(0, 0)
        Me.pnlMN.Name = "pnlMN"
        Me.pnlMN.Size = New System.Drawing.Size(376, 88)
        Me.pnlMN.Visible = False
        '
        'txtMN_PriorQtrs
        '
        Me.txtMN_PriorQtrs.Location = New System.Drawing.Point(182, 6)
        Me.txtMN_PriorQtrs.Name = "txtMN_PriorQtrs"
        Me.txtMN_PriorQtrs.Size = New System.Drawing.Size(90, 20)
        Me.txtMN_PriorQtrs.TabIndex = 0
        Me.txtMN_PriorQtrs.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label48
        '
        Me.Label48.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label48.Location = New System.Drawing.Point(8, 9)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(170, 16)
        Me.Label48.TabIndex = 1
        Me.Label48.Text = "Prior Quarter:"
        '
        'txtMN_Penalty
        '
        Me.txtMN_Penalty.Location = New System.Drawing.Point(182, 32)
        Me.txtMN_Penalty.Name = "txtMN_Penalty"
        Me.txtMN_Penalty.Size = New System.Drawing.Size(90, 20)
        Me.txtMN_Penalty.TabIndex = 2
        Me.txtMN_Penalty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label49
        '
        Me.Label49.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label49.Location = New System.Drawing.Point(8, 35)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(170, 16)
        Me.Label49.TabIndex = 3
        Me.Label49.Text = "Penalty:"
        '
        'txtMN_Interest
        '
        Me.txtMN_Interest.Location = New System.Drawing.Point(182, 58)
        Me.txtMN_Interest.Name = "txtMN_Interest"
        Me.txtMN_Interest.Size = New System.Drawing.Size(90, 20)
        Me.txtMN_Interest.TabIndex = 4
        Me.txtMN_Interest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label50
        '
        Me.Label50.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label50.Location = New System.Drawing.Point(8, 61)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(170, 16)
        Me.Label50.TabIndex = 5
        Me.Label50.Text = "Interest:"
        '
        'pnlNC
        '
        Me.pnlNC.Controls.Add(Me.Label53)
        Me.pnlNC.Controls.Add(Me.txtNC_Interest)
        Me.pnlNC.Controls.Add(Me.Label52)
        Me.pnlNC.Controls.Add(Me.txtNC_PenaltyFile)
        Me.pnlNC.Controls.Add(Me.Label51)
        Me.pnlNC.Controls.Add(Me.txtNC_PenaltyPayment)
        Me.pnlNC.Location = New System.Drawing.Point(0, 0)
        Me.pnlNC.Name = "pnlNC"
        Me.pnlNC.Size = New System.Drawing.Size(376, 88)
        Me.pnlNC.Visible = False
        '
        'txtNC_PenaltyPayment
        '
        Me.txtNC_PenaltyPayment.Location = New System.Drawing.Point(182, 6)
        Me.txtNC_PenaltyPayment.Name = "txtNC_PenaltyPayment"
        Me.txtNC_PenaltyPayment.Size = New System.Drawing.Size(90, 20)
        Me.txtNC_PenaltyPayment.TabIndex = 0
        Me.txtNC_PenaltyPayment.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label51
        '
        Me.Label51.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label51.Location = New System.Drawing.Point(8, 9)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(170, 16)
        Me.Label51.TabIndex = 1
        Me.Label51.Text = "Penalty Late Payment:"
        '
        'txtNC_PenaltyFile
        '
        Me.txtNC_PenaltyFile.Location = New System.Drawing.Point(182, 32)
        Me.txtNC_PenaltyFile.Name = "txtNC_PenaltyFile"
        Me.txtNC_PenaltyFile.Size = New System.Drawing.Size(90, 20)
        Me.txtNC_PenaltyFile.TabIndex = 2
        Me.txtNC_PenaltyFile.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label52
        '
        Me.Label52.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label52.Location = New System.Drawing.Point(8, 35)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(170, 16)
        Me.Label52.TabIndex = 3
        Me.Label52.Text = "Penalty Late Filing:"
        '
        'txtNC_Interest
        '
        Me.txtNC_Interest.Location = New System.Drawing.Point(182, 58)
        Me.txtNC_Interest.Name = "txtNC_Interest"
        Me.txtNC_Interest.Size = New System.Drawing.Size(90, 20)
        Me.txtNC_Interest.TabIndex = 4
        Me.txtNC_Interest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label53
        '
        Me.Label53.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label53.Location = New System.Drawing.Point(8, 61)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(170, 16)
        Me.Label53.TabIndex = 5
        Me.Label53.Text = "Interest:"
        '
        'chkNY_TestPrint
        '
        Me.chkNY_TestPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkNY_TestPrint.Location = New System.Drawing.Point(8, 134)
        Me.chkNY_TestPrint.Name = "chkNY_TestPrint"
        Me.chkNY_TestPrint.Size = New System.Drawing.Size(336, 20)
        Me.chkNY_TestPrint.TabIndex = 6
        Me.chkNY_TestPrint.Text = "Print Test Pages"
        '
        'pnlIA
        '
        Me.pnlIA.Controls.Add(Me.grpIA_Adjustments)
        Me.pnlIA.Controls.Add(Me.grpIA_PaymentMethod)
        Me.pnlIA.Controls.Add(Me.rdoIA_Paper)
        Me.pnlIA.Controls.Add(Me.rdoIA_CD)
        Me.pnlIA.Controls.Add(Me.lblIA_MediaType)
        Me.pnlIA.Controls.Add(Me.grpIA_Reasons)
        Me.pnlIA.Controls.Add(Me.grpIA_Other)
        Me.pnlIA.Location = New System.Drawing.Point(0, 0)
        Me.pnlIA.Name = "pnlIA"
        Me.pnlIA.Size = New System.Drawing.Size(376, 670)
        Me.pnlIA.Visible = False
        '
        'grpIA_Other
        '
        Me.grpIA_Other.Controls.Add(Me.lblIA_County)
        Me.grpIA_Other.Controls.Add(Me.txtIA_County)
        Me.grpIA_Other.Controls.Add(Me.lblIA_Exceeding)
        Me.grpIA_Other.Controls.Add(Me.txtIA_Exceeding)
        Me.grpIA_Other.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpIA_Other.Location = New System.Drawing.Point(8, 6)
        Me.grpIA_Other.Name = "grpIA_Other"
        Me.grpIA_Other.Size = New System.Drawing.Size(360, 76)
        Me.grpIA_Other.TabIndex = 0
        Me.grpIA_Other.TabStop = False
        Me.grpIA_Other.Text = "Other"
        '
        'txtIA_Exceeding
        '
        Me.txtIA_Exceeding.Location = New System.Drawing.Point(182, 20)
        Me.txtIA_Exceeding.Name = "txtIA_Exceeding"
        Me.txtIA_Exceeding.Size = New System.Drawing.Size(90, 20)
        Me.txtIA_Exceeding.TabIndex = 0
        Me.txtIA_Exceeding.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblIA_Exceeding
        '
        Me.lblIA_Exceeding.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblIA_Exceeding.Location = New System.Drawing.Point(8, 23)
        Me.lblIA_Exceeding.Name = "lblIA_Exceeding"
        Me.lblIA_Exceeding.Size = New System.Drawing.Size(170, 16)
        Me.lblIA_Exceeding.TabIndex = 1
        Me.lblIA_Exceeding.Text = "Exceeding:"
        '
        'txtIA_County
        '
        Me.txtIA_County.Location = New System.Drawing.Point(182, 46)
        Me.txtIA_County.Name = "txtIA_County"
        Me.txtIA_County.Size = New System.Drawing.Size(160, 20)
        Me.txtIA_County.TabIndex = 2
        '
        'lblIA_County
        '
        Me.lblIA_County.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblIA_County.Location = New System.Drawing.Point(8, 49)
        Me.lblIA_County.Name = "lblIA_County"
        Me.lblIA_County.Size = New System.Drawing.Size(170, 16)
        Me.lblIA_County.TabIndex = 3
        Me.lblIA_County.Text = "County:"
        '
        'grpIA_Reasons
        '
        Me.grpIA_Reasons.Controls.Add(Me.chkIA_Reason6)
        Me.grpIA_Reasons.Controls.Add(Me.chkIA_Reason5)
        Me.grpIA_Reasons.Controls.Add(Me.chkIA_Reason4)
        Me.grpIA_Reasons.Controls.Add(Me.chkIA_Reason3)
        Me.grpIA_Reasons.Controls.Add(Me.chkIA_Reason2)
        Me.grpIA_Reasons.Controls.Add(Me.chkIA_Reason1)
        Me.grpIA_Reasons.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpIA_Reasons.Location = New System.Drawing.Point(8, 88)
        Me.grpIA_Reasons.Name = "grpIA_Reasons"
        Me.grpIA_Reasons.Size = New System.Drawing.Size(360, 156)
        Me.grpIA_Reasons.TabIndex = 1
        Me.grpIA_Reasons.TabStop = False
        Me.grpIA_Reasons.Text = "Reasons"
        '
        'chkIA_Reason6
        '
        Me.chkIA_Reason6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIA_Reason6.Location = New System.Drawing.Point(8, 130)
        Me.chkIA_Reason6.Name = "chkIA_Reason6"
        Me.chkIA_Reason6.Size = New System.Drawing.Size(336, 20)
        Me.chkIA_Reason6.TabIndex = 0
        Me.chkIA_Reason6.Text = "Reason 6"
        '
        'chkIA_Reason5
        '
        Me.chkIA_Reason5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIA_Reason5.Location = New System.Drawing.Point(8, 108)
        Me.chkIA_Reason5.Name = "chkIA_Reason5"
        Me.chkIA_Reason5.Size = New System.Drawing.Size(336, 20)
        Me.chkIA_Reason5.TabIndex = 1
        Me.chkIA_Reason5.Text = "Reason 5"
        '
        'chkIA_Reason4
        '
        Me.chkIA_Reason4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIA_Reason4.Location = New System.Drawing.Point(8, 86)
        Me.chkIA_Reason4.Name = "chkIA_Reason4"
        Me.chkIA_Reason4.Size = New System.Drawing.Size(336, 20)
        Me.chkIA_Reason4.TabIndex = 2
        Me.chkIA_Reason4.Text = "Reason 4"
        '
        'chkIA_Reason3
        '
        Me.chkIA_Reason3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIA_Reason3.Location = New System.Drawing.Point(8, 64)
        Me.chkIA_Reason3.Name = "chkIA_Reason3"
        Me.chkIA_Reason3.Size = New System.Drawing.Size(336, 20)
        Me.chkIA_Reason3.TabIndex = 3
        Me.chkIA_Reason3.Text = "Reason 3"
        '
        'chkIA_Reason2
        '
        Me.chkIA_Reason2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIA_Reason2.Location = New System.Drawing.Point(8, 42)
        Me.chkIA_Reason2.Name = "chkIA_Reason2"
        Me.chkIA_Reason2.Size = New System.Drawing.Size(336, 20)
        Me.chkIA_Reason2.TabIndex = 4
        Me.chkIA_Reason2.Text = "Reason 2"
        '
        'chkIA_Reason1
        '
        Me.chkIA_Reason1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIA_Reason1.Location = New System.Drawing.Point(8, 20)
        Me.chkIA_Reason1.Name = "chkIA_Reason1"
        Me.chkIA_Reason1.Size = New System.Drawing.Size(336, 20)
        Me.chkIA_Reason1.TabIndex = 5
        Me.chkIA_Reason1.Text = "Reason 1"
        '
        'lblIA_MediaType
        '
        Me.lblIA_MediaType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblIA_MediaType.Location = New System.Drawing.Point(8, 250)
        Me.lblIA_MediaType.Name = "lblIA_MediaType"
        Me.lblIA_MediaType.Size = New System.Drawing.Size(360, 16)
        Me.lblIA_MediaType.TabIndex = 2
        Me.lblIA_MediaType.Text = "Media Type:"
        '
        'rdoIA_CD
        '
        Me.rdoIA_CD.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoIA_CD.Location = New System.Drawing.Point(16, 270)
        Me.rdoIA_CD.Name = "rdoIA_CD"
        Me.rdoIA_CD.Size = New System.Drawing.Size(352, 20)
        Me.rdoIA_CD.TabIndex = 3
        Me.rdoIA_CD.Text = "CD"
        '
        'grpIA_PaymentMethod
        '
        Me.grpIA_PaymentMethod.Controls.Add(Me.dtpIA_DateSubmitted)
        Me.grpIA_PaymentMethod.Controls.Add(Me.txtIA_Email)
        Me.grpIA_PaymentMethod.Controls.Add(Me.lblIA_DateSubmitted)
        Me.grpIA_PaymentMethod.Controls.Add(Me.lblIA_PreparerEmail)
        Me.grpIA_PaymentMethod.Controls.Add(Me.rdoIA_CreditCard)
        Me.grpIA_PaymentMethod.Controls.Add(Me.rdoIA_PaperCheck)
        Me.grpIA_PaymentMethod.Controls.Add(Me.rdoIA_eCheck)
        Me.grpIA_PaymentMethod.Controls.Add(Me.rdoIA_None)
        Me.grpIA_PaymentMethod.Controls.Add(Me.rdoIA_CreditMemo)
        Me.grpIA_PaymentMethod.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpIA_PaymentMethod.Location = New System.Drawing.Point(8, 314)
        Me.grpIA_PaymentMethod.Name = "grpIA_PaymentMethod"
        Me.grpIA_PaymentMethod.Size = New System.Drawing.Size(360, 186)
        Me.grpIA_PaymentMethod.TabIndex = 4
        Me.grpIA_PaymentMethod.TabStop = False
        Me.grpIA_PaymentMethod.Text = "Payment Method"
        '
        'rdoIA_CreditMemo
        '
        Me.rdoIA_CreditMemo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoIA_CreditMemo.Location = New System.Drawing.Point(8, 20)
        Me.rdoIA_CreditMemo.Name = "rdoIA_CreditMemo"
        Me.rdoIA_CreditMemo.Size = New System.Drawing.Size(336, 20)
        Me.rdoIA_CreditMemo.TabIndex = 0
        Me.rdoIA_CreditMemo.Text = "Credit Memo"
        '
        'rdoIA_None
        '
        Me.rdoIA_None.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoIA_None.Location = New System.Drawing.Point(8, 42)
        Me.rdoIA_None.Name = "rdoIA_None"
        Me.rdoIA_None.Size = New System.Drawing.Size(336, 20)
        Me.rdoIA_None.TabIndex = 1
        Me.rdoIA_None.Text = "None"
        '
        'rdoIA_eCheck
        '
        Me.rdoIA_eCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoIA_eCheck.Location = New System.Drawing.Point(8, 64)
        Me.rdoIA_eCheck.Name = "rdoIA_eCheck"
        Me.rdoIA_eCheck.Size = New System.Drawing.Size(336, 20)
        Me.rdoIA_eCheck.TabIndex = 2
        Me.rdoIA_eCheck.Text = "e Check"
        '
        'rdoIA_PaperCheck
        '
        Me.rdoIA_PaperCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoIA_PaperCheck.Location = New System.Drawing.Point(8, 86)
        Me.rdoIA_PaperCheck.Name = "rdoIA_PaperCheck"
        Me.rdoIA_PaperCheck.Size = New System.Drawing.Size(336, 20)
        Me.rdoIA_PaperCheck.TabIndex = 3
        Me.rdoIA_PaperCheck.Text = "Paper Check"
        '
        'rdoIA_CreditCard
        '
        Me.rdoIA_CreditCard.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoIA_CreditCard.Location = New System.Drawing.Point(8, 108)
        Me.rdoIA_CreditCard.Name = "rdoIA_CreditCard"
        Me.rdoIA_CreditCard.Size = New System.Drawing.Size(336, 20)
        Me.rdoIA_CreditCard.TabIndex = 4
        Me.rdoIA_CreditCard.Text = "Credit Card"
        '
        'pnlGA
        '
        Me.pnlGA.Controls.Add(Me.lblGA_Interest)
        Me.pnlGA.Controls.Add(Me.txtGA_Interest)
        Me.pnlGA.Controls.Add(Me.lblGA_Penalty)
        Me.pnlGA.Controls.Add(Me.txtGA_Penalty)
        Me.pnlGA.Controls.Add(Me.lblGA_Balance)
        Me.pnlGA.Controls.Add(Me.txtGA_Balance)
        Me.pnlGA.Location = New System.Drawing.Point(0, 0)
        Me.pnlGA.Name = "pnlGA"
        Me.pnlGA.Size = New System.Drawing.Size(376, 88)
        Me.pnlGA.Visible = False
        '
        'txtGA_Balance
        '
        Me.txtGA_Balance.Location = New System.Drawing.Point(182, 6)
        Me.txtGA_Balance.Name = "txtGA_Balance"
        Me.txtGA_Balance.Size = New System.Drawing.Size(90, 20)
        Me.txtGA_Balance.TabIndex = 0
        Me.txtGA_Balance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblGA_Balance
        '
        Me.lblGA_Balance.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGA_Balance.Location = New System.Drawing.Point(8, 9)
        Me.lblGA_Balance.Name = "lblGA_Balance"
        Me.lblGA_Balance.Size = New System.Drawing.Size(170, 16)
        Me.lblGA_Balance.TabIndex = 1
        Me.lblGA_Balance.Text = "Balance:"
        '
        'txtGA_Penalty
        '
        Me.txtGA_Penalty.Location = New System.Drawing.Point(182, 32)
        Me.txtGA_Penalty.Name = "txtGA_Penalty"
        Me.txtGA_Penalty.Size = New System.Drawing.Size(90, 20)
        Me.txtGA_Penalty.TabIndex = 2
        Me.txtGA_Penalty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblGA_Penalty
        '
        Me.lblGA_Penalty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGA_Penalty.Location = New System.Drawing.Point(8, 35)
        Me.lblGA_Penalty.Name = "lblGA_Penalty"
        Me.lblGA_Penalty.Size = New System.Drawing.Size(170, 16)
        Me.lblGA_Penalty.TabIndex = 3
        Me.lblGA_Penalty.Text = "Penalty:"
        '
        'txtGA_Interest
        '
        Me.txtGA_Interest.Location = New System.Drawing.Point(182, 58)
        Me.txtGA_Interest.Name = "txtGA_Interest"
        Me.txtGA_Interest.Size = New System.Drawing.Size(90, 20)
        Me.txtGA_Interest.TabIndex = 4
        Me.txtGA_Interest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblGA_Interest
        '
        Me.lblGA_Interest.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGA_Interest.Location = New System.Drawing.Point(8, 61)
        Me.lblGA_Interest.Name = "lblGA_Interest"
        Me.lblGA_Interest.Size = New System.Drawing.Size(170, 16)
        Me.lblGA_Interest.TabIndex = 5
        Me.lblGA_Interest.Text = "Interest:"
        '
        'HiPanel
        '
        Me.HiPanel.Controls.Add(Me.lblHI_Overpayment)
        Me.HiPanel.Controls.Add(Me.txtHI_Overpayment)
        Me.HiPanel.Controls.Add(Me.lblHI_Interest)
        Me.HiPanel.Controls.Add(Me.txtHI_Interest)
        Me.HiPanel.Controls.Add(Me.lblHI_Penalty)
        Me.HiPanel.Controls.Add(Me.txtHI_Penalty)
        Me.HiPanel.Controls.Add(Me.lblHI_Remittance)
        Me.HiPanel.Controls.Add(Me.txtHI_Remittance)
        Me.HiPanel.Location = New System.Drawing.Point(0, 0)
        Me.HiPanel.Name = "HiPanel"
        Me.HiPanel.Size = New System.Drawing.Size(376, 114)
        Me.HiPanel.Visible = False
        '
        'txtHI_Remittance
        '
        Me.txtHI_Remittance.Location = New System.Drawing.Point(182, 6)
        Me.txtHI_Remittance.Name = "txtHI_Remittance"
        Me.txtHI_Remittance.Size = New System.Drawing.Size(90, 20)
        Me.txtHI_Remittance.TabIndex = 0
        Me.txtHI_Remittance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblHI_Remittance
        '
        Me.lblHI_Remittance.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblHI_Remittance.Location = New System.Drawing.Point(8, 9)
        Me.lblHI_Remittance.Name = "lblHI_Remittance"
        Me.lblHI_Remittance.Size = New System.Drawing.Size(170, 16)
        Me.lblHI_Remittance.TabIndex = 1
        Me.lblHI_Remittance.Text = "Remittance:"
        '
        'txtHI_Penalty
        '
        Me.txtHI_Penalty.Location = New System.Drawing.Point(182, 32)
        Me.txtHI_Penalty.Name = "txtHI_Penalty"
        Me.txtHI_Penalty.Size = New System.Drawing.Size(90, 20)
        Me.txtHI_Penalty.TabIndex = 2
        Me.txtHI_Penalty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblHI_Penalty
        '
        Me.lblHI_Penalty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblHI_Penalty.Location = New System.Drawing.Point(8, 35)
        Me.lblHI_Penalty.Name = "lblHI_Penalty"
        Me.lblHI_Penalty.Size = New System.Drawing.Size(170, 16)
        Me.lblHI_Penalty.TabIndex = 3
        Me.lblHI_Penalty.Text = "Penalty:"
        '
        'txtHI_Interest
        '
        Me.txtHI_Interest.Location = New System.Drawing.Point(182, 58)
        Me.txtHI_Interest.Name = "txtHI_Interest"
        Me.txtHI_Interest.Size = New System.Drawing.Size(90, 20)
        Me.txtHI_Interest.TabIndex = 4
        Me.txtHI_Interest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblHI_Interest
        '
        Me.lblHI_Interest.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblHI_Interest.Location = New System.Drawing.Point(8, 61)
        Me.lblHI_Interest.Name = "lblHI_Interest"
        Me.lblHI_Interest.Size = New System.Drawing.Size(170, 16)
        Me.lblHI_Interest.TabIndex = 5
        Me.lblHI_Interest.Text = "Interest:"
        '
        'txtHI_Overpayment
        '
        Me.txtHI_Overpayment.Location = New System.Drawing.Point(182, 84)
        Me.txtHI_Overpayment.Name = "txtHI_Overpayment"
        Me.txtHI_Overpayment.Size = New System.Drawing.Size(90, 20)
        Me.txtHI_Overpayment.TabIndex = 6
        Me.txtHI_Overpayment.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblHI_Overpayment
        '
        Me.lblHI_Overpayment.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblHI_Overpayment.Location = New System.Drawing.Point(8, 87)
        Me.lblHI_Overpayment.Name = "lblHI_Overpayment"
        Me.lblHI_Overpayment.Size = New System.Drawing.Size(170, 16)
        Me.lblHI_Overpayment.TabIndex = 7
        Me.lblHI_Overpayment.Text = "Overpayment:"
        '
        'lblIA_PreparerEmail
        '
        Me.lblIA_PreparerEmail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblIA_PreparerEmail.Location = New System.Drawing.Point(8, 133)
        Me.lblIA_PreparerEmail.Name = "lblIA_PreparerEmail"
        Me.lblIA_PreparerEmail.Size = New System.Drawing.Size(170, 16)
        Me.lblIA_PreparerEmail.TabIndex = 5
        Me.lblIA_PreparerEmail.Text = "Preparer Email:"
        '
        'lblIA_DateSubmitted
        '
        Me.lblIA_DateSubmitted.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblIA_DateSubmitted.Location = New System.Drawing.Point(8, 159)
        Me.lblIA_DateSubmitted.Name = "lblIA_DateSubmitted"
        Me.lblIA_DateSubmitted.Size = New System.Drawing.Size(170, 16)
        Me.lblIA_DateSubmitted.TabIndex = 6
        Me.lblIA_DateSubmitted.Text = "Date Submitted:"
        '
        'txtIA_Email
        '
        Me.txtIA_Email.Location = New System.Drawing.Point(182, 130)
        Me.txtIA_Email.Name = "txtIA_Email"
        Me.txtIA_Email.Size = New System.Drawing.Size(160, 20)
        Me.txtIA_Email.TabIndex = 7
        '
        'dtpIA_DateSubmitted
        '
        Me.dtpIA_DateSubmitted.Location = New System.Drawing.Point(182, 156)
        Me.dtpIA_DateSubmitted.Name = "dtpIA_DateSubmitted"
        Me.dtpIA_DateSubmitted.Size = New System.Drawing.Size(110, 20)
        Me.dtpIA_DateSubmitted.TabIndex = 8
        '
        'grpIA_Adjustments
        '
        Me.grpIA_Adjustments.Controls.Add(Me.lblIA_AmountDue)
        Me.grpIA_Adjustments.Controls.Add(Me.txtIA_Penalty)
        Me.grpIA_Adjustments.Controls.Add(Me.txtIA_AmountDue)
        Me.grpIA_Adjustments.Controls.Add(Me.lblIA_Penalty)
        Me.grpIA_Adjustments.Controls.Add(Me.lblIA_CreditDue)
        Me.grpIA_Adjustments.Controls.Add(Me.txtIA_Interest)
        Me.grpIA_Adjustments.Controls.Add(Me.txtIA_CreditDue)
        Me.grpIA_Adjustments.Controls.Add(Me.lblIA_Interest)
        Me.grpIA_Adjustments.Controls.Add(Me.lblIA_AmountPaid)
        Me.grpIA_Adjustments.Controls.Add(Me.txtIA_AmountPaid)
        Me.grpIA_Adjustments.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpIA_Adjustments.Location = New System.Drawing.Point(8, 506)
        Me.grpIA_Adjustments.Name = "grpIA_Adjustments"
        Me.grpIA_Adjustments.Size = New System.Drawing.Size(360, 154)
        Me.grpIA_Adjustments.TabIndex = 5
        Me.grpIA_Adjustments.TabStop = False
        Me.grpIA_Adjustments.Text = "Adjustments"
        '
        'txtIA_AmountPaid
        '
        Me.txtIA_AmountPaid.Location = New System.Drawing.Point(182, 20)
        Me.txtIA_AmountPaid.Name = "txtIA_AmountPaid"
        Me.txtIA_AmountPaid.Size = New System.Drawing.Size(90, 20)
        Me.txtIA_AmountPaid.TabIndex = 0
        Me.txtIA_AmountPaid.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblIA_AmountPaid
        '
        Me.lblIA_AmountPaid.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblIA_AmountPaid.Location = New System.Drawing.Point(8, 23)
        Me.lblIA_AmountPaid.Name = "lblIA_AmountPaid"
        Me.lblIA_AmountPaid.Size = New System.Drawing.Size(170, 16)
        Me.lblIA_AmountPaid.TabIndex = 1
        Me.lblIA_AmountPaid.Text = "Amount Paid:"
        '
        'lblIA_Interest
        '
        Me.lblIA_Interest.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblIA_Interest.Location = New System.Drawing.Point(8, 75)
        Me.lblIA_Interest.Name = "lblIA_Interest"
        Me.lblIA_Interest.Size = New System.Drawing.Size(170, 16)
        Me.lblIA_Interest.TabIndex = 2
        Me.lblIA_Interest.Text = "Interest:"
        '
        'txtIA_CreditDue
        '
        Me.txtIA_CreditDue.Location = New System.Drawing.Point(182, 46)
        Me.txtIA_CreditDue.Name = "txtIA_CreditDue"
        Me.txtIA_CreditDue.Size = New System.Drawing.Size(90, 20)
        Me.txtIA_CreditDue.TabIndex = 3
        Me.txtIA_CreditDue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtIA_Interest
        '
        Me.txtIA_Interest.Location = New System.Drawing.Point(182, 72)
        Me.txtIA_Interest.Name = "txtIA_Interest"
        Me.txtIA_Interest.Size = New System.Drawing.Size(90, 20)
        Me.txtIA_Interest.TabIndex = 4
        Me.txtIA_Interest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblIA_CreditDue
        '
        Me.lblIA_CreditDue.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblIA_CreditDue.Location = New System.Drawing.Point(8, 49)
        Me.lblIA_CreditDue.Name = "lblIA_CreditDue"
        Me.lblIA_CreditDue.Size = New System.Drawing.Size(170, 16)
        Me.lblIA_CreditDue.TabIndex = 5
        Me.lblIA_CreditDue.Text = "Credit Due:"
        '
        'lblIA_Penalty
        '
        Me.lblIA_Penalty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblIA_Penalty.Location = New System.Drawing.Point(8, 127)
        Me.lblIA_Penalty.Name = "lblIA_Penalty"
        Me.lblIA_Penalty.Size = New System.Drawing.Size(170, 16)
        Me.lblIA_Penalty.TabIndex = 6
        Me.lblIA_Penalty.Text = "Penalty:"
        '
        'txtIA_AmountDue
        '
        Me.txtIA_AmountDue.Location = New System.Drawing.Point(182, 98)
        Me.txtIA_AmountDue.Name = "txtIA_AmountDue"
        Me.txtIA_AmountDue.Size = New System.Drawing.Size(90, 20)
        Me.txtIA_AmountDue.TabIndex = 7
        Me.txtIA_AmountDue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtIA_Penalty
        '
        Me.txtIA_Penalty.Location = New System.Drawing.Point(182, 124)
        Me.txtIA_Penalty.Name = "txtIA_Penalty"
        Me.txtIA_Penalty.Size = New System.Drawing.Size(90, 20)
        Me.txtIA_Penalty.TabIndex = 8
        Me.txtIA_Penalty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblIA_AmountDue
        '
        Me.lblIA_AmountDue.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblIA_AmountDue.Location = New System.Drawing.Point(8, 101)
        Me.lblIA_AmountDue.Name = "lblIA_AmountDue"
        Me.lblIA_AmountDue.Size = New System.Drawing.Size(170, 16)
        Me.lblIA_AmountDue.TabIndex = 9
        Me.lblIA_AmountDue.Text = "Amount Due:"
        '
        'NhPanel
        '
        Me.NhPanel.Controls.Add(Me.lblNH_LatePayment)
        Me.NhPanel.Controls.Add(Me.txtNH_LatePayment)
        Me.NhPanel.Controls.Add(Me.lblNH_LateReport)
        Me.NhPanel.Controls.Add(Me.txtNH_LateReport)
        Me.NhPanel.Controls.Add(Me.Label66)
        Me.NhPanel.Controls.Add(Me.txtNH_Line16)
        Me.NhPanel.Controls.Add(Me.rdoNH_Credit)
        Me.NhPanel.Controls.Add(Me.rdoNH_BalanceDue)
        Me.NhPanel.Controls.Add(Me.Label67)
        Me.NhPanel.Location = New System.Drawing.Point(0, 0)
        Me.NhPanel.Name = "NhPanel"
        Me.NhPanel.Size = New System.Drawing.Size(376, 152)
        Me.NhPanel.Visible = False
        '
        'txtNH_LateReport
        '
        Me.txtNH_LateReport.Location = New System.Drawing.Point(182, 96)
        Me.txtNH_LateReport.Name = "txtNH_LateReport"
        Me.txtNH_LateReport.Size = New System.Drawing.Size(90, 20)
        Me.txtNH_LateReport.TabIndex = 5
        Me.txtNH_LateReport.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblNH_LateReport
        '
        Me.lblNH_LateReport.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNH_LateReport.Location = New System.Drawing.Point(8, 99)
        Me.lblNH_LateReport.Name = "lblNH_LateReport"
        Me.lblNH_LateReport.Size = New System.Drawing.Size(170, 16)
        Me.lblNH_LateReport.TabIndex = 6
        Me.lblNH_LateReport.Text = "Late Report:"
        '
        'txtNH_LatePayment
        '
        Me.txtNH_LatePayment.Location = New System.Drawing.Point(182, 122)
        Me.txtNH_LatePayment.Name = "txtNH_LatePayment"
        Me.txtNH_LatePayment.Size = New System.Drawing.Size(90, 20)
        Me.txtNH_LatePayment.TabIndex = 7
        Me.txtNH_LatePayment.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblNH_LatePayment
        '
        Me.lblNH_LatePayment.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNH_LatePayment.Location = New System.Drawing.Point(8, 125)
        Me.lblNH_LatePayment.Name = "lblNH_LatePayment"
        Me.lblNH_LatePayment.Size = New System.Drawing.Size(170, 16)
        Me.lblNH_LatePayment.TabIndex = 8
        Me.lblNH_LatePayment.Text = "Late Payment:"
        '
        'rdoIA_Paper
        '
        Me.rdoIA_Paper.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoIA_Paper.Location = New System.Drawing.Point(16, 292)
        Me.rdoIA_Paper.Name = "rdoIA_Paper"
        Me.rdoIA_Paper.Size = New System.Drawing.Size(352, 20)
        Me.rdoIA_Paper.TabIndex = 6
        Me.rdoIA_Paper.Text = "Paper"
        '
        'grpMO_Options
        '
        Me.grpMO_Options.Controls.Add(Me.chkMO_CeasedEmployment)
        Me.grpMO_Options.Controls.Add(Me.chkMO_AddressChanged)
        Me.grpMO_Options.Controls.Add(Me.chkMO_Sold)
        Me.grpMO_Options.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpMO_Options.Location = New System.Drawing.Point(8, 166)
        Me.grpMO_Options.Name = "grpMO_Options"
        Me.grpMO_Options.Size = New System.Drawing.Size(360, 90)
        Me.grpMO_Options.TabIndex = 1
        Me.grpMO_Options.TabStop = False
        Me.grpMO_Options.Text = "Options"
        '
        'Ct941Panel
        '
        Me.Ct941Panel.Controls.Add(Me.grpCT941_Adjustments)
        Me.Ct941Panel.Controls.Add(Me.grpCT941_Schedule)
        Me.Ct941Panel.Location = New System.Drawing.Point(0, 0)
        Me.Ct941Panel.Name = "Ct941Panel"
        Me.Ct941Panel.Size = New System.Drawing.Size(376, 240)
        Me.Ct941Panel.Visible = False
        '
        'grpCT941_Schedule
        '
        Me.grpCT941_Schedule.Controls.Add(Me.rdoCT941_Quarterly)
        Me.grpCT941_Schedule.Controls.Add(Me.rdoCT941_Monthly)
        Me.grpCT941_Schedule.Controls.Add(Me.rdoCT941_Weekly)
        Me.grpCT941_Schedule.Controls.Add(Me.lblCT941_Penalty)
        Me.grpCT941_Schedule.Controls.Add(Me.txtCT941_Penalty)
        Me.grpCT941_Schedule.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpCT941_Schedule.Location = New System.Drawing.Point(8, 6)
        Me.grpCT941_Schedule.Name = "grpCT941_Schedule"
        Me.grpCT941_Schedule.Size = New System.Drawing.Size(360, 116)
        Me.grpCT941_Schedule.TabIndex = 0
        Me.grpCT941_Schedule.TabStop = False
        Me.grpCT941_Schedule.Text = "Remittance Schedule"
        '
        'txtCT941_Penalty
        '
        Me.txtCT941_Penalty.Location = New System.Drawing.Point(182, 20)
        Me.txtCT941_Penalty.Name = "txtCT941_Penalty"
        Me.txtCT941_Penalty.Size = New System.Drawing.Size(90, 20)
        Me.txtCT941_Penalty.TabIndex = 0
        Me.txtCT941_Penalty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCT941_Penalty
        '
        Me.lblCT941_Penalty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCT941_Penalty.Location = New System.Drawing.Point(8, 23)
        Me.lblCT941_Penalty.Name = "lblCT941_Penalty"
        Me.lblCT941_Penalty.Size = New System.Drawing.Size(170, 16)
        Me.lblCT941_Penalty.TabIndex = 1
        Me.lblCT941_Penalty.Text = "Penalty:"
        '
        'grpCT941_Adjustments
        '
        Me.grpCT941_Adjustments.Controls.Add(Me.txtCT941_Refund)
        Me.grpCT941_Adjustments.Controls.Add(Me.lblCT941_Refund)
        Me.grpCT941_Adjustments.Controls.Add(Me.txtCT941_Interest)
        Me.grpCT941_Adjustments.Controls.Add(Me.lblCT941_Interest)
        Me.grpCT941_Adjustments.Controls.Add(Me.txtCT941_Credit)
        Me.grpCT941_Adjustments.Controls.Add(Me.lblCT941_Credit)
        Me.grpCT941_Adjustments.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpCT941_Adjustments.Location = New System.Drawing.Point(8, 128)
        Me.grpCT941_Adjustments.Name = "grpCT941_Adjustments"
        Me.grpCT941_Adjustments.Size = New System.Drawing.Size(360, 102)
        Me.grpCT941_Adjustments.TabIndex = 1
        Me.grpCT941_Adjustments.TabStop = False
        Me.grpCT941_Adjustments.Text = "Adjustments"
        '
        'rdoCT941_Weekly
        '
        Me.rdoCT941_Weekly.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoCT941_Weekly.Location = New System.Drawing.Point(8, 46)
        Me.rdoCT941_Weekly.Name = "rdoCT941_Weekly"
        Me.rdoCT941_Weekly.Size = New System.Drawing.Size(336, 20)
        Me.rdoCT941_Weekly.TabIndex = 2
        Me.rdoCT941_Weekly.Text = "Weekly"
        '
        'rdoCT941_Monthly
        '
        Me.rdoCT941_Monthly.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoCT941_Monthly.Location = New System.Drawing.Point(8, 68)
        Me.rdoCT941_Monthly.Name = "rdoCT941_Monthly"
        Me.rdoCT941_Monthly.Size = New System.Drawing.Size(336, 20)
        Me.rdoCT941_Monthly.TabIndex = 3
        Me.rdoCT941_Monthly.Text = "Monthly"
        '
        'rdoCT941_Quarterly
        '
        Me.rdoCT941_Quarterly.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoCT941_Quarterly.Location = New System.Drawing.Point(8, 90)
        Me.rdoCT941_Quarterly.Name = "rdoCT941_Quarterly"
        Me.rdoCT941_Quarterly.Size = New System.Drawing.Size(336, 20)
        Me.rdoCT941_Quarterly.TabIndex = 4
        Me.rdoCT941_Quarterly.Text = "Quarterly"
        '
        'lblCT941_Credit
        '
        Me.lblCT941_Credit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCT941_Credit.Location = New System.Drawing.Point(8, 23)
        Me.lblCT941_Credit.Name = "lblCT941_Credit"
        Me.lblCT941_Credit.Size = New System.Drawing.Size(170, 16)
        Me.lblCT941_Credit.TabIndex = 0
        Me.lblCT941_Credit.Text = "Credit:"
        '
        'txtCT941_Credit
        '
        Me.txtCT941_Credit.Location = New System.Drawing.Point(182, 20)
        Me.txtCT941_Credit.Name = "txtCT941_Credit"
        Me.txtCT941_Credit.Size = New System.Drawing.Size(90, 20)
        Me.txtCT941_Credit.TabIndex = 1
        Me.txtCT941_Credit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCT941_Interest
        '
        Me.lblCT941_Interest.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCT941_Interest.Location = New System.Drawing.Point(8, 49)
        Me.lblCT941_Interest.Name = "lblCT941_Interest"
        Me.lblCT941_Interest.Size = New System.Drawing.Size(170, 16)
        Me.lblCT941_Interest.TabIndex = 2
        Me.lblCT941_Interest.Text = "Interest:"
        '
        'txtCT941_Interest
        '
        Me.txtCT941_Interest.Location = New System.Drawing.Point(182, 46)
        Me.txtCT941_Interest.Name = "txtCT941_Interest"
        Me.txtCT941_Interest.Size = New System.Drawing.Size(90, 20)
        Me.txtCT941_Interest.TabIndex = 3
        Me.txtCT941_Interest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCT941_Refund
        '
        Me.lblCT941_Refund.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCT941_Refund.Location = New System.Drawing.Point(8, 75)
        Me.lblCT941_Refund.Name = "lblCT941_Refund"
        Me.lblCT941_Refund.Size = New System.Drawing.Size(170, 16)
        Me.lblCT941_Refund.TabIndex = 4
        Me.lblCT941_Refund.Text = "Refund:"
        '
        'txtCT941_Refund
        '
        Me.txtCT941_Refund.Location = New System.Drawing.Point(182, 72)
        Me.txtCT941_Refund.Name = "txtCT941_Refund"
        Me.txtCT941_Refund.Size = New System.Drawing.Size(90, 20)
        Me.txtCT941_Refund.TabIndex = 5
        Me.txtCT941_Refund.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'OrPanel
        '
        Me.OrPanel.Controls.Add(Me.OrOqGroup)
        Me.OrPanel.Controls.Add(Me.grpOR_Form132)
        Me.OrPanel.Controls.Add(Me.chkOR_Monthly)
        Me.OrPanel.Controls.Add(Me.chkOR_Offset)
        Me.OrPanel.Controls.Add(Me.OrTriMetCheckBox)
        Me.OrPanel.Controls.Add(Me.chkOR_Lane)
        Me.OrPanel.Controls.Add(Me.chkOR_MagMedia)
        Me.OrPanel.Controls.Add(Me.lblOR_Penalty)
        Me.OrPanel.Controls.Add(Me.txtOR_Penalty)
        Me.OrPanel.Location = New System.Drawing.Point(0, 0)
        Me.OrPanel.Name = "OrPanel"
        Me.OrPanel.Size = New System.Drawing.Size(376, 146)
        Me.OrPanel.Visible = False
        '
        'txtOR_Penalty
        '
        Me.txtOR_Penalty.Location = New System.Drawing.Point(182, 6)
        Me.txtOR_Penalty.Name = "txtOR_Penalty"
        Me.txtOR_Penalty.Size = New System.Drawing.Size(90, 20)
        Me.txtOR_Penalty.TabIndex = 0
        Me.txtOR_Penalty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblOR_Penalty
        '
        Me.lblOR_Penalty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOR_Penalty.Location = New System.Drawing.Point(8, 9)
        Me.lblOR_Penalty.Name = "lblOR_Penalty"
        Me.lblOR_Penalty.Size = New System.Drawing.Size(170, 16)
        Me.lblOR_Penalty.TabIndex = 1
        Me.lblOR_Penalty.Text = "Penalty:"
        '
        'chkOR_MagMedia
        '
        Me.chkOR_MagMedia.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkOR_MagMedia.Location = New System.Drawing.Point(8, 32)
        Me.chkOR_MagMedia.Name = "chkOR_MagMedia"
        Me.chkOR_MagMedia.Size = New System.Drawing.Size(352, 20)
        Me.chkOR_MagMedia.TabIndex = 2
        Me.chkOR_MagMedia.Text = "MagMedia"
        '
        'chkOR_Lane
        '
        Me.chkOR_Lane.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkOR_Lane.Location = New System.Drawing.Point(8, 54)
        Me.chkOR_Lane.Name = "chkOR_Lane"
        Me.chkOR_Lane.Size = New System.Drawing.Size(352, 20)
        Me.chkOR_Lane.TabIndex = 3
        Me.chkOR_Lane.Text = "Lane"
        '
        'OrTriMetCheckBox
        '
        Me.OrTriMetCheckBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OrTriMetCheckBox.Location = New System.Drawing.Point(8, 76)
        Me.OrTriMetCheckBox.Name = "OrTriMetCheckBox"
        Me.OrTriMetCheckBox.Size = New System.Drawing.Size(352, 20)
        Me.OrTriMetCheckBox.TabIndex = 4
        Me.OrTriMetCheckBox.Text = "TriMet"
        '
        'chkOR_Offset
        '
        Me.chkOR_Offset.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkOR_Offset.Location = New System.Drawing.Point(8, 98)
        Me.chkOR_Offset.Name = "chkOR_Offset"
        Me.chkOR_Offset.Size = New System.Drawing.Size(352, 20)
        Me.chkOR_Offset.TabIndex = 5
        Me.chkOR_Offset.Text = "Offset"
        '
        'chkOR_Monthly
        '
        Me.chkOR_Monthly.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkOR_Monthly.Location = New System.Drawing.Point(8, 120)
        Me.chkOR_Monthly.Name = "chkOR_Monthly"
        Me.chkOR_Monthly.Size = New System.Drawing.Size(352, 20)
        Me.chkOR_Monthly.TabIndex = 6
        Me.chkOR_Monthly.Text = "Monthly"
        '
        'grpOR_Form132
        '
        Me.grpOR_Form132.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpOR_Form132.Location = New System.Drawing.Point(8, 142)
        Me.grpOR_Form132.Name = "grpOR_Form132"
        Me.grpOR_Form132.Size = New System.Drawing.Size(360, 24)
        Me.grpOR_Form132.TabIndex = 7
        Me.grpOR_Form132.TabStop = False
        Me.grpOR_Form132.Text = "Form 132"
        Me.grpOR_Form132.Visible = False
        '
        'OrOqGroup
        '
        Me.OrOqGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OrOqGroup.Location = New System.Drawing.Point(8, 142)
        Me.OrOqGroup.Name = "OrOqGroup"
        Me.OrOqGroup.Size = New System.Drawing.Size(360, 24)
        Me.OrOqGroup.TabIndex = 8
        Me.OrOqGroup.TabStop = False
        Me.OrOqGroup.Text = "Form OQ"
        Me.OrOqGroup.Visible = False
        '
        'RiPanel
        '
        Me.RiPanel.Controls.Add(Me.rdoRI_Diskette)
        Me.RiPanel.Controls.Add(Me.rdoRI_CD)
        Me.RiPanel.Controls.Add(Me.rdoRI_Internet)
        Me.RiPanel.Controls.Add(Me.lblRI_FilingMethod)
        Me.RiPanel.Controls.Add(Me.chkRI_Change)
        Me.RiPanel.Controls.Add(Me.chkRI_MagMedia)
        Me.RiPanel.Controls.Add(Me.RiEftCheckBox)
        Me.RiPanel.Location = New System.Drawing.Point(0, 0)
        Me.RiPanel.Name = "RiPanel"
        Me.RiPanel.Size = New System.Drawing.Size(376, 162)
        Me.RiPanel.Visible = False
        '
        'RiEftCheckBox
        '
        Me.RiEftCheckBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RiEftCheckBox.Location = New System.Drawing.Point(8, 6)
        Me.RiEftCheckBox.Name = "RiEftCheckBox"
        Me.RiEftCheckBox.Size = New System.Drawing.Size(352, 20)
        Me.RiEftCheckBox.TabIndex = 0
        Me.RiEftCheckBox.Text = "EFT"
        '
        'chkRI_MagMedia
        '
        Me.chkRI_MagMedia.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkRI_MagMedia.Location = New System.Drawing.Point(8, 28)
        Me.chkRI_MagMedia.Name = "chkRI_MagMedia"
        Me.chkRI_MagMedia.Size = New System.Drawing.Size(352, 20)
        Me.chkRI_MagMedia.TabIndex = 1
        Me.chkRI_MagMedia.Text = "Mag Media"
        '
        'chkRI_Change
        '
        Me.chkRI_Change.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkRI_Change.Location = New System.Drawing.Point(8, 50)
        Me.chkRI_Change.Name = "chkRI_Change"
        Me.chkRI_Change.Size = New System.Drawing.Size(352, 20)
        Me.chkRI_Change.TabIndex = 2
        Me.chkRI_Change.Text = "Change"
        '
        'lblRI_FilingMethod
        '
        Me.lblRI_FilingMethod.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRI_FilingMethod.Location = New System.Drawing.Point(8, 72)
        Me.lblRI_FilingMethod.Name = "lblRI_FilingMethod"
        Me.lblRI_FilingMethod.Size = New System.Drawing.Size(360, 16)
        Me.lblRI_FilingMethod.TabIndex = 3
        Me.lblRI_FilingMethod.Text = "Filing Method:"
        '
        'rdoRI_Internet
        '
        Me.rdoRI_Internet.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoRI_Internet.Location = New System.Drawing.Point(16, 92)
        Me.rdoRI_Internet.Name = "rdoRI_Internet"
        Me.rdoRI_Internet.Size = New System.Drawing.Size(352, 20)
        Me.rdoRI_Internet.TabIndex = 4
        Me.rdoRI_Internet.Text = "Internet"
        '
        'rdoRI_CD
        '
        Me.rdoRI_CD.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoRI_CD.Location = New System.Drawing.Point(16, 114)
        Me.rdoRI_CD.Name = "rdoRI_CD"
        Me.rdoRI_CD.Size = New System.Drawing.Size(352, 20)
        Me.rdoRI_CD.TabIndex = 5
        Me.rdoRI_CD.Text = "CD"
        '
        'rdoRI_Diskette
        '
        Me.rdoRI_Diskette.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoRI_Diskette.Location = New System.Drawing.Point(16, 136)
        Me.rdoRI_Diskette.Name = "rdoRI_Diskette"
        Me.rdoRI_Diskette.Size = New System.Drawing.Size(352, 20)
        Me.rdoRI_Diskette.TabIndex = 6
        Me.rdoRI_Diskette.Text = "Diskette"
        '
        'pnlSD
        '
        Me.pnlSD.Controls.Add(Me.chkSD_MultipleLocales)
        Me.pnlSD.Controls.Add(Me.lblSD_Adjustments)
        Me.pnlSD.Controls.Add(Me.txtSD_Adjustments)
        Me.pnlSD.Controls.Add(Me.lblSD_Interest)
        Me.pnlSD.Controls.Add(Me.txtSD_Interest)
        Me.pnlSD.Controls.Add(Me.lblSD_LateFiling)
        Me.pnlSD.Controls.Add(Me.txtSD_LateFiling)
        Me.pnlSD.Controls.Add(Me.lblSD_LatePayment)
        Me.pnlSD.Controls.Add(Me.txtSD_LatePayment)
        Me.pnlSD.Location = New System.Drawing.Point(0, 0)
        Me.pnlSD.Name = "pnlSD"
        Me.pnlSD.Size = New System.Drawing.Size(376, 136)
        Me.pnlSD.Visible = False
        '
        'txtSD_LatePayment
        '
        Me.txtSD_LatePayment.Location = New System.Drawing.Point(182, 6)
        Me.txtSD_LatePayment.Name = "txtSD_LatePayment"
        Me.txtSD_LatePayment.Size = New System.Drawing.Size(90, 20)
        Me.txtSD_LatePayment.TabIndex = 0
        Me.txtSD_LatePayment.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSD_LatePayment
        '
        Me.lblSD_LatePayment.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSD_LatePayment.Location = New System.Drawing.Point(8, 9)
        Me.lblSD_LatePayment.Name = "lblSD_LatePayment"
        Me.lblSD_LatePayment.Size = New System.Drawing.Size(170, 16)
        Me.lblSD_LatePayment.TabIndex = 1
        Me.lblSD_LatePayment.Text = "Late Payment:"
        '
        'txtSD_LateFiling
        '
        Me.txtSD_LateFiling.Location = New System.Drawing.Point(182, 32)
        Me.txtSD_LateFiling.Name = "txtSD_LateFiling"
        Me.txtSD_LateFiling.Size = New System.Drawing.Size(90, 20)
        Me.txtSD_LateFiling.TabIndex = 2
        Me.txtSD_LateFiling.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSD_LateFiling
        '
        Me.lblSD_LateFiling.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSD_LateFiling.Location = New System.Drawing.Point(8, 35)
        Me.lblSD_LateFiling.Name = "lblSD_LateFiling"
        Me.lblSD_LateFiling.Size = New System.Drawing.Size(170, 16)
        Me.lblSD_LateFiling.TabIndex = 3
        Me.lblSD_LateFiling.Text = "Late Filing:"
        '
        'txtSD_Interest
        '
        Me.txtSD_Interest.Location = New System.Drawing.Point(182, 58)
        Me.txtSD_Interest.Name = "txtSD_Interest"
        Me.txtSD_Interest.Size = New System.Drawing.Size(90, 20)
        Me.txtSD_Interest.TabIndex = 4
        Me.txtSD_Interest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSD_Interest
        '
        Me.lblSD_Interest.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSD_Interest.Location = New System.Drawing.Point(8, 61)
        Me.lblSD_Interest.Name = "lblSD_Interest"
        Me.lblSD_Interest.Size = New System.Drawing.Size(170, 16)
        Me.lblSD_Interest.TabIndex = 5
        Me.lblSD_Interest.Text = "Interest:"
        '
        'txtSD_Adjustments
        '
        Me.txtSD_Adjustments.Location = New System.Drawing.Point(182, 84)
        Me.txtSD_Adjustments.Name = "txtSD_Adjustments"
        Me.txtSD_Adjustments.Size = New System.Drawing.Size(90, 20)
        Me.txtSD_Adjustments.TabIndex = 6
        Me.txtSD_Adjustments.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSD_Adjustments
        '
        Me.lblSD_Adjustments.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSD_Adjustments.Location = New System.Drawing.Point(8, 87)
        Me.lblSD_Adjustments.Name = "lblSD_Adjustments"
        Me.lblSD_Adjustments.Size = New System.Drawing.Size(170, 16)
        Me.lblSD_Adjustments.TabIndex = 7
        Me.lblSD_Adjustments.Text = "Adjustments:"
        '
        'chkSD_MultipleLocales
        '
        Me.chkSD_MultipleLocales.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSD_MultipleLocales.Location = New System.Drawing.Point(8, 110)
        Me.chkSD_MultipleLocales.Name = "chkSD_MultipleLocales"
        Me.chkSD_MultipleLocales.Size = New System.Drawing.Size(352, 20)
        Me.chkSD_MultipleLocales.TabIndex = 8
        Me.chkSD_MultipleLocales.Text = "MultipleLocations"
        '
        'pnlID
        '
        Me.pnlID.Controls.Add(Me.chkID_MagMedia)
        Me.pnlID.Controls.Add(Me.chkID_EFT)
        Me.pnlID.Controls.Add(Me.lblID_Penalty)
        Me.pnlID.Controls.Add(Me.txtID_Penalty)
        Me.pnlID.Controls.Add(Me.lblID_Balance)
        Me.pnlID.Controls.Add(Me.txtID_Balance)
        Me.pnlID.Location = New System.Drawing.Point(0, 0)
        Me.pnlID.Name = "pnlID"
        Me.pnlID.Size = New System.Drawing.Size(376, 106)
        Me.pnlID.Visible = False
        '
        'txtID_Balance
        '
        Me.txtID_Balance.Location = New System.Drawing.Point(182, 6)
        Me.txtID_Balance.Name = "txtID_Balance"
        Me.txtID_Balance.Size = New System.Drawing.Size(90, 20)
        Me.txtID_Balance.TabIndex = 0
        Me.txtID_Balance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblID_Balance
        '
        Me.lblID_Balance.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblID_Balance.Location = New System.Drawing.Point(8, 9)
        Me.lblID_Balance.Name = "lblID_Balance"
        Me.lblID_Balance.Size = New System.Drawing.Size(170, 16)
        Me.lblID_Balance.TabIndex = 1
        Me.lblID_Balance.Text = "Balance:"
        '
        'txtID_Penalty
        '
        Me.txtID_Penalty.Location = New System.Drawing.Point(182, 32)
        Me.txtID_Penalty.Name = "txtID_Penalty"
        Me.txtID_Penalty.Size = New System.Drawing.Size(90, 20)
        Me.txtID_Penalty.TabIndex = 2
        Me.txtID_Penalty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblID_Penalty
        '
        Me.lblID_Penalty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblID_Penalty.Location = New System.Drawing.Point(8, 35)
        Me.lblID_Penalty.Name = "lblID_Penalty"
        Me.lblID_Penalty.Size = New System.Drawing.Size(170, 16)
        Me.lblID_Penalty.TabIndex = 3
        Me.lblID_Penalty.Text = "Penalty:"
        '
        'chkID_EFT
        '
        Me.chkID_EFT.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkID_EFT.Location = New System.Drawing.Point(8, 58)
        Me.chkID_EFT.Name = "chkID_EFT"
        Me.chkID_EFT.Size = New System.Drawing.Size(352, 20)
        Me.chkID_EFT.TabIndex = 4
        Me.chkID_EFT.Text = "EFT"
        '
        'chkID_MagMedia
        '
        Me.chkID_MagMedia.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkID_MagMedia.Location = New System.Drawing.Point(8, 80)
        Me.chkID_MagMedia.Name = "chkID_MagMedia"
        Me.chkID_MagMedia.Size = New System.Drawing.Size(352, 20)
        Me.chkID_MagMedia.TabIndex = 5
        Me.chkID_MagMedia.Text = "Mag Media"
        '
        'pnlMS
        '
        Me.pnlMS.Controls.Add(Me.lblMS_Damages)
        Me.pnlMS.Controls.Add(Me.lblMS_Interest)
        Me.pnlMS.Controls.Add(Me.txtMS_Interest)
        Me.pnlMS.Controls.Add(Me.txtMS_Damages)
        Me.pnlMS.Location = New System.Drawing.Point(0, 0)
        Me.pnlMS.Name = "pnlMS"
        Me.pnlMS.Size = New System.Drawing.Size(376, 62)
        Me.pnlMS.Visible = False
        '
        'txtMS_Damages
        '
        Me.txtMS_Damages.Location = New System.Drawing.Point(182, 6)
        Me.txtMS_Damages.Name = "txtMS_Damages"
        Me.txtMS_Damages.Size = New System.Drawing.Size(90, 20)
        Me.txtMS_Damages.TabIndex = 0
        Me.txtMS_Damages.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMS_Interest
        '
        Me.txtMS_Interest.Location = New System.Drawing.Point(182, 32)
        Me.txtMS_Interest.Name = "txtMS_Interest"
        Me.txtMS_Interest.Size = New System.Drawing.Size(90, 20)
        Me.txtMS_Interest.TabIndex = 1
        Me.txtMS_Interest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMS_Interest
        '
        Me.lblMS_Interest.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMS_Interest.Location = New System.Drawing.Point(8, 35)
        Me.lblMS_Interest.Name = "lblMS_Interest"
        Me.lblMS_Interest.Size = New System.Drawing.Size(170, 16)
        Me.lblMS_Interest.TabIndex = 2
        Me.lblMS_Interest.Text = "Interest:"
        '
        'lblMS_Damages
        '
        Me.lblMS_Damages.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMS_Damages.Location = New System.Drawing.Point(8, 9)
        Me.lblMS_Damages.Name = "lblMS_Damages"
        Me.lblMS_Damages.Size = New System.Drawing.Size(170, 16)
        Me.lblMS_Damages.TabIndex = 3
        Me.lblMS_Damages.Text = "Damages:"
        '
        'pnlWV
        '
        Me.pnlWV.Controls.Add(Me.lblWV_Penalty)
        Me.pnlWV.Controls.Add(Me.txtWV_Penalty)
        Me.pnlWV.Controls.Add(Me.lblWV_Interest)
        Me.pnlWV.Controls.Add(Me.txtWV_Interest)
        Me.pnlWV.Controls.Add(Me.lblWV_Credit)
        Me.pnlWV.Controls.Add(Me.txtWV_Credit)
        Me.pnlWV.Controls.Add(Me.lblWV_Balance)
        Me.pnlWV.Controls.Add(Me.txtWV_Balance)
        Me.pnlWV.Location = New System.Drawing.Point(0, 0)
        Me.pnlWV.Name = "pnlWV"
        Me.pnlWV.Size = New System.Drawing.Size(376, 114)
        Me.pnlWV.Visible = False
        '
        'txtWV_Balance
        '
        Me.txtWV_Balance.Location = New System.Drawing.Point(182, 6)
        Me.txtWV_Balance.Name = "txtWV_Balance"
        Me.txtWV_Balance.Size = New System.Drawing.Size(90, 20)
        Me.txtWV_Balance.TabIndex = 0
        Me.txtWV_Balance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblWV_Balance
        '
        Me.lblWV_Balance.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblWV_Balance.Location = New System.Drawing.Point(8, 9)
        Me.lblWV_Balance.Name = "lblWV_Balance"
        Me.lblWV_Balance.Size = New System.Drawing.Size(170, 16)
        Me.lblWV_Balance.TabIndex = 1
        Me.lblWV_Balance.Text = "Balance:"
        '
        'txtWV_Credit
        '
        Me.txtWV_Credit.Location = New System.Drawing.Point(182, 32)
        Me.txtWV_Credit.Name = "txtWV_Credit"
        Me.txtWV_Credit.Size = New System.Drawing.Size(90, 20)
        Me.txtWV_Credit.TabIndex = 2
        Me.txtWV_Credit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblWV_Credit
        '
        Me.lblWV_Credit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblWV_Credit.Location = New System.Drawing.Point(8, 35)
        Me.lblWV_Credit.Name = "lblWV_Credit"
        Me.lblWV_Credit.Size = New System.Drawing.Size(170, 16)
        Me.lblWV_Credit.TabIndex = 3
        Me.lblWV_Credit.Text = "Credit:"
        '
        'txtWV_Interest
        '
        Me.txtWV_Interest.Location = New System.Drawing.Point(182, 58)
        Me.txtWV_Interest.Name = "txtWV_Interest"
        Me.txtWV_Interest.Size = New System.Drawing.Size(90, 20)
        Me.txtWV_Interest.TabIndex = 4
        Me.txtWV_Interest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblWV_Interest
        '
        Me.lblWV_Interest.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblWV_Interest.Location = New System.Drawing.Point(8, 61)
        Me.lblWV_Interest.Name = "lblWV_Interest"
        Me.lblWV_Interest.Size = New System.Drawing.Size(170, 16)
        Me.lblWV_Interest.TabIndex = 5
        Me.lblWV_Interest.Text = "Interest:"
        '
        'txtWV_Penalty
        '
        Me.txtWV_Penalty.Location = New System.Drawing.Point(182, 84)
        Me.txtWV_Penalty.Name = "txtWV_Penalty"
        Me.txtWV_Penalty.Size = New System.Drawing.Size(90, 20)
        Me.txtWV_Penalty.TabIndex = 6
        Me.txtWV_Penalty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblWV_Penalty
        '
        Me.lblWV_Penalty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblWV_Penalty.Location = New System.Drawing.Point(8, 87)
        Me.lblWV_Penalty.Name = "lblWV_Penalty"
        Me.lblWV_Penalty.Size = New System.Drawing.Size(170, 16)
        Me.lblWV_Penalty.TabIndex = 7
        Me.lblWV_Penalty.Text = "Penalty:"
        '
        'pnlND
        '
        Me.pnlND.Controls.Add(Me.lblND_Penalty)
        Me.pnlND.Controls.Add(Me.txtND_Penalty)
        Me.pnlND.Controls.Add(Me.lblND_Interest)
        Me.pnlND.Controls.Add(Me.txtND_Interest)
        Me.pnlND.Controls.Add(Me.lblND_Balance)
        Me.pnlND.Controls.Add(Me.txtND_Balance)
        Me.pnlND.Location = New System.Drawing.Point(0, 0)
        Me.pnlND.Name = "pnlND"
        Me.pnlND.Size = New System.Drawing.Size(376, 88)
        Me.pnlND.Visible = False
        '
        'txtND_Balance
        '
        Me.txtND_Balance.Location = New System.Drawing.Point(182, 6)
        Me.txtND_Balance.Name = "txtND_Balance"
        Me.txtND_Balance.Size = New System.Drawing.Size(90, 20)
        Me.txtND_Balance.TabIndex = 0
        Me.txtND_Balance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblND_Balance
        '
        Me.lblND_Balance.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblND_Balance.Location = New System.Drawing.Point(8, 9)
        Me.lblND_Balance.Name = "lblND_Balance"
        Me.lblND_Balance.Size = New System.Drawing.Size(170, 16)
        Me.lblND_Balance.TabIndex = 1
        Me.lblND_Balance.Text = "Balance:"
        '
        'txtND_Interest
        '
        Me.txtND_Interest.Location = New System.Drawing.Point(182, 32)
        Me.txtND_Interest.Name = "txtND_Interest"
        Me.txtND_Interest.Size = New System.Drawing.Size(90, 20)
        Me.txtND_Interest.TabIndex = 2
        Me.txtND_Interest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblND_Interest
        '
        Me.lblND_Interest.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblND_Interest.Location = New System.Drawing.Point(8, 35)
        Me.lblND_Interest.Name = "lblND_Interest"
        Me.lblND_Interest.Size = New System.Drawing.Size(170, 16)
        Me.lblND_Interest.TabIndex = 3
        Me.lblND_Interest.Text = "Interest:"
        '
        'txtND_Penalty
        '
        Me.txtND_Penalty.Location = New System.Drawing.Point(182, 58)
        Me.txtND_Penalty.Name = "txtND_Penalty"
        Me.txtND_Penalty.Size = New System.Drawing.Size(90, 20)
        Me.txtND_Penalty.TabIndex = 4
        Me.txtND_Penalty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblND_Penalty
        '
        Me.lblND_Penalty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblND_Penalty.Location = New System.Drawing.Point(8, 61)
        Me.lblND_Penalty.Name = "lblND_Penalty"
        Me.lblND_Penalty.Size = New System.Drawing.Size(170, 16)
        Me.lblND_Penalty.TabIndex = 5
        Me.lblND_Penalty.Text = "Penalty:"
        '
        'pnlDE
        '
        Me.pnlDE.Controls.Add(Me.lblDE_Credit)
        Me.pnlDE.Controls.Add(Me.txtDE_Credit)
        Me.pnlDE.Controls.Add(Me.lblDE_Interest)
        Me.pnlDE.Controls.Add(Me.txtDE_Interest)
        Me.pnlDE.Controls.Add(Me.lblDE_Penalty)
        Me.pnlDE.Controls.Add(Me.txtDE_Penalty)
        Me.pnlDE.Controls.Add(Me.chkDE_MagMedia)
        Me.pnlDE.Location = New System.Drawing.Point(0, 0)
        Me.pnlDE.Name = "pnlDE"
        Me.pnlDE.Size = New System.Drawing.Size(376, 110)
        Me.pnlDE.Visible = False
        '
        'chkDE_MagMedia
        '
        Me.chkDE_MagMedia.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDE_MagMedia.Location = New System.Drawing.Point(8, 6)
        Me.chkDE_MagMedia.Name = "chkDE_MagMedia"
        Me.chkDE_MagMedia.Size = New System.Drawing.Size(352, 20)
        Me.chkDE_MagMedia.TabIndex = 0
        Me.chkDE_MagMedia.Text = "Mag Media"
        '
        'txtDE_Penalty
        '
        Me.txtDE_Penalty.Location = New System.Drawing.Point(182, 28)
        Me.txtDE_Penalty.Name = "txtDE_Penalty"
        Me.txtDE_Penalty.Size = New System.Drawing.Size(90, 20)
        Me.txtDE_Penalty.TabIndex = 1
        Me.txtDE_Penalty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDE_Penalty
        '
        Me.lblDE_Penalty.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDE_Penalty.Location = New System.Drawing.Point(8, 31)
        Me.lblDE_Penalty.Name = "lblDE_Penalty"
        Me.lblDE_Penalty.Size = New System.Drawing.Size(170, 16)
        Me.lblDE_Penalty.TabIndex = 2
        Me.lblDE_Penalty.Text = "Penalty:"
        '
        'txtDE_Interest
        '
        Me.txtDE_Interest.Location = New System.Drawing.Point(182, 54)
        Me.txtDE_Interest.Name = "txtDE_Interest"
        Me.txtDE_Interest.Size = New System.Drawing.Size(90, 20)
        Me.txtDE_Interest.TabIndex = 3
        Me.txtDE_Interest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDE_Interest
        '
        Me.lblDE_Interest.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDE_Interest.Location = New System.Drawing.Point(8, 57)
        Me.lblDE_Interest.Name = "lblDE_Interest"
        Me.lblDE_Interest.Size = New System.Drawing.Size(170, 16)
        Me.lblDE_Interest.TabIndex = 4
        Me.lblDE_Interest.Text = "Interest:"
        '
        'txtDE_Credit
        '
        Me.txtDE_Credit.Location = New System.Drawing.Point(182, 80)
        Me.txtDE_Credit.Name = "txtDE_Credit"
        Me.txtDE_Credit.Size = New System.Drawing.Size(90, 20)
        Me.txtDE_Credit.TabIndex = 5
        Me.txtDE_Credit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDE_Credit
        '
        Me.lblDE_Credit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDE_Credit.Location = New System.Drawing.Point(8, 83)
        Me.lblDE_Credit.Name = "lblDE_Credit"
        Me.lblDE_Credit.Size = New System.Drawing.Size(170, 16)
        Me.lblDE_Credit.TabIndex = 6
        Me.lblDE_Credit.Text = "Credit:"
        '
        'pnlAK
        '
        Me.pnlAK.Controls.Add(Me.lblAK_GeoCode)
        Me.pnlAK.Controls.Add(Me.txtAK_GeoCode)
        Me.pnlAK.Location = New System.Drawing.Point(0, 0)
        Me.pnlAK.Name = "pnlAK"
        Me.pnlAK.Size = New System.Drawing.Size(376, 36)
        Me.pnlAK.Visible = False
        '
        'txtAK_GeoCode
        '
        Me.txtAK_GeoCode.Location = New System.Drawing.Point(182, 6)
        Me.txtAK_GeoCode.Name = "txtAK_GeoCode"
        Me.txtAK_GeoCode.Size = New System.Drawing.Size(160, 20)
        Me.txtAK_GeoCode.TabIndex = 0
        '
        'lblAK_GeoCode
        '
        Me.lblAK_GeoCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAK_GeoCode.Location = New System.Drawing.Point(8, 9)
        Me.lblAK_GeoCode.Name = "lblAK_GeoCode"
        Me.lblAK_GeoCode.Size = New System.Drawing.Size(170, 16)
        Me.lblAK_GeoCode.TabIndex = 1
        Me.lblAK_GeoCode.Text = "Geo Code:"
        '
        'lblTitle
        '
        Me.lblTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitle.Location = New System.Drawing.Point(12, 8)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(372, 16)
        Me.lblTitle.Text = "Setup"
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        '
        'lblPeriod
        '
        Me.lblPeriod.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPeriod.Location = New System.Drawing.Point(12, 28)
        Me.lblPeriod.Name = "lblPeriod"
        Me.lblPeriod.Size = New System.Drawing.Size(372, 16)
        Me.lblPeriod.Text = ""
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(112, 4)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 24)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(200, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 24)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(288, 4)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(80, 24)
        Me.btnHelp.TabIndex = 2
        Me.btnHelp.Text = "Help"
        '
        'pnlButton
        '
        Me.pnlButton.Controls.Add(Me.btnHelp)
        Me.pnlButton.Controls.Add(Me.btnCancel)
        Me.pnlButton.Controls.Add(Me.btnOK)
        Me.pnlButton.Location = New System.Drawing.Point(12, 54)
        Me.pnlButton.Name = "pnlButton"
        Me.pnlButton.Size = New System.Drawing.Size(376, 32)
        Me.pnlButton.TabIndex = 100
        '
        'tbs
        '
        Me.tbs.Controls.Add(Me.tabMD_MW508)
        Me.tbs.Controls.Add(Me.tabAR)
        Me.tbs.Controls.Add(Me.tabIN_UC5)
        Me.tbs.Controls.Add(Me.tabVT)
        Me.tbs.Controls.Add(Me.tabMT)
        Me.tbs.Controls.Add(Me.tabXX_UI)
        Me.tbs.Controls.Add(Me.tabMA_1700HI)
        Me.tbs.Controls.Add(Me.tabMA_Form1)
        Me.tbs.Controls.Add(Me.tabAZ)
        Me.tbs.Controls.Add(Me.tabOK)
        Me.tbs.Controls.Add(Me.tabME)
        Me.tbs.Controls.Add(Me.tabUT)
        Me.tbs.Controls.Add(Me.tabIN_UC1)
        Me.tbs.Controls.Add(Me.tabVA)
        Me.tbs.Controls.Add(Me.tabCO)
        Me.tbs.Controls.Add(Me.tabWI)
        Me.tbs.Controls.Add(Me.tabWA)
        Me.tbs.Controls.Add(Me.tabSC)
        Me.tbs.Controls.Add(Me.tabWA_IIF)
        Me.tbs.Controls.Add(Me.tabMI)
        Me.tbs.Controls.Add(Me.tabAL)
        Me.tbs.Controls.Add(Me.tavIL)
        Me.tbs.Controls.Add(Me.tabKY)
        Me.tbs.Controls.Add(Me.tabLA)
        Me.tbs.Controls.Add(Me.tabMD)
        Me.tbs.Controls.Add(Me.tabKS)
        Me.tbs.Controls.Add(Me.tabNV)
        Me.tbs.Controls.Add(Me.tbsNE)
        Me.tbs.Controls.Add(Me.tabIA)
        Me.tbs.Controls.Add(Me.tabMO)
        Me.tbs.Controls.Add(Me.tabDC)
        Me.tbs.Controls.Add(Me.tabOH)
        Me.tbs.Controls.Add(Me.tabTN)
        Me.tbs.Controls.Add(Me.tabTX)
        Me.tbs.Controls.Add(Me.tabFL)
        Me.tbs.Controls.Add(Me.tabCT)
        Me.tbs.Controls.Add(Me.tabCA_DE6)
        Me.tbs.Controls.Add(Me.tabCA_DE7)
        Me.tbs.Controls.Add(Me.tabCA_DE88)
        Me.tbs.Controls.Add(Me.tabPA)
        Me.tbs.Controls.Add(Me.tabNJ)
        Me.tbs.Controls.Add(Me.tabNY)
        Me.tbs.Controls.Add(Me.tabMN)
        Me.tbs.Controls.Add(Me.tabNC)
        Me.tbs.Controls.Add(Me.tabGA)
        Me.tbs.Controls.Add(Me.tabHI)
        Me.tbs.Controls.Add(Me.tabNH)
        Me.tbs.Controls.Add(Me.tabCT941)
        Me.tbs.Controls.Add(Me.tabOR)
        Me.tbs.Controls.Add(Me.tabRI)
        Me.tbs.Controls.Add(Me.tabSD)
        Me.tbs.Controls.Add(Me.tabID)
        Me.tbs.Controls.Add(Me.tabMS)
        Me.tbs.Controls.Add(Me.tabWV)
        Me.tbs.Controls.Add(Me.tabND)
        Me.tbs.Controls.Add(Me.tabDE)
        Me.tbs.Controls.Add(Me.tabAK)
        Me.tbs.Location = New System.Drawing.Point(420, 0)
        Me.tbs.Name = "tbs"
        Me.tbs.SelectedIndex = 0
        Me.tbs.Size = New System.Drawing.Size(392, 710)
        Me.tbs.TabIndex = 101
        Me.tbs.Visible = False
        '
        'frmRxTX_XX_Setup
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(400, 100)
        Me.Controls.Add(Me.tbs)
        Me.Controls.Add(Me.pnlButton)
        Me.Controls.Add(Me.lblPeriod)
        Me.Controls.Add(Me.lblTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRxTX_XX_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "State Form Setup"
        Me.pnlAK.ResumeLayout(False)
        Me.tabAK.ResumeLayout(False)
        Me.pnlDE.ResumeLayout(False)
        Me.tabDE.ResumeLayout(False)
        Me.pnlND.ResumeLayout(False)
        Me.tabND.ResumeLayout(False)
        Me.pnlWV.ResumeLayout(False)
        Me.tabWV.ResumeLayout(False)
        Me.pnlMS.ResumeLayout(False)
        Me.tabMS.ResumeLayout(False)
        Me.pnlID.ResumeLayout(False)
        Me.tabID.ResumeLayout(False)
        Me.pnlSD.ResumeLayout(False)
        Me.tabSD.ResumeLayout(False)
        Me.RiPanel.ResumeLayout(False)
        Me.tabRI.ResumeLayout(False)
        Me.OrOqGroup.ResumeLayout(False)
        Me.grpOR_Form132.ResumeLayout(False)
        Me.OrPanel.ResumeLayout(False)
        Me.tabOR.ResumeLayout(False)
        Me.grpCT941_Adjustments.ResumeLayout(False)
        Me.grpCT941_Schedule.ResumeLayout(False)
        Me.Ct941Panel.ResumeLayout(False)
        Me.tabCT941.ResumeLayout(False)
        Me.grpMO_Options.ResumeLayout(False)
        Me.NhPanel.ResumeLayout(False)
        Me.tabNH.ResumeLayout(False)
        Me.grpIA_Adjustments.ResumeLayout(False)
        Me.HiPanel.ResumeLayout(False)
        Me.tabHI.ResumeLayout(False)
        Me.pnlGA.ResumeLayout(False)
        Me.tabGA.ResumeLayout(False)
        Me.grpIA_PaymentMethod.ResumeLayout(False)
        Me.grpIA_Reasons.ResumeLayout(False)
        Me.grpIA_Other.ResumeLayout(False)
        Me.pnlIA.ResumeLayout(False)
        Me.pnlNC.ResumeLayout(False)
        Me.tabNC.ResumeLayout(False)
        Me.pnlMN.ResumeLayout(False)
        Me.tabMN.ResumeLayout(False)
        Me.grpNY_Options.ResumeLayout(False)
        Me.pnlNY.ResumeLayout(False)
        Me.tabNY.ResumeLayout(False)
        Me.grpNJ_Overpayment.ResumeLayout(False)
        Me.grpNJ_Disabilty.ResumeLayout(False)
        Me.pnlNJ.ResumeLayout(False)
        Me.tabNJ.ResumeLayout(False)
        Me.pnlPA.ResumeLayout(False)
        Me.tabPA.ResumeLayout(False)
        Me.grpCADE88.ResumeLayout(False)
        Me.pnlCA_DE88.ResumeLayout(False)
        Me.tabCA_DE88.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.pnlCA_DE7.ResumeLayout(False)
        Me.tabCA_DE7.ResumeLayout(False)
        Me.grp_CA_DE6_ExemptionStatus.ResumeLayout(False)
        Me.pnl_CA_DE6.ResumeLayout(False)
        Me.grp_CA_DE6.ResumeLayout(False)
        Me.pnlCA_DE6.ResumeLayout(False)
        Me.tabCA_DE6.ResumeLayout(False)
        Me.grpFL_Options.ResumeLayout(False)
        Me.grpMO_Adjustments.ResumeLayout(False)
        Me.pnlCT.ResumeLayout(False)
        Me.tabCT.ResumeLayout(False)
        Me.grpFL_Adjustments.ResumeLayout(False)
        Me.pnlFL.ResumeLayout(False)
        Me.tabFL.ResumeLayout(False)
        Me.grpTX_Options.ResumeLayout(False)
        Me.grpTX_Adjustments.ResumeLayout(False)
        Me.pnlTX.ResumeLayout(False)
        Me.tabTX.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.pnlTN.ResumeLayout(False)
        Me.tabTN.ResumeLayout(False)
        Me.pnlOH.ResumeLayout(False)
        Me.tabOH.ResumeLayout(False)
        Me.grpDC_UC30.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.pnlDC.ResumeLayout(False)
        Me.tabDC.ResumeLayout(False)
        Me.pnlMO.ResumeLayout(False)
        Me.tabMO.ResumeLayout(False)
        Me.tabIA.ResumeLayout(False)
        Me.pnlNE.ResumeLayout(False)
        Me.tbsNE.ResumeLayout(False)
        Me.pnlNV.ResumeLayout(False)
        Me.tabNV.ResumeLayout(False)
        Me.pnlKS.ResumeLayout(False)
        Me.tabKS.ResumeLayout(False)
        Me.pnlMD.ResumeLayout(False)
        Me.tabMD.ResumeLayout(False)
        Me.pnlLA.ResumeLayout(False)
        Me.tabLA.ResumeLayout(False)
        Me.tabKY.ResumeLayout(False)
        Me.grp_IL_UI340.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.pnlIL.ResumeLayout(False)
        Me.tavIL.ResumeLayout(False)
        Me.pnlKY.ResumeLayout(False)
        Me.pnlAL.ResumeLayout(False)
        Me.tabAL.ResumeLayout(False)
        Me.pnlMI.ResumeLayout(False)
        Me.tabMI.ResumeLayout(False)
        Me.grp_WA_IIF_adj.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.grp_WA_IIF_job.ResumeLayout(False)
        Me.pnlWA_IIF.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.tabWA_IIF.ResumeLayout(False)
        Me.pnlSC.ResumeLayout(False)
        Me.tabSC.ResumeLayout(False)
        Me.grp_WA_5208_B.ResumeLayout(False)
        Me.grp_WA_5208_A.ResumeLayout(False)
        Me.grpAdjustments.ResumeLayout(False)
        Me.pnlWA.ResumeLayout(False)
        Me.tabWA.ResumeLayout(False)
        Me.pnlWI.ResumeLayout(False)
        Me.tabWI.ResumeLayout(False)
        Me.pnlCO.ResumeLayout(False)
        Me.tabCO.ResumeLayout(False)
        Me.pnlIN_UC1.ResumeLayout(False)
        Me.pnlVA.ResumeLayout(False)
        Me.tabVA.ResumeLayout(False)
        Me.tabIN_UC1.ResumeLayout(False)
        Me.pnlUT.ResumeLayout(False)
        Me.tabUT.ResumeLayout(False)
        Me.pnlButton.ResumeLayout(False)
        Me.pnlME.ResumeLayout(False)
        Me.tabME.ResumeLayout(False)
        Me.pnlOK.ResumeLayout(False)
        Me.tabOK.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.pnlAZ.ResumeLayout(False)
        Me.tabAZ.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.grp_MA_Form1.ResumeLayout(False)
        Me.pnlMA_Form1.ResumeLayout(False)
        Me.tabMA_Form1.ResumeLayout(False)
        Me.grp_MA_1700HI.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.pnlMA_1700HI.ResumeLayout(False)
        Me.tabMA_1700HI.ResumeLayout(False)
        Me.pnlXX_UI.ResumeLayout(False)
        Me.tabXX_UI.ResumeLayout(False)
        Me.pnlMT.ResumeLayout(False)
        Me.tabMT.ResumeLayout(False)
        Me.pnlVT.ResumeLayout(False)
        Me.tabVT.ResumeLayout(False)
        Me.pnlIN_UC5.ResumeLayout(False)
        Me.tabIN_UC5.ResumeLayout(False)
        Me.pnlAR.ResumeLayout(False)
        Me.tabAR.ResumeLayout(False)
        Me.pnlMD_MW508.ResumeLayout(False)
        Me.tabMD_MW508.ResumeLayout(False)
        Me.tbs.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
