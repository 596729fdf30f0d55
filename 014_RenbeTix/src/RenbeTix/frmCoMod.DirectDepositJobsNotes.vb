' Handles the state-tax, direct-deposit, job-list, retirement, notes and help parts of the company
' setup form, moving values between controls, form fields and per-company settings. The
' direct-deposit, retirement and notes sections each follow a load-once, mark-dirty, save pattern:
' a Load routine reads settings only on its first call and sets a loaded flag, change handlers
' raise a dirty flag, and a Save routine writes the values back and clears that flag. The advanced
' direct-deposit values live in form fields between load and save, so the advanced dialog edits
' those fields rather than the stored settings. Job lists are read from one of four tables chosen
' by radio buttons. Their on-screen order is written back as ListPosition whenever a list whose
' dirty flag is set is refreshed or left.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports RenbeTix.Support
Imports Reports

Namespace RenbeTix
Partial Public Class frmCoMod
    Inherits Form

    ''' <summary>
    ''' Holds the 1099-INT entry description between LoadDirectDepositSettings and
    ''' SaveDirectDepositSettings; EditAdvancedDirectDeposit shows it and replaces it when the
    ''' dialog returns OK.
    ''' </summary>
    Private _ddDescriptionInt As String


    '------------------------------------------------------------------------------------------------------------------
    ' Procedure: SaveStateSettings
    ' Purpose:   Update any changes that might have been made to States/Withholding information.
    '------------------------------------------------------------------------------------------------------------------
    Private Sub SaveStateSettings()

        Dim intRow As Integer
        Dim dbCoDed As Deduction
        Dim strT As String

        ' Nothing is written when the company's state abbreviation is blank or all spaces, and in
        ' that case _dirty keeps its current value.
        If _companyState.Abbreviation.Trim <> "" Then

            ' The header account numbers and the rounding flag are saved before the grid rows;
            ' each row is then loaded by its grid Id and saved on its own.
            _companyState.AccountWH = txtStateWH.Text
            _companyState.AccountUI = txtStateUI.Text
            _companyState.Round = chkState.Checked
            _companyState.Save()

            '-- Save the Taxes
            For intRow = 0 To (grdState.Rows - 1)
                ' Each grid row's Id selects an existing Deduction; columns 1 to 4 feed Rate0 to
                ' Rate3 and column 5 holds the wage base.
                dbCoDed = New Deduction(grdState.Row(intRow).Id)
                dbCoDed.Rate0 = grdState.Row(intRow).Cell(1).Text
                dbCoDed.Rate1 = grdState.Row(intRow).Cell(2).Text
                dbCoDed.Rate2 = grdState.Row(intRow).Cell(3).Text
                dbCoDed.Rate3 = grdState.Row(intRow).Cell(4).Text
                strT = grdState.Row(intRow).Cell(5).Text.ToUpper.Trim
                ' A wage base typed as NONE in any letter case and with surrounding spaces, e.g. "
                ' none ", is stored as -1; any other text is assigned as entered.
                If strT = "NONE" Then
                    dbCoDed.Wagebase = -1
                Else
                    dbCoDed.Wagebase = grdState.Row(intRow).Cell(5).Text
                End If

                dbCoDed.Save()

            Next intRow

            ' No Try surrounds the row saves, so an exception from any Save leaves _dirty set.
            _dirty = False

        End If

    End Sub

    Private Sub TabOnEnterKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles _
        cboState.KeyPress, _
        txtStateUI.KeyPress, _
        txtStateWH.KeyPress, _
        chkState.KeyPress

        ' Character 13 is the carriage return produced by Enter. When the user's tab-on-enter
        ' setting is on, it becomes a Tab and is marked handled so the control does not act on it
        ' as well.
        If Convert.ToInt32(e.KeyChar) = 13 And AppState.User.Setting_TabOnEnter Then
            cGen.SendTab()
            e.Handled = True
        End If
    End Sub


    Private Sub LoadDirectDepositSettings()

        ' _directDepositLoaded limits this to one read per form instance, so later calls keep what
        ' the user has edited rather than rereading the settings.
        If Not _directDepositLoaded Then

            '--- Load Discretionary Data from company settings
            _stateWh = AppState.Company.GetSetting("Direct Deposit", "Discretionary Data", "")

            '-- Determine File Balance Option.
            Select Case CType(AppState.Company.GetSetting("Direct Deposit", "File Balance Option", cEnum.DDFileBalanceOption.Balanced), cEnum.DDFileBalanceOption)
                ' The stored option, Balanced by default, checks one of the three radio buttons; a
                ' value matching no case leaves the buttons as they were.
                Case cEnum.DDFileBalanceOption.Balanced
                    rdoDDBalanced.Checked = True
                Case cEnum.DDFileBalanceOption.Zero
                    rdoDDCompanyZero.Checked = True
                Case cEnum.DDFileBalanceOption.Omit
                    rdoDDOmitCompany.Checked = True
            End Select

            ' CBool accepts both the "0"/"1" defaults and the "True"/"False" text that
            ' SaveDirectDepositSettings writes. The intercept flag is also kept in _ddIntercept.
            _ddIntercept = CBool(AppState.Company.GetSetting("Direct Deposit", "Format for Intercept", "0"))
            chkDDIntercept.Checked = _ddIntercept
            chkDDIncludeSSAN.Checked = CBool(AppState.Company.GetSetting("Direct Deposit", "Include SSAN", "1"))
            chkDDRemoveDashes.Checked = CBool(AppState.Company.GetSetting("Direct Deposit", "Remove Dashes", "1"))

            '-- Load Entry Class and Description from company settings
            _companyAddressLine1 = AppState.Company.GetSetting("Direct Deposit", "Entry Class Tax", "PPD")
            ' _companyAddressLine1 and _companyAddressLine2 hold the tax and deduction entry
            ' classes, PPD by default; EditAdvancedDirectDeposit maps PPD to combo index 0 and
            ' anything else to index 1.
            _companyAddressLine2 = AppState.Company.GetSetting("Direct Deposit", "Entry Class Ded", "PPD")

            ' The descriptions are held under the names as they stand: _companyCity is payroll,
            ' _companyState2 tax, _companyPostalCode deduction, _contactName 1099-MISC,
            ' _contactTitle 1099-DIV and _contactTelephone 1099-R. Every default is padded to ten
            ' characters, e.g. "DEPOSIT   ".
            _companyCity = AppState.Company.GetSetting("Direct Deposit", "Description Payroll", "DIRECT PAY")
            _companyState2 = AppState.Company.GetSetting("Direct Deposit", "Description Tax", "DEPOSIT   ")
            _companyPostalCode = AppState.Company.GetSetting("Direct Deposit", "Description Ded", "PAYMENT   ")
            _contactName = AppState.Company.GetSetting("Direct Deposit", "Description MISC", "PAYMENT   ")
            _contactTitle = AppState.Company.GetSetting("Direct Deposit", "Description DIV", "DIVIDEND  ")
            _ddDescriptionInt = AppState.Company.GetSetting("Direct Deposit", "Description INT", "INTEREST  ")
            _contactTelephone = AppState.Company.GetSetting("Direct Deposit", "Description R", "PENSION   ")

            ' The company ID option defaults to EIN. Both the DUNS and the assigned ID are loaded
            ' whichever option is active, so the dialog can show either one.
            _ddCompanyIdOption = CType(AppState.Company.GetSetting("Direct Deposit", "Company Id Option", cEnum.DDCompanyIdOption.EIN), cEnum.DDCompanyIdOption)
            _ddDunsNumber = AppState.Company.GetSetting("Direct Deposit", "Company Id DUNS", "")
            _ddAssignedId = AppState.Company.GetSetting("Direct Deposit", "Company Id Assigned", "")

            ' Setting the radio buttons and check boxes above fires MarkDirectDepositChanged, so
            ' the flag is cleared only after those assignments; otherwise a plain load would count
            ' as a change.
            _directDepositDirty = False
            _directDepositLoaded = True

        End If

    End Sub


    Private Sub OpenDdOrgSelector(ByVal sender As Object, ByVal e As EventArgs) Handles btnOrgSetup.Click

        ' The form is pushed onto AppState.FormStack before the selector is shown modally; the
        ' dialog's result is not read here.
        AppState.FormStack.Push(Me)
        Dim dlg As New frmDDOrgSel
        dlg.ShowDialog()

    End Sub


    Private Sub MarkDirectDepositChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _
        chkDDRemoveDashes.CheckedChanged, _
        rdoDDOmitCompany.CheckedChanged, _
        rdoDDCompanyZero.CheckedChanged, _
        rdoDDBalanced.CheckedChanged, _
        chkDDIntercept.CheckedChanged, _
        chkDDIncludeSSAN.CheckedChanged

        ' Any of these six controls changing marks the section for saving, including the changes
        ' made by code while loading.
        _directDepositDirty = True

    End Sub


    Private Sub SaveDirectDepositSettings()

        Dim intOpt As cEnum.DDFileBalanceOption

        ' Every direct-deposit setting is written from the controls and form fields, so
        ' LoadDirectDepositSettings must have run first or the fields' current contents replace
        ' the stored values.
        AppState.Company.SetSetting("Direct Deposit", "Discretionary Data", _stateWh)

        ' Omit takes priority over Zero, and Balanced is the fallback when neither is checked, so
        ' exactly one option is always stored.
        If rdoDDOmitCompany.Checked Then
            intOpt = cEnum.DDFileBalanceOption.Omit
        ElseIf rdoDDCompanyZero.Checked Then
            intOpt = cEnum.DDFileBalanceOption.Zero
        Else
            intOpt = cEnum.DDFileBalanceOption.Balanced
        End If

        ' The enum is stored as the text of its numeric value, which is the form the CType in
        ' LoadDirectDepositSettings reads back.
        AppState.Company.SetSetting("Direct Deposit", "File Balance Option", CStr(CByte(intOpt)))
        ' CStr of a Boolean gives "True" or "False", not the "0"/"1" used as load defaults; CBool
        ' reads either form.
        AppState.Company.SetSetting("Direct Deposit", "Format for Intercept", CStr(chkDDIntercept.Checked))
        AppState.Company.SetSetting("Direct Deposit", "Include SSAN", CStr(chkDDIncludeSSAN.Checked))
        AppState.Company.SetSetting("Direct Deposit", "Remove Dashes", CStr(chkDDRemoveDashes.Checked))


        AppState.Company.SetSetting("Direct Deposit", "Entry Class Tax", _companyAddressLine1)
        AppState.Company.SetSetting("Direct Deposit", "Entry Class Ded", _companyAddressLine2)

        AppState.Company.SetSetting("Direct Deposit", "Description Payroll", _companyCity)
        AppState.Company.SetSetting("Direct Deposit", "Description Tax", _companyState2)
        AppState.Company.SetSetting("Direct Deposit", "Description Ded", _companyPostalCode)
        AppState.Company.SetSetting("Direct Deposit", "Description MISC", _contactName)
        AppState.Company.SetSetting("Direct Deposit", "Description DIV", _contactTitle)
        AppState.Company.SetSetting("Direct Deposit", "Description INT", _ddDescriptionInt)
        AppState.Company.SetSetting("Direct Deposit", "Description R", _contactTelephone)

        '-- CompanyId Option
        AppState.Company.SetSetting("Direct Deposit", "Company Id Option", CStr(CByte(_ddCompanyIdOption)))
        ' Both IDs are written whatever option is active, so an unused ID keeps its last value.
        AppState.Company.SetSetting("Direct Deposit", "Company Id DUNS", _ddDunsNumber)
        AppState.Company.SetSetting("Direct Deposit", "Company Id Assigned", _ddAssignedId)

        _directDepositDirty = False

    End Sub


    Private Sub EditAdvancedDirectDeposit(ByVal sender As Object, ByVal e As EventArgs) Handles btnDDAdvanced.Click

        ' The dialog is filled from the form fields, shown modally, and on OK its values are
        ' copied back into those fields; nothing is written to settings until
        ' SaveDirectDepositSettings runs.
        Dim dlg As New frmCoModAdvDD(_canEditJobs)

        ' With intercept formatting on, discretionary data is blanked and locked, so pressing OK
        ' stores an empty _stateWh.
        If chkDDIntercept.Checked Then
            dlg.grpDiscretionary.Enabled = False
            dlg.txtDisc.Text = ""
        Else
            dlg.grpDiscretionary.Enabled = True
            dlg.txtDisc.Text = _stateWh
        End If

        ' Any class other than exactly "PPD" shows as index 1, which is stored as CCD after OK.
        If _companyAddressLine1 = "PPD" Then
            dlg.cboClassTax.SelectedIndex = 0
        Else
            dlg.cboClassTax.SelectedIndex = 1
        End If

        If _companyAddressLine2 = "PPD" Then
            dlg.cboClassDed.SelectedIndex = 0
        Else
            dlg.cboClassDed.SelectedIndex = 1
        End If

        dlg.txtPayroll.Text = _companyCity
        dlg.txtTax.Text = _companyState2
        dlg.txtDed.Text = _companyPostalCode
        dlg.txt1099MISC.Text = _contactName
        dlg.txt1099DIV.Text = _contactTitle
        dlg.txt1099INT.Text = _ddDescriptionInt
        dlg.txt1099R.Text = _contactTelephone

        ' Only the text box of the active ID option is filled here.
        Select Case _ddCompanyIdOption
            Case cEnum.DDCompanyIdOption.EIN
                dlg.rdoUseEIN.Checked = True
            Case cEnum.DDCompanyIdOption.DUNS
                dlg.rdoUseDUNS.Checked = True
                dlg.txtDUNS.Text = _ddDunsNumber
            Case cEnum.DDCompanyIdOption.Assigned
                dlg.rdoUseAssigned.Checked = True
                dlg.txtAssigned.Text = _ddAssignedId
        End Select

        ' Without job-edit rights every group and the OK button are disabled, which makes the
        ' dialog view-only. The class and description groups are also locked while intercept is
        ' checked.
        dlg.grpCompanyId.Enabled = _canEditJobs
        dlg.grpClass.Enabled = Not chkDDIntercept.Checked And _canEditJobs
        dlg.grpDescription.Enabled = Not chkDDIntercept.Checked And _canEditJobs
        dlg.btnOK.Enabled = _canEditJobs

        ' The 1099 description boxes and their labels are enabled only when the program has the
        ' Form1099 feature.
        Dim bln1099 As Boolean = AppState.Program.Feature(cEnum.ProgramFeature.Form1099)
        dlg.lbl1099MISC.Enabled = bln1099
        dlg.txt1099MISC.Enabled = bln1099
        dlg.lbl1099DIV.Enabled = bln1099
        dlg.txt1099DIV.Enabled = bln1099
        dlg.lbl1099INT.Enabled = bln1099
        dlg.txt1099INT.Enabled = bln1099
        dlg.lbl1099R.Enabled = bln1099
        dlg.txt1099R.Enabled = bln1099

        If dlg.ShowDialog(Me) = DialogResult.OK Then

            _stateWh = dlg.txtDisc.Text

            ' Choosing EIN leaves both stored IDs unchanged; choosing DUNS or Assigned replaces
            ' only that ID.
            If dlg.rdoUseEIN.Checked Then
                _ddCompanyIdOption = cEnum.DDCompanyIdOption.EIN
            ElseIf dlg.rdoUseDUNS.Checked Then
                _ddCompanyIdOption = cEnum.DDCompanyIdOption.DUNS
                _ddDunsNumber = dlg.txtDUNS.Text
            Else
                _ddCompanyIdOption = cEnum.DDCompanyIdOption.Assigned
                _ddAssignedId = dlg.txtAssigned.Text
            End If

            If dlg.cboClassTax.SelectedIndex = 0 Then
                _companyAddressLine1 = "PPD"
            Else
                _companyAddressLine1 = "CCD"
            End If

            If dlg.cboClassDed.SelectedIndex = 0 Then
                _companyAddressLine2 = "PPD"
            Else
                _companyAddressLine2 = "CCD"
            End If

            _companyCity = dlg.txtPayroll.Text
            _companyState2 = dlg.txtTax.Text
            _companyPostalCode = dlg.txtDed.Text
            _contactName = dlg.txt1099MISC.Text
            _contactTitle = dlg.txt1099DIV.Text
            _ddDescriptionInt = dlg.txt1099INT.Text
            _contactTelephone = dlg.txt1099R.Text

        End If

        ' The section is marked dirty even when the dialog is cancelled, so the next save rewrites
        ' the values whether or not they changed.
        _directDepositDirty = True
        dlg.Dispose()
        dlg = Nothing

    End Sub


    Private Sub ResetJobSection()

        ' Checking the departments button can raise OnJobTypeChanged and refresh the list before
        ' _currentJobType and the flags below are reset.
        rdoJobDp.Checked = True

        ' _departmentListDirty, _isDeleting, _isDefaultSettings and _jobCategoryListDirty are the
        ' order-dirty flags for the department, Job1, Job2 and Job3 lists, as MarkJobTypeDirty and
        ' SaveJobOrder use them.
        _currentJobType = cEnum.JobType.Services
        _departmentListDirty = False
        _isDeleting = False
        _isDefaultSettings = False
        _jobCategoryListDirty = False

        ' The count label is shown only in tech-support mode.
        lblJobCount.Visible = AppState.Program.TechSupport
        chkJob.Enabled = _canEditJobs

    End Sub


    Private Sub AddJob(ByVal sender As Object, ByVal e As EventArgs) Handles btnJobAdd.Click

        Dim dlg As frmCoJobMod
        Dim itmJob As JobRecord = Nothing

        ' The new record's job type follows whichever radio button is checked.
        If rdoJobDp.Checked Then
            itmJob = New JobRecord(cEnum.JobType.Services)
        ElseIf rdoJobJ1.Checked Then
            itmJob = New JobRecord(cEnum.JobType.Job1)
        ElseIf rdoJobJ2.Checked Then
            itmJob = New JobRecord(cEnum.JobType.Job2)
        ElseIf rdoJobJ3.Checked Then
            itmJob = New JobRecord(cEnum.JobType.Job3)
        End If

        dlg = New frmCoJobMod(itmJob, _canEditJobs)
        If dlg.ShowDialog(Me) = DialogResult.OK Then

            'just select the item
            _selectedJobId = dlg.Id

            'reload the list box
            RefreshJobList()

            ' RefreshJobList has just set _currentJobType from the same radio button, so this has
            ' the same effect as MarkJobTypeDirty. The next refresh or list switch then saves
            ' positions, including the new item's.
            If rdoJobDp.Checked Then
                _departmentListDirty = True
            ElseIf rdoJobJ1.Checked Then
                _isDeleting = True
            ElseIf rdoJobJ2.Checked Then
                _isDefaultSettings = True
            ElseIf rdoJobJ3.Checked Then
                _jobCategoryListDirty = True
            End If

        End If

    End Sub

    Private Sub DeleteJob(ByVal sender As Object, ByVal e As EventArgs) Handles btnJobDelete.Click

        Dim itmJob As JobRecord = Nothing
        Dim lstItem As cListItem

        ' The Id is kept so RefreshJobList can try to reselect it; once the item is gone, the
        ' selection falls back to the first item.
        lstItem = CType(lstJob.SelectedItem, cListItem)

        'save the id that is being deleted so we can reselect the correct item
        _selectedJobId = lstItem.Id

        If rdoJobDp.Checked Then
            itmJob = New JobRecord(lstItem.Id, cEnum.JobType.Services)
        ElseIf rdoJobJ1.Checked Then
            itmJob = New JobRecord(lstItem.Id, cEnum.JobType.Job1)
        ElseIf rdoJobJ2.Checked Then
            itmJob = New JobRecord(lstItem.Id, cEnum.JobType.Job2)
        ElseIf rdoJobJ3.Checked Then
            itmJob = New JobRecord(lstItem.Id, cEnum.JobType.Job3)
        End If

        ' When Delete returns False, the list and the dirty flags are left as they were.
        If itmJob.Delete(False) Then
            MarkJobTypeDirty()
            RefreshJobList()
        End If

    End Sub

    Private Sub RefreshJobList()

        ' Saves the order of the list being left if its flag is set, then rebuilds lstJob from the
        ' table for the checked radio button and restores the selection and button states.
        Dim cmdJob As OleDbCommand
        Dim drJob As OleDbDataReader = Nothing
        Dim intRow As Integer
        Dim strTable As String
        Dim strSQL As String
        Dim strPrefix As String

        'prevents unecessary processing when user wants to do an ad-hoc modification to the list like sort by title
        _isDisposed = True

        '-- save the order of the list that is being left
        Select Case _currentJobType
            ' _currentJobType still names the list being left, so its order is saved from lstJob's
            ' items before they are cleared; for example, leaving a reordered Job1 list saves the
            ' Job1 positions.
            Case cEnum.JobType.Services
                If _departmentListDirty Then SaveJobOrder(cEnum.JobType.Services)
            Case cEnum.JobType.Job1
                If _isDeleting Then SaveJobOrder(cEnum.JobType.Job1)
            Case cEnum.JobType.Job2
                If _isDefaultSettings Then SaveJobOrder(cEnum.JobType.Job2)
            Case cEnum.JobType.Job3
                If _jobCategoryListDirty Then SaveJobOrder(cEnum.JobType.Job3)
        End Select

        ' Each type maps to a table prefix, a label and a settings key, and that key also holds
        ' the sort-by-title choice.
        If rdoJobDp.Checked Then
            strPrefix = "aDp"
            lblJob.Text = "Departments:"
            _currentJobType = cEnum.JobType.Services
            strTable = "Company Department List"
        ElseIf rdoJobJ1.Checked Then
            strPrefix = "aJ1"
            lblJob.Text = "Job Codes:"
            _currentJobType = cEnum.JobType.Job1
            strTable = "Company Job Code List"
        ElseIf rdoJobJ2.Checked Then
            strPrefix = "aJ2"
            lblJob.Text = "Job Classes:"
            _currentJobType = cEnum.JobType.Job2
            strTable = "Company Job Class List"
        Else
            strPrefix = "aJ3"
            lblJob.Text = "Job Categories:"
            _currentJobType = cEnum.JobType.Job3
            strTable = "Company Job Category List"
        End If

        ' Setting chkJob can raise OnJobListChanged. Because _isDisposed is still True it does not
        ' refresh again, but it still marks the new type dirty.
        chkJob.Checked = CBool(AppState.Company.GetSetting("Program", strTable, "1"))

        ' Outside tech-support mode, rows with RecordType 1 and rows whose Status is not 1 are
        ' left out.
        strSQL = "SELECT Id, Title FROM " & strPrefix & " "
        If Not AppState.Program.TechSupport Then
            strSQL += "WHERE RecordType <> 1 "
            strSQL += "AND Status = 1 "
        End If
        ' Checked sorts by title; unchecked uses the ListPosition values that SaveJobOrder writes.
        If Me.chkJob.Checked Then
            strSQL += "ORDER BY Title"
        Else
            strSQL += "ORDER BY ListPosition"
        End If
        Try
            cmdJob = New OleDbCommand(strSQL, AppState.Company.Connection)
            drJob = cmdJob.ExecuteReader
            lstJob.DisplayMember = ("Display")
            lstJob.Items.Clear()
            Do While drJob.Read
                lstJob.Items.Add(New cListItem(CStr(drJob("Title")), CInt(drJob("Id"))))
            Loop
        Catch exc As Exception
        Finally
            ' The reader is closed whether or not reading succeeded.
            If drJob IsNot Nothing AndAlso Not drJob.IsClosed Then drJob.Close()
        End Try

        'Load list
        If lstJob.Items.Count > 0 Then
            ' A _selectedJobId of 0 means nothing needs reselecting. Otherwise the matching Id is
            ' searched for, and if it is missing (e.g. after a delete) the check below selects
            ' index 0.
            If _selectedJobId = 0 Then
                lstJob.SelectedIndex = 0
            Else
                For intRow = 0 To lstJob.Items.Count - 1
                    If CType(lstJob.Items(intRow), cListItem).Id = _selectedJobId Then
                        lstJob.SelectedIndex = intRow
                        Exit For
                    End If
                Next intRow
            End If
            If lstJob.SelectedIndex = -1 Then lstJob.SelectedIndex = 0
            ' With items present, Add and Delete follow edit rights, while Modify is always
            ' enabled and reads "View..." for read-only users; the up and down buttons are left as
            ' OnJobListChanged set them.
            lstJob.Enabled = True
            btnJobAdd.Enabled = _canEditJobs
            btnJobDelete.Enabled = _canEditJobs
            btnJobModify.Enabled = True
            If _canEditJobs Then
                btnJobModify.Text = "Modify..."
            Else
                btnJobModify.Text = "View..."
            End If
        Else
            ' An empty list disables everything except Add, which still follows edit rights.
            lstJob.Enabled = False
            rptJobUp.Enabled = False
            rptJobDown.Enabled = False
            btnJobAdd.Enabled = _canEditJobs
            btnJobDelete.Enabled = False
            btnJobModify.Enabled = False
        End If

        'update the count
        lblJobCount.Text = lstJob.Items.Count

        ' Clearing the flag lets the CheckedChanged handlers react to the user's later clicks
        ' again.
        _isDisposed = False

    End Sub

    Private Sub ModifyJob(ByVal sender As Object, ByVal e As EventArgs) Handles _
        btnJobModify.Click, lstJob.DoubleClick

        Dim dlg As frmCoJobMod
        Dim itmJob As JobRecord = Nothing
        Dim litList As cListItem

        ' The Id is kept so the same item is reselected after the reload; a read-only user gets
        ' the same dialog with editing turned off.
        litList = CType(lstJob.SelectedItem, cListItem)

        'save the id so we can reselect if necessary
        _selectedJobId = litList.Id

        If rdoJobDp.Checked Then
            itmJob = New JobRecord(litList.Id, cEnum.JobType.Services)
        ElseIf rdoJobJ1.Checked Then
            itmJob = New JobRecord(litList.Id, cEnum.JobType.Job1)
        ElseIf rdoJobJ2.Checked Then
            itmJob = New JobRecord(litList.Id, cEnum.JobType.Job2)
        ElseIf rdoJobJ3.Checked Then
            itmJob = New JobRecord(litList.Id, cEnum.JobType.Job3)
        End If

        dlg = New frmCoJobMod(itmJob, _canEditJobs)
        ' Marking the list dirty before RefreshJobList makes the refresh first save the order
        ' shown on screen, so manual reordering survives the reload.
        If dlg.ShowDialog(Me) = DialogResult.OK Then
            MarkJobTypeDirty()
            RefreshJobList()
        End If


    End Sub


    Private Sub OnJobTypeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _
        rdoJobJ3.CheckedChanged, rdoJobJ2.CheckedChanged, rdoJobJ1.CheckedChanged, rdoJobDp.CheckedChanged
        ' Ignored while _isDisposed is True, which RefreshJobList sets for its whole run.
        If Not _isDisposed Then RefreshJobList()
    End Sub

    Private Sub OnJobListChanged( _
        ByVal sender As Object, _
        ByVal e As EventArgs) Handles chkJob.CheckedChanged

        ' Toggling title sort marks the list dirty before refreshing, so SaveJobOrder stores the
        ' new check state and the current positions before the list reloads in the new order.
        If Not _isDisposed Then
            MarkJobTypeDirty()
            RefreshJobList()
        End If

        ' Manual moves are allowed only while the list is not sorted by title and the user can
        ' edit jobs.
        If Me.chkJob.Checked Then
            Me.rptJobUp.Enabled = False
            Me.rptJobDown.Enabled = False
        Else
            Me.rptJobUp.Enabled = _canEditJobs
            Me.rptJobDown.Enabled = _canEditJobs
        End If

        MarkJobTypeDirty()

    End Sub

    Private Sub MoveJobUp() Handles rptJobUp.Click

        Dim intIndex As Integer

        ' A selected index of -1 means nothing is selected, so nothing moves.
        intIndex = lstJob.SelectedIndex
        If intIndex < 0 Then Exit Sub

        Dim litList As cListItem = CType(Me.lstJob.Items(Me.lstJob.SelectedIndex), cListItem)

        intIndex -= 1
        If intIndex >= 0 Then
            ' The item is removed before it is inserted, so the target index computed from the old
            ' position still applies; e.g. the item at 3 is removed and reinserted at 2. At the
            ' top the call beeps instead.
            lstJob.Items.RemoveAt(Me.lstJob.SelectedIndex)
            lstJob.Items.Insert(intIndex, litList)
            lstJob.SelectedIndex = intIndex
        Else
            Beep()
        End If

        ' The list is marked dirty even when nothing moved.
        MarkJobTypeDirty()

    End Sub

    Private Sub MoveJobDown() Handles rptJobDown.Click

        Dim intIndex As Integer

        intIndex = lstJob.SelectedIndex
        If intIndex < 0 Then Exit Sub

        Dim litList As cListItem = CType(Me.lstJob.Items(Me.lstJob.SelectedIndex), cListItem)

        intIndex += 1
        ' With 5 items, index 4 cannot move and beeps, while index 2 is removed and reinserted at
        ' 3, after its former next neighbour.
        If intIndex <= (lstJob.Items.Count - 1) Then
            lstJob.Items.RemoveAt(Me.lstJob.SelectedIndex)
            lstJob.Items.Insert(intIndex, litList)
            lstJob.SelectedIndex = intIndex
        Else
            Beep()
        End If

        MarkJobTypeDirty()

    End Sub

    Private Sub SaveJobOrder(ByVal intType As cEnum.JobType)

        Dim strSql As String
        Dim oleCmd As OleDbCommand
        Dim strCaption As String = ""
        Dim intRow As Integer
        Dim strPrefix As String = ""

        ' The type's dirty flag is cleared before anything is written, so a failed update is not
        ' retried by the next refresh.
        Select Case intType
            Case cEnum.JobType.Services
                strCaption = "Company Department List"
                strPrefix = "aDp"
                _departmentListDirty = False
            Case cEnum.JobType.Job1
                strCaption = "Company Job Code List"
                strPrefix = "aJ1"
                _isDeleting = False
            Case cEnum.JobType.Job2
                strCaption = "Company Job Class List"
                strPrefix = "aJ2"
                _isDefaultSettings = False
            Case cEnum.JobType.Job3
                strCaption = "Company Job Category List"
                strPrefix = "aJ3"
                _jobCategoryListDirty = False
        End Select
        ' The sort choice is stored under the same key RefreshJobList reads, taken from chkJob at
        ' the moment of saving.
        AppState.Company.SetSetting("Program", strCaption, CStr(Me.chkJob.Checked))

        Try
            ' Each item's index in lstJob becomes its ListPosition, starting at 0. An error stops
            ' the loop, and the remaining rows keep their old positions.
            For intRow = 0 To (Me.lstJob.Items.Count - 1)
                strSql = "UPDATE " & strPrefix & "  SET ListPosition = " & CStr(intRow) & " WHERE Id =" & CStr(CType(Me.lstJob.Items(intRow), cListItem).Id)
                oleCmd = New OleDbCommand(strSql, AppState.Company.Connection)
                oleCmd.ExecuteNonQuery()
            Next intRow
        Catch exc As Exception
        End Try

    End Sub

    Private Sub MarkJobTypeDirty()

        ' Flags whichever list is showing, as recorded in _currentJobType by the last
        ' RefreshJobList.
        Select Case _currentJobType
            Case cEnum.JobType.Services
                _departmentListDirty = True
            Case cEnum.JobType.Job1
                _isDeleting = True
            Case cEnum.JobType.Job2
                _isDefaultSettings = True
            Case cEnum.JobType.Job3
                _jobCategoryListDirty = True
        End Select

    End Sub

    Private Sub LoadRetireSettings()

        ' _isFederalSet acts as this section's loaded flag, so the four retirement fields are read
        ' once and later calls keep the user's edits.
        If _isFederalSet Then Exit Sub

        txtRetireName.Text = AppState.Company.GetSetting("Retire", "Name", "")
        txtRetireAccount.Text = AppState.Company.GetSetting("Retire", "Account", "")
        txtRetireAdministrator.Text = AppState.Company.GetSetting("Retire", "Administrator", "")
        txtRetirePhone.Text = AppState.Company.GetSetting("Retire", "Phone", "")
        ' Cleared only after the text boxes are filled, because each assignment fires
        ' MarkRetireChanged.
        _retireDirty = False
        _isFederalSet = True

    End Sub

    Private Sub TabOnEnterKeyPressRetire(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles _
        txtRetireName.KeyPress, _
        txtRetireAccount.KeyPress, _
        txtRetireAdministrator.KeyPress, _
        txtRetirePhone.KeyPress

        ' Same Enter-to-Tab handling as TabOnEnterKeyPress, for the retirement text boxes.
        If Convert.ToInt32(e.KeyChar) = 13 And AppState.User.Setting_TabOnEnter Then
            cGen.SendTab()
            e.Handled = True
        End If
    End Sub

    Private Sub ProperNounOnValidate(ByVal sender As Object, ByVal e As CancelEventArgs) Handles _
        txtRetireName.Validating, _
        txtRetireAccount.Validating, _
        txtRetireAdministrator.Validating

        ' Capitalisation needs both the form's _autoFormatEnabled switch and the user's
        ' auto-capitals setting. Changing the text also fires MarkRetireChanged.
        If _autoFormatEnabled Then
            If AppState.User.Setting_AutoCapitals Then
                CType(sender, TextBox).Text = cGen.ProperNoun(CType(sender, TextBox).Text)
            End If
        End If

    End Sub

    Private Sub FormatPhoneOnValidate(ByVal sender As Object, ByVal e As CancelEventArgs) Handles _
        txtRetirePhone.Validating

        ' Reformats the phone text only under the same form switch and the user's auto-telephone
        ' setting.
        If _autoFormatEnabled Then
            If AppState.User.Setting_AutoTelephone Then
                CType(sender, TextBox).Text = cGen.FormatString(CType(sender, TextBox).Text, cEnum.ValidateDataType.Phone, False)
            End If
        End If
    End Sub

    Private Sub MarkRetireChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _
        txtRetireName.TextChanged, _
        txtRetireAccount.TextChanged, _
        txtRetireAdministrator.TextChanged, _
        txtRetirePhone.TextChanged

        _retireDirty = True

    End Sub

    Private Sub SaveRetireSettings()

        ' The four text boxes are written as they stand, with no trimming or quote doubling,
        ' unlike SaveNotes.
        AppState.Company.SetSetting("Retire", "Name", txtRetireName.Text)
        AppState.Company.SetSetting("Retire", "Account", txtRetireAccount.Text)
        AppState.Company.SetSetting("Retire", "Administrator", txtRetireAdministrator.Text)
        AppState.Company.SetSetting("Retire", "Phone", txtRetirePhone.Text)

        _retireDirty = False

    End Sub

    Private Sub LoadNotes()

        ' _canModify acts as the notes loaded flag. The notes dirty flag _directDepositDirty2 is
        ' cleared only after filling the text box has fired MarkNotesChanged.
        If _canModify Then Exit Sub

        txtNotes.Text = AppState.Company.GetMemo("Company Setup", "Notes", "")
        _directDepositDirty2 = False
        _canModify = True

    End Sub

    Private Sub AppendNotesTimestamp(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNotesNew.Click


        ' A new line is started only when notes already exist. Today's date is then added in the
        ' company's date format, followed by ": ", and the caret is moved to the end for typing.
        If Me.txtNotes.Text <> "" Then
            Me.txtNotes.AppendText(ControlChars.NewLine)
        End If
        Me.txtNotes.AppendText(Format(Today, AppState.Session.Co.DateFormat) & ": ")
        Me.txtNotes.SelectionStart = Me.txtNotes.Text.Length
        Me.txtNotes.Focus()

    End Sub

    Private Sub SaveNotesAndPrint(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNotesPrint.Click

        ' The notes are saved first so the report prints the stored text rather than older memo
        ' content.
        SaveNotes()
        Dim repNotes As New NotesReport(cEnum.RpIdentifier.CompanySetup)
        repNotes.PrintReport(0)

    End Sub

    Private Sub MarkNotesChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNotes.TextChanged

        'set this flag so we can save the data when
        'the user saves the company.  We don't need to save it
        'here 'cause they might cancel out the screen.
        _directDepositDirty2 = True

    End Sub

    Private Sub SaveNotes()

        Dim strSave As String
        ' The text is trimmed at both ends before quoting, and _directDepositDirty2 is cleared
        ' once SetMemo returns.
        strSave = Me.txtNotes.Text.Trim
        ' Each apostrophe is doubled, so O'Brien is handed to SetMemo as O''Brien.
        strSave = strSave.Replace("'", "''")

        AppState.Company.SetMemo("Company Setup", "Notes", strSave)
        _directDepositDirty2 = False

    End Sub


    Private Sub OnTabSelectedShowHelp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        ShowTabHelp()

    End Sub

    Private Sub OnHelpRequested(ByVal sender As System.Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested

        ShowTabHelp()

        ' Marking the event handled stops the form's default help handling from also running.
        e.Handled = True

    End Sub

    Private Sub ShowTabHelp()

        ' Maps the selected tab's Name to a help topic. A tab name not listed here shows no help,
        ' so renaming a tab breaks its mapping.
        Select Case MainTabs.SelectedTab.Name
            Case "tabAddress"
                cGen.ShowHelpTopic(AppState.MainForm, "CoMod_Address")
            Case "tabContact"
                cGen.ShowHelpTopic(AppState.MainForm, "CoMod_Contact")
            Case "tabSettings"
                cGen.ShowHelpTopic(AppState.MainForm, "CoMod_Settings")
            Case "tabFederal"
                cGen.ShowHelpTopic(AppState.MainForm, "CoMod_Federal")
            Case "tabState"
                cGen.ShowHelpTopic(AppState.MainForm, "CoMod_State")
            Case "tabDirectDeposit"
                cGen.ShowHelpTopic(AppState.MainForm, "CoMod_DD")
            Case "tabJobs"
                cGen.ShowHelpTopic(AppState.MainForm, "CoMod_Dp")
            Case "tabRetire"
                cGen.ShowHelpTopic(AppState.MainForm, "CoMod_Retire")
            Case "tabSignatory"
                cGen.ShowHelpTopic(AppState.MainForm, "CoMod_Sign")
            Case "tab3rdParty"
                cGen.ShowHelpTopic(AppState.MainForm, "CoMod_3rdParty")
            Case "tabPreparer"
                cGen.ShowHelpTopic(AppState.MainForm, "CoMod_Preparer")
            Case "tabNotes"
                cGen.ShowHelpTopic(AppState.MainForm, "CoMod_Notes")
        End Select

    End Sub

End Class
End Namespace
