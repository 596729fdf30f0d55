#Region " Imports "
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cGen
Imports System.Data.OleDb
Imports Reports
#End Region

Namespace RenbeTix
Partial Public Class frmRcMod
    Inherits System.Windows.Forms.Form

#Region " Class Specific Declarations "

        'The current object to be modified. This is a class level
        'variable, rather than a parameter passed to a procedure, so
        'that it can be easily shared by all the procedures on the form
        'True if the user has edit privileges to the list
        'containing this object
        'The id of the factor (DD/Comp/Tax) to display in MODify mode
        'Temorarily stores the number of DDeposits.  Used to reset
        'the index after the user adds or removes a DDeposit
        'Used as a flag to see if the compensation list has changed. If it
        'has changed, then no need to update the compensations no matter
        'what the response is.
        'Used as a flag to see if the tax list has changed. If it
        'has changed, then no need to update the taxes no matter
        'what the response is.
        'Flag to indicate if the user has made any changes within this tab (group changes)
        'Flag to indicate if user has changed
        'Flag to see if the user has changed the notes.
        'Flag to indicate whether the Job Setup info has been read in. Only read in on the first time the tab is selected.
        'Flag for the AutoCapitals on nouns setting

#End Region

#Region " General Methods "
    Private Sub SaveStatusTaxes()
        Dim tax As TaxItem

        'First adjust the collection of taxes.
        For Each tax In Me._recipient.TaxAL
            ' Only state-anchored taxes are examined. Every other anchor is left as is.
            Select Case tax.Anchor
                Case TaxAnchor.State
                    'We have an entry in the primary taxing state.
                    If tax.TaxState = Me.lblStatusCurrentState.Text Then
                        'Then we are dealing with an entry for the filing state.
                        'And we really do have Data that we care about.
                        If IsNumeric(Me.txtStatusExemptionsA.Text) Then
                            If tax.TaxState = "AZ" Then
                                'Special case for Arizona because of its strange
                                'entry approach.
                                tax.ExemptionsA = CSng(Me.txtStatusExemptionsA.Text) * 100
                            Else
                                ' This is an implicit string-to-number conversion. IsNumeric above
                                ' guards it.
                                tax.ExemptionsA = Me.txtStatusExemptionsA.Text
                            End If
                        Else
                            ' Blank or non-numeric text stores 0.
                            tax.ExemptionsA = 0
                        End If
                        If tax.TaxState = "MD" Then
                            ' This needs an item selected in cboStatusSpecial. The stored value is
                            ' that item's Id, not its index.
                            tax.ExemptionsB = CType(Me.cboStatusSpecial.SelectedItem, cListItem).Id
                        ElseIf tax.TaxState = "NE" Then
                            If Me.chkStatusSpecial.Checked Then
                                ' For Nebraska the checkbox is stored as 1 or 0 instead of a typed
                                ' figure.
                                tax.ExemptionsB = 1
                            Else
                                tax.ExemptionsB = 0
                            End If
                        Else
                            If IsNumeric(Me.txtStatusExemptionsB.Text) Then
                                tax.ExemptionsB = Me.txtStatusExemptionsB.Text
                            Else
                                tax.ExemptionsB = 0
                            End If
                        End If
                        ' SelectedIndex is -1 when nothing is chosen, and that is stored as 0.
                        If Me.cboStatusStateFiling.SelectedIndex < 0 Then
                            tax.MaritalStatus = 0
                        Else
                            ' The stored status is the list position, so the item order in
                            ' cboStatusStateFiling must match the status codes.
                            tax.MaritalStatus = Me.cboStatusStateFiling.SelectedIndex
                        End If


                        'There are no separate situations for the City data.
                    Else
                        'Then we must be dealing with a listed exemption
                        'for some other state, so no place for the filing
                        'status.  Don't mess with other exemption data
                        'for states, etc...
                    End If
            End Select
        Next
    End Sub
#End Region

#Region " Tab - Notes "
    Private Sub InsertNoteTimestamp(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNotesNew.Click
        ' The line break is added only when notes exist, so the first note does not start with a
        ' blank line.
        If Me.txtNotes.Text <> "" Then Me.txtNotes.AppendText(vbCrLf)
        Me.txtNotes.AppendText(Format(Today, AppState.Session2.CompanyFormats.DateFormat) & ": ")
        ' The caret goes to the end so typing continues after the date stamp.
        Me.txtNotes.SelectionStart = Me.txtNotes.Text.Length()
        Me.txtNotes.Focus()
    End Sub
    Private Sub NotesChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNotes.TextChanged
        ' Appending a timestamp also raises TextChanged and sets this flag.
        Me._isStatusEnabled = True
    End Sub
    Private Sub ShowReport(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNotesPrint.Click
        Dim report As NotesReport

        ' Notes are printed only after unsaved note changes have been saved, because the report
        ' receives only the recipient Id. If SaveRecipient fails, nothing prints. OrElse skips the
        ' save when the notes are unchanged.
        If Not Me._isStatusEnabled OrElse Me.SaveRecipient() Then
            report = New NotesReport(RpIdentifier.PayRoll_ReceiverNotes)
            report.PrintReport(Me._recipient.Id)
        End If
    End Sub

#End Region

#Region " Tab - Direct Deposit "
    Private Sub AddDirectDeposit(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDDAdd.Click
        Dim ddForm As frmRcDDMod
        Dim entry As DirectDepositEntry = New DirectDepositEntry(_recipient.Id)

        If Me._isPayrollLocked Then ReadNameFields()

        ddForm = New frmRcDDMod(_recipient.Name.FormattedAs(AppState.Company.NameFormat), entry, _canEdit)

        If ddForm.ShowDialog(Me) = DialogResult.OK Then
            ' _ddRowCounter counts all DDAL entries, including deleted ones. For example, with 3
            ' entries the new one gets Index 4 and ListPosition 1004.
            Me._ddRowCounter = Me._ddRowCounter + 1
            entry.Index = Me._ddRowCounter
            entry.ListPosition = Me._ddRowCounter + 1000
            ' The entry joins DDAL only on OK. On cancel it is discarded.
            Me._recipient.DDAL.Add(entry)
            RefreshDirectDepositList()
            Me._ddDirty = True
        End If
    End Sub
    Private Sub HandleEditDirectDeposit(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDDModify.Click
        EditDirectDeposit()
    End Sub
    Private Sub EditDirectDeposit()
        Dim ddForm As frmRcDDMod
        Dim entry As New DirectDepositEntry
        Dim myIndex As Integer

        If Me._isPayrollLocked Then ReadNameFields()

        ' This needs at least one selected row. Column 0 holds entry.Index as text.
        myIndex = Me.lsvDD.SelectedItems(0).SubItems(0).Text
        For Each entry In Me._recipient.DDAL
            If entry.Index = myIndex Then Exit For
        Next

        ddForm = New frmRcDDMod(Me._recipient.Name.FormattedAs(AppState.Company.NameFormat), entry, Me._canEdit)

        If ddForm.ShowDialog(Me) = DialogResult.OK Then
            Me._ddDirty = True
            RefreshDirectDepositList()
            Me._ddDirty = True
        End If
    End Sub

    Private Sub RefreshDirectDepositList()
        'Initializes the tab contents with the current data.

        Dim item As ListViewItem
        Dim entry As DirectDepositEntry
        Dim rateText As String
        If Me._recipient.DDEntryClass = DDEntryClassType.CCD Then
            Me.rdoDD_CCD.Checked = True
        Else
            Me.rdoDD_PPD.Checked = True
        End If
        ' The entry class can be chosen only for W-2 recipients.
        If Me._recipient.FormType = Form1099Type.eFormW2 Then
            grpDDEntryClass.Enabled = True
        Else
            grpDDEntryClass.Enabled = False
        End If

        'Loads the lvsDD listview with data.
        Me.lsvDD.Items.Clear()
        Me._ddRowCounter = 0
        For Each entry In Me._recipient.DDAL
            Me._ddRowCounter = Me._ddRowCounter + 1
            ' Index is renumbered 1..n over every entry, deleted ones included, so Index always
            ' equals the entry's position in DDAL. Shown numbers can skip: active, deleted, active
            ' entries display as 1 and 3.
            entry.Index = Me._ddRowCounter
            If entry.Status = Status.Active Then
                item = New ListViewItem()
                item.SubItems(0).Text = entry.Index
                item.SubItems.Add(entry.BankACH)
                item.SubItems.Add(entry.Account)
                ' A rate of -1 is shown as BALANCE instead of an amount.
                If entry.Rate = -1 Then
                    rateText = "BALANCE"
                Else
                    rateText = Format(entry.Rate, "0.00")
                End If
                item.SubItems.Add(rateText)
                Me.lsvDD.Items.Add(item)
            End If
        Next

        'Initializes the listview
        If Me.lsvDD.Items.Count > 0 Then
            ' Selecting the first row gives Modify and Delete a target.
            Me.lsvDD.Items(0).Selected = True
            Me.btnDDModify.Enabled = True
            ' Modify is enabled regardless of rights, while delete and reordering need both rows
            ' and edit rights. The edit dialog receives _canEdit itself.
            Me.btnDDDelete.Enabled = Me._canEdit
            Me.rptDDUp.Enabled = Me._canEdit
            Me.rptDDDown.Enabled = Me._canEdit
        Else
            Me.btnDDModify.Enabled = False
            Me.btnDDDelete.Enabled = False
            Me.rptDDUp.Enabled = False
            Me.rptDDDown.Enabled = False
        End If
        Me.btnDDAdd.Enabled = Me._canEdit

        'Changes size if scrollbars are visible
        If Me.lsvDD.Items.Count > 9 Then
            Me.lsvDD.Width = Me.pnlDDSize.Width + 25 '25 being for scrollbars
        Else
            Me.lsvDD.Width = Me.pnlDDSize.Width
        End If
        ' This clears the flag, so any caller that needs _ddDirty set must set it after calling
        ' this method. Setting Checked on the radio buttons above raises MarkDirectDepositChanged,
        ' and this line also undoes that.
        Me._ddDirty = False
    End Sub


    ''' <summary>
    ''' The move changes only the order of the ListView items. DDAL order and entry.Index are not
    ''' touched here, so the next RefreshDirectDepositList rebuilds the list in DDAL order.
    ''' </summary>
    Private Sub MoveDirectDepositUp() Handles rptDDUp.Click
        Dim itemIndex As Integer

        If Me.lsvDD.SelectedItems.Count = 0 Then Exit Sub
        itemIndex = Me.lsvDD.SelectedItems(0).Index
        If itemIndex < 0 Then Exit Sub
        Dim tmpLvi As ListViewItem = Me.lsvDD.SelectedItems(0)
        itemIndex = itemIndex - 1
        If itemIndex >= 0 Then
            ' The item is removed and reinserted one place up, then reselected so repeated clicks
            ' keep moving the same row.
            Me.lsvDD.Items.RemoveAt(Me.lsvDD.SelectedItems(0).Index)
            Me.lsvDD.Items.Insert(itemIndex, tmpLvi)
            Me.lsvDD.Items(itemIndex).Selected = True
        Else
            Beep()
        End If
        ' The flag is set even when the move is refused with a beep.
        Me._ddDirty = True

    End Sub

    Private Sub MoveDirectDepositDown() Handles rptDDDown.Click
        Dim itemIndex As Integer

        If Me.lsvDD.SelectedItems.Count = 0 Then Exit Sub
        itemIndex = Me.lsvDD.SelectedItems(0).Index
        If itemIndex < 0 Then Exit Sub
        Dim tmpLvi As ListViewItem = Me.lsvDD.SelectedItems(0)
        itemIndex = itemIndex + 1
        ' Count - 1 is the last valid position. Moving past it is refused.
        If itemIndex <= Me.lsvDD.Items.Count - 1 Then
            Me.lsvDD.Items.RemoveAt(Me.lsvDD.SelectedItems(0).Index)
            Me.lsvDD.Items.Insert(itemIndex, tmpLvi)
            Me.lsvDD.Items(itemIndex).Selected = True
        Else
            Beep()
        End If
        Me._ddDirty = True

    End Sub

    Private Sub DeleteDirectDeposit(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDDDelete.Click
        Dim entry As DirectDepositEntry
        Dim index As Integer

        'Deletes the DDeposit only in stages.
        index = Me.lsvDD.SelectedItems(0).SubItems(0).Text
        For Each entry In Me._recipient.DDAL
            If entry.Index = index Then
                ' This is a soft delete. The entry stays in DDAL, is hidden from the list and
                ' still counts in the numbering.
                entry.Status = Status.Deleted
                Exit For
            End If
        Next
        RefreshDirectDepositList()
        Me._ddDirty = True
    End Sub
    Private Sub EditDirectDepositFromList(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvDD.DoubleClick
        EditDirectDeposit()
    End Sub
    Private Sub MarkDirectDepositChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoDD_CCD.CheckedChanged, rdoDD_PPD.CheckedChanged
        'If the user clicks either radio button, then say that the tab has changed
        Me._ddDirty = True
    End Sub

#End Region

#Region " Tab - Job Setup "
    ''' <summary>
    ''' The lists load once per form, guarded by _isJobsEnabled. One command is reused, and each
    ''' reader is closed before the next query runs on the same connection.
    ''' </summary>
    Private Sub LoadJobLists()
        Dim reader As OleDbDataReader
        Dim command As OleDbCommand

        If Not Me._isJobsEnabled Then
            command = New OleDbCommand
            command.Connection = AppState.Company.Connection

            'Department
            command.CommandText = "SELECT Id, Title FROM aDp ORDER BY ListPosition"
            reader = command.ExecuteReader
            Me.cboJobDp.DisplayMember = "Display"
            Me.cboJobDp.Items.Clear()
            Do While reader.Read
                Me.cboJobDp.Items.Add(New cListItem(CType(reader("Title"), String), CType(reader("Id"), Integer)))
            Loop
            reader.Close()
            'Go through cboJobDp and select the correct name using its Id as unique key
            For i As Integer = 0 To Me.cboJobDp.Items.Count - 1
                If CType(Me.cboJobDp.Items(i), cListItem).Id = Me._recipient.IdDp Then
                    ' Setting SelectedIndex raises SelectedIndexChanged, and so does setting
                    ' chkJob.Checked below. JobSetupChanged then sets _isCompensationEnabled. That
                    ' is why the flag is cleared at the end of the load, after every combo has
                    ' been filled.
                    Me.cboJobDp.SelectedIndex = i
                    Exit For
                End If
            Next
            Me.chkJob.Checked = Me._recipient.PayByJob

            'J1
            command.CommandText = "SELECT Id, Title FROM aJ1 ORDER BY ListPosition"
            reader = command.ExecuteReader
            Me.cboJobJ1.DisplayMember = "Display"
            Me.cboJobJ1.Items.Clear()
            Do While reader.Read
                Me.cboJobJ1.Items.Add(New cListItem(CType(reader("Title"), String), CType(reader("Id"), Integer)))
            Loop
            reader.Close()
            'Go through cboJobJ1 and select the correct name using its Id as unique key
            For i As Integer = 0 To Me.cboJobJ1.Items.Count - 1
                If CType(Me.cboJobJ1.Items(i), cListItem).Id = Me._recipient.IdJ1 Then
                    Me.cboJobJ1.SelectedIndex = i
                    Exit For
                End If
            Next

            'J2
            command.CommandText = "SELECT Id, Title FROM aJ2 ORDER BY ListPosition"
            reader = command.ExecuteReader
            Me.cboJobJ2.DisplayMember = "Display"
            Me.cboJobJ2.Items.Clear()
            Do While reader.Read
                Me.cboJobJ2.Items.Add(New cListItem(CType(reader("Title"), String), CType(reader("Id"), Integer)))
            Loop
            reader.Close()
            'Go through cboJobJ2 and select the correct name using its Id as unique key
            For i As Integer = 0 To Me.cboJobJ2.Items.Count - 1
                If CType(Me.cboJobJ2.Items(i), cListItem).Id = Me._recipient.IdJ2 Then
                    Me.cboJobJ2.SelectedIndex = i
                    Exit For
                End If
            Next

            'J3
            command.CommandText = "SELECT Id, Title FROM aJ3 ORDER BY ListPosition"
            reader = command.ExecuteReader
            Me.cboJobJ3.DisplayMember = "Display"
            Me.cboJobJ3.Items.Clear()
            Do While reader.Read
                Me.cboJobJ3.Items.Add(New cListItem(CType(reader("Title"), String), CType(reader("Id"), Integer)))
            Loop
            reader.Close()
            'Go through cboJobJ3 and select the correct name using its Id as unique key
            For i As Integer = 0 To Me.cboJobJ3.Items.Count - 1
                If CType(Me.cboJobJ3.Items(i), cListItem).Id = Me._recipient.IdJ3 Then
                    Me.cboJobJ3.SelectedIndex = i
                    Exit For
                End If
            Next
            ' This must stay after all the selections above, or the initial load would count as a
            ' user change.
            Me._isCompensationEnabled = False
            Me._isJobsEnabled = True
        End If

    End Sub

    Private Sub JobSetupChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboJobDp.SelectedIndexChanged, cboJobJ1.SelectedIndexChanged, cboJobJ2.SelectedIndexChanged, cboJobJ3.SelectedIndexChanged, chkJob.CheckedChanged
        'If the user makes a change set a change flag
        Me._isCompensationEnabled = True
    End Sub

    Private Sub TabOnEnterKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles cboJobDp.KeyPress, cboJobJ1.KeyPress, cboJobJ2.KeyPress, cboJobJ3.KeyPress, chkJob.KeyPress
        ' 13 is the Enter character. And evaluates both operands.
        If Convert.ToInt32(e.KeyChar) = 13 And AppState.User.Setting_TabOnEnter Then
            SendTab()
            ' Handled stops the control from also acting on the Enter key.
            e.Handled = True
        End If
    End Sub
#End Region

#Region " Tab - Status "
    Private Sub MarkFieldChanged() Handles customInput7.ValueChanged, customInput6.ValueChanged, CustomInputSlot5.ValueChanged, CustomInputSlot4.ValueChanged, CustomInputSlot3.ValueChanged, CustomInputSlot2.ValueChanged, CustomInputSlot1.ValueChanged, CustomInputSlot0.ValueChanged
        Me._customDirty = True
    End Sub

    Private Sub MoveToNextField() Handles CustomInputSlot0.EnterPressed, CustomInputSlot1.EnterPressed, CustomInputSlot2.EnterPressed, CustomInputSlot3.EnterPressed, CustomInputSlot4.EnterPressed, CustomInputSlot5.EnterPressed, customInput6.EnterPressed, customInput7.EnterPressed
        If AppState.User.Setting_TabOnEnter Then SendTab()
    End Sub

    Private Sub CapitalizeOnValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles CustomInputSlot0.Validating, CustomInputSlot1.Validating, CustomInputSlot2.Validating, CustomInputSlot3.Validating, CustomInputSlot4.Validating, CustomInputSlot5.Validating, customInput6.Validating, customInput7.Validating
        Dim part As String
        ' Text is replaced only when both the form flag and the user setting are on.
        If Me._capitalizeNames Then
            If AppState.User.Setting_AutoCapitals Then
                'takes care of subnames etc such as MCDOLNALD
                part = CType(sender, RenbeTix.Controls.CustomInput).Text
                CType(sender, RenbeTix.Controls.CustomInput).Text = ProperNoun(part)
            End If
        End If
    End Sub
#End Region

#Region " Tab - Compensations "
    Private Sub AddCompensations(ByVal sender As Object, ByVal e As EventArgs) Handles btnCmpAdd.Click
        Dim adapter As OleDbDataAdapter
        Dim selectForm As frmRcFacSel
        Dim isNew As Boolean
        Dim anyNew As Boolean
        Dim item As cListItem
        Dim existing As ComparisonLine
        Dim component As ComparisonLine
        Dim row As DataRow
        Dim table As DataTable
        Dim sql As String

        selectForm = Nothing
        ' Only these four form types create a selector. For any other type selectForm stays
        ' Nothing.
        Select Case Me._recipient.FormType
            Case Form1099Type.eFormW2
                selectForm = New frmRcFacSel(PayrollFactor.iCmp, Me._recipient.FormType)
            Case Form1099Type.eForm1099MISC
                selectForm = New frmRcFacSel(PayrollFactor.iMiscCmp, Me._recipient.FormType)
            Case Form1099Type.eForm1099R
                selectForm = New frmRcFacSel(PayrollFactor.iRCmp, Me._recipient.FormType)
            Case Form1099Type.eForm1099INT
                selectForm = New frmRcFacSel(PayrollFactor.iIntCmp, Me._recipient.FormType)
        End Select
        If selectForm.ShowDialog(Me) = DialogResult.OK Then
            For Each item In selectForm.lst.SelectedItems
                component = New ComparisonLine(Me._recipient.Id, item.Id)
                'See if this id already exists in the collection.
                isNew = True
                For Each existing In Me._recipient.CmpAL
                    ' Only an active entry counts as a duplicate. A deleted entry with the same Id
                    ' does not block re-adding.
                    If existing.IdCoCmp = item.Id AndAlso existing.Status = Status.Active Then
                        Me._lastIndex = item.Id
                        isNew = False
                        Exit For
                    End If
                Next
                If isNew Then
                    'We are ok to add the Compensation.
                    anyNew = True
                    Me._lastIndex = item.Id
                    Me._recipient.CmpAL.Add(component)
                    ' The list is sorted after every addition.
                    Me._recipient.CmpAL.Sort()
                    Me._compDirty = True
                End If
                ' Propagation to other recipients runs even when this recipient already had the
                ' item.
                If selectForm.rdoAll.Checked Then
                    'They wish to add it to all other active forms, so see if
                    'it can be added there (doesn't exist it).
                    sql = "SELECT aRc.Id"
                    sql = sql & " FROM aRc"
                    ' This finds recipients of the same form type that do not yet have this
                    ' compensation, excluding the current one. The inner query's WHERE on aRcCmp
                    ' makes the LEFT JOIN behave as an inner join.
                    sql = sql & " WHERE aRc.FormType = " & CStr(Me._recipient.FormType) & " AND aRc.Id"
                    sql = sql & " NOT IN ("
                    sql = sql & "SELECT DISTINCT aRc.Id"
                    sql = sql & " FROM aRc LEFT JOIN aRcCmp ON aRc.Id = aRcCmp.IdRc"
                    sql = sql & " WHERE aRcCmp.IdCoCmp = " & CStr(component.IdCoCmp) & ")"
                    sql = sql & " AND aRc.Id <> " & CStr(Me._recipient.Id)


                    adapter = New OleDbDataAdapter
                    adapter.SelectCommand = New OleDbCommand(sql, AppState.Company.Connection)
                    table = New DataTable
                    adapter.Fill(table)
                    For Each row In table.Rows
                        component = New ComparisonLine(CType(row("Id"), Integer), item.Id)
                        ' Each component is written to the database at once, for another
                        ' recipient. Cancelling this form does not undo it.
                        component.Save()
                    Next
                End If
            Next
            'Update the display row to reflect the new compensation.
            If anyNew Then
                ' The pending-refresh flag is cleared before the list is rebuilt.
                Me._compNeedsRefresh = False
                Me.RefreshCompensationList()
            End If
        End If
    End Sub
    Private Sub EditCompensation(ByVal sender As Object, ByVal e As EventArgs) Handles btnCmpModify.Click, lsvCmp.DoubleClick
        Dim cmpForm As frmRcCmpMod
        Dim cmpId As Integer
        Dim selected As ComparisonLine = Nothing
        Dim component As ComparisonLine
        If Me._isPayrollLocked Then Me.ReadNameFields()
        If Me.lsvCmp.SelectedItems.Count = 0 Then Exit Sub

        ' Column 2 holds IdCoCmp. It must match the column layout built by
        ' RefreshCompensationList.
        cmpId = CType(Me.lsvCmp.SelectedItems(0).SubItems(2).Text, Integer)
        For Each component In Me._recipient.CmpAL
            ' The first entry with this Id matches, whatever its Status.
            If component.IdCoCmp = cmpId Then
                Me._lastIndex = cmpId
                selected = component
                Exit For
            End If
        Next
        cmpForm = New frmRcCmpMod(Me._recipient.Name.FormattedAs(AppState.Company.NameFormat), selected, Me._recipient.TaxAL, Me._canEdit)
        If cmpForm.ShowDialog(Me) = DialogResult.OK Then
            Application.DoEvents()
            Me._compDirty = True
            Me.RefreshCompensationList()
        End If
    End Sub

    Private Sub DeleteCompensations(ByVal sender As Object, ByVal e As EventArgs) Handles btnCmpDelete.Click
        Dim title As String = ""
        Dim command As OleDbCommand
        Dim deleteForm As frmRcFacDel
        Dim isMultiple As Boolean
        Dim cmpId As Integer
        Dim item As ListViewItem
        Dim component As ComparisonLine
        If Me._isPayrollLocked Then Me.ReadNameFields()
        If Me.lsvCmp.SelectedItems.Count > 1 Then
            'Multiple selections are not necessarily part of the global compensation list.
            title = "Multiple Compensations"
            isMultiple = True
        Else
            ' This needs at least one selected row.
            item = Me.lsvCmp.SelectedItems(0)
            cmpId = CType(item.SubItems(2).Text, Integer)
            For Each component In Me._recipient.CmpAL
                If component.IdCoCmp = cmpId Then
                    title = component.Title
                    Exit For
                End If
            Next
            isMultiple = False
        End If
        deleteForm = New frmRcFacDel(PayrollFactor.iCmp, Me._recipient.Name.FormattedAs(AppState.Company.NameFormat), title, isMultiple)
        If deleteForm.ShowDialog = DialogResult.OK Then
            'Really delete the selected compensations
            If deleteForm.rdoAll.Checked Then
                'Delete from all other tax listings if possible
                command = New OleDbCommand
                command.Connection = AppState.Company.Connection
                For Each item In Me.lsvCmp.SelectedItems
                    ' OleDb parameters are positional (?), so they must be added in the same order
                    ' as the placeholders.
                    command.CommandText = "DELETE FROM aRcCmp WHERE IdCoCmp = ? AND IdRc <> ?"
                    ' The command is reused for each item, so earlier parameters must be cleared
                    ' first.
                    command.Parameters.Clear()
                    command.Parameters.AddWithValue("IdCoCmp", CInt(item.SubItems(2).Text))
                    command.Parameters.AddWithValue("IdRc", Me._recipient.Id)
                    ' Other recipients lose the row in the database immediately. The current
                    ' recipient's entries are only marked Deleted below.
                    command.ExecuteNonQuery()
                Next
            End If
            ' Global deletion runs before the local entries are marked.
            For Each item In Me.lsvCmp.SelectedItems
                cmpId = CType(item.SubItems(2).Text, Integer)
                For Each component In Me._recipient.CmpAL
                    ' Every entry with this Id is marked, not only the first.
                    If component.IdCoCmp = cmpId Then component.Status = Status.Deleted
                Next
            Next
            Me.RefreshCompensationList()
            Me._compDirty = True
        End If
    End Sub

#End Region

#Region " Tab - Taxes "
    Private Sub AddTaxes(ByVal sender As Object, ByVal e As EventArgs) Handles btnTaxAdd.Click
        Dim adapter As OleDbDataAdapter
        Dim selectForm As frmRcFacSel
        Dim isNew As Boolean
        Dim anyNew As Boolean
        Dim item As cListItem
        Dim existing As TaxItem
        Dim tax As TaxItem
        Dim row As DataRow
        Dim table As DataTable
        Dim sql As String

        selectForm = New frmRcFacSel(PayrollFactor.iMTa, Me._recipient.FormType)
        If selectForm.ShowDialog(Me) = DialogResult.OK Then
            For Each item In selectForm.lst.SelectedItems
                tax = New TaxItem(Me._recipient.Id, item.Id, Me._recipient.FormType)
                'See if this id already exists in the collection.
                isNew = True
                For Each existing In Me._recipient.TaxAL
                    If existing.IdCoTax = item.Id AndAlso existing.Status = Status.Active Then
                        Me._lastIndex = item.Id
                        isNew = False
                        Exit For
                    End If
                Next
                If isNew Then
                    'We are ok to add the tax.
                    anyNew = True
                    Me._lastIndex = item.Id
                    Me._recipient.TaxAL.Add(tax)
                    Me._recipient.TaxAL.Sort()
                    Me._taxDirty = True
                End If
                If selectForm.rdoAll.Checked Then
                    'They wish to add it to all other active forms, so see if
                    'it can be added there (doesn't exist it).
                    sql = "SELECT aRc.Id"
                    sql = sql & " FROM aRc"
                    ' Unlike compensations, there is no FormType filter here. Every other
                    ' recipient lacking the tax gets it, created with this recipient's FormType.
                    sql = sql & " WHERE aRc.Id"
                    sql = sql & " NOT IN ("
                    sql = sql & "SELECT DISTINCT aRc.Id"
                    sql = sql & " FROM aRc LEFT JOIN aRcTax ON aRc.Id = aRcTax.IdRc"
                    sql = sql & " WHERE aRcTax.IdCoTax = " & CStr(tax.IdCoTax) & ")"
                    sql = sql & " AND aRc.Id <> " & CStr(Me._recipient.Id)


                    adapter = New OleDbDataAdapter
                    adapter.SelectCommand = New OleDbCommand(sql, AppState.Company.Connection)
                    table = New DataTable
                    adapter.Fill(table)
                    For Each row In table.Rows
                        tax = New TaxItem(CType(row("Id"), Integer), item.Id, Me._recipient.FormType)
                        tax.Save()
                    Next
                End If
            Next
            'Update the display row to reflect the new tax.
            If anyNew Then
                ' _isDirty is cleared before the tax list is reloaded.
                Me._isDirty = False
                Me.LoadTaxItems()
            End If
        End If
    End Sub
    Private Sub OnEditTax(ByVal sender As Object, ByVal e As EventArgs) Handles btnTaxModify.Click, lsvTax.DoubleClick
        Me.EditTax2()
    End Sub

    Private Sub EditTax2()
        Dim taxForm As frmRcTaxMod
        Dim taxId As Integer
        Dim selected As TaxItem = Nothing
        Dim tax As TaxItem

        If Me._isPayrollLocked Then Me.ReadNameFields()
        If Me.lsvTax.SelectedItems.Count = 0 Then Exit Sub

        ' Column 3 holds IdCoTax.
        taxId = CType(Me.lsvTax.SelectedItems(0).SubItems(3).Text, Integer)
        For Each tax In Me._recipient.TaxAL
            If tax.IdCoTax = taxId AndAlso tax.Status <> Status.Deleted Then
                Me._lastIndex = taxId
                selected = tax
                Exit For
            End If
        Next
        taxForm = New frmRcTaxMod(Me._recipient.Name.FormattedAs(AppState.Company.NameFormat), selected, Me._recipient.TaxAL, Me._recipient.FormType, Me._canEdit)
        If taxForm.ShowDialog(Me) = DialogResult.OK Then
            System.Windows.Forms.Application.DoEvents()
            Me._taxDirty = True
            Me.LoadTaxItems()
        End If
        ' The progress display and cursor are reset whether or not the dialog returned OK.
        AppState.MainForm.ProgressEnd()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub DeleteTaxes(ByVal sender As Object, ByVal e As EventArgs) Handles btnTaxDelete.Click
        Dim title As String = ""
        Dim command As OleDbCommand
        Dim deleteForm As frmRcFacDel
        Dim isMultiple As Boolean
        Dim taxId As Integer
        Dim item As ListViewItem
        Dim tax As TaxItem

        If Me._isPayrollLocked Then Me.ReadNameFields()
        If Me.lsvTax.SelectedItems.Count = 0 Then Exit Sub
        If Me.lsvTax.SelectedItems.Count > 1 Then
            'Multiple selections are not necessarily part of the global tax list.
            title = "Multiple Taxes"
            isMultiple = True
        Else
            item = Me.lsvTax.SelectedItems(0)
            taxId = CType(item.SubItems(3).Text, Integer)
            For Each tax In Me._recipient.TaxAL
                If tax.IdCoTax = taxId Then
                    title = tax.Title
                    Exit For
                End If
            Next
            isMultiple = False
        End If
        deleteForm = New frmRcFacDel(PayrollFactor.iMTa, Me._recipient.Name.FormattedAs(AppState.Company.NameFormat), title, isMultiple)
        If deleteForm.ShowDialog = DialogResult.OK Then
            'Really delete the selected taxes
            If deleteForm.rdoAll.Checked Then
                'Delete from all other tax listings if possible
                For Each item In Me.lsvTax.SelectedItems
                    ' A new command is created per item, so parameters never accumulate.
                    command = New OleDbCommand
                    command.Connection = AppState.Company.Connection
                    command.CommandText = "DELETE FROM aRcTax WHERE IdCoTax = ? AND IdRc <> ?"
                    command.Parameters.AddWithValue("IdCoTax", CInt(item.SubItems(3).Text))
                    command.Parameters.AddWithValue("IdRc", Me._recipient.Id)
                    command.ExecuteNonQuery()
                Next
            End If
            For Each item In Me.lsvTax.SelectedItems
                taxId = CType(item.SubItems(3).Text, Integer)
                For Each tax In Me._recipient.TaxAL
                    If tax.IdCoTax = taxId Then
                        tax.Status = Status.Deleted
                        Me._taxDirty = True
                    End If
                Next
            Next
            Me.LoadTaxItems()
            Me._taxDirty = True
        End If
    End Sub
#End Region


End Class


End Namespace
