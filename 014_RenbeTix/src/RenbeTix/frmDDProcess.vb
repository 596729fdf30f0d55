' Partial definition of an MDI child window that works on one organization under one DD company
' option. The constructor runs InitializeComponent first, then loads the organization through the
' application's shared connection and attaches the window to the application's main form. The
' other fields hold the chosen date range, counters, running totals and collected messages.
Option Explicit On 
Option Strict On

Imports RenbeTix.Support
Imports RenbeTix.Common
Imports System.CodeDom

Namespace RenbeTix
Partial Public Class frmDDProcess
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New(ByVal ai_IdOrg As Integer, _
                   ByVal ae_DDCoOption As cEnum.DDCoOption)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The organization is loaded once, at construction, from the connection held by the
        ' application context, with ai_IdOrg passed through unchanged.
        _organization = New clsDDOrg(AppHost.AppContext.Program.Connection, ai_IdOrg)
        _coOption = ae_DDCoOption
        ' Option Strict On requires the explicit CType here, and it throws InvalidCastException if
        ' MainForm is not a Form. Windows Forms also rejects an MdiParent that is not an MDI
        ' container.
        MdiParent = CType(AppHost.AppContext.MainForm, System.Windows.Forms.Form)
    End Sub 'New

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call, so the component container is
        ' released only then. The base Dispose runs in both cases.
        If disposing Then
            If Not (_components Is Nothing) Then
                _components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents lblOriginator As System.Windows.Forms.Label
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents txtOriginator As System.Windows.Forms.TextBox
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents lblEnding As System.Windows.Forms.Label
    Friend WithEvents btnFile As System.Windows.Forms.Button
    Friend WithEvents btnJournal As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents dtpDate As Controls.DatePicker
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents txtTime As System.Windows.Forms.TextBox
    Friend WithEvents lblId As System.Windows.Forms.Label
    Friend WithEvents txtId As System.Windows.Forms.TextBox
    Friend WithEvents grpInclude As System.Windows.Forms.GroupBox
    Friend WithEvents grpExclude As System.Windows.Forms.GroupBox
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents dtpEnding As Controls.DatePicker
    Friend WithEvents dtpBeginning As Controls.DatePicker
    Friend WithEvents chkIncludePayment As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludePayroll As System.Windows.Forms.CheckBox
    Friend WithEvents chkExcludeProcessed As System.Windows.Forms.CheckBox
    Friend WithEvents btnDDFileSpec As System.Windows.Forms.Button
    Friend WithEvents chkIncludeDeposit As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeForm1099MISC As System.Windows.Forms.CheckBox
    Friend WithEvents grpRange As System.Windows.Forms.GroupBox
    Friend WithEvents chkIncludeForm1099DIV As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeForm1099INT As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeForm1099R As System.Windows.Forms.CheckBox
    Friend WithEvents btnInterceptEFT As System.Windows.Forms.Button
#End Region

#Region " Member Variables and Properties "
    Private _organization As clsDDOrg
    Private _coOption As cEnum.DDCoOption
    Private _isPayroll As Boolean
    Private FileGenerated As Boolean
    Private _startDate As Date
    Private _endDate As Date
    Private _balanceOption As cEnum.DDFileBalanceOption
    Private TraceNumberPrefix As String


#End Region

#Region " Properties "
    ''' <summary>
    ''' Holds the form's checking accounts as an array of CkActType.
    ''' </summary>
    Private _checkingAccounts() As CkActType
    Private BatchNumber As Integer
    Private _recordCount As Integer
    Private EntrySequence As Integer
    Private AddendaCount As Integer
    ''' <summary>
    ''' Decimal keeps the sum of many amounts exact, with none of the binary rounding that Double
    ''' would bring.
    ''' </summary>
    Private _routingHashTotal As Decimal
    Private _creditTotal As Decimal
    Private _debitTotal As Decimal
    ''' <summary>
    ''' _messageCount is kept apart from the _messages array, so the count does not have to match
    ''' the array's length.
    ''' </summary>
    Private _messageCount As Integer
    Private _messages() As String

#End Region


#Region " Method EventsH"
    Private _permissions As Common.cPermissions

#End Region

    ''' <summary>
    ''' The "Authorization" program setting (1 no security, 2 system password, 3 user logon) under
    ''' the names the processing parts use; Administrator and Memb both mean the user logon.
    ''' </summary>
    Private Enum Aut
        ''' <summary>
        ''' Shares the value 3 with cmnUI.UserAuthorization.Administrator, so either name tests the
        ''' same setting value.
        ''' </summary>
        Memb = 3
    End Enum

    Private NotInheritable Class cmnUI
        ''' <summary>
        ''' The values follow the program setting's numbering and leave 2 without a member, so a
        ''' setting of 2 matches no named value.
        ''' </summary>
        Friend Enum UserAuthorization
            User = 1
            Administrator = 3
        End Enum
    End Class

End Class 'frmDDProcess
End Namespace
