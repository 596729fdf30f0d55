Imports RenbeTix.Support
Imports Reports

Namespace RenbeTix
Partial Public Class frmEmModAdvAddress

#Region " Private Variables "
    Private edFullyEditable As Boolean
    Private edDS As Employee
#End Region

#Region " Constructor "
    Friend Sub New(ByVal edIet As Employee, ByVal fullyEditable As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        edFullyEditable = fullyEditable
        ' OK writes straight into edDS.Address. Cancel leaves it untouched.
        edDS = edIet        ' Pointer to datastore
    End Sub
#End Region

#Region " Private Events "

    ' L O A D
    ' The form is loading.
    Private Sub frmEmModAdvAddress_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
      Handles Me.Load
        ' Setting Checked raises CheckedChanged when the value differs from the designer's False.
        ' That enables the matching fields, which otherwise stay disabled.
        Me.chkCountry.Checked = edDS.Address.IncludeCountry
        Me.txtCountry.Text = edDS.Address.Country
        Me.chkCountryCode.Checked = edDS.Address.UseCountryCode
        Me.txtProvince.Text = edDS.Address.Province
        Me.txtCountryCode.Text = edDS.Address.CountryCode

        ' Enable or disable fields.
        Me.btnOK.Enabled = Me.edFullyEditable       ' Can save, only if editable.
        Me.grpCountry.Enabled = Me.edFullyEditable
        Me.grpCountryCode.Enabled = Me.edFullyEditable
    End Sub
    ' O N   O K
    ' Clicked OK button.
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
      Handles btnOK.Click
        ' Every field is written back even when its box is unchecked, so the text in disabled
        ' fields is saved too.
        edDS.Address.IncludeCountry = Me.chkCountry.Checked
        edDS.Address.Country = Me.txtCountry.Text
        edDS.Address.UseCountryCode = Me.chkCountryCode.Checked
        edDS.Address.Province = Me.txtProvince.Text
        ' The designer limits this field to 2 characters and forces upper case.
        edDS.Address.CountryCode = Me.txtCountryCode.Text
        ' DialogResult is set before Close so the caller's ShowDialog returns OK.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ' O N   C A N C E L
    ' Clicked Cancel button.
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
      Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ' C H K   C O U N T R Y   C H E C K E D   C H A N G E D
    ' The "Include country in the employee's address" has changed.
    Private Sub chkCountry_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) _
      Handles chkCountry.CheckedChanged
        Me.lblCountry.Enabled = Me.chkCountry.Checked
        Me.txtCountry.Enabled = Me.chkCountry.Checked
    End Sub

    ' C H K   C O U N T R Y   C O D E   C H E C K E D   C H A N G E D
    ' The "Employee's address is not in the United States" has changed.
    Private Sub chkCountryCode_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) _
      Handles chkCountryCode.CheckedChanged
        Me.lblCountryCode.Enabled = Me.chkCountryCode.Checked
        Me.txtCountryCode.Enabled = Me.chkCountryCode.Checked
        Me.lblProvince.Enabled = Me.chkCountryCode.Checked
        Me.txtProvince.Enabled = Me.chkCountryCode.Checked
    End Sub

    ' C O U N T R Y   K E Y   P R E S S
    Private Sub countryKeyPress(ByVal sender As Object, _
      ByVal e As System.Windows.Forms.KeyPressEventArgs) _
      Handles txtCountry.KeyPress, chkCountry.KeyPress, _
      chkCountryCode.KeyPress, txtCountryCode.KeyPress, txtProvince.KeyPress
        ' Tab to next control on Enter.
        If Convert.ToInt32(e.KeyChar) = 13 And AppState.User.Setting_TabOnEnter = True Then
            ' Character 13 is Enter. Marking it handled keeps it from reaching the control after
            ' the Tab is sent.
            cGen.SendTab()
            e.Handled = True
        End If
    End Sub

    ' C O U N T R Y   V A L I D A T I N G
    ' Proper case the country.
    Private Sub txtCountry_Validating(ByVal sender As Object, _
      ByVal e As System.ComponentModel.CancelEventArgs) _
      Handles txtCountry.Validating
        ' This runs on leaving the field and changes the text only when the auto-capitals setting
        ' is on.
        If AppState.User.Setting_AutoCapitals = True Then
            Me.txtCountry.Text = cGen.ProperNoun(Me.txtCountry.Text)
        End If
    End Sub

    ' P R O V I N C E   V A L I D A T I N G
    Private Sub txtProvince_Validating(ByVal sender As Object, _
      ByVal e As System.ComponentModel.CancelEventArgs) _
      Handles txtProvince.Validating
        If AppState.User.Setting_AutoCapitals = True Then
            Me.txtProvince.Text = cGen.ProperNoun(Me.txtProvince.Text)
        End If
    End Sub
#End Region

#Region " Private Events (Help) "

    ' H E L P   O N   F R M   H E L P   R E Q U E S T E D
    Private Sub frmEmModAdvAddress_HelpRequested(ByVal sender As Object, _
      ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
      Handles Me.HelpRequested
        ' Marking it handled keeps the parent form from also answering the help request.
        hlpevent.Handled = True
        help()
    End Sub

    ' H E L P   B T N   C L I C K E D
    Private Sub btnHelp_Click(ByVal sender As System.Object, _
      ByVal e As System.EventArgs) Handles btnHelp.Click
        help()
    End Sub

    ' H E L P
    ' Display context-sensitive help.
    Private Sub help()
        cGen.ShowHelpTopic(AppState.MainForm, "EmMod_Address")
    End Sub
#End Region

End Class
End Namespace
