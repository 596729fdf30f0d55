Imports System.Data.OleDb
Imports RenbeTix.Support

Namespace RenbeTix
''' <summary>
''' A report stack set (Reports > Report Stack Sets): a named list of report stacks of several
''' companies, printed together for one period. It is a row of aStackSet with its aStackSetItem
''' rows, in the common database. The common connection is closed between uses, so every method
''' here opens it and closes it again.
''' </summary>
Public Class ReportOptions
	Private mi_Id As Integer
	Private ms_Name As String = ""
	Private mb_SortAlpha As Boolean
	Private me_Period As cEnum.RpDefaultDates = cEnum.RpDefaultDates.CurrentMonth
	Private mo_ItemAL As New ArrayList

	''' <summary>
	''' Loads a set and its items, in list order. An Id of 0 (or one with no row) gives a new set.
	''' </summary>
	Public Sub New(ByVal ai_Id As Integer)
		Dim lo_CNN As OleDbConnection = Reports.AppState.Program.Connection
		Dim lo_Cmd As New OleDbCommand("SELECT * FROM aStackSet WHERE Id = ?", lo_CNN)
		Dim lo_Dr As OleDbDataReader
		lo_Cmd.Parameters.AddWithValue("@Id", ai_Id)
		lo_CNN.Open()
		lo_Dr = lo_Cmd.ExecuteReader()
		If lo_Dr.Read() Then
			mi_Id = ai_Id
			ms_Name = CStr(lo_Dr("Name"))
			mb_SortAlpha = CBool(lo_Dr("SortAlpha"))
			me_Period = CType(CInt(lo_Dr("Period")), cEnum.RpDefaultDates)
		End If
		lo_Dr.Close()

		lo_Cmd.CommandText = "SELECT Id, IdCo, IdCoStack, CoStackName FROM aStackSetItem WHERE IdStackSet = ? ORDER BY ListPosition"
		lo_Dr = lo_Cmd.ExecuteReader()
		Do While lo_Dr.Read()
			mo_ItemAL.Add(New clsRpStackSetItem(CInt(lo_Dr("Id")), CInt(lo_Dr("IdCo")), CInt(lo_Dr("IdCoStack")), CStr(lo_Dr("CoStackName"))))
		Loop
		lo_Dr.Close()
		lo_CNN.Close()
	End Sub

	Public ReadOnly Property Id() As Integer
		Get
			Return mi_Id
		End Get
	End Property
	Public Property Name() As String
		Get
			Return ms_Name
		End Get
		Set(ByVal Value As String)
			ms_Name = Value
		End Set
	End Property
	Public Property SortAlpha() As Boolean
		Get
			Return mb_SortAlpha
		End Get
		Set(ByVal Value As Boolean)
			mb_SortAlpha = Value
		End Set
	End Property
	Friend Property Period() As cEnum.RpDefaultDates
		Get
			Return me_Period
		End Get
		Set(ByVal Value As cEnum.RpDefaultDates)
			me_Period = Value
		End Set
	End Property
	''' <summary>
	''' The clsRpStackSetItem entries, removed ones included (Status IsDeleted) until Save.
	''' </summary>
	Public ReadOnly Property ItemAL() As ArrayList
		Get
			Return mo_ItemAL
		End Get
	End Property

	''' <summary>
	''' Inserts the set when it is new (last in the list) or updates it, then deletes the removed
	''' items and inserts or updates the others in ItemAL order.
	''' </summary>
	Public Sub Save()
		Dim lo_CNN As OleDbConnection = Reports.AppState.Program.Connection
		Dim lo_Cmd As New OleDbCommand
		lo_Cmd.Connection = lo_CNN
		lo_CNN.Open()
		If mi_Id = 0 Then
			lo_Cmd.CommandText = "SELECT MAX(ListPosition) FROM aStackSet"
			Dim lo_Max As Object = lo_Cmd.ExecuteScalar()
			Dim li_Position As Integer = 0
			If lo_Max IsNot Nothing AndAlso Not IsDBNull(lo_Max) Then li_Position = CInt(lo_Max) + 1
			lo_Cmd.CommandText = "INSERT INTO aStackSet (ListPosition, Name, SortAlpha, Period) VALUES (?, ?, ?, ?)"
			lo_Cmd.Parameters.AddWithValue("@ListPosition", li_Position)
			lo_Cmd.Parameters.AddWithValue("@Name", ms_Name)
			lo_Cmd.Parameters.AddWithValue("@SortAlpha", mb_SortAlpha)
			lo_Cmd.Parameters.AddWithValue("@Period", CInt(me_Period))
			lo_Cmd.ExecuteNonQuery()
			lo_Cmd.Parameters.Clear()
			lo_Cmd.CommandText = "SELECT @@IDENTITY"
			mi_Id = CInt(lo_Cmd.ExecuteScalar())
		Else
			lo_Cmd.CommandText = "UPDATE aStackSet SET Name = ?, SortAlpha = ?, Period = ? WHERE Id = ?"
			lo_Cmd.Parameters.AddWithValue("@Name", ms_Name)
			lo_Cmd.Parameters.AddWithValue("@SortAlpha", mb_SortAlpha)
			lo_Cmd.Parameters.AddWithValue("@Period", CInt(me_Period))
			lo_Cmd.Parameters.AddWithValue("@Id", mi_Id)
			lo_Cmd.ExecuteNonQuery()
		End If

		Dim li_Position2 As Integer = 0
		For Each lo_Item As clsRpStackSetItem In mo_ItemAL
			lo_Cmd.Parameters.Clear()
			If lo_Item.Status = cEnum.Status.IsDeleted Then
				If lo_Item.Id <> 0 Then
					lo_Cmd.CommandText = "DELETE FROM aStackSetItem WHERE Id = ?"
					lo_Cmd.Parameters.AddWithValue("@Id", lo_Item.Id)
					lo_Cmd.ExecuteNonQuery()
				End If
			ElseIf lo_Item.Id = 0 Then
				lo_Cmd.CommandText = "INSERT INTO aStackSetItem (ListPosition, IdStackSet, IdCo, IdCoStack, CoStackName) VALUES (?, ?, ?, ?, ?)"
				lo_Cmd.Parameters.AddWithValue("@ListPosition", li_Position2)
				lo_Cmd.Parameters.AddWithValue("@IdStackSet", mi_Id)
				lo_Cmd.Parameters.AddWithValue("@IdCo", lo_Item.IdCo)
				lo_Cmd.Parameters.AddWithValue("@IdCoStack", lo_Item.IdCoStack)
				lo_Cmd.Parameters.AddWithValue("@CoStackName", lo_Item.CoStackName)
				lo_Cmd.ExecuteNonQuery()
				lo_Cmd.Parameters.Clear()
				lo_Cmd.CommandText = "SELECT @@IDENTITY"
				lo_Item.Id = CInt(lo_Cmd.ExecuteScalar())
				li_Position2 += 1
			Else
				lo_Cmd.CommandText = "UPDATE aStackSetItem SET ListPosition = ? WHERE Id = ?"
				lo_Cmd.Parameters.AddWithValue("@ListPosition", li_Position2)
				lo_Cmd.Parameters.AddWithValue("@Id", lo_Item.Id)
				lo_Cmd.ExecuteNonQuery()
				li_Position2 += 1
			End If
		Next
		lo_CNN.Close()
	End Sub

	''' <summary>
	''' Deletes the set and its items.
	''' </summary>
	Public Sub Delete()
		Dim lo_CNN As OleDbConnection = Reports.AppState.Program.Connection
		Dim lo_Cmd As New OleDbCommand("DELETE FROM aStackSetItem WHERE IdStackSet = ?", lo_CNN)
		lo_Cmd.Parameters.AddWithValue("@IdStackSet", mi_Id)
		lo_CNN.Open()
		lo_Cmd.ExecuteNonQuery()
		lo_Cmd.CommandText = "DELETE FROM aStackSet WHERE Id = ?"
		lo_Cmd.ExecuteNonQuery()
		lo_CNN.Close()
	End Sub
End Class
End Namespace
