' Holds one row of the aCoTax table: a tax or deduction line with its title, abbreviation, list
' position, state, calculation kind, rate, basis, cutoff and 1099 form and box codes, plus IdHook,
' SAnchor, IsPaired and IdCoDpoLine. A new line comes from the Friend constructor, which takes the
' deduction kind and picks the next anchor number above the table's highest. An existing line is
' read by the Id constructor. Save inserts when Id is 0, taking the new Id from
' Database.cDbCompany.Find_NextIdCoTax rather than from the database, and otherwise rewrites the
' row. All commands use AppState.Company.Connection, which is not opened here.
Imports RenbeTix.Support
Imports Reports

Namespace RenbeTix

''' <summary>
''' This class defines a company line item in either the 
''' Company And Department pages
''' </summary>
Public Class clsCoTax

	' Properties
	Private m_CoTaxId As Integer
	Private m_iddpoline As Integer
	Private m_stats As cEnum.Status
	Private m_sid As Integer
	Private m_iRecordType As cEnum.RecordType
	Private m_sTitle As String
	Private m_sAbbr As String
	Private m_lPos As Integer
	Private m_sTaxDeb As cEnum.TaxDeductionKind
	''' <summary>
	''' For a new line this holds the number computed in the Friend constructor, cast to the enum.
	''' </summary>
	Private m_Anchor As cEnum.TaxAnchor
	Private m_sAnchor As Integer
	Private m_IdHook As Integer
	Private m_ispaired As Boolean
	Private m_STax As String
	Private m_dCalc As cEnum.TaxCalculation
	Private m_dRate, m_dBasis, m_dCutoff As Decimal
	Private m_FormType As cEnum.Form1099Type
	Private m_BoxId As cEnum.Form1099Box
	Private m_lReportCode As Integer

#Region " Constructors "

	Friend Sub New(ByVal deductionKind As cEnum.TaxDeductionKind)

		Dim Cmd As New OleDb.OleDbCommand
		Dim anchor As Integer
		Cmd.Connection = AppState.Company.Connection
		Cmd.CommandText = "SELECT MAX(Anchor) AS NewAnchor FROM aCoTax "
		Dim maxAnchor As Object = Cmd.ExecuteScalar
		' MAX over an empty table returns DBNull, which leaves anchor at 0; otherwise the new
		' anchor is one above the highest in use.
		If Not IsDBNull(maxAnchor) Then anchor = CInt(maxAnchor) + 1
		' Anchors start at 1000: an empty table or a maximum of 200 gives 1000, while a maximum of
		' 1500 gives 1501.
		If anchor < 1000 Then anchor = 1000

		m_CoTaxId = 0
		' A new line points at IdCoDpoLine 1 until the caller sets another value.
		m_iddpoline = 1
		m_stats = cEnum.Status.Active
		m_sid = 0
		m_iRecordType = cEnum.RecordType.TaxDeb
		m_sTitle = ""
		m_sAbbr = ""
		m_lPos = 0
		m_sTaxDeb = deductionKind
		m_Anchor = CType(anchor, cEnum.TaxAnchor)
		m_sAnchor = 0
		m_IdHook = 0
		m_ispaired = False
		m_STax = "**"
		m_dCalc = cEnum.TaxCalculation.Percent_ECTaxable
		m_dRate = 0
		m_dBasis = 0
		' New lines start with a Cutoff of -1, and Save writes it as is unless the caller changes
		' it.
		m_dCutoff = -1
		m_FormType = cEnum.Form1099Type.none
		m_BoxId = cEnum.Form1099Box.Unknown
		m_lReportCode = 0

	End Sub
	''' <summary>
	''' The constructor used to REOPEN A SELECTED RECORD from 
	''' a list box; see UI code where the object needs to be 
	''' carried into the parent class.
	''' </summary>
	Public Sub New(ByVal ai_Id As Integer)

		'=======================================================================
		' The constructor used to REOPEN A SELECTED RECORD from a list box; see 
		' UI code, where the object needs to be carried into the parent class.
		'=======================================================================

		Dim Cmd As New OleDb.OleDbCommand
		Dim Dr As OleDb.OleDbDataReader
		Cmd.Connection = AppState.Company.Connection
		Cmd.CommandText = "SELECT * FROM aCoTax WHERE Id =" & ai_Id
		Dr = Cmd.ExecuteReader

		' Keeps the last matching row's values; when the Id matches nothing, every field stays at
		' its type's default, including Id 0, so a later Save inserts a new row.
		Do While Dr.Read
			m_CoTaxId = CInt(Dr.Item("Id"))
			m_iddpoline = CInt(Dr.Item("IdCoDpoLine"))
			m_stats = CType(Dr.Item("Status"), cEnum.Status)
			m_sid = CInt(Dr.Item("SId"))
			m_iRecordType = CType(Dr.Item("RecordType"), cEnum.RecordType)
			' The casts in this loop throw on a null column, so every column read here must hold a
			' value.
			m_sTitle = CStr(Dr.Item("Title"))
			m_sAbbr = CStr(Dr.Item("Abbreviation"))
			m_lPos = CInt(Dr.Item("ListPosition"))
			m_sTaxDeb = CType(Dr.Item("TaxDed"), cEnum.TaxDeductionKind)
			m_Anchor = CType(Dr.Item("Anchor"), cEnum.TaxAnchor)
			m_sAnchor = CInt(Dr.Item("SAnchor"))
			m_IdHook = CInt(Dr.Item("IdHook"))
			m_ispaired = CBool(Dr.Item("IsPaired"))
			m_STax = CStr(Dr.Item("TaxState"))
			m_dCalc = CType(Dr.Item("Calculation"), cEnum.TaxCalculation)
			m_dRate = CDec(Dr.Item("Rate"))
			m_dBasis = CDec(Dr.Item("Basis"))
			m_dCutoff = CDec(Dr.Item("Cutoff"))
			m_FormType = CType(Dr.Item("FormType"), cEnum.Form1099Type)
			m_BoxId = CType(Dr.Item("Box"), cEnum.Form1099Box)
			m_lReportCode = CInt(Dr.Item("ReportCode"))
		Loop

		Dr.Close()

	End Sub
	Public Sub Save()
		Dim Cmd As OleDb.OleDbCommandBuilder
		Dim da As OleDb.OleDbDataAdapter
		Dim nId As Integer
		' Only new lines need an Id from Find_NextIdCoTax; if that call throws, Save returns
		' without writing anything and Id stays 0, so the caller gets no error.
		If m_CoTaxId = 0 Then
			Try
				nId = Database.cDbCompany.Find_NextIdCoTax(AppState.Company.Connection)
			Catch ex As Exception
				Return
			End Try
		End If

		' TOP 1 limits the fill to one row; when no row has the Id (as with 0), the table is empty
		' but keeps the schema for NewRow, and the command builder derives the INSERT and UPDATE
		' from this SELECT.
		Dim SQLString As String = "SELECT TOP 1 * FROM aCoTax WHERE Id =" & m_CoTaxId
		da = New OleDb.OleDbDataAdapter
		da.SelectCommand = New OleDb.OleDbCommand(SQLString, AppState.Company.Connection)
		Cmd = New OleDb.OleDbCommandBuilder(da)
		Dim dT As DataTable = New DataTable
		da.Fill(dT)

		Dim dr As DataRow
		If m_CoTaxId = 0 Then
			dr = dT.NewRow
			dr.Item("Id") = nId
			' A new line is hooked to itself: IdHook is written as its own new Id, so nId 57
			' stores Id 57 and IdHook 57.
			dr.Item("IdHook") = nId
		Else
			' Throws if the row for a non-zero Id has been deleted.
			dr = dT.Rows(0)
			dr.Item("Id") = m_CoTaxId
			dr.Item("IdHook") = m_IdHook
		End If

		dr.Item("IdCoDpoLine") = m_iddpoline
		dr.Item("Status") = m_stats
		dr.Item("SId") = m_sid
		dr.Item("RecordType") = m_iRecordType
		dr.Item("Title") = m_sTitle
		dr.Item("Abbreviation") = m_sAbbr
		dr.Item("ListPosition") = m_lPos
		dr.Item("TaxDed") = m_sTaxDeb
		dr.Item("Anchor") = m_Anchor
		dr.Item("SAnchor") = m_sAnchor
		dr.Item("IsPaired") = m_ispaired
		dr.Item("TaxState") = m_STax
		dr.Item("Calculation") = m_dCalc
		dr.Item("Rate") = m_dRate
		dr.Item("Basis") = m_dBasis
		dr.Item("Cutoff") = m_dCutoff
		dr.Item("FormType") = m_FormType
		dr.Item("Box") = m_BoxId
		dr.Item("ReportCode") = m_lReportCode

		If m_CoTaxId = 0 Then dT.Rows.Add(dr)
		' One Update runs either the INSERT for the added row or the UPDATE for the modified one.
		da.Update(dT)

		If m_CoTaxId = 0 Then
			' The object takes the Id written to the row, so the next Save updates that row
			' instead of inserting again.
			m_CoTaxId = nId
		End If
	End Sub
	Public Function Delete() As Boolean

		Dim Cmd As New OleDb.OleDbCommand
		Cmd.Connection = AppState.Company.Connection
		Cmd.CommandText = "DELETE FROM aCoTax WHERE Id=" & m_CoTaxId
		' True when at least one row was removed; the object keeps its Id.
		Return Cmd.ExecuteNonQuery() > 0

	End Function
	Public Shared Function GetTitle(ByVal ai_Id As Integer) As String

		Dim Cmd As New OleDb.OleDbCommand

		Cmd.Connection = AppState.Company.Connection
		Cmd.CommandText = "SELECT Title FROM aCoTax WHERE Id = " & ai_Id

		' When no row matches, ExecuteScalar returns Nothing, and CStr passes it through as
		' Nothing; a null Title throws.
		Return CStr(Cmd.ExecuteScalar)

	End Function

#End Region

#Region " Properties "

	Public Property Id() As Integer
		Get
			Return m_CoTaxId
		End Get
		Set(ByVal Value As Integer)
			m_CoTaxId = Value
		End Set
	End Property
	Public Property IdCoDpoLine() As Integer
		Get
			Return m_iddpoline
		End Get
		Set(ByVal Value As Integer)
			m_iddpoline = Value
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
	Public Property SId() As Integer
		Get
			Return m_sid
		End Get
		Set(ByVal Value As Integer)
			m_sid = Value
		End Set
	End Property
	Friend Property RecordType() As cEnum.RecordType
		Get
			Return m_iRecordType
		End Get
		Set(ByVal Value As cEnum.RecordType)
			m_iRecordType = Value
		End Set
	End Property
	Public Property Title() As String
		Get
			Return m_sTitle
		End Get
		Set(ByVal Value As String)
			m_sTitle = Value
		End Set
	End Property
	Public Property Abbreviation() As String
		Get
			Return m_sAbbr
		End Get
		Set(ByVal Value As String)
			m_sAbbr = Value
		End Set
	End Property
	Public Property ListPosition() As Integer
		Get
			Return m_lPos
		End Get
		Set(ByVal Value As Integer)
			m_lPos = Value
		End Set
	End Property
	Friend Property TaxDed() As cEnum.TaxDeductionKind
		Get
			Return m_sTaxDeb
		End Get
		Set(ByVal Value As cEnum.TaxDeductionKind)
			m_sTaxDeb = Value
		End Set
	End Property
	Friend Property Anchor() As cEnum.TaxAnchor
		Get
			Return m_Anchor
		End Get
		Set(ByVal Value As cEnum.TaxAnchor)
			m_Anchor = Value
		End Set
	End Property
	Public Property SAnchor() As Integer
		Get
			Return m_sAnchor
		End Get
		Set(ByVal Value As Integer)
			m_sAnchor = Value
		End Set
	End Property
	''' <summary>The Id on the record this record is hooked to</summary>
	Public Property IdHook() As Integer
		Get
			Return m_IdHook
		End Get
		Set(ByVal Value As Integer)
			m_IdHook = Value
		End Set
	End Property
	Public Property IsPaired() As Boolean
		Get
			Return m_ispaired
		End Get
		Set(ByVal Value As Boolean)
			m_ispaired = Value
		End Set
	End Property
	''' <summary>
	''' New lines hold "**" here until a state is set.
	''' </summary>
	Public Property TaxState() As String
		Get
			Return m_STax
		End Get
		Set(ByVal Value As String)
			m_STax = Value
		End Set
	End Property
	Friend Property Calculation() As cEnum.TaxCalculation
		Get
			Return m_dCalc
		End Get
		Set(ByVal Value As cEnum.TaxCalculation)
			m_dCalc = Value
		End Set
	End Property
	Public Property Rate() As Decimal
		Get
			Return m_dRate
		End Get
		Set(ByVal Value As Decimal)
			m_dRate = Value
		End Set
	End Property
	Public Property Basis() As Decimal
		Get
			Return m_dBasis
		End Get
		Set(ByVal Value As Decimal)
			m_dBasis = Value
		End Set
	End Property
	Public Property Cutoff() As Decimal
		Get
			Return m_dCutoff
		End Get
		Set(ByVal Value As Decimal)
			m_dCutoff = Value
		End Set
	End Property
	Friend Property FormType() As cEnum.Form1099Type
		Get
			Return m_FormType
		End Get
		Set(ByVal Value As cEnum.Form1099Type)
			m_FormType = Value
		End Set
	End Property
	Friend Property Box() As cEnum.Form1099Box
		Get
			Return m_BoxId
		End Get
		Set(ByVal Value As cEnum.Form1099Box)
			m_BoxId = Value
		End Set
	End Property
	Public Property ReportCode() As Integer
		Get
			Return m_lReportCode
		End Get
		Set(ByVal Value As Integer)
			m_lReportCode = Value
		End Set
	End Property

#End Region

End Class

End Namespace
