' Stand-in for System.Data.OleDb (Jet 4.0 provider), which Mono does not implement.
' Each Jet file (N09.cmn, *.D09) is one SQLite file at the same path, opened through
' Mono.Data.Sqlite. Only the members the program calls are here; see JetSql.vb for the
' translation of Jet SQL.
Imports System.Data.Common
Imports System.IO
Imports Mono.Data.Sqlite

Namespace System.Data.OleDb

    ''' <summary>
    ''' A connection to one Jet file, "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=path".
    ''' Like Jet, Open fails on an open connection and on a file that does not exist.
    ''' </summary>
    Public NotInheritable Class OleDbConnection
        Inherits DbConnection

        Private ms_ConnectionString As String = ""
        Private mo_Sqlite As SqliteConnection
        ' Readers still open on this connection: Jet closes them with it, SQLite would refuse to close.
        Private ReadOnly mo_Readers As New List(Of WeakReference)

        Shared Sub New()
            JetSql.RegisterFunctions()
        End Sub

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            ms_ConnectionString = connectionString
        End Sub

        Public Overrides Property ConnectionString() As String
            Get
                Return ms_ConnectionString
            End Get
            Set(ByVal value As String)
                If mo_Sqlite IsNot Nothing Then Throw New InvalidOperationException("Not allowed to change the 'ConnectionString' property. The connection's current state is open.")
                ms_ConnectionString = If(value, "")
            End Set
        End Property

        Public Overrides ReadOnly Property Database() As String
            Get
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property DataSource() As String
            Get
                Return JetSql.DataSourceOf(ms_ConnectionString)
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion() As String
            Get
                Return "04.00.0000"
            End Get
        End Property

        Public Overrides ReadOnly Property State() As ConnectionState
            Get
                Return If(mo_Sqlite Is Nothing, ConnectionState.Closed, ConnectionState.Open)
            End Get
        End Property

        ''' <summary>The open SQLite connection underneath; Nothing while closed.</summary>
        Friend ReadOnly Property Sqlite() As SqliteConnection
            Get
                Return mo_Sqlite
            End Get
        End Property

        Public Overrides Sub Open()
            If mo_Sqlite IsNot Nothing Then
                Throw New InvalidOperationException("The connection was not closed. The connection's current state is open.")
            End If
            Dim ls_File As String = JetSql.FindFile(JetSql.DataSourceOf(ms_ConnectionString))
            If ls_File = "" OrElse Not File.Exists(ls_File) Then
                Throw New OleDbException("Could not find file '" & JetSql.DataSourceOf(ms_ConnectionString) & "'.", -2147467259)
            End If
            Dim lo_Sqlite As New SqliteConnection("Data Source=" & ls_File & ";FailIfMissing=True")
            Try
                lo_Sqlite.Open()
                Using lo_Cmd As SqliteCommand = lo_Sqlite.CreateCommand()
                    ' Jet enforces relationships (ON DELETE CASCADE, refusals) and waits for a
                    ' file another connection is writing.
                    lo_Cmd.CommandText = "PRAGMA foreign_keys = ON; PRAGMA busy_timeout = 5000"
                    lo_Cmd.ExecuteNonQuery()
                End Using
            Catch ex As SqliteException
                lo_Sqlite.Dispose()
                Throw JetSql.JetError(ex, ls_File)
            End Try
            mo_Sqlite = lo_Sqlite
            OnStateChange(New StateChangeEventArgs(ConnectionState.Closed, ConnectionState.Open))
        End Sub

        Friend Sub AddReader(ByVal ao_Reader As OleDbDataReader)
            mo_Readers.RemoveAll(Function(w) Not w.IsAlive)
            mo_Readers.Add(New WeakReference(ao_Reader))
        End Sub

        Public Overrides Sub Close()
            If mo_Sqlite Is Nothing Then Return
            For Each lo_Ref As WeakReference In mo_Readers.ToArray()
                Dim lo_Reader As OleDbDataReader = TryCast(lo_Ref.Target, OleDbDataReader)
                If lo_Reader IsNot Nothing Then lo_Reader.Close()
            Next
            mo_Readers.Clear()
            mo_Sqlite.Dispose()
            mo_Sqlite = Nothing
            OnStateChange(New StateChangeEventArgs(ConnectionState.Open, ConnectionState.Closed))
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

        Public Overrides Sub ChangeDatabase(ByVal databaseName As String)
            Throw New NotSupportedException()
        End Sub

        Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As IsolationLevel) As DbTransaction
            Throw New NotSupportedException("Transactions are not part of the OleDb stand-in.")
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New OleDbCommand("", Me)
        End Function

    End Class

End Namespace
