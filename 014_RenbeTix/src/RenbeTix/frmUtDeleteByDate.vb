' Lists the distinct pay dates that still have active payroll records and lets the user pick dates
' whose records are then taken out of active use. On load, FillList fills the list. The selection
' decides whether OK is enabled. btnOK_Click warns when a later date would stay active, then
' updates each record the user has payroll permission for. It reports the counts and calls
' FillList again.
Imports RenbeTix.Support

Namespace RenbeTix
Public Class frmUtDeleteByDate

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region " Form Events "

    Private Sub frmUtDeleteByDate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim s As String = "This will delete all of the payroll records for all employees for the date or dates you select.  This process is NOT reversable." & _
            vbNewLine & vbNewLine
        s &= "If you are absolutely certain this is what you want to do, then select the dates you want to delete and click the OK button."
        lblVerbiage.Text = s
        ' FillList ends with nothing selected, so OK starts disabled through
        ' DateList_SelectedIndexChanged.
        Call FillList()
    End Sub

#End Region

#Region " Control Events "

    Private Sub DateList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateList.SelectedIndexChanged
        ' SelectedIndex is -1 only when no date is selected, so OK is enabled exactly while at
        ' least one date is chosen.
        If DateList.SelectedIndex > -1 Then
            Me.btnOK.Enabled = True
        Else
            Me.btnOK.Enabled = False
        End If

    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If DateList.SelectedItems.Count = 0 Then Exit Sub

        ' The list is sorted by ascending PayDate, so an unselected item after a selected one
        ' means a later active pay date will remain. With dates A, B, C and only A and B selected,
        ' C triggers the warning; selecting only B and C does not.
        Dim f As Boolean = False
        For iIndex As Integer = 0 To DateList.Items.Count - 1
            If DateList.GetSelected(iIndex) Then
                f = True
            ElseIf f Then
                Dim sResp As String = "You are about to delete payroll data, but leave active records on a subsequent pay date.  You can do this, but tax and deduction calculations for the remaining records may no longer be correct." _
                    & vbNewLine & vbNewLine
                sResp &= "In general this is not a good idea.  Are you absolutely certain that you want to delete these pay records?"
                ' Button2 (No) is the default, so pressing Enter cancels the whole operation
                ' before any update runs.
                If MessageBox.Show(sResp, "Delete Records Out of Sequence", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then
                    Exit Sub
                End If
                ' One confirmation covers every gap in the selection, so the scan stops after the
                ' first one.
                Exit For
            End If
        Next

        Dim cmd As New OleDb.OleDbCommand
        cmd.Connection = Reports.AppState.Company.Connection
        Dim da As New OleDb.OleDbDataAdapter

        Dim iCnDel, iCnVoid As Integer
        Dim dtmDate As Date
        Dim sta As cEnum.Status
        Dim sSw As String
        iCnDel = 0
        iCnVoid = 0

        Cursor.Current = Cursors.WaitCursor
        For iIndex As Integer = 0 To DateList.Items.Count - 1
            If DateList.GetSelected(iIndex) Then
                dtmDate = CType(DateList.Items(iIndex), cListDate).ListDate
                ' The OLE DB provider binds "?" by position, so the parameter name given below is
                ' not what matches it.
                cmd.CommandText = "SELECT Id, IdEm, CheckNumber, Switches FROM aPy WHERE Status = " _
                    & CStr(cEnum.Status.Active) & " AND PayDate = ?"
                cmd.Parameters.Clear()
                cmd.Parameters.Add("PayDate", OleDb.OleDbType.Date).Value = dtmDate
                da.SelectCommand = cmd
                Dim dtb As New DataTable
                da.Fill(dtb)
                ' The same command object is reused for the UPDATE statements below, which take no
                ' parameters.
                cmd.Parameters.Clear()

                For Each dr As DataRow In dtb.Rows
                    Dim iE As Integer = CType(dr("IdEm"), Integer)
                    ' Records failing the payroll permission check are skipped without being
                    ' counted. This is why the zero-count message mentions permissions.
                    If clsCMain.CheckPermissions(Reports.AppState.Permissions, Reports.Employee.GetAccessFlags(iE), cEnum.UserPermission.Payroll) Then
                        Dim [iN] As Integer = CType(dr("CheckNumber"), Integer)
                        Dim fVoid As Boolean
                        sSw = CType(dr("Switches"), String)
                        If VoidCheck.Checked Then
                            ' A record is voided when it has a check number of 0 or more, or when
                            ' any of the AutoVoid, AutoDelete or Manual switch bits is set.
                            ' Otherwise it becomes OnDemand. For example, CheckNumber -1 with none
                            ' of those bits set is counted as deleted, not voided.
                            fVoid = ([iN] >= 0 Or cGen.BitCheck(sSw, CType(cEnum.Switch.AutoVoid, Integer)) Or cGen.BitCheck(sSw, CType(cEnum.Switch.AutoDelete, Integer)) Or cGen.BitCheck(sSw, CType(cEnum.Switch.Manual, Integer)))
                            If fVoid Then
                                sta = cEnum.Status.Void
                                iCnVoid += 1
                                ' The Manual bit is toggled on void: cleared if it was set, set if
                                ' it was clear.
                                If cGen.BitCheck(sSw, CType(cEnum.Switch.Manual, Integer)) Then
                                    sSw = cGen.BitReset(sSw, CType(cEnum.Switch.Manual, Integer))
                                Else
                                    sSw = cGen.BitSet(sSw, CType(cEnum.Switch.Manual, Integer))
                                End If
                            Else
                                sta = cEnum.Status.OnDemand
                                iCnDel += 1
                            End If
                        Else
                            ' Without VoidCheck every permitted record becomes OnDemand. No row is
                            ' removed here; "deleted" in the final message counts these status
                            ' changes.
                            sta = cEnum.Status.OnDemand
                            iCnDel += 1
                        End If

                        cmd.CommandText = "UPDATE aPy SET Status = " & CStr(sta) & ", Switches = " & sSw _
                            & " WHERE Id = " & CStr(dr("Id"))
                        cmd.ExecuteNonQuery()

                        ' The aTm rows linked to this payroll record by IdPy are only given
                        ' MarkedForDelete status, not removed.
                        cmd.CommandText = "UPDATE aTm SET Status = " & CStr(cEnum.Status.MarkedForDelete) & " WHERE IdPy = " & CStr(dr("Id"))
                        cmd.ExecuteNonQuery()
                    End If
                Next

            End If
        Next
        Cursor.Current = Cursors.Default

        Dim sMsg As String
        ' The message is chosen from the two counts. For example, iCnDel = 2 and iCnVoid = 1 gives
        ' "One record was marked as void, and 2 records were deleted."
        If iCnDel = 0 And iCnVoid = 0 Then
            sMsg = "No payroll records were found on the selected dates.  No records have been deleted or marked as void. (You may not have permission to delete payroll records, check with your system administrator)."
        ElseIf iCnDel = 0 Then
            sMsg = "No records were deleted.  "
            If iCnVoid = 1 Then
                sMsg &= "One record was "
            Else
                sMsg &= iCnVoid & " records were "
            End If
            sMsg &= "marked as void."
        ElseIf iCnVoid = 0 Then
            sMsg = "No records were marked as void.  "
            If iCnDel = 1 Then
                sMsg &= "One record was "
            Else
                sMsg &= iCnDel & " records were "
            End If
            sMsg &= "deleted."
        Else
            'both deleted and voided occurred
            If iCnVoid = 1 Then
                sMsg = "One record was "
            Else
                sMsg = iCnVoid & " records were "
            End If
            sMsg &= "marked as void, and "
            If iCnDel = 1 Then
                sMsg &= "one record was "
            Else
                sMsg &= iCnDel & " records were "
            End If
            sMsg &= "deleted."
        End If

        MessageBox.Show(sMsg, "Delete Payroll by Employee", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ' Processed records are no longer Active, so a date whose permitted records were all
        ' handled drops out of the refreshed list.
        Call FillList()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Call ShowHelp()
    End Sub

    Private Sub HelpRequest(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Marking the event handled stops the default help handling, so only the topic below is
        ' shown.
        e.Handled = True
        Call ShowHelp()
    End Sub

#End Region

#Region " Private Methods "

    Private Sub FillList()
        Dim cmd As New OleDb.OleDbCommand
        cmd.Connection = Reports.AppState.Company.Connection
        ' The ascending order is what the out-of-sequence check in btnOK_Click relies on.
        cmd.CommandText = "SELECT DISTINCT PayDate FROM aPy WHERE Status = " & CStr(cEnum.Status.Active) & " ORDER BY PayDate"
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader()

        DateList.DisplayMember = "Display"
        DateList.Items.Clear()
        While dr.Read()
            DateList.Items.Add(New cListDate(CDate(dr!PayDate), Reports.AppState.Company.DateFormat))
        End While
        dr.Close()

        If DateList.Items.Count > 0 Then
            DateList.SelectedIndex = DateList.Items.Count - 1
        End If
        ' Whatever the count, the list ends with no selection. Any change of SelectedIndex raises
        ' SelectedIndexChanged, which sets OK's enabled state.
        DateList.SelectedIndex = -1
    End Sub

    Private Sub ShowHelp()
        ' The topic key identifies this form's page in the application help.
        cGen.ShowHelpTopic(Reports.AppState.MainForm, "UtPyDeleteByDate")
    End Sub

#End Region

End Class
End Namespace
