' Loads one report stack and its ordered items from the aRpStack and aRpStackItem tables over the
' company's shared OleDb connection, exposes them as editable properties, and writes them back.
' The Id constructor reads the header row, then fills ItemAL with clsRpStackItem objects in
' ListPosition order. Save inserts the header when Id is 0 or updates the existing row, and only
' then stamps each item with the stack's Id and saves it. This order lets the items of a new stack
' receive the database-assigned Id. Delete issues a DELETE against aRpStack only.
Imports System.Data.OleDb
Imports RenbeTix.Support

Namespace RenbeTix
Public Class clsRpStack
	''' <summary>
	''' Defaults for a new, unsaved stack; an Id of 0 is what Save treats as "insert a new row".
	''' </summary>
	Sub New()
		mi_Id = 0
		ms_Name = ""
		me_Period = cEnum.RpDefaultDates.CurrentMonth
		mb_IncludeCover = False
		ms_CoverOptions = "FF"
		mi_MaxIndex = 0
	End Sub
	Sub New(ByVal ai_Id As Integer)
		Dim lo_Command As New OleDbCommand
		Dim lo_DataReader As OleDbDataReader
		lo_Command.Connection = Reports.AppState.Company.Connection
		lo_Command.CommandText = "SELECT * FROM aRpStack WHERE Id = " & ai_Id
		lo_DataReader = lo_Command.ExecuteReader()
		' If no row matches, the fields keep their type defaults (Id 0, Name Nothing), because the
		' parameterless constructor's defaults are not applied here.
		Do While lo_DataReader.Read()
			mi_Id = CType(lo_DataReader("Id"), Integer)
			ms_Name = CType(lo_DataReader("Name"), String)
			me_Period = CType(lo_DataReader("Period"), cEnum.RpDefaultDates)
			mb_IncludeCover = CType(lo_DataReader("IncludeCover"), Boolean)
			ms_CoverOptions = CType(lo_DataReader("CoverOptions"), String)
		Loop
		lo_DataReader.Close()
		lo_DataReader = Nothing

		Dim li_MaxIndex As Integer
		Dim lr_Row As DataRow
		Dim lo_StackItem As clsRpStackItem
		Dim lo_DataAdapter As OleDb.OleDbDataAdapter
		Dim ls_SQL As String
		Dim lo_DataSet As DataTable

		ls_SQL = "SELECT Id "
		ls_SQL &= "FROM aRpStackItem "
		' Filters on mi_Id as read from the header row, not on ai_Id, so a missing header leads to
		' a query for IdRpStack 0.
		ls_SQL &= "WHERE IdRpStack= " & mi_Id & " "
		ls_SQL &= "ORDER BY ListPosition"
		lo_DataAdapter = New OleDb.OleDbDataAdapter
		lo_DataAdapter.SelectCommand = New OleDb.OleDbCommand(ls_SQL, Reports.AppState.Company.Connection)
		lo_DataSet = New DataTable
		lo_DataAdapter.Fill(lo_DataSet)
		li_MaxIndex = 0
		' Index is the 1-based position in ListPosition order; three rows give Index values 1, 2,
		' 3 and MaxIndex 3, and no rows leave MaxIndex at 0.
		For Each lr_Row In lo_DataSet.Rows
			li_MaxIndex += 1
			lo_StackItem = New clsRpStackItem(CType(lr_Row("Id"), Integer))
			lo_StackItem.Index = li_MaxIndex
			mo_ItemAL.Add(lo_StackItem)
		Next
		mi_MaxIndex = li_MaxIndex
	End Sub

#Region " Properties & Variables "
	Private mi_Id As Integer
	Public Property Id() As Integer
		Get
			Return mi_Id
		End Get
		Set(ByVal Value As Integer)
			mi_Id = Value
		End Set
	End Property
	Private ms_Name As String
	Public Property Name() As String
		Get
			Return ms_Name
		End Get
		Set(ByVal Value As String)
			ms_Name = Value
		End Set
	End Property
	Private me_Period As cEnum.RpDefaultDates
	Friend Property Period() As cEnum.RpDefaultDates
		Get
			Return me_Period
		End Get
		Set(ByVal Value As cEnum.RpDefaultDates)
			me_Period = Value
		End Set
	End Property
	Private mb_IncludeCover As Boolean
	Public Property IncludeCover() As Boolean
		Get
			Return mb_IncludeCover
		End Get
		Set(ByVal Value As Boolean)
			mb_IncludeCover = Value
		End Set
	End Property
	Private ms_CoverOptions As String
	Public Property CoverOptions() As String
		Get
			Return ms_CoverOptions
		End Get
		Set(ByVal Value As String)
			ms_CoverOptions = Value
		End Set
	End Property
	''' <summary>
	''' Initialised at declaration, so both constructors start from an empty list before any items
	''' are added.
	''' </summary>
	Private mo_ItemAL As New ArrayList
	Public Property ItemAL() As ArrayList
		Get
			Return mo_ItemAL
		End Get
		Set(ByVal Value As ArrayList)
			mo_ItemAL = Value
		End Set
	End Property
	Private mi_MaxIndex As Integer
	Public Property MaxIndex() As Integer
		Get
			Return mi_MaxIndex
		End Get
		Set(ByVal Value As Integer)
			mi_MaxIndex = Value
		End Set
	End Property
#End Region

#Region " Save "
	Public Sub Save()
		Dim lo_SqlAdapter As OleDbDataAdapter      'Data Adapter
		Dim lo_CommandBuilder As OleDbCommandBuilder       'Data Adapters Command Builder
		Dim ls_SQL As String
		ls_SQL = "SELECT * FROM aRpStack WHERE Id =" & mi_Id
		lo_SqlAdapter = New OleDbDataAdapter(ls_SQL, Reports.AppState.Company.Connection)
		' The command builder derives the INSERT and UPDATE commands used by Update from this
		' SELECT * query.
		lo_CommandBuilder = New OleDbCommandBuilder(lo_SqlAdapter)

		Dim lo_DataTable As DataTable
		Dim lo_DataRow As DataRow
		Dim lo_Command As OleDbCommand

		lo_DataTable = New DataTable
		lo_SqlAdapter.Fill(lo_DataTable)
		If mi_Id = 0 Then
			lo_DataRow = lo_DataTable.NewRow
		Else
			' A nonzero Id requires that the row still exists; if the SELECT returned no rows,
			' Rows(0) throws.
			lo_DataRow = lo_DataTable.Rows(0)
		End If

		lo_DataRow.Item("Name") = ms_Name
		lo_DataRow.Item("Period") = me_Period
		lo_DataRow.Item("IncludeCover") = mb_IncludeCover
		lo_DataRow.Item("CoverOptions") = ms_CoverOptions

		If mi_Id = 0 Then
			lo_DataTable.Rows.Add(lo_DataRow)
		End If
		lo_SqlAdapter.Update(lo_DataTable)
		If mi_Id = 0 Then
			' Reads the identity generated by the insert just made on this same connection, and it
			' must come before the item loop so the items get the real Id rather than 0.
			ls_SQL = "SELECT @@IDENTITY AS IdNew FROM aRpStack"
			lo_Command = New OleDbCommand(ls_SQL, Reports.AppState.Company.Connection)
			mi_Id = CInt(lo_Command.ExecuteScalar)
		End If

		Dim lo_ListType As clsRpStackItem
		' Items are saved after the header so that each IdRpStack points at a stored stack.
		For Each lo_ListType In mo_ItemAL
			lo_ListType.IdRpStack = mi_Id
			lo_ListType.Save()
		Next
	End Sub
#End Region
#Region " Delete "
	Public Sub Delete()
		Dim lo_Command As OleDbCommand
		lo_Command = New OleDbCommand
		lo_Command.Connection = Reports.AppState.Company.Connection
		' Only the header row is removed; rows in aRpStackItem are not touched by this method.
		lo_Command.CommandText = "DELETE FROM aRpStack WHERE Id = " & mi_Id
		lo_Command.ExecuteNonQuery()
	End Sub
#End Region
End Class
End Namespace
