' Edits one user's permissions for each active company, holding them in a cPermissions object for
' the selected company and writing them back through its Save method. LoadUser fills the company
' combo, loads the selected company with LoadData and then turns on event handling. Switching
' companies saves the current set before loading the next, and OK saves it once more. Simple
' permissions map to one checkbox each, while each grouped permission is kept as eight flags in a
' field array, one flag per group A to H. A summary checkbox shows whether none, all or some of
' the eight are set, and a group button opens a dialog to edit them one at a time; the mUseEvents
' flag stops handlers from acting while the code itself sets controls.
Imports System.Data.OleDb
Imports RenbeTix.Common
Imports RenbeTix.Support
Imports Reports

Namespace RenbeTix
''' <summary>
''' The form keeps one mUser for its whole life but rebuilds mPermissions each time LoadData runs.
''' After each load, the arrays and checkboxes describe the company that mPermissions was built for.
''' </summary>
Public Class frmUserPermissions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' While mUseEvents is False, the combo and checkbox handlers do nothing. It is cleared during
    ''' loading and around each CheckState change made by code, so those changes neither save data
    ''' nor overwrite group flags.
    ''' </summary>
    Private mUseEvents, mMiscFalg As Boolean
    Private mCode As Integer
    Private mUser As cUser
    ''' <summary>
    ''' Holds mUser's permission set for the company last loaded by LoadData. SavePermissions writes
    ''' the form's state into it and saves it, so it must be loaded before any save can run.
    ''' </summary>
    Private mPermissions As cPermissions
    ''' <summary>
    ''' Each grouped permission has eight flags, indexed 0 to 7 for groups A to H in the group
    ''' dialog. SavePermissions writes these arrays back, not the summary checkboxes.
    ''' </summary>
    Private mPyViewEmployee(7) As Boolean
    Private mPyModifyEmployee(7) As Boolean
    Private mPyEnterData(7) As Boolean
    Private mPyPrintChecks(7) As Boolean
    Private mPyProcessDD(7) As Boolean
    Private mPyEmployeeReports(7) As Boolean
    ''' <summary>
    ''' The recipient arrays use the same layout as the employee arrays but map to the permission
    ''' numbers 128 to 175.
    ''' </summary>
    Private mPaViewRecipient(7) As Boolean
    Private mPaModifyRecipient(7) As Boolean
    Private mPaEnterData(7) As Boolean
    Private mPaPrintChecks(7) As Boolean
    Private mPaProcessDD(7) As Boolean
    Private mPaRecipientReports(7) As Boolean

    ''' <summary>
    ''' Picks which grouped permission ShowIndividualGroups edits. The values only tell its cases
    ''' apart and are not cEnum.UserPermission numbers.
    ''' </summary>
    Private Enum ppPermissionsGroup
        PyViewEmployee = 1
        PyModifyEmployee = 2
        PyEnterData = 3
        PyPrintChecks = 4
        PyProcessDD = 5
        PyEmployeeReports = 6

        PaViewRecipient = 11
        PaModifyRecipient = 12
        PaEnterData = 13
        PaPrintChecks = 14
        PaProcessDD = 15
        PaRecipientReports = 16
    End Enum

    ''' <summary>
    ''' The caller passes in the user whose permissions this form edits, and this method sets up and
    ''' shows the form.
    ''' </summary>
    Friend Sub LoadUser(ByVal User As cUser)
        mUser = User
        lblUserNameData.Text = mUser.DisplayName
        ' The handler cbo_SelectedIndexChanged must not save while LoadCompanies sets the
        ' selection, because mPermissions has not been loaded yet.
        mUseEvents = False
        Call LoadCompanies()
        If cbo.Items.Count > 0 Then
            ' LoadCompanies selects the open company when it is in the list. Otherwise the first
            ' company is taken, so LoadData has a selected item to read.
            If cbo.SelectedIndex < 0 Then cbo.SelectedIndex = 0
            Me.Show()
            mUseEvents = True
            ' Events are already enabled at this point, and each Calc method that LoadData calls
            ' also leaves mUseEvents True.
            Call LoadData()
        Else
            ' An empty list means either no active company rows or a failed query, which
            ' LoadCompanies has already reported.
            MessageBox.Show("There are no companies to set permissions on", "No Company", _
            MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
            ' This path pops AppState.FormStack itself, the same step frmUserPermissions_Closed
            ' performs when the form closes.
            AppState.FormStack.Pop()
        End If
    End Sub

    Private Sub frmUserPermissions_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Closing the form through OK, Cancel or the window pops one entry from AppState.FormStack
        ' here.
        AppState.FormStack.Pop()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnOK.Click
        ' The selected combo item identifies the company being edited. SavePermissions writes into
        ' mPermissions, which LoadData built for this same company.
        Dim item As cListItem = CType(cbo.SelectedItem, cListItem)
        Call SavePermissions(item.Id, mUser.Id)
        ' This branch runs only when the edited user is the logged-on user and the edited company
        ' is the one currently open. In that case the company is set inactive, the company id of
        ' cVALSANEX.CurrentUser is cleared if that object exists, and the company is reopened with
        ' the permissions-set caller code.
        If (mUser.Id = AppState.User.Id) And (item.Id = AppState.Company.Id) Then
            AppState.Company.SetActive(False)
            If Not IsNothing(cVALSANEX.CurrentUser) Then cVALSANEX.CurrentUser.IdCompany = 0
            clsCMain.OpenCompany(cEnum.OpenCoCaller.ccuPermissionsSet, item.Id, "")
        End If
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Switching companies first saves the edits for the previous company, which mPermissions still
    ''' refers to, and then loads the newly selected one. During LoadUser's setup, mUseEvents is
    ''' False and nothing happens here.
    ''' </summary>
    Private Sub cbo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles cbo.SelectedIndexChanged
        If mUseEvents = True Then
            ' The company and user written are the ones mPermissions was created for in LoadData;
            ' the arguments passed here do not change that.
            Call SavePermissions(mCode, mUser.Id)
            Call LoadData()
        End If
    End Sub

    ''' <summary>
    ''' Fills the combo with active companies in ListPosition order and preselects the company
    ''' currently open. Any error is reported and leaves the list as far as it was filled. An empty
    ''' list makes LoadUser report that there are no companies.
    ''' </summary>
    Private Function LoadCompanies() As Boolean
        Dim SQL As String

        ' The status filter is the integer value of cEnum.CompanyStatus.csActive, joined into the
        ' SQL text.
        SQL = "SELECT * FROM aCompany " & _
               "WHERE Status = " & cEnum.CompanyStatus.csActive & " " & _
               "ORDER BY ListPosition"
        Try
            ' This uses the shared application connection, which is opened here and closed in
            ' Finally, so it is closed whether the read succeeds or fails.
            AppState.Program.Connection.Open()
            Dim cmdCompanies As New OleDbCommand(SQL, AppState.Program.Connection)
            Dim rdr As OleDbDataReader
            rdr = cmdCompanies.ExecuteReader
            cbo.DisplayMember = "Display"

            Dim CompanyId, TempIndex As Integer

            While rdr.Read
                CompanyId = rdr.Item("Id")
                ' Each item holds the company name for display through DisplayMember "Display",
                ' plus the company Id. Items.Add returns the new item's index, which is used to
                ' preselect the open company.
                TempIndex = cbo.Items.Add(New cListItem(rdr.Item("Name"), CompanyId))

                If CompanyId = AppState.Company.Id Then
                    cbo.SelectedIndex = TempIndex
                End If
            End While
            rdr.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If AppState.Program.Connection.State = ConnectionState.Open Then _
            AppState.Program.Connection.Close()
        End Try
    End Function

    ''' <summary>
    ''' Builds a new mPermissions for the selected company and copies it into the form. Simple
    ''' permissions go straight to their checkboxes. Each grouped permission fills its eight-flag
    ''' array, and then the matching Calc method sets its summary checkbox.
    ''' </summary>
    Private Sub LoadData()
        Dim CoId, I, J As Integer
        Dim item As cListItem = CType(cbo.SelectedItem, cListItem)
        CoId = item.Id

        ' Because a new cPermissions is built on each load, any edits not yet passed to
        ' SavePermissions are dropped. That is why cbo_SelectedIndexChanged saves before it calls
        ' here.
        mPermissions = New cPermissions _
            (AppState.Program.Connection, CoId, mUser.Id)

        chkOpenCompany.Checked = mPermissions.Checked(cEnum.UserPermission.OpenCompany)
        chkModifyCompany.Checked = mPermissions.Checked(cEnum.UserPermission.ModifyCompany)
        chkImportData.Checked = mPermissions.Checked(cEnum.UserPermission.ImportData)
        chkExportData.Checked = mPermissions.Checked(cEnum.UserPermission.ExportData)
        chkViewDeposits.Checked = mPermissions.Checked(cEnum.UserPermission.ViewDeposits)
        chkModifyDeposits.Checked = mPermissions.Checked(cEnum.UserPermission.ModifyDeposits)
        chkPrintDepositChecks.Checked = mPermissions.Checked(cEnum.UserPermission.PrintDepositChecks)
        chkBackupData.Checked = mPermissions.Checked(cEnum.UserPermission.BackupData)

        chkPyAgReports.Checked = mPermissions.Checked(cEnum.UserPermission.PyAgReports)
        chkPyListReports.Checked = mPermissions.Checked(cEnum.UserPermission.PyListReports)

        ' Each grouped permission takes eight consecutive cEnum.UserPermission values, one per
        ' group, and J minus the first value gives the array index. For example, J = 19 fills
        ' mPyViewEmployee(3), which is group D.
        For J = 16 To 23
            mPyViewEmployee(J - 16) = _
            mPermissions.Checked(CType(J, cEnum.UserPermission))
        Next
        ' The array must be filled before the Calc call, because Calc reads only the array.
        Call CalcViewEmployee()
        ' The group button is visible only when the company uses employee groups. Without it, the
        ' summary checkbox alone sets all eight flags.
        btnPyViewEmployee.Visible = mPermissions.UseEmGroups

        For J = 24 To 31
            mPyModifyEmployee(J - 24) = _
            mPermissions.Checked(CType(J, cEnum.UserPermission))
        Next
        Call CalcModifyEmployee()
        btnPyModifyEmployee.Visible = mPermissions.UseEmGroups

        For J = 32 To 39
            mPyEnterData(J - 32) = _
            mPermissions.Checked(CType(J, cEnum.UserPermission))
        Next
        Call CalcEmEnterData()
        btnPyEnterData.Visible = mPermissions.UseEmGroups

        For J = 40 To 47
            mPyPrintChecks(J - 40) = _
            mPermissions.Checked(CType(J, cEnum.UserPermission))
        Next
        Call CalcPrintChecks()
        btnPyPrintChecks.Visible = mPermissions.UseEmGroups

        For J = 48 To 55
            mPyProcessDD(J - 48) = _
            mPermissions.Checked(CType(J, cEnum.UserPermission))
        Next
        Call CalcProcessDD()
        btnPyProcessDD.Visible = mPermissions.UseEmGroups

        For J = 56 To 63
            mPyEmployeeReports(J - 56) = _
            mPermissions.Checked(CType(J, cEnum.UserPermission))
        Next
        Call CalcPyEmployeeReports()
        btnPyEmployeeReports.Visible = mPermissions.UseEmGroups

        ' The recipient-side report checkboxes are simple permissions, like the payroll report
        ' checkboxes above.
        chkPaAgReports.Checked = mPermissions.Checked(cEnum.UserPermission.PaAggregateReports)
        chkPaListReports.Checked = mPermissions.Checked(cEnum.UserPermission.PaListReports)

        ' Recipient permissions start at 128 and follow the same eight-per-permission layout,
        ' ending at 175 for recipient reports.
        For J = 128 To 135
            mPaViewRecipient(J - 128) = _
            mPermissions.Checked(CType(J, cEnum.UserPermission))
        Next
        Call CalcPaViewRecipient()
        ' Recipient group buttons depend on useRcGroups instead of UseEmGroups.
        btnPaViewRecipient.Visible = mPermissions.useRcGroups

        For J = 136 To 143
            mPaModifyRecipient(J - 136) = _
            mPermissions.Checked(CType(J, cEnum.UserPermission))
        Next
        Call CalcPaModifyRecipient()
        btnPaModifyRecipient.Visible = mPermissions.useRcGroups

        For J = 144 To 151
            mPaEnterData(J - 144) = _
            mPermissions.Checked(CType(J, cEnum.UserPermission))
        Next
        Call CalcPaEnterRcPayroll()
        btnPaEnterData.Visible = mPermissions.useRcGroups

        For J = 152 To 159
            mPaPrintChecks(J - 152) = _
            mPermissions.Checked(CType(J, cEnum.UserPermission))
        Next
        Call CalcPaPrintChecks()
        btnPaPrintChecks.Visible = mPermissions.useRcGroups

        For J = 160 To 167
            mPaProcessDD(J - 160) = _
            mPermissions.Checked(CType(J, cEnum.UserPermission))
        Next
        Call CalcPaProcessDD()
        btnPaProcessDD.Visible = mPermissions.useRcGroups

        For J = 168 To 175
            mPaRecipientReports(J - 168) = _
            mPermissions.Checked(CType(J, cEnum.UserPermission))
        Next
        Call CalcPaRecipientReports()
        btnPaRecipientReports.Visible = mPermissions.useRcGroups
    End Sub

    ''' <summary>
    ''' Sets the summary checkbox from the eight flags: no flags set gives Unchecked, all eight give
    ''' Checked, and any other count gives Indeterminate. For example, with groups A, C and F set,
    ''' Code is 3 and the box becomes Indeterminate.
    ''' </summary>
    Private Sub CalcViewEmployee()
        Dim Code, Id As Integer

        Code = 0
        For Id = 0 To 7
            If mPyViewEmployee(Id) Then
                Code += 1
            End If
        Next

        ' This stops chkPyViewEmployee_CheckedChanged from copying the box's Checked value over
        ' all eight flags, which would lose a partial selection.
        mUseEvents = False

        If Code = 0 Then
            chkPyViewEmployee.CheckState = CheckState.Unchecked
        ElseIf Code = 8 Then
            chkPyViewEmployee.CheckState = CheckState.Checked
        Else
            chkPyViewEmployee.CheckState = CheckState.Indeterminate
        End If
        ' Events are left enabled on exit, whatever their state was on entry.
        mUseEvents = True
    End Sub

    ''' <summary>
    ''' Works like CalcViewEmployee, applied to mPyModifyEmployee and chkPyModifyEmployee.
    ''' </summary>
    Private Sub CalcModifyEmployee()
        Dim Code, Id As Integer

        Code = 0
        For Id = 0 To 7
            If mPyModifyEmployee(Id) Then
                Code += 1
            End If
        Next

        mUseEvents = False

        If Code = 0 Then
            chkPyModifyEmployee.CheckState = CheckState.Unchecked
        ElseIf Code = 8 Then
            chkPyModifyEmployee.CheckState = CheckState.Checked
        Else
            chkPyModifyEmployee.CheckState = CheckState.Indeterminate
        End If
        mUseEvents = True
    End Sub

    ''' <summary>
    ''' Works like CalcViewEmployee, applied to mPyEnterData and chkPyEnterData.
    ''' </summary>
    Private Sub CalcEmEnterData()
        Dim Code, Id As Integer

        Code = 0
        For Id = 0 To 7
            If mPyEnterData(Id) Then
                Code += 1
            End If
        Next

        mUseEvents = False

        If Code = 0 Then
            chkPyEnterData.CheckState = CheckState.Unchecked
        ElseIf Code = 8 Then
            chkPyEnterData.CheckState = CheckState.Checked
        Else
            chkPyEnterData.CheckState = CheckState.Indeterminate
        End If
        mUseEvents = True
    End Sub

    ''' <summary>
    ''' Works like CalcViewEmployee, applied to mPyPrintChecks and chkPyPrintChecks.
    ''' </summary>
    Private Sub CalcPrintChecks()
        Dim Code, Id As Integer

        Code = 0
        For Id = 0 To 7
            If mPyPrintChecks(Id) Then
                Code += 1
            End If
        Next

        mUseEvents = False

        If Code = 0 Then
            chkPyPrintChecks.CheckState = CheckState.Unchecked
        ElseIf Code = 8 Then
            chkPyPrintChecks.CheckState = CheckState.Checked
        Else
            chkPyPrintChecks.CheckState = CheckState.Indeterminate
        End If
        mUseEvents = True
    End Sub

    ''' <summary>
    ''' Works like CalcViewEmployee, applied to mPyProcessDD and chkPyProcessDD.
    ''' </summary>
    Private Sub CalcProcessDD()
        Dim Code, Id As Integer

        Code = 0
        For Id = 0 To 7
            If mPyProcessDD(Id) Then
                Code += 1
            End If
        Next

        mUseEvents = False

        If Code = 0 Then
            chkPyProcessDD.CheckState = CheckState.Unchecked
        ElseIf Code = 8 Then
            chkPyProcessDD.CheckState = CheckState.Checked
        Else
            chkPyProcessDD.CheckState = CheckState.Indeterminate
        End If
        mUseEvents = True
    End Sub

    ''' <summary>
    ''' Works like CalcViewEmployee, applied to mPyEmployeeReports and chkPyEmployeeReports.
    ''' </summary>
    Private Sub CalcPyEmployeeReports()
        Dim Code, Id As Integer

        Code = 0
        For Id = 0 To 7
            If mPyEmployeeReports(Id) Then
                Code += 1
            End If
        Next

        mUseEvents = False

        If Code = 0 Then
            chkPyEmployeeReports.CheckState = CheckState.Unchecked
        ElseIf Code = 8 Then
            chkPyEmployeeReports.CheckState = CheckState.Checked
        Else
            chkPyEmployeeReports.CheckState = CheckState.Indeterminate
        End If
        mUseEvents = True
    End Sub

    ''' <summary>
    ''' Works like CalcViewEmployee, applied to mPaViewRecipient and chkPaViewRecipient.
    ''' </summary>
    Private Sub CalcPaViewRecipient()
        Dim Code, Id As Integer

        Code = 0
        For Id = 0 To 7
            If mPaViewRecipient(Id) Then
                Code += 1
            End If
        Next

        mUseEvents = False

        If Code = 0 Then
            chkPaViewRecipient.CheckState = CheckState.Unchecked
        ElseIf Code = 8 Then
            chkPaViewRecipient.CheckState = CheckState.Checked
        Else
            chkPaViewRecipient.CheckState = CheckState.Indeterminate
        End If
        mUseEvents = True
    End Sub

    ''' <summary>
    ''' Works like CalcViewEmployee, applied to mPaModifyRecipient and chkPaModifyRecipient.
    ''' </summary>
    Private Sub CalcPaModifyRecipient()
        Dim Code, Id As Integer

        Code = 0
        For Id = 0 To 7
            If mPaModifyRecipient(Id) Then
                Code += 1
            End If
        Next

        mUseEvents = False

        If Code = 0 Then
            chkPaModifyRecipient.CheckState = CheckState.Unchecked
        ElseIf Code = 8 Then
            chkPaModifyRecipient.CheckState = CheckState.Checked
        Else
            chkPaModifyRecipient.CheckState = CheckState.Indeterminate
        End If
        mUseEvents = True
    End Sub

    ''' <summary>
    ''' Works like CalcViewEmployee, applied to mPaEnterData and chkPaEnterData.
    ''' </summary>
    Private Sub CalcPaEnterRcPayroll()
        Dim Code, Id As Integer

        Code = 0
        For Id = 0 To 7
            If mPaEnterData(Id) Then
                Code += 1
            End If
        Next

        mUseEvents = False

        If Code = 0 Then
            chkPaEnterData.CheckState = CheckState.Unchecked
        ElseIf Code = 8 Then
            chkPaEnterData.CheckState = CheckState.Checked
        Else
            chkPaEnterData.CheckState = CheckState.Indeterminate
        End If
        mUseEvents = True
    End Sub

    ''' <summary>
    ''' Works like CalcViewEmployee, applied to mPaPrintChecks and chkPaPrintChecks.
    ''' </summary>
    Private Sub CalcPaPrintChecks()
        Dim Code, Id As Integer

        Code = 0
        For Id = 0 To 7
            If mPaPrintChecks(Id) Then
                Code += 1
            End If
        Next

        mUseEvents = False

        If Code = 0 Then
            chkPaPrintChecks.CheckState = CheckState.Unchecked
        ElseIf Code = 8 Then
            chkPaPrintChecks.CheckState = CheckState.Checked
        Else
            chkPaPrintChecks.CheckState = CheckState.Indeterminate
        End If
        mUseEvents = True
    End Sub

    ''' <summary>
    ''' Works like CalcViewEmployee, applied to mPaProcessDD and chkPaProcessDD.
    ''' </summary>
    Private Sub CalcPaProcessDD()
        Dim Code, Id As Integer

        Code = 0
        For Id = 0 To 7
            If mPaProcessDD(Id) Then
                Code += 1
            End If
        Next

        mUseEvents = False

        If Code = 0 Then
            chkPaProcessDD.CheckState = CheckState.Unchecked
        ElseIf Code = 8 Then
            chkPaProcessDD.CheckState = CheckState.Checked
        Else
            chkPaProcessDD.CheckState = CheckState.Indeterminate
        End If
        mUseEvents = True
    End Sub

    ''' <summary>
    ''' Works like CalcViewEmployee, applied to mPaRecipientReports and chkPaRecipientReports.
    ''' </summary>
    Private Sub CalcPaRecipientReports()
        Dim Code, Id As Integer

        Code = 0
        For Id = 0 To 7
            If mPaRecipientReports(Id) Then
                Code += 1
            End If
        Next

        mUseEvents = False

        If Code = 0 Then
            chkPaRecipientReports.CheckState = CheckState.Unchecked
        ElseIf Code = 8 Then
            chkPaRecipientReports.CheckState = CheckState.Checked
        Else
            chkPaRecipientReports.CheckState = CheckState.Indeterminate
        End If
        mUseEvents = True
    End Sub

    ''' <summary>
    ''' Copies the form's current state into mPermissions and saves it over the shared connection.
    ''' The target company and user come from mPermissions as LoadData created it.
    ''' </summary>
    Private Sub SavePermissions(ByVal CoId As Integer, ByVal UserId As Integer)
        Dim I As Integer

        ' Each simple permission takes its checkbox's Checked value directly.
        mPermissions.Checked(cEnum.UserPermission.OpenCompany) = chkOpenCompany.Checked
        mPermissions.Checked(cEnum.UserPermission.ModifyCompany) = chkModifyCompany.Checked
        mPermissions.Checked(cEnum.UserPermission.ImportData) = chkImportData.Checked
        mPermissions.Checked(cEnum.UserPermission.ExportData) = chkExportData.Checked

        mPermissions.Checked(cEnum.UserPermission.ViewDeposits) = chkViewDeposits.Checked
        mPermissions.Checked(cEnum.UserPermission.ModifyDeposits) = chkModifyDeposits.Checked
        mPermissions.Checked(cEnum.UserPermission.PrintDepositChecks) = chkPrintDepositChecks.Checked

        mPermissions.Checked(cEnum.UserPermission.BackupData) = chkBackupData.Checked

        mPermissions.Checked(cEnum.UserPermission.PyAgReports) = chkPyAgReports.Checked
        mPermissions.Checked(cEnum.UserPermission.PyListReports) = chkPyListReports.Checked

        ' Grouped permissions are read from the arrays rather than the summary checkboxes, because
        ' an Indeterminate box cannot show which groups are set. The index layout here mirrors the
        ' one in LoadData.
        For I = 16 To 23
            mPermissions.Checked(CType(I, cEnum.UserPermission)) = mPyViewEmployee(I - 16)
        Next
        For I = 24 To 31
            mPermissions.Checked(CType(I, cEnum.UserPermission)) = mPyModifyEmployee(I - 24)
        Next
        For I = 32 To 39
            mPermissions.Checked(CType(I, cEnum.UserPermission)) = mPyEnterData(I - 32)
        Next
        For I = 40 To 47
            mPermissions.Checked(CType(I, cEnum.UserPermission)) = mPyPrintChecks(I - 40)
        Next
        For I = 48 To 55
            mPermissions.Checked(CType(I, cEnum.UserPermission)) = mPyProcessDD(I - 48)
        Next
        For I = 56 To 63
            mPermissions.Checked(CType(I, cEnum.UserPermission)) = mPyEmployeeReports(I - 56)
        Next

        mPermissions.Checked(cEnum.UserPermission.PaAggregateReports) = chkPaAgReports.Checked
        mPermissions.Checked(cEnum.UserPermission.PaListReports) = chkPaListReports.Checked

        ' The recipient ranges 128 to 175 match the ones LoadData reads.
        For I = 128 To 135
            mPermissions.Checked(CType(I, cEnum.UserPermission)) = mPaViewRecipient(I - 128)
        Next
        For I = 136 To 143
            mPermissions.Checked(CType(I, cEnum.UserPermission)) = mPaModifyRecipient(I - 136)
        Next
        For I = 144 To 151
            mPermissions.Checked(CType(I, cEnum.UserPermission)) = mPaEnterData(I - 144)
        Next
        For I = 152 To 159
            mPermissions.Checked(CType(I, cEnum.UserPermission)) = mPaPrintChecks(I - 152)
        Next
        For I = 160 To 167
            mPermissions.Checked(CType(I, cEnum.UserPermission)) = mPaProcessDD(I - 160)
        Next
        For I = 168 To 175
            mPermissions.Checked(CType(I, cEnum.UserPermission)) = mPaRecipientReports(I - 168)
        Next

        ' Only this call sends the values to the database; the assignments above change
        ' mPermissions alone.
        mPermissions.Save(AppState.Program.Connection)

    End Sub

    ''' <summary>
    ''' Opens the group dialog for this permission, then recomputes the summary checkbox, since the
    ''' dialog may have changed the flags.
    ''' </summary>
    Private Sub btnPyViewEmployee_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPyViewEmployee.Click
        Call ShowIndividualGroups(ppPermissionsGroup.PyViewEmployee)
        Call CalcViewEmployee()
    End Sub

    Private Sub btnPyModifyEmployee_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPyModifyEmployee.Click
        Call ShowIndividualGroups(ppPermissionsGroup.PyModifyEmployee)
        Call CalcModifyEmployee()
    End Sub

    Private Sub btnPyEnterData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPyEnterData.Click
        Call ShowIndividualGroups(ppPermissionsGroup.PyEnterData)
        Call CalcEmEnterData()
    End Sub

    Private Sub btnPyPrintChecks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPyPrintChecks.Click
        Call ShowIndividualGroups(ppPermissionsGroup.PyPrintChecks)
        Call CalcPrintChecks()
    End Sub

    Private Sub btnPyProcessDD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPyProcessDD.Click
        Call ShowIndividualGroups(ppPermissionsGroup.PyProcessDD)
        Call CalcProcessDD()
    End Sub

    Private Sub btnPyEmployeeReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPyEmployeeReports.Click
        Call ShowIndividualGroups(ppPermissionsGroup.PyEmployeeReports)
        Call CalcPyEmployeeReports()
    End Sub


    ''' <summary>
    ''' The recipient buttons follow the same steps using the 1099-mode dialog.
    ''' </summary>
    Private Sub btnPaViewRecipient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaViewRecipient.Click
        Call ShowIndividualGroups(ppPermissionsGroup.PaViewRecipient)
        Call CalcPaViewRecipient()
    End Sub

    Private Sub btnPaModifyRecipient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaModifyRecipient.Click
        Call ShowIndividualGroups(ppPermissionsGroup.PaModifyRecipient)
        Call CalcPaModifyRecipient()
    End Sub

    Private Sub btnPaEnterData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaEnterData.Click
        Call ShowIndividualGroups(ppPermissionsGroup.PaEnterData)
        Call CalcPaEnterRcPayroll()
    End Sub

    Private Sub btnPaPrintChecks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaPrintChecks.Click
        Call ShowIndividualGroups(ppPermissionsGroup.PaPrintChecks)
        Call CalcPaPrintChecks()
    End Sub

    Private Sub btnPaProcessDD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaProcessDD.Click
        Call ShowIndividualGroups(ppPermissionsGroup.PaProcessDD)
        Call CalcPaProcessDD()
    End Sub

    Private Sub btnPaRecipientReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaRecipientReports.Click
        Call ShowIndividualGroups(ppPermissionsGroup.PaRecipientReports)
        Call CalcPaRecipientReports()
    End Sub

    ''' <summary>
    ''' Opens frmUserPermissionsGroup for one grouped permission and shows the user, the company and
    ''' the eight group flags. On OK, the edited flags go back into the matching field array; Cancel
    ''' leaves the array as it was.
    ''' </summary>
    Private Sub ShowIndividualGroups(ByVal PermissionGroup As ppPermissionsGroup)
        Dim frm As frmUserPermissionsGroup
        Dim Groups(7) As Boolean
        Dim CompanyId As Integer

        frm = Nothing
        CompanyId = CType(cbo.SelectedItem, cListItem).Id
        ' Each case creates the dialog for the selected company in either payroll or 1099 mode,
        ' sets its permission caption and points Groups at that permission's field array.
        Select Case PermissionGroup

            Case ppPermissionsGroup.PyViewEmployee
                frm = New frmUserPermissionsGroup(CompanyId, cEnum.ProgramMode.pmPayroll)
                frm.txtPermission.Text = "View Employee Setup"
                ' Arrays are reference types, so Groups now refers to the field array itself, and
                ' the writes after OK change that array in place.
                Groups = mPyViewEmployee
            Case ppPermissionsGroup.PyModifyEmployee
                frm = New _
                frmUserPermissionsGroup(CompanyId, cEnum.ProgramMode.pmPayroll)
                frm.txtPermission.Text = "Modify Employee Setup"
                Groups = mPyModifyEmployee
            Case ppPermissionsGroup.PyEnterData
                frm = New _
                frmUserPermissionsGroup(CompanyId, cEnum.ProgramMode.pmPayroll)
                frm.txtPermission.Text = "Enter Payroll/Leave Data"
                Groups = mPyEnterData
            Case ppPermissionsGroup.PyPrintChecks
                frm = New _
                frmUserPermissionsGroup(CompanyId, cEnum.ProgramMode.pmPayroll)
                frm.txtPermission.Text = "Print Payroll Checks"
                Groups = mPyPrintChecks
            Case ppPermissionsGroup.PyProcessDD
                frm = New _
                frmUserPermissionsGroup(CompanyId, cEnum.ProgramMode.pmPayroll)
                frm.txtPermission.Text = "Process Direct Deposit"
                Groups = mPyProcessDD
            Case ppPermissionsGroup.PyEmployeeReports
                frm = New _
                frmUserPermissionsGroup(CompanyId, cEnum.ProgramMode.pmPayroll)
                frm.txtPermission.Text = "View Individual Employee Reports"
                Groups = mPyEmployeeReports

            Case ppPermissionsGroup.PaViewRecipient
                frm = New _
                    frmUserPermissionsGroup(CompanyId, cEnum.ProgramMode.pm1099)
                frm.txtPermission.Text = "View Recipient Setup"
                Groups = mPaViewRecipient
            Case ppPermissionsGroup.PaModifyRecipient
                frm = New _
                    frmUserPermissionsGroup(CompanyId, cEnum.ProgramMode.pm1099)
                frm.txtPermission.Text = "Modify Recipient Setup"
                Groups = mPaModifyRecipient
            Case ppPermissionsGroup.PaEnterData
                frm = New _
                    frmUserPermissionsGroup(CompanyId, cEnum.ProgramMode.pm1099)
                frm.txtPermission.Text = "Enter Form 1099 Payroll Data"
                Groups = mPaEnterData
            Case ppPermissionsGroup.PaPrintChecks
                frm = New _
                    frmUserPermissionsGroup(CompanyId, cEnum.ProgramMode.pm1099)
                frm.txtPermission.Text = "Print Form 1099 Payroll Checks"
                Groups = mPaPrintChecks
            Case ppPermissionsGroup.PaProcessDD
                frm = New _
                    frmUserPermissionsGroup(CompanyId, cEnum.ProgramMode.pm1099)
                frm.txtPermission.Text = "Process Form 1099 Direct Deposit"
                Groups = mPaProcessDD
            Case ppPermissionsGroup.PaRecipientReports
                frm = New _
                    frmUserPermissionsGroup(CompanyId, cEnum.ProgramMode.pm1099)
                frm.txtPermission.Text = "View Individual Recipient Reports"
                Groups = mPaRecipientReports

        End Select

        frm.txtUser.Text = lblUserNameData.Text
        frm.txtCompany.Text = cbo.Text
        ' Dialog checkboxes A to H match array indexes 0 to 7.
        frm.chkGroupA.Checked = Groups(0)
        frm.chkGroupB.Checked = Groups(1)
        frm.chkGroupC.Checked = Groups(2)
        frm.chkGroupD.Checked = Groups(3)
        frm.chkGroupE.Checked = Groups(4)
        frm.chkGroupF.Checked = Groups(5)
        frm.chkGroupG.Checked = Groups(6)
        frm.chkGroupH.Checked = Groups(7)

        ' The flags are copied back only when the dialog returns OK.
        If frm.ShowDialog = DialogResult.OK Then

            Groups(0) = frm.chkGroupA.Checked
            Groups(1) = frm.chkGroupB.Checked
            Groups(2) = frm.chkGroupC.Checked
            Groups(3) = frm.chkGroupD.Checked
            Groups(4) = frm.chkGroupE.Checked
            Groups(5) = frm.chkGroupF.Checked
            Groups(6) = frm.chkGroupG.Checked
            Groups(7) = frm.chkGroupH.Checked

            ' Each case stores Groups back in the field that the first Select Case took it from.
            Select Case PermissionGroup
                Case ppPermissionsGroup.PyViewEmployee
                    mPyViewEmployee = Groups
                Case ppPermissionsGroup.PyModifyEmployee
                    mPyModifyEmployee = Groups
                Case ppPermissionsGroup.PyEnterData
                    mPyEnterData = Groups
                Case ppPermissionsGroup.PyPrintChecks
                    mPyPrintChecks = Groups
                Case ppPermissionsGroup.PyProcessDD
                    mPyProcessDD = Groups
                Case ppPermissionsGroup.PyEmployeeReports
                    mPyEmployeeReports = Groups

                Case ppPermissionsGroup.PaViewRecipient
                    mPaViewRecipient = Groups
                Case ppPermissionsGroup.PaModifyRecipient
                    mPaModifyRecipient = Groups
                Case ppPermissionsGroup.PaEnterData
                    mPaEnterData = Groups
                Case ppPermissionsGroup.PaPrintChecks
                    mPaPrintChecks = Groups
                Case ppPermissionsGroup.PaProcessDD
                    mPaProcessDD = Groups
                Case ppPermissionsGroup.PaRecipientReports
                    mPaRecipientReports = Groups

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Clicking the summary box sets all eight employee-view groups to its Checked state, and an
    ''' Indeterminate box counts as Checked. This runs only while mUseEvents is True, so the Calc
    ''' methods and loading do not trigger it.
    ''' </summary>
    Private Sub chkPyViewEmployee_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPyViewEmployee.CheckedChanged
        Dim J As Integer
        If mUseEvents Then
            For J = 0 To 7
                mPyViewEmployee(J) = chkPyViewEmployee.Checked
            Next
        End If
    End Sub

    ''' <summary>
    ''' Works like chkPyViewEmployee_CheckedChanged, for mPyModifyEmployee.
    ''' </summary>
    Private Sub chkPyModifyEmployee_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPyModifyEmployee.CheckedChanged
        Dim J As Integer
        If mUseEvents Then
            For J = 0 To 7
                mPyModifyEmployee(J) = chkPyModifyEmployee.Checked
            Next
        End If
    End Sub

    ''' <summary>
    ''' Works like chkPyViewEmployee_CheckedChanged, for mPyEnterData.
    ''' </summary>
    Private Sub chkPyEnterData_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPyEnterData.CheckedChanged
        Dim J As Integer
        If mUseEvents Then
            For J = 0 To 7
                mPyEnterData(J) = chkPyEnterData.Checked
            Next
        End If
    End Sub

    ''' <summary>
    ''' Works like chkPyViewEmployee_CheckedChanged, for mPyPrintChecks.
    ''' </summary>
    Private Sub chkPyPrintChecks_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPyPrintChecks.CheckedChanged
        Dim J As Integer
        If mUseEvents Then
            For J = 0 To 7
                mPyPrintChecks(J) = chkPyPrintChecks.Checked
            Next
        End If
    End Sub

    ''' <summary>
    ''' Works like chkPyViewEmployee_CheckedChanged, for mPyProcessDD.
    ''' </summary>
    Private Sub chkPyProcessDD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPyProcessDD.CheckedChanged
        Dim J As Integer
        If mUseEvents Then
            For J = 0 To 7
                mPyProcessDD(J) = chkPyProcessDD.Checked
            Next
        End If
    End Sub

    ''' <summary>
    ''' Works like chkPyViewEmployee_CheckedChanged, for mPyEmployeeReports.
    ''' </summary>
    Private Sub chkPyEmployeeReports_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPyEmployeeReports.CheckedChanged
        Dim J As Integer
        If mUseEvents Then
            For J = 0 To 7
                mPyEmployeeReports(J) = chkPyEmployeeReports.Checked
            Next
        End If
    End Sub

    ''' <summary>
    ''' Works like chkPyViewEmployee_CheckedChanged, for mPaViewRecipient.
    ''' </summary>
    Private Sub chkPaViewRecipient_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPaViewRecipient.CheckedChanged
        Dim J As Integer
        If mUseEvents Then
            For J = 0 To 7
                mPaViewRecipient(J) = chkPaViewRecipient.Checked
            Next
        End If
    End Sub

    ''' <summary>
    ''' Works like chkPyViewEmployee_CheckedChanged, for mPaModifyRecipient.
    ''' </summary>
    Private Sub chkPaModifyRecipient_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPaModifyRecipient.CheckedChanged
        Dim J As Integer
        If mUseEvents Then
            For J = 0 To 7
                mPaModifyRecipient(J) = chkPaModifyRecipient.Checked
            Next
        End If
    End Sub

    ''' <summary>
    ''' Works like chkPyViewEmployee_CheckedChanged, for mPaEnterData.
    ''' </summary>
    Private Sub chkPaEnterData_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPaEnterData.CheckedChanged
        Dim J As Integer
        If mUseEvents Then
            For J = 0 To 7
                mPaEnterData(J) = chkPaEnterData.Checked
            Next
        End If
    End Sub

    ''' <summary>
    ''' Works like chkPyViewEmployee_CheckedChanged, for mPaPrintChecks.
    ''' </summary>
    Private Sub chkPaPrintChecks_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPaPrintChecks.CheckedChanged
        Dim J As Integer
        If mUseEvents Then
            For J = 0 To 7
                mPaPrintChecks(J) = chkPaPrintChecks.Checked
            Next
        End If
    End Sub

    ''' <summary>
    ''' Works like chkPyViewEmployee_CheckedChanged, for mPaProcessDD.
    ''' </summary>
    Private Sub chkPaProcessDD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPaProcessDD.CheckedChanged
        Dim J As Integer
        If mUseEvents Then
            For J = 0 To 7
                mPaProcessDD(J) = chkPaProcessDD.Checked
            Next
        End If
    End Sub

    ''' <summary>
    ''' Works like chkPyViewEmployee_CheckedChanged, for mPaRecipientReports.
    ''' </summary>
    Private Sub chkPaRecipientReports_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPaRecipientReports.CheckedChanged
        Dim J As Integer
        If mUseEvents Then
            For J = 0 To 7
                mPaRecipientReports(J) = chkPaRecipientReports.Checked
            Next
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelp.Click
        Call ShowHelp()
    End Sub

    Private Sub FPForm_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the help request handled stops it from being passed on, and the Help button's
        ' topic is shown instead.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        ' Opens the "SysUserMod" help topic with the main form as owner.
        cGen.ShowHelpTopic(AppState.MainForm, "SysUserMod")
    End Sub


End Class
End Namespace
