' Renders the pages of a quarterly payroll tax filing onto the Graphics surface supplied in
' PrArgs, taking every printed value from the XML document in PrArgs.RpXML. The constructor turns
' the requested output type into four Boolean flags. Print is then called once per page and picks
' what to draw: the Form OQ worksheet on page 1, then either Form 132 wage-list pages or a
' Schedule B daily-liability page followed by Form 132 pages, depending on the MonthlyFiler
' setting. Each drawing routine works in three layers: static labels (when displayed or bl_Print),
' header data such as the name, account number and quarter (when displayed or bl_PrintForm), and
' amounts (when displayed or bl_PrintWages). Every SelectSingleNode(...).InnerText call needs its
' node to exist, because SelectSingleNode returns Nothing when no node matches.
Imports System.Xml
Imports System.Convert

''' <summary>
''' Uses PrArgs, the frame and form offsets, m_cgBrush, cc_SSA32Font, cc_SSA32Height,
''' IsFormAvailable, Header, NoPermission and TruncateText, none of which are declared in this
''' class.
''' </summary>
Public Class cPrTX_OR_FormOQ
    Inherits cPrBase

    ''' <summary>
    ''' Set by the constructor. True means the output is a worksheet printed on plain paper, so
    ''' labels and the "DO NOT FILE" banner are drawn and worksheet positions are used instead of
    ''' pre-printed form positions.
    ''' </summary>
    Private bl_Print As Boolean
    ''' <summary>
    ''' True only for norwinPrefileWithData, the one case where the fixed string is drawn at the top
    ''' right of each page.
    ''' </summary>
    Private bl_PrintData As Boolean
    ''' <summary>
    ''' Gates the header-data layer (company name, account number, quarter) when the page is not
    ''' being displayed.
    ''' </summary>
    Private bl_PrintForm As Boolean
    ''' <summary>
    ''' Gates the amounts layer. It is True in all four output types the constructor handles.
    ''' </summary>
    Private bl_PrintWages As Boolean
    ''' <summary>
    ''' The True default is replaced at the start of every Print call by the value in the XML,
    ''' before any drawing routine reads it.
    ''' </summary>
    Private bl_MonthlyFiler As Boolean = True

    ''' <summary>
    ''' Stores the print arguments before anything else because GetFilingFlags and the Select below
    ''' both read PrArgs.
    ''' </summary>
    Public Sub New(ByVal au_PrArgs As PrArgsType)
        MyBase.New()
        PrArgs = au_PrArgs

        'Get the output type and set logic flags
        MyBase.GetFilingFlags()
        ' An OutputType other than these four cases leaves all four flags at their default of
        ' False, so nothing is drawn unless the page is displayed.
        Select Case PrArgs.OutputType
            Case ENO_Global.NorwinOutputType.norwinCorrect
                bl_Print = True
                bl_PrintData = False
                bl_PrintForm = True
                bl_PrintWages = True
            Case ENO_Global.NorwinOutputType.norwinPrefileWithData
                bl_Print = False
                bl_PrintData = True
                bl_PrintForm = True
                bl_PrintWages = True
            Case ENO_Global.NorwinOutputType.norwinPrefileBlank
                bl_Print = False
                bl_PrintData = False
                bl_PrintForm = True
                bl_PrintWages = True
            Case ENO_Global.NorwinOutputType.norwinBlank
                bl_Print = False
                bl_PrintData = False
                bl_PrintForm = False
                bl_PrintWages = True
        End Select
    End Sub

    Public Sub Print()
        ' Draws one page of the report.  This routine is called repeatedly
        ' until the end of the report is reached.
        Dim xnDepository As XmlNode

        ' CType from String to Boolean accepts "True" or "False" text. Any other text, or a
        ' missing node, raises an exception before anything is drawn.
        bl_MonthlyFiler = CType(PrArgs.RpXML.SelectSingleNode("//FormOQ/MonthlyFiler").InnerText, Boolean)
        Dim intPage As Integer
        ' Non-monthly filers use page 2 for Schedule B, which has no Page node, so later report
        ' pages are shifted back by one to find their Page node. For example, report page 3 of a
        ' non-monthly filer reads Page Number 2, while for a monthly filer it reads Page Number 3.
        If bl_MonthlyFiler Then
            intPage = PrArgs.Page
        Else
            intPage = PrArgs.Page - 1
        End If
        ' Builds an XPath such as //Page[@Number=2]. If no Page node matches, xnDepository is
        ' Nothing. Page 1 and the Schedule B page never read it.
        xnDepository = PrArgs.RpXML.SelectSingleNode("//Page[@Number=" + CStr(intPage) + "]")

        ' The three page tests are independent Ifs. Page 1 draws only the OQ form, page 2 draws
        ' one of two forms, and every page after that draws Form 132.
        If PrArgs.Page = 1 Then
            PrintForm1()
        End If

        If PrArgs.Page = 2 Then
            If bl_MonthlyFiler Then
                PrintForm132(xnDepository)
            Else
                PrintScheduleB()
            End If
        End If

        If PrArgs.Page > 2 Then PrintForm132(xnDepository)

    End Sub

    Private Sub PrintForm1()
        FrameLeft += 0
        FrameTop += 0
        PrintFormOffsetLeft += 0
        PrintFormOffsetTop += 0
        Dim intPntr As Integer
        Dim dt_Date As Date
        Dim font As System.Drawing.Font
        Dim lc_str As String
        Dim x As Single
        Dim y As Single

        Dim addr As cPrAddress

        Dim g As Graphics
        g = PrArgs.Graphics

        Dim strMonthA As String
        Dim strMonthB As String
        Dim strMonthC As String
        Dim strTotal As String

        ' When no form is available, the page gets only the Header and NoPermission output and nothing
        ' else is drawn.
        If Not IsFormAvailable Then
            y = Header("", "", "None")
            x = PrintFormOffsetLeft
            NoPermission(x, y)
            Exit Sub

        End If

        ' Static worksheet text (titles, captions and line labels) is drawn only when the page is
        ' on screen or printed as a plain-paper worksheet, never on prefile output.
        If PrArgs.IsDisplayed Or bl_Print Then

            font = New Font("Arial", 12, FontStyle.Bold)
            lc_str = PrArgs.RpXML.SelectSingleNode("//Title").InnerText
            lc_str += " -- Form OQ WORKSHEET"
            x = FrameLeft + 20
            y = FrameTop + 18
            g.DrawString(lc_str, font, m_cgBrush, x, y)
            ' The banner appears only on a printed worksheet, not in the on-screen preview.
            If bl_Print And Not PrArgs.IsDisplayed Then
                lc_str = "** DO NOT FILE THIS FORM **"
                x = FrameLeft + 255
                y = FrameTop + 43
                g.DrawString(lc_str, font, m_cgBrush, x, y)
            End If


            font.Dispose()
            font = New Font("Arial", 10, FontStyle.Bold)
            x = FrameLeft + 10
            y = FrameTop + 47
            g.DrawString("Business Name/Address", font, m_cgBrush, x, y)

            font.Dispose()
            font = New Font("Arial", 10, FontStyle.Bold)
            ' Right-aligns the caption so it ends at x = 668. If "Account" measures 60 units wide,
            ' it is drawn at FrameLeft + 608. The account number further down is right-aligned to
            ' the same edge.
            x = FrameLeft + 668 - g.MeasureString("Account", font).Width
            y = FrameTop + 24
            g.DrawString("Account", font, m_cgBrush, x, y)
            x = FrameLeft + 668 - g.MeasureString("Number", font).Width
            y = FrameTop + 42
            g.DrawString("Number", font, m_cgBrush, x, y)
            x = FrameLeft + 732
            y = FrameTop + 42
            g.DrawString("Qtr/Yr", font, m_cgBrush, x, y)

            x = FrameLeft + 590
            y = FrameTop + 76
            g.DrawString("Report Due By", font, m_cgBrush, x, y)

            x = FrameLeft + 71
            y = FrameTop + 147
            g.DrawString("FEIN", font, m_cgBrush, x, y)

            ' Employee-count captions are left-aligned at x 191, 341, 491 and 641, the same x
            ' values used for the counts drawn in the wages layer.
            y = FrameTop + 212
            strMonthA = "First Month"
            strMonthB = "Second Month"
            strMonthC = "Third Month"
            strTotal = "Total"
            x = FrameLeft + 191
            g.DrawString(strMonthA, font, m_cgBrush, x, y)
            x = FrameLeft + 341
            g.DrawString(strMonthB, font, m_cgBrush, x, y)
            x = FrameLeft + 491
            g.DrawString(strMonthC, font, m_cgBrush, x, y)
            x = FrameLeft + 641
            g.DrawString(strTotal, font, m_cgBrush, x, y)

            ' Column captions are right-aligned to the edges 327, 477, 627 and 778. Every amount
            ' in columns A to D below is right-aligned to these same edges, so the figures line up
            ' under their captions.
            y = FrameTop + 276
            strMonthA = "Unemployment"
            strMonthB = "State"
            strMonthC = "TriMet Transit"
            strTotal = "Lane Transit"
            x = FrameLeft + 327 - g.MeasureString(strMonthA, font).Width
            g.DrawString(strMonthA, font, m_cgBrush, x, y)
            x = FrameLeft + 477 - g.MeasureString(strMonthB, font).Width
            g.DrawString(strMonthB, font, m_cgBrush, x, y)
            x = FrameLeft + 627 - g.MeasureString(strMonthC, font).Width
            g.DrawString(strMonthC, font, m_cgBrush, x, y)
            x = FrameLeft + 778 - g.MeasureString(strTotal, font).Width
            g.DrawString(strTotal, font, m_cgBrush, x, y)

            y = FrameTop + 294
            strMonthA = "Insurance"
            strMonthB = "Withholding"
            strMonthC = "District"
            strTotal = "District"
            x = FrameLeft + 327 - g.MeasureString(strMonthA, font).Width
            g.DrawString(strMonthA, font, m_cgBrush, x, y)
            x = FrameLeft + 477 - g.MeasureString(strMonthB, font).Width
            g.DrawString(strMonthB, font, m_cgBrush, x, y)
            x = FrameLeft + 627 - g.MeasureString(strMonthC, font).Width
            g.DrawString(strMonthC, font, m_cgBrush, x, y)
            x = FrameLeft + 778 - g.MeasureString(strTotal, font).Width
            g.DrawString(strTotal, font, m_cgBrush, x, y)

            y = FrameTop + 312
            strMonthA = "Column A"
            strMonthB = "Column B"
            strMonthC = "Column C"
            strTotal = "Column D"
            x = FrameLeft + 327 - g.MeasureString(strMonthA, font).Width
            g.DrawString(strMonthA, font, m_cgBrush, x, y)
            x = FrameLeft + 477 - g.MeasureString(strMonthB, font).Width
            g.DrawString(strMonthB, font, m_cgBrush, x, y)
            x = FrameLeft + 627 - g.MeasureString(strMonthC, font).Width
            g.DrawString(strMonthC, font, m_cgBrush, x, y)
            x = FrameLeft + 778 - g.MeasureString(strTotal, font).Width
            g.DrawString(strTotal, font, m_cgBrush, x, y)

            x = FrameLeft + 50
            y = FrameTop + 330
            g.DrawString("1. Subject Wages", font, m_cgBrush, x, y)
            x = FrameLeft + 50
            y = FrameTop + 363
            g.DrawString("2. Excess Wages", font, m_cgBrush, x, y)
            x = FrameLeft + 50
            y = FrameTop + 396
            g.DrawString("3. Taxable Wages", font, m_cgBrush, x, y)
            x = FrameLeft + 50
            y = FrameTop + 430
            g.DrawString("4. Tax Rate", font, m_cgBrush, x, y)
            x = FrameLeft + 50
            y = FrameTop + 464
            g.DrawString("5. Tax", font, m_cgBrush, x, y)
            x = FrameLeft + 50
            y = FrameTop + 498
            g.DrawString("6. Less Tax Pre-paid", font, m_cgBrush, x, y)
            x = FrameLeft + 50
            y = FrameTop + 532
            g.DrawString("7. Penalty & Interest", font, m_cgBrush, x, y)
            x = FrameLeft + 50
            y = FrameTop + 566
            g.DrawString("8. Total Tax Due", font, m_cgBrush, x, y)
            x = FrameLeft + 50
            y = FrameTop + 666
            g.DrawString("9. Hours Worked", font, m_cgBrush, x, y)
            x = FrameLeft + 50
            y = FrameTop + 700
            g.DrawString("10. WBF Assessment Rate", font, m_cgBrush, x, y)
            x = FrameLeft + 50
            y = FrameTop + 734
            g.DrawString("11. Assessment", font, m_cgBrush, x, y)
            x = FrameLeft + 50
            y = FrameTop + 768
            g.DrawString("12. Assessment Prepaid", font, m_cgBrush, x, y)
            x = FrameLeft + 50
            y = FrameTop + 802
            g.DrawString("13. Assessment Due", font, m_cgBrush, x, y)
            lc_str = "14. Total Payment Due"
            x = FrameLeft + 627 - g.MeasureString(lc_str, font).Width
            y = FrameTop + 631
            g.DrawString(lc_str, font, m_cgBrush, x, y)

            If bl_MonthlyFiler Then
                y = FrameTop + 918
                strMonthA = "First Month"
                strMonthB = "Second Month"
                strMonthC = "Third Month"
                strTotal = "Total"
                x = FrameLeft + 327 - g.MeasureString(strMonthA, font).Width
                g.DrawString(strMonthA, font, m_cgBrush, x, y)
                x = FrameLeft + 477 - g.MeasureString(strMonthB, font).Width
                g.DrawString(strMonthB, font, m_cgBrush, x, y)
                x = FrameLeft + 627 - g.MeasureString(strMonthC, font).Width
                g.DrawString(strMonthC, font, m_cgBrush, x, y)
                x = FrameLeft + 778 - g.MeasureString(strTotal, font).Width
                g.DrawString(strTotal, font, m_cgBrush, x, y)

                x = FrameLeft + 50
                y = FrameTop + 936
                g.DrawString("15. Monthly Liability", font, m_cgBrush, x, y)

            End If

            If PrArgs.RpXML.SelectSingleNode("//FormOQ/IncludeOffset").InnerText = "True" Then
                lc_str = "16. Tax Offset at: " + PrArgs.RpXML.SelectSingleNode("//FormOQ/UI_TaxOffsetRate").InnerText
                x = FrameLeft + 630 - g.MeasureString(lc_str, font).Width
                y = FrameTop + 765
                g.DrawString(lc_str, font, m_cgBrush, x, y)
                lc_str = "17. UI Trust Fund"
                x = FrameLeft + 630 - g.MeasureString(lc_str, font).Width
                y = FrameTop + 788
                g.DrawString(lc_str, font, m_cgBrush, x, y)

            End If
            font.Dispose()
        End If

        ' Draws a fixed string in the same top-right spot on each page type, in the form font,
        ' only for norwinPrefileWithData.
        If bl_PrintData Then
            x = PrintFormOffsetLeft + 732
            y = PrintFormOffsetTop + 26
            g.DrawString("11111", cc_SSA32Font, m_cgBrush, x, y)

        End If

        ' This block holds the header data. On a worksheet or on screen it sits under the drawn
        ' captions. On prefile output it is shifted to fit the pre-printed form, which is why
        ' several items have two positions.
        If PrArgs.IsDisplayed Or bl_PrintForm Then
            'Print the company address
            lc_str = PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
            ' TruncateText limits the name to a width of 470 in the form font, so long names are
            ' cut rather than running into the account-number area.
            lc_str = TruncateText(lc_str, 470, cc_SSA32Font)
            If bl_Print Or PrArgs.IsDisplayed Then
                x = PrintFormOffsetLeft + 10
                y = PrintFormOffsetTop + 65
                g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)
            Else
                x = PrintFormOffsetLeft + 1
                y = PrintFormOffsetTop + 28
                g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)
            End If

            addr = New cPrAddress(PrArgs.RpXML.SelectSingleNode("//Company"))
            For intPntr = 0 To addr.Lines.GetUpperBound(0)
                lc_str = TruncateText(addr.Lines(intPntr).ToUpper, 470, cc_SSA32Font)
                If bl_Print Or PrArgs.IsDisplayed Then
                    x = PrintFormOffsetLeft + 10
                    y = PrintFormOffsetTop + 65 + (cc_SSA32Height * (intPntr + 1))
                    g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)
                Else
                    x = PrintFormOffsetLeft + 1
                    y = PrintFormOffsetTop + 28 + (cc_SSA32Height * (intPntr + 1))
                    g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)
                End If
            Next

            ' Normalises the account number: dashes and spaces are removed, it is left-padded with
            ' zeros to at least 7 characters, and a dash is inserted after the seventh character.
            ' For example, "12-345" becomes "0012345-" and "1234567 8" becomes "1234567-8". The
            ' padding makes the Insert at index 7 valid for short input.
            lc_str = PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
            lc_str = lc_str.Replace("-", "")
            lc_str = lc_str.Replace(" ", "")
            If lc_str.Length < 7 Then lc_str = lc_str.PadLeft(7, "0"c)
            lc_str = lc_str.Insert(7, "-")
            x = PrintFormOffsetLeft + 668 - g.MeasureString(lc_str, cc_SSA32Font).Width
            y = PrintFormOffsetTop + 60
            g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)

            ' Builds "Q/YY" from the Quarter and the third and fourth characters of Year. A
            ' four-character year keeps its last two digits, and a year shorter than 4 characters
            ' makes Substring throw.
            lc_str = PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
            lc_str += "/" + _
               PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText.Substring(2, 2)
            x = PrintFormOffsetLeft + 732
            y = PrintFormOffsetTop + 60
            g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)

            ' CDate parses the due date using the current culture's rules and then reformats it as
            ' MM/dd/yyyy.
            dt_Date = CDate(PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText)
            lc_str = Format(dt_Date, "MM/dd/yyyy")
            x = PrintFormOffsetLeft + 590
            y = PrintFormOffsetTop + 94
            g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)

            lc_str = PrArgs.RpXML.SelectSingleNode("//Company/FEIN").InnerText
            If bl_Print Or PrArgs.IsDisplayed Then
                x = PrintFormOffsetLeft + 70
                y = PrintFormOffsetTop + 165
                g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)
            Else
                x = PrintFormOffsetLeft + 81
                y = PrintFormOffsetTop + 128
                g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)
            End If

            y = PrintFormOffsetTop + 430
            strMonthA = PrArgs.RpXML.SelectSingleNode("//FormOQ/UI_RateA").InnerText
            strMonthB = PrArgs.RpXML.SelectSingleNode("//FormOQ/UI_RateC").InnerText
            strMonthC = PrArgs.RpXML.SelectSingleNode("//FormOQ/UI_RateD").InnerText

            ' On prefile output the stored rates are divided by 100 and shown with at least three
            ' and at most six decimals, with no leading zero. For example, "2.4" becomes 0.024 and
            ' prints as ".024". A non-numeric rate makes CDec throw. Worksheets and the screen
            ' show the stored text unchanged.
            If Not bl_Print And Not PrArgs.IsDisplayed Then
                strMonthA = Format(ToDouble(CDec(strMonthA)) * 0.01, "#.000###")
                strMonthB = Format(ToDouble(CDec(strMonthB)) * 0.01, "#.000###")
                strMonthC = Format(ToDouble(CDec(strMonthC)) * 0.01, "#.000###")

            End If

            x = PrintFormOffsetLeft + 327 - g.MeasureString(strMonthA, cc_SSA32Font).Width
            g.DrawString(strMonthA, cc_SSA32Font, m_cgBrush, x, y)
            x = PrintFormOffsetLeft + 627 - g.MeasureString(strMonthB, cc_SSA32Font).Width
            g.DrawString(strMonthB, cc_SSA32Font, m_cgBrush, x, y)
            x = PrintFormOffsetLeft + 778 - g.MeasureString(strMonthC, cc_SSA32Font).Width
            g.DrawString(strMonthC, cc_SSA32Font, m_cgBrush, x, y)


            ' The WBF assessment rate is drawn as stored on every output type, without the
            ' percentage conversion used for the other rates.
            y = PrintFormOffsetTop + 700
            lc_str = PrArgs.RpXML.SelectSingleNode("//FormOQ/UI_WBFAssessmentRate").InnerText
            x = PrintFormOffsetLeft + 327 - g.MeasureString(lc_str, cc_SSA32Font).Width
            g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)


        End If

        ' This block holds the amounts. Because bl_PrintWages is True for every handled output
        ' type, it normally always runs.
        If PrArgs.IsDisplayed Or bl_PrintWages Then
            ' Employee counts are left-aligned at the same x positions as their month captions,
            ' unlike the right-aligned money columns.
            y = PrintFormOffsetTop + 230
            lc_str = PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText
            x = PrintFormOffsetLeft + 191
            g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)
            lc_str = PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText
            x = PrintFormOffsetLeft + 341
            g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)
            lc_str = PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText
            x = PrintFormOffsetLeft + 491
            g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)
            lc_str = PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Total").InnerText
            x = PrintFormOffsetLeft + 641
            g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)


            y = PrintFormOffsetTop + 330
            lc_str = PrArgs.RpXML.SelectSingleNode("//FormOQ/UI_SubjectWagesA").InnerText
            x = PrintFormOffsetLeft + 327 - g.MeasureString(lc_str, cc_SSA32Font).Width
            g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)

            lc_str = PrArgs.RpXML.SelectSingleNode("//FormOQ/UI_SubjectWagesB").InnerText
            x = PrintFormOffsetLeft + 477 - g.MeasureString(lc_str, cc_SSA32Font).Width
            g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)

            lc_str = PrArgs.RpXML.SelectSingleNode("//FormOQ/UI_SubjectWagesC").InnerText
            ' Worksheets and the screen always show the column C wage. On prefile output it is
            ' left blank only when ExcludeTriMet is "False" is not true and the text is exactly
            ' "0.00". This is a string comparison, so "0" or "0.0" would still print.
            If PrArgs.IsDisplayed Or bl_Print Then
                x = PrintFormOffsetLeft + 627 - g.MeasureString(lc_str, cc_SSA32Font).Width
                g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)
            Else
                If PrArgs.RpXML.SelectSingleNode("//FormOQ/ExcludeTriMet").InnerText = "False" Or Not lc_str = "0.00" Then
                    x = PrintFormOffsetLeft + 627 - g.MeasureString(lc_str, cc_SSA32Font).Width
                    g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)
                End If
            End If

            ' Same rule for column D, using ExcludeLane: only an excluded district with the exact
            ' text "0.00" leaves the box empty on prefile output.
            lc_str = PrArgs.RpXML.SelectSingleNode("//FormOQ/UI_SubjectWagesD").InnerText
            If PrArgs.IsDisplayed Or bl_Print Then
                x = PrintFormOffsetLeft + 778 - g.MeasureString(lc_str, cc_SSA32Font).Width
                g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)
            Else
                If PrArgs.RpXML.SelectSingleNode("//FormOQ/ExcludeLane").InnerText = "False" Or Not lc_str = "0.00" Then
                    x = PrintFormOffsetLeft + 778 - g.MeasureString(lc_str, cc_SSA32Font).Width
                    g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)
                End If
            End If

            ' Excess and taxable wages have a single figure each, placed in column A (right edge
            ' 327).
            lc_str = PrArgs.RpXML.SelectSingleNode("//FormOQ/UI_ExcessWages").InnerText
            x = PrintFormOffsetLeft + 327 - g.MeasureString(lc_str, cc_SSA32Font).Width
            y = PrintFormOffsetTop + 363
            g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)

            lc_str = PrArgs.RpXML.SelectSingleNode("//FormOQ/UI_TaxableWages").InnerText
            x = PrintFormOffsetLeft + 327 - g.MeasureString(lc_str, cc_SSA32Font).Width
            y = PrintFormOffsetTop + 396
            g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)

            y = PrintFormOffsetTop + 464
            lc_str = PrArgs.RpXML.SelectSingleNode("//FormOQ/UI_TaxA").InnerText
            x = PrintFormOffsetLeft + 327 - g.MeasureString(lc_str, cc_SSA32Font).Width
            g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)
            lc_str = PrArgs.RpXML.SelectSingleNode("//FormOQ/UI_TaxB").InnerText
            x = PrintFormOffsetLeft + 477 - g.MeasureString(lc_str, cc_SSA32Font).Width
            g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)
            lc_str = PrArgs.RpXML.SelectSingleNode("//FormOQ/UI_TaxC").InnerText
            x = PrintFormOffsetLeft + 627 - g.MeasureString(lc_str, cc_SSA32Font).Width
            g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)
            lc_str = PrArgs.RpXML.SelectSingleNode("//FormOQ/UI_TaxD").InnerText
            x = PrintFormOffsetLeft + 778 - g.MeasureString(lc_str, cc_SSA32Font).Width
            g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)


            y = PrintFormOffsetTop + 498
            lc_str = PrArgs.RpXML.SelectSingleNode("//FormOQ/UI_PrePaidA").InnerText
            x = PrintFormOffsetLeft + 327 - g.MeasureString(lc_str, cc_SSA32Font).Width
            g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)
            lc_str = PrArgs.RpXML.SelectSingleNode("//FormOQ/UI_PrePaidB").InnerText
            x = PrintFormOffsetLeft + 477 - g.MeasureString(lc_str, cc_SSA32Font).Width
            g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)
            lc_str = PrArgs.RpXML.SelectSingleNode("//FormOQ/UI_PrePaidC").InnerText
            x = PrintFormOffsetLeft + 627 - g.MeasureString(lc_str, cc_SSA32Font).Width
            g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)
            lc_str = PrArgs.RpXML.SelectSingleNode("//FormOQ/UI_PrePaidD").InnerText
            x = PrintFormOffsetLeft + 778 - g.MeasureString(lc_str, cc_SSA32Font).Width
            g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)

            lc_str = PrArgs.RpXML.SelectSingleNode("//FormOQ/UI_PenaltyAndInterest").InnerText
            x = PrintFormOffsetLeft + 327 - g.MeasureString(lc_str, cc_SSA32Font).Width
            y = PrintFormOffsetTop + 532
            g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)

            y = PrintFormOffsetTop + 566
            lc_str = PrArgs.RpXML.SelectSingleNode("//FormOQ/UI_TotalTaxDueA").InnerText
            x = PrintFormOffsetLeft + 327 - g.MeasureString(lc_str, cc_SSA32Font).Width
            g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)
            lc_str = PrArgs.RpXML.SelectSingleNode("//FormOQ/UI_TotalTaxDueB").InnerText
            x = PrintFormOffsetLeft + 477 - g.MeasureString(lc_str, cc_SSA32Font).Width
            g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)
            lc_str = PrArgs.RpXML.SelectSingleNode("//FormOQ/UI_TotalTaxDueC").InnerText
            x = PrintFormOffsetLeft + 627 - g.MeasureString(lc_str, cc_SSA32Font).Width
            g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)
            lc_str = PrArgs.RpXML.SelectSingleNode("//FormOQ/UI_TotalTaxDueD").InnerText
            x = PrintFormOffsetLeft + 778 - g.MeasureString(lc_str, cc_SSA32Font).Width
            g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)

            y = PrintFormOffsetTop + 666
            lc_str = PrArgs.RpXML.SelectSingleNode("//FormOQ/UI_HoursWorked").InnerText
            x = PrintFormOffsetLeft + 327 - g.MeasureString(lc_str, cc_SSA32Font).Width
            g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)

            y = PrintFormOffsetTop + 734
            lc_str = PrArgs.RpXML.SelectSingleNode("//FormOQ/UI_TotalAssessment").InnerText
            x = PrintFormOffsetLeft + 327 - g.MeasureString(lc_str, cc_SSA32Font).Width
            g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)

            y = PrintFormOffsetTop + 768
            lc_str = PrArgs.RpXML.SelectSingleNode("//FormOQ/UI_AssessmentPrepaid").InnerText
            x = PrintFormOffsetLeft + 327 - g.MeasureString(lc_str, cc_SSA32Font).Width
            g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)

            y = PrintFormOffsetTop + 802
            lc_str = PrArgs.RpXML.SelectSingleNode("//FormOQ/UI_TotalAssessmentDue").InnerText
            x = PrintFormOffsetLeft + 327 - g.MeasureString(lc_str, cc_SSA32Font).Width
            g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)

            y = PrintFormOffsetTop + 631
            lc_str = PrArgs.RpXML.SelectSingleNode("//FormOQ/UI_TotalPaymentDue").InnerText
            x = PrintFormOffsetLeft + 778 - g.MeasureString(lc_str, cc_SSA32Font).Width
            g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)

            ' Monthly liability figures are drawn only for monthly filers, matching the captions
            ' drawn under the same test above.
            If bl_MonthlyFiler Then
                y = PrintFormOffsetTop + 936
                lc_str = PrArgs.RpXML.SelectSingleNode("//FormOQ/UI_WithholdingSummary/Month1").InnerText
                x = PrintFormOffsetLeft + 327 - g.MeasureString(lc_str, cc_SSA32Font).Width
                g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)
                lc_str = PrArgs.RpXML.SelectSingleNode("//FormOQ/UI_WithholdingSummary/Month2").InnerText
                x = PrintFormOffsetLeft + 477 - g.MeasureString(lc_str, cc_SSA32Font).Width
                g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)
                lc_str = PrArgs.RpXML.SelectSingleNode("//FormOQ/UI_WithholdingSummary/Month3").InnerText
                x = PrintFormOffsetLeft + 627 - g.MeasureString(lc_str, cc_SSA32Font).Width
                g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)
                lc_str = PrArgs.RpXML.SelectSingleNode("//FormOQ/UI_WithholdingSummary/Total").InnerText
                x = PrintFormOffsetLeft + 778 - g.MeasureString(lc_str, cc_SSA32Font).Width
                g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)

            End If

            ' Draws the offset and trust fund amounts beside the captions placed by the matching
            ' IncludeOffset test in the labels block.
            If PrArgs.RpXML.SelectSingleNode("//FormOQ/IncludeOffset").InnerText = "True" Then
                y = PrintFormOffsetTop + 765
                lc_str = PrArgs.RpXML.SelectSingleNode("//FormOQ/UI_TaxOffsetAmount").InnerText
                x = PrintFormOffsetLeft + 778 - g.MeasureString(lc_str, cc_SSA32Font).Width
                g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)

                y = PrintFormOffsetTop + 788
                lc_str = PrArgs.RpXML.SelectSingleNode("//FormOQ/UI_TrustFundAmount").InnerText
                x = PrintFormOffsetLeft + 778 - g.MeasureString(lc_str, cc_SSA32Font).Width
                g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)

            End If
        End If

        ' Only clears the local reference. The Graphics object belongs to PrArgs and is not
        ' disposed here.
        g = Nothing
    End Sub

    ''' <summary>
    ''' Draws the Schedule B page for non-monthly filers. It has three month blocks 269 units apart
    ''' vertically, and each block lists days 1–28 in four columns of seven rows (33.5 units apart)
    ''' plus days 29–31 in a fifth column. Below the blocks come the three month totals and a
    ''' quarter total.
    ''' </summary>
    Private Sub PrintScheduleB()
        FrameLeft += 0
        FrameTop += 0
        PrintFormOffsetLeft += 0
        PrintFormOffsetTop += 0
        Dim intColPntr As Integer
        Dim intRowPntr As Integer
        Dim intPntr As Integer
        Dim font As System.Drawing.Font
        Dim lc_str As String
        Dim x As Single
        Dim y As Single
        Dim Integer1 As Integer
        ' Holds the vertical distance between month blocks and is set to 269 inside the loops
        ' below. Every y position is computed as 128 + 269 × month index + 33.5 × row.
        Dim conVerticalBarWidth As Single
        Const conHorizontalBarHeight As Single = 33.5F

        Dim g As Graphics
        g = PrArgs.Graphics

        Dim strValue As String

        ' Same no-permission fallback as the other page routines: the page gets only the header
        ' and the permission notice.
        If Not IsFormAvailable Then
            y = Header("", "", "None")
            x = PrintFormOffsetLeft
            NoPermission(x, y)
            Exit Sub

        End If

        If PrArgs.IsDisplayed Or bl_Print Then

            font = New Font("Arial", 12, FontStyle.Bold)
            lc_str = PrArgs.RpXML.SelectSingleNode("//Title").InnerText
            lc_str += " -- Schedule B WORKSHEET"
            x = FrameLeft + 20
            y = FrameTop + 18
            g.DrawString(lc_str, font, m_cgBrush, x, y)
            If bl_Print And Not PrArgs.IsDisplayed Then
                lc_str = "** DO NOT FILE THIS FORM **"
                x = FrameLeft + 255
                y = FrameTop + 43
                g.DrawString(lc_str, font, m_cgBrush, x, y)
            End If

            font.Dispose()
            font = New Font("Arial", 10, FontStyle.Bold)
            x = FrameLeft + 10
            y = FrameTop + 47
            g.DrawString("Business Name", font, m_cgBrush, x, y)

            font.Dispose()
            font = New Font("Arial", 10, FontStyle.Bold)
            x = FrameLeft + 668 - g.MeasureString("Account", font).Width
            y = FrameTop + 24
            g.DrawString("Account", font, m_cgBrush, x, y)
            x = FrameLeft + 668 - g.MeasureString("Number", font).Width
            y = FrameTop + 42
            g.DrawString("Number", font, m_cgBrush, x, y)
            x = FrameLeft + 732
            y = FrameTop + 42
            g.DrawString("Qtr/Yr", font, m_cgBrush, x, y)

            '1st Month
            lc_str = "A. Daily Withholding Tax Liability - 1st Month"
            x = FrameLeft + 180
            y = FrameTop + 100
            g.DrawString(lc_str, font, m_cgBrush, x, y)
            '2nd Month
            lc_str = "B. Daily Withholding Tax Liability - 2nd Month"
            x = FrameLeft + 180
            y = FrameTop + 370
            g.DrawString(lc_str, font, m_cgBrush, x, y)
            '3rd Month
            lc_str = "C. Daily Withholding Tax Liability - 3rd Month"
            x = FrameLeft + 180
            y = FrameTop + 637
            g.DrawString(lc_str, font, m_cgBrush, x, y)

            '1st month
            For intRowPntr = 0 To 2
                conVerticalBarWidth = 269
                Integer1 = 1
                x = FrameLeft + 7
                For intColPntr = 0 To 3
                    For intPntr = 0 To 6
                        y = FrameTop + 128 + conVerticalBarWidth * intRowPntr + intPntr * conHorizontalBarHeight
                        g.DrawString(CStr(Integer1), font, m_cgBrush, x, y)
                        Integer1 += 1
                    Next
                    If intColPntr = 2 Then
                        x += 160
                    Else
                        x += 150
                    End If
                Next
            Next
            ' Labels days 29–31 in the fifth column at x 617, rows 0 to 2 of each month block.
            For intRowPntr = 0 To 2
                Integer1 = 29
                x = FrameLeft + 617
                For intPntr = 0 To 2
                    y = FrameTop + 128 + conVerticalBarWidth * intRowPntr + intPntr * conHorizontalBarHeight
                    g.DrawString(CStr(Integer1), font, m_cgBrush, x, y)
                    Integer1 += 1
                Next

            Next

            'Monthly totals
            x = FrameLeft + 520
            y = FrameTop + 365
            g.DrawString("1st Month Total:", font, m_cgBrush, x, y)
            x = FrameLeft + 518
            y = FrameTop + 633
            g.DrawString("2nd Month Total:", font, m_cgBrush, x, y)
            x = FrameLeft + 520
            y = FrameTop + 901
            g.DrawString("3rd Month Total:", font, m_cgBrush, x, y)
            'Quartely Total
            x = FrameLeft + 490
            y = FrameTop + 935
            g.DrawString("Total for the Quarter:", font, m_cgBrush, x, y)

            font.Dispose()
        End If

        ' Same fixed top-right string as on the other pages, shown only for norwinPrefileWithData.
        If bl_PrintData Then
            x = PrintFormOffsetLeft + 732
            y = PrintFormOffsetTop + 26
            g.DrawString("22222", cc_SSA32Font, m_cgBrush, x, y)

        End If

        ' The header layer here carries no address lines. On prefile output the name goes at (1,
        ' 44) rather than the (1, 28) used on the OQ form.
        If PrArgs.IsDisplayed Or bl_PrintForm Then
            'Print the company address
            lc_str = PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
            lc_str = TruncateText(lc_str, 470, cc_SSA32Font)
            If bl_Print Or PrArgs.IsDisplayed Then
                x = PrintFormOffsetLeft + 10
                y = PrintFormOffsetTop + 65
                g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)
            Else
                x = PrintFormOffsetLeft + 1
                y = PrintFormOffsetTop + 44
                g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)
            End If

            ' Uses the same account-number normalisation as the OQ page: strip dashes and spaces,
            ' pad to 7 digits, then a dash after the seventh character.
            lc_str = PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
            lc_str = lc_str.Replace("-", "")
            lc_str = lc_str.Replace(" ", "")
            If lc_str.Length < 7 Then lc_str = lc_str.PadLeft(7, "0"c)
            lc_str = lc_str.Insert(7, "-")
            x = PrintFormOffsetLeft + 668 - g.MeasureString(lc_str, cc_SSA32Font).Width
            y = PrintFormOffsetTop + 60
            g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)

            lc_str = PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
            lc_str += "/" + _
               PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText.Substring(2, 2)
            x = PrintFormOffsetLeft + 732
            y = PrintFormOffsetTop + 60
            g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)

        End If

        If PrArgs.IsDisplayed Or bl_PrintWages Then

            ' Draws each day's amount right-aligned so it ends at the column x. Columns start at
            ' 147 and advance by 160 after column index 1, otherwise by 150, giving right edges of
            ' 147, 297, 457 and 607.
            For intRowPntr = 0 To 2
                conVerticalBarWidth = 269
                Integer1 = 1
                x = PrintFormOffsetLeft + 147
                For intColPntr = 0 To 3
                    For intPntr = 0 To 6
                        y = PrintFormOffsetTop + 128 + conVerticalBarWidth * intRowPntr + intPntr * conHorizontalBarHeight
                        ' Builds an XPath such as //ScheduleB/Month2/Day15 from the block index
                        ' and day number. Every day from 1 to 31 of each month must exist in the
                        ' XML, or InnerText fails on Nothing.
                        lc_str = "//ScheduleB/Month" & CStr(intRowPntr + 1) & "/Day" & CStr(Integer1)
                        strValue = PrArgs.RpXML.SelectSingleNode(lc_str).InnerText
                        ' Days whose text is exactly "0.00" are left blank, so only days with a
                        ' liability show a figure.
                        If Not strValue = "0.00" Then
                            g.DrawString(strValue, cc_SSA32Font, m_cgBrush, x - g.MeasureString(strValue, cc_SSA32Font).Width, y)
                        End If
                        Integer1 += 1
                    Next
                    If intColPntr = 1 Then
                        x += 160
                    Else
                        x += 150
                    End If
                Next
            Next
        End If


        ' Days 29–31 are right-aligned at x 757, with the same "0.00" suppression. This block and
        ' the totals below are drawn with no output-flag test.
        For intRowPntr = 0 To 2
            Integer1 = 29
            x = PrintFormOffsetLeft + 757
            For intPntr = 0 To 2
                y = PrintFormOffsetTop + 128 + conVerticalBarWidth * intRowPntr + intPntr * conHorizontalBarHeight
                lc_str = "//ScheduleB/Month" & CStr(intRowPntr + 1) & "/Day" & CStr(Integer1)
                strValue = PrArgs.RpXML.SelectSingleNode(lc_str).InnerText
                If Not strValue = "0.00" Then g.DrawString(strValue, cc_SSA32Font, m_cgBrush, x - g.MeasureString(strValue, cc_SSA32Font).Width, y)
                Integer1 += 1
            Next

        Next

        ' Month totals and the quarter total are right-aligned at 757 on their caption rows.
        ' Unlike the daily figures, they are drawn even when they are "0.00".
        lc_str = PrArgs.RpXML.SelectSingleNode("//ScheduleB/Month1/Total").InnerText
        x = PrintFormOffsetLeft + 757 - g.MeasureString(lc_str, cc_SSA32Font).Width
        y = PrintFormOffsetTop + 363
        g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)

        lc_str = PrArgs.RpXML.SelectSingleNode("//ScheduleB/Month2/Total").InnerText
        x = PrintFormOffsetLeft + 757 - g.MeasureString(lc_str, cc_SSA32Font).Width
        y = PrintFormOffsetTop + 631
        g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)

        lc_str = PrArgs.RpXML.SelectSingleNode("//ScheduleB/Month3/Total").InnerText
        x = PrintFormOffsetLeft + 757 - g.MeasureString(lc_str, cc_SSA32Font).Width
        y = PrintFormOffsetTop + 899
        g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)

        lc_str = PrArgs.RpXML.SelectSingleNode("//ScheduleB/QuarterlyTotal").InnerText
        x = PrintFormOffsetLeft + 757 - g.MeasureString(lc_str, cc_SSA32Font).Width
        y = PrintFormOffsetTop + 933
        g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)

        g = Nothing
    End Sub

    Private Sub PrintForm132(ByVal depository As XmlNode)

        FrameLeft += 0
        FrameTop += 0
        PrintFormOffsetLeft += 0
        PrintFormOffsetTop += 0

        Dim intPntr As Integer
        Dim font As Font
        Dim lc_str As String
        Dim x As Single
        Dim y As Single

        Dim xnEmployee As XmlNode


        Dim g As Graphics
        g = PrArgs.Graphics

        ' Same no-permission fallback as the other page routines. The depository node is not read
        ' in that case.
        If Not IsFormAvailable Then
            y = Header("", "", "None")
            x = PrintFormOffsetLeft
            NoPermission(x, y)
            Exit Sub

        End If

        If PrArgs.IsDisplayed Or bl_Print Then

            font = New Font("Arial", 12, FontStyle.Bold)
            lc_str = PrArgs.RpXML.SelectSingleNode("//Title").InnerText
            lc_str += " -- Form 132 WORKSHEET"
            x = FrameLeft + 20
            y = FrameTop + 18
            g.DrawString(lc_str, font, m_cgBrush, x, y)
            If bl_Print And Not PrArgs.IsDisplayed Then
                lc_str = "** DO NOT FILE THIS FORM **"
                x = FrameLeft + 255
                y = FrameTop + 43
                g.DrawString(lc_str, font, m_cgBrush, x, y)
            End If

            font.Dispose()
            font = New Font("Arial", 10, FontStyle.Bold)
            x = FrameLeft + 10
            y = FrameTop + 47
            g.DrawString("Business Name", font, m_cgBrush, x, y)

            font.Dispose()
            font = New Font("Arial", 10, FontStyle.Bold)
            x = FrameLeft + 668 - g.MeasureString("Account", font).Width
            y = FrameTop + 24
            g.DrawString("Account", font, m_cgBrush, x, y)
            x = FrameLeft + 668 - g.MeasureString("Number", font).Width
            y = FrameTop + 42
            g.DrawString("Number", font, m_cgBrush, x, y)
            x = FrameLeft + 732
            y = FrameTop + 42
            g.DrawString("Qtr/Yr", font, m_cgBrush, x, y)

            'Print the employee numbers
            lc_str = "1. Total Subject Wages:"
            x = FrameLeft + 20
            y = FrameTop + 96
            g.DrawString(lc_str, font, m_cgBrush, x, y)

            If PrArgs.RpXML.SelectSingleNode("//FormOQ/MagMediaFiler").InnerText = "False" Then
                ' Numbers 20 rows, right-aligned at x 170 and spaced 33.5 apart, starting at y
                ' 160. For example, row 20 is at FrameTop + 160 + 19 × 33.5 = FrameTop + 796.5.
                For intPntr = 0 To 19
                    x = FrameLeft + 170 - g.MeasureString(CStr(intPntr + 1), font).Width
                    y = FrameTop + 160 + (33.5F * intPntr)
                    g.DrawString(CStr(intPntr + 1), font, m_cgBrush, x, y)
                Next
                x = FrameLeft + 190
                y = FrameTop + 125
                g.DrawString("2. SSAN", font, m_cgBrush, x, y)
                x = FrameLeft + 320
                y = FrameTop + 125
                g.DrawString("First Initial", font, m_cgBrush, x, y)
                x = FrameLeft + 420
                y = FrameTop + 125
                g.DrawString("3. Last Name", font, m_cgBrush, x, y)
                x = FrameLeft + 535
                y = FrameTop + 125
                g.DrawString("4. Hours Worked", font, m_cgBrush, x, y)
                x = FrameLeft + 670
                y = FrameTop + 125
                g.DrawString("5. Subject Wages", font, m_cgBrush, x, y)


                ' These footer captions are positioned from the form offsets rather than the frame
                ' offsets used by the other labels.
                x = PrintFormOffsetLeft + 500
                y = PrintFormOffsetTop + 834
                g.DrawString("6. Page Total:", font, m_cgBrush, x, y)
                x = PrintFormOffsetLeft + 350
                y = PrintFormOffsetTop + 958
                g.DrawString("Page", font, m_cgBrush, x, y)
                x = PrintFormOffsetLeft + 435
                y = PrintFormOffsetTop + 958
                g.DrawString("of", font, m_cgBrush, x, y)


            End If
            font.Dispose()
        End If

        If bl_PrintData Then
            x = PrintFormOffsetLeft + 732
            y = PrintFormOffsetTop + 26
            g.DrawString("33333", cc_SSA32Font, m_cgBrush, x, y)

        End If


        If PrArgs.IsDisplayed Or bl_PrintForm Then
            'Print the company address
            lc_str = PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
            lc_str = TruncateText(lc_str, 470, cc_SSA32Font)
            If bl_Print Or PrArgs.IsDisplayed Then
                x = PrintFormOffsetLeft + 10
                y = PrintFormOffsetTop + 65
                g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)
            Else
                x = PrintFormOffsetLeft + 1
                y = PrintFormOffsetTop + 44
                g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)
            End If

            lc_str = PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
            lc_str = lc_str.Replace("-", "")
            lc_str = lc_str.Replace(" ", "")
            If lc_str.Length < 7 Then lc_str = lc_str.PadLeft(7, "0"c)
            lc_str = lc_str.Insert(7, "-")
            x = PrintFormOffsetLeft + 668 - g.MeasureString(lc_str, cc_SSA32Font).Width
            y = PrintFormOffsetTop + 60
            g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)

            lc_str = PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
            lc_str += "/" + _
               PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText.Substring(2, 2)
            x = PrintFormOffsetLeft + 732
            y = PrintFormOffsetTop + 60
            g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)

        End If


        If PrArgs.IsDisplayed Or bl_PrintWages Then

            lc_str = PrArgs.RpXML.SelectSingleNode("//FormOQ/UI_SubjectWagesA").InnerText
            x = PrintFormOffsetLeft + 362 - g.MeasureString(lc_str, cc_SSA32Font).Width
            y = PrintFormOffsetTop + 95
            g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)


            If PrArgs.RpXML.SelectSingleNode("//FormOQ/MagMediaFiler").InnerText = "False" Then
                intPntr = 0
                ' Each Employee child of the Page node fills one row, 33.5 below the previous one,
                ' starting at y 162, just under the row numbers at 160. The loop has no limit, so
                ' the rows drawn equal the Employee children present.
                For Each xnEmployee In depository.SelectNodes("Employee")
                    lc_str = xnEmployee.SelectSingleNode("SSAN").InnerText
                    x = PrintFormOffsetLeft + 180
                    y = PrintFormOffsetTop + 162 + (33.5F * intPntr)
                    g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)

                    ' The first initial is drawn only when the SSAN is non-blank, so rows without
                    ' an SSAN show no initial. With a non-blank SSAN, an empty FirstName makes
                    ' Substring(0, 1) throw.
                    If lc_str.Trim.Length > 0 Then
                        lc_str = xnEmployee.SelectSingleNode("FirstName").InnerText.Substring(0, 1)
                    Else
                        lc_str = ""
                    End If
                    x = PrintFormOffsetLeft + 351
                    y = PrintFormOffsetTop + 162 + (33.5F * intPntr)
                    g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)

                    lc_str = xnEmployee.SelectSingleNode("LastName").InnerText
                    x = PrintFormOffsetLeft + 390
                    y = PrintFormOffsetTop + 162 + (33.5F * intPntr)
                    g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)

                    lc_str = xnEmployee.SelectSingleNode("Hours").InnerText
                    x = PrintFormOffsetLeft + 628 - g.MeasureString(lc_str, cc_SSA32Font).Width
                    y = PrintFormOffsetTop + 162 + (33.5F * intPntr)
                    g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)

                    lc_str = xnEmployee.SelectSingleNode("UIWages").InnerText
                    x = PrintFormOffsetLeft + 768 - g.MeasureString(lc_str, cc_SSA32Font).Width
                    y = PrintFormOffsetTop + 162 + (33.5F * intPntr)
                    g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)

                    intPntr += 1
                Next

                ' The page total is the UIWages value stored on the Page node itself, not a sum
                ' computed here.
                lc_str = depository.SelectSingleNode("UIWages").InnerText
                x = PrintFormOffsetLeft + 768 - g.MeasureString(lc_str, cc_SSA32Font).Width
                y = PrintFormOffsetTop + 832
                g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)

                ' Prints "N of M" by subtracting one from both the Page node's Number and the
                ' LastPage value. For example, Number 2 with LastPage 4 prints "1" of "3". A
                ' non-numeric value makes CInt throw.
                lc_str = CStr(CInt(depository.Attributes("Number").Value) - 1)
                x = PrintFormOffsetLeft + 430 - g.MeasureString(lc_str, cc_SSA32Font).Width
                y = PrintFormOffsetTop + 957
                g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)

                lc_str = CStr(CInt(PrArgs.RpXML.SelectSingleNode("//WageList/LastPage").InnerText) - 1)
                x = PrintFormOffsetLeft + 500 - g.MeasureString(lc_str, cc_SSA32Font).Width
                y = PrintFormOffsetTop + 957
                g.DrawString(lc_str, cc_SSA32Font, m_cgBrush, x, y)

            End If

        End If

        ' Only releases the local reference. Disposing the Graphics object is left to its owner in
        ' PrArgs.
        g = Nothing
    End Sub

End Class
