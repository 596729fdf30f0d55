' Loads the tax status, deduction, custom field, notes, leave, retirement and termination tabs of
' the employee editor, and copies edited tabs back into the _employee object for saving. Each tab
' pairs a Boolean that marks it as loaded with one that marks it as edited; each Save helper
' copies its controls into _employee and clears its own flag. SaveEmployee is the commit path: it
' requires a last name and flushes each flagged section, then runs the group, archive and tax
' checks before _employee.Save. The tax, deduction and leave lists are rebuilt from
' _employee.DedAL or LvAL, keep the row whose id equals _selectedId selected, and put that id in
' the last column.
Imports RenbeTix.Support
Imports System.Data.OleDb
Namespace RenbeTix
Partial Public Class frmEmMod

    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Rebuilds the tax list from the active deductions whose TaxDed is Tax, then commits any
    ''' pending federal status and employment edits and clears _isLeaveDirty, so the next
    ''' EnsureTaxLoaded call reloads the status tab.
    ''' </summary>
    Private Sub RefreshTaxList()
        Dim item As ListViewItem, deduction As Reports.EmployeeDeduction
        lsvTax.Items.Clear()
        For Each deduction In _employee.DedAL
            ' And does not short-circuit, so both Status and TaxDed are read for every deduction;
            ' a row needs both to match.
            If deduction.Status = cEnum.Status.Active And deduction.TaxDed = cEnum.TaxDeductionKind.Tax Then
                item = New ListViewItem()
                item.SubItems(0).Text = deduction.Title
                ' Each row has three columns: the title, an empty column, and the IdCoDed that
                ' identifies the deduction for Modify and Delete.
                item.SubItems.Add("")
                item.SubItems.Add(CStr(deduction.IdCoDed))
                ' Each row is selected only if its id equals _selectedId, so a refresh keeps the
                ' user's row selected.
                lsvTax.Items.Add(item).Selected = (deduction.IdCoDed = Me._selectedId)
            End If
        Next
        ' With 10 or more rows the list is 25 wider than pnlTaxSize; with 9 or fewer it matches
        ' the panel exactly.
        If lsvTax.Items.Count > 9 Then
            lsvTax.Width = Me.pnlTaxSize.Width + 25
        Else
            lsvTax.Width = Me.pnlTaxSize.Width
        End If
        If lsvTax.Items.Count > 0 Then
            btnTaxModify.Enabled = True
            btnTaxDelete.Enabled = Me._canEdit
            ' When no row matched _selectedId, the first row is selected so that Modify always has
            ' a target.
            If lsvTax.SelectedItems.Count = 0 Then lsvTax.Items(0).Selected = True
        Else
            btnTaxModify.Enabled = False
            btnTaxDelete.Enabled = False
        End If

        If Me._fedStatusPending = True Then Me.SaveFedStatus()


        Me._isLeaveDirty = False
        If Me._employmentDirty = True Then Me.SaveEmployment()
        Me._employmentLoaded = False
    End Sub
    ''' <summary>
    ''' Loads the status tab only on its first use, with _isLeaveDirty acting as the loaded flag;
    ''' RefreshTaxList clears that flag again.
    ''' </summary>
    Private Sub EnsureTaxLoaded()
        If Me._isLeaveDirty = False Then
            Me.LoadStatusTab()
            Me._isLeaveDirty = True
            ' The values just loaded come straight from _employee, so nothing is pending for
            ' SaveFedStatus.
            Me._fedStatusPending = False
        End If
    End Sub
    ''' <summary>
    ''' Fills the federal filing controls from the active federal-anchored deduction and adds one
    ''' state entry for each active state-anchored deduction. If several federal deductions are
    ''' active, the last one read wins.
    ''' </summary>
    Private Sub LoadStatusTab()
        ' _isPayChanged stays False while the controls are filled and becomes True only just
        ' before the first state is selected.
        Me._isPayChanged = False
        cboStatusState.DisplayMember = "StateName"
        cboStatusState.Items.Clear()
        Dim hasFederal As Boolean = False
        For Each deduction As Reports.EmployeeDeduction In Me._employee.DedAL
            If deduction.Status = cEnum.Status.Active Then
                Select Case deduction.Anchor
                    Case cEnum.DedAnchor.DedAnchorFed
                        Me.cboStatusFedFiling.SelectedIndex = deduction.MaritalStatus
                        Me.txtStatusFedExemptions.Text = CStr(deduction.ExemptionsA)
                        ' ExemptionsB is read as a Boolean, so any nonzero value, including the -1
                        ' that SaveFedStatus writes, checks the box.
                        Me.chkStatusFedAlien.Checked = CBool(deduction.ExemptionsB)
                        hasFederal = True
                    Case cEnum.DedAnchor.DedAnchorSt
                        Dim stateInfo As New clsSpStateTaxInfo(deduction.TaxState)
                        cboStatusState.Items.Add(stateInfo)
                End Select
            End If
        Next
        ' The federal group is editable only when a federal deduction exists and _canEdit is set;
        ' with no federal deduction it is always disabled.
        If hasFederal Then
            Me.grpStatusFederal.Enabled = Me._canEdit
        Else
            Me.grpStatusFederal.Enabled = hasFederal
        End If
        ' With no state deductions, an entry built from an empty string is added so that
        ' SelectedIndex = 0 below still has an item, and the state group is disabled.
        If cboStatusState.Items.Count = 0 Then
            Dim stateInfo As New clsSpStateTaxInfo(("")) : cboStatusState.Items.Add(stateInfo)
            Me.grpStatusState.Enabled = False
        Else
            Me.grpStatusState.Enabled = Me._canEdit
        End If
        Me._isPayChanged = True
        cboStatusState.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Fills the deduction list only on first use (_deductionsDirty False). Every call then marks
    ''' the tab loaded and clears _deductionsChanged2, so SaveEmployee's MarkDeductionsSaved step
    ''' has nothing to do until it is set again.
    ''' </summary>
    Private Sub EnsureDeductionsLoaded()
        If Me._deductionsDirty = False Then
            Me.RefreshDeductionList()
            If Me._canEdit = False Then
                btnDedAdd.Enabled = False : btnDedDelete.Enabled = False
            End If
        End If
        Me._deductionsDirty = True
        Me._deductionsChanged2 = False
    End Sub
    ''' <summary>
    ''' Rebuilds the deduction list from active deductions whose TaxDed is Ded. The second column
    ''' shows a value that depends on the calculation kind, and the third holds IdCoDed.
    ''' </summary>
    Private Sub RefreshDeductionList()
        Dim item As ListViewItem
        lsvDed.Items.Clear()
        For Each deduction As Reports.EmployeeDeduction In Me._employee.DedAL
            If deduction.Status = cEnum.Status.Active And deduction.TaxDed = cEnum.TaxDeductionKind.Ded Then
                item = New ListViewItem()
                item.SubItems(0).Text = deduction.Title
                Select Case deduction.Calculation
                    Case cEnum.DedCalculation.PercentOfDeductionTaxable, cEnum.DedCalculation.AdditionalTax
                        ' A rate smaller than 0.000001 in magnitude is set to 0 on the deduction
                        ' itself, not just in the display. The format shows 2 to 6 decimals: 1.5
                        ' gives 1.50 and 0.1234567 gives 0.123457.
                        If Math.Abs(deduction.Rate) < 0.000001D Then deduction.Rate = 0
                        item.SubItems.Add(Format(deduction.Rate, "0.00####"))

                    Case cEnum.DedCalculation.PercentOfExcessEveryPaycheckA, cEnum.DedCalculation.PercentOfExcessEveryPaycheckB, _
                        cEnum.DedCalculation.PercentOfGrossA, cEnum.DedCalculation.PercentOfGrossB
                        If Math.Abs(deduction.Rate) < 0.000001D Then deduction.Rate = 0
                        ' The escaped percent sign is a literal suffix, so the rate is not
                        ' multiplied by 100: a rate of 5 shows as 5.00%.
                        item.SubItems.Add(Format(deduction.Rate, "#0.00####\%"))
                    Case cEnum.DedCalculation.FlatAmount, cEnum.DedCalculation.FlatAmountEveryPaycheck, _
                        cEnum.DedCalculation.UptoLimitYTD

                        ' Flat and year-to-date limit kinds show Basis rather than Rate, with two
                        ' decimals; 25 shows as 25.00.
                        If Math.Abs(deduction.Basis) < 0.000001D Then deduction.Basis = 0
                        item.SubItems.Add(Format(deduction.Basis, "0.00"))

                    ' Department and job rate kinds show only a label, because their amount does
                    ' not come from this deduction's Rate or Basis.
                    Case cEnum.DedCalculation.DeptRate, cEnum.DedCalculation.DeptRateEveryPaycheck
                        item.SubItems.Add("Dept Rate")
                    Case cEnum.DedCalculation.JobPaycheck14, cEnum.DedCalculation.JobPaycheck5, cEnum.DedCalculation.JobPaycheck630, cEnum.DedCalculation.JobRateEveryPaycheck, _
                    cEnum.DedCalculation.JobRange, cEnum.DedCalculation.JobTitleRange

                        item.SubItems.Add("Job Rate")

                    ' Any other calculation kind gets an empty column, so the id always lands in
                    ' the third column.
                    Case Else
                        item.SubItems.Add("")
                End Select
                item.SubItems.Add(CStr(deduction.IdCoDed))
                lsvDed.Items.Add(item).Selected = (deduction.IdCoDed = Me._selectedId)
            End If
        Next
        If lsvDed.Items.Count > 9 Then
            lsvDed.Width = Me.pnlDedSize.Width + 25
        Else
            lsvDed.Width = Me.pnlDedSize.Width
        End If
        ' Delete also requires _canEdit, but Modify is enabled whenever any row exists, including
        ' for read-only users.
        If lsvDed.Items.Count > 0 Then
            btnDedModify.Enabled = True
            btnDedDelete.Enabled = Me._canEdit
            If lsvDed.SelectedItems.Count = 0 Then lsvDed.Items(0).Selected = True
        Else
            btnDedModify.Enabled = False
            btnDedDelete.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Builds the eight custom field slots (0 to 7) only on first use, taking each label and input
    ''' mode from a clsCoCustom for the Employee category and that slot. The enabled state is
    ''' applied again on every call.
    ''' </summary>
    Private Sub LoadCustomTab()
        If Me._customLoaded = False Then
            Dim custom As New clsCoCustom(cEnum.RecordCategory.Employee, 0)
            lblCustom0.Text = custom.Title
            inp0.Mode = custom.FieldType
            custom = New clsCoCustom(cEnum.RecordCategory.Employee, 1)
            lblCustom1.Text = custom.Title
            inp1.Mode = custom.FieldType
            custom = New clsCoCustom(cEnum.RecordCategory.Employee, 2)
            lblCustom2.Text = custom.Title
            inp2.Mode = custom.FieldType
            custom = New clsCoCustom(cEnum.RecordCategory.Employee, 3)
            lblCustom3.Text = custom.Title
            inp3.Mode = custom.FieldType
            custom = New clsCoCustom(cEnum.RecordCategory.Employee, 4)
            lblCustom4.Text = custom.Title
            inp4.Mode = custom.FieldType
            custom = New clsCoCustom(cEnum.RecordCategory.Employee, 5)
            lblCustom5.Text = custom.Title
            inp5.Mode = custom.FieldType
            custom = New clsCoCustom(cEnum.RecordCategory.Employee, 6)
            lblCustom6.Text = custom.Title
            inp6.Mode = custom.FieldType
            custom = New clsCoCustom(cEnum.RecordCategory.Employee, 7)
            lblCustom7.Text = custom.Title
            inp7.Mode = custom.FieldType
            ' When CustomAvailable is False, LoadCustomFields must run before any Custom value is read.
            If Me._employee.CustomAvailable = False Then Me._employee.LoadCustomFields()
            ' Each input's Text is assigned after its Mode, so the value is placed into an input
            ' already set to that slot's field type.
            inp0.Text = Me._employee.Custom0 : inp1.Text = Me._employee.Custom1 : inp2.Text = Me._employee.Custom2 : inp3.Text = Me._employee.Custom3
            inp4.Text = Me._employee.Custom4 : inp5.Text = Me._employee.Custom5 : inp6.Text = Me._employee.Custom6 : inp7.Text = Me._employee.Custom7
        End If
        lblCustom0.Enabled = Me._canEdit : inp0.Enabled = Me._canEdit : lblCustom1.Enabled = Me._canEdit : inp1.Enabled = Me._canEdit
        lblCustom2.Enabled = Me._canEdit : inp2.Enabled = Me._canEdit : lblCustom3.Enabled = Me._canEdit : inp3.Enabled = Me._canEdit
        lblCustom4.Enabled = Me._canEdit : inp4.Enabled = Me._canEdit : lblCustom5.Enabled = Me._canEdit : inp5.Enabled = Me._canEdit
        lblCustom6.Enabled = Me._canEdit : inp6.Enabled = Me._canEdit : lblCustom7.Enabled = Me._canEdit : inp7.Enabled = Me._canEdit
        ' _customDirty is cleared after the Text assignments, so a visit that only loads the tab
        ' leaves nothing pending for SaveCustomFields.
        Me._customLoaded = True
        Me._customDirty = False
    End Sub
    ''' <summary>
    ''' Copies the notes into the text box once, using _isGroupsChanged as the loaded flag, and
    ''' clears _changedSinceSave so that loading alone does not trigger SaveNotes.
    ''' </summary>
    Private Sub LoadNotesOnce()
        If Me._isGroupsChanged = False Then
            Me.txtNotes.Text = Me._employee.Notes
            Me._isGroupsChanged = True
            Me._changedSinceSave = False
        End If
        Me.txtNotes.Enabled = Me._canEdit : Me.btnNotesNew.Enabled = Me._canEdit
    End Sub
    ''' <summary>
    ''' Rebuilds the leave list, then disables Add and Delete for users without edit rights.
    ''' </summary>
    Private Sub RefreshLeaveListAndButtons()
        RefreshLeaveList()
        If Me._canEdit = False Then
            btnLvAdd.Enabled = False
            btnLvDelete.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Lists leave entries whose status is Active or Inactive; any other status is left out.
    ''' Inactive rows show only a marked title, while active rows show the accrual method and rate
    ''' and are counted in activeCount.
    ''' </summary>
    Private Sub RefreshLeaveList()
        Dim item As ListViewItem, leave As EmployeeLeave, activeCount As Integer = 0
        lsvLv.Items.Clear()
        For Each leave In Me._employee.LvAL
            If leave.Status = cEnum.Status.Active Or leave.Status = cEnum.Status.Inactive Then
                item = New ListViewItem()
                If leave.Status = cEnum.Status.Inactive Then
                    item.SubItems(0).Text = leave.Title & " (Inactive)"
                    item.SubItems.Add("")
                    item.SubItems.Add("")
                Else
                    item.SubItems(0).Text = leave.Title
                    Select Case leave.Calculation
                        Case cEnum.LvEarnCalculation.NotAccrued : item.SubItems.Add("Not Accrued")
                        Case cEnum.LvEarnCalculation.PerPayPeriod : item.SubItems.Add("Earn Per Period")
                        Case cEnum.LvEarnCalculation.PerHour : item.SubItems.Add("Earn Per Hour")
                        Case cEnum.LvEarnCalculation.Percentage : item.SubItems.Add("Percentage")
                        Case cEnum.LvEarnCalculation.SpecificDate
                            ' A SpecificDate entry whose AccrueDate equals that literal shows No
                            ' Date; any other date is shown in MM/dd/yyyy form.
                            If leave.AccrueDate = #1/1/1753# Then
                                item.SubItems.Add("No Date")
                            Else
                                item.SubItems.Add("On: " & Format(leave.AccrueDate, "MM/dd/yyyy"))
                            End If
                        Case Else
                            item.SubItems.Add("Not Accrued")
                    End Select
                    ' Tiny rates are zeroed on the leave entry itself. Percentage rates get a
                    ' literal % suffix (8 shows as 8.00%), and other rates show 2 to 6 decimals.
                    If Math.Abs(leave.Rate) < 0.000001D Then leave.Rate = 0
                    Select Case leave.Calculation
                        Case cEnum.LvEarnCalculation.Percentage : item.SubItems.Add(Format(leave.Rate, "#0.00####\%"))
                        Case Else : item.SubItems.Add(Format(leave.Rate, "0.00####"))
                    End Select
                    activeCount = activeCount + 1
                End If
                ' The id is added for inactive rows too, so it is always the third column and
                ' inactive rows can still be selected and modified.
                item.SubItems.Add(CStr(leave.IdCoLv))
                lsvLv.Items.Add(item).Selected = (leave.IdCoLv = Me._selectedId)
            End If
        Next
        If lsvLv.Items.Count > 9 Then
            lsvLv.Width = Me.pnlLvSize.Width + 25
        Else
            lsvLv.Width = Me.pnlLvSize.Width
        End If
        If lsvLv.Items.Count > 0 Then
            btnLvModify.Enabled = True
            ' Delete needs at least one active row; a list of only inactive entries allows Modify
            ' but not Delete.
            If activeCount > 0 Then
                btnLvDelete.Enabled = Me._canEdit
            Else
                btnLvDelete.Enabled = False
            End If
            If lsvLv.SelectedItems.Count = 0 Then lsvLv.Items(0).Selected = True
        Else
            btnLvModify.Enabled = False
            btnLvDelete.Enabled = False
        End If
        If Me._canEdit = False Then btnLvAdd.Enabled = False
    End Sub

    ''' <summary>
    ''' Both pickers take the company date format before their values are assigned. _isFormatting is
    ''' the pending flag that SaveRetirement checks; it is cleared so that loading alone is not
    ''' saved back.
    ''' </summary>
    Private Sub LoadRetirementOnce()
        ' Complete initialization of retirement tab
        If Me._isRetireChanged = False Then
            dtpRetireEligible.CustomFormat = AppState.Company.DateFormat
            dtpRetireEnrollment.CustomFormat = AppState.Company.DateFormat
            Me.txtRetireAccount.Text = Me._employee.RetireAccount
            Me.dtpRetireEligible.Value = Me._employee.RetireDateEligible
            Me.dtpRetireEnrollment.Value = Me._employee.RetireDateEnrollment
            Me.lblRetireAccount.Enabled = Me._canEdit
            Me.txtRetireAccount.Enabled = Me._canEdit
            Me.lblRetireEligible.Enabled = Me._canEdit
            Me.dtpRetireEligible.Enabled = Me._canEdit
            Me.lblRetireEnrollment.Enabled = Me._canEdit
            Me.dtpRetireEnrollment.Enabled = Me._canEdit
            Me._isFormatting = False
            Me._isRetireChanged = True
        End If
    End Sub
    ''' <summary>
    ''' Loads the termination controls once, using _isJobChanged as the loaded flag. The date picker
    ''' uses AppState.Session.Co.DateFormat, unlike the retirement pickers.
    ''' </summary>
    Private Sub LoadTerminationOnce()
        If Me._isJobChanged = False Then
            Me.dtpTerminationDate.CustomFormat = AppState.Session.Co.DateFormat
            Me.chkTermination.Checked = Me._employee.IsTerminated
            Me.dtpTerminationDate.Value = Me._employee.DateTerminated
            Me.txtTerminationReason.Text = Me._employee.TerminationReason
            Me._isValidating = True
            Me.chkTermination.Enabled = Me._canEdit
            ' The date and reason are editable only when the employee is marked terminated and the
            ' user has edit rights.
            If chkTermination.Checked = False Then
                Me.dtpTerminationDate.Enabled = False
                Me.txtTerminationReason.Enabled = False
            Else
                Me.dtpTerminationDate.Enabled = Me._canEdit
                Me.txtTerminationReason.Enabled = Me._canEdit
            End If
            ' _detailsChanged is the pending flag for SaveTermination, so it is cleared once the
            ' loaded values are in place.
            Me._detailsChanged = False
            Me._isJobChanged = True
        End If
    End Sub
    ''' <summary>
    ''' Returns True only when _employee has been saved. On False, a message has been shown and
    ''' focus or the selected tab has moved to the cause. A blank last name is rejected before any
    ''' section is copied.
    ''' </summary>
    Private Function SaveEmployee() As Boolean
        Dim command As OleDbCommand, hasGroup As Boolean
        If txtLastName.Text = "" Then
            ValidationErrors.SetError(txtLastName, "Enter Last Name")
            Dim message As String = "You must enter at least a last name for the employee."
            MessageBox.Show(message, "No Name", MessageBoxButtons.OK, MessageBoxIcon.Warning) : txtLastName.Focus()
            Return False
        End If

        ' Each section below is copied into _employee and its flag cleared before the group,
        ' archive and tax checks run. A save rejected further down keeps these copies, and only
        ' Save and the default-employee setting are skipped.
        If Me._basicDirty = True Then Me.SaveIdentity()
        If Me._addressChanged = True Then Me.SaveAddress()
        If Me._isPrinting = True Then Me.SavePersonal()
        If Me._employmentDirty = True Then Me.SaveEmployment()
        If Me._balanceChanged = True Then Me.SavePayment()
        If Me._benefitsPending = True Then Me.SaveBenefits()
        If Me._deductionsChanged = True Then Me.SaveTaxFlags()
        If Me._fedStatusPending = True Then Me.SaveFedStatus()
        If Me._deductionsChanged2 = True Then Me.MarkDeductionsSaved()
        If Me._isFedAlien = True Then Me.MarkLeaveSaved()
        If Me._directDepositDirty = True Then Me.SaveDirectDepositOrder()
        If Me._isSeasonal = True Then Me.SaveJobs()
        If Me._customDirty = True Then Me.SaveCustomFields()
        If Me._changedSinceSave = True Then Me.SaveNotes()
        If Me._earningsChanged = True Then Me.SaveEarningsOrder()

        If Me._isFormatting = True Then Me.SaveRetirement()
        If Me._detailsChanged = True Then Me.SaveTermination()

        ' For a new employee (Id 0) with auto-increment on, a numeric EmNumber is stored as the
        ' last used number; 1042 is stored as 1042. This happens before the group, archive and tax
        ' checks, so a save rejected below has still written it.
        If _employee.Id = 0 AndAlso CBool(AppState.Company.GetSetting("Employees", "Auto Increment Em Number", "0")) Then
            If IsNumeric(_employee.EmNumber) Then
                Dim lastNumber As Double = CDbl(_employee.EmNumber)
                AppState.Company.SaveSetting("Employees", "Last Em Number", CStr(lastNumber))
            End If
        End If

        ' hasGroup starts True and becomes False as soon as any of the eight group boxes is
        ' disabled. In that case one enabled, checked box is needed. When all eight are enabled,
        ' the check passes even with none checked.
        hasGroup = True
        If Not chkGroupA.Enabled Then hasGroup = False
        If Not chkGroupB.Enabled Then hasGroup = False
        If Not chkGroupC.Enabled Then hasGroup = False
        If Not chkGroupD.Enabled Then hasGroup = False
        If Not chkGroupE.Enabled Then hasGroup = False
        If Not chkGroupF.Enabled Then hasGroup = False
        If Not chkGroupG.Enabled Then hasGroup = False
        If Not chkGroupH.Enabled Then hasGroup = False
        If hasGroup = False And chkGroupA.Enabled And chkGroupA.Checked Then hasGroup = True
        If hasGroup = False And chkGroupB.Enabled And chkGroupB.Checked Then hasGroup = True
        If hasGroup = False And chkGroupC.Enabled And chkGroupC.Checked Then hasGroup = True
        If hasGroup = False And chkGroupD.Enabled And chkGroupD.Checked Then hasGroup = True
        If hasGroup = False And chkGroupE.Enabled And chkGroupE.Checked Then hasGroup = True
        If hasGroup = False And chkGroupF.Enabled And chkGroupF.Checked Then hasGroup = True
        If hasGroup = False And chkGroupG.Enabled And chkGroupG.Checked Then hasGroup = True
        If hasGroup = False And chkGroupH.Enabled And chkGroupH.Checked Then hasGroup = True
        If hasGroup = False Then
            Dim message As String = "You must assign this employee to at least one of the available groups."
            MessageBox.Show(message, "Permission Requirement", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If
        ' An employee can be archived only if no payroll row in aPy for this IdEm has Active
        ' status.
        If Me._employee.Status = Support.cEnum.Status.Archived Then
            command = New OleDbCommand
            command.Connection = AppState.Company.Connection
            ' OleDb matches parameters by position, so the single ? takes the Id added next; the
            ' status value is built into the SQL text from the enum's number.
            command.CommandText = "SELECT COUNT(Id) AS RecordCount FROM aPy WHERE IdEm = ? AND Status = " & CStr(cEnum.Status.Active)
            command.Parameters.AddWithValue("IdEm", Me._employee.Id)
            If CInt(command.ExecuteScalar) > 0 Then
                ValidationErrors.SetError(cboStatus, "Can't Archive")
                Dim message As String = "This employee has active payroll records.  Employees with payroll records cannot be archived.  If you must archive this employee you must first delete all of the payroll records."
                MessageBox.Show(message, "Can't Archive", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' On failure the status combo is focused and opened, so the user can pick another
                ' status at once.
                cboStatus.Focus() : cboStatus.DroppedDown = True : Return False
            End If
        End If
        ' Save runs only after the name, group, archive and tax checks have all passed.
        If Me.ValidateTaxConfiguration() = True Then
            Me._employee.Save()
            clsPMain.IdSelected = Me._employee.Id
            ' The stored default is read before it is changed. Unchecking the box resets the
            ' setting to 0 only when this employee was the default, so another employee's default
            ' is left alone.
            Dim defaultId As Integer = CInt(AppState.Company.GetSetting("Employees", "Id Default", "0"))
            If chkDefaultEm.Checked Then
                AppState.Company.SaveSetting("Employees", "Id Default", CStr(Me._employee.Id))
            Else
                If defaultId = Me._employee.Id Then AppState.Company.SaveSetting("Employees", "Id Default", "0")
            End If
            btnCancel.Text = "Close"
            Return True
        End If
        ' A failed tax configuration check switches the tab control to index 4 and reports
        ' failure; the copied sections stay in _employee.
        tbs.SelectedIndex = 4
        Return False
    End Function
    ''' <summary>
    ''' Copies the name parts, employee number, SSAN, status and, when the company uses groups, the
    ''' eight group flags. Switches bit 7 holds the chkSuffix state.
    ''' </summary>
    Private Sub SaveIdentity()
        With Me._employee.Name
            .Prefix = cboPrefix.Text : .Last = txtLastName.Text : .First = txtFirstName.Text : .Middle = txtMiddleName.Text : .Suffix = cboSuffix.Text
        End With
        _employee.Switches = cGen.BitSetAs(Me._employee.Switches, 7, chkSuffix.Checked)

        Me._employee.EmNumber = txtEmNumber.Text : Me._employee.SSAN = txtSSAN.Text

        ' Combo indexes 0, 1 and 2 map to Active, Inactive and Archived; any other index,
        ' including -1 for no selection, leaves Status unchanged.
        Select Case Me.cboStatus.SelectedIndex
            Case 0
                Me._employee.Status = cEnum.Status.Active
            Case 1
                Me._employee.Status = cEnum.Status.Inactive
            Case 2
                Me._employee.Status = cEnum.Status.Archived
        End Select

        If AppState.Company.UseEmGroups Then
            Me._employee.Groups(0) = chkGroupA.Checked : Me._employee.Groups(1) = chkGroupB.Checked : Me._employee.Groups(2) = chkGroupC.Checked : Me._employee.Groups(3) = chkGroupD.Checked : Me._employee.Groups(4) = chkGroupE.Checked
            Me._employee.Groups(5) = chkGroupF.Checked : Me._employee.Groups(6) = chkGroupG.Checked : Me._employee.Groups(7) = chkGroupH.Checked
        End If
        Me._basicDirty = False
    End Sub
    Private Sub SaveAddress()
        'Address Info
        With Me._employee.Address
            .Street1 = Me.txtAddressStreet1.Text : .Street2 = Me.txtAddressStreet2.Text : .City = Me.txtAddressCity.Text
            .State = Me.usrAddressState.Text : .PostalCode = Me.txtAddressPostalCode.Text
        End With
        Me._addressChanged = False
    End Sub
    ''' <summary>
    ''' Copies the personal tab; Sex becomes M, F, or an empty string when neither option is
    ''' checked. The tab's pending flag here is _isPrinting.
    ''' </summary>
    Private Sub SavePersonal()
        Me._employee.DateOfBirth = Me.dtpPersonalDateOfBirth.Value
        If rdoPersonalSexMale.Checked Then
            Me._employee.Sex = "M"
        Else
            If rdoPersonalSexFemale.Checked Then
                Me._employee.Sex = "F"
            Else
                Me._employee.Sex = ""
            End If
        End If

        Me._employee.HomePhone = Me.txtPersonalHomePhone.Text : Me._employee.SpouseName = Me.txtPersonalSpouseName.Text : Me._employee.EmergencyPhone = Me.txtPersonalEmergencyPhone.Text
        Me._employee.ContactName = Me.txtPersonalContactName.Text : Me._employee.MobilePhone = Me.txtPersonalMobilePhone.Text : Me._employee.EMailAddress = Me.txtPersonalEmailAddress.Text
        Me._employee.Race = Me.txtPersonalRace.Text : Me._isPrinting = False
    End Sub
    ''' <summary>
    ''' Copies the employment fields and writes four checkboxes into Switches: bit 3 officer, bit 4
    ''' statutory, bit 5 family and bit 6 seasonal.
    ''' </summary>
    Private Sub SaveEmployment()
        Me._employee.JobTitle = txtEmployJobTitle.Text : Me._employee.Badge = txtEmployBadge.Text : Me._employee.DateHired = dtpEmployHired.Value : Me._employee.DateRehired = dtpEmployRehired.Value
        Me._employee.DateRaise = dtpEmployRaise.Value : Me._employee.DateEval = dtpEmployEval.Value
        _employee.Switches = cGen.BitSetAs(Me._employee.Switches, 4, chkEmployStatutory.Checked)
        _employee.Switches = cGen.BitSetAs(Me._employee.Switches, 3, chkEmployOfficer.Checked)
        _employee.Switches = cGen.BitSetAs(Me._employee.Switches, 5, chkEmployFamily.Checked)
        _employee.Switches = cGen.BitSetAs(Me._employee.Switches, 6, chkEmploySeasonal.Checked)
        Me._employmentDirty = False
    End Sub
    Private Sub SavePayment()

        ' Indexes 0 to 7 map to the frequencies in order from Daily to Annually; any other index
        ' leaves Frequency as it was.
        Select Case cboPayFrequency.SelectedIndex
            Case 0 : Me._employee.Frequency = cEnum.Frequency.Daily
            Case 1 : Me._employee.Frequency = cEnum.Frequency.Weekly
            Case 2 : Me._employee.Frequency = cEnum.Frequency.Biweekly
            Case 3 : Me._employee.Frequency = cEnum.Frequency.Semimonthly
            Case 4 : Me._employee.Frequency = cEnum.Frequency.Monthly
            Case 5 : Me._employee.Frequency = cEnum.Frequency.Quarterly
            Case 6 : Me._employee.Frequency = cEnum.Frequency.Semiannually
            Case 7 : Me._employee.Frequency = cEnum.Frequency.Annually
        End Select
        ' With no item selected (an IdCkAct that Pay From does not list) the stored account is kept.
        If cboPayPayFrom.SelectedItem IsNot Nothing Then Me._employee.IdCkAct = CType(cboPayPayFrom.SelectedItem, cListItem).Id
        _employee.CkMemo = txtPayCkMemo.Text
        Me._balanceChanged = False
    End Sub
    ''' <summary>
    ''' Only clears the benefits pending flag; nothing is copied into _employee.
    ''' </summary>
    Private Sub SaveBenefits()
        Me._benefitsPending = False
    End Sub
    ''' <summary>
    ''' Writes taxability into Switches bits 0, 1 and 2 for federal, state and local. Together with
    ''' the employment and identity bits, this uses positions 0 to 7.
    ''' </summary>
    Private Sub SaveTaxFlags()
        'Save Taxability
        With Me._employee
            _employee.Switches = cGen.BitSetAs(Me._employee.Switches, 0, chkTaxFederal.Checked)
            _employee.Switches = cGen.BitSetAs(Me._employee.Switches, 1, chkTaxState.Checked)
            _employee.Switches = cGen.BitSetAs(Me._employee.Switches, 2, chkTaxLocal.Checked)
        End With
        Me._deductionsChanged = False
    End Sub
    ''' <summary>
    ''' Updates the first federal-anchored deduction, whatever its status, then saves the state
    ''' exemptions. Non-numeric exemptions are stored as 0; 3.7 rounds to 4.
    ''' </summary>
    Private Sub SaveFedStatus()
        'Save Exemption and Filing Info
        For Each deduction As Reports.EmployeeDeduction In Me._employee.DedAL
            If deduction.Anchor = cEnum.DedAnchor.DedAnchorFed Then
                If IsNumeric(Me.txtStatusFedExemptions.Text) Then
                    deduction.ExemptionsA = CInt(Me.txtStatusFedExemptions.Text)
                Else
                    deduction.ExemptionsA = 0
                End If
                ' CInt of a Boolean gives -1 for True and 0 for False, so a checked alien box
                ' stores -1, which LoadStatusTab reads back as checked.
                deduction.ExemptionsB = CInt(Me.chkStatusFedAlien.Checked)
                deduction.MaritalStatus = cboStatusFedFiling.SelectedIndex
                Exit For
            End If
        Next
        Me.SaveStateExemptions()
        Me._fedStatusPending = False
    End Sub
    Private Sub MarkDeductionsSaved()
        Me._deductionsChanged2 = False
    End Sub
    Private Sub MarkLeaveSaved()
        Me._isFedAlien = False
    End Sub
    ''' <summary>
    ''' The first column of each direct deposit row holds the record's Index. Each matching record
    ''' gets the row's current position as ListPosition, so a row moved to the top gets 0.
    ''' </summary>
    Private Sub SaveDirectDepositOrder()
        For Each item As ListViewItem In Me.lsvDD.Items
            Dim index As Integer = CInt(item.SubItems(0).Text)
            For Each record As DirectDepositRecord In Me._employee.DDAL
                If record.Index = index Then
                    record.ListPosition = item.Index : Exit For
                End If
            Next
        Next
        Me._directDepositDirty = False
    End Sub
    ''' <summary>
    ''' Copies the department and three job selections. Each of the four combos must have a selected
    ''' cListItem here, because Id is read with no Nothing check, unlike the Pay From combo in
    ''' SavePayment.
    ''' </summary>
    Private Sub SaveJobs()
        With Me
            ._employee.IdDp = CType(.cboJobDp.SelectedItem, cListItem).Id
            ._employee.PayByJob = .chkJob.Checked
            ._employee.IdJ1 = CType(.cboJobJ1.SelectedItem, cListItem).Id
            ._employee.IdJ2 = CType(.cboJobJ2.SelectedItem, cListItem).Id
            ._employee.IdJ3 = CType(.cboJobJ3.SelectedItem, cListItem).Id
        End With

        Me._isSeasonal = False
    End Sub
    Private Sub SaveCustomFields()
        With Me._employee
            .Custom0 = Me.inp0.Text : .Custom1 = Me.inp1.Text : .Custom2 = Me.inp2.Text : .Custom3 = Me.inp3.Text
            .Custom4 = Me.inp4.Text : .Custom5 = Me.inp5.Text : .Custom6 = Me.inp6.Text : .Custom7 = Me.inp7.Text
        End With
        Me._customDirty = False
    End Sub
    Private Sub SaveNotes()
        Me._employee.Notes = Me.txtNotes.Text
        Me._changedSinceSave = False
    End Sub
    ''' <summary>
    ''' The fourth column of each lsvEd row holds an EdAL record's IdTemp. The matching record gets
    ''' the row's position as ListPosition, and the first match ends the inner search.
    ''' </summary>
    Private Sub SaveEarningsOrder()
        For Each item As ListViewItem In Me.lsvEd.Items
            Dim tempId As Integer = CInt(item.SubItems(3).Text)
            For Each record As EducationRecord In Me._employee.EdAL
                If record.IdTemp = tempId Then
                    record.ListPosition = item.Index : Exit For
                End If
            Next
        Next
        Me._earningsChanged = False
    End Sub

    ''' <summary>
    ''' Copies the retirement account and both dates, then clears _isFormatting, the flag
    ''' SaveEmployee uses to decide whether to call this.
    ''' </summary>
    Private Sub SaveRetirement()
        Me._employee.RetireAccount = txtRetireAccount.Text
        Me._employee.RetireDateEligible = dtpRetireEligible.Value
        Me._employee.RetireDateEnrollment = dtpRetireEnrollment.Value
        _isFormatting = False
    End Sub
    ''' <summary>
    ''' Copies the termination flag, date and reason even when the box is unchecked, so the date
    ''' picker's value is stored regardless.
    ''' </summary>
    Private Sub SaveTermination()
        With Me
            ._employee.IsTerminated = .chkTermination.Checked
            ._employee.DateTerminated = .dtpTerminationDate.Value
            ._employee.TerminationReason = .txtTerminationReason.Text
        End With
        Me._detailsChanged = False
    End Sub
End Class
End Namespace
