' Prints one page of an employer's quarterly unemployment-insurance contribution and wage report
' onto a GDI+ Graphics surface, taking every value from the report XML held in psPrArgs. Print
' finds the Page element whose Number matches the requested page. A Primary page goes to
' prPrimary, which draws the full first-page form and fills in the company, tax totals and the
' employees listed under page 1. Any other page goes to prSecondary, which draws a continuation
' grid for that page's employees. Both drawers first move the inherited form origin (prLeft,
' prTop) and data origin (prDataLeft, prDataTop) by the same amounts, then place every label and
' value at fixed offsets from those origins; with pblPrintData off they only call Header and
' NoPermission.
Option Explicit On
Imports System.Xml
Imports Neodynamic.WinControls.BarcodeProfessional
Public Class cPrTX_ND_SFN41263
    Inherits cPrBase
    ''' <summary>
    ''' Date pattern for both report-period dates on the first page: month and day without leading
    ''' zeros, then a four-digit year.
    ''' </summary>
    Dim sDateFormat As String = "M/d/yyyy"


    '----------------------------------------------------------------------------------------------------
    Public Sub New(ByVal argPrArgs As PrArgsType)
        MyBase.New()
        With Me
            ' The print arguments are stored before psInitialize runs, so anything psInitialize
            ' reads from psPrArgs is already in place.
            .psPrArgs = argPrArgs
            .psInitialize()
        End With
    End Sub


    '----------------------------------------------------------------------------------------------------
    Public Sub Print()
        Dim nPage As XmlNode
        Dim nType As String
        With Me
            ' Builds an XPath such as //Page[@Number=3] for page 3 and searches the whole report
            ' document. If no Page element carries that number, nPage is Nothing and reading
            ' PageType on the next line throws a NullReferenceException.
            nPage = .psPrArgs.RpXML.SelectSingleNode("//Page[@Number=" & CStr(.psPrArgs.Page) & "]")
            nType = nPage.SelectSingleNode("PageType").InnerText
            ' Only the exact text "Primary" selects the first-page layout; every other PageType
            ' value, including an empty one, is drawn as a continuation sheet from the page node
            ' found above.
            If nType = "Primary" Then .prPrimary() Else .prSecondary(nPage)
        End With
    End Sub


    '----------------------------------------------------------------------------------------------------
    Private Sub prPrimary()
        ' Moves both origins left 14 and up 34 before anything is drawn, so every offset below is
        ' relative to the shifted origins. The subtraction changes the stored fields, and nothing
        ' in this class restores them, so a second call on the same object shifts them again.
        prLeft -= 14
        prTop -= 34
        prDataLeft -= 14
        prDataTop -= 34

        Dim iLine As Integer
        Dim dDate As Date
        Dim bmpImage As Bitmap
        Dim fntText As Font
        ' ppLine (1.5 wide) draws the small check boxes and the arrow; tpLine (2 wide) outlines
        ' the heavier answer boxes for items 13 and 14. Both are created here, so both exit paths
        ' must dispose them.
        Dim ppLine As New Pen(Color.Black, 1.5)
        Dim tpLine As New Pen(Color.Black, 2)
        Dim sText1 As String
        Dim Xx, Yy As Single
        Dim barCode As BarcodeProfessional
        Dim rowIndex As Single
        Dim first_name, mid_name, sYmpAddress1, sYmpName As String
        Dim nEmployee As XmlNode
        ' The Graphics comes from psPrArgs and stays owned by it; this method only draws on it and
        ' never disposes it.
        Dim g As Graphics = psPrArgs.Graphics

        With Me
            ' With data printing off, none of the form is drawn here; the method returns right
            ' after the Header and NoPermission calls.
            If Not .pblPrintData Then
                ' The early return skips the disposal at the end of the method, so the pens
                ' created in the declarations are released here instead.
                ppLine.Dispose()
                tpLine.Dispose()
                ' Header receives empty strings and "None"; the value it returns is used as the
                ' vertical position for NoPermission, with the already shifted data left margin as
                ' the horizontal one.
                Yy = Header("", "", "None")
                Xx = prDataLeft
                NoPermission(Xx, Yy)
                Return
            End If

            '-----------------------------------------------------------------------------
            ' Line 1
            '-----------------------------------------------------------------------------
            fntText = New Font("Arial", 12, FontStyle.Bold)

            ' The title block starts at 160, just right of the logo, which is drawn at 32 with a
            ' width of 125 and so ends at 157.
            Xx = prLeft + 160
            Yy = prTop + 37
            g.DrawString("EMPLOYER'S CONTRIBUTION AND WAGE REPORT", fntText, Me.prFontBrush, Xx, Yy)

            fntText.Dispose()
            fntText = New Font("Arial", 10, FontStyle.Regular)

            Xx = prLeft + 160
            Yy = prTop + 56
            g.DrawString("UNEMPLOYMENT INSURANCE", fntText, Me.prFontBrush, Xx, Yy)

            fntText.Dispose()
            fntText = New Font("Arial", 8, FontStyle.Regular)

            Xx = prLeft + 160
            Yy = prTop + 74
            g.DrawString("SFN 41263 (R. 1-09)", fntText, Me.prFontBrush, Xx, Yy)

            sText1 = "JOB SERVICE NORTH DAKOTA"

            ' Right-aligns the text by subtracting its measured width from 825. A string 120 wide
            ' starts at 705 and ends exactly at 825, so all four agency lines share one right
            ' edge.
            Xx = prLeft + 825 - g.MeasureString(sText1, fntText).Width
            Yy = prTop + 39
            g.DrawString(sText1, fntText, Me.prFontBrush, Xx, Yy)

            sText1 = "UI/TAX & FIELD SERVICES"

            Xx = prLeft + 825 - g.MeasureString(sText1, fntText).Width
            Yy = prTop + 39 + 13
            g.DrawString(sText1, fntText, Me.prFontBrush, Xx, Yy)

            sText1 = "PO BOX 5507  BISMARCK ND 58506- 5507"
            ' This line aligns its right edge at 826, one unit right of the lines above and below
            ' it.
            Xx = prLeft + 826 - g.MeasureString(sText1, fntText).Width
            Yy = prTop + 39 + 13 + 13
            g.DrawString(sText1, fntText, Me.prFontBrush, Xx, Yy)

            sText1 = "701-328-2814 OR 800-472-2952"
            Xx = prLeft + 825 - g.MeasureString(sText1, fntText).Width
            Yy = prTop + 39 + 13 + 13 + 13
            g.DrawString(sText1, fntText, Me.prFontBrush, Xx, Yy)

            ' The TTY line is left-aligned at 542 and shares its baseline with the FAX line, which
            ' is right-aligned at 825 on the same row.
            Xx = prLeft + 542
            Yy = prTop + 91
            g.DrawString("TTY: Relay ND 800-366-6888", fntText, Me.prFontBrush, Xx, Yy)

            sText1 = "FAX: 701-328-1882"
            Xx = prLeft + 825 - g.MeasureString(sText1, fntText).Width
            Yy = prTop + 91
            g.DrawString(sText1, fntText, Me.prFontBrush, Xx, Yy)

            '-----------------------------------------------------------------------------
            ' Line 2
            '-----------------------------------------------------------------------------
            bmpImage = New Bitmap(My.Resources.ND_Logo_JobService)
            ' MakeTransparent acts on this new Bitmap copy, turning white pixels transparent so
            ' the logo paints no white rectangle over the lines around it.
            bmpImage.MakeTransparent(Color.White)

            Xx = prLeft + 32
            Yy = prTop + 37
            ' The logo is scaled to 125 by 62 whatever the size of the resource image.
            g.DrawImage(bmpImage, Xx, Yy, 125, 62)
            bmpImage.Dispose()

            Xx = prLeft + 275
            Yy = prTop + 95 + 8

            ' LicenseOwner and LicenseKey are set through the class name, so they are shared
            ' settings; they are assigned before the barcode object is created and drawn.
            BarcodeProfessional.LicenseOwner = "Jane Doe-Developer"
            BarcodeProfessional.LicenseKey = BarcodeLicenseKey

            barCode = New BarcodeProfessional
            barCode.Text = ""
            ' Code39 without a checksum encodes the fixed form code. DisplayCode False suppresses
            ' the human-readable digits under the bars, and AutoSize lets the library size the
            ' symbol from the data and BarHeight.
            barCode.Code = "41263"
            barCode.Symbology = Neodynamic.WinControls.BarcodeProfessional.Symbology.Code39
            barCode.DisplayCode = False
            barCode.Size = New System.Drawing.Size(124, 35)
            barCode.BarHeight = 21
            barCode.AddChecksum = False
            barCode.AutoSize = True
            ' Draws straight onto the shared Graphics at the point computed above, with a scale
            ' factor of 1.3; the barcode is never added to a control.
            barCode.DrawOnCanvas(psPrArgs.Graphics, New System.Drawing.PointF(Xx, Yy), 1.3!)

            '-----------------------------------------------------------------------------
            ' Line 3
            '-----------------------------------------------------------------------------
            Xx = prLeft + 469
            Yy = prTop + 143
            ' Outer frame of items 1 to 8 on the right, spanning 469 to 819 across and 143 to 431
            ' down.
            g.DrawRectangle(prLinePen, Xx, Yy, 350, 288)

            ' Seven rules at 193, 224.2, 255.4, 286.6, 317.8, 349 and 380.2, computed in Single so
            ' the fractional pitch of 31.2 does not drift to whole numbers.
            For iLine = 0 To 6
                Yy = prTop + 193 + CSng(iLine * 31.2)
                g.DrawLine(prLinePen, Xx, Yy, Xx + 350, Yy)
            Next iLine

            Xx = prLeft + 469
            ' One extra rule at 399 splits the last band so items 7 and 8 get separate rows.
            Yy = prTop + 399
            g.DrawLine(prLinePen, Xx, Yy, Xx + 350, Yy)

            Xx = prLeft + 644
            Yy = prTop + 193
            ' The vertical divider at 644 runs from the first rule (193) to the bottom of the
            ' frame (431), separating the item labels from the amounts column.
            g.DrawLine(prLinePen, Xx, Yy, Xx, Yy + 238)

            ' sYmpName receives the report year text and sYmpAddress1 the formatted wage base;
            ' both only feed the explanatory sentence drawn below.
            sYmpName = .psPrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText

            ' The format drops cents and rounds, so a wage base of 12345.6 prints as "$12,346". An
            ' empty or non-numeric UI_Wagebase makes CDec throw.
            sYmpAddress1 = Format(CDec(.psPrArgs.RpXML.SelectSingleNode("//UIData/UI_Wagebase").InnerText), "$#,##0")

            fntText.Dispose()
            fntText = New Font("Arial", 8, FontStyle.Regular)

            ' With year text 2020 and base "$9,000" this reads "Taxable wages in 2020 are the
            ' first $9,000 paid".
            sText1 = "Taxable wages in " & sYmpName & " are the first " & sYmpAddress1 & " paid"

            Xx = prLeft + 472
            Yy = prTop + 150
            g.DrawString(sText1, fntText, Me.prFontBrush, Xx, Yy)

            sText1 = "each employee in the calendar year. If no wages were"

            Xx = prLeft + 472
            Yy = prTop + 150 + 13
            g.DrawString(sText1, fntText, Me.prFontBrush, Xx, Yy)

            sText1 = "paid write none in Item 1, sign and return."

            Xx = prLeft + 472
            Yy = prTop + 150 + 13 + 13
            g.DrawString(sText1, fntText, Me.prFontBrush, Xx, Yy)

            '-----------------------------------------------------------------------------
            ' Line 4
            '-----------------------------------------------------------------------------
            Xx = prLeft + 473
            Yy = prTop + 196
            ' Item numbers 1 to 8 sit at x 473; their vertical positions follow the grid rows
            ' drawn above, not an even step.
            g.DrawString("1.", fntText, Me.prFontBrush, Xx, Yy)

            Yy = prTop + 230
            g.DrawString("2.", fntText, Me.prFontBrush, Xx, Yy)

            Yy = prTop + 261
            g.DrawString("3.", fntText, Me.prFontBrush, Xx, Yy)

            Yy = prTop + 290
            g.DrawString("4.", fntText, Me.prFontBrush, Xx, Yy)

            Yy = prTop + 322
            g.DrawString("5.", fntText, Me.prFontBrush, Xx, Yy)

            Yy = prTop + 360
            g.DrawString("6.", fntText, Me.prFontBrush, Xx, Yy)

            Yy = prTop + 384
            g.DrawString("7.", fntText, Me.prFontBrush, Xx, Yy)

            Yy = prTop + 405
            g.DrawString("8.", fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 491
            Yy = prTop + 198
            g.DrawString("Total Wages Paid", fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 491
            Yy = prTop + 211
            g.DrawString("This Quarter", fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 491
            Yy = prTop + 230
            g.DrawString("Excess Wages", fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 491
            Yy = prTop + 261
            g.DrawString("Taxable Wages", fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 491
            Yy = prTop + 274
            g.DrawString("(line 1 minus line 2)", fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 491
            Yy = prTop + 290
            g.DrawString("Contribution Due", fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 593
            Yy = prTop + 306
            g.DrawString("x Line 3", fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 493
            Yy = prTop + 322
            g.DrawString("Adjustments for", fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 491
            Yy = prTop + 335
            g.DrawString("Prior Balance", fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 491
            Yy = prTop + 360
            g.DrawString("Penalty", fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 491
            Yy = prTop + 384
            g.DrawString("Interest", fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 489
            Yy = prTop + 405
            g.DrawString("Total Amount Payable to", fntText, Me.prFontBrush, Xx, Yy)

            fntText.Dispose()
            ' The second line of the item 8 label uses a bold font, so the regular 8-point font is
            ' swapped out here and swapped back before the employer box labels.
            fntText = New Font("Arial", 8, FontStyle.Bold)

            Xx = prLeft + 489
            Yy = prTop + 405 + 13
            g.DrawString("Job Service North Dakota", fntText, Me.prFontBrush, Xx, Yy)

            '------------------------------------------------------------------------
            ' Name/Address of Employer
            '------------------------------------------------------------------------
            ' Line 5
            '------------------------------------------------------------------------
            Xx = prLeft + 31
            Yy = prTop + 224
            ' The employer name and address box spans 224 to 349. Its rules at 255, 286.7 and
            ' 318.4 give four rows: name, address 1, address 2, and the City/State/ZIP row.
            g.DrawRectangle(prLinePen, Xx, Yy, 412, 125)

            For iLine = 0 To 2
                Yy = prTop + 255 + iLine * 31.7!
                g.DrawLine(prLinePen, Xx, Yy, Xx + 412, Yy)
            Next iLine

            ' The dividers at 274 and 337 run only 31 units from 318, so they split the bottom row
            ' into City, State and ZIP without cutting the rows above.
            Xx = prLeft + 274
            Yy = prTop + 318
            g.DrawLine(prLinePen, Xx, Yy, Xx, Yy + 31)

            Xx = prLeft + 337
            Yy = prTop + 318
            g.DrawLine(prLinePen, Xx, Yy, Xx, Yy + 31)

            fntText.Dispose()
            fntText = New Font("Arial", 8, FontStyle.Regular)

            Xx = prLeft + 34
            Yy = prTop + 225
            g.DrawString("Employer Name", fntText, Me.prFontBrush, Xx, Yy)

            Yy = prTop + 256
            g.DrawString("Employer Address 1", fntText, Me.prFontBrush, Xx, Yy)

            Yy = prTop + 287
            g.DrawString("Employer Address 2", fntText, Me.prFontBrush, Xx, Yy)

            Yy = prTop + 318
            g.DrawString("City", fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 278
            Yy = prTop + 318
            g.DrawString("State", fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 345
            Yy = prTop + 318
            g.DrawString("ZIP", fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 37
            Yy = prTop + 363
            ' An empty 12 by 12 check box for the address-change notice; nothing in this method
            ' ever marks it.
            g.DrawRectangle(ppLine, Xx, Yy, 12, 12)

            fntText.Dispose()
            fntText = New Font("Arial", 7.2, FontStyle.Regular)

            sText1 = "CHECK HERE IF ADDRESS HAS CHANGED - CHANGE ADDRESS ABOVE"

            Xx = prLeft + 52
            Yy = prTop + 365
            g.DrawString(sText1, fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 31
            Yy = prTop + 381
            ' The account box is 438 wide, from 31 to 469, so it meets the left edge of the items
            ' 1 to 8 frame. Its dividers at 168, 274 and 387 create four cells whose labels sit at
            ' 384 and whose values are drawn at data offset 405.
            g.DrawRectangle(prLinePen, Xx, Yy, 438, 50)

            Xx = prLeft + 168
            Yy = prTop + 381
            g.DrawLine(prLinePen, Xx, Yy, Xx, Yy + 50)

            Xx = prLeft + 274
            Yy = prTop + 381
            g.DrawLine(prLinePen, Xx, Yy, Xx, Yy + 50)

            Xx = prLeft + 387
            Yy = prTop + 381
            g.DrawLine(prLinePen, Xx, Yy, Xx, Yy + 50)

            fntText.Dispose()
            fntText = New Font("Arial", 9, FontStyle.Regular)

            Xx = prLeft + 35
            Yy = prTop + 384
            g.DrawString("Account Number", fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 173
            Yy = prTop + 384
            g.DrawString("Quarter Ending", fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 278
            Yy = prTop + 384
            g.DrawString("Due Date", fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 391
            Yy = prTop + 384
            g.DrawString("Tax Rate", fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 453
            Yy = prTop + 417
            ' The percent sign sits at 453, after the raw UI_Rate value that is drawn at data
            ' offset 421 in the Tax Rate cell.
            g.DrawString("%", fntText, Me.prFontBrush, Xx, Yy)

            '------------------------------------------------------------------------
            ' 9. Indicate If
            '------------------------------------------------------------------------
            Xx = prLeft + 31
            Yy = prTop + 431
            ' Item 9 frame from 431 to 524, with full-width rules at 450 and 475 for rows A and B.
            g.DrawRectangle(prLinePen, Xx, Yy, 788, 93)

            Yy = prTop + 450
            g.DrawLine(prLinePen, Xx, Yy, Xx + 788, Yy)

            Yy = prTop + 475
            g.DrawLine(prLinePen, Xx, Yy, Xx + 788, Yy)

            ' The rule at 500 is drawn in two pieces, 31 to 444 and 469 to 819, leaving it off the
            ' narrow strip between the verticals at 444 and 469.
            Yy = prTop + 500
            g.DrawLine(prLinePen, Xx, Yy, Xx + 413, Yy)

            Yy = prTop + 500
            g.DrawLine(prLinePen, Xx + 438, Yy, Xx + 438 + 350, Yy)

            ' Vertical dividers: 274 separates the check-box captions from the date and FEIN
            ' cells, 444 and 469 bound the strip before the right-hand cells, and 637 and 699
            ' split the last right-hand row into City, State and ZIP.
            Xx = prLeft + 274
            Yy = prTop + 450
            g.DrawLine(prLinePen, Xx, Yy, Xx, Yy + 75)

            Xx = prLeft + 444
            Yy = prTop + 475
            g.DrawLine(prLinePen, Xx, Yy, Xx, Yy + 50)

            Xx = prLeft + 469
            Yy = prTop + 450
            g.DrawLine(prLinePen, Xx, Yy, Xx, Yy + 75)

            Xx = prLeft + 637
            Yy = prTop + 500
            g.DrawLine(prLinePen, Xx, Yy, Xx, Yy + 25)

            Xx = prLeft + 699
            Yy = prTop + 500
            g.DrawLine(prLinePen, Xx, Yy, Xx, Yy + 25)

            fntText.Dispose()
            fntText = New Font("Arial", 9, FontStyle.Regular)

            Xx = prLeft + 32
            Yy = prTop + 431
            g.DrawString("9. Indicate If:", fntText, Me.prFontBrush, Xx, Yy)

            ' "A." starts at 36 (3 + 33), one unit right of the "B." and "C." letters placed at
            ' 35.
            Xx = prLeft + 3 + 33
            Yy = prTop + 450 + 3
            g.DrawString("A.", fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 35
            Yy = prTop + 475 + 8
            g.DrawString("B.", fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 35
            Yy = prTop + 500 + 5
            g.DrawString("C.", fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 58
            Yy = prTop + 450 + 5
            ' Three empty check boxes for options A, B and C; none is filled from the report data.
            g.DrawRectangle(ppLine, Xx, Yy, 12, 12)

            Xx = prLeft + 57
            Yy = prTop + 475 + 6
            g.DrawRectangle(ppLine, Xx, Yy, 12, 12)

            Xx = prLeft + 57
            Yy = prTop + 500 + 5
            g.DrawRectangle(ppLine, Xx, Yy, 12, 12)

            fntText.Dispose()
            fntText = New Font("Arial", 8, FontStyle.Regular)

            Xx = prLeft + 75
            Yy = prTop + 450 + 6
            g.DrawString("Business has been sold", fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 279
            Yy = prTop + 450
            g.DrawString("Date Sold", fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 473
            Yy = prTop + 450
            g.DrawString("New Owner's Name", fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 75
            Yy = prTop + 475 + 6
            g.DrawString("Business has been discontinued", fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 277
            Yy = prTop + 475
            g.DrawString("Date Discontinued", fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 473
            Yy = prTop + 475
            g.DrawString("Address", fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 75
            Yy = prTop + 500 + 6
            g.DrawString("FEIN has changed", fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 280
            Yy = prTop + 500
            g.DrawString("New FEIN", fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 473
            Yy = prTop + 500
            g.DrawString("City", fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 642
            Yy = prTop + 500
            g.DrawString("State", fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 708
            Yy = prTop + 500
            g.DrawString("ZIP", fntText, Me.prFontBrush, Xx, Yy)

            '------------------------------------------------------------------------
            ' Employee wages
            '------------------------------------------------------------------------
            Xx = prLeft + 31
            Yy = prTop + 525
            ' Employee grid from 525 to 931, 606 wide, so its right edge at 637 touches the items
            ' 13 and 14 column.
            g.DrawRectangle(prLinePen, Xx, Yy, 606, 406)

            ' Fifteen rules from 555 to 905 in steps of 25: the heading band is 525 to 555,
            ' fourteen employee rows follow, and 905 to 931 holds the page total.
            For iLine = 0 To 14
                Yy = prTop + 555 + (iLine * 25)
                g.DrawLine(prLinePen, Xx, Yy, Xx + 606, Yy)
            Next iLine

            Xx = prLeft + 162
            Yy = prTop + 525
            ' The SSN/name divider stops at 906, just below the last rule, so the total row has no
            ' divider there and the "use additional sheets" note at 172 runs across it.
            g.DrawLine(prLinePen, Xx, Yy, Xx, Yy + 381)

            Xx = prLeft + 469
            Yy = prTop + 525
            ' The divider at 469 continues down to 968, through the item 16 box below, where it
            ' also separates the preparer's name from the telephone number.
            g.DrawLine(prLinePen, Xx, Yy, Xx, Yy + 443)

            Xx = prLeft + 35
            Yy = prTop + 528
            sText1 = "10. Employee's Social"
            g.DrawString(sText1, fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 54
            Yy = prTop + 539
            sText1 = "Security Number"
            g.DrawString(sText1, fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 252
            Yy = prTop + 528
            sText1 = "11. Name of Employee"
            g.DrawString(sText1, fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 494
            Yy = prTop + 528
            sText1 = "12. Gross Wages Paid"
            g.DrawString(sText1, fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 513
            Yy = prTop + 539
            sText1 = "this Quarter"
            g.DrawString(sText1, fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 637
            Yy = prTop + 525
            ' Heading cell for item 13, 182 wide from 637 to 819; the thick boxes below it are the
            ' answer cells for item 13 (555) and for months 1 to 3 (705, 755 and 805).
            g.DrawRectangle(prLinePen, Xx, Yy, 182, 30)

            Yy = prTop + 555
            g.DrawRectangle(tpLine, Xx, Yy, 182, 25)

            Yy = prTop + 705
            g.DrawRectangle(tpLine, Xx, Yy, 182, 25)

            Yy = prTop + 755
            g.DrawRectangle(tpLine, Xx, Yy, 182, 25)

            Yy = prTop + 805
            g.DrawRectangle(tpLine, Xx, Yy, 182, 25)

            Xx = prLeft + 647
            Yy = prTop + 528
            sText1 = "13. Number of Employees"
            g.DrawString(sText1, fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 666
            Yy = prTop + 539
            sText1 = "Listed (all pages)"
            g.DrawString(sText1, fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 647
            Yy = prTop + 586
            sText1 = "14. For each month, report the"
            g.DrawString(sText1, fntText, Me.prFontBrush, Xx, Yy)

            sText1 = "number of covered workers who"
            Yy = prTop + 602
            g.DrawString(sText1, fntText, Me.prFontBrush, Xx, Yy)

            sText1 = "worked during or received pay for"
            Yy = prTop + 617
            g.DrawString(sText1, fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 649
            Yy = prTop + 632
            sText1 = "the payroll period which includes"
            g.DrawString(sText1, fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 647
            Yy = prTop + 647
            sText1 = "the 12th of the month."
            g.DrawString(sText1, fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 696
            Yy = prTop + 687
            g.DrawString("1st Month", fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 699
            Yy = prTop + 741
            g.DrawString("2nd Month", fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 699
            Yy = prTop + 790
            g.DrawString("3rd Month", fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 31
            Yy = prTop + 931
            ' Item 16 box for the preparer, 931 to 968, spanning the full form width.
            g.DrawRectangle(prLinePen, Xx, Yy, 788, 37)

            fntText.Dispose()
            fntText = New Font("Arial", 8, FontStyle.Regular)

            Xx = prLeft + 641
            Yy = prTop + 891
            sText1 = "15.   TOTAL WAGES"
            g.DrawString(sText1, fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 647
            Yy = prTop + 922
            ' Three lines from one point at 647, 922 form an arrow pointing left toward the
            ' page-total cell: two short heads going to 659, 912 and 662, 928, and a shaft going
            ' to 681, 922.
            g.DrawLine(ppLine, Xx, Yy, Xx + 12, Yy - 13 + 3)

            Xx = prLeft + 647
            Yy = prTop + 922
            g.DrawLine(ppLine, Xx, Yy, Xx + 34, Yy)

            Xx = prLeft + 647
            Yy = prTop + 922
            g.DrawLine(ppLine, Xx, Yy, Xx + 15, Yy + 6)

            Xx = prLeft + 684
            Yy = prTop + 922 - 5
            sText1 = "THIS PAGE"
            g.DrawString(sText1, fntText, Me.prFontBrush, Xx, Yy)

            fntText.Dispose()
            fntText = New Font("Arial", 9.9, FontStyle.Regular)

            Xx = prLeft + 172
            Yy = prTop + 912
            sText1 = "(USE ADDITIONAL SHEETS IF NECESSARY)"
            g.DrawString(sText1, fntText, Me.prFontBrush, Xx, Yy)

            fntText.Dispose()
            fntText = New Font("Arial", 8, FontStyle.Regular)

            Xx = prLeft + 34
            Yy = prTop + 931
            sText1 = "16. Name of Person Completing Report"
            g.DrawString(sText1, fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 472
            Yy = prTop + 931
            sText1 = "Telephone Number"
            g.DrawString(sText1, fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 31
            Yy = prTop + 993
            ' Signature row from 993 to 1030, with dividers at 356, 543 and 693 for Signature,
            ' Title, Telephone and Date. Only Title and Telephone are filled in later; Signature
            ' and Date stay blank.
            g.DrawRectangle(prLinePen, Xx, Yy, 788, 37)

            Xx = prLeft + 356
            Yy = prTop + 993
            g.DrawLine(prLinePen, Xx, Yy, Xx, Yy + 37)

            Xx = prLeft + 543
            Yy = prTop + 993
            g.DrawLine(prLinePen, Xx, Yy, Xx, Yy + 37)

            Xx = prLeft + 693
            Yy = prTop + 993
            g.DrawLine(prLinePen, Xx, Yy, Xx, Yy + 37)

            fntText.Dispose()
            fntText = New Font("Arial", 8.9, FontStyle.Regular)

            sText1 = "I certify that this report is correct and no part of the contribution was or will be paid by any employee."
            Xx = prLeft + 37
            Yy = prTop + 974
            g.DrawString(sText1, fntText, Me.prFontBrush, Xx, Yy)

            fntText.Dispose()
            fntText = New Font("Arial", 8, FontStyle.Regular)
            Xx = prLeft + 34
            Yy = prTop + 993
            sText1 = "Signature"
            g.DrawString(sText1, fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 358
            Yy = prTop + 993
            sText1 = "Title"
            g.DrawString(sText1, fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 546
            Yy = prTop + 993
            sText1 = "Telephone Number"
            g.DrawString(sText1, fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 696
            Yy = prTop + 993
            sText1 = "Date"
            g.DrawString(sText1, fntText, Me.prFontBrush, Xx, Yy)

            sText1 = "Job Service North Dakota is an equal opportunity employer/program provider."

            Xx = prLeft + 233
            Yy = prTop + 1036
            g.DrawString(sText1, fntText, Me.prFontBrush, Xx, Yy)

            sText1 = "Auxiliary aids and services are available on request to individuals with disabilities."

            Xx = prLeft + 223
            Yy = prTop + 1049
            g.DrawString(sText1, fntText, Me.prFontBrush, Xx, Yy)

            '-----------------------------------------------------------
            ' Name and address of Employer
            '-----------------------------------------------------------
            sText1 = .psPrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText
            ' The company name is upper-cased and passed to prEllipsis with a width of 400, just
            ' under the 412-wide address box.
            sText1 = .prEllipsis(sText1.ToUpper, 400, .pfntText)

            Xx = .prDataLeft + 35
            Yy = .prDataTop + 237
            g.DrawString(sText1, .pfntText, .prFontBrush, Xx, Yy)

            sText1 = .psPrArgs.RpXML.SelectSingleNode("//Company/Street1").InnerText
            sText1 = .prEllipsis(sText1.ToUpper, 400, .pfntText)

            Xx = .prDataLeft + 35
            Yy = .prDataTop + 269
            g.DrawString(sText1, .pfntText, .prFontBrush, Xx, Yy)

            sText1 = .psPrArgs.RpXML.SelectSingleNode("//Company/Street2").InnerText
            sText1 = .prEllipsis(sText1.ToUpper, 400, .pfntText)

            Xx = .prDataLeft + 35
            Yy = .prDataTop + 300
            g.DrawString(sText1, .pfntText, .prFontBrush, Xx, Yy)

            sText1 = .psPrArgs.RpXML.SelectSingleNode("//Company/City").InnerText
            ' City gets a width of only 230 because its cell ends at the State divider; State and
            ' PostalCode are drawn as stored, without upper-casing or a width limit.
            sText1 = .prEllipsis(sText1.ToUpper, 230, .pfntText)

            Xx = .prDataLeft + 35
            Yy = .prDataTop + 331
            g.DrawString(sText1, .pfntText, .prFontBrush, Xx, Yy)

            sText1 = .psPrArgs.RpXML.SelectSingleNode("//Company/State").InnerText

            Xx = .prDataLeft + 282
            Yy = .prDataTop + 331
            g.DrawString(sText1, .pfntText, .prFontBrush, Xx, Yy)

            sText1 = .psPrArgs.RpXML.SelectSingleNode("//Company/PostalCode").InnerText

            Xx = .prDataLeft + 345
            Yy = .prDataTop + 331
            g.DrawString(sText1, .pfntText, .prFontBrush, Xx, Yy)

            '-----------------------------------------------------------
            ' Account number, quarter ending, due date, tax rate
            '-----------------------------------------------------------
            sText1 = .psPrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText

            Xx = .prDataLeft + 70
            Yy = .prDataTop + 405
            g.DrawString(sText1, .pfntText, .prFontBrush, Xx, Yy)

            ' CDate parses the stored text with the current culture's rules; empty or unparsable
            ' DateEnd or DateDue text throws InvalidCastException.
            dDate = CDate(.psPrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText)
            sText1 = Format(dDate, sDateFormat)

            Xx = .prDataLeft + 188
            Yy = .prDataTop + 405
            g.DrawString(sText1, .pfntText, .prFontBrush, Xx, Yy)

            dDate = CDate(.psPrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText)
            sText1 = Format(dDate, sDateFormat)

            Xx = .prDataLeft + 298
            Yy = .prDataTop + 405
            g.DrawString(sText1, .pfntText, .prFontBrush, Xx, Yy)

            ' The tax rate is printed exactly as stored here; the same value is divided by 100 for
            ' item 4 below.
            sText1 = .psPrArgs.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText

            Xx = .prDataLeft + 421
            Yy = .prDataTop + 405
            g.DrawString(sText1, .pfntText, .prFontBrush, Xx, Yy)

            '-----------------------------------------------------------
            ' Items 1 to 8
            '-----------------------------------------------------------
            sText1 = .psPrArgs.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
            ' Amounts for items 1 to 8 always show two decimals and thousands separators, so
            ' 1234.5 prints as "$1,234.50". A negative value formats through the same pattern with
            ' a minus sign.
            sText1 = Format(CDec(sText1), "$#,##0.00")

            ' Each amount is right-aligned at data offset 815, just inside the frame's right edge
            ' at 819, so the decimal points line up down the column.
            Xx = .prDataLeft + 815 - g.MeasureString(sText1, .pfntText).Width
            Yy = .prDataTop + 200
            g.DrawString(sText1, .pfntText, .prFontBrush, Xx, Yy)

            sText1 = .psPrArgs.RpXML.SelectSingleNode("//UIData/UI_ExcessWages").InnerText
            sText1 = Format(CDec(sText1), "$#,##0.00")

            Xx = .prDataLeft + 815 - g.MeasureString(sText1, .pfntText).Width
            Yy = .prDataTop + 233
            g.DrawString(sText1, .pfntText, .prFontBrush, Xx, Yy)

            sText1 = .psPrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText
            sText1 = Format(CDec(sText1), "$#,##0.00")

            Xx = .prDataLeft + 815 - g.MeasureString(sText1, .pfntText).Width
            Yy = .prDataTop + 265
            g.DrawString(sText1, .pfntText, .prFontBrush, Xx, Yy)

            sText1 = .psPrArgs.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText
            ' Turns the stored percentage into a multiplier with four to five decimals: a rate of
            ' 1.5 prints as "0.0150", and 1.23456 becomes 0.0123456, printed as "0.01235".
            sText1 = Format(CDec(sText1) / 100, "#0.0000#")

            Xx = .prDataLeft + 540
            Yy = .prDataTop + 303
            g.DrawString(sText1, .pfntText, .prFontBrush, Xx, Yy)

            sText1 = .psPrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText
            sText1 = Format(CDec(sText1), "$#,##0.00")

            Xx = .prDataLeft + 815 - g.MeasureString(sText1, .pfntText).Width
            Yy = .prDataTop + 295
            g.DrawString(sText1, .pfntText, .prFontBrush, Xx, Yy)

            sText1 = .psPrArgs.RpXML.SelectSingleNode("//UIData/UI_Balance").InnerText
            sText1 = Format(CDec(sText1), "$#,##0.00")

            Xx = .prDataLeft + 815 - g.MeasureString(sText1, .pfntText).Width
            Yy = .prDataTop + 326
            g.DrawString(sText1, .pfntText, .prFontBrush, Xx, Yy)

            sText1 = .psPrArgs.RpXML.SelectSingleNode("//UIData/UI_Penalty").InnerText
            sText1 = Format(CDec(sText1), "$#,##0.00")

            Xx = .prDataLeft + 815 - g.MeasureString(sText1, .pfntText).Width
            Yy = .prDataTop + 359
            g.DrawString(sText1, .pfntText, .prFontBrush, Xx, Yy)

            sText1 = .psPrArgs.RpXML.SelectSingleNode("//UIData/UI_Interest").InnerText
            sText1 = Format(CDec(sText1), "$#,##0.00")

            Xx = .prDataLeft + 815 - g.MeasureString(sText1, .pfntText).Width
            Yy = .prDataTop + 383
            g.DrawString(sText1, .pfntText, .prFontBrush, Xx, Yy)

            sText1 = .psPrArgs.RpXML.SelectSingleNode("//UIData/UI_TotalDue").InnerText
            sText1 = Format(CDec(sText1), "$#,##0.00")

            Xx = .prDataLeft + 815 - g.MeasureString(sText1, .pfntText).Width
            Yy = .prDataTop + 409
            g.DrawString(sText1, .pfntText, .prFontBrush, Xx, Yy)

            '-----------------------------------------------------------
            ' Employees on page 1
            '-----------------------------------------------------------
            rowIndex = 563
            first_name = ""
            mid_name = ""

            ' Always lists the employees of page 1, whatever page number was requested. Rows start
            ' at data offset 563 and move down 25 each, so fourteen employees end at 888; the loop
            ' has no limit, so a fifteenth would land at 913 on top of the page total drawn at
            ' 912, and the XML must keep page 1 to fourteen Employee elements.
            For Each nEmployee In .psPrArgs.RpXML.SelectNodes("//Page[@Number=1]/Employee")
                sText1 = nEmployee.SelectSingleNode("SSAN").InnerText

                Xx = .prDataLeft + 35
                Yy = .prDataTop + rowIndex
                g.DrawString(sText1, .pfntText, .prFontBrush, Xx, Yy)

                sText1 = ""

                first_name = nEmployee.SelectSingleNode("FirstName").InnerText.ToUpper
                ' The name is built as first name, a space, the middle initial with a period, then
                ' the last name, all upper-cased: first "a", middle "bee", last "cee" gives "A B.
                ' CEE". An empty first or middle name leaves its part and its separator out.
                If first_name.Length > 0 Then sText1 = first_name & " "

                mid_name = nEmployee.SelectSingleNode("MiddleName").InnerText.ToUpper
                ' Substring runs only when the middle name is not empty, so it cannot fail on a
                ' missing initial; a missing MiddleName element, though, makes InnerText throw
                ' like any other absent child.
                If mid_name.Length > 0 Then sText1 = sText1 & mid_name.Substring(0, 1) & ". "

                sText1 &= nEmployee.SelectSingleNode("LastName").InnerText.ToUpper
                ' Width 300 keeps the name inside the name column, which ends at the wage divider.
                sText1 = .prEllipsis(sText1, 300, .pfntText)

                Xx = .prDataLeft + 167
                Yy = .prDataTop + rowIndex
                g.DrawString(sText1, .pfntText, .prFontBrush, Xx, Yy)

                sText1 = nEmployee.SelectSingleNode("UIWages").InnerText
                sText1 = Format(CDec(sText1), "$#,##0.00")

                ' Wages are right-aligned at data offset 636, one unit inside the grid's right
                ' edge at 637.
                Xx = .prDataLeft + 636 - g.MeasureString(sText1, .pfntText).Width
                Yy = .prDataTop + rowIndex
                g.DrawString(sText1, .pfntText, .prFontBrush, Xx, Yy)

                rowIndex += 25
            Next

            '-----------------------------------------------------------
            ' Items 13 and 14
            '-----------------------------------------------------------
            sText1 = .psPrArgs.RpXML.SelectSingleNode("//WageList/Employees").InnerText

            ' Centres the text in the 182-wide answer box from 637 to 819, whose middle is 637 +
            ' 91 = 728. The width is halved before the subtraction, so text 20 wide starts at 637
            ' + 81 = 718 and ends at 738.
            Xx = .prDataLeft + 637 + (91.0 - g.MeasureString(sText1, .pfntText).Width / 2)
            Yy = .prDataTop + 563
            g.DrawString(sText1, .pfntText, .prFontBrush, Xx, Yy)

            sText1 = .psPrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText

            Xx = .prDataLeft + 637 + (91.0 - g.MeasureString(sText1, .pfntText).Width / 2)
            Yy = .prDataTop + 713
            g.DrawString(sText1, .pfntText, .prFontBrush, Xx, Yy)

            sText1 = .psPrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText

            Xx = .prDataLeft + 637 + (91.0 - g.MeasureString(sText1, .pfntText).Width / 2)
            Yy = .prDataTop + 763
            g.DrawString(sText1, .pfntText, .prFontBrush, Xx, Yy)

            sText1 = .psPrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText

            Xx = .prDataLeft + 637 + (91.0 - g.MeasureString(sText1, .pfntText).Width / 2)
            Yy = .prDataTop + 813
            g.DrawString(sText1, .pfntText, .prFontBrush, Xx, Yy)

            '-----------------------------------------------------------
            ' Item 15 total wages this page
            '-----------------------------------------------------------
            sText1 = .psPrArgs.RpXML.SelectSingleNode("//Page[@Number=1]/UIWages").InnerText
            sText1 = Format(CDec(sText1), "$#,##0.00")

            Xx = .prDataLeft + 636 - g.MeasureString(sText1, .pfntText).Width
            Yy = .prDataTop + 912
            g.DrawString(sText1, .pfntText, .prFontBrush, Xx, Yy)

            '-----------------------------------------------------------
            ' Item 16 person completing the report
            '-----------------------------------------------------------
            sText1 = .psPrArgs.RpXML.SelectSingleNode("//Preparer/Name").InnerText

            ' Preparer name and telephone go under the two item 16 labels, on either side of the
            ' divider at 469.
            Xx = .prDataLeft + 36
            Yy = .prDataTop + 946
            g.DrawString(sText1, .pfntText, .prFontBrush, Xx, Yy)

            sText1 = .psPrArgs.RpXML.SelectSingleNode("//Preparer/Telephone").InnerText

            Xx = .prDataLeft + 474
            Yy = .prDataTop + 946
            g.DrawString(sText1, .pfntText, .prFontBrush, Xx, Yy)

            '-----------------------------------------------------------
            ' Signatory
            '-----------------------------------------------------------
            sText1 = .psPrArgs.RpXML.SelectSingleNode("//Signatory/Title").InnerText.ToUpper

            Xx = .prDataLeft + 358
            Yy = .prDataTop + 1008
            g.DrawString(sText1, .pfntText, .prFontBrush, Xx, Yy)

            sText1 = .psPrArgs.RpXML.SelectSingleNode("//Signatory/Telephone").InnerText

            Xx = .prDataLeft + 546
            Yy = .prDataTop + 1008
            g.DrawString(sText1, .pfntText, .prFontBrush, Xx, Yy)

            ' Releases the last font and both pens; every earlier font swap disposes the previous
            ' font before creating the next one, so only one font is open at a time.
            fntText.Dispose()
            ppLine.Dispose()
            tpLine.Dispose()

            ' Clearing the local reference does not dispose the Graphics, which still belongs to
            ' psPrArgs.
            g = Nothing
        End With ' Me
    End Sub


    '----------------------------------------------------------------------------------------------------
    Private Sub prSecondary(ByVal n As XmlNode)
        ' The same origin shift as the first page, so labels and data use the same offsets on both
        ' layouts.
        prLeft -= 14
        prTop -= 34
        prDataLeft -= 14
        prDataTop -= 34

        Dim iR As Integer
        Dim fntText As Font
        Dim sText1 As String
        Dim Xx, Yy, rowIndex As Single
        Dim fname, mname As String
        Dim nEmployee As XmlNode
        Dim g As Graphics = psPrArgs.Graphics

        With Me
            ' With data printing off, none of the continuation form is drawn; only the
            ' Header and NoPermission calls run.
            If Not .pblPrintData Then
                ' Unlike the first page, no pens are created here, so this exit path has nothing
                ' to release.
                Yy = Header("", "", "None")
                Xx = prDataLeft
                NoPermission(Xx, Yy)
                Return
            End If

            fntText = New Font("Arial", 12, FontStyle.Bold)

            Xx = prLeft + 31
            Yy = prTop + 37
            g.DrawString("EMPLOYER'S CONTRIBUTION", fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 31
            Yy = prTop + 56
            g.DrawString("AND WAGE REPORT (CONTINUATION)", fntText, Me.prFontBrush, Xx, Yy)

            fntText.Dispose()
            fntText = New Font("Arial", 10, FontStyle.Regular)

            Xx = prLeft + 31
            Yy = prTop + 75
            g.DrawString("JOB SERVICE NORTH DAKOTA", fntText, Me.prFontBrush, Xx, Yy)

            fntText.Dispose()
            fntText = New Font("Arial", 10, FontStyle.Regular)

            ' The heading carries an ACCOUNT NUMBER line from 692 to 807, and PAGE and OF blanks
            ' from 595 to 672 and 695 to 772; the account number and both page numbers are written
            ' onto them further down.
            Xx = prLeft + 550
            Yy = prTop + 60
            g.DrawString("ACCOUNT NUMBER", fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 692
            Yy = prTop + 72
            g.DrawLine(prLinePen, Xx, Yy, Xx + 115, Yy)

            Xx = prLeft + 550
            Yy = prTop + 100
            g.DrawString("PAGE", fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 595
            Yy = prTop + 112
            g.DrawLine(prLinePen, Xx, Yy, Xx + 77, Yy)

            Xx = prLeft + 673
            Yy = prTop + 100
            g.DrawString("OF", fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 695
            Yy = prTop + 112
            g.DrawLine(prLinePen, Xx, Yy, Xx + 77, Yy)

            '-------------------------------------------------
            ' 1st line
            '-------------------------------------------------
            Xx = prLeft + 31
            Yy = prTop + 142
            ' The continuation grid runs from 142 to 1022, 788 wide.
            g.DrawRectangle(prLinePen, Xx, Yy, 788, 880)

            ' Thirty-five rules from 172 to 1022 in steps of 25. The last one falls on the frame's
            ' bottom edge, so below the heading band there are thirty-four employee rows.
            For iR = 0 To 34
                Yy = prTop + 172 + iR * 25
                g.DrawLine(prLinePen, Xx, Yy, Xx + 788, Yy)
            Next iR

            ' Column dividers at 271 and 621 split the grid into SSN, name and wages, making the
            ' name column 350 wide.
            Xx = prLeft + 271
            Yy = prTop + 142
            g.DrawLine(prLinePen, Xx, Yy, Xx, Yy + 880)

            Xx = prLeft + 621
            Yy = prTop + 142
            g.DrawLine(prLinePen, Xx, Yy, Xx, Yy + 880)

            Xx = prLeft + 621
            Yy = prTop + 1022
            ' The page-total cell sits directly under the wages column, from 621 to 819 and from
            ' 1022 to 1047, with its caption drawn to the left at 391.
            g.DrawRectangle(prLinePen, Xx, Yy, 198, 25)

            fntText.Dispose()
            fntText = New Font("Arial", 8, FontStyle.Regular)

            Xx = prLeft + 35
            Yy = prTop + 145
            sText1 = "10. Employee's Social"
            g.DrawString(sText1, fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 54
            Yy = prTop + 156
            sText1 = "Security Number"
            g.DrawString(sText1, fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 275
            Yy = prTop + 145
            sText1 = "11. Name of Employee"
            g.DrawString(sText1, fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 625
            Yy = prTop + 145
            sText1 = "12. Gross Wages Paid"
            g.DrawString(sText1, fntText, Me.prFontBrush, Xx, Yy)

            Xx = prLeft + 644
            Yy = prTop + 156
            sText1 = "this Quarter"
            g.DrawString(sText1, fntText, Me.prFontBrush, Xx, Yy)

            fntText.Dispose()
            fntText = New Font("Arial", 9, FontStyle.Regular)

            Xx = prLeft + 391
            Yy = prTop + 1032
            sText1 = "TOTAL WAGES THIS PAGE"
            g.DrawString(sText1, fntText, Me.prFontBrush, Xx, Yy)

            '-------------------------------------------------
            ' Account number
            '-------------------------------------------------
            sText1 = .psPrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
            Xx = prDataLeft + 702
            Yy = prDataTop + 56
            g.DrawString(sText1, .pfntText, Me.prFontBrush, Xx, Yy)

            '-------------------------------------------------
            ' Employees on this page
            '-------------------------------------------------
            rowIndex = 178
            fname = ""
            mname = ""

            ' Unlike the first page, the query is relative to this page's own node, so only this
            ' page's Employee children are listed.
            For Each nEmployee In n.SelectNodes("Employee")
                sText1 = nEmployee.SelectSingleNode("SSAN").InnerText

                Xx = prDataLeft + 35
                Yy = prDataTop + rowIndex
                g.DrawString(sText1, .pfntText, Me.prFontBrush, Xx, Yy)

                sText1 = ""

                fname = nEmployee.SelectSingleNode("FirstName").InnerText.ToUpper
                If fname.Length > 0 Then sText1 = fname & " "

                mname = nEmployee.SelectSingleNode("MiddleName").InnerText.ToUpper
                If mname.Length > 0 Then sText1 = sText1 & mname.Substring(0, 1) & ". "

                sText1 &= nEmployee.SelectSingleNode("LastName").InnerText.ToUpper
                ' A width of 345 keeps the name inside the 350-wide name column between the
                ' dividers at 271 and 621.
                sText1 = .prEllipsis(sText1, 345, .pfntText)

                Xx = prDataLeft + 275
                Yy = prDataTop + rowIndex
                g.DrawString(sText1, .pfntText, Me.prFontBrush, Xx, Yy)

                sText1 = nEmployee.SelectSingleNode("UIWages").InnerText
                sText1 = Format(CDec(sText1), "$#,##0.00")

                ' Wages and the page total are right-aligned at data offset 817, just inside the
                ' grid's right edge at 819.
                Xx = prDataLeft + 817 - g.MeasureString(sText1, .pfntText).Width
                Yy = prDataTop + rowIndex
                g.DrawString(sText1, .pfntText, Me.prFontBrush, Xx, Yy)

                rowIndex += 25
            Next

            '-------------------------------------------------
            ' Total wages this page
            '-------------------------------------------------
            sText1 = n.SelectSingleNode("UIWages").InnerText
            sText1 = Format(CDec(sText1), "$#,##0.00")

            Xx = prDataLeft + 817 - g.MeasureString(sText1, .pfntText).Width
            Yy = prDataTop + 1028
            g.DrawString(sText1, .pfntText, Me.prFontBrush, Xx, Yy)

            '-------------------------------------------------
            ' Page number
            '-------------------------------------------------
            sText1 = CStr(.psPrArgs.Page - 1)

            ' Right-aligned at 667 so the number ends before the "OF" caption at 673.
            Xx = prDataLeft + 667 - g.MeasureString(sText1, .pfntText).Width
            Yy = prDataTop + 96
            g.DrawString(sText1, .pfntText, Me.prFontBrush, Xx, Yy)

            ' CInt throws if LastPage is empty or not a whole number; the result is right-aligned
            ' at 767, inside the blank that ends at 772.
            sText1 = CStr(CInt(.psPrArgs.RpXML.SelectSingleNode("//WageList/LastPage").InnerText) - 1)

            Xx = prDataLeft + 767 - g.MeasureString(sText1, .pfntText).Width
            Yy = prDataTop + 96
            g.DrawString(sText1, .pfntText, Me.prFontBrush, Xx, Yy)

            fntText.Dispose()
            ' As on the first page, this only drops the local reference; the Graphics itself stays
            ' with psPrArgs.
            g = Nothing
        End With ' Me
    End Sub


End Class
