' Removes payroll records for chosen employees on chosen pay dates. On load the form fills the
' employee list from aEm and the date list from the distinct active PayDate values in aPy. The
' inactive checkbox refills the employee list, and a shared selection handler enables OK only
' while both lists have a selection. On OK it may warn about leaving later dates active, then
' reads the matching active aPy rows, checks delete permission for each employee's groups, and
' sets each row to Deleted or Void while moving its aTm rows to RemovedFix. It finishes by
' reporting the counts and refilling the date list.
Option Explicit On

Imports RenbeTix.Support
Imports Reports

Namespace RenbeTix

Public Class frmUtDeleteByEmployee

    Private Sub frmUtDeleteByEmployee_Load(ByVal sender As Object _
            , ByVal e As System.EventArgs) Handles MyBase.Load

        Dim msg As String = ""

        msg &= "This will delete all of the payroll records for a single employee" _
                & " for the date or dates you select.  This process is NOT" _
                & " reversable." & vbNewLine & vbNewLine

        msg &= "If you are absolutely certain this is what you want to do," _
                & " then select the dates you want to delete and click the" _
                & " OK button."

        lblVerbiage.Text = msg

        ' Employees and dates are filled separately, so checking chkInactive later refills only
        ' the employee list and keeps the date list as it is.
        FillEmployees()
        FillDates()

    End Sub

    Private Sub FillEmployees()
        '------------------------------------------------------------------------
        'purpose: fills the lstEmployees control
        '
        Dim cmd As OleDb.OleDbCommand
        Dim dr As OleDb.OleDbDataReader
        Dim strSQL As String
        Dim strName As String

        ' Active employees are always listed; the inactive clause is appended as an OR. There is
        ' no AND in the WHERE clause, so no parentheses are needed.
        strSQL = "SELECT Id, Prefix, LastName, FirstName, MiddleName, Suffix" _
            & " FROM aEm" _
            & " WHERE Status =" & cEnum.Status.Active & " "

        If chkInactive.Checked Then
            strSQL &= "OR Status = " & cEnum.Status.Inactive & " "
        End If

        strSQL &= "ORDER BY ListPosition"

        cmd = New OleDb.OleDbCommand
        cmd.Connection = AppState.Company.Connection
        cmd.CommandText = strSQL
        ' The reader is opened on the company's shared connection and closed after the loop, so
        ' the connection is free again for later commands.
        dr = cmd.ExecuteReader

        lstEmployees.DisplayMember = "Display"
        lstEmployees.Items.Clear()
        While dr.Read

            ' The display name is built with the company's NameFormat from the five name columns.
            ' Each column is passed through CStr before formatting.
            strName = cGen.FormatName(AppState.Company.NameFormat _
                    , CStr(dr.Item("FirstName")) _
                    , CStr(dr.Item("MiddleName")) _
                    , CStr(dr.Item("LastName")) _
                    , CStr(dr.Item("Prefix")) _
                    , CStr(dr.Item("Suffix")))

            ' The Id column is stored in the list item, and btnOK_Click reads it back as
            ' itemEmployee.Id.
            lstEmployees.Items.Add(New cListItem( _
                        strName _
                        , True _
                        , CInt(dr.Item("Id")) _
                        , 0))

        End While

        dr.Close()

    End Sub

    Private Sub FillDates()
        '------------------------------------------------------------------------
        'purpose: Fills the lstDates control
        '
        Dim cmd As New OleDb.OleDbCommand
        Dim dr As OleDb.OleDbDataReader

        cmd.Connection = AppState.Company.Connection
        ' DISTINCT over every active aPy row lists each pay date once for all employees, not just
        ' the selected one. A listed date can therefore have no rows for a chosen employee, and in
        ' that case the OK pass counts nothing for it.
        cmd.CommandText = "SELECT DISTINCT PayDate FROM aPy" _
            & " WHERE Status = " & cEnum.Status.Active _
            & " ORDER BY PayDate"

        dr = cmd.ExecuteReader

        lstDates.DisplayMember = "Display"
        lstDates.Items.Clear()
        While dr.Read
            lstDates.Items.Add(New cListDate( _
                    CType(dr.Item("PayDate"), Date) _
                    , AppState.Company.DateFormat))
        End While
        dr.Close()

        If lstDates.Items.Count > 0 Then
            lstDates.SelectedIndex = lstDates.Items.Count - 1
        End If
        ' The date selection ends up cleared, so the selection handler disables OK until a date is
        ' picked again. This also holds after the refill at the end of btnOK_Click.
        lstDates.SelectedIndex = -1

    End Sub

    Private Sub chkInactive_CheckedChanged(sender As Object _
            , e As System.EventArgs) Handles chkInactive.CheckedChanged
        FillEmployees()
    End Sub

    Private Sub btnOK_Click(sender As Object _
            , e As System.EventArgs) Handles btnOK.Click

        ' Both lists must have a selection. Either guard alone would give a pass that touches no
        ' rows.
        If lstEmployees.SelectedItems.Count = 0 Then Exit Sub
        If lstDates.SelectedItems.Count = 0 Then Exit Sub

        Dim cmd As OleDb.OleDbCommand
        Dim adp As OleDb.OleDbDataAdapter
        Dim i As Integer
        Dim pastDeletedRecord As Boolean = False
        Dim dtDate As Date
        Dim status As cEnum.Status
        Dim iCheckNumber As Integer
        Dim iDeleted As Integer
        Dim iVoided As Integer
        Dim iEmployeeId As Integer
        Dim itemEmployee As cListItem
        Dim drw As DataRow
        Dim tbl As DataTable
        Dim switches As String
        Dim msg As String

        'I really want to trap deleting records when records are not being
        'deleted from all following pay dates.  Calculations on earnings
        'withheld can only be done in-order and updating records out of
        'order can cause serious calculation problems.  Even for me, the
        '*&*%^#& who designed this thing.
        '
        For i = 0 To lstDates.Items.Count - 1
            If lstDates.GetSelected(i) Then
                pastDeletedRecord = True
            Else
                'if the date is not selected and we have
                'already had a deleted date, then invoke the
                'Beware Caveat Computorus Error Message!
                '
                If pastDeletedRecord Then
                    msg = "You are about to delete payroll data, but leave active" _
                            & " records on a subsequent pay date.  You can do this," _
                            & " but tax and deduction calculations for the remaining" _
                            & " records may no longer be correct." & vbNewLine & vbNewLine
                    msg &= "In general this is not a good idea.  Are you absolutely" _
                            & " certain that you want to delete these pay records?"

                    If MessageBox.Show(msg, "Delete Records Out of Sequence" _
                        , MessageBoxButtons.YesNo _
                        , MessageBoxIcon.Question _
                        , MessageBoxDefaultButton.Button2) _
                            <> Windows.Forms.DialogResult.Yes Then
                        Exit Sub
                    End If
                    ' The user is asked at most once. Answering Yes stops the scan, and the
                    ' deletion then runs for every selected date.
                    Exit For
                End If
            End If
        Next

        iDeleted = 0
        iVoided = 0

        For Each itemEmployee In lstEmployees.SelectedItems

            iEmployeeId = itemEmployee.Id

            ' One command and one adapter serve every date for this employee. The SELECT text is
            ' set again before each Fill, because the updates below overwrite CommandText on the
            ' same command.
            cmd = New OleDb.OleDbCommand
            cmd.Connection = AppState.Company.Connection
            adp = New OleDb.OleDbDataAdapter

            Cursor.Current = Cursors.WaitCursor

            For i = 0 To lstDates.Items.Count - 1
                If lstDates.GetSelected(i) Then

                    dtDate = CType(CType(lstDates.Items(i), cListDate).ListDate, Date)

                    cmd.CommandText = "SELECT Id, IdEm, CheckNumber, Switches FROM aPy" _
                        & " WHERE Status = " & cEnum.Status.Active _
                        & " AND IdEm = ?" _
                        & " AND PayDate = ?"
                    ' OleDb binds ? placeholders by position, not by name. The parameters must
                    ' therefore be added in the same order as the placeholders in the SQL.
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@IdEm", iEmployeeId)
                    cmd.Parameters.Add("@PayDate", OleDb.OleDbType.Date).Value = dtDate

                    adp.SelectCommand = cmd
                    tbl = New DataTable
                    ' Fill loads the rows into a disconnected DataTable. Because of that, the same
                    ' cmd can be reused for the UPDATE statements while those rows are still being
                    ' looped over.
                    adp.Fill(tbl)

                    For Each drw In tbl.Rows
                        iEmployeeId = CType(drw.Item("IdEm"), Integer)

                        ' Permission is checked per row against the employee's groups. Rows that
                        ' fail the check are skipped and not counted, which is why the zero-count
                        ' message mentions permissions.
                        If clsCMain.CheckPermissions(AppState.Permissions _
                                , Employee.GetGroups(iEmployeeId) _
                                , cEnum.UserPermission.Delete) Then

                            'check to see if any checks have been issued for
                            'this record.
                            '
                            iCheckNumber = CType(drw.Item("CheckNumber"), Integer)

                            'get and check the switches field
                            '
                            switches = CType(drw.Item("Switches"), String)

                            ' When chk is checked, a row is voided instead of deleted if its
                            ' CheckNumber is 0 or more, or if BitCheck reports any of positions 0,
                            ' 1 or 2 in Switches. When chk is unchecked, every permitted row is
                            ' deleted.
                            If chk.Checked Then
                                If iCheckNumber >= 0 _
                                            Or BitCheck(switches, 0) _
                                            Or BitCheck(switches, 1) _
                                            Or BitCheck(switches, 2) Then
                                    'checks have been issued, do not delete.
                                    'mark record as void and toggle bit 2
                                    'set status accordingly
                                    '
                                    status = cEnum.Status.Void
                                    iVoided = iVoided + 1
                                    ' Position 2 is flipped: it is reset if BitCheck finds it set,
                                    ' and set otherwise.
                                    If BitCheck(switches, 2) Then
                                        switches = BitReset(switches, 2)
                                    Else
                                        switches = BitSet(switches, 2)
                                    End If
                                Else
                                    status = cEnum.Status.Deleted
                                    iDeleted = iDeleted + 1
                                End If
                            Else
                                status = cEnum.Status.Deleted
                                iDeleted = iDeleted + 1
                            End If

                            ' The status value is concatenated into the SQL, while Switches and Id
                            ' are bound as positional parameters, in that order.
                            cmd.CommandText = "UPDATE aPy SET Status = " _
                                    & CStr(status) _
                                    & ", Switches = ?" _
                                    & " WHERE Id = ?"
                            cmd.Parameters.Clear()
                            cmd.Parameters.AddWithValue("@Switches", switches)
                            cmd.Parameters.AddWithValue("@Id", drw.Item("Id"))
                            cmd.ExecuteNonQuery()

                            'set time records to removedfix
                            cmd.CommandText = "UPDATE aTm SET Status = " _
                                    & cEnum.Status.RemovedFix _
                                    & " WHERE IdPy = ?"
                            cmd.Parameters.Clear()
                            cmd.Parameters.AddWithValue("@IdPy", drw.Item("Id"))
                            cmd.ExecuteNonQuery()

                        End If
                    Next

                End If
            Next

        Next itemEmployee

        Cursor.Current = Cursors.Default

        ' The four branches cover every combination of zero and non-zero counts. For example, 1
        ' voided and 3 deleted gives "One record was marked as void, and 3 records were deleted."
        If iDeleted = 0 And iVoided = 0 Then
            msg = "No payroll records were found for the selected employee(s)" _
                    & " on the selected date(s). No records have been deleted" _
                    & " or marked as void." _
                    & " (You may not have permission to delete payroll" _
                    & " records, check with your system administrator)."
        ElseIf iDeleted = 0 Then
            msg = "No records were deleted.  "
            If iVoided = 1 Then
                msg &= "One record was "
            Else
                msg &= CStr(iVoided) & " records were "
            End If
            msg &= "marked as void."
        ElseIf iVoided = 0 Then
            msg = "No records were marked as void.  "
            If iDeleted = 1 Then
                msg &= "One record was "
            Else
                msg &= CStr(iDeleted) & " records were "
            End If
            msg &= "deleted."
        Else
            If iVoided = 1 Then
                msg = "One record was "
            Else
                msg = CStr(iVoided) & " records were "
            End If
            msg &= "marked as void, and "
            If iDeleted = 1 Then
                msg &= "one record was "
            Else
                msg &= CStr(iDeleted) & " records were "
            End If
            msg &= "deleted."
        End If

        MessageBox.Show(msg, "Delete Payroll by Employee" _
                , MessageBoxButtons.OK, MessageBoxIcon.Information)

        'refill the Dates control.
        FillDates()

    End Sub

    ''' <summary>
    ''' This one handler serves both lists, so OK is re-evaluated whenever either selection changes.
    ''' </summary>
    Private Sub lstEmployees_SelectedIndexChanged( _
            ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles lstDates.SelectedIndexChanged, lstEmployees.SelectedIndexChanged
        '------------------------------------------------------------------------
        'purpose: enable the OK button
        '
        If Me.lstDates.SelectedIndex > -1 And Me.lstEmployees.SelectedIndex > -1 Then
            Me.btnOK.Enabled = True
        Else
            Me.btnOK.Enabled = False
        End If

    End Sub

    Private Sub btnHelp_Click(sender As Object, e As System.EventArgs) _
            Handles btnHelp.Click
        ShowHelpTopic()
    End Sub

    Private Sub frmUtDeleteByEmployee_HelpRequested(sender As Object _
            , hlpevent As System.Windows.Forms.HelpEventArgs) _
            Handles Me.HelpRequested
        ' Marking the event handled stops further default processing of the F1 request, so only
        ' ShowHelpTopic responds.
        hlpevent.Handled = True
        ShowHelpTopic()
    End Sub

    Private Sub ShowHelpTopic()
        ' The Help button and F1 both go through this method, so they always open the same topic
        ' key.
        cGen.ShowHelpTopic(AppState.MainForm, "UtPyDeleteByEm")
    End Sub

End Class

End Namespace
