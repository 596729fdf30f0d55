' Adds, edits and deletes an employee's taxes, and loads and saves the per-state withholding
' settings on the tax status tab. Every path works on the in-memory deduction list
' `_employee.DedAL`. Changes are flagged through `_deductionsChanged` and `_fedStatusPending`, and
' `_selectedId` picks the row to select. The "apply to all" options on add and delete also write
' straight to the `aEm`/`aEmDed` tables of other employees. State settings are keyed by the text
' of `lblStatusCurrentState`, so the old state's values must be saved from the controls before
' that label is switched to a newly chosen state.
Imports System.ComponentModel
Imports System.Data.OleDb

Namespace RenbeTix
Partial Public Class frmEmMod
    Inherits System.Windows.Forms.Form

#Region " Controls "

#Region " Taxes "

    ''' <summary>
    ''' Opens the tax picker and handles each selected tax. The tax is added to the current employee
    ''' only if that employee has no Current deduction with the same IdCoDed. If "all" was chosen,
    ''' it is also saved for every other employee who lacks it. When the tax is a local or
    ''' state-group tax, its filing values are then copied between the state group deduction and the
    ''' local deduction.
    ''' </summary>
    Private Sub AddTaxes(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTaxAdd.Click
        Dim fFacSelect As New EmployeeSelectForm(Support.cEnum.PayrollFactor.Tax)
        Dim blnAdd As Boolean
        Dim blnAnyAdded As Boolean
        Dim calculation As Support.cEnum.DedCalculation
        Dim oDedE As Reports.EmployeeDeduction
        Dim oDedI As Reports.EmployeeDeduction
        Dim li As cListItem
        Dim sql As String
        Dim dr As DataRow
        Dim dt As DataTable

        If fFacSelect.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Me.Refresh()
            Cursor.Current = Cursors.WaitCursor
            For Each li In fFacSelect.lst.SelectedItems
                oDedE = New Reports.EmployeeDeduction(_employee.Id, li.Id)
                ' Picks the local calculation whose values should be synced. A deduction qualifies
                ' either by having that local calculation itself or by being the state group
                ' deduction for the matching state. For example, a Tax_State_Grp deduction with
                ' TaxState "OH" yields Tax_State_Work_Oh. The branches are tested in order, so the
                ' first true branch wins.
                If (oDedE.Calculation = Support.cEnum.DedCalculation.Tax_State_Work_In) Or (oDedE.Calculation = Support.cEnum.DedCalculation.Tax_State_Grp And oDedE.TaxState = "IN") Then
                    calculation = Support.cEnum.DedCalculation.Tax_State_Work_In
                ElseIf (oDedE.Calculation = Support.cEnum.DedCalculation.Tax_State_Work_Oh) Or (oDedE.Calculation = Support.cEnum.DedCalculation.Tax_State_Grp And oDedE.TaxState = "OH") Then
                    calculation = Support.cEnum.DedCalculation.Tax_State_Work_Oh
                ElseIf (oDedE.Calculation = Support.cEnum.DedCalculation.Tax_State_City_Or) Or (oDedE.Calculation = Support.cEnum.DedCalculation.Tax_State_Grp And oDedE.TaxState = "OR") Then
                    calculation = Support.cEnum.DedCalculation.Tax_State_City_Or
                ElseIf (oDedE.Calculation = Support.cEnum.DedCalculation.Tax_MTA_Nycd) Or (oDedE.Calculation = Support.cEnum.DedCalculation.Tax_State_Grp And oDedE.TaxState = "NY") Then
                    calculation = Support.cEnum.DedCalculation.Tax_MTA_Nycd
                ElseIf (oDedE.Calculation = Support.cEnum.DedCalculation.Tax_State_City_Yc) Or (oDedE.Calculation = Support.cEnum.DedCalculation.Tax_State_Grp And oDedE.TaxState = "NY") Then
                    calculation = Support.cEnum.DedCalculation.Tax_State_City_Yc
                ElseIf (oDedE.Calculation = Support.cEnum.DedCalculation.Tax_State_City_Nyc) Or (oDedE.Calculation = Support.cEnum.DedCalculation.Tax_State_Grp And oDedE.TaxState = "NY") Then
                    calculation = Support.cEnum.DedCalculation.Tax_State_City_Nyc
                Else
                    ' Zero means no sync: CopyTaxValues is skipped for this tax below.
                    calculation = 0
                End If
                blnAdd = True
                ' A duplicate still sets `_selectedId`, so the refreshed list can select the tax
                ' the employee already has, but the tax is not added twice.
                For Each oDedI In _employee.DedAL
                    If oDedI.IdCoDed = li.Id AndAlso oDedI.Status = Support.cEnum.Status.Current Then
                        _selectedId = li.Id
                        blnAdd = False
                        Exit For
                    End If
                Next
                If blnAdd Then
                    blnAnyAdded = True
                    _selectedId = li.Id
                    _employee.DedAL.Add(oDedE)
                    ' The list is sorted right after the add, so CopyTaxValues and later list
                    ' refreshes see it in sorted order.
                    _employee.DedAL.Sort()
                    _deductionsChanged = True
                    If calculation <> 0 Then CopyTaxValues(_employee.DedAL, calculation)
                End If
                ' This block runs even when the current employee already had the tax, so "all" can
                ' still reach other employees.
                If fFacSelect.rdoAll.Checked Then
                    ' Finds every employee other than the current one that has no `aEmDed` row at
                    ' all for this IdCoDed. Any row counts, whatever its status.
                    sql = "SELECT aEm.Id FROM aEm WHERE aEm.Id NOT IN "
                    sql += "(SELECT DISTINCT aEm.Id "
                    sql += "FROM aEm LEFT JOIN aEmDed ON aEm.Id = aEmDed.IdEm "
                    sql += "WHERE aEmDed.IdCoDed = " & oDedE.IdCoDed & ") "
                    sql += "AND aEm.Id <> " & _employee.Id
                    Dim da As New OleDbDataAdapter
                    da.SelectCommand = New OleDbCommand(sql, Reports.AppState.Company.Connection)
                    dt = New DataTable
                    da.Fill(dt)
                    Dim i As Integer = 0
                    ' The progress bar counts one step per other employee found. ProgressEnd below
                    ' is called once after all selected taxes are done, whether or not this block
                    ' ran.
                    Reports.AppState.MainForm.ProgressStart("Working", dt.Rows.Count)
                    For Each dr In dt.Rows
                        i = i + 1
                        Reports.AppState.MainForm.ProgressUpdate(i, "")
                        oDedE = New Reports.EmployeeDeduction(CInt(dr("Id")), li.Id)
                        oDedE.SaveDeduction()
                        ' This overload builds a fresh Employee for that id rather than using
                        ' oDedE, so SaveDeduction is called on oDedE first.
                        If calculation <> 0 Then CopyTaxValues(CInt(dr("Id")), calculation)
                    Next
                End If
            Next
            ' Both lines run whether or not the dialog added anything, so the wait cursor is
            ' always restored.
            Reports.AppState.MainForm.ProgressEnd()
            Cursor.Current = Cursors.Default
            ' blnAnyAdded is set when any selected item was added.
            If blnAnyAdded Then
                ' The tax list is only rebuilt when at least one tax was added to the current
                ' employee. Additions made only to other employees do not refresh it.
                _isSelectingRow = False
                RefreshTaxList()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads a Reports.Employee for the given id and runs the list overload on its deductions.
    ''' Saving in that overload then goes through each deduction's own SaveDeduction.
    ''' </summary>
    Private Sub CopyTaxValues(ByVal idCoDed As Integer, ByVal calculation As Support.cEnum.DedCalculation)
        Dim oDed As New Reports.Employee(idCoDed, True)
        CopyTaxValues(oDed.DedAL, calculation)
    End Sub

    ''' <summary>
    ''' For each deduction whose calculation equals `calculation`, finds the first deduction in the
    ''' same list to copy from. The source is either the state group deduction for the same TaxState
    ''' or, for the Ohio work calculation, any deduction with TaxState "OH". The source's marital
    ''' status and both exemption counts are copied over. List order decides which source wins.
    ''' </summary>
    Private Sub CopyTaxValues(ByVal al As ArrayList, ByVal calculation As Support.cEnum.DedCalculation)
        Dim oDedI As Reports.EmployeeDeduction
        Dim oDedE As Reports.EmployeeDeduction

        For Each oDedI In al
            If oDedI.Calculation = calculation Then
                For Each oDedE In al
                    ' With the Ohio work calculation, the second test can match `oDedI` itself if
                    ' its TaxState is "OH". When it comes first, the copy changes nothing.
                    If (oDedE.Calculation = Support.cEnum.DedCalculation.Tax_State_Grp And oDedE.TaxState = oDedI.TaxState) _
                            Or (oDedI.Calculation = Support.cEnum.DedCalculation.Tax_State_Work_Oh And oDedE.TaxState = "OH") Then
                        oDedI.MaritalStatus = oDedE.MaritalStatus
                        oDedI.ExemptionsA = oDedE.ExemptionsA
                        oDedI.ExemptionsB = oDedE.ExemptionsB
                        ' SaveDeduction is called only for deductions tied to an employee (IdEm not zero).
                        If oDedI.IdEm <> 0 Then oDedI.SaveDeduction()
                        ' Only the first matching source is used for each target deduction.
                        Exit For
                    End If
                Next
            End If
        Next
    End Sub

    Private Sub OnEditTaxClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTaxModify.Click, lsvTax.DoubleClick
        EditSelectedTax()
    End Sub

    ''' <summary>
    ''' Shows the deduction editor for the first selected row of the tax list. The full DedAL is
    ''' passed in so the editor can see the employee's other deductions. On OK, the deductions are
    ''' marked changed and the list is rebuilt.
    ''' </summary>
    Private Sub EditSelectedTax()
        Dim fDedMod As frmEmDedMod
        Dim idCoDed As Integer
        Dim oDed As Reports.EmployeeDeduction = Nothing

        ' Pending identity edits are saved before the dialog opens, whether or not a row is
        ' selected.
        If _basicDirty Then SaveIdentity()

        If lsvTax.SelectedItems.Count = 0 Then Exit Sub

        ' The third column holds the company deduction id. The text is converted implicitly to
        ' Integer, so a non-numeric cell raises an error here.
        idCoDed = lsvTax.SelectedItems(0).SubItems(2).Text

        For Each oDed In _employee.DedAL
            If oDed.IdCoDed = idCoDed Then
                _selectedId = idCoDed
                Exit For
            End If
        Next

        ' When the loop exits early, `oDed` is the employee's deduction whose IdCoDed matches the
        ' row.
        fDedMod = New frmEmDedMod(_employee.Name.FormattedAs(Support.cEnum.FormatName.LastFirst), oDed, _employee.DedAL, _canEdit)

        If fDedMod.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Application.DoEvents()
            _deductionsChanged = True
            RefreshTaxList()
        End If
        ' Ends any progress display and resets the cursor whether the editor was accepted or
        ' cancelled.
        Reports.AppState.MainForm.ProgressEnd()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Deletes the selected taxes after a confirmation dialog. Each deduction is only marked
    ''' Deleted in DedAL. When "all" is chosen and allowed, one SQL delete also removes that tax's
    ''' `aEmDed` rows for every other employee.
    ''' </summary>
    Private Sub OnDeleteTaxClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTaxDelete.Click
        Dim cmd As New OleDbCommand
        Dim fFacDel As frmEmFacDel
        Dim blnAll As Boolean
        Dim selectedTaxes As Boolean
        Dim idCoDed As Integer
        Dim oDed As Reports.EmployeeDeduction
        Dim lvi As ListViewItem
        Dim tax As String = ""

        If _basicDirty Then SaveIdentity()

        cmd.Connection = Reports.AppState.Company.Connection

        If lsvTax.SelectedItems.Count = 0 Then Exit Sub

        ' With several rows selected, the dialog gets the caption "Multiple Taxes" and the flag
        ' True. With one row, it gets that deduction's title, or an empty caption if no deduction
        ' matches.
        If lsvTax.SelectedItems.Count > 1 Then
            tax = "Multiple Taxes"
            selectedTaxes = True
        Else
            lvi = lsvTax.SelectedItems(0)
            idCoDed = lvi.SubItems(2).Text
            For Each oDed In _employee.DedAL
                If oDed.IdCoDed = idCoDed Then
                    tax = oDed.Title
                    Exit For
                End If
            Next
            selectedTaxes = False
        End If

        fFacDel = New frmEmFacDel(Support.cEnum.PayrollFactor.Tax, _employee.Name.FormattedAs(Support.cEnum.FormatName.LastFirst), tax, selectedTaxes)

        If fFacDel.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            For Each lvi In lsvTax.SelectedItems
                idCoDed = lvi.SubItems(2).Text
                ' Reset for each selected tax. Income withholding taxes, and a critical tax whose
                ' delete is declined, turn off the delete from other employees.
                blnAll = True
                For Each oDed In _employee.DedAL
                    If oDed.IdCoDed = idCoDed Then
                        ' The anchor decides how a tax is deleted. Withholding taxes are unlinked
                        ' from incomes and cannot be deleted from all employees. Critical payroll
                        ' taxes need a second Yes. Any other tax is simply marked Deleted.
                        Select Case oDed.Anchor
                            Case Support.cEnum.DedAnchor.Tax_Federal_Withholding, Support.cEnum.DedAnchor.Tax_Local_Withholding, _
                                Support.cEnum.DedAnchor.Tax_State_Withholding, Support.cEnum.DedAnchor.Tax_City_Withholding
                                ' Every income's Flags is rewritten through BitReset, keyed by
                                ' this deduction's id, so no income stays tied to the deleted
                                ' withholding tax.
                                For Each inc As Reports.Income2 In _employee.IncAL
                                    inc.Flags = Support.cGen.BitReset(inc.Flags, idCoDed)
                                Next
                                ' The current employee's withholding tax is still marked Deleted
                                ' even when "all" was chosen; only the cross-employee delete is
                                ' refused.
                                oDed.Status = Support.cEnum.Status.Deleted
                                If fFacDel.rdoAll.Checked Then
                                    MessageBox.Show("Income taxes must be deleted from other employees individually", "Delete From All Employees", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    blnAll = False
                                End If
                            ' Answering No leaves the deduction unchanged and also blocks the
                            ' delete from other employees.
                            Case Support.cEnum.DedAnchor.Tax_Federal_Fica, Support.cEnum.DedAnchor.Tax_Federal_Medicare, _
                                Support.cEnum.DedAnchor.Tax_Federal_FUI, Support.cEnum.DedAnchor.Tax_State_SUI, _
                                Support.cEnum.DedAnchor.Tax_State_SDI
                                If MessageBox.Show("Deleting " & oDed.Title & " will almost certainly cause problems that will " _
                                                    & "be difficult or impossible to correct.  Are you absulutely  certain you want " _
                                                    & "to continue?", "Deleting Critical Tax", MessageBoxButtons.YesNo, _
                                                    MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                    oDed.Status = Support.cEnum.Status.Deleted
                                Else
                                    blnAll = False
                                End If
                            Case Else
                                oDed.Status = Support.cEnum.Status.Deleted
                        End Select
                        ' `blnAll` is only True here if the anchor rules above allowed it, so the
                        ' SQL runs just for "all" requests that were not refused.
                        If fFacDel.rdoAll.Checked And blnAll Then
                            ' The current employee's own row is excluded; its removal goes through
                            ' the Deleted status set above.
                            cmd.CommandText = "DELETE FROM aEmDed WHERE IdCoDed = " & idCoDed & " AND IdEm <> " & _employee.Id
                            cmd.ExecuteNonQuery()
                        End If
                    End If
                Next
            Next
            ' The list is rebuilt even if the critical-tax prompt was declined for every row.
            RefreshTaxList()
            _deductionsChanged = True
        End If

    End Sub

#End Region

#Region " Tax Status "

    ''' <summary>
    ''' Shows the filing-status and exemption controls for the state just chosen, filled from that
    ''' state's withholding deduction. The previous state's values are saved first.
    ''' </summary>
    Private Sub OnStateSelected(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStatusState.SelectedIndexChanged
        Dim oDedTax As Reports.EmployeeDeduction
        Dim iCount As Integer

        ' Nothing happens unless `_isPayChanged` is set, so changes to the combo made while that
        ' flag is False do not trigger a save or reload.
        If _isPayChanged = False Then Exit Sub

        ' Must run before the label is updated: SaveStateExemptions finds its deduction by the old
        ' state still shown in `lblStatusCurrentState`.
        SaveStateExemptions()
        With CType(cboStatusState.SelectedItem, clsSpStateTaxInfo)
            lblStatusCurrentState.Text = .State

            ' States with filing statuses show the filing combo and place the two exemption rows
            ' 32 and 64 pixels below it.
            If .MaritalStatusCount > 0 Then
                lblStatusStateFiling.Text = "Filing Status:"
                cboStatusStateFiling.Visible = True
                lblStatusStateFiling.Visible = True

                cboStatusStateFiling.Items.Clear()
                For iCount = 0 To .MaritalStatusCount - 1
                    cboStatusStateFiling.Items.Add(.MaritalStatusText(iCount))
                Next
                lblStatusExemptionsA.Location = New Point(lblStatusStateFiling.Location.X, lblStatusStateFiling.Location.Y + 32)
                txtStatusExemptionsA.Location = New Point(cboStatusStateFiling.Location.X, cboStatusStateFiling.Location.Y + 32)
                lblStatusExemptionsB.Location = New Point(lblStatusExemptionsA.Location.X, lblStatusExemptionsA.Location.Y + 32)
                txtStatusExemptionsB.Location = New Point(txtStatusExemptionsA.Location.X, txtStatusExemptionsA.Location.Y + 32)
            Else
                ' States without filing statuses hide the combo. It is left holding a single
                ' "None" item, and exemption row A takes the filing row's position.
                lblStatusStateFiling.Visible = False
                cboStatusStateFiling.Visible = False
                cboStatusStateFiling.Items.Clear()
                cboStatusStateFiling.Items.Add("None")
                lblStatusExemptionsA.Location = lblStatusStateFiling.Location
                txtStatusExemptionsA.Location = cboStatusStateFiling.Location
                lblStatusExemptionsB.Location = New Point(lblStatusExemptionsA.Location.X, lblStatusExemptionsA.Location.Y + 32)
                txtStatusExemptionsB.Location = New Point(txtStatusExemptionsA.Location.X, txtStatusExemptionsA.Location.Y + 32)
            End If
            lblStatusExemptionsA.Text = .ExemptionsAText
            lblStatusExemptionsA.Visible = .IsExemptionsA
            txtStatusExemptionsA.Visible = .IsExemptionsA
            lblStatusExemptionsB.Text = .ExemptionsBtext
            lblStatusExemptionsB.Visible = .IsExemptionsB

            ' Only the Tax_State_Withholding deduction whose TaxState matches the chosen state
            ' fills the controls. If there is none, the text boxes keep their previous contents.
            For Each oDedTax In _employee.DedAL
                If oDedTax.Anchor = Support.cEnum.DedAnchor.Tax_State_Withholding AndAlso oDedTax.TaxState = .State Then

                    ' Arizona's ExemptionsA is stored times 100 and shown as a decimal. For
                    ' example, a stored 270 displays as 2.7, and SaveStateExemptions turns "2.7"
                    ' back into 270.
                    If .State = "AZ" Then
                        txtStatusExemptionsA.Text = oDedTax.ExemptionsA / 100
                    Else
                        txtStatusExemptionsA.Text = oDedTax.ExemptionsA
                    End If

                    ' For Maryland, ExemptionsB is a choice from 26 items (indexes 0 to 25) whose
                    ' ids equal their index. The stored value selects the item, and the first item
                    ' is used when nothing matches.
                    If .State = "MD" Then
                        txtStatusExemptionsB.Visible = False
                        chkStatusSpecial.Visible = False
                        cboStatusSpecial.Items.Clear()
                        cboStatusSpecial.DisplayMember = "Display"
                        For iCount = 0 To 25
                            cboStatusSpecial.Items.Add(New cListItem(.Item(iCount), iCount))
                        Next
                        For iCount = 0 To 25
                            If CType(cboStatusSpecial.Items(iCount), cListItem).Id = oDedTax.ExemptionsB Then
                                cboStatusSpecial.SelectedIndex = iCount
                                Exit For
                            End If
                        Next
                        If cboStatusSpecial.SelectedIndex = -1 Then cboStatusSpecial.SelectedIndex = 0
                        cboStatusSpecial.Visible = True
                    ' For Nebraska, ExemptionsB is a yes/no flag shown as a checkbox: any non-zero
                    ' stored value shows as checked.
                    ElseIf .State = "NE" Then
                        cboStatusSpecial.Visible = False
                        txtStatusExemptionsB.Visible = False
                        chkStatusSpecial.Text = .ExemptionsBtext
                        chkStatusSpecial.Checked = oDedTax.ExemptionsB <> 0
                        chkStatusSpecial.Visible = True
                    Else
                        cboStatusSpecial.Visible = False
                        chkStatusSpecial.Visible = False
                        txtStatusExemptionsB.Text = oDedTax.ExemptionsB
                        txtStatusExemptionsB.Visible = .IsExemptionsB
                    End If

                    ' A stored marital status past the end of the filing list leaves the combo
                    ' with no selection. SaveStateExemptions then stores 0 for it.
                    If oDedTax.MaritalStatus > cboStatusStateFiling.Items.Count - 1 Then
                        cboStatusStateFiling.SelectedIndex = -1
                    Else
                        cboStatusStateFiling.SelectedIndex = oDedTax.MaritalStatus
                    End If
                End If
            Next
        End With
        ' Marks the status tab as changed after every reload, even if no value differed.
        _fedStatusPending = True
    End Sub

    ''' <summary>
    ''' Writes the tax status controls back into DedAL for the state named in
    ''' `lblStatusCurrentState`. It also pushes the same values onto the local-tax deductions tied
    ''' to that state.
    ''' </summary>
    Private Sub SaveStateExemptions()
        Dim oDedTax As Reports.EmployeeDeduction

        For Each oDedTax In _employee.DedAL
            If oDedTax.Anchor = Support.cEnum.DedAnchor.Tax_State_Withholding AndAlso oDedTax.TaxState = lblStatusCurrentState.Text Then
                If IsNumeric(txtStatusExemptionsA.Text) Then
                    ' Arizona text is scaled by 100 through Single before rounding to Integer. Any
                    ' other state takes the integer as typed. Non-numeric text stores 0.
                    If oDedTax.TaxState = "AZ" Then
                        oDedTax.ExemptionsA = CInt(CSng(txtStatusExemptionsA.Text) * 100)
                    Else
                        oDedTax.ExemptionsA = CInt(txtStatusExemptionsA.Text)
                    End If
                Else
                    oDedTax.ExemptionsA = 0
                End If

                ' ExemptionsB follows the control used for that state: the Maryland combo's item
                ' id, the Nebraska checkbox as 1 or 0, or the numeric text box (0 when not
                ' numeric).
                If oDedTax.TaxState = "MD" Then
                    oDedTax.ExemptionsB = CType(cboStatusSpecial.SelectedItem, cListItem).Id
                ElseIf oDedTax.TaxState = "NE" Then
                    If chkStatusSpecial.Checked Then
                        oDedTax.ExemptionsB = 1
                    Else
                        oDedTax.ExemptionsB = 0
                    End If
                ElseIf IsNumeric(txtStatusExemptionsB.Text) Then
                    oDedTax.ExemptionsB = CInt(txtStatusExemptionsB.Text)
                Else
                    oDedTax.ExemptionsB = 0
                End If

                ' No filing selection is stored as 0.
                If cboStatusStateFiling.SelectedIndex < 0 Then
                    oDedTax.MaritalStatus = 0
                Else
                    oDedTax.MaritalStatus = cboStatusStateFiling.SelectedIndex
                End If
            End If

            ' Runs for every deduction, not only the state withholding one. NY local taxes take
            ' ExemptionsA and filing status from the NY controls. Indiana work tax takes both
            ' exemption counts, Ohio work tax takes ExemptionsA, and Oregon city tax takes only
            ' the filing status.
            Select Case oDedTax.Calculation
                Case Support.cEnum.DedCalculation.Tax_MTA_Nycd, Support.cEnum.DedCalculation.Tax_State_City_Nyc, _
                    Support.cEnum.DedCalculation.Tax_State_City_Yc
                    If lblStatusCurrentState.Text = "NY" Then
                        If IsNumeric(txtStatusExemptionsA.Text) Then
                            oDedTax.ExemptionsA = CInt(txtStatusExemptionsA.Text)
                        Else
                            oDedTax.ExemptionsA = 0
                        End If
                        ' `Math.Max` turns a missing selection (-1) into 0, the same rule as the
                        ' state deduction above.
                        oDedTax.MaritalStatus = Math.Max(cboStatusStateFiling.SelectedIndex, 0)
                    End If
                Case Support.cEnum.DedCalculation.Tax_State_Work_In
                    If lblStatusCurrentState.Text = "IN" Then
                        If IsNumeric(txtStatusExemptionsA.Text) Then
                            oDedTax.ExemptionsA = CInt(txtStatusExemptionsA.Text)
                        Else
                            oDedTax.ExemptionsA = 0
                        End If
                        If IsNumeric(txtStatusExemptionsB.Text) Then
                            oDedTax.ExemptionsB = CInt(txtStatusExemptionsB.Text)
                        Else
                            oDedTax.ExemptionsB = 0
                        End If
                    End If
                Case Support.cEnum.DedCalculation.Tax_State_Work_Oh
                    If lblStatusCurrentState.Text = "OH" Then
                        If IsNumeric(txtStatusExemptionsA.Text) Then
                            oDedTax.ExemptionsA = CInt(txtStatusExemptionsA.Text)
                        Else
                            oDedTax.ExemptionsA = 0
                        End If
                    End If
                Case Support.cEnum.DedCalculation.Tax_State_City_Or
                    If lblStatusCurrentState.Text = "OR" Then
                        oDedTax.MaritalStatus = Math.Max(cboStatusStateFiling.SelectedIndex, 0)
                    End If
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Any change to a filing or special combo marks the status tab as changed.
    ''' </summary>
    Private Sub OnFieldChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboStatusFedFiling.SelectedIndexChanged, cboStatusStateFiling.SelectedIndexChanged, cboStatusSpecial.SelectedIndexChanged
        _fedStatusPending = True
    End Sub

    ''' <summary>
    ''' Checking the alien box forces the first federal filing status and locks the combo.
    ''' Unchecking only unlocks it.
    ''' </summary>
    Private Sub OnFedAlienCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStatusFedAlien.CheckedChanged
        If chkStatusFedAlien.Checked Then cboStatusFedFiling.SelectedIndex = 0
        cboStatusFedFiling.Enabled = Not chkStatusFedAlien.Checked
        _fedStatusPending = True
    End Sub

    ''' <summary>
    ''' Editing any exemption box clears its error marker, so a corrected value no longer shows the
    ''' old validation error.
    ''' </summary>
    Private Sub txtStatus_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStatusFedExemptions.TextChanged, txtStatusExemptionsA.TextChanged, txtStatusExemptionsB.TextChanged
        Dim txt As TextBox = CType(sender, TextBox)
        ValidationErrors.SetError(txt, "")
        _fedStatusPending = True
    End Sub

    Private Sub OnStatusFieldChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStatusSpecial.CheckedChanged
        _fedStatusPending = True
    End Sub

#Region " Validate "

    Private Sub HandleEnterAsTab(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStatusExemptionsB.KeyPress, txtStatusExemptionsA.KeyPress, txtStatusFedExemptions.KeyPress, cboStatusFedFiling.KeyPress, cboStatusSpecial.KeyPress, cboStatusState.KeyPress, cboStatusStateFiling.KeyPress
        ' Enter (character 13) acts as Tab only when the user's setting asks for it. Marking the
        ' key handled stops the control from also acting on the Enter.
        If Convert.ToInt32(e.KeyChar) = 13 And Reports.AppState.User.Setting_TabOnEnter Then
            Support.cGen.SendTab()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Validation only runs while the form is closing. Ordinary focus changes between fields are
    ''' never blocked.
    ''' </summary>
    Private Sub OnFedExemptionsValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtStatusFedExemptions.Validating, _
                                                        chkStatusFedAlien.Validating
        If IsClosing Then ValidateFedExemptions(e)
    End Sub

    Private Sub ValidateFedExemptions(ByVal e As CancelEventArgs)

        ' Cancelling the event keeps focus on the field and stops the close, so the user must fix
        ' the value.
        If Not Support.cGen.IsValid(txtStatusFedExemptions.Text, Support.cEnum.ValidateDataType.Integer, True) Then
            e.Cancel = True
            ValidationErrors.SetError(txtStatusFedExemptions, "Enter Numeric Data Only")
            MessageBox.Show("Entry must be numeric only", "Invalid Entry", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        ElseIf chkStatusFedAlien.Checked AndAlso CInt(txtStatusFedExemptions.Text) > 1 Then
            e.Cancel = True
            ValidationErrors.SetError(txtStatusFedExemptions, "Maximum Exceeded")
            MessageBox.Show("Non-resident aliens can claim no more than one exemption.", "Too Many Exemptions", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' The alien box is cleared and focus returns to the count, leaving the user to lower
            ' the count or recheck the box.
            chkStatusFedAlien.Checked = False
            txtStatusFedExemptions.Focus()
        End If

    End Sub

    Private Sub OnExemptionsAValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtStatusExemptionsA.Validating
        If IsClosing Then ValidateExemptionsA(e)
    End Sub

    Private Sub ValidateExemptionsA(ByVal e As CancelEventArgs)

        ' The integer rule is waived for Arizona when the text is numeric, since Arizona takes
        ' decimals such as 2.7.
        If Not Support.cGen.IsValid(txtStatusExemptionsA.Text, Support.cEnum.ValidateDataType.Integer, True) _
                AndAlso Not (lblStatusCurrentState.Text = "AZ" AndAlso IsNumeric(txtStatusExemptionsA.Text)) Then
            e.Cancel = True
            ValidationErrors.SetError(txtStatusExemptionsA, "Enter Numeric Data Only")
            MessageBox.Show("Entry must be numeric only", "Invalid Entry", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub

    Private Sub OnExemptionsBValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtStatusExemptionsB.Validating
        If IsClosing Then ValidateExemptionsB(e)
    End Sub

    Private Sub ValidateExemptionsB(ByVal e As CancelEventArgs)

        ' Exemptions B has no state exception: only integer text passes.
        If Not Support.cGen.IsValid(txtStatusExemptionsB.Text, Support.cEnum.ValidateDataType.Integer, True) Then
            e.Cancel = True
            ValidationErrors.SetError(txtStatusExemptionsB, "Enter Numeric Data Only")
            MessageBox.Show("Entry must be numeric only", "Invalid Entry", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub

#End Region

#End Region

#End Region

End Class
End Namespace
