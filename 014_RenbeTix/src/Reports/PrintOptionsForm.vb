' Print-options dialog: the chosen output turns three option panels on or off, Print and Cancel
' close it through DialogResult, and the Help button and F1 both raise ClickHelp.
Imports System.Windows.Forms

Namespace Reports
Friend Class PrintOptionsForm

   Friend Delegate Sub HelpClickHandler()

   Friend Event ClickHelp As HelpClickHandler

   Private Sub cboOutput_SelectedIndexChanged( _
      ByVal sender As System.Object, _
      ByVal e As System.EventArgs) Handles cboOutput.SelectedIndexChanged
      Dim ci As cListItem = CType(cboOutput.SelectedItem, cListItem)
      ' The Key holds one digit per panel, in the order data, form, shade; CBool("1") is True, so
      ' "101" enables data and shade only. A Key shorter than three characters makes Substring
      ' throw.
      pnlData.Enabled = CBool(ci.Key.Substring(0, 1))
      pnlForm.Enabled = CBool(ci.Key.Substring(1, 1))
      pnlShade.Enabled = CBool(ci.Key.Substring(2, 1))
   End Sub

   Private Sub btnPrint_Click( _
      ByVal sender As System.Object, _
      ByVal e As System.EventArgs) Handles btnPrint.Click
      Me.DialogResult = Windows.Forms.DialogResult.OK
   End Sub

   Private Sub btnCancel_Click( _
      ByVal sender As System.Object, _
      ByVal e As System.EventArgs) Handles btnCancel.Click
      Me.DialogResult = Windows.Forms.DialogResult.Cancel
   End Sub

   Private Sub btnHelp_Click( _
      ByVal sender As System.Object, _
      ByVal e As System.EventArgs) Handles btnHelp.Click
      RaiseEvent ClickHelp()
   End Sub

   Private Sub frmPrntExmn_PrntExmn_HelpRequested( _
      ByVal sender As Object, _
      ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
      Handles Me.HelpRequested
      ' Marks the F1 request as handled, so it is not passed on to parent controls.
      hlpevent.Handled = True
      RaiseEvent ClickHelp()
   End Sub

End Class
End Namespace
