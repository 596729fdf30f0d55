' Part of a dialog form that keeps its export category and profile, along with lists and counters
' for report items and column layout. The constructor builds the controls first, then places the
' form relative to a caller-supplied point and measures the horizontal step between column
' controls. Dispose releases the component container before base form cleanup.
Namespace RenbeTix
Partial Public Class frmExFileFormat_Expand
    Inherits System.Windows.Forms.Form

    Private _category As Support.cEnum.ExCategory
    Private _logger As Global.Reports.ExportProfile
    Private _reportItems As New Collections.ArrayList
    Private _columnKeyPrefix As String

    Private _nextItemIndex, _selectedColumn As Integer

    Private _breakout As Support.cEnum.Breakout
    Private _columnCount As Integer
    ''' <summary>
    ''' GetFormat returns the clipboard/drag-drop format with this name, registering it with Windows
    ''' if it does not exist yet, so every instance shares the same format id.
    ''' </summary>
    Private _itemFormat As DataFormats.Format = DataFormats.GetFormat("RpItemFormat")
    Private _columnSpecs As New Collections.ArrayList
    Private _columnOrder As New Collections.ArrayList
    Private _fixedWidthEnabled As Boolean
    Private _selectionHistory As New Collections.ArrayList
    Private _columnSpacing As Integer
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents pnlOut As System.Windows.Forms.Panel

    Friend WithEvents pnlIn As System.Windows.Forms.Panel
    Friend WithEvents ColumnLabel09 As System.Windows.Forms.Label
    Friend WithEvents ColumnBox09 As RenbeTix.Controls.DropBox
    Friend WithEvents ColumnLabel10 As System.Windows.Forms.Label
    Friend WithEvents ColumnBox10 As RenbeTix.Controls.DropBox
    Friend WithEvents ColumnLabel08 As System.Windows.Forms.Label
    Friend WithEvents ColumnBox08 As RenbeTix.Controls.DropBox
    Friend WithEvents ColumnLabel07 As System.Windows.Forms.Label
    Friend WithEvents ColumnBox07 As RenbeTix.Controls.DropBox
    Friend WithEvents ColumnLabel06 As System.Windows.Forms.Label
    Friend WithEvents ColumnBox06 As RenbeTix.Controls.DropBox
    Friend WithEvents ColumnLabel05 As System.Windows.Forms.Label
    Friend WithEvents ColumnBox05 As RenbeTix.Controls.DropBox
    Friend WithEvents ColumnLabel04 As System.Windows.Forms.Label
    Friend WithEvents ColumnBox04 As RenbeTix.Controls.DropBox
    Friend WithEvents ColumnLabel03 As System.Windows.Forms.Label
    Friend WithEvents ColumnBox03 As RenbeTix.Controls.DropBox
    Friend WithEvents ColumnLabel02 As System.Windows.Forms.Label
    Friend WithEvents ColumnLabel01 As System.Windows.Forms.Label
    Friend WithEvents ColumnLabel00 As System.Windows.Forms.Label
    Friend WithEvents ColumnBox02 As RenbeTix.Controls.DropBox
    Friend WithEvents ColumnBox01 As RenbeTix.Controls.DropBox

    ''' <summary>
    ''' InitializeComponent must run first, because the spacing calculation below reads control
    ''' positions that only exist once the designer code has created them.
    ''' </summary>
    Friend Sub New(ByVal category As Support.cEnum.ExCategory, ByVal profile As Global.Reports.ExportProfile, ByVal position As System.Drawing.Point)
        InitializeComponent()
        _category = category
        _logger = profile
        ' Offsets the form down and right of the given point, e.g. position (300, 200) gives Left
        ' 380 and Top 280.
        Me.Top = position.Y + 80
        Me.Left = position.X + 80
        ' Horizontal pitch between adjacent column slots, e.g. ColumnBox01.Left 120 and
        ' DropTarget00.Left 20 give a spacing of 100 pixels.
        _columnSpacing = ColumnBox01.Left - DropTarget00.Left
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit dispose, not during finalization; base
        ' disposal runs in either case.
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
End Namespace
