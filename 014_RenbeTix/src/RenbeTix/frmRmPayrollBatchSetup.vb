Option Strict On
Option Explicit On

Imports System.Data.OleDb
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Namespace RenbeTix
Public Class frmRmPayrollBatchSetup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Slots and list entries are matched by Index, so each item created by a drag needs an Index
    ''' no other entry holds. Load sets this to 100 and each drag adds 1 before use, so the first
    ''' new item gets 101.
    ''' </summary>
    Dim zmItemDragged As Integer                                            ' running index given to each newly dragged item
    Dim zmDataFormatObject As DataFormats.Format = DataFormats.GetFormat("RpItemFormat") ' item transfer
    ''' <summary>
    ''' Entries are never taken out of this list; they are marked deleted, and OK saves the whole
    ''' list.
    ''' </summary>
    Dim AzBatchItem As New ArrayList                                        ' items to be saved within the batch setup

    Public Sub New()
        MyBase.New()

        'Required by the Windows Form Designer
        InitializeComponent()

    End Sub

#Region "Control Events"
    ''' <summary>
    ''' Runs on every close path, OK and Cancel included, so the stack is popped once per dialog.
    ''' </summary>
    Private Sub frmRmPayroll_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' remove this form from the form stack
        Reports.AppState.Session.FormStack.Pop()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' The saved column count must convert to an integer between 1 and 12, or assigning it to
    ''' nudColumns throws.
    ''' </summary>
    Private Sub frmRmPayrollBatchSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim DrReader As OleDbDataReader
        Dim RpItem As clsRpItem
        Dim Index As Integer
        Dim SubIndex As Integer
        Dim OuterItem As clsRpItem

        ' show the wait cursor
        Cursor.Current = Cursors.WaitCursor

        ' load the saved number of columns from the master user defaults file, if possible
        nudColumns.Value = CInt(Reports.ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.RmPayroll_Batch, "Remote Batch Columns", "2"))

        ''''''' get the available items

        ' incomes
        Reports.AppState.Session.Co.Cmd.CommandText = "SELECT Id, Title, Abbreviation, Calculation FROM aCoInc WHERE Status = " & Status.Active & " ORDER BY ListPosition"
        DrReader = Reports.AppState.Session.Co.Cmd.ExecuteReader

        ' initialize the collection
        lstInc.Items.Clear()
        lstInc.DisplayMember = "Title"

        ' cycle through each income field to add the row to the list
        While DrReader.Read
            RpItem = New clsRpItem
            RpItem.Title = CType(DrReader("Title"), String)
            RpItem.Abbreviation = CType(DrReader("Abbreviation"), String)
            RpItem.Family = RpItemFamily.Income
            RpItem.IdItem = CType(DrReader("Id"), Int16)
            lstInc.Items.Add(RpItem)

        End While
        ' The shared command's reader is closed before its text is replaced, since OleDb allows
        ' one open reader per connection.
        DrReader.Close()

        ' leaves
        Reports.AppState.Session.Co.Cmd.CommandText = "SELECT Id, Title, Abbreviation FROM aCoLv WHERE Status = " & Status.Active & " AND RecordType <> " & RecordType.Accrual & " ORDER BY ListPosition"
        DrReader = Reports.AppState.Session.Co.Cmd.ExecuteReader

        ' initialize the collection
        lstLvEarn.Items.Clear()
        lstLvEarn.DisplayMember = "Title"
        lstLvUsed.Items.Clear()
        lstLvUsed.DisplayMember = "Title"

        ' cycle through each leave field to add the row to the list
        While DrReader.Read


            ' fill in the 'leaves earned' list
            RpItem = New clsRpItem
            ' Each leave row yields two items with the same IdItem, told apart by Family. A leave
            ' titled X appears as "X Earned" and "X Used".
            RpItem.IdItem = CInt(DrReader("Id"))
            RpItem.Title = CType(DrReader("Title"), String) & " Earned"
            RpItem.Abbreviation = CType(DrReader("Abbreviation"), String) & " Earn"
            RpItem.Family = RpItemFamily.LeaveEarn
            lstLvEarn.Items.Add(RpItem)

            ' fill in the 'leaves used' list
            RpItem = New clsRpItem
            RpItem.IdItem = CInt(DrReader("Id"))
            RpItem.Title = CType(DrReader("Title"), String) & " Used"
            RpItem.Abbreviation = CType(DrReader("Abbreviation"), String) & " Used"
            RpItem.Family = RpItemFamily.LeaveUse
            lstLvUsed.Items.Add(RpItem)

        End While
        DrReader.Close()

        ' deductions
        Reports.AppState.Session.Co.Cmd.CommandText = "SELECT Id, Title, Abbreviation, Calculation FROM aCoDed WHERE Payer = " & Payer.Employee & " AND Status = " & Status.Active & " AND Calculation = " & Calc.GovtMiscTax & " ORDER BY ListPosition"
        ' Only active, employee-paid deductions with the GovtMiscTax calculation are listed, so
        ' every one is given the Tax family.
        DrReader = Reports.AppState.Session.Co.Cmd.ExecuteReader

        ' initialize the collection
        lstDed.Items.Clear()
        lstDed.DisplayMember = "Title"

        ' cycle through each deduction field to add the row to the list
        While DrReader.Read
            RpItem = New clsRpItem
            RpItem.Title = CType(DrReader("Title"), String)
            RpItem.Abbreviation = CType(DrReader("Abbreviation"), String)
            RpItem.Family = RpItemFamily.Tax
            RpItem.IdItem = CType(DrReader("Id"), Int16)
            lstDed.Items.Add(RpItem)

        End While
        DrReader.Close()

        ' extract the setup array
        AzBatchItem = Reports.ReportItemBase.LoadRpItems(cEnum.RpIdentifier.RmPayroll_Batch, True)

        ' if there are duplicate positions recorded, reject the later ones
        For Index = 0 To AzBatchItem.Count - 1
            RpItem = CType(AzBatchItem.Item(Index), clsRpItem)
            ' Only entries that are still active when reached can reject others, so the first
            ' active entry for a column, in list order, wins. Example: if entries 0, 1 and 2 all
            ' sit in column 3, entry 0 stays active and 1 and 2 are marked deleted.
            If RpItem.Status = Status.Active Then

                ' loop through each defined item and set to 'deleted' if a duplicate is found
                For SubIndex = 0 To AzBatchItem.Count - 1
                    If Index <> SubIndex Then
                        OuterItem = CType(AzBatchItem.Item(SubIndex), clsRpItem)
                        ' Only ColNumber is compared. LinNumber is ignored.
                        If RpItem.ColNumber = OuterItem.ColNumber Then
                            OuterItem.Status = Status.Deleted
                            AzBatchItem.Item(SubIndex) = OuterItem
                        End If
                    End If
                Next

            End If
        Next

        ' set the index to an arbitrarily large number, so that the system can handle a reload immediately
        zmItemDragged = 100

        ' refresh the controls on the screen to their original state
        zReloadForm()

        ' reset the cursor
        Cursor.Current = Cursors.Default

    End Sub


    ''' <summary>
    ''' Enables the first nudColumns slots and greys the rest. Example: 4 columns gives ColNumber 3,
    ''' so drp0 to drp3 accept drops with the window colour, while drp4 to drp11 refuse drops and
    ''' show the control colour.
    ''' </summary>
    Private Sub zRedimSetupParameters()

        ' disables/activates drop controls 

        Dim AllowDrop(2, 11) As Boolean
        Dim Index As Integer
        Dim SubIndex As Integer
        Dim ColNumber As Integer
        Dim LinNumber As Integer
        Dim ControlBackColor(2, 11) As System.Drawing.Color

        ' phase 1: determine the line and column limits for registration
        ColNumber = Convert.ToInt32(nudColumns.Value) - 1

        ' phase 2: activate allowance for those limits
        For Index = 0 To 2
            For SubIndex = 0 To 11
                ' LinNumber is left at 0, so only line index 0 qualifies, and only that line is
                ' applied to controls below. Both limits are inclusive.
                If Index <= LinNumber And SubIndex <= ColNumber Then
                    AllowDrop(Index, SubIndex) = True
                    ControlBackColor(Index, SubIndex) = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
                Else
                    AllowDrop(Index, SubIndex) = False
                    ControlBackColor(Index, SubIndex) = Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
                End If
            Next
        Next

        ' change the control parameters
        ' line 1
        drp0.BackColor = ControlBackColor(0, 0)
        drp0.AllowDrop = AllowDrop(0, 0)
        drp1.BackColor = ControlBackColor(0, 1)
        drp1.AllowDrop = AllowDrop(0, 1)
        drp2.BackColor = ControlBackColor(0, 2)
        drp2.AllowDrop = AllowDrop(0, 2)
        drp3.BackColor = ControlBackColor(0, 3)
        drp3.AllowDrop = AllowDrop(0, 3)
        drp4.BackColor = ControlBackColor(0, 4)
        drp4.AllowDrop = AllowDrop(0, 4)
        drp5.BackColor = ControlBackColor(0, 5)
        drp5.AllowDrop = AllowDrop(0, 5)
        drp6.BackColor = ControlBackColor(0, 6)
        drp6.AllowDrop = AllowDrop(0, 6)
        drp7.BackColor = ControlBackColor(0, 7)
        drp7.AllowDrop = AllowDrop(0, 7)
        drp8.BackColor = ControlBackColor(0, 8)
        drp8.AllowDrop = AllowDrop(0, 8)
        drp9.BackColor = ControlBackColor(0, 9)
        drp9.AllowDrop = AllowDrop(0, 9)
        drp10.BackColor = ControlBackColor(0, 10)
        drp10.AllowDrop = AllowDrop(0, 10)
        drp11.BackColor = ControlBackColor(0, 11)
        drp11.AllowDrop = AllowDrop(0, 11)

    End Sub

    Private Sub nudColumns_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudColumns.ValueChanged

        zRedimSetupParameters()

    End Sub

    ''' <summary>
    ''' Only controls placed directly on the form are searched. A DropBox moved into a panel or
    ''' group box would be neither cleared nor filled.
    ''' </summary>
    Private Sub zReloadForm()

        ' reloads the screen controls to reflect the current status of the collection

        Dim Obj As Control
        Dim RpItem As clsRpItem

        ' wipe all controls
        For Each Obj In Me.Controls
            If TypeOf Obj Is RenbeTix.Controls.DropBox Then
                DirectCast(Obj, RenbeTix.Controls.DropBox).RpItem = New clsRpItem
            End If
        Next

        ' load values into controls
        ' first, load non-deleted items
        For Each RpItem In AzBatchItem
            If RpItem.Status = Status.Active Then
                For Each Obj In Me.Controls
                    If TypeOf Obj Is RenbeTix.Controls.DropBox Then
                        With DirectCast(Obj, RenbeTix.Controls.DropBox)
                            ' Matching is by ColNumber only. An active item beyond the current
                            ' column count is still shown, in its greyed slot.
                            If .ColNumber = RpItem.ColNumber Then
                                ' set the display to the array value
                                .RpItem = RpItem
                            End If
                        End With
                    End If
                Next
            End If
        Next

    End Sub


#End Region

    Private Sub zDragOptionNew(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstDed.MouseDown, lstInc.MouseDown, lstLvEarn.MouseDown, lstLvUsed.MouseDown

        Dim lst As ListBox = DirectCast(sender, ListBox)
        Dim iIndex As Integer
        Dim ItemDragged As clsRpItem
        Dim ByLine As System.Windows.Forms.DataObject
        Dim RpItem As clsRpItem

        With lst
            ' get index of item clicked
            iIndex = .IndexFromPoint(New System.Drawing.Point(e.X, e.Y))
            ' IndexFromPoint returns -1 when the press is not on an item, so no drag starts.
            If iIndex >= 0 Then

                ' select the item under the cursor
                .SetSelected(iIndex, True)

                zmItemDragged += 1

                ' get the item
                ItemDragged = CType(.Items.Item(iIndex), clsRpItem)
                RpItem = New clsRpItem
                RpItem.Abbreviation = ItemDragged.Abbreviation
                RpItem.Family = ItemDragged.Family
                RpItem.IdItem = ItemDragged.IdItem
                RpItem.RpIdentifier = cEnum.RpIdentifier.RmPayroll_Batch
                RpItem.Index = zmItemDragged
                ' The new item enters AzBatchItem only when dropped on a slot, where it is set
                ' active. An abandoned drag leaves the list unchanged but still uses up an Index.
                RpItem.Status = Status.Deleted

                ' The drag source and the drop target must use the same format name for GetData to
                ' find the item.
                ByLine = New DataObject(zmDataFormatObject.Name, RpItem)

                ' perform drag
                .DoDragDrop(ByLine, DragDropEffects.Copy)

            End If
        End With

    End Sub

    Private Sub zDragEnterOption(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp1.DragEnter, drp2.DragEnter, drp3.DragEnter, drp4.DragEnter, drp5.DragEnter, drp6.DragEnter, drp7.DragEnter, drp8.DragEnter, drp9.DragEnter, drp10.DragEnter, drp11.DragEnter, drp0.DragEnter

        ' Both drag sources allow only Copy, so any other effect here would refuse the drop. Data
        ' that carries no item, such as a file, is refused.
        If e.Data.GetDataPresent(zmDataFormatObject.Name) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub

    Private Sub zPasteOptionsNew(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp0.DragDrop, drp1.DragDrop, drp2.DragDrop, drp3.DragDrop, drp4.DragDrop, drp5.DragDrop, drp6.DragDrop, drp7.DragDrop, drp8.DragDrop, drp9.DragDrop, drp10.DragDrop, drp11.DragDrop

        Dim ItemDragged As New clsRpItem
        Dim dest As RenbeTix.Controls.DropBox

        ' remove the item from the array
        dest = DirectCast(sender, RenbeTix.Controls.DropBox)
        ' The slot's current occupant is marked deleted before the new item is added, so only one
        ' active item remains for this column. Otherwise zReloadForm would show whichever came
        ' last in the list.
        For Each ItemDragged In AzBatchItem
            If ItemDragged.Index = dest.RpItem.Index Then
                ItemDragged.Status = Status.Deleted
                Exit For
            End If
        Next

        ' refresh the array to the new position
        ItemDragged = CType(e.Data.GetData(zmDataFormatObject.Name), clsRpItem)
        ItemDragged.LinNumber = dest.LinNumber
        ItemDragged.ColNumber = dest.ColNumber
        ItemDragged.Status = Status.Active
        ItemDragged.RpIdentifier = cEnum.RpIdentifier.RmPayroll_Batch
        AzBatchItem.Add(ItemDragged)

        ' refresh the screen
        zReloadForm()

    End Sub

    Private Sub drp_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles drp0.MouseDown, drp1.MouseDown, drp2.MouseDown, drp3.MouseDown, drp4.MouseDown, drp5.MouseDown, drp6.MouseDown, drp7.MouseDown, drp8.MouseDown, drp9.MouseDown, drp10.MouseDown, drp11.MouseDown

        Dim Obj As RenbeTix.Controls.DropBox
        Dim ByLine As System.Windows.Forms.DataObject

        Dim ItemDragged As clsRpItem = Nothing
        Dim Found As Boolean = False

        ' get the item from the collection list
        Obj = DirectCast(sender, RenbeTix.Controls.DropBox)
        ' When no entry matches, For Each leaves ItemDragged holding the last entry of the list,
        ' so Found, not ItemDragged, decides whether there is anything to drag.
        For Each ItemDragged In AzBatchItem
            If ItemDragged.Index = Obj.RpItem.Index Then
                ' The item is marked deleted before the drag starts. A drag released outside any
                ' slot therefore removes the heading, and only a drop on a slot makes it active
                ' again.
                ItemDragged.Status = Status.Deleted
                Found = True
                Exit For
            End If
        Next

        ' nothing to drag from an empty control
        If Not Found Then
            Exit Sub
        End If

        ' empty the control
        Obj.RpItem = New clsRpItem

        ByLine = New DataObject(zmDataFormatObject.Name, ItemDragged)
        Obj.DoDragDrop(ByLine, DragDropEffects.Copy)

    End Sub


    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim RpItem As clsRpItem

        ' ensure that no items are outside the allowable bounds
        Dim Count As Integer = 0
        For Each RpItem In AzBatchItem
            ' Only active entries are checked. Example: with 4 columns the limit is ColNumber 3,
            ' so an entry in column 5 is out of bounds.
            If RpItem.Status = Status.Active AndAlso RpItem.ColNumber > Convert.ToInt32(nudColumns.Value) - 1 Then
                Count = 1
                Exit For
            End If
        Next

        ' if there are items outside the bounds, give the operator the opportunity to delete them, or to adjust the column amount to allow them to be recorded 
        If Count = 1 Then
            Dim Msg As String
            Msg = "Some items are located outside the column limit.  These items must either be deleted or moved to locations inside the limits.  " & _
            "Do you want to delete these items?"
            If MessageBox.Show(Msg, "Invalid Item Location", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) = DialogResult.No Then
                ' Answering No keeps the dialog open with nothing saved.
                Exit Sub
            End If
            For Each RpItem In AzBatchItem
                If RpItem.ColNumber > Convert.ToInt32(nudColumns.Value) - 1 Then
                    RpItem.Status = Status.Deleted
                End If
            Next

        End If

        ' if none of the above prevents it, save the values into the array

        Reports.ReportPrinterBase.WriteDefaultSetting(cEnum.RpIdentifier.RmPayroll_Batch, "Remote Batch Columns", CStr(nudColumns.Value))
        ' Deleted entries are passed to Save along with active ones.
        For Each RpItem In AzBatchItem
            RpItem.Save(Reports.AppState.Session.Co.Cmd.Connection)
        Next

        ' exit
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub


    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click

        Dim RpItem As clsRpItem

        ' set all items to deleted, and reload
        For Each RpItem In AzBatchItem
            ' Nothing is written until OK, so Clear followed by Cancel leaves the saved setup as
            ' it was.
            RpItem.Status = Status.Deleted
        Next
        zReloadForm()

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        zShowHelp()

    End Sub

    Private Sub zHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        ' Marking the event handled stops the help request from also reaching the parent.
        hlpevent.Handled = True
        zShowHelp()

    End Sub

    Private Sub zShowHelp()

        ' displays the help for the current form
        cGen.ShowHelpTopic(Reports.AppState.MainForm, "RmPayroll_Batch")

    End Sub


End Class
End Namespace
