Imports RenbeTix.Controls
Imports RenbeTix.Support

Namespace RenbeTix
''' <summary>
''' This form lists active tax deposit types and deduction payment types for the current ProgramMode
''' on two tabs. It saves the on-screen order as ListPosition when OK is pressed.
''' </summary>
Public Class DepositSelectionForm

   ''' <summary>
   ''' DpoFilter only chooses which tab opens first. Both lists are always loaded.
   ''' </summary>
   Friend Sub New(ByVal DpoFilter As TaxDeductionKind)
      MyBase.New()

      'This call is required by the Windows Form Designer.
      InitializeComponent()

      'Add any initialization after the InitializeComponent() call

      Init(DpoFilter)

   End Sub

   Private mblnCanModify As Boolean, mblnInitialized As Boolean
   Private mlngFocusTaxId As Integer = 0                              ' Default none selected
   Private mlngFocusDedId As Integer = 0                              ' Default none selected
   Private mDpoFilter As TaxDeductionKind

    Private Sub Init(ByVal DpoFilter As TaxDeductionKind)
      ' This stays False while the sort boxes are set from saved settings. Setting Checked raises
      ' CheckedChanged, which calls RefreshListboxes, and that exits early until the flag is set
      ' below.
      mblnInitialized = False

      ' CanModify determines enable property of all controls.
      mblnCanModify = AppState.Permissions.Checked(cEnum.UserPermission.SetupTaxes)

      ' Sort State is saved from one session to the next
      TaxSortCheck.Checked = AppState.Company.GetSetting("Program", "Tax Deposit Type Sort", "False")
      ' The setting comes back as the text "True" or "False" and is converted to Boolean.
      ' btnOK_Click saves it with CStr, so it round-trips.
      DedSortCheck.Checked = AppState.Company.GetSetting("Program", "Deduction Payment Type Sort", "False")

      ' Open to tab for selected Filter Type
      If DpoFilter = TaxDeductionKind.Tax Then
         ' Tax Deposit Type
         TypeTabs.SelectedIndex = 0
      Else
         ' Deduction Payment Type
         TypeTabs.SelectedIndex = 1
      End If

      ' The flag goes True only after both sort boxes and the tab are set, so the lists load once
      ' with the saved sort order.
      mblnInitialized = True

      RefreshListboxes()

      TaxSortCheck.Enabled = mblnCanModify
      DedSortCheck.Enabled = mblnCanModify
      ' Without SetupTaxes permission OK stays disabled, so nothing is written. The user can only
      ' Cancel.
      btnOK.Enabled = mblnCanModify
      EnableMoveButtons()

    End Sub
   Private Sub RefreshListboxes()

      Dim cmd As OleDb.OleDbCommand
      Dim dr As OleDb.OleDbDataReader
      Dim lngCounter As Integer

      If Not mblnInitialized Then Exit Sub

      cmd = New OleDb.OleDbCommand
      cmd.Connection = AppState.Company.Connection

      ' Populate Tax Deposit Listbox with all tax deposits
      cmd.CommandText = "SELECT Id, Title, TaxDed, ListPosition FROM aCoDpo " & _
                           "WHERE RecordType <> " & cEnum.RecordType.TaxDepositMaster & _
                           " AND TaxDed = " & TaxDeductionKind.Tax & " AND Status = " & cEnum.Status.Active & _
                           " AND ProgramMode =" & AppState.Program.ProgramMode & " "
      ' The sort box picks the row order: Title gives alphabetical order, ListPosition gives the
      ' order saved by OK.
      If TaxSortCheck.Checked Then
         cmd.CommandText &= "ORDER BY Title"
      Else
         cmd.CommandText &= "ORDER BY ListPosition"
      End If

      dr = cmd.ExecuteReader

      TaxList.DisplayMember = "Display"
      TaxList.Items.Clear()

      While dr.Read
         TaxList.Items.Add(New cListItem(CStr(dr("Title")), CInt(dr("Id"))))
      End While
      ' The reader is closed before the same command runs again for the deduction list.
      dr.Close()

      ' Set focus on a deposit 
      ' Ensure at least one row exists
      If TaxList.Items.Count > 0 Then
         ' Ensure now focus was not requested
         If mlngFocusTaxId = 0 Then
            TaxList.SelectedIndex = 0
         Else
            'Find the id requested in the list of ListBox items
            For lngCounter = 0 To TaxList.Items.Count - 1
               If CType(TaxList.Items(lngCounter), cListItem).Id = mlngFocusTaxId Then
                  'This matches the value requested. Set the focus on it
                  TaxList.SelectedIndex = lngCounter
                  Exit For
               End If
            Next
         End If
      End If

      'Populate Deduction Payment Listbox with all deductions payments
      cmd.CommandText = "SELECT Id, Title, TaxDed, ListPosition FROM aCoDpo " & _
                           "WHERE RecordType <> " & cEnum.RecordType.TaxDepositMaster & _
                           " AND TaxDed = " & TaxDeductionKind.Deduct & " AND Status = " & cEnum.Status.Active & _
                           " AND ProgramMode =" & AppState.Program.ProgramMode & " "
      If DedSortCheck.Checked Then
         cmd.CommandText &= "ORDER BY Title"
      Else
         cmd.CommandText &= "ORDER BY ListPosition"
      End If


      dr = cmd.ExecuteReader

      DedList.DisplayMember = "Display"
      DedList.Items.Clear()

      While dr.Read
         DedList.Items.Add(New cListItem(CStr(dr("Title")), CInt(dr("Id"))))
      End While
      dr.Close()

      ' Set focus on a deduction
      ' Ensure at least one row exists
      If DedList.Items.Count > 0 Then
         ' Ensure now focus was not requested
         If mlngFocusDedId = 0 Then
            DedList.SelectedIndex = 0
         Else
            'Find the id requested in the list of ListBox items
            For lngCounter = 0 To DedList.Items.Count - 1
               If CType(DedList.Items(lngCounter), cListItem).Id = mlngFocusDedId Then
                  'This matches the value requested. Set the focus on it
                  DedList.SelectedIndex = lngCounter
                  Exit For
               End If
            Next
         End If
      End If

      ' Enable/disable the the modify & delete buttons
      SetModifyAndDeleteBtnEnable()
   End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim ed As DpoRecord
        If Me.TypeTabs.SelectedIndex = 0 Then
            ' A new record takes its kind from the current tab: 0 is Tax, any other tab is Deduct.
            ed = New DpoRecord(TaxDeductionKind.Tax, AppState.Program.ProgramMode)
        Else
            ed = New DpoRecord(TaxDeductionKind.Deduct, AppState.Program.ProgramMode)
        End If

        ModifyTypeLauncher(ed)

    End Sub

    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click
        Dim ed As DpoRecord
        Dim Type As cListItem
        If Me.TypeTabs.SelectedIndex = 0 Then
            Type = CType(TaxList.SelectedItem, cListItem)
        Else
            Type = CType(DedList.SelectedItem, cListItem)
        End If
        ' Modify does nothing when the current list has no selection.
        If Type Is Nothing Then Exit Sub
        'if triggered by pushing the Modify button the CoDpoID = currently selected one
        ed = New DpoRecord(Type.Id)

        ModifyTypeLauncher(ed)
    End Sub

    Private Sub ModifyTypeLauncher(ByVal record As DpoRecord)
        ' dim this form
        Dim Frm As frmCoDpoMod
        Frm = New frmCoDpoMod(record)
        ' To avoid MDI from losing parent/child relationship:
        If Frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' Change focus to the newly entered row 
            If TypeTabs.SelectedIndex = 0 Then
                ' Frm.Id goes to the tab that was current when the dialog opened. The dialog is
                ' modal, so the tab cannot change before this point. RefreshListboxes uses the Id
                ' to select the new or changed row.
                mlngFocusTaxId = Frm.Id
            Else
                mlngFocusDedId = Frm.Id
            End If

            RefreshListboxes()

        End If

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim Type As cListItem, ed As DpoRecord
        If Me.TypeTabs.SelectedIndex = 0 Then
            Type = CType(TaxList.SelectedItem, cListItem)
        Else
            Type = CType(DedList.SelectedItem, cListItem)
        End If
        If Type Is Nothing Then Exit Sub
        'if triggered by pushing the delete button the CoDpoID = currently selected one
        ed = New DpoRecord(Type.Id)

        ' Only CanDelete reloads the lists. Every other result leaves both lists unchanged and
        ' explains why.
        Select Case ed.ResolvePaymentState()
            Case cEx.DeleteAction.CanDelete
                RefreshListboxes()
            Case cEx.DeleteAction.TransactionExists
                MessageBox.Show("Unable to delete this deposit type because it is used in an active tax deposit or deduction payment.", _
                 "Delete Deposit Type", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Case cEx.DeleteAction.LinkedTypeExists
                MessageBox.Show("Unable to delete this deposit type because one of its line " & _
                "items is used as the deposit type in an active tax or deduction setup.", _
                 "Delete Deposit Type", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Case Else
                MessageBox.Show("Unable to delete this deposit type.", _
                   "Delete Deposit Type", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub

   Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

      ' Called when user has made changes to listbox or sort order changed
      ' For each row in Listbox, update the list position using the next value
      ' for taxes zero to 999 for deductions 1000 to 1999

      Dim cmd As OleDb.OleDbCommand
      Dim i, j As Integer
      cmd = New OleDb.OleDbCommand
      cmd.Connection = AppState.Company.Connection


      ' Create Dim to track how to adjust list position to account for Pencom vs. all other ProgramMode
      If AppState.Program.ProgramMode = cEnum.ProgramMode.PenCom Then
         j = 2000
      Else
         j = 0
      End If

      'Set sort setting, start with Tax Deposit type
      AppState.Company.SaveSetting("Program", "Tax Deposit Type Sort", CStr(TaxSortCheck.Checked))


      For i = 0 To TaxList.Items.Count - 1
         ' Positions are written in on-screen order, whichever ordering is shown. Taxes get j+i+1,
         ' so with j = 0 three taxes get 1, 2, 3. Deductions start at j+1000. In PenCom mode j is
         ' 2000, giving 2001, 2002, ... for taxes and 3000, 3001, ... for deductions.
         cmd.CommandText = "UPDATE aCoDpo SET ListPosition = " & j + i + 1 & _
                              " WHERE Id =" & CType(TaxList.Items(i), cListItem).Id
         cmd.ExecuteNonQuery()
      Next

      'Initialize Deduction Payment type sort and if saved update position values, then close.
      AppState.Company.SaveSetting("Program", "Deduction Payment Type Sort", CStr(DedSortCheck.Checked))

      For i = 0 To DedList.Items.Count - 1
         ' Deductions start at 1000 without the +1 used for taxes, so the first deduction is 1000
         ' (or 3000 in PenCom mode).
         cmd.CommandText = "UPDATE aCoDpo SET ListPosition = " & j + i + 1000 & _
                              " WHERE Id =" & CType(DedList.Items(i), cListItem).Id
         cmd.ExecuteNonQuery()
      Next

      Me.Close()
   End Sub

   ''' <summary>
   ''' Nothing is written here: positions and sort settings are saved only by OK.
   ''' </summary>
   Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

      ' Close without saving anything
      Me.Close()

   End Sub

   Private Sub MoveTaxUP() Handles TaxUpButton.Click
      Dim lngIndex As Integer
      Dim ListItem As cListItem

      ' lngIndex is the Index of the selextedItem if the listbox is a single-select listbox

      lngIndex = TaxList.SelectedIndex

      ' Ensure an item was selected
      If lngIndex < 0 Then Exit Sub

      ' Since listboxes start at 0 and use object to reference values, create object with the Id and Text(Display) values
      ' of the row to be moved.
      ListItem = CType(TaxList.Items(TaxList.SelectedIndex), cListItem)

      ' delete current row, but copy to save variables.

      lngIndex -= 1                        ' Moving Up, so always 1 less than current row
      ' Determine if selected row can be moved up in between rows
      If lngIndex < 0 Then
         'The item is at the top of the list already
         Microsoft.VisualBasic.Beep()
      Else
         'Remove the item and insert it at the new location
         TaxList.Items.RemoveAt(TaxList.SelectedIndex)
         ' After RemoveAt the item is inserted one place higher. For example, an item at index 2
         ' is removed and inserted at 1. Removing it clears the selection, so the selection is set
         ' again.
         TaxList.Items.Insert(lngIndex, ListItem)
         'Make the item selected again
         TaxList.SelectedIndex = lngIndex
      End If

   End Sub
   Private Sub MoveTaxDOWN() Handles rptTaxDown.Click
      Dim lngIndex As Integer
      Dim ListItem As cListItem


      ' lngIndex is the Index of the selected row if the listbox is a single-select listbox

      lngIndex = TaxList.SelectedIndex

      ' Ensure an item was selected
      If lngIndex < 0 Then Exit Sub

      ' Since listboxes start at 0 and use object to reference values, create object to Hold the Id and Text(Display) values
      ' of the row to be moved.
      ListItem = CType(TaxList.Items(TaxList.SelectedIndex), cListItem)

      ' delete current row, but copy to save variables.

      lngIndex += 1                        ' Moving Down, so always 1 more than current row
      ' Determine if selected row can be moved down in between rows
      If lngIndex > TaxList.Items.Count - 1 Then
         'The item is at the bottom of the list already
         Microsoft.VisualBasic.Beep()
      Else
         'Remove the item and insert it at the new location
         TaxList.Items.RemoveAt(TaxList.SelectedIndex)
         ' Once the item is removed the list is one shorter, so index lngIndex is still valid for
         ' Insert. For example, in a 4-item list, an item at 2 is removed and reinserted at 3, the
         ' last slot.
         TaxList.Items.Insert(lngIndex, ListItem)
         'Make the item selected again
         TaxList.SelectedIndex = lngIndex
      End If

   End Sub
    Private Sub MoveDedUP() Handles DedUpButton.Click
        Dim lngIndex As Integer
        Dim ListItem As cListItem

        ' lngIndex is the Index of the selextedItem if the listbox is a single-select listbox

        lngIndex = DedList.SelectedIndex

        ' Ensure an item was selected
        If lngIndex < 0 Then Exit Sub

        ' Since listboxes start at 0 and use object to reference values, create object with the Id and Text(Display) values
        ' of the row to be moved.
        ListItem = CType(DedList.Items(DedList.SelectedIndex), cListItem)

        ' delete current row, but copy to save variables.

        lngIndex -= 1                        ' Moving Up, so always 1 less than current row
        ' Determine if selected row can be moved up in between rows
        If lngIndex < 0 Then
            'The item is at the top of the list already
            Microsoft.VisualBasic.Beep()
        Else
            'Remove the item and insert it at the new location
            DedList.Items.RemoveAt(DedList.SelectedIndex)
            DedList.Items.Insert(lngIndex, ListItem)
            'Make the item selected again
            DedList.SelectedIndex = lngIndex
        End If

    End Sub
    Private Sub MoveDedDOWN() Handles rptDedDOWN.Click
        Dim lngIndex As Integer
        Dim ListItem As cListItem


        ' lngIndex is the Index of the selected row if the listbox is a single-select listbox

        lngIndex = DedList.SelectedIndex

        ' Ensure an item was selected
        If lngIndex < 0 Then Exit Sub

        ' Since listboxes start at 0 and use object to reference values, create object to Hold the Id and Text(Display) values
        ' of the row to be moved.
        ListItem = CType(DedList.Items(DedList.SelectedIndex), cListItem)

        ' delete current row, but copy to save variables.

        lngIndex += 1                        ' Moving Down, so always 1 more than current row
        ' Determine if selected row can be moved down in between rows
        If lngIndex > DedList.Items.Count - 1 Then
            'The item is at the bottom of the list already
            Microsoft.VisualBasic.Beep()
        Else
            'Remove the item and insert it at the new location
            DedList.Items.RemoveAt(DedList.SelectedIndex)
            DedList.Items.Insert(lngIndex, ListItem)
            'Make the item selected again
            DedList.SelectedIndex = lngIndex
        End If

    End Sub

    Private Sub TypeTabs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TypeTabs.Click
        ' A tab click rechecks Modify and Delete against the item count of the list now shown.
        SetModifyAndDeleteBtnEnable()
    End Sub

    Private Sub TypeTabs_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TypeTabs.SelectedIndexChanged
      ' if changed to a tab and the listbox has items set focus to the first one
      If TypeTabs.SelectedIndex = 0 Then
         If TaxList.Items.Count > 0 Then TaxList.SelectedIndex = 0

      Else
         ' Changing tabs always selects the first row of the new list and drops any earlier
         ' selection on it.
         If DedList.Items.Count > 0 Then DedList.SelectedIndex = 0
      End If

   End Sub


    Private Sub SetModifyAndDeleteBtnEnable()
        ' disable modify and delete buttons when no items in list
        If TypeTabs.SelectedIndex = 0 Then
            If TaxList.Items.Count = 0 Then
                btnModify.Enabled = False
                btnDelete.Enabled = False
            Else
                btnModify.Enabled = True
                btnDelete.Enabled = True
            End If

        ElseIf TypeTabs.SelectedIndex = 1 Then
            If DedList.Items.Count = 0 Then
                btnModify.Enabled = False
                btnDelete.Enabled = False
            Else
                btnModify.Enabled = True
                btnDelete.Enabled = True
            End If
        End If

    End Sub

    Private Sub ShowHelp()
        cGen.ShowHelpTopic(AppState.MainForm, "CoMod_DpoList")
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
      ShowHelp()
   End Sub
   Private Sub DepositSelectionForm_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        ' Handled stops the help request from passing further up, so the topic opens only once.
        hlpevent.Handled = True
        ShowHelp()
   End Sub


   Private Sub EnableMoveButtons()
      ' The move buttons work only when the list is unsorted and the user has permission.
      TaxUpButton.Enabled = Not TaxSortCheck.Checked And mblnCanModify
      rptTaxDown.Enabled = Not TaxSortCheck.Checked And mblnCanModify
      DedUpButton.Enabled = Not DedSortCheck.Checked And mblnCanModify
      rptDedDOWN.Enabled = Not DedSortCheck.Checked And mblnCanModify
   End Sub

   Private Sub chkSort_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TaxSortCheck.CheckedChanged
      EnableMoveButtons()
      ' RefreshListboxes reloads both lists from the database, so unsaved moves made in either
      ' list are lost when either sort box changes.
      RefreshListboxes()
   End Sub

   Private Sub chkSort2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DedSortCheck.CheckedChanged
      EnableMoveButtons()
      RefreshListboxes()
   End Sub

    ''' <summary>
    ''' The outcomes DpoRecord.ResolvePaymentState returns (any other value: the delete failed).
    ''' </summary>
    Private NotInheritable Class cEx
        Friend Enum DeleteAction
            CanDelete = 0
            TransactionExists = 1
            LinkedTypeExists = 2
        End Enum
    End Class

End Class
End Namespace
