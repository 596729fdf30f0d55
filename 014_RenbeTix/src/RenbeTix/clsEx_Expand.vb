' Declares the shared state of a partial class: export profile and log type, output writer and
' paths, quoting and delimiter text, running money totals, page layout values and lists of rows
' and items. Every field is Shared, so one copy serves the whole process and values carry over
' from one use to the next unless reset.
Imports Reports.ExportLogReport
Imports Reports.ExportProfile
Imports RenbeTix.Support
Imports System.Text

Namespace RenbeTix
    Partial Public Class clsEx_Expand
        Private Shared ConfigStore As Reports.ExportProfile
        Private Shared _logType As Reports.ExportLogReport.ExLogType
        Private Shared _startTime As DateTime
        Private Shared _endTime As DateTime
        ''' <summary>
        ''' Not created here, so it stays Nothing until assigned.
        ''' </summary>
        Private Shared OutputWriter As System.IO.StreamWriter
        Private Shared _exportPath As String
        ''' <summary>
        ''' Unassigned strings such as this one start as Nothing, not as an empty string.
        ''' </summary>
        Private Shared QuoteMark As String
        Private Shared Delimiter As String
        ''' <summary>
        ''' Decimal totals start at zero and keep adding across runs unless cleared.
        ''' </summary>
        Private Shared TotalTax As Decimal
        Private Shared _grossTotal As Decimal
        Private Shared _exportFormatName As cEnum.FormatName
        Private Shared _expandMode As cEnum.ExModifier
        ''' <summary>
        ''' These lists are created when the type initializes, so they exist before first use but
        ''' keep old entries until cleared.
        ''' </summary>
        Private Shared PyHeaderColumns As New ArrayList()
        Private Shared PaHeaderColumns As New ArrayList()
        Private Shared _pendingCount As Integer = 0


        Private Shared _expandExportMode As cEnum.ppExpandExport
        Private Shared MaxColumnIndex As Integer

        Private Shared _errorText As String
        Private Shared _statusMessage As String
        Private Shared _tempPath As String
        Private Shared _backupPath As String

        Private Shared TotalJobAmount As Decimal
        Private Shared _discountAmount As Decimal

        Private Shared _isPrinting As Boolean
        Private Shared _isPreviewing As Boolean
        Private Shared _isRedrawn As Boolean
        Private Shared _pageWidth As Integer
        Private Shared _pageHeight As Integer
        Private Shared _pageMargin As Integer
        ''' <summary>
        ''' A compile-time constant, so unlike the fields around it, it cannot change at run time.
        ''' </summary>
        Private Const Separator As Char = " "c

        ''' <summary>
        ''' ArrayList holds plain Object items, so reading entries needs a cast to the stored type.
        ''' </summary>
        Private Shared _allRows As New ArrayList
        Private Shared _footerItems As New ArrayList
        Private Shared ExportRows As New ArrayList
        Private Shared _detailItems As New ArrayList
        Private Shared JobFactors As New ArrayList
        Private Shared _sortItems As New ArrayList
        Private Shared _filterItems As New ArrayList
        Private Shared _calcInfoList As New ArrayList
        Private Shared _isHeaderIncluded As Boolean
        Private Shared IsHeaderRow As Boolean
        Private Shared _isDetailIncluded As Boolean
        Private Shared _previousExportMode As cEnum.ppExpandExport
        Private Shared _previousExportPath As String
        Private Shared _currentItemName As String
        Private Shared IncludeEmRcOne As Boolean
        Private Shared IncludeEmRcTwo As Boolean
        Private Shared _rowIndex As Integer
        Private Shared LineBuffer As System.Text.StringBuilder
        Private Shared IsFixedWidth As Boolean
        Private Shared LineWidth As Integer
        Private Shared _lineCount As Integer
        Private Shared IsJobCostingMode As Boolean

        Private Shared _isLastPage As Boolean

        Private Shared _isExpanded As Boolean = False
        Private Shared _exportPrefix As String = ""
        Private Shared _exportSuffix As String = ""
        Private Shared _exportExtension As String = ""
        ''' <summary>
        ''' Set once when the type first initializes, not again on each later use.
        ''' </summary>
        Private Shared _createdAt As DateTime = DateTime.Now
        Private Shared _exportLog As New ArrayList()
    End Class
End Namespace
