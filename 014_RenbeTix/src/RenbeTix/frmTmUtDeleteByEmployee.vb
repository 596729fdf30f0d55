' Lets the user pick employees and calendar dates that have timesheet rows and delete those rows,
' leaving any row whose Status is 11. FillLists runs the two queries that fill both lists, on
' load, on checkbox change and after each OK click. Both lists use the same company connection and
' the same status filters. The shared SelectedIndexChanged handler enables OK only when both lists
' have a selection. Each time FillLists runs, it ends with OK disabled again.
Option Explicit On 

Imports System.Data.OleDb
Imports RenbeTix.Support

Namespace RenbeTix
Public Class frmTmUtDeleteByEmployee

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
#End Region

    ''' <summary>
    ''' Setting Handled stops the default help handling, so F1 opens the same topic as the Help
    ''' button.
    ''' </summary>
    Private Sub frmTmUtDeleteByEmployee_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub frmTmUtDeleteByEmployee_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillLists()
    End Sub

#Region " Click Events "
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim strMessage As String = "Are you absolutely sure you want to delete the timesheet data for the selected employees and dates?"
        Dim li As cListItem
        Dim ld As cListDate
        Dim cmdDelete As OleDbCommand

        ' Answering No skips the delete, but FillLists below still runs, so the lists refresh and
        ' the selections clear either way.
        If MessageBox.Show(strMessage, "Delete Timesheet Data", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Cursor.Current = Cursors.WaitCursor

            cmdDelete = New OleDbCommand
            ' The command is reused for every employee and date pair. Only its text and parameters
            ' change between runs.
            cmdDelete.Connection = Reports.AppState.Company.Connection

            ' Every selected employee is paired with every selected date. For example, 3 employees
            ' and 2 dates run 6 DELETE statements.
            For Each li In lstEmployees.SelectedItems
                For Each ld In lstDates.SelectedItems
                    ' DateValue drops the time part, so every punch on that calendar day matches
                    ' the selected date unless its Status is 11.
                    cmdDelete.CommandText = "DELETE FROM aTm WHERE DateValue(PunchIn) = ? AND IdEm = ? AND Status <> " & 11
                    ' Without Clear, each pass would add two more parameters to the old ones and
                    ' the placeholders would bind to stale values.
                    cmdDelete.Parameters.Clear()
                    ' OleDb binds parameters by position, not by name, so the Date must be added
                    ' before IdEm to match the order of the placeholders.
                    cmdDelete.Parameters.Add("@PunchDate", OleDbType.Date).Value = CDate(ld.ListDate)
                    cmdDelete.Parameters.Add("@IdEm", OleDbType.Integer).Value = li.Id
                    cmdDelete.ExecuteNonQuery()
                Next
            Next

            Cursor.Current = Cursors.Default
        End If

        FillLists()
    End Sub
    ''' <summary>
    ''' The position is offset from the main form. A main form at Left 50 and Top 20 gives a point
    ''' of (350, 120).
    ''' </summary>
    Private Sub lnkSelect_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelect.LinkClicked
        Dim Location As Point

        Location = New Point
        Location.X = Reports.AppState.MainForm.Left + 300
        Location.Y = Reports.AppState.MainForm.Top + 100

        Dim f As New clsSpSelect(lnkSelect, lstEmployees, Location, Support.cEnum.ProgramMode.ListAllItems)
    End Sub

    Private Sub lstDates_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstDates.SelectedIndexChanged, lstEmployees.SelectedIndexChanged
        ' Both lists share this handler, so a change in either one re-checks the selection count
        ' of both.
        If lstEmployees.SelectedItems.Count > 0 And lstDates.SelectedItems.Count > 0 Then
            btnOK.Enabled = True
        Else
            btnOK.Enabled = False
        End If
    End Sub

    Private Sub chk_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk.CheckedChanged
        FillLists()
    End Sub

#End Region


#Region " Functions "
    ''' <summary>
    ''' Both queries read only employees that have at least one timesheet row with Status other than
    ''' 11. The dates list is not narrowed to the selected employees.
    ''' </summary>
    Private Sub FillLists()
        Dim cmdTimesheet As New OleDbCommand
        Dim rdrTimesheet As OleDbDataReader
        Dim strSQL As String
        Dim lngEmployeeId As Integer
        Dim strEmployeeName As String

        cmdTimesheet.Connection = Reports.AppState.Company.Connection

        'Load Employees...
        strSQL = "SELECT DISTINCT aEm.Id, Prefix, LastName, FirstName, MiddleName, Suffix, ListPosition " & _
            "FROM aEm " & _
                "INNER JOIN aTm ON aEm.Id = aTm.IdEm " & _
            "WHERE aTm.Status <> " & 11 & " "
        ' When checked, employees with Status 2 are listed as well as those with Status 1.
        If chk.Checked Then
            strSQL &= "AND (aEm.Status = " & 1 & " OR aEm.Status = " & 2 & ") "
        Else
            strSQL &= "AND aEm.Status = " & 1 & " "
        End If
        strSQL &= "ORDER BY ListPosition"

        cmdTimesheet.CommandText = strSQL
        rdrTimesheet = cmdTimesheet.ExecuteReader

        lstEmployees.Items.Clear()
        lstEmployees.DisplayMember = "Display"

        Do While rdrTimesheet.Read
            lngEmployeeId = CType(rdrTimesheet.Item("Id"), Integer)
            strEmployeeName = cGen.FormatName(Reports.AppState.Company.NameFormat, CStr(rdrTimesheet.Item("FirstName")), CStr(rdrTimesheet.Item("MiddleName")), CStr(rdrTimesheet.Item("LastName")), CStr(rdrTimesheet.Item("Prefix")), CStr(rdrTimesheet.Item("Suffix")))
            lstEmployees.Items.Add(New cListItem(strEmployeeName, lngEmployeeId))
        Loop
        ' The reader must be closed before the same command and connection run the second query.
        rdrTimesheet.Close()

        'LoadDates...
        strSQL = "SELECT DISTINCT DateValue(aTm.PunchIn) as TimesheetDate " & _
            "FROM aEm " & _
                "INNER JOIN aTm ON aEm.Id = aTm.IdEm " & _
            "WHERE aTm.Status <> " & 11 & " "

        If chk.Checked Then
            strSQL &= "AND (aEm.Status = " & 1 & " OR aEm.Status = " & 2 & ") "
        Else
            strSQL &= "AND aEm.Status = " & 1 & " "
        End If
        strSQL &= "ORDER BY DateValue(PunchIn)"

        cmdTimesheet.CommandText = strSQL

        rdrTimesheet = cmdTimesheet.ExecuteReader
        lstDates.Items.Clear()
        lstDates.DisplayMember = "Display"

        Do While rdrTimesheet.Read
            ' Each date is shown in the company date format, and its Display text is used for the
            ' list.
            lstDates.Items.Add(New cListDate(CDate(rdrTimesheet.Item("TimesheetDate")), Reports.AppState.Company.DateFormat))
        Loop
        rdrTimesheet.Close()

        'disable OK buttom
        btnOK.Enabled = False
    End Sub
#End Region

    Private Sub ShowHelp()
        ' Both the Help button and F1 call this with the same topic name.
        cGen.ShowHelpTopic(Reports.AppState.MainForm, "UtTmDeleteByEmployee")
    End Sub

   
End Class
End Namespace
