' Defines a window that opens as an MDI child of the application's main form and holds report
' buttons, tab pages, a stack list and a remote list view as designer fields. It keeps one shared
' default instance. DefInstance builds a new form whenever the stored one is missing or disposed,
' and the constructor uses a shared flag to tell when the object it is building should be that
' instance. The constructor then builds the controls, attaches the form to the main window and
' sizes two list view columns from the list's width. Dispose releases the designer container
' before the base form.
#Region " Imports "

Imports System.ComponentModel

Imports RenbeTix.Controls.ReportButton
Imports RenbeTix.Controls.TextBox

#End Region

Namespace RenbeTix

    Partial Public Class ReportSelectForm
        Inherits System.Windows.Forms.Form

#Region " Code Begin "

#Region " Declarations "

#Region " Form Reference "

        Private _isLoaded As Boolean

        ''' <summary>
        ''' Holds the form that DefInstance returns. The setter or the constructor may replace it,
        ''' and the getter treats a disposed form here as absent.
        ''' </summary>
        Private Shared _defaultInstance As ReportSelectForm
        ''' <summary>
        ''' True only while DefInstance's getter is running its New call, so the constructor can
        ''' tell that the object it is building is meant to be the default instance.
        ''' </summary>
        Private Shared _isCreatingDefInstance As Boolean
        ''' <summary>
        ''' Getting this never returns a disposed form, because a disposed one is discarded and a
        ''' fresh form is built. Setting Nothing makes the next get create a new form.
        ''' </summary>
        Public Shared Property DefInstance() As ReportSelectForm
            Get
                If _defaultInstance Is Nothing OrElse _defaultInstance.IsDisposed Then
                    _isCreatingDefInstance = True
                    ' The constructor has already stored Me because the flag was raised, so this
                    ' assignment stores the same object a second time.
                    _defaultInstance = New ReportSelectForm()
                    _isCreatingDefInstance = False
                End If
                Return _defaultInstance
            End Get
            Set(ByVal value As ReportSelectForm)
                _defaultInstance = value
            End Set
        End Property

#End Region

#Region " Constructor "

        ''' <summary>
        ''' Registers itself as the default instance only when none exists yet. An existing default
        ''' is never replaced from here, so any further instances created with New stay separate
        ''' from DefInstance.
        ''' </summary>
        Public Sub New()
            If _defaultInstance Is Nothing Then
                If _isCreatingDefInstance Then
                    _defaultInstance = Me
                Else
                    ' Assembly.EntryPoint is Nothing when the executing assembly has no entry
                    ' point, which makes the check below throw. The empty Catch lets construction
                    ' continue without registering a default.
                    Try
                        'For the start-up form, the first instance created is the default instance.
                        If System.Reflection.Assembly.GetExecutingAssembly().EntryPoint.DeclaringType Is Me.GetType() Then
                            _defaultInstance = Me
                        End If
                    Catch
                    End Try
                End If
            End If

            InitializeComponent()

            ' Runs after InitializeComponent so the controls exist first. Setting MdiParent throws
            ' if the main form is not an MDI container, while a Nothing value leaves this form
            ' top-level.
            Me.MdiParent = Global.Reports.AppState.MainForm
            ' Widths are fixed fractions of the list's width at construction, so a later resize
            ' does not rescale them. Example: a 1000-pixel list gives CInt(284.93) = 285 for
            ' column 1 and CInt(670.96) = 671 for column 2, and column 0 keeps its designer width.
            ' Indexes 1 and 2 need at least three columns from InitializeComponent.
            lsvRemote.Columns(1).Width = CInt(lsvRemote.Width * 0.2849264705882353)
            lsvRemote.Columns(2).Width = CInt(lsvRemote.Width * 0.6709558823529411)
        End Sub

#End Region

#End Region

#Region " Functions & Subs "

#Region " Public "

#End Region

#Region " Private "

#End Region

#Region " Clean Up "

        ''' <summary>
        ''' Disposes the designer container only on an explicit dispose, not on the finalizer path,
        ''' then always passes on to the base form so its handle and child controls are released.
        ''' After this, DefInstance will build a new form.
        ''' </summary>
        Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub

#End Region

#End Region

#End Region

#Region " Obsolete "

#Region " Controls "

#End Region

#End Region

#Region " Designer "

#Region " Windows Form Designer generated code "

        'Required by the Visual Basic Form Designer
        Private _components As System.ComponentModel.IContainer

        ''' <summary>
        ''' These fields are assigned in InitializeComponent. Declaring them WithEvents lets
        ''' handlers in the class bind to them with Handles clauses, and assigning a new control to
        ''' a field moves those handlers to it.
        ''' </summary>
        Friend WithEvents rpbDP_Supplemental0 As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbDP_Supplemental1 As RenbeTix.Controls.ReportButton
        Friend WithEvents lblDP As System.Windows.Forms.Label
        Friend WithEvents btnStackPost As System.Windows.Forms.Button
        Friend WithEvents rpbPD_Overview As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbCoSetup As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbInvoicing As RenbeTix.Controls.ReportButton
        Friend WithEvents tbs As System.Windows.Forms.TabControl
        Friend WithEvents tabPayDate As System.Windows.Forms.TabPage
        Friend WithEvents tabOther As System.Windows.Forms.TabPage
        Friend WithEvents rpbEmNotes As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbCoList As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbEmSetup As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbCoNotes As RenbeTix.Controls.ReportButton
        Friend WithEvents btnClose As System.Windows.Forms.Button
        Friend WithEvents btnHelp As System.Windows.Forms.Button
        Friend WithEvents tabTax As System.Windows.Forms.TabPage
        Friend WithEvents tabSummary As System.Windows.Forms.TabPage
        Friend WithEvents tabManagement As System.Windows.Forms.TabPage
        Friend WithEvents tabCombined As System.Windows.Forms.TabPage
        Friend WithEvents tabLeave As System.Windows.Forms.TabPage
        Friend WithEvents tabDepartment As System.Windows.Forms.TabPage
        Friend WithEvents tabStack As System.Windows.Forms.TabPage
        Friend WithEvents rpbAbbreviations As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbPD_Totals As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbPD_PayDates As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbPD_Records As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbPD_Details As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbPD_Summary As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbSM_Overview As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbSM_Income As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbSM_TaxDed As RenbeTix.Controls.ReportButton
        Friend WithEvents lblSM As System.Windows.Forms.Label
        Friend WithEvents rpbSM_User5 As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbSM_User4 As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbSM_User3 As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbSM_User2 As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbSM_User1 As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbSM_User0 As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbSM_ByEmployee0 As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbSM_ByEmployee1 As RenbeTix.Controls.ReportButton
        Friend WithEvents cboStack As System.Windows.Forms.ComboBox
        Friend WithEvents lblStackName As System.Windows.Forms.Label
        Friend WithEvents lblStackList As System.Windows.Forms.Label
        Friend WithEvents lstStack As System.Windows.Forms.ListBox
        Friend WithEvents btnStackPrint As System.Windows.Forms.Button
        Friend WithEvents btnStackAdd As System.Windows.Forms.Button
        Friend WithEvents btnStackModify As System.Windows.Forms.Button
        Friend WithEvents btnStackDelete As System.Windows.Forms.Button
        Friend WithEvents rpbPD_CheckRegister As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbCM_User5 As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbCM_User4 As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbCM_User3 As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbCM_User2 As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbCM_User1 As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbCM_User0 As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbCM_TaxDed As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbDP_DepartmentOverview As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbDP_JobCodeOverview As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbDP_User0 As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbDP_User1 As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbDP_User2 As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbDP_User3 As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbDP_User4 As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbDP_User5 As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbDN_Retirement As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbTX_Local As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbPD_GeneralLedger_Dept As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbMN_Education As RenbeTix.Controls.ReportButton
        Friend WithEvents tabTime As TabPage
        Friend WithEvents rpbTM_Dates As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbTM_DailyDetail As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbTM_EmployeeDetail As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbTM_Summary As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbTM_CertifiedPayroll As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbCoAddress As RenbeTix.Controls.ReportButton
        Friend WithEvents rpbRmBilling As RenbeTix.Controls.ReportButton
        Friend WithEvents tabRemote As TabPage
        ''' <summary>
        ''' The constructor resizes its columns 1 and 2 by index, so changing the column count or
        ''' order in the designer changes which columns get those widths.
        ''' </summary>
        Friend WithEvents lsvRemote As System.Windows.Forms.ListView
        Friend WithEvents btnRemote_Delete As System.Windows.Forms.Button
        Friend WithEvents colId As System.Windows.Forms.ColumnHeader
        Friend WithEvents colPeriod As System.Windows.Forms.ColumnHeader
        Friend WithEvents colTitle As System.Windows.Forms.ColumnHeader
        Friend WithEvents lnkRemote_SelectAll As System.Windows.Forms.LinkLabel

#End Region

#End Region

    End Class

End Namespace
