' Runs the sign-in step before a transmission. On load the form fills in the saved user name and,
' if remembered, the password. On Logon it posts both as a multipart form to a web endpoint and
' reads an XML reply. An errorcode of "0" opens the transmit form with that reply plus the org
' object and string builder given to the constructor, and this form then closes without popping
' the form stack. Other codes show a message. Every close saves the user name, the remember flag
' and the password, protected for the current Windows user, back to settings.
Imports System.Collections.Specialized
Imports System.Security.Cryptography

Namespace RenbeTix
Public Class frmDDIntercept_Logon

    ''' <summary>
    ''' Both fields are only held here and passed on to the transmit form after a successful
    ''' sign-in.
    ''' </summary>
    Private moDDOrg As clsDDOrg
    ''' <summary>
    ''' Set to False only on the success path, so that closing there skips the FormStack.Pop in the
    ''' Closing handler.
    ''' </summary>
    Private mbPopOnClose As Boolean = True
    Private moDataSB As Text.StringBuilder

    Public Sub New(ByVal ao_DDOrg As clsDDOrg, ByVal ao_DataSB As Text.StringBuilder)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        moDDOrg = ao_DDOrg
        moDataSB = ao_DataSB

    End Sub

  Private Sub frmLogon_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        btnLogon.Focus()

  End Sub
  Private Sub frmLogon_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        txtUserName.Text = Reports.AppState.Session2.SettingsStore.GetSetting("Intercept", "User Name", "")
        ' This relies on VB's implicit string-to-Boolean conversion, which accepts numeric text
        ' such as the default "1" as well as True/False.
        chkPassword.Checked = Reports.AppState.Session2.SettingsStore.GetSetting("Intercept", "Remember Password", "1")

        If chkPassword.Checked = True Then
            ' The stored value is the Base64 text made by ProtectPassword, so it must be
            ' unprotected before it is shown.
            txtPassword.Text = UnprotectPassword(CStr(Reports.AppState.Session2.SettingsStore.GetSetting("Intercept", "Password", "")))
        Else
            txtPassword.Text = ""
        End If

  End Sub
  ''' <summary>
  ''' This runs on every close, whether from Cancel, from the window's close box or after a
  ''' successful sign-in.
  ''' </summary>
  Private Sub frmLogon_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Reports.AppState.Session2.SettingsStore.SaveSetting("Intercept", "User Name", txtUserName.Text)
        Reports.AppState.Session2.SettingsStore.SaveSetting("Intercept", "Remember Password", chkPassword.Checked)

        If chkPassword.Checked Then
            Reports.AppState.Session2.SettingsStore.SaveSetting("Intercept", "Password", ProtectPassword(txtPassword.Text))
        Else
            ' An empty string overwrites any previously remembered password once the box is
            ' unchecked.
            Reports.AppState.Session2.SettingsStore.SaveSetting("Intercept", "Password", "")
        End If

        If mbPopOnClose Then Reports.AppState.Session2.FormStack.Pop()

  End Sub
  Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

  End Sub
  Private Sub lnkOptions_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkOptions.LinkClicked

        ' Timeout and proxy settings are read again on each Logon click, so changes made in this
        ' dialog apply to the next attempt.
        Dim fSetup As New frmDDIntercept_Setup
        fSetup.ShowDialog()
        fSetup.Dispose()

  End Sub

    Private Sub btnLogon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogon.Click

        ' Check the data
        If txtUserName.Text.Trim = "" Then
            MessageBox.Show("Please Enter A User Name", "User Name Missing", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtUserName.Focus()
            Exit Sub
        End If

        ' Trim only affects this check; the untrimmed text is what gets posted.
        If txtPassword.Text.Trim = "" Then
            MessageBox.Show("Please Enter A Password", "Password Missing", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtPassword.Focus()
            Exit Sub
        End If

        ' All the data has now been collected.
        ' Let's send the data.

        Dim Boundary As String = "--------7cf2a327f01ae"

        Dim requestData As NameValueCollection = New NameValueCollection()

        Dim header As String

        Dim sr As System.IO.StreamReader = Nothing

        Dim wpProxy As New System.Net.WebProxy
        Dim uProxy As Uri
        Dim response As System.Net.HttpWebResponse = Nothing
        Dim xmlRTN As System.Xml.XmlDocument

        Dim errorCode As String

        ' Add form nmcontrol and value as string for example : requestData.Add("sessionId","here is Value")

        requestData.Add("login", txtUserName.Text)
        requestData.Add("pass", txtPassword.Text)

        Dim strPostData As System.IO.MemoryStream = New System.IO.MemoryStream()

        Dim binPostDataWriter As System.IO.BinaryWriter = New System.IO.BinaryWriter(strPostData)

        ' Each part is a boundary line, a Content-Disposition header, a blank line, the value and
        ' a CRLF. For login "jo" that gives "--" & Boundary, CRLF, Content-Disposition: form-data;
        ' name="login", CRLF CRLF, jo, CRLF.
        For Each header In requestData.AllKeys

            binPostDataWriter.Write(System.Text.Encoding.GetEncoding(1252).GetBytes("--" & Boundary & vbCrLf & "Content-Disposition: form-data; name=""" & header & """" & vbCrLf & vbCrLf))
            binPostDataWriter.Write(System.Text.Encoding.GetEncoding(1252).GetBytes(requestData.Get(header)))
            binPostDataWriter.Write(System.Text.Encoding.GetEncoding(1252).GetBytes(vbCrLf))

        Next

        ' The closing boundary has a trailing "--", which marks the end of the multipart body.
        binPostDataWriter.Write(System.Text.Encoding.GetEncoding(1252).GetBytes("--" & Boundary & "--" & vbCrLf))

        ' Add Boundary to Content Type, otherwise server does not know.

        Dim req As System.Net.HttpWebRequest = System.Net.HttpWebRequest.Create("https://www.intercepteft.com/getauthchallenge.icp")
        req.Method = "POST"
        ' The body is fully built in memory first, so its exact length is known before the request
        ' stream is opened.
        req.ContentLength = strPostData.Length
        ' The setting is in seconds: the default "30" gives 30000 ms.
        req.Timeout = CInt(Reports.AppState.Session2.SettingsStore.GetSetting("Intercept", "Time Out", "30")) * 1000

        If CBool(Reports.AppState.Session2.SettingsStore.GetSetting("Intercept", "Use Proxy", "0")) Then
            Try
                Dim lsFullProxy As String = Reports.AppState.Session2.SettingsStore.GetSetting("Intercept", "Proxy Name", "") & ":" & Reports.AppState.Session2.SettingsStore.GetSetting("Intercept", "Proxy Port", "")
                uProxy = New Uri(lsFullProxy)
                wpProxy.Address = uProxy
                req.Proxy = wpProxy
            Catch Ex As NotSupportedException
                MessageBox.Show("Error Uploading: Proxy Not Supported")
                Exit Sub
            End Try
        Else
            ' A WebProxy with no Address bypasses every host, so the request goes direct instead
            ' of through the system default proxy.
            req.Proxy = wpProxy
        End If

        ' The boundary must appear in the Content-Type so the server can split the body into its
        ' parts.
        req.ContentType = "multipart/form-data; boundary=" & Boundary & vbCrLf

        Try

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            Dim postStream As System.IO.Stream = req.GetRequestStream()

            strPostData.WriteTo(postStream)
            postStream.Close()

      ' GET RESPONSE
            response = req.GetResponse()
            sr = New System.IO.StreamReader(response.GetResponseStream, System.Text.Encoding.GetEncoding(1252))

      ' READ RESPONSE INTO AN XML DOCUMENT
            xmlRTN = New System.Xml.XmlDocument
            xmlRTN.LoadXml(sr.ReadToEnd.Trim)
            sr.Close()
            response.Close()

            System.Windows.Forms.Cursor.Current = Cursors.Default

      ' CHECK THE ERROR VALUES
            errorCode = xmlRTN.SelectSingleNode("//errorcode").InnerText
            If errorCode = "0" Then

                Dim fDDIntercept_Transmit As New frmDDIntercept_Transmit(xmlRTN, moDDOrg, moDataSB)
                fDDIntercept_Transmit.MdiParent = Reports.AppState.Session2.fPrimary
                fDDIntercept_Transmit.Show()

                ' The transmit form is shown modeless as an MDI child, and this form closes right
                ' after without popping the stack.
                mbPopOnClose = False

                Me.Close()

            Else

                Dim lsError As String = "Sign-in failed!" & vbCrLf & vbCrLf

                ' Known codes add a readable line; any other code adds nothing, so only the
                ' server's errordesc follows. For example, "-98" shows the invalid-credentials
                ' line and then errordesc.
                Select Case errorCode

                    Case "-1" : lsError &= "The server timed-out."
                    Case "-98" : lsError &= "The user name or password is invalid."
                    Case "-313" : lsError &= "The maximum number of authentication attempts has been exceeded."
                    Case "-314" : lsError &= "This account is not set up for mulifactor authentication."
                    Case "-315" : lsError &= "Multifactor authentication error."
                    Case Else : lsError &= ""

                End Select

                lsError &= vbCrLf & vbCrLf
                lsError &= xmlRTN.SelectSingleNode("//errordesc").InnerText

        MessageBox.Show(lsError, "Sign-In Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End If

        Catch ex As System.Net.WebException

            Dim lsError As String = "Unable to sign-in to InterceptEFT." & vbCrLf & vbCrLf

            ' Response is set when the server answered with an error status; timeouts and
            ' connection failures have none, so the exception message is used.
            If Not IsNothing(ex.Response) Then
                lsError &= CType(ex.Response, System.Net.HttpWebResponse).StatusDescription
            Else
                lsError &= ex.Message
            End If

            MessageBox.Show(lsError, "Sign-In Failed", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        Catch ex As Exception

            ' This also catches XML parse errors and a missing errorcode or errordesc node.
            Dim lsError As String = "Unable to sign-in to InterceptEFT." & vbCrLf & vbCrLf
            lsError &= ex.Message

            MessageBox.Show(lsError, "Sign-In Failed", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        Finally 'If connection is still open, close it

            ' The Finally block closes the reader and response on every path, including failures
            ' before they were closed in the Try.
            If sr IsNot Nothing Then sr.Close()
            If response IsNot Nothing Then response.Close()

            System.Windows.Forms.Cursor.Current = Cursors.Default

        End Try

    End Sub
  Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        ShowHelp()

  End Sub
  Private Sub frmLogon_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested

        ' Marking the event handled stops it from reaching a parent control.
        hlpevent.Handled = True
        ShowHelp()

  End Sub
  Private Sub ShowHelp()

        Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "DDIntercept")

  End Sub
  Private Shared Function ProtectPassword(ByVal value As String) As String

        If String.IsNullOrEmpty(value) Then Return ""
        ' DPAPI with CurrentUser scope means only the same Windows user can decrypt it. Base64
        ' turns the protected bytes into a string that can be stored as a setting.
        Dim protectedBytes As Byte() = ProtectedData.Protect(System.Text.Encoding.UTF8.GetBytes(value), Nothing, DataProtectionScope.CurrentUser)
        Return Convert.ToBase64String(protectedBytes)

  End Function
  Private Shared Function UnprotectPassword(ByVal value As String) As String

        ' A stored value that is not Base64, or cannot be decrypted for this user, is returned
        ' unchanged rather than raising an error.
        If String.IsNullOrEmpty(value) Then Return ""
        Try
            Dim plainBytes As Byte() = ProtectedData.Unprotect(Convert.FromBase64String(value), Nothing, DataProtectionScope.CurrentUser)
            Return System.Text.Encoding.UTF8.GetString(plainBytes)
        Catch ex As FormatException
            Return value
        Catch ex As CryptographicException
            Return value
        End Try

  End Function
End Class
End Namespace
