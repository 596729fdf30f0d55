' Loads the Intercept proxy and time-out settings from the program settings store into the dialog
' and keeps the proxy fields enabled only while the proxy box is ticked. OK writes the fields back
' only after validation passes, and Cancel closes without saving. The Help button and a help
' request both open the same topic.
Imports RenbeTix.Support.cGen

Namespace RenbeTix
Public Class frmDDIntercept_Setup

#Region " Form Events "
   
   ' The Intercept settings are program settings (AppState.Session.SettingsStore).
   Private ReadOnly Property SettingsStore() As RenbeTix.Common.cProgram
      Get
         Return AppState.Session.SettingsStore
      End Get
   End Property

   Private Sub frmDDIntercept_Setup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
      ' The default "0" converts to False. Saved values are CStr of a Boolean ("True" or "False"),
      ' which CBool also reads back.
      chkProxy.Checked = CBool(SettingsStore.GetSetting("Intercept", "Use Proxy", "0"))
      txtProxyName.Text = SettingsStore.GetSetting("Intercept", "Proxy Name", "")
      txtProxyPort.Text = SettingsStore.GetSetting("Intercept", "Proxy Port", "")
      txtTimeOut.Text = SettingsStore.GetSetting("Intercept", "Time Out", "30")
   End Sub

   Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
      ' The proxy name and port are required only when a proxy is used, and the time-out is saved
      ' unchecked. Exit Sub keeps the dialog open with focus on the empty field, so nothing is
      ' saved.
      If chkProxy.Checked = True Then
         If txtProxyName.Text.Trim = "" Then
            MessageBox.Show("You have elected to use a proxy server but have not specified the server name.", "Proxy Server Missing", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtProxyName.Focus()
            Exit Sub
         End If
         If txtProxyPort.Text.Trim = "" Then
            MessageBox.Show("You have elected to use a proxy server but have not specified the port.", "Proxy Port Missing", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtProxyPort.Focus()
            Exit Sub
         End If
      End If

      ' All four settings are written only once validation has passed.
      SettingsStore.SaveSetting("Intercept", "Use Proxy", CStr(chkProxy.Checked))
      SettingsStore.SaveSetting("Intercept", "Proxy Name", txtProxyName.Text)
      SettingsStore.SaveSetting("Intercept", "Proxy Port", txtProxyPort.Text)
      SettingsStore.SaveSetting("Intercept", "Time Out", txtTimeOut.Text)
      Me.Close()
   End Sub

   Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
      Me.Close()
   End Sub

   Private Sub chkProxy_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkProxy.CheckedChanged
      lblProxyName.Enabled = chkProxy.Checked
      txtProxyName.Enabled = chkProxy.Checked
      lblProxyPort.Enabled = chkProxy.Checked
      txtProxyPort.Enabled = chkProxy.Checked
   End Sub

   Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
      ShowHelp()
   End Sub

   Private Sub frmDDIntercept_Setup_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
      ' Marking the event handled stops any further handling, so only the topic is shown.
      hlpevent.Handled = True
      ShowHelp()
   End Sub

   Private Sub ShowHelp()
      ShowHelpTopic(AppState.MainForm, "DDIntercept")
   End Sub

#End Region 'Form Events

End Class
End Namespace
