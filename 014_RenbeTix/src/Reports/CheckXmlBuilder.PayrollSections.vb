' Builds the income and deduction parts of a payroll check as XML elements on the builder's shared
' Document, one Section element per method. Each method joins three sources: the company's code
' table read through the shared AppState.Session.Co.Cmd, the check's year-to-date lists, and its
' current-period lists. Rows come out in the table's ListPosition order, not in the order of the
' PayCheck lists. Each query is run twice on the same command, and the first reader is closed
' before the second pass opens a new one. Company settings decide the Print and Include flags
' written as attributes.
Imports RenbeTix
Imports RenbeTix.Support.Classes
Imports RenbeTix.Support.Classes.Json
Imports RenbeTix.Support.Classes.Support
Imports RenbeTix.Support
Imports RenbeTix.Support.Classes.NETSupport
Imports RenbeTix.SupportUserControls
Imports System.Xml
Imports RenbeTix.DBSupport.GlobalDBSupport
Imports System.Data.OleDb
Imports System.Math

Namespace Reports
Partial Friend Class CheckXmlBuilder
    Inherits ReportPrinterBase



    ''' <summary>
    ''' Emits leave lines, monetary income rows with a Totals element, and non-monetary income rows
    ''' under Fringes, all inside one Section.
    ''' </summary>
    Private Function BuildIncomeSection(ByVal b As PayCheck) As XmlElement

        Dim IDR As OleDbDataReader, LVClient As Boolean, IncFound As Boolean, LvLine As cRxCK_SummaryData.LvLine, _
                            TotalHrsGrow As Decimal, TotalHrsPay As Decimal, TotalHrsSalesPer As Decimal, TotalAmount As Decimal, _
                            TotalYTD As Decimal, Inc As PayrollIncome, IncYTD As PayItem, _
                            Sec As XmlElement, Lv As XmlElement, Text As String

        ' Defaults to off. When set, leave lines show Abbreviation instead of ShortTitle, and the
        ' section is marked IncludeUseOrLose.
        LVClient = CBool(AppState.Company.GetSetting("Check Options", "Payroll Include Use-or-Lose", "0"))

        Sec = Document.CreateElement("Section")

        ' Leave is flagged only when the setting is on (default "1") and the check has at least
        ' one leave YTD item. The Lvs list below is still built either way.
        If CBool(AppState.Company.GetSetting("Check Options", "Payroll Include Leave", "1")) And b.LeaveYtdItems.Count > 0 Then
            Sec.SetAttribute("IncludeLeave", "True")
        Else
            Sec.SetAttribute("IncludeLeave", "False")
        End If

        If LVClient Then
            Sec.SetAttribute("IncludeUseOrLose", "True")
        Else
            Sec.SetAttribute("IncludeUseOrLose", "False")
        End If

        Sec.SetAttribute("HoursMap", b.HoursMap)

        Lv = Document.CreateElement("Lvs")

        ' Leave figures are copied as they stand from the summary lines. No rounding or formatting
        ' is applied here.
        For Each LvLine In cRxCK_SummaryData.GetPayrollLeaveLines(b)
            Dim Element As XmlElement = Document.CreateElement("Lv")
            If LVClient Then
                Element.InnerText = LvLine.Abbreviation
            Else
                Element.InnerText = LvLine.ShortTitle
            End If
            Element.SetAttribute("Earned", LvLine.Earned)
            Element.SetAttribute("Used", LvLine.Used)
            Element.SetAttribute("UsedYTD", LvLine.UsedYTD)
            Element.SetAttribute("Balance", LvLine.Balance)
            Element.SetAttribute("UseOrLose", LvLine.UseOrLose)
            Lv.AppendChild(Element)
        Next LvLine
        Sec.AppendChild(Lv)

        ' This query serves both the income pass and the fringe pass below. Its ListPosition
        ' ordering fixes the row order in both.
        AppState.Session.Co.Cmd.CommandText = "SELECT Id, Abbreviation FROM aCoInc ORDER BY ListPosition"

        TotalHrsGrow = 0
        TotalHrsPay = 0
        TotalHrsSalesPer = 0
        TotalAmount = 0
        TotalYTD = 0
        ' Each flag records that at least one row of its calculation kind was seen. The flags, not
        ' the size of the totals, decide which hour totals appear.
        Dim PayOK, GrowOK, SalesPerOK As Boolean : PayOK = False : GrowOK = False : SalesPerOK = False

        Lv = Document.CreateElement("Incs")

        IDR = AppState.Session.Co.Cmd.ExecuteReader
        ' For each table row, the YTD items with that Id are examined. Each one is paired with the
        ' first current income whose Id matches and that has any nonzero amount or hours.
        While IDR.Read
            For Each IncYTD In b.IncYTDAL
                IncFound = False
                If IncYTD.IdCoInc = CInt(IDR.Item("Id")) And Not IncYTD.NonMonetary Then
                    For Each Inc In b.IncAL

                        If Inc.IdCoInc = IncYTD.IdCoInc AndAlso (IncYTD.Amount <> 0 Or Inc.Amount <> 0 Or IncYTD.Hours <> 0 Or Inc.Hours <> 0) Then
                            IncFound = True
                            Dim Element As XmlElement = Document.CreateElement("Inc")
                            Element.InnerText = IDR.Item("Abbreviation")
                            ' The calculation kind picks the Calc label and decides which hours
                            ' total receives this row's hours. HoursNoAmnt and unknown kinds add
                            ' to no hours total.
                            Select Case Inc.Calculation
                                Case cEnum.IncCalculation.HoursGrowSalesPct
                                    Element.SetAttribute("Calc", "Hours")
                                    ' Values within 0.000001 of zero are set to zero so that
                                    ' rounding residue prints as a plain zero. A Rate of exactly
                                    ' -9999 prints the text "Job Rates" instead of a number.
                                    If Abs(Inc.Hours) < 0.000001D Then Inc.Hours = 0
                                    Element.SetAttribute("Hours", Format(Inc.Hours, "0.00####"))
                                    If Abs(Inc.Rate) < 0.000001D Then Inc.Rate = 0
                                    If Inc.Rate = -9999 Then Text = "Job Rates" Else Text = Format(Inc.Rate, "0.00####")
                                    Element.SetAttribute("Rate", Text)
                                    TotalHrsGrow += Inc.Hours
                                    GrowOK = True
                                Case cEnum.IncCalculation.HoursSalesAmnt
                                    Element.SetAttribute("Calc", "Hours")
                                    If Abs(Inc.Hours) < 0.000001D Then Inc.Hours = 0
                                    Element.SetAttribute("Hours", Format(Inc.Hours, "0.00####"))
                                    Element.SetAttribute("Rate", "")
                                    TotalHrsGrow += Inc.Hours
                                    GrowOK = True
                                Case cEnum.IncCalculation.HoursNoAmnt
                                    Element.SetAttribute("Calc", "None")
                                    If Abs(Inc.Hours) < 0.000001D Then Inc.Hours = 0
                                    Element.SetAttribute("Hours", Format(Inc.Hours, "0.00####"))
                                    If Abs(Inc.Rate) < 0.000001D Then Inc.Rate = 0
                                    If Inc.Rate = -9999 Then Text = "Job Rates" Else Text = Format(Inc.Rate, "0.00####")
                                    Element.SetAttribute("Rate", Text)
                                Case cEnum.IncCalculation.PiecesGrowSalesPct
                                    Element.SetAttribute("Calc", "Pieces")
                                    If Abs(Inc.Hours) < 0.000001D Then Inc.Hours = 0
                                    Element.SetAttribute("Hours", Format(Inc.Hours, "0.00####"))
                                    If Abs(Inc.Rate) < 0.000001D Then Inc.Rate = 0
                                    If Inc.Rate = -9999 Then Text = "Job Rates" Else Text = Format(Inc.Rate, "0.00####")
                                    Element.SetAttribute("Rate", Text)
                                    TotalHrsPay += Inc.Hours
                                    SalesPerOK = True
                                Case cEnum.IncCalculation.SalesGrowHoursPct
                                    Element.SetAttribute("Calc", "Sales")
                                    If Abs(Inc.Hours) < 0.000001D Then Inc.Hours = 0
                                    Element.SetAttribute("Hours", Format(Inc.Hours, "0.00####"))
                                    If Abs(Inc.Rate) < 0.000001D Then Inc.Rate = 0
                                    If Inc.Rate = -9999 Then Text = "Job Rates" Else Text = Format(Inc.Rate, "0.00####")
                                    Element.SetAttribute("Rate", Text)
                                    TotalHrsSalesPer += Inc.Hours
                                    PayOK = True
                                Case Else
                                    Element.SetAttribute("Calc", "None")
                                    Element.SetAttribute("Hours", "")
                                    Element.SetAttribute("Rate", "")
                            End Select
                            ' The amount and YTD are added to the totals before the visibility
                            ' test below. So they count in Totals even when the row itself is not
                            ' appended.
                            Element.SetAttribute("Amount", Format(Inc.Amount, "0.00"))
                            TotalAmount += Inc.Amount
                            Element.SetAttribute("YTD", Format(IncYTD.Amount, "0.00"))
                            TotalYTD += IncYTD.Amount
                            ' A row is listed only if some YTD figure or the current hours is
                            ' nonzero. Exit For keeps one row per YTD item even if several current
                            ' incomes share its Id.
                            If CBool(IncYTD.Amount <> 0) Or CBool(IncYTD.Hours <> 0) Or CBool(IncYTD.Pieces <> 0) Or CBool(IncYTD.Sales <> 0) Or CBool(Inc.Hours <> 0) Then Lv.AppendChild(Element)
                            Exit For
                        End If
                    Next Inc
                    ' A YTD item with no usable current-period match still gets a row when it has
                    ' YTD activity. The row carries blank Calc data and a blank Amount, and only
                    ' its YTD counts toward the totals.
                    If Not IncFound AndAlso (IncYTD.Amount <> 0 Or IncYTD.Hours <> 0 Or IncYTD.Pieces <> 0 Or IncYTD.Sales <> 0) Then
                        IncFound = True
                        Dim Element As XmlElement = Document.CreateElement("Inc")
                        Element.InnerText = IDR.Item("Abbreviation")
                        Element.SetAttribute("Calc", "None")
                        Element.SetAttribute("Hours", "")
                        Element.SetAttribute("Rate", "")
                        Element.SetAttribute("Amount", "")
                        Element.SetAttribute("YTD", Format(IncYTD.Amount, "0.00"))
                        TotalYTD += IncYTD.Amount
                        Lv.AppendChild(Element)
                    End If
                End If
            Next IncYTD
        End While
        IDR.Close()

        ' Later assignments override earlier ones, so the hours text ends up as the combination of
        ' all flags that are set, in the order grow/pay/sales-per. For example, GrowOK with 40
        ' hours and PayOK with 5 hours gives "40.00/5.00". The PayOK part is always cut to two
        ' decimals.
        Sec.AppendChild(Lv) : Lv = Document.CreateElement("Totals") : Text = ""
        If GrowOK = True Then Text = Format(TotalHrsGrow, "0.00####")

        If SalesPerOK = True Then Text = Format(TotalHrsPay, "0.00####")

        If PayOK = True Then Text = Format(TotalHrsSalesPer, "0.00")

        If GrowOK = True And SalesPerOK = True Then Text = Format(TotalHrsGrow, "0.00####") & "/" & Format(TotalHrsPay, "0.00####")
        If GrowOK = True And PayOK = True Then Text = Format(TotalHrsGrow, "0.00####") & "/" & Format(TotalHrsSalesPer, "0.00")
        If SalesPerOK = True And PayOK = True Then Text = Format(TotalHrsPay, "0.00####") & "/" & Format(TotalHrsSalesPer, "0.00")
        If GrowOK = True And SalesPerOK = True And PayOK = True Then Text = Format(TotalHrsGrow, "0.00####") & "/" & Format(TotalHrsPay, "0.00####") & "/" & Format(TotalHrsSalesPer, "0.00")
        Lv.SetAttribute("Hours", Text)
        Lv.SetAttribute("Amount", Format(TotalAmount, "0.00"))
        Lv.SetAttribute("YTD", Format(TotalYTD, "0.00"))
        Sec.AppendChild(Lv) : Lv = Document.CreateElement("Fringes")

        ' Re-runs the same aCoInc query for non-monetary items, now that the first reader is
        ' closed. Fringe rows carry no Calc attribute and feed no totals.
        IDR = AppState.Session.Co.Cmd.ExecuteReader
        While IDR.Read
            For Each IncYTD In b.IncYTDAL
                If IncYTD.IdCoInc = CInt(IDR.Item("Id")) And IncYTD.NonMonetary Then
                    For Each Inc In b.IncAL

                        If Inc.IdCoInc = IncYTD.IdCoInc AndAlso (IncYTD.Amount <> 0 Or Inc.Amount <> 0 Or IncYTD.Hours <> 0 Or Inc.Hours <> 0) Then
                            Dim Element As XmlElement = Document.CreateElement("Inc")
                            Element.InnerText = IDR.Item("Abbreviation")
                            Select Case Inc.Calculation
                                ' Both hours-based kinds share one branch here, since fringes do
                                ' not split them into separate totals.
                                Case cEnum.IncCalculation.HoursGrowSalesPct, cEnum.IncCalculation.HoursSalesAmnt
                                    If Abs(Inc.Hours) < 0.000001D Then Inc.Hours = 0
                                    Element.SetAttribute("Hours", Format(Inc.Hours, "0.00####"))
                                    If Abs(Inc.Rate) < 0.000001D Then Inc.Rate = 0
                                    If Inc.Rate = -9999 Then Text = "Job Rates" Else Text = Format(Inc.Rate, "0.00####")
                                    Element.SetAttribute("Rate", Text)
                                Case cEnum.IncCalculation.HoursNoAmnt
                                    If Abs(Inc.Hours) < 0.000001D Then Inc.Hours = 0
                                    Element.SetAttribute("Hours", Format(Inc.Hours, "0.00####"))
                                    If Abs(Inc.Rate) < 0.000001D Then Inc.Rate = 0
                                    If Inc.Rate = -9999 Then Text = "Job Rates" Else Text = Format(Inc.Rate, "0.00####")
                                    Element.SetAttribute("Rate", Text)
                                Case cEnum.IncCalculation.PiecesGrowSalesPct
                                    If Abs(Inc.Hours) < 0.000001D Then Inc.Hours = 0
                                    Element.SetAttribute("Hours", Format(Inc.Hours, "0.00####"))
                                    If Abs(Inc.Rate) < 0.000001D Then Inc.Rate = 0
                                    If Inc.Rate = -9999 Then Text = "Job Rates" Else Text = Format(Inc.Rate, "0.00####")
                                    Element.SetAttribute("Rate", Text)
                                Case cEnum.IncCalculation.SalesGrowHoursPct
                                    If Abs(Inc.Hours) < 0.000001D Then Inc.Hours = 0
                                    Element.SetAttribute("Hours", Format(Inc.Hours, "0.00####"))
                                    If Abs(Inc.Rate) < 0.000001D Then Inc.Rate = 0
                                    If Inc.Rate = -9999 Then Text = "Job Rates" Else Text = Format(Inc.Rate, "0.00####")
                                    Element.SetAttribute("Rate", Text)
                                Case Else
                                    Element.SetAttribute("Hours", "")
                                    Element.SetAttribute("Rate", "")
                            End Select
                            Element.SetAttribute("Amount", Format(Inc.Amount, "0.00"))
                            Element.SetAttribute("YTD", Format(IncYTD.Amount, "0.00"))
                            ' Fringe rows pass the same visibility test as income rows, and take
                            ' only the first matching current income.
                            If CBool(IncYTD.Amount <> 0) Or CBool(IncYTD.Hours <> 0) Or CBool(IncYTD.Pieces <> 0) Or CBool(IncYTD.Sales <> 0) Or CBool(Inc.Hours <> 0) Then Lv.AppendChild(Element)
                            Exit For
                        End If
                    Next Inc
                End If
            Next IncYTD
        End While
        IDR.Close() : Sec.AppendChild(Lv)

        BuildIncomeSection = Sec

    End Function

    ''' <summary>
    ''' Emits net and date summary values, then employee deductions with totals, then employer
    ''' contributions, all inside one Section.
    ''' </summary>
    Private Function BuildDeductionSection(ByVal b As PayCheck) As XmlElement

        Dim IDR As OleDbDataReader, _
            LvClient As Boolean, TotalAmount As Decimal = 0, _
            TotalYTD As Decimal, _
            Ded As Deduction2, DedYTD As CompanyDeduction, IncYTD As PayItem, _
            Sec As XmlElement, Lv As XmlElement, i As Integer

        Sec = Document.CreateElement("Section")
        ' The Print attributes hold the strings "True" or "False", converted from the stored
        ' setting values. Here the default is "1"; the others default to "0".
        Sec.SetAttribute("PrintCoDed", CStr(CBool(AppState.Session.Co.GetSetting("Check Options", "Payroll Include CoDed", "1"))))
        Lv = Document.CreateElement("NetYTD")
        Lv.SetAttribute("Print", CStr(CBool(AppState.Session.Co.GetSetting("Check Options", "Payroll Include Net YTD", "0"))))
        ' Net YTD is monetary YTD income minus employee-paid YTD deductions. For example, 5000
        ' monetary income plus 200 non-monetary income, less 1200 in employee deductions, gives
        ' 3800.00.
        For i = 0 To b.IncYTDAL.Count - 1
            IncYTD = DirectCast(b.IncYTDAL(i), PayItem)
            If Not IncYTD.NonMonetary Then TotalAmount += IncYTD.Amount
        Next
        For i = 0 To b.DeductionYtdItems.Count - 1
            DedYTD = DirectCast(b.DeductionYtdItems(i), CompanyDeduction)
            If DedYTD.Payer = cEnum.DedPayer.Employee Then TotalAmount -= DedYTD.Amount
        Next
        Lv.InnerText = Format(TotalAmount, "0.00")
        Sec.AppendChild(Lv)
        Lv = Document.CreateElement("CheckAmount")
        ' The check shows the net pay not sent by direct deposit. For example, NetPay 1000 with
        ' DDAmount 600 gives a check amount of 400.00 and a DirectDeposit of 600.00.
        Lv.InnerText = Format(b.NetPay - b.DDAmount, "0.00")
        Sec.AppendChild(Lv)
        Lv = Document.CreateElement("DirectDeposit")
        Lv.InnerText = Format(b.DDAmount, "0.00")
        Sec.AppendChild(Lv)
        Lv = Document.CreateElement("EndingDate")
        Lv.SetAttribute("Print", CStr(CBool(AppState.Session.Co.GetSetting("Check Options", "Payroll Include Ending", "0"))))
        ' Both dates are formatted with the company's own DateFormat. They are always written, and
        ' the Print attribute tells the layout whether to show them.
        Lv.InnerText = Format(b.EndDate, AppState.Session.Co.DateFormat) : Sec.AppendChild(Lv)
        Lv = Document.CreateElement("BeginningDate")
        Lv.SetAttribute("Print", CStr(CBool(AppState.Session.Co.GetSetting("Check Options", "Payroll Include Beginning", "0"))))
        Lv.InnerText = Format(b.BeginDate, AppState.Session.Co.DateFormat) : Sec.AppendChild(Lv)

        ' Reset is required because TotalAmount was just used for the net YTD figure.
        TotalAmount = 0
        TotalYTD = 0

        ' Payer and TaxDed are read so that each pass can pick its own deductions from the same
        ' query.
        AppState.Session.Co.Cmd.CommandText = "SELECT Id, Abbreviation, TaxDed, Payer FROM aCoDed ORDER BY ListPosition"
        Lv = Document.CreateElement("Deds") : IDR = AppState.Session.Co.Cmd.ExecuteReader
        While IDR.Read
            For Each DedYTD In b.DeductionYtdItems
                ' LvClient is reused here as a per-item "row emitted" flag. It is reset for every
                ' YTD deduction.
                LvClient = False
                ' Only deductions whose table row is employee-paid are listed here. The match is
                ' by Id, as with income.
                If DedYTD.IdCoDed = CInt(IDR.Item("Id")) And CInt(IDR.Item("Payer")) = cEnum.DedPayer.Employee Then
                    For Each Ded In b.DeductionItems
                        ' Takes the first current deduction with a matching Id where either the
                        ' YTD or the current amount is nonzero.
                        If Ded.IdCoDed = DedYTD.IdCoDed AndAlso (DedYTD.Amount <> 0 Or Ded.Amount <> 0) Then
                            LvClient = True
                            Dim Element As XmlElement = Document.CreateElement("Ded")
                            Element.InnerText = IDR.Item("Abbreviation")
                            Element.SetAttribute("Amount", Format(Ded.Amount, "0.00")) : TotalAmount += Ded.Amount
                            Element.SetAttribute("YTD", Format(DedYTD.Amount, "0.00")) : TotalYTD += DedYTD.Amount
                            Lv.AppendChild(Element) : Exit For
                        End If
                    Next Ded
                    ' A YTD-only deduction still gets a row, with a blank Amount, and only its YTD
                    ' adds to the totals.
                    If Not LvClient AndAlso DedYTD.Amount <> 0 Then
                        LvClient = True
                        Dim Element As XmlElement = Document.CreateElement("Ded")
                        Element.InnerText = IDR.Item("Abbreviation")
                        Element.SetAttribute("Amount", "")
                        Element.SetAttribute("YTD", Format(DedYTD.Amount, "0.00")) : TotalYTD += DedYTD.Amount
                        Lv.AppendChild(Element)
                    End If
                End If
            Next
        End While
        IDR.Close() : Sec.AppendChild(Lv)
        ' These totals cover only the employee deductions listed above.
        Lv = Document.CreateElement("Totals")
        Lv.SetAttribute("Amount", Format(TotalAmount, "0.00"))
        Lv.SetAttribute("YTD", Format(TotalYTD, "0.00"))

        Sec.AppendChild(Lv) : Lv = Document.CreateElement("CoDeds")

        ' The second pass over the same query lists employer contributions. The table row must be
        ' employer-paid and the YTD item must be of the EmployerContribution kind.
        IDR = AppState.Session.Co.Cmd.ExecuteReader
        While IDR.Read
            For Each DedYTD In b.DeductionYtdItems
                If DedYTD.IdCoDed = CInt(IDR.Item("Id")) And DedYTD.TaxDed = cEnum.TaxDeductionKind.EmployerContribution And CInt(IDR.Item("Payer")) = cEnum.DedPayer.Employer Then
                    For Each Ded In b.DeductionItems
                        ' Unlike employee deductions, an employer contribution has no YTD-only
                        ' fallback. It appears only when a current deduction with its Id exists.
                        If Ded.IdCoDed = DedYTD.IdCoDed AndAlso (DedYTD.Amount <> 0 Or Ded.Amount <> 0) Then
                            Dim Element As XmlElement = Document.CreateElement("Ded")
                            Element.InnerText = IDR.Item("Abbreviation")
                            ' These additions continue the running sums after the Totals element
                            ' was written, so they do not appear in any emitted total.
                            Element.SetAttribute("Amount", Format(Ded.Amount, "0.00")) : TotalAmount += Ded.Amount
                            Element.SetAttribute("YTD", Format(DedYTD.Amount, "0.00")) : TotalYTD += DedYTD.Amount
                            Lv.AppendChild(Element) : Exit For
                        End If
                    Next Ded
                End If
            Next DedYTD
        End While
        IDR.Close() : Sec.AppendChild(Lv)

        BuildDeductionSection = Sec

    End Function

End Class
End Namespace
