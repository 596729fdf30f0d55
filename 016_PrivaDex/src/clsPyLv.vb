' Holds one aPyLv leave line together with descriptive data from aCoLv and balance limits from
' aEmLv, and saves the aPyLv columns. One constructor seeds an unsaved line from an employee leave
' row, choosing earn or use settings; another loads an existing aPyLv line for a given employee;
' the empty one leaves everything at defaults. Save inserts when mi_Id is 0 and then stores the
' new identity, otherwise it updates that row. Title, Abbreviation, Anchor, ListPosition,
' OvertimeFlag and the balances are read-only context, never written back. AmountInitial keeps the
' Amount as loaded, so callers can compare it with an edited Amount.
Option Strict On

Imports System.Data.OleDb
Imports System.Data
Imports PrivaDex.RenbeTix.Support
Imports PrivaDex.RenbeTix.Support.cEnum

Friend Class clsPyLv

#Region "Constructor"

	''' <summary>
	''' Seeds a new line from the aEmLv row ai_IdEmLv: Id and IdPy are 0, so Save inserts once the
	''' caller sets IdPy, AnnualUpdate is 0, and Amount and AmountInitial stay at 0.
	''' </summary>
	Public Sub New(ByVal ai_IdEmLv As Integer, ByVal ae_UseEarn As LvUseEarn)
		Dim loCommand As New OleDbCommand, loDataReader As OleDbDataReader
		loCommand.Connection = go_Company.Connection
		loCommand.CommandText = "SELECT Title, Abbreviation, Anchor, EarnCalculation, UseCalculation, ListPosition," & _
				" OvertimeFlag, aEmLv.IdCoLv, aEmLv.Rate, AccrueDate, BeginningBalance, MaxBalance" & _
				" FROM aCoLv LEFT JOIN aEmLv ON aCoLv.Id = aEmLv.IdCoLv" & _
				" WHERE aEmLv.Id = " & ai_IdEmLv & " ORDER BY ListPosition"
		loDataReader = loCommand.ExecuteReader()
		Try
			loDataReader.Read()

			mi_Id = 0
			mi_IdPy = 0
			mi_IdCoLv = CInt(loDataReader("IdCoLv"))
			me_UseEarn = ae_UseEarn
			mi_AnnualUpdate = 0
			mc_Rate = CDec(loDataReader("Rate"))
			' Only earn lines start at the employee's AccrueDate; use lines, and the end date in
			' both cases, get the fixed date literal instead.
			If me_UseEarn = LvUseEarn.Earn Then
				md_BeginDate = CDate(loDataReader("AccrueDate"))
			Else
				md_BeginDate = #1/1/1753#
			End If
			md_EndDate = #1/1/1753#

			ms_Title = CStr(loDataReader("Title"))
			ms_Abbreviation = CStr(loDataReader("Abbreviation"))
			me_Anchor = CType(loDataReader("Anchor"), LvAnchor)
			mi_ListPosition = CInt(loDataReader("ListPosition"))
			mb_OvertimeFlag = CBool(loDataReader("OvertimeFlag"))

			' The company leave type keeps separate earn and use calculations, so UseEarn picks
			' the column, e.g. LvUseEarn.Earn reads EarnCalculation.
			If me_UseEarn = LvUseEarn.Earn Then
				mi_Calculation = CInt(loDataReader("EarnCalculation"))
			Else
				mi_Calculation = CInt(loDataReader("UseCalculation"))
			End If
			mc_BeginningBalance = CDec(loDataReader("BeginningBalance"))
			mc_MaxBalance = CDec(loDataReader("MaxBalance"))
		Finally
			loDataReader.Close()
		End Try
	End Sub

	''' <summary>
	''' Loads aPyLv row ai_Id; joining aEmLv on the same leave type and filtering on ai_IdEm brings
	''' in that employee's BeginningBalance and MaxBalance. Abbreviation is not selected, so it
	''' stays Nothing.
	''' </summary>
	Public Sub New(ByVal ai_Id As Integer, ByVal ai_IdEm As Integer)
		' The reader starts as Nothing so the Finally can tell whether ExecuteReader ever returned
		' one before closing it.
		Dim loCommand As OleDbCommand, loDataReader As OleDbDataReader = Nothing
		Try
			loCommand = New OleDbCommand
			loCommand.Connection = go_Company.Connection
			loCommand.CommandText = "SELECT Title, Anchor, ListPosition, OvertimeFlag, aPyLv.Id, aPyLv.IdPy, aPyLv.IdCoLv, aPyLv.UseEarn, aPyLv.Calculation, " & _
					"aPyLv.AnnualUpdate,aPyLv.Rate, aPyLv.Amount, aPyLv.BeginDate, aPyLv.EndDate, aEmLv.BeginningBalance, aEmLv.MaxBalance " & _
					"FROM (aCoLv INNER JOIN aEmLv ON aCoLv.Id = aEmLv.IdCoLv) INNER JOIN aPyLv ON aCoLv.Id = aPyLv.IdCoLv " & _
					"WHERE aPyLv.Id = " & ai_Id & " AND aEmLv.IdEm = " & ai_IdEm & " ORDER BY ListPosition"
			loDataReader = loCommand.ExecuteReader()
			loDataReader.Read()

			mi_Id = CInt(loDataReader("Id"))
			mi_IdPy = CInt(loDataReader("IdPy"))
			mi_IdCoLv = CInt(loDataReader("IdCoLv"))
			me_UseEarn = CType(loDataReader("UseEarn"), cEnum.LvUseEarn)
			mi_Calculation = CInt(loDataReader("Calculation"))
			mi_AnnualUpdate = CInt(loDataReader("AnnualUpdate"))
			mc_Rate = CDec(loDataReader("Rate"))
			mc_Amount = CDec(loDataReader("Amount"))
			' Snapshot of the loaded Amount; later changes to Amount leave it unchanged.
			mc_AmountInitial = mc_Amount
			md_BeginDate = CDate(loDataReader("BeginDate"))
			md_EndDate = CDate(loDataReader("EndDate"))

			ms_Title = CStr(loDataReader("Title"))
			me_Anchor = CType(loDataReader("Anchor"), LvAnchor)
			mi_ListPosition = CInt(loDataReader("ListPosition"))
			mb_OvertimeFlag = CBool(loDataReader("OvertimeFlag"))

			mc_BeginningBalance = CDec(loDataReader("BeginningBalance"))
			mc_MaxBalance = CDec(loDataReader("MaxBalance"))
		Catch loException As Exception
			Throw
		Finally
			If loDataReader IsNot Nothing Then loDataReader.Close()
		End Try
	End Sub

	''' <summary>
	''' Every field keeps its default, including mi_Id 0, so Save on this instance inserts.
	''' </summary>
	Public Sub New()
	End Sub

#End Region

#Region "Method - Save"

	Public Sub Save()
		Dim loAdapter As OleDbDataAdapter, loBuilder As OleDbCommandBuilder
		Dim loCommand As New OleDbCommand, loRow As DataRow

		loCommand.Connection = go_Company.Connection
		' The SELECT * supplies the schema from which the command builder generates INSERT and
		' UPDATE; a nonzero mi_Id must match an existing row at Rows(0).
		loCommand.CommandText = "SELECT TOP 1 * FROM aPyLv WHERE Id =" & mi_Id

		loAdapter = New OleDbDataAdapter
		loAdapter.SelectCommand = loCommand
		loBuilder = New OleDbCommandBuilder(loAdapter)
		Dim loTable As New DataTable
		loAdapter.Fill(loTable)

		If mi_Id = 0 Then
			loRow = loTable.NewRow
		Else
			loRow = loTable.Rows(0)
		End If

		loRow("IdPy") = mi_IdPy
		loRow("IdCoLv") = mi_IdCoLv
		loRow("UseEarn") = me_UseEarn
		loRow("Calculation") = mi_Calculation
		loRow("AnnualUpdate") = mi_AnnualUpdate
		loRow("Rate") = mc_Rate
		loRow("Amount") = mc_Amount
		' Both dates are written as held, including the fixed literal set by the seeding
		' constructor.
		loRow("BeginDate") = md_BeginDate
		loRow("EndDate") = md_EndDate
		If mi_Id = 0 Then
			loTable.Rows.Add(loRow)
		End If

		loAdapter.Update(loTable)
		' The identity is read on the same connection right after Update and kept in mi_Id, so a
		' later Save updates this row instead of inserting a duplicate.
		If mi_Id = 0 Then
			loCommand.CommandText = "SELECT @@IDENTITY AS IdNew FROM aPyLv"
			mi_Id = CType(loCommand.ExecuteScalar, Integer)
		End If
	End Sub

#End Region

#Region "Property - Standard"

	Public Property Id() As Integer
		Get
			Return mi_Id
		End Get
		Set(ByVal AValue As Integer)
			mi_Id = AValue
		End Set
	End Property

	Public Property IdPy() As Integer
		Get
			Return mi_IdPy
		End Get
		Set(ByVal AValue As Integer)
			mi_IdPy = AValue
		End Set
	End Property

	Public Property IdCoLv() As Integer
		Get
			Return mi_IdCoLv
		End Get
		Set(ByVal AValue As Integer)
			mi_IdCoLv = AValue
		End Set
	End Property

	Public Property UseEarn() As cEnum.LvUseEarn
		Get
			Return me_UseEarn
		End Get
		Set(ByVal value As cEnum.LvUseEarn)
			me_UseEarn = value
		End Set
	End Property

	Public Property Title() As String
		Get
			Return ms_Title
		End Get
		Set(ByVal value As String)
			ms_Title = value
		End Set
	End Property

	Public ReadOnly Property Abbreviation() As String
		Get
			Return ms_Abbreviation
		End Get
	End Property

	Public Property Calculation() As Integer
		Get
			Return mi_Calculation
		End Get
		Set(ByVal AValue As Integer)
			mi_Calculation = AValue
		End Set
	End Property

	Public Property AnnualUpdate() As Integer
		Get
			Return mi_AnnualUpdate
		End Get
		Set(ByVal value As Integer)
			mi_AnnualUpdate = value
		End Set
	End Property

	Public ReadOnly Property OvertimeFlag() As Boolean
		Get
			Return mb_OvertimeFlag
		End Get
	End Property

	Public Property Rate() As Decimal
		Get
			Return mc_Rate
		End Get
		Set(ByVal AValue As Decimal)
			mc_Rate = AValue
		End Set
	End Property

	Public Property Amount() As Decimal
		Get
			Return mc_Amount
		End Get
		Set(ByVal AValue As Decimal)
			mc_Amount = AValue
		End Set
	End Property

	''' <summary>
	''' Nonzero only after the aPyLv-loading constructor; the other constructors leave it at 0.
	''' </summary>
	Public ReadOnly Property AmountInitial() As Decimal
		Get
			Return mc_AmountInitial
		End Get
	End Property

	Public Property BeginDate() As DateTime
		Get
			Return md_BeginDate
		End Get
		Set(ByVal AValue As DateTime)
			md_BeginDate = AValue
		End Set
	End Property

	Public Property EndDate() As DateTime
		Get
			Return md_EndDate
		End Get
		Set(ByVal AValue As DateTime)
			md_EndDate = AValue
		End Set
	End Property

	Public Property Index() As Integer
		Get
			Return mi_Index
		End Get
		Set(ByVal AValue As Integer)
			mi_Index = AValue
		End Set
	End Property

	''' <summary>
	''' Both balances come from aEmLv and have no setter; Save never writes them.
	''' </summary>
	Public ReadOnly Property BeginningBalance() As Decimal
		Get
			Return mc_BeginningBalance
		End Get
	End Property

	Public ReadOnly Property MaxBalance() As Decimal
		Get
			Return mc_MaxBalance
		End Get
	End Property

#End Region

#Region "Member Variables"

	Private mi_Id As Integer
	Private mi_IdPy As Integer
	Private mi_IdCoLv As Integer
	Private me_UseEarn As cEnum.LvUseEarn
	Private mi_AnnualUpdate As Integer
	Private mc_Rate As Decimal
	Private mc_Amount As Decimal
	''' <summary>
	''' Set once, from the loaded Amount, and never written to the database.
	''' </summary>
	Private mc_AmountInitial As Decimal
	Private md_BeginDate As DateTime
	Private md_EndDate As DateTime

	Private ms_Title As String
	Private ms_Abbreviation As String
	Private mi_ListPosition As Integer
	Private me_Anchor As cEnum.LvAnchor
	Private mi_Calculation As Integer
	Private mb_OvertimeFlag As Boolean
	Private mc_BeginningBalance As Decimal
	Private mc_MaxBalance As Decimal
	''' <summary>
	''' Not loaded or saved; only callers set it through the Index property.
	''' </summary>
	Private mi_Index As Integer

#End Region

End Class
