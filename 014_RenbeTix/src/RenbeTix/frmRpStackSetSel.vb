Imports RenbeTix.Support.cEnum
Imports Reports

Namespace RenbeTix
	''' <summary>
	''' Lists the stack sets. Every row's ListPosition is rewritten from the list order when the form
	''' closes, and before any add, modify or delete reloads the list.
	''' </summary>
	Public Class frmRpStackSetSel

		Public Sub New()
			MyBase.New()

			'This call is required by the Windows Form Designer.
			InitializeComponent()

			'Add any initialization after the InitializeComponent() call

		End Sub

		Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
			Me.Close()
		End Sub

		Private Sub frmRpStackSetSel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
			' The sort flag is saved as CStr of a Boolean ("True"/"False"), and the default is
			' "0". CBool reads either form. If this sets Checked to True, CheckedChanged fires,
			' which disables the arrows and reloads the list.
			Me.chkSort.Checked = CBool(AppState.Program.GetSetting("Reports:Stack Sets", "Sort Order", "0"))
			FillSetList()
		End Sub

		''' <summary>
		''' Opens the shared connection and closes it again, so it must be closed on entry. Opening
		''' an already open connection throws.
		''' </summary>
		Private Sub FillSetList()
			Dim lv_oCmd As New OleDb.OleDbCommand()
			lv_oCmd.Connection = AppState.Program.Connection
			lv_oCmd.Connection.Open()
			If Me.chkSort.Checked Then
				lv_oCmd.CommandText = "SELECT * FROM aStackSet ORDER BY Name"
			Else
				lv_oCmd.CommandText = "SELECT * FROM aStackSet ORDER BY ListPosition"
			End If

			Dim lv_oDR As OleDb.OleDbDataReader
			lv_oDR = lv_oCmd.ExecuteReader

			Me.lst.DisplayMember = "Display"
			Me.lst.Items.Clear()

			Do While lv_oDR.Read
				Me.lst.Items.Add(New cListItem(CStr(lv_oDR("Name")), CInt(lv_oDR("Id"))))
			Loop

			lv_oDR.Close()

			lv_oCmd.Connection.Close()

			' Run, Modify and Delete cast SelectedItem without checking it. Selecting the first
			' item keeps that valid whenever those buttons are enabled.
			If Me.lst.Items.Count > 0 Then
				Me.btnRun.Enabled = True
				Me.btnModify.Enabled = True
				Me.btnDelete.Enabled = True
				Me.lst.SelectedIndex = 0
			Else
				Me.btnRun.Enabled = False
				Me.btnModify.Enabled = False
				Me.btnDelete.Enabled = False
			End If

		End Sub

		''' <summary>
		''' Writes the current list order to ListPosition. The shared connection must be closed on entry.
		''' </summary>
		Private Sub SaveListOrder()
			Dim lv_oCmd As New OleDb.OleDbCommand
			lv_oCmd.Connection = AppState.Program.Connection
			lv_oCmd.Connection.Open()
			Dim i As Integer
			For i = 0 To Me.lst.Items.Count - 1
				' Positions are renumbered from zero, which removes gaps left by deletes. For
				' example, three sets get 0, 1 and 2.
				lv_oCmd.CommandText = "UPDATE aStackSet SET ListPosition = " & CStr(i) & " WHERE Id =" & CStr(DirectCast(Me.lst.Items(i), cListItem).Id)
				lv_oCmd.ExecuteNonQuery()
			Next
			lv_oCmd.Connection.Close()
		End Sub

		Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
			AppState.FormStack.Push(Me)
			Call SaveListOrder()
			Dim f As New frmRpStackSetMod(0)
			' The list is reloaded only when the dialog returns OK.
			If f.ShowDialog = DialogResult.OK Then
				Call FillSetList()
			End If
		End Sub

		Private Sub btnModify_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnModify.Click
			Dim li_Id As Integer = DirectCast(Me.lst.SelectedItem, cListItem).Id
			AppState.FormStack.Push(Me)
			Call SaveListOrder()
			Dim f As New frmRpStackSetMod(li_Id)
			If f.ShowDialog = DialogResult.OK Then
				Call FillSetList()
			End If
		End Sub

		Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
			'Get the Id of the currently selected Stack Set
			If MessageBox.Show("Are you sure you want to delete this stack set?", _
			"Delete Stack Set", MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
			MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
				Dim li_Id As Integer = DirectCast(Me.lst.SelectedItem, cListItem).Id
				Dim lo_RpStackSet As New ReportOptions(li_Id)
				Call SaveListOrder()
				Call lo_RpStackSet.Delete()

				Call FillSetList()
			End If

		End Sub

		''' <summary>
		''' Moves happen only in the list box. Nothing reaches the database until the form closes or
		''' an add, modify or delete saves the list order.
		''' </summary>
		Private Sub rptUp_Click() Handles rptUp.Click
			Dim li_index As Integer = Me.lst.SelectedIndex
			'if the listbox is empty then li_index will be -1 and skip the move up
			If li_index < 0 Then Exit Sub
			Dim selItem As cListItem = DirectCast(Me.lst.Items(Me.lst.SelectedIndex), cListItem)
			li_index -= 1
			If li_index >= 0 Then
				'remove the item
				Me.lst.Items.RemoveAt(Me.lst.SelectedIndex)
				'insert the item in the new position one higher
				Me.lst.Items.Insert(li_index, selItem)
				'select the item
				Me.lst.SelectedIndex = li_index
			Else
				Beep()
			End If
		End Sub

		Private Sub rptDown_Click() Handles rptDown.Click
			Dim li_index As Integer = Me.lst.SelectedIndex
			'if the listbox is empty then li_index will be -1 and skip the move down
			If li_index < 0 Then Exit Sub
			Dim selItem As cListItem = DirectCast(Me.lst.Items(Me.lst.SelectedIndex), cListItem)
			li_index += 1
			If li_index <= Me.lst.Items.Count - 1 Then
				'remove the item
				Me.lst.Items.RemoveAt(Me.lst.SelectedIndex)
				'insert the item in the new position one lower
				Me.lst.Items.Insert(li_index, selItem)
				'select the item
				Me.lst.SelectedIndex = li_index
			Else
				Beep()
			End If
		End Sub

		''' <summary>
		''' Runs on every close, including while sorted by name. In that case the alphabetical order
		''' is saved as the list order.
		''' </summary>
		Private Sub frmRpStackSetSel_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
			'Save the sort option
			AppState.Program.SaveSetting("Reports:Stack Sets", "Sort Order", CStr(Me.chkSort.Checked))
			'Save the list order in the database
			Call SaveListOrder()
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

		End Sub

		Private Sub chkSort_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSort.CheckedChanged
			' Moving is blocked while sorted, because the name order would undo it on the next
			' reload.
			Me.rptUp.Enabled = Not chkSort.Checked
			Me.rptDown.Enabled = Not chkSort.Checked
			Call FillSetList()
		End Sub

		Private Sub btnRun_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRun.Click
			AppState.Session.FormStack.Push(Me)
			Dim lv_OpenCoRes As OpenCoResults
			' OpenCompany switches the current company, so the starting one is kept here and
			' reopened at the end.
			Dim lv_StartingIdCo As Integer = AppState.Company.Id
			Dim lo_RpStackSet As New ReportOptions(DirectCast(Me.lst.SelectedItem, cListItem).Id)
			Dim lv_RpA As New ReportRunDialog(lo_RpStackSet)
			If lv_RpA.ConfirmPrint() Then 'end if is at the end of the procedure
				Dim lv_RpStackSetItem As clsRpStackSetItem
				For Each lv_RpStackSetItem In lo_RpStackSet.ItemAL
					lv_OpenCoRes = clsCMain.OpenCompany(OpenCoCaller.frmRpVw010, lv_RpStackSetItem.IdCo, "")
					' A company that does not open as ReadOnly or Active is skipped without a
					' message, as is a stack with no items.
					If lv_OpenCoRes = OpenCoResults.ReadOnly Or lv_OpenCoRes = OpenCoResults.Active Then
						Dim lv_oRpStack As New clsRpStack(lv_RpStackSetItem.IdCoStack)
						If lv_oRpStack.ItemAL.Count > 0 Then
							Dim lo_RpVw As New StackPrintJob(lv_oRpStack)
							lo_RpVw.PrintRange(lv_RpA.StartDate, lv_RpA.EndDate, lv_RpA.PrinterSettings)
						End If
					End If
				Next
				MessageBox.Show("Stack Set " & lo_RpStackSet.Name & " Completed.", "Print Stack Set", MessageBoxButtons.OK, MessageBoxIcon.Information)
			End If
			' Runs even when the print was not confirmed, so the starting company is always
			' restored.
			clsCMain.OpenCompany(OpenCoCaller.frmCoVw025, lv_StartingIdCo, "")
			AppState.Session.FormStack.Pop()
		End Sub

		Private Sub btnHelp_Click(ByVal a_o As Object, ByVal a_e As EventArgs) Handles btnHelp.Click
			ShowHelp()
		End Sub

		Private Sub frmStackSetSel_HelpRequested(ByVal a_o As Object, ByVal a_HE As HelpEventArgs) Handles MyBase.HelpRequested
			' Marking the event handled keeps F1 from also being passed on to the parent.
			a_HE.Handled = True
			ShowHelp()
		End Sub

		Private Sub ShowHelp()
			Support.cGen.ShowHelpTopic(AppState.MainForm, "RpStackSet")
		End Sub

	End Class
End Namespace
