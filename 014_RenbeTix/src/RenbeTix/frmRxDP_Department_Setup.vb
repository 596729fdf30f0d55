' Edits the layout of a payroll report chosen by a report identifier: its title, button label,
' line and column limits, page and subtotal options, a grid of column headings, and its breakout
' fields. The constructor builds a report template, and the template's item list and breakout list
' hold all of the form's working state. Load fills four source lists from the company database and
' a fixed set of totals, then PlaceBoxes draws each active item into the grid box at its line and
' column. Dragging from a list or from a box carries a fresh copy with a new Index; a drop marks
' the box's previous item Deleted and adds the copy as Active. ItemStateAdjust limits which boxes
' accept drops, and the OK handler checks the layout, writes the settings and saves every item and
' breakout before closing.
Imports RenbeTix.Support

Namespace RenbeTix

''' <summary>
''' Nothing is written to storage until the OK handler runs; until then, edits only change the
''' status, position and membership of objects in the template's lists.
''' </summary>
Public Class frmRxDP_Department_Setup
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code"

    ''' <summary>
    ''' The identifier keys every setting read and written here. aoBreakouts starts as the
    ''' template's own breakout list, so it and the template share one list until the breakout
    ''' dialog returns a different one.
    ''' </summary>
    Public Sub New(ByVal ae_Identifier As cEnum.RpIdentifier)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        '  Save the identifier and load the breakout collection.
        oReportIdentifier = ae_Identifier
        objReportTemplate = New Reports.PayrollReport(ae_Identifier)
        aoBreakouts = objReportTemplate._rpBreakouts
    End Sub

#End Region

#Region "Props and Member Variables"

    ' Defined Class Variables
    Private oReportIdentifier As cEnum.RpIdentifier
    ''' <summary>
    ''' Its _rpItems list is the working set for the grid. Entries are never removed from it, only
    ''' flagged Active or Deleted, and on OK every entry, whatever its status, is passed to Save.
    ''' </summary>
    Private objReportTemplate As Reports.PayrollReport

    ' Internal class variables
    Private badAdjustingChanges As Boolean = False
    ''' <summary>
    ''' Supplies the Index for each dragged copy. It is raised by one at every drag start, so each
    ''' copy gets a higher Index than any earlier copy, and a drop can find and retire a box's
    ''' current item by matching Index.
    ''' </summary>
    Private intDragItemIndex As Integer

    ''' <summary>
    ''' Both drag sources and the drop handler use this format's Name, so a drop that carries no
    ''' data under that name is ignored.
    ''' </summary>
    Private _DragItemFormat As DataFormats.Format = DataFormats.GetFormat("RpItemFormat")

    ''' <summary>
    ''' Can be replaced by ModifyBreakout with the list the breakout dialog returns, after which it
    ''' no longer refers to the template's breakout list.
    ''' </summary>
    Private aoBreakouts As ArrayList

#End Region

#Region " Form Events "

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked

        ModifyBreakout()

    End Sub

    Private Sub lstBreakout_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstBreakout.DoubleClick

        ModifyBreakout()

    End Sub

    ''' <summary>
    ''' Runs on every close, including the one started by the OK handler, so the form's entry is
    ''' removed from the session form stack whether or not the changes were saved.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Close the screen from the stack.
        Reports.AppState.Session.FormStack.Pop()

    End Sub

    ''' <summary>
    ''' The order of steps matters: settings are loaded first, then the breakout text, then the
    ''' drop-box enabling, then the source lists, and the grid is drawn last, once the item list is
    ''' settled.
    ''' </summary>
    Private Sub frm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim objCommand As New OleDb.OleDbCommand
        Dim objReader As OleDb.OleDbDataReader
        Dim objThisRecord As clsRpItem
        Dim strAbbreviation As String

        '  Setup the class data connection.
        objCommand.Connection = Reports.AppState.Company.Connection

        '   Load the current values.
        txtTitle.Text = Reports.ReportPrinterBase.ResolveTitle(oReportIdentifier, 0, "")
        txtButton.Text = Reports.ReportPrinterBase.ResolveLabel(oReportIdentifier)
        ' The setting is stored as a string and converted with CInt. When no value is stored, the
        ' defaults give 2 lines and 7 columns. Setting Value here raises ValueChanged, but
        ' ItemStateAdjust returns at once because badAdjustingChanges is still False.
        nudLines.Value = CInt(Reports.ReportPrinterBase.ReadDefaultSetting(oReportIdentifier, "Lines Per Row", "2"))
        nudColumns.Value = CInt(Reports.ReportPrinterBase.ReadDefaultSetting(oReportIdentifier, "Columns Per Page", "7"))
        ' CBool of "0" gives False. The OK handler writes CStr of a Boolean, which is "True" or
        ' "False", and CBool reads either form back.
        chkPage.Checked = CBool(Reports.ReportPrinterBase.ReadDefaultSetting(oReportIdentifier, "New Page", "0"))
        chkSubtotal.Checked = CBool(Reports.ReportPrinterBase.ReadDefaultSetting(oReportIdentifier, "Include Subtotal", "0"))

        ' Sets the text and visibility of the two check boxes from the first active breakout,
        ' which is why it runs after they have been loaded.
        ModifyBreakoutItems()

        badAdjustingChanges = True

        ' This is the first call that takes effect. It colours the grid and sets AllowDrop from
        ' the limits just loaded.
        ItemStateAdjust()


        ' Load Income Names
        objCommand.CommandText = "SELECT Id, Title, Abbreviation, Calculation " _
               & "FROM aCoInc " _
               & "WHERE Status = " & CInt(cEnum.Status.Active) & " " _
               & "ORDER BY ListPosition"

        ' Each income row gives one Inc entry. Some calculation types also give a second IncAux
        ' entry with the same IdItem, so only Family tells the two apart.
        objReader = objCommand.ExecuteReader()

        lstInc.Items.Clear()
        lstInc.DisplayMember = "Title"


        Do While objReader.Read

            '  Add normal income
            objThisRecord = New clsRpItem
            objThisRecord.Title = CStr(objReader("Title"))
            objThisRecord.Abbreviation = CStr(objReader("Abbreviation"))
            objThisRecord.Family = cEnum.RpItemFamily.Inc
            objThisRecord.IdItem = CShort(objReader("Id"))
            lstInc.Items.Add(objThisRecord)

            ' Add hours, pieces or sales if appropriate
            Select Case CInt(objReader("Calculation"))
                ' The three cases build the auxiliary entry in the same way. For example, the
                ' abbreviation "Regular" is cut to "Reg" and becomes "Hrs: Reg"; "OT", which has
                ' three or fewer characters, stays whole and becomes "Hrs: OT".
                Case 1, 7, 8 ' Hourly calculations
                    objThisRecord = New clsRpItem
                    objThisRecord.Title = CStr(objReader("Title")) & " (Hours)"
                    strAbbreviation = CStr(objReader("Abbreviation"))
                    If strAbbreviation.Length > 3 Then strAbbreviation = strAbbreviation.Substring(0, 3)
                    objThisRecord.Abbreviation = "Hrs: " & strAbbreviation
                    objThisRecord.Family = cEnum.RpItemFamily.IncAux
                    objThisRecord.IdItem = CShort(objReader("Id"))
                    lstInc.Items.Add(objThisRecord)
                Case 2 ' Per piece
                    objThisRecord = New clsRpItem
                    objThisRecord.Title = CStr(objReader("Title")) & " (Pieces)"
                    strAbbreviation = CStr(objReader("Abbreviation"))
                    If strAbbreviation.Length > 3 Then strAbbreviation = strAbbreviation.Substring(0, 3)
                    objThisRecord.Abbreviation = "Pcs: " & strAbbreviation
                    objThisRecord.Family = cEnum.RpItemFamily.IncAux
                    objThisRecord.IdItem = CShort(objReader("Id"))
                    lstInc.Items.Add(objThisRecord)
                Case 6 ' Commissions
                    objThisRecord = New clsRpItem
                    objThisRecord.Title = CStr(objReader("Title")) & " (Sales)"
                    strAbbreviation = CStr(objReader("Abbreviation"))
                    If strAbbreviation.Length > 3 Then strAbbreviation = strAbbreviation.Substring(0, 3)
                    objThisRecord.Abbreviation = "Sls: " & strAbbreviation
                    objThisRecord.Family = cEnum.RpItemFamily.IncAux
                    objThisRecord.IdItem = CShort(objReader("Id"))
                    lstInc.Items.Add(objThisRecord)
            End Select
        Loop
        ' The reader is closed before the command runs its next query on the same connection.
        objReader.Close()

        ' Load the deductions list and include taxes.
        objCommand.CommandText = "SELECT Id, Title, Abbreviation " _
               & "FROM aCoDed " _
               & "WHERE TaxDed = " & CInt(cEnum.DeductionType.Deduction) & " " _
               & "AND Id = IdHook " _
               & "AND Status = " & CInt(cEnum.Status.Active) & " " _
               & "ORDER BY ListPosition"
        ' Only deduction rows whose Id equals their IdHook are listed.
        objReader = objCommand.ExecuteReader()

        lstDed.Items.Clear()
        lstDed.DisplayMember = "Title"

        Do While objReader.Read
            objThisRecord = New clsRpItem
            objThisRecord.Title = CStr(objReader("Title"))
            objThisRecord.Abbreviation = CStr(objReader("Abbreviation"))
            objThisRecord.Family = cEnum.RpItemFamily.Ded
            objThisRecord.IdItem = CShort(objReader("Id"))
            lstDed.Items.Add(objThisRecord)
        Loop
        objReader.Close()

        objCommand.CommandText = "SELECT Id, Title, Abbreviation " _
           & "FROM aCoDed " _
           & "WHERE TaxDed = " & CInt(cEnum.DeductionType.Tax) & " " _
           & "AND Status = " & CInt(cEnum.Status.Active) & " " _
           & "ORDER BY ListPosition"
        ' Taxes are appended to lstDed without clearing it, so that list shows the deductions
        ' first and then the taxes; Family marks which is which.
        objReader = objCommand.ExecuteReader()


        Do While objReader.Read
            objThisRecord = New clsRpItem
            objThisRecord.Title = CStr(objReader("Title"))
            objThisRecord.Abbreviation = CStr(objReader("Abbreviation"))
            objThisRecord.Family = cEnum.RpItemFamily.Tax
            objThisRecord.IdItem = CShort(objReader("Id"))
            lstDed.Items.Add(objThisRecord)
        Loop
        objReader.Close()


        ' Load leave types
        objCommand.CommandText = "SELECT Id, Title, Abbreviation " _
               & "FROM aCoLv " _
               & "WHERE Status = " & CInt(cEnum.Status.Active) & " " _
               & "AND RecordType <> 1 " _
               & "ORDER BY ListPosition"

        ' Leave rows with RecordType 1 are left out.
        objReader = objCommand.ExecuteReader()

        lstLv.Items.Clear()
        lstLv.DisplayMember = "Title"
        ' Each leave type gives two entries, Earned with Family LvE and Used with Family LvU, both
        ' carrying the same IdItem.
        Do While objReader.Read
            objThisRecord = New clsRpItem
            objThisRecord.Title = CStr(objReader("Title")) & " Earned"
            objThisRecord.Abbreviation = CStr(objReader("Abbreviation")) & " Earn"
            objThisRecord.Family = cEnum.RpItemFamily.LvE
            objThisRecord.IdItem = CShort(objReader("Id"))
            lstLv.Items.Add(objThisRecord)

            objThisRecord = New clsRpItem
            objThisRecord.Title = CStr(objReader("Title")) & " Used"
            objThisRecord.Abbreviation = CStr(objReader("Abbreviation")) & " Use"
            objThisRecord.Family = cEnum.RpItemFamily.LvU
            objThisRecord.IdItem = CShort(objReader("Id"))
            lstLv.Items.Add(objThisRecord)
        Loop
        objReader.Close()

        ' The totals below are fixed entries, not read from the database.
        lstOther.Items.Clear()
        lstOther.DisplayMember = "Title"

        ' Load other values
        objThisRecord = New clsRpItem
        ' IdItem values in the Oth family are fixed codes that do not follow the order of the list
        ' (1, 3, 2, 4 and so on). Reordering these blocks changes only what the user sees;
        ' changing a number changes the item that is stored.
        objThisRecord.Title = "Total Income"
        objThisRecord.Abbreviation = "Tot Inc"
        objThisRecord.Family = cEnum.RpItemFamily.Oth
        objThisRecord.IdItem = 1
        lstOther.Items.Add(objThisRecord)

        objThisRecord = New clsRpItem
        objThisRecord.Title = "Total Income Less Reimbursements"
        objThisRecord.Abbreviation = "Inc-Reim"
        objThisRecord.Family = cEnum.RpItemFamily.Oth
        objThisRecord.IdItem = 3
        lstOther.Items.Add(objThisRecord)

        objThisRecord = New clsRpItem
        objThisRecord.Title = "Total Income Less Fringe Benefits"
        objThisRecord.Abbreviation = "Inc-Frng"
        objThisRecord.Family = cEnum.RpItemFamily.Oth
        objThisRecord.IdItem = 2
        lstOther.Items.Add(objThisRecord)

        objThisRecord = New clsRpItem
        objThisRecord.Title = "Net Pay"
        objThisRecord.Abbreviation = "Net Pay"
        objThisRecord.Family = cEnum.RpItemFamily.Oth
        objThisRecord.IdItem = 4
        lstOther.Items.Add(objThisRecord)

        objThisRecord = New clsRpItem
        objThisRecord.Title = "Total Hours"
        objThisRecord.Abbreviation = "Tot Hrs"
        objThisRecord.Family = cEnum.RpItemFamily.Oth
        objThisRecord.IdItem = 5
        lstOther.Items.Add(objThisRecord)

        objThisRecord = New clsRpItem
        objThisRecord.Title = "Total Pieces"
        objThisRecord.Abbreviation = "Tot Pcs"
        objThisRecord.Family = cEnum.RpItemFamily.Oth
        objThisRecord.IdItem = 6
        lstOther.Items.Add(objThisRecord)

        objThisRecord = New clsRpItem
        objThisRecord.Title = "Total Sales"
        objThisRecord.Abbreviation = "Tot Sls"
        objThisRecord.Family = cEnum.RpItemFamily.Oth
        objThisRecord.IdItem = 7
        lstOther.Items.Add(objThisRecord)

        objThisRecord = New clsRpItem
        objThisRecord.Title = "Total Leave Earned"
        objThisRecord.Abbreviation = "Lv Earn"
        objThisRecord.Family = cEnum.RpItemFamily.Oth
        objThisRecord.IdItem = 11
        lstOther.Items.Add(objThisRecord)

        objThisRecord = New clsRpItem
        objThisRecord.Title = "Total Leave Used"
        objThisRecord.Abbreviation = "Lv Used"
        objThisRecord.Family = cEnum.RpItemFamily.Oth
        objThisRecord.IdItem = 12
        lstOther.Items.Add(objThisRecord)

        objThisRecord = New clsRpItem
        objThisRecord.Title = "Total Taxes"
        objThisRecord.Abbreviation = "Tot Tax"
        objThisRecord.Family = cEnum.RpItemFamily.Oth
        objThisRecord.IdItem = 8
        lstOther.Items.Add(objThisRecord)

        objThisRecord = New clsRpItem
        objThisRecord.Title = "Total Deductions"
        objThisRecord.Abbreviation = "Tot Ded"
        objThisRecord.Family = cEnum.RpItemFamily.Oth
        objThisRecord.IdItem = 9
        lstOther.Items.Add(objThisRecord)

        objThisRecord = New clsRpItem
        objThisRecord.Title = "Total Taxes and Deductions"
        objThisRecord.Abbreviation = "Tax/Ded"
        objThisRecord.Family = cEnum.RpItemFamily.Oth
        objThisRecord.IdItem = 10
        lstOther.Items.Add(objThisRecord)

        objThisRecord = New clsRpItem
        objThisRecord.Title = "Total Taxes, Employee Paid"
        objThisRecord.Abbreviation = "Em Tax"
        objThisRecord.Family = cEnum.RpItemFamily.Oth
        objThisRecord.IdItem = 20
        lstOther.Items.Add(objThisRecord)

        objThisRecord = New clsRpItem
        objThisRecord.Title = "Total Taxes, Company Paid"
        objThisRecord.Abbreviation = "Co Tax"
        objThisRecord.Family = cEnum.RpItemFamily.Oth
        objThisRecord.IdItem = 21
        lstOther.Items.Add(objThisRecord)

        intDragItemIndex = 100 ' Need to keep an update order back for moving items in the grid if items are added or deleted from database

        ' Draws the grid from the template's item list, which is complete once the constructor has
        ' run.
        PlaceBoxes()

    End Sub

    ''' <summary>
    ''' Called from the link label, from a double-click on the breakout list and from the OK handler
    ''' when there are no breakouts.
    ''' </summary>
    Private Sub ModifyBreakout()

        '  Call the breakout modify screen
        Dim objBreakoutModify As New frmRxDP_Breakout_Setup(aoBreakouts, oReportIdentifier)
        ' The dialog receives the current breakout list. Its result is read back only after
        ' ShowDialog returns.
        objBreakoutModify.ShowDialog()
        ' Whatever the dialog leaves in _resultItems replaces the form's list, and that list is
        ' what the OK handler saves.
        aoBreakouts = objBreakoutModify._resultItems
        objBreakoutModify.Dispose()
        ModifyBreakoutItems()

    End Sub

    ''' <summary>
    ''' Rebuilds the breakout display from aoBreakouts; it is called at load and after each visit to
    ''' the breakout dialog.
    ''' </summary>
    Private Sub ModifyBreakoutItems()

        Dim badPrinted As Boolean
        Dim objBreakout As clsRpBreakout

        ' Load the break-out field box.
        lstBreakout.Items.Clear()
        lstBreakout.DisplayMember = "Display"
        For Each objBreakout In aoBreakouts
            If objBreakout.Status = cEnum.Status.Active Then
                ' Only active breakouts appear. Each one is shown by its TabTitle and carries its
                ' Id.
                lstBreakout.Items.Add(New cListItem(objBreakout.TabTitle, objBreakout.Id))
            End If
        Next

        ' Load the text for the two check boxes.
        badPrinted = False
        For Each objBreakout In aoBreakouts
            If objBreakout.Status = cEnum.Status.Active Then
                ' The first active breakout supplies the wording. For example, a Title of
                ' "Department" gives "Print each department on a new page." and "Include subtotal
                ' for each department."
                chkPage.Text = "Print each " & objBreakout.Title.ToLower & " on a new page."
                chkSubtotal.Text = "Include subtotal for each " & objBreakout.Title.ToLower & "."
                badPrinted = True
                Exit For
            End If
        Next

        ' Show or hide the chkSubtotal and chkPage check boxes as appropriate.
        chkPage.Visible = badPrinted
        ' With no active breakout, both boxes are hidden, but their Checked values are still
        ' written on OK.
        chkSubtotal.Visible = badPrinted

    End Sub

    ''' <summary>
    ''' Runs three checks, any of which can stop the save and leave the form open, then writes the
    ''' settings, items and breakouts, and closes the form with an OK result.
    ''' </summary>
    Private Sub BtnApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim objBreakout As clsRpBreakout
        Dim objItem As clsRpItem
        Dim badData As Boolean
        Dim strMessage As String

        '  First check for items in the locations outside of the breakout limits and remove them if found.
        badData = False
        For Each objItem In objReportTemplate._rpItems
            ' The limits are counts and positions start at zero. With 2 lines and 7 columns, an
            ' item is out of range when LinNumber is above 1 or ColNumber is above 6.
            If (objItem.LinNumber > (Convert.ToInt32(nudLines.Value) - 1)) _
               Or (objItem.ColNumber > (Convert.ToInt32(nudColumns.Value) - 1)) Then
                ' Items already marked Deleted do not trigger the warning. The first live item
                ' found out of range is enough to ask the question.
                If objItem.Status <> cEnum.Status.Deleted Then
                    badData = True
                    Exit For
                End If
            End If
        Next

        If badData Then
            strMessage = "Some report items are located outside the row or column limits.  These items must either be deleted or moved to locations inside the limits.  Do you want to delete these items?"

            ' Answering No returns without saving anything, and the form stays open so the user
            ' can move items or raise the limits.
            If MessageBox.Show(strMessage, "Invalid Item Location", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1) = DialogResult.No Then
                Return
            End If

            ' Every item out of range is marked Deleted, including any that were already deleted.
            ' None is removed from the list.
            For Each objItem In objReportTemplate._rpItems
                If (objItem.LinNumber > (Convert.ToInt32(nudLines.Value) - 1)) _
                Or (objItem.ColNumber > (Convert.ToInt32(nudColumns.Value) - 1)) Then
                    objItem.Status = cEnum.Status.Deleted
                End If
            Next

        End If


        ' Check to be sure at least one break-out field is in place.
        badData = False
        ' Here badData is True when an active breakout exists, so False means none was found.
        For Each objBreakout In aoBreakouts
            If objBreakout.Status = cEnum.Status.Active Then
                badData = True
            End If
        Next
        If badData = False Then
            strMessage = "There are no breakout items in the list.  The resulting report will be blank.  Do you want to add items to the breakout list?"
            ' Yes opens the breakout dialog and returns without saving, so the user must press OK
            ' again. No goes on with an empty breakout list.
            If MessageBox.Show(strMessage, "No Breakout Items", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                ModifyBreakout()
                Return
            End If
        End If


        ' Check to be sure there are column headings for this report.
        badData = False
        ' Here badData means that at least one active heading was found.
        For Each objItem In objReportTemplate._rpItems
            If objItem.Status = cEnum.Status.Active Then
                badData = True
                Exit For
            End If
        Next

        If badData = False Then
            strMessage = "There are no column headings selected for the report.  The resulting report will be blank.  Do you want to save the report setup anyway?"
            ' The default button is No, so pressing Enter on this question cancels the save.
            If MessageBox.Show(strMessage, "No Breakout Items", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                Return
            End If
        End If


        ' Save the values that are set from this screen to the flex tables.
        Reports.ReportPrinterBase.WriteDefaultSetting(oReportIdentifier, "Title", txtTitle.Text)
        ' Every value is stored as a string. The counters give text such as "2", and the check
        ' boxes give "True" or "False", which Load converts back.
        Reports.ReportPrinterBase.WriteDefaultSetting(oReportIdentifier, "Button", txtButton.Text)
        Reports.ReportPrinterBase.WriteDefaultSetting(oReportIdentifier, "Lines Per Row", CStr(nudLines.Value))
        Reports.ReportPrinterBase.WriteDefaultSetting(oReportIdentifier, "Columns Per Page", CStr(nudColumns.Value))
        Reports.ReportPrinterBase.WriteDefaultSetting(oReportIdentifier, "New Page", CStr(chkPage.Checked))
        Reports.ReportPrinterBase.WriteDefaultSetting(oReportIdentifier, "Include Subtotal", CStr(chkSubtotal.Checked))

        ' Save the current items.
        For Each objItem In objReportTemplate._rpItems
            ' Every item is passed to Save, including those marked Deleted and the placeholders
            ' left behind by drags, using the session company's command connection.
            objItem.Save(Reports.AppState.Session.Co.Cmd.Connection)
        Next

        ' Save the current break-out fields.
        For Each objBreakout In aoBreakouts
            ' Every breakout in the current list is saved, active or not.
            objBreakout.Save()
        Next

        ' Close down the screen.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        ' Closing raises FormClosing, which pops the session form stack.
        Me.Close()

    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        CallHelp()

    End Sub

    Private Sub frm_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested

        ' Marking the event handled stops the default help handling, so F1 shows only this form's
        ' topic.
        hlpevent.Handled = True
        CallHelp()

    End Sub

    Private Sub CallHelp()

        cGen.ShowHelpTopic(Reports.AppState.MainForm, "RpDP_Setup")

    End Sub

    ''' <summary>
    ''' Marks every heading Deleted and blanks the grid. Nothing is stored until OK, and items are
    ''' still saved with their Deleted status then.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click

        Dim objItem As clsRpItem
        For Each objItem In objReportTemplate._rpItems
            objItem.Status = cEnum.Status.Deleted
        Next

        PlaceBoxes()

    End Sub

    ''' <summary>
    ''' Shared by the four source lists. It starts a drag of a new heading built from the item under
    ''' the pointer.
    ''' </summary>
    Private Sub lstInc_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
      Handles lstInc.MouseDown, lstOther.MouseDown, lstLv.MouseDown, lstDed.MouseDown
        Dim lst As ListBox = CType(sender, ListBox)
        Dim item As Integer

        ' IndexFromPoint returns -1 when no item is under the pointer, and then no drag starts.
        item = lst.IndexFromPoint(New Point(e.X, e.Y))
        If item >= 0 Then
            Dim objItem As clsRpItem
            lst.SetSelected(item, True)
            intDragItemIndex += 1
            objItem = CType(lst.Items(item), clsRpItem)

            ' The copy takes Abbreviation, Family and IdItem from the list entry, but not Title.
            ' Its Deleted status keeps it out of the grid and out of the checks until a drop makes
            ' it Active.
            Dim objSwapItem As New clsRpItem
            objSwapItem.Abbreviation = objItem.Abbreviation
            objSwapItem.Family = objItem.Family
            objSwapItem.IdItem = objItem.IdItem
            objSwapItem.RpIdentifier = oReportIdentifier
            objSwapItem.Index = intDragItemIndex
            objSwapItem.Status = cEnum.Status.Deleted ' This is only a placeholder.

            Dim DragDataObject As New DataObject(_DragItemFormat.Name, objSwapItem)
            ' DoDragDrop returns only when the drag ends. If the drop misses a box, the copy is
            ' never added to the item list.
            lst.DoDragDrop(DragDataObject, DragDropEffects.Copy)
        End If
    End Sub
    ''' <summary>
    ''' Shared by every grid box. It replaces the heading in the target box with the dropped copy.
    ''' </summary>
    Private Sub drp210_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp00.DragDrop, drp01.DragDrop, drp02.DragDrop, drp03.DragDrop, drp04.DragDrop, drp05.DragDrop, drp06.DragDrop, drp07.DragDrop, drp08.DragDrop, drp09.DragDrop, drp010.DragDrop, drp10.DragDrop, drp11.DragDrop, drp12.DragDrop, drp13.DragDrop, drp14.DragDrop, drp15.DragDrop, drp16.DragDrop, drp17.DragDrop, drp18.DragDrop, drp19.DragDrop, drp110.DragDrop, drp20.DragDrop, drp21.DragDrop, drp22.DragDrop, drp23.DragDrop, drp24.DragDrop, drp25.DragDrop, drp26.DragDrop, drp27.DragDrop, drp28.DragDrop, drp29.DragDrop, drp210.DragDrop

        Dim stcBox As Controls.DropBox
        Dim objSwapItem2 As New clsRpItem

        stcBox = CType(sender, Controls.DropBox)
        ' Data dragged in from elsewhere that lacks this form's format is ignored.
        If Not e.Data.GetDataPresent(_DragItemFormat.Name) Then Return
        ' The box's current heading is found by its Index and marked Deleted. An empty box holds a
        ' blank item that is not in the list.
        For Each objSwapItem2 In objReportTemplate._rpItems
            If objSwapItem2.Index = stcBox.RpItem.Index Then
                objSwapItem2.Status = cEnum.Status.Deleted
                Exit For
            End If
        Next
        ' The dropped object is the copy built when the drag started. It takes the target box's
        ' line and column, becomes Active and is appended to the item list.
        objSwapItem2 = CType(e.Data.GetData(_DragItemFormat.Name), clsRpItem)
        objSwapItem2.LinNumber = stcBox.LinNumber
        objSwapItem2.ColNumber = stcBox.ColNumber
        objSwapItem2.Status = cEnum.Status.Active
        objSwapItem2.RpIdentifier = oReportIdentifier
        objReportTemplate._rpItems.Add(objSwapItem2)

        PlaceBoxes()

    End Sub

    ''' <summary>
    ''' Any data is accepted on entry, and the DragDrop handler filters it. Boxes whose AllowDrop is
    ''' False, set by ItemStateAdjust, raise no drag events.
    ''' </summary>
    Private Sub drp210_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp00.DragEnter, drp01.DragEnter, drp02.DragEnter, drp03.DragEnter, drp04.DragEnter, drp05.DragEnter, drp06.DragEnter, drp07.DragEnter, drp08.DragEnter, drp09.DragEnter, drp010.DragEnter, drp10.DragEnter, drp11.DragEnter, drp12.DragEnter, drp13.DragEnter, drp14.DragEnter, drp15.DragEnter, drp16.DragEnter, drp17.DragEnter, drp18.DragEnter, drp19.DragEnter, drp110.DragEnter, drp20.DragEnter, drp21.DragEnter, drp22.DragEnter, drp23.DragEnter, drp24.DragEnter, drp25.DragEnter, drp26.DragEnter, drp27.DragEnter, drp28.DragEnter, drp29.DragEnter, drp210.DragEnter

        ' Drag and drop column headings.

        e.Effect = DragDropEffects.Copy
    End Sub

    ''' <summary>
    ''' Moving a heading is done as a delete plus an add: the source item is retired before the drag
    ''' starts, and a copy with a fresh Index is dragged.
    ''' </summary>
    Private Sub drp210_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles drp00.MouseDown, drp01.MouseDown, drp02.MouseDown, drp03.MouseDown, drp04.MouseDown, drp05.MouseDown, drp06.MouseDown, drp07.MouseDown, drp08.MouseDown, drp09.MouseDown, drp010.MouseDown, drp10.MouseDown, drp11.MouseDown, drp12.MouseDown, drp13.MouseDown, drp14.MouseDown, drp15.MouseDown, drp16.MouseDown, drp17.MouseDown, drp18.MouseDown, drp19.MouseDown, drp110.MouseDown, drp20.MouseDown, drp21.MouseDown, drp22.MouseDown, drp23.MouseDown, drp24.MouseDown, drp25.MouseDown, drp26.MouseDown, drp27.MouseDown, drp28.MouseDown, drp29.MouseDown, drp210.MouseDown

        ' Allow drag and drop away from the boxes.

        Dim stcBox As Controls.DropBox
        Dim objSwapItem As clsRpItem
        Dim objSwapItem2 As clsRpItem
        Dim DragDataObject As DataObject

        stcBox = CType(sender, Controls.DropBox)

        ' An empty box holds no item from the list, so there is nothing to drag.
        If Not objReportTemplate._rpItems.Contains(stcBox.RpItem) Then Return

        intDragItemIndex += 1
        objSwapItem = New clsRpItem()
        objSwapItem.Family = stcBox.RpItem.Family
        objSwapItem.IdItem = stcBox.RpItem.IdItem
        objSwapItem.Title = stcBox.RpItem.Title
        objSwapItem.Abbreviation = stcBox.RpItem.Abbreviation

        objSwapItem.RpIdentifier = oReportIdentifier
        objSwapItem.Index = intDragItemIndex
        objSwapItem.Status = cEnum.Status.Deleted ' This is only a placeholder.
        ' The source item is marked Deleted before the outcome of the drag is known. A drop on a
        ' box brings it back there as the copy; a drop anywhere else leaves it deleted, which
        ' removes it from the grid.
        For Each objSwapItem2 In objReportTemplate._rpItems
            If objSwapItem2.Index = stcBox.RpItem.Index Then
                objSwapItem2.Status = cEnum.Status.Deleted
                Exit For
            End If
        Next

        ' The source box is emptied at once. Nothing redraws the grid after the drag, so the box
        ' stays blank unless a drop calls PlaceBoxes.
        stcBox.RpItem = New clsRpItem

        DragDataObject = New DataObject(_DragItemFormat.Name, objSwapItem)
        stcBox.DoDragDrop(DragDataObject, DragDropEffects.Copy)


    End Sub

    Private Sub ItemStateAdjust()

        Dim _L As Integer, _C As Integer
        Dim badAllowDrop(2, 11) As Boolean
        Dim _MaxColumns As Integer, _MaxLines As Integer
        Dim stcColor(2, 11) As System.Drawing.Color

        ' badAdjustingChanges stays False until Load has set the counters, so the ValueChanged
        ' events raised during Load do nothing.
        If badAdjustingChanges = False Then Return

        _MaxLines = CInt(nudLines.Value) - 1
        _MaxColumns = CInt(nudColumns.Value) - 1

        For _L = 0 To 2
            For _C = 0 To 11
                ' The limits are counts, so 1 is subtracted from each to compare against
                ' zero-based positions.
                If (_L <= _MaxLines) And (_C <= _MaxColumns) Then
                    badAllowDrop(_L, _C) = True
                    stcColor(_L, _C) = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Window)
                Else
                    badAllowDrop(_L, _C) = False
                    stcColor(_L, _C) = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Control)
                End If
            Next
        Next

        drp00.BackColor = stcColor(0, 0)
        drp00.AllowDrop = badAllowDrop(0, 0)
        drp01.BackColor = stcColor(0, 1)
        drp01.AllowDrop = badAllowDrop(0, 1)
        drp02.BackColor = stcColor(0, 2)
        drp02.AllowDrop = badAllowDrop(0, 2)
        drp03.BackColor = stcColor(0, 3)
        drp03.AllowDrop = badAllowDrop(0, 3)
        drp04.BackColor = stcColor(0, 4)
        drp04.AllowDrop = badAllowDrop(0, 4)
        drp05.BackColor = stcColor(0, 5)
        drp05.AllowDrop = badAllowDrop(0, 5)
        drp06.BackColor = stcColor(0, 6)
        drp06.AllowDrop = badAllowDrop(0, 6)
        drp07.BackColor = stcColor(0, 7)
        drp07.AllowDrop = badAllowDrop(0, 7)
        drp08.BackColor = stcColor(0, 8)
        drp08.AllowDrop = badAllowDrop(0, 8)
        drp09.BackColor = stcColor(0, 9)
        drp09.AllowDrop = badAllowDrop(0, 9)
        drp010.BackColor = stcColor(0, 10)
        drp010.AllowDrop = badAllowDrop(0, 10)

        drp10.BackColor = stcColor(1, 0)
        drp10.AllowDrop = badAllowDrop(1, 0)
        drp11.BackColor = stcColor(1, 1)
        drp11.AllowDrop = badAllowDrop(1, 1)
        drp12.BackColor = stcColor(1, 2)
        drp12.AllowDrop = badAllowDrop(1, 2)
        drp13.BackColor = stcColor(1, 3)
        drp13.AllowDrop = badAllowDrop(1, 3)
        drp14.BackColor = stcColor(1, 4)
        drp14.AllowDrop = badAllowDrop(1, 4)
        drp15.BackColor = stcColor(1, 5)
        drp15.AllowDrop = badAllowDrop(1, 5)
        drp16.BackColor = stcColor(1, 6)
        drp16.AllowDrop = badAllowDrop(1, 6)
        drp17.BackColor = stcColor(1, 7)
        drp17.AllowDrop = badAllowDrop(1, 7)
        drp18.BackColor = stcColor(1, 8)
        drp18.AllowDrop = badAllowDrop(1, 8)
        drp19.BackColor = stcColor(1, 9)
        drp19.AllowDrop = badAllowDrop(1, 9)
        drp110.BackColor = stcColor(1, 10)
        drp110.AllowDrop = badAllowDrop(1, 10)

        drp20.BackColor = stcColor(2, 0)
        drp20.AllowDrop = badAllowDrop(2, 0)
        drp21.BackColor = stcColor(2, 1)
        drp21.AllowDrop = badAllowDrop(2, 1)
        drp22.BackColor = stcColor(2, 2)
        drp22.AllowDrop = badAllowDrop(2, 2)
        drp23.BackColor = stcColor(2, 3)
        drp23.AllowDrop = badAllowDrop(2, 3)
        drp24.BackColor = stcColor(2, 4)
        drp24.AllowDrop = badAllowDrop(2, 4)
        drp25.BackColor = stcColor(2, 5)
        drp25.AllowDrop = badAllowDrop(2, 5)
        drp26.BackColor = stcColor(2, 6)
        drp26.AllowDrop = badAllowDrop(2, 6)
        drp27.BackColor = stcColor(2, 7)
        drp27.AllowDrop = badAllowDrop(2, 7)
        drp28.BackColor = stcColor(2, 8)
        drp28.AllowDrop = badAllowDrop(2, 8)
        drp29.BackColor = stcColor(2, 9)
        drp29.AllowDrop = badAllowDrop(2, 9)
        drp210.BackColor = stcColor(2, 10)
        drp210.AllowDrop = badAllowDrop(2, 10)


    End Sub

    ''' <summary>
    ''' Changing either counter re-colours the grid at once. Items already out of range are not
    ''' touched until OK.
    ''' </summary>
    Private Sub LinnumColForm_Details_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudLines.ValueChanged, nudColumns.ValueChanged
        ItemStateAdjust()
    End Sub

    ''' <summary>
    ''' Redraws the grid from scratch: every box is first blanked, then each active item is placed
    ''' in the box whose line and column match its own.
    ''' </summary>
    Private Sub PlaceBoxes()
        Dim ctlMoveCtl As Control

        ' Clear any items from the screen.
        For Each ctlMoveCtl In Me.Controls
            If TypeOf ctlMoveCtl Is Controls.DropBox Then
                ' Only controls placed directly on the form are searched. A box inside another
                ' container would be neither blanked nor filled.
                CType(ctlMoveCtl, RenbeTix.Controls.DropBox).RpItem = New clsRpItem
            End If
        Next

        ' Place items from the items list within the specified column and row locations.
        For Each objMoveItem As clsRpItem In objReportTemplate._rpItems
            If objMoveItem.Status = cEnum.Status.Active Then
                For Each ctlMoveCtl In Me.Controls
                    If TypeOf ctlMoveCtl Is Controls.DropBox Then
                        ' If two active items share a position, the one that comes later in the
                        ' list is shown, while the earlier one stays active in the list.
                        If CType(ctlMoveCtl, RenbeTix.Controls.DropBox).LinNumber = objMoveItem.LinNumber _
                           And CType(ctlMoveCtl, RenbeTix.Controls.DropBox).ColNumber = objMoveItem.ColNumber Then
                            CType(ctlMoveCtl, RenbeTix.Controls.DropBox).RpItem = objMoveItem
                        End If
                    End If
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' Shared by the counters, lists and text boxes. It makes Enter move the focus to the next
    ''' control when the user's setting asks for it.
    ''' </summary>
    Private Sub frmRxWC_WorkerComp_Breakout_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
      Handles nudLines.KeyPress, nudColumns.KeyPress, lstInc.KeyPress, _
              lstDed.KeyPress, lstLv.KeyPress, lstOther.KeyPress, txtTitle.KeyPress, txtButton.KeyPress

        ' Character 13 is the carriage return that the Enter key produces.
        If Convert.ToInt32(e.KeyChar) = 13 And Reports.AppState.User.Setting_TabOnEnter Then

            '  Return value, so send a tab to the form.
            cGen.SendTab()
            ' Marking the key handled stops the Enter from also reaching the control or the form.
            e.Handled = True

        End If
    End Sub

    Private Sub frmRxWC_WorkerComp_Breakout_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTitle.Validating, txtButton.Validating
        ' Runs when focus leaves the title or button text box, applying cGen.ProperNoun when the
        ' user's auto-capitals setting is on.
        If Reports.AppState.User.Setting_AutoCapitals = True Then CType(sender, TextBox).Text = cGen.ProperNoun(CType(sender, TextBox).Text)
    End Sub

    Private Sub chkPage_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPage.CheckedChanged
        ' The two options exclude each other: checking New Page clears Include Subtotal and
        ' disables it, and unchecking New Page enables it again but leaves it unchecked.
        chkSubtotal.Enabled = Not chkPage.Checked
        If chkPage.Checked Then
            chkSubtotal.Checked = False
        End If
    End Sub

#End Region

End Class
End Namespace
