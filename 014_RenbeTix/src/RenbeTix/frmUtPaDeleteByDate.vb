' Lets the user pick one or more pay dates that still have active Form 1099 payroll records in the
' aPa table, and retires every record on those dates. Load shows a warning and fills the date list
' through LoadList. Picking dates enables OK. The OK handler first warns if the chosen dates leave
' an active date after them, then, date by date, reads the active rows, checks permission per
' recipient and sets each row to Void or Deleted while counting both outcomes. It ends by
' reporting the counts and reloading the list, so dates with no active records left disappear.
Option Explicit On 
Option Strict On

Imports VB = Microsoft.VisualBasic
Imports RenbeTix.Support
Imports RenbeTix.Support.cGen
Imports RenbeTix.Support.cEnum
Imports Reports


Namespace RenbeTix
Public Class frmUtPaDeleteByDate
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' InitializeComponent must run here before Load, because Load and LoadList use lblVerbiage and
    ''' ItemList.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    '/--------------------------------------------------------------------/
    Private Sub frmUtPaDeleteByDate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim msg As String

        ' The two CrLf pairs leave a blank line between the warning and the instruction that
        ' follows.
        msg = "This will delete all of the Form 1099 payroll records for all recipients for the date or dates you select.  This process is NOT reversable." & ControlChars.CrLf & ControlChars.CrLf
        msg = msg & "If you are absolutely certain this is what you want to do, then select the dates you want to delete and click the OK button."
        lblVerbiage.Text = msg

        LoadList()
    End Sub

    '/--------------------------------------------------------------------/
    Private Sub LoadList()
        Dim Cmd As OleDb.OleDbCommand
        Dim Dr As OleDb.OleDbDataReader

        Cmd = New OleDb.OleDbCommand
        Cmd.Connection = AppState.Company.Connection

        ' Only dates with at least one Active record are listed, sorted oldest first, so the last
        ' item is the most recent pay date.
        Cmd.CommandText = "SELECT DISTINCT PayDate FROM aPa WHERE Status = " & CInt(Status.Active) & " ORDER BY PayDate"
        Dr = Cmd.ExecuteReader

        ' Each item is a cListDate, and the list shows its Display member, formatted with the
        ' company's date format.
        ItemList.DisplayMember = "Display"
        ItemList.Items.Clear()
        While Dr.Read = True
            ItemList.Items.Add(New cListDate(CType(Dr("PayDate"), Date), AppState.Company.DateFormat))
        End While
        Dr.Close()

        'If there is at least one check date available, put focus on the most recent payroll
        If (ItemList.Items.Count > 0) Then
            ItemList.SelectedIndex = ItemList.Items.Count - 1
        End If
        ' This clears the selection made just above, so the list always ends with nothing selected
        ' and OK stays disabled until the user picks a date.
        ItemList.SelectedIndex = -1

    End Sub

    '/--------------------------------------------------------------------/
    Private Sub ItemList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemList.SelectedIndexChanged

        'Enable / Disable the OK button
        If (ItemList.SelectedIndex > -1) Then
            ' OK is enabled only while at least one date is selected.
            btnOK.Enabled = True
        Else
            btnOK.Enabled = False
        End If

    End Sub

    '/--------------------------------------------------------------------/
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim Index As Integer
        Dim msg As String
        Dim Cmd As OleDb.OleDbCommand
        Dim Da As OleDb.OleDbDataAdapter
        Dim PayDate As Date
        Dim Status As Status
        Dim DeleteCount As Integer
        Dim VoidCount As Integer
        Dim RecipientId As Integer
        Dim CheckNumber As Integer
        Dim Switches As String
        Dim Row As DataRow
        Dim Dt As DataTable
        Dim FoundSkip As Boolean = False
        Dim Abort As Boolean = False
        Const BitVoid As Integer = 2

        'Gotta select at leat one date or your're outta here
        If (ItemList.SelectedItems.Count = 0) Then
            Exit Sub
        End If

        'Look for the selected items.  If we find de-selected items after selected
        'items then the user is skipping a partially paid payroll.  Ask them if
        'that's really what they wanna do.  Usually not a good idea.
        For Index = 0 To ItemList.Items.Count - 1
            If (ItemList.GetSelected(Index) = True) Then
                FoundSkip = True
            Else
                If (FoundSkip = True) Then
                    msg = "You are about to delete Form 1099 payroll data, but leave active records on a subsequent pay date.  You can do this, but tax and deduction calculations for the remaining records may no longer be correct." & ControlChars.CrLf & ControlChars.CrLf
                    msg = msg & "In general this is not a good idea.  Are you absolutely certain that you want to delete these pay records?"

                    ' Button2 makes No the default, so pressing Enter cancels the whole operation.
                    If (MessageBox.Show(msg, "Delete Records Out of Sequence", MessageBoxButtons.YesNo, _
                                        MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> _
                                        DialogResult.Yes) Then
                        Abort = True
                    End If
                    Exit For
                End If
            End If
        Next

        If (Abort = True) Then Exit Sub

        'Initialize
        Cmd = New OleDb.OleDbCommand
        Cmd.Connection = AppState.Company.Connection
        Da = New OleDb.OleDbDataAdapter
        DeleteCount = 0
        VoidCount = 0
        Cursor.Current = Cursors.WaitCursor

        'Loop through the list items
        For Index = 0 To ItemList.Items.Count - 1
            If (ItemList.GetSelected(Index) = True) Then

                'Initialize
                PayDate = CType(ItemList.Items(Index), cListDate).ListDate

                'Get all payroll records
                Cmd.CommandText = "SELECT Id, IdRc, CheckNumber, Switches FROM aPa WHERE Status = " & CInt(Status.Active) & " AND PayDate = ?"
                ' The same command object serves both the SELECT and the UPDATE, so the text and
                ' parameters are reset for every date. OleDb binds the ? markers by position, so
                ' parameter order must match the SQL.
                Cmd.Parameters.Clear()
                Cmd.Parameters.Add("PayDate", OleDb.OleDbType.Date).Value = PayDate
                Da.SelectCommand = Cmd
                Dt = New DataTable
                ' Fill loads every matching row into Dt before any UPDATE runs, so the loop walks
                ' an in-memory copy while the same command is reused for updates.
                Da.Fill(Dt)

                For Each Row In Dt.Rows

                    'May be different employer, fetch idEm
                    RecipientId = CType(Row("IdRc"), Integer)

                    ' Rows for recipients the user has no PayrollDelete permission on are skipped
                    ' silently and not counted. That is why the empty-result message mentions
                    ' permissions.
                    If (clsCMain.CheckPermissions(AppState.Permissions, Recipient.GetPermissions(RecipientId), UserPermission.PayrollDelete) = True) Then

                        CheckNumber = CType(Row("CheckNumber"), Integer)
                        Switches = CType(Row("Switches"), String)

                        'If void then determine if we void this one
                        If (VoidCheckBox.Checked = True) Then

                            'Void if already printed or set manually
                            If ((CheckNumber >= 0) Or (BitCheck(Switches, 0) = True) Or (BitCheck(Switches, 1) = True) Or (BitCheck(Switches, BitVoid) = True)) Then
                                Status = Status.Void
                                VoidCount += 1

                                'Toggle void switch
                                If (BitCheck(Switches, BitVoid) = True) Then
                                    Switches = BitReset(Switches, BitVoid)
                                Else
                                    Switches = BitSet(Switches, BitVoid)
                                End If
                            Else
                                Status = Status.Deleted
                                DeleteCount += 1
                            End If
                        Else
                            Status = Status.Deleted
                            DeleteCount += 1
                        End If

                        'Update the record
                        Cmd.CommandText = "UPDATE aPa SET Status = " & CInt(Status) & ", Switches = ? WHERE Id = ?"
                        Cmd.Parameters.Clear()
                        Cmd.Parameters.AddWithValue("Switches", Switches)
                        Cmd.Parameters.AddWithValue("Id", Row("Id"))
                        Cmd.ExecuteNonQuery()
                    End If
                Next Row

            End If
        Next Index

        'Initialize
        Cursor.Current = Cursors.Default

        'Tell the user the sad news
        If (DeleteCount = 0 And VoidCount = 0) Then

            ' Both counts are zero when nothing matched or when every row was skipped for lack of
            ' permission.
            msg = "No payroll records were found on the selected dates.  No records have been deleted or marked as void. (You may not have permission to delete payroll records, check with your system administrator)."

        ElseIf (DeleteCount = 0) Then
            msg = "No records were deleted.  "

            If (VoidCount = 1) Then
                msg = msg & "One record was "
            Else
                msg = msg & CType(VoidCount, String) & " records were "
            End If
            msg = msg & "marked as void."

        ElseIf (VoidCount = 0) Then
            msg = "No records were marked as void.  "

            If (DeleteCount = 1) Then
                msg = msg & "One record was "
            Else
                msg = msg & CType(DeleteCount, String) & " records were "
            End If
            msg = msg & "deleted."

        Else
            ' Both counts are nonzero here. For example, VoidCount 1 and DeleteCount 3 gives "One
            ' record was marked as void, and 3 records were deleted."
            If (VoidCount = 1) Then
                msg = "One record was "
            Else
                msg = CType(VoidCount, String) & " records were "
            End If
            msg = msg & "marked as void, and "

            If (DeleteCount = 1) Then
                msg = msg & "one record was "
            Else
                msg = msg & CType(DeleteCount, String) & " records were "
            End If
            msg = msg & "deleted."
        End If

        MessageBox.Show(msg, "Delete Form 1099 Payroll by Date", MessageBoxButtons.OK, MessageBoxIcon.Information)

        'Update the list window
        LoadList()

    End Sub

    '/--------------------------------------------------------------------/
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    '/--------------------------------------------------------------------/
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelpTopic()
    End Sub

    '/--------------------------------------------------------------------/
    Private Sub frmUtPaDeleteByDate_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops it from passing on to parent controls, so only this
        ' form's topic opens.
        hlpevent.Handled = True
        ShowHelpTopic()
    End Sub

    '/--------------------------------------------------------------------/
    Private Sub ShowHelpTopic()
        ' The topic is opened with the main form as its owner, under the key "UtPaDeleteByDate".
        cGen.ShowHelpTopic(AppState.MainForm, "UtPaDeleteByDate")
    End Sub

End Class
End Namespace
