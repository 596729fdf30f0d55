Namespace RenbeTix
Partial Public Class frmRcMod
    Inherits System.Windows.Forms.Form

    Private WithEvents ErrorNotifier As System.Windows.Forms.ErrorProvider

    Friend Sub New(ByVal recipient As Reports.Recipient)
        _canEdit = True
        _canPrint = True
        _lastIndex = 0
        _addressLoaded = False
        _isPrinterReady = False
        _accountLoaded = False
        _compNeedsRefresh = False
        _isDirty = False
        _isFormDirty = False
        _dedLoaded = False
        _isPersonalEnabled = False
        _isJobsEnabled = False
        _customLoaded = False
        _isGroupsEnabled = False
        _capitalizeNames = True
        ErrorNotifier = New System.Windows.Forms.ErrorProvider()
        InitializeComponent()
        MdiParent = Reports.AppState.MainForm
        _recipient = recipient
        lsvCmp.Width = pnlCmpSize.Width
        lsvCmp.Columns(0).Width = CInt(lsvCmp.Width * 0.704225352112676)
        lsvCmp.Columns(1).Width = CInt(lsvCmp.Width * 0.28169014084507044)
        lsvTax.Width = pnlTaxSize.Width
        lsvTax.Columns(0).Width = CInt(lsvTax.Width * 0.704225352112676)
        lsvTax.Columns(1).Width = CInt(lsvTax.Width * 0.28169014084507044)
        lsvDed.Width = pnlDedSize.Width
        lsvDed.Columns(0).Width = CInt(lsvDed.Width * 0.704225352112676)
        lsvDed.Columns(1).Width = CInt(lsvDed.Width * 0.28169014084507044)
        lsvDD.Width = pnlDDSize.Width
        lsvDD.Columns(1).Width = CInt(lsvDD.Width * 0.32679738562091504)
        lsvDD.Columns(2).Width = CInt(lsvDD.Width * 0.39215686274509803)
        lsvDD.Columns(3).Width = CInt(lsvDD.Width * 0.26143790849673204)
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents cboSuffix As System.Windows.Forms.ComboBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents cboPrefix As System.Windows.Forms.ComboBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents cboStatus As System.Windows.Forms.ComboBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblSSAN As System.Windows.Forms.Label
    Friend WithEvents txtSSAN As System.Windows.Forms.TextBox
    Friend WithEvents lblSuffix As System.Windows.Forms.Label
    Friend WithEvents lblPrefix As System.Windows.Forms.Label
    Friend WithEvents lblMiddleName As System.Windows.Forms.Label
    Friend WithEvents txtMiddleName As System.Windows.Forms.TextBox
    Friend WithEvents lblFirstName As System.Windows.Forms.Label
    Friend WithEvents txtFirstName As System.Windows.Forms.TextBox
    Friend WithEvents lblLastName As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtLastName As System.Windows.Forms.TextBox
    Friend WithEvents chkDefaultRc As System.Windows.Forms.CheckBox
    Friend WithEvents lblFederalEIN As System.Windows.Forms.Label
    Friend WithEvents txtFederalEIN As System.Windows.Forms.TextBox

    Friend WithEvents MainTabs As System.Windows.Forms.TabControl
    Friend WithEvents tabAddress As System.Windows.Forms.TabPage
    Friend WithEvents tabPersonal As System.Windows.Forms.TabPage
    Friend WithEvents tabTaxes As System.Windows.Forms.TabPage
    Friend WithEvents tabDeductions As System.Windows.Forms.TabPage
    Friend WithEvents tabNotes As System.Windows.Forms.TabPage
    Friend WithEvents tabDirectDeposit As System.Windows.Forms.TabPage
    Friend WithEvents tabCompensations As System.Windows.Forms.TabPage
    Friend WithEvents btnAddressAdvanced As System.Windows.Forms.Button
    Friend WithEvents txtAddressCity As System.Windows.Forms.TextBox
    Friend WithEvents txtAddressPostalCode As System.Windows.Forms.TextBox
    Friend WithEvents lblAddressPostalCode As System.Windows.Forms.Label
    Friend WithEvents usrAddressState As RenbeTix.Controls.StatePicker
    Friend WithEvents lblAddressState As System.Windows.Forms.Label
    Friend WithEvents lblAddressCity As System.Windows.Forms.Label

    Friend WithEvents dtpPersonalDateOfBirth As RenbeTix.Controls.DatePicker
    Friend WithEvents lblPersonalDateOfBirth As System.Windows.Forms.Label
    Friend WithEvents rdoPersonalSexFemale As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPersonalSexMale As System.Windows.Forms.RadioButton
    Friend WithEvents lblPersonalSex As System.Windows.Forms.Label
    Friend WithEvents txtPersonalEmailAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblPersonalEmailAddress As System.Windows.Forms.Label
    Friend WithEvents txtPersonalContactName As System.Windows.Forms.TextBox
    Friend WithEvents lblPersonalContactName As System.Windows.Forms.Label
    Friend WithEvents txtPersonalEmergencyPhone As System.Windows.Forms.TextBox
    Friend WithEvents lblPersonalEmergencyPhone As System.Windows.Forms.Label
    Friend WithEvents txtPersonalSpouseName As System.Windows.Forms.TextBox
    Friend WithEvents lblPersonalSpouseName As System.Windows.Forms.Label
    Friend WithEvents txtPersonalHomePhone As System.Windows.Forms.TextBox
    Friend WithEvents lblPersonalHomePhone As System.Windows.Forms.Label
    Friend WithEvents txtAddressStreet2 As System.Windows.Forms.TextBox
End Class
End Namespace
