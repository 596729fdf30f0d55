' Handles the remote list's select-all link and the form's help button and F1 key, and both help
' paths share one routine that picks a help topic from the active report tab.
Imports RenbeTix.Support
Imports Reports
Namespace RenbeTix
Partial Public Class Form1099Selection
  Inherits Form

  Private Sub SelectAllRemoteItems(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkRemote_SelectAll.LinkClicked
    Dim oItem As ListViewItem
    ' Selecting items one by one keeps all of them selected only when the list allows multiple
    ' selection.
    For Each oItem In lsvRemote.Items
      oItem.Selected = True
    Next
  End Sub

  Private Sub OnHelpClicked(sender As Object, e As EventArgs) Handles btnHelp.Click
    ShowActiveTabHelp()
  End Sub

  Private Overloads Sub OnHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
    hlpevent.Handled = True ' set its true to avoid further processing
    ShowActiveTabHelp()
  End Sub

  Private Sub ShowActiveTabHelp()
    ' The stack tab has its own topic, and every other tab falls back to the general reports
    ' topic.
    Select Case ReportTabs.SelectedTab.Name
      Case "tabStack"
        cGen.ShowHelpTopic(AppState.MainForm, "RpStack")
      Case Else
        cGen.ShowHelpTopic(AppState.MainForm, "RpReports")
    End Select
  End Sub

End Class
End Namespace
