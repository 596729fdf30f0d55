' Partial frmCoMod code for four sections of the company dialog: paid preparer, third-party
' designee, company settings and federal tax setup. Each section follows the same cycle: a load
' routine fills the controls, change handlers set that section's dirty flag, Validating handlers
' reformat or reject input when _autoFormatEnabled is set, and a save routine writes the values
' back through Reports.AppState. The preparer and designee sections can show either program-wide
' common values or this company's own values, chosen by a "use" checkbox. Loading fires the same
' change events as typing, so each load routine clears its dirty flag only after filling every
' control. Settings, federal and designee loads are guarded by flags so they run once.
#Region "Option Statements"
Option Strict On
Option Explicit On
Option Compare Binary
#End Region

#Region "Imports Statements"
Imports RenbeTix.Support
Imports RenbeTix.Support.cGen
#End Region

Namespace RenbeTix
Partial Public Class frmCoMod
    Inherits System.Windows.Forms.Form

#Region "Form Declarations & Vars"
#End Region

#Region "Load Form Utility - Paid Preparer"
    ''' <summary>
    ''' Fills the preparer controls from one of two stores, chosen by chkPrepUse: Program.GetSetting
    ''' for common values or Company.ReadSetting for this company's own values. The same "Paid
    ''' Preparer" keys are used in both branches, and they match the keys SavePreparer writes to the
    ''' company store.
    ''' </summary>
    Private Sub LoadPreparer2()
        'set the fields based on the 'use' flag
        pnlPrep.SuspendLayout()
        ' Common values can't be edited here, so the panel is disabled while they are shown and
        ' enabled only in local mode.
        pnlPrep.Enabled = Not chkPrepUse.Checked
        ' Checked means the common values are shown and the panel is read-only. Unchecked means
        ' the company's own values are shown and can be edited.
        If chkPrepUse.Checked Then
            'load from the common data
            txtPrepName.Text = Reports.AppState.Program.GetSetting("Paid Preparer", "Name", "")
            txtPrepTitle.Text = Reports.AppState.Program.GetSetting("Paid Preparer", "Title", "")
            txtPrepEmail.Text = Reports.AppState.Program.GetSetting("Paid Preparer", "Email", "")
            ' The stored flag is "1" or "0" (SavePreparer writes it that way), and the default "0"
            ' makes CBool return False when the key is missing.
            chkPrepSelfEmployed.Checked = CBool(Reports.AppState.Program.GetSetting("Paid Preparer", "Self Employed", "0"))
            txtPrepFirm.Text = Reports.AppState.Program.GetSetting("Paid Preparer", "Firm", "")
            txtPrepStreet1.Text = Reports.AppState.Program.GetSetting("Paid Preparer", "Street1", "")
            txtPrepStreet2.Text = Reports.AppState.Program.GetSetting("Paid Preparer", "Street2", "")
            txtPrepCity.Text = Reports.AppState.Program.GetSetting("Paid Preparer", "City", "")
            usrPrepState.Text = Reports.AppState.Program.GetSetting("Paid Preparer", "State", "")
            txtPrepPostalCode.Text = Reports.AppState.Program.GetSetting("Paid Preparer", "PostalCode", "")
            txtPrepEIN.Text = Reports.AppState.Program.GetSetting("Paid Preparer", "Preparer EIN", "")
            txtPrepSSN.Text = Reports.AppState.Program.GetSetting("Paid Preparer", "SSN", "")
            txtPrepPTIN.Text = Reports.AppState.Program.GetSetting("Paid Preparer", "PTIN", "")
            txtPrepTelephone.Text = Reports.AppState.Program.GetSetting("Paid Preparer", "Telephone", "")
            txtPrepFax.Text = Reports.AppState.Program.GetSetting("Paid Preparer", "Fax", "")
            txtPrepLicense.Text = Reports.AppState.Program.GetSetting("Paid Preparer", "License", "")
        Else
            'load from the local data
            txtPrepName.Text = Reports.AppState.Company.ReadSetting("Paid Preparer", "Name", "")
            txtPrepTitle.Text = Reports.AppState.Company.ReadSetting("Paid Preparer", "Title", "")
            txtPrepEmail.Text = Reports.AppState.Company.ReadSetting("Paid Preparer", "Email", "")
            ' Same "1"/"0" convention as the common branch. An unset key gives "0", so the box
            ' starts unchecked.
            chkPrepSelfEmployed.Checked = CBool(Reports.AppState.Company.ReadSetting("Paid Preparer", "Self Employed", "0"))
            txtPrepFirm.Text = Reports.AppState.Company.ReadSetting("Paid Preparer", "Firm", "")
            txtPrepStreet1.Text = Reports.AppState.Company.ReadSetting("Paid Preparer", "Street1", "")
            txtPrepStreet2.Text = Reports.AppState.Company.ReadSetting("Paid Preparer", "Street2", "")
            txtPrepCity.Text = Reports.AppState.Company.ReadSetting("Paid Preparer", "City", "")
            usrPrepState.Text = Reports.AppState.Company.ReadSetting("Paid Preparer", "State", "")
            txtPrepFax.Text = Reports.AppState.Company.ReadSetting("Paid Preparer", "Fax", "")
            txtPrepEIN.Text = Reports.AppState.Company.ReadSetting("Paid Preparer", "Preparer EIN", "")
            txtPrepSSN.Text = Reports.AppState.Company.ReadSetting("Paid Preparer", "SSN", "")
            txtPrepPTIN.Text = Reports.AppState.Company.ReadSetting("Paid Preparer", "PTIN", "")
            txtPrepPostalCode.Text = Reports.AppState.Company.ReadSetting("Paid Preparer", "PostalCode", "")
            txtPrepTelephone.Text = Reports.AppState.Company.ReadSetting("Paid Preparer", "Telephone", "")
            txtPrepLicense.Text = Reports.AppState.Company.ReadSetting("Paid Preparer", "License", "")
        End If
        ' Pairs with SuspendLayout above, so the panel lays out once after all sixteen fields are
        ' assigned instead of once per assignment.
        pnlPrep.ResumeLayout()
    End Sub
#End Region

#Region "KeyPress"
    ''' <summary>
    ''' Shared Enter-key handler for every preparer control and the use checkbox. When the user
    ''' setting asks for it, Enter moves focus like Tab does.
    ''' </summary>
    Private Sub PreparerKeyPressTab(ByVal x As Object, ByVal y As System.Windows.Forms.KeyPressEventArgs) Handles _
     txtPrepName.KeyPress, txtPrepTitle.KeyPress, txtPrepEmail.KeyPress, chkPrepSelfEmployed.KeyPress, _
        txtPrepFirm.KeyPress, txtPrepStreet1.KeyPress, txtPrepStreet2.KeyPress, txtPrepCity.KeyPress, _
        usrPrepState.KeyPress, txtPrepPostalCode.KeyPress, txtPrepSSN.KeyPress, txtPrepPTIN.KeyPress, _
        txtPrepEIN.KeyPress, txtPrepTelephone.KeyPress, txtPrepLicense.KeyPress, txtPrepFax.KeyPress, _
     chkPrepUse.KeyPress
        ' Character code 13 is the carriage return sent by Enter. Marking the key handled keeps a
        ' text box from beeping or inserting it after SendTab has moved focus.
        If Convert.ToInt32(y.KeyChar) = 13 And Reports.AppState.User.Setting_TabOnEnter Then
            SendTab()
            y.Handled = True
        End If
    End Sub
#End Region

#Region "Set Changed Flag"
    ''' <summary>
    ''' Marks the preparer section as changed. SSN and PTIN are not in this list because
    ''' OnPreparerTextChanged handles them and also clears their error icons.
    ''' chkPrepUse.CheckedChanged is handled both here and in OnPreparerUseChanged.
    ''' </summary>
    Private Sub OnPreparerFieldChanged(ByVal x As Object, ByVal y As System.EventArgs) Handles _
        txtPrepName.TextChanged, chkPrepUse.CheckedChanged, txtPrepTitle.TextChanged, txtPrepEmail.TextChanged, _
        chkPrepSelfEmployed.CheckedChanged, txtPrepFirm.TextChanged, txtPrepStreet1.TextChanged, _
        txtPrepStreet2.TextChanged, txtPrepCity.TextChanged, usrPrepState.TextChanged, txtPrepPostalCode.TextChanged, _
      txtPrepTelephone.TextChanged, txtPrepFax.TextChanged, txtPrepEIN.TextChanged, txtPrepLicense.TextChanged
        ' The flag is also raised by the TextChanged events that LoadPreparer2 fires while filling
        ' the fields.
        _preparerDirty = True
    End Sub
#End Region

#Region "Format On Leave"
    ''' <summary>
    ''' Proper-noun casing for name, title, firm and address text boxes, applied only when automatic
    ''' formatting is enabled for the form and the user's auto-capitals setting is on. The sender is
    ''' cast to TextBox, so only text boxes may be attached to this handler.
    ''' </summary>
    Private Sub FormatProperNounOnLeave(ByVal x As Object, ByVal y As System.ComponentModel.CancelEventArgs) Handles _
            txtPrepName.Validating, txtPrepTitle.Validating, txtPrepFirm.Validating, txtPrepStreet1.Validating, _
            txtPrepStreet2.Validating, txtPrepCity.Validating
        If _autoFormatEnabled Then
            If Reports.AppState.User.Setting_AutoCapitals Then
                ' Rewrites the box in place. This raises TextChanged, so the section is marked
                ' dirty even when the casing did not change anything visible.
                CType(x, TextBox).Text = ProperNoun(CType(x, TextBox).Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reformats telephone and fax numbers on leave, gated by both the form flag and the user's
    ''' auto-telephone setting. The False argument is passed through to FormatString unchanged.
    ''' </summary>
    Private Sub FormatTelephoneOnLeave(ByVal x As Object, ByVal y As System.ComponentModel.CancelEventArgs) Handles _
        txtPrepTelephone.Validating, txtPrepFax.Validating
        If _autoFormatEnabled Then
            If Reports.AppState.User.Setting_AutoTelephone Then
                CType(x, TextBox).Text = FormatString(CType(x, TextBox).Text, cEnum.ValidateDataType.Telephone, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' EIN formatting depends only on _autoFormatEnabled. No user setting can turn it off, unlike
    ''' telephone or capital formatting.
    ''' </summary>
    Private Sub FormatEinOnLeave(ByVal x As Object, ByVal y As System.ComponentModel.CancelEventArgs) Handles _
        txtPrepEIN.Validating
        If _autoFormatEnabled Then
            CType(x, TextBox).Text = FormatString(CType(x, TextBox).Text, cEnum.ValidateDataType.Ein, False)
        End If
    End Sub

    ''' <summary>
    ''' Despite the handler name, the postal code is formatted as a ZipCode data type whenever
    ''' automatic formatting is enabled.
    ''' </summary>
    Private Sub FormatPlainTextOnLeave(ByVal x As Object, ByVal y As System.ComponentModel.CancelEventArgs) Handles _
        txtPrepPostalCode.Validating
        If _autoFormatEnabled Then
            CType(x, TextBox).Text = FormatString(CType(x, TextBox).Text, cEnum.ValidateDataType.ZipCode, False)
        End If
    End Sub
#End Region

#Region "SSN & PTIN"
    ''' <summary>
    ''' SSN and PTIN edits mark the section dirty and clear any error icon left by a failed
    ''' validation, so the icon disappears as soon as the user starts correcting the value.
    ''' </summary>
    Private Sub OnPreparerTextChanged(ByVal x As Object, ByVal y As System.EventArgs) Handles _
            txtPrepPTIN.TextChanged, txtPrepSSN.TextChanged
        _preparerDirty = True
        ' An empty message removes the ErrorProvider icon for this box.
        _erp.SetError(CType(x, TextBox), "")
    End Sub

    ''' <summary>
    ''' Formats the SSN first and then validates the formatted text. If validation fails, the focus
    ''' change is cancelled, an error icon is set and a message box explains why.
    ''' </summary>
    Private Sub ValidateSsnOnLeave(ByVal x As Object, ByVal y As System.ComponentModel.CancelEventArgs) Handles _
            txtPrepSSN.Validating
        If _autoFormatEnabled Then
            ' Formatting before IsValid means the check sees the canonical form, not whatever
            ' spacing or dashes the user typed.
            txtPrepSSN.Text = FormatString(txtPrepSSN.Text, cEnum.ValidateDataType.Ssn, False)
            If Not IsValid(txtPrepSSN.Text, cEnum.ValidateDataType.Ssn, True) Then
                ' Cancel keeps focus in the SSN box, so the user can't tab away until the value
                ' passes or automatic formatting is off.
                y.Cancel = True
                _erp.SetError(txtPrepSSN, "Invalid Social Security Number")
                MessageBox.Show("The social security number is not valid.", "Invalid Social Security Number", _
                 MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same format-then-validate flow as the SSN handler, applied to the PTIN. The rule described
    ''' to the user is spelled out in the message text below.
    ''' </summary>
    Private Sub ValidatePtinOnLeave(ByVal x As Object, ByVal y As System.ComponentModel.CancelEventArgs) Handles _
            txtPrepPTIN.Validating
        If _autoFormatEnabled Then
            txtPrepPTIN.Text = FormatString(txtPrepPTIN.Text, cEnum.ValidateDataType.PTIN, False)
            If Not IsValid(txtPrepPTIN.Text, cEnum.ValidateDataType.PTIN, True) Then
                y.Cancel = True
                _erp.SetError(txtPrepPTIN, "Invalid PTIN")
                MessageBox.Show("The PTIN is not valid. It must begin with the letter 'P' and contain 8 digits.", "Invalid PTIN", _
                 MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If
    End Sub
#End Region

#Region "Save Paid Preparer"
    ''' <summary>
    ''' Persists the preparer section. The "Use Common" flag is always written, but the individual
    ''' fields go to the company store only when local values are in use. While common values are
    ''' shown, the company's earlier local values are left untouched.
    ''' </summary>
    Private Sub SavePreparer()
        'save the feature usage
        If Reports.AppState.Program.Feature(cEnum.ProgramFeature.Common) Then
            ' The flag can be "1" only when the program has the common feature. Without the
            ' feature, the else branch forces "0" whatever the checkbox says.
            If chkPrepUse.Checked Then
                Reports.AppState.Company.WriteSetting("Paid Preparer", "Use Common", "1")
            Else
                Reports.AppState.Company.WriteSetting("Paid Preparer", "Use Common", "0")
            End If
        Else
            Reports.AppState.Company.WriteSetting("Paid Preparer", "Use Common", "0")
        End If
        'save the dataset information if appropriate
        If Not chkPrepUse.Checked Then
            ' The company-store keys written here are the ones the local branch of LoadPreparer2
            ' reads back, so a key renamed in one place has to be renamed in the other.
            Reports.AppState.Company.WriteSetting("Paid Preparer", "Name", txtPrepName.Text)
            Reports.AppState.Company.WriteSetting("Paid Preparer", "Title", txtPrepTitle.Text)
            Reports.AppState.Company.WriteSetting("Paid Preparer", "Email", txtPrepEmail.Text)
            If chkPrepSelfEmployed.Checked Then
                Reports.AppState.Company.WriteSetting("Paid Preparer", "Self Employed", "1")
            Else
                Reports.AppState.Company.WriteSetting("Paid Preparer", "Self Employed", "0")
            End If
            Reports.AppState.Company.WriteSetting("Paid Preparer", "Firm", txtPrepFirm.Text)
            Reports.AppState.Company.WriteSetting("Paid Preparer", "Street1", txtPrepStreet1.Text)
            Reports.AppState.Company.WriteSetting("Paid Preparer", "Street2", txtPrepStreet2.Text)
            Reports.AppState.Company.WriteSetting("Paid Preparer", "City", txtPrepCity.Text)
            Reports.AppState.Company.WriteSetting("Paid Preparer", "State", usrPrepState.Text)
            Reports.AppState.Company.WriteSetting("Paid Preparer", "Fax", txtPrepFax.Text)
            Reports.AppState.Company.WriteSetting("Paid Preparer", "Preparer EIN", txtPrepEIN.Text)
            Reports.AppState.Company.WriteSetting("Paid Preparer", "SSN", txtPrepSSN.Text)
            Reports.AppState.Company.WriteSetting("Paid Preparer", "PTIN", txtPrepPTIN.Text)
            Reports.AppState.Company.WriteSetting("Paid Preparer", "PostalCode", txtPrepPostalCode.Text)
            Reports.AppState.Company.WriteSetting("Paid Preparer", "Telephone", txtPrepTelephone.Text)
            Reports.AppState.Company.WriteSetting("Paid Preparer", "License", txtPrepLicense.Text)
        End If
        ' Clearing the flag after the writes records that the stored values now match the
        ' controls.
        _preparerDirty = False
    End Sub

    ''' <summary>
    ''' Switching between common and local values reloads the panel from the other store and marks
    ''' the section changed, so the new "Use Common" choice gets saved.
    ''' </summary>
    Private Sub OnPreparerUseChanged(ByVal x As Object, ByVal y As System.EventArgs) Handles _
        chkPrepUse.CheckedChanged
        ' Both this handler and OnPreparerFieldChanged run on the same CheckedChanged event, and
        ' both only set the dirty flag besides this reload.
        LoadPreparer2()
        _preparerDirty = True
    End Sub
#End Region

#Region "3rd Party Load"
    ''' <summary>
    ''' Runs once, guarded by _isJobSet. It sets the designee "use" checkbox from the stored company
    ''' flag when the common feature exists. Otherwise it hides the checkbox and moves the panel up
    ''' into its place. Then it loads the fields and clears the dirty flag.
    ''' </summary>
    Private Sub LoadThirdParty()
        'first we need to determine if there is data in the common form since that will dictate if we set the flags
        'differently upon loading
        If Not _isJobSet Then
            'attempt to set default values
            If Reports.AppState.Program.Feature(cEnum.ProgramFeature.Common) Then
                ' Stored values are "1"/"0" as written by SaveThirdParty. A missing key reads as
                ' "0" and leaves the box unchecked.
                If CBool(Reports.AppState.Company.ReadSetting("3rd Party Designee", "Use Common", "0")) Then
                    chk3rdPartyUse.Checked = True
                Else
                    chk3rdPartyUse.Checked = False
                End If
            Else
                ' Without the common feature the checkbox can't be used, so it is hidden and
                ' forced off. The designee panel then always shows and edits local data.
                chk3rdPartyUse.Visible = False
                chk3rdPartyUse.Checked = False
                ' Moving the panel to the checkbox's Top fills the gap left by the hidden
                ' checkbox.
                pnl3rdParty.Top = chk3rdPartyUse.Top
            End If
            'attempt set the other controls
            RefreshThirdPartyPanel()
            'set the changed flag
            _thirdPartyDirty = False
            ' Setting the flag last means later calls skip all of the above. The dirty reset just
            ' before it undoes the change events that RefreshThirdPartyPanel raised.
            _isJobSet = True
        End If
    End Sub

    ''' <summary>
    ''' Designee counterpart of LoadPreparer2. The checkbox picks the program-wide common store or
    ''' this company's store, and the panel is editable only for local values.
    ''' </summary>
    Private Sub RefreshThirdPartyPanel()
        'set the fields based on the 'use' flag
        pnl3rdParty.SuspendLayout()
        ' CheckedChanged fires only when the value actually changes, so LoadThirdParty calls this
        ' method directly to fill the fields even when the checkbox already had the right state.
        pnl3rdParty.Enabled = Not chk3rdPartyUse.Checked
        If chk3rdPartyUse.Checked Then
            ' load dataset data
            txt3rdPartyName.Text = Reports.AppState.Program.GetSetting("3rd Party Designee", "Name", "")
            txt3rdPartyTelephone.Text = Reports.AppState.Program.GetSetting("3rd Party Designee", "Telephone", "")
            txt3rdPartyPIN.Text = Reports.AppState.Program.GetSetting("3rd Party Designee", "PIN", "")
        Else
            ' load local data
            txt3rdPartyName.Text = Reports.AppState.Company.ReadSetting("3rd Party Designee", "Name", "")
            txt3rdPartyTelephone.Text = Reports.AppState.Company.ReadSetting("3rd Party Designee", "Telephone", "")
            txt3rdPartyPIN.Text = Reports.AppState.Company.ReadSetting("3rd Party Designee", "PIN", "")
        End If
        pnl3rdParty.ResumeLayout()
    End Sub
#End Region

#Region "3rd Party KeyPress "
    ''' <summary>
    ''' Enter-as-Tab for the designee controls. The key test is the same as in the preparer handler.
    ''' </summary>
    Private Sub ThirdPartyKeyPressTab(ByVal x As Object, ByVal y As System.Windows.Forms.KeyPressEventArgs) Handles _
        txt3rdPartyName.KeyPress, txt3rdPartyTelephone.KeyPress, txt3rdPartyPIN.KeyPress, chk3rdPartyUse.KeyPress
        If Convert.ToInt32(y.KeyChar) = 13 And Reports.AppState.User.Setting_TabOnEnter Then
            SendTab()
            y.Handled = True
        End If
    End Sub
#End Region

#Region "3rd Party Set Changed Flag"
    ''' <summary>
    ''' Any designee edit, including toggling the use checkbox, marks the section for saving.
    ''' </summary>
    Private Sub OnThirdPartyFieldChanged(ByVal x As Object, ByVal y As System.EventArgs) Handles _
        txt3rdPartyName.TextChanged, txt3rdPartyTelephone.TextChanged, txt3rdPartyPIN.TextChanged, chk3rdPartyUse.CheckedChanged
        _thirdPartyDirty = True
    End Sub
#End Region

#Region "3rd Party Format On Leave"
    ''' <summary>
    ''' Proper-noun casing for the designee name. It requires both the form-level formatting flag
    ''' and the user's auto-capitals setting.
    ''' </summary>
    Private Sub FormatNameOnLeave(ByVal x As Object, ByVal y As System.ComponentModel.CancelEventArgs) Handles _
        txt3rdPartyName.Validating
        If _autoFormatEnabled Then
            If Reports.AppState.User.Setting_AutoCapitals Then
                CType(x, TextBox).Text = ProperNoun(CType(x, TextBox).Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Designee telephone formatting, gated the same way as the preparer telephone and fax boxes.
    ''' </summary>
    Private Sub FormatPhoneOnLeave(ByVal x As Object, ByVal y As System.ComponentModel.CancelEventArgs) Handles _
        txt3rdPartyTelephone.Validating
        If _autoFormatEnabled Then
            If Reports.AppState.User.Setting_AutoTelephone Then
                CType(x, TextBox).Text = FormatString(CType(x, TextBox).Text, cEnum.ValidateDataType.Telephone, False)
            End If
        End If
    End Sub
#End Region

#Region "3rd Party Save Local"
    ''' <summary>
    ''' Writes the designee "Use Common" flag, plus the three local fields only when local values
    ''' are in use. This mirrors SavePreparer, including forcing the flag to "0" when the program
    ''' lacks the common feature.
    ''' </summary>
    Private Sub SaveThirdParty()
        'save the feature usage
        If Reports.AppState.Program.Feature(cEnum.ProgramFeature.Common) Then
            If chk3rdPartyUse.Checked Then
                Reports.AppState.Company.WriteSetting("3rd Party Designee", "Use Common", "1")
            Else
                Reports.AppState.Company.WriteSetting("3rd Party Designee", "Use Common", "0")
            End If
        Else
            Reports.AppState.Company.WriteSetting("3rd Party Designee", "Use Common", "0")
        End If
        'save the dataset information if appropriate
        If Not chk3rdPartyUse.Checked Then
            ' These keys match the local branch of RefreshThirdPartyPanel.
            Reports.AppState.Company.WriteSetting("3rd Party Designee", "Name", txt3rdPartyName.Text)
            Reports.AppState.Company.WriteSetting("3rd Party Designee", "Telephone", txt3rdPartyTelephone.Text)
            Reports.AppState.Company.WriteSetting("3rd Party Designee", "PIN", txt3rdPartyPIN.Text)
        End If
        ' Reset after saving, so a later close sees no pending designee changes.
        _thirdPartyDirty = False
    End Sub
#End Region

#Region "Set Changed Flag (Common)"
    ''' <summary>
    ''' Reloads the designee fields from the newly chosen store and marks the section changed.
    ''' OnThirdPartyFieldChanged also runs on this event.
    ''' </summary>
    Private Sub OnThirdPartyUseChanged(ByVal x As Object, ByVal y As System.EventArgs) Handles _
        chk3rdPartyUse.CheckedChanged
        RefreshThirdPartyPanel()
        _thirdPartyDirty = True
    End Sub
#End Region

#Region "Load Settings"
    ''' <summary>
    ''' Fills the Settings tab once: the name-format and date-format lists, then each checkbox and
    ''' text box from the company store. _isCanceled serves as the "settings loaded" flag here, and
    ''' other handlers test it to tell user changes from load-time changes.
    ''' </summary>
    Private Sub LoadSettings()
        ' Guards against adding the list items a second time, which would duplicate every entry in
        ' both combo boxes.
        If Not _isCanceled Then
            ' cListItem items show their Display member, while the Id carries the numeric
            ' name-format value stored for the company.
            cboSettingsNameFormat.DisplayMember = "Display"
            'populate
            cboSettingsNameFormat.Items.Add(New cListItem(FormatNameAsString(cEnum.FormatName.First_Space_MI_Space_Last), 1))
            ' Ids are not in list order (1, 2, 3, 4, 8, 7, 11, then 20 to 26), so the current
            ' format is found below by matching Id, not by position.
            cboSettingsNameFormat.Items.Add(New cListItem(FormatNameAsString(cEnum.FormatName.Last_Comma_First_Space_MI), 2))
            cboSettingsNameFormat.Items.Add(New cListItem(FormatNameAsString(cEnum.FormatName.First_Space_Last), 3))
            cboSettingsNameFormat.Items.Add(New cListItem(FormatNameAsString(cEnum.FormatName.Last_Comma_First), 4))
            cboSettingsNameFormat.Items.Add(New cListItem(FormatNameAsString(cEnum.FormatName.First_Space_Last_Comma_MI), 8))
            cboSettingsNameFormat.Items.Add(New cListItem(FormatNameAsString(cEnum.FormatName.Last_Comma_First_MI_Space_Truncated_TIN), 7))
            cboSettingsNameFormat.Items.Add(New cListItem(FormatNameAsString(cEnum.FormatName.First_Space_MI_Period_Space_Last), 11))
            cboSettingsNameFormat.Items.Add(New cListItem(FormatNameAsString(cEnum.FormatName.Last_Comma_First_MI_Period), 20))
            cboSettingsNameFormat.Items.Add(New cListItem(FormatNameAsString(cEnum.FormatName.Last_Comma_FirstTruncated_MI_Period), 21))
            cboSettingsNameFormat.Items.Add(New cListItem(FormatNameAsString(cEnum.FormatName.Last_Comma_First_MiTruncated), 22))
            cboSettingsNameFormat.Items.Add(New cListItem(FormatNameAsString(cEnum.FormatName.FirstTruncated_MIPeriod_Last), 23))
            cboSettingsNameFormat.Items.Add(New cListItem(FormatNameAsString(cEnum.FormatName.LastTruncated_Comma_First_MiTruncated), 24))
            cboSettingsNameFormat.Items.Add(New cListItem(FormatNameAsString(cEnum.FormatName.Last_Comma_First_MI_Spaces_Truncated), 25))
            cboSettingsNameFormat.Items.Add(New cListItem(FormatNameAsString(cEnum.FormatName.LastComma_FirstSpace_MI_TruncatedToTINLength), 26))
            ' Selects the entry whose Id equals the company's NameFormat. For example, a stored
            ' format of 8 selects the fifth entry (index 4). If nothing matches, no item is
            ' selected, and SaveSettings later reads SelectedItem.
            For x As Integer = 0 To cboSettingsNameFormat.Items.Count - 1
                If CType(cboSettingsNameFormat.Items(x), cListItem).Id = CInt(Reports.AppState.Company.NameFormat) Then
                    cboSettingsNameFormat.SelectedIndex = x
                    Exit For
                End If
            Next

            'populate with the standard date format options
            cboSettingsDateFormat.Items.Add("M/d/yy")
            ' The entries are .NET custom date format strings, stored and compared as plain text.
            cboSettingsDateFormat.Items.Add("M/d/yyyy")
            cboSettingsDateFormat.Items.Add("MM/dd/yy")
            cboSettingsDateFormat.Items.Add("MM/dd/yyyy")
            cboSettingsDateFormat.Items.Add("yyyy-MM-dd")
            cboSettingsDateFormat.Items.Add("dd-MMM-yy")
            ' An exact, case-sensitive string match against the company's DateFormat picks the
            ' entry. A stored format not in this list leaves nothing selected.
            For x As Integer = 0 To cboSettingsDateFormat.Items.Count - 1
                If CStr(cboSettingsDateFormat.Items(x)) = Reports.AppState.Company.DateFormat Then
                    cboSettingsDateFormat.SelectedIndex = x
                    Exit For
                End If
            Next

            'load the other settings
            Dim txt As String = Reports.AppState.Company.ReadSetting("Settings", "After the Fact", "False")
            ' CBool can't convert an empty string, so an empty stored value is replaced with "0"
            ' (False) before conversion. The same guard follows each read below, with "1" used
            ' where the default is True.
            If txt = "" Then txt = "0"
            chkSettingsAfterTheFact.Checked = CBool(txt)
            txt = Reports.AppState.Company.ReadSetting("Settings", "Add Incomes", "False")
            If txt = "" Then txt = "0"
            chkSettingsAddIncomes.Checked = CBool(txt)
            txt = Reports.AppState.Company.ReadSetting("Settings", "Add Taxes", "False")
            If txt = "" Then txt = "0"
            chkSettingsAddTaxes.Checked = CBool(txt)
            txt = Reports.AppState.Company.ReadSetting("Settings", "Add Deductions", "False")
            If txt = "" Then txt = "0"
            chkSettingsAddDeductions.Checked = CBool(txt)
            txt = Reports.AppState.Company.ReadSetting("Settings", "Check Leave", "False")
            If txt = "" Then txt = "0"
            chkSettingsLeaveCheck.Checked = CBool(txt)
            txt = Reports.AppState.Company.ReadSetting("Settings", "Min Wage Warning", "True")
            If txt = "" Then txt = "1"
            chkSettingsMinWage.Checked = CBool(txt)
            ' The default is 6.55 formatted as "6.55". The stored text is converted to Decimal and
            ' shown with two decimals, so "7.5" is shown as "7.50".
            Dim num As Decimal = CDec(Reports.AppState.Company.ReadSetting("Settings", "Min Wage", Format(6.55D, "0.00")))
            txtSettingsMinWage.Text = Format(num, "0.00")
            txt = Reports.AppState.Company.ReadSetting("Settings", "Zero Net Pay", "True")
            If txt = "" Then txt = "1"
            chkSettingsZeroNetPay.Checked = CBool(txt)
            txt = Reports.AppState.Company.ReadSetting("Settings", "Negative Net Pay", "False")
            If txt = "" Then txt = "0"
            chkSettingsNegativeNetPay.Checked = CBool(txt)
            txt = Reports.AppState.Company.ReadSetting("Settings", "Backup", "False")
            If txt = "" Then txt = "0"
            chkSettingsBackup.Checked = CBool(txt)
            txt = Reports.AppState.Company.ReadSetting("Settings", "Automatic Overtime", "True")
            If txt = "" Then txt = "1"
            chkSettingsOvertime.Checked = CBool(txt)
            txt = Reports.AppState.Company.ReadSetting("Settings", "Automatic Last Raise", "False")
            If txt = "" Then txt = "0"
            chkSettingsLastRaise.Checked = CBool(txt)
            ' The name control comes from the session's company object, not from the settings
            ' store, and SaveSettings writes it back through that same object.
            txtSettingsNameControl.Text = Reports.AppState.Session.Co.NameControl
            txtSettingsEmail.Text = Reports.AppState.Company.ReadSetting("Settings", "Email From Address", "")
            ' Filling the controls above raised CheckedChanged, TextChanged and
            ' SelectedIndexChanged handlers that all set _settingsDirty, so it is cleared only
            ' after everything is loaded.
            _settingsDirty = False
            ' Set last, so OnLastRaiseChanged stays quiet while its checkbox is filled during
            ' load, and ValidateMinWageOnLeave skips validation until the tab has been loaded.
            _isCanceled = True
        End If
    End Sub
#End Region

#Region "Set Changed Flag"
    ''' <summary>
    ''' Generic settings change handler. The min-wage checkbox and text box and the last-raise
    ''' checkbox have their own handlers below, which also set the flag.
    ''' </summary>
    Private Sub OnSettingChanged(ByVal x As Object, ByVal y As System.EventArgs) Handles _
             txtSettingsNameControl.TextChanged, chkSettingsAfterTheFact.CheckedChanged, chkSettingsAddIncomes.CheckedChanged, _
             chkSettingsAddTaxes.CheckedChanged, chkSettingsAddDeductions.CheckedChanged, _
             chkSettingsLeaveCheck.CheckedChanged, chkSettingsZeroNetPay.CheckedChanged, chkSettingsNegativeNetPay.CheckedChanged, _
             chkSettingsBackup.CheckedChanged, chkSettingsOvertime.CheckedChanged, txtSettingsEmail.TextChanged, _
             cboSettingsNameFormat.SelectedIndexChanged, cboSettingsDateFormat.SelectedIndexChanged
        _settingsDirty = True
    End Sub

    ''' <summary>
    ''' Marks settings dirty and warns when the automatic last-raise option is turned on by the
    ''' user.
    ''' </summary>
    Private Sub OnLastRaiseChanged(ByVal x As Object, ByVal y As System.EventArgs) Handles _
        chkSettingsLastRaise.CheckedChanged
        ' The _isCanceled test keeps the warning from showing while LoadSettings restores a stored
        ' True. The warning appears only when the box becomes checked, not when it is cleared.
        If _isCanceled And chkSettingsLastRaise.Checked Then
            MessageBox.Show("With this option checked, the default last raise date will always be set to today's date whenever changes are made to and employee's income setup.", _
             "Default Last Raise Date", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        _settingsDirty = True
    End Sub

    ''' <summary>
    ''' The minimum-wage label and amount box are enabled only while the warning option is checked.
    ''' This also runs during LoadSettings, so the enabled state follows the stored setting.
    ''' </summary>
    Private Sub OnMinWageCheckChanged(ByVal x As Object, ByVal y As System.EventArgs) Handles _
        chkSettingsMinWage.CheckedChanged
        _settingsDirty = True
        ' Disabling the box keeps its text, which SaveSettings still writes as "Min Wage".
        lblSettingsMinWage.Enabled = chkSettingsMinWage.Checked
        txtSettingsMinWage.Enabled = chkSettingsMinWage.Checked
    End Sub

    ''' <summary>
    ''' Clears the minimum-wage error icon on any edit so it doesn't linger after the user corrects
    ''' the value. It is also attached to txtSettingsEmail, which OnSettingChanged handles as well.
    ''' </summary>
    Private Sub OnMinWageTextChanged(ByVal x As Object, ByVal y As System.EventArgs) Handles _
        txtSettingsMinWage.TextChanged, txtSettingsEmail.TextChanged
        _settingsDirty = True
        _erp.SetError(txtSettingsMinWage, "")
    End Sub
#End Region

#Region "Settings KeyPress and Validation"
    ''' <summary>
    ''' Enter-as-Tab for every Settings control, with the same test as the other key handlers in
    ''' this form.
    ''' </summary>
    Private Sub SettingsKeyPressTab(ByVal x As Object, ByVal y As System.Windows.Forms.KeyPressEventArgs) Handles _
             txtSettingsNameControl.KeyPress, cboSettingsNameFormat.KeyPress, cboSettingsDateFormat.KeyPress, _
             chkSettingsAfterTheFact.KeyPress, chkSettingsZeroNetPay.KeyPress, chkSettingsMinWage.KeyPress, _
             txtSettingsMinWage.KeyPress, chkSettingsNegativeNetPay.KeyPress, chkSettingsBackup.KeyPress, _
             chkSettingsAddIncomes.KeyPress, chkSettingsAddTaxes.KeyPress, chkSettingsAddDeductions.KeyPress, _
             txtSettingsEmail.KeyPress, chkSettingsOvertime.KeyPress, chkSettingsLastRaise.KeyPress, _
             chkSettingsLeaveCheck.KeyPress
        If Convert.ToInt32(y.KeyChar) = 13 And Reports.AppState.User.Setting_TabOnEnter Then
            SendTab()
            y.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Normalizes the minimum wage to two decimals, or blocks leaving the box when the text isn't
    ''' numeric.
    ''' </summary>
    Private Sub ValidateMinWageOnLeave(ByVal x As Object, ByVal y As System.ComponentModel.CancelEventArgs) Handles _
             txtSettingsMinWage.Validating
        ' Mono validates every child when the form closes, also on a Settings tab never loaded,
        ' where "0" would mark the settings dirty and SaveSettings find no name format.
        If Not _isCanceled Then Exit Sub
        ' An empty entry becomes "0", then formats as "0.00" below, which is why the message
        ' allows the box to be left empty.
        If txtSettingsMinWage.Text.Trim = "" Then txtSettingsMinWage.Text = "0"
        ' For example, "7" becomes "7.00" and " 8.5 " becomes "8.50". Assigning Text raises
        ' TextChanged, which marks settings dirty and clears any earlier error icon.
        If IsNumeric(txtSettingsMinWage.Text) Then
            Dim decTemp As Decimal = CDec(txtSettingsMinWage.Text)
            txtSettingsMinWage.Text = Format(decTemp, "0.00")
        Else
            ' Non-numeric text such as "abc" cancels the focus change, shows the error icon and a
            ' message, and leaves the text as typed.
            y.Cancel = True
            _erp.SetError(txtSettingsMinWage, "Invalid Minimum Wage")
            MessageBox.Show("You must enter a valid minimum wage amount or leave it empty.", "Invalid Minimum Wage", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub
#End Region

#Region "Save Settings"
    ''' <summary>
    ''' Writes every Settings value to the company store. Name format and date format also update
    ''' the live Company and Session.Co objects so the open session uses them at once. It reads
    ''' SelectedItem from the name-format combo, so a name format must be selected before this runs.
    ''' </summary>
    Private Sub SaveSettings()
        'general save
        Reports.AppState.Company.NameFormat = CType(CType(cboSettingsNameFormat.SelectedItem, cListItem).Id, cEnum.FormatName)
        ' Session.Co gets the same format as Company so both objects agree for the rest of the
        ' session.
        Reports.AppState.Session.Co.NameFormat = Reports.AppState.Company.NameFormat
        ' Stored as the integer text, such as "22", not as the enum name.
        Reports.AppState.Company.WriteSetting("Settings", "Name Format", CStr(CInt(Reports.AppState.Company.NameFormat)))
        ' CStr of a Boolean writes "True" or "False". LoadSettings turns these back into Booleans
        ' with CBool, which also accepts the "1"/"0" style.
        Reports.AppState.Company.WriteSetting("Settings", "After the Fact", CStr(chkSettingsAfterTheFact.Checked))
        Reports.AppState.Company.WriteSetting("Settings", "Add Incomes", CStr(chkSettingsAddIncomes.Checked))
        Reports.AppState.Company.WriteSetting("Settings", "Add Taxes", CStr(chkSettingsAddTaxes.Checked))
        Reports.AppState.Company.WriteSetting("Settings", "Add Deductions", CStr(chkSettingsAddDeductions.Checked))
        Reports.AppState.Company.WriteSetting("Settings", "Check Leave", CStr(chkSettingsLeaveCheck.Checked))
        Reports.AppState.Company.WriteSetting("Settings", "Min Wage Warning", CStr(chkSettingsMinWage.Checked))
        Reports.AppState.Company.WriteSetting("Settings", "Min Wage", txtSettingsMinWage.Text)
        ' Text holds the format string of the selected entry, which is written to the company, the
        ' session company and the store in that order.
        Reports.AppState.Company.DateFormat = cboSettingsDateFormat.Text
        Reports.AppState.Session.Co.DateFormat = Reports.AppState.Company.DateFormat
        Reports.AppState.Company.WriteSetting("Settings", "Date Format", Reports.AppState.Company.DateFormat)
        Reports.AppState.Company.WriteSetting("Settings", "Zero Net Pay", CStr(chkSettingsZeroNetPay.Checked))
        Reports.AppState.Company.WriteSetting("Settings", "Negative Net Pay", CStr(chkSettingsNegativeNetPay.Checked))
        Reports.AppState.Company.WriteSetting("Settings", "Backup", CStr(chkSettingsBackup.Checked))
        Reports.AppState.Company.WriteSetting("Settings", "Automatic Overtime", CStr(chkSettingsOvertime.Checked))
        Reports.AppState.Company.WriteSetting("Settings", "Automatic Last Raise", CStr(chkSettingsLastRaise.Checked))
        Reports.AppState.Company.WriteSetting("Settings", "Email From Address", txtSettingsEmail.Text)
        ' Unlike the other values, the name control is saved through the session company object,
        ' the same place LoadSettings read it from.
        Reports.AppState.Session.Co.SaveSetting("Settings", "Name Control", txtSettingsNameControl.Text)
    End Sub
#End Region

#Region "Load Tax Setup"
    ''' <summary>
    ''' Runs once, guarded by _federalLoaded. It fills the company-type list, selects the stored
    ''' type, loads the EIN, SSAN, rounding and household-payer values, then relabels and reformats
    ''' the EIN box for the current ID type.
    ''' </summary>
    Private Sub LoadFederal()
        If Not _federalLoaded Then
            ' Clearing first keeps the list from holding duplicate entries.
            cboFederalType.Items.Clear()
            cboFederalType.DisplayMember = "Display"
            'add the various types
            'Sole proprietor, partnership (other than LLP), single-member LLC (disregarded entity) or corporation treated the same as these.
            cboFederalType.Items.Add(New cListItem(CoTypeAsString(cEnum.CoType.Sole_Proprietor), CInt(cEnum.CoType.Sole_Proprietor)))
            cboFederalType.Items.Add(New cListItem(CoTypeAsString(cEnum.CoType.Partnership), CInt(cEnum.CoType.Partnership)))
            cboFederalType.Items.Add(New cListItem(CoTypeAsString(cEnum.CoType.Employer_LLC), CInt(cEnum.CoType.Employer_LLC)))
            cboFederalType.Items.Add(New cListItem(CoTypeAsString(cEnum.CoType.Corporation), CInt(cEnum.CoType.Corporation)))
            ' The stored company type is numeric text, and the default is Sole_Proprietor's
            ' number. Selecting a matching entry fires OnFederalTypeChanged, which shows or hides
            ' the corporation group and the SSAN fields.
            Dim type As cEnum.CoType = CType(CInt(Reports.AppState.Company.ReadSetting("Federal", "Company Type", CStr(cEnum.CoType.Sole_Proprietor))), cEnum.CoType)
            For x As Integer = 0 To cboFederalType.Items.Count - 1
                If CType(cboFederalType.Items(x), cListItem).Id = CInt(type) Then
                    cboFederalType.SelectedIndex = x
                    Exit For
                End If
            Next
            'load the remaining forms
            txtFederalEIN.Text = Reports.AppState.Company.ReadSetting("Federal", "EIN", "")
            ' The SSAN value is read through the session company object, while the other federal
            ' values come from the company settings store.
            txtFederalSSAN.Text = Reports.AppState.Session.Co.GetSetting("Federal", "SSAN", "")
            Dim txt As String = Reports.AppState.Company.ReadSetting("Federal", "Round", "0")
            If txt.Length = 0 Then txt = "0"
            chkFederalRound.Checked = CBool(txt)
            ' _useSsan decides whether the ID box holds an SSN or an EIN. It is set before
            ' RefreshFederalEin so the label and format come out right.
            _useSsan = CBool(Reports.AppState.Company.ReadSetting("Federal", "Use SSAN", "0"))
            ' Only a stored Employer_Pays_All selects the employer-pays option. Any other stored
            ' number selects the company-pays option.
            If CInt(Reports.AppState.Company.ReadSetting("Federal", "Household Payer", CStr(cEnum.Household_Payer.Employer_Pays_All))) = CInt(cEnum.Household_Payer.Employer_Pays_All) Then
                rdoFederalEmPays.Checked = True
            Else
                rdoFederalCoPays.Checked = True
            End If
            'update the labels, then reset the changed flag
            RefreshFederalEin()
            ' Reformatting the EIN box and the earlier control changes all fired handlers that set
            ' _federalDirty, so it is cleared only after they are done.
            _federalDirty = False
            _federalLoaded = True
        End If
    End Sub
#End Region

#Region "Update Control Label and Value"
    ''' <summary>
    ''' Relabels the ID box as SSN or EIN according to _useSsan and reformats its current text in
    ''' that style, then updates the SSAN field visibility to match.
    ''' </summary>
    Private Sub RefreshFederalEin()
        ' The text is captured first so it can be reformatted in place from the value shown before
        ' the switch.
        Dim saveText As String = txtFederalEIN.Text
        If _useSsan Then
            lblFederalEIN.Text = "Social Security Number:"
            txtFederalEIN.Text = FormatString(saveText, cEnum.ValidateDataType.Ssn, False)
        Else
            lblFederalEIN.Text = "Federal Employer Identification Number:"
            txtFederalEIN.Text = FormatString(saveText, cEnum.ValidateDataType.Ein, False)
        End If
        ' The SSAN field depends on _useSsan too, so its visibility is refreshed whenever the ID
        ' type changes.
        RefreshFederalSsanVisibility()
    End Sub
#End Region

#Region "Advanced Setup"
    ''' <summary>
    ''' Opens the advanced federal dialog with the current SSN-or-EIN choice. Only on OK is the
    ''' choice copied back, the ID box refreshed and the section marked changed.
    ''' </summary>
    Private Sub OnEditAdvancedFederalClick(ByVal x As Object, ByVal y As System.EventArgs) Handles _
            btnFederalAdvanced.Click
        ' The dialog gets _canEditJobs. What it does with that value is decided inside
        ' frmCoModAdvFederal.
        Dim frm As New frmCoModAdvFederal(_canEditJobs)
        frm.chkSSAN.Checked = _useSsan
        ' Cancel leaves _useSsan and the ID box unchanged.
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            _useSsan = frm.chkSSAN.Checked
            RefreshFederalEin()
            _federalDirty = True
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
        ' after its checkbox has been read.
        frm.Dispose()
    End Sub

#End Region

#Region "Set Flag"
    ''' <summary>
    ''' Runs when the company type or the rounding checkbox changes. The payer group is shown only
    ''' for corporations, and the SSAN visibility is refreshed for the new type.
    ''' </summary>
    Private Sub OnFederalTypeChanged(ByVal x As Object, ByVal y As System.EventArgs) Handles _
        cboFederalType.SelectedIndexChanged, chkFederalRound.CheckedChanged
        ' The selected item is cast to cListItem, so an item must be selected when this runs.
        ' LoadFederal selects the type before it sets the rounding checkbox.
        If CType(cboFederalType.SelectedItem, cListItem).Id = CInt(cEnum.CoType.Corporation) Then
            grpFederal.Visible = True
        Else
            grpFederal.Visible = False
            ' Only corporations choose who pays. Every other type is forced back to the
            ' withholding option, and its group is hidden.
            rdoFederalEmPays.Checked = True
        End If
        ' The SSAN field shows only for corporations, so a type change can show or hide it.
        RefreshFederalSsanVisibility()
        _federalDirty = True
    End Sub

    ''' <summary>
    ''' Clears the EIN error icon on any edit and marks the federal section changed.
    ''' RefreshFederalEin's reformatting also lands here.
    ''' </summary>
    Private Sub OnFederalEinChanged(ByVal x As Object, ByVal y As System.EventArgs) Handles txtFederalEIN.TextChanged
        _erp.SetError(txtFederalEIN, "")
        _federalDirty = True
    End Sub
    Private Sub OnFederalSsanChanged(ByVal x As Object, ByVal y As System.EventArgs) Handles txtFederalSSAN.TextChanged
        _erp.SetError(txtFederalSSAN, "")
        _federalDirty = True
    End Sub
    ''' <summary>
    ''' Only the employer-pays radio is handled. When the two radios toggle, this button changes
    ''' state too, so either choice marks the section changed.
    ''' </summary>
    Private Sub OnFederalFieldChanged(ByVal x As Object, ByVal y As System.EventArgs) Handles _
        rdoFederalEmPays.CheckedChanged
        _federalDirty = True
    End Sub

#End Region

#Region "Update Controls"
    ''' <summary>
    ''' Shows the SSAN label and box only for a corporation that identifies by EIN. A sole
    ''' proprietor hides them, and so does a corporation with _useSsan set.
    ''' </summary>
    Private Sub RefreshFederalSsanVisibility()
        ' Like OnFederalTypeChanged, this needs a selected company type.
        If CType(cboFederalType.SelectedItem, cListItem).Id = CInt(cEnum.CoType.Corporation) Then
            lblFederalSSAN.Visible = Not _useSsan
            txtFederalSSAN.Visible = Not _useSsan
        Else
            lblFederalSSAN.Visible = False
            txtFederalSSAN.Visible = False
        End If
    End Sub
#End Region

#Region "Check FEIN and SSAN"
    ''' <summary>
    ''' Shared Validating handler for the EIN and SSAN boxes. It passes the event args to
    ''' ValidateFederalIds, so that routine can cancel leaving the box.
    ''' </summary>
    Private Sub ValidateOnLeave(ByVal x As Object, ByVal y As System.ComponentModel.CancelEventArgs) Handles _
      txtFederalSSAN.Validating, txtFederalEIN.Validating
        ' With automatic formatting off, both boxes can be left without any check.
        If _autoFormatEnabled Then ValidateFederalIds(y)
    End Sub
#End Region

End Class
End Namespace
