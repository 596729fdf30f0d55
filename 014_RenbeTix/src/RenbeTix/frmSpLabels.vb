' Shows a label-printing form for one of three record kinds (company, employee or recipient),
' chosen by the RpIdentifier passed to the constructor. On load it relabels its controls for that
' kind. psList_Load then queries the matching table and fills the list with cListItem entries,
' preselecting the record whose Id equals clsPMain.IdSelected. The two checkboxes rerun that query
' with a wider status filter. Display and Print copy the selected items into a list and pass it to
' the report class for the kind, while psCount keeps the buttons and counters in step with the
' selection.
Imports System.Data.OleDb
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Namespace RenbeTix
Public Class frmSpLabels

    ''' <summary>
    ''' The kind is stored here, before Load runs, because every handler below branches on it; the
    ''' form also becomes an MDI child of the shared main form.
    ''' </summary>
    Friend Sub New(ByVal eFound As RpIdentifier)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call
        rp = eFound
        Me.MdiParent = Reports.AppState.MainForm
    End Sub

    ''' <summary>
    ''' Declared WithEvents so SelectionComplete reaches the handler below; a new instance replaces
    ''' it each time the select link is clicked for employees or recipients.
    ''' </summary>
    Private WithEvents mo_SpSelect As clsSpSelect
    ''' <summary>
    ''' While True, psList_Load returns at once without touching the list.
    ''' </summary>
    Private bo_EditEnroute As Boolean = False
    Dim rp As RpIdentifier

    Private Sub frmSpLabels_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Only companies hide the archive checkbox and rename the link to "Select All", matching
        ' the direct select-all branch in lnkSelect_LinkClicked.
        Select Case rp
            Case RpIdentifier.Company
                Me.Text = " Company Labels"
                Me.chkInactive.Text = "Include archived companies"
                Me.chkArchive.Visible = False
                Me.lnkSelect.Text = "Select All"
                Me.lblThings.Text = "Companies:"
            Case RpIdentifier.Employee
                Me.Text = " Employee Labels"
                Me.chkInactive.Text = "Include inactive employees."
                Me.chkArchive.Text = "Include archived employees."
                Me.lblThings.Text = "Employees:"
            Case RpIdentifier.Person
                Me.Text = " Recipient Labels"
                Me.chkInactive.Text = "Include inactive recipients."
                Me.chkArchive.Text = "Include archived recipients."
                Me.lblThings.Text = "Recipients:"
        End Select

        ' Keeps the kind, as text, on the list itself.
        Me.lst.Tag = CStr(rp)

        ' Runs after the labels are set so the first query uses the initial checkbox states.
        Call psList_Load()

    End Sub

    Private Sub Closing_(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Each close removes one entry from the shared form stack.
        Call Reports.AppState.FormStack.Pop()
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub btnSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetup.Click
        ' The setup dialog is modal and is given the same kind as this form.
        Dim frm As New frmSpLabelsSet(rp)
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Builds a status filter that always includes 1 and adds one OR clause per checked box. For an
    ''' employee with both boxes checked the text becomes "WHERE Status = 1 OR Status = 2 OR Status
    ''' = 3 ORDER BY ListPosition". Only the company branch opens and closes its connection here;
    ''' the employee and recipient branches run on the Company connection without opening it, so
    ''' that connection must already be open.
    ''' </summary>
    Private Sub psList_Load()
        Dim iCB As OleDbCommand
        Dim iRd As OleDbDataReader
        Dim lId As Int32, liPos As Int32
        Dim lsSQL As String, lsName As String
        If bo_EditEnroute = True Then Exit Sub
        Select Case rp
            Case RpIdentifier.Company
                lsSQL = "SELECT Id, Name FROM aCompany "
                lsSQL &= "WHERE Status = " & 1 & " "
                ' For companies the single extra box adds status 3, the value the other kinds tie
                ' to the archive box.
                If Me.chkInactive.Checked Then lsSQL &= "OR Status = " & 3 & " "
                lsSQL &= "ORDER BY ListPosition"
                Reports.AppState.Program.Connection.Open()
                iCB = New OleDbCommand
                iCB.Connection = Reports.AppState.Program.Connection
                iCB.CommandText = lsSQL
                iRd = iCB.ExecuteReader
                ' Cleared before refilling so that toggling a checkbox replaces the rows instead
                ' of appending duplicates.
                Me.lst.Items.Clear()
                Me.lst.DisplayMember = "Display"
                Do While iRd.Read = True
                    lId = CInt(iRd.Item("Id"))
                    lsName = CStr(iRd.Item("Name"))
                    liPos = lst.Items.Add(New cListItem(lsName, lId))
                    ' The list index from Items.Add is kept so the record matching
                    ' clsPMain.IdSelected ends up selected.
                    If lId = clsPMain.IdSelected Then
                        lst.SelectedIndex = liPos
                    End If
                Loop
                iRd.Close()
                Reports.AppState.Program.Connection.Close()
            Case RpIdentifier.Employee
                lsSQL = "SELECT Id, Prefix, LastName, FirstName, MiddleName, Suffix FROM aEm "
                lsSQL &= "WHERE Status = " & 1 & " "
                If Me.chkInactive.Checked Then lsSQL &= "OR Status = " & 2 & " "
                If Me.chkArchive.Checked Then lsSQL &= "OR Status = " & 3 & " "
                lsSQL &= "ORDER BY ListPosition"
                iCB = New OleDbCommand
                iCB.Connection = Reports.AppState.Company.Connection
                iCB.CommandText = lsSQL
                iRd = iCB.ExecuteReader
                ' The reader is closed in Finally, so a row that fails conversion still releases
                ' it.
                Try
                    Me.lst.Items.Clear()
                    Me.lst.DisplayMember = "Display"
                    Do While iRd.Read = True
                        lId = CInt(iRd.Item("Id"))
                        ' First and last name must be non-null here, because CStr of a DBNull throws.
                        lsName = cGen.FormatName(Reports.AppState.Company.NameFormat, CStr(iRd.Item("FirstName")), iRd.Item("MiddleName").ToString, CStr(iRd.Item("LastName")), iRd.Item("Prefix").ToString, iRd.Item("Suffix").ToString)
                        liPos = lst.Items.Add(New cListItem(lsName, lId))
                        If lId = clsPMain.IdSelected Then
                            lst.SelectedIndex = liPos
                        End If
                    Loop
                Finally
                    iRd.Close()
                End Try
            Case RpIdentifier.Person
                lsSQL = "SELECT Id, Prefix, LastName, FirstName, MiddleName, Suffix FROM aRc "
                lsSQL &= "WHERE Status = " & 1 & " "
                If Me.chkInactive.Checked Then lsSQL &= "OR Status = " & 2 & " "
                If Me.chkArchive.Checked Then lsSQL &= "OR Status = " & 3 & " "
                lsSQL &= "ORDER BY ListPosition"
                iCB = New OleDbCommand
                iCB.Connection = Reports.AppState.Company.Connection
                iCB.CommandText = lsSQL
                iRd = iCB.ExecuteReader
                Try
                    Me.lst.Items.Clear()
                    Me.lst.DisplayMember = "Display"
                    Do While iRd.Read = True
                        lId = CInt(iRd.Item("Id"))
                        lsName = cGen.FormatName(Reports.AppState.Company.NameFormat, CStr(iRd.Item("FirstName")), iRd.Item("MiddleName").ToString, CStr(iRd.Item("LastName")), iRd.Item("Prefix").ToString, iRd.Item("Suffix").ToString)
                        liPos = lst.Items.Add(New cListItem(lsName, lId))
                        If lId = clsPMain.IdSelected Then
                            lst.SelectedIndex = liPos
                        End If
                    Loop
                Finally
                    iRd.Close()
                End Try
        End Select
        ' When no row matched IdSelected, the first row becomes the default selection. On an empty
        ' list SelectedIndex stays -1.
        If lst.SelectedIndex = -1 AndAlso lst.Items.Count > 0 Then
            lst.SelectedIndex = 0
        End If
        ' Here the buttons follow the item count; from then on psCount drives them by the selected
        ' count through SelectedIndexChanged.
        If lst.Items.Count = 0 Then
            Me.btnDisplay.Enabled = False
            Me.btnPrint.Enabled = False
        Else
            Me.btnDisplay.Enabled = True
            Me.btnPrint.Enabled = True
        End If
    End Sub


    ''' <summary>
    ''' Each selected object is cast to cListItem as it is copied. Recipients go to the 1099 label
    ''' report, which uses PreviewLabels rather than BuildAndPreview.
    ''' </summary>
    Private Sub btnDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisplay.Click
        Dim oli As cListItem
        Dim olis As New List(Of cListItem)
        For Each oli In Me.lst.SelectedItems
            olis.Add(oli)
        Next
        Select Case rp
            Case RpIdentifier.Company
                Dim co As New Reports.CompanyLabelReport
                co.BuildAndPreview(olis)
            Case RpIdentifier.Employee
                Dim em As New Reports.EmployeeLabelReport
                em.BuildAndPreview(olis)
            Case RpIdentifier.Person
                Dim rc As New Reports.Form1099LabelReport
                rc.PreviewLabels(olis)
        End Select
    End Sub
    ''' <summary>
    ''' Gathers the same list as btnDisplay_Click, but sends it to the print methods.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim oli As cListItem
        Dim olis As New List(Of cListItem)
        For Each oli In Me.lst.SelectedItems
            olis.Add(oli)
        Next
        Select Case rp
            Case RpIdentifier.Company
                Dim co As New Reports.CompanyLabelReport
                co.BuildAndPrint(olis)
            Case RpIdentifier.Employee
                Dim em As New Reports.EmployeeLabelReport
                em.BuildAndPrint(olis)
            Case RpIdentifier.Person
                Dim rc As New Reports.Form1099LabelReport
                rc.PrintLabels(olis)
        End Select
    End Sub
    ''' <summary>
    ''' Either box reloads the whole list, so the selection resets to IdSelected or to the first
    ''' row.
    ''' </summary>
    Private Sub chk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged, chkArchive.CheckedChanged
        Call psList_Load()
    End Sub
    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click
        Dim frm As New frmRxLabel_Start
        frm.ShowDialog()
    End Sub
    ''' <summary>
    ''' Companies get every row selected directly. The other kinds open clsSpSelect at 300 pixels
    ''' right of and 100 below the main form's corner, working on the same link and list.
    ''' </summary>
    Private Sub lnkSelect_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelect.LinkClicked
        Dim liItm As Int32
        Dim lpNew As New Point
        If rp = RpIdentifier.Company Then
            For liItm = 0 To Me.lst.Items.Count - 1
                Me.lst.SetSelected(liItm, True)
            Next
        Else
            lpNew.X = Reports.AppState.MainForm.Left + 300
            lpNew.Y = Reports.AppState.MainForm.Top + 100
            Me.mo_SpSelect = New clsSpSelect(Me.lnkSelect, Me.lst, lpNew, Reports.AppState.Program.ProgramMode)
        End If

    End Sub
    'when the selection change in the form that creates the class.
    Private Sub mo_SpSelect_SelectionComplete() Handles mo_SpSelect.SelectionComplete
        Call psCount()
    End Sub
    ''' <summary>
    ''' Print and Display need at least one selected row. The two text boxes show the total rows and
    ''' the selected rows, for example "12" and "3".
    ''' </summary>
    Private Sub psCount()
        If Me.lst.SelectedItems.Count > 0 Then
            btnDisplay.Enabled = True
            btnPrint.Enabled = True
        Else
            btnDisplay.Enabled = False
            btnPrint.Enabled = False
        End If
        txtThings.Text = Me.lst.Items.Count.ToString
        txtSelected.Text = Me.lst.SelectedItems.Count.ToString
    End Sub
    Private Sub lst_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst.SelectedIndexChanged
        Call psCount()
    End Sub
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Call psHelp()
    End Sub
    Private Sub frmSPLabels_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Marking the event handled stops the default help processing, so F1 and the Help button
        ' both reach psHelp.
        hlpevent.Handled = True
        Call psHelp()
    End Sub

    ''' <summary>
    ''' Chooses a help topic key by kind; any other RpIdentifier value shows nothing.
    ''' </summary>
    Private Sub psHelp()
        Select Case rp
            Case RpIdentifier.Company
                cGen.ShowHelpTopic(Reports.AppState.MainForm, "CoLabels")
            Case RpIdentifier.Employee
                cGen.ShowHelpTopic(Reports.AppState.MainForm, "EmLabels")
            Case RpIdentifier.Person
                cGen.ShowHelpTopic(Reports.AppState.MainForm, "RcLabels")
        End Select
    End Sub

End Class
End Namespace
