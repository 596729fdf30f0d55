' Edits one company income record (clsCoInc), handed in by the caller, in a dialog. The
' constructor calls Display, which fills the lists from a fixed calculation table and the active
' aCoLv and aCoDed rows, copies the record into the controls, and locks fields by permission,
' record type and tech-support mode. Control events update the report-code bitmask held in
' txtReportCode and raise mbHasChanged. Both OK and a "Yes" answer when closing go through
' mSaveRecord, which writes the controls back and rebuilds Flags from the checked list.
' mCheckTaxConfig must pass before clsCoInc.Save runs, and Id then reports the saved id.
Option Explicit On 

Namespace RenbeTix
Public Class frmCoIncMod

    ''' <summary>
    ''' Starts as the record's id and is refreshed after each successful save, so a newly added
    ''' income returns its new id through the Id property.
    ''' </summary>
    Private mnIncId As Int32
    ''' <summary>
    ''' Result of the EditCompanyIncome permission check, read once in Display; it gates every
    ''' editable control and the OK button.
    ''' </summary>
    Private mbEditRight As Boolean
    ''' <summary>
    ''' Dirty flag set by nearly every control event and cleared only at the end of Display and
    ''' after a successful save; Closing prompts to save only while it is True.
    ''' </summary>
    Private mbHasChanged As Boolean
    ''' <summary>
    ''' The record being edited; mSaveRecord writes to this same object, so its fields change in
    ''' memory even when validation later refuses the save.
    ''' </summary>
    Private mcoCoInc As clsCoInc

    ''' <summary>
    ''' Scratch slot used by mCheckTaxConfig, one per IdHook value, holding the primary, secondary
    ''' and additional aCoDed row of that hook group, each with a found flag and a title for error
    ''' text.
    ''' </summary>
    Private Structure DedCheckType
        Dim IdPri As Int32
        Dim PriStatus As Boolean
        Dim PriTitle As String
        Dim IdAdd As Int32
        Dim AddStatus As Boolean
        Dim AddTitle As String
        Dim IdSec As Int32
        Dim SecStatus As Boolean
        Dim SecTitle As String
    End Structure

    Public Sub New(ByVal ao_CoInc As clsCoInc)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        mcoCoInc = ao_CoInc
        ' mnIncId must be set before Display runs; a zero id marks a new record, which also sets
        ' the window caption.
        mnIncId = mcoCoInc.Id

        ' Display is meant to run once: it appends combo and list items without clearing them
        ' first.
        Display()

    End Sub

    ''' <summary>
    ''' Populates the form from mcoCoInc and sets which controls can be edited; it always returns
    ''' the default 0.
    ''' </summary>
    Public Function Display() As Int32
        Dim ocmCheck As OleDb.OleDbCommand
        Dim ordCheck As OleDb.OleDbDataReader
        Dim lnI As Int32
        Dim lcError As String

        mbEditRight = AppState.Permissions.Checked(Support.cEnum.UserPermission.EditCompanyIncome)

        ' Widens the form far enough to show grpTech only in tech-support mode; otherwise the
        ' right edge stops just past btnHelp.
        If AppState.Program.TechSupport Then
            Me.Width = Me.grpTech.Left + Me.grpTech.Width + 25
            Me.grpTech.Visible = True
        Else
            Me.Width = Me.btnHelp.Left + Me.btnHelp.Width + 25
            Me.grpTech.Visible = False
        End If

        If mcoCoInc.Id = 0 Then
            Me.Text = " Add a New Income"
        Else
            Me.Text = " Modify an Income"
        End If

        ' Item ids 1 to 8 must equal the IncCalculation values named in the comments, because
        ' selection and the Rate/Basis choice compare them directly.
        With Me.cboCalculation
            .DisplayMember = "Display"
            .ValueMember = "Id"

            'Support.cEnum.IncCalculation.HoursAndRate
            .Items.Add(New RenbeTix.Support.cListItem("Hourly Rate", 1))
            'Support.cEnum.IncCalculation.UnitAndRate
            .Items.Add(New RenbeTix.Support.cListItem("Piece Rate", 2))
            'Support.cEnum.IncCalculation.FixedAnnual
            .Items.Add(New RenbeTix.Support.cListItem("Annual Salary", 3))
            'Support.cEnum.IncCalculation.VariableAmount
            .Items.Add(New RenbeTix.Support.cListItem("Variable Amount", 4))
            'Support.cEnum.IncCalculation.FixedAmount
            .Items.Add(New RenbeTix.Support.cListItem("Fixed Amount", 5))
            'Support.cEnum.IncCalculation.PercentOfSales
            .Items.Add(New RenbeTix.Support.cListItem("Percentage of Sales", 6))
            'Support.cEnum.IncCalculation.HoursAndRateNoHours
            .Items.Add(New RenbeTix.Support.cListItem("Hourly Rate, Hours Not Counted", 7))
            'Support.cEnum.IncCalculation.HourAndAmount
            .Items.Add(New RenbeTix.Support.cListItem("Hours and Amount", 8))
        End With

        ocmCheck = New OleDb.OleDbCommand
        ocmCheck.Connection = AppState.Company.Connection

        ' Only active aCoLv rows are offered, so a record tied to an inactive one shows no leave
        ' selection.
        ocmCheck.CommandText = "SELECT Id, Title FROM aCoLv WHERE Status =" & Support.cEnum.Status.Active
        ordCheck = ocmCheck.ExecuteReader

        With Me.cboLeave
            Do While ordCheck.Read
                .Items.Add(New RenbeTix.Support.cListItem(CType(ordCheck.Item("Title"), String), CType(ordCheck.Item("Id"), Int32)))
            Loop
        End With
        ordCheck.Close()

        Me.txtTitle.Text = mcoCoInc.Title
        Me.txtAbbreviation.Text = mcoCoInc.Abbreviation

        ' Selects the calculation whose Id matches the record. This fires
        ' cboCalculation_SelectedIndexChanged, which reformats a still-empty txtRate to 0.00; the
        ' real value is written just below, so this step must come first.
        For lnI = 0 To cboCalculation.Items.Count - 1
            If CType(Me.cboCalculation.Items.Item(lnI), RenbeTix.Support.cListItem).Id = mcoCoInc.Calculation Then
                Me.cboCalculation.SelectedIndex = lnI
                Exit For
            End If
        Next
        ' Rate-type calculations show Rate with 2 to 6 decimals (12.5 shows as 12.50, 1.2345678 as
        ' 1.234568); amount-type calculations show Basis with exactly 2 decimals.
        Select Case mcoCoInc.Calculation
            Case Support.cEnum.IncCalculation.HoursAndRate, Support.cEnum.IncCalculation.UnitAndRate, _
                Support.cEnum.IncCalculation.PercentOfSales, Support.cEnum.IncCalculation.HoursAndRateNoHours
                ' A rate within a millionth of zero, such as 0.0000004, is stored back on the
                ' record as exactly 0 so the field shows 0.00.
                If System.Math.Abs(mcoCoInc.Rate) < 0.000001 Then
                    mcoCoInc.Rate = 0
                End If
                Me.txtRate.Text = Format(mcoCoInc.Rate, "0.00####")
            Case Support.cEnum.IncCalculation.FixedAmount, Support.cEnum.IncCalculation.FixedAnnual, _
                Support.cEnum.IncCalculation.VariableAmount, Support.cEnum.IncCalculation.HourAndAmount
                Me.txtRate.Text = Format(mcoCoInc.Basis, "0.00")
        End Select

        Me.txtId.Text = mcoCoInc.Id
        Me.txtStatus.Text = mcoCoInc.Status
        Me.txtRecordType.Text = mcoCoInc.RecordType
        Me.txtAnchor.Text = mcoCoInc.Anchor
        Me.txtPattern.Text = mcoCoInc.Pattern
        ' txtReportCode must be filled before the check boxes: setting Checked fires handlers that
        ' parse this text as an Int32.
        Me.txtReportCode.Text = mcoCoInc.ReportCode
        ' Each check box reflects one bit of ReportCode, tested by masking; a box is checked only
        ' when its whole flag value is present.
        Me.chkMinWage.Checked = (mcoCoInc.ReportCode And Support.cEnum.ReportCode.MinWage) = Support.cEnum.ReportCode.MinWage
        Me.chkNonMonetary.Checked = (mcoCoInc.ReportCode And Support.cEnum.ReportCode.NonMon) = Support.cEnum.ReportCode.NonMon
        Me.chkOvertime.Checked = (mcoCoInc.ReportCode And Support.cEnum.ReportCode.OverTime) = Support.cEnum.ReportCode.OverTime
        Me.chkTips.Checked = (mcoCoInc.ReportCode And Support.cEnum.ReportCode.Tips) = Support.cEnum.ReportCode.Tips
        Me.chkFringe.Checked = (mcoCoInc.ReportCode And Support.cEnum.ReportCode.FB) = Support.cEnum.ReportCode.FB
        Me.chkReimbursement.Checked = (mcoCoInc.ReportCode And Support.cEnum.ReportCode.Reimb) = Support.cEnum.ReportCode.Reimb
        Me.chkW2OtherBox.Checked = (mcoCoInc.ReportCode And Support.cEnum.ReportCode.W2Box) = Support.cEnum.ReportCode.W2Box
        Me.txtW2Code.Text = mcoCoInc.W2Code.Trim

        'Leave Status
        With Me.cboLeave
            .DisplayMember = "Display"
            For lnI = 0 To .Items.Count - 1
                If CType(.Items(lnI), RenbeTix.Support.cListItem).Id = mcoCoInc.IdCoLv Then
                    .SelectedIndex = lnI
                    Exit For
                End If
            Next
        End With

        ' Lists active aCoDed rows in ListPosition order; an item starts checked when the bit at
        ' that row's Id is set in the record's Flags.
        With Me.lst
            ocmCheck.CommandText = "SELECT Id, Title FROM aCoDed WHERE Status = " & Support.cEnum.Status.Active & " ORDER BY ListPosition"
            ordCheck = ocmCheck.ExecuteReader
            .DisplayMember = "Display"
            .ValueMember = "Id"
            Do While ordCheck.Read
                If Support.cGen.BitCheck(mcoCoInc.Flags, CType(ordCheck.Item("Id"), Int32)) Then
                    .Items.Add(New RenbeTix.Support.cListItem(CType(ordCheck.Item("Title"), String), CType(ordCheck.Item("Id"), Int32)), True)
                Else
                    .Items.Add(New RenbeTix.Support.cListItem(CType(ordCheck.Item("Title"), String), CType(ordCheck.Item("Id"), Int32)), False)
                End If
            Loop
        End With
        ordCheck.Close()

        ' A record that is not user-created, viewed outside tech-support mode, gets a warning.
        ' Listed anchors get an explanation; other anchors leave lcError empty, and the box is
        ' still shown.
        If (mcoCoInc.RecordType <> Support.cEnum.RecordType.User) And Not AppState.Program.TechSupport Then
            Select Case mcoCoInc.Anchor
                Case Support.cEnum.IncAnchor.BaseRate, Support.cEnum.IncAnchor.Deferred, Support.cEnum.IncAnchor.Entertainment, _
                    Support.cEnum.IncAnchor.FB, Support.cEnum.IncAnchor.FedTax, Support.cEnum.IncAnchor.FICA, _
                    Support.cEnum.IncAnchor.FUTA, Support.cEnum.IncAnchor.Making, Support.cEnum.IncAnchor.MedShare, _
                    Support.cEnum.IncAnchor.Medicare, Support.cEnum.IncAnchor.OverMake, Support.cEnum.IncAnchor.OverWage, _
                    Support.cEnum.IncAnchor.Piece, Support.cEnum.IncAnchor.Reimbursement, Support.cEnum.IncAnchor.StateTax, _
                    Support.cEnum.IncAnchor.Subtotal, Support.cEnum.IncAnchor.Medicare, Support.cEnum.IncAnchor.Vacation
                    lcError = "Pre-defined incomes cannot be modified.  While you can view the setup for this income, you can only modify incomes that you have created." & Chr(13) & Chr(10) & Chr(13) & Chr(10)
                    lcError = lcError & "You can change the setup for this income for an individual employee in the Employee Setup window."
                Case Else
                    lcError = ""
            End Select
            MessageBox.Show(lcError, "Item Cannot Be Modified", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        ' Each field is editable only when the user holds the edit permission and the record is
        ' user-created or the program is in tech-support mode.
        Me.lblTitle.Enabled = (((mcoCoInc.RecordType = Support.cEnum.RecordType.User) Or AppState.Program.TechSupport) And mbEditRight)
        Me.txtTitle.Enabled = (((mcoCoInc.RecordType = Support.cEnum.RecordType.User) Or AppState.Program.TechSupport) And mbEditRight)
        Me.lblAbbreviation.Enabled = (((mcoCoInc.RecordType = Support.cEnum.RecordType.User) Or AppState.Program.TechSupport) And mbEditRight)
        Me.txtAbbreviation.Enabled = (((mcoCoInc.RecordType = Support.cEnum.RecordType.User) Or AppState.Program.TechSupport) And mbEditRight)
        Me.lblCalculation.Enabled = (((mcoCoInc.RecordType = Support.cEnum.RecordType.User) Or AppState.Program.TechSupport) And mbEditRight)
        Me.cboCalculation.Enabled = (((mcoCoInc.RecordType = Support.cEnum.RecordType.User) Or AppState.Program.TechSupport) And mbEditRight)
        Me.lblRate.Enabled = (((mcoCoInc.RecordType = Support.cEnum.RecordType.User) Or AppState.Program.TechSupport) And mbEditRight)
        Me.txtRate.Enabled = (((mcoCoInc.RecordType = Support.cEnum.RecordType.User) Or AppState.Program.TechSupport) And mbEditRight)
        Me.lblList.Enabled = (((mcoCoInc.RecordType = Support.cEnum.RecordType.User) Or AppState.Program.TechSupport) And mbEditRight)
        Me.lst.Enabled = (((mcoCoInc.RecordType = Support.cEnum.RecordType.User) Or AppState.Program.TechSupport) And mbEditRight)
        Me.chkMinWage.Enabled = (((mcoCoInc.RecordType = Support.cEnum.RecordType.User) Or AppState.Program.TechSupport) And mbEditRight)
        Me.chkNonMonetary.Enabled = (((mcoCoInc.RecordType = Support.cEnum.RecordType.User) Or AppState.Program.TechSupport) And mbEditRight)
        Me.chkOvertime.Enabled = (((mcoCoInc.RecordType = Support.cEnum.RecordType.User) Or AppState.Program.TechSupport) And mbEditRight)
        Me.chkTips.Enabled = (((mcoCoInc.RecordType = Support.cEnum.RecordType.User) Or AppState.Program.TechSupport) And mbEditRight)
        Me.chkFringe.Enabled = (((mcoCoInc.RecordType = Support.cEnum.RecordType.User) Or AppState.Program.TechSupport) And mbEditRight)
        Me.chkReimbursement.Enabled = (((mcoCoInc.RecordType = Support.cEnum.RecordType.User) Or AppState.Program.TechSupport) And mbEditRight)
        Me.lblW2Code.Enabled = (((mcoCoInc.RecordType = Support.cEnum.RecordType.User) Or AppState.Program.TechSupport) And mbEditRight)
        Me.txtW2Code.Enabled = (((mcoCoInc.RecordType = Support.cEnum.RecordType.User) Or AppState.Program.TechSupport) And mbEditRight)
        ' The W-2 other-box flag and the OK button depend on permission alone, so permitted users
        ' can save a pre-defined income with only this flag changed.
        Me.chkW2OtherBox.Enabled = mbEditRight
        Me.lblLeave.Enabled = (((mcoCoInc.RecordType = Support.cEnum.RecordType.User) Or AppState.Program.TechSupport) And mbEditRight)
        Me.cboLeave.Enabled = (((mcoCoInc.RecordType = Support.cEnum.RecordType.User) Or AppState.Program.TechSupport) And mbEditRight)
        Me.btnOK.Enabled = mbEditRight
        ' The GUID link is shown only in tech-support mode.
        Me.lnkShowGUID.Visible = AppState.Program.TechSupport
        ' Filling the controls above fired the change handlers, so the dirty flag is cleared last
        ' to avoid a save prompt for an untouched form.
        mbHasChanged = False


    End Function

    ''' <summary>
    ''' Prompts only when something changed. Yes closes only if the save and its validation succeed,
    ''' No discards, and Cancel keeps the form open.
    ''' </summary>
    Private Sub frmCoIncMod_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        Dim lcAnswer As DialogResult

        If mbHasChanged Then
            lcAnswer = MessageBox.Show("Do you want to save the changes?", "Company Income Setup", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If lcAnswer = DialogResult.Yes Then
                If mSaveRecord() Then
                    e.Cancel = False
                Else
                    e.Cancel = True
                End If
            ElseIf lcAnswer = DialogResult.No Then
                e.Cancel = False
            ElseIf lcAnswer = DialogResult.Cancel Then
                e.Cancel = True
            End If
        End If

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' mSaveRecord clears mbHasChanged on success, so the Close here does not trigger a second
        ' save prompt in Closing.
        If mSaveRecord() Then
            Me.Close()
            Me.DialogResult = DialogResult.OK
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing still runs, so pending changes bring up the save prompt before the form goes
        ' away.
        Me.Close()
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        mShowHelp()
    End Sub

    Private Sub mShowHelp()
        Support.cGen.ShowHelpTopic(AppState.MainForm, "CoIncMod")
    End Sub

    ''' <summary>
    ''' Marks F1 help as handled so it is not passed on further, then shows the same topic as the
    ''' Help button.
    ''' </summary>
    Private Sub frmCoIncMod_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        mShowHelp()
    End Sub

    ''' <summary>
    ''' The report-code handlers all work the same way: parse txtReportCode, then OR the flag in
    ''' when checked or AND NOT it out when cleared. With a code of 5 and a flag worth 2, checking
    ''' gives 7 and unchecking returns 5.
    ''' </summary>
    Private Sub chkMinWage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMinWage.CheckedChanged
        Dim lnCode As Int32
        lnCode = CType(Me.txtReportCode.Text, Int32)
        If Me.chkMinWage.Checked Then
            lnCode = lnCode Or Support.cEnum.ReportCode.MinWage
        Else
            lnCode = lnCode And Not Support.cEnum.ReportCode.MinWage
        End If
        ' Writing the text back also fires _DataChanged through txtReportCode.TextChanged.
        Me.txtReportCode.Text = CType(lnCode, String)
        mbHasChanged = True
    End Sub

    Private Sub chkNonMonetary_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNonMonetary.CheckedChanged
        Dim lnCode As Int32
        lnCode = CType(Me.txtReportCode.Text, Int32)
        If Me.chkNonMonetary.Checked Then
            lnCode = lnCode Or Support.cEnum.ReportCode.NonMon
        Else
            lnCode = lnCode And Not Support.cEnum.ReportCode.NonMon
        End If
        Me.txtReportCode.Text = CType(lnCode, String)
        mbHasChanged = True
    End Sub

    Private Sub chkOvertime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOvertime.CheckedChanged
        Dim lnCode As Int32
        lnCode = CType(Me.txtReportCode.Text, Int32)
        If Me.chkOvertime.Checked Then
            lnCode = lnCode Or Support.cEnum.ReportCode.OverTime
        Else
            lnCode = lnCode And Not Support.cEnum.ReportCode.OverTime
        End If
        Me.txtReportCode.Text = CType(lnCode, String)
        mbHasChanged = True
    End Sub

    Private Sub chkTips_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTips.CheckedChanged
        Dim lnCode As Int32
        lnCode = CType(Me.txtReportCode.Text, Int32)
        If Me.chkTips.Checked Then
            lnCode = lnCode Or Support.cEnum.ReportCode.Tips
        Else
            lnCode = lnCode And Not Support.cEnum.ReportCode.Tips
        End If
        Me.txtReportCode.Text = CType(lnCode, String)
        mbHasChanged = True
    End Sub

    Private Sub chkFringe_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFringe.CheckedChanged
        Dim lnCode As Int32
        lnCode = CType(Me.txtReportCode.Text, Int32)
        If Me.chkFringe.Checked Then
            lnCode = lnCode Or Support.cEnum.ReportCode.FB
        Else
            lnCode = lnCode And Not Support.cEnum.ReportCode.FB
        End If
        Me.txtReportCode.Text = CType(lnCode, String)
        mbHasChanged = True
    End Sub

    Private Sub chkReimbursement_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkReimbursement.CheckedChanged
        Dim lnCode As Int32
        lnCode = CType(Me.txtReportCode.Text, Int32)
        If Me.chkReimbursement.Checked Then
            lnCode = lnCode Or Support.cEnum.ReportCode.Reimb
        Else
            lnCode = lnCode And Not Support.cEnum.ReportCode.Reimb
        End If
        Me.txtReportCode.Text = CType(lnCode, String)
        mbHasChanged = True
    End Sub

    Private Sub chkW2OtherBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkW2OtherBox.CheckedChanged
        Dim lnCode As Int32
        lnCode = CType(Me.txtReportCode.Text, Int32)
        If Me.chkW2OtherBox.Checked Then
            lnCode = lnCode Or Support.cEnum.ReportCode.W2Box
        Else
            lnCode = lnCode And Not Support.cEnum.ReportCode.W2Box
        End If
        Me.txtReportCode.Text = CType(lnCode, String)
        mbHasChanged = True
    End Sub

    ''' <summary>
    ''' Relabels the amount field and reformats its value to the precision of the new calculation
    ''' type. Val reads only the leading number, so switching a rate of 1.234567 to an amount type
    ''' leaves 1.23.
    ''' </summary>
    Private Sub cboCalculation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCalculation.SelectedIndexChanged

        Select Case CType(Me.cboCalculation.SelectedItem, RenbeTix.Support.cListItem).Id
            Case Support.cEnum.IncCalculation.HoursAndRate, Support.cEnum.IncCalculation.UnitAndRate, _
                Support.cEnum.IncCalculation.PercentOfSales, Support.cEnum.IncCalculation.HoursAndRateNoHours
                Me.lblRate.Text = "Rate:"
                Me.txtRate.Text = Format(Val(Me.txtRate.Text), "0.00####")
            Case Else
                Me.lblRate.Text = "Amount:"
                Me.txtRate.Text = Format(Val(Me.txtRate.Text), "0.00")
        End Select
        mbHasChanged = True
    End Sub

    ''' <summary>
    ''' One handler for the plain text boxes and the leave combo; any edit marks the form dirty.
    ''' </summary>
    Private Sub _DataChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLeave.SelectedIndexChanged, txtStatus.TextChanged, txtRecordType.TextChanged, txtTitle.TextChanged, txtAbbreviation.TextChanged, txtRate.TextChanged, txtPattern.TextChanged, txtAnchor.TextChanged, txtReportCode.TextChanged, txtW2Code.TextChanged
        mbHasChanged = True
    End Sub

    ''' <summary>
    ''' With the user's auto-capitals setting on, the title is rewritten through ProperNoun when
    ''' focus leaves it.
    ''' </summary>
    Private Sub txtTitle_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTitle.Validating
        If AppState.User.Setting_AutoCapitals Then
            Me.txtTitle.Text = Support.cGen.ProperNoun(Me.txtTitle.Text)
        End If
    End Sub

    Private Sub txtAbbreviation_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAbbreviation.Validating
        If AppState.User.Setting_AutoCapitals Then
            Me.txtAbbreviation.Text = Support.cGen.ProperNoun(Me.txtAbbreviation.Text)
        End If
    End Sub

    ''' <summary>
    ''' Normalizes whatever was typed into a number at the current calculation's precision. Val
    ''' stops at the first character that is not numeric, so "12.5x" becomes 12.50 and "abc" becomes
    ''' 0.00, leaving text that mSaveRecord can convert to Decimal.
    ''' </summary>
    Private Sub txtRate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtRate.Validating

        Select Case CType(Me.cboCalculation.SelectedItem, RenbeTix.Support.cListItem).Id
            Case Support.cEnum.IncCalculation.HoursAndRate, Support.cEnum.IncCalculation.UnitAndRate, _
                Support.cEnum.IncCalculation.PercentOfSales, Support.cEnum.IncCalculation.HoursAndRateNoHours
                Me.txtRate.Text = Format(Val(Me.txtRate.Text), "0.00####")
            Case Else
                Me.txtRate.Text = Format(Val(Me.txtRate.Text), "0.00")
        End Select
    End Sub

    ''' <summary>
    ''' When the user's tab-on-enter setting is on, Enter (character 13) moves focus as Tab would,
    ''' and the key is swallowed so it is not handled further.
    ''' </summary>
    Private Sub objEnter_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStatus.KeyPress, txtRecordType.KeyPress, txtRate.KeyPress, txtAnchor.KeyPress, cboLeave.KeyPress, cboCalculation.KeyPress, txtAbbreviation.KeyPress, txtPattern.KeyPress, txtTitle.KeyPress, txtW2Code.KeyPress, lst.KeyPress, chkMinWage.KeyPress, chkNonMonetary.KeyPress, chkOvertime.KeyPress, chkTips.KeyPress, chkFringe.KeyPress, chkReimbursement.KeyPress, txtReportCode.KeyPress
        If Convert.ToInt32(e.KeyChar) = 13 And AppState.User.Setting_TabOnEnter Then
            Support.cGen.SendTab()
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Wired only to TextBox controls, since the sender is cast to TextBox.
    ''' </summary>
    Private Sub _SelectText(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTitle.GotFocus, txtAbbreviation.GotFocus, txtRate.GotFocus, txtPattern.GotFocus, txtAnchor.GotFocus, txtReportCode.GotFocus, txtW2Code.GotFocus
        CType(sender, TextBox).SelectAll()
    End Sub

    ''' <summary>
    ''' Copies the controls into mcoCoInc, validates, and saves. It returns False without saving on
    ''' a blank title or a failed mCheckTaxConfig.
    ''' </summary>
    Private Function mSaveRecord() As Boolean
        Dim lcError As String
        Dim lcTitle As String
        Dim lnFlags As String
        Dim lnCheck As Int32
        Dim lnSupId As Int32

        lcTitle = Me.txtTitle.Text.Trim

        If lcTitle = "" Then
            MessageBox.Show("The title cannot be blank.", "Missing Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.txtTitle.Focus()
            Return False
        Else
            ' The blank test uses the trimmed title, but the stored title is the untrimmed text.
            mcoCoInc.Title = Me.txtTitle.Text
        End If

        ' With no abbreviation, the first 8 characters of the trimmed title are used, so "Overtime
        ' Premium" gives "Overtime"; shorter titles are used whole.
        If Me.txtAbbreviation.Text.Trim = "" Then
            'Truncate the title to get an abbreviation
            If lcTitle.Length <= 8 Then
                mcoCoInc.Abbreviation = lcTitle
            Else
                mcoCoInc.Abbreviation = lcTitle.Substring(0, 8)
            End If
        Else
            mcoCoInc.Abbreviation = Me.txtAbbreviation.Text
        End If

        mcoCoInc.Calculation = CType(Me.cboCalculation.SelectedItem, RenbeTix.Support.cListItem).Id

        ' Only one of Rate or Basis is written, picked by calculation type; the other keeps its
        ' previous value on the record.
        Select Case mcoCoInc.Calculation
            Case Support.cEnum.IncCalculation.HoursAndRate, Support.cEnum.IncCalculation.UnitAndRate, _
                Support.cEnum.IncCalculation.PercentOfSales, Support.cEnum.IncCalculation.HoursAndRateNoHours
                mcoCoInc.Rate = CType(Me.txtRate.Text, Decimal)
            Case Else
                mcoCoInc.Basis = CType(Me.txtRate.Text, Decimal)
        End Select

        'Leave Hook
        mcoCoInc.IdCoLv = CType(Me.cboLeave.SelectedItem, RenbeTix.Support.cListItem).Id

        mcoCoInc.W2Code = Me.txtW2Code.Text
        ' The hidden tech fields are converted straight from their text, so each must hold a
        ' number valid for its type.
        mcoCoInc.Status = CType(Me.txtStatus.Text, Support.cEnum.Status)
        mcoCoInc.RecordType = CType(Me.txtRecordType.Text, Support.cEnum.RecordType)
        mcoCoInc.Anchor = CType(Me.txtAnchor.Text, Support.cEnum.IncAnchor)
        mcoCoInc.Pattern = CType(Me.txtPattern.Text, Int32)
        mcoCoInc.ReportCode = CType(Me.txtReportCode.Text, Support.cEnum.ReportCode)

        'Save flags
        lnFlags = mcoCoInc.Flags
        For lnCheck = 0 To Me.lst.Items.Count - 1
            lnSupId = CType(lst.Items.Item(lnCheck), RenbeTix.Support.cListItem).Id
            If lst.GetItemCheckState(lnCheck) = CheckState.Checked Then
                lnFlags = Support.cGen.BitSet(lnFlags, lnSupId)
            Else
                lnFlags = Support.cGen.BitReset(lnFlags, lnSupId)
            End If
        Next
        mcoCoInc.Flags = lnFlags

        ' The flags are already on mcoCoInc at this point, which mCheckTaxConfig both reads and
        ' may clear bits in.
        If mCheckTaxConfig() Then
            'Save the information
            mcoCoInc.Save()
            ' Save can assign an id to a new record; copying it here makes the Id property return
            ' it.
            mnIncId = mcoCoInc.Id
            mbHasChanged = False
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Groups active aCoDed rows by IdHook and checks mcoCoInc.Flags against each group. Returns
    ''' False with a message at the first conflict found, after focusing the list.
    ''' </summary>
    Private Function mCheckTaxConfig() As Boolean

        Dim ocmCheck As OleDb.OleDbCommand
        Dim ordCheck As OleDb.OleDbDataReader
        Dim lcError As String
        Dim lbOkToSave As Boolean
        Dim lnCode As Int32
        ' Indexed directly by IdHook, so every active row's IdHook must lie between 0 and 280.
        Dim udtChild(280) As DedCheckType
        Dim lbAddCheck As Boolean
        Dim lbPriCheck As Boolean
        Dim lbSecCheck As Boolean
        Dim lnDedId As Int32
        Dim lnDedHookId As Int32

        ocmCheck = New OleDb.OleDbCommand
        ocmCheck.Connection = AppState.Company.Connection
        ocmCheck.CommandText = "SELECT Id, IdHook, IsPaired, Title FROM aCoDed WHERE Status = " & Support.cEnum.Status.Active

        ordCheck = ocmCheck.ExecuteReader

        Do While ordCheck.Read
            lnDedId = CType(ordCheck.Item("Id"), Int32)
            lnDedHookId = CType(ordCheck.Item("IdHook"), Int32)
            ' A paired row whose Id equals its IdHook is the group's primary; a paired row with
            ' any other Id is its secondary. An unpaired row whose Id differs from its IdHook is
            ' an additional; an unpaired row with Id equal to IdHook is not recorded. A later row
            ' of the same role and hook overwrites an earlier one.
            If CType(ordCheck.Item("IsPaired"), Boolean) = True Then
                'Paired item
                If lnDedId = lnDedHookId Then
                    'primary
                    udtChild(lnDedHookId).IdPri = lnDedId
                    udtChild(lnDedHookId).PriStatus = True
                    udtChild(lnDedHookId).PriTitle = CStr(ordCheck.Item("Title"))
                Else
                    'Secondary
                    udtChild(lnDedHookId).IdSec = lnDedId
                    udtChild(lnDedHookId).SecStatus = True
                    udtChild(lnDedHookId).SecTitle = CStr(ordCheck.Item("Title"))
                End If
            Else
                If lnDedId <> lnDedHookId Then
                    'Additional
                    udtChild(lnDedHookId).IdAdd = lnDedId
                    udtChild(lnDedHookId).AddStatus = True
                    udtChild(lnDedHookId).AddTitle = CStr(ordCheck.Item("Title"))
                End If
            End If
        Loop
        ordCheck.Close()

        lbOkToSave = True
        ' Slot 0 is never checked, so rows with IdHook 0 are grouped but not validated.
        For lnCode = 1 To 280

            'Check for invalid tax configurations
            If (udtChild(lnCode).IdSec <> 0) And Not udtChild(lnCode).SecStatus Then
                mcoCoInc.Flags = Support.cGen.BitReset(mcoCoInc.Flags, udtChild(lnCode).IdSec)
            ElseIf (udtChild(lnCode).IdPri <> 0) And Not udtChild(lnCode).PriStatus Then
                mcoCoInc.Flags = Support.cGen.BitReset(mcoCoInc.Flags, udtChild(lnCode).IdPri)
            ElseIf (udtChild(lnCode).IdPri <> 0) And (udtChild(lnCode).IdSec <> 0) Then

                If Support.cGen.BitCheck(mcoCoInc.Flags, udtChild(lnCode).IdPri) And Support.cGen.BitCheck(mcoCoInc.Flags, udtChild(lnCode).IdSec) Then
                    lcError = "This income is set to be subject to both '" & udtChild(lnCode).PriTitle & "' and '" & udtChild(lnCode).SecTitle _
                                   & "'." & Chr(13) & Chr(10) & Chr(13) & Chr(10)
                    lcError = lcError & "You can set it subject to one or the other, BUT NOT BOTH."
                    MessageBox.Show(lcError, "Invalid Tax Configuration", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Me.lst.Focus()
                    lbOkToSave = False
                    Exit For
                End If

            End If

            'Check missing primary return
            If (udtChild(lnCode).IdAdd <> 0) And udtChild(lnCode).AddStatus Then
                If Support.cGen.BitCheck(mcoCoInc.Flags, udtChild(lnCode).IdAdd) Then
                    If udtChild(lnCode).IdPri = 0 Then
                        lbAddCheck = True
                    ElseIf Not Support.cGen.BitCheck(mcoCoInc.Flags, udtChild(lnCode).IdPri) Then
                        lbAddCheck = True
                    Else
                        lbAddCheck = False
                    End If
                    If udtChild(lnCode).IdSec = 0 Then
                        lbSecCheck = True
                    ElseIf Not Support.cGen.BitCheck(mcoCoInc.Flags, udtChild(lnCode).IdSec) Then
                        lbSecCheck = True
                    Else
                        lbSecCheck = False
                    End If
                    ' Fails only when both partners are missing or clear. With additional A,
                    ' primary P and secondary S, flags A alone fail while A+P and A+S pass; a
                    ' group with an additional but no primary or secondary fails whenever A is
                    ' set.
                    If lbAddCheck And lbSecCheck Then
                        'Additional is checked, but neither primary or secondary are!
                        lcError = "This income is set to be subject to '" & udtChild(lnCode).AddTitle & "'. " & Chr(13) & Chr(10) & Chr(13) & Chr(10)
                        lcError = lcError & "For this to be valid it must also be subject to either '" & udtChild(lnCode).PriTitle _
                                   & "' or '" & udtChild(lnCode).SecTitle & "'." & Chr(13) & Chr(10) & Chr(13) & Chr(10)
                        lcError = lcError & "It cannot be set as subject to '" & udtChild(lnCode).AddTitle & "' alone."
                        MessageBox.Show(lcError, "Invalid Tax Configuration", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Me.lst.Focus()
                        lbOkToSave = False
                        Exit For
                    End If
                End If
            End If
        Next

        ' True only when the loop ran to the end without hitting either conflict.
        Return lbOkToSave

    End Function

    ''' <summary>
    ''' The record's id as of construction, or after the latest successful save, for callers to read
    ''' once the dialog closes.
    ''' </summary>
    Public ReadOnly Property Id() As Int32
        Get
            Return mnIncId
        End Get
    End Property

    ''' <summary>
    ''' Shows the record's IncGUID in a plain message box; the link is visible only in tech-support
    ''' mode.
    ''' </summary>
    Private Sub lnkShowGUID_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkShowGUID.LinkClicked
        MessageBox.Show(mcoCoInc.IncGUID)
    End Sub
End Class
End Namespace
