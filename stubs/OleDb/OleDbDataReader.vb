' Stand-in for System.Data.OleDb (Jet 4.0 provider) over SQLite: the data reader.
' Gives values in the .NET types Jet's provider gives for each column's declared type
' (INT Integer, SMALLINT Short, TINYINT Byte, BIT Boolean, DECIMAL Decimal, DATETIME Date, text
' String), and names a column "table.column" when two columns share a name, as Jet does.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace System.Data.OleDb

    Public NotInheritable Class OleDbDataReader
        Inherits DbDataReader

        Private ReadOnly mo_Inner As SqliteDataReader
        Private ReadOnly mo_Cmd As SqliteCommand
        Private ReadOnly mo_CloseConnection As OleDbConnection
        Private ms_Names() As String
        Private mo_Types() As Type
        Private mb_Closed As Boolean

        Friend Sub New(ByVal ao_Inner As SqliteDataReader, ByVal ao_Cmd As SqliteCommand, ByVal ao_CloseConnection As OleDbConnection)
            mo_Inner = ao_Inner
            mo_Cmd = ao_Cmd
            mo_CloseConnection = ao_CloseConnection
            ReadColumns()
        End Sub

        ''' <summary>Column names and types of the current result.</summary>
        Private Sub ReadColumns()
            Dim li_Count As Integer = mo_Inner.FieldCount
            ReDim ms_Names(li_Count - 1)
            ReDim mo_Types(li_Count - 1)
            Dim lo_Schema As DataTable = Nothing
            Dim la_Names(li_Count - 1) As String
            For li_Col As Integer = 0 To li_Count - 1
                ' SQLite names a column taken from a parenthesized join "name:1" when that join holds
                ' two columns of the name; Jet names it after the column.
                la_Names(li_Col) = Text.RegularExpressions.Regex.Replace(mo_Inner.GetName(li_Col), ":\d+$", "")
                ms_Names(li_Col) = la_Names(li_Col)
                mo_Types(li_Col) = JetSql.TypeOfDeclared(mo_Inner.GetDataTypeName(li_Col))
            Next
            For li_Col As Integer = 0 To li_Count - 1
                For li_Other As Integer = 0 To li_Count - 1
                    If li_Other <> li_Col AndAlso String.Equals(la_Names(li_Col), la_Names(li_Other), StringComparison.OrdinalIgnoreCase) Then
                        If lo_Schema Is Nothing Then lo_Schema = mo_Inner.GetSchemaTable()
                        Dim ls_Table As String = Convert.ToString(lo_Schema.Rows(li_Col)("BaseTableName"))
                        If ls_Table <> "" Then ms_Names(li_Col) = ls_Table & "." & la_Names(li_Col)
                        Exit For
                    End If
                Next
            Next
        End Sub

        Public Overrides Function GetValue(ByVal ordinal As Integer) As Object
            If mo_Inner.IsDBNull(ordinal) Then Return DBNull.Value
            Dim lo_Value As Object
            Try
                lo_Value = mo_Inner.GetValue(ordinal)
            Catch ex As FormatException
                ' A date written as text in another form (Jet took any date string).
                lo_Value = mo_Inner.GetString(ordinal)
            End Try
            Return JetSql.FromSqlite(lo_Value, mo_Types(ordinal))
        End Function

        Public Overrides Function GetValues(ByVal values() As Object) As Integer
            Dim li_Count As Integer = Math.Min(values.Length, FieldCount)
            For li_Col As Integer = 0 To li_Count - 1
                values(li_Col) = GetValue(li_Col)
            Next
            Return li_Count
        End Function

        Default Public Overrides ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return GetValue(ordinal)
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return GetValue(GetOrdinal(name))
            End Get
        End Property

        Public Overrides Function GetOrdinal(ByVal name As String) As Integer
            For li_Col As Integer = 0 To ms_Names.Length - 1
                If String.Equals(ms_Names(li_Col), name, StringComparison.OrdinalIgnoreCase) Then Return li_Col
            Next
            Throw New IndexOutOfRangeException(name)
        End Function

        Public Overrides Function GetName(ByVal ordinal As Integer) As String
            Return ms_Names(ordinal)
        End Function

        ''' <summary>The column's type; Object for a computed column (its values vary).</summary>
        Public Overrides Function GetFieldType(ByVal ordinal As Integer) As Type
            Return If(mo_Types(ordinal), GetType(Object))
        End Function

        Public Overrides Function GetDataTypeName(ByVal ordinal As Integer) As String
            Return mo_Inner.GetDataTypeName(ordinal)
        End Function

        ''' <summary>SQLite's schema (used by the command builder) with this reader's names and types.</summary>
        Public Overrides Function GetSchemaTable() As DataTable
            Dim lo_Schema As DataTable = mo_Inner.GetSchemaTable()
            For li_Col As Integer = 0 To Math.Min(lo_Schema.Rows.Count, ms_Names.Length) - 1
                lo_Schema.Rows(li_Col)("ColumnName") = ms_Names(li_Col)
                lo_Schema.Rows(li_Col)("DataType") = GetFieldType(li_Col)
            Next
            Return lo_Schema
        End Function

        Public Overrides Function IsDBNull(ByVal ordinal As Integer) As Boolean
            Return mo_Inner.IsDBNull(ordinal)
        End Function

        Public Overrides Function Read() As Boolean
            Try
                Return mo_Inner.Read()
            Catch ex As SqliteException
                Throw JetSql.JetError(ex, mo_Cmd.CommandText)
            End Try
        End Function

        Public Overrides Function NextResult() As Boolean
            If Not mo_Inner.NextResult() Then Return False
            ReadColumns()
            Return True
        End Function

        Public Overrides Sub Close()
            If mb_Closed Then Return
            mb_Closed = True
            mo_Inner.Close()
            mo_Cmd.Dispose()
            If mo_CloseConnection IsNot Nothing Then mo_CloseConnection.Close()
        End Sub

        Public Overrides ReadOnly Property IsClosed() As Boolean
            Get
                Return mb_Closed
            End Get
        End Property

        Public Overrides ReadOnly Property HasRows() As Boolean
            Get
                Return mo_Inner.HasRows
            End Get
        End Property

        Public Overrides ReadOnly Property FieldCount() As Integer
            Get
                Return ms_Names.Length
            End Get
        End Property

        Public Overrides ReadOnly Property RecordsAffected() As Integer
            Get
                Return mo_Inner.RecordsAffected
            End Get
        End Property

        Public Overrides ReadOnly Property Depth() As Integer
            Get
                Return 0
            End Get
        End Property

        Public Overrides Function GetEnumerator() As IEnumerator
            Return New DbEnumerator(Me)
        End Function

        Public Overrides Function GetBoolean(ByVal ordinal As Integer) As Boolean
            Return Convert.ToBoolean(GetValue(ordinal))
        End Function

        Public Overrides Function GetByte(ByVal ordinal As Integer) As Byte
            Return Convert.ToByte(GetValue(ordinal))
        End Function

        Public Overrides Function GetBytes(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer() As Byte, ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            Return mo_Inner.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetChar(ByVal ordinal As Integer) As Char
            Return Convert.ToChar(GetValue(ordinal))
        End Function

        Public Overrides Function GetChars(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer() As Char, ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            Return mo_Inner.GetChars(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetDateTime(ByVal ordinal As Integer) As DateTime
            Return Convert.ToDateTime(GetValue(ordinal))
        End Function

        Public Overrides Function GetDecimal(ByVal ordinal As Integer) As Decimal
            Return Convert.ToDecimal(GetValue(ordinal))
        End Function

        Public Overrides Function GetDouble(ByVal ordinal As Integer) As Double
            Return Convert.ToDouble(GetValue(ordinal))
        End Function

        Public Overrides Function GetFloat(ByVal ordinal As Integer) As Single
            Return Convert.ToSingle(GetValue(ordinal))
        End Function

        Public Overrides Function GetGuid(ByVal ordinal As Integer) As Guid
            Return New Guid(Convert.ToString(GetValue(ordinal)))
        End Function

        Public Overrides Function GetInt16(ByVal ordinal As Integer) As Short
            Return Convert.ToInt16(GetValue(ordinal))
        End Function

        Public Overrides Function GetInt32(ByVal ordinal As Integer) As Integer
            Return Convert.ToInt32(GetValue(ordinal))
        End Function

        Public Overrides Function GetInt64(ByVal ordinal As Integer) As Long
            Return Convert.ToInt64(GetValue(ordinal))
        End Function

        Public Overrides Function GetString(ByVal ordinal As Integer) As String
            Return Convert.ToString(GetValue(ordinal))
        End Function

    End Class

End Namespace
