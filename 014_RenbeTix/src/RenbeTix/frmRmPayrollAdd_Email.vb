' Lists a company's remote clients in a checked list and emails each checked client a notice that
' a new remote payroll data set is available. Load fetches the clients by the company's remote
' GUID and fills the list, then checks either every client or only the one whose Id matches
' IdVisible. The Status flag gates the whole form through pPermission, and Load reads both Status
' and IdVisible, so they must be set before the form is shown. Sending builds one message and one
' SMTP client per recipient from company and registry settings, then shows a summary with counts
' and any clients lacking an address.
Option Strict On

Imports Microsoft.Win32
Imports RenbeTix.Support
Imports Reports

Namespace RenbeTix
Public Class frmRmPayrollAdd_Email
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ''' <summary>
    ''' Defaults to False, so unless Status is set to True the list, links and Send button all stay
    ''' disabled.
    ''' </summary>
    Private mblnStatus As Boolean
    ''' <summary>
    ''' Zero means check every client on load; any other value checks only the first item with that
    ''' Id, and none if nothing matches.
    ''' </summary>
    Private mlngIdVisible As Integer

#Region " Form Methods "

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmail.Click
        pSendEmail()
    End Sub

    Private Sub frmRmPayrollAdd_Email_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim strName As String
        Dim intRow As Integer
        Dim row As DataRow
        Dim dts As DataSet
        Dim dt As DataTable
        Dim key As Guid

        Try

            With AppSession.Service
                ' An empty or malformed GUID setting makes New Guid throw; the empty Catch
                ' swallows it and leaves the list empty.
                key = New Guid(AppState.Session2.CompanyFormats.GetSetting("Identification", "Remote GUID", ""))
                dts = .User_GetClientListByCoGUID(key)
                dt = dts.Tables(0)
            End With

            Me.lst.Items.Clear()
            Me.lst.DisplayMember = "Display"

            For Each row In dt.Rows
                strName = cGen.FormatName(cEnum.FormatName.AccountFirstLastMI, CStr(row.Item("FirstName")), "", _
                CStr(row.Item("LastName")), "", "")
                ' The email column is stored with each item; pSendEmail treats item.Key as the
                ' recipient address, so a blank Key means no address.
                Me.lst.Items.Add( _
                New cListItem _
                (strName, CStr(row.Item("Email")), CInt(row.Item("Id"))))
            Next

            If Me.mlngIdVisible = 0 Then

                pSelectAll()

            Else

                For intRow = 0 To Me.lst.Items.Count - 1
                    ' Exit For stops at the first match, so a duplicate Id further down stays
                    ' unchecked.
                    If CType(Me.lst.Items(intRow), cListItem).Id = Me.mlngIdVisible Then
                        Me.lst.SetItemChecked(intRow, True)
                        Exit For
                    End If
                Next intRow

            End If

        Catch

            'do nothing

        End Try

        'the Status locks apply even when the list failed to load
        pPermission()

    End Sub

    Private Sub lnkCheck_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCheck.LinkClicked
        pSelectAll()
    End Sub

    Private Sub pSelectAll()

        Dim intRow As Integer

        For intRow = 0 To Me.lst.Items.Count - 1
            Me.lst.SetItemChecked(intRow, True)
        Next intRow

        ' Each SetItemChecked above also queues pPermission through ItemCheck; this direct call
        ' refreshes the controls at once as well.
        pPermission()

    End Sub

    Private Sub lnkClear_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkClear.LinkClicked

        Dim intRow As Integer

        For intRow = 0 To Me.lst.Items.Count - 1
            Me.lst.SetItemChecked(intRow, False)
        Next intRow

        pPermission()

    End Sub

    ''' <summary>
    ''' Every check change, by click, key or code, passes through here. ItemCheck is raised before
    ''' the new state is stored, so the Send button is refreshed once the change is in place.
    ''' </summary>
    Private Sub lst_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lst.ItemCheck
        ' Checking N items in a loop queues N calls, which is harmless because pPermission only
        ' recomputes enabled states from current data.
        Me.BeginInvoke(New MethodInvoker(AddressOf pPermission))
    End Sub

    ''' <summary>
    ''' Status False locks everything; Status True unlocks the list and links, and enables Send only
    ''' while at least one item is checked.
    ''' </summary>
    Private Sub pPermission()

        If Me.mblnStatus = False Then
            Me.btnEmail.Enabled = False
            Me.lst.Enabled = False
            Me.lnkCheck.Enabled = False
            Me.lnkClear.Enabled = False
        Else
            Me.lst.Enabled = True
            Me.lnkCheck.Enabled = True
            Me.lnkClear.Enabled = True
            If Me.lst.CheckedItems.Count > 0 Then
                Me.btnEmail.Enabled = True
            Else
                Me.btnEmail.Enabled = False
            End If
        End If

    End Sub

    Private Sub pSendEmail()

        Dim intRow As Integer
        Dim item As cListItem
        Dim msg As System.Net.Mail.MailMessage
        Dim SMTPServer As System.Net.Mail.SmtpClient
        Dim intAuth As cEnum.EmailAuthentication
        Dim intPort As Integer
        Dim strHostFrom As String
        Dim strName As String
        Dim strUser As String
        Dim strPassword As String
        Dim strBody As String
        Dim strValue As String
        Dim ex As Exception
        Dim lngSent, intNoEmail As Integer
        Dim aryNoEmail As New ArrayList

        Try

            ' An empty From address aborts before anything is sent and before the summary box,
            ' since Exit Sub skips it.
            strHostFrom = AppState.Company.GetSetting("Settings", "Email From Address", "")

            If strHostFrom.Length = 0 Then
                MessageBox.Show("Email Failed! There is no 'From' address in the company setup.", _
                "Email Clients", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Cursor.Current = Cursors.WaitCursor

            'Begin sending each email message

            lngSent = 0
            intNoEmail = 0

            For intRow = 0 To Me.lst.CheckedItems.Count - 1

                item = CType(Me.lst.CheckedItems.Item(intRow), cListItem)

                ' A blank or whitespace-only address is recorded for the summary instead of sent.
                If item.Key.Trim.Length = 0 Then

                    aryNoEmail.Add(item)
                    intNoEmail += 1

                Else

                    'create new message

                    msg = New System.Net.Mail.MailMessage
                    msg.From = New System.Net.Mail.MailAddress(strHostFrom)
                    msg.To.Add(item.Key)
                    msg.Subject = "Payroll Data Available"

                    strName = AppSession.CurrentUser.FirstName & " " & _
                        AppSession.CurrentUser.LastName & " of " & _
                        AppSession.CurrentUser.Organization

                    strBody = "A new remote payroll data set is available." & vbCrLf
                    strBody &= "Pay Date: " & Me.txtPayDate.Text & vbCrLf
                    strBody &= "Title: " & Me.txtTitle.Text & vbCrLf & vbCrLf
                    strBody &= "If you have any questions please contact " & strName & "."
                    msg.Body = strBody

                    'extract stuff from the registry

                    Cursor.Current = Cursors.WaitCursor

                    SMTPServer = New System.Net.Mail.SmtpClient

                    With CType(SMTPServer, System.Net.Mail.SmtpClient)
                        .Host = AppState.RegistrySettings.GetSetting("Email", "SMTP Server", "")
                        intPort = 25
                        ' A non-numeric value keeps 25, and Port is only assigned when it differs;
                        ' for example "587" sets Port to 587, while "abc" leaves the client's own
                        ' setting.
                        strValue = AppState.RegistrySettings.GetSetting("Email", "Port", "25")
                        If IsNumeric(strValue) = True Then intPort = CInt(strValue)
                        If intPort <> 25 Then
                            .Port = intPort
                        End If
                        ' CInt throws on a non-numeric registry value, which jumps to the Catch
                        ' and stops all remaining sends.
                        intAuth = CType(CInt(AppState.RegistrySettings.GetSetting("Email", "Authentication", CStr(cEnum.EmailAuthentication.eNoAuthentication))), cEnum.EmailAuthentication)
                        If intAuth <> cEnum.EmailAuthentication.eNoAuthentication Then
                            strUser = AppState.RegistrySettings.GetSetting("Email", "User Name", "")
                            strPassword = AppState.RegistrySettings.GetSetting("Email", "Password", "")
                            ' Credentials are attached only when both user name and password are
                            ' present; otherwise the message is sent without them.
                            If strUser <> "" And strPassword <> "" Then
                                SMTPServer.Credentials = New System.Net.NetworkCredential(strUser, strPassword)
                            End If
                        End If
                    End With

                    Cursor.Current = Cursors.WaitCursor

                    'send message

                    SMTPServer.Send(msg)
                    ' Counted only after Send returns; a failing Send jumps to the Catch, ending
                    ' the loop with earlier sends already counted.
                    lngSent += 1
                    msg.Dispose()
                    SMTPServer.Dispose()

                End If

            Next intRow

            Cursor.Current = Cursors.Default

        Catch ex

            MessageBox.Show(ex.ToString)

        Finally

            ' msg and SMTPServer still reference the last objects created, so this also covers the
            ' pair in flight when Send threw.
            If msg IsNot Nothing Then msg.Dispose()
            If SMTPServer IsNot Nothing Then SMTPServer.Dispose()

        End Try

        ' The summary is shown even after an exception. For example, with three checked clients,
        ' one lacking an address and two sent, it reads "2 email messages were sent." followed by
        ' that client's name.
        If intNoEmail = Me.lst.CheckedItems.Count Then
            strValue = "No email messages were sent because none of the selected clients have email addresses."
        ElseIf lngSent = 0 Then
            ' Reached when at least one client had an address but nothing was counted as sent,
            ' such as after an SMTP failure on the first message.
            strValue = "No email messages were sent. Make sure your internet connection is available."
        Else

            If lngSent = 1 Then
                strValue = "One email message was sent."
            Else
                strValue = CStr(lngSent) & " email messages were sent."
            End If

            If intNoEmail > 0 Then
                strValue &= vbCrLf & vbCrLf
                strValue &= "The following client(s) had no email address:" & vbCrLf
                For Each item In aryNoEmail
                    strValue &= "  " & item.Display & vbCrLf
                Next
            End If

        End If

        MessageBox.Show(strValue, "Email Clients", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

    End Sub

#End Region

#Region " Window Properties "

    ''' <summary>
    ''' Write-only; read only by pPermission, so a change after load takes effect at the next check
    ''' change or link click.
    ''' </summary>
    Public WriteOnly Property Status() As Boolean
        Set(ByVal Value As Boolean)
            Me.mblnStatus = Value
        End Set
    End Property

#End Region

#Region " Form Help "

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        pHelp()
    End Sub

    Private Sub FormHelp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Marking the request handled keeps F1 from also reaching parent controls, so only this
        ' form's topic opens.
        e.Handled = True
        pHelp()
    End Sub

    Private Sub pHelp()
        ' The topic is opened with the application's main form as owner rather than this dialog.
        cGen.ShowHelpTopic(CType(AppState.MainForm, Form), "RmPayroll_Post")
    End Sub

#End Region

    ''' <summary>
    ''' Write-only; read only during Load, so it must be set before the form is shown.
    ''' </summary>
    Public WriteOnly Property IdVisible() As Integer
        Set(ByVal Value As Integer)
            Me.mlngIdVisible = Value
        End Set
    End Property

End Class
End Namespace
