Imports RenbeTix.PSR

Namespace RenbeTix
Public Class frmRmUserSel

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        'size the columns to fit the width of the list view
        'these are based on the widths we set in the properties
        'for the column headers
        Me.lsv.Width = Me.pnlSize.Width
        ' The Name and Organization columns keep their designer share of the list width, 125/352
        ' and 200/352. At the designer width of 352 they come out as 125 and 200; at 400 they
        ' would be 142 and 227. The Id and IdParent columns stay at width 0, hidden.
        Me.lsv.Columns(2).Width = CInt(Me.lsv.Width * (125 / 352))
        Me.lsv.Columns(3).Width = CInt(Me.lsv.Width * (200 / 352))
    End Sub

#End Region

#Region " Event Handlers (Form) "

    Private Sub frmRmUserSel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.txtCoName.Text = Reports.AppState.Session.Co.Name

        Me.UserList_Refresh()
    End Sub

    Private Sub UserList_Refresh()
        Dim lvi As ListViewItem
        Dim dr As DataRow
        Dim ds As DataSet
        Dim dt As DataTable
        Dim CoGUID As Guid

        Do
            With AppSession.Service
                ' The company's "Remote GUID" setting must hold a valid GUID string, or the Guid
                ' constructor throws.
                CoGUID = New Guid(Reports.AppState.Session.Co.GetSetting("Identification", _
                                                          "Remote GUID", _
                                                          ""))

                ds = .UserList_GetByCoGUID(CoGUID)
            End With

            ' There is no retry limit. The loop repeats as long as the service returns no tables
            ' and CurrentUserIsValid reports true.
            If ds.Tables.Count = 0 Then
                'this return dataset is the way we know that the
                'credentials were bad and had to be refreshed.
                'in that case, we want to try the call again.
                AppSession.CurrentUserValid = False

                If AppSession.CurrentUserIsValid Then
                    'try the call again
                    Continue Do
                Else
                    ' On giving up, the list is neither cleared nor refilled, and the buttons keep
                    ' their previous state.
                    Exit Do
                End If
            End If

            dt = ds.Tables(0)

            'clear all the rows currently in the listview
            Me.lsv.Items.Clear()

            For Each dr In dt.Rows
                'build a new listview item and add it to the control
                lvi = New ListViewItem

                ' The Id goes in the first, hidden column because Modify and Delete read it back
                ' from SubItems(0). The subitem order must match the designer's column order. A
                ' DBNull in any of these fields makes CStr throw.
                lvi.SubItems(0).Text = CStr(dr.Item("Id"))
                lvi.SubItems.Add(CStr(dr.Item("IdParent")))
                lvi.SubItems.Add(Support.cGen.FormatName(Support.cEnum.FormatName.fnLastFirst, _
                                                         CStr(dr.Item("FirstName")), _
                                                         "", _
                                                         CStr(dr.Item("LastName")), _
                                                         "", _
                                                         ""))
                lvi.SubItems.Add(CStr(dr.Item("Organization")))
                Me.lsv.Items.Add(lvi)
            Next dr

            'set the selection back to the first item
            Me.SelectFirstListItem()

            ' The loop body runs once on success; Do exists only so Continue Do can repeat the
            ' call.
            Exit Do
        Loop
    End Sub

    ''' <summary>
    ''' Modify and Delete are enabled only when the list has items. The user can still clear the
    ''' selection, so both handlers check it again.
    ''' </summary>
    Private Sub SelectFirstListItem()
        If Me.lsv.Items.Count > 0 Then
            Me.lsv.Items(0).Selected = True
            'make the modify button enabled
            Me.btnModify.Enabled = True
            Me.btnDelete.Enabled = True
        Else
            Me.btnModify.Enabled = False
            Me.btnDelete.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' This removes one FormStack entry each time the form closes, whatever the number of pushes.
    ''' </summary>
    Private Sub frmRmUserSel_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        'we need to remove ourself from the form stack
        Reports.AppState.Session.FormStack.Pop()
    End Sub

    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click
        'nothing to modify without a selected client
        If Me.lsv.SelectedItems.Count = 0 Then Exit Sub

        'we need to add ourself to the form stack
        Reports.AppState.Session.FormStack.Push(Me)
        Dim f As frmRmUserMod
        Dim id As Integer

        id = CInt(Me.lsv.SelectedItems.Item(0).SubItems(0).Text)

        Do
            Dim u As cUser = AppSession.Service.User_GetById(id)

            ' Only SessionDead is retried. A failed result shows a message instead of opening
            ' the edit form.
            If u.Result = Result.SessionDead Then
                'this return dataset is the way we know that the
                'credentials were bad and had to be refreshed.
                '  in that case, we want to try the call again.
                AppSession.CurrentUserValid = False

                If AppSession.CurrentUserIsValid Then
                    'try the call again
                    Continue Do
                Else
                    Reports.AppState.Session.FormStack.Pop()
                    Exit Do
                End If
            ElseIf u.Result <> Result.OK Then
                Reports.AppState.Session.FormStack.Pop()
                MessageBox.Show("Unable to load the client", _
                                "Modify Client Failed", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)
                Exit Do
            End If

            f = New frmRmUserMod(u)

            ' The list is reloaded only when the edit form returns OK.
            If f.ShowDialog() = DialogResult.OK Then
                Me.UserList_Refresh()
            End If
            f.Dispose()

            Exit Do
        Loop
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        'we need to add ourself to the form stack
        Reports.AppState.Session.FormStack.Push(Me)
        Dim f As frmRmUserMod
        ' The new client takes the current user's Id as IdParent, the current user's CustomerNo,
        ' and the company GUID used to load the list.
        Dim o As New cUser

        'default other attributes on the empty new user object
        With o
            .Permissions = UserPermissionType.AddCompanies
            .Status = Status.Active
            .Trial = False
            .TrialEndDate = #1/1/1753#
            .UserType = UserType.Client
            .IdParent = AppSession.CurrentUser.Id
            .CustomerNo = AppSession.CurrentUser.CustomerNo
            .CoGUID = New Guid(Reports.AppState.Session.Co.GetSetting("Identification", "Remote GUID", ""))

            .UserName = ""
            .Password = "PASSWORD"
            .Prefix = ""
            .FirstName = ""
            .LastName = ""
            .Organization = ""
            .Telephone = ""
            .Email = ""
        End With

        f = New frmRmUserMod(o)

        If f.ShowDialog() = DialogResult.OK Then
            Me.UserList_Refresh()
        End If
        f.Dispose()
    End Sub

#End Region

#Region " Event Handlers (General) "
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        'nothing to delete without a selected client
        If Me.lsv.SelectedItems.Count = 0 Then Exit Sub

        ' Button2, No, is the default, so pressing Enter does not delete.
        If MessageBox.Show("Are you sure you want to delete this client?", _
                           "Delete Client", MessageBoxButtons.YesNo, _
                           MessageBoxIcon.Question, _
                           MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            'get the id of the user being viewed
            Dim UserId As Integer = CInt(Me.lsv.SelectedItems.Item(0).SubItems(0).Text)
            ' DeletedBy uses the same last-first format as the Name column.
            Dim DeletedBy As String = Support.cGen.FormatName(Support.cEnum.FormatName.fnLastFirst, _
                                                              AppSession.CurrentUser.FirstName, _
                                                              "", _
                                                              AppSession.CurrentUser.LastName, _
                                                              "", _
                                                              "")
            Dim r As Result

            Do
                r = AppSession.Service.User_Delete(UserId, DeletedBy, AppSession.CurrentUser.CustomerNo)

                If r = Result.SessionDead Then
                    'this return dataset is the way we know that the
                    'credentials were bad and had to be refreshed.
                    'in that case, we want to try the call again.
                    AppSession.CurrentUserValid = False

                    If AppSession.CurrentUserIsValid Then
                        'try the call again
                        Continue Do
                    Else
                        Exit Do
                    End If
                ElseIf r = Result.Failed Then
                    MessageBox.Show("Unable to delete the client", _
                                    "Delete Client Failed", _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Exclamation)
                Else
                    'Success !

                    'refresh the contact list
                    Me.UserList_Refresh()

                End If
                Exit Do
            Loop
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Me.ShowHelp()
    End Sub

    Private Sub frmRmUserSel_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        'set the handled property to true to prevent the default behavior
        hlpevent.Handled = True
        Me.ShowHelp()
    End Sub

    Private Sub ShowHelp()
        Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "RmClient_List")
    End Sub

#End Region


End Class
End Namespace
