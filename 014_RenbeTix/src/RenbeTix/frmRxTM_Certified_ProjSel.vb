' Lists the stored projects in ListPosition order and lets the user add, edit, delete or open one
' for certified payroll. Add and Modify pass a project object to ProjectSetupForm as a modal
' dialog and reload the list when it closes. OK opens CertifiedPayrollForm as an MDI child and
' pushes this form onto the session FormStack. Each list item carries a project Id, which the
' handlers use to load a fresh cCertifiedProject.
Imports RenbeTix.Support.cGen

Namespace RenbeTix
Public Class frmRxTM_Certified_ProjSel

    ''' <summary>
    ''' Every close pops one entry from the session FormStack, while this form pushes itself only in
    ''' ClickOK.
    ''' </summary>
    Private Sub FormClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Reports.AppState.Session.FormStack.Pop()
    End Sub

    ''' <summary> 'Cancel button click </summary>
    Private Sub ClickCancel(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary> 'Populate the listbox with projects. This code also
    ''' ' enables/disables the OK, Modify, Delete buttons when necessary </summary>
    Private Sub LoadProjects()
        Reports.AppState.Session.Co.Cmd.CommandText = "SELECT Id, Title FROM aProject ORDER BY ListPosition"
        Dim lo_Reader As OleDb.OleDbDataReader
        lo_Reader = Reports.AppState.Session.Co.Cmd.ExecuteReader

        ProjectList.Items.Clear()
        ProjectList.DisplayMember = "Display"
        While lo_Reader.Read
            ProjectList.Items.Add(New cListItem(CStr(lo_Reader("Title")), CInt(lo_Reader("Id"))))
        End While
        ' The reader is closed here so the shared command can run the next query.
        lo_Reader.Close()
        ' Selecting the first item keeps SelectedItem set, and the Modify, OK and Delete handlers
        ' cast it without a check; with an empty list those buttons are disabled instead.
        If ProjectList.Items.Count > 0 Then
            btnOK.Enabled = True
            btnModify.Enabled = True
            btnDelete.Enabled = True
            ProjectList.SelectedIndex = 0
        Else
            btnOK.Enabled = False
            btnModify.Enabled = False
            btnDelete.Enabled = False
        End If
    End Sub

    ''' <summary> 'Add </summary>
    Private Sub ClickAdd(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim lo_Project As cCertifiedProject = New cCertifiedProject
        Dim lo_Frm As New Reports.ProjectSetupForm(lo_Project)
        lo_Frm.ShowDialog()
        ' The list is reloaded whatever the dialog result, so it matches the table again.
        LoadProjects()
    End Sub

    ''' <summary> 'Form load </summary>
    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadProjects()
    End Sub

    ''' <summary> 'Modify </summary>
    Private Sub ClickModify(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnModify.Click
        If ProjectList.Items.Count > 0 Then
            ' The project is loaded from the table by Id, so the setup form starts from the stored
            ' values.
            Dim lo_Project As cCertifiedProject = New cCertifiedProject(DirectCast(ProjectList.SelectedItem, cListItem).Id)
            Dim lo_Frm As New Reports.ProjectSetupForm(lo_Project)
            lo_Frm.ShowDialog()
            LoadProjects()
        End If
    End Sub

    ''' <summary> 'OK button click </summary>
    Private Sub ClickOK(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If ProjectList.Items.Count > 0 Then
            Dim lo_Project As cCertifiedProject = New cCertifiedProject(DirectCast(ProjectList.SelectedItem, cListItem).Id)
            Dim lo_Frm As New Reports.CertifiedPayrollForm(lo_Project)
            lo_Frm.MdiParent = Reports.AppState.MainForm
            ' Shown without waiting, so this selection form stays open behind the payroll form.
            lo_Frm.Show()
            Reports.AppState.Session.FormStack.Push(Me)
        End If
    End Sub
    ''' <summary> 'Delete </summary>
    Private Sub ClickDelete(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If ProjectList.Items.Count > 0 Then
            ' Holds the selected item's project Id, not its list index; the project is loaded so
            ' its Title can appear in the prompt.
            Dim li_Selindex As Integer = DirectCast(ProjectList.SelectedItem, cListItem).Id
            Dim lo_Proj As New cCertifiedProject(li_Selindex)
            If MessageBox.Show("Are you sure you want to delete " & lo_Proj.Title & "?", _
                "Delete Project", MessageBoxButtons.YesNo, _
                MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                lo_Proj.Delete()
                LoadProjects()
            End If
        End If
    End Sub

    ''' <summary> 'Help button </summary>
    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    ''' <summary> 'Form help request </summary>
    Private Sub frmRxTM_Certified_ProjSel_HelpRequested(ByVal sender As Object, _
        ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Marking the event handled keeps the help request from also going on to parent controls.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    ''' <summary> 'Show the help</summary>
    Private Sub ShowHelp()
        ShowHelpTopic(Reports.AppState.MainForm, "RpTM_Certified")
    End Sub

End Class
End Namespace
