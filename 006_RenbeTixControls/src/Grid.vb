' A Windows Forms user control that paints rows of text cells onto a picture box inside a panel,
' with a column heading picture above it and a vertical scroll bar beside it, and edits one cell
' at a time through a single text box moved over the active cell. Column widths and titles live in
' clsGridColumn objects, and cell text, colour and edit status live in clsGridRow cells.
' ColumnCalc turns widths into left positions, which painting, clicks, text box placement and row
' buttons all read, so it must run after widths change. Clicks, keys and row buttons move mi_Row
' and mi_Column through search functions that stop only on keyed cells. PlaceTextBox then shows
' the text box and scrolls the view, while DataChange first writes the text box back into the old
' cell. The first paint calls InitialEntry once, so editing can start without a click.
Option Explicit On 
Option Strict On
Imports System.Drawing.Drawing2D
Imports RenbeTix.Support.cEnum
Imports System.Collections.Generic

Public Class Grid

	Public Sub New()
		MyBase.New()
        InitializeComponent()
	End Sub

    ''' <summary>
    ''' Raised only from DataChange, and only when the text box text differs from the text stored in
    ''' the cell.
    ''' </summary>
    Public Event DataChanged()
    ''' <summary>
    ''' Raised from ProcessDialogKey for every dialog key. When Enter finds no further entry cell,
    ''' the key is reported as Tab.
    ''' </summary>
    Public Event LastKeyPressed(ByVal KeyData As System.Windows.Forms.Keys)
    ''' <summary>
    ''' Raised whenever an active text box edit is saved, even when the text did not change.
    ''' </summary>
    Public Event EditComplete(ByVal Row As Integer, ByVal Column As Integer)
    ''' <summary>
    ''' Carries the row stored in the clicked GridButton. It is raised before the grid moves the
    ''' text box to the next keyed cell.
    ''' </summary>
    Public Event ButtonClicked(ByVal Row As Integer)
    ''' <summary>
    ''' Raised from txt_KeyPress or txt_DoubleClick with the active row and column, so the host can
    ''' open its calculator for that cell.
    ''' </summary>
    Public Event KeyActivated(ByVal Key As RenbeTix.Support.cEnum.KeyAction, ByVal Row As Integer, ByVal Column As Integer)
    ''' <summary>
    ''' Holds the last key seen by ProcessDialogKey or given through LastKey. InitialEntry searches
    ''' with created_entry_avail when this is None or Enter, and with next_cell_avail otherwise.
    ''' </summary>
    Public mo_LastKey As System.Windows.Forms.Keys

    ''' <summary>
    ''' Row height in pixels, also used for heading height and button size. It is 16 at 96 DPI, and
    ''' for example 16 * 120 / 96 = 20 at 120 DPI.
    ''' </summary>
    Dim mi_ControlPixels As Integer

    ''' <summary>
    ''' Set when the grid picture is clicked. While it is true InitialEntry does nothing; Grid_Leave
    ''' clears it.
    ''' </summary>
    Dim mb_StartEdit As Boolean = False
    ''' <summary>
    ''' True while the text box sits over a cell. DataChange writes back only while this is set.
    ''' </summary>
    Dim mb_InTextBox As Boolean = False
    ''' <summary>
    ''' When true, InitialEntry searches backward from the bottom of the view. ProcessDialogKey sets
    ''' it when Tab or Enter runs past the last keyed cell, and clears it when Shift+Tab runs past
    ''' the first one.
    ''' </summary>
    Dim mb_EnterAtBottom As Boolean = False
    Dim mb_DoDataChanged As Boolean = False
    ''' <summary>
    ''' Becomes true after the first paint of the grid picture; Grid_Enter calls InitialEntry only
    ''' after that.
    ''' </summary>
    Dim mb_InitialEntry_Done As Boolean = False
    ''' <summary>
    ''' Makes the first paint call InitialEntry exactly once.
    ''' </summary>
    Dim mb_DoInitialEntry As Boolean = True

    ''' <summary>
    ''' Active cell column. InitialEntry sets it to -1 or to mi_Columns before a search, so the
    ''' first step of the search lands on column 0 or on the last column.
    ''' </summary>
    Dim mi_Column As Integer
    Dim mi_Row As Integer

    ''' <summary>
    ''' The displayed window always spans mi_RowsVisible rows: last = first + mi_RowsVisible - 1.
    ''' </summary>
    Dim mi_FirstRowDisplayed As Integer
    Dim mi_LastRowDisplayed As Integer

    Dim mb_DoubleHeading As Boolean
    Dim mb_UseCalculator As Boolean
    
    ''' <summary>
    ''' mcol_Columns and mcol_LeftPos are parallel lists indexed by column. mi_Columns may be
    ''' smaller than their count, because the Columns setter only ever adds items.
    ''' </summary>
    Dim mi_Columns As Integer
    Dim mcol_Columns As System.Collections.ArrayList = New System.Collections.ArrayList
    Dim mcol_LeftPos As System.Collections.ArrayList = New System.Collections.ArrayList

    ''' <summary>
    ''' mi_Rows is the number of rows in use and can be below mcol_Rows.Count. Clear zeroes it
    ''' without removing row objects, so those rows are reused when Rows is set again.
    ''' </summary>
    Dim mi_Rows As Integer
    Dim mi_RowsVisible As Integer
    Dim mcol_Rows As System.Collections.ArrayList = New System.Collections.ArrayList
    ''' <summary>
    ''' Buttons created by ShowButton, in creation order; Clear removes and disposes them.
    ''' </summary>
    Dim mcol_RowButtons As System.Collections.ArrayList = New System.Collections.ArrayList

#Region " Constructor elements "

    ''' <summary>
    ''' The row height must be known before UpdateSize, because the heading height is derived from
    ''' it.
    ''' </summary>
    Private Sub Grid_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim li_DPI As System.Drawing.Graphics = System.Drawing.Graphics.FromHwnd(Me.Handle)
        mi_ControlPixels = CType(16 * (li_DPI.DpiY / 96), Int32)

        li_DPI.Dispose()
        Me.UpdateSize()

    End Sub

    ''' <summary>
    ''' Lays the panel over the whole control, puts the scroll bar 2 pixels inside its right edge,
    ''' and sizes the heading and grid pictures to the width left of it. Call it again after a
    ''' resize or after changing IsDoubleHeading.
    ''' </summary>
    Public Sub UpdateSize()
        pnl.Location = New System.Drawing.Point(0, 0)
        pnl.Size = Me.Size

        scr.Location = New System.Drawing.Point(pnl.Width - scr.Width - 2, pnl.Top + 2)
        scr.Height = pnl.Height - 4
        picHeading.Location = pnl.Location

        picHeading.Width = pnl.Width - scr.Width - 2
        ' At 96 DPI the heading is 32 pixels tall when doubled and 17 when single; the extra pixel
        ' holds the bottom line.
        If mb_DoubleHeading Then
            picHeading.Height = (mi_ControlPixels + mi_ControlPixels)
        Else
            picHeading.Height = mi_ControlPixels + 1
        End If
        ' The grid picture starts one pixel above the heading bottom so its first row sits under
        ' the heading line. Scrolling subtracts row offsets from this same origin.
        picGrid.Location = New System.Drawing.Point(0, picHeading.Height - 1)

        picGrid.Width = pnl.Width - scr.Width - 2

        ' Parenting the text box to the grid picture puts it in grid coordinates, so it scrolls
        ' along with its row.
        txt.Parent = picGrid

    End Sub

#End Region

#Region " Properties / external calls "

    Public WriteOnly Property EnterAtBottom() As Boolean
        Set(ByVal Value As Boolean)
            mb_EnterAtBottom = Value
        End Set
    End Property

    Public WriteOnly Property LastKey() As System.Windows.Forms.Keys
        Set(ByVal Value As System.Windows.Forms.Keys)
            mo_LastKey = Value
        End Set
    End Property

    ''' <summary>
    ''' Replaces the text box text and selects all of it so the next keystroke overwrites it. The
    ''' cell itself changes only when DataChange runs.
    ''' </summary>
    Public WriteOnly Property CurrentText() As String
        Set(ByVal Value As String)
            txt.Text = Value
            txt.SelectAll()
        End Set
    End Property

    ''' <summary>
    ''' The new value affects layout only at the next UpdateSize call.
    ''' </summary>
    Public Property IsDoubleHeading() As Boolean
        Get
            Return mb_DoubleHeading
        End Get
        Set(ByVal Value As Boolean)
            mb_DoubleHeading = Value
        End Set
    End Property

    ''' <summary>
    ''' Enables the C, T and N shortcut keys in txt_KeyPress.
    ''' </summary>
    Public Property CalculatorOn() As Boolean
        Get
            Return mb_UseCalculator
        End Get
        Set(ByVal Value As Boolean)
            mb_UseCalculator = Value
        End Set
    End Property

#End Region

#Region " Paint maintenance "

    ''' <summary>
    ''' Mono's Refresh invalidates only the grid's own children, not the heading and grid pictures
    ''' inside the panel; refreshing the panel too repaints the rows, as Refresh does on Windows.
    ''' </summary>
    Public Overrides Sub Refresh()
        MyBase.Refresh()
        pnl.Refresh()
    End Sub

    ''' <summary>
    ''' Draws each column title from left to right using the text box font, followed by a divider at
    ''' the column's right edge. Right-aligned titles end about one pixel inside the divider: with x
    ''' 0, width 80 and a measured width of 50, the title is drawn at 80 - 48 - 1 = 31.
    ''' </summary>
    Private Sub picHeading_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picHeading.Paint
        Dim li_i As Int32
        Dim li_Current_X_Pos As Int32 = 0
        Dim li_Width_Meas As System.Drawing.SizeF
        Dim ls_Text As String
        Dim lo_GridColumn As clsGridColumn
        Dim lo_TextColor As New SolidBrush(System.Drawing.SystemColors.ControlText)
        Dim lo_Pen As Pen = New Pen(System.Drawing.SystemColors.ControlText)
        Dim lo_Graphics As Graphics = e.Graphics

        For li_i = 0 To mcol_Columns.Count - 1
            lo_GridColumn = CType(mcol_Columns.Item(li_i), clsGridColumn)
            ls_Text = lo_GridColumn.Text
            li_Width_Meas = lo_Graphics.MeasureString(ls_Text, txt.Font)
            ' Each pass drops the last character until the text fits within the column width plus
            ' 4 pixels, so long titles keep their left part.
            Do Until li_Width_Meas.Width <= (lo_GridColumn.Width + 4)
                'Remove last character and try again
                ls_Text = ls_Text.Substring(0, ls_Text.Length - 1)
                li_Width_Meas = lo_Graphics.MeasureString(ls_Text, txt.Font)
            Loop

            'Take right justification into account...
            If lo_GridColumn.Alignment = ContentAlignment.MiddleRight Then
                lo_Graphics.DrawString(ls_Text, _
                                txt.Font, _
                                lo_TextColor, _
                                CSng(li_Current_X_Pos + lo_GridColumn.Width - CInt(li_Width_Meas.Width * 0.96) - 1), _
                                2)
            Else
                lo_Graphics.DrawString(ls_Text, _
                                txt.Font, _
                                lo_TextColor, _
                                CSng(li_Current_X_Pos), _
                                2)
            End If

            li_Current_X_Pos = li_Current_X_Pos + lo_GridColumn.Width
            ' The divider is drawn one pixel left of the next column start, so it falls inside the
            ' column it closes.
            lo_Graphics.DrawLine(lo_Pen, li_Current_X_Pos - 1, 0, li_Current_X_Pos - 1, picHeading.Height)

        Next
        lo_Graphics.DrawLine(lo_Pen, 0, picHeading.Height - 1, picHeading.Width, picHeading.Height - 1)
        lo_TextColor.Dispose()
        lo_Pen.Dispose()
    End Sub

    ''' <summary>
    ''' Sizes the grid picture to the rows in use or to the visible rows, whichever is greater, plus
    ''' one pixel for the last line. It then draws row lines, column dividers and the text of each
    ''' cell in use.
    ''' </summary>
    Private Sub picGrid_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picGrid.Paint
        Dim li_i As Int32
        Dim li_Col As Int32
        Dim li_Current_X_Pos As Int32 = 0
        Dim li_Width_Meas As System.Drawing.SizeF
        Dim ls_Text As String
        Dim lo_GridRow As clsGridRow
        Dim lo_GridColumn As clsGridColumn
        Dim lo_Pen As Pen = New Pen(System.Drawing.SystemColors.GrayText)
        Dim lo_TextColor As SolidBrush = New SolidBrush(System.Drawing.SystemColors.ControlText)
        Dim lo_Graphics As Graphics = e.Graphics
        ' With fewer rows than the view holds, empty ruled lines fill the view. For example, 3
        ' rows, 10 visible and 16-pixel rows give a height of 161 and 10 lines.
        If mi_Rows < mi_RowsVisible Then
            picGrid.Height = (mi_RowsVisible * mi_ControlPixels) + 1
            For li_i = 1 To mi_RowsVisible
                lo_Graphics.DrawLine(lo_Pen, 0, (mi_ControlPixels * li_i), picHeading.Width, (mi_ControlPixels * li_i))
            Next
        Else
            picGrid.Height = (mi_Rows * mi_ControlPixels) + 1
            For li_i = 1 To mi_Rows
                lo_Graphics.DrawLine(lo_Pen, 0, (mi_ControlPixels * li_i), picHeading.Width, (mi_ControlPixels * li_i))
            Next
        End If

        ' Dividers come from summed widths, as in the heading, while cell text below is placed
        ' from mcol_LeftPos, which ColumnCalc fills.
        For li_i = 0 To (mi_Columns - 1)
            li_Current_X_Pos = li_Current_X_Pos + CType(mcol_Columns.Item(li_i), clsGridColumn).Width
            lo_Graphics.DrawLine(lo_Pen, li_Current_X_Pos - 1, 0, li_Current_X_Pos - 1, picGrid.Height)
        Next

        ' Only the first Rows rows are drawn, and each of those must have at least mi_Columns
        ' cells.
        For li_i = 0 To (Rows - 1)
            lo_GridRow = CType(mcol_Rows.Item(li_i), clsGridRow)
            For li_Col = 0 To (mi_Columns - 1)
                lo_GridColumn = CType(mcol_Columns.Item(li_Col), clsGridColumn)
                ls_Text = lo_GridRow.Cell(li_Col).Text
                li_Width_Meas = lo_Graphics.MeasureString(ls_Text, txt.Font)
                Do Until li_Width_Meas.Width <= (lo_GridColumn.Width + 4)
                    'Remove last character and try again
                    ls_Text = ls_Text.Substring(0, ls_Text.Length - 1)
                    li_Width_Meas = lo_Graphics.MeasureString(ls_Text, txt.Font)
                Loop
                ' An empty ForeColor falls back to ControlText. One brush is reused, with its
                ' colour changed for each cell.
                If CType(lo_GridRow.Cell(li_Col), clsGridRow.clsGridCell).ForeColor.IsEmpty Then
                    lo_TextColor.Color = System.Drawing.SystemColors.ControlText
                Else
                    lo_TextColor.Color = CType(lo_GridRow.Cell(li_Col), clsGridRow.clsGridCell).ForeColor
                End If
                'Take right justification into account...
                If lo_GridColumn.Alignment = ContentAlignment.MiddleRight Then
                    lo_Graphics.DrawString(ls_Text, _
                                    txt.Font, _
                                    lo_TextColor, _
                                    CSng(CInt(mcol_LeftPos.Item(li_Col)) + lo_GridColumn.Width - CInt(li_Width_Meas.Width * 0.96) - 1), _
                                    CSng((mi_ControlPixels * li_i) + 2))
                Else
                    lo_Graphics.DrawString(ls_Text, _
                                    txt.Font, _
                                    lo_TextColor, _
                                    CSng(CInt(mcol_LeftPos.Item(li_Col))), _
                                    CSng((mi_ControlPixels * li_i) + 2))
                End If
            Next
        Next
        lo_Pen.Dispose()
        lo_TextColor.Dispose()
        ' The initial entry is made here, on the first paint, so the rows and column positions
        ' already exist when the text box is placed.
        mb_InitialEntry_Done = True
        If mb_DoInitialEntry Then
            mb_DoInitialEntry = False
            InitialEntry()
        End If

    End Sub

    ''' <summary>
    ''' Rows created after this setter get mi_Columns cells, so set Columns before Rows. Lowering
    ''' the value leaves the extra column objects in place, but every loop stops at mi_Columns.
    ''' </summary>
    Public Property Columns() As Int32
        Get
            Return mi_Columns
        End Get
        Set(ByVal Value As Int32)

            mi_Columns = Value

            For ii_Index As Int32 = mcol_Columns.Count To (mi_Columns - 1)
                mcol_Columns.Add(New clsGridColumn)
                mcol_LeftPos.Add(50)
            Next ii_Index

            picHeading.Refresh()

        End Set
    End Property

    ''' <summary>
    ''' Default property, so grid(i) returns column i. Width changes reach text placement only after
    ''' ColumnCalc.
    ''' </summary>
    Default Public Property Column(ByVal ai_Index As Int32) As clsGridColumn
        Get
            Return CType(mcol_Columns.Item(ai_Index), clsGridColumn)
        End Get
        Set(ByVal Value As clsGridColumn)
            mcol_Columns.Item(ai_Index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Left positions are running sums of widths: widths 60, 80 and 40 give 0, 60 and 140. It also
    ''' resizes the panel and moves the scroll bar, but leaves the picture widths as they are.
    ''' </summary>
    Public Sub ColumnCalc()
        Dim li_i As Int32
        Dim li_Current_X_Pos As Int32 = 0

        'Establish column x start points
        For li_i = 0 To mi_Columns - 1
            mcol_LeftPos.Item(li_i) = li_Current_X_Pos
            li_Current_X_Pos = li_Current_X_Pos + CType(mcol_Columns.Item(li_i), clsGridColumn).Width
        Next

        Me.pnl.Size = Me.Size
        scr.Location = New System.Drawing.Point(pnl.Width - scr.Width - 2, pnl.Top + 2)

    End Sub


    ''' <summary>
    ''' Adds rows up to the new count, each with mi_Columns cells. The scroll range works out to
    ''' Maximum = mi_Rows - 1 with LargeChange = mi_RowsVisible. For example, 25 rows and 10 visible
    ''' give Maximum 24 and LargeChange 10, so the scroll bar's highest value, 15, shows rows 15 to
    ''' 24.
    ''' </summary>
    Public Property Rows() As Int32
        Get
            Return mi_Rows
        End Get
        Set(ByVal Value As Int32)

            mi_Rows = Value

            For ii_Index As Int32 = mcol_Rows.Count To (mi_Rows - 1)
                mcol_Rows.Add(New clsGridRow(mi_Columns))
            Next ii_Index

            If mi_Rows > mi_RowsVisible Then
                scr.Maximum = mi_Rows - mi_RowsVisible - 1 + mi_RowsVisible
                scr.LargeChange = mi_RowsVisible
            Else
                scr.Maximum = 0
                scr.LargeChange = 1
            End If

        End Set
    End Property

    ''' <summary>
    ''' Resets the last displayed row to mi_RowsVisible - 1 but leaves the first displayed row
    ''' unchanged. The scroll range is computed as in the Rows setter.
    ''' </summary>
    Public Property RowsVisible() As Int32
        Get
            Return mi_RowsVisible
        End Get
        Set(ByVal Value As Int32)
            mi_RowsVisible = Value
            mi_LastRowDisplayed = mi_RowsVisible - 1
            If mi_Rows > mi_RowsVisible Then
                scr.Maximum = mi_Rows - mi_RowsVisible - 1 + mi_RowsVisible
                scr.LargeChange = mi_RowsVisible
            Else
                scr.Maximum = 0
                scr.LargeChange = 1
            End If
        End Set
    End Property

    Public Property Row(ByVal ai_Index As Int32) As clsGridRow
        Get
            Return CType(mcol_Rows.Item(ai_Index), clsGridRow)
        End Get
        Set(ByVal Value As clsGridRow)
            mcol_Rows.Item(ai_Index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Indexes buttons in the order ShowButton created them, not by grid row.
    ''' </summary>
    Public ReadOnly Property RowButton(ByVal ai_Row As Int32) As GridButton
        Get
            Return CType(mcol_RowButtons.Item(ai_Row), GridButton)
        End Get
    End Property

#End Region

#Region " Change levels visible "

    ''' <summary>
    ''' Shifts the grid picture up by whole rows. With value 3, 16-pixel rows and a 17-pixel
    ''' heading, the top becomes 17 - 48 - 1 = -32.
    ''' </summary>
    Private Sub scr_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles scr.Scroll
        picGrid.Location = New System.Drawing.Point(0, (picHeading.Height - (scr.Value * mi_ControlPixels)) - 1)
        mi_FirstRowDisplayed = scr.Value
        mi_LastRowDisplayed = mi_FirstRowDisplayed + (mi_RowsVisible - 1)
    End Sub

    ''' <summary>
    ''' Lowers the last displayed row until the active row becomes the top row of the view. For
    ''' example, with row 2, 10 visible and last row 19, last becomes 11 and first becomes 2.
    ''' </summary>
    Private Sub MoveScreenUp()
        Do While mi_LastRowDisplayed > (mi_Row + (mi_RowsVisible - 1))
            mi_LastRowDisplayed = mi_LastRowDisplayed - 1
        Loop

        mi_FirstRowDisplayed = mi_LastRowDisplayed - (mi_RowsVisible - 1)
        picGrid.Location = New System.Drawing.Point(0, (picHeading.Height - (mi_FirstRowDisplayed * mi_ControlPixels)) - 1)
        scr.Value = mi_FirstRowDisplayed
    End Sub

    ''' <summary>
    ''' Raises the first displayed row until the active row becomes the bottom row of the view. For
    ''' example, with row 14 and 10 visible, first becomes 5 and last becomes 14.
    ''' </summary>
    Private Sub MoveScreenDown()
        Do While mi_FirstRowDisplayed < (mi_Row - (mi_RowsVisible - 1))
            mi_FirstRowDisplayed = mi_FirstRowDisplayed + 1
        Loop

        mi_LastRowDisplayed = mi_FirstRowDisplayed + (mi_RowsVisible - 1)
        picGrid.Location = New System.Drawing.Point(0, (picHeading.Height - (mi_FirstRowDisplayed * mi_ControlPixels)) - 1)
        scr.Value = mi_FirstRowDisplayed
    End Sub

    ''' <summary>
    ''' Chooses where editing starts when focus arrives without a click. With EnterAtBottom it
    ''' searches backward from just past the last visible row, clamped to the last row. Otherwise it
    ''' searches forward from just before the first displayed row.
    ''' </summary>
    Public Sub InitialEntry()
        'This subroutine is called from the Enter event, or
        ' from the grid paint procedure.
        If mb_StartEdit = False Then
            If mb_EnterAtBottom Then
                mi_Row = mi_LastRowDisplayed
                If mi_Row > (mi_Rows - 1) Then
                    mi_Row = mi_Rows - 1
                End If
                ' Starting one past the last column makes previous_cell_avail check that row's
                ' last column first.
                mi_Column = mi_Columns

                If Me.previous_cell_avail() And mi_Rows > 0 Then
                    Call PlaceTextBox()
                End If

            Else
                mi_Row = mi_FirstRowDisplayed
                mi_Column = -1
                ' After no key or after Enter, only KeyedUnchanged cells qualify; after any other
                ' key, any keyed cell does.
                If mo_LastKey = Keys.None Or mo_LastKey = Keys.Enter Then
                    If Me.created_entry_avail() And mi_Rows > 0 Then
                        Call PlaceTextBox()
                    End If
                Else
                    If Me.next_cell_avail() And mi_Rows > 0 Then
                        Call PlaceTextBox()
                    End If
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Before the first paint this does nothing, because picGrid_Paint makes the initial entry
    ''' itself.
    ''' </summary>
    Private Sub Grid_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Enter
        If mb_InitialEntry_Done Then
            InitialEntry()
        End If
    End Sub

    ''' <summary>
    ''' Scans in row-major order from the cell after the current one, wrapping to column 0 of the
    ''' next row. It stops at the first KeyedUnchanged or KeyedChanged cell. With 3 columns and the
    ''' current cell at row 2, column 2, the next cell checked is row 3, column 0. The current cell
    ''' moves only on success.
    ''' </summary>
    Private Function next_cell_avail() As Boolean
        'Find next available location on grid for edit
        Dim li_Row As Int32 = mi_Row
        Dim li_Column As Int32 = mi_Column

        If mi_Rows <= 0 Then
            Return False
        End If

        Dim lb_OK As Boolean = True
        Do While (li_Row <= (mi_Rows - 1))
            li_Column = li_Column + 1
            If li_Column > (mi_Columns - 1) Then
                li_Column = 0
                li_Row = li_Row + 1
                If li_Row > (mi_Rows - 1) Then
                    lb_OK = False
                    Exit Do
                End If
            End If
            With CType(mcol_Rows.Item(li_Row), clsGridRow).Cell(li_Column)
                If .EditStatus = EditStatus.KeyedUnchanged Or .EditStatus = EditStatus.KeyedChanged Then
                    lb_OK = True
                    Exit Do
                End If
            End With
        Loop

        If lb_OK Then
            mi_Column = li_Column
            mi_Row = li_Row
        End If


        ' Keeps the -1 start marker from InitialEntry from staying in mi_Column when the search
        ' fails.
        If mi_Column < 0 Then
            mi_Column = 0
        End If

        Return lb_OK
    End Function

    ''' <summary>
    ''' Mirrors next_cell_avail backward, wrapping from column 0 to the last column of the row
    ''' above.
    ''' </summary>
    Private Function previous_cell_avail() As Boolean
        'Find previous available location on grid for edit
        Dim li_Row As Int32 = mi_Row
        Dim li_Column As Int32 = mi_Column

        If mi_Rows <= 0 Then
            Return False
        End If

        Dim lb_OK As Boolean = True
        Do While li_Row >= 0
            li_Column = li_Column - 1
            If li_Column < 0 Then
                li_Column = mi_Columns - 1
                li_Row = li_Row - 1
                If li_Row < 0 Then
                    lb_OK = False
                    Exit Do
                End If
            End If
            With CType(mcol_Rows.Item(li_Row), clsGridRow).Cell(li_Column)
                If .EditStatus = EditStatus.KeyedUnchanged Or .EditStatus = EditStatus.KeyedChanged Then
                    lb_OK = True
                    Exit Do
                End If
            End With
        Loop

        If lb_OK Then
            mi_Column = li_Column
            mi_Row = li_Row
        End If


        If mi_Column < 0 Then
            mi_Column = 0
        End If

        Return lb_OK
    End Function

    ''' <summary>
    ''' Works like next_cell_avail but accepts only KeyedUnchanged cells, so Enter passes over
    ''' KeyedChanged cells where Tab would stop.
    ''' </summary>
    Private Function created_entry_avail() As Boolean
        'Find next available location on grid for edit
        Dim li_Row As Int32 = mi_Row
        Dim li_Column As Int32 = mi_Column

        If mi_Rows <= 0 Then
            Return False
        End If

        Dim lb_OK As Boolean = True
        Do While li_Row <= (mi_Rows - 1)
            li_Column = li_Column + 1

            If li_Column > (mi_Columns - 1) Then

                li_Column = 0
                li_Row = li_Row + 1
                If li_Row > (mi_Rows - 1) Then
                    lb_OK = False
                    Exit Do
                End If
            End If

            With CType(mcol_Rows.Item(li_Row), clsGridRow).Cell(li_Column)
                If .EditStatus = EditStatus.KeyedUnchanged Then
                    lb_OK = True
                    Exit Do
                End If
            End With
        Loop

        If lb_OK Then
            mi_Column = li_Column
            mi_Row = li_Row
        End If


        If mi_Column < 0 Then
            mi_Column = 0
        End If

        Return lb_OK
    End Function

    ''' <summary>
    ''' Fails at once on the last row. Otherwise it checks the same column one row down, then scans
    ''' forward from there. From row 4, column 2 it tries row 5, column 2, then row 5, column 3 and
    ''' so on.
    ''' </summary>
    Private Function next_row() As Boolean
        'Find beginning of next row if available, else fail to move at all
        If mi_Rows <= 0 Then
            Return False
        End If

        If mi_Row + 1 > mi_Rows - 1 Then
            'No more rows.
            Return False
        End If

        Dim li_Row As Int32 = mi_Row + 1
        Dim li_Column As Int32 = mi_Column - 1

        Dim lb_OK As Boolean = True
        Do While (li_Row <= (mi_Rows - 1))
            li_Column = li_Column + 1
            If li_Column > (mi_Columns - 1) Then
                li_Column = 0
                li_Row = li_Row + 1
                If li_Row > (mi_Rows - 1) Then
                    lb_OK = False
                    Exit Do
                End If
            End If
            With CType(mcol_Rows.Item(li_Row), clsGridRow).Cell(li_Column)
                If .EditStatus = EditStatus.KeyedUnchanged Or .EditStatus = EditStatus.KeyedChanged Then
                    lb_OK = True
                    Exit Do
                End If
            End With
        Loop

        If lb_OK Then
            mi_Column = li_Column
            mi_Row = li_Row
        End If


        If mi_Column < 0 Then
            mi_Column = 0
        End If

        Return lb_OK

    End Function

    ''' <summary>
    ''' Starts at the last column of the row above and scans backward, so Up lands on the last keyed
    ''' cell of an earlier row. At row 0 the start row is clamped to 0, so Up there can land on the
    ''' last keyed cell of row 0 itself.
    ''' </summary>
    Private Function previous_row() As Boolean
        'Find previous available location on grid for edit
        Dim li_Row As Int32 = mi_Row - 1
        Dim li_Column As Int32 = mi_Columns

        If li_Row < 0 Then
            li_Row = 0
        End If

        If mi_Rows <= 0 Then
            Return False
        End If

        Dim lb_OK As Boolean = True
        Do While li_Row >= 0
            li_Column = li_Column - 1
            If li_Column < 0 Then
                li_Column = mi_Columns - 1
                li_Row = li_Row - 1
                If li_Row < 0 Then
                    lb_OK = False
                    Exit Do
                End If
            End If
            With CType(mcol_Rows.Item(li_Row), clsGridRow).Cell(li_Column)
                If .EditStatus = EditStatus.KeyedUnchanged Or .EditStatus = EditStatus.KeyedChanged Then
                    lb_OK = True
                    Exit Do
                End If
            End With
        Loop

        If lb_OK Then
            mi_Column = li_Column
            mi_Row = li_Row
        End If


        If mi_Column < 0 Then
            mi_Column = 0
        End If

        Return lb_OK

    End Function
#End Region

#Region " Textbox maintenance "

    ''' <summary>
    ''' Last mouse position over the grid picture, kept because the Click event carries no
    ''' coordinates.
    ''' </summary>
    Dim mi_TopX As Int32
    Dim mi_TopY As Int32

    Private Sub picGrid_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picGrid.MouseMove
        mi_TopX = e.X
        mi_TopY = e.Y
    End Sub

    ''' <summary>
    ''' Finds the clicked row by integer division (y 50 with 16-pixel rows gives row 3). It then
    ''' walks columns until x falls within one. mb_StartEdit is set first, so even clicks that are
    ''' then ignored stop InitialEntry.
    ''' </summary>
    Private Sub picGrid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picGrid.Click
        Dim li_ClickXPos As Int32 = 0
        Dim li_ClickYPos As Int32 = 0

        mb_StartEdit = True
        li_ClickYPos = CType(Int(mi_TopY / mi_ControlPixels), Int32)

        ' A click below the last row in use is ignored.
        If li_ClickYPos > (mi_Rows - 1) Then
            Exit Sub
        End If

        ' An x equal to a column's right edge counts as part of that column; a click past the last
        ' column is ignored.
        While mi_TopX > (CInt(mcol_LeftPos.Item(li_ClickXPos)) + CType(mcol_Columns.Item(li_ClickXPos), clsGridColumn).Width)
            li_ClickXPos = li_ClickXPos + 1
            If li_ClickXPos = mi_Columns Then Exit Sub
        End While

        ' A click on a non-editable cell returns before DataChange, so any open edit stays as it
        ' was.
        If CType(mcol_Rows.Item(li_ClickYPos), clsGridRow).Cell(li_ClickXPos).EditStatus = EditStatus.NonEditable Then Exit Sub

        ' Saves the old cell before mi_Row and mi_Column change, because DataChange writes to the
        ' current indices.
        Call DataChange()

        mi_Row = li_ClickYPos
        mi_Column = li_ClickXPos
        Call PlaceTextBox()
    End Sub

    ''' <summary>
    ''' Does nothing unless the text box is active. It does not clear mb_InTextBox, so callers hide
    ''' or re-place the text box themselves.
    ''' </summary>
    Private Sub DataChange()
        If mb_InTextBox Then
            Dim lo_GridRow As clsGridRow = CType(mcol_Rows.Item(mi_Row), clsGridRow)

            'Account for data value changed...
            If lo_GridRow.Cell(mi_Column).Text <> txt.Text Then
                lo_GridRow.Cell(mi_Column).Text = txt.Text
                RaiseEvent DataChanged()
            End If

            RaiseEvent EditComplete(mi_Row, mi_Column)

        End If
    End Sub

    ''' <summary>
    ''' mi_Row and mi_Column must already point at a valid cell. The text box is placed 2 pixels
    ''' inside the cell and is 3 pixels narrower than the column. Because it is in grid coordinates,
    ''' only the view scrolls here.
    ''' </summary>
    Public Sub PlaceTextBox()
        Dim lo_CurrentRow As clsGridRow = CType(mcol_Rows.Item(mi_Row), clsGridRow)
        txt.Text = lo_CurrentRow.Cell(mi_Column).Text
        txt.Location = New System.Drawing.Point(CInt(mcol_LeftPos.Item(mi_Column)) + 2, (mi_Row * mi_ControlPixels) + 2)
        txt.Width = (CType(mcol_Columns.Item(mi_Column), clsGridColumn).Width) - 3

        'Handle screen scrolls...
        If mi_Row > mi_LastRowDisplayed Then
            MoveScreenDown()
        End If
        If mi_Row < mi_FirstRowDisplayed Then
            MoveScreenUp()
        End If
        txt.Visible = True
        txt.SelectAll()
        txt.Focus()
        ' Set after Focus, so DataChange saves this cell on the next move.
        mb_InTextBox = True

    End Sub

#End Region

#Region " Tab key management "

    ''' <summary>
    ''' Each of Tab, Shift+Tab and Enter saves the current cell and tries to move. On success it
    ''' returns True so the form keeps focus on the grid; otherwise the key reaches the base class
    ''' and focus leaves the control.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal KeyData As System.Windows.Forms.Keys) As Boolean
        Dim lb_Processed As Boolean = False
        mo_LastKey = KeyData         'Save key for later action
        Select Case KeyData
            Case Keys.Tab
                Call DataChange()      'Save changed data on lost focus
                txt.Visible = False
                If Me.next_cell_avail() Then
                    Call PlaceTextBox()
                    lb_Processed = True
                Else
                    ' Running off the end means that when focus returns, InitialEntry starts from
                    ' the bottom and searches backward.
                    mb_EnterAtBottom = True
                End If
            ' KeyData includes modifier bits, so Shift+Tab arrives as this combination rather than
            ' as Tab.
            Case Keys.Tab Or Keys.Shift    '(Shift+Tab)
                Call DataChange()         'Save changed data on lost focus
                txt.Visible = False
                If Me.previous_cell_avail() Then
                    Call PlaceTextBox()
                    lb_Processed = True
                Else
                    mb_EnterAtBottom = False
                End If
            Case Keys.Enter
                Call DataChange()
                txt.Visible = False
                If Me.created_entry_avail() Then
                    Call PlaceTextBox()
                    lb_Processed = True
                Else
                    mb_EnterAtBottom = True
                    ' Passing Tab to the base class lets Enter on the last entry move focus to the
                    ' next control.
                    KeyData = Keys.Tab
                End If

        End Select

        RaiseEvent LastKeyPressed(KeyData)

        If lb_Processed Then Return True
        Return MyBase.ProcessDialogKey(KeyData)
    End Function

    Private Sub Grid_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Validating
    End Sub

#End Region

#Region " Clear screen entries "

    ''' <summary>
    ''' Empties text, makes every cell in use non-editable and restores the default colour. It then
    ''' zeroes the row count and removes all row buttons. mi_Rows is set directly, so the scroll
    ''' range stays as it was until Rows or RowsVisible is set again.
    ''' </summary>
    Public Sub Clear()
        Dim li_Row As Int32
        Dim li_Column As Int32
        For li_Row = 0 To mi_Rows - 1
            Dim lo_Gridrow As clsGridRow = CType(mcol_Rows.Item(li_Row), clsGridRow)
            For li_Column = 0 To mi_Columns - 1
                lo_Gridrow.Cell(li_Column).Text = ""
                lo_Gridrow.Cell(li_Column).EditStatus = EditStatus.NonEditable
                lo_Gridrow.Cell(li_Column).ForeColor = System.Drawing.SystemColors.ControlText
            Next
        Next
        txt.Visible = False
        mb_InTextBox = False
        mi_Row = 0
        mi_Rows = 0
        mi_Column = 0
        Dim lo_So As GridButton
        For Each lo_So In mcol_RowButtons
            If picGrid.Controls.Contains(lo_So) Then
                picGrid.Controls.Remove(lo_So)
            End If
            ' The handler is removed before Dispose, so a disposed button no longer calls
            ' RowButton_Click.
            RemoveHandler lo_So.Click, AddressOf RowButton_Click
            lo_So.Dispose()
        Next
        mcol_RowButtons.Clear()
        picGrid.Refresh()

    End Sub

#End Region

#Region " Key event handling "

    ''' <summary>
    ''' Handles keys from both the control and the text box. When Up or Down finds no target and an
    ''' edit was open, the text box is put back on the same cell, since the position did not change.
    ''' </summary>
    Private Sub Grid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown, txt.KeyDown
        Select Case e.KeyCode
            Case Keys.Down
                Call DataChange()      'Save changed data on lost focus
                txt.Visible = False
                If Me.next_row() Then
                    Call PlaceTextBox()
                ElseIf mb_InTextBox Then
                    Call PlaceTextBox()
                End If
            Case Keys.Up
                Call DataChange()      'Save changed data on lost focus
                txt.Visible = False
                If Me.previous_row() Then
                    Call PlaceTextBox()
                ElseIf mb_InTextBox Then
                    Call PlaceTextBox()
                End If
            ' PageDown and PageUp move only the view, not the active cell. The top row is clamped
            ' to Maximum - mi_RowsVisible + 1. For example, 25 rows, 10 visible and value 12 give
            ' 22, clamped to 15; with Maximum 0 the result of -9 is clamped to 0.
            Case Keys.PageDown
                Dim li_new_Row As Int32 = scr.Value
                li_new_Row = li_new_Row + mi_RowsVisible
                If li_new_Row > scr.Maximum - mi_RowsVisible + 1 Then
                    li_new_Row = scr.Maximum - mi_RowsVisible + 1
                End If
                If li_new_Row < 0 Then
                    li_new_Row = 0
                End If
                picGrid.Location = New System.Drawing.Point(0, (picHeading.Height - (li_new_Row * mi_ControlPixels)) - 1)
                mi_FirstRowDisplayed = li_new_Row
                mi_LastRowDisplayed = mi_FirstRowDisplayed + (mi_RowsVisible - 1)
                scr.Value = li_new_Row

            Case Keys.PageUp
                Dim li_new_Row As Int32 = scr.Value
                li_new_Row = li_new_Row - mi_RowsVisible
                If li_new_Row < 0 Then
                    li_new_Row = 0
                End If
                picGrid.Location = New System.Drawing.Point(0, (picHeading.Height - (li_new_Row * mi_ControlPixels)) - 1)
                mi_FirstRowDisplayed = li_new_Row
                mi_LastRowDisplayed = mi_FirstRowDisplayed + (mi_RowsVisible - 1)
                scr.Value = li_new_Row
        End Select
    End Sub

#End Region

#Region " Key character handling "

    ''' <summary>
    ''' Only when the calculator is on: C opens the calculator named by the cell's KeyAction, and
    ''' does nothing special in other cells. T and N always request the total box or numeric
    ''' calculator. Handled keys are not typed into the text box.
    ''' </summary>
    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt.KeyPress
        Dim lo_GridRow As clsGridRow = CType(mcol_Rows.Item(mi_Row), clsGridRow)
        If mb_UseCalculator Then
            If e.KeyChar = "C"c Or e.KeyChar = "c"c Then
                If lo_GridRow.Cell(mi_Column).KeyAction = KeyAction.LoadCalculator_Numeric Then
                    e.Handled = True
                    RaiseEvent KeyActivated(KeyAction.LoadCalculator_Numeric, mi_Row, mi_Column)
                ElseIf lo_GridRow.Cell(mi_Column).KeyAction = KeyAction.LoadCalculator_TotalBox Then
                    e.Handled = True
                    RaiseEvent KeyActivated(KeyAction.LoadCalculator_TotalBox, mi_Row, mi_Column)
                End If
            ElseIf e.KeyChar = "T"c Or e.KeyChar = "t"c Then
                e.Handled = True
                RaiseEvent KeyActivated(KeyAction.LoadCalculator_TotalBox, mi_Row, mi_Column)
            ElseIf e.KeyChar = "N"c Or e.KeyChar = "n"c Then
                e.Handled = True
                RaiseEvent KeyActivated(KeyAction.LoadCalculator_Numeric, mi_Row, mi_Column)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlike the shortcut keys, double-click works whether or not CalculatorOn is set.
    ''' </summary>
    Private Sub txt_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt.DoubleClick
        Dim lo_GridRow As clsGridRow = CType(mcol_Rows.Item(mi_Row), clsGridRow)
        If lo_GridRow.Cell(mi_Column).KeyAction = KeyAction.LoadCalculator_Numeric Then
            RaiseEvent KeyActivated(KeyAction.LoadCalculator_Numeric, mi_Row, mi_Column)
        ElseIf lo_GridRow.Cell(mi_Column).KeyAction = KeyAction.LoadCalculator_TotalBox Then
            RaiseEvent KeyActivated(KeyAction.LoadCalculator_TotalBox, mi_Row, mi_Column)
        End If
    End Sub

#End Region

#Region " Enabled / disabled "
    ''' <summary>
    ''' Only the background colour changes with the enabled state.
    ''' </summary>
    Private Sub Grid_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        If Me.Enabled Then
            picGrid.BackColor = SystemColors.Window
        Else
            picGrid.BackColor = SystemColors.Control
        End If

    End Sub
#End Region

#Region " Buttons on grid "

    ''' <summary>
    ''' Places the button flush with the right edge of its column, three rows wide and one row tall.
    ''' With 16-pixel rows and the next column starting at 140, it sits at x 92 with width 48.
    ''' ai_Column + 1 must be a valid index into mcol_LeftPos. TabStop is turned off so Tab stays
    ''' with the grid's own navigation.
    ''' </summary>
    Public Sub ShowButton(ByVal ai_Row As Int32, ByVal ai_Column As Int32, ByVal as_Text As String)
        Dim lo_Button As New GridButton(ai_Row, ai_Column)
        mcol_RowButtons.Add(lo_Button)
        picGrid.Controls.Add(lo_Button)
        lo_Button.Location = New System.Drawing.Point(CInt(mcol_LeftPos.Item(ai_Column + 1)) - (mi_ControlPixels * 3), (ai_Row * mi_ControlPixels) + 1)
        lo_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        lo_Button.BackColor = SystemColors.Control
        lo_Button.Text = as_Text
        lo_Button.Size = New System.Drawing.Size(mi_ControlPixels * 3, mi_ControlPixels)
        lo_Button.Visible = True
        lo_Button.BringToFront()
        lo_Button.TabStop = False
        AddHandler lo_Button.Click, AddressOf RowButton_Click
    End Sub

    ''' <summary>
    ''' Saves and closes the open edit, reports the button's row, then moves to the first keyed cell
    ''' after the button's cell in row-major order.
    ''' </summary>
    Private Sub RowButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        'Turn off text entry...
        Call DataChange()  'Save data before moving off...
        txt.Visible = False
        txt.Text = ""
        Dim lo_RowButton As GridButton = CType(sender, GridButton)
        RaiseEvent ButtonClicked(lo_RowButton.Row)

        mi_Row = lo_RowButton.Row
        mi_Column = lo_RowButton.Column

        If Me.next_cell_avail Then
            Call PlaceTextBox()
        End If


    End Sub


#End Region

#Region " Other events "
    ''' <summary>
    ''' Only the view changes; mi_Row and mi_Column keep their values.
    ''' </summary>
    Public Sub SetTop()
        MoveScreenUp()
        ' The view is then reset to the first row, picture and scrollbar included.
        mi_FirstRowDisplayed = 0
        mi_LastRowDisplayed = mi_RowsVisible - 1
        picGrid.Location = New System.Drawing.Point(0, picHeading.Height - 1)
        scr.Value = 0
    End Sub
    ''' <summary>
    ''' Clearing mb_StartEdit lets the next Enter run InitialEntry again. Clearing mb_InTextBox
    ''' stops later DataChange calls from writing the emptied text box into a cell.
    ''' </summary>
    Private Sub Grid_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave
        'Force data transfer
        Call DataChange()  'Save data before moving off...
        txt.Visible = False
        txt.Text = ""
        mb_StartEdit = False
        mb_InTextBox = False
    End Sub

#End Region

#Region " Nested classes "

    ''' <summary>
    ''' Width in pixels drives painting, ColumnCalc, click hit-testing and text box width. Text is
    ''' the heading title. For Alignment, only MiddleRight is treated specially; every other value
    ''' draws left-aligned.
    ''' </summary>
    Public Class clsGridColumn
        Private mi_Width As Int32

        Public Property Width() As Int32
            Get
                Return mi_Width
            End Get
            Set(ByVal Value As Int32)
                mi_Width = Value
            End Set
        End Property

        Public Text As String

        Public Alignment As ContentAlignment

    End Class

    ''' <summary>
    ''' The cell count is fixed by the constructor argument, so a row made before Columns was raised
    ''' has fewer cells than the grid reads.
    ''' </summary>
    Public Class clsGridRow
        Public Id As Int32
        Private mcol_Cells As New ArrayList

        Default Public Property Cell(ByVal ai_Index As Int32) As clsGridCell
            Get
                Return CType(mcol_Cells.Item(ai_Index), clsGridCell)
            End Get
            Set(ByVal Value As clsGridCell)
                mcol_Cells.Item(ai_Index) = Value
            End Set
        End Property

        Public Sub New(ByVal ai_Columns As Int32)
            For ii_Index As Int32 = 0 To (ai_Columns - 1)
                mcol_Cells.Add(New clsGridCell)
            Next ii_Index
        End Sub

        ''' <summary>
        ''' An Empty ForeColor paints as ControlText. EditStatus decides whether clicks and
        ''' navigation stop on the cell, and KeyAction selects the calculator kind.
        ''' </summary>
        Public Class clsGridCell
            Public Text As String
            Public ForeColor As System.Drawing.Color
            Public EditStatus As EditStatus
            Public ShowButton As Boolean
            Public KeyAction As KeyAction
        End Class
    End Class

    ''' <summary>
    ''' A button records the row and column it was created for; these values never change, so its
    ''' events keep reporting that cell.
    ''' </summary>
    Public Class GridButton
        Inherits System.Windows.Forms.Button

        Private mi_Row As Int32
        Private mi_Column As Int32

        Public Sub New(ByVal ai_Row As Int32, ByVal ai_Column As Int32)
            mi_Row = ai_Row
            mi_Column = ai_Column
        End Sub

        Public ReadOnly Property Row() As Int32
            Get
                Return mi_Row
            End Get
        End Property

        Public ReadOnly Property Column() As Int32
            Get
                Return mi_Column
            End Get
        End Property

    End Class


#End Region

End Class
