' Draws one page of a wage-report worksheet onto the Graphics in the print arguments, taking every
' value from the report XML in Pr.RpXML. The constructor stores the arguments, calls StartPrint
' and turns the output type into three flags. Print reads the current page's PageType and sends
' "Primary" pages to PrintPageMainForm and all other pages to PrintPageSecondPage. Each page
' method draws in three layers, each gated by one flag: the static form labels, the company header
' values, and the employee rows and amounts. When Pr.IsDisplayed is True, all three layers are
' drawn whatever the flags say. All positions are offsets from LPos and TPos.
Imports System.Xml
''' <summary>
''' Pr, brush, fixed10, fixed10FontHgt, LPos, TPos, FormAvailable, Header, NoPermission,
''' ReduceDataToFitSize and StartPrint are used here but not declared in this class.
''' </summary>
Public Class cPrTX_TX_C3
    Inherits cPrBase

    'Variables to replace cPrArgs objects used by Setup program
    Private m_isSetup As Boolean
    ''' <summary>
    ''' When True, the company header layer is drawn on both page types. This includes the account
    ''' number, rates, quarter and employer name.
    ''' </summary>
    Private m_secondPage As Boolean
    ''' <summary>
    ''' When True, the data layer is drawn: employee rows, counts, money amounts and page totals.
    ''' The constructor sets it True for each of the three output types it handles.
    ''' </summary>
    Private m_prepSetup As Boolean


#Region "Constructors"
    ''' <summary>
    ''' Pr is assigned before StartPrint is called, and the flags are set afterwards. A constructed
    ''' instance is then ready for Print.
    ''' </summary>
    Public Sub New(ByVal PrArgs As PrArgsType)
        MyBase.New()

        Pr = PrArgs
        StartPrint()

        ' SetupAndPrint turns on labels, header and data. PrintOnly turns off only the labels.
        ' PrepOnly draws only the data layer. Any other OutputType leaves all three flags at their
        ' Boolean default of False. In that case a page that is not displayed gets nothing drawn,
        ' apart from the no-permission message.
        Select Case Pr.OutputType
            Case eOutputType.SetupAndPrint
                m_isSetup = True
                m_secondPage = True
                m_prepSetup = True
            Case eOutputType.PrintOnly
                m_isSetup = False
                m_secondPage = True
                m_prepSetup = True
            Case eOutputType.PrepOnly
                m_isSetup = False
                m_secondPage = False
                m_prepSetup = True
        End Select

    End Sub
#End Region

#Region "Print"
    'Called from cPrint.PrintForm
    Public Sub Print()
        ' A Page node numbered Pr.Page with a PageType child must exist. Otherwise the next line
        ' dereferences Nothing.
        Dim rNodeChild As XmlNode = Pr.RpXML.SelectSingleNode("//Page[@Number=" & CStr(Pr.Page) & "]")
        ' The comparison is case-sensitive and exact. Any other text, including an empty PageType,
        ' goes to the continuation-page layout.
        Dim pageType As String = rNodeChild.SelectSingleNode("PageType").InnerText
        If pageType = "Primary" Then
            PrintPageMainForm()
        Else
            ' The Page node is passed on so the continuation layout reads its Employee children
            ' directly, without searching the document again.
            PrintPageSecondPage(rNodeChild)
        End If

    End Sub

#End Region

#Region "1st Page"
    ''' <summary>
    ''' Lays out the first page: the full header with address, phone, dates and rates, employee
    ''' counts, the money lines from gross wages to total due, and the signatory block. Employee
    ''' rows here always come from Page Number=1, not from Pr.Page.
    ''' </summary>
    Friend Sub PrintPageMainForm()

        'LPos = LeftMargin
        'TPos = Top Margin
        LMargin += 0
        TMargin += 0
        LPos += 0
        TPos += 0

        Dim ptCnt As Integer
        Dim DueDate As Date
        Dim fnt As Font
        Dim X, Y As Single
        Dim addr As cPrAddress
        Dim k As Integer
        Dim PrintStr, RgtStr, LftStr As String
        Dim xSS As XmlNode
        Dim xSSList As XmlNodeList
        Dim g As Graphics = Pr.Graphics

        ' When the form is unavailable, Header is called with "None" and returns the Y position
        ' for NoPermission. The method then returns before drawing any of the three layers.
        If Not FormAvailable Then
            'Put a message on the screen or pts file indicating Primary Page was not created
            Y = Header("", "", "None")
            X = LPos
            NoPermission(X, Y)
            Exit Sub
        End If

        ' The label layer. The title and "Page n of LastPage" need the Title and WageList/LastPage
        ' nodes to exist.
        If Pr.IsDisplayed Or m_isSetup Then
            'Print the form
            fnt = New Font("Arial", 12, FontStyle.Bold)
            PrintStr = Pr.RpXML.SelectSingleNode("//Title").InnerText
            PrintStr = PrintStr & " -- " & "WORKSHEET"
            X = LPos + 20
            Y = TPos + 18
            g.DrawString(PrintStr, fnt, brush, X, Y)

            PrintStr = CStr(Pr.Page)
            PrintStr = "Page " & PrintStr & " of " & Pr.RpXML.SelectSingleNode("//WageList/LastPage").InnerText
            X = LPos + 520
            Y = TPos + 18
            g.DrawString(PrintStr, fnt, brush, X, Y)
            ' The "do not file" banner appears only on a setup print that goes to the printer. It
            ' never appears on a displayed page.
            If m_isSetup And Not Pr.IsDisplayed Then
                PrintStr = "** DO NOT FILE THIS FORM **"
                X = LPos + 255
                Y = TPos + 43
                g.DrawString(PrintStr, fnt, brush, X, Y)
            End If

            ' Each Font made in this block is disposed before the next one is created or the block
            ' ends. The value layers use fixed10 instead.
            fnt.Dispose()
            fnt = New Font("Arial", 9, FontStyle.Bold)

            X = LPos + 19
            Y = TPos + 70
            g.DrawString("1. Account Number", fnt, brush, X, Y)

            X = LPos + 160
            Y = TPos + 70
            g.DrawString("2. County Code", fnt, brush, X, Y)

            X = LPos + 300
            Y = TPos + 70
            g.DrawString("4. Tax Rate", fnt, brush, X, Y)

            X = LPos + 371
            Y = TPos + 70
            g.DrawString("5. NAICS", fnt, brush, X, Y)

            X = LPos + 460
            Y = TPos + 70
            g.DrawString("6. FEIN", fnt, brush, X, Y)

            X = LPos + 580
            Y = TPos + 70
            g.DrawString("7. Qtr/Yr", fnt, brush, X, Y)

            PrintStr = "8. Employer Name and Address"
            X = LPos + 89
            Y = TPos + 162
            g.DrawString(PrintStr, fnt, brush, X, Y)

            X = LPos + 575
            Y = TPos + 213
            g.DrawString("9. Telephone", fnt, brush, X, Y)

            X = LPos + 230
            Y = TPos + 344
            g.DrawString("9A. Quarter Ending", fnt, brush, X, Y)

            X = LPos + 670
            Y = TPos + 344
            g.DrawString("9B. Due Date", fnt, brush, X, Y)

            X = LPos + 45
            Y = TPos + 422
            g.DrawString("10. Number of Employees", fnt, brush, X, Y)

            X = LPos + 45
            Y = TPos + 388
            g.DrawString("1st Month", fnt, brush, X, Y)

            X = LPos + 162
            Y = TPos + 388
            g.DrawString("2nd Month", fnt, brush, X, Y)

            X = LPos + 284
            Y = TPos + 388
            g.DrawString("3rd Month", fnt, brush, X, Y)

            X = LPos + 390
            Y = TPos + 403
            g.DrawString("11. County Code", fnt, brush, X, Y)

            X = LPos + 565
            Y = TPos + 403
            g.DrawString("12. Employees outside of", fnt, brush, X, Y)

            X = LPos + 587
            Y = TPos + 416
            g.DrawString("county shown in Item 11", fnt, brush, X, Y)

            PrintStr = Pr.RpXML.SelectSingleNode("//AdditionalData/OtherState").InnerText
            ' CBool accepts "True"/"False" text or numeric text, with any non-zero number read as
            ' True. Any other text throws InvalidCastException. The matching "X" is drawn in the
            ' data layer at LPos+578, just left of this label.
            If CBool(PrintStr) Then
                PrintStr = "14A. Reporting Wages"
                X = LPos + 598
                Y = TPos + 453
                g.DrawString(PrintStr, fnt, brush, X, Y)
                PrintStr = "to another state"
                X = LPos + 628
                Y = TPos + 466
                g.DrawString(PrintStr, fnt, brush, X, Y)
            End If

            X = LPos + 75
            Y = TPos + 470
            g.DrawString("13. Gross Wages", fnt, brush, X, Y)

            X = LPos + 75
            Y = TPos + 503
            g.DrawString("14. Taxable Wages", fnt, brush, X, Y)

            X = LPos + 75
            Y = TPos + 536
            g.DrawString("15. Tax Due", fnt, brush, X, Y)

            X = LPos + 240
            Y = TPos + 530
            g.DrawString("Tax Rate", fnt, brush, X, Y)

            X = LPos + 240
            Y = TPos + 585
            g.DrawString("OA Rate", fnt, brush, X, Y)

            X = LPos + 240
            Y = TPos + 618
            g.DrawString("ETA Rate", fnt, brush, X, Y)

            X = LPos + 75
            Y = TPos + 670
            g.DrawString("16. Interest", fnt, brush, X, Y)
            X = LPos + 75
            Y = TPos + 703
            g.DrawString("17. Penalty", fnt, brush, X, Y)
            X = LPos + 75
            Y = TPos + 736
            g.DrawString("18. Prior Balance", fnt, brush, X, Y)
            X = LPos + 75
            Y = TPos + 770
            g.DrawString("19. Total Due", fnt, brush, X, Y)

            PrintStr = "25. Signatory/Preparer Information"
            X = LPos + 549
            Y = TPos + 770
            g.DrawString(PrintStr, fnt, brush, X, Y)
            X = LPos + 569
            Y = TPos + 805
            g.DrawString("Signatory Title", fnt, brush, X, Y)
            X = LPos + 569
            Y = TPos + 838
            g.DrawString("Preparer's Name", fnt, brush, X, Y)
            X = LPos + 569
            Y = TPos + 874
            g.DrawString("Preparer's Telephone", fnt, brush, X, Y)

            X = LPos + 39
            Y = TPos + 830
            g.DrawString("20. Social Security", fnt, brush, X, Y)

            X = LPos + 179
            Y = TPos + 830
            g.DrawString("21. Employee Name", fnt, brush, X, Y)

            X = LPos + 426
            Y = TPos + 830
            g.DrawString("22. Total Wages", fnt, brush, X, Y)

            X = LPos + 240
            Y = TPos + 1018
            g.DrawString("23. Page Total", fnt, brush, X, Y)
            fnt.Dispose()

        End If

        ' The header layer draws company and period values. Every node it selects must exist, or
        ' InnerText dereferences Nothing.
        If Pr.IsDisplayed Or m_secondPage Then
            'Print Company Info at Top of page
            PrintStr = Pr.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
            X = LPos + 19
            Y = TPos + 88
            g.DrawString(PrintStr, fixed10, brush, X, Y)

            PrintStr = Pr.RpXML.SelectSingleNode("//AdditionalData/CountyCode").InnerText
            X = LPos + 160
            Y = TPos + 88
            g.DrawString(PrintStr, fixed10, brush, X, Y)

            PrintStr = Pr.RpXML.SelectSingleNode("//UIData/UI_TotalRate").InnerText
            X = LPos + 300
            Y = TPos + 88
            g.DrawString(PrintStr, fixed10, brush, X, Y)

            PrintStr = Pr.RpXML.SelectSingleNode("//AdditionalData/NAICSCode").InnerText
            X = LPos + 371
            Y = TPos + 88
            g.DrawString(PrintStr, fixed10, brush, X, Y)

            PrintStr = Pr.RpXML.SelectSingleNode("//Company/FEIN").InnerText
            X = LPos + 460
            Y = TPos + 88
            g.DrawString(PrintStr, fixed10, brush, X, Y)

            PrintStr = Pr.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
            ' The year keeps only its third and fourth characters. A Quarter of "3" and a year
            ' text "abcd" print "3-cd". A year text shorter than four characters throws
            ' ArgumentOutOfRangeException.
            PrintStr = PrintStr & "-" & Pr.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText.Substring(2, 2)
            X = LPos + 580
            Y = TPos + 88
            g.DrawString(PrintStr, fixed10, brush, X, Y)

            PrintStr = Pr.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
            ' The employer name is upper-cased, then passed through ReduceDataToFitSize with a
            ' width of 470 in fixed10. Whatever that returns is drawn.
            PrintStr = ReduceDataToFitSize(PrintStr, 470, fixed10)
            X = LPos + 89
            Y = TPos + 180
            g.DrawString(PrintStr, fixed10, brush, X, Y)

            addr = New cPrAddress(Pr.RpXML.SelectSingleNode("//Company"))

            ' Address lines are stacked one fixed10 line-height apart, starting one line below the
            ' name. Line k goes at TPos+180+fixed10FontHgt*(k+1). An empty Lines array has an
            ' upper bound of -1, so the loop does not run.
            For k = 0 To addr.Lines.GetUpperBound(0)
                PrintStr = ReduceDataToFitSize(addr.Lines(k).ToUpper, 470, fixed10)
                X = LPos + 89
                Y = TPos + 180 + (fixed10FontHgt * (k + 1))
                g.DrawString(PrintStr, fixed10, brush, X, Y)
            Next k

            PrintStr = Pr.RpXML.SelectSingleNode("//AdditionalData/ContactPhone").InnerText
            X = LPos + 575
            Y = TPos + 231
            g.DrawString(PrintStr, fixed10, brush, X, Y)

            ' DueDate first holds the period end date and is then reused for the due date. CDate
            ' parses using the current culture and throws on text it cannot read. "MMM d, yyyy"
            ' prints an abbreviated month name.
            DueDate = CDate(Pr.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText)
            PrintStr = Format(DueDate, "MMM d, yyyy")
            X = LPos + 230
            Y = TPos + 362
            g.DrawString(PrintStr, fixed10, brush, X, Y)

            DueDate = CDate(Pr.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText)
            PrintStr = Format(DueDate, "MMM d, yyyy")
            X = LPos + 670
            Y = TPos + 362
            g.DrawString(PrintStr, fixed10, brush, X, Y)

            ' UI_TotalRate is drawn a second time here with a "%" suffix under the Tax Rate label.
            ' It was already printed plain in item 4.
            PrintStr = Pr.RpXML.SelectSingleNode("//UIData/UI_TotalRate").InnerText
            X = LPos + 240
            Y = TPos + 543
            g.DrawString(PrintStr & "%", fixed10, brush, X, Y)

            PrintStr = Pr.RpXML.SelectSingleNode("//UIData/UI_OARate").InnerText
            X = LPos + 240
            Y = TPos + 598
            g.DrawString(PrintStr & "%", fixed10, brush, X, Y)
            PrintStr = Pr.RpXML.SelectSingleNode("//UIData/UI_ETARate").InnerText
            X = LPos + 240
            Y = TPos + 631
            g.DrawString(PrintStr & "%", fixed10, brush, X, Y)

        End If

        ' The data layer draws counts, money amounts, first-page employees and signatory details.
        If Pr.IsDisplayed Or m_prepSetup Then
            'Print Form Info
            PrintStr = Pr.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText
            ' Right-aligned: subtracting the measured width makes the text end at LPos+109. Text
            ' measuring 20 units starts at LPos+89. The count fields at 229, 349, 540 and 763 work
            ' the same way.
            X = LPos + 109 - g.MeasureString(PrintStr, fixed10).Width
            Y = TPos + 403
            g.DrawString(PrintStr, fixed10, brush, X, Y)

            PrintStr = Pr.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText
            X = LPos + 229 - g.MeasureString(PrintStr, fixed10).Width
            Y = TPos + 403
            g.DrawString(PrintStr, fixed10, brush, X, Y)

            PrintStr = Pr.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText
            X = LPos + 349 - g.MeasureString(PrintStr, fixed10).Width
            Y = TPos + 403
            g.DrawString(PrintStr, fixed10, brush, X, Y)

            PrintStr = Pr.RpXML.SelectSingleNode("//AdditionalData/MostEmployees").InnerText
            X = LPos + 540 - g.MeasureString(PrintStr, fixed10).Width
            Y = TPos + 403
            g.DrawString(PrintStr, fixed10, brush, X, Y)

            PrintStr = Pr.RpXML.SelectSingleNode("//AdditionalData/OutsideCounty").InnerText
            X = LPos + 763 - g.MeasureString(PrintStr, fixed10).Width
            Y = TPos + 403
            g.DrawString(PrintStr, fixed10, brush, X, Y)

            PrintStr = Pr.RpXML.SelectSingleNode("//AdditionalData/OtherState").InnerText
            If CBool(PrintStr) Then
                X = LPos + 578
                Y = TPos + 453
                g.DrawString("X", fixed10, brush, X, Y)
            End If

            '13. Gross Wages*
            PrintStr = Pr.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
            ' Each amount is expected to end in a one-character separator and two digits. Remove
            ' drops the separator, the last two characters become LftStr, and the rest becomes
            ' RgtStr. For "1234.56", Remove(4,1) gives "123456", so RgtStr is "1234" and LftStr is
            ' "56". They are right-aligned to LPos+501 and LPos+534. Text shorter than three
            ' characters throws. The same split is repeated for every amount below.
            PrintStr = PrintStr.Remove(PrintStr.Length - 3, 1)
            RgtStr = PrintStr.Substring(0, PrintStr.Length - 2)
            LftStr = PrintStr.Substring(PrintStr.Length - 2, 2)
            Y = TPos + 470
            X = LPos + 501 - g.MeasureString(RgtStr, fixed10).Width
            g.DrawString(RgtStr, fixed10, brush, X, Y)
            X = LPos + 534 - g.MeasureString(LftStr, fixed10).Width
            g.DrawString(LftStr, fixed10, brush, X, Y)

            '14. Taxable Wages*
            PrintStr = Pr.RpXML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText
            PrintStr = PrintStr.Remove(PrintStr.Length - 3, 1)
            RgtStr = PrintStr.Substring(0, PrintStr.Length - 2)
            LftStr = PrintStr.Substring(PrintStr.Length - 2, 2)
            Y = TPos + 503
            X = LPos + 501 - g.MeasureString(RgtStr, fixed10).Width
            g.DrawString(RgtStr, fixed10, brush, X, Y)
            X = LPos + 534 - g.MeasureString(LftStr, fixed10).Width
            g.DrawString(LftStr, fixed10, brush, X, Y)
            '15. Tax Due*
            PrintStr = Pr.RpXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText
            PrintStr = PrintStr.Remove(PrintStr.Length - 3, 1)
            RgtStr = PrintStr.Substring(0, PrintStr.Length - 2)
            LftStr = PrintStr.Substring(PrintStr.Length - 2, 2)
            Y = TPos + 536
            X = LPos + 501 - g.MeasureString(RgtStr, fixed10).Width
            g.DrawString(RgtStr, fixed10, brush, X, Y)
            X = LPos + 534 - g.MeasureString(LftStr, fixed10).Width
            g.DrawString(LftStr, fixed10, brush, X, Y)

            '16. Interest
            PrintStr = Pr.RpXML.SelectSingleNode("//UIData/UI_Interest").InnerText
            PrintStr = PrintStr.Remove(PrintStr.Length - 3, 1)
            RgtStr = PrintStr.Substring(0, PrintStr.Length - 2)
            LftStr = PrintStr.Substring(PrintStr.Length - 2, 2)
            Y = TPos + 670
            X = LPos + 501 - g.MeasureString(RgtStr, fixed10).Width
            g.DrawString(RgtStr, fixed10, brush, X, Y)
            X = LPos + 534 - g.MeasureString(LftStr, fixed10).Width
            g.DrawString(LftStr, fixed10, brush, X, Y)
            '17. Penalty
            PrintStr = Pr.RpXML.SelectSingleNode("//UIData/UI_Penalty").InnerText
            PrintStr = PrintStr.Remove(PrintStr.Length - 3, 1)
            RgtStr = PrintStr.Substring(0, PrintStr.Length - 2)
            LftStr = PrintStr.Substring(PrintStr.Length - 2, 2)
            Y = TPos + 703
            X = LPos + 501 - g.MeasureString(RgtStr, fixed10).Width
            g.DrawString(RgtStr, fixed10, brush, X, Y)
            X = LPos + 534 - g.MeasureString(LftStr, fixed10).Width
            g.DrawString(LftStr, fixed10, brush, X, Y)
            '18. Prior Balance
            PrintStr = Pr.RpXML.SelectSingleNode("//UIData/UI_Balance").InnerText
            PrintStr = PrintStr.Remove(PrintStr.Length - 3, 1)
            RgtStr = PrintStr.Substring(0, PrintStr.Length - 2)
            LftStr = PrintStr.Substring(PrintStr.Length - 2, 2)
            Y = TPos + 736
            X = LPos + 501 - g.MeasureString(RgtStr, fixed10).Width
            g.DrawString(RgtStr, fixed10, brush, X, Y)
            X = LPos + 534 - g.MeasureString(LftStr, fixed10).Width
            g.DrawString(LftStr, fixed10, brush, X, Y)
            '19. Total Due
            PrintStr = Pr.RpXML.SelectSingleNode("//UIData/UI_TotalAmountDue").InnerText
            PrintStr = PrintStr.Remove(PrintStr.Length - 3, 1)
            RgtStr = PrintStr.Substring(0, PrintStr.Length - 2)
            LftStr = PrintStr.Substring(PrintStr.Length - 2, 2)
            Y = TPos + 770
            X = LPos + 501 - g.MeasureString(RgtStr, fixed10).Width
            g.DrawString(RgtStr, fixed10, brush, X, Y)
            X = LPos + 534 - g.MeasureString(LftStr, fixed10).Width
            g.DrawString(LftStr, fixed10, brush, X, Y)

            'First Page employees
            If Not IsNothing(Pr.RpXML.SelectSingleNode("//Page[@Number=1]/Employee")) Then
                ptCnt = 0
                xSSList = Pr.RpXML.SelectNodes("//Page[@Number=1]/Employee")
                For Each xSS In xSSList
                    ' Rows are 32.7 units apart starting at TPos+851. The third row (ptCnt 2)
                    ' lands at TPos+916.4. The loop itself puts no limit on the number of rows.
                    Y = TPos + 851 + (ptCnt * 32.7)

                    PrintStr = xSS.SelectSingleNode("SSAN").InnerText
                    X = LPos + 39
                    g.DrawString(PrintStr, fixed10, brush, X, Y)

                    PrintStr = xSS.SelectSingleNode("FirstName").InnerText.ToUpper
                    ' Only the first letter of the first and middle names is printed. The length
                    ' test skips empty names, where Substring(0, 1) would throw.
                    If PrintStr.Length > 0 Then
                        PrintStr = PrintStr.Substring(0, 1)
                        X = LPos + 179
                        g.DrawString(PrintStr, fixed10, brush, X, Y)
                    End If

                    PrintStr = xSS.SelectSingleNode("MiddleName").InnerText.ToUpper
                    If PrintStr.Length > 0 Then
                        PrintStr = PrintStr.Substring(0, 1)
                        X = LPos + 209
                        g.DrawString(PrintStr, fixed10, brush, X, Y)
                    End If

                    PrintStr = xSS.SelectSingleNode("LastName").InnerText.ToUpper
                    ' The last name is limited to a width of 170 in fixed10 so it fits between the
                    ' initials and the wages column.
                    PrintStr = ReduceDataToFitSize(PrintStr, 170, fixed10)
                    X = LPos + 240
                    g.DrawString(PrintStr, fixed10, brush, X, Y)

                    PrintStr = xSS.SelectSingleNode("UIWages").InnerText
                    PrintStr = PrintStr.Remove(PrintStr.Length - 3, 1)
                    RgtStr = PrintStr.Substring(0, PrintStr.Length - 2)
                    LftStr = PrintStr.Substring(PrintStr.Length - 2, 2)
                    X = LPos + 501 - g.MeasureString(RgtStr, fixed10).Width
                    g.DrawString(RgtStr, fixed10, brush, X, Y)
                    X = LPos + 534 - g.MeasureString(LftStr, fixed10).Width
                    g.DrawString(LftStr, fixed10, brush, X, Y)

                    ptCnt = ptCnt + 1
                Next

                'Page Total
                PrintStr = Pr.RpXML.SelectSingleNode("//Page[@Number=1]/UIWages").InnerText
                ' The page total's cents are right-aligned to LPos+531, while the employee rows
                ' above use LPos+534.
                PrintStr = PrintStr.Remove(PrintStr.Length - 3, 1)
                RgtStr = PrintStr.Substring(0, PrintStr.Length - 2)
                LftStr = PrintStr.Substring(PrintStr.Length - 2, 2)
                Y = TPos + 1018
                X = LPos + 501 - g.MeasureString(RgtStr, fixed10).Width
                g.DrawString(RgtStr, fixed10, brush, X, Y)
                X = LPos + 531 - g.MeasureString(LftStr, fixed10).Width
                g.DrawString(LftStr, fixed10, brush, X, Y)
            End If

            ' Signatory title and preparer name and phone are drawn under their labels, each
            ' starting a little to the right of its label.
            PrintStr = Pr.RpXML.SelectSingleNode("//Signatory/Title").InnerText
            X = LPos + 569
            Y = TPos + 820
            g.DrawString(PrintStr, fixed10, brush, X, Y)

            PrintStr = Pr.RpXML.SelectSingleNode("//Preparer/Name").InnerText
            X = LPos + 593
            Y = TPos + 853
            g.DrawString(PrintStr, fixed10, brush, X, Y)

            PrintStr = Pr.RpXML.SelectSingleNode("//Preparer/Telephone").InnerText
            X = LPos + 629
            Y = TPos + 889
            g.DrawString(PrintStr, fixed10, brush, X, Y)
        End If

        ' This clears only the local reference. The Graphics object still belongs to Pr.
        g = Nothing
    End Sub  'PrintPageMainForm

#End Region

#Region "All Other Pages"
    ''' <summary>
    ''' Lays out a continuation page: a short header with no address, phone, dates or rates, a "Page
    ''' n of m" box, and the employee rows. Rows come from rParent, the Page node Print found for
    ''' Pr.Page. The page total is looked up again from the document by Pr.Page.
    ''' </summary>
    Friend Sub PrintPageSecondPage(ByVal rParent As XmlNode)

        'LPos = LeftMargin
        'TPos = Top Margin
        LMargin += 0
        TMargin += 0
        LPos += 0
        TPos += 0

        Dim fnt As Font
        Dim PrintStr As String
        Dim X, Y As Single
        Dim ptCnt As Integer
        Dim LftStr, RgtStr As String
        Dim rNodeChild As XmlNode
        Dim g As Graphics = Pr.Graphics

        ' This check matches the first page. An unavailable form produces only the Header and
        ' NoPermission output and no layers.
        If Not FormAvailable Then
            'Put a message on the screen or pts file indicating Primary Page was not created
            Y = Header("", "", "None")
            X = LPos
            NoPermission(X, Y)
            Exit Sub
        End If

        If Pr.IsDisplayed Or m_isSetup Then
            'Print the form
            fnt = New Font("Arial", 12, FontStyle.Bold)
            PrintStr = Pr.RpXML.SelectSingleNode("//Title").InnerText
            PrintStr = PrintStr & " -- " & "WORKSHEET"
            X = LPos + 20
            Y = TPos + 18
            g.DrawString(PrintStr, fnt, brush, X, Y)

            PrintStr = CStr(Pr.Page)
            PrintStr = "Page " & PrintStr & " of " & Pr.RpXML.SelectSingleNode("//WageList/LastPage").InnerText
            X = LPos + 520
            Y = TPos + 18
            g.DrawString(PrintStr, fnt, brush, X, Y)
            ' As on the first page, the banner is limited to setup prints that are not displayed.
            If m_isSetup And Not Pr.IsDisplayed Then
                PrintStr = "** DO NOT FILE THIS FORM **"
                X = LPos + 255
                Y = TPos + 43
                g.DrawString(PrintStr, fnt, brush, X, Y)
            End If

            fnt.Dispose()
            fnt = New Font("Arial", 9, FontStyle.Bold)

            X = LPos + 19
            Y = TPos + 70
            g.DrawString("1. Account Number", fnt, brush, X, Y)

            X = LPos + 160
            Y = TPos + 70
            g.DrawString("2. County Code", fnt, brush, X, Y)

            X = LPos + 300
            Y = TPos + 70
            g.DrawString("4. Tax Rate", fnt, brush, X, Y)

            X = LPos + 371
            Y = TPos + 70
            g.DrawString("5. NAICS", fnt, brush, X, Y)

            X = LPos + 460
            Y = TPos + 70
            g.DrawString("6. FEIN", fnt, brush, X, Y)

            X = LPos + 580
            Y = TPos + 70
            g.DrawString("7. Qtr/Yr", fnt, brush, X, Y)

            PrintStr = "8. Employer Name and Address"
            ' The employer label moves to LPos+59, TPos+137 on this layout. This frees the right
            ' side for the page-number box.
            X = LPos + 59
            Y = TPos + 137
            g.DrawString(PrintStr, fnt, brush, X, Y)

            X = LPos + 461
            Y = TPos + 137
            ' These are labels only. The page number and last page go into the gaps beside "of" in
            ' the data layer.
            g.DrawString("9A. Page No.", fnt, brush, X, Y)
            X = LPos + 498
            Y = TPos + 155
            g.DrawString("of", fnt, brush, X, Y)

            X = LPos + 39
            Y = TPos + 235
            g.DrawString("20. Social Security", fnt, brush, X, Y)

            X = LPos + 179
            Y = TPos + 235
            g.DrawString("21. Employee Name", fnt, brush, X, Y)

            X = LPos + 426
            Y = TPos + 235
            g.DrawString("22. Total Wages", fnt, brush, X, Y)

            X = LPos + 240
            Y = TPos + 1018
            g.DrawString("23. Page Total", fnt, brush, X, Y)
            fnt.Dispose()

        End If

        ' Only the top row of identifiers and the employer name are drawn here. Their positions
        ' match the first page except for the name, which sits at LPos+59, TPos+155.
        If Pr.IsDisplayed Or m_secondPage Then
            'Print Company Info at Top of page
            PrintStr = Pr.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
            X = LPos + 19
            Y = TPos + 88
            g.DrawString(PrintStr, fixed10, brush, X, Y)

            PrintStr = Pr.RpXML.SelectSingleNode("//AdditionalData/CountyCode").InnerText
            X = LPos + 160
            Y = TPos + 88
            g.DrawString(PrintStr, fixed10, brush, X, Y)

            PrintStr = Pr.RpXML.SelectSingleNode("//UIData/UI_TotalRate").InnerText
            X = LPos + 300
            Y = TPos + 88
            g.DrawString(PrintStr, fixed10, brush, X, Y)

            PrintStr = Pr.RpXML.SelectSingleNode("//AdditionalData/NAICSCode").InnerText
            X = LPos + 371
            Y = TPos + 88
            g.DrawString(PrintStr, fixed10, brush, X, Y)

            PrintStr = Pr.RpXML.SelectSingleNode("//Company/FEIN").InnerText
            X = LPos + 460
            Y = TPos + 88
            g.DrawString(PrintStr, fixed10, brush, X, Y)

            PrintStr = Pr.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
            PrintStr = PrintStr & "-" & Pr.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText.Substring(2, 2)
            X = LPos + 580
            Y = TPos + 88
            g.DrawString(PrintStr, fixed10, brush, X, Y)

            PrintStr = Pr.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
            PrintStr = ReduceDataToFitSize(PrintStr, 470, fixed10)
            X = LPos + 59
            Y = TPos + 155
            g.DrawString(PrintStr, fixed10, brush, X, Y)

        End If

        ' Rows here start at TPos+253 and are 33.2 units apart. The second row (ptCnt 1) lands at
        ' TPos+286.2.
        If Pr.IsDisplayed Or m_prepSetup Then
            ptCnt = 0
            ' The relative path "Employee" selects only direct children of rParent. Each must have
            ' SSAN, FirstName, MiddleName, LastName and UIWages children.
            For Each rNodeChild In rParent.SelectNodes("Employee")
                Y = TPos + 253 + (ptCnt * 33.2)

                PrintStr = rNodeChild.SelectSingleNode("SSAN").InnerText
                X = LPos + 39
                g.DrawString(PrintStr, fixed10, brush, X, Y)

                PrintStr = rNodeChild.SelectSingleNode("FirstName").InnerText.ToUpper
                If PrintStr.Length > 0 Then
                    PrintStr = PrintStr.Substring(0, 1)
                    X = LPos + 179
                    g.DrawString(PrintStr, fixed10, brush, X, Y)
                End If

                PrintStr = rNodeChild.SelectSingleNode("MiddleName").InnerText.ToUpper
                If PrintStr.Length > 0 Then
                    PrintStr = PrintStr.Substring(0, 1)
                    X = LPos + 209
                    g.DrawString(PrintStr, fixed10, brush, X, Y)
                End If

                ' As on the first page, the last name is shortened to 170 units on later pages.
                PrintStr = rNodeChild.SelectSingleNode("LastName").InnerText.ToUpper
                PrintStr = ReduceDataToFitSize(PrintStr, 170, fixed10)
                X = LPos + 240
                g.DrawString(PrintStr, fixed10, brush, X, Y)

                ' The wages are split into RgtStr and LftStr in the same way as on the first page.
                PrintStr = rNodeChild.SelectSingleNode("UIWages").InnerText
                PrintStr = PrintStr.Remove(PrintStr.Length - 3, 1)
                RgtStr = PrintStr.Substring(0, PrintStr.Length - 2)
                LftStr = PrintStr.Substring(PrintStr.Length - 2, 2)
                X = LPos + 501 - g.MeasureString(RgtStr, fixed10).Width
                g.DrawString(RgtStr, fixed10, brush, X, Y)
                X = LPos + 534 - g.MeasureString(LftStr, fixed10).Width
                g.DrawString(LftStr, fixed10, brush, X, Y)

                ptCnt = ptCnt + 1
            Next

            ' The page number and last page are drawn in the data layer, not the label layer. A
            ' PrepOnly print still fills the "Page No. of" box.
            Y = TPos + 150
            PrintStr = CStr(Pr.Page)
            X = LPos + 475
            g.DrawString(PrintStr, fixed10, brush, X, Y)
            PrintStr = Pr.RpXML.SelectSingleNode("//WageList/LastPage").InnerText
            X = LPos + 534
            g.DrawString(PrintStr, fixed10, brush, X, Y)


            Y = TPos + 1018
            ' The total comes from the UIWages child of the Page node numbered Pr.Page. It is
            ' split like the other amounts, with cents right-aligned to LPos+531.
            PrintStr = Pr.RpXML.SelectSingleNode("//Page[@Number=" & Pr.Page.ToString & "]/UIWages").InnerText
            PrintStr = PrintStr.Remove(PrintStr.Length - 3, 1)
            RgtStr = PrintStr.Substring(0, PrintStr.Length - 2)
            LftStr = PrintStr.Substring(PrintStr.Length - 2, 2)
            X = LPos + 501 - g.MeasureString(RgtStr, fixed10).Width
            g.DrawString(RgtStr, fixed10, brush, X, Y)
            X = LPos + 531 - g.MeasureString(LftStr, fixed10).Width
            g.DrawString(LftStr, fixed10, brush, X, Y)

        End If

        g = Nothing
    End Sub  'PrintPageSecondPage
#End Region

End Class
