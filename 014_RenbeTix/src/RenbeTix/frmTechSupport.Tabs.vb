' Fills and drives the tech support form's tabs: program details on Load, then company, employee,
' payroll, recipient, 1099, action and form-settings tabs, each loaded when first chosen and
' guarded by its own flag. Most lists come from the company's OLE DB connection, using SQL text
' built from status values and ids. The payroll and 1099 tabs form a cascade: choosing a person
' loads their distinct pay dates, choosing a date loads the record ids, and choosing a record puts
' its id in a text box whose content enables or disables that tab's report button. Report buttons
' either open a layout editor or run a report, then push this form onto the shared form stack, and
' the Closing handler pops it.
Option Explicit On
Option Strict On

Imports System.Data.OleDb

Namespace RenbeTix
    Partial Public Class frmTechSupport
        Inherits System.Windows.Forms.Form


#Region " Private Declarations "

#End Region

#Region " Controls "

#End Region


#Region " Form "

        ''' <summary>
        ''' Runs on Load and copies program facts from the shared application state into the Program
        ''' tab's text boxes; OnTabSelected has no case for this tab, so this is the only place
        ''' these boxes are filled.
        ''' </summary>
        Private Sub ShowProgramInfo(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

            Dim edition As String = Support.cGen.EditionAsString(Reports.AppState.Program.Edition)

            ' A demo program keeps its edition text and gains a suffix, so an edition shown as
            ' Standard becomes "Standard (Trial)".
            If Reports.AppState.Program.Demo Then
                edition &= " (Trial)"
            End If

            txtProgEdition.Text = edition
            txtProgEmLimit.Text = Support.cGen.EmployeeLimitAsString(Reports.AppState.Program.EmployeeLimit)
            txtProgVersion.Text = Reports.AppState.Program.Version

            ' Both Program tab links read this box back and take its directory part, so the folder
            ' they open follows whatever file path is shown here.
            txtProgCommon.Text = Reports.AppState.Program.JETCommonFileSpec

            txtProgUser.Text = Reports.AppState.User.Name.FormattedAs(Support.cEnum.FormatName.FirstMiddleLast)

            ' The network state is read once at load and is not refreshed while the form stays
            ' open.
            txtSysNetworkAvailable.Text = My.Computer.Network.IsAvailable.ToString

        End Sub

#End Region

#Region " Tabs "

        ''' <summary>
        ''' Dispatches on the selected page's Name string, so a tab page whose name is not listed
        ''' here gets no loader. Each case runs only while its flag is False. LoadCompanyTab,
        ''' LoadEmployeeList, LoadPayrollEmployees, LoadRecipientList and LoadPaRecipients each set
        ''' their flag to True at the end, so those tabs read the database on the first visit and
        ''' later change only through their own check boxes.
        ''' </summary>
        Private Sub OnTabSelected(ByVal sender As Object, ByVal e As EventArgs) Handles tbs.Click

            ' Only tbs.Click is wired to this handler, so sender is always the tab control and the
            ' cast holds.
            Dim index As String = CType(sender, TabControl).SelectedTab.Name

            Select Case index
                Case "tabCompany"
                    If Not _companyLoaded Then
                        LoadCompanyTab()
                    End If

                Case "tabEmployees"
                    If Not _employeesLoaded Then
                        LoadEmployeeList()
                    End If

                Case "tabPayroll"
                    ' _isDirty acts as the payroll tab's loaded flag: LoadPayrollEmployees sets it
                    ' True, so returning to the tab keeps the current employee, date and record
                    ' selection.
                    If Not _isDirty Then
                        LoadPayrollEmployees()
                    End If

                Case "tabRecipients"
                    ' _isUpdating plays the same role for the recipients tab and is set True at
                    ' the end of LoadRecipientList.
                    If Not _isUpdating Then
                        LoadRecipientList()
                    End If

                Case "tab1099"
                    ' _isAuthorized is the 1099 tab's loaded flag and is set True at the end of
                    ' LoadPaRecipients.
                    If Not _isAuthorized Then
                        LoadPaRecipients()
                    End If

                Case "tabAction"
                    ' UpdateActionButtons only reads whether the company is open and does not set
                    ' _actionLoaded itself.
                    If Not _actionLoaded Then
                        UpdateActionButtons()
                    End If

                Case "tabForms"
                    If Not _formsLoaded Then
                        LoadFormSettings()
                    End If

            End Select

        End Sub

#End Region

#Region " buttons "

        Private Sub OnExitClicked(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click

            Close()

        End Sub

#End Region

#Region " close "

        ''' <summary>
        ''' Pops one entry from the shared form stack as this form closes; the report handlers below
        ''' push this form onto that stack each time they open a report or layout editor.
        ''' </summary>
        Private Sub HandleFormClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

            Reports.AppState.FormStack.Pop()

        End Sub

#End Region

#Region " Program tab "

        ''' <summary>
        ''' With a folder path as FileName, Process.Start lets the shell open that folder in its
        ''' file browser; GetDirectoryName drops the file part, so dir\file.mdb gives dir.
        ''' </summary>
        Private Sub OpenInstallFolder(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCmnExplorer.LinkClicked

            Dim p As New Process

            p.StartInfo.FileName = System.IO.Path.GetDirectoryName(txtProgCommon.Text)
            p.Start()

        End Sub

        ''' <summary>
        ''' Starts a command prompt whose working directory is that same folder, so the console
        ''' opens already inside it.
        ''' </summary>
        Private Sub OpenInstallFolderInCmd(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCmnDOS.LinkClicked

            Dim p As New Process

            p.StartInfo.FileName = "cmd"
            p.StartInfo.WorkingDirectory = System.IO.Path.GetDirectoryName(txtProgCommon.Text)
            p.Start()

        End Sub

        ''' <summary>
        ''' Each report control raises ClickLayout for its layout editor and ClickRun for the report
        ''' itself; both handlers create a fresh report object and then push this form.
        ''' </summary>
        Private Sub OpenSqWindow() Handles rpbPgGUID.ClickLayout

            Dim a As New Reports.RemoteGuidListReport
            a.ShowLayoutEditor(False)
            Reports.AppState.FormStack.Push(Me)

        End Sub

        ''' <summary>
        ''' Run produces the report itself rather than the layout editor, and the form is pushed
        ''' afterwards in the same way.
        ''' </summary>
        Private Sub OpenSqStackedWindow() Handles rpbPgGUID.ClickRun

            Dim a As New Reports.RemoteGuidListReport
            a.Run()
            Reports.AppState.Session.FormStack.Push(Me)

        End Sub

#End Region

#Region " Company tab "

        Private Sub LoadCompanyTab()

            txtCoName.Text = Reports.AppState.Company.Name
            txtCoDatabase.Text = Reports.AppState.Company.Database
            txtCoVersion.Text = Reports.AppState.Company.GetSetting("Identification", "Version", "0.0.0.0")
            txtCoGUID.Text = Reports.AppState.Company.GetSetting("Identification", "Remote GUID", "")

            _companyLoaded = True

        End Sub

        ''' <summary>
        ''' The Company tab reports work in pairs like the Program tab one: ClickLayout opens the
        ''' layout editor, ClickRun runs the report, and each then pushes this form.
        ''' </summary>
        Private Sub OpenSvWindow() Handles rpbCoIncList.ClickLayout

            Dim a As New Reports.IncomeListReport
            a.ShowLayoutEditor(False)
            Reports.AppState.Session.FormStack.Push(Me)

        End Sub

        Private Sub OpenSvStackedWindow() Handles rpbCoIncList.ClickRun

            Dim a As New Reports.IncomeListReport
            a.RunReport()
            Reports.AppState.Session.FormStack.Push(Me)

        End Sub

        Private Sub OpenStWindow() Handles rpbCoDedList.ClickLayout

            Dim a As New Reports.DeductionListReport
            a.ShowLayoutEditor(False)
            Reports.AppState.Session.FormStack.Push(Me)

        End Sub

        Private Sub OpenStStackedWindow() Handles rpbCoDedList.ClickRun

            Dim a As New Reports.DeductionListReport
            a.RunReport()
            Reports.AppState.Session.FormStack.Push(Me)

        End Sub

        Private Sub OpenSwWindow() Handles rpbCoLvList.ClickLayout

            Dim a As New Reports.LeaveTypeListReport
            a.ShowLayoutEditor(False)
            Reports.AppState.Session.FormStack.Push(Me)

        End Sub

        Private Sub OpenSwStackedWindow() Handles rpbCoLvList.ClickRun

            Dim a As New Reports.LeaveTypeListReport
            a.RunReport()
            Reports.AppState.Session.FormStack.Push(Me)

        End Sub

        Private Sub OpenSuWindow() Handles rpbCoDpoList.ClickLayout

            Dim a As New Reports.DepositTypeListReport
            a.ShowLayoutEditor(False)
            Reports.AppState.Session.FormStack.Push(Me)

        End Sub

        Private Sub OpenSuStackedWindow() Handles rpbCoDpoList.ClickRun

            Dim a As New Reports.DepositTypeListReport
            a.RunReport()
            Reports.AppState.Session.FormStack.Push(Me)

        End Sub

        Private Sub OpenSsWindow() Handles rpbCoCmpList.ClickLayout

            Dim a As New Reports.CompanyCompensationReport
            a.ShowLayoutEditor(False)
            Reports.AppState.Session.FormStack.Push(Me)

        End Sub

        ''' <summary>
        ''' This report is started with Run, while the other company list reports use RunReport.
        ''' </summary>
        Private Sub OpenSsStackedWindow() Handles rpbCoCmpList.ClickRun

            Dim a As New Reports.CompanyCompensationReport
            a.Run()
            Reports.AppState.Session.FormStack.Push(Me)

        End Sub

        Private Sub OpenSxWindow() Handles rpbCoTaxList.ClickLayout

            Dim a As New Reports.Form1099ListReport
            a.ShowLayoutEditor(False)
            Reports.AppState.Session.FormStack.Push(Me)

        End Sub

        Private Sub OpenSxStackedWindow() Handles rpbCoTaxList.ClickRun

            Dim a As New Reports.Form1099ListReport
            a.RunReport()
            Reports.AppState.Session.FormStack.Push(Me)

        End Sub

        ''' <summary>
        ''' Uses the same folder logic as the Program tab links, but on the database path that
        ''' LoadCompanyTab put in txtCoDatabase.
        ''' </summary>
        Private Sub OpenCompanyDatabaseFolder(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCoExplore.LinkClicked

            Dim p As New Process

            p.StartInfo.FileName = System.IO.Path.GetDirectoryName(txtCoDatabase.Text)
            p.Start()

        End Sub

        ''' <summary>
        ''' Starts the console inside the company database's folder rather than the common file's
        ''' folder.
        ''' </summary>
        Private Sub OpenCompanyDatabaseInCmd(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCoDOS.LinkClicked

            Dim p As New Process

            p.StartInfo.FileName = "cmd"
            p.StartInfo.WorkingDirectory = System.IO.Path.GetDirectoryName(txtCoDatabase.Text)
            p.Start()

        End Sub

        ''' <summary>
        ''' The prompt's default button is No (Button2), so pressing Enter keeps the current GUID.
        ''' </summary>
        Private Sub ResetCompanyGuid(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCoGUID.LinkClicked

            Dim msg As String
            Dim caption As String
            Dim answer As DialogResult

            msg = "This will generate a new GUID and assign it to this company." & ControlChars.NewLine
            msg &= "Is that what you want to do?"

            caption = "Reset GUID"

            answer = MessageBox.Show(msg, caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

            If answer = DialogResult.Yes Then

                Dim g As Guid
                Dim s As String

                ' ToString gives the default hyphenated form, 32 hex digits in groups of
                ' 8-4-4-4-12.
                g = Guid.NewGuid()
                s = g.ToString()

                ' The new value is saved through Session.Co and then read back through Company, so
                ' the box shows what the settings store returns rather than the local string.
                Reports.AppState.Session.Co.SaveSetting("Identification", "Remote GUID", s)
                txtCoGUID.Text = Reports.AppState.Company.GetSetting("Identification", "Remote GUID", "")

            End If

        End Sub

#End Region

#Region " Employees tab "

        ''' <summary>
        ''' Builds one query whose WHERE always admits active employees and adds an OR clause for
        ''' each ticked check box. With both boxes ticked it returns active, inactive and archived
        ''' rows ordered by ListPosition. Only Status comparisons are joined, so no parentheses are
        ''' needed.
        ''' </summary>
        Private Sub LoadEmployeeList()

            Dim cmd As OleDbCommand
            Dim dr As OleDbDataReader, q As String
            Dim id As Integer, li As Integer
            Dim name As String

            q = "SELECT Id, Prefix, LastName, FirstName, MiddleName, Suffix " & _
            "FROM aEm " & _
            "WHERE Status =" & Lists.EmployeeStatus.Active & " "

            If chkEmInactive.Checked = True Then
                q &= "OR Status =" & Lists.EmployeeStatus.Inactive & " "
            End If

            If chkEmArchive.Checked = True Then
                q &= "OR Status =" & Lists.EmployeeStatus.Archived & " "
            End If

            q &= "ORDER BY ListPosition"

            cmd = New OleDbCommand
            cmd.Connection = Reports.AppState.Company.Connection
            cmd.CommandText = q

            dr = cmd.ExecuteReader

            lstEm.Items.Clear()
            lstEm.DisplayMember = "Display"

            Do While dr.Read
                id = CInt(dr.Item("Id"))
                ' CStr throws on a DBNull column, so every name part read here must be non-null in
                ' aEm.
                name = Support.cGen.FormatName(Reports.AppState.Company.NameFormat, CStr(dr.Item("FirstName")), CStr(dr.Item("MiddleName")), _
                CStr(dr.Item("LastName")), CStr(dr.Item("Prefix")), CStr(dr.Item("Suffix")))
                li = lstEm.Items.Add(New cListItem(name, id))
                ' The row whose id matches clsPMain.IdSelected becomes the selection; if no row
                ' matches, the check after the loop falls back to the first item.
                If id = clsPMain.IdSelected Then
                    lstEm.SelectedIndex = li
                End If
            Loop
            dr.Close()

            If lstEm.SelectedIndex = -1 AndAlso lstEm.Items.Count > 0 Then
                lstEm.SelectedIndex = 0
            End If

            ' there aren't any employees so disable the employee report buttons
            If lstEm.Items.Count = 0 Then
                rpbEmIncList.Enabled = False
                rpbEmDedList.Enabled = False
            Else
                rpbEmIncList.Enabled = True
                rpbEmDedList.Enabled = True
            End If

            _employeesLoaded = True

        End Sub

        ''' <summary>
        ''' Either check box reloads the whole list, which also runs the IdSelected preselection
        ''' again.
        ''' </summary>
        Private Sub OnEmployeesRefresh(ByVal sender As Object, ByVal e As EventArgs) Handles chkEmArchive.CheckedChanged, chkEmInactive.CheckedChanged

            LoadEmployeeList()

        End Sub

        Private Sub OpenNewEmployeeWindow() Handles rpbEmIncList.ClickLayout

            Dim frm As New Reports.IncomeReport
            frm.ShowLayoutEditor(False)
            Reports.AppState.FormStack.Push(Me)

        End Sub

        Private Sub OpenEmployeeWindow() Handles rpbEmIncList.ClickRun

            Dim frm As New Reports.IncomeReport
            ' The cast is safe when the button is enabled: the list then has items, and
            ' LoadEmployeeList always leaves one selected.
            frm.RunIncomeReport(DirectCast(lstEm.SelectedItem, cListItem).Id)
            Reports.AppState.Session.FormStack.Push(Me)

        End Sub

        Private Sub OpenSyWindow() Handles rpbEmDedList.ClickLayout

            Dim frm As New Reports.DeductionReport
            frm.ShowLayoutEditor(False)
            Reports.AppState.FormStack.Push(Me)

        End Sub

        Private Sub OpenSyStackedWindow() Handles rpbEmDedList.ClickRun

            Dim frm As New Reports.DeductionReport
            frm.RunDeductionReport(DirectCast(lstEm.SelectedItem, cListItem).Id)
            Reports.AppState.Session.FormStack.Push(Me)

        End Sub

#End Region

#Region " Payroll tab "

        ''' <summary>
        ''' Unlike the Employees list, only the inactive box can widen this query, and no saved
        ''' selection is restored. The date list, record list and txtPy are emptied first so nothing
        ''' from the previous employee remains.
        ''' </summary>
        Private Sub LoadPayrollEmployees()

            Dim cmd As OleDbCommand
            Dim dr As OleDbDataReader, q As String
            Dim id As Integer, li As Integer
            Dim name As String

            q = "SELECT Id, Prefix, LastName, FirstName, MiddleName, Suffix " & _
            "FROM aEm " & _
            "WHERE Status =" & Lists.EmployeeStatus.Active & " "

            If chkPyInactive.Checked = True Then
                q &= "OR Status =" & Lists.EmployeeStatus.Inactive & " "
            End If

            q &= "ORDER BY ListPosition"

            cmd = New OleDbCommand
            cmd.Connection = Reports.AppState.Company.Connection
            cmd.CommandText = q

            dr = cmd.ExecuteReader

            lstPyEmployees.Items.Clear()
            lstPyDates.Items.Clear()
            lstPyRecords.Items.Clear()
            txtPy.Text = ""

            lstPyEmployees.DisplayMember = "Display"

            Do While dr.Read
                id = CInt(dr.Item("Id"))
                name = Support.cGen.FormatName(Reports.AppState.Company.NameFormat, CStr(dr.Item("FirstName")), CStr(dr.Item("MiddleName")), _
                CStr(dr.Item("LastName")), CStr(dr.Item("Prefix")), CStr(dr.Item("Suffix")))
                li = lstPyEmployees.Items.Add(New cListItem(name, id))
            Loop
            dr.Close()

            If lstPyEmployees.SelectedIndex = -1 AndAlso lstPyEmployees.Items.Count > 0 Then
                ' Setting the index raises SelectedIndexChanged, which runs LoadPayDates and
                ' starts the cascade down to the record id.
                lstPyEmployees.SelectedIndex = 0
            End If

            _isDirty = True

        End Sub

        ''' <summary>
        ''' Choosing a different employee and changing the active-only filter both rebuild the date
        ''' list.
        ''' </summary>
        Private Sub OnPayrollEmployeeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstPyEmployees.SelectedIndexChanged, chkPyActiveOnly.CheckedChanged

            LoadPayDates()

        End Sub

        ''' <summary>
        ''' Dates, records and the id box are cleared before the early return, so with no employee
        ''' selected txtPy.TextChanged also leaves the Run button disabled.
        ''' </summary>
        Private Sub LoadPayDates()

            Dim dr As OleDbDataReader
            Dim cmd As OleDbCommand
            Dim pyid As Integer

            lstPyDates.Items.Clear()
            lstPyRecords.Items.Clear()
            txtPy.Text = ""

            If lstPyEmployees.SelectedIndex = -1 Then
                'nothing selected so don't go search for anything
                Return
            End If

            pyid = DirectCast(lstPyEmployees.SelectedItem, cListItem).Id

            cmd = New OleDbCommand
            cmd.Connection = Reports.AppState.Company.Connection

            If chkPyActiveOnly.Checked = True Then
                ' DISTINCT gives one entry per pay date even when an employee has several records
                ' on that date; LoadPayRecords lists those records separately.
                cmd.CommandText = "SELECT DISTINCT PayDate FROM aPy WHERE IdEm = " & pyid & " AND Status = " & PayrollStatus.Active & " ORDER BY PayDate"
            Else
                cmd.CommandText = "SELECT DISTINCT PayDate FROM aPy WHERE IdEm = " & pyid & " ORDER BY PayDate"
            End If

            dr = cmd.ExecuteReader

            lstPyDates.DisplayMember = "Display"

            Do While dr.Read
                lstPyDates.Items.Add(New cListDate(CDate(dr.Item("PayDate")), Reports.AppState.Company.DateFormat))
            Loop
            dr.Close()

            If lstPyDates.SelectedIndex = -1 AndAlso lstPyDates.Items.Count > 0 Then
                ' Selecting the first date raises lstPyDates.SelectedIndexChanged, which fills the
                ' record list.
                lstPyDates.SelectedIndex = 0
            End If


        End Sub

        Private Sub LoadPayRecords(ByVal sender As Object, ByVal e As EventArgs) Handles lstPyDates.SelectedIndexChanged

            Dim em As Integer, pd As Date
            Dim dr As OleDbDataReader, cmd As OleDbCommand

            ' This assumes an employee is selected whenever a date is. It is reached only through
            ' the date list's SelectedIndexChanged.
            If lstPyDates.SelectedIndex = -1 Then
                Return
            End If

            em = DirectCast(lstPyEmployees.SelectedItem, cListItem).Id
            ' The query uses the cListDate's stored ListDate, not its displayed text, so the
            ' company date format does not affect the lookup.
            pd = DirectCast(lstPyDates.SelectedItem, cListDate).ListDate
            txtPy.Text = ""

            cmd = New OleDbCommand
            cmd.Connection = Reports.AppState.Company.Connection

            If chkPyActiveOnly.Checked = True Then
                ' The date goes into a Jet literal between # signs in month/day/year order,
                ' whatever the display format. The active-only filter is applied again so the
                ' records match the dates that were listed.
                cmd.CommandText = "SELECT Id FROM aPy WHERE IdEm = " & em & " AND PayDate = #" & Format(pd, "MM/dd/yyyy") & "# AND Status = " & PayrollStatus.Active & " ORDER BY Id"
            Else
                cmd.CommandText = "SELECT Id FROM aPy WHERE IdEm = " & em & " AND PayDate = #" & Format(pd, "MM/dd/yyyy") & "# ORDER BY Id"
            End If

            dr = cmd.ExecuteReader

            lstPyRecords.Items.Clear()
            lstPyRecords.DisplayMember = "Display"

            Do While dr.Read
                ' Each record is shown as its id text and keeps the same id as its Integer value.
                lstPyRecords.Items.Add(New cListItem(CStr(dr.Item("Id")), CInt(dr.Item("Id"))))
            Loop
            dr.Close()

            If lstPyRecords.SelectedIndex = -1 AndAlso lstPyRecords.Items.Count > 0 Then
                ' Selecting the first record raises OnPayRecordChanged, which copies the id into
                ' txtPy.
                lstPyRecords.SelectedIndex = 0
            End If

        End Sub

        ''' <summary>
        ''' txtPy can also be typed into; this handler overwrites it only when the record selection
        ''' changes.
        ''' </summary>
        Private Sub OnPayRecordChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstPyRecords.SelectedIndexChanged

            If lstPyRecords.SelectedIndex = -1 Then
                txtPy.Text = ""
            Else
                txtPy.Text = CStr(DirectCast(lstPyRecords.SelectedItem, cListItem).Id)
            End If

        End Sub

        Private Sub UpdatePayRecordButtons(ByVal sender As Object, ByVal e As EventArgs) Handles txtPy.TextChanged

            ' Only whole numbers within the Integer range enable rpbPy, so CInt in the handler
            ' always converts the text exactly.
            Dim n As Integer
            ' For example, "42" enables the button, while an empty box, "4.2" or "3000000000"
            ' disables it.
            If Integer.TryParse(txtPy.Text, n) Then
                rpbPy.Enabled = True
            Else
                rpbPy.Enabled = False
            End If

        End Sub

        ''' <summary>
        ''' Runs a typed or selected payroll id. It first counts the matching aPy rows, so an id
        ''' that passed the numeric gate but has no record only produces a message. The count runs
        ''' on the shared Session.Co.Cmd object and replaces its CommandText.
        ''' </summary>
        Private Sub OpenPayRecord() Handles rpbPy.ClickRun

            Dim id As Integer
            Dim count As Integer
            Dim frm As Reports.PayCheck
            Dim e As Reports.PayrollRecordReport

            ' general stuff
            id = CInt(txtPy.Text)

            ' check if it exists
            Reports.AppState.Session.Co.Cmd.CommandText = "SELECT Count(*) AS Total FROM aPy WHERE Id = " & id
            count = CInt(Reports.AppState.Session.Co.Cmd.ExecuteScalar)

            If count = 0 Then
                Dim prompt As String = txtPy.Text & " is not a valid record number"
                Dim title As String = "Invalid Record"
                MessageBox.Show(prompt, title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else

                ' get the pay check object
                frm = New Reports.PayCheck(id, False)

                ' initialize the report
                e = New Reports.PayrollRecordReport

                ' setup the report
                e.Execute(frm)

                ' push it on the form stack
                Reports.AppState.Session.FormStack.Push(Me)
            End If

        End Sub

        ''' <summary>
        ''' The layout editor needs no record, so this works even while the Run button is disabled.
        ''' </summary>
        Private Sub OpenNewPayWindow() Handles rpbPy.ClickLayout

            Dim e As New Reports.PayrollRecordReport
            e.ShowLayoutEditor(False)
            Reports.AppState.Session.FormStack.Push(Me)

        End Sub

        ''' <summary>
        ''' Changing the inactive filter rebuilds the whole cascade, starting from the employee
        ''' list.
        ''' </summary>
        Private Sub OnPayrollTabRefresh(ByVal sender As Object, ByVal e As EventArgs) Handles chkPyInactive.CheckedChanged

            LoadPayrollEmployees()

        End Sub

#End Region

#Region " Recipients tab "

        ''' <summary>
        ''' Follows the LoadEmployeeList pattern over aRc, using recipient status values, the same
        ''' IdSelected preselection and the same enabling of the report buttons.
        ''' </summary>
        Private Sub LoadRecipientList()

            Dim cmd As OleDbCommand
            Dim dr As OleDbDataReader, q As String
            Dim id As Integer, li As Integer
            Dim name As String

            q = "SELECT Id, Prefix, LastName, FirstName, MiddleName, Suffix " & _
            "FROM aRc " & _
            "WHERE Status =" & Lists.RecipientStatus.Active & " "

            If chkRcInactive.Checked = True Then
                q &= "OR Status =" & Lists.RecipientStatus.Inactive & " "
            End If

            If chkRcArchive.Checked = True Then
                q &= "OR Status =" & Lists.RecipientStatus.Archived & " "
            End If

            q &= "ORDER BY ListPosition"

            cmd = New OleDbCommand
            cmd.Connection = Reports.AppState.Company.Connection
            cmd.CommandText = q

            dr = cmd.ExecuteReader

            lstRc.Items.Clear()
            lstRc.DisplayMember = "Display"

            Do While dr.Read
                id = CInt(dr.Item("Id"))
                name = Support.cGen.FormatName(Reports.AppState.Company.NameFormat, CStr(dr.Item("FirstName")), CStr(dr.Item("MiddleName")), _
                CStr(dr.Item("LastName")), CStr(dr.Item("Prefix")), CStr(dr.Item("Suffix")))
                li = lstRc.Items.Add(New cListItem(name, id))
                If id = clsPMain.IdSelected Then
                    lstRc.SelectedIndex = li
                End If
            Loop
            dr.Close()

            If lstRc.SelectedIndex = -1 AndAlso lstRc.Items.Count > 0 Then
                lstRc.SelectedIndex = 0
            End If

            ' there aren't any recipients so disable the recipient report buttons
            If lstRc.Items.Count = 0 Then
                rpbRcCmpList.Enabled = False
                rpbRcTaxList.Enabled = False
            Else
                rpbRcCmpList.Enabled = True
                rpbRcTaxList.Enabled = True
            End If

            _isUpdating = True


        End Sub

        ''' <summary>
        ''' Reloads the recipient list whenever either filter box changes.
        ''' </summary>
        Private Sub OnRecipientsRefresh(ByVal sender As Object, ByVal e As EventArgs) Handles chkRcArchive.CheckedChanged, chkRcInactive.CheckedChanged

            LoadRecipientList()

        End Sub

        ''' <summary>
        ''' Both recipient reports take the selected recipient id in their constructor, even for the
        ''' layout editor, so both buttons need a selection; LoadRecipientList disables them when
        ''' lstRc is empty.
        ''' </summary>
        Private Sub OpenRcCompanyWindow() Handles rpbRcCmpList.ClickLayout

            Dim frm As New Reports.RecipientCompensationReport(DirectCast(lstRc.SelectedItem, cListItem).Id)
            frm.ShowLayoutEditor(False)
            Reports.AppState.Session.FormStack.Push(Me)

        End Sub

        Private Sub OpenRcCompanyStackedWindow() Handles rpbRcCmpList.ClickRun

            Dim frm As New Reports.RecipientCompensationReport(DirectCast(lstRc.SelectedItem, cListItem).Id)
            frm.Execute()
            Reports.AppState.Session.FormStack.Push(Me)

        End Sub

        Private Sub OpenRcTaxWindow() Handles rpbRcTaxList.ClickLayout

            Dim frm As New Reports.RecipientTaxReport(DirectCast(lstRc.SelectedItem, cListItem).Id)
            frm.ShowLayoutEditor(False)
            Reports.AppState.Session.FormStack.Push(Me)

        End Sub

        Private Sub OpenRcTaxStackedWindow() Handles rpbRcTaxList.ClickRun

            Dim frm As New Reports.RecipientTaxReport(DirectCast(lstRc.SelectedItem, cListItem).Id)
            frm.Execute()
            Reports.AppState.Session.FormStack.Push(Me)

        End Sub

#End Region

#Region " 1099 tab "

        ''' <summary>
        ''' Mirrors LoadPayrollEmployees for recipients: it empties the dependent 1099 lists and
        ''' txtPa, then selects the first recipient, which starts the cascade.
        ''' </summary>
        Private Sub LoadPaRecipients()

            Dim cmd As OleDbCommand
            Dim dr As OleDbDataReader, q As String
            Dim id As Integer, li As Integer
            Dim name As String

            q = "SELECT Id, Prefix, LastName, FirstName, MiddleName, Suffix " & _
            "FROM aRc " & _
            "WHERE Status =" & Lists.RecipientStatus.Active & " "

            If chkPaInactive.Checked = True Then
                q &= "OR Status =" & Lists.RecipientStatus.Inactive & " "
            End If

            q &= "ORDER BY ListPosition"

            cmd = New OleDbCommand
            cmd.Connection = Reports.AppState.Company.Connection
            cmd.CommandText = q

            dr = cmd.ExecuteReader

            lstPaRecipients.Items.Clear()
            lstPaDates.Items.Clear()
            lstPaRecords.Items.Clear()
            txtPa.Text = ""

            lstPaRecipients.DisplayMember = "Display"

            Do While dr.Read
                id = CInt(dr.Item("Id"))
                name = Support.cGen.FormatName(Reports.AppState.Company.NameFormat, CStr(dr.Item("FirstName")), CStr(dr.Item("MiddleName")), _
                CStr(dr.Item("LastName")), CStr(dr.Item("Prefix")), CStr(dr.Item("Suffix")))
                li = lstPaRecipients.Items.Add(New cListItem(name, id))
            Loop
            dr.Close()

            If lstPaRecipients.SelectedIndex = -1 AndAlso lstPaRecipients.Items.Count > 0 Then
                lstPaRecipients.SelectedIndex = 0
            End If

            _isAuthorized = True

        End Sub

        Private Sub OnPaRecipientChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkPaActiveOnly.CheckedChanged, lstPaRecipients.SelectedIndexChanged

            LoadPaDates()

        End Sub

        ''' <summary>
        ''' Works like LoadPayDates but looks up aPa by IdRc; the active-only filter again compares
        ''' against PayrollStatus.Active.
        ''' </summary>
        Private Sub LoadPaDates()

            Dim dr As OleDbDataReader
            Dim cmd As OleDbCommand
            Dim pyid As Integer

            lstPaDates.Items.Clear()
            lstPaRecords.Items.Clear()
            txtPa.Text = ""

            If lstPaRecipients.SelectedIndex = -1 Then
                'nothing selected so don't go search for anything
                Return
            End If

            pyid = DirectCast(lstPaRecipients.SelectedItem, cListItem).Id

            cmd = New OleDbCommand
            cmd.Connection = Reports.AppState.Company.Connection

            If chkPaActiveOnly.Checked = True Then
                cmd.CommandText = "SELECT DISTINCT PayDate FROM aPa WHERE IdRc = " & pyid & " AND Status = " & PayrollStatus.Active & " ORDER BY PayDate"
            Else
                cmd.CommandText = "SELECT DISTINCT PayDate FROM aPa WHERE IdRc = " & pyid & " ORDER BY PayDate"
            End If

            dr = cmd.ExecuteReader

            lstPaDates.DisplayMember = "Display"

            Do While dr.Read
                lstPaDates.Items.Add(New cListDate(CDate(dr.Item("PayDate")), Reports.AppState.Company.DateFormat))
            Loop
            dr.Close()

            If lstPaDates.SelectedIndex = -1 AndAlso lstPaDates.Items.Count > 0 Then
                lstPaDates.SelectedIndex = 0
            End If

        End Sub

        ''' <summary>
        ''' Mirrors LoadPayRecords; em here holds the recipient id taken from lstPaRecipients.
        ''' </summary>
        Private Sub LoadPaRecords(ByVal sender As Object, ByVal e As EventArgs) Handles lstPaDates.SelectedIndexChanged

            Dim em As Integer, pd As Date
            Dim dr As OleDbDataReader, cmd As OleDbCommand

            If lstPaDates.SelectedIndex = -1 Then
                Return
            End If

            em = DirectCast(lstPaRecipients.SelectedItem, cListItem).Id
            pd = DirectCast(lstPaDates.SelectedItem, cListDate).ListDate
            txtPa.Text = ""

            cmd = New OleDbCommand
            cmd.Connection = Reports.AppState.Company.Connection

            If chkPaActiveOnly.Checked = True Then
                cmd.CommandText = "SELECT Id FROM aPa WHERE IdRc = " & em & " AND PayDate = #" & Format(pd, "MM/dd/yyyy") & "# AND Status = " & PayrollStatus.Active & " ORDER BY Id"
            Else
                cmd.CommandText = "SELECT Id FROM aPa WHERE IdRc = " & em & " AND PayDate = #" & Format(pd, "MM/dd/yyyy") & "# ORDER BY Id"
            End If

            dr = cmd.ExecuteReader

            lstPaRecords.Items.Clear()
            lstPaRecords.DisplayMember = "Display"

            Do While dr.Read
                lstPaRecords.Items.Add(New cListItem(CStr(dr.Item("Id")), CInt(dr.Item("Id"))))
            Loop
            dr.Close()

            If lstPaRecords.SelectedIndex = -1 AndAlso lstPaRecords.Items.Count > 0 Then
                lstPaRecords.SelectedIndex = 0
            End If

        End Sub

        Private Sub OnPaRecordChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstPaRecords.SelectedIndexChanged

            If lstPaRecords.SelectedIndex = -1 Then
                txtPa.Text = ""
            Else
                txtPa.Text = CStr(DirectCast(lstPaRecords.SelectedItem, cListItem).Id)
            End If

        End Sub

        Private Sub UpdatePaRecordButtons(ByVal sender As Object, ByVal e As EventArgs) Handles txtPa.TextChanged

            ' The same whole-number gate applies as for payroll ids, so only text within the
            ' Integer range reaches CInt in OpenPaRecord.
            Dim n As Integer
            If Integer.TryParse(txtPa.Text, n) Then
                rpbPa.Enabled = True
            Else
                rpbPa.Enabled = False
            End If

        End Sub

        ''' <summary>
        ''' Unlike OpenPayRecord, the existence check runs on a new command on the company
        ''' connection, not on the shared session command. A found record is loaded as a PayRecord
        ''' and passed to the 1099 report.
        ''' </summary>
        Private Sub OpenPaRecord() Handles rpbPa.ClickRun

            Dim id As Integer
            Dim count As Integer
            Dim e As Reports.PayRecord
            Dim report As Reports.Form1099Report2

            Dim cmd As OleDbCommand


            ' general stuff
            id = CInt(txtPa.Text)

            ' check if it exists
            cmd = New OleDbCommand
            cmd.Connection = Reports.AppState.Company.Connection
            cmd.CommandText = "SELECT Count(*) AS Total FROM aPa WHERE Id = " & id

            count = CInt(cmd.ExecuteScalar)

            If count = 0 Then
                Dim prompt As String = txtPa.Text & " is not a valid record number"
                Dim title As String = "Invalid Record"
                MessageBox.Show(prompt, title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else

                ' get the pay record object
                e = New Reports.PayRecord(id, False)

                ' initialize the report
                report = New Reports.Form1099Report2

                ' setup the report
                report.RunForm1099Report(e)

                ' push it on the form stack
                Reports.AppState.Session.FormStack.Push(Me)
            End If

        End Sub

        ''' <summary>
        ''' Opens the 1099 layout editor without a record and pushes this form like the other layout
        ''' buttons.
        ''' </summary>
        Private Sub OpenNewPaWindow() Handles rpbPa.ClickLayout

            Dim e As New Reports.Form1099Report2
            e.ShowLayoutEditor(False)
            Reports.AppState.Session.FormStack.Push(Me)

        End Sub

        Private Sub OnForm1099Refresh(ByVal sender As Object, ByVal e As EventArgs) Handles chkPaInactive.CheckedChanged

            LoadPaRecipients()

        End Sub

#End Region

#Region " Actions tab "

        ''' <summary>
        ''' Ties the three company-dependent actions to whether the company is open; the utility
        ''' button's state is not changed here.
        ''' </summary>
        Private Sub UpdateActionButtons()

            rpbAction_Clean.Enabled = Reports.AppState.Company.IsOpen
            rpbAction_SendMsg.Enabled = Reports.AppState.Company.IsOpen
            rpbAction_ResetEmployment.Enabled = Reports.AppState.Company.IsOpen

        End Sub

        ''' <summary>
        ''' clsCMain.Terminate(False) runs before the utility starts. After a successful Start, the
        ''' End statement stops this program at once, leaving the utility running on its own. If
        ''' Start throws, only a message is shown and control returns to this form.
        ''' </summary>
        Private Sub RunUtilityProgram() Handles rpbAction_Utility.ClickRun

            clsCMain.Terminate(False)

            Dim p As New Process
            ' The executable is looked up in this program's startup folder, not in the current
            ' directory.
            p.StartInfo.FileName = System.IO.Path.Combine(Application.StartupPath, "N09U.exe")
            p.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            Try
                p.Start()
                End

            Catch e As Exception
                MessageBox.Show("The utility program is not available.", "No Utility Program", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try

        End Sub

        ''' <summary>
        ''' After a confirmation that defaults to No, deletes every aPy row and then every aPa row
        ''' whose Status is not 1, reusing one command object for both statements; nothing here
        ''' restores the removed rows.
        ''' </summary>
        Private Sub CleanPayrollRecords() Handles rpbAction_Clean.ClickRun

            Dim msg As String
            Dim answer As DialogResult
            Dim cmd As OleDbCommand

            msg = "This will permanently remove all payroll records that are marked as modified, voided, or deleted.  " & _
            "Is that really what you want to do?"

            answer = MessageBox.Show(msg, "Clean Payroll Records", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)

            If answer = DialogResult.Yes Then

                cmd = New OleDbCommand
                cmd.Connection = Reports.AppState.Company.Connection
                cmd.CommandText = "DELETE FROM aPy WHERE Status <> 1"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "DELETE FROM aPa WHERE Status <> 1"
                cmd.ExecuteNonQuery()

                MessageBox.Show("Inactive payroll records have been removed!", "Clean Payroll Records", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If

        End Sub

        ''' <summary>
        ''' Shows the email form modally, so this form waits until it closes; no form stack push
        ''' happens here.
        ''' </summary>
        Private Sub ShowTechEmailForm() Handles rpbAction_SendMsg.ClickRun

            Dim frm As New frmTechSupport_Email

            frm.ShowDialog()

        End Sub

#End Region

    End Class

End Namespace
