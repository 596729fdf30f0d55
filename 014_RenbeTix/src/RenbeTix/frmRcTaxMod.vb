' Shows a dialog for editing one recipient's tax or deduction settings, held in a TaxItem, and can
' copy chosen settings to the same tax on other recipients. The constructor stores the item and
' calls InitForm, which lays out the form, fills the calculation list and then calls LoadValues to
' show the item's current values. On OK, SaveChanges validates the input and writes it back into
' the same TaxItem in memory. If "all" is chosen, it also loads, updates and saves the matching
' rows of every other recipient.
Imports RenbeTix.Support
Imports Reports

Namespace RenbeTix
Partial Public Class frmRcTaxMod

	Private isReport As Boolean
	Private rcTax As TaxItem
	Private oneDedList As ArrayList
	Private Form1099Type As cEnum.Form1099Type

	Friend Sub New(ByVal RecipientLabel As String, ByVal NewRcTax As TaxItem, ByVal OneDed As ArrayList, ByVal Form1099Type As cEnum.Form1099Type, ByVal IsReport As Boolean)
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
		Me.isReport = IsReport
		rcTax = NewRcTax
		Me.Form1099Type = Form1099Type
		oneDedList = OneDed

		Me.txtRecipient.Text = RecipientLabel

		Call InitForm()

	End Sub

	Private Sub InitForm()

		' Places the dialog 100 pixels right of and below the main form's corner.
		Me.Top = AppState.MainForm.Top + 100
		Me.Left = AppState.MainForm.Left + 100

		' Taxes have no cutoff, so the apply group takes over the cutoff group's spot, and the
		' height computed next shrinks to fit.
		If rcTax.TaxDed = cEnum.TaxDeductionKind.Tax Then
			grpApply.Location = grpCutoff.Location
			grpCutoff.Visible = False
		Else
			grpCutoff.Visible = True
		End If

		Me.Height = grpApply.Top + grpApply.Height + 50

		With Me.cboCalculation

			.DisplayMember = "Display"

			' Only CorpMisc forms offer the Checkbox and TextboxC calculations, and they come
			' first in the list.
			If Form1099Type = cEnum.Form1099Type.CorpMisc Then
				.Items.Add(New cListItem(cGen.TaxCalculationAsString(cEnum.TaxCalculation.Checkbox), CInt(cEnum.TaxCalculation.Checkbox)))
				.Items.Add(New cListItem(cGen.TaxCalculationAsString(cEnum.TaxCalculation.TextboxC), CInt(cEnum.TaxCalculation.TextboxC)))
			End If

			.Items.Add(New cListItem(cGen.TaxCalculationAsString(cEnum.TaxCalculation.PercentBox1), CInt(cEnum.TaxCalculation.PercentBox1)))
			.Items.Add(New cListItem(cGen.TaxCalculationAsString(cEnum.TaxCalculation.Fixed), CInt(cEnum.TaxCalculation.Fixed)))
			.Items.Add(New cListItem(cGen.TaxCalculationAsString(cEnum.TaxCalculation.OverBox1), CInt(cEnum.TaxCalculation.OverBox1)))
			.Items.Add(New cListItem(cGen.TaxCalculationAsString(cEnum.TaxCalculation.PercentBox1Deduct), CInt(cEnum.TaxCalculation.PercentBox1Deduct)))

		End With

		If rcTax.TaxDed = cEnum.TaxDeductionKind.Tax Then
			Me.Text = " Modify Tax"
			Me.lblTitle.Text = "Tax:"
		Else
			Me.Text = " Modify Deduction"
			Me.lblTitle.Text = "Deduction:"
		End If

		Me.txtTitle.Text = rcTax.Title

		Call LoadValues()

	End Sub


    Private Sub LoadValues()

        Dim intI As Integer

        ' Setting SelectedIndex raises cboCalculation_SelectedIndexChanged, which sets the rate
        ' label and whether it is shown.
        For intI = 0 To cboCalculation.Items.Count - 1
            If CType(cboCalculation.Items.Item(intI), cListItem).Id = rcTax.Calculation Then
                cboCalculation.SelectedIndex = intI
                Exit For
            End If
        Next

        ' If the stored calculation is not offered, it is still appended and selected. For
        ' example, a Checkbox item on a non-CorpMisc form becomes the fifth entry, at index 4.
        If cboCalculation.SelectedIndex = -1 Then
            cboCalculation.Items.Add(New cListItem(cGen.TaxCalculationAsString(rcTax.Calculation), CInt(rcTax.Calculation)))
            cboCalculation.SelectedIndex = cboCalculation.Items.Count - 1
        End If

        ' txtRate holds either a percentage rate, with two to six decimals, or a fixed amount
        ' (Basis), with two decimals, depending on the calculation.
        Select Case rcTax.Calculation
            Case cEnum.TaxCalculation.PercentBox1, cEnum.TaxCalculation.PercentBox1Deduct
                Me.txtRate.Text = Format(rcTax.Rate, "0.00####")
            Case Else
                Me.txtRate.Text = Format(rcTax.Basis, "0.00")
        End Select

        Me.chkCutoff.Checked = rcTax.UseCutoff
        Me.txtCutoff.Text = Format(rcTax.Cutoff, "0.00")
        Me.chkCarryForward.Checked = rcTax.CarryForward

    End Sub

    Private Sub cboCalculation_SelectedIndexChanged() Handles cboCalculation.SelectedIndexChanged

        Select Case CType(Me.cboCalculation.SelectedItem, cListItem).Id
            Case cEnum.TaxCalculation.PercentBox1, cEnum.TaxCalculation.PercentBox1Deduct
                Me.lblRate.Text = "Rate:"
                Me.lblRate.Visible = True
                Me.txtRate.Visible = True
            ' These calculations take no rate or amount, so the box is hidden.
            Case cEnum.TaxCalculation.Checkbox, cEnum.TaxCalculation.TextboxC

                Me.lblRate.Visible = False
                Me.txtRate.Visible = False

            Case Else
                Me.lblRate.Text = "Amount:"
                Me.lblRate.Visible = True
                Me.txtRate.Visible = True
        End Select

    End Sub

    Private Sub btnOK_Click() Handles btnOK.Click

        If SaveChanges() Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Function SaveChanges() As Boolean

        Dim thCmd As OleDb.OleDbCommand
        Dim thDA As OleDb.OleDbDataAdapter
        Dim thDT As DataTable
        Dim thR As DataRow
        Dim otherTax As TaxItem

        ' The rate box must hold a number even when the chosen calculation hides it.
        If Not IsNumeric(Me.txtRate.Text) Then
            Windows.Forms.MessageBox.Show("Please enter a numeric value.", Me.Text, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
            Me.txtRate.Focus()
            Return False
        End If

        rcTax.Calculation = CType(Me.cboCalculation.SelectedItem, cListItem).Id

        ' Only one of Rate or Basis is overwritten, and the other keeps its earlier value. The
        ' copy loop below copies both.
        Select Case rcTax.Calculation
            Case cEnum.TaxCalculation.PercentBox1, cEnum.TaxCalculation.PercentBox1Deduct
                rcTax.Rate = Me.txtRate.Text
            Case Else
                rcTax.Basis = Me.txtRate.Text
        End Select

        rcTax.UseCutoff = Me.chkCutoff.Checked

        ' A blank or non-numeric cutoff is stored as 0 rather than rejected.
        If IsNumeric(txtCutoff.Text) Then
            rcTax.Cutoff = Me.txtCutoff.Text
        Else
            rcTax.Cutoff = 0
        End If

        rcTax.CarryForward = Me.chkCarryForward.Checked

        ' rcTax itself is only changed in memory here and is not saved by this method.
        If rdoAll.Checked Then

            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

            thCmd = New OleDb.OleDbCommand
            thCmd.Connection = AppState.Company.Connection
            ' Finds every other recipient's row for the same company tax, leaving out the
            ' recipient being edited.
            thCmd.CommandText = "SELECT Id FROM aRcTax WHERE IdCoTax = ? AND IdRc <> ?"
            thCmd.Parameters.AddWithValue("@IdCoTax", rcTax.IdCoTax)
            thCmd.Parameters.AddWithValue("@IdRc", rcTax.IdRc)

            thDA = New OleDb.OleDbDataAdapter
            thDA.SelectCommand = thCmd
            thDT = New DataTable
            thDA.Fill(thDT)

            For Each thR In thDT.Rows

                otherTax = New TaxItem(CInt(thR.Item("Id")))

                ' Each check box copies one group of settings. Unchecked groups keep the other
                ' recipient's own values.
                If chkAllCalculation.Checked Then
                    otherTax.Calculation = rcTax.Calculation
                End If

                If chkAllRate.Checked Then
                    otherTax.Rate = rcTax.Rate
                    otherTax.Basis = rcTax.Basis
                End If

                If chkAllCutoff.Checked Then
                    otherTax.UseCutoff = rcTax.UseCutoff
                    otherTax.Cutoff = rcTax.Cutoff
                    otherTax.CarryForward = rcTax.CarryForward
                End If

                otherTax.Save()

            Next

        End If

        ' Reset here on every path, including when the wait cursor was never set.
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

        ' Once the rate passes validation, the result is always True, so OK closes the dialog.
        Return True

    End Function

    Private Sub btnCancel_Click() Handles btnCancel.Click

        Me.Close()

    End Sub

    Private Sub rdoAll_CheckedChanged() Handles rdoAll.CheckedChanged

        ' The per-field copy options only apply when "all" is selected.
        chkAllCalculation.Enabled = rdoAll.Checked
        chkAllRate.Enabled = rdoAll.Checked
        chkAllCutoff.Enabled = rdoAll.Checked

    End Sub

    Private Sub chkCutoff_CheckedChanged() Handles chkCutoff.CheckedChanged

        ' The cutoff amount and carry-forward only apply when a cutoff is used.
        lblCutoff.Enabled = chkCutoff.Checked
        txtCutoff.Enabled = chkCutoff.Checked
        chkCarryForward.Enabled = chkCutoff.Checked

    End Sub

    Private Sub btnHelp_Click() Handles btnHelp.Click

        ShowHelp()

    End Sub

    Private Sub frmRcTaxMod_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        ' Marking the event handled stops it from being passed on to parent controls, so only this
        ' dialog's topic opens.
        hlpevent.Handled = True
        ShowHelp()

    End Sub

    Private Sub ShowHelp()

        ' Taxes and deductions have separate topics. Any other kind shows no help.
        Select Case rcTax.TaxDed
            Case cEnum.TaxDeductionKind.Tax
                cGen.ShowHelpTopic(AppState.MainForm, "RcTaxMod")
            Case cEnum.TaxDeductionKind.Deduction
                cGen.ShowHelpTopic(AppState.MainForm, "RcDedMod")
        End Select

    End Sub

End Class
End Namespace
