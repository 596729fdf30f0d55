' Lets the user choose how the program is protected: no password, a user logon, or system and
' company passwords. Load reads the stored choice into the radio buttons and check boxes, and
' every later change sets a shared flag. OK checks the choice and stamps every company in the
' database with it through ProcessCompanies. It may then ask for a new user or system password,
' and only after that does it save the program settings and re-initialise. If that password dialog
' is not answered Yes, the companies are stamped back with the option read at load time.
#Region " Imports "

Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cGen
Imports System.Windows.Forms.DialogResult
Imports System.Resources
Imports Reports

#End Region

Namespace RenbeTix
Public Class frmMainPasswordOption

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Member Variables"

#Region " Password Options "
    ''' <summary>
    ''' The option read at load time, used to restore the companies when a required new password is
    ''' not set.
    ''' </summary>
    Dim mintOptionAuthorization As PasswordOption
    ''' <summary>
    ''' True once any radio button or check box changes; OK does no processing while it is False.
    ''' </summary>
    Dim msngChanged As Boolean
#End Region

#End Region

#Region " Event Procedures "

    ''' <summary>
    ''' The password check boxes can only be used under the password option, and the logon label
    ''' only under the logon option.
    ''' </summary>
    Private Sub rdoCheckedChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoNone.CheckedChanged, rdoLogon.CheckedChanged, rdoPassword.CheckedChanged
        Me.chkPasswordSystem.Enabled = Me.rdoPassword.Checked
        Me.chkPasswordCompany.Enabled = Me.rdoPassword.Checked
        Me.lblLogon.Enabled = Me.rdoLogon.Checked
        Me.msngChanged = True
    End Sub

    ''' <summary>
    ''' Setting the controls here fires the change handlers and sets the flag, so the flag is reset
    ''' at the end. The logon option can be chosen only when the program has the Users feature.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If AppState.Program.Feature(ProgramFeature.Users) Then
            Me.rdoLogon.Enabled = True
        Else
            Me.rdoLogon.Enabled = False
        End If

        ' When the setting is missing, "1" is used. Any value other than PasswordRequired or
        ' LogonRequired selects None.
        Me.mintOptionAuthorization = AppState.Program.GetSetting("Program", "Authorization", "1")
        Select Case Me.mintOptionAuthorization
            Case PasswordOption.PasswordRequired
                Me.rdoPassword.Checked = True
            Case PasswordOption.LogonRequired
                Me.rdoLogon.Checked = True
            Case Else 'PasswordOption.None
                Me.rdoNone.Checked = True
        End Select

        ' Unless stored otherwise, the system password is off and company passwords are on.
        Me.chkPasswordSystem.Checked = AppState.Program.GetSetting("Program", "System Password", "False")
        Me.chkPasswordCompany.Checked = AppState.Program.GetSetting("Program", "Company Password", "True")

        'Changes have not been made
        Me.msngChanged = False

    End Sub

    ''' <summary>
    ''' The password option with neither check box ticked is refused before anything is written.
    ''' After a successful save, Init runs and the form closes.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim frmMainPasswordNew As frmMainPasswordNew
        Dim intOption As PasswordOption

        'Check if all passwords are cleared.
        If Me.rdoPassword.Checked Then
            intOption = PasswordOption.PasswordRequired
            If Not Me.chkPasswordSystem.Checked And Not Me.chkPasswordCompany.Checked Then
                MessageBox.Show("You have selected the option to use passwords but have not elected to use either company passwords or a system password.", "No Password Requirement", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        ElseIf Me.rdoLogon.Checked Then
            intOption = PasswordOption.LogonRequired
        Else
            intOption = PasswordOption.None
        End If

        ' Without a change, OK only closes the form, so the companies and settings are left
        ' untouched.
        If Me.msngChanged Then

            ' Companies are stamped before any new-password dialog below. If that dialog is not
            ' answered Yes, the program setting is not saved, the companies are stamped back with
            ' the option it still holds, and this form stays open.
            ProcessCompanies(intOption)

            Select Case intOption

                Case PasswordOption.LogonRequired
                    ' ProcessCompanies reopens the company that was current, so it is closed again
                    ' here and the user's company id is cleared before the user is saved.
                    If AppState.Company.IsOpen Then
                        AppState.Company.CloseCompany(False)
                        If Not IsNothing(cVALSANEX.CurrentUser) Then
                            cVALSANEX.CurrentUser.IdCompany = 0
                        End If
                    End If
                    AppState.User.Save(AppState.Program.Connection)

                    ' Only when the signed-in user still has the logon name "Administrator" and
                    ' the encrypted literal password must a new user password be entered.
                    ' Otherwise the choice is saved directly and the user is logged off.
                    If AppState.User.LogonName = "Administrator" And AppState.User.Password = EncryptString("PASSWORD") Then

                        frmMainPasswordNew = New frmMainPasswordNew(PasswordType.User)
                        frmMainPasswordNew.ShowDialog()
                        If frmMainPasswordNew.DialogResult = Windows.Forms.DialogResult.Yes Then
                            'Remember our choice.
                            AppState.Program.SaveSetting("Program", "Authorization", intOption)
                            clsPMain.Init()
                            Me.Close()
                        Else
                            ProcessCompanies(Me.mintOptionAuthorization)
                        End If
                        frmMainPasswordNew.Dispose()

                    Else
                        'Remember our choice.
                        AppState.Program.SaveSetting("Program", "Authorization", intOption)
                        clsPMain.Init()
                        Me.Close()
                        ' LogOff runs after the setting is saved and this form is closed, so the
                        ' next sign-on sees the new option.
                        clsCMain.LogOff()
                    End If

                Case PasswordOption.PasswordRequired
                    'First check if passwords can be set, were passwords on before?
                    If chkPasswordSystem.Checked Then
                        If AppState.Company.IsOpen Then
                            AppState.Company.CloseCompany(False)
                            If Not IsNothing(cVALSANEX.CurrentUser) Then
                                cVALSANEX.CurrentUser.IdCompany = 0
                            End If
                        End If
                        ' A new system password is asked for only when the "Control" setting is
                        ' empty. If one is already stored, the settings are saved and the user is
                        ' logged off instead.
                        If AppState.Program.GetSetting("Program", "Control", "") = "" Then
                            frmMainPasswordNew = New frmMainPasswordNew(PasswordType.System)
                            frmMainPasswordNew.ShowDialog()
                            If frmMainPasswordNew.DialogResult = Windows.Forms.DialogResult.Yes Then
                                'Remember our choice.
                                AppState.Program.SaveSetting("Program", "Authorization", intOption)
                                AppState.Program.SaveSetting("Program", "System Password", Me.chkPasswordSystem.Checked)
                                AppState.Program.SaveSetting("Program", "Company Password", Me.chkPasswordCompany.Checked)
                                clsPMain.Init()
                                Me.Close()
                            Else
                                ProcessCompanies(Me.mintOptionAuthorization)
                            End If
                            frmMainPasswordNew.Dispose()
                        Else
                            'Remember our choice.
                            AppState.Program.SaveSetting("Program", "Authorization", intOption)
                            AppState.Program.SaveSetting("Program", "System Password", Me.chkPasswordSystem.Checked)
                            AppState.Program.SaveSetting("Program", "Company Password", Me.chkPasswordCompany.Checked)
                            clsPMain.Init()
                            Me.Close()
                            clsCMain.LogOff()
                        End If
                    Else
                        'Remember our choice.
                        AppState.Program.SaveSetting("Program", "Authorization", intOption)
                        AppState.Program.SaveSetting("Program", "System Password", Me.chkPasswordSystem.Checked)
                        AppState.Program.SaveSetting("Program", "Company Password", Me.chkPasswordCompany.Checked)
                        clsPMain.Init()
                        Me.Close()
                    End If
                    ' This reminder appears whenever company passwords are ticked, even if the
                    ' system password dialog above was not answered Yes and the form stays open.
                    If chkPasswordCompany.Checked Then
                        Dim strMessage As String
                        strMessage = "To enter or change a company password, first open the company and then select the Setup menu, Password, and Company."
                        MessageBox.Show(strMessage, "Company Password", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If

                Case Else
                    'Remember our choice.
                    AppState.Program.SaveSetting("Program", "Authorization", intOption)
                    clsPMain.Init()
                    Me.Close()

            End Select

        Else
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Writes the given option and the program GUID into every company's settings, then reopens the
    ''' company that was current before. OK calls it a second time, with the load-time option, to
    ''' undo the first call.
    ''' </summary>
    Private Sub ProcessCompanies(ByVal intOption As PasswordOption)
        'Purpose: process all companies that are in the current database with the passwords and lock options.

        Dim strGuid As String
        Dim objCommand As OleDb.OleDbCommand
        Dim objReader As OleDb.OleDbDataReader
        Dim intResult As OpenCoResults
        Dim intIdCo() As Integer = New Integer() {}
        Dim intCount As Integer
        Dim intIdCu As Integer

        Cursor.Current = Cursors.WaitCursor

        ' The GUID comes from the session settings store and is copied unchanged into each
        ' company.
        strGuid = AppState.Session2.SettingsStore.GetSetting("Program", "GUID", "")

        ' The ids are read first and the connection is closed before any company is opened one by
        ' one below.
        AppState.Program.Connection.Open()

        objCommand = New OleDb.OleDbCommand
        objCommand.Connection = AppState.Program.Connection
        objCommand.CommandText = "SELECT Id FROM aCompany"
        objReader = objCommand.ExecuteReader

        'Loop for each company.
        intCount = -1
        Do While objReader.Read

            'Increase our array for ID fields.
            intCount += 1
            ' The array grows by one per row. For three companies, the upper bound ends at 2.
            ReDim Preserve intIdCo(intCount)

            'Get the ID of the next company.
            intIdCo(intCount) = CType(objReader("Id"), Integer)

        Loop

        objReader.Close()

        AppState.Program.Connection.Close()

        ' With no companies, the upper bound is -1, so the progress maximum is clamped to 0 and
        ' the loop below does not run. With three companies, the maximum is 2 and updates go 0, 1,
        ' 2.
        AppState.MainForm.ProgressStart("Processing:", Math.Max(intIdCo.GetUpperBound(0), 0))

        ' The current company's id is kept so it can be reopened after the loop.
        intIdCu = AppState.Company.Id


        'Loop for each company.
        For intCount = 0 To intIdCo.GetUpperBound(0)

            'Progress updating
            AppState.MainForm.ProgressUpdate(intCount, "")

            ' Companies that open neither normally nor read-only under a password are skipped and
            ' keep their old settings.
            intResult = clsCMain.OpenCompany(OpenCoCaller.PasswordSave, intIdCo(intCount), "")

            If intResult = OpenCoResults.Open Or intResult = OpenCoResults.ReadOnlyPassword Then

                'Save the lock option and Global ID values.
                AppState.Company.SaveSetting("Identification", "Lock Option", CType(intOption, String))
                AppState.Company.SaveSetting("Identification", "GUID", strGuid)

                'Close the company
                AppState.Company.CloseCompany(True)

                If Not IsNothing(cVALSANEX.CurrentUser) Then
                    cVALSANEX.CurrentUser.IdCompany = 0
                End If
            End If
        Next  'Company loop.

        AppState.MainForm.ProgressEnd()

        ' Reopened with the Password caller, which differs from the PasswordSave caller used in
        ' the loop.
        clsCMain.OpenCompany(OpenCoCaller.Password, intIdCu, "")

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        'Close this form.
        Me.Close()

    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        ShowHelp()

    End Sub

    Private Sub FrmMainPasswordOption_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        ' Marking the event handled stops the form's default help, so only the "SysPassword" topic
        ' is shown.
        hlpevent.Handled = True

        ShowHelp()

    End Sub

    Private Sub ShowHelp()

        ShowHelpTopic(AppState.MainForm, "SysPassword")

    End Sub

    ''' <summary>
    ''' Any check box change counts as a change, so OK will reprocess the companies even if the box
    ''' is ticked back.
    ''' </summary>
    Private Sub Other_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPasswordCompany.CheckedChanged, chkPasswordSystem.CheckedChanged
        'Purpose: changes have been made.

        Me.msngChanged = True

    End Sub

#End Region

End Class
End Namespace
