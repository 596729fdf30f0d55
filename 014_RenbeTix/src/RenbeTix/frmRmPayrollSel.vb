#If DbLic <> "DM" Then
Option Strict On
Imports RenbeTix.Support.cGen
Imports Reports
Namespace RenbeTix
Public Class frmRmPayrollSel

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        lsvPy.Width = pnlSize.Width
        ' pnlSize is hidden and only measures the scaled width. Each factor is a designer width
        ' over 504, e.g. 80/504 = 0.1587, so a 504-pixel panel gives widths 80, 160, 120, 120 and
        ' 20. Column 0 keeps width 0 and hides the Id.
        lsvPy.Columns(1).Width = CType(lsvPy.Width * 0.15873015873015872, Integer)
        lsvPy.Columns(2).Width = CType(lsvPy.Width * 0.31746031746031744, Integer)
        lsvPy.Columns(3).Width = CType(lsvPy.Width * 0.23809523809523808, Integer)
        lsvPy.Columns(4).Width = CType(lsvPy.Width * 0.23809523809523808, Integer)
        lsvPy.Columns(5).Width = CType(lsvPy.Width * 0.03968253968253968, Integer)

    End Sub

#Region " Loading & Unloading "

    Private Sub frmRmPayrollSel_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' The sign-in form is created only to borrow its logo image; it is never shown.
        Dim f As New frmRmUserSignIn
        Me.pic.Image = f.LogoPicture.Image
        f.Dispose()

        ' add payrolls to list
        AddEmployeesToList()
        AddPayrollsToList()

    End Sub

    Private Sub frmRmPayrollSel_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Each window opened from here pushes this form onto FormStack; closing this form pops one
        ' entry.
        AppState.Session.FormStack.Pop()
    End Sub

    Private Sub btnClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

#End Region

#Region " Add Payrolls "

    Private Sub btnPyNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPyNew.Click

        Dim f As New frmRmPayrollAdd
        f.MdiParent = AppState.Session.fPrimary
        f.Show()

        AppState.Session.FormStack.Push(Me)

    End Sub

    Private Sub AddPayrollsToList()

        ' may need to sign back in
SignIn:

        ' get list of payrolls
        Dim g As System.Guid = New System.Guid(AppState.Session.Co.GetSetting("Identification", "Remote GUID", ""))
        Dim ds As DataSet = AppSession.Service.PySetList_GetByCoGUID(g)

        ' did we get anything
        If ds.Tables.Count = 0 Then
            ' no, then probably problem with sessionID
            ' force one more relogon attempt
            AppSession.CurrentUserValid = False
            ' An empty DataSet is taken as an expired session. The user is marked invalid, and if
            ' signing in succeeds the fetch repeats from SignIn.
            If AppSession.CurrentUserIsValid() = True Then GoTo SignIn
            ' should exit by now as we are in error state
            ' if we did not get any data or the userid is not correct
            SetControls()
            ' On failure the old rows stay and UpdatePyFlag stays set, so the next Activated tries
            ' the load again.
            Exit Sub
        End If

        ' get data table for list of payrolls
        Dim dt As DataTable = ds.Tables(0)
        Dim li As ListViewItem
        Dim dr As DataRow

        ' clear list
        lsvPy.Items.Clear()

        ' reload list
        For Each dr In dt.Rows
            li = New ListViewItem
            ' The Id sits in hidden column 0. Process, Delete and Notes read it back with CInt, so
            ' it must stay numeric text.
            li.SubItems(0).Text = CType(dr.Item("Id"), String)
            If IsDBNull(dr.Item("PayDate")) Then
                ' A missing pay date shows a fixed placeholder date instead of a blank cell.
                li.SubItems.Add("01/01/2007")
            Else
                li.SubItems.Add(Format(CType(dr.Item("PayDate"), Date), "MM/dd/yyyy"))
            End If
            li.SubItems.Add(CType(dr.Item("Title"), String))
            li.SubItems.Add(AppSession.AvailabilityAsString(CType(CInt(dr.Item("Availability")), About.PSR.Availability)))
            li.SubItems.Add(AppSession.StatusAsString(CType(CInt(dr.Item("Status")), PSR.Status)))
            lsvPy.Items.Add(li)
        Next

        ' flags after load/reload
        SetControls()
        ' Cleared only after a successful load; Activated reloads only while this flag is set.
        AppSession.UpdatePyFlag = False

    End Sub

    Private Sub AddEmployeesToList()

        ' may need to signin
SignIn:
        ' get list of employees
        Dim g As System.Guid = New System.Guid(AppState.Session.Co.GetSetting("Identification", "Remote GUID", ""))
        Dim ds As DataSet = AppSession.Service.EmSetList_GetByCoGUID(g)

        ' did we get anything
        If ds.Tables.Count = 0 Then
            ' no, then probably problem with sessionID
            ' force one more relogon attempt
            AppSession.CurrentUserValid = False
            ' Same re-sign-in retry as the payroll list. On failure the pending count label keeps
            ' its previous value.
            If AppSession.CurrentUserIsValid() = True Then GoTo SignIn
            ' should exit by now as we are in error state
            ' if we did not get any data or the userid is not correct
            Exit Sub
        End If

        ' get data tables
        Dim dt As DataTable = ds.Tables(0)
        Dim dr As DataRow
        Dim i As Integer = 0

        'assume user is admin for now
        For Each dr In dt.Rows
            ' get number of pending employee waiting for approval
            If CType(dr.Item("Availability"), Integer) = RenbeTix.About.PSR.Availability.Ready Then
                If CType(dr.Item("Status"), Integer) = RenbeTix.PSR.Status.ApprovalRequired Then
                    i += 1
                End If
            End If
        Next

        ' show data
        lblEmPendingData.Text = CType(i, String)

        ' change formatting
        If i > 0 Then
            lblEmPendingData.ForeColor = Color.Red
        Else
            lblEmPendingData.ForeColor = SystemColors.WindowText
        End If

    End Sub

#End Region

#Region " Set Controls "

    ''' <summary>
    ''' When the list has rows, the first is selected for the Process, Delete and Notes handlers to
    ''' read as SelectedItems(0); a click on the list's empty area can still clear it, so each of them
    ''' does nothing without a selection. When the list is empty, those buttons are disabled.
    ''' </summary>
    Private Sub SetControls()

        ' check for no payrolls
        If lsvPy.Items.Count > 0 Then
            ' select first payroll
            lsvPy.Items(0).Selected = True
            ' enable all buttons
            btnPyProcess.Enabled = True
            btnPyDelete.Enabled = True
            btnNotes.Enabled = True

        Else
            ' disable all buttons
            btnPyProcess.Enabled = False
            btnPyDelete.Enabled = False
            btnNotes.Enabled = False

        End If

    End Sub

#End Region

#Region " Processing "

    Private Sub btnPyProcess_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPyProcess.Click

        ' A click on the list's empty area clears the selection, and then there is nothing to process.
        If lsvPy.SelectedItems.Count = 0 Then Exit Sub
        ' get the PySetId
        Dim pId As Integer = CInt(lsvPy.SelectedItems(0).SubItems(0).Text)

SignIn:
        ' can we process the selected payroll

        ' check status & sessionID
        Dim a As About.PSR.Availability = AppSession.Service.PySet_GetAvailability(pId)
        Dim s As PSR.Status = AppSession.Service.PySet_GetStatus(pId)

        ' Either value coming back SessionDead means the session expired, so both are fetched
        ' again after signing in.
        If a = About.PSR.Availability.SessionDead Or s = PSR.Status.SessionDead Then
            ' force one more relogon attempt
            AppSession.CurrentUserValid = False
            If AppSession.CurrentUserIsValid() = True Then GoTo SignIn
            ' should exit by now as we are in error state
            Exit Sub
        End If

        If a = About.PSR.Availability.Unknown Or a = About.PSR.Availability.LockedByClient Then
            ' cannot unless du data
            Dim msg As String = "The payroll data set is not available for processing."
            MessageBox.Show(msg, "Payroll Data Set Locked", _
                MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If s = PSR.Status.WorkInProgress Or s = PSR.Status.ReadyForEdit Then
            ' cannot process unless finished
            Dim msg As String = "The payroll data set is not ready to be processed."
            MessageBox.Show(msg, "Payroll Data Set Not Complete", _
                MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' get the listview details
        Dim py As String = lsvPy.SelectedItems(0).SubItems(1).Text
        ' py is the MM/dd/yyyy pay date text and ti the title, both taken from the list row.
        Dim ti As String = lsvPy.SelectedItems(0).SubItems(2).Text

        ' setup the environment
        Me.Visible = False

        ' switch to payroll data window
        AppState.Session.FormStack.Push(Me)
        Dim f As New frmRmPayrollProcess(pId, py, ti)
        f.MdiParent = AppState.Session.fPrimary
        f.Show()

    End Sub

#End Region

#Region " Delete Payroll "

    Private Sub btnPyDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPyDelete.Click

        If lsvPy.SelectedItems.Count = 0 Then Exit Sub
        ' get the PySetId
        Dim pId As Integer = CInt(lsvPy.SelectedItems(0).SubItems(0).Text)
        Dim rs As PSR.Result

SignIn:

        ' check status
        Dim a As About.PSR.Availability = AppSession.Service.PySet_GetAvailability(pId)
        ' Only availability is checked here; status is not consulted for a delete.
        If a = About.PSR.Availability.SessionDead Then
            ' force one more relogon attempt
            AppSession.CurrentUserValid = False
            If AppSession.CurrentUserIsValid() = True Then GoTo SignIn
            ' should exit by now as we are in error state
            Exit Sub
        End If
        If a = About.PSR.Availability.Unknown Or a = About.PSR.Availability.LockedByClient Then
            ' cannot unless du data
            Dim msg As String = "The payroll data set is not available for deleting."
            MessageBox.Show(msg, "Payroll Data Set Locked", _
                MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' now try to lock it during delete
        ' cannot delete an attached payroll
        AppSession.Service.PySet_SetStatusAndAvailability(pId, PSR.Status.Suspended, About.PSR.Availability.LockedByProcessor)
        Dim userName As String = FormatName(Support.cEnum.FormatName.FirstNameSpaceLastName, AppSession.CurrentUser.FirstName, "", AppSession.CurrentUser.LastName, "", "")

        ' delete the data
        While True
            rs = AppSession.Service.PySet_Delete(pId, userName, AppState.Session.Co.Name)
            If rs = PSR.Result.SessionDead Then
                ' force one more relogon attempt
                AppSession.CurrentUserValid = False
                ' After a new sign-in the delete call is repeated. Any result other than
                ' SessionDead leaves the loop.
                If AppSession.CurrentUserIsValid() = True Then Continue While
                ' should exit by now as we are in error state
                Exit Sub
            End If
            Exit While
        End While

        ' notify on success
        If rs = PSR.Result.OK Then
            Dim msg As String = "The payroll data set was successfully deleted."
            MessageBox.Show(msg, "Delete Data", _
                MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' make sure we refresh
            AddPayrollsToList()
        Else
            Dim msg As String = "The payroll data set could not be deleted."
            MessageBox.Show(msg, "Delete Data", _
                MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub

#End Region

#Region " Employees "

    Private Sub btnEmGo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnEmGo.Click

        ' switch to employee window
        Dim f As New frmRmEmployeeSel
        f.MdiParent = AppState.Session.fPrimary
        f.Show()

        AppState.Session.FormStack.Push(Me)

    End Sub

#End Region

#Region " Options "

    Private Sub btnOptions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOptions.Click

        ' switch to options form
        Dim f As New frmRmPayrollOptions
        f.MdiParent = AppState.Session.fPrimary
        f.Show()

        AppState.Session.FormStack.Push(Me)

    End Sub

#End Region

#Region " Refresh "

    Private Sub frmRmPayrollSel_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If AppSession.UpdatePyFlag = True Then AddPayrollsToList()
    End Sub

    Private Sub lnkPyRefresh_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkPyRefresh.LinkClicked
        ' refresh pending employees
        AddEmployeesToList()
        'refresh payroll lists
        AddPayrollsToList()
    End Sub

#End Region

#Region " F1 Help "

    Private Sub btnHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnHelp.Click
        ShowHelp()

    End Sub

    Private Sub frmRmPayrollSel_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled keeps it from passing on to the parent form's help handling.
        hlpevent.Handled = True
        ShowHelp()

    End Sub

    Private Sub ShowHelp()
        ShowHelpTopic(AppState.MainForm, "RmPayroll_List")
    End Sub
#End Region

#Region " Payroll Notes "

    Private Sub btnNotes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNotes.Click

        If lsvPy.SelectedItems.Count = 0 Then Exit Sub
        ' setup export environment.
        Cursor.Current = Cursors.WaitCursor

        ' get the report data - Flexible reports
        Dim XMLDoc As New Xml.XmlDocument
        Dim XMLData As Xml.XmlElement = XMLDoc.CreateElement("ReportData")

        ' get the PySetId
        Dim pId As Integer = CInt(lsvPy.SelectedItems(0).SubItems(0).Text)

SignIn:
        ' open the payroll to export
        Dim py As About.PSR.cPySet = AppSession.Service.PySet_GetById(pId)
        If py.Result = About.PSR.Result.SessionDead Then
            ' force one more relogon attempt
            AppSession.CurrentUserValid = False
            If AppSession.CurrentUserIsValid() = True Then GoTo SignIn
            Exit Sub
        ElseIf py.Result <> About.PSR.Result.OK Then
            MessageBox.Show("The payroll data set could not be retrieved.", "Payroll Notes", _
                MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' CDate parses PayDateString using the current culture's date rules.
        Dim payDate As Date = CDate(py.PayDateString)

        ' add payroll data.
        Dim XMLElem As Xml.XmlElement

        XMLElem = XMLDoc.CreateElement("PayDate")
        ' The report gets the pay date as yyyy-MM-dd, not the list's MM/dd/yyyy.
        XMLElem.InnerText = Format(payDate, "yyyy-MM-dd")
        XMLData.AppendChild(XMLElem)

        XMLElem = XMLDoc.CreateElement("Title")
        XMLElem.InnerText = py.Title
        XMLData.AppendChild(XMLElem)

        ' add info for employee notes.
        Dim XMLRow As Xml.XmlNode
        ' Every Record must have Name and Notes child nodes. Records whose notes are empty or only
        ' whitespace are skipped.
        For Each XMLRow In py.PyXML.SelectNodes("//PayrollRecords/Record")
            'only add record if notes are not empty
            If Not XMLRow.SelectSingleNode("Notes").InnerText.Trim.Length = 0 Then
                Dim XMLRecord As Xml.XmlElement = XMLDoc.CreateElement("Employee")
                XMLElem = XMLDoc.CreateElement("Name")
                XMLElem.InnerText = XMLRow.SelectSingleNode("Name").InnerText
                XMLRecord.AppendChild(XMLElem)
                XMLElem = XMLDoc.CreateElement("Notes")
                ' Each note is prefixed with "Note: " for the report.
                XMLElem.InnerText = "Note: " & XMLRow.SelectSingleNode("Notes").InnerText
                XMLRecord.AppendChild(XMLElem)
                XMLData.AppendChild(XMLRecord)
            End If
        Next
        ' As with processing, this form is hidden and pushed before the report runs.
        Me.Visible = False
        AppState.Session.FormStack.Push(Me)
        Dim xmlFlxAgent As New RemotePayrollNotesReport(XMLData)
        xmlFlxAgent.RunNotesReport()
    End Sub

#End Region

End Class
End Namespace
#End If
