' Routes both the Help button and the form's help key request to one method that picks a help
' topic from the selected tab; the link handler marks every remote list item as selected.
Imports RenbeTix.Support

Namespace RenbeTix
Partial Public Class ReportSelectForm
  Inherits System.Windows.Forms.Form

  ' Key/Mouse Handling Methods

  Private Sub SelectAllRemoteItems(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkRemote_SelectAll.LinkClicked
    Dim eLvItem As ListViewItem
    For Each eLvItem In lsvRemote.Items
      eLvItem.Selected = True
    Next
  End Sub

  ' Help Methods

  Private Sub OnHelpClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    ShowHelpForSelectedTab()
  End Sub

  Private Sub HandleHelpRequest(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
    ' Marking the request handled stops it from being passed on for default help handling.
    hlpevent.Handled = True
    ShowHelpForSelectedTab()
  End Sub

  Private Sub ShowHelpForSelectedTab()
    ' Only the tab named "tabStack" gets the stack topic; every other tab falls back to the
    ' reports topic.
    Select Case Me.tbs.SelectedTab.Name
      Case "tabStack" : cGen.ShowHelpTopic(AppHost.AppContext.MainForm, "RpStack")
      Case Else : cGen.ShowHelpTopic(AppHost.AppContext.MainForm, "RpReports")
    End Select
  End Sub

End Class
End Namespace
