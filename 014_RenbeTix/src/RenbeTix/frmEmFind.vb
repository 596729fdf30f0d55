' An MDI child search screen that finds rows in the aEm table whose first, middle or last name,
' SSAN or employee number matches one LIKE pattern, and lists each with its status, formatted
' name, SSAN, number and Id. PerformSearch runs from the Search button, from Enter in the text box
' when the user's tab-on-enter setting is on, after a delete, and whenever the form becomes
' visible again with mRefresh set. Modify, by button or double-click, sets mRefresh, pushes this
' form onto AppState.FormStack and opens the edit form. Delete refuses employees with payments and
' asks before removing the row.
#Region " Namespaces "
Imports RenbeTix.Support
Imports Reports
#End Region

Namespace RenbeTix
Public Class frmEmFind

#Region " Declarations "
    ''' <summary>
    ''' Set by btnModify_Click and cleared at the end of every PerformSearch; while it is true, the
    ''' next time the form becomes visible the list is requeried with the text still in txtSearch,
    ''' so edits made elsewhere show up.
    ''' </summary>
    Dim mRefresh As Boolean = False
#End Region

#Region " Constructor "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        MdiParent = AppState.MainForm

        'set the relative sizes of columns in the listview
        lsv.Columns(0).Width = lsv.Width * 0.1225
        ' Widths are fractions of the list width, for example a 500-pixel list gives column 0 a
        ' width of 61 and column 1 a width of 227; the four fractions total about 0.94, and the
        ' fifth column is not sized here.
        lsv.Columns(1).Width = lsv.Width * 0.4534
        lsv.Columns(2).Width = lsv.Width * 0.196
        lsv.Columns(3).Width = lsv.Width * 0.1715

        ' A double-click on a row runs the same handler as Modify, which does nothing when no row
        ' is selected.
        AddHandler lsv.DoubleClick, AddressOf btnModify_Click
        AddHandler btnModify.Click, AddressOf btnModify_Click
        AddHandler btnDelete.Click, AddressOf btnDelete_Click

    End Sub

#End Region

#Region " Form Level Events "

    Private Sub frmEmFind_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Closing this form removes one entry from the shared form stack.
        AppState.FormStack.Pop()
    End Sub

#End Region

#Region " Button Events "

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        'perform the search
        PerformSearch()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()

    End Sub

#End Region

#Region " Control Events "

    Private Sub txtSearch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSearch.KeyPress
        'search if the enter key is pressed
        If Convert.ToInt32(e.KeyChar) = 13 And AppState.User.Setting_TabOnEnter Then
            ' Key code 13 is Enter; setting e.Handled keeps the key from being processed further
            ' by the text box.
            PerformSearch()
            e.Handled = True
        End If
    End Sub

    Private Sub frmEmFind_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        'form activated - requery and focus if possible
        If Me.Visible = True Then
            're-do the find with the current search text
            If mRefresh = True Then
                PerformSearch()
            End If
            txtSearch.Focus()
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        OpenHelp()

    End Sub

    Private Sub frmEmFind_HelpRequested(ByVal sender As System.Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        'prevent from occuring again and show help
        e.Handled = True
        OpenHelp()

    End Sub

#End Region

#Region " Private Functions "

    Private Sub PerformSearch()
        'perform the search
        Dim searchText As String
        Dim Sql As String
        Dim Cmd As OleDb.OleDbCommand
        Dim Reader As OleDb.OleDbDataReader
        Dim newItem As ListViewItem
        Dim employee As String
        Dim count As Integer

        searchText = txtSearch.Text.Trim()
        ' An asterisk becomes the percent wildcard that LIKE expects, so Sm* matches values
        ' starting with Sm; text without a wildcard must equal a whole field.
        searchText = searchText.Replace("*", "%")

        'check if searchText is empty
        If searchText = "" Then
            'put the cursor in the searchText textbox
            txtSearch.Focus()
            ' Empty or all-space input leaves the previous results and button states as they were.
            Exit Sub
        End If

        'build search
        Sql = "SELECT Id, Status, Prefix, FirstName, MiddleName, LastName, Suffix, SSAN, EmNumber "
        Sql = Sql & "FROM aEm "
        Sql = Sql & "WHERE FirstName LIKE ? "
        Sql = Sql & "OR MiddleName LIKE ? "
        Sql = Sql & "OR LastName LIKE ? "
        Sql = Sql & "OR SSAN LIKE ? "
        Sql = Sql & "OR EmNumber LIKE ? "
        Sql = Sql & "ORDER BY LastName, FirstName, MiddleName"

        'clear results
        lsv.Items.Clear()
        lblResults.Visible = False
        lblCount.Visible = False

        'perform search
        Cmd = New OleDb.OleDbCommand(Sql, AppState.Company.Connection)
        ' OleDb binds ? placeholders by position, so these five are bound in order and their names
        ' only document which column each one tests.
        Cmd.Parameters.AddWithValue("@FirstName", searchText)
        Cmd.Parameters.AddWithValue("@MiddleName", searchText)
        Cmd.Parameters.AddWithValue("@LastName", searchText)
        Cmd.Parameters.AddWithValue("@SSAN", searchText)
        Cmd.Parameters.AddWithValue("@EmNumber", searchText)
        Reader = Cmd.ExecuteReader
        Try

            'populate listview
            count = 0
            While Reader.Read()
                count = count + 1

                'create new item
                newItem = New ListViewItem

                'status
                Select Case CInt(Reader("Status"))
                    ' A status other than 1, 2 or 3 leaves the first column blank.
                    Case 1
                        newItem.SubItems(0).Text = "Active"
                    Case 2
                        newItem.SubItems(0).Text = "Inactive"
                    Case 3
                        newItem.SubItems(0).Text = "Archive"
                End Select

                'name
                employee = cGen.FormatName(AppState.Company.NameFormat, Reader("FirstName"), Convert.ToString(Reader("MiddleName")), Reader("LastName"), Convert.ToString(Reader("Prefix")), Convert.ToString(Reader("Suffix")))
                ' Convert.ToString turns a database null into an empty string for the middle name,
                ' prefix and suffix.
                newItem.SubItems.Add(employee)

                'ssan
                newItem.SubItems.Add(Convert.ToString(Reader("SSAN")))

                'employee number
                newItem.SubItems.Add(Convert.ToString(Reader("EmNumber")))

                'hidden key
                newItem.SubItems.Add(CStr(Reader("Id")))

                'add the item to the listview
                lsv.Items.Add(newItem)
            End While
        Finally
            ' Runs even if a row conversion throws, so the reader never stays open on the shared
            ' company connection.
            Reader.Close()
            Cmd.Dispose()
        End Try

        'select the first item in the list
        If count = 0 Then
            lblResults.Text = "No matches for " & searchText
            lblResults.Visible = True
            btnModify.Enabled = False
            btnDelete.Enabled = False
        Else
            'enable buttons
            lblCount.Text = count
            lblCount.Visible = True
            ' The first match is selected so Modify and Delete act on it at once.
            lsv.Items(0).Selected = True
            btnModify.Enabled = True
            btnDelete.Enabled = True
        End If

        'reset the flag to refresh the data
        mRefresh = False
    End Sub

    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If lsv.SelectedItems.Count = 0 Then Exit Sub
        ' The Id sits in the hidden fifth sub-item; the search runs again when this form is shown.
        clsPMain.IdSelected = CInt(lsv.SelectedItems(0).SubItems(4).Text)
        mRefresh = True
        ' The form is pushed before the edit form opens.
        AppState.FormStack.Push(Me)
        Dim frm As New frmEmMod(New Employee(clsPMain.IdSelected, True))
        frm.Show()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If lsv.SelectedItems.Count = 0 Then Exit Sub
        Dim row As ListViewItem = lsv.SelectedItems(0)
        ' The Id comes from the fifth sub-item, and the name shown in the prompt comes from the
        ' second.
        Dim objEm As New Employee(CInt(row.SubItems(4).Text), False)

        ' An employee with payroll records can only be made inactive.
        If Not objEm.HasNoPayments() Then
            MessageBox.Show("This employee has payroll records and can't be deleted.  Make the employee inactive instead.", "Can't Delete Employee", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If MessageBox.Show("Are you sure you want to delete " & row.SubItems(1).Text & "?", "Delete Employee", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            objEm.Delete()
            ' Requerying with the same text refreshes the list, the count and the button states
            ' after the row is gone.
            PerformSearch()
        End If
    End Sub

    Private Sub OpenHelp()

        ' Opens the EmFind help topic with the main window as owner, shared by the Help button and
        ' the F1 request.
        cGen.ShowHelpTopic(AppState.MainForm, "EmFind")

    End Sub
#End Region

End Class
End Namespace
