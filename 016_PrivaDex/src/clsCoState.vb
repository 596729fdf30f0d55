''' <summary>
''' Holds one row of aCoState, found by Id or by Abbreviation, with two account strings and two
''' rounding flags. The Id and abbreviation constructors copy the matching row into fields, and the
''' parameterless one starts a blank record with Id 0. Save inserts or updates from those fields
''' using the same Id 0 rule. Shared helpers read a single account column, or check the status for
''' an abbreviation, without building an object. Every query uses go_Company.Connection except
''' Check, which can take another connection.
''' </summary>
Public Class clsCoState
    Private mi_Id As Integer
    Private me_Status As RenbeTix.Support.cEnum.Status
    Private ms_Abbreviation As String
    Private ms_AccountUI As String
    Private ms_AccountWH As String
    Private mb_Round As Boolean
    Private mb_MustRound As Boolean

    ''' <summary>
    ''' Loads by Id. When no row matches, the loop never runs, so Id stays 0 and the strings stay
    ''' Nothing, and a later Save would insert a new row.
    ''' </summary>
    Public Sub New(ByVal ai_Id As Integer)
        Dim lo_Command As New OleDb.OleDbCommand
        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT * FROM aCoState WHERE Id =" & ai_Id
        Dim lo_Read As OleDb.OleDbDataReader = lo_Command.ExecuteReader
        Try
            While lo_Read.Read
                mi_Id = CType(lo_Read.Item("Id"), Integer)
                me_Status = CType(lo_Read.Item("Status"), RenbeTix.Support.cEnum.Status)
                ms_Abbreviation = CType(lo_Read.Item("Abbreviation"), String)
                ' ToString turns a NULL account into an empty string, unlike the CType used for
                ' Abbreviation.
                ms_AccountUI = lo_Read.Item("AccountUI").ToString()
                ms_AccountWH = lo_Read.Item("AccountWH").ToString()
                mb_Round = CBool(lo_Read.Item("Round"))
                mb_MustRound = CBool(lo_Read.Item("MustRound"))
            End While
        Finally
            lo_Read.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Loads by abbreviation, sending a Nothing argument as an empty string; when no row matches,
    ''' the fields keep their defaults, as in the Id constructor.
    ''' </summary>
    Public Sub New(ByVal as_Abbreviation As String)
        Dim lo_Command As New OleDb.OleDbCommand
        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT * FROM aCoState WHERE Abbreviation = ?"
        lo_Command.Parameters.AddWithValue("@Abbreviation", If(as_Abbreviation, ""))
        Dim lo_Read As OleDb.OleDbDataReader = lo_Command.ExecuteReader
        Try
            ' If more than one row shares the abbreviation, each pass overwrites the fields, so
            ' they end up holding the last row read.
            While lo_Read.Read
                mi_Id = CType(lo_Read.Item("Id"), Integer)
                me_Status = CType(lo_Read.Item("Status"), RenbeTix.Support.cEnum.Status)
                ms_Abbreviation = CType(lo_Read.Item("Abbreviation"), String)
                ms_AccountUI = lo_Read.Item("AccountUI").ToString()
                ms_AccountWH = lo_Read.Item("AccountWH").ToString()
                mb_Round = CBool(lo_Read.Item("Round"))
                mb_MustRound = CBool(lo_Read.Item("MustRound"))
            End While
        Finally
            lo_Read.Close()
        End Try
    End Sub

    ''' <summary>
    ''' A blank record: Id keeps its default of 0, so Save inserts it.
    ''' </summary>
    Public Sub New()
        me_Status = RenbeTix.Support.cEnum.Status.Active
        ms_Abbreviation = ""
        ms_AccountUI = ""
        ms_AccountWH = ""
        mb_Round = False
        mb_MustRound = False
    End Sub

    ''' <summary>
    ''' Returns True only when the stored Status for the abbreviation equals 1. No match gives
    ''' Nothing, which CType turns into 0, so the answer is False. A Nothing connection falls back
    ''' to go_Company.Connection, so callers can check against another open connection.
    ''' </summary>
    Public Shared Function Check(ByVal as_Abbreviation As String, ByRef ao_Cnn As OleDb.OleDbConnection) As Boolean
        Dim lo_Command As New OleDb.OleDbCommand
        lo_Command.Connection = If(ao_Cnn, go_Company.Connection)
        lo_Command.CommandText = "SELECT Status FROM aCoState WHERE Abbreviation = ?"
        lo_Command.Parameters.AddWithValue("@Abbreviation", If(as_Abbreviation, ""))
        If CType(lo_Command.ExecuteScalar, Integer) = 1 Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Uses the same adapter pattern as the job records: the CommandBuilder turns the added or
    ''' changed row into an INSERT or UPDATE, and Id 0 marks an unsaved row.
    ''' </summary>
    Public Sub Save()
        Dim lo_Command As New OleDb.OleDbCommand
        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT * FROM aCoState WHERE Id =" & mi_Id
        Dim lo_Adapter As New OleDb.OleDbDataAdapter
        lo_Adapter.SelectCommand = lo_Command
        Dim lo_Builder As New OleDb.OleDbCommandBuilder(lo_Adapter)
        Dim lo_Table As New DataTable
        lo_Adapter.Fill(lo_Table)
        Dim lo_Row As DataRow
        If mi_Id = 0 Then
            lo_Row = lo_Table.NewRow
        Else
            lo_Row = lo_Table.Rows(0)
        End If
        lo_Row("Status") = me_Status
        lo_Row("Abbreviation") = ms_Abbreviation
        lo_Row("AccountUI") = ms_AccountUI
        lo_Row("AccountWH") = ms_AccountWH
        lo_Row("Round") = mb_Round
        lo_Row("MustRound") = mb_MustRound

        If mi_Id = 0 Then
            lo_Table.Rows.Add(lo_Row)
        End If
        lo_Adapter.Update(lo_Table)
        If mi_Id = 0 Then
            ' The new Id is the identity this connection generated for the insert.
            lo_Command.CommandText = "SELECT @@IDENTITY"
            mi_Id = CType(lo_Command.ExecuteScalar, Integer)
        End If
    End Sub
    ''' <summary>
    ''' Returns True only if at least one row was removed; database errors are not caught here and
    ''' pass to the caller.
    ''' </summary>
    Public Function Delete() As Boolean
        Dim lo_Command As New OleDb.OleDbCommand
        lo_Command.CommandText = "DELETE FROM aCoState WHERE Id=" & mi_Id
        lo_Command.Connection = go_Company.Connection
        Return lo_Command.ExecuteNonQuery() > 0
    End Function

    ''' <summary>
    ''' Returns AccountWH for an active row with that abbreviation, or an empty string when no
    ''' active row matches or the column is NULL.
    ''' </summary>
    Public Shared Function GetAccountWH(ByVal as_State As String) As String
        Dim lo_Command As New OleDb.OleDbCommand
        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT AccountWH FROM aCoState WHERE Abbreviation = ? AND Status = " & RenbeTix.Support.cEnum.Status.Active
        lo_Command.Parameters.AddWithValue("@Abbreviation", If(as_State, ""))
        If IsDBNull(lo_Command.ExecuteScalar) OrElse IsNothing(lo_Command.ExecuteScalar) Then
            Return ""
        Else
            Return CType(lo_Command.ExecuteScalar, String)
        End If
    End Function

    ''' <summary>
    ''' Same as GetAccountWH, but for the AccountUI column.
    ''' </summary>
    Public Shared Function GetAccountUI(ByVal as_State As String) As String
        Dim lo_Command As New OleDb.OleDbCommand
        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT AccountUI FROM aCoState WHERE Abbreviation = ? AND Status = " & RenbeTix.Support.cEnum.Status.Active
        lo_Command.Parameters.AddWithValue("@Abbreviation", If(as_State, ""))
        If IsDBNull(lo_Command.ExecuteScalar) OrElse IsNothing(lo_Command.ExecuteScalar) Then
            Return ""
        Else
            Return CType(lo_Command.ExecuteScalar, String)
        End If
    End Function

#Region "Properties"
    Public Property Id() As Integer
        Get
            Return mi_Id
        End Get
        Set(ByVal Value As Integer)
            mi_Id = Value
        End Set
    End Property
    Friend Property Status() As RenbeTix.Support.cEnum.Status
        Get
            Return me_Status
        End Get
        Set(ByVal Value As RenbeTix.Support.cEnum.Status)
            me_Status = Value
        End Set
    End Property
    ''' <summary>
    ''' Computed on every read from the abbreviation through cGen.StateName; it has no field and is
    ''' never saved.
    ''' </summary>
    Public ReadOnly Property Name() As String
        Get
            Return RenbeTix.Support.cGen.StateName(ms_Abbreviation)
        End Get
    End Property
    Public Property Abbreviation() As String
        Get
            Return ms_Abbreviation
        End Get
        Set(ByVal Value As String)
            ms_Abbreviation = Value
        End Set
    End Property
    Public Property AccountUI() As String
        Get
            Return ms_AccountUI
        End Get
        Set(ByVal Value As String)
            ms_AccountUI = Value
        End Set
    End Property
    Public Property AccountWH() As String
        Get
            Return ms_AccountWH
        End Get
        Set(ByVal Value As String)
            ms_AccountWH = Value
        End Set
    End Property
    Public Property Round() As Boolean
        Get
            Return mb_Round
        End Get
        Set(ByVal Value As Boolean)
            mb_Round = Value
        End Set
    End Property
    Public Property MustRound() As Boolean
        Get
            Return mb_MustRound
        End Get
        Set(ByVal Value As Boolean)
            mb_MustRound = Value
        End Set
    End Property
#End Region

End Class
