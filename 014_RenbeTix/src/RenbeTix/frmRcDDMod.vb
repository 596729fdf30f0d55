' Shows one direct deposit entry for a recipient in a dialog and, when editing is allowed, lets
' the user change it. The constructor stores the entry and the edit flag, then Init fills the
' lists, loads the entry's values into the controls and sets which controls are enabled. OK checks
' that the routing and account numbers are not blank, writes every control's value back into rcdd
' and closes with DialogResult.OK. Cancel closes without writing anything. Validating handlers set
' ErrorProvider marks, and the TextChanged handlers clear them.
#Region "Imports"

Imports System.ComponentModel
Imports RenbeTix.Support
Imports Reports

#End Region

Namespace RenbeTix
Public Class frmRcDDMod

    ''' <summary>
    ''' Init reads rcdd and IsEdit, so both are assigned after InitializeComponent and before Init
    ''' is called.
    ''' </summary>
    Friend Sub New(ByVal strName As String, ByVal DirectDeposit As DirectDepositEntry, ByVal blnEdit As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        rcdd = DirectDeposit
        IsEdit = blnEdit
        txtRecipient.Text = strName
        Init()
    End Sub

    ''' <summary>
    ''' This entry is loaded into the controls by Init and written back by btnOK_Click.
    ''' </summary>
    Dim rcdd As DirectDepositEntry
    ''' <summary>
    ''' When False, every input and the OK button are disabled, so the dialog can only be viewed or
    ''' cancelled.
    ''' </summary>
    Dim IsEdit As Boolean
    ''' <summary>
    ''' Marks controls that failed a check. Each TextChanged handler clears its own control's mark.
    ''' </summary>
    Private WithEvents erp As New ErrorProvider

    Private Sub Init()
        Me.Left = AppState.MainForm.Left + 100
        Me.Top = AppState.MainForm.Top + 200

        ' Init and btnOK_Click convert directly between SelectedIndex and cEnum.DDCalculation, and
        ' the label handler treats index 0 as Amount. The order of these two items must therefore
        ' match that enum's values.
        cboCalculation.Items.Add("Amount")
        cboCalculation.Items.Add("Percentage of Net Pay")

        ' The combo shows each cListItem's Display value, while its Id holds the transaction code
        ' used for matching and saving.
        cboTransactionCode.DisplayMember = "Display"

        cboTransactionCode.Items.Add(New cListItem(cGen.DDTrasactionCodeAsString(cEnum.DDTransactionCode.CheckingCredit), cEnum.DDTransactionCode.CheckingCredit))
        cboTransactionCode.Items.Add(New cListItem(cGen.DDTrasactionCodeAsString(cEnum.DDTransactionCode.SavingsCredit), cEnum.DDTransactionCode.SavingsCredit))
        cboTransactionCode.Items.Add(New cListItem(cGen.DDTrasactionCodeAsString(cEnum.DDTransactionCode.LoanCredit), cEnum.DDTransactionCode.LoanCredit))
        cboTransactionCode.Items.Add(New cListItem(cGen.DDTrasactionCodeAsString(cEnum.DDTransactionCode.GLCredit), cEnum.DDTransactionCode.GLCredit))
        cboTransactionCode.Items.Add(New cListItem(cGen.DDTrasactionCodeAsString(cEnum.DDTransactionCode.CheckingDebit), cEnum.DDTransactionCode.CheckingDebit))
        cboTransactionCode.Items.Add(New cListItem(cGen.DDTrasactionCodeAsString(cEnum.DDTransactionCode.SavingsDebit), cEnum.DDTransactionCode.SavingsDebit))
        cboTransactionCode.Items.Add(New cListItem(cGen.DDTrasactionCodeAsString(cEnum.DDTransactionCode.LoanDebit), cEnum.DDTransactionCode.LoanDebit))
        cboTransactionCode.Items.Add(New cListItem(cGen.DDTrasactionCodeAsString(cEnum.DDTransactionCode.GLDebit), cEnum.DDTransactionCode.GLDebit))


        ' Offers every routing number already stored in aRcDD. A new number can still be typed,
        ' because OK reads cboBankACH.Text rather than the selected item.
        Dim cmd As New OleDb.OleDbCommand
        cmd.Connection = AppState.Company.Connection
        cmd.CommandText = "SELECT DISTINCT BankACH FROM aRcDD ORDER BY BankACH"
        Dim rdr As OleDb.OleDbDataReader = cmd.ExecuteReader
        Do While rdr.Read
            cboBankACH.Items.Add((CStr(rdr("BankACH"))))
        Loop
        rdr.Close()
        cboBankACH.Text = rcdd.BankACH
        txtAccount.Text = rcdd.Account
        cboCalculation.SelectedIndex = CInt(rcdd.Calculation)
        ' A Rate of -1 marks a balance deposit and is shown as BALANCE. Any other rate is shown
        ' with two decimals, so 12.5 appears as "12.50".
        If rcdd.Rate = -1 Then
            txtAmount.Text = "BALANCE"
        Else
            txtAmount.Text = Format(rcdd.Rate, "0.00")
        End If

        ' Searches the list for the stored code by Id. If no item matches, nothing is selected,
        ' and btnOK_Click then keeps the stored code.
        For i As Integer = 0 To cboTransactionCode.Items.Count - 1
            If CType(cboTransactionCode.Items(i), cListItem).Id = CInt(rcdd.TransactionCode) Then
                cboTransactionCode.SelectedIndex = i
                Exit For
            End If
        Next

        IncludeAccountBox.Checked = rcdd.IsActive

        ' Inputs are enabled only in edit mode with the entry included. For example, editing an
        ' inactive entry leaves only the checkbox and OK enabled.
        lblBankACH.Enabled = (IsEdit And IncludeAccountBox.Checked)
        cboBankACH.Enabled = (IsEdit And IncludeAccountBox.Checked)
        lblAccount.Enabled = (IsEdit And IncludeAccountBox.Checked)
        txtAccount.Enabled = (IsEdit And IncludeAccountBox.Checked)
        lblCalculation.Enabled = (IsEdit And IncludeAccountBox.Checked)
        cboCalculation.Enabled = (IsEdit And IncludeAccountBox.Checked)
        lblAmount.Enabled = (IsEdit And IncludeAccountBox.Checked)
        txtAmount.Enabled = (IsEdit And IncludeAccountBox.Checked)
        lblTransactionCode.Enabled = (IsEdit And IncludeAccountBox.Checked)
        cboTransactionCode.Enabled = (IsEdit And IncludeAccountBox.Checked)
        IncludeAccountBox.Enabled = IsEdit

        btnOK.Enabled = IsEdit
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        ' The checks run in order and stop at the first failure. Nothing is written into rcdd
        ' unless both fields are non-blank.
        If cboBankACH.Text.Trim() = "" Then
            erp.SetError(cboBankACH, "Blank Routing Number")
            MessageBox.Show("The bank routing number cannot be left blank.", "Blank Routing Number", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf txtAccount.Text.Trim = "" Then
            erp.SetError(txtAccount, "Blank Account Number")
            MessageBox.Show("The account number cannot be left blank.", "Blank Account Number", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else

            rcdd.BankACH = cboBankACH.Text
            rcdd.Account = txtAccount.Text
            rcdd.Calculation = CType(cboCalculation.SelectedIndex, cEnum.DDCalculation)

            ' Numeric text is saved as a decimal, and "balance" in any case, with surrounding
            ' spaces, becomes -1. Any other text saves 0. Typing "-1" is numeric and stores the
            ' same -1 as BALANCE.
            If IsNumeric(txtAmount.Text) Then
                rcdd.Rate = CDec(txtAmount.Text)
            ElseIf txtAmount.Text.ToUpper.Trim = "BALANCE" Then
                rcdd.Rate = -1
            Else
                rcdd.Rate = 0
            End If

            ' Init selects an item only when the stored code is in the list. With no item selected,
            ' the stored code is kept.
            If cboTransactionCode.SelectedItem IsNot Nothing Then
                rcdd.TransactionCode = CType(CType(cboTransactionCode.SelectedItem, cListItem).Id, cEnum.DDTransactionCode)
            End If
            ' The values of fields disabled by an unchecked box are still written back as they
            ' stand.
            rcdd.IsActive = IncludeAccountBox.Checked
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Any_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboTransactionCode.KeyPress, IncludeAccountBox.KeyPress, txtAmount.KeyPress, cboBankACH.KeyPress, cboCalculation.KeyPress, txtAccount.KeyPress
        ' Character 13 is Enter. When the user's setting is on, Enter moves focus like Tab, and
        ' Handled stops the control from also processing the key.
        If Convert.ToInt32(e.KeyChar) = CType(13, Int32) And AppState.User.Setting_TabOnEnter Then
            cGen.SendTab()
            e.Handled = True

        End If
    End Sub

    ''' <summary>
    ''' Setting Cancel keeps focus on the routing box until cGen.IsValid accepts the text as an ACH
    ''' value.
    ''' </summary>
    Private Sub cbo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboBankACH.Validating
        Dim strBank As String
        strBank = cboBankACH.Text

        If Not cGen.IsValid(strBank, cEnum.ValidateDataType.ACH, True) Then
            e.Cancel = True
            erp.SetError(cboBankACH, "Invalid Bank Routing Number")
            MessageBox.Show("The bank routing number is invalid", "Invalid Bank Routing Number", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)


        End If

    End Sub

    Private Sub cboCalculation_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboCalculation.SelectedIndexChanged
        ' Index 0 is Amount, and every other index is labelled as a percent.
        If cboCalculation.SelectedIndex = 0 Then
            lblAmount.Text = "Amount:"
        Else
            lblAmount.Text = "Percent:"
        End If
    End Sub

    Private Sub cboBankACH_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboBankACH.TextChanged
        Me.erp.SetError(cboBankACH, "")
    End Sub

    Private Sub txtAmount_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles txtAmount.Validating
        If IsNumeric(txtAmount.Text) Then
            ' Only numbers below -1 are rejected, so -1 and, for example, -0.5 pass. Non-numeric
            ' text such as BALANCE is not checked here and is handled in btnOK_Click.
            If CDec(txtAmount.Text) < -1 Then
                e.Cancel = True
                Me.erp.SetError(txtAmount, "Invalid Amount or Percentage")
                MessageBox.Show("The amount or percent of net pay must be greater than zero", "Invalid Amount or Percentage")
            End If
        End If
    End Sub

    Private Sub txtAmount_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtAmount.TextChanged
        Me.erp.SetError(txtAmount, "")
    End Sub

    Private Sub txtAccount_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtAccount.TextChanged
        Me.erp.SetError(txtAccount, "")
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelp.Click
        Help()
    End Sub

    ''' <summary>
    ''' Handled stops the default F1 handling, so the same topic opens as from the Help button.
    ''' </summary>
    Private Sub Help_HelpRequested(ByVal sender As Object, ByVal hlpevent As HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        Help()
    End Sub
    Private Sub Help()
        cGen.ShowHelpTopic(AppState.MainForm, "RcDDMod")
    End Sub


    ''' <summary>
    ''' Uses the same enable rule as Init when the box is toggled. The checkbox itself and OK depend
    ''' only on IsEdit, so they are left unchanged here.
    ''' </summary>
    Private Sub IncludeAccountBox_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles IncludeAccountBox.CheckedChanged
        lblBankACH.Enabled = (IsEdit And IncludeAccountBox.Checked)
        cboBankACH.Enabled = (IsEdit And IncludeAccountBox.Checked)
        lblAccount.Enabled = (IsEdit And IncludeAccountBox.Checked)
        txtAccount.Enabled = (IsEdit And IncludeAccountBox.Checked)
        lblCalculation.Enabled = (IsEdit And IncludeAccountBox.Checked)
        cboCalculation.Enabled = (IsEdit And IncludeAccountBox.Checked)
        lblAmount.Enabled = (IsEdit And IncludeAccountBox.Checked)
        txtAmount.Enabled = (IsEdit And IncludeAccountBox.Checked)
        lblTransactionCode.Enabled = (IsEdit And IncludeAccountBox.Checked)
        cboTransactionCode.Enabled = (IsEdit And IncludeAccountBox.Checked)

    End Sub
End Class
End Namespace
