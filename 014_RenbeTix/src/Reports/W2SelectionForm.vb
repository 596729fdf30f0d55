' Shows a caller-supplied list of W-2 entries in a list box and hands the user's selection back
' through events, so this form never builds, prints or posts a W-2 itself. The constructor stores
' the list, and Load copies it into EmployeeList. Each selection change sets whether the action
' controls are enabled and refreshes the total and selected counts. Display, print and post each
' gather the selected entries into a new list and raise the matching event. Display pushes this
' form onto the session form stack before raising its event, and closing the form pops that stack.
Imports RenbeTix
Imports RenbeTix.Support

Namespace Reports
Partial Friend Class W2SelectionForm
    Inherits System.Windows.Forms.Form

#Region "Variable Declarations"
    ''' <summary>
    ''' Entries from the creator, read only when the list box is filled on load.
    ''' </summary>
    Private _W2List As List(Of W2FormController.W2ListType)
    Private _DataFormat As System.Windows.Forms.DataFormats.Format = System.Windows.Forms.DataFormats.GetFormat("PosFormat")
#End Region

#Region "Class Events"
    ''' <summary>
    ''' All three delegates share one signature: each gets only the entries selected at click time,
    ''' in the order they appear in the list.
    ''' </summary>
    Friend Delegate Sub DisplayRequestedHandler(ByVal ao_W2List As List(Of W2FormController.W2ListType))
    Friend Delegate Sub PrintRequestedHandler(ByVal ao_W2List As List(Of W2FormController.W2ListType))
    Friend Delegate Sub PostRequestedHandler(ByVal ao_W2List As List(Of W2FormController.W2ListType))

    Friend Event Click_Display As DisplayRequestedHandler
    Friend Event Click_Print As PrintRequestedHandler
    Friend Event Click_Post As PostRequestedHandler
#End Region

    ''' <summary>
    ''' The form becomes an MDI child of the session's primary form, and the list is kept by
    ''' reference, not copied.
    ''' </summary>
    Friend Sub New(ByVal a_W2List As List(Of W2FormController.W2ListType))
        Call InitializeComponent()
        Me.MdiParent = AppState.Session.fPrimary
        _W2List = a_W2List
    End Sub

#Region "Form Events"
    ''' <summary>
    ''' Pops one entry every time the form closes, whichever way it was closed, pairing with the
    ''' push made when display is requested.
    ''' </summary>
    Private Sub Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        AppState.Session.FormStack.Pop()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        EmployeeList.Tag = cEnum.RpIdentifier.frmRxTX_US_W2
        ' The e-file button is usable only when the payroll feature is enabled for the program.
        btnEFile.Enabled = AppState.Session.Pg.Feature(cEnum.ProgramFeature.Payroll)

        Call LoadList()
    End Sub

    Private Sub LoadList()
        'load employee list        
        Dim li_i As Integer
        ' Items are shown by their Display property, and the W2ListType objects are added
        ' themselves so the click handlers can cast a selection straight back.
        EmployeeList.DisplayMember = "Display"
        For li_i = 0 To _W2List.Count - 1
            EmployeeList.Items.Add(_W2List(li_i))
        Next
        ' Selecting the first row raises SelectedIndexChanged, which enables the actions and fills
        ' the counts; with an empty list nothing is selected.
        If EmployeeList.Items.Count > 0 Then EmployeeList.SelectedIndex = 0
    End Sub

    Private Sub EmployeeList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmployeeList.SelectedIndexChanged
        ' Example: with 12 entries and 3 selected, Total shows 12, Selected shows 3 and all four
        ' actions are enabled; clearing the selection disables them.
        If EmployeeList.SelectedItems.Count > 0 Then
            lnkSetup.Enabled = True
            btnDisplay.Enabled = True
            btnPrint.Enabled = True
            btnPost.Enabled = True
        Else
            lnkSetup.Enabled = False
            btnDisplay.Enabled = False
            btnPrint.Enabled = False
            btnPost.Enabled = False
        End If
        txtTotal.Text = CStr(EmployeeList.Items.Count)
        txtSelected.Text = CStr(EmployeeList.SelectedItems.Count)
    End Sub

    Private Sub SelectLink_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles SelectLink.LinkClicked
        Dim l_ptButton As New Point
        ' Places the selection helper 300 right of and 100 below the primary form's top-left
        ' corner; the helper gets the link and the list box and is not kept after the call.
        l_ptButton.X = AppState.Session.fPrimary.Left + 300
        l_ptButton.Y = AppState.Session.fPrimary.Top + 100
        Dim obj As New clsSpSelect(SelectLink, EmployeeList, l_ptButton, cEnum.ProgramMode.ListCheck)
    End Sub

    Private Sub btnDisplay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDisplay.Click
        Dim l_W2List As New List(Of W2FormController.W2ListType)
        For li_i As Integer = 0 To EmployeeList.SelectedItems.Count - 1
            ' The cast holds because LoadList added only W2ListType objects.
            l_W2List.Add(CType(EmployeeList.SelectedItems(li_i), W2FormController.W2ListType))
        Next
        ' Pushed before the event is raised, so the entry is on the stack while the handler runs;
        ' closing this form pops it.
        AppState.Session.FormStack.Push(Me)

        RaiseEvent Click_Display(l_W2List)
    End Sub

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim l_W2List As New List(Of W2FormController.W2ListType)
        For li_i As Integer = 0 To EmployeeList.SelectedItems.Count - 1
            l_W2List.Add(CType(EmployeeList.SelectedItems(li_i), W2FormController.W2ListType))
        Next

        ' Unlike display, printing and posting leave the form stack unchanged.
        RaiseEvent Click_Print(l_W2List)
    End Sub

    Private Sub btnPost_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPost.Click
        Dim l_W2List As New List(Of W2FormController.W2ListType)
        For li_i As Integer = 0 To EmployeeList.SelectedItems.Count - 1
            l_W2List.Add(CType(EmployeeList.SelectedItems(li_i), W2FormController.W2ListType))
        Next

        RaiseEvent Click_Post(l_W2List)
    End Sub

    Private Sub lnkPrintingOptions_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkPrintingOptions.LinkClicked
        Dim l_fOpt As New frmRxTX_US_W2_Options
        ' The offset adds the primary form's position to this form's position, then moves 150
        ' right and 50 down.
        l_fOpt.Location = New Point(AppState.Session.fPrimary.Left + Me.Left + 150, AppState.Session.fPrimary.Top + Me.Top + 50)
        l_fOpt.ShowDialog()
    End Sub

    Private Sub lnkSetup_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSetup.LinkClicked
        ' SelectedItem is the first selected entry, so when several are selected only that
        ' employee's setup opens.
        Dim l_W2ListType As W2FormController.W2ListType = CType(EmployeeList.SelectedItem, W2FormController.W2ListType)
        ' The user's permissions are checked against this employee's own permission flags for
        ' payroll before any W-2 record is built.
        If clsCMain.CheckPermissions(AppState.Permissions, Employee.GetPermissionFlags(l_W2ListType.IdEm), cEnum.UserPermission.Payroll) Then
            Dim l_W2 As W2FormController.W2Type = W2FormController.BuildW2Record(l_W2ListType)
            Dim l_fW2Setup As New frmRxTX_US_W2_Setup(l_W2.IdEm, l_W2.IsHard0, l_W2.IsHard1, l_W2.IsHard2, l_W2.IsHard3)
            l_fW2Setup.ShowDialog()
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
            l_fW2Setup.Dispose()
        Else
            Dim ls_Msg As String = "Sorry, but you do not have permission to view this employee's setup. Check with your system administrator."
            MessageBox.Show(ls_Msg, "No permission", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnEFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEFile.Click
        ' Pushes onto AppState.FormStack, then opens the magnetic media selection form without
        ' blocking, as another MDI child.
        AppState.FormStack.Push(Me)
        Dim l_fMM As New MagneticMediaSelectForm
        l_fMM.MdiParent = AppState.Session.fPrimary
        l_fMM.Show()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Help()
    End Sub

    Private Sub Form_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Marking the request handled stops it from reaching parent controls, so the topic opens
        ' once.
        hlpevent.Handled = True
        Help()
    End Sub
#End Region

#Region "Other Functions"
    Private Sub Help()
        Call cGen.ShowHelpTopic(AppState.MainForm, "RpTX_FormW2")
    End Sub
#End Region

End Class
End Namespace
