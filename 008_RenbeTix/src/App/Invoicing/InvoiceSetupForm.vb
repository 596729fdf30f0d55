' Edits a company's invoice defaults: numbering, client address block, terms, memo, email wording,
' bureau and account flags, and the ordered list of line items. Load builds an InvoiceSettings
' object, copies it into the controls and fills the list view through LoadItems. OK calls that
' object's Save and then writes every control back as a setting; Cancel only closes. The list view
' and moInCo.ItemList are linked by each item's Index, which the list carries as text in its
' second column and which the move, modify and delete handlers read back to find the object. Child
' forms opened from here push this form on fu_Core.FormStack, and each close of this form pops it
' once.
Imports RenbeTix.Invoice
Imports RenbeTix.Support

Namespace App.Invoicing
Friend Class InvoiceSetupForm
    ''' <summary>
    ''' Created in Load and shared by every handler. Item adds, moves, edits and deletions only
    ''' change this object in memory; btnOK_Click is the one place that calls its Save.
    ''' </summary>
    Dim moInCo As InvoiceSettings
    ''' <summary>
    ''' Starts False and is set True at the end of each LoadItems. Load uses it to tell whether
    ''' assigning chkUseMaster already raised CheckedChanged and filled the list.
    ''' </summary>
    Dim mbLoading As Boolean = False
    ''' <summary>
    ''' Item Index, not list row, to select on the next LoadItems; stays 0 until a row is selected
    ''' or an item is added.
    ''' </summary>
    Dim mnActiveItem As Integer = 0
    ''' <summary>
    ''' Declared WithEvents so the add form's ClickOK reaches mf_Add_ClickOK with the chosen master
    ''' item id.
    ''' </summary>
    Private WithEvents mf_Add As frmInItemAdd
    Private WithEvents mf_Mod As frmInCoItemMod

    Private WithEvents erp As System.Windows.Forms.ErrorProvider

    Friend Delegate Sub LayoutClickHandler()

    Friend Event Layout_Click As LayoutClickHandler

    ''' <summary>
    ''' The push comes before the event is raised, so the stack already holds this form while the
    ''' event's handlers run.
    ''' </summary>
    Private Sub lnkLayout_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLayout.LinkClicked
        fu_Core.FormStack.Push(Me)
        RaiseEvent Layout_Click()
    End Sub

    Private Sub InvoiceSetupForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        moInCo = New InvoiceSettings
        ' Any stored value other than Common or Company, including an empty one, selects None.
        Select Case moInCo.NumberOption
            Case "Common"
                rdoNumberCommon.Checked = True
            Case "Company"
                rdoNumberCompany.Checked = True
            Case Else
                rdoNumberNone.Checked = True
        End Select
        ' Settings hold the last number used, but the boxes show the next one: a stored "41"
        ' appears as "42". A non-numeric value is shown unchanged so it can be edited as text.
        If IsNumeric(moInCo.LastCommonNumber) Then
            txtNextCommonNumber.Text = CStr(CInt(moInCo.LastCommonNumber) + 1)
        Else
            txtNextCommonNumber.Text = moInCo.LastCommonNumber
        End If
        If IsNumeric(moInCo.LastCompanyNumber) Then
            txtNextCompanyNumber.Text = CStr(CInt(moInCo.LastCompanyNumber) + 1)
        Else
            txtNextCompanyNumber.Text = moInCo.LastCompanyNumber
        End If

        ' Assigning this box raises CheckedChanged only when the value changes from its current
        ' state. That runs LoadItems before the remaining controls are filled and leaves mbLoading
        ' True.
        chkUseMaster.Checked = moInCo.UseMasterRates
        chkAddItem.Checked = moInCo.AddItem
        chkIncludeCompany.Checked = moInCo.IncludeCompany
        chkIncludeClient.Checked = moInCo.IncludeClient
        txtClientName.Text = moInCo.ClientName
        txtClientStreet1.Text = moInCo.ClientStreet1
        txtClientStreet2.Text = moInCo.ClientStreet2
        txtClientCity.Text = moInCo.ClientCity
        ctrClientState.Text = moInCo.ClientState
        txtClientPostalCode.Text = moInCo.ClientPostalCode
        chkIncludeTerms.Checked = moInCo.IncludeTerms
        txtTerms.Text = moInCo.Terms
        chkIncludeMemo.Checked = moInCo.IncludeMemo
        txtMemo.Text = moInCo.Memo
        chkEmailCoContact.Checked = moInCo.EmailCoContact
        ' Shows the company contact email from the company settings; btnOK_Click does not write
        ' this box back.
        txtEmailContact.Text = fu_Core.Co.GetSetting("Contact", "Email", "")
        txtEmailTo.Text = moInCo.EmailTo
        txtEmailCC.Text = moInCo.EmailCC
        txtEmailText.Text = moInCo.EmailText

        ' An unknown or empty subject setting falls back to the Number Date radio.
        Select Case moInCo.EmailSubject
            Case "Text Only" : rdoSubjectTextOnly.Checked = True
            Case "Text Number" : rdoSubjectTextNumber.Checked = True
            Case "Text Date" : rdoSubjectTextDate.Checked = True
            Case "Text Number Date" : rdoSubjectTextNumberDate.Checked = True
            Case Else : rdoSubjectNumberDate.Checked = True
        End Select

        chkIncludeBureau.Checked = moInCo.IncludeBureau
        chkIncludeAccount.Checked = moInCo.IncludeAccount
        txtAccount.Text = moInCo.Account
        txtNote.Text = moInCo.Note
        chkNoteFlash.Checked = moInCo.NoteFlash

        ' Skipped when the chkUseMaster assignment above already filled the list, so the list is
        ' not built twice.
        If mbLoading = False Then LoadItems()

    End Sub

    Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
        ' Save runs before any setting below is written, and the lines below never touch the item
        ' list.
        moInCo.Save()
        ' Only the chosen numbering option stores a last number; the other counter keeps its
        ' stored value. The common counter goes to fu_Core.Pg settings and the company counter to
        ' fu_Core.Co, both under Invoice / Last Number.
        If rdoNumberCommon.Checked Then
            fu_Core.Co.SaveSetting("Invoice", "Number Option", "Common")
            If IsNumeric(txtNextCommonNumber.Text) Then
                ' Reverses the +1 from Load: a next number of "42" is stored as last number "41".
                fu_Core.Pg.SaveSetting("Invoice", "Last Number", CStr(CDec(txtNextCommonNumber.Text) - 1))
            Else
                fu_Core.Pg.SaveSetting("Invoice", "Last Number", txtNextCommonNumber.Text)
            End If
        ElseIf rdoNumberCompany.Checked Then
            fu_Core.Co.SaveSetting("Invoice", "Number Option", "Company")
            If IsNumeric(txtNextCompanyNumber.Text) Then
                fu_Core.Co.SaveSetting("Invoice", "Last Number", CStr(CDec(txtNextCompanyNumber.Text) - 1))
            Else
                fu_Core.Co.SaveSetting("Invoice", "Last Number", txtNextCompanyNumber.Text)
            End If
        Else
            fu_Core.Co.SaveSetting("Invoice", "Number Option", "None")
        End If
        fu_Core.Co.SaveSetting("Invoice", "Master Rates", CStr(chkUseMaster.Checked))
        fu_Core.Co.SaveSetting("Invoice", "Add Item", CStr(chkAddItem.Checked))
        fu_Core.Co.SaveSetting("Invoice", "Include Company", CStr(chkIncludeCompany.Checked))
        fu_Core.Co.SaveSetting("Invoice", "Include Client", CStr(chkIncludeClient.Checked))
        fu_Core.Co.SaveSetting("Invoice", "Client Name", txtClientName.Text)
        fu_Core.Co.SaveSetting("Invoice", "Client Street1", txtClientStreet1.Text)
        fu_Core.Co.SaveSetting("Invoice", "Client Street2", txtClientStreet2.Text)
        fu_Core.Co.SaveSetting("Invoice", "Client City", txtClientCity.Text)
        fu_Core.Co.SaveSetting("Invoice", "Client State", ctrClientState.Text)
        fu_Core.Co.SaveSetting("Invoice", "Client Postal Code", txtClientPostalCode.Text)
        fu_Core.Co.SaveSetting("Invoice", "Include Terms", CStr(chkIncludeTerms.Checked))
        fu_Core.Co.SaveSetting("Invoice", "Terms", txtTerms.Text)
        fu_Core.Co.SaveSetting("Invoice", "Include Memo", CStr(chkIncludeMemo.Checked))
        fu_Core.Co.SaveSetting("Invoice", "Memo", txtMemo.Text)
        fu_Core.Co.SaveSetting("Invoice", "Email Contact", CStr(chkEmailCoContact.Checked))
        fu_Core.Co.SaveSetting("Invoice", "Email To", txtEmailTo.Text)
        fu_Core.Co.SaveSetting("Invoice", "Email CC", txtEmailCC.Text)
        fu_Core.Co.SaveSetting("Invoice", "Email Text", txtEmailText.Text)
        ' Each checked radio writes its own value, and the stored strings match the cases Load
        ' reads back.
        If rdoSubjectTextOnly.Checked Then fu_Core.Co.SaveSetting("Invoice", "Email Subject", "Text Only")
        If rdoSubjectTextNumber.Checked Then fu_Core.Co.SaveSetting("Invoice", "Email Subject", "Text Number")
        If rdoSubjectTextDate.Checked Then fu_Core.Co.SaveSetting("Invoice", "Email Subject", "Text Date")
        If rdoSubjectTextNumberDate.Checked Then fu_Core.Co.SaveSetting("Invoice", "Email Subject", "Text Number Date")
        If rdoSubjectNumberDate.Checked Then fu_Core.Co.SaveSetting("Invoice", "Email Subject", "Number Date")
        fu_Core.Co.SaveSetting("Invoice", "Include Bureau", CStr(chkIncludeBureau.Checked))
        fu_Core.Co.SaveSetting("Invoice", "Include Account", CStr(chkIncludeAccount.Checked))
        fu_Core.Co.SaveSetting("Invoice", "Client Account", txtAccount.Text)
        fu_Core.Co.SaveSetting("Invoice", "Note", txtNote.Text)
        fu_Core.Co.SaveSetting("Invoice", "Note Flash", CStr(chkNoteFlash.Checked))
        ' Closing raises FormClosing, which pops the form stack on the OK path just as on Cancel.
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub InvoiceSetupForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs for OK, Cancel and any other close, popping one entry from the shared stack.
        fu_Core.FormStack.Pop()
    End Sub

    ''' <summary>
    ''' Sorts ItemList, then rebuilds the list view from it. Only ACTIVE items are shown, so deleted
    ''' ones stay in ItemList but vanish from view. Columns are item Id, item Index, master
    ''' description and one value whose source depends on the calculation type and on chkUseMaster.
    ''' </summary>
    Private Sub LoadItems()

        Dim lsvItem As ListViewItem
        Dim oItem As cInCoItem
        Dim oMaster As cInMasterItem

        lsv.Items.Clear()
        moInCo.ItemList.Sort()
        For Each oItem In moInCo.ItemList
            If oItem.Status = cEnum.Status.ACTIVE Then
                ' One master item is loaded per row from the Pg connection. It supplies the
                ' description and, when chkUseMaster is checked, the displayed rate or amount.
                oMaster = New cInMasterItem(fu_Core.Pg.Connection, oItem.IdMaster)
                lsvItem = New ListViewItem
                ' Column 1 holds oItem.Index as text; the other handlers parse this column with
                ' CInt to find the object again.
                lsvItem.SubItems(0).Text = CStr(oItem.Id)
                lsvItem.SubItems.Add(CStr(oItem.Index))
                lsvItem.SubItems.Add(oMaster.Description)

                Select Case oItem.Calculation
                    ' The calculation types in this case show an empty value column.
                    Case cEnum.InCalculation.BarCodeGroup, cEnum.InCalculation.ShipVendor, cEnum.InCalculation.Split, cEnum.InCalculation.StartCredits, cEnum.InCalculation.StartInvoices, cEnum.InCalculation.SubtotalTitle, cEnum.InCalculation.TotalTitle
                        lsvItem.SubItems.Add("")

                    ' These types display an amount with two decimals, e.g. 7.5 shows as "7.50".
                    Case cEnum.InCalculation.JobHours, cEnum.InCalculation.JobMinutes, cEnum.InCalculation.Carat, cEnum.InCalculation.CreditHours
                        If chkUseMaster.Checked Then
                            lsvItem.SubItems.Add(Format(oMaster.Amount, "0.00"))
                        Else
                            lsvItem.SubItems.Add(Format(oItem.Amount, "0.00"))
                        End If

                    Case cEnum.InCalculation.Cost
                        If chkUseMaster.Checked Then
                            ' The "0.00####" pattern keeps at least two and at most six decimals:
                            ' 1.5 shows as "1.50", 0.1234567 as "0.123457".
                            lsvItem.SubItems.Add(Format(oMaster.Rate, "0.00####"))
                        Else
                            lsvItem.SubItems.Add(Format(oItem.Rate, "0.00####"))
                        End If

                    Case cEnum.InCalculation.NonTax
                        If chkUseMaster.Checked Then
                            lsvItem.SubItems.Add(Format(oMaster.Amount, "0.00"))
                        Else
                            lsvItem.SubItems.Add(Format(oItem.Amount, "0.00"))
                        End If

                    ' Any type not named above shows a rate, formatted the same way as Cost.
                    Case Else
                        If chkUseMaster.Checked Then
                            lsvItem.SubItems.Add(Format(oMaster.Rate, "0.00####"))
                        Else
                            lsvItem.SubItems.Add(Format(oItem.Rate, "0.00####"))
                        End If

                End Select
                ' Matches on Index rather than row, so the selection follows the item after
                ' sorting.
                If oItem.Index = mnActiveItem Then lsvItem.Selected = True
                lsv.Items.Add(lsvItem)
            End If
        Next

        If lsv.Items.Count > 0 Then
            ' If no row matched mnActiveItem, for example because that item was just deleted, the
            ' first row is selected instead.
            If lsv.SelectedItems.Count = 0 Then lsv.Items.Item(0).Selected = True
            ' Modify stays disabled while chkUseMaster is checked; Delete is enabled whenever
            ' there is a row.
            btnModify.Enabled = Not chkUseMaster.Checked
            btnDelete.Enabled = True
        Else
            btnModify.Enabled = False
            btnDelete.Enabled = False
        End If

        ' Marks that the list has been filled at least once; no code here sets it back to False.
        mbLoading = True

    End Sub

    ''' <summary>
    ''' Re-renders the value column from master or item values. It also fires during Load when the
    ''' stored value differs from the box's state.
    ''' </summary>
    Private Sub chkUseMaster_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkUseMaster.CheckedChanged
        LoadItems()
    End Sub

    ''' <summary>
    ''' Moves the selected row up one place, beeping at the top. It then renumbers ListPosition on
    ''' every shown item from the row order, and that step runs even when no move happened.
    ''' </summary>
    Private Sub rptUp_Click() Handles rptUp.Click
        Dim oItem As cInCoItem
        Dim lsvItem As ListViewItem
        Dim nPos As Integer
        If lsv.SelectedItems.Count = 0 Then Exit Sub

        nPos = lsv.SelectedItems.Item(0).Index
        If nPos < 0 Then Exit Sub

        lsvItem = lsv.SelectedItems.Item(0)
        nPos = nPos - 1
        ' Row 0 cannot move up: nPos becomes -1 and only the beep occurs.
        If nPos >= 0 Then
            ' The same ListViewItem object is removed and reinserted, so its subitems and its
            ' Index in column 1 travel with it.
            lsv.Items.RemoveAt(lsv.SelectedItems.Item(0).Index)
            lsv.Items.Insert(nPos, lsvItem)
            lsv.Items(nPos).Selected = True
        Else
            Beep()
        End If

        Dim i As Integer

        ' Each row's Index is matched to its object, which gets the row number as its new
        ' ListPosition. For example, rows showing Index 5, 2 and 9 give those items positions 0, 1
        ' and 2. Deleted items are not shown and keep their old positions.
        For i = 0 To lsv.Items.Count - 1
            nPos = CInt(lsv.Items(i).SubItems(1).Text)
            For Each oItem In moInCo.ItemList
                If oItem.Index = nPos Then
                    oItem.ListPosition = i
                    Exit For
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Mirror of rptUp_Click that moves one row down, beeping at the last row, with the same
    ''' renumbering afterwards.
    ''' </summary>
    Private Sub rptDown_Click() Handles rptDown.Click
        Dim oItem As cInCoItem
        Dim lsvItem As ListViewItem
        Dim nPos As Integer
        If lsv.SelectedItems.Count = 0 Then Exit Sub

        nPos = lsv.SelectedItems.Item(0).Index
        If nPos < 0 Then Exit Sub

        lsvItem = lsv.SelectedItems.Item(0)
        nPos = nPos + 1
        ' The last row has nowhere to go: nPos equals Items.Count and only the beep happens.
        If nPos <= lsv.Items.Count - 1 Then
            lsv.Items.RemoveAt(lsv.SelectedItems.Item(0).Index)
            lsv.Items.Insert(nPos, lsvItem)
            lsv.Items(nPos).Selected = True
        Else
            Beep()
        End If

        Dim i As Integer

        For i = 0 To lsv.Items.Count - 1
            nPos = CInt(lsv.Items(i).SubItems(1).Text)
            For Each oItem In moInCo.ItemList
                If oItem.Index = nPos Then
                    oItem.ListPosition = i
                    Exit For
                End If
            Next
        Next

    End Sub

    Private Sub btnAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAdd.Click
        ' The add form is shown without waiting; the item is created later, when its ClickOK event
        ' arrives.
        mf_Add = New frmInItemAdd(False)
        mf_Add.MdiParent = fu_Core.fPrimary
        mf_Add.Show()
        fu_Core.FormStack.Push(Me)
    End Sub

    ''' <summary>
    ''' Builds a new company item by copying the chosen master item's calculation, quantity, rate,
    ''' amount and flags.
    ''' </summary>
    Private Sub mf_Add_ClickOK(ByVal nID As Integer) Handles mf_Add.ClickOK
        Dim oMaster As New cInMasterItem(fu_Core.Pg.Connection, nID)
        Dim oItem As New cInCoItem
        With oItem
            .IdMaster = oMaster.Id
            ' 99999 is above every ListPosition the move handlers assign (0 to row count minus 1)
            ' for lists shorter than that.
            .ListPosition = 99999
            .Calculation = oMaster.Calculation
            .Quantity = oMaster.Quantity
            .Rate = oMaster.Rate
            .Amount = oMaster.Amount
            .IncludeIfZero = oMaster.IncludeIfZero
            .IncludeQuantity = oMaster.IncludeQuantity
            .IncludeRate = oMaster.IncludeRate
            .ApplyAsCredit = oMaster.ApplyAsCredit
            .CanEditDescription = oMaster.CanEditDescription
            .ApplyToTotal = oMaster.ApplyToTotal
            ' MaxIndex is raised before use, so each added item gets an Index one above the
            ' highest so far. That Index is the key the list view carries.
            moInCo.MaxIndex += 1
            .Index = moInCo.MaxIndex
            .Status = cEnum.Status.ACTIVE
        End With
        moInCo.ItemList.Add(oItem)
        ' Setting mnActiveItem before the reload makes LoadItems select the new row.
        mnActiveItem = oItem.Index
        LoadItems()
    End Sub

    ''' <summary>
    ''' Finds the selected row's item by Index and opens the modify form on that object. Nothing
    ''' happens when no row is selected or no item has that Index.
    ''' </summary>
    Private Sub btnModify_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnModify.Click
        Dim nPos As Integer
        Dim oItem As cInCoItem
        If lsv.SelectedItems.Count > 0 Then
            nPos = CInt(lsv.SelectedItems.Item(0).SubItems(1).Text)
            For Each oItem In moInCo.ItemList
                If oItem.Index = nPos Then
                    mf_Mod = New frmInCoItemMod(oItem)
                    mf_Mod.MdiParent = fu_Core.fPrimary
                    mf_Mod.Show()
                    fu_Core.FormStack.Push(Me)
                    Exit For
                End If
            Next
        End If
    End Sub

    Private Sub mf_Mod_ClickOK() Handles mf_Mod.ClickOK
        ' Rebuilds the list so edits made in the modify form show up.
        LoadItems()
    End Sub

    Private Sub btnDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnDelete.Click
        If lsv.SelectedItems.Count = 0 Then Exit Sub
        Dim nPos As Integer = CInt(lsv.SelectedItems.Item(0).SubItems(1).Text)
        Dim oItem As cInCoItem
        For Each oItem In moInCo.ItemList
            ' Deletion only marks the item DELETED; it stays in ItemList, and LoadItems skips it
            ' from then on.
            If oItem.Index = nPos Then oItem.Status = cEnum.Status.DELETED : Exit For
        Next
        LoadItems()
    End Sub

    Private Sub lsv_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lsv.SelectedIndexChanged
        If lsv.SelectedItems.Count > 0 Then
            ' Tracks the selected item's Index so LoadItems can restore the selection after a
            ' rebuild.
            mnActiveItem = CInt(lsv.SelectedItems.Item(0).SubItems(1).Text)
        End If
    End Sub

    Private Sub chkIncludeClient_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkIncludeClient.CheckedChanged
        ' Enables the client panel only while the box is checked; btnOK_Click saves the client
        ' fields whatever this box says.
        pnlClient.Enabled = chkIncludeClient.Checked
    End Sub

    Private Sub chkIncludeAccount_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkIncludeAccount.CheckedChanged
        pnlAccount.Enabled = chkIncludeAccount.Checked
    End Sub

    Private Sub chkIncludeTerms_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkIncludeTerms.CheckedChanged
        pnlTerms.Enabled = chkIncludeTerms.Checked
    End Sub

    Private Sub chkIncludeMemo_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkIncludeMemo.CheckedChanged

        pnlMemo.Enabled = chkIncludeMemo.Checked
    End Sub

    Private Sub GenericEnterKeyHandler(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtClientStreet1.KeyPress, txtClientStreet2.KeyPress, txtClientCity.KeyPress, txtClientName.KeyPress, txtClientPostalCode.KeyPress, ctrClientState.KeyPress, txtTerms.KeyPress, txtMemo.KeyPress, txtEmailText.KeyPress, txtEmailTo.KeyPress, txtEmailCC.KeyPress, txtAccount.KeyPress, txtNote.KeyPress, txtNextCompanyNumber.KeyPress, txtNextCommonNumber.KeyPress, rdoNumberNone.KeyPress, rdoNumberCompany.KeyPress, rdoNumberCommon.KeyPress, rdoSubjectTextOnly.KeyPress, rdoSubjectTextNumber.KeyPress, rdoSubjectTextDate.KeyPress, rdoSubjectTextNumberDate.KeyPress, rdoSubjectNumberDate.KeyPress, chkUseMaster.KeyPress, chkIncludeTerms.KeyPress, chkIncludeMemo.KeyPress, chkIncludeClient.KeyPress, chkIncludeCompany.KeyPress, chkIncludeBureau.KeyPress, chkIncludeAccount.KeyPress, chkEmailCoContact.KeyPress, chkAddItem.KeyPress, chkNoteFlash.KeyPress
        ' KeyChar 13 equals Keys.Enter. When the user's tab-on-enter setting is on, Enter moves
        ' focus like Tab, and Handled stops further processing of the key.
        If (Convert.ToInt32(eventArgs.KeyChar) = System.Windows.Forms.Keys.Enter) And fu_Core.User.Setting_TabOnEnter Then
            cGen.SendTab()
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub ProperNoun(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtClientStreet1.Validating, txtClientStreet2.Validating, txtClientCity.Validating, txtClientName.Validating
        ' On leaving a name or address box, its text goes through cGen.ProperNoun when the user's
        ' auto-capitals setting is on.
        If fu_Core.User.Setting_AutoCapitals Then
            CType(sender, System.Windows.Forms.TextBox).Text = cGen.ProperNoun(CType(sender, System.Windows.Forms.TextBox).Text)
        End If
    End Sub

    Private Sub ReformatField(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtClientPostalCode.Validating
        ' The postal code is reformatted on every validation, regardless of user settings.
        CType(sender, TextBox).Text = cGen.FormatString(CType(sender, TextBox).Text, cEnum.ValidateDataType.PostalCode, False)
    End Sub

    Private Sub lnkBureau_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkBureau.LinkClicked
        ' Opens the bureau setup form and pushes this form on the stack, as the other child-form
        ' openers do.
        Dim frm As New frmInServiceBureauSetup
        frm.MdiParent = fu_Core.fPrimary
        frm.Show()
        fu_Core.FormStack.Push(Me)
    End Sub

    Private Sub chkEmailCoContact_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEmailCoContact.CheckedChanged
        ' The contact email box is enabled only while the company contact option is checked.
        txtEmailContact.Enabled = chkEmailCoContact.Checked
    End Sub

    Private Sub rdoNumberCommon_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rdoNumberCommon.CheckedChanged
        ' The next-number label and box are enabled only for the selected numbering option. Load's
        ' radio assignment also runs this when it changes the radio.
        lblNextCommonNumber.Enabled = rdoNumberCommon.Checked
        txtNextCommonNumber.Enabled = rdoNumberCommon.Checked
    End Sub

    Private Sub rdoNumberCompany_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rdoNumberCompany.CheckedChanged
        lblNextCompanyNumber.Enabled = rdoNumberCompany.Checked
        txtNextCompanyNumber.Enabled = rdoNumberCompany.Checked
    End Sub

    Private Sub btnHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub InvoiceSetupForm_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Marking the event handled keeps the help request from being passed on to a parent
        ' control or form.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        cGen.ShowHelpTopic(fu_Core.fPrimary, "InvCoInvSetup")
    End Sub
End Class
End Namespace
