' Wraps a job code, stored as a clsCoJob of the JobCode job type, and lists the active job codes
' of the open company. GetJobCodes fills a DataSet table named "JobCode" from aJ1. Instances are
' created new or opened by Id or Abbreviation after a query over the shared go_Company connection
' confirms the row, and they throw when the company is closed or nothing matches. Edits are kept
' in memory until Save.
Option Strict On
Imports cyrebex.dataconnect

Public Class JobCode

#Region "Shared Procedures and Functions"
    Public Shared Function GetJobCodes() As DataSet
        '22-Jul-08
        'Returns dataset of all job codes
        If go_Company.IsOpen = True Then
            Dim ocmd As New OleDb.OleDbCommand
            ocmd.Connection = go_Company.Connection
            ' Returns rows with Status 1 other than Id 1, ordered by ListPosition.
            ocmd.CommandText = "SELECT Id, Title, Abbreviation FROM aJ1 " & _
                                "WHERE Status = " & 1 & _
                                " AND Id <> 1 " & _
                                "ORDER BY ListPosition"
            Dim oda As New OleDb.OleDbDataAdapter
            oda.SelectCommand = ocmd
            Dim ods As New DataSet
            oda.Fill(ods, "JobCode")
            Return ods
        Else
            Throw New CompanyNotOpenException
        End If
    End Function
#End Region

#Region "Declarations"
    ''' <summary>
    ''' Backing clsCoJob for every property and for Save.
    ''' </summary>
    Private mo_J1 As clsCoJob
#End Region

#Region "New Functions"
    Public Sub New()
        'Creates a new database
        Me.mo_J1 = New clsCoJob(RenbeTix.Support.cEnum.JobType.JobCode)
    End Sub

    Public Sub New(ByVal Id As Integer)
        'Finds and opens on an existing database
        If go_Company.IsOpen = True Then
            'Check if file exists
            Dim ocmd As New OleDb.OleDbCommand
            ocmd.Connection = go_Company.Connection
            ocmd.CommandText = "SELECT Id FROM aJ1 WHERE Id = ?"
            ocmd.Parameters.AddWithValue("@Id", Id)
            ' ExecuteScalar returns Nothing when aJ1 has no such Id.
            If IsNothing(ocmd.ExecuteScalar) = True Then
                Throw New DepartmentNotFoundException("Id: " & Id & " not found")
            Else
                'Open the file
                Me.mo_J1 = New clsCoJob(Id, RenbeTix.Support.cEnum.JobType.JobCode)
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
            ocmd.CommandText = "SELECT Id FROM aJ1 WHERE Abbreviation = ?"
            ' An empty string stands in for a Nothing abbreviation so the parameter is always set.
            ocmd.Parameters.AddWithValue("@Abbreviation", If(Abbreviation, String.Empty))
            If IsNothing(ocmd.ExecuteScalar) = True Then
                Throw New DepartmentNotFoundException("Abbreviation: " & Abbreviation & " not found")
            Else
                'Open the file
                Dim Id As Integer = CInt(ocmd.ExecuteScalar)
                Me.mo_J1 = New clsCoJob(Id, RenbeTix.Support.cEnum.JobType.JobCode)
            End If
        Else
            Throw New CompanyNotOpenException
        End If
    End Sub
#End Region

#Region "Procedures and Functions"
    Public Sub Save()
        'Saves job information to current file
        Me.mo_J1.Save()
    End Sub
#End Region

#Region "Public Properties"
    Public ReadOnly Property Id() As Integer
        Get
            Return Me.mo_J1.Id
        End Get
    End Property

    Public Property Title() As String
        Get
            Return Me.mo_J1.Title
        End Get
        Set(ByVal Value As String)
            ' A title longer than 30 characters is cut to 30, and a Nothing value throws on
            ' Length.
            If Value.Length > 30 Then
                Me.mo_J1.Title = Value.Substring(0, 30)
            Else
                Me.mo_J1.Title = Value
            End If
        End Set
    End Property

    Public Property Abbreviation() As String
        Get
            Return Me.mo_J1.Abbreviation
        End Get
        Set(ByVal Value As String)
            ' An 11-character abbreviation keeps only its first 8 characters.
            If Value.Length > 8 Then
                Me.mo_J1.Abbreviation = Value.Substring(0, 8)
            Else
                Me.mo_J1.Abbreviation = Value
            End If
        End Set
    End Property
#End Region

End Class
