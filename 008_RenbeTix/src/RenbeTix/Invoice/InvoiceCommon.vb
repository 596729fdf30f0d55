' Holds project-wide shared fields: a program object, core value and OleDb command.
Imports RenbeTix.Common
Imports System.Windows.Forms
Imports System.Data.OleDb

Namespace RenbeTix.Invoice
	Public Module InvoiceCommon
		''' <summary>
		''' Module members are shared, so every caller sees one copy.
		''' </summary>
		Public fo_Program As cProgram, fu_Core As CoreType, fo_Cmd As OleDbCommand
	End Module
End Namespace
