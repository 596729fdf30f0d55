Option Strict On
Option Explicit On 

Imports System.Xml
Imports RenbeTix.NineForms
Imports RenbeTix.DataWrapper
Imports RenbeTix.Common
Imports RenbeTix.Text
Imports RenbeTix.General
Imports RenbeTix.FileLocation
Imports RenbeTix.File
Imports RenbeTix.Encrypt
Imports RenbeTix.ErrorHandler
Imports RenbeTix.ApplicationDigest

Namespace RenbeTix
Partial Public Class frmTechSupport
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' This provider is created in New rather than by the designer, so it is not held in
    ''' _components, and the Dispose override below does not release it.
    ''' </summary>
    Private WithEvents erp As System.Windows.Forms.ErrorProvider

    Private _companyLoaded As Boolean = False
    Private _employeesLoaded As Boolean = False
    Private _isDirty As Boolean = False
    Private _isUpdating As Boolean = False
    Private _isAuthorized As Boolean = False
    Private _actionLoaded As Boolean = False
    Private _formsLoaded As Boolean = False
    ''' <summary>
    ''' This field starts as an empty document rather than Nothing, and stays that way until it is
    ''' replaced.
    ''' </summary>
    Private _pageXml As XmlDocument = New XmlDocument

    ''' <summary>
    ''' Opening the form makes it a child of the main application window. Setting MdiParent throws
    ''' if that window is not an MDI container, and CType throws if AppState.MainForm is not a Form.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' Create the error provider.
        erp = New ErrorProvider

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        ' The designer builds the tab control as MainTabs; OnTabSelected handles tbs.Click.
        tbs = MainTabs

        ' Set the parent form of the MDI Container.
        Me.MdiParent = CType(Reports.AppState.MainForm, Form)

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is False when the finalizer calls this method. The component container is only
        ' released on an explicit Dispose, because other managed objects may already be finalized.
        If disposing Then
            If Not (_components Is Nothing) Then
                _components.Dispose()
            End If
        End If
        ' The base class is always disposed, and only after the container is released, whichever
        ' path called this method.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

    Friend WithEvents tbs As System.Windows.Forms.TabControl

#End Region
End Class
End Namespace
