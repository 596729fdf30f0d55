' Fills the recipient form's tabs from `_recipient` and keeps the edit controls in line with it.
' Each Ensure method loads its tab only once, guarded by its own flag, then sets the controls'
' enabled state from `_canEdit`. Change handlers set per-section flags, and Enter can act as Tab.
' Validating handlers reformat names, phone numbers, postal codes, EINs and SSNs, and when
' `_capitalizeNames` is set they also check the format and look up duplicates in the company
' database. Picking a state in the status combo saves through SaveStatusTaxes and then rebuilds
' the state tax panel, whose layout and extra control depend on the chosen state.
Imports System.Data.OleDb
Imports RenbeTix.Support
Imports Reports

Namespace RenbeTix
Partial Public Class frmRcMod
    Inherits System.Windows.Forms.Form

#Region "Declaration"

#End Region

#Region "Comp"

    ''' <summary>
    ''' Rebuilds the compensation list from the active entries in `_recipient.CmpAL`. The columns
    ''' are title, amount and `IdCoCmp`. The row whose `IdCoCmp` equals `_lastIndex` is selected
    ''' again, so a refresh after an edit keeps the same line highlighted.
    ''' </summary>
    Private Sub RefreshCompensationList()
        lsvCmp.Items.Clear()
        Dim Item As ListViewItem
        Dim record As ComparisonLine
        For Each record In _recipient.CmpAL
            If record.Status = cEnum.Status.Active Then
                Item = New ListViewItem
                Item.SubItems(0).Text = record.Title
                ' Hour, Percent and OT lines show their `Rate` with two to six decimals, so 1.5
                ' shows as "1.50" and 0.1234567 as "0.123457". Any other calculation shows its
                ' `Basis` rounded to two decimals.
                Select Case record.Calculation
                    Case cEnum.CmpCalculation.Hour, cEnum.CmpCalculation.Percent, cEnum.CmpCalculation.OT
                        Item.SubItems.Add(Format(record.Rate, "0.00####"))
                    Case Else
                        Item.SubItems.Add(Format(record.Basis, "0.00"))
                End Select
                ' The hidden third column holds the id, so handlers that read the selected row can
                ' find the underlying `ComparisonLine`.
                Item.SubItems.Add(record.IdCoCmp)
                lsvCmp.Items.Add(Item).Selected = (record.IdCoCmp = _lastIndex)
            End If
        Next
        ' From ten rows up, the list is made 25 pixels wider than its sizing panel. With nine or
        ' fewer it matches the panel exactly.
        If lsvCmp.Items.Count() > 9 Then
            lsvCmp.Width = pnlCmpSize.Width + 25
        Else
            lsvCmp.Width = pnlCmpSize.Width
        End If
        ' Modify is enabled whenever there is a row, but Delete also needs `_canEdit`. With no
        ' rows both are off, so nothing can act on a missing selection.
        If lsvCmp.Items.Count() > 0 Then
            btnCmpModify.Enabled = True
            btnCmpDelete.Enabled = _canEdit
            If lsvCmp.SelectedItems.Count() = 0 Then
                ' If no row matched `_lastIndex`, the first row is selected. The integer 1
                ' converts to True here.
                lsvCmp.Items(0).Selected = 1
            End If
        Else
            btnCmpModify.Enabled = False
            btnCmpDelete.Enabled = False
        End If
    End Sub
#End Region

#Region "Tax"

    ''' <summary>
    ''' Loads the tax tab the first time only, using `_isDirty` as the "already loaded" flag for
    ''' this tab. Add and Delete are switched off only on that first load. Later calls just reset
    ''' the flags, and `_taxDirty` is cleared every time.
    ''' </summary>
    Private Sub EnsureTaxItemsLoaded()
        If Not _isDirty Then
            LoadTaxItems()
            If Not _canEdit Then
                btnTaxAdd.Enabled = False
                btnTaxDelete.Enabled = False
            End If
        End If
        _isDirty = True
        _taxDirty = False
    End Sub

    ''' <summary>
    ''' Shows only active items whose TaxDed is Tax. Deductions come from the same
    ''' `_recipient.TaxAL` collection and are listed by LoadDeductionItems instead.
    ''' </summary>
    Private Sub LoadTaxItems()
        lsvTax.Items.Clear()
        Dim Item As ListViewItem
        Dim record As TaxItem
        For Each record In _recipient.TaxAL
            If record.Status = cEnum.Status.Active And record.TaxDed = cEnum.TaxDeductionKind.Tax Then
                Item = New ListViewItem
                Item.SubItems(0).Text = record.Title
                Select Case record.Calculation
                    Case cEnum.TaxCalculation.PercentPaycheck, cEnum.TaxCalculation.PercentWage
                        ' The percent format has an escaped `%`, so the sign is appended as a
                        ' literal and the rate is not multiplied by 100: a rate of 5.25 shows as
                        ' "5.25%".
                        Item.SubItems.Add(Format(record.Rate, "#0.00####\%"))
                    Case cEnum.TaxCalculation.FIT, cEnum.TaxCalculation.CIT
                        ' FIT and CIT lines leave the amount column blank, since neither rate nor
                        ' basis is shown for them.
                        Item.SubItems.Add("")
                    Case Else
                        Item.SubItems.Add(Format(record.Basis, "0.00"))
                End Select
                ' The third column is left blank and the fourth holds `IdCoTax`, so the id sits at
                ' sub-item index 3 in this list.
                Item.SubItems.Add("")
                Item.SubItems.Add(record.IdCoTax)
                lsvTax.Items.Add(Item).Selected = (record.IdCoTax = _lastIndex)
            End If
        Next

        ' Same rule as the compensation list: above nine rows the list grows 25 pixels past
        ' `pnlTaxSize`.
        If lsvTax.Items.Count() > 9 Then
            lsvTax.Width = pnlTaxSize.Width + 25
        Else
            lsvTax.Width = pnlTaxSize.Width
        End If

        If lsvTax.Items.Count() > 0 Then
            btnTaxModify.Enabled = True
            btnTaxDelete.Enabled = _canEdit
            If lsvTax.SelectedItems.Count() = 0 Then
                lsvTax.Items(0).Selected = 1
            End If
        Else
            btnTaxModify.Enabled = False
            btnTaxDelete.Enabled = False
        End If
        ' Clearing `_isFormDirty` makes the next EnsureStateTaxLoaded call rebuild the state
        ' combo, so the status tab follows any tax list reload.
        _isFormDirty = False
    End Sub
#End Region

#Region "Status"
    ''' <summary>
    ''' Rebuilds the status tab only when `_isFormDirty` is False, which happens at first use or
    ''' after LoadTaxItems has run.
    ''' </summary>
    Private Sub EnsureStateTaxLoaded()
        If Not _isFormDirty Then
            LoadStateTaxes()
            ' `_isRecordSelected` is cleared after loading because filling the controls fires
            ' handlers that set it. Without this step, just opening the tab would look like an
            ' edit.
            _isFormDirty = True
            _isRecordSelected = False
        End If
    End Sub

    ''' <summary>
    ''' Fills the federal filing fields and the state combo from the active tax items.
    ''' `_isInitialized` stays False while the combo is rebuilt, so RefreshStateTaxPanel ignores the
    ''' change events that clearing and filling it raise.
    ''' </summary>
    Private Sub LoadStateTaxes()
        _isInitialized = False
        cboStatusState.DisplayMember = "StateName"
        cboStatusState.Items.Clear()
        ' Both groups start disabled. Each is enabled, subject to `_canEdit`, only when an active
        ' item of its anchor is found, so a recipient with no state tax keeps the state group
        ' locked.
        grpStatusFederal.Enabled = False
        grpStatusState.Enabled = False
        Dim tax As TaxItem
        For Each tax In _recipient.TaxAL

            If tax.Status = cEnum.Status.Active Then
                Select Case tax.Anchor
                    Case cEnum.TaxAnchor.Federal
                        ' `MaritalStatus` is used directly as the federal filing combo index. If
                        ' more than one active federal item exists, the last one in `TaxAL` sets
                        ' the values shown.
                        cboStatusFedFiling.SelectedIndex = tax.MaritalStatus
                        txtStatusFedExemptions.Text = tax.ExemptionsA
                        grpStatusFederal.Enabled = _canEdit
                    Case cEnum.TaxAnchor.State
                        ' One combo entry is added for each active state-anchored item, built from
                        ' its state code.
                        Dim oState As New clsSpStateTaxInfo(tax.TaxState)
                        cboStatusState.Items.Add(oState)
                        grpStatusState.Enabled = _canEdit
                End Select
            End If
        Next
        ' With no state items, one entry with an empty state is added so that selecting index 0
        ' below always has something to select.
        If cboStatusState.Items.Count = 0 Then
            Dim oState As New clsSpStateTaxInfo("")
            cboStatusState.Items.Add(oState)
        End If
        ' The flag is set before the selection so that this SelectedIndex change does run
        ' RefreshStateTaxPanel and shows the first state's values.
        _isInitialized = True
        cboStatusState.SelectedIndex = 0
    End Sub

#End Region

#Region "Ded"
    ''' <summary>
    ''' Same pattern as the tax tab, but with `_dedLoaded` as the once-only flag. Add and Delete are
    ''' locked only on the first load for read-only users, and `_dedDirty` is cleared on every call.
    ''' </summary>
    Private Sub EnsureDeductionItemsLoaded()
        If Not _dedLoaded Then
            LoadDeductionItems()
            If Not _canEdit Then
                btnDedAdd.Enabled = False
                btnDedDelete.Enabled = False
            End If
        End If
        _dedLoaded = True
        _dedDirty = False
    End Sub

    ''' <summary>
    ''' Lists the active items from `_recipient.TaxAL` whose TaxDed is Ded, in the same four-column
    ''' layout as the tax list, with the id at sub-item index 3.
    ''' </summary>
    Private Sub LoadDeductionItems()
        lsvDed.Items.Clear()
        Dim Item As ListViewItem
        Dim record As TaxItem
        For Each record In _recipient.TaxAL
            If record.Status = cEnum.Status.Active And record.TaxDed = cEnum.TaxDeductionKind.Ded Then
                Item = New ListViewItem
                Item.SubItems(0).Text = record.Title
                Select Case record.Calculation
                    Case cEnum.TaxCalculation.PercentPaycheck, cEnum.TaxCalculation.PercentWage
                        ' Percent-based deductions show their rate with two to six decimals and no
                        ' percent sign. All other deductions show `Basis` to two decimals.
                        Item.SubItems.Add(Format(record.Rate, "0.00####"))
                    Case Else
                        Item.SubItems.Add(Format(record.Basis, "0.00"))
                End Select
                Item.SubItems.Add("")
                Item.SubItems.Add(record.IdCoTax)
                lsvDed.Items.Add(Item).Selected = (record.IdCoTax = _lastIndex)
            End If
        Next
        ' Above nine rows the list is widened 25 pixels past `pnlDedSize`, matching the other two
        ' lists.
        If lsvDed.Items.Count() > 9 Then
            lsvDed.Width = pnlDedSize.Width + 25
        Else
            lsvDed.Width = pnlDedSize.Width
        End If
        If lsvDed.Items.Count() > 0 Then
            btnDedModify.Enabled = True
            btnDedDelete.Enabled = _canEdit
            ' If nothing matched `_lastIndex`, the first row is selected so that Modify has a
            ' target.
            If lsvDed.SelectedItems.Count() = 0 Then
                lsvDed.Items(0).Selected = True
            End If
        Else
            btnDedModify.Enabled = False
            btnDedDelete.Enabled = False
        End If
    End Sub

#End Region

#Region "Custom"

    ''' <summary>
    ''' The eight custom slots, 0 to 7, get their captions and input modes from the company's
    ''' recipient custom field definitions. Their values are loaded only on the first call, but
    ''' their enabled state is reapplied on every call from `_canEdit`.
    ''' </summary>
    Private Sub EnsureCustomFieldsLoaded()
        If Not _customLoaded Then

            ' Each `clsCoCustom` is built from the recipient category and a slot number from 0 to
            ' 7. Its `Title` becomes the label and its `FieldType` sets the input control's
            ' `Mode`. Slots 6 and 7 use the controls named `customInput6` and `customInput7`.
            Dim oX As clsCoCustom = New clsCoCustom(cEnum.RecordCategory.Recipient, 0)
            lblCustom0.Text = oX.Title
            CustomInputSlot0.Mode = oX.FieldType
            oX = New clsCoCustom(cEnum.RecordCategory.Recipient, 1)
            lblCustom1.Text = oX.Title
            CustomInputSlot1.Mode = oX.FieldType
            oX = New clsCoCustom(cEnum.RecordCategory.Recipient, 2)
            lblCustom2.Text = oX.Title
            CustomInputSlot2.Mode = oX.FieldType
            oX = New clsCoCustom(cEnum.RecordCategory.Recipient, 3)
            lblCustom3.Text = oX.Title
            CustomInputSlot3.Mode = oX.FieldType
            oX = New clsCoCustom(cEnum.RecordCategory.Recipient, 4)
            lblCustom4.Text = oX.Title
            CustomInputSlot4.Mode = oX.FieldType
            oX = New clsCoCustom(cEnum.RecordCategory.Recipient, 5)
            lblCustom5.Text = oX.Title
            CustomInputSlot5.Mode = oX.FieldType
            oX = New clsCoCustom(cEnum.RecordCategory.Recipient, 6)
            lblCustom6.Text = oX.Title
            customInput6.Mode = oX.FieldType
            oX = New clsCoCustom(cEnum.RecordCategory.Recipient, 7)
            lblCustom7.Text = oX.Title
            customInput7.Mode = oX.FieldType
            ' When CustomAvailable is False, LoadCustomFields runs before Custom0 through Custom7 are copied
            ' into the slots.
            If _recipient.CustomAvailable = False Then
                _recipient.LoadCustomFields()
            End If

            ' The values are copied only after the modes are set, so each slot already has its
            ' field type when its text arrives.
            CustomInputSlot0.Text = _recipient.Custom0
            CustomInputSlot1.Text = _recipient.Custom1
            CustomInputSlot2.Text = _recipient.Custom2
            CustomInputSlot3.Text = _recipient.Custom3
            CustomInputSlot4.Text = _recipient.Custom4
            CustomInputSlot5.Text = _recipient.Custom5
            customInput6.Text = _recipient.Custom6
            customInput7.Text = _recipient.Custom7
        End If
        lblCustom0.Enabled = _canEdit
        CustomInputSlot0.Enabled = _canEdit
        lblCustom1.Enabled = _canEdit
        CustomInputSlot1.Enabled = _canEdit
        lblCustom2.Enabled = _canEdit
        CustomInputSlot2.Enabled = _canEdit
        lblCustom3.Enabled = _canEdit
        CustomInputSlot3.Enabled = _canEdit
        lblCustom4.Enabled = _canEdit
        CustomInputSlot4.Enabled = _canEdit
        lblCustom5.Enabled = _canEdit
        CustomInputSlot5.Enabled = _canEdit
        lblCustom6.Enabled = _canEdit
        customInput6.Enabled = _canEdit
        lblCustom7.Enabled = _canEdit
        customInput7.Enabled = _canEdit
        ' Both flags are set at the end, after the slot texts are written, so this load is not
        ' counted as a change.
        _customLoaded = True
        _customDirty = False
    End Sub
#End Region

#Region "Notes"
    ''' <summary>
    ''' `_isGroupsEnabled` acts as the notes tab's once-only flag. The text is copied from
    ''' `_recipient.Notes` only on the first call, and `_isStatusEnabled` is cleared at that time.
    ''' The enabled state is reapplied on every call.
    ''' </summary>
    Private Sub EnsureNotesLoaded()
        If Not _isGroupsEnabled Then
            txtNotes.Text = _recipient.Notes
            _isGroupsEnabled = True
            _isStatusEnabled = False
        End If
        txtNotes.Enabled = _canEdit
        btnNotesNew.Enabled = _canEdit
    End Sub

#End Region

#Region "Checking Validation"

    ''' <summary>
    ''' Any edit to an identity field clears all four error icons (last name, SSN, EIN and status),
    ''' not only the one on the edited control, and sets `_isPayrollLocked`.
    ''' </summary>
    Private Sub ClearIdentityErrors(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSuffix.TextChanged, cboPrefix.TextChanged, cboStatus.SelectedIndexChanged, txtSSAN.TextChanged, txtMiddleName.TextChanged, txtFirstName.TextChanged, txtLastName.TextChanged, chkDefaultRc.CheckStateChanged, txtFederalEIN.TextChanged
        ErrorNotifier.SetError(txtLastName, "")
        ErrorNotifier.SetError(txtSSAN, "")
        ErrorNotifier.SetError(txtFederalEIN, "")
        ErrorNotifier.SetError(cboStatus, "")
        _isPayrollLocked = True
    End Sub

    ''' <summary>
    ''' Toggling any of the eight group check boxes sets the same `_isPayrollLocked` flag as an
    ''' identity edit.
    ''' </summary>
    Private Sub MarkNameChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkGroupD.CheckedChanged, chkGroupB.CheckedChanged, chkGroupF.CheckedChanged, chkGroupH.CheckedChanged, chkGroupE.CheckedChanged, chkGroupA.CheckedChanged, chkGroupC.CheckedChanged, chkGroupG.CheckedChanged
        _isPayrollLocked = True
    End Sub
    ''' <summary>
    ''' With the user's TabOnEnter setting on, Enter (character code 13, the same value as
    ''' `Keys.Enter`) is swallowed and replaced by a Tab, so focus moves to the next control.
    ''' </summary>
    Private Sub EnterSendsTabA(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboSuffix.KeyPress, cboPrefix.KeyPress, cboStatus.KeyPress, txtSSAN.KeyPress, txtMiddleName.KeyPress, txtFirstName.KeyPress, txtLastName.KeyPress, chkDefaultRc.KeyPress, txtFederalEIN.KeyPress
        If Convert.ToInt32(e.KeyChar) = Keys.Enter And AppState.User.Setting_TabOnEnter Then cGen.SendTab() : e.Handled = True
    End Sub
    ''' <summary>
    ''' Names are title-cased on leave only when both `_capitalizeNames` and the user's AutoCapitals
    ''' setting are on. The cast assumes each handled control is a TextBox.
    ''' </summary>
    Private Sub CapitalizeTextBoxOnLeave(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtMiddleName.Validating, txtFirstName.Validating, txtLastName.Validating
        If _capitalizeNames AndAlso AppState.User.Setting_AutoCapitals Then
            DirectCast(sender, TextBox).Text = RenbeTix.Support.cGen.ProperNoun(DirectCast(sender, TextBox).Text)
        End If
    End Sub
    Private Sub CapitalizeComboBoxOnLeave(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboSuffix.Validating, cboPrefix.Validating
        If _capitalizeNames AndAlso AppState.User.Setting_AutoCapitals Then
            DirectCast(sender, ComboBox).Text = RenbeTix.Support.cGen.ProperNoun(DirectCast(sender, ComboBox).Text)
        End If
    End Sub
    ''' <summary>
    ''' The EIN is always reformatted on leave. The validity and duplicate checks in
    ''' ValidateFederalEin run only when `_capitalizeNames` is set, and they see the reformatted
    ''' text.
    ''' </summary>
    Private Sub FormatAndValidateFederalEin(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtFederalEIN.Validating
        txtFederalEIN.Text = RenbeTix.Support.cGen.FormatString(txtFederalEIN.Text, cEnum.ValidateDataType.EIN, False)
        If _capitalizeNames Then
            ValidateFederalEin(e)
        End If
    End Sub
    ''' <summary>
    ''' An EIN that fails the format check sets `e.Cancel`, which keeps focus in the box, shows the
    ''' error icon and a message. A non-empty EIN that passes then goes on to the duplicate lookup.
    ''' </summary>
    Private Sub ValidateFederalEin(ByVal e As System.ComponentModel.CancelEventArgs)

        If Not RenbeTix.Support.cGen.IsValid(txtFederalEIN.Text, cEnum.ValidateDataType.EIN, True) Then
            e.Cancel = True
            ErrorNotifier.SetError(txtFederalEIN, "Invalid Federal EIN")
            MessageBox.Show("The federal employer identification number is invalid", "Invalid Federal EIN", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
        ElseIf txtFederalEIN.Text.Length > 0 Then
            Dim cmd As New OleDb.OleDbCommand
            cmd.Connection = AppState.Company.Connection
            ' Counts other recipients of the same `FormType` that have this EIN. Excluding the
            ' recipient's own `Id` means saving an unchanged EIN is not reported as a duplicate.
            ' The EIN goes in as the positional `?` parameter, while `Id` and the `FormType`
            ' number are concatenated as text.
            cmd.CommandText = String.Concat("SELECT COUNT(*) FROM aRc WHERE FederalEIN = ? AND Id <> ", CStr(_recipient.Id), " AND FormType = ", CStr(CInt(_recipient.FormType)))
            cmd.Parameters.AddWithValue("FederalEIN", txtFederalEIN.Text)
            ' Any count above zero cancels the leave and reports the duplicate. A recipient with a
            ' different `FormType` may share the same EIN.
            If CInt(cmd.ExecuteScalar) > 0 Then
                e.Cancel = True
                ErrorNotifier.SetError(txtFederalEIN, "Duplicate Federal EIN")
                MessageBox.Show("The federal EIN is already in another recipient's setup", "Duplicate Federal EIN", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            End If
        End If

    End Sub
    ''' <summary>
    ''' The SSN is always reformatted on leave. Validation and the duplicate lookup run only when
    ''' `_capitalizeNames` is set.
    ''' </summary>
    Private Sub FormatAndValidateSsan(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSSAN.Validating
        txtSSAN.Text = RenbeTix.Support.cGen.FormatString(txtSSAN.Text, cEnum.ValidateDataType.SSAN, False)
        If _capitalizeNames Then
            ValidateSsan(e)
        End If
    End Sub
    ''' <summary>
    ''' Same flow as ValidateFederalEin, applied to the SSN column: a failed format check cancels
    ''' and warns, and a non-empty valid SSN is checked against other recipients of the same
    ''' `FormType`.
    ''' </summary>
    Private Sub ValidateSsan(ByVal e As System.ComponentModel.CancelEventArgs)

        If Not RenbeTix.Support.cGen.IsValid(txtSSAN.Text, cEnum.ValidateDataType.SSAN, True) Then
            e.Cancel = True
            ErrorNotifier.SetError(txtSSAN, "Invalid Social Security Number")
            MessageBox.Show("The social security number is invalid", "Invalid Social Security Number", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
        ElseIf txtSSAN.Text.Length > 0 Then
            Dim cmd As New OleDb.OleDbCommand
            cmd.Connection = AppState.Company.Connection
            ' The recipient's own row is left out through `Id <>`, and the SSN text is bound to
            ' the single `?` placeholder.
            cmd.CommandText = String.Concat("SELECT COUNT(*) FROM aRc WHERE SSAN = ? AND Id <> ", CStr(_recipient.Id), " AND FormType = ", CStr(CInt(_recipient.FormType)))
            cmd.Parameters.AddWithValue("SSAN", txtSSAN.Text)
            If CInt(cmd.ExecuteScalar) > 0 Then
                e.Cancel = True
                ErrorNotifier.SetError(txtSSAN, "Duplicate Social Security Number")
                MessageBox.Show("The social security number is already in another recipient's setup", "Duplicate Social Security Number", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Any change to the street, city, state or postal code fields sets `_addressDirty`.
    ''' </summary>
    Private Sub MarkAddressDirty(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAddressCity.TextChanged, txtAddressPostalCode.TextChanged, usrAddressState.TextChanged, txtAddressStreet2.TextChanged, txtAddressStreet1.TextChanged
        _addressDirty = True
    End Sub
    Private Sub EnterSendsTabB(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAddressCity.KeyPress, txtAddressPostalCode.KeyPress, usrAddressState.KeyPress, txtAddressStreet2.KeyPress, txtAddressStreet1.KeyPress
        If Convert.ToInt32(e.KeyChar) = Keys.Enter And AppState.User.Setting_TabOnEnter Then cGen.SendTab() : e.Handled = True
    End Sub
    ''' <summary>
    ''' Address lines and city are title-cased on leave under the same two settings as the name
    ''' fields. The postal code is handled separately.
    ''' </summary>
    Private Sub CapitalizeTextOnLeave(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAddressCity.Validating, txtAddressStreet2.Validating, txtAddressStreet1.Validating
        If _capitalizeNames AndAlso AppState.User.Setting_AutoCapitals Then
            DirectCast(sender, TextBox).Text = RenbeTix.Support.cGen.ProperNoun(DirectCast(sender, TextBox).Text)
        End If
    End Sub
    ''' <summary>
    ''' The postal code is reformatted as a ZIP on every leave, whatever the user settings, and
    ''' never cancels validation.
    ''' </summary>
    Private Sub FormatPostalCodeOnLeave(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAddressPostalCode.Validating
        Me.txtAddressPostalCode.Text = RenbeTix.Support.cGen.FormatString(Me.txtAddressPostalCode.Text, cEnum.ValidateDataType.Zip, False)
    End Sub
    ''' <summary>
    ''' Opens the advanced address dialog on the same recipient object with the same edit
    ''' permission. Only an OK result sets `_addressDirty`, so a cancelled dialog leaves the flag
    ''' unchanged.
    ''' </summary>
    Private Sub OpenAdvancedAddress(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddressAdvanced.Click
        Dim f As New frmRcModAdvAddress(_recipient, _canEdit)
        If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            _addressDirty = True
        End If
        f = Nothing
    End Sub
    ''' <summary>
    ''' Any change to the personal fields (birth date, sex, phones, email, contact, spouse or race)
    ''' sets `_contactDirty`.
    ''' </summary>
    Private Sub MarkContactDirty(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpPersonalDateOfBirth.ValueChanged, rdoPersonalSexFemale.CheckedChanged, rdoPersonalSexMale.CheckedChanged, txtPersonalEmailAddress.TextChanged, txtPersonalContactName.TextChanged, txtPersonalEmergencyPhone.TextChanged, txtPersonalSpouseName.TextChanged, txtPersonalHomePhone.TextChanged, txtPersonalRace.TextChanged, txtPersonalMobilePhone.TextChanged
        _contactDirty = True
    End Sub
    Private Sub EnterSendsTabC(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dtpPersonalDateOfBirth.KeyPress, rdoPersonalSexFemale.KeyPress, rdoPersonalSexMale.KeyPress, txtPersonalEmailAddress.KeyPress, txtPersonalContactName.KeyPress, txtPersonalEmergencyPhone.KeyPress, txtPersonalSpouseName.KeyPress, txtPersonalHomePhone.KeyPress, txtPersonalRace.KeyPress, txtPersonalMobilePhone.KeyPress
        If Convert.ToInt32(e.KeyChar) = Keys.Enter And AppState.User.Setting_TabOnEnter Then cGen.SendTab() : e.Handled = True
    End Sub
    Private Sub CapitalizeTextBoxOnLeaveB(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPersonalContactName.Validating, txtPersonalSpouseName.Validating, txtPersonalRace.Validating

        If _capitalizeNames AndAlso AppState.User.Setting_AutoCapitals Then
            DirectCast(sender, TextBox).Text = RenbeTix.Support.cGen.ProperNoun(DirectCast(sender, TextBox).Text)
        End If

    End Sub
    ''' <summary>
    ''' Phone numbers are reformatted on leave only when `_capitalizeNames` and the user's
    ''' AutoTelephone setting are both on.
    ''' </summary>
    Private Sub FormatTelephoneOnLeave(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPersonalEmergencyPhone.Validating, txtPersonalHomePhone.Validating, txtPersonalMobilePhone.Validating
        If _capitalizeNames AndAlso AppState.User.Setting_AutoTelephone Then
            DirectCast(sender, TextBox).Text = RenbeTix.Support.cGen.FormatString(DirectCast(sender, TextBox).Text, cEnum.ValidateDataType.Phone, False)
        End If
    End Sub
    ''' <summary>
    ''' The terminated date and reason controls are enabled only while Terminated is checked.
    ''' MarkAccountDirty also handles this same CheckedChanged event.
    ''' </summary>
    Private Sub SyncAccountTerminatedControls(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAccountTerminated.CheckedChanged
        lblAccountTerminated.Enabled = chkAccountTerminated.Checked
        dtpAccountTerminated.Enabled = chkAccountTerminated.Checked
        lblAccountReason.Enabled = chkAccountTerminated.Checked
        txtAccountReason.Enabled = chkAccountTerminated.Checked
    End Sub
    Private Sub MarkAccountDirty(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAccountFirstYear.TextChanged, txtAccountCkMemo.TextChanged, cboAccountPayFrom.SelectedIndexChanged, dtpAccountStart.ValueChanged, txtAccountNumber.TextChanged, txtAccountTitle.TextChanged, cboAccountFrequency.SelectedIndexChanged, chkAccountIRASEPSIMPLE.CheckedChanged, txtAccountDistributionCodes.TextChanged, chkAccountTerminated.CheckedChanged, dtpAccountTerminated.ValueChanged, txtAccountReason.TextChanged
        _accountDirty = True
    End Sub
    Private Sub EnterSendsTabD(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAccountFirstYear.KeyPress, txtAccountCkMemo.KeyPress, cboAccountPayFrom.KeyPress, dtpAccountStart.KeyPress, txtAccountNumber.KeyPress, txtAccountTitle.KeyPress, cboAccountFrequency.KeyPress, chkAccountIRASEPSIMPLE.KeyPress, txtAccountDistributionCodes.KeyPress, chkAccountTerminated.KeyPress, dtpAccountTerminated.KeyPress, txtAccountReason.KeyPress
        If Convert.ToInt32(e.KeyChar) = Keys.Enter And AppState.User.Setting_TabOnEnter Then cGen.SendTab() : e.Handled = True
    End Sub
    ''' <summary>
    ''' The title-case step runs first and depends on the settings. After it, the distribution codes
    ''' box is upper-cased on leaving any of these four fields, even when another field raised the
    ''' event.
    ''' </summary>
    Private Sub NormalizeAccountFields(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAccountCkMemo.Validating, txtAccountNumber.Validating, txtAccountTitle.Validating, txtAccountDistributionCodes.Validating
        If _capitalizeNames AndAlso AppState.User.Setting_AutoCapitals Then
            DirectCast(sender, TextBox).Text = RenbeTix.Support.cGen.ProperNoun(DirectCast(sender, TextBox).Text)
        End If
        txtAccountDistributionCodes.Text = Me.txtAccountDistributionCodes.Text.ToUpper
    End Sub
    ''' <summary>
    ''' Filing status combo changes, including those made in code while loading, set
    ''' `_isRecordSelected`. EnsureStateTaxLoaded clears that flag again after its own load.
    ''' </summary>
    Private Sub MarkStateDirty(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStatusSpecial.SelectedIndexChanged, cboStatusStateFiling.SelectedIndexChanged, cboStatusFedFiling.SelectedIndexChanged
        _isRecordSelected = True
    End Sub
    ''' <summary>
    ''' Editing an exemption box clears only that box's error icon and sets `_isRecordSelected`.
    ''' </summary>
    Private Sub ClearExemptionErrors(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStatusExemptionsB.TextChanged, txtStatusExemptionsA.TextChanged, txtStatusFedExemptions.TextChanged
        Dim txt As TextBox = DirectCast(sender, TextBox)
        ErrorNotifier.SetError(txt, "")
        _isRecordSelected = True
    End Sub
    Private Sub MarkStateChangedDirty(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkStatusSpecial.CheckedChanged
        _isRecordSelected = True
    End Sub
    Private Sub EnterSendsTabE(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboStatusSpecial.KeyPress, cboStatusStateFiling.KeyPress, txtStatusExemptionsB.KeyPress, txtStatusExemptionsA.KeyPress, cboStatusState.KeyPress, cboStatusFedFiling.KeyPress, txtStatusFedExemptions.KeyPress
        If Convert.ToInt32(e.KeyChar) = Keys.Enter And AppState.User.Setting_TabOnEnter Then cGen.SendTab() : e.Handled = True
    End Sub
    ''' <summary>
    ''' Federal exemptions are checked as numeric on leave only when `_capitalizeNames` is set. A
    ''' failure cancels the leave and warns.
    ''' </summary>
    Private Sub ValidateFedExemptions(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtStatusFedExemptions.Validating
        If _capitalizeNames Then
            ValidateFedExemptionsInput(e)
        End If
    End Sub
    ''' <summary>
    ''' A non-numeric entry sets `e.Cancel`, so focus stays until the value is fixed, and the error
    ''' icon is shown next to the box.
    ''' </summary>
    Private Sub ValidateFedExemptionsInput(ByVal e As System.ComponentModel.CancelEventArgs)
        If Not RenbeTix.Support.cGen.IsValid(Me.txtStatusFedExemptions.Text, cEnum.ValidateDataType.Numeric, True) Then
            e.Cancel = True
            Me.ErrorNotifier.SetError(Me.txtStatusFedExemptions, "Enter Numeric Data Only")
            MessageBox.Show("Entry must be numeric only", "Invalid Entry", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
        End If
    End Sub
    ''' <summary>
    ''' Same numeric check as the federal box, applied to state exemptions A, and also gated by
    ''' `_capitalizeNames`.
    ''' </summary>
    Private Sub ValidateExemptionsA(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtStatusExemptionsA.Validating
        If _capitalizeNames Then
            ValidateExemptionsAInput(e)
        End If
    End Sub
    Private Sub ValidateExemptionsAInput(ByVal e As System.ComponentModel.CancelEventArgs)
        If Not RenbeTix.Support.cGen.IsValid(Me.txtStatusExemptionsA.Text, cEnum.ValidateDataType.Numeric, True) Then
            e.Cancel = True
            Me.ErrorNotifier.SetError(Me.txtStatusExemptionsA, "Enter Numeric Data Only")
            MessageBox.Show("Entry must be numeric only", "Invalid Entry", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
        End If
    End Sub
    ''' <summary>
    ''' Same numeric check for state exemptions B. When B is hidden for MD or NE, it is probably not
    ''' focused and its handler would not run.
    ''' </summary>
    Private Sub ValidateExemptionsB(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtStatusExemptionsB.Validating
        If _capitalizeNames Then
            ValidateExemptionsBInput(e)
        End If
    End Sub
    Private Sub ValidateExemptionsBInput(ByVal e As System.ComponentModel.CancelEventArgs)
        If Not RenbeTix.Support.cGen.IsValid(Me.txtStatusExemptionsB.Text, cEnum.ValidateDataType.Numeric, True) Then
            e.Cancel = True
            Me.ErrorNotifier.SetError(Me.txtStatusExemptionsB, "Enter Numeric Data Only")
            MessageBox.Show("Entry must be numeric only", "Invalid Entry", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
        End If
    End Sub


#End Region

#Region "Tab Methods"
    ''' <summary>
    ''' Runs on a state change once `_isInitialized` is True. SaveStatusTaxes is called before the
    ''' shared filing and exemption controls are overwritten with the newly chosen state's values.
    ''' </summary>
    Private Sub RefreshStateTaxPanel(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStatusState.SelectedIndexChanged
        If _isInitialized Then
            SaveStatusTaxes()
            Dim record As clsSpStateTaxInfo = DirectCast(cboStatusState.SelectedItem, clsSpStateTaxInfo)

            lblStatusCurrentState.Text = record.State
            Dim y As Integer

            ' If the state has filing statuses, the filing combo is filled from its texts and the
            ' exemption rows sit below it. Example with the filing label at Y=100: A moves to 132
            ' and B to 164.
            If record.MaritalStatusCount > 0 Then
                lblStatusStateFiling.Text = "Filing Status:"
                cboStatusStateFiling.Visible = True
                lblStatusStateFiling.Visible = True
                cboStatusStateFiling.Items.Clear()

                For y = 0 To record.MaritalStatusCount - 1
                    cboStatusStateFiling.Items.Add(record.MaritalStatusText(y))
                Next
                lblStatusExemptionsA.Location = New Point(lblStatusStateFiling.Location.X, lblStatusStateFiling.Location.Y + 32)
                txtStatusExemptionsA.Location = New Point(cboStatusStateFiling.Location.X, cboStatusStateFiling.Location.Y + 32)
                lblStatusExemptionsB.Location = New Point(lblStatusExemptionsA.Location.X, lblStatusExemptionsA.Location.Y + 32)
                txtStatusExemptionsB.Location = New Point(txtStatusExemptionsA.Location.X, txtStatusExemptionsA.Location.Y + 32)
            Else
                ' With no filing statuses, the combo is hidden but still holds one "None" entry.
                ' Exemptions A takes the filing row and B takes the row 32 pixels below it.
                ' Example with the filing label at Y=100: A is at 100 and B at 132.
                lblStatusStateFiling.Visible = False
                cboStatusStateFiling.Visible = False
                cboStatusStateFiling.Items.Clear()
                cboStatusStateFiling.Items.Add("None")
                ' B takes the row 32 pixels below the hidden filing-status slot, and A moves up
                ' into that slot.
                lblStatusExemptionsB.Location = New Point(lblStatusStateFiling.Location.X, lblStatusStateFiling.Location.Y + 32)
                txtStatusExemptionsB.Location = New Point(cboStatusStateFiling.Location.X, cboStatusStateFiling.Location.Y + 32)
                lblStatusExemptionsA.Location = lblStatusStateFiling.Location
                txtStatusExemptionsA.Location = cboStatusStateFiling.Location
            End If

            ' The captions and the A box's visibility come from the state record. The B box's
            ' visibility is set only inside the loop below, once the matching tax item is found.
            lblStatusExemptionsA.Text = record.ExemptionsAText
            lblStatusExemptionsA.Visible = record.IsExemptionsA
            txtStatusExemptionsA.Visible = record.IsExemptionsA
            lblStatusExemptionsB.Text = record.ExemptionsBtext
            lblStatusExemptionsB.Visible = record.IsExemptionsB

            Dim tax As TaxItem
            For Each tax In _recipient.TaxAL
                ' Only state-anchored items for the selected state fill the controls. For the
                ' empty placeholder state, nothing normally matches and the boxes keep their
                ' current text.
                If tax.Anchor = cEnum.TaxAnchor.State AndAlso tax.TaxState = record.State Then
                    If record.State = "AZ" Then
                        ' For AZ the stored `ExemptionsA` is shown divided by 100, so a stored 250
                        ' shows as 2.5. Other states show the stored value as is.
                        txtStatusExemptionsA.Text = tax.ExemptionsA / 100
                    Else
                        txtStatusExemptionsA.Text = tax.ExemptionsA
                    End If
                    ' MD replaces the B box with a 26-entry combo. Each entry shows
                    ' `record(Index1)` and has the index 0 to 25 as its Id. The entry whose Id
                    ' equals `ExemptionsB` is selected, and the first entry is used when none
                    ' matches.
                    If record.State = "MD" Then
                        Me.txtStatusExemptionsB.Visible = False
                        Me.chkStatusSpecial.Visible = False
                        Me.cboStatusSpecial.Items.Clear()
                        Me.cboStatusSpecial.DisplayMember = "Display"
                        Dim Index1 As Integer

                        For Index1 = 0 To 25
                            Me.cboStatusSpecial.Items.Add(New cListItem(record(Index1), Index1))
                        Next

                        For Index1 = 0 To 25
                            If (DirectCast(Me.cboStatusSpecial.Items(Index1), cListItem).Id = tax.ExemptionsB) Then
                                Me.cboStatusSpecial.SelectedIndex = Index1
                                Exit For
                            End If
                        Next

                        If (Me.cboStatusSpecial.SelectedIndex = -1) Then
                            Me.cboStatusSpecial.SelectedIndex = 0
                        End If

                        Me.cboStatusSpecial.Visible = True

                    ElseIf record.State = "NE" Then
                        Me.cboStatusSpecial.Visible = False
                        Me.txtStatusExemptionsB.Visible = False
                        Me.chkStatusSpecial.Text = record.ExemptionsBtext
                        Me.chkStatusSpecial.Checked = (tax.ExemptionsB <> 0)
                        Me.chkStatusSpecial.Visible = True
                    Else
                        ' All other states show B as plain text in the box, visible only when the
                        ' state record has an exemptions B field.
                        Me.cboStatusSpecial.Visible = False
                        Me.chkStatusSpecial.Visible = False
                        Me.txtStatusExemptionsB.Text = tax.ExemptionsB
                        Me.txtStatusExemptionsB.Visible = record.IsExemptionsB
                    End If
                    ' A stored filing status beyond the last combo entry leaves the combo with no
                    ' selection. With "None" as the only entry, any status above 0 shows blank.
                    If tax.MaritalStatus > cboStatusStateFiling.Items.Count - 1 Then
                        cboStatusStateFiling.SelectedIndex = -1
                    Else
                        cboStatusStateFiling.SelectedIndex = tax.MaritalStatus
                    End If
                End If
            Next
        End If

    End Sub

#End Region

End Class
End Namespace
