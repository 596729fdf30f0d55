' Serves as the menu form of the Remote Data System. On load it shows the company name and a logo
' copied from the sign-in form, then fills the user fields if someone is signed in. Sign-in state
' lives in AppSession, and InitUsers rereads it after every sign-in or sign-out so the labels and
' the client group match that state. Both client links push this form onto
' AppState.Session.FormStack before opening the user selection or user edit form. A VB6-style
' shared default instance is kept through DefInstance.
Imports RenbeTix.Support
Imports RenbeTix.PSR
Imports Reports

Namespace RenbeTix
Public Class frmRmMenu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared default instance returned by DefInstance; it is set by the constructor or by the
    ''' property setter.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmRmMenu
    ''' <summary>
    ''' True only while the DefInstance getter runs New, which tells the constructor to register the
    ''' new form as the default instance.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                ' When the form is not created through DefInstance, it becomes the default only if
                ' its type declares the assembly entry point. Any exception here, such as a
                ' missing entry point, is swallowed so construction still goes on.
                Try
                    ' The first instance of the start-up form becomes the default instance
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call

    End Sub

    Public Shared Property DefInstance() As frmRmMenu
        Get
            ' Builds a new form when none exists or when the previous one was disposed, for
            ' example after it was closed.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmRmMenu()
                m_InitializingDefInstance = False
            End If
            Return m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmRmMenu)
            m_vb6FormDefInstance = Value
        End Set
    End Property

#End Region

    Private Sub frmRmMenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A temporary sign-in form is built only to copy its logo image, then disposed.
        Dim frm As New frmRmUserSignIn
        Picture.Image = frm.LogoPicture.Image
        frm.Dispose()
        txtCoName.Text = AppState.Session.Co.Name

        If Not AppSession.CurrentUserIsValid Then
            Dim sMsg As String = "You must sign-in in order to use the Remote Data System."
            MessageBox.Show(sMsg, "Sign-In Required", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            InitUsers() ' Set controls
        End If
    End Sub
    ''' <summary>
    ''' Toggles sign-in. A signed-in user is marked invalid with no dialog; otherwise the modal
    ''' sign-in form runs. Either way InitUsers then refreshes the controls from the resulting
    ''' state.
    ''' </summary>
    Private Sub SignInOut()
        If AppSession.CurrentUserValid Then
            AppSession.CurrentUserValid = False
        Else
            Dim frm As New frmRmUserSignIn
            frm.ShowDialog()
            frm.Dispose()
        End If
        InitUsers()
    End Sub
    ''' <summary>
    ''' When signed in, shows the current user's number and name and enables the client group.
    ''' Otherwise it shows None and Off Line and disables the same controls, so each branch sets
    ''' every one of them.
    ''' </summary>
    Private Sub InitUsers()
        If AppSession.CurrentUserValid Then
            txtCustomerNo.Text = AppSession.CurrentUser.CustomerNo.ToString
            txtName.Text = cGen.FormatName(cEnum.FormatName.CoLastNameOnly, AppSession.CurrentUser.FirstName, "", AppSession.CurrentUser.LastName, "", "")
            txtStatus.Text = "On Line"       ' Set status label
            lnkSignIn.Text = "Sign Out"
            grpClients.Enabled = True
            lblCustomerNo.Enabled = True
            txtCustomerNo.Enabled = True
            lblName.Enabled = True
            txtName.Enabled = True
            lblStatus.Enabled = True
            txtStatus.Enabled = True
        Else
            txtCustomerNo.Text = "None"
            txtName.Text = "None"
            txtStatus.Text = "Off Line"       ' Set status label
            lnkSignIn.Text = "Sign In"
            grpClients.Enabled = False
            lblCustomerNo.Enabled = False
            txtCustomerNo.Enabled = False
            lblName.Enabled = False
            txtName.Enabled = False
            lblStatus.Enabled = False
            txtStatus.Enabled = False
        End If
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub lnkClients_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkClients.LinkClicked
        ' Hides this menu and pushes it onto the shared form stack, then opens the user selection
        ' form non-modally inside the primary MDI window.
        Me.Visible = False
        AppState.Session.FormStack.Push(Me)
        Dim frm As New frmRmUserSel
        frm.MdiParent = AppState.Session.fPrimary
        frm.Show()
    End Sub

    Private Sub lnkAddClient_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkAddClient.LinkClicked
        Dim oRmUser As New cUser
        ' Initialize new user
        oRmUser.Permissions = UserPermissionType.AddCompanies
        oRmUser.Status = Status.Active
        oRmUser.Trial = False
        oRmUser.TrialEndDate = New DateTime(1753, 1, 1) ' Clear out
        oRmUser.UserType = UserType.Client

        ' This fields are set to those of the current administrator,
        ' for correct linkage and so they can do back-up, if necessary.
        oRmUser.IdParent = AppSession.CurrentUser.Id
        oRmUser.CustomerNo = AppSession.CurrentUser.CustomerNo
        ' The company's stored remote GUID links the new client to this company. New Guid throws
        ' if the setting is not valid GUID text.
        oRmUser.CoGUID = New Guid(AppState.Session.Co.GetSetting("Identification", "Remote GUID", ""))

        oRmUser.UserName = ""
        oRmUser.Password = "PASSWORD"
        oRmUser.Prefix = ""
        oRmUser.FirstName = ""
        oRmUser.LastName = ""
        oRmUser.Organization = ""
        oRmUser.Telephone = ""
        oRmUser.Email = ""

        Dim frm As frmRmUserMod
        ' Unlike the clients link, this one leaves the menu visible. It pushes the menu onto the
        ' form stack and runs the user edit form modally with the prefilled user.
        AppState.Session.FormStack.Push(Me)
        frm = New frmRmUserMod(oRmUser)
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub lnkSignIn_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSignIn.LinkClicked
        SignInOut()
    End Sub

#Region "           Help Topic"
    '=========================================================================================
    ' Procedure:    btnHelp_Click
    '=========================================================================================
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        DoHelpTopic()
    End Sub
    Private Sub frmRmMenu_HelpRequested(ByVal sender As Object, ByVal hlpEvent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops the help request from passing on to the parent, so only
        ' the RmRemote topic opens.
        hlpEvent.Handled = True
        DoHelpTopic()
    End Sub
    Private Sub DoHelpTopic()
        cGen.ShowHelpTopic(AppState.MainForm, "RmRemote")
    End Sub
#End Region

End Class
End Namespace
