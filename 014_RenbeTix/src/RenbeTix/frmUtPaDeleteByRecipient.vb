' Marks Form 1099 payroll records in table aPa as deleted or void for the recipients and pay dates
' chosen in two list boxes. On load, and whenever the inactive checkbox changes, the recipient
' list is rebuilt from aRc. The date list holds each distinct pay date that still has active
' records. The OK handler first warns when the date selection leaves a newer date unselected. It
' then loads the active rows for each recipient and date into a DataTable and rewrites each
' permitted row's Status and Switches through the company's shared connection, reports counts, and
' rebuilds the date list.
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Namespace RenbeTix
Public Class frmUtPaDeleteByRecipient

    Private Sub frmUtPaDeleteByRecipient_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Display help message in form label

        Dim psVerbiage As String = _
            "This will delete all of the payroll records for a single recipient for the date or dates you" & _
            " select.  This process is NOT reversable." & vbCrLf & vbCrLf & _
            "If you are absolutely certain this is what you want to do, then select the dates you want" & _
            " to delete and click the OK button."
        lblVerbiage.Text = psVerbiage

        ' Retrieve a list of recipients into the list box
        PopulateRecipientList()

        ' Populate pay date list box
        PopulateDateList()

    End Sub

    ''' <summary>
    ''' Rebuilds lstRecipients from aRc in ListPosition order, formatting each name with the
    ''' company's name format. Each cListItem carries the recipient Id that btnOK_Click reads later.
    ''' Inactive recipients appear only while chkInactive is checked.
    ''' </summary>
    Private Sub PopulateRecipientList()

        Dim sqlSelect As String
        Dim dbCommand As OleDb.OleDbCommand
        Dim dbReader As OleDb.OleDbDataReader
        Dim psName As String

        ' Retrieve all active recipients

        sqlSelect = "SELECT Id, Prefix, LastName, FirstName, MiddleName, Suffix FROM aRc" & _
                        " WHERE Status =" & Status.Active & " "
        If chkInactive.Checked Then sqlSelect &= "OR Status = " & Status.Inactive & " "
        sqlSelect &= "ORDER BY ListPosition"
        dbCommand = New OleDb.OleDbCommand
        dbCommand.Connection = AppState.Company.Connection
        dbCommand.CommandText = sqlSelect
        ' The reader runs on the company's shared connection and is closed at the end, so later
        ' commands on that connection are not blocked by it.
        dbReader = dbCommand.ExecuteReader
        lstRecipients.DisplayMember = "Display"
        lstRecipients.Items.Clear()
        Do While dbReader.Read
            psName = cGen.FormatName(AppState.Company.NameFormat, dbReader("FirstName"), dbReader("MiddleName"), dbReader("LastName"), dbReader("Prefix"), dbReader("Suffix"))
            lstRecipients.Items.Add(New cListItem(psName, True, CInt(dbReader("Id")), 0))
        Loop
        dbReader.Close()

    End Sub

    ''' <summary>
    ''' Lists each pay date that has at least one active aPa record for any recipient, oldest first.
    ''' The out-of-sequence check in btnOK_Click depends on this ascending order.
    ''' </summary>
    Private Sub PopulateDateList()

        ' Retrieve a list of dates

        Dim dbCommand As New OleDb.OleDbCommand
        dbCommand.Connection = AppState.Company.Connection
        dbCommand.CommandText = "SELECT DISTINCT PayDate FROM aPa WHERE Status = " & _
                                Status.Active & " ORDER BY PayDate"
        Dim dbReader As OleDb.OleDbDataReader = dbCommand.ExecuteReader
        lstDates.DisplayMember = "Display"
        lstDates.Items.Clear()
        Do While dbReader.Read
            lstDates.Items.Add(New cListDate(dbReader("PayDate"), AppState.Company.DateFormat))
        Loop
        dbReader.Close()
        If lstDates.Items.Count > 0 Then lstDates.SelectedIndex = lstDates.Items.Count - 1
        ' After this line no date is selected, so the SelectedIndexChanged handler keeps OK
        ' disabled until the user picks one.
        lstDates.SelectedIndex = -1

    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        PopulateRecipientList()
    End Sub

    ''' <summary>
    ''' Counts deleted and voided rows separately so the closing message can report each.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim pntIdRc As Integer
        Dim dbCommand As OleDb.OleDbCommand
        Dim dbAdapter As OleDb.OleDbDataAdapter
        Dim ii As Integer
        Dim dtePayDate As Date
        Dim peStatus As Support.cEnum.Status
        Dim pintCheckNumber As Integer
        Dim dtbPayroll As DataTable
        Dim drwPayroll As DataRow
        Dim pstrSwitches As String
        Dim pintDeleteRecords As Integer
        Dim pintVoidRecords As Integer
        Dim pitmRecipient As cListItem
        Dim pblnSkip As Boolean
        Dim pblnDeselected As Boolean
        Dim pstrMsg As String

        ' Make sure the user has selected one or more recipients

        If lstRecipients.SelectedItems.Count = 0 Then Return
        If lstDates.SelectedItems.Count = 0 Then Return

        ' Make certain that we're not picking up recipients where our
        ' selection is broken: if a user selects a date and then deselects
        ' an older date, there could be active records for the newer
        ' date in that recipient's data.

        For ii = 0 To lstDates.Items.Count - 1
            ' Despite its name, pblnDeselected records that a selected date has been seen, and an
            ' unselected date after it means a newer date is kept. With dates Jan, Feb and Mar,
            ' selecting Jan and Feb, or Jan and Mar, prompts; selecting Mar alone, or Feb and Mar,
            ' does not. The check uses the list shared by all recipients, so it can prompt even
            ' when a recipient has no records on the kept date.
            If lstDates.GetSelected(ii) = True Then
                pblnDeselected = True
            Else
                If pblnDeselected = True Then
                    pstrMsg = "You are about to delete Form 1099 payroll data, but leave active records on a subsequent pay date.  " & _
                              "You can do this, but tax and deduction calculations for the remaining " & _
                              "records may no longer be correct." & vbCrLf & vbCrLf & _
                              "In general this is not a good idea.  Are you absolutely certain that you want to " & _
                              "delete these pay records?"
                    ' The default button is No, so only an explicit Yes continues. Any other
                    ' answer sets pblnSkip, and the click ends before anything is written.
                    If MessageBox.Show(pstrMsg, "Delete Records Out of Sequence", _
                                    MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                                    MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then
                        pblnSkip = True
                    End If
                    ' The scan stops at the first gap, so the user is asked at most once.
                    Exit For
                End If
            End If
        Next
        If pblnSkip = True Then Return

        pintDeleteRecords = 0
        pintVoidRecords = 0

        ' Begins a loop through each recipient selected for deletion

        For Each pitmRecipient In lstRecipients.SelectedItems

            pntIdRc = CType(lstRecipients.SelectedItem, cListItem).Id
            pntIdRc = pitmRecipient.Id

            ' One command and one adapter serve every selected date for this recipient, for both
            ' the SELECT and each UPDATE. This works because Fill copies the rows into dtbPayroll
            ' and finishes reading before any UPDATE runs.
            dbCommand = New OleDb.OleDbCommand
            dbCommand.Connection = AppState.Company.Connection

            dbAdapter = New OleDb.OleDbDataAdapter

            Cursor.Current = Cursors.WaitCursor

            ' Cycle through each of the selected dates -- deleting the
            ' payroll records

            For ii = 0 To lstDates.Items.Count - 1
                If lstDates.GetSelected(ii) = True Then

                    dtePayDate = CType(lstDates.Items(ii), cListDate).ListDate
                    dbCommand.CommandText = "SELECT Id, IdRc, CheckNumber, Switches FROM aPa WHERE Status = " & _
                                            Status.Active & " AND IdRc = ? AND PayDate = ?"
                    ' OleDb binds ? markers by position, so parameters are cleared of the previous
                    ' UPDATE's values and added in the order IdRc, then PayDate.
                    dbCommand.Parameters.Clear()
                    dbCommand.Parameters.AddWithValue("IdRc", pntIdRc)
                    dbCommand.Parameters.Add("PayDate", OleDb.OleDbType.Date).Value = dtePayDate
                    dbAdapter.SelectCommand = dbCommand
                    dtbPayroll = New DataTable
                    dbAdapter.Fill(dtbPayroll)

                    For Each drwPayroll In dtbPayroll.Rows

                        ' The row carries the same IdRc that filtered the query, so this value
                        ' matches the loop item.
                        pntIdRc = drwPayroll("IdRc")

                        ' Rows for which the user lacks FormPayroll permission are skipped and not
                        ' counted, which is why zero totals can mean missing permission.
                        If clsCMain.CheckPermissions( _
                                AppState.Permissions, _
                                Recipient.GetPermissionFlags(pntIdRc), _
                                UserPermission.FormPayroll) Then

                            pintCheckNumber = drwPayroll("CheckNumber")
                            pstrSwitches = drwPayroll("Switches")

                            ' With VoidCheckBox checked, a row is voided when CheckNumber is 0 or
                            ' more or any of Switches bits 0–2 is set; other rows are still
                            ' deleted. Example: CheckNumber -1 with bits 0–2 clear is deleted,
                            ' while CheckNumber 1042 is voided.
                            If VoidCheckBox.Checked Then

                                ' We are to void or undelete this record

                                If pintCheckNumber >= 0 Or CBool(cGen.BitCheck(pstrSwitches, 0)) _
                                   Or CBool(cGen.BitCheck(pstrSwitches, 1)) _
                                   Or CBool(cGen.BitCheck(pstrSwitches, 2)) Then

                                    ' Void record -- need check number, direct deposit, or ACH data
                                    peStatus = Support.cEnum.Status.Void
                                    pintVoidRecords += 1

                                    ' If record is voided, then undelete it
                                    If CBool(cGen.BitCheck(pstrSwitches, 2)) Then
                                        ' Bit 2 is flipped rather than forced. A row with it clear
                                        ' gets it set, and a row with it set has it cleared, while
                                        ' Status becomes Void either way.
                                        pstrSwitches = cGen.BitReset(pstrSwitches, 2)
                                    Else
                                        pstrSwitches = cGen.BitSet(pstrSwitches, 2)
                                    End If

                                Else

                                    ' Delete record -- if active record without payment data
                                    peStatus = Support.cEnum.Status.Deleted
                                    pintDeleteRecords += 1

                                End If

                            Else

                                ' Delete record -- if active record without payment data
                                peStatus = Support.cEnum.Status.Deleted
                                pintDeleteRecords += 1

                            End If
                            ' Status goes into the SQL text as its integer value, and Switches and
                            ' Id are bound in that order to match the two ? markers. Each row is
                            ' written as soon as its new status is decided, so rows already
                            ' updated stay changed if a later row fails.
                            dbCommand.CommandText = "UPDATE aPa SET Status = " & CInt(peStatus) & _
                                                ", Switches = ? WHERE Id = ?"
                            dbCommand.Parameters.Clear()
                            dbCommand.Parameters.AddWithValue("Switches", pstrSwitches)
                            dbCommand.Parameters.AddWithValue("Id", drwPayroll("Id"))
                            dbCommand.ExecuteNonQuery()

                        End If

                    Next

                End If
            Next

        Next

        Cursor.Current = Cursors.Default

        ' Display result

        If pintDeleteRecords = 0 And pintVoidRecords = 0 Then
            pstrMsg = "No Form 1099 payroll records were found for the selected recipient on the selected dates.  " & _
                    "No records have been deleted or marked as void. (You may not have permission to " & _
                    "delete payroll records, check with your system administrator)."
        ElseIf pintDeleteRecords = 0 Then
            pstrMsg = "No records were deleted.  "
            If pintVoidRecords = 1 Then
                pstrMsg &= "One record was "
            Else
                pstrMsg &= pintVoidRecords & " records were "
            End If
            pstrMsg &= "marked as void."
        ElseIf pintVoidRecords = 0 Then
            pstrMsg = "No records were marked as void.  "
            If pintDeleteRecords = 1 Then
                pstrMsg &= "One record was "
            Else
                pstrMsg &= pintDeleteRecords & " records were "
            End If
            pstrMsg &= "deleted."
        Else
            If pintVoidRecords = 1 Then
                pstrMsg = "One record was "
            Else
                pstrMsg = pintVoidRecords & " records were "
            End If
            pstrMsg &= "marked as void, and "
            If pintDeleteRecords = 1 Then
                pstrMsg &= "one record was "
            Else
                pstrMsg &= pintDeleteRecords & " records were "
            End If
            pstrMsg &= "deleted."
        End If
        MessageBox.Show(pstrMsg, _
                        "Delete Form 1099 Payroll by Recipient", MessageBoxButtons.OK, _
                        MessageBoxIcon.Information)

        ' Rebuilding drops dates that have no active records left and clears the date selection,
        ' which disables OK. The recipient list keeps its selection.
        PopulateDateList()

    End Sub

    ''' <summary>
    ''' Shared by both lists: OK is enabled only while each list has a selected item, in line with
    ''' the early Returns in btnOK_Click.
    ''' </summary>
    Private Sub lstRecipients_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstRecipients.SelectedIndexChanged, lstDates.SelectedIndexChanged
        If lstDates.SelectedIndex > -1 And lstRecipients.SelectedIndex > -1 Then
            btnOK.Enabled = True
        Else
            btnOK.Enabled = False
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub frmUtPaDeleteByRecpt_HelpRequested(ByVal sender As Object, ByVal hlpevent As HelpEventArgs) Handles Me.HelpRequested
        ' Marking the request handled keeps it from being passed on to parent controls after the
        ' topic opens.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    ''' <summary>
    ''' The Help button and F1 both open the same topic key, using the main form as owner.
    ''' </summary>
    Private Sub ShowHelp()
        cGen.ShowHelpTopic(AppState.MainForm, "UtPaDeleteByRc")
    End Sub

End Class
End Namespace
