' Provides a search window for recipient records, opened as an MDI child of the main form. Typed
' text becomes a LIKE pattern that is matched against the name, SSAN and federal EIN columns, and
' each hit becomes a list row that carries the record Id in its last subitem. Opening the edit
' form pushes this form onto the shared form stack and sets a flag, and closing this form pops the
' stack. When the form becomes visible again with the flag set, the search reruns so that edits
' show up. Delete checks whether the record can be deleted, asks for confirmation, deletes the
' record and reruns the search.
Namespace RenbeTix
Public Class frmRcFind
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set when the edit form is opened from here and cleared after every search; the
    ''' VisibleChanged handler reads it to decide whether to refresh.
    ''' </summary>
    Private pbDataChanged As Boolean = False

    Public Sub New()
        InitializeComponent()

        Me.MdiParent = AppState.MainForm
        ' Widths are fractions of the list width at construction time and sum to 0.9434, so the
        ' four sized columns take about 94% of the list.
        lsv.Columns(0).Width = CInt(lsv.Width * 0.1225)
        lsv.Columns(1).Width = CInt(lsv.Width * 0.4534)
        lsv.Columns(2).Width = CInt(lsv.Width * 0.196)
        lsv.Columns(3).Width = CInt(lsv.Width * 0.1715)

        ' A double-click on a row runs the same handler as the Modify button; both are wired here
        ' because btnModify_Click has no Handles clause.
        AddHandler lsv.DoubleClick, AddressOf btnModify_Click
        AddHandler btnModify.Click, AddressOf btnModify_Click
    End Sub


    Private Sub fRC_Find_Closing(ByVal sender As Object, _
                    ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' Pops the shared form stack whenever this window closes; btnModify_Click pushes this form
        ' before it opens the edit form.
        AppState.FormStack.Pop()

    End Sub


    Private Sub btnSearch_Click(ByVal sender As System.Object, _
                    ByVal e As System.EventArgs) Handles btnSearch.Click

        SearchIt()

    End Sub

    Private Sub SearchIt()
        Dim sSearch As String
        Dim sSQL As String
        Dim cmdSource As System.Data.OleDb.OleDbCommand
        Dim rdrSource As System.Data.OleDb.OleDbDataReader
        Dim lstItem As ListViewItem
        Dim nCount As Integer
        Dim sName As String

        ' Asterisks become the SQL wildcard, so "Sm*" becomes "Sm%" and matches any value starting
        ' with Sm; without an asterisk LIKE acts as an exact match. Input of only spaces trims to
        ' empty and just refocuses the box.
        sSearch = txtSearch.Text.Trim.Replace("*", "%")
        If sSearch = "" Then
            txtSearch.Focus()
        Else
            ' OLE DB placeholders are positional, so the five "?" marks need five values added in
            ' this same order.
            sSQL = "SELECT Id, Status, Prefix, FirstName, MiddleName, LastName, Suffix, SSAN, FederalEIN "
            sSQL &= "FROM aRc "
            sSQL &= "WHERE FirstName LIKE ? "
            sSQL &= "OR MiddleName LIKE ? "
            sSQL &= "OR LastName LIKE ? "
            sSQL &= "OR SSAN LIKE ? "
            sSQL &= "OR FederalEIN LIKE ? "
            sSQL &= "ORDER BY LastName, FirstName, MiddleName"

            lsv.Items.Clear()
            lblResults.Visible = False
            lblCount.Visible = False

            cmdSource = New System.Data.OleDb.OleDbCommand(sSQL, AppState.Company.Connection)
            ' The same pattern is bound once for each of the five placeholders.
            cmdSource.Parameters.AddWithValue("?", sSearch)
            cmdSource.Parameters.AddWithValue("?", sSearch)
            cmdSource.Parameters.AddWithValue("?", sSearch)
            cmdSource.Parameters.AddWithValue("?", sSearch)
            cmdSource.Parameters.AddWithValue("?", sSearch)
            rdrSource = cmdSource.ExecuteReader
            Try
                nCount = 0
                While rdrSource.Read
                    nCount += 1
                    lstItem = New ListViewItem
                    ' A status other than 1, 2 or 3 leaves the first column blank.
                    Select Case CInt(rdrSource.Item("Status"))
                        Case 1
                            lstItem.SubItems.Item(0).Text = "Active"
                        Case 2
                            lstItem.SubItems.Item(0).Text = "Inactive"
                        Case 3
                            lstItem.SubItems.Item(0).Text = "Archive"
                    End Select

                    ' FirstName and LastName go through CStr, which throws on a database null,
                    ' while the optional parts use Convert.ToString, which turns null into an
                    ' empty string.
                    sName = Support.cGen.FormatName(AppState.Company.NameFormat, _
                                            CStr(rdrSource.Item("FirstName")), _
                                            Convert.ToString(rdrSource.Item("MiddleName")), _
                                            CStr(rdrSource.Item("LastName")), _
                                            Convert.ToString(rdrSource.Item("Prefix")), _
                                            Convert.ToString(rdrSource.Item("Suffix")))

                    lstItem.SubItems.Add(sName)
                    lstItem.SubItems.Add(Convert.ToString(rdrSource.Item("SSAN")))
                    lstItem.SubItems.Add(Convert.ToString(rdrSource.Item("FederalEIN")))
                    ' The Id becomes subitem index 4, which both Modify and Delete read back.
                    lstItem.SubItems.Add(CStr(rdrSource.Item("Id")))
                    lsv.Items.Add(lstItem)
                End While
            Finally
                ' Runs even if reading a row throws, so the reader and command are released either
                ' way.
                rdrSource.Close()
                cmdSource.Dispose()
            End Try


            ' With no match, Modify and Delete are disabled; otherwise the first row is selected
            ' so Modify works at once.
            If nCount = 0 Then
                lblResults.Text = "No matches for " & sSearch
                lblResults.Visible = True
                btnModify.Enabled = False
                btnDelete.Enabled = False
            Else
                lblCount.Text = CStr(nCount)
                lblCount.Visible = True
                lsv.Items.Item(0).Selected = True
                btnModify.Enabled = True
                btnDelete.Enabled = True
            End If

            ' Cleared so that uncovering the form without an edit in between does not rerun the
            ' query.
            pbDataChanged = False
        End If

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, _
                    ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub


    Private Sub txtSearch_KeyPress(ByVal sender As Object, _
                    ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSearch.KeyPress

        ' Enter searches only when the user's TabOnEnter setting is on; marking the key handled
        ' stops further processing of it.
        If Convert.ToInt32(e.KeyChar) = 13 And AppState.User.Setting_TabOnEnter Then
            SearchIt()
            e.Handled = True
        End If

    End Sub

    Private Sub frmRC_Find_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            ' Form was just uncovered.
            If pbDataChanged Then
                ' Refresh the data.
                SearchIt()
            End If
            txtSearch.Focus()
        End If

    End Sub


    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If lsv.SelectedItems.Count = 0 Then Exit Sub
        ' The Id is the hidden fifth subitem; the search runs again when this form is uncovered.
        clsPMain.IdSelected = CInt(lsv.SelectedItems(0).SubItems(4).Text)
        pbDataChanged = True
        AppState.FormStack.Push(Me)
        ' The recipient is loaded by its Id before the edit form is shown.
        Dim frm As New frmRcMod(New Reports.Recipient(clsPMain.IdSelected))
        frm.Show()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If lsv.SelectedItems.Count = 0 Then Exit Sub
        Dim lstItem As ListViewItem = lsv.SelectedItems(0)
        Dim rc As New Reports.Recipient(CInt(lstItem.SubItems(4).Text))

        ' A recipient with 1099 payroll records is refused before any confirmation is asked.
        If Not rc.IsDeletable() Then
            MessageBox.Show("This recipient has Form 1099 payroll records and can't be deleted.", "Can't Delete Recipient", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If MessageBox.Show("Are you sure you want to delete " & lstItem.SubItems(1).Text & "?", "Delete Recipient", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            rc.Delete()
            ' Rerunning the search refreshes the list, the count and the button states after the
            ' row is gone.
            SearchIt()
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub frmRC_Find_HelpRequested(ByVal sender As System.Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops default help processing, so F1 and the Help button both
        ' end in ShowHelp.
        e.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        Support.cGen.ShowHelpTopic(AppState.MainForm, "RcFind")
    End Sub
End Class
End Namespace
