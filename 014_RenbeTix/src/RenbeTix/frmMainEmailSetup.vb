' Loads email delivery settings from the program's "Email" settings section into the form's
' controls, and writes them back only when OK is clicked, closing with OK or Cancel. Both combo
' boxes hold cListItem entries whose Id is the stored value: loading selects the item whose Id
' matches the setting, and saving writes the selected item's Id. Picking the first authentication
' entry disables the user name and password fields. Enter can move focus to the next control when
' the user's tab-on-enter setting is on, and F1 or the Help button open the same help topic.
Imports RenbeTix.Support

Namespace RenbeTix
Public Class frmMainEmailSetup

#Region " Methods "

#Region "   Load, Close "

    '== Load ==
    Private Sub frmMainEmailSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '== set defaults ==
        txtServer.Text = Reports.AppState.Program.GetSetting( _
                    "Email", "SMTP Server", "")

        txtPort.Text = Reports.AppState.Program.GetSetting( _
              "Email", "Port", "25")

        '== authenticate ==
        cboAuthentication.DisplayMember = "Display"
        cboAuthentication.Items.Add(New cListItem("None", 0))
        cboAuthentication.Items.Add(New cListItem("Basic Authentication", 1))
        cboAuthentication.Items.Add(New cListItem("NTLM Authentication", 2))
        ' Defaults to 0 ("None") when no authentication setting exists; if the stored value
        ' matches no item's Id, nothing is selected.
        Dim authType As cEnum.EmailAuthentication = Reports.AppState.Program.GetSetting( _
            "Email", "Authentication", 0)

        ' The bounds 0 To 2 match the three items just added, so adding an option means widening
        ' this loop. A stored 2 selects index 2 (NTLM), which also raises SelectedIndexChanged and
        ' enables the credential fields.
        For ix As Integer = 0 To 2
            Dim li As cListItem = cboAuthentication.Items(ix)
            If li.Id = authType Then
                cboAuthentication.SelectedIndex = ix
                Exit For
            End If
        Next

        txtUserName.Text = Reports.AppState.Program.GetSetting( _
            "Email", "User Name", "")

        txtPassword.Text = Reports.AppState.Program.GetSetting( _
            "Email", "Password", "")

        '== encoding ==
        cboEncoding.DisplayMember = "Display"
        cboEncoding.Items.Add(New cListItem("Default", 0))
        cboEncoding.Items.Add(New cListItem("ASCII", 1))
        cboEncoding.Items.Add(New cListItem("Unicode", 2))
        cboEncoding.Items.Add(New cListItem("UTF-7", 3))
        cboEncoding.Items.Add(New cListItem("UTF-8", 4))
        Dim encodingType As cEnum.Encoding = Reports.AppState.Program.GetSetting( _
            "Email", "Encoding", 0)

        ' Same lookup for encoding; 0 To 4 covers the five items, e.g. a stored 4 selects UTF-8.
        For ix As Integer = 0 To 4
            Dim li As cListItem = cboEncoding.Items(ix)
            If li.Id = encodingType Then
                cboEncoding.SelectedIndex = ix
                Exit For
            End If
        Next

        '== delay ==

        nudDelay.Value = CInt(Reports.AppState.Program.GetSetting("Email", "Delay", "0"))
        chkFormat.Checked = Reports.AppState.Program.GetSetting( _
            "Email", "HTML Formatting", "1")
    End Sub


    '== OK ==
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' Text fields are saved exactly as typed, so the port is stored as text.
        Reports.AppState.Program.SaveSetting( _
            "Email", "SMTP Server", txtServer.Text)
        Reports.AppState.Program.SaveSetting( _
            "Email", "Port", txtPort.Text)
        Reports.AppState.Program.SaveSetting( _
            "Email", "Authentication", _
            CType(cboAuthentication.SelectedItem, cListItem).Id)
        Reports.AppState.Program.SaveSetting( _
            "Email", "User Name", txtUserName.Text)
        Reports.AppState.Program.SaveSetting( _
            "Email", "Password", txtPassword.Text)

        Reports.AppState.Program.SaveSetting( _
            "Email", "Encoding", _
            CType(cboEncoding.SelectedItem, cListItem).Id)

        Reports.AppState.Program.SaveSetting( _
            "Email", "Delay", nudDelay.Value)
        Reports.AppState.Program.SaveSetting( _
            "Email", "HTML Formatting", chkFormat.Checked)

        ' Setting DialogResult closes the modal dialog and returns OK to the caller.
        Me.DialogResult = DialogResult.OK

    End Sub

    '== Cancel ==
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Nothing is saved here, so any edits are discarded.
        Me.DialogResult = DialogResult.Cancel

    End Sub

#End Region

#Region "   Help "

    '== KeyPress == 
    Private Sub TextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
    txtServer.KeyPress, txtUserName.KeyPress, txtPort.KeyPress, txtPassword.KeyPress, _
     cboAuthentication.KeyPress, cboEncoding.KeyPress, nudDelay.KeyPress, chkFormat.KeyPress

        ' KeyChar 13 equals Keys.Enter; marking the key handled stops the Enter character from
        ' reaching the control after focus moves on.
        If (Convert.ToInt32(e.KeyChar) = Keys.Enter And Reports.AppState.User.Setting_TabOnEnter = True) Then
            Support.cGen.SendTab()
            e.Handled = True
        End If

    End Sub

    '== Button Help ==
    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        HelpTopic()
    End Sub

    Private Sub frmMainEmailSetup_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Marked handled so the help request is not passed on to other handlers.
        hlpevent.Handled = True
        HelpTopic()
    End Sub

    Private Sub HelpTopic()

        Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "SysEmail")

    End Sub

#End Region

    Private Sub cboAuthentication_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAuthentication.SelectedIndexChanged

        ' Tests the position, not the Id, so "None" must stay the first item for the credential
        ' fields to be disabled with it.
        If cboAuthentication.SelectedIndex = 0 Then
            lblUserName.Enabled = False
            txtUserName.Enabled = False
            lblPassword.Enabled = False
            txtPassword.Enabled = False
        Else
            lblUserName.Enabled = True
            txtUserName.Enabled = True
            lblPassword.Enabled = True
            txtPassword.Enabled = True
        End If

    End Sub
#End Region
End Class
End Namespace
