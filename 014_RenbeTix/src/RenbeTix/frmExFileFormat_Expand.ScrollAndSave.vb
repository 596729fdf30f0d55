' Manages the column layout section of an export file format dialog. It shades and enables up to
' 36 column drop boxes, scrolls them inside a fixed window, checks fixed-width field positions and
' saves the layout and options to settings. Changing nudColumns hides or shows the scroll buttons
' and reshades the boxes. The arrow buttons move pnlIn horizontally inside pnlOut in steps of
' _columnSpacing. OK runs validation, then SaveFormatSettings, and only if that succeeds writes
' the remaining options, whose keys end in Py for the Empower category and Pa for Payroll.
Imports RenbeTix.Support
Imports RenbeTix.Controls

Namespace RenbeTix
Partial Public Class frmExFileFormat_Expand
    Inherits System.Windows.Forms.Form

#Region "Private Variables"
#End Region

    ''' <summary>
    ''' Lets Enter act as Tab on the listed option controls, but only when the user's TabOnEnter
    ''' setting is on; otherwise Enter passes through unchanged.
    ''' </summary>
    Private Sub HandleEnterAsTab(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles cmbNoJobs.KeyPress, cboFullName.KeyPress, cboPayDate.KeyPress, _
            cboDelimiter.KeyPress, cboAdj.KeyPress, txtNoJobs.KeyPress, txtDelimiter.KeyPress, _
            chkQuotes.KeyPress, lstEm.KeyPress, lstPayroll.KeyPress
        ' Character code 13 is the carriage return that the Enter key produces; because this is a
        ' non-short-circuit And, the user setting is read on every key press.
        If Convert.ToInt32(e.KeyChar) = 13 And _
                Reports.AppState.User.Setting_TabOnEnter Then
            cGen.SendTab()
            ' Marking the key handled keeps the control from also acting on the Enter after focus
            ' has moved.
            e.Handled = True
        End If
    End Sub 'HandleEnterAsTab

#Region "Control Events and Methods"
    ''' <summary>
    ''' Recomputes which of the 36 column slots (0 to 35) are usable from nudColumns. Slots inside
    ''' the count get the Window colour and accept drops; the rest get the greyed Control colour and
    ''' refuse drops.
    ''' </summary>
    Private Sub ShadeColumns()
        Dim i As Integer
        Dim enabled(35) As Boolean
        Dim backColor(35) As Color

        ' Highest usable zero-based slot; for example, nudColumns = 10 gives limit 9, so slots 0
        ' to 9 are enabled and 10 to 35 are greyed.
        Dim limit As Integer = Convert.ToInt32(nudColumns.Value) - 1

        For i = 0 To 35
            If i <= limit Then
                enabled(i) = True
                backColor(i) = Color.FromKnownColor(KnownColor.Window)
            Else
                enabled(i) = False
                backColor(i) = Color.FromKnownColor(KnownColor.Control)
            End If
        Next

        ' Each array index is tied to one fixed control, despite the mixed control names; adding a
        ' slot means growing both arrays and adding a pair of assignments here.
        DropTarget00.BackColor = backColor(0)
        DropTarget00.AllowDrop = enabled(0)
        ColumnBox01.BackColor = backColor(1)
        ColumnBox01.AllowDrop = enabled(1)
        ColumnBox02.BackColor = backColor(2)
        ColumnBox02.AllowDrop = enabled(2)
        ColumnBox03.BackColor = backColor(3)
        ColumnBox03.AllowDrop = enabled(3)
        ColumnBox04.BackColor = backColor(4)
        ColumnBox04.AllowDrop = enabled(4)
        ColumnBox05.BackColor = backColor(5)
        ColumnBox05.AllowDrop = enabled(5)
        ColumnBox06.BackColor = backColor(6)
        ColumnBox06.AllowDrop = enabled(6)
        ColumnBox07.BackColor = backColor(7)
        ColumnBox07.AllowDrop = enabled(7)
        ColumnBox08.BackColor = backColor(8)
        ColumnBox08.AllowDrop = enabled(8)
        ColumnBox09.BackColor = backColor(9)
        ColumnBox09.AllowDrop = enabled(9)
        ColumnBox10.BackColor = backColor(10)
        ColumnBox10.AllowDrop = enabled(10)
        DropTarget11.BackColor = backColor(11)
        DropTarget11.AllowDrop = enabled(11)
        DropTarget12.BackColor = backColor(12)
        DropTarget12.AllowDrop = enabled(12)
        DropTarget13.BackColor = backColor(13)
        DropTarget13.AllowDrop = enabled(13)
        DropTarget14.BackColor = backColor(14)
        DropTarget14.AllowDrop = enabled(14)
        DropTarget15.BackColor = backColor(15)
        DropTarget15.AllowDrop = enabled(15)
        DropTarget16.BackColor = backColor(16)
        DropTarget16.AllowDrop = enabled(16)
        DropTarget17.BackColor = backColor(17)
        DropTarget17.AllowDrop = enabled(17)
        DropTarget18.BackColor = backColor(18)
        DropTarget18.AllowDrop = enabled(18)
        DropTarget19.BackColor = backColor(19)
        DropTarget19.AllowDrop = enabled(19)
        DropTarget20.BackColor = backColor(20)
        DropTarget20.AllowDrop = enabled(20)
        DropTarget21.BackColor = backColor(21)
        DropTarget21.AllowDrop = enabled(21)
        DropTarget22.BackColor = backColor(22)
        DropTarget22.AllowDrop = enabled(22)
        DropTarget23.BackColor = backColor(23)
        DropTarget23.AllowDrop = enabled(23)
        DropTarget24.BackColor = backColor(24)
        DropTarget24.AllowDrop = enabled(24)
        DropTarget25.BackColor = backColor(25)
        DropTarget25.AllowDrop = enabled(25)
        DropTarget26.BackColor = backColor(26)
        DropTarget26.AllowDrop = enabled(26)
        DropTarget27.BackColor = backColor(27)
        DropTarget27.AllowDrop = enabled(27)
        DropTarget28.BackColor = backColor(28)
        DropTarget28.AllowDrop = enabled(28)
        DropTarget29.BackColor = backColor(29)
        DropTarget29.AllowDrop = enabled(29)
        DropTarget30.BackColor = backColor(30)
        DropTarget30.AllowDrop = enabled(30)
        DropTarget31.BackColor = backColor(31)
        DropTarget31.AllowDrop = enabled(31)
        drp32.BackColor = backColor(32)
        drp32.AllowDrop = enabled(32)
        drp33.BackColor = backColor(33)
        drp33.AllowDrop = enabled(33)
        drp34.BackColor = backColor(34)
        drp34.AllowDrop = enabled(34)
        drp35.BackColor = backColor(35)
        drp35.AllowDrop = enabled(35)

        ' Repaints the form immediately so the new shading is visible before any further
        ' scrolling.
        Me.Refresh()
    End Sub 'ShadeColumns

    ''' <summary>
    ''' Runs on every change to the column count, so the scroll state is reapplied even when the
    ''' buttons are already shown or hidden.
    ''' </summary>
    Private Sub OnColumnsChanged(ByVal sender _
        As System.Object, ByVal e As System.EventArgs) _
        Handles nudColumns.ValueChanged
        ' Up to 8 columns fit in the unscrolled window (HideScrollers makes it 8 spacings wide);
        ' beyond that, only 7 are visible at a time and scrolling is needed.
        If nudColumns.Value <= 8 Then
            HideScrollers()
        Else
            ShowScrollers()
        End If
        ' Shading runs after the layout change, so the enabled and greyed slots match the new
        ' count.
        ShadeColumns()
    End Sub 'OnColumnsChanged

    ''' <summary>
    ''' Switches to the non-scrolling layout: the outer panel moves into the space freed by the left
    ''' buttons and is widened to exactly 8 columns.
    ''' </summary>
    Private Sub HideScrollers()
        btnLeft.Visible = False
        rptLeft.Visible = False
        btnRight.Visible = False
        rptRight.Visible = False
        pnlOut.Left = btnLeft.Left
        pnlOut.Width = _columnSpacing * 8
        pnlOut.BorderStyle = BorderStyle.None
        ' Resetting to 0 keeps the inner panel from staying scrolled to a position the hidden
        ' buttons could no longer undo.
        pnlIn.Left = 0
        lblHeading.Left = 20
    End Sub 'HideScrollers

    ''' <summary>
    ''' Switches to the scrolling layout: the outer panel sits 7 pixels right of the left repeat
    ''' button and is 7 columns wide (plus 6), with a border.
    ''' </summary>
    Private Sub ShowScrollers()
        btnLeft.Visible = True
        rptLeft.Visible = True
        btnRight.Visible = True
        rptRight.Visible = True
        pnlOut.Left = rptLeft.Left + rptLeft.Width + 7
        pnlOut.Width = _columnSpacing * 7 + 6
        pnlOut.BorderStyle = BorderStyle.FixedSingle

        ' The target is _columnSpacing * (7 - N), which puts the last column at the right edge of
        ' the 7-column window. For example, N = 12 with a spacing of 100 gives -500, so columns 5
        ' to 11 are visible.
        Dim set_pnlIn_left_to As Integer = Convert.ToInt32(nudColumns.Value)
        set_pnlIn_left_to = -_columnSpacing * set_pnlIn_left_to + _columnSpacing * 7
        ' When the column count drops while the view is scrolled past the new last column, the
        ' view steps right one column at a time until it no longer shows slots beyond the end.
        Do While pnlIn.Left < set_pnlIn_left_to
            AnimateScrollRight()
        Loop
        lblHeading.Left = 68
    End Sub 'ShowScrollers

#Region "Left Arrow Scroll Events and Methods"
    ''' <summary>
    ''' Left repeat button: moves the inner panel right by about one column to reveal earlier
    ''' columns, and never past the start position of 0.
    ''' </summary>
    Private Sub ScrollTowardZero() Handles rptLeft.Click
        Dim number As Integer
        number = pnlIn.Left
        If number <> 0 Then
            AnimateScrollRight()
        End If

        ' The animation moves a whole spacing, so from a partial offset it can overshoot past 0;
        ' this clamps it back.
        If pnlIn.Left > 0 Then
            pnlIn.Left = 0
        End If
    End Sub 'ScrollTowardZero

    ''' <summary>
    ''' The For bounds are evaluated once, from the Left at entry, so the panel moves about one
    ''' _columnSpacing to the left through roughly spacing × 1000 tiny assignments, which shows as a
    ''' sliding animation.
    ''' </summary>
    Private Sub AnimateScrollLeft()
        Dim i As Single
        For i = pnlIn.Left To pnlIn.Left - _columnSpacing Step -0.001
            pnlIn.Left = CInt(i)
        Next
    End Sub 'AnimateScrollLeft

#End Region 'Left Arrow Scroll Events and Methods

#Region "Right Arrow Scroll events and Methods"
    ''' <summary>
    ''' Jumps straight to the end position, where the last column sits at the right edge of the
    ''' window, using the same target formula as ShowScrollers and AlignScrollToColumns.
    ''' </summary>
    Private Sub btnRight_Click(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles btnRight.Click

        Dim set_pnlIn_Left_to As Integer = Convert.ToInt32(nudColumns.Value)
        set_pnlIn_Left_to = -_columnSpacing * set_pnlIn_Left_to + _columnSpacing * 7

        pnlIn.Left = set_pnlIn_Left_to
    End Sub 'btnRight_Click

    ''' <summary>
    ''' Right repeat button: slides one column toward the end unless the panel is already at the end
    ''' position.
    ''' </summary>
    Private Sub AlignScrollToColumns() Handles rptRight.Click

        Dim set_pnlIn_Left_to As Integer = Convert.ToInt32(nudColumns.Value)
        set_pnlIn_Left_to = -_columnSpacing * set_pnlIn_Left_to + _columnSpacing * 7

        If pnlIn.Left <> set_pnlIn_Left_to Then
            AnimateScrollLeft()
        End If
        ' Clamps any overshoot past the end position, so scrolling never reveals space beyond the
        ' last column.
        If pnlIn.Left < set_pnlIn_Left_to Then
            pnlIn.Left = set_pnlIn_Left_to
        End If
    End Sub 'AlignScrollToColumns

    ''' <summary>
    ''' Jumps straight back to the first column without animating.
    ''' </summary>
    Private Sub OnScrollToStart(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles btnLeft.Click
        pnlIn.Left = 0
    End Sub 'OnScrollToStart

    ''' <summary>
    ''' Mirror of AnimateScrollLeft: from the Left at entry, moves the panel about one
    ''' _columnSpacing to the right in tiny steps.
    ''' </summary>
    Private Sub AnimateScrollRight()
        Dim i As Single
        For i = pnlIn.Left To pnlIn.Left + _columnSpacing Step 0.001
            pnlIn.Left = CInt(i)
        Next
    End Sub 'AnimateScrollRight

#End Region 'Right Arrow Scroll events and Methods

#End Region 'Control Events and Methods

#Region "Error Check Methods"
    ''' <summary>
    ''' Only when the fixed-width label is shown, the field positions are checked first; any failure
    ''' shows a message and leaves the dialog open with nothing written. After that,
    ''' SaveFormatSettings and then the per-category options are written, and the dialog closes with
    ''' OK.
    ''' </summary>
    Private Sub OnOkClicked(ByVal sender As Object, ByVal e As EventArgs) _
        Handles btnOK.Click

        Dim colCounter As Integer = 0
        Dim prevId As Integer = 0
        Dim ctl As Control

        '****************************************************************************************
        'Verifies user specified character position are valid
        '****************************************************************************************
        If lblFixed.Visible Then
            ' Comes from the category's setting, defaulting to "1"; for a category other than the
            ' two below, it stays 0.
            Dim maxLength As Integer

            Select Case _category
                Case cEnum.ExCategory.Empower
                    maxLength = CType(_logger.ReadSetting("Max Record LengthPy", "1"), Integer)
                Case cEnum.ExCategory.Payroll
                    maxLength = CType(_logger.ReadSetting("Max Record LengthPa", "1"), Integer)
            End Select

            ' Used items must come in ascending column order with no gap, and each must match a
            ' DropBox in pnlIn. The checks below run in order, and the first one that fails ends
            ' the method.
            For Each rpit As clsRpItem In _reportItems
                If rpit.Status = cEnum.Status.USED Then
                    For Each ctl In pnlIn.Controls
                        If TypeOf ctl Is DropBox AndAlso CType(ctl, DropBox).ColNumber = rpit.ColNumber Then

                            'Check for valid column number
                            If colCounter <> rpit.ColNumber Then
                                ' Reached when the item's column is not the next expected one. For
                                ' example, used items in columns 0, 1 and 3 fail at column 3,
                                ' because colCounter is then 2.
                                Dim heading As String = "New Field Heading"
                                Dim mesg As String = "When adding a new field heading or leaving a field " & _
                                    "blank, the field heading must have a fixed width position. Every " & _
                                    "position must be in ascending order." & vbCrLf & vbCrLf & _
                                    "Click the Fixed Width Setup button and verify the field positions " & _
                                    "are correct."
                                MessageBox.Show(mesg, heading, MessageBoxButtons.OK, _
                                    MessageBoxIcon.Exclamation)
                                Exit Sub

                                'Check for valid field position
                            ElseIf prevId > rpit.Id Then
                                ' Reached when positions go down from one column to the next;
                                ' equal positions pass.
                                Dim heading As String = "Value Out of Range"
                                Dim mesg As String = "Every fixed width position must be filled in and " & _
                                    "positions must be in ascending order. " & vbCrLf & vbCrLf & _
                                    "Click the Fixed Width Setup button and correct the field positions."
                                MessageBox.Show(mesg, heading, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Exit Sub

                            ElseIf rpit.Id > maxLength Then
                                ' The column number in this message is shown one-based.
                                Dim heading As String = "Value Out of Range"
                                Dim mesg As String = "Column " & CStr(rpit.ColNumber + 1) & "'s field position " & _
                                    "is greater than the maxium record length." & vbCrLf & vbCrLf & _
                                    "Click the Fixed Width Setup button and correct the field positions."
                                MessageBox.Show(mesg, heading, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Exit Sub

                            ElseIf rpit.ColNumber = 0 AndAlso rpit.Id <> 0 Then
                                ' The first column's position must be 0 internally, which the
                                ' message presents to the user as position one.
                                Dim heading As String = "Invalid Position"
                                Dim mesg As String = "Column 1 must start with a field position of one." & vbCrLf & vbCrLf & _
                                    "Click the Fixed Width Setup button and correct the field positions."
                                MessageBox.Show(mesg, heading, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                Exit Sub
                            End If

                            ' These advance once per matching DropBox, so the next item is checked
                            ' against this one's position and the next expected column.
                            prevId = rpit.Id
                            colCounter += 1
                        End If
                    Next
                End If
            Next
        End If

        '****************************************************************************************
        'Write user changes to ini
        '****************************************************************************************
        If Not SaveFormatSettings() Then
            ' A declined delete prompt ends here, leaving the dialog open and none of the option
            ' settings below written.
            Exit Sub
        End If

        ' Each combo must hold a selected cListItem, because its Id is read directly; the key
        ' suffix picks the category's settings group.
        Select Case _category
            Case cEnum.ExCategory.Empower
                _logger.WriteSetting("Export No Jobs AsPy", CStr(CType(cmbNoJobs.SelectedItem, cListItem).Id))
                _logger.WriteSetting("Export No Jobs TextPy", txtNoJobs.Text.Trim)
                _logger.WriteSetting("Sort Items" & "Py", CStr(CType(cboGroup.SelectedItem, cListItem).Id))
                _logger.WriteSetting("Name Format" & "Py", CStr(CType(cboFullName.SelectedItem, cListItem).Id))
                ' The date format is stored by list position, not by item Id, so reordering
                ' cboPayDate's items changes the meaning of saved values.
                _logger.WriteSetting("Date Format" & "Py", CStr(cboPayDate.SelectedIndex))
                _logger.WriteSetting("Delimiter" & "Py", CStr(CType(cboDelimiter.SelectedItem, cListItem).Id))
                _logger.WriteSetting("Include Adjustments" & "Py", CStr(CType(cboAdj.SelectedItem, cListItem).Id))
                _logger.WriteSetting("OtherDel" & "Py", txtDelimiter.Text)
                _logger.WriteSetting("Quotes" & "Py", CStr(chkQuotes.Checked))

            Case cEnum.ExCategory.Payroll
                _logger.WriteSetting("Export No Jobs AsPa", CStr(CType(cmbNoJobs.SelectedItem, cListItem).Id))
                _logger.WriteSetting("Export No Jobs TextPa", txtNoJobs.Text.Trim)
                ' Stores the column count as zero-based, matching the value SaveFormatSettings has
                ' already written.
                _logger.WriteSetting("Header CounterPa", CStr(Convert.ToInt32(nudColumns.Value) - 1))
                _logger.WriteSetting("Sort Items" & "Pa", CStr(CType(cboGroup.SelectedItem, cListItem).Id))
                _logger.WriteSetting("Name Format" & "Pa", CStr(CType(cboFullName.SelectedItem, cListItem).Id))
                _logger.WriteSetting("Date Format" & "Pa", CStr(cboPayDate.SelectedIndex))
                _logger.WriteSetting("Delimiter" & "Pa", CStr(CType(cboDelimiter.SelectedItem, cListItem).Id))
                _logger.WriteSetting("Include Adjustments" & "Pa", CStr(CType(cboAdj.SelectedItem, cListItem).Id))
                _logger.WriteSetting("OtherDel" & "Pa", txtDelimiter.Text)
                _logger.WriteSetting("Quotes" & "Pa", CStr(chkQuotes.Checked))
        End Select

        '****************************************************************************************
        'Close user msg
        '****************************************************************************************
        Me.DialogResult = DialogResult.OK
        ' The OK result lets the caller tell that settings were written.
        Me.Close()
    End Sub 'OnOkClicked

    ''' <summary>
    ''' Writes the column layout and the flags derived from it. If the user declines to delete
    ''' out-of-range items, it returns False before writing anything; otherwise True.
    ''' </summary>
    Private Function SaveFormatSettings() As Boolean
        Dim i As Integer
        Dim chkNumIncluded As Boolean = False
        Dim recMarkerIncluded As Boolean = False
        Dim isItemOutsideColRange As Boolean = False
        Dim ctl As Control
        Dim rpit As clsRpItem

        '****************************************************************************************
        'Check for items outside of the column range
        '****************************************************************************************
        For Each rpit In _reportItems
            ' Every item is checked whatever its status, so even unused items beyond the limit
            ' trigger the prompt.
            If rpit.ColNumber > Convert.ToInt32(nudColumns.Value) - 1 Then
                isItemOutsideColRange = True
                Exit For
            End If
        Next
        If isItemOutsideColRange Then
            Dim msg As String = "Some report items are located outside the column limit. " & _
                " These items must either be deleted or moved to locations inside the limits. " & _
                " Do you want to delete these items?"
            If MessageBox.Show(msg, "Invalid Item Location", MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) = DialogResult.No Then
                Return False
            Else
                For Each rpit In _reportItems
                    If rpit.ColNumber > Convert.ToInt32(nudColumns.Value) - 1 Then
                        ' Items are only marked unused, not removed, so the write loop below skips
                        ' them.
                        rpit.Status = cEnum.Status.UNUSED
                    End If
                Next
            End If
        End If

        '****************************************************************************************
        'Clear file format ini values
        '****************************************************************************************
        For i = 0 To _columnCount
            ' Every column key from 0 to _columnCount is reset to "0" first, so a layout that used
            ' to have more columns leaves no stale entries.
            _logger.WriteSetting(_columnKeyPrefix & i, "0")
        Next

        '****************************************************************************************
        'Write user changes to ini
        '****************************************************************************************
        For Each rpit In _reportItems
            If rpit.Status = cEnum.Status.USED Then
                For Each ctl In pnlIn.Controls
                    If TypeOf ctl Is DropBox AndAlso CType(ctl, DropBox).ColNumber = rpit.ColNumber Then
                        ' The value is "IdItem:Id"; for example, item 11 in column 2 at position
                        ' 15 writes "11:15" under the prefix plus "2".
                        _logger.WriteSetting(_columnKeyPrefix & rpit.ColNumber, rpit.IdItem & ":" & rpit.Id)

                        'Check if user assigned a check number value
                        If CStr(rpit.IdItem).Trim = CStr(11).Trim Then
                            ' The comparisons are done on trimmed strings, so the match holds
                            ' however IdItem is typed.
                            chkNumIncluded = True
                        End If

                        ' Either item 252 or item 253 in the layout turns the record marker flag
                        ' on.
                        If CStr(rpit.IdItem).Trim = CStr(252).Trim OrElse CStr(rpit.IdItem).Trim = CStr(253).Trim Then
                            recMarkerIncluded = True
                        End If
                    End If
                Next
            End If
        Next

        Select Case _category
            Case cEnum.ExCategory.Empower
                ' The column count is stored zero-based, followed by the two derived flags as "1"
                ' or "0".
                _logger.WriteSetting("Header CounterPy", CStr(Convert.ToInt32(nudColumns.Value) - 1))
                If chkNumIncluded Then
                    _logger.WriteSetting("Include Check NumbersPy", "1")
                Else
                    _logger.WriteSetting("Include Check NumbersPy", "0")
                End If
                If recMarkerIncluded Then
                    _logger.WriteSetting("Include Record MarkerPy", "1")
                Else
                    _logger.WriteSetting("Include Record MarkerPy", "0")
                End If
            ' Payroll and any other non-Empower category share the Pa keys.
            Case Else
                _logger.WriteSetting("Header CounterPa", CStr(Convert.ToInt32(nudColumns.Value) - 1))
                If chkNumIncluded Then
                    _logger.WriteSetting("Include Check NumbersPa", "1")
                Else
                    _logger.WriteSetting("Include Check NumbersPa", "0")
                End If
                If recMarkerIncluded Then
                    _logger.WriteSetting("Include Record MarkerPa", "1")
                Else
                    _logger.WriteSetting("Include Record MarkerPa", "0")
                End If
        End Select
        Return True
    End Function 'SaveFormatSettings

    Private Sub OnClearAllClicked(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles btnClear.Click
        ' Only the in-memory items change here; nothing reaches settings unless OK is clicked
        ' later.
        For Each rpit As clsRpItem In _reportItems
            rpit.Status = cEnum.Status.UNUSED
        Next
        RefreshDropBoxes()
    End Sub 'OnClearAllClicked

    Private Sub OnCancelClicked(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles btnCancel.Click
        ' Closes without writing anything; settings that a failed OK attempt had already written
        ' stay in place.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub 'OnCancelClicked

    Private Sub OnHelpClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnHelp.Click
        ShowHelpTopic()
    End Sub 'OnHelpClicked

    Private Sub OnHelpRequested(ByVal sender As Object, _
        ByVal e As HelpEventArgs) Handles Me.HelpRequested
        ' Marking the request handled stops the default help processing, so F1 and the Help button
        ' lead to the same topic.
        e.Handled = True
        ShowHelpTopic()
    End Sub 'OnHelpRequested

    Private Sub ShowHelpTopic()
        ' The help topic is chosen by category, and every non-Empower category falls back to the
        ' second topic.
        Select Case _category
            Case cEnum.ExCategory.Empower
                cGen.ShowHelpTopic(Reports.AppState.MainForm, _
                    "ExExpandEm_Setup_FileFormat")
            Case Else
                cGen.ShowHelpTopic(Reports.AppState.MainForm, _
                    "ExExpandRc_Setup_FileFormat")
        End Select
    End Sub 'ShowHelpTopic
#End Region 'Error Check Methods

End Class 'frmExFileFormat_Expand
End Namespace
