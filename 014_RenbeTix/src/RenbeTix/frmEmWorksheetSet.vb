' Lets the user lay out the columns of the employee worksheet report by dragging report items onto
' twelve column boxes. On load it fills eight source lists with clsRpItem entries and then loads
' the saved layout into marrDisplayed and shows it. The entries come from income, deduction and
' leave records read through the shared company command, from fixed management items, and, when
' the program is licensed for them, from payroll and custom-title items. A drag from a list or
' from a column box carries a new clsRpItem in a private data format. A drop flags the box's
' previous item for deletion, appends the dropped one and replots. Nothing is written until OK,
' which enforces the column limit from nudColumns, stores that count and saves every item in
' marrDisplayed.
Option Strict On
Option Explicit On
Imports System.Data.OleDb
Imports RenbeTix.AB
Imports RenbeTix.LB
Imports RenbeTix.Support
Imports RenbeTix.Controls
Imports RenbeTix.EM
Imports RenbeTix.CO
Imports RenbeTix.TX

Namespace RenbeTix
''' <summary>
''' The layout's whole state is marrDisplayed plus mintIndex; the column boxes only mirror the live
''' items through plotItems, so any layout change must go through marrDisplayed and then plotItems.
''' </summary>
Public Class frmEmWorksheetSet

    ''' <summary>
    ''' InitializeComponent must run before any handler touches the list boxes, column boxes or
    ''' nudColumns, since it creates them.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Counter for the Index given to each newly dragged item; Load sets it to 100 and each drag
    ''' start adds one, so the first drag gets 101 and the next 102, and the drop and drag handlers
    ''' match items to boxes by this Index.
    ''' </summary>
    Dim mintIndex As Integer
    ''' <summary>
    ''' Holds every clsRpItem of the layout, loaded or dragged in; entries are never removed, only
    ''' flagged, with Status ToBeProcessed meaning shown and RecordDelete meaning taken out of the
    ''' layout.
    ''' </summary>
    Dim marrDisplayed As New ArrayList
    ''' <summary>
    ''' GetFormat registers this format name if it is new, so drops accept only data built by the
    ''' drag handlers below under the same name.
    ''' </summary>
    Dim mdfItem As System.Windows.Forms.DataFormats.Format = System.Windows.Forms.DataFormats.GetFormat(("RpItemFormat"))

    ''' <summary>
    ''' Reads the saved column count, falling back to "4", fills each pair of source lists, then
    ''' loads and plots the saved layout. Assigning nudColumns.Value raises ValueChanged when it
    ''' differs from the current value, which runs SetDropBoxStates; CInt throws if the stored
    ''' setting is not numeric.
    ''' </summary>
    Private Sub frmEmWorksheetSet_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim rdr As OleDbDataReader
        Dim Item As clsRpItem
        Dim CoCustom As clsCoCustom

        '*******************************************
        '* SET UP FORM OBJECTS
        '*******************************************
        'set value of column numberup down box
        nudColumns.Value = CInt(Reports.ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.EmWs, "Columns Per Page", "4"))

        '*******************************************
        '* INCOMES
        '*******************************************
        'load all possible employee incomes into lstInc & lstIncRate
        Reports.AppState.Session.Co.Cmd.CommandText = "SELECT Id, Title, Abbreviation, Calculation FROM aCoInc WHERE " _
                & "Status = " & CInt(cEnum.Status.ToBeProcessed) _
                & " ORDER BY ListPosition"
        ' Only incomes with Status ToBeProcessed are read, in ListPosition order; the query text
        ' holds only enum integers.
        rdr = Reports.AppState.Session.Co.Cmd.ExecuteReader

        'first list - incomes
        lstInc.Items.Clear()
        ' The list shows Title while Items keeps the whole clsRpItem, so the drag handler can read
        ' Family and IdItem from the entry under the mouse.
        lstInc.DisplayMember = "Title"
        'second list - income rates
        lstIncRate.Items.Clear()
        lstIncRate.DisplayMember = "Title"

        ' The Finally closes the reader even if a cast fails, so the shared command is free for
        ' the next query.
        Try
            Do While rdr.Read
                Item = New clsRpItem
                Item.Title = CStr(rdr("Title"))
                ' The calculation type picks a second line for the column heading: an income
                ' abbreviated X with ProductionPieces becomes X, a newline, then Pieces, while a
                ' type outside the listed cases keeps X alone.
                Select Case CType(rdr("Calculation"), cEnum.CoIncCalculation)
                    Case cEnum.CoIncCalculation.AnnualHours, _
                            cEnum.CoIncCalculation.EveryhourHours, _
                            cEnum.CoIncCalculation.NoIncentiveHours
                        'include hours if quantity earned
                        Item.Abbreviation = CStr(rdr("Abbreviation")) & ControlChars.NewLine & "Hours"
                    Case cEnum.CoIncCalculation.ProductionPieces
                        'include pieces
                        Item.Abbreviation = CStr(rdr("Abbreviation")) & ControlChars.NewLine & "Pieces"
                    Case cEnum.CoIncCalculation.SalesBased
                        'include sales
                        Item.Abbreviation = CStr(rdr("Abbreviation")) & ControlChars.NewLine & "Sales"
                    Case Else
                        Item.Abbreviation = CStr(rdr("Abbreviation"))
                End Select
                ' The drag handler copies only Abbreviation, Family and IdItem from this entry, so
                ' these three are what a dropped column keeps.
                Item.Family = cEnum.RpItemFamily.EmIncome
                Item.IdItem = CType(rdr("Id"), Short)
                lstInc.Items.Add(Item)

                'income rate
                Item = New clsRpItem
                ' Every income also yields a Rate entry with the same Id in lstIncRate, so both
                ' lists get one entry per record in the same order.
                Item.Title = CStr(rdr("Title"))
                Item.Abbreviation = CStr(rdr("Abbreviation")) & ControlChars.NewLine & "Rate"
                Item.Family = cEnum.RpItemFamily.EmIncomeRate
                Item.IdItem = CType(rdr("Id"), Short)
                lstIncRate.Items.Add(Item)
            Loop
        Finally
            rdr.Close()
        End Try

        '*******************************************
        '* DEDUCTIONS
        '*******************************************
        'populate lists lstDed & lstDedRate with applicable employee deductions
        Reports.AppState.Session.Co.Cmd.CommandText = "SELECT Id, Title, Abbreviation, Calculation FROM aCoDed WHERE " _
                & "TaxDed = " & CInt(cEnum.CoTaxDed.Employee) _
                & " AND Status = " & CInt(cEnum.Status.ToBeProcessed) _
                & " ORDER BY ListPosition"
        ' Only deductions whose TaxDed marks them as employee deductions and whose Status is
        ' ToBeProcessed are read.
        rdr = Reports.AppState.Session.Co.Cmd.ExecuteReader
        'first list - title & abbrvtn
        lstDed.Items.Clear()
        lstDed.DisplayMember = "Title"
        'second list - title, abbrvtn & "Rate"
        lstDedRate.Items.Clear()
        lstDedRate.DisplayMember = "Title"

        Try
            ' As with incomes, each deduction gives a plain entry and a Rate entry that share an
            ' Id and differ in Family.
            Do While rdr.Read
                Item = New clsRpItem
                Item.Title = CStr(rdr("Title"))
                Item.Abbreviation = CStr(rdr("Abbreviation"))
                Item.Family = cEnum.RpItemFamily.EmDed
                Item.IdItem = CType(rdr("Id"), Short)
                lstDed.Items.Add(Item)

                Item = New clsRpItem
                Item.Title = CStr(rdr("Title"))
                Item.Abbreviation = CStr(rdr("Abbreviation")) & ControlChars.NewLine & "Rate"
                Item.Family = cEnum.RpItemFamily.EmDedRate
                Item.IdItem = CType(rdr("Id"), Short)
                lstDedRate.Items.Add(Item)
            Loop
        Finally
            rdr.Close()
        End Try

        '*******************************************
        '* LEAVE
        '*******************************************
        'load uncalculated leave types into lstLv items and lstLvRate items
        Reports.AppState.Session.Co.Cmd.CommandText = "SELECT Id, Title, Abbreviation FROM aCoLv " _
                    & "WHERE Status = " & CInt(cEnum.Status.ToBeProcessed) _
                    & " AND RecordType <> " & CInt(cEnum.CoLvRecordType.Calculated) _
                    & " ORDER BY ListPosition"
        ' Leave types whose RecordType is Calculated are left out.
        rdr = Reports.AppState.Session.Co.Cmd.ExecuteReader
        'first list - title, abbrvtn & "Earned"
        lstLv.Items.Clear()
        lstLv.DisplayMember = "Title"
        'second list - lv rate
        lstLvRate.Items.Clear()
        lstLvRate.DisplayMember = "Title"

        Try
            ' Each leave type gives three entries: Earned and Used both go into lstLv, so lstLv
            ' holds two per record, and Rate goes into lstLvRate.
            Do While rdr.Read
                'earned
                Item = New clsRpItem
                Item.IdItem = CInt(rdr("Id"))
                ' Earned and Used are appended to Title so that the two lstLv entries of one leave
                ' type, which share an Id, can be told apart.
                Item.Title = CStr(rdr("Title")) & " Earned"
                Item.Abbreviation = CStr(rdr("Abbreviation")) & ControlChars.NewLine & "Earned"
                Item.Family = cEnum.RpItemFamily.EmLvEarn
                lstLv.Items.Add(Item)
                'used
                Item = New clsRpItem
                Item.IdItem = CInt(rdr("Id"))
                Item.Title = CStr(rdr("Title")) & " Used"
                Item.Abbreviation = CStr(rdr("Abbreviation")) & ControlChars.NewLine & "Used"
                Item.Family = cEnum.RpItemFamily.EmLvUsed
                lstLv.Items.Add(Item)
                'rate
                Item = New clsRpItem
                Item.IdItem = CInt(rdr("Id"))
                Item.Title = CStr(rdr("Title"))
                Item.Abbreviation = CStr(rdr("Abbreviation")) & ControlChars.NewLine & "Rate"
                Item.Family = cEnum.RpItemFamily.EmLvRate
                lstLvRate.Items.Add(Item)
            Loop
        Finally
            rdr.Close()
        End Try

        '*******************************************
        '* OTHER (MANAGEMENT AND CUSTOM FIELDS)
        '*******************************************
        'first list - other items
        lstOther.Items.Clear()
        lstOther.DisplayMember = "Title"

        'second list - rates of items
        lstOtherRate.Items.Clear()
        lstOtherRate.DisplayMember = "Title"

        'add lines to be displayed as rates when filled in.
        Dim strFilledIn As String = ControlChars.NewLine & "(Filled-In)"

        'hours
        Item = New clsRpItem
        ' Hours, Pieces and average rate exist only as rate entries with strFilledIn on their
        ' second line; they have no plain entry in lstOther.
        Item.IdItem = cEnum.RpManagementItem.Hours
        Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.Hours)
        Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.Hours) & strFilledIn
        Item.Family = cEnum.RpItemFamily.ManagementRate
        lstOtherRate.Items.Add(Item)

        'pieces
        Item = New clsRpItem
        Item.IdItem = cEnum.RpManagementItem.Pieces
        Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.Pieces)
        Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.Pieces) & strFilledIn
        Item.Family = cEnum.RpItemFamily.ManagementRate
        lstOtherRate.Items.Add(Item)

        'average rate
        Item = New clsRpItem
        Item.IdItem = cEnum.RpManagementItem.EmAverageRate
        Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.EmAverageRate)
        Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.EmAverageRate) & strFilledIn
        Item.Family = cEnum.RpItemFamily.ManagementRate
        lstOtherRate.Items.Add(Item)

        'sales
        Item = New clsRpItem
        ' Sales and sales growth, like the payroll items below, come as a pair: a Management entry
        ' in lstOther and a ManagementRate entry with the same IdItem and a (Filled-In) line in
        ' lstOtherRate.
        Item.IdItem = cEnum.RpManagementItem.Sales
        Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.Sales)
        Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.Sales)
        Item.Family = cEnum.RpItemFamily.Management
        lstOther.Items.Add(Item)

        'sales rate
        Item = New clsRpItem
        Item.IdItem = cEnum.RpManagementItem.Sales
        Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.Sales)
        Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.Sales) & strFilledIn
        Item.Family = cEnum.RpItemFamily.ManagementRate
        lstOtherRate.Items.Add(Item)

        'percentage - sales growth
        Item = New clsRpItem
        Item.IdItem = cEnum.RpManagementItem.EmSalesGrowthPercentage
        Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.EmSalesGrowthPercentage)
        Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.EmSalesGrowthPercentage)
        Item.Family = cEnum.RpItemFamily.Management
        lstOther.Items.Add(Item)

        'percentage - sales growth rate
        Item = New clsRpItem
        Item.IdItem = cEnum.RpManagementItem.EmSalesGrowthPercentage
        Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.EmSalesGrowthPercentage)
        Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.EmSalesGrowthPercentage) & strFilledIn
        Item.Family = cEnum.RpItemFamily.ManagementRate
        lstOtherRate.Items.Add(Item)

        '20040413 Only enable Payroll Reports if licensed
        '20040412 New program type
        If Reports.AppState.Program.Feature(cEnum.ProgramFeature.Payroll) Then
            'annual leave rate
            Item = New clsRpItem
            ' The annual leave, long service leave, performance bonus and long service leave
            ' loading pairs are added only when the Payroll feature is on.
            Item.IdItem = cEnum.RpManagementItem.AnnualLeave
            Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.AnnualLeave)
            Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.AnnualLeave)
            Item.Family = cEnum.RpItemFamily.Management
            lstOther.Items.Add(Item)

            'annual leave rate rate
            Item = New clsRpItem
            Item.IdItem = cEnum.RpManagementItem.AnnualLeave
            Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.AnnualLeave)
            Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.AnnualLeave) & strFilledIn
            Item.Family = cEnum.RpItemFamily.ManagementRate
            lstOtherRate.Items.Add(Item)

            'long service leave accrued
            Item = New clsRpItem
            Item.IdItem = cEnum.RpManagementItem.LongServiceLeave
            Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.LongServiceLeave)
            Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.LongServiceLeave)
            Item.Family = cEnum.RpItemFamily.Management
            lstOther.Items.Add(Item)

            'long service leave accrued rate
            Item = New clsRpItem
            Item.IdItem = cEnum.RpManagementItem.LongServiceLeave
            Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.LongServiceLeave)
            Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.LongServiceLeave) & strFilledIn
            Item.Family = cEnum.RpItemFamily.ManagementRate
            lstOtherRate.Items.Add(Item)

            '20040112 - add ytd performance bonus
            'performance bonus
            Item = New clsRpItem
            Item.IdItem = cEnum.RpManagementItem.PerformanceBonus
            Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.PerformanceBonus)
            Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.PerformanceBonus)
            Item.Family = cEnum.RpItemFamily.Management
            lstOther.Items.Add(Item)

            'performance bonus rate
            Item = New clsRpItem
            Item.IdItem = cEnum.RpManagementItem.PerformanceBonus
            Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.PerformanceBonus)
            Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.PerformanceBonus) & strFilledIn
            Item.Family = cEnum.RpItemFamily.ManagementRate
            lstOtherRate.Items.Add(Item)

            'long service leave loading ytd
            Item = New clsRpItem
            Item.IdItem = cEnum.RpManagementItem.LongServiceLeaveLoading
            Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.LongServiceLeaveLoading)
            Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.LongServiceLeaveLoading)
            Item.Family = cEnum.RpItemFamily.Management
            lstOther.Items.Add(Item)

            'long service leave loading ytd rate
            Item = New clsRpItem
            Item.IdItem = cEnum.RpManagementItem.LongServiceLeaveLoading
            Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.LongServiceLeaveLoading)
            Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.LongServiceLeaveLoading) & strFilledIn
            Item.Family = cEnum.RpItemFamily.ManagementRate
            lstOtherRate.Items.Add(Item)
        End If

        '20040115 - add header information
        'terms

        Item = New clsRpItem
        ' Terms and payment option go only into lstOther; they have no rate entry.
        Item.IdItem = cEnum.RpManagementItem.EpTerms
        Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.EpTerms)
        Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.EpTerms)
        Item.Family = cEnum.RpItemFamily.Management
        lstOther.Items.Add(Item)

        'payment option
        Item = New clsRpItem
        Item.IdItem = cEnum.RpManagementItem.EmPayementOption
        Item.Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.EmPayementOption)
        Item.Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.EmPayementOption)
        Item.Family = cEnum.RpItemFamily.Management
        lstOther.Items.Add(Item)

        ' With the CoCustom feature, slots 0 to 7 of the EmCoCustomTitleBusinessActivity category
        ' each give a CustomTitle entry and a CustomTitleRate entry. Both use the title and
        ' abbreviation that clsCoCustom returns for that slot.
        If Reports.AppState.Program.Feature(cEnum.ProgramFeature.CoCustom) Then

            'Business Activity
            CoCustom = New clsCoCustom(cEnum.RecordCategory.EmCoCustomTitleBusinessActivity, 0)
            'Insert the custom title and custom abbreviation in the list boxes
            Item = New clsRpItem
            Item.Title = CoCustom.Title
            Item.Abbreviation = CoCustom.Abbreviation
            Item.Family = cEnum.RpItemFamily.CustomTitle
            ' For custom titles IdItem is the slot number passed to clsCoCustom, not a record Id.
            Item.IdItem = 0
            lstOther.Items.Add(Item)
            Item = New clsRpItem
            Item.Title = CoCustom.Title
            Item.Abbreviation = CoCustom.Abbreviation & strFilledIn
            Item.Family = cEnum.RpItemFamily.CustomTitleRate
            Item.IdItem = 0
            lstOtherRate.Items.Add(Item)

            'departments
            CoCustom = New clsCoCustom(cEnum.RecordCategory.EmCoCustomTitleBusinessActivity, 1)
            'Insert the custom title and custom abbreviation in the list boxes
            Item = New clsRpItem
            Item.Title = CoCustom.Title
            Item.Abbreviation = CoCustom.Abbreviation
            Item.Family = cEnum.RpItemFamily.CustomTitle
            Item.IdItem = 1
            lstOther.Items.Add(Item)
            Item = New clsRpItem
            Item.Title = CoCustom.Title
            Item.Abbreviation = CoCustom.Abbreviation & strFilledIn
            Item.Family = cEnum.RpItemFamily.CustomTitleRate
            Item.IdItem = 1
            lstOtherRate.Items.Add(Item)

            'Area
            CoCustom = New clsCoCustom(cEnum.RecordCategory.EmCoCustomTitleBusinessActivity, 2)
            'Insert the custom title and custom abbreviation in the list boxes
            Item = New clsRpItem
            Item.Title = CoCustom.Title
            Item.Abbreviation = CoCustom.Abbreviation
            Item.Family = cEnum.RpItemFamily.CustomTitle
            Item.IdItem = 2
            lstOther.Items.Add(Item)
            Item = New clsRpItem
            Item.Title = CoCustom.Title
            Item.Abbreviation = CoCustom.Abbreviation & strFilledIn
            Item.Family = cEnum.RpItemFamily.CustomTitleRate
            Item.IdItem = 2
            lstOtherRate.Items.Add(Item)

            'est ytd admin hours
            CoCustom = New clsCoCustom(cEnum.RecordCategory.EmCoCustomTitleBusinessActivity, 3)
            'Insert the custom title and custom abbreviation in the list boxes
            Item = New clsRpItem
            Item.Title = CoCustom.Title
            Item.Abbreviation = CoCustom.Abbreviation
            Item.Family = cEnum.RpItemFamily.CustomTitle
            Item.IdItem = 3
            lstOther.Items.Add(Item)
            Item = New clsRpItem
            Item.Title = CoCustom.Title
            Item.Abbreviation = CoCustom.Abbreviation & strFilledIn
            Item.Family = cEnum.RpItemFamily.CustomTitleRate
            Item.IdItem = 3
            lstOtherRate.Items.Add(Item)

            'actual admin hours
            CoCustom = New clsCoCustom(cEnum.RecordCategory.EmCoCustomTitleBusinessActivity, 4)
            'Insert the custom title and custom abbreviation in the list boxes
            Item = New clsRpItem
            Item.Title = CoCustom.Title
            Item.Abbreviation = CoCustom.Abbreviation
            Item.Family = cEnum.RpItemFamily.CustomTitle
            Item.IdItem = 4
            lstOther.Items.Add(Item)
            Item = New clsRpItem
            Item.Title = CoCustom.Title
            Item.Abbreviation = CoCustom.Abbreviation & strFilledIn
            Item.Family = cEnum.RpItemFamily.CustomTitleRate
            Item.IdItem = 4
            lstOtherRate.Items.Add(Item)

            'custom fields
            CoCustom = New clsCoCustom(cEnum.RecordCategory.EmCoCustomTitleBusinessActivity, 5)
            'Insert the custom title and custom abbreviation in the list boxes
            Item = New clsRpItem
            Item.Title = CoCustom.Title
            Item.Abbreviation = CoCustom.Abbreviation
            Item.Family = cEnum.RpItemFamily.CustomTitle
            Item.IdItem = 5
            lstOther.Items.Add(Item)
            Item = New clsRpItem
            Item.Title = CoCustom.Title
            Item.Abbreviation = CoCustom.Abbreviation & strFilledIn
            Item.Family = cEnum.RpItemFamily.CustomTitleRate
            Item.IdItem = 5
            lstOtherRate.Items.Add(Item)

            'custom activities
            CoCustom = New clsCoCustom(cEnum.RecordCategory.EmCoCustomTitleBusinessActivity, 6)
            'Insert the custom title and custom abbreviation in the list boxes
            Item = New clsRpItem
            Item.Title = CoCustom.Title
            Item.Abbreviation = CoCustom.Abbreviation
            Item.Family = cEnum.RpItemFamily.CustomTitle
            Item.IdItem = 6
            lstOther.Items.Add(Item)
            Item = New clsRpItem
            Item.Title = CoCustom.Title
            Item.Abbreviation = CoCustom.Abbreviation & strFilledIn
            Item.Family = cEnum.RpItemFamily.CustomTitleRate
            Item.IdItem = 6
            lstOtherRate.Items.Add(Item)

            'contract status
            CoCustom = New clsCoCustom(cEnum.RecordCategory.EmCoCustomTitleBusinessActivity, 7)
            'Insert the custom title and custom abbreviation in the list boxes
            Item = New clsRpItem
            Item.Title = CoCustom.Title
            Item.Abbreviation = CoCustom.Abbreviation
            Item.Family = cEnum.RpItemFamily.CustomTitle
            Item.IdItem = 7
            lstOther.Items.Add(Item)
            Item = New clsRpItem
            Item.Title = CoCustom.Title
            Item.Abbreviation = CoCustom.Abbreviation & strFilledIn
            Item.Family = cEnum.RpItemFamily.CustomTitleRate
            Item.IdItem = 7
            lstOtherRate.Items.Add(Item)
        End If

        ' Replaces the empty list created with the field with the saved layout of this report.
        marrDisplayed = Reports.ReportItemBase.LoadRpItems(cEnum.RpIdentifier.EmWs, True)
        ' The counter restarts at 100 on every load; see mintIndex.
        mintIndex = 100

        'show templates with items on sheet
        plotItems()
    End Sub

    ''' <summary>
    ''' Starts a drag from any of the eight source lists. The entry under the mouse becomes a new
    ''' clsRpItem with the next mintIndex and Status RecordDelete, and drp_DragDrop later gives it a
    ''' position and makes it live. A press below the last entry gets -1 from IndexFromPoint and
    ''' starts nothing.
    ''' </summary>
    Private Sub lstInc_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstDedRate.MouseDown, lstDed.MouseDown, lstLvRate.MouseDown, lstOtherRate.MouseDown, lstLv.MouseDown, lstIncRate.MouseDown, lstOther.MouseDown, lstInc.MouseDown
        '   Initialise
        ' Dimension Variables
        Dim lbxDrag As ListBox
        Dim lstElmnt As clsRpItem
        Dim lstTmplt As clsRpItem            'instance of StListElement for storing list data
        Dim intIndex As Integer                                 'current listbox index
        Dim dtoDragDrop As DataObject
        Dim conDragDropEffect As DragDropEffects


        'set listbox object variable to current listbox
        lbxDrag = CType(sender, ListBox)
        intIndex = lbxDrag.IndexFromPoint(New Point(e.X, e.Y))

        If intIndex >= 0 Then

            'highlight the element to be dragged
            lbxDrag.SetSelected(intIndex, True)

            ' Incremented before the copy is built, so each drag carries an Index that no earlier
            ' drag in this session used.
            mintIndex = mintIndex + 1

            'retrieve the item to be dragged
            lstTmplt = CType(lbxDrag.Items(intIndex), clsRpItem)

            ' Create element for storing details about what is being dragged
            lstElmnt = New clsRpItem

            'store list details in the list element
            lstElmnt.Abbreviation = lstTmplt.Abbreviation
            ' Title is not copied; the dropped column keeps Abbreviation, Family and IdItem from
            ' the list entry.
            lstElmnt.Family = lstTmplt.Family
            lstElmnt.IdItem = lstTmplt.IdItem
            lstElmnt.RpIdentifier = cEnum.RpIdentifier.EmWs
            lstElmnt.Index = mintIndex
            lstElmnt.Status = cEnum.Status.RecordDelete

            '   Drag/Drop
            ' Construct a data object
            dtoDragDrop = New DataObject(mdfItem.Name, lstElmnt)

            ' Begin the drag and drop operation. Allow copy only
            conDragDropEffect = lbxDrag.DoDragDrop(dtoDragDrop, DragDropEffects.Copy)
        End If
    End Sub

    ''' <summary>
    ''' Handles a drop on any of the twelve column boxes. Any item in marrDisplayed with the same
    ''' Index as the box's current item is flagged RecordDelete, so the drop replaces what the box
    ''' showed. The dropped item then takes the box's LinNumber and ColNumber, becomes
    ''' ToBeProcessed, is appended and the grid is replotted.
    ''' </summary>
    Private Sub drp_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ColumnBox9.DragDrop, ColumnBox8.DragDrop, ColumnBox7.DragDrop, ColumnBox6.DragDrop, ColumnBox5.DragDrop, ColumnBox1.DragDrop, ColumnBox11.DragDrop, ColumnBox3.DragDrop, ColumnBox2.DragDrop, ColumnBox10.DragDrop, ColumnBox4.DragDrop, ColumnBox0.DragDrop
        Dim drpDrop As RenbeTix.Controls.DropBox
        Dim Item As New clsRpItem
        Dim RpItem As clsRpItem

        'set dropbox object variable to current dropbox
        drpDrop = CType(sender, RenbeTix.Controls.DropBox)
        ' Data in any other format is ignored, which keeps foreign drags such as text or files
        ' away from the cast below.
        If Not e.Data.GetDataPresent(mdfItem.Name) Then Exit Sub

        'remove item from collection if being moved out of an existing collection
        For Each RpItem In marrDisplayed
            ' Only the first match is flagged; Index values from mintIndex differ from drag to
            ' drag.
            If RpItem.Index = drpDrop.RpItem.Index Then
                RpItem.Status = cEnum.Status.RecordDelete
                Exit For
            End If
        Next
        'add dropped item to collection
        Item = CType(e.Data.GetData(mdfItem.Name), clsRpItem)
        ' The position comes from the target box, not from wherever the drag began.
        Item.LinNumber = drpDrop.LinNumber
        Item.ColNumber = drpDrop.ColNumber
        Item.Status = cEnum.Status.ToBeProcessed
        Item.RpIdentifier = cEnum.RpIdentifier.EmWs
        ' The item is appended rather than inserted, so plotItems treats it as the newest item in
        ' its column.
        marrDisplayed.Add(Item)

        'display items
        plotItems()
    End Sub

    ''' <summary>
    ''' Always offers Copy; whether a box accepts drops at all is set through AllowDrop in
    ''' SetDropBoxStates.
    ''' </summary>
    Private Sub drp_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ColumnBox9.DragEnter, ColumnBox8.DragEnter, ColumnBox7.DragEnter, ColumnBox6.DragEnter, ColumnBox5.DragEnter, ColumnBox1.DragEnter, ColumnBox11.DragEnter, ColumnBox3.DragEnter, ColumnBox2.DragEnter, ColumnBox10.DragEnter, ColumnBox4.DragEnter, ColumnBox0.DragEnter
        e.Effect = DragDropEffects.Copy
    End Sub

    ''' <summary>
    ''' Starts a drag of a box's item so it can move to another column. The live item in
    ''' marrDisplayed with the box's Index is flagged RecordDelete and the box is emptied before the
    ''' drag starts. A copy with a fresh Index and the same Family, IdItem, Title and Abbreviation
    ''' is dragged, so releasing it anywhere but a column box removes that column. If no live item
    ''' carries the box's Index, no drag starts, though mintIndex has already advanced.
    ''' </summary>
    Private Sub drp_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ColumnBox9.MouseDown, ColumnBox8.MouseDown, ColumnBox7.MouseDown, ColumnBox6.MouseDown, ColumnBox5.MouseDown, ColumnBox11.MouseDown, ColumnBox3.MouseDown, ColumnBox4.MouseDown, ColumnBox2.MouseDown, ColumnBox1.MouseDown, ColumnBox10.MouseDown, ColumnBox0.MouseDown
        Dim drpDrag As DropBox
        Dim dtoDragDrop As DataObject
        Dim Item As New clsRpItem
        Dim RpItem As clsRpItem
        Dim conDragDropEffect As DragDropEffects
        Dim blnFound As Boolean

        drpDrag = CType(sender, RenbeTix.Controls.DropBox)

        ' Dimension Variables
        mintIndex = mintIndex + 1

        ' Create element for storing details about what is being dragged
        Item.Family = drpDrag.RpItem.Family
        Item.IdItem = drpDrag.RpItem.IdItem
        Item.Title = drpDrag.RpItem.Title
        Item.Abbreviation = drpDrag.RpItem.Abbreviation
        Item.RpIdentifier = cEnum.RpIdentifier.EmWs
        Item.Index = mintIndex
        Item.Status = cEnum.Status.RecordDelete

        'remove item from collection if being moved out of an existing collection
        For Each RpItem In marrDisplayed
            If RpItem.Index = drpDrag.RpItem.Index Then
                ' blnFound is read before Status is overwritten; a match already flagged
                ' RecordDelete counts as not found.
                blnFound = (RpItem.Status = cEnum.Status.ToBeProcessed)
                RpItem.Status = cEnum.Status.RecordDelete
                Exit For
            End If
        Next
        If Not blnFound Then Exit Sub
        ' The box is cleared at once, but the grid is not replotted until a drop or another
        ' plotItems call.
        drpDrag.RpItem = New clsRpItem

        'add dropped item to collection
        ' Construct a data object

        dtoDragDrop = New DataObject(mdfItem.Name, Item)

        ' Begin the drag and drop operation. Allow copy only
        conDragDropEffect = drpDrag.DoDragDrop(dtoDragDrop, DragDropEffects.Copy)
    End Sub

    ''' <summary>
    ''' Every DropBox directly in Me.Controls is emptied, then each live item is given to every box
    ''' with the same ColNumber; LinNumber is not compared. When two live items share a column, the
    ''' later one in marrDisplayed wins: live items at positions 3 and 7, both in column 2, leave
    ''' the position-7 item shown.
    ''' </summary>
    Private Sub plotItems()
        '*******************************************************************************
        '   Purpose: Blank out all of the text fields on the form
        '   Accepts:    None
        '    Returns:    None
        '    History:     Created 30/10/2001
        '*******************************************************************************

        Dim ctl As Control
        Dim RpItem As clsRpItem

        'blank out the arrays
        For Each ctl In Me.Controls
            If TypeOf ctl Is DropBox Then
                CType(ctl, RenbeTix.Controls.DropBox).RpItem = New clsRpItem
            End If
        Next

        'copy info from array to template
        For Each RpItem In marrDisplayed
            ' Items flagged RecordDelete stay in marrDisplayed but are never shown.
            If RpItem.Status = cEnum.Status.ToBeProcessed Then
                For Each ctl In Me.Controls
                    If TypeOf ctl Is RenbeTix.Controls.DropBox Then
                        If CType(ctl, RenbeTix.Controls.DropBox).ColNumber = RpItem.ColNumber Then
                            CType(ctl, RenbeTix.Controls.DropBox).RpItem = RpItem
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Validates and saves the layout. The limit is nudColumns.Value minus one because ColNumber
    ''' counts from 0, so with 4 columns a live item at ColNumber 4 or above fails. The user can
    ''' answer No, which leaves the form open and saves nothing, or Yes, which flags the
    ''' out-of-range items and saves.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        '    Tasks:  Verify data is acceptable for update

        Dim RpItem As clsRpItem
        Dim fOK As Boolean

        fOK = True
        For Each RpItem In marrDisplayed
            ' Only live items are checked; flagged items past the limit do not trigger the prompt.
            If RpItem.Status = cEnum.Status.ToBeProcessed AndAlso RpItem.ColNumber > CInt(nudColumns.Value) - 1 Then
                fOK = False
                Exit For
            End If
        Next

        If Not fOK Then
            Dim strMsg As String = "Some items are located outside the column limit.  These items must " _
             & "either be deleted or moved to locations inside the limits.  " _
             & "Do you want to delete these items?"
            If MessageBox.Show(strMsg, "Invalid Item Location", MessageBoxButtons.YesNo, _
            MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) = DialogResult.No Then
                Exit Sub
            End If
            ' Flags every item past the limit, including ones already flagged, so no live item is
            ' left outside the columns.
            For Each RpItem In marrDisplayed
                If RpItem.ColNumber > CInt(nudColumns.Value) - 1 Then
                    RpItem.Status = cEnum.Status.RecordDelete
                End If
            Next
        End If

        '20020605 - always save number of columns
        Reports.ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.EmWs, "**", CInt(cEnum.EmWsSectionId.Setup), _
                CInt(cEnum.EmWsValueVariableId.ColumnsPerPage), "Columns Per Page", _
                CStr(nudColumns.Value))

        ' Every item in marrDisplayed, whatever its Status, goes to Save on the shared company
        ' connection. The column count was written just before under the Columns Per Page name
        ' that Load reads back.
        For Each RpItem In marrDisplayed
            RpItem.Save(Reports.AppState.Session.Co.Cmd.Connection)
        Next

        ' DialogResult OK tells the caller that the layout was saved.
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Flags every item RecordDelete and replots; nothing reaches the database until OK.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Dim RpItem As clsRpItem

        For Each RpItem In marrDisplayed
            RpItem.Status = cEnum.Status.RecordDelete
        Next

        plotItems()
    End Sub

    ''' <summary>
    ''' Closes without saving; the changes held in marrDisplayed are discarded with the form.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        help()
    End Sub

    ''' <summary>
    ''' Marking the event handled keeps F1 from bubbling on to a parent, and the same help topic as
    ''' the Help button is shown.
    ''' </summary>
    Private Sub frmEmWorksheetSet_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        help()
    End Sub

    Private Sub help()
        cGen.ShowHelpTopic(Reports.AppState.MainForm, "EmWorksheetSetup")
    End Sub

    ''' <summary>
    ''' Colours and enables the twelve header boxes from the column count. With nudColumns at 4,
    ''' intLimit is 3, so ColumnBox0 to ColumnBox3 get the window colour and accept drops, while
    ''' ColumnBox4 to ColumnBox11 turn grey and refuse them. Items already in disabled columns stay
    ''' shown and are caught by the OK check.
    ''' </summary>
    Private Sub SetDropBoxStates()
        Dim intRow, intCol As Integer
        Dim blnEnabled(2, 11) As Boolean
        Dim intLimit, intRowLimit As Integer
        Dim clrColor(2, 11) As Color

        intLimit = Convert.ToInt32(nudColumns.Value) - 1

        For intRow = 0 To 2
            For intCol = 0 To 11
                ' intRowLimit is never assigned, so it stays 0 and only row 0 can be enabled; only
                ' row 0 of both arrays is applied below.
                If intRow <= intRowLimit And intCol <= intLimit Then
                    'enable box and colour white if its within the 3 x 6 grid
                    blnEnabled(intRow, intCol) = True
                    clrColor(intRow, intCol) = Color.FromKnownColor(KnownColor.Window)
                Else
                    'disable box and colour grey  if its without the 3 x 6 grid
                    blnEnabled(intRow, intCol) = False
                    clrColor(intRow, intCol) = Color.FromKnownColor(KnownColor.Control)
                End If
            Next
        Next

        'apply back colours and enabled settings for 0th row (column headings)
        ColumnBox0.BackColor = clrColor(0, 0)
        ColumnBox0.AllowDrop = blnEnabled(0, 0)

        ColumnBox1.BackColor = clrColor(0, 1)
        ColumnBox1.AllowDrop = blnEnabled(0, 1)

        ColumnBox2.BackColor = clrColor(0, 2)
        ColumnBox2.AllowDrop = blnEnabled(0, 2)

        ColumnBox3.BackColor = clrColor(0, 3)
        ColumnBox3.AllowDrop = blnEnabled(0, 3)

        ColumnBox4.BackColor = clrColor(0, 4)
        ColumnBox4.AllowDrop = blnEnabled(0, 4)

        ColumnBox5.BackColor = clrColor(0, 5)
        ColumnBox5.AllowDrop = blnEnabled(0, 5)

        ColumnBox6.BackColor = clrColor(0, 6)
        ColumnBox6.AllowDrop = blnEnabled(0, 6)

        ColumnBox7.BackColor = clrColor(0, 7)
        ColumnBox7.AllowDrop = blnEnabled(0, 7)

        ColumnBox8.BackColor = clrColor(0, 8)
        ColumnBox8.AllowDrop = blnEnabled(0, 8)

        ColumnBox9.BackColor = clrColor(0, 9)
        ColumnBox9.AllowDrop = blnEnabled(0, 9)

        ColumnBox10.BackColor = clrColor(0, 10)
        ColumnBox10.AllowDrop = blnEnabled(0, 10)

        ColumnBox11.BackColor = clrColor(0, 11)
        ColumnBox11.AllowDrop = blnEnabled(0, 11)
    End Sub

    ''' <summary>
    ''' Runs on every change of the column count, including Load's assignment when that changes the
    ''' value, so the enabled boxes follow nudColumns.
    ''' </summary>
    Private Sub nudColumns_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudColumns.ValueChanged
        SetDropBoxStates()
    End Sub
End Class
End Namespace
