' Lets the user lay out the columns of the payroll batch setup report by dragging items onto a row
' of twelve column boxes. On load it reads the saved layout items for this report into rpItems. It
' fills eight source lists with income, leave, tax and deduction entries from the company tables,
' and shows each active item in the box whose column number matches. Dragging from a list drops a
' fresh copy of the item; dragging from a box marks that box's item deleted and makes it active
' again wherever it lands, so every edit is a status change on rpItems rather than a removal. OK
' saves every item in rpItems through the company connection, and Cancel closes without saving,
' which discards the in-memory edits.
#Region "Imports Lines"
Imports System.Data.OleDb
Imports RenbeTix.Support
#End Region

Namespace RenbeTix

Partial Public Class frmPyBatchSet

  ''' <summary>
  ''' Counter for the Index given to items dragged out of the source lists. Load sets it to 100 and
  ''' each list drag adds one first, so new items get 101, 102 and so on; box handlers find a box's
  ''' item by matching this Index.
  ''' </summary>
  Private dragIndex As Integer
  ''' <summary>
  ''' DataFormats.GetFormat registers this name if it is not already known. Every drag source uses
  ''' its Name as the DataObject key, and every drop target checks for it, so the name must stay the
  ''' same in all of them.
  ''' </summary>
  Private rpItemFormat As System.Windows.Forms.DataFormats.Format = DataFormats.GetFormat("RpItemFormat")

  ''' <summary>
  ''' Working layout for this report. It holds the loaded items plus every item dropped since load.
  ''' Items are never removed, only flagged Deleted or Active, so OK can save every flag change.
  ''' </summary>
  Private rpItems As ArrayList = New ArrayList

  Public Sub New()
    InitializeComponent()
  End Sub

#Region "Form Events"

  Private Sub frmPaybatchmode_Closing(ByVal sender As System.Object, _
                                      ByVal e As System.ComponentModel.CancelEventArgs) _
                                      Handles MyBase.Closing
    ' Runs on every close path, OK and Cancel alike, and pops the top entry of the shared form
    ' stack.
    Reports.AppState.FormStack.Pop()

  End Sub

  Private Sub btnCancel_Click(ByVal sender As Object, _
                              ByVal e As System.EventArgs) _
                              Handles btnCancel.Click

    ' Nothing has been saved at this point, so closing here drops all edits made to rpItems.
    Me.DialogResult = Windows.Forms.DialogResult.Cancel
    Me.Close()

  End Sub

  '**********************************************************************
  ' FORM LOAD ROUTINE *
  '**********************************************************************
  Private Sub frmPaybatchmode_Load(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) _
                                   Handles MyBase.Load
    ' The order matters: first the saved layout, then the column count, then the four source
    ' queries, then removal of duplicate columns, and only then PopulateLayout, which needs the
    ' cleaned rpItems.
    Dim rd As OleDbDataReader
    Dim rpi As clsRpItem
    Dim incRate As clsRpItem
    Dim lvEarn As clsRpItem
    Dim lvUsed As clsRpItem
    Dim taxRate As clsRpItem
    Dim dedRate As clsRpItem
    Dim col As Integer
    Dim col1 As Integer

    ' Use Wait cursor 
    Cursor.Current = Cursors.WaitCursor

    ' Load the current printing layout from the database 
    rpItems = Reports.ReportItemBase.LoadRpItems(cEnum.RpIdentifier.PayrollBatchSetup, True)

    ' The column count is derived from the highest active column. For example, active items at
    ' columns 0 to 7 give maxCol 7 and a request for 8 columns; with no active items the request
    ' is 0.
    Dim maxCol As Integer = -1
    For Each rpi In rpItems
      If rpi.Status = cSys.Active AndAlso rpi.ColNumber > maxCol Then maxCol = rpi.ColNumber
    Next
    ' The value is capped at the spinner's Maximum. Changing Value raises ValueChanged, which
    ' enables or disables the drop boxes through ConfigureLayoutControls.
    nudColumns.Value = Math.Min(maxCol + 1, Convert.ToInt32(nudColumns.Maximum))

    ' All four queries reuse the one shared company command. Each reader is closed before the next
    ' ExecuteReader call on that command.
    Reports.AppState.Session.Co.Cmd.CommandText = "SELECT Id, Title, Abbreviation, Calculation FROM " & _
                                "aCoInc WHERE Status = " & cSys.Active & " ORDER BY " & _
                                "ListPosition"

    rd = Reports.AppState.Session.Co.Cmd.ExecuteReader()

    lstInc.Items.Clear()
    lstInc.DisplayMember = "Title"

    lstIncRate.Items.Clear()
    lstIncRate.DisplayMember = "Title"

    ' ************************************************************************************************
    ' ** Collect company income codes and add the codes to the drop lists                          **
    ' ************************************************************************************************
    While rd.Read()
      rpi = New clsRpItem()
      rpi.Title = rd("Title")

      ' The Calculation code picks the second header line and the family. Codes 1, 7 and 8 give
      ' Hours, 2 gives Pieces and 6 gives Sales, all as Income; any other code gives Amount with
      ' the IncomeAmount family.
      Select Case rd("Calculation")
        Case 1, 7, 8
          ' CR LF splits the abbreviation into two header lines, for example the abbreviation,
          ' then Hours beneath it.
          rpi.Abbreviation = rd("Abbreviation") & Chr(13) & Chr(10) & "Hours"
          rpi.Family = cEnum.RpItemFamily.Income
        Case 2
          rpi.Abbreviation = rd("Abbreviation") & Chr(13) & Chr(10) & "Pieces"
          rpi.Family = cEnum.RpItemFamily.Income
        Case 6
          rpi.Abbreviation = rd("Abbreviation") & Chr(13) & Chr(10) & "Sales"
          rpi.Family = cEnum.RpItemFamily.Income
        Case Else
          rpi.Abbreviation = rd("Abbreviation") & Chr(13) & Chr(10) & "Amount"
          rpi.Family = cEnum.RpItemFamily.IncomeAmount
      End Select

      rpi.IdItem = CType(rd("Id"), Short)
      lstInc.Items.Add(rpi)

      ' Each income code also yields a separate Rate entry with the same IdItem, so one income can
      ' fill two columns, one for its quantity and one for its rate.
      incRate = New clsRpItem()
      incRate.Title = rd("Title")
      incRate.Abbreviation = rd("Abbreviation") & Chr(13) & Chr(10) & "Rate"
      incRate.Family = cEnum.RpItemFamily.IncomeRate
      incRate.IdItem = CType(rd("Id"), Short)
      lstIncRate.Items.Add(incRate)
    End While
    rd.Close()

    ' Leave records with RecordType 1 are left out. Every other active leave type yields two
    ' entries, Earned and Used.
    Reports.AppState.Session.Co.Cmd.CommandText = "SELECT Id, Title, Abbreviation FROM " & _
                                "aCoLv WHERE Status = " & cSys.Active & _
                                " AND RecordType <> " & 1 & _
                                " ORDER BY ListPosition"

    rd = Reports.AppState.Session.Co.Cmd.ExecuteReader()

    lstLvEarn.Items.Clear()
    lstLvEarn.DisplayMember = "Title"

    lstLvUsed.Items.Clear()
    lstLvUsed.DisplayMember = "Title"

    ' *****************************************************************************************   
    ' ** Collect company leave types and add to the drop lists                                **
    ' *****************************************************************************************
    While rd.Read()

      ' Leave Earned
      lvEarn = New clsRpItem()
      lvEarn.IdItem = rd("Id")
      lvEarn.Title = rd("Title") & " Earned"
      lvEarn.Abbreviation = rd("Abbreviation") & Chr(13) & Chr(10) & "Earned"
      lvEarn.Family = cEnum.RpItemFamily.LeaveEarned
      lstLvEarn.Items.Add(lvEarn)

      ' Leave Used
      lvUsed = New clsRpItem()
      lvUsed.IdItem = rd("Id")
      lvUsed.Title = rd("Title") & " Used"
      lvUsed.Abbreviation = rd("Abbreviation") & Chr(13) & Chr(10) & "Used"
      lvUsed.Family = cEnum.RpItemFamily.LeaveUsed

      lstLvUsed.Items.Add(lvUsed)
    End While
    rd.Close()

    ' Deductions are split by TaxDed: this query takes the value 1 into the tax lists, and the
    ' next one takes 2 into the deduction lists.
    Reports.AppState.Session.Co.Cmd.CommandText = "SELECT Id, Title, Abbreviation, Calculation FROM " & _
                                "aCoDed WHERE TaxDed = " & 1 & _
                                " AND Status = " & cSys.Active & " ORDER BY ListPosition"

    rd = Reports.AppState.Session.Co.Cmd.ExecuteReader()

    lstTax.Items.Clear()
    lstTax.DisplayMember = "Title"

    lstTaxRate.Items.Clear()
    lstTaxRate.DisplayMember = "Title"

    ' *****************************************************************************************
    ' ** Collect tax deductions type and add to the drop lists                                 **
    ' *****************************************************************************************
    While rd.Read()
      'Taxes
      rpi = New clsRpItem()
      rpi.Title = rd("Title")
      ' Tax and deduction entries keep the bare abbreviation; only their Rate twins get a second
      ' header line.
      rpi.Abbreviation = rd("Abbreviation")
      rpi.Family = cEnum.RpItemFamily.Tax

      rpi.IdItem = CType(rd("Id"), Short)
      lstTax.Items.Add(rpi)

      'Tax Rate
      taxRate = New clsRpItem()
      taxRate.Title = rd("Title")
      taxRate.Abbreviation = rd("Abbreviation") & Chr(13) & Chr(10) & "Rate"
      taxRate.Family = cEnum.RpItemFamily.TaxRate
      taxRate.IdItem = CType(rd("Id"), Short)
      lstTaxRate.Items.Add(taxRate)
    End While
    rd.Close()

    Reports.AppState.Session.Co.Cmd.CommandText = "SELECT Id, Title, Abbreviation, Calculation FROM " & _
                                "aCoDed WHERE TaxDed = " & 2 & _
                                " AND Status = " & cSys.Active & " ORDER BY ListPosition"

    rd = Reports.AppState.Session.Co.Cmd.ExecuteReader

    lstDed.Items.Clear()
    lstDed.DisplayMember = "Title"

    lstDedRate.Items.Clear()
    lstDedRate.DisplayMember = "Title"

    '***********************************************************************
    ' ** Collect deductions and add to the drop lists                      *
    '***********************************************************************
    While rd.Read()
      'Deductions
      rpi = New clsRpItem()
      rpi.Title = rd("Title")
      rpi.Abbreviation = rd("Abbreviation")
      rpi.Family = cEnum.RpItemFamily.Deduction
      rpi.IdItem = CType(rd("Id"), Short)
      lstDed.Items.Add(rpi)

      'Deduction Rates
      dedRate = New clsRpItem
      dedRate.Title = rd("Title")
      dedRate.Abbreviation = rd("Abbreviation") & Chr(13) & Chr(10) & "Rate"
      dedRate.Family = cEnum.RpItemFamily.DeductionRate
      dedRate.IdItem = CType(rd("Id"), Short)
      lstDedRate.Items.Add(dedRate)
    End While
    rd.Close()


    ' Ensure we do not try to draw two different things in the same place
    For col = 0 To rpItems.Count - 1
      ' This nested pass leaves at most one active item per column. The first active item in list
      ' order wins, and every other item with the same ColNumber is flagged Deleted, so later
      ' passes skip it. Lines are not compared, only columns.
      rpi = CType(rpItems(col), clsRpItem)

      If rpi.Status = cSys.Active Then
        For col1 = 0 To rpItems.Count - 1
          If col <> col1 Then
            Dim rpx As clsRpItem = CType(rpItems(col1), clsRpItem)
            If rpi.ColNumber = rpx.ColNumber Then
              rpx.Status = cSys.Deleted
              rpItems(col1) = rpx
            End If
          End If
        Next

      End If
    Next

    ' ** Set the current index on the drag and drop control
    dragIndex = 100

    ' Display the current report layout 
    PopulateLayout()

    ' Set the cursor back to the default mode
    Cursor.Current = Cursors.Default

  End Sub
#End Region

#Region "Numeric Control Cursor"

  ''' <summary>
  ''' Enables the first nudColumns.Value boxes and greys out the rest. For example, a value of 5
  ''' gives columns 4, so ColumnDrop0 to ColumnDrop4 accept drops with the Window colour and
  ''' ColumnDrop5 to ColumnDrop11 refuse them with the Control colour.
  ''' </summary>
  Private Sub ConfigureLayoutControls()
    Dim column As Integer
    Dim line As Integer
    Dim controlState(2, 11) As Boolean
    Dim columns As Integer
    Dim lines As Integer
    Dim backColor(2, 11) As System.Drawing.Color

    ' Determine how many lines and columns the printing layout will have 
    columns = Convert.ToInt32(nudColumns.Value) - 1

    ' Configure the user-editable controls 
    For line = 0 To 2
      ' The arrays cover three rows of twelve, but only row 0 is applied to the twelve ColumnDrop
      ' boxes below.
      For column = 0 To 11
        If line <= lines And column <= columns Then
          controlState(line, column) = True
          backColor(line, column) = System.Drawing.Color.FromKnownColor(KnownColor.Window)
        Else
          controlState(line, column) = False   ' Disable the DropBox control 
          backColor(line, column) = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        End If
      Next
    Next

    ColumnDrop0.BackColor = backColor(0, 0)
    ' With AllowDrop off, WinForms raises no DragEnter or DragDrop for the box, so disabled boxes
    ' cannot receive items. Their current contents stay as they are.
    ColumnDrop0.AllowDrop = controlState(0, 0)

    ColumnDrop1.BackColor = backColor(0, 1)
    ColumnDrop1.AllowDrop = controlState(0, 1)

    ColumnDrop2.BackColor = backColor(0, 2)
    ColumnDrop2.AllowDrop = controlState(0, 2)

    ColumnDrop3.BackColor = backColor(0, 3)
    ColumnDrop3.AllowDrop = controlState(0, 3)

    ColumnDrop4.BackColor = backColor(0, 4)
    ColumnDrop4.AllowDrop = controlState(0, 4)

    ColumnDrop5.BackColor = backColor(0, 5)
    ColumnDrop5.AllowDrop = controlState(0, 5)

    ColumnDrop6.BackColor = backColor(0, 6)
    ColumnDrop6.AllowDrop = controlState(0, 6)

    ColumnDrop7.BackColor = backColor(0, 7)
    ColumnDrop7.AllowDrop = controlState(0, 7)

    ColumnDrop8.BackColor = backColor(0, 8)
    ColumnDrop8.AllowDrop = controlState(0, 8)

    ColumnDrop9.BackColor = backColor(0, 9)
    ColumnDrop9.AllowDrop = controlState(0, 9)

    ColumnDrop10.BackColor = backColor(0, 10)
    ColumnDrop10.AllowDrop = controlState(0, 10)

    ColumnDrop11.BackColor = backColor(0, 11)
    ColumnDrop11.AllowDrop = controlState(0, 11)


  End Sub

#End Region

#Region " Numeric Updown Control Event"

  Private Sub nudColumns_ValueChanged(ByVal sender As Object, _
                                      ByVal e As System.EventArgs) _
                                      Handles nudColumns.ValueChanged

    ' This also runs when Load sets the spinner's initial value, so the boxes match the saved
    ' layout before the form shows.
    ConfigureLayoutControls()

  End Sub

  ''' <summary>
  ''' Redraws the boxes from rpItems. Every DropBox first gets an empty item, then each active item
  ''' is placed in the box whose ColNumber equals its own. Only direct children of the form are
  ''' searched, and if two active items share a column, the later one in rpItems is the one shown.
  ''' </summary>
  Private Sub PopulateLayout()
    Dim ctrl As Control
    Dim rpi As clsRpItem

    ' Clear control contents and set to default 
    For Each ctrl In Me.Controls
      If TypeOf (ctrl) Is RenbeTix.Controls.DropBox Then
        ' The empty item also resets the Index that the box handlers match against, so a cleared
        ' box no longer points at an old item.
        DirectCast(ctrl, RenbeTix.Controls.DropBox).RpItem = New clsRpItem()
      End If
    Next

    ' Now, fill in the controls, as appropriate 
    For Each rpi In rpItems
      If rpi.Status = cSys.Active Then
        For Each ctrl In Me.Controls
          If TypeOf (ctrl) Is RenbeTix.Controls.DropBox Then
            If DirectCast(ctrl, RenbeTix.Controls.DropBox).ColNumber = rpi.ColNumber Then
              DirectCast(ctrl, RenbeTix.Controls.DropBox).RpItem = rpi
            End If
          End If
        Next
      End If
    Next
  End Sub

#End Region

#Region " DropBox Control Drag Events "

  ''' <summary>
  ''' Starts a drag from any of the eight source lists. IndexFromPoint returns -1 when the press is
  ''' not over an item, and then nothing happens.
  ''' </summary>
  Private Sub lstDisplay_MouseDown(ByVal sender As Object, _
                               ByVal e As System.Windows.Forms.MouseEventArgs) _
                               Handles lstLvUsed.MouseDown, lstTaxRate.MouseDown, _
                               lstIncRate.MouseDown, lstLvEarn.MouseDown, _
                               lstTax.MouseDown, lstDedRate.MouseDown, _
                               lstInc.MouseDown, lstDed.MouseDown

    Dim lst As ListBox = CType(sender, ListBox)
    Dim selected As Integer = lst.IndexFromPoint(e.X, e.Y)
    Dim item As clsRpItem
    Dim dobj As DataObject

    ' If one of the items is clicked on then start a dragdrop operation,
    ' sending a copy of the item clicked on
    If selected >= 0 Then
      lst.SetSelected(selected, True)

      ' ** Set the selected item object
      dragIndex += 1
      ' The list entry itself is never dragged, only a new copy, so the same entry can be dropped
      ' into several columns, each time as a distinct item with its own Index.
      item = CType(lst.Items(selected), clsRpItem)

      ' ** Populate the core object 
      Dim rp As New clsRpItem
      rp.Abbreviation = item.Abbreviation
      rp.Family = item.Family
      rp.IdItem = item.IdItem
      rp.RpIdentifier = cEnum.RpIdentifier.PayrollBatchSetup
      rp.Index = dragIndex
      ' The copy starts as Deleted and only DragDropDropBox makes it Active. Title is not copied,
      ' so the boxes show it by abbreviation.
      rp.Status = cSys.Deleted
      ' DoDragDrop below does not return until the drop ends. If the drag is abandoned, the copy
      ' never reaches rpItems.
      dobj = New DataObject(rpItemFormat.Name, rp)

      ' ** And do the drop here 
      lst.DoDragDrop(dobj, DragDropEffects.Copy)
    End If
  End Sub

  ''' <summary>
  ''' Only the twelve ColumnDrop boxes handle this, and only those enabled through AllowDrop in
  ''' ConfigureLayoutControls ever receive it.
  ''' </summary>
  Private Sub DragEnterDropBox(ByVal sender As Object, _
                                  ByVal e As System.Windows.Forms.DragEventArgs) _
                                  Handles ColumnDrop1.DragEnter, ColumnDrop11.DragEnter, _
                                          ColumnDrop10.DragEnter, ColumnDrop9.DragEnter, _
                                          ColumnDrop8.DragEnter, ColumnDrop7.DragEnter, _
                                          ColumnDrop6.DragEnter, ColumnDrop5.DragEnter, _
                                          ColumnDrop4.DragEnter, ColumnDrop3.DragEnter, _
                                          ColumnDrop2.DragEnter, ColumnDrop0.DragEnter

    ' Copy must be among the effects DoDragDrop allows. Both drag sources allow only Copy, so any
    ' other effect here would refuse the drop. Data in any other format is refused.
    If e.Data.GetDataPresent(rpItemFormat.Name) Then
      e.Effect = DragDropEffects.Copy
    Else
      e.Effect = DragDropEffects.None
    End If

  End Sub

  ''' <summary>
  ''' Places a dropped item into the target box. Whatever item the box showed is displaced first by
  ''' matching its Index; an empty box carries the blank item PopulateLayout gave it.
  ''' </summary>
  Private Sub DragDropDropBox(ByVal sender As Object, _
                              ByVal e As System.Windows.Forms.DragEventArgs) _
                              Handles ColumnDrop0.DragDrop, ColumnDrop1.DragDrop, ColumnDrop2.DragDrop, _
                              ColumnDrop3.DragDrop, ColumnDrop4.DragDrop, ColumnDrop5.DragDrop, _
                              ColumnDrop6.DragDrop, ColumnDrop7.DragDrop, ColumnDrop8.DragDrop, _
                              ColumnDrop9.DragDrop, ColumnDrop10.DragDrop, ColumnDrop11.DragDrop

    Dim txt As New clsRpItem
    Dim item As clsRpItem
    Dim target As RenbeTix.Controls.DropBox = CType(sender, RenbeTix.Controls.DropBox)

    '***********************************************************************
    ' ** See if the drop location is already occupied...
    '***********************************************************************
    For Each item In rpItems
      ' Only the first item with a matching Index is flagged, so the rule of one item per Index
      ' must hold for this displacement to be exact.
      If item.Index = target.RpItem.Index Then
        item.Status = cSys.Deleted
        Exit For
      End If
    Next

    '***********************************************************************
    ' ** Load the data from the object that contains it...
    '***********************************************************************
    txt = CType(e.Data.GetData(rpItemFormat.Name), clsRpItem)

    '***********************************************************************
    ' ** Load the target location into the new item...
    '***********************************************************************
    txt.LinNumber = target.LinNumber
    ' The item takes the box's line and column and becomes Active. It is then appended unless
    ' rpItems already contains it, which can be the case for an item dragged from another box by
    ' MoveDropBox.
    txt.ColNumber = target.ColNumber
    txt.Status = cSys.Active
    txt.RpIdentifier = cEnum.RpIdentifier.PayrollBatchSetup

    '***********************************************************************
    ' ** Add the item to the collection...
    '***********************************************************************
    If Not rpItems.Contains(txt) Then rpItems.Add(txt)

    '***********************************************************************
    ' ** Show the change to the User...
    '***********************************************************************
    PopulateLayout()

  End Sub

  ''' <summary>
  ''' Moves an item from one box to another. The pressed box's item is flagged Deleted and the box
  ''' is emptied before the drag; a drop on another enabled box makes it Active at the new column,
  ''' and a drop anywhere else leaves it Deleted, which removes it from the layout.
  ''' </summary>
  Private Sub MoveDropBox(ByVal sender As Object, _
                          ByVal e As System.Windows.Forms.MouseEventArgs) _
                          Handles ColumnDrop1.MouseDown, ColumnDrop11.MouseDown, ColumnDrop10.MouseDown, _
                                  ColumnDrop9.MouseDown, ColumnDrop8.MouseDown, ColumnDrop7.MouseDown, _
                                  ColumnDrop6.MouseDown, ColumnDrop5.MouseDown, ColumnDrop4.MouseDown, _
                                  ColumnDrop3.MouseDown, ColumnDrop2.MouseDown, ColumnDrop0.MouseDown

    Dim target As RenbeTix.Controls.DropBox = CType(sender, RenbeTix.Controls.DropBox)
    Dim t As clsRpItem = Nothing
    Dim dobj As DataObject

    ' After a For Each that ends without Exit For, t holds the last element, not Nothing, so the
    ' Index check below is still needed. t is Nothing only when rpItems is empty.
    For Each t In rpItems
      If t.Index = target.RpItem.Index Then
        ' Mark the item as deleted 
        t.Status = cSys.Deleted
        Exit For
      End If
    Next
    ' A press on an empty box, or on a box whose Index matches no item, starts no drag.
    If t Is Nothing OrElse t.Index <> target.RpItem.Index Then Exit Sub
    ' Clear the source drop box
    target.RpItem = New clsRpItem

    '***********************************************************************
    ' ** Drop the identifier onto the target to move it to a new location...
    '***********************************************************************
    dobj = New DataObject(rpItemFormat.Name, t)
    ' Copy is the only effect offered, which matches the Copy effect that DragEnterDropBox sets on
    ' the targets.
    target.DoDragDrop(dobj, DragDropEffects.Copy)
  End Sub

#End Region

#Region "PayBatchSetup - Public Function Routines "

  ''' <summary>
  ''' Checks that the layout fits the column count, saves every item and closes with OK. Declining
  ''' the prompt returns to the form with nothing saved.
  ''' </summary>
  Private Sub OK_Click(ByVal sender As System.Object, _
                       ByVal e As System.EventArgs) _
                       Handles btnOK.Click

    Dim msg As String = ""
    Dim bInvalid As Boolean = False
    Dim rpi As clsRpItem

    'Ensure the report fits the physical page
    For Each rpi In rpItems
      ' The limit is the highest allowed column index. For example, 6 columns allow ColNumber 0 to
      ' 5, so an item at column 7 fails. The check covers every item in rpItems, whatever its
      ' status.
      If rpi.ColNumber > Convert.ToInt32(nudColumns.Value) - 1 Then
        bInvalid = True
        Exit For
      End If
    Next

    If bInvalid = True Then
      msg = "Some items are located outside the column limit.  " & _
            "These items must either " & _
            "be deleted or moved to locations inside the limits.  Do you want to delete these items?"

      ' Yes, the default button, goes on to flag the out-of-range items Deleted and then saves. No
      ' leaves the form open so the user can move the items.
      If MessageBox.Show(msg, _
                         "Invalid Item Location", _
                         MessageBoxButtons.YesNo, _
                         MessageBoxIcon.Exclamation, _
                         MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
        Exit Sub
      Else
        For Each rpi In rpItems
          If rpi.ColNumber > Convert.ToInt32(nudColumns.Value) - 1 Then
            rpi.Status = cSys.Deleted
          End If
        Next
      End If
    End If

    ' Deleted items are passed to Save as well, along with their Deleted status, together with the
    ' connection of the shared company command.
    For Each rpi In rpItems
      rpi.Save(Reports.AppState.Session.Co.Cmd.Connection)
    Next

    ' After the save, the collection is reloaded from the database for this report before the form
    ' closes.
    rpItems = Reports.ReportItemBase.LoadRpItems(cEnum.RpIdentifier.PayrollBatchSetup, True)
    Me.DialogResult = Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

  Private Sub btnClear_Click(ByVal sender As Object, _
                             ByVal e As System.EventArgs) _
                             Handles btnClear.Click

    ' Set all items in this collection to be deleted 
    Dim rpi As clsRpItem

    ' The items are only flagged here; the database changes when OK saves them, and Cancel after
    ' Clear leaves the stored layout untouched.
    For Each rpi In rpItems
      rpi.Status = cSys.Deleted
    Next rpi

    ' Display the cleared layout 
    PopulateLayout()
  End Sub

#End Region

#Region "MenuStrip"

  Private Sub lnkRpLayout_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkRpLayout.LinkClicked
    Dim mnu As Reports.BatchReport

    ' Opens the report layout editor for the same report identifier that this form edits.
    mnu = New Reports.BatchReport(cEnum.RpIdentifier.PayrollBatchSetup)
    mnu.ShowLayoutEditor(True)

  End Sub

  Private Sub btnHelp_Click(ByVal sender As Object, _
                            ByVal e As System.EventArgs) _
                            Handles btnHelp.Click

    ShowHelp()

  End Sub

  Private Sub frmPayBatchSetup_HelpRequested( _
      ByVal sender As System.Object, _
      ByVal hlpev As System.Windows.Forms.HelpEventArgs) _
      Handles MyBase.HelpRequested

    ' Marking the event handled stops the help request from passing on to parent controls, so only
    ' this form's topic opens.
    hlpev.Handled = True
    ShowHelp()

  End Sub

  Private Sub ShowHelp()
    ' Both the Help button and F1 end here, showing the PyBatchSetup topic over the main form.
    cGen.ShowHelpTopic(Reports.AppState.MainForm, "PyBatchSetup")
  End Sub

#End Region

    ''' <summary>
    ''' The record status values this form's item queries name (cEnum.Status).
    ''' </summary>
    Private Enum cSys
        ''' <summary>
        ''' Comparisons in this form, and the status filters built into its SQL text, use these
        ''' names; their values come from cEnum.Status.
        ''' </summary>
        Active = cEnum.Status.Active
        Deleted = cEnum.Status.Deleted
    End Enum

End Class

End Namespace
