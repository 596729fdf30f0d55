' Shows a dialog for editing one employee's tax or deduction record (mEmDed) against the company's
' deduction list. The constructor stores its inputs and calls datSetup, which fills the
' calculation and base-deduction lists and sets the captions. datSetup then calls datData, which
' selects the record's current values in the controls. Choosing a calculation writes it into
' mEmDed at once and reshapes the rate controls. OK runs datVerify, which writes the remaining
' control values into mEmDed, may copy chosen parts to every other employee's record for the same
' company deduction, and closes only when all checks pass.
Option Strict On
Option Explicit On 

Imports RenbeTix.Support
Imports Reports

Namespace RenbeTix
Public Class frmEmDedMod

    ''' <summary>
    ''' Marks txtRate when its text is not numeric in datVerify; txtRate_TextChanged clears the mark
    ''' as soon as the user edits the box.
    ''' </summary>
    Private WithEvents erp As New ErrorProvider

    ''' <summary>
    ''' Only decides whether btnOK is enabled; every control still loads and can be changed when it
    ''' is False.
    ''' </summary>
    Private mPermissionToEdit As Boolean
    ''' <summary>
    ''' The record being edited, read by datData and written by cboCalculation_SelectedIndexChanged
    ''' and datVerify.
    ''' </summary>
    Private mEmDed As Reports.EmployeeDeduction
    ''' <summary>
    ''' Company-level deductions, each used through its IdCoDed, Title and Status, to fill cboOther
    ''' and the exemption list lst.
    ''' </summary>
    Private mCoDedList As ArrayList

    ''' <summary>
    ''' The fields must be assigned before datSetup runs, because datSetup and datData read mEmDed,
    ''' mCoDedList and mPermissionToEdit.
    ''' </summary>
    Friend Sub New(ByVal EmployeeAsString As String, ByVal EmDed As Reports.EmployeeDeduction, ByVal CoDedList As ArrayList, ByVal PermissionToEdit As Boolean)
        MyBase.New()
        InitializeComponent()
        mPermissionToEdit = PermissionToEdit
        mEmDed = EmDed
        mCoDedList = CoDedList
        txtEmployee.Text = EmployeeAsString
        datSetup()
    End Sub

    Private Sub datSetup()

        ' Offsets the dialog 100 pixels right and down from the main window's top-left corner.
        With AppState.MainForm
            Me.Top = .Top + 100
            Me.Left = .Left + 100
        End With

        ' Each cListItem pairs a display string with its DedCalculation value as Id; datData later
        ' finds the record's method by matching that Id, not the list position.
        With Me.cboCalculation
            .DisplayMember = "Display"
            .Items.Add(New cListItem(cGen.DedCalculationAsString(cEnum.DedCalculation.dlTaxGross), cEnum.DedCalculation.dlTaxGross))
            .Items.Add(New cListItem(cGen.DedCalculationAsString(cEnum.DedCalculation.dlDedGrossAfterTax), cEnum.DedCalculation.dlDedGrossAfterTax))
            .Items.Add(New cListItem(cGen.DedCalculationAsString(cEnum.DedCalculation.dlDedPercentOfOther), cEnum.DedCalculation.dlDedPercentOfOther))
            .Items.Add(New cListItem(cGen.DedCalculationAsString(cEnum.DedCalculation.dlAmount), cEnum.DedCalculation.dlAmount))
            .Items.Add(New cListItem(cGen.DedCalculationAsString(cEnum.DedCalculation.dlTaxAmount), cEnum.DedCalculation.dlTaxAmount))
            .Items.Add(New cListItem(cGen.DedCalculationAsString(cEnum.DedCalculation.dlDedGross), cEnum.DedCalculation.dlDedGross))
            .Items.Add(New cListItem(cGen.DedCalculationAsString(cEnum.DedCalculation.dlPercentOfGross), cEnum.DedCalculation.dlPercentOfGross))
            .Items.Add(New cListItem(cGen.DedCalculationAsString(cEnum.DedCalculation.dlDedAmount), cEnum.DedCalculation.dlDedAmount))
            .Items.Add(New cListItem(cGen.DedCalculationAsString(cEnum.DedCalculation.dlFormula), cEnum.DedCalculation.dlFormula))
            ' For these anchor values, the extra methods are offered only to tech-support sessions
            ' and FederalIncomeTax is never added; every other anchor gets the full set, including
            ' FederalIncomeTax.
            Select Case CInt(mEmDed.Anchor)
                Case 2, 3, 91, 92, Is >= 900
                    If AppState.Session.Pg.TechSupport Then
                        .Items.Add(New cListItem(cGen.DedCalculationAsString(cEnum.DedCalculation.dlMatch), cEnum.DedCalculation.dlMatch))
                        .Items.Add(New cListItem(cGen.DedCalculationAsString(cEnum.DedCalculation.dlPercentOfCurrentAmount), cEnum.DedCalculation.dlPercentOfCurrentAmount))
                        .Items.Add(New cListItem(cGen.DedCalculationAsString(cEnum.DedCalculation.dlFederalTaxTable), cEnum.DedCalculation.dlFederalTaxTable))
                        .Items.Add(New cListItem(cGen.DedCalculationAsString(cEnum.DedCalculation.dlOldFederalTaxTable), cEnum.DedCalculation.dlOldFederalTaxTable))
                        .Items.Add(New cListItem(cGen.DedCalculationAsString(cEnum.DedCalculation.dlPercentOfTargetNet), cEnum.DedCalculation.dlPercentOfTargetNet))
                        .Items.Add(New cListItem(cGen.DedCalculationAsString(cEnum.DedCalculation.dlPercentOfAmount), cEnum.DedCalculation.dlPercentOfAmount))
                        .Items.Add(New cListItem(cGen.DedCalculationAsString(cEnum.DedCalculation.dlStateTaxTable), cEnum.DedCalculation.dlStateTaxTable))
                    End If
                Case Else
                    .Items.Add(New cListItem(cGen.DedCalculationAsString(cEnum.DedCalculation.dlMatch), cEnum.DedCalculation.dlMatch))
                    .Items.Add(New cListItem(cGen.DedCalculationAsString(cEnum.DedCalculation.dlPercentOfCurrentAmount), cEnum.DedCalculation.dlPercentOfCurrentAmount))
                    .Items.Add(New cListItem(cGen.DedCalculationAsString(cEnum.DedCalculation.dlFederalIncomeTax), cEnum.DedCalculation.dlFederalIncomeTax))
                    .Items.Add(New cListItem(cGen.DedCalculationAsString(cEnum.DedCalculation.dlFederalTaxTable), cEnum.DedCalculation.dlFederalTaxTable))
                    .Items.Add(New cListItem(cGen.DedCalculationAsString(cEnum.DedCalculation.dlOldFederalTaxTable), cEnum.DedCalculation.dlOldFederalTaxTable))
                    .Items.Add(New cListItem(cGen.DedCalculationAsString(cEnum.DedCalculation.dlPercentOfTargetNet), cEnum.DedCalculation.dlPercentOfTargetNet))
                    .Items.Add(New cListItem(cGen.DedCalculationAsString(cEnum.DedCalculation.dlPercentOfAmount), cEnum.DedCalculation.dlPercentOfAmount))
                    .Items.Add(New cListItem(cGen.DedCalculationAsString(cEnum.DedCalculation.dlStateTaxTable), cEnum.DedCalculation.dlStateTaxTable))
            End Select
            ' The eight discretionary methods appear when the program feature is on or the session
            ' is tech support.
            If AppState.Program.Feature(cEnum.ProgramFeature.DiscretionaryPay) Or AppState.Session.Pg.TechSupport Then
                .Items.Add(New cListItem(cGen.DedCalculationAsString(cEnum.DedCalculation.dlDiscretionaryBonus), cEnum.DedCalculation.dlDiscretionaryBonus))
                .Items.Add(New cListItem(cGen.DedCalculationAsString(cEnum.DedCalculation.dlDiscretionaryBonusByJob), cEnum.DedCalculation.dlDiscretionaryBonusByJob))
                .Items.Add(New cListItem(cGen.DedCalculationAsString(cEnum.DedCalculation.dlDiscretionaryBonusByClass), cEnum.DedCalculation.dlDiscretionaryBonusByClass))
                .Items.Add(New cListItem(cGen.DedCalculationAsString(cEnum.DedCalculation.dlDiscretionaryBonusByCategory), cEnum.DedCalculation.dlDiscretionaryBonusByCategory))
                .Items.Add(New cListItem(cGen.DedCalculationAsString(cEnum.DedCalculation.dlDiscretionaryCommission), cEnum.DedCalculation.dlDiscretionaryCommission))
                .Items.Add(New cListItem(cGen.DedCalculationAsString(cEnum.DedCalculation.dlDiscretionaryCommissionByJob), cEnum.DedCalculation.dlDiscretionaryCommissionByJob))
                .Items.Add(New cListItem(cGen.DedCalculationAsString(cEnum.DedCalculation.dlDiscretionaryCommissionByClass), cEnum.DedCalculation.dlDiscretionaryCommissionByClass))
                .Items.Add(New cListItem(cGen.DedCalculationAsString(cEnum.DedCalculation.dlDiscretionaryCommissionByCategory), cEnum.DedCalculation.dlDiscretionaryCommissionByCategory))
            End If
        End With

        ' For taxes, the wage base group is shown only to tech support; otherwise grpApply is
        ' moved to its location so no empty gap is left.
        If mEmDed.TaxDed = cEnum.TaxDeductionKind.dlDedTaxTax Then
            Me.Text = " Modify Tax"
            lblTitle.Text = "Tax:"
            grpCutoff.Text = "Wagebase:"
            chkCutoff.Text = "Use an employee level wage base:"
            grpCutoff.Visible = AppState.Session.Pg.TechSupport
            If Not AppState.Session.Pg.TechSupport Then
                grpApply.Location = grpCutoff.Location
            End If
            chkAllCutoff.Visible = AppState.Session.Pg.TechSupport
        Else
            Me.Text = " Modify Deduction"
            lblTitle.Text = "Deduction:"
            grpCutoff.Visible = True
        End If

        txtTitle.Text = mEmDed.Title

        ' Lists every company deduction except this one, so a percent-of-other calculation cannot
        ' be based on itself; each item's Id is the IdCoDed.
        With cboOther
            .DisplayMember = "Display"
            Dim d As Reports.EmployeeDeduction
            For Each d In mCoDedList
                If d.IdCoDed <> mEmDed.IdCoDed Then
                    .Items.Add(New cListItem(d.Title, d.IdCoDed))
                End If
            Next
        End With

        ' Must run after both combo boxes are filled, because it selects their items by Id.
        Me.datData()

    End Sub

    Private Sub datData()
        ' A user without permission can view and change the controls but cannot commit them
        ' through OK.
        btnOK.Enabled = mPermissionToEdit
        Dim i As Integer
        ' Line this up with the existing set up.
        For i = 0 To cboCalculation.Items.Count - 1
            ' Setting SelectedIndex raises cboCalculation_SelectedIndexChanged, which lays out the
            ' rate controls for the stored method and writes the same Calculation value back.
            If DirectCast(cboCalculation.Items.Item(i), cListItem).Id = mEmDed.Calculation Then
                cboCalculation.SelectedIndex = i
                Exit For
            End If
        Next
        ' if it is an odd type of calculation that we are not normally set up for then add it in and line it up
        If cboCalculation.SelectedIndex = -1 Then
            ' For example, a non-tech-support user opening a record with anchor 2 that uses
            ' dlMatch sees it appended as the last item; selecting it lays out the controls just
            ' as in the loop above.
            cboCalculation.Items.Add( _
                New cListItem( _
                    cGen.DedCalculationAsString(mEmDed.Calculation), _
                    mEmDed.Calculation))
            cboCalculation.SelectedIndex = cboCalculation.Items.Count - 1
        End If
        ' set up the other deduction.
        For i = 0 To cboOther.Items.Count - 1
            ' For a percent-of-other record, Basis holds the IdCoDed of the base deduction; Id is
            ' converted to Decimal to compare with it. When nothing matches, cboOther stays at -1,
            ' which datVerify rejects if percent-of-other is still chosen.
            If CDec(DirectCast(cboOther.Items.Item(i), cListItem).Id) = mEmDed.Basis Then
                cboOther.SelectedIndex = i
                Exit For
            End If
        Next
        ' cutoffs set up
        chkCutoff.Checked = mEmDed.UseCutoff
        ' The cutoff always shows two decimals; 1500 appears as "1500.00".
        txtCutoff.Text = Format(mEmDed.Cutoff, "0.00")
        chkCarryForward.Checked = mEmDed.CarryForward
        ' get the list all set up.
        With lst
            .DisplayMember = "Display"
            Dim d As Reports.EmployeeDeduction
            For Each d In mCoDedList
                If d.Status = cEnum.Status.stActive Then
                    If cGen.BitCheck(mEmDed.Flags, d.IdCoDed) Then
                        .Items.Add(New cListItem(d.Title, d.IdCoDed), True)
                    Else
                        .Items.Add(New cListItem(d.Title, d.IdCoDed), False)
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Runs for the user's choices and for the programmatic selection in datData, so
    ''' mEmDed.Calculation changes even if the dialog is later cancelled.
    ''' </summary>
    Private Sub cboCalculation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCalculation.SelectedIndexChanged
        mEmDed.Calculation = CType(DirectCast(cboCalculation.SelectedItem, cListItem).Id, cEnum.DedCalculation)
        With mEmDed
            Select Case .Calculation
                Case cEnum.DedCalculation.dlDedGross, cEnum.DedCalculation.dlTaxGross, cEnum.DedCalculation.dlDedGrossAfterTax, _
                    cEnum.DedCalculation.dlPercentOfGross, cEnum.DedCalculation.dlDedGrossBeforePreTax, cEnum.DedCalculation.dlDedGrossBeforePreTaxAddBack
                    lblRate.Text = "Rate:"
                    lblRate.Visible = True
                    txtRate.Visible = True
                    txtRate.ReadOnly = False
                    txtRate.Enabled = True
                    txtRate.TabStop = True
                    txtRate.Width = 52
                    ' A rate below 0.000001 in magnitude is stored as 0, so the stored value
                    ' matches what the box shows. Larger rates keep up to six decimals, e.g.
                    ' 0.1234567 shows as "0.123457".
                    If Math.Abs(.Rate) < 0.000001D Then .Rate = 0
                    txtRate.Text = Format(.Rate, "0.00####")
                    lblOther.Visible = False
                    cboOther.Visible = False
                ' Same layout as the rate methods, plus the base-deduction selector, with the form
                ' widened to make room for it.
                Case cEnum.DedCalculation.dlDedPercentOfOther
                    lblRate.Text = "Rate:"
                    lblRate.Visible = True
                    txtRate.Visible = True
                    txtRate.ReadOnly = False
                    txtRate.Enabled = True
                    txtRate.TabStop = True
                    txtRate.Width = 52
                    If Math.Abs(.Rate) < 0.000001D Then .Rate = 0
                    txtRate.Text = Format(.Rate, "0.00####")
                    lblOther.Visible = True
                    cboOther.Visible = True
                    Me.Width = 560
                ' Fixed-amount methods edit Basis, not Rate; datVerify's Case Else writes the box
                ' back into Basis.
                Case cEnum.DedCalculation.dlDedAmount, cEnum.DedCalculation.dlTaxAmount, cEnum.DedCalculation.dlAmount
                    lblRate.Text = "Amount:"
                    lblRate.Visible = True
                    txtRate.ReadOnly = False
                    txtRate.Enabled = True
                    txtRate.TabStop = True
                    txtRate.Visible = True
                    txtRate.Width = 52
                    txtRate.Text = Format(.Basis, "0.00")
                    lblOther.Visible = False
                    cboOther.Visible = False
                ' Discretionary rates are not entered here; the box becomes a wide, read-only
                ' note, and datVerify sets Rate and Basis to 0.
                Case cEnum.DedCalculation.dlDiscretionaryBonus, cEnum.DedCalculation.dlDiscretionaryCommission
                    lblRate.Text = "Rate:"
                    lblRate.Visible = True
                    txtRate.ReadOnly = True
                    txtRate.Enabled = True
                    txtRate.TabStop = False
                    txtRate.Width = 196
                    txtRate.Visible = True
                    txtRate.Text = "Set in Department Setup"
                    lblOther.Visible = False
                    cboOther.Visible = False
                Case cEnum.DedCalculation.dlDiscretionaryBonusByJob, cEnum.DedCalculation.dlDiscretionaryCommissionByJob
                    lblRate.Text = "Rate:"
                    lblRate.Visible = True
                    txtRate.ReadOnly = True
                    txtRate.Enabled = True
                    txtRate.TabStop = False
                    txtRate.Width = 196
                    txtRate.Visible = True
                    txtRate.Text = "Set in Job Code Setup"
                    lblOther.Visible = False
                    cboOther.Visible = False
                Case cEnum.DedCalculation.dlDiscretionaryBonusByClass, cEnum.DedCalculation.dlDiscretionaryCommissionByClass
                    lblRate.Text = "Rate:"
                    lblRate.Visible = True
                    txtRate.ReadOnly = True
                    txtRate.Enabled = True
                    txtRate.TabStop = False
                    txtRate.Width = 196
                    txtRate.Visible = True
                    txtRate.Text = "Set in Job Class Setup"
                    lblOther.Visible = False
                    cboOther.Visible = False
                Case cEnum.DedCalculation.dlDiscretionaryBonusByCategory, cEnum.DedCalculation.dlDiscretionaryCommissionByCategory
                    lblRate.Text = "Rate:"
                    lblRate.Visible = True
                    txtRate.ReadOnly = True
                    txtRate.Enabled = True
                    txtRate.TabStop = False
                    txtRate.Width = 196
                    txtRate.Visible = True
                    txtRate.Text = "Set in Job Category Setup"
                    lblOther.Visible = False
                    cboOther.Visible = False
                ' Methods with no rate or amount hide the box. Its text stays as it was and is
                ' still read by datVerify's Case Else.
                Case Else
                    lblRate.Visible = False
                    txtRate.Visible = False
                    lblOther.Visible = False
                    cboOther.Visible = False
            End Select
            ' This block must follow the layout block above, which sets txtRate.Enabled to True;
            ' for these anchors the lock here overrides that, so only tech support can change the
            ' calculation, rate, cutoff or exemptions.
            Select Case CInt(.Anchor)
                Case cEnum.DedAnchor.dgBase, cEnum.DedAnchor.dgSTFIT, cEnum.DedAnchor.dgFICAEE, cEnum.DedAnchor.dgFICAEEMiss, cEnum.DedAnchor.deEICSimple, _
                            cEnum.DedAnchor.dgDSIInc, cEnum.DedAnchor.ppSTFITE, cEnum.DedAnchor.ppFICAEE, cEnum.DedAnchor.ppFICAEEMiss, _
                            cEnum.DedAnchor.ppDSIInc, cEnum.DedAnchor.deMedicareEE, cEnum.DedAnchor.deMedicareEEAdd, cEnum.DedAnchor.deSwedishEmployeeTax, _
                            130, 141, 140, 200, 210, 211, 212, 230, 231, 290, 291, 310, 330, 350, 360, _
                            410, 425, 426, 421, 422, 420, 423, 424, 400, _
                            440, 441, 443, 442, 445, 447, 446, 470, 471, 472, 473, 474, 480, _
                            492, 490, 491, 500, 501, 502, 510, 520, 530, 593, 580
                    ' line these up so they cannot be changed.
                    lblCalculation.Enabled = AppState.Session.Pg.TechSupport
                    cboCalculation.Enabled = AppState.Session.Pg.TechSupport
                    lblRate.Enabled = AppState.Session.Pg.TechSupport
                    txtRate.Enabled = AppState.Session.Pg.TechSupport
                    grpApply.Enabled = AppState.Session.Pg.TechSupport
                    grpCutoff.Enabled = AppState.Session.Pg.TechSupport
                    lblExempt.Enabled = AppState.Session.Pg.TechSupport
                    lst.Enabled = AppState.Session.Pg.TechSupport
                    lblOther.Enabled = AppState.Session.Pg.TechSupport
                    cboOther.Enabled = AppState.Session.Pg.TechSupport
            End Select
        End With
    End Sub

    ''' <summary>
    ''' The cutoff amount and carry-forward options take effect only with a cutoff, so they follow
    ''' the checkbox.
    ''' </summary>
    Private Sub chkCutoff_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCutoff.CheckedChanged
        lblCutoff.Enabled = chkCutoff.Checked
        txtCutoff.Enabled = chkCutoff.Checked
        chkCarryForward.Enabled = chkCutoff.Checked
    End Sub

    ''' <summary>
    ''' The choices of which parts to copy to other employees are usable only while rdoAll is
    ''' selected.
    ''' </summary>
    Private Sub rdoAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoAll.CheckedChanged
        chkAllCalculation.Enabled = rdoAll.Checked
        chkAllRate.Enabled = rdoAll.Checked
        chkAllConfiguration.Enabled = rdoAll.Checked
        chkAllCutoff.Enabled = rdoAll.Checked
    End Sub

    ''' <summary>
    ''' On a failed check the dialog stays open with the user's entries intact.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If datVerify() Then
            DialogResult = DialogResult.OK
            Close()
        End If
    End Sub

    Private Function datVerify() As Boolean
        ' Every check below writes into mEmDed as it goes, so after a False return the record
        ' already holds whatever values were accepted up to that point.
        mEmDed.Calculation = CType(DirectCast(cboCalculation.SelectedItem, cListItem).Id, cEnum.DedCalculation)
        If mEmDed.Calculation = cEnum.DedCalculation.dlDedPercentOfOther AndAlso cboOther.SelectedIndex = -1 Then
            MessageBox.Show("If this deduction is to be calculated as a percentage of another deduction then you must specify which deduction it is to be base on.", _
                "Invalid Setup", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Exclamation)
            Return False
        End If
        Dim s As String
        Select Case mEmDed.Calculation
            ' Rate methods need a numeric rate; Basis is left as it was for these methods.
            Case cEnum.DedCalculation.dlDedGross, cEnum.DedCalculation.dlTaxGross, cEnum.DedCalculation.dlDedGrossAfterTax, cEnum.DedCalculation.dlPercentOfGross
                s = txtRate.Text
                If Not IsNumeric(s) Then
                    erp.SetError(txtRate, "Invalid Entry")
                    s = "Please enter a simple numeric value for the rate.  Do not include percent signs, commas, or the dollar sign."
                    MessageBox.Show(s, "Invalid Entry", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    txtRate.Focus()
                    Return False
                End If
                mEmDed.Rate = CDec(s)
            ' A match has no rate of its own; Basis is left unchanged.
            Case cEnum.DedCalculation.dlMatch
                mEmDed.Rate = 0
            Case cEnum.DedCalculation.dlDedPercentOfOther
                s = txtRate.Text
                If Not IsNumeric(s) Then
                    erp.SetError(txtRate, "Invalid Entry")
                    s = "Please enter a simple numeric value for the rate.  Do not include percent signs, commas, or the dollar sign."
                    MessageBox.Show(s, "Invalid Entry", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    txtRate.Focus()
                    Return False
                End If
                mEmDed.Rate = CDec(txtRate.Text)
                ' Basis holds the IdCoDed of the base deduction chosen in cboOther.
                mEmDed.Basis = DirectCast(cboOther.SelectedItem, cListItem).Id
            Case cEnum.DedCalculation.dlDiscretionaryBonus, cEnum.DedCalculation.dlDiscretionaryBonusByJob, _
                 cEnum.DedCalculation.dlDiscretionaryBonusByClass, cEnum.DedCalculation.dlDiscretionaryBonusByCategory, _
                 cEnum.DedCalculation.dlDiscretionaryCommission, cEnum.DedCalculation.dlDiscretionaryCommissionByJob, _
                 cEnum.DedCalculation.dlDiscretionaryCommissionByClass, cEnum.DedCalculation.dlDiscretionaryCommissionByCategory
                mEmDed.Rate = 0
                mEmDed.Basis = 0
            Case cEnum.DedCalculation.dlFormula
                mEmDed.Rate = 0
                mEmDed.Basis = 0
            Case cEnum.DedCalculation.dlDedGrossBeforePreTaxAddBack, cEnum.DedCalculation.dlDedGrossBeforePreTax
                s = txtRate.Text
                If Not IsNumeric(s) Then
                    erp.SetError(txtRate, "Invalid Entry")
                    s = "Please enter a simple numeric value for the rate.  Do not include percent signs, commas, or the dollar sign."
                    MessageBox.Show(s, "Invalid Entry", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    txtRate.Focus()
                    Return False
                End If
                mEmDed.Rate = CDec(txtRate.Text)
                mEmDed.Basis = 0
            ' Covers the fixed-amount methods and every method without its own case. For example,
            ' switching from an amount of "25.00" to a tax table hides the box but keeps its text,
            ' so Basis becomes 25; switching from a discretionary method leaves the non-numeric
            ' note, so Basis becomes 0.
            Case Else
                If IsNumeric(txtRate.Text) Then
                    mEmDed.Basis = CDec(txtRate.Text)
                Else
                    mEmDed.Basis = 0
                End If
        End Select
        mEmDed.UseCutoff = chkCutoff.Checked
        ' Unlike the rate, a non-numeric cutoff shows no error and becomes 0.
        If IsNumeric(txtCutoff.Text) Then
            mEmDed.Cutoff = CDec(txtCutoff.Text)
        Else
            mEmDed.Cutoff = 0
        End If
        mEmDed.CarryForward = chkCarryForward.Checked
        ' Starts from the stored flags, so bits for deductions not in lst (the inactive ones) are
        ' kept as they were.
        Dim NewFlag As String = mEmDed.Flags
        Dim i As Integer
        Dim IdCoDed As Integer
        For i = 0 To lst.Items.Count - 1
            IdCoDed = CType(lst.Items.Item(i), cListItem).Id
            If lst.GetItemCheckState(i) = CheckState.Checked Then
                NewFlag = cGen.BitSet(NewFlag, IdCoDed)
            Else
                NewFlag = cGen.BitReset(NewFlag, IdCoDed)
            End If
        Next
        mEmDed.Flags = NewFlag
        ' Any set bit, including one kept for an inactive deduction, blocks the after-tax percent
        ' method. mEmDed.Flags has already been updated when this rejects.
        If mEmDed.Calculation = cEnum.DedCalculation.dlDedGrossAfterTax AndAlso mEmDed.Flags <> New String("0"c, 70) Then
            MessageBox.Show("You cannot mark this item as exempt from any tax or deduction and use the Percent after Tax calculation method.", "Invalid Calculation", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        ' The OleDb placeholders are bound by position, so the two AddWithValue calls must stay in
        ' this order. Each other employee's record for this company deduction is loaded by Id,
        ' given the selected parts, and saved before OK returns; the record being edited is not
        ' saved here.
        If rdoAll.Checked Then
            Cursor.Current = Cursors.WaitCursor
            Dim c As New System.Data.OleDb.OleDbCommand
            c.Connection = AppState.Company.Connection
            c.CommandText = "SELECT Id FROM aEmDed WHERE IdCoDed = ? AND IdEm <> ?"
            c.Parameters.AddWithValue("IdCoDed", mEmDed.IdCoDed)
            c.Parameters.AddWithValue("IdEm", mEmDed.IdEm)
            Dim da As New System.Data.OleDb.OleDbDataAdapter
            da.SelectCommand = c
            Dim dt As New DataTable
            da.Fill(dt)
            Dim r As DataRow
            Dim EmDedmini As Reports.EmployeeDeduction
            For Each r In dt.Rows
                EmDedmini = New Reports.EmployeeDeduction(CInt(r("Id")))
                If chkAllCalculation.Checked Then
                    EmDedmini.Calculation = mEmDed.Calculation
                    ' With only the calculation copied, Basis goes along only for
                    ' percent-of-other, where it names the base deduction the method needs.
                    If mEmDed.Calculation = cEnum.DedCalculation.dlDedPercentOfOther Then
                        EmDedmini.Basis = mEmDed.Basis
                    End If
                End If
                ' Rate and Basis are copied together because, depending on the method, either one
                ' carries the value entered.
                If chkAllRate.Checked Then
                    EmDedmini.Rate = mEmDed.Rate
                    EmDedmini.Basis = mEmDed.Basis
                End If
                If chkAllConfiguration.Checked Then
                    EmDedmini.Flags = mEmDed.Flags
                End If
                If chkAllCutoff.Checked Then
                    EmDedmini.UseCutoff = mEmDed.UseCutoff
                    EmDedmini.Cutoff = mEmDed.Cutoff
                    EmDedmini.CarryForward = mEmDed.CarryForward
                End If
                EmDedmini.Save()
            Next
        End If
        ' Resets the wait cursor set for the bulk update; on the earlier failure paths it was
        ' never changed.
        Cursor.Current = Cursors.Default
        Return True
    End Function

    ''' <summary>
    ''' Closes without setting DialogResult, so a modal caller sees Cancel; a calculation choice
    ''' already written into mEmDed is not undone.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        datHelp()
    End Sub

    Private Sub frmEmDedMod_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Marking the event handled keeps F1 from also reaching the parent form, so only this
        ' form's topic opens.
        hlpevent.Handled = True
        datHelp()
    End Sub

    Private Sub datHelp()
        ' The help topic depends on whether the record is a tax or a deduction; any other kind
        ' opens no help.
        Select Case CType(mEmDed.TaxDed, cEnum.TaxDeductionKind)
            Case cEnum.TaxDeductionKind.dlDedTaxTax
                cGen.ShowHelpTopic(AppState.MainForm, "EmTaxMod")
            Case cEnum.TaxDeductionKind.dlDedTaxDed
                cGen.ShowHelpTopic(AppState.MainForm, "EmDedMod")
        End Select
    End Sub

    Private Sub txtRate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRate.TextChanged
        ' Editing the rate clears the error mark set by datVerify; the value is checked again on
        ' the next OK.
        erp.SetError(txtRate, "")
    End Sub
End Class
End Namespace
