' Stand-in for System.Data.OleDb (Jet 4.0 provider) over SQLite: the data adapter and the
' command builder that writes its INSERT, UPDATE and DELETE. Filling and updating are
' System.Data.Common's own; only the commands are OleDb stand-in commands.
Imports System.Data.Common

Namespace System.Data.OleDb

    Public NotInheritable Class OleDbDataAdapter
        Inherits DbDataAdapter

        Friend Event RowUpdatingFromBase(ByVal sender As Object, ByVal e As RowUpdatingEventArgs)

        Public Sub New()
        End Sub

        Public Sub New(ByVal selectCommand As OleDbCommand)
            Me.SelectCommand = selectCommand
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            Me.SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        Public Shadows Property SelectCommand() As OleDbCommand
            Get
                Return DirectCast(MyBase.SelectCommand, OleDbCommand)
            End Get
            Set(ByVal value As OleDbCommand)
                MyBase.SelectCommand = value
            End Set
        End Property

        Public Shadows Property InsertCommand() As OleDbCommand
            Get
                Return DirectCast(MyBase.InsertCommand, OleDbCommand)
            End Get
            Set(ByVal value As OleDbCommand)
                MyBase.InsertCommand = value
            End Set
        End Property

        Public Shadows Property UpdateCommand() As OleDbCommand
            Get
                Return DirectCast(MyBase.UpdateCommand, OleDbCommand)
            End Get
            Set(ByVal value As OleDbCommand)
                MyBase.UpdateCommand = value
            End Set
        End Property

        Public Shadows Property DeleteCommand() As OleDbCommand
            Get
                Return DirectCast(MyBase.DeleteCommand, OleDbCommand)
            End Get
            Set(ByVal value As OleDbCommand)
                MyBase.DeleteCommand = value
            End Set
        End Property

        Protected Overrides Sub OnRowUpdating(ByVal value As RowUpdatingEventArgs)
            RaiseEvent RowUpdatingFromBase(Me, value)
        End Sub

    End Class

    ''' <summary>
    ''' Writes the adapter's INSERT/UPDATE/DELETE from its SELECT. A table with a primary key is
    ''' updated and deleted by key alone; without one, by all the row's original values.
    ''' </summary>
    Public NotInheritable Class OleDbCommandBuilder
        Inherits DbCommandBuilder

        Private WithEvents mo_Adapter As OleDbDataAdapter

        Public Sub New()
            QuotePrefix = "["
            QuoteSuffix = "]"
        End Sub

        Public Sub New(ByVal adapter As OleDbDataAdapter)
            Me.New()
            DataAdapter = adapter
        End Sub

        Public Shadows Property DataAdapter() As OleDbDataAdapter
            Get
                Return DirectCast(MyBase.DataAdapter, OleDbDataAdapter)
            End Get
            Set(ByVal value As OleDbDataAdapter)
                MyBase.DataAdapter = value
            End Set
        End Property

        Protected Overrides Sub SetRowUpdatingHandler(ByVal adapter As DbDataAdapter)
            If adapter Is mo_Adapter Then
                mo_Adapter = Nothing
            Else
                mo_Adapter = DirectCast(adapter, OleDbDataAdapter)
            End If
        End Sub

        Private Sub mo_Adapter_RowUpdating(ByVal sender As Object, ByVal e As RowUpdatingEventArgs) Handles mo_Adapter.RowUpdatingFromBase
            RowUpdatingHandler(e)
        End Sub

        Protected Overrides Function GetSchemaTable(ByVal sourceCommand As DbCommand) As DataTable
            Dim lo_Schema As DataTable = MyBase.GetSchemaTable(sourceCommand)
            Dim lb_HasKey As Boolean = False
            For Each lo_Row As DataRow In lo_Schema.Rows
                If lo_Row("IsKey") IsNot DBNull.Value AndAlso CBool(lo_Row("IsKey")) Then lb_HasKey = True
            Next
            ConflictOption = If(lb_HasKey, ConflictOption.OverwriteChanges, ConflictOption.CompareAllSearchableValues)
            Return lo_Schema
        End Function

        Protected Overrides Sub ApplyParameterInfo(ByVal parameter As DbParameter, ByVal row As DataRow, ByVal statementType As StatementType, ByVal whereClause As Boolean)
        End Sub

        Protected Overloads Overrides Function GetParameterName(ByVal parameterOrdinal As Integer) As String
            Return "p" & parameterOrdinal.ToString()
        End Function

        Protected Overloads Overrides Function GetParameterName(ByVal parameterName As String) As String
            Return parameterName
        End Function

        Protected Overrides Function GetParameterPlaceholder(ByVal parameterOrdinal As Integer) As String
            Return "?"
        End Function

    End Class

End Namespace
