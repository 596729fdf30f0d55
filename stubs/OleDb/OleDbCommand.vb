' Stand-in for System.Data.OleDb (Jet 4.0 provider) over SQLite: the command.
' The Jet SQL text is translated (JetSql.Translate) and its parameters are bound by position,
' whatever their names, as Jet does.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace System.Data.OleDb

    Public NotInheritable Class OleDbCommand
        Inherits DbCommand

        Private ms_CommandText As String = ""
        Private mo_Connection As OleDbConnection
        Private mo_Transaction As DbTransaction
        Private ReadOnly mo_Parameters As New OleDbParameterCollection
        Private mi_Timeout As Integer = 30
        Private me_Type As CommandType = CommandType.Text
        Private mb_DesignTimeVisible As Boolean = True
        Private me_UpdatedRowSource As UpdateRowSource = UpdateRowSource.Both

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String)
            CommandText = cmdText
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            mo_Connection = connection
        End Sub

        Public Overrides Property CommandText() As String
            Get
                Return ms_CommandText
            End Get
            Set(ByVal value As String)
                ms_CommandText = If(value, "")
            End Set
        End Property

        Public Shadows Property Connection() As OleDbConnection
            Get
                Return mo_Connection
            End Get
            Set(ByVal value As OleDbConnection)
                mo_Connection = value
            End Set
        End Property

        Protected Overrides Property DbConnection() As DbConnection
            Get
                Return mo_Connection
            End Get
            Set(ByVal value As DbConnection)
                mo_Connection = DirectCast(value, OleDbConnection)
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters() As OleDbParameterCollection
            Get
                Return mo_Parameters
            End Get
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection() As DbParameterCollection
            Get
                Return mo_Parameters
            End Get
        End Property

        Protected Overrides Property DbTransaction() As DbTransaction
            Get
                Return mo_Transaction
            End Get
            Set(ByVal value As DbTransaction)
                mo_Transaction = value
            End Set
        End Property

        Public Overrides Property CommandTimeout() As Integer
            Get
                Return mi_Timeout
            End Get
            Set(ByVal value As Integer)
                mi_Timeout = value
            End Set
        End Property

        Public Overrides Property CommandType() As CommandType
            Get
                Return me_Type
            End Get
            Set(ByVal value As CommandType)
                me_Type = value
            End Set
        End Property

        Public Overrides Property DesignTimeVisible() As Boolean
            Get
                Return mb_DesignTimeVisible
            End Get
            Set(ByVal value As Boolean)
                mb_DesignTimeVisible = value
            End Set
        End Property

        Public Overrides Property UpdatedRowSource() As UpdateRowSource
            Get
                Return me_UpdatedRowSource
            End Get
            Set(ByVal value As UpdateRowSource)
                me_UpdatedRowSource = value
            End Set
        End Property

        Public Overrides Sub Cancel()
        End Sub

        Public Overrides Sub Prepare()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New OleDbParameter()
        End Function

        ''' <summary>
        ''' Makes the SQLite command: translated text, and one unnamed SQLite parameter per '?'
        ''' taken from this command's parameters in order.
        ''' </summary>
        Private Function MakeSqliteCommand(ByVal as_Method As String) As SqliteCommand
            If mo_Connection Is Nothing Then
                Throw New InvalidOperationException(as_Method & ": Connection property has not been initialized.")
            End If
            If mo_Connection.Sqlite Is Nothing Then
                Throw New InvalidOperationException(as_Method & " requires an open and available Connection. The connection's current state is closed.")
            End If
            Dim li_Markers As Integer
            Dim lo_Cmd As SqliteCommand = mo_Connection.Sqlite.CreateCommand()
            lo_Cmd.CommandText = JetSql.Translate(ms_CommandText, li_Markers)
            If li_Markers > mo_Parameters.Count Then
                Throw New OleDbException("No value given for one or more required parameters.", -2147217904)
            End If
            For li_Index As Integer = 0 To li_Markers - 1
                Dim lo_Parm As OleDbParameter = mo_Parameters(li_Index)
                lo_Cmd.Parameters.Add(New SqliteParameter() With {.Value = JetSql.ToSqlite(lo_Parm.Value, lo_Parm.OleDbType)})
            Next
            Return lo_Cmd
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Using lo_Cmd As SqliteCommand = MakeSqliteCommand("ExecuteNonQuery")
                Try
                    Return lo_Cmd.ExecuteNonQuery()
                Catch ex As SqliteException
                    Throw JetSql.JetError(ex, ms_CommandText)
                End Try
            End Using
        End Function

        ''' <summary>First column of the first row; Nothing when there is no row, DBNull for NULL.</summary>
        Public Overrides Function ExecuteScalar() As Object
            Using lo_Reader As OleDbDataReader = ExecuteReader(CommandBehavior.Default)
                If lo_Reader.Read() Then Return lo_Reader.GetValue(0)
                Return Nothing
            End Using
        End Function

        Public Shadows Function ExecuteReader() As OleDbDataReader
            Return ExecuteReader(CommandBehavior.Default)
        End Function

        Public Shadows Function ExecuteReader(ByVal behavior As CommandBehavior) As OleDbDataReader
            Dim lo_Cmd As SqliteCommand = MakeSqliteCommand("ExecuteReader")
            Try
                ' Closing the connection is left to the wrapper, which knows the OleDb connection.
                Dim lo_Reader As New OleDbDataReader(lo_Cmd.ExecuteReader(behavior And Not CommandBehavior.CloseConnection), lo_Cmd, _
                    If((behavior And CommandBehavior.CloseConnection) <> 0, mo_Connection, Nothing))
                mo_Connection.AddReader(lo_Reader)
                Return lo_Reader
            Catch ex As SqliteException
                lo_Cmd.Dispose()
                Throw JetSql.JetError(ex, ms_CommandText)
            End Try
        End Function

        Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As DbDataReader
            Return ExecuteReader(behavior)
        End Function

    End Class

    ''' <summary>The OleDb parameter types the program names.</summary>
    Public Enum OleDbType
        [Integer] = 3
        [Date] = 7
        VarWChar = 202
    End Enum

    Public NotInheritable Class OleDbParameter
        Inherits DbParameter

        Private ms_Name As String = ""
        Private mo_Value As Object
        Private me_OleDbType As OleDbType = OleDbType.VarWChar
        Private me_DbType As DbType = DbType.String
        Private me_Direction As ParameterDirection = ParameterDirection.Input
        Private mb_IsNullable As Boolean
        Private mi_Size As Integer
        Private ms_SourceColumn As String = ""
        Private mb_SourceColumnNullMapping As Boolean
        Private me_SourceVersion As DataRowVersion = DataRowVersion.Current

        Public Sub New()
        End Sub

        Public Overrides Property Value() As Object
            Get
                Return mo_Value
            End Get
            Set(ByVal value As Object)
                mo_Value = value
            End Set
        End Property

        Public Property OleDbType() As OleDbType
            Get
                Return me_OleDbType
            End Get
            Set(ByVal value As OleDbType)
                me_OleDbType = value
            End Set
        End Property

        Public Overrides Property ParameterName() As String
            Get
                Return ms_Name
            End Get
            Set(ByVal value As String)
                ms_Name = If(value, "")
            End Set
        End Property

        Public Overrides Property DbType() As DbType
            Get
                Return me_DbType
            End Get
            Set(ByVal value As DbType)
                me_DbType = value
            End Set
        End Property

        Public Overrides Sub ResetDbType()
            me_DbType = DbType.String
        End Sub

        Public Overrides Property Direction() As ParameterDirection
            Get
                Return me_Direction
            End Get
            Set(ByVal value As ParameterDirection)
                me_Direction = value
            End Set
        End Property

        Public Overrides Property IsNullable() As Boolean
            Get
                Return mb_IsNullable
            End Get
            Set(ByVal value As Boolean)
                mb_IsNullable = value
            End Set
        End Property

        Public Overrides Property Size() As Integer
            Get
                Return mi_Size
            End Get
            Set(ByVal value As Integer)
                mi_Size = value
            End Set
        End Property

        Public Overrides Property SourceColumn() As String
            Get
                Return ms_SourceColumn
            End Get
            Set(ByVal value As String)
                ms_SourceColumn = If(value, "")
            End Set
        End Property

        Public Overrides Property SourceColumnNullMapping() As Boolean
            Get
                Return mb_SourceColumnNullMapping
            End Get
            Set(ByVal value As Boolean)
                mb_SourceColumnNullMapping = value
            End Set
        End Property

        Public Overrides Property SourceVersion() As DataRowVersion
            Get
                Return me_SourceVersion
            End Get
            Set(ByVal value As DataRowVersion)
                me_SourceVersion = value
            End Set
        End Property

    End Class

    ''' <summary>A command's parameters, in the order they bind to the '?' (or @name) markers.</summary>
    Public NotInheritable Class OleDbParameterCollection
        Inherits DbParameterCollection

        Private ReadOnly mo_List As New List(Of OleDbParameter)

        Friend Sub New()
        End Sub

        Public Overloads Function Add(ByVal parameterName As String, ByVal oleDbType As OleDbType) As OleDbParameter
            Dim lo_Parm As New OleDbParameter() With {.ParameterName = parameterName, .OleDbType = oleDbType}
            mo_List.Add(lo_Parm)
            Return lo_Parm
        End Function

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Dim lo_Parm As New OleDbParameter() With {.ParameterName = parameterName, .Value = value}
            mo_List.Add(lo_Parm)
            Return lo_Parm
        End Function

        Public Overloads Overrides Function Add(ByVal value As Object) As Integer
            mo_List.Add(DirectCast(value, OleDbParameter))
            Return mo_List.Count - 1
        End Function

        Default Public Shadows Property Item(ByVal index As Integer) As OleDbParameter
            Get
                Return mo_List(index)
            End Get
            Set(ByVal value As OleDbParameter)
                mo_List(index) = value
            End Set
        End Property

        Default Public Shadows Property Item(ByVal parameterName As String) As OleDbParameter
            Get
                Dim li_Index As Integer = IndexOf(parameterName)
                If li_Index < 0 Then Throw New IndexOutOfRangeException("An OleDbParameter with ParameterName '" & parameterName & "' is not contained by this OleDbParameterCollection.")
                Return mo_List(li_Index)
            End Get
            Set(ByVal value As OleDbParameter)
                mo_List(IndexOf(parameterName)) = value
            End Set
        End Property

        Public Overrides Sub AddRange(ByVal values As Array)
            For Each lo_Value As Object In values
                Add(lo_Value)
            Next
        End Sub

        Public Overrides Sub Clear()
            mo_List.Clear()
        End Sub

        Public Overloads Overrides Function Contains(ByVal value As Object) As Boolean
            Return IndexOf(value) >= 0
        End Function

        Public Overloads Overrides Function Contains(ByVal value As String) As Boolean
            Return IndexOf(value) >= 0
        End Function

        Public Overrides Sub CopyTo(ByVal array As Array, ByVal index As Integer)
            DirectCast(mo_List, ICollection).CopyTo(array, index)
        End Sub

        Public Overrides ReadOnly Property Count() As Integer
            Get
                Return mo_List.Count
            End Get
        End Property

        Public Overrides ReadOnly Property SyncRoot() As Object
            Get
                Return mo_List
            End Get
        End Property

        Public Overrides Function GetEnumerator() As IEnumerator
            Return mo_List.GetEnumerator()
        End Function

        Protected Overloads Overrides Function GetParameter(ByVal index As Integer) As DbParameter
            Return mo_List(index)
        End Function

        Protected Overloads Overrides Function GetParameter(ByVal parameterName As String) As DbParameter
            Return Item(parameterName)
        End Function

        Public Overloads Overrides Function IndexOf(ByVal value As Object) As Integer
            Return mo_List.IndexOf(TryCast(value, OleDbParameter))
        End Function

        Public Overloads Overrides Function IndexOf(ByVal parameterName As String) As Integer
            Return mo_List.FindIndex(Function(p) String.Equals(p.ParameterName, parameterName, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Overrides Sub Insert(ByVal index As Integer, ByVal value As Object)
            mo_List.Insert(index, DirectCast(value, OleDbParameter))
        End Sub

        Public Overrides Sub Remove(ByVal value As Object)
            mo_List.Remove(DirectCast(value, OleDbParameter))
        End Sub

        Public Overloads Overrides Sub RemoveAt(ByVal index As Integer)
            mo_List.RemoveAt(index)
        End Sub

        Public Overloads Overrides Sub RemoveAt(ByVal parameterName As String)
            mo_List.RemoveAt(IndexOf(parameterName))
        End Sub

        Protected Overloads Overrides Sub SetParameter(ByVal index As Integer, ByVal value As DbParameter)
            mo_List(index) = DirectCast(value, OleDbParameter)
        End Sub

        Protected Overloads Overrides Sub SetParameter(ByVal parameterName As String, ByVal value As DbParameter)
            mo_List(IndexOf(parameterName)) = DirectCast(value, OleDbParameter)
        End Sub

    End Class

End Namespace
