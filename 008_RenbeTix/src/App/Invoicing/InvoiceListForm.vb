' Lists invoices with status 1 in a list view and lets the user sort them by number, date or
' total, and add, change or delete them. LoadInvoices reads rows into me_List as InvoiceRow
' objects, and LoadGrid sorts that list with InvoiceRow's CompareTo, which reads the shared
' me_InSort, then rebuilds the list view. The sort choice flows through cboSort: SelectSort picks
' the combo item matching me_InSort, and that item's change event stores the choice back and calls
' LoadGrid. The chosen item's Id is saved on closing and read again on load. Display, print, post
' and email requests from this form's buttons or from the open entry form leave as this form's own
' events carrying the invoice Id.
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Invoice
Imports RenbeTix.Invoice.InvoiceCommon

Namespace App.Invoicing
Friend Class InvoiceListForm

    ' ****************************************************************************************************
    '                               CONSTANTS, ENUMERATIONS AND STRUCTURES
    ' ****************************************************************************************************

    Private Class InvoiceRow : Implements IComparable

        ''' <summary>
        ''' Values are fixed by the constructor and only exposed through the read-only properties
        ''' below.
        ''' </summary>
        Private me_Id As Integer
        Private me_Number As String
        Private me_Suffix As String
        Private me_InvoiceDate As Date
        Private me_Total As Decimal

        Friend Sub New(ByVal Id As Integer, ByVal Number As String, ByVal Suffix As String, ByVal InvoiceDate As Date, ByVal Total As Decimal)
            me_Id = Id
            me_Number = Number
            me_Suffix = Suffix
            me_InvoiceDate = InvoiceDate
            me_Total = Total
        End Sub

        ' Implements Sort function for this type.
        Private Function IComparable_CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo

            ' obj is cast directly, so the list being sorted must hold only InvoiceRow objects.
            Dim x As InvoiceRow = CType(obj, InvoiceRow)
            ' A me_InSort value matching none of these cases falls out of the Select with the
            ' Function's default result of 0, so every pair compares equal.
            Select Case me_InSort

                ' Returning 1 when the other row's date is later puts this row after it, giving
                ' newest first; the ascending case below reverses the tests.
                Case cEnum.InSort.DateDescending
                    If x.InvoiceDate > me_InvoiceDate Then Return 1
                    If x.InvoiceDate = me_InvoiceDate Then Return 0
                    Return -1

                Case cEnum.InSort.DateAscending
                    If x.InvoiceDate < me_InvoiceDate Then Return 1
                    If x.InvoiceDate = me_InvoiceDate Then Return 0
                    Return -1

                Case cEnum.InSort.TotalDescending
                    If x.Total > me_Total Then Return 1
                    If x.Total = me_Total Then Return 0
                    Return -1

                Case cEnum.InSort.TotalAscending
                    If x.Total < me_Total Then Return 1
                    If x.Total = me_Total Then Return 0
                    Return -1

                ' Numeric invoice numbers are zero-padded to 30 characters so text comparison
                ' follows their value: "9" and "10" become 29 zeros then 9 and 28 zeros then 10,
                ' where the first differing character, 0 against 1, puts 9 first, while unpadded
                ' "10" would sort before "9". Non-numeric numbers are compared uppercased and
                ' unpadded.
                Case cEnum.InSort.NumberDescending
                    Dim iNumberThis As String = x.Number.ToUpper
                    If IsNumeric(iNumberThis) Then iNumberThis = iNumberThis.PadLeft(30, "0"c)
                    Dim iNumberMe As String = me_Number.ToUpper
                    If IsNumeric(iNumberMe) Then iNumberMe = iNumberMe.PadLeft(30, "0"c)
                    If iNumberThis > iNumberMe Then Return 1
                    ' Equal numbers fall back to the suffix, padded to 20 characters the same way;
                    ' only an equal number and suffix give 0.
                    If iNumberThis = iNumberMe Then
                        If x.Suffix.ToUpper.PadLeft(20, "0"c) > me_Suffix.ToUpper.PadLeft(20, "0"c) Then Return 1
                        If x.Suffix.ToUpper.PadLeft(20, "0"c) = me_Suffix.ToUpper.PadLeft(20, "0"c) Then Return 0
                        Return -1
                    End If
                    ' Reached when the other row's number is lower, so this row goes first in
                    ' descending order.
                    Return -1

                Case cEnum.InSort.NumberAscending
                    Dim iNumberThis As String = x.Number.ToUpper
                    If IsNumeric(iNumberThis) Then iNumberThis = iNumberThis.PadLeft(30, "0"c)
                    Dim iNumberMe As String = me_Number.ToUpper
                    If IsNumeric(iNumberMe) Then iNumberMe = iNumberMe.PadLeft(30, "0"c)
                    If iNumberThis < iNumberMe Then Return 1
                    If iNumberThis = iNumberMe Then
                        If x.Suffix.ToUpper.PadLeft(20, "0"c) < me_Suffix.ToUpper.PadLeft(20, "0"c) Then Return 1
                        If x.Suffix.ToUpper.PadLeft(20, "0"c) = me_Suffix.ToUpper.PadLeft(20, "0"c) Then Return 0
                        Return -1
                    End If
                    ' Reached when the other row's number is higher, so this row goes first in
                    ' ascending order.
                    Return -1

            End Select
        End Function

        Friend ReadOnly Property Id() As Integer
            Get
                Return me_Id
            End Get
        End Property

        Friend ReadOnly Property Number() As String
            Get
                Return me_Number
            End Get
        End Property

        Friend ReadOnly Property Suffix() As String
            Get
                Return me_Suffix
            End Get
        End Property

        Friend ReadOnly Property InvoiceDate() As Date
            Get
                Return me_InvoiceDate
            End Get
        End Property

        Friend ReadOnly Property Total() As Decimal
            Get
                Return me_Total
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Id is the invoice Id read from the hidden first subitem of the list view, or passed on from
    ''' the entry form.
    ''' </summary>
    Friend Delegate Sub DisplayRequestHandler(ByVal Id As Integer)
    Friend Delegate Sub PrintRequestHandler(ByVal Id As Integer)
    Friend Delegate Sub PostRequestHandler(ByVal Id As Integer)
    Friend Delegate Sub EmailRequestHandler(ByVal Id As Integer)
    ''' <summary>
    ''' Takes no arguments; Layout_Click uses it only to signal that the setup form asked for the
    ''' layout.
    ''' </summary>
    Friend Delegate Sub RefreshHandler()

    ' ****************************************************************************************************
    '                               ATTRIBUTES
    ' ****************************************************************************************************

    Dim me_List As List(Of InvoiceRow)

    ' ****************************************************************************************************
    '                               INITIALIZE AND TERMINATE
    ' ****************************************************************************************************

    Private Sub NEW_FORM(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Set controls and default variables.
        With cboSort
            ' The combo shows each cListItem's Display text, while its Id carries the InSort value
            ' read by SELECT_SORT, SelectSort and FORM_CLOSE.
            .DisplayMember = "Display"
            .Items.Add(New cListItem("Invoice Number, Ascending", cEnum.InSort.NumberAscending))
            .Items.Add(New cListItem("Invoice Number, Descending", cEnum.InSort.NumberDescending))
            .Items.Add(New cListItem("Date, Ascending", cEnum.InSort.DateAscending))
            .Items.Add(New cListItem("Date, Descending", cEnum.InSort.DateDescending))
            .Items.Add(New cListItem("Total, Ascending", cEnum.InSort.TotalAscending))
            .Items.Add(New cListItem("Total, Descending", cEnum.InSort.TotalDescending))
        End With

        ' The list must be filled before SelectSort, because selecting a combo item fires
        ' SELECT_SORT, which sorts and shows me_List.
        LoadInvoices()

        ' Restore previous default sort.
        me_InSort = CType(fu_Core.Co.GetSetting("Invoice", "Sort", cEnum.InSort.NumberAscending), cEnum.InSort)

        ' The combo starts with no selection, so setting SelectedIndex here fires
        ' SelectedIndexChanged and fills the grid; a saved value matching no item leaves nothing
        ' selected and the grid empty.
        SelectSort()

    End Sub

    ''' <summary>
    ''' The selected item's Id is saved as text and read back in NEW_FORM, where NumberAscending is
    ''' the default when nothing was saved.
    ''' </summary>
    Private Sub FORM_CLOSE(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' Write the sort item.
        fu_Core.Co.SaveSetting("Invoice", "Sort", CStr(CType(cboSort.SelectedItem, cListItem).Id))

    End Sub

    ''' <summary>
    ''' Runs whenever cboSort's selection changes, including changes made by SelectSort, so it is
    ''' the one path by which a new sort is stored and the grid redrawn.
    ''' </summary>
    Private Sub SELECT_SORT(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSort.SelectedIndexChanged
        me_InSort = CType(CType(cboSort.SelectedItem, cListItem).Id, cEnum.InSort)
        LoadGrid()
    End Sub

    Public Sub LoadInvoices()

        ' Only rows with Status 1 are listed; the shared command fu_Core.Co.Cmd has its
        ' CommandText replaced on each call.
        fu_Core.Co.Cmd.CommandText = "SELECT Id, InvoiceNumber, Suffix, InvoiceDate, Total FROM aIn WHERE Status = " & 1

        Dim iRdr As OleDb.OleDbDataReader = fu_Core.Co.Cmd.ExecuteReader

        ' A fresh list replaces the old one on each call, so the grid shows nothing new until
        ' LoadGrid runs.
        me_List = New List(Of InvoiceRow)
        While iRdr.Read
            Dim iL As New InvoiceRow(CType(iRdr("Id"), Integer), CType(iRdr("InvoiceNumber"), String), CType(iRdr("Suffix"), String), CType(iRdr("InvoiceDate"), Date), CType(iRdr("Total"), Decimal))
            me_List.Add(iL)
        End While
        iRdr.Close()

    End Sub

    ''' <summary>
    ''' Sorts me_List in place by the current me_InSort and rebuilds the list view; me_List must
    ''' already be filled by LoadInvoices.
    ''' </summary>
    Private Sub LoadGrid()

        ' Sort it.
        me_List.Sort()

        ' Load the grid.
        lsv.Items.Clear()
        Dim iItem As ListViewItem
        Dim iX As InvoiceRow
        For Each iX In me_List
            iItem = New ListViewItem()                  ' Create a new item
            ' Every button and double-click handler reads the invoice Id back from this first
            ' subitem, so it must stay the plain Id.
            iItem.SubItems(0).Text = CStr(iX.Id)        ' Load the ID into the item.
            ' Columns 1 to 3 hold number with suffix, date and total, matching the column indexes
            ' ColumnClick toggles.
            iItem.SubItems.Add(iX.Number & " " & iX.Suffix) ' Load the invoice number and suffix into the item.
            iItem.SubItems.Add(Format(iX.InvoiceDate, fu_Core.Co.DateFormat))    ' Add the formatted date to the item. 
            iItem.SubItems.Add(Format(iX.Total, "0.00"))    ' Add the formatted amount to the item.
            lsv.Items.Add(iItem)
        Next

        ' Descending sorts select the first row and ascending sorts select the last row and scroll
        ' to it, so either way the highest number, latest date or largest total starts selected.
        If lsv.Items.Count > 0 Then     ' If there are items on the list view
            Select Case me_InSort
                Case cEnum.InSort.NumberDescending, cEnum.InSort.DateDescending, cEnum.InSort.TotalDescending
                    lsv.Items(0).Selected = True    ' Highlight the first item on the list view
                Case Else
                    lsv.Items(lsv.Items.Count - 1).Selected = True    ' Highlight the last item on the list view
                    lsv.TopItem = lsv.Items(lsv.Items.Count - 1)
            End Select
            ' Buttons that act on a selected invoice are enabled only while the list has rows;
            ' other buttons are left as they are.
            btnDisplay.Enabled = True
            btnPrint.Enabled = True
            btnPost.Enabled = True
            btnEmail.Enabled = True
            btnModify.Enabled = True
            btnDelete.Enabled = True
        Else
            btnDisplay.Enabled = False
            btnPrint.Enabled = False
            btnPost.Enabled = False
            btnEmail.Enabled = False
            btnModify.Enabled = False
            btnDelete.Enabled = False
        End If

    End Sub

    Private Sub FORM_EXIT(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

    Private Sub SETUP(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetup.Click

        ' Kept in mf_Setup so its Layout_Click reaches SHOW_LAYOUT; a new setup form replaces any
        ' earlier one in that field, whose events then stop being handled here.
        mf_Setup = New InvoiceSetupForm
        mf_Setup.MdiParent = fu_Core.fPrimary
        mf_Setup.Show()

        ' Add the form to the stack.
        fu_Core.FormStack.Push(Me)

    End Sub

    ''' <summary>
    ''' Passes the setup form's layout request on as this form's Layout_Click, pushing this form
    ''' again on top of the push made when the setup form opened.
    ''' </summary>
    Private Sub SHOW_LAYOUT() Handles mf_Setup.Layout_Click

        ' Add the form to the stack.
        fu_Core.FormStack.Push(Me)

        ' Raise layout event.
        RaiseEvent Layout_Click()

    End Sub

    ''' <summary>
    ''' Unlike print, post and email, display pushes this form on fu_Core.FormStack before raising
    ''' its event.
    ''' </summary>
    Public Sub OnDisplayClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisplay.Click
        ' Each request handler does nothing without a selected row, which also keeps the Id lookup
        ' from failing.
        If lsv.SelectedItems.Count = 0 Then Exit Sub

        ' Add the form to the stack.
        fu_Core.FormStack.Push(Me)

        ' Raise display event.
        RaiseEvent Display_Click(CType(lsv.SelectedItems.Item(0).SubItems(0).Text, Integer))

    End Sub

    ''' <summary>
    ''' Raises the request with the selected Id only; this form is not pushed on the stack here.
    ''' </summary>
    Private Sub PRINT_REPORT(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If lsv.SelectedItems.Count = 0 Then Exit Sub

        ' Raise report event.
        RaiseEvent Print_Click(CType(lsv.SelectedItems.Item(0).SubItems(0).Text, Integer))

    End Sub

    Private Sub PRINT_POSTCARDS(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPost.Click
        If lsv.SelectedItems.Count = 0 Then Exit Sub

        ' Raise post event.
        RaiseEvent Post_Click(CType(lsv.SelectedItems.Item(0).SubItems(0).Text, Integer))

    End Sub

    Private Sub EMAIL_MESSAGE(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmail.Click
        If lsv.SelectedItems.Count = 0 Then Exit Sub

        ' Raise email event.
        RaiseEvent Email_Click(CType(lsv.SelectedItems.Item(0).SubItems(0).Text, Integer))

    End Sub

    ''' <summary>
    ''' This form is pushed before the dates dialog opens and popped if the dialog is not confirmed
    ''' with OK, so a cancelled add leaves the stack as it was.
    ''' </summary>
    Private Sub ADD(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        ' Add the form to the stack.
        fu_Core.FormStack.Push(Me)

        Dim [iF] As New InvoiceDatesForm
        If [iF].ShowDialog = DialogResult.OK Then
            ' The new record gets its beginning and ending dates and period text from the dialog
            ' before UpdatePaymentCounts and Calculate are called, then opens in the entry form.
            Dim iIn As New InvoiceRecord
            iIn.BeginningDate = [iF].BeginningDate
            iIn.EndingDate = [iF].EndingDate
            iIn.InvoicePeriod = [iF].DateString
            iIn.UpdatePaymentCounts()
            iIn.Calculate()
            ' Assigning mf_Mod sends the new entry form's Click_OK and request events to the
            ' handlers below; an entry form held there before stops being handled.
            mf_Mod = New InvoiceEntryForm(iIn)
            mf_Mod.MdiParent = fu_Core.fPrimary
            mf_Mod.Show()
        Else
            fu_Core.FormStack.Pop()
        End If

    End Sub

    ''' <summary>
    ''' Also bound to double-clicking a row; unlike ADD, this form is pushed on the stack only after
    ''' the entry form is shown.
    ''' </summary>
    Private Sub MODIFY(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click, lsv.DoubleClick

        ' If the grid has items
        If lsv.SelectedItems.Count > 0 Then

            ' Create a new invoice instance object.
            Dim iIn As New InvoiceRecord

            ' Load the invoice instance object from the selected line on the list view.
            iIn = New InvoiceRecord(CType(lsv.SelectedItems.Item(0).SubItems(0).Text, Integer))    ' Get the ID from the hidden 0 subitem.
            iIn.Calculate()

            mf_Mod = New InvoiceEntryForm(iIn)
            mf_Mod.MdiParent = fu_Core.fPrimary
            mf_Mod.Show()

            ' Add the form to the stack.
            fu_Core.FormStack.Push(Me)

        End If

    End Sub

    Private Sub DELETE(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        ' If the grid has items
        If lsv.SelectedItems.Count > 0 Then

            ' Create a new invoice object and load it.
            Dim iIn As New InvoiceRecord
            iIn = New InvoiceRecord(CType(lsv.SelectedItems.Item(0).SubItems(0).Text, Integer))    ' Get the ID from the hidden 0 subitem.

            ' Create the message.
            Dim msg As String
            ' Number, suffix and date come from the loaded record rather than from the list row.
            msg = "Invoice Number: " & iIn.InvoiceNumber & " " & iIn.Suffix & vbCrLf
            msg += "Dated: " & Format(iIn.InvoiceDate, fu_Core.Co.DateFormat) & vbCrLf & vbCrLf
            msg += "Are you sure you want to delete this invoice?"

            ' If they are sure...
            If MessageBox.Show(msg, "Delete Invoice", MessageBoxButtons.YesNo, _
                MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then

                ' Delete it.
                iIn.Delete()

                ' Put them back on the screen.
                LoadInvoices()
                ' Both reloads are needed: LoadInvoices drops the deleted row from me_List and
                ' LoadGrid redraws it in the current sort.
                LoadGrid()

            End If

        End If

    End Sub

    ''' <summary>
    ''' When the entry form reports OK, the list is reread and redrawn so added or changed invoices
    ''' appear in the current sort.
    ''' </summary>
    Private Sub mf_Mod_Click_OK() Handles mf_Mod.Click_OK

        LoadInvoices()
        LoadGrid()

    End Sub

    ''' <summary>
    ''' The four Mail_ handlers pass the entry form's requests on as this form's own events with the
    ''' same Id, without pushing this form on the stack.
    ''' </summary>
    Private Sub Mail_Email(ByVal Id As Integer) Handles mf_Mod.Email_Click

        RaiseEvent Email_Click(Id)

    End Sub

    Private Sub Mail_Post(ByVal Id As Integer) Handles mf_Mod.Post_Click

        RaiseEvent Post_Click(Id)

    End Sub

    Private Sub Mail_Print(ByVal Id As Integer) Handles mf_Mod.Print_Click

        RaiseEvent Print_Click(Id)

    End Sub

    Private Sub Mail_Display(ByVal Id As Integer) Handles mf_Mod.Display_Click

        RaiseEvent Display_Click(Id)

    End Sub

    ''' <summary>
    ''' Selects the combo item whose Id equals me_InSort; SELECT_SORT redraws the grid only if the
    ''' index actually changes, and no match leaves the selection as it was.
    ''' </summary>
    Private Sub SelectSort()

        ' Select the proper sort.
        For iI As Integer = 0 To cboSort.Items.Count - 1
            With CType(cboSort.Items(iI), cListItem)
                If .Id = CInt(me_InSort) Then
                    cboSort.SelectedIndex = iI
                    Exit For
                End If
            End With
        Next iI

    End Sub

    ''' <summary>
    ''' Clicking the number, date or total column picks that column's ascending sort, or descending
    ''' when it is already ascending; any other column, including the Id column 0, leaves me_InSort
    ''' unchanged.
    ''' </summary>
    Private Sub ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lsv.ColumnClick
        Select Case e.Column
            Case 1
                ' Toggle the sort arrangement and redisplay.
                If me_InSort = cEnum.InSort.NumberAscending Then
                    me_InSort = cEnum.InSort.NumberDescending
                Else
                    me_InSort = cEnum.InSort.NumberAscending
                End If
            Case 2
                ' Toggle the sort arrangement and redisplay.
                If me_InSort = cEnum.InSort.DateAscending Then
                    me_InSort = cEnum.InSort.DateDescending
                Else
                    me_InSort = cEnum.InSort.DateAscending
                End If
            Case 3
                ' Toggle the sort arrangement and redisplay.
                If me_InSort = cEnum.InSort.TotalAscending Then
                    me_InSort = cEnum.InSort.TotalDescending
                Else
                    me_InSort = cEnum.InSort.TotalAscending
                End If
        End Select
        ' The grid is redrawn only through the combo change this causes, which also keeps cboSort
        ' showing the column's sort; an unchanged me_InSort reloads nothing.
        SelectSort()
    End Sub

    Private Sub OnHelp(ByVal sender As Object, ByVal e As HelpEventArgs) Handles Me.HelpRequested
        ' Marking the request handled stops it from passing on to parent controls, so only the
        ' topic below is shown.
        e.Handled = True
        OnHelp()
    End Sub
    Private Sub OnHelp() Handles btnHelp.Click
        cGen.ShowHelpTopic(fu_Core.fPrimary, "InvCoInvoice")
    End Sub
    ''' <summary>
    ''' Raised with an invoice Id from this form's buttons or relayed from the entry form, for
    ''' whatever code subscribes to this form.
    ''' </summary>
    Friend Event Display_Click As DisplayRequestHandler
    Friend Event Print_Click As PrintRequestHandler
    Friend Event Post_Click As PostRequestHandler
    Friend Event Email_Click As EmailRequestHandler
    Friend Event Layout_Click As RefreshHandler
    ''' <summary>
    ''' Each WithEvents field holds only the latest setup or entry form; reassigning one detaches
    ''' the handlers from the form it held before.
    ''' </summary>
    Friend WithEvents mf_Setup As InvoiceSetupForm
    Friend WithEvents mf_Mod As InvoiceEntryForm
    ''' <summary>
    ''' Shared, so every InvoiceListForm instance and every InvoiceRow comparison read the same sort
    ''' mode; it must be set before me_List.Sort runs.
    ''' </summary>
    Private Shared me_InSort As InSort

End Class
End Namespace
