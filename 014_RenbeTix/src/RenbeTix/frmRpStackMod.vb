' Edits one report stack, a clsRpStack handed in by the caller and changed in place, through a
' tree of available reports and an ordered list of chosen ones. Load builds the tree, with some
' groups and items depending on program features, the company's federal type and rows read from
' the company database, then copies the stack's name, period, cover flag and active items into the
' controls. Add, double-click and drag-drop all end in TreeNodeSelected, which appends a fresh
' item to moi.ItemAL and rebuilds the list, while Remove only marks items deleted. OK validates
' the name, writes the controls back, turns list order into ListPosition values and calls Save.
Imports RenbeTix.Support

Namespace RenbeTix
''' <summary>
''' Items added, items marked deleted, the raised MaxIndex and a name copied by the cover button are
''' written straight onto the caller's stack object. Cancel skips Save but does not undo those
''' in-memory changes.
''' </summary>
Public Class frmRpStackMod

#Region " Methods "

    ''' <summary>
    ''' InitializeComponent runs before anything else so the designer's controls exist by the time
    ''' the Load handler fills them. The stack is kept by reference, so every later edit lands on
    ''' the caller's object.
    ''' </summary>
    Public Sub New(ByVal ao_RpStack As clsRpStack)
        MyBase.New()
        InitializeComponent()
        moi = ao_RpStack
    End Sub

#End Region

#Region " Properties "

    ''' <summary>
    ''' Stack under edit. It is shared with the caller, and every handler below reads or writes it.
    ''' </summary>
    Private moi As clsRpStack
    ''' <summary>
    ''' Marks txtName when the name is empty. comboEE_TextChanged clears the mark again as soon as
    ''' the text changes.
    ''' </summary>
    Private WithEvents erp As New ErrorProvider
    ''' <summary>
    ''' Custom drag format looked up by name. tree_MouseDown packs the item under ofDrag.Name, and
    ''' the list's DragEnter and DragDrop handlers check for and read that same name, so drags
    ''' carrying other data are refused.
    ''' </summary>
    Private ofDrag As DataFormats.Format = DataFormats.GetFormat("StackItemFormat")

#End Region

#Region " Form Objects "

#Region " Event Handlers "

    ''' <summary>
    ''' Load handler. LoadTree runs before chkExpand is set, so the expand or collapse triggered by
    ''' chkExpand_CheckedChanged acts on a filled tree. The setting is stored as CInt of a Boolean,
    ''' which is -1 for True and 0 for False. Converting "-1" back to Boolean gives True and the
    ''' default "0" gives False. If the loaded value equals the box's current state, CheckedChanged
    ''' does not fire and the tree keeps its default expansion.
    ''' </summary>
    Private Sub BindObjects() Handles MyBase.Load

        LoadTree()

        'Expand all?
        chkExpand.Checked = CType(Reports.AppState.Company.GetSetting("Program", "Report Stack Expand", "0"), Boolean)

        'Period
        PeriodCombo.DisplayMember = "Display"
        ' Each entry pairs display text with the enum value as its Id. The loop further down
        ' matches moi.Period against that Id, and IsFormOK casts the Id back to the enum.
        PeriodCombo.Items.Add(New cListItem("Current Pay Date", cEnum.RpDefaultDates.CurrentPayDate))
        PeriodCombo.Items.Add(New cListItem("Current Month", cEnum.RpDefaultDates.CurrentMonth))
        PeriodCombo.Items.Add(New cListItem("Current Quarter", cEnum.RpDefaultDates.CurrentQuarter))
        PeriodCombo.Items.Add(New cListItem("Annual", cEnum.RpDefaultDates.Annual))
        PeriodCombo.Items.Add(New cListItem("Range of Dates", cEnum.RpDefaultDates.DateRange))

        'Name
        txtName.Text = moi.Name

        ' This default lives in Session2.CompanyFormats, unlike the expand flag, which lives in
        ' Company settings. With no stored value the "-1" default is compared with moi.Id, so the
        ' box starts checked only when the stored Id equals this stack's Id.
        If CType(Reports.AppState.Session2.CompanyFormats.GetSetting("Program", "Report Stack Default", "-1"), Integer) = moi.Id Then
            chkDefault.Checked = True
        Else
            chkDefault.Checked = False
        End If

        ' Selects the first combo entry whose Id equals the stack's period as an integer. Exit For
        ' stops the search at that match.
        For Each it As cListItem In PeriodCombo.Items

            If it.Id = CType(moi.Period, Integer) Then

                PeriodCombo.SelectedItem = it
                Exit For

            End If

        Next

        'Cover page
        chkIncludeCover.Checked = moi.IncludeCover

        'Report list
        LstPopulate()

    End Sub

    ''' <summary>
    ''' IsFormOK has already written and saved the stack when it returns True, so the default
    ''' setting is stored only for a stack that passed validation and was saved. A False result
    ''' leaves the dialog open with the name field focused.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        If IsFormOK() Then

            ' Only a checked box writes the setting. An unchecked box writes nothing, so whatever
            ' default was stored earlier stays as it is.
            If chkDefault.Checked Then Reports.AppState.Session2.CompanyFormats.SaveSetting("Program", "Report Stack Default", CType(moi.Id, String))
            Me.DialogResult = DialogResult.OK
            Me.Close()

        End If

    End Sub

    ''' <summary>
    ''' Form checks and save
    ''' </summary>
    Private Function IsFormOK() As Boolean

        ' Trim makes a name of only spaces count as empty. For example, "   " trims to length 0
        ' and is refused, and nothing is written to moi on this path.
        If txtName.Text.Trim.Length = 0 Then

            erp.SetError(txtName, "No Name")
            MessageBox.Show("You must provide a name for the stack!", "No Name", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtName.Focus()
            Return False

        End If

        ' Values reach moi only after the name check passes. The name is stored as typed, without
        ' the Trim used in the check.
        moi.Name = Me.txtName.Text
        ' SelectedItem is an Object, so it is cast to cListItem first, and its integer Id is then
        ' cast to the period enum.
        moi.Period = CType(CType(PeriodCombo.SelectedItem, cListItem).Id, cEnum.RpDefaultDates)
        moi.IncludeCover = Me.chkIncludeCover.Checked

        'Assign list index
        Dim i As Integer

        ' Turns the visible list order into ListPosition. Index is the key that matches a
        ' collection item to a list row, so indexes must be unique within the stack. For example,
        ' if the list shows Index 3, 1, 2, the items get ListPosition 0, 1 and 2 in that order.
        ' Items marked deleted are not in the list and keep whatever ListPosition they had before.
        For Each it As clsRpStackItem In moi.ItemAL

            For i = 0 To StackList.Items.Count - 1

                If it.Index = CType(StackList.Items(i), clsRpStackItem).Index Then

                    it.ListPosition = i
                    Exit For

                End If

            Next

        Next

        ' Save runs after all fields and positions are set. moi.Id is read only after it, both by
        ' clsPMain.IdSelected and by the default-stack setting in btnOK_Click. The expand flag
        ' that follows is saved as "-1" or "0".
        moi.Save()

        'Store selection in global setting
        clsPMain.IdSelected = moi.Id

        'Expand all?
        Reports.AppState.Company.SaveSetting("Program", "Report Stack Expand", CType(CInt(chkExpand.Checked), String))

        ' True is returned only after Save and the settings writes, and btnOK_Click relies on that
        ' to close the dialog.
        Return True

    End Function


    ''' <summary>
    ''' No Save is called here, but changes already made on moi in memory stay in place.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on each user toggle and once during Load when the saved setting changes the box. It
    ''' only changes the tree's display, while the setting itself is written in IsFormOK.
    ''' </summary>
    Private Sub chkExpand_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkExpand.CheckedChanged
        If chkExpand.Checked Then
            ReportTree.ExpandAll()
        Else
            ReportTree.CollapseAll()
        End If
    End Sub

    ''' <summary>
    ''' Group header nodes carry no Tag, so the Tag check makes Add act only on report leaves.
    ''' tree_DoubleClick uses the same guard.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If ReportTree.SelectedNode IsNot Nothing AndAlso ReportTree.SelectedNode.Tag IsNot Nothing Then TreeNodeSelected(CType(ReportTree.SelectedNode.Tag, clsRpStackItem))
    End Sub

    ''' <summary>
    ''' Adds a new item rather than the passed one, so the tree's template, or the item carried by a
    ''' drag, never enters the collection itself. Each add raises MaxIndex first, which gives even
    ''' repeated adds of the same report distinct Index values. For example, with MaxIndex 4 the new
    ''' item gets Index 5.
    ''' </summary>
    Private Sub TreeNodeSelected(ByVal ao_Item As clsRpStackItem)

        'Next index
        moi.MaxIndex += 1

        ' Copies the report's identity and reference fields from the template, and sets the owning
        ' stack, the new Index and Active status from this form.
        Dim lo_Item As New clsRpStackItem

        lo_Item.Identifier = ao_Item.Identifier
        lo_Item.IdRpStack = moi.Id
        lo_Item.Index = moi.MaxIndex
        lo_Item.Status = cEnum.Status.Active
        lo_Item.JobType = ao_Item.JobType
        lo_Item.State = ao_Item.State
        lo_Item.IdRef = ao_Item.IdRef

        'Add to collection
        moi.ItemAL.Add(lo_Item)

        'Add to listbox
        LstPopulate()

    End Sub

    ''' <summary>
    ''' Rebuilds the list from scratch. Only Active items appear, so items marked deleted drop out,
    ''' and the rows follow the order of moi.ItemAL. Each row displays the item's Title property.
    ''' </summary>
    Private Sub LstPopulate()

        StackList.DisplayMember = "Title"
        ' The list is cleared before refilling, so repeated calls never duplicate rows.
        StackList.Items.Clear()

        For Each it As clsRpStackItem In moi.ItemAL
            If it.Status = cEnum.Status.Active Then StackList.Items.Add(it)
        Next

        ' Runs after every rebuild so the button states and the selection match the new row count.
        ListBoxEnabled()

    End Sub

    ''' <summary>
    ''' Moves the selected row up one place in the list only. moi.ItemAL is untouched until IsFormOK
    ''' converts list order to ListPosition. For example, with row 2 selected the item is removed,
    ''' reinserted at row 1 and selected again. With row 0 selected the target is -1, so nothing
    ''' moves and it beeps.
    ''' </summary>
    Private Sub rptUP_Click() Handles UpButton.Click

        Dim li_Index As Integer = StackList.SelectedIndex

        ' With no selection SelectedIndex is -1, and the handler returns before any cast.
        If li_Index < 0 Then Exit Sub

        Dim lo_Item As clsRpStackItem = CType(StackList.Items(StackList.SelectedIndex), clsRpStackItem)

        li_Index -= 1

        If li_Index >= 0 Then
            ' RemoveAt still uses the original SelectedIndex because li_Index already holds the
            ' target row. The item is reinserted and reselected, since removing it clears the
            ' selection.
            StackList.Items.RemoveAt(StackList.SelectedIndex)
            StackList.Items.Insert(li_Index, lo_Item)
            StackList.SelectedIndex = li_Index
        Else
            Beep()
        End If

    End Sub

    ''' <summary>
    ''' Moves the selected row down one place. For example, with three rows and row 1 selected the
    ''' item moves to row 2. With row 2 selected the target 3 is past the last row Count - 1, so it
    ''' beeps instead.
    ''' </summary>
    Private Sub rptDown_Click() Handles rptDown.Click

        Dim li_Index As Integer = StackList.SelectedIndex

        If li_Index < 0 Then Exit Sub

        Dim lo_Item As clsRpStackItem = CType(StackList.Items(StackList.SelectedIndex), clsRpStackItem)

        li_Index += 1

        If li_Index <= StackList.Items.Count - 1 Then
            StackList.Items.RemoveAt(StackList.SelectedIndex)
            StackList.Items.Insert(li_Index, lo_Item)
            StackList.SelectedIndex = li_Index
        Else
            Beep()
        End If

    End Sub

    ''' <summary>
    ''' Finds the collection item by its Index, not by reference, and sets its status to Delete
    ''' instead of removing it, so it stays in moi.ItemAL. The row is then removed from the list.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click

        Dim li_Index As Integer

        If StackList.SelectedItems.Count > 0 Then

            li_Index = CType(StackList.SelectedItem, clsRpStackItem).Index

            For Each it As clsRpStackItem In moi.ItemAL
                ' Any collection item sharing the selected Index is marked, so Index must stay
                ' unique for this to hit one item.
                If it.Index = li_Index Then it.Status = cEnum.Status.Delete
            Next

            StackList.Items.Remove(StackList.SelectedItem)

        End If

        'Select first?
        ListBoxEnabled()

    End Sub

    ''' <summary>
    ''' Keeps the list and its buttons consistent. A non-empty list always ends with row 0 selected,
    ''' so Up, Down and Remove have a target. An empty list gets no selection, because setting
    ''' SelectedIndex to 0 on an empty ListBox throws, and its three buttons are disabled.
    ''' </summary>
    Private Sub ListBoxEnabled()

        If StackList.Items.Count > 0 Then

            StackList.SelectedIndex = 0
            btnRemove.Enabled = True
            UpButton.Enabled = True
            rptDown.Enabled = True

        Else

            btnRemove.Enabled = False
            UpButton.Enabled = False
            rptDown.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' Runs when Load copies moi.IncludeCover into the box and on each user toggle, so the cover
    ''' button is usable only while a cover is included.
    ''' </summary>
    Private Sub chkIncludeCover_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIncludeCover.CheckedChanged
        Me.btnCover.Enabled = chkIncludeCover.Checked
    End Sub

    ''' <summary>
    ''' Copies the name typed so far into moi before opening the cover dialog, which receives the
    ''' same stack object. The name change stays on moi even if the dialog is later cancelled. The
    ''' cover dialog is modal, so this form waits until it closes.
    ''' </summary>
    Private Sub btnCover_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCover.Click

        moi.Name = Me.txtName.Text
        Dim lf As New frmRpStackCover(moi)
        lf.ShowDialog()

    End Sub

    ''' <summary>
    ''' Builds the tree of reports that can be added. Each top-level node is a group with no Tag,
    ''' and each leaf carries a template clsRpStackItem in its Tag. The handlers use that difference
    ''' to tell reports from headers. Groups appear in the order they are added here, and some items
    ''' and groups depend on Program.Feature flags, the company type setting or database rows.
    ''' </summary>
    Private Sub LoadTree()

        '********************************************************************************
        'PAYROLL PAY DATE
        '********************************************************************************

        Dim lo_PR As New TreeNode("Payroll Pay Date Reports")

        'Current Period
        Dim lo_Item As New clsRpStackItem(0, cEnum.RpIdentifier.PR_CurrentPeriod)
        ' Most leaves take their text from the template item's Title. State and leave nodes
        ' further down build their text here instead.
        Dim lo_Node As New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_PR.Nodes.Add(lo_Node)

        '*
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.PR_YTD)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_PR.Nodes.Add(lo_Node)

        '*MTD Detail
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.PR_MTD_Detail)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_PR.Nodes.Add(lo_Node)

        '*YTD Detail
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.PR_YTD_Detail)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_PR.Nodes.Add(lo_Node)

        ' The zip-code detail item is listed only when this program feature is on.
        If Reports.AppState.Program.Feature(cEnum.ProgramFeature.TCS) Then

            '* YTD Detail Zip Code
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.PR_YTD_Detail_Zip)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_PR.Nodes.Add(lo_Node)

        End If

        '*
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.PR_Summary)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_PR.Nodes.Add(lo_Node)

        '* Federal Changed Status
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.PR_FedTxStatus)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_PR.Nodes.Add(lo_Node)

        '* Deduction Changed Status
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.PR_DedStatus)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_PR.Nodes.Add(lo_Node)

        '* Check Register
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.PR_CheckRegister)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_PR.Nodes.Add(lo_Node)

        '* Health Premium AP List
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.PR_HlthPrem)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_PR.Nodes.Add(lo_Node)

        ReportTree.Nodes.Add(lo_PR)

        '********************************************************************************
        'PAYROLL TAX
        '********************************************************************************

        Dim tn As New TreeNode("Payroll Tax Reports")

        '*Unemployment Quarterly Report
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.TX_SUTA_Quarterly)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        tn.Nodes.Add(lo_Node)

        '*Quarterly Expand
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.TX_SUTA_Quarterly_Expand)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        tn.Nodes.Add(lo_Node)

        '* (For Indiana Only) Quarterly Expand
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.TX_SUTA_Quarterly_Ind)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        tn.Nodes.Add(lo_Node)

        '*Federal
        Select Case CInt(Reports.AppState.Company.GetSetting("Federal", "Company Type", CType(0, String)))

            '*Federal Tax Reports
            Case cEnum.CompanyType.Government

                '*Federal 941/940 Quarterly Report (Pub Sector)
                lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.TX_Fed941_940_Quarterly_Gov)
                ' The company type setting is read as a string with "0" as its default and
                ' converted by CInt. Only the Case that matches adds its federal reports, and a
                ' value matching no Case adds none of them.
                lo_Node = New TreeNode(lo_Item.Title)
                lo_Node.Tag = lo_Item
                tn.Nodes.Add(lo_Node)

                '*Federal W-2 Reports
                lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.TX_FedW2_Report)
                lo_Node = New TreeNode(lo_Item.Title)
                lo_Node.Tag = lo_Item
                tn.Nodes.Add(lo_Node)

                '*Federal FICA Report
                lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.TX_FICA_Report)
                lo_Node = New TreeNode(lo_Item.Title)
                lo_Node.Tag = lo_Item
                tn.Nodes.Add(lo_Node)

                '*Federal Quarterly 946 (Pub Sector)
                lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.TX_FedW2_Gov_Quarterly_946)
                lo_Node = New TreeNode(lo_Item.Title)
                lo_Node.Tag = lo_Item
                tn.Nodes.Add(lo_Node)

            ' Employer and Employer_944 share the 941/940, W-2 and FICA items. The Employer list
            ' adds TX_FedSumComp as its fourth item, while Employer_944 adds the deposit report
            ' instead.
            Case cEnum.CompanyType.Employer

                '* Federal 941/940 (Quarterly Report) (Pvt Sector, Reg OR Form 944)
                lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.TX_Fed941_940_Quarterly_Pvt)
                lo_Node = New TreeNode(lo_Item.Title)
                lo_Node.Tag = lo_Item
                tn.Nodes.Add(lo_Node)

                '*Federal W-2 Report
                lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.TX_FedW2_Report)
                lo_Node = New TreeNode(lo_Item.Title)
                lo_Node.Tag = lo_Item
                tn.Nodes.Add(lo_Node)

                '*Federal FICA Report
                lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.TX_FICA_Report)
                lo_Node = New TreeNode(lo_Item.Title)
                lo_Node.Tag = lo_Item
                tn.Nodes.Add(lo_Node)

                '*Federal 941 Work Sheet (Schedule B)
                lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.TX_FedSumComp)
                lo_Node = New TreeNode(lo_Item.Title)
                lo_Node.Tag = lo_Item
                tn.Nodes.Add(lo_Node)

            Case cEnum.CompanyType.Employer_944

                '* Federal 941/940 (Quarterly Report) (Pvt Sector, Reg OR Form 944)
                lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.TX_Fed941_940_Quarterly_Pvt)
                lo_Node = New TreeNode(lo_Item.Title)
                lo_Node.Tag = lo_Item
                tn.Nodes.Add(lo_Node)

                '*Federal W-2 Report
                lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.TX_FedW2_Report)
                lo_Node = New TreeNode(lo_Item.Title)
                lo_Node.Tag = lo_Item
                tn.Nodes.Add(lo_Node)

                '*Federal FICA Report
                lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.TX_FICA_Report)
                lo_Node = New TreeNode(lo_Item.Title)
                lo_Node.Tag = lo_Item
                tn.Nodes.Add(lo_Node)

                '* Federal Tax Deposit Report
                lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.TX_FedDep)
                lo_Node = New TreeNode(lo_Item.Title)
                lo_Node.Tag = lo_Item
                tn.Nodes.Add(lo_Node)

            ' A foreign employer gets only the 1042 item in this part of the tree.
            Case cEnum.CompanyType.ForeignEmployer

                '*Federal 1042 Report
                lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.TX_Fed1042Report)
                lo_Node = New TreeNode(lo_Item.Title)
                lo_Node.Tag = lo_Item
                tn.Nodes.Add(lo_Node)

        End Select

        '*Multiple States Quarterly Report
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.TX_MultiState_Quarterly)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        tn.Nodes.Add(lo_Node)

        '*State Tax Reports
        Dim lo_Cmd As New OleDb.OleDbCommand
        ' The command runs on the company's shared connection, which ExecuteReader needs already
        ' open. The same command object is reused below for the local tax and leave queries.
        lo_Cmd.Connection = Reports.AppState.Company.Connection
        lo_Cmd.CommandText = "SELECT Abbreviation FROM aCoState ORDER BY Abbreviation"
        Dim lo_Read As OleDb.OleDbDataReader = lo_Cmd.ExecuteReader

        Dim ls_State As String
        Dim ls_stack As String
        Dim lt_ID() As cEnum.RpIdentifier
        Dim li_ID As Integer

        ' One pass for each state row, in abbreviation order. clsRpTX_State.GetReportIdentifiers
        ' gives that state's report identifiers, and a Nothing result adds no nodes for the state.
        Do While lo_Read.Read

            ls_State = CType(lo_Read.Item("Abbreviation"), String)
            lt_ID = clsRpTX_State.GetReportIdentifiers(ls_State)

            If Not IsNothing(lt_ID) Then

                For li_ID = 0 To lt_ID.GetUpperBound(0)

                    ' Chooses node text per identifier. The listed identifiers get a title
                    ' resolved without a state. The two withholding identifiers in the next Case
                    ' get a state-specific title with " (Generic)" appended. Any other identifier
                    ' gets empty text but is still added as a node.
                    Select Case lt_ID(li_ID)

                        Case cEnum.RpIdentifier.TX_ST_Wth, _
                             cEnum.RpIdentifier.TX_ST_UnempQ_AL, _
                             cEnum.RpIdentifier.TX_ST_Unemp, _
                             cEnum.RpIdentifier.TX_ST_UnempB, _
                             cEnum.RpIdentifier.TX_ST_GrsWgs, _
                             cEnum.RpIdentifier.TX_ST_UnempQ, _
                             cEnum.RpIdentifier.TX_ST_UnempB_WV, _
                             cEnum.RpIdentifier.TX_ST_UnempA, _
                             cEnum.RpIdentifier.TX_ST_UnempQ_NC, _
                             cEnum.RpIdentifier.TX_ST_WthQ, _
                             cEnum.RpIdentifier.TX_ST_SupWthQ, _
                             cEnum.RpIdentifier.TX_ST_WthReg, _
                             cEnum.RpIdentifier.TX_ST_UnempQ_IA, _
                             cEnum.RpIdentifier.TX_ST_UnempQ_KY, _
                             cEnum.RpIdentifier.TX_ST_WthM, _
                             cEnum.RpIdentifier.TX_ST_WthQ_NY, _
                             cEnum.RpIdentifier.TX_ST_UnempQ_IN, _
                             cEnum.RpIdentifier.TX_ST_UnempA_NM, _
                             cEnum.RpIdentifier.TX_ST_UnempB_NM, _
                             cEnum.RpIdentifier.TX_ST_WthM_IL, _
                             cEnum.RpIdentifier.TX_ST_WthM_AR, _
                             cEnum.RpIdentifier.TX_ST_WthM_VA, _
                             cEnum.RpIdentifier.TX_ST_WthM_DE

                            ls_stack = Reports.ReportPrinterBase.ResolveTitle(lt_ID(li_ID), 0, "")

                        Case cEnum.RpIdentifier.TX_ST_WthM_MO, cEnum.RpIdentifier.TX_ST_WthM_KY

                            ls_stack = Reports.ReportPrinterBase.ResolveTitle(lt_ID(li_ID), 0, ls_State) & " (Generic)"

                        Case Else

                            ls_stack = ""

                    End Select

                    ' This constructor form takes the state abbreviation, so the template carries
                    ' its state into the item TreeNodeSelected builds. The node shows ls_stack
                    ' rather than lo_Item.Title.
                    lo_Item = New clsRpStackItem(0, lt_ID(li_ID), ls_State)
                    lo_Node = New TreeNode(ls_stack)
                    lo_Node.Tag = lo_Item
                    tn.Nodes.Add(lo_Node)

                Next

            End If

        Loop

        ' The reader is closed before the same command and connection run the local tax query,
        ' since ADO.NET allows one open reader per connection here.
        lo_Read.Close()

        '*Nonresidency Credit Report
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.TX_ST_NonResidencyCreditReport)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        tn.Nodes.Add(lo_Node)

        '*Local Tax Reports
        lo_Cmd.CommandText = "SELECT Id, Title FROM aCoDed WHERE IsLocalTax <> 0 AND Status = " & _
            CType(cEnum.Status.Active, String) & " ORDER BY LISTPOSITION"
        ' Local tax query: deductions flagged as local tax with Active status, ordered by list
        ' position, with the status value concatenated into the SQL as text. The adapter fills a
        ' DataTable, so no reader stays open while the nodes are built.
        Dim lo_Ada As New OleDb.OleDbDataAdapter(lo_Cmd)
        Dim lo_Tab As New DataTable
        lo_Ada.Fill(lo_Tab)

        ' Each local tax row yields three nodes, all carrying the row's Id. For example, two
        ' matching deductions add six nodes.
        For Each ln_Row As DataRow In lo_Tab.Rows
            '*Local W-2 Report
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.TX_Loc_W2_byAcct, CType(ln_Row("Id"), Integer))
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            tn.Nodes.Add(lo_Node)

            '*Local Monthly/Quarterly Report
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.TX_Loc_MonthQtrly_byAcct, CType(ln_Row("Id"), Integer))
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            tn.Nodes.Add(lo_Node)

            '*Local Quarterly Report
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.TX_Loc_Qtrly_byAcct, CType(ln_Row("Id"), Integer))
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            tn.Nodes.Add(lo_Node)
        Next

        '*Out-of-State Tax Collector's
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.TX_OutofStateTaxCollector)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        tn.Nodes.Add(lo_Node)

        '*Surtax
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.TX_Surtax)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        tn.Nodes.Add(lo_Node)

        '* W-2 Magnetic Media-Puerto Rico
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.TX_W2_MagMed_PR)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        tn.Nodes.Add(lo_Node)

        '* Annual Tax Calculation - Taxable Wage Report
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.TX_AnnualCalc_WageTaxReport)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        tn.Nodes.Add(lo_Node)

        '* Annual Tax Calculation Report
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.TX_AnnualCalc_Report)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        tn.Nodes.Add(lo_Node)

        ' The tax group is attached only after all its fixed, state and local children are in
        ' place.
        ReportTree.Nodes.Add(tn)

        '********************************************************************************
        'PAYROLL DEDUCTION REPORTS
        '********************************************************************************

        Dim lo_DD As New TreeNode("Payroll Deduction Reports")

        '* Checkbook Register
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.FC_CheckbookReg)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_DD.Nodes.Add(lo_Node)

        '*Report By Account
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.FC_AcctLedger)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_DD.Nodes.Add(lo_Node)

        '*Employee Projections
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.FC_EEPrj)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_DD.Nodes.Add(lo_Node)

        '*Employer Projections
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.FC_ERPrj)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_DD.Nodes.Add(lo_Node)

        ReportTree.Nodes.Add(lo_DD)

        '********************************************************************************
        'PAYROLL SUMMARY REPORTS
        '********************************************************************************

        Dim lo_SU As New TreeNode("Payroll Summary Reports")

        '*Pay Distribution
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.SU_PayDistribution)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_SU.Nodes.Add(lo_Node)

        '*State Withholding Summary
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.SU_StWthSum)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_SU.Nodes.Add(lo_Node)

        '*Local Tax Summary
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.SU_LcTxSum)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_SU.Nodes.Add(lo_Node)

        '*Deduction Summary
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.SU_DeSum)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_SU.Nodes.Add(lo_Node)

        '* Leave  Pay Disbursement
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.SU_lvSum)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_SU.Nodes.Add(lo_Node)

        '* Pay Summary
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.SU_PaySum)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_SU.Nodes.Add(lo_Node)

        '* Salary Summary
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.SU_SalSum)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_SU.Nodes.Add(lo_Node)

        '* Wage Summary
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.SU_WagSum)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_SU.Nodes.Add(lo_Node)

        ReportTree.Nodes.Add(lo_SU)

        '********************************************************************************
        'PAYROLL COMBINED REPORT
        '********************************************************************************

        Dim lo_CO As New TreeNode("Payroll Combined Reports")

        '*Check Register Summary
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.CO_ChkSumm)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_CO.Nodes.Add(lo_Node)

        '*Pay Disbursement
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.CO_PayDis)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_CO.Nodes.Add(lo_Node)

        '*Local Tax by Account
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.CO_LcTxAcct)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_CO.Nodes.Add(lo_Node)

        '*Posting Summary
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.CO_PostSumm)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_CO.Nodes.Add(lo_Node)

        '*AP by Account Distribution
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.CO_ApByAccount)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_CO.Nodes.Add(lo_Node)

        '*Employer Liability by Account Dist
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.CO_EEByAccount)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_CO.Nodes.Add(lo_Node)

        '*Employee Liability by Account 
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.CO_ERByAccount)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_CO.Nodes.Add(lo_Node)

        ReportTree.Nodes.Add(lo_CO)

        '********************************************************************************
        'PAYROLL MANAGEMENT REPORTS
        '********************************************************************************

        Dim lo_MG As New TreeNode("Payroll Management Reports")

        '*Employee Master
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.MG_Employee)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_MG.Nodes.Add(lo_Node)

        '*Employee Lost Year  
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.MG_EELostYear)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_MG.Nodes.Add(lo_Node)

        '*Employee Multiple PayMin/PayMax
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.MG_EEWgs)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_MG.Nodes.Add(lo_Node)

        '* - Greater Than by Acct
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.MG_EEByAcct)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_MG.Nodes.Add(lo_Node)

        '* Employee - Greater Than by Period
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.MG_EEPeriod)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_MG.Nodes.Add(lo_Node)

        '* Employee - Greater Than by Balance 
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.MG_EELmtBal)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_MG.Nodes.Add(lo_Node)

        '*Label Format by Account
        If Reports.AppState.Program.Feature(cEnum.ProgramFeature.TCS) Then

            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.MG_Label_byAcct_DAP)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_MG.Nodes.Add(lo_Node)

        End If

        'Employee List
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.MG_EE_WGS)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_MG.Nodes.Add(lo_Node)

        '*Employee Permanent Benefits
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.MG_EEBn)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_MG.Nodes.Add(lo_Node)

        ReportTree.Nodes.Add(lo_MG)

        '********************************************************************************
        'LEAVE REPORTS
        '********************************************************************************

        Dim lo_LV As New TreeNode("Payroll Leave Reports")

        ' Leave query: Active leave rows whose RecordType is not Earned, ordered by list position.
        ' The same reader variable is reused after the earlier Close.
        lo_Cmd.CommandText = "SELECT Id, Title FROM aCoLv WHERE Status = " & _
            CType(cEnum.Status.Active, String) & " AND RecordType <> " & _
            CType(cEnum.LeaveType.Earned, String) & " ORDER BY ListPosition"
        lo_Read = lo_Cmd.ExecuteReader

        Do While lo_Read.Read
            ' Node text is built here from the leave title. For example, a title of "Sick" gives
            ' "Leave Summary Report - Sick". The item carries the leave row's Id.
            ls_stack = "Leave Summary Report - " & CType(lo_Read.Item("Title"), String)
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.LV_LvSum, CType(lo_Read.Item("Id"), Integer))
            lo_Node = New TreeNode(ls_stack)
            lo_Node.Tag = lo_Item
            lo_LV.Nodes.Add(lo_Node)
        Loop

        ' Closed before the command or connection is used again.
        lo_Read.Close()

        '*Pay Out - based on the last paycheck
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.LV_LvPayoutSum)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_LV.Nodes.Add(lo_Node)

        '*Pay Out - based on the hire or re-hire date
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.LV_LvPayoutHireSum)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_LV.Nodes.Add(lo_Node)

        ReportTree.Nodes.Add(lo_LV)

        '********************************************************************************
        'DEPARTMENT/JOB REPORTS (PRO ONLY)
        '********************************************************************************

        If Reports.AppState.Program.Feature(cEnum.ProgramFeature.TCS) Then

            ' The whole Department/Job group is created and attached only when this program
            ' feature is on, so without it the group header is absent too.
            Dim lo_DP As New TreeNode("Payroll Department/Job Reports")

            '*Employee Multiple by Dept/Job
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.DP_EEWgs)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_DP.Nodes.Add(lo_Node)

            '*Employee By PayMin Desc
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.DP_EEWgsDsc)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_DP.Nodes.Add(lo_Node)

            '*Employee by Dept/Job - Greater Than
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.DP_EEByAcct)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_DP.Nodes.Add(lo_Node)

            '* Employee by Dept/Job by LmtBal
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.DP_EELmtBal)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_DP.Nodes.Add(lo_Node)

            '*Employee Master by Dept/Job
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.DP_EEByJob)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_DP.Nodes.Add(lo_Node)

            '* Employee Distribution By Department By Job
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.DP_EEDstByJob)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_DP.Nodes.Add(lo_Node)

            '* Employee Distribution by Job
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.DP_EEDst)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_DP.Nodes.Add(lo_Node)

            '* Employee Distribution ACA
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.DP_EEDst_ACA)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_DP.Nodes.Add(lo_Node)

            '*Employee Distribution - State Tax
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.DP_EEDstSt)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_DP.Nodes.Add(lo_Node)

            '*Labels by Dept
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.DP_Label_byDept)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_DP.Nodes.Add(lo_Node)

            '* Labels by Dept/Job
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.DP_Label_byDeptJob)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_DP.Nodes.Add(lo_Node)

            '* Labels by State
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.DP_Label_bySt)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_DP.Nodes.Add(lo_Node)

            '* Employee Distribution by Idx 4 Accounts (Dept) Labels
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.DP_Label_byDept__DAP)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_DP.Nodes.Add(lo_Node)

            '* Employee Distribution by Idx 4 Accounts (Dept) Labels
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.DP_Label_byDeptE__DAP)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_DP.Nodes.Add(lo_Node)

            '* Employee Distribution by Idx 4 Accounts (Dept/Job) Labels
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.DP_Label_byDeptJob__DAP)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_DP.Nodes.Add(lo_Node)

            '* Employee Distribution By Idx 4 Accounts (Dept) Labels (2 Accounts)
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.DP_Label_byDeptJob__Fenrevex)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_DP.Nodes.Add(lo_Node)

            ReportTree.Nodes.Add(lo_DP)

        End If

        '********************************************************************************
        'Form 1099 Pay Date Reports
        '********************************************************************************

        If Reports.AppState.Program.Feature(cEnum.ProgramFeature.VDL50_Form1099) Then

            ' Each of the five Form 1099 groups that follow checks this same feature on its own,
            ' and the fifth also requires the feature used by the Department/Job group.
            Dim lo_VE As New TreeNode("Form 1099 Pay Date Reports")

            '* Check Register
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VE_ChkReg)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_VE.Nodes.Add(lo_Node)

            '* Check Register - Vendor
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VE_ChkRegVE)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_VE.Nodes.Add(lo_Node)

            '*Vendor Checks
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VE_ChkDates)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_VE.Nodes.Add(lo_Node)

            '*Vendor
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VE_EE)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_VE.Nodes.Add(lo_Node)

            ReportTree.Nodes.Add(lo_VE)
        End If

        '********************************************************************************
        'Form 1099 TAX Reports
        '********************************************************************************

        If Reports.AppState.Program.Feature(cEnum.ProgramFeature.VDL50_Form1099) Then

            Dim lo_VTX As New TreeNode("Form 1099 Tax Reports")

            '* Vendor Quarterly 941 Report
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VDL_Fed941_Quarterly)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_VTX.Nodes.Add(lo_Node)

            '* Vendor 1099 Worksheet (Schedule B)
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VDL_FedSumComp)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_VTX.Nodes.Add(lo_Node)

            '* Vendor Quarterly 1096 (Transmitals)
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VDL_Fed1096_Quarterly)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_VTX.Nodes.Add(lo_Node)

            '* Vendor 1042 Report
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VDL_Fed1042Report)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_VTX.Nodes.Add(lo_Node)

            ReportTree.Nodes.Add(lo_VTX)
        End If

        '********************************************************************************
        '*Form 1099 SUMMARY REPORTS
        '********************************************************************************

        If Reports.AppState.Program.Feature(cEnum.ProgramFeature.VDL50_Form1099) Then

            Dim lo_VSU As New TreeNode("Form 1099 Summary Reports")

            '*Pay Distribution
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VSU_PayDistribution)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_VSU.Nodes.Add(lo_Node)

            '*State Withholding Summary
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VSU_StWthSum)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_VSU.Nodes.Add(lo_Node)

            '*Local Tax Summary
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VSU_LcTxSum)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_VSU.Nodes.Add(lo_Node)

            '*Deduction Summary
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VSU_DeSum)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_VSU.Nodes.Add(lo_Node)

            '*Pay Summary
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VSU_PaySum)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_VSU.Nodes.Add(lo_Node)

            '*Wage Summary
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VSU_WgsSum)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_VSU.Nodes.Add(lo_Node)

            ReportTree.Nodes.Add(lo_VSU)
        End If

        '********************************************************************************
        '*Form 1099 COMBINED REPORT
        '********************************************************************************

        If Reports.AppState.Program.Feature(cEnum.ProgramFeature.VDL50_Form1099) Then

            Dim lo_VCO As New TreeNode("Form 1099 Combined Reports")

            '*Check Register Summary
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VCO_ChkSum)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_VCO.Nodes.Add(lo_Node)

            '*Pay Disbursement
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VCO_PayDis)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_VCO.Nodes.Add(lo_Node)

            '*Posting Summary
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VCO_PostSumm)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_VCO.Nodes.Add(lo_Node)

            '*AP by Account Distribution
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VCO_ApByAcct)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_VCO.Nodes.Add(lo_Node)

            '*Vendor Liability by Account Dist
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VCO_ERByAcct)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_VCO.Nodes.Add(lo_Node)

            ReportTree.Nodes.Add(lo_VCO)
        End If

        '********************************************************************************
        '*Form 1099 MANAGEMENT REPORTS
        '********************************************************************************

        If Reports.AppState.Program.Feature(cEnum.ProgramFeature.VDL50_Form1099) Then

            Dim lo_VMN As New TreeNode("Form 1099 Management Reports")

            '*Vendor Master
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VMG_VE)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_VMN.Nodes.Add(lo_Node)

            '*Vendor Lost Year  
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VMG_VELY)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_VMN.Nodes.Add(lo_Node)

            '*Vendor Multiple PayMin/PayMax
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VMG_VEG)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_VMN.Nodes.Add(lo_Node)

            '*Vendor by Acct
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VMG_VEbyAcct)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_VMN.Nodes.Add(lo_Node)

            '*Vendor by Computed Distribution
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VMG_ETbyAcct)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_VMN.Nodes.Add(lo_Node)

            '*Tips and Accrued Sick Pay
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VMG_TsTfbyDept)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_VMN.Nodes.Add(lo_Node)

            ReportTree.Nodes.Add(lo_VMN)
        End If

        '********************************************************************************
        'FORM 1099 Vendor/ Department/Job Reports (PRO ONLY)
        '********************************************************************************

        If Reports.AppState.Program.Feature(cEnum.ProgramFeature.VDL50_Form1099) And Reports.AppState.Program.Feature(cEnum.ProgramFeature.TCS) Then

            ' Built only when both features are on. The condition uses And rather than AndAlso, so
            ' both Feature calls run every time.
            Dim lo_VDP As New TreeNode("Form 1099 Department/Job Reports")

            '*Vendor Multiple by Dept/Job
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VDP_VED)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_VDP.Nodes.Add(lo_Node)

            '*Vendor By PayMin Desc
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VDP_VWD)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_VDP.Nodes.Add(lo_Node)

            '*Vendor by Dept/Job Greater Than
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VDP_VEDbyAcct)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_VDP.Nodes.Add(lo_Node)

            '* Vendor by Dept/Job by LmtBal
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VDP_VEDLmtBal)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_VDP.Nodes.Add(lo_Node)

            '*Vendor Master by Dept/Job
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VDP_VEDbyJob)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_VDP.Nodes.Add(lo_Node)

            '*Vendor Mailing Labels
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VDP_MLEDJ)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_VDP.Nodes.Add(lo_Node)

            '* Vendor Mailing Labels by Dept
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VDP_MLED)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_VDP.Nodes.Add(lo_Node)

            '* Vendor Mailing Labels for State
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VDP_MLEDN)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_VDP.Nodes.Add(lo_Node)

            '* Vendor Mailing Labels by Dept Job
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VDP_MLED1096J_DAP)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_VDP.Nodes.Add(lo_Node)

            '* Vendor Mailing Labels by Dept
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VDP_MLEDV_DAP)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_VDP.Nodes.Add(lo_Node)

            '* Vendor Mailing Labels
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VDP_MLED1096_DAP)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_VDP.Nodes.Add(lo_Node)

            '* Vendor Mailing Labels by Dept Job
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VDP_MLED1096J__Fenrevex)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_VDP.Nodes.Add(lo_Node)

            '* Vendor Mailing Labels by Dept
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VDP_MLED1096_Fenrevex)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_VDP.Nodes.Add(lo_Node)

            ReportTree.Nodes.Add(lo_VDP)
        End If

        '********************************************************************************
        'OTHER REPORTS 
        '********************************************************************************

        Dim lo_MR As New TreeNode("Other Reports")

        '* Time Away
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.TimeAwayReport)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_MR.Nodes.Add(lo_Node)

        '* Time Sheet Compensation Distribution Report
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.TimeSheetCompDistReport)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_MR.Nodes.Add(lo_Node)

        '* Health Premium Payment List / Deduction Report
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.HlthPremDedRpt)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_MR.Nodes.Add(lo_Node)

        '* PayHistory
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.EE_PayHistory)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_MR.Nodes.Add(lo_Node)

        ' Manual Deduction List is shown under the same feature that gates the Department/Job
        ' group.
        If Reports.AppState.Program.Feature(cEnum.ProgramFeature.TCS) Then

            '* Manual Deduction List
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.EE_ManualDeductionList)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_MR.Nodes.Add(lo_Node)

        End If

        '* Leave Calculation Worksheet
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.LV_AccrLeaveCalcWksht)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_MR.Nodes.Add(lo_Node)

        '* Leave Transaction Report
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.LV_LvTrnReport)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_MR.Nodes.Add(lo_Node)

        ' The vendor leave items depend on the Form 1099 feature, as do the two [1099] pairs
        ' further down.
        If Reports.AppState.Program.Feature(cEnum.ProgramFeature.VDL50_Form1099) Then

            '* Vendor Leave Transaction
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.LV_VE_LvTrnReportLV)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_MR.Nodes.Add(lo_Node)

            '* Vendor Leave Transaction by Dept
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.LV_VE_LvTrnReportbyDept)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_MR.Nodes.Add(lo_Node)

        End If

        '* Generic Pay Form (not available for ACA Users)
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.GenericPayForm)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_MR.Nodes.Add(lo_Node)

        '* Generic Pay Form for Terminated Employees
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.GenericPayFormTerminated)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_MR.Nodes.Add(lo_Node)

        '* [1099] Generic Pay Form (not available for ACA Users)
        If Reports.AppState.Program.Feature(cEnum.ProgramFeature.VDL50_Form1099) Then
            ' The [1099] standard pay forms sit between the regular pair and the ACA pair, so tree
            ' order depends on this placement.
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VE_GenericPayForm_Standard)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_MR.Nodes.Add(lo_Node)

            '* [1099] Generic Pay Form for Terminated Employees
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VE_GenericPayFormTerminated_Standard)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_MR.Nodes.Add(lo_Node)
        End If

        '* Generic Pay Form-ACA
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.GenericPayFormACA)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_MR.Nodes.Add(lo_Node)

        '* Generic Pay Form for Terminated Employees - ACA
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.GenericPayFormTerminatedACA)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_MR.Nodes.Add(lo_Node)

        If Reports.AppState.Program.Feature(cEnum.ProgramFeature.VDL50_Form1099) Then

            '* [1099] Generic Pay Form - ACA
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VDLGenericPayForm_ACA)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_MR.Nodes.Add(lo_Node)

            '* [1099] Generic Pay Form for Terminated Employees - ACA
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.VDLGenericPayFormTerminated_ACA)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_MR.Nodes.Add(lo_Node)

        End If

        '* DayCare Payment History/ProviderPayment Sheet
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.DayCarePayHist)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_MR.Nodes.Add(lo_Node)

        '* DayCare Provider Information-Payment Sheet
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.DayCarePayInfoHist)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_MR.Nodes.Add(lo_Node)

        '* Payment History
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.MR_MaskPayHist)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_MR.Nodes.Add(lo_Node)

        ' "Other Reports" is attached before lo_MR is reused, so reassigning the variable below
        ' leaves this group in the tree.
        ReportTree.Nodes.Add(lo_MR)


        '********************************************************************************
        'MISC REPORTS
        '********************************************************************************

        lo_MR = New TreeNode("Miscellaneous Reports")

        '*Composite Vendor Export
        lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.Composite_VE_Export)
        ' lo_MR now holds the new "Miscellaneous Reports" group. The composite vendor export is
        ' listed without a feature check, while the 1099 export below needs the Form 1099 feature.
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_MR.Nodes.Add(lo_Node)

        '*Composite VE 1099 Export
        If Reports.AppState.Program.Feature(cEnum.ProgramFeature.VDL50_Form1099) Then
            lo_Item = New clsRpStackItem(0, cEnum.RpIdentifier.Composite_VE_1099_Export)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_MR.Nodes.Add(lo_Node)
        End If

        ' Last group added, so it appears at the bottom of the tree.
        ReportTree.Nodes.Add(lo_MR)
    End Sub

    ''' <summary>
    ''' Shared Enter handling for the name box, the period combo and the two checkboxes. KeyChar 13
    ''' is Enter. When the user's TabOnEnter setting is on, focus moves on as with Tab, and Handled
    ''' stops the control's own Enter handling. The test uses And, so the setting is read on every
    ''' keypress.
    ''' </summary>
    Private Sub ComboBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtName.KeyPress, PeriodCombo.KeyPress, chkIncludeCover.KeyPress, chkExpand.KeyPress

        If (Convert.ToInt32(e.KeyChar) = 13 And Reports.AppState.User.Setting_TabOnEnter) Then

            cGen.SendTab()
            e.Handled = True

        End If

    End Sub

    Private Sub comboEE_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtName.Validating

        ' Runs when focus leaves the name box. With the auto-capitals setting on, the text is
        ' replaced by cGen.ProperNoun's version. Assigning Text raises TextChanged, which also
        ' clears any error mark.
        If Reports.AppState.User.Setting_AutoCapitals Then txtName.Text = cGen.ProperNoun(txtName.Text)

    End Sub

    Private Sub comboEE_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ' An empty message removes the error icon set by IsFormOK, so the mark disappears on the
        ' first edit.
        erp.SetError(txtName, "")
    End Sub

    Private Sub tree_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReportTree.DoubleClick
        ' Same path as the Add button. tree_MouseDown has already selected the node under the
        ' cursor, so the double-clicked node is the one added.
        If ReportTree.SelectedNode IsNot Nothing AndAlso ReportTree.SelectedNode.Tag IsNot Nothing Then TreeNodeSelected(CType(ReportTree.SelectedNode.Tag, clsRpStackItem))
    End Sub

    Private Sub frmRpStackMod_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Pops one entry from the application's form stack. Closing runs for OK, Cancel and a
        ' close from the title bar alike.
        Reports.AppState.FormStack.Pop()
    End Sub

#End Region

#Region " Drag and Drop "

    ''' <summary>
    ''' Selects the node under the cursor so Add and double-click act on it, then starts a copy drag
    ''' for report leaves only. The template in the Tag is stamped with this stack's Id, a new Index
    ''' and Active status before the drag starts. MaxIndex rises on every press on a report node,
    ''' whether or not a drop follows, and TreeNodeSelected raises it again on the drop. Indexes
    ''' therefore stay unique but can skip numbers.
    ''' </summary>
    Private Sub tree_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ReportTree.MouseDown

        ' MouseEventArgs coordinates are relative to the tree, which is what GetNodeAt expects. A
        ' press on empty space finds no node and ends the handler.
        Dim lo_DragNode As TreeNode = ReportTree.GetNodeAt(New Point(e.X, e.Y))

        If lo_DragNode Is Nothing Then Exit Sub

        ReportTree.SelectedNode = lo_DragNode

        'Is it a report node?
        If lo_DragNode.Tag Is Nothing Then Exit Sub

        'Next index
        moi.MaxIndex += 1

        'Dimension
        Dim lo_Item As clsRpStackItem = CType(lo_DragNode.Tag, clsRpStackItem)
        ' These fields are set on the tree's template object itself, so it carries the last values
        ' stamped on it.
        lo_Item.IdRpStack = moi.Id
        lo_Item.Index = moi.MaxIndex
        lo_Item.Status = cEnum.Status.Active

        'Start the drag drop operation
        Dim lo_Data As New DataObject(ofDrag.Name, lo_Item)
        ' DoDragDrop does not return until the drag ends, so a drop on the list runs lst_DragDrop
        ' while this call is still in progress.
        ReportTree.DoDragDrop(lo_Data, DragDropEffects.Copy)

    End Sub

    Private Sub tree_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ReportTree.DragOver
        ' Shows the copy cursor while the drag is still over the tree, before the pointer reaches
        ' the list.
        e.Effect = DragDropEffects.Copy
    End Sub

    ''' <summary>
    ''' Sets Copy, the only effect tree_MouseDown offers, when the data carries a stack item, so
    ''' the drop is allowed. Other data gets no effect.
    ''' </summary>
    Private Sub lst_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles StackList.DragEnter
        If e.Data.GetDataPresent(ofDrag.Name) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' Passes the dragged template to TreeNodeSelected, which copies it into a new item with a
    ''' freshly raised Index. For example, with MaxIndex 4 the press stamps 5 on the template and
    ''' the drop gives the new item 6.
    ''' </summary>
    Private Sub lst_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles StackList.DragDrop

        'Add to collection... dimensioned in tree_MouseDown
        TreeNodeSelected(CType(e.Data.GetData(ofDrag.Name), clsRpStackItem))

    End Sub

#End Region

#Region " Help "

    ''' <summary>
    ''' The button and F1 both open the same help topic.
    ''' </summary>
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub OnHelpButtonClicked(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the request handled stops it from passing on to parent controls after this form
        ' shows its topic.
        hlpevent.Handled = True
        ShowHelp()
    End Sub


    Private Sub ShowHelp()
        ' Opens topic "RpStack_Setup" with the application's main form as owner, whichever route
        ' led here.
        cGen.ShowHelpTopic(Reports.AppState.MainForm, "RpStack_Setup")
    End Sub

#End Region

#End Region

End Class
End Namespace
