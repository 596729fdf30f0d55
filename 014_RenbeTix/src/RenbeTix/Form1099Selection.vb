' Shows a Windows Forms MDI child that groups report buttons on tabs, alongside a remote list view
' and a stack list with add, modify, delete, print and post buttons. The shared DefInstance
' property hands out one reusable instance and builds a new one once the previous one is disposed.
' The constructor works with that property through a shared flag, so a form built by the getter
' registers itself. After designer setup, the constructor attaches the form to the main window and
' sizes two list columns from the list's width.
Imports dz.Data
Imports dzgo
Imports renbeTix.Common.enm

Namespace RenbeTix
Partial Public Class Form1099Selection
    Inherits System.Windows.Forms.Form

#Region " Initialize "

    ''' <summary>
    ''' True only while the DefInstance getter is constructing a form; it tells the constructor to
    ''' register that new form as the default instance even when this is not the startup type.
    ''' </summary>
    Private Shared _creatingDefaultInstance As Boolean
    Private _isInitialized As Boolean

    ''' <summary>
    ''' Registration happens only when no default instance is held, so a second form built directly
    ''' leaves the existing default in place.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        If _defaultInstance Is Nothing Then
            If _creatingDefaultInstance Then
                _defaultInstance = Me
            Else
                Try
                    ' Outside the getter, the form becomes the default only when the assembly's
                    ' entry point is declared on this same type; any exception here, such as from
                    ' a missing entry point, is ignored and the form stays unregistered.
                    If Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then _defaultInstance = Me
                Catch
                End Try
            End If
        End If

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Set after InitializeComponent, so the form opens inside the main window as an MDI child.
        Me.MdiParent = Reports.AppState.MainForm

        ' The column widths are fractions of the list's current width. For a width of 1000 pixels,
        ' column 1 gets CInt(284.93) = 285 and column 2 gets CInt(670.96) = 671, which leaves the
        ' rest for column 0 and the borders.
        lsvRemote.Columns(1).Width = CInt(lsvRemote.Width * 0.2849264705882353)
        lsvRemote.Columns(2).Width = CInt(lsvRemote.Width * 0.6709558823529411)
    End Sub

#End Region

#Region " Component "

    ''' <summary>
    ''' WithEvents lets handlers declared with Handles stay wired to whichever control is assigned
    ''' to each field.
    ''' </summary>
    Friend WithEvents DepartmentSectionLabel As System.Windows.Forms.Label
    Friend WithEvents rpbDP_Supplemental1 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbDP_Supplemental0 As RenbeTix.Controls.ReportButton
    Friend WithEvents tabRemote As System.Windows.Forms.TabPage
    Friend WithEvents lnkRemote_SelectAll As System.Windows.Forms.LinkLabel
    Friend WithEvents btnRemote_Delete As System.Windows.Forms.Button
    Friend WithEvents lsvRemote As System.Windows.Forms.ListView
    Friend WithEvents colId As System.Windows.Forms.ColumnHeader
    Friend WithEvents colPeriod As System.Windows.Forms.ColumnHeader
    Friend WithEvents colTitle As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnStackPost As System.Windows.Forms.Button
    ''' <summary>
    ''' Backing store for DefInstance, filled either by the constructor's registration or directly
    ''' through the property's setter.
    ''' </summary>
    Private Shared _defaultInstance As Form1099Selection

    ''' <summary>
    ''' Reading this never returns a disposed form. A missing or disposed instance is replaced by a
    ''' new one built with the flag raised, so the constructor stores it and the getter returns that
    ''' same object.
    ''' </summary>
    Public Shared Property DefInstance() As Form1099Selection
        Get
            If _defaultInstance Is Nothing OrElse _defaultInstance.IsDisposed Then
                _creatingDefaultInstance = True
                _defaultInstance = New Form1099Selection
                _creatingDefaultInstance = False
            End If
            Return _defaultInstance
        End Get
        Set(ByVal value As Form1099Selection)
            _defaultInstance = value
        End Set
    End Property
    'Form overrides dispose to clean up the component list.
    Private _components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Releases the component container only on an explicit dispose, not during finalization, and
    ''' skips it when it is Nothing; the base form then releases its own resources.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso _components IsNot Nothing Then
            _components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ReportTabs As System.Windows.Forms.TabControl
    Friend WithEvents tbsOther As System.Windows.Forms.TabPage
    Friend WithEvents rpbPD_PayDates As RenbeTix.Controls.ReportButton
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents rpbOT_CoList As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbOT_CoNotes As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbOT_Abbreviations As RenbeTix.Controls.ReportButton
    Friend WithEvents tabTax As System.Windows.Forms.TabPage
    Friend WithEvents tabSummary As System.Windows.Forms.TabPage
    Friend WithEvents tabManagement As System.Windows.Forms.TabPage
    Friend WithEvents tabStack As System.Windows.Forms.TabPage
    Friend WithEvents tabCombined As System.Windows.Forms.TabPage
    Friend WithEvents rpbOT_RcNotes As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbOT_RcSetup As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbPD_CheckRegister As RenbeTix.Controls.ReportButton
    Friend WithEvents btnStackDelete As System.Windows.Forms.Button
    Friend WithEvents btnStackModify As System.Windows.Forms.Button
    Friend WithEvents btnStackAdd As System.Windows.Forms.Button
    Friend WithEvents btnStackPrint As System.Windows.Forms.Button
    Friend WithEvents lstStack As System.Windows.Forms.ListBox
    Friend WithEvents lblStackList As System.Windows.Forms.Label
    Friend WithEvents lblStackName As System.Windows.Forms.Label
    Friend WithEvents cboStack As System.Windows.Forms.ComboBox
    Friend WithEvents rpbPD_GeneralLedger As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbPD_Totals As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbPD_Records As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbPD_Deposit As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbSM_User0 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbSM_Overview As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbPD_Summary As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbSM_User1 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbSM_User2 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbSM_User3 As RenbeTix.Controls.ReportButton
    Friend WithEvents SummarySectionLabel As System.Windows.Forms.Label
    Friend WithEvents rpbSM_ByRecipient1 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbSM_ByRecipient0 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbPD_Details As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbTX_Form945 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbTX_Form1096 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbTX_Form1099MISC As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbTX_Form1099DIV As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbTX_Form1099INT As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbTX_Form1099R As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbTX_Status As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbTX_LiabilityByTax As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbTX_LiabilityByDeposit As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbCM_Overview As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbCM_User2 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbCM_User1 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbCM_User0 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbCM_User3 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbMN_AddressList As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbMN_BirthdayList As RenbeTix.Controls.ReportButton

#End Region

End Class
End Namespace
