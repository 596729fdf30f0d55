' Drives a Windows form that steps through a list of recipients one at a time, so the user can
' enter, edit, save, print a check for, void or delete each recipient's Form 1099 pay record. Fill
' loads or creates the Reports.PayRecord for the list item at Index and pulls its year-to-date
' figures. DisplayData then builds the compensation and tax grids, and Calculate fills in the
' amounts and summary labels. Grid edits write back into PayRecord, which recalculates its totals
' before the display is refreshed. Proceed and GoBack move Index and call Fill again. Save writes
' the record and stores its new Id and Status back into the list item, so a later visit reloads
' the saved record instead of creating a new one.
Imports System.Data.OleDb
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Controls.Grid
Imports Reports

Namespace RenbeTix
Public Class frmPaMod

#Region "Module level attributes"
    ''' <summary>
    ''' One-shot flag, cleared on the first Activated, so initial focus is set only once.
    ''' </summary>
    Private First As Boolean = True
    ''' <summary>
    ''' Set after a check is sent to print, so that VisibleChanged reloads the check number from the
    ''' database once the form is shown again.
    ''' </summary>
    Private CheckPrinted As Boolean
    Private NewRecord As Boolean
    Private Dividend As Decimal
    ''' <summary>
    ''' Position in ToPayAL of the recipient being shown; Proceed and GoBack change it before
    ''' calling Fill.
    ''' </summary>
    Private Index As Integer
    ''' <summary>
    ''' Items are cListItem. Id is the recipient; IdAux is the pay record Id, where 0 means no
    ''' record exists yet. Status and Display are also read and written here.
    ''' </summary>
    Private ToPayAL As ArrayList
    Private PayDate As Date
    Private BeginDate As Date
    Private EndDate As Date
    ''' <summary>
    ''' Record currently displayed. It is replaced by each Fill, and every grid edit and button acts
    ''' on it.
    ''' </summary>
    Private PayRecord As Reports.PayRecord
    Private fRecipient As String
    ''' <summary>
    ''' Year-to-date sums that Fill computes with the current record's own amounts taken out.
    ''' Calculate adds the current record back in when it shows the YTD labels.
    ''' </summary>
    Private YtdIncome As Decimal
    Private YtdDeductions As Decimal
    Private YtdDividend As Decimal
    Private CurDeductions As Decimal
    Private YtdHours As Decimal
    Private YtdPieces As Decimal
    Private YtdSales As Decimal

    Private HelpSuspended As Boolean

    Private EventSuspended As Boolean
    Private Edited As Boolean
#End Region

#Region "Component Initialization"
    ''' <summary>
    ''' The form becomes an MDI child of the main form. Navigation reads ToPayAL, and Save updates
    ''' its items in place.
    ''' </summary>
    Public Sub New(ByRef ao_ToPayAL As ArrayList, _
            ByVal ad_PayDate As Date, _
            ByVal ad_BeginDate As Date, _
            ByVal ad_EndDate As Date)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        MdiParent = AppState.MainForm

        ToPayAL = ao_ToPayAL
        PayDate = ad_PayDate
        BeginDate = ad_BeginDate
        EndDate = ad_EndDate
    End Sub
#End Region

#Region "Form Initialization"
    Private Sub frmPaMod_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Every close pops one entry from the shared form stack, including closes started by
        ' navigation, OK, Cancel, Delete or a permission Stop.
        AppState.FormStack.Pop()
    End Sub

    ''' <summary>
    ''' Loads the department combo once for the form's lifetime and sizes the grid columns as fixed
    ''' fractions of each grid's current width. Fill later selects the matching department for each
    ''' record.
    ''' </summary>
    Private Sub frmPaMod_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lsql As String
        Dim lcmd As OleDbCommand
        Dim lrdr As OleDbDataReader

        CheckPrinted = False

        'Load dp combo
        lsql = "SELECT Id, Title FROM aDp " _
                & "WHERE Status = " & Status.Active & " " _
                & "ORDER BY ListPosition"
        ' The reader is read to the end and then closed before any other command runs on the
        ' shared company connection.
        lcmd = New OleDbCommand(lsql, AppState.Company.Connection)
        lrdr = lcmd.ExecuteReader
        cboDp.DisplayMember = "Display"
        cboDp.Items.Clear()

        While lrdr.Read
            cboDp.Items.Add(New cListItem(CStr(lrdr("Title")), _
                    CInt(lrdr("Id"))))
        End While
        lrdr.Close()

        'grdcmp
        'format columns
        grdCmp.Column(0).Width = grdCmp.Width * 0.46835443037974683
        grdCmp.Column(0).Alignment = ContentAlignment.MiddleLeft
        grdCmp.Column(0).Text = "Compensation"
        grdCmp.Column(1).Width = grdCmp.Width * 0.1518987341772152
        grdCmp.Column(1).Alignment = ContentAlignment.MiddleLeft
        grdCmp.Column(2).Width = grdCmp.Width * 0.1518987341772152
        grdCmp.Column(2).Alignment = ContentAlignment.MiddleLeft
        grdCmp.Column(3).Width = grdCmp.Width * 0.17721518987341772
        grdCmp.Column(3).Alignment = ContentAlignment.MiddleRight
        grdCmp.Column(3).Text = "Amount"
        grdCmp.ColumnCalc()

        'grdtax
        'format columns
        grdTax.Column(0).Width = grdTax.Width * 0.6727272727272727 '74
        grdTax.Column(0).Alignment = ContentAlignment.MiddleLeft
        grdTax.Column(0).Text = "Tax / Deduction"
        grdTax.Column(1).Width = grdTax.Width * 0.2545454545454545 '28
        grdTax.Column(1).Alignment = ContentAlignment.MiddleRight
        grdTax.Column(1).Text = "Amount"
        grdTax.ColumnCalc()

    End Sub

    Private Sub frmPaMod_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        ' Focuses the compensation grid and sends a Tab once, the first time the form is
        ' activated.
        If First Then
            grdCmp.Focus()
            cGen.SendTab()
            First = False
        End If

    End Sub

#End Region

#Region "Form Navigation"
    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click

        ' Saves before moving on, so edits to the current recipient are written before Fill
        ' replaces PayRecord.
        Save()
        Proceed()

    End Sub

    ''' <summary>
    ''' Entry point that starts at the first recipient. ToPayAL must hold at least one item, or Fill
    ''' fails when it reads item 0. A result of Back at Index 0 just beeps in GoBack.
    ''' </summary>
    Public Sub FirstTry()
        Dim lenm_Result As PayrollSequence

        Index = 0
        lenm_Result = Fill()

        ' GoNext is not handled here, so the form stays on the filled recipient. Stop, Back and
        ' Proceed come only from the permission paths in Fill and are passed on at once.
        Select Case lenm_Result
            Case PayrollSequence.Stop
                Close()

            Case PayrollSequence.Back
                GoBack()

            Case PayrollSequence.Proceed
                Proceed()

        End Select

        btnBack.Enabled = Not Index = 0
        btnSkipBack.Enabled = Not Index = 0

    End Sub

    ''' <summary>
    ''' Advances to the next recipient. Past the last item the form closes. Fill returns Proceed for
    ''' a skipped recipient, which makes Proceed recurse, so several skipped recipients in a row are
    ''' passed over in one click.
    ''' </summary>
    Private Sub Proceed()
        Dim li_Index As Integer
        Dim lenm_Result As PayrollSequence

        li_Index = Index + 1

        If li_Index > ToPayAL.Count - 1 Then
            Close()
        Else
            Index = li_Index
            lenm_Result = Fill()

            Select Case lenm_Result
                Case PayrollSequence.Stop
                    Close()

                Case PayrollSequence.Back
                    GoBack()

                Case PayrollSequence.Proceed
                    Proceed()

            End Select

            btnBack.Enabled = Not Index = 0
            btnSkipBack.Enabled = Not Index = 0
        End If
    End Sub

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Save()
        GoBack()
    End Sub

    ''' <summary>
    ''' Mirror of Proceed for the previous recipient. If Fill returns Back, this recurses further
    ''' back. At Index 0 it beeps and leaves the display unchanged.
    ''' </summary>
    Private Sub GoBack()
        Dim li_Index As Integer
        Dim lenm_Result As PayrollSequence

        li_Index = Index - 1

        If li_Index >= 0 Then
            Index = li_Index
            lenm_Result = Fill()

            Select Case lenm_Result
                Case PayrollSequence.Stop
                    Close()

                Case PayrollSequence.Back
                    GoBack()

                Case PayrollSequence.Proceed
                    Proceed()

            End Select

            btnBack.Enabled = Not Index = 0
            btnSkipBack.Enabled = Not Index = 0
        Else
            Beep()
        End If
    End Sub

    Private Sub btnSkip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSkip.Click
        ' Moves forward without calling Save, so edits to the current recipient are dropped.
        Proceed()
    End Sub

    Private Sub btnSkipBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSkipBack.Click
        GoBack()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Save()
        Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub

#End Region

#Region "Form Load & Save"
    ''' <summary>
    ''' Loads the pay record for ToPayAL(Index) into PayRecord and shows it. It returns GoNext on
    ''' success, or the navigation that the caller should perform when the user lacks payroll
    ''' permission for this recipient.
    ''' </summary>
    Public Function Fill() As PayrollSequence
        Dim i As Integer
        Dim licmp_All As PayrollItem
        Dim licmp_Ytd As ReportFigures
        Dim litax_All As TaxLine2
        Dim litax_Ytd As TaxYtd
        Dim lfrm_Assign As frmPaModPermission
        Dim lstr_Msg As String
        Dim ToPayItem As cListItem

        Me.btnCancel.Text = "Cancel"

        ToPayItem = CType(ToPayAL.Item(Index), cListItem)

        'Check permissions
        If Not clsCMain.CheckPermissions(AppState.Permissions, Recipient.GetGroups(ToPayItem.Id), UserPermission.DoPayroll) Then
            ' With more than one recipient, a dialog lets the user choose where to go. Any result
            ' other than GoNext ends Fill and is returned for the caller's Select Case. A result
            ' of GoNext falls through and loads the record anyway.
            If ToPayAL.Count > 1 Then
                'ClearDisplay
                ClearDisplay()

                'Display message box
                lfrm_Assign = New frmPaModPermission(ToPayItem.Id)
                With lfrm_Assign
                    .ShowDialog()

                    If Not .DialogResult = PayrollSequence.GoNext Then
                        Fill = .DialogResult
                        Exit Function
                    End If
                End With
            Else
                ' With a single recipient there is nowhere to move, so the form shows a warning
                ' and returns Stop, which closes it.
                lstr_Msg = Recipient.GetFormattedName(ToPayItem.Id, AppState.Company.NameFormat)
                lstr_Msg = lstr_Msg & vbCrLf & vbCrLf
                lstr_Msg = lstr_Msg & "You do not have permission to enter or modify payroll data for this recipient.  See your administrator."

                MessageBox.Show(lstr_Msg, "No Permission", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Fill = PayrollSequence.Stop
                Exit Function
            End If
        End If

        'create the payrollrecord
        If ToPayItem.IdAux = 0 Then
            ' No saved record yet: a new one is built for the recipient and the pay period, with
            ' totals calculated at once.
            PayRecord = New Reports.PayRecord(PayDate, BeginDate, EndDate, ToPayItem.Id)
            'Automatic Entries
            PayRecord.CalculateTotals(True)
            btnDelete.Enabled = False
        Else
            ' Loads the saved record by the Id that Save stored in IdAux. Status is copied from
            ' the list item, so a status changed earlier in this session carries over.
            PayRecord = New Reports.PayRecord(ToPayItem.IdAux, True)
            If PayRecord.PayByJob Then
                PayRecord.LoadJobs(False)
            End If

            PayRecord.Status = ToPayItem.Status
            'Check to see if the record is void
            Select Case ToPayItem.Status
                Case Status.Void
                    btnDelete.Enabled = False
                Case Else
                    btnDelete.Enabled = True
            End Select

        End If

        'This will take any compensation on the record and reverse it
        'for ytd calculations.  ie. - Dividend
        If PayRecord.Status = Status.Posted Or PayRecord.Status = Status.Void Then

            'Compensation Reverseing
            For Each licmp_All In PayRecord.Components
                For Each licmp_Ytd In PayRecord.ComponentYtd
                    If licmp_Ytd.IdCoCmp = licmp_All.IdCoCmp Then
                        licmp_Ytd.Amount -= licmp_All.Amount
                        Select Case licmp_All.Calculation
                            Case CmpCalculation.Hourly
                                licmp_Ytd.Hours -= licmp_All.Hours
                            Case CmpCalculation.Piecework
                                licmp_Ytd.Pieces -= licmp_All.Hours
                            Case CmpCalculation.Sales
                                licmp_Ytd.Sales -= licmp_All.Hours
                        End Select
                        Exit For
                    End If
                Next
            Next

            'Taxes and Deductions reversing
            For Each litax_All In PayRecord.Taxes
                ' No Exit For here, so the record's amounts are subtracted from every YTD tax line
                ' with a matching IdCoTax.
                For Each litax_Ytd In PayRecord.TaxYtd
                    If litax_Ytd.IdCoTax = litax_All.IdCoTax Then
                        litax_Ytd.Pot -= litax_All.Pot
                        litax_Ytd.Amount -= litax_All.Amount
                    End If
                Next
            Next

            If PayRecord.Status = Status.Void Then
                ' For a void record, the check number and switches are moved to their Void fields.
                ' CheckNumber -1 then displays as "None", and SaveGrids turns "None" back into -1.
                PayRecord.VoidCheckNumber = PayRecord.CheckNumber
                PayRecord.CheckNumber = -1
                PayRecord.VoidSwitches = PayRecord.Switches
                PayRecord.Switches = "00"
            End If
        End If

        Select Case PayRecord.FormType
            Case Form1099Type.Form1099MISC
                Me.Text = " Form 1099-MISC Data"
            Case Form1099Type.Form1099INT
                Me.Text = " Form 1099-INT Data"
            Case Form1099Type.Form1099DIV
                Me.Text = " Form 1099-DIV Data"
            Case Form1099Type.Form1099R
                Me.Text = " Form 1099-R Data"
        End Select

        fRecipient = ToPayItem.Display
        txtRecipient.Text = fRecipient

        'dp
        cboDp.SelectedIndex = -1
        For i = 0 To cboDp.Items.Count - 1
            If CType(cboDp.Items(i), cListItem).Id = PayRecord.IdDp Then
                cboDp.SelectedIndex = i
                Exit For
            End If
        Next

        ' The department choice is hidden when the combo has fewer than two entries.
        If cboDp.Items.Count < 2 Then
            lblDp.Visible = False
            cboDp.Visible = False
        Else
            lblDp.Visible = True
            cboDp.Visible = True
        End If

        If PayRecord.CheckNumber = -1 Then
            txtCheckNumber.Text = "None"
        Else
            txtCheckNumber.Text = CStr(PayRecord.CheckNumber)
        End If

        chkCleared.Checked = PayRecord.Cleared

        dtpBeginDate.Value = PayRecord.BeginDate
        dtpEndDate.Value = PayRecord.EndDate


        'calculate ytd values
        YtdIncome = 0
        YtdHours = 0
        YtdPieces = 0
        YtdSales = 0

        ' Non-monetary components add to the hours, pieces and sales totals but not to income.
        For i = 0 To PayRecord.ComponentYtd.Count - 1
            licmp_Ytd = PayRecord.ComponentYtd(i)
            If Not licmp_Ytd.NonMonetary Then
                YtdIncome += licmp_Ytd.Amount
            End If
            YtdHours += licmp_Ytd.Hours
            YtdPieces += licmp_Ytd.Pieces
            YtdSales += licmp_Ytd.Sales
        Next i

        YtdDeductions = 0
        YtdDividend = 0
        ' Tax-kind lines total into YtdDeductions and deduction-kind lines into YtdDividend.
        ' Calculate pairs these with its own per-record sums in the same way.
        For i = 0 To PayRecord.TaxYtd.Count - 1
            litax_Ytd = PayRecord.TaxYtd(i)
            Select Case litax_Ytd.TaxDed
                Case TaxDeductionKind.Tax
                    YtdDeductions += litax_Ytd.Amount
                Case TaxDeductionKind.Deduction
                    YtdDividend += litax_Ytd.Amount
            End Select
        Next i

        'suppress hours column
        grdCmp.Column(1).Text = PayRecord.HoursMap
        If PayRecord.HoursMap.Length > 0 Then
            grdCmp.Column(2).Text = "Rate"
        End If

        DisplayData()

        'link or unlink
        If PayRecord.PayByJob Then
            grdCmp.Enabled = False
            btnJobCosting.Enabled = True
            ' For a record not yet saved and paid by job, the job dialog opens at once. The form
            ' is pushed on the form stack first, and totals are recalculated after the dialog
            ' returns.
            If PayRecord.Id = 0 Then
                AppState.FormStack.Push(Me)
                'Open joblink
                Dim job_link As New frmPaJbMod(PayRecord)
                job_link.ShowDialog()
                PayRecord.CalculateTotals(False)
                Calculate()

                btnNext.Focus()
            End If
        Else
            grdCmp.Enabled = True
            btnJobCosting.Enabled = False
        End If

        ' The direct deposit button is enabled only when the record has entries in DDAL.
        If PayRecord.DDAL.Count > 0 Then
            btnDD.Enabled = True
        Else
            btnDD.Enabled = False
        End If

        Fill = PayrollSequence.GoNext

    End Function

    ''' <summary>
    ''' Rebuilds both grids from PayRecord, one row per component or tax line, in collection order.
    ''' Calculate relies on that order, because it fills values by row position.
    ''' </summary>
    Private Sub DisplayData()
        Dim liRow As Integer
        Dim licmp_All As PayrollItem
        Dim litax_All As TaxLine2

        'Header stuff
        txtId.Text = CStr(PayRecord.Id)

        grpTech.Visible = AppState.Program.TechSupport

        'pay date
        txtPayDate.Text = Format(PayRecord.PayDate, _
                AppState.Company.DateFormat)

        txtFrequency.Text = cGen.FrequencyAsString(PayRecord.Frequency)

        'Department
        Select Case PayRecord.FormType
            ' For DIV, INT and MISC forms, the department moves into the frequency's place and the
            ' frequency is hidden. For 1099-R, both are shown with the department 24 pixels below.
            Case Form1099Type.Form1099DIV, Form1099Type.Form1099INT, Form1099Type.Form1099MISC
                lblDp.Location = lblFrequency.Location
                cboDp.Location = txtFrequency.Location
                lblFrequency.Visible = False
                txtFrequency.Visible = False
            Case Form1099Type.Form1099R
                lblDp.Top = lblFrequency.Top + 24
                cboDp.Top = txtFrequency.Top + 24
                lblFrequency.Visible = True
                txtFrequency.Visible = True
        End Select

        liRow = -1
        grdCmp.Clear()
        For Each licmp_All In PayRecord.Components
            liRow += 1
            ' Rows are grown one at a time so that the row at liRow exists before its cells are
            ' set.
            grdCmp.Rows = liRow + 1
            grdCmp.Row(liRow).Cell(0).Text = licmp_All.Title

            ' Edit rules per calculation type: quantity-based rows require a quantity, allow a
            ' rate and lock the amount. Declined rows require an amount, and Manual rows allow
            ' one.
            Select Case licmp_All.Calculation
                Case CmpCalculation.Hourly, CmpCalculation.Piecework, CmpCalculation.Sales
                    grdCmp.Row(liRow).Cell(1).EditStatus = EditStatus.Require
                    grdCmp.Row(liRow).Cell(2).EditStatus = EditStatus.Optional
                    grdCmp.Row(liRow).Cell(3).EditStatus = EditStatus.Forbid
                Case CmpCalculation.Declined
                    grdCmp.Row(liRow).Cell(1).EditStatus = EditStatus.Forbid
                    grdCmp.Row(liRow).Cell(2).EditStatus = EditStatus.Forbid
                    grdCmp.Row(liRow).Cell(3).EditStatus = EditStatus.Require
                Case CmpCalculation.Manual
                    grdCmp.Row(liRow).Cell(1).EditStatus = EditStatus.Forbid
                    grdCmp.Row(liRow).Cell(2).EditStatus = EditStatus.Forbid
                    grdCmp.Row(liRow).Cell(3).EditStatus = EditStatus.Optional
            End Select

            'hidden loop index
            grdCmp.Row(liRow).Cell(4).Text = CStr(licmp_All.Index)
        Next

        liRow = -1
        grdTax.Clear()
        For Each litax_All In PayRecord.Taxes
            liRow += 1
            grdTax.Rows = liRow + 1
            grdTax.Row(liRow).Cell(0).Text = litax_All.Title
            grdTax.Row(liRow).Cell(1).Text = Format(litax_All.Amount, "0.00")
            Select Case litax_All.Calculation
                ' Lines whose Calculation is 4 must have an amount entered; all others allow one.
                Case 4
                    grdTax.Row(liRow).Cell(1).EditStatus = EditStatus.Require
                Case Else
                    grdTax.Row(liRow).Cell(1).EditStatus = EditStatus.Optional
            End Select
            ' Hidden key that grdTax_EditComplete uses to find the tax line.
            grdTax.Row(liRow).Cell(2).Text = CStr(litax_All.Index)
        Next

        Calculate()

        grdCmp.EnterAtBottom = False
        grdTax.EnterAtBottom = False

        If PayRecord.PayByJob Then
            btnJobCosting.Focus()
        Else
            grdCmp.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Writes the current component and tax values into the existing grid rows, then fills the
    ''' per-record and YTD summary labels. Both grids must already have one row for each item, as
    ''' DisplayData builds them.
    ''' </summary>
    Private Sub Calculate()
        Dim lii_Row As Integer
        Dim curDeduction As Decimal
        Dim curDividend As Decimal
        Dim curHours As Decimal
        Dim curPieces As Decimal
        Dim licmp_All As PayrollItem
        Dim litax_All As TaxLine2
        Dim rateText As String

        lii_Row = -1

        For Each licmp_All In PayRecord.Components
            lii_Row += 1
            Select Case licmp_All.Calculation
                Case CmpCalculation.Hourly 'hourly
                    grdCmp.Row(lii_Row).Cell(1).Text = licmp_All.Hours.ToString("0.00####")
                    ' When Rate is -9999, the text "Job Rates" is shown instead of a number. The
                    ' "0.00####" format shows at least two and at most six decimals.
                    If licmp_All.Rate = -9999 Then
                        rateText = "Job Rates"
                    Else
                        rateText = licmp_All.Rate.ToString("0.00####")
                    End If
                    grdCmp.Row(lii_Row).Cell(2).Text = rateText
                    grdCmp.Row(lii_Row).Cell(3).Text = licmp_All.Amount.ToString("0.00")
                    ' Only hourly rows add to the hours total, and only piecework rows add to the
                    ' pieces total, using their Hours field. Sales rows add to neither.
                    curHours += licmp_All.Hours
                Case CmpCalculation.Piecework 'piecework
                    grdCmp.Row(lii_Row).Cell(1).Text = Format(licmp_All.Hours, "0.00####")
                    If licmp_All.Rate = -9999 Then
                        rateText = "Job Rates"
                    Else
                        rateText = Format(licmp_All.Rate, "0.00####")
                    End If
                    grdCmp.Row(lii_Row).Cell(2).Text = rateText
                    grdCmp.Row(lii_Row).Cell(3).Text = Format(licmp_All.Amount, "0.00")
                    curPieces += licmp_All.Hours
                Case CmpCalculation.Sales 'sales
                    grdCmp.Row(lii_Row).Cell(1).Text = Format(licmp_All.Hours, "0.00####")
                    If licmp_All.Rate = -9999 Then
                        rateText = "Job Rates"
                    Else
                        rateText = Format(licmp_All.Rate, "0.00####")
                    End If
                    grdCmp.Row(lii_Row).Cell(2).Text = rateText
                    grdCmp.Row(lii_Row).Cell(3).Text = Format(licmp_All.Amount, "0.00")
                Case CmpCalculation.Declined, CmpCalculation.Manual
                    grdCmp.Row(lii_Row).Cell(1).Text = ""
                    grdCmp.Row(lii_Row).Cell(2).Text = ""
                    grdCmp.Row(lii_Row).Cell(3).Text = Format(licmp_All.Amount, "0.00")
            End Select
        Next
        grdCmp.Refresh()

        lii_Row = -1

        For Each litax_All In PayRecord.Taxes
            lii_Row += 1
            ' Overwrites the two-decimal text that DisplayData wrote with up to six decimals.
            grdTax.Row(lii_Row).Cell(1).Text = Format(litax_All.Amount, "0.00####")

            ' Calculation above 1000 is the flag that grdTax_EditComplete adds when an amount is
            ' changed by hand. Such amounts are shown in blue until Recalc removes the flag.
            If litax_All.Calculation > 1000 Then
                grdTax.Row(lii_Row).Cell(1).ForeColor = Color.Blue
            Else
                grdTax.Row(lii_Row).Cell(1).ForeColor = SystemColors.ControlText
            End If

            ' Lines with TaxDed 1 total into the Tax labels, and all others into the Ded labels.
            If litax_All.TaxDed = 1 Then
                curDividend += litax_All.Amount
            Else
                curDeduction += litax_All.Amount
            End If

        Next

        grdTax.Refresh()

        lblSumCmpRec.Text = Format(PayRecord.GrossPay, "0.00")
        lblSumCmpYTD.Text = Format(YtdIncome + PayRecord.GrossPay, "0.00")

        lblSumTaxRec.Text = Format(curDividend, "0.00")
        lblSumTaxYTD.Text = Format(YtdDeductions + curDividend, "0.00")

        lblSumDedRec.Text = Format(curDeduction, "0.00")
        lblSumDedYTD.Text = Format(YtdDividend + curDeduction, "0.00")

        lblSumNetRec.Text = Format(PayRecord.NetPay, "0.00")
        ' Example: YTD income 4200, YTD tax 600, YTD deductions 100 and net pay 700 give a YTD net
        ' of 4200 - 600 - 100 + 700 = 4200.
        lblSumNetYTD.Text = Format(YtdIncome - YtdDeductions - YtdDividend + PayRecord.NetPay, "0.00")

        lblSumHoursRec.Text = Format(curHours, "0.00")
        lblSumHoursYTD.Text = Format(YtdHours + curHours, "0.00")

        lblSumPiecesRec.Text = Format(curPieces, "0.00")
        lblSumPiecesYTD.Text = Format(YtdPieces + curPieces, "0.00")

    End Sub

    ''' <summary>
    ''' Blanks the display while the permission dialog in Fill is shown, so the previous recipient's
    ''' figures are not left on screen.
    ''' </summary>
    Private Sub ClearDisplay()

        txtRecipient.Text = ""
        txtPayDate.Text = ""
        txtCheckNumber.Text = ""

        chkCleared.Checked = False

        ' Set to the DateTimePicker's minimum allowed date, because a picker cannot be left empty.
        dtpBeginDate.Value = #1/1/1753#
        dtpEndDate.Value = #1/1/1753#

        grdCmp.Clear()
        grdTax.Clear()

        lblSumCmpRec.Text = ""
        lblSumCmpYTD.Text = ""
        lblSumTaxRec.Text = ""
        lblSumTaxYTD.Text = ""
        lblSumDedRec.Text = ""
        lblSumDedYTD.Text = ""
        lblSumNetRec.Text = ""
        lblSumNetYTD.Text = ""
        lblSumHoursRec.Text = ""
        lblSumHoursYTD.Text = ""

    End Sub

    ''' <summary>
    ''' Copies the check number, cleared flag, dates and department from the controls into
    ''' PayRecord. Only when RecalculateAndCheckNumber is True does it write the record and store
    ''' the record's Id and Status back into the list item. The report button passes False to update
    ''' the record in memory only.
    ''' </summary>
    Private Sub Save(Optional ByVal RecalculateAndCheckNumber As Boolean = True)

        SaveGrids()

        'Cleared
        PayRecord.Cleared = chkCleared.Checked

        'Begin and End Dates
        PayRecord.BeginDate = dtpBeginDate.Value

        PayRecord.EndDate = dtpEndDate.Value

        'Job dp
        If cboDp.SelectedItem IsNot Nothing Then
            PayRecord.IdDp = CType(cboDp.SelectedItem, cListItem).Id
        End If

        If RecalculateAndCheckNumber Then
            Cursor.Current = Cursors.WaitCursor

            PayRecord.Save()

            btnCancel.Text = "Close"

            ' Storing the Id means a later Fill for this item loads the saved record (IdAux not 0)
            ' instead of creating a new one.
            CType(ToPayAL(Index), cListItem).IdAux = PayRecord.Id
            CType(ToPayAL(Index), cListItem).Status = PayRecord.Status

            'Play sound
            PGeneral.PlayWav()

            Cursor.Current = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' Any non-numeric text, including "None", is stored as -1, which the display shows as "None".
    ''' </summary>
    Private Sub SaveGrids()
        'Check number checking
        If IsNumeric(txtCheckNumber.Text) Then
            PayRecord.CheckNumber = CInt(txtCheckNumber.Text)
        Else
            PayRecord.CheckNumber = -1
        End If

    End Sub
#End Region

#Region "Grid Calculation"

    ''' <summary>
    ''' Copies the edited row back into its component, found through the hidden index in cell 4. It
    ''' then recalculates the totals and redraws the values. Non-numeric text becomes 0.
    ''' </summary>
    Private Sub grdCmp_EditComplete(ByVal RowIndex As Integer, ByVal CellIndex As Integer) _
            Handles grdCmp.EditComplete
        Dim li_Index As Integer
        Dim licmp_All As PayrollItem
        Dim hiddenIndex As String

        hiddenIndex = grdCmp.Row(RowIndex).Cell(4).Text

        'check to calc or amount
        If hiddenIndex = "" Then
            Exit Sub
        End If

        'convert hidden index
        li_Index = CInt(hiddenIndex)

        For Each licmp_All In PayRecord.Components
            If licmp_All.Index = li_Index Then
                Select Case licmp_All.Calculation
                    ' Quantity-based rows take only the quantity and rate from the grid. Their
                    ' amount cell is locked and is produced by CalculateTotals.
                    Case CmpCalculation.Hourly, CmpCalculation.Piecework, CmpCalculation.Sales

                        If IsNumeric(grdCmp.Row(RowIndex).Cell(1).Text) Then
                            licmp_All.Hours = CDec(grdCmp.Row(RowIndex).Cell(1).Text)
                        Else
                            licmp_All.Hours = 0
                        End If

                        If IsNumeric(grdCmp.Row(RowIndex).Cell(2).Text) Then
                            licmp_All.Rate = CDec(grdCmp.Row(RowIndex).Cell(2).Text)
                        Else
                            licmp_All.Rate = 0
                        End If

                    Case CmpCalculation.Declined, CmpCalculation.Manual
                        If IsNumeric(grdCmp.Row(RowIndex).Cell(3).Text) Then
                            licmp_All.Amount = CDec(grdCmp.Row(RowIndex).Cell(3).Text)
                        Else
                            licmp_All.Amount = 0
                        End If
                End Select
                Exit For
            End If
        Next

        PayRecord.CalculateTotals(True)
        Calculate()

    End Sub

    ''' <summary>
    ''' Copies the edited amount into the matching tax line. If the value changed, it adds 1000 to
    ''' the line's Calculation. Example: Calculation 2 becomes 1002 and shows in blue, and Recalc
    ''' turns it back into 2. Lines already above 1000, or with Calculation 4, are not changed.
    ''' </summary>
    Private Sub grdTax_EditComplete(ByVal RowIndex As Integer, _
            ByVal CellIndex As Integer) _
            Handles grdTax.EditComplete
        Dim li_Index As Integer
        Dim oldValue As Decimal
        Dim Taxdeduction As TaxLine2
        Dim hiddenIndex As String

        hiddenIndex = grdTax.Row(RowIndex).Cell(2).Text

        'check to calc or amount
        If hiddenIndex = "" Then
            Exit Sub
        End If

        li_Index = CInt(hiddenIndex)

        For Each Taxdeduction In PayRecord.Taxes
            If Taxdeduction.Index = li_Index Then
                oldValue = Taxdeduction.Amount

                If IsNumeric(grdTax.Row(RowIndex).Cell(1).Text) Then
                    Taxdeduction.Amount = CDec(grdTax.Row(RowIndex).Cell(1).Text)
                Else
                    Taxdeduction.Amount = 0
                End If

                ' The flag is added only when the amount actually changed, so leaving a cell
                ' without editing it does not mark the line.
                If oldValue <> Taxdeduction.Amount Then
                    If Taxdeduction.Calculation < 1000 AndAlso Taxdeduction.Calculation <> 4 Then
                        Taxdeduction.Calculation += 1000
                    End If
                End If

                Exit For
            End If
        Next

        PayRecord.CalculateTotals(False)
        Calculate()

    End Sub

    ''' <summary>
    ''' Opens the notes of the recipient on the current record as a modal dialog.
    ''' </summary>
    Private Sub lnkNotes_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkNotes.LinkClicked
        Dim lfrm As New frmRcNotes(PayRecord.IdRc)
        lfrm.ShowDialog()
    End Sub

    Private Sub btnReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReport.Click

        Cursor.Current = Cursors.WaitCursor

        ' Passes False, so the report runs on the on-screen values without writing the record to
        ' the database.
        Save(False)

        Dim i As New Form1099Report2()
        i.RunForm1099Report(PayRecord)

        AppState.FormStack.Push(Me)

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub btnDD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDD.Click
        Dim Lfrm_Deposit As New frmPaModDD(PayRecord)
        Lfrm_Deposit.ShowDialog()
    End Sub

    Private Sub btnJobCosting_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnJobCosting.Click
        AppState.FormStack.Push(Me)
        Dim job_link As New frmPaJbMod(PayRecord)
        job_link.ShowDialog()
        PayRecord.CalculateTotals(False)
        Calculate()
    End Sub

    ''' <summary>
    ''' Removes the 1000 flag from every tax line above 1000 before recalculating. This returns
    ''' those lines to their own calculation and their amounts to normal color.
    ''' </summary>
    Private Sub btnRecalc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRecalc.Click
        Dim i As TaxLine2

        For Each i In PayRecord.Taxes
            If i.Calculation > 1000 Then
                i.Calculation -= 1000
            End If
        Next
        PayRecord.CalculateTotals(False)
        Calculate()


    End Sub

    ''' <summary>
    ''' A record that was never saved (Id 0) is ignored. A void record can only be sent on through
    ''' RequestVoid. For any other record, an empty ModifyText leads to a simple confirmation before
    ''' ToggleExported. Otherwise the dialog's result chooses between ToggleExported and
    ''' RequestVoid, and any other result leaves the record as it is.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim message As String

        If PayRecord.Id = 0 Then Exit Sub

        ' Only the check number is copied from the screen. The rest of the on-screen edits are not
        ' saved on this path.
        SaveGrids()

        If PayRecord.Status = Status.Void Then

            If MessageBox.Show("Are you sure?", "Void Form 1099 Record", _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Question) = _
                    DialogResult.Yes Then

                PayRecord.RequestVoid()
                Close()

            End If

        Else

            message = PayRecord.ModifyText

            Select Case message

                Case ""
                    If MessageBox.Show("Are you sure?", "Delete Form 1099 Record", _
                            MessageBoxButtons.YesNo, MessageBoxIcon.Question) = _
                            DialogResult.Yes Then

                        PayRecord.ToggleExported()
                        Close()

                    End If

                Case Else
                    Dim Lfrm_Delete As New frmPaModDelete(message)
                    Lfrm_Delete.ShowDialog()

                    Select Case Lfrm_Delete.DialogResult
                        Case PayrollSequence.Dlt
                            PayRecord.ToggleExported()
                            Close()
                        Case PayrollSequence.Void
                            PayRecord.RequestVoid()
                            Close()
                    End Select
            End Select
        End If
    End Sub

    Private Sub btnCheck_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCheck.Click

        ' Checks the check-printing permission against the groups of the record's own recipient.
        If Not clsCMain.CheckPermissions(AppState.Permissions, Recipient.GetGroups(PayRecord.IdRc), UserPermission.PaChPrint) Then
            Dim message As String
            message = "You don't have permission to print this check.  Check with your system administrator."
            MessageBox.Show(message, "No Permission", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' The record must be saved so that it has an Id for the check selection form. That is also
        ' why Delete can be enabled afterwards.
        Save()
        Me.btnCancel.Text = "Close"
        Me.btnDelete.Enabled = True

        Dim Lfrm_Ck As New CheckSelectionForm(CkFamily.Payroll, PayRecord.Id)
        ' Opened without a modal wait. The new check number is read later, in VisibleChanged, once
        ' CheckPrinted is set.
        Lfrm_Ck.Show()

        'Track so as to get new check number
        AppState.FormStack.Push(Me)
        CheckPrinted = True

    End Sub

    ''' <summary>
    ''' After a check print, reads the check number that was assigned from the aPa row once the form
    ''' is shown again, then clears the flag so the read happens only once.
    ''' </summary>
    Private Sub frmPaMod_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged

        If Me.Visible Then
            If CheckPrinted Then
                Dim lsql_CheckNumber As New OleDbCommand
                lsql_CheckNumber.CommandText = "SELECT CheckNumber FROM aPa " _
                        & "WHERE Id = ?"
                ' OleDb binds parameters by position to the ? markers, so the name given here does
                ' not affect the binding.
                lsql_CheckNumber.Parameters.AddWithValue("@Id", PayRecord.Id)
                lsql_CheckNumber.Connection = AppState.Company.Connection
                PayRecord.CheckNumber = CInt(lsql_CheckNumber.ExecuteScalar())

                If PayRecord.CheckNumber = -1 Then
                    txtCheckNumber.Text = "None"
                Else
                    txtCheckNumber.Text = CStr(PayRecord.CheckNumber)
                End If

                CheckPrinted = False
            End If
        End If
    End Sub

#End Region

#Region "Help Stuff"

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Help()
    End Sub

    Private Sub frmPaMod_HelpRequested(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) _
            Handles MyBase.HelpRequested
        '
        ' This function will view the appropriate help topics when marked by F1 or the Help button is selected
        '
        ' Param:    sender object, contains a reference to the control/object that raised the event
        '           e HelpEventArgs, contains the mouse pointer coordinates and a Handled property
        '
        ' Throws:   No Exceptions
        '

        e.Handled = True

        ' Setting Handled stops the default F1 handling, so only this topic is shown.
        Help()

    End Sub

    Private Sub Help()
        '
        ' This function will view the appropriate help topics when marked by F1 or the Help button is selected
        '
        ' Param:    None
        '
        ' Throws:   No Exceptions
        '

        cGen.ShowHelpTopic(AppState.MainForm, "PaMod")

    End Sub
#End Region

#Region "frmSpCalculator"

    ''' <summary>
    ''' Opens the calculator for the two supported key actions. In time mode with automatic
    ''' overtime, the regular and overtime hours are spread over the components with those anchors
    ''' and the grid is rebuilt. Otherwise the single result goes into the active cell and is pushed
    ''' into the record through EditComplete, as if it had been typed.
    ''' </summary>
    Private Sub grdCmp_KeyActivated(ByVal kea_Action As cEnum.KeyAction, _
            ByVal li_row As Integer, ByVal li_cell As Integer) Handles grdCmp.KeyActivated
        Dim lfrm_Calc As frmSpCalculator = Nothing

        If kea_Action = KeyAction.TwoCalc Then
            lfrm_Calc = New frmSpCalculator(KeyAction.TwoCalc)
        ElseIf kea_Action = KeyAction.OneCalc Then
            lfrm_Calc = New frmSpCalculator(KeyAction.OneCalc)
        End If

        lfrm_Calc.ShowDialog()

        If lfrm_Calc.DialogResult = DialogResult.OK Then
            If lfrm_Calc.TimeMode And lfrm_Calc.AutoOvertime Then
                Dim licmp_All As PayrollItem
                For Each licmp_All In PayRecord.Components
                    ' Sets every component anchored as Regular or Overtime, and leaves the other
                    ' components unchanged.
                    If licmp_All.Anchor = CmpAnchor.Regular Then
                        licmp_All.Hours = lfrm_Calc.Regular
                    End If

                    If licmp_All.Anchor = CmpAnchor.Overtime Then
                        licmp_All.Hours = lfrm_Calc.Overtime
                    End If
                Next

                PayRecord.CalculateTotals(True)

                ' DisplayData is used instead of Calculate because the totals can change in
                ' several rows at once, and it rebuilds the rows before showing the values.
                DisplayData()
                grdCmp.PlaceTextBox()
                cGen.SendEnter()
            Else
                grdCmp.Row(li_row).Cell(li_cell).Text = Format(lfrm_Calc.Value, "0.00")
                grdCmp.PlaceTextBox()
                ' Called directly so that the value written into the cell reaches PayRecord and
                ' the totals before the key press moves on.
                grdCmp_EditComplete(li_row, li_cell)
                cGen.SendEnter()
                grdCmp.CurrentText = Format(lfrm_Calc.Value, "0.00")
            End If

        End If

    End Sub

#End Region

End Class
End Namespace
