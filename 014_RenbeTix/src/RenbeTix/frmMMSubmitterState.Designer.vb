Namespace RenbeTix
Partial Class frmMMSubmitterState
    Inherits System.Windows.Forms.Form
    Private _alLoaded As Boolean = False
    Private _azLoaded As Boolean = False
    Private _caLoaded As Boolean = False
    Private _dcLoaded As Boolean = False
    Private _flLoaded As Boolean = False
    Private _gaLoaded As Boolean = False
    Private _iaLoaded As Boolean = False
    Private _ilLoaded As Boolean = False
    Private _laLoaded As Boolean = False
    Private _kyLoaded As Boolean = False
    Private _mdLoaded As Boolean = False
    Private _moLoaded As Boolean = False
    Private _ncLoaded As Boolean = False
    Private _nhLoaded As Boolean = False
    Private _njLoaded As Boolean = False
    Private _nvLoaded As Boolean = False
    Private _nyLoaded As Boolean = False
    Private _ohLoaded As Boolean = False
    Private _paLoaded As Boolean = False
    Private _stateFlag20 As Boolean = False
    Private _stateFlag21 As Boolean = False
    Private _stateFlag22 As Boolean = False
    Private _stateFlag23 As Boolean = False
    Private _stateFlag24 As Boolean = False

    Private _components As System.ComponentModel.IContainer
    Friend WithEvents txtCA_DE166_Inventory As System.Windows.Forms.TextBox
    Friend WithEvents lblCA_DE166_Inventory As System.Windows.Forms.Label
    Friend WithEvents tabNH As System.Windows.Forms.TabPage
    Friend WithEvents pnlNH As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNH_Account As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents tabNV As System.Windows.Forms.TabPage
    Friend WithEvents pnlNV As System.Windows.Forms.Panel
    Friend WithEvents chkNV_Test As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNV_Account As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents txtFL_AgentId As System.Windows.Forms.TextBox
    Friend WithEvents lblFL_AgentId As System.Windows.Forms.Label
    Friend WithEvents lblCA_Verbiage As System.Windows.Forms.Label
    Friend WithEvents chkCA_Test As System.Windows.Forms.CheckBox
    Friend WithEvents rdoCA_CDR As System.Windows.Forms.RadioButton
    Friend WithEvents grpCA_Media As System.Windows.Forms.GroupBox
    Friend WithEvents rdoCA_Disk As System.Windows.Forms.RadioButton
    Friend WithEvents txtNC_Remitter As System.Windows.Forms.TextBox
    Friend WithEvents lblNC_Remitter As System.Windows.Forms.Label
    Friend WithEvents grpNY_Media As System.Windows.Forms.GroupBox
    Friend WithEvents rdoNY_Disk As System.Windows.Forms.RadioButton
    Friend WithEvents rdoNY_CD As System.Windows.Forms.RadioButton
    Friend WithEvents chkNY_Test As System.Windows.Forms.CheckBox
    Friend WithEvents lblNY_Verbiage As System.Windows.Forms.Label
    Friend WithEvents grpVA_Media As System.Windows.Forms.GroupBox
    Friend WithEvents rdoVA_Disk As System.Windows.Forms.RadioButton
    Friend WithEvents rdoVA_CD As System.Windows.Forms.RadioButton
    Friend WithEvents lblVA_Verbiage As System.Windows.Forms.Label
    Friend WithEvents lst As System.Windows.Forms.ListBox
    Friend WithEvents pnlCA As System.Windows.Forms.Panel
    Friend WithEvents pnlFL As System.Windows.Forms.Panel
    Friend WithEvents pnlAL As System.Windows.Forms.Panel
    Friend WithEvents lblAL_UI_Title As System.Windows.Forms.Label
    Friend WithEvents lblNC_Title_UI As System.Windows.Forms.Label
    Friend WithEvents pnlNC As System.Windows.Forms.Panel
    Friend WithEvents lblNC As System.Windows.Forms.Label
    Friend WithEvents lblFL_Title_UI As System.Windows.Forms.Label
    Friend WithEvents lblFL As System.Windows.Forms.Label
    Friend WithEvents lblCA As System.Windows.Forms.Label
    Friend WithEvents lblAL As System.Windows.Forms.Label
    Friend WithEvents pnlNY As System.Windows.Forms.Panel
    Friend WithEvents lblNY As System.Windows.Forms.Label
    Friend WithEvents pnlVA As System.Windows.Forms.Panel
    Friend WithEvents lblVA As System.Windows.Forms.Label
    Friend WithEvents pnlNone As System.Windows.Forms.Panel
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents lblNone_Title As System.Windows.Forms.Label
    Friend WithEvents lblAL_Computer As System.Windows.Forms.Label
    Friend WithEvents txtAL_Computer As System.Windows.Forms.TextBox
    Friend WithEvents chkAL_Test As System.Windows.Forms.CheckBox
    Friend WithEvents lblAL_Account As System.Windows.Forms.Label
    Friend WithEvents txtAL_Account As System.Windows.Forms.TextBox
    Friend WithEvents pnlMD As System.Windows.Forms.Panel
    Friend WithEvents lblMD_Account As System.Windows.Forms.Label
    Friend WithEvents txtMD_Account As System.Windows.Forms.TextBox
    Friend WithEvents chkMD_Corrected As System.Windows.Forms.CheckBox
    Friend WithEvents lblMD As System.Windows.Forms.Label
    Friend WithEvents lblMD_UI_Title As System.Windows.Forms.Label
    Friend WithEvents pnlSC As System.Windows.Forms.Panel
    Friend WithEvents lblSC_Account As System.Windows.Forms.Label
    Friend WithEvents txtSC_Account As System.Windows.Forms.TextBox
    Friend WithEvents lblSC As System.Windows.Forms.Label
    Friend WithEvents lblSC_UI_Title As System.Windows.Forms.Label
    Friend WithEvents pnlPA As System.Windows.Forms.Panel
    Friend WithEvents lblPA_Account As System.Windows.Forms.Label
    Friend WithEvents txtPA_Account As System.Windows.Forms.TextBox
    Friend WithEvents lblPA As System.Windows.Forms.Label
    Friend WithEvents lblPA_UI_Title As System.Windows.Forms.Label
    Friend WithEvents pnlNJ As System.Windows.Forms.Panel
    Friend WithEvents lblNJ_Mag As System.Windows.Forms.Label
    Friend WithEvents txtNJ_Mag As System.Windows.Forms.TextBox
    Friend WithEvents lblNJ As System.Windows.Forms.Label
    Friend WithEvents lblNJ_UI_Title As System.Windows.Forms.Label
    Friend WithEvents pnlKY As System.Windows.Forms.Panel
    Friend WithEvents lblKY_Account As System.Windows.Forms.Label
    Friend WithEvents txtKY_Account As System.Windows.Forms.TextBox
    Friend WithEvents lblKY As System.Windows.Forms.Label
    Friend WithEvents lblKY_UI_Title As System.Windows.Forms.Label
    Friend WithEvents pnlIL As System.Windows.Forms.Panel
    Friend WithEvents lblIL As System.Windows.Forms.Label
    Friend WithEvents lblIL_UI_Title As System.Windows.Forms.Label
    Friend WithEvents rdoIL_Disk As System.Windows.Forms.RadioButton
    Friend WithEvents rdoIL_Modem As System.Windows.Forms.RadioButton
    Friend WithEvents grpIL_FilingType As System.Windows.Forms.GroupBox
    Friend WithEvents grpIL_Employer As System.Windows.Forms.GroupBox
    Friend WithEvents rdoIL_Reimbursable As System.Windows.Forms.RadioButton
    Friend WithEvents rdoIL_Taxable As System.Windows.Forms.RadioButton
    Friend WithEvents lblIL_Account As System.Windows.Forms.Label
    Friend WithEvents txtIL_Account As System.Windows.Forms.TextBox
    Friend WithEvents pnlOH As System.Windows.Forms.Panel
    Friend WithEvents lblOH_Account As System.Windows.Forms.Label
    Friend WithEvents txtOH_Account As System.Windows.Forms.TextBox
    Friend WithEvents lblOH As System.Windows.Forms.Label
    Friend WithEvents lblOH_UI_Title As System.Windows.Forms.Label
    Friend WithEvents pnlWA As System.Windows.Forms.Panel
    Friend WithEvents lblWA_Computer As System.Windows.Forms.Label
    Friend WithEvents txtWA_Computer As System.Windows.Forms.TextBox
    Friend WithEvents lblWA As System.Windows.Forms.Label
    Friend WithEvents lblWA_UI_Title As System.Windows.Forms.Label
    Friend WithEvents tbs As System.Windows.Forms.TabControl
    Friend WithEvents tabAL As System.Windows.Forms.TabPage
    Friend WithEvents tabCA As System.Windows.Forms.TabPage
    Friend WithEvents tabFL As System.Windows.Forms.TabPage
    Friend WithEvents tabIL As System.Windows.Forms.TabPage
    Friend WithEvents tabKY As System.Windows.Forms.TabPage
    Friend WithEvents tabMD As System.Windows.Forms.TabPage
    Friend WithEvents tabNJ As System.Windows.Forms.TabPage
    Friend WithEvents tabNY As System.Windows.Forms.TabPage
    Friend WithEvents tabNone As System.Windows.Forms.TabPage
    Friend WithEvents tabNC As System.Windows.Forms.TabPage
    Friend WithEvents tabOH As System.Windows.Forms.TabPage
    Friend WithEvents tabPA As System.Windows.Forms.TabPage
    Friend WithEvents tabSC As System.Windows.Forms.TabPage
    Friend WithEvents tabVA As System.Windows.Forms.TabPage
    Friend WithEvents tabWA As System.Windows.Forms.TabPage
    Friend WithEvents tabLA As System.Windows.Forms.TabPage
    Friend WithEvents pnlLA As System.Windows.Forms.Panel
    Friend WithEvents lblLA_Account As System.Windows.Forms.Label
    Friend WithEvents txtLA_Account As System.Windows.Forms.TextBox
    Friend WithEvents lblLA As System.Windows.Forms.Label
    Friend WithEvents lblLA_UI_Title As System.Windows.Forms.Label
    Friend WithEvents tabAZ As System.Windows.Forms.TabPage
    Friend WithEvents pnlAZ As System.Windows.Forms.Panel
    Friend WithEvents lblAZ_Account As System.Windows.Forms.Label
    Friend WithEvents txtAZ_Account As System.Windows.Forms.TextBox
    Friend WithEvents lblAZ As System.Windows.Forms.Label
    Friend WithEvents lblAZ_UI_Title As System.Windows.Forms.Label
    Friend WithEvents tabTN As System.Windows.Forms.TabPage
    Friend WithEvents lblTN_Account As System.Windows.Forms.Label
    Friend WithEvents txtTN_Account As System.Windows.Forms.TextBox
    Friend WithEvents lblTN As System.Windows.Forms.Label
    Friend WithEvents lblTN_UI_Title As System.Windows.Forms.Label
    Friend WithEvents pnlTN As System.Windows.Forms.Panel
    Friend WithEvents tabMO As System.Windows.Forms.TabPage
    Friend WithEvents pnlMO As System.Windows.Forms.Panel
    Friend WithEvents lblMO_TransmitterNo As System.Windows.Forms.Label
    Friend WithEvents txtMO_TransmitterNo As System.Windows.Forms.TextBox
    Friend WithEvents lblMO As System.Windows.Forms.Label
    Friend WithEvents lblMO_UI_Title As System.Windows.Forms.Label
    Friend WithEvents tabGA As System.Windows.Forms.TabPage
    Friend WithEvents pnlGA As System.Windows.Forms.Panel
    Friend WithEvents lblGA_UI_Media As System.Windows.Forms.Label
    Friend WithEvents txtGA_UI_Media As System.Windows.Forms.TextBox
    Friend WithEvents chkGA_UI_Test As System.Windows.Forms.CheckBox
    Friend WithEvents lblGA As System.Windows.Forms.Label
    Friend WithEvents lblGA_UI_Title As System.Windows.Forms.Label
    Friend WithEvents tabIA As System.Windows.Forms.TabPage
    Friend WithEvents pnlIA As System.Windows.Forms.Panel
    Friend WithEvents lblIA As System.Windows.Forms.Label
    Friend WithEvents lblIA_UI_Title As System.Windows.Forms.Label
    Friend WithEvents lblIA_Computer As System.Windows.Forms.Label
    Friend WithEvents txtIA_Computer As System.Windows.Forms.TextBox
    Friend WithEvents lblIA_Account As System.Windows.Forms.Label
    Friend WithEvents txtIA_Account As System.Windows.Forms.TextBox
    Friend WithEvents tabTX As System.Windows.Forms.TabPage
    Friend WithEvents pnlTX As System.Windows.Forms.Panel
    Friend WithEvents lblTX_Computer As System.Windows.Forms.Label
    Friend WithEvents txtTX_Computer As System.Windows.Forms.TextBox
    Friend WithEvents lblTX As System.Windows.Forms.Label
    Friend WithEvents lblTX_UI_Title As System.Windows.Forms.Label
    Friend WithEvents lblTX_Account As System.Windows.Forms.Label
    Friend WithEvents txtTX_Account As System.Windows.Forms.TextBox
    Friend WithEvents grpTX_Media As System.Windows.Forms.GroupBox
    Friend WithEvents rdoTX_CD As System.Windows.Forms.RadioButton
    Friend WithEvents rdoTX_Disk As System.Windows.Forms.RadioButton
    Friend WithEvents tabDC As System.Windows.Forms.TabPage
    Friend WithEvents pnlDC As System.Windows.Forms.Panel
    Friend WithEvents lblDC_Account As System.Windows.Forms.Label
    Friend WithEvents txtDC_Account As System.Windows.Forms.TextBox
    Friend WithEvents chkDC_Test As System.Windows.Forms.CheckBox
    Friend WithEvents lblDC_Computer As System.Windows.Forms.Label
    Friend WithEvents txtDC_Computer As System.Windows.Forms.TextBox
    Friend WithEvents lblDC As System.Windows.Forms.Label
    Friend WithEvents lblDC_Title As System.Windows.Forms.Label
    Friend WithEvents grpDC_Media As System.Windows.Forms.GroupBox
    Friend WithEvents rdoDC_Disk As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDC_CD As System.Windows.Forms.RadioButton
    Friend WithEvents txtVA_VECMM001_Inventory As System.Windows.Forms.TextBox
    Friend WithEvents lblVA_VECMM001_Inventory As System.Windows.Forms.Label
    Friend WithEvents txtLA_Volume As System.Windows.Forms.TextBox
    Friend WithEvents lblLA_Volume As System.Windows.Forms.Label

    Public Sub New(ByVal ao_Location As System.Drawing.Point)
        InitializeComponent()
        Me.Top = ao_Location.Y + 30
        Me.Left = ao_Location.X + 30
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
End Namespace
