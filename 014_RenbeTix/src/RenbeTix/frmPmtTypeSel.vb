' A Windows form that lists the active company tax deposit or deduction entries for the current
' program mode and opens a payment form for the chosen one. On load, and again after each Edit,
' subListInit fills the list box from the aCoDpo table. OK or a double-click opens frmPmtMod for
' the selected Id, pushes the invoking form onto the shared form stack and closes this window. The
' Closing handler reports through DialogResult whether Edit was ever used.
Imports Reports

Namespace RenbeTix
Public Class frmPmtTypeSel
  ' mbChanged:  Flag to indicate that the list was edited
  '---------------------------------------------------------------------------
  Dim mbChanged As Boolean
  '---------------------------------------------------------------------------
  Dim mo_Form As System.Windows.Forms.Form    'invoking form

    Public Sub New(ByVal ao_Form As System.Windows.Forms.Form)
    InitializeComponent()
    'save the invoking form (if any)
    mo_Form = ao_Form
    'make sure no selection is made from within the window load procedure
    clsPMain.IdSelected = 0
  End Sub

  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, lst.DoubleClick
    'evoke frmPmtMod with the currently selected tax deposit or deduction vendor
    Dim lo_Id As TaxDeposit
    Dim lfrm_PmtMod As frmPmtMod

    ' A double-click on an empty list also reaches this point, so a missing selection simply does
    ' nothing.
    If lst.SelectedItem Is Nothing Then Exit Sub

    ' The Id comes from the cListItem that subListInit built for this row.
    lo_Id = New TaxDeposit(CType(lst.SelectedItem, cListItem).Id)

    lfrm_PmtMod = New frmPmtMod(lo_Id)
    lfrm_PmtMod.Show()

    AppState.FormStack.Push(mo_Form)
    Me.Close()
  End Sub

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    Me.Close()
  End Sub

  '===========================================================================
  Private Sub subListInit()
    Dim lo_Command As OleDb.OleDbCommand
    Dim lo_Reader As System.Data.OleDb.OleDbDataReader
    Dim ls_Sql As String
    '-------------------------------------------------------------------------

    ls_Sql = "SELECT Id, Title, TaxDed, ListPosition FROM aCoDpo " & _
      "WHERE RecordType <> " & 1 & " " & _
      "AND Status = " & 1 & " " & _
      "AND ProgramMode =" & AppState.Program.ProgramMode & " " & _
      "ORDER BY ListPosition"

    lo_Command = New OleDb.OleDbCommand(ls_Sql, AppState.Company.Connection)
    lo_Reader = lo_Command.ExecuteReader
    lst.DisplayMember = "Display"

    ' The list is cleared first so that reloading after Edit does not add the rows a second time.
    lst.Items.Clear()

    Do While lo_Reader.Read
      lst.Items.Add(New cListItem(CStr(lo_Reader.Item("Title")), CInt(lo_Reader.Item("Id"))))
    Loop
    lo_Reader.Close()

    ' The first row is preselected so OK works at once; an empty list disables OK.
    If lst.Items.Count > 0 Then
      lst.SelectedIndex = 0
      btnOK.Enabled = True
    Else
      btnOK.Enabled = False
    End If

  End Sub

  Private Sub frmPmtTypeSel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    mbChanged = False
    subListInit()
  End Sub

  Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
    Dim lo_CoDpoSel As DepositSelectionForm

    'list of company deposit or deductions
    lo_CoDpoSel = New DepositSelectionForm(Support.cEnum.TaxDeductionKind.TaxDeposit)
    lo_CoDpoSel.ShowDialog()
    ' The list counts as changed whenever the dialog was opened, even if nothing in it was edited.
    mbChanged = True
    subListInit()
  End Sub

  Private Sub frmPmtTypeSel_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
    'the dialog result is compared in the invoking window after the dialog is closed
    If mbChanged Then
      ' This runs on every close, including the OK path, so the invoking window gets Retry or No
      ' and never OK.
      Me.DialogResult = DialogResult.Retry
    Else
      Me.DialogResult = DialogResult.No
    End If
  End Sub

  Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    subShowHelp()
  End Sub

  Private Sub frmPmtTypeSel_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
    hlpevent.Handled = True
    subShowHelp()
  End Sub

  Private Sub subShowHelp()
    Support.cGen.ShowHelpTopic(AppState.MainForm, "PmtTypeSel")
  End Sub
End Class
End Namespace
