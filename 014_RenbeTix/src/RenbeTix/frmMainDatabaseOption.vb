' Lets the user pick the folder for data shared by all companies, creates or reuses the common JET
' database there, and stores that folder in the persisted program settings. The form opens as an
' MDI child of the main form and is reached through a shared default instance. A successful OK
' clears the active company, saves the folder and closes the form, then rebuilds the common
' connection and reruns the main initialization.
Option Strict On
Option Explicit On  

Imports RenbeTix.Common
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Database

Namespace RenbeTix
    Partial Public Class frmMainDatabaseOption

        ''' <summary>
        ''' Shared default instance handed out by DefInstance; it is replaced with a fresh form once
        ''' the old one has been disposed.
        ''' </summary>
        Private Shared mo_DefInstance As frmMainDatabaseOption
        ''' <summary>
        ''' True only while DefInstance's getter is constructing a form, so the constructor knows to
        ''' register that form as the default instance.
        ''' </summary>
        Private Shared mb_InstancePtrInUse As Boolean

        Public Sub New()
            MyBase.New()

            ' A new form becomes the default only if none is registered and it is being built by
            ' DefInstance, or if its type declares the assembly's entry point; other callers get
            ' an independent form. Any exception from the entry-point lookup is swallowed, which
            ' leaves the default unset.
            If mo_DefInstance Is Nothing Then
                If mb_InstancePtrInUse Then
                    mo_DefInstance = Me
                Else
                    Try
                        If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                            mo_DefInstance = Me
                        End If
                    Catch
                    End Try
                End If
            End If

            'This call is required by the Windows Form Designer.
            InitializeComponent()

            ' Every instance, default or not, opens as an MDI child of the application's main
            ' form.
            Me.MdiParent = AppState.MainForm

        End Sub

#Region " Constructor Hack "
        Public Shared Property DefInstance() As frmMainDatabaseOption
            Get
                ' Example: after the user closes the form, IsDisposed is True, so the next access
                ' builds and returns a new form instead of the closed one.
                If mo_DefInstance Is Nothing OrElse mo_DefInstance.IsDisposed Then
                    mb_InstancePtrInUse = True
                    mo_DefInstance = New frmMainDatabaseOption
                    mb_InstancePtrInUse = False
                End If
                Return mo_DefInstance
            End Get
            Set(ByVal Value As frmMainDatabaseOption)
                mo_DefInstance = Value
            End Set
        End Property
#End Region

        Private Sub btnJET_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJET.Click
            Dim obrFolder As New cFolderBrowser
            obrFolder.Description = "Select a folder for the data that is common to all companies."
            obrFolder.ShowDialog()
            ' An empty path counts as a cancelled dialog and leaves the text box unchanged.
            If obrFolder.DirectoryPath <> "" Then
                Me.txtJET.Text = obrFolder.DirectoryPath
            End If
        End Sub

        Private Sub frmMainDatabaseOption_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
            Me.txtJET.Text = AppState.Program.Persisted.JETCommonFolder
        End Sub

        Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
            Dim n_Status As cEnum.Status
            Dim cmn As cDbCommon
            Dim s_Dir As String

            ' If the persisted settings cannot be saved, only the UAC notice is shown, and the
            ' company, user and folder stay as they were.
            If Not AppState.Program.SavePersistedData Then
                With New frmUACNotice(AppState.Session.fPrimary)
                    .ShowDialog()
                End With

            Else
                'Set up working user info
                AppState.Company.SetActive(False)
                ' The company is deactivated and the current user's company id is set to zero
                ' before the folder is checked, so both changes apply even when the folder is
                ' rejected or database creation fails.
                If Not IsNothing(cVALSANEX.CurrentUser) Then cVALSANEX.CurrentUser.IdCompany = 0

                'Validate folder name
                s_Dir = Me.txtJET.Text.Trim

                ' A folder that fails CheckDir skips creation entirely, and this method shows no
                ' message for it.
                If cGen.CheckDir(s_Dir) Then
                    cmn = New cDbCommon
                    Select Case cmn.CreateJET(s_Dir)
                        Case cDbCommon.CommonDataReturnCode.Success
                            AppState.Program.Persisted.JETCommonFolder = s_Dir
                            AppState.Program.SavePersistedData()
                            Me.Close()
                            n_Status = cEnum.Status.success

                        ' An existing database is reused, not treated as an error: the folder is
                        ' stored and the outcome counts as success, the same as a fresh creation.
                        Case cDbCommon.CommonDataReturnCode.ExistingDatabase
                            MessageBox.Show("An existing database for RenbeTix Payroll 2009 was found.", "Common Database Exists", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            AppState.Program.Persisted.JETCommonFolder = s_Dir
                            AppState.Program.SavePersistedData()
                            Me.Close()
                            n_Status = cEnum.Status.success
                        Case cDbCommon.CommonDataReturnCode.ComponentMissing
                            MessageBox.Show("Unable to initialize the database because a critical component is missing.", "Component Missing", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            n_Status = cEnum.Status.Err
                        Case cDbCommon.CommonDataReturnCode.InitializationFailed
                            MessageBox.Show("Unable to initialize the database", "Initialization Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            n_Status = cEnum.Status.Err
                        Case Else
                            MessageBox.Show("Unable to initialize the database.")
                            n_Status = cEnum.Status.Err
                    End Select
                End If

                ' Reconnecting and reinitializing run only after the new folder has been saved to
                ' the persisted settings and the form has been closed.
                If n_Status = cEnum.Status.success Then
                    AppState.Program.SetCmnConnection()
                    clsPMain.Init()
                End If
            End If

        End Sub

        Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
            Me.Close()
        End Sub

        Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelp.Click
            ShowHelp()
        End Sub

        ''' <summary>
        ''' Marks F1 as handled so the default help handling does not also run, then shows the same
        ''' topic as the Help button.
        ''' </summary>
        Private Sub frmMainDatabaseOption_HelpRequested(ByVal sender As Object, ByVal hlpev As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
            hlpev.Handled = True
            ShowHelp()
        End Sub

        Private Sub ShowHelp()
            cGen.ShowHelpTopic(AppState.MainForm, "SysCommonData")
        End Sub

    End Class

End Namespace
