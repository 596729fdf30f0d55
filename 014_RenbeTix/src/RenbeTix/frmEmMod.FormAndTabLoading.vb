#Region "Imports"
' System
Imports System.Data.OleDb
' RenbeTix
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports Reports
#End Region

Namespace RenbeTix
Partial Public Class frmEmMod
    Inherits Form

#Region "Properties"

#End Region

#Region "frmEmMod"

    ''' <summary>
    ''' Sets up the employee editing form. On load it works out _canEdit and CanPrint from group
    ''' membership and user permissions, applies them to the controls, removes tabs for program
    ''' features that are off, and fills the name and address fields. Other pages are filled only
    ''' when OnTabSelected sees them selected. The tab loaders here, apart from LoadNameFields, run
    ''' their body only while a guard flag is False and then set it, and most also clear a flag that
    ''' OnFormClosing checks. Closing runs a fixed chain of validators before any save, and the
    ''' Closed event pops AppState.FormStack.
    ''' </summary>
    Private Sub OnFormLoad(sender As Object, e As EventArgs) _
        Handles MyBase.Load
        ' set the text of the form
        If _employee.Id = 0 Then
            ' An Id of 0 marks an employee with no stored record yet; LoadNameFields uses the same
            ' test so a new employee is never shown as the default.
            Me.Text = " New Employee"
        Else
            Me.Text = " Modify an Employee"
        End If
        ' if UseEmGroups
        Dim index As Integer
        Dim offset As Integer
        ' Captions come from the company indexer slots 0 to 7, and the same eight positions index
        ' _employee for membership in LoadNameFields and in the loops below.
        If AppState.Company.UseEmGroups Then
            chkGroupA.Text = AppState.Company(0)
            chkGroupB.Text = AppState.Company(1)
            chkGroupC.Text = AppState.Company(2)
            chkGroupD.Text = AppState.Company(3)
            chkGroupE.Text = AppState.Company(4)
            chkGroupF.Text = AppState.Company(5)
            chkGroupG.Text = AppState.Company(6)
            chkGroupH.Text = AppState.Company(7)
            ' groups
            grpGroups.Visible = True
            ' A group box is enabled only if the user holds both permission offset+index with
            ' offset 16 and with offset 24. For example, group C (index 2) needs permissions 18
            ' and 26.
            offset = 16
            index = offset + 0
            chkGroupA.Enabled = AppState.Permissions.Checked(CType(index, UserPermission))
            index = offset + 1
            chkGroupB.Enabled = AppState.Permissions.Checked(CType(index, UserPermission))
            index = offset + 2
            chkGroupC.Enabled = AppState.Permissions.Checked(CType(index, UserPermission))
            index = offset + 3
            chkGroupD.Enabled = AppState.Permissions.Checked(CType(index, UserPermission))
            index = offset + 4
            chkGroupE.Enabled = AppState.Permissions.Checked(CType(index, UserPermission))
            index = offset + 5
            chkGroupF.Enabled = AppState.Permissions.Checked(CType(index, UserPermission))
            index = offset + 6
            chkGroupG.Enabled = AppState.Permissions.Checked(CType(index, UserPermission))
            index = offset + 7
            chkGroupH.Enabled = AppState.Permissions.Checked(CType(index, UserPermission))
            offset = 24
            index = offset + 0
            chkGroupA.Enabled = chkGroupA.Enabled And AppState.Permissions.Checked(CType(index, UserPermission))
            index = offset + 1
            chkGroupB.Enabled = chkGroupB.Enabled And AppState.Permissions.Checked(CType(index, UserPermission))
            index = offset + 2
            chkGroupC.Enabled = chkGroupC.Enabled And AppState.Permissions.Checked(CType(index, UserPermission))
            index = offset + 3
            chkGroupD.Enabled = chkGroupD.Enabled And AppState.Permissions.Checked(CType(index, UserPermission))
            index = offset + 4
            chkGroupE.Enabled = chkGroupE.Enabled And AppState.Permissions.Checked(CType(index, UserPermission))
            index = offset + 5
            chkGroupF.Enabled = chkGroupF.Enabled And AppState.Permissions.Checked(CType(index, UserPermission))
            index = offset + 6
            chkGroupG.Enabled = chkGroupG.Enabled And AppState.Permissions.Checked(CType(index, UserPermission))
            index = offset + 7
            chkGroupH.Enabled = chkGroupH.Enabled And AppState.Permissions.Checked(CType(index, UserPermission))
            ' Editing is lost if the employee belongs to any group whose permission at 24+index is
            ' missing. For example, membership in group B (index 1) without permission 25 sets
            ' _canEdit False. These loops only ever lower the flags to False.
            offset = 24
            For index = 0 To 7
                If _employee(index) _
                    And (Not AppState.Permissions.Checked(CType(offset + index, UserPermission))) _
                Then
                    _canEdit = False
                End If
            Next index
            ' Printing follows the same membership rule with permissions 56 to 63. Group H (index
            ' 7) checks permission 63.
            offset = 56
            For index = 0 To 7
                If _employee(index) _
                    And (Not AppState.Permissions.Checked(CType(offset + index, UserPermission))) _
                Then
                    CanPrint = False
                End If
            Next index
        Else
            ' Without groups no membership narrows the check, so every one of permissions 24
            ' through 31 is needed to keep editing, and every one of 56 through 63 to keep
            ' printing.
            offset = 24
            For index = 0 To 7
                If (Not AppState.Permissions.Checked(CType(offset + index, UserPermission))) Then
                    _canEdit = False
                End If
            Next index
            offset = 56
            For index = 0 To 7
                If (Not AppState.Permissions.Checked(CType(offset + index, UserPermission))) Then
                    CanPrint = False
                End If
            Next index
        End If
        ' buttons
        Me.btnOK.Enabled = _canEdit
        ' Both flags are final at this point, because all the permission loops have run, so every
        ' control below reflects the combined result.
        Me.btnPrint.Enabled = CanPrint
        ' address
        Me.lblAddressStreet1.Enabled = _canEdit
        ' Address and personal controls are switched one by one, while the two job groups just
        ' below are switched as whole containers.
        Me.txtAddressStreet1.Enabled = _canEdit
        Me.lblAddressStreet2.Enabled = _canEdit
        Me.txtAddressStreet2.Enabled = _canEdit
        Me.lblAddressCity.Enabled = _canEdit
        Me.txtAddressCity.Enabled = _canEdit
        Me.lblAddressState.Enabled = _canEdit
        Me.usrAddressState.Enabled = _canEdit
        Me.lblAddressPostalCode.Enabled = _canEdit
        Me.txtAddressPostalCode.Enabled = _canEdit
        ' personal
        Me.lblPersonalDateOfBirth.Enabled = _canEdit
        Me.dtpPersonalDateOfBirth.Enabled = _canEdit
        Me.lblPersonalSex.Enabled = _canEdit
        Me.rdoPersonalSexMale.Enabled = _canEdit
        Me.rdoPersonalSexFemale.Enabled = _canEdit
        Me.lblPersonalHomePhone.Enabled = _canEdit
        Me.txtPersonalHomePhone.Enabled = _canEdit
        Me.lblPersonalMobilePhone.Enabled = _canEdit
        Me.txtPersonalMobilePhone.Enabled = _canEdit
        Me.lblPersonalSpouseName.Enabled = _canEdit
        Me.txtPersonalSpouseName.Enabled = _canEdit
        Me.lblPersonalEmergencyPhone.Enabled = _canEdit
        Me.txtPersonalEmergencyPhone.Enabled = _canEdit
        Me.lblPersonalContactName.Enabled = _canEdit
        Me.txtPersonalContactName.Enabled = _canEdit
        Me.lblPersonalEmailAddress.Enabled = _canEdit
        Me.txtPersonalEmailAddress.Enabled = _canEdit
        Me.lblPersonalRace.Enabled = _canEdit
        Me.txtPersonalRace.Enabled = _canEdit
        ' job dependent fields
        Me.grpJobDp.Enabled = _canEdit
        ' job independent fields
        Me.grpJobJX.Enabled = _canEdit
        ' The tab strip is hidden while the feature-dependent pages are removed, and shown again
        ' once the first remaining page is selected.
        Me.tbs.Visible = False
        ' A removed page can never be selected. Its case in OnTabSelected and ShowTabHelp
        ' therefore never runs.
        If Not AppState.Program.Feature(ProgramFeature.ModuleDirectDeposit) Then
            Me.tbs.Controls.Remove(Me.tabDirectDeposit)
        End If
        If Not AppState.Program.Feature(ProgramFeature.ModuleMultipleJobs) Then
            Me.tbs.Controls.Remove(Me.tabJobs)
        End If
        If Not AppState.Program.Feature(ProgramFeature.ModuleEmployeeEducation) Then
            Me.tbs.Controls.Remove(Me.tabEducation)
        End If
        If Not AppState.Program.Feature(ProgramFeature.ModuleCustom) Then
            Me.tbs.Controls.Remove(Me.tabCustom)
        End If
        Me.tbs.SelectedIndex = 0
        Me.tbs.Visible = True
        ' name
        Me.LoadNameFields()
        ' address
        Me.LoadAddressFields()
        ' focus on first name
        Me.txtFirstName.Focus()
    End Sub
    ''' <summary>
    ''' Decides whether the form may close; setting e.Cancel to True keeps it open. If none of the
    ''' listed change flags is set, the form closes with no prompt, validation or save.
    ''' </summary>
    Private Sub OnFormClosing(sender As Object, e As System.ComponentModel.CancelEventArgs) _
        Handles Me.Closing
        Dim result As DialogResult
        IsClosing = True
        ' ask
        If _basicDirty _
            Or _addressChanged _
            Or _isPrinting _
            Or _employmentDirty _
            Or _benefitsPending _
            Or _deductionsChanged _
            Or _fedStatusPending _
            Or _deductionsChanged2 _
            Or _isFedAlien _
            Or _directDepositDirty _
            Or _isSeasonal _
            Or _customDirty _
            Or _changedSinceSave _
            Or _earningsChanged _
            Or _isFormatting _
            Or _detailsChanged _
        Then
            ' Answering No closes without validating or saving. Yes and Cancel both pass through
            ' the validator chain first. Each validator may set e.Cancel, and the first one that
            ' does stops the chain and focuses its text box. For example, if
            ' ValidateSsanUniqueness cancels, the postal code and exemption validators are skipped
            ' and txtSSAN gets focus.
            result = MessageBox.Show("Do you want to save the changes?", "Employee Setup", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            ' Cancel is reset here so only the validators and the save decide the outcome.
            e.Cancel = False
            If result = DialogResult.No Then
                e.Cancel = False
            Else
                ValidateSsanUniqueness(e)
                If e.Cancel Then
                    txtSSAN.Focus()
                Else
                    ValidatePostalCode(e)
                    If e.Cancel Then
                        txtAddressPostalCode.Focus()
                    Else
                        ValidateFedExemptions(e)
                        If e.Cancel Then
                            txtStatusFedExemptions.Focus()
                        Else
                            ValidateExemptionsA(e)
                            If e.Cancel Then
                                txtStatusExemptionsA.Focus()
                            Else
                                ValidateExemptionsB(e)
                                If e.Cancel Then
                                    txtStatusExemptionsB.Focus()
                                Else
                                    ' save changes or do not close
                                    If result = DialogResult.Yes Then
                                        ' Once every validator passes, Yes keeps the form open
                                        ' only when SaveEmployee returns False. Cancel keeps it
                                        ' open in every case.
                                        If Not SaveEmployee() Then
                                            e.Cancel = True
                                        End If
                                    ElseIf result = DialogResult.Cancel Then
                                        e.Cancel = True
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Closed fires only after Closing was not cancelled, so the stack entry is popped once for
    ''' each real close.
    ''' </summary>
    Private Sub PopNavigation(sender As Object, e As EventArgs) _
        Handles Me.Closed
        AppState.FormStack.Pop()
    End Sub

    ''' <summary>
    ''' The form closes only after a successful save. Close then raises Closing, which prompts again
    ''' only if a change flag is still set.
    ''' </summary>
    Private Sub OnSaveClicked(sender As Object, e As EventArgs) _
        Handles btnOK.Click
        If SaveEmployee() Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' IsClosing is set False before Close, and OnFormClosing sets it True again when Closing runs.
    ''' </summary>
    Private Sub OnCancelClicked(sender As Object, e As EventArgs) _
        Handles btnCancel.Click
        IsClosing = False
        Me.Close()
    End Sub
    ''' <summary>
    ''' With no edit rights the report is printed without saving. With edit rights SaveEmployee must
    ''' succeed first, so the report is never run on unsaved edits. The wait cursor covers both the
    ''' save and the report.
    ''' </summary>
    Private Sub OnPrintClicked(sender As Object, e As EventArgs) _
        Handles btnPrint.Click
        ' set cursor
        Cursor.Current = Cursors.WaitCursor
        ' validate
        If Not _canEdit OrElse SaveEmployee() Then
            Dim _rpt As New EmployeeSetupReport
            _rpt.ProcessOne(_employee.Id)
        End If
        ' set cursor
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub OnHelpClicked(sender As Object, e As EventArgs) _
        Handles btnHelp.Click
        ShowTabHelp()
    End Sub
    ''' <summary>
    ''' Marking the request handled stops it from passing on to parent controls. F1 then shows the
    ''' same topic as the Help button.
    ''' </summary>
    Private Sub OnHelpRequested(sender As Object, e As System.Windows.Forms.HelpEventArgs) _
        Handles Me.HelpRequested
        e.Handled = True
        ShowTabHelp()
    End Sub
    ''' <summary>
    ''' Maps the selected page's Name to a help topic shown over AppState.MainForm. A page name that
    ''' matches no case shows nothing.
    ''' </summary>
    Private Sub ShowTabHelp()
        Select Case Me.tbs.SelectedTab.Name
            Case "tabAddress"
                cGen.ShowHelpTopic(AppState.MainForm, "EmMod_Address")
            Case "tabPersonal"
                cGen.ShowHelpTopic(AppState.MainForm, "EmMod_Personal")
            Case "tabEmployment"
                cGen.ShowHelpTopic(AppState.MainForm, "EmMod_Employment")
            Case "tabPay"
                cGen.ShowHelpTopic(AppState.MainForm, "EmMod_Pay")
            Case "tabIncomes"
                cGen.ShowHelpTopic(AppState.MainForm, "EmMod_Inc")
            Case "tabTaxes"
                cGen.ShowHelpTopic(AppState.MainForm, "EmMod_Tax")
            Case "tabStatus"
                cGen.ShowHelpTopic(AppState.MainForm, "EmMod_TaxStatus")
            Case "tabDeductions"
                cGen.ShowHelpTopic(AppState.MainForm, "EmMod_Ded")
            Case "tabLeave"
                cGen.ShowHelpTopic(AppState.MainForm, "EmMod_Lv")
            Case "tabDirectDeposit"
                cGen.ShowHelpTopic(AppState.MainForm, "EmMod_DD")
            Case "tabJobs"
                cGen.ShowHelpTopic(AppState.MainForm, "EmMod_Dp")
            Case "tabCustom"
                cGen.ShowHelpTopic(AppState.MainForm, "EmMod_Custom")
            Case "tabNotes"
                cGen.ShowHelpTopic(AppState.MainForm, "EmMod_Notes")
            Case "tabEducation"
                cGen.ShowHelpTopic(AppState.MainForm, "EmMod_Ed")
            Case "tabRetire"
                cGen.ShowHelpTopic(AppState.MainForm, "EmMod_Retire")
            Case "tabTermination"
                cGen.ShowHelpTopic(AppState.MainForm, "EmMod_Termination")
        End Select
    End Sub
    ''' <summary>
    ''' Fills a page on demand when it becomes selected. The loaders in this file are guarded by
    ''' flags, so selecting a page again does not reload it or overwrite what the user typed.
    ''' </summary>
    Private Sub OnTabSelected(sender As Object, e As EventArgs) _
        Handles tbs.SelectedIndexChanged
        Dim tc As TabControl = CType(sender, TabControl)
        Select Case tc.SelectedTab.Name
            Case "tabAddress"
                LoadAddressFields()
            Case "tabPersonal"
                LoadPersonalFields()
            Case "tabEmployment"
                LoadEmploymentFields()
            Case "tabPay"
                LoadPayFields()
            Case "tabIncomes"
                LoadIncomesTab()
            Case "tabTaxes"
                LoadTaxesTab()
            Case "tabStatus"
                EnsureTaxLoaded()
            Case "tabDeductions"
                EnsureDeductionsLoaded()
            Case "tabLeave"
                RefreshLeaveListAndButtons()
            Case "tabDirectDeposit"
                RefreshDirectDeposits()
            Case "tabJobs"
                LoadJobLists()
            Case "tabCustom"
                LoadCustomTab()
            Case "tabNotes"
                LoadNotesOnce()
            Case "tabEducation"
                RefreshListOnce()
            Case "tabRetire"
                LoadRetirementOnce()
            Case "tabTermination"
                LoadTerminationOnce()
                ' namely for this
                LoadEmploymentFields()
        End Select
    End Sub

#End Region

#Region "Tabs"

    ''' <summary>
    ''' Copies the header fields from _employee on every call, with no guard flag. _basicDirty is
    ''' cleared only after all the assignments, so the values just loaded are not counted as changes
    ''' by OnFormClosing.
    ''' </summary>
    Private Sub LoadNameFields()
        cboPrefix.Text = _employee.Name.Prefix
        txtFirstName.Text = _employee.Name.First
        txtMiddleName.Text = _employee.Name.Middle
        txtLastName.Text = _employee.Name.Last
        cboSuffix.Text = _employee.Name.Suffix
        ' Bit 7 of Switches drives the suffix box. Bits 0 to 6 are read in LoadTaxesTab and
        ' LoadEmploymentFields.
        chkSuffix.Checked = cGen.BitCheck(_employee.Switches, 7)
        txtEmNumber.Text = _employee.EmNumber
        txtSSAN.Text = _employee.SSAN
        ' Combo order is Active, Inactive, Terminated. Any other status leaves the selection as it
        ' was.
        Select Case _employee.Status
            Case cEnum.Status.Active
                cboStatus.SelectedIndex = 0
            Case cEnum.Status.Inactive
                cboStatus.SelectedIndex = 1
            Case cEnum.Status.Terminated
                cboStatus.SelectedIndex = 2
        End Select
        ' The default Id comes from the company setting, with "0" when it is absent. CInt throws
        ' if the stored text is not numeric. A new employee (Id 0) is never marked default even
        ' when the setting is 0, and the box is never unchecked here.
        Dim defaultId As Integer = CInt(AppState.Company.ReadSetting("Employees", "Id Default", "0"))
        If defaultId = _employee.Id And Not (_employee.Id = 0) Then
            chkDefaultEm.Checked = True
        End If
        ' Memberships are copied only when groups are used, but grpGroups is still enabled or
        ' disabled below in either case.
        If AppState.Company.UseEmGroups Then
            chkGroupA.Checked = _employee(0)
            chkGroupB.Checked = _employee(1)
            chkGroupC.Checked = _employee(2)
            chkGroupD.Checked = _employee(3)
            chkGroupE.Checked = _employee(4)
            chkGroupF.Checked = _employee(5)
            chkGroupG.Checked = _employee(6)
            chkGroupH.Checked = _employee(7)
        End If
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
        chkSuffix.Enabled = _canEdit
        lblEmNumber.Enabled = _canEdit
        txtEmNumber.Enabled = _canEdit
        lblSSAN.Enabled = _canEdit
        txtSSAN.Enabled = _canEdit
        lblStatus.Enabled = _canEdit
        cboStatus.Enabled = _canEdit
        chkDefaultEm.Enabled = _canEdit
        _basicDirty = False
    End Sub
    ''' <summary>
    ''' Called from both OnFormLoad and OnTabSelected. _addressLoaded lets only the first call copy
    ''' from _employee, so returning to the Address page keeps the user's edits.
    ''' </summary>
    Private Sub LoadAddressFields()
        If Not _addressLoaded Then
            txtAddressStreet1.Text = _employee.Address.Street1
            txtAddressStreet2.Text = _employee.Address.Street2
            txtAddressCity.Text = _employee.Address.City
            usrAddressState.Text = _employee.Address.State
            txtAddressPostalCode.Text = _employee.Address.PostalCode
            _addressChanged = False
            _addressLoaded = True
        End If
    End Sub
    ''' <summary>
    ''' Guarded by _isSaved so the copy runs once. It clears _isPrinting, one of the flags
    ''' OnFormClosing checks, after the fields are filled.
    ''' </summary>
    Private Sub LoadPersonalFields()
        If Not _isSaved Then
            dtpPersonalDateOfBirth.CustomFormat = AppState.Company.DateFormat
            dtpPersonalDateOfBirth.Value = _employee.DateOfBirth
            ' A Sex value other than "M" or "F" leaves both radio buttons as they were.
            If _employee.Sex = "M" Then
                rdoPersonalSexMale.Checked = True
            ElseIf _employee.Sex = "F" Then
                rdoPersonalSexFemale.Checked = True
            End If
            txtPersonalHomePhone.Text = _employee.HomePhone
            txtPersonalSpouseName.Text = _employee.SpouseName
            txtPersonalEmergencyPhone.Text = _employee.EmergencyPhone
            txtPersonalContactName.Text = _employee.ContactName
            txtPersonalMobilePhone.Text = _employee.MobilePhone
            txtPersonalEmailAddress.Text = _employee.EMailAddress
            txtPersonalRace.Text = _employee.Race
            _isPrinting = False
            _isSaved = True
        End If
    End Sub
    ''' <summary>
    ''' Guarded by _employmentLoaded, so the extra call made when the termination page is selected
    ''' does not overwrite edits already made on the employment page.
    ''' </summary>
    Private Sub LoadEmploymentFields()
        If Not _employmentLoaded Then
            dtpEmployHired.CustomFormat = AppState.Company.DateFormat
            dtpEmployRehired.CustomFormat = AppState.Company.DateFormat
            dtpEmployRaise.CustomFormat = AppState.Company.DateFormat
            dtpEmployEval.CustomFormat = AppState.Company.DateFormat
            txtEmployJobTitle.Text = _employee.JobTitle
            txtEmployBadge.Text = _employee.Badge
            dtpEmployHired.Value = _employee.DateHired
            dtpEmployRehired.Value = _employee.DateRehired
            dtpEmployRaise.Value = _employee.DateRaise
            dtpEmployEval.Value = _employee.DateEval
            ' Switches bits map as officer 3, statutory 4, family 5 and seasonal 6.
            chkEmployStatutory.Checked = cGen.BitCheck(_employee.Switches, 4)
            chkEmployOfficer.Checked = cGen.BitCheck(_employee.Switches, 3)
            chkEmployFamily.Checked = cGen.BitCheck(_employee.Switches, 5)
            chkEmploySeasonal.Checked = cGen.BitCheck(_employee.Switches, 6)
            ' Only bit 0 of MonthlyEmployment decides between the Automatic and Manual label text.
            If cGen.BitCheck(_employee.MonthlyEmployment, 0) Then
                lblEmployMonthly.Text = "Automatic"
            Else
                lblEmployMonthly.Text = "Manual"
            End If
            ' _employmentPopulated is set before the enabling, and _employmentDirty is cleared
            ' last so loading does not count as a change.
            _employmentPopulated = True
            lblEmployJobTitle.Enabled = _canEdit
            txtEmployJobTitle.Enabled = _canEdit
            lblEmployBadge.Enabled = _canEdit
            txtEmployBadge.Enabled = _canEdit
            chkEmployStatutory.Enabled = _canEdit
            chkEmployOfficer.Enabled = _canEdit
            chkEmployFamily.Enabled = _canEdit
            chkEmploySeasonal.Enabled = _canEdit
            lblEmployHired.Enabled = _canEdit
            dtpEmployHired.Enabled = _canEdit
            lblEmployRehired.Enabled = _canEdit
            dtpEmployRehired.Enabled = _canEdit
            lblEmployRaise.Enabled = _canEdit
            dtpEmployRaise.Enabled = _canEdit
            lblEmployEval.Enabled = _canEdit
            dtpEmployEval.Enabled = _canEdit
            lnkEmployMonthly.Enabled = _canEdit
            lblEmployMonthly.Enabled = _canEdit
            _employmentDirty = False
            _employmentLoaded = True
        End If
    End Sub
    ''' <summary>
    ''' _isPrefixRequired is this page's run-once guard, so the frequency list and the account query
    ''' are built only on the first visit.
    ''' </summary>
    Private Sub LoadPayFields()
        If Not _isPrefixRequired Then
            ' Items are added in the same order as the Select Case indexes below; for example,
            ' SemiMonthly is index 3. After Clear, a frequency outside the eight cases leaves
            ' nothing selected.
            cboPayFrequency.Items.Clear()
            cboPayFrequency.Items.Add(cGen.FrequencyAsString(cEnum.Frequency.Daily))
            cboPayFrequency.Items.Add(cGen.FrequencyAsString(cEnum.Frequency.Weekly))
            cboPayFrequency.Items.Add(cGen.FrequencyAsString(cEnum.Frequency.BiWeekly))
            cboPayFrequency.Items.Add(cGen.FrequencyAsString(cEnum.Frequency.SemiMonthly))
            cboPayFrequency.Items.Add(cGen.FrequencyAsString(cEnum.Frequency.Monthly))
            cboPayFrequency.Items.Add(cGen.FrequencyAsString(cEnum.Frequency.Quarterly))
            cboPayFrequency.Items.Add(cGen.FrequencyAsString(cEnum.Frequency.SemiAnnually))
            cboPayFrequency.Items.Add(cGen.FrequencyAsString(cEnum.Frequency.Annually))
            Dim cmd As OleDbCommand
            Dim reader As OleDbDataReader
            Dim index As Integer
            Select Case _employee.Frequency
                Case cEnum.Frequency.Daily
                    cboPayFrequency.SelectedIndex = 0
                Case cEnum.Frequency.Weekly
                    cboPayFrequency.SelectedIndex = 1
                Case cEnum.Frequency.BiWeekly
                    cboPayFrequency.SelectedIndex = 2
                Case cEnum.Frequency.SemiMonthly
                    cboPayFrequency.SelectedIndex = 3
                Case cEnum.Frequency.Monthly
                    cboPayFrequency.SelectedIndex = 4
                Case cEnum.Frequency.Quarterly
                    cboPayFrequency.SelectedIndex = 5
                Case cEnum.Frequency.SemiAnnually
                    cboPayFrequency.SelectedIndex = 6
                Case cEnum.Frequency.Annually
                    cboPayFrequency.SelectedIndex = 7
            End Select
            ' Reads the aCkAct rows with RecordType 3 through the company connection, which must
            ' already be open for ExecuteReader. The reader is closed before the matching loop
            ' runs.
            cmd = New OleDbCommand
            cmd.Connection = AppState.Company.Connection
            cmd.CommandText = "SELECT Id, Title FROM aCkAct WHERE RecordType=" & CStr(3)
            reader = cmd.ExecuteReader()
            ' Each cListItem is shown through its Display member and later matched by its Id.
            cboPayPayFrom.DisplayMember = "Display"
            cboPayPayFrom.Items.Clear()
            While reader.Read()
                cboPayPayFrom.Items.Add(New cListItem(CStr(reader("Title")), CInt(reader("Id"))))
            End While
            reader.Close()
            ' Selects the first account whose Id equals IdCkAct. No match leaves the combo without
            ' a selection.
            For index = 0 To cboPayPayFrom.Items.Count - 1
                If CType(cboPayPayFrom.Items(index), cListItem).Id = _employee.IdCkAct Then
                    cboPayPayFrom.SelectedIndex = index
                    Exit For
                End If
            Next index
            txtPayCkMemo.Text = _employee.CkMemo
            lblPayFrequency.Enabled = _canEdit
            cboPayFrequency.Enabled = _canEdit
            lblPayPayFrom.Enabled = _canEdit
            cboPayPayFrom.Enabled = _canEdit
            lblPayCkMemo.Enabled = _canEdit
            txtPayCkMemo.Enabled = _canEdit
            _isPrefixRequired = True
        End If
    End Sub
    ''' <summary>
    ''' _hasUnsavedChanges is the first-visit guard and is set True after every call.
    ''' _benefitsPending is cleared on every visit, not only the first.
    ''' </summary>
    Private Sub LoadIncomesTab()
        If Not _hasUnsavedChanges Then
            PopulateIncomeList()
            If Not _canEdit Then
                btnIncAdd.Enabled = False
                btnIncDelete.Enabled = False
            End If
        End If
        _hasUnsavedChanges = True
        _benefitsPending = False
    End Sub
    ''' <summary>
    ''' Rebuilds the list from scratch with only Active incomes. Each row holds the title, an
    ''' amount, and IdCoInc as its third column.
    ''' </summary>
    Private Sub PopulateIncomeList()
        lsvInc.Items.Clear()
        Dim item As ListViewItem
        Dim income As Income2
        For Each income In _employee.IncAL
            If income.Status = cEnum.Status.Active Then
                item = New ListViewItem
                item.SubItems(0).Text = income.Title
                Select Case income.Calculation
                    ' Hourly, overtime, double-time and piece incomes show Rate with two to six
                    ' decimals; every other calculation shows Basis with two. For example, Rate
                    ' 12.5 shows "12.50" and 12.123456 shows "12.123456".
                    Case IncCalculation.Hourly, IncCalculation.OverTime, IncCalculation.DoubleTime, IncCalculation.Piece
                        ' Magnitudes under 0.000001 are written back as exactly 0 on the income
                        ' object itself, so this display step also changes the employee's data.
                        If Math.Abs(income.Rate) < 0.000001D Then
                            income.Rate = 0D
                        End If
                        item.SubItems.Add(Format(income.Rate, "0.00####"))
                    Case Else
                        If Math.Abs(income.Basis) < 0.000001D Then
                            income.Basis = 0D
                        End If
                        item.SubItems.Add(Format(income.Basis, "0.00"))
                End Select
                item.SubItems.Add(CStr(income.IdCoInc))
                ' A row is selected as it is added when its IdCoInc equals _selectedId. If none
                ' match, the first row is selected below.
                lsvInc.Items.Add(item).Selected = (income.IdCoInc = _selectedId)
            End If
        Next
        ' Past nine rows the list is made 25 wider than pnlIncSize. For example, 10 incomes with a
        ' panel 300 wide give a width of 325.
        If lsvInc.Items.Count > 9 Then
            lsvInc.Width = pnlIncSize.Width + 25
        Else
            lsvInc.Width = pnlIncSize.Width
        End If
        ' Modify stays available to read-only users, while Delete follows _canEdit. An empty list
        ' disables both.
        If lsvInc.Items.Count > 0 Then
            btnIncModify.Enabled = True
            btnIncDelete.Enabled = _canEdit
            If lsvInc.SelectedItems.Count = 0 Then
                lsvInc.Items(0).Selected = True
            End If
        Else
            btnIncModify.Enabled = False
            btnIncDelete.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' _isSelectingRow is the first-visit guard. Switches bits 0, 1 and 2 feed the federal, state
    ''' and local boxes, and _deductionsChanged is cleared on every visit.
    ''' </summary>
    Private Sub LoadTaxesTab()
        If Not _isSelectingRow Then
            chkTaxFederal.Checked = cGen.BitCheck(_employee.Switches, 0)
            chkTaxState.Checked = cGen.BitCheck(_employee.Switches, 1)
            chkTaxLocal.Checked = cGen.BitCheck(_employee.Switches, 2)
            RefreshTaxList()
            grpTax.Enabled = _canEdit
            If Not _canEdit Then
                btnTaxAdd.Enabled = False
                btnTaxDelete.Enabled = False
            End If
        End If
        _isSelectingRow = True
        _deductionsChanged = False
    End Sub

#End Region

End Class
End Namespace
