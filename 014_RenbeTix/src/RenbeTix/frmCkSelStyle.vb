' Lets the user pick a check style for the check account passed to the constructor. On load, the
' list is filled with style items and the first is selected. OK stores the chosen item's Id on the
' account, fills in a printer name if it is empty, saves, and returns OK. Cancel closes without
' saving.
Option Explicit On
Option Strict On

Imports System.Windows.Forms
Imports System.Drawing.Printing

Namespace RenbeTix
Partial Public Class frmCkSelStyle
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Account that the dialog edits; it is set once in the constructor and read by Load and OK.
  ''' </summary>
  Private M_CkAct As Check.cCkAct

  Friend Sub New(ByVal pCkAct As Check.cCkAct)
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call
    M_CkAct = pCkAct

  End Sub

  Private Sub frmCkSelStyle_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Dim oItem As cListItem
    Dim aStyle As New ArrayList

    txtAccount.Text = M_CkAct.Title
    aStyle = Support.cGen.StyleNames(Reports.AppState.Program.Connection, True)
    lst.DisplayMember = "Display"
    For Each oItem In aStyle
      lst.Items.Add(oItem)
    Next
    ' With no styles OK stays disabled, so btnOK_Click never runs without a selected item.
    If lst.Items.Count > 0 Then
      btnOK.Enabled = True
      lst.SelectedIndex = 0
    Else
      btnOK.Enabled = False
    End If

  End Sub

  Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
    Dim oSettings As PrinterSettings
    Dim sPrinter As String = ""

    M_CkAct.IdCkStyle = CType(lst.SelectedItem, cListItem).Id
    sPrinter = M_CkAct.PrintSetup.PrinterName
    ' An empty printer name falls back to the default printer that a new PrinterSettings reports.
    If sPrinter = "" Then
      oSettings = New PrinterSettings
      sPrinter = oSettings.PrinterName
    End If
    M_CkAct.PrintSetup.PrinterName = sPrinter
    M_CkAct.Save()
    Me.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

  Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    ShowHelp()
  End Sub
  Private Sub ShowHelp()
    Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "CkAct_Styles")
  End Sub

  Private Sub frmCkSelStyle_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
    ' Marking the event handled stops the default help handling, so only this topic is shown.
    hlpevent.Handled = True
    ShowHelp()
  End Sub

End Class
End Namespace
