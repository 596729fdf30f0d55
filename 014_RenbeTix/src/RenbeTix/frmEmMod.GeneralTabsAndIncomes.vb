' Part of the employee editing form. It checks the employee's income tax settings against the
' company's grouped deductions, and it handles edits on the general, address, personal,
' employment, pay, notes and incomes tabs. Edits set per-area flags such as _basicDirty,
' _addressChanged, _employmentDirty and _benefitsPending, and the income actions read _basicDirty
' to call SaveIdentity first. Leaving a field can reformat or validate it, and Enter acts as Tab
' when the user setting asks for it. The incomes tab changes the in-memory employee and can also
' apply the same change to other employees directly in the database.
Option Strict On

Imports RenbeTix.Support
Imports RenbeTix.Support.cGen
Imports System.Data.OleDb
Imports Reports

Namespace RenbeTix
Partial Public Class frmEmMod
    Inherits System.Windows.Forms.Form

#Region " Variables And Constants "

    ' Main Object

#End Region

    ''' <summary>
    ''' Returns True when every income's deduction bits are consistent. Otherwise it shows a message
    ''' for the first conflict, switches the tab control to its fourth page and returns False. Along
    ''' the way it clears income bits for group members the employee does not carry.
    ''' </summary>
    Private Function ValidateTaxConfiguration() As Boolean

        ' Variables
        Dim cmd As OleDbCommand
        Dim r As OleDbDataReader
        Dim ok_b As Boolean

        ' Slots are indexed by IdHook, so hooks must lie in 0..280. The loops below start at 1, so
        ' slot 0 is never examined.
        Dim DedCo(280) As DedCheckType

        Dim ss_m As String

        Dim ok_i As Integer
        Dim err_id_0 As Integer
        Dim err_id_1 As Integer

        Dim cls_incco As Income2
        Dim cls_ee As Reports.EmployeeDeduction
        Dim dedco_at_pri As Boolean
        Dim dedco_at_sec As Boolean
        Dim dedco_pri As Boolean
        Dim dedco_sec As Boolean
        Dim dedco_add As Boolean

        ' Initialize
        cmd = New OleDbCommand
        cmd.Connection = AppState.Company.Connection
        ' Only active company deductions are loaded. Each row's IdHook names the group it belongs
        ' to.
        cmd.CommandText = "SELECT Id, IdHook, IsPaired, Title FROM aCoDed " & _
            "WHERE Status = " & cEnum.Status.Active
        r = cmd.ExecuteReader
        While r.Read
            err_id_0 = CInt(r.Item("Id"))
            err_id_1 = CInt(r.Item("IdHook"))
            ' In a paired group, the row whose Id equals its IdHook is the primary and any other
            ' paired row is the secondary. Example: rows (Id 5, Hook 5, paired), (Id 6, Hook 5,
            ' paired) and (Id 7, Hook 5, unpaired) fill DedCo(5) with pri 5, sec 6 and add 7.
            If CBool(r.Item("IsPaired")) Then
                If err_id_0 = err_id_1 Then ' Primary
                    DedCo(err_id_1).IdPri = err_id_0
                    DedCo(err_id_1).PriStatus = True
                    DedCo(err_id_1).PriTitle = CStr(r.Item("Title"))
                Else ' Secondary
                    DedCo(err_id_1).IdSec = err_id_0
                    DedCo(err_id_1).SecStatus = True
                    DedCo(err_id_1).SecTitle = CStr(r.Item("Title"))
                End If
            Else
                ' An unpaired row whose Id equals its own hook is skipped. Only unpaired rows
                ' hooked to another id become the group's add-on member.
                If err_id_0 <> err_id_1 Then
                    DedCo(err_id_1).IdAdd = err_id_0
                    DedCo(err_id_1).AddStatus = True
                    DedCo(err_id_1).AddTitle = CStr(r.Item("Title"))
                End If
            End If
        End While
        r.Close()

        ' ok_i counts the non-empty groups as they are packed to the front of the array.
        ok_i = 0
        For j As Integer = 1 To 280
            ' The Status flags set while reading the database are replaced here. After this step
            ' each flag means the employee holds a non-deleted deduction with that member's id.
            If DedCo(j).IdPri <> 0 Or DedCo(j).IdAdd <> 0 Or DedCo(j).IdSec <> 0 Then
                dedco_pri = False
                dedco_add = False
                dedco_sec = False

                For Each cls_ee In _employee.DedAL
                    If cls_ee.Status <> cEnum.Status.Deleted Then
                        If cls_ee.IdCoDed = DedCo(j).IdPri Then
                            dedco_pri = True
                        End If
                        If cls_ee.IdCoDed = DedCo(j).IdAdd Then
                            dedco_add = True
                        End If
                        If cls_ee.IdCoDed = DedCo(j).IdSec Then
                            dedco_sec = True
                        End If
                    End If
                Next

                DedCo(j).PriStatus = dedco_pri
                DedCo(j).AddStatus = dedco_add
                DedCo(j).SecStatus = dedco_sec
            End If
            ' Compaction step. Because ok_i never exceeds j, copying slot j down to slot ok_i
            ' never overwrites a slot that has not yet been visited. Afterwards slots 1..ok_i hold
            ' the groups with at least one member id.
            If DedCo(j).IdPri <> 0 Or DedCo(j).IdAdd <> 0 Or DedCo(j).IdSec <> 0 Then
                ok_i += 1
                DedCo(ok_i) = DedCo(j)
            End If
        Next

        ok_b = True

        ' Income Flags are changed in place here, so a reset bit stays reset even if validation
        ' later fails.
        For Each cls_incco In _employee.IncAL
            For j As Integer = 1 To ok_i
                ' Because of the ElseIf, at most one bit is reset per group per income. The
                ' secondary is checked first, and the primary is reset only when the secondary is
                ' fine.
                If DedCo(j).IdSec <> 0 And DedCo(j).SecStatus = False Then
                    cls_incco.Flags = BitReset(cls_incco.Flags, DedCo(j).IdSec)
                ElseIf DedCo(j).IdPri <> 0 And DedCo(j).PriStatus = False Then
                    cls_incco.Flags = BitReset(cls_incco.Flags, DedCo(j).IdPri)
                Else
                    ' Reached only when every member present is held. An income may carry the
                    ' primary bit or the secondary bit, not both.
                    If DedCo(j).IdPri <> 0 And DedCo(j).IdSec <> 0 Then
                        If BitCheck(cls_incco.Flags, DedCo(j).IdPri) = True And BitCheck(cls_incco.Flags, DedCo(j).IdSec) = True Then
                            ss_m = "At least one income, '" & cls_incco.Title
                            ss_m = ss_m & "', is set to be subject to both '" & DedCo(j).PriTitle & "' and '" & DedCo(j).SecTitle & "'." & vbCrLf & vbCrLf
                            ss_m = ss_m & "You can set it subject to one or the other, BUT NOT BOTH."
                            MessageBox.Show(ss_m, "Invalid Tax Configuration", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            tbs.SelectedIndex = 3
                            ok_b = False
                            ' Exit For leaves only the group loop. The check at the end of the
                            ' income loop then stops the outer loop too.
                            Exit For
                        End If
                    End If
                End If
                ' The add-on rule applies only when the employee holds the add-on deduction and
                ' this income has its bit set.
                If DedCo(j).IdAdd <> 0 And DedCo(j).AddStatus = True Then
                    If BitCheck(cls_incco.Flags, DedCo(j).IdAdd) = True Then
                        ' dedco_at_pri becomes True when the primary gives no cover, meaning it
                        ' has no id or its bit is clear. dedco_at_sec follows the same rule.
                        ' Example: primary bit clear and secondary bit set give True and False,
                        ' which is valid. A group with neither id always fails once the add-on bit
                        ' is set.
                        If DedCo(j).IdPri <> 0 Then
                            If Not BitCheck(cls_incco.Flags, DedCo(j).IdPri) Then
                                dedco_at_pri = True
                            Else
                                dedco_at_pri = False
                            End If
                        Else
                            dedco_at_pri = True
                        End If
                        If DedCo(j).IdSec <> 0 Then
                            If Not BitCheck(cls_incco.Flags, DedCo(j).IdSec) Then
                                dedco_at_sec = True
                            Else
                                dedco_at_sec = False
                            End If
                        Else
                            dedco_at_sec = True
                        End If
                        If (dedco_at_pri = True And dedco_at_sec = True) Then
                            ss_m = "At least one income, '" & cls_incco.Title
                            ss_m = ss_m & "', is set to be subject to '" & DedCo(j).AddTitle & "'. " & vbCrLf & vbCrLf
                            ss_m = ss_m & "For this to be valid it must also be subject to either '" & DedCo(j).PriTitle & "' or '" & DedCo(j).SecTitle & "'." & vbCrLf & vbCrLf
                            ss_m = ss_m & "It cannot be set as subject to '" & DedCo(j).AddTitle & "' alone."
                            MessageBox.Show(ss_m, "Invalid Tax Configuration", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            tbs.SelectedIndex = 3
                            ok_b = False
                            Exit For
                        End If
                    End If
                End If
            Next
            If ok_b = False Then
                Exit For
            End If
        Next

        Return ok_b

    End Function

#Region " Tab: General"

    ''' <summary>
    ''' Any edit to an identity field clears the error marks on last name, SSAN and status and marks
    ''' the basic data as changed.
    ''' </summary>
    Private Sub OnNameFieldsCleared(ByVal x As Object, ByVal y As EventArgs) Handles _
        txtLastName.TextChanged, txtFirstName.TextChanged, txtMiddleName.TextChanged, _
        cboPrefix.TextChanged, cboSuffix.TextChanged, _
        txtSSAN.TextChanged, cboStatus.SelectedIndexChanged, txtEmNumber.TextChanged

        ValidationErrors.SetError(txtLastName, "")
        ValidationErrors.SetError(txtSSAN, "")
        ValidationErrors.SetError(cboStatus, "")

        _basicDirty = True

    End Sub

    ''' <summary>
    ''' The eight group check boxes only mark the basic data as changed.
    ''' </summary>
    Private Sub OnLastNameChanged(ByVal x As Object, ByVal y As System.EventArgs) Handles _
        chkGroupA.CheckedChanged, chkGroupB.CheckedChanged, chkGroupC.CheckedChanged, chkGroupD.CheckedChanged, _
        chkGroupE.CheckedChanged, chkGroupF.CheckedChanged, chkGroupG.CheckedChanged, chkGroupH.CheckedChanged

        _basicDirty = True

    End Sub

    Private Sub OnStatusChanged(ByVal x As Object, ByVal y As System.EventArgs) Handles chkSuffix.CheckedChanged
        _basicDirty = True
    End Sub

    Private Sub OnEnterKeyAsTab(ByVal x As Object, ByVal y As System.Windows.Forms.KeyPressEventArgs) Handles _
        txtLastName.KeyPress, txtFirstName.KeyPress, txtMiddleName.KeyPress, cboPrefix.KeyPress, cboSuffix.KeyPress, _
        txtSSAN.KeyPress, cboStatus.KeyPress, chkDefaultEm.KeyPress, chkSuffix.KeyPress, txtEmNumber.KeyPress
        ' Key code 13 is carriage return. Enter moves focus to the next control only when the
        ' user's Tab-on-Enter setting is on, and Handled stops the key from reaching the control.
        If Convert.ToInt32(y.KeyChar) = 13 And AppState.User.Setting_TabOnEnter = True Then
            SendTab()
            y.Handled = True
        End If
    End Sub

    Private Sub CapitalizeTextBoxOnLeave(ByVal x As Object, ByVal y As System.ComponentModel.CancelEventArgs) Handles _
        txtLastName.Validating, txtFirstName.Validating, txtMiddleName.Validating

        ' ProperNoun is applied only when IsClosing is True and the user's auto-capitals setting
        ' is on.
        If IsClosing = True Then
            If AppState.User.Setting_AutoCapitals = True Then
                DirectCast(x, TextBox).Text = ProperNoun(DirectCast(x, TextBox).Text)
            End If
        End If

    End Sub

    Private Sub CapitalizeComboBoxOnLeave(ByVal x As Object, ByVal y As System.ComponentModel.CancelEventArgs) Handles _
        cboPrefix.Validating, cboSuffix.Validating
        If IsClosing = True Then
            If AppState.User.Setting_AutoCapitals = True Then
                DirectCast(x, ComboBox).Text = ProperNoun(DirectCast(x, ComboBox).Text)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Formatting runs on every leave, but the validity and duplicate checks run only when
    ''' IsClosing is True. Cancelling a Validating event keeps focus in the field.
    ''' </summary>
    Private Sub FormatSsanOnLeave(ByVal x As Object, ByVal y As System.ComponentModel.CancelEventArgs) Handles txtSSAN.Validating
        txtSSAN.Text = FormatString(txtSSAN.Text, cEnum.ValidateDataType.SSAN, False)
        If IsClosing = True Then
            ValidateSsanUniqueness(y)
        End If
    End Sub

    Private Sub ValidateSsanUniqueness(ByVal x As System.ComponentModel.CancelEventArgs)

        ' Variables
        Dim cmd As OleDbCommand

        ' An invalid number cancels the leave and marks the field. A valid one goes on to the
        ' duplicate check.
        If IsValid(txtSSAN.Text, cEnum.ValidateDataType.SSAN, True) = False Then
            x.Cancel = True
            ValidationErrors.SetError(txtSSAN, "Invalid Social Security Number")
            MessageBox.Show("The social security number is invalid", "Invalid Social Security Number", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            ' An empty number skips the database lookup.
            If txtSSAN.Text.Length > 0 Then
                cmd = New OleDbCommand
                cmd.Connection = AppState.Company.Connection
                ' Counts other employees with the same number; the current employee is left out by
                ' Id. OleDb binds "?" placeholders by position, so the single parameter fills it.
                cmd.CommandText = "SELECT COUNT(*) FROM aEm WHERE SSAN = ?" & _
                    " AND Id <> " & _employee.Id
                cmd.Parameters.AddWithValue("SSAN", txtSSAN.Text)
                If CInt(cmd.ExecuteScalar) > 0 Then
                    x.Cancel = True
                    ValidationErrors.SetError(txtSSAN, "Duplicate Social Security Number")
                    MessageBox.Show("The social security number is already in another employee's setup", "Duplicate Social Security Number", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        End If

    End Sub

    Private Sub PadEmployeeNumber(ByVal x As Object, ByVal y As System.ComponentModel.CancelEventArgs) Handles txtEmNumber.Validating
        ' Padding is off by default. When it is on, the width comes from the setting and defaults
        ' to 6, so "42" becomes "000042". PadLeft leaves text that is already at or over the width
        ' unchanged.
        If CBool(AppState.Company.GetSetting("Employees", "Auto Pad Em Number", "0")) Then
            Dim i_i As Integer = CInt(AppState.Company.GetSetting("Employees", "Digits in Em Number", "6"))
            txtEmNumber.Text = txtEmNumber.Text.PadLeft(i_i, "0"c)
        End If
    End Sub

    Private Sub OnNotesTabEnterKey(ByVal x As Object, ByVal y As System.Windows.Forms.KeyPressEventArgs) Handles tbs.KeyPress
        Dim ss As String = DirectCast(x, TabControl).SelectedTab.Name
        ' Any key pressed while the notes page is selected triggers LoadNotesOnce. On other pages
        ' only Enter is handled, turned into Tab.
        If ss = "tabNotes" Then
            LoadNotesOnce()
        ElseIf Convert.ToInt32(y.KeyChar) = 13 And AppState.User.Setting_TabOnEnter = True Then
            SendTab()
            y.Handled = True
        End If
    End Sub
#End Region

#Region " Tab: Address "

    Private Sub OnPostalCodeChanged(ByVal x As Object, ByVal y As EventArgs) Handles _
        txtAddressStreet1.TextChanged, _
        txtAddressStreet2.TextChanged, _
        txtAddressCity.TextChanged, _
        txtAddressPostalCode.TextChanged, _
        usrAddressState.TextChanged

        ' Any edit to the address clears the postal code error and marks the address as changed.
        ValidationErrors.SetError(txtAddressPostalCode, "")
        _addressChanged = True

    End Sub

    Private Sub OnEnterKeyAsTabPostal(ByVal x As Object, ByVal y As System.Windows.Forms.KeyPressEventArgs) Handles _
        txtAddressStreet1.KeyPress, txtAddressStreet2.KeyPress, txtAddressCity.KeyPress, txtAddressPostalCode.KeyPress, usrAddressState.KeyPress

        If Convert.ToInt32(y.KeyChar) = 13 And AppState.User.Setting_TabOnEnter = True Then
            SendTab()
            y.Handled = True
        End If

    End Sub

    Private Sub CapitalizeCityOnLeave(ByVal x As Object, ByVal y As System.ComponentModel.CancelEventArgs) Handles _
        txtAddressStreet1.Validating, txtAddressStreet2.Validating, txtAddressCity.Validating
        If IsClosing = True Then
            If AppState.User.Setting_AutoCapitals = True Then
                DirectCast(x, TextBox).Text = ProperNoun(DirectCast(x, TextBox).Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the SSAN field: the text is always reformatted, and it is validated only
    ''' when IsClosing is True.
    ''' </summary>
    Private Sub FormatPostalCodeOnLeave(ByVal x As Object, ByVal y As System.ComponentModel.CancelEventArgs) Handles txtAddressPostalCode.Validating
        txtAddressPostalCode.Text = FormatString(txtAddressPostalCode.Text, cEnum.ValidateDataType.PostalCode, False)
        If IsClosing = True Then
            ValidatePostalCode(y)
        End If
    End Sub

    Private Sub ValidatePostalCode(ByVal x As System.ComponentModel.CancelEventArgs)
        If IsValid(txtAddressPostalCode.Text, cEnum.ValidateDataType.PostalCode, True) = False Then
            x.Cancel = True
            ValidationErrors.SetError(txtAddressPostalCode, "Invalid Postal Code")
            MessageBox.Show("The postal code is invalid", "Invalid Postal Code", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            ' Unlike the SSAN check, a valid code explicitly clears both Cancel and the error
            ' mark.
            x.Cancel = False
            ValidationErrors.SetError(txtAddressPostalCode, "")
        End If
    End Sub

    Private Sub OpenAdvancedAddress(ByVal x As Object, ByVal y As EventArgs) Handles btnAddressAdvanced.Click
        ' The dialog works on the same employee object and honours the edit permission. Only an OK
        ' result marks the address as changed.
        Dim ss_f As New frmEmModAdvAddress(_employee, _canEdit)
        If ss_f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            _addressChanged = True
        End If
        ss_f = Nothing
    End Sub

#End Region

#Region " Tab: Personal "

    Private Sub OnOtherFieldChanged(ByVal x As Object, ByVal y As EventArgs) Handles _
        txtPersonalContactName.TextChanged, _
        txtPersonalSpouseName.TextChanged, _
        txtPersonalHomePhone.TextChanged, _
        txtPersonalMobilePhone.TextChanged, _
        txtPersonalEmergencyPhone.TextChanged, _
        rdoPersonalSexMale.CheckedChanged, _
        rdoPersonalSexFemale.CheckedChanged, _
        dtpPersonalDateOfBirth.ValueChanged, _
        txtPersonalEmailAddress.TextChanged, _
        txtPersonalRace.TextChanged

        ' Every personal-tab edit sets _isPrinting.
        _isPrinting = True

    End Sub

    Private Sub OnEnterKeyAsTabAdvAddress(ByVal x As Object, ByVal y As System.Windows.Forms.KeyPressEventArgs) Handles _
        txtPersonalContactName.KeyPress, txtPersonalSpouseName.KeyPress, txtPersonalHomePhone.KeyPress, txtPersonalMobilePhone.KeyPress, _
        txtPersonalEmergencyPhone.KeyPress, rdoPersonalSexMale.KeyPress, rdoPersonalSexFemale.KeyPress, dtpPersonalDateOfBirth.KeyPress, txtPersonalRace.KeyPress, _
        txtPersonalEmailAddress.KeyPress

        If Convert.ToInt32(y.KeyChar) = 13 And AppState.User.Setting_TabOnEnter = True Then
            SendTab()
            y.Handled = True
        End If

    End Sub

    Private Sub CapitalizeAddressOnLeave(ByVal x As Object, ByVal y As System.ComponentModel.CancelEventArgs) Handles _
        txtPersonalContactName.Validating, txtPersonalSpouseName.Validating, txtPersonalRace.Validating
        If IsClosing = True Then
            If AppState.User.Setting_AutoCapitals = True Then
                DirectCast(x, TextBox).Text = ProperNoun(DirectCast(x, TextBox).Text)
            End If
        End If
    End Sub

    Private Sub FormatTelephoneOnLeave(ByVal x As Object, ByVal y As System.ComponentModel.CancelEventArgs) Handles txtPersonalHomePhone.Validating, txtPersonalMobilePhone.Validating, txtPersonalEmergencyPhone.Validating
        If IsClosing = True Then
            ' Telephone numbers are reformatted only when IsClosing is True and the user's
            ' auto-telephone setting is on.
            If AppState.User.Setting_AutoTelephone = True Then
                DirectCast(x, TextBox).Text = FormatString(DirectCast(x, TextBox).Text, cEnum.ValidateDataType.Telephone, False)
            End If
        End If
    End Sub

#End Region

#Region " Tab: Employment "


    Private Sub OnMonthlyFieldChanged(ByVal x As Object, ByVal y As EventArgs) Handles _
        chkEmployOfficer.CheckedChanged, chkEmployFamily.CheckedChanged, _
        chkEmployStatutory.CheckedChanged, chkEmploySeasonal.CheckedChanged, _
        txtEmployJobTitle.TextChanged, txtEmployBadge.TextChanged, _
        dtpEmployRehired.ValueChanged, dtpEmployEval.ValueChanged

        ' These employment fields only set the dirty flag. Their values are not copied into
        ' _employee here.
        _employmentDirty = True

    End Sub

    Private Sub OnRaiseDateChanged(ByVal x As Object, ByVal y As System.EventArgs) Handles dtpEmployRaise.ValueChanged
        ' Unlike the other employment fields, the raise date is written into _employee at once, so
        ' code reading DateRaise sees it before any save.
        _employee.DateRaise = dtpEmployRaise.Value
        _employmentDirty = True
    End Sub

    Private Sub OnHireDateChanged(ByVal x As Object, ByVal y As System.EventArgs) Handles dtpEmployHired.ValueChanged
        ' Changes that arrive before _employmentPopulated is set are not copied into _employee.
        If _employmentPopulated = True Then

            _employee.DateHired = dtpEmployHired.Value

            ' Monthly employment is recalculated from the hire and termination data only while its
            ' Enable bit is set.
            If BitCheck(_employee.MonthlyEmployment, cEnum.MonthlyEmploymentStatus.Enable) = True Then
                _employee.MonthlyEmployment = MonthlyEmploymentStatus(_employee.DateHired, _employee.IsTerminated, _employee.DateTerminated)
            End If

            _employmentDirty = True

        End If
    End Sub

    Private Sub OnTerminationChanged(ByVal x As Object, ByVal y As EventArgs) Handles chkTermination.CheckedChanged, dtpTerminationDate.ValueChanged
        ' Runs only while _isValidating is True. _employmentDirty is set only when monthly
        ' employment was recalculated, but _detailsChanged is always set.
        If _isValidating = True Then

            _employee.IsTerminated = chkTermination.Checked
            _employee.DateTerminated = dtpTerminationDate.Value
            If BitCheck(_employee.MonthlyEmployment, cEnum.MonthlyEmploymentStatus.Enable) = True Then
                _employee.MonthlyEmployment = MonthlyEmploymentStatus(_employee.DateHired, _employee.IsTerminated, _employee.DateTerminated)
                _employmentDirty = True
            End If

            _detailsChanged = True

        End If
    End Sub

    Private Sub OnEnterKeyAsTabCity(ByVal x As Object, ByVal y As System.Windows.Forms.KeyPressEventArgs) Handles _
        chkEmployOfficer.KeyPress, chkEmployFamily.KeyPress, chkEmployStatutory.KeyPress, chkEmploySeasonal.KeyPress, _
        txtEmployJobTitle.KeyPress, txtEmployBadge.KeyPress, dtpEmployHired.KeyPress, dtpEmployRaise.KeyPress, dtpEmployEval.KeyPress, dtpEmployRehired.KeyPress

        If Convert.ToInt32(y.KeyChar) = 13 And AppState.User.Setting_TabOnEnter = True Then
            SendTab()
            y.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Job title and badge follow the same capitalization rule as the other text fields.
    ''' </summary>
    Private Sub CapitalizeNameOnLeave(ByVal x As Object, ByVal y As System.ComponentModel.CancelEventArgs) Handles txtEmployJobTitle.Validating, txtEmployBadge.Validating
        If IsClosing = True Then
            If AppState.User.Setting_AutoCapitals = True Then
                DirectCast(x, TextBox).Text = ProperNoun(DirectCast(x, TextBox).Text)
            End If
        End If
    End Sub

    Private Sub OpenMonthlyEmploymentEditor(ByVal x As Object, ByVal y As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkEmployMonthly.LinkClicked
        ' SaveEmployment runs first so the hire, termination and monthly values copied into the
        ' dialog below are current.
        SaveEmployment()
        Dim ss_f As New frmEmMonthlyEmployment
        ss_f.txtName.Text = _employee.Name.FormattedAs(AppState.Company.NameFormat)
        ss_f.DateHired = _employee.DateHired
        ss_f.IsTerminated = _employee.IsTerminated
        ss_f.DateTerminated = _employee.DateTerminated
        ss_f.MonthlyEmployment = _employee.MonthlyEmployment
        ' Initialize is called after all the properties are set, so the dialog starts from the
        ' employee's values.
        ss_f.Initialize()
        If ss_f.ShowDialog() = Windows.Forms.DialogResult.OK Then
            _employee.MonthlyEmployment = ss_f.MonthlyEmployment
            ' Clearing _employmentLoaded before LoadEmploymentFields makes the fields reload with
            ' the new monthly value.
            _employmentLoaded = False
            LoadEmploymentFields()
            _employmentDirty = True
        End If
        ss_f.Dispose()
    End Sub

#End Region

#Region " Tab: Pay "

    Private Sub OnBalanceFieldChanged(ByVal x As Object, ByVal y As EventArgs) Handles cboPayPayFrom.SelectedIndexChanged, cboPayFrequency.SelectedIndexChanged
        ' Changing the pay source or frequency marks the pay data as changed.
        _balanceChanged = True
    End Sub

    Private Sub OnBalanceFieldChanged2(ByVal x As Object, ByVal y As EventArgs) Handles txtPayCkMemo.TextChanged

        _balanceChanged = True

    End Sub

    Private Sub OnEnterKeyAsTabNotes(ByVal x As Object, ByVal y As System.Windows.Forms.KeyPressEventArgs) Handles cboPayFrequency.KeyPress, cboPayPayFrom.KeyPress, txtPayCkMemo.KeyPress
        If Convert.ToInt32(y.KeyChar) = 13 And AppState.User.Setting_TabOnEnter = True Then
            SendTab()
            y.Handled = True
        End If
    End Sub

    Private Sub CapitalizeNoteOnLeave(ByVal x As Object, ByVal y As System.ComponentModel.CancelEventArgs) Handles txtPayCkMemo.Validating
        If IsClosing = True Then
            If AppState.User.Setting_AutoCapitals = True Then
                DirectCast(x, TextBox).Text = ProperNoun(DirectCast(x, TextBox).Text)
            End If
        End If
    End Sub

#End Region

#Region " Tab: Notes "

    Private Sub AppendDateToNotes(ByVal x As Object, ByVal y As EventArgs) Handles btnNotesNew.Click
        ' Each new entry starts on its own line, except the first entry in empty notes. It is
        ' stamped with today's date in the company format, followed by ": ".
        If txtNotes.Text <> "" Then
            txtNotes.AppendText(vbCrLf)
        End If
        txtNotes.AppendText(Format(Today, AppState.Session.Co.DateFormat) & ": ")
        ' The caret goes to the end so typing continues right after the date stamp.
        txtNotes.SelectionStart = Me.txtNotes.Text.Length
        txtNotes.Focus()
    End Sub

    Private Sub OnPreviewChanged(ByVal x As Object, ByVal y As EventArgs) Handles txtNotes.TextChanged
        _changedSinceSave = True
    End Sub

    Private Sub PrintEmployeeReport(ByVal x As Object, ByVal y As EventArgs) Handles btnNotesPrint.Click
        ' OrElse means SaveEmployee is called only when the notes changed. The report prints only
        ' if there are no changes or the save returns True.
        If _changedSinceSave = False OrElse SaveEmployee() = True Then
            Dim ss_prn As New NotesReport(cEnum.RpIdentifier.PayrollEmNotes)
            ss_prn.PrintReport(_employee.Id)
        End If
    End Sub

#End Region

#Region " Tab: Incomes "


    ''' <summary>
    ''' Adds each company income picked in the selector to this employee unless an active assignment
    ''' already exists. With the "all" option it also gives the income to every other employee
    ''' without it.
    ''' </summary>
    Private Sub AddIncomeAssignments(ByVal x As Object, ByVal y As EventArgs) Handles btnIncAdd.Click

        Dim ac As New EmployeeSelectForm(cEnum.PayrollFactor.Income)

        If ac.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim a_ee_t As Boolean
            Dim a_any_b As Boolean = False
            For Each cls As cListItem In ac.lst.SelectedItems
                ' The new item is built for every selection but is added only when the scan below
                ' finds no active assignment with the same income id.
                Dim i_ee As New Income2(_employee.Id, cls.Id)

                a_ee_t = True

                For Each cls_ee As Income2 In _employee.IncAL
                    If cls_ee.IdCoInc = cls.Id AndAlso cls_ee.Status = cEnum.Status.Active Then
                        ' _selectedId always ends as the id of the last selection handled, whether
                        ' it already existed or was new.
                        _selectedId = cls.Id
                        a_ee_t = False
                        Exit For
                    End If
                Next

                If a_ee_t = True Then
                    a_any_b = True
                    _selectedId = cls.Id
                    _employee.IncAL.Add(i_ee)
                    ' The list is re-sorted after each addition.
                    _employee.IncAL.Sort()
                    _benefitsPending = True
                End If

                If ac.rdoAll.Checked = True Then

                    Dim ss As String

                    ' Selects employees, other than this one, that have no aEmInc row for this
                    ' income in any status. Each of them gets a new item saved straight away.
                    ss = "SELECT aEm.Id FROM aEm WHERE aEm.Id NOT IN " & _
                        "(SELECT DISTINCT aEm.Id " & _
                        "FROM aEm LEFT JOIN aEmInc ON aEm.Id = aEmInc.IdEm " & _
                        "WHERE aEmInc.IdCoInc = " & i_ee.IdCoInc & ") " & _
                        "AND aEm.Id <> " & _employee.Id

                    Dim adp As New OleDbDataAdapter()
                    adp.SelectCommand = New OleDbCommand(ss, AppState.Company.Connection)
                    Dim tbl As New DataTable
                    adp.Fill(tbl)
                    For Each dr As DataRow In tbl.Rows
                        ' i_ee is reused here. It was already added to the list above, so only the
                        ' saved rows for other employees change.
                        i_ee = New Income2(CInt(dr.Item("Id")), cls.Id)
                        i_ee.Save()
                    Next

                End If

            Next
            ' The list is refreshed and the editor opened when any selected item was newly added.
            If a_any_b = True Then
                ' Reached only when at least one income was new. Overtime rates are recomputed,
                ' _hasUnsavedChanges is cleared, and the list is rebuilt before the editor opens
                ' on the list's current selection.
                _employee.IncAL.ApplyOvertimeRates()
                _hasUnsavedChanges = False
                PopulateIncomeList()
                EditSelectedIncome()
            End If
        End If

    End Sub


    Private Sub OnIncomeDoubleClick(ByVal x As Object, ByVal y As EventArgs) Handles lsvInc.DoubleClick, btnIncModify.Click
        EditSelectedIncome()
    End Sub

    ''' <summary>
    ''' Opens the income editor for the first selected row. On OK it refreshes the employee's
    ''' incomes and, if asked, copies chosen parts of the income to every other employee who has it.
    ''' </summary>
    Private Sub EditSelectedIncome()

        ' Variables
        Dim ss As String
        Dim i_ii As Integer
        Dim adp As OleDbDataAdapter
        Dim cb As OleDbCommandBuilder
        Dim ss_f As frmEmIncMod
        Dim ss_d_r As DialogResult
        Dim dt_d As DateTime
        Dim tbl As DataTable
        Dim dr As DataRow
        Dim dd_i As Integer
        Dim inc_ee As Income2 = Nothing
        Dim cls_sh As Income2
        Dim em As Employee

        If _basicDirty = True Then
            SaveIdentity()
        End If

        ' Nothing happens without a selection. Pending identity data is still saved first when
        ' _basicDirty is set.
        If lsvInc.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        ' Column 2 of the list holds the company income id, which is matched against IdCoInc. The
        ' Exit For leaves the match in inc_ee.
        i_ii = CInt(lsvInc.SelectedItems.Item(0).SubItems(2).Text)
        For Each inc_ee In _employee.IncAL
            If inc_ee.IdCoInc = i_ii Then
                _selectedId = i_ii
                Exit For
            End If
        Next

        ss = AppState.Company.GetSetting("Settings", "Automatic Last Raise", "False")
        ' A blank setting counts as "0", which is false. When the setting is on, the editor's
        ' raise date defaults to today; otherwise it defaults to the stored raise date.
        If ss = "" Then ss = "0"
        If CBool(ss) = True Then
            dt_d = Today
        Else
            dt_d = _employee.DateRaise
        End If

        ' The editor gets the single income plus both full lists, so it can work with the
        ' employee's other incomes and deductions.
        ss_f = New frmEmIncMod(_employee.Name.FormattedAs(cEnum.FormatName.First_MiddleInitial_Last), inc_ee, _employee.IncAL, _employee.DedAL, dt_d, _canEdit)

        ss_d_r = ss_f.ShowDialog(Me)
        If ss_d_r = Windows.Forms.DialogResult.OK Then
            ' Application.DoEvents processes pending window messages after the dialog closes and
            ' before the lists are recalculated.
            Application.DoEvents()
            ' Overtime rates are reapplied first, then BreakShiftCycles runs on the same list.
            _employee.IncAL.ApplyOvertimeRates()
            _employee.IncAL.BreakShiftCycles()

            ' A changed raise date is copied back, and _employmentLoaded is cleared so the
            ' employment fields count as stale.
            If ss_f.dtpDateRaise.Value <> _employee.DateRaise Then
                _employee.DateRaise = ss_f.dtpDateRaise.Value
                _employmentLoaded = False
            End If

            _benefitsPending = True

            PopulateIncomeList()

            If ss_f.rdoAll.Checked = True Then
                Cursor.Current = Cursors.WaitCursor

                ' Id is included so OleDbCommandBuilder can generate the update command for these
                ' rows. Only other employees' rows for the same income are loaded.
                ss = "SELECT Id, IdEm, Calculation, Rate, Basis, Flags " & _
                    "FROM aEmInc WHERE " & _
                    "IdCoInc = " & i_ii & " AND IdEm <> " & _employee.Id

                adp = New OleDbDataAdapter
                adp.SelectCommand = New OleDbCommand(ss, AppState.Company.Connection)
                cb = New OleDbCommandBuilder(adp)
                tbl = New DataTable

                adp.Fill(tbl)

                AppState.MainForm.ProgressStart("Updating Employees:", tbl.Rows.Count)
                dd_i = 0
                For Each dr In tbl.Rows
                    dd_i += 1
                    AppState.MainForm.ProgressUpdate(dd_i, "")
                    ' Each check box copies one part from the edited income: the calculation, the
                    ' rate with its basis, or the flag configuration.
                    If ss_f.chkAllCalculation.Checked = True Then
                        dr.Item("Calculation") = inc_ee.Calculation
                    End If
                    If ss_f.chkAllRate.Checked = True Then
                        dr.Item("Rate") = inc_ee.Rate
                        dr.Item("Basis") = inc_ee.Basis
                    End If
                    If ss_f.chkAllConfiguration.Checked = True Then
                        dr.Item("Flags") = inc_ee.Flags
                    End If
                Next
                ' One Update writes all the changed rows back in a single call.
                adp.Update(tbl)
                AppState.MainForm.ProgressEnd()

                ' Copied rates change overtime, so each affected employee is reloaded,
                ' recalculated and saved. This is skipped when shift data is copied, because the
                ' shift loop below already recalculates and saves.
                If ss_f.chkAllRate.Checked = True And ss_f.chkAllShift.Checked = False Then
                    AppState.MainForm.ProgressStart("Updating Employees:", dd_i)
                    dd_i = 0
                    For Each dr In tbl.Rows
                        dd_i += 1
                        AppState.MainForm.ProgressUpdate(dd_i, "")
                        em = New Employee(CInt(dr.Item("IdEm")), True)
                        em.IncAL.ApplyOvertimeRates()
                        em.SaveIncomeItems(AppState.Company.Connection)
                    Next
                End If

                If ss_f.chkAllShift.Checked = True Then
                    ' dd_i still holds the row count from the first pass, so it sizes the progress
                    ' bar.
                    AppState.MainForm.ProgressStart("Updating Employees:", dd_i)
                    dd_i = 0
                    For Each dr In tbl.Rows
                        dd_i += 1
                        AppState.MainForm.ProgressUpdate(dd_i, "")
                        em = New Employee(CInt(dr.Item("IdEm")), True)
                        ' Only the first matching income on each employee gets the shift income,
                        ' method and rate.
                        For Each cls_sh In em.IncAL
                            If cls_sh.IdCoInc = i_ii Then
                                cls_sh.ShiftIdCoInc = inc_ee.ShiftIdCoInc
                                cls_sh.ShiftMethod = inc_ee.ShiftMethod
                                cls_sh.ShiftRate = inc_ee.ShiftRate
                                Exit For
                            End If
                        Next
                        em.IncAL.ApplyOvertimeRates()
                        em.SaveIncomeItems(AppState.Company.Connection)
                    Next
                End If

            End If

        End If

        ' Runs on every path after a row was selected, including cancel, so the progress display
        ' and cursor are always reset.
        AppState.MainForm.ProgressEnd()
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Asks for confirmation and, if chosen, deletes the selected incomes from all other employees
    ''' in the database. This employee's items are only marked Deleted in memory.
    ''' </summary>
    Private Sub RemoveSelectedIncomes(ByVal x As Object, ByVal y As EventArgs) Handles btnIncDelete.Click

        ' Variables
        Dim lvi As ListViewItem
        Dim cls_dd As Income2
        Dim ss_ic As String = ""
        Dim m_b As Boolean

        If _basicDirty = True Then
            SaveIdentity()
        End If

        If lsvInc.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        ' With several rows selected the dialog shows "Multiple Incomes". With one row it shows
        ' that income's title.
        If lsvInc.SelectedItems.Count > 1 Then
            ss_ic = "Multiple Incomes"
            m_b = True
        Else
            lvi = lsvInc.SelectedItems.Item(0)
            Dim dd_i As Integer = CInt(lvi.SubItems(2).Text)
            For Each cls_dd In _employee.IncAL
                If cls_dd.IdCoInc = dd_i Then
                    ss_ic = cls_dd.Title
                    Exit For
                End If
            Next
            m_b = False
        End If

        Dim psel As New frmEmFacDel((cEnum.PayrollFactor.Income), _employee.Name.FormattedAs(cEnum.FormatName.First_MiddleInitial_Last), ss_ic, m_b)

        If psel.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' The rows of other employees are deleted at once, before anything happens to this
            ' employee's items.
            If psel.rdoAll.Checked = True Then
                Dim cmd As New OleDbCommand
                cmd.Connection = AppState.Company.Connection
                For Each lvi In lsvInc.SelectedItems
                    cmd.CommandText = "DELETE FROM aEmInc WHERE IdCoInc = " & CInt(lvi.SubItems(2).Text) & _
                        " AND IdEm <> " & _employee.Id
                    cmd.ExecuteNonQuery()
                Next
            End If
            For Each lvi In lsvInc.SelectedItems
                Dim i_ii As Integer = CInt(lvi.SubItems(2).Text)
                For Each cls_dd In _employee.IncAL
                    If cls_dd.IdCoInc = i_ii Then
                        ' Items are marked Deleted rather than removed. Every item with the
                        ' matching income id is marked.
                        cls_dd.Status = cEnum.Status.Deleted
                        _benefitsPending = True
                    End If
                Next
            Next
            PopulateIncomeList()

            _benefitsPending = True
        End If

    End Sub

    Private Sub OnIncomeListChanged(ByVal x As Object, ByVal y As EventArgs)
        ' Only marks the benefits as pending; no control is wired to it by a Handles clause here.
        _benefitsPending = True
    End Sub

    Private Sub OnDeductionListChanged(ByVal x As Object, ByVal y As EventArgs) Handles chkTaxFederal.CheckedChanged, _
        chkTaxState.CheckedChanged, chkTaxLocal.CheckedChanged
        ' The federal, state and local tax boxes only mark the deductions as changed.
        _deductionsChanged = True
    End Sub

#End Region

End Class
End Namespace
