' Holds one aPyJbInc row together with display fields from its aCoInc row, and writes the aPyJbInc
' columns back to the company database. A constructor builds the object in one of four ways:
' blank, loaded from an existing aPyJbInc row, seeded from an aCoInc row for a new line, or copied
' from another instance. Save then treats mi_Id as the switch: 0 inserts a row and stores the new
' identity in mi_Id, and any other value updates that row. Title, Abbreviation, Anchor, ReportCode
' and ListPosition come only from aCoInc and are never written by Save.
Option Strict On
Imports System.Data
Imports System.Data.OleDb
Imports PrivaDex.RenbeTix.Support
Imports PrivaDex.RenbeTix.Support.cEnum

Friend Class clsPyJbInc

#Region "Constructor - Standard"

	''' <summary>
	''' Title, Abbreviation, Anchor, ReportCode, ListPosition and Index keep their type defaults
	''' here, and mi_Id 0 means Save will insert.
	''' </summary>
	Public Sub New()
		'  This constructor assumes no relation between PyJbInc and CoInc.
		'  Otherwise, use the constructor clsPyJbInc(IdCoInc).
		mi_Id = 0
		mi_IdPyJb = 0
		mi_IdCoInc = 0
		me_Calculation = cEnum.IncCalculation.Variable
		mc_Hours = 0
		mc_Rate = 0
		mc_Amount = 0
	End Sub

#End Region

#Region "Constructor - Database"

	''' <summary>
	''' Loads an existing line by aPyJbInc.Id through an inner join, so a line whose IdCoInc has no
	''' aCoInc row is not returned; the Finally closes the reader even when a conversion throws.
	''' </summary>
	Public Sub New(ByVal ai_Id As Integer, ByVal ab_GetAbbreviations As Boolean)
		Dim loCommand As New OleDbCommand, loDataReader As OleDbDataReader
		loCommand.Connection = go_Company.Connection
		loCommand.CommandText = "SELECT aCoInc.Title, aCoInc.Anchor, aCoInc.Abbreviation, aCoInc.ReportCode, aCoInc.ListPosition," & _
				" aPyJbInc.Id, aPyJbInc.IdPyJb, aPyJbInc.IdCoInc, aPyJbInc.Calculation, aPyJbInc.Rate, aPyJbInc.Hours, aPyJbInc.Amount" & _
				" FROM aCoInc" & _
				" INNER JOIN aPyJbInc ON aCoInc.Id = aPyJbInc.IdCoInc" & _
				" WHERE aPyJbInc.Id = " & ai_Id
		loDataReader = loCommand.ExecuteReader
		Try
			loDataReader.Read()
			mi_Id = CInt(loDataReader("Id"))
			mi_IdPyJb = CInt(loDataReader("IdPyJb"))
			mi_IdCoInc = CInt(loDataReader("IdCoInc"))
			me_Calculation = CType(loDataReader("Calculation"), cEnum.IncCalculation)
			mc_Hours = CDec(loDataReader("Hours"))
			mc_Rate = CDec(loDataReader("Rate"))
			mc_Amount = CDec(loDataReader("Amount"))
			' With ab_GetAbbreviations set, Title and Abbreviation both hold the Abbreviation
			' column, so callers that read Title get the short form.
			If ab_GetAbbreviations Then
				ms_Title = CStr(loDataReader("Abbreviation"))
			Else
				ms_Title = CStr(loDataReader("Title"))
			End If
			ms_Abbreviation = CStr(loDataReader("Abbreviation"))
			me_Anchor = CType(loDataReader("Anchor"), cEnum.IncAnchor)
			me_ReportCode = CType(loDataReader("ReportCode"), cEnum.ReportCode)
			mi_ListPosition = CInt(loDataReader("ListPosition"))
		Finally
			loDataReader.Close()
		End Try
	End Sub

	''' <summary>
	''' Seeds an unsaved line from company defaults: Calculation and Rate come from aCoInc, Hours
	''' and Amount start at 0, and IdPyJb stays 0 until the caller sets it before Save.
	''' </summary>
	Public Sub New(ByVal ai_IdCoInc As Integer)
		Dim loCommand As New OleDbCommand, loDataReader As OleDbDataReader

		loCommand.Connection = go_Company.Connection
		loCommand.CommandText = "SELECT Title, Abbreviation, Anchor, ReportCode, ListPosition, Calculation, Rate" & _
				" FROM aCoInc" & _
				" WHERE Id = " & ai_IdCoInc
		loDataReader = loCommand.ExecuteReader()
		Try
			loDataReader.Read()

			mi_Id = 0
			mi_IdPyJb = 0
			mi_IdCoInc = ai_IdCoInc

			me_Calculation = CType(loDataReader("Calculation"), cEnum.IncCalculation)
			mc_Hours = 0
			mc_Rate = CDec(loDataReader("Rate"))
			mc_Amount = 0

			ms_Title = CStr(loDataReader("Title"))
			ms_Abbreviation = CStr(loDataReader("Abbreviation"))
			me_Anchor = CType(loDataReader("Anchor"), cEnum.IncAnchor)
			me_ReportCode = CType(loDataReader("ReportCode"), cEnum.ReportCode)
			mi_ListPosition = CInt(loDataReader("ListPosition"))
		Finally
			loDataReader.Close()
		End Try
	End Sub

	''' <summary>
	''' Index is copied here although neither database constructor sets it.
	''' </summary>
	Public Sub New(ByVal ao_PyJbInc As clsPyJbInc)
		mi_Id = ao_PyJbInc.Id
		mi_IdPyJb = ao_PyJbInc.IdPyJb
		mi_IdCoInc = ao_PyJbInc.IdCoInc
		me_Calculation = ao_PyJbInc.Calculation
		mc_Hours = ao_PyJbInc.Hours
		mc_Rate = ao_PyJbInc.Rate
		mc_Amount = ao_PyJbInc.Amount
		mi_Index = ao_PyJbInc.Index
		ms_Abbreviation = ao_PyJbInc.Abbreviation
		ms_Title = ao_PyJbInc.Title
		me_Anchor = ao_PyJbInc.Anchor
		me_ReportCode = ao_PyJbInc.ReportCode
		mi_ListPosition = ao_PyJbInc.ListPosition
	End Sub

#End Region

#Region "Method - Save"

	''' <summary>
	''' The SELECT fills a DataTable whose schema the command builder uses to generate INSERT and
	''' UPDATE commands, so it returns every column with *; when mi_Id is nonzero, the row is
	''' expected at Rows(0).
	''' </summary>
	Public Sub Save()
		Dim loAdapter As New OleDbDataAdapter, loBuilder As New OleDbCommandBuilder
		Dim loCommand As New OleDbCommand, loRow As DataRow, loTable As New DataTable
		loCommand.Connection = go_Company.Connection
		loCommand.CommandText = "SELECT TOP 1 * FROM aPyJbInc WHERE Id =" & mi_Id
		loAdapter.SelectCommand = loCommand
		loBuilder = New OleDbCommandBuilder(loAdapter)
		loAdapter.Fill(loTable)
		If mi_Id = 0 Then
			loRow = loTable.NewRow
		Else
			loRow = loTable.Rows(0)
		End If
		loRow("IdPyJb") = mi_IdPyJb
		loRow("IdCoInc") = mi_IdCoInc
		loRow("Calculation") = me_Calculation
		loRow("Hours") = mc_Hours
		loRow("Rate") = mc_Rate
		loRow("Amount") = mc_Amount
		' A new row must be added to the table before Update, or the adapter finds nothing to
		' insert.
		If mi_Id = 0 Then loTable.Rows.Add(loRow)
		loAdapter.Update(loTable)
		' @@IDENTITY is read on the same connection right after Update; storing it in mi_Id makes
		' a second Save update, e.g. first Save inserts and sets mi_Id to 57, the next selects Id
		' = 57 and updates it.
		If mi_Id = 0 Then
			loCommand.CommandText = "SELECT @@IDENTITY AS IdNew FROM aPyJbInc"
			mi_Id = CInt(loCommand.ExecuteScalar)
		End If
	End Sub

#End Region

#Region "Property - Standard"

	Public Property Id() As Integer
		Get
			Return mi_Id
		End Get
		Set(ByVal value As Integer)
			mi_Id = value
		End Set
	End Property

	Public Property IdPyJb() As Integer
		Get
			Return mi_IdPyJb
		End Get
		Set(ByVal value As Integer)
			mi_IdPyJb = value
		End Set
	End Property

	Public Property IdCoInc() As Integer
		Get
			Return mi_IdCoInc
		End Get
		Set(ByVal value As Integer)
			mi_IdCoInc = value
		End Set
	End Property

	Public Property Calculation() As cEnum.IncCalculation
		Get
			Return me_Calculation
		End Get
		Set(ByVal value As cEnum.IncCalculation)
			me_Calculation = value
		End Set
	End Property

	Public Property Hours() As Decimal
		Get
			Return mc_Hours
		End Get
		Set(ByVal value As Decimal)
			mc_Hours = value
		End Set
	End Property

	Public Property Rate() As Decimal
		Get
			Return mc_Rate
		End Get
		Set(ByVal value As Decimal)
			mc_Rate = value
		End Set
	End Property

	Public Property Amount() As Decimal
		Get
			Return mc_Amount
		End Get
		Set(ByVal value As Decimal)
			mc_Amount = value
		End Set
	End Property

	Public Property Index() As Integer
		Get
			Return mi_Index
		End Get
		Set(ByVal value As Integer)
			mi_Index = value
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

	Public Property Abbreviation() As String
		Get
			Return ms_Abbreviation
		End Get
		Set(ByVal value As String)
			ms_Abbreviation = value
		End Set
	End Property

	''' <summary>
	''' ReportCode and ListPosition have no setter; only the constructors fill them.
	''' </summary>
	Public ReadOnly Property ReportCode() As cEnum.ReportCode
		Get
			Return me_ReportCode
		End Get
	End Property

	Public ReadOnly Property ListPosition() As Integer
		Get
			Return mi_ListPosition
		End Get
	End Property

	Public ReadOnly Property NonMonetary() As Boolean
		Get
			' ReportCode is tested as a bit set, so any value that includes the NonMonetary bit
			' alongside other bits still yields True.
			Return (me_ReportCode And cEnum.ReportCode.NonMonetary) <> 0
		End Get
	End Property

	Public Property Anchor() As cEnum.IncAnchor
		Get
			Return me_Anchor
		End Get
		Set(ByVal value As cEnum.IncAnchor)
			me_Anchor = value
		End Set
	End Property

#End Region

#Region "Member Variables"

	Private mi_Id As Integer
	Private mi_IdPyJb As Integer
	Private mi_IdCoInc As Integer
	Private me_Calculation As cEnum.IncCalculation
	Private mc_Hours As Decimal
	Private mc_Rate As Decimal
	Private mc_Amount As Decimal

	''' <summary>
	''' Display fields from aCoInc; Save never writes them.
	''' </summary>
	Private ms_Title As String
	Private ms_Abbreviation As String
	''' <summary>
	''' Index is neither loaded nor saved; only callers and the copy constructor set it.
	''' </summary>
	Private mi_Index As Integer
	Private me_ReportCode As cEnum.ReportCode
	Private mi_ListPosition As Integer
	Private me_Anchor As cEnum.IncAnchor

#End Region

End Class
