' Drives drag-and-drop editing of a 36-box report column grid and the horizontal scrolling of the
' panel that holds those boxes. An item dragged from one of the four source lists, or from an
' occupied box, travels as a fresh clsRpItem copy that takes a new index from _nextItemIndex and
' is keyed by _dataFormat.Name. Dropping it on a box marks that box's previous item DELETE, adds
' the copy to _managementOptions._rpItems as DISPLAY, and redraws every box from that list. The
' nudColumns value decides which boxes accept drops and whether the fixed layout or the scrolling
' layout with arrow buttons is shown. Scrolling shifts pnlIn.Left, with 0 showing the first
' column.
Imports RenbeTix
Imports Reports
Namespace RenbeTix
Partial Public Class frmRxMN_Management_Setup_1099
    Inherits System.Windows.Forms.Form

#Region "Private Fields"

#End Region

#Region "Methods Private"

#Region " DropBox Manipulation"

    ''' <summary>
    ''' Starts a drag from any of the four source lists. The list entry itself is never moved: a
    ''' copy is sent, so the source lists keep all their entries.
    ''' </summary>
    Private Sub StartItemDrag(ByVal sender As Object, _
                              ByVal e As MouseEventArgs) _
                          Handles lstCmp.MouseDown, _
                                  lstMan.MouseDown, _
                                  lstTax.MouseDown, _
                                  lstDed.MouseDown

        Dim index As Integer
        Dim dragData As DataObject
        Dim sourceList As ListBox = CType(sender, ListBox)

        ' Source list defined, find dragged item index.
        index = sourceList.IndexFromPoint(e.X, e.Y)

        ' IndexFromPoint returns -1 when the click lands below the last entry, so clicking empty
        ' list space starts no drag.
        If index >= 0 Then
            sourceList.SetSelected(index, True)
            ' Define a counter for the objects being dragged.
            ' Creates a default RpItem, and copies dragged
            ' item properties.  Finally, the 
            ' dragged items the Item Level property is set to
            ' DELETE.

            _nextItemIndex += 1
            ' The copy takes the next counter value as its Index, so every placed item has its own
            ' Index, which HandleItemDrop and OnDropBoxMouseDown use to find it again. If the drag
            ' is cancelled, the copy is never added to _rpItems and only the counter has advanced.
            Dim dragged As clsRpItem = CType(sourceList.Items.Item(index), clsRpItem)
            Dim item As New clsRpItem
            item.Abbreviation = dragged.Abbreviation
            item.Family = dragged.Family
            item.IdItem = dragged.IdItem
            item.RpIdentifier = _reportIdentifier
            item.Index = _nextItemIndex
            item.Status = Support.cEnum.Status.DELETE
            ' Define a data object to hold dragged items.
            ' Drag the selected item.
            dragData = New System.Windows.Forms.DataObject(_dataFormat.Name, CType(item, Object))
            ' DoDragDrop does not return until the drop is made or cancelled, so HandleItemDrop
            ' has already run for any successful drop by the time this call returns.
            sourceList.DoDragDrop(dragData, DragDropEffects.Copy)

        End If

    End Sub

    ''' <summary>
    ''' Places a dragged item into the box it is dropped on. The box's previous occupant is retired,
    ''' the new copy is stamped with the box's line and column, and the grid is redrawn from the
    ''' list.
    ''' </summary>
    Private Sub HandleItemDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
                  Handles drp00.DragDrop, _
                          drp01.DragDrop, _
                          drp02.DragDrop, _
                          drp03.DragDrop, _
                          drp04.DragDrop, _
                          drp05.DragDrop, _
                          drp06.DragDrop, _
                          drp07.DragDrop, _
                          drp08.DragDrop, _
                          drp09.DragDrop, _
                          drp10.DragDrop, _
                          drp11.DragDrop, _
                          drp12.DragDrop, _
                          drp13.DragDrop, _
                          drp14.DragDrop, _
                          drp15.DragDrop, _
                          drp16.DragDrop, _
                          drp17.DragDrop, _
                          drp18.DragDrop, _
                          drp19.DragDrop, _
                          drp20.DragDrop, _
                          drp21.DragDrop, _
                          drp22.DragDrop, _
                          drp23.DragDrop, _
                          drp24.DragDrop, _
                          drp25.DragDrop, _
                          drp26.DragDrop, _
                          drp27.DragDrop, _
                          drp28.DragDrop, _
                          drp29.DragDrop, _
                          drp30.DragDrop, _
                          drp31.DragDrop, _
                          drp32.DragDrop, _
                          drp33.DragDrop, _
                          drp34.DragDrop, _
                          drp35.DragDrop

        Dim dropped As New clsRpItem
        Dim targetBox As Controls.DropBox = CType(sender, Controls.DropBox)
        ' OnDragEnterBox accepts any data, so this is the only place where a drag carrying
        ' something other than a report item is turned away.
        If Not e.Data.GetDataPresent(_dataFormat.Name) Then Exit Sub
        ' For the selected report item, look in the item list
        ' for an item with this index.  If found, set the Item Level
        ' of the list Item to DELETE.
        For Each item As clsRpItem In _managementOptions._rpItems
            ' Items are matched by Index, not by reference. Only the first item with the same
            ' Index as the box's current occupant is marked DELETE.
            If item.Index = targetBox.RpItem.Index Then
                item.Status = Support.cEnum.Status.DELETE
                Exit For
            End If
        Next item

        ' Extract the data from the drop box item.  Assign an item level
        ' of DISPLAY.  Add it to the item list.
        dropped = CType(e.Data.GetData(_dataFormat.Name), clsRpItem)
        ' The item takes its line and column from the target box. RefreshDropBoxes later places
        ' items by ColNumber alone.
        dropped.LinNumber = targetBox.LinNumber
        dropped.ColNumber = targetBox.ColNumber
        dropped.Status = Support.cEnum.Status.DISPLAY
        dropped.RpIdentifier = _reportIdentifier
        ' The replaced item is not removed from the list but kept with DELETE status, so _rpItems
        ' grows by one entry on every drop.
        _managementOptions._rpItems.Add(dropped)
        ' Without a redraw the box would keep showing its old occupant, because nothing above
        ' assigns the dropped item to targetBox.RpItem.
        RefreshDropBoxes()

    End Sub

    ''' <summary>
    ''' Accepts every drag that enters a box. If Effect were left at None, the DragDrop event would
    ''' never be raised. Only boxes whose AllowDrop was set by UpdateDropBoxes receive this event.
    ''' </summary>
    Private Sub OnDragEnterBox(ByVal sender As Object, ByVal e As DragEventArgs) _
                  Handles drp00.DragEnter, _
                          drp01.DragEnter, _
                          drp02.DragEnter, _
                          drp03.DragEnter, _
                          drp04.DragEnter, _
                          drp05.DragEnter, _
                          drp06.DragEnter, _
                          drp07.DragEnter, _
                          drp08.DragEnter, _
                          drp09.DragEnter, _
                          drp10.DragEnter, _
                          drp11.DragEnter, _
                          drp12.DragEnter, _
                          drp13.DragEnter, _
                          drp14.DragEnter, _
                          drp15.DragEnter, _
                          drp16.DragEnter, _
                          drp17.DragEnter, _
                          drp18.DragEnter, _
                          drp19.DragEnter, _
                          drp20.DragEnter, _
                          drp21.DragEnter, _
                          drp22.DragEnter, _
                          drp23.DragEnter, _
                          drp24.DragEnter, _
                          drp25.DragEnter, _
                          drp26.DragEnter, _
                          drp27.DragEnter, _
                          drp28.DragEnter, _
                          drp29.DragEnter, _
                          drp30.DragEnter, _
                          drp31.DragEnter, _
                          drp32.DragEnter, _
                          drp33.DragEnter, _
                          drp34.DragEnter, _
                          drp35.DragEnter
        e.Effect = DragDropEffects.Copy
    End Sub

    ''' <summary>
    ''' Lets the user pick up an item already placed in a box and move it to another box. The item
    ''' is copied exactly as in StartItemDrag, except that Title is carried over too.
    ''' </summary>
    Private Sub OnDropBoxMouseDown(ByVal sender As Object, _
                                   ByVal e As System.Windows.Forms.MouseEventArgs) _
                              Handles drp00.MouseDown, _
                                      drp01.MouseDown, _
                                      drp02.MouseDown, _
                                      drp03.MouseDown, _
                                      drp04.MouseDown, _
                                      drp05.MouseDown, _
                                      drp06.MouseDown, _
                                      drp07.MouseDown, _
                                      drp08.MouseDown, _
                                      drp09.MouseDown, _
                                      drp10.MouseDown, _
                                      drp11.MouseDown, _
                                      drp12.MouseDown, _
                                      drp13.MouseDown, _
                                      drp14.MouseDown, _
                                      drp15.MouseDown, _
                                      drp16.MouseDown, _
                                      drp17.MouseDown, _
                                      drp18.MouseDown, _
                                      drp19.MouseDown, _
                                      drp20.MouseDown, _
                                      drp21.MouseDown, _
                                      drp22.MouseDown, _
                                      drp23.MouseDown, _
                                      drp24.MouseDown, _
                                      drp25.MouseDown, _
                                      drp26.MouseDown, _
                                      drp27.MouseDown, _
                                      drp28.MouseDown, _
                                      drp29.MouseDown, _
                                      drp30.MouseDown, _
                                      drp31.MouseDown, _
                                      drp32.MouseDown, _
                                      drp33.MouseDown, _
                                      drp34.MouseDown, _
                                      drp35.MouseDown

        Dim dragData As DataObject
        Dim dragged As Controls.DropBox = CType(sender, Controls.DropBox)

        ' Only a box holding an item from the list starts a drag.
        If Not _managementOptions._rpItems.Contains(dragged.RpItem) Then Exit Sub

        ' The copy gets a fresh Index, so after a move the list holds both the retired original
        ' and the new entry, each with its own Index.
        _nextItemIndex += 1
        Dim item As New clsRpItem
        item.Family = dragged.RpItem.Family
        item.IdItem = dragged.RpItem.IdItem
        item.Title = dragged.RpItem.Title
        item.Abbreviation = dragged.RpItem.Abbreviation
        item.RpIdentifier = _reportIdentifier
        item.Index = _nextItemIndex
        item.Status = Support.cEnum.Status.DELETE

        ' The original is retired before the drag begins. If the item is released outside any
        ' enabled box, it simply disappears from the report. If it is dropped on a box, the copy
        ' comes back as DISPLAY.
        For Each singleItem As clsRpItem In _managementOptions._rpItems
            If singleItem.Index = dragged.RpItem.Index Then
                singleItem.Status = Support.cEnum.Status.DELETE
                Exit For
            End If
        Next singleItem

        ' The box is emptied at once so it looks vacant during the drag. It also means a drop back
        ' onto the same box finds no earlier occupant to retire.
        dragged.RpItem = New clsRpItem
        dragData = New System.Windows.Forms.DataObject(_dataFormat.Name, CType(item, Object))
        dragged.DoDragDrop(dragData, DragDropEffects.Copy)

    End Sub

#End Region

#Region " Column Sizing"

    ''' <summary>
    ''' Enables the first nudColumns boxes as drop targets with the window colour and greys out and
    ''' disables the rest. It does nothing until _isColumnLayoutActive is set.
    ''' </summary>
    Private Sub UpdateDropBoxes()

        Dim index As Integer
        Dim dropAllowed(35) As Boolean
        Dim allowableColumns As Integer
        Dim colors(35) As System.Drawing.Color

        If Not _isColumnLayoutActive Then Exit Sub

        ' Worked example: a spinner value of 5 gives 4 here, so drp00 to drp04 accept drops and
        ' drp05 to drp35 are greyed. A value of 0 gives -1 and disables all 36 boxes.
        allowableColumns = CInt(nudColumns.Value) - 1

        ' Both arrays are declared with upper bound 35, giving 36 slots, one per box from drp00 to
        ' drp35.
        For index = 0 To 35
            If index <= allowableColumns Then
                dropAllowed(index) = True
                colors(index) = Color.FromKnownColor(KnownColor.Window)
            Else
                dropAllowed(index) = False
                colors(index) = Color.FromKnownColor(KnownColor.Control)
            End If
        Next index

        ' Slot i of each array is applied to box drpNN with NN equal to i. A new box needs its own
        ' line here as well as its entries in the Handles lists above.
        drp00.BackColor = colors(0) : drp00.AllowDrop = dropAllowed(0)
        drp01.BackColor = colors(1) : drp01.AllowDrop = dropAllowed(1)
        drp02.BackColor = colors(2) : drp02.AllowDrop = dropAllowed(2)
        drp03.BackColor = colors(3) : drp03.AllowDrop = dropAllowed(3)
        drp04.BackColor = colors(4) : drp04.AllowDrop = dropAllowed(4)
        drp05.BackColor = colors(5) : drp05.AllowDrop = dropAllowed(5)
        drp06.BackColor = colors(6) : drp06.AllowDrop = dropAllowed(6)
        drp07.BackColor = colors(7) : drp07.AllowDrop = dropAllowed(7)
        drp08.BackColor = colors(8) : drp08.AllowDrop = dropAllowed(8)
        drp09.BackColor = colors(9) : drp09.AllowDrop = dropAllowed(9)

        drp10.BackColor = colors(10) : drp10.AllowDrop = dropAllowed(10)
        drp11.BackColor = colors(11) : drp11.AllowDrop = dropAllowed(11)
        drp12.BackColor = colors(12) : drp12.AllowDrop = dropAllowed(12)
        drp13.BackColor = colors(13) : drp13.AllowDrop = dropAllowed(13)
        drp14.BackColor = colors(14) : drp14.AllowDrop = dropAllowed(14)
        drp15.BackColor = colors(15) : drp15.AllowDrop = dropAllowed(15)
        drp16.BackColor = colors(16) : drp16.AllowDrop = dropAllowed(16)
        drp17.BackColor = colors(17) : drp17.AllowDrop = dropAllowed(17)
        drp18.BackColor = colors(18) : drp18.AllowDrop = dropAllowed(18)
        drp19.BackColor = colors(19) : drp19.AllowDrop = dropAllowed(19)

        drp20.BackColor = colors(20) : drp20.AllowDrop = dropAllowed(20)
        drp21.BackColor = colors(21) : drp21.AllowDrop = dropAllowed(21)
        drp22.BackColor = colors(22) : drp22.AllowDrop = dropAllowed(22)
        drp23.BackColor = colors(23) : drp23.AllowDrop = dropAllowed(23)
        drp24.BackColor = colors(24) : drp24.AllowDrop = dropAllowed(24)
        drp25.BackColor = colors(25) : drp25.AllowDrop = dropAllowed(25)
        drp26.BackColor = colors(26) : drp26.AllowDrop = dropAllowed(26)
        drp27.BackColor = colors(27) : drp27.AllowDrop = dropAllowed(27)
        drp28.BackColor = colors(28) : drp28.AllowDrop = dropAllowed(28)
        drp29.BackColor = colors(29) : drp29.AllowDrop = dropAllowed(29)

        drp30.BackColor = colors(30) : drp30.AllowDrop = dropAllowed(30)
        drp31.BackColor = colors(31) : drp31.AllowDrop = dropAllowed(31)
        drp32.BackColor = colors(32) : drp32.AllowDrop = dropAllowed(32)
        drp33.BackColor = colors(33) : drp33.AllowDrop = dropAllowed(33)
        drp34.BackColor = colors(34) : drp34.AllowDrop = dropAllowed(34)
        drp35.BackColor = colors(35) : drp35.AllowDrop = dropAllowed(35)

    End Sub

    ''' <summary>
    ''' Rebuilds what every DropBox in pnlIn shows from _managementOptions._rpItems.
    ''' </summary>
    Private Sub RefreshDropBoxes()

        ' Clear all items in report
        For Each ctl As Control In pnlIn.Controls
            ' Every box is emptied first, so a box whose item has been marked DELETE does not keep
            ' showing it.
            If TypeOf (ctl) Is Controls.DropBox Then
                CType(ctl, Controls.DropBox).RpItem = New clsRpItem
            End If
        Next ctl

        ' Place the items to display in their columns
        For Each item As clsRpItem In _managementOptions._rpItems
            ' Only DISPLAY items are placed, and LinNumber is not compared, so every box in pnlIn
            ' with a matching ColNumber receives the item. When two DISPLAY items share a column,
            ' the one later in the list wins.
            If item.Status = Support.cEnum.Status.DISPLAY Then
                For Each ctl As Control In pnlIn.Controls
                    If TypeOf (ctl) Is Controls.DropBox AndAlso _
                       CType(ctl, Controls.DropBox).ColNumber = item.ColNumber Then
                        CType(ctl, Controls.DropBox).RpItem = item
                    End If
                Next ctl
            End If
        Next item

    End Sub

    ''' <summary>
    ''' Eight columns or fewer use the fixed layout and more columns use the scrolling one. Drop
    ''' targets are then re-enabled for the new count either way.
    ''' </summary>
    Private Sub OnColumnsChanged(ByVal sender As Object, ByVal e As EventArgs) _
                            Handles nudColumns.ValueChanged

        If nudColumns.Value <= 8 Then
            ApplyFixedLayout()
        Else
            ApplyScrollLayout()
        End If
        UpdateDropBoxes()

    End Sub

    ''' <summary>
    ''' Hides all four navigation controls, sizes the outer panel from the pnlSizeFixed marker, and
    ''' puts pnlIn back at 0 so the first column shows.
    ''' </summary>
    Private Sub ApplyFixedLayout()

        btnLeft.Visible = False
        btnRight.Visible = False
        rptLeft.Visible = False
        rptRight.Visible = False

        pnlOut.Left = pnlSizeFixed.Left
        pnlOut.Width = pnlSizeFixed.Width
        pnlOut.BorderStyle = BorderStyle.None

        pnlIn.Left = 0
        lblHeading.Left = pnlSizeFixed.Left

    End Sub

    ''' <summary>
    ''' Shows the navigation controls, sizes the outer panel from the pnlSizeScroll marker, and
    ''' pulls pnlIn back if it is scrolled past the new last column.
    ''' </summary>
    Private Sub ApplyScrollLayout()

        Dim target As Integer
        ' The column pitch is measured from the first two boxes, so the scroll limit follows the
        ' spacing set in the designer.
        Dim delta As Integer = drp01.Left - drp00.Left

        btnLeft.Visible = True
        btnRight.Visible = True
        rptLeft.Visible = True
        rptRight.Visible = True

        pnlOut.Left = pnlSizeScroll.Left
        pnlOut.Width = pnlSizeScroll.Width
        pnlOut.BorderStyle = BorderStyle.FixedSingle

        target = CInt(nudColumns.Value)
        ' The limit shifts the panel left by (columns - 7) pitches. Worked example: pitch 84 and
        ' 10 columns gives -84*10 + 84*7 = -252.
        target = -delta * target + delta * 7

        ' Worked example: after going from 14 columns (Left -588) down to 10 (limit -252), each
        ' AnimateScrollForward call adds 84. Left moves through -504, -420, -336 and -252, and the
        ' loop stops there.
        While pnlIn.Left < target
            AnimateScrollForward()
        End While

        lblHeading.Left = pnlSizeScroll.Left

    End Sub

#End Region

#Region " Navigation"

    ''' <summary>
    ''' Moves the view one column toward the first column. The parameterless signature is accepted
    ''' for the Click event through relaxed delegate conversion.
    ''' </summary>
    Private Sub ScrollTowardStart() _
                            Handles rptLeft.Click

        ' If the Input Panel is not at zero, scroll one column
        Dim position As Integer = pnlIn.Left
        If position <> 0 Then
            AnimateScrollForward()
        End If
        ' AnimateScrollForward always moves 84 pixels, so starting less than one step from 0 would
        ' overshoot. This clamp keeps the first column flush with the edge.
        If pnlIn.Left > 0 Then
            pnlIn.Left = 0
        End If

    End Sub

    ''' <summary>
    ''' Slides pnlIn one measured column pitch to the left. The 0.001 step makes about 1000 Left
    ''' assignments per pixel, and that is what shows the motion as a slide.
    ''' </summary>
    Private Sub AnimateScrollBack()

        Dim deltaColumn As Integer
        Dim ordinate As Single

        deltaColumn = drp01.Left - drp00.Left
        ' The For bounds are evaluated once at loop entry, so changing pnlIn.Left inside the loop
        ' does not move the end point.
        For ordinate = pnlIn.Left To pnlIn.Left - deltaColumn Step -0.001
            pnlIn.Left = CInt(ordinate)
        Next ordinate

    End Sub

    ''' <summary>
    ''' Jumps straight to the last column, using the same (columns - 7) pitch formula as
    ''' ApplyScrollLayout, with no slide.
    ''' </summary>
    Private Sub ScrollToEnd(ByVal sender As Object, ByVal e As EventArgs) _
                            Handles btnRight.Click

        Dim target As Integer
        Dim deltaColumn As Integer

        deltaColumn = drp01.Left - drp00.Left
        target = CInt(nudColumns.Value)
        target = -deltaColumn * target + deltaColumn * 7

        pnlIn.Left = target

    End Sub

    ''' <summary>
    ''' Moves the view one column toward the last column, sliding only if it is not already at the
    ''' limit.
    ''' </summary>
    Private Sub AlignScrollToColumns() _
                            Handles rptRight.Click

        Dim target As Integer
        Dim deltaColumn As Integer

        deltaColumn = drp01.Left - drp00.Left
        target = CInt(nudColumns.Value)
        target = -deltaColumn * target + deltaColumn * 7

        If pnlIn.Left <> target Then
            AnimateScrollBack()
        End If
        ' A slide that passes the limit is snapped back to it. A position already right of the
        ' limit is left where the slide ended.
        If pnlIn.Left < target Then
            pnlIn.Left = target
        End If

    End Sub

    ''' <summary>
    ''' Jumps straight back to the first column with no slide.
    ''' </summary>
    Private Sub ResetScrollPosition(ByVal sender As Object, ByVal e As EventArgs) Handles btnLeft.Click
        pnlIn.Left = 0
    End Sub

    ''' <summary>
    ''' Slides pnlIn right by 84 pixels, a fixed amount rather than the measured pitch, in 0.001
    ''' steps.
    ''' </summary>
    Private Sub AnimateScrollForward()

        Dim ordinate As Single

        For ordinate = pnlIn.Left To pnlIn.Left + 84 Step 0.001
            pnlIn.Left = CInt(ordinate)
        Next ordinate

    End Sub

#End Region

#Region " TextBox Handlers"

    ''' <summary>
    ''' Rewrites the title and button text through ProperNoun when the user's auto-capitals setting
    ''' is on. e.Cancel is never set, so focus is never held in the box.
    ''' </summary>
    Private Sub OnTextValidatingCapitalise(ByVal sender As Object, _
                                           ByVal e As System.ComponentModel.CancelEventArgs) _
                                        Handles txtTitle.Validating, txtButton.Validating
        If AppState.User.Setting_AutoCapitals Then
            CType(sender, TextBox).Text = Support.cGen.ProperNoun(CType(sender, TextBox).Text)
        End If

    End Sub

    ''' <summary>
    ''' Treats Enter as Tab on the listed controls when the user's TabOnEnter setting is on.
    ''' </summary>
    Private Sub OnKeyPressTabOnEnter(ByVal sender As Object, _
                                     ByVal e As System.Windows.Forms.KeyPressEventArgs) _
                                     Handles txtTitle.KeyPress, _
                                             txtButton.KeyPress, _
                                             nudColumns.KeyPress, _
                                             chkActive.KeyPress, _
                                             chkInactive.KeyPress, _
                                             lstCmp.KeyPress, _
                                             lstDed.KeyPress, _
                                             lstMan.KeyPress, _
                                             lstTax.KeyPress, _
                                             cboSort.KeyPress

        ' The Enter key produces character 13, which equals Keys.Enter. Because And does not
        ' short-circuit, the setting is read on every key press.
        If Convert.ToInt32(e.KeyChar) = Keys.Enter And _
           AppState.User.Setting_TabOnEnter Then
            Support.cGen.SendTab()
            ' Marking the key handled stops the control from also processing the Enter character
            ' after focus has moved on.
            e.Handled = True
        End If

    End Sub

#End Region

#End Region

End Class
End Namespace
