' Lists the EFTPS batch registration records from aEFTPSRegistration and lets the user reorder
' them with up/down buttons, add, modify or delete them. PopulateLst reloads the list from the
' database after every change, sorted by Title when the checkbox is set or by stored ListPosition
' otherwise. OK and Cancel both save the checkbox setting and write each item's current index back
' as its ListPosition before closing.
Imports System.Data.OleDb
Imports RenbeTix.Common
Imports RenbeTix.Support.cGen
Imports Reports

Namespace RenbeTix
Public Class frmMainEFTPSRegistrationSel

    Public Sub New()
        InitializeComponent()
    End Sub

#Region " Event Handlers "

    ''' <summary>
    ''' Moves the selected item up one slot by removing it and reinserting it one index lower, so an
    ''' item at 2 lands at 1. With nothing selected it does nothing, and at index 0 it beeps.
    ''' </summary>
    Private Sub rptUP_Click() Handles rptUP.Click
        Dim lIndex As Integer
        lIndex = lst.SelectedIndex
        If lIndex < 0 Then
            Exit Sub
        End If
        ' The item is captured before RemoveAt takes it out of the list.
        Dim lItem As cListItem = CType(lst.Items(lst.SelectedIndex), cListItem)
        lIndex -= 1
        If lIndex >= 0 Then
            lst.Items.RemoveAt(lst.SelectedIndex)
            lst.Items.Insert(lIndex, lItem)
            ' Reselecting the moved item lets repeated clicks keep moving the same entry.
            lst.SelectedIndex = lIndex
        Else
            Beep()
        End If
    End Sub

    ''' <summary>
    ''' Mirrors rptUP_Click but moves the item one index higher. It beeps when the item is already
    ''' at the last index, Count - 1.
    ''' </summary>
    Private Sub rptDown_Click() Handles rptDown.Click
        Dim lIndex As Integer
        lIndex = lst.SelectedIndex
        If lIndex < 0 Then
            Exit Sub
        End If
        Dim lItem As cListItem = CType(lst.Items(lst.SelectedIndex), cListItem)
        lIndex += 1
        If lIndex <= lst.Items.Count - 1 Then
            lst.Items.RemoveAt(lst.SelectedIndex)
            lst.Items.Insert(lIndex, lItem)
            lst.SelectedIndex = lIndex
        Else
            Beep()
        End If
    End Sub

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The saved setting defaults to "False". If restoring it changes the checkbox, chk_changed
        ' also reloads the list.
        chk.Checked = CBool(AppState.Program.GetSetting("EFTPS", "Sort ABC", "False"))
        PopulateLst()
    End Sub

    Private Sub PopulateLst()
        Dim lCmd As New OleDbCommand
        Try
            lst.Items.Clear()
            ' Each added cListItem is shown through its Display member.
            lst.DisplayMember = "Display"
            lCmd.Connection = AppState.Program.Connection
            lCmd.Connection.Open()
            Dim lReader As OleDbDataReader
            Dim lSql As String
            If chk.Checked Then
                lSql = "SELECT * FROM aEFTPSRegistration ORDER BY Title"
            Else
                lSql = "SELECT * FROM aEFTPSRegistration ORDER BY ListPosition"
            End If
            lCmd.CommandText = lSql
            lReader = lCmd.ExecuteReader
            While lReader.Read()
                lst.Items.Add(New cListItem(CStr(lReader.Item("Title")), CInt(lReader.Item("Id"))))
            End While
            lReader.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "EFTPS Batch Registrations", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' Closes the connection only if it is open, so a failed Open does not raise a second
            ' error here.
            If lCmd.Connection.State = ConnectionState.Open Then lCmd.Connection.Close()
        End Try
        ' The list was just cleared, so any loaded items have no selection and the first one is
        ' selected. An empty list disables Modify and Delete because both read SelectedItem.
        If lst.Items.Count > 0 And lst.SelectedItems.Count = 0 Then
            lst.SelectedIndex = 0
            btnModify.Enabled = True
            btnDelete.Enabled = True
        Else
            btnModify.Enabled = False
            btnDelete.Enabled = False
        End If
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        AppState.Session.FormStack.Push(Me)
        Dim lEFTPSRegistration As New cEFTPSRegistration
        Dim lfrmEFTPSRegistration As New RenbeTix.frmMainEFTPSRegistrationMod(lEFTPSRegistration)
        lfrmEFTPSRegistration.ShowDialog()
        ' Reloading shows the saved changes and resets the selection to the first item.
        PopulateLst()
    End Sub

    Private Sub btnModify_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnModify.Click
        AppState.Session.FormStack.Push(Me)
        ' Loads the existing record by the Id carried in the selected list item.
        Dim lEFTPSRegistration As New cEFTPSRegistration(AppState.Program.Connection, CType(lst.SelectedItem, cListItem).Id)
        Dim lfrmEFTPSRegistration As New RenbeTix.frmMainEFTPSRegistrationMod(lEFTPSRegistration)
        lfrmEFTPSRegistration.ShowDialog()
        PopulateLst()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        Dim lCmd As New OleDbCommand
        Try
            lCmd.Connection = AppState.Program.Connection
            lCmd.Connection.Open()
            ' OleDb binds ? placeholders by position, not by parameter name.
            lCmd.CommandText = "DELETE FROM aEFTPSRegistration WHERE Id = ?"
            lCmd.Parameters.AddWithValue("@Id", CType(lst.SelectedItem, cListItem).Id)
            lCmd.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "EFTPS Batch Registrations", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            If lCmd.Connection.State = ConnectionState.Open Then lCmd.Connection.Close()
        End Try
        PopulateLst()
    End Sub

    ''' <summary>
    ''' Both buttons run this handler, so Cancel also saves the sort setting and the current order.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click, btnCancel.Click
        ' save the listposition for the sort order.
        AppState.Program.SaveSetting("EFTPS", "Sort ABC", CStr(chk.Checked))
        Dim lCmd As New OleDbCommand
        Dim lIndex As Integer
        Dim lSql As String
        Try
            lCmd.Connection = AppState.Program.Connection
            lCmd.Connection.Open()
            ' Each item's index becomes its ListPosition, so three items get 0, 1 and 2. When the
            ' checkbox is set, the saved order is the title order.
            For lIndex = 0 To lst.Items.Count - 1
                lSql = "UPDATE aEFTPSRegistration SET ListPosition = ? WHERE Id = ?"
                lCmd.CommandText = lSql
                ' The command is reused on every pass, so old parameters must be cleared before
                ' the new pair is added.
                lCmd.Parameters.Clear()
                lCmd.Parameters.AddWithValue("@ListPosition", lIndex)
                lCmd.Parameters.AddWithValue("@Id", CType(lst.Items(lIndex), cListItem).Id)
                lCmd.ExecuteNonQuery()
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "EFTPS Batch Registrations", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' On failure the form stays open, while the Finally block still closes the connection.
            Exit Sub
        Finally
            If lCmd.Connection.State = ConnectionState.Open Then lCmd.Connection.Close()
        End Try
        Me.Close()
    End Sub

    Private Sub frmMainEFTPSRegistration_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Pops the form stack that Add and Modify push before opening the edit dialog.
        AppState.FormStack.Pop()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub frmMainEFTPSRegistration_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops default help processing, so only the topic below is
        ' shown.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        ShowHelpTopic(AppState.MainForm, "PmtEFTPSBatchRegistration")
    End Sub

    Private Sub chk_changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk.CheckedChanged
        ' Toggling the sort checkbox reloads the list in the new order.
        PopulateLst()
    End Sub

#End Region

End Class
End Namespace
