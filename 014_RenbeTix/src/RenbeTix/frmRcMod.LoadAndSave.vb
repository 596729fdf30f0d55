' Loads a 1099 recipient into an editing form, works out what the current user may edit and print,
' and writes the controls back into the recipient when it is saved. On load, the title, the group
' permissions and the set of tabs are fixed, and only the name and address fields are filled. The
' other tabs are filled when first selected, through OnTabSelectedIndexChanged. The Show methods
' copy from _recipient into controls and then clear a per-tab flag. SaveRecipient calls a tab's
' Read method only when that tab's flag is set, then checks groups and archiving, saves, and
' records the default recipient for the form type.
Option Strict On

Imports RenbeTix.Support

Namespace RenbeTix
Partial Public Class frmRcMod
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Runs once when the form opens. It sets the title, narrows _canEdit and _canPrint from group
    ''' permissions, enables or disables controls, removes tabs that don't apply, and fills the
    ''' first tab. The name-tab controls are enabled later, in ShowNameFields, from the same
    ''' _canEdit.
    ''' </summary>
    Private Sub OnFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intTemp As Integer
        Dim iField As Integer

        ' An Id of 0 selects the New titles and any other Id the Modify titles. A form type
        ' outside the four cases keeps whatever title the form already had.
        If _recipient.Id = 0 Then
            Select Case _recipient.FormType
                Case cEnum.Form1099Type.MISC
                    Text = " New Form 1099-MISC Recipient"
                Case cEnum.Form1099Type.INT
                    Text = " New Form 1099-INT Recipient"
                Case cEnum.Form1099Type.DIV
                    Text = " New Form 1099-DIV Recipient"
                Case cEnum.Form1099Type.R
                    Text = " New Form 1099-R Recipient"
            End Select
        Else
            Select Case _recipient.FormType
                Case cEnum.Form1099Type.MISC
                    Text = " Modify Form 1099-MISC Recipient"
                Case cEnum.Form1099Type.INT
                    Text = " Modify Form 1099-INT Recipient"
                Case cEnum.Form1099Type.DIV
                    Text = " Modify Form 1099-DIV Recipient"
                Case cEnum.Form1099Type.R
                    Text = " Modify Form 1099-R Recipient"
            End Select
        End If

        'Permissions
        If Reports.AppState.Company.UseRcGroups Then
            ' Group indexes 0 to 7 map to checkboxes A to H in order. The same mapping is used for
            ' permissions, for _recipient.Group and in ReadNameFields.
            chkGroupA.Text = Reports.AppState.Company.GetGroupName(0)
            chkGroupB.Text = Reports.AppState.Company.GetGroupName(1)
            chkGroupC.Text = Reports.AppState.Company.GetGroupName(2)
            chkGroupD.Text = Reports.AppState.Company.GetGroupName(3)
            chkGroupE.Text = Reports.AppState.Company.GetGroupName(4)
            chkGroupF.Text = Reports.AppState.Company.GetGroupName(5)
            chkGroupG.Text = Reports.AppState.Company.GetGroupName(6)
            chkGroupH.Text = Reports.AppState.Company.GetGroupName(7)
            grpGroups.Visible = True

            ' Group permission codes come in blocks of eight, one code per group, so group i uses
            ' 128+i here, 136+i for modify and 168+i for print. For group C (i = 2) the codes are
            ' 130, 138 and 170.
            iField = 128
            intTemp = iField + 0
            chkGroupA.Enabled = Reports.AppState.Permissions.Checked(CType(intTemp, cEnum.UserPermission))
            intTemp = iField + 1
            chkGroupB.Enabled = Reports.AppState.Permissions.Checked(CType(intTemp, cEnum.UserPermission))
            intTemp = iField + 2
            chkGroupC.Enabled = Reports.AppState.Permissions.Checked(CType(intTemp, cEnum.UserPermission))
            intTemp = iField + 3
            chkGroupD.Enabled = Reports.AppState.Permissions.Checked(CType(intTemp, cEnum.UserPermission))
            intTemp = iField + 4
            chkGroupE.Enabled = Reports.AppState.Permissions.Checked(CType(intTemp, cEnum.UserPermission))
            intTemp = iField + 5
            chkGroupF.Enabled = Reports.AppState.Permissions.Checked(CType(intTemp, cEnum.UserPermission))
            intTemp = iField + 6
            chkGroupG.Enabled = Reports.AppState.Permissions.Checked(CType(intTemp, cEnum.UserPermission))
            intTemp = iField + 7
            chkGroupH.Enabled = Reports.AppState.Permissions.Checked(CType(intTemp, cEnum.UserPermission))

            'To edit, must have modify
            iField = 136
            ' A group checkbox stays enabled only when the user holds both 128+i and 136+i. For
            ' example, holding 130 but not 138 leaves group C disabled.
            intTemp = iField + 0
            chkGroupA.Enabled = chkGroupA.Enabled And Reports.AppState.Permissions.Checked(CType(intTemp, cEnum.UserPermission))
            intTemp = iField + 1
            chkGroupB.Enabled = chkGroupB.Enabled And Reports.AppState.Permissions.Checked(CType(intTemp, cEnum.UserPermission))
            intTemp = iField + 2
            chkGroupC.Enabled = chkGroupC.Enabled And Reports.AppState.Permissions.Checked(CType(intTemp, cEnum.UserPermission))
            intTemp = iField + 3
            chkGroupD.Enabled = chkGroupD.Enabled And Reports.AppState.Permissions.Checked(CType(intTemp, cEnum.UserPermission))
            intTemp = iField + 4
            chkGroupE.Enabled = chkGroupE.Enabled And Reports.AppState.Permissions.Checked(CType(intTemp, cEnum.UserPermission))
            intTemp = iField + 5
            chkGroupF.Enabled = chkGroupF.Enabled And Reports.AppState.Permissions.Checked(CType(intTemp, cEnum.UserPermission))
            intTemp = iField + 6
            chkGroupG.Enabled = chkGroupG.Enabled And Reports.AppState.Permissions.Checked(CType(intTemp, cEnum.UserPermission))
            intTemp = iField + 7
            chkGroupH.Enabled = chkGroupH.Enabled And Reports.AppState.Permissions.Checked(CType(intTemp, cEnum.UserPermission))

            'Can write
            iField = 136
            ' Only groups the recipient belongs to count: one such group without its 136+i
            ' permission clears _canEdit. A recipient in no group leaves _canEdit as it was, and
            ' this method never sets either flag back to True.
            For intTemp = 0 To 7
                If _recipient.Group(intTemp) And Not Reports.AppState.Permissions.Checked(CType(iField + intTemp, cEnum.UserPermission)) Then _canEdit = False
            Next intTemp

            'Can print
            iField = 168
            ' Same rule for printing with the 168 block. For example, a recipient in group B whose
            ' user lacks 169 cannot be printed, whatever other groups allow.
            For intTemp = 0 To 7
                If _recipient.Group(intTemp) And Not Reports.AppState.Permissions.Checked(CType(iField + intTemp, cEnum.UserPermission)) Then _canPrint = False
            Next intTemp
        Else
            'Can write
            iField = 136
            ' Without groups the user needs all eight codes in a block: any missing code from 136
            ' to 143 blocks editing, and any missing code from 168 to 175 blocks printing.
            For intTemp = 0 To 7
                If Not Reports.AppState.Permissions.Checked(CType(iField + intTemp, cEnum.UserPermission)) Then _canEdit = False
            Next intTemp

            'Can print
            iField = 168
            For intTemp = 0 To 7
                If Not Reports.AppState.Permissions.Checked(CType(iField + intTemp, cEnum.UserPermission)) Then _canPrint = False
            Next intTemp
        End If
        ' Both buttons take their final state here, after the flags have been narrowed in either
        ' branch.
        btnOK.Enabled = _canEdit
        btnPrint.Enabled = _canPrint

        lblAddressStreet1.Enabled = _canEdit
        txtAddressStreet1.Enabled = _canEdit
        lblAddressStreet2.Enabled = _canEdit
        txtAddressStreet2.Enabled = _canEdit
        lblAddressCity.Enabled = _canEdit
        txtAddressCity.Enabled = _canEdit
        lblAddressState.Enabled = _canEdit
        usrAddressState.Enabled = _canEdit
        lblAddressPostalCode.Enabled = _canEdit
        txtAddressPostalCode.Enabled = _canEdit
        lblAccountTitle.Enabled = _canEdit
        txtAccountTitle.Enabled = _canEdit
        lblAccountNumber.Enabled = _canEdit
        txtAccountNumber.Enabled = _canEdit
        lblAccountStart.Enabled = _canEdit
        dtpAccountStart.Enabled = _canEdit
        cboJobDp.Enabled = _canEdit
        chkJob.Enabled = _canEdit
        cboJobJ1.Enabled = _canEdit
        cboJobJ2.Enabled = _canEdit
        cboJobJ3.Enabled = _canEdit

        ' The tab control is hidden while tabs are removed and shown again once the first
        ' remaining tab is selected.
        MainTabs.Visible = False
        'Remove any tab that can't be used
        If Reports.AppState.Program.Feature(cEnum.ProgramFeature.DirectDeposit) = False Then
            MainTabs.Controls.Remove(tabDirectDeposit)
        End If
        If Reports.AppState.Program.Feature(cEnum.ProgramFeature.Jobs) = False Then
            MainTabs.Controls.Remove(tabJobs)
        End If
        If Reports.AppState.Program.Feature(cEnum.ProgramFeature.Custom) = False Then
            MainTabs.Controls.Remove(tabCustom)
        End If
        ' The Status tab is kept only for 1099-R recipients.
        If _recipient.FormType <> cEnum.Form1099Type.R Then
            MainTabs.Controls.Remove(tabStatus)
        End If

        MainTabs.SelectedIndex = 0
        MainTabs.Visible = True
        ' Name and address are filled now because the first tab needs them. Other tabs are filled
        ' when first selected, by mouse or keyboard.
        ShowNameFields()
        ShowAddressFields()
        txtFirstName.Focus()
    End Sub

    ''' <summary>
    ''' Handles Closing, so it runs on every close, whether after OK or Cancel, and pops exactly one
    ''' entry from the form stack each time.
    ''' </summary>
    Private Sub OnFormClosed(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Reports.AppState.FormStack.Pop()
    End Sub

    ''' <summary>
    ''' The form stays open when SaveRecipient returns False, leaving the user on the field it
    ''' points to.
    ''' </summary>
    Private Sub OnSaveClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If SaveRecipient() Then
            Me.Close()
        End If
    End Sub

    Private Sub OnCancelClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns True only after the recipient is saved and the default setting is updated. Every
    ''' validation failure shows a message and returns False before Save is reached.
    ''' </summary>
    Private Function SaveRecipient() As Boolean
        'Confirms value into object so accessor can be read (save)
        Dim strMessage As String
        Dim intTemp As Integer
        Dim blnGroupOk As Boolean
        Dim cmdTemp As OleDb.OleDbCommand

        strMessage = ""

        'Check for valid entries
        If txtLastName.Text = "" Then
            'Problem
            ErrorNotifier.SetError(txtLastName, "Enter Last Name")
            ' The last name is the only required field. It is checked before any Read call, so a
            ' failure here leaves _recipient unchanged.
            strMessage = "At a minimum you must enter a last name for the recipient."
            MessageBox.Show(strMessage, "No Name", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtLastName.Focus()
            Return False
        End If

        ' Each Read method copies its tab's controls into _recipient and clears the flag that
        ' guarded it. When a flag is False, that tab's values in _recipient stay as they were.
        If _isPayrollLocked Then ReadNameFields()
        If _addressDirty Then ReadAddressFields()
        If _contactDirty Then ReadPersonalFields()
        If _accountDirty Then ReadAccountFields()
        If _isRecordSelected Then ReadTaxFields()
        If _ddDirty Then ReadDirectDepositFields()
        If _isCompensationEnabled Then ReadJobFields()
        If _customDirty Then ReadCustomFields()
        If _isStatusEnabled Then ReadNotesField()

        'Check for minimum permission
        'Minimum requirement is to be assigned to at least one of the groups
        'that has permission.
        blnGroupOk = True
        ' Any disabled group checkbox puts the record under the stricter rule that follows. If
        ' every box is enabled, the check passes even with no group checked.
        If chkGroupA.Enabled = False Then blnGroupOk = False
        If chkGroupB.Enabled = False Then blnGroupOk = False
        If chkGroupC.Enabled = False Then blnGroupOk = False
        If chkGroupD.Enabled = False Then blnGroupOk = False
        If chkGroupE.Enabled = False Then blnGroupOk = False
        If chkGroupF.Enabled = False Then blnGroupOk = False
        If chkGroupG.Enabled = False Then blnGroupOk = False
        If chkGroupH.Enabled = False Then blnGroupOk = False
        'If we get a false without any successful check then the user can turn on
        'a group with permission or leave off all
        If blnGroupOk = False Then
            'Does this record have at least one true group with permission?
            'If so, and it's on that's fine, they can leave the record to that
            If (chkGroupA.Enabled And chkGroupA.Checked) Then blnGroupOk = True
            If (chkGroupB.Enabled And chkGroupB.Checked) Then blnGroupOk = True
            If (chkGroupC.Enabled And chkGroupC.Checked) Then blnGroupOk = True
            If (chkGroupD.Enabled And chkGroupD.Checked) Then blnGroupOk = True
            If (chkGroupE.Enabled And chkGroupE.Checked) Then blnGroupOk = True
            If (chkGroupF.Enabled And chkGroupF.Checked) Then blnGroupOk = True
            If (chkGroupG.Enabled And chkGroupG.Checked) Then blnGroupOk = True
            If (chkGroupH.Enabled And chkGroupH.Checked) Then blnGroupOk = True
        End If
        ' Example: with A disabled and B to H enabled but unchecked, blnGroupOk ends False and the
        ' save is refused. Checking B, an enabled box, makes it pass.
        If blnGroupOk = False Then
            strMessage = "You must assign this recipient to at least one of the available groups."
            MessageBox.Show(strMessage, "Permission Requirement", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        ' Status here reflects the status combo only if ReadNameFields ran above. Archiving is
        ' refused while matching payroll rows exist.
        If _recipient.Status = cEnum.Status.Archived Then
            'Do not allow this if there are active payroll records.
            'These should be deleted first.
            cmdTemp = New OleDb.OleDbCommand
            cmdTemp.Connection = Reports.AppState.Company.Connection
            ' OleDb binds ? placeholders by position, so the parameter name passed to AddWithValue
            ' is not used for matching. Only the order of the Add calls matters.
            cmdTemp.CommandText = "SELECT COUNT(Id) AS RecordCount FROM aPa WHERE IdRc = ? AND Status = " & 1
            cmdTemp.Parameters.AddWithValue("@IdRc", _recipient.Id)
            ' ExecuteScalar returns the single count column, and any count above zero blocks the
            ' save.
            If CInt(cmdTemp.ExecuteScalar) > 0 Then
                ErrorNotifier.SetError(cboStatus, "Can't Archive")
                strMessage = "This recipient has active payroll records.  Recipients with payroll records cannot be archived.  If you must archive this recipient you must first delete all of the payroll records."
                MessageBox.Show(strMessage, "Can't Archive", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                cboStatus.Focus()
                ' The status list is dropped open so a different status can be picked straight
                ' away.
                cboStatus.DroppedDown = True
                Return False
            End If
        End If

        'All ok to pass
        _recipient.Save()
        'Set the main to this as the active (helps when adding records)
        clsPMain.IdSelected = _recipient.Id

        'Set the default if selected
        Select Case _recipient.FormType
            ' strMessage is reused here as the form-type suffix of the settings key. For example,
            ' a 1099-R recipient uses the key "Id Default R".
            Case cEnum.Form1099Type.MISC
                strMessage = "MISC"
            Case cEnum.Form1099Type.INT
                strMessage = "INT"
            Case cEnum.Form1099Type.DIV
                strMessage = "DIV"
            Case cEnum.Form1099Type.R
                strMessage = "R"
        End Select
        ' The stored default is read before deciding whether to change it. CInt throws if the
        ' stored text is not numeric.
        intTemp = CInt(Reports.AppState.Company.GetSetting("Recipients", "Id Default " & strMessage, "0"))
        ' Example: recipient 42 with the box checked stores "42". With the box unchecked and a
        ' stored 42, the setting resets to "0". With the box unchecked and another id stored, the
        ' setting is left alone.
        If chkDefaultRc.Checked Then
            'Is default, set to this record
            Reports.AppState.Company.SaveSetting("Recipients", "Id Default " & strMessage, CStr(_recipient.Id))
        ElseIf intTemp = _recipient.Id Then
            'Is not default, is this record the default, if so, return to 0.
            Reports.AppState.Company.SaveSetting("Recipients", "Id Default " & strMessage, "0")
        End If

        ' After a save, Cancel no longer undoes the saved changes, so the button is relabelled
        ' Close.
        btnCancel.Text = "Close"
        Return True

    End Function

    ''' <summary>
    ''' Copies the name tab into _recipient, including the status and, when groups are in use, the
    ''' group memberships.
    ''' </summary>
    Private Sub ReadNameFields()
        _recipient.Name.Prefix = cboPrefix.Text
        _recipient.Name.Last = txtLastName.Text
        _recipient.Name.First = txtFirstName.Text
        _recipient.Name.Middle = txtMiddleName.Text
        _recipient.Name.Suffix = cboSuffix.Text
        _recipient.FederalEIN = txtFederalEIN.Text
        _recipient.SSAN = txtSSAN.Text
        ' Status combo indexes 0, 1 and 2 mirror the mapping in ShowNameFields. An index of -1
        ' (nothing selected) leaves the status unchanged.
        Select Case cboStatus.SelectedIndex
            Case 0
                _recipient.Status = cEnum.Status.Active
            Case 1
                _recipient.Status = cEnum.Status.Inactive
            Case 2
                _recipient.Status = cEnum.Status.Archived
        End Select
        ' Group memberships are copied only when the company uses groups; otherwise the
        ' recipient's existing groups are kept.
        If Reports.AppState.Company.UseRcGroups Then
            _recipient.Group(0) = chkGroupA.Checked
            _recipient.Group(1) = chkGroupB.Checked
            _recipient.Group(2) = chkGroupC.Checked
            _recipient.Group(3) = chkGroupD.Checked
            _recipient.Group(4) = chkGroupE.Checked
            _recipient.Group(5) = chkGroupF.Checked
            _recipient.Group(6) = chkGroupG.Checked
            _recipient.Group(7) = chkGroupH.Checked
        End If

        ' Clearing the flag means a second save rereads these fields only if the flag is set
        ' again.
        _isPayrollLocked = False
    End Sub

    ''' <summary>
    ''' Copies the five address controls and clears _addressDirty.
    ''' </summary>
    Private Sub ReadAddressFields()
        _recipient.Address.Street1 = txtAddressStreet1.Text
        _recipient.Address.Street2 = txtAddressStreet2.Text
        _recipient.Address.City = txtAddressCity.Text
        _recipient.Address.State = usrAddressState.Text
        _recipient.Address.PostalCode = txtAddressPostalCode.Text

        _addressDirty = False
    End Sub

    Private Sub ReadPersonalFields()
        _recipient.DateOfBirth = dtpPersonalDateOfBirth.Value
        ' With neither radio button checked, Sex is stored as an empty string.
        If rdoPersonalSexMale.Checked Then
            _recipient.Sex = "M"
        ElseIf rdoPersonalSexFemale.Checked Then
            _recipient.Sex = "F"
        Else
            _recipient.Sex = ""
        End If

        _recipient.HomePhone = txtPersonalHomePhone.Text
        _recipient.SpouseName = txtPersonalSpouseName.Text
        _recipient.EmergencyPhone = txtPersonalEmergencyPhone.Text
        _recipient.MobilePhone = txtPersonalMobilePhone.Text
        _recipient.ContactName = txtPersonalContactName.Text
        _recipient.EMailAddress = txtPersonalEmailAddress.Text
        _recipient.Race = txtPersonalRace.Text

        _contactDirty = False
    End Sub

    Private Sub ReadAccountFields()
        ' Reads both the 1099-MISC fields (title, start date) and the 1099-R fields (frequency,
        ' codes, first year), whatever the form type, from whatever the controls hold.
        _recipient.Account = txtAccountNumber.Text
        ' With no item selected (an IdCkAct that Pay From does not list) the stored account is kept.
        If cboAccountPayFrom.SelectedItem IsNot Nothing Then
            _recipient.IdCkAct = CType(cboAccountPayFrom.SelectedItem, cListItem).Id
        End If
        _recipient.CkMemo = txtAccountCkMemo.Text
        _recipient.Contract = txtAccountTitle.Text
        _recipient.DateStart = dtpAccountStart.Value
        _recipient.IsTerminated = chkAccountTerminated.Checked
        _recipient.DateTerminated = dtpAccountTerminated.Value
        _recipient.TerminationReason = txtAccountReason.Text
        ' These indexes must match the order in which ShowAccountFields adds frequencies, so
        ' reordering one needs the same change in the other. An index of -1 leaves Frequency
        ' unchanged.
        Select Case cboAccountFrequency.SelectedIndex
            Case 0
                _recipient.Frequency = cEnum.Frequency.Days365
            Case 1
                _recipient.Frequency = cEnum.Frequency.Weekly52
            Case 2
                _recipient.Frequency = cEnum.Frequency.Weekly26
            Case 3
                _recipient.Frequency = cEnum.Frequency.SemiMonthly24
            Case 4
                _recipient.Frequency = cEnum.Frequency.Monthly12
            Case 5
                _recipient.Frequency = cEnum.Frequency.Quarterly4
            Case 6
                _recipient.Frequency = cEnum.Frequency.Semiannually2
            Case 7
                _recipient.Frequency = cEnum.Frequency.Annually
        End Select
        _recipient.DistributionCodes = txtAccountDistributionCodes.Text

        _recipient.IsIRASEPSIMPLE = chkAccountIRASEPSIMPLE.Checked
        _recipient.FirstYear = txtAccountFirstYear.Text

        _accountDirty = False
    End Sub

    Private Sub ReadTaxFields()
        ' Only the first tax item anchored to Status is updated; any later ones are not touched.
        For Each curRcTax As Reports.TaxItem In _recipient.TaxAL
            If curRcTax.Anchor = cEnum.TaxAnchor.Status Then
                ' Text passing IsNumeric is converted with CInt, which rounds half to even. For
                ' example, "3" gives 3, "2.5" gives 2 and "abc" gives 0. A value beyond Integer
                ' range throws.
                If IsNumeric(txtStatusFedExemptions.Text) = True Then
                    curRcTax.ExemptionsA = CInt(txtStatusFedExemptions.Text)
                Else
                    curRcTax.ExemptionsA = 0
                End If
                ' The raw combo index is stored, so an empty selection stores -1.
                curRcTax.MaritalStatus = cboStatusFedFiling.SelectedIndex
                Exit For
            End If
        Next

        ' Runs after the status item is updated, so it sees the new exemptions and filing status.
        SaveStatusTaxes()

        _isRecordSelected = False
    End Sub

    Private Sub ReadDirectDepositFields()
        Dim intIndex As Integer
        Dim objItem As ListViewItem
        Dim objTemp As Reports.DirectDepositEntry

        ' The CCD option selects the cash-concentration class; any other state selects the prenote
        ' class.
        If rdoDD_CCD.Checked Then _recipient.DDEntryClass = cEnum.DDEntryClassType.CashConcentration Else _recipient.DDEntryClass = cEnum.DDEntryClassType.PrenoteUsePPD

        ' Each list row's first column holds an entry's Index, and its row number becomes that
        ' entry's ListPosition. For example, rows showing 5 and then 2 give entry 5 position 0 and
        ' entry 2 position 1. Entries with no row keep their position.
        For Each objItem In lsvDD.Items
            intIndex = CInt(objItem.SubItems(0).Text)
            For Each objTemp In _recipient.DDAL
                If objTemp.Index = intIndex Then
                    objTemp.ListPosition = objItem.Index
                    Exit For
                End If
            Next
        Next
        _ddDirty = False
    End Sub

    Private Sub ReadJobFields()
        ' Expects each of the four combos to have a selected item; unlike the pay-from read, there
        ' is no check for an empty selection.
        _recipient.IdDp = CType(cboJobDp.SelectedItem, cListItem).Id
        _recipient.PayByJob = chkJob.Checked
        _recipient.IdJ1 = CType(cboJobJ1.SelectedItem, cListItem).Id
        _recipient.IdJ2 = CType(cboJobJ2.SelectedItem, cListItem).Id
        _recipient.IdJ3 = CType(cboJobJ3.SelectedItem, cListItem).Id

        _isCompensationEnabled = False
    End Sub

    ''' <summary>
    ''' Copies the eight custom slots, 0 to 7, into Custom0 to Custom7 in order.
    ''' </summary>
    Private Sub ReadCustomFields()
        _recipient.Custom0 = CustomInputSlot0.Text
        _recipient.Custom1 = CustomInputSlot1.Text
        _recipient.Custom2 = CustomInputSlot2.Text
        _recipient.Custom3 = CustomInputSlot3.Text
        _recipient.Custom4 = CustomInputSlot4.Text
        _recipient.Custom5 = CustomInputSlot5.Text
        _recipient.Custom6 = customInput6.Text
        _recipient.Custom7 = customInput7.Text

        _customDirty = False
    End Sub

    ''' <summary>
    ''' Copies the notes and clears _isStatusEnabled.
    ''' </summary>
    Private Sub ReadNotesField()
        _recipient.Notes = txtNotes.Text
        _isStatusEnabled = False
    End Sub

    ''' <summary>
    ''' Fills a tab when it becomes selected, chosen by the tab's Name. The name tab is not listed
    ''' because it is filled at load. The address, personal and account fills stop early after their
    ''' first run, while compensations are rebuilt on every visit.
    ''' </summary>
    Private Sub OnTabSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MainTabs.SelectedIndexChanged
        'Prepare the fields
        With DirectCast(sender, TabControl).SelectedTab
            Select Case .Name
                Case "tabAddress"
                    ShowAddressFields()
                Case "tabPersonal"
                    ShowPersonalFields()
                Case "tabAccount"
                    ShowAccountFields()
                Case "tabCompensations"
                    ShowCompensations()
                Case "tabTaxes"
                    EnsureTaxItemsLoaded()
                Case "tabStatus"
                    EnsureStateTaxLoaded()
                Case "tabDeductions"
                    EnsureDeductionItemsLoaded()
                Case "tabDirectDeposit"
                    RefreshDirectDepositList()
                Case "tabJobs"
                    LoadJobLists()
                Case "tabCustom"
                    EnsureCustomFieldsLoaded()
                Case "tabNotes"
                    EnsureNotesLoaded()
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Fills the name tab from _recipient and enables it according to _canEdit. Unlike the other
    ''' Show methods it has no loaded guard, so each call overwrites these controls.
    ''' </summary>
    Private Sub ShowNameFields()
        Dim intDefaultId As Integer
        Dim strFormType As String

        strFormType = ""
        cboPrefix.Text = _recipient.Name.Prefix
        txtLastName.Text = _recipient.Name.Last
        txtFirstName.Text = _recipient.Name.First
        txtMiddleName.Text = _recipient.Name.Middle
        cboSuffix.Text = _recipient.Name.Suffix
        txtFederalEIN.Text = _recipient.FederalEIN
        txtSSAN.Text = _recipient.SSAN
        Select Case _recipient.Status
            Case cEnum.Status.Active
                cboStatus.SelectedIndex = 0
            Case cEnum.Status.Inactive
                cboStatus.SelectedIndex = 1
            Case cEnum.Status.Archived
                cboStatus.SelectedIndex = 2
        End Select
        '1099s
        Select Case _recipient.FormType
            Case cEnum.Form1099Type.MISC
                strFormType = "MISC"
            Case cEnum.Form1099Type.INT
                strFormType = "INT"
            Case cEnum.Form1099Type.DIV
                strFormType = "DIV"
            Case cEnum.Form1099Type.R
                strFormType = "R"
        End Select
        ' The default checkbox is set only when the stored id equals a nonzero recipient Id. A new
        ' record (Id 0) is therefore never shown as default, even when the stored value is "0".
        intDefaultId = CInt(Reports.AppState.Company.GetSetting("Recipients", "Id Default " & strFormType, "0"))

        If intDefaultId = _recipient.Id And _recipient.Id <> 0 Then
            chkDefaultRc.Checked = True
        End If

        If Reports.AppState.Company.UseRcGroups Then
            chkGroupA.Checked = _recipient.Group(0)
            chkGroupB.Checked = _recipient.Group(1)
            chkGroupC.Checked = _recipient.Group(2)
            chkGroupD.Checked = _recipient.Group(3)
            chkGroupE.Checked = _recipient.Group(4)
            chkGroupF.Checked = _recipient.Group(5)
            chkGroupG.Checked = _recipient.Group(6)
            chkGroupH.Checked = _recipient.Group(7)
        End If

        ' The controls are enabled last, from _canEdit as already narrowed by OnFormLoad.
        grpGroups.Enabled = _canEdit
        lblPrefix.Enabled = _canEdit
        cboPrefix.Enabled = _canEdit
        lblFirstName.Enabled = _canEdit
        txtFirstName.Enabled = _canEdit
        lblMiddleName.Enabled = _canEdit
        txtMiddleName.Enabled = _canEdit
        lblLastName.Enabled = _canEdit
        txtLastName.Enabled = _canEdit
        lblSuffix.Enabled = _canEdit
        cboSuffix.Enabled = _canEdit
        lblFederalEIN.Enabled = _canEdit
        txtFederalEIN.Enabled = _canEdit
        lblSSAN.Enabled = _canEdit
        txtSSAN.Enabled = _canEdit
        lblStatus.Enabled = _canEdit
        cboStatus.Enabled = _canEdit
        chkDefaultRc.Enabled = _canEdit

        ' Cleared after the controls are filled, so the name tab is read back on save only if the
        ' flag is set again after this point.
        _isPayrollLocked = False

    End Sub

    Private Sub ShowAddressFields()
        ' After the first fill this returns at once, so selecting the tab again does not overwrite
        ' the user's edits.
        If _addressLoaded = True Then Exit Sub

        txtAddressStreet1.Text = _recipient.Address.Street1
        txtAddressStreet2.Text = _recipient.Address.Street2
        txtAddressCity.Text = _recipient.Address.City
        usrAddressState.Text = _recipient.Address.State
        txtAddressPostalCode.Text = _recipient.Address.PostalCode

        _addressDirty = False
        _addressLoaded = True
    End Sub

    Private Sub ShowPersonalFields()
        ' _isPrinterReady acts as this tab's loaded guard; once it is True the personal fields are
        ' not refilled.
        If _isPrinterReady = True Then Exit Sub

        dtpPersonalDateOfBirth.CustomFormat = Reports.AppState.Company.DateFormat
        ' The date picker throws ArgumentOutOfRangeException for a value outside its MinDate to
        ' MaxDate range.
        dtpPersonalDateOfBirth.Value = _recipient.DateOfBirth
        ' Any value other than "M" or "F" leaves both radio buttons as they are.
        If _recipient.Sex = "M" Then
            rdoPersonalSexMale.Checked = True
        ElseIf _recipient.Sex = "F" Then
            rdoPersonalSexFemale.Checked = True
        End If
        txtPersonalHomePhone.Text = _recipient.HomePhone
        txtPersonalSpouseName.Text = _recipient.SpouseName
        txtPersonalEmergencyPhone.Text = _recipient.EmergencyPhone
        txtPersonalMobilePhone.Text = _recipient.MobilePhone
        txtPersonalContactName.Text = _recipient.ContactName
        txtPersonalEmailAddress.Text = _recipient.EMailAddress
        txtPersonalRace.Text = _recipient.Race

        _contactDirty = False
        _isPrinterReady = True
    End Sub

    Private Sub ShowAccountFields()
        Dim cmdTemp As OleDb.OleDbCommand
        Dim drTemp As OleDb.OleDbDataReader
        Dim intTemp As Integer

        ' The pay-from list is filled only on the first call; a second fill would add duplicate
        ' items.
        If _accountLoaded = True Then Exit Sub 'Already done

        dtpAccountStart.CustomFormat = Reports.AppState.Company.DateFormat
        dtpAccountTerminated.CustomFormat = Reports.AppState.Company.DateFormat

        cmdTemp = New OleDb.OleDbCommand
        cmdTemp.Connection = Reports.AppState.Company.Connection
        ' Only aCkAct rows with RecordType 3 are listed as pay-from accounts.
        cmdTemp.CommandText = "SELECT Id, Title FROM aCkAct WHERE RecordType=" & 3
        drTemp = cmdTemp.ExecuteReader
        cboAccountPayFrom.DisplayMember = "Display"
        Do While drTemp.Read
            cboAccountPayFrom.Items.Add(New cListItem(CStr(drTemp("Title")), CInt(drTemp("Id"))))
        Loop
        ' The reader is closed once the list is built, before any other use of the connection.
        drTemp.Close()

        txtAccountNumber.Text = _recipient.Account
        ' Selects the item whose Id matches IdCkAct. With no match nothing is selected, and
        ' ReadAccountFields then keeps the stored IdCkAct.
        For intTemp = 0 To cboAccountPayFrom.Items.Count - 1
            If CType(cboAccountPayFrom.Items(intTemp), cListItem).Id = _recipient.IdCkAct Then
                cboAccountPayFrom.SelectedIndex = intTemp
                Exit For
            End If
        Next
        txtAccountCkMemo.Text = _recipient.CkMemo
        chkAccountTerminated.Checked = _recipient.IsTerminated
        dtpAccountTerminated.Value = _recipient.DateTerminated
        txtAccountReason.Text = _recipient.TerminationReason

        ' 1099-MISC shows the MISC panel and 1099-R shows both R panels. For INT and DIV, this
        ' method makes neither panel visible.
        Select Case _recipient.FormType
            Case cEnum.Form1099Type.MISC
                txtAccountTitle.Text = _recipient.Contract
                dtpAccountStart.Value = _recipient.DateStart
                pnlAccountMISC.Visible = True
            Case cEnum.Form1099Type.R
                ' The list is cleared and rebuilt in a fixed order, and that order is what the
                ' index mapping below and in ReadAccountFields depends on.
                cboAccountFrequency.Items.Clear()
                cboAccountFrequency.Items.Add(cGen.FrequencyAsString(cEnum.Frequency.Days365))
                cboAccountFrequency.Items.Add(cGen.FrequencyAsString(cEnum.Frequency.Weekly52))
                cboAccountFrequency.Items.Add(cGen.FrequencyAsString(cEnum.Frequency.Weekly26))
                cboAccountFrequency.Items.Add(cGen.FrequencyAsString(cEnum.Frequency.SemiMonthly24))
                cboAccountFrequency.Items.Add(cGen.FrequencyAsString(cEnum.Frequency.Monthly12))
                cboAccountFrequency.Items.Add(cGen.FrequencyAsString(cEnum.Frequency.Quarterly4))
                cboAccountFrequency.Items.Add(cGen.FrequencyAsString(cEnum.Frequency.Semiannually2))
                cboAccountFrequency.Items.Add(cGen.FrequencyAsString(cEnum.Frequency.Annually))

                Select Case _recipient.Frequency
                    Case cEnum.Frequency.Days365
                        cboAccountFrequency.SelectedIndex = 0
                    Case cEnum.Frequency.Weekly52
                        cboAccountFrequency.SelectedIndex = 1
                    Case cEnum.Frequency.Weekly26
                        cboAccountFrequency.SelectedIndex = 2
                    Case cEnum.Frequency.SemiMonthly24
                        cboAccountFrequency.SelectedIndex = 3
                    Case cEnum.Frequency.Monthly12
                        cboAccountFrequency.SelectedIndex = 4
                    Case cEnum.Frequency.Quarterly4
                        cboAccountFrequency.SelectedIndex = 5
                    Case cEnum.Frequency.Semiannually2
                        cboAccountFrequency.SelectedIndex = 6
                    Case cEnum.Frequency.Annually
                        cboAccountFrequency.SelectedIndex = 7
                End Select
                txtAccountDistributionCodes.Text = _recipient.DistributionCodes

                chkAccountIRASEPSIMPLE.Checked = _recipient.IsIRASEPSIMPLE
                txtAccountFirstYear.Text = _recipient.FirstYear

                ' The R panel is moved onto the MISC panel's position, so both use the same spot
                ' on the tab.
                pnlAccountR.Location = pnlAccountMISC.Location
                pnlAccountR.Visible = True
                pnlAccountR1.Visible = True
        End Select

        _accountDirty = False
        _accountLoaded = True

    End Sub

    ''' <summary>
    ''' Rebuilds the compensation list on every selection. When editing is not allowed it disables
    ''' the add and delete buttons; it never re-enables them.
    ''' </summary>
    Private Sub ShowCompensations()
        RefreshCompensationList()

        If _canEdit = False Then
            'Disable buttons
            btnCmpAdd.Enabled = False
            btnCmpDelete.Enabled = False
        End If

        ' This is set on every visit, because the compensation list is rebuilt each time the tab
        ' is selected rather than loaded once.
        _compNeedsRefresh = True
        _compDirty = False
    End Sub

End Class
End Namespace
