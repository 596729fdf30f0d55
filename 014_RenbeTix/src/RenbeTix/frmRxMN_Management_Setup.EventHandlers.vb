Namespace RenbeTix
Partial Public Class frmRxMN_Management_Setup
  Inherits System.Windows.Forms.Form

#Region "Event Handlers"

#Region "Custom"
  Private Sub OnSaveClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
    Dim oItm As clsRpItem
    Dim sMsg As String
    Dim bFlag As Boolean

    If Not chkActive.Checked And Not chkInactive.Checked Then
      sMsg = ("You have elected not to include either active or inactive employees.  " & _
                   "This will result in a blank report.  Is that what you want?")
      ' Button2 makes No the default, so pressing Enter keeps the dialog open.
      If MessageBox.Show(sMsg, "Blank Report", MessageBoxButtons.YesNo, _
                         MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) _
                         = Windows.Forms.DialogResult.No Then Return
    End If

    '_____Check for report items that are located outside the column limits.
    bFlag = False
    For Each oItm In _reportItems._rpItems
      ' ColNumber is zero-based. With 5 columns the valid columns are 0 to 4, so any live item
      ' above 4 lies outside the limit. Cancelled items are ignored.
      If oItm.ColNumber > Convert.ToInt32(nudColumns.Value) - 1 _
      AndAlso Not oItm.Status = Support.cEnum.Status.Cancel Then
        bFlag = True
        Exit For
      End If
    Next

    If bFlag Then
      sMsg = ("Some report items are located outside the column limit.  " & _
              "These items must either be deleted or moved to " & _
              "locations inside the limits.  Do you want to delete these items?")
      If MessageBox.Show(sMsg, "Invalid Item Location", MessageBoxButtons.YesNo, _
                           MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) _
                           = Windows.Forms.DialogResult.No Then Return
      ' The cancelled items marked here stay in the list and are still passed to Save below.
      For Each oItm In _reportItems._rpItems
        If oItm.ColNumber > Convert.ToInt32(nudColumns.Value) - 1 Then
          oItm.Status = Support.cEnum.Status.Cancel
        End If
      Next
    End If

    '_____Save the report settings
    Reports.ReportPrinterBase.WriteDefaultSetting(_identifier, "Title", txtTitle.Text)
    Reports.ReportPrinterBase.WriteDefaultSetting(_identifier, "Button", txtButton.Text)
    Reports.ReportPrinterBase.WriteDefaultSetting(_identifier, "Columns Per Page", CStr(nudColumns.Value))
    ' cboSort must have a selected cListItem. DirectCast of an empty selection yields Nothing, and
    ' reading Id then throws.
    Reports.ReportPrinterBase.WriteDefaultSetting(_identifier, "Sort Item", CStr(DirectCast(cboSort.SelectedItem, cListItem).Id))
    Reports.ReportPrinterBase.WriteDefaultSetting(_identifier, "Sort Family", CStr(DirectCast(cboSort.SelectedItem, cListItem).IdAux))
    Reports.ReportPrinterBase.WriteDefaultSetting(_identifier, "Include Active", CStr(chkActive.Checked))
    Reports.ReportPrinterBase.WriteDefaultSetting(_identifier, "Include Inactive", CStr(chkInactive.Checked))
    Reports.ReportPrinterBase.WriteDefaultSetting(_identifier, "Terminated This Year", CStr(chkTerminated.Checked))

    '_____Save the report item objects
    For Each oItm In _reportItems._rpItems
      ' Every item is saved, including cancelled ones, so Save receives each item's status rather
      ' than a filtered list.
      oItm.Save(Reports.AppState.Session.Co.Cmd.Connection)
    Next

    DialogResult = Windows.Forms.DialogResult.OK
    Me.Close()

  End Sub

  Private Sub RemoveAllItems(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click
    Dim oItm As clsRpItem

    '_____Set the status of all items to cancel
    For Each oItm In _reportItems._rpItems
      oItm.Status = Support.cEnum.Status.Cancel
    Next

    RefreshDropBoxes()

  End Sub

  Private Sub OnCancelClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    DialogResult = Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub OnHelpButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    ShowHelpTopic()
  End Sub

  Private Sub OnHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
    ' Marking it handled stops the request passing on to parent controls, so the topic opens once.
    hlpevent.Handled = True
    ShowHelpTopic()
  End Sub

  Private Sub ShowHelpTopic()
    Support.cGen.ShowHelpTopic(CType(Reports.AppState.MainForm, Form), "RpMN_Setup")
  End Sub

#End Region

#Region "Drag Box"
  Private Sub OnListBoxMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles lstLv.MouseDown, lstDed.MouseDown, lstInc.MouseDown, lstMan.MouseDown

    Dim iIndex As Integer
    Dim oDob As DataObject

    Dim oLst As ListBox = DirectCast(sender, ListBox)

    '_____Get the item index
    With oLst
      iIndex = .IndexFromPoint(New Point(e.X, e.Y))
    End With

    ' IndexFromPoint returns -1 when the click is not on an item. Nothing is dragged then.
    If iIndex < 0 Then Return

    '_____Select the item
    oLst.SetSelected(iIndex, True)

    '_____Increment and assign an index
    _dragIndex += 1

    '_____Get the item
    Dim oRpItm As clsRpItem = DirectCast(oLst.Items(iIndex), clsRpItem)

    '_____Place an rp object into a data object
    Dim oRpTemp = New clsRpItem()
    oRpTemp.Abbreviation = oRpItm.Abbreviation
    oRpTemp.Family = oRpItm.Family
    oRpTemp.IdItem = oRpItm.IdItem

    oRpTemp.RpIdentifier = _identifier
    oRpTemp.Index = _dragIndex
    ' The copy starts cancelled. It only goes live when a drop box accepts it and sets Update.
    oRpTemp.Status = Support.cEnum.Status.Cancel
    oDob = New DataObject(_itemFormat.Name, oRpTemp)

    ' DoDragDrop returns only when the drag ends, so the drop handler has already run by the time
    ' this method finishes.
    oLst.DoDragDrop(oDob, DragDropEffects.Copy)

  End Sub

  Private Sub OnDropBoxDragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
        Handles DropSlot00.DragDrop, DropSlot01.DragDrop, DropSlot02.DragDrop, DropSlot03.DragDrop, DropSlot04.DragDrop, _
        DropSlot05.DragDrop, DropSlot06.DragDrop, DropSlot07.DragDrop, DropSlot08.DragDrop, DropSlot09.DragDrop, _
        DropSlot10.DragDrop, DropSlot11.DragDrop, DropSlot12.DragDrop, DropSlot13.DragDrop, DropSlot14.DragDrop, _
        DropSlot15.DragDrop, DropBox16.DragDrop, DropBox17.DragDrop, DropBox18.DragDrop, DropBox19.DragDrop, _
        DropBox20.DragDrop, DropBox21.DragDrop, DropBox22.DragDrop, DropBox23.DragDrop, DropBox24.DragDrop, _
        DropBox25.DragDrop, DropBox26.DragDrop, DropBox27.DragDrop, DropBox28.DragDrop, DropBox29.DragDrop, _
        DropBox30.DragDrop, DropBox31.DragDrop, DropBox32.DragDrop, DropBox33.DragDrop, DropBox34.DragDrop, _
        DropBox35.DragDrop

    Dim oDrop As New clsRpItem
    Dim oDropControl As RenbeTix.Controls.DropBox

    oDropControl = DirectCast(sender, RenbeTix.Controls.DropBox)

    '_____Set the status of the original item as canceled
    For Each oDrop In _reportItems._rpItems
      ' Cancels whichever item the target box holds now, matched by Index, so a drop replaces the
      ' slot's item rather than stacking a second one on it.
      If oDrop.Index = oDropControl.RpItem.Index Then oDrop.Status = Support.cEnum.Status.Cancel : Exit For
    Next

    '_____Get the new item
    oDrop = DirectCast(e.Data.GetData(_itemFormat.Name), clsRpItem)

    '_____Pass property values to a new object
    oDrop.LinNumber = oDropControl.LinNumber
    oDrop.ColNumber = oDropControl.ColNumber
    ' The copy from the drag source arrives with status Cancel. Only here does it become Update,
    ' which is the status RefreshDropBoxes shows and the out-of-range check counts.
    oDrop.Status = Support.cEnum.Status.Update
    oDrop.RpIdentifier = _identifier

    '_____Add the new item to the report
    _reportItems._rpItems.Add(oDrop)

    '_____Update the status of all drop boxes
    RefreshDropBoxes()

  End Sub

  Private Sub OnDropBoxDragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
      Handles DropSlot00.DragEnter, DropSlot01.DragEnter, DropSlot02.DragEnter, DropSlot03.DragEnter, DropSlot04.DragEnter, _
      DropSlot05.DragEnter, DropSlot06.DragEnter, DropSlot07.DragEnter, DropSlot08.DragEnter, DropSlot09.DragEnter, _
      DropSlot10.DragEnter, DropSlot11.DragEnter, DropSlot12.DragEnter, DropSlot13.DragEnter, DropSlot14.DragEnter, _
      DropSlot15.DragEnter, DropBox16.DragEnter, DropBox17.DragEnter, DropBox18.DragEnter, DropBox19.DragEnter, _
      DropBox20.DragEnter, DropBox21.DragEnter, DropBox22.DragEnter, DropBox23.DragEnter, DropBox24.DragEnter, _
      DropBox25.DragEnter, DropBox26.DragEnter, DropBox27.DragEnter, DropBox28.DragEnter, DropBox29.DragEnter, _
      DropBox30.DragEnter, DropBox31.DragEnter, DropBox32.DragEnter, DropBox33.DragEnter, DropBox34.DragEnter, _
      DropBox35.DragEnter

    If e.Data.GetDataPresent(_itemFormat.Name) Then
      e.Effect = DragDropEffects.Copy
    Else
      e.Effect = DragDropEffects.None
    End If

  End Sub

  Private Sub OnDropBoxMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles DropSlot00.MouseDown, DropSlot01.MouseDown, DropSlot02.MouseDown, DropSlot03.MouseDown, DropSlot04.MouseDown, _
    DropSlot05.MouseDown, DropSlot06.MouseDown, DropSlot07.MouseDown, DropSlot08.MouseDown, DropSlot09.MouseDown, _
    DropSlot10.MouseDown, DropSlot11.MouseDown, DropSlot12.MouseDown, DropSlot13.MouseDown, DropSlot14.MouseDown, _
    DropSlot15.MouseDown, DropBox16.MouseDown, DropBox17.MouseDown, DropBox18.MouseDown, DropBox19.MouseDown, _
    DropBox20.MouseDown, DropBox21.MouseDown, DropBox22.MouseDown, DropBox23.MouseDown, DropBox24.MouseDown, _
    DropBox25.MouseDown, DropBox26.MouseDown, DropBox27.MouseDown, DropBox28.MouseDown, DropBox29.MouseDown, _
    DropBox30.MouseDown, DropBox31.MouseDown, DropBox32.MouseDown, DropBox33.MouseDown, DropBox34.MouseDown, _
    DropBox35.MouseDown

    Dim oDob As DataObject
    Dim oObj As RenbeTix.Controls.DropBox = DirectCast(sender, RenbeTix.Controls.DropBox)
    _dragIndex += 1

    Dim oItm As clsRpItem

    '_____Only a box that holds a report item can be dragged from
    If Not _reportItems._rpItems.Contains(oObj.RpItem) Then Return

    '_____Copy the item held by the drop box
    Dim oRpTemp As New clsRpItem()
    oRpTemp.Family = oObj.RpItem.Family
    oRpTemp.IdItem = oObj.RpItem.IdItem
    oRpTemp.Title = oObj.RpItem.Title
    oRpTemp.Abbreviation = oObj.RpItem.Abbreviation
    oRpTemp.RpIdentifier = _identifier
    oRpTemp.Index = _dragIndex
    oRpTemp.Status = Support.cEnum.Status.Cancel

    '_____Set the status of the original item as canceled
    For Each oItm In _reportItems._rpItems
      ' The original is cancelled and the box emptied before the drag starts. If the copy is
      ' dropped nowhere, the item stays cancelled, so dragging out of a box removes it.
      If oItm.Index = oObj.RpItem.Index Then oItm.Status = Support.cEnum.Status.Cancel : Exit For
    Next

    '_____Empty the drop box
    oObj.RpItem = New clsRpItem()

    oDob = New DataObject(_itemFormat.Name, oRpTemp)
    oObj.DoDragDrop(oDob, DragDropEffects.Copy)

  End Sub
#End Region

#Region "Scroll Bar"

  Private Sub ApplyColumnColors()
    Dim iNoCols As Integer
    Dim bColumns(35) As Boolean
    Dim iCount As Integer
    Dim cBack(35) As Color

    '_____Wait for the form to load completely
    If Not _formInitialized Then Return

    '_____Find (-1) the number of columns
    iNoCols = Convert.ToInt32(nudColumns.Value) - 1

    '_____Make each column active
    For iCount = 0 To 35
      ' There are 36 slots, 0 to 35. Slots beyond the column count get the Control colour and
      ' refuse drops, so items cannot be placed outside the limit.
      If iCount <= iNoCols Then
        bColumns(iCount) = True
        cBack(iCount) = Color.FromKnownColor(KnownColor.Window)
      Else
        bColumns(iCount) = False
        cBack(iCount) = Color.FromKnownColor(KnownColor.Control)
      End If
    Next

    '_____Set the color and edit properties
    DropSlot00.BackColor = cBack(0) : DropSlot00.AllowDrop = bColumns(0)
    DropSlot01.BackColor = cBack(1) : DropSlot01.AllowDrop = bColumns(1)
    DropSlot02.BackColor = cBack(2) : DropSlot02.AllowDrop = bColumns(2)
    DropSlot03.BackColor = cBack(3) : DropSlot03.AllowDrop = bColumns(3)
    DropSlot04.BackColor = cBack(4) : DropSlot04.AllowDrop = bColumns(4)
    DropSlot05.BackColor = cBack(5) : DropSlot05.AllowDrop = bColumns(5)
    DropSlot06.BackColor = cBack(6) : DropSlot06.AllowDrop = bColumns(6)
    DropSlot07.BackColor = cBack(7) : DropSlot07.AllowDrop = bColumns(7)
    DropSlot08.BackColor = cBack(8) : DropSlot08.AllowDrop = bColumns(8)
    DropSlot09.BackColor = cBack(9) : DropSlot09.AllowDrop = bColumns(9)
    DropSlot10.BackColor = cBack(10) : DropSlot10.AllowDrop = bColumns(10)
    DropSlot11.BackColor = cBack(11) : DropSlot11.AllowDrop = bColumns(11)
    DropSlot12.BackColor = cBack(12) : DropSlot12.AllowDrop = bColumns(12)
    DropSlot13.BackColor = cBack(13) : DropSlot13.AllowDrop = bColumns(13)
    DropSlot14.BackColor = cBack(14) : DropSlot14.AllowDrop = bColumns(14)
    DropSlot15.BackColor = cBack(15) : DropSlot15.AllowDrop = bColumns(15)
    DropBox16.BackColor = cBack(16) : DropBox16.AllowDrop = bColumns(16)
    DropBox17.BackColor = cBack(17) : DropBox17.AllowDrop = bColumns(17)
    DropBox18.BackColor = cBack(18) : DropBox18.AllowDrop = bColumns(18)
    DropBox19.BackColor = cBack(19) : DropBox19.AllowDrop = bColumns(19)
    DropBox20.BackColor = cBack(20) : DropBox20.AllowDrop = bColumns(20)
    DropBox21.BackColor = cBack(21) : DropBox21.AllowDrop = bColumns(21)
    DropBox22.BackColor = cBack(22) : DropBox22.AllowDrop = bColumns(22)
    DropBox23.BackColor = cBack(23) : DropBox23.AllowDrop = bColumns(23)
    DropBox24.BackColor = cBack(24) : DropBox24.AllowDrop = bColumns(24)
    DropBox25.BackColor = cBack(25) : DropBox25.AllowDrop = bColumns(25)
    DropBox26.BackColor = cBack(26) : DropBox26.AllowDrop = bColumns(26)
    DropBox27.BackColor = cBack(27) : DropBox27.AllowDrop = bColumns(27)
    DropBox28.BackColor = cBack(28) : DropBox28.AllowDrop = bColumns(28)
    DropBox29.BackColor = cBack(29) : DropBox29.AllowDrop = bColumns(29)
    DropBox30.BackColor = cBack(30) : DropBox30.AllowDrop = bColumns(30)
    DropBox31.BackColor = cBack(31) : DropBox31.AllowDrop = bColumns(31)
    DropBox32.BackColor = cBack(32) : DropBox32.AllowDrop = bColumns(32)
    DropBox33.BackColor = cBack(33) : DropBox33.AllowDrop = bColumns(33)
    DropBox34.BackColor = cBack(34) : DropBox34.AllowDrop = bColumns(34)
    DropBox35.BackColor = cBack(35) : DropBox35.AllowDrop = bColumns(35)


  End Sub

  Private Sub RefreshDropBoxes()
    Dim oCtl As Control
    Dim oItm As clsRpItem

    '_____Set to nothing and cancel the ones that have been deleted.
    For Each oCtl In pnlIn.Controls
      If TypeOf oCtl Is RenbeTix.Controls.DropBox Then
        DirectCast(oCtl, RenbeTix.Controls.DropBox).RpItem = New clsRpItem()
      End If
    Next

    ' Boxes are matched on ColNumber alone. Items are visited in list order, so a later Update
    ' item for the same column replaces an earlier one in the box.
    For Each oItm In _reportItems._rpItems
      If oItm.Status = Support.cEnum.Status.Update Then
        For Each oCtl In pnlIn.Controls
          If TypeOf oCtl Is RenbeTix.Controls.DropBox Then
            If DirectCast(oCtl, RenbeTix.Controls.DropBox).ColNumber = oItm.ColNumber Then _
                        DirectCast(oCtl, RenbeTix.Controls.DropBox).RpItem = oItm
          End If
        Next
      End If
    Next
  End Sub
#End Region

  Private Sub ShowFixedLayout()
    btnLeft.Visible = False
    rptLeft.Visible = False
    btnRight.Visible = False
    rptRight.Visible = False
    pnlOut.Left = pnlSizeFixed.Left
    pnlOut.Width = pnlSizeFixed.Width
    pnlOut.BorderStyle = BorderStyle.None
    pnlIn.Left = 0
    lblHeading.Left = pnlSizeFixed.Left
  End Sub

  Private Sub ShowScrollLayout()
    Dim iLeft As Integer
    Dim iColInc As Integer

    '_____Find column increment.  Assumes first two column have the same width
    iColInc = DropSlot01.Left - DropSlot00.Left

    '_____Show view buttons
    btnLeft.Visible = True
    rptLeft.Visible = True
    btnRight.Visible = True
    rptRight.Visible = True

    '_____Show the view
    pnlOut.Left = pnlSizeScroll.Left
    pnlOut.Width = pnlSizeScroll.Width
    pnlOut.BorderStyle = BorderStyle.FixedSingle

    '_____The column maximum
    iLeft = Convert.ToInt32(nudColumns.Value)

    '_____The pnlIn.Left position when the last column is all the way to the right
    iLeft = (-1 * iColInc) * iLeft + iColInc * 7

    '_____Move the inner panel
    Do While pnlIn.Left < iLeft
      ScrollRightAnimated()
    Loop

    lblHeading.Left = pnlSizeScroll.Left


  End Sub

  ''' <summary>
  ''' Moves back one column toward 0 per click, not straight to 0. The jump to 0 is
  ''' ResetPanelPosition.
  ''' </summary>
  Private Sub ResetScrollPosition() Handles rptLeft.Click
    '_____The inner panel can never go right.
    '_____If it has moved, take it back to zero. 
    Dim iLeft As Integer

    '_____Get the position of the inner panel
    iLeft = pnlIn.Left

    '_____Slide to zero if iLeft is not zero
    If iLeft <> 0 Then ScrollRightAnimated()

    '_____If the inner panel is still positive, take it back to zero.
    '_____Should never happen, but covers the cases.
    If pnlIn.Left > 0 Then pnlIn.Left = 0

  End Sub

  Private Sub ScrollLeftAnimated()
    Dim iColInc As Integer
    Dim iColMax As Single
    Dim fPosition As Single

    '_____Find column increment.  Assumes first two column have the same width
    iColInc = DropSlot01.Left - DropSlot00.Left

    '_____Find the new position
    iColMax = pnlIn.Left - iColInc

    '_____Slide the inner panel back to the end.
    For fPosition = pnlIn.Left To iColMax Step (-0.001)
      pnlIn.Left = CInt(fPosition)
    Next


  End Sub

  ''' <summary>
  ''' Jumps straight to the end with no animation, using the same end formula as ShowScrollLayout.
  ''' </summary>
  Private Sub MovePanelToEnd(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRight.Click
    '_____Set the inner panel all the way to the right.
    Dim iColInc As Integer
    Dim iLeft As Integer

    '_____Find column increment.  Assumes first two column have the same width
    iColInc = DropSlot01.Left - DropSlot00.Left

    '_____The column maximum
    iLeft = Convert.ToInt32(nudColumns.Value)

    '_____The pnlIn.Left position when the last column is all the way to the right
    iLeft = (-1 * iColInc) * iLeft + iColInc * 7

    '_____Move the inner panel
    pnlIn.Left = iLeft
  End Sub

  ''' <summary>
  ''' Moves one column toward the end per click. The clamp below stops it at the lowest allowed
  ''' Left.
  ''' </summary>
  Private Sub ClampPanelPosition() Handles rptRight.Click
    '_____This button slides the view to the left
    Dim iColInc As Integer
    Dim iLeft As Integer

    '_____Find column increment.  Assumes first two column have the same width
    iColInc = DropSlot01.Left - DropSlot00.Left

    '_____Get the number of columns
    iLeft = Convert.ToInt32(nudColumns.Value)

    '_____Get the lowest value the inner panel can have
    iLeft = (-1 * iColInc) * iLeft + iColInc * 7

    '_____If the panel is not already at the end, move it to the end.
    If pnlIn.Left <> iLeft Then ScrollLeftAnimated()

    '_____If it has moved beyond the end, take it to the end.
    '_____Should never happen, but covers the cases.
    If pnlIn.Left < iLeft Then pnlIn.Left = iLeft

  End Sub

  Private Sub ResetPanelPosition(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeft.Click
    '_____Set the inner panel all the way to the left.
    '_____This is pnlIn.Left = 0
    pnlIn.Left = 0
  End Sub

  Private Sub ScrollRightAnimated()
    Dim iColInc As Integer
    Dim iColMax As Single
    Dim fPosition As Single

    '_____Find column increment.  Assumes first two column have the same width
    iColInc = DropSlot01.Left - DropSlot00.Left

    '_____Find the new position
    iColMax = pnlIn.Left + iColInc

    '_____Slide the inner panel back to the beginning.
    For fPosition = pnlIn.Left To iColMax Step (0.001)
      pnlIn.Left = CInt(fPosition)
    Next

  End Sub

  Private Sub OnKeyPressTabOnEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTitle.KeyPress, _
                                                                                      txtButton.KeyPress, _
                                                                                      chkActive.KeyPress, _
                                                                                      chkInactive.KeyPress, _
                                                                                      nudColumns.KeyPress, _
                                                                                      cboSort.KeyPress, _
                                                                                      lstInc.KeyPress, _
                                                                                      lstDed.KeyPress, _
                                                                                      lstLv.KeyPress, _
                                                                                      lstMan.KeyPress

    ' Character 13 is Enter. And evaluates both sides, so the user setting is read on every key
    ' press.
    If Convert.ToInt32(e.KeyChar) = 13 And Reports.AppState.User.Setting_TabOnEnter Then
      Support.cGen.SendTab()
      ' Handled stops the Enter character reaching the control after the tab has been sent.
      e.Handled = True
    End If
  End Sub

  Private Sub OnTextBoxValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
                        Handles txtTitle.Validating, txtButton.Validating
    '_____Automatically convert words to proper nouns

    If Reports.AppState.User.Setting_AutoCapitals Then DirectCast(sender, TextBox).Text = Support.cGen.ProperNoun(DirectCast(sender, TextBox).Text)
  End Sub

  Private Sub OnColumnsChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudColumns.ValueChanged
    ' Up to 8 columns fit without scrolling. More switch to the scrolling view with the arrow
    ' buttons.
    If nudColumns.Value <= 8 Then
      ShowFixedLayout()
    Else
      ShowScrollLayout()
    End If

    ' Runs after the layout change so slot colours and drop rights follow the new column count.
    ApplyColumnColors()

  End Sub

  Private Sub OpenNewHireForm(sender As Object, e As EventArgs) Handles btnNewHire.Click
    Dim frmHR As frmRxMN_Management_Setup_NewHire
    frmHR = New frmRxMN_Management_Setup_NewHire
    frmHR.ShowDialog()
    frmHR.Dispose()
  End Sub

#End Region

End Class
End Namespace
