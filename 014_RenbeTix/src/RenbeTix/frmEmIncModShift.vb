' Dialog that decides whether one income is a shift differential built on another income, and
' whether its rate multiplies or adds to that base. The constructor stores the income, the income
' list and the edit permission, then LoadForm fills the base-income combo and sets the check box,
' whose CheckedChanged handler picks the saved base in the combo. The combo's handler then shows
' the chosen base's rate. btnOK_Click writes the base id, method and rate onto the edited income
' and closes with DialogResult.OK. Cancel closes without touching the income.
Imports Reports

Namespace RenbeTix
Public Class frmEmIncModShift

    ''' <summary>
    ''' When False, LoadForm disables the check box, its note, the title controls and OK, and
    ''' BaseRateCheck_CheckedChanged keeps BaseRateGroup disabled.
    ''' </summary>
    Private mAllowEdit As Boolean

    ''' <summary>
    ''' The income being edited. Only btnOK_Click changes its ShiftIdCoInc, ShiftMethod and
    ''' ShiftRate.
    ''' </summary>
    Private mIncome As Income2
    ''' <summary>
    ''' Supplies the candidate base incomes for the combo and the rate shown for the selected base.
    ''' </summary>
    Private mIncomes As IncomeList

    '---------------------------------------------------------------------------
    'Form Methods
    '---------------------------------------------------------------------------
    Friend Sub New(ByVal Income As Income2, _
    ByVal Incomes As IncomeList, _
    ByVal AllowEdit As Boolean)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' These fields must be set before LoadForm, because LoadForm and the handlers it fires
        ' read them.
        mAllowEdit = AllowEdit
        mIncome = Income
        mIncomes = Incomes

        LoadForm()

    End Sub

    Private Sub LoadForm()

        'Set where the form appears on the screen.
        Me.Top = AppState.MainForm.Top + 100
        ' Places the dialog at a fixed offset from the main form's top-left corner.
        Me.Left = AppState.MainForm.Left + 200

        '---------------------------------------------------------------------------
        'Set the initial values.
        '---------------------------------------------------------------------------
        txtThisIncome.Text = mIncome.Title

        'Fill the BaseIncomeCombo with the titles of the available income to use for a basis.
        BaseIncomeCombo.DisplayMember = "Display"
        ' Cleared first so the combo holds only this pass's candidates.
        BaseIncomeCombo.Items.Clear()
        For Each ib2 As Income2 In mIncomes
            ' Skips the income being edited, so it can never be chosen as its own base.
            If ib2.IdCoInc = mIncome.IdCoInc Then Continue For
            Select Case ib2.Calculation
                Case Support.cEnum.IncCalculation.Hours, _
                Support.cEnum.IncCalculation.HoursTimesMonthRate, _
                Support.cEnum.IncCalculation.PieceRate, _
                Support.cEnum.IncCalculation.Tips
                    '-----------------------------------------
                    'we only provide hourly, monthly, piece-rate and tips income
                    '-----------------------------------------
                Case Else
                    ' Incomes with any other calculation type are left out of the combo.
                    Continue For

            End Select
            ' Each item carries the base's IdCoInc. The handlers match that Id against mIncomes
            ' and ShiftIdCoInc.
            BaseIncomeCombo.Items.Add(New cListItem(ib2.Title, ib2.IdCoInc))

        Next

        '-----------------------------------------
        'alert the caller if there are no eligible base incomes
        '-----------------------------------------
        If BaseIncomeCombo.Items.Count = 0 Then
            ' With no candidates the controls are disabled and the Sub exits before the permission
            ' block. OK therefore stays disabled even when editing is allowed, and only Cancel can
            ' close the dialog.
            MessageBox.Show( _
            "Shift differentials must be based on incomes calculated with hourly " & _
            "or piece rates.  There aren't any such incomes in this case.", _
            "No Base Income", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            BaseRateCheck.Enabled = False
            BaseRateNoteLabel.Enabled = False
            lblThisIncome.Enabled = False
            txtThisIncome.Enabled = False
            btnOK.Enabled = False
            Exit Sub

        End If

        ' ShiftIdCoInc is converted to Boolean here, so a non-zero id counts as an existing base.
        If mIncome.ShiftIdCoInc Then

            ' The saved rate is loaded into the text box that matches the saved method. The other
            ' box keeps its designer text.
            BaseRateCheck.Checked = True '<- this check event will put the values in the combobox
            If mIncome.ShiftMethod = Support.cEnum.ShiftMethod.Multiply Then
                rdoMultiply.Checked = True
                ' At least two and at most six decimals: 1.5 shows as "1.50" and 1.123456 stays
                ' "1.123456".
                txtMultiply.Text = Format(mIncome.ShiftRate, "0.00####")

            Else
                rdoAdd.Checked = True
                ' An added amount always shows two decimals, e.g. 2 shows as "2.00".
                txtAdd.Text = Format(mIncome.ShiftRate, "0.00")

            End If

        Else
            BaseRateCheck.Checked = False '<- this check event will disable the boxes

        End If

        '---------------------------------------------------------------------------
        'Enable or disable things based on their permissions.
        '---------------------------------------------------------------------------
        BaseRateCheck.Enabled = mAllowEdit
        ' Permissions are applied after the values are loaded, so a read-only user still sees the
        ' saved settings.
        BaseRateNoteLabel.Enabled = mAllowEdit
        lblThisIncome.Enabled = mAllowEdit
        txtThisIncome.Enabled = mAllowEdit
        btnOK.Enabled = mAllowEdit

    End Sub

    '---------------------------------------------------------------------------
    'Validation Methods
    '---------------------------------------------------------------------------
    Private WithEvents erp As New ErrorProvider

    '---------------------------------------------------------------------------
    'Control Event Handlers
    '---------------------------------------------------------------------------
    Private Sub BaseIncomeCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles BaseIncomeCombo.SelectedIndexChanged

        ' Index -1 is set when the check box is cleared. The rate box is then emptied.
        If BaseIncomeCombo.SelectedIndex = -1 Then
            txtRate.Text = ""
        Else
            ' Looks up the selected base's rate by matching its id against the income list.
            For Each ib2 As Income2 In mIncomes
                If ib2.IdCoInc = DirectCast(BaseIncomeCombo.SelectedItem, cListItem).Id Then
                    txtRate.Text = Format(ib2.Rate, "0.00####")
                End If
            Next
        End If
        ' Clears the "Select one." error that btnOK_Click sets when no base is chosen.
        erp.SetError(BaseIncomeCombo, "")

    End Sub
    Private Sub BaseRateCheck_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles BaseRateCheck.CheckedChanged

        ' The group is usable only when the box is checked and editing is allowed.
        BaseRateGroup.Enabled = BaseRateCheck.Checked And mAllowEdit
        If BaseRateCheck.Checked Then
            ' The first item is a fallback. The loop then replaces it with the saved base if that
            ' id is in the list, so a new shift starts on the first candidate.
            If BaseIncomeCombo.Items.Count > 0 Then BaseIncomeCombo.SelectedIndex = 0
            For Each o As cListItem In BaseIncomeCombo.Items
                If o.Id = mIncome.ShiftIdCoInc Then
                    BaseIncomeCombo.SelectedItem = o
                    Exit For
                End If
            Next
        Else
            ' Fires SelectedIndexChanged, which empties the rate box.
            BaseIncomeCombo.SelectedIndex = -1
        End If

    End Sub
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles btnOK.Click

        If BaseRateCheck.Checked Then
            '-----------------------------------------
            'a shift has been selected
            '-----------------------------------------
            If BaseIncomeCombo.SelectedIndex = -1 Then
                ' The dialog stays open and focus goes back to the combo so the user can choose a
                ' base.
                erp.SetError(BaseIncomeCombo, "Select one.")
                MessageBox.Show( _
                "You must select a base income", "No Base Income", _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                BaseIncomeCombo.Focus()
                Exit Sub
            End If
            ' The chosen base's id is stored as the shift's base.
            mIncome.ShiftIdCoInc = DirectCast(BaseIncomeCombo.SelectedItem, cListItem).Id
            If rdoMultiply.Checked Then
                mIncome.ShiftMethod = Support.cEnum.ShiftMethod.Multiply
                ' Text that IsNumeric rejects is stored as a rate of 0 instead of raising an
                ' error.
                If IsNumeric(txtMultiply.Text) Then
                    mIncome.ShiftRate = CDec(txtMultiply.Text)
                Else
                    mIncome.ShiftRate = 0
                End If
            Else
                mIncome.ShiftMethod = Support.cEnum.ShiftMethod.Add
                If IsNumeric(txtAdd.Text) Then
                    mIncome.ShiftRate = CDec(txtAdd.Text)
                Else
                    mIncome.ShiftRate = 0
                End If
            End If
            ' DialogResult.OK tells the caller that mIncome was updated.
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            '-----------------------------------------
            'no shift has been selected
            '-----------------------------------------
            mIncome.ShiftIdCoInc = Nothing
            ' Assigning Nothing resets each field to its type's default value, which marks the
            ' income as having no base.
            mIncome.ShiftMethod = Nothing
            mIncome.ShiftRate = Nothing
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub rdoMult_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles rdoMultiply.CheckedChanged

        ' Only rdoMultiply is handled, because its CheckedChanged also fires when rdoAdd takes the
        ' check. That keeps exactly one entry box enabled.
        If rdoMultiply.Checked Then
            lblMultiply.Enabled = True
            txtMultiply.Enabled = True
            lblAdd.Enabled = False
            txtAdd.Enabled = False
        Else
            lblMultiply.Enabled = False
            txtMultiply.Enabled = False
            lblAdd.Enabled = True
            txtAdd.Enabled = True
        End If

    End Sub

    Private Sub Control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
    Handles rdoMultiply.KeyPress, BaseIncomeCombo.KeyPress, BaseRateCheck.KeyPress, _
    txtMultiply.KeyPress, txtAdd.KeyPress, rdoAdd.KeyPress

        ' Key code 13 is Enter. When the user's setting is on, Enter moves focus like Tab and the
        ' keystroke is swallowed.
        If Convert.ToInt32(e.KeyChar) = 13 And AppState.User.Setting_TabOnEnter Then
            Support.cGen.SendTab()
            e.Handled = True
        End If

    End Sub

    Private Sub txtMultiply_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
    Handles txtMultiply.Validating

        ' Setting e.Cancel keeps focus in the box until the text passes IsValid. The message tells
        ' a blank entry apart from a non-numeric one.
        If Not Support.cGen.IsValid(txtMultiply.Text, Support.cEnum.ValidateDataType.DoubleOrZero, False) Then
            '-----------------------------------------
            'if the field is not numeric
            '-----------------------------------------
            e.Cancel = True
            erp.SetError(txtMultiply, "Must be numeric.")
            Dim s As String
            If txtMultiply.Text.Trim = "" Then
                s = "This entry cannot be left blank."
            Else
                s = "This entry must be numeric."
            End If
            MessageBox.Show(s, "Invalid Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Else
            '-----------------------------------------
            'show the numeric data with at least 2 decimal places
            '-----------------------------------------
            txtMultiply.Text = Format(CDec(txtMultiply.Text), "0.00####")

        End If

    End Sub

    Private Sub txtAdd_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
    Handles txtAdd.Validating

        ' Same check as the multiplier box, but valid text is reformatted to exactly two decimals.
        If Not Support.cGen.IsValid(txtAdd.Text, Support.cEnum.ValidateDataType.DoubleOrZero, False) Then
            '-----------------------------------------
            'if the field is not numeric
            '-----------------------------------------
            e.Cancel = True
            erp.SetError(txtAdd, "Must be numeric.")
            Dim s As String
            If txtAdd.Text.Trim = "" Then
                s = "This entry cannot be left blank."
            Else
                s = "This entry must be numeric."
            End If
            MessageBox.Show(s, "Invalid Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Else
            '-----------------------------------------
            'default the numeric data to 2 decimal places
            '-----------------------------------------
            txtAdd.Text = Format(CDec(txtAdd.Text), "0.00")

        End If

    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles btnHelp.Click

        ShowHelp()

    End Sub
    Private Sub frmEmIncModShift_HelpRequested(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) _
    Handles Me.HelpRequested

        ' Marking the event handled keeps F1 from also reaching the parent, so the topic opens
        ' once.
        e.Handled = True
        ShowHelp()

    End Sub
    Private Sub ShowHelp()

        ' Both the Help button and F1 open the same help topic through this one call.
        Support.cGen.ShowHelpTopic(AppState.MainForm, "EmIncShift")

    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles btnCancel.Click

        ' Nothing is written to mIncome, so the caller's income keeps its earlier shift settings.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub
    Private Sub txtAdd_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles txtAdd.TextChanged
        ' Any edit clears the "Must be numeric." mark until the box is validated again.
        erp.SetError(txtAdd, "")
    End Sub

    Private Sub txtMultiply_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles txtMultiply.TextChanged
        ' Same clearing for the multiplier box.
        erp.SetError(txtMultiply, "")
    End Sub

End Class
End Namespace
