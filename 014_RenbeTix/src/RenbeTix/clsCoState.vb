' Loads, edits, saves and deletes one row of the aCoState table, which holds a state abbreviation,
' two account strings (AccountUI and AccountWH), a status and two rounding flags. A record comes
' either from the Id or Abbreviation constructor, which copy the row into the private fields, or
' from the blank constructor with Id 0. Save then inserts when Id is 0 and updates otherwise,
' reading back the new identity after an insert. Every query runs on AppState.Company.Connection
' without opening it, so that connection must already be open. The shared functions answer single
' lookups by abbreviation without building an object.
Imports RenbeTix.Support
Imports Reports

Namespace RenbeTix

Public Class clsCoState

	' Properties
	Private m_lId As Integer
	Private m_stats As cEnum.Status
	Private m_sAbbreviation As String
	Private m_sAccountUI As String
	Private m_sAccountWH As String
	Private m_bRound As Boolean
	Private m_bMustRound As Boolean

#Region " Constructors "

	''' <summary>
	''' Reads every row matching the Id and keeps the last one's values; when none match, the fields
	''' keep their defaults, so Id stays 0 and a later Save inserts a new row rather than updating.
	''' </summary>
	Public Sub New(ByVal ai_Id As Integer)

		'=========================================================
		' Constructor used to load record from database
		'=========================================================

		Dim Cmd As New OleDb.OleDbCommand
		Dim Dr As OleDb.OleDbDataReader

		Cmd.Connection = AppState.Company.Connection
		Cmd.CommandText = "SELECT * FROM aCoState WHERE Id =" & ai_Id
		Dr = Cmd.ExecuteReader

		Try
			Do While Dr.Read
				m_lId = CInt(Dr.Item("Id"))
				m_stats = CType(Dr.Item("Status"), cEnum.Status)
				' CStr throws on a null Abbreviation, whereas ToString on the next two lines turns
				' a null account into an empty string.
				m_sAbbreviation = CStr(Dr.Item("Abbreviation"))
				m_sAccountUI = Dr.Item("AccountUI").ToString()
				m_sAccountWH = Dr.Item("AccountWH").ToString()
				m_bRound = CBool(Dr.Item("Round"))
				m_bMustRound = CBool(Dr.Item("MustRound"))
			Loop
		Finally
			' Closing in Finally frees the reader even if a cast above throws, so the shared
			' connection can run its next command.
			Dr.Close()
		End Try

	End Sub
	''' <summary>
	''' Same load as the Id constructor but matched on the abbreviation; if several rows share it,
	''' the last one read wins, and a Nothing argument is sent as an empty string.
	''' </summary>
	Public Sub New(ByVal as_Abbreviation As String)

		'===========================================================
		' Constructor used to load record from database
		'===========================================================

		Dim Cmd As New OleDb.OleDbCommand
		Dim Dr As OleDb.OleDbDataReader

		Cmd.Connection = AppState.Company.Connection
		Cmd.CommandText = "SELECT * FROM aCoState " & _
		 "WHERE Abbreviation = ?"
		Cmd.Parameters.AddWithValue("@Abbreviation", If(as_Abbreviation, ""))
		Dr = Cmd.ExecuteReader

		Try
			Do While Dr.Read
				m_lId = CInt(Dr.Item("Id"))
				m_stats = CType(Dr.Item("Status"), cEnum.Status)
				m_sAbbreviation = CStr(Dr.Item("Abbreviation"))
				m_sAccountUI = Dr.Item("AccountUI").ToString()
				m_sAccountWH = Dr.Item("AccountWH").ToString()
				m_bRound = CBool(Dr.Item("Round"))
				m_bMustRound = CBool(Dr.Item("MustRound"))
			Loop
		Finally
			Dr.Close()
		End Try

	End Sub
	''' <summary>
	''' Id stays 0 so that Save inserts, and the strings start empty rather than Nothing.
	''' </summary>
	Public Sub New()

		'===========================================================
		' Constructor used to create a new blank record
		'===========================================================

		' Intialize Variables
		m_stats = cEnum.Status.Active

		' Intialize Data
		m_sAbbreviation = ""
		m_sAccountUI = ""
		m_sAccountWH = ""
		m_bRound = False
		m_bMustRound = False

	End Sub

#End Region

#Region " Methods "

	''' <summary>
	''' Uses the passed connection when given, otherwise the company connection. Returns True only
	''' when the first matching Status is Active; with no matching row ExecuteScalar gives Nothing,
	''' which converts to the enum's zero value before the comparison.
	''' </summary>
	Public Shared Function Check(ByVal as_Abbreviation As String, ByRef ao_Cnn As OleDb.OleDbConnection) _
	 As Boolean

		'===========================================================
		' Quick check to see if given state is still active
		'===========================================================

		Dim Cmd As New OleDb.OleDbCommand

		Cmd.Connection = If(ao_Cnn, AppState.Company.Connection)
		Cmd.CommandText = _
		 "SELECT Status FROM aCoState WHERE Abbreviation = ?"
		Cmd.Parameters.AddWithValue("@Abbreviation", If(as_Abbreviation, ""))

		If CType(Cmd.ExecuteScalar(), cEnum.Status) = cEnum.Status.Active Then
			Return True
		Else
			Return False
		End If

	End Function

	Public Sub Save()

		'============================================================
		' Save the record
		' Note: This is also an Insert method
		'============================================================

		Dim Cmd As New OleDb.OleDbCommand
		Dim Da As OleDb.OleDbDataAdapter
		Dim Cb As OleDb.OleDbCommandBuilder
		Dim Dt As DataTable
		Dim Dr As DataRow

		Cmd.Connection = AppState.Company.Connection
		' When no row has the Id (as with 0), Fill leaves an empty table that still carries the
		' column schema NewRow needs; the command builder derives the INSERT or UPDATE from this
		' SELECT.
		Cmd.CommandText = "SELECT * FROM aCoState WHERE Id =" & m_lId
		Da = New OleDb.OleDbDataAdapter
		Da.SelectCommand = Cmd
		Cb = New OleDb.OleDbCommandBuilder(Da)
		Dt = New DataTable
		Da.Fill(Dt)
		If m_lId = 0 Then
			Dr = Dt.NewRow
		Else
			' If the row for a non-zero Id has been deleted, the table is empty and Rows(0)
			' throws.
			Dr = Dt.Rows(0)
		End If

		' Update table
		Dr.Item("Status") = m_stats
		Dr.Item("Abbreviation") = m_sAbbreviation
		Dr.Item("AccountUI") = m_sAccountUI
		Dr.Item("AccountWH") = m_sAccountWH
		Dr.Item("Round") = m_bRound
		Dr.Item("MustRound") = m_bMustRound

		If m_lId = 0 Then Dt.Rows.Add(Dr)
		Da.Update(Dt)

		If m_lId = 0 Then
			' @@IDENTITY is read on the same connection right after the insert, so it returns the
			' autonumber just assigned; an insert given 42 leaves m_lId at 42, and later Saves
			' update that row.
			Cmd.CommandText = "SELECT @@IDENTITY"
			m_lId = CInt(Cmd.ExecuteScalar())
		End If

	End Sub

	Public Function Delete() As Boolean

		Dim Cmd As New OleDb.OleDbCommand

		Cmd.CommandText = "DELETE FROM aCoState WHERE Id=" & m_lId
		Cmd.Connection = AppState.Company.Connection
		' True when at least one row was removed; the object's Id is left as it was.
		Return Cmd.ExecuteNonQuery() > 0

	End Function

#End Region

#Region " Properties "

	Public Shared Function GetAccountWH(ByVal as_State As String) As String

		'===============================
		' Query for all Wages Hour
		'===============================

		Dim Cmd As New OleDb.OleDbCommand

		Cmd.Connection = AppState.Company.Connection
		' Only Active rows count, so an inactive state yields an empty string, as if it were
		' missing.
		Cmd.CommandText = "SELECT AccountWH FROM aCoState WHERE " & _
		 "Abbreviation = ? AND Status = " & cEnum.Status.Active
		Cmd.Parameters.AddWithValue("@Abbreviation", If(as_State, ""))

		' ExecuteScalar gives Nothing when no row matches and DBNull when the column is null, and
		' both return ""; the query runs again for each check and for the returned value.
		If IsDBNull(Cmd.ExecuteScalar) OrElse IsNothing(Cmd.ExecuteScalar) Then
			Return ""
		Else
			Return CStr(Cmd.ExecuteScalar)
		End If

	End Function

	Public Shared Function GetAccountUI(ByVal as_State As String) As String

		'===============================
		' Query for all Unemployment
		'===============================

		Dim Cmd As New OleDb.OleDbCommand

		Cmd.Connection = AppState.Company.Connection
		Cmd.CommandText = "SELECT AccountUI FROM aCoState WHERE " & _
		 "Abbreviation = ? AND Status = " & cEnum.Status.Active
		Cmd.Parameters.AddWithValue("@Abbreviation", If(as_State, ""))

		' Same null handling as GetAccountWH, reading AccountUI instead.
		If IsDBNull(Cmd.ExecuteScalar) OrElse IsNothing(Cmd.ExecuteScalar) Then
			Return ""
		Else
			Return CStr(Cmd.ExecuteScalar)
		End If

	End Function

	Public Property Id() As Integer
		Get
			Return m_lId
		End Get
		Set(ByVal Value As Integer)
			m_lId = Value
		End Set
	End Property
	Friend Property Status() As cEnum.Status
		Get
			Return m_stats
		End Get
		Set(ByVal Value As cEnum.Status)
			m_stats = Value
		End Set
	End Property
	Public ReadOnly Property Name() As String
		Get
			' Worked out from the abbreviation on each read; no name is stored in this class.
			Return Support.cGen.StateName(m_sAbbreviation)
		End Get
	End Property
	Public Property Abbreviation() As String
		Get
			Return m_sAbbreviation
		End Get
		Set(ByVal Value As String)
			m_sAbbreviation = Value
		End Set
	End Property
	Public Property AccountUI() As String
		Get
			Return m_sAccountUI
		End Get
		Set(ByVal Value As String)
			m_sAccountUI = Value
		End Set
	End Property
	Public Property AccountWH() As String
		Get
			Return m_sAccountWH
		End Get
		Set(ByVal Value As String)
			m_sAccountWH = Value
		End Set
	End Property
	Public Property Round() As Boolean
		Get
			Return m_bRound
		End Get
		Set(ByVal Value As Boolean)
			m_bRound = Value
		End Set
	End Property
	Public Property MustRound() As Boolean
		Get
			Return m_bMustRound
		End Get
		Set(ByVal Value As Boolean)
			m_bMustRound = Value
		End Set
	End Property

#End Region

End Class

End Namespace
