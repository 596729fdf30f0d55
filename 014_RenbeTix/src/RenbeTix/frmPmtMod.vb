' Lets the user edit one tax deposit or deduction payment: its apply period, payment date, check,
' direct deposit or EFTPS details, and its line-item amounts in a grid. The form gets its payment
' object from the caller and redraws from it each time the form is activated: mShowData sets up
' the header controls and then mShowGrid rebuilds the rows and totals. Grid edits are written
' straight back to the matching line items through a hidden index column. OK, Print Check and
' EFTPS Batch all save through mUpdateData first. Print Check also pushes this form onto
' AppState.FormStack so the check number can be reloaded when the form is shown again.
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports Reports

Namespace RenbeTix
Public Class frmPmtMod

    ''' <summary>
    ''' Payment being edited. Its fields and its LineAL items are changed in place, and it is
    ''' written out only by Save in mUpdateData.
    ''' </summary>
    Private m_clsPmt As TaxDeposit
    ''' <summary>
    ''' Set after a check form has been opened on saved data. It makes Cancel return OK and makes
    ''' VisibleChanged reload the check number.
    ''' </summary>
    Private m_CkPrinted As Boolean
    ''' <summary>
    ''' Only adds a warning line to the COBRA prompt. It does not stop the credit from being
    ''' subtracted again.
    ''' </summary>
    Private m_COBRACreditAdjusted As Boolean = False

    Friend Sub New(ByVal Pmt As TaxDeposit)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The form becomes an MDI child of the main form. No data is shown here; that waits for
        ' Activated.
        MdiParent = AppState.MainForm

        m_clsPmt = Pmt

    End Sub

#Region " Form Event Handlers "

    ''' <summary>
    ''' Pops AppState.FormStack on every close, whether or not this form pushed itself onto it.
    ''' </summary>
    Private Sub frmPmtMod_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        'Pop form off of stack
        AppState.FormStack.Pop()
    End Sub

    ''' <summary>
    ''' Activated fires each time the form regains focus, including after the check or liability
    ''' forms. The grid and controls are therefore rebuilt from m_clsPmt each time, so edits must
    ''' already be stored in the object by then.
    ''' </summary>
    Private Sub frmPmtMod_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        'Show data
        mShowData()
    End Sub

    Private Sub frmPmtMod_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Set permissions
        'Disable controls once form is loaded and sequencing through controls
        If AppState.Permissions.Checked(cEnum.UserPermission.ModifyDeposits) = False Then
            lblApply.Enabled = False
            cboQuarter.Enabled = False
            cboMonth.Enabled = False
            lblDate.Enabled = False
            PaymentDatePicker.Enabled = False
            lblCheckNumber.Enabled = False
            txtCheckNumber.Enabled = False
            chkCkCleared.Enabled = False
            LineGrid.Enabled = False
            btnOK.Enabled = False
            lblDDAccount.Enabled = False
            txtDDAccount.Enabled = False
            chkDDCleared.Enabled = False
        End If
    End Sub

#End Region

#Region " Show data "
    Private Sub mShowData()
        ' Fed makes both the COBRA and EFTPS batch buttons visible. State sets only the EFTPS
        ' batch button visible. Any other anchor hides both.
        Select Case m_clsPmt.Anchor
            Case DpoAnchor.Fed, DpoAnchor.State
                If m_clsPmt.Anchor = DpoAnchor.Fed Then
                    btnCOBRA.Visible = True
                End If
                btnEFTPSBatch.Visible = True
            Case Else
                btnCOBRA.Visible = False
                btnEFTPSBatch.Visible = False
        End Select

        'Create grid
        LineGrid.Column(0).Alignment = Drawing.ContentAlignment.MiddleLeft
        LineGrid.Column(0).Text = "Line Item"
        ' Widths are fractions of the grid width, 0.6875 and 0.25. For example, a 400-pixel grid
        ' gives columns of 275 and 100. Column 2 is filled in mShowGrid with the row index.
        LineGrid.Column(0).Width = 0.6875 * LineGrid.Width

        LineGrid.Column(1).Alignment = Drawing.ContentAlignment.MiddleRight
        LineGrid.Column(1).Text = "Amount"
        LineGrid.Column(1).Width = 0.25 * LineGrid.Width

        LineGrid.ColumnCalc()
        LineGrid.Refresh()

        If m_clsPmt.TaxDed = TaxDeductionKind.Tax Then
            Text = " Tax Deposit"
            lblTitle.Text = "Deposit Type:"
        Else
            Text = " Deduction Payment"
            lblTitle.Text = "Payment Type:"
        End If

        'Show data
        txtTitle.Text = m_clsPmt.Title
        cboQuarter.SelectedIndex = m_clsPmt.QuarterApply
        ' MonthApply is 1-based while the combo index is 0-based, so the month is shifted by one
        ' here and shifted back in mUpdateData. QuarterApply maps directly to the index.
        cboMonth.SelectedIndex = m_clsPmt.MonthApply - 1
        PaymentDatePicker.Value = m_clsPmt.DateOfPayment

        ' A check number of -1 means there is no check. It is shown as "None", and mUpdateData
        ' turns any non-numeric text back into -1.
        If m_clsPmt.CheckNumber = -1 Then
            txtCheckNumber.Text = "None"
        Else
            txtCheckNumber.Text = m_clsPmt.CheckNumber
        End If

        chkCkCleared.Checked = m_clsPmt.Cleared

        ' Direct deposit takes precedence over EFTPS. In either case the check controls are hidden
        ' and the DD controls are moved into their place. chkDDCleared then stands for DDCleared
        ' or for EFTPSCleared.
        If m_clsPmt.DDIsActive Then
            'Disable checking cleared for checks if there is a direct deposit to be paid.
            chkCkCleared.Checked = False
            lblCheckNumber.Visible = False
            txtCheckNumber.Visible = False
            chkCkCleared.Visible = False

            'Realign controls to make room at top for direct deposit info
            lblDDAccount.Location = lblCheckNumber.Location
            lblDDAccount.Visible = True
            txtDDAccount.Location = txtCheckNumber.Location
            txtDDAccount.Visible = True
            txtDDAccount.Text = m_clsPmt.DDAccount
            chkDDCleared.Location = chkCkCleared.Location
            chkDDCleared.Visible = True
            chkDDCleared.Checked = m_clsPmt.DDCleared

        ElseIf m_clsPmt.EFTPSIsActive Then
            'If there exists an EFTPS database, subsitute EFTPS for DD Checking
            chkCkCleared.Checked = False
            lblCheckNumber.Visible = False
            txtCheckNumber.Visible = False
            chkCkCleared.Visible = False

            'Realign controls to make room at top for direct deposit info
            lblDDAccount.Location = lblCheckNumber.Location
            ' The DD label and text box are reused for the EFTPS reference. The text box is made
            ' editable because mUpdateData saves its text into EFTPSNumber.
            lblDDAccount.Text = "EFTPS Ref:"
            lblDDAccount.Visible = True
            txtDDAccount.Location = txtCheckNumber.Location
            txtDDAccount.Visible = True
            txtDDAccount.Text = m_clsPmt.EFTPSNumber
            txtDDAccount.ReadOnly = False
            chkDDCleared.Location = chkCkCleared.Location
            chkDDCleared.Visible = True
            chkDDCleared.Checked = m_clsPmt.EFTPSCleared
        End If

        mShowGrid()
    End Sub

    Private Sub mShowGrid()

        ' Starts at -1 so the first item lands on row 0. The grid gets one more row per item.
        Dim i As Integer = -1
        Dim EntryItem As PaymentLine
        Dim PaymentAmount As Decimal
        Dim ApplyAmount As Decimal

        'Enable cobra update button only if there is a credit for COBRA.
        btnCOBRA.Enabled = False

        'Show grid rows from collection
        For Each EntryItem In m_clsPmt.LineAL
            i += 1
            LineGrid.Rows = i + 1
            LineGrid.Row(i).Cell(0).Text = EntryItem.Title
            LineGrid.Row(i).Cell(1).Text = Format(EntryItem.Amount, "0.00")
            LineGrid.Row(i).Cell(1).EditStatus = cEnum.EditStatus.Editable
            ' The same index goes into hidden column 2 and into EntryItem.Index. EditComplete and
            ' mUpdateData use it to find the item behind a row.
            LineGrid.Row(i).Cell(2).Text = i

            'Set index property to correspond with the grid row index
            'This will link rows in the grid to items in the collection during edits.
            EntryItem.Index = i

            'Accumuate total payment and subtotal amounts
            If EntryItem.ApplyToLiability Then
                ApplyAmount += EntryItem.Amount
            End If
            If EntryItem.IsRefund = False Then
                PaymentAmount += EntryItem.Amount
            End If

            ' The COBRA button is cleared at the start of every refresh and enabled only while a
            ' nonzero AdjFedCOBRA line exists.
            If EntryItem.Anchor = DpoLineAnchor.AdjFedCOBRA And EntryItem.Amount <> 0 Then
                btnCOBRA.Enabled = True
            End If
        Next
        LineGrid.Refresh()

        'Show deposit totals
        txtPaymentAmount.Text = Format(PaymentAmount, "0.00")
        txtApplyAmount.Text = Format(ApplyAmount, "0.00")

    End Sub
#End Region

#Region " Cancel "
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' If a check was printed, the payment was already saved, so Cancel still reports OK to the
        ' caller.
        If m_CkPrinted Then
            'Return OK flag
            DialogResult = DialogResult.OK
        Else
            DialogResult = DialogResult.Cancel
        End If
        'Close form
        Close()

    End Sub
#End Region

#Region "Grid edit complete"
    Private Sub LineGrid_EditComplete(ByVal Row As Integer, ByVal Col As Integer) Handles LineGrid.EditComplete
        'Get row cell containing item index
        Dim Index As Integer = LineGrid.Row(Row).Cell(2).Text
        Dim PmtLineItem As PaymentLine

        'Copy edited values back to collection
        For Each PmtLineItem In m_clsPmt.LineAL
            If PmtLineItem.Index = Index Then
                If IsNumeric(LineGrid.Row(Row).Cell(1).Text) Then
                    PmtLineItem.Amount = CDec(LineGrid.Row(Row).Cell(1).Text)
                Else
                    PmtLineItem.Amount = 0
                End If
            End If
        Next

        'Calculate totals and show grid
        mShowGrid()
    End Sub
#End Region

#Region " OK "
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The dialog closes with OK only if mUpdateData returns True after saving.
        If mUpdateData() Then
            DialogResult = DialogResult.OK
            Close()
        End If
    End Sub
#End Region

#Region " Update data "
    ''' <summary>
    ''' Copies the form into m_clsPmt, saves it, and records its Id in clsPMain.IdSelected. The
    ''' payment amount must be set before the DD and EFTPS amounts, because they are copied from it.
    ''' </summary>
    Private Function mUpdateData() As Boolean
        'Update collection item from form data
        m_clsPmt.QuarterApply = cboQuarter.SelectedIndex
        m_clsPmt.MonthApply = cboMonth.SelectedIndex + 1
        m_clsPmt.DateOfPayment = PaymentDatePicker.Value
        ' Non-numeric text such as "None" is stored as -1.
        If IsNumeric(txtCheckNumber.Text) Then
            m_clsPmt.CheckNumber = txtCheckNumber.Text
        Else
            m_clsPmt.CheckNumber = -1
        End If
        m_clsPmt.Cleared = chkCkCleared.Checked

        If m_clsPmt.DDIsActive Then
            m_clsPmt.DDCleared = chkDDCleared.Checked
        ElseIf m_clsPmt.EFTPSIsActive Then
            m_clsPmt.EFTPSCleared = chkDDCleared.Checked
        End If

        'Set payment amount and apply amounts
        m_clsPmt.PaymentAmount = txtPaymentAmount.Text
        m_clsPmt.ApplyAmount = txtApplyAmount.Text

        'Now that pmtamount is set, set DD AmountCredit and Debit
        If m_clsPmt.DDIsActive Then
            ' Prenote transaction codes carry a zero DD amount. All other codes carry the full
            ' payment amount.
            If m_clsPmt.DDTransactionCode = DDTransactionCode.Prenote_Checking_23 Or _
               m_clsPmt.DDTransactionCode = DDTransactionCode.Prenote_Savings_33 Or _
               m_clsPmt.DDTransactionCode = DDTransactionCode.Prenote_GeneralLedger_48 Or _
               m_clsPmt.DDTransactionCode = DDTransactionCode.Prenote_Loan_53 Then
                m_clsPmt.DDAmount = 0
            Else
                m_clsPmt.DDAmount = m_clsPmt.PaymentAmount
            End If
        ElseIf m_clsPmt.EFTPSIsActive Then
            m_clsPmt.EFTPSAmount = m_clsPmt.PaymentAmount
            m_clsPmt.EFTPSNumber = txtDDAccount.Text
        End If

        'Update collection items from grid rows
        Dim Row As Integer
        Dim Index As Integer
        Dim PmtLineItem As PaymentLine

        ' Re-applies each row's amount cell to its item, using the same index mapping as
        ' EditComplete.
        For Row = 0 To LineGrid.Rows - 1
            'Get row object being examined
            Index = LineGrid.Row(Row).Cell(2).Text

            'Find matching collection item
            For Each PmtLineItem In m_clsPmt.LineAL
                If PmtLineItem.Index = Index Then
                    PmtLineItem.Amount = CDec(LineGrid.Row(Row).Cell(1).Text)
                End If
            Next
        Next

        m_clsPmt.Save()

        'Update collection
        clsPMain.IdSelected = m_clsPmt.Id

        Return True

    End Function
#End Region


#Region "Keypress"
    Private Sub cbo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboQuarter.KeyPress, cboMonth.KeyPress, PaymentDatePicker.KeyPress
        'If setting `TabOnEnter' enabled then handle key press
        If Convert.ToInt32(e.KeyChar) = 13 And AppState.User.Setting_TabOnEnter Then
            cGen.SendTab()
            e.Handled = True
        End If
    End Sub
#End Region

#Region " Set quarter or month items "
    Private Sub cboQuarter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboQuarter.SelectedIndexChanged
        Dim Quarter As Integer
        Dim Month As Integer

        Quarter = cboQuarter.SelectedIndex
        Month = cboMonth.SelectedIndex + 1

        ' If the current month falls outside the newly chosen quarter, the month jumps to the
        ' quarter's first month. For example, quarter index 2 selects month index 6.
        If Not cGen.IsMonthInQuarter(Month, Quarter) Then
            cboMonth.SelectedIndex = Quarter * 3
        End If
    End Sub

    Private Sub cboMonth_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMonth.SelectedIndexChanged
        ' Maps month index to quarter index. For example, index 7 / 3 = 2.33, and Int gives 2. The
        ' two handlers trigger each other, but the quarter derived here always matches the quarter
        ' that set the month, so the cycle stops.
        cboQuarter.SelectedIndex = Int(cboMonth.SelectedIndex / 3)
    End Sub
#End Region

#Region " Print check "
    Private Sub btnCheck_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCheck.Click

        ' The permission is checked before anything is saved.
        If Not AppState.Permissions.Checked(cEnum.UserPermission.PrintChecks) Then
            Dim msg As String = "You don't have permission to print this check.  Check with your system administrator."
            MessageBox.Show(msg, "No Permission", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Exit Sub
        End If

        ' The payment is saved before the check form opens, so that form works on the current
        ' data. Pushing this form and setting m_CkPrinted lets VisibleChanged refresh the form
        ' when it is shown again.
        If mUpdateData() Then
            Dim frm As CheckSelectionForm
            Dim Family As cEnum.CkFamily

            If m_clsPmt.TaxDed = TaxDeductionKind.Tax Then
                Family = cEnum.CkFamily.Tax
            Else
                Family = cEnum.CkFamily.DedPay
            End If

            'Show form
            frm = New CheckSelectionForm(Family, m_clsPmt.Id)
            frm.Show()

            AppState.FormStack.Push(Me)

            'Check form has been printed
            m_CkPrinted = True
        End If

    End Sub

    ''' <summary>
    ''' Runs on each show after a check form was opened. It reloads CheckNumber for this Id from
    ''' aPmt, because check printing may have assigned one, and it relabels Cancel as Close.
    ''' </summary>
    Private Sub frmPmtMod_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        'On return from check form call (e.g. check printed) refresh data
        If Not Me.Visible Then Exit Sub
        'Check form not been printed
        If Not m_CkPrinted Then Exit Sub

        Dim cmd As New OleDb.OleDbCommand

        'Get check number of record
        cmd.CommandText = "SELECT CheckNumber FROM aPmt WHERE Id = ?"
        cmd.Parameters.AddWithValue("Id", m_clsPmt.Id)
        cmd.Connection = AppState.Company.Connection
        m_clsPmt.CheckNumber = CInt(cmd.ExecuteScalar)

        'Update form
        If m_clsPmt.CheckNumber = -1 Then
            txtCheckNumber.Text = "None"
        Else
            txtCheckNumber.Text = m_clsPmt.CheckNumber
        End If
        btnCancel.Text = "Close"
    End Sub
#End Region

#Region " Check liability "
    Private Sub btnLiability_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLiability.Click
        Dim Pt As Point
        Dim frm As frmPmtLiability

        ' Places the liability dialog 50 and 40 pixels in from this form's position plus the main
        ' form's position. On OK the grid is redrawn from the line items the dialog received.
        Pt.X = AppState.MainForm.Left + Me.Left + 50
        Pt.Y = AppState.MainForm.Top + Me.Top + 40
        frm = New frmPmtLiability(m_clsPmt, Pt)
        If frm.ShowDialog = DialogResult.OK Then
            'Update grid
            mShowGrid()
        End If
    End Sub
#End Region

#Region "Adjust for COBRA credit"
    Private Sub btnCOBRA_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCOBRA.Click
        Dim msg As String
        Dim COBRACredit As Decimal
        Dim COBRALine As PaymentLine
        Dim FedTaxLine As PaymentLine
        Dim MedLine As PaymentLine
        Dim SsLine As PaymentLine
        Dim FedTaxAmount As Decimal
        Dim SsAmount As Decimal
        Dim MedAmount As Decimal

        msg = "You have entered a credit amount for COBRA Assistance." & vbCrLf & vbCrLf
        msg &= "Would you like to reduce the amounts to be deposited for Federal Income Tax, " & vbCrLf
        msg &= "Social Security, and/or Medicare by the amount of the COBRA credit?" & vbCrLf
        ' Repeating the adjustment is allowed. A second Yes subtracts the COBRA credit again from
        ' the already reduced amounts.
        If m_COBRACreditAdjusted Then
            msg &= vbCrLf & "(You have already done this at least once.)"
        End If
        If MessageBox.Show(msg, "COBRA Assistance Adjustment", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            'Reduce tax entries by COBRA credit amount.  Start with FIT, then SS,
            'then Medicare.
            'Get COBRA credit amount
            For Each COBRALine In m_clsPmt.LineAL
                If COBRALine.Anchor = DpoLineAnchor.AdjFedCOBRA Then
                    COBRACredit = COBRALine.Amount
                    Exit For
                End If
            Next

            'Deduct amount from FIT
            If COBRACredit > 0 Then
                For Each FedTaxLine In m_clsPmt.LineAL
                    If FedTaxLine.Anchor = DpoLineAnchor.FIT Then
                        'Get FIT amount
                        FedTaxAmount = FedTaxLine.Amount
                        If FedTaxAmount >= COBRACredit Then
                            FedTaxLine.Amount -= COBRACredit
                            COBRACredit = System.Decimal.Zero
                        Else
                            FedTaxLine.Amount = 0
                            COBRACredit -= FedTaxAmount
                        End If
                        'Exit loop
                        Exit For
                    End If
                Next
            End If

            'Deduct extra amount from SS if exists
            If COBRACredit > 0 Then
                For Each SsLine In m_clsPmt.LineAL
                    If SsLine.Anchor = DpoLineAnchor.SSTax Then
                        SsAmount = SsLine.Amount
                        If SsAmount >= COBRACredit Then
                            SsLine.Amount -= COBRACredit
                            COBRACredit = System.Decimal.Zero
                        Else
                            SsLine.Amount = 0
                            COBRACredit -= SsAmount
                        End If
                        'Exit loop
                        Exit For
                    End If
                Next
            End If

            'Deduct extra amount from med if exists
            If COBRACredit > 0 Then
                For Each MedLine In m_clsPmt.LineAL
                    If MedLine.Anchor = DpoLineAnchor.MedTax Then
                        MedAmount = MedLine.Amount
                        If MedAmount >= COBRACredit Then
                            MedLine.Amount -= COBRACredit
                            COBRACredit = System.Decimal.Zero
                        Else
                            MedLine.Amount = 0
                            COBRACredit -= MedAmount
                        End If
                        'Exit loop
                        Exit For
                    End If
                Next
            End If

            'Set credit message flag
            m_COBRACreditAdjusted = True

            'Show form with reduced to taxes
            mShowGrid()
        End If
    End Sub
#End Region

    Private Sub btnEFTPSBatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEFTPSBatch.Click
        ' The displayed payment total must be above zero before anything is saved.
        If CType(txtPaymentAmount.Text, Decimal) <= 0 Then
            'Show error - payment amount has to be greater than zero
            MessageBox.Show("The amount of the deposit/payment must be greater than zero.", "Invalid Amount", _
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' After saving, batch preparation opens as a child of AppState.Session.fPrimary, and this
        ' form is pushed onto AppState.Session.FormStack.
        If mUpdateData() Then
            Dim frmMdiChildPmtEFTPSBatchPrep As New frmPmtEFTPSBatchPrep(m_clsPmt)
            frmMdiChildPmtEFTPSBatchPrep.MdiParent = AppState.Session.fPrimary
            frmMdiChildPmtEFTPSBatchPrep.Show()
            'We are showing the form so return to this form after the printing is completed
            AppState.Session.FormStack.Push(Me)

        End If

    End Sub

#Region " Help "

    Private Sub frmPmtMod_HelpRequested(ByVal sender As Object, ByVal hevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        'Set Handled property and
        'Display topic
        hevent.Handled = True
        ' F1 is marked handled and opens the same "PmtMod" help topic as the Help button.
        Me.m_ShowHelp()

    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        'Display topic
        Me.m_ShowHelp()

    End Sub

    Private Sub m_ShowHelp()

        'Display topic
        cGen.ShowHelpTopic(AppState.MainForm, "PmtMod")

    End Sub

#End Region

End Class
End Namespace
