' Shows the master billing items stored in aInMasterItem, lets the user reorder, add, modify and
' delete them, and on OK writes the shown row order back as each item's ListPosition. The list is
' always rebuilt by f_FillList, which runs on load, when the sort box changes, after a delete, and
' when the edit form raises ClickOk. mi_RecId carries the Id to reselect across these rebuilds.
' Add and Modify open frmInMasterItemMod as an MDI child and push this form onto
' fu_Core.FormStack.
Imports RenbeTix.Support

Namespace RenbeTix.Invoice
Public Class frmInMasterItemSel
#Region " Declarations "
	''' <summary>
	''' Set at the end of f_FillList so that Load does not fill the list a second time.
	''' </summary>
	Private mi_Loaded As Boolean = False
	''' <summary>
	''' Declared WithEvents so the ClickOk raised by whichever edit form was opened last reaches
	''' mf_ItemMod_ClickOk.
	''' </summary>
	Private WithEvents mf_ItemMod As frmInMasterItemMod
	''' <summary>
	''' Id to reselect when the list is refilled. 0 selects the first row, 9999 (set by Add) selects
	''' the last row, and any other value selects the row with that Id.
	''' </summary>
	Private mi_RecId As Integer = 0
#End Region
#Region " General Routines "
#Region " Form.Load "
	Private Sub LoadForm(ByVal i_Sender As Object, ByVal i_MF_EventArgs As System.EventArgs) Handles MyBase.Load
		'  Get the sort option from the registry
		chkSort.Checked = CBool(fu_Core.Pg.GetSetting("Invoice", "Master Item Sort", CStr(False)))

		'  Fill the list view
		If (Not mi_Loaded) Then f_FillList()
	End Sub
#End Region
#End Region
#Region " Cleanup Buttons "
#Region " Sub: cmdOK_Click (Event Handler) "
	Private Sub cmdOK_Click(ByVal i_Sender As Object, ByVal i_MF_EventArgs As System.EventArgs) Handles btnOK.Click
		Dim ml_oleDbCommand As New System.Data.OleDb.OleDbCommand
		Dim ml_Id As Integer
		Dim ml_Position As Integer

		'  Save the sort option to the registry
		fu_Core.Pg.SaveSetting("Invoice", "Master Item Sort", CStr(chkSort.Checked))

		'  Save the list view order
		Try
			ml_oleDbCommand.Connection = fu_Core.Pg.Connection
			ml_oleDbCommand.Connection.Open()

			' Each row's zero-based index becomes its ListPosition, so three rows get 0, 1 and 2.
			' When the sort box is checked, the alphabetical order shown is the order that gets
			' saved.
			For ml_Position = 0 To ItemList.Items.Count - 1
				' Column 0 holds the item Id as text, as written by f_FillList.
				ml_Id = CInt(ItemList.Items(ml_Position).SubItems(0).Text)
				ml_oleDbCommand.CommandText = "UPDATE aInMasterItem SET ListPosition = " & ml_Position & " WHERE Id = " & ml_Id
				ml_oleDbCommand.ExecuteNonQuery()
			Next ml_Position
		Catch mi_InnerException As Exception

		Finally
			' The connection is closed only if it is open, so an Open that failed is not followed
			' by a Close.
			If ml_oleDbCommand.Connection.State = ConnectionState.Open Then ml_oleDbCommand.Connection.Close()

		End Try
		' Runs whether or not the updates succeeded.
		Close()
	End Sub

#End Region
#Region " Sub: cmdCancel_Click (Event Handler) "
	Private Sub cmdCancel_Click(ByVal i_Sender As Object, ByVal i_MF_EventArgs As System.EventArgs) Handles btnCancel.Click
		Close()
	End Sub
#End Region
#End Region
#Region " List View "
#Region " Sub: f_FillList "
	Private Sub f_FillList()
		Dim ml_oleDbCommand As New System.Data.OleDb.OleDbCommand
		Dim ml_oleDbDataAdapter As New System.Data.OleDb.OleDbDataAdapter
		Dim ml_ListViewItem As System.Windows.Forms.ListViewItem
		Dim ml_InMasterItem As cInMasterItem
		Dim ml_DataRow As System.Data.DataRow
		Dim ml_DataTable As New System.Data.DataTable

		ml_oleDbCommand.Connection = fu_Core.Pg.Connection
		ml_oleDbCommand.Connection.Open()

		' The checkbox only chooses the query order; ListPosition is changed only by OK.
		If (chkSort.Checked) Then
			ml_oleDbCommand.CommandText = "SELECT Id FROM aInMasterItem ORDER BY Description"
		Else
			ml_oleDbCommand.CommandText = "SELECT Id FROM aInMasterItem ORDER BY ListPosition"
		End If

		ml_oleDbDataAdapter.SelectCommand = ml_oleDbCommand
		ml_oleDbDataAdapter.Fill(ml_DataTable)

		' Only the Ids are fetched here; each item is then loaded separately through the same
		' connection.
		ml_oleDbCommand.Connection.Close()

		ItemList.Items.Clear()
		For Each ml_DataRow In ml_DataTable.Rows
			ml_InMasterItem = New cInMasterItem(fu_Core.Pg.Connection, CInt(ml_DataRow("Id")))

			ml_ListViewItem = New System.Windows.Forms.ListViewItem
			ml_ListViewItem.SubItems(0).Text = CStr(ml_InMasterItem.Id)
			ml_ListViewItem.SubItems.Add(ml_InMasterItem.Description)

			' Third column: blank for the quantity-based calculations; Amount as "0.00" for the
			' flat, prorate and percent-total kinds; Rate as "0.00####" otherwise. For example,
			' Amount 12.5 shows "12.50" and Rate 0.015 shows "0.015".
			Select Case ml_InMasterItem.Calculation
				Case cEnum.InCalculation.Gallons, _
						cEnum.InCalculation.Haps, _
						cEnum.InCalculation.Hours, _
						cEnum.InCalculation.Manual, _
						cEnum.InCalculation.MaxAmount, _
						cEnum.InCalculation.Period, _
						cEnum.InCalculation.PerHour
					ml_ListViewItem.SubItems.Add("")

				Case cEnum.InCalculation.Flat, _
						cEnum.InCalculation.MaxFlat, _
						cEnum.InCalculation.ProRateMonth, _
						cEnum.InCalculation.ProRateYear
					ml_ListViewItem.SubItems.Add(Format(ml_InMasterItem.Amount, "0.00"))

				Case cEnum.InCalculation.PrevBalPercent
					ml_ListViewItem.SubItems.Add(Format(ml_InMasterItem.Rate, "0.00####"))

				Case cEnum.InCalculation.PercentTotal
					ml_ListViewItem.SubItems.Add(Format(ml_InMasterItem.Amount, "0.00"))

				Case Else
					ml_ListViewItem.SubItems.Add(Format(ml_InMasterItem.Rate, "0.00####"))

			End Select
			ItemList.Items.Add(ml_ListViewItem)
			' Reselects the previously chosen item, so the list keeps its place after an edit.
			If (ml_InMasterItem.Id = mi_RecId) Then
				ml_ListViewItem.Selected = True
			End If
		Next ml_DataRow

		If (ItemList.Items.Count > 0) Then
			' The 0 and 9999 cases run after the loop and select a row by position instead of by
			' Id.
			If mi_RecId = 0 Then ItemList.Items.Item(0).Selected = True
			If mi_RecId = 9999 Then ItemList.Items.Item(ItemList.Items.Count - 1).Selected = True

			' Modify and Delete are enabled only when there is a row to act on.
			btnModify.Enabled = True
			btnDelete.Enabled = True
		Else
			btnModify.Enabled = False
			btnDelete.Enabled = False
		End If
		mi_Loaded = True
	End Sub
#End Region
#Region " Sub: cmdRptHere_Click (Event Handler) "
	''' <summary>
	''' Refills the list whenever the sort box is toggled, including when Load sets it.
	''' </summary>
	Private Sub cmdRptHere_Click(ByVal i_Sender As Object, ByVal i_MF_EventArgs As System.EventArgs) Handles chkSort.CheckedChanged
		f_FillList()
	End Sub
#End Region
#Region " Sub: cmdRptUp_Click (Event Handler) "
	Private Sub cmdRptUp_Click() Handles UpButton.Click
		Dim mi_Index As Integer
		Dim ml_ListViewItem As ListViewItem

		' Nothing moves unless a row is selected.
		If ItemList.SelectedItems.Count = 0 Then Exit Sub

		mi_Index = ItemList.SelectedItems.Item(0).Index
		If mi_Index < 0 Then Exit Sub
		ml_ListViewItem = ItemList.SelectedItems.Item(0)

		' The row moves by being removed and reinserted one place higher and is then reselected.
		' On the top row this beeps instead.
		mi_Index -= 1
		If (mi_Index >= 0) Then
			ItemList.Items.RemoveAt(ItemList.SelectedItems.Item(0).Index)
			ItemList.Items.Insert(mi_Index, ml_ListViewItem)
			ItemList.Items(mi_Index).Selected = True
		Else
			Beep()
		End If
	End Sub
#End Region
#Region " Sub: cmdRptDown_Click (Event Handler) "
	Private Sub cmdRptDown_Click() Handles rptDown.Click
		Dim mi_Index As Integer
		Dim ml_ListViewItem As ListViewItem

		If ItemList.SelectedItems.Count = 0 Then Exit Sub

		mi_Index = ItemList.SelectedItems.Item(0).Index
		If mi_Index < 0 Then Exit Sub
		ml_ListViewItem = ItemList.SelectedItems.Item(0)

		' This mirrors the up move; on the last row it beeps.
		mi_Index += 1
		If (mi_Index <= ItemList.Items.Count - 1) Then
			ItemList.Items.RemoveAt(ItemList.SelectedItems.Item(0).Index)
			ItemList.Items.Insert(mi_Index, ml_ListViewItem)
			ItemList.Items(mi_Index).Selected = True
		Else
			Beep()
		End If
	End Sub
#End Region
#End Region
#Region " Add "
#Region " Sub: cmdAdd_Click (Event Handler) "
	Private Sub cmdAdd_Click(ByVal i_Sender As Object, ByVal i_MF_EventArgs As System.EventArgs) Handles btnAdd.Click
		' Opens the edit form on a new, empty item. The 9999 below makes the refill after ClickOk
		' select the last row.
		mf_ItemMod = New frmInMasterItemMod(New cInMasterItem)
		mf_ItemMod.MdiParent = fu_Core.fPrimary
		mf_ItemMod.Show()
		fu_Core.FormStack.Push(Me)
		mi_RecId = 9999
	End Sub
#End Region
#End Region
#Region " Modify "
#Region " Sub: cmdModify_Click (Event Handler) "
	''' <summary>
	''' Double-clicking a row does the same as the Modify button.
	''' </summary>
	Private Sub cmdModify_Click(ByVal i_Sender As Object, ByVal i_MF_EventArgs As System.EventArgs) Handles btnModify.Click, ItemList.DoubleClick
		Dim ml_Id As Integer
		Dim ml_InMasterItem As cInMasterItem

		If ItemList.SelectedItems.Count > 0 Then
			ml_Id = CInt(ItemList.SelectedItems(0).SubItems(0).Text)
			' The item is reloaded from the database by the Id in column 0, not taken from the row
			' text.
			ml_InMasterItem = New cInMasterItem(fu_Core.Pg.Connection, ml_Id)
			mf_ItemMod = New frmInMasterItemMod(ml_InMasterItem)
			mf_ItemMod.MdiParent = fu_Core.fPrimary
			mf_ItemMod.Show()
			fu_Core.FormStack.Push(Me)
		End If
	End Sub
#End Region
#Region " Sub: mf_ItemMod_ClickOk (Event Handler) "
	''' <summary>
	''' Rebuilds the list after an edit or add is confirmed, reselecting by mi_RecId.
	''' </summary>
	Private Sub mf_ItemMod_ClickOk() Handles mf_ItemMod.ClickOk
		f_FillList()
	End Sub
#End Region
#End Region
#Region " Delete "
#Region " Sub: cmdDelete_Click (Event Handler) "
	Private Sub cmdDelete_Click(ByVal i_Sender As Object, ByVal i_MF_EventArgs As System.EventArgs) Handles btnDelete.Click
		Dim ml_InMasterItem As cInMasterItem
		Dim mt_Rtn As DialogResult
		Dim mt_Text As String

		If ItemList.SelectedItems.Count > 0 Then
			' The item is loaded so its description can appear in the prompt. Button2 makes No the
			' default answer.
			ml_InMasterItem = New cInMasterItem(fu_Core.Pg.Connection, CInt(ItemList.SelectedItems(0).SubItems(0).Text))
			mt_Text = "This will permanently delete " & ml_InMasterItem.Description & "." & vbCrLf
			mt_Text &= "You should not delete this item if it is included in the default invoice setup, any company's invoice setup, or any existing invoice." & vbCrLf & vbCrLf
			mt_Text &= "Do you really want to delete this item?"
			mt_Rtn = MessageBox.Show(mt_Text, "Delete Billing Item", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
			If mt_Rtn = DialogResult.Yes Then
				ml_InMasterItem.Delete(fu_Core.Pg.Connection)
				' After a delete the first row is selected.
				mi_RecId = 0
				f_FillList()
			End If
		End If
	End Sub
#End Region
#End Region
#Region " Sub: ItemList_SelectIndexChanged (Event Handler) "
	Private Sub ItemList_SelectIndexChanged(ByVal i_Sender As Object, ByVal i_MF_EventArgs As System.EventArgs) Handles ItemList.SelectedIndexChanged

		' Keeps mi_RecId in step with the user's selection, so later refills return to it.
		If ItemList.SelectedItems.Count > 0 Then mi_RecId = CInt(ItemList.SelectedItems.Item(0).SubItems(0).Text)

	End Sub
#End Region
#Region " Help "
#Region " Sub: Buttons.Help_Click (Event Handler) "
	Private Sub Buttons_Help_Click(ByVal i_Sender As Object, ByVal i_MF_EventArgs As System.EventArgs) Handles btnHelp.Click
		f_ShowHelp()
	End Sub
#End Region
#Region " Sub: Forms.HelpRequested (Event Handler) "
	Private Sub Forms_HelpRequested(ByVal i_Sender As Object, ByVal i_HelpEventArgs As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		' Marking the event as handled stops the default F1 processing, so only this help topic is
		' shown.
		i_HelpEventArgs.Handled = True
		f_ShowHelp()
	End Sub
#End Region
#Region " Sub: ShowHelp "
	Private Sub f_ShowHelp()
		cGen.ShowHelpTopic(fu_Core.fPrimary, "InvMastSetup")
	End Sub
#End Region
#End Region

End Class
End Namespace
