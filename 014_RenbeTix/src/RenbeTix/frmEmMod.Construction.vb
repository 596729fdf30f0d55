' Sets up the employee form as a child window of the application's main form and keeps the passed
' Reports.Employee. It sizes six list views to their host panels, with each column a fixed
' fraction of the panel width. The fields hold edit and print permissions, the selected id, and
' Boolean flags for section and change state. Dispose frees _components only when disposing
' explicitly.
Namespace RenbeTix
Partial Public Class frmEmMod
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Private _canEdit As Boolean = True
    Friend CanPrint As Boolean = True
    Private _selectedId As Integer = 0
    Private _employmentPopulated As Boolean = False
    Private _isValidating As Boolean = False
    Private _addressLoaded As Boolean = False
    Private _isSaved As Boolean = False
    Private _employmentLoaded As Boolean = False
    Private _isPrefixRequired As Boolean = False
    Private _hasUnsavedChanges As Boolean = False
    Private _isSelectingRow As Boolean = False
    Private _isLeaveDirty As Boolean = False
    Private _deductionsDirty As Boolean = False
    Private _isDeductionChanged As Boolean = False
    Private _isDirectDepositChanged As Boolean = False
    Private _isEducationChanged As Boolean = False
    Private _customLoaded As Boolean = False
    Private _isGroupsChanged As Boolean = False
    Private _isStatusChanged As Boolean = False
    Private _isRetireChanged As Boolean = False
    Private _isJobChanged As Boolean = False
    Friend IsClosing As Boolean = True

    ''' <summary>
    ''' One error provider instance lives for the whole form's lifetime.
    ''' </summary>
    Private WithEvents ValidationErrors As New System.Windows.Forms.ErrorProvider

#End Region


    Friend Sub New(ByVal oForm As Reports.Employee)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Set the size of the listview. These controls cannot be "Docked" because they are children of Panel, winch are docked.
        ' so, for that one, we'll do dock manuallyi.

        Me.MdiParent = Reports.AppState.MainForm
        _employee = oForm
        ' The list view width must be set before the column lines, because each column width is
        ' computed from lsvInc.Width. For example, a 500-pixel panel gives CInt(352.1) = 352 and
        ' CInt(140.8) = 141, so 493 pixels are used and a small margin is left.
        lsvInc.Width = pnlIncSize.Width
        lsvInc.Columns(0).Width = CInt(lsvInc.Width * 0.7042)
        lsvInc.Columns(1).Width = CInt(lsvInc.Width * 0.2816)

        lsvTax.Width = pnlTaxSize.Width
        lsvTax.Columns(0).Width = CInt(lsvTax.Width * 0.7042)
        lsvTax.Columns(1).Width = CInt(lsvTax.Width * 0.2816)

        lsvDed.Width = pnlDedSize.Width
        lsvDed.Columns(0).Width = CInt(lsvDed.Width * 0.7042)
        lsvDed.Columns(1).Width = CInt(lsvDed.Width * 0.2816)


        ' The three fractions sum to 0.9839, so the columns stay slightly narrower than the panel.
        lsvLv.Width = pnlLvSize.Width
        lsvLv.Columns(0).Width = CInt(lsvLv.Width * 0.5319)
        lsvLv.Columns(1).Width = CInt(lsvLv.Width * 0.2393)
        lsvLv.Columns(2).Width = CInt(lsvLv.Width * 0.2127)

        lsvDD.Width = pnlDDSize.Width
        ' Column 0 is not resized and keeps its designer width, while columns 1 to 3 share 98
        ' percent of the panel.
        lsvDD.Columns(1).Width = CInt(lsvDD.Width * 0.3267)
        lsvDD.Columns(2).Width = CInt(lsvDD.Width * 0.3921)
        lsvDD.Columns(3).Width = CInt(lsvDD.Width * 0.2614)

        lsvEd.Width = pnlEdSize.Width
        lsvEd.Columns(0).Width = CInt(lsvEd.Width * 0.5494)
        lsvEd.Columns(1).Width = CInt(lsvEd.Width * 0.2197)
        lsvEd.Columns(2).Width = CInt(lsvEd.Width * 0.2197)
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' On the finalizer path only the base cleanup runs.
        If disposing Then
            If Not (_components Is Nothing) Then
                _components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
End Namespace
