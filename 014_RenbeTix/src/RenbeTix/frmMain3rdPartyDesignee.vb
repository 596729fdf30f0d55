' Edits the third-party designee name, telephone and PIN, which are kept in program-wide settings
' under the 3rd Party Designee section. Load fills the boxes from those settings, defaulting each
' to empty, OK writes all three back and closes, and Cancel closes without writing. The name and
' phone boxes may be reformatted when focus leaves them, depending on user settings.
Option Strict Off
Option Explicit On 

Imports RenbeTix.Support
Imports RenbeTix.Support.cGen
Imports Reports

Namespace RenbeTix
Public Class frmMain3rdPartyDesignee

    Private Sub frmMain3rdPartyDesignee_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        txtName.Text = AppState.Program.GetSetting("3rd Party Designee", "Name", "")
        txtPhone.Text = AppState.Program.GetSetting("3rd Party Designee", "Telephone", "")
        txtPIN.Text = AppState.Program.GetSetting("3rd Party Designee", "PIN", "")
    End Sub

    Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
        AppState.Program.SaveSetting("3rd Party Designee", "Name", txtName.Text)
        AppState.Program.SaveSetting("3rd Party Designee", "Telephone", txtPhone.Text)
        AppState.Program.SaveSetting("3rd Party Designee", "PIN", txtPIN.Text)
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnHelp.Click
        Call ShowFormHelp()
    End Sub

    Private Sub frmMain3rdPartyDesignee_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        hlpevent.Handled = True
        Call ShowFormHelp()
    End Sub

    ''' <summary>
    ''' The Help button and F1 both open the RpTX_3dParty topic through this method.
    ''' </summary>
    Private Sub ShowFormHelp()
        Call ShowHelpTopic(AppState.MainForm, "RpTX_3dParty")
    End Sub

    ''' <summary>
    ''' Reformatting happens in Validating, when focus leaves the box, which normally comes before
    ''' OK saves the text. The event is never cancelled, so no input is rejected.
    ''' </summary>
    Private Sub txtName_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtName.Validating
        If AppState.User.Setting_AutoCapitals = True Then
            txtName.Text = ProperNoun(txtName.Text)
        End If
    End Sub

    Private Sub txtPhone_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtPhone.Validating
        If AppState.User.Setting_AutoTelephone = True Then
            txtPhone.Text = FormatString(txtPhone.Text, cEnum.ValidateDataType.TelephoneNo, False)
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, this handler serves all three boxes. Enter moves focus on through SendTab,
    ''' and Handled keeps the key from being processed as typed input.
    ''' </summary>
    Private Sub txtName_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtName.KeyPress, txtPhone.KeyPress, txtPIN.KeyPress
        If Convert.ToInt32(eventArgs.KeyChar) = Keys.Enter Then
            Call SendTab()
            eventArgs.Handled = True
        End If
    End Sub
End Class
End Namespace
