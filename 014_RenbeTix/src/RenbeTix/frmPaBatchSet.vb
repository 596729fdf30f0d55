Imports System.Data.OleDb
Imports RenbeTix.Controls
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cGen

Namespace RenbeTix


Public Class frmPaBatchSet

    Dim mintId As Integer
    ''' <summary>
    ''' Both drag sources and the drop handler key their DataObject by this format name, so all
    ''' three must use the same one.
    ''' </summary>
    Dim moFormat As DataFormats.Format = DataFormats.GetFormat("RpItemFormat")
    Dim maItems As New ArrayList

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Pop the form from the form stack.
    ''' </summary>
    Private Sub frmBatchSet_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' Runs on every close path (OK, Cancel or the title bar), so each opening of this form
        ' pops exactly one entry.
        Reports.AppState.FormStack.Pop()

    End Sub

    ''' <summary>
    ''' Cancel the popup form.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()

    End Sub

    ''' <summary>
    ''' Set up the form.
    ''' </summary>
    Private Sub frmBatchSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Cursor.Current = Cursors.WaitCursor

        'retrieve all items
        maItems = Reports.ReportItemBase.LoadRpItems(RpIdentifier.PaBatch1099Entry, True)
        ' The column count follows the highest column of the loaded items and must stay within the
        ' control's range of 1 to 12. Changing Value raises ValueChanged, which runs ColumnSetup.
        Dim intCols As Integer = 0
        For Each itm As clsRpItem In maItems
            If itm.ColNumber >= intCols Then intCols = itm.ColNumber + 1
        Next
        nudColumns.Value = Math.Max(nudColumns.Minimum, Math.Min(nudColumns.Maximum, CDec(intCols)))

        ' Only rows with Status 1 are offered, in ListPosition order.
        Reports.AppState.Session.Co.Cmd.CommandText = "SELECT Id, Title, Abbreviation, Calculation FROM aCoCmp WHERE Status = " & 1 & " ORDER BY ListPosition"
        Dim rdr As OleDb.OleDbDataReader = Reports.AppState.Session.Co.Cmd.ExecuteReader


        lstCmp.Items.Clear()
        lstCmp.DisplayMember = "Title"

        lstCmpRate.Items.Clear()
        lstCmpRate.DisplayMember = "Title"

        Dim item As clsRpItem
        While rdr.Read
            item = New clsRpItem
            item.Title = rdr.Item("Title")

            ' Calculation codes 1, 2 and 5 get a second heading line naming the unit and the
            ' Compensation_HRS family. Any other code is a plain Compensation.
            Select Case CInt(rdr.Item("Calculation"))
                Case 1          'hours
                    item.Abbreviation = CStr(rdr.Item("Abbreviation")) & ControlChars.NewLine & "Hours"
                    item.Family = cEnum.RpItemFamily.Compensation_HRS
                Case 2          'piece
                    item.Abbreviation = CStr(rdr.Item("Abbreviation")) & ControlChars.NewLine & "Pieces"
                    item.Family = cEnum.RpItemFamily.Compensation_HRS
                Case 5         'sales 
                    item.Abbreviation = CStr(rdr.Item("Abbreviation")) & ControlChars.NewLine & "Sales"
                    item.Family = cEnum.RpItemFamily.Compensation_HRS
                Case Else
                    item.Abbreviation = rdr.Item("Abbreviation")
                    item.Family = cEnum.RpItemFamily.Compensation
            End Select

            ' Id must fit in a Short (-32768 to 32767), or CShort raises an OverflowException.
            item.IdItem = CShort(rdr.Item("Id"))
            lstCmp.Items.Add(item)

            ' Each compensation also gets a rate entry with the same IdItem. Family is what tells
            ' the two apart.
            item = New clsRpItem
            item.Title = rdr.Item("Title")
            item.Abbreviation = CStr(rdr.Item("Abbreviation")) & ControlChars.NewLine & "Rate"
            item.Family = cEnum.RpItemFamily.CompRate
            item.IdItem = CShort(rdr.Item("Id"))
            lstCmpRate.Items.Add(item)
        End While
        rdr.Close()

        ' Taxes and deductions share aCoTax. TaxDed 1 selects taxes here and TaxDed 2 selects
        ' deductions below.
        Reports.AppState.Session.Co.Cmd.CommandText = "SELECT Id, Title, Abbreviation, Calculation FROM aCoTax WHERE TaxDed = " & 1 & " AND Status = " & 1 & " ORDER BY ListPosition"
        rdr = Reports.AppState.Session.Co.Cmd.ExecuteReader


        lstTax.Items.Clear()
        lstTax.DisplayMember = "Title"

        lstTaxRate.Items.Clear()
        lstTaxRate.DisplayMember = "Title"

        While rdr.Read
            item = New clsRpItem
            item.Title = rdr.Item("Title")
            item.Abbreviation = rdr.Item("Abbreviation")
            item.Family = cEnum.RpItemFamily.Tax
            item.IdItem = CShort(rdr.Item("Id"))
            lstTax.Items.Add(item)

            item = New clsRpItem
            item.Title = rdr.Item("Title")
            item.Abbreviation = CStr(rdr.Item("Abbreviation")) & ControlChars.NewLine & "Rate"
            item.Family = cEnum.RpItemFamily.TaxRate
            item.IdItem = CShort(rdr.Item("Id"))
            lstTaxRate.Items.Add(item)
        End While
        rdr.Close()


        Reports.AppState.Session.Co.Cmd.CommandText = "SELECT Id, Title, Abbreviation, Calculation FROM aCoTax WHERE TaxDed = " & 2 & " AND Status = " & 1 & " ORDER BY ListPosition"
        rdr = Reports.AppState.Session.Co.Cmd.ExecuteReader

        lstDed.Items.Clear()
        lstDed.DisplayMember = "Title"

        lstDedRate.Items.Clear()
        lstDedRate.DisplayMember = "Title"

        While rdr.Read
            item = New clsRpItem
            item.Title = rdr.Item("Title")
            item.Abbreviation = rdr.Item("Abbreviation")
            item.Family = cEnum.RpItemFamily.Deduction
            item.IdItem = CShort(rdr.Item("Id"))
            lstDed.Items.Add(item)

            item = New clsRpItem
            item.Title = rdr.Item("Title")
            item.Abbreviation = CStr(rdr.Item("Abbreviation")) & ControlChars.NewLine & "Rate"
            item.Family = cEnum.RpItemFamily.DedRate
            item.IdItem = CShort(rdr.Item("Id"))
            lstDedRate.Items.Add(item)
        End While
        rdr.Close()

        'used to give new index value to be later added to list
        mintId = 100
        ' mintId must be set first, so the first dragged list item gets Index 101.
        RpLoad()

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Sets the up the columns for the form which will receive items.
    ''' </summary>
    Private Sub ColumnSetup()

        Dim intFinal, intCol As Integer
        Dim avalid(2, 11) As Boolean
        Dim intLin As Integer
        Dim acolor(2, 11) As System.Drawing.Color

        ' Cells are zero-based. With 6 columns, cells 0 to 5 take drops and show the window
        ' colour, and cells 6 to 11 are greyed with AllowDrop off.
        intFinal = CInt(nudColumns.Value) - 1
        For intLin = 0 To 2
            For intCol = 0 To 11
                If intLin = 0 And intCol <= intFinal Then
                    avalid(intLin, intCol) = True
                    acolor(intLin, intCol) = System.Drawing.Color.FromKnownColor(KnownColor.Window)

                Else
                    avalid(intLin, intCol) = False
                    acolor(intLin, intCol) = System.Drawing.Color.FromKnownColor(KnownColor.Control)


                End If
            Next intCol
        Next intLin

        ' Only row 0 of the arrays is applied. Rows 1 and 2 are computed but not used.
        _cellBox0.BackColor = acolor(0, 0) : _cellBox0.AllowDrop = avalid(0, 0)
        _cellBox1.BackColor = acolor(0, 1) : _cellBox1.AllowDrop = avalid(0, 1)
        _cellBox2.BackColor = acolor(0, 2) : _cellBox2.AllowDrop = avalid(0, 2)
        _cellBox3.BackColor = acolor(0, 3) : _cellBox3.AllowDrop = avalid(0, 3)
        _cellBox4.BackColor = acolor(0, 4) : _cellBox4.AllowDrop = avalid(0, 4)
        _cellBox5.BackColor = acolor(0, 5) : _cellBox5.AllowDrop = avalid(0, 5)
        _cellBox6.BackColor = acolor(0, 6) : _cellBox6.AllowDrop = avalid(0, 6)
        _cellBox7.BackColor = acolor(0, 7) : _cellBox7.AllowDrop = avalid(0, 7)
        _cellBox8.BackColor = acolor(0, 8) : _cellBox8.AllowDrop = avalid(0, 8)
        _cellBox9.BackColor = acolor(0, 9) : _cellBox9.AllowDrop = avalid(0, 9)
        _cellBox10.BackColor = acolor(0, 10) : _cellBox10.AllowDrop = avalid(0, 10)
        _cellBox11.BackColor = acolor(0, 11) : _cellBox11.AllowDrop = avalid(0, 11)

    End Sub

    ''' <summary>
    ''' Sets up collumns when column number chagnes
    ''' </summary>
    Private Sub nudColumns_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudColumns.ValueChanged

        'set up numb columns
        ColumnSetup()

    End Sub

    ''' <summary>
    ''' Read records from maItems to positions controls in the interface
    ''' </summary>
    Private Sub RpLoad()

        'reset interface
        For Each ctl As Control In Controls
            ' Every box is blanked first, so a box whose item was deactivated stops showing it.
            If TypeOf (ctl) Is DropBox Then
                CType(ctl, DropBox).RpItem = New clsRpItem
            End If
        Next ctl

        'repopulate items from maItems structure
        Dim item As clsRpItem
        For Each item In maItems
            ' Only Active items are placed. Matching is by ColNumber alone, and if two active
            ' items share a column, the later one in maItems wins.
            If item.Status <> Status.Active Then Continue For
            For Each ctl As Control In Controls
                If TypeOf (ctl) Is DropBox Then
                    If CType(ctl, DropBox).ColNumber = item.ColNumber Then
                        CType(ctl, DropBox).RpItem = item
                    End If
                End If
            Next ctl
        Next item

    End Sub

    ''' <summary>
    ''' Drag and drop current list item
    ''' </summary>
    Private Sub lstCmp_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstCmp.MouseDown, lstCmpRate.MouseDown, lstDed.MouseDown, _
         lstDedRate.MouseDown, lstTax.MouseDown, lstTaxRate.MouseDown

        Dim obj As Object
        Dim dobj As DataObject
        Dim objListBox As ListBox
        Dim intIndex As Integer
        Dim item As clsRpItem

        'get the listBox as this is what will contain the data
        objListBox = CType(sender, ListBox)

        'get the selected index value of the item that will be moved
        intIndex = objListBox.IndexFromPoint(New Point(e.X, e.Y))

        'create a dataObject from the item clicked
        If intIndex >= 0 Then

            'select the clicked item
            objListBox.SetSelected(intIndex, True)

            'increment index
            mintId += 1

            'create item to be passed to place holder
            obj = objListBox.Items(intIndex)

            ' A fresh item is built for each drag so the list entry itself is never placed. It
            ' stays NotActive until a drop activates it.
            item = New clsRpItem
            item.Abbreviation = CType(obj, clsRpItem).Abbreviation
            item.Family = CType(obj, clsRpItem).Family
            item.IdItem = CType(obj, clsRpItem).IdItem
            item.RpIdentifier = cEnum.RpIdentifier.PaBatch1099Entry
            item.Index = mintId
            item.Status = Status.NotActive

            'put item into a dataobject
            dobj = New DataObject(moFormat.Name, item)

            'do the dragdrop
            objListBox.DoDragDrop(dobj, DragDropEffects.Copy)

        End If

    End Sub

    ''' <summary>
    ''' Set up mode of a DragDrop operation
    ''' </summary>
    Private Sub ReportDragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles _cellBox0.DragEnter, _cellBox1.DragEnter, _
        _cellBox2.DragEnter, _cellBox3.DragEnter, _cellBox4.DragEnter, _cellBox5.DragEnter, _cellBox6.DragEnter, _cellBox7.DragEnter, _cellBox8.DragEnter, _cellBox9.DragEnter, _cellBox10.DragEnter, _cellBox11.DragEnter

        'get the copy effect; data in any other format is refused
        If e.Data.GetDataPresent(moFormat.Name) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub

    ''' <summary>
    ''' The drop part of a DragDrop operation
    ''' </summary>
    Private Sub ReportDragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles _cellBox0.DragDrop, _cellBox1.DragDrop, _
                _cellBox2.DragDrop, _cellBox3.DragDrop, _cellBox4.DragDrop, _cellBox5.DragDrop, _cellBox6.DragDrop, _cellBox7.DragDrop, _cellBox8.DragDrop, _cellBox9.DragDrop, _cellBox10.DragDrop, _cellBox11.DragDrop

        Dim item As clsRpItem

        'create item to be written to rpitems array
        item = New clsRpItem
        Dim drp As DropBox = CType(sender, DropBox)

        'search item array and deactivate the item being swapped 
        Dim itm As clsRpItem
        ' The item already in the target cell is found by Index and deactivated, so the dropped
        ' item replaces it.
        For Each itm In maItems
            If itm.Index = drp.RpItem.Index Then
                itm.Status = Status.NotActive
                Exit For
            End If
        Next

        'get item
        item = CType(e.Data.GetData(moFormat.Name), clsRpItem)
        ' Line and column always come from the target box, so a moved item takes its new position.
        item.LinNumber = drp.LinNumber
        item.ColNumber = drp.ColNumber
        item.Status = cEnum.Status.Active
        item.RpIdentifier = cEnum.RpIdentifier.PaBatch1099Entry

        'add new item to array
        If Not maItems.Contains(item) Then maItems.Add(item)

        'load items
        RpLoad()

    End Sub

    ''' <summary>
    ''' Drag an drop items inside form.
    ''' </summary>
    Private Sub ReportMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _cellBox0.MouseDown, _cellBox1.MouseDown, _
                    _cellBox2.MouseDown, _cellBox3.MouseDown, _cellBox4.MouseDown, _cellBox5.MouseDown, _cellBox6.MouseDown, _cellBox7.MouseDown, _cellBox8.MouseDown, _cellBox9.MouseDown, _cellBox10.MouseDown, _cellBox11.MouseDown

        Dim dobj As DataObject
        Dim item As clsRpItem = Nothing
        Dim drp As DropBox
        drp = CType(sender, DropBox)

        'deactivate the item being moved
        Dim itm As clsRpItem
        ' The item is deactivated before the drag starts. If it is not dropped on an enabled cell,
        ' it stays NotActive, so dragging it off the row removes it.
        For Each itm In maItems
            If itm.Index = drp.RpItem.Index Then
                itm.Status = Status.NotActive
                item = itm
                Exit For
            End If
        Next

        'nothing to move from an empty box
        If item Is Nothing Then Exit Sub

        'blank out drop box
        drp.RpItem = New clsRpItem

        'pass the item along with the drag
        dobj = New DataObject(moFormat.Name, item)
        drp.DoDragDrop(dobj, DragDropEffects.Copy)

    End Sub

    ''' <summary>
    ''' Save the layout.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        'check to see if all items are within limit
        Dim blnOutLimit As Boolean
        Dim item As clsRpItem
        For Each item In maItems
            ' ColNumber is zero-based. With 6 columns, any item in column 6 or higher is outside
            ' the limit.
            If item.ColNumber > CInt(nudColumns.Value) - 1 Then
                blnOutLimit = True
                Exit For
            End If
        Next

        If blnOutLimit Then
            Dim strMsg As String = "Some items are located outside the column limit.  " & _
            "These items must either be deleted or moved to locations inside the limits.  Do you want to delete these items?"

            'confirm deletion of items
            Dim dlgRes As DialogResult = MessageBox.Show(strMsg, _
            "Invalid Item Location", MessageBoxButtons.YesNo, _
            MessageBoxIcon.Exclamation, _
            MessageBoxDefaultButton.Button1)

            'exit without saving 
            If dlgRes = DialogResult.No Then Exit Sub

            'deactivate items not fitting in the column range
            For Each item In maItems
                ' Out-of-range items are only deactivated, not removed, so they are still passed
                ' to Save below.
                If item.ColNumber > CInt(nudColumns.Value) - 1 Then item.Status = Status.NotActive
            Next
        End If

        'save items 
        For Each item In maItems
            ' No item is skipped here. NotActive status is how removals and replaced items reach
            ' Save.
            item.Save(Reports.AppState.Session.Co.Cmd.Connection)
        Next

        'reload items because new indexes have been issued.
        maItems = Reports.ReportItemBase.LoadRpItems(RpIdentifier.PaBatch1099Entry, True)
        DialogResult = Windows.Forms.DialogResult.OK
        Close()

    End Sub

    ''' <summary>
    ''' Clear the layout.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click

        Dim item As clsRpItem
        For Each item In maItems
            ' This only changes the items in memory. Nothing is stored until OK, and Cancel
            ' discards the change.
            item.Status = Status.NotActive
        Next

        RpLoad()

    End Sub

    Private Sub lnkRpLayout_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkRpLayout.LinkClicked

        Dim rpc As New Reports.BatchReport(cEnum.RpIdentifier.PaBatch1099Entry)
        rpc.ShowLayoutEditor(True)

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        Help()

    End Sub

    Private Sub frmPaBatchSet_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested

        ' Marking the event handled stops the help request from passing on to the parent.
        hlpevent.Handled = True
        Help()

    End Sub

    ''' <summary>
    ''' Invokes help.
    ''' </summary>
    Private Sub Help()

        ShowHelpTopic(Reports.AppState.MainForm, "PaBatchSetup")

    End Sub

End Class

End Namespace
