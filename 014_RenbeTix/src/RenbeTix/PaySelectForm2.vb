' Lets the user pick a pay date and the pay period's begin and end dates, and shows the active
' employees in two lists: those with no status-1 payroll record on that pay date and those with
' one. Fill rebuilds both lists from the company database when the form becomes visible and when a
' changed pay date is validated. Selecting in the lists drives SetButtons, which enables the
' actions that fit that list. The action handlers open the data entry, clone, batch, timesheet,
' worksheet or remote forms, and most of them first save the dates and lock flags through
' UpdateSettings. Load restores those saved values and closing saves them again.
Imports Reports

Namespace RenbeTix
Public Class PaySelectForm2

    ''' <summary>
    ''' The default instance is claimed here in two cases: when the DefInstance getter is
    ''' constructing the form, or when this class declares the assembly's entry point. Buttons are
    ''' then hidden according to the enabled features.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'General Form Load (One Instance Only)
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                ' Any exception from the entry point lookup is swallowed, so the form is simply
                ' not made the default instance.
                Try
                    'For the start-up form, the first instance created is the default instance.
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The form always opens as an MDI child of the main form.
        MdiParent = AppState.MainForm

        'Do not display Time Sheet button if Feature is turned off.
        If Not AppState.Program.Feature(RenbeTix.Support.cEnum.ProgramFeature.Timesheets) Then
            ' Each remaining button moves into its neighbour's slot to close the gap: Help takes
            ' Close's, Close takes Deactivate's, Deactivate takes Worksheet's, and Worksheet takes
            ' Time's. Each line reads a location before that button is moved, so the order
            ' matters.
            btnTime.Visible = False
            btnHelp.Location = btnClose.Location
            btnClose.Location = btnDeactivate.Location
            btnDeactivate.Location = btnWorksheet.Location
            btnWorksheet.Location = btnTime.Location
        End If

        'Do not display Payroll Clerk Employee Worksheet button if the feature is not available.
        If Not AppState.Session.Pg.Feature(RenbeTix.Support.cEnum.ProgramFeature.PayrollClerk) Then
            ' If timesheets were also off, this shift starts from the already moved positions, so
            ' two slots are closed. Deactivate then ends in Time's original slot.
            btnWorksheet.Visible = False
            btnHelp.Location = btnClose.Location
            btnClose.Location = btnDeactivate.Location
            btnDeactivate.Location = btnWorksheet.Location
        End If

    End Sub

#Region " vb6 Support "

    'Variables used to support One-Instance-Only Default Instance
    Private Shared m_vb6FormDefInstance As PaySelectForm2
    ''' <summary>
    ''' This is True only while the DefInstance getter runs New, so the constructor registers that
    ''' instance.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' The getter creates a fresh form when none exists or the stored one was disposed, so a closed
    ''' form is replaced and never returned.
    ''' </summary>
    Public Shared Property DefInstance() As PaySelectForm2
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New PaySelectForm2()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As PaySelectForm2)
            m_vb6FormDefInstance = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Fill returns at once unless this is True. Load clears it and only VisibleChanged sets it.
    ''' Fill never clears it, so after the form has been shown, every later Fill call runs.
    ''' </summary>
    Private DataHasChanged As Boolean
    ''' <summary>
    ''' Holds the pay date the lists were last filled for. Validating compares against it, and
    ''' ValueChanged sets it to MinValue to force a refill.
    ''' </summary>
    Private PriorPayDate As Date

#Region " General Form Load "

    Private Sub frmPySel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Today As Date

        DataHasChanged = False

        ' CBool turns the stored text ("False" by default) into the label's visibility.
        lblAfterTheFact.Visible = CBool(AppState.Company.GetSetting("Settings", "After the Fact", "False"))
        ' Uses today's month and day in the program's year rather than the calendar year. February
        ' 29 rolls over to March 1 when that year is not a leap year.
        Today = DateSerial(CInt(AppState.Program.Year), Month(Date.Today), Microsoft.VisualBasic.Day(Date.Today))

        ' UpdateSettings stores locks as "True"/"False" and the default here is "0"; CBool accepts
        ' both forms. Only a locked pay date is restored, while begin and end dates are always
        ' restored.
        chkPayDate.Checked = CBool(AppState.Company.GetSetting("Payroll", "Pay Date Lock", "0"))
        If chkPayDate.Checked Then
            dtpPayDate.Value = ParseSavedDate(AppState.Company.GetSetting("Payroll", "Pay Date", Format(Today, "MM/dd/yyyy")))
        Else
            dtpPayDate.Value = Today
        End If

        chkBeginDate.Checked = CBool(AppState.Company.GetSetting("Payroll", "Begin Lock", "0"))
        dtpBeginDate.Value = ParseSavedDate(AppState.Company.GetSetting("Payroll", "Begin Date", Format(Today, "MM/dd/yyyy")))

        chkEndDate.Checked = CBool(AppState.Company.GetSetting("Payroll", "End Lock", "0"))
        dtpEndDate.Value = ParseSavedDate(AppState.Company.GetSetting("Payroll", "End Date", Format(Today, "MM/dd/yyyy")))

        ' Matching the picker stops the first Validating from refilling the lists unless the date
        ' was actually edited.
        PriorPayDate = dtpPayDate.Value

    End Sub

    ''' <summary>
    ''' Format writes "/" as the current culture's date separator, so parsing tries the current
    ''' culture first and falls back to a literal "/". If both fail, ParseExact throws and Load
    ''' stops.
    ''' </summary>
    Private Function ParseSavedDate(ByVal Text As String) As Date
        Dim Result As Date
        If Date.TryParseExact(Text, "MM/dd/yyyy", Globalization.CultureInfo.CurrentCulture, Globalization.DateTimeStyles.None, Result) Then Return Result
        Return Date.ParseExact(Text, "MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture)
    End Function

#End Region

#Region " Fill "

    Private Sub Fill()

        Dim PayDateStart As Date
        Dim Command As OleDb.OleDbCommand
        Dim Reader As OleDb.OleDbDataReader
        Dim IdEm, IdPy As Integer
        Dim SQL, Msg As String
        Dim FirstPayrollTrialEditionPayDate As Date
        Dim Em As cListItem


        ' Skipped until the form has been shown at least once.
        If Not DataHasChanged Then Exit Sub

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' The lists stay hidden while they are rebuilt. Both are shown again at the end, or by
        ' SetButtons.
        lstToBePaid.Visible = False
        lstWithRecords.Visible = False
        lstToBePaid.Items.Clear()
        lstWithRecords.Items.Clear()

        PayDateStart = dtpPayDate.Value

        ' A pay date outside the program year disables the data buttons and leaves both lists
        ' empty.
        If Year(PayDateStart) <> CInt(AppState.Program.Year) Then
            btnEnterData.Enabled = False
            btnClone.Enabled = False
            btnBatch.Enabled = False
            MessageBox.Show("The pay date must be in " & AppState.Program.Year & ".", "Invalid Pay Date", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        'If Trial Edition, check first pay date.
        If AppState.Program.Demo Then
            ' If the date fails the trial period check, the lists are already empty. SetButtons
            ' therefore finds no selection, disables all three buttons and shows the lists again.
            If Not PGeneral.IsWithinPayPeriod(RenbeTix.Support.cEnum.ProgramMode.Payroll, PayDateStart, FirstPayrollTrialEditionPayDate) Then
                Msg = "This is a TRIAL edtion of RenbeTix Payroll.  Data can only be entered " & _
                     "for 30 days.  Your first payroll data was entered on " & Format(FirstPayrollTrialEditionPayDate, AppState.Company.DateFormat) & "."

                MessageBox.Show(Msg, "Trial Edition", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                SetButtons()

                Exit Sub
            End If
        End If

        'ToBePaid

        SQL = "SELECT Id, Prefix, LastName, FirstName, MiddleName, Suffix, SSAN, EmNumber " & _
              "FROM aEm " & _
              "WHERE Status =" & 1 & " " & _
              "ORDER BY ListPosition"

        ' Every status-1 employee starts in ToBePaid, in ListPosition order. The second query then
        ' moves out those already paid.
        Command = New OleDb.OleDbCommand(SQL, AppState.Company.Connection)
        Reader = Command.ExecuteReader

        lstToBePaid.DisplayMember = "Display"

        Do While Reader.Read

            IdEm = CInt(Reader("Id"))

            Msg = RenbeTix.Support.cGen.FormatName(AppState.Company.NameFormat, Convert.ToString(Reader("FirstName")), Convert.ToString(Reader("MiddleName")), Convert.ToString(Reader("LastName")), Convert.ToString(Reader("Prefix")), Convert.ToString(Reader("Suffix")))

            lstToBePaid.Items.Add(New cListItem(Msg, CStr(Reader("SSAN")), CStr(Reader("EmNumber")), IdEm, 0))

        Loop

        Reader.Close()

        ' WithRecords

        SQL = "SELECT aPy.Id as IdPy, aEm.Id as IdEm, Prefix, LastName, FirstName, MiddleName, Suffix "
        ' The WHERE tests aPy columns, so only employees with a status-1 aPy row on the pay date
        ' come back. Employee status is not filtered here.
        SQL = SQL & "FROM aEm LEFT JOIN aPy ON aEm.Id = aPy.IdEm "
        SQL = SQL & "WHERE aPy.Status = " & 1 & " "
        SQL = SQL & "AND aPy.PayDate = ? "
        SQL = SQL & "ORDER BY ListPosition"

        Command = New OleDb.OleDbCommand(SQL, AppState.Company.Connection)
        ' OleDb binds "?" placeholders by position. Using .Date drops any time of day from the
        ' picker's value.
        Command.Parameters.Add("@PayDate", OleDb.OleDbType.Date).Value = PayDateStart.Date
        Reader = Command.ExecuteReader

        lstWithRecords.DisplayMember = "Display"

        Do While Reader.Read

            ' Removing each paid employee from ToBePaid keeps the lists disjoint. For example,
            ' with active employees 1, 2 and 3 and a record for 2, ToBePaid holds 1 and 3 and
            ' WithRecords holds 2. An employee with two records on that date appears twice in
            ' WithRecords, and the second search removes nothing.
            IdPy = CInt(Reader("IdPy"))
            IdEm = CInt(Reader("IdEm"))

            'Remove from ToBePaid list
            For Each Em In lstToBePaid.Items
                If Em.Id = IdEm Then
                    lstToBePaid.Items.Remove(Em)
                    Exit For
                End If
            Next

            Msg = RenbeTix.Support.cGen.FormatName(AppState.Company.NameFormat, Convert.ToString(Reader("FirstName")), Convert.ToString(Reader("MiddleName")), Convert.ToString(Reader("LastName")), Convert.ToString(Reader("Prefix")), Convert.ToString(Reader("Suffix")))

            lstWithRecords.Items.Add(New cListItem(Msg, False, IdEm, IdPy))

        Loop

        Reader.Close()

        ' Setting SelectedIndex raises SelectedIndexChanged, which runs SetButtons. ToBePaid is
        ' preferred when both lists have items.
        If lstToBePaid.Items.Count > 0 Then
            lstToBePaid.SelectedIndex = 0
        ElseIf lstWithRecords.Items.Count > 0 Then
            lstWithRecords.SelectedIndex = 0
        End If

        lstToBePaid.Visible = True
        lstWithRecords.Visible = True

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' A selection in WithRecords wins and allows only Enter/Modify/Delete. Clone and Batch apply
    ''' only to employees not yet paid.
    ''' </summary>
    Private Sub SetButtons()

        If lstWithRecords.SelectedIndices.Count > 0 Then
            btnEnterData.Text = "Enter/Modify/Delete Data"
            btnEnterData.Enabled = True
            btnClone.Enabled = False
            btnBatch.Enabled = False
        Else
            If lstToBePaid.SelectedIndices.Count > 0 Then
                btnEnterData.Text = "Enter Payroll Data"
                btnEnterData.Enabled = True
                btnClone.Enabled = True
                btnBatch.Enabled = True
            Else
                btnEnterData.Enabled = False
                btnClone.Enabled = False
                btnBatch.Enabled = False
            End If
        End If

        lstToBePaid.Visible = True
        lstWithRecords.Visible = True

    End Sub

#End Region

#Region " btnEnterData_Click "

    ''' <summary>
    ''' Also runs on a double-click in either list. Several ToBePaid items go to frmPyMod, which is
    ''' modeless. From WithRecords only the single SelectedItem goes, to a modal dialog.
    ''' </summary>
    Private Sub btnEnterData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnterData.Click, lstToBePaid.DoubleClick, lstWithRecords.DoubleClick

        UpdateSettings()

        Dim fPyMod As Form

        Dim PayDate, BeginDate, EndDate As Date
        Dim ltb As cListItem
        Dim lwr As cListItem

        'Determine the pay date.
        PayDate = dtpPayDate.Value

        'Get beginning and ending date.
        BeginDate = dtpBeginDate.Value
        EndDate = dtpEndDate.Value

        Dim SelectedEmployees As New ArrayList

        If lstToBePaid.SelectedItems.Count > 0 Then

            For Each ltb In lstToBePaid.SelectedItems
                SelectedEmployees.Add(ltb)
            Next

            AppState.FormStack.Push(Me)

            'Enter Payroll Data.
            fPyMod = New frmPyMod(SelectedEmployees, PayDate, BeginDate, EndDate)
            fPyMod.Show()
            ' FirstTry is called only after the form is shown.
            CType(fPyMod, frmPyMod).FirstTry()

        Else
            If lstWithRecords.SelectedItems.Count > 0 Then
                'Modify existing records
                AppState.FormStack.Push(Me)
                lwr = CType(lstWithRecords.SelectedItem, cListItem)

                Dim form As New frmPySelExisting(lwr)

                form.ShowDialog()

            Else
                MessageBox.Show("No employees selected", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If

    End Sub

#End Region

#Region " btnClone_Click "

    Private Sub btnClone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClone.Click
        'Clone existing payroll

        Dim Command As New OleDb.OleDbCommand
        Command.Connection = AppState.Company.Connection
        Command.CommandText = "SELECT COUNT(*) AS TheTotal " & _
                              "FROM aPy " & _
                              "WHERE Status = " & 1

        ' Counts status-1 payroll rows across all pay dates. With none, the method returns before
        ' any settings are saved.
        Dim Count As Integer = CInt(Command.ExecuteScalar)


        If Count = 0 Then
            'Inform user that there are no previous payrolls to clone.
            MessageBox.Show("There are no previous pay dates to use.  You have to enter at least one payroll " & _
                            "before you can use the clone feature.", "No Pay Dates", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Exit Sub
        End If

        UpdateSettings()

        Dim PayDate, BeginDate, EndDate As Date
        Dim Employees As ArrayList
        Dim Employee As cListItem

        PayDate = dtpPayDate.Value
        BeginDate = dtpBeginDate.Value
        EndDate = dtpEndDate.Value
        Employees = New ArrayList

        If lstToBePaid.SelectedItems.Count > 0 Then

            For Each Employee In lstToBePaid.SelectedItems
                Employees.Add(Employee)
            Next

            Dim frm As New frmPyClone(Employees, PayDate, BeginDate, EndDate)

            frm.ShowDialog()

            ' Refills after the modal clone dialog closes so the newly recorded employees move to
            ' WithRecords. This works because DataHasChanged is already True.
            Fill()

        Else
            MessageBox.Show("No employees selected", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If


    End Sub

#End Region

#Region " btnBatch_Click "

    ''' <summary>
    ''' Unlike Enter and Clone, this does not call UpdateSettings, and it pushes this form only
    ''' after the batch form is shown.
    ''' </summary>
    Private Sub btnBatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBatch.Click
        Dim fPyBatch As Form
        Dim PayDate, BeginDate, EndDate As Date
        Dim ltb As cListItem

        If lstToBePaid.SelectedItems.Count > 0 Then
            Dim SelectedEmployees As New ArrayList

            'Determine the pay date.
            PayDate = dtpPayDate.Value

            'Get beginning and ending date.
            BeginDate = dtpBeginDate.Value
            EndDate = dtpEndDate.Value

            For Each ltb In lstToBePaid.SelectedItems
                SelectedEmployees.Add(ltb)
            Next

            'Enter Payroll Data.
            fPyBatch = New frmPyBatch(SelectedEmployees, PayDate, BeginDate, EndDate)
            fPyBatch.Show()
            AppState.FormStack.Push(Me)
        Else
            MessageBox.Show("No employees selected", "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

#End Region

#Region " btnTime_Click "

    ''' <summary>
    ''' Opens the timesheet selection as another MDI child without saving the date settings.
    ''' </summary>
    Private Sub btnTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTime.Click
        Dim fTmSel As New TimesheetSelectForm
        fTmSel.MdiParent = AppState.MainForm
        fTmSel.Show()
        AppState.FormStack.Push(Me)
    End Sub

#End Region

#Region " btnWorksheet_Click "

    Private Sub btnWorksheet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWorksheet.Click

        UpdateSettings()

        AppState.FormStack.Push(Me)
        Dim fWorkSheet As Form
        fWorkSheet = New frmEmWorksheetSel
        fWorkSheet.Show()
    End Sub

#End Region

#Region " btnDeactivate_Click "

    Private Sub btnDeactivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeactivate.Click
        Dim fPyDedDeactivate As New frmPyDedDeactivate
        ' Modal, and the lists are not refilled afterwards.
        fPyDedDeactivate.ShowDialog()
    End Sub

#End Region

#Region " btnClose_Click "

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()

    End Sub

#End Region

#Region " btnHelp_Click "

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelpTopic()
    End Sub

    Private Sub frmPySel_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops default help processing from running alongside the
        ' topic. Both the button and the help request open the "PySel" topic.
        hlpevent.Handled = True
        ShowHelpTopic()
    End Sub

    Private Sub ShowHelpTopic()
        RenbeTix.Support.cGen.ShowHelpTopic(AppState.MainForm, "PySel")
    End Sub

#End Region

#Region " lstToBePaid_Enter "

    Private Sub lstToBePaid_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstToBePaid.Enter
        ' Entering one list clears the other's selection, so SetButtons and btnEnterData see a
        ' selection in only one list.
        lstWithRecords.ClearSelected()
    End Sub

#End Region

#Region " lstWithRecords_Enter "

    Private Sub lstWithRecords_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstWithRecords.Enter
        lstToBePaid.ClearSelected()
    End Sub

#End Region

#Region " frmPySel_VisibleChanged "

    Private Sub frmPySel_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            ' Forces a refill each time the form becomes visible, such as on its first showing.
            DataHasChanged = True
            Fill()
        End If
    End Sub

#End Region

#Region " dtpPayDate_KeyPress "

    Private Sub dtpPayDate_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dtpPayDate.KeyPress
        ' With the user's tab-on-Enter setting, Enter (character 13) moves focus instead, which
        ' raises Validating and so refills the lists.
        If Convert.ToInt32(e.KeyChar) = 13 And AppState.User.Setting_TabOnEnter Then
            RenbeTix.Support.cGen.SendTab()
            e.Handled = True
        End If
    End Sub

#End Region

#Region " dtpPayDate_CloseUp "

    Private Sub dtpPayDate_CloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpPayDate.CloseUp
        ' Picking from the drop-down calendar also moves focus, so Validating runs right away.
        RenbeTix.Support.cGen.SendTab()
    End Sub

#End Region

#Region " dtpPayDate_Validating "

    Private Sub dtpPayDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles dtpPayDate.Validating
        ' Refills only when the date differs from the one last filled.
        If PriorPayDate <> dtpPayDate.Value Then
            PriorPayDate = dtpPayDate.Value
            Fill()
        End If
    End Sub

#End Region

#Region " dtpPayDate_ValueChanged "

    Private Sub dtpPayDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpPayDate.ValueChanged
        lstToBePaid.Items.Clear()
        lstWithRecords.Items.Clear()
        ' MinValue makes the next Validating refill even when the user returns to the old date.
        ' For example, after filling for date A, changing to B and then back to A, the comparison
        ' sees MinValue, not A.
        PriorPayDate = Date.MinValue
    End Sub

#End Region

#Region " chkPayDate_CheckedChanged "

    Private Sub chkPayDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPayDate.CheckedChanged
        ' A locked date's picker and label are disabled. The checkbox caption then offers the
        ' opposite action, as for begin and end dates below.
        lblPayDate.Enabled = Not chkPayDate.Checked
        dtpPayDate.Enabled = Not chkPayDate.Checked

        If chkPayDate.Checked Then
            chkPayDate.Text = "Unlock"
        Else
            chkPayDate.Text = "Lock"
        End If
    End Sub

#End Region

#Region " chkBeginDate_CheckedChanged "

    Private Sub chkBeginDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBeginDate.CheckedChanged
        lblBeginDate.Enabled = Not chkBeginDate.Checked
        dtpBeginDate.Enabled = Not chkBeginDate.Checked

        If chkBeginDate.Checked Then
            chkBeginDate.Text = "Unlock"
        Else
            chkBeginDate.Text = "Lock"
        End If
    End Sub

#End Region

#Region " chkEndDate_CheckedChanged "

    Private Sub chkEndDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEndDate.CheckedChanged
        lblEndDate.Enabled = Not chkEndDate.Checked
        dtpEndDate.Enabled = Not chkEndDate.Checked

        If chkEndDate.Checked Then
            chkEndDate.Text = "Unlock"
        Else
            chkEndDate.Text = "Lock"
        End If
    End Sub

#End Region

#Region " UpdateSettings "

    ''' <summary>
    ''' Writes each lock as "True"/"False" and each date in MM/dd/yyyy form, which Load reads back
    ''' through ParseSavedDate. The pay date is saved even when unlocked, but Load then ignores it.
    ''' </summary>
    Private Sub UpdateSettings()

        'Save/update Begin, Pay, Dates
        AppState.Company.SaveSetting("Payroll", "Pay Date Lock", CStr(chkPayDate.Checked))
        AppState.Company.SaveSetting("Payroll", "Pay Date", Format(dtpPayDate.Value, "MM/dd/yyyy"))

        AppState.Company.SaveSetting("Payroll", "Begin Lock", CStr(chkBeginDate.Checked))
        AppState.Company.SaveSetting("Payroll", "Begin Date", Format(dtpBeginDate.Value, "MM/dd/yyyy"))

        AppState.Company.SaveSetting("Payroll", "End Lock", CStr(chkEndDate.Checked))
        AppState.Company.SaveSetting("Payroll", "End Date", Format(dtpEndDate.Value, "MM/dd/yyyy"))

    End Sub

#End Region

#Region " PaySel_Closing "

    Private Sub frmPySel_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Saves on every close, including when the user closes the window from its frame.
        UpdateSettings()
    End Sub

#End Region

#Region " lnkSelect_LinkClicked "

    Private Sub lnkSelect_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelect.LinkClicked
        Dim Loc As Drawing.Point

        Loc = New Drawing.Point
        ' Places the selector 300 pixels right of and 100 below the main form's top-left corner.
        Loc.X = AppState.MainForm.Left + 300
        Loc.Y = AppState.MainForm.Top + 100

        ' Given the link, the ToBePaid list, that position and payroll mode; the object is not
        ' kept in a variable.
        Dim spSelect As New clsSpSelect(lnkSelect, lstToBePaid, Loc, RenbeTix.Support.cEnum.ProgramMode.Payroll)

    End Sub

#End Region

#Region " lnkFind_LinkClicked "

    Private Sub lnkFind_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkFind.LinkClicked
        ' The modal find dialog is given the ToBePaid list only.
        Dim Form As New frmPySelFind(lstToBePaid)
        Form.ShowDialog()
    End Sub

#End Region

#Region " lstWithRecords_SelectedIndexChanged "

    ''' <summary>
    ''' One handler serves both lists, so any selection change recomputes the buttons.
    ''' </summary>
    Private Sub lstWithRecords_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstToBePaid.SelectedIndexChanged, lstWithRecords.SelectedIndexChanged
        SetButtons()
    End Sub

#End Region

#Region " btnRemote_Click "

    Private Sub btnRemote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemote.Click

        UpdateSettings()

        ' The session is initialised before the user check. Here the parent form and the form
        ' stack come from AppState.Session rather than AppState.
        AppSession.Init()

        If AppSession.CurrentUserIsValid() Then

            Dim frm As New frmRmPayrollSel
            frm.MdiParent = AppState.Session.fPrimary
            frm.Show()
            AppState.Session.FormStack.Push(Me)

        End If

    End Sub

#End Region

End Class
End Namespace
