' Holds one report's file-output settings, loaded from and saved to the aRpFile table. The
' constructor reads the template row (RpIdentifier 1) and then the report's own row, so a report
' with no row of its own takes the template's values and an Id of 0. Save inserts or updates the
' report's own row, then copies most of the same settings into the template row. The next report
' loaded without its own row therefore starts from the last saved settings. The properties only
' read and write the fields between load and save.
Imports System.Data.OleDb

Namespace RenbeTix
Public Class cRpFile

	''' <summary>
	''' Id of the report's own aRpFile row; 0 means it has no row yet, which makes Save insert one.
	''' </summary>
	Private mid As Integer
	Private mrpIdentifier As RenbeTix.Support.cEnum.RpIdentifier
	Private mfileSpec As String
	Private mrunSpec As String
	Private moptionHeading As Boolean
	Private moptionTotals As Boolean
	Private moptionQuotes As Boolean
	Private mdelimiter As RenbeTix.Support.cEnum.RpDelimiter
	Private madvanced As Boolean
	Private moptionPassFile As Boolean
	Private moptionUseQuotes As Boolean

	Friend Sub New(ByVal aRpIdentifier As RenbeTix.Support.cEnum.RpIdentifier)
		'
		' Load Existing
		Dim el As OleDbDataReader
		mrpIdentifier = aRpIdentifier									'	needed for pk list
		' Ordering by RpIdentifier reads the template row first, so the report's own row, if any,
		' overwrites its values. For identifier 5, row 1 is read with mid 0, then row 5 sets every
		' field and mid. If the identifier is 1 itself, only the template row matches.
		Reports.AppState.Session.Co.Cmd.CommandText = "SELECT * FROM aRpFile WHERE RpIdentifier = " & 1 & " OR RpIdentifier = " & _
		  mrpIdentifier & _
		  " ORDER BY RpIdentifier"
		el = Reports.AppState.Session.Co.Cmd.ExecuteReader
		Do While el.Read
			mfileSpec = el("FileSpec")
			mrunSpec = el("RunSpec")
			moptionHeading = el("OptionHeading")
			moptionTotals = el("OptionTotals")
			moptionQuotes = el("OptionQuotes")
			mdelimiter = el("Delimiter")
			madvanced = el("Advanced")
			moptionPassFile = el("OptionPassFile")
			moptionUseQuotes = el("OptionUseQuotes")
			' Keeps the requested identifier rather than the value of the row just read, so Save
			' writes the report's own row.
			mrpIdentifier = aRpIdentifier
			' Leaving mid at 0 for the template row makes Save create a new row for this report
			' instead of overwriting the template.
			If CInt(el("RpIdentifier")) = 1 Then
				mid = 0														'	this is a bit dodgy
			Else
				mid = el("Id")
			End If
		Loop
		el.Close()

	End Sub
	Public Sub Save()
		Dim es As String
		Dim ea As OleDbDataAdapter
		Dim ecb As OleDbCommandBuilder
		Dim et As DataTable
		Dim er As DataRow

		'
		' Save Main File
		Reports.AppState.Session.Co.Cmd.CommandText = "SELECT * FROM aRpFile WHERE Id = " & mid
		ea = New OleDbDataAdapter
		ea.SelectCommand = Reports.AppState.Session.Co.Cmd
		' The command builder generates the INSERT and UPDATE commands from the select command,
		' and ea.Update needs them.
		ecb = New OleDbCommandBuilder(ea)
		et = New DataTable
		ea.Fill(et)
		' With mid 0 a new row is added, so the select only supplies the table's columns.
		If mid = 0 Then
			er = et.NewRow
		Else
			er = et.Rows(0)
		End If
		With er
			.Item("RpIdentifier") = mrpIdentifier
			.Item("FileSpec") = mfileSpec
			.Item("RunSpec") = mrunSpec
			.Item("OptionHeading") = moptionHeading
			.Item("OptionTotals") = moptionTotals
			.Item("OptionQuotes") = moptionQuotes
			.Item("Delimiter") = mdelimiter
			.Item("Advanced") = madvanced
			.Item("OptionPassFile") = moptionPassFile
			.Item("OptionUseQuotes") = moptionUseQuotes
		End With
		If mid = 0 Then et.Rows.Add(er)
		ea.Update(et)
		If mid = 0 Then
			' @@IDENTITY returns the last key generated on this connection, so it must run on the
			' session command straight after Update. Storing it makes later saves update this row.
			Reports.AppState.Session.Co.Cmd.CommandText = "SELECT @@IDENTITY"
			mid = CInt(Reports.AppState.Session.Co.Cmd.ExecuteScalar())
		End If

		'
		' Save Template File
		es = "SELECT * FROM aRpFile WHERE RpIdentifier = " & 1
		ea = New OleDbDataAdapter
		ea.SelectCommand = New OleDbCommand(es, Reports.AppState.Company.Connection)
		ecb = New OleDbCommandBuilder(ea)
		et = New DataTable
		ea.Fill(et)
		' Requires the template row to exist; Rows(0) throws if Fill returned no rows.
		er = et.Rows(0)
		' RpIdentifier and OptionUseQuotes keep the template's own values.
		With er
			.Item("FileSpec") = mfileSpec
			.Item("RunSpec") = mrunSpec
			.Item("OptionHeading") = moptionHeading
			.Item("OptionTotals") = moptionTotals
			.Item("OptionQuotes") = moptionQuotes
			.Item("Delimiter") = mdelimiter
			.Item("Advanced") = madvanced
			.Item("OptionPassFile") = moptionPassFile
		End With
		ea.Update(et)
	End Sub
	Public Property Id() As Integer
		Set(ByVal Value As Integer)
			mid = Value
		End Set
		Get
			Return mid
		End Get
	End Property
	Friend Property RpIdentifier() As RenbeTix.Support.cEnum.RpIdentifier
		Set(ByVal Value As RenbeTix.Support.cEnum.RpIdentifier)
			mrpIdentifier = Value
		End Set
		Get
			Return mrpIdentifier
		End Get
	End Property
	Public Property FileSpec() As String
		Set(ByVal Value As String)
			mfileSpec = Value
		End Set
		Get
			Return mfileSpec
		End Get
	End Property
	Public Property RunSpec() As String
		Set(ByVal Value As String)
			mrunSpec = Value
		End Set
		Get
			Return mrunSpec
		End Get
	End Property
	Public Property OptionHeading() As Boolean
		Set(ByVal Value As Boolean)
			moptionHeading = Value
		End Set
		Get
			Return moptionHeading
		End Get
	End Property
	Public Property OptionTotals() As Boolean
		Set(ByVal Value As Boolean)
			moptionTotals = Value
		End Set
		Get
			Return moptionTotals
		End Get
	End Property
	Public Property OptionQuotes() As Boolean
		Set(ByVal Value As Boolean)
			moptionQuotes = Value
		End Set
		Get
			Return moptionQuotes
		End Get
	End Property
	Public Property Delimiter() As RenbeTix.Support.cEnum.RpDelimiter
		Set(ByVal Value As RenbeTix.Support.cEnum.RpDelimiter)
			mdelimiter = Value
		End Set
		Get
			Return mdelimiter
		End Get
	End Property
	Public Property Advanced() As Boolean
		Set(ByVal Value As Boolean)
			madvanced = Value
		End Set
		Get
			Return madvanced
		End Get
	End Property
	Public Property OptionPassFile() As Boolean
		Set(ByVal Value As Boolean)
			moptionPassFile = Value
		End Set
		Get
			Return moptionPassFile
		End Get
	End Property
	Public Property OptionUseQuotes() As Boolean
		Set(ByVal Value As Boolean)
			moptionUseQuotes = Value
		End Set
		Get
			Return moptionUseQuotes
		End Get
	End Property
End Class
End Namespace
