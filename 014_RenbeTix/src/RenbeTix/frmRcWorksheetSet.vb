' Lets the user lay out the columns of the recipient worksheet report by dragging report items
' onto a row of drop boxes. The Load handler fills six source lists from the company tables and
' from fixed management items, then restores the saved layout into zvColRpItem and shows it
' through PlaceItems. Dragging from a list sends a fresh copy of the item, and dragging from a
' drop box sends the item already placed there. A drop writes the box's line and column into the
' item and adds it to zvColRpItem. Items are never taken out of zvColRpItem: the Editable status
' marks an item as placed and Drag marks it as removed, and btnOK passes every item to Save.
Imports RenbeTix.Support

Namespace RenbeTix
Public Class frmRcWorksheetSet

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Source of each new item's Index. Load sets it to 100, so items dragged from the lists get
    ''' Index 101, 102 and so on within one session, and the drop boxes match their items by this
    ''' Index.
    ''' </summary>
    Dim zvIntDragCounter As Integer
    ''' <summary>
    ''' Every item loaded or dropped during this session, whether placed or removed; only items with
    ''' Editable status are shown by PlaceItems.
    ''' </summary>
    Dim zvColRpItem As New ArrayList
    ''' <summary>
    ''' Custom data format name that tags the drag payload, so the drop handlers read back only a
    ''' clsRpItem sent by this form's own drags.
    ''' </summary>
    Dim zvDataFormat As DataFormats.Format = DataFormats.GetFormat("RpItemFormat")


    ''' <summary>
    ''' Builds the source lists in display order, then restores the saved layout. Every entry gets a
    ''' Family and an IdItem, which together tell the report which value a column holds.
    ''' </summary>
    Private Sub frmRcWorksheetSet_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim DRow As OleDb.OleDbDataReader
        Dim Datafill As clsRpItem
        Dim Abr As String

        Dim CoCustom As clsCoCustom

        'Update to saved values
        nudColumns.Value = CInt(Reports.ReportPrinterBase.ReadDefaultSetting(cEnum.RpIdentifier.RecipientWorksheet, "Columns Per Page", "4"))
        ' Only editable compensation rows are read, ordered by ListPosition, so the lists keep
        ' that order.
        Reports.AppState.Session.Co.Cmd.CommandText = "SELECT Id, Title, Abbreviation, Calculation FROM aCoCmp WHERE Status = " & cEnum.Status.Editable & " ORDER BY ListPosition"
        ' The reader shares the session command and connection with the later queries, so it is
        ' closed in the Finally block before the command is reused.
        DRow = Reports.AppState.Session.Co.Cmd.ExecuteReader
        lstCmp.Items.Clear() : lstCmp.DisplayMember = "Title"
        lstCmpRate.Items.Clear() : lstCmpRate.DisplayMember = "Title"
        Try
            Do While DRow.Read
                Datafill = New clsRpItem
                Datafill.Title = DRow.Item("Title")
                ' The calculation type puts a second caption line under the abbreviation; for
                ' example, abbreviation Bonus with HoursValue becomes Bonus, a line break, then
                ' Hours. Any other calculation keeps the bare abbreviation.
                Select Case DRow.Item("Calculation")
                    Case cEnum.CoCalculated.HoursValue
                        Datafill.Abbreviation = CStr(DRow.Item("Abbreviation")) & ControlChars.NewLine & "Hours"
                    Case cEnum.CoCalculated.PiecesValue
                        Datafill.Abbreviation = CStr(DRow.Item("Abbreviation")) & ControlChars.NewLine & "Pieces"
                    Case cEnum.CoCalculated.SalesValue
                        Datafill.Abbreviation = CStr(DRow.Item("Abbreviation")) & ControlChars.NewLine & "Sales"
                    Case Else
                        Datafill.Abbreviation = CStr(DRow.Item("Abbreviation"))
                End Select
                Datafill.Family = cEnum.RpItemFamily.CoCmp
                ' CShort throws an overflow error for an Id outside the Int16 range, which aborts
                ' the whole load.
                Datafill.IdItem = CShort(DRow.Item("Id"))
                lstCmp.Items.Add(Datafill)
                ' Each compensation row also yields a separate Rate entry with the same Id but the
                ' CoCmpRate family, so the report can show the amount and the rate as separate
                ' columns.
                Datafill = New clsRpItem
                Datafill.Title = DRow.Item("Title")
                Datafill.Abbreviation = CStr(DRow.Item("Abbreviation")) & ControlChars.NewLine & "Rate"
                Datafill.Family = cEnum.RpItemFamily.CoCmpRate
                Datafill.IdItem = CShort(DRow.Item("Id"))
                lstCmpRate.Items.Add(Datafill)
            Loop
        Finally
            DRow.Close()
        End Try
        ' Reads only rows whose TaxDed column equals 2 and that are editable; each row gives a
        ' deduction entry and a Rate entry, in the same way as the compensation rows.
        Reports.AppState.Session.Co.Cmd.CommandText = "SELECT Id, Title, Abbreviation, Calculation FROM aCoTax WHERE TaxDed = " & 2 & " AND Status = " & cEnum.Status.Editable & " ORDER BY ListPosition"
        DRow = Reports.AppState.Session.Co.Cmd.ExecuteReader
        lstDed.Items.Clear() : lstDed.DisplayMember = "Title"
        lstDedRate.Items.Clear() : lstDedRate.DisplayMember = "Title"
        Try
            Do While DRow.Read
                Datafill = New clsRpItem
                Datafill.Title = DRow.Item("Title")
                Datafill.Abbreviation = DRow.Item("Abbreviation")
                Datafill.Family = cEnum.RpItemFamily.CoDed
                Datafill.IdItem = CShort(DRow.Item("Id"))
                lstDed.Items.Add(Datafill)
                Datafill = New clsRpItem
                Datafill.Title = DRow.Item("Title")
                Datafill.Abbreviation = CStr(DRow.Item("Abbreviation")) & ControlChars.NewLine & "Rate"
                Datafill.Family = cEnum.RpItemFamily.CoDedRate
                Datafill.IdItem = CShort(DRow.Item("Id"))
                lstDedRate.Items.Add(Datafill)
            Loop
        Finally
            DRow.Close()
        End Try

        ' Abr is appended to the abbreviation of the rate entries in the Other group, putting a
        ' second caption line reading (Filled-In) under those columns.
        lstOther.Items.Clear() : lstOther.DisplayMember = "Title" : Abr = ControlChars.NewLine & "(Filled-In)"
        lstOtherRate.Items.Clear() : lstOtherRate.DisplayMember = "Title"

        'Per Hour
        Datafill = New clsRpItem
        With Datafill
            ' IdItem holds the management item's enum value, not a database id; Family Rate tells
            ' it apart from the Pc or Hr entry that shares the same IdItem.
            .IdItem = CInt(cEnum.RpManagementItem.PerHour)
            .Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.PerHour)
            .Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.PerHour) & Abr
            .Family = cEnum.RpItemFamily.Rate
        End With
        lstOtherRate.Items.Add(Datafill)

        'Per OT Hour
        Datafill = New clsRpItem
        With Datafill
            .IdItem = CInt(cEnum.RpManagementItem.PerOTHour)
            .Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.PerOTHour)
            .Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.PerOTHour) & Abr
            .Family = cEnum.RpItemFamily.Rate
        End With
        lstOtherRate.Items.Add(Datafill)

        'Per Piece
        If Reports.AppState.Session.Ds.Feature(cEnum.ProgramFeature.LetTalronix) Then
            Datafill = New clsRpItem
            With Datafill
                .IdItem = CInt(cEnum.RpManagementItem.PerPiece)
                .Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.PerPiece)
                .Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.PerPiece)
                .Family = cEnum.RpItemFamily.Pc
            End With
            lstOther.Items.Add(Datafill)
            Datafill = New clsRpItem
            With Datafill
                .IdItem = CInt(cEnum.RpManagementItem.PerPiece)
                .Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.PerPiece)
                .Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.PerPiece) & Abr
                .Family = cEnum.RpItemFamily.Rate
            End With
            lstOtherRate.Items.Add(Datafill)
        End If

        'Sick Pay
        Datafill = New clsRpItem
        With Datafill
            .IdItem = CInt(cEnum.RpManagementItem.SickHours)
            .Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.SickHours)
            .Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.SickHours)
            .Family = cEnum.RpItemFamily.Hr
        End With
        lstOther.Items.Add(Datafill)
        'Holiday Pay
        Datafill = New clsRpItem
        With Datafill
            .IdItem = CInt(cEnum.RpManagementItem.Holiday)
            .Title = cGen.ManagementItemAsString(cEnum.RpManagementItem.Holiday)
            .Abbreviation = cGen.ManagementAbbreviation(cEnum.RpManagementItem.Holiday)
            .Family = cEnum.RpItemFamily.Hr
        End With
        lstOther.Items.Add(Datafill)

        'Job Costing
        If Reports.AppState.Session.Ds.Feature(cEnum.ProgramFeature.LetTalronix) Then
            'Let Column Reports on Job Costing Codes
            CoCustom = New clsCoCustom(cEnum.RecordCategory.Job, 0)
            'Abbrevated Hours
            Datafill = New clsRpItem
            Datafill.Title = CoCustom.Title
            Datafill.Abbreviation = CoCustom.Abbreviation
            Datafill.Family = cEnum.RpItemFamily.JcHrs
            Datafill.IdItem = 0 'Use Zero As Counter
            lstOther.Items.Add(Datafill)
            'Abbrevated Rate
            Datafill = New clsRpItem
            Datafill.Title = CoCustom.Title
            Datafill.Abbreviation = CoCustom.Abbreviation & Abr
            Datafill.Family = cEnum.RpItemFamily.JcRate
            Datafill.IdItem = 0 'Use Zero As Counter
            lstOtherRate.Items.Add(Datafill)

            CoCustom = New clsCoCustom(cEnum.RecordCategory.Job, 1)
            'Abbrevated Hours
            Datafill = New clsRpItem
            Datafill.Title = CoCustom.Title
            Datafill.Abbreviation = CoCustom.Abbreviation
            Datafill.Family = cEnum.RpItemFamily.JcHrs
            Datafill.IdItem = 1 'Use One As Counter
            lstOther.Items.Add(Datafill)
            'Abbrevated Rate
            Datafill = New clsRpItem
            Datafill.Title = CoCustom.Title
            Datafill.Abbreviation = CoCustom.Abbreviation & Abr
            Datafill.Family = cEnum.RpItemFamily.JcRate
            Datafill.IdItem = 1 'Use One As Counter
            lstOtherRate.Items.Add(Datafill)

            CoCustom = New clsCoCustom(cEnum.RecordCategory.Job, 2)
            'Abbrevated Hours
            Datafill = New clsRpItem
            Datafill.Title = CoCustom.Title
            Datafill.Abbreviation = CoCustom.Abbreviation
            Datafill.Family = cEnum.RpItemFamily.JcHrs
            Datafill.IdItem = 2 'Use Two As Counter
            lstOther.Items.Add(Datafill)
            'Abbrevated Rate
            Datafill = New clsRpItem
            Datafill.Title = CoCustom.Title
            Datafill.Abbreviation = CoCustom.Abbreviation & Abr
            Datafill.Family = cEnum.RpItemFamily.JcRate
            Datafill.IdItem = 2 'Use Two As Counter
            lstOtherRate.Items.Add(Datafill)

            CoCustom = New clsCoCustom(cEnum.RecordCategory.Job, 3)
            'Abbrevated Hours
            Datafill = New clsRpItem
            Datafill.Title = CoCustom.Title
            Datafill.Abbreviation = CoCustom.Abbreviation
            Datafill.Family = cEnum.RpItemFamily.JcHrs
            Datafill.IdItem = 3 'Use Three As Counter
            lstOther.Items.Add(Datafill)
            'Abbrevated Rate
            Datafill = New clsRpItem
            Datafill.Title = CoCustom.Title
            Datafill.Abbreviation = CoCustom.Abbreviation & Abr
            Datafill.Family = cEnum.RpItemFamily.JcRate
            Datafill.IdItem = 3 'Use Three As Counter
            lstOtherRate.Items.Add(Datafill)

            CoCustom = New clsCoCustom(cEnum.RecordCategory.Job, 4)
            'Abbrevated Hours
            Datafill = New clsRpItem
            Datafill.Title = CoCustom.Title
            Datafill.Abbreviation = CoCustom.Abbreviation
            Datafill.Family = cEnum.RpItemFamily.JcHrs
            Datafill.IdItem = 4 'Use 4 As Counter
            lstOther.Items.Add(Datafill)
            'Abbrevated Rate
            Datafill = New clsRpItem
            Datafill.Title = CoCustom.Title
            Datafill.Abbreviation = CoCustom.Abbreviation & Abr
            Datafill.Family = cEnum.RpItemFamily.JcRate
            Datafill.IdItem = 4 'Use 4 As Counter
            lstOtherRate.Items.Add(Datafill)

            CoCustom = New clsCoCustom(cEnum.RecordCategory.Job, 5)
            'Abbrevated Hours
            Datafill = New clsRpItem
            Datafill.Title = CoCustom.Title
            Datafill.Abbreviation = CoCustom.Abbreviation
            Datafill.Family = cEnum.RpItemFamily.JcHrs
            Datafill.IdItem = 5 'Use 5 As Counter
            lstOther.Items.Add(Datafill)
            'Abbrevated Rate
            Datafill = New clsRpItem
            Datafill.Title = CoCustom.Title
            Datafill.Abbreviation = CoCustom.Abbreviation & Abr
            Datafill.Family = cEnum.RpItemFamily.JcRate
            Datafill.IdItem = 5 'Use 5 As Counter
            lstOtherRate.Items.Add(Datafill)

            CoCustom = New clsCoCustom(cEnum.RecordCategory.Job, 6)
            'Abbrevated Hours
            Datafill = New clsRpItem
            Datafill.Title = CoCustom.Title
            Datafill.Abbreviation = CoCustom.Abbreviation
            Datafill.Family = cEnum.RpItemFamily.JcHrs
            Datafill.IdItem = 6 'Use 6 As Counter
            lstOther.Items.Add(Datafill)
            'Abbrevated Rate
            Datafill = New clsRpItem
            Datafill.Title = CoCustom.Title
            Datafill.Abbreviation = CoCustom.Abbreviation & Abr
            Datafill.Family = cEnum.RpItemFamily.JcRate
            Datafill.IdItem = 6 'Use 6 As Counter
            lstOtherRate.Items.Add(Datafill)

            CoCustom = New clsCoCustom(cEnum.RecordCategory.Job, 7)
            'Abbrevated Hours
            Datafill = New clsRpItem
            Datafill.Title = CoCustom.Title
            Datafill.Abbreviation = CoCustom.Abbreviation
            Datafill.Family = cEnum.RpItemFamily.JcHrs
            Datafill.IdItem = 7 'Use 7 As Counter
            lstOther.Items.Add(Datafill)
            'Abbrevated Rate
            Datafill = New clsRpItem
            Datafill.Title = CoCustom.Title
            Datafill.Abbreviation = CoCustom.Abbreviation & Abr
            Datafill.Family = cEnum.RpItemFamily.JcRate
            Datafill.IdItem = 7 'Use 7 As Counter
            lstOtherRate.Items.Add(Datafill)

        End If

        'Get Previous Settings
        zvColRpItem = Reports.ReportItemBase.LoadRpItems(cEnum.RpIdentifier.RecipientWorksheet, True)

        'To Ensure Dragging Works Properly
        zvIntDragCounter = 100

        'Show Saved Settings
        Call PlaceItems()

    End Sub

    ''' <summary>
    ''' Starts a drag from any of the six source lists. The list entry itself stays in its list, so
    ''' the same entry can be dragged as often as needed.
    ''' </summary>
    Private Sub lstItems_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _
            lstCmp.MouseDown, lstCmpRate.MouseDown, lstDed.MouseDown, lstDedRate.MouseDown, lstOther.MouseDown, lstOtherRate.MouseDown
        '* Start Drag State When MouseDown
        Dim Lst As ListBox
        Dim Index As Integer
        Dim Cht As clsRpItem
        Dim Rpt As clsRpItem
        Lst = CType(sender, ListBox)
        'Figure Out Which Listbox Item Is Down On
        Index = Lst.IndexFromPoint(New Point(e.X, e.Y))
        ' IndexFromPoint gives a negative value when the click is below the last entry, in which
        ' case no drag starts.
        If Index >= 0 Then
            'Highlight Pointed-To Item
            Lst.SetSelected(Index, True)
            zvIntDragCounter += 1 'Add one, Just Because
            Rpt = CType(Lst.Items(Index), clsRpItem) 'Get Reference To clsRpItem Object
            ' A new object is built so that each drop adds a separate item with its own Index. The
            ' drop handler later changes the sent item's status and position, and this leaves the
            ' list entry untouched. Title is not copied.
            Cht = New clsRpItem 'Send clsRpItem Object To New Location
            With Cht
                .Abbreviation = Rpt.Abbreviation   'Spoil the Rpt Object By Returning Values to Cht
                .Family = Rpt.Family
                .IdItem = Rpt.IdItem
                .RpIdentifier = cEnum.RpIdentifier.RecipientWorksheet
                .Index = zvIntDragCounter
                .Status = cEnum.Status.Drag        'Drag Status
            End With
            Dim dragDropData As New DataObject(zvDataFormat.Name, Cht)
            ' DoDragDrop does not return until the drop ends, so drpBox_DragDrop has finished
            ' before this handler exits.
            Lst.DoDragDrop(dragDropData, DragDropEffects.Copy)
        End If

    End Sub

    ''' <summary>
    ''' Places the dragged item in the target box. Any item already shown in that box is marked Drag
    ''' so the new item takes its place. Then the sheet is redrawn.
    ''' </summary>
    Private Sub drpBox_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles _
            ColumnDrop0.DragDrop, ColumnDrop1.DragDrop, ColumnDrop2.DragDrop, ColumnDrop3.DragDrop, ColumnDrop4.DragDrop, ColumnDrop5.DragDrop, ColumnDrop6.DragDrop, ColumnDrop7.DragDrop, _
            ColumnDrop8.DragDrop, ColumnDrop9.DragDrop, ColumnDrop10.DragDrop, ColumnDrop11.DragDrop
        Dim Lpi As New clsRpItem
        Dim Bxc As RenbeTix.Controls.DropBox 'Place To Drop Item
        Bxc = CType(sender, RenbeTix.Controls.DropBox)
        ' GetData gives Nothing when the drag carries no data in this form's format, for example
        ' text dragged from elsewhere, and the drop is then ignored.
        Lpi = CType(e.Data.GetData(zvDataFormat.Name), clsRpItem)
        If Lpi Is Nothing Then Exit Sub
        'Find Item in ArrayList
        For Each Rpi As clsRpItem In zvColRpItem
            ' The box's current item is found by matching Index; a box left blank holds a new
            ' clsRpItem, which is compared the same way.
            If Rpi.Index = Bxc.RpItem.Index Then
                Rpi.Status = cEnum.Status.Drag 'Remove Item
                Exit For
            End If
        Next
        Lpi.LinNumber = Bxc.LinNumber 'Set Values
        Lpi.ColNumber = Bxc.ColNumber 'Where To Put it
        ' Status Editable is what makes PlaceItems show the item and is what btnOK checks against
        ' the column limit.
        Lpi.Status = cEnum.Status.Editable
        Lpi.RpIdentifier = cEnum.RpIdentifier.RecipientWorksheet
        zvColRpItem.Add(Lpi)
        Call PlaceItems() 'Put Item On Worsheet

    End Sub

    ''' <summary>
    ''' Windows Forms raises drag events only on controls whose AllowDrop is True, so ColorDropBoxes
    ''' decides which boxes can receive a drop and this handler always accepts the copy.
    ''' </summary>
    Private Sub drpBox_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles _
            ColumnDrop0.DragEnter, ColumnDrop1.DragEnter, ColumnDrop2.DragEnter, ColumnDrop3.DragEnter, ColumnDrop4.DragEnter, ColumnDrop5.DragEnter, ColumnDrop6.DragEnter, ColumnDrop7.DragEnter, _
            ColumnDrop8.DragEnter, ColumnDrop9.DragEnter, ColumnDrop10.DragEnter, ColumnDrop11.DragEnter
        '** This marks the DropBoxes for drops
        e.Effect = DragDropEffects.Copy
    End Sub

    ''' <summary>
    ''' Picks up an item already placed in a box so it can be moved or removed. The item is marked
    ''' Drag before the drag starts. A drop on another box sets it back to Editable at the new
    ''' position, and a drop anywhere else leaves it marked Drag, which removes it from the sheet.
    ''' </summary>
    Private Sub drpBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _
            ColumnDrop0.MouseDown, ColumnDrop1.MouseDown, ColumnDrop2.MouseDown, ColumnDrop3.MouseDown, ColumnDrop4.MouseDown, ColumnDrop5.MouseDown, ColumnDrop6.MouseDown, ColumnDrop7.MouseDown, _
            ColumnDrop8.MouseDown, ColumnDrop9.MouseDown, ColumnDrop10.MouseDown, ColumnDrop11.MouseDown
        Dim Bxc As RenbeTix.Controls.DropBox
        Dim Lpi As clsRpItem = Nothing
        Dim Bol As Boolean

        Bxc = CType(sender, RenbeTix.Controls.DropBox)

        'Find Item in ArrayList
        For Each Lpi In zvColRpItem
            If Lpi.Index = Bxc.RpItem.Index Then
                Bol = True
                Lpi.Status = cEnum.Status.Drag 'Remove Item
                Exit For
            End If
        Next Lpi
        ' An empty box holds no item, so there is nothing to drag.
        If Not Bol Then Exit Sub

        ' The box is cleared at once, because PlaceItems is not called when the drag ends outside
        ' any box.
        Bxc.RpItem = New clsRpItem 'Set DropBox to Blank
        Dim dragDropData As New DataObject(zvDataFormat.Name, Lpi)
        Bxc.DoDragDrop(dragDropData, DragDropEffects.Copy)

    End Sub

    ''' <summary>
    ''' Enables and colours the drop boxes for the chosen column count. LMax keeps its default of 0,
    ''' so only row 0 of the grid counts, and only ColumnDrop0 to ColumnDrop11 (row 0) are set. For
    ''' example, 4 columns gives CMax 3, so ColumnDrop0 to ColumnDrop3 get the Window colour and
    ''' accept drops, and ColumnDrop4 to ColumnDrop11 are greyed out.
    ''' </summary>
    Private Sub ColorDropBoxes()
        Dim L, C As Integer
        Dim Bol(2, 11) As Boolean 'Draggable Boolean
        Dim CMax, LMax As Integer
        Dim Col(2, 11) As Color 'Background Colors

        'Figure Limits
        CMax = CInt(nudColumns.Value) - 1

        'Figure Drop Locations
        For L = 0 To 2
            For C = 0 To 11
                If L <= LMax And C <= CMax Then
                    Bol(L, C) = True
                    Col(L, C) = Color.FromKnownColor(KnownColor.Window)
                Else
                    Bol(L, C) = False
                    Col(L, C) = Color.FromKnownColor(KnownColor.Control)
                End If
            Next C
        Next L

        ColumnDrop0.BackColor = Col(0, 0) : ColumnDrop0.AllowDrop = Bol(0, 0)
        ColumnDrop1.BackColor = Col(0, 1) : ColumnDrop1.AllowDrop = Bol(0, 1)
        ColumnDrop2.BackColor = Col(0, 2) : ColumnDrop2.AllowDrop = Bol(0, 2)
        ColumnDrop3.BackColor = Col(0, 3) : ColumnDrop3.AllowDrop = Bol(0, 3)
        ColumnDrop4.BackColor = Col(0, 4) : ColumnDrop4.AllowDrop = Bol(0, 4)
        ColumnDrop5.BackColor = Col(0, 5) : ColumnDrop5.AllowDrop = Bol(0, 5)
        ColumnDrop6.BackColor = Col(0, 6) : ColumnDrop6.AllowDrop = Bol(0, 6)
        ColumnDrop7.BackColor = Col(0, 7) : ColumnDrop7.AllowDrop = Bol(0, 7)
        ColumnDrop8.BackColor = Col(0, 8) : ColumnDrop8.AllowDrop = Bol(0, 8)
        ColumnDrop9.BackColor = Col(0, 9) : ColumnDrop9.AllowDrop = Bol(0, 9)
        ColumnDrop10.BackColor = Col(0, 10) : ColumnDrop10.AllowDrop = Bol(0, 10)
        ColumnDrop11.BackColor = Col(0, 11) : ColumnDrop11.AllowDrop = Bol(0, 11)

    End Sub

    Private Sub nudColumns_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudColumns.ValueChanged
        Call Me.ColorDropBoxes()
    End Sub

    ''' <summary>
    ''' Redraws the sheet in two passes: every DropBox that is a direct child of the form is
    ''' blanked, then each Editable item is put into every box whose ColNumber matches. LinNumber is
    ''' not compared. If two Editable items share a column, the one later in zvColRpItem is the one
    ''' left showing.
    ''' </summary>
    Private Sub PlaceItems()
        'Move Values
        Dim Cx As Control
        For Each Cx In Me.Controls
            If TypeOf (Cx) Is RenbeTix.Controls.DropBox Then
                CType(Cx, RenbeTix.Controls.DropBox).RpItem = New clsRpItem
            End If
        Next
        For Each Rpi As clsRpItem In zvColRpItem
            If Rpi.Status = cEnum.Status.Editable Then
                For Each Cx In Me.Controls
                    If TypeOf (Cx) Is RenbeTix.Controls.DropBox Then
                        If CType(Cx, RenbeTix.Controls.DropBox).ColNumber = Rpi.ColNumber Then
                            CType(Cx, RenbeTix.Controls.DropBox).RpItem = Rpi
                        End If
                    End If
                Next Cx
            End If
        Next Rpi
    End Sub

    ''' <summary>
    ''' Checks the layout against the column count, then saves. With 4 columns, an Editable item at
    ''' ColNumber 5 fails the test because 5 is greater than 3. Answering No returns with the form
    ''' still open and nothing saved.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim Rpi As clsRpItem = Nothing
        Dim Bol As Boolean
        Bol = False
        For Each Rpi In zvColRpItem
            If Rpi.Status = cEnum.Status.Editable AndAlso Rpi.ColNumber > CInt(nudColumns.Value) - 1 Then
                Bol = True  'Bail Out
                Exit For
            End If
        Next
        If Bol Then
            Dim Str As String
            Str = "Some items are located outside the column limit.  These items must either be deleted or moved to locations inside the limits.  Do you want to delete these items?"
            If MessageBox.Show(Str, "Invalid Item Location", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) = DialogResult.No Then Exit Sub
            ' Every item past the limit is marked Drag here, whatever its status, before the save.
            For Each Rpi In zvColRpItem  'Turn All Items To Delete
                If Rpi.ColNumber > CInt(nudColumns.Value) - 1 Then Rpi.Status = cEnum.Status.Drag
            Next
        End If
        ' The column count is written before the items, and each item in zvColRpItem is then
        ' passed to Save with the session connection, including items marked Drag; Save decides
        ' what each status means.
        Reports.ReportPrinterBase.WriteSetting(cEnum.RpIdentifier.RecipientWorksheet, "**", 0, 6, "Columns Per Page", nudColumns.Value)
        For Each Rpi In zvColRpItem
            Rpi.Save(Reports.AppState.Session.Co.Cmd.Connection)
        Next
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without saving; changes held in zvColRpItem are not written anywhere.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Marks every item Drag and redraws, leaving all boxes blank. Nothing is stored until OK is
    ''' clicked.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click
        For Each Rpi As clsRpItem In zvColRpItem
            Rpi.Status = cEnum.Status.Drag
        Next
        Call PlaceItems()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Call Me.ShowHelp()
    End Sub

    ''' <summary>
    ''' Setting Handled stops the help request from passing on to the parent, so only this form's
    ''' topic is shown.
    ''' </summary>
    Private Sub frmRcWorksheetSet_HelpRequested(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        e.Handled = True
        Call Me.ShowHelp()
    End Sub

    ''' <summary>
    ''' Both help routes, the button and the form's help request, open the same topic on the
    ''' application's main form.
    ''' </summary>
    Private Sub ShowHelp()
        '* Put Correct Help Subject Here
        cGen.ShowHelpTopic(Reports.AppState.MainForm, "RcWorksheetsSetup")
    End Sub

End Class
End Namespace
