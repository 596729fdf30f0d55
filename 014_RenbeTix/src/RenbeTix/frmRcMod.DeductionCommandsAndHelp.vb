Option Strict On
Option Explicit On

Imports System.Data.OleDb
Imports RenbeTix.Support

Namespace RenbeTix
Partial Public Class frmRcMod
   Inherits System.Windows.Forms.Form

#Region " Private Data "

#End Region

#Region " Command Handlers "

   ' add a tax override for the recipient
   Private Sub OnAddTaxClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDedAdd.Click
      ' determine the tax for which the user wants to add an override
      Dim frmDialog As New frmRcFacSel(cEnum.PayrollFactor.Tax, _recipient.FormType)
      ' A cancelled selection returns before anything is added to the recipient or the database.
      If Not (frmDialog.ShowDialog(Me) = DialogResult.OK) Then
         Return
      End If

      ' special case, adding one tax to "all" recipients
      Dim vacRowStatus As OleDbDataAdapter
      Dim vasTaxFilter As String
      Dim vadtRowTable As DataTable
      Dim vadrRow As DataRow

      ' initialize
      Dim vapTax As cListItem
      Dim vacFactor As Reports.TaxItem
      Dim vacNewFactor As Reports.TaxItem
      Dim vatFound As Boolean
      Dim vatAdded As Boolean = False

      ' add the tax for each of the selected taxes
      For Each vapTax In frmDialog.lst.SelectedItems
         ' add the factor
         vacNewFactor = New Reports.TaxItem(_recipient.Id, vapTax.Id, _recipient.FormType)

         ' search for an existing factor
         vatFound = True
         ' Only an override with Status Used blocks the add. Entries marked Deleted earlier in
         ' this session do not count, so that tax can be added again.
         For Each vacFactor In _recipient.TaxAL
            If (vacFactor.IdCoTax = vapTax.Id) AndAlso _
            (vacFactor.Status = cEnum.Status.Used) Then
               ' remember
               _lastIndex = vapTax.Id
               vatFound = False
               Exit For
            End If
         Next

         ' if the tax was found, skip the adding
         If vatFound Then
            _lastIndex = vapTax.Id
            _recipient.TaxAL.Add(vacNewFactor)
            ' Keeps TaxAL in its sort order after each add.
            _recipient.TaxAL.Sort()
            _taxDirty = True
            vatAdded = True
         End If

         ' apply the tax to all other recipients
         If frmDialog.rdoAll.Checked Then
            ' construct the  filter
            vasTaxFilter = "SELECT aRc.Id FROM aRc WHERE aRc.Id NOT IN "
            ' Selects every recipient with no aRcTax row for this tax, except the current one. The
            ' current recipient's override goes into TaxAL instead.
            vasTaxFilter &= "(SELECT DISTINCT aRc.Id "
            vasTaxFilter &= "FROM aRc LEFT JOIN aRcTax ON aRc.Id = aRcTax.IdRc "
            vasTaxFilter &= "WHERE aRcTax.IdCoTax = ?) "
            vasTaxFilter &= "AND aRc.Id <> ?"

            ' fill the table
            vacRowStatus = New OleDbDataAdapter()
            vacRowStatus.SelectCommand = New OleDbCommand(vasTaxFilter, Reports.AppState.Company.Connection)
            ' OLE DB binds ? markers by position, not by name, so IdCoTax must be added before
            ' IdRc.
            vacRowStatus.SelectCommand.Parameters.AddWithValue("@IdCoTax", vacNewFactor.IdCoTax)
            vacRowStatus.SelectCommand.Parameters.AddWithValue("@IdRc", _recipient.Id)
            vadtRowTable = New DataTable()
            vacRowStatus.Fill(vadtRowTable)

            ' set each row's factor
            For Each vadrRow In vadtRowTable.Rows
               ' These items belong to other recipients and are written through Save. They never
               ' enter TaxAL.
               vacNewFactor = New Reports.TaxItem(CInt(vadrRow("Id")), vapTax.Id, _recipient.FormType)
               vacNewFactor.Save()
            Next
         End If
      Next

      ' set the dirty flag
      If vatAdded Then
         _isDirty = False
         LoadDeductionItems()
      End If
   End Sub

   ' modify a tax override for the recipient
   Private Sub OnEditTaxClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDedModify.Click, lsvDed.DoubleClick
      EditTax()
   End Sub

   ''' <summary>
   ''' Opens the override dialog for the first selected row. Column 3 of the list holds the IdCoTax.
   ''' </summary>
   Private Sub EditTax()
      ' verify at least one item is selected
      If lsvDed.SelectedItems.Count = 0 Then
         ' Nothing selected means nothing to edit, and it keeps SelectedItems(0) from being read.
         Return
      End If

      Dim frmDialog As frmRcTaxMod
      Dim vnIdTax As Integer

      If _isPayrollLocked Then
         ReadNameFields()
      End If

      ' get the recipient tax data and id
      vnIdTax = CInt(Me.lsvDed.SelectedItems(0).SubItems(3).Text)

      ' find the recipient override factor
      Dim vacFactor As Reports.TaxItem

      ' find the desired factor
      For Each vacFactor In _recipient.TaxAL
         If (vacFactor.IdCoTax = vnIdTax) AndAlso _
         (vacFactor.Status <> cEnum.Status.Deleted) Then
            _lastIndex = vnIdTax
            Exit For
         End If
      Next

      ' open the form
      frmDialog = New frmRcTaxMod(_recipient.Name.FormattedAs(Reports.AppState.Company.NameFormat), vacFactor, _recipient.TaxAL, _recipient.FormType, _canEdit)
      ' Only OK marks the deductions dirty and reloads the list. Cancel leaves both as they were.
      If frmDialog.ShowDialog(Me) = DialogResult.OK Then
         ' force a screen update
         System.Windows.Forms.Application.DoEvents()

         ' remember to update the database
         _dedDirty = True
         LoadDeductionItems()
      End If

      ' reset the cursor
      Reports.AppState.MainForm.ProgressEnd()
      Cursor.Current = Cursors.Default
   End Sub

   ' delete selected recipient override factors
   Private Sub OnDeleteTaxClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDedDelete.Click
      ' declare variables
      Dim vacStatus As OleDbCommand
      Dim frmDialog As frmRcFacDel
      Dim vatMultiple As Boolean
      Dim vnIdTax As Integer
      Dim vstrTaxTitle As String = ""
      Dim vapListViewItem As ListViewItem

      ' variables to fetch the factor
      Dim vacFactor As Reports.TaxItem

      If _isPayrollLocked Then
         ReadNameFields()
      End If

      ' nothing selected means nothing to delete
      If lsvDed.SelectedItems.Count = 0 Then
         Return
      End If

      ' determine whether multiple taxes are selected
      If lsvDed.SelectedItems.Count > 1 Then
         vstrTaxTitle = "Multiple Taxes"
         vatMultiple = True
      Else
         ' get the recipient tax data and id
         vapListViewItem = Me.lsvDed.SelectedItems(0)
         vnIdTax = CInt(vapListViewItem.SubItems(3).Text)

         ' find the desired factor
         For Each vacFactor In _recipient.TaxAL
            ' If no entry matches, the title stays empty.
            If vacFactor.IdCoTax = vnIdTax Then
               vstrTaxTitle = vacFactor.Title
               Exit For
            End If
         Next

         ' set tax status flags
         vatMultiple = False
      End If

      ' build a dialogue with the factor title
      frmDialog = New frmRcFacDel(cEnum.PayrollFactor.Tax, _recipient.Name.FormattedAs(Reports.AppState.Company.NameFormat), vstrTaxTitle, vatMultiple)

      ' handle each case
      If frmDialog.ShowDialog(Me) = DialogResult.OK Then
         ' "All" deletes this tax for every other recipient in the database right away. The
         ' current recipient's entries are only marked below.
         If frmDialog.rdoAll.Checked Then
            ' remove this tax from all other recipients
            For Each vapListViewItem In Me.lsvDed.SelectedItems
               ' create the command for remove all other datapoints
               vacStatus = New OleDbCommand
               vacStatus.Connection = Reports.AppState.Company.Connection
               ' IdRc <> ? leaves the current recipient's rows alone, so its removal goes only
               ' through the TaxAL marking.
               vacStatus.CommandText = "DELETE FROM aRcTax " & _
                     "WHERE IdCoTax = ?" & _
                     " AND IdRc <> ?"
               ' The ? markers are positional, so IdCoTax must be added before IdRc.
               vacStatus.Parameters.AddWithValue("@IdCoTax", CInt(vapListViewItem.SubItems(3).Text))
               vacStatus.Parameters.AddWithValue("@IdRc", _recipient.Id)

               ' change all other recipients in the database
               vacStatus.ExecuteNonQuery()
            Next
         End If

         ' loop for each item to update the recipient record
         For Each vapListViewItem In Me.lsvDed.SelectedItems
            ' extract data and find the desired factor
            vnIdTax = CInt(vapListViewItem.SubItems(3).Text)
            For Each vacFactor In _recipient.TaxAL
               If vacFactor.IdCoTax = vnIdTax Then
                  ' mark as deleted
                  vacFactor.Status = cEnum.Status.Deleted
                  _dedDirty = True
               End If
            Next
         Next

         ' repopulate the list
         LoadDeductionItems()

         ' set the dirty flag
         _taxDirty = True
      End If
   End Sub
#End Region

#Region " User Command Implementation "

   ' generate a report from the current settings
   Private Sub OnReportClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
      ' set the cursor
      Cursor.Current = Cursors.WaitCursor

      ' create and print the recipient  report
      If (_canEdit = False) OrElse (SaveRecipient()) Then
         Dim vacReport As New Reports.RecipientSetupForm
         vacReport.ProcessRecipient(_recipient.Id)
      End If

      ' reset the cursor
      Cursor.Current = Cursors.Default
   End Sub

#Region " Help "

   Private Sub OnHelpButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
      ShowTabHelp()
   End Sub

   Private Sub HandleHelpRequest(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
      ' Marking the request handled keeps it from passing on to parent controls, so only one topic
      ' opens.
      hlpevent.Handled = True
      ShowTabHelp()
   End Sub

   Private Sub ShowTabHelp()
      ' tab specific
      Select Case MainTabs.SelectedTab.Name
         Case "tabAddress"
            cGen.ShowHelpTopic(Reports.AppState.MainForm, "RcMod_Address")

         Case "tabPersonal"
            cGen.ShowHelpTopic(Reports.AppState.MainForm, "RcMod_Personal")

         Case "tabAccount"
            cGen.ShowHelpTopic(Reports.AppState.MainForm, "RcMod_Account")

         Case "tabCompensations"
            cGen.ShowHelpTopic(Reports.AppState.MainForm, "RcMod_Cmp")

         Case "tabTaxes"
            cGen.ShowHelpTopic(Reports.AppState.MainForm, "RcMod_Tax")

         Case "tabStatus"
            cGen.ShowHelpTopic(Reports.AppState.MainForm, "RcMod_TaxStatus")

         Case "tabDeductions"
            cGen.ShowHelpTopic(Reports.AppState.MainForm, "RcMod_Ded")

         Case "tabDirectDeposit"
            cGen.ShowHelpTopic(Reports.AppState.MainForm, "RcMod_DD")

         Case "tabJobs"
            cGen.ShowHelpTopic(Reports.AppState.MainForm, "RcMod_Dp")

         Case "tabCustom"
            cGen.ShowHelpTopic(Reports.AppState.MainForm, "RcMod_Custom")

         Case "tabNotes"
            cGen.ShowHelpTopic(Reports.AppState.MainForm, "RcMod_Notes")
      End Select
   End Sub

#End Region
#End Region

End Class
End Namespace
