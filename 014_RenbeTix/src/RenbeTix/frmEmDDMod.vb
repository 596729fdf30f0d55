' A modal dialog for viewing or editing one direct-deposit record. The constructor stores the
' record and an edit flag, then Init_Custom fills the combos and copies the record's values into
' the controls. The combos are the fixed calculation choices, the transaction codes, and the
' distinct routing numbers read from aEmDD over the company connection. btnOK_Click rejects a
' blank routing or account number, writes every control back into the same record object, sets
' DialogResult to OK and closes. Cancel closes without touching the record. Inputs are enabled
' only when editing is allowed and Active is checked, a rule applied at load and on every check
' change.
#Region " Imports "

Imports System.Data.OleDb

#End Region

Namespace RenbeTix
Public Class frmEmDDMod

#Region " Private Variables "

    ''' <summary>
    ''' The caller's record is edited in place, so the caller sees the new values after OK without
    ''' any copy being returned.
    ''' </summary>
    Private m_EmDD As Reports.DirectDepositRecord
    ''' <summary>
    ''' When False, every input, the Active box and OK stay disabled, leaving only Cancel and Help
    ''' usable.
    ''' </summary>
    Private m_CanModify As Boolean
    ''' <summary>
    ''' One provider serves all fields: validation and the OK checks set a mark, and each field's
    ''' TextChanged handler clears it.
    ''' </summary>
    Private WithEvents erp As System.Windows.Forms.ErrorProvider = New System.Windows.Forms.ErrorProvider

#End Region

#Region " Init "

    ''' <summary>
    ''' m_EmDD and m_CanModify must be set before Init_Custom runs, because it reads both.
    ''' </summary>
    Friend Sub New(ByVal EmployeeName As String, ByVal EMDD As Reports.DirectDepositRecord, ByVal CanModify As Boolean)

        MyBase.New()
        InitializeComponent()

        m_EmDD = EMDD
        m_CanModify = CanModify

        txtEmployee.Text = EmployeeName

        Init_Custom()

    End Sub

    Private Sub Init_Custom()

        Dim dbcmd As OleDbCommand
        Dim dbread As OleDbDataReader

        'position the form
        Me.Left = Reports.AppState.MainForm.Left + 100
        ' The dialog opens offset 100 pixels right and 200 down from the main form's corner.
        Me.Top = Reports.AppState.MainForm.Top + 200

        'fill calculation combo
        cboCalculation.Items.Add("Amount")
        ' The order matters: SelectedIndex is cast straight to and from DDCalculation, and the
        ' label handler treats index 0 as an amount, so reordering would change stored values.
        cboCalculation.Items.Add("Percentage of Net Pay")

        'fill transaction code combo
        cboTransactionCode.DisplayMember = "Display"
        ' Each item pairs display text with the code itself, and btnOK_Click reads the code back
        ' through Id.
        cboTransactionCode.Items.Add(New cListItem(Support.cGen.DDTrasactionCodeAsString(Support.cEnum.DDTransactionCode.ChkSavingsEnrollOnlyAuthenticAcctNo), Support.cEnum.DDTransactionCode.ChkSavingsEnrollOnlyAuthenticAcctNo))
        cboTransactionCode.Items.Add(New cListItem(Support.cGen.DDTrasactionCodeAsString(Support.cEnum.DDTransactionCode.ChkSavingsPrenoteNonEnrollmentCheck), Support.cEnum.DDTransactionCode.ChkSavingsPrenoteNonEnrollmentCheck))
        cboTransactionCode.Items.Add(New cListItem(Support.cGen.DDTrasactionCodeAsString(Support.cEnum.DDTransactionCode.ChkSavingsPayrollSavings), Support.cEnum.DDTransactionCode.ChkSavingsPayrollSavings))
        cboTransactionCode.Items.Add(New cListItem(Support.cGen.DDTrasactionCodeAsString(Support.cEnum.DDTransactionCode.ChkSavingsPayrollCheckingsCredit), Support.cEnum.DDTransactionCode.ChkSavingsPayrollCheckingsCredit))
        cboTransactionCode.Items.Add(New cListItem(Support.cGen.DDTrasactionCodeAsString(Support.cEnum.DDTransactionCode.PayrollCheckingsCreditReversal), Support.cEnum.DDTransactionCode.PayrollCheckingsCreditReversal))
        cboTransactionCode.Items.Add(New cListItem(Support.cGen.DDTrasactionCodeAsString(Support.cEnum.DDTransactionCode.PayrollCheckingsCreditReversalPrenote), Support.cEnum.DDTransactionCode.PayrollCheckingsCreditReversalPrenote))
        cboTransactionCode.Items.Add(New cListItem(Support.cGen.DDTrasactionCodeAsString(Support.cEnum.DDTransactionCode.Reserved), Support.cEnum.DDTransactionCode.Reserved))
        cboTransactionCode.Items.Add(New cListItem(Support.cGen.DDTrasactionCodeAsString(Support.cEnum.DDTransactionCode.ReservedReversal), Support.cEnum.DDTransactionCode.ReservedReversal))

        'fill the bank ach combo with a unique listing of bankach found in aemdd
        dbcmd = New OleDbCommand
        ' The command does not open the connection, so the shared company connection must already
        ' be open, as OleDb requires.
        dbcmd.Connection = Reports.AppState.Company.Connection
        dbcmd.CommandText = "SELECT DISTINCT BankACH FROM aEmDD ORDER BY BankACH"

        dbread = dbcmd.ExecuteReader()
        While dbread.Read()
            cboBankACH.Items.Add(CStr(dbread.Item("BankACH")))
        End While
        dbread.Close()

        ' The routing number is assigned through Text rather than by choosing an item.
        cboBankACH.Text = m_EmDD.BankACH
        txtAccount.Text = m_EmDD.Account
        ' The stored calculation becomes the combo index, matching the two entries added above.
        cboCalculation.SelectedIndex = CInt(m_EmDD.Calculation)

        ' A rate of -1 means the remaining balance and shows as BALANCE; any other rate shows with
        ' two decimals, so 12.5 appears as 12.50.
        If m_EmDD.Rate = -1 Then
            txtAmount.Text = "BALANCE"
        Else
            txtAmount.Text = Format(m_EmDD.Rate, "0.00")
        End If

        ' A linear search finds the item whose Id equals the stored code; if none matches, no item
        ' is selected.
        For i As Integer = 0 To cboTransactionCode.Items.Count - 1
            If CType(cboTransactionCode.Items(i), cListItem).Id = CInt(m_EmDD.TransactionCode) Then
                cboTransactionCode.SelectedIndex = i
                Exit For
            End If
        Next

        ActiveCheckBox.Checked = m_EmDD.IsActive

        ' Inputs need both permission and an active record; with CanModify True but the record
        ' inactive, all of them are disabled.
        lblBankACH.Enabled = m_CanModify And ActiveCheckBox.Checked
        cboBankACH.Enabled = m_CanModify And ActiveCheckBox.Checked
        lblAccount.Enabled = m_CanModify And ActiveCheckBox.Checked
        txtAccount.Enabled = m_CanModify And ActiveCheckBox.Checked
        lblCalculation.Enabled = m_CanModify And ActiveCheckBox.Checked
        cboCalculation.Enabled = m_CanModify And ActiveCheckBox.Checked
        lblAmount.Enabled = m_CanModify And ActiveCheckBox.Checked
        txtAmount.Enabled = m_CanModify And ActiveCheckBox.Checked
        lblTransactionCode.Enabled = m_CanModify And ActiveCheckBox.Checked
        cboTransactionCode.Enabled = m_CanModify And ActiveCheckBox.Checked

        ' The Active box and OK depend only on permission, so an inactive record can still be
        ' reactivated.
        ActiveCheckBox.Enabled = m_CanModify
        btnOK.Enabled = m_CanModify

    End Sub

#End Region

#Region " Button Events "

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click

        ' Trim makes an all-space value count as blank. These checks run even when the fields are
        ' disabled, so an inactive record still needs both values.
        If cboBankACH.Text.Trim = "" Then
            erp.SetError(cboBankACH, "Blank Routing Number")
            MessageBox.Show("The bank routing number cannot be left blank.", "Blank Routing Number", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If txtAccount.Text.Trim = "" Then
            erp.SetError(txtAccount, "Blank Account Number")
            MessageBox.Show("The account number cannot be left blank.", "Blank Account Number", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        'update the em dd object
        m_EmDD.BankACH = cboBankACH.Text
        ' The text is stored as typed, without the Trim used in the blank checks.
        m_EmDD.Account = txtAccount.Text
        m_EmDD.Calculation = CType(cboCalculation.SelectedIndex, Support.cEnum.DDCalculation)

        ' The rate is parsed as follows: numeric text is stored as is, "balance" in any case or
        ' padding becomes -1, and anything else becomes 0. Typing -1 has the same effect as
        ' BALANCE.
        If IsNumeric(txtAmount.Text) Then
            m_EmDD.Rate = CDec(txtAmount.Text)
        Else
            If txtAmount.Text.ToUpper.Trim = "BALANCE" Then
                m_EmDD.Rate = -1
            Else
                m_EmDD.Rate = 0
            End If
        End If

        ' Init_Custom selects an item only when the stored code is in the list. With no item
        ' selected, the stored code is kept.
        If cboTransactionCode.SelectedItem IsNot Nothing Then
            m_EmDD.TransactionCode = CType(CType(cboTransactionCode.SelectedItem, cListItem).Id, Support.cEnum.DDTransactionCode)
        End If
        ' IsActive is saved even when unchecked, so the other fields are kept but the record is
        ' marked inactive.
        m_EmDD.IsActive = ActiveCheckBox.Checked

        'set dialogresult to ok and close the form
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click

        ' The record is left unchanged, so the caller can rely on it being untouched after Cancel.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

#End Region

#Region " ----- Key Press Events ----- "

    ''' <summary>
    ''' Char 13 is Enter. Only when the user's setting is on is it turned into a Tab, and it is
    ''' marked handled so the control does not also act on it.
    ''' </summary>
    Private Sub Enter_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles _
        cboCalculation.KeyPress, _
        ActiveCheckBox.KeyPress, _
        cboBankACH.KeyPress, _
        txtAccount.KeyPress, _
        txtAmount.KeyPress, _
        cboTransactionCode.KeyPress

        If Convert.ToInt32(e.KeyChar) = 13 And Reports.AppState.User.Setting_TabOnEnter Then
            Support.cGen.SendTab()
            e.Handled = True
        End If

    End Sub

#End Region

#Region " Validating "

    ''' <summary>
    ''' Setting Cancel keeps focus in the routing combo until the value passes IsValid; btnOK_Click
    ''' checks only for blank.
    ''' </summary>
    Private Sub cboBankACH_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboBankACH.Validating

        If Not Support.cGen.IsValid(cboBankACH.Text, Support.cEnum.ValidateDataType.Bank_ACH, True) Then
            e.Cancel = True
            erp.SetError(cboBankACH, "Invalid Bank Routing Number")
            MessageBox.Show("The bank routing number is invalid", "Invalid Bank Routing Number", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

    End Sub

#End Region

#Region " Text Changed "

    ''' <summary>
    ''' Any index other than 0, including -1 with nothing selected, shows the Percent label.
    ''' </summary>
    Private Sub cboCalculation_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCalculation.SelectedIndexChanged

        'set the correct label based on combo value
        If cboCalculation.SelectedIndex = 0 Then
            lblAmount.Text = "Amount:"
        Else
            lblAmount.Text = "Percent:"
        End If

    End Sub

    ''' <summary>
    ''' Typing clears the mark left by validation or the blank check.
    ''' </summary>
    Private Sub cboBankACH_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBankACH.TextChanged
        erp.SetError(cboBankACH, "")
    End Sub

    Private Sub txtAmount_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAmount.Validating

        ' Only numeric values below -1 are rejected, so -2 fails while -1, the balance value,
        ' passes. Non-numeric text passes here and is resolved to -1 or 0 in btnOK_Click.
        If IsNumeric(txtAmount.Text) Then
            If CDec(txtAmount.Text) < -1 Then
                e.Cancel = True
                erp.SetError(txtAmount, "Invalid Amount or Percentage")
                MessageBox.Show("The amount or percent of net pay must be greater than zero", "Invalid Amount or Percentage")
                Exit Sub
            End If
        End If

    End Sub

    Private Sub txtAmount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmount.TextChanged
        erp.SetError(txtAmount, "")
    End Sub

    Private Sub txtAccount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAccount.TextChanged
        erp.SetError(txtAccount, "")
    End Sub

#End Region

#Region " Help "

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Help_Custom()
    End Sub

    ''' <summary>
    ''' Marking the request handled stops the F1 help request from also reaching parent controls.
    ''' </summary>
    Private Sub frmEmDDMod_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested

        hlpevent.Handled = True
        Help_Custom()

    End Sub

    ''' <summary>
    ''' The button and F1 open the same help topic, anchored to the main form.
    ''' </summary>
    Private Sub Help_Custom()

        Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "EmDDMod")

    End Sub

#End Region

#Region " Check Changed "

    ''' <summary>
    ''' This repeats the enable rule from Init_Custom, so the two blocks must be kept in step.
    ''' </summary>
    Private Sub ActiveCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ActiveCheckBox.CheckedChanged

        lblBankACH.Enabled = m_CanModify And ActiveCheckBox.Checked
        cboBankACH.Enabled = m_CanModify And ActiveCheckBox.Checked
        lblAccount.Enabled = m_CanModify And ActiveCheckBox.Checked
        txtAccount.Enabled = m_CanModify And ActiveCheckBox.Checked
        lblCalculation.Enabled = m_CanModify And ActiveCheckBox.Checked
        cboCalculation.Enabled = m_CanModify And ActiveCheckBox.Checked
        lblAmount.Enabled = m_CanModify And ActiveCheckBox.Checked
        txtAmount.Enabled = m_CanModify And ActiveCheckBox.Checked
        lblTransactionCode.Enabled = m_CanModify And ActiveCheckBox.Checked
        cboTransactionCode.Enabled = m_CanModify And ActiveCheckBox.Checked

    End Sub

#End Region

End Class
End Namespace
