' Handles saving, printing and breakout editing for the export setup form. Checkbox handlers tie
' each include option to its detail button. The OK and Print paths first run ApplyExportSettings,
' and the help paths call ShowSetupHelp on _exportSetup. ApplyExportSettings writes the current
' format's controls into _exportSetup as named settings; for the Expand and Universal formats it
' also picks an Export Job code from the last active breakout, saves every breakout and reloads
' the list. The breakout tabs share _breakoutList and _breakoutCounter: add and remove mark items,
' move handlers reorder the listbox and renumber, and each Refresh method rebuilds both listboxes
' from the list's active items.
Imports RenbeTix.Support.Patterns
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Constants

Namespace RenbeTix
Partial Public Class frmExSetup
    Inherits System.Windows.Forms.Form

    'Variables used to manage breakouts on the Expand, Univ, & GL format

#Region " Event Handlers "

    ''' <summary>
    ''' The tax deposit detail button can only be used while its include checkbox is ticked; the
    ''' deduction and 1099 handlers below follow the same rule.
    ''' </summary>
    Private Sub UpdateDpoTaxEnabled(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDpoTax.CheckedChanged
        btnDpoTax.Enabled = chkDpoTax.Checked
    End Sub

    Private Sub UpdateDpoDedEnabled(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDpoDed.CheckedChanged
        btnDpoDed.Enabled = chkDpoDed.Checked
    End Sub

    Private Sub UpdatePaEnabled(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPa.CheckedChanged
        btnPa.Enabled = chkPa.Checked
    End Sub

    ''' <summary>
    ''' Settings are written before validation, so they are already stored even when the warning
    ''' keeps the form open.
    ''' </summary>
    Private Sub OnOkClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click 'Save and close
        ApplyExportSettings()
        ' The count is taken after ApplyExportSettings has reloaded _breakoutList, so it reflects
        ' the reloaded list rather than the listbox.
        If _exportSetup.Identifier = ExIdentifier.ExReportFormatUniversal AndAlso _breakoutList.Count = 0 Then
            MessageBox.Show("You must add at least one item to the breakout list", "No Breakout", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            Close()
        End If
    End Sub


    ''' <summary>
    ''' The Expand, Universal and MiLLEnium formats print the export report itself; every other
    ''' format prints a summary of its setup.
    ''' </summary>
    Private Sub OnPrintClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ApplyExportSettings()
        Select Case _exportSetup.Identifier
            Case ExIdentifier.ExReportFormatExpand, ExIdentifier.ExReportFormatUniversal, ExIdentifier.ExMiLLEnium
                Dim clsEx As New Reports.ExportReport(_exportSetup.Identifier)
                ' Run comes first so TotalPages is known before anything is sent to the printer.
                clsEx.Run()
                ' OrElse skips the prompt for short reports: at 10 pages it prints straight away,
                ' at 25 it asks, and answering No leaves the report unfinished.
                If clsEx.TotalPages <= 10 OrElse MessageBox.Show("This report will require about " & clsEx.TotalPages & " pages. Do you really want to print it?", "Long Report", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    clsEx.Finish()
                End If
            Case Else
                Dim clsEx As New Reports.ExportSetupReport
                clsEx.ExportSetup(_exportSetup)
        End Select
    End Sub

    Private Sub OnCancelClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' The button shown as help opens the setup help for the current format through RunExport.
    ''' </summary>
    Private Sub OnRunClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        RunExport()
    End Sub

    Private Sub OnHelpRequested(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Marking the event handled stops F1 from passing on to the parent's default help
        ' handling, so only the format's setup help appears.
        e.Handled = True
        RunExport()
    End Sub

    Private Sub RunExport()
        _exportSetup.ShowSetupHelp()
    End Sub

    ''' <summary>
    ''' Each format writes only its own keys, so settings for other formats stay unchanged. A combo
    ''' read here through SelectedItem needs a selection, since reading Id from Nothing throws.
    ''' </summary>
    Private Sub ApplyExportSettings()
        Select Case _exportSetup.Identifier
            Case ExIdentifier.ExMoneyWorks
                _exportSetup.WriteSetting("Export Data", CStr(CType(cboCharter.SelectedItem, cListItem).Id))
            Case ExIdentifier.ExComputerizedFLOOR
                _exportSetup.WriteSetting("Company Number", txtCompUFloor_CompanyNumber.Text)
                _exportSetup.WriteSetting("Store Number", txtCompUFloor_StoreNumber.Text)
            Case ExIdentifier.ExInTimeCustom
                _exportSetup.WriteSetting("Append Data", CStr(rdoCustom_Append.Checked))
                _exportSetup.WriteSetting("Date Format", CStr(cboCustom_Date.SelectedIndex))
                _exportSetup.WriteSetting("Reversing", CStr(chkCustom_Reversing.Checked))
                _exportSetup.WriteSetting("Include Name", CStr(chkCustom_Name.Checked))
                ' The list item's Id goes through FormatName and back to Integer, so the stored
                ' Name Format is the enum's number as text.
                Dim intNameFormat As FormatName = CType(CType(cboCustom_Name.SelectedItem, cListItem).Id, FormatName)
                _exportSetup.WriteSetting("Name Format", CStr(CInt(intNameFormat)))
                _exportSetup.WriteSetting("Include SSAN", CStr(chkCustom_SSAN.Checked))
                _exportSetup.WriteSetting("Include Number", CStr(chkCustom_Number.Checked))
                _exportSetup.WriteSetting("Include Net", CStr(chkCustom_Net.Checked))

            Case ExIdentifier.ExMiLLEnium
                _exportSetup.WriteSetting("Export Job", CStr(CType(cboCaltaNor_Allocate.SelectedItem, cListItem).Id))
                _exportSetup.WriteSetting("Append Data", CStr(rdoCaltaNor_Append.Checked))
                _exportSetup.WriteSetting("Reversing", CStr(chkCaltaNor_Reversing.Checked))
                _exportSetup.WriteSetting("Include Name", CStr(rdoCaltaNor_Name.Checked))
                _exportSetup.WriteSetting("No Job", txtCaltaNor_NoJob.Text)
                ' Name Format is written only when the name option is chosen; picking the number
                ' option leaves any earlier Name Format value in storage.
                If rdoCaltaNor_Name.Checked Then
                    Dim intNameFormat As FormatName = CType(CType(cboCaltaNor_Name.SelectedItem, cListItem).Id, FormatName)
                    _exportSetup.WriteSetting("Name Format", CStr(CInt(intNameFormat)))
                End If

            Case ExIdentifier.ExReportFormatExpand
                _exportSetup.WriteSetting("Append Data", CStr(rdoExpand_Append.Checked))
                _exportSetup.WriteSetting("Reversing", CStr(chkExpand_Reversing.Checked))
                _exportSetup.WriteSetting("Include Header", CStr(chkExpand_IncludeHeader.Checked))
                Dim rp As clsRpBreakout
                For Each rp In _breakoutList
                    ' After a Refresh, the active breakouts are numbered 1..N and _breakoutCounter
                    ' equals N, so this matches the last one in list order. For example, active
                    ' Department then Job Class gives Index 1 and 2 with counter 2, so Job Class
                    ' wins and 7 is written. With no active breakouts, Export Job is not written.
                    If rp.Status = Status.ActiveActive And rp.Index = _breakoutCounter Then
                        Select Case rp.Breakout
                            Case Breakout.Department
                                _exportSetup.WriteSetting("Export Job", CStr(5))
                            Case Breakout.JobClass
                                _exportSetup.WriteSetting("Export Job", CStr(7))
                            Case Breakout.JobCategory
                                _exportSetup.WriteSetting("Export Job", CStr(8))
                            Case Else
                                ' Job Code, and any breakout kind not listed above, writes 6.
                                _exportSetup.WriteSetting("Export Job", CStr(6))
                        End Select
                    End If
                Next
                'Save the breakouts
                For Each rp In _breakoutList
                    ' Items marked Deleted are saved too, because removal only changes their
                    ' Status.
                    rp.Save()
                Next
                'Clear the breakout collection
                _breakoutList = Reports.ReportItemBase.LoadBreakouts(RpIdentifier.ExportBreakouts)
            ' Same selection and save steps as Expand, but the list is reloaded with the
            ' rpBreakoutGeneral identifier.
            Case ExIdentifier.ExReportFormatUniversal
                Dim rp As clsRpBreakout
                For Each rp In _breakoutList
                    If rp.Status = Status.ActiveActive And rp.Index = _breakoutCounter Then
                        Select Case rp.Breakout
                            Case Breakout.Department
                                _exportSetup.WriteSetting("Export Job", CStr(5))
                            Case Breakout.JobClass
                                _exportSetup.WriteSetting("Export Job", CStr(7))
                            Case Breakout.JobCategory
                                _exportSetup.WriteSetting("Export Job", CStr(8))
                            Case Else
                                _exportSetup.WriteSetting("Export Job", CStr(6))
                        End Select
                    End If
                Next
                'Save the breakouts
                For Each rp In _breakoutList
                    rp.Save()
                Next
                'Clear the breakout collection
                _breakoutList = Reports.ReportItemBase.LoadBreakouts(RpIdentifier.rpBreakoutGeneral)

            Case ExIdentifier.ExQuickenWinDiskI
                _exportSetup.WriteSetting("Export Data", CStr(CType(cboMoney_Data.SelectedItem, cListItem).Id))
                Dim intNameFormat As FormatName = CType(CType(cboMoney_NameFormat.SelectedItem, cListItem).Id, FormatName)
                _exportSetup.WriteSetting("Name Format", CStr(CInt(intNameFormat)))
                _exportSetup.WriteSetting("Date Format", CStr(cboMoney_DateFormat.SelectedIndex))
            Case ExIdentifier.ExPro21_Acclaim
                _exportSetup.WriteSetting("Branch Number", txtP21_Acclaim.Text)
                _exportSetup.WriteSetting("Include Branch", CStr(chkP21_Acclaim.Checked))
                _exportSetup.WriteSetting("Debits Negative", CStr(rdoP21_Acclaim_Negative.Checked))
            Case ExIdentifier.ExQuickBooksOnline
                Dim intNameFormat As FormatName = CType(CType(cboQuickBooks_NameFormat.SelectedItem, cListItem).Id, FormatName)
                _exportSetup.WriteSetting("Name Format", CStr(CInt(intNameFormat)))
                _exportSetup.WriteSetting("Reversing", CStr(chkQuickBooks_Reversing.Checked))
            Case ExIdentifier.ExQuickenWin
                _exportSetup.WriteSetting("Export Data", CStr(CType(cboQuicken_Data.SelectedItem, cListItem).Id))
                Dim intNameFormat As FormatName = CType(CType(cboQuicken_NameFormat.SelectedItem, cListItem).Id, FormatName)
                _exportSetup.WriteSetting("Name Format", CStr(CInt(intNameFormat)))
                _exportSetup.WriteSetting("Date Format", CStr(cboQuicken_DateFormat.SelectedIndex))
        End Select
        ' These four include flags are written for every format after the format-specific branch.
        _exportSetup.WriteSetting("Include Payroll", CStr(chkPy.Checked))
        _exportSetup.WriteSetting("Include Form 1099", CStr(chkPa.Checked))
        _exportSetup.WriteSetting("Include Tax Deposits", CStr(chkDpoTax.Checked))
        _exportSetup.WriteSetting("Include Deduction Payments", CStr(chkDpoDed.Checked))
        ' Every format saves the accounts typed in frmExAccounts; MiLLEnium's and Expand's own
        ' payroll account forms save theirs as they close.
        Select Case _exportSetup.Identifier
            Case Else
                ' SaveAccounts runs for every format, since Case Else is the only branch.
                _exportSetup.SaveAccounts()
        End Select
    End Sub

    ''' <summary>
    ''' The name format label and combo are only usable while names are included.
    ''' </summary>
    Private Sub UpdateNameFormatState(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCustom_Name.CheckedChanged
        lblCustom_Name.Enabled = chkCustom_Name.Checked
        cboCustom_Name.Enabled = chkCustom_Name.Checked
    End Sub


    ''' <summary>
    ''' Each of the four breakout kinds is offered only if no active breakout of that kind exists,
    ''' so a kind cannot be added twice, while Deleted items do not block it. For example,
    ''' [Department active, Job Code deleted, Job Class active] offers Job Code and Job Category.
    ''' </summary>
    Private Sub RefreshUnivAvailable()
        lstUnivAvailable.Items.Clear()
        lstUnivAvailable.DisplayMember = "Display"
        Dim fAvail As Boolean
        Dim cItem As cListItem
        Dim rp As clsRpBreakout
        'Department
        fAvail = True
        For Each rp In _breakoutList
            If rp.Breakout = Breakout.Department And rp.Status = Status.ActiveActive Then
                fAvail = False
                Exit For
            End If
        Next
        If fAvail Then
            cItem = New cListItem("Department", Breakout.Department)
            lstUnivAvailable.Items.Add(cItem)
        End If
        'Job Code
        fAvail = True
        For Each rp In _breakoutList
            If rp.Breakout = Breakout.JobCode And rp.Status = Status.ActiveActive Then
                fAvail = False
                Exit For
            End If
        Next
        If fAvail Then
            cItem = New cListItem("Job Code", Breakout.JobCode)
            lstUnivAvailable.Items.Add(cItem)
        End If
        'Job Class
        fAvail = True
        For Each rp In _breakoutList
            If rp.Breakout = Breakout.JobClass And rp.Status = Status.ActiveActive Then
                fAvail = False
                Exit For
            End If
        Next
        If fAvail Then
            cItem = New cListItem("Job Class", Breakout.JobClass)
            lstUnivAvailable.Items.Add(cItem)
        End If
        'Job Category
        fAvail = True
        For Each rp In _breakoutList
            If rp.Breakout = Breakout.JobCategory And rp.Status = Status.ActiveActive Then
                fAvail = False
                Exit For
            End If
        Next
        If fAvail Then
            cItem = New cListItem("Job Category", Breakout.JobCategory)
            lstUnivAvailable.Items.Add(cItem)
        End If
        ' With all four kinds in use, Add is disabled, so AddUnivBreakout never runs with no
        ' available item selected.
        If lstUnivAvailable.Items.Count = 0 Then
            btnUnivAdd.Enabled = False
        Else
            lstUnivAvailable.SelectedIndex = 0
            btnUnivAdd.Enabled = True
        End If
        ' Rebuilds the breakout listbox from active items in _breakoutList order, with 0-based
        ' ListPosition and 1-based Index, and resets _breakoutCounter to the active count. In the
        ' example above, Department gets position 0, index 1, Job Class position 1, index 2, and
        ' the counter ends at 2.
        lstUnivBreakout.Items.Clear()
        lstUnivBreakout.DisplayMember = "TabTitle"
        Dim xPosition As Integer = 0
        _breakoutCounter = 0
        Dim r As clsRpBreakout
        For Each r In _breakoutList
            If r.Status = Status.ActiveActive Then
                r.ListPosition = xPosition
                _breakoutCounter += 1
                r.Index = _breakoutCounter
                xPosition += 1
                lstUnivBreakout.Items.Add(r)
            End If
        Next
        ' Remove stays disabled on an empty list, so RemoveUnivBreakout always finds a selected
        ' item.
        If lstUnivBreakout.Items.Count = 0 Then
            btnUnivRemove.Enabled = False
        Else
            lstUnivBreakout.SelectedIndex = 0
            btnUnivRemove.Enabled = True
        End If
    End Sub

#Region " Tab Expand/Universal "

    ''' <summary>
    ''' The new breakout is created with the ExportBreakouts identifier and placed at the end. Its
    ''' ListPosition and Index are provisional, because RefreshUnivAvailable renumbers every active
    ''' item straight after.
    ''' </summary>
    Private Sub AddUnivBreakout(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUnivAdd.Click
        Dim cBreak As cListItem = CType(lstUnivAvailable.SelectedItem, cListItem)
        Dim clsRp As clsRpBreakout
        clsRp = New clsRpBreakout(BreakoutFamily.Job, RpIdentifier.ExportBreakouts, CType(cBreak.Id, Breakout))
        clsRp.ListPosition = lstUnivBreakout.Items.Count + 1
        ' After a Refresh the counter equals the active count, so the new Index is one past every
        ' active Index and no active item shares it.
        _breakoutCounter += 1
        clsRp.Index = _breakoutCounter
        clsRp.Status = Status.ActiveActive
        _breakoutList.Add(clsRp)
        RefreshUnivAvailable()
    End Sub

    ''' <summary>
    ''' Removal only marks the item Deleted, keeping it in _breakoutList so the next save still sees
    ''' it.
    ''' </summary>
    Private Sub RemoveUnivBreakout(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUnivRemove.Click
        Dim rp As clsRpBreakout = CType(lstUnivBreakout.SelectedItem, clsRpBreakout)
        Dim intIndex As Integer = rp.Index
        For Each rp In _breakoutList
            ' Deleted items keep their old Index and can share it with a renumbered active item,
            ' which is why the other Index lookups also test Status.
            If rp.Index = intIndex Then
                rp.Status = Status.Deleted
            End If
        Next
        RefreshUnivAvailable()
    End Sub

    ''' <summary>
    ''' The listbox order is the source of truth here: RenumberUnivBreakouts copies it into
    ''' ListPosition and sorts the list, then RefreshUnivAvailable rebuilds the listbox from the
    ''' sorted list.
    ''' </summary>
    Private Sub MoveUnivBreakoutUp() Handles rptUnivUp.Click
        Dim intIndex As Integer = lstUnivBreakout.SelectedIndex
        If intIndex < 0 Then Exit Sub
        'Get the rp item displayed in the listbox being moved up
        Dim rp As clsRpBreakout = CType(lstUnivBreakout.Items(lstUnivBreakout.SelectedIndex), clsRpBreakout)
        intIndex -= 1
        If intIndex >= 0 Then
            lstUnivBreakout.Items.RemoveAt(lstUnivBreakout.SelectedIndex)
            lstUnivBreakout.Items.Insert(intIndex, rp)
            RenumberUnivBreakouts()
            RefreshUnivAvailable()
            ' Refresh selects the first row, so the moved item is reselected to let repeated
            ' clicks keep moving it.
            lstUnivBreakout.SelectedIndex = intIndex
        Else
            ' Beeps when the top item cannot move further up.
            Beep()
        End If
    End Sub

    Private Sub MoveUnivBreakoutDown() Handles rptUnivDown.Click
        Dim intIndex As Integer = lstUnivBreakout.SelectedIndex
        If intIndex < 0 Then Exit Sub
        'Get the rp item displayed in the listbox being moved down
        Dim rp As clsRpBreakout = CType(lstUnivBreakout.Items(lstUnivBreakout.SelectedIndex), clsRpBreakout)
        intIndex += 1
        ' The last row cannot move down, so the target index must stay within the item count.
        If intIndex <= lstUnivBreakout.Items.Count - 1 Then
            lstUnivBreakout.Items.RemoveAt(lstUnivBreakout.SelectedIndex)
            lstUnivBreakout.Items.Insert(intIndex, rp)
            RenumberUnivBreakouts()
            RefreshUnivAvailable()
            lstUnivBreakout.SelectedIndex = intIndex
        Else
            Beep()
        End If
    End Sub

    ''' <summary>
    ''' Walks the listbox rows in order and gives the matching active list item the next
    ''' ListPosition, starting at 0, so positions follow what the user sees.
    ''' </summary>
    Private Sub RenumberUnivBreakouts()
        'Refresh break item position
        Dim intPosition As Integer = 0
        Dim i As Integer
        Dim j As Integer
        Dim intIndex As Integer
        Dim rp As clsRpBreakout
        For i = 0 To lstUnivBreakout.Items.Count - 1
            intIndex = CType(lstUnivBreakout.Items(i), clsRpBreakout).Index
            For j = 0 To _breakoutList.Count - 1
                rp = CType(_breakoutList.Item(j), clsRpBreakout)
                ' The Status test skips Deleted items that still carry the same Index.
                If rp.Index = intIndex And rp.Status = Status.ActiveActive Then
                    rp.ListPosition = intPosition
                    intPosition += 1
                    _breakoutList(j) = rp
                    Exit For
                End If
            Next
        Next
        ' The new order reaches the listbox only if this sort follows ListPosition, since every
        ' Refresh rebuilds from _breakoutList's order.
        _breakoutList.Sort()
    End Sub

    Private Sub OpenFileMarkerExpand(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExpand_FileMarker.Click
        ' The file marker dialog gets the export setup and this form's location. Using disposes
        ' the modal dialog once ShowDialog returns.
        Using frmFileMarker As New frmExFileMarker_Expand(_exportSetup, Me.Location)
            frmFileMarker.ShowDialog()
        End Using
    End Sub

#End Region

#Region " Tab General Ledger "

    ''' <summary>
    ''' Same availability and renumbering rules as RefreshUnivAvailable, applied to the General
    ''' Ledger listboxes. Both tabs work on the same _breakoutList and _breakoutCounter.
    ''' </summary>
    Private Sub RefreshGLAvailable()
        lstGLAvailable.Items.Clear()
        lstGLAvailable.DisplayMember = "Display"
        Dim fAvail As Boolean
        Dim cItem As cListItem
        Dim rp As clsRpBreakout
        'Department
        fAvail = True
        For Each rp In _breakoutList
            If rp.Breakout = Breakout.Department And rp.Status = Status.ActiveActive Then
                fAvail = False
                Exit For
            End If
        Next
        If fAvail Then
            cItem = New cListItem("Department", Breakout.Department)
            lstGLAvailable.Items.Add(cItem)
        End If
        'Job Code
        fAvail = True
        For Each rp In _breakoutList
            If rp.Breakout = Breakout.JobCode And rp.Status = Status.ActiveActive Then
                fAvail = False
                Exit For
            End If
        Next
        If fAvail Then
            cItem = New cListItem("Job Code", Breakout.JobCode)
            lstGLAvailable.Items.Add(cItem)
        End If
        'Job Class
        fAvail = True
        For Each rp In _breakoutList
            If rp.Breakout = Breakout.JobClass And rp.Status = Status.ActiveActive Then
                fAvail = False
                Exit For
            End If
        Next
        If fAvail Then
            cItem = New cListItem("Job Class", Breakout.JobClass)
            lstGLAvailable.Items.Add(cItem)
        End If
        'Job Category
        fAvail = True
        For Each rp In _breakoutList
            If rp.Breakout = Breakout.JobCategory And rp.Status = Status.ActiveActive Then
                fAvail = False
                Exit For
            End If
        Next
        If fAvail Then
            cItem = New cListItem("Job Category", Breakout.JobCategory)
            lstGLAvailable.Items.Add(cItem)
        End If
        If lstGLAvailable.Items.Count = 0 Then
            btnGLAdd.Enabled = False
        Else
            lstGLAvailable.SelectedIndex = 0
            btnGLAdd.Enabled = True
        End If
        lstGLBreakout.Items.Clear()
        lstGLBreakout.DisplayMember = "TabTitle"
        Dim xPosition As Integer = 0
        _breakoutCounter = 0
        Dim r As clsRpBreakout
        For Each r In _breakoutList
            If r.Status = Status.ActiveActive Then
                r.ListPosition = xPosition
                _breakoutCounter += 1
                r.Index = _breakoutCounter
                xPosition += 1
                lstGLBreakout.Items.Add(r)
            End If
        Next
        If lstGLBreakout.Items.Count = 0 Then
            btnGLRemove.Enabled = False
        Else
            lstGLBreakout.SelectedIndex = 0
            btnGLRemove.Enabled = True
        End If
    End Sub

    Private Sub AddGLBreakout(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGLAdd.Click
        Dim cBreak As cListItem = CType(lstGLAvailable.SelectedItem, cListItem)
        Dim clsRp As clsRpBreakout
        ' General Ledger breakouts are created with the rpBreakoutGeneral identifier; the Index
        ' and ListPosition steps match AddUnivBreakout.
        clsRp = New clsRpBreakout(BreakoutFamily.Job, RpIdentifier.rpBreakoutGeneral, CType(cBreak.Id, Breakout))
        clsRp.ListPosition = lstGLBreakout.Items.Count + 1
        _breakoutCounter += 1
        clsRp.Index = _breakoutCounter
        clsRp.Status = Status.ActiveActive
        _breakoutList.Add(clsRp)
        RefreshGLAvailable()
    End Sub

    ''' <summary>
    ''' Marks every list item with the selected Index as Deleted, then rebuilds both General Ledger
    ''' listboxes.
    ''' </summary>
    Private Sub RemoveGLBreakout(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGLRemove.Click
        Dim rp As clsRpBreakout = CType(lstGLBreakout.SelectedItem, clsRpBreakout)
        Dim intIndex As Integer = rp.Index
        For Each rp In _breakoutList
            If rp.Index = intIndex Then
                rp.Status = Status.Deleted
            End If
        Next
        RefreshGLAvailable()
    End Sub

    ''' <summary>
    ''' Moves the selected row up, renumbers and refreshes, then reselects it; the top row only
    ''' beeps.
    ''' </summary>
    Private Sub MoveGLBreakoutUp() Handles rptGLUp.Click
        Dim intIndex As Integer = lstGLBreakout.SelectedIndex
        If intIndex < 0 Then Exit Sub
        'Get the rp item displayed in the listbox being moved up
        Dim rp As clsRpBreakout = CType(lstGLBreakout.Items(lstGLBreakout.SelectedIndex), clsRpBreakout)
        intIndex -= 1
        If intIndex >= 0 Then
            lstGLBreakout.Items.RemoveAt(lstGLBreakout.SelectedIndex)
            lstGLBreakout.Items.Insert(intIndex, rp)
            RenumberGLBreakouts()
            RefreshGLAvailable()
            lstGLBreakout.SelectedIndex = intIndex
        Else
            Beep()
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected row down by the same steps; the bottom row only beeps.
    ''' </summary>
    Private Sub MoveGLBreakoutDown() Handles rptGLDown.Click
        Dim intIndex As Integer = lstGLBreakout.SelectedIndex
        If intIndex < 0 Then Exit Sub
        'Get the rp item displayed in the listbox being moved down
        Dim rp As clsRpBreakout = CType(lstGLBreakout.Items(lstGLBreakout.SelectedIndex), clsRpBreakout)
        intIndex += 1
        If intIndex <= lstGLBreakout.Items.Count - 1 Then
            lstGLBreakout.Items.RemoveAt(lstGLBreakout.SelectedIndex)
            lstGLBreakout.Items.Insert(intIndex, rp)
            RenumberGLBreakouts()
            RefreshGLAvailable()
            lstGLBreakout.SelectedIndex = intIndex
        Else
            Beep()
        End If
    End Sub

    ''' <summary>
    ''' Copies the General Ledger listbox order into ListPosition for matching active items, then
    ''' sorts _breakoutList.
    ''' </summary>
    Private Sub RenumberGLBreakouts()
        'Refresh break item position
        Dim intPosition As Integer = 0
        Dim i As Integer
        Dim j As Integer
        Dim intIndex As Integer
        Dim rp As clsRpBreakout
        For i = 0 To lstGLBreakout.Items.Count - 1
            intIndex = CType(lstGLBreakout.Items(i), clsRpBreakout).Index
            For j = 0 To _breakoutList.Count - 1
                rp = CType(_breakoutList.Item(j), clsRpBreakout)
                If rp.Index = intIndex And rp.Status = Status.ActiveActive Then
                    rp.ListPosition = intPosition
                    intPosition += 1
                    _breakoutList(j) = rp
                    Exit For
                End If
            Next
        Next
        _breakoutList.Sort()
    End Sub

#End Region

    ''' <summary>
    ''' Both radio buttons are wired here, since checking either one changes rdoCaltaNor_Name.
    ''' </summary>
    Private Sub UpdateCaltaNorNameState(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoCaltaNor_Name.CheckedChanged, rdoCaltaNor_Number.CheckedChanged
        ' Choosing the number option unchecks the name option, so the name combo and its label are
        ' disabled.
        If rdoCaltaNor_Name.Checked Then
            cboCaltaNor_Name.Enabled = True
            lblCaltaNor_Name.Enabled = True
        Else
            cboCaltaNor_Name.Enabled = False
            lblCaltaNor_Name.Enabled = False
        End If
    End Sub


#End Region

End Class
End Namespace
