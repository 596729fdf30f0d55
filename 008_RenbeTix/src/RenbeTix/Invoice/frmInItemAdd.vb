' Lets the user pick one Current master item from a list ordered by ListPosition and reports its
' Id through the ClickOK event. The constructor flag makes the form either a modal dialog or a
' page on fu_Core.FormStack. It decides whether OK sets DialogResult or closes the form, and
' whether closing pops the stack.
Imports InvoiceCommon

Namespace RenbeTix.Invoice

Public Class frmInItemAdd
  ' Define a delegate.
  Delegate Sub ClickOKEventHandler(ByVal ai_Id As Integer)

  ' Define the event.
  Public Event ClickOK As ClickOKEventHandler
  ''' <summary>
  ''' Set once in the constructor. When False, every close pops fu_Core.FormStack, so the form must
  ''' have been pushed there.
  ''' </summary>
  Private mb_IsDialog As Boolean = False

  Public Sub New(ByVal ab_IsDialog As Boolean)
    ' This call is required by the Windows Form Designer.
    InitializeComponent()
    mb_IsDialog = ab_IsDialog
    'Add any initialization after the InitializeComponent() call.

  End Sub


  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    Me.Close()
  End Sub

  Private Sub frmInItemAdd_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    ' Fires for Cancel, OK and any other way the form closes.
    If mb_IsDialog = False Then fu_Core.FormStack.Pop()
  End Sub

  Private Sub frmInItemAdd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    Dim lcmd_Temp As New System.Data.OleDb.OleDbCommand
    lcmd_Temp.Connection = fu_Core.Pg.Connection
    lcmd_Temp.Connection.Open()
    ' Concatenating the enum writes its numeric value, matching the number cInMasterItem.Save
    ' stores in Status.
    lcmd_Temp.CommandText = "SELECT Id, Description FROM aInMasterItem WHERE Status = " & Support.cEnum.Status.Current & _
      " ORDER BY ListPosition"
    Dim lrdr_Temp As System.Data.OleDb.OleDbDataReader = lcmd_Temp.ExecuteReader
    lst.Items.Clear()
    lst.DisplayMember = "Display"
    Do While lrdr_Temp.Read
      lst.Items.Add(New cListItem(CStr(lrdr_Temp("Description")), CInt(lrdr_Temp("Id"))))
    Loop
    lrdr_Temp.Close()
    lcmd_Temp.Connection.Close()
    ' Preselecting the first item lets OK work without a click. With an empty list nothing is
    ' selected and OK does nothing.
    If lst.Items.Count > 0 Then lst.SelectedIndex = 0
  End Sub

  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    ' Raise the event 
    If lst.SelectedItem Is Nothing Then Exit Sub
    ' Raised before the form closes, so handlers run while it is still open. They receive the
    ' master item's Id, not the list index.
    RaiseEvent ClickOK(CType(lst.SelectedItem, cListItem).Id)

    If mb_IsDialog = True Then
      ' Setting DialogResult on a modal form closes it, and FormClosing then skips the stack pop.
      Me.DialogResult = Windows.Forms.DialogResult.OK
    Else
      Me.Close()
    End If
  End Sub

#Region "Help"
  Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    Help()
  End Sub
  Private Sub frmInItemAdd_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
    ' Marks F1 help as handled so it goes no further, then shows the same topic as the Help
    ' button.
    hlpevent.Handled = True
    Help()
  End Sub
  Private Sub Help()
    Support.cGen.ShowHelpTopic(fu_Core.fPrimary, "InvCoInvSetup")
  End Sub
#End Region

End Class
End Namespace
