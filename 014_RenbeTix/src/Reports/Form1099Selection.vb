' Lets the user pick entries from a caller-supplied list of 1099 recipients and hands the chosen
' ones back through events for display, printing or posting. The caller passes the list, form type
' and report identifier to the constructor, then subscribes to the three events. Load fills the
' list box and selects the first entry, which enables the action controls. Display pushes this
' form onto the session form stack before raising its event, and closing the form pops that stack.
Namespace Reports
Friend Class Form1099Selection
   Inherits System.Windows.Forms.Form

#Region " Friend Delegates "
   ''' <summary>
   ''' Each handler gets a new list holding only the entries selected when the button was clicked.
   ''' </summary>
   Friend Delegate Sub DisplayHandler(ByVal ao_W2List As List(Of TaxFormsReport.F1099ListType))
   Friend Delegate Sub PrintHandler(ByVal ao_W2List As List(Of TaxFormsReport.F1099ListType))
   Friend Delegate Sub PostHandler(ByVal ao_W2List As List(Of TaxFormsReport.F1099ListType))
#End Region

#Region " Friend Events "
   Friend Event Click_Display As DisplayHandler
   Friend Event Click_Print As PrintHandler
   Friend Event Click_Post As PostHandler
#End Region

#Region " Private Data Members "
   ''' <summary>
   ''' Passed on to the recipient setup dialog opened from the setup link.
   ''' </summary>
   Private mo_Form1099RC As RenbeTix.Support.cEnum.Form1099Type
   ''' <summary>
   ''' Resolves the window title and is stored in the list box Tag.
   ''' </summary>
   Private mo_RcType As RenbeTix.Support.cEnum.RpIdentifier
   ''' <summary>
   ''' Supplied by the caller; its entries are added to the list box in the same order.
   ''' </summary>
   Private mo_List1099 As List(Of TaxFormsReport.F1099ListType)
#End Region

#Region " New "
   Friend Sub New(ByVal ao_Form1099RC As RenbeTix.Support.cEnum.Form1099Type, _
         ByVal ao_RcType As RenbeTix.Support.cEnum.RpIdentifier, _
         ByVal ao_List1099 As List(Of TaxFormsReport.F1099ListType))

      ' This call is required by the Windows Form Designer.
      InitializeComponent()

      ' Add any initialization after the InitializeComponent() call.

      mo_Form1099RC = ao_Form1099RC
      mo_RcType = ao_RcType
      ' Makes this an MDI child of the session's primary form.
      Me.MdiParent = AppState.Session.fPrimary
      mo_List1099 = ao_List1099

   End Sub
#End Region

#Region " Form Handlers "
   Private Sub Form_Closing(ByVal sender As Object, _
         ByVal e As System.Windows.Forms.FormClosingEventArgs) _
         Handles MyBase.FormClosing
      ' Balances the push done in btnDisplay_Click; Print and Post do not push.
      AppState.Session.FormStack.Pop()
   End Sub
   Private Sub btnClose_Click(ByVal sender As System.Object, _
         ByVal e As System.EventArgs) _
         Handles btnClose.Click
      Me.Close()
   End Sub
   Private Sub Form_Load(ByVal sender As Object, _
         ByVal e As System.EventArgs) _
         Handles MyBase.Load

      Me.Text = " " + ReportPrinterBase.ResolveTitle(mo_RcType, 0, "")
      Me.lst.Tag = mo_RcType
      Me.LoadListBox()

   End Sub
   Private Sub LoadListBox()

      With Me.lst
         ' Each entry is shown by its Display property.
         .DisplayMember = "Display"
         Dim li_cx As Integer
         For li_cx = 0 To mo_List1099.Count - 1
            .Items.Add(mo_List1099.Item(li_cx))
         Next
         ' Selecting the first entry fires SelectedIndexChanged, which enables the buttons and
         ' fills the counters; an empty list leaves them as the designer set them.
         If .Items.Count > 0 Then .SelectedIndex = 0
      End With

   End Sub
   Private Sub ListBox_SelectedIndexChanged(ByVal sender As System.Object, _
         ByVal e As System.EventArgs) _
         Handles lst.SelectedIndexChanged

      ' The four actions stay enabled only while at least one entry is selected.
      If Me.lst.SelectedItems.Count > 0 Then
         Me.lnkSetup.Enabled = True
         Me.btnDisplay.Enabled = True
         Me.btnPrint.Enabled = True
         Me.btnPost.Enabled = True
      Else
         Me.lnkSetup.Enabled = False
         Me.btnDisplay.Enabled = False
         Me.btnPrint.Enabled = False
         Me.btnPost.Enabled = False
      End If

      ' The total counts list box items, so it matches mo_List1099 after loading.
      Me.txtTotal.Text = CStr(lst.Items.Count)
      Me.txtSelected.Text = CStr(lst.SelectedItems.Count)

   End Sub
   Private Sub lnk_LinkClicked(ByVal sender As System.Object, _
         ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
         Handles lnk.LinkClicked

      ' Places the selection popup 300 pixels right of and 100 pixels below the primary form's
      ' top-left corner.
      Dim lo_Location As System.Drawing.Point = Nothing
      lo_Location.X = AppState.Session.fPrimary.Left + 300
      lo_Location.Y = AppState.Session.fPrimary.Top + 100
      Dim o As New RenbeTix.clsSpSelect(Me.lnk, Me.lst, lo_Location, _
         RenbeTix.Support.cEnum.ProgramMode.List)

   End Sub
   Private Sub btnDisplay_Click(ByVal sender As System.Object, _
         ByVal e As System.EventArgs) _
         Handles btnDisplay.Click

      ' Copies the selected entries into a fresh list so handlers do not touch the list box
      ' collection.
      Dim la_List As New List(Of TaxFormsReport.F1099ListType)
      Dim li_cx As Integer
      For li_cx = 0 To Me.lst.SelectedItems.Count - 1
         la_List.Add(CType(Me.lst.SelectedItems(li_cx), TaxFormsReport.F1099ListType))
      Next
      ' Pushed before the event is raised; Form_Closing pops it again.
      AppState.Session.FormStack.Push(Me)
      RaiseEvent Click_Display(la_List)

   End Sub
   Private Sub btnPrint_Click(ByVal sender As System.Object, _
         ByVal e As System.EventArgs) _
         Handles btnPrint.Click

      Dim la_List As New List(Of TaxFormsReport.F1099ListType)
      Dim li_cx As Integer
      For li_cx = 0 To Me.lst.SelectedItems.Count - 1
         la_List.Add(CType(Me.lst.SelectedItems(li_cx), TaxFormsReport.F1099ListType))
      Next
      RaiseEvent Click_Print(la_List)

   End Sub
   Private Sub btnPost_Click(ByVal sender As System.Object, _
         ByVal e As System.EventArgs) _
         Handles btnPost.Click

      Dim la_List As New List(Of TaxFormsReport.F1099ListType)
      Dim li_cx As Integer
      For li_cx = 0 To Me.lst.SelectedItems.Count - 1
         la_List.Add(CType(Me.lst.SelectedItems(li_cx), TaxFormsReport.F1099ListType))
      Next
      RaiseEvent Click_Post(la_List)

   End Sub
   Private Sub lnkSetup_LinkClicked(ByVal sender As System.Object, _
         ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
         Handles lnkSetup.LinkClicked

      ' Setup uses SelectedItem, the first selected entry, even when several are selected.
      If Me.lst.SelectedItem Is Nothing Then Exit Sub
      Dim lo_1099 As TaxFormsReport.F1099ListType = _
         CType(Me.lst.SelectedItem, TaxFormsReport.F1099ListType)
      ' The user's permissions are checked against the recipient's groups for individual access
      ' before the setup dialog may open.
      If RenbeTix.clsCMain.CheckPermissions(AppState.Permissions, Recipient.GetGroups(lo_1099.IdRc), _
            RenbeTix.Support.cEnum.UserPermission.IndividualAccess) Then
         ' Using disposes the modal dialog once ShowDialog returns.
         Using lo_RC As New RecipientSetupForm2(Me.mo_Form1099RC, lo_1099.IdRc)
            lo_RC.ShowDialog()
         End Using
      Else
         Dim ls_Message As String = "Sorry, but you do not have permission " + _
            "to view this employee's setup.  Check with your system " + _
            "administrator."
         MessageBox.Show(ls_Message, "No permission", _
            MessageBoxButtons.OK, MessageBoxIcon.Information)
      End If

   End Sub
   Private Sub btnMagMedia_Click(ByVal sender As System.Object, _
         ByVal e As System.EventArgs) _
         Handles btnMagMedia.Click

      ' Pushes onto AppState.FormStack, not the session stack popped in Form_Closing.
      AppState.FormStack.Push(Me)
      Dim lo_MagMedia As New RenbeTix.frmMM1099Sel
      lo_MagMedia.MdiParent = AppState.MainForm
      lo_MagMedia.Show()

   End Sub
   Private Sub btnHelp_Click(ByVal sender As System.Object, _
         ByVal e As System.EventArgs) _
         Handles btnHelp.Click

      Me.ShowHelp()

   End Sub
   Private Sub Form_HelpRequested(ByVal sender As Object, _
         ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
         Handles MyBase.HelpRequested

      ' Marking the event handled stops the default help processing, so only the topic below is
      ' shown.
      hlpevent.Handled = True
      Me.ShowHelp()

   End Sub
   Private Sub ShowHelp()

      ' The same help context serves both the Help button and F1.
      Dim ls_Context As String = "RpTX1099_Form1099"
      RenbeTix.Support.cGen.ShowHelpTopic(AppState.Session.fPrimary, ls_Context)

   End Sub
#End Region

End Class
End Namespace
