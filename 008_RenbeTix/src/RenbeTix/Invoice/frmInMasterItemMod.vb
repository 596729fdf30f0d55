' Dialog for adding or editing one billing item passed in by the caller. The constructor keeps the
' item and picks the title from whether its Id is zero. Load fills the calculation list, selects
' the stored calculation and copies the item's fields into the controls. Picking a calculation
' relabels the Rate and Amount boxes and enables or clears the check boxes. Only OK writes back:
' it checks the description, maps the two number boxes onto Quantity, Rate or Amount by
' calculation, saves, raises ClickOk and closes, and every close pops the shared form stack.
Option Strict Off
Option Explicit On

Imports RenbeTix.Support

Namespace RenbeTix.Invoice
Public Class frmInMasterItemMod

    ''' <summary>
    ''' Raised only after a successful save in the OK handler, just before the form closes, so a
    ''' listener can reload whatever shows the saved item.
    ''' </summary>
    Public Event ClickOk()

    ''' <summary>
    ''' Item being edited, set once by the constructor; Load reads it, the calculation handler reads
    ''' its numbers to refill the text boxes, and only the OK handler writes to it.
    ''' </summary>
    Private Ro As cInMasterItem

	Public Sub New(ByVal ao_MasterItem As cInMasterItem)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

		' An Id of zero marks an item not yet saved, so the title says Add; any other Id gives
		' Modify.
		Ro = ao_MasterItem

		'Set title
		If Ro.Id = 0 Then
			Me.Text = " Add a New Billing Item"
		Else
			Me.Text = " Modify a Billing Item"
		End If

    End Sub

	''' <summary>
	''' Closes without touching the item and without raising ClickOk; the FormClosing handler still
	''' pops the form stack.
	''' </summary>
	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

		Me.Close()

    End Sub

	''' <summary>
	''' Runs on every way the form closes (Cancel, OK or the window's close box), so one entry is
	''' popped from the shared form stack per dialog closed.
	''' </summary>
	Private Sub frmInMasterItemMod_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

		'Release the holding of this form
		InvoiceCommon.fu_Core.FormStack.Pop()

	End Sub

	Private Sub frmInMasterItemMod_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

		'method used in this sub to add entries to the combobox
		'To improve the way this sub works, a class module was created.
		'The class module can be sorted or accessed through a collection.
		'(Things that cannot be done with items on a control's drop-down listcontrol.)

        'The itemdata is based on the cEnum.InCalculation Enumeration

        ''Initialize calculation combo control
        Dim x As Integer
        ' The order of the Add calls is the order shown in the list; each entry pairs the display
        ' text with the enumeration value as its Id, and DisplayMember makes the list show the
        ' Display property.
        With cboCalculation

            .DisplayMember = "Display"

            ' Eighteen calculations are offered; specific_percentage_amount, its add-to-sub-total
            ' variant and asked_when_billed_add_percentage_to_total are handled by the Select
            ' blocks below but have no entry here, so an item stored with one of them shows no
            ' selection.
            .Items.Add(New cListItem(cGen.InCalculationAsString(cEnum.InCalculation.flat_amount), cEnum.InCalculation.flat_amount))
            .Items.Add(New cListItem(cGen.InCalculationAsString(cEnum.InCalculation.flat_quantity), cEnum.InCalculation.flat_quantity))
            .Items.Add(New cListItem(cGen.InCalculationAsString(cEnum.InCalculation.minutes_to_amount_direct), cEnum.InCalculation.minutes_to_amount_direct))
            .Items.Add(New cListItem(cGen.InCalculationAsString(cEnum.InCalculation.fixed_fee_add_to_sub_total), cEnum.InCalculation.fixed_fee_add_to_sub_total))
            .Items.Add(New cListItem(cGen.InCalculationAsString(cEnum.InCalculation.fixed_fee), cEnum.InCalculation.fixed_fee))
            .Items.Add(New cListItem(cGen.InCalculationAsString(cEnum.InCalculation.rate_multiplied_by_quantity), cEnum.InCalculation.rate_multiplied_by_quantity))
            .Items.Add(New cListItem(cGen.InCalculationAsString(cEnum.InCalculation.percentage_of_total), cEnum.InCalculation.percentage_of_total))
            .Items.Add(New cListItem(cGen.InCalculationAsString(cEnum.InCalculation.specific_rate_quantity_summary), cEnum.InCalculation.specific_rate_quantity_summary))
            .Items.Add(New cListItem(cGen.InCalculationAsString(cEnum.InCalculation.amount_specific_quantity), cEnum.InCalculation.amount_specific_quantity))
            .Items.Add(New cListItem(cGen.InCalculationAsString(cEnum.InCalculation.hundredths_to_amount_direct), cEnum.InCalculation.hundredths_to_amount_direct))
            .Items.Add(New cListItem(cGen.InCalculationAsString(cEnum.InCalculation.days_to_amount_direct), cEnum.InCalculation.days_to_amount_direct))

            .Items.Add(New cListItem(cGen.InCalculationAsString(cEnum.InCalculation.minutes_to_hundredths_conversion_direct), cEnum.InCalculation.minutes_to_hundredths_conversion_direct))
            .Items.Add(New cListItem(cGen.InCalculationAsString(cEnum.InCalculation.minutes_to_days_conversion_direct), cEnum.InCalculation.minutes_to_days_conversion_direct))
            .Items.Add(New cListItem(cGen.InCalculationAsString(cEnum.InCalculation.minutes_to_units_conversion_direct), cEnum.InCalculation.minutes_to_units_conversion_direct))

            .Items.Add(New cListItem(cGen.InCalculationAsString(cEnum.InCalculation.percentage_of_firstname_only), cEnum.InCalculation.percentage_of_firstname_only))
            .Items.Add(New cListItem(cGen.InCalculationAsString(cEnum.InCalculation.percentage_of_firstname_only_flat_minimum), cEnum.InCalculation.percentage_of_firstname_only_flat_minimum))
            .Items.Add(New cListItem(cGen.InCalculationAsString(cEnum.InCalculation.amount_of_transaction_number), cEnum.InCalculation.amount_of_transaction_number))

            .Items.Add(New cListItem(cGen.InCalculationAsString(cEnum.InCalculation.percentage_admin_fee), cEnum.InCalculation.percentage_admin_fee))

        End With

        'Setup the controls
        Me.txtDescription.Text = Ro.Description

        ' Defaults for the two number boxes; selecting a list entry below fires the calculation
        ' handler, which may overwrite them again before the Select block runs.
        Me.txtRate.Text = "0.00"
        Me.txtAmount.Text = "0.00"


        'Search for item matching the calculation of the passed Id
        For x = 0 To Me.cboCalculation.Items.Count - 1
            ' Matches on the enumeration value held as Id; if no entry matches, SelectedIndex
            ' stays at -1 and the calculation handler does not run from here, leaving the controls
            ' as the designer set them.
            If CType(cboCalculation.Items.Item(x), cListItem).Id = Ro.Calculation Then
                ' Setting SelectedIndex raises SelectedIndexChanged, which relabels the boxes,
                ' enables or disables check boxes and may clear their Checked values before the
                ' rest of Load runs.
                cboCalculation.SelectedIndex = x
                Exit For
            End If
        Next

        ' Which field feeds which box depends on the calculation, and this mapping must match the
        ' OK handler's Select so a value read into a box is written back to the same field.
        ' Example: for specific_rate_quantity_summary with Quantity 2.5 and Rate 1.2345678,
        ' txtRate shows 2.50 and txtAmount shows 1.234568, since 0.00#### keeps two to six
        ' decimals.
        Select Case Ro.Calculation
            ' These calculations need no number from the user, so the Rate box is blanked;
            ' percentage_admin_fee and asked_when_billed_add_percentage_to_total sit here too
            ' although the calculation handler gives them a separate layout.
            Case cEnum.InCalculation.hundredths_to_amount_direct, cEnum.InCalculation.days_to_amount_direct, cEnum.InCalculation.flat_amount, cEnum.InCalculation.flat_quantity, cEnum.InCalculation.minutes_to_amount_direct, cEnum.InCalculation.percentage_admin_fee, cEnum.InCalculation.asked_when_billed_add_percentage_to_total
                Me.txtRate.Text = ""
            Case cEnum.InCalculation.fixed_fee, cEnum.InCalculation.fixed_fee_add_to_sub_total, cEnum.InCalculation.specific_percentage_amount, cEnum.InCalculation.specific_percentage_amount_add_to_sub_total
                ' Fixed-fee kinds reuse the Rate box to hold Amount with two decimals, so 12.5
                ' shows as 12.50.
                Me.txtRate.Text = Format(Ro.Amount, "0.00")
            Case cEnum.InCalculation.specific_rate_quantity_summary
                Me.txtRate.Text = Format(Ro.Quantity, "0.00####")
                Me.txtAmount.Text = Format(Ro.Rate, "0.00####")
            Case cEnum.InCalculation.amount_specific_quantity
                Me.txtRate.Text = Format(Ro.Quantity, "0.00####")
                Me.txtAmount.Text = Format(Ro.Amount, "0.00")
            Case Else
                Me.txtRate.Text = Format(Ro.Rate, "0.00####")
        End Select

        ' Placed after the selection so the stored flags win over any Checked values the
        ' calculation handler cleared.
        Me.chkIncludeIfZero.Checked = Ro.IncludeIfZero
        Me.chkIncludeQuantity.Checked = Ro.IncludeQuantity
        Me.chkIncludeRate.Checked = Ro.IncludeRate
        Me.chkApplyAsCredit.Checked = Ro.ApplyAsCredit
        Me.chkCanEditDescription.Checked = Ro.CanEditDescription
        Me.chkApplyToTotal.Checked = Ro.ApplyToTotal

    End Sub

	''' <summary>
	''' Only this handler writes to the item and saves it; an empty or whitespace-only description
	''' stops it before any field is changed.
	''' </summary>
	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
		'Validations
		If Me.txtDescription.Text.Trim.Length = 0 Then
			MessageBox.Show("You must enter a description", "No Description", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Me.txtDescription.Focus()
			Exit Sub
		End If

		'Update object fields
        Ro.Description = Me.txtDescription.Text
        ' Only this handler writes to Ro. Cancel or closing the window leaves the caller's object
        ' as it was.
        ' With no list entry chosen, the stored calculation is kept, matching what Load showed.
        If Me.cboCalculation.SelectedItem IsNot Nothing Then
            Ro.Calculation = CType(CType(Me.cboCalculation.SelectedItem, cListItem).Id, cEnum.InCalculation)
        End If

		' Uses the calculation just taken from the list, so switching a fixed_fee item to
		' flat_amount zeroes Quantity, Rate and Amount, while switching to
		' specific_rate_quantity_summary reads Quantity from txtRate and Rate from txtAmount.
		' Every branch sets all three fields, so values left from an earlier calculation never
		' survive.
		Select Case Ro.Calculation
            Case cEnum.InCalculation.hundredths_to_amount_direct, cEnum.InCalculation.days_to_amount_direct, cEnum.InCalculation.flat_amount, cEnum.InCalculation.flat_quantity, cEnum.InCalculation.minutes_to_amount_direct, cEnum.InCalculation.percentage_admin_fee, cEnum.InCalculation.asked_when_billed_add_percentage_to_total
				Ro.Quantity = 0
				Ro.Rate = 0
				Ro.Amount = 0
            Case cEnum.InCalculation.fixed_fee, cEnum.InCalculation.fixed_fee_add_to_sub_total, cEnum.InCalculation.specific_percentage_amount, cEnum.InCalculation.specific_percentage_amount_add_to_sub_total
				Ro.Quantity = 0
				Ro.Rate = 0
				' CType converts the box text to Decimal; the Validating handlers replace
				' non-numeric text with 0.00 when focus leaves that box.
				Ro.Amount = CType(Me.txtRate.Text, Decimal)
            Case cEnum.InCalculation.specific_rate_quantity_summary
				Ro.Quantity = CType(Me.txtRate.Text, Decimal)
				Ro.Rate = CType(Me.txtAmount.Text, Decimal)
				Ro.Amount = 0
            Case cEnum.InCalculation.amount_specific_quantity
				Ro.Quantity = CType(Me.txtRate.Text, Decimal)
				Ro.Rate = 0
				Ro.Amount = CType(Me.txtAmount.Text, Decimal)
			Case Else
				Ro.Quantity = 0
				Ro.Rate = CType(Me.txtRate.Text, Decimal)
				Ro.Amount = 0
		End Select

		Ro.IncludeIfZero = Me.chkIncludeIfZero.Checked
		Ro.IncludeQuantity = Me.chkIncludeQuantity.Checked
		Ro.IncludeRate = Me.chkIncludeRate.Checked
		Ro.CanEditDescription = Me.chkCanEditDescription.Checked
		Ro.ApplyAsCredit = Me.chkApplyAsCredit.Checked
		Ro.ApplyToTotal = Me.chkApplyToTotal.Checked

		'Save
		Ro.Save(InvoiceCommon.fu_Core.Pg.Connection)

		' Raised only after Save returns; closing next pops the form stack through FormClosing.
		RaiseEvent ClickOk()

		Me.Close()

    End Sub

	''' <summary>
	''' Sets which boxes the chosen calculation uses and refills them from the item's stored fields,
	''' not from what was typed, so switching calculations and back discards unsaved edits in the
	''' number boxes. Disabled check boxes are also unchecked, so OK stores False for them.
	''' </summary>
	Private Sub cboCalculation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCalculation.SelectedIndexChanged

        'Change the names and disable/enable controls based on the selected calculation
        Select Case CType(Me.cboCalculation.SelectedItem, cListItem).Id
            ' No user number is needed: both number boxes are blanked and every flag but
            ' CanEditDescription is disabled and cleared.
            Case cEnum.InCalculation.hundredths_to_amount_direct, cEnum.InCalculation.days_to_amount_direct, cEnum.InCalculation.flat_amount, cEnum.InCalculation.flat_quantity, cEnum.InCalculation.minutes_to_amount_direct
                Me.lblRate.Enabled = False
                Me.txtRate.Enabled = False
                Me.lblRate.Text = "N/A"
                Me.lblAmount.Visible = False
                Me.txtAmount.Visible = False
                Me.chkIncludeIfZero.Enabled = False
                Me.chkIncludeIfZero.Checked = False
                Me.chkIncludeQuantity.Enabled = False
                Me.chkIncludeQuantity.Checked = False
                Me.chkIncludeRate.Enabled = False
                Me.chkIncludeRate.Checked = False
                Me.chkCanEditDescription.Enabled = True
                Me.chkApplyAsCredit.Enabled = False
                Me.chkApplyAsCredit.Checked = False
                Me.chkApplyToTotal.Enabled = False
                Me.chkApplyToTotal.Checked = False

                Me.txtRate.Text = ""
                Me.txtAmount.Text = ""

            ' The Rate box is relabelled Amount: and shows the item's Amount, matching how Load
            ' and OK treat these kinds.
            Case cEnum.InCalculation.fixed_fee, cEnum.InCalculation.fixed_fee_add_to_sub_total, cEnum.InCalculation.specific_percentage_amount, cEnum.InCalculation.specific_percentage_amount_add_to_sub_total
                Me.lblRate.Enabled = True
                Me.txtRate.Enabled = True
                Me.lblRate.Text = "Amount:"
                Me.lblAmount.Visible = False
                Me.txtAmount.Visible = False
                Me.chkIncludeIfZero.Enabled = True
                Me.chkIncludeQuantity.Enabled = False
                Me.chkIncludeQuantity.Checked = False
                Me.chkIncludeRate.Enabled = False
                Me.chkIncludeRate.Checked = False
                Me.chkCanEditDescription.Enabled = True
                Me.chkApplyAsCredit.Enabled = True
                Me.chkApplyToTotal.Enabled = True

                Me.txtRate.Text = Format(Ro.Amount, "0.00")
                Me.txtAmount.Text = ""
            ' Both boxes are used: txtRate carries Quantity and txtAmount carries Rate, the same
            ' pairing the OK handler reads back.
            Case cEnum.InCalculation.specific_rate_quantity_summary
                Me.lblRate.Enabled = True
                Me.txtRate.Enabled = True
                Me.lblRate.Text = "Quantity:"
                Me.lblAmount.Visible = True
                Me.txtAmount.Visible = True
                Me.lblAmount.Text = "Rate:"
                Me.chkIncludeIfZero.Enabled = True
                Me.chkIncludeQuantity.Enabled = True
                Me.chkIncludeRate.Enabled = True
                Me.chkCanEditDescription.Enabled = True
                Me.chkApplyAsCredit.Enabled = True
                Me.chkApplyToTotal.Enabled = True

                Me.txtRate.Text = Format(Ro.Quantity, "0.00####")
                Me.txtAmount.Text = Format(Ro.Rate, "0.00####")
            ' txtRate carries Quantity and txtAmount carries Amount; IncludeRate is turned off
            ' because no rate is stored for this kind.
            Case cEnum.InCalculation.amount_specific_quantity
                Me.lblRate.Enabled = True
                Me.txtRate.Enabled = True
                Me.lblRate.Text = "Quantity:"
                Me.lblAmount.Visible = True
                Me.txtAmount.Visible = True
                Me.lblAmount.Text = "Amount:"
                Me.chkIncludeIfZero.Enabled = True
                Me.chkIncludeQuantity.Enabled = True
                Me.chkIncludeRate.Enabled = False
                Me.chkIncludeRate.Checked = False
                Me.chkCanEditDescription.Enabled = True
                Me.chkApplyAsCredit.Enabled = True
                Me.chkApplyToTotal.Enabled = True

                Me.txtRate.Text = Format(Ro.Quantity, "0.00####")
                Me.txtAmount.Text = Format(Ro.Amount, "0.00")

            ' As in the first group the number boxes are blanked and disabled, but the flags other
            ' than the quantity and rate ones stay available.
            Case cEnum.InCalculation.percentage_admin_fee, cEnum.InCalculation.asked_when_billed_add_percentage_to_total
                Me.lblRate.Enabled = False
                Me.txtRate.Enabled = False
                Me.lblRate.Text = "Amount:"
                Me.lblAmount.Visible = False
                Me.txtAmount.Visible = False
                Me.chkIncludeIfZero.Enabled = True
                Me.chkIncludeQuantity.Enabled = False
                Me.chkIncludeQuantity.Checked = False
                Me.chkIncludeRate.Enabled = False
                Me.chkIncludeRate.Checked = False
                Me.chkCanEditDescription.Enabled = True
                Me.chkApplyAsCredit.Enabled = True
                Me.chkApplyToTotal.Enabled = True

                Me.txtRate.Text = ""
                Me.txtAmount.Text = ""

            ' Every calculation not listed above, such as rate_multiplied_by_quantity, uses a
            ' single Rate box shown with two to six decimals.
            Case Else
                Me.lblRate.Enabled = True
                Me.txtRate.Enabled = True
                Me.lblRate.Text = "Rate:"
                Me.lblAmount.Visible = False
                Me.txtAmount.Visible = False
                Me.chkIncludeIfZero.Enabled = True
                Me.chkIncludeQuantity.Enabled = True
                Me.chkIncludeRate.Enabled = True
                Me.chkCanEditDescription.Enabled = True
                Me.chkApplyAsCredit.Enabled = True
                Me.chkApplyToTotal.Enabled = True

                Me.txtRate.Text = Format(Ro.Rate, "0.00####")
                Me.txtAmount.Text = ""

        End Select

    End Sub

	Private Sub cControl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboCalculation.KeyPress, chkApplyAsCredit.KeyPress, chkApplyToTotal.KeyPress, chkCanEditDescription.KeyPress, chkIncludeIfZero.KeyPress, chkIncludeQuantity.KeyPress, chkIncludeRate.KeyPress, txtAmount.KeyPress, txtDescription.KeyPress, txtRate.KeyPress

		' Character 13 is Enter; when the user's setting asks for it, Enter moves focus as Tab
		' would, and Handled stops the control from processing the key further.
		If Convert.ToInt32(e.KeyChar) = 13 And InvoiceCommon.fu_Core.User.Setting_TabOnEnter Then
			cGen.SendTab()
			e.Handled = True
		End If

	End Sub

	Private Sub txtRate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtRate.Validating

		' Anything IsNumeric rejects, including an empty box, becomes 0.00; e.Cancel is never set,
		' so focus is always allowed to leave.
		If Not IsNumeric(Me.txtRate.Text) Then
			Me.txtRate.Text = "0.00"
		End If

    End Sub

	Private Sub txtAmount_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAmount.Validating

		' Same rule as txtRate, keeping the value the OK handler converts for the quantity-based
		' calculations numeric.
		If Not IsNumeric(Me.txtAmount.Text) Then
			Me.txtAmount.Text = "0.00"
		End If

	End Sub

	Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

		Call ShowHelp()

	End Sub

	Private Sub frmInMasterItemMod_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

		' Marking the event handled stops it from being passed on to the parent, so F1 opens only
		' the one topic below.
		hlpevent.Handled = True
		Call ShowHelp()

	End Sub

	''' <summary>
	''' Shared by the Help button and F1 so both show the same topic, opened against the primary
	''' window.
	''' </summary>
	Private Sub ShowHelp()

		'Define the help topic
		cGen.ShowHelpTopic(InvoiceCommon.fu_Core.fPrimary, "InvItemConfigure")

	End Sub

End Class
End Namespace
