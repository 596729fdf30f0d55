' Starts the application and keeps the main window in step with the current mode. Main runs a
' fixed startup sequence: it ends early if another copy with the same process name is running or
' setup has not completed; otherwise it restores the saved window placement, applies payroll mode,
' locates the common database, authorizes a user, opens a company, and only then hands the main
' form to the message loop. SetProgramMode swaps menu handlers and visibility between payroll and
' Form 1099 layouts, and SetCommonFolder works with Main's loop until a common database connects.
' StackMenuBuilder and RefreshUserStatuses read the company and common databases through the
' shared AppState objects that Main prepares.
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports Reports

Namespace RenbeTix
Partial Public Class clsPMain
    ''' <summary>
    ''' A single Shared value for the whole process, so every reader sees whatever id was stored
    ''' last.
    ''' </summary>
    Public Shared IdSelected As Integer ' Common

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment for COM-based features such as common
    ''' dialogs and the clipboard, so the entry point is marked STAThread.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        Dim p As New Process
        ' EnableVisualStyles must run before any control is created, which is why it comes ahead
        ' of the splash form and the main form.
        Application.EnableVisualStyles()
        Application.DoEvents()
        '
        ' Change directory to Program Files folder
        Dim sFolder As String
        ' The current directory is moved to the executable's folder so that relative file paths
        ' used later resolve there rather than wherever the program was launched from.
        sFolder = Application.ExecutablePath
        sFolder = IO.Path.GetDirectoryName(sFolder)
        IO.Directory.SetCurrentDirectory(sFolder)
        ' This is a single-instance check: any process with the same name but a different Id is
        ' brought to the front with AppActivate, and End then stops this copy at once without
        ' running any later startup steps.
        For Each p In Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName)
            If p.Id <> Process.GetCurrentProcess.Id Then
                AppActivate(p.Id)
                End
            End If
        Next
        '
        Dim sCommand As String
        ' Command() returns only the argument text after the executable name. The /NOSPLASH and
        ' /OPEN tests below use a case-sensitive IndexOf, so "/nosplash" would not match.
        sCommand = Command()
        '
        ' Open Splash Screen if not asked to suppress
        If sCommand.IndexOf("/NOSPLASH") = -1 Then
            ' Any failure to build or show the splash form is swallowed, so startup continues
            ' without it.
            Try
                Dim frmSplash As New About.frmSplash
                frmSplash.Show()
                frmSplash.Refresh()
            Catch
            End Try
        End If
        ' If the program has never been run completely through before, execute the Setup routine
        AppState.Program = New Common.cProgram
        ' Persisted data must be loaded before SetupComplete, OpeningState and Persisted are read
        ' below.
        AppState.Program.GetPersistedData()
        ' When setup has not completed, the setup executable beside this program is launched and
        ' this process always ends. The Finally End runs whether Start succeeded or the
        ' missing-file message was shown.
        If Not AppState.Program.SetupComplete Then
            Try
                p.StartInfo.FileName = System.IO.Path.Combine(Application.StartupPath, "N09S.exe")
                p.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                ' The runas verb asks Windows for elevated rights; it is only requested when
                ' GetOSVersion returns exactly "Windows Vista".
                If cGen.GetOSVersion = "Windows Vista" Then
                    p.StartInfo.Verb = "runas"
                End If
                p.Start()
                End
            Catch Ex As Exception
                MessageBox.Show("The Startup Program is Missing!", "Critical Component Not Found", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                End
            End Try
        End If
        ' Position main form
        AppState.MainForm.Location = AppState.Program.OpeningState.Location
        AppState.MainForm.Size = AppState.Program.OpeningState.Size
        ' A window saved as minimized is reopened as Normal so the main form is visible on start;
        ' Normal and Maximized are restored as saved.
        If AppState.Program.OpeningState.WindowState = FormWindowState.Minimized Then
            AppState.MainForm.WindowState = FormWindowState.Normal
        Else
            AppState.MainForm.WindowState = AppState.Program.OpeningState.WindowState
        End If
        AppState.MainForm.Text = AppState.Program.Name
        ' Initial Mode
        SetProgramMode(ProgramMode.Payroll, True)
        ' Show the main form
        AppState.MainForm.Show()
        ' Locate the common folder and database
        While True
            ' This loop repeats until SetCmnConnection succeeds. If the connection fails and the
            ' user answers Yes, CommonFolderSelected is cleared, so the next pass runs
            ' SetCommonFolder and its wizard again. Answering No, or cancelling the wizard, ends
            ' the program.
            If Not AppState.Program.Persisted.CommonFolderSelected Then
                If Not SetCommonFolder() Then End
            End If
FindCommon:
            If Not AppState.Program.SetCmnConnection() Then
                If MessageBox.Show("The common database could not be found or could not be opened.  " & _
                "Would you like to try to create a new one?", "No common database", MessageBoxButtons.YesNo, _
                MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then
                    End
                End If
                AppState.Program.Persisted.CommonFolderSelected = False
            Else
                Exit While
            End If
        End While
        ' Program version at last run
        Dim sProgVersion As String
        ' Falls back to "0.00.0000" when no version setting has been stored.
        sProgVersion = AppState.Program.GetSetting("Program", "Version", "0.00.0000")
        ' Authorization
        Dim sPassword As String
        ' The authorization level picks how the user is established. Level 1 loads user 1 with no
        ' prompt. Level 2 also loads user 1, then asks for the stored system password, but only
        ' when that option is on and the trimmed password is non-empty. Level 3 requires a logon
        ' through frmUserLogon.
        Select Case CInt(AppState.Program.GetSetting("Program", "Authorization", "1"))
            Case 1
                AppState.User = New Common.cUser(1, AppState.Program.Connection)
            Case 2
                AppState.User = New Common.cUser(1, AppState.Program.Connection)
                If CBool(AppState.Program.GetSetting("Program", "System Password", "False")) Then
                    sPassword = Trim(AppState.Program.GetSetting("Program", "Control", ""))
                    If sPassword.Length <> 0 Then
                        Dim frmPassIn As New frmMainPassword(PasswordType.PasswordIn, sPassword, "")
                        frmPassIn.ShowDialog()
                        ' Only a Yes result from the password dialog lets startup continue; any
                        ' other result shuts down through clsCMain.Terminate and then End.
                        If frmPassIn.DialogResult <> DialogResult.Yes Then
                            clsCMain.Terminate(False)
                            End
                        End If
                    End If
                End If
            Case 3
                Dim frmUser As New frmUserLogon
                If Not frmUser.Display Then
                    clsCMain.Terminate(False)
                    End
                ElseIf AppState.User.Password = cGen.EncryptString("PASSWORD") Or AppState.User.Password = "" Then
                    Dim frmPassNew As New frmMainPasswordNew(PasswordType.PasswordNew)
                    frmPassNew.ShowDialog()
                    If frmPassNew.DialogResult <> DialogResult.Yes Then
                        clsCMain.Terminate(False)
                        End
                    End If
                End If
        End Select
        ' Show tip of the week
        If CBool(AppState.Program.GetSetting("Program", "Show Tip of Week", "True")) Then ShowTipOfWeek(True)
        ' Renew Approval Renewal
        Dim dtToday As Date
        ' After a fixed renewal date, the renewal form is shown at each start unless the saved
        ' opening state suppresses it. The comparison is strict, so the date itself does not
        ' trigger it.
        Dim dtRenewal As New Date(CInt("2009"), 11, 10)
        dtToday = Today()
        If dtToday > dtRenewal Then
            If Not AppState.Program.OpeningState.SuppressRenewal Then
                Dim frmRenew As New frmMainRenewal
                frmRenew.ShowDialog()
            End If
        End If
        ' Open most recently used company
        If sCommand.IndexOf("/OPEN") <> -1 Then
            Dim sOpen As String
            ' The offset of 6 skips the five characters of "/OPEN" plus one separator. For
            ' example, `/OPEN "My Co"` gives `"My Co"`, and removing the quotes leaves `My Co` for
            ' OpenCompany.
            sOpen = sCommand.Substring(sCommand.IndexOf("/OPEN") + 6)
            sOpen = sOpen.Replace("""", "")
            clsCMain.OpenCompany(OpenCoCaller.CommandLine, 0, sOpen)
        Else
            ' Without /OPEN, a nonzero LastFour0 on the user is passed to OpenCompany as the
            ' last-used value. Otherwise the add-company form opens only when no companies exist
            ' and the user's Setting_AddCompany is set. And evaluates both sides.
            If AppState.User.LastFour0 <> 0 Then
                clsCMain.OpenCompany(OpenCoCaller.LastCoUsed, AppState.User.LastFour0, "")
            ElseIf AppState.Program.GetCompanyCount() = 0 And AppState.User.Setting_AddCompany Then
                AddCompany()
            End If
        End If
        ' Form references
        AppState.Session.fPrimary = AppState.MainForm
        AppState.Session.FormStack = AppState.FormStack
        AppState.Session.User = AppState.User
        AppState.Session.Pg = AppState.Program
        ' Some required initial setup routines
        Init()
        ' Start program
        Application.Run(AppState.MainForm)
    End Sub

    Public Shared Sub AddCompany()
        ' The new-company form is shown modeless as an MDI child of the main form, so AddCompany
        ' returns before the user finishes.
        Dim frmCoNew As New frmCoNew
        frmCoNew.MdiParent = AppState.MainForm
        frmCoNew.Show()
    End Sub

    ' Program Mode Payroll/Form 1099
    Friend Shared Sub SetProgramMode(ByVal ProgramMode As ProgramMode, Optional ByVal ClearAllForms As Boolean = True)
        ' Forms are cleared before the mode changes so none stay open under the other mode's
        ' menus.
        If ClearAllForms Then clsCMain.ClearAllForms()
        AppState.Program.ProgramMode = ProgramMode
        ' Activities > Print Labels and Print Worksheets open the forms of the mode set below.
        RemoveHandler AppState.MainForm.mnuActLabels.Click, AddressOf AppState.MainForm.mnuLabelsEm_Click
        RemoveHandler AppState.MainForm.mnuActLabels.Click, AddressOf AppState.MainForm.mnuLabelsRc_Click
        RemoveHandler AppState.MainForm.mnuActWorksheets.Click, AddressOf AppState.MainForm.mnuEmWorksheet_Click
        RemoveHandler AppState.MainForm.mnuActWorksheets.Click, AddressOf AppState.MainForm.mnuRcWorksheet_Click
        ' Each branch sets the same set of items, so whichever mode was shown before, nothing from
        ' it stays visible.
        If AppState.Program.ProgramMode = cEnum.ProgramMode.Payroll Then
            ' Build Menus
            AddHandler AppState.MainForm.mnuActLabels.Click, AddressOf AppState.MainForm.mnuLabelsEm_Click
            AddHandler AppState.MainForm.mnuActWorksheets.Click, AddressOf AppState.MainForm.mnuEmWorksheet_Click
            AppState.MainForm.pnlToolBar1099.Visible = False
            AppState.MainForm.pnlToolbarPayroll.Visible = True
            AppState.MainForm.mnuMode.Text = "Switch to Form 1099 Mode"
            AppState.MainForm.lblMode.ForeColor = System.Drawing.Color.Blue
            AppState.MainForm.lblMode.Text = "Payroll Mode"
            AppState.MainForm.mnuExEmployees.Visible = True
            AppState.MainForm.mnuExRecipients.Visible = False
            AppState.MainForm.mnuExLegacyEmComplete.Visible = True
            AppState.MainForm.mnuExLegacyEmLimited.Visible = True
            AppState.MainForm.mnuExLegacyRcComplete.Visible = False
            AppState.MainForm.mnuExLegacyRcLimited.Visible = False
            AppState.MainForm.mnuImLegacyEmComplete.Visible = True
            AppState.MainForm.mnuImLegacyEmLimited.Visible = True
            AppState.MainForm.mnuImLegacyRcComplete.Visible = False
            AppState.MainForm.mnuImLegacyRcLimited.Visible = False
            AppState.MainForm.mnuImPayroll.Visible = True
            ' Timesheet items appear in payroll mode only when the Timesheeting feature is
            ' enabled; the 1099 branch hides them unconditionally.
            AppState.MainForm.mnuImTimesheet.Visible = AppState.Program.Feature(cEnum.ProgramFeature.Timesheeting)
            AppState.MainForm.mnuImEmployees.Visible = True
            AppState.MainForm.mnuImPyAdvanced.Visible = True
            AppState.MainForm.mnuImPyStandard.Visible = True
            AppState.MainForm.mnuImForm1099.Visible = False
            AppState.MainForm.mnuImRecipients.Visible = False
            AppState.MainForm.mnuSetupEm.Visible = True
            AppState.MainForm.mnuSetupRc.Visible = False
            AppState.MainForm.mnuSetupInc.Visible = True
            AppState.MainForm.mnuSetupTax.Visible = True
            AppState.MainForm.mnuSetupDed.Visible = True
            AppState.MainForm.mnuSetupLv.Visible = True
            AppState.MainForm.mnuSetup1099MISCCmp.Visible = False
            AppState.MainForm.mnuSetup1099DIVCmp.Visible = False
            AppState.MainForm.mnuSetup1099INTCmp.Visible = False
            AppState.MainForm.mnuSetup1099RCmp.Visible = False
            AppState.MainForm.mnuSetup1099Tax.Visible = False
            AppState.MainForm.mnuSetup1099Ded.Visible = False
            ' The same submitter menu item is relabelled per mode, Submitter here and Transmitter
            ' in 1099 mode, rather than two items being toggled.
            AppState.MainForm.mnuSetupMMSubmitter.Text = "Electronic Filing Submitter..."
            AppState.MainForm.mnuActDataTime.Visible = AppState.Program.Feature(cEnum.ProgramFeature.Timesheeting)
            AppState.MainForm.mnuReports.Visible = True
            AppState.MainForm.mnuReports1099.Visible = False
            AppState.MainForm.mnuUtPyDeleteByDate.Visible = True
            AppState.MainForm.mnuUtPaDeleteByDate.Visible = False
            AppState.MainForm.mnuUtPyDeleteByEmployee.Visible = True
            AppState.MainForm.mnuUtPaDeleteByRecipient.Visible = False
            AppState.MainForm.mnuUtPyChangePayDate.Visible = True
            AppState.MainForm.mnuUtPaChangePayDate.Visible = False
            AppState.MainForm.mnuUtPyRepairPots.Visible = True
            AppState.MainForm.mnuUtTmSeparator.Visible = AppState.Program.Feature(cEnum.ProgramFeature.Timesheeting)
            AppState.MainForm.mnuUtTmDeleteByDate.Visible = AppState.Program.Feature(cEnum.ProgramFeature.Timesheeting)
            AppState.MainForm.mnuUtTmDeleteByEmployee.Visible = AppState.Program.Feature(cEnum.ProgramFeature.Timesheeting)
        Else
            ' Build Menus
            AddHandler AppState.MainForm.mnuActLabels.Click, AddressOf AppState.MainForm.mnuLabelsRc_Click
            AddHandler AppState.MainForm.mnuActWorksheets.Click, AddressOf AppState.MainForm.mnuRcWorksheet_Click
            AppState.MainForm.pnlToolbarPayroll.Visible = False
            AppState.MainForm.pnlToolBar1099.Visible = True
            AppState.MainForm.mnuMode.Text = "Switch to Payroll Mode"
            AppState.MainForm.lblMode.ForeColor = System.Drawing.Color.Red
            AppState.MainForm.lblMode.Text = "Form 1099 Mode"
            AppState.MainForm.mnuExEmployees.Visible = False
            AppState.MainForm.mnuExRecipients.Visible = True
            AppState.MainForm.mnuExLegacyEmComplete.Visible = False
            AppState.MainForm.mnuExLegacyEmLimited.Visible = False
            AppState.MainForm.mnuExLegacyRcComplete.Visible = True
            AppState.MainForm.mnuExLegacyRcLimited.Visible = True
            AppState.MainForm.mnuImLegacyEmComplete.Visible = False
            AppState.MainForm.mnuImLegacyEmLimited.Visible = False
            AppState.MainForm.mnuImLegacyRcComplete.Visible = True
            AppState.MainForm.mnuImLegacyRcLimited.Visible = True
            AppState.MainForm.mnuImPayroll.Visible = False
            AppState.MainForm.mnuImTimesheet.Visible = False
            AppState.MainForm.mnuImEmployees.Visible = False
            AppState.MainForm.mnuImForm1099.Visible = True
            AppState.MainForm.mnuImRecipients.Visible = True
            AppState.MainForm.mnuImPyAdvanced.Visible = False
            AppState.MainForm.mnuImPyStandard.Visible = False
            AppState.MainForm.mnuSetupEm.Visible = False
            AppState.MainForm.mnuSetupRc.Visible = True
            AppState.MainForm.mnuSetupInc.Visible = False
            AppState.MainForm.mnuSetupTax.Visible = False
            AppState.MainForm.mnuSetupDed.Visible = False
            AppState.MainForm.mnuSetupLv.Visible = False
            AppState.MainForm.mnuSetup1099MISCCmp.Visible = True
            AppState.MainForm.mnuSetup1099DIVCmp.Visible = True
            AppState.MainForm.mnuSetup1099INTCmp.Visible = True
            AppState.MainForm.mnuSetup1099RCmp.Visible = True
            AppState.MainForm.mnuSetup1099Tax.Visible = True
            AppState.MainForm.mnuSetup1099Ded.Visible = True
            AppState.MainForm.mnuSetupMMSubmitter.Text = "Electronic Filing Transmitter..."
            AppState.MainForm.mnuActDataTime.Visible = False
            AppState.MainForm.mnuReports.Visible = False
            AppState.MainForm.mnuReports1099.Visible = True
            AppState.MainForm.mnuUtPyDeleteByDate.Visible = False
            AppState.MainForm.mnuUtPaDeleteByDate.Visible = True
            AppState.MainForm.mnuUtPyDeleteByEmployee.Visible = False
            AppState.MainForm.mnuUtPaDeleteByRecipient.Visible = True
            AppState.MainForm.mnuUtPyChangePayDate.Visible = False
            AppState.MainForm.mnuUtPaChangePayDate.Visible = True
            AppState.MainForm.mnuUtPyRepairPots.Visible = False
            AppState.MainForm.mnuUtTmSeparator.Visible = False
            AppState.MainForm.mnuUtTmDeleteByDate.Visible = False
            AppState.MainForm.mnuUtTmDeleteByEmployee.Visible = False
        End If
    End Sub

    Public Shared Sub ShowTipOfWeek(ByVal ab_Checked As Boolean)
        ' ab_Checked is passed through to the tip form together with the program edition.
        Dim frmTip As New About.frmTipOfWeek(ab_Checked, AppState.Program.Edition)
        ' A Yes result stores "-1" (show again) and any other result stores "0", which Main reads
        ' back with CBool at the next start.
        If frmTip.ShowDialog() = DialogResult.Yes Then
            AppState.Program.SaveSetting("Program", "Show Tip of Week", "-1")
        Else
            AppState.Program.SaveSetting("Program", "Show Tip of Week", "0")
        End If
    End Sub


    ''' <summary>
    ''' Returns True only when the start wizard confirms a folder. SavePersistedData is tried first;
    ''' if it fails, frmUACNotice is shown and False is returned, which makes Main end the program.
    ''' </summary>
    Private Shared Function SetCommonFolder() As Boolean
        ' Get common data folder or create one
        If Not AppState.Program.SavePersistedData Then
            Dim fUAC As New frmUACNotice(AppState.Session.fPrimary)
            fUAC.ShowDialog()
            Return False
        Else
NewWizard:
            Dim frmStart As New frmMainStartWizard
            ' The selected flag is saved both when the wizard is cancelled and when it is
            ' confirmed, so the next start knows whether to show the wizard again.
            If frmStart.ShowDialog <> DialogResult.Yes Then ' "Yes" means OK to proceed
                AppState.Program.Persisted.CommonFolderSelected = False
                AppState.Program.SavePersistedData()
                Return False
            Else
                AppState.Program.Persisted.CommonFolderSelected = True
                AppState.Program.SavePersistedData()
                Return True
            End If
        End If
    End Function

    ' ************************************************************************
    ' Stacks
    ' ************************************************************************
    Public Shared Sub StackMenuBuilder()
        ' Clears and builds the stack menu item
        Dim cm As New OleDb.OleDbCommand
        ' The company connection must already be open, because ExecuteReader requires an open
        ' connection.
        Dim dr As OleDb.OleDbDataReader
        Dim smi As StackMenuItem
        Dim bHasStacks As Boolean  ' We found one or more

        cm.Connection = AppState.Company.Connection
        cm.CommandText = "SELECT Id, Name FROM aRpStack ORDER BY Name"
        dr = cm.ExecuteReader
        ' Both stack menus are emptied first so rebuilding never duplicates entries.
        AppState.MainForm.mnuRpStack.MenuItems.Clear()
        AppState.MainForm.mnuRp1099Stack.MenuItems.Clear()
        bHasStacks = False
        While dr.Read
            ' A separate StackMenuItem is created for each menu because a menu item can belong to
            ' only one parent menu. Names and Ids come straight from the row, so a null Name or Id
            ' would fail the conversion.
            smi = New StackMenuItem(CStr(dr("Name")), CInt(dr("Id")))
            AppState.MainForm.mnuRpStack.MenuItems.Add(smi)
            smi = New StackMenuItem(CStr(dr("Name")), CInt(dr("Id")))
            AppState.MainForm.mnuRp1099Stack.MenuItems.Add(smi)
            bHasStacks = True
        End While
        dr.Close()
        ' Each stack menu is enabled only when at least one stack row was read and a company is
        ' open.
        AppState.MainForm.mnuRpStack.Enabled = bHasStacks And AppState.Company.IsOpen
        AppState.MainForm.mnuRp1099Stack.Enabled = bHasStacks And AppState.Company.IsOpen
    End Sub

    Friend Shared Sub RefreshUserStatuses()
        Dim da As New OleDb.OleDbDataAdapter
        Dim cm As New OleDb.OleDbCommand
        Dim dt As New DataTable
        Dim d As DataRow

        Dim i_id As Integer
        Dim u As Common.cUser

        Try
            ' The common connection is opened only to fill the id table and is closed again before
            ' the per-user loop, so each cUser constructor and Save receive a closed connection.
            AppState.Program.Connection.Open()
            cm.Connection = AppState.Program.Connection
            cm.CommandText = "SELECT Id FROM aUser"
            da.SelectCommand = cm
            da.Fill(dt)
            AppState.Program.Connection.Close()

            For Each d In dt.Rows
                i_id = CInt(d.Item("Id"))
                u = New Common.cUser(i_id, AppState.Program.Connection)
                ' Every non-recycled user has Setting_SetDefaultPrinter cleared and is saved back;
                ' recycled users are left unchanged.
                If u.Status <> cEnum.Status.Recycled Then ' Bypass recycled users
                    u.Setting_SetDefaultPrinter = False
                    u.Save(AppState.Program.Connection)
                End If
            Next
        Catch ex As Exception
        Finally
            ' Exceptions are swallowed, so a failure stops the remaining users without telling the
            ' caller. This check leaves the connection closed either way.
            If AppState.Program.Connection.State = ConnectionState.Open Then AppState.Program.Connection.Close()
        End Try
    End Sub


End Class
End Namespace
