Namespace RenbeTix
''' <summary>
''' Lists timesheet dates and, after confirmation, deletes every aTm record whose PunchIn falls on a
''' selected date and whose Status is not 11.
''' </summary>
Public Class frmTmUtDeleteByDate
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call

    End Sub
    Private Sub frmTmUtDeleteByDate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Call BuildListBox()
    End Sub
    Private Sub lst_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.SelectedIndexChanged
        If lst.SelectedItems.Count > 0 Then
            btnOK.Enabled = True
        Else
            btnOK.Enabled = False
        End If
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim zMsg As String = "Are you absolutely sure you want to delete the timesheet data for the selected dates?"
        If MessageBox.Show(zMsg, "Delete Timesheet Data", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Dim cmd As New OleDb.OleDbCommand
            cmd.Connection = AppState.Company.Connection
            ' Each date runs as its own statement with no transaction, so an error part way leaves
            ' earlier dates already deleted.
            For Each lbDate As cListDate In lst.SelectedItems
                ' DateValue drops the time part, so every punch on that calendar day matches unless
                ' its Status is 11.
                cmd.CommandText = "DELETE FROM aTm WHERE DateValue(PunchIn) = ? AND Status <> " & CStr(11)
                cmd.Parameters.Clear()
                cmd.Parameters.Add("?", OleDb.OleDbType.Date).Value = lbDate.ListDate
                cmd.ExecuteNonQuery()
            Next
        End If
        ' Runs even when the user answers No, which clears the selection and disables OK.
        Call BuildListBox()
    End Sub
    Private Sub BuildListBox()
        Dim cmd As New OleDb.OleDbCommand
        cmd.Connection = AppState.Company.Connection
        ' DISTINCT on DateValue gives one list entry per day, and rows with Status 11 are left
        ' out.
        cmd.CommandText = "SELECT DISTINCT DateValue(aTm.PunchIn) as TimesheetDate " & _
                          "FROM aTm " & _
                          "WHERE Status <> " & CStr(11) & " " & _
                          "ORDER BY DateValue(PunchIn)"
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader
        lst.Items.Clear()
        lst.DisplayMember = "Display"
        Do While dr.Read
            lst.Items.Add(New cListDate(CDate(dr("TimesheetDate")), AppState.Company.DateFormat))
        Loop
        dr.Close()
        btnOK.Enabled = False
    End Sub
    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub
    Private Sub OnF1(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub
    Private Sub ShowHelp()
        Call Support.cGen.ShowHelpTopic(AppState.MainForm, "UtTmDeleteByDate")
    End Sub
End Class
End Namespace
