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
	Friend go_Prg As clsProgram

End Module
