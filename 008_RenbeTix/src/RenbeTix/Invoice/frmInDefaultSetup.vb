' Edits the invoice defaults: Load copies stored settings into the controls, and OK writes them
' back and calls Save on the cInDefault object that holds the default line items. fillLv rebuilds
' the list view from that object's ItemList, and the add, modify, delete, up and down handlers
' change the items before the list is rebuilt or reordered. Rows are matched to items by the Index
' value in column 1, never by row position. Child forms open as MDI children after this form is
' pushed onto fu_Core.FormStack, and closing this form pops that stack. Cancel closes without
' calling Save or writing any setting.
Imports RenbeTix.Support

Namespace RenbeTix.Invoice

Public Class frmInDefaultSetup

	''' <summary>
	''' Created on Load and holds ItemList and MaxIndex; every item edit on this form changes this
	''' object, and nothing is persisted until btnOK calls its Save.
	''' </summary>
	Private mf_InDefault As cInDefault
	''' <summary>
	''' Set at the end of fillLv so Load does not fill the list a second time when setting
	''' chkUseMaster has already filled it through CheckedChanged.
	''' </summary>
	Private mf_Loaded As Boolean = False
	''' <summary>
	''' Holds an item's Index, not its Id; fillLv selects the row whose Index matches, and both
	''' adding and changing the selection update it.
	''' </summary>
	Private mf_LastAddId As Integer = 0
	''' <summary>
	''' WithEvents so the picker's ClickOK event reaches mf_Add_ClickOK.
	''' </summary>
	Private WithEvents mf_Add As frmInItemAdd
	''' <summary>
	''' WithEvents so the modify form's ClickOK event reaches mf_Mod_ClickOK.
	''' </summary>
	Private WithEvents mf_Mod As frmInDefaultItemMod
	Private WithEvents erp As ErrorProvider

	Private Sub frmInDefaultSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		mf_InDefault = New cInDefault

		' "Common" and "Company" pick their own options; any other stored value, including "None",
		' selects rdoNumberNone.
		Select Case fu_Core.Pg.GetSetting("Invoice", "Default Number Option", "Common")
			Case "Common"
				rdoNumberCommon.Checked = True

			Case "Company"
				rdoNumberCompany.Checked = True

			Case Else
				rdoNumberNone.Checked = True
		End Select

		' The setting holds the last number used, and the box shows the next one. For example, a
		' stored 41 displays as 42. A number that is not numeric is shown as stored.
		Dim ls_Last As String = fu_Core.Pg.GetSetting("Invoice", "Last Number", "0")
		If IsNumeric(ls_Last) Then txtNumberNext.Text = CInt(ls_Last) + 1 Else txtNumberNext.Text = ls_Last
		' Checking chkUseMaster here raises CheckedChanged when the value changes, which calls
		' fillLv; mf_InDefault already exists at this point, so that early fill works.
		chkUseMaster.Checked = fu_Core.Pg.GetSetting("Invoice", "Default Master Rates", False)
		chkAddItem.Checked = fu_Core.Pg.GetSetting("Invoice", "Default Add Item", False)

		chkIncludeCompany.Checked = fu_Core.Pg.GetSetting("Invoice", "Default Include Company", True)
		chkIncludeClient.Checked = fu_Core.Pg.GetSetting("Invoice", "Default Include Client", False)
		txtClientName.Text = fu_Core.Pg.GetSetting("Invoice", "Default Client Name", "")
		txtClientStreet1.Text = fu_Core.Pg.GetSetting("Invoice", "Default Client Street1", "")
		txtClientStreet2.Text = fu_Core.Pg.GetSetting("Invoice", "Default Client Street2", "")
		txtClientCity.Text = fu_Core.Pg.GetSetting("Invoice", "Default Client City", "")
		ctrClientState.Text = fu_Core.Pg.GetSetting("Invoice", "Default Client State", "")
		txtClientPostalCode.Text = fu_Core.Pg.GetSetting("Invoice", "Default Client Postal Code", "")

		chkIncludeTerms.Checked = fu_Core.Pg.GetSetting("Invoice", "Default Include Terms", True)
		txtTerms.Text = fu_Core.Pg.GetSetting("Invoice", "Default Terms", "Due on Receipt")

		chkIncludeMemo.Checked = fu_Core.Pg.GetSetting("Invoice", "Default Include Memo", True)
		txtMemo.Text = fu_Core.Pg.GetSetting("Invoice", "Default Memo", "1.5% Late Fee on Overdue Balances")

		chkEmailCoContact.Checked = fu_Core.Pg.GetSetting("Invoice", "Default Email Contact", True)
		txtEmailTo.Text = fu_Core.Pg.GetSetting("Invoice", "Default Email To", "")
		txtEmailCC.Text = fu_Core.Pg.GetSetting("Invoice", "Default Email CC", "")
		txtEmailText.Text = fu_Core.Pg.GetSetting("Invoice", "Default Email Text", "Invoice")

		' Must match the strings btnOK writes; "Number Date" has no Case of its own and is read
		' through Case Else.
		Select Case fu_Core.Pg.GetSetting("Invoice", "Default Email Subject", "Text Number")
			Case "Text Only"
				rdoSubjectTextOnly.Checked = True

			Case "Text Number"
				rdoSubjectTextNumber.Checked = True

			Case "Text Date"
				rdoSubjectTextDate.Checked = True

			Case "Text Number Date"
				rdoSubjectTextNumberDate.Checked = True

			Case Else
				rdoSubjectNumberDate.Checked = True
		End Select

		chkIncludeBureau.Checked = fu_Core.Pg.GetSetting("Invoice", "Default Include Bureau", True)
		chkIncludeAccount.Checked = fu_Core.Pg.GetSetting("Invoice", "Default Include Account", True)
		txtAccount.Text = fu_Core.Pg.GetSetting("Invoice", "Default Client Account", "")
		txtNote.Text = fu_Core.Pg.GetSetting("Invoice", "Default Note", "")
		chkNoteFlash.Checked = fu_Core.Pg.GetSetting("Invoice", "Default Note Flash", True)

		' Fills the list only if the chkUseMaster change above did not already do so.
		If mf_Loaded = False Then
			fillLv()
		End If
	End Sub

	Private Sub frmInDefaultSetup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		' Pops one entry whenever this form closes, whether through OK, Cancel or the window
		' itself.
		fu_Core.FormStack.Pop()
	End Sub

	Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
		' Item changes from add, modify, delete and reordering are persisted here, before any
		' setting is written.
		mf_InDefault.Save()

		If rdoNumberCommon.Checked = True Then
			fu_Core.Pg.SaveSetting("Invoice", "Default Number Option", "Common")

			' Inverse of the load step: a next number of 42 is stored as 41. Text that is not
			' numeric is stored as typed. With Company or None chosen, Last Number is left
			' unchanged.
			If IsNumeric(txtNumberNext.Text) Then
				fu_Core.Pg.SaveSetting("Invoice", "Last Number", CDec(txtNumberNext.Text) - 1)
			Else
				fu_Core.Pg.SaveSetting("Invoice", "Last Number", txtNumberNext.Text)
			End If
		ElseIf rdoNumberCompany.Checked Then
			fu_Core.Pg.SaveSetting("Invoice", "Default Number Option", "Company")
		Else
			fu_Core.Pg.SaveSetting("Invoice", "Default Number Option", "None")
		End If

		fu_Core.Pg.SaveSetting("Invoice", "Default Master Rates", chkUseMaster.Checked)
		fu_Core.Pg.SaveSetting("Invoice", "Default Add Item", chkAddItem.Checked)

		fu_Core.Pg.SaveSetting("Invoice", "Default Include Company", chkIncludeCompany.Checked)

		fu_Core.Pg.SaveSetting("Invoice", "Default Include Client", chkIncludeClient.Checked)
		fu_Core.Pg.SaveSetting("Invoice", "Default Client Name", txtClientName.Text)
		fu_Core.Pg.SaveSetting("Invoice", "Default Client Street1", txtClientStreet1.Text)
		fu_Core.Pg.SaveSetting("Invoice", "Default Client Street2", txtClientStreet2.Text)
		fu_Core.Pg.SaveSetting("Invoice", "Default Client City", txtClientCity.Text)
		fu_Core.Pg.SaveSetting("Invoice", "Default Client State", ctrClientState.Text)
		fu_Core.Pg.SaveSetting("Invoice", "Default Client Postal Code", txtClientPostalCode.Text)

		fu_Core.Pg.SaveSetting("Invoice", "Default Include Terms", chkIncludeTerms.Checked)
		fu_Core.Pg.SaveSetting("Invoice", "Default Terms", txtTerms.Text)

		fu_Core.Pg.SaveSetting("Invoice", "Default Include Memo", chkIncludeMemo.Checked)
		fu_Core.Pg.SaveSetting("Invoice", "Default Memo", txtMemo.Text)

		fu_Core.Pg.SaveSetting("Invoice", "Default Email Contact", chkEmailCoContact.Checked)
		fu_Core.Pg.SaveSetting("Invoice", "Default Email To", txtEmailTo.Text)
		fu_Core.Pg.SaveSetting("Invoice", "Default Email CC", txtEmailCC.Text)
		fu_Core.Pg.SaveSetting("Invoice", "Default Email Text", txtEmailText.Text)

		' Each checked subject option writes its string, and these strings must match the Case
		' labels read in Load.
		If rdoSubjectTextOnly.Checked Then
			fu_Core.Pg.SaveSetting("Invoice", "Default Email Subject", "Text Only")
		End If

		If rdoSubjectTextNumber.Checked Then
			fu_Core.Pg.SaveSetting("Invoice", "Default Email Subject", "Text Number")
		End If

		If rdoSubjectTextDate.Checked Then
			fu_Core.Pg.SaveSetting("Invoice", "Default Email Subject", "Text Date")
		End If

		If rdoSubjectTextNumberDate.Checked Then
			fu_Core.Pg.SaveSetting("Invoice", "Default Email Subject", "Text Number Date")
		End If

		If rdoSubjectNumberDate.Checked Then
			fu_Core.Pg.SaveSetting("Invoice", "Default Email Subject", "Number Date")
		End If

		fu_Core.Pg.SaveSetting("Invoice", "Default Include Bureau", chkIncludeBureau.Checked)
		fu_Core.Pg.SaveSetting("Invoice", "Default Include Account", chkIncludeAccount.Checked)
		fu_Core.Pg.SaveSetting("Invoice", "Default Client Account", txtAccount.Text)

		fu_Core.Pg.SaveSetting("Invoice", "Default Note", txtNote.Text)
		fu_Core.Pg.SaveSetting("Invoice", "Default Note Flash", chkNoteFlash.Checked)

		Close()
	End Sub

	Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		Close()
	End Sub

	''' <summary>
	''' Rebuilds the list view from ItemList. Columns are Id, Index, the master item's description
	''' and a value column whose content depends on the calculation type and on chkUseMaster.
	''' </summary>
	Private Sub fillLv()
		lsv.Items.Clear()

		' Sorts using the items' own ordering, so the rows appear in that order.
		mf_InDefault.ItemList.Sort()

		For Each inDItem As cInDefaultItem In mf_InDefault.ItemList
			' Items marked deleted stay in ItemList but get no row.
			If inDItem.Status = cEnum.Status.nNormal Then
				' Loads the matching master item through the connection, one lookup for each shown
				' item, to get its description and its master values.
				Dim inMItem As New cInMasterItem(fu_Core.Pg.Connection, inDItem.IdMaster)
				Dim lvItem As New ListViewItem

				With lvItem
					' Column 1 holds Index, which every handler below reads to find the item
					' behind a row.
					.SubItems(0).Text = inDItem.Id
					.SubItems.Add(inDItem.Index)
					.SubItems.Add(inMItem.Description)

					' Calculation types listed first get an empty value cell. Amount types show
					' two decimals, so 5 becomes "5.00". Rate types show two to six decimals, so
					' 0.125 becomes "0.125". With chkUseMaster checked, the master item's values
					' are shown instead of the default item's.
					Select Case inDItem.Calculation
						Case cEnum.InCalculation.nClientDue, cEnum.InCalculation.nClientResponsible, cEnum.InCalculation.nDueBySep, _
						cEnum.InCalculation.nSpaceHolder, cEnum.InCalculation.nUnbillableHours, cEnum.InCalculation.nAmountPerPageNew, _
						cEnum.InCalculation.nFirstClientResponsible
							.SubItems.Add("")

						Case cEnum.InCalculation.nAmount, cEnum.InCalculation.nAmountPerObject, cEnum.InCalculation.nAmountPerObjectCurrent, _
						cEnum.InCalculation.nAmountPerSetCurrent
							If chkUseMaster.Checked Then
								.SubItems.Add(Format(inMItem.Amount, "0.00"))
							Else
								.SubItems.Add(Format(inDItem.Amount, "0.00"))
							End If

						Case cEnum.InCalculation.nSubAmountPer
							If chkUseMaster.Checked Then
								.SubItems.Add(Format(inMItem.Rate, "0.00####"))
							Else
								.SubItems.Add(Format(inDItem.Rate, "0.00####"))
							End If

						Case cEnum.InCalculation.nSubDiscount
							If chkUseMaster.Checked Then
								.SubItems.Add(Format(inMItem.Amount, "0.00"))
							Else
								.SubItems.Add(Format(inDItem.Amount, "0.00"))
							End If

						Case Else
							If chkUseMaster.Checked Then
								.SubItems.Add(Format(inMItem.Rate, "0.00####"))
							Else
								.SubItems.Add(Format(inDItem.Rate, "0.00####"))
							End If
					End Select

					' Restores the selection of the last added or selected item after a rebuild.
					If inDItem.Index = mf_LastAddId Then
						.Selected = True
					End If

					lsv.Items.Add(lvItem)
				End With
			End If
		Next

		' If no row matched mf_LastAddId, for example after that item was deleted, the first row
		' is selected instead. Modify stays disabled while master rates are shown.
		If lsv.Items.Count > 0 Then
			If lsv.SelectedItems.Count = 0 Then
				lsv.Items(0).Selected = True
			End If

			btnModify.Enabled = Not chkUseMaster.Checked
			btnDelete.Enabled = True
		Else
			btnModify.Enabled = False
			btnDelete.Enabled = False
		End If

		mf_Loaded = True
	End Sub

	''' <summary>
	''' Rebuilds the list so the value column switches between master and default values.
	''' </summary>
	Private Sub chkUseMaster_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseMaster.CheckedChanged
		fillLv()
	End Sub

	''' <summary>
	''' The picker reports the chosen master item through ClickOK, which mf_Add_ClickOK handles.
	''' </summary>
	Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
		'------------------------------------------------------------------------------
		'add the items before letting the user edit them.
		'------------------------------------------------------------------------------
		mf_Add = New frmInItemAdd(False)
		mf_Add.MdiParent = fu_Core.fPrimary
		mf_Add.Show()

		fu_Core.FormStack.Push(Me)
	End Sub

	''' <summary>
	''' Also runs on a double-click of the list. It opens the modify form for the item whose Index
	''' matches column 1 of the selected row.
	''' </summary>
	Private Sub btnModify_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnModify.Click, lsv.DoubleClick
		If lsv.SelectedItems.Count > 0 Then
			Dim intIndex As Integer = lsv.SelectedItems(0).SubItems.Item(1).Text

			For Each inDItem As cInDefaultItem In mf_InDefault.ItemList
				If inDItem.Index = intIndex Then
					mf_Mod = New frmInDefaultItemMod(inDItem)
					mf_Mod.MdiParent = fu_Core.fPrimary
					mf_Mod.Show()

					fu_Core.FormStack.Push(Me)
					Exit Sub
				End If
			Next
		End If
	End Sub

	''' <summary>
	''' Rebuilds the list so changes made through the modify form appear.
	''' </summary>
	Private Sub mf_Mod_ClickOK() Handles mf_Mod.ClickOK
		fillLv()
	End Sub

	''' <summary>
	''' Deletion only changes the item's status, so the item remains in ItemList for Save. fillLv
	''' then hides it.
	''' </summary>
	Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
		If lsv.SelectedItems.Count = 0 Then
			Exit Sub
		End If

		Dim intIndex As Integer = lsv.SelectedItems(0).SubItems.Item(1).Text

		For Each inDItem As cInDefaultItem In mf_InDefault.ItemList
			If inDItem.Index = intIndex Then
				inDItem.Status = cEnum.Status.nDeleted
				Exit For
			End If
		Next

		fillLv()
	End Sub

	''' <summary>
	''' Builds a new default item from the chosen master item, copying its calculation, values and
	''' include flags.
	''' </summary>
	Private Sub mf_Add_ClickOK(ByVal intId As Integer) Handles mf_Add.ClickOK
		Dim inMItem As cInMasterItem
		Dim inDItem As cInDefaultItem

		inMItem = New cInMasterItem(fu_Core.Pg.Connection, intId)
		inDItem = New cInDefaultItem

		With inDItem
			.IdMaster = inMItem.Id
			' Larger than any position the up and down handlers assign to rows.
			.ListPosition = 99999
			.Calculation = inMItem.Calculation
			.Quantity = inMItem.Quantity
			.Rate = inMItem.Rate
			.Amount = inMItem.Amount

			.IncludeIfZero = inMItem.IncludeIfZero
			.IncludeQuantity = inMItem.IncludeQuantity
			.IncludeRate = inMItem.IncludeRate
			.ApplyAsCredit = inMItem.ApplyAsCredit
			.CanEditDescription = inMItem.CanEditDescription
			.ApplyToTotal = inMItem.ApplyToTotal

			' Gives each new item a fresh Index. For example, a MaxIndex of 7 becomes 8, and the
			' new item takes 8.
			mf_InDefault.MaxIndex += 1
			.Index = mf_InDefault.MaxIndex
			.Status = cEnum.Status.nNormal

			mf_InDefault.ItemList.Add(inDItem)
		End With

		'save the id of the added item
		'after rebuilding the list view make the item
		'at that Id selected
		mf_LastAddId = inDItem.Index

		fillLv()
	End Sub

	''' <summary>
	''' Moves the selected row up one place. On the first row it beeps instead, and the positions
	''' are rewritten either way.
	''' </summary>
	Private Sub btnUp_Click() Handles rptUp.Click
		Select Case True
			Case Not (lsv.SelectedItems.Count > 0)
				Exit Sub

			Case lsv.SelectedItems(0).Index < 0
				Exit Sub
		End Select

		Dim lvItem As ListViewItem = lsv.SelectedItems(0)
		Dim intIndex As Integer = lsv.SelectedItems(0).Index

		'lvi is at lvi.Index
		intIndex -= 1

		Select Case intIndex
			Case Is >= 0
				' The row is removed and reinserted one place higher, then selected again so it
				' stays the current row.
				lsv.Items.RemoveAt(lsv.SelectedItems(0).Index)
				lsv.Items.Insert(intIndex, lvItem)
				lsv.Items(intIndex).Selected = True

			Case Else
				Beep()
		End Select

		'---------------------------------------------------------------------
		'save the inDefaults list it the new positions
		'---------------------------------------------------------------------
		Dim intTI As Integer
		' Sets each shown item's ListPosition to its row number, counting from 0 and matched by
		' Index. Deleted items keep their old position.
		For intCtr As Integer = 0 To lsv.Items.Count - 1
			intTI = lsv.Items(intCtr).SubItems(1).Text

			For Each inDitem As cInDefaultItem In mf_InDefault.ItemList
				If inDitem.Index = intTI Then
					inDitem.ListPosition = intCtr
					Exit For
				End If
			Next
		Next
	End Sub

	''' <summary>
	''' Mirror of btnUp_Click. It moves the selected row down one place, beeps on the last row, and
	''' then rewrites every position.
	''' </summary>
	Private Sub btnDown_Click() Handles rptDown.Click
		Select Case True
			Case Not (lsv.SelectedItems.Count > 0)
				Exit Sub

			Case lsv.SelectedItems(0).Index < 0
				Exit Sub
		End Select

		Dim lvItem As ListViewItem = lsv.SelectedItems(0)
		Dim intIndex As Integer = lsv.SelectedItems(0).Index

		'lvi is at lvi.Index
		intIndex += 1

		Select Case intIndex
			Case Is <= lsv.Items.Count - 1
				lsv.Items.RemoveAt(lsv.SelectedItems(0).Index)
				lsv.Items.Insert(intIndex, lvItem)
				lsv.Items(intIndex).Selected = True

			Case Else
				Beep()
		End Select

		'---------------------------------------------------------------------
		'save the inDefaults list with the new positions
		'---------------------------------------------------------------------
		Dim intTI As Integer
		' Same position rewrite as in btnUp_Click, so row order and ListPosition agree.
		For intCtr As Integer = 0 To lsv.Items.Count - 1
			intTI = lsv.Items(intCtr).SubItems(1).Text

			For Each inDitem As cInDefaultItem In mf_InDefault.ItemList
				If inDitem.Index = intTI Then
					inDitem.ListPosition = intCtr
					Exit For
				End If
			Next
		Next
	End Sub

	''' <summary>
	''' Remembers the selected item's Index so fillLv can select it again after a rebuild, for
	''' example when chkUseMaster is toggled.
	''' </summary>
	Private Sub lsv_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsv.SelectedIndexChanged
		If lsv.SelectedItems.Count > 0 Then
			mf_LastAddId = lsv.SelectedItems(0).SubItems.Item(1).Text
		End If
	End Sub

	''' <summary>
	''' Each Include check box enables its panel. Setting Checked in Load raises these handlers only
	''' when the value changes.
	''' </summary>
	Private Sub chkIncludeClient_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIncludeClient.CheckedChanged
		pnlClient.Enabled = chkIncludeClient.Checked
	End Sub

	Private Sub chkIncludeAccount_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIncludeAccount.CheckedChanged
		pnlAccount.Enabled = chkIncludeAccount.Checked
	End Sub

	Private Sub chkIncludeTerms_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIncludeTerms.CheckedChanged
		pnlTerms.Enabled = chkIncludeTerms.Checked
	End Sub

	Private Sub chkIncludeMemo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIncludeMemo.CheckedChanged
		pnlMemo.Enabled = chkIncludeMemo.Checked
	End Sub

	Private Sub NewControlKeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMemo.KeyPress, txtEmailCC.KeyPress, txtEmailTo.KeyPress, txtEmailText.KeyPress, txtAccount.KeyPress, ctrClientState.KeyPress, _
	txtClientStreet2.KeyPress, txtClientStreet1.KeyPress, txtClientPostalCode.KeyPress, txtClientName.KeyPress, txtClientCity.KeyPress, _
	rdoSubjectTextOnly.KeyPress, rdoSubjectTextNumberDate.KeyPress, rdoSubjectTextNumber.KeyPress, rdoSubjectTextDate.KeyPress, rdoSubjectNumberDate.KeyPress, rdoNumberNone.KeyPress, rdoNumberCompany.KeyPress, _
	chkUseMaster.KeyPress, chkNoteFlash.KeyPress, chkIncludeTerms.KeyPress, chkIncludeMemo.KeyPress, chkIncludeCompany.KeyPress, chkIncludeClient.KeyPress, chkIncludeBureau.KeyPress, _
	chkEmailCoContact.KeyPress, chkIncludeAccount.KeyPress, rdoNumberCommon.KeyPress, txtNote.KeyPress, txtNumberNext.KeyPress, txtTerms.KeyPress, chkAddItem.KeyPress
		' Character 13 is Enter. When the user setting is on, it becomes a tab to the next
		' control, and Handled stops the key's default handling.
		If Convert.ToInt32(e.KeyChar) = 13 And fu_Core.User.Setting_TabOnEnter = True Then
			cGen.SendTab()
			e.Handled = True
		End If
	End Sub

	Private Sub txtName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtClientName.Validating, txtClientStreet1.Validating, txtClientStreet2.Validating, txtClientCity.Validating
		' Proper-cases the client name and address fields when the user leaves them, but only when
		' the user setting is on.
		If fu_Core.User.Setting_AutoCapitals Then
			CType(sender, TextBox).Text = cGen.ProperNoun(CType(sender, TextBox).Text)
		End If
	End Sub

	Private Sub txtPostalCode_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtClientPostalCode.Validating
		' Runs regardless of user settings and formats the postal code as it is left.
		CType(sender, TextBox).Text = cGen.FormatString(CType(sender, TextBox).Text, cEnum.ValidateDataType.nPostalCode, False)
	End Sub

	''' <summary>
	''' Opens the service bureau setup as an MDI child and pushes this form, in the same way as the
	''' add and modify handlers.
	''' </summary>
	Private Sub lnkBureau_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkBureau.LinkClicked
		Dim frmFor As New frmInServiceBureauSetup

		frmFor.MdiParent = fu_Core.fPrimary
		frmFor.Show()

		fu_Core.FormStack.Push(Me)
	End Sub

	Private Sub rdoNumberCommon_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoNumberCommon.CheckedChanged
		' The next number can be edited only with Common, which matches btnOK writing Last Number
		' only for that option.
		lblNumberNext.Enabled = rdoNumberCommon.Checked
		txtNumberNext.Enabled = rdoNumberCommon.Checked
	End Sub

	Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
		showHelp()
	End Sub

	Private Sub frmInDefaultSetup_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		' Marking the event handled keeps the F1 request from passing on to parent controls, so
		' only this topic is shown.
		hlpevent.Handled = True
		showHelp()
	End Sub

	''' <summary>
	''' The Help button and F1 both come here, so both show the same topic.
	''' </summary>
	Private Sub showHelp()
		'------------------------------------------------------------------------------
		'Show the help topic (InvDefInvSetup)
		'------------------------------------------------------------------------------
		cGen.ShowHelpTopic(fu_Core.fPrimary, "InvDefInvSetup")
	End Sub
End Class
End Namespace
