' Dialog that records the e-file originator type and, for a reporting agent, its EFIN and PIN.
' Load fills the type list and selects the stored type, which fires the selection handler that
' fills or clears the EFIN and PIN boxes. OK validates, saves the type and any agent values, and
' closes the dialog; Cancel only closes it.
Option Strict Off
Option Explicit On
Imports RenbeTix.Support

Namespace Reports
Friend Class OriginatorRegistrationForm

  Public Sub New()
    MyBase.New()

    erp = New ErrorProvider

    'This call is required by the Windows Form Designer.
    InitializeComponent()
  End Sub

  Private WithEvents erp As ErrorProvider

  Friend Sub OnFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    cboRegType.DisplayMember = "Display"
    cboRegType.Items.Clear()
    cboRegType.Items.Add(New cListItem("Reporting Agent", Efile94x2.OriginType.ReportingAgent))
    cboRegType.Items.Add(New cListItem("Business Taxpayer", Efile94x2.OriginType.BusinessTaxpayer))

    Dim origin As Efile94x2.OriginType
    ' The stored type comes back as text and is cast to the enum; when nothing is stored, the
    ' default text is used instead.
    origin = CType(AppState.Session2.CompanyFormats.GetSetting("Efile 94x", "Type", CStr(2)), Efile94x2.OriginType)
    Dim i As Integer
    For i = 0 To cboRegType.Items.Count - 1
      If CType(cboRegType.Items.Item(i), cListItem).Id = origin Then
        cboRegType.SelectedIndex = i
        Exit For
      End If
    Next i
    ' If the stored value matches no list item, index 1, Business Taxpayer, is selected.
    If cboRegType.SelectedIndex = -1 Then cboRegType.SelectedIndex = 1

  End Sub

  Private Sub RxReg_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboRegType.KeyPress, txtRegEFIN.KeyPress, txtRegPIN.KeyPress
    ' Key code 13 is Enter; when the user's tab-on-enter setting is on, focus moves onward and the
    ' key never reaches the control.
    If System.Convert.ToInt32(e.KeyChar) = 13 And AppState.Session2.User.Setting_TabOnEnter Then
      RenbeTix.Support.cGen.SendTab()
      e.Handled = True
    End If
  End Sub

  Private Sub cboRegType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRegType.SelectedIndexChanged
    ' Also runs when OnFormLoad sets SelectedIndex, so the boxes reflect the stored type before
    ' the form is shown.
    Dim iOrigin As Efile94x2.OriginType = CType(CType(cboRegType.SelectedItem, cListItem).Id, Efile94x2.OriginType)
    If iOrigin = Efile94x2.OriginType.ReportingAgent Then
      txtRegEFIN.Text = AppState.Session2.SettingsStore.GetSetting("Efile 94x", "EFIN", "")
      txtRegEFIN.Enabled = True
      lblRegEFIN.Enabled = True
      txtRegPIN.Text = AppState.Session2.SettingsStore.GetSetting("Efile 94x", "PIN", "")
      txtRegPIN.Enabled = True
      lblRegPIN.Enabled = True
    Else
      ' Only the boxes are cleared here; the stored EFIN and PIN stay in the settings store, and
      ' OK does not overwrite them for this type.
      txtRegEFIN.Text = ""
      txtRegEFIN.Enabled = False
      lblRegEFIN.Enabled = False
      txtRegPIN.Text = ""
      txtRegPIN.Enabled = False
      lblRegPIN.Enabled = False
    End If
  End Sub

  Private Sub RxReg_OK(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

    Dim iOrigin As Efile94x2.OriginType = CType(CType(cboRegType.SelectedItem, cListItem).Id, Efile94x2.OriginType)

    ' Validation stops at the first failure with a message and an error mark and leaves the dialog
    ' open; Business Taxpayer skips it entirely.
    Select Case iOrigin
      Case Efile94x2.OriginType.ReportingAgent
        If txtRegEFIN.Text.Length = 0 Then
          MessageBox.Show("You must enter an EFIN")
          erp.SetError(txtRegEFIN, "Missing EFIN")
          Exit Sub
        ElseIf Not validEFIN_6(txtRegEFIN.Text) Then
          MessageBox.Show("EFIN format or length is incorrect")
          erp.SetError(txtRegEFIN, "Invalid EFIN")
          Exit Sub
        End If
        If txtRegPIN.Text.Length = 0 Then
          MessageBox.Show("You must enter a PIN")
          erp.SetError(txtRegPIN, "Missing PIN")
          Exit Sub
        End If
    End Select

    ' The type goes to the company formats store, while EFIN and PIN go to the separate settings
    ' store below.
    AppState.Session2.CompanyFormats.SaveSetting("Efile 94x", "Type", CStr(iOrigin))
    Select Case iOrigin
      Case Efile94x2.OriginType.ReportingAgent
        AppState.Session2.SettingsStore.SaveSetting("Efile 94x", "EFIN", txtRegEFIN.Text)
        AppState.Session2.SettingsStore.SaveSetting("Efile 94x", "PIN", txtRegPIN.Text)
    End Select

    ' Setting DialogResult closes the modal form and returns OK to the caller of ShowDialog.
    Me.DialogResult = DialogResult.OK

  End Sub

  Private Sub RxReg_Cancel(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    Me.DialogResult = DialogResult.Cancel
  End Sub

  Private Sub RxReg_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRegPIN.TextChanged, txtRegEFIN.TextChanged
    ' Editing either box clears both error marks, since at most one is set per OK attempt.
    erp.SetError(txtRegEFIN, "")
    erp.SetError(txtRegPIN, "")
  End Sub

  Private Function validEFIN_6(ByVal strEFIN As String) As Boolean

    ' Accepts any string of exactly six characters, e.g. "12345" is rejected and "AB12CD" is
    ' accepted.
    If strEFIN.Length <> 6 Then
      Return False
    End If

    Return True

  End Function

  Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    ShowMyHelp()
  End Sub

  Private Sub frmRxTX_ReportOptions_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
    hlpevent.Handled = True
    ShowMyHelp()
  End Sub

  Private Sub ShowMyHelp()
    cGen.ShowHelpTopic(AppState.MainForm, "MMForm94x")
  End Sub

End Class
End Namespace
