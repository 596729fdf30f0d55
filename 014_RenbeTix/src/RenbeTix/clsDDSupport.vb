' Fills a combo box with active originators from aDDOriginator, sorted by name, as cListItem
' entries shown through Display, and selects the entry whose Id matches the requested one.
Option Strict On
Option Explicit On 
Imports System.Data.OleDb
Namespace RenbeTix
Public Class clsDDSupport
	Public Shared Sub FillDDOrgCombo(ByVal ao_Combo As ComboBox, ByVal ai_IdSelected As Integer)

		AppState.Program.Connection.Open()

		Dim ls_SQL As String = "SELECT Id, OriginatorName FROM aDDOriginator WHERE Status = " & CStr(1) & " ORDER BY OriginatorName"

		Dim lco_Cmd As OleDbCommand = New OleDbCommand(ls_SQL, AppState.Program.Connection)
		Dim lo_Rd As OleDbDataReader
		Dim li_Idx As Integer
		Dim lo_LI As cListItem

		Try
			lo_Rd = lco_Cmd.ExecuteReader
			ao_Combo.Items.Clear()
			ao_Combo.DisplayMember = "Display"

			While lo_Rd.Read
				lo_LI = New cListItem(CStr(lo_Rd("OriginatorName")), CInt(lo_Rd("Id")))
				li_Idx = ao_Combo.Items.Add(lo_LI)
				If lo_LI.Id = ai_IdSelected Then
					ao_Combo.SelectedIndex = li_Idx
				End If
			End While
			lo_Rd.Close()
		Finally
			AppState.Program.Connection.Close()
		End Try

		' If no row matched, for example because the requested Id was 0 or that originator is not
		' active, a placeholder with Id 0 is inserted first and selected. Callers treat Id 0 as no
		' originator.
		If ao_Combo.SelectedIndex = -1 Then
			lo_LI = New cListItem("<None Selected>", 0)
			ao_Combo.Items.Insert(0, lo_LI)
			ao_Combo.SelectedIndex = 0
		End If

	End Sub
End Class
End Namespace
