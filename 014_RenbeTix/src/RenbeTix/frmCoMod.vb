' Declares the fields of the frmCoMod Windows Forms dialog. These are references to its tab pages,
' text boxes, labels, combo boxes, check boxes, radio buttons, group boxes, panels and buttons,
' including several controls of RenbeTix.Controls types. It also declares private Boolean, String,
' Integer and enum fields that hold state for one dialog instance. The only code that runs here is
' the ErrorProvider's field initializer. Every control field is declared WithEvents, so any method
' of the class that names one in a Handles clause is wired to that control's events whenever the
' field is assigned. The two Shared fields at the end hold one value for all instances of the
' form.
Imports System.ComponentModel
Imports RenbeTix.Support

Namespace RenbeTix
    Partial Public Class frmCoMod
        Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

        ''' <summary>
        ''' A field initializer creates the ErrorProvider, so it exists as soon as the form object
        ''' is constructed, before the constructor body runs past the base-class call. It uses the
        ''' parameterless constructor, so it is not passed to _components and has no
        ''' ContainerControl set at creation. Because the field is Private WithEvents, only this
        ''' class can replace it or handle its events through Handles clauses.
        ''' </summary>
        Private WithEvents _erp As System.Windows.Forms.ErrorProvider = New System.Windows.Forms.ErrorProvider()

        ''' <summary>
        ''' Friend access lets any code in the same assembly read or replace these control
        ''' references, not just this form. Because they are WithEvents, assigning a new control
        ''' moves Handles-clause handlers from the old instance to the new one. Assigning Nothing
        ''' detaches those handlers.
        ''' </summary>
        Friend WithEvents txtContactTitle As System.Windows.Forms.TextBox
        Friend WithEvents lblContactTitle As System.Windows.Forms.Label
        Friend WithEvents chkDDRemoveDashes As System.Windows.Forms.CheckBox
        Friend WithEvents txtSettingsNameControl As System.Windows.Forms.TextBox
        Friend WithEvents lblSettingsNameControl As System.Windows.Forms.Label
        Friend WithEvents txtFederalSSAN As System.Windows.Forms.TextBox
        Friend WithEvents lblFederalSSAN As System.Windows.Forms.Label
        Friend WithEvents txtPrepPTIN As System.Windows.Forms.TextBox
        Friend WithEvents lblPrepPTIN As System.Windows.Forms.Label
        Friend WithEvents txtPrepEmail As System.Windows.Forms.TextBox
        Friend WithEvents lblPrepEmail As System.Windows.Forms.Label
        Friend WithEvents lblSignEfilePIN As System.Windows.Forms.Label
        Friend WithEvents txtSignEfilePIN As System.Windows.Forms.TextBox
        Friend WithEvents grpSign As System.Windows.Forms.GroupBox
        Friend WithEvents grpSign94x As System.Windows.Forms.GroupBox
        Friend WithEvents btnSignPINReg As System.Windows.Forms.Button
        ''' <summary>
        ''' usrAddressState is typed as StatePicker from RenbeTix.Controls rather than a standard
        ''' WinForms control, so the members and events code can use on it come from that type.
        ''' </summary>
        Friend WithEvents usrAddressState As RenbeTix.Controls.StatePicker
        Friend WithEvents txtAddressPostalCode As System.Windows.Forms.TextBox
        Friend WithEvents lblContactName As System.Windows.Forms.Label
        Friend WithEvents txtContactName As System.Windows.Forms.TextBox
        Friend WithEvents btnOK As System.Windows.Forms.Button
        ''' <summary>
        ''' The tab* fields in this list are TabPage objects, and a TabPage is shown only while it
        ''' belongs to a TabControl's TabPages collection. Setting a page's Visible property does
        ''' not hide its tab. Hiding or restoring a page therefore means removing it from, or
        ''' inserting it into, that collection.
        ''' </summary>
        Friend WithEvents MainTabs As System.Windows.Forms.TabControl
        Friend WithEvents tabContact As System.Windows.Forms.TabPage
        Friend WithEvents tabAddress As System.Windows.Forms.TabPage
        Friend WithEvents lblName As System.Windows.Forms.Label
        Friend WithEvents txtName As System.Windows.Forms.TextBox
        Friend WithEvents btnCancel As System.Windows.Forms.Button
        Friend WithEvents btnHelp As System.Windows.Forms.Button
        Friend WithEvents txtAddressCity As System.Windows.Forms.TextBox
        Friend WithEvents lblAddressCity As System.Windows.Forms.Label
        Friend WithEvents txtContactEmail As System.Windows.Forms.TextBox
        Friend WithEvents txtContactFax As System.Windows.Forms.TextBox
        Friend WithEvents txtContactTelephone As System.Windows.Forms.TextBox
        Friend WithEvents btnAddressAdvanced As System.Windows.Forms.Button
        Friend WithEvents tabNotes As System.Windows.Forms.TabPage
        Friend WithEvents txtNotes As System.Windows.Forms.TextBox
        Friend WithEvents btnNotesNew As System.Windows.Forms.Button
        Friend WithEvents btnNotesPrint As System.Windows.Forms.Button
        Friend WithEvents tabFederal As System.Windows.Forms.TabPage
        Friend WithEvents tabState As System.Windows.Forms.TabPage
        Friend WithEvents txtFederalEIN As System.Windows.Forms.TextBox
        Friend WithEvents lblFederalEIN As System.Windows.Forms.Label
        Friend WithEvents lblFederalType As System.Windows.Forms.Label
        Friend WithEvents cboFederalType As System.Windows.Forms.ComboBox
        Friend WithEvents chkFederalRound As System.Windows.Forms.CheckBox
        Friend WithEvents lblAddressPostalCode As System.Windows.Forms.Label
        Friend WithEvents lblAddressState As System.Windows.Forms.Label
        Friend WithEvents cboState As System.Windows.Forms.ComboBox
        Friend WithEvents lblStateTaxState As System.Windows.Forms.Label
        Friend WithEvents btnStateAdd As System.Windows.Forms.Button
        Friend WithEvents txtStateUI As System.Windows.Forms.TextBox
        Friend WithEvents txtStateWH As System.Windows.Forms.TextBox
        Friend WithEvents btnStateRemove As System.Windows.Forms.Button

        'Required by the Windows Form Designer
        Private _components As System.ComponentModel.IContainer

        Friend WithEvents tabDirectDeposit As System.Windows.Forms.TabPage
        ''' <summary>
        ''' grdState is the Grid type from RenbeTix.Controls, so its rows, cells and events are
        ''' whatever that type exposes, not a standard WinForms grid's.
        ''' </summary>
        Friend WithEvents grdState As RenbeTix.Controls.Grid
        Friend WithEvents chkState As System.Windows.Forms.CheckBox
        Friend WithEvents btnFederalAdvanced As System.Windows.Forms.Button
        Friend WithEvents tabSettings As System.Windows.Forms.TabPage
        Friend WithEvents lblRetireName As System.Windows.Forms.Label
        Friend WithEvents txtRetireName As System.Windows.Forms.TextBox
        Friend WithEvents txtRetireAccount As System.Windows.Forms.TextBox
        Friend WithEvents lblRetireAccount As System.Windows.Forms.Label
        Friend WithEvents txtRetireAdministrator As System.Windows.Forms.TextBox
        Friend WithEvents lblRetireAdministrator As System.Windows.Forms.Label
        Friend WithEvents txtRetirePhone As System.Windows.Forms.TextBox
        Friend WithEvents lblRetirePhone As System.Windows.Forms.Label
        Friend WithEvents tabRetire As System.Windows.Forms.TabPage
        Friend WithEvents txtAddressStreet2 As System.Windows.Forms.TextBox
        Friend WithEvents lblAddressStreet2 As System.Windows.Forms.Label
        Friend WithEvents txtAddressStreet1 As System.Windows.Forms.TextBox
        Friend WithEvents lblAddressStreet1 As System.Windows.Forms.Label
        Friend WithEvents lblContactEmail As System.Windows.Forms.Label
        Friend WithEvents lblContactFax As System.Windows.Forms.Label
        Friend WithEvents lblContactTelephone As System.Windows.Forms.Label
        Friend WithEvents lblStateUI As System.Windows.Forms.Label
        Friend WithEvents lblStateWH As System.Windows.Forms.Label
        Friend WithEvents lblSettingsNameFormat As System.Windows.Forms.Label
        Friend WithEvents cboSettingsNameFormat As System.Windows.Forms.ComboBox
        Friend WithEvents lblSettingsDateFormat As System.Windows.Forms.Label
        Friend WithEvents cboSettingsDateFormat As System.Windows.Forms.ComboBox
        Friend WithEvents chkSettingsAfterTheFact As System.Windows.Forms.CheckBox
        Friend WithEvents chkSettingsZeroNetPay As System.Windows.Forms.CheckBox
        Friend WithEvents chkSettingsMinWage As System.Windows.Forms.CheckBox
        Friend WithEvents lblSettingsMinWage As System.Windows.Forms.Label
        Friend WithEvents txtSettingsMinWage As System.Windows.Forms.TextBox
        Friend WithEvents chkSettingsNegativeNetPay As System.Windows.Forms.CheckBox
        Friend WithEvents chkSettingsBackup As System.Windows.Forms.CheckBox
        Friend WithEvents chkSettingsAddIncomes As System.Windows.Forms.CheckBox
        Friend WithEvents chkSettingsAddTaxes As System.Windows.Forms.CheckBox
        Friend WithEvents chkSettingsAddDeductions As System.Windows.Forms.CheckBox
        ''' <summary>
        ''' Setting Enabled to False on a Panel disables every control inside it, whatever those
        ''' child controls' own Enabled values are. Re-enabling the panel restores each child's own
        ''' setting.
        ''' </summary>
        Friend WithEvents pnlSettings As System.Windows.Forms.Panel
        Friend WithEvents tabJobs As System.Windows.Forms.TabPage
        Friend WithEvents chkJob As System.Windows.Forms.CheckBox
        ''' <summary>
        ''' rptJobDown and rptJobUp are RepeatButton controls from RenbeTix.Controls rather than
        ''' plain Buttons, so their event behaviour is defined by that type.
        ''' </summary>
        Friend WithEvents rptJobDown As RenbeTix.Controls.RepeatButton
        Friend WithEvents rptJobUp As RenbeTix.Controls.RepeatButton
        Friend WithEvents btnJobDelete As System.Windows.Forms.Button
        Friend WithEvents btnJobModify As System.Windows.Forms.Button
        Friend WithEvents btnJobAdd As System.Windows.Forms.Button
        Friend WithEvents lblJob As System.Windows.Forms.Label
        Friend WithEvents lstJob As System.Windows.Forms.ListBox
        ''' <summary>
        ''' RadioButtons have AutoCheck on by default, which makes checking one uncheck its siblings
        ''' in the same parent container. Whether these four are mutually exclusive therefore
        ''' depends on which container each one is placed in.
        ''' </summary>
        Friend WithEvents rdoJobJ3 As System.Windows.Forms.RadioButton
        Friend WithEvents rdoJobJ2 As System.Windows.Forms.RadioButton
        Friend WithEvents rdoJobJ1 As System.Windows.Forms.RadioButton
        Friend WithEvents rdoJobDp As System.Windows.Forms.RadioButton
        Friend WithEvents lblJobCount As System.Windows.Forms.Label
        Friend WithEvents btnOrgSetup As System.Windows.Forms.Button
        Friend WithEvents btnDDAdvanced As System.Windows.Forms.Button
        Friend WithEvents lblSettingsEmail As System.Windows.Forms.Label
        Friend WithEvents txtSettingsEmail As System.Windows.Forms.TextBox
        Friend WithEvents txtContactMobile As System.Windows.Forms.TextBox
        Friend WithEvents lblContactMobile As System.Windows.Forms.Label
        Friend WithEvents cboStatus As System.Windows.Forms.ComboBox
        Friend WithEvents grpFederal As System.Windows.Forms.GroupBox
        ''' <summary>
        ''' The same AutoCheck rule applies to these two radio buttons: each one unchecks only the
        ''' other radio buttons that share its parent container.
        ''' </summary>
        Friend WithEvents rdoFederalEmPays As System.Windows.Forms.RadioButton
        Friend WithEvents rdoFederalCoPays As System.Windows.Forms.RadioButton
        Friend WithEvents chkSettingsOvertime As System.Windows.Forms.CheckBox
        Friend WithEvents chkSettingsLastRaise As System.Windows.Forms.CheckBox
        ''' <summary>
        ''' rdoDDOmitCompany, rdoDDCompanyZero and rdoDDBalanced follow the same rule. If they share
        ''' this group box as their parent, at most one of the three can be checked at a time.
        ''' </summary>
        Friend WithEvents grpDDFileBalanceOptions As System.Windows.Forms.GroupBox
        Friend WithEvents rdoDDOmitCompany As System.Windows.Forms.RadioButton
        Friend WithEvents rdoDDCompanyZero As System.Windows.Forms.RadioButton
        Friend WithEvents rdoDDBalanced As System.Windows.Forms.RadioButton
        Friend WithEvents chkDDIntercept As System.Windows.Forms.CheckBox
        Friend WithEvents chkSettingsLeaveCheck As System.Windows.Forms.CheckBox
        Friend WithEvents btnStateAdditional As System.Windows.Forms.Button
        Friend WithEvents chkDDIncludeSSAN As System.Windows.Forms.CheckBox
        Friend WithEvents tabSignatory As System.Windows.Forms.TabPage
        Friend WithEvents tab3rdParty As System.Windows.Forms.TabPage
        Friend WithEvents txtSignFAX As System.Windows.Forms.TextBox
        Friend WithEvents lblSignFAX As System.Windows.Forms.Label
        Friend WithEvents txtSignTelephone As System.Windows.Forms.TextBox
        Friend WithEvents lblSignTelephone As System.Windows.Forms.Label
        Friend WithEvents txtSignTitle As System.Windows.Forms.TextBox
        Friend WithEvents lblSignTitle As System.Windows.Forms.Label
        Friend WithEvents txtSignName As System.Windows.Forms.TextBox
        Friend WithEvents lblSignName As System.Windows.Forms.Label
        Friend WithEvents chkPrepUse As System.Windows.Forms.CheckBox
        ''' <summary>
        ''' pnlPrep, like pnlSettings and pnl3rdParty, passes its Enabled state down to every
        ''' control it contains. Toggling one panel therefore changes whether all of its children
        ''' accept input.
        ''' </summary>
        Friend WithEvents pnlPrep As System.Windows.Forms.Panel
        Friend WithEvents txtPrepFax As System.Windows.Forms.TextBox
        Friend WithEvents lblPrepFax As System.Windows.Forms.Label
        Friend WithEvents txtPrepTitle As System.Windows.Forms.TextBox
        Friend WithEvents lblPrepTitle As System.Windows.Forms.Label
        Friend WithEvents txtPrepFirm As System.Windows.Forms.TextBox
        Friend WithEvents lblPrepFirm As System.Windows.Forms.Label
        Friend WithEvents chkPrepSelfEmployed As System.Windows.Forms.CheckBox
        Friend WithEvents txtPrepSSN As System.Windows.Forms.TextBox
        Friend WithEvents lblPrepSSN As System.Windows.Forms.Label
        Friend WithEvents txtPrepEIN As System.Windows.Forms.TextBox
        Friend WithEvents usrPrepState As RenbeTix.Controls.StatePicker
        Friend WithEvents txtPrepPostalCode As System.Windows.Forms.TextBox
        Friend WithEvents lblPrepPostalCode As System.Windows.Forms.Label
        Friend WithEvents lblPrepState As System.Windows.Forms.Label
        Friend WithEvents txtPrepCity As System.Windows.Forms.TextBox
        Friend WithEvents lblPrepCity As System.Windows.Forms.Label
        Friend WithEvents txtPrepStreet2 As System.Windows.Forms.TextBox
        Friend WithEvents lblPrepStreet2 As System.Windows.Forms.Label
        Friend WithEvents txtPrepStreet1 As System.Windows.Forms.TextBox
        Friend WithEvents lblPrepStreet1 As System.Windows.Forms.Label
        Friend WithEvents txtPrepTelephone As System.Windows.Forms.TextBox
        Friend WithEvents lblPrepTelephone As System.Windows.Forms.Label
        Friend WithEvents txtPrepName As System.Windows.Forms.TextBox
        Friend WithEvents lblPrepName As System.Windows.Forms.Label
        Friend WithEvents tabPreparer As System.Windows.Forms.TabPage
        Friend WithEvents lblPrepFirmEIN As System.Windows.Forms.Label
        Friend WithEvents pnl3rdParty As System.Windows.Forms.Panel
        Friend WithEvents txt3rdPartyPIN As System.Windows.Forms.TextBox
        Friend WithEvents lbl3rdPartyPIN As System.Windows.Forms.Label
        Friend WithEvents txt3rdPartyTelephone As System.Windows.Forms.TextBox
        Friend WithEvents lbl3rdPartyTelephone As System.Windows.Forms.Label
        Friend WithEvents txt3rdPartyName As System.Windows.Forms.TextBox
        Friend WithEvents lbl3rdPartyName As System.Windows.Forms.Label
        Friend WithEvents chk3rdPartyUse As System.Windows.Forms.CheckBox
        Friend WithEvents chkLegalName As System.Windows.Forms.CheckBox
        Friend WithEvents lblDBA As System.Windows.Forms.Label
        Friend WithEvents txtDBA As System.Windows.Forms.TextBox
        Friend WithEvents lblStatus As System.Windows.Forms.Label
        Friend WithEvents lblSignSSAN As System.Windows.Forms.Label
        Friend WithEvents txtSignSSAN As System.Windows.Forms.TextBox
        Friend WithEvents btnState_TX_UICalc As System.Windows.Forms.Button
        Friend WithEvents txtPrepLicense As System.Windows.Forms.TextBox
        Friend WithEvents lblPrepLicense As System.Windows.Forms.Label
        Friend WithEvents lblSignEmail As System.Windows.Forms.Label
        Friend WithEvents txtSignEmail As System.Windows.Forms.TextBox
#End Region

#Region " frmCoMod_Load "

        ''' <summary>
        ''' None of these Boolean fields has an initializer, so each one reads False from the moment
        ''' the form is constructed. Any flag the code never assigns stays False for the life of the
        ''' dialog.
        ''' </summary>
        Private _identityDirty As Boolean
        Private _addressDirty As Boolean
        Private _contactDirty As Boolean
        Private _settingsDirty As Boolean
        Private _federalDirty As Boolean
        ''' <summary>
        ''' _dirty is a separate field from the per-area flags above and below it. Nothing in these
        ''' declarations links them, so setting any one flag leaves the others unchanged.
        ''' </summary>
        Private _dirty As Boolean

        Private _directDepositDirty As Boolean
        ''' <summary>
        ''' _directDepositDirty and _directDepositDirty2 are two independent fields. Assigning one
        ''' does not change the other.
        ''' </summary>
        Private _directDepositDirty2 As Boolean
        Private _retireDirty As Boolean
        Private _departmentListDirty As Boolean
        ''' <summary>
        ''' _isDeleting, _isDefaultSettings and the _is...Set fields also start False, so any check
        ''' of them made before they are assigned sees False.
        ''' </summary>
        Private _isDeleting As Boolean
        Private _isDefaultSettings As Boolean
        Private _jobCategoryListDirty As Boolean
        Private _signatoryDirty As Boolean
        Private _thirdPartyDirty As Boolean
        Private _preparerDirty As Boolean
        Private _isStateSet As Boolean
        Private _isJobSet As Boolean
        Private _isPrepSet As Boolean

        ''' <summary>
        ''' These String fields have no initializer, so they start as Nothing. Calling an instance
        ''' method such as Trim or Length on one that is still Nothing throws a
        ''' NullReferenceException. The VB string functions and the &amp; operator accept Nothing
        ''' without throwing.
        ''' </summary>
        Private _companyName As String
        Private _companyTaxId As String
        ''' <summary>
        ''' _hasTaxIdChanged starts False and is a separate field from _companyTaxId, so assigning
        ''' _companyTaxId does not set it.
        ''' </summary>
        Private _hasTaxIdChanged As Boolean
        Private _companyTelephone As String
        ''' <summary>
        ''' _isPhoneValid starts False, and it stays False until code assigns it.
        ''' </summary>
        Private _isPhoneValid As Boolean

        Private _companyFax As String
        Private _companyEmailAddress As String
        ''' <summary>
        ''' _useSsan and _ddIntercept start False, just as the Boolean fields above do.
        ''' </summary>
        Private _useSsan As Boolean
        Private _ddIntercept As Boolean

        Private _companyAddressLine1 As String
        Private _companyAddressLine2 As String
        Private _companyCity As String

        Private _companyState2 As String
        Private _companyPostalCode As String
        Private _contactName As String
        Private _contactTitle As String

        Private _contactEmail As String
        Private _contactTelephone As String
        ''' <summary>
        ''' An enum field with no initializer holds underlying value 0 until it is assigned. If
        ''' cEnum.DDCompanyIdOption has no member with value 0, the field matches none of its named
        ''' members at first. A Select Case over the named members would then fall through to Case
        ''' Else, or match nothing if there is no Case Else.
        ''' </summary>
        Private _ddCompanyIdOption As cEnum.DDCompanyIdOption

        Private _ddDunsNumber As String
        Private _ddAssignedId As String
        Private _stateWh As String

        ''' <summary>
        ''' _canEditJobs starts False, so until it is assigned it reads the same as an explicit
        ''' False.
        ''' </summary>
        Private _canEditJobs As Boolean
        ''' <summary>
        ''' An Integer field cannot be Nothing, so _selectedJobId reads 0 until it is assigned. Code
        ''' that reads it before then cannot tell "never set" apart from a stored 0.
        ''' </summary>
        Private _selectedJobId As Integer

        ''' <summary>
        ''' _currentJobType follows the same default as _ddCompanyIdOption: it holds underlying
        ''' value 0 until it is assigned, whether or not cEnum.JobType names a member with that
        ''' value.
        ''' </summary>
        Private _currentJobType As cEnum.JobType

#End Region

#Region " Singleton Code "

        ''' <summary>
        ''' As a Shared field, _activeInstance has one value for the whole application domain, not
        ''' one per form. It starts as Nothing. A form stored in it stays referenced, and so is not
        ''' garbage-collected, until the field is reassigned, even after that form is closed or
        ''' disposed.
        ''' </summary>
        Private Shared _activeInstance As frmCoMod
        ''' <summary>
        ''' _isInitializing is also Shared and starts False, so every instance of frmCoMod reads and
        ''' writes the same value. The declaration provides no locking, so nothing here coordinates
        ''' access to it from different threads.
        ''' </summary>
        Private Shared _isInitializing As Boolean

#End Region

    End Class
End Namespace
