' Reads completed payroll, payment and tax records for a date range from the company database and
' sums them into Id-indexed arrays inside result structures for reporting. Each public function
' opens a command on go_Company.Connection, sizes its arrays from MAX(Id) queries, then runs
' date-filtered queries restricted to complete status and adds the amounts into the slot whose
' index equals the row's Id. PyAddup works over payroll income and deductions and can also build
' the Daily941 day grid and the UI subject and exempt totals. PmtAddup sums deposit payments and
' their lines. PaAddup sums compensation and taxes and can fill the Daily945 grid. Each
' date-parameterised query must call SetDateRange first, because OleDb binds the ? markers by
' position.
Imports System.Data.OleDb
Imports PrivaDex.RenbeTix.Support

''' <summary>
''' Every member is Shared, so calls share no state apart from the company connection.
''' </summary>
Friend Class clsRpTax

#Region " Structures "

    ''' <summary>
    ''' Filled by PaAddup; CmpData and TaxData are indexed directly by the aCoCmp and aCoTax Ids,
    ''' and slot 0 is only used if a row has Id 0.
    ''' </summary>
    Friend Structure PaAddupType
        Public TotalNet As Decimal
        Public TotalNegativeNet As Decimal
        Public CmpData() As CmpAddupType
        Public TaxData() As TaxAddupType
        ''' <summary>
        ''' Sized (11, 31) by PaAddup, with the first index as calendar month minus one and the
        ''' second as the day of the month, so column 0 stays zero.
        ''' </summary>
        Public Daily945 As Decimal(,)
    End Structure

    ''' <summary>
    ''' Filled by PmtAddup; CoDpoData is indexed by deposit Id, and each entry's LineData is indexed
    ''' by deposit-line Id.
    ''' </summary>
    Friend Structure PmtAddupType
        Public CoDpoData() As CoDpoAddupType
    End Structure

    ''' <summary>
    ''' Filled by PyAddup; IncData and DedData are indexed directly by the aCoInc and aCoDed Ids.
    ''' </summary>
    Friend Structure PyAddupType
        Public TotalNet As Decimal
        Public TotalNegativeNet As Decimal
        Public TotalTips As Decimal
        Public TotalSickPay As Decimal
        Public TotalSSCSickPay As Decimal
        Public IncData() As IncAddupType
        Public DedData() As DedAddupType
        ''' <summary>
        ''' Sized (2, 31), with the first index as the month within the quarter (0 to 2) and the
        ''' second as the day of the month; it is filled only when ab_Do941 is True.
        ''' </summary>
        Public Daily941 As Decimal(,)
    End Structure

    ' CoDpo/Y941/Y1 accumulation structure
    Friend Structure CoDpoAddupType
        ''' <summary>
        ''' Set only when at least one complete payment in the date range points at this deposit.
        ''' </summary>
        Public HasDpoData As Boolean
        Public TaxDed As cEnum.TaxDed
        Public PaymentAmount As Decimal
        ''' <summary>
        ''' Every deposit slot is sized to the largest deposit-line Id overall, so any line Id can
        ''' be used as an index here.
        ''' </summary>
        Public LineData() As LineAddupType
    End Structure

    ' CoDpoLine accumulation structure
    Public Structure LineAddupType
        Public HasLineData As Boolean
        ''' <summary>
        ''' Once set by a refund row it stays True, even when other rows for the same line are not
        ''' refunds.
        ''' </summary>
        Public IsRefund As Boolean
        Public Amount As Decimal
    End Structure

    ' CoDed/Y941 accumulation structure
    Friend Structure DedAddupType
        ''' <summary>
        ''' Set from the company deduction definition, and only for deductions tied to a deposit
        ''' line; HasDedDataInPay marks that a pay in the range actually used it.
        ''' </summary>
        Public HasDedData As Boolean
        Public HasDedDataInPay As Boolean
        Public IdCoDpo As Integer
        Public IdCoDpoLine As Integer
        Public Payer As cEnum.DedPayer
        Public TaxDed As cEnum.TaxDed
        Public Anchor As cEnum.DedAnchor
        Public Calculation As cEnum.DedCalculation
        Public Rate As Decimal
        Public Wagebase As Decimal
        Public ReportCode As cEnum.ReportCode
        Public State As String
        ''' <summary>
        ''' Pot and Amount are sums over every pay in the range; for AgPercent deductions Amount is
        ''' later recomputed from Pot and Rate.
        ''' </summary>
        Public Pot As Decimal
        Public Amount As Decimal
        ''' <summary>
        ''' Subject receives the income amounts flagged for this deduction and loses employee
        ''' deduction amounts, which are moved to Exempt; both are filled only when ab_DoUI is True.
        ''' </summary>
        Public Subject As Decimal
        Public Exempt As Decimal
    End Structure

    ' CoInc accumulation structure
    Public Structure IncAddupType
        Public HasIncData As Boolean
        Public IsNonMonetary As Boolean
        Public Amount As Decimal
    End Structure

    ' CoTax/Y945 accumulation structure
    Friend Structure TaxAddupType
        ''' <summary>
        ''' HasTaxData comes from the aCoTax definitions and HasTaxDataInPay from pay rows, so
        ''' either one can be True without the other.
        ''' </summary>
        Public HasTaxData As Boolean
        Public HasTaxDataInPay As Boolean
        Public IdCoDpo As Integer
        Public IdCoDpoLine As Integer
        Public TaxDed As cEnum.TaxDed
        Public Anchor As cEnum.TaxAnchor
        Public State As String
        Public Amount As Decimal
    End Structure

    ' CoCmp accumulation structure
    Public Structure CmpAddupType
        Public HasCmpData As Boolean
        Public IsNonMonetary As Boolean
        Public Amount As Decimal
    End Structure

#End Region

    ''' <summary>
    ''' Clears any earlier parameters and adds the start date and then the end date, so the values
    ''' line up with the two ? markers in BETWEEN ? AND ?.
    ''' </summary>
    Private Shared Sub SetDateRange( _
          ByVal ao_Cmd As OleDbCommand, _
          ByVal ad_DateStart As Date, _
          ByVal ad_DateEnd As Date _
          )

        ao_Cmd.Parameters.Clear()
        ao_Cmd.Parameters.Add("@DateStart", OleDbType.Date).Value = ad_DateStart
        ao_Cmd.Parameters.Add("@DateEnd", OleDbType.Date).Value = ad_DateEnd

    End Sub

    ''' <summary>
    ''' The upper bound for an Id-indexed array from a MAX(Id) result. An empty table gives
    ''' DBNull, and then a single slot 0.
    ''' </summary>
    Private Shared Function MaxId(ByVal ao_Value As Object) As Integer
        ' For example, MAX(Id) = 7 gives an upper bound of 7, so the array has slots 0 through 7
        ' and Id 7 is a valid index.
        If ao_Value Is Nothing OrElse IsDBNull(ao_Value) Then Return 0
        Return CInt(ao_Value)
    End Function

    ''' <summary>
    ''' Requires go_Company.Connection to be open. ab_Do941 turns on the daily grid and the federal
    ''' pot-times-rate amounts, and ab_DoUI turns on the Subject and Exempt sums for deductions
    ''' linked to pays through the UI and RR anchors.
    ''' </summary>
    Friend Shared Function PyAddup( _
          ByVal ad_DateStart As Date, _
          ByVal ad_DateEnd As Date, _
          ByVal ab_Do941 As Boolean, _
          ByVal ab_DoUI As Boolean _
          ) As PyAddupType

        Dim lo_Cmd As OleDbCommand
        Dim lo_DAdapter As OleDbDataAdapter
        Dim lo_Reader As OleDbDataReader

        Dim lb_HasSickPay As Boolean
        Dim ldc_OnePayerAmount As Decimal
        Dim ldc_EmrSepRate As Decimal
        Dim lda_941EmrSepAmount As Decimal(,)
        Dim llngEmrSepIdCoDed As Integer
        Dim ldc_EmpRate As Decimal
        Dim lda_941EmpAmount As Decimal(,)
        Dim llngEmpIdCoDed As Integer
        Dim ldc_UiTotal As Decimal
        Dim ldc_UiAmount As Decimal

        Dim ldtePayDate As Date
        Dim lintDay As Integer
        Dim lintIdCoDed As Integer
        Dim lintIdCoInc As Integer
        Dim lintMonthIndex As Integer
        Dim larrRow() As DataRow
        Dim lrow As DataRow
        Dim lrowPy As DataRow
        Dim ltblPy As DataTable
        Dim ltblUi As DataTable

        Dim lstr_PyAddup As PyAddupType

        ' Scratch grids that collect the FED_EMP and FED_EMR pots per day; after the pay loop they
        ' are multiplied by the deduction rate.
        ReDim lda_941EmrSepAmount(2, 31)
        ReDim lda_941EmpAmount(2, 31)

        Dim llngQuarter As Integer
        ' The quarter of the end date chooses which RateN column is read. For example, quarter 2
        ' selects Rate2 for every row, even when the start date falls in another quarter.
        llngQuarter = CInt(cGen.Quarter(ad_DateEnd))

        lo_Cmd = New OleDbCommand
        lo_Cmd.Connection = go_Company.Connection

        ' Redim the array for this company
        lo_Cmd.CommandText = "SELECT MAX(Id) FROM aCoInc"
        ' The array upper bound is MAX(Id), so every Id fits as a direct index. On an empty table
        ' MAX returns NULL, which gives a single slot 0.
        ReDim lstr_PyAddup.IncData(MaxId(lo_Cmd.ExecuteScalar))
        ' A row whose Id is above the maximum read here would raise an index error in the loops
        ' below.
        lo_Cmd.CommandText = "SELECT MAX(Id) FROM aCoDed"
        ReDim lstr_PyAddup.DedData(MaxId(lo_Cmd.ExecuteScalar))
        'Initialize the 941 data array
        ReDim lstr_PyAddup.Daily941(2, 31)

        'Get total net pay and negative net pay for Y941
        lo_Cmd.CommandText = "SELECT aPy.NetPay " & _
                             "FROM aPy " & _
                             "WHERE aPy.PayDate " & _
                                "BETWEEN ? AND ? " & _
                             "AND aPy.Status = " & eStatus.Complete
        ' The result must be bound before ExecuteReader, because the command still holds the
        ' parameters from any earlier use.
        SetDateRange(lo_Cmd, ad_DateStart, ad_DateEnd)
        lo_Reader = lo_Cmd.ExecuteReader
        Do While lo_Reader.Read
            ldc_OnePayerAmount = CDec(lo_Reader("NetPay"))
            lstr_PyAddup.TotalNet += ldc_OnePayerAmount
            ' For example, net pays of 100 and -20 give TotalNet 80 and TotalNegativeNet -20.
            If ldc_OnePayerAmount < 0 Then lstr_PyAddup.TotalNegativeNet += ldc_OnePayerAmount
        Loop
        lo_Reader.Close()

        ' This link table has no date filter, so it covers all pays; each pay looks up its own
        ' rows later with Select on IdPy. It exists only when ab_DoUI is True, and it is read only
        ' under the same flag.
        If ab_DoUI Then
            'Use a data adapter to get the links from payments to deds
            lo_Cmd.CommandText = "SELECT aPyDed.IdPy, aPyDed.IdCoDed " & _
                                 "FROM aCoDed INNER JOIN aPyDed ON aCoDed.Id = aPyDed.IdCoDed " & _
                                 "WHERE aCoDed.Anchor = " & cEnum.DedAnchor.StateUI & " OR aCoDed.Anchor = " & cEnum.DedAnchor.MN_WEF & " OR " & _
                                 "aCoDed.Anchor = " & cEnum.DedAnchor.RR_EMP & " OR aCoDed.Anchor = " & cEnum.DedAnchor.RR_GVT & " OR " & _
                                 "aCoDed.Anchor = " & cEnum.DedAnchor.FED_CA
            ' This query has no ? markers, so the date parameters still on the command are
            ' removed.
            lo_Cmd.Parameters.Clear()
            lo_DAdapter = New OleDbDataAdapter
            lo_DAdapter.SelectCommand = lo_Cmd
            ltblUi = New DataTable
            lo_DAdapter.Fill(ltblUi)
        End If 'If ab_DoUI

        'Use a data adapter to get totals by income.
        lo_Cmd.CommandText = "SELECT aPy.Id, aPyInc.IdCoInc, aPyInc.Amount, aPyInc.Calculation, " & _
                                    "aPyInc.Hours, aPyInc.Flags, aCoInc.ReportCode " & _
                             "FROM aPy INNER JOIN (aCoInc INNER JOIN aPyInc ON aCoInc.Id = aPyInc.IdCoInc) " & _
                                    "ON aPy.Id = aPyInc.IdPy " & _
                             "WHERE aPy.PayDate " & _
                                "BETWEEN ? AND ? " & _
                             "AND aPy.Status = " & eStatus.Complete & " " & _
                             "ORDER BY aPy.Id"
        SetDateRange(lo_Cmd, ad_DateStart, ad_DateEnd)
        lo_DAdapter = New OleDbDataAdapter
        ltblPy = New DataTable
        lo_DAdapter.SelectCommand = lo_Cmd
        lo_DAdapter.Fill(ltblPy)

        lb_HasSickPay = False
        For Each lrowPy In ltblPy.Rows
            lintIdCoInc = CInt(lrowPy("IdCoInc"))
            ' A single pay income row can set NonMonetary, Tip and SickPay together, because each
            ' ReportCode bit is tested on its own.
            lstr_PyAddup.IncData(lintIdCoInc).HasIncData = True
            'CoInc/PyInc accumulation
            lstr_PyAddup.IncData(lintIdCoInc).Amount += CDec(lrowPy("Amount"))
            If (CInt(lrowPy("ReportCode")) And cEnum.ReportCode.NonMonetary) = cEnum.ReportCode.NonMonetary Then
                lstr_PyAddup.IncData(lintIdCoInc).IsNonMonetary = True
            End If

            If (CInt(lrowPy("ReportCode")) And cEnum.ReportCode.Tip) = cEnum.ReportCode.Tip Then
                lstr_PyAddup.TotalTips += CDec(lrowPy("Amount"))
            End If
            If (CInt(lrowPy("ReportCode")) And cEnum.ReportCode.SickPay) = cEnum.ReportCode.SickPay Then
                lstr_PyAddup.TotalSickPay += CDec(lrowPy("Amount"))
                ' This flag decides whether the sick pay query runs later in the ab_Do941 branch.
                lb_HasSickPay = True
            End If

            If ab_DoUI Then
                'CoDed accumulation for UI
                larrRow = ltblUi.Select("IdPy = " & CStr(lrowPy("Id")))
                For Each lrow In larrRow
                    ' The income amount counts toward a linked deduction's Subject only when
                    ' cGen.BitCheck returns True for this income row's Flags and that deduction
                    ' Id.
                    If cGen.BitCheck(CStr(lrowPy("Flags")), CInt(lrow("IdCoDed"))) Then
                        lstr_PyAddup.DedData(CInt(lrow("IdCoDed"))).Subject += CDec(lrowPy("Amount"))
                    End If
                Next lrow
            End If 'If ab_DoUI
        Next lrowPy

        ' CoDed Accumulation
        lo_Cmd.CommandText = "SELECT " & _
                                  "aCoDed.Id, " & _
                                  "aCoDed.Payer, " & _
                                  "aCoDed.TaxDed, " & _
                                  "aCoDed.Anchor, " & _
                                  "aCoDed.Calculation, " & _
                                  "aCoDed.TaxState, " & _
                                  "aCoDed.Rate" & CStr(llngQuarter) & " AS Rate, " & _
                                  "aCoDed.Wagebase, " & _
                                  "aCoDed.ReportCode, " & _
                                  "aCoDpoLine.IdCoDpo, " & _
                                  "aCoDpoLine.Id AS IdCoDpoLine " & _
                             "FROM aCoDpoLine INNER JOIN aCoDed ON aCoDpoLine.Id = aCoDed.IdCoDpoLine " & _
                             "WHERE aCoDed.Status = " & eStatus.Complete
        ' This definition query has no date parameters. The inner join leaves out any deduction
        ' that has no deposit line, so those slots keep HasDedData False.
        lo_Cmd.Parameters.Clear()
        lo_Reader = lo_Cmd.ExecuteReader
        Do While lo_Reader.Read
            lintIdCoDed = CInt(lo_Reader("Id"))
            lstr_PyAddup.DedData(lintIdCoDed).HasDedData = True
            lstr_PyAddup.DedData(lintIdCoDed).IdCoDpo = CInt(lo_Reader("IdCoDpo"))
            lstr_PyAddup.DedData(lintIdCoDed).IdCoDpoLine = CInt(lo_Reader("IdCoDpoLine"))
            lstr_PyAddup.DedData(lintIdCoDed).Payer = CType(CInt(lo_Reader("Payer")), cEnum.DedPayer)
            lstr_PyAddup.DedData(lintIdCoDed).TaxDed = CType(CInt(lo_Reader("TaxDed")), cEnum.TaxDed)
            lstr_PyAddup.DedData(lintIdCoDed).Anchor = CType(CInt(lo_Reader("Anchor")), cEnum.DedAnchor)
            lstr_PyAddup.DedData(lintIdCoDed).Calculation = CType(CInt(lo_Reader("Calculation")), cEnum.DedCalculation)
            lstr_PyAddup.DedData(lintIdCoDed).Rate = CDec(lo_Reader("Rate"))
            lstr_PyAddup.DedData(lintIdCoDed).Wagebase = CDec(lo_Reader("Wagebase"))
            lstr_PyAddup.DedData(lintIdCoDed).ReportCode = CType(CInt(lo_Reader("ReportCode")), cEnum.ReportCode)
            lstr_PyAddup.DedData(lintIdCoDed).State = CStr(lo_Reader("TaxState"))
        Loop
        lo_Reader.Close()

        'Use a data adapter to get totals by deduction.
        lo_Cmd.CommandText = "SELECT aPy.Id, IdCoDed, Pot, Amount, Anchor, PayDate, aPyDed.Flags, Payer, " & _
                             "Rate" & CStr(llngQuarter) & " AS RateX " & _
                             "FROM aPy INNER JOIN (aCoDed INNER JOIN aPyDed ON aCoDed.Id = aPyDed.IdCoDed) " & _
                             "ON aPy.Id = aPyDed.IdPy " & _
                             "WHERE PayDate " & _
                             "BETWEEN ? AND ? " & _
                             "AND aPy.Status = " & eStatus.Complete
        SetDateRange(lo_Cmd, ad_DateStart, ad_DateEnd)
        lo_DAdapter = New OleDbDataAdapter
        ltblPy = New DataTable
        lo_DAdapter.SelectCommand = lo_Cmd
        lo_DAdapter.Fill(ltblPy)

        For Each lrowPy In ltblPy.Rows

            'CoDed accumulation
            lintIdCoDed = CInt(lrowPy("IdCoDed"))
            ' Pot and Amount add up over every complete pay in the range; the two federal slots
            ' are zeroed and rebuilt later when ab_Do941 is True.
            lstr_PyAddup.DedData(lintIdCoDed).HasDedDataInPay = True
            lstr_PyAddup.DedData(lintIdCoDed).Pot += CDec(lrowPy("Pot"))
            lstr_PyAddup.DedData(lintIdCoDed).Amount += CDec(lrowPy("Amount"))

            If ab_Do941 Then
                'Add to 941 report
                ldtePayDate = CDate(lrowPy("PayDate"))
                ' Gives the month's position within its quarter. For example, May gives (5 - 1)
                ' Mod 3 = 1, and November gives 10 Mod 3 = 1. The day, 1 to 31, is used directly
                ' as the column.
                lintMonthIndex = (ldtePayDate.Month - 1) Mod 3
                lintDay = ldtePayDate.Day
                'If not a marker anchor, get it's deposit rate and add to the total
                Select Case CInt(lrowPy("Anchor"))
                    ' For these anchor values the deducted Amount goes straight into the day cell.
                    Case 1, 2, 3, 5, 7, 9, 10, 11
                        'Add to the 941 array
                        lstr_PyAddup.Daily941(lintMonthIndex, lintDay) += CDec(lrowPy("Amount"))
                    ' FED_EMP pots go into lda_941EmrSepAmount. Only the RateX and IdCoDed of the
                    ' last row seen are kept, so every row of this anchor is assumed to share one
                    ' rate and one deduction.
                    Case cEnum.DedAnchor.FED_EMP
                        '941 emroyer only
                        ldc_EmrSepRate = CDec(lrowPy("RateX"))
                        'Add to the array
                        lda_941EmrSepAmount(lintMonthIndex, lintDay) += CDec(lrowPy("Pot"))
                        llngEmrSepIdCoDed = CInt(lrowPy("IdCoDed"))
                    ' FED_EMR pots go into lda_941EmpAmount, with the same rule that the last
                    ' row's rate and Id are kept.
                    Case cEnum.DedAnchor.FED_EMR
                        '941 Employee only
                        ldc_EmpRate = CDec(lrowPy("RateX"))
                        'Add to the array
                        lda_941EmpAmount(lintMonthIndex, lintDay) += CDec(lrowPy("Pot"))
                        llngEmpIdCoDed = CInt(lrowPy("IdCoDed"))
                End Select
            End If 'if ab_do941

            If ab_DoUI Then
                'CoDed accumulation
                larrRow = ltblUi.Select("IdPy = " & CStr(lrowPy("Id")))
                For Each lrow In larrRow

                    If cGen.BitCheck(CStr(lrowPy("Flags")), CInt(lrow("IdCoDed"))) Then
                        If CInt(lrowPy("Payer")) = cEnum.DedPayer.Employee Then
                            ' An employee-paid deduction flagged for a linked deduction is moved
                            ' from Subject to Exempt. For example, Subject 1000 with a flagged
                            ' employee deduction of 50 becomes Subject 950 and Exempt 50.
                            lstr_PyAddup.DedData(CInt(lrow("IdCoDed"))).Subject -= CDec(lrowPy("Amount"))
                            lstr_PyAddup.DedData(CInt(lrow("IdCoDed"))).Exempt += CDec(lrowPy("Amount"))
                        End If
                    End If
                Next lrow
            End If 'If ab_DoUI

        Next lrowPy


        If ab_Do941 Then
            ' Apply the employer and employee deds
            lstr_PyAddup.DedData(llngEmrSepIdCoDed).Amount = 0
            lstr_PyAddup.DedData(llngEmpIdCoDed).Amount = 0
            For lintMonthIndex = 0 To 2
                For lintDay = 1 To 31
                    ' Rounding happens per day and not on the quarter total. For example, a pot of
                    ' 1000.00 at rate 6.2 gives 62.00, which is added to both the day cell and the
                    ' deduction Amount.
                    ldc_OnePayerAmount = cGen.Round(lda_941EmrSepAmount(lintMonthIndex, lintDay) * (ldc_EmrSepRate / 100), cEnum.Round.OneCent)
                    lstr_PyAddup.Daily941(lintMonthIndex, lintDay) += ldc_OnePayerAmount
                    lstr_PyAddup.DedData(llngEmrSepIdCoDed).Amount += ldc_OnePayerAmount
                    ldc_OnePayerAmount = cGen.Round(lda_941EmpAmount(lintMonthIndex, lintDay) * (ldc_EmpRate / 100), cEnum.Round.OneCent)
                    lstr_PyAddup.Daily941(lintMonthIndex, lintDay) += ldc_OnePayerAmount
                    lstr_PyAddup.DedData(llngEmpIdCoDed).Amount += ldc_OnePayerAmount
                Next
            Next

            If lb_HasSickPay Then
                'Use a data adapter to get SSC sick pay for 941 line 7
                lo_Cmd.CommandText = "SELECT aCoInc.ReportCode, aPyInc.Amount, aPyDed.Pot " & _
                                     "FROM aCoDed INNER JOIN (aCoInc INNER JOIN ((aPy INNER JOIN aPyDed ON aPy.Id=aPyDed.IdPy) " & _
                                                                                "INNER JOIN aPyInc ON aPy.Id=aPyInc.IdPy) " & _
                                                                              "ON aCoInc.Id=aPyInc.IdCoInc) " & _
                                                            "ON aCoDed.Id=aPyDed.IdCoDed " & _
                                     "WHERE PayDate " & _
                                       "BETWEEN ? AND ? " & _
                                    "AND aPy.Status = " & eStatus.Complete & " " & _
                                    "AND aCoInc.ReportCode >= " & CStr(cEnum.ReportCode.SickPay) & " " & _
                                    "AND aCoDed.Anchor = " & CStr(cEnum.DedAnchor.FED_EMP)
                SetDateRange(lo_Cmd, ad_DateStart, ad_DateEnd)
                'Use a data adapter to get totals
                lo_DAdapter = New OleDbDataAdapter
                ltblPy = New DataTable
                lo_DAdapter.SelectCommand = lo_Cmd
                lo_DAdapter.Fill(ltblPy)

                'Use the data set
                For Each lrowPy In ltblPy.Rows
                    'Only care if it was SSC sick pay
                    If (CInt(lrowPy("ReportCode")) And cEnum.ReportCode.SickPay) = cEnum.ReportCode.SickPay Then
                        ldc_OnePayerAmount = CDec(lrowPy("Amount"))
                        'Cap to the pot
                        If ldc_OnePayerAmount > CDec(lrowPy("Pot")) Then ldc_OnePayerAmount = CDec(lrowPy("Pot"))
                        'Accumulate the total
                        lstr_PyAddup.TotalSSCSickPay += ldc_OnePayerAmount
                    End If
                Next lrowPy
            End If

        End If

        ' Calculate deduction amounts for UI and RR deductions.
        For lintIdCoDed = 0 To lstr_PyAddup.DedData.GetUpperBound(0)

            ' The two federal deductions already got their Amount from the daily loop, so they are
            ' skipped. Only AgPercent deductions are recomputed from Pot and Rate here.
            If lintIdCoDed <> llngEmrSepIdCoDed _
                    AndAlso lintIdCoDed <> llngEmpIdCoDed Then

                If lstr_PyAddup.DedData(lintIdCoDed).Calculation = cEnum.DedCalculation.AgPercent Then

                    Select Case True

                        ' For example, Pot 12345.67 at Rate 2.1 gives 259.26, truncated to 259.
                        ' The surcharge is 259.26 × 0.14 = 36.2964, truncated to 36, for a total
                        ' of 295. The WEF term multiplies by zero, so the Amount is 295.
                        Case lstr_PyAddup.DedData(lintIdCoDed).Anchor = cEnum.DedAnchor.StateUI _
                                    AndAlso lstr_PyAddup.DedData(lintIdCoDed).State = "MN"
                            ' MINNESOTA

                            'accu = pot * rate, rounded to cent
                            ldc_UiAmount = cGen.Round(lstr_PyAddup.DedData(lintIdCoDed).Pot * lstr_PyAddup.DedData(lintIdCoDed).Rate / 100, cEnum.Round.OneCent)

                            'Truncate to whole $$
                            ldc_UiTotal = cGen.Round(ldc_UiAmount, cEnum.Round.TruncateToDollars)

                            '14% surcharge on accu, truncated to whole $$
                            ldc_UiAmount = cGen.Round(ldc_UiAmount * 0.14D, cEnum.Round.TruncateToDollars)

                            'add to total accu
                            ldc_UiTotal += ldc_UiAmount

                            'Now the WEF amount
                            ldc_UiAmount = cGen.Round(ldc_UiTotal * 0, cEnum.Round.TruncateToDollars)

                            'Total, which includes 14% surcharge and WEF accumulation
                            lstr_PyAddup.DedData(lintIdCoDed).Amount = ldc_UiTotal + ldc_UiAmount

                        ' Pot × Rate / 100, truncated to whole dollars.
                        Case lstr_PyAddup.DedData(lintIdCoDed).Anchor = cEnum.DedAnchor.MN_WEF
                            ' MINNESOTA-WEF, wagebase is set to the UI taxable wagebase.
                            ' The pot is capped to the sum of the UI amounts for each quarter separately.
                            lstr_PyAddup.DedData(lintIdCoDed).Amount = cGen.Round(lstr_PyAddup.DedData(lintIdCoDed).Pot * lstr_PyAddup.DedData(lintIdCoDed).Rate / 100, cEnum.Round.TruncateToDollars)

                        ' Any other AgPercent deduction, including slots that never had data, gets
                        ' Pot × Rate / 100 rounded to the cent.
                        Case Else ' All other RR and UI
                            ' The pot is capped to the sum of the UI amounts for each quarter separately.
                            lstr_PyAddup.DedData(lintIdCoDed).Amount = cGen.Round(lstr_PyAddup.DedData(lintIdCoDed).Pot * lstr_PyAddup.DedData(lintIdCoDed).Rate / 100, cEnum.Round.OneCent)

                    End Select

                End If
            End If
        Next

        Return lstr_PyAddup

    End Function
    ''' <summary>
    ''' Requires an open go_Company.Connection. It sums complete payments in the date range per
    ''' deposit, and their line amounts per deposit and per deposit line.
    ''' </summary>
    Friend Shared Function PmtAddup( _
          ByVal ad_DateStart As Date, _
          ByVal ad_DateEnd As Date _
          ) As PmtAddupType

        Dim lo_Cmd As OleDbCommand
        Dim lo_DAdapter As OleDbDataAdapter
        Dim lo_Reader As OleDbDataReader

        Dim lintIdCoDpo As Integer
        Dim lintIdCoDpoLine As Integer
        Dim lintI As Integer
        Dim lrow As DataRow
        Dim ltblPmtLine As DataTable
        Dim lpmt_Addup As PmtAddupType

        lo_Cmd = New OleDbCommand
        lo_Cmd.Connection = go_Company.Connection

        ' Redim the CoDpo Array
        lo_Cmd.CommandText = "SELECT MAX(Id) FROM aCoDpo"
        ' If the largest deposit Id is 3 and the largest line Id is 9, this builds four LineData
        ' arrays of ten slots each.
        ReDim lpmt_Addup.CoDpoData(MaxId(lo_Cmd.ExecuteScalar))
        For lintI = 0 To lpmt_Addup.CoDpoData.GetUpperBound(0)
            ' Redim the CoDpoLine Array
            lo_Cmd.CommandText = "SELECT MAX(Id) FROM aCoDpoLine"
            ' The same MAX query runs again for every deposit slot, so each LineData array gets
            ' the same size.
            ReDim lpmt_Addup.CoDpoData(lintI).LineData(MaxId(lo_Cmd.ExecuteScalar))
        Next

        ' CoDpo Accumulation
        lo_Cmd.CommandText = "SELECT aPmt.IdCoDpo, aPmt.PaymentAmount, aCoDpo.TaxDed " & _
                             " FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo" & _
                             " WHERE aPmt.DateOfPayment BETWEEN ? AND ? " & _
                             "AND aPmt.Status = " & eStatus.Complete
        SetDateRange(lo_Cmd, ad_DateStart, ad_DateEnd)
        lo_Reader = lo_Cmd.ExecuteReader
        ' PaymentAmount adds up across payments; TaxDed comes from aCoDpo, so every row for a
        ' deposit writes the same value.
        Do While lo_Reader.Read
            lintIdCoDpo = CInt(lo_Reader("IdCoDpo"))
            lpmt_Addup.CoDpoData(lintIdCoDpo).HasDpoData = True
            lpmt_Addup.CoDpoData(lintIdCoDpo).TaxDed = CType(CInt(lo_Reader("TaxDed")), cEnum.TaxDed)
            lpmt_Addup.CoDpoData(lintIdCoDpo).PaymentAmount += CDec(lo_Reader("PaymentAmount"))
        Loop
        lo_Reader.Close()

        ' CoDpoLine Accumulation
        For lintI = 1 To lpmt_Addup.CoDpoData.GetUpperBound(0)

            lo_Cmd.CommandText = "SELECT aPmtLine.Amount, aPmtLine.IdCoDpoLine, aPmtLine.IsRefund " & _
                                 "FROM aPmt INNER JOIN (aCoDpoLine INNER JOIN aPmtLine ON aCoDpoLine.Id = aPmtLine.IdCoDpoLine) " & _
                                            "ON aPmt.Id = aPmtLine.IdPmt " & _
                                 "WHERE aPmt.DateOfPayment " & _
                                    "BETWEEN ? AND ? " & _
                                 "AND aCoDpoLine.IdCoDpo = " & lintI & " " & _
                                 "AND aPmt.Status = " & eStatus.Complete
            ' The parameters are rebuilt on each pass, so they stay bound to the two ? markers in
            ' the new CommandText.
            SetDateRange(lo_Cmd, ad_DateStart, ad_DateEnd)

            'Use a data adapter to get totals
            lo_DAdapter = New OleDbDataAdapter
            ltblPmtLine = New DataTable
            lo_DAdapter.SelectCommand = lo_Cmd
            lo_DAdapter.Fill(ltblPmtLine)

            For Each lrow In ltblPmtLine.Rows
                lintIdCoDpoLine = CInt(lrow("IdCoDpoLine"))
                If CBool(lrow("IsRefund")) Then lpmt_Addup.CoDpoData(lintI).LineData(lintIdCoDpoLine).IsRefund = True
                lpmt_Addup.CoDpoData(lintI).LineData(lintIdCoDpoLine).HasLineData = True
                ' Amounts add up with the sign they are stored with, whatever IsRefund says.
                lpmt_Addup.CoDpoData(lintI).LineData(lintIdCoDpoLine).Amount += CDec(lrow("Amount"))
            Next lrow
        Next

        Return lpmt_Addup

    End Function
    ''' <summary>
    ''' Requires an open go_Company.Connection. It sums compensation and tax amounts from complete
    ''' aPa records in the date range, and fills Daily945 when ab_Do945 is True.
    ''' </summary>
    Friend Shared Function PaAddup( _
          ByVal ad_DateStart As Date, _
          ByVal ad_DateEnd As Date, _
          ByVal ab_Do945 As Boolean _
          ) As PaAddupType

        Dim lo_Cmd As OleDbCommand
        Dim lo_DAdapter As OleDbDataAdapter
        Dim lo_Reader As OleDbDataReader

        Dim ldc_OnePayerAmount As Decimal
        Dim ldtePayDate As Date
        Dim lintIdCoCmp As Integer
        Dim lintId As Integer
        Dim lrow As DataRow
        Dim ltblDetails As DataTable
        Dim lpa_Addup As PaAddupType

        lo_Cmd = New OleDbCommand
        lo_Cmd.Connection = go_Company.Connection

        ' Redim the array CoCmp
        lo_Cmd.CommandText = "SELECT MAX(Id) FROM aCoCmp"
        ' Daily945 is then sized for twelve months and indexed by calendar month minus one, unlike
        ' the quarter-relative index used for Daily941.
        ReDim lpa_Addup.CmpData(MaxId(lo_Cmd.ExecuteScalar))

        ' Redim the array CoTax
        lo_Cmd.CommandText = "SELECT MAX(Id) FROM aCoTax"
        ReDim lpa_Addup.TaxData(MaxId(lo_Cmd.ExecuteScalar))

        ' Initialize the 945 data array
        ReDim lpa_Addup.Daily945(11, 31)

        ' Total net pay (not including tax advance checks) and total negative net
        ' pays (for corrections)
        lo_Cmd.CommandText = "SELECT aPa.NetPay " & _
                             "FROM aPa " & _
                             "WHERE aPa.PayDate " & _
                             "BETWEEN ? AND ? " & _
                             "AND aPa.Status = " & eStatus.Complete
        SetDateRange(lo_Cmd, ad_DateStart, ad_DateEnd)
        lo_Reader = lo_Cmd.ExecuteReader
        Do While lo_Reader.Read
            ldc_OnePayerAmount = CDec(lo_Reader("NetPay"))
            lpa_Addup.TotalNet += ldc_OnePayerAmount
            ' The net and negative net totals follow the same rule as in PyAddup, but come from
            ' aPa.
            If ldc_OnePayerAmount < 0 Then lpa_Addup.TotalNegativeNet += ldc_OnePayerAmount
        Loop
        lo_Reader.Close()

        ' Use a data adapter to get CoCmp totals
        lo_Cmd.CommandText = "SELECT aPaCmp.IdCoCmp, aPaCmp.Amount, aCoCmp.ReportCode " & _
                                 "FROM aPa INNER JOIN (aCoCmp INNER JOIN aPaCmp ON aCoCmp.Id = aPaCmp.IdCoCmp) ON aPa.Id = aPaCmp.IdPa " & _
                                 "WHERE aPa.PayDate " & _
                                    "BETWEEN ? AND ? " & _
                                 "AND aPa.Status = " & eStatus.Complete
        SetDateRange(lo_Cmd, ad_DateStart, ad_DateEnd)
        lo_DAdapter = New OleDbDataAdapter
        ltblDetails = New DataTable
        lo_DAdapter.SelectCommand = lo_Cmd
        lo_DAdapter.Fill(ltblDetails)

        ' Accumulate CoCmp totals
        For Each lrow In ltblDetails.Rows
            lintIdCoCmp = CInt(lrow("IdCoCmp"))
            lpa_Addup.CmpData(lintIdCoCmp).HasCmpData = True
            'CoCmp/PaCmp accumulation
            If (CInt(lrow("ReportCode")) And cEnum.ReportCode.NonMonetary) = cEnum.ReportCode.NonMonetary Then
                lpa_Addup.CmpData(lintIdCoCmp).IsNonMonetary = True
            End If
            lpa_Addup.CmpData(lintIdCoCmp).Amount += CDec(lrow("Amount"))
        Next

        ' CoTax Accumulation
        lo_Cmd.CommandText = "SELECT aCoTax.Id, aCoTax.TaxDed, aCoTax.TaxState, aCoDpoLine.IdCoDpo, " & _
                                    "aCoDpoLine.Id AS IdCoDpoLine " & _
                             "FROM aCoDpoLine INNER JOIN aCoTax ON aCoDpoLine.Id = aCoTax.IdCoDpoLine " & _
                             "WHERE aCoTax.Status = " & eStatus.Complete
        ' This definition query has no ? markers, so the date parameters left from the previous
        ' query are cleared.
        lo_Cmd.Parameters.Clear()
        lo_Reader = lo_Cmd.ExecuteReader
        Do While lo_Reader.Read
            lintId = CInt(lo_Reader("Id"))
            lpa_Addup.TaxData(lintId).HasTaxData = True
            lpa_Addup.TaxData(lintId).IdCoDpo = CInt(lo_Reader("IdCoDpo"))
            lpa_Addup.TaxData(lintId).IdCoDpoLine = CInt(lo_Reader("IdCoDpoLine"))
            lpa_Addup.TaxData(lintId).TaxDed = CType(CInt(lo_Reader("TaxDed")), cEnum.TaxDed)
            lpa_Addup.TaxData(lintId).State = CStr(lo_Reader("TaxState"))
        Loop
        lo_Reader.Close()

        ' Use a data adapter to get PaTax totals
        lo_Cmd.CommandText = "SELECT aPaTax.IdCoTax, aPa.PayDate, aPaTax.Amount, aCoTax.Anchor " & _
                                  "FROM aPa INNER JOIN (aCoTax INNER JOIN aPaTax ON aCoTax.Id = aPaTax.IdCoTax) ON aPa.Id = aPaTax.IdPa " & _
                                  "WHERE aPa.PayDate BETWEEN ? AND ? " & _
                                  "AND aPa.Status = " & eStatus.Complete
        SetDateRange(lo_Cmd, ad_DateStart, ad_DateEnd)
        lo_DAdapter = New OleDbDataAdapter
        ltblDetails = New DataTable
        lo_DAdapter.SelectCommand = lo_Cmd
        lo_DAdapter.Fill(ltblDetails)

        ' Accumulate CoTax totals
        For Each lrow In ltblDetails.Rows
            lintId = CInt(lrow("IdCoTax"))
            lpa_Addup.TaxData(lintId).HasTaxDataInPay = True
            ' Anchor is written again for every pay row of the same tax; it comes from aCoTax, so
            ' the value does not change.
            lpa_Addup.TaxData(lintId).Anchor = CType(CInt(lrow("Anchor")), cEnum.TaxAnchor)
            lpa_Addup.TaxData(lintId).Amount += CDec(lrow("Amount"))

            If ab_Do945 Then
                ' Accumulate Fed945 amount
                ldtePayDate = CDate(lrow("PayDate"))
                Select Case CInt(lrow("Anchor"))
                    ' Only these three anchors feed the grid. For example, an amount paid on 14
                    ' March goes to Daily945(2, 14).
                    Case cEnum.TaxAnchor.FED_EXC, cEnum.TaxAnchor.FED_SET, cEnum.TaxAnchor.FED_PRES
                        lpa_Addup.Daily945(ldtePayDate.Month - 1, ldtePayDate.Day) += CDec(lrow("Amount"))
                End Select
            End If
        Next

        Return lpa_Addup

    End Function

End Class
