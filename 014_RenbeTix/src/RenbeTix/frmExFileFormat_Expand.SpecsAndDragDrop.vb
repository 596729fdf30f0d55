' Lets the user lay out the columns of an export file by dragging report items onto a panel of
' drop boxes. LoadColumns rebuilds the shared _reportItems list from saved settings, or from
' LoadDefaultSpecs when no count is saved, and then calls RefreshDropBoxes. Dragging from a list
' box or from a drop box carries a copy of a clsRpItem with a fresh Index taken from
' _nextItemIndex. DropItem turns that copy into the Active item of the target column. An item
' stays in _reportItems once added; it is hidden by setting its Status to Dropped, and only Active
' items are drawn.
Namespace RenbeTix
Partial Public Class frmExFileFormat_Expand
    Inherits Form

#Region "procGUI"

    Private Sub LoadColumns()
        ' Items are rebuilt from settings on each load, so any earlier drags are discarded here.
        _reportItems.Clear()
        Dim ncol As Decimal
        Dim lColumns() As Support.cEnum.ppExpandExport
        Dim sSplit() As String

        ' Income layouts use the keys ending in "Py"; every other category uses the "Pa" keys.
        Select Case _category
            Case Support.cEnum.ExCategory.cIncome
                ncol = _logger.ReadSetting("Header CounterPy", "-1")
                _fixedWidthEnabled = _logger.ReadSetting("Use Fixed Width FilePy", "0")
            Case Else
                ncol = _logger.ReadSetting("Header CounterPa", "-1")
                _fixedWidthEnabled = _logger.ReadSetting("Use Fixed Width FilePa", "0")
        End Select
        ' This is the same rule UpdateDelimiterControls applies when the delimiter changes:
        ' lblFixed shows only for delimiter index 4 with fixed width enabled.
        If cboDelimiter.SelectedIndex = 4 And _fixedWidthEnabled = True Then
            lblFixed.Visible = True
        Else
            lblFixed.Visible = False
        End If
        ' The stored counter is the highest column index, not the column count. With no saved
        ' value (-1) there are 8 columns, indices 0 to 7, which matches the eight default specs. A
        ' saved 5 gives nudColumns 6 and _columnCount 5.
        If ncol = -1 Then
            nudColumns.Value = 8
            _columnCount = 7
        Else
            nudColumns.Value = ncol + 1
            _columnCount = Convert.ToInt32(nudColumns.Value) - 1
        End If
        ' ReDim gives indices 0 to _columnCount, one slot per column.
        ReDim lColumns(_columnCount)

        If nudColumns.Value = 2 Then
            HideScrollers()
            ShadeColumns()
        End If

        ' Drag copies take indices above 100, so they stay apart from whatever indices
        ' BuildReportItem gives the loaded items.
        _nextItemIndex = 100

        Dim nOK As Integer
        If ncol = -1 Then
            LoadDefaultSpecs()
            For nOK = 0 To _columnCount
                ' Each spec is "item:value". A malformed entry falls back to "0:0" so the split
                ' always has two parts. The first part becomes the column's item and the second is
                ' passed to BuildReportItem with the column position.
                sSplit = CStr(_columnSpecs(nOK)).Split(":"c)
                If sSplit.Length <> 2 Then sSplit = "0:0".Split(":"c)
                lColumns(nOK) = sSplit(0)
                BuildReportItem(lColumns(nOK), sSplit(1), nOK)
            Next
        Else
            For nOK = 0 To _columnCount
                ' Saved columns are read from keys formed by _columnKeyPrefix plus the position,
                ' for example the prefix followed by 3 for the fourth column. A missing key yields
                ' "0:0".
                sSplit = _logger.ReadSetting(_columnKeyPrefix & nOK, "0:0").Split(":"c)
                If sSplit.Length <> 2 Then sSplit = "0:0".Split(":"c)
                lColumns(nOK) = sSplit(0)
                BuildReportItem(lColumns(nOK), sSplit(1), nOK)
            Next
        End If

        RefreshDropBoxes()
    End Sub

    ''' <summary>
    ''' Builds eight default specs, one per default column, each joined with ":0" so that
    ''' LoadColumns can split them the same way as saved settings.
    ''' </summary>
    Private Sub LoadDefaultSpecs()
        _columnSpecs.Clear()
        _columnSpecs.Add(Support.cEnum.ppExpandExport.OriginatingCode & ":0")
        _columnSpecs.Add(Support.cEnum.ppExpandExport.IdentificationCode & ":0")
        _columnSpecs.Add(Support.cEnum.ppExpandExport.BatchNumber & ":0")
        _columnSpecs.Add(Support.cEnum.ppExpandExport.AccountAndGovtCode & ":0")
        _columnSpecs.Add(Support.cEnum.ppExpandExport.DistrictTextField & ":0")
        _columnSpecs.Add(Support.cEnum.ppExpandExport.FreeTextField & ":0")
        _columnSpecs.Add(Support.cEnum.ppExpandExport.Description & ":0")
        _columnSpecs.Add(Support.cEnum.ppExpandExport.BlankColumn & ":0")
    End Sub

#End Region 

#Region "procDrag"

    ''' <summary>
    ''' On a press over a list item, the item is selected and a copy is started as a drag. A press
    ''' on empty space returns -1 from IndexFromPoint, so no drag starts.
    ''' </summary>
    Private Sub BeginListDrag(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lstEm.MouseDown, lstPayroll.MouseDown
        Dim lstSource As ListBox = CType(sender, ListBox)

        Dim nSelctedIndex As Integer = lstSource.IndexFromPoint(New Point(e.X, e.Y))
        Dim struSourcePayroll As clsRpItem
        Dim struDestUnion As clsRpItem
        Dim dtobj As DataObject

        If nSelctedIndex >= 0 Then
            lstSource.SetSelected(nSelctedIndex, True)
            _nextItemIndex += 1

            struSourcePayroll = CType(lstSource.Items(nSelctedIndex), clsRpItem)

            ' The copy takes Abbreviation, Family and IdItem from the source plus a new unique
            ' Index. The list item itself is never placed on the panel.
            struDestUnion = New clsRpItem
            struDestUnion.Abbreviation = struSourcePayroll.Abbreviation
            struDestUnion.Family = struSourcePayroll.Family
            struDestUnion.IdItem = struSourcePayroll.IdItem
            struDestUnion.Index = _nextItemIndex
            struDestUnion.Status = Support.cEnum.Status.Dropped
            ' The custom format name lets DropItem reject drags that did not come from this form.
            dtobj = New DataObject(_itemFormat.Name, struDestUnion)

            lstSource.DoDragDrop(dtobj, DragDropEffects.Copy)
        End If
    End Sub

    Private Sub DropItem(ByVal sender As Object, ByVal e As DragEventArgs) Handles _
        DropTarget00.DragDrop, ColumnBox01.DragDrop, ColumnBox02.DragDrop, ColumnBox03.DragDrop, ColumnBox04.DragDrop, ColumnBox05.DragDrop, _
        ColumnBox06.DragDrop, ColumnBox07.DragDrop, ColumnBox08.DragDrop, ColumnBox09.DragDrop, ColumnBox10.DragDrop, DropTarget11.DragDrop, _
        DropTarget12.DragDrop, DropTarget13.DragDrop, DropTarget14.DragDrop, DropTarget15.DragDrop, DropTarget16.DragDrop, DropTarget17.DragDrop, _
        DropTarget18.DragDrop, DropTarget19.DragDrop, DropTarget20.DragDrop, DropTarget21.DragDrop, DropTarget22.DragDrop, DropTarget23.DragDrop, _
        DropTarget24.DragDrop, DropTarget25.DragDrop, DropTarget26.DragDrop, DropTarget27.DragDrop, DropTarget28.DragDrop, DropTarget29.DragDrop, _
        DropTarget30.DragDrop, DropTarget31.DragDrop, drp32.DragDrop, drp33.DragDrop, drp34.DragDrop, drp35.DragDrop
        ' Dropping replaces whatever the target box held. The old item is marked Dropped rather
        ' than removed, and the dragged copy is appended as Active at the box's line and column.
        Dim struOldUnion As New clsRpItem
        Dim struNewUnion As clsRpItem 'payroll item from move
        Dim dropbox2 As RenbeTix.Controls.DropBox

        dropbox2 = CType(sender, RenbeTix.Controls.DropBox)
        ' DragEnterCopy accepts every drag, so this format check is the only filter on what can be
        ' dropped.
        If Not e.Data.GetDataPresent(_itemFormat.Name) Then Exit Sub

        'change source dropbox to not used
        For Each struOldUnion In _reportItems
            ' Only the first item with the box's current Index is hidden. If nothing matches, for
            ' example when the box holds a blank item, nothing is hidden.
            If struOldUnion.Index = dropbox2.RpItem.Index Then
                struOldUnion.Status = Support.cEnum.Status.Dropped
                Exit For
            End If
        Next

        'define new use of union within dest dropbox
        struNewUnion = CType(e.Data.GetData(_itemFormat.Name), clsRpItem)
        struNewUnion.LinNumber = dropbox2.LinNumber
        struNewUnion.ColNumber = dropbox2.ColNumber
        struNewUnion.Status = Support.cEnum.Status.Active

        ' RefreshDropBoxes draws the Active items in list order, so appending here makes the new
        ' item win over any earlier Active item with the same ColNumber.
        _reportItems.Add(struNewUnion)
        RefreshDropBoxes()
    End Sub

    Private Sub DragEnterCopy(ByVal sender As Object, ByVal e As DragEventArgs) Handles _
        DropTarget00.DragEnter, ColumnBox01.DragEnter, ColumnBox02.DragEnter, ColumnBox03.DragEnter, ColumnBox04.DragEnter, ColumnBox05.DragEnter, _
        ColumnBox06.DragEnter, ColumnBox07.DragEnter, ColumnBox08.DragEnter, ColumnBox09.DragEnter, ColumnBox10.DragEnter, DropTarget11.DragEnter, _
        DropTarget12.DragEnter, DropTarget13.DragEnter, DropTarget14.DragEnter, DropTarget15.DragEnter, DropTarget16.DragEnter, DropTarget17.DragEnter, _
        DropTarget18.DragEnter, DropTarget19.DragEnter, DropTarget20.DragEnter, DropTarget21.DragEnter, DropTarget22.DragEnter, DropTarget23.DragEnter, _
        DropTarget24.DragEnter, DropTarget25.DragEnter, DropTarget26.DragEnter, DropTarget27.DragEnter, DropTarget28.DragEnter, DropTarget29.DragEnter, _
        DropTarget30.DragEnter, DropTarget31.DragEnter, drp32.DragEnter, drp33.DragEnter, drp34.DragEnter, drp35.DragEnter
        ' The Copy effect is allowed on every box without inspecting the data; DropItem does the
        ' checking.
        e.Effect = DragDropEffects.Copy
    End Sub

    ''' <summary>
    ''' Pressing on a box lifts its item out. A copy with a fresh Index becomes the drag data, the
    ''' original is marked Dropped and the box is cleared. If the drag ends outside a box, the
    ''' column stays empty. A press on an empty box still starts a drag, carrying a copy of the
    ''' blank item.
    ''' </summary>
    Private Sub StartBoxDrag(ByVal sender As Object, ByVal e As MouseEventArgs) Handles _
        DropTarget00.MouseDown, ColumnBox01.MouseDown, ColumnBox02.MouseDown, ColumnBox03.MouseDown, ColumnBox04.MouseDown, ColumnBox05.MouseDown, _
        ColumnBox06.MouseDown, ColumnBox07.MouseDown, ColumnBox08.MouseDown, ColumnBox09.MouseDown, ColumnBox10.MouseDown, DropTarget11.MouseDown, _
        DropTarget12.MouseDown, DropTarget13.MouseDown, DropTarget14.MouseDown, DropTarget15.MouseDown, DropTarget16.MouseDown, DropTarget17.MouseDown, _
        DropTarget18.MouseDown, DropTarget19.MouseDown, DropTarget20.MouseDown, DropTarget21.MouseDown, DropTarget22.MouseDown, DropTarget23.MouseDown, _
        DropTarget24.MouseDown, DropTarget25.MouseDown, DropTarget26.MouseDown, DropTarget27.MouseDown, DropTarget28.MouseDown, DropTarget29.MouseDown, _
        DropTarget30.MouseDown, DropTarget31.MouseDown, drp32.MouseDown, drp33.MouseDown, drp34.MouseDown, drp35.MouseDown
        Dim struSourcePayroll As clsRpItem
        Dim struOldUnion As clsRpItem
        Dim dtobj As DataObject
        Dim dropbox2 As RenbeTix.Controls.DropBox

        dropbox2 = CType(sender, RenbeTix.Controls.DropBox)
        ' Each drag gets a new Index, so the copy never matches the original item that is hidden
        ' below.
        _nextItemIndex += 1

        'start source as empty in dest
        struSourcePayroll = New clsRpItem
        struSourcePayroll.Family = dropbox2.RpItem.Family
        struSourcePayroll.IdItem = dropbox2.RpItem.IdItem
        struSourcePayroll.Title = dropbox2.RpItem.Title
        struSourcePayroll.Abbreviation = dropbox2.RpItem.Abbreviation
        struSourcePayroll.Index = _nextItemIndex
        struSourcePayroll.Status = Support.cEnum.Status.Dropped

        'change source dropbox to not used
        For Each struOldUnion In _reportItems
            If struOldUnion.Index = dropbox2.RpItem.Index Then
                struOldUnion.Status = Support.cEnum.Status.Dropped
                Exit For
            End If
        Next

        'define new use of union within dest dropbox
        dropbox2.RpItem = New clsRpItem
        dtobj = New DataObject(_itemFormat.Name, struSourcePayroll)

        dropbox2.DoDragDrop(dtobj, DragDropEffects.Copy)
    End Sub

    ''' <summary>
    ''' Redraws the panel from _reportItems. Every drop box is first reset to a blank item, then
    ''' each Active item is assigned to every box whose ColNumber matches. LinNumber is not
    ''' compared. When two Active items share a column, the one later in the list is shown.
    ''' </summary>
    Private Sub RefreshDropBoxes()
        Dim objControl As Control
        Dim struTestRow As clsRpItem

        For Each objControl In pnlIn.Controls
            If TypeOf objControl Is RenbeTix.Controls.DropBox Then
                CType(objControl, RenbeTix.Controls.DropBox).RpItem = New clsRpItem
            End If
        Next

        For Each struTestRow In _reportItems
            If struTestRow.Status = Support.cEnum.Status.Active Then
                For Each objControl In pnlIn.Controls
                    If TypeOf objControl Is RenbeTix.Controls.DropBox Then
                        If CType(objControl, RenbeTix.Controls.DropBox).ColNumber = struTestRow.ColNumber Then
                            CType(objControl, RenbeTix.Controls.DropBox).RpItem = struTestRow
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    Private Sub HandleEnterKey(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles nudColumns.KeyPress, lstEm.KeyPress, lstPayroll.KeyPress, cboGroup.KeyPress
        ' The Enter key's character code equals Keys.Enter, so this comparison detects Enter.
        ' Marking the event handled stops the control from processing Enter itself once it has
        ' been turned into a tab.
        If Convert.ToInt32(e.KeyChar) = Keys.Enter And Reports.AppState.User.Setting_TabOnEnter Then
            Support.cGen.SendTab()
            e.Handled = True
        End If
    End Sub

    Private Sub UpdateDelimiterControls(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDelimiter.SelectedIndexChanged
        ' Delimiter index 5 shows txtDelimiter for a user-typed delimiter. Index 4 enables
        ' fixed-width setup through btnFixed.
        If cboDelimiter.SelectedIndex = 5 Then
            txtDelimiter.Visible = True
        Else
            txtDelimiter.Visible = False
        End If
        If cboDelimiter.SelectedIndex = 4 Then
            btnFixed.Enabled = True
            ' lblFixed reappears only when fixed width was enabled in the settings read by
            ' LoadColumns.
            If _fixedWidthEnabled Then lblFixed.Visible = True
        Else
            btnFixed.Enabled = False
            lblFixed.Visible = False
        End If
    End Sub

#Region " procFormat field types "

    ''' <summary>
    ''' Fills a combo box with cListItem entries whose Display text is shown and whose value is the
    ''' FormatName member. Items are added in this fixed order, so the list position follows it. The
    ''' LastFirstInitial entry uses literal text instead of the FormatNameAsString text.
    ''' </summary>
    Private Sub FillFormatList(ByVal cbox As ComboBox)
        Dim cli As cListItem
        cbox.DisplayMember = "Display"

        cli = New cListItem(Support.cGen.FormatNameAsString(Support.cEnum.FormatName.NumericCode), Support.cEnum.FormatName.NumericCode)
        cbox.Items.Add(cli)
        cli = New cListItem(Support.cGen.FormatNameAsString(Support.cEnum.FormatName.AlphaCode), Support.cEnum.FormatName.AlphaCode)
        cbox.Items.Add(cli)
        cli = New cListItem(Support.cGen.FormatNameAsString(Support.cEnum.FormatName.AlphanumericCode), Support.cEnum.FormatName.AlphanumericCode)
        cbox.Items.Add(cli)
        cli = New cListItem(Support.cGen.FormatNameAsString(Support.cEnum.FormatName.NumberWithNegatives), Support.cEnum.FormatName.NumberWithNegatives)
        cbox.Items.Add(cli)
        cli = New cListItem(Support.cGen.FormatNameAsString(Support.cEnum.FormatName.Date_mm_ddhypjjj), Support.cEnum.FormatName.Date_mm_ddhypjjj)
        cbox.Items.Add(cli)
        cli = New cListItem(Support.cGen.FormatNameAsString(Support.cEnum.FormatName.NumberWithDecimals), Support.cEnum.FormatName.NumberWithDecimals)
        cbox.Items.Add(cli)
        cli = New cListItem(Support.cGen.FormatNameAsString(Support.cEnum.FormatName.DateMMDDYYYY), Support.cEnum.FormatName.DateMMDDYYYY)
        cbox.Items.Add(cli)
        cli = New cListItem(Support.cGen.FormatNameAsString(Support.cEnum.FormatName.LastName_FirstNames), Support.cEnum.FormatName.LastName_FirstNames)
        cbox.Items.Add(cli)
        cli = New cListItem(Support.cGen.FormatNameAsString(Support.cEnum.FormatName.FirstNames_LastName), Support.cEnum.FormatName.FirstNames_LastName)
        cbox.Items.Add(cli)
        cli = New cListItem(Support.cGen.FormatNameAsString(Support.cEnum.FormatName.FreeFormattedName), Support.cEnum.FormatName.FreeFormattedName)
        cbox.Items.Add(cli)
        cli = New cListItem(Support.cGen.FormatNameAsString(Support.cEnum.FormatName.LastNameComma_FirstName), Support.cEnum.FormatName.LastNameComma_FirstName)
        cbox.Items.Add(cli)
        cli = New cListItem("Last First M.", Support.cEnum.FormatName.LastFirstInitial)
        cbox.Items.Add(cli)
        cli = New cListItem(Support.cGen.FormatNameAsString(Support.cEnum.FormatName.Initials_LastName), Support.cEnum.FormatName.Initials_LastName)
        cbox.Items.Add(cli)
        cli = New cListItem(Support.cGen.FormatNameAsString(Support.cEnum.FormatName.LastNameComma_space_FirstName), Support.cEnum.FormatName.LastNameComma_space_FirstName)
        cbox.Items.Add(cli)
        cli = New cListItem(Support.cGen.FormatNameAsString(Support.cEnum.FormatName.Lastname), Support.cEnum.FormatName.Lastname)
        cbox.Items.Add(cli)

    End Sub

#End Region 

#End Region 

End Class
End Namespace
