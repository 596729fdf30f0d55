' Lists the recipients whose status is inactive or archived, chosen by the status passed to the
' constructor, and lets the user modify, delete or find one. The list is reloaded from the company
' database each time the form becomes visible, so edits made in other forms show up on return.
' Before the modify or find form opens, this form is pushed onto the shared form stack, and
' closing this form pops the stack. The last recipient opened for modify is kept in
' clsPMain.IdSelected, so a reload selects that recipient again.
Namespace RenbeTix
Public Class frmRcSelInactive

    '*  frmRcSelInactive -- Select Inactive Recipient Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Set once in the constructor; it picks the query filter, the window title and the help topic.
    ''' </summary>
    Private mStatus As Support.cEnum.Status

    Friend Sub New(ByVal pStatus As Support.cEnum.Status)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.MdiParent = Reports.AppState.MainForm
        mStatus = pStatus

    End Sub

#End Region

#Region " Form Level "

    Private Sub EvFormClosed(ByVal pSender As Object, ByVal pE As System.EventArgs) Handles MyBase.Closed
        ' Pops the top entry of the shared stack whenever this form closes, whatever that entry
        ' is.
        Reports.AppState.FormStack.Pop()
    End Sub

    Private Sub EvBtnCloseClick(ByVal pSender As Object, ByVal pE As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub EvFormLoad(ByVal pSender As Object, ByVal pE As System.EventArgs) _
        Handles MyBase.Load
        If mStatus = Support.cEnum.Status.Inactive Then
            Me.Text = " Inactive Recipients"
        Else
            Me.Text = " Archived Recipients"
        End If
    End Sub

#End Region

#Region " Selection Data "

    Private Sub SqlSel()

        Dim sql As String
        Dim cmd As OleDb.OleDbCommand
        Dim rdr As OleDb.OleDbDataReader
        Dim id As Integer
        Dim name As String
        Dim indx As Int32

        ' CStr on an enum value gives its underlying number rather than its name, so the WHERE
        ' clause compares Status to that number.
        sql = ""
        Select Case mStatus
            Case Support.cEnum.Status.Inactive
                sql = CStr(Support.cEnum.Status.Inactive)
            Case Support.cEnum.Status.Archived
                sql = CStr(Support.cEnum.Status.Archived)
        End Select
        cmd = New OleDb.OleDbCommand
        cmd.Connection = Reports.AppState.Company.Connection
        cmd.CommandText = "SELECT Id, Prefix, LastName, FirstName, MiddleName, Suffix " & _
            "FROM aRc " & _
            "WHERE Status =" & sql & " " & _
            "ORDER BY LastName, FirstName, MiddleName"
        ' The reader opens before the Try, so the Finally block closes it only once reading has
        ' begun.
        rdr = cmd.ExecuteReader

        Try
            lst.Items.Clear()
            ' The list shows each cListItem's Display property, which the delete prompt also uses.
            lst.DisplayMember = "Display"
            While rdr.Read
                id = CInt(rdr.Item("Id"))
                ' Convert.ToString turns a database null into an empty string, so a missing middle
                ' name, prefix or suffix is accepted; CStr on first and last name needs real
                ' values.
                name = Support.cGen.FormatName( _
                    Reports.AppState.Company.NameFormat, _
                    CStr(rdr.Item("FirstName")), _
                    Convert.ToString(rdr.Item("MiddleName")), _
                    CStr(rdr.Item("LastName")), _
                    Convert.ToString(rdr.Item("Prefix")), _
                    Convert.ToString(rdr.Item("Suffix")))

                indx = lst.Items.Add(New cListItem(name, id))
                If id = clsPMain.IdSelected Then
                    lst.SelectedIndex = indx
                End If
            End While
        Finally
            rdr.Close()
        End Try
        ' Falls back to the first row when the remembered id is not in the list, for example after
        ' that recipient was deleted.
        If lst.SelectedIndex = -1 _
            AndAlso lst.Items.Count > 0 Then
            lst.SelectedIndex = 0
        End If

        If lst.Items.Count = 0 Then
            btnModify.Enabled = False
            btnDelete.Enabled = False
        Else
            btnModify.Enabled = True
            btnDelete.Enabled = True
        End If

        lblCount.Text = lst.Items.Count.ToString
    End Sub

    Private Sub EvFormVisibleChanged(ByVal pSender As Object, ByVal pEvent As EventArgs) _
        Handles MyBase.VisibleChanged

        ' VisibleChanged fires on both hide and show; reloading only on show refreshes the list
        ' after returning from another form.
        If CType(pSender, Form).Visible Then
            SqlSel()

        End If

    End Sub

#End Region

#Region " Modify / Delete "

    Private Sub EvBtnModifyClick(ByVal pSender As Object, ByVal pEvent As EventArgs) Handles btnModify.Click, lst.DoubleClick
        If lst.SelectedIndex = -1 Then Exit Sub

        ' SqlSel reselects this recipient when the form is shown again.
        clsPMain.IdSelected = CType(lst.SelectedItem, cListItem).Id
        Reports.AppState.FormStack.Push(Me)
        ' The modify form opens modeless, so this form stays open underneath it.
        Dim dlg As New frmRcMod(New Reports.Recipient(clsPMain.IdSelected))
        dlg.Show()
    End Sub

    Private Sub EvBtnDeleteClick(ByVal pSender As Object, ByVal pEvent As EventArgs) Handles btnDelete.Click
        If lst.SelectedIndex = -1 Then Exit Sub
        Dim item As cListItem = CType(lst.SelectedItem, cListItem)
        Dim rc As New Reports.Recipient(item.Id)

        ' IsDeletable decides; a recipient with Form 1099 payroll records is refused before any
        ' confirmation prompt.
        If Not rc.IsDeletable() Then
            MessageBox.Show("This recipient has Form 1099 payroll records and can't be deleted.", "Can't Delete Recipient", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If MessageBox.Show("Are you sure you want to delete " & item.Display & "?", "Delete Recipient", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            rc.Delete()
            ' Reloads so the count and buttons reflect the deletion and selection moves to a
            ' remaining row.
            SqlSel()
        End If
    End Sub

#End Region

#Region " Find "

    Private Sub EvBtnFindClick(ByVal pSender As Object, ByVal pEvent As EventArgs) Handles btnFind.Click
        Reports.AppState.FormStack.Push(Me)
        Dim dlg As New frmRcFind
        dlg.Show()
    End Sub

#End Region

#Region " Help "

    Private Sub EvBtnHelpClick(ByVal pSender As System.Object, ByVal pEvent As System.EventArgs) Handles btnHelp.Click
        PrcHelp()
    End Sub

    Private Sub EvHelpRequested(ByVal pSender As System.Object, _
        ByVal pEvent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        ' Marking the event handled stops the default help processing, so only the topic below
        ' opens.
        pEvent.Handled = True
        PrcHelp()

    End Sub

    ''' <summary>
    ''' Shared by the Help button and F1; any status other than Inactive or Archived opens no topic.
    ''' </summary>
    Private Sub PrcHelp()

        Select Case mStatus
            Case Support.cEnum.Status.Inactive
                Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "RcInactive")
            Case Support.cEnum.Status.Archived
                Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "RcArchived")
        End Select
    End Sub

#End Region

End Class

End Namespace
