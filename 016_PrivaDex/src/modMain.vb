Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Module modMain

	''' <summary>
	''' CheckingAccount reads this and needs it to be set to a clsCo before use.
	''' </summary>
	Friend go_Company As clsCo
	Friend goCmn As OleDbConnection
	Friend gob_IsAutomated As Boolean
	Friend gob_IsClient As Boolean
	Friend go_Program As clsProgram
	Friend go_User As New clsUser
	''' <summary>
	''' One flag per aCoDed Id; Company.Initialize sets 0 through 280 to True.
	''' </summary>
	Friend gb_DedActive(280) As Boolean

	''' <summary>
	''' Record status codes in SQL filters. A stored pay keeps Active, so Complete is Active.
	''' </summary>
	Friend Enum eStatus
		Active = RenbeTix.Support.cEnum.Status.Active
		Add = RenbeTix.Support.cEnum.Status.IsNew
		Complete = RenbeTix.Support.cEnum.Status.Active
	End Enum

	Friend Enum eTaxDed
		Tax = RenbeTix.Support.cEnum.TaxDed.Tax
		Deduction = RenbeTix.Support.cEnum.TaxDed.Deduction
	End Enum

	Friend Enum eFormType
		_1099Misc = RenbeTix.Support.cEnum.Form1099Type.MISC
	End Enum

End Module
