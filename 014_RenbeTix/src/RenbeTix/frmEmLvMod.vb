' Implements a dialog for editing one employee leave record passed in by the caller. The
' constructor stores the record and a permission flag, and then Init fills the controls according
' to the record's calculation type and that flag. The OK handler writes the edited values back
' into the same object and checks the anniversary date. When the all-employees option is chosen,
' it also copies the ticked fields to every other aEmLv row with the same IdCoLv and saves each of
' them. Cancel and OK both close the form, and DialogResult tells the caller which button was
' used.
Imports Reports

Namespace RenbeTix
Public Class frmEmLvMod
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Permission flag: when False, Init disables the editing controls and OK, and the carry-over
    ''' TextChanged handler keeps the adjustment controls disabled.
    ''' </summary>
    Private m_IsOK As Boolean
    ''' <summary>
    ''' The record being edited; btnOK_Click writes its values into this object, and Init writes its
    ''' zero-normalised values into it too.
    ''' </summary>
    Private m_EmLv As EmployeeLeave


#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' InitializeComponent must run before the fields and txtEmployee are set, because the controls
    ''' do not exist until then; Employee is used only as display text.
    ''' </summary>
    Friend Sub New(ByVal Employee As String, ByVal EmLv As EmployeeLeave, ByVal IsOK As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.m_IsOK = IsOK
        Me.m_EmLv = EmLv
        Me.txtEmployee.Text = Employee

        ' Init reads m_EmLv and m_IsOK, so it has to come after both assignments above.
        Call Init()
    End Sub

#End Region

    Private Sub Init()

        Me.Top = AppState.MainForm.Top + 100
        Me.Left = AppState.MainForm.Left + 50

        ' This is a local alias of m_EmLv, so the normalising assignments below change the stored
        ' record itself.
        Dim EmLv As EmployeeLeave = Me.m_EmLv

        'change the text field
        txtTitle.Text = EmLv.Title

        'now we have to change the accrue field
        Select Case EmLv.Calculation
            ' Amount is disabled for non-accruing leave; the permission step later ANDs with this
            ' Enabled state, so the field stays disabled even when m_IsOK is True.
            Case RenbeTix.Support.cEnum.LvEarnCalculation.None
                Me.txtAccrue.Text = "Not Accrued"
                Me.lblAmount.Text = "Amount:"
                Me.lblAmount.Enabled = False
                Me.txtAmount.Enabled = False
                Me.chkAccrueDate.Visible = False
                Me.OnLabel.Visible = False
                AccrueDatePicker.Visible = False
            Case RenbeTix.Support.cEnum.LvEarnCalculation.PayPeriod
                Me.txtAccrue.Text = "By Pay Period"
                Me.lblAmount.Text = "Earned Per Period:"
                Me.chkEarn.Text = "Apply amount per period to all employees."
                Me.chkAccrueDate.Visible = False
                Me.OnLabel.Visible = False
                AccrueDatePicker.Visible = False
            Case RenbeTix.Support.cEnum.LvEarnCalculation.Hour
                Me.txtAccrue.Text = "By Hours Worked"
                Me.lblAmount.Text = "Earned Per Hour:"
                Me.chkEarn.Text = "Apply amount per hour to all employees."
                Me.chkAccrueDate.Visible = False
                Me.OnLabel.Visible = False
                AccrueDatePicker.Visible = False
            Case RenbeTix.Support.cEnum.LvEarnCalculation.WageIncrease
                Me.txtAccrue.Text = "As a Percentage of Income"
                Me.lblAmount.Text = "Percentage:"
                Me.chkEarn.Text = "Apply percentage to all employees."
                Me.chkAccrueDate.Visible = False
                Me.OnLabel.Visible = False
                AccrueDatePicker.Visible = False
            ' Anniversary is the only case that shows the date controls and loads AccrueDate into
            ' the picker; every other case hides them.
            Case RenbeTix.Support.cEnum.LvEarnCalculation.Anniversary
                Me.txtAccrue.Text = "On Anniversary Date"
                Me.lblAmount.Text = "Increase By:"
                Me.chkEarn.Text = "Apply amount of increase to all employees."
                Me.chkAccrueDate.Visible = True
                AccrueDatePicker.Value = EmLv.AccrueDate
                Me.OnLabel.Visible = True
                AccrueDatePicker.Visible = True
        End Select

        ' Magnitudes below 0.000001 are stored back as exactly 0; "0.00####" then shows two to six
        ' decimals, e.g. 7.5 shows as "7.50".
        If Math.Abs(EmLv.BeginningBalance) < 0.000001D Then EmLv.BeginningBalance = 0
        Me.txtBeginningBalance.Text = Format(EmLv.BeginningBalance, "0.00####")

        'and the rate
        If Math.Abs(EmLv.Rate) < 0.000001D Then EmLv.Rate = 0
        Me.txtAmount.Text = Format(EmLv.Rate, "0.00####")

        ' An active record shows the Active box only when the TechSupport setting is on, while an
        ' inactive record always shows it unchecked so it can be set active again.
        If EmLv.Status = RenbeTix.Support.cEnum.Status.Active Then
            Me.chkActive.Checked = True
            Me.chkActive.Visible = AppState.Program.TechSupport
        Else
            Me.chkActive.Checked = False
            Me.chkActive.Visible = True
        End If

        ' -1 is the "no limit" value, shown as "Unlimited"; btnOK_Click turns that text, "None" or
        ' any non-numeric entry back into -1.
        If EmLv.MaxBalance = -1 Then
            Me.txtMaxBalance.Text = "Unlimited"
        Else
            If Math.Abs(EmLv.MaxBalance) < 0.000001D Then EmLv.MaxBalance = 0
            Me.txtMaxBalance.Text = Format(EmLv.MaxBalance, "0.00####")
        End If

        If EmLv.MaxCarryOver = -1 Then
            Me.txtMaxCarryOver.Text = "Unlimited"
        Else
            If Math.Abs(EmLv.MaxCarryOver) < 0.000001D Then EmLv.MaxCarryOver = 0
            Me.txtMaxCarryOver.Text = Format(EmLv.MaxCarryOver, "0.00####")
        End If
        Me.AdjustmentUpDown.Value = EmLv.UseOrLoseAdjustment

        'enable or disable according to permissions.
        Me.lblEmployee.Enabled = Me.m_IsOK
        Me.txtEmployee.Enabled = Me.m_IsOK
        Me.lblTitle.Enabled = Me.m_IsOK
        Me.txtTitle.Enabled = Me.m_IsOK
        Me.lblAccrue.Enabled = Me.m_IsOK
        Me.txtAccrue.Enabled = Me.m_IsOK
        Me.lblBeginningBalance.Enabled = Me.m_IsOK
        ' ANDing keeps fields that the calculation case disabled turned off, whatever the
        ' permission flag says.
        Me.txtBeginningBalance.Enabled = Me.txtBeginningBalance.Enabled And Me.m_IsOK
        Me.lblAmount.Enabled = Me.m_IsOK
        Me.txtAmount.Enabled = Me.txtAmount.Enabled And Me.m_IsOK
        Me.lblMaxBalance.Enabled = Me.m_IsOK
        Me.txtMaxBalance.Enabled = Me.txtMaxBalance.Enabled And Me.m_IsOK
        Me.lblMaxCarryOver.Enabled = Me.m_IsOK
        Me.txtMaxCarryOver.Enabled = Me.txtMaxCarryOver.Enabled And Me.m_IsOK
        Me.grpAdvanced.Enabled = Me.m_IsOK
        Me.btnOK.Enabled = Me.m_IsOK
        Me.OnLabel.Enabled = Me.m_IsOK
        AccrueDatePicker.Enabled = Me.m_IsOK

    End Sub

    ''' <summary>
    ''' Fields are copied into m_EmLv in order before the anniversary check, so an early exit there
    ''' still leaves these values in the record while the dialog stays open.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        If Me.chkActive.Checked Then
            Me.m_EmLv.Status = RenbeTix.Support.cEnum.Status.Active
        Else
            Me.m_EmLv.Status = RenbeTix.Support.cEnum.Status.Inactive
        End If

        ' Non-numeric text, including an empty box, silently becomes 0 rather than raising an
        ' error.
        If IsNumeric(Me.txtBeginningBalance.Text) Then
            Me.m_EmLv.BeginningBalance = CDec(Me.txtBeginningBalance.Text)
        Else
            Me.m_EmLv.BeginningBalance = 0
        End If

        If IsNumeric(Me.txtAmount.Text) Then
            Me.m_EmLv.Rate = CDec(Me.txtAmount.Text)
        Else
            Me.m_EmLv.Rate = 0
        End If

        ' The comparisons are trimmed and upper-cased, so " unlimited " matches; text such as
        ' "abc" fails IsNumeric and also becomes -1.
        If Me.txtMaxBalance.Text.ToUpper.Trim = "NONE" Or _
                Me.txtMaxBalance.Text.ToUpper.Trim = "UNLIMITED" Or _
                                        Not IsNumeric(Me.txtMaxBalance.Text) Then
            Me.m_EmLv.MaxBalance = -1
        Else
            Me.m_EmLv.MaxBalance = CDec(Me.txtMaxBalance.Text)
        End If

        If Me.txtMaxCarryOver.Text.ToUpper.Trim = "NONE" Or _
                Me.txtMaxCarryOver.Text.ToUpper.Trim = "UNLIMITED" Or _
                                                Not IsNumeric(Me.txtMaxCarryOver.Text) Then
            Me.m_EmLv.MaxCarryOver = -1
        Else
            Me.m_EmLv.MaxCarryOver = CDec(Me.txtMaxCarryOver.Text)
        End If
        ' The adjustment is saved whether or not its control is enabled.
        Me.m_EmLv.UseOrLoseAdjustment = CInt(Me.AdjustmentUpDown.Value)

        If Me.m_EmLv.Calculation = RenbeTix.Support.cEnum.LvEarnCalculation.Anniversary Then
            ' The 1/1/1753 picker value counts as "no date" only when Rate is nonzero; with a rate
            ' of 0 that date is accepted and stored in AccrueDate.
            If Me.AccrueDatePicker.Value = #1/1/1753# And Me.m_EmLv.Rate <> 0 Then
                MessageBox.Show("You must assign a date when the leave balance will be increased.", _
                                  "No Date", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.AccrueDatePicker.Focus()
                Exit Sub
            Else
                Me.m_EmLv.AccrueDate = Me.AccrueDatePicker.Value
            End If
        End If

        'determine if changes are to be applied to all employee's leave
        If Me.rdoAll.Checked Then

            'prepare the cursor
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            ' Bulk path: each matching row is loaded as its own EmployeeLeave by Id, receives only
            ' the ticked fields, and is saved one at a time.
            Dim tmpSql As String
            Dim Da As New System.Data.OleDb.OleDbDataAdapter
            Dim objEmLv As EmployeeLeave
            Dim row As System.Data.DataRow
            Dim Dt As DataTable

            'the query to fill the data adapter's datatable
            'but NOT Me.m_EmLv.IdEm
            tmpSql = "SELECT Id FROM aEmLv " & _
                "WHERE IdCoLv = ?" & _
                " AND IdEm <> ?"
            ' OleDb binds "?" placeholders by position, so the two AddWithValue calls must stay in
            ' this order; the parameter names are not used for matching.
            Da.SelectCommand = New OleDb.OleDbCommand(tmpSql, AppState.Company.Connection)
            Da.SelectCommand.Parameters.AddWithValue("@IdCoLv", Me.m_EmLv.IdCoLv)
            ' Excluding the edited record's IdEm keeps this loop from touching the record the
            ' dialog itself is editing.
            Da.SelectCommand.Parameters.AddWithValue("@IdEm", Me.m_EmLv.IdEm)

            'fill data table
            Dt = New DataTable
            Da.Fill(Dt)

            'for each employee apply the changes

            For Each row In Dt.Rows
                'create the employee object
                objEmLv = New EmployeeLeave(CInt(row.Item("Id")))

                'change the leave object
                If chkBeginningBalance.Checked Then objEmLv.BeginningBalance = Me.m_EmLv.BeginningBalance
                If chkEarn.Checked Then objEmLv.Rate = Me.m_EmLv.Rate
                If chkMaxBalance.Checked Then objEmLv.MaxBalance = Me.m_EmLv.MaxBalance
                ' Ticking carry-over copies the use-or-lose adjustment as well, because the two
                ' values are edited together.
                If chkMaxCarryOver.Checked Then
                    objEmLv.MaxCarryOver = Me.m_EmLv.MaxCarryOver
                    objEmLv.UseOrLoseAdjustment = Me.m_EmLv.UseOrLoseAdjustment
                End If
                ' The date copy depends only on the checkbox, not on the target record's
                ' calculation type.
                If Me.chkAccrueDate.Checked Then objEmLv.AccrueDate = Me.m_EmLv.AccrueDate

                'now save
                objEmLv.Save()

            Next

        End If

        'return to normal state
        System.Windows.Forms.Cursor.Current = Cursors.Default

        ' Setting DialogResult lets a ShowDialog caller tell OK from Cancel after the form closes.
        Me.DialogResult = DialogResult.OK

        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel does not undo the zero-normalisation that Init has already written into m_EmLv.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles AdjustmentUpDown.KeyPress, chkMaxCarryOver.KeyPress, chkMaxBalance.KeyPress, chkEarn.KeyPress, chkBeginningBalance.KeyPress, chkActive.KeyPress, chkAccrueDate.KeyPress, txtMaxCarryOver.KeyPress, txtMaxBalance.KeyPress, txtBeginningBalance.KeyPress, txtAmount.KeyPress, AccrueDatePicker.KeyPress, rdoAll.KeyPress, rdoOne.KeyPress
        ' Enter (character 13) becomes a Tab when the user's TabOnEnter setting is on; marking the
        ' event Handled stops the Enter key itself from being processed.
        If Convert.ToInt32(e.KeyChar) = 13 And AppState.User.Setting_TabOnEnter Then
            Call RenbeTix.Support.cGen.SendTab()
            e.Handled = True
        End If
    End Sub

    Private Sub rdoAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoAll.CheckedChanged
        ' The per-field copy checkboxes can be used only while the all-employees option is
        ' selected.
        chkBeginningBalance.Enabled = rdoAll.Checked
        chkEarn.Enabled = rdoAll.Checked
        chkMaxBalance.Enabled = rdoAll.Checked
        chkMaxCarryOver.Enabled = rdoAll.Checked
        chkAccrueDate.Enabled = rdoAll.Checked
    End Sub

    Private Sub txtMaxCarryOver_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaxCarryOver.TextChanged
        ' Setting the carry-over text in Init raises this event, which sets the starting state: a
        ' numeric limit enables the adjustment controls, subject to permission, while "Unlimited"
        ' disables them.
        If IsNumeric(Me.txtMaxCarryOver.Text) Then
            lblAdjust.Enabled = Me.m_IsOK
            AdjustmentUpDown.Enabled = Me.m_IsOK
        Else
            lblAdjust.Enabled = False
            AdjustmentUpDown.Enabled = False
        End If
    End Sub

    'handle context-sensitive help
    Private Sub Help_Clicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Call ShowHelp()
    End Sub

    Private Sub Help_Requested(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Marking the request handled stops F1 help from being passed on to parent controls after
        ' this topic is shown.
        e.Handled = True
        Call ShowHelp()
    End Sub

    Private Sub ShowHelp()
        ' Both help paths open the same "EmLvMod" topic, owned by the main form.
        RenbeTix.Support.cGen.ShowHelpTopic(AppState.MainForm, "EmLvMod")
    End Sub

End Class
End Namespace
