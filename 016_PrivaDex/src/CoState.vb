' Wraps one company state record held in a clsCoState and exposes its stored fields as properties.
' An existing record is opened by Id or by Abbreviation after a query on aCoState over the shared
' go_Company connection confirms it exists; otherwise the constructor throws. Edits stay in the
' wrapped object until Save writes them.
Option Strict On
Imports cyrebex.dataconnect

Public Class CoState

#Region "Declarations"
    Private mo_CoState As clsCoState
#End Region

#Region "New Functions"
    Public Sub New()
        'Creates a new database
        Me.mo_CoState = New clsCoState
    End Sub

    Public Sub New(ByVal Id As Integer)
        'Finds and opens on an existing database
        If go_Company.IsOpen = True Then
            'Check if file exists
            Dim ocmd As New OleDb.OleDbCommand
            ocmd.Connection = go_Company.Connection
            ocmd.CommandText = "SELECT Id FROM aCoState WHERE Id = ?"
            ocmd.Parameters.AddWithValue("@Id", Id)
            ' ExecuteScalar returns Nothing when there is no match, so the not-found exception is
            ' raised before clsCoState tries to load the row.
            If IsNothing(ocmd.ExecuteScalar) = True Then
                Throw New CompanyStateNotFoundException("Id: " & Id & " not found")
            Else
                'Open the file
                Me.mo_CoState = New clsCoState(Id)
            End If
        Else
            Throw New CompanyNotOpenException
        End If
    End Sub

    Public Sub New(ByVal Abbreviation As String)
        'Finds and opens on an existing database
        If go_Company.IsOpen = True Then
            'Check if file exists
            Dim ocmd As New OleDb.OleDbCommand
            ocmd.Connection = go_Company.Connection
            ocmd.CommandText = "SELECT Id FROM aCoState WHERE Abbreviation = ?"
            ' A Nothing abbreviation is searched as an empty string; when several rows share an
            ' abbreviation, the first row returned supplies the Id.
            ocmd.Parameters.AddWithValue("@Abbreviation", If(Abbreviation, String.Empty))
            If IsNothing(ocmd.ExecuteScalar) = True Then
                Throw New CompanyStateNotFoundException("Abbreviation: " & Abbreviation & " not found")
            Else
                'Open the file
                Dim Id As Integer = CInt(ocmd.ExecuteScalar)
                Me.mo_CoState = New clsCoState(Id)
            End If
            ocmd = Nothing
        Else
            Throw New CompanyNotOpenException
        End If
    End Sub
#End Region

#Region "Procedures and Functions"
    Public Sub Save()
        'Saves state information to current file
        Me.mo_CoState.Save()
    End Sub
#End Region

#Region "Public Properties"
    Public ReadOnly Property Id() As Integer
        Get
            Return Me.mo_CoState.Id
        End Get
    End Property

    Public Property Status() As Integer
        Get
            Return CInt(mo_CoState.Status)
        End Get
        Set(ByVal Value As Integer)
            ' The integer is cast to the Status enum without a range check.
            mo_CoState.Status = CType(Value, RenbeTix.Support.cEnum.Status)
        End Set
    End Property

    ''' <summary>
    ''' There is no setter, so callers of this class cannot change the name.
    ''' </summary>
    Public ReadOnly Property Name() As String
        Get
            Return Me.mo_CoState.Name
        End Get
    End Property

    Public Property Abbreviation() As String
        Get
            Return Me.mo_CoState.Abbreviation
        End Get
        Set(ByVal Value As String)
            ' Longer values keep their first 8 characters, and a Nothing value throws on Length.
            If Value.Length > 8 Then
                Me.mo_CoState.Abbreviation = Value.Substring(0, 8)
            Else
                Me.mo_CoState.Abbreviation = Value
            End If
        End Set
    End Property
    Public Property AccountUI() As String
        Get
            Return Me.mo_CoState.AccountUI
        End Get
        Set(ByVal Value As String)
            ' Stored as given, with no length limit, unlike Abbreviation.
            Me.mo_CoState.AccountUI = Value
        End Set
    End Property

    Public Property AccountWH() As String
        'State Account for Withholding Tax
        Get
            Return Me.mo_CoState.AccountWH
        End Get
        Set(ByVal Value As String)
            Me.mo_CoState.AccountWH = Value
        End Set
    End Property

#End Region

End Class
