' Dialog that fills a tax deposit's non-refund payment lines with liability amounts, totalled over
' a chosen date range. The constructor copies each non-refund line of the given deposit into a
' private LiabilityLine list. Every later step reads and writes that list. Choosing a period in
' the combo box sets the date pickers, and changing either picker clears the grid and disables
' Apply. Refresh then recomputes the amounts through the addup calculator and redraws the grid.
' Apply copies the amounts back onto the deposit's lines by line ID, and closing the form saves
' the period choice and the auto-refresh flag as company settings.
Imports RenbeTix.Support

Namespace RenbeTix
Public Class frmPmtLiability

    Private LiabilityLineCLS As Reports.TaxDeposit
    ''' <summary>
    ''' Working copies of the deposit's non-refund lines, one LiabilityLine each, in the deposit's
    ''' order. Amounts are summed here and only reach the deposit when Apply is pressed.
    ''' </summary>
    Private LiabilityLineAL As New System.Collections.ArrayList

    Friend Sub New(ByVal NewLiability As Reports.TaxDeposit, ByVal pt As System.Drawing.Point)
        MyBase.New()

        Call InitializeComponent()
        Me.Location = pt
        LiabilityLineCLS = NewLiability
        Dim LiabLineCLS As Reports.PaymentLine
        For Each LiabLineCLS In NewLiability.LineAL
            ' Refund lines are left out, so they are never shown, totalled or overwritten by
            ' Apply.
            If Not LiabLineCLS.IsRefund Then
                Dim ThisLiabLine As New LiabilityLine
                ThisLiabLine.Title = LiabLineCLS.Title
                ThisLiabLine.LineId = LiabLineCLS.IdCoDpoLine
                ThisLiabLine.Amount = 0
                LiabilityLineAL.Add(ThisLiabLine)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Holds one grid row: the line title, the deposit line ID used to match addup data, and the
    ''' running amount.
    ''' </summary>
    Private Class LiabilityLine
        Public Title As String
        Public LineId As Integer
        Public Amount As Decimal
    End Class

    Private Sub frmPmtLiability_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtTitle.Text = LiabilityLineCLS.Title
        With grd
            .Column(0).Alignment = ContentAlignment.MiddleLeft
            .Column(0).Text = "Line Item"
            .Column(0).Width = CInt(.Width * 0.6875)
            .Column(1).Alignment = ContentAlignment.MiddleRight
            .Column(1).Text = "Amount"
            .Column(1).Width = CInt(.Width * 0.25)
            .ColumnCalc()
        End With

        cboSetup.Items.Add("The Most Recent Pay Date")
        cboSetup.Items.Add("The Most Recent Month")
        cboSetup.Items.Add("The Most Recent Quarter")
        cboSetup.Items.Add("The Entire Year")

        ' Assigning SelectedIndex raises SelectedIndexChanged when the index changes, so the date
        ' pickers are set before any refresh below. The stored index must be 0 to 3 to match the
        ' four items, and a missing setting falls back to the first item.
        cboSetup.SelectedIndex = CInt(Reports.AppState.Company.ReadSetting("Payments", "Initial Check Period", "0"))
        ' The flag is saved with CStr of a Boolean, so it reads back as "True" or "False"; the
        ' default "1" also converts to True.
        chk.Checked = CBool(Reports.AppState.Company.ReadSetting("Payments", "Initial Refresh", "1"))
        ' When auto refresh is off, the grid stays empty and Apply stays disabled until the user
        ' presses Refresh.
        If chk.Checked = True Then
            RefreshValues()
            EnterLineItems()
        End If
    End Sub

    Private Sub RefreshValues()

        Dim dtFrom As Date
        Dim dtTo As Date
        Dim dtStart As Date
        Dim dtEnd As Date
        Cursor.Current = Cursors.WaitCursor
        dtFrom = dtpFrom.Value
        dtTo = dtpTo.Value

        Dim M As Integer
        Dim Y As Integer
        Dim iLiabilityLineType As LiabilityLine
        ' Amounts are reset first, so a repeat refresh replaces the earlier totals instead of
        ' adding to them.
        For Each iLiabilityLineType In LiabilityLineAL
            iLiabilityLineType.Amount = 0
        Next
        Dim CurrData As Reports.AddupCalculator.PyAddupType
        Dim CurrLineType As LiabilityLine

        If LiabilityLineCLS.ProgramMode = cEnum.ProgramMode.Payroll Then
            ' Payroll mode sums DedData from the payroll addup; other modes sum TaxData from the
            ' pay totals. A range inside one quarter takes a single call, and a wider range is
            ' built one quarter at a time.
            If cGen.Quarter(dtFrom) = cGen.Quarter(dtTo) Then
                CurrData = Reports.AddupCalculator.BuildPayrollAddup(dtFrom, dtTo, True, True)
                ' Addup entries are read from index 1 to the upper bound. Several entries with the
                ' same line ID all add into that one line.
                For M = 1 To CurrData.DedData.GetUpperBound(0)
                    For Each CurrLineType In LiabilityLineAL
                        If CurrData.DedData(M).IdCoDpoLine = CurrLineType.LineId Then
                            With CurrLineType
                                .Amount = .Amount + CurrData.DedData(M).Amount
                            End With
                        End If
                    Next
                Next
            Else
                For Y = 0 To 3
                    dtStart = cGen.FirstDateOfQuarter(Y)
                    dtEnd = cGen.LastDateOfQuarter(Y)
                    ' Only quarters that overlap the range are used, each clipped to the range.
                    ' For example, if a quarter runs Apr 1 to Jun 30 and the range is May 10 to
                    ' Aug 5, this call covers May 10 to Jun 30.
                    If (dtTo >= dtStart) And (dtFrom <= dtEnd) Then
                        If dtStart < dtFrom Then
                            dtStart = dtFrom
                        End If
                        If dtEnd > dtTo Then
                            dtEnd = dtTo
                        End If

                        CurrData = Reports.AddupCalculator.BuildPayrollAddup(dtStart, dtEnd, True, True)
                        For M = 1 To CurrData.DedData.GetUpperBound(0)
                            For Each CurrLineType In LiabilityLineAL
                                If CurrData.DedData(M).IdCoDpoLine = CurrLineType.LineId Then
                                    With CurrLineType
                                        .Amount = .Amount + CurrData.DedData(M).Amount
                                    End With
                                End If
                            Next
                        Next

                    End If
                Next
            End If
        Else
            Dim CurrPaData As Reports.AddupCalculator.PaAddupType
            If cGen.Quarter(dtFrom) = cGen.Quarter(dtTo) Then
                CurrPaData = Reports.AddupCalculator.BuildPayTotals(dtFrom, dtTo, True)
                For M = 1 To CurrPaData.TaxData.GetUpperBound(0)
                    For Each CurrLineType In LiabilityLineAL
                        If CurrPaData.TaxData(M).IdCoDpoLine = CurrLineType.LineId Then
                            With CurrLineType
                                .Amount = .Amount + CurrPaData.TaxData(M).Amount
                            End With
                        End If
                    Next
                Next
            Else
                ' Same quarter-by-quarter clipping as the payroll branch, but it sums TaxData from
                ' the pay totals.
                For Y = 0 To 3
                    dtStart = cGen.FirstDateOfQuarter(Y)
                    dtEnd = cGen.LastDateOfQuarter(Y)
                    If (dtTo >= dtStart) And (dtFrom <= dtEnd) Then
                        If dtStart < dtFrom Then
                            dtStart = dtFrom
                        End If
                        If dtEnd > dtTo Then
                            dtEnd = dtTo
                        End If

                        CurrPaData = Reports.AddupCalculator.BuildPayTotals(dtStart, dtEnd, True)
                        For M = 1 To CurrPaData.TaxData.GetUpperBound(0)
                            For Each CurrLineType In LiabilityLineAL
                                If CurrPaData.TaxData(M).IdCoDpoLine = CurrLineType.LineId Then
                                    With CurrLineType
                                        .Amount = .Amount + CurrPaData.TaxData(M).Amount
                                    End With
                                End If
                            Next
                        Next

                    End If
                Next
            End If
        End If
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub EnterLineItems()

        Dim Y As Integer
        Dim TotalValue As Decimal
        TotalValue = 0


        For Each CurrLineType As LiabilityLine In LiabilityLineAL
            ' The grid grows by one row per line, and column 2 keeps the line ID alongside the
            ' title and amount.
            grd.Rows = Y + 1
            grd.Row(Y).Cell(0).Text = CurrLineType.Title
            grd.Row(Y).Cell(1).Text = Format(CurrLineType.Amount, "0.00")
            grd.Row(Y).Cell(2).Text = CStr(CurrLineType.LineId)
            TotalValue = TotalValue + CurrLineType.Amount
            Y += 1
        Next
        txtTotal.Text = Format(TotalValue, "0.00")
        grd.Refresh()
        grd.Enabled = True
        btnApply.Enabled = True
        lblTotal.Enabled = True
        txtTotal.Enabled = True
        ' Refresh is disabled once the grid matches the current dates; a date change enables it
        ' again through RefreshButtons.
        btnRefresh.Enabled = False
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub cboSetup_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSetup.SelectedIndexChanged
        Dim CurrCmd As New OleDb.OleDbCommand
        CurrCmd.Connection = Reports.AppState.Company.Connection
        Dim LatestPayDate As Date = New Date(1753, 1, 1)
        If LiabilityLineCLS.ProgramMode = cEnum.ProgramMode.Payroll Then
            ' Finds the latest pay date among records whose status equals duePost, from aPy in
            ' payroll mode and from aPa otherwise.
            CurrCmd.CommandText = "SELECT MAX(PayDate) FROM aPy WHERE Status = " & cEnum.LogicalEnum.duePost
        Else
            CurrCmd.CommandText = "SELECT MAX(PayDate) FROM aPa WHERE Status = " & cEnum.LogicalEnum.duePost
        End If

        ' MAX returns DBNull when no row matches. The 1753 date then serves as a marker that is
        ' swapped for today's date below.
        If IsDBNull(CurrCmd.ExecuteScalar) Then
            LatestPayDate = New Date(1753, 1, 1)

        Else
            LatestPayDate = CDate(CurrCmd.ExecuteScalar)

        End If
        CurrCmd.Dispose()

        If LatestPayDate = New Date(1753, 1, 1) Then
            LatestPayDate = Today
        End If
        ' Setting the pickers fires their ValueChanged handler, which clears the grid until
        ' Refresh runs. Index 0 gives a one-day range on the latest pay date, and 1 and 2 use the
        ' month or quarter number of that date. Index 3 sets a fixed January-to-December range.
        Select Case cboSetup.SelectedIndex
            Case 0
                dtpTo.Value = LatestPayDate
                dtpFrom.Value = LatestPayDate
            Case 1
                Dim M As Integer = LatestPayDate.Month

                dtpFrom.Value = cGen.FirstDateOfMonth(M)
                dtpTo.Value = cGen.LastDateOfMonth(M)

            Case 2
                Dim Q As Integer = cGen.Quarter(LatestPayDate)

                dtpFrom.Value = cGen.FirstDateOfQuarter(Q)
                dtpTo.Value = cGen.LastDateOfQuarter(Q)

            Case 3
                dtpFrom.Value = CDate("1/1/2009")
                dtpTo.Value = #12/31/2009#

        End Select
    End Sub

    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Dim CurrLineType As LiabilityLine
        Dim CurrLine As Reports.PaymentLine
        ' Each deposit line whose ID matches a working line takes that line's amount. Refund lines
        ' and lines with no match keep their old amount.
        For Each CurrLine In LiabilityLineCLS.LineAL
            For Each CurrLineType In LiabilityLineAL
                If CurrLine.IdCoDpoLine = CurrLineType.LineId Then
                    CurrLine.Amount = CurrLineType.Amount
                End If
            Next
        Next
        ' OK tells the caller the deposit lines were updated; Cancel leaves them untouched.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        RefreshValues()
        EnterLineItems()


    End Sub

    ''' <summary>
    ''' Any date change makes the shown totals stale, so the grid is cleared and Apply is disabled
    ''' until Refresh recomputes them.
    ''' </summary>
    Private Sub RefreshButtons(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFrom.ValueChanged, dtpTo.ValueChanged
        grd.Clear()
        grd.Enabled = False
        btnApply.Enabled = False
        lblTotal.Enabled = False
        txtTotal.Enabled = False
        btnRefresh.Enabled = True
    End Sub

    ''' <summary>
    ''' Runs on every close, whether OK or Cancel, so the next opening starts with the same period
    ''' and auto-refresh choice.
    ''' </summary>
    Private Sub frmPmtLiability_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Reports.AppState.Company.WriteSetting("Payments", "Initial Check Period", CStr(cboSetup.SelectedIndex))
        Reports.AppState.Company.WriteSetting("Payments", "Initial Refresh", CStr(chk.Checked))
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Help()
    End Sub

    Private Sub FormHelpButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Marking the event handled stops it from passing to parent controls, so only this topic
        ' opens.
        e.Handled = True
        Help()
    End Sub

    ''' <summary>
    ''' Opens the PmtLiability help topic over the main form; both the Help button and the form's
    ''' help request use it.
    ''' </summary>
    Private Sub Help()
        cGen.ShowHelpTopic(Reports.AppState.MainForm, "PmtLiability")
    End Sub

End Class
End Namespace
