' Lets the user choose and order the breakout fields for one report identifier, editing copies so
' the caller's list stays untouched until OK. The constructor clones the incoming breakouts into a
' working list and stamps each with a form-local Index. PopulateAvailableItemsLB then rebuilds
' both list boxes from that working list, and Load, Add, Remove and the up/down buttons all call
' it after their change. Add appends a new Active record and Remove flags a record Deleted rather
' than dropping it. The up/down buttons reorder the Breakout list box and write the new order back
' through PositionLBV2AL. The caller reads _resultItems: the working list after OK, the original
' list after Cancel.
Imports RenbeTix.Support

Namespace RenbeTix
Public Class frmRxDP_Breakout_Setup
    'This form sets up the Breakout List for Report Identifiers:
    '603 - DP100: General Ledger Distribution Report
    '604 - DP102: Pending Checks Report
    '605 - DP300: Weekly Labor Distribution Report
    '606 - DP310: Weekly Labor Cost Report
    '607 - DP400: Other Taxes and Deductions Report
    '608 - DP410: Manual & Other Payment Report
    '609 - DP500: Gross Pay Register Report - Formats 1, 2 & 3
    '610 - DP510: Gross Pay Register Report - Format 4
    '611 - DP520: Employee Journal
    '616 - DP620: Semi-Annual Reconciliation Report - Return Lines
    '617 - DP620: Semi-Annual Reconciliation Report - Return Lines
    '651 - DP610: Worker's Compensation Recap
    '665 - DP620: Semi-Annual Reconciliation Report - Wages and Tip Declarations
    '666 - DP620: Semi-Annual Reconciliation Report - Employer and Inactive Employer Totals
    '667 - DP620: Semi-Annual Reconciliation Report - No Change in Liability Totals
    '682 - DQ310: Pennsylvania W-2 Verification 
    '685 - DP540: State Tax Information Report
    '686 - DP550: Federal Tax Information Report

    Private _workingItems As New ArrayList
    ''' <summary>
    ''' Holds the caller's own list, which editing never touches because the working list holds
    ''' copies; Cancel hands it back unchanged.
    ''' </summary>
    Private _originalItems As ArrayList            'For handling cancel action.
    ''' <summary>
    ''' Read by the caller after the form closes; it starts empty, becomes the working list on OK or
    ''' the original list on Cancel, and stays empty if neither button runs.
    ''' </summary>
    Friend _resultItems As New ArrayList           'For handling cancel action.
    ''' <summary>
    ''' Counter for the Index stamped on each record; it only grows, so every record gets an Index
    ''' no other working record has. The constructor uses 1 to N for N incoming records, Load adds N
    ''' more, and Add takes the next value, so with 3 records the first added one gets Index 7.
    ''' </summary>
    Private _nextIndex As Integer
    ''' <summary>
    ''' Stamped on added records, and it selects the two-breakout cap for the DP620 variants.
    ''' </summary>
    Private _identifier As cEnum.RpIdentifier

    ''' <summary>
    ''' Copies every field of each incoming clsRpBreakout into a new object so edits never reach the
    ''' caller's objects; every element must be a clsRpBreakout, since For Each casts each one.
    ''' </summary>
    Public Sub New(ByVal ao_RpBreakoutAL As ArrayList, ByVal ae_Identifier As cEnum.RpIdentifier)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Initialize the working ArrayLists.  We'll only save when the OK button is selected.
        For Each lo_Obj As clsRpBreakout In ao_RpBreakoutAL
            Dim lo_RpBreakout As New clsRpBreakout
            lo_RpBreakout.Id = lo_Obj.Id
            lo_RpBreakout.Family = lo_Obj.Family
            lo_RpBreakout.Identifier = lo_Obj.Identifier
            lo_RpBreakout.Breakout = lo_Obj.Breakout
            lo_RpBreakout.ListPosition = lo_Obj.ListPosition
            lo_RpBreakout.Status = lo_Obj.Status
            ' Index is assigned here, not copied, because it is what matches list box entries to
            ' working items; ListPosition cannot serve, as it is rewritten on every reorder.
            Me._nextIndex += 1
            lo_RpBreakout.Index = Me._nextIndex
            Me._workingItems.Add(lo_RpBreakout)
        Next

        ' Only the reference is kept; Cancel returns it as it is.
        Me._originalItems = ao_RpBreakoutAL
        Me._identifier = ae_Identifier

    End Sub

    Private Sub frmRxDP_Breakout_Setup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.lstAvailable.Items.Clear()
        Me.lstAvailable.DisplayMember = "Display"

        ' Moves _nextIndex forward by one per working record; existing Index values stay unique
        ' since the counter only grows.
        For Each lo_RpBreakout As clsRpBreakout In Me._workingItems

            Me._nextIndex += 1

        Next

        'Populate the Available Items list box.

        Me.PopulateAvailableItemsLB()


    End Sub

    ''' <summary>
    ''' Rebuilds both list boxes from _workingItems and resets selections and button states, so the
    ''' list boxes are never the source of truth. A breakout type is offered in Available only while
    ''' no Active working record uses it, so a Deleted record frees its type again.
    ''' </summary>
    Private Sub PopulateAvailableItemsLB()

        Me.lstAvailable.Items.Clear()
        Me.lstAvailable.DisplayMember = "Display"

        Dim lb_True As Boolean = True

        'Populate the available items list box so that the current
        '   breakouts are not included (unless removed into the 
        '   current Breakout list box.

        For Each lo_break As clsRpBreakout In Me._workingItems
            If lo_break.Breakout = cEnum.Breakout.Department AndAlso lo_break.Status = cEnum.Status.Active Then
                lb_True = False
                Exit For
            End If
        Next
        If lb_True Then
            Me.lstAvailable.Items.Add(New cListItem("Department", cEnum.Breakout.Department))
        End If

        ' The second type depends on program mode: Employee in NewHires mode, Recipient otherwise,
        ' so only one of them is offered.
        If Reports.AppState.Program.ProgramMode = cEnum.ProgramMode.NewHires Then
            lb_True = True
            For Each lo_break As clsRpBreakout In Me._workingItems
                If lo_break.Breakout = cEnum.Breakout.Employee AndAlso lo_break.Status = cEnum.Status.Active Then
                    lb_True = False
                    Exit For
                End If
            Next
            If lb_True Then
                Me.lstAvailable.Items.Add(New cListItem("Employee", cEnum.Breakout.Employee))
            End If

        Else

            lb_True = True
            For Each lo_break As clsRpBreakout In Me._workingItems
                If lo_break.Breakout = cEnum.Breakout.Recipient AndAlso lo_break.Status = cEnum.Status.Active Then
                    lb_True = False
                    Exit For
                End If
            Next
            If lb_True Then
                Me.lstAvailable.Items.Add(New cListItem("Recipient", cEnum.Breakout.Recipient))
            End If
        End If


        lb_True = True
        For Each lo_break As clsRpBreakout In Me._workingItems
            If lo_break.Breakout = cEnum.Breakout.JobCode AndAlso lo_break.Status = cEnum.Status.Active Then
                lb_True = False
                Exit For
            End If
        Next
        If lb_True Then
            Me.lstAvailable.Items.Add(New cListItem("Job Code", cEnum.Breakout.JobCode))
        End If

        lb_True = True
        For Each lo_break As clsRpBreakout In Me._workingItems
            If lo_break.Breakout = cEnum.Breakout.JobClass AndAlso lo_break.Status = cEnum.Status.Active Then
                lb_True = False
                Exit For
            End If
        Next
        If lb_True Then
            Me.lstAvailable.Items.Add(New cListItem("Job Class", cEnum.Breakout.JobClass))
        End If

        lb_True = True
        For Each lo_break As clsRpBreakout In Me._workingItems
            If lo_break.Breakout = cEnum.Breakout.JobCategory AndAlso lo_break.Status = cEnum.Status.Active Then
                lb_True = False
                Exit For
            End If
        Next
        If lb_True Then
            Me.lstAvailable.Items.Add(New cListItem("Job Category", cEnum.Breakout.JobCategory))
        End If


        ' The Breakout list shows Active records in _workingItems order, and their ListPosition is
        ' renumbered from 0 with no gaps, while Deleted records keep their old value. Example: A
        ' Active, B Deleted, C Active gives A 0 and C 1.
        Me.lstBreakout.Items.Clear()
        Me.lstBreakout.DisplayMember = "TabTitle"

        Dim li_Index As Integer = 0

        For Each lo_RpBreakout As clsRpBreakout In Me._workingItems

            If lo_RpBreakout.Status = cEnum.Status.Active Then
                lo_RpBreakout.ListPosition = li_Index
                li_Index += 1
                Me.lstBreakout.Items.Add(lo_RpBreakout)
            End If

        Next

        ' The four DP620 identifiers allow at most two breakouts: with two or more listed Add is
        ' disabled, otherwise the first available entry is selected and Add enabled.
        If Me._identifier = cEnum.RpIdentifier.ReportDP620ReturnLines1 OrElse Me._identifier = cEnum.RpIdentifier.ReportDP620ReturnLines2 OrElse Me._identifier = cEnum.RpIdentifier.ReportDP620EmployerTotals OrElse Me._identifier = cEnum.RpIdentifier.ReportDP620NoChangeTotals Then
            If Me.lstBreakout.Items.Count > 1 Then
                Me.btnAdd.Enabled = False
            Else
                Me.lstAvailable.SelectedIndex = 0
                Me.btnAdd.Enabled = True
            End If
        Else
            ' For other reports Add is enabled only when something is left to add, and the first
            ' available entry is preselected so Add has a selection.
            If Me.lstAvailable.Items.Count = 0 Then
                Me.btnAdd.Enabled = False
            Else
                Me.lstAvailable.SelectedIndex = 0
                Me.btnAdd.Enabled = True
            End If
        End If

        ' Remove is likewise enabled only when a breakout exists, with the first one selected by
        ' default.
        If Me.lstBreakout.Items.Count = 0 Then
            Me.btnRemove.Enabled = False
        Else
            Me.lstBreakout.SelectedIndex = 0
            Me.btnRemove.Enabled = True
        End If

    End Sub


    ''' <summary>
    ''' Builds an Active record in the DeptJobRecipient family for the selected type and appends it
    ''' to the working list, so it appears last in the Breakout list.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        Dim lo_Record As clsRpBreakout
        Dim lo_RpBreakout As cListItem = CType(lstAvailable.SelectedItem, cListItem)


        lo_Record = New clsRpBreakout(cEnum.BreakoutFamily.DeptJobRecipient, Me._identifier, CType(lo_RpBreakout.Id, cEnum.Breakout))
        ' This value is temporary: the rebuild renumbers ListPosition from 0, so with two
        ' breakouts already listed the new record ends as 2, not 3.
        lo_Record.ListPosition = Me.lstBreakout.Items.Count + 1
        Me._nextIndex += 1
        lo_Record.Index = Me._nextIndex

        lo_Record.Status = cEnum.Status.Active
        Me._workingItems.Add(lo_Record)

        Me.PopulateAvailableItemsLB()

        ' Repeats the DP620 cap so Add turns off as soon as the second breakout is added.
        If Me._identifier = cEnum.RpIdentifier.ReportDP620ReturnLines1 OrElse Me._identifier = cEnum.RpIdentifier.ReportDP620ReturnLines2 OrElse Me._identifier = cEnum.RpIdentifier.ReportDP620EmployerTotals OrElse Me._identifier = cEnum.RpIdentifier.ReportDP620NoChangeTotals Then
            If Me.lstBreakout.Items.Count > 1 Then
                Me.btnAdd.Enabled = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Finds the selected record by Index and flags it Deleted instead of removing it, so it stays
    ''' in the working list and reaches the caller with that status; the rebuild drops it from the
    ''' Breakout list and offers its type again.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click

        Dim li_Index As Integer = CType(Me.lstBreakout.SelectedItem, clsRpBreakout).Index

        For Each lo_RpBreakout As clsRpBreakout In Me._workingItems
            If lo_RpBreakout.Index = li_Index Then
                lo_RpBreakout.Status = cEnum.Status.Deleted
            End If
        Next

        Me.PopulateAvailableItemsLB()

        ' Re-enables Add for DP620 reports once they are back under two breakouts.
        If Me._identifier = cEnum.RpIdentifier.ReportDP620ReturnLines1 OrElse Me._identifier = cEnum.RpIdentifier.ReportDP620ReturnLines2 OrElse Me._identifier = cEnum.RpIdentifier.ReportDP620EmployerTotals OrElse Me._identifier = cEnum.RpIdentifier.ReportDP620NoChangeTotals Then
            If Me.lstBreakout.Items.Count < 2 Then
                Me.btnAdd.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hands the caller the working list itself, Deleted records included, with ListPosition as
    ''' last renumbered.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Me._resultItems = Me._workingItems

        Me.Close()

    End Sub

    ''' <summary>
    ''' Moves the selected breakout one place up in the list box, writes the new order back to the
    ''' working list and rebuilds. Example: the third entry (index 2) moves to index 1 and stays
    ''' selected; the top entry cannot move and only beeps.
    ''' </summary>
    Private Sub rptUp_Click() Handles rptUp.Click

        'Move the selected item up in the Breakout listbox.

        Dim li_Index As Integer = Me.lstBreakout.SelectedIndex

        If li_Index < 0 Then
            Exit Sub
        End If

        Dim lo_RpBreakout As clsRpBreakout = CType(Me.lstBreakout.Items(Me.lstBreakout.SelectedIndex), clsRpBreakout)


        li_Index -= 1                   'Index of current value in the listbox could change

        If li_Index >= 0 Then
            Me.lstBreakout.Items.RemoveAt(Me.lstBreakout.SelectedIndex)
            Me.lstBreakout.Items.Insert(li_Index, lo_RpBreakout)

            ' PositionLBV2AL must run before the rebuild, because PopulateAvailableItemsLB
            ' rebuilds the Breakout list in _workingItems order and would otherwise restore the
            ' old order.
            PositionLBV2AL()
            Me.PopulateAvailableItemsLB()

            ' The rebuild resets the selection to the first entry, so the moved item is reselected
            ' at its new index.
            Me.lstBreakout.SelectedIndex = li_Index
        Else
            Beep()
        End If


    End Sub
    ''' <summary>
    ''' Mirror of rptUp: the last entry cannot move down and only beeps; in a list of three, index 2
    ''' would become 3, which exceeds Count - 1.
    ''' </summary>
    Private Sub rptDown_Click() Handles rptDown.Click

        Dim li_Index As Integer = Me.lstBreakout.SelectedIndex

        If li_Index < 0 Then
            Exit Sub
        End If

        Dim lo_RpBreakout As clsRpBreakout = CType(Me.lstBreakout.Items(Me.lstBreakout.SelectedIndex), clsRpBreakout)

        li_Index += 1                   'Index of current value in the listbox could change

        If li_Index <= Me.lstBreakout.Items.Count - 1 Then
            Me.lstBreakout.Items.RemoveAt(Me.lstBreakout.SelectedIndex)
            Me.lstBreakout.Items.Insert(li_Index, lo_RpBreakout)

            PositionLBV2AL()
            Me.PopulateAvailableItemsLB()

            Me.lstBreakout.SelectedIndex = li_Index
        Else
            Beep()
        End If

    End Sub


    ''' <summary>
    ''' Walks the list box in order, finds the Active working record with the same Index and gives
    ''' it the next ListPosition from 0; a list box of B then A gives B 0 and A 1. Deleted records
    ''' keep their old ListPosition but still take part in the sort. The rebuild that follows lists
    ''' records in sorted order, so the new order holds only as far as clsRpBreakout's comparison
    ''' follows ListPosition.
    ''' </summary>
    Private Sub PositionLBV2AL()


        'Update the working list (AL) to match the list box
        '   positioning.

        Dim li_FIndex As Integer
        Dim lo_RpBreakout As clsRpBreakout
        Dim li_ArrayPosition As Integer = 0, li_LoopIndex As Integer
        Dim li_Breakout As Integer

        For li_FIndex = 0 To Me.lstBreakout.Items.Count - 1
            li_Breakout = DirectCast(Me.lstBreakout.Items(li_FIndex), clsRpBreakout).Index

            For li_LoopIndex = 0 To _workingItems.Count - 1

                lo_RpBreakout = DirectCast(Me._workingItems(li_LoopIndex), clsRpBreakout)
                If lo_RpBreakout.Index = li_Breakout And lo_RpBreakout.Status = cEnum.Status.Active Then
                    lo_RpBreakout.ListPosition = li_ArrayPosition
                    li_ArrayPosition += 1
                    _workingItems(li_LoopIndex) = lo_RpBreakout
                    Exit For
                End If
            Next

        Next

        'Sort the AL.

        Me._workingItems.Sort()

    End Sub

    ''' <summary>
    ''' Returns the caller's original list; the form is not closed here.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me._resultItems = Me._originalItems
    End Sub


End Class
End Namespace
