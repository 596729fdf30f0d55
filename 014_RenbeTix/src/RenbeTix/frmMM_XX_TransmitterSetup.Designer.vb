Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMM_XX_TransmitterSetup
    Inherits System.Windows.Forms.Form

    ' Overridden dispose is used to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents tabDE As System.Windows.Forms.TabPage
    Friend WithEvents pnlDE As System.Windows.Forms.Panel
    Friend WithEvents lblDE_Account As System.Windows.Forms.Label
    Friend WithEvents txtDE_Account As System.Windows.Forms.TextBox
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tabVT As System.Windows.Forms.TabPage
    Friend WithEvents pnlVT As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtVT_Account As System.Windows.Forms.TextBox
    Friend WithEvents tavWV As System.Windows.Forms.TabPage
    Friend WithEvents pnlWV As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtWV_Account As System.Windows.Forms.TextBox
    Friend WithEvents tabMT As System.Windows.Forms.TabPage
    Friend WithEvents pnlMT As System.Windows.Forms.Panel
    Friend WithEvents chkMT_TestData As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtMT_AccountNum As System.Windows.Forms.TextBox
    Friend WithEvents tabNC As System.Windows.Forms.TabPage
    Friend WithEvents pnlNC As System.Windows.Forms.Panel
    Friend WithEvents lblNC_Remitter As System.Windows.Forms.Label
    Friend WithEvents txtNC_Remitter As System.Windows.Forms.TextBox
    Friend WithEvents tabGA As System.Windows.Forms.TabPage
    Friend WithEvents pnlGA As System.Windows.Forms.Panel
    Friend WithEvents chkGA_TestData As System.Windows.Forms.CheckBox
    Friend WithEvents tabHI As System.Windows.Forms.TabPage
    Friend WithEvents pnlHI As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtHI_SvNumber As System.Windows.Forms.TextBox
    Friend WithEvents tabTX As System.Windows.Forms.TabPage
    Friend WithEvents pnlTX As System.Windows.Forms.Panel
    Friend WithEvents lblTX_Account As System.Windows.Forms.Label
    Friend WithEvents txtTX_Account As System.Windows.Forms.TextBox
    Friend WithEvents tabPA As System.Windows.Forms.TabPage
    Friend WithEvents pnlPA As System.Windows.Forms.Panel
    Friend WithEvents lblPA_Account As System.Windows.Forms.Label
    Friend WithEvents txtPA_Account As System.Windows.Forms.TextBox
    Friend WithEvents tabNJ As System.Windows.Forms.TabPage
    Friend WithEvents pnlNJ As System.Windows.Forms.Panel
    Friend WithEvents lblNJ_Mag As System.Windows.Forms.Label
    Friend WithEvents txtNJ_Mag As System.Windows.Forms.TextBox
    Friend WithEvents pnlTN As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtTN_Account As System.Windows.Forms.TextBox
    Friend WithEvents tabMA As System.Windows.Forms.TabPage
    Friend WithEvents pnlMA As System.Windows.Forms.Panel
    Friend WithEvents chkMA_Amended As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtFEIN As System.Windows.Forms.TextBox
    Friend WithEvents lblFEIN As System.Windows.Forms.Label
    Friend WithEvents txtPostalCode As System.Windows.Forms.TextBox
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents usrState As RenbeTix.Controls.StatePicker
    Friend WithEvents lblPostalCode As System.Windows.Forms.Label
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents lblCity As System.Windows.Forms.Label
    Friend WithEvents lblStreet As System.Windows.Forms.Label
    Friend WithEvents lblExtension As System.Windows.Forms.Label
    Friend WithEvents lblTelephone As System.Windows.Forms.Label
    Friend WithEvents lblContact As System.Windows.Forms.Label
    Friend WithEvents lblDC_Computer As System.Windows.Forms.Label
    Friend WithEvents lblMedia As System.Windows.Forms.Label
    Friend WithEvents rdoDisk As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCD As System.Windows.Forms.RadioButton
    Friend WithEvents lblStateItems As System.Windows.Forms.Label
    Friend WithEvents tbs As System.Windows.Forms.TabControl
    Friend WithEvents txtStreet As System.Windows.Forms.TextBox
    Friend WithEvents txtContactExtension As System.Windows.Forms.TextBox
    Friend WithEvents txtContactTelephone As System.Windows.Forms.TextBox
    Friend WithEvents txtContactName As System.Windows.Forms.TextBox
    Friend WithEvents txtComputerBrand As System.Windows.Forms.TextBox
    Friend WithEvents tabUT As System.Windows.Forms.TabPage
    Friend WithEvents lblUT_Id As System.Windows.Forms.Label
    Friend WithEvents txtUT_Id As System.Windows.Forms.TextBox
    Friend WithEvents pnlUT As System.Windows.Forms.Panel
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents tabAL As System.Windows.Forms.TabPage
    Friend WithEvents lblAL_Account As System.Windows.Forms.Label
    Friend WithEvents chkAL_Test As System.Windows.Forms.CheckBox
    Friend WithEvents pnlAL As System.Windows.Forms.Panel
    Friend WithEvents txtAL_Account As System.Windows.Forms.TextBox
    Friend WithEvents tabIL As System.Windows.Forms.TabPage
    Friend WithEvents pnlIL As System.Windows.Forms.Panel
    Friend WithEvents rdoIL_Reimbursable As System.Windows.Forms.RadioButton
    Friend WithEvents rdoIL_Taxable As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtIL_Account As System.Windows.Forms.TextBox
    Friend WithEvents tabMD As System.Windows.Forms.TabPage
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtMD_Account As System.Windows.Forms.TextBox
    Friend WithEvents pnlMD As System.Windows.Forms.Panel
    Friend WithEvents chkMD_CorrectedMedia As System.Windows.Forms.CheckBox
    Friend WithEvents tabSC As System.Windows.Forms.TabPage
    Friend WithEvents pnlSC As System.Windows.Forms.Panel
    Friend WithEvents lblSC_Account As System.Windows.Forms.Label
    Friend WithEvents txtSC_Account As System.Windows.Forms.TextBox
    Friend WithEvents tabIA As System.Windows.Forms.TabPage
    Friend WithEvents pnlIA As System.Windows.Forms.Panel
    Friend WithEvents lblIA_Account As System.Windows.Forms.Label
    Friend WithEvents txtIA_Account As System.Windows.Forms.TextBox
    Friend WithEvents tabMO As System.Windows.Forms.TabPage
    Friend WithEvents pnlMO As System.Windows.Forms.Panel
    Friend WithEvents lblMO_Authorization As System.Windows.Forms.Label
    Friend WithEvents txtMO_Authorization As System.Windows.Forms.TextBox
    Friend WithEvents tabOH As System.Windows.Forms.TabPage
    Friend WithEvents pnlOH As System.Windows.Forms.Panel
    Friend WithEvents lblOH_Account As System.Windows.Forms.Label
    Friend WithEvents txtOH_Account As System.Windows.Forms.TextBox
    Friend WithEvents tabDC As System.Windows.Forms.TabPage
    Friend WithEvents pnlDC As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtDC_AcctNum As System.Windows.Forms.TextBox
    Friend WithEvents chkDC_Test As System.Windows.Forms.CheckBox
    Friend WithEvents tabTN As System.Windows.Forms.TabPage
    Friend WithEvents tabFL As System.Windows.Forms.TabPage
    Friend WithEvents pnlFL As System.Windows.Forms.Panel
    Friend WithEvents lblFL_AgentID As System.Windows.Forms.Label
    Friend WithEvents txtFL_AgentID As System.Windows.Forms.TextBox
    Friend WithEvents tbsND As System.Windows.Forms.TabPage
    Friend WithEvents pnlND As System.Windows.Forms.Panel
    Friend WithEvents lblND_ProviderID As System.Windows.Forms.Label
    Friend WithEvents txtND_ProviderID As System.Windows.Forms.TextBox
    Friend WithEvents rdoInternet As RadioButton

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.txtFEIN = New System.Windows.Forms.TextBox()
        Me.lblFEIN = New System.Windows.Forms.Label()
        Me.txtPostalCode = New System.Windows.Forms.TextBox()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.txtStreet = New System.Windows.Forms.TextBox()
        Me.usrState = New RenbeTix.Controls.StatePicker()
        Me.lblPostalCode = New System.Windows.Forms.Label()
        Me.lblState = New System.Windows.Forms.Label()
        Me.lblCity = New System.Windows.Forms.Label()
        Me.lblStreet = New System.Windows.Forms.Label()
        Me.txtContactExtension = New System.Windows.Forms.TextBox()
        Me.txtContactTelephone = New System.Windows.Forms.TextBox()
        Me.txtContactName = New System.Windows.Forms.TextBox()
        Me.lblExtension = New System.Windows.Forms.Label()
        Me.lblTelephone = New System.Windows.Forms.Label()
        Me.lblContact = New System.Windows.Forms.Label()
        Me.lblDC_Computer = New System.Windows.Forms.Label()
        Me.txtComputerBrand = New System.Windows.Forms.TextBox()
        Me.lblMedia = New System.Windows.Forms.Label()
        Me.rdoDisk = New System.Windows.Forms.RadioButton()
        Me.rdoCD = New System.Windows.Forms.RadioButton()
        Me.lblStateItems = New System.Windows.Forms.Label()
        Me.tbs = New System.Windows.Forms.TabControl()
        Me.tavWV = New System.Windows.Forms.TabPage()
        Me.pnlWV = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtWV_Account = New System.Windows.Forms.TextBox()
        Me.tabVT = New System.Windows.Forms.TabPage()
        Me.pnlVT = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtVT_Account = New System.Windows.Forms.TextBox()
        Me.tabMT = New System.Windows.Forms.TabPage()
        Me.pnlMT = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtMT_AccountNum = New System.Windows.Forms.TextBox()
        Me.chkMT_TestData = New System.Windows.Forms.CheckBox()
        Me.tabHI = New System.Windows.Forms.TabPage()
        Me.pnlHI = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtHI_SvNumber = New System.Windows.Forms.TextBox()
        Me.tabGA = New System.Windows.Forms.TabPage()
        Me.pnlGA = New System.Windows.Forms.Panel()
        Me.chkGA_TestData = New System.Windows.Forms.CheckBox()
        Me.tabAL = New System.Windows.Forms.TabPage()
        Me.pnlAL = New System.Windows.Forms.Panel()
        Me.chkAL_Test = New System.Windows.Forms.CheckBox()
        Me.lblAL_Account = New System.Windows.Forms.Label()
        Me.txtAL_Account = New System.Windows.Forms.TextBox()
        Me.tabUT = New System.Windows.Forms.TabPage()
        Me.pnlUT = New System.Windows.Forms.Panel()
        Me.lblUT_Id = New System.Windows.Forms.Label()
        Me.txtUT_Id = New System.Windows.Forms.TextBox()
        Me.tabIL = New System.Windows.Forms.TabPage()
        Me.pnlIL = New System.Windows.Forms.Panel()
        Me.txtIL_Account = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rdoIL_Taxable = New System.Windows.Forms.RadioButton()
        Me.rdoIL_Reimbursable = New System.Windows.Forms.RadioButton()
        Me.tabMD = New System.Windows.Forms.TabPage()
        Me.pnlMD = New System.Windows.Forms.Panel()
        Me.chkMD_CorrectedMedia = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtMD_Account = New System.Windows.Forms.TextBox()
        Me.tabSC = New System.Windows.Forms.TabPage()
        Me.pnlSC = New System.Windows.Forms.Panel()
        Me.lblSC_Account = New System.Windows.Forms.Label()
        Me.txtSC_Account = New System.Windows.Forms.TextBox()
        Me.tabMA = New System.Windows.Forms.TabPage()
        Me.pnlMA = New System.Windows.Forms.Panel()
        Me.chkMA_Amended = New System.Windows.Forms.CheckBox()
        Me.tabIA = New System.Windows.Forms.TabPage()
        Me.pnlIA = New System.Windows.Forms.Panel()
        Me.lblIA_Account = New System.Windows.Forms.Label()
        Me.txtIA_Account = New System.Windows.Forms.TextBox()
        Me.tabMO = New System.Windows.Forms.TabPage()
        Me.pnlMO = New System.Windows.Forms.Panel()
        Me.lblMO_Authorization = New System.Windows.Forms.Label()
        Me.txtMO_Authorization = New System.Windows.Forms.TextBox()
        Me.tabDC = New System.Windows.Forms.TabPage()
        Me.pnlDC = New System.Windows.Forms.Panel()
        Me.chkDC_Test = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtDC_AcctNum = New System.Windows.Forms.TextBox()
        Me.tabOH = New System.Windows.Forms.TabPage()
        Me.pnlOH = New System.Windows.Forms.Panel()
        Me.lblOH_Account = New System.Windows.Forms.Label()
        Me.txtOH_Account = New System.Windows.Forms.TextBox()
        Me.tabTN = New System.Windows.Forms.TabPage()
        Me.pnlTN = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtTN_Account = New System.Windows.Forms.TextBox()
        Me.tabTX = New System.Windows.Forms.TabPage()
        Me.pnlTX = New System.Windows.Forms.Panel()
        Me.lblTX_Account = New System.Windows.Forms.Label()
        Me.txtTX_Account = New System.Windows.Forms.TextBox()
        Me.tabPA = New System.Windows.Forms.TabPage()
        Me.pnlPA = New System.Windows.Forms.Panel()
        Me.lblPA_Account = New System.Windows.Forms.Label()
        Me.txtPA_Account = New System.Windows.Forms.TextBox()
        Me.tabNJ = New System.Windows.Forms.TabPage()
        Me.pnlNJ = New System.Windows.Forms.Panel()
        Me.lblNJ_Mag = New System.Windows.Forms.Label()
        Me.txtNJ_Mag = New System.Windows.Forms.TextBox()
        Me.tabNC = New System.Windows.Forms.TabPage()
        Me.pnlNC = New System.Windows.Forms.Panel()
        Me.lblNC_Remitter = New System.Windows.Forms.Label()
        Me.txtNC_Remitter = New System.Windows.Forms.TextBox()
        Me.tabFL = New System.Windows.Forms.TabPage()
        Me.pnlFL = New System.Windows.Forms.Panel()
        Me.lblFL_AgentID = New System.Windows.Forms.Label()
        Me.txtFL_AgentID = New System.Windows.Forms.TextBox()
        Me.tbsND = New System.Windows.Forms.TabPage()
        Me.pnlND = New System.Windows.Forms.Panel()
        Me.lblND_ProviderID = New System.Windows.Forms.Label()
        Me.txtND_ProviderID = New System.Windows.Forms.TextBox()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.rdoInternet = New System.Windows.Forms.RadioButton()
        Me.tabDE = New System.Windows.Forms.TabPage()
        Me.pnlDE = New System.Windows.Forms.Panel()
        Me.lblDE_Account = New System.Windows.Forms.Label()
        Me.txtDE_Account = New System.Windows.Forms.TextBox()
        Me.tbs.SuspendLayout()
        Me.tavWV.SuspendLayout()
        Me.pnlWV.SuspendLayout()
        Me.tabVT.SuspendLayout()
        Me.pnlVT.SuspendLayout()
        Me.tabMT.SuspendLayout()
        Me.pnlMT.SuspendLayout()
        Me.tabHI.SuspendLayout()
        Me.pnlHI.SuspendLayout()
        Me.tabGA.SuspendLayout()
        Me.pnlGA.SuspendLayout()
        Me.tabAL.SuspendLayout()
        Me.pnlAL.SuspendLayout()
        Me.tabUT.SuspendLayout()
        Me.pnlUT.SuspendLayout()
        Me.tabIL.SuspendLayout()
        Me.pnlIL.SuspendLayout()
        Me.tabMD.SuspendLayout()
        Me.pnlMD.SuspendLayout()
        Me.tabSC.SuspendLayout()
        Me.pnlSC.SuspendLayout()
        Me.tabMA.SuspendLayout()
        Me.pnlMA.SuspendLayout()
        Me.tabIA.SuspendLayout()
        Me.pnlIA.SuspendLayout()
        Me.tabMO.SuspendLayout()
        Me.pnlMO.SuspendLayout()
        Me.tabDC.SuspendLayout()
        Me.pnlDC.SuspendLayout()
        Me.tabOH.SuspendLayout()
        Me.pnlOH.SuspendLayout()
        Me.tabTN.SuspendLayout()
        Me.pnlTN.SuspendLayout()
        Me.tabTX.SuspendLayout()
        Me.pnlTX.SuspendLayout()
        Me.tabPA.SuspendLayout()
        Me.pnlPA.SuspendLayout()
        Me.tabNJ.SuspendLayout()
        Me.pnlNJ.SuspendLayout()
        Me.tabNC.SuspendLayout()
        Me.pnlNC.SuspendLayout()
        Me.tabFL.SuspendLayout()
        Me.pnlFL.SuspendLayout()
        Me.tbsND.SuspendLayout()
        Me.pnlND.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.tabDE.SuspendLayout()
        Me.pnlDE.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblName
        '
        Me.lblName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblName.Location = New System.Drawing.Point(24, 20)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(96, 16)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "Transmitter Name:"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(124, 16)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(260, 20)
        Me.txtName.TabIndex = 1
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(404, 80)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 27
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.CausesValidation = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(404, 48)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 26
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(404, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 25
        Me.btnOK.Text = "OK"
        '
        'txtFEIN
        '
        Me.txtFEIN.Location = New System.Drawing.Point(124, 40)
        Me.txtFEIN.MaxLength = 10
        Me.txtFEIN.Name = "txtFEIN"
        Me.txtFEIN.Size = New System.Drawing.Size(104, 20)
        Me.txtFEIN.TabIndex = 3
        '
        'lblFEIN
        '
        Me.lblFEIN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFEIN.Location = New System.Drawing.Point(24, 44)
        Me.lblFEIN.Name = "lblFEIN"
        Me.lblFEIN.Size = New System.Drawing.Size(96, 16)
        Me.lblFEIN.TabIndex = 2
        Me.lblFEIN.Text = "Federal EIN:"
        '
        'txtPostalCode
        '
        Me.txtPostalCode.Location = New System.Drawing.Point(124, 148)
        Me.txtPostalCode.MaxLength = 15
        Me.txtPostalCode.Name = "txtPostalCode"
        Me.txtPostalCode.Size = New System.Drawing.Size(144, 20)
        Me.txtPostalCode.TabIndex = 11
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(124, 100)
        Me.txtCity.MaxLength = 22
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(144, 20)
        Me.txtCity.TabIndex = 7
        '
        'txtStreet
        '
        Me.txtStreet.Location = New System.Drawing.Point(124, 76)
        Me.txtStreet.MaxLength = 22
        Me.txtStreet.Name = "txtStreet"
        Me.txtStreet.Size = New System.Drawing.Size(260, 20)
        Me.txtStreet.TabIndex = 5
        '
        'usrState
        '
        Me.usrState.Location = New System.Drawing.Point(125, 124)
        Me.usrState.Name = "usrState"
        Me.usrState.Size = New System.Drawing.Size(56, 24)
        Me.usrState.Style = RenbeTix.Support.cEnum.StateSet.All
        Me.usrState.TabIndex = 9
        '
        'lblPostalCode
        '
        Me.lblPostalCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPostalCode.Location = New System.Drawing.Point(24, 152)
        Me.lblPostalCode.Name = "lblPostalCode"
        Me.lblPostalCode.Size = New System.Drawing.Size(96, 16)
        Me.lblPostalCode.TabIndex = 10
        Me.lblPostalCode.Text = "Postal Code:"
        '
        'lblState
        '
        Me.lblState.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblState.Location = New System.Drawing.Point(24, 128)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(96, 16)
        Me.lblState.TabIndex = 8
        Me.lblState.Text = "State/Province:"
        '
        'lblCity
        '
        Me.lblCity.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCity.Location = New System.Drawing.Point(24, 104)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(96, 16)
        Me.lblCity.TabIndex = 6
        Me.lblCity.Text = "City:"
        '
        'lblStreet
        '
        Me.lblStreet.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblStreet.Location = New System.Drawing.Point(24, 80)
        Me.lblStreet.Name = "lblStreet"
        Me.lblStreet.Size = New System.Drawing.Size(96, 16)
        Me.lblStreet.TabIndex = 4
        Me.lblStreet.Text = "Street:"
        '
        'txtContactExtension
        '
        Me.txtContactExtension.Location = New System.Drawing.Point(316, 208)
        Me.txtContactExtension.MaxLength = 5
        Me.txtContactExtension.Name = "txtContactExtension"
        Me.txtContactExtension.Size = New System.Drawing.Size(68, 20)
        Me.txtContactExtension.TabIndex = 17
        '
        'txtContactTelephone
        '
        Me.txtContactTelephone.Location = New System.Drawing.Point(124, 208)
        Me.txtContactTelephone.MaxLength = 15
        Me.txtContactTelephone.Name = "txtContactTelephone"
        Me.txtContactTelephone.Size = New System.Drawing.Size(112, 20)
        Me.txtContactTelephone.TabIndex = 15
        '
        'txtContactName
        '
        Me.txtContactName.Location = New System.Drawing.Point(124, 184)
        Me.txtContactName.MaxLength = 27
        Me.txtContactName.Name = "txtContactName"
        Me.txtContactName.Size = New System.Drawing.Size(260, 20)
        Me.txtContactName.TabIndex = 13
        '
        'lblExtension
        '
        Me.lblExtension.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblExtension.Location = New System.Drawing.Point(260, 212)
        Me.lblExtension.Name = "lblExtension"
        Me.lblExtension.Size = New System.Drawing.Size(52, 16)
        Me.lblExtension.TabIndex = 16
        Me.lblExtension.Text = "Extension:"
        '
        'lblTelephone
        '
        Me.lblTelephone.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTelephone.Location = New System.Drawing.Point(24, 212)
        Me.lblTelephone.Name = "lblTelephone"
        Me.lblTelephone.Size = New System.Drawing.Size(96, 16)
        Me.lblTelephone.TabIndex = 14
        Me.lblTelephone.Text = "Telephone:"
        '
        'lblContact
        '
        Me.lblContact.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblContact.Location = New System.Drawing.Point(24, 188)
        Me.lblContact.Name = "lblContact"
        Me.lblContact.Size = New System.Drawing.Size(96, 16)
        Me.lblContact.TabIndex = 12
        Me.lblContact.Text = "Contact Name:"
        '
        'lblDC_Computer
        '
        Me.lblDC_Computer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDC_Computer.Location = New System.Drawing.Point(24, 272)
        Me.lblDC_Computer.Name = "lblDC_Computer"
        Me.lblDC_Computer.Size = New System.Drawing.Size(96, 16)
        Me.lblDC_Computer.TabIndex = 18
        Me.lblDC_Computer.Text = "Computer Brand:"
        '
        'txtComputerBrand
        '
        Me.txtComputerBrand.Location = New System.Drawing.Point(124, 268)
        Me.txtComputerBrand.MaxLength = 8
        Me.txtComputerBrand.Name = "txtComputerBrand"
        Me.txtComputerBrand.Size = New System.Drawing.Size(92, 20)
        Me.txtComputerBrand.TabIndex = 19
        '
        'lblMedia
        '
        Me.lblMedia.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMedia.Location = New System.Drawing.Point(24, 296)
        Me.lblMedia.Name = "lblMedia"
        Me.lblMedia.Size = New System.Drawing.Size(96, 16)
        Me.lblMedia.TabIndex = 20
        Me.lblMedia.Text = "Media:"
        '
        'rdoDisk
        '
        Me.rdoDisk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoDisk.Location = New System.Drawing.Point(124, 296)
        Me.rdoDisk.Name = "rdoDisk"
        Me.rdoDisk.Size = New System.Drawing.Size(104, 16)
        Me.rdoDisk.TabIndex = 21
        Me.rdoDisk.Text = "3-1/2"" Diskette"
        '
        'rdoCD
        '
        Me.rdoCD.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoCD.Location = New System.Drawing.Point(232, 296)
        Me.rdoCD.Name = "rdoCD"
        Me.rdoCD.Size = New System.Drawing.Size(56, 18)
        Me.rdoCD.TabIndex = 22
        Me.rdoCD.Text = "CD"
        '
        'lblStateItems
        '
        Me.lblStateItems.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblStateItems.Location = New System.Drawing.Point(24, 328)
        Me.lblStateItems.Name = "lblStateItems"
        Me.lblStateItems.Size = New System.Drawing.Size(96, 16)
        Me.lblStateItems.TabIndex = 23
        Me.lblStateItems.Text = "StateStuff"
        Me.lblStateItems.Visible = False
        '
        'tbs
        '
        Me.tbs.Controls.Add(Me.tabAL)
        Me.tbs.Controls.Add(Me.tabDC)
        Me.tbs.Controls.Add(Me.tabFL)
        Me.tbs.Controls.Add(Me.tabGA)
        Me.tbs.Controls.Add(Me.tabHI)
        Me.tbs.Controls.Add(Me.tabIA)
        Me.tbs.Controls.Add(Me.tabIL)
        Me.tbs.Controls.Add(Me.tabMA)
        Me.tbs.Controls.Add(Me.tabMD)
        Me.tbs.Controls.Add(Me.tabMO)
        Me.tbs.Controls.Add(Me.tabMT)
        Me.tbs.Controls.Add(Me.tabNC)
        Me.tbs.Controls.Add(Me.tbsND)
        Me.tbs.Controls.Add(Me.tabNJ)
        Me.tbs.Controls.Add(Me.tabPA)
        Me.tbs.Controls.Add(Me.tabOH)
        Me.tbs.Controls.Add(Me.tabSC)
        Me.tbs.Controls.Add(Me.tabTN)
        Me.tbs.Controls.Add(Me.tabTX)
        Me.tbs.Controls.Add(Me.tabUT)
        Me.tbs.Controls.Add(Me.tabVT)
        Me.tbs.Controls.Add(Me.tavWV)
        Me.tbs.Controls.Add(Me.tabDE)
        Me.tbs.Location = New System.Drawing.Point(119, 320)
        Me.tbs.Name = "tbs"
        Me.tbs.SelectedIndex = 0
        Me.tbs.Size = New System.Drawing.Size(376, 115)
        Me.tbs.TabIndex = 24
        Me.tbs.Visible = False
        '
        'tavWV
        '
        Me.tavWV.Controls.Add(Me.pnlWV)
        Me.tavWV.Location = New System.Drawing.Point(4, 22)
        Me.tavWV.Name = "tavWV"
        Me.tavWV.Size = New System.Drawing.Size(368, 89)
        Me.tavWV.TabIndex = 20
        Me.tavWV.Text = "WV"
        Me.tavWV.UseVisualStyleBackColor = True
        '
        'pnlWV
        '
        Me.pnlWV.Controls.Add(Me.Label10)
        Me.pnlWV.Controls.Add(Me.txtWV_Account)
        Me.pnlWV.Location = New System.Drawing.Point(5, 3)
        Me.pnlWV.Name = "pnlWV"
        Me.pnlWV.Size = New System.Drawing.Size(256, 32)
        Me.pnlWV.TabIndex = 28
        '
        'Label10
        '
        Me.Label10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label10.Location = New System.Drawing.Point(0, 4)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(105, 16)
        Me.Label10.TabIndex = 24
        Me.Label10.Text = "UI Account Number:"
        '
        'txtWV_Account
        '
        Me.txtWV_Account.Location = New System.Drawing.Point(112, 1)
        Me.txtWV_Account.Name = "txtWV_Account"
        Me.txtWV_Account.Size = New System.Drawing.Size(92, 20)
        Me.txtWV_Account.TabIndex = 25
        '
        'tabVT
        '
        Me.tabVT.Controls.Add(Me.pnlVT)
        Me.tabVT.Location = New System.Drawing.Point(4, 22)
        Me.tabVT.Name = "tabVT"
        Me.tabVT.Size = New System.Drawing.Size(368, 89)
        Me.tabVT.TabIndex = 19
        Me.tabVT.Text = "VT"
        Me.tabVT.UseVisualStyleBackColor = True
        '
        'pnlVT
        '
        Me.pnlVT.Controls.Add(Me.Label9)
        Me.pnlVT.Controls.Add(Me.txtVT_Account)
        Me.pnlVT.Location = New System.Drawing.Point(0, 2)
        Me.pnlVT.Name = "pnlVT"
        Me.pnlVT.Size = New System.Drawing.Size(256, 32)
        Me.pnlVT.TabIndex = 27
        '
        'Label9
        '
        Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label9.Location = New System.Drawing.Point(0, 4)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(105, 16)
        Me.Label9.TabIndex = 24
        Me.Label9.Text = "UI Account Number:"
        '
        'txtVT_Account
        '
        Me.txtVT_Account.Location = New System.Drawing.Point(112, 1)
        Me.txtVT_Account.MaxLength = 8
        Me.txtVT_Account.Name = "txtVT_Account"
        Me.txtVT_Account.Size = New System.Drawing.Size(92, 20)
        Me.txtVT_Account.TabIndex = 25
        '
        'tabMT
        '
        Me.tabMT.Controls.Add(Me.pnlMT)
        Me.tabMT.Location = New System.Drawing.Point(4, 22)
        Me.tabMT.Name = "tabMT"
        Me.tabMT.Size = New System.Drawing.Size(368, 89)
        Me.tabMT.TabIndex = 18
        Me.tabMT.Text = "MT"
        Me.tabMT.UseVisualStyleBackColor = True
        '
        'pnlMT
        '
        Me.pnlMT.Controls.Add(Me.Label8)
        Me.pnlMT.Controls.Add(Me.txtMT_AccountNum)
        Me.pnlMT.Controls.Add(Me.chkMT_TestData)
        Me.pnlMT.Location = New System.Drawing.Point(3, 3)
        Me.pnlMT.Name = "pnlMT"
        Me.pnlMT.Size = New System.Drawing.Size(258, 55)
        Me.pnlMT.TabIndex = 28
        '
        'Label8
        '
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label8.Location = New System.Drawing.Point(3, 4)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(148, 16)
        Me.Label8.TabIndex = 29
        Me.Label8.Text = "MT Employer Account Number:"
        '
        'txtMT_AccountNum
        '
        Me.txtMT_AccountNum.Location = New System.Drawing.Point(158, 2)
        Me.txtMT_AccountNum.MaxLength = 10
        Me.txtMT_AccountNum.Name = "txtMT_AccountNum"
        Me.txtMT_AccountNum.Size = New System.Drawing.Size(92, 20)
        Me.txtMT_AccountNum.TabIndex = 28
        '
        'chkMT_TestData
        '
        Me.chkMT_TestData.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkMT_TestData.Location = New System.Drawing.Point(0, 26)
        Me.chkMT_TestData.Name = "chkMT_TestData"
        Me.chkMT_TestData.Size = New System.Drawing.Size(200, 21)
        Me.chkMT_TestData.TabIndex = 27
        Me.chkMT_TestData.Text = "Check, if this is test data."
        '
        'tabHI
        '
        Me.tabHI.Controls.Add(Me.pnlHI)
        Me.tabHI.Location = New System.Drawing.Point(4, 22)
        Me.tabHI.Name = "tabHI"
        Me.tabHI.Size = New System.Drawing.Size(368, 89)
        Me.tabHI.TabIndex = 16
        Me.tabHI.Text = "HI"
        Me.tabHI.UseVisualStyleBackColor = True
        '
        'pnlHI
        '
        Me.pnlHI.Controls.Add(Me.Label7)
        Me.pnlHI.Controls.Add(Me.txtHI_SvNumber)
        Me.pnlHI.Location = New System.Drawing.Point(3, 3)
        Me.pnlHI.Name = "pnlHI"
        Me.pnlHI.Size = New System.Drawing.Size(183, 25)
        Me.pnlHI.TabIndex = 28
        '
        'Label7
        '
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label7.Location = New System.Drawing.Point(0, 4)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(67, 16)
        Me.Label7.TabIndex = 26
        Me.Label7.Text = "SV Number:"
        '
        'txtHI_SvNumber
        '
        Me.txtHI_SvNumber.Location = New System.Drawing.Point(73, 0)
        Me.txtHI_SvNumber.MaxLength = 10
        Me.txtHI_SvNumber.Name = "txtHI_SvNumber"
        Me.txtHI_SvNumber.Size = New System.Drawing.Size(92, 20)
        Me.txtHI_SvNumber.TabIndex = 25
        '
        'tabGA
        '
        Me.tabGA.Controls.Add(Me.pnlGA)
        Me.tabGA.Location = New System.Drawing.Point(4, 22)
        Me.tabGA.Name = "tabGA"
        Me.tabGA.Size = New System.Drawing.Size(368, 89)
        Me.tabGA.TabIndex = 15
        Me.tabGA.Text = "GA"
        Me.tabGA.UseVisualStyleBackColor = True
        '
        'pnlGA
        '
        Me.pnlGA.Controls.Add(Me.chkGA_TestData)
        Me.pnlGA.Location = New System.Drawing.Point(1, 4)
        Me.pnlGA.Name = "pnlGA"
        Me.pnlGA.Size = New System.Drawing.Size(256, 23)
        Me.pnlGA.TabIndex = 28
        '
        'chkGA_TestData
        '
        Me.chkGA_TestData.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkGA_TestData.Location = New System.Drawing.Point(0, 3)
        Me.chkGA_TestData.Name = "chkGA_TestData"
        Me.chkGA_TestData.Size = New System.Drawing.Size(200, 16)
        Me.chkGA_TestData.TabIndex = 27
        Me.chkGA_TestData.Text = "Check, if this is test data."
        '
        'tabAL
        '
        Me.tabAL.Controls.Add(Me.pnlAL)
        Me.tabAL.Location = New System.Drawing.Point(4, 22)
        Me.tabAL.Name = "tabAL"
        Me.tabAL.Size = New System.Drawing.Size(368, 89)
        Me.tabAL.TabIndex = 1
        Me.tabAL.Text = "AL"
        Me.tabAL.UseVisualStyleBackColor = True
        '
        'pnlAL
        '
        Me.pnlAL.Controls.Add(Me.chkAL_Test)
        Me.pnlAL.Controls.Add(Me.lblAL_Account)
        Me.pnlAL.Controls.Add(Me.txtAL_Account)
        Me.pnlAL.Location = New System.Drawing.Point(24, 4)
        Me.pnlAL.Name = "pnlAL"
        Me.pnlAL.Size = New System.Drawing.Size(256, 48)
        Me.pnlAL.TabIndex = 27
        '
        'chkAL_Test
        '
        Me.chkAL_Test.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAL_Test.Location = New System.Drawing.Point(0, 28)
        Me.chkAL_Test.Name = "chkAL_Test"
        Me.chkAL_Test.Size = New System.Drawing.Size(200, 16)
        Me.chkAL_Test.TabIndex = 27
        Me.chkAL_Test.Text = "Check, if this is test data."
        '
        'lblAL_Account
        '
        Me.lblAL_Account.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblAL_Account.Location = New System.Drawing.Point(0, 4)
        Me.lblAL_Account.Name = "lblAL_Account"
        Me.lblAL_Account.Size = New System.Drawing.Size(148, 16)
        Me.lblAL_Account.TabIndex = 26
        Me.lblAL_Account.Text = "AL Employer Account Number:"
        '
        'txtAL_Account
        '
        Me.txtAL_Account.Location = New System.Drawing.Point(156, 0)
        Me.txtAL_Account.MaxLength = 10
        Me.txtAL_Account.Name = "txtAL_Account"
        Me.txtAL_Account.Size = New System.Drawing.Size(92, 20)
        Me.txtAL_Account.TabIndex = 25
        '
        'tabUT
        '
        Me.tabUT.Controls.Add(Me.pnlUT)
        Me.tabUT.Location = New System.Drawing.Point(4, 22)
        Me.tabUT.Name = "tabUT"
        Me.tabUT.Size = New System.Drawing.Size(368, 89)
        Me.tabUT.TabIndex = 0
        Me.tabUT.Text = "UT"
        Me.tabUT.UseVisualStyleBackColor = True
        '
        'pnlUT
        '
        Me.pnlUT.Controls.Add(Me.lblUT_Id)
        Me.pnlUT.Controls.Add(Me.txtUT_Id)
        Me.pnlUT.Location = New System.Drawing.Point(24, 4)
        Me.pnlUT.Name = "pnlUT"
        Me.pnlUT.Size = New System.Drawing.Size(256, 32)
        Me.pnlUT.TabIndex = 26
        '
        'lblUT_Id
        '
        Me.lblUT_Id.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblUT_Id.Location = New System.Drawing.Point(0, 4)
        Me.lblUT_Id.Name = "lblUT_Id"
        Me.lblUT_Id.Size = New System.Drawing.Size(96, 16)
        Me.lblUT_Id.TabIndex = 24
        Me.lblUT_Id.Text = "Utah Id Number:"
        '
        'txtUT_Id
        '
        Me.txtUT_Id.Location = New System.Drawing.Point(100, 0)
        Me.txtUT_Id.MaxLength = 8
        Me.txtUT_Id.Name = "txtUT_Id"
        Me.txtUT_Id.Size = New System.Drawing.Size(92, 20)
        Me.txtUT_Id.TabIndex = 25
        '
        'tabIL
        '
        Me.tabIL.Controls.Add(Me.pnlIL)
        Me.tabIL.Location = New System.Drawing.Point(4, 22)
        Me.tabIL.Name = "tabIL"
        Me.tabIL.Size = New System.Drawing.Size(368, 89)
        Me.tabIL.TabIndex = 2
        Me.tabIL.Text = "IL"
        Me.tabIL.UseVisualStyleBackColor = True
        '
        'pnlIL
        '
        Me.pnlIL.Controls.Add(Me.txtIL_Account)
        Me.pnlIL.Controls.Add(Me.Label2)
        Me.pnlIL.Controls.Add(Me.Label1)
        Me.pnlIL.Controls.Add(Me.rdoIL_Taxable)
        Me.pnlIL.Controls.Add(Me.rdoIL_Reimbursable)
        Me.pnlIL.Location = New System.Drawing.Point(0, 0)
        Me.pnlIL.Name = "pnlIL"
        Me.pnlIL.Size = New System.Drawing.Size(376, 48)
        Me.pnlIL.TabIndex = 2
        Me.pnlIL.Visible = False
        '
        'txtIL_Account
        '
        Me.txtIL_Account.Location = New System.Drawing.Point(144, 8)
        Me.txtIL_Account.MaxLength = 8
        Me.txtIL_Account.Name = "txtIL_Account"
        Me.txtIL_Account.Size = New System.Drawing.Size(92, 20)
        Me.txtIL_Account.TabIndex = 21
        '
        'Label2
        '
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 16)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "IL UI Account Number:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Employer Type:"
        '
        'rdoIL_Taxable
        '
        Me.rdoIL_Taxable.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoIL_Taxable.Location = New System.Drawing.Point(96, 32)
        Me.rdoIL_Taxable.Name = "rdoIL_Taxable"
        Me.rdoIL_Taxable.Size = New System.Drawing.Size(104, 16)
        Me.rdoIL_Taxable.TabIndex = 0
        Me.rdoIL_Taxable.Text = "Taxable Employer"
        '
        'rdoIL_Reimbursable
        '
        Me.rdoIL_Reimbursable.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoIL_Reimbursable.Location = New System.Drawing.Point(216, 32)
        Me.rdoIL_Reimbursable.Name = "rdoIL_Reimbursable"
        Me.rdoIL_Reimbursable.Size = New System.Drawing.Size(140, 16)
        Me.rdoIL_Reimbursable.TabIndex = 1
        Me.rdoIL_Reimbursable.Text = "Reimbursable Employer"
        '
        'tabMD
        '
        Me.tabMD.Controls.Add(Me.pnlMD)
        Me.tabMD.Location = New System.Drawing.Point(4, 22)
        Me.tabMD.Name = "tabMD"
        Me.tabMD.Size = New System.Drawing.Size(368, 89)
        Me.tabMD.TabIndex = 3
        Me.tabMD.Text = "MD"
        Me.tabMD.UseVisualStyleBackColor = True
        '
        'pnlMD
        '
        Me.pnlMD.Controls.Add(Me.chkMD_CorrectedMedia)
        Me.pnlMD.Controls.Add(Me.Label3)
        Me.pnlMD.Controls.Add(Me.txtMD_Account)
        Me.pnlMD.Location = New System.Drawing.Point(-28, 0)
        Me.pnlMD.Name = "pnlMD"
        Me.pnlMD.Size = New System.Drawing.Size(356, 60)
        Me.pnlMD.TabIndex = 29
        '
        'chkMD_CorrectedMedia
        '
        Me.chkMD_CorrectedMedia.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkMD_CorrectedMedia.Location = New System.Drawing.Point(6, 35)
        Me.chkMD_CorrectedMedia.Name = "chkMD_CorrectedMedia"
        Me.chkMD_CorrectedMedia.Size = New System.Drawing.Size(164, 16)
        Me.chkMD_CorrectedMedia.TabIndex = 29
        Me.chkMD_CorrectedMedia.Text = "Returning Corrected Media"
        '
        'Label3
        '
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Location = New System.Drawing.Point(6, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(114, 13)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "MD Employer Account Number:"
        '
        'txtMD_Account
        '
        Me.txtMD_Account.Location = New System.Drawing.Point(120, 4)
        Me.txtMD_Account.MaxLength = 10
        Me.txtMD_Account.Name = "txtMD_Account"
        Me.txtMD_Account.Size = New System.Drawing.Size(92, 20)
        Me.txtMD_Account.TabIndex = 27
        '
        'tabSC
        '
        Me.tabSC.Controls.Add(Me.pnlSC)
        Me.tabSC.Location = New System.Drawing.Point(4, 22)
        Me.tabSC.Name = "tabSC"
        Me.tabSC.Size = New System.Drawing.Size(368, 89)
        Me.tabSC.TabIndex = 4
        Me.tabSC.Text = "SC"
        Me.tabSC.UseVisualStyleBackColor = True
        '
        'pnlSC
        '
        Me.pnlSC.Controls.Add(Me.lblSC_Account)
        Me.pnlSC.Controls.Add(Me.txtSC_Account)
        Me.pnlSC.Location = New System.Drawing.Point(24, 4)
        Me.pnlSC.Name = "pnlSC"
        Me.pnlSC.Size = New System.Drawing.Size(256, 32)
        Me.pnlSC.TabIndex = 28
        '
        'lblSC_Account
        '
        Me.lblSC_Account.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSC_Account.Location = New System.Drawing.Point(0, 4)
        Me.lblSC_Account.Name = "lblSC_Account"
        Me.lblSC_Account.Size = New System.Drawing.Size(148, 16)
        Me.lblSC_Account.TabIndex = 26
        Me.lblSC_Account.Text = "SC Employer Account Number:"
        '
        'txtSC_Account
        '
        Me.txtSC_Account.Location = New System.Drawing.Point(156, 0)
        Me.txtSC_Account.MaxLength = 10
        Me.txtSC_Account.Name = "txtSC_Account"
        Me.txtSC_Account.Size = New System.Drawing.Size(92, 20)
        Me.txtSC_Account.TabIndex = 25
        '
        'tabMA
        '
        Me.tabMA.Controls.Add(Me.pnlMA)
        Me.tabMA.Location = New System.Drawing.Point(4, 22)
        Me.tabMA.Name = "tabMA"
        Me.tabMA.Size = New System.Drawing.Size(368, 89)
        Me.tabMA.TabIndex = 5
        Me.tabMA.Text = "MA"
        Me.tabMA.UseVisualStyleBackColor = True
        '
        'pnlMA
        '
        Me.pnlMA.Controls.Add(Me.chkMA_Amended)
        Me.pnlMA.Location = New System.Drawing.Point(0, 0)
        Me.pnlMA.Name = "pnlMA"
        Me.pnlMA.Size = New System.Drawing.Size(256, 48)
        Me.pnlMA.TabIndex = 28
        '
        'chkMA_Amended
        '
        Me.chkMA_Amended.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkMA_Amended.Location = New System.Drawing.Point(0, 3)
        Me.chkMA_Amended.Name = "chkMA_Amended"
        Me.chkMA_Amended.Size = New System.Drawing.Size(200, 16)
        Me.chkMA_Amended.TabIndex = 27
        Me.chkMA_Amended.Text = "Check, if this is amended filing."
        '
        'tabIA
        '
        Me.tabIA.Controls.Add(Me.pnlIA)
        Me.tabIA.Location = New System.Drawing.Point(4, 22)
        Me.tabIA.Name = "tabIA"
        Me.tabIA.Padding = New System.Windows.Forms.Padding(3)
        Me.tabIA.Size = New System.Drawing.Size(368, 89)
        Me.tabIA.TabIndex = 6
        Me.tabIA.Text = "IA"
        Me.tabIA.UseVisualStyleBackColor = True
        '
        'pnlIA
        '
        Me.pnlIA.Controls.Add(Me.lblIA_Account)
        Me.pnlIA.Controls.Add(Me.txtIA_Account)
        Me.pnlIA.Location = New System.Drawing.Point(24, 4)
        Me.pnlIA.Name = "pnlIA"
        Me.pnlIA.Size = New System.Drawing.Size(256, 32)
        Me.pnlIA.TabIndex = 29
        '
        'lblIA_Account
        '
        Me.lblIA_Account.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblIA_Account.Location = New System.Drawing.Point(0, 4)
        Me.lblIA_Account.Name = "lblIA_Account"
        Me.lblIA_Account.Size = New System.Drawing.Size(148, 16)
        Me.lblIA_Account.TabIndex = 26
        Me.lblIA_Account.Text = "IA Employer Account Number:"
        '
        'txtIA_Account
        '
        Me.txtIA_Account.Location = New System.Drawing.Point(156, 0)
        Me.txtIA_Account.MaxLength = 10
        Me.txtIA_Account.Name = "txtIA_Account"
        Me.txtIA_Account.Size = New System.Drawing.Size(92, 20)
        Me.txtIA_Account.TabIndex = 25
        '
        'tabMO
        '
        Me.tabMO.Controls.Add(Me.pnlMO)
        Me.tabMO.Location = New System.Drawing.Point(4, 22)
        Me.tabMO.Name = "tabMO"
        Me.tabMO.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMO.Size = New System.Drawing.Size(368, 89)
        Me.tabMO.TabIndex = 7
        Me.tabMO.Text = "MO"
        Me.tabMO.UseVisualStyleBackColor = True
        '
        'pnlMO
        '
        Me.pnlMO.Controls.Add(Me.lblMO_Authorization)
        Me.pnlMO.Controls.Add(Me.txtMO_Authorization)
        Me.pnlMO.Location = New System.Drawing.Point(24, 4)
        Me.pnlMO.Name = "pnlMO"
        Me.pnlMO.Size = New System.Drawing.Size(312, 32)
        Me.pnlMO.TabIndex = 30
        '
        'lblMO_Authorization
        '
        Me.lblMO_Authorization.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMO_Authorization.Location = New System.Drawing.Point(0, 4)
        Me.lblMO_Authorization.Name = "lblMO_Authorization"
        Me.lblMO_Authorization.Size = New System.Drawing.Size(191, 16)
        Me.lblMO_Authorization.TabIndex = 26
        Me.lblMO_Authorization.Text = "MO Transmitter/Authorization Number:"
        '
        'txtMO_Authorization
        '
        Me.txtMO_Authorization.Location = New System.Drawing.Point(191, 0)
        Me.txtMO_Authorization.MaxLength = 6
        Me.txtMO_Authorization.Name = "txtMO_Authorization"
        Me.txtMO_Authorization.Size = New System.Drawing.Size(92, 20)
        Me.txtMO_Authorization.TabIndex = 25
        '
        'tabDC
        '
        Me.tabDC.Controls.Add(Me.pnlDC)
        Me.tabDC.Location = New System.Drawing.Point(4, 22)
        Me.tabDC.Name = "tabDC"
        Me.tabDC.Size = New System.Drawing.Size(368, 89)
        Me.tabDC.TabIndex = 8
        Me.tabDC.Text = "DC"
        Me.tabDC.UseVisualStyleBackColor = True
        '
        'pnlDC
        '
        Me.pnlDC.Controls.Add(Me.chkDC_Test)
        Me.pnlDC.Controls.Add(Me.Label6)
        Me.pnlDC.Controls.Add(Me.txtDC_AcctNum)
        Me.pnlDC.Location = New System.Drawing.Point(-9, 3)
        Me.pnlDC.Name = "pnlDC"
        Me.pnlDC.Size = New System.Drawing.Size(312, 74)
        Me.pnlDC.TabIndex = 31
        '
        'chkDC_Test
        '
        Me.chkDC_Test.AutoSize = True
        Me.chkDC_Test.Location = New System.Drawing.Point(8, 31)
        Me.chkDC_Test.Name = "chkDC_Test"
        Me.chkDC_Test.Size = New System.Drawing.Size(144, 17)
        Me.chkDC_Test.TabIndex = 2
        Me.chkDC_Test.Text = "Check, if this is test data."
        Me.chkDC_Test.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(4, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(154, 13)
        Me.Label6.TabIndex = 28
        Me.Label6.Text = "DC Employer Account Number:"
        '
        'txtDC_AcctNum
        '
        Me.txtDC_AcctNum.Location = New System.Drawing.Point(194, 5)
        Me.txtDC_AcctNum.MaxLength = 6
        Me.txtDC_AcctNum.Name = "txtDC_AcctNum"
        Me.txtDC_AcctNum.Size = New System.Drawing.Size(92, 20)
        Me.txtDC_AcctNum.TabIndex = 0
        '
        'tabOH
        '
        Me.tabOH.Controls.Add(Me.pnlOH)
        Me.tabOH.Location = New System.Drawing.Point(4, 22)
        Me.tabOH.Name = "tabOH"
        Me.tabOH.Padding = New System.Windows.Forms.Padding(3)
        Me.tabOH.Size = New System.Drawing.Size(368, 89)
        Me.tabOH.TabIndex = 9
        Me.tabOH.Text = "OH"
        Me.tabOH.UseVisualStyleBackColor = True
        '
        'pnlOH
        '
        Me.pnlOH.Controls.Add(Me.lblOH_Account)
        Me.pnlOH.Controls.Add(Me.txtOH_Account)
        Me.pnlOH.Location = New System.Drawing.Point(24, 4)
        Me.pnlOH.Name = "pnlOH"
        Me.pnlOH.Size = New System.Drawing.Size(256, 32)
        Me.pnlOH.TabIndex = 30
        '
        'lblOH_Account
        '
        Me.lblOH_Account.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOH_Account.Location = New System.Drawing.Point(0, 4)
        Me.lblOH_Account.Name = "lblOH_Account"
        Me.lblOH_Account.Size = New System.Drawing.Size(148, 16)
        Me.lblOH_Account.TabIndex = 26
        Me.lblOH_Account.Text = "OH Employer Account Number:"
        '
        'txtOH_Account
        '
        Me.txtOH_Account.Location = New System.Drawing.Point(156, 0)
        Me.txtOH_Account.MaxLength = 12
        Me.txtOH_Account.Name = "txtOH_Account"
        Me.txtOH_Account.Size = New System.Drawing.Size(92, 20)
        Me.txtOH_Account.TabIndex = 25
        '
        'tabTN
        '
        Me.tabTN.Controls.Add(Me.pnlTN)
        Me.tabTN.Location = New System.Drawing.Point(4, 22)
        Me.tabTN.Name = "tabTN"
        Me.tabTN.Size = New System.Drawing.Size(368, 89)
        Me.tabTN.TabIndex = 10
        Me.tabTN.Text = "TN"
        Me.tabTN.UseVisualStyleBackColor = True
        '
        'pnlTN
        '
        Me.pnlTN.Controls.Add(Me.Label5)
        Me.pnlTN.Controls.Add(Me.txtTN_Account)
        Me.pnlTN.Location = New System.Drawing.Point(4, 4)
        Me.pnlTN.Name = "pnlTN"
        Me.pnlTN.Size = New System.Drawing.Size(256, 48)
        Me.pnlTN.TabIndex = 28
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(0, 4)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(108, 13)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "TN Account Number:"
        '
        'txtTN_Account
        '
        Me.txtTN_Account.Location = New System.Drawing.Point(114, 0)
        Me.txtTN_Account.MaxLength = 10
        Me.txtTN_Account.Name = "txtTN_Account"
        Me.txtTN_Account.Size = New System.Drawing.Size(92, 20)
        Me.txtTN_Account.TabIndex = 25
        '
        'tabTX
        '
        Me.tabTX.Controls.Add(Me.pnlTX)
        Me.tabTX.Location = New System.Drawing.Point(4, 22)
        Me.tabTX.Name = "tabTX"
        Me.tabTX.Padding = New System.Windows.Forms.Padding(3)
        Me.tabTX.Size = New System.Drawing.Size(368, 89)
        Me.tabTX.TabIndex = 11
        Me.tabTX.Text = "TX"
        Me.tabTX.UseVisualStyleBackColor = True
        '
        'pnlTX
        '
        Me.pnlTX.Controls.Add(Me.lblTX_Account)
        Me.pnlTX.Controls.Add(Me.txtTX_Account)
        Me.pnlTX.Location = New System.Drawing.Point(24, 4)
        Me.pnlTX.Name = "pnlTX"
        Me.pnlTX.Size = New System.Drawing.Size(256, 32)
        Me.pnlTX.TabIndex = 30
        '
        'lblTX_Account
        '
        Me.lblTX_Account.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTX_Account.Location = New System.Drawing.Point(0, 4)
        Me.lblTX_Account.Name = "lblTX_Account"
        Me.lblTX_Account.Size = New System.Drawing.Size(148, 16)
        Me.lblTX_Account.TabIndex = 26
        Me.lblTX_Account.Text = "TX Employer Account Number:"
        '
        'txtTX_Account
        '
        Me.txtTX_Account.Location = New System.Drawing.Point(156, 0)
        Me.txtTX_Account.MaxLength = 10
        Me.txtTX_Account.Name = "txtTX_Account"
        Me.txtTX_Account.Size = New System.Drawing.Size(92, 20)
        Me.txtTX_Account.TabIndex = 25
        '
        'tabPA
        '
        Me.tabPA.Controls.Add(Me.pnlPA)
        Me.tabPA.Location = New System.Drawing.Point(4, 22)
        Me.tabPA.Name = "tabPA"
        Me.tabPA.Size = New System.Drawing.Size(368, 89)
        Me.tabPA.TabIndex = 12
        Me.tabPA.Text = "PA"
        Me.tabPA.UseVisualStyleBackColor = True
        '
        'pnlPA
        '
        Me.pnlPA.Controls.Add(Me.lblPA_Account)
        Me.pnlPA.Controls.Add(Me.txtPA_Account)
        Me.pnlPA.Location = New System.Drawing.Point(3, 3)
        Me.pnlPA.Name = "pnlPA"
        Me.pnlPA.Size = New System.Drawing.Size(312, 32)
        Me.pnlPA.TabIndex = 24
        Me.pnlPA.TabStop = True
        '
        'lblPA_Account
        '
        Me.lblPA_Account.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPA_Account.Location = New System.Drawing.Point(3, 7)
        Me.lblPA_Account.Name = "lblPA_Account"
        Me.lblPA_Account.Size = New System.Drawing.Size(148, 16)
        Me.lblPA_Account.TabIndex = 8
        Me.lblPA_Account.Text = "PA UC Account Number:"
        '
        'txtPA_Account
        '
        Me.txtPA_Account.Location = New System.Drawing.Point(155, 3)
        Me.txtPA_Account.MaxLength = 12
        Me.txtPA_Account.Name = "txtPA_Account"
        Me.txtPA_Account.Size = New System.Drawing.Size(104, 20)
        Me.txtPA_Account.TabIndex = 24
        '
        'tabNJ
        '
        Me.tabNJ.Controls.Add(Me.pnlNJ)
        Me.tabNJ.Location = New System.Drawing.Point(4, 22)
        Me.tabNJ.Name = "tabNJ"
        Me.tabNJ.Padding = New System.Windows.Forms.Padding(3)
        Me.tabNJ.Size = New System.Drawing.Size(368, 89)
        Me.tabNJ.TabIndex = 13
        Me.tabNJ.Text = "NJ"
        Me.tabNJ.UseVisualStyleBackColor = True
        '
        'pnlNJ
        '
        Me.pnlNJ.Controls.Add(Me.lblNJ_Mag)
        Me.pnlNJ.Controls.Add(Me.txtNJ_Mag)
        Me.pnlNJ.Location = New System.Drawing.Point(-6, 0)
        Me.pnlNJ.Name = "pnlNJ"
        Me.pnlNJ.Size = New System.Drawing.Size(343, 43)
        Me.pnlNJ.TabIndex = 1006
        Me.pnlNJ.Visible = False
        '
        'lblNJ_Mag
        '
        Me.lblNJ_Mag.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNJ_Mag.Location = New System.Drawing.Point(9, 7)
        Me.lblNJ_Mag.Name = "lblNJ_Mag"
        Me.lblNJ_Mag.Size = New System.Drawing.Size(148, 16)
        Me.lblNJ_Mag.TabIndex = 6
        Me.lblNJ_Mag.Text = "Magnetic Authorization No:"
        '
        'txtNJ_Mag
        '
        Me.txtNJ_Mag.Location = New System.Drawing.Point(161, 3)
        Me.txtNJ_Mag.MaxLength = 12
        Me.txtNJ_Mag.Name = "txtNJ_Mag"
        Me.txtNJ_Mag.Size = New System.Drawing.Size(104, 20)
        Me.txtNJ_Mag.TabIndex = 7
        '
        'tabNC
        '
        Me.tabNC.Controls.Add(Me.pnlNC)
        Me.tabNC.Location = New System.Drawing.Point(4, 22)
        Me.tabNC.Name = "tabNC"
        Me.tabNC.Size = New System.Drawing.Size(368, 89)
        Me.tabNC.TabIndex = 14
        Me.tabNC.Text = "NC"
        Me.tabNC.UseVisualStyleBackColor = True
        '
        'pnlNC
        '
        Me.pnlNC.Controls.Add(Me.lblNC_Remitter)
        Me.pnlNC.Controls.Add(Me.txtNC_Remitter)
        Me.pnlNC.Location = New System.Drawing.Point(3, 3)
        Me.pnlNC.Name = "pnlNC"
        Me.pnlNC.Size = New System.Drawing.Size(225, 39)
        Me.pnlNC.TabIndex = 0
        '
        'lblNC_Remitter
        '
        Me.lblNC_Remitter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNC_Remitter.Location = New System.Drawing.Point(3, 10)
        Me.lblNC_Remitter.Name = "lblNC_Remitter"
        Me.lblNC_Remitter.Size = New System.Drawing.Size(96, 16)
        Me.lblNC_Remitter.TabIndex = 6
        Me.lblNC_Remitter.Text = "Remitter Number:"
        '
        'txtNC_Remitter
        '
        Me.txtNC_Remitter.Location = New System.Drawing.Point(103, 6)
        Me.txtNC_Remitter.MaxLength = 17
        Me.txtNC_Remitter.Name = "txtNC_Remitter"
        Me.txtNC_Remitter.Size = New System.Drawing.Size(104, 20)
        Me.txtNC_Remitter.TabIndex = 7
        '
        'tabFL
        '
        Me.tabFL.Controls.Add(Me.pnlFL)
        Me.tabFL.Location = New System.Drawing.Point(4, 22)
        Me.tabFL.Name = "tabFL"
        Me.tabFL.Padding = New System.Windows.Forms.Padding(3)
        Me.tabFL.Size = New System.Drawing.Size(368, 89)
        Me.tabFL.TabIndex = 17
        Me.tabFL.Text = "FL"
        Me.tabFL.UseVisualStyleBackColor = True
        '
        'pnlFL
        '
        Me.pnlFL.Controls.Add(Me.lblFL_AgentID)
        Me.pnlFL.Controls.Add(Me.txtFL_AgentID)
        Me.pnlFL.Location = New System.Drawing.Point(21, 0)
        Me.pnlFL.Name = "pnlFL"
        Me.pnlFL.Size = New System.Drawing.Size(269, 39)
        Me.pnlFL.TabIndex = 24
        Me.pnlFL.TabStop = True
        '
        'lblFL_AgentID
        '
        Me.lblFL_AgentID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFL_AgentID.Location = New System.Drawing.Point(3, 10)
        Me.lblFL_AgentID.Name = "lblFL_AgentID"
        Me.lblFL_AgentID.Size = New System.Drawing.Size(141, 16)
        Me.lblFL_AgentID.TabIndex = 6
        Me.lblFL_AgentID.Text = "Agent/Employer ID Number:"
        '
        'txtFL_AgentID
        '
        Me.txtFL_AgentID.Location = New System.Drawing.Point(150, 6)
        Me.txtFL_AgentID.MaxLength = 17
        Me.txtFL_AgentID.Name = "txtFL_AgentID"
        Me.txtFL_AgentID.Size = New System.Drawing.Size(104, 20)
        Me.txtFL_AgentID.TabIndex = 24
        '
        'tbsND
        '
        Me.tbsND.Controls.Add(Me.pnlND)
        Me.tbsND.Location = New System.Drawing.Point(4, 22)
        Me.tbsND.Name = "tbsND"
        Me.tbsND.Padding = New System.Windows.Forms.Padding(3)
        Me.tbsND.Size = New System.Drawing.Size(368, 89)
        Me.tbsND.TabIndex = 21
        Me.tbsND.Text = "ND"
        Me.tbsND.UseVisualStyleBackColor = True
        '
        'pnlND
        '
        Me.pnlND.Controls.Add(Me.lblND_ProviderID)
        Me.pnlND.Controls.Add(Me.txtND_ProviderID)
        Me.pnlND.Location = New System.Drawing.Point(6, 6)
        Me.pnlND.Name = "pnlND"
        Me.pnlND.Size = New System.Drawing.Size(199, 43)
        Me.pnlND.TabIndex = 25
        Me.pnlND.TabStop = True
        '
        'lblND_ProviderID
        '
        Me.lblND_ProviderID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblND_ProviderID.Location = New System.Drawing.Point(3, 10)
        Me.lblND_ProviderID.Name = "lblND_ProviderID"
        Me.lblND_ProviderID.Size = New System.Drawing.Size(68, 16)
        Me.lblND_ProviderID.TabIndex = 6
        Me.lblND_ProviderID.Text = "Provider ID :"
        '
        'txtND_ProviderID
        '
        Me.txtND_ProviderID.Location = New System.Drawing.Point(79, 6)
        Me.txtND_ProviderID.MaxLength = 17
        Me.txtND_ProviderID.Name = "txtND_ProviderID"
        Me.txtND_ProviderID.Size = New System.Drawing.Size(104, 20)
        Me.txtND_ProviderID.TabIndex = 24
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(124, 232)
        Me.txtEmail.MaxLength = 40
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(260, 20)
        Me.txtEmail.TabIndex = 29
        '
        'lblEmail
        '
        Me.lblEmail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEmail.Location = New System.Drawing.Point(24, 236)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(96, 16)
        Me.lblEmail.TabIndex = 28
        Me.lblEmail.Text = "Email Address:"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.CheckBox1)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.TextBox1)
        Me.Panel1.Location = New System.Drawing.Point(24, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(256, 48)
        Me.Panel1.TabIndex = 27
        '
        'CheckBox1
        '
        Me.CheckBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox1.Location = New System.Drawing.Point(0, 28)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(200, 16)
        Me.CheckBox1.TabIndex = 27
        Me.CheckBox1.Text = "Check, if this is test data."
        '
        'Label4
        '
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label4.Location = New System.Drawing.Point(0, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(148, 16)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "AL Employer Account Number:"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(156, 0)
        Me.TextBox1.MaxLength = 10
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(92, 20)
        Me.TextBox1.TabIndex = 25
        '
        'rdoInternet
        '
        Me.rdoInternet.AutoSize = True
        Me.rdoInternet.Location = New System.Drawing.Point(283, 295)
        Me.rdoInternet.Name = "rdoInternet"
        Me.rdoInternet.Size = New System.Drawing.Size(88, 17)
        Me.rdoInternet.TabIndex = 30
        Me.rdoInternet.TabStop = True
        Me.rdoInternet.Text = "Internet Filing"
        Me.rdoInternet.UseVisualStyleBackColor = True
        '
        'tabDE
        '
        Me.tabDE.Controls.Add(Me.pnlDE)
        Me.tabDE.Location = New System.Drawing.Point(4, 22)
        Me.tabDE.Name = "tabDE"
        Me.tabDE.Padding = New System.Windows.Forms.Padding(3)
        Me.tabDE.Size = New System.Drawing.Size(368, 89)
        Me.tabDE.TabIndex = 22
        Me.tabDE.Text = "DE"
        Me.tabDE.UseVisualStyleBackColor = True
        '
        'pnlDE
        '
        Me.pnlDE.Controls.Add(Me.lblDE_Account)
        Me.pnlDE.Controls.Add(Me.txtDE_Account)
        Me.pnlDE.Location = New System.Drawing.Point(6, 6)
        Me.pnlDE.Name = "pnlDE"
        Me.pnlDE.Size = New System.Drawing.Size(256, 32)
        Me.pnlDE.TabIndex = 29
        '
        'lblDE_Account
        '
        Me.lblDE_Account.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDE_Account.Location = New System.Drawing.Point(0, 4)
        Me.lblDE_Account.Name = "lblDE_Account"
        Me.lblDE_Account.Size = New System.Drawing.Size(128, 16)
        Me.lblDE_Account.TabIndex = 24
        Me.lblDE_Account.Text = "DE UI Account Number:"
        '
        'txtDE_Account
        '
        Me.txtDE_Account.Location = New System.Drawing.Point(134, 0)
        Me.txtDE_Account.Name = "txtDE_Account"
        Me.txtDE_Account.Size = New System.Drawing.Size(92, 20)
        Me.txtDE_Account.TabIndex = 25
        '
        'frmMM_XX_TransmitterSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(520, 436)
        Me.Controls.Add(Me.rdoInternet)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.txtComputerBrand)
        Me.Controls.Add(Me.txtContactExtension)
        Me.Controls.Add(Me.txtContactTelephone)
        Me.Controls.Add(Me.txtContactName)
        Me.Controls.Add(Me.txtPostalCode)
        Me.Controls.Add(Me.txtCity)
        Me.Controls.Add(Me.txtStreet)
        Me.Controls.Add(Me.txtFEIN)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblEmail)
        Me.Controls.Add(Me.tbs)
        Me.Controls.Add(Me.lblStateItems)
        Me.Controls.Add(Me.rdoCD)
        Me.Controls.Add(Me.rdoDisk)
        Me.Controls.Add(Me.lblMedia)
        Me.Controls.Add(Me.lblDC_Computer)
        Me.Controls.Add(Me.lblExtension)
        Me.Controls.Add(Me.lblTelephone)
        Me.Controls.Add(Me.lblContact)
        Me.Controls.Add(Me.usrState)
        Me.Controls.Add(Me.lblPostalCode)
        Me.Controls.Add(Me.lblState)
        Me.Controls.Add(Me.lblCity)
        Me.Controls.Add(Me.lblStreet)
        Me.Controls.Add(Me.lblFEIN)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmMM_XX_TransmitterSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Magnetic-Media / Electronic-Filing Transmitter"
        Me.tbs.ResumeLayout(False)
        Me.tavWV.ResumeLayout(False)
        Me.pnlWV.ResumeLayout(False)
        Me.pnlWV.PerformLayout()
        Me.tabVT.ResumeLayout(False)
        Me.pnlVT.ResumeLayout(False)
        Me.pnlVT.PerformLayout()
        Me.tabMT.ResumeLayout(False)
        Me.pnlMT.ResumeLayout(False)
        Me.pnlMT.PerformLayout()
        Me.tabHI.ResumeLayout(False)
        Me.pnlHI.ResumeLayout(False)
        Me.pnlHI.PerformLayout()
        Me.tabGA.ResumeLayout(False)
        Me.pnlGA.ResumeLayout(False)
        Me.tabAL.ResumeLayout(False)
        Me.pnlAL.ResumeLayout(False)
        Me.pnlAL.PerformLayout()
        Me.tabUT.ResumeLayout(False)
        Me.pnlUT.ResumeLayout(False)
        Me.pnlUT.PerformLayout()
        Me.tabIL.ResumeLayout(False)
        Me.pnlIL.ResumeLayout(False)
        Me.pnlIL.PerformLayout()
        Me.tabMD.ResumeLayout(False)
        Me.pnlMD.ResumeLayout(False)
        Me.pnlMD.PerformLayout()
        Me.tabSC.ResumeLayout(False)
        Me.pnlSC.ResumeLayout(False)
        Me.pnlSC.PerformLayout()
        Me.tabMA.ResumeLayout(False)
        Me.pnlMA.ResumeLayout(False)
        Me.tabIA.ResumeLayout(False)
        Me.pnlIA.ResumeLayout(False)
        Me.pnlIA.PerformLayout()
        Me.tabMO.ResumeLayout(False)
        Me.pnlMO.ResumeLayout(False)
        Me.pnlMO.PerformLayout()
        Me.tabDC.ResumeLayout(False)
        Me.pnlDC.ResumeLayout(False)
        Me.pnlDC.PerformLayout()
        Me.tabOH.ResumeLayout(False)
        Me.pnlOH.ResumeLayout(False)
        Me.pnlOH.PerformLayout()
        Me.tabTN.ResumeLayout(False)
        Me.pnlTN.ResumeLayout(False)
        Me.pnlTN.PerformLayout()
        Me.tabTX.ResumeLayout(False)
        Me.pnlTX.ResumeLayout(False)
        Me.pnlTX.PerformLayout()
        Me.tabPA.ResumeLayout(False)
        Me.pnlPA.ResumeLayout(False)
        Me.pnlPA.PerformLayout()
        Me.tabNJ.ResumeLayout(False)
        Me.pnlNJ.ResumeLayout(False)
        Me.pnlNJ.PerformLayout()
        Me.tabNC.ResumeLayout(False)
        Me.pnlNC.ResumeLayout(False)
        Me.pnlNC.PerformLayout()
        Me.tabFL.ResumeLayout(False)
        Me.pnlFL.ResumeLayout(False)
        Me.pnlFL.PerformLayout()
        Me.tbsND.ResumeLayout(False)
        Me.pnlND.ResumeLayout(False)
        Me.pnlND.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.tabDE.ResumeLayout(False)
        Me.pnlDE.ResumeLayout(False)
        Me.pnlDE.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
