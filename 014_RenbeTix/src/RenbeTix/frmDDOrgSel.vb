' Lists the active originators from the aDDOriginator table and lets the user add, modify or
' delete one through the frmDDOrgMod dialog. Fill is the single loader: the form's Load event and
' each successful add, modify or delete call it to rebuild the list and set which buttons are
' enabled. Each edit opens a modal dialog over a clsDDOrg record, and Fill runs after the dialog
' is disposed so the list shows the change. Fill opens and closes the shared connection itself, so
' it must not be called while that connection is already open.
Namespace RenbeTix
Public Class frmDDOrgSel

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Fill selects the list row whose Id equals this value; no line here assigns it, so it keeps
    ''' the Integer default of 0.
    ''' </summary>
    Private vi_ID As Integer

    ''' <summary>
    ''' Only rows with Status 1 are read, sorted by name, and each row is wrapped in a cListItem
    ''' whose Display property is shown in the list.
    ''' </summary>
    Private Sub Fill()
        Reports.AppState.Program.Connection.Open()
        Dim SQL As OleDb.OleDbCommand
        Dim cur As OleDb.OleDbDataReader = Nothing
        Dim nItem As Integer
        Dim li As cListItem
        Dim sSQL As String = "SELECT Id, OriginatorName FROM aDDOriginator WHERE Status = " & 1 & " ORDER BY OriginatorName"
        Try
            SQL = New OleDb.OleDbCommand(sSQL, Reports.AppState.Program.Connection)
            cur = SQL.ExecuteReader

            OriginatorList.Items.Clear()
            OriginatorList.DisplayMember = "Display"
            While cur.Read
                li = New cListItem(CStr(cur("OriginatorName")), CInt(cur("Id")))
                nItem = OriginatorList.Items.Add(li)
                If li.Id = vi_ID Then
                    OriginatorList.SelectedIndex = nItem
                End If
            End While
        Finally
            ' The reader is closed before the connection so a failed query still leaves the shared
            ' connection closed for the next caller.
            If cur IsNot Nothing Then cur.Close()

            Reports.AppState.Program.Connection.Close()
        End Try
        ' When rows exist but none matched vi_ID, the first row is selected and Modify and Delete
        ' are enabled; an empty list disables both buttons.
        If OriginatorList.Items.Count > 0 And OriginatorList.SelectedItems.Count = 0 Then
            OriginatorList.SelectedIndex = 0
            btnModify.Enabled = True
            btnDelete.Enabled = True
        Else
            btnModify.Enabled = False
            btnDelete.Enabled = False
        End If
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim frmDDOrg As frmDDOrgMod
        Dim DDOrg As New clsDDOrg

        ' A new, empty clsDDOrg is passed so the dialog creates a record rather than editing one.
        frmDDOrg = New frmDDOrgMod(DDOrg, Me.Location)
        frmDDOrg.ShowDialog()
        frmDDOrg.Dispose()
        Fill()
    End Sub

    Private Sub frmDDOrgSel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Fill()
    End Sub

    ''' <summary>
    ''' Double-clicking a list row runs the same path as the Modify button.
    ''' </summary>
    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click, OriginatorList.DoubleClick
        Cursor.Current = Cursors.WaitCursor

        If Me.OriginatorList.SelectedIndex <> -1 Then
            Dim frmDDOrg As frmDDOrgMod
            Dim DDOrg As clsDDOrg
            Dim li As cListItem = CType(Me.OriginatorList.SelectedItem, cListItem)
            DDOrg = New clsDDOrg(Reports.AppState.Program.Connection, li.Id)
            frmDDOrg = New frmDDOrgMod(DDOrg, Me.Location)
            frmDDOrg.ShowDialog()
            frmDDOrg.Dispose()
            Fill()
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If Me.OriginatorList.SelectedIndex <> -1 Then
            Dim DDOrg As clsDDOrg
            Dim li As cListItem = CType(Me.OriginatorList.SelectedItem, cListItem)
            DDOrg = New clsDDOrg(Reports.AppState.Program.Connection, li.Id)
            ' The list is reloaded only when Delete returns True; otherwise the list is left as it
            ' was.
            If DDOrg.Delete(Reports.AppState.Program.Connection) Then
                Fill()
            End If
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmDDOrgSel_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Every close removes one entry from the shared form stack.
        Reports.AppState.FormStack.Pop()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub frmDDOrgSel_HelpRequested(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops the F1 request from reaching parent forms, so only this
        ' topic opens.
        e.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "DDOriginator")
    End Sub
End Class
End Namespace
