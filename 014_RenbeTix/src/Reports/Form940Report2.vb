' Builds the annual Form 940 FUTA return as an XML document that can be displayed, printed, saved
' or handed to e-filing. CalculateFormData runs a series of queries on the shared session command
' and stores per-state rates, wages and deposits, FUTA-taxable pots by quarter, credit-reduction
' wages and total deposits in two structures: mstrctState and the worksheet mwksState.
' BuildXmlReport reads both structures. It writes include flags, the page list, the worksheet
' values and an empty ReportData node. It then calls subFillPDFDoc_Page3to7, which fills the
' return under ReportData and adds Schedule A through subFillPDFDoc_Page7 when needed.
' CalculateFormData must run before BuildXmlReport; RecalculateReport and PrintReport call them in
' that order. BuildVoucherOnlyXml builds a separate voucher-only document for PrintToPrinter.
Imports System.Data.OleDb
Imports RenbeTix
Imports RenbeTix.Support
Imports RenbeTix.Support.cGen
Imports RenbeTix.Support.cEnum

Namespace Reports
''' <summary>
''' Members not declared here, such as Document, LastPage2, CanChangeLayout and ReadDefaultSetting,
''' come from ReturnXmlBuilder or the imported support modules; this class supplies the Form 940
''' data gathering and XML content.
''' </summary>
Friend Class Form940Report2
    Inherits ReturnXmlBuilder

    ''' <summary>
    ''' Return amounts filled by CalculateFormData and extended by BuildXmlReport. Because StateAL
    ''' and ReductionStateAL hold boxed structures, code changing an item copies it out, edits the
    ''' copy and assigns it back to the same index.
    ''' </summary>
    Private mstrctState As Form940DataType
    ''' <summary>
    ''' Credit worksheet values, rebuilt by each CalculateFormData call and read by BuildXmlReport
    ''' when it writes the Worksheet element.
    ''' </summary>
    Private mwksState As WorksheetType
    ''' <summary>
    ''' Shared so GetFormTitle, HasReportPermission and GetReportKey can answer without an instance.
    ''' </summary>
    Private Shared mstrTitle As String = "Form 940 Employer's Annual Unemployment (FUTA) Tax Return"
    Private Shared menmPermission As UserPermission = UserPermission.Unemployment
    ''' <summary>
    ''' Serves both as the help topic and as the key returned by GetReportKey.
    ''' </summary>
    Private Shared mstrRegName As String = "RpTX_Form940"

    ''' <summary>
    ''' Sets the report identity and defaults the period to the whole year: quarter index 0 through
    ''' quarter index 3 of the zero-based quarter helpers.
    ''' </summary>
    Friend Sub New()
        MyBase.New()
        Identifier2 = RpIdentifier.Form940
        ReportTitle = mstrTitle
        HelpTopic = mstrRegName
        IsForm = True
        ' Without the Unemployment permission, RecalculateReport and PrintReport reset the report
        ' instead of computing it.
        CanChangeLayout = HasReportPermission()
        DateStart2 = FirstDateOfQuarter(0)
        DateEnd2 = LastDateOfQuarter(3)
        ApplyPrinterSettings(True, False, "**", 0)
    End Sub

    'Define structures
    Friend Structure CreditStateType
        Public State As String

        Public ComputationRate As Decimal
        Public TaxableWages As Decimal
        Public AdditionalCredit As Decimal
    End Structure

    ''' <summary>
    ''' All figures for the return. StateAL holds StateType items and ReductionStateAL holds
    ''' ReductionStateType items; both lists are created fresh in CalculateFormData.
    ''' </summary>
    Friend Structure Form940DataType
        Public StateAL As ArrayList
        Public ReductionStateAL As ArrayList

        ''' <summary>
        ''' TotalWages, WagesOverLimitAmt, TotalTaxableWagesAmt and the derived exempt amounts are
        ''' set in CalculateFormData. The after-adjustment total and FUTAAdjustmentAmt are set
        ''' later, in BuildXmlReport.
        ''' </summary>
        Public TotalWages As Decimal
        Public ExemptWagesAmt As Decimal
        Public WagesOverLimitAmt As Decimal
        Public TotalExemptWagesAmt As Decimal
        Public TotalTaxableWagesAmt As Decimal
        Public FUTATaxBeforeAdjustmentsAmt As Decimal
        Public MaximumCreditAmt As Decimal
        Public FUTAAdjustmentAmt As Decimal
        Public CreditReductionAmt As Decimal
        Public FUTATaxAfterAdjustments As Decimal
        Public TotalTaxDepositedAmt As Decimal
        Public BalanceDue As Decimal
        Public OverpaymentAmount As Decimal

        ''' <summary>
        ''' FUTA-taxable pot sums grouped by the zero-based quarter of the pay date. TotalYearPot is
        ''' the sum of all four.
        ''' </summary>
        Public Quarter1Pot As Decimal
        Public Quarter2Pot As Decimal
        Public Quarter3Pot As Decimal
        Public Quarter4Pot As Decimal
        Public TotalYearPot As Decimal

        ''' <summary>
        ''' Filled only in subFillPDFDoc_Page3to7 from the quarter pots and FUTATaxAfterAdjustments,
        ''' not in CalculateFormData.
        ''' </summary>
        Public Quarter1LiabilityAmt As Decimal
        Public Quarter2LiabilityAmt As Decimal
        Public Quarter3LiabilityAmt As Decimal
        Public Quarter4LiabilityAmt As Decimal
        Public TotalYearLiabilityAmt As Decimal
    End Structure

    ''' <summary>
    ''' A credit-reduction state: Wages is the capped taxable pot paid under IdCoDed, Rate is a
    ''' percentage, and Amount is the rounded Wages times Rate over 100.
    ''' </summary>
    Friend Structure ReductionStateType
        Public State As String
        Public IdCoDed As Integer
        Public Wages As Decimal
        Public Rate As Decimal
        Public Amount As Decimal
    End Structure

    ''' <summary>
    ''' One state deduction over a run of consecutive quarters that share the same rate. DateFrom
    ''' and DateTo cover that run, so one deduction row can produce up to four entries.
    ''' </summary>
    Friend Structure StateType
        Public State As String
        Public Rate As Decimal
        Public Wages As Decimal
        Public Liability As Decimal
        Public DateFrom As Date
        Public DateTo As Date
        Public IdCoDed As Integer
        Public IdCoDpoLine As Integer
        Public DepositOnTime As Decimal
        Public DepositLate As Decimal
    End Structure

    ''' <summary>
    ''' Worksheet amounts. MaximumCreditAmt here is always computed, unlike
    ''' Form940DataType.MaximumCreditAmt, which is set only when no state wages were found.
    ''' </summary>
    Friend Structure WorksheetType
        Public MaximumCreditAmt As Decimal
        Public AmountPaidOnTime As Decimal
        Public CreditStateAL As ArrayList
        Public TotalAdditionalCredit As Decimal
        Public Subtotal As Decimal
        Public RemainingCredit As Decimal
        Public LatePayments As Decimal
        Public SmallerNumber As Decimal
        Public AllowableCredit As Decimal
        Public FUTACredit As Decimal
        Public Adjustment As Decimal
    End Structure

    Friend Shared Function GetFormTitle() As String
        Return mstrTitle
    End Function

    ''' <summary>
    ''' Reads the session permission set each time, so a permission change takes effect on the next
    ''' check.
    ''' </summary>
    Friend Shared Function HasReportPermission() As Boolean
        Return AppState.Session.Permissions.Checked(menmPermission)
    End Function

    Friend Shared Function GetReportKey() As String
        Return mstrRegName
    End Function

    ''' <summary>
    ''' Shows the setup dialog modally and discards its result; nothing is rebuilt here.
    ''' </summary>
    Public Sub ShowSetup()
        Dim wfrm As New frmRxTX_US_940_Setup

        wfrm.ShowDialog()
        wfrm.Dispose()
    End Sub

    ''' <summary>
    ''' Rebuilds from the figures already held, only when the dialog returns OK. Setup choices such
    ''' as include flags take effect, but the amounts stay as the last CalculateFormData left them.
    ''' </summary>
    Private Sub subDisplaySetup() Handles bf_Display.ClickSetup
        Dim wfrm As New frmRxTX_US_940_Setup

        If wfrm.ShowDialog = DialogResult.OK Then
            BuildXmlReport()
            Me.ShowDisplayWindow(False)
        End If
        wfrm.Dispose()
    End Sub

    ''' <summary>
    ''' Without layout permission the report is reset rather than recalculated; otherwise figures
    ''' are recomputed before the XML that reads them is rebuilt.
    ''' </summary>
    Friend Sub RecalculateReport()
        If Not CanChangeLayout Then
            ResetReport()
            Me.ShowDisplayWindow(True)
        Else
            CalculateFormData()
            BuildXmlReport()
            Me.ShowDisplayWindow(True)
        End If
    End Sub

    ''' <summary>
    ''' vblnSave chooses between SaveReport and the base parameterless PrintReport once the document
    ''' has been built or reset. Dates and printer are applied before CalculateFormData so the
    ''' queries use DateStart2 and DateEnd2.
    ''' </summary>
    Friend Overloads Sub PrintReport(ByVal vobjPrinterSettings As System.Drawing.Printing.PrinterSettings, ByVal vblnSave As Boolean)
        If Not CanChangeLayout Then
            ResetReport()
        Else
            Me.SetDatesAndPrinter(DateStart2, DateEnd2, "2009", vobjPrinterSettings)
            CalculateFormData()
            BuildXmlReport()
        End If
        If vblnSave Then
            SaveReport()
        Else
            PrintReport()
        End If
    End Sub

    ''' <summary>
    ''' Prints a voucher-only document, not the full return, with the page, offset, spacing, zoom
    ''' and copy count given by the caller.
    ''' </summary>
    Friend Sub PrintToPrinter(ByVal vintPage As Integer, ByVal vsngOffsetX As Single, ByVal vsngLineSpacing As Single, ByVal vintZoom As Integer, ByVal vintCopies As Integer)
        BuildVoucherOnlyXml()
        min = True
        CurrentPage = vintPage
        OffsetX2 = vsngOffsetX
        LineSpacing = vsngLineSpacing
        ZoomPercent = vintZoom
        StartPage = 4
        ' Copies is a Short, so counts above Short.MaxValue would overflow in CShort.
        Document2.PrinterSettings.Copies = CShort(vintCopies)
        Document2.Print()
    End Sub

    ''' <summary>
    ''' Rebuilds and shows the document without recalculating, so it reflects the figures from the
    ''' last CalculateFormData.
    ''' </summary>
    Friend Sub SaveReport2()
        BuildXmlReport()
        Me.ShowDisplayWindow(True)
    End Sub

    ''' <summary>
    ''' Gathers every figure the return needs. It first builds per-state rate periods and their
    ''' wages and deposits, then FUTA total wages and over-limit wages, then taxable pots by quarter
    ''' with credit-reduction wages, and finally the derived totals, the credit worksheet and total
    ''' deposits. Each query reuses AppState.Session.Co.Cmd, so every reader is closed before the
    ''' next command text is set.
    ''' </summary>
    Friend Sub CalculateFormData()
        Dim wdecWages As Decimal
        Dim wintQuarter As Integer
        Dim wdecPotSum As Decimal
        Dim wdtmDate As Date
        Dim wintIdCoDed As Integer
        Dim wintIdFUTA As Integer
        Dim wdrTemp As DataRow
        Dim wdtbTemp As DataTable

        Dim wstrctCreditState As CreditStateType
        Dim wstrctReductionState As ReductionStateType
        Dim wstrctStateTemp As StateType
        Dim wstrctReductionStateTemp As ReductionStateType

        ' The wait cursor is restored only at the end of the method, so an exception from a query
        ' leaves it showing.
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        'Get last valid deposit date in the quarter
        wdtmDate = DateEnd2.AddMonths(1)

        'Initialize
        mstrctState = New Form940DataType
        mstrctState.StateAL = New ArrayList
        mstrctState.ReductionStateAL = New ArrayList

        'Place Q4 preliminary credit reduction states into AL
        wintIdCoDed = Deduction.FindIdByAnchor(DedAnchor.StateUnemployment, "XX")  'Tax states
        ' FindIdByAnchor's result is used as a Boolean, so the reduction entry is added only when
        ' a nonzero id comes back.
        If wintIdCoDed Then
            wstrctReductionState = New ReductionStateType
            wstrctReductionState.State = "XX"
            wstrctReductionState.IdCoDed = wintIdCoDed
            wstrctReductionState.Rate = 0.9  'Force the .9% for processing purposes
            mstrctState.ReductionStateAL.Add(wstrctReductionState)
        End If

        'Compile list of states paid
        Dim wdblRate(3) As Decimal
        Dim wdblOldRate As Decimal
        Dim wblnFirstTime As Boolean
        Dim wobjDbDataReader As OleDbDataReader
        Dim wstrctStateArray As StateType

        ' Lists state unemployment deductions with ObjectStatus.Inactive status, ordered by
        ' Abbreviation. Each row becomes one or more StateType entries below.
        AppState.Session.Co.Cmd.CommandText = "SELECT Id, TaxState, Rate0, Rate1, Rate2, Rate3, IdCoDpoLine FROM aCoDed WHERE aCoDed.Anchor = " & 93 & " AND aCoDed.Status = " & CInt(ObjectStatus.Inactive) & " ORDER BY Abbreviation"
        wobjDbDataReader = AppState.Session.Co.Cmd.ExecuteReader
        While wobjDbDataReader.Read
            ' -1 serves as the starting rate, so the first quarter opens an entry unless its rate
            ' is itself -1. wblnFirstTime becomes True once an entry is open; the open entry is
            ' then stored when a later quarter's rate differs.
            wdblOldRate = -1
            wblnFirstTime = False
            wdblRate(0) = wobjDbDataReader("Rate0")  'Might add up to 4 new
            wdblRate(1) = wobjDbDataReader("Rate1")  'rates or multiple rates
            wdblRate(2) = wobjDbDataReader("Rate2")  'per year.  We'll try
            wdblRate(3) = wobjDbDataReader("Rate3")  'to compensate for that.

            ' The loop variable acts as the quarter index here. Rates 2.7, 2.7, 3.1, 3.1 give two
            ' entries: quarters 0 to 1 at 2.7 and quarters 2 to 3 at 3.1. Rates 2.7, 3.1, 2.7, 2.7
            ' give three entries.
            For wintIdCoDed = 0 To 3
                If wdblRate(wintIdCoDed) <> wdblOldRate Then
                    If wblnFirstTime Then
                        mstrctState.StateAL.Add(wstrctStateTemp)
                    End If
                    wstrctStateTemp = New StateType
                    wstrctStateTemp.IdCoDed = wobjDbDataReader("Id")
                    wstrctStateTemp.IdCoDpoLine = wobjDbDataReader("IdCoDpoLine")
                    wstrctStateTemp.State = wobjDbDataReader("TaxState")
                    wstrctStateTemp.DateFrom = FirstDateOfQuarter(wintIdCoDed)
                    wstrctStateTemp.DateTo = LastDateOfQuarter(wintIdCoDed)
                    wstrctStateTemp.Rate = wdblRate(wintIdCoDed)
                    wdblOldRate = wdblRate(wintIdCoDed)
                    wblnFirstTime = True
                Else
                    wstrctStateTemp.DateTo = LastDateOfQuarter(wintIdCoDed)
                End If
            Next
            ' Stores the entry still open after quarter 3, so each row adds at least one entry.
            mstrctState.StateAL.Add(wstrctStateTemp)
        End While
        wobjDbDataReader.Close()

        'Get wages and liability for each state
        For wintQuarter = 0 To mstrctState.StateAL.Count - 1
            wstrctStateArray = mstrctState.StateAL.Item(wintQuarter)

            'Wage totals
            With AppState.Session.Co.Cmd
                ' Sums pay deduction pots for this deduction id over pay dates from DateFrom to
                ' DateTo, inclusive on both ends. An empty sum comes back as DBNull and is stored
                ' as 0.
                .CommandText = "SELECT SUM(Pot) AS Total " & _
                               "FROM aPy INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy " & _
                               "WHERE aPyDed.IdCoDed = " & wstrctStateArray.IdCoDed & " AND aPy.Status = " & CInt(ObjectStatus.Inactive) & _
                                 " AND PayDate BETWEEN #" & cGen.SqlDate(wstrctStateArray.DateFrom) & "# AND #" & cGen.SqlDate(wstrctStateArray.DateTo) & "#"
                If IsDBNull(AppState.Session.Co.Cmd.ExecuteScalar) Then
                    wstrctStateArray.Wages = 0
                Else
                    wstrctStateArray.Wages = AppState.Session.Co.Cmd.ExecuteScalar
                End If
                ' Unrounded: 10,000 in wages at rate 2.7 gives a liability of 270.
                wstrctStateArray.Liability = (wstrctStateArray.Wages * wstrctStateArray.Rate) / 100
            End With

            'Total wages
            wdecWages += wstrctStateArray.Wages

            'On time deposit total
            'Late deposit total
            With AppState.Session.Co.Cmd
                ' On-time deposits: payment lines applied to liability for deductions of this
                ' TaxState whose QuarterApply lies in the entry's quarter range (0 to 1 for a
                ' first-half entry) and whose payment date is on or before the cutoff. Quotes in
                ' the state are doubled for the SQL literal.
                .CommandText = "SELECT SUM(Amount) AS Total " & _
                               "FROM (aPmt INNER JOIN (aCoDpoLine INNER JOIN aPmtLine ON aCoDpoLine.Id = aPmtLine.IdCoDpoLine) ON aPmt.Id = aPmtLine.IdPmt) INNER JOIN aCoDed ON aCoDpoLine.Id = aCoDed.IdCoDpoLine " & _
                               "WHERE aPmt.Status = " & CInt(ObjectStatus.Inactive) & " AND aCoDed.Anchor = " & 93 & " AND aCoDed.TaxState = '" & Replace(wstrctStateArray.State, "'", "''") & "'" & _
                                 " AND aPmtLine.ApplyToLiability <> 0" & _
                                 " AND (aPmt.QuarterApply BETWEEN " & Quarter(wstrctStateArray.DateFrom) & " AND " & Quarter(wstrctStateArray.DateTo) & ")" & _
                                 " AND aPmt.DateOfPayment <= #" & cGen.SqlDate(wdtmDate) & "#"
                If IsDBNull(AppState.Session.Co.Cmd.ExecuteScalar) Then
                    wstrctStateArray.DepositOnTime = 0
                Else
                    'Liability payments
                    wstrctStateArray.DepositOnTime = AppState.Session.Co.Cmd.ExecuteScalar
                End If
            End With
            With AppState.Session.Co.Cmd
                ' Same selection as the on-time query but with payment dates after the cutoff, so
                ' each payment line falls into exactly one of the two totals.
                .CommandText = "SELECT SUM(Amount) AS Total " & _
                               "FROM (aPmt INNER JOIN (aCoDpoLine INNER JOIN aPmtLine ON aCoDpoLine.Id = aPmtLine.IdCoDpoLine) ON aPmt.Id = aPmtLine.IdPmt) INNER JOIN aCoDed ON aCoDpoLine.Id = aCoDed.IdCoDpoLine " & _
                               "WHERE aPmt.Status = " & CInt(ObjectStatus.Inactive) & " AND aCoDed.Anchor = " & 93 & " AND aCoDed.TaxState = '" & Replace(wstrctStateArray.State, "'", "''") & "'" & _
                                 " AND aPmtLine.ApplyToLiability <> 0" & _
                                 " AND (aPmt.QuarterApply BETWEEN " & Quarter(wstrctStateArray.DateFrom) & " AND " & Quarter(wstrctStateArray.DateTo) & ")" & _
                                 " AND aPmt.DateOfPayment > #" & cGen.SqlDate(wdtmDate) & "#"
                If IsDBNull(AppState.Session.Co.Cmd.ExecuteScalar) Then
                    wstrctStateArray.DepositLate = 0
                Else
                    wstrctStateArray.DepositLate = AppState.Session.Co.Cmd.ExecuteScalar
                End If
            End With
            'Other refund total
            With AppState.Session.Co.Cmd
                ' Refund lines on deposits of this state for the entry's quarters, with no date
                ' test, are added to the on-time total.
                .CommandText = "SELECT Sum(Amount) AS Total " & _
                               "FROM aCoDpo INNER JOIN (aPmt INNER JOIN aPmtLine ON aPmt.Id = aPmtLine.IdPmt) ON aCoDpo.Id = aPmt.IdCoDpo " & _
                               "WHERE aCoDpo.Anchor = " & 5 & " AND aCoDpo.TaxState = '" & Replace(wstrctStateArray.State, "'", "''") & "' AND aPmt.Status = " & CInt(ObjectStatus.Inactive) & _
                                " AND aPmtLine.ApplyToLiability <> 0 AND aPmtLine.IsRefund <> 0" & _
                                 " AND (aPmt.QuarterApply BETWEEN " & Quarter(wstrctStateArray.DateFrom) & " AND " & Quarter(wstrctStateArray.DateTo) & ")"
                If Not IsDBNull(AppState.Session.Co.Cmd.ExecuteScalar) Then
                    wstrctStateArray.DepositOnTime += CDec(AppState.Session.Co.Cmd.ExecuteScalar)  'Money that we received with intent to deposit later
                End If
            End With
            mstrctState.StateAL.Item(wintQuarter) = wstrctStateArray
        Next

        'Obtain deduction ID and rate
        AppState.Session.Co.Cmd.CommandText = "SELECT Id, Rate0, Wagebase FROM aCoDed WHERE Anchor = " & 8 'Emp to emp unemployment
        wobjDbDataReader = AppState.Session.Co.Cmd.ExecuteReader()
        While wobjDbDataReader.Read
            wintIdFUTA = wobjDbDataReader("Id")
        End While
        wobjDbDataReader.Close()

        'Compile total liable wages
        AppState.Session.Co.Cmd.CommandText = "SELECT aPyInc.Amount, aPyInc.Flags, aCoInc.ReportCode " & _
                                 "FROM (aPy INNER JOIN (aCoInc INNER JOIN aPyInc ON aCoInc.Id = aPyInc.IdCoInc) ON aPy.Id = aPyInc.IdPy) INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy " & _
                                 "WHERE aPy.Status = " & CInt(ObjectStatus.Inactive) & " AND aPyDed.IdCoDed = " & wintIdFUTA
        wobjDbDataReader = AppState.Session.Co.Cmd.ExecuteReader()
        While wobjDbDataReader.Read
            If (CInt(wobjDbDataReader("ReportCode")) And 32) <> 32 Then
                mstrctState.TotalWages += CDec(wobjDbDataReader("Amount"))
            End If
            If BitCheck(wobjDbDataReader("Flags"), wintIdFUTA) Then
                mstrctState.WagesOverLimitAmt += CDec(wobjDbDataReader("Amount"))
            End If
        End While
        wobjDbDataReader.Close()

        'Obtain taxable pot totals for aggregate quarters and the year.
        'Also, obtain taxable pot deduction for each state.
        'Store total taxable wages for year by state.
        AppState.Session.Co.Cmd.CommandText = "SELECT aPy.Id AS IdPy, aPy.Paydate, aPyDed.Pot, aPyDed.Amount, aPyDed.Flags, aCoDed.Id " & _
                                 "FROM aPy INNER JOIN (aCoDed INNER JOIN aPyDed ON aCoDed.Id = aPyDed.IdCoDed) ON aPy.Id = aPyDed.IdPy " & _
                                 "WHERE aPy.Status = " & CInt(ObjectStatus.Inactive)
        Dim wobjDataAdapter As New OleDbDataAdapter
        wobjDataAdapter.SelectCommand = AppState.Session.Co.Cmd
        wdtbTemp = New DataTable
        wobjDataAdapter.Fill(wdtbTemp)
        For Each wdrTemp In wdtbTemp.Rows
            ' Only FUTA deduction rows add to taxable wages, credit-reduction wages and quarter
            ' pots.
            If CInt(wdrTemp("Id")) = wintIdFUTA Then
                mstrctState.TotalTaxableWagesAmt += CDec(wdrTemp("Pot"))
                ' For each reduction state, this looks up the same pay's pot under that state's
                ' deduction. The smaller of that pot and the FUTA pot is added, so a state pot of
                ' 8,000 against a FUTA pot of 7,000 adds 7,000.
                For wintQuarter = 0 To mstrctState.ReductionStateAL.Count - 1
                    wstrctReductionStateTemp = mstrctState.ReductionStateAL.Item(wintQuarter)

                    'Aggregate wages by state
                    AppState.Session.Co.Cmd.CommandText = "SELECT aPyDed.Pot " & _
                                             "FROM aPy INNER JOIN (aCoDed INNER JOIN aPyDed ON aCoDed.Id=aPyDed.IdCoDed) ON aPy.Id=aPyDed.IdPy " & _
                                             "WHERE (((aPy.Id)=" & CStr(wdrTemp("IdPy")) & ") AND ((aPyDed.IdCoDed)=" & wstrctReductionStateTemp.IdCoDed & ") AND ((aCoDed.TaxState)='" & Replace(wstrctReductionStateTemp.State, "'", "''") & "'))"
                    If Not IsDBNull(AppState.Session.Co.Cmd.ExecuteScalar) Then
                        wdecPotSum = AppState.Session.Co.Cmd.ExecuteScalar

                        If wdecPotSum <= CDec(wdrTemp("Pot")) Then
                            wstrctReductionStateTemp.Wages += wdecPotSum
                        Else
                            wstrctReductionStateTemp.Wages += CDec(wdrTemp("Pot")) 'Override payroll bug for old data
                        End If

                        mstrctState.ReductionStateAL.Item(wintQuarter) = wstrctReductionStateTemp
                    End If
                Next
                ' Quarter is zero-based. Any value other than 0, 1 or 2 lands in Quarter4Pot.
                Select Case Quarter(wdrTemp("PayDate"))
                    Case 0
                        mstrctState.Quarter1Pot += CDec(wdrTemp("Pot"))
                    Case 1
                        mstrctState.Quarter2Pot += CDec(wdrTemp("Pot"))
                    Case 2
                        mstrctState.Quarter3Pot += CDec(wdrTemp("Pot"))
                    Case Else
                        mstrctState.Quarter4Pot += CDec(wdrTemp("Pot"))
                End Select
                mstrctState.TotalYearPot += CDec(wdrTemp("Pot"))
            End If
            ' This check runs for every deduction row, not only FUTA rows. Each matching row's
            ' Amount is taken off the gross over-limit total gathered from income lines.
            If BitCheck(wdrTemp("Flags"), wintIdFUTA) Then 'Deduct it from wages over the limit
                mstrctState.WagesOverLimitAmt -= CDec(wdrTemp("Amount"))
            End If
        Next
        mstrctState.CreditReductionAmt = 0

        ' Rounded per state: 50,000 in wages at the forced 0.9 rate gives 450.00, and the state
        ' amounts are summed into CreditReductionAmt.
        For wintQuarter = 0 To mstrctState.ReductionStateAL.Count - 1
            wstrctReductionStateTemp = mstrctState.ReductionStateAL.Item(wintQuarter)
            wstrctReductionStateTemp.Amount = cGen.Round((wstrctReductionStateTemp.Wages * wstrctReductionStateTemp.Rate) / 100, cEnum.Round.Normal)
            mstrctState.ReductionStateAL.Item(wintQuarter) = wstrctReductionStateTemp

            'Total credit reductions
            mstrctState.CreditReductionAmt += wstrctReductionStateTemp.Amount
        Next

        'Totals
        mstrctState.WagesOverLimitAmt -= mstrctState.TotalTaxableWagesAmt
        If mstrctState.WagesOverLimitAmt < 0 Then mstrctState.WagesOverLimitAmt = 0
        mstrctState.TotalExemptWagesAmt = mstrctState.TotalWages - mstrctState.TotalTaxableWagesAmt
        mstrctState.ExemptWagesAmt = mstrctState.TotalExemptWagesAmt - mstrctState.WagesOverLimitAmt
        ' 0.8 percent of taxable wages, rounded: 21,000 gives 168.00.
        mstrctState.FUTATaxBeforeAdjustmentsAmt = cGen.Round((mstrctState.TotalTaxableWagesAmt * 0.8D) / 100, cEnum.Round.Normal)

        'Maximum credit amount
        If wdecWages = 0 Then
            mstrctState.MaximumCreditAmt = cGen.Round(mstrctState.TotalTaxableWagesAmt * 5.4D / 100, cEnum.Round.Normal)
        End If

        '==Worksheet==
        mwksState = New WorksheetType
        mwksState.CreditStateAL = New ArrayList

        'Maximum credit
        mwksState.MaximumCreditAmt = cGen.Round(mstrctState.TotalTaxableWagesAmt * 5.4D / 100, cEnum.Round.Normal)

        For wintQuarter = 0 To mstrctState.StateAL.Count - 1
            'Totals
            mwksState.AmountPaidOnTime += wstrctStateArray.DepositOnTime
            mwksState.LatePayments += wstrctStateArray.DepositLate

            wstrctStateArray = mstrctState.StateAL.Item(wintQuarter)
            ' Entries with a rate under 5.4 and positive wages get additional credit equal to
            ' wages times the rate gap. Rate 2.7 on 20,000 gives ComputationRate 0.027 and credit
            ' 540.00. Each rate period of a state is a separate line.
            If wstrctStateArray.Rate < 5.4D And wstrctStateArray.Wages > 0 Then
                'Create structure
                wstrctCreditState = New CreditStateType

                wstrctCreditState.State = wstrctStateArray.State
                wstrctCreditState.ComputationRate = (5.4D - wstrctStateArray.Rate) / 100
                wstrctCreditState.TaxableWages = wstrctStateArray.Wages
                wstrctCreditState.AdditionalCredit = cGen.Round(wstrctCreditState.TaxableWages * wstrctCreditState.ComputationRate, cEnum.Round.Normal)

                'Accumulate into worksheet array
                mwksState.CreditStateAL.Add(wstrctCreditState)

                'Totals
                mwksState.TotalAdditionalCredit += wstrctCreditState.AdditionalCredit
            End If
        Next

        'Totals
        mwksState.Subtotal = mwksState.AmountPaidOnTime + mwksState.TotalAdditionalCredit
        mwksState.RemainingCredit = mwksState.MaximumCreditAmt - mwksState.Subtotal

        'Select the smaller of the two
        If mwksState.RemainingCredit < mwksState.LatePayments Then
            mwksState.SmallerNumber = mwksState.RemainingCredit
        Else
            mwksState.SmallerNumber = mwksState.LatePayments
        End If

        'Allowable credit and FUTA credit
        mwksState.AllowableCredit = cGen.Round(mwksState.SmallerNumber * 0.9D, cEnum.Round.Normal)
        mwksState.FUTACredit = mwksState.Subtotal + mwksState.AllowableCredit
        ' The adjustment is zero as soon as on-time payments, the subtotal or the full FUTA credit
        ' reaches the maximum; otherwise it is the shortfall.
        If mwksState.AmountPaidOnTime >= mwksState.MaximumCreditAmt Then
            mwksState.Adjustment = 0
        ElseIf mwksState.Subtotal >= mwksState.MaximumCreditAmt Then
            mwksState.Adjustment = 0
        ElseIf mwksState.FUTACredit >= mwksState.MaximumCreditAmt Then
            mwksState.Adjustment = 0
        Else
            mwksState.Adjustment = mwksState.MaximumCreditAmt - mwksState.FUTACredit
        End If

        '==End worksheet==

        'Total tax deposited
        With AppState.Session.Co.Cmd
            ' Sums ApplyAmount over payments on deposits with Anchor 2 that have
            ' ObjectStatus.Inactive status, with no date filter. DBNull from an empty set becomes
            ' 0.
            .CommandText = "SELECT SUM(ApplyAmount) AS Total " & _
                           "FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo WHERE aPmt.Status = " & CInt(ObjectStatus.Inactive) & " AND aCoDpo.Anchor = " & 2
            If IsDBNull(.ExecuteScalar) Then
                mstrctState.TotalTaxDepositedAmt = 0
            Else
                mstrctState.TotalTaxDepositedAmt = .ExecuteScalar
            End If
        End With

        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Needs CalculateFormData to have run first: it reads both structures and dereferences their
    ''' ArrayLists. It then rebuilds the whole Document, so it may be called repeatedly after one
    ''' calculation.
    ''' </summary>
    Friend Sub BuildXmlReport()
        ' With "Use Adjustment" on (the default), the worksheet adjustment becomes the form
        ' adjustment; otherwise the form adjustment is zero.
        If CBool(ReadDefaultSetting(RpIdentifier.form940, "Use Adjustment", True)) Then
            mstrctState.FUTAAdjustmentAmt = mwksState.Adjustment
        Else
            mstrctState.FUTAAdjustmentAmt = 0
        End If
        ' When the form's maximum credit is set (no state wages), it is added in place of the
        ' worksheet adjustment. Taxable 21,000 with no reduction gives 168 plus 1,134, so 1,302.
        If mstrctState.MaximumCreditAmt <> 0 Then
            mstrctState.FUTATaxAfterAdjustments = mstrctState.FUTATaxBeforeAdjustmentsAmt + mstrctState.MaximumCreditAmt + mstrctState.CreditReductionAmt 'Grab credit amount from worksheet
        Else
            mstrctState.FUTATaxAfterAdjustments = mstrctState.FUTATaxBeforeAdjustmentsAmt + mstrctState.FUTAAdjustmentAmt + mstrctState.CreditReductionAmt
        End If

        ' The flag, page and data elements below are appended to Document.DocumentElement, so they
        ' must follow this call.
        BuildReportXml()
        Me.AddOutputTypes(True, True, True)

        ' Starts at two pages. The worksheet, continuation and voucher each add one here, and
        ' Schedule A adds one in subFillPDFDoc_Page3to7.
        LastPage2 = 2

        Dim wintQuarter As Integer
        Dim wblnIncludeContinuation, wblnIncludeVoucher, wblnIncludeWorksheet As Boolean

        'Worksheet
        If mstrctState.MaximumCreditAmt = 0 And CBool(ReadDefaultSetting(RpIdentifier.form940, "Include Worksheet", True)) Then
            wblnIncludeWorksheet = True
            LastPage2 += 1
        Else
            wblnIncludeWorksheet = False
        End If
        Dim wxlmIncludeWorksheet As Xml.XmlElement = Document.CreateElement("IncludeWorksheet")
        wxlmIncludeWorksheet.InnerText = CStr(wblnIncludeWorksheet)
        Document.DocumentElement.AppendChild(wxlmIncludeWorksheet)

        'Continuation worksheet
        If wblnIncludeWorksheet AndAlso mwksState.MaximumCreditAmt > 0 Then
            If mwksState.AmountPaidOnTime <= mwksState.MaximumCreditAmt Then
                If mwksState.CreditStateAL.Count > 5 Then
                    wblnIncludeContinuation = True
                    LastPage2 += 1
                Else
                    wblnIncludeContinuation = False
                End If
            Else
                wblnIncludeContinuation = False
            End If
        Else
            wblnIncludeContinuation = False
        End If
        Dim wxlmIncludeContinuation As Xml.XmlElement = Document.CreateElement("IncludeContinuation")
        wxlmIncludeContinuation.InnerText = CStr(wblnIncludeContinuation)
        Document.DocumentElement.AppendChild(wxlmIncludeContinuation)


        'Voucher
        'Logic and attributes reset every time
        If CBool(ReadDefaultSetting(RpIdentifier.form940, "Include Voucher", False)) Then
            wblnIncludeVoucher = True
            LastPage2 += 1
        Else
            wblnIncludeVoucher = False
        End If
        Dim wxlmIncludeVoucher As Xml.XmlElement = Document.CreateElement("IncludeVoucher")
        wxlmIncludeVoucher.InnerText = CStr(wblnIncludeVoucher)
        wxlmIncludeVoucher.SetAttribute("FillIn", ReadDefaultSetting(RpIdentifier.form940, "Fill-in Voucher", False))
        wxlmIncludeVoucher.SetAttribute("Balance", ReadDefaultSetting(RpIdentifier.form940, "Balance on Voucher", False))
        Document.DocumentElement.AppendChild(wxlmIncludeVoucher)

        'Schedule A (Year-to-date liabilities)
        Dim wxmlIncludeScheduleA As Xml.XmlElement = Document.CreateElement("IncludeScheduleA")
        wxmlIncludeScheduleA.InnerText = CStr(False) 'This is going to be determined on a different method
        Document.DocumentElement.AppendChild(wxmlIncludeScheduleA)
        Dim wxmlIsMultiState As Xml.XmlElement = Document.CreateElement("IsMultiState")
        wxmlIsMultiState.InnerText = CStr(False)
        Document.DocumentElement.AppendChild(wxmlIsMultiState)

        ' The page list always names all six page types, whatever the include flags say.
        WriteLayoutXml()
        subXmlCreatePagesElement()
        Dim wxlmExternalData As Xml.XmlElement
        ' DocumentCount starts at 2 and is raised to 3 when Schedule A is written. The variable is
        ' reused below for StateData nodes once this node is attached.
        wxlmExternalData = Document.CreateElement("ExternalData")
        Dim wxlmDocumentCount As Xml.XmlElement = Document.CreateElement("DocumentCount")
        wxlmDocumentCount.InnerText = "2"
        wxlmExternalData.AppendChild(wxlmDocumentCount)
        Document.DocumentElement.AppendChild(wxlmExternalData)

        'Worksheet data
        Dim wxlmRpRoot As Xml.XmlElement
        Dim wxlmTemp As Xml.XmlElement
        Dim wxlmChild As Xml.XmlElement
        ' The "0.00####" format gives two to six decimals: 540 becomes "540.00" and 0.027 becomes
        ' "0.027".
        wxlmRpRoot = Document.CreateElement("Worksheet")
        wxlmChild = Document.CreateElement("MaximumCreditAmt")
        wxlmChild.InnerText = Format(mwksState.MaximumCreditAmt, "0.00####")
        wxlmRpRoot.AppendChild(wxlmChild)
        wxlmChild = Document.CreateElement("AmountPaidOnTime")
        wxlmChild.InnerText = Format(mwksState.AmountPaidOnTime, "0.00####")
        wxlmRpRoot.AppendChild(wxlmChild)

        'Add credit state info
        wxlmTemp = Document.CreateElement("StateList")
        For wintQuarter = 0 To mwksState.CreditStateAL.Count - 1
            wxlmExternalData = Document.CreateElement("StateData")

            Dim wwksWorksheet As CreditStateType = _
             CType(mwksState.CreditStateAL.Item(wintQuarter), CreditStateType)
            wxlmChild = Document.CreateElement("State")
            wxlmChild.InnerText = wwksWorksheet.State
            wxlmExternalData.AppendChild(wxlmChild)
            wxlmChild = Document.CreateElement("ComputationRate")
            wxlmChild.InnerText = Format(wwksWorksheet.ComputationRate, "0.00####")
            wxlmExternalData.AppendChild(wxlmChild)
            wxlmChild = Document.CreateElement("TaxableWages")
            wxlmChild.InnerText = Format(wwksWorksheet.TaxableWages, "0.00")
            wxlmExternalData.AppendChild(wxlmChild)
            wxlmChild = Document.CreateElement("AdditionalCredit")
            wxlmChild.InnerText = Format(wwksWorksheet.AdditionalCredit, "0.00####")
            wxlmExternalData.AppendChild(wxlmChild)
            wxlmTemp.AppendChild(wxlmExternalData)
        Next
        wxlmRpRoot.AppendChild(wxlmTemp)

        'Totals
        wxlmChild = Document.CreateElement("TotalAdditionalCredit")
        wxlmChild.InnerText = Format(mwksState.TotalAdditionalCredit, "0.00####")
        wxlmRpRoot.AppendChild(wxlmChild)
        wxlmChild = Document.CreateElement("Subtotal")
        wxlmChild.InnerText = Format(mwksState.Subtotal, "0.00####")
        wxlmRpRoot.AppendChild(wxlmChild)
        wxlmChild = Document.CreateElement("RemainingCredit")
        wxlmChild.InnerText = Format(mwksState.RemainingCredit, "0.00####")
        wxlmRpRoot.AppendChild(wxlmChild)
        wxlmChild = Document.CreateElement("LatePayments")
        ' Unlike its neighbours, LatePayments is written with exactly two decimals.
        wxlmChild.InnerText = Format(mwksState.LatePayments, "0.00")
        wxlmRpRoot.AppendChild(wxlmChild)
        wxlmChild = Document.CreateElement("SmallerNumber")
        wxlmChild.InnerText = Format(mwksState.SmallerNumber, "0.00####")
        wxlmRpRoot.AppendChild(wxlmChild)
        wxlmChild = Document.CreateElement("AllowableCredit")
        wxlmChild.InnerText = Format(mwksState.AllowableCredit, "0.00####")
        wxlmRpRoot.AppendChild(wxlmChild)
        wxlmChild = Document.CreateElement("FUTACredit")
        wxlmChild.InnerText = Format(mwksState.FUTACredit, "0.00####")
        wxlmRpRoot.AppendChild(wxlmChild)
        wxlmChild = Document.CreateElement("Adjustment")
        wxlmChild.InnerText = Format(mwksState.Adjustment, "0.00####")
        wxlmRpRoot.AppendChild(wxlmChild)
        Document.DocumentElement.AppendChild(wxlmRpRoot)

        'Suffix the original root with this node name to insert the formXX.xml content properly
        wxlmRpRoot = Document.CreateElement("ReportData")
        wxlmChild = Document.CreateElement("ContentLocation")
        wxlmChild.InnerText = "EMPTY"
        wxlmRpRoot.AppendChild(wxlmChild)
        Document.DocumentElement.AppendChild(wxlmRpRoot)

        AppendReturnHeader()

        subFillPDFDoc_Page3to7()

        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Appends Page nodes numbered 1 to 6 in a fixed order: Page1, Page2, Worksheet, Continuation,
    ''' ScheduleA, Voucher.
    ''' </summary>
    Private Sub subXmlCreatePagesElement()
        Dim xmlPage As Xml.XmlElement

        xmlPage = Document.CreateElement("Page")
        xmlPage.SetAttribute("Number", "1")
        xmlPage.SetAttribute("Type", "Page1")
        Document.DocumentElement.AppendChild(xmlPage)

        xmlPage = Document.CreateElement("Page")
        xmlPage.SetAttribute("Number", "2")
        xmlPage.SetAttribute("Type", "Page2")
        Document.DocumentElement.AppendChild(xmlPage)

        xmlPage = Document.CreateElement("Page")
        xmlPage.SetAttribute("Number", "3")
        xmlPage.SetAttribute("Type", "Worksheet")
        Document.DocumentElement.AppendChild(xmlPage)

        xmlPage = Document.CreateElement("Page")
        xmlPage.SetAttribute("Number", "4")
        xmlPage.SetAttribute("Type", "Continuation")
        Document.DocumentElement.AppendChild(xmlPage)

        xmlPage = Document.CreateElement("Page")
        xmlPage.SetAttribute("Number", "5")
        xmlPage.SetAttribute("Type", "ScheduleA")
        Document.DocumentElement.AppendChild(xmlPage)

        xmlPage = Document.CreateElement("Page")
        xmlPage.SetAttribute("Number", "6")
        xmlPage.SetAttribute("Type", "Voucher")
        Document.DocumentElement.AppendChild(xmlPage)
    End Sub

    ''' <summary>
    ''' Builds a separate document in which only the voucher and Schedule A flags are True. It reads
    ''' the form940V settings, and adds no worksheet or ReportData content, so it reads nothing from
    ''' mstrctState or mwksState.
    ''' </summary>
    Friend Sub BuildVoucherOnlyXml()
        ' A fixed page count for the voucher-only print.
        LastPage2 = 6
        BuildReportXml()

        Dim wxlmIncludeVoucher As Xml.XmlElement
        wxlmIncludeVoucher = Document.CreateElement("IncludeWorksheet")
        wxlmIncludeVoucher.InnerText = CStr(False)
        Document.DocumentElement.AppendChild(wxlmIncludeVoucher)

        wxlmIncludeVoucher = Document.CreateElement("IncludeContinuation")
        wxlmIncludeVoucher.InnerText = CStr(False)
        Document.DocumentElement.AppendChild(wxlmIncludeVoucher)

        wxlmIncludeVoucher = Document.CreateElement("IncludeVoucher")
        wxlmIncludeVoucher.InnerText = CStr(True)
        wxlmIncludeVoucher.SetAttribute("FillIn", ReadDefaultSetting(RpIdentifier.form940V, "Fill-in Voucher", False))
        wxlmIncludeVoucher.SetAttribute("Balance", ReadDefaultSetting(RpIdentifier.form940V, "Balance on Voucher", False))
        Document.DocumentElement.AppendChild(wxlmIncludeVoucher)

        'Schedule A (Year-to-date liabilities)
        Dim wxmlIncludeScheduleA As Xml.XmlElement = Document.CreateElement("IncludeScheduleA")
        wxmlIncludeScheduleA.InnerText = CStr(True)
        Document.DocumentElement.AppendChild(wxmlIncludeScheduleA)

        WriteLayoutXml()
        subXmlCreatePagesElement()
    End Sub

    ''' <summary>
    ''' Builds the IRS940 element from mstrctState: return-type marks, state code or multistate
    ''' mark, the wage and tax amounts, balance or overpayment, and the quarterly schedule. It also
    ''' finalises the Schedule A flags and page count. Signed amounts use "+0.00;-0.00", so 168 is
    ''' written "+168.00" and -5 is written "-5.00".
    ''' </summary>
    Private Sub subFillPDFDoc_Page3to7()
        Dim wintQuarter As Integer
        Dim wintPageCount As Integer
        Dim wblnPrintScheduleA, wblnIncludeCreditReduction, wblnPrintScheduleB As Boolean

        Dim wdecTotalWages As Decimal

        Dim wintIdCoDed As Integer
        Dim wstrArrayOfSinglePromptStateCodes() As String
        Dim wstrPreviousState As String
        Dim wstrctState As StateType

        'Create dummy nodes and elements
        Dim wxlmDummy As Xml.XmlElement
        Dim wxlmDummy2 As Xml.XmlElement
        Dim wxlmTemp As Xml.XmlElement

        'Build report root element
        Dim wxlmReportRoot As Xml.XmlElement
        wxlmReportRoot = Document.CreateElement("IRS940")
        wxlmReportRoot.SetAttribute("documentId", "2RetDID")

        'Type of return
        If CBool(ReadDefaultSetting(RpIdentifier.form940, "Type Amended", False)) Then
            wxlmTemp = Document.CreateElement("AmendedReturn")
            wxlmTemp.InnerText = "X"
            wxlmReportRoot.AppendChild(wxlmTemp)
        End If
        If CBool(ReadDefaultSetting(RpIdentifier.form940, "Type Successor", False)) Then
            wxlmTemp = Document.CreateElement("SuccessorEmployer")
            wxlmTemp.InnerText = "X"
            wxlmReportRoot.AppendChild(wxlmTemp)
        End If
        If CBool(ReadDefaultSetting(RpIdentifier.form940, "Type No Payments", False)) Then
            wxlmTemp = Document.CreateElement("NoPayments")
            wxlmTemp.InnerText = "X"
            wxlmReportRoot.AppendChild(wxlmTemp)
        End If
        If CBool(ReadDefaultSetting(RpIdentifier.form940, "Type Final", False)) Then
            wxlmTemp = Document.CreateElement("FinalReturn")
            wxlmTemp.InnerText = "X"
            wxlmReportRoot.AppendChild(wxlmTemp)
        End If

        'Handle "State code for single-state employers" or
        '"State code for multistate employers"
        wstrPreviousState = ""
        wintPageCount = 0
        wblnIncludeCreditReduction = False
        ' Any StateAL entry whose code matches this one-item list turns on the credit-reduction
        ' mark; it is the same code looked up for ReductionStateAL in CalculateFormData.
        wstrArrayOfSinglePromptStateCodes = New String() {"XX"}
        For wintQuarter = 0 To mstrctState.StateAL.Count - 1
            wstrctState = CType(mstrctState.StateAL.Item(wintQuarter), StateType)

            'Credit reduction
            For wintIdCoDed = 0 To wstrArrayOfSinglePromptStateCodes.GetUpperBound(0)
                If wstrctState.State = wstrArrayOfSinglePromptStateCodes(wintIdCoDed) Then
                    wblnIncludeCreditReduction = True
                End If
            Next

            'Liabilities on this state
            If (wstrctState.State <> wstrPreviousState) AndAlso (wstrctState.Wages <> 0 Or wstrctState.DepositOnTime <> 0 Or wstrctState.DepositLate <> 0) Then
                wintPageCount += 1
                wstrPreviousState = wstrctState.State
            End If
            wdecTotalWages += wstrctState.Wages
        Next

        wblnPrintScheduleA = False
        ' No active state falls back to the company address state, one state uses that state, and
        ' more than one marks multistate and forces Schedule A.
        If wintPageCount = 0 Then
            wxlmTemp = Document.CreateElement("SingleStateCode")
            wxlmTemp.InnerText = AppState.Session.Co.Address.State
            wxlmReportRoot.AppendChild(wxlmTemp)
        ElseIf wintPageCount = 1 Then
            wxlmTemp = Document.CreateElement("SingleStateCode")
            wxlmTemp.InnerText = wstrPreviousState
            wxlmReportRoot.AppendChild(wxlmTemp)
        ElseIf wintPageCount > 1 Then
            wxlmTemp = Document.CreateElement("MultiStateContribution")
            wxlmTemp.InnerText = "X"
            wxlmReportRoot.AppendChild(wxlmTemp)

            wblnPrintScheduleA = True
            Document.SelectSingleNode("//IsMultiState").InnerText = CStr(True)
        End If

        'Credit reduction
        If wblnIncludeCreditReduction Then
            wxlmTemp = Document.CreateElement("CreditReduction")
            wxlmTemp.InnerText = "X"
            wxlmReportRoot.AppendChild(wxlmTemp)

            wblnPrintScheduleA = True
        End If

        ' Replaces the placeholder False written by BuildXmlReport.
        Document.SelectSingleNode("//IncludeScheduleA").InnerText = CStr(wblnPrintScheduleA)

        ' Adds the page that BuildXmlReport did not count for Schedule A.
        If wblnPrintScheduleA Then LastPage2 += 1


        'Total wages
        If mstrctState.TotalWages <> 0 Then
            wxlmDummy = Document.CreateElement("TotalWages")
            wxlmDummy.InnerText = Format(mstrctState.TotalWages, "+0.00;-0.00")
            wxlmReportRoot.AppendChild(wxlmDummy)
        End If

        'Exempt wages
        wblnPrintScheduleB = False
        If mstrctState.ExemptWagesAmt <> 0 Then
            wblnPrintScheduleB = True

            wxlmDummy = Document.CreateElement("ExemptWages")
            wxlmTemp = Document.CreateElement("ExemptWagesAmt")
            wxlmTemp.InnerText = Format(mstrctState.ExemptWagesAmt, "+0.00;-0.00")
            wxlmDummy.AppendChild(wxlmTemp)
            wxlmDummy2 = Document.CreateElement("ExemptionCategory")

            If CBool(ReadDefaultSetting(RpIdentifier.form940, "Exempt Fringe Benefits", False)) Then
                wxlmTemp = Document.CreateElement("FringeBenefits")     'Exempt income payments
                wxlmTemp.InnerText = "X"
                wxlmDummy2.AppendChild(wxlmTemp)
            End If

            If CBool(ReadDefaultSetting(RpIdentifier.form940, "Exempt Life Insurance", False)) Then
                wxlmTemp = Document.CreateElement("GroupTermLifeIns")   'Exempt income payments
                wxlmTemp.InnerText = "X"
                wxlmDummy2.AppendChild(wxlmTemp)
            End If

            If CBool(ReadDefaultSetting(RpIdentifier.form940, "Exempt Retirement", False)) Then
                wxlmTemp = Document.CreateElement("RetirementPension")  'Exempt income payments
                wxlmTemp.InnerText = "X"
                wxlmDummy2.AppendChild(wxlmTemp)
            End If

            If CBool(ReadDefaultSetting(RpIdentifier.form940, "Exempt Dependent Care", False)) Then
                wxlmTemp = Document.CreateElement("DependentCare")      'Exempt income payments
                wxlmTemp.InnerText = "X"
                wxlmDummy2.AppendChild(wxlmTemp)
            End If

            ' The default for "Exempt Other" is the flag, which is True here, so Other is marked
            ' unless the setting is stored as false.
            If CBool(ReadDefaultSetting(RpIdentifier.form940, "Exempt Other", wblnPrintScheduleB)) Then
                wxlmTemp = Document.CreateElement("OtherExemption")      'Other exempt income payments
                wxlmTemp.InnerText = "X"
                wxlmDummy2.AppendChild(wxlmTemp)
            End If

            wxlmDummy.AppendChild(wxlmDummy2)
            wxlmReportRoot.AppendChild(wxlmDummy)
        End If

        If mstrctState.WagesOverLimitAmt <> 0 Then
            wblnPrintScheduleB = True

            wxlmTemp = Document.CreateElement("WagesOverLimitAmt")
            wxlmTemp.InnerText = Format(mstrctState.WagesOverLimitAmt, "+0.00;-0.00")
            wxlmReportRoot.AppendChild(wxlmTemp)
        End If

        If wblnPrintScheduleB Then
            wxlmTemp = Document.CreateElement("TotalExemptWagesAmt")
            wxlmTemp.InnerText = Format(mstrctState.TotalExemptWagesAmt, "+0.00;-0.00")
            wxlmReportRoot.AppendChild(wxlmTemp)
        End If

        'Total taxable wages subject to unemployment compensation
        wxlmTemp = Document.CreateElement("TotalTaxableWagesAmt")
        wxlmTemp.InnerText = Format(mstrctState.TotalTaxableWagesAmt, "+0.00;-0.00")
        wxlmReportRoot.AppendChild(wxlmTemp)

        'FUTA tax before adjustments
        wxlmTemp = Document.CreateElement("FUTATaxBeforeAdjustmentsAmt")
        wxlmTemp.InnerText = Format(mstrctState.FUTATaxBeforeAdjustmentsAmt, "+0.00;-0.00")
        wxlmReportRoot.AppendChild(wxlmTemp)

        ' Percentage used for the quarter liabilities: 0.8 normally, or 6.2 when the form's
        ' maximum credit is set. A quarter pot of 7,000 gives 56.00 at 0.8 and 434.00 at 6.2.
        Dim wdblFUTATaxBeforeAdjustmentsRate As Decimal = 0.8
        'Adjustments to FUTA tax
        If mstrctState.MaximumCreditAmt > 0 Then
            wdblFUTATaxBeforeAdjustmentsRate = 6.2

            wxlmTemp = Document.CreateElement("MaximumCreditAmt")
            wxlmTemp.InnerText = Format(mstrctState.MaximumCreditAmt, "+0.00;-0.00")
            wxlmReportRoot.AppendChild(wxlmTemp)
        ElseIf (mstrctState.FUTAAdjustmentAmt > 0) Or (mstrctState.CreditReductionAmt > 0) Then
            wxlmDummy = Document.CreateElement("AdjustmentsToFUTATax")
            If mstrctState.FUTAAdjustmentAmt > 0 Then
                wxlmTemp = Document.CreateElement("FUTAAdjustmentAmt")
                wxlmTemp.InnerText = Format(mstrctState.FUTAAdjustmentAmt, "+0.00;-0.00")
                wxlmDummy.AppendChild(wxlmTemp)
            End If
            If mstrctState.CreditReductionAmt > 0 Then
                wxlmTemp = Document.CreateElement("CreditReductionAmt")
                wxlmTemp.InnerText = Format(mstrctState.CreditReductionAmt, "+0.00;-0.00")
                wxlmDummy.AppendChild(wxlmTemp)
            End If
            wxlmReportRoot.AppendChild(wxlmDummy)
        End If

        'Total FUTA tax after adjustments
        wxlmTemp = Document.CreateElement("FUTATaxAfterAdjustments")
        wxlmTemp.InnerText = Format(mstrctState.FUTATaxAfterAdjustments, "+0.00;-0.00")
        wxlmReportRoot.AppendChild(wxlmTemp)

        'Total deposited for the year, including any overpayment applied from a prior year
        If mstrctState.TotalTaxDepositedAmt > 0 Then
            wxlmTemp = Document.CreateElement("TotalTaxDepositedAmt")
            wxlmTemp.InnerText = Format(mstrctState.TotalTaxDepositedAmt, "+0.00;-0.00")
            wxlmReportRoot.AppendChild(wxlmTemp)
        End If

        'Balance due or overpayment
        Dim wdecBalance, wdecBalanceDue, wdecOverpaymentAmt As Decimal
        ' A positive difference becomes BalanceDue and a zero difference writes neither element. A
        ' negative one becomes an Overpayment, so 420 tax against 500 deposited writes an Amount
        ' of 80.00.
        wdecBalance = mstrctState.FUTATaxAfterAdjustments - mstrctState.TotalTaxDepositedAmt
        If (wdecBalance >= 0) Then
            If (wdecBalance > 0) Then
                wdecBalanceDue = wdecBalance
                wdecOverpaymentAmt = 0

                wxlmTemp = Document.CreateElement("BalanceDue")
                wxlmTemp.InnerText = Format(wdecBalanceDue, "+0.00;-0.00")
                wxlmReportRoot.AppendChild(wxlmTemp)
            End If
        Else
            wdecBalanceDue = 0
            wdecOverpaymentAmt = -(wdecBalance)
            wxlmDummy = Document.CreateElement("Overpayment")
            wxlmTemp = Document.CreateElement("Amount")
            wxlmTemp.InnerText = Format(wdecOverpaymentAmt, "+0.00;-0.00")
            wxlmDummy.AppendChild(wxlmTemp)
            ' Only the exact stored text "Apply to Next Return" selects CreditElect; any other
            ' value, or the "Refund" default, marks Refund.
            If ReadDefaultSetting(RpIdentifier.form940, "Overpayment Option", "Refund") = "Apply to Next Return" Then
                wxlmTemp = Document.CreateElement("CreditElect")
                wxlmTemp.InnerText = "X"
                wxlmDummy.AppendChild(wxlmTemp)
            Else
                wxlmTemp = Document.CreateElement("Refund")
                wxlmTemp.InnerText = "X"
                wxlmDummy.AppendChild(wxlmTemp)
            End If
            wxlmReportRoot.AppendChild(wxlmDummy)
        End If

        ' Quarters 1 to 3 come from their pots and the rate. Quarter 4 takes the remainder, so the
        ' four start out summing to FUTATaxAfterAdjustments: 420 with three quarters of 56 leaves
        ' 252.
        mstrctState.Quarter1LiabilityAmt = cGen.Round((mstrctState.Quarter1Pot * wdblFUTATaxBeforeAdjustmentsRate) / 100, cEnum.Round.Normal)
        mstrctState.Quarter2LiabilityAmt = cGen.Round((mstrctState.Quarter2Pot * wdblFUTATaxBeforeAdjustmentsRate) / 100, cEnum.Round.Normal)
        mstrctState.Quarter3LiabilityAmt = cGen.Round((mstrctState.Quarter3Pot * wdblFUTATaxBeforeAdjustmentsRate) / 100, cEnum.Round.Normal)

        mstrctState.Quarter4LiabilityAmt = mstrctState.FUTATaxAfterAdjustments - mstrctState.Quarter1LiabilityAmt - mstrctState.Quarter2LiabilityAmt - mstrctState.Quarter3LiabilityAmt 'Subtract 1 - 3
        'Fix out-of-whack numbers
        If mstrctState.Quarter4LiabilityAmt < 0 Then
            mstrctState.Quarter3LiabilityAmt += mstrctState.Quarter4LiabilityAmt
        End If
        If mstrctState.Quarter3LiabilityAmt < 0 Then
            mstrctState.Quarter2LiabilityAmt += mstrctState.Quarter3LiabilityAmt
        End If
        If mstrctState.Quarter1LiabilityAmt < 0 Then
            mstrctState.Quarter1LiabilityAmt += mstrctState.Quarter2LiabilityAmt
        End If

        ' The quarterly schedule is written only when the after-adjustment tax exceeds 500, and
        ' then only quarters above zero. The total line always shows FUTATaxAfterAdjustments
        ' itself.
        If mstrctState.FUTATaxAfterAdjustments > 500 Then
            'This liabilities scheduleobviously used to appear on Schedule A regardless of
            'whether the employer is a multi-state employer or not
            If mstrctState.Quarter1LiabilityAmt > 0 Then
                wxlmTemp = Document.CreateElement("Quarter1LiabilityAmt")
                wxlmTemp.InnerText = Format(mstrctState.Quarter1LiabilityAmt, "+0.00;-0.00")
                wxlmReportRoot.AppendChild(wxlmTemp)
            End If
            If mstrctState.Quarter2LiabilityAmt > 0 Then
                wxlmTemp = Document.CreateElement("Quarter2LiabilityAmt")
                wxlmTemp.InnerText = Format(mstrctState.Quarter2LiabilityAmt, "+0.00;-0.00")
                wxlmReportRoot.AppendChild(wxlmTemp)
            End If
            If mstrctState.Quarter3LiabilityAmt > 0 Then
                wxlmTemp = Document.CreateElement("Quarter3LiabilityAmt")
                wxlmTemp.InnerText = Format(mstrctState.Quarter3LiabilityAmt, "+0.00;-0.00")
                wxlmReportRoot.AppendChild(wxlmTemp)
            End If
            If mstrctState.Quarter4LiabilityAmt > 0 Then
                wxlmTemp = Document.CreateElement("Quarter4LiabilityAmt")
                wxlmTemp.InnerText = Format(mstrctState.Quarter4LiabilityAmt, "+0.00;-0.00")
                wxlmReportRoot.AppendChild(wxlmTemp)
            End If
            wxlmTemp = Document.CreateElement("TotalYearLiabilityAmt")
            wxlmTemp.InnerText = Format(mstrctState.FUTATaxAfterAdjustments, "+0.00;-0.00")
            wxlmReportRoot.AppendChild(wxlmTemp)
        End If

        ' Requires the ReportData node created by BuildXmlReport; SelectSingleNode returns the
        ' first match.
        Document.SelectSingleNode("//ReportData").AppendChild(wxlmReportRoot)

        ' Schedule A becomes a third document under ReportData, so the document count is raised to
        ' match.
        If wblnPrintScheduleA Then
            subFillPDFDoc_Page7()

            Document.SelectSingleNode("//ExternalData/DocumentCount").InnerText = "3"
        End If
    End Sub

    ''' <summary>
    ''' Builds the IRS940ScheduleA element under ReportData: state codes when StateAL holds more
    ''' than one entry, then the credit reduction group.
    ''' </summary>
    Private Sub subFillPDFDoc_Page7()
        Dim wstrctReductionState As ReductionStateType
        Dim wstrctState As StateType
        Dim wblnPrintCreditReductionGroup As Boolean
        Dim wintQuarter As Integer

        'Create new elements
        Dim wxlmTemp As Xml.XmlElement
        Dim wxlmReportRoot As Xml.XmlElement
        Dim wxlmGroup As Xml.XmlElement
        Dim wxlmChild As Xml.XmlElement

        'Build report root element
        wxlmReportRoot = Document.CreateElement("IRS940ScheduleA")
        wxlmReportRoot.SetAttribute("documentId", "3RetDID")

        If mstrctState.StateAL.Count > 1 Then
            For wintQuarter = 0 To mstrctState.StateAL.Count - 1
                wstrctState = CType(mstrctState.StateAL.Item(wintQuarter), StateType)
                ' Only entries with positive wages or liability are listed.
                If wstrctState.Wages > 0 Or wstrctState.Liability > 0 Then
                    wxlmTemp = Document.CreateElement("MultiStateCode")
                    wxlmTemp.InnerText = wstrctState.State
                    wxlmReportRoot.AppendChild(wxlmTemp)
                End If
            Next
        End If

        ' The group is assembled for every reduction state but attached only if at least one state
        ' has positive wages. Its total is the CreditReductionAmt computed in CalculateFormData.
        If mstrctState.ReductionStateAL.Count > 0 Then
            wblnPrintCreditReductionGroup = False
            wxlmGroup = Document.CreateElement("CreditReductionGroup")
            For wintQuarter = 0 To mstrctState.ReductionStateAL.Count - 1
                wstrctReductionState = CType(mstrctState.ReductionStateAL.Item(wintQuarter), ReductionStateType)
                If wstrctReductionState.Wages > 0 Then
                    wblnPrintCreditReductionGroup = True

                    wxlmChild = Document.CreateElement("StateCreditReductionGroup")
                    wxlmTemp = Document.CreateElement("CreditReductionStateCode")
                    wxlmTemp.InnerText = wstrctReductionState.State
                    wxlmChild.AppendChild(wxlmTemp)
                    wxlmTemp = Document.CreateElement("CreditReductionWagesAmt")
                    wxlmTemp.InnerText = Format(wstrctReductionState.Wages, "+0.00;-0.00")
                    wxlmChild.AppendChild(wxlmTemp)
                    wxlmTemp = Document.CreateElement("CreditReductionAmt")
                    wxlmTemp.InnerText = Format(wstrctReductionState.Amount, "+0.00;-0.00")
                    wxlmChild.AppendChild(wxlmTemp)
                    wxlmGroup.AppendChild(wxlmChild)
                End If
            Next
            wxlmTemp = Document.CreateElement("TotalCreditReductionAmt")
            wxlmTemp.InnerText = Format(mstrctState.CreditReductionAmt, "+0.00;-0.00")
            wxlmGroup.AppendChild(wxlmTemp)
            If wblnPrintCreditReductionGroup Then
                wxlmReportRoot.AppendChild(wxlmGroup)
            End If
        End If

        Document.SelectSingleNode("//ReportData").AppendChild(wxlmReportRoot)
    End Sub

    ''' <summary>
    ''' Handles the e-file button. It runs only when EfileSession accepts the current customer, and
    ''' requires an originator registration when the "Efile 94x" Type setting is 0. Cancelling that
    ''' registration pops the form stack and nothing is submitted.
    ''' </summary>
    Private Sub subMagneticMedia() Handles bf_Display.ClickMagMedia
        Dim wblnProceed As Boolean = True

        'Initialize class
        EfileSession.Init()

        'Don't let the user in if he / she is not authorized
        If EfileSession.CurrentCustomerIsValid Then
            If CInt(AppState.Session.Co.GetSetting("Efile 94x", "Type", 0)) = 0 Then
                wblnProceed = False

                Dim wfrm As New OriginatorRegistrationForm
                If wfrm.ShowDialog = DialogResult.OK Then
                    wblnProceed = True
                Else
                    AppState.Session.FormStack.Pop()
                End If
            End If
            If wblnProceed Then
                ' Passes the current Document, so the submission carries whatever the last build
                ' produced.
                Dim wfrm As New frmRxTX_US_94x_Submit(RpIdentifier.form940, 5, Period, Document)
                wfrm.MdiParent = AppState.Session.fPrimary
                wfrm.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns a copy of the structure, but the copy shares the same ArrayList objects, so changes
    ''' to list items through it reach the held state.
    ''' </summary>
    Public Property Form940Data() As Form940DataType
        Get
            Return mstrctState
        End Get
        Set(ByVal Value As Form940DataType)
            mstrctState = Value
        End Set
    End Property

    ''' <summary>
    ''' Assigning here replaces the worksheet that BuildXmlReport reads; as with Form940Data, a copy
    ''' still shares CreditStateAL.
    ''' </summary>
    Public Property WorksheetData() As WorksheetType
        Get
            Return mwksState
        End Get
        Set(ByVal Value As WorksheetType)
            mwksState = Value
        End Set
    End Property

End Class
End Namespace
