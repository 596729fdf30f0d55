' Handles the deduction, leave, direct deposit, job, custom input and education parts of the
' employee form. Each add or edit handler opens a dialog, changes the in-memory lists on _employee
' (DedAL, LvAL, DDAL, EdAL), sets a change flag and rebuilds the matching ListView. The "all
' employees" options write other employees' rows straight to the database through the company
' connection, apart from the form's own save. ListView rows are matched back to records by a
' hidden id column: column 2 for deductions, column 3 for leaves, and column 0 (the record's
' Index) for direct deposits. That is why RefreshDirectDeposits renumbers Index before any row is
' looked up.
Imports RenbeTix.Support.cEnum, RenbeTix.Support.cGen

#Region " frmEmGen "
Namespace RenbeTix
Partial Public Class frmEmMod
    Inherits System.Windows.Forms.Form

#Region " Variables "

#End Region

#Region " Deductions "
    ''' <summary>
    ''' Adds each deduction picked in the selection dialog unless the employee already has a Current
    ''' entry with the same IdCoDed. An entry with any other status, such as Deleted, does not block
    ''' a new one. With the all-employees option, the deduction is also inserted for every other
    ''' employee who has no aEmDed row for it.
    ''' </summary>
    Private Sub AddDeductions(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDedAdd.Click
        Dim fac As New EmployeeSelectForm(PayrollFactor.Deduction)
        ' Cancelling returns before the wait cursor is set, so nothing needs to be undone.
        If fac.ShowDialog(Me) <> DialogResult.OK Then Return
        ' Repaints the form after the dialog closes, before the possibly long database work
        ' begins.
        Me.Refresh()
        Cursor.Current = Cursors.WaitCursor
        Dim ded As Reports.EmployeeDeduction
        Dim m As cListItem
        Dim newded As Boolean
        ' anyded is set when any selected item was added, so the list refresh and editor below run.
        Dim anyded As Boolean
        For Each m In fac.lst.SelectedItems
            ' Built before the duplicate check because its IdCoDed also feeds the all-employees
            ' query, even when it is not added to the list.
            ded = New Reports.EmployeeDeduction(_employee.Id, m.Id)
            newded = True
            For Each d As Reports.EmployeeDeduction In _employee.DedAL
                If d.IdCoDed = m.Id AndAlso d.Status = Status.Current Then
                    ' _selectedId is set whether or not the item is new, so it ends up holding the
                    ' id of the last processed item.
                    _selectedId = m.Id
                    newded = False
                    Exit For
                End If
            Next
            If newded Then
                anyded = True
                _selectedId = m.Id
                _employee.DedAL.Add(ded)
                _employee.DedAL.Sort()
                _deductionsChanged2 = True
            End If
            ' This is checked once per selected item, so each picked deduction gets its own query
            ' and inserts.
            If fac.rdoAll.Checked Then ' apply to all employees
                ' Picks employees with no aEmDed row of any status for this IdCoDed, leaving out
                ' the current employee, whose entry goes through DedAL. Example: employees 1, 2
                ' and 3, current 1, and employee 2 already has a row; only employee 3 is returned.
                Dim psql As String = "SELECT aEm.Id " & _
                                     "FROM aEm " & _
                                     "WHERE aEm.Id NOT IN " & _
                                     "(SELECT DISTINCT aEm.Id " & _
                                        "FROM aEm LEFT JOIN aEmDed ON aEm.Id = aEmDed.IdEm " & _
                                        "WHERE aEmDed.IdCoDed = " & ded.IdCoDed & ") " & _
                                     "AND aEm.Id <> " & _employee.Id
                Dim dan As New OleDb.OleDbDataAdapter
                dan.SelectCommand = New OleDb.OleDbCommand(psql, Reports.AppState.Company.Connection)
                Dim dta As New DataTable
                dan.Fill(dta)
                Dim intCount As Integer = 0
                ' The progress bar is sized to the number of employees found for this item.
                Reports.AppState.MainForm.ProgressStart("Working", dta.Rows.Count)
                For Each r As DataRow In dta.Rows
                    intCount += 1
                    Reports.AppState.MainForm.ProgressUpdate(intCount, "")
                    ded = New Reports.EmployeeDeduction(r("Id"), m.Id)
                    ' Each insert is written immediately and does not wait for the form to be
                    ' saved.
                    ded.Insert()
                Next
            End If
        Next
        ' Runs once after all items, whether or not any progress bar was started.
        Reports.AppState.MainForm.ProgressEnd()
        Cursor.Current = Cursors.Default
        If anyded Then
            Me._deductionsDirty = False
            Me.RefreshDeductionList()
            ' Opens the editor on whichever row the refresh left selected.
            Me.EditDeduction()
        End If
    End Sub

    Private Sub OnDeductionsActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDedModify.Click, lsvDed.DoubleClick
        Me.EditDeduction()
    End Sub
    ''' <summary>
    ''' Opens frmEmDedMod on the DedAL entry whose IdCoDed equals column 2 of the first selected
    ''' row. The whole DedAL is passed along with it.
    ''' </summary>
    Private Sub EditDeduction()
        ' Unsaved identity changes are written before the selection is read.
        If Me._basicDirty Then Me.SaveIdentity()
        If lsvDed.SelectedItems.Count = 0 Then Exit Sub
        ' Column 2 holds the IdCoDed as text; it is converted to Integer by the assignment.
        Dim iddis As Integer = lsvDed.SelectedItems(0).SubItems(2).Text
        Dim ded As Reports.EmployeeDeduction = Nothing
        For Each ded In _employee.DedAL
            If ded.IdCoDed = iddis Then
                _selectedId = iddis
                Exit For
            End If
        Next
        Dim fac As New frmEmDedMod(_employee.Name.FormattedAs(cEnum.FormatName.FullNameReverseMiddle), ded, _employee.DedAL, _canEdit)
        If fac.ShowDialog(Me) = DialogResult.OK Then
            ' Lets the form repaint once the dialog closes, before the list is rebuilt.
            Application.DoEvents()
            Me._deductionsChanged2 = True
            Me.RefreshDeductionList()
        End If
        ' Resets the progress bar and cursor whatever the dialog returned, including after
        ' AddDeductions' long inserts.
        Reports.AppState.MainForm.ProgressEnd()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Confirms with frmEmFacDel, naming the single deduction's title or "Multiple Deductions". On
    ''' OK, matching DedAL entries are marked Deleted instead of removed. With the all-employees
    ''' option, other employees' aEmDed rows for each selected deduction are deleted directly.
    ''' </summary>
    Private Sub DeleteDeduction(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDedDelete.Click
        Dim ps As String = ""
        ' SaveIdentity runs before the empty-selection check, so it runs even when nothing is
        ' selected.
        If Me._basicDirty Then Me.SaveIdentity()
        Dim cmd As New OleDb.OleDbCommand
        cmd.Connection = Reports.AppState.Company.Connection
        If lsvDed.SelectedItems.Count = 0 Then Exit Sub
        Dim multiple As Boolean
        If lsvDed.SelectedItems.Count > 1 Then
            ps = "Multiple Deductions"
            multiple = True
        Else
            Dim lvi As ListViewItem = lsvDed.SelectedItems(0)
            Dim iddis As Integer = lvi.SubItems(2).Text
            Dim ded As Reports.EmployeeDeduction
            For Each ded In _employee.DedAL
                If ded.IdCoDed = iddis Then
                    ps = ded.Title
                    Exit For
                End If
            Next
            multiple = False
        End If
        Dim fac As New frmEmFacDel(PayrollFactor.Deduction, _employee.Name.FormattedAs(cEnum.FormatName.FullNameReverseMiddle), ps, multiple)
        If fac.ShowDialog(Me) = DialogResult.OK Then
            If fac.rdoAll.Checked Then
                For Each lvi As ListViewItem In lsvDed.SelectedItems
                    ' Removes other employees' rows regardless of their status; the current
                    ' employee's entry is handled through its status in DedAL.
                    cmd.CommandText = "DELETE FROM aEmDed " & _
                                      "WHERE IdCoDed = " & CInt(lvi.SubItems(2).Text) & _
                                      " AND IdEm <> " & _employee.Id
                    cmd.ExecuteNonQuery()
                Next
            End If
            For Each lvi As ListViewItem In lsvDed.SelectedItems
                Dim iddis As Integer = lvi.SubItems(2).Text
                Dim dis As Reports.EmployeeDeduction
                ' There is no Exit For, so every DedAL entry with this IdCoDed becomes Deleted,
                ' including older entries with other statuses.
                For Each dis In _employee.DedAL
                    If dis.IdCoDed = iddis Then
                        dis.Status = Status.Deleted
                    End If
                Next
            Next
            Me.RefreshDeductionList()
            _deductionsChanged2 = True
        End If
    End Sub

    ''' <summary>
    ''' Adds each leave type picked in the selection dialog unless LvAL already holds one with the
    ''' same IdCoLv whose status is Current or New_. The all-employees option inserts it for every
    ''' other employee lacking any aEmLv row for it, with no progress bar here.
    ''' </summary>
    Private Sub AddLeaveTypes(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLvAdd.Click
        ' add a leave
        Dim fac As New EmployeeSelectForm(PayrollFactor.EmployeeLeave)
        If fac.ShowDialog(Me) = DialogResult.OK Then
            Dim m As cListItem
            Dim newinc As Boolean
            Dim anyinc As Boolean
            For Each m In fac.lst.SelectedItems
                Dim inc As New Reports.EmployeeLeave(_employee.Id, m.Id)
                newinc = True
                For Each i As Reports.EmployeeLeave In _employee.LvAL
                    If i.IdCoLv = m.Id AndAlso (i.Status = Status.Current Or i.Status = Status.New_) Then
                        _selectedId = m.Id
                        newinc = False
                        Exit For
                    End If
                Next
                If newinc Then
                    anyinc = True
                    _selectedId = m.Id
                    _employee.LvAL.Add(inc)
                    _employee.LvAL.Sort()
                    ' _isFedAlien is the flag this region sets whenever LvAL changes; DeleteLeave
                    ' sets it too.
                    _isFedAlien = True
                End If
                If fac.rdoAll.Checked Then ' apply to all employees
                    ' Same selection as in AddDeductions, against aEmLv: other employees with no
                    ' row of any status for this IdCoLv.
                    Dim psql As String = "SELECT aEm.Id " & _
                                         "FROM aEm " & _
                                         "WHERE aEm.Id NOT IN " & _
                                         "(SELECT DISTINCT aEm.Id " & _
                                            "FROM aEm LEFT JOIN aEmLv ON aEm.Id = aEmLv.IdEm " & _
                                            "WHERE aEmLv.IdCoLv = " & inc.IdCoLv & ") " & _
                                         "AND aEm.Id <> " & _employee.Id
                    Dim dan As New OleDb.OleDbDataAdapter
                    dan.SelectCommand = New OleDb.OleDbCommand(psql, Reports.AppState.Company.Connection)
                    Dim dta As New DataTable
                    dan.Fill(dta)
                    For Each r As DataRow In dta.Rows
                        inc = New Reports.EmployeeLeave(r("Id"), m.Id)
                        inc.Insert()
                    Next
                End If
            Next
            If anyinc Then
                ' _isDeductionChanged is cleared before the list is rebuilt and the new leave is
                ' opened for editing.
                Me._isDeductionChanged = False
                Me.RefreshLeaveList()
                Me.EditLeave()
            End If
        End If
    End Sub

    Private Sub OnLeavesActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLvModify.Click, lsvLv.DoubleClick
        ' modify a leave 
        Me.EditLeave()
    End Sub
    ''' <summary>
    ''' Opens frmEmLvMod on the LvAL entry whose IdCoLv equals column 3 of the first selected row.
    ''' If the user then picks the all-employees option, the ticked fields are copied from that
    ''' entry to every other employee's aEmLv row for the same IdCoLv.
    ''' </summary>
    Private Sub EditLeave()
        If Me._basicDirty Then Me.SaveIdentity()
        ' Reads SelectedItems(0), so a row must be selected before this is called.
        Dim id As Integer = lsvLv.SelectedItems(0).SubItems(3).Text
        Dim lv As Reports.EmployeeLeave = Nothing
        For Each lv In _employee.LvAL
            If lv.IdCoLv = id Then
                _selectedId = id
                Exit For
            End If
        Next
        Dim fac1 As New frmEmLvMod(_employee.Name.FormattedAs(cEnum.FormatName.FullNameReverseMiddle), lv, _canEdit)
        If fac1.ShowDialog(Me) = DialogResult.OK Then
            _benefitsPending = True
            Me.RefreshLeaveList() ' reload selected item # to handle potential label change resulting from LeaveState changes
            ' ask user if changes should propagate to other employees
            If fac1.rdoAll.Checked Then
                Dim ps As String
                ' Id is selected so that the OleDbCommandBuilder has a key column for the UPDATE
                ' statements it generates on dan.Update.
                ps = "SELECT Id, BeginningBalance, Rate, MaxBalance, MaxCarryOver, AccrueDate "
                ps &= "FROM aEmLv "
                ps &= "WHERE IdCoLv = " & id & " "
                ps &= "AND IdEm <> " & _employee.Id
                Dim dan As New OleDb.OleDbDataAdapter
                dan.SelectCommand = New OleDb.OleDbCommand(ps, Reports.AppState.Company.Connection)
                Dim cmb As New OleDb.OleDbCommandBuilder(dan)
                Dim dta As New DataTable
                dan.Fill(dta)
                For Each r As DataRow In dta.Rows
                    ' Each checkbox decides one field, and unticked fields keep the other
                    ' employee's own value. Example: with only chkEarn ticked, only Rate is
                    ' overwritten.
                    If fac1.chkBeginningBalance.Checked Then r("BeginningBalance") = lv.BeginningBalance
                    If fac1.chkEarn.Checked Then r("Rate") = lv.Rate
                    If fac1.chkMaxBalance.Checked Then r("MaxBalance") = lv.MaxBalance
                    If fac1.chkMaxCarryOver.Checked Then r("MaxCarryOver") = lv.MaxCarryOver
                    If fac1.chkAccrueDate.Checked Then r("AccrueDate") = lv.AccrueDate
                Next
                ' Writes back only the rows changed in the loop above.
                dan.Update(dta)
            End If
        End If
    End Sub

    ''' <summary>
    ''' For each selected leave type, removes it from employees who never had it in a final pay run
    ''' and marks it Invalid for those who did. Other employees are changed directly in aEmLv when
    ''' the all-employees option is chosen. The current employee is changed through the statuses in
    ''' LvAL.
    ''' </summary>
    Private Sub DeleteLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLvDelete.Click
        ' delete a leave
        Dim ps As String = ""
        Dim cmd As OleDb.OleDbCommand
        Dim dan As OleDb.OleDbDataAdapter
        Dim multiple As Boolean

        Cursor.Current = Cursors.WaitCursor
        If Me._basicDirty Then Me.SaveIdentity()
        If lsvLv.SelectedItems.Count = 0 Then Exit Sub
        ' The first row's IdCoLv is only used to find the title for the single-selection message;
        ' the loops below reread it per row.
        Dim iddis As Integer = lsvLv.SelectedItems(0).SubItems(3).Text
        If lsvLv.SelectedItems.Count > 1 Then
            ps = "Multiple Leave Types"
            multiple = True
        Else
            Dim inc As Reports.EmployeeLeave
            For Each inc In _employee.LvAL
                If inc.IdCoLv = iddis Then
                    ps = inc.Title
                    Exit For
                End If
            Next
            multiple = False
        End If
        Dim fac As New frmEmFacDel(PayrollFactor.EmployeeLeave, _employee.Name.FormattedAs(cEnum.FormatName.FullNameReverseMiddle), ps, multiple)
        If fac.ShowDialog(Me) = DialogResult.OK Then
            cmd = New OleDb.OleDbCommand
            cmd.Connection = Reports.AppState.Company.Connection
            If fac.rdoAll.Checked Then
                For Each lvi As ListViewItem In lsvLv.SelectedItems
                    ' cmd is reused: its text is first the select that fills dta, then each delete
                    ' or update. That is why the select text is rebuilt at the top of each pass.
                    iddis = lvi.SubItems(3).Text
                    cmd.CommandText = "SELECT Id, IdEm FROM aEmLv " & _
                                      "WHERE IdCoLv = " & iddis & _
                                      " AND IdEm <> " & _employee.Id
                    dan = New OleDb.OleDbDataAdapter(cmd)
                    Dim dta As New DataTable
                    dan.Fill(dta)
                    For Each r As DataRow In dta.Rows
                        ' Example: another employee's leave that appears in one final pay run
                        ' gives a count of 1, so the row is set to Invalid and kept rather than
                        ' deleted.
                        If Me.IsLeaveUnused(iddis, r("IdEm")) Then
                            cmd.CommandText = "DELETE FROM aEmLv WHERE Id = " & r("Id")
                            cmd.ExecuteNonQuery()
                        Else
                            ' Status = 2 = Invalid
                            cmd.CommandText = "UPDATE aEmLv SET Status = " & Status.Invalid & " " & _
                                              "WHERE Id = " & r("Id")
                            cmd.ExecuteNonQuery()
                        End If
                    Next
                Next
            End If
            For Each lvi As ListViewItem In lsvLv.SelectedItems
                iddis = lvi.SubItems(3).Text
                For Each inc As Reports.EmployeeLeave In _employee.LvAL
                    If inc.IdCoLv = iddis Then
                        ' Applies the same used-or-unused rule to the current employee, but only
                        ' in memory, until the form saves.
                        If Me.IsLeaveUnused(inc.IdCoLv, _employee.Id) Then
                            inc.Status = Status.Deleted
                        Else
                            inc.Status = Status.Invalid
                        End If
                        _isFedAlien = True
                    End If
                Next
            Next
            Me.RefreshLeaveList()
            _isFedAlien = True
        End If
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Counts aPyLv rows joined to aPy with Status Final for this leave type and employee. It
    ''' returns True only when that count is zero.
    ''' </summary>
    Private Function IsLeaveUnused(ByVal idCoLv As Integer, ByVal idEm As Integer) As Boolean
        Dim cmd As New OleDb.OleDbCommand
        cmd.Connection = Reports.AppState.Company.Connection
        cmd.CommandText = "SELECT COUNT(*) " & _
                          "FROM aPy INNER JOIN aPyLv ON aPy.Id = aPyLv.IdPy " & _
                          "WHERE Status = " & Status.Final & " " & _
                          "AND IdCoLv = " & idCoLv & " " & _
                          "AND IdEm = " & idEm
        If CInt(cmd.ExecuteScalar) = 0 Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Creates a direct deposit record for this employee and adds it to DDAL only if the dialog
    ''' returns OK, so cancelling leaves DDAL unchanged.
    ''' </summary>
    Private Sub AddDirectDeposit(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDDAdd.Click
        If Me._basicDirty Then Me.SaveIdentity()
        Dim dep As New Reports.DirectDepositRecord(_employee.Id)
        Dim fac As New frmEmDDMod(_employee.Name.FormattedAs(cEnum.FormatName.FullNameReverse), dep, _canEdit)
        If fac.ShowDialog(Me) = DialogResult.OK Then
            ' _currentPage holds the count of all DDAL records, deleted ones included, from the
            ' last RefreshDirectDeposits. Example: with 2 records, the new one gets Index 3 and
            ' ListPosition 1003.
            _currentPage += 1
            dep.Index = _currentPage
            dep.ListPosition = _currentPage + 1000
            _employee.DDAL.Add(dep)
            Me.RefreshDirectDeposits()
            _directDepositDirty = True
        End If
    End Sub

    Private Sub OnDirectDepositSelected(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDDModify.Click
        ' modify an employee direct payroll deposit
        Me.EditDirectDeposit()
    End Sub
    ''' <summary>
    ''' Finds the DDAL record whose Index equals column 0 of the first selected row; this requires a
    ''' selected row.
    ''' </summary>
    Private Sub EditDirectDeposit()
        Dim id As Integer

        Dim dep As Reports.DirectDepositRecord = Nothing

        If Me._basicDirty Then Me.SaveIdentity()
        id = lsvDD.SelectedItems(0).SubItems(0).Text
        For Each dep In _employee.DDAL
            If dep.Index = id Then Exit For
        Next
        Dim fac As New frmEmDDMod(_employee.Name.FormattedAs(cEnum.FormatName.FullNameReverse), dep, _canEdit)
        If fac.ShowDialog(Me) = DialogResult.OK Then
            _directDepositDirty = True
            Me.RefreshDirectDeposits()
        End If
    End Sub

    ''' <summary>
    ''' Renumbers Index from 1 over every DDAL record in list order, deleted ones included, but
    ''' shows only Current records. Shown numbers can therefore skip. Example: A Current, B Deleted,
    ''' C Current gives rows 1 and 3. A Rate of -1 is shown as "BALANCE"; any other rate is shown
    ''' with two decimals.
    ''' </summary>
    Private Sub RefreshDirectDeposits()
        lsvDD.Items.Clear()
        _currentPage = 0
        For Each dep As Reports.DirectDepositRecord In _employee.DDAL
            _currentPage += 1
            dep.Index = _currentPage
            If dep.Status = Status.Current Then
                Dim lvi As New ListViewItem
                lvi.SubItems(0).Text = dep.Index
                lvi.SubItems.Add(dep.BankACH)
                lvi.SubItems.Add(dep.Account)
                Dim strRate As String
                If dep.Rate = -1 Then ' flag for balance
                    strRate = "BALANCE"
                Else
                    strRate = Format(dep.Rate, "0.00")
                End If
                lvi.SubItems.Add(strRate)
                lsvDD.Items.Add(lvi)
            End If
        Next
        'enable/disable buttons according to the state of listview
        If lsvDD.Items.Count > 0 Then
            ' Selecting the first row gives the modify, delete and move handlers a
            ' SelectedItems(0) to read.
            lsvDD.Items(0).Selected = True
            btnDDModify.Enabled = True
            btnDDDelete.Enabled = _canEdit
            rptDDUp.Enabled = _canEdit
            rptDDDown.Enabled = _canEdit
        Else
            btnDDModify.Enabled = False
            btnDDDelete.Enabled = False
            rptDDUp.Enabled = False
            rptDDDown.Enabled = False
        End If
        ' The add button depends only on _canEdit, not on whether the list has rows.
        btnDDAdd.Enabled = _canEdit
        'make the listview wider so the vertical scrollbar wont cover any item detail
        If lsvDD.Items.Count > 9 Then
            lsvDD.Width = pnlDDSize.Width + 25
        Else
            lsvDD.Width = pnlDDSize.Width
        End If
    End Sub

    ''' <summary>
    ''' The moved row's record goes just before or after the record of the row it passed, so DDAL
    ''' keeps the ListView order and a later RefreshDirectDeposits rebuilds the list as shown.
    ''' </summary>
    Private Sub MoveDirectDepositUp() Handles rptDDUp.Click
        Dim index As Integer
        Dim item As System.Windows.Forms.ListViewItem
        ' SelectedItems(0) requires a selected row; RefreshDirectDeposits selects the first row
        ' whenever there is one.
        index = lsvDD.SelectedItems(0).Index
        If index < 0 Then Exit Sub
        item = lsvDD.SelectedItems(0) ' store this item for a while
        ' On the top row the new index is -1, so the else branch beeps and nothing moves.
        index -= 1
        If index >= 0 Then
            lsvDD.Items.RemoveAt(lsvDD.SelectedItems(0).Index) ' remove this item 
            lsvDD.Items.Insert(index, item) ' re-insert at new place
            lsvDD.Items(index).Selected = True ' reselect the moved item
            ' The row now below the moved one is the row it passed; 0 places the moved record
            ' before that row's record.
            MoveDirectDepositRecord(item, lsvDD.Items(index + 1), 0)
        Else
            Beep()
        End If
        ' Set even when the move was refused with a beep.
        _directDepositDirty = True ' flag for change
    End Sub

    Private Sub MoveDirectDepositDown() Handles rptDDDown.Click
        Dim index As Integer
        Dim item As System.Windows.Forms.ListViewItem
        index = lsvDD.SelectedItems(0).Index
        If index < 0 Then Exit Sub
        item = lsvDD.SelectedItems(0) ' store this item for a while
        index += 1
        ' On the bottom row the new index equals Items.Count, so the else branch beeps.
        If index <= lsvDD.Items.Count - 1 Then
            lsvDD.Items.RemoveAt(lsvDD.SelectedItems(0).Index) ' remove this item 
            lsvDD.Items.Insert(index, item) ' re-insert at new place
            lsvDD.Items(index).Selected = True ' reselect the moved item
            ' The row now above is the one passed; 1 places the moved record after that row's
            ' record.
            MoveDirectDepositRecord(item, lsvDD.Items(index - 1), 1)
        Else
            Beep()
        End If
        _directDepositDirty = True ' flag for change
    End Sub
    ''' <summary>
    ''' Puts the record of a moved row just before (after = 0) or after (after = 1) the record of
    ''' the row it passed. Column 0 of each row shows its record's Index.
    ''' </summary>
    Private Sub MoveDirectDepositRecord(ByVal moved As ListViewItem, ByVal passed As ListViewItem, ByVal after As Integer)
        Dim movedDep As Reports.DirectDepositRecord = Nothing
        Dim passedDep As Reports.DirectDepositRecord = Nothing
        ' Index values are not renumbered until RefreshDirectDeposits runs, so column 0 still
        ' matches the records after earlier moves.
        For Each dep As Reports.DirectDepositRecord In _employee.DDAL
            If dep.Index = CInt(moved.SubItems(0).Text) Then movedDep = dep
            If dep.Index = CInt(passed.SubItems(0).Text) Then passedDep = dep
        Next
        ' The record is removed first, so IndexOf runs on the shortened list. Example: [A,B,C],
        ' moving C up past B: removing C gives [A,B], then IndexOf(B)=1 plus 0 gives [A,C,B].
        ' Moving A down past B: removing A gives [B,C], then IndexOf(B)=0 plus 1 gives [B,A,C].
        _employee.DDAL.Remove(movedDep)
        _employee.DDAL.Insert(_employee.DDAL.IndexOf(passedDep) + after, movedDep)
    End Sub
    ''' <summary>
    ''' Marks the first DDAL record whose Index equals column 0 as Deleted. The refresh then hides
    ''' it and renumbers every Index.
    ''' </summary>
    Private Sub DeleteDirectDeposit(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDDDelete.Click
        Dim id As Integer
        Dim dep As Reports.DirectDepositRecord

        id = lsvDD.SelectedItems(0).SubItems(0).Text
        For Each dep In _employee.DDAL
            If dep.Index = id Then
                dep.Status = Status.Deleted
                Exit For
            End If
        Next
        Me.RefreshDirectDeposits()
        _directDepositDirty = True
    End Sub

    Private Sub OnDirectDepositActivated(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvDD.DoubleClick
        Me.EditDirectDeposit()
    End Sub
#End Region

#Region " Direct Deposit "


#End Region

#Region " Job Insurance Class "


#End Region

#Region " Job Info "
    ''' <summary>
    ''' Fills the four job combos from aDp, aJ1, aJ2 and aJ3 in ListPosition order, and selects the
    ''' item whose Id equals the employee's matching field. The combo stays unselected when no Id
    ''' matches. _isEducationChanged is set at the end, so later calls return at once and the lists
    ''' load only once.
    ''' </summary>
    Private Sub LoadJobLists()
        If Me._isEducationChanged Then Exit Sub

        Dim ps As String
        ps = "SELECT Id, Title FROM aDp ORDER BY ListPosition"
        Dim cmd As New OleDb.OleDbCommand(ps, Reports.AppState.Company.Connection)
        ' Each reader is closed before the next command runs on the same connection.
        Dim dtr As OleDb.OleDbDataReader = cmd.ExecuteReader

        Dim i As Integer
        cboJobDp.DisplayMember = "Display"
        cboJobDp.Items.Clear()
        Do While dtr.Read
            cboJobDp.Items.Add(New cListItem(CStr(dtr("Title")), CInt(dtr("Id"))))
        Loop
        dtr.Close()
        For i = 0 To cboJobDp.Items.Count - 1
            If DirectCast(cboJobDp.Items(i), cListItem).Id = _employee.IdDp Then
                cboJobDp.SelectedIndex = i
                Exit For
            End If
        Next
        ' Setting this and the SelectedIndex values above raises OnJobChanged, so _isSeasonal is
        ' set True during loading.
        chkJob.Checked = _employee.PayByJob


        ps = "SELECT Id, Title FROM aJ1 ORDER BY ListPosition"
        cmd = New OleDb.OleDbCommand(ps, Reports.AppState.Company.Connection)
        dtr = cmd.ExecuteReader
        cboJobJ1.DisplayMember = "Display"
        cboJobJ1.Items.Clear()
        Do While dtr.Read
            cboJobJ1.Items.Add(New cListItem(CStr(dtr("Title")), CInt(dtr("Id"))))
        Loop
        dtr.Close()
        For i = 0 To cboJobJ1.Items.Count - 1
            If DirectCast(cboJobJ1.Items(i), cListItem).Id = _employee.IdJ1 Then
                cboJobJ1.SelectedIndex = i
                Exit For
            End If
        Next

        ps = "SELECT Id, Title FROM aJ2 ORDER BY ListPosition"
        cmd = New OleDb.OleDbCommand(ps, Reports.AppState.Company.Connection)
        dtr = cmd.ExecuteReader
        cboJobJ2.DisplayMember = "Display"
        cboJobJ2.Items.Clear()
        Do While dtr.Read
            cboJobJ2.Items.Add(New cListItem(CStr(dtr("Title")), CInt(dtr("Id"))))
        Loop
        dtr.Close()
        For i = 0 To cboJobJ2.Items.Count - 1
            If DirectCast(cboJobJ2.Items(i), cListItem).Id = _employee.IdJ2 Then
                cboJobJ2.SelectedIndex = i
                Exit For
            End If
        Next

        ps = "SELECT Id, Title FROM aJ3 ORDER BY ListPosition"
        cmd = New OleDb.OleDbCommand(ps, Reports.AppState.Company.Connection)
        dtr = cmd.ExecuteReader
        cboJobJ3.DisplayMember = "Display"
        cboJobJ3.Items.Clear()
        Do While dtr.Read
            cboJobJ3.Items.Add(New cListItem(CStr(dtr("Title")), CInt(dtr("Id"))))
        Loop
        dtr.Close()
        For i = 0 To cboJobJ3.Items.Count - 1
            If DirectCast(cboJobJ3.Items(i), cListItem).Id = _employee.IdJ3 Then
                cboJobJ3.SelectedIndex = i
                Exit For
            End If
        Next

        ' Cleared after loading so that only user changes leave _isSeasonal True.
        _isSeasonal = False
        _isEducationChanged = True
    End Sub

    'check if anything has changed
    Private Sub OnJobChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkJob.CheckedChanged, cboJobDp.SelectedIndexChanged, _
     cboJobJ1.SelectedIndexChanged, cboJobJ2.SelectedIndexChanged, cboJobJ3.SelectedIndexChanged
        ' Any change to the job checkbox or combos marks the job data as changed.
        _isSeasonal = True
    End Sub
#End Region

#Region " Capitalize, row navigation "
    Private Sub HandleTabOnEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chkJob.KeyPress, cboJobDp.KeyPress, _
     cboJobJ1.KeyPress, cboJobJ2.KeyPress, cboJobJ3.KeyPress
        ' Character 13 is Enter. When the user's setting is on, focus moves forward and Handled
        ' stops the key from being processed further.
        If Convert.ToInt32(e.KeyChar) = 13 And Reports.AppState.User.Setting_TabOnEnter Then
            RenbeTix.Support.cGen.SendTab()
            e.Handled = True
        End If
    End Sub

#Region " Benefit History "

#End Region


#End Region

#Region " Capitalize, row navigation "
#Region " General "
    ''' <summary>
    ''' Any value change in inp0 to inp7 sets _customDirty.
    ''' </summary>
    Private Sub SuppressTabOnEnter() Handles inp7.ValueChanged, inp6.ValueChanged, inp5.ValueChanged, inp4.ValueChanged, inp3.ValueChanged, inp2.ValueChanged, _
     inp1.ValueChanged, inp0.ValueChanged
        _customDirty = True
    End Sub

    Private Sub TabOnEnterIfEnabled() Handles inp7.EnterPressed, inp6.EnterPressed, inp5.EnterPressed, inp4.EnterPressed, inp3.EnterPressed, inp2.EnterPressed, _
     inp1.EnterPressed, inp0.EnterPressed
        ' On Enter in inp0 to inp7, focus moves to the next control only when the user's
        ' tab-on-Enter setting is on.
        If Reports.AppState.User.Setting_TabOnEnter Then SendTab()
    End Sub
#End Region

#Region " Phones "

#End Region

#Region " Addresses "

#End Region

#End Region
#Region " Dependents "

#End Region
    ''' <summary>
    ''' On Validating, the input's text is replaced by its ProperNoun form, but only while IsClosing
    ''' is True and the user's auto-capitals setting is on.
    ''' </summary>
    Private Sub CapitalizeNameOnValidate(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles inp7.Validating, inp6.Validating, inp5.Validating, inp4.Validating, inp3.Validating, inp2.Validating, inp1.Validating, inp0.Validating
        'check if auto capitalization is enabled and if we are allowed to capitalize
        If IsClosing Then If Reports.AppState.User.Setting_AutoCapitals Then _
        DirectCast(sender, RenbeTix.Controls.CustomInput).Text = ProperNoun(DirectCast(sender, RenbeTix.Controls.CustomInput).Text)
    End Sub

#Region " Education "
    ''' <summary>
    ''' Creates an EducationRecord for this employee and opens frmEmEdMod on it. Only on OK is it
    ''' added to EdAL and the list rebuilt, so cancelling leaves EdAL unchanged.
    ''' </summary>
    Private Sub AddEarning(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdAdd.Click
        If Me._basicDirty Then Me.SaveIdentity()
        Dim edu As New Reports.EducationRecord
        edu.IdEm = _employee.Id
        Dim fac As New frmEmEdMod(_employee.Name.FormattedAs(cEnum.FormatName.FullNameReverse), edu, _canEdit)
        If fac.ShowDialog(Me) = DialogResult.OK Then
            _employee.EdAL.Add(edu)
            RefreshEducationList()
            _earningsChanged = True
        End If
    End Sub

#End Region

End Class
End Namespace
#End Region
