' Holds one leave type's year-to-date figures as a plain data carrier: each property reads and
' writes its own backing field directly, with no checks or links between properties.
Option Strict On
Imports PrivaDex.RenbeTix.Support
Imports PrivaDex.RenbeTix.Support.cEnum

''' <summary>
''' Year-to-date leave total for one company leave type, filled entirely through its properties.
''' Strings start empty rather than Nothing, UseEarn starts as Earn, and AnnualUpdate and Amount
''' start at zero.
''' </summary>
Friend Class clsPyLvYTD

#Region "Property - Standard"

	''' <summary>
	''' Any integer is accepted, including zero or negative, and nothing here matches it to an
	''' existing leave type.
	''' </summary>
	Public Property IdCoLv() As Integer
		Get
			Return mi_IdCoLv
		End Get
		Set(ByVal value As Integer)
			mi_IdCoLv = value
		End Set
	End Property

	Public Property Title() As String
		Get
			Return ms_Title
		End Get
		Set(ByVal value As String)
			' Nothing replaces Nothing on assignment, so setting Nothing makes Title return
			' Nothing despite the empty-string start; ShortTitle and Abbreviation behave alike.
			ms_Title = value
		End Set
	End Property

	Public Property ShortTitle() As String
		Get
			Return ms_ShortTitle
		End Get
		Set(ByVal value As String)
			ms_ShortTitle = value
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

	Public Property UseEarn() As cEnum.LvUseEarn
		Get
			Return me_UseEarn
		End Get
		Set(ByVal value As cEnum.LvUseEarn)
			me_UseEarn = value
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

	Public Property Amount() As Decimal
		Get
			Return mc_Amount
		End Get
		Set(ByVal value As Decimal)
			' Decimal keeps the amount exact in base ten, so fractional totals such as 0.1 plus
			' 0.2 give exactly 0.3 without binary rounding drift.
			mc_Amount = value
		End Set
	End Property

#End Region

#Region "Member Variables"

	Private mi_IdCoLv As Integer = 0
	Private ms_Title As String = ""
	Private ms_ShortTitle As String = ""
	Private ms_Abbreviation As String = ""
	Private me_UseEarn As cEnum.LvUseEarn = cEnum.LvUseEarn.Earn
	Private mi_AnnualUpdate As Integer
	Private mc_Amount As Decimal = CDec(0)

#End Region

End Class
