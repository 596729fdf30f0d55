' Collects a date range and per-format options, then exports data to the external format chosen by
' the identifier given to the constructor. The constructor builds an ExportProfile for that
' identifier, and Parms uses it to decide which sections to show. Parms then fills those sections
' from the stored settings and the company database and stacks them down the form. Create copies
' the on-screen choices back into the profile, pushes the form onto the shared form stack, and
' calls the matching export class with the two picker dates. Next check numbers are kept per
' checking account in the profile under "Next Check Number: " plus the account Id; they are
' written when the number box loses focus and reread after each export.
Namespace RenbeTix

    Public Class frmExFile

#Region "Global Variables"

        ''' <summary>
        ''' Holds the identifier and the stored settings for the chosen format; every ReadSetting
        ''' and WriteSetting on this form goes through it.
        ''' </summary>
        Private mProfile As Reports.ExportProfile
        ''' <summary>
        ''' Next check number per checking account, indexed directly by account Id rather than by
        ''' list position; it starts with bounds 0 to 1 and LoadNextCheckNumbers grows it to the
        ''' largest Id listed.
        ''' </summary>
        Dim mNextCheckNumbers(1) As Integer
        ''' <summary>
        ''' The mShow flags are set only in Parms, from the identifier, and then decide which
        ''' sections are laid out, which settings Save writes, and whether check numbers are
        ''' reloaded after an export.
        ''' </summary>
        Dim mShowCkAccount As Boolean = False
        ''' <summary>
        ''' When true, cboCkAct begins with an All Checking Accounts entry whose Id is 0, so a saved
        ''' Checking Account of 0 means all accounts.
        ''' </summary>
        Dim mCkAccountAll As Boolean = False
        Dim mShowExportFile As Boolean = False
        Dim mShowBusinessFiles As Boolean = False
        ''' <summary>
        ''' The single and multi check-number groups both store the Check Number Option setting; no
        ''' case in Parms turns on both, so one form never writes that key from both groups.
        ''' </summary>
        Dim mShowCkNumbersSingle As Boolean = False
        Dim mShowCkNumbersMulti As Boolean = False
        Dim mShowItems As Boolean = False

#End Region

#Region "Constructor"

        ''' <summary>
        ''' The identifier picks the export format and is kept inside mProfile; Parms must run after
        ''' InitializeComponent because it fills and moves the designer's controls.
        ''' </summary>
        Friend Sub New(ByVal identifier As RenbeTix.Support.cEnum.ExIdentifier)
            MyBase.New()
            InitializeComponent()
            ' The form opens as a child window of the application's main form.
            Me.MdiParent = Reports.AppState.MainForm
            mProfile = New Reports.ExportProfile(identifier)
            Call Me.Parms()
        End Sub

#End Region

#Region "Methods"

        ''' <summary>
        ''' Works in a fixed order: choose the sections the identifier needs, find a default date
        ''' range, fill the checking-account lists, then place each visible section below the last,
        ''' tracking the next free top in nextTop, and finally size the form to fit.
        ''' </summary>
        Private Sub Parms()
            Dim reader As System.Data.OleDb.OleDbDataReader
            Dim i As Integer
            Dim mdDate, mdDate2 As DateTime
            Dim id As Integer
            Dim ckOption As String

            ' Width reaches the help button's right edge plus a 25-pixel margin; only the height
            ' varies with the identifier.
            Me.Width = Me.btnHelp.Left + Me.btnHelp.Width + 25
            'required fields
            Select Case Me.mProfile.Identifier
                ' Every flag starts False and each case only turns flags on, so an identifier with
                ' no case here shows just the dates and the run and viewer panels.
                Case RenbeTix.Support.cEnum.ExIdentifier.Business
                    Me.mShowBusinessFiles = True
                Case RenbeTix.Support.cEnum.ExIdentifier.Charter
                    Me.mShowExportFile = True
                Case RenbeTix.Support.cEnum.ExIdentifier.CbCompUFloor
                    Me.mShowExportFile = True
                    Me.mShowItems = True
                Case RenbeTix.Support.cEnum.ExIdentifier.Custom
                    Me.mShowCkAccount = True
                    ' This case and the next two are the only ones that set mCkAccountAll, so only
                    ' they offer the All Checking Accounts entry.
                    Me.mCkAccountAll = True
                    Me.mShowExportFile = True
                    Me.mShowCkNumbersMulti = True
                    Me.mShowItems = True
                Case RenbeTix.Support.cEnum.ExIdentifier.CaltaNorSolutions
                    Me.mShowCkAccount = True
                    Me.mCkAccountAll = True
                    Me.mShowExportFile = True
                    Me.mShowCkNumbersMulti = True
                    Me.mShowItems = True
                Case RenbeTix.Support.cEnum.ExIdentifier.ExpandApplications
                    Me.mShowExportFile = True
                    Me.mShowItems = True
                    Me.mShowCkAccount = True
                    Me.mCkAccountAll = True
                    ' The multi check-number group appears here only when the setting for the
                    ' current program mode is on (default "1"); each of the two modes reads its
                    ' own setting name, and any other mode leaves the group hidden.
                    Select Case Reports.AppState.Program.ProgramMode
                        Case RenbeTix.Support.cEnum.ProgramMode.Payroll
                            If Me.mProfile.ReadSetting("Include Check NumbersPy", "1") Then Me.mShowCkNumbersMulti = True
                        Case RenbeTix.Support.cEnum.ProgramMode.PayablesManager
                            If Me.mProfile.ReadSetting("Include Check NumbersPa", "1") Then Me.mShowCkNumbersMulti = True
                    End Select
                Case RenbeTix.Support.cEnum.ExIdentifier.Juris
                    Me.mShowExportFile = True
                    Me.mShowCkNumbersMulti = True
                    Me.mShowItems = True
                Case RenbeTix.Support.cEnum.ExIdentifier.MoneyManager
                    Me.mShowCkAccount = True
                    Me.mShowExportFile = True
                Case RenbeTix.Support.cEnum.ExIdentifier.Quicken
                    Me.mShowCkAccount = True
                    Me.mShowExportFile = True
                    Me.mShowCkNumbersSingle = True
                    Me.mShowItems = True
                Case RenbeTix.Support.cEnum.ExIdentifier.Peachtree
                    Me.mShowExportFile = True
                Case RenbeTix.Support.cEnum.ExIdentifier.P21_Acclaim
                    Me.mShowExportFile = True
                    Me.mShowItems = True
                Case RenbeTix.Support.cEnum.ExIdentifier.QuickBooks
                    Me.mShowExportFile = True
                    Me.mShowCkNumbersMulti = True
                    Me.mShowItems = True
                Case RenbeTix.Support.cEnum.ExIdentifier.QuickenBanking
                    Me.mShowCkAccount = True
                    Me.mShowExportFile = True
                    Me.mShowCkNumbersSingle = True
                    Me.mShowItems = True
                Case RenbeTix.Support.cEnum.ExIdentifier.SoftwareTechnology
                    Me.mShowExportFile = True
                    Me.mShowCkNumbersMulti = True
                    Me.mShowItems = True
                Case RenbeTix.Support.cEnum.ExIdentifier.GenericGLS_Detail
                    Me.mShowExportFile = True
                    Me.mShowCkNumbersMulti = True
                    Me.mShowItems = True
                Case RenbeTix.Support.cEnum.ExIdentifier.GenericGLS_Summary
                    Me.mShowExportFile = True
                Case RenbeTix.Support.cEnum.ExIdentifier.SRP
                    Me.mShowBusinessFiles = True
            End Select

            'set defaults
            Dim nextTop As Integer = Me.lblEnding.Top + Me.lblEnding.Height + 10
            ' 1753-01-01 marks "nothing found": each enabled query below can only move mdDate
            ' later, and if none finds a date the end date becomes today.
            mdDate = New DateTime(1753, 1, 1)
            ' The setting is used as a Boolean; with its default "1" payroll dates count unless
            ' turned off, while the three sources below default to "0" and count only when turned
            ' on.
            If Me.mProfile.ReadSetting("Include Payroll", "1") Then
                ' MAX returns DBNull when no row matches, which leaves the date at the marker.
                Reports.AppState.Session.Co.Cmd.CommandText = "SELECT MAX(PayDate) AS TheDate" & " FROM aPy WHERE Status = " & 1
                If IsDBNull(Reports.AppState.Session.Co.Cmd.ExecuteScalar) Then
                    mdDate = New DateTime(1753, 1, 1)
                Else
                    ' ExecuteScalar runs the query a second time to fetch the value once the
                    ' DBNull test has passed.
                    mdDate = CType(Reports.AppState.Session.Co.Cmd.ExecuteScalar, DateTime)
                End If
            End If
            If Me.mProfile.ReadSetting("Include Tax Deposits", "0") Then
                ' Tax deposits and deduction payments come from the same join and differ only in
                ' the TaxDed value, 1 here and 2 in the next block.
                Reports.AppState.Session.Co.Cmd.CommandText = "SELECT MAX(DateOfPayment) as TheDate FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo WHERE aPmt.Status = " & 1 & " AND aCoDpo.TaxDed = " & 1
                If Not IsDBNull(Reports.AppState.Session.Co.Cmd.ExecuteScalar) Then
                    mdDate2 = CType(Reports.AppState.Session.Co.Cmd.ExecuteScalar, DateTime)
                    ' Only a later date replaces mdDate, so the end date is the latest date across
                    ' all enabled sources.
                    If mdDate2 > mdDate Then mdDate = mdDate2
                End If
            End If
            If Me.mProfile.ReadSetting("Include Deduction Payments", "0") Then
                Reports.AppState.Session.Co.Cmd.CommandText = "SELECT MAX(DateOfPayment) as TheDate FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo WHERE aPmt.Status = " & 1 & " AND aCoDpo.TaxDed = " & 2
                If Not IsDBNull(Reports.AppState.Session.Co.Cmd.ExecuteScalar) Then
                    mdDate2 = CType(Reports.AppState.Session.Co.Cmd.ExecuteScalar, DateTime)
                    If mdDate2 > mdDate Then mdDate = mdDate2
                End If
            End If
            If Me.mProfile.ReadSetting("Include Form 1099", "0") Then
                Reports.AppState.Session.Co.Cmd.CommandText = "SELECT MAX(PayDate) as TheDate FROM aPa WHERE Status = " & 1
                If Not IsDBNull(Reports.AppState.Session.Co.Cmd.ExecuteScalar) Then
                    mdDate2 = CType(Reports.AppState.Session.Co.Cmd.ExecuteScalar, DateTime)
                    If mdDate2 > mdDate Then mdDate = mdDate2
                End If
            End If
            ' Example: if the latest date found is a Friday, dtpEnd is that Friday and dtpStart
            ' the Saturday before it, a seven-day range counting both ends.
            If mdDate = New DateTime(1753, 1, 1) Then mdDate = Today
            Me.dtpEnd.Value = mdDate
            Me.dtpStart.Value = mdDate.AddDays(-6)

            'checking account
            '1. cboCkAct - this one can have an All Accounts option
            '2. cboCkActMulti - this one does not have an all option, but has the same accounts id
            '   the cboCkActMulti is used to determine the Next Check Number
            If Me.mShowCkAccount Or Me.mShowCkNumbersMulti Then
                ' Both lists get the same accounts in the same order, but only cboCkAct may hold
                ' the extra Id 0 entry at index 0, so when that entry is there an index in one
                ' list does not point to the same account in the other.
                If Me.mCkAccountAll Then Me.cboCkAct.Items.Add(New cListItem("All Checking Accounts", 0))
                ' Each row becomes a cListItem that is shown through its Display member and
                ' carries the account Id.
                Reports.AppState.Session.Co.Cmd.CommandText = "SELECT Id, Title FROM aCkAct WHERE RecordType=" & 3
                reader = Reports.AppState.Session.Co.Cmd.ExecuteReader
                Me.cboCkAct.DisplayMember = "Display"
                Me.cboCkActMulti.DisplayMember = "Display"
                While reader.Read
                    id = CType(reader.Item("Id"), Integer)
                    Me.cboCkAct.Items.Add(New cListItem(CType(reader.Item("Title"), String), id))
                    Me.cboCkActMulti.Items.Add(New cListItem(CType(reader.Item("Title"), String), id))
                End While
                ' Closing the reader frees the session's shared command and connection for the
                ' later queries.
                reader.Close()
            End If
            If Me.mShowCkAccount Then
                For i = 0 To Me.cboCkAct.Items.Count - 1
                    ' Selects the saved account by Id (default 1); if several items matched, the
                    ' last one would win, and a saved 0 selects the All entry when it exists.
                    If CType(Me.cboCkAct.Items(i), cListItem).Id = CType(Me.mProfile.ReadSetting("Checking Account", "1"), Integer) Then Me.cboCkAct.SelectedIndex = i
                Next
                ' Falls back to the first item when the saved Id is not in the list.
                If Me.cboCkAct.Items.Count > 0 And Me.cboCkAct.SelectedIndex = -1 Then Me.cboCkAct.SelectedIndex = 0
                Me.pnlCkAccount.Visible = True
            End If

            'export file
            If Me.mShowExportFile Then
                ' The format's default file path is used until a path has been saved.
                Me.txtFile.Text = Me.mProfile.ReadSetting("Export File", Me.mProfile.DefaultFile)
                ' Each shown section moves to nextTop, and nextTop then grows by the section's
                ' height plus a gap (8 for panels, 12 for group boxes), so hidden sections take no
                ' space.
                Me.pnlExportFile.Top = nextTop
                Me.pnlExportFile.Visible = True
                nextTop += Me.pnlExportFile.Height + 8
            End If

            'business file
            If Me.mShowBusinessFiles Then
                ' Save writes these check boxes as "True" or "False", but the default here is "1";
                ' both forms convert when assigned to Checked.
                Me.chkBusiness_CheckData.Checked = Me.mProfile.ReadSetting("Include Check Data", "1")
                ' Default report paths sit in the folder of the running executable.
                Me.txtBusiness_CheckData.Text = Me.mProfile.ReadSetting("Check File", System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath) & "\w09-ck.rpt")
                Me.chkBusiness_GLData.Checked = Me.mProfile.ReadSetting("Include GL Data", "1")
                Me.txtBusiness_GLData.Text = Me.mProfile.ReadSetting("GL File", System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath) & "\w09-pc.rpt")
                Me.pnlBusinessFiles.Top = nextTop
                Me.pnlBusinessFiles.Visible = True
                nextTop += Me.pnlBusinessFiles.Height + 8
            End If

            'items
            If Me.mShowItems Then
                ' Save stores this setting as "1" or "0"; any value that converts to false selects
                ' the not-yet-exported option.
                If CType(Me.mProfile.ReadSetting("Include All Items", "0"), Boolean) Then
                    Me.rdoItemsAll.Checked = True
                Else
                    Me.rdoItemsNotExported.Checked = True
                End If
                Me.grpItems.Top = nextTop
                Me.grpItems.Left = 96
                Me.grpItems.Visible = True
                nextTop += Me.grpItems.Height + 12
            End If

            'single check numbers
            If Me.mShowCkNumbersSingle Then
                ' Any value other than "To Be Printed" or "New", including the default, selects
                ' the existing-numbers option.
                ckOption = CType(Me.mProfile.ReadSetting("Check Number Option", "Existing"), String)
                If ckOption = "To Be Printed" Then
                    Me.rdoCkToBePrintedSingle.Checked = True
                ElseIf ckOption = "New" Then
                    Me.rdoCkNewSingle.Checked = True
                Else
                    Me.rdoCkExistingSingle.Checked = True
                End If
                Me.grpCkNumbersSingle.Top = nextTop
                Me.grpCkNumbersSingle.Left = 96
                Me.grpCkNumbersSingle.Visible = True
                nextTop += Me.grpCkNumbersSingle.Height + 12
            End If

            'multiple check numbers
            If Me.mShowCkNumbersMulti Then
                ckOption = CType(Me.mProfile.ReadSetting("Check Number Option", "Existing"), String)
                If ckOption = "To Be Printed" Then
                    Me.rdoCkToBePrintedMulti.Checked = True
                ElseIf ckOption = "New" Then
                    Me.rdoCkNewMulti.Checked = True
                Else
                    Me.rdoCkExistingMulti.Checked = True
                End If
                ' Numbers are loaded before an account is selected because setting index 0 raises
                ' SelectedIndexChanged, which fills txtCkNumMulti through ShowNextCheckNumber.
                Me.LoadNextCheckNumbers()
                ' This list has no All entry, so index 0 is the first real account.
                Me.cboCkActMulti.SelectedIndex = 0
                Me.grpCkNumbersMulti.Top = nextTop
                Me.grpCkNumbersMulti.Left = 96
                Me.grpCkNumbersMulti.Visible = True
                nextTop += Me.grpCkNumbersMulti.Height + 12
            End If

            'run file and viewer file
            Me.txtRun.Text = Me.mProfile.ReadSetting("Run File", Me.mProfile.DefaultRun)
            ' The run panel never sits higher than 25 pixels below the help button, even when few
            ' sections are shown.
            If nextTop < Me.btnHelp.Top + Me.btnHelp.Height + 25 Then nextTop = Me.btnHelp.Top + Me.btnHelp.Height + 25
            Me.pnlRun.Top = nextTop
            nextTop += Me.pnlRun.Height + 8
            Me.txtViewer.Text = Me.mProfile.ReadSetting("Viewer File", "Notepad")
            ' An empty saved viewer falls back to the same default program name used when nothing
            ' is stored.
            If Me.txtViewer.Text = "" Then Me.txtViewer.Text = "Notepad"
            Me.chkViewer.Checked = Me.mProfile.ReadSetting("Viewer Use Quotes", "1")
            Me.pnlViewer.Top = nextTop

            'resize
            Me.Height = nextTop + Me.pnlViewer.Height + 50
        End Sub

#End Region

#Region "Event Handlers"

        Private Sub frmExFile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
            ' The title comes from the profile, so it names the chosen format.
            Me.Text = " Export to " & mProfile.Title
        End Sub

        Private Sub frmExFile_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
            ' Each close pops one entry off the application's shared form stack, onto which
            ' btnCreate_Click pushes this form.
            Reports.AppState.FormStack.Pop()
        End Sub

        Private Sub btnCreate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCreate.Click
            ' Save runs first so the profile handed to the exporter holds the choices now on
            ' screen.
            Call Me.Save()
            Reports.AppState.FormStack.Push(Me)
            ' Each identifier has its own export class, called with the profile and both picker
            ' dates and then asked for its report. Business and SRP share one class, and two other
            ' identifiers share another; an identifier with no case here exports nothing.
            Select Case mProfile.Identifier
                Case RenbeTix.Support.cEnum.ExIdentifier.Business, RenbeTix.Support.cEnum.ExIdentifier.SRP
                    clsEx_Business.WriteExportFile(mProfile, dtpStart.Value, dtpEnd.Value)
                    clsEx_Business.ShowReport()
                Case RenbeTix.Support.cEnum.ExIdentifier.Charter
                    clsEx_Charter.WriteCharterFile(mProfile, dtpStart.Value, dtpEnd.Value)
                    clsEx_Charter.ShowReport()
                Case RenbeTix.Support.cEnum.ExIdentifier.CbCompUFloor
                    clsEX_CompUFloor.WriteExportFile(mProfile, dtpStart.Value, dtpEnd.Value)
                    clsEX_CompUFloor.ShowReport()
                Case RenbeTix.Support.cEnum.ExIdentifier.Custom
                    clsEx_Custom.ExportCheckRegister(mProfile, dtpStart.Value, dtpEnd.Value)
                    clsEx_Custom.ShowReport()
                Case RenbeTix.Support.cEnum.ExIdentifier.CaltaNorSolutions
                    clsEx_CaltaNorSolutions.ExportPeriod(mProfile, dtpStart.Value, dtpEnd.Value)
                    clsEx_CaltaNorSolutions.ShowReport()
                Case RenbeTix.Support.cEnum.ExIdentifier.ExpandApplications
                    clsEx_Expand.ExportData(mProfile, dtpStart.Value, dtpEnd.Value)
                    clsEx_Expand.ShowReport()
                Case RenbeTix.Support.cEnum.ExIdentifier.Juris
                    clsEX_Juris.ExportToFile(mProfile, dtpStart.Value, dtpEnd.Value)
                    clsEX_Juris.ShowReport()
                Case RenbeTix.Support.cEnum.ExIdentifier.MoneyManager
                    clsEx_MoneyManager.ExportPayroll(mProfile, dtpStart.Value, dtpEnd.Value)
                    clsEx_MoneyManager.ShowReport()
                Case RenbeTix.Support.cEnum.ExIdentifier.Peachtree
                    clsEX_Peachtree.ExportJournal(mProfile, dtpStart.Value, dtpEnd.Value)
                    clsEX_Peachtree.ShowReport()
                Case RenbeTix.Support.cEnum.ExIdentifier.P21_Acclaim
                    clsEx_P21_Acclaim.ExportRange(mProfile, dtpStart.Value, dtpEnd.Value)
                    clsEx_P21_Acclaim.ShowReport()
                Case RenbeTix.Support.cEnum.ExIdentifier.Quicken, RenbeTix.Support.cEnum.ExIdentifier.QuickenBanking
                    clsEx_Quicken.ExportToQuicken(mProfile, dtpStart.Value, dtpEnd.Value)
                    clsEx_Quicken.ShowReport()
                Case RenbeTix.Support.cEnum.ExIdentifier.QuickBooks
                    clsEx_QuickBooks.ExportTransactions(mProfile, dtpStart.Value, dtpEnd.Value)
                    clsEx_QuickBooks.ShowReport()
                Case RenbeTix.Support.cEnum.ExIdentifier.SoftwareTechnology
                    clsEx_SoftwareTechnology.ExportJournal(mProfile, dtpStart.Value, dtpEnd.Value)
                    clsEx_SoftwareTechnology.ShowReport()
                Case RenbeTix.Support.cEnum.ExIdentifier.GenericGLS_Detail
                    clsEx_GenericGLS_Detail.WriteExport(mProfile, dtpStart.Value, dtpEnd.Value)
                    clsEx_GenericGLS_Detail.ShowReport()
                Case RenbeTix.Support.cEnum.ExIdentifier.GenericGLS_Summary
                    clsEx_GenericGLS_Summary.ExportSummary(mProfile, dtpStart.Value, dtpEnd.Value)
                    clsEx_GenericGLS_Summary.ShowReport()
            End Select
            ' Numbers are reread after the export so the box shows what the profile now stores for
            ' the selected account.
            If Me.mShowCkNumbersMulti Then
                Me.LoadNextCheckNumbers()
                Me.ShowNextCheckNumber()
            End If
        End Sub

        Private Sub btnView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnView.Click
            ' Any failure to start a viewer, such as a path that does not exist, ends in the same
            ' message. For Business and SRP, a failure on the first file also stops the second
            ' from opening.
            Try
                Select Case Me.mProfile.Identifier
                    Case RenbeTix.Support.cEnum.ExIdentifier.Business, RenbeTix.Support.cEnum.ExIdentifier.SRP
                        ' Business and SRP open each enabled report file in its own viewer
                        ' process; with both boxes cleared nothing is started.
                        If Me.chkBusiness_CheckData.Checked Then
                            Dim mo As New System.Diagnostics.Process
                            mo.StartInfo.FileName = Me.txtViewer.Text
                            mo.StartInfo.WindowStyle = Diagnostics.ProcessWindowStyle.Normal
                            ' With quotes, the path reaches the viewer as one argument even if it
                            ' contains spaces.
                            If Me.chkViewer.Checked Then
                                mo.StartInfo.Arguments = ControlChars.Quote & Me.txtBusiness_CheckData.Text & ControlChars.Quote
                            Else
                                mo.StartInfo.Arguments = Me.txtBusiness_CheckData.Text
                            End If
                            mo.Start()
                        End If
                        If Me.chkBusiness_GLData.Checked Then
                            Dim mo As New System.Diagnostics.Process
                            mo.StartInfo.FileName = Me.txtViewer.Text
                            mo.StartInfo.WindowStyle = Diagnostics.ProcessWindowStyle.Normal
                            If Me.chkViewer.Checked Then
                                mo.StartInfo.Arguments = ControlChars.Quote & Me.txtBusiness_GLData.Text & ControlChars.Quote
                            Else
                                mo.StartInfo.Arguments = Me.txtBusiness_GLData.Text
                            End If
                            mo.Start()
                        End If
                    Case Else
                        ' Every other format opens its single export file.
                        Dim mo As New System.Diagnostics.Process
                        mo.StartInfo.FileName = Me.txtViewer.Text
                        mo.StartInfo.WindowStyle = Diagnostics.ProcessWindowStyle.Normal
                        If Me.chkViewer.Checked Then
                            mo.StartInfo.Arguments = ControlChars.Quote & Me.txtFile.Text & ControlChars.Quote
                        Else
                            mo.StartInfo.Arguments = Me.txtFile.Text
                        End If
                        mo.Start()
                End Select
            Catch mExcept As System.Exception
                MessageBox.Show("Unable to run the viewer.", "Invalid Viewer File Name", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        End Sub

        Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
            Me.Close()
        End Sub

        Private Sub btnHelp_Click(ByVal noSender As Object, ByVal noEvent As System.EventArgs) Handles btnHelp.Click
            Me.Help()
        End Sub

        Private Sub catchHelp(ByVal noSender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
            hlpevent.Handled = True
            Me.Help()
        End Sub

        Private Sub Help()
            Me.mProfile.ShowHelp()
        End Sub

        Private Sub btnRun_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRun.Click
            Try
                Dim mo As New System.Diagnostics.Process
                ' The run program is started with no arguments; the exported file is not passed to
                ' it.
                mo.StartInfo.FileName = Me.txtRun.Text
                mo.StartInfo.WindowStyle = Diagnostics.ProcessWindowStyle.Normal
                mo.StartInfo.Arguments = ""
                mo.Start()
            Catch mExcept As System.Exception
                MessageBox.Show("Unable to open the specified program.", "Invalid Executable File Name", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        End Sub

        'enable or disable the rest of the controls
        Private Sub rdoCkNewSingle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoCkNewSingle.CheckedChanged
            ' The typed number applies only to the New option, so its box is enabled only while
            ' that option is checked.
            Me.lblCkNumSingle.Enabled = Me.rdoCkNewSingle.Checked
            Me.txtCkNumSingle.Enabled = Me.rdoCkNewSingle.Checked
        End Sub

        'enable or disable the rest of the controls
        Private Sub rdoCkNewMulti_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoCkNewMulti.CheckedChanged
            ' The multi group also enables the account list, because the next number is kept per
            ' account.
            Me.cboCkActMulti.Enabled = Me.rdoCkNewMulti.Checked
            Me.lblCkNumMulti.Enabled = Me.rdoCkNewMulti.Checked
            Me.txtCkNumMulti.Enabled = Me.rdoCkNewMulti.Checked
        End Sub

        'a new account was selected; show the next check number
        Private Sub cboCkActMulti_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCkActMulti.SelectedIndexChanged
            ' This also fires when Parms selects index 0, which is how the number box first gets
            ' its value.
            Call Me.ShowNextCheckNumber()
        End Sub

        'changes were made to the next check number
        Private Sub txtCkNumMulti_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCkNumMulti.Validating
            ' The number is written to the profile as soon as the box loses focus, separately from
            ' Save. Text that is not numeric is stored as "0". Validation is never cancelled.
            ' Mono validates every box on close, also this one while its group is hidden and no
            ' account is chosen.
            If Me.cboCkActMulti.SelectedItem Is Nothing Then Exit Sub
            Dim id As Integer = CType(Me.cboCkActMulti.SelectedItem, cListItem).Id
            Dim number As String
            ' IsNumeric also accepts values such as "12.5" or text with spaces around it; such
            ' text is stored as typed.
            If IsNumeric(Me.txtCkNumMulti.Text) Then
                number = Me.txtCkNumMulti.Text
            Else
                number = "0"
            End If
            ' The key matches the one read by LoadNextCheckNumbers and ShowNextCheckNumber; for
            ' example, account 7 uses "Next Check Number: 7".
            Me.mProfile.WriteSetting("Next Check Number: " & CType(id, String), number)
        End Sub

        Private Sub chkBusiness_CheckData_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBusiness_CheckData.CheckedChanged
            ' The path and browse controls follow their include box, so clearing the box also
            ' greys out its path.
            Me.lblBusiness_CheckData.Enabled = Me.chkBusiness_CheckData.Checked
            Me.txtBusiness_CheckData.Enabled = Me.chkBusiness_CheckData.Checked
            Me.btnBusiness_CheckData.Enabled = Me.chkBusiness_CheckData.Checked
        End Sub

        Private Sub chkBusiness_GLData_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBusiness_GLData.CheckedChanged
            Me.lblBusiness_GLData.Enabled = Me.chkBusiness_GLData.Checked
            Me.txtBusiness_GLData.Enabled = Me.chkBusiness_GLData.Checked
            Me.btnBusiness_GLData.Enabled = Me.chkBusiness_GLData.Checked
        End Sub

        Private Sub btnFileBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileBrowse.Click
            ' The dialog only chooses a path; nothing is written here.
            Dim b As New System.Windows.Forms.SaveFileDialog
            With b
                .Title = "Export File"
                ' The dialog starts in the folder of the current path when there is one.
                If Me.txtFile.Text <> "" Then .InitialDirectory = System.IO.Path.GetDirectoryName(Me.txtFile.Text)
                ' The filter lists the format's own extension first, then all files; the
                ' description text comes from the profile.
                .Filter = Me.mProfile.FileDiscription & " (*." & Me.mProfile.DefaultExtension & ")|*." & Me.mProfile.DefaultExtension & "|All Files (*.*)|*.*"
                .FilterIndex = 0
                .FileName = Me.txtFile.Text
                .DefaultExt = Me.mProfile.DefaultExtension
                ' With AddExtension off, the typed name is kept as is, without the default
                ' extension added.
                .AddExtension = False
                ' The dialog result is not checked; FileName was preset to the current text, so
                ' that text comes back when nothing new is chosen.
                .ShowDialog()
                Me.txtFile.Text = .FileName
            End With
        End Sub

        Private Sub btnBusiness_CheckData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBusiness_CheckData.Click
            Dim mo As New System.Windows.Forms.SaveFileDialog
            With mo
                .Title = "Check Data File"
                If Me.txtBusiness_CheckData.Text <> "" Then .InitialDirectory = System.IO.Path.GetDirectoryName(Me.txtBusiness_CheckData.Text)
                ' Both report-file dialogs use the same default extension as the main export file.
                .Filter = "Check Data Files (*." & Me.mProfile.DefaultExtension & ")|*." & Me.mProfile.DefaultExtension & "|All Files (*.*)|*.*"
                .FilterIndex = 0
                .FileName = Me.txtBusiness_CheckData.Text
                .DefaultExt = Me.mProfile.DefaultExtension
                .AddExtension = False
                .ShowDialog()
                Me.txtBusiness_CheckData.Text = .FileName
            End With
        End Sub

        Private Sub btnBusiness_GLData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBusiness_GLData.Click
            Dim mo As New System.Windows.Forms.SaveFileDialog
            With mo
                .Title = "General Ledger File"
                If Me.txtBusiness_GLData.Text <> "" Then .InitialDirectory = System.IO.Path.GetDirectoryName(Me.txtBusiness_GLData.Text)
                .Filter = "General Ledger Files (*." & Me.mProfile.DefaultExtension & ")|*." & Me.mProfile.DefaultExtension & "|All Files (*.*)|*.*"
                .FilterIndex = 0
                .FileName = Me.txtBusiness_GLData.Text
                .DefaultExt = Me.mProfile.DefaultExtension
                .AddExtension = False
                .ShowDialog()
                Me.txtBusiness_GLData.Text = .FileName
            End With
        End Sub

        Private Sub btnRunBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRunBrowse.Click
            ' The outer Catch silently drops any failure that the path fallback below does not
            ' handle.
            Try
                Dim d, f As String
                Try
                    ' Path parsing can throw on text that is not a valid path; in that case the
                    ' dialog starts in the executable's folder with a placeholder file name.
                    d = System.IO.Path.GetDirectoryName(Me.txtRun.Text)
                    f = System.IO.Path.GetFileName(Me.txtRun.Text)
                Catch
                    d = System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath)
                    f = "program.exe"
                End Try
                Dim b As New Windows.Forms.OpenFileDialog
                With b
                    .Title = "Program"
                    .InitialDirectory = d
                    .Filter = "Executable Programs (*.exe)|*.exe|All Files (*.*)|*.*"
                    .FilterIndex = 0
                    .FileName = f
                    .DefaultExt = "exe"
                    .ShowDialog()
                    Me.txtRun.Text = .FileName
                End With
            Catch
                'ignore
            End Try
        End Sub

        Private Sub btnViewerBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewerBrowse.Click
            Try
                Dim d, f As String
                Try
                    ' This uses the same fallback as btnRunBrowse_Click, applied to the viewer
                    ' path.
                    d = System.IO.Path.GetDirectoryName(Me.txtViewer.Text)
                    f = System.IO.Path.GetFileName(Me.txtViewer.Text)
                Catch
                    d = System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath)
                    f = "program.exe"
                End Try
                Dim b As New Windows.Forms.OpenFileDialog
                With b
                    .Title = "Viewer"
                    .InitialDirectory = d
                    .Filter = "Executable Programs (*.exe)|*.exe|All Files (*.*)|*.*"
                    .FilterIndex = 0
                    .FileName = f
                    .DefaultExt = "exe"
                    .ShowDialog()
                    ' The chosen path becomes the process file name that btnView_Click starts.
                    Me.txtViewer.Text = .FileName
                End With
            Catch
                'ignore
            End Try
        End Sub

#End Region

#Region "Save Methods"

        'save parameters
        Private Sub Save()
            ' Save writes only the settings of the visible sections, plus the run and viewer
            ' settings every time; hidden sections keep their stored values.
            Dim strTemp As String
            ' The close button's label becomes Close once anything has been saved.
            Me.btnClose.Text = "Close"
            ' The selected account Id is stored as text, so 0 stands for the All entry.
            If Me.mShowCkAccount Then Me.mProfile.WriteSetting("Checking Account", CType(CType(Me.cboCkAct.SelectedItem, cListItem).Id, String))
            If Me.mShowExportFile Then Me.mProfile.WriteSetting("Export File", Me.txtFile.Text)
            If Me.mShowBusinessFiles Then
                ' Check boxes are stored as "True" or "False", unlike the "1" defaults Parms falls
                ' back on.
                Me.mProfile.WriteSetting("Include Check Data", CType(Me.chkBusiness_CheckData.Checked, String))
                Me.mProfile.WriteSetting("Check File", Me.txtBusiness_CheckData.Text)
                Me.mProfile.WriteSetting("Include GL Data", CType(Me.chkBusiness_GLData.Checked, String))
                Me.mProfile.WriteSetting("GL File", Me.txtBusiness_GLData.Text)
            End If
            If Me.mShowItems Then
                If Me.rdoItemsAll.Checked Then
                    strTemp = "1"
                Else
                    strTemp = "0"
                End If
                Me.mProfile.WriteSetting("Include All Items", strTemp)
            End If
            If Me.mShowCkNumbersSingle Then
                If Me.rdoCkToBePrintedSingle.Checked Then
                    strTemp = "To Be Printed"
                ElseIf Me.rdoCkNewSingle.Checked Then
                    strTemp = "New"
                Else
                    strTemp = "Existing"
                End If
                Me.mProfile.WriteSetting("Check Number Option", strTemp)
            End If
            If Me.mShowCkNumbersMulti Then
                If Me.rdoCkToBePrintedMulti.Checked Then
                    strTemp = "To Be Printed"
                ElseIf Me.rdoCkNewMulti.Checked Then
                    strTemp = "New"
                Else
                    strTemp = "Existing"
                End If
                ' This uses the same key as the single group; the two never both run for one
                ' profile.
                Me.mProfile.WriteSetting("Check Number Option", strTemp)
            End If
            Me.mProfile.WriteSetting("Run File", Me.txtRun.Text)
            Me.mProfile.WriteSetting("Viewer File", Me.txtViewer.Text)
            Me.mProfile.WriteSetting("Viewer Use Quotes", CType(Me.chkViewer.Checked, String))
        End Sub

        'load next check numbers
        Private Sub LoadNextCheckNumbers()
            ' Reads each listed account's stored number (default "0") into mNextCheckNumbers at
            ' the account Id. Example: on a first call with Ids 3 and 7, the array grows to bounds
            ' 0 to 3 and then 0 to 7, and slots 0, 1, 2, 4, 5 and 6 stay 0.
            Dim id As Integer
            For i As Integer = 0 To Me.cboCkActMulti.Items.Count - 1
                id = CType(Me.cboCkActMulti.Items.Item(i), cListItem).Id
                If id > Me.mNextCheckNumbers.GetUpperBound(0) Then ReDim Preserve Me.mNextCheckNumbers(id)
                Me.mNextCheckNumbers(id) = CType(Me.mProfile.ReadSetting("Next Check Number: " & CType(id, String), "0"), Integer)
            Next
        End Sub

        'shows the next check number for the selected checking account
        Private Sub ShowNextCheckNumber()
            ' Reads from the profile rather than from mNextCheckNumbers, so a number saved by
            ' txtCkNumMulti_Validating shows again when its account is reselected.
            Dim id As Integer = CType(Me.cboCkActMulti.SelectedItem, cListItem).Id
            Me.txtCkNumMulti.Text = Me.mProfile.ReadSetting("Next Check Number: " & CType(id, String), "0")
        End Sub

#End Region

    End Class

End Namespace
