' Wraps a department, stored as a clsCoJob of the Department job type, and lists the active
' departments for the open company. The shared GetDepartments overloads fill a DataSet table named
' "Department" from aDp. Instances are created new or opened by Id, Abbreviation or DpGUID after a
' query over go_Company confirms the row. Property edits stay in the wrapped object until Save.
' The unused DUMMY parameters only make the overloads distinguishable by signature.
Option Strict On
Imports cyrebex.dataconnect

Public Class Department

#Region "Shared Procedures and Functions"
    Public Shared Function GetDepartments() As DataSet
        '24-Jul-08
        'Returns dataset of all departments for current company
        If go_Company.IsOpen = True Then
            Dim ocmd As New OleDb.OleDbCommand
            ocmd.Connection = go_Company.Connection
            ' Returns Id, Title and Abbreviation for rows whose Status is 1, leaves out the row
            ' with Id 1, and orders by ListPosition; the values are literals, so no parameters are
            ' needed.
            ocmd.CommandText = "SELECT Id, Title, Abbreviation FROM aDp " & _
                                "WHERE Status = " & 1 & _
                                " AND Id <> 1 " & _
                                "ORDER BY ListPosition"
            Dim oda As New OleDb.OleDbDataAdapter
            oda.SelectCommand = ocmd
            Dim ods As New DataSet
            ' Fill opens the connection itself only if it was closed and returns it to that state
            ' afterwards; the rows land in a table named "Department".
            oda.Fill(ods, "Department")
            Return ods
        Else
            Throw New CompanyNotOpenException
        End If
    End Function

    ''' <summary>
    ''' DUMMY is never read; it exists so this overload, which keeps the Id 1 row and adds DpGUID,
    ''' can sit beside the parameterless one.
    ''' </summary>
    Public Shared Function GetDepartments(ByVal DUMMY As Integer) As DataSet
        '24-Jul-08
        'Returns dataset of all departments for current company
        If go_Company.IsOpen = True Then
            Dim ocmd As New OleDb.OleDbCommand
            ocmd.Connection = go_Company.Connection
            ocmd.CommandText = "SELECT Id, Title, Abbreviation, DpGUID FROM aDp " & _
                                "WHERE Status = " & 1 & _
                                " ORDER BY ListPosition"
            Dim oda As New OleDb.OleDbDataAdapter
            oda.SelectCommand = ocmd
            Dim ods As New DataSet
            oda.Fill(ods, "Department")
            Return ods
        Else
            Throw New CompanyNotOpenException
        End If
    End Function
#End Region

#Region "Declarations"
    Private mo_Dp As clsCoJob
#End Region

#Region "New Functions"
    Public Sub New()
        'Creates a new database
        Me.mo_Dp = New clsCoJob(RenbeTix.Support.cEnum.JobType.Department)
    End Sub

    Public Sub New(ByVal Id As Integer)
        'Finds and opens on an existing database
        If go_Company.IsOpen = True Then
            'Check if file exists
            Dim ocmd As New OleDb.OleDbCommand
            ocmd.Connection = go_Company.Connection
            ocmd.CommandText = "SELECT Id FROM aDp WHERE Id = ?"
            ocmd.Parameters.AddWithValue("@Id", Id)
            ' Nothing from ExecuteScalar means no aDp row has this Id.
            If IsNothing(ocmd.ExecuteScalar) = True Then
                Throw New DepartmentNotFoundException("Id: " & Id & " not found")
            Else
                'Open the file
                Me.mo_Dp = New clsCoJob(Id, RenbeTix.Support.cEnum.JobType.Department)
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
            ocmd.CommandText = "SELECT Id FROM aDp WHERE Abbreviation = ?"
            ' A Nothing abbreviation is searched as an empty string; duplicate abbreviations
            ' resolve to the first row returned.
            ocmd.Parameters.AddWithValue("@Abbreviation", If(Abbreviation, String.Empty))
            If IsNothing(ocmd.ExecuteScalar) = True Then
                Throw New DepartmentNotFoundException("Abbreviation: " & Abbreviation & " not found")
            Else
                'Open the file
                Dim Id As Integer = CInt(ocmd.ExecuteScalar)
                Me.mo_Dp = New clsCoJob(Id, RenbeTix.Support.cEnum.JobType.Department)
            End If
        Else
            Throw New CompanyNotOpenException
        End If
    End Sub


    ''' <summary>
    ''' DUMMY is ignored; it separates this GUID lookup from the Abbreviation constructor, which
    ''' also takes one String.
    ''' </summary>
    Public Sub New(ByVal DpGUID As String, ByVal DUMMY As Integer)
        'Finds and opens on an existing database
        If go_Company.IsOpen = True Then
            'Check if file exists
            Dim ocmd As New OleDb.OleDbCommand
            ocmd.Connection = go_Company.Connection
            ocmd.CommandText = "SELECT Id FROM aDp WHERE DpGUID = ?"
            ocmd.Parameters.AddWithValue("@DpGUID", If(DpGUID, String.Empty))
            If IsNothing(ocmd.ExecuteScalar) = True Then
                Throw New DepartmentNotFoundException("GUID: " & DpGUID & " not found")
            Else
                'Open the file
                Dim Id As Integer = CInt(ocmd.ExecuteScalar)
                Me.mo_Dp = New clsCoJob(Id, RenbeTix.Support.cEnum.JobType.Department)
            End If
            ocmd = Nothing
        Else
            Throw New CompanyNotOpenException
        End If
    End Sub
#End Region

#Region "Procedures and Functions"
    Public Sub Save()
        'Saves job information to current file
        Me.mo_Dp.Save()
    End Sub
#End Region

#Region "Public Properties"
    Public ReadOnly Property Id() As Integer
        Get
            Return Me.mo_Dp.Id
        End Get
    End Property

    Public Property Title() As String
        Get
            Return Me.mo_Dp.Title
        End Get
        Set(ByVal Value As String)
            ' A 40-character title keeps its first 30 characters; a Nothing value throws on
            ' Length.
            If Value.Length > 30 Then
                Me.mo_Dp.Title = Value.Substring(0, 30)
            Else
                Me.mo_Dp.Title = Value
            End If
        End Set
    End Property

    Public Property Abbreviation() As String
        Get
            Return Me.mo_Dp.Abbreviation
        End Get
        Set(ByVal Value As String)
            ' Abbreviations longer than 8 characters are truncated to 8 before reaching the
            ' record.
            If Value.Length > 8 Then
                Me.mo_Dp.Abbreviation = Value.Substring(0, 8)
            Else
                Me.mo_Dp.Abbreviation = Value
            End If
        End Set
    End Property

    Public Property DpGUID() As String
        Get
            Return Me.mo_Dp.DpGUID
        End Get
        Set(ByVal Value As String)
            Me.mo_Dp.DpGUID = Value
        End Set
    End Property
#End Region

End Class
