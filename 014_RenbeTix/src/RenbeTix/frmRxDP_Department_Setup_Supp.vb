' Runs a dialog that configures a payroll report which has one line per breakout group and up to
' eleven drag-and-drop column slots. On load it reads the saved heading settings and the breakout
' list, then fills four source lists from the company's active income, deduction, tax and leave
' tables plus a fixed set of totals. Dragging an entry from a list, or from an occupied slot,
' builds a fresh report item with a new Index; dropping it on a slot retires the slot's previous
' item and adds the new one to the report's item list. OK checks column limits, breakouts and
' headings, then writes the settings, items and breakouts back.
Imports RenbeTix.Support

Namespace RenbeTix
Public Class frmRxDP_Department_Setup_Supp
    ''' <summary>
    ''' Report identifier used for every settings read and write and stamped onto each item this
    ''' form creates.
    ''' </summary>
    Private moIdentifier As cEnum.RpIdentifier
    ''' <summary>
    ''' Report whose _rpItems list is the working set of column headings; items are never removed
    ''' from it, only flagged DELETED or ACTIVE.
    ''' </summary>
    Private moReport As Reports.PayrollReport

    ''' <summary>
    ''' Stays False until Load has finished its setup, so the ValueChanged event raised when the
    ''' saved column count is applied does not reach UpdateColumns too early.
    ''' </summary>
    Private mdrp_Focus As Boolean = False
    ''' <summary>
    ''' Counter that supplies the Index of each dragged item; it only grows, so every item created
    ''' during one session of the form gets a distinct Index.
    ''' </summary>
    Private miHeaderNum As Integer
    ''' <summary>
    ''' Clipboard format registered under "RpItemFormat"; drag data is stored under its name, and a
    ''' drop whose data lacks it is ignored.
    ''' </summary>
    Private mForm_Format As DataFormats.Format = DataFormats.GetFormat("RpItemFormat")

    ''' <summary>
    ''' Breakout definitions, first taken from the report and then replaced by the breakout dialog's
    ''' result each time that dialog is shown.
    ''' </summary>
    Private moBreakout As ArrayList

    ''' <summary>
    ''' Builds the report for the given identifier and shares its breakout list, so edits made
    ''' through moBreakout land in that report's list until the breakout dialog returns a new one.
    ''' </summary>
    Public Sub New(ByVal ae_Identifier As cEnum.RpIdentifier)
        InitializeComponent()

        moIdentifier = ae_Identifier
        moReport = New Reports.PayrollReport(ae_Identifier)
        moBreakout = moReport._rpBreakouts
    End Sub
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        DoTheBreakoutThing()
    End Sub
    Private Sub lstBreakout_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstBreakout.DoubleClick
        DoTheBreakoutThing()
    End Sub
    Private Sub frmRxDP_Department_Setup_Supp_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Removes the top entry of the shared session form stack each time this form closes,
        ' whether through OK or any other way.
        Reports.AppState.Session.FormStack.Pop()
    End Sub
    Private Sub frmRxDP_Department_Setup_Supp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim oDataReader As OleDb.OleDbDataReader
        Dim oRpItem As clsRpItem
        Dim oCmd As New OleDb.OleDbCommand
        Dim sTempHold As String

        ' One command object on the company connection is reused for every query below; each
        ' reader is closed before the next ExecuteReader.
        oCmd.Connection = Reports.AppState.Company.Connection

        'Heading Section
        txtTitle.Text = Reports.ReportPrinterBase.ResolveTitle(moIdentifier, 0, "")
        txtButton.Text = Reports.ReportPrinterBase.ResolveLabel(moIdentifier)
        ' Saved values come back as strings: Columns Per Page falls back to "2", and the check
        ' boxes fall back to "0", which CBool turns into False. Values saved by OK as "True" or
        ' "False" convert back the same way.
        nudColumns.Value = CInt(Reports.ReportPrinterBase.ReadDefaultSetting(moIdentifier, "Columns Per Page", "2"))
        chkPage.Checked = CBool(Reports.ReportPrinterBase.ReadDefaultSetting(moIdentifier, "New Page", "0"))
        chkSubtotal.Checked = CBool(Reports.ReportPrinterBase.ReadDefaultSetting(moIdentifier, "Include Subtotal", "0"))
        chkGrandTotal.Checked = CBool(Reports.ReportPrinterBase.ReadDefaultSetting(moIdentifier, "Include Grand Total", "0"))

        ' Runs before the focus flag is set, so the check box captions and visibility already
        ' reflect the breakouts when the slots are coloured.
        RefreshBreakouts()

        ' Setting nudColumns above already fired ValueChanged while this flag was False; from here
        ' on UpdateColumns does its work, starting with the explicit call below.
        mdrp_Focus = True

        UpdateColumns()

        'Income Section
        oCmd.CommandText = "SELECT Id, Title, Abbreviation, Calculation FROM aCoInc " _
                           & "WHERE Status = " _
                           & cEnum.Status.ACTIVE _
                           & " ORDER BY ListPosition"
        ' Each active income row gives one entry; some calculation codes also add a second entry
        ' for the same Id in the COINCHRS family, labelled Hours, Pieces or Sales.
        oDataReader = oCmd.ExecuteReader
        lstInc.Items.Clear()
        lstInc.DisplayMember = "Title"

        While oDataReader.Read
            oRpItem = New clsRpItem

            oRpItem.Title = CStr(oDataReader.Item("Title"))
            oRpItem.Abbreviation = CStr(oDataReader.Item("Abbreviation"))
            oRpItem.Family = cEnum.RpItemFamily.COINC
            oRpItem.IdItem = CShort(oDataReader.Item("Id"))

            lstInc.Items.Add(oRpItem)

            Select Case CInt(oDataReader.Item("Calculation"))
                ' The extra entry's abbreviation keeps only the first three characters of the
                ' row's abbreviation; for example "Overtime" becomes "Hrs: Ove", while "OT" stays
                ' "Hrs: OT".
                Case 1, 7, 8
                    oRpItem = New clsRpItem
                    oRpItem.Title = CStr(oDataReader.Item("Title")) & " (Hours)"
                    sTempHold = CStr(oDataReader.Item("Abbreviation"))
                    If sTempHold.Length > 3 Then sTempHold = sTempHold.Substring(0, 3)
                    oRpItem.Abbreviation = "Hrs: " & sTempHold
                    oRpItem.Family = cEnum.RpItemFamily.COINCHRS
                    oRpItem.IdItem = CShort(oDataReader.Item("Id"))
                    lstInc.Items.Add(oRpItem)
                Case 2
                    oRpItem = New clsRpItem
                    oRpItem.Title = CStr(oDataReader.Item("Title")) & " (Pieces)"
                    sTempHold = CStr(oDataReader.Item("Abbreviation"))
                    If sTempHold.Length > 3 Then sTempHold = sTempHold.Substring(0, 3)
                    oRpItem.Abbreviation = "Pcs: " & sTempHold
                    oRpItem.Family = cEnum.RpItemFamily.COINCHRS
                    oRpItem.IdItem = CShort(oDataReader.Item("Id"))
                    lstInc.Items.Add(oRpItem)
                Case 6
                    oRpItem = New clsRpItem
                    oRpItem.Title = CStr(oDataReader.Item("Title")) & " (Sales)"
                    sTempHold = CStr(oDataReader.Item("Abbreviation"))
                    If sTempHold.Length > 3 Then sTempHold = sTempHold.Substring(0, 3)
                    oRpItem.Abbreviation = "Sls: " & sTempHold
                    oRpItem.Family = cEnum.RpItemFamily.COINCHRS
                    oRpItem.IdItem = CShort(oDataReader.Item("Id"))
                    lstInc.Items.Add(oRpItem)
            End Select
        End While

        oDataReader.Close()

        'Deduction Section
        oCmd.CommandText = "SELECT Id, Title, Abbreviation FROM aCoDed " _
                           & "WHERE TaxDed = " & aEnum.DedType.DEDUCTION _
                           & " AND Id = IdHook AND Status = " & cEnum.Status.ACTIVE _
                           & " ORDER BY ListPosition"

        ' Only deduction rows whose Id equals their IdHook are listed, each once, in list order.
        oDataReader = oCmd.ExecuteReader
        lstDed.Items.Clear()
        lstDed.DisplayMember = "Title"

        While oDataReader.Read
            oRpItem = New clsRpItem

            oRpItem.Title = CStr(oDataReader.Item("Title"))
            oRpItem.Abbreviation = CStr(oDataReader.Item("Abbreviation"))
            oRpItem.Family = cEnum.RpItemFamily.DEDUCTION
            oRpItem.IdItem = CShort(oDataReader.Item("Id"))

            lstDed.Items.Add(oRpItem)
        End While
        oDataReader.Close()

        'Tax Section
        oCmd.CommandText = "SELECT Id, Title, Abbreviation FROM aCoDed " _
                           & "WHERE TaxDed = " & aEnum.DedType.TAX _
                           & " AND Status = " & cEnum.Status.ACTIVE _
                           & " ORDER BY ListPosition"

        ' Taxes are appended to the same list as deductions without clearing it, so lstDed shows
        ' all deductions first and then all taxes.
        oDataReader = oCmd.ExecuteReader

        While oDataReader.Read
            oRpItem = New clsRpItem

            oRpItem.Title = CStr(oDataReader.Item("Title"))
            oRpItem.Abbreviation = CStr(oDataReader.Item("Abbreviation"))
            oRpItem.Family = cEnum.RpItemFamily.TAX
            oRpItem.IdItem = CShort(oDataReader.Item("Id"))

            lstDed.Items.Add(oRpItem)
        End While
        oDataReader.Close()

        'Leave Section
        oCmd.CommandText = "SELECT Id, Title, Abbreviation FROM aCoLv " _
                           & "WHERE Status = " & cEnum.Status.ACTIVE _
                           & " AND RecordType <> " & aEnum.LvRecordType.REGREC _
                           & " ORDER BY ListPosition"

        ' Leave rows of the REGREC record type are excluded; each remaining row gives two entries
        ' with the same Id, one in LV_EARN and one in LV_USE, with " Earned"/" Used" added to the
        ' title and " Earn"/" Use" to the abbreviation.
        oDataReader = oCmd.ExecuteReader
        lstLv.Items.Clear()
        lstLv.DisplayMember = "Title"

        While oDataReader.Read
            'Leave Earned items
            oRpItem = New clsRpItem

            oRpItem.Title = CStr(oDataReader.Item("Title")) & " Earned"
            oRpItem.Abbreviation = CStr(oDataReader.Item("Abbreviation")) & " Earn"
            oRpItem.Family = cEnum.RpItemFamily.LV_EARN
            oRpItem.IdItem = CShort(oDataReader.Item("Id"))

            lstLv.Items.Add(oRpItem)

            'Leave Used items
            oRpItem = New clsRpItem

            oRpItem.Title = CStr(oDataReader.Item("Title")) & " Used"
            oRpItem.Abbreviation = CStr(oDataReader.Item("Abbreviation")) & " Use"
            oRpItem.Family = cEnum.RpItemFamily.LV_USE
            oRpItem.IdItem = CShort(oDataReader.Item("Id"))

            lstLv.Items.Add(oRpItem)
        End While
        oDataReader.Close()

        'Other Items section
        lstOther.Items.Clear()
        ' The Other list is fixed rather than queried: each entry's IdItem holds an OtherItemType
        ' value instead of a table Id.
        lstOther.DisplayMember = "Title"

        'Total Income
        oRpItem = New clsRpItem

        oRpItem.Title = "Total Income"
        oRpItem.Abbreviation = "Tot Inc"
        oRpItem.Family = cEnum.RpItemFamily.OTHER
        oRpItem.IdItem = aEnum.OtherItemType.TOTAL_INCOME

        lstOther.Items.Add(oRpItem)

        'Total Income - Reimbursements
        oRpItem = New clsRpItem

        oRpItem.Title = "Total Income Less Reimbursements"
        oRpItem.Abbreviation = "Inc-Reim"
        oRpItem.Family = cEnum.RpItemFamily.OTHER
        oRpItem.IdItem = aEnum.OtherItemType.TOTAL_INC_REIM

        lstOther.Items.Add(oRpItem)

        'Total Income - Fringes
        oRpItem = New clsRpItem

        oRpItem.Title = "Total Income Less Fringe Benefits"
        oRpItem.Abbreviation = "Inc-Frng"
        oRpItem.Family = cEnum.RpItemFamily.OTHER
        oRpItem.IdItem = aEnum.OtherItemType.TOTAL_INC_FRNG

        lstOther.Items.Add(oRpItem)

        'Net Pay
        oRpItem = New clsRpItem

        oRpItem.Title = "Net Pay"
        oRpItem.Abbreviation = "Net Pay"
        oRpItem.Family = cEnum.RpItemFamily.OTHER
        oRpItem.IdItem = aEnum.OtherItemType.NET_PAY

        lstOther.Items.Add(oRpItem)

        'Total Hours
        oRpItem = New clsRpItem

        oRpItem.Title = "Total Hours"
        oRpItem.Abbreviation = "Tot Hrs"
        oRpItem.Family = cEnum.RpItemFamily.OTHER
        oRpItem.IdItem = aEnum.OtherItemType.TOTAL_HOURS

        lstOther.Items.Add(oRpItem)

        'Total Pieces
        oRpItem = New clsRpItem

        oRpItem.Title = "Total Pieces"
        oRpItem.Abbreviation = "Tot Pcs"
        oRpItem.Family = cEnum.RpItemFamily.OTHER
        oRpItem.IdItem = aEnum.OtherItemType.TOTAL_PIECES

        lstOther.Items.Add(oRpItem)

        'Total Sales
        oRpItem = New clsRpItem

        oRpItem.Title = "Total Sales"
        oRpItem.Abbreviation = "Tot Sls"
        oRpItem.Family = cEnum.RpItemFamily.OTHER
        oRpItem.IdItem = aEnum.OtherItemType.TOTAL_SALES

        lstOther.Items.Add(oRpItem)

        'Total Leave Earned
        oRpItem = New clsRpItem

        oRpItem.Title = "Total Leave Earned"
        oRpItem.Abbreviation = "Lv Earn"
        oRpItem.Family = cEnum.RpItemFamily.OTHER
        oRpItem.IdItem = aEnum.OtherItemType.LEAVE_EARNED

        lstOther.Items.Add(oRpItem)

        'Total Leave Used
        oRpItem = New clsRpItem

        oRpItem.Title = "Total Leave Used"
        oRpItem.Abbreviation = "Lv Used"
        oRpItem.Family = cEnum.RpItemFamily.OTHER
        oRpItem.IdItem = aEnum.OtherItemType.LEAVE_USED

        lstOther.Items.Add(oRpItem)

        'Total Taxes
        oRpItem = New clsRpItem

        oRpItem.Title = "Total Taxes"
        oRpItem.Abbreviation = "Tot Tax"
        oRpItem.Family = cEnum.RpItemFamily.OTHER
        oRpItem.IdItem = aEnum.OtherItemType.ALL_TAX

        lstOther.Items.Add(oRpItem)

        'Total deductions
        oRpItem = New clsRpItem

        oRpItem.Title = "Total Deductions"
        oRpItem.Abbreviation = "Tot Ded"
        oRpItem.Family = cEnum.RpItemFamily.OTHER
        oRpItem.IdItem = aEnum.OtherItemType.ALL_DEDUCT

        lstOther.Items.Add(oRpItem)

        'Total Taxes and deductions
        oRpItem = New clsRpItem

        oRpItem.Title = "Total Taxes and Deductions"
        oRpItem.Abbreviation = "Tax/Ded"
        oRpItem.Family = cEnum.RpItemFamily.OTHER
        oRpItem.IdItem = aEnum.OtherItemType.TAX_DEDUCT

        lstOther.Items.Add(oRpItem)

        'Total taxes, EE
        oRpItem = New clsRpItem

        oRpItem.Title = "Total Taxes, Employee Paid"
        oRpItem.Abbreviation = "Em Tax"
        oRpItem.Family = cEnum.RpItemFamily.OTHER
        oRpItem.IdItem = aEnum.OtherItemType.EMPLOYEE_PAID

        lstOther.Items.Add(oRpItem)

        'Total taxes, ER
        oRpItem = New clsRpItem

        oRpItem.Title = "Total Taxes, Company Paid"
        oRpItem.Abbreviation = "Co Tax"
        oRpItem.Family = cEnum.RpItemFamily.OTHER
        oRpItem.IdItem = aEnum.OtherItemType.COMPANY_PAID

        lstOther.Items.Add(oRpItem)

        ' Starting point for the Index of new items; the first item dragged in this session gets
        ' 101, the next 102, and so on.
        miHeaderNum = 100

        ' Places the report's saved active items into their slots once all the source lists are
        ' filled.
        RefreshOtherItems()

    End Sub
    ''' <summary>
    ''' Opens the breakout dialog modally with the current list and always takes its _resultItems
    ''' afterwards, whatever button closed it, then disposes the dialog and redraws the breakout
    ''' list and captions.
    ''' </summary>
    Private Sub DoTheBreakoutThing()
        Dim oBreakout_Setup As New frmRxDP_Breakout_Setup(moBreakout, moIdentifier)
        oBreakout_Setup.ShowDialog()
        moBreakout = oBreakout_Setup._resultItems
        oBreakout_Setup.Dispose()
        RefreshBreakouts()
    End Sub
    ''' <summary>
    ''' Rebuilds the breakout list box from active breakouts only and adjusts the three total check
    ''' boxes to match.
    ''' </summary>
    Private Sub RefreshBreakouts()

        Dim oBreak As clsRpBreakout
        Dim bDirty As Boolean

        lstBreakout.Items.Clear()
        lstBreakout.DisplayMember = "Display"

        'check detail
        For Each oBreak In moBreakout
            If oBreak.Status = cEnum.Status.ACTIVE Then
                ' Each entry shows the breakout's TabTitle and keeps its Id.
                lstBreakout.Items.Add(New cListItem(oBreak.TabTitle, oBreak.Id))
            End If
        Next

        'get header info
        bDirty = False

        ' Only the first active breakout names the captions; a breakout titled "Department" gives
        ' "Print each department on a new page." and "Include subtotal for each department."
        For Each oBreak In moBreakout
            If oBreak.Status = cEnum.Status.ACTIVE Then
                chkPage.Text = "Print each " & oBreak.Title.ToLower & " on a new page."
                chkSubtotal.Text = "Include subtotal for each " & oBreak.Title.ToLower & "."
                bDirty = True
                Exit For
            End If
        Next

        ' With no active breakout the page, subtotal and grand total options are hidden, though
        ' their checked values are still saved by OK.
        chkPage.Visible = bDirty
        chkSubtotal.Visible = bDirty
        chkGrandTotal.Visible = bDirty

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim bHitch As Boolean
        Dim oBreak As clsRpBreakout
        Dim oItem As clsRpItem
        Dim sMsg As String

        'Are columns-per-page valid for the report?
        bHitch = False
        ' A slot number above columns minus one lies outside the chosen limit; with 3 columns, any
        ' live item in slot 3 or higher stops the save.
        For Each oItem In moReport._rpItems
            If oItem.ColNumber > (CInt(nudColumns.Value) - 1) AndAlso oItem.Status <> cEnum.Status.DELETED Then
                bHitch = True
                Exit For
            End If
        Next
        If bHitch = True Then
            sMsg = "Some report items are located outside the row or column limits.  These items must either be deleted or moved to locations inside the limits.  Do you want to delete these items?"
            ' Answering No leaves the dialog open with nothing saved; Yes flags every item beyond
            ' the limit as DELETED, including ones already deleted.
            If MessageBox.Show(sMsg, "Invalid Item Location", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1) = DialogResult.No Then Exit Sub
            For Each oItem In moReport._rpItems
                If oItem.ColNumber > (CInt(nudColumns.Value) - 1) Then oItem.Status = cEnum.Status.DELETED
            Next
        End If

        'Are any breakouts selected?
        bHitch = False
        For Each oBreak In moBreakout
            If oBreak.Status = cEnum.Status.ACTIVE Then bHitch = True
        Next
        ' With no active breakout, Yes opens the breakout dialog and leaves OK without saving, so
        ' the user must press OK again; No goes on with the save.
        If bHitch = False Then
            sMsg = "There are no breakout items in the list.  The resulting report will be blank.  Do you want to add items to the breakout list?"
            If MessageBox.Show(sMsg, "No Breakout Items", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                DoTheBreakoutThing()
                Exit Sub
            End If
        End If

        'Are any column headings selected?
        bHitch = False
        For Each oItem In moReport._rpItems
            If oItem.Status = cEnum.Status.ACTIVE Then
                bHitch = True
                Exit For
            End If
        Next
        If bHitch = False Then
            sMsg = "There are no column headings selected for the report.  The resulting report will be blank.  Do you want to save the report setup anyway?"
            ' No is the default button here, so pressing Enter cancels the save when no heading is
            ' active.
            If MessageBox.Show(sMsg, "No Breakout Items", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then Exit Sub
        End If
        'Heading Section
        Reports.ReportPrinterBase.WriteDefaultSetting(moIdentifier, "Title", txtTitle.Text)
        ' Settings are written only after every check has passed, so a cancel at any prompt above
        ' leaves the stored settings untouched.
        Reports.ReportPrinterBase.WriteDefaultSetting(moIdentifier, "Button", txtButton.Text)
        ' Check box values are stored through CStr, giving "True" or "False", which Load reads
        ' back with CBool.
        Reports.ReportPrinterBase.WriteDefaultSetting(moIdentifier, "Columns Per Page", CStr(nudColumns.Value))
        Reports.ReportPrinterBase.WriteDefaultSetting(moIdentifier, "New Page", CStr(chkPage.Checked))
        Reports.ReportPrinterBase.WriteDefaultSetting(moIdentifier, "Include Subtotal", CStr(chkSubtotal.Checked))
        Reports.ReportPrinterBase.WriteDefaultSetting(moIdentifier, "Include Grand Total", CStr(chkGrandTotal.Checked))

        For Each oItem In moReport._rpItems
            ' Every item in the list is passed to Save, including those flagged DELETED, together
            ' with the session company connection.
            oItem.Save(Reports.AppState.Session.Co.Cmd.Connection)
        Next
        For Each oBreak In moBreakout
            oBreak.Save()
        Next

        'Didn't hit a cancel, so close
        Me.DialogResult = Windows.Forms.DialogResult.OK
        ' Setting DialogResult before Close tells the caller the setup was saved; every early exit
        ' above leaves the form open.
        Me.Close()
    End Sub
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        showhelp()
    End Sub
    Private Sub frmRxDP_Department_Setup_Supp_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Marking the F1 request as handled keeps it from going on to parent controls, so the help
        ' topic opens once.
        hlpevent.Handled = True
        showhelp()
    End Sub
    Private Sub showhelp()
        cGen.ShowHelpTopic(CType(Reports.AppState.MainForm, Form), "RpDP_Setup_SingleLine")
    End Sub
    ''' <summary>
    ''' Flags every heading DELETED and empties the slots; nothing is stored until OK saves the
    ''' report.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Dim oItem As clsRpItem

        For Each oItem In moReport._rpItems
            oItem.Status = cEnum.Status.DELETED
        Next

        RefreshOtherItems()

    End Sub
    ''' <summary>
    ''' Starts a copy drag from any of the four source lists with a fresh report item built from the
    ''' entry under the mouse.
    ''' </summary>
    Private Sub Dep_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstOther.MouseDown, lstLv.MouseDown, lstInc.MouseDown, lstDed.MouseDown
        Dim oListBox As ListBox
        Dim iIndex As Integer
        Dim oNewItem As clsRpItem
        Dim oRefItem As clsRpItem
        Dim oDataObject As DataObject

        oListBox = CType(sender, ListBox)
        iIndex = oListBox.IndexFromPoint(New Point(e.X, e.Y))
        ' A press below the last entry gives a negative index and starts no drag.
        If iIndex < 0 Then Exit Sub
        oListBox.SetSelected(iIndex, True)
        miHeaderNum += 1
        oRefItem = CType(oListBox.Items.Item(iIndex), clsRpItem)
        oNewItem = New clsRpItem
        ' The new item copies the source entry's abbreviation, family and id, and takes the next
        ' Index from the counter.
        oNewItem.Abbreviation = oRefItem.Abbreviation
        oNewItem.Family = oRefItem.Family
        oNewItem.IdItem = oRefItem.IdItem
        oNewItem.RpIdentifier = moIdentifier
        oNewItem.Index = miHeaderNum
        ' The item stays DELETED and outside the report list until a slot accepts it, so a drag
        ' released elsewhere leaves the report unchanged.
        oNewItem.Status = cEnum.Status.DELETED
        oDataObject = New DataObject(mForm_Format.Name, oNewItem)
        oListBox.DoDragDrop(oDataObject, DragDropEffects.Copy)
    End Sub
    ''' <summary>
    ''' Drop handler shared by all eleven slots: it retires whatever item the slot held and adds the
    ''' dragged item in that slot's column.
    ''' </summary>
    Private Sub Dep_HazardDragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp00.DragDrop, drp01.DragDrop, drp02.DragDrop, drp03.DragDrop, drp04.DragDrop, drp05.DragDrop, drp06.DragDrop, drp07.DragDrop, drp08.DragDrop, drp09.DragDrop, drp010.DragDrop
        Dim oRpItem As New clsRpItem
        Dim oHazard As RenbeTix.Controls.DropBox

        oHazard = CType(sender, RenbeTix.Controls.DropBox)
        ' Data without the form's own format, such as text from another program, is ignored.
        If Not e.Data.GetDataPresent(mForm_Format.Name) Then Exit Sub
        For Each oRpItem In moReport._rpItems
            ' The slot's current item is found by its Index and flagged DELETED; an empty slot
            ' holds a new blank item, which is matched only if some report item has the same
            ' Index.
            If oRpItem.Index = oHazard.RpItem.Index Then
                oRpItem.Status = cEnum.Status.DELETED
                Exit For
            End If
        Next

        ' The dragged item takes the slot's column, becomes ACTIVE and is added to the report
        ' list, then every slot is redrawn from that list.
        oRpItem = CType(e.Data.GetData(mForm_Format.Name), clsRpItem)
        oRpItem.ColNumber = oHazard.ColNumber
        oRpItem.Status = cEnum.Status.ACTIVE
        oRpItem.RpIdentifier = moIdentifier

        moReport._rpItems.Add(oRpItem)
        RefreshOtherItems()
    End Sub
    Private Sub Dep_HazardDragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp00.DragEnter, drp01.DragEnter, drp02.DragEnter, drp03.DragEnter, drp04.DragEnter, drp05.DragEnter, drp06.DragEnter, drp07.DragEnter, drp08.DragEnter, drp09.DragEnter, drp010.DragEnter
        ' Every drag over an enabled slot is offered as a copy; the check for the form's data
        ' format happens only on drop.
        e.Effect = DragDropEffects.Copy
    End Sub
    ''' <summary>
    ''' Starts a move out of an occupied slot: the slot's item is replaced by a copy with a new
    ''' Index, and the original is retired before the drag begins.
    ''' </summary>
    Private Sub dropbox_mousedown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles drp00.MouseDown, drp01.MouseDown, drp02.MouseDown, drp03.MouseDown, drp04.MouseDown, drp05.MouseDown, drp06.MouseDown, drp07.MouseDown, drp08.MouseDown, drp09.MouseDown, drp010.MouseDown
        Dim oDropBox As RenbeTix.Controls.DropBox
        Dim oItem As clsRpItem
        Dim oReportItem As clsRpItem
        Dim oDataObject As DataObject

        oDropBox = CType(sender, RenbeTix.Controls.DropBox)
        ' A slot showing a blank item, or one not in the report list, starts no drag.
        If Not moReport._rpItems.Contains(oDropBox.RpItem) Then Exit Sub
        miHeaderNum += 1
        oItem = New clsRpItem
        oItem.Family = oDropBox.RpItem.Family
        oItem.IdItem = oDropBox.RpItem.IdItem
        oItem.Title = oDropBox.RpItem.Title
        oItem.Abbreviation = oDropBox.RpItem.Abbreviation
        oItem.RpIdentifier = moIdentifier
        oItem.Index = miHeaderNum
        oItem.Status = cEnum.Status.DELETED

        'delete the hazard as an entity
        For Each oReportItem In moReport._rpItems
            ' Flagging the original DELETED before the drag means that if the drag is not dropped
            ' on a slot, the heading is simply removed from the report.
            If oReportItem.Index = oDropBox.RpItem.Index Then
                oReportItem.Status = cEnum.Status.DELETED
                Exit For
            End If
        Next

        'relinquish the earthly ties of the data to its former hazard
        oDropBox.RpItem = New clsRpItem

        oDataObject = New DataObject(mForm_Format.Name, oItem)

        oDropBox.DoDragDrop(oDataObject, DragDropEffects.Copy)
    End Sub
    ''' <summary>
    ''' Enables and whitens the slots for the chosen column count and greys out and blocks drops on
    ''' the rest; with 3 columns, drp00 to drp02 take drops and drp03 to drp010 do not.
    ''' </summary>
    Private Sub UpdateColumns()
        Dim iCounter As Integer
        Dim bDropable(11) As Boolean
        Dim sBack(11) As Color
        Dim iDepths As Integer

        ' Skipped until Load has set the flag, because ValueChanged fires while Load is still
        ' applying saved settings.
        If mdrp_Focus = False Then Exit Sub

        iDepths = CInt(nudColumns.Value) - 1

        For iCounter = 0 To 11
            ' The arrays have twelve places for columns 0 to 11, and a slot is enabled when its
            ' column is at most the column count minus one.
            If iCounter <= iDepths Then
                bDropable(iCounter) = True
                sBack(iCounter) = Color.FromKnownColor(KnownColor.Window)
            Else
                bDropable(iCounter) = False
                sBack(iCounter) = Color.FromKnownColor(KnownColor.Control)
            End If
        Next

        drp00.BackColor = sBack(0)
        drp00.AllowDrop = bDropable(0)
        drp01.BackColor = sBack(1)
        drp01.AllowDrop = bDropable(1)
        drp02.BackColor = sBack(2)
        drp02.AllowDrop = bDropable(2)
        drp03.BackColor = sBack(3)
        drp03.AllowDrop = bDropable(3)
        drp04.BackColor = sBack(4)
        drp04.AllowDrop = bDropable(4)
        drp05.BackColor = sBack(5)
        drp05.AllowDrop = bDropable(5)
        drp06.BackColor = sBack(6)
        drp06.AllowDrop = bDropable(6)
        drp07.BackColor = sBack(7)
        drp07.AllowDrop = bDropable(7)
        drp08.BackColor = sBack(8)
        drp08.AllowDrop = bDropable(8)
        drp09.BackColor = sBack(9)
        drp09.AllowDrop = bDropable(9)
        drp010.BackColor = sBack(10)
        drp010.AllowDrop = bDropable(10)

    End Sub
    ''' <summary>
    ''' Empties every slot, then places each ACTIVE item into the slot whose ColNumber matches; when
    ''' two active items share a column, the one later in the list is shown.
    ''' </summary>
    Private Sub RefreshOtherItems()
        Dim oCtrl As Control

        'Set all dropboxes to empty
        For Each oCtrl In Me.Controls
            If TypeOf oCtrl Is RenbeTix.Controls.DropBox Then
                CType(oCtrl, RenbeTix.Controls.DropBox).RpItem = New clsRpItem
            End If
        Next

        'Set  dropboxes to hold the report elements
        For Each oItem As clsRpItem In moReport._rpItems
            If oItem.Status = cEnum.Status.ACTIVE Then
                For Each oCtrl In Me.Controls
                    If TypeOf oCtrl Is RenbeTix.Controls.DropBox AndAlso CType(oCtrl, RenbeTix.Controls.DropBox).ColNumber = oItem.ColNumber Then
                        CType(oCtrl, RenbeTix.Controls.DropBox).RpItem = oItem
                    End If
                Next
            End If
        Next
    End Sub
    Private Sub TabAdvanceThingy(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lstOther.KeyPress, lstLv.KeyPress, lstInc.KeyPress, lstDed.KeyPress, txtTitle.KeyPress, txtButton.KeyPress, nudColumns.KeyPress
        ' When the user's Tab-on-Enter setting is on, Enter in these fields moves focus to the
        ' next control and the key is consumed.
        If Convert.ToInt32(e.KeyChar) = Keys.Enter And Reports.AppState.User.Setting_TabOnEnter Then
            cGen.SendTab()
            e.Handled = True
        End If
    End Sub
    Private Sub txtTitle_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTitle.Validating, txtButton.Validating
        ' With the user's auto-capitals setting on, the title and button text are passed through
        ' cGen.ProperNoun when they lose focus.
        If Reports.AppState.User.Setting_AutoCapitals Then
            CType(sender, TextBox).Text = cGen.ProperNoun(CType(sender, TextBox).Text)
        End If
    End Sub
    Private Sub nudColumns_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudColumns.ValueChanged
        ' Each change of the column spinner recolours and re-enables the slots; items already
        ' beyond the new limit are only dealt with when OK is pressed.
        UpdateColumns()
    End Sub
End Class
End Namespace
