' Handles the main form's File and Setup menus: opening, closing and deleting companies, the
' recent-company list, imports and exports, and setup screens. Almost every handler first calls
' clsCMain.ClearAllForms and goes on only when it returns True, so a window that refuses to close
' blocks the action. SetLastFour fills the four recent-company menu items and caches each slot's
' company id in a form field, and the OpenLastFour handlers later pass that cached id to
' clsCMain.OpenCompany. A successful open, close or delete ends with clsPMain.Init, and long jobs
' elsewhere drive the status-bar progress through ProgressStart, ProgressUpdate and ProgressEnd in
' that order.
Option Strict Off
Option Explicit On

Imports RenbeTix.Support

Namespace RenbeTix
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Instance Variables"
#End Region
#Region "Form Event Procedures"
    ''' <summary>
    ''' Runs when the main form has closed and shuts the program down the same way as the Exit menu.
    ''' The End statement stops the process at once, so any cleanup must already be done by
    ''' Terminate(False) before it.
    ''' </summary>
    Private Sub QuitProgramClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' the form_unload event occurs before the form it's kind of a prequel to going away
        ' terminate can happen in two ways - either through the form.unload event or through the terminate sub directly
        clsCMain.Terminate(False)
        End
    End Sub
#End Region
#Region "Methods"
#Region "Public"
    ''' <summary>
    ''' Rebuilds the four recent-company menu items from the user's LastFour0 to LastFour3 ids. A
    ''' slot is shown only when its id is nonzero and the name lookup returns text. li_Position
    ''' counts only shown slots, so the numbers stay consecutive. For example, with LastFour0 = 0
    ''' and LastFour1 naming a company, item 0 is hidden and item 1 reads "&amp;1 " plus that name.
    ''' </summary>
    Public Sub SetLastFour()

        ' Counts shown slots, so it runs from 0 to 4 and becomes each visible item's number.
        Dim li_Position = 0

        ' The separator starts hidden, and any slot that qualifies turns it back on, so it appears
        ' only when at least one recent company is listed.
        mnuLastFourSep.Visible = False
        ' lastfour0
        _lastFourSlot0 = Reports.AppState.User.LastFour0
        ' The slot id has already been cached for OpenLastFour0Click, even if the slot ends up
        ' hidden. The name lookup runs for every slot, including an id of 0.
        Dim ls_Menu = Reports.CompanyData.GetCompanyName(Reports.AppState.User.LastFour0, Reports.AppState.Program.Connection)
        ' VB's And evaluates both sides, and either a zero id or an empty name hides the item.
        If Reports.AppState.User.LastFour0 <> 0 And ls_Menu <> "" Then
            mnuLastFourSep.Visible = True
            mnuLastFour0.Visible = True
            li_Position += 1
            ' The leading "&" makes the position digit the item's keyboard access key.
            mnuLastFour0.Text = "&" & CStr(li_Position) & " " & ls_Menu
        Else
            mnuLastFour0.Visible = False
        End If

        ' lastfour1
        _lastFourSlot1 = Reports.AppState.User.LastFour1
        ' Same test as slot 0. The cached id goes to _lastFourSlot1, which OpenLastFour1Click
        ' reads.
        ls_Menu = Reports.CompanyData.GetCompanyName(Reports.AppState.User.LastFour1, Reports.AppState.Program.Connection)
        If Reports.AppState.User.LastFour1 <> 0 And ls_Menu <> "" Then
            mnuLastFourSep.Visible = True
            mnuLastFour1.Visible = True
            li_Position += 1
            mnuLastFour1.Text = "&" & CStr(li_Position) & " " & ls_Menu
        Else
            mnuLastFour1.Visible = False
        End If

        ' lastfour2
        _currentMode = Reports.AppState.User.LastFour2
        ' Slot 2's id is cached in _currentMode, and OpenLastFour2Click passes that field to
        ' OpenCompany.
        ls_Menu = Reports.CompanyData.GetCompanyName(Reports.AppState.User.LastFour2, Reports.AppState.Program.Connection)
        If Reports.AppState.User.LastFour2 <> 0 And ls_Menu <> "" Then
            mnuLastFourSep.Visible = True
            mnuLastFour2.Visible = True
            li_Position += 1
            mnuLastFour2.Text = "&" & CStr(li_Position) & " " & ls_Menu
        Else
            Reports.AppState.MainForm.mnuLastFour2.Visible = False
        End If

        ' lastfour3
        _lastFourSlot3 = Reports.AppState.User.LastFour3
        ' Slot 3's id is cached in _lastFourSlot3 for OpenLastFour3Click. The count can reach 4
        ' here only if all earlier slots were shown.
        ls_Menu = Reports.CompanyData.GetCompanyName(Reports.AppState.User.LastFour3, Reports.AppState.Program.Connection)
        If Reports.AppState.User.LastFour3 <> 0 And ls_Menu <> "" Then
            mnuLastFourSep.Visible = True
            Reports.AppState.MainForm.mnuLastFour3.Visible = True
            li_Position += 1
            Reports.AppState.MainForm.mnuLastFour3.Text = "&" & CStr(li_Position) & " " & ls_Menu
        Else
            Reports.AppState.MainForm.mnuLastFour3.Visible = False
        End If

    End Sub
#End Region
#End Region
#Region "Friend"
    ''' <summary>
    ''' Resets the progress display to 0 with ai_Maximum as its upper bound and shows the label and
    ''' the prg control.
    ''' </summary>
    Public Sub ProgressStart(ByVal as_Text As String, ByVal ai_Maximum As Integer)
        lblProgress.Text = as_Text
        prg.minimum = 0
        prg.maximum = ai_Maximum
        prg.value = 0
        lblProgress.Visible = True
        prg.Visible = True
        ' Refresh repaints the label and bar at once, so they appear even while the caller keeps
        ' the UI thread busy with its work.
        lblProgress.Refresh()
        prg.Refresh()
    End Sub

    ''' <summary>
    ''' Moves the prg value and, only when text is given, replaces the label. Passing "" keeps the
    ''' previous text and cannot blank the label.
    ''' </summary>
    Public Sub ProgressUpdate(ByVal ai_Value As Integer, Optional ByVal as_Text As String = "")
        If as_Text <> "" Then
            lblProgress.Text = as_Text
            lblProgress.Refresh()
        End If

        ' The value is passed through without clamping, so the caller must keep it between 0 and
        ' the maximum given to ProgressStart.
        prg.value = ai_Value
    End Sub

    ''' <summary>
    ''' Only hides the label and bar, without resetting the value. The next ProgressStart sets it
    ''' back to 0.
    ''' </summary>
    Public Sub ProgressEnd()
        lblProgress.Visible = False
        prg.Visible = False
    End Sub
#End Region
#Region "Menu Event Procedures"
    ''' <summary>
    ''' Starts a new company. Timesheet mode is switched to Payroll first, and frmCoNew opens as an
    ''' MDI child only if ClearAllForms agrees.
    ''' </summary>
    Private Sub NewCompanyClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileNew.Click
        Dim li_Response As Boolean
        Dim lfrm_New As frmCoNew


        ' open a new blank company
        ' 1 - check the validity of open forms - if appropriate let any open forms complete before closing data
        ' 2 - close any open company
        ' 3 - clear any open modules informing them tat the company has been closed

        ' verify current open forms may be closed - prepare the program to begin the new system
        If Reports.AppState.Program.ProgramMode = RenbeTix.Support.cEnum.ProgramMode.Timesheet Then clsPMain.SetProgramMode(RenbeTix.Support.cEnum.ProgramMode.Payroll, False)
        ' The mode switch above happens before this call, so it stays in effect even when
        ' ClearAllForms returns False and no form opens.
        li_Response = clsCMain.ClearAllForms()
        If li_Response = True Then
            lfrm_New = New RenbeTix.frmCoNew
            ' Parenting to the main form keeps the new-company window inside the MDI frame.
            lfrm_New.MdiParent = Reports.AppState.MainForm
            lfrm_New.Show()
        End If

    End Sub

    ''' <summary>
    ''' Opens a company file chosen by the user. The file must pass four gates in order: a readable
    ''' company name, no lock held by another installation, a matching data year, and a successful
    ''' OpenCompany. After that the groups flags and identification settings are copied.
    ''' </summary>
    Private Sub OpenCompanyClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileOpen.Click
        Dim lo As New System.Windows.Forms.OpenFileDialog
        Dim li_Response As Boolean
        Dim ls_File As String
        Dim ls_Path As String
        Dim ls_Msg As String
        Dim ls_Version As String
        Dim lb_UseGroups As Boolean

        ' open an existing company
        ' 1 - check the validity of open forms and close open module if its data will not be needed when a company is opened
        ' 2 - set up the open file dialog box and display it
        ' 3 - if the uses cancels, display() closes the control withoiut selecting a file
        ' 4 - check that it is a company file and not some other file type

        ' verify current open forms may be closed - prepare the program to begin the new system
        li_Response = clsCMain.ClearAllForms()
        ' Nothing is shown unless every open form agreed to close.
        If li_Response = True Then

            ' set up the File Open dialog box for a db search
            lo.Title = "Open Company"
            ' do not use lo.Initial directory until default directory in ini file is verified
            lo.InitialDirectory = Reports.AppState.Program.Persisted.JETCommonFolder
            ' Offers two filters, the program's D09 company files and all files. DefaultExt adds
            ' ".D09" when the user types a name without an extension.
            lo.Filter = "RenbeTix Payroll 2009 Files (*.D09)|*.D09|All Files (*.*)|*.*"
            lo.FilterIndex = 0
            lo.DefaultExt = "D09"


            ' user selects the company to be opened
            lo.ShowDialog()

            ' verify its a valid company file - if not it will terminate here
            ' the file type of the selected file has been verified and accept
            ' if it were not it would not have been verified by the control
            ' verify key is not in use by another instance of the software - if it is give the user a message and end

            ' what if the user selects a file not associated with this software?
            ls_File = Reports.CompanyData.ReadCompanyName(lo.FileName)
            ' The dialog's return value is not read, so this non-empty name is the only gate after
            ' it. An empty name ends the handler silently.
            If ls_File <> "" Then
                ' GetLockOwner returns either "UNLOCKED" or the GUID of the owning installation.
                ' The file may open only if it is unlocked or the owner matches this
                ' installation's "Program/GUID" setting.
                ls_Path = Reports.CompanyData.GetLockOwner(lo.FileName, True)
                ' verify its guid is not in use by another installed copy of the software, or is inactive
                If ls_Path <> "UNLOCKED" And ls_Path <> Reports.AppState.Program.GetSetting("Program", "GUID", "") Then
                    ' another instance of the software has this file opened - or was left with the file
                    ' leaving the method without opening the file
                    ls_Msg = "The data you are trying to use is associated with another copy of " & Reports.AppState.Program.Name & " and cannot be opened in this copy."
                    ' Refused without changing anything, and the file stays with its current
                    ' owner.
                    MessageBox.Show(ls_Msg, "Unable to Access Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                ' verify the Program Year is the same as the current program - if not exit. no point in continuing if we cannot make this work
                ls_Version = RenbeTix.Company.cCo.GetVersion(lo.FileName)
                ' AndAlso guards Substring against short strings, so version strings of 4
                ' characters or fewer skip the year test. For a 6-character version whose
                ' characters at index 2 and 3 are "09" the open continues, while "08" in that
                ' position is rejected.
                If ls_Version.Length > 4 AndAlso ls_Version.Substring(2, 2) <> "09" Then
                    ls_Msg = "Data Version: " & ls_Version & vbNewLine
                    ls_Msg = ls_Msg & "The data you are trying to use is from a different year and cannot be opened by this version of the " & Reports.AppState.Session.Pg.Name & "."
                    MessageBox.Show(ls_Msg, "Unable to Access Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                ' take possession of the company file
                ' get current machine name
                ls_Msg = Reports.CompanyData.ReadGuid(lo.FileName)
                ' Registers the company name, path and file GUID through the program connection,
                ' passing 0 as the id, before OpenCompany is attempted.
                Reports.CompanyData.SaveCompany(ls_File, lo.FileName, 0, ls_Msg, Reports.AppState.Program.Connection)
                ' set the database and place the GUID and the date of possession into the file
                ' get the company constants and tax formula's from the database and load them into program settings

                If clsCMain.OpenCompany(RenbeTix.Support.cEnum.OpenCoCaller.Open, 0, lo.FileName) = RenbeTix.Support.cEnum.OpenCoResults.Opened Then
                    ' retrieve the Groups flag - otherwise there is a delay
                    lb_UseGroups = CBool(Reports.AppState.Company.GetSetting("Em Groups", "Use Groups", "0"))
                    ' Copies the company's "Em Groups" flag into the program store for Payroll
                    ' mode. A missing setting falls back to "0", which CBool turns into False, and
                    ' text that is neither numeric nor True/False would make CBool throw.
                    Reports.AppState.Company.SaveGroupsFlag(Reports.AppState.Program.Connection, RenbeTix.Support.cEnum.ProgramMode.Payroll, lb_UseGroups)
                    lb_UseGroups = CBool(Reports.AppState.Company.GetSetting("Rc Groups", "Use Groups", "0"))
                    ' Copies the "Rc Groups" flag the same way, saved for Timesheet mode.
                    Reports.AppState.Company.SaveGroupsFlag(Reports.AppState.Program.Connection, RenbeTix.Support.cEnum.ProgramMode.Timesheet, lb_UseGroups)
                    ' Init runs after both flags are saved.
                    clsPMain.Init()
                    ' update necessary company files values with current information...
                    ls_File = Reports.AppState.Program.GetSetting("Program", "GUID", "")
                    ' Writes this installation's program GUID into the company's Identification
                    ' settings. It is the same value the lock check above compares against.
                    Reports.AppState.Company.SetSetting("Identification", "GUID", ls_File)
                    ls_File = Reports.AppState.Program.GetSetting("Program", "Authorization", CStr(1))
                    ' Copies the program's Authorization setting, "1" when absent, into the
                    ' company's "Lock Option".
                    Reports.AppState.Company.SetSetting("Identification", "Lock Option", ls_File)
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Closes the current company. It saves the current program mode into the company, deactivates
    ''' it, and clears the current user's company id before reinitialising.
    ''' </summary>
    Private Sub CloseCompanyClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileClose.Click
        Dim lb_Response As Boolean

        lb_Response = clsCMain.ClearAllForms()
        If lb_Response = True Then
            ' The mode is stored while the company is still active, before SetActive(False).
            Reports.AppState.Company.SetCoSetting("Program", "Mode", Reports.AppState.Program.ProgramMode)
            Reports.AppState.Company.SetActive(False) ' clear up program properties
            ' The company id is reset only when a current user exists.
            If Not IsNothing(cVALSANEX.CurrentUser) Then cVALSANEX.CurrentUser.IdCompany = 0

            clsPMain.Init()
        End If

    End Sub

    ''' <summary>
    ''' Permanently removes the active company after a Yes/No confirmation. The confirmation comes
    ''' before ClearAllForms, so answering No leaves every open form untouched.
    ''' </summary>
    Private Sub DeleteCompanyClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFileDelete.Click

        Dim ls_Msg As String

        ls_Msg = "This will remove " & Reports.AppState.Company.Name & " from the system." & vbNewLine & vbNewLine
        ls_Msg = ls_Msg & "Everything associated with this company will be deleted. " _
            & " The company setup and all of the employees, along with all of the payroll and leave data will be erased. " _
            & " THIS PROCESS IS NOT REVERSABLE!" & vbNewLine & vbNewLine
        ls_Msg = ls_Msg & "Are you really sure that is what you want to do?"
        If MessageBox.Show(ls_Msg, "Delete Company", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

            If clsCMain.ClearAllForms() = True Then
                Cursor.Current = Cursors.WaitCursor
                ' save off the current data file for later deletion
                ls_Msg = Reports.AppState.Company.Database
                Reports.AppState.Company.SetActive(False) ' clear up program properties
                If Not IsNothing(cVALSANEX.CurrentUser) Then cVALSANEX.CurrentUser.IdCompany = 0
                ' unlock the current company - leave it in the case of accidental deletion
                Reports.CompanyData.DeleteCompany(ls_Msg, Reports.AppState.Program.Connection)
                ' must delete the company file AFTER the company has been closed
                ' if you have deleted the current company - close the database to allow its removal
                ' remove the company file from the file system
                Try
                    ' The file is deleted only after the company is closed and unlocked. If the
                    ' file cannot be removed the user is told it stays on disk, and the recent slot
                    ' is still cleared and Init still runs.
                    System.IO.File.Delete(ls_Msg)
                Catch ex As Exception
                    ' The cursor is restored before the message so the warning does not show under
                    ' a wait cursor.
                    Cursor.Current = Cursors.Default
                    MessageBox.Show("The company data file could not be removed and remains on disk:" & vbNewLine & ls_Msg & vbNewLine & vbNewLine & ex.Message, "Delete Company", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End Try
                ' clear the last four indexes properties
                _lastFourSlot0 = 0
                ' Clears recent slot 0 both in the cached field and in the user's settings, so
                ' OpenLastFour0Click then passes id 0.
                Reports.AppState.User.LastFour0 = 0

                ' Runs whether or not the file itself could be deleted.
                clsPMain.Init()
            End If
        End If
        ' Restores the cursor on every path, including a No answer or a refused ClearAllForms.
        Cursor.Current = Cursors.Default
    End Sub



    ''' <summary>
    ''' Import handlers check the Import permission before ClearAllForms, so a user without it keeps
    ''' their open forms. DefInstance shows the form's shared instance.
    ''' </summary>
    Private Sub ImportPayrollClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuImPayroll.Click
        Dim ls_Msg As String

        If Reports.AppState.Session.Permissions.Checked(cEnum.UserPermission.Import) = False Then
            ls_Msg = "You do not have permission to import data. Check with your administrator"
            MessageBox.Show(ls_Msg, "No Permission", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If clsCMain.ClearAllForms() = True Then
            frmIm_Payroll.DefInstance.Show()
        End If

    End Sub

    ''' <summary>
    ''' Same permission-then-clear pattern as the payroll import, opening the timesheet import form.
    ''' </summary>
    Private Sub ImportTimesheetClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuImTimesheet.Click
        Dim ls_Msg As String

        If Reports.AppState.Session.Permissions.Checked(cEnum.UserPermission.Import) = False Then
            ls_Msg = "You do not have permission to import data. Check with your administrator"
            MessageBox.Show(ls_Msg, "No Permission", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If clsCMain.ClearAllForms() = True Then
            frmIm_Timesheet.DefInstance.Show()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, opening the 1099 form import.
    ''' </summary>
    Private Sub ImportForm1099Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuImForm1099.Click
        Dim ls_Msg As String

        If Reports.AppState.Session.Permissions.Checked(cEnum.UserPermission.Import) = False Then
            ls_Msg = "You do not have permission to import data. Check with your administrator"
            MessageBox.Show(ls_Msg, "No Permission", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If clsCMain.ClearAllForms() = True Then
            frmIm_Form1099.DefInstance.Show()
        End If
    End Sub

    ''' <summary>
    ''' Handles both the employees and the recipients import items, and both open the same import
    ''' form.
    ''' </summary>
    Private Sub ImportEmployeesClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuImEmployees.Click, mnuImRecipients.Click
        Dim ls_Msg As String

        If Reports.AppState.Session.Permissions.Checked(cEnum.UserPermission.Import) = False Then
            ls_Msg = "You do not have permission to import data. Check with your administrator"
            MessageBox.Show(ls_Msg, "No Permission", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If clsCMain.ClearAllForms() = True Then
            frmIm_Employees.DefInstance.Show()
        End If
    End Sub

    ''' <summary>
    ''' A new ImportController built for the standard legacy payroll identifier is handed to the
    ''' form, which opens as an MDI child.
    ''' </summary>
    Private Sub ImportLegacyPayrollClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuImPyStandard.Click
        Dim ls_Msg As String
        Dim lo_Im As ImportController
        Dim lfrm_Legacy As frmIm_Legacy_Payroll

        If Reports.AppState.Session.Permissions.Checked(cEnum.UserPermission.Import) = False Then
            ls_Msg = "You do not have permission to import data. Check with your administrator"
            MessageBox.Show(ls_Msg, "No Permission", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If clsCMain.ClearAllForms() = True Then
            lo_Im = New ImportController(cEnum.ImIdentifier.imLegacyPayrollStandard)
            lfrm_Legacy = New frmIm_Legacy_Payroll(lo_Im)
            lfrm_Legacy.MdiParent = Reports.AppState.MainForm
            lfrm_Legacy.Show()
        End If
    End Sub

    ''' <summary>
    ''' Same as the standard handler except for the advanced identifier given to the
    ''' ImportController.
    ''' </summary>
    Private Sub ImportLegacyPayrollAltClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuImPyAdvanced.Click
        Dim ls_Msg As String
        Dim lo_Im As ImportController
        Dim lfrm_Legacy As frmIm_Legacy_Payroll

        If Reports.AppState.Session.Permissions.Checked(cEnum.UserPermission.Import) = False Then
            ls_Msg = "You do not have permission to import data. Check with your administrator"
            MessageBox.Show(ls_Msg, "No Permission", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If clsCMain.ClearAllForms() = True Then
            lo_Im = New ImportController(cEnum.ImIdentifier.imLegacyPayrollAdvanced)
            lfrm_Legacy = New frmIm_Legacy_Payroll(lo_Im)
            lfrm_Legacy.MdiParent = Reports.AppState.MainForm
            lfrm_Legacy.Show()
        End If
    End Sub

    ''' <summary>
    ''' The four legacy data imports differ only in the number passed to frmIm_Legacy_EmData: 102
    ''' here, 104, 105 and 103 in the next three. Each form is a new top-level window with no MDI
    ''' parent.
    ''' </summary>
    Private Sub ImportLegacyEmData102Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuImLegacyEmComplete.Click
        Dim ls_Msg As String

        If Reports.AppState.Session.Permissions.Checked(cEnum.UserPermission.Import) = False Then
            ls_Msg = "You do not have permission to import data. Check with your administrator"
            MessageBox.Show(ls_Msg, "No Permission", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If clsCMain.ClearAllForms() = True Then
            Dim lfrm_Legacy As New frmIm_Legacy_EmData(102)
            lfrm_Legacy.Show()
        End If
    End Sub

    ''' <summary>
    ''' Uses 104 for the limited employee import item.
    ''' </summary>
    Private Sub ImportLegacyEmData104Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuImLegacyEmLimited.Click
        Dim ls_Msg As String

        If Reports.AppState.Session.Permissions.Checked(cEnum.UserPermission.Import) = False Then
            ls_Msg = "You do not have permission to import data. Check with your administrator"
            MessageBox.Show(ls_Msg, "No Permission", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Exit Sub
        End If

        If clsCMain.ClearAllForms() = True Then
            Dim lfrm_Legacy As New frmIm_Legacy_EmData(104)
            lfrm_Legacy.Show()
        End If
    End Sub

    ''' <summary>
    ''' Uses 105 for the limited recipient import item.
    ''' </summary>
    Private Sub ImportLegacyEmData105Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuImLegacyRcLimited.Click
        Dim ls_Msg As String

        If Reports.AppState.Session.Permissions.Checked(cEnum.UserPermission.Import) = False Then
            ls_Msg = "You do not have permission to import data. Check with your administrator"
            MessageBox.Show(ls_Msg, "No Permission", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Exit Sub
        End If

        If clsCMain.ClearAllForms() = True Then
            Dim lfrm_Legacy As New frmIm_Legacy_EmData(105)
            lfrm_Legacy.Show()
        End If
    End Sub

    ''' <summary>
    ''' Uses 103 for the complete recipient import item.
    ''' </summary>
    Private Sub ImportLegacyEmData103Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuImLegacyRcComplete.Click
        Dim ls_Msg As String

        If Reports.AppState.Session.Permissions.Checked(cEnum.UserPermission.Import) = False Then
            ls_Msg = "You do not have permission to import data. Check with your administrator"
            MessageBox.Show(ls_Msg, "No Permission", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If clsCMain.ClearAllForms() = True Then
            Dim lfrm_Legacy As New frmIm_Legacy_EmData(103)
            lfrm_Legacy.Show()
        End If
    End Sub

    ''' <summary>
    ''' Export handlers check the separate Export permission. Like the employee import, this one
    ''' serves both the employees and recipients menu items.
    ''' </summary>
    Private Sub ExportEmployeesClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExEmployees.Click, mnuExRecipients.Click
        Dim ls_Msg As String

        If Reports.AppState.Session.Permissions.Checked(cEnum.UserPermission.Export) = False Then
            ls_Msg = "You do not have permission to export data. Check with your administrator"
            MessageBox.Show(ls_Msg, "No Permission", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Exit Sub
        End If

        If clsCMain.ClearAllForms() = True Then
            frmEx_Employees.DefInstance.Show()
        End If

    End Sub

    ''' <summary>
    ''' Mirrors the 102 legacy import, opening the export form with the same number.
    ''' </summary>
    Private Sub ExportLegacyEmData102Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExLegacyEmComplete.Click
        Dim ls_Msg As String

        If Reports.AppState.Session.Permissions.Checked(cEnum.UserPermission.Export) = False Then
            ls_Msg = "You do not have permission to export data. Check with your administrator"
            MessageBox.Show(ls_Msg, "No Permission", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Exit Sub
        End If

        If clsCMain.ClearAllForms() = True Then
            Dim lfrm_Legacy As New frmEx_LegacyEmData(102)
            lfrm_Legacy.Show()
        End If
    End Sub

    ''' <summary>
    ''' Export counterpart of the 104 import item.
    ''' </summary>
    Private Sub ExportLegacyEmData104Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExLegacyEmLimited.Click
        Dim ls_Msg As String

        If Reports.AppState.Session.Permissions.Checked(cEnum.UserPermission.Export) = False Then
            ls_Msg = "You do not have permission to export data. Check with your administrator"
            MessageBox.Show(ls_Msg, "No Permission", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Exit Sub
        End If

        If clsCMain.ClearAllForms() = True Then
            Dim lfrm_Legacy As New frmEx_LegacyEmData(104)
            lfrm_Legacy.Show()
        End If
    End Sub

    ''' <summary>
    ''' Export counterpart of the 105 import item.
    ''' </summary>
    Private Sub ExportLegacyEmData105Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExLegacyRcLimited.Click
        Dim ls_Msg As String

        If Reports.AppState.Session.Permissions.Checked(cEnum.UserPermission.Export) = False Then
            ls_Msg = "You do not have permission to export data. Check with your administrator"
            MessageBox.Show(ls_Msg, "No Permission", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Exit Sub
        End If

        If clsCMain.ClearAllForms() = True Then
            Dim lfrm_Legacy As New frmEx_LegacyEmData(105)
            lfrm_Legacy.Show()
        End If
    End Sub

    ''' <summary>
    ''' Export counterpart of the 103 import item.
    ''' </summary>
    Private Sub ExportLegacyEmData103Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExLegacyRcComplete.Click
        Dim ls_Msg As String

        If Reports.AppState.Session.Permissions.Checked(cEnum.UserPermission.Export) = False Then
            ls_Msg = "You do not have permission to export data. Check with your administrator"
            MessageBox.Show(ls_Msg, "No Permission", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Exit Sub
        End If

        If clsCMain.ClearAllForms() = True Then
            Dim lfrm_Legacy As New frmEx_LegacyEmData(103)
            lfrm_Legacy.Show()
        End If
    End Sub

    ''' <summary>
    ''' Setup screens below need no permission check, only ClearAllForms.
    ''' </summary>
    Private Sub UserSettingsClick(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mnuUserSettings.Click
        If clsCMain.ClearAllForms() = True Then
            frmUserSettings.DefInstance.Show()
        End If
    End Sub

    ''' <summary>
    ''' A fresh password-option dialog is created each time and shown modally.
    ''' </summary>
    Private Sub PasswordOptionClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPasswordOption.Click
        Dim lfrm_Option As frmMainPasswordOption

        If clsCMain.ClearAllForms() = True Then
            lfrm_Option = New frmMainPasswordOption
            lfrm_Option.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Shows the shared DefInstance of the database-option form, not modally.
    ''' </summary>
    Private Sub DatabaseOptionClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDatabaseOption.Click

        If clsCMain.ClearAllForms() = True Then
            frmMainDatabaseOption.DefInstance.Show()

        End If
    End Sub

    ''' <summary>
    ''' Modal email setup on a new instance.
    ''' </summary>
    Private Sub EmailSetupClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEmailSetup.Click
        Dim lfrm_Option As frmMainEmailSetup

        If clsCMain.ClearAllForms() = True Then
            lfrm_Option = New frmMainEmailSetup
            lfrm_Option.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Shared printer-option form, shown non-modally.
    ''' </summary>
    Private Sub PrinterOptionClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPrinterOptions.Click

        If clsCMain.ClearAllForms() = True Then
            frmMainPrinterOption.DefInstance.Show()

        End If
    End Sub

    ''' <summary>
    ''' Opens recent company 0 using the id SetLastFour cached, with the Last4 caller and no file
    ''' path. Init runs only when OpenCompany reports Opened.
    ''' </summary>
    Private Sub OpenLastFour0Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLastFour0.Click
        Dim lb_Response As Boolean

        lb_Response = clsCMain.ClearAllForms()
        If lb_Response = True Then
            If clsCMain.OpenCompany(RenbeTix.Support.cEnum.OpenCoCaller.Last4, _lastFourSlot0, "") = RenbeTix.Support.cEnum.OpenCoResults.Opened Then
                clsPMain.Init()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same as slot 0 but with _lastFourSlot1.
    ''' </summary>
    Private Sub OpenLastFour1Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLastFour1.Click
        Dim lb_Response As Boolean

        lb_Response = clsCMain.ClearAllForms()
        If lb_Response = True Then
            If clsCMain.OpenCompany(RenbeTix.Support.cEnum.OpenCoCaller.Last4, _lastFourSlot1, "") = RenbeTix.Support.cEnum.OpenCoResults.Opened Then
                clsPMain.Init()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Slot 2 reads its cached id from _currentMode, which SetLastFour fills from LastFour2.
    ''' </summary>
    Private Sub OpenLastFour2Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLastFour2.Click
        Dim lb_Response As Boolean

        lb_Response = clsCMain.ClearAllForms()
        If lb_Response = True Then
            If clsCMain.OpenCompany(RenbeTix.Support.cEnum.OpenCoCaller.Last4, _currentMode, "") = RenbeTix.Support.cEnum.OpenCoResults.Opened Then
                clsPMain.Init()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Slot 3 uses _lastFourSlot3.
    ''' </summary>
    Private Sub OpenLastFour3Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLastFour3.Click
        Dim lb_Response As Boolean

        lb_Response = clsCMain.ClearAllForms()
        If lb_Response = True Then
            If clsCMain.OpenCompany(RenbeTix.Support.cEnum.OpenCoCaller.Last4, _lastFourSlot3, "") = RenbeTix.Support.cEnum.OpenCoResults.Opened Then
                clsPMain.Init()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Logs off and returns to the login path. Once forms are cleared it calls LogOff, deactivates
    ''' the company, clears the user's company id and calls OpenCompany with the Login caller and
    ''' LastFour0.
    ''' </summary>
    Private Sub LogOffClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExitLogOff.Click
        Dim lb_Response As Boolean

        lb_Response = clsCMain.ClearAllForms()
        If lb_Response = True Then

            clsCMain.LogOff()
            Reports.AppState.Company.SetActive(False) ' clear up program properties
            If Not IsNothing(cVALSANEX.CurrentUser) Then cVALSANEX.CurrentUser.IdCompany = 0

            ' go back to the login form
            clsCMain.OpenCompany(RenbeTix.Support.cEnum.OpenCoCaller.Login, Reports.AppState.User.LastFour0, "")
            ' The OpenCompany result is ignored, so Init runs whatever happened at login.
            clsPMain.Init()
        End If

    End Sub

    ''' <summary>
    ''' Same two-step shutdown as the Closed handler: Terminate(False), then End.
    ''' </summary>
    Private Sub ExitClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExit.Click
        ' terminate can occur in two ways - the form_unload event, OR by a call directly to the terminate sub
        clsCMain.Terminate(False)
        End
    End Sub

    ''' <summary>
    ''' Shared company-setup form shown after forms clear.
    ''' </summary>
    Private Sub CompanyModClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetupCoSetup.Click

        If clsCMain.ClearAllForms() = True Then
            frmCoMod.DefInstance.Show()

        End If

    End Sub

    ''' <summary>
    ''' Setup factor handlers all open frmCoFacSel.DefInstance with a PayrollFactor value and differ
    ''' only in that argument. This one passes Income.
    ''' </summary>
    Private Sub mnuSetupInc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetupInc.Click
        If clsCMain.ClearAllForms() = True Then
            frmCoFacSel.DefInstance(RenbeTix.Support.cEnum.PayrollFactor.Income).Show()
        End If
    End Sub

    ''' <summary>
    ''' Passes Leave.
    ''' </summary>
    Private Sub mnuSetupLv_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetupLv.Click
        If clsCMain.ClearAllForms() = True Then
            frmCoFacSel.DefInstance(RenbeTix.Support.cEnum.PayrollFactor.Leave).Show()
        End If
    End Sub

    ''' <summary>
    ''' Passes Tax.
    ''' </summary>
    Private Sub mnuSetupTax_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetupTax.Click
        If clsCMain.ClearAllForms() = True Then
            frmCoFacSel.DefInstance(RenbeTix.Support.cEnum.PayrollFactor.Tax).Show()
        End If
    End Sub

    ''' <summary>
    ''' Passes Deduction.
    ''' </summary>
    Private Sub mnuSetupDed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetupDed.Click
        If clsCMain.ClearAllForms() = True Then
            frmCoFacSel.DefInstance(RenbeTix.Support.cEnum.PayrollFactor.Deduction).Show()
        End If
    End Sub

    ''' <summary>
    ''' Passes Misc.
    ''' </summary>
    Private Sub mnuSetup1099MISCCmp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetup1099MISCCmp.Click
        If clsCMain.ClearAllForms() = True Then
            frmCoFacSel.DefInstance(RenbeTix.Support.cEnum.PayrollFactor.Misc).Show()
        End If
    End Sub

    ''' <summary>
    ''' Passes Div.
    ''' </summary>
    Private Sub mnuSetup1099DIVCmp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetup1099DIVCmp.Click
        If clsCMain.ClearAllForms() = True Then
            frmCoFacSel.DefInstance(RenbeTix.Support.cEnum.PayrollFactor.Div).Show()
        End If
    End Sub

    ''' <summary>
    ''' Passes Int.
    ''' </summary>
    Private Sub mnuSetup1099INTCmp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetup1099INTCmp.Click
        If clsCMain.ClearAllForms() = True Then
            frmCoFacSel.DefInstance(RenbeTix.Support.cEnum.PayrollFactor.Int).Show()
        End If
    End Sub

    ''' <summary>
    ''' Passes R.
    ''' </summary>
    Private Sub mnuSetup1099RCmp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetup1099RCmp.Click
        If clsCMain.ClearAllForms() = True Then
            frmCoFacSel.DefInstance(RenbeTix.Support.cEnum.PayrollFactor.R).Show()
        End If
    End Sub

    ''' <summary>
    ''' Passes FormTax.
    ''' </summary>
    Private Sub mnuSetup1099Tax_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetup1099Tax.Click
        If clsCMain.ClearAllForms() = True Then
            frmCoFacSel.DefInstance(RenbeTix.Support.cEnum.PayrollFactor.FormTax).Show()
        End If
    End Sub

    ''' <summary>
    ''' Passes FormDed.
    ''' </summary>
    Private Sub mnuSetup1099Ded_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetup1099Ded.Click
        If clsCMain.ClearAllForms() = True Then
            frmCoFacSel.DefInstance(RenbeTix.Support.cEnum.PayrollFactor.FormDed).Show()
        End If
    End Sub

    ''' <summary>
    ''' Opens a new deposit selection dialog for the Tax kind, modally.
    ''' </summary>
    Private Sub TaxDeductionSelClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetupCoDpoList.Click
        Dim lfrm_Sel As DepositSelectionForm

        If clsCMain.ClearAllForms() = True Then
            lfrm_Sel = New DepositSelectionForm(cEnum.TaxDeductionKind.Tax)
            lfrm_Sel.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Uses the same selector with the Check factor.
    ''' </summary>
    Private Sub mnuSetupCkAct_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetupCkAct.Click
        If clsCMain.ClearAllForms() = True Then
            frmCoFacSel.DefInstance(RenbeTix.Support.cEnum.PayrollFactor.Check).Show()
        End If
    End Sub

    ''' <summary>
    ''' Shared employee-settings form.
    ''' </summary>
    Private Sub EmSettingsClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetupEmSettings.Click
        If clsCMain.ClearAllForms() = True Then
            frmEmSettings.DefInstance.Show()
        End If
    End Sub

    ''' <summary>
    ''' Shared employee-groups form.
    ''' </summary>
    Private Sub EmGroupsClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetupEmGroups.Click
        If clsCMain.ClearAllForms() = True Then
            frmEmGroups.DefInstance.Show()
        End If
    End Sub

    ''' <summary>
    ''' frmEmCustom.GetInstance is keyed by record category. Employee here, and the recipient
    ''' handler below passes Recipient.
    ''' </summary>
    Private Sub EmCustomRc1Click(ByVal EventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetupEmCustom.Click
        If clsCMain.ClearAllForms() = True Then
            frmEmCustom.GetInstance(RenbeTix.Support.cEnum.RecordCategory.Employee).Show()
        End If
    End Sub

    ''' <summary>
    ''' Shared recipient-settings form.
    ''' </summary>
    Private Sub RcSettingsClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetupRcSettings.Click
        If clsCMain.ClearAllForms() = True Then
            frmRcSettings.DefInstance.Show()
        End If
    End Sub

    ''' <summary>
    ''' Shared recipient-groups form.
    ''' </summary>
    Private Sub RcGroupsClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetupRcGroups.Click
        If clsCMain.ClearAllForms() = True Then
            frmRcGroups.DefInstance.Show()
        End If
    End Sub

    ''' <summary>
    ''' Same custom-field form as the employee item, asked for with the Recipient category.
    ''' </summary>
    Private Sub EmCustomRc2Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetupRcCustom.Click
        If clsCMain.ClearAllForms() = True Then
            frmEmCustom.GetInstance(RenbeTix.Support.cEnum.RecordCategory.Recipient).Show()
        End If
    End Sub

    ''' <summary>
    ''' Program-wide password. A blank or whitespace-only "Program/Control" setting shows the
    ''' new-password form, otherwise the change form. Neither branch calls ClearAllForms, and each
    ''' dialog is disposed once it closes.
    ''' </summary>
    Private Sub PasswordType1Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPasswordSystem.Click
        Dim ls_PW As String
        Dim lfrm_PW As frmMainPasswordChange
        Dim lfrm_PWNew As frmMainPasswordNew

        ls_PW = Trim(Reports.AppState.Program.GetSetting("Program", "Control", ""))
        If ls_PW.Length = 0 Then
            ' display new password form
            lfrm_PWNew = New frmMainPasswordNew(cEnum.PasswordType.SystemWide)
            lfrm_PWNew.ShowDialog()
            lfrm_PWNew.Dispose()
        Else
            ' display change password form
            lfrm_PW = New frmMainPasswordChange(cEnum.PasswordType.SystemWide)
            lfrm_PW.ShowDialog()
            lfrm_PW.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Company-wide counterpart that reads "Control" from the company settings and passes the
    ''' CompanyWide type.
    ''' </summary>
    Private Sub PasswordType2Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPasswordCompany.Click
        Dim ls_PW As String
        Dim lfrm_PW As frmMainPasswordChange
        Dim lfrm_PWNew As frmMainPasswordNew

        ls_PW = Trim(Reports.AppState.Company.GetSetting("Program", "Control", ""))
        If ls_PW.Length = 0 Then
            ' display new password form
            lfrm_PWNew = New frmMainPasswordNew(cEnum.PasswordType.CompanyWide)
            lfrm_PWNew.ShowDialog()
            lfrm_PWNew.Dispose()
        Else
            ' display change password form
            lfrm_PW = New frmMainPasswordChange(cEnum.PasswordType.CompanyWide)
            lfrm_PW.ShowDialog()
            lfrm_PW.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Single-line form of the usual clear-then-show pattern.
    ''' </summary>
    Private Sub UserSelectClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetupUsers.Click
        If clsCMain.ClearAllForms() Then frmUserSel.DefInstance.Show()
    End Sub

    ''' <summary>
    ''' Starts N09S.exe from the application folder and then ends this program with End, without
    ''' calling Terminate. The "runas" verb is set only when GetOSVersion returns exactly "Windows
    ''' Vista". Any exception from building or starting the process shows the same missing-program
    ''' message and leaves this program running.
    ''' </summary>
    Private Sub LaunchStartupProgramClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetupActivationCode.Click
        Try
            Dim lo_Process As New System.Diagnostics.Process()
            lo_Process.StartInfo.FileName = System.IO.Path.Combine(Application.StartupPath, "N09S.exe")
            lo_Process.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            If RenbeTix.Support.cGen.GetOSVersion = "Windows Vista" Then
                lo_Process.StartInfo.Verb = "runas"
            End If
            lo_Process.Start()
            ' close the mainform
            End
        Catch ex As System.Exception
            MessageBox.Show("The Startup Program is Missing!", "Critical Component Not Found", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Builds a check editor around the current session and program objects and shows its selection
    ''' screen.
    ''' </summary>
    Private Sub CheckEditClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetupCheckEditor.Click
        Dim lo_Check As RenbeTix.Check.cCkEdit
        Dim lb_Response As Boolean

        lb_Response = clsCMain.ClearAllForms()
        If lb_Response = True Then
            lo_Check = New RenbeTix.Check.cCkEdit(Reports.AppState.Session, Reports.AppState.Program)
            lo_Check.ShowSelection()
        End If
    End Sub

    ''' <summary>
    ''' Modal direct-deposit organisation selector on a new instance.
    ''' </summary>
    Private Sub DirectDepositOrgClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetupDDOrg.Click
        Dim lfrm_DD As frmDDOrgSel
        Dim lb_Response As Boolean

        lb_Response = clsCMain.ClearAllForms()
        If lb_Response = True Then
            lfrm_DD = New frmDDOrgSel
            lfrm_DD.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Payroll mode opens the submitter dialog, and every other mode opens the 1099 transmitter
    ''' dialog. The wait cursor is set before either form is built.
    ''' </summary>
    Private Sub ElectronicFilingClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetupMMSubmitter.Click
        Dim lb_Response As Boolean
        Dim lfrm_Transmitter As frmMM1099Transmitter
        Dim lfrm_Submitter As frmMMSubmitter

        lb_Response = clsCMain.ClearAllForms()
        If lb_Response = True Then
            Cursor.Current = Cursors.WaitCursor
            If Reports.AppState.Program.ProgramMode = cEnum.ProgramMode.Payroll Then
                lfrm_Submitter = New frmMMSubmitter
                lfrm_Submitter.ShowDialog()
            Else
                lfrm_Transmitter = New frmMM1099Transmitter
                lfrm_Transmitter.ShowDialog()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Modal third-party designee form.
    ''' </summary>
    Private Sub ThirdPartyDesigneeClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetup3rdParty.Click
        Dim lb_Response As Boolean
        Dim lfrm_3rd As frmMain3rdPartyDesignee

        lb_Response = clsCMain.ClearAllForms()
        If lb_Response = True Then
            lfrm_3rd = New frmMain3rdPartyDesignee
            lfrm_3rd.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Modal paid-preparer form.
    ''' </summary>
    Private Sub PaidPreparerClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetupTaxFormPreparer.Click
        Dim lb_Response As Boolean
        Dim lfrm_Tax As frmMainPaidPreparer

        lb_Response = clsCMain.ClearAllForms()
        If lb_Response = True Then
            lfrm_Tax = New frmMainPaidPreparer
            lfrm_Tax.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Unlike most windows here, this one is parented to Reports.AppState.Session.fPrimary rather
    ''' than MainForm.
    ''' </summary>
    Private Sub EftpsRegistrationClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetupEFTPS.Click
        Dim lb_Response As Boolean
        Dim lfrm_Sel As frmMainEFTPSRegistrationSel

        lb_Response = clsCMain.ClearAllForms()
        If lb_Response = True Then
            lfrm_Sel = New frmMainEFTPSRegistrationSel
            lfrm_Sel.MdiParent = Reports.AppState.Session.fPrimary
            lfrm_Sel.Show()
        End If


    End Sub

    ''' <summary>
    ''' The invoice handlers each replace the mo_Invoice field with a new cInvoice bound to the
    ''' current session. The field therefore holds whichever invoice screen was opened last.
    ''' </summary>
    Private Sub ServiceBureauSetupClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetupInBureau.Click
        Dim lb_Response As Boolean

        lb_Response = clsCMain.ClearAllForms()
        If lb_Response = True Then
            mo_Invoice = New Invoice.cInvoice(Reports.AppState.Session)
            mo_Invoice.ShowServiceBureauSetup()
        End If
    End Sub

    ''' <summary>
    ''' Same field replacement, showing the master item selection.
    ''' </summary>
    Private Sub MasterItemSelClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetupInMasterList.Click
        Dim lb_Response As Boolean

        lb_Response = clsCMain.ClearAllForms()
        If lb_Response = True Then
            mo_Invoice = New Invoice.cInvoice(Reports.AppState.Session)
            mo_Invoice.ShowMasterItemSel()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, showing the default invoice setup.
    ''' </summary>
    Private Sub InvoiceDefaultSetupClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetupInDefault.Click
        Dim lb_Response As Boolean

        lb_Response = clsCMain.ClearAllForms()
        If lb_Response = True Then
            mo_Invoice = New Invoice.cInvoice(Reports.AppState.Session)
            mo_Invoice.ShowDefaultSetup()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern, showing the company invoice setup.
    ''' </summary>
    Private Sub InvoiceSetupClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSetupInCompany.Click
        Dim lb_Response As Boolean

        lb_Response = clsCMain.ClearAllForms()
        If lb_Response = True Then
            mo_Invoice = New Invoice.cInvoice(Reports.AppState.Session)
            mo_Invoice.ShowSetup()
        End If
    End Sub

    ''' <summary>
    ''' New timesheet selector each time, as an MDI child of the main form.
    ''' </summary>
    Private Sub TimeSheetSelClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuActDataTime.Click
        Dim lfrm As TimesheetSelectForm

        If clsCMain.ClearAllForms() = True Then
            lfrm = New TimesheetSelectForm
            lfrm.MdiParent = Reports.AppState.MainForm
            lfrm.Show()
        End If
    End Sub

    ''' <summary>
    ''' Reached from the Mode menu item or a double-click on lblMode. Payroll switches to Timesheet,
    ''' and any other mode switches to Payroll. No ClearAllForms check is made first.
    ''' </summary>
    Private Sub ToggleProgramModeClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMode.Click, lblMode.DoubleClick
        If Reports.AppState.Program.ProgramMode = cEnum.ProgramMode.Payroll Then
            clsPMain.SetProgramMode(cEnum.ProgramMode.Timesheet, True)
        Else
            clsPMain.SetProgramMode(cEnum.ProgramMode.Payroll, True)
        End If
    End Sub

    ''' <summary>
    ''' Opens a new labels form with the Em report identifier once forms are cleared.
    ''' </summary>
    Private Sub EmployeeLabelsClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim lfrm_Labels As frmSpLabels

        If clsCMain.ClearAllForms() = True Then
            lfrm_Labels = New frmSpLabels(cEnum.RpIdentifier.Em)
            lfrm_Labels.Show()
        End If
    End Sub

    ''' <summary>
    ''' Public, with no Handles clause. Opens labels with the Co identifier.
    ''' </summary>
    Public Sub mnuLabelsCo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim lfrm_Labels As frmSpLabels

        If clsCMain.ClearAllForms() = True Then
            lfrm_Labels = New frmSpLabels(cEnum.RpIdentifier.Co)
            lfrm_Labels.Show()
        End If

    End Sub

    ''' <summary>
    ''' Public, with no Handles clause. Opens labels with the Em identifier.
    ''' </summary>
    Public Sub mnuLabelsEm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim lfrm_Labels As frmSpLabels

        If clsCMain.ClearAllForms() = True Then
            lfrm_Labels = New frmSpLabels(cEnum.RpIdentifier.Em)
            lfrm_Labels.Show()
        End If

    End Sub
#End Region
End Class
End Namespace
