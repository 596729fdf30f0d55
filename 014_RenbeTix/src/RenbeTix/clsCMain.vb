Imports RenbeTix.Common
Imports RenbeTix.Database
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports Reports

Namespace RenbeTix
    Public Class clsCMain

        ''' <summary>
        ''' Closes every MDI child and reports whether all of them went. Returns False when any form
        ''' cancels its close, and the form stack is then left as it was.
        ''' </summary>
        Public Shared Function ClearAllForms() As Boolean

            ' MdiChildren returns a new array, so closing forms inside the loop does not disturb
            ' the iteration.
            For Each frmChild As Form In AppState.MainForm.MdiChildren
                ' Make sure that no form is minimized.
                If Not frmChild.Visible Then
                    frmChild.WindowState = FormWindowState.Minimized
                    frmChild.Visible = True
                End If
                ' Try to close the forms.
                frmChild.Close()
            Next
            ' If there are still forms open then some forms refused to be closed.
            If AppState.MainForm.MdiChildren.Length > 0 Then
                ClearAllForms = False
            Else
                ' The stack is cleared only once no child remains, so it never lists forms that
                ' are still open.
                AppState.FormStack.Clear()
                ClearAllForms = True
            End If

        End Function

        ''' <summary>
        ''' Saves the company mode, closes the company, and saves the user and the window state. It
        ''' does not end the process; LogOff calls EndApp after it.
        ''' </summary>
        Public Shared Sub Terminate(Optional ByVal ab_SkipBackup As Boolean = False)
            Dim p As New Drawing.Size

            ' Make sure that the window size is visible.
            p = AppState.MainForm.Size
            ' Shrinks the height by 20 and then enforces a minimum of 800 x 600. For example, 1024
            ' x 768 becomes 1024 x 748, and 700 x 500 becomes 800 x 600.
            p.Height = p.Height - 20
            If p.Height < 600 Then p.Height = 600
            If p.Width < 800 Then p.Width = 800
            AppState.MainForm.Size = p

            Cursor.Current = Cursors.WaitCursor

            ' Close the company.
            If AppState.Company.IsOpen Then
                ' The mode is written while the company is still open, since Close comes next.
                AppState.Company.SetCoSetting("Program", "Mode", AppState.Program.ProgramMode)
                AppState.Company.Close(ab_SkipBackup)
                If Not IsNothing(cVALSANEX.CurrentUser) Then
                    ' Clears the company link on the current user so it no longer points at a
                    ' closed company.
                    cVALSANEX.CurrentUser.IdCompany = 0
                End If
            End If

            ' A failure saving the user is ignored, so the window state below is still saved.
            Try
                ' Update the users file.
                AppState.User.Save(AppState.Program.Connection)
            Catch
            End Try

            ' Update the last opened window size and state.
            AppState.Program.OpeningState.Location = AppState.MainForm.Location
            ' The saved size is the one adjusted above, not the size the user last had.
            AppState.Program.OpeningState.Size = AppState.MainForm.Size
            AppState.Program.OpeningState.WindowState = AppState.MainForm.WindowState
            AppState.Program.OpeningState.Save()
        End Sub

        ''' <summary>
        ''' Closes all forms and the company, then repeats the logon for the configured security
        ''' type. If a child form refuses to close, nothing else happens and the company stays open.
        ''' </summary>
        Public Shared Sub LogOff()
            Dim frmPass As frmMainPassword
            Dim frmPassNew As frmMainPasswordNew
            Dim frmLogon As frmUserLogon
            Dim st_PW As String

            ' Close everything.
            If Not ClearAllForms() Then Exit Sub

            ' Close the company.
            If AppState.Company.IsOpen Then
                AppState.Company.SetCoSetting("Program", "Mode", AppState.Program.ProgramMode)
                AppState.Company.Close()
                If Not IsNothing(cVALSANEX.CurrentUser) Then
                    cVALSANEX.CurrentUser.IdCompany = 0
                End If
            End If

            ' Update the users file.
            AppState.User.Save(AppState.Program.Connection)

            ' Get the type of username/password security.
            Select Case CInt(AppState.Program.GetSetting("Program", "Authorization", "0"))
                Case SecurityType.RenbeTixComapny
                    ' The default administrator password has not been changed.
                    If AppState.User.LogonName = "Administrator" And AppState.User.Password = cGen.EncryptString("PASSWORD") Then
                        ' An Administrator still on the default password must set a new one; any
                        ' result other than Yes ends the program.
                        frmPassNew = New frmMainPasswordNew(PasswordType.Initialize)
                        frmPassNew.ShowDialog()
                        If frmPassNew.DialogResult <> Windows.Forms.DialogResult.Yes Then
                            ' Terminate runs before EndApp so the user and the window state are
                            ' saved first.
                            Terminate()
                            EndApp()
                        End If
                    Else
                        ' The user password for the user has been set.  Ask the user to logon.
                        frmLogon = New frmUserLogon
                        If Not frmLogon.Display Then
                            Terminate()
                            EndApp()
                        Else
                            ' Only after a successful logon is the session user set.
                            AppState.Session.User = AppState.User
                        End If
                    End If

                Case SecurityType.MainProgramPin
                    ' An empty Control setting means no PIN is set, and the prompt is skipped.
                    st_PW = Trim(CStr(AppState.Program.GetSetting("Program", "Control", "")))
                    If st_PW.Length <> 0 Then
                        frmPass = New frmMainPassword(PasswordType.Login, st_PW)
                        frmPass.ShowDialog()
                        ' Only a No result ends the program.
                        If frmPass.DialogResult = Windows.Forms.DialogResult.No Then
                            ' If the user does not enter the correct password exit.
                            Terminate()
                            EndApp()
                        End If
                    End If

            End Select
        End Sub

        ''' <summary>
        ''' Ends the program after LogOff has called Terminate.
        ''' </summary>
        Private Shared Sub EndApp()
            End
        End Sub

        ''' <summary>
        ''' Opens a company by database name or by id, depending on the caller. The new company
        ''' becomes current only after the version check, any updates, the PIN prompt and the
        ''' permission check have passed. A failure at any step closes the new database and leaves
        ''' the company already open as it was.
        ''' </summary>
        Friend Shared Function OpenCompany(ByVal ae_Caller As OpenCoCaller, Optional ByVal ai_IdNumber As Integer = 0, Optional ByVal ast_DbName As String = "") As OpenCoResults
            Dim ast_Message As String
            Dim st_Version As String
            Dim ai_LastFour As Integer
            Dim frmPass As frmMainPassword

            ' If the company is already open, exit.
            If AppState.Company.IsOpen AndAlso (AppState.Company.Id = ai_IdNumber Or AppState.Company.Database = ast_DbName) Then
                Return OpenCoResults.AlreadyOpen
            End If

            Dim cdb_Tmp As New CompanyData(AppState.Program.Connection)

            Select Case ae_Caller
                ' These callers open by database name; the next group opens by id. A caller in
                ' neither list leaves the database unopened and ends with FailedToOpen.
                Case OpenCoCaller.AuditReports, OpenCoCaller.AccessChangeBackup, OpenCoCaller.CheckIssue, OpenCoCaller.AccessChangeTemp, OpenCoCaller.ECoRestore, OpenCoCaller.DirectDeposit
                    If Not cdb_Tmp.Open_Co_ByDB(ast_DbName) Then
                        Return OpenCoResults.FailedToOpen
                    End If
                Case OpenCoCaller.StartPayroll, OpenCoCaller.BackupCo, OpenCoCaller.Options, OpenCoCaller.UserPermissions, OpenCoCaller.ProgramPermissions, OpenCoCaller.ECoRestart
                    If Not cdb_Tmp.Open_Co_ById(ai_IdNumber) Then
                        Return OpenCoResults.FailedToOpen
                    End If
            End Select

            If cdb_Tmp.IsOpen Then
                ' A restart takes the company as it is: no version check, no updates, no PIN and
                ' no permission check, and the session keeps the current permissions. A company
                ' already open is not closed here.
                If ae_Caller = OpenCoCaller.ECoRestart Then

                    ' Mark as company db open.
                    AppState.Company = cdb_Tmp
                    clsPMain.ShareSession()
                    AppState.Session.Co = New RenbeTix.Company.cCo
                    AppState.Session.Co.Name = AppState.Company.Name
                    AppState.Session.Co.Cmd = AppState.Company.Command
                    AppState.Session.Co.DateFormat = AppState.Company.DateFormat
                    AppState.Session.Permissions = AppState.Permissions

                    Return OpenCoResults.Open
                End If

                st_Version = cdb_Tmp.GetCoSetting("Identification", "Version", "")
                If IsBelowVersion(AppState.Program.Version, st_Version) Then
                    ast_Message = "The data for this company was created with RenbeTix Payroll version " & st_Version & ". "
                    ast_Message = ast_Message & "You are now using version " & AppState.Program.Version & ". You should update the program to the latest version "
                    ast_Message = ast_Message & "before accessing this company. If you continue the program may not function properly and "
                    ast_Message = ast_Message & "you many damage this company data base irrevocably! Do you want to continue?"
                    ' No is the default button, so pressing Enter declines to open.
                    If MessageBox.Show(ast_Message, "Version Conflict", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                        cdb_Tmp.Close()
                        If Not IsNothing(cVALSANEX.CurrentUser) Then
                            cVALSANEX.CurrentUser.IdCompany = 0
                        End If
                        Return OpenCoResults.VersionError   ' Cannot open the company.
                    End If
                End If
                ' AndAlso means OpenCo_Update only runs for data older than 3.09.2.04.
                If IsBelowVersion(st_Version, "3.09.2.04") AndAlso Not OpenCo_Update(cdb_Tmp, st_Version) Then
                    cdb_Tmp.Close()
                    If Not IsNothing(cVALSANEX.CurrentUser) Then
                        cVALSANEX.CurrentUser.IdCompany = 0
                    End If
                    Return OpenCoResults.VersionError   ' Cannot open the company.
                End If

                ' The PIN is asked for only when the program uses PIN security and the Company
                ' Password setting reads as True.
                If CInt(AppState.Program.GetSetting("Program", "Authorization", SecurityType.UserNamePassword)) = SecurityType.MainProgramPin AndAlso AppState.Program.GetSetting("Program", "Company Password", "0") Then
                    ast_Message = Trim(CStr(cdb_Tmp.GetCoSetting("Program", "Control", "")))
                    If ast_Message.Length <> 0 Then
                        frmPass = New frmMainPassword(PasswordType.Open, ast_Message, cdb_Tmp.Name)
                        frmPass.ShowDialog()

                        If frmPass.DialogResult <> Windows.Forms.DialogResult.Yes Then
                            ' If the user does not enter the correct password exit.
                            cdb_Tmp.Close(True)
                            If Not IsNothing(cVALSANEX.CurrentUser) Then
                                cVALSANEX.CurrentUser.IdCompany = 0
                            End If
                            Return OpenCoResults.Cancel
                        End If
                    End If
                End If

                ' Get the permission.
                Dim c_Perms As New cPermissions(AppState.Program.Connection, cdb_Tmp.Id, AppState.User.Id)

                ' AppState.Permissions takes the new company's permissions only once this check
                ' passes, so a failed check leaves the previous company's permissions in place.
                If c_Perms.Checked(UserPermission.OpenCompany) = True Then
                    AppState.Permissions = c_Perms

                    ' The previous company is closed only here, after every check has passed.
                    If AppState.Company.IsOpen Then
                        AppState.Company.SetCoSetting("Program", "Mode", AppState.Program.ProgramMode)
                        AppState.Company.Close()
                        If Not IsNothing(cVALSANEX.CurrentUser) Then
                            cVALSANEX.CurrentUser.IdCompany = 0
                        End If
                    End If
                    AppState.Company = cdb_Tmp
                    clsPMain.ShareSession()
                    ' Activate all tax and deduction linkages (PayCheck loads the flagged ones).
                    For li_Key As Integer = 0 To 280 : AppState.PermissionFlags(li_Key) = True : Next

                    ' Keeps the four most recent companies, newest in LastFour0, without
                    ' duplicates. With A, B, C, D, opening C gives C, A, B, D; opening a new E
                    ' gives E, A, B, C and drops D.
                    If AppState.Company.Id <> AppState.User.LastFour0 Then
                        ' The company has not been opened last, updated the
                        ' last four.
                        ai_LastFour = AppState.User.LastFour3
                        AppState.User.LastFour3 = AppState.User.LastFour2
                        AppState.User.LastFour2 = AppState.User.LastFour1
                        AppState.User.LastFour1 = AppState.User.LastFour0
                        AppState.User.LastFour0 = AppState.Company.Id
                        ' If the company was already in the list, these loops close the gap it
                        ' leaves. ai_LastFour, the entry pushed out by the shift, fills the last
                        ' slot and is set to 0 after its first use.
                        While AppState.User.LastFour2 = AppState.Company.Id
                            AppState.User.LastFour2 = AppState.User.LastFour3
                            AppState.User.LastFour3 = ai_LastFour
                            ai_LastFour = 0
                        End While
                        While AppState.User.LastFour3 = AppState.Company.Id
                            AppState.User.LastFour3 = ai_LastFour
                            ai_LastFour = 0
                        End While
                    End If
                    'Created the Current Co for this user.
                    AppState.Session.Co = New RenbeTix.Company.cCo
                    AppState.Session.Co.Name = AppState.Company.Name
                    AppState.Session.Co.Cmd = AppState.Company.Command
                    AppState.Session.Co.DateFormat = AppState.Company.DateFormat
                    AppState.Session.Permissions = AppState.Permissions

                    Return OpenCoResults.Open
                Else
                    ' If the company cannot be opened warn the user.
                    Select Case ae_Caller
                        ' Only these callers show a message; the others get NoPermission silently.
                        Case OpenCoCaller.BackupCo, OpenCoCaller.AccessChangeBackup, OpenCoCaller.AccessChangeTemp, OpenCoCaller.ECoRestore
                            MessageBox.Show("You do not have permission to open this company!  See your system administrator.", "No Permission", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End Select

                    cdb_Tmp.Close()
                    If Not IsNothing(cVALSANEX.CurrentUser) Then
                        cVALSANEX.CurrentUser.IdCompany = 0
                    End If
                    Return OpenCoResults.NoPermission

                End If
            End If

            Return OpenCoResults.FailedToOpen   ' Cannot open the company.
        End Function

        ''' <summary>
        ''' Checks eight consecutive permissions starting at a_Perm against the checkbox states in
        ''' a_Perms, which must hold at least eight entries. The result is taken from the current
        ''' user's permissions in AppState, not from a_Permissions.
        ''' </summary>
        Friend Shared Function CheckPermissions(ByVal a_Permissions As cPermissions, ByVal a_Perms() As Boolean, ByVal a_Perm As UserPermission) As Boolean
            Dim i_ModuleResults As Integer
            Dim b_Perm As Boolean

            ' The code is overwritten as each box is read, and only the final value counts: 1 and
            ' 2 give False, 3 and 4 give True. For example, box 0 unchecked and lacking sets 1,
            ' then box 1 checked and held sets 4, so the result is True.
            i_ModuleResults = 3   ' Start with everything set as true.
            For i As Integer = 0 To 7
                ' Adding i to the enum assumes the eight permissions of a module have consecutive
                ' values.
                b_Perm = AppState.Permissions.Checked(a_Perm + i)  'Uses the current user permissions
                If a_Perms(i) Then
                    ' If the checkbox is checked.
                    If Not b_Perm Then
                        ' The checkbox is checked and the user does not have permission.
                        i_ModuleResults = 2  ' The user must have least one permission.
                    ElseIf i_ModuleResults <> 2 Then
                        ' If no missing permission for the module has been found.
                        i_ModuleResults = 4  ' If at least one permission in the module
                    End If
                Else
                    ' If the checkbox is not checked.
                    If Not b_Perm AndAlso i_ModuleResults <> 4 Then
                        i_ModuleResults = 1 ' The user cannot have permission.
                    End If
                End If
            Next
            If i_ModuleResults = 1 Or i_ModuleResults = 2 Then
                CheckPermissions = False
            Else
                CheckPermissions = True
            End If
        End Function

        Private Shared Function OpenCo_Update(ByVal ado_co As CompanyData, ByVal as_Version As String) As Boolean
            Dim st_Message As String

            '=========================================================================================
            ' The system is being checked for updates.
            ' NOTE - Make sure that these updates are only done once for each company. 
            ' Version 3.1.0 of RenbeTix Payroll
            If as_Version < "3.08.1.02" Then
                cDbCompany.Update_08_1_02(ado_co.Connection)
                ado_co.SetCoSetting("Identification", "Version", "3.08.1.02")
            End If
            ' Version 3.1.4 of RenbeTix Payroll
            If as_Version < "3.08.1.04" Then
                cDbCompany.Update_08_1_04(ado_co.Connection)
                ado_co.SetCoSetting("Identification", "Version", "3.08.1.04")
            End If
            ' Version 3.1.5 of RenbeTix Payroll
            If as_Version < "3.08.1.05" Then
                cDbCompany.Update_08_1_05(ado_co.Connection)
                ado_co.SetCoSetting("Identification", "Version", "3.08.1.05")
            End If
            ' Version 3.1.12 of RenbeTix Payroll >> documents paths 13 and 14
            If as_Version < "3.08.1.12" Then
                cDbCompany.Update_08_1_12(ado_co.Connection)
                ado_co.SetCoSetting("Identification", "Version", "3.08.1.12")
            End If
            ' Version 3.2.0 of RenbeTix Payroll.
            If as_Version < "3.08.2.04" Then
                ' Change the data base path settings.
                cDbCommon.Update_08_2_04_Cm(AppState.Program.Connection)
                ' This step changes the program database, not the company database, using the
                ' company id and its folder name.
                cDbCommon.Update_08_2_04_Co(AppState.Program.Connection, ado_co.Id, CompanyData.ReadRemoteGuid(ado_co.Database))
                ado_co.SetCoSetting("Identification", "Version", "3.08.2.04")
            End If
            ' Version 3.2.2 of RenbeTix Payroll
            If as_Version < "3.08.2.05" Then
                cDbCompany.Update_08_2_05(ado_co.Connection)
                ado_co.SetCoSetting("Identification", "Version", "3.08.2.05")
            End If
            ' Version 3.2.4 of RenbeTix Payroll.
            If as_Version < "3.08.2.07" Then
                cDbCompany.Update_08_2_07(ado_co.Connection)
                ado_co.SetCoSetting("Identification", "Version", "3.08.2.07")
            End If

            ' Version 3.2.8 of RenbeTix Payroll.
            If as_Version < "3.08.2.11" Then
                cDbCompany.Update_08_2_11(ado_co.Connection)
                ado_co.SetCoSetting("Identification", "Version", "3.08.2.11")
            End If

            ' Version 3.3.14 of RenbeTix Payroll.
            If as_Version < "3.08.3.15" Then
                cDbCompany.Update_08_3_15(ado_co.Connection)
                ado_co.SetCoSetting("Identification", "Version", "3.08.3.15")
            End If

            ' Version 3.3.20 of RenbeTix Payroll.  Convert data for new retirement report.
            If as_Version < "3.08.3.21" Then
                cDbCompany.Update_08_3_21(ado_co.Connection)
                ado_co.SetCoSetting("Identification", "Version", "3.08.3.21")
            End If

            ' Version 4.0.3 of RenbeTix Payroll.  Convert for French and English 941.
            If as_Version < "3.08.4.04" Then
                cDbCompany.Update_08_4_04(ado_co.Connection)
                ado_co.SetCoSetting("Identification", "Version", "3.08.4.04")
            End If

            ' Version 4.1.1 Of RenbeTix Payroll.
            If as_Version < "3.09.1.02" Then
                cDbCompany.Update_09_1_02(ado_co.Connection)
                ado_co.SetCoSetting("Identification", "Version", "3.09.1.02")
            End If

            ' Version 4.2.1 Of RenbeTix Payroll.
            If as_Version < "3.09.2.02" Then
                cDbCompany.Update_09_2_02(ado_co.Connection)
                ado_co.SetCoSetting("Identification", "Version", "3.09.2.02")
            End If

            ' Version 4.2.2.04 of RenbeTix Payroll.
            If as_Version < "3.09.2.04" Then
                cDbCompany.Update_09_2_04(ado_co.Connection)
                ado_co.SetCoSetting("Identification", "Version", "3.09.2.04")
            End If

            ' The version is read back from the company, so a stamp that was not stored is caught
            ' here. Answering Yes opens the company with data still below 3.09.2.04.
            If IsBelowVersion(ado_co.GetCoSetting("Identification", "Version", ""), "3.09.2.04") Then
                st_Message = "The data for this company could not be updated.  Do you want to continue?"
                If MessageBox.Show(st_Message, "Update Data Base", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                    Return False
                End If
            End If
            '=========================================================================================
            Return True
        End Function

        ''' <summary>
        ''' Compares dotted versions part by part as numbers. A value that does not parse is compared
        ''' as text.
        ''' </summary>
        Private Shared Function IsBelowVersion(ByVal as_Version As String, ByVal as_Minimum As String) As Boolean
            Try
                Return New Version(as_Version) < New Version(as_Minimum)
            Catch ex As Exception
                Return as_Version < as_Minimum
            End Try
        End Function
    End Class
End Namespace
