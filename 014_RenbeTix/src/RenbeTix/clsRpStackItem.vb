' Represents one row of the aRpStackItem table, an entry in a report stack made of a parent stack
' id, a report identifier, a state code and an optional reference id. Instances are built in
' memory through the Friend constructors or loaded by Id, and Save then writes or deletes the row
' depending on Status, copying a new identity back into Id after an insert. Title turns the
' identifier, IdRef and State into a display title through ReportPrinterBase.ResolveTitle. Index
' and Status live only in memory and are never read from or written to the table.
Option Explicit On

Imports RenbeTix.Support.cEnum
Imports Reports

Namespace RenbeTix
Public Class clsRpStackItem

	Private mnId As Integer
	Private mnIdRpStack As Integer
	Private mnIdentifier As RpIdentifier
	Private mnListPosition As Integer
	Private msState As String
	Private mnIdRef As Integer
	''' <summary>
	''' Holds the value stored in the JobType column.
	''' </summary>
	Private mnJobIdentifier As JobType
	Private mnIndex As Integer
	Private meStatus As Status

	''' <summary>
	''' Only Id and Identifier are set here; State stays Nothing and Status keeps its default value
	''' instead of being set to Opened.
	''' </summary>
	Public Sub New()
		mnId = 0
		mnIdentifier = 0
	End Sub

	''' <summary>
	''' The Select Case has only Case Else, so every identifier gets the state "**". ListPosition
	''' starts at 1000 and Status at Opened, so a later Save writes the row.
	''' </summary>
	Friend Sub New(ByVal ai_IdRpStack As Integer, ByVal ai_Identifier As RpIdentifier)
		mnId = 0
		mnIdRpStack = ai_IdRpStack
		mnIdentifier = ai_Identifier
		mnListPosition = 1000
		Select Case ai_Identifier
			Case Else
				msState = "**"
		End Select
		mnIdRef = 0
		mnJobIdentifier = 0
		mnIndex = 0
		meStatus = Support.cEnum.Status.Opened

	End Sub

	Friend Sub New( _
	 ByVal ai_IdRpStack As Integer, ByVal ai_Identifier As RpIdentifier, _
	 ByVal as_State As String)
		mnId = 0
		mnIdRpStack = ai_IdRpStack
		msState = as_State
		mnIdRef = 0
		mnIdentifier = ai_Identifier
		mnListPosition = 1000
		mnJobIdentifier = 0
		mnIndex = 0
		meStatus = Support.cEnum.Status.Opened

	End Sub

	''' <summary>
	''' This overload differs from the previous one only in the type of the third argument: an
	''' Integer chooses this one and sets IdRef with state "**", while a String sets the state and
	''' leaves IdRef 0.
	''' </summary>
	Friend Sub New( _
	 ByVal ai_IdRpStack As Integer, ByVal ai_Identifier As RpIdentifier, _
	 ByVal ai_IdRef As Integer)
		mnId = 0
		mnIdRpStack = ai_IdRpStack
		msState = "**"
		mnIdRef = ai_IdRef
		mnIdentifier = ai_Identifier
		mnListPosition = 1000
		mnJobIdentifier = 0
		mnIndex = 0
		meStatus = Support.cEnum.Status.Opened

	End Sub

	''' <summary>
	''' If no row matches, the loop body never runs, so Id stays 0 and a later Save inserts a new
	''' row. JobType is read with CByte, so stored values outside 0 to 255 raise an overflow.
	''' </summary>
	Public Sub New(ByVal ai_Id As Integer)

		Dim lo_Cmd As New OleDb.OleDbCommand
		Dim lo_Rd As OleDb.OleDbDataReader

		lo_Cmd.Connection = AppState.Company.Connection
		lo_Cmd.CommandText = "SELECT * FROM aRpStackItem WHERE Id = " & CStr(ai_Id)

		lo_Rd = lo_Cmd.ExecuteReader

		While lo_Rd.Read
			mnId = CInt(lo_Rd("Id"))
			mnIdRpStack = CInt(lo_Rd("IdRpStack"))
			mnIdentifier = CInt(lo_Rd("Identifier"))
			mnListPosition = CInt(lo_Rd("ListPosition"))
			msState = CStr(lo_Rd("State"))
			mnIdRef = CInt(lo_Rd("IdRef"))
			mnJobIdentifier = CByte(lo_Rd("JobType"))

		End While

		lo_Rd.Close()
		mnIndex = 0
		meStatus = Support.cEnum.Status.Opened

	End Sub

	''' <summary>
	''' While Status is Opened, the item is inserted or updated. Any other Status deletes the row by
	''' Id.
	''' </summary>
	Public Sub Save()

		Dim lo_Adp As OleDb.OleDbDataAdapter
		Dim lo_Dt As DataTable
		Dim lo_Dr As DataRow
		Dim lo_Cb As OleDb.OleDbCommandBuilder
		Dim lo_Cmd As OleDb.OleDbCommand
		Dim ls_Sql As String

		If meStatus = Support.cEnum.Status.Opened Then

			ls_Sql = "SELECT * FROM aRpStackItem " & _
			 "WHERE Id =" & CStr(mnId)
			' The command builder derives the INSERT and UPDATE statements from this SELECT, so
			' the query must return the table's key column.
			lo_Adp = New OleDb.OleDbDataAdapter(ls_Sql, AppState.Company.Connection)
			lo_Cb = New OleDb.OleDbCommandBuilder(lo_Adp)

			lo_Dt = New DataTable
			lo_Adp.Fill(lo_Dt)

			' With Id 0 the SELECT matches no row, and a new row is built from the schema that
			' Fill loaded. With a nonzero Id the row must still exist, or Rows(0) fails.
			If mnId = 0 Then
				lo_Dr = lo_Dt.NewRow
			Else
				lo_Dr = lo_Dt.Rows(0)
			End If

			lo_Dr("IdRpStack") = mnIdRpStack
			lo_Dr("Identifier") = mnIdentifier
			lo_Dr("ListPosition") = mnListPosition
			lo_Dr("State") = msState
			lo_Dr("IdRef") = mnIdRef
			lo_Dr("JobType") = mnJobIdentifier

			If mnId = 0 Then
				lo_Dt.Rows.Add(lo_Dr)
			End If

			lo_Adp.Update(lo_Dt)

			If mnId = 0 Then
				' @@IDENTITY returns the last identity created on this connection, so it must run
				' on the same connection right after Update.
				ls_Sql = "SELECT @@IDENTITY AS IdNew FROM aRpStackItem"
				lo_Cmd = New OleDb.OleDbCommand(ls_Sql, AppState.Company.Connection)
				mnId = CInt(lo_Cmd.ExecuteScalar)
			End If

		Else
			'Executes a deleting statement.
			lo_Cmd = New OleDb.OleDbCommand
			lo_Cmd.Connection = AppState.Company.Connection
			lo_Cmd.CommandText = "DELETE FROM aRpStackItem WHERE Id = " & _
			 CStr(mnId)
			lo_Cmd.ExecuteNonQuery()

		End If

	End Sub

	''' <summary>
	''' Title has three branches. A nonzero IdRef gives a title only for 2301, 1602, 1603 and 1604.
	''' For example, Identifier 1604 with IdRef 5 returns ResolveTitle(1603, 5, "**") followed by "
	''' with Addresses". Any identifier not listed in its branch returns an empty string.
	''' </summary>
	Public ReadOnly Property Title() As String
		Get
			Dim ls_Temp As String
			If mnIdRef <> 0 Then
				Select Case mnIdentifier
					Case 2301
						ls_Temp = ReportPrinterBase.ResolveTitle(2301, mnIdRef, "")
					Case 1602
						ls_Temp = ReportPrinterBase.ResolveTitle(1602, mnIdRef, "**")
					Case 1603
						ls_Temp = ReportPrinterBase.ResolveTitle(1603, mnIdRef, "**")
					Case 1604
						ls_Temp = ReportPrinterBase.ResolveTitle(1603, mnIdRef, "**") & " with Addresses"
					Case Else
						ls_Temp = ""
				End Select
			Else
				' With no reference and the default state "**", the listed identifiers are
				' resolved with reference 0 and an empty state.
				If msState = "**" Then
					Select Case mnIdentifier
						Case 100, 110, 101, 111, 102, 112, 103, 108, 104, 114, 105, 115, _
						 106, 116, 107, 300, 301, 302, 310, 311, 312, 313, 314, 315, 320, 321, _
						 350, 360, 361, 362, 363, 370, 371, 1101, 1103, 1104, 1105, 1106, 1109, _
						 1107, 1108, 1000, 1002, 1004, 1142, 1143, 1141, 1144, 1001, 1003, 1005, _
						 1601, 1800, 1802, 1804, 1806, 500, 501, 502, 503, 505, 504, 510, 511, _
						 512, 513, 514, 515, 550, 551, 552, 560, 561, 562, 563, 400, 401, 402, _
						 410, 411, 412, 413, 414, 415, 450, 460, 461, 462, 463, 2302, 2303, _
						 600, 601, 610, 611, 612, 613, 614, 615, 616, 617, 650, 651, _
						 660, 661, 662, 663, 664, 665, 666, 667, _
						 1910, 1911, 1920, 1921, 1901, 1903, 1902, 1904, 2004, 2005
							ls_Temp = ReportPrinterBase.ResolveTitle(mnIdentifier, 0, "")
						Case Else
							ls_Temp = ""
					End Select
				Else
					' For any other state, 1201, 21202 and 1203 pass the state on and get "
					' (Generic)" appended. The other listed identifiers ignore the state.
					Select Case mnIdentifier
						Case 1210, 1215, 1220, 1225, 1230, 1231, 1232, 1235, _
						 1241, 1240, 1245, 1250, 21255, 1260, 1261, 1265, 1270, _
						 1275, 1285, 1286, 1280, 1290, 1295, 1300, 1305, 1308, 1306, _
						 1310, 1311, 1316, 1321, 1330, 1325, 1335, 1340, 1345, _
						 1350, 1355, 1360, 1365, 1366, 1380, 1375, 1390, 1386, 1385, _
						 1395, 1400, 1401, 1402, 1410, 1415, 1420, 1425, 1430, 1435, 1440, _
						 1450, 1455, 1457, 1460, 1465
							ls_Temp = ReportPrinterBase.ResolveTitle(mnIdentifier, 0, "")
						Case 1201, 21202, 1203
							ls_Temp = ReportPrinterBase.ResolveTitle(mnIdentifier, 0, msState) & " (Generic)"
						Case Else
							ls_Temp = ""
					End Select
				End If
			End If

			Return ls_Temp

		End Get
	End Property

	Public Property Id() As Integer
		Get
			Return mnId
		End Get
		Set(ByVal Value As Integer)
			mnId = Value
		End Set
	End Property


	Public Property IdRpStack() As Integer
		'Contains the Id of the "parent" rpStack.
		Get
			Return mnIdRpStack
		End Get
		Set(ByVal Value As Integer)
			mnIdRpStack = Value
		End Set
	End Property


	Friend Property Identifier() As RpIdentifier
		Get
			Return mnIdentifier
		End Get
		Set(ByVal Value As RpIdentifier)
			mnIdentifier = Value
		End Set
	End Property


	Public Property ListPosition() As Integer
		Get
			Return mnListPosition
		End Get
		Set(ByVal Value As Integer)
			mnListPosition = Value
		End Set
	End Property


	Public Property State() As String
		Get
			Return msState
		End Get
		Set(ByVal Value As String)
			msState = Value
		End Set
	End Property


	Public Property IdRef() As Integer
		Get
			Return mnIdRef
		End Get
		Set(ByVal Value As Integer)
			mnIdRef = Value
		End Set
	End Property


	Friend Property JobType() As JobType
		Get
			Return mnJobIdentifier
		End Get
		Set(ByVal Value As JobType)
			mnJobIdentifier = Value
		End Set
	End Property


	''' <summary>
	''' Index is kept only in memory. The table-loading constructor resets it to 0.
	''' </summary>
	Public Property Index() As Integer
		Get
			Return mnIndex
		End Get
		Set(ByVal Value As Integer)
			mnIndex = Value
		End Set
	End Property

	''' <summary>
	''' Setting any value other than Opened makes the next Save delete the row instead of writing
	''' it.
	''' </summary>
	Friend Property Status() As Status
		Get
			Return meStatus
		End Get
		Set(ByVal Value As Status)
			meStatus = Value
		End Set
	End Property

End Class

End Namespace
