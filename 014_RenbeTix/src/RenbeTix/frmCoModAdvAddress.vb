' Dialog for choosing advanced address options, with one group for country and province and
' another for country code. Each group's checkbox enables or disables its own fields. Load reads
' the modify flag set by the constructor, so a read-only caller sees locked groups and can only
' cancel. OK and Cancel set the dialog result for the caller before closing. Help comes from the
' button or F1 and opens the same topic.
Imports RenbeTix.Support

Namespace RenbeTix
Public Class frmCoModAdvAddress

    Public Sub New(ByVal ab_CanModify As Boolean)
        InitializeComponent()

        cl_CanModify = ab_CanModify

    End Sub

    ''' <summary>
    ''' Set once in the constructor and read only in Load, which runs later when the form is shown.
    ''' </summary>
    Private cl_CanModify As Boolean

    Private Sub btnOK_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btnOK.Click

        DialogResult = System.Windows.Forms.DialogResult.OK

        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btnCancel.Click

        DialogResult = System.Windows.Forms.DialogResult.Cancel

        Me.Close()

    End Sub

    Private Sub btnHelp_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btnHelp.Click

        _Help()

    End Sub

    Private Sub frmCoModAdvAddress_HelpRequested(ByVal sender As Object, ByVal e As HelpEventArgs) Handles Me.HelpRequested

        ' Marking the event handled stops F1 from also reaching a parent control's help handler.
        e.Handled = True

        _Help()

    End Sub

    Private Sub _Help()

        Call cGen.ShowHelpTopic(AppState.MainForm, "CoMod_Address")

    End Sub

    Private Sub chkCountry_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkCountry.CheckedChanged

        ' Country and province share one checkbox, so province can only be edited while country is
        ' enabled.
        lblCountry.Enabled = chkCountry.Checked
        txtCountry.Enabled = chkCountry.Checked
        lblProvince.Enabled = chkCountry.Checked
        txtProvince.Enabled = chkCountry.Checked

    End Sub

    Private Sub chkCountryCode_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkCountryCode.CheckedChanged

        lblCountryCode.Enabled = chkCountryCode.Checked
        txtCountryCode.Enabled = chkCountryCode.Checked

    End Sub

    Private Sub frmCoModAdvAddress_KeyPress(ByVal eventSender As Object, ByVal eventArgs As KeyPressEventArgs) Handles chkCountry.KeyPress, txtCountry.KeyPress, chkCountryCode.KeyPress, txtCountryCode.KeyPress, txtProvince.KeyPress

        ' Key char 13 is Enter. The user setting turns it into a Tab, and Handled suppresses the
        ' original keystroke.
        If Convert.ToInt32(eventArgs.KeyChar) = 13 And AppState.User.Setting_TabOnEnter Then
            Call cGen.SendTab()
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub frmCoModAdvAddress_Validating(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtCountry.Validating

        ' Recasing happens only on leaving the field, and only when the user's setting asks for
        ' it.
        If AppState.User.Setting_AutoCapitals Then
            txtCountry.Text = cGen.ProperNoun(txtCountry.Text)
        End If

    End Sub

    Private Sub txtProvince_Validating(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtProvince.Validating
        If AppState.User.Setting_AutoCapitals Then
            txtProvince.Text = cGen.ProperNoun(txtProvince.Text)
        End If
    End Sub

    Private Sub frmCoModAdvAddress_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Only the groups and OK are locked, so Cancel and Help stay usable when modifying is not
        ' allowed.
        fraCountry.Enabled = cl_CanModify
        fraCountryCode.Enabled = cl_CanModify
        btnOK.Enabled = cl_CanModify

    End Sub


End Class
End Namespace
