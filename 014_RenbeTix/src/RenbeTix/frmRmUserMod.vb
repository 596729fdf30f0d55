' Edits or adds one remote client user record in a modal dialog. The load handler copies the
' passed-in user into the controls. The OK handler validates them, writes any changed values back
' into that same user object, and calls the session service to add it (Id 0) or modify it. When
' the email box is checked, EmailNotify builds a sign-in message and sends it through an SMTP
' client configured from registry and company settings, asking for any missing settings first. A
' failed save of an existing user restores its earlier field values, and every close pops one
' entry off the session form stack.
Option Explicit On


Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cGen
Imports Reports


Namespace RenbeTix
Public Class frmRmUserMod
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The user being edited. An Id of 0 marks a new record, and that decides add versus modify,
    ''' password generation, the default of the email box and whether the reset link shows.
    ''' btnOK_Click overwrites its fields with the control values before the service call.
    ''' </summary>
    Private mew_User As About.PSR.cUser
    ''' <summary>
    ''' Shows error icons beside txtUserName and txtLastName; the TextChanged handlers clear them
    ''' again on the next edit.
    ''' </summary>
    Private mex_Error As New ErrorProvider


#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Load and OK both read mew_User without a check, so the argument must not be Nothing.
    ''' </summary>
    Public Sub New(ByVal ao_User As About.PSR.cUser)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        mew_User = ao_User

    End Sub

#End Region

    '****************************************************************************************** ' 
    Private Sub frmRmUserMod_Load _
    (ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles MyBase.Load

        ' The company name comes from the session rather than from the user, and nothing in this
        ' form writes it back.
        txtCoName.Text = AppState.Session2.CompanyFormats.Name
        txtUserName.Text = mew_User.UserName

        cboPrefix.Text = mew_User.Prefix
        txtFirstName.Text = mew_User.FirstName
        txtLastName.Text = mew_User.LastName

        txtOrganization.Text = mew_User.Organization
        txtTelephone.Text = mew_User.Telephone
        txtEmail.Text = mew_User.Email

        ' A new user (Id 0) has no password to reset, so the link is hidden and the email box
        ' starts checked. By default a password is then generated and the sign-in details are
        ' mailed. An existing user starts unchecked, so saving an edit sends no mail unless the
        ' box is ticked.
        If mew_User.Id = 0 Then
            lnkPasswordReset.Visible = False
            chkEmail.Checked = True
        Else
            lnkPasswordReset.Visible = True
            chkEmail.Checked = False
        End If

    End Sub
    '****************************************************************************************** ' 
    Private Sub btnOK_Click _
    (ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles btnOK.Click

        Dim and_Result As PSR.Result
        Dim ado_User As About.PSR.cUser = New About.PSR.cUser
        Dim ab_Prop As Boolean

        ' Only the user name and last name are required. The checks run in order and stop at the
        ' first failure, which leaves focus on that box and the dialog open.
        If txtUserName.Text.Trim.Length = 0 Then
            mex_Error.SetError _
            (txtUserName, "Blank User Name")
            MessageBox.Show _
            ("You must enter user name.", "Blank User Name", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtUserName.Focus()
            Return
        End If

        ' IsNumeric rejects names that parse as a number, for example "1234", while "ab12" passes.
        ' The check repeats the one in txtUserName_Validating, because that handler does not set
        ' e.Cancel.
        If IsNumeric(txtUserName.Text) Then
            mex_Error.SetError(txtUserName, "Invalid User Name")
            MessageBox.Show _
            ("The user name must contain at least one alphabetic character.", "Invalid User Name", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtUserName.Focus()
            Return
        End If

        If txtLastName.Text.Trim.Length = 0 Then
            mex_Error.SetError _
            (txtLastName, "Blank Last Name")
            MessageBox.Show _
            ("You must enter a last name.", "Blank Last Name", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtLastName.Focus()
            Return
        End If

        ' The wait cursor covers the service call below and is reset before any message box
        ' appears.
        Cursor.Current = Cursors.WaitCursor

        ' ab_Prop records whether any field differs from the stored value; an existing user with
        ' no differences skips the service call entirely.
        ab_Prop = False

        ' For an existing user, ado_User receives the values as they were before this edit. They
        ' are passed to User_Modify as the old state and copied back into mew_User if the save
        ' fails. For a new user, ado_User stays a blank object that is never read.
        If mew_User.Id <> 0 Then
            CopyUserFields(mew_User, ado_User)
        End If

        ' Comparisons use the raw text, so a trailing space typed into a box counts as a change
        ' and is saved untrimmed; only the emptiness checks above trim.
        If mew_User.UserName <> txtUserName.Text Then
            mew_User.UserName = txtUserName.Text
            ab_Prop = True
        End If
        If mew_User.Prefix <> cboPrefix.Text Then
            mew_User.Prefix = cboPrefix.Text
            ab_Prop = True
        End If
        If mew_User.FirstName <> txtFirstName.Text Then
            mew_User.FirstName = txtFirstName.Text
            ab_Prop = True
        End If
        If mew_User.LastName <> txtLastName.Text Then
            mew_User.LastName = txtLastName.Text
            ab_Prop = True
        End If
        If mew_User.Organization <> txtOrganization.Text Then
            mew_User.Organization = txtOrganization.Text
            ab_Prop = True
        End If
        If mew_User.Telephone <> txtTelephone.Text Then
            mew_User.Telephone = txtTelephone.Text
            ab_Prop = True
        End If
        If mew_User.Email <> txtEmail.Text Then
            mew_User.Email = txtEmail.Text
            ab_Prop = True
        End If

        ' New users always go through User_Add, whatever ab_Prop says.
        If mew_User.Id = 0 Then
            ' A client told by email gets a password of its own, to be changed at the first sign-in.
            If chkEmail.Checked Then
                ' The password is set only when the email box is checked; otherwise
                ' mew_User.Password keeps whatever value it already had.
                mew_User.Password = cVALSANEX_Support.GenerateRandomPassword()
                mew_User.ForceChange = True
            End If
            and_Result = AppSession.Service.User_Add(mew_User)
        Else
            If ab_Prop = True Then
                and_Result = AppSession.Service.User_Modify(ado_User, mew_User)
            Else
                ' An unchanged existing user counts as success, so the success branch below still
                ' runs, including the mail step if the box was checked.
                and_Result = PSR.Result.OK
            End If
        End If

        Cursor.Current = Cursors.Default

        Dim as_Message As String
        Dim ase_Authentication As String

        ' Any result other than the four handled leaves the sub without a message or a
        ' DialogResult, so the dialog stays open.
        Select Case and_Result

            Case PSR.Result.DuplicateUserName

                as_Message = _
                "The client could not be added because the user name is " & _
                "already associated with another user. Enter a different " & _
                "user name."
                MessageBox.Show _
                (as_Message, "Duplicate User Name", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' An existing user's fields are restored from ado_User so the object again holds
                ' the values it had before this edit. A new user keeps the typed values, which
                ' stay in the boxes for correction.
                If mew_User.Id <> 0 Then CopyUserFields(ado_User, mew_User)
                txtUserName.Focus()
                Return

            Case PSR.Result.Failed

                as_Message = _
                "The client could not be added or modified."
                MessageBox.Show _
                (as_Message, "Access Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Same restore as for a duplicate name, but focus is left where it was.
                If mew_User.Id <> 0 Then CopyUserFields(ado_User, mew_User)
                Return

            ' The mail step runs after the record is stored, so a mail problem only changes the
            ' text shown and the dialog still closes with OK.
            Case PSR.Result.AddedOK

                as_Message = ""
                If chkEmail.Checked Then

                    ' EmailNotify returns one of the fixed strings "Sent", "No Server", "No From",
                    ' "No To" or "Failed". Each becomes a sentence appended to the confirmation,
                    ' with "Failed" taking the last branch.
                    ase_Authentication = EmailNotify()
                    If ase_Authentication = "Sent" Then
                        as_Message = _
                        "An email notification was sent to the client."
                    ElseIf ase_Authentication = "No From" Then
                        as_Message = _
                        "The email notification could not be sent because there is no " & _
                        "'From' address. Check the company setup, 'Settings' tab."
                    ElseIf ase_Authentication = "No To" Then
                        as_Message = _
                        "The email notification could not be sent because there is no " & _
                        "email address."
                    ElseIf ase_Authentication = "No Server" Then
                        as_Message = _
                        "The email notification could not be sent. " & _
                        "This could be because the SMTP server needs to be identified or " & _
                        "because the authentication is incorrect."
                    Else
                        as_Message = _
                        "The email notificaition failed."
                    End If

                End If

                ' With the box unchecked, as_Message is still empty here, so the confirmation is
                ' just the first sentence.
                as_Message = _
                "This client has been added to the system. " & _
                as_Message
                MessageBox.Show _
                (as_Message, "Client Added", MessageBoxButtons.OK, MessageBoxIcon.Information)
                DialogResult = DialogResult.OK
                Exit Sub

            ' PSR.Result.OK arrives here when nothing changed on an existing user, so an unchanged
            ' save still closes with OK and can still send mail.
            Case PSR.Result.OK, PSR.Result.ModifiedOK

                as_Message = ""
                If chkEmail.Checked Then

                    ' Same mapping as the add branch; both branches need the same change if
                    ' EmailNotify gains a new return value.
                    ase_Authentication = EmailNotify()
                    If ase_Authentication = "Sent" Then
                        as_Message = _
                        "An email notification was sent to the client."
                    ElseIf ase_Authentication = "No From" Then
                        as_Message = _
                        "The email notification could not be sent because there is no " & _
                        "'From' address. Check the company setup, Contact tab."
                    ElseIf ase_Authentication = "No To" Then
                        as_Message = _
                        "The email notification could not be sent because there is no " & _
                        "email address."
                    ElseIf ase_Authentication = "No Server" Then
                        as_Message = _
                        "The email notification could not be sent. " & _
                        "This could be because the SMTP server needs to be identified or " & _
                        "because the authentication is incorrect."
                    Else
                        as_Message = _
                        "The email notificaition failed."
                    End If

                End If

                as_Message = _
                "This client has been successfully updated. " & _
                as_Message
                MessageBox.Show _
                (as_Message, "Client Updated", MessageBoxButtons.OK, MessageBoxIcon.Information)
                DialogResult = DialogResult.OK
                Exit Sub

        End Select

    End Sub
    '****************************************************************************************** ' 
    Private Sub CopyUserFields(ByVal ao_From As About.PSR.cUser, ByVal ao_To As About.PSR.cUser)

        ' Copies the seven editable fields from ao_From into ao_To and leaves Id, Password,
        ' ForceChange and CustomerNo alone. btnOK_Click uses it both to snapshot the stored values
        ' before an edit and to put them back after a failed save.
        ao_To.UserName = ao_From.UserName
        ao_To.Prefix = ao_From.Prefix
        ao_To.FirstName = ao_From.FirstName
        ao_To.LastName = ao_From.LastName
        ao_To.Organization = ao_From.Organization
        ao_To.Telephone = ao_From.Telephone
        ao_To.Email = ao_From.Email

    End Sub
    '****************************************************************************************** ' 
    Private Sub btnCancel_Click _
    (ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles btnCancel.Click

        ' Setting DialogResult on a modally shown form closes it, which also raises the Closing
        ' handler that pops the form stack.
        DialogResult = DialogResult.Cancel

    End Sub
    '****************************************************************************************** ' 
    Private Sub KeyPressEventHandler _
    (ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.KeyPressEventArgs) _
    Handles txtUserName.KeyPress, _
    cboPrefix.KeyPress, _
    txtFirstName.KeyPress, _
    txtLastName.KeyPress, _
    txtOrganization.KeyPress, _
    txtTelephone.KeyPress, _
    txtEmail.KeyPress

        'To prevent the enter 'Ding', translate the carriage 
        'return into a tab, then kill it.
        If _
        Convert.ToInt32(e.KeyChar) = 13 And _
        AppState.Session2.User.Setting_TabOnEnter Then
            ' The test uses And rather than AndAlso, so the session setting is read on every key
            ' press, not only on Enter. With the setting off, Enter reaches the control unchanged.
            SendTab()
            e.Handled = True
        End If

    End Sub
    '****************************************************************************************** ' 
    Private Sub cboPrefix_Validating _
    (ByVal sender As Object, _
    ByVal e As System.ComponentModel.CancelEventArgs) _
    Handles cboPrefix.Validating

        ' The setting is read from the session at validation time, so a change to it applies
        ' without reopening the form. ProperNoun rewrites the prefix text as the box loses focus.
        If AppState.Session2.User.Setting_AutoCapitals Then
            CType(sender, Windows.Forms.ComboBox).Text = ProperNoun(CType(sender, Windows.Forms.ComboBox).Text)
        End If

    End Sub
    '****************************************************************************************** ' 
    Private Sub txtPersonData_Validating _
    (ByVal sender As Object, _
    ByVal e As System.ComponentModel.CancelEventArgs) _
    Handles _
    txtFirstName.Validating, _
    txtLastName.Validating, _
    txtOrganization.Validating

        ' One handler serves first name, last name and organization, and sender is cast to
        ' TextBox, so only text boxes may be added to its Handles list. User name and email are
        ' not listed, so their case is kept.
        If AppState.Session2.User.Setting_AutoCapitals Then
            CType(sender, TextBox).Text = ProperNoun(CType(sender, TextBox).Text)
        End If

    End Sub
    '****************************************************************************************** ' 
    Private Sub txtTelephone_Validating _
    (ByVal sender As Object, _
    ByVal e As System.ComponentModel.CancelEventArgs) _
    Handles txtTelephone.Validating

        ' When the AutoTelephone setting is on, FormatString with ValidateDataType.Phone rewrites
        ' the number each time the box loses focus.
        If AppState.Session2.User.Setting_AutoTelephone Then
            CType(sender, TextBox).Text = FormatString(CType(sender, TextBox).Text, ValidateDataType.Phone, False)
        End If

    End Sub
    '****************************************************************************************** ' 
    Private Sub Resetpassword _
    (ByVal sender As Object, _
    ByVal e As LinkLabelLinkClickedEventArgs) _
    Handles lnkPasswordReset.LinkClicked

        ' The reset call takes the user's Id, a first-then-last display name built by FormatName
        ' with the other name arguments empty, and CustomerNo. Its Boolean result picks the
        ' message. The link is only visible for existing users, so Id is nonzero here.
        If AppSession.Service.User_ResetPassword(mew_User.Id, _
        Support.cGen.FormatName(Support.cEnum.FormatName.FirstNameLastName, mew_User.FirstName, "", mew_User.LastName, "", ""), _
        mew_User.CustomerNo) Then
            MessageBox.Show _
            ("The password for this user has been reset to PASSWORD.", "Reset Password", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            MessageBox.Show _
            ("The password reset function was unable to successfully change this user's password.", "Password Reset", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub
    '****************************************************************************************** ' 
    Private Sub frmRmUserMod_Closing _
    (ByVal sender As Object, _
    ByVal e As System.ComponentModel.CancelEventArgs) _
    Handles MyBase.Closing

        ' Runs on every close, whether by OK, Cancel or the window's close box, and removes one
        ' entry from the session's form stack each time.
        AppState.Session2.FormStack.Pop()

    End Sub
    '*********************************************************************************! 
    Private Function EmailNotify() As String

        ' Returns a status word instead of throwing. The caller compares it with literal strings,
        ' so the exact spelling of each return value must match the Select Case in btnOK_Click.
        Dim ase_Auth As EmailAuthentication
        Dim ai_Port As Int32
        Dim ams_Mail As System.Net.Mail.MailMessage
        Dim ams_SmtpClient As System.Net.Mail.SmtpClient
        Dim as_From As String
        Dim as_Name As String
        Dim as_SmtpServer As String
        Dim as_Port As String
        Dim as_Username As String
        Dim as_Password As String
        Dim as_Process As String

        ' Settings are checked in order: server, From address, then recipient. The first missing
        ' one returns its status before any mail object is created, and the Finally block copes
        ' because both mail variables are still Nothing then.
        Try

            'Check to see if there is one set up!
            as_SmtpServer = _
            AppState.RegistrySettings.GetSetting("Email", "SMTP Server", "")
            ' A blank server opens the email setup dialog, and the registry is read again after
            ' OK. A still-blank value or a cancelled dialog returns "No Server".
            If as_SmtpServer.Length = 0 Then
                Using af_Setup As New frmMainEmailSetup
                    If af_Setup.ShowDialog = DialogResult.OK Then
                        as_SmtpServer = _
                        AppState.RegistrySettings.GetSetting("Email", "SMTP Server", "")
                        If as_SmtpServer.Length = 0 Then
                            Return "No Server"
                        End If
                    Else
                        Return "No Server"
                    End If
                End Using
            End If

            as_From = _
            AppState.Company.GetSetting("Settings", "Email From Address", "")
            ' A blank company From address opens frmCoModEmail with its box empty. The text
            ' entered there becomes the sender for this message, and a blank entry or a cancel
            ' returns "No From".
            If as_From.Length = 0 Then
                Using af_Co As New frmCoModEmail
                    af_Co.txt.Text = as_From
                    If af_Co.ShowDialog = DialogResult.OK Then
                        as_From = af_Co.txt.Text
                        If as_From.Length = 0 Then
                            Return "No From"
                        End If
                    Else
                        Return "No From"
                    End If
                End Using
            End If

            ' Only an entirely empty box returns "No To". A malformed address makes To.Add throw,
            ' which the general handler turns into "Failed".
            If txtEmail.Text.Length = 0 Then
                Return "No To"
            End If

            ams_Mail = New System.Net.Mail.MailMessage()

            ams_Mail.From = New System.Net.Mail.MailAddress(as_From)
            ams_Mail.To.Add(txtEmail.Text)

            ams_Mail.Subject = "RenbeTix Payroll Remote Data System"
            ' The name in the body comes from the signed-in operator, AppSession.CurrentUser, not
            ' from the client being edited.
            as_Name = AppSession.CurrentUser.FirstName & " " & AppSession.CurrentUser.LastName & " of " & AppSession.CurrentUser.Organization
            as_Process = "You've been enrolled in a Remote Data System by " & as_Name & vbCrLf & vbCrLf
            as_Process = as_Process & "This service allows you to share information with your payroll service provider quickly and easily using a secure internet connection." & vbCrLf & vbCrLf
            as_Process = as_Process & "To use the service, install the client program on your computer from http://www.payroll-vendor.example/PayrollPlusRemoteClient by clicking the Install button." & vbCrLf & vbCrLf
            as_Process = as_Process & "To run the program:" & vbCrLf & vbCrLf
            as_Process = as_Process & "  > Click the Start button" & vbCrLf
            as_Process = as_Process & "  > Select Programs" & vbCrLf
            as_Process = as_Process & "  > Select RenbeTix" & vbCrLf
            as_Process = as_Process & "  > Select RenbeTix Payroll Remote Data Client" & vbCrLf & vbCrLf
            as_Process = as_Process & "Use the following data to sign-in:" & vbCrLf & vbCrLf
            as_Process = as_Process & "  User Name: " & txtUserName.Text & vbCrLf
            ' The body carries mew_User.Password when mew_User.Id is 0 and the fixed word
            ' otherwise, the same word the reset link reports. The user name comes from the box,
            ' not from mew_User.
            as_Process = as_Process & "  Password: " & If(mew_User.Id = 0, mew_User.Password, "PASSWORD") & vbCrLf & vbCrLf
            as_Process = as_Process & "You will be asked to change your password for security the first time you sign-in." & vbCrLf & vbCrLf
            as_Process = as_Process & "If you have any questions please contact " & as_Name & "."
            ams_Mail.Body = as_Process

            Cursor.Current = Cursors.WaitCursor
            ams_SmtpClient = New System.Net.Mail.SmtpClient
            ' Host is read from the registry again rather than taken from as_SmtpServer; both come
            ' from the same key.
            ams_SmtpClient.Host = AppState.RegistrySettings.GetSetting("Email", "SMTP Server", "")

            ' Port defaults to 25. A numeric registry value such as "587" replaces it, while a
            ' non-numeric one such as "abc" keeps 25. Port is assigned only when it differs from
            ' 25; otherwise the client keeps its own default.
            ai_Port = 25
            as_Port = AppState.RegistrySettings.GetSetting("Email", "Port", "25")
            If IsNumeric(as_Port) Then
                ai_Port = CType(as_Port, Int32)
            End If
            If ai_Port <> 25 Then
                ams_SmtpClient.Port = ai_Port
            End If

            ' The authentication setting defaults to 0 and is cast to EmailAuthentication. For any
            ' mode other than Anonymous, credentials are attached only when both the stored user
            ' name and password are non-empty; otherwise the send goes out without them.
            ase_Auth = CType(AppState.RegistrySettings.GetSetting("Email", "Authentication", 0), EmailAuthentication)

            If ase_Auth <> EmailAuthentication.Anonymous Then
                as_Username = AppState.RegistrySettings.GetSetting("Email", "User Name", "")
                as_Password = AppState.RegistrySettings.GetSetting("Email", "Password", "")
                If as_Username <> "" And as_Password <> "" Then
                    ams_SmtpClient.Credentials = New System.Net.NetworkCredential(as_Username, as_Password)
                End If
            End If

            Cursor.Current = Cursors.WaitCursor
            ams_SmtpClient.Send(ams_Mail)
            Return "Sent"

        Catch ae_Reflection As System.Reflection.TargetInvocationException
            ' TargetInvocationException and HttpException both map to "No Server". Any other
            ' exception shows its full text in a message box and returns "Failed".
            Return "No Server"

        Catch ae_Web As System.Web.HttpException
            'System.Web.HttpException occurs when the SMTP server is not provided
            Return "No Server"

        Catch ae_All As Exception
            MessageBox.Show(ae_All.ToString)
            Return "Failed"

        Finally
            ' Runs on every path, including the early returns. It restores the cursor and disposes
            ' the message and client only if they were created.
            Cursor.Current = Cursors.Default
            If ams_Mail IsNot Nothing Then ams_Mail.Dispose()
            If ams_SmtpClient IsNot Nothing Then ams_SmtpClient.Dispose()

        End Try

    End Function
    '**************************************************************************************************!
    Private Sub txtUserName_Validating _
    (ByVal sender As Object, _
    ByVal e As System.ComponentModel.CancelEventArgs) _
    Handles txtUserName.Validating

        ' Runs when focus leaves the user name box. It does not set e.Cancel, so focus can still
        ' move, and btnOK_Click repeats the check before saving.
        If IsNumeric(txtUserName.Text) Then
            mex_Error.SetError(txtUserName, "Invalid User Name")
            MessageBox.Show _
            ("The user name must contain at least one alphabetic character.", "Invalid User Name", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtUserName.Focus()
        End If

    End Sub
    '**************************************************************************************************!
    Private Sub txtUserName_TextChanged _
    (ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles txtUserName.TextChanged

        ' An empty string removes the icon, so the error set by a failed check disappears on the
        ' next keystroke.
        mex_Error.SetError(txtUserName, "")

    End Sub
    '**************************************************************************************************!
    Private Sub txtLastName_TextChanged _
    (ByVal sender As Object, _
    ByVal e As System.EventArgs) _
    Handles txtLastName.TextChanged

        mex_Error.SetError(txtLastName, "")

    End Sub
    '**************************************************************************************************!
    Private Sub btnHelp_Click _
    (ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btnHelp.Click

        ShowHelp()

    End Sub
    '**************************************************************************************************!
    Private Sub frmRmUserMod_HelpRequested _
    (ByVal sender As Object, _
    ByVal e As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested

        ' Marking the event handled stops the F1 request from passing on to parent controls, so
        ' only the topic below opens.
        e.Handled = True
        ShowHelp()

    End Sub
    '**************************************************************************************************!
    Private Sub ShowHelp()

        ' Both the Help button and F1 open the same topic, with the main form as its parent.
        ShowHelpTopic(AppState.MainForm, "RmClient_Modify")

    End Sub
    '**************************************************************************************************!

End Class
End Namespace
