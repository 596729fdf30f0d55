' Draws the Arkansas quarterly contribution and wage report onto the Graphics surface held in the
' print arguments. Page 1 becomes the form 209B cover sheet, and any other page number becomes a
' 209C continuation sheet. The constructor stores the arguments, calls the inherited Prepare, and
' turns the output type into three layer flags. Print then picks the matching Page node from the
' report XML and passes it to one of the two sheet routines. Each routine draws up to three layers
' in order: the blank form template, the barcode with the employer header values, and the wage
' data. A layer is drawn when its flag is set or when the output is being displayed.
Option Strict Off
Option Explicit On

Imports Neodynamic.WinControls.BarcodeProfessional

''' <summary>
''' Members this class uses but does not declare are inherited from cPrBase or come from elsewhere
''' in the project. These include mudt_PrArgs, the four origin fields, BodyFont, Brush_Black,
''' Pen_Black, Header, NoPermission and DoPrintCurrent.
''' </summary>
Public Class cPrTX_AR_209B : Inherits cPrBase


    ''' <summary>
    ''' Gates the template layer of both sheets: titles, captions, rules, dotted leaders, boxes and
    ''' the blank employee grid.
    ''' </summary>
    Private m_CoverSheet As Boolean
    ''' <summary>
    ''' Gates the second layer of both sheets: the barcode or the warning box that replaces it, plus
    ''' employer identity, report dates, wage base and contribution rate.
    ''' </summary>
    Private m_Barcode As Boolean
    ''' <summary>
    ''' Gates the data layer: employee counts, the Part A amounts, employee rows, page totals, and
    ''' the signatory and page-count fields.
    ''' </summary>
    Private m_Data As Boolean

    ''' <summary>
    ''' Sets the three layer flags once from the output type, and Print and the two sheet routines
    ''' read them later.
    ''' </summary>
    Public Sub New(ByVal au_PrArgs As PrArgsType)

        ' The arguments are stored before Prepare runs, so anything Prepare reads through
        ' mudt_PrArgs is already in place.
        mudt_PrArgs = au_PrArgs

        Prepare()

        ' CoverSheet turns on all three layers, Form leaves out only the template, and Data keeps
        ' only the wage data. Any other output type leaves every flag at its default of False, so
        ' a layer is then drawn only when IsDisplayed is True.
        Select Case mudt_PrArgs.OutputType
            Case Is = enumOutputType.CoverSheet
                m_CoverSheet = True
                m_Barcode = True
                m_Data = True

            Case Is = enumOutputType.Form
                m_CoverSheet = False
                m_Barcode = True
                m_Data = True

            Case Is = enumOutputType.Data
                m_CoverSheet = False
                m_Barcode = False
                m_Data = True

        End Select

    End Sub

    ''' <summary>
    ''' Prints one page. The page number in the arguments selects both the XML data and the kind of
    ''' sheet.
    ''' </summary>
    Public Sub Print()

        Dim xnEmployee As Xml.XmlNode

        ' The page number is joined into the XPath text, so page 2 gives //Page[@Number=2]: the
        ' first Page element anywhere in the report whose Number attribute equals 2. If there is
        ' no such element, Nothing is passed on to the sheet routine.
        xnEmployee = mudt_PrArgs.RpXML.SelectSingleNode("//Page[@Number=" & mudt_PrArgs.Page & "]")

        ' Only page 1 gets the cover sheet with its eight employee rows. Any other value,
        ' including 0 or a negative number, goes to the continuation sheet.
        If mudt_PrArgs.Page = 1 Then
            PrintCoverSheet(xnEmployee)
        Else
            PrintDataSheet(xnEmployee)
        End If

    End Sub

    ''' <summary>
    ''' Draws the 209B cover sheet. The global report XML supplies the company, period, Part A
    ''' totals and signatory values. au_Page supplies the Employee rows and the page wage total.
    ''' Pens and the shading brush are created here and disposed on both exit paths.
    ''' </summary>
    Friend Sub PrintCoverSheet(ByVal au_Page As Xml.XmlNode)

        Dim i As Integer
        Dim srFntA As Font
        Dim pnStrk2 As Pen
        Dim sRowPos As Single
        Dim dsh1 As Pen
        Dim pnNormal As Pen

        ' The dash pattern is one unit on and four off, multiplied by the pen width of 1.5. This
        ' gives the dotted leaders that run from each Part A label to its amount column.
        Dim dashValues() As Single = {1, 4}

        Dim ssAccountNo As String

        Dim sXPos As Single
        Dim sYPos As Single

        Dim achFillColor As SolidBrush
        Dim sh As Integer
        Dim shColor As Color

        Dim Address As cPrAddress
        Dim Emp As Xml.XmlNode
        Dim Barcode As BarcodeProfessional
        Dim ssQtrEnd As String
        Dim ssAccountMidle As String
        Dim ssAccountLast As String

        ' Before any drawing, the inherited origins are shifted 17 left and 35 up. Template
        ' coordinates below are relative to XPosOffset/YPosOffset, and filled-in values are
        ' relative to XPos/YPos. The continuation sheet applies the same shift.
        XPosOffset -= 17
        YPosOffset -= 35
        XPos -= 17
        YPos -= 35

        ' The plain pen draws underlines and boxes. The 2-wide pen draws the two short bars at the
        ' left margin. The dotted pen draws the leaders.
        pnNormal = New Pen(Color.Black)
        pnStrk2 = New Pen(Color.Black, 2)
        dsh1 = New Pen(Color.Black, 1.5)
        dsh1.DashStyle = Drawing2D.DashStyle.Dot
        dsh1.DashPattern = dashValues

        ' Turns the Shading setting into a gray level. Shading 120 gives 225, Shading 100 gives
        ' 245, and Shading 80 gives 265, which is capped at 255, plain white. A larger Shading
        ' value therefore gives a darker band.
        sh = 225 + (120 - mudt_PrArgs.Shading)
        If sh > 255 Then
            sh = 255
            If sh < 0 Then sh = 0
        End If

        ' The opaque gray brush fills only the band behind the "no wages paid" checkbox.
        shColor = Color.FromArgb(255, sh, sh, sh)
        achFillColor = New SolidBrush(shColor)

        With mudt_PrArgs.Graphics

            ' When the current page may not be printed, a header with empty texts is drawn. The
            ' no-permission message is placed at the Y position Header returns. The pens and brush
            ' are disposed here because the early Return skips the disposals at the end of the
            ' method.
            If Not DoPrintCurrent Then
                sYPos = Header("", "", "None")
                sXPos = XPos
                NoPermission(sXPos, sYPos)
                pnNormal.Dispose()
                pnStrk2.Dispose()
                dsh1.Dispose()
                achFillColor.Dispose()
                Return
            End If

            '---------------------------------------------------

            If mudt_PrArgs.IsDisplayed Or m_CoverSheet Then

                srFntA = New Font("Courier New", 11.5, FontStyle.Bold)

                ' The title, agency name and mailing-address line are fixed text, placed with
                ' absolute offsets rather than measured widths.
                sXPos = XPosOffset + 204.0
                sYPos = YPosOffset + 124.0

                .DrawString("EMPLOYER'S QUARTERLY CONTRIBUTION AND WAGE REPORT", srFntA, Brush_Black, sXPos, sYPos)

                '---------------------------------------------------------------

                srFntA = New Font("Courier New", 11.5, FontStyle.Bold)
                sXPos = XPosOffset + 243.0
                sYPos = YPosOffset + 146.0

                .DrawString("ARKANSAS DEPARTMENT OF WORKFORCE SERVICES", srFntA, Brush_Black, sXPos, sYPos)

                srFntA = New Font("Courier New", 8.6, FontStyle.Bold)
                sXPos = XPosOffset + 212.0
                sYPos = YPosOffset + 169.0

                .DrawString("P.O. BOX 8007", srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 324.0
                .DrawString("LITTLE ROCK, ARKANSAS", srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 495.0
                .DrawString("72203-8007  (501) 682-3798", srFntA, Brush_Black, sXPos, sYPos)

                '-------------------------

                sXPos = XPosOffset + 40.0
                sYPos = YPosOffset + 227.0
                .DrawLine(pnStrk2, sXPos, sYPos, sXPos + 41.0, sYPos)

                sYPos = YPosOffset + 244.0
                .DrawLine(pnStrk2, sXPos, sYPos, sXPos + 41.0, sYPos)

                '-------------------------

                sXPos = XPosOffset + 534.0
                ' Four captions stacked about 17 apart. The second layer writes the account
                ' number, quarter-end date, FEIN and due date in the column at XPos+687, at Y 216,
                ' 232, 251 and 267.
                sYPos = YPosOffset + 221.0
                .DrawString("DWS ID NUMBER", srFntA, Brush_Black, sXPos, sYPos)

                sYPos = YPosOffset + 238.0
                .DrawString("DATE QUARTER ENDED", srFntA, Brush_Black, sXPos, sYPos)

                sYPos = YPosOffset + 254.0
                .DrawString("FEDERAL ID NUMBER", srFntA, Brush_Black, sXPos, sYPos)

                sYPos = YPosOffset + 271.0
                .DrawString("REPORT DUE DATE", srFntA, Brush_Black, sXPos, sYPos)

                '-------------------------

                sXPos = XPosOffset + 532.0
                sYPos = YPosOffset + 291.0
                ' A gray band 256×19 with an empty 15×17 box at its right edge, under the "Check
                ' box and return if no wages paid" caption. The code never marks this box.
                .FillRectangle(achFillColor, sXPos, sYPos, 256.0F, 19.0F)

                sXPos = XPosOffset + 787.0
                sYPos = YPosOffset + 292.0
                .DrawRectangle(pnNormal, sXPos, sYPos, 15, 17)

                srFntA = New Font("Courier New", 7.5, FontStyle.Bold)
                sXPos = XPosOffset + 533.0
                sYPos = YPosOffset + 292.0
                .DrawString("Check box and return if no wages paid", srFntA, Brush_Black, sXPos, sYPos)

                '---------------------------

                srFntA = New Font("Courier New", 10, FontStyle.Bold)
                sYPos = YPosOffset + 314.0

                ' Month headings come from the period start date, plus one and plus two months,
                ' formatted "MMM" and upper-cased. A period starting in April gives APR, MAY and
                ' JUN. CDate throws InvalidCastException if the element text is not a date, and a
                ' missing element fails on InnerText.
                ssQtrEnd = Format(CDate(mudt_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateStart").InnerText), "MMM").ToUpper
                sXPos = XPosOffset + 537.0
                .DrawString(ssQtrEnd, srFntA, Brush_Black, sXPos, sYPos)

                ssQtrEnd = Format(CDate(mudt_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateStart").InnerText).AddMonths(1), "MMM").ToUpper
                sXPos = XPosOffset + 635.0
                .DrawString(ssQtrEnd, srFntA, Brush_Black, sXPos, sYPos)

                ssQtrEnd = Format(CDate(mudt_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateStart").InnerText).AddMonths(2), "MMM").ToUpper
                sXPos = XPosOffset + 737.0
                .DrawString(ssQtrEnd, srFntA, Brush_Black, sXPos, sYPos)

                srFntA = New Font("Courier New", 8, FontStyle.Bold)
                sYPos = YPosOffset + 330.0

                sXPos = XPosOffset + 534.0
                ' Month captions under the three month names. The "of qtr" line below completes
                ' each one.
                .DrawString("1st mo", srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 631.0
                .DrawString("2nd mo", srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 741.0
                .DrawString("3rd mo", srFntA, Brush_Black, sXPos, sYPos)

                '--------------------------------------

                srFntA = New Font("Courier New", 8, FontStyle.Bold)
                sYPos = YPosOffset + 341.0

                ssQtrEnd = "of qtr"
                sXPos = XPosOffset + 531.0
                .DrawString(ssQtrEnd, srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 632.0
                .DrawString(ssQtrEnd, srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 741.0
                .DrawString(ssQtrEnd, srFntA, Brush_Black, sXPos, sYPos)

                '--------------------------------------

                sYPos = YPosOffset + 335.0

                sXPos = XPosOffset + 575.0
                sYPos = YPosOffset + 353.0
                .DrawLine(pnNormal, sXPos, sYPos, sXPos + 53.0, sYPos)

                sXPos = XPosOffset + 678.0
                sYPos = YPosOffset + 353.0
                .DrawLine(pnNormal, sXPos, sYPos, sXPos + 58.0, sYPos)

                sXPos = XPosOffset + 787.0
                sYPos = YPosOffset + 353.0
                .DrawLine(pnNormal, sXPos, sYPos, sXPos + 55.0, sYPos)

                '---------------------------------------

                srFntA = New Font("Courier New", 11.5, FontStyle.Bold)
                sXPos = XPosOffset + 47.0
                sYPos = YPosOffset + 319.0
                ' Part A holds items 1 to 12. Each money item gets a dollar column further right
                ' at X 690–828.
                .DrawString("PART A.", srFntA, Brush_Black, sXPos, sYPos)

                srFntA = New Font("Courier New", 8.7, FontStyle.Regular)
                ' All Part A item labels use the 8.7-point regular font. Only the "(ATTACH
                ' NOTICE)" labels switch to bold and back.
                ssQtrEnd = "1. Number of employees in the pay period including the 12th of:"
                sXPos = XPosOffset + 55.0
                sYPos = YPosOffset + 340.0
                .DrawString(ssQtrEnd, srFntA, Brush_Black, sXPos, sYPos)

                '----------------------------------------------------------

                ssQtrEnd = "2. Total of all wages paid for personal services, including bonuses/commissions"
                sXPos = XPosOffset + 55.0
                sYPos = YPosOffset + 359.0
                .DrawString(ssQtrEnd, srFntA, Brush_Black, sXPos, sYPos)

                ' The leader starts where the measured label ends, so its start follows the label
                ' text if that text changes. For example, a measured width of 420 gives a leader
                ' from 475 to 515.
                sXPos = XPosOffset + 55.0 + .MeasureString(ssQtrEnd, srFntA).Width
                sYPos = YPosOffset + 369.0
                .DrawLine(dsh1, sXPos, sYPos, sXPos + 40, sYPos)

                '----------------------------------------------------------

                ssQtrEnd = "3. Wages in excess of"
                sXPos = XPosOffset + 55.0
                sYPos = YPosOffset + 382.0
                .DrawString(ssQtrEnd, srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 323.0
                ' "(see instructions)" is fixed at X 323. The second layer writes the formatted
                ' wage base between this caption and the item 3 label, at XPos+221.
                .DrawString("(see instructions)", srFntA, Brush_Black, sXPos, sYPos)

                ' This leader starts 25 units to the left of where "3. Wages in excess of" would
                ' end if it began at 323. It then runs 231 units toward the dollar column.
                sXPos = XPosOffset + 323.0 - 25 + .MeasureString(ssQtrEnd, srFntA).Width
                sYPos = YPosOffset + 392.0
                .DrawLine(dsh1, sXPos, sYPos, sXPos + 231.0, sYPos)

                '------------------------------------------------------------------

                ssQtrEnd = "4. Taxable wages (subtract item 3 from item 2, enter results here)"
                sXPos = XPosOffset + 55.0
                sYPos = YPosOffset + 404.0
                .DrawString(ssQtrEnd, srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 55.0 + .MeasureString(ssQtrEnd, srFntA).Width
                sYPos = YPosOffset + 414.0
                .DrawLine(dsh1, sXPos, sYPos, sXPos + 140.0, sYPos)

                '---------------------------------------------

                ssQtrEnd = "5. Contribution rate for this reporting period"
                sXPos = XPosOffset + 55.0
                sYPos = YPosOffset + 429.0
                .DrawString(ssQtrEnd, srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 55.0 + .MeasureString(ssQtrEnd, srFntA).Width
                sYPos = YPosOffset + 438.0
                .DrawLine(dsh1, sXPos, sYPos, sXPos + 291.0, sYPos)

                '-------------------------------------------------

                ssQtrEnd = "6. Contribution due for this quarter (multiply item 4 by"
                sXPos = XPosOffset + 55.0
                sYPos = YPosOffset + 452.0
                .DrawString(ssQtrEnd, srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 533.0
                ' The closing parenthesis of item 6 is drawn apart from its label. The gap between
                ' them is where the second layer writes the decimal rate multiplier, at XPos+488.
                .DrawString(")", srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 533.0 + .MeasureString(")", srFntA).Width
                sYPos = YPosOffset + 462.0
                .DrawLine(dsh1, sXPos, sYPos, sXPos + 149.0 - 6, sYPos)

                '------------------------------------------------

                srFntA = New Font("Courier New", 8.7, FontStyle.Regular)
                ssQtrEnd = "7. Amount due from previous quarters"
                sXPos = XPosOffset + 55.0
                sYPos = YPosOffset + 473.0
                .DrawString(ssQtrEnd, srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 55.0 + .MeasureString(ssQtrEnd, srFntA).Width
                sYPos = YPosOffset + 482.0
                .DrawLine(dsh1, sXPos, sYPos, sXPos + 139.0 - 10, sYPos)

                '------------------------------------------------

                srFntA = New Font("Courier New", 8.7, FontStyle.Bold)
                ssQtrEnd = "(ATTACH NOTICE)"
                sXPos = XPosOffset + 457.0
                sYPos = YPosOffset + 473.0
                ' "(ATTACH NOTICE)" sits at X 457 on the item 7 and item 8 rows. Each gets its own
                ' 110-unit leader, measured from 455 plus the bold text width.
                .DrawString(ssQtrEnd, srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 455.0 + .MeasureString(ssQtrEnd, srFntA).Width
                sYPos = YPosOffset + 482.0
                .DrawLine(dsh1, sXPos, sYPos, sXPos + 110.0, sYPos)

                '-------------------------------------------------

                srFntA = New Font("Courier New", 8.7, FontStyle.Regular)
                ssQtrEnd = "8. Amount of credit from previous quarters"
                sXPos = XPosOffset + 55.0
                sYPos = YPosOffset + 490.0
                .DrawString(ssQtrEnd, srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 55.0 + .MeasureString(ssQtrEnd, srFntA).Width
                sYPos = YPosOffset + 499.0
                .DrawLine(dsh1, sXPos, sYPos, sXPos + 90 - 6, sYPos)

                '------------------------------------------------

                srFntA = New Font("Courier New", 8.7, FontStyle.Bold)
                ssQtrEnd = "(ATTACH NOTICE)"
                sXPos = XPosOffset + 457.0
                sYPos = YPosOffset + 490.0
                .DrawString(ssQtrEnd, srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 455.0 + .MeasureString(ssQtrEnd, srFntA).Width
                sYPos = YPosOffset + 499.0
                .DrawLine(dsh1, sXPos, sYPos, sXPos + 110.0, sYPos)

                '--------------------------------------------

                srFntA = New Font("Courier New", 8.7, FontStyle.Regular)
                ' The 1.5% figure is fixed label text. The code computes no interest; the printed
                ' item 9 amount comes straight from UI_Interest.
                ssQtrEnd = "9. Interest (accrued on all unpaid contributions at the rate of 1.5% per month)"
                sXPos = XPosOffset + 55.0
                sYPos = YPosOffset + 511.0
                .DrawString(ssQtrEnd, srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 55.0 + .MeasureString(ssQtrEnd, srFntA).Width
                sYPos = YPosOffset + 521.0
                .DrawLine(dsh1, sXPos, sYPos, sXPos + 41.0, sYPos)

                '--------------------------------------------

                ssQtrEnd = "10. Penalty (see instructions)"
                ' Items 10 to 12 start at X 48 instead of 55, so the two-digit numbers line up
                ' with the one-digit items above. Their leaders are measured from 53.
                sXPos = XPosOffset + 48.0
                sYPos = YPosOffset + 535.0
                .DrawString(ssQtrEnd, srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 53.0 + .MeasureString(ssQtrEnd, srFntA).Width
                sYPos = YPosOffset + 545.0
                .DrawLine(dsh1, sXPos, sYPos, sXPos + 414.0, sYPos)

                '------------------------------------------------------

                ssQtrEnd = "11. Total amount due"
                sXPos = XPosOffset + 48.0
                sYPos = YPosOffset + 559.0
                .DrawString(ssQtrEnd, srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 53.0 + .MeasureString(ssQtrEnd, srFntA).Width
                sYPos = YPosOffset + 569.0
                .DrawLine(dsh1, sXPos, sYPos, sXPos + 490.0, sYPos)

                '------------------------------------------------------

                ssQtrEnd = "12. Amount of remittance (make payable to Arkansas Department of Workforce Services)"
                sXPos = XPosOffset + 48.0
                sYPos = YPosOffset + 583.0
                .DrawString(ssQtrEnd, srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 55.0 - 6 + .MeasureString(ssQtrEnd, srFntA).Width
                sYPos = YPosOffset + 592.0
                .DrawLine(dsh1, sXPos, sYPos, sXPos + 15.0, sYPos)

                '-----------------------------------------------------------------
                srFntA = New Font("Courier New", 11, FontStyle.Bold)
                ' Money-column pattern used for items 2 to 12: a "$" at 690, an underline from 706
                ' to 828, and a 16-point "." at 786 as the printed decimal point. The data layer
                ' right-aligns dollars to 792 and cents to 822, either side of that point.
                sXPos = XPosOffset + 690.0
                sYPos = YPosOffset + 357.0
                .DrawString("$", srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 706.0
                sYPos = YPosOffset + 369.0
                .DrawLine(pnNormal, sXPos, sYPos, sXPos + 122.0, sYPos)

                srFntA = New Font("Courier New", 16, FontStyle.Bold)
                sXPos = XPosOffset + 786.0
                sYPos = YPosOffset + 351.0
                .DrawString(".", srFntA, Brush_Black, sXPos, sYPos)

                '-----------------------------------------------------------------
                srFntA = New Font("Courier New", 11, FontStyle.Bold)
                sXPos = XPosOffset + 690.0
                sYPos = YPosOffset + 380.0
                .DrawString("$", srFntA, Brush_Black, sXPos, sYPos)

                ' Angle brackets frame the item 3 amount, the figure that item 4 subtracts from
                ' item 2.
                srFntA = New Font("Courier New", 9, FontStyle.Bold)
                sXPos = XPosOffset + 690 + 12
                sYPos = YPosOffset + 382.0
                .DrawString("<", srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 824
                sYPos = YPosOffset + 382.0
                .DrawString(">", srFntA, Brush_Black, sXPos, sYPos)

                ' Each underline sits about 12 below the Y of its "$", and each large "." is drawn
                ' higher than the "$" (373 against 380 here), so the point rests near the
                ' underline.
                sXPos = XPosOffset + 706.0
                sYPos = YPosOffset + 392.0
                .DrawLine(pnNormal, sXPos, sYPos, sXPos + 122.0, sYPos)

                srFntA = New Font("Courier New", 16, FontStyle.Bold)
                sXPos = XPosOffset + 786.0
                sYPos = YPosOffset + 373.0
                .DrawString(".", srFntA, Brush_Black, sXPos, sYPos)

                '-----------------------------------------------------------------
                srFntA = New Font("Courier New", 11, FontStyle.Bold)
                sXPos = XPosOffset + 690.0
                sYPos = YPosOffset + 404.0
                .DrawString("$", srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 706.0
                sYPos = YPosOffset + 416.0
                .DrawLine(pnNormal, sXPos, sYPos, sXPos + 122.0, sYPos)

                srFntA = New Font("Courier New", 16, FontStyle.Bold)
                sXPos = XPosOffset + 786.0
                sYPos = YPosOffset + 397.0
                .DrawString(".", srFntA, Brush_Black, sXPos, sYPos)

                '-----------------------------------------------------------------
                sXPos = XPosOffset + 706.0
                ' The item 5 row has an underline but no "$" or decimal point. The rate with a
                ' percent sign is written there at XPos+777.
                sYPos = YPosOffset + 439.0
                .DrawLine(pnNormal, sXPos, sYPos, sXPos + 122.0, sYPos)

                srFntA = New Font("Courier New", 11, FontStyle.Bold)
                sXPos = XPosOffset + 690.0
                sYPos = YPosOffset + 451.0
                .DrawString("$", srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 706.0
                sYPos = YPosOffset + 463.0
                .DrawLine(pnNormal, sXPos, sYPos, sXPos + 122.0, sYPos)

                srFntA = New Font("Courier New", 16, FontStyle.Bold)
                sXPos = XPosOffset + 786.0
                sYPos = YPosOffset + 445.0
                .DrawString(".", srFntA, Brush_Black, sXPos, sYPos)

                '-----------------------------------------------------------------
                srFntA = New Font("Courier New", 11, FontStyle.Bold)
                sXPos = XPosOffset + 690.0
                sYPos = YPosOffset + 472.0
                .DrawString("$", srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 706.0
                sYPos = YPosOffset + 483.0
                .DrawLine(pnNormal, sXPos, sYPos, sXPos + 122.0, sYPos)

                srFntA = New Font("Courier New", 16, FontStyle.Bold)
                sXPos = XPosOffset + 786.0
                sYPos = YPosOffset + 465.0
                .DrawString(".", srFntA, Brush_Black, sXPos, sYPos)

                '-----------------------------------------------------------------
                srFntA = New Font("Courier New", 11, FontStyle.Bold)
                sXPos = XPosOffset + 690.0
                sYPos = YPosOffset + 489.0
                .DrawString("$", srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 706.0
                sYPos = YPosOffset + 500.0
                .DrawLine(pnNormal, sXPos, sYPos, sXPos + 122.0, sYPos)

                srFntA = New Font("Courier New", 16, FontStyle.Bold)
                sXPos = XPosOffset + 786.0
                sYPos = YPosOffset + 482.0
                .DrawString(".", srFntA, Brush_Black, sXPos, sYPos)

                '-----------------------------------------------------------------
                srFntA = New Font("Courier New", 11, FontStyle.Bold)
                sXPos = XPosOffset + 690.0
                sYPos = YPosOffset + 509.0
                .DrawString("$", srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 706.0
                sYPos = YPosOffset + 522.0
                .DrawLine(pnNormal, sXPos, sYPos, sXPos + 122.0, sYPos)

                srFntA = New Font("Courier New", 16, FontStyle.Bold)
                sXPos = XPosOffset + 786.0
                sYPos = YPosOffset + 504.0
                .DrawString(".", srFntA, Brush_Black, sXPos, sYPos)

                '-----------------------------------------------------------------
                srFntA = New Font("Courier New", 11, FontStyle.Bold)
                sXPos = XPosOffset + 690.0
                sYPos = YPosOffset + 532.0
                .DrawString("$", srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 706.0
                sYPos = YPosOffset + 545.0
                .DrawLine(pnNormal, sXPos, sYPos, sXPos + 122.0, sYPos)

                srFntA = New Font("Courier New", 16, FontStyle.Bold)
                sXPos = XPosOffset + 786.0
                sYPos = YPosOffset + 527.0
                .DrawString(".", srFntA, Brush_Black, sXPos, sYPos)

                '-----------------------------------------------------------------
                srFntA = New Font("Courier New", 11, FontStyle.Bold)
                sXPos = XPosOffset + 690.0
                sYPos = YPosOffset + 557.0
                .DrawString("$", srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 706.0
                sYPos = YPosOffset + 569.0
                .DrawLine(pnNormal, sXPos, sYPos, sXPos + 122.0, sYPos)

                srFntA = New Font("Courier New", 16, FontStyle.Bold)
                sXPos = XPosOffset + 786.0
                sYPos = YPosOffset + 551.0
                .DrawString(".", srFntA, Brush_Black, sXPos, sYPos)

                '-----------------------------------------------------------------
                srFntA = New Font("Courier New", 11, FontStyle.Bold)
                sXPos = XPosOffset + 690.0
                sYPos = YPosOffset + 581.0
                .DrawString("$", srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 706.0
                sYPos = YPosOffset + 592.0
                .DrawLine(pnNormal, sXPos, sYPos, sXPos + 122.0, sYPos)

                srFntA = New Font("Courier New", 16, FontStyle.Bold)
                sXPos = XPosOffset + 786.0
                sYPos = YPosOffset + 574.0
                .DrawString(".", srFntA, Brush_Black, sXPos, sYPos)

                srFntA = New Font("Courier New", 5.5, FontStyle.Regular)
                sXPos = XPosOffset + 735.0
                sYPos = YPosOffset + 613.0
                ' Caption above the cashier's box.
                .DrawString("CASHIER'S STAMP", srFntA, Brush_Black, sXPos, sYPos)

                srFntA = New Font("Courier New", 11.7, FontStyle.Bold)
                sXPos = XPosOffset + 83.0
                sYPos = YPosOffset + 618.0
                .DrawString("DO NOT ALTER THIS BARCODED FORM", srFntA, Brush_Black, sXPos, sYPos)

                srFntA = New Font("Courier New", 6.0, FontStyle.Regular)

                sXPos = XPosOffset + 431.0
                sYPos = YPosOffset + 612.0
                ' The box is 259×119, split by a vertical line at X 515. Its left column has two
                ' horizontal rules, with "Initial", "Amt received" and "Penalty code" cells. The
                ' program writes nothing into this box.
                .DrawRectangle(pnNormal, sXPos, sYPos, 259.0F, 119.0F)

                sXPos = XPosOffset + 515.0
                sYPos = YPosOffset + 612.0
                .DrawLine(pnNormal, sXPos, sYPos, sXPos, sYPos + 119.0)

                sXPos = XPosOffset + 431.0
                sYPos = YPosOffset + 653.0
                .DrawLine(pnNormal, sXPos, sYPos, sXPos + 84.0, sYPos)

                sXPos = XPosOffset + 432.0
                sYPos = YPosOffset + 642.0
                .DrawString("Initial", srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 431.0
                sYPos = YPosOffset + 693.0
                .DrawLine(pnNormal, sXPos, sYPos, sXPos + 84.0, sYPos)

                sXPos = XPosOffset + 433.0
                sYPos = YPosOffset + 682.0
                .DrawString("Amt received", srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 432.0
                sYPos = YPosOffset + 720.0
                .DrawString("Penalty code", srFntA, Brush_Black, sXPos, sYPos)

                '-------------------------------------------------------------

                srFntA = New Font("Courier New", 11.5, FontStyle.Bold)
                sXPos = XPosOffset + 44.0 + 3
                sYPos = YPosOffset + 659.0
                ' Part B heads the employee grid.
                .DrawString("PART B.", srFntA, Brush_Black, sXPos, sYPos)

                '-------------------------------------------------------------

                srFntA = New Font("Courier New", 7.1, FontStyle.Bold)
                sXPos = XPosOffset + 82.0
                ssQtrEnd = "Enter the SSN, first name, middle initial, last name and"
                sYPos = YPosOffset + 686.0
                .DrawString(ssQtrEnd, srFntA, Brush_Black, sXPos, sYPos)

                ssQtrEnd = "total wages paid to each  employee during the calendar"
                sYPos = YPosOffset + 698.0
                .DrawString(ssQtrEnd, srFntA, Brush_Black, sXPos, sYPos)

                ssQtrEnd = "quarter in the space provided below (continuation sheet"
                sYPos = YPosOffset + 710.0
                .DrawString(ssQtrEnd, srFntA, Brush_Black, sXPos, sYPos)

                sYPos = YPosOffset + 722.0
                .DrawString("provided).", srFntA, Brush_Black, sXPos, sYPos)

                '-------------------------------------------------------------

                srFntA = New Font("Courier New", 8.6, FontStyle.Regular)
                sXPos = XPosOffset + 77
                sYPos = YPosOffset + 740.0
                .DrawString("SOCIAL SECURITY NUMBER", srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 280
                sYPos = YPosOffset + 740.0
                .DrawString("FIRST NAME, MIDDLE INITIAL & LAST NAME OF EMPLOYEE", srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 698
                sYPos = YPosOffset + 740.0
                .DrawString("TOTAL WAGES PAID", srFntA, Brush_Black, sXPos, sYPos)

                '-----------------

                For i = 1 To 8
                    sRowPos = YPosOffset + 740.0 + 25 * i
                    srFntA = New Font("Courier New", 9, FontStyle.Regular)
                    sXPos = XPosOffset + 55.0
                    .DrawString(i & "]", srFntA, Brush_Black, sXPos, sRowPos)
                    ' The row-label font is disposed inside the loop because a new one is created
                    ' on every pass.
                    srFntA.Dispose()

                    sYPos = sRowPos + 11
                    sXPos = XPosOffset + 77.0
                    ' SSN underlines at 77, 138 and 177 match the 3/2/4 digit split that the data
                    ' layer draws at the same X positions.
                    .DrawLine(pnNormal, sXPos, sYPos, sXPos + 47.0, sYPos)

                    sXPos = XPosOffset + 138.0
                    .DrawLine(pnNormal, sXPos, sYPos, sXPos + 25.0, sYPos)

                    sXPos = XPosOffset + 177.0
                    .DrawLine(pnNormal, sXPos, sYPos, sXPos + 59.0, sYPos)

                    '-----------------------------

                    sYPos = sRowPos + 11
                    sXPos = XPosOffset + 263.0
                    ' Name underlines at 263, 435 and 467 hold the first name, the middle initial
                    ' and the last name.
                    .DrawLine(pnNormal, sXPos, sYPos, sXPos + 159.0, sYPos)

                    sXPos = XPosOffset + 435.0
                    .DrawLine(pnNormal, sXPos, sYPos, sXPos + 18.0, sYPos)

                    sXPos = XPosOffset + 467.0
                    .DrawLine(pnNormal, sXPos, sYPos, sXPos + 202.0, sYPos)

                    srFntA = New Font("Courier New", 11, FontStyle.Bold)
                    sXPos = XPosOffset + 676.0
                    ' The grid's money column is 14–24 units left of the Part A column. Employee
                    ' wages are therefore right-aligned to 777 and 807 instead of 792 and 822.
                    .DrawString("$", srFntA, Brush_Black, sXPos, sRowPos - 2)
                    srFntA.Dispose()

                    sXPos = XPosOffset + 700.0
                    .DrawLine(pnNormal, sXPos, sRowPos + 11, sXPos + 122.0, sRowPos + 11)

                    srFntA = New Font("Courier New", 16, FontStyle.Bold)
                    sXPos = XPosOffset + 772.0
                    .DrawString(".", srFntA, Brush_Black, sXPos, sRowPos - 7)
                    srFntA.Dispose()
                Next i

                '-------------------------------------------------------------

                srFntA = New Font("Courier New", 8.6, FontStyle.Regular)
                sXPos = XPosOffset + 47.0
                sYPos = YPosOffset + 964
                ' "PAGE ONE OF ____ PAGE(S)": the data layer right-aligns the LastPage value to
                ' XPos+195, close to the end of the 52-unit underline that starts at 140.
                .DrawString("PAGE ONE OF", srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 140.0
                sYPos = YPosOffset + 977.0
                .DrawLine(pnNormal, sXPos, sYPos, sXPos + 52.0, sYPos)

                sXPos = XPosOffset + 197.0
                sYPos = YPosOffset + 964
                .DrawString("PAGE(S)", srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 273.0
                sYPos = YPosOffset + 964
                ' Caption for the total employee count. The count is right-aligned to XPos+439 on
                ' the underline from 386 to 437.
                .DrawString("TOTAL NO. OF EMPLOYEES", srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 273.0
                sYPos = YPosOffset + 976
                .DrawString("ON THIS REPORT", srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 386.0
                sYPos = YPosOffset + 989.0
                .DrawLine(pnNormal, sXPos, sYPos, sXPos + 51, sYPos)

                sXPos = XPosOffset + 495.0
                sYPos = YPosOffset + 964
                ' The page total shares the grid's money column: "$" at 676, underline from 700 to
                ' 822, point at 772.
                .DrawString("TOTAL WAGES FOR THIS PAGE", srFntA, Brush_Black, sXPos, sYPos)

                srFntA = New Font("Courier New", 11, FontStyle.Bold)
                sXPos = XPosOffset + 676.0
                sYPos = YPosOffset + 961
                .DrawString("$", srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 700.0
                sYPos = YPosOffset + 975.0
                .DrawLine(pnNormal, sXPos, sYPos, sXPos + 122.0, sYPos)

                srFntA = New Font("Courier New", 16, FontStyle.Bold)
                sXPos = XPosOffset + 772.0
                sYPos = YPosOffset + 957.0
                .DrawString(".", srFntA, Brush_Black, sXPos, sYPos)

                '------------------------------------------------------------------------------

                srFntA = New Font("Courier New", 8.6, FontStyle.Regular)
                ' The certification text is built from two pieces and drawn over two lines. The
                ' second line starts at Y 1001, 12 units below the first.
                ssQtrEnd = "I HEREBY CERTIFY THIS REPORT IS TRUE AND CORRECT AND NO PARTS OF THE CONTRIBUTION"
                ssQtrEnd &= " HAVE OR WILL BE BORNE"
                sXPos = XPosOffset + 47.0
                sYPos = YPosOffset + 989.0
                .DrawString(ssQtrEnd, srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 47.0
                sYPos = YPosOffset + 1001.0
                .DrawString("BY ANY EMPLOYEE.", srFntA, Brush_Black, sXPos, sYPos)

                '---------------------------------------------

                srFntA = New Font("Courier New", 8.6, FontStyle.Bold)
                sXPos = XPosOffset + 54
                sYPos = YPosOffset + 1022
                ' Captions for the signature row. The data layer fills title, date and telephone
                ' at X 369, 561 and 721. The signature line stays blank.
                .DrawString("SIGNATURE", srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 324
                sYPos = YPosOffset + 1022
                .DrawString("TITLE", srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 519
                sYPos = YPosOffset + 1022
                .DrawString("DATE", srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 641
                sYPos = YPosOffset + 1022
                .DrawString("TELEPHONE", srFntA, Brush_Black, sXPos, sYPos)

                '-------------------------------------------------------------

                sXPos = XPosOffset + 131.0
                sYPos = YPosOffset + 1034.0
                .DrawLine(pnNormal, sXPos, sYPos, sXPos + 189, sYPos)

                sXPos = XPosOffset + 366.0
                sYPos = YPosOffset + 1034.0
                .DrawLine(pnNormal, sXPos, sYPos, sXPos + 149, sYPos)

                sXPos = XPosOffset + 558.0
                sYPos = YPosOffset + 1034.0
                .DrawLine(pnNormal, sXPos, sYPos, sXPos + 79, sYPos)

                sXPos = XPosOffset + 717.0
                sYPos = YPosOffset + 1034.0
                .DrawLine(pnNormal, sXPos, sYPos, sXPos + 109, sYPos)

                srFntA = New Font("Courier New", 9.6, FontStyle.Bold)
                ssQtrEnd = "RETURN WITH REMITTANCE PRIOR TO "
                sXPos = XPosOffset + 256.0
                sYPos = YPosOffset + 1041.0
                ' The trailing space leaves room for the due date, which the second layer draws at
                ' XPos+522, Y 1040, in the shared date format.
                .DrawString(ssQtrEnd, srFntA, Brush_Black, sXPos, sYPos)

                srFntA = New Font("Courier New", 11.5, FontStyle.Bold)
                ssQtrEnd = "MAINTAIN COPY FOR YOUR RECORDS"
                sXPos = XPosOffset + 275.0
                sYPos = YPosOffset + 1070.0
                .DrawString(ssQtrEnd, srFntA, Brush_Black, sXPos, sYPos)

                srFntA = New Font("Courier New", 6.5, FontStyle.Bold)

                sXPos = XPosOffset + 744
                sYPos = YPosOffset + 1054
                ' Form number and revision, printed small at the lower right.
                .DrawString("DWS-ARK-209B", srFntA, Brush_Black, sXPos, sYPos)
                sXPos = XPosOffset + 748
                sYPos = YPosOffset + 1064
                .DrawString("(REV. 06-06)", srFntA, Brush_Black, sXPos, sYPos)

                '--------
                sXPos = XPosOffset + 12
                sYPos = YPosOffset + 904
                ' With a −90° rotation, a point (x, y) in the rotated space lands at (y, −x)
                ' relative to the transform in effect. Drawing at (−YPosOffset−910, XPosOffset+28)
                ' therefore puts the text at (XPosOffset+28, YPosOffset+910), reading bottom to
                ' top along the left edge. The +90° rotation after it restores the orientation for
                ' everything drawn later.
                .RotateTransform(-90)

                srFntA = New Font("Courier New", 9.6, FontStyle.Bold)

                .DrawString("ATTACH CHECK HERE", srFntA, Brush_Black, -YPosOffset - 910, XPosOffset + 28)
                .RotateTransform(90.0!)
                '--------

            End If

            '------------------------------------------------------------------------------
            '------------------------------------------------------------------------------
            '------------------------------------------------------------------------------
            '------------------------------------------------------------------------------
            '------------------------------------------------------------------------------
            '------------------------------------------------------------------------------

            If mudt_PrArgs.IsDisplayed Or m_Barcode Then

                '----- BARCODE 
                ssAccountNo = mudt_PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
                ' Spaces and hyphens are removed only for the validity test. The header column
                ' later prints the unmodified account text from the same element.
                ssAccountNo = ssAccountNo.Replace(" ", "")
                ssAccountNo = ssAccountNo.Replace("-", "")

                ' The barcode is drawn only when the cleaned account number is exactly 9
                ' characters and IsNumeric accepts it. For example, "12-3456789" becomes
                ' "123456789" and passes, while an 8-digit value gets the warning box instead.
                ' Because of And, both tests are always evaluated.
                If ssAccountNo.Length = 9 And IsNumeric(ssAccountNo) Then

                    srFntA = New Font("Courier New", 8, FontStyle.Regular)

                    ' The payload is the company BarCode text followed by "1", the cover sheet's
                    ' page number. Continuation sheets append their own page number, so page
                    ' barcodes differ only in that suffix.
                    ssAccountNo = mudt_PrArgs.RpXML.SelectSingleNode("//Company/BarCode").InnerText & "1"

                    sXPos = XPosOffset + 67.0
                    sYPos = YPosOffset + 38.0
                    ' The readable copy of the payload is wrapped in asterisks, the usual Code 39
                    ' start/stop characters, and printed just above the bars.
                    .DrawString("*" & ssAccountNo & "*", srFntA, Brush_Black, sXPos, sYPos)


                    sXPos = XPosOffset + 64.0
                    sYPos = YPosOffset + 52.0

                    ' The library's shared licensing properties are set before the instance is
                    ' created. The continuation sheet repeats the same assignments before creating
                    ' its own instance.
                    BarcodeProfessional.LicenseOwner = "Jordan Example"
                    BarcodeProfessional.LicenseKey = m_LICENSE_BARCODEPRO_RENBETIX

                    Barcode = New BarcodeProfessional

                    ' Code 39 Extended is used without a check digit and without the library's own
                    ' text line, because the readable text is drawn separately above and below.
                    ' Bars are 1 narrow unit with a 2:1 wide ratio, 46 high, with a quiet zone of
                    ' 5. DrawOnCanvas draws at the shifted origin with a factor of 1.06.
                    With Barcode
                        .Text = ""
                        .Code = ssAccountNo
                        .Symbology = Neodynamic.WinControls.BarcodeProfessional.Symbology.Code39Extended
                        .DisplayCode = False
                        .BarRatio = 2
                        .BarWidth = 1
                        .QuietZoneWidth = 5.0
                        .BarHeight = 46
                        .AddChecksum = False
                        .AutoSize = True

                        .DrawOnCanvas(mudt_PrArgs.Graphics, New PointF(sXPos, sYPos), 1.06)

                    End With
                    ' The barcode object is disposed as soon as it has drawn on the page's
                    ' Graphics. Only the drawn bars remain.
                    Barcode.Dispose()

                    srFntA = New Font("Courier New", 8, FontStyle.Regular)

                    ' The description line below the bars takes the same "1" suffix, so it matches
                    ' the encoded payload for this page.
                    ssAccountNo = mudt_PrArgs.RpXML.SelectSingleNode("//Company/BarCodeDesc").InnerText & "1"

                    sXPos = XPosOffset + 67
                    sYPos = YPosOffset + 107
                    .DrawString(ssAccountNo, srFntA, Brush_Black, sXPos, sYPos)

                Else

                    ' When validation fails, a 750×74 box with a do-not-file warning takes the
                    ' barcode's place. The header, the values and the wage data are still drawn.
                    sXPos = XPosOffset + 64
                    sYPos = YPosOffset + 35
                    .DrawRectangle(Pen_Black, sXPos, sYPos, 750, 74.0F)


                    srFntA = New Font("Courier New", 10, FontStyle.Bold)
                    sXPos = XPosOffset + 273
                    sYPos = YPosOffset + 40
                    .DrawString("--- WARNING: DO NOT FILE THIS FORM ---", srFntA, Brush_Black, sXPos, sYPos)

                    srFntA = New Font("Courier New", 10, FontStyle.Regular)
                    ssQtrEnd = "RenbeTix Payroll has detected that the State UI Account # entered in the Company "
                    sXPos = XPosOffset + 67
                    sYPos = YPosOffset + 57
                    .DrawString(ssQtrEnd, srFntA, Brush_Black, sXPos, sYPos)

                    ssQtrEnd = "Setup does not match Arkansas Department of Workforce Services specifications. "
                    sXPos = XPosOffset + 67
                    sYPos = YPosOffset + 71
                    .DrawString(ssQtrEnd, srFntA, Brush_Black, sXPos, sYPos)

                    ssQtrEnd = "The scannable barcode required for the generation of this form cannot be completed."
                    sXPos = XPosOffset + 67
                    sYPos = YPosOffset + 85
                    .DrawString(ssQtrEnd, srFntA, Brush_Black, sXPos, sYPos)

                End If

                sRowPos = .MeasureString("X", BodyFont).Height

                '----------
                sXPos = XPos + 118
                sYPos = YPos + 208

                ' The employer name and every address line are upper-cased before drawing.
                ssQtrEnd = mudt_PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
                .DrawString(ssQtrEnd, BodyFont, Brush_Black, sXPos, sYPos)

                ' Address lines come from a cPrAddress built on the Company node. Line i is drawn
                ' at 218 + height·(i+1), one line below the name's 208, and every entry up to the
                ' array's upper bound is drawn.
                Address = New cPrAddress(mudt_PrArgs.RpXML.SelectSingleNode("//Company"))
                For i = 0 To Address.Lines.GetUpperBound(0)
                    sXPos = XPos + 118
                    sYPos = YPos + 218 + sRowPos + i * sRowPos
                    .DrawString(Address.Lines(i).ToUpper, BodyFont, Brush_Black, sXPos, sYPos)
                Next i

                sXPos = XPos + 687
                ' The account number is printed as entered, with any spaces or hyphens, even
                ' though validation used a stripped copy.
                ssQtrEnd = mudt_PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
                sYPos = YPos + 216
                .DrawString(ssQtrEnd, BodyFont, Brush_Black, sXPos, sYPos)

                ' The quarter-end and due dates are printed as MM/dd/yy in the same column as the
                ' account number and FEIN.
                ssQtrEnd = Format(CDate(mudt_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText), "MM/dd/yy")
                sYPos = YPos + 232
                .DrawString(ssQtrEnd, BodyFont, Brush_Black, sXPos, sYPos)

                ssQtrEnd = mudt_PrArgs.RpXML.SelectSingleNode("//Company/FEIN").InnerText
                sYPos = YPos + 251
                .DrawString(ssQtrEnd, BodyFont, Brush_Black, sXPos, sYPos)

                ssQtrEnd = Format(CDate(mudt_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText), "MM/dd/yy")
                sYPos = YPos + 267
                .DrawString(ssQtrEnd, BodyFont, Brush_Black, sXPos, sYPos)

                ' line 3
                ssQtrEnd = Format(CDec(mudt_PrArgs.RpXML.SelectSingleNode("//UIData/UI_Wagebase").InnerText), "$#,##0.00")
                ' The wage base is parsed with CDec and formatted "$#,##0.00", so 10000 prints as
                ' $10,000.00 in the blank after "Wages in excess of".
                sXPos = XPos + 221
                sYPos = YPos + 379
                .DrawString(ssQtrEnd, BodyFont, Brush_Black, sXPos, sYPos)

                ' line 5
                ssQtrEnd = mudt_PrArgs.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText & "%"
                ' The rate text is printed as stored with a percent sign appended. It is not
                ' parsed for item 5.
                sXPos = XPos + 777
                sYPos = YPos + 423
                .DrawString(ssQtrEnd, BodyFont, Brush_Black, sXPos, sYPos)

                ' line 6
                ssQtrEnd = mudt_PrArgs.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText

                ' Converts the percent into a decimal multiplier for item 6. A rate of 3.2 becomes
                ' 0.032 and prints ".032", because "#.000#" drops the zero integer digit and keeps
                ' three to four decimals. A rate of 2.75 prints ".0275", and a rate of 1 prints
                ' ".010". The round trip through CStr and CDec uses the current culture.
                ssQtrEnd = CStr(CDec(ssQtrEnd) * 0.01)
                ssQtrEnd = Format(CDec(ssQtrEnd), "#.000#")

                sXPos = XPos + 488
                sYPos = YPos + 451.0
                .DrawString(ssQtrEnd, BodyFont, Brush_Black, sXPos, sYPos)

                ' due date
                ssQtrEnd = Format(CDate(mudt_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText), m_PingDateFormat)
                ' Due date in the shared date format, completing "RETURN WITH REMITTANCE PRIOR TO"
                ' at the foot of the sheet.
                sXPos = XPos + 522
                sYPos = YPos + 1040
                .DrawString(ssQtrEnd, BodyFont, Brush_Black, sXPos, sYPos)

            End If

            '------------------------------------------------------------------------------

            If mudt_PrArgs.IsDisplayed Or m_Data Then

                '-----------------------------------------------------------------
                'line 1
                sYPos = YPos + 334

                ' Each count is right-aligned by subtracting its measured width from the column's
                ' right edge. A count "12" measuring 14 wide is drawn at XPos+609, ending at 623.
                ssQtrEnd = mudt_PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText
                sXPos = XPos + 623 - .MeasureString(ssQtrEnd, BodyFont).Width
                .DrawString(ssQtrEnd, BodyFont, Brush_Black, sXPos, sYPos)

                ssQtrEnd = mudt_PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText
                sXPos = XPos + 731 - .MeasureString(ssQtrEnd, BodyFont).Width
                .DrawString(ssQtrEnd, BodyFont, Brush_Black, sXPos, sYPos)

                ssQtrEnd = mudt_PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText
                sXPos = XPos + 832 - .MeasureString(ssQtrEnd, BodyFont).Width
                .DrawString(ssQtrEnd, BodyFont, Brush_Black, sXPos, sYPos)

                '-----------------------------------------------------------------
                'line 2
                ssQtrEnd = mudt_PrArgs.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText.Replace(".", "")
                ' The money split assumes exactly two digits after the decimal point. For
                ' "15234.50", removing the point gives "1523450", which is drawn as "15234"
                ' right-aligned to 792 and "50" right-aligned to 822, around the printed point.
                ' Text shorter than two characters makes Substring throw
                ' ArgumentOutOfRangeException.
                ssAccountMidle = ssQtrEnd.Substring(0, ssQtrEnd.Length - 2)
                ssAccountLast = ssQtrEnd.Substring(ssQtrEnd.Length - 2, 2)

                sYPos = YPos + 354
                sXPos = XPos + 792 - .MeasureString(ssAccountMidle, BodyFont).Width
                .DrawString(ssAccountMidle, BodyFont, Brush_Black, sXPos, sYPos)

                sXPos = XPos + 822 - .MeasureString(ssAccountLast, BodyFont).Width
                .DrawString(ssAccountLast, BodyFont, Brush_Black, sXPos, sYPos)

                '-----------------------------------------------------------------
                'line 3
                ssQtrEnd = mudt_PrArgs.RpXML.SelectSingleNode("//UIData/UI_ExcessWages").InnerText.Replace(".", "")
                ' The item 3 excess wages go inside the angle brackets the template drew, using
                ' the same dollar/cent split and right edges.
                ssAccountMidle = ssQtrEnd.Substring(0, ssQtrEnd.Length - 2)
                ssAccountLast = ssQtrEnd.Substring(ssQtrEnd.Length - 2, 2)

                sYPos = YPos + 377
                sXPos = XPos + 792 - .MeasureString(ssAccountMidle, BodyFont).Width
                .DrawString(ssAccountMidle, BodyFont, Brush_Black, sXPos, sYPos)

                sXPos = XPos + 822 - .MeasureString(ssAccountLast, BodyFont).Width
                .DrawString(ssAccountLast, BodyFont, Brush_Black, sXPos, sYPos)

                '-----------------------------------------------------------------
                'line 4
                ssQtrEnd = mudt_PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText.Replace(".", "")
                ' Item 4, taxable wages. The value is printed as supplied and is not recomputed
                ' from items 2 and 3 here.
                ssAccountMidle = ssQtrEnd.Substring(0, ssQtrEnd.Length - 2)
                ssAccountLast = ssQtrEnd.Substring(ssQtrEnd.Length - 2, 2)

                sYPos = YPos + 402
                sXPos = XPos + 792 - .MeasureString(ssAccountMidle, BodyFont).Width
                .DrawString(ssAccountMidle, BodyFont, Brush_Black, sXPos, sYPos)

                sXPos = XPos + 822 - .MeasureString(ssAccountLast, BodyFont).Width
                .DrawString(ssAccountLast, BodyFont, Brush_Black, sXPos, sYPos)

                '-----------------------------------------------------------------
                'line 6
                ssQtrEnd = mudt_PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText.Replace(".", "")
                ' Item 6, the contribution due, printed as supplied. No amount is printed for item
                ' 5, which shows only the rate.
                ssAccountMidle = ssQtrEnd.Substring(0, ssQtrEnd.Length - 2)
                ssAccountLast = ssQtrEnd.Substring(ssQtrEnd.Length - 2, 2)

                sYPos = YPos + 449
                sXPos = XPos + 792 - .MeasureString(ssAccountMidle, BodyFont).Width
                .DrawString(ssAccountMidle, BodyFont, Brush_Black, sXPos, sYPos)

                sXPos = XPos + 822 - .MeasureString(ssAccountLast, BodyFont).Width
                .DrawString(ssAccountLast, BodyFont, Brush_Black, sXPos, sYPos)

                '-----------------------------------------------------------------
                'line 7
                ssQtrEnd = mudt_PrArgs.RpXML.SelectSingleNode("//UIData/UI_PriorAmountDue").InnerText.Replace(".", "")
                ' Item 7, amount due from previous quarters.
                ssAccountMidle = ssQtrEnd.Substring(0, ssQtrEnd.Length - 2)
                ssAccountLast = ssQtrEnd.Substring(ssQtrEnd.Length - 2, 2)

                sYPos = YPos + 468
                sXPos = XPos + 792 - .MeasureString(ssAccountMidle, BodyFont).Width
                .DrawString(ssAccountMidle, BodyFont, Brush_Black, sXPos, sYPos)

                sXPos = XPos + 822 - .MeasureString(ssAccountLast, BodyFont).Width
                .DrawString(ssAccountLast, BodyFont, Brush_Black, sXPos, sYPos)

                '-----------------------------------------------------------------
                'line 8
                ssQtrEnd = mudt_PrArgs.RpXML.SelectSingleNode("//UIData/UI_Credit").InnerText.Replace(".", "")
                ' Item 8, the prior-quarter credit, printed without a sign in the same dollar/cent
                ' layout.
                ssAccountMidle = ssQtrEnd.Substring(0, ssQtrEnd.Length - 2)
                ssAccountLast = ssQtrEnd.Substring(ssQtrEnd.Length - 2, 2)

                sYPos = YPos + 486
                sXPos = XPos + 792 - .MeasureString(ssAccountMidle, BodyFont).Width
                .DrawString(ssAccountMidle, BodyFont, Brush_Black, sXPos, sYPos)

                sXPos = XPos + 822 - .MeasureString(ssAccountLast, BodyFont).Width
                .DrawString(ssAccountLast, BodyFont, Brush_Black, sXPos, sYPos)

                '-----------------------------------------------------------------
                'line 9
                ssQtrEnd = mudt_PrArgs.RpXML.SelectSingleNode("//UIData/UI_Interest").InnerText.Replace(".", "")
                ' Item 9, interest, printed as supplied.
                ssAccountMidle = ssQtrEnd.Substring(0, ssQtrEnd.Length - 2)
                ssAccountLast = ssQtrEnd.Substring(ssQtrEnd.Length - 2, 2)

                sYPos = YPos + 508
                sXPos = XPos + 792 - .MeasureString(ssAccountMidle, BodyFont).Width
                .DrawString(ssAccountMidle, BodyFont, Brush_Black, sXPos, sYPos)

                sXPos = XPos + 822 - .MeasureString(ssAccountLast, BodyFont).Width
                .DrawString(ssAccountLast, BodyFont, Brush_Black, sXPos, sYPos)

                '-----------------------------------------------------------------
                'line 10
                ssQtrEnd = mudt_PrArgs.RpXML.SelectSingleNode("//UIData/UI_Penalty").InnerText.Replace(".", "")
                ' Item 10, penalty.
                ssAccountMidle = ssQtrEnd.Substring(0, ssQtrEnd.Length - 2)
                ssAccountLast = ssQtrEnd.Substring(ssQtrEnd.Length - 2, 2)

                sYPos = YPos + 531
                sXPos = XPos + 792 - .MeasureString(ssAccountMidle, BodyFont).Width
                .DrawString(ssAccountMidle, BodyFont, Brush_Black, sXPos, sYPos)

                sXPos = XPos + 822 - .MeasureString(ssAccountLast, BodyFont).Width
                .DrawString(ssAccountLast, BodyFont, Brush_Black, sXPos, sYPos)

                '-----------------------------------------------------------------
                'line 11
                ssQtrEnd = mudt_PrArgs.RpXML.SelectSingleNode("//UIData/UI_AmountDue").InnerText.Replace(".", "")
                ' Item 11, total amount due.
                ssAccountMidle = ssQtrEnd.Substring(0, ssQtrEnd.Length - 2)
                ssAccountLast = ssQtrEnd.Substring(ssQtrEnd.Length - 2, 2)

                sYPos = YPos + 555
                sXPos = XPos + 792 - .MeasureString(ssAccountMidle, BodyFont).Width
                .DrawString(ssAccountMidle, BodyFont, Brush_Black, sXPos, sYPos)

                sXPos = XPos + 822 - .MeasureString(ssAccountLast, BodyFont).Width
                .DrawString(ssAccountLast, BodyFont, Brush_Black, sXPos, sYPos)

                '-----------------------------------------------------------------
                'line 12
                ssQtrEnd = mudt_PrArgs.RpXML.SelectSingleNode("//UIData/UI_Remittance").InnerText.Replace(".", "")
                ' Item 12, the remittance amount. It is the last Part A row and sits at Y 578,
                ' above the cashier's box.
                ssAccountMidle = ssQtrEnd.Substring(0, ssQtrEnd.Length - 2)
                ssAccountLast = ssQtrEnd.Substring(ssQtrEnd.Length - 2, 2)

                sYPos = YPos + 578
                sXPos = XPos + 792 - .MeasureString(ssAccountMidle, BodyFont).Width
                .DrawString(ssAccountMidle, BodyFont, Brush_Black, sXPos, sYPos)

                sXPos = XPos + 822 - .MeasureString(ssAccountLast, BodyFont).Width
                .DrawString(ssAccountLast, BodyFont, Brush_Black, sXPos, sYPos)

                '-----------------------------------------------------------------
                '-----------------------------------------------------------------
                'Employee
                i = 0
                ' One row is drawn for each Employee child of this Page node, in document order. i
                ' counts from 0, so the first employee is at YPos+757 and each later one 25 lower,
                ' matching the template's eight rows.
                For Each Emp In au_Page.SelectNodes("Employee")
                    sYPos = YPos + 757 + 25 * i

                    ' The SSN is shown only when it has exactly 9 characters after hyphens are
                    ' removed. It is split 3/2/4, so "123-45-6789" prints 123, 45 and 6789 in the
                    ' three cells. Any other length leaves the SSN cells blank, but the name and
                    ' wages are still printed.
                    ssQtrEnd = Emp.SelectSingleNode("SSAN").InnerText.Replace("-", "")
                    If ssQtrEnd <> "" And ssQtrEnd.Length = 9 Then
                        sXPos = XPos + 77.0
                        .DrawString(ssQtrEnd.Substring(0, 3), BodyFont, Brush_Black, sXPos, sYPos)

                        sXPos = XPos + 138.0
                        .DrawString(ssQtrEnd.Substring(3, 2), BodyFont, Brush_Black, sXPos, sYPos)

                        sXPos = XPos + 177.0
                        .DrawString(ssQtrEnd.Substring(5, 4), BodyFont, Brush_Black, sXPos, sYPos)
                    End If

                    sXPos = XPos + 263.0
                    ' Names are upper-cased. First and last names are printed whole at 263 and
                    ' 467.
                    ssQtrEnd = Emp.SelectSingleNode("FirstName").InnerText.ToUpper
                    .DrawString(ssQtrEnd, BodyFont, Brush_Black, sXPos, sYPos)

                    sXPos = XPos + 435.0
                    ssQtrEnd = Emp.SelectSingleNode("MiddleName").InnerText.ToUpper
                    ' Only the first letter of the middle name is kept. An empty middle name
                    ' prints an empty string.
                    If ssQtrEnd.Length > 0 Then ssQtrEnd = ssQtrEnd.Substring(0, 1)
                    .DrawString(ssQtrEnd, BodyFont, Brush_Black, sXPos, sYPos)

                    sXPos = XPos + 467.0
                    ssQtrEnd = Emp.SelectSingleNode("LastName").InnerText.ToUpper
                    .DrawString(ssQtrEnd, BodyFont, Brush_Black, sXPos, sYPos)

                    '-- Total Wages -----
                    ssQtrEnd = Emp.SelectSingleNode("UIWages").InnerText.Replace(".", "")
                    ' Employee wages use the same two-decimal split, right-aligned to 777 and 807
                    ' around the grid's decimal point at 772.
                    ssAccountMidle = ssQtrEnd.Substring(0, ssQtrEnd.Length - 2)
                    ssAccountLast = ssQtrEnd.Substring(ssQtrEnd.Length - 2, 2)

                    sXPos = XPos + 777 - .MeasureString(ssAccountMidle, BodyFont).Width
                    .DrawString(ssAccountMidle, BodyFont, Brush_Black, sXPos, sYPos)

                    sXPos = XPos + 807 - .MeasureString(ssAccountLast, BodyFont).Width
                    .DrawString(ssAccountLast, BodyFont, Brush_Black, sXPos, sYPos)

                    i = i + 1
                Next
                '-----------------------------------------------------------------

                ssQtrEnd = mudt_PrArgs.RpXML.SelectSingleNode("//WageList/LastPage").InnerText
                ' The LastPage value fills the "PAGE ONE OF" blank, and the Employees total fills
                ' the total-employees blank. Both are right-aligned by their measured width.
                sXPos = XPos + 195 - .MeasureString(ssQtrEnd, BodyFont).Width
                sYPos = YPos + 960
                .DrawString(ssQtrEnd, BodyFont, Brush_Black, sXPos, sYPos)

                ssQtrEnd = mudt_PrArgs.RpXML.SelectSingleNode("//WageList/Employees").InnerText
                sXPos = XPos + 439 - .MeasureString(ssQtrEnd, BodyFont).Width
                sYPos = YPos + 974
                .DrawString(ssQtrEnd, BodyFont, Brush_Black, sXPos, sYPos)

                'Total Wages This Page
                ssQtrEnd = au_Page.SelectSingleNode("UIWages").InnerText.Replace(".", "")
                ' The page total comes from the UIWages child of this Page node, not from adding
                ' up the employee rows drawn above.
                ssAccountMidle = ssQtrEnd.Substring(0, ssQtrEnd.Length - 2)
                ssAccountLast = ssQtrEnd.Substring(ssQtrEnd.Length - 2, 2)

                sYPos = YPos + 957
                sXPos = XPos + 777 - .MeasureString(ssAccountMidle, BodyFont).Width
                .DrawString(ssAccountMidle, BodyFont, Brush_Black, sXPos, sYPos)

                sXPos = XPos + 807 - .MeasureString(ssAccountLast, BodyFont).Width
                .DrawString(ssAccountLast, BodyFont, Brush_Black, sXPos, sYPos)

                '-----------------------------------------------------------------

                '-----------------------------------------------------------------

                ssQtrEnd = mudt_PrArgs.RpXML.SelectSingleNode("//Signatory/Title").InnerText
                ' The signatory's title and telephone are read from the report. The date field
                ' always shows the computer's current date, not any date from the report.
                sXPos = XPos + 369
                sYPos = YPos + 1016
                .DrawString(ssQtrEnd, BodyFont, Brush_Black, sXPos, sYPos)

                ssQtrEnd = Format(Today, "MM/dd/yy")
                sXPos = XPos + 561
                sYPos = YPos + 1016
                .DrawString(ssQtrEnd, BodyFont, Brush_Black, sXPos, sYPos)

                ssQtrEnd = mudt_PrArgs.RpXML.SelectSingleNode("//Signatory/Telephone").InnerText
                sXPos = XPos + 721
                sYPos = YPos + 1016
                .DrawString(ssQtrEnd, BodyFont, Brush_Black, sXPos, sYPos)

            End If

        End With

        ' These are the only objects the method disposes on the normal path, and they match the
        ' ones the early-return branch disposes.
        pnNormal.Dispose()
        pnStrk2.Dispose()
        dsh1.Dispose()
        achFillColor.Dispose()

    End Sub

    ''' <summary>
    ''' Draws a 209C continuation sheet for any page after the first. It has the same three layers
    ''' as the cover sheet: a 25-row employee grid, the employer header with "Page x of y", and a
    ''' per-page barcode whose payload ends with the page number.
    ''' </summary>
    Friend Sub PrintDataSheet(ByVal au_Page As Xml.XmlNode)

        Dim sXPos As Single
        Dim sYPos As Single
        Dim sRowPos As Single
        Dim i As Integer
        Dim srFntA As Font
        Dim pnNormal As Pen

        ' Here the 2-wide pen is used only for the two margin bars. All grid lines use the
        ' inherited Pen_Black, which this method does not dispose.
        pnNormal = New Pen(Color.Black, 2)

        ' Applies the same 17/35 origin shift as the cover sheet, so the two sheet types share one
        ' coordinate convention.
        XPosOffset -= 17
        YPosOffset -= 35
        XPos -= 17
        YPos -= 35

        With mudt_PrArgs.Graphics

            ' Same no-permission path as the cover sheet. The single pen is disposed before the
            ' early Return.
            If Not DoPrintCurrent Then
                sYPos = Header("", "", "None")
                sXPos = XPos
                NoPermission(sXPos, sYPos)
                pnNormal.Dispose()
                Return
            End If

            '---------------------------------------------------

            If mudt_PrArgs.IsDisplayed Or m_CoverSheet Then

                srFntA = New Font("Courier New", 11.5, FontStyle.Bold)
                sXPos = XPosOffset + 275.0
                sYPos = YPosOffset + 165.0
                ' Continuation title at Y 165, with the header captions below it at Y 209–243.
                .DrawString("CONTINUATION SHEET FOR FORM 209B", srFntA, Brush_Black, sXPos, sYPos)

                '-------------------------

                srFntA = New Font("Courier New", 8.6, FontStyle.Regular)
                sXPos = XPosOffset + 228.0
                sYPos = YPosOffset + 209.0
                ' Captions for the header values. The second layer writes the account at XPos+337
                ' and the quarter end at 694 (Y 207), then the employer name at 317 (Y 225) and
                ' the town line at 317 (Y 241).
                .DrawString("DWS ID Number", srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 534.0
                .DrawString("Quarter End Date", srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 228.0
                sYPos = YPosOffset + 225.0
                .DrawString("Employer", srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 228.0
                sYPos = YPosOffset + 243.0
                .DrawString("Town", srFntA, Brush_Black, sXPos, sYPos)

                '-------------------------

                sXPos = XPosOffset + 654.0
                sYPos = YPosOffset + 243.0
                ' "Page __ of __": the data layer writes the current page at XPos+694 and LastPage
                ' at 764, both at Y 241.
                .DrawString("Page", srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 738.0
                sYPos = YPosOffset + 243.0
                .DrawString("of", srFntA, Brush_Black, sXPos, sYPos)

                '-------------------------

                sXPos = XPosOffset + 334.0
                sYPos = YPosOffset + 223.0
                .DrawLine(Pen_Black, sXPos, sYPos, sXPos + 171.0, sYPos)

                sXPos = XPosOffset + 665.0
                .DrawLine(Pen_Black, sXPos, sYPos, sXPos + 133.0, sYPos)

                '-------------------------

                sXPos = XPosOffset + 298.0
                sYPos = YPosOffset + 240.0
                .DrawLine(Pen_Black, sXPos, sYPos, sXPos + 366.0, sYPos)

                sYPos = YPosOffset + 256.0
                .DrawLine(Pen_Black, sXPos, sYPos, sXPos + 210.0, sYPos)

                sXPos = XPosOffset + 694.0
                .DrawLine(Pen_Black, sXPos, sYPos, sXPos + 37, sYPos)

                sXPos = XPosOffset + 762.0
                .DrawLine(Pen_Black, sXPos, sYPos, sXPos + 37, sYPos)

                '-------------------------

                sXPos = XPosOffset + 40
                sYPos = YPosOffset + 226
                ' Two heavy 39-unit bars, 37 units apart, at the left margin, drawn with the
                ' 2-wide pen.
                .DrawLine(pnNormal, sXPos, sYPos, sXPos + 39.0, sYPos)

                sYPos = YPosOffset + 263
                .DrawLine(pnNormal, sXPos, sYPos, sXPos + 39.0, sYPos)

                '-------------------------

                sXPos = XPosOffset + 89.0
                sYPos = YPosOffset + 285.0
                .DrawString("SOCIAL SECURITY NO.", srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 255.0
                .DrawString("FIRST NAME, MIDDLE INITIAL AND LAST NAME OF EMPLOYEE", srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 674.0
                .DrawString("TOTAL WAGES PAID", srFntA, Brush_Black, sXPos, sYPos)

                '-----------------

                For i = 1 To 25

                    ' 25 grid rows at a pitch of 24.8, converted with CSng. Row 1 is at
                    ' YPosOffset+313.8 and row 25 at 909, with underlines 14 lower. Employee data
                    ' uses YPos+308+24.8·i with i counted from 0, so the data lines up with these
                    ' rows.
                    sRowPos = YPosOffset + 289 + CSng(24.8 * i)

                    srFntA = New Font("Courier New", 9, FontStyle.Regular)

                    ' Two-digit row numbers start 7 units further left, at 52 instead of 59, so
                    ' the "]" of rows 9 and 10 stays roughly in line.
                    If i < 10 Then
                        sXPos = XPosOffset + 59.0
                        .DrawString(i & "]", srFntA, Brush_Black, sXPos, sRowPos)
                    Else
                        sXPos = XPosOffset + 52.0
                        .DrawString(i & "]", srFntA, Brush_Black, sXPos, sRowPos)
                    End If
                    srFntA.Dispose()

                    sYPos = sRowPos + 14
                    sXPos = XPosOffset + 88.0
                    ' SSN underlines at 88, 138 and 173 hold the 3/2/4 digit groups drawn at 88,
                    ' 138 and 174 by the data layer.
                    .DrawLine(Pen_Black, sXPos, sYPos, sXPos + 40.0, sYPos)

                    sXPos = XPosOffset + 138.0
                    .DrawLine(Pen_Black, sXPos, sYPos, sXPos + 25.0, sYPos)

                    sXPos = XPosOffset + 173.0
                    .DrawLine(Pen_Black, sXPos, sYPos, sXPos + 59.0, sYPos)

                    '-----------------------------

                    sYPos = sRowPos + 14
                    sXPos = XPosOffset + 248.0
                    ' Name underlines at 248, 423 and 457 hold the first name, middle initial and
                    ' last name written at 247, 424 and 457.
                    .DrawLine(Pen_Black, sXPos, sYPos, sXPos + 159.0, sYPos)

                    sXPos = XPosOffset + 423.0
                    .DrawLine(Pen_Black, sXPos, sYPos, sXPos + 27.0, sYPos)

                    sXPos = XPosOffset + 457.0
                    .DrawLine(Pen_Black, sXPos, sYPos, sXPos + 189.0, sYPos)

                    ' Money column for this sheet: "$" at 653, underline from 667 to 786, and the
                    ' decimal point at 740. Dollars are right-aligned to 746 and cents to 776.
                    srFntA = New Font("Courier New", 11, FontStyle.Bold)
                    sXPos = XPosOffset + 653.0
                    .DrawString("$", srFntA, Brush_Black, sXPos, sRowPos - 5)
                    srFntA.Dispose()

                    sXPos = XPosOffset + 667.0
                    .DrawLine(Pen_Black, sXPos, sRowPos + 14, sXPos + 119.0, sRowPos + 14)

                    srFntA = New Font("Courier New", 16, FontStyle.Bold)
                    sXPos = XPosOffset + 740.0
                    .DrawString(".", srFntA, Brush_Black, sXPos, sRowPos - 11)
                    srFntA.Dispose()
                Next i

                '-------------------------

                srFntA = New Font("Courier New", 8.6, FontStyle.Regular)

                sXPos = XPosOffset + 457.0
                sYPos = YPosOffset + 983

                ' The page-total row at the foot of the grid uses the same money column as the
                ' employee rows.
                .DrawString("TOTAL WAGES FOR THIS PAGE", srFntA, Brush_Black, sXPos, sYPos)

                '-----------------------------------------------------------

                srFntA = New Font("Courier New", 11, FontStyle.Bold)

                sXPos = XPosOffset + 653.0
                sYPos = YPosOffset + 979
                .DrawString("$", srFntA, Brush_Black, sXPos, sYPos)

                sXPos = XPosOffset + 667
                sYPos = YPosOffset + 997
                .DrawLine(Pen_Black, sXPos, sYPos, sXPos + 119.0, sYPos)

                srFntA = New Font("Courier New", 16, FontStyle.Bold)
                sXPos = XPosOffset + 740
                sYPos = YPosOffset + 975
                .DrawString(".", srFntA, Brush_Black, sXPos, sYPos)

                '------------------------------------------------------------------------------

                srFntA = New Font("Courier New", 6.5, FontStyle.Bold)

                sXPos = XPosOffset + 710
                sYPos = YPosOffset + 1048
                ' Form number and revision at the lower right, 34 units further left than on the
                ' cover sheet.
                .DrawString("DWS-ARK-209C", srFntA, Brush_Black, sXPos, sYPos)
                sXPos = XPosOffset + 714
                sYPos = YPosOffset + 1060
                .DrawString("(REV. 06-06)", srFntA, Brush_Black, sXPos, sYPos)
            End If
            '------------------------------------------------------------------------------
            '------------------------------------------------------------------------------
            '------------------------------------------------------------------------------
            '------------------------------------------------------------------------------
            '------------------------------------------------------------------------------
            '------------------------------------------------------------------------------

            If mudt_PrArgs.IsDisplayed Or m_Barcode Then
                '----- BARCODE 
                Dim ssBarCode As String = mudt_PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
                ' Uses the same 9-character numeric check as the cover sheet, on a copy with
                ' spaces and hyphens removed.
                ssBarCode = ssBarCode.Replace(" ", "")
                ssBarCode = ssBarCode.Replace("-", "")

                If ssBarCode.Length = 9 And IsNumeric(ssBarCode) Then

                    srFntA = New Font("Courier New", 8, FontStyle.Regular)

                    ' The payload is the company BarCode text plus the page number. Page 3 appends
                    ' "3" and page 12 appends "12", so the payload grows by one character from
                    ' page 10 on.
                    ssBarCode = mudt_PrArgs.RpXML.SelectSingleNode("//Company/BarCode").InnerText
                    ssBarCode &= mudt_PrArgs.Page

                    sXPos = XPosOffset + 67.0
                    sYPos = YPosOffset + 38.0
                    ' The readable payload is wrapped in asterisks above the bars, placed exactly
                    ' as on the cover sheet.
                    .DrawString("*" & ssBarCode & "*", srFntA, Brush_Black, sXPos, sYPos)


                    sXPos = XPosOffset + 64.0
                    sYPos = YPosOffset + 52.0

                    ' The shared licensing properties are assigned again before this sheet's
                    ' barcode instance is created.
                    BarcodeProfessional.LicenseOwner = "Jordan Example"
                    BarcodeProfessional.LicenseKey = m_LICENSE_BARCODEPRO_RENBETIX

                    Dim Barcode As New BarcodeProfessional

                    ' The barcode settings match the cover sheet's, so pages differ only in the
                    ' encoded page suffix.
                    With Barcode
                        .Text = ""
                        .Code = ssBarCode
                        .Symbology = Neodynamic.WinControls.BarcodeProfessional.Symbology.Code39Extended
                        .DisplayCode = False
                        .BarRatio = 2
                        .BarWidth = 1
                        .QuietZoneWidth = 5.0
                        .BarHeight = 46
                        .AddChecksum = False
                        .AutoSize = True
                        .DrawOnCanvas(mudt_PrArgs.Graphics, New PointF(sXPos, sYPos), 1.06)

                    End With
                    ' The instance is disposed once it has drawn its bars.
                    Barcode.Dispose()
                    srFntA = New Font("Courier New", 8, FontStyle.Regular)

                    ' The description line carries the same page suffix as the payload.
                    ssBarCode = mudt_PrArgs.RpXML.SelectSingleNode("//Company/BarCodeDesc").InnerText
                    ssBarCode &= mudt_PrArgs.Page

                    sXPos = XPosOffset + 67
                    sYPos = YPosOffset + 107
                    .DrawString(ssBarCode, srFntA, Brush_Black, sXPos, sYPos)

                Else

                    ' Same warning box and text as the cover sheet when the account number fails
                    ' validation.
                    sXPos = XPosOffset + 64
                    sYPos = YPosOffset + 35
                    .DrawRectangle(Pen_Black, sXPos, sYPos, 750, 74.0F)

                    srFntA = New Font("Courier New", 10, FontStyle.Bold)
                    sXPos = XPosOffset + 273
                    sYPos = YPosOffset + 40
                    .DrawString("--- WARNING: DO NOT FILE THIS FORM ---", srFntA, Brush_Black, sXPos, sYPos)

                    srFntA = New Font("Courier New", 10, FontStyle.Regular)
                    Dim ssMsg As String
                    ssMsg = "RenbeTix Payroll has detected that the State UI Account # entered in the Company "
                    sXPos = XPosOffset + 67
                    sYPos = YPosOffset + 57
                    .DrawString(ssMsg, srFntA, Brush_Black, sXPos, sYPos)

                    ssMsg = "Setup does not match Arkansas Department of Workforce Services specifications. "
                    sXPos = XPosOffset + 67
                    sYPos = YPosOffset + 71
                    .DrawString(ssMsg, srFntA, Brush_Black, sXPos, sYPos)

                    ssMsg = "The scannable barcode required for the generation of this form cannot be completed."
                    sXPos = XPosOffset + 67
                    sYPos = YPosOffset + 85
                    .DrawString(ssMsg, srFntA, Brush_Black, sXPos, sYPos)
                End If

                Dim ssData As String

                ' The account is printed as entered, on the DWS ID line.
                ssData = mudt_PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
                sXPos = XPos + 337
                sYPos = YPos + 207
                .DrawString(ssData, BodyFont, Brush_Black, sXPos, sYPos)

                ' The quarter-end date is formatted MM/dd/yy. CDate throws if the text does not
                ' parse as a date.
                ssData = Format(CDate(mudt_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText), "MM/dd/yy")
                sXPos = XPos + 694
                sYPos = YPos + 207
                .DrawString(ssData, BodyFont, Brush_Black, sXPos, sYPos)

                sXPos = XPos + 317
                sYPos = YPos + 225
                ' The employer name is upper-cased on the Employer line.
                ssData = mudt_PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
                .DrawString(ssData, BodyFont, Brush_Black, sXPos, sYPos)

                ' A cPrAddress is built from the Company node for each sheet. Its Lines2 entry at
                ' index 1, upper-cased, is printed on the Town line, 16 below the employer name. A
                ' Lines2 array with fewer than two entries throws IndexOutOfRangeException.
                Dim Address As New cPrAddress(mudt_PrArgs.RpXML.SelectSingleNode("//Company"))
                sXPos = XPos + 317
                sYPos = YPos + 225 + 16
                .DrawString(Address.Lines2(1).ToUpper, BodyFont, Brush_Black, sXPos, sYPos)
            End If

            If mudt_PrArgs.IsDisplayed Or m_Data Then
                ' Option Strict Off lets the page number be assigned straight to a String. It is
                ' printed beside "Page", and LastPage follows it beside "of".
                Dim ssPageNo As String = mudt_PrArgs.Page
                sXPos = XPos + 694
                sYPos = YPos + 225 + 16
                .DrawString(ssPageNo, BodyFont, Brush_Black, sXPos, sYPos)

                ssPageNo = mudt_PrArgs.RpXML.SelectSingleNode("//WageList/LastPage").InnerText
                sXPos = XPos + 764
                sYPos = YPos + 225 + 16
                .DrawString(ssPageNo, BodyFont, Brush_Black, sXPos, sYPos)

                Dim Emp As Xml.XmlNode

                i = 0
                For Each Emp In au_Page.SelectNodes("Employee")

                    ' Row Y for employee i (from 0): for example, i = 2 gives YPos+308+49.6. Every
                    ' Employee child of the page is drawn, in order.
                    sYPos = YPos + 308 + CSng(24.8 * i)

                    ' Same SSN rule as the cover sheet: hyphens are removed and a value of exactly
                    ' 9 characters is split 3/2/4. Any other length leaves the cells blank.
                    Dim ssAccountNo As String = Emp.SelectSingleNode("SSAN").InnerText.Replace("-", "")

                    If ssAccountNo <> "" And ssAccountNo.Length = 9 Then

                        sXPos = XPos + 88.0
                        .DrawString(ssAccountNo.Substring(0, 3), BodyFont, Brush_Black, sXPos, sYPos)

                        sXPos = XPos + 138.0
                        .DrawString(ssAccountNo.Substring(3, 2), BodyFont, Brush_Black, sXPos, sYPos)

                        sXPos = XPos + 174.0
                        .DrawString(ssAccountNo.Substring(5, 4), BodyFont, Brush_Black, sXPos, sYPos)

                    End If

                    sXPos = XPos + 247.0
                    ' The first name, middle initial and last name are upper-cased. An empty
                    ' middle name prints nothing.
                    Dim ssAccountMiddle As String = Emp.SelectSingleNode("FirstName").InnerText.ToUpper
                    .DrawString(ssAccountMiddle, BodyFont, Brush_Black, sXPos, sYPos)

                    sXPos = XPos + 424.0
                    ssAccountMiddle = Emp.SelectSingleNode("MiddleName").InnerText.ToUpper
                    If ssAccountMiddle.Length > 0 Then ssAccountMiddle = ssAccountMiddle.Substring(0, 1)
                    .DrawString(ssAccountMiddle, BodyFont, Brush_Black, sXPos, sYPos)

                    sXPos = XPos + 457.0
                    ssAccountMiddle = Emp.SelectSingleNode("LastName").InnerText.ToUpper
                    .DrawString(ssAccountMiddle, BodyFont, Brush_Black, sXPos, sYPos)

                    '-- Total Wages -----
                    Dim ssAccountLast As String
                    Dim ssAccountNo1 As String
                    ' Wages are split on the assumption of two decimal digits. For "842.10",
                    ' "84210" prints "842" right-aligned to 746 and "10" right-aligned to 776.
                    ssAccountNo = Emp.SelectSingleNode("UIWages").InnerText.Replace(".", "")
                    ssAccountNo1 = ssAccountNo.Substring(0, ssAccountNo.Length - 2)
                    ssAccountLast = ssAccountNo.Substring(ssAccountNo.Length - 2, 2)

                    sXPos = XPos + 746 - .MeasureString(ssAccountNo1, BodyFont).Width
                    .DrawString(ssAccountNo1, BodyFont, Brush_Black, sXPos, sYPos)

                    sXPos = XPos + 776 - .MeasureString(ssAccountLast, BodyFont).Width
                    .DrawString(ssAccountLast, BodyFont, Brush_Black, sXPos, sYPos)

                    i = i + 1
                Next

                '-----------------------------------------------------------------

                '-----------------------------------------------------------------
                'Total Wages This Page
                Dim ssAccountMid As String
                Dim ssAccountL As String

                ' The page total comes from the Page node's own UIWages element and is drawn at
                ' YPos+977 with the same dollar/cent split.
                Dim ssAccountNo_ As String = au_Page.SelectSingleNode("UIWages").InnerText.Replace(".", "")
                ssAccountMid = ssAccountNo_.Substring(0, ssAccountNo_.Length - 2)
                ssAccountL = ssAccountNo_.Substring(ssAccountNo_.Length - 2, 2)

                sYPos = YPos + 977
                sXPos = XPos + 746 - .MeasureString(ssAccountMid, BodyFont).Width
                .DrawString(ssAccountMid, BodyFont, Brush_Black, sXPos, sYPos)

                sXPos = XPos + 776 - .MeasureString(ssAccountL, BodyFont).Width
                .DrawString(ssAccountL, BodyFont, Brush_Black, sXPos, sYPos)
                '-----------------------------------------------------------------

                '-----------------------------------------------------------------
            End If

        End With

        ' Only the pen created in this method is disposed.
        pnNormal.Dispose()

    End Sub

End Class
