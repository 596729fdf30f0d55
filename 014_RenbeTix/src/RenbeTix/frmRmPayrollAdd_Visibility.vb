' Lets the user choose one client of the current company, or all of them. On load it fetches the
' company's clients from the remote service, keyed by the remote GUID stored in the company
' settings. It then fills the list after an "All Clients" entry whose Id is 0. OK copies the
' chosen item's Id and text into fields that IdVisible and NameVisible expose, so callers should
' read them only after a DialogResult of OK.
Imports RenbeTix.Support


Namespace RenbeTix
Public Class frmRmPayrollAdd_Visibility
    Inherits System.Windows.Forms.Form

    Private Sub frmChoose_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objRow As DataRow
        Dim objDataSet As DataSet
        Dim objTable As DataTable
        Dim Display As String
        Dim objGuid As Guid

        Try
            objDataSet = AppSession.Service.User_GetClientListByCoGUID(New Guid(Reports.AppState.Session2.CompanyFormats.GetSetting("Identification", "Remote GUID", "")))
            objTable = objDataSet.Tables(0)

            ClientList.Items.Clear()
            ClientList.DisplayMember = "Display"
            ClientList.Items.Add(New cListItem("All Clients of this Company", 0))
            For Each objRow In objTable.Rows
                ' Only first and last names come from the row, passed in last-first order, with
                ' the other name parts left empty.
                Display = cGen.FormatName(cEnum.FormatName.Last_First_Middle, objRow("FirstName"), "", objRow("LastName"), "", "")
                ClientList.Items.Add(New cListItem(Display, CInt(objRow("Id"))))
            Next

            ' Preselecting the first entry keeps SelectedItem non-null, so the OK handler's cast
            ' has an item whenever loading succeeded.
            ClientList.SelectedIndex = 0

        Catch ex As Exception
            ' Disabling OK leaves Cancel as the only way out, so no selection is read from a list
            ' that failed to load.
            btnOK.Enabled = False
            System.Windows.Forms.MessageBox.Show(Me, "The client list could not be loaded." & vbCrLf & ex.Message, Me.Text, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        mId = DirectCast(ClientList.SelectedItem, cListItem).Id
        mDisplay = DirectCast(ClientList.SelectedItem, cListItem).Display
        DialogResult = DialogResult.OK
    End Sub
    Public ReadOnly Property IdVisible() As Integer
        Get
            Return mId
        End Get
    End Property
    Public ReadOnly Property NameVisible() As String
        Get
            Return mDisplay
        End Get
    End Property
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub
    ''' <summary>
    ''' This stays 0 until OK is clicked, which equals the "All Clients" Id, so only DialogResult
    ''' tells a cancel from that choice.
    ''' </summary>
    Private mId As Integer
    Private mDisplay As String
#Region "  Help  "
    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub
    Private Sub frmChooseVisible_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the request handled stops the help event from being passed on after the form
        ' shows its own topic.
        hlpevent.Handled = True
        ShowHelp()
    End Sub
    Private Sub ShowHelp()
        cGen.ShowHelpTopic(Reports.AppState.MainForm, "RmPayroll_Post")
    End Sub
#End Region

End Class
End Namespace
