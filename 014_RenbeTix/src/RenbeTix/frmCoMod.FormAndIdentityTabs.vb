' Drives the company setup form's opening, tab loading, closing and the identity, address,
' contact, signatory and preparer tabs. Load hides unused tabs, enables editors from one
' permission flag kept in _canEditJobs, and reads identity and address at once; other tabs load
' the first time they are selected, each guarded by its own loaded flag. Each section has a dirty
' flag that its TextChanged or CheckedChanged handlers set and its Save method clears.
' ValidateInput checks the required fields and then calls the Save method of every dirty section,
' and the OK button, the close prompt and PIN registration all go through it.
Imports System.Data.OleDb
Imports RenbeTix.Support

Namespace RenbeTix
Partial Public Class frmCoMod
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Country text from the "Address" settings section. It is only edited through the advanced
    ''' address dialog and is written back by SaveAddress.
    ''' </summary>
    Private _country As String

    ''' <summary>
    ''' Runs once before the form is shown. It must finish removing tabs and setting Enabled before
    ''' LoadIdentity and LoadAddress, because those loads fire TextChanged and CheckedChanged
    ''' handlers that read _canEditJobs.
    ''' </summary>
    Private Sub frmCoMod_Load( _
            ByVal x As Object, _
            ByVal y As System.EventArgs _
    ) Handles MyBase.Load

        ' Remove program features we don't use
        MainTabs.Visible = False
        ' Removing the tab pages, rather than hiding them, means TabSelectionChanged can never be
        ' asked to load those sections.
        If Not AppState.Program.Feature(cEnum.ProgramFeature.DirectDeposit) Then
            MainTabs.Controls.Remove(tabDirectDeposit)
        End If
        If Not AppState.Program.Feature(cEnum.ProgramFeature.Jobs) Then
            MainTabs.Controls.Remove(tabJobs)
        End If

        ' We only allow changing status in this form if debug is off making it only
        ' visible to administrator level access.  Therfore it really only ever applies to
        ' administrator conditions, primarily end to end testing.
        If Not AppState.Program.Feature(cEnum.ProgramFeature.AllowImproperAccessClosold) Then
            ' When the feature is off, the status label and combo are shown only in tech support
            ' mode. When it is on, they keep their designer visibility.
            lblStatus.Visible = AppState.Program.TechSupport
            cboStatus.Visible = AppState.Program.TechSupport
        End If

        ' Set first tab as selected tab
        MainTabs.SelectedIndex = 0

        ' Disable for read only
        _canEditJobs = AppState.Permissions.Checked(cEnum.UserPermission.CompanyModifiable)
        ' _canEditJobs, read from the CompanyModifiable permission, is the single switch for every
        ' editor below. LegalNameChanged and HandleClosing read it again later, so it must be set
        ' before any of them run.
        txtName.Enabled = _canEditJobs
        chkLegalName.Enabled = _canEditJobs
        cboStatus.Enabled = _canEditJobs

        lblAddressStreet1.Enabled = _canEditJobs
        txtAddressStreet1.Enabled = _canEditJobs
        lblAddressStreet2.Enabled = _canEditJobs
        txtAddressStreet2.Enabled = _canEditJobs
        lblAddressCity.Enabled = _canEditJobs
        txtAddressCity.Enabled = _canEditJobs
        lblAddressState.Enabled = _canEditJobs
        usrAddressState.Enabled = _canEditJobs
        lblAddressPostalCode.Enabled = _canEditJobs
        txtAddressPostalCode.Enabled = _canEditJobs

        lblContactName.Enabled = _canEditJobs
        txtContactName.Enabled = _canEditJobs
        lblContactTitle.Enabled = _canEditJobs
        txtContactTitle.Enabled = _canEditJobs
        lblContactTelephone.Enabled = _canEditJobs
        txtContactTelephone.Enabled = _canEditJobs
        lblContactFax.Enabled = _canEditJobs
        txtContactFax.Enabled = _canEditJobs
        lblContactMobile.Enabled = _canEditJobs
        txtContactMobile.Enabled = _canEditJobs
        lblContactEmail.Enabled = _canEditJobs
        txtContactEmail.Enabled = _canEditJobs

        lblSettingsNameFormat.Enabled = _canEditJobs
        cboSettingsNameFormat.Enabled = _canEditJobs
        chkSettingsAfterTheFact.Enabled = _canEditJobs
        chkSettingsAddIncomes.Enabled = _canEditJobs
        chkSettingsAddTaxes.Enabled = _canEditJobs
        chkSettingsAddDeductions.Enabled = _canEditJobs
        pnlSettings.Enabled = _canEditJobs
        lblSettingsDateFormat.Enabled = _canEditJobs
        cboSettingsDateFormat.Enabled = _canEditJobs
        chkSettingsZeroNetPay.Enabled = _canEditJobs
        chkSettingsNegativeNetPay.Enabled = _canEditJobs
        chkSettingsBackup.Enabled = _canEditJobs
        chkSettingsOvertime.Enabled = _canEditJobs
        chkSettingsLastRaise.Enabled = _canEditJobs
        lblSettingsEmail.Enabled = _canEditJobs
        txtSettingsEmail.Enabled = _canEditJobs

        lblFederalType.Enabled = _canEditJobs
        cboFederalType.Enabled = _canEditJobs
        lblFederalEIN.Enabled = _canEditJobs
        txtFederalEIN.Enabled = _canEditJobs
        lblFederalSSAN.Enabled = _canEditJobs
        txtFederalSSAN.Enabled = _canEditJobs
        chkFederalRound.Enabled = _canEditJobs

        lblStateTaxState.Enabled = _canEditJobs
        lblStateWH.Enabled = _canEditJobs
        txtStateWH.Enabled = _canEditJobs
        lblStateUI.Enabled = _canEditJobs
        txtStateUI.Enabled = _canEditJobs
        btnStateAdd.Enabled = _canEditJobs
        btnStateRemove.Enabled = _canEditJobs
        grdState.Enabled = _canEditJobs
        chkState.Enabled = _canEditJobs

        rdoDDBalanced.Enabled = _canEditJobs
        rdoDDCompanyZero.Enabled = _canEditJobs
        rdoDDOmitCompany.Enabled = _canEditJobs
        chkDDIntercept.Enabled = _canEditJobs
        chkDDIncludeSSAN.Enabled = _canEditJobs
        ' The originator setup button uses its own user setting, not the company permission, so it
        ' can be enabled on an otherwise read-only form.
        btnOrgSetup.Enabled = AppState.User.Setting_ModifyDDOriginator

        lblRetireName.Enabled = _canEditJobs
        txtRetireName.Enabled = _canEditJobs
        lblRetireAccount.Enabled = _canEditJobs
        txtRetireAccount.Enabled = _canEditJobs
        lblRetireAdministrator.Enabled = _canEditJobs
        txtRetireAdministrator.Enabled = _canEditJobs
        lblRetirePhone.Enabled = _canEditJobs
        txtRetirePhone.Enabled = _canEditJobs

        txtNotes.Enabled = _canEditJobs
        btnNotesNew.Enabled = _canEditJobs

        ' The tab control was hidden while pages were removed and controls disabled, and is shown
        ' again only once that is done. OK follows the permission, so a read-only user can only
        ' leave through Cancel or the close box.
        MainTabs.Visible = True
        btnOK.Enabled = _canEditJobs

        ' Load in all the values
        ' This could be done in the tab gotfocus event, but we
        ' have to do it here to save some security settings in
        ' in case we want to check for changes before closing.
        Me.LoadIdentity()
        ' Identity and address are loaded now, not on tab selection, so that their dirty flags
        ' start False and the closing prompt compares against stored values.
        Me.LoadAddress()

        ' NOTE: So the tab does get loaded, windows form level controls
        ' are loaded and can be visible, but won't have their focus and
        ' rendered correctly.  This is really a Windows Forms bug.  To
        ' remedy (some what), the following line does the trick.
        txtName.Focus()

    End Sub

    ''' <summary>
    ''' Decides whether closing may go ahead. Cancel stays False for No or when nothing is dirty. A
    ''' Yes answer saves through ValidateInput and closes only if that returns True. A Cancel answer
    ''' always keeps the form open.
    ''' </summary>
    Private Sub HandleClosing( _
            ByVal x As Object, _
            ByVal y As System.ComponentModel.CancelEventArgs _
    ) Handles Me.Closing

        ' Turns reformatting back on for the Validating handlers that may run while the form
        ' closes. DiscardAndClose clears this flag just before Close, so the order matters.
        _autoFormatEnabled = True

        ' Any section with unsaved changes causes the save prompt. Without the modify permission
        ' (OK disabled) only the first four sections do, so the prompt saves no other tab.
        If _identityDirty Or _addressDirty Or _federalDirty Or _contactDirty _
            Or (_canEditJobs And (_settingsDirty Or _dirty Or _directDepositDirty Or _directDepositDirty2 _
            Or _retireDirty Or _departmentListDirty Or _isDeleting Or _isDefaultSettings _
            Or _jobCategoryListDirty Or _signatoryDirty Or _preparerDirty Or _thirdPartyDirty)) Then
            Dim dr As System.Windows.Forms.DialogResult
            dr = System.Windows.Forms.MessageBox.Show( _
                "Do you want to save the changes?", _
                "Company Setup", _
                System.Windows.Forms.MessageBoxButtons.YesNoCancel, _
                System.Windows.Forms.MessageBoxIcon.Question)
            ' Starts from "allow close". Each failing check below sets Cancel back to True and
            ' leaves at once with focus on the offending field.
            y.Cancel = False
            If dr = System.Windows.Forms.DialogResult.No Then
                y.Cancel = False
            Else

                ' Make sure everything is valid before attempting to save anything.
                Me.ValidatePostalCode(y)
                ' Both Yes and Cancel reach the postal and federal checks, so a bad postal code
                ' keeps the form open and focused even when the user chose Cancel.
                If y.Cancel Then
                    txtAddressPostalCode.Focus()
                    Exit Sub
                End If
                Me.ValidateFederalIds(y)
                If y.Cancel Then
                    txtFederalEIN.Focus()
                    Exit Sub
                End If

                ' ValidateInput saves every dirty section as a side effect. A False result means a
                ' required field is missing or the user declined the archive warning, so the close
                ' is stopped.
                If dr = System.Windows.Forms.DialogResult.Yes AndAlso Not Me.ValidateInput() Then

                    y.Cancel = True

                ElseIf dr = System.Windows.Forms.DialogResult.Cancel Then

                    y.Cancel = True

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Pairs with the push a caller makes before opening this form, so the stack stays balanced
    ''' whichever way the form closes.
    ''' </summary>
    Private Sub ReturnToPreviousForm( _
            ByVal x As Object, _
            ByVal y As System.EventArgs _
    ) Handles Me.Closed

        AppState.FormStack.Pop()

    End Sub

    Private Sub SaveAndClose( _
            ByVal x As Object, _
            ByVal y As System.EventArgs _
    ) Handles btnOK.Click

        ' ValidateInput saves before Close runs, and each save clears its own flag. SaveSettings
        ' clears none and SaveStateSettings keeps _dirty while no state is chosen, so those two are
        ' cleared here and the close prompt does not ask again about any section.
        If ValidateInput() Then
            _settingsDirty = False
            _dirty = False
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Clearing _autoFormatEnabled stops the Validating handlers from reformatting text or showing
    ''' the postal code message during this close.
    ''' </summary>
    Private Sub DiscardAndClose( _
            ByVal x As Object, _
            ByVal y As System.EventArgs _
    ) Handles btnCancel.Click

        _autoFormatEnabled = False
        Me.Close()

    End Sub

    ''' <summary>
    ''' Checks three required fields in order: name, then the DBA name when the legal-name box is
    ''' checked, then state. It stops at the first failure with an error icon, a message and focus.
    ''' Only after the optional archive check does it save each dirty section. It returns True only
    ''' when that save pass has run.
    ''' </summary>
    Private Function ValidateInput() As Boolean

        ' Trim means a name of only spaces counts as empty.
        If txtName.Text.Trim = "" Then
            _erp.SetError(txtName, "Enter a Company Name")
            MessageBox.Show("You must enter a company name.", "Company Name", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtName.Focus()
            Return False
        ElseIf txtDBA.Text.Trim = "" And chkLegalName.Checked Then
            _erp.SetError(txtDBA, "Enter a 'Doing Business as' Name")
            MessageBox.Show("You must enter a 'Doing Business as' name.", "'Doing Business as' Name", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtDBA.Focus()
            Return False
        ElseIf usrAddressState.Text = "" Then
            MainTabs.SelectedIndex = 0
            _erp.SetError(usrAddressState, "Enter a State")
            MessageBox.Show("If nothing else you should enter at least the state.", "Enter the State", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            usrAddressState.Focus()
            Return False
        End If
        ' Index 1 is the second status entry, which SaveIdentity stores as ClosedSale. Only that
        ' choice triggers the check for active payroll records.
        If cboStatus.SelectedIndex = 1 Then
            ' Make sure there aren't any payrolls of Active status
            Dim cmd As OleDbCommand
            Dim count As Integer

            ' Runs on the company database connection and reuses one command for both tables.
            cmd = New OleDbCommand
            cmd.Connection = AppState.Company.Connection
            cmd.CommandText = "SELECT TOP 1 Id FROM aPy WHERE Status = " & CStr(cEnum.Status.Active)
            ' ExecuteScalar returns Nothing when no row matches. IsDBNull(Nothing) is False and
            ' CInt(Nothing) is 0, so an empty table adds nothing to count. For example, no active
            ' rows in either table leaves count at 0 and skips the warning.
            If Not IsDBNull(cmd.ExecuteScalar) Then
                count = CInt(cmd.ExecuteScalar)
            End If
            cmd.CommandText = "SELECT TOP 1 Id FROM aPa WHERE Status = " & CStr(cEnum.Status.Active)
            If Not IsDBNull(cmd.ExecuteScalar) Then
                count += CInt(cmd.ExecuteScalar)
            End If
            cmd.Dispose()
            ' count holds the sum of the first matching Id from each table, not a row count. Any
            ' positive Id found makes it greater than zero and raises the question. A No answer
            ' returns False before anything is saved.
            If count > 0 Then
                ' The user really needs to use the archive command to do this
                If MessageBox.Show( _
                    "This company has active payroll records but the status has been set to 'Archived'." & _
                    "  Are you sure that this is what you want to do?", _
                    "Archives Status", _
                    MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Question _
                    ) = DialogResult.No _
                Then
                    Return False
                End If
            End If
        End If
        ' Each section saves only if its own flag is set, and each Save method clears its own
        ' flag. SaveAndClose relies on this before it calls Close.
        If _identityDirty Then Me.SaveIdentity()
        If _addressDirty Then Me.SaveAddress()
        If _contactDirty Then Me.SaveContact()
        If _settingsDirty Then Me.SaveSettings()
        If _federalDirty Then Me.SaveFederalSettings()
        If _dirty Then Me.SaveStateSettings()
        If _directDepositDirty Then Me.SaveDirectDepositSettings()
        If _directDepositDirty2 Then Me.SaveNotes()
        If _retireDirty Then Me.SaveRetireSettings()
        If _departmentListDirty Then Me.SaveJobOrder(cEnum.JobType.Department)
        If _isDeleting Then Me.SaveJobOrder(cEnum.JobType.Project)
        If _isDefaultSettings Then Me.SaveJobOrder(cEnum.JobType.Task)
        If _jobCategoryListDirty Then Me.SaveJobOrder(cEnum.JobType.Category)
        If _signatoryDirty Then Me.SaveSignatory()
        If _preparerDirty Then Me.SavePreparer()
        If _thirdPartyDirty Then Me.SaveThirdParty()

        Return True

    End Function

    ''' <summary>
    ''' Loads a tab's data when the tab is selected. LoadAddress, LoadContact, LoadSignatory and
    ''' LoadPreparer leave at once once loaded, so returning to those tabs keeps unsaved edits.
    ''' </summary>
    Private Sub TabSelectionChanged( _
            ByVal x As Object, _
            ByVal y As System.EventArgs _
    ) Handles MainTabs.SelectedIndexChanged

        ' The match is on the tab page's designer name, so renaming a page in the designer
        ' silently stops its data from loading.
        Select Case CType(x, TabControl).SelectedTab.Name
            Case "tabAddress"

                Me.LoadAddress()

            Case "tabContact"

                Me.LoadContact()

            Case "tabSettings"

                Me.LoadSettings()

            Case "tabNotes"

                Me.LoadNotes()

            Case "tabFederal"

                Me.LoadFederal()

            Case "tabState"

                Me.InitializeStateGrid()

            Case "tabDirectDeposit"

                Me.LoadDirectDepositSettings()

            Case "tabJobs"

                Me.ResetJobSection()

            Case "tabRetire"

                Me.LoadRetireSettings()

            Case "tabSignatory"

                Me.LoadSignatory()

            Case "tabPreparer"

                Me.LoadPreparer()

            Case "tab3rdParty"

                Me.LoadThirdParty()

        End Select

    End Sub

    ''' <summary>
    ''' On the notes tab any key reloads the notes. On every other tab, Enter becomes a Tab
    ''' keystroke when the user's tab-on-enter setting is on.
    ''' </summary>
    Private Sub TabControlKeyPress( _
            ByVal x As Object, _
            ByVal y As System.Windows.Forms.KeyPressEventArgs _
    ) Handles MainTabs.KeyPress

        Select Case CType(x, TabControl).SelectedTab.Name

            Case "tabNotes"

                Me.LoadNotes()

            Case Else

                ' Enter arrives as character code 13, which equals Keys.Enter, so Convert.ToInt32
                ' lets the two be compared. Handled stops the Enter from reaching the tab control.
                If Convert.ToInt32(y.KeyChar) = System.Windows.Forms.Keys.Enter And AppState.User.Setting_TabOnEnter Then
                    cGen.SendTab()
                    y.Handled = True
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Reads the identity settings into the checkbox, the two name fields and the status combo. It
    ''' clears _identityDirty last, because the handlers fired by these assignments set it.
    ''' </summary>
    Private Sub LoadIdentity()

        ' Setting Checked fires LegalNameChanged if the value changes, and that handler calls
        ' ShowCompanyName before the names below are read. ShowCompanyName is therefore called
        ' again after the names are loaded.
        chkLegalName.Checked = CBool(AppState.Company.DatabaseSetting( _
            "Identification", "Use Legal Name", "0" _
        ))
        ' _companyName holds the stored "Legal Name". _companyTaxId holds the stored "DBA Name",
        ' and SaveIdentity also writes it as "Name".
        _companyName = AppState.Company.DatabaseSetting("Identification", "Legal Name", "")
        _companyTaxId = AppState.Company.DatabaseSetting("Identification", "DBA Name", "")
        ' A missing status defaults to Active. A stored status that is neither Active nor
        ' ClosedSale leaves the combo unselected, and SaveIdentity then rewrites that same stored
        ' value.
        Select Case CInt(AppState.Company.DatabaseSetting("Identification", "Status", CStr(cEnum.Status.Active)))
            Case cEnum.Status.Active
                cboStatus.SelectedIndex = 0
            Case cEnum.Status.ClosedSale
                cboStatus.SelectedIndex = 1
        End Select
        Me.ShowCompanyName()
        ' Cleared after ShowCompanyName, because its text assignments fire ClearNameErrors and set
        ' the flag.
        _identityDirty = False

    End Sub

    ''' <summary>
    ''' Chooses what the two text boxes show from the checkbox. When checked, the legal name goes in
    ''' txtName and _companyTaxId in txtDBA. When unchecked, _companyTaxId goes in txtName and
    ''' txtDBA is blank. The same field therefore moves between boxes when the checkbox is toggled.
    ''' </summary>
    Private Sub ShowCompanyName()

        If chkLegalName.Checked Then
            txtName.Text = _companyName
            txtDBA.Text = _companyTaxId
        Else
            txtName.Text = _companyTaxId
            txtDBA.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Relabels the name field and enables the DBA box only when the legal-name box is checked. It
    ''' then redisplays the names and marks identity dirty, even when the change comes from
    ''' LoadIdentity.
    ''' </summary>
    Private Sub LegalNameChanged( _
            ByVal x As Object, _
            ByVal y As System.EventArgs _
    ) Handles chkLegalName.CheckedChanged

        Dim allowEdit As Boolean

        ' allowEdit is always True here, so the DBA box's Enabled follows _canEditJobs alone.
        allowEdit = True

        If chkLegalName.Checked Then
            lblDBA.Enabled = True
            txtDBA.Enabled = allowEdit And _canEditJobs
            lblName.Text = "Company Legal Name:"
        Else
            lblDBA.Enabled = False
            txtDBA.Enabled = False
            lblName.Text = "Company Name:"
        End If
        Me.ShowCompanyName()
        _identityDirty = True

    End Sub

    ''' <summary>
    ''' Enter acts as Tab for the identity controls when the user's tab-on-enter setting is on, in
    ''' the same way as the other KeyPress handlers.
    ''' </summary>
    Private Sub NameKeyPress( _
            ByVal x As Object, _
            ByVal y As System.Windows.Forms.KeyPressEventArgs _
    ) Handles txtName.KeyPress, cboStatus.KeyPress, chkLegalName.KeyPress, txtDBA.KeyPress

        If Convert.ToInt32(y.KeyChar) = System.Windows.Forms.Keys.Enter And AppState.User.Setting_TabOnEnter Then
            cGen.SendTab()
            y.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Copies txtName into whichever field it currently displays, after optional proper-casing.
    ''' SaveIdentity writes from these fields, not from the text boxes. For example, with the box
    ''' unchecked, typing "acme" may become "Acme" and is stored in _companyTaxId.
    ''' </summary>
    Private Sub NameValidating( _
            ByVal x As Object, _
            ByVal y As System.ComponentModel.CancelEventArgs _
    ) Handles txtName.Validating

        ' Reformatting runs only while _autoFormatEnabled is True and the user's auto-capitals
        ' setting is on. The copy into the field below runs either way.
        If _autoFormatEnabled AndAlso AppState.User.Setting_AutoCapitals Then
            CType(x, TextBox).Text = cGen.ProperNoun(CType(x, TextBox).Text)
        End If
        If chkLegalName.Checked Then
            _companyName = txtName.Text
        Else
            _companyTaxId = txtName.Text
        End If

    End Sub

    ''' <summary>
    ''' txtDBA is only enabled while the legal-name box is checked, so this copy into _companyTaxId
    ''' happens only in that mode.
    ''' </summary>
    Private Sub DbaValidating( _
            ByVal x As Object, _
            ByVal y As System.ComponentModel.CancelEventArgs _
    ) Handles txtDBA.Validating

        If _autoFormatEnabled AndAlso AppState.User.Setting_AutoCapitals Then
            CType(x, TextBox).Text = cGen.ProperNoun(CType(x, TextBox).Text)
        End If
        _companyTaxId = txtDBA.Text

    End Sub

    ''' <summary>
    ''' Any edit to either name clears both error icons, since ValidateInput may have flagged either
    ''' one, and marks identity dirty.
    ''' </summary>
    Private Sub ClearNameErrors( _
            ByVal x As Object, _
            ByVal y As System.EventArgs _
    ) Handles txtName.TextChanged, txtDBA.TextChanged

        _erp.SetError(txtName, "")
        _erp.SetError(txtDBA, "")
        _identityDirty = True

    End Sub

    ''' <summary>
    ''' txtDBA.TextChanged is handled here and in ClearNameErrors, and both set the same flag.
    ''' </summary>
    Private Sub MarkIdentityChanged( _
            ByVal x As Object, _
            ByVal y As System.EventArgs _
    ) Handles cboStatus.SelectedIndexChanged, txtDBA.TextChanged

        _identityDirty = True

    End Sub

    ''' <summary>
    ''' Writes the identity settings, pushes the display name and status to the shared company
    ''' objects, and clears _identityDirty. It then calls clsPMain.Init after everything else.
    ''' </summary>
    Private Sub SaveIdentity()

        Dim useLegal As Boolean
        Dim newStatus As cEnum.Status
        Dim statusText As String

        ' Starts from the stored status so that an unselected combo writes the stored value back
        ' unchanged.
        statusText = AppState.Company.DatabaseSetting("Identification", "Status", CStr(cEnum.Status.Active))
        newStatus = CType(CInt(statusText), cEnum.Status)

        ' Identification Tab
        useLegal = chkLegalName.Checked
        ' CStr of a Boolean stores "True" or "False", which CBool in LoadIdentity reads back.
        AppState.Company.SaveDatabaseSetting( _
            "Identification", _
            "Use Legal Name", _
            CStr(useLegal) _
        )
        ' With the legal-name box checked, "Legal Name" comes from _companyName and "DBA Name" and
        ' "Name" from _companyTaxId. Without it, "Legal Name" is left as stored. For example,
        ' legal "Acme Holdings" with DBA "Acme" stores "Name" as "Acme".
        If useLegal Then
            AppState.Company.SaveDatabaseSetting("Identification", "Legal Name", _companyName)
            AppState.Company.SaveDatabaseSetting("Identification", "DBA Name", _companyTaxId)
            AppState.Company.SaveDatabaseSetting("Identification", "Name", _companyTaxId)
        Else
            AppState.Company.SaveDatabaseSetting("Identification", "DBA Name", _companyTaxId)
            AppState.Company.SaveDatabaseSetting("Identification", "Name", _companyTaxId)
        End If
        ' Index 0 maps to Active and 1 to ClosedSale, the reverse of the mapping in LoadIdentity.
        Select Case cboStatus.SelectedIndex
            Case 0
                newStatus = cEnum.Status.Active
                statusText = CStr(cEnum.Status.Active)
            Case 1
                newStatus = cEnum.Status.ClosedSale
                statusText = CStr(cEnum.Status.ClosedSale)
        End Select
        AppState.Company.SaveDatabaseSetting("Identification", "Status", statusText)
        ' The in-memory company, the session company and the status record reached through the
        ' program connection all receive _companyTaxId as the name.
        AppState.Company.Name = _companyTaxId

        AppState.Session.Co.Name = _companyTaxId
        AppState.Company.IdentificationStatusSave( _
            _companyTaxId, _
            newStatus, _
            AppState.Program.Connection _
        )
        _identityDirty = False

        clsPMain.Init()

    End Sub

    ''' <summary>
    ''' Reads the address settings into the visible fields and the five hidden values edited by the
    ''' advanced dialog. It runs only once per form, so the tab-selection reload cannot overwrite
    ''' edits.
    ''' </summary>
    Private Sub LoadAddress()

        ' If we've got it get out of here
        If _addressLoaded Then Exit Sub

        txtAddressStreet1.Text = AppState.Company.DatabaseSetting("Address", "Street1", "")
        txtAddressStreet2.Text = AppState.Company.DatabaseSetting("Address", "Street2", "")
        txtAddressCity.Text = AppState.Company.DatabaseSetting("Address", "City", "")
        usrAddressState.Text = AppState.Company.DatabaseSetting("Address", "State", "")
        txtAddressPostalCode.Text = AppState.Company.DatabaseSetting("Address", "Postal Code", "")
        Dim value As String
        ' An empty stored value is replaced by "0" because CBool("") throws. "0" and the "False"
        ' text written by SaveAddress both read as False.
        value = AppState.Company.DatabaseSetting("Address", "Include Country", "0")
        If value = "" Then value = "0"
        _hasTaxIdChanged = CBool(value)
        ' The hidden values are kept as they stand: "Include Country" in _hasTaxIdChanged,
        ' "Country" in _country, "Not in U.S." in _isPhoneValid, "Province" in _companyFax and
        ' "Country Code" in _companyEmailAddress. SaveAddress writes them back under the same
        ' keys.
        _country = AppState.Company.DatabaseSetting("Address", "Country", "")
        value = AppState.Company.DatabaseSetting("Address", "Not in U.S.", "0")
        If value = "" Then value = "0"
        _isPhoneValid = CBool(value)
        _companyFax = AppState.Company.DatabaseSetting("Address", "Province", "")
        _companyEmailAddress = AppState.Company.DatabaseSetting("Address", "Country Code", "")
        ' Cleared after the text assignments above, because their TextChanged handlers set it.
        _addressDirty = False
        _addressLoaded = True

    End Sub

    ''' <summary>
    ''' Edits the five hidden address values in a modal dialog, which receives _canEditJobs. Values
    ''' are copied back, and the address marked dirty, only when the dialog returns OK. Any other
    ''' result discards the dialog's edits.
    ''' </summary>
    Private Sub EditCountry( _
            ByVal x As Object, _
            ByVal y As System.EventArgs _
    ) Handles btnAddressAdvanced.Click

        Dim frm As frmCoModAdvAddress

        frm = New frmCoModAdvAddress(_canEditJobs)
        frm.chkCountry.Checked = _hasTaxIdChanged
        frm.txtCountry.Text = _country
        frm.chkCountryCode.Checked = _isPhoneValid
        frm.txtProvince.Text = _companyFax
        frm.txtCountryCode.Text = _companyEmailAddress
        If frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            _hasTaxIdChanged = frm.chkCountry.Checked
            _country = frm.txtCountry.Text
            _isPhoneValid = frm.chkCountryCode.Checked
            _companyFax = frm.txtProvince.Text
            _companyEmailAddress = frm.txtCountryCode.Text
            _addressDirty = True
        End If
        ' The modal dialog is disposed here because ShowDialog does not dispose the form when it
        ' closes.
        frm.Dispose()

    End Sub

    Private Sub AddressKeyPress( _
            ByVal x As Object, _
            ByVal y As System.Windows.Forms.KeyPressEventArgs _
    ) Handles usrAddressState.KeyPress, txtAddressPostalCode.KeyPress, txtAddressCity.KeyPress, txtAddressStreet2.KeyPress, txtAddressStreet1.KeyPress

        If Convert.ToInt32(y.KeyChar) = System.Windows.Forms.Keys.Enter And AppState.User.Setting_TabOnEnter Then
            cGen.SendTab()
            y.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' usrAddressState is not in this list, because ClearStateError marks its changes.
    ''' </summary>
    Private Sub MarkAddressChanged( _
            ByVal x As Object, _
            ByVal y As System.EventArgs _
    ) Handles txtAddressPostalCode.TextChanged, txtAddressCity.TextChanged, txtAddressStreet2.TextChanged, txtAddressStreet1.TextChanged

        _addressDirty = True

    End Sub

    ''' <summary>
    ''' Proper-cases street and city when reformatting and the user's auto-capitals setting are on.
    ''' State and postal code have their own handlers.
    ''' </summary>
    Private Sub AddressValidating( _
            ByVal x As Object, _
            ByVal y As System.ComponentModel.CancelEventArgs _
    ) Handles txtAddressCity.Validating, txtAddressStreet2.Validating, txtAddressStreet1.Validating

        If _autoFormatEnabled AndAlso AppState.User.Setting_AutoCapitals Then
            CType(x, TextBox).Text = cGen.ProperNoun(CType(x, System.Windows.Forms.TextBox).Text)
        End If

    End Sub

    ''' <summary>
    ''' Clears the error icon that ValidateInput sets for a missing state, and marks the address
    ''' dirty.
    ''' </summary>
    Private Sub ClearStateError( _
            ByVal x As Object, _
            ByVal y As System.EventArgs _
    ) Handles usrAddressState.TextChanged

        _erp.SetError(usrAddressState, "")
        _addressDirty = True

    End Sub

    Private Sub ClearPostalError( _
            ByVal x As Object, _
            ByVal y As System.EventArgs _
    ) Handles txtAddressPostalCode.TextChanged

        _erp.SetError(txtAddressPostalCode, "")

    End Sub

    ''' <summary>
    ''' When the state text names a known state, creates the company's state record if it does not
    ''' exist yet. Empty text and text for which StateName returns "NOSTATE" are skipped. Validation
    ''' is never cancelled here.
    ''' </summary>
    Private Sub StateValidating( _
            ByVal x As Object, _
            ByVal y As System.ComponentModel.CancelEventArgs _
    ) Handles usrAddressState.Validating

        Dim stateCode As String

        stateCode = usrAddressState.Text
        If stateCode.Trim <> "" And cGen.StateName(stateCode.Trim) <> "NOSTATE" Then
            If Not clsCoState.Check(stateCode, AppState.Company.Connection) Then
                AppState.Company.CoStateCreate(stateCode)
            End If
        End If

    End Sub

    ''' <summary>
    ''' The postal code is always reformatted, even during a discard, and only then checked when
    ''' _autoFormatEnabled is set. The check therefore sees the formatted text.
    ''' </summary>
    Private Sub PostalCodeValidating( _
            ByVal x As Object, _
            ByVal y As System.ComponentModel.CancelEventArgs _
    ) Handles txtAddressPostalCode.Validating

        txtAddressPostalCode.Text = cGen.FormatString( _
            txtAddressPostalCode.Text, _
            cEnum.ValidateDataType.Zip, _
            False _
        )
        If _autoFormatEnabled Then Me.ValidatePostalCode(y)

    End Sub

    ''' <summary>
    ''' Sets Cancel on the given event args instead of returning a value, so it works both in the
    ''' control's Validating event and in HandleClosing. On failure it shows the error icon and a
    ''' message. On success it clears both Cancel and the icon.
    ''' </summary>
    Private Sub ValidatePostalCode( _
            ByVal x As System.ComponentModel.CancelEventArgs _
    )

        If Not cGen.IsValid( _
            txtAddressPostalCode.Text, _
            cEnum.ValidateDataType.Zip, _
            True _
        ) Then
            x.Cancel = True
            _erp.SetError(txtAddressPostalCode, "Invalid Postal Code")
            MessageBox.Show("Enter a valid postal code.", "Invalid Postal Code", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        x.Cancel = False
        _erp.SetError(txtAddressPostalCode, "")

    End Sub

    ''' <summary>
    ''' Writes every address field, including the five hidden values, whether or not each changed,
    ''' then clears _addressDirty.
    ''' </summary>
    Private Sub SaveAddress()

        AppState.Company.SaveDatabaseSetting( _
            "Address", "Street1", txtAddressStreet1.Text _
        )
        AppState.Company.SaveDatabaseSetting( _
            "Address", "Street2", txtAddressStreet2.Text _
        )
        AppState.Company.SaveDatabaseSetting( _
            "Address", "City", txtAddressCity.Text _
        )
        AppState.Company.SaveDatabaseSetting( _
            "Address", "State", usrAddressState.Text _
        )
        AppState.Company.SaveDatabaseSetting( _
            "Address", "Postal Code", txtAddressPostalCode.Text _
        )
        AppState.Company.SaveDatabaseSetting( _
            "Address", _
            "Include Country", _
            CStr(_hasTaxIdChanged) _
        )
        AppState.Company.SaveDatabaseSetting( _
            "Address", "Country", _country _
        )
        AppState.Company.SaveDatabaseSetting( _
            "Address", _
            "Not in U.S.", _
            CStr(_isPhoneValid) _
        )
        AppState.Company.SaveDatabaseSetting( _
            "Address", "Country Code", _companyEmailAddress _
        )
        AppState.Company.SaveDatabaseSetting( _
            "Address", "Province", _companyFax _
        )
        _addressDirty = False

    End Sub

    ''' <summary>
    ''' Contact values go through AppState.Session.Co settings, not the company database settings
    ''' used for identity and address. This load also runs only once per form.
    ''' </summary>
    Private Sub LoadContact()

        'Contact
        If _contactLoaded Then Exit Sub

        txtContactName.Text = AppState.Session.Co.GetSetting("Contact", "Name", "")
        txtContactTitle.Text = AppState.Session.Co.GetSetting("Contact", "Title", "")
        txtContactTelephone.Text = AppState.Session.Co.GetSetting("Contact", "Telephone", "")
        txtContactFax.Text = AppState.Session.Co.GetSetting("Contact", "Fax", "")
        txtContactMobile.Text = AppState.Session.Co.GetSetting("Contact", "Mobile", "")
        txtContactEmail.Text = AppState.Session.Co.GetSetting("Contact", "Email", "")
        ' Cleared after the text assignments, whose TextChanged handlers set it.
        _contactDirty = False
        _contactLoaded = True

    End Sub

    ''' <summary>
    ''' Enter acts as Tab for the contact fields when the user's tab-on-enter setting is on.
    ''' </summary>
    Private Sub ContactKeyPress( _
            ByVal x As Object, _
            ByVal y As System.Windows.Forms.KeyPressEventArgs _
    ) Handles txtContactTitle.KeyPress, _
            txtContactName.KeyPress, _
            txtContactEmail.KeyPress, _
            txtContactFax.KeyPress, _
            txtContactTelephone.KeyPress, _
            txtContactMobile.KeyPress

        If Convert.ToInt32(y.KeyChar) = System.Windows.Forms.Keys.Enter And AppState.User.Setting_TabOnEnter Then
            cGen.SendTab()
            y.Handled = True
        End If

    End Sub

    Private Sub MarkContactChanged( _
            ByVal x As Object, _
            ByVal y As System.EventArgs _
    ) Handles txtContactTitle.TextChanged, _
            txtContactName.TextChanged, _
            txtContactEmail.TextChanged, _
            txtContactFax.TextChanged, _
            txtContactTelephone.TextChanged, _
            txtContactMobile.TextChanged

        _contactDirty = True

    End Sub

    ''' <summary>
    ''' Name and title are proper-cased. The phone-type fields have their own handler, and email is
    ''' not reformatted.
    ''' </summary>
    Private Sub ContactValidating( _
            ByVal x As Object, _
            ByVal y As System.ComponentModel.CancelEventArgs _
    ) Handles txtContactTitle.Validating, _
            txtContactName.Validating

        If _autoFormatEnabled AndAlso AppState.User.Setting_AutoCapitals Then
            CType(x, TextBox).Text = cGen.ProperNoun(CType(x, TextBox).Text)
        End If

    End Sub

    ''' <summary>
    ''' Telephone, fax and mobile are reformatted as telephone numbers only while _autoFormatEnabled
    ''' is True and the user's auto-telephone setting is on.
    ''' </summary>
    Private Sub ContactTelephoneValidating( _
            ByVal x As Object, _
            ByVal y As System.ComponentModel.CancelEventArgs _
    ) Handles txtContactFax.Validating, _
            txtContactTelephone.Validating, _
            txtContactMobile.Validating

        If _autoFormatEnabled AndAlso AppState.User.Setting_AutoTelephone Then
            CType(x, TextBox).Text = cGen.FormatString( _
                CType(x, TextBox).Text, _
                cEnum.ValidateDataType.Telephone, _
                False _
            )
        End If

    End Sub

    ''' <summary>
    ''' Writes all six contact values from the text boxes and clears _contactDirty.
    ''' </summary>
    Private Sub SaveContact()

        AppState.Session.Co.SaveSetting( _
            "Contact", "Name", txtContactName.Text _
        )
        AppState.Session.Co.SaveSetting( _
            "Contact", "Title", txtContactTitle.Text _
        )
        AppState.Session.Co.SaveSetting( _
            "Contact", "Telephone", txtContactTelephone.Text _
        )
        AppState.Session.Co.SaveSetting( _
            "Contact", "Fax", txtContactFax.Text _
        )
        AppState.Session.Co.SaveSetting( _
            "Contact", "Mobile", txtContactMobile.Text _
        )
        AppState.Session.Co.SaveSetting( _
            "Contact", "Email", txtContactEmail.Text _
        )
        _contactDirty = False

    End Sub

    ''' <summary>
    ''' _isStateSet serves as the signatory loaded flag, so this load runs once. The values come
    ''' from the session company settings under "Signatory".
    ''' </summary>
    Private Sub LoadSignatory()

        'Signatory
        If _isStateSet Then Exit Sub

        txtSignName.Text = AppState.Session.Co.GetSetting("Signatory", "Name", "")
        txtSignTitle.Text = AppState.Session.Co.GetSetting("Signatory", "Title", "")
        txtSignTelephone.Text = AppState.Session.Co.GetSetting("Signatory", "Telephone", "")
        txtSignFAX.Text = AppState.Session.Co.GetSetting("Signatory", "FAX", "")
        txtSignSSAN.Text = AppState.Session.Co.GetSetting("Signatory", "SSAN", "")
        txtSignEmail.Text = AppState.Session.Co.GetSetting("Signatory", "Email", "")
        txtSignEfilePIN.Text = AppState.Session.Co.GetSetting("Signatory", "Efile PIN", "")
        ' Cleared last, because the text assignments above set it through MarkSignatoryChanged.
        _signatoryDirty = False
        _isStateSet = True

    End Sub

    Private Sub SignatoryKeyPress( _
            ByVal x As Object, _
            ByVal y As System.Windows.Forms.KeyPressEventArgs _
    ) Handles txtSignEfilePIN.KeyPress, _
            txtSignFAX.KeyPress, _
            txtSignTelephone.KeyPress, _
            txtSignTitle.KeyPress, _
            txtSignName.KeyPress, _
            txtSignSSAN.KeyPress, _
            txtSignEmail.KeyPress

        If Convert.ToInt32(y.KeyChar) = System.Windows.Forms.Keys.Enter And AppState.User.Setting_TabOnEnter Then
            cGen.SendTab()
            y.Handled = True
        End If

    End Sub

    Private Sub MarkSignatoryChanged( _
            ByVal x As Object, _
            ByVal y As System.EventArgs _
    ) Handles txtSignEfilePIN.TextChanged, _
            txtSignFAX.TextChanged, _
            txtSignTelephone.TextChanged, _
            txtSignTitle.TextChanged, _
            txtSignName.TextChanged, _
            txtSignSSAN.TextChanged, _
            txtSignEmail.TextChanged

        _signatoryDirty = True

    End Sub

    Private Sub SignatoryValidating( _
            ByVal x As Object, _
            ByVal y As System.ComponentModel.CancelEventArgs _
    ) Handles txtSignTitle.Validating, _
            txtSignName.Validating

        If _autoFormatEnabled AndAlso AppState.User.Setting_AutoCapitals Then
            CType(x, TextBox).Text = cGen.ProperNoun(CType(x, TextBox).Text)
        End If

    End Sub

    Private Sub SignatoryTelephoneValidating( _
            ByVal x As Object, _
            ByVal y As System.ComponentModel.CancelEventArgs _
    ) Handles txtSignFAX.Validating, _
            txtSignTelephone.Validating

        If _autoFormatEnabled AndAlso AppState.User.Setting_AutoTelephone Then
            CType(x, TextBox).Text = cGen.FormatString( _
                CType(x, TextBox).Text, _
                cEnum.ValidateDataType.Telephone, _
                False _
            )
        End If

    End Sub

    ''' <summary>
    ''' Formats the signatory SSAN box only while _autoFormatEnabled is True, with no user setting
    ''' involved, unlike the name and telephone handlers.
    ''' </summary>
    Private Sub SignatoryFaxValidating( _
            ByVal x As Object, _
            ByVal y As System.ComponentModel.CancelEventArgs _
    ) Handles txtSignSSAN.Validating

        If _autoFormatEnabled Then
            CType(x, TextBox).Text = cGen.FormatString( _
                CType(x, TextBox).Text, _
                cEnum.ValidateDataType.SSAN, _
                False _
            )
        End If

    End Sub

    ''' <summary>
    ''' Writes all seven signatory values, including the e-file PIN, and clears _signatoryDirty.
    ''' </summary>
    Private Sub SaveSignatory()

        AppState.Session.Co.SaveSetting( _
            "Signatory", "Name", txtSignName.Text _
        )
        AppState.Session.Co.SaveSetting( _
            "Signatory", "Title", txtSignTitle.Text _
        )
        AppState.Session.Co.SaveSetting( _
            "Signatory", "Telephone", txtSignTelephone.Text _
        )
        AppState.Session.Co.SaveSetting( _
            "Signatory", "FAX", txtSignFAX.Text _
        )
        AppState.Session.Co.SaveSetting( _
            "Signatory", "SSAN", txtSignSSAN.Text _
        )
        AppState.Session.Co.SaveSetting( _
            "Signatory", "Email", txtSignEmail.Text _
        )
        AppState.Session.Co.SaveSetting( _
            "Signatory", "Efile PIN", txtSignEfilePIN.Text _
        )
        _signatoryDirty = False

    End Sub

    ''' <summary>
    ''' Opens PIN registration as a non-modal MDI child. It first saves every dirty section through
    ''' ValidateInput and needs a valid e-file customer. If either check fails, nothing opens and
    ''' nothing is pushed on the form stack.
    ''' </summary>
    Private Sub OpenPinRegistration( _
            ByVal x As Object, _
            ByVal y As System.EventArgs _
    ) Handles btnSignPINReg.Click

        If ValidateInput() Then
            EfileSession.Init()
            If EfileSession.CurrentCustomerIsValid() Then
                ' This form is pushed before the child opens so the child has a form to return to.
                ' This form stays open behind it.
                AppState.Session.FormStack.Push(Me)
                Dim frm As New frmCoModPINRegistration
                frm.MdiParent = AppState.Session.fPrimary
                frm.Show()
            End If
        End If

    End Sub

    ''' <summary>
    ''' _isPrepSet makes this load run once per form. The Use Common checkbox is shown and loaded
    ''' only when the paid-preparer feature is on.
    ''' </summary>
    Private Sub LoadPreparer()

        'Preparer
        If _isPrepSet Then Exit Sub

        If AppState.Program.Feature(cEnum.ProgramFeature.PaidPreparer) Then
            If CBool(AppState.Company.DatabaseSetting("Paid Preparer", "Use Common", "0")) Then
                chkPrepUse.Checked = True
            Else
                chkPrepUse.Checked = False
            End If
        Else
            ' With the feature off, the checkbox is hidden and unchecked, and the panel moves up
            ' into its place to leave no gap.
            chkPrepUse.Visible = False
            chkPrepUse.Checked = False
            pnlPrep.Top = chkPrepUse.Top
        End If
        ' LoadPreparer2 runs in both branches, after chkPrepUse is set. _preparerDirty is cleared
        ' only afterwards, so changes fired during the load are not counted as edits.
        Me.LoadPreparer2()
        _preparerDirty = False
        _isPrepSet = True

    End Sub

End Class
End Namespace
