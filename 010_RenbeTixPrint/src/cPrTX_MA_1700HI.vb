''' <summary>
''' Renders a quarterly health insurance contribution report onto the Graphics object in m_PrArgs,
''' using values read from the report XML in m_PrArgs.RpXML. The constructor turns OutputType into
''' three flags, and Print then draws up to three independent layers in order: the blank form
''' (wording, ruled boxes, cut line), the header and company block, and the employee counts and
''' money figures. Each layer is drawn when its flag is set or when m_PrArgs.IsDisplayed is true.
''' Form parts are placed from pXOffset/pYOffset and XML values from pXAdjustment/pYAdjustment, both
''' inherited from cPrBase, and Print shifts both pairs before drawing. When Permission is False,
''' Print draws only the Header and NoPermission output.
''' </summary>
Public Class cPrTX_MA_1700HI
    Inherits cPrBase

    ''' <summary>
    ''' Gates the first layer in Print, the static form lines and printed wording; set only for
    ''' OutputType 1.
    ''' </summary>
    Private bgDsplRpt As Boolean
    ''' <summary>
    ''' Gates the second layer: the dates, account numbers, quarter code and rate in the top row,
    ''' plus the company name and address. Set for OutputType 1 and 2.
    ''' </summary>
    Private bgDsplPgNo As Boolean
    ''' <summary>
    ''' Gates the third layer: employee counts, the YES/NO mark and the money amounts. Set for
    ''' OutputType 1, 2 and 3.
    ''' </summary>
    Private bgDsplDetail As Boolean


    Public Sub New(ByVal au_PrArgs As PrArgsType)
        MyBase.New()
        m_PrArgs = au_PrArgs
        ' m_PrArgs is stored first, so SetupReport runs with the arguments already in place.
        SetupReport()

        ' Each higher mode drops one more layer: 1 draws everything, 2 omits the static form, and
        ' 3 leaves only the figures. There is no Case Else, so any other value leaves all three
        ' flags at their default False, and drawing then depends on IsDisplayed alone.
        Select Case m_PrArgs.OutputType
            Case 1 'Display
                bgDsplRpt = True
                bgDsplPgNo = True
                bgDsplDetail = True
            Case 2 'Print
                bgDsplRpt = False
                bgDsplPgNo = True
                bgDsplDetail = True
            Case 3 'Print quest marks only
                bgDsplRpt = False
                bgDsplPgNo = False
                bgDsplDetail = True
        End Select
    End Sub

    Public Sub Print()
        Dim str As String = ""
        Dim fntRpt As Font = Nothing
        Dim brsh As Brush
        Dim penBlack As Pen
        Dim penDash As Pen
        Dim penBold As Pen
        Dim oAddress As cPrAddress

        Dim XDspl As Single
        Dim YDspl As Single
        Dim nLineCount As Integer
        Dim nLineSpace As Single

        ' Moves both the form origin and the data origin 19 units left and 24 up before anything
        ' is drawn. Because both pairs shift by the same amounts, the figures keep their place
        ' relative to the printed boxes.
        pXOffset = pXOffset - 19
        pYOffset = pYOffset - 24
        pXAdjustment = pXAdjustment - 19
        pYAdjustment = pYAdjustment - 24

        ' All drawing tools are created up front and released on both exit paths: the early
        ' permission exit and the end of the method.
        penBlack = New Pen(Color.Black)
        penDash = New Pen(Color.Black)
        penDash.DashStyle = Drawing2D.DashStyle.Dash
        penBold = New Pen(Color.Black, 2)
        brsh = New SolidBrush(Color.Black)

        With m_PrArgs.Graphics
            ' Without permission, only the Header result and the NoPermission text are drawn, and
            ' Header's return value is used as the starting Y. fntRpt has not been created on this
            ' path, so only the pens and the brush need disposing before leaving.
            If Permission = False Then
                YDspl = Header("", "", "None")
                XDspl = pXAdjustment
                NoPermission(XDspl, YDspl)
                brsh.Dispose()
                penBold.Dispose()
                penDash.Dispose()
                penBlack.Dispose()
                Exit Sub
            End If
            ' Layer 1, the blank form. fntRpt is disposed before every reassignment below, so at
            ' most one font from this block is alive at a time, and the last one is released after
            ' the With block.
            If m_PrArgs.IsDisplayed Or bgDsplRpt Then
                fntRpt = New Font("Arial", 12, FontStyle.Bold)
                XDspl = pXOffset + 50
                YDspl = pYOffset + 50
                .DrawString("Massachusetts Form 1700-HI", fntRpt, brsh, XDspl, YDspl)
                XDspl = pXOffset + 50
                YDspl = pYOffset + 70
                .DrawString("Health Insurance Quarterly Contribution Report", fntRpt, brsh, XDspl, YDspl)

                fntRpt.Dispose()
                fntRpt = New Font("Arial", 10, FontStyle.Regular)
                XDspl = pXOffset + 100
                YDspl = pYOffset + 130
                .DrawString("The form (in the bottom 1/3 of the page) must be", fntRpt, brsh, XDspl, YDspl)
                XDspl = pXOffset + 100
                YDspl = pYOffset + 145
                .DrawString("separated from the rest of the first page by cutting", fntRpt, brsh, XDspl, YDspl)
                XDspl = pXOffset + 100
                YDspl = pYOffset + 160
                .DrawString("along the dotted line before mailing.", fntRpt, brsh, XDspl, YDspl)

                XDspl = pXOffset + 406
                YDspl = pYOffset + 200
                ' A vertical line at X 406 runs from Y 200 to 400, and DrawScissors is then called
                ' at (400, 400), its lower end.
                .DrawLine(penBlack, XDspl, YDspl, XDspl, YDspl + 200)

                XDspl = pXOffset + 400
                YDspl = pYOffset + 400
                DrawScissors(XDspl, YDspl, 12, 0)

                'draws the LARGER dashed line
                fntRpt.Dispose()
                fntRpt = New Font("Arial", 8, FontStyle.Regular)
                ' The caption sits at Y 717, 14 units above the dashed cut line at 731, which runs
                ' 850 units across from the left offset edge.
                XDspl = pXOffset + 283
                YDspl = pYOffset + 717
                .DrawString("(Please detach here and return bottom portion)", fntRpt, brsh, XDspl, YDspl)
                XDspl = pXOffset + 0
                YDspl = pYOffset + 731
                .DrawLine(penDash, XDspl, YDspl, XDspl + 850, YDspl)

                'draws the smaller box at the top of the form
                XDspl = pXOffset + 43
                YDspl = pYOffset + 756
                ' The top row is bounded by horizontals at Y 756 and 785, spanning X 43 to 803. Of
                ' the verticals that follow, X 43 drops 187 to Y 943 and X 803 drops 260 to Y 1016
                ' as the outer edges, while X 196, 366, 555 and 711 drop only 29, splitting the
                ' top row into five cells.
                .DrawLine(penBlack, XDspl, YDspl, XDspl + 760, YDspl)
                XDspl = pXOffset + 43
                YDspl = pYOffset + 785
                .DrawLine(penBlack, XDspl, YDspl, XDspl + 760, YDspl)

                XDspl = pXOffset + 43
                YDspl = pYOffset + 756
                .DrawLine(penBlack, XDspl, YDspl, XDspl, YDspl + 187)
                XDspl = pXOffset + 196
                YDspl = pYOffset + 756
                .DrawLine(penBlack, XDspl, YDspl, XDspl, YDspl + 29)
                XDspl = pXOffset + 366
                YDspl = pYOffset + 756
                .DrawLine(penBlack, XDspl, YDspl, XDspl, YDspl + 29)
                XDspl = pXOffset + 555
                YDspl = pYOffset + 756
                .DrawLine(penBlack, XDspl, YDspl, XDspl, YDspl + 29)
                XDspl = pXOffset + 711
                YDspl = pYOffset + 756
                .DrawLine(penBlack, XDspl, YDspl, XDspl, YDspl + 29)
                XDspl = pXOffset + 803
                YDspl = pYOffset + 756
                .DrawLine(penBlack, XDspl, YDspl, XDspl, YDspl + 260)

                fntRpt.Dispose()
                fntRpt = New Font("Arial", 8, FontStyle.Regular)
                ' Each cell label sits at Y 764, 7 units right of its cell's left line (50 after
                ' 43, 203 after 196, and so on). Layer 2 draws the matching values at Y 763,
                ' further right in the same cells.
                XDspl = pXOffset + 50
                YDspl = pYOffset + 764
                .DrawString("QTR END:", fntRpt, brsh, XDspl, YDspl)
                XDspl = pXOffset + 203
                YDspl = pYOffset + 764
                .DrawString("DUE DATE:", fntRpt, brsh, XDspl, YDspl)
                XDspl = pXOffset + 373
                YDspl = pYOffset + 764
                .DrawString("DUA #:", fntRpt, brsh, XDspl, YDspl)
                XDspl = pXOffset + 562
                YDspl = pYOffset + 764
                .DrawString("IRS #:", fntRpt, brsh, XDspl, YDspl)
                XDspl = pXOffset + 718
                YDspl = pYOffset + 764
                .DrawString("QTR:", fntRpt, brsh, XDspl, YDspl)

                XDspl = pXOffset + 43
                YDspl = pYOffset + 835
                ' In the item 1 area, this horizontal at Y 835 (X 43 to 429) and three verticals
                ' at X 133, 223 and 313 (Y 800 to 835) make four columns for the three months and
                ' the average.
                .DrawLine(penBlack, XDspl, YDspl, XDspl + 386, YDspl)

                XDspl = pXOffset + 133
                YDspl = pYOffset + 800
                .DrawLine(penBlack, XDspl, YDspl, XDspl, YDspl + 35)
                XDspl = pXOffset + 223
                YDspl = pYOffset + 800
                .DrawLine(penBlack, XDspl, YDspl, XDspl, YDspl + 35)
                XDspl = pXOffset + 313
                YDspl = pYOffset + 800
                .DrawLine(penBlack, XDspl, YDspl, XDspl, YDspl + 35)

                'line for sections 3,4,5,6,8
                XDspl = pXOffset + 430
                YDspl = pYOffset + 785
                ' This vertical at X 430 runs from the top row's lower edge at 785 to the box
                ' bottom at 943. It separates items 1 and 2 on the left from items 3 onward on the
                ' right.
                .DrawLine(penBlack, XDspl, YDspl, XDspl, YDspl + 158)

                fntRpt.Dispose()
                fntRpt = New Font("Arial", 6.7, FontStyle.Underline)
                XDspl = pXOffset + 46
                YDspl = pYOffset + 788
                .DrawString("1.Indicate # of employees who worked each month of the quarter and calculate average.", _
                fntRpt, brsh, XDspl, YDspl)

                fntRpt.Dispose()
                fntRpt = New Font("Arial", 6.7, FontStyle.Regular)
                XDspl = pXOffset + 50
                YDspl = pYOffset + 800
                .DrawString("1st MO:", fntRpt, brsh, XDspl, YDspl)
                XDspl = pXOffset + 139
                YDspl = pYOffset + 800
                .DrawString("2nd MO:", fntRpt, brsh, XDspl, YDspl)
                XDspl = pXOffset + 230
                YDspl = pYOffset + 800
                .DrawString("3rd MO:", fntRpt, brsh, XDspl, YDspl)
                XDspl = pXOffset + 320
                YDspl = pYOffset + 800
                .DrawString("AVERAGE:", fntRpt, brsh, XDspl, YDspl)

                fntRpt.Dispose()
                fntRpt = New Font("Arial", 8, FontStyle.Regular)
                XDspl = pXOffset + 46
                YDspl = pYOffset + 845
                ' The item 2 sentence mixes regular and underlined wording by drawing separate
                ' strings on one line, with the underlined part starting at X 210.
                .DrawString("2. If the average is less than 6,", fntRpt, brsh, XDspl, YDspl)
                fntRpt.Dispose()
                fntRpt = New Font("Arial", 8, FontStyle.Underline)
                XDspl = pXOffset + 210
                YDspl = pYOffset + 845
                .DrawString("DO NOT PAY THIS CONTRIBUTION.", fntRpt, brsh, XDspl, YDspl)
                fntRpt.Dispose()
                fntRpt = New Font("Arial", 8, FontStyle.Regular)
                XDspl = pXOffset + 59
                YDspl = pYOffset + 857
                .DrawString("Complete items 2A and 9 and return this report.", fntRpt, brsh, XDspl, YDspl)

                fntRpt.Dispose()
                fntRpt = New Font("Arial", 8, FontStyle.Regular)
                XDspl = pXOffset + 46
                YDspl = pYOffset + 886 - 6
                ' Every Y in the item 2A block, including the arrow and the YES and NO boxes, is
                ' reduced by 6. The X mark in layer 3 uses the same reduction, so it stays inside
                ' its box.
                .DrawString("2A.Do you plan to employ six or more in", fntRpt, brsh, XDspl, YDspl)
                XDspl = pXOffset + 59
                YDspl = pYOffset + 898 - 6
                .DrawString("future quarters ?", fntRpt, brsh, XDspl, YDspl)
                XDspl = pXOffset + 198
                YDspl = pYOffset + 905 - 6
                ' A bold arrow points right at the YES box. The shaft runs from X 198 to 298 at Y
                ' 899, and two 7 unit strokes start at (293, 896) and (293, 902) and both end at
                ' (300, 899), forming the head.
                .DrawLine(penBold, XDspl, YDspl, XDspl + 100, YDspl)
                XDspl = pXOffset + 293
                YDspl = pYOffset + 905 - 3 - 6
                .DrawLine(penBold, XDspl, YDspl, XDspl + 7, YDspl + 3)
                XDspl = pXOffset + 293
                YDspl = pYOffset + 905 + 3 - 6
                .DrawLine(penBold, XDspl, YDspl, XDspl + 7, YDspl - 3)

                fntRpt.Dispose()
                fntRpt = New Font("Arial", 8, FontStyle.Regular)
                XDspl = pXOffset + 314
                YDspl = pYOffset + 887 - 6
                ' The YES and NO boxes are 40 by 31, at X 314 and 379. Layer 3 puts its X at 327
                ' or 393, inside one of them.
                .DrawRectangle(penBlack, XDspl, YDspl, 40, 31)
                XDspl = pXOffset + 320
                YDspl = pYOffset + 890 - 6
                .DrawString("YES", fntRpt, brsh, XDspl, YDspl)
                XDspl = pXOffset + 379
                YDspl = pYOffset + 887 - 6
                .DrawRectangle(penBlack, XDspl, YDspl, 40, 31)
                XDspl = pXOffset + 387
                YDspl = pYOffset + 890 - 6
                .DrawString("NO", fntRpt, brsh, XDspl, YDspl)

                'line for sections 3,4,5,6,8
                XDspl = pXOffset + 430
                YDspl = pYOffset + 810
                ' Dividers from X 430 to 803 at Y 810, 836, 868 and 916 split the right column
                ' into rows for items 3 to 7. Layer 3 places each amount at a Y inside the
                ' matching row.
                .DrawLine(penBlack, XDspl, YDspl, XDspl + 373, YDspl)

                'line for sections 3,4,5,6
                XDspl = pXOffset + 430
                YDspl = pYOffset + 836
                .DrawLine(penBlack, XDspl, YDspl, XDspl + 373, YDspl)

                'line for sections 3,4,5,6,8
                XDspl = pXOffset + 430
                YDspl = pYOffset + 868
                .DrawLine(penBlack, XDspl, YDspl, XDspl + 373, YDspl)
                XDspl = pXOffset + 430
                YDspl = pYOffset + 916
                .DrawLine(penBlack, XDspl, YDspl, XDspl + 373, YDspl)

                XDspl = pXOffset + 43
                YDspl = pYOffset + 943
                ' This line closes the main box at Y 943. Below it, a vertical at X 534 (943 to
                ' 1016) and horizontals at 967, 995 and 1016 form the item 8 and signature area on
                ' the right.
                .DrawLine(penBlack, XDspl, YDspl, XDspl + 760, YDspl)

                XDspl = pXOffset + 534
                YDspl = pYOffset + 943
                .DrawLine(penBlack, XDspl, YDspl, XDspl, YDspl + 73)

                XDspl = pXOffset + 534
                YDspl = pYOffset + 967
                .DrawLine(penBlack, XDspl, YDspl, XDspl + 268, YDspl)

                XDspl = pXOffset + 554
                YDspl = pYOffset + 995
                .DrawLine(penBlack, XDspl, YDspl, XDspl + 248, YDspl)

                XDspl = pXOffset + 534
                YDspl = pYOffset + 1016
                .DrawLine(penBlack, XDspl, YDspl, XDspl + 268, YDspl)

                fntRpt.Dispose()
                fntRpt = New Font("Arial", 8, FontStyle.Regular)
                XDspl = pXOffset + 435
                YDspl = pYOffset + 793
                .DrawString("3.Gross wages.", fntRpt, brsh, XDspl, YDspl)
                XDspl = pXOffset + 613
                YDspl = pYOffset + 793
                .DrawString("$", fntRpt, brsh, XDspl, YDspl)
                ' Each money row prints a $ (at X 613, or 638 for item 8) and a fixed .00 at X
                ' 777. Layer 3 right-aligns each figure to end at X 775, just before the .00.
                XDspl = pXOffset + 777
                YDspl = pYOffset + 793
                .DrawString(".00", fntRpt, brsh, XDspl, YDspl)

                fntRpt.Dispose()
                fntRpt = New Font("Arial", 8, FontStyle.Regular)
                XDspl = pXOffset + 435
                YDspl = pYOffset + 818
                .DrawString("4.Excess wages.", fntRpt, brsh, XDspl, YDspl)
                XDspl = pXOffset + 613
                YDspl = pYOffset + 818
                .DrawString("$", fntRpt, brsh, XDspl, YDspl)
                XDspl = pXOffset + 777
                YDspl = pYOffset + 818
                .DrawString(".00", fntRpt, brsh, XDspl, YDspl)

                fntRpt.Dispose()
                fntRpt = New Font("Arial", 8, FontStyle.Regular)
                XDspl = pXOffset + 435
                YDspl = pYOffset + 842
                .DrawString("5.Wages subject to contribution", fntRpt, brsh, XDspl, YDspl)
                XDspl = pXOffset + 445
                YDspl = pYOffset + 854
                .DrawString("(Subtract item 4 from item 3.)", fntRpt, brsh, XDspl, YDspl)
                XDspl = pXOffset + 613
                YDspl = pYOffset + 854
                .DrawString("$", fntRpt, brsh, XDspl, YDspl)
                XDspl = pXOffset + 777
                YDspl = pYOffset + 854
                .DrawString(".00", fntRpt, brsh, XDspl, YDspl)

                fntRpt.Dispose()
                fntRpt = New Font("Arial", 8, FontStyle.Regular)
                XDspl = pXOffset + 435
                YDspl = pYOffset + 875
                .DrawString("6.Multiply Item 5 by", fntRpt, brsh, XDspl, YDspl)
                XDspl = pXOffset + 540
                YDspl = pYOffset + 886
                ' This 3 by 3 filled dot at (540, 886) acts as the decimal point for the rate.
                ' Layer 2 draws the rate digits starting at X 545, just to its right.
                .FillEllipse(brsh, XDspl, YDspl, 3, 3)
                XDspl = pXOffset + 445
                YDspl = pYOffset + 895
                .DrawString("Enter Contribution Due.", fntRpt, brsh, XDspl, YDspl)
                XDspl = pXOffset + 613
                YDspl = pYOffset + 895
                .DrawString("$", fntRpt, brsh, XDspl, YDspl)
                XDspl = pXOffset + 777
                YDspl = pYOffset + 895
                .DrawString(".00", fntRpt, brsh, XDspl, YDspl)

                fntRpt.Dispose()
                fntRpt = New Font("Arial", 8, FontStyle.Regular)
                XDspl = pXOffset + 435
                YDspl = pYOffset + 923
                .DrawString("7.Credit Amount.", fntRpt, brsh, XDspl, YDspl)
                XDspl = pXOffset + 613
                YDspl = pYOffset + 923
                ' Item 7 prints only the $ sign, with no .00 after it.
                .DrawString("$", fntRpt, brsh, XDspl, YDspl)

                fntRpt.Dispose()
                fntRpt = New Font("Arial", 8, FontStyle.Regular)
                XDspl = pXOffset + 538
                YDspl = pYOffset + 949
                .DrawString("8. Payment Due.", fntRpt, brsh, XDspl, YDspl)
                XDspl = pXOffset + 638
                YDspl = pYOffset + 949
                .DrawString("$", fntRpt, brsh, XDspl, YDspl)
                XDspl = pXOffset + 777
                YDspl = pYOffset + 949
                .DrawString(".00", fntRpt, brsh, XDspl, YDspl)

                fntRpt.Dispose()
                fntRpt = New Font("Arial", 8, FontStyle.Regular)
                XDspl = pXOffset + 538
                YDspl = pYOffset + 982
                .DrawString("9.", fntRpt, brsh, XDspl, YDspl)
                XDspl = pXOffset + 547
                YDspl = pYOffset + 997
                .DrawString("Signature", fntRpt, brsh, XDspl, YDspl)
                XDspl = pXOffset + 727
                YDspl = pYOffset + 997
                .DrawString("Date", fntRpt, brsh, XDspl, YDspl)

                fntRpt.Dispose()
                fntRpt = New Font("Arial", 8.5, FontStyle.Regular)
                XDspl = pXOffset + 530
                YDspl = pYOffset + 1024
                .DrawString("Mail to :", fntRpt, brsh, XDspl, YDspl)
                XDspl = pXOffset + 580
                YDspl = pYOffset + 1024
                .DrawString("Division of Unemployment Assistance", fntRpt, brsh, XDspl, YDspl)
                XDspl = pXOffset + 580
                YDspl = pYOffset + 1038
                .DrawString("P.O. Box 3438", fntRpt, brsh, XDspl, YDspl)
                XDspl = pXOffset + 580
                YDspl = pYOffset + 1052
                .DrawString("Boston MA 02241-3438", fntRpt, brsh, XDspl, YDspl)

                fntRpt.Dispose()
                fntRpt = New Font("Arial", 8, FontStyle.Regular)
                XDspl = pXOffset + 40
                YDspl = pYOffset + 1060
                .DrawString("Form 1700-HI  Rev 02/20/08", fntRpt, brsh, XDspl, YDspl)
            End If

            If m_PrArgs.IsDisplayed Or bgDsplPgNo Then
                ' Layer 2. nLineSpace is the height of "X" in AddressFont and is used only for the
                ' address lines at the end of this block. Every XPath read here must find a node,
                ' because InnerText on a missing node (Nothing) throws a NullReferenceException.
                nLineSpace = .MeasureString("X", AddressFont).Height
                ' Both dates go through CDate, which parses with the current culture, and print as
                ' MM/dd/yy. Text that CDate cannot convert throws an InvalidCastException.
                str = Format(CDate(m_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText), "MM/dd/yy")
                XDspl = pXAdjustment + 121
                YDspl = pYAdjustment + 763
                .DrawString(str, AddressFont, brsh, XDspl, YDspl)
                str = Format(CDate(m_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText), "MM/dd/yy")
                XDspl = pXAdjustment + 285
                YDspl = pYAdjustment + 763
                .DrawString(str, AddressFont, brsh, XDspl, YDspl)
                str = m_PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
                XDspl = pXAdjustment + 440
                YDspl = pYAdjustment + 763
                .DrawString(str, AddressFont, brsh, XDspl, YDspl)
                str = m_PrArgs.RpXML.SelectSingleNode("//Company/FEIN").InnerText
                XDspl = pXAdjustment + 610
                YDspl = pYAdjustment + 763
                .DrawString(str, AddressFont, brsh, XDspl, YDspl)
                ' The quarter cell gets the last two characters of Year followed by the Quarter
                ' text. Substring(2, 2) needs at least four characters in Year, or it throws
                ' ArgumentOutOfRangeException.
                str = m_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText.Substring(2, 2)
                str &= m_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
                XDspl = pXAdjustment + 755
                YDspl = pYAdjustment + 763
                .DrawString(str, AddressFont, brsh, XDspl, YDspl)
                ' The rate is divided by 100, formatted with no integer digit and four decimals,
                ' and its leading separator is cut off, leaving only digits to print after the
                ' drawn dot. For a Rate of 0.12, 0.0012 formats as ".0012" and prints as "0012".
                str = Format(CDec(m_PrArgs.RpXML.SelectSingleNode("//HIData/Rate").InnerText) / 100, ".0000").Substring(1)
                XDspl = pXAdjustment + 545
                YDspl = pYAdjustment + 877
                .DrawString(str, AddressFont, brsh, XDspl, YDspl)

                XDspl = pXAdjustment + 80
                YDspl = pYAdjustment + 960
                ' The company name goes at Y 960, below the main box, and YDspl keeps that value
                ' for the address loop.
                str = m_PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText
                .DrawString(str, AddressFont, brsh, XDspl, YDspl)

                oAddress = New cPrAddress(m_PrArgs.RpXML.SelectSingleNode("//Company"))
                XDspl = pXAdjustment + 80
                ' YDspl advances one line height before each draw, so the first address line lands
                ' directly under the name. An empty Lines array has an upper bound of -1, so the
                ' loop then draws nothing.
                For nLineCount = 0 To oAddress.Lines.GetUpperBound(0)
                    YDspl += nLineSpace
                    .DrawString(oAddress.Lines(nLineCount), AddressFont, brsh, XDspl, YDspl)
                Next
            End If

            ' Layer 3. Every value here is right-aligned by subtracting its width in AddressFont
            ' from a fixed right edge. For example, a Month1 text 20 units wide starts at
            ' pXAdjustment + 100 and ends at + 120.
            If m_PrArgs.IsDisplayed Or bgDsplDetail Then
                str = m_PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText
                XDspl = pXAdjustment + 120 - .MeasureString(str, AddressFont).Width
                YDspl = pYAdjustment + 812
                .DrawString(str, AddressFont, brsh, XDspl, YDspl)
                str = m_PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText
                XDspl = pXAdjustment + 210 - .MeasureString(str, AddressFont).Width
                YDspl = pYAdjustment + 812
                .DrawString(str, AddressFont, brsh, XDspl, YDspl)
                str = m_PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText
                XDspl = pXAdjustment + 300 - .MeasureString(str, AddressFont).Width
                YDspl = pYAdjustment + 812
                .DrawString(str, AddressFont, brsh, XDspl, YDspl)
                str = m_PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Average").InnerText
                XDspl = pXAdjustment + 410 - .MeasureString(str, AddressFont).Width
                YDspl = pYAdjustment + 812
                .DrawString(str, AddressFont, brsh, XDspl, YDspl)

                ' A value equal to "Yes" puts the X in the YES box at 327. Any other value,
                ' including empty text, marks the NO box at 393.
                If m_PrArgs.RpXML.SelectSingleNode("//Adjustments/FutureEmployees").InnerText = "Yes" Then
                    XDspl = pXAdjustment + 327
                Else
                    XDspl = pXAdjustment + 393
                End If
                YDspl = pYAdjustment + 901 - 6
                .DrawString("X", AddressFont, brsh, XDspl, YDspl)

                ' The six amounts share right edge X 775 and are placed by Y into items 3 to 8 in
                ' order: SubjectWages, ExcessWages, TaxableWages, TaxDue, Credit and Payment. Each
                ' prints as its XML text, with no numeric formatting.
                str = m_PrArgs.RpXML.SelectSingleNode("//HIData/SubjectWages").InnerText
                XDspl = pXAdjustment + 775 - .MeasureString(str, AddressFont).Width
                YDspl = pYAdjustment + 791
                .DrawString(str, AddressFont, brsh, XDspl, YDspl)

                str = m_PrArgs.RpXML.SelectSingleNode("//HIData/ExcessWages").InnerText
                XDspl = pXAdjustment + 775 - .MeasureString(str, AddressFont).Width
                YDspl = pYAdjustment + 816
                .DrawString(str, AddressFont, brsh, XDspl, YDspl)

                str = m_PrArgs.RpXML.SelectSingleNode("//HIData/TaxableWages").InnerText
                XDspl = pXAdjustment + 775 - .MeasureString(str, AddressFont).Width
                YDspl = pYAdjustment + 851
                .DrawString(str, AddressFont, brsh, XDspl, YDspl)

                str = m_PrArgs.RpXML.SelectSingleNode("//HIData/TaxDue").InnerText
                XDspl = pXAdjustment + 775 - .MeasureString(str, AddressFont).Width
                YDspl = pYAdjustment + 893
                .DrawString(str, AddressFont, brsh, XDspl, YDspl)

                str = m_PrArgs.RpXML.SelectSingleNode("//HIData/Credit").InnerText
                XDspl = pXAdjustment + 775 - .MeasureString(str, AddressFont).Width
                YDspl = pYAdjustment + 921
                .DrawString(str, AddressFont, brsh, XDspl, YDspl)

                str = m_PrArgs.RpXML.SelectSingleNode("//HIData/Payment").InnerText
                XDspl = pXAdjustment + 775 - .MeasureString(str, AddressFont).Width
                YDspl = pYAdjustment + 947
                .DrawString(str, AddressFont, brsh, XDspl, YDspl)

            End If
        End With
        ' fntRpt stays Nothing when layer 1 is skipped, hence the check; otherwise it holds the
        ' last font created there.
        If fntRpt IsNot Nothing Then fntRpt.Dispose()
        brsh.Dispose()
        penBold.Dispose()
        penDash.Dispose()
        penBlack.Dispose()
    End Sub
End Class
