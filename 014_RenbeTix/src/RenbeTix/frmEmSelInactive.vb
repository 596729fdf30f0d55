' Shows the employees of one status, inactive or archived, in a list box and lets the user open
' one for editing, delete one that has no payroll records, or open the search form. The list is
' rebuilt from the aEm table each time the form becomes visible. Before opening a child form, this
' form pushes itself onto AppState.FormStack, and closing this form pops that stack. The Id of the
' employee opened for editing is kept in clsPMain.IdSelected so the refreshed list can reselect
' it.
Imports RenbeTix.Support

Namespace RenbeTix
Partial Public Class frmEmSelInactive

#Region "-- INITIALIZE --"
    ''' <summary>
    ''' Chooses which rows are listed, the window title and the help topic.
    ''' </summary>
    Private sStatus As RenbeTix.Support.cEnum.Status
    Private bMarkDefault As Boolean

    Friend Sub New(ByVal Status As RenbeTix.Support.cEnum.Status)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        MdiParent = AppState.MainForm
        sStatus = Status
        ' Double-clicking the list does the same as the Modify button.
        AddHandler lst.DoubleClick, AddressOf btnModify_Click
        AddHandler btnModify.Click, AddressOf btnModify_Click
        AddHandler btnDelete.Click, AddressOf btnDelete_Click
    End Sub
#End Region

#Region "-- MISCELLANEOUS FORM EVENTS --"
    Private Sub frmEmSelInactive_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        AppState.FormStack.Pop()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmEmSelInactive_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If sStatus = cEnum.Status.Inactive Then
            Me.Text = " Inactive Employees"
        Else
            Me.Text = " Archived Employees"
        End If
        ' Load runs before the first VisibleChanged, so this is set before FillList first runs.
        ' With the default "1" the value converts to True, so marking stays on unless the company
        ' setting turns it off.
        bMarkDefault = AppState.Company.GetSetting("Employees", "Mark Default", "1")
    End Sub
#End Region

#Region "-- CREATE OBJECT METHODS --"
    Private Sub FillList()
        Dim oEm As System.Data.OleDb.OleDbCommand, sSql As String, oRdr As System.Data.OleDb.OleDbDataReader, iId As Integer, iDefault As Integer
        Dim sText As String, sStat As String, iIndex As Integer

        sStat = ""
        iDefault = AppState.Company.GetSetting("Employees", "Id Default", "0")
        ' The numeric value of the status is placed directly into the SQL text.
        Select Case sStatus
            Case cEnum.Status.Inactive
                sStat = CStr(cEnum.Status.Inactive)
            Case cEnum.Status.Archived
                sStat = CStr(cEnum.Status.Archived)
        End Select

        ' Rows come sorted by surname, even though the shown text follows the company name format.
        sSql = "SELECT Id, Prefix, LastName, FirstName, MiddleName, Suffix " & _
            "FROM aEm " & _
            "WHERE Status =" & sStat & " " & _
            "ORDER BY LastName, FirstName, MiddleName"
        oEm = New System.Data.OleDb.OleDbCommand(sSql, AppState.Company.Connection)
        oRdr = oEm.ExecuteReader
        Try
            lst.Items.Clear()
            lst.DisplayMember = "Display"
            While oRdr.Read
                iId = oRdr.Item("Id")
                ' For example, with marking on and an "Id Default" of 12, the row with Id 12 is
                ' shown as "--> " followed by the formatted name.
                If bMarkDefault AndAlso (iDefault = iId) Then
                    ' MiddleName, Prefix and Suffix go through Convert.ToString, so a DBNull value
                    ' becomes an empty string. FirstName and LastName use CStr, which throws on
                    ' DBNull.
                    sText = "--> " & cGen.FormatName(AppState.Company.NameFormat, CStr(oRdr.Item("FirstName")), Convert.ToString(oRdr.Item("MiddleName")), CStr(oRdr.Item("LastName")), Convert.ToString(oRdr.Item("Prefix")), Convert.ToString(oRdr.Item("Suffix")))
                Else
                    sText = cGen.FormatName(AppState.Company.NameFormat, CStr(oRdr.Item("FirstName")), Convert.ToString(oRdr.Item("MiddleName")), CStr(oRdr.Item("LastName")), Convert.ToString(oRdr.Item("Prefix")), Convert.ToString(oRdr.Item("Suffix")))
                End If
                iIndex = lst.Items.Add(New cListItem(sText, iId))
                ' Reselects the employee last opened from this form.
                If (iId = RenbeTix.clsPMain.IdSelected) Then
                    lst.SelectedIndex = iIndex
                End If
            End While
        Finally
            ' The reader is closed in Finally, so it is released even if reading a row throws.
            oRdr.Close()
        End Try

        ' Falls back to the first item when no row matched, so Modify and Delete act on a real
        ' entry.
        If lst.SelectedIndex = -1 AndAlso lst.Items.Count > 0 Then lst.SelectedIndex = 0
        If lst.Items.Count = 0 Then 'list was empty
            btnModify.Enabled = False
            btnDelete.Enabled = False
        Else
            btnModify.Enabled = True
            btnDelete.Enabled = True
        End If
        lblCount.Text = lst.Items.Count.ToString
    End Sub
    Private Sub Visible_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.VisibleChanged
        ' The list is refreshed only when the form is shown, not when it is hidden.
        If DirectCast(sender, System.Windows.Forms.Form).Visible Then FillList()
    End Sub
#End Region

#Region "-- MODIFY / DELETE --"
    Private Sub btnModify_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If lst.SelectedIndex = -1 Then Exit Sub
        ' FillList reselects this employee when the form is shown again.
        RenbeTix.clsPMain.IdSelected = CType(lst.SelectedItem, cListItem).Id
        ' The matching Pop happens when this form closes.
        AppState.FormStack.Push(CType(Me, System.Windows.Forms.Form))
        Dim xFrm As New frmEmMod(New Employee(RenbeTix.clsPMain.IdSelected, True))
        xFrm.Show()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If lst.SelectedIndex = -1 Then Exit Sub
        Dim xItem As cListItem = CType(lst.SelectedItem, cListItem)
        Dim oEm As New Employee(xItem.Id, False)

        ' An employee with payroll records is refused before any confirmation is asked.
        If Not oEm.HasNoPayments() Then
            MessageBox.Show("This employee has payroll records and can't be deleted.", "Can't Delete Employee", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If MessageBox.Show("Are you sure you want to delete " & xItem.Display & "?", "Delete Employee", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            oEm.Delete()
            ' The list is rebuilt after the delete. Selection goes to the IdSelected employee if
            ' still listed, otherwise to the first item.
            FillList()
        End If
    End Sub
#End Region

#Region "-- SEARCH FOR OBJECT --"
    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
        AppState.FormStack.Push(CType(Me, System.Windows.Forms.Form))
        Dim xFrm As New frmEmFind()
        xFrm.Show()
    End Sub
#End Region

#Region "-- HELP EVENTS --"
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        sbShowHelp()
    End Sub
    Private Sub frmEmSelInactive_HelpRequested(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops the default help processing.
        e.Handled = True
        sbShowHelp()
    End Sub
    Private Sub sbShowHelp()
        ' Any other status shows no help.
        Select Case sStatus
            Case cEnum.Status.Inactive
                cGen.ShowHelpTopic(AppState.MainForm, "EmInactive")
            Case cEnum.Status.Archived
                cGen.ShowHelpTopic(AppState.MainForm, "EmArchived")
        End Select
    End Sub
#End Region

End Class
End Namespace
