' Lets the user find companies by name in the aCompany table and open the chosen company file,
' either by going on to frmCoMod or by closing this form. ComSearch turns the typed text into a
' LIKE pattern, fills the list view with status, name, id and file spec, and enables Modify and
' Open only when rows come back. Both open paths pass the fourth column's file spec to
' clsCMain.OpenCompany and go on only on Open or MismatchCanOpen. The AppState form stack is
' pushed before frmCoMod is shown, popped when this form closes, and cleared when a company is
' opened directly.
Imports System.Data.OleDb
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Namespace RenbeTix
Public Class frmCoFind
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.MdiParent = AppState.MainForm
    End Sub

#Region "Variables"
    ''' <summary>
    ''' Checked when the form becomes visible; a search that runs to the end resets it.
    ''' </summary>
    Private bNeedSearch As Boolean = False
#End Region

    Private Sub frmCoFind_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Pops the shared form stack every time this form closes, whichever path closed it.
        AppState.FormStack.Pop()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        ComSearch()
    End Sub

    Private Sub ComSearch()
        Dim sTemp As String
        Dim oCmd As OleDbCommand
        Dim oReader As OleDbDataReader = Nothing
        Dim oLsvItem As ListViewItem
        Dim iRecCount As Integer

        ' Trims the text and turns * into the SQL wildcard, so "ab*c" becomes "ab%c" and the query
        ' pattern is "%ab%c%".
        sTemp = txtSearch.Text.Trim.Replace("*", "%")

        ' Blank input refocuses the box and leaves the list, labels and bNeedSearch unchanged.
        If sTemp = "" Then
            txtSearch.Focus()
            Exit Sub
        End If

        lsv.Items.Clear()
        lblResults.Visible = False
        lblCount.Visible = False

        ' The shared connection opened here is closed in Finally, so a failed query or read still
        ' closes both the reader and the connection.
        AppState.Program.Connection.Open()
        Try
            oCmd = New OleDbCommand
            oCmd.Connection = AppState.Program.Connection
            oCmd.CommandText = "SELECT Id, Status, Name, FileSpec FROM aCompany WHERE Name LIKE ? ORDER BY Name"
            ' OleDb binds ? placeholders by position, not by name. Wrapping the term in % matches
            ' it anywhere in Name.
            oCmd.Parameters.AddWithValue("@Name", "%" & sTemp & "%")
            oReader = oCmd.ExecuteReader()

            iRecCount = 0
            'Iterates through the elements of the DataReader
            Do While oReader.Read()
                iRecCount += 1
                oLsvItem = New ListViewItem
                ' Status 1 shows Active and 3 shows Archive; any other value leaves the first
                ' column blank.
                Select Case CInt(oReader.Item("Status"))
                    Case 1
                        oLsvItem.SubItems(0).Text = "Active"
                    Case 3
                        oLsvItem.SubItems(0).Text = "Archive"
                End Select
                ' The column order is Status, Name, Id, FileSpec. Both open handlers read FileSpec
                ' at index 3, so they must change with any new column placed before it.
                oLsvItem.SubItems.Add(CStr(oReader.Item("Name")))
                oLsvItem.SubItems.Add(CStr(oReader.Item("Id")))
                oLsvItem.SubItems.Add(CStr(oReader.Item("FileSpec")))
                lsv.Items.Add(oLsvItem)
            Loop
        Finally
            If oReader IsNot Nothing Then oReader.Close()
            AppState.Program.Connection.Close()
        End Try

        If iRecCount = 0 Then
            lblResults.Text = "No matches for " & sTemp
            lblResults.Visible = True
            btnModify.Enabled = False
            btnOpen.Enabled = False
        Else
            lblCount.Text = iRecCount
            lblCount.Visible = True
            ' Preselecting the first row lets Modify or Open act without a click.
            lsv.Items(0).Selected = True
            btnModify.Enabled = True
            btnOpen.Enabled = True
        End If

        bNeedSearch = False
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub txtSearch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSearch.KeyPress
        ' Enter (char 13) searches only when the user's TabOnEnter setting is on; Handled keeps
        ' the key from the text box.
        If Convert.ToInt32(e.KeyChar) = 13 And AppState.User.Setting_TabOnEnter Then
            ComSearch()
            e.Handled = True
        End If
    End Sub

    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click
        Dim j As cEnum.OpenCoResults
        Dim FileSpec As String

        If lsv.SelectedItems.Count > 0 Then

            Cursor.Current = Cursors.WaitCursor

            FileSpec = lsv.SelectedItems(0).SubItems(3).Text
            j = clsCMain.OpenCompany(OpenCoCaller.frmCoFind, 0, FileSpec)

            '   If it's 1 or 2, open the form. Otherwise don't
            If j = cEnum.OpenCoResults.Open Or j = cEnum.OpenCoResults.MismatchCanOpen Then
                'OK to open this company file
                clsPMain.Init()
                ' Pushing this form first lets the stack lead back here; when it shows again,
                ' VisibleChanged refocuses the search box.
                AppState.FormStack.Push(Me)
                frmCoMod.DefInstance.Show()

                Cursor.Current = Cursors.Default
            End If

        End If

        ' Resets the cursor on every outcome, including no selection or a refused open.
        Cursor.Current = Cursors.Default
    End Sub

#Region " MDI example code form the help file "
    Private Sub frmCoFind_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Me.Visible Then
            If bNeedSearch Then
                ComSearch()
            End If
            txtSearch.Focus()
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Call Com_Help()
    End Sub

    Private Sub frmCoFind_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops default help handling from also running.
        hlpevent.Handled = True
        Call Com_Help()
    End Sub

    Private Sub Com_Help()
        cGen.ShowHelpTopic(AppState.MainForm, "CoFind")
    End Sub
#End Region

    Private Sub lsv_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsv.DoubleClick, btnOpen.Click
        Dim j As cEnum.OpenCoResults
        Dim FileSpec As String

        If lsv.SelectedItems.Count > 0 Then

            Cursor.Current = Cursors.WaitCursor

            FileSpec = lsv.SelectedItems(0).SubItems(3).Text
            j = clsCMain.OpenCompany(OpenCoCaller.frmCoFind, 0, FileSpec)

            '   If it's 1 or 2, open the form. Otherwise don't
            If j = cEnum.OpenCoResults.Open Or j = cEnum.OpenCoResults.MismatchCanOpen Then
                'OK to open this company file
                clsPMain.Init()
                ' Unlike Modify, the direct open empties the stack and then closes this form.
                AppState.FormStack.Clear()    'remove previous forms from stack: Co Setup, Co Select

                Cursor.Current = Cursors.Default
                Me.Close()
            End If
        End If

        Cursor.Current = Cursors.Default
    End Sub

End Class
End Namespace
