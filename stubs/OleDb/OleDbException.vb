' Stand-in for System.Data.OleDb (Jet 4.0 provider) over SQLite: the error the provider throws.
' Its message is Jet's text for the same failure (see JetSql.JetError).
Imports System.Data.Common

Namespace System.Data.OleDb

    Public NotInheritable Class OleDbException
        Inherits DbException

        Private ReadOnly mo_Errors As OleDbErrorCollection

        Friend Sub New(ByVal message As String, ByVal errorCode As Integer, Optional ByVal inner As Exception = Nothing)
            MyBase.New(message, inner)
            HResult = errorCode
            mo_Errors = New OleDbErrorCollection(New OleDbError(message))
        End Sub

        Public ReadOnly Property Errors() As OleDbErrorCollection
            Get
                Return mo_Errors
            End Get
        End Property

    End Class

    Public NotInheritable Class OleDbErrorCollection
        Implements ICollection

        Private ReadOnly mo_Items() As OleDbError

        Friend Sub New(ByVal ParamArray errors() As OleDbError)
            mo_Items = errors
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As OleDbError
            Get
                Return mo_Items(index)
            End Get
        End Property

        Public ReadOnly Property Count() As Integer Implements ICollection.Count
            Get
                Return mo_Items.Length
            End Get
        End Property

        Private ReadOnly Property IsSynchronized() As Boolean Implements ICollection.IsSynchronized
            Get
                Return False
            End Get
        End Property

        Private ReadOnly Property SyncRoot() As Object Implements ICollection.SyncRoot
            Get
                Return mo_Items
            End Get
        End Property

        Public Sub CopyTo(ByVal array As Array, ByVal index As Integer) Implements ICollection.CopyTo
            mo_Items.CopyTo(array, index)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mo_Items.GetEnumerator()
        End Function

    End Class

    Public NotInheritable Class OleDbError

        Private ReadOnly ms_Message As String

        Friend Sub New(ByVal message As String)
            ms_Message = message
        End Sub

        Public ReadOnly Property Message() As String
            Get
                Return ms_Message
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return ms_Message
        End Function

    End Class

End Namespace
