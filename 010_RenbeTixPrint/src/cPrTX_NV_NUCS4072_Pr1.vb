' Renders the first page of the Nevada employer's quarterly contribution and wage report onto the
' Graphics object held by PrArgs, in up to three independent passes. The first pass rules and
' labels the blank form, the second prints heading values, and the third prints the item amounts,
' the employee rows and the counts. Each pass is switched on by PrArgs.IsDisplayed or by class
' flags, and when Permission is false only Header and NoPermission run. Report-wide values come
' from absolute XPath lookups on PrArgs.RpXML, while the employee rows and page totals come from
' the page node the caller passes in. The artwork and the data share hard-coded coordinates, such
' as the 565.625 dollars/cents divider and the 34.375 row pitch, so a layout change usually has to
' be made in both places.
Partial Public Class cPrTX_NV_NUCS4072

    ''' <summary>
    ''' Draws page 1: the form artwork when shown, then the heading data, the item 3-12 amounts, up
    ''' to seven employee rows, page totals and counts. The artwork is offset by LMargin/TMargin
    ''' and the data by LPos/TPos, so each can be aligned on its own.
    ''' </summary>
    Friend Sub Print1(ByVal xn_PrPage As System.Xml.XmlNode)

        ' The pens and brushes created below belong to this call. The no-permission exit and the
        ' normal end both dispose the same five objects, so any pen or brush added here has to be
        ' released in both places.
        Dim TextBrush As System.Drawing.Brush
        Dim WhiteBrush As System.Drawing.Brush
        Dim v_DashValues As Single()
        ' FontObj stays Nothing until the artwork block first calls SwitchFont. The data blocks
        ' draw only with GetCourier, so when the artwork is off FontObj is still Nothing at the
        ' end, and the guard there skips disposing it.
        Dim FontObj As Drawing.Font = Nothing
        Dim S As String
        Dim X As Single
        Dim Y As Single
        Dim N As Integer
        ' LineHeight is used only by the ruling loop. The employee rows step by their own IncY of
        ' the same 34.375, so changing one leaves the other unchanged.
        Dim LineHeight As Single
        Dim TxtWidth As Single

        ' The dash pattern is 2 on and 4 off, in multiples of the pen width. With the default
        ' width of 1, the dotted dollars/cents dividers repeat every 6 units.
        Dim v_Dash(1) As Single
        v_Dash(0) = 2.0
        v_Dash(1) = 4.0
        v_DashValues = v_Dash

        'These get our corrective values from Monarch.  They are added to any adjustment in print functions below.
        LMargin -= 0
        TMargin -= 0
        LPos -= 0
        TPos -= 0

        'Init Pens and Brushes
        Dim PenBox As New Drawing.Pen(Drawing.Color.Black) 'setup a Drawing.Pen object
        Dim PenLine As New Drawing.Pen(Drawing.Color.Black) 'setup a Drawing.Pen object
        ' Width 4 gives the heavy rules under items 4 and 11, which close the sums for items 5 and
        ' 12.
        PenLine.Width = 4
        ' PenDotHalf keeps the default width of 1. It draws all five dotted dividers: the
        ' dollars/cents line for items 3-12, the two SSN separators, and the tips and wages
        ' dividers in the employee columns.
        Dim PenDotHalf As New Drawing.Pen(Drawing.Color.Black) 'setup a Drawing.Pen object
        PenDotHalf.DashStyle = Drawing.Drawing2D.DashStyle.Custom
        PenDotHalf.DashPattern = v_DashValues
        ' Red is used only for the instruction notices. All other form artwork uses GetFormBrush.
        TextBrush = New SolidBrush(Color.Red)
        WhiteBrush = New SolidBrush(Color.White)

        ' Every coordinate inside this block is a fixed literal in the current units of
        ' PrArgs.Graphics. Nothing is scaled to the page size, so the layout depends on that
        ' Graphics object's page unit.
        With PrArgs.Graphics

            ' With no page to print, the routine returns before any form or data is drawn.
            If Not Permission Then
                ' Header is given two empty strings and "None", and its return value becomes the Y
                ' where NoPermission starts. X is set to LPos.
                Y = Header("", "", "None")
                X = LPos
                NoPermission(X, Y)
                ' The objects are released here because Exit Sub skips the cleanup at the end. No
                ' font has been set yet on this path, so FontObj is still Nothing and needs no
                ' disposal.
                PenBox.Dispose()
                PenLine.Dispose()
                PenDotHalf.Dispose()
                TextBrush.Dispose()
                WhiteBrush.Dispose()
                Exit Sub
            End If


            ' IsDisplayed draws the artwork even for Print and PrePrint output.
            If PrArgs.IsDisplayed Or bl_DisplayForm Then

                '************************************************************************************
                '************************************************************************************
                '***            L I N E S  A N D  B O X E S
                '************************************************************************************

                'Draw top notice
                FontObj = SwitchFont(FontObj, New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular))
                S = "Page 1"
                ' Right-aligned to end at 784, so a label 30 wide starts at 754.
                X = LMargin + 784 - .MeasureString(S, FontObj).Width
                Y = TMargin + 12.5F
                .DrawString(S, FontObj, GetFormBrush, X, Y)

                ' SwitchFont takes the current FontObj and a newly built font, and its result
                ' becomes FontObj. Every style change in the artwork goes through it, so FontObj
                ' is always the one font that the final disposal releases.
                FontObj = SwitchFont(FontObj, New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold))
                X = LMargin + 34.5F
                Y = TMargin + 18.75F
                ' This notice is drawn with the red TextBrush. The other black artwork text goes
                ' through GetFormBrush.
                .DrawString("DO NOT STAPLE THIS FORM", FontObj, TextBrush, X, Y)

                FontObj = SwitchFont(FontObj, New Drawing.Font("Arial", 12, Drawing.FontStyle.Bold))
                X = LMargin + 239.25F
                Y = TMargin + 45
                ' The 12-point title is split over two lines, at Y 45 and 64.125. Both X values
                ' are fixed rather than measured, so changing the wording means placing each line
                ' again by hand.
                .DrawString("EMPLOYER'S QUARTERLY CONTRIBUTION", FontObj, GetFormBrush, X, Y)
                X = LMargin + 337.75F
                Y = TMargin + 64.125F
                .DrawString("AND WAGE REPORT", FontObj, GetFormBrush, X, Y)

                FontObj = SwitchFont(FontObj, New Drawing.Font("Arial", 6, Drawing.FontStyle.Regular))
                X = LMargin + 87.5F
                Y = TMargin + 42.1875F
                .DrawString("State of Nevada", FontObj, GetFormBrush, X, Y)
                X = LMargin + 16.6875F
                ' The agency block is lifted 25 units. Its lines sit at 42.1875, then 53.125 to
                ' 81.25, 9.375 apart.
                Y = TMargin + 78.125F - 25
                .DrawString("Department of Employment, Training & Rehabilitaion", FontObj, GetFormBrush, X, Y)
                X = LMargin + 45.3125F
                Y = TMargin + 87.5F - 25
                .DrawString("EMPLOYMENT SECURITY DIVISION", FontObj, GetFormBrush, X, Y)
                X = LMargin + 31.25F
                Y = TMargin + 96.875F - 25
                .DrawString("500 E. Third St., Carson City, NV  89713-0030", FontObj, GetFormBrush, X, Y)
                X = LMargin + 66.406F
                Y = TMargin + 106.25F - 25
                .DrawString("Telephone (775) 684-6300", FontObj, GetFormBrush, X, Y)

                X = LMargin + 9.375F
                Y = TMargin + 102.125F
                ' The outer frame runs from 9.375 to 787.5 across and from 102.125 to 1039.625
                ' down. The full-width rules below reuse the 9.375 start and the 778.125 length.
                .DrawRectangle(PenBox, X, Y, 778.125F, 937.5F)

                FontObj = SwitchFont(FontObj, New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold))
                X = LMargin + 14.625F
                Y = TMargin + 106.375F
                ' This red notice sits just inside the top of the frame at 106.375. The company
                ' name and address data printed later start lower, at 164, on the left side of the
                ' header band.
                .DrawString("PLEASE CORRECT ANY NAME OR ADDRESS INFORMATION BELOW.", FontObj, TextBrush, X, Y)
                X = LMargin + 15.625F
                Y = TMargin + 121.875F
                ' The employer account number is printed at LPos + 50 and TPos + 134.375, which is
                ' 12.5 below this label at 121.875.
                .DrawString("1a. EMPLOYER ACCOUNT NUMBER", FontObj, GetFormBrush, X, Y)

                X = LMargin + 400
                Y = TMargin + 102.125F
                ' The divider at 400 stops at 277.25, the bottom of the header band. The one at
                ' 612.5 runs 829 down to 931.125, just above the signature rule at 931.25.
                .DrawLine(PenBox, X, Y, X, Y + 175.125F)
                X = LMargin + 612.5F
                Y = TMargin + 102.125F
                .DrawLine(PenBox, X, Y, X, Y + 829)

                X = LMargin + 9.375F
                Y = TMargin + 277.125F
                ' The header band closes here at 277.125 across the full frame. The item row loop
                ' and the amount column line both take their start from this Y, so moving it means
                ' changing those literals as well.
                .DrawLine(PenBox, X, Y, X + 778.125F, Y)

                FontObj = SwitchFont(FontObj, New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular))
                X = LMargin + 404
                Y = TMargin + 108.125F
                ' Box labels are drawn in two parts: the number at 404 and the caption further
                ' right. The year/quarter is printed at 404, 119.25 and the quarter end date at
                ' 462.5, 130.625, both inside this box, which ends at the rule at 163.125.
                .DrawString("1b. ", FontObj, GetFormBrush, X, Y)
                X = LMargin + 440
                Y = TMargin + 108.125F
                .DrawString("FOR QUARTER ENDING", FontObj, GetFormBrush, X, Y)

                X = LMargin + 614.5F
                Y = TMargin + 108.125F
                ' The 1e box uses the right column from 612.5. The FEIN is printed at 614.5,
                ' 126.875, level with the 1b data.
                .DrawString("1e. ", FontObj, GetFormBrush, X, Y)

                X = LMargin + 648
                Y = TMargin + 108.125F
                .DrawString("FEDERAL I.D. NO.", FontObj, GetFormBrush, X, Y)

                X = LMargin + 400
                Y = TMargin + 163.125F
                ' This rule spans 400 to 787.5, which is 387.5 wide, and closes both the 1b and
                ' the 1e box at 163.125.
                .DrawLine(PenBox, X, Y, X + 387.5F, Y)


                X = LMargin + 404
                Y = TMargin + 168.125F
                .DrawString("1c.", FontObj, GetFormBrush, X, Y)
                X = LMargin + 447
                Y = TMargin + 168.125F
                .DrawString("DELINQUENT AFTER", FontObj, GetFormBrush, X, Y)

                X = LMargin + 400
                Y = TMargin + 215.125F
                ' Unlike the rule above, this one stops at 612.5. 1c and 1d become separate boxes
                ' on the left, while the right column stays open for the IMPORTANT note from 169
                ' down to the black bar at 255.125.
                .DrawLine(PenBox, X, Y, X + 212.5F, Y)


                X = LMargin + 404
                Y = TMargin + 221.125F
                .DrawString("1d.", FontObj, GetFormBrush, X, Y)
                X = LMargin + 466
                Y = TMargin + 221.125F
                ' The 1d box runs from 215.125 to 277.125. It receives the UI rate and CEP rate
                ' lines from the heading data at Y 239.875 and 254.125.
                .DrawString("YOUR RATES", FontObj, GetFormBrush, X, Y)

                FontObj = SwitchFont(FontObj, New Drawing.Font("Arial", 12, Drawing.FontStyle.Regular))
                X = LMargin + 650
                Y = TMargin + 169
                ' The 6-point lines under this heading are placed by hand, with X values of 633,
                ' 622, 633 and 647 and Y stepping by 9, 9 and 10. Changing any line's text means
                ' placing it again.
                .DrawString("IMPORTANT", FontObj, GetFormBrush, X, Y)

                FontObj = SwitchFont(FontObj, New Drawing.Font("Arial", 6, Drawing.FontStyle.Regular))
                X = LMargin + 633
                Y = TMargin + 190
                .DrawString("FOR YOUR PROTECTION, VERIFY", FontObj, GetFormBrush, X, Y)
                X = LMargin + 622
                Y = TMargin + 199
                .DrawString("YOUR FEDERAL I.D. NO. ABOVE. IF IT", FontObj, GetFormBrush, X, Y)
                X = LMargin + 633
                Y = TMargin + 208
                .DrawString("IS IN ERROR, PLEASE ENTER THE", FontObj, GetFormBrush, X, Y)
                X = LMargin + 647
                Y = TMargin + 218
                .DrawString("CORRECT NUMBER HERE:", FontObj, GetFormBrush, X, Y)

                FontObj = SwitchFont(FontObj, New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold))
                ' The filled bar runs from 612.5 to 787.5 across and from 255.125 to 277.125 down,
                ' so its bottom meets the header band rule exactly and its sides match the right
                ' column.
                X = LMargin + 612.5F
                Y = TMargin + 255.125F
                ' The fill must come before the text, or the box would cover the white lettering.
                .FillRectangle(GetFormBrush, X, Y, 175, 22)
                X = LMargin + 624.5F
                Y = TMargin + 262.125F
                ' The lettering uses the shared Brushes.White, not the local WhiteBrush. Shared
                ' system brushes must not be disposed, so this one stays out of the disposal
                ' calls.
                .DrawString("A REPORT MUST BE FILED", FontObj, Brushes.White, X, Y)

                FontObj = SwitchFont(FontObj, New Drawing.Font("Arial", 6, Drawing.FontStyle.Regular))
                X = LMargin + 497
                Y = TMargin + 277.125F
                ' These captions sit at the band rule, 277.125. The dotted divider starts 2 units
                ' lower at 279.125, with "Dollars" to its left at 497 and "Cents" to its right at
                ' 578.25.
                .DrawString("Dollars", FontObj, GetFormBrush, X, Y)
                X = LMargin + 565.625F
                Y = TMargin + 279.125F
                ' 565.625 is the dollars/cents divider for items 3-12. The amount code
                ' right-aligns dollars against this X and starts cents at 568.75, so moving the
                ' divider means moving both.
                .DrawLine(PenDotHalf, X, Y, X, Y + 340.625F)
                X = LMargin + 578.25F
                Y = TMargin + 277.125F
                .DrawString("Cents", FontObj, GetFormBrush, X, Y)

                'Draw 18 Lines
                LineHeight = 34.375F
                ' Row rules fall at 277.125 + 34.375 × (N + 1): 311.5 for N = 0, up to 895.875 for
                ' N = 17. The first ten rows hold items 3-12, the eleventh holds the headings for
                ' items 13-16, and the last seven hold employee rows. Each rule ends at 612.5, the
                ' right column line.
                For N = 0 To 17
                    X = LMargin + 9.375F
                    Y = TMargin + 277.125F + LineHeight + (N * LineHeight)
                    .DrawLine(PenBox, X, Y, X + 603.125F, Y)
                Next
                FontObj = SwitchFont(FontObj, New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular))
                X = LMargin + 14.625F
                Y = TMargin + 282
                .DrawString("3.", FontObj, GetFormBrush, X, Y)
                X = LMargin + 31.25F
                Y = TMargin + 282
                ' Item labels start 4.875 below each ruled row top and step by the rule pitch:
                ' 282, 316.375, 350.75 and so on, up to 591.375 for item 12 and 625.75 for item
                ' 13. Second caption lines sit 15.625 lower, for example 297.625 for item 3.
                .DrawString("TOTAL GROSS WAGES (INCLUDING TIPS) PAID THIS QUARTER", FontObj, GetFormBrush, X, Y)
                X = LMargin + 31.25F
                Y = TMargin + 297.625F
                .DrawString("(If you paid no wages, write ""NONE,"" sign report and return.)", FontObj, GetFormBrush, X, Y)

                S = "(See Instructions)"
                ' Right-aligned to end at 456.25, which is 6.25 left of the amount column line at
                ' 462.5.
                X = LMargin + 456.25F - .MeasureString(S, FontObj).Width
                Y = TMargin + 297.625F
                .DrawString(S, FontObj, GetFormBrush, X, Y)
                X = LMargin + 14.625F
                Y = TMargin + 316.375F
                .DrawString("4.", FontObj, GetFormBrush, X, Y)
                X = LMargin + 31.25F
                Y = TMargin + 316.375F
                .DrawString("LESS WAGES IN EXCESS OF", FontObj, GetFormBrush, X, Y)
                ' "PER INDIVIDUAL" is placed at 303.125, which leaves room after the first
                ' caption. The data block prints the formatted wage base in that gap at 193.75,
                ' 313.25.
                X = LMargin + 303.125F
                Y = TMargin + 316.375F
                .DrawString("PER INDIVIDUAL", FontObj, GetFormBrush, X, Y)
                X = LMargin + 31.25F
                Y = TMargin + 332
                .DrawString("(Cannot exceed amount in Item 3.)", FontObj, GetFormBrush, X, Y)
                S = "(See Instructions)"
                X = LMargin + 456.25F - .MeasureString(S, FontObj).Width
                Y = TMargin + 332
                .DrawString(S, FontObj, GetFormBrush, X, Y)

                X = LMargin + 462.5F
                Y = TMargin + 345.875F
                ' This heavy rule covers only the amount column, 462.5 to 612.5, and is drawn over
                ' the item 4 row's bottom rule at 345.875. The item 11 rule at 586.5 does the same
                ' for the item 12 row.
                .DrawLine(PenLine, X, Y, X + 150, Y)

                X = LMargin + 14.625F
                Y = TMargin + 350.75F
                .DrawString("5.", FontObj, GetFormBrush, X, Y)
                X = LMargin + 31.25F
                Y = TMargin + 350.75F
                .DrawString("TAXABLE WAGES PAID THIS QUARTER (Item 3 less item 4.)", FontObj, GetFormBrush, X, Y)
                X = LMargin + 14.625F
                Y = TMargin + 385.125F
                .DrawString("6.", FontObj, GetFormBrush, X, Y)
                X = LMargin + 31.25F
                Y = TMargin + 385.125F
                .DrawString("UI AMOUNT DUE THIS QUARTER (Item 5 x your UI Rate shown in Item 1d.)", FontObj, GetFormBrush, X, Y)

                X = LMargin + 283.7546F
                Y = TMargin + 397.125F
                .DrawLine(PenBox, X, Y, X + 11, Y)


                X = LMargin + 14.625F
                Y = TMargin + 419.5F
                .DrawString("7.", FontObj, GetFormBrush, X, Y)
                X = LMargin + 31.25F
                Y = TMargin + 419.5F
                .DrawString("CEP AMOUNT DUE THIS QUARTER (Item 5 x the CEP Rate in Item 1d.)", FontObj, GetFormBrush, X, Y)
                X = LMargin + 287.4892F
                Y = TMargin + 431.5F
                .DrawLine(PenBox, X, Y, X + 25, Y)

                S = "(Add)"
                ' Every marker at the right of the label area, whether "(Add)", "(Subtract)" or
                ' "(See Instructions)", is measured in the current font and right-aligned to
                ' 456.25. A font change before one of them would move where it starts but not
                ' where it ends.
                X = LMargin + 456.25F - .MeasureString(S, FontObj).Width
                Y = TMargin + 419.5F
                .DrawString(S, FontObj, GetFormBrush, X, Y)
                X = LMargin + 31.25F
                Y = TMargin + 435.125F
                .DrawString("(Do not include the CEP amount on federal unemployment tax return Form 940.)", FontObj, GetFormBrush, X, Y)

                X = LMargin + 14.625F
                Y = TMargin + 453.875F
                .DrawString("8.", FontObj, GetFormBrush, X, Y)
                X = LMargin + 31.25F
                Y = TMargin + 453.875F
                .DrawString("PRIOR CREDIT (Attach ""Statement of Employer Account"")", FontObj, GetFormBrush, X, Y)

                S = "(Subtract)"
                X = LMargin + 456.25F - .MeasureString(S, FontObj).Width
                Y = TMargin + 453.875F
                .DrawString(S, FontObj, GetFormBrush, X, Y)


                X = LMargin + 14.625F
                Y = TMargin + 488.25F
                .DrawString("9.", FontObj, GetFormBrush, X, Y)
                X = LMargin + 31.25F
                Y = TMargin + 488.25F
                .DrawString("CHARGE FOR LATE FILING OF THIS REPORT", FontObj, GetFormBrush, X, Y)
                X = LMargin + 31.25F
                Y = TMargin + 503.875F
                .DrawString("(One or more days late add $5 forfeit.)", FontObj, GetFormBrush, X, Y)
                S = "(Add)"
                X = LMargin + 456.25F - .MeasureString(S, FontObj).Width
                Y = TMargin + 488.25F
                .DrawString(S, FontObj, GetFormBrush, X, Y)


                X = LMargin + 12.625F
                Y = TMargin + 522.625F
                .DrawString("10.", FontObj, GetFormBrush, X, Y)
                X = LMargin + 31.25F
                Y = TMargin + 522.625F
                .DrawString("ADDITIONAL CHARGE FOR LATE FILING, AFTER 10 DAYS", FontObj, GetFormBrush, X, Y)
                X = LMargin + 31.25F
                Y = TMargin + 538.25F
                .DrawString("(Item 5 x 1/10% (.001) for each month or part of month delinquent.)", FontObj, GetFormBrush, X, Y)
                S = "(Add)"
                X = LMargin + 456.25F - .MeasureString(S, FontObj).Width
                Y = TMargin + 522.625F
                .DrawString(S, FontObj, GetFormBrush, X, Y)


                X = LMargin + 12.625F
                Y = TMargin + 557
                .DrawString("11.", FontObj, GetFormBrush, X, Y)
                X = LMargin + 31.25F
                Y = TMargin + 557
                .DrawString("INTEREST ON PAST DUE UI CONTRIBUTIONS", FontObj, GetFormBrush, X, Y)
                S = "(Add)"
                X = LMargin + 456.25F - .MeasureString(S, FontObj).Width
                Y = TMargin + 557
                .DrawString(S, FontObj, GetFormBrush, X, Y)
                X = LMargin + 31.25F
                Y = TMargin + 572.625F
                .DrawString("(Item 6 x 1% (.01) for each month or part of month delinquent.)", FontObj, GetFormBrush, X, Y)
                S = "(See Instructions)"
                X = LMargin + 456.25F - .MeasureString(S, FontObj).Width
                Y = TMargin + 572.625F
                .DrawString(S, FontObj, GetFormBrush, X, Y)

                X = LMargin + 462.5F
                Y = TMargin + 586.5F
                .DrawLine(PenLine, X, Y, X + 150, Y)

                X = LMargin + 12.625F
                Y = TMargin + 591.375F
                .DrawString("12.", FontObj, GetFormBrush, X, Y)
                X = LMargin + 31.25F
                Y = TMargin + 591.375F
                .DrawString("TOTAL PAYMENT DUE (Total Items 6 through 11.) MAKE PAYABLE TO NEVADA", FontObj, GetFormBrush, X, Y)
                X = LMargin + 31.25F
                Y = TMargin + 607
                .DrawString("EMPLOYMENT SECURITY DIVISION.", FontObj, GetFormBrush, X, Y)
                FontObj = SwitchFont(FontObj, New Drawing.Font("Arial", 6, Drawing.FontStyle.Regular))
                X = LMargin + 245.25F
                Y = TMargin + 607
                ' This red note shares the 607 line with "EMPLOYMENT SECURITY DIVISION." in
                ' 6-point type. The next block switches back to 8-point before the item 13
                ' heading.
                .DrawString("Please enter Employer Account Number on check.", FontObj, TextBrush, X, Y)

                X = LMargin + 462.5F
                Y = TMargin + 277.125F
                ' The amount column line runs from the header band down to 931.125.
                .DrawLine(PenBox, X, Y, X, Y + 654)
                FontObj = SwitchFont(FontObj, New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular))
                X = LMargin + 12.625F
                Y = TMargin + 625.75F
                ' The item 13-16 headings fill the eleventh ruled row, from 620.875 to 655.25,
                ' with captions at 625.75 and at 639.375 or 641.375. The column data area below
                ' begins at 656.4.
                .DrawString("13.", FontObj, GetFormBrush, X, Y)
                X = LMargin + 31.25F
                Y = TMargin + 625.75F
                .DrawString("SOCIAL SECURITY", FontObj, GetFormBrush, X, Y)
                X = LMargin + 53.125F
                Y = TMargin + 639.375F
                .DrawString("NUMBER", FontObj, GetFormBrush, X, Y)

                X = LMargin + 146.75F
                Y = TMargin + 622.025F
                ' The column lines at 146.75, 343.625 and 462.375 all start at 622.025 and run
                ' 309.375 down to 931.4. They pass through the item 19/20 row and reach the
                ' signature rule at 931.25.
                .DrawLine(PenBox, X, Y, X, Y + 309.375F)

                ' The two SSN dividers start at 656.4 and run 240.625, ending at 897.025, above
                ' the item 19 box at 898.75. The bottom row holds no SSN. The tips and wages
                ' dividers run 275, to 931.4, because the page totals in that row are split the
                ' same way.
                X = LMargin + 59.16F
                Y = TMargin + 656.4F
                ' The dotted SSN separators split the three number groups. Page 1 data is drawn at
                ' 19.5, 67.285 and 103.75 so each group falls between them.
                .DrawLine(PenDotHalf, X, Y, X, Y + 240.625F)
                X = LMargin + 93.625F
                Y = TMargin + 656.4F
                .DrawLine(PenDotHalf, X, Y, X, Y + 240.625F)

                X = LMargin + 149.875F
                Y = TMargin + 625.75F
                .DrawString("14.", FontObj, GetFormBrush, X, Y)
                X = LMargin + 206.125F
                Y = TMargin + 625.75F
                .DrawString("EMPLOYEE NAME", FontObj, GetFormBrush, X, Y)

                FontObj = SwitchFont(FontObj, New Drawing.Font("Arial", 6, Drawing.FontStyle.Bold))
                X = LMargin + 162.375F
                Y = TMargin + 641.375F
                .DrawString("Do not make adjustments to prior quarters.", FontObj, TextBrush, X, Y)

                X = LMargin + 343.625F
                Y = TMargin + 622.025F
                ' The name column spans 146.75 to 343.625. Employee names are drawn from 153, and
                ' the tips column begins at this line.
                .DrawLine(PenBox, X, Y, X, Y + 309.375F)

                'EMPLOYEES SMALL BOXES
                FontObj = SwitchFont(FontObj, New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular))
                X = LMargin + 346.75F
                Y = TMargin + 625.75F
                .DrawString("15.", FontObj, GetFormBrush, X, Y)
                X = LMargin + 371.75F
                Y = TMargin + 625.75F
                .DrawString("TOTAL TIPS", FontObj, GetFormBrush, X, Y)
                X = LMargin + 371.75F
                Y = TMargin + 641.375F
                .DrawString("REPORTED", FontObj, GetFormBrush, X, Y)

                X = LMargin + 462.375F
                Y = TMargin + 622.025F
                ' This line at 462.375 lies 0.125 left of the full-height amount line at 462.5
                ' drawn earlier, so on paper the two print as a single rule.
                .DrawLine(PenBox, X, Y, X, Y + 309.375F)

                X = LMargin + 421.75F
                Y = TMargin + 656.4F
                ' This is the dollars/cents divider for the tips column. Tips right-align against
                ' 421.75 and cents start at 424.875, the same 3.125 gap used in the wages column.
                .DrawLine(PenDotHalf, X, Y, X, Y + 275)

                X = LMargin + 468.75F
                Y = TMargin + 625.75F
                .DrawString("16.   TOTAL GROSS", FontObj, GetFormBrush, X, Y)
                X = LMargin + 468.75F
                Y = TMargin + 641.375F
                .DrawString("WAGES INCLUDING TIPS", FontObj, GetFormBrush, X, Y)

                FontObj = SwitchFont(FontObj, New Drawing.Font("Arial", 6, Drawing.FontStyle.Regular))
                X = LMargin + 368.125F
                Y = TMargin + 656.4F
                .DrawString("Dollars", FontObj, GetFormBrush, X, Y)
                X = LMargin + 431.375F
                Y = TMargin + 656.4F
                .DrawString("Cents", FontObj, GetFormBrush, X, Y)
                X = LMargin + 500
                Y = TMargin + 656.4F
                .DrawString("Dollars", FontObj, GetFormBrush, X, Y)
                X = LMargin + 575.25F
                Y = TMargin + 656.4F
                .DrawString("Cents", FontObj, GetFormBrush, X, Y)


                X = LMargin + 565.625F
                Y = TMargin + 656.4F
                ' The wages divider reuses 565.625 from items 3-12. Employee wages, the page total
                ' and the item amounts all end their dollars at the same X, and their cents all
                ' start at 568.75.
                .DrawLine(PenDotHalf, X, Y, X, Y + 275)

                FontObj = SwitchFont(FontObj, New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular))
                X = LMargin + 12.625F
                Y = TMargin + 900.75F
                .DrawString("19.", FontObj, GetFormBrush, X, Y)
                X = LMargin + 31.25F
                Y = TMargin + 900.75F
                ' The item 19 captions sit at 900.75 and 914.375, inside the band between the last
                ' employee rule at 895.875 and the signature rule at 931.25.
                .DrawString("TOTAL PAGES", FontObj, GetFormBrush, X, Y)
                X = LMargin + 31.25F
                Y = TMargin + 914.375F
                .DrawString("THIS REPORT", FontObj, GetFormBrush, X, Y)

                X = LMargin + 115.5F
                Y = TMargin + 898.75F
                ' Box for item 19. The last page number is drawn inside it at 119.75.
                .DrawRectangle(PenBox, X, Y, 28.125F, 28.125F)

                X = LMargin + 149.875F
                Y = TMargin + 900.75F
                .DrawString("20. TOTAL TIPS AND TOTAL", FontObj, GetFormBrush, X, Y)
                X = LMargin + 149.875F
                Y = TMargin + 916.375F
                .DrawString("WAGES THIS PAGE", FontObj, GetFormBrush, X, Y)

                X = LMargin + 259.25F
                Y = TMargin + 921.875F
                ' This rule runs from 259.25 to 331.25, out from the item 20 caption.
                ' SetDollarCent is then given its right end, 331.125, with Y 917.375 and the value
                ' 6.
                .DrawLine(PenBox, X, Y, X + 72, Y)

                X = LMargin + 331.125F
                Y = TMargin + 917.375F
                SetDollarCent(X, Y, 6)

                X = LMargin + 9.375F
                Y = TMargin + 931.25F
                ' The signature rule at 931.25 spans the full frame width. The column lines and
                ' the 612.5 divider all end at or just past it.
                .DrawLine(PenBox, X, Y, X + 778.125F, Y)


                X = LMargin + 345.875F
                Y = TMargin + 913.25F
                ' The "$" signs for the page totals sit just right of the column lines, at 345.875
                ' for tips and 464.75 for wages. The total figures themselves are drawn later at Y
                ' 916.375.
                .DrawString("$", FontObj, GetFormBrush, X, Y)

                X = LMargin + 464.75F
                Y = TMargin + 913.25F
                .DrawString("$", FontObj, GetFormBrush, X, Y)


                X = LMargin + 15.625F
                Y = TMargin + 937.5F
                ' Item 21 starts 6.25 below the signature rule. The signature and preparer lines
                ' below are drawn at 975, with their captions 1 unit under them at 976.
                .DrawString("21.  I certify that the information contained on this report and the attachments is true and correct.", FontObj, GetFormBrush, X, Y)
                X = LMargin + 15.625F
                Y = TMargin + 975
                .DrawLine(PenBox, X, Y, X + 362.5F, Y)

                X = LMargin + 15.625F
                Y = TMargin + 976
                .DrawString("Signed/Title", FontObj, GetFormBrush, X, Y)
                X = LMargin + 393.75F
                Y = TMargin + 975
                ' The preparer line starts at 393.75, the same X at which the data block prints
                ' the preparer's name. The name is drawn at Y 960, 15 above this rule.
                .DrawLine(PenBox, X, Y, X + 387.5F, Y)

                X = LMargin + 393.75F
                Y = TMargin + 976
                .DrawString("Name of Preparer if Other Than Employer", FontObj, GetFormBrush, X, Y)


                X = LMargin + 12.625F
                Y = TMargin + 1002.25F
                ' Each phone field is framed by a printed pair of parentheses. For the fax field
                ' they are at 12.625 and 57.625. The area code data lands at 25, inside them, and
                ' the number lands at 65.75, 8.125 past the closing one.
                .DrawString("(", FontObj, GetFormBrush, X, Y)
                X = LMargin + 57.625F
                Y = TMargin + 1002.25F
                .DrawString(")", FontObj, GetFormBrush, X, Y)

                X = LMargin + 15.75F
                Y = TMargin + 1015.625F
                .DrawLine(PenBox, X, Y, X + 193.75F, Y)
                X = LMargin + 15.625F
                Y = TMargin + 1016.625F
                .DrawString("Area Code  Fax Number", FontObj, GetFormBrush, X, Y)

                X = LMargin + 206.625F
                Y = TMargin + 1002.25F
                .DrawString("(", FontObj, GetFormBrush, X, Y)
                X = LMargin + 251.625F
                Y = TMargin + 1002.25F
                .DrawString(")", FontObj, GetFormBrush, X, Y)
                X = LMargin + 209.75F
                Y = TMargin + 1015.625F
                .DrawLine(PenBox, X, Y, X + 165.625F, Y)
                X = LMargin + 209.625F
                Y = TMargin + 1016.625F
                .DrawString("Area Code  Telephone Number", FontObj, GetFormBrush, X, Y)

                X = LMargin + 391.75F
                Y = TMargin + 1002.25F
                .DrawString("(", FontObj, GetFormBrush, X, Y)
                X = LMargin + 436.75F
                Y = TMargin + 1002.25F
                .DrawString(")", FontObj, GetFormBrush, X, Y)
                X = LMargin + 393.75F
                Y = TMargin + 1015.625F
                .DrawLine(PenBox, X, Y, X + 206.25F, Y)
                X = LMargin + 393.75F
                Y = TMargin + 1016.625F
                .DrawString("Area Code          Telephone Number", FontObj, GetFormBrush, X, Y)

                X = LMargin + 612.5F
                Y = TMargin + 1015.625F
                .DrawLine(PenBox, X, Y, X + 168.75F, Y)
                X = LMargin + 668.75F
                Y = TMargin + 1016.625F
                .DrawString("Date", FontObj, GetFormBrush, X, Y)

                X = LMargin + 12.5F
                Y = TMargin + 1044
                ' The form number is drawn at 1044, below the frame bottom at 1039.625. The
                ' heading lines above 102.125 are the only other artwork outside the frame.
                .DrawString("NUC-4072 (Rev.9-06)", FontObj, GetFormBrush, X, Y)

                FontObj = SwitchFont(FontObj, New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular))
                X = LMargin + 624.5F
                Y = TMargin + 283.375F
                ' The right column below the header band starts with this banner at 283.375. The
                ' rule at 299 separates it from item 2.
                .DrawString("INSTRUCTIONS ENCLOSED", FontObj, GetFormBrush, X, Y)


                X = LMargin + 612.5F
                Y = TMargin + 299
                .DrawLine(PenBox, X, Y, X + 175, Y)

                X = LMargin + 618.75F
                Y = TMargin + 300.875F
                .DrawString("2.", FontObj, GetFormBrush, X, Y)
                FontObj = SwitchFont(FontObj, New Drawing.Font("Arial", 8, Drawing.FontStyle.Bold))
                X = LMargin + 637.5F
                Y = TMargin + 300.875F
                .DrawString("REPORT OF CHANGES", FontObj, GetFormBrush, X, Y)
                FontObj = SwitchFont(FontObj, New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular))
                X = LMargin + 618.75F
                Y = TMargin + 313.375F
                .DrawString("If any if the following changes", FontObj, GetFormBrush, X, Y)
                X = LMargin + 618.75F
                Y = TMargin + 327.4375F
                .DrawString("have occurred, please check the", FontObj, GetFormBrush, X, Y)
                X = LMargin + 618.75F
                Y = TMargin + 339.9375F
                .DrawString("appropriate box and provide", FontObj, GetFormBrush, X, Y)
                X = LMargin + 618.75F
                Y = TMargin + 354
                .DrawString("details on page 2.", FontObj, GetFormBrush, X, Y)

                X = LMargin + 631.25F
                Y = TMargin + 369.625F
                ' The report-of-changes checkboxes follow a two-level pattern. Top-level options
                ' use 12.5 boxes at 631.25 with text at 650. The three ownership sub-options below
                ' use 9.375 boxes indented to 640.625, with text at 654.25.
                .DrawRectangle(PenBox, X, Y, 12.5F, 12.5F)
                X = LMargin + 650
                Y = TMargin + 369.625F
                .DrawString("Business Discontinued", FontObj, GetFormBrush, X, Y)
                X = LMargin + 631.25F
                Y = TMargin + 388.375F
                .DrawRectangle(PenBox, X, Y, 12.5F, 12.5F)
                X = LMargin + 650
                Y = TMargin + 388.375F
                .DrawString("Ownership Charge", FontObj, GetFormBrush, X, Y)


                X = LMargin + 640.625F
                Y = TMargin + 407.125F
                ' Sub-option rows step by 18.75 (407.125, 425.875, 444.625), the same pitch as the
                ' top-level rows from 369.625, so the whole list keeps an even spacing.
                .DrawRectangle(PenBox, X, Y, 9.375F, 9.375F)
                X = LMargin + 654.25F
                Y = TMargin + 407.125F
                .DrawString("Entire Business Sold", FontObj, GetFormBrush, X, Y)


                X = LMargin + 640.625F
                Y = TMargin + 425.875F
                .DrawRectangle(PenBox, X, Y, 9.375F, 9.375F)
                X = LMargin + 654.25F
                Y = TMargin + 425.875F
                .DrawString("Part of Business Sold", FontObj, GetFormBrush, X, Y)

                X = LMargin + 640.625F
                Y = TMargin + 444.625F
                .DrawRectangle(PenBox, X, Y, 9.375F, 9.375F)
                X = LMargin + 654.25F
                Y = TMargin + 444.625F
                .DrawString("Legal Ownership Change", FontObj, GetFormBrush, X, Y)

                X = LMargin + 631.25F
                Y = TMargin + 463.375F
                .DrawRectangle(PenBox, X, Y, 12.5F, 12.5F)
                X = LMargin + 650
                Y = TMargin + 463.375F
                .DrawString("Business Added", FontObj, GetFormBrush, X, Y)

                X = LMargin + 612.5F
                Y = TMargin + 483.375F
                ' This rule at 483.375 closes the report of changes. The area from here to the
                ' rule at 720.875 carries only the division-use caption and has no data drawn into
                ' it.
                .DrawLine(PenBox, X, Y, X + 175, Y)

                X = LMargin + 625
                Y = TMargin + 489.625F
                .DrawString("(FOR DIVISION USE ONLY)", FontObj, GetFormBrush, X, Y)

                X = LMargin + 612.5F
                Y = TMargin + 720.875F
                ' The rule at 720.875 opens the item 17 area. A second rule at 783.375 closes it,
                ' and item 18 fills the space below.
                .DrawLine(PenBox, X, Y, X + 175, Y)

                X = LMargin + 618.75F
                Y = TMargin + 724
                .DrawString("17. NUMBER OF WORKERS", FontObj, GetFormBrush, X, Y)
                X = LMargin + 618.75F
                Y = TMargin + 736.625F
                .DrawString("      LISTED ON THIS REPORT", FontObj, GetFormBrush, X, Y)


                X = LMargin + 650.75F
                Y = TMargin + 749.25F
                ' DrawBox is given a 112.5 by 31.25 area at 650.75, 749.25, along with the values
                ' 30 and black. The item 17 worker count is printed inside it at 677, 758.625.
                DrawBox(X, Y, 112.5F, 31.25F, 30, Color.Black)


                X = LMargin + 612.5F
                Y = TMargin + 783.375F
                .DrawLine(PenBox, X, Y, X + 175, Y)

                X = LMargin + 618.75F
                Y = TMargin + 786.5F
                .DrawString("18. FOR EACH MONTH,", FontObj, GetFormBrush, X, Y)
                X = LMargin + 618.75F
                Y = TMargin + 800.125F
                .DrawString("  REPORT THE NUMBER OF", FontObj, GetFormBrush, X, Y)
                X = LMargin + 618.75F
                Y = TMargin + 813.75F
                .DrawString("  WORKERS WHO WORKED", FontObj, GetFormBrush, X, Y)
                X = LMargin + 618.75F
                Y = TMargin + 827.375F
                .DrawString("  DURING OR RECEIVED", FontObj, GetFormBrush, X, Y)
                X = LMargin + 618.75F
                Y = TMargin + 841
                .DrawString("  PAY FOR THE PAYROLL", FontObj, GetFormBrush, X, Y)
                X = LMargin + 618.75F
                Y = TMargin + 854.625F
                .DrawString("  PERIOD WHICH INCLUDES", FontObj, GetFormBrush, X, Y)
                X = LMargin + 618.75F
                Y = TMargin + 868.25F
                .DrawString("  THE 12TH OF THE MONTH.", FontObj, GetFormBrush, X, Y)

                X = LMargin + 625
                Y = TMargin + 896.875F
                ' The item 18 boxes are 50 wide, with edges at 625, 675, 725 and 775. The labels
                ' and the month counts both use X 634.375, 684.375 and 734.375, which is 9.375
                ' into each box.
                .DrawRectangle(PenBox, X, Y, 150, 28.125F)

                X = LMargin + 625
                Y = TMargin + 887.55F
                ' The item 18 dividers start at 887.55, 9.325 above the box top at 896.875, and
                ' end at 925.05. They extend up through the month labels at 884.425, so each label
                ' sits in its own column.
                .DrawLine(PenBox, X, Y, X, Y + 37.5F)
                X = LMargin + 675
                Y = TMargin + 887.55F
                .DrawLine(PenBox, X, Y, X, Y + 37.5F)
                X = LMargin + 725
                Y = TMargin + 887.55F
                .DrawLine(PenBox, X, Y, X, Y + 37.5F)
                X = LMargin + 775
                Y = TMargin + 887.55F
                .DrawLine(PenBox, X, Y, X, Y + 37.5F)
                FontObj = SwitchFont(FontObj, New Drawing.Font("Arial", 6, Drawing.FontStyle.Regular))
                X = LMargin + 634.375F
                Y = TMargin + 884.425F
                .DrawString("1 MO", FontObj, GetFormBrush, X, Y)
                X = LMargin + 684.375F
                Y = TMargin + 884.425F
                .DrawString("2 MO", FontObj, GetFormBrush, X, Y)
                X = LMargin + 734.375F
                Y = TMargin + 884.425F
                .DrawString("3 MO", FontObj, GetFormBrush, X, Y)

            End If

            ' Heading data. Every node read here must exist: SelectSingleNode returns Nothing for
            ' a missing node, and reading InnerText then throws.
            If PrArgs.IsDisplayed Or bl_DisplayData Then
                'DISPLAY HEADING DATA

                'State Account Number
                S = PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText.ToUpper
                ' The account number is uppercased and printed under the 1a label. Unlike the
                ' address lines, it is not shortened to fit.
                X = LPos + 50
                Y = TPos + 134.375F
                .DrawString(S, GetCourier, GetFormBrush, X, Y)
                TxtWidth = .MeasureString("X", GetCourier).Height - 3.125

                'Company and Address
                X = LPos + 34.375F
                Y = TPos + 164
                ' The company name is uppercased but not passed through ReduceDataToFitSize. Only
                ' the address lines below are reduced to the 280 width.
                S = PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper()
                .DrawString(S, GetCourier, GetFormBrush, X, Y)

                ' cPrAddress receives the Company node, and its Lines array supplies the address
                ' lines. A zero-length array gives an upper bound of -1, so the loop draws nothing
                ' and only the name appears.
                Dim oAddr As New cPrAddress(PrArgs.RpXML.SelectSingleNode("//Company"))
                For N = 0 To oAddr.Lines.GetUpperBound(0)
                    ' Each line is uppercased first and then given to ReduceDataToFitSize with a
                    ' width of 280 in the Courier font. The result is what gets drawn.
                    S = ReduceDataToFitSize(oAddr.Lines(N).ToUpper, 280, GetCourier)
                    X = LPos + 34.375F
                    ' The name sits at 164 and address line N at 164 + CourierDY × (N + 1), so the
                    ' first address line is one Courier line below the name.
                    Y = TPos + 164 + (CourierDY * (N + 1))
                    .DrawString(S, GetCourier, GetFormBrush, X, Y)
                Next

                'Year Quarter
                S = PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText & "/"
                ' Year and quarter are joined with a slash exactly as stored; neither is checked
                ' or padded.
                S = S & PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
                ' The year/quarter sits at the left of the 1b box at 404, 119.25. The quarter end
                ' date goes to its right at 462.5 and slightly lower, at 130.625.
                X = LPos + 404
                Y = TPos + 119.25F
                .DrawString(S, GetCourier, GetFormBrush, X, Y)

                'Quarter End Date
                S = Format(CDate(PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText), DateFormat)
                ' CDate parses DateEnd using the current culture, so the stored text must be in a
                ' form that culture accepts. DateFormat decides the printed form.
                X = LPos + 462.5F
                Y = TPos + 130.625F
                .DrawString(S, GetCourier, GetFormBrush, X, Y)

                'Delinquent Date
                S = Format(CDate(PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DelinquentDate").InnerText), DateFormat)
                X = LPos + 462.5F
                Y = TPos + 191
                .DrawString(S, GetCourier, GetFormBrush, X, Y)

                'UI Rate and CEP Rate
                S = "UI RATE = " & PrArgs.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText & "%"
                ' The rate text is printed as stored with "%" appended, so it must already be a
                ' percentage.
                X = LPos + 437.5F
                Y = TPos + 239.875F
                .DrawString(S, GetCourier, GetFormBrush, X, Y)
                ' The CEP line sits 14.25 below the UI line and starts 9.375 further left. Both
                ' are built by plain string concatenation, so an empty rate node prints "CEP RATE
                ' = %".
                S = "CEP RATE = " & PrArgs.RpXML.SelectSingleNode("//UIData/UI_CEPRate").InnerText & "%"
                X = LPos + 428.125F
                Y = TPos + 254.125F
                .DrawString(S, GetCourier, GetFormBrush, X, Y)

                'Federal ID
                S = PrArgs.RpXML.SelectSingleNode("//Company/FEIN").InnerText
                X = LPos + 614.5F
                Y = TPos + 126.875F
                .DrawString(S, GetCourier, GetFormBrush, X, Y)

                ' CDec then "$#,##0.00": a stored 12345.6 prints as "$12,345.60", with group and
                ' decimal marks taken from the current culture.
                S = Format(CDec(PrArgs.RpXML.SelectSingleNode("//UIData/UI_Wagebase").InnerText), "$#,##0.00")
                ' The wage base is placed in the gap left in the item 4 caption. It is the only
                ' amount in this method parsed as a number, so non-numeric text in UI_Wagebase
                ' makes CDec throw.
                X = LPos + 193.75F
                Y = TPos + 313.25F
                .DrawString(S, GetCourier, GetFormBrush, X, Y)

            End If

            ' PrePrint's only flag is bl_DisplayLogo, so this block also runs for preprinted
            ' forms. Amounts, employee rows and counts are printed there, while the heading data
            ' above is not.
            If PrArgs.IsDisplayed Or bl_DisplayLogo Or bl_DisplayData Then

                ' str and intpos are reused for every split below. Each split overwrites both
                ' before use, so nothing carries over from one amount to the next.
                Dim str As String = ""
                Dim intpos As Integer = 0

                '3 
                S = PrArgs.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
                ' Amounts are split as text, not parsed. The value must contain "." followed by at
                ' least two characters, or Substring throws; IndexOf returns -1 when there is no
                ' point. "1234.56" prints "1234" ending at 565.625 and "56" from 568.75. A third
                ' decimal is dropped, not rounded ("12.345" gives "12" and "34"), and no group
                ' separators are added.
                intpos = S.IndexOf(".")
                str = S.Substring(0, intpos)
                X = LPos + 565.625F - .MeasureString(str, GetCourier).Width
                ' The amount rows step by the rule pitch from 295.625. Item 3 + k lands at 295.625
                ' + 34.375 × k, so item 6 is at 398.75 and item 10 at 536.25.
                Y = TPos + 295.625F
                .DrawString(str, GetCourier, GetFormBrush, X, Y)
                str = S.Substring(intpos + 1, 2)
                X = LPos + 568.75F
                Y = TPos + 295.625F
                .DrawString(str, GetCourier, GetFormBrush, X, Y)

                '4 
                S = PrArgs.RpXML.SelectSingleNode("//UIData/UI_ExcessWages").InnerText
                intpos = S.IndexOf(".")
                str = S.Substring(0, intpos)
                X = LPos + 565.625F - .MeasureString(str, GetCourier).Width
                ' 332 - 2 evaluates to 330, which is exactly 295.625 + 34.375, so item 4 keeps the
                ' same pitch as the others. Item 12's 607 - 2 gives 605, which is 295.625 + 9 ×
                ' 34.375.
                Y = TPos + 332 - 2
                .DrawString(str, GetCourier, GetFormBrush, X, Y)
                str = S.Substring(intpos + 1, 2)
                X = LPos + 568.75F
                Y = TPos + 332 - 2
                .DrawString(str, GetCourier, GetFormBrush, X, Y)

                '5 
                S = PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText
                intpos = S.IndexOf(".")
                str = S.Substring(0, intpos)
                X = LPos + 565.625F - .MeasureString(str, GetCourier).Width
                Y = TPos + 364.375F
                .DrawString(str, GetCourier, GetFormBrush, X, Y)
                str = S.Substring(intpos + 1, 2)
                X = LPos + 568.75F
                Y = TPos + 364.375F
                .DrawString(str, GetCourier, GetFormBrush, X, Y)

                '6 
                S = PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText
                intpos = S.IndexOf(".")
                str = S.Substring(0, intpos)
                X = LPos + 565.625F - .MeasureString(str, GetCourier).Width
                Y = TPos + 398.75F
                .DrawString(str, GetCourier, GetFormBrush, X, Y)
                str = S.Substring(intpos + 1, 2)
                X = LPos + 568.75F
                Y = TPos + 398.75F
                .DrawString(str, GetCourier, GetFormBrush, X, Y)

                '7 
                S = PrArgs.RpXML.SelectSingleNode("//UIData/UI_CEPAmount").InnerText
                intpos = S.IndexOf(".")
                str = S.Substring(0, intpos)
                X = LPos + 565.625F - .MeasureString(str, GetCourier).Width
                Y = TPos + 433.125F
                .DrawString(str, GetCourier, GetFormBrush, X, Y)
                str = S.Substring(intpos + 1, 2)
                X = LPos + 568.75F
                Y = TPos + 433.125F
                .DrawString(str, GetCourier, GetFormBrush, X, Y)

                '8 
                S = PrArgs.RpXML.SelectSingleNode("//UIData/UI_Credit").InnerText
                intpos = S.IndexOf(".")
                str = S.Substring(0, intpos)
                X = LPos + 565.625F - .MeasureString(str, GetCourier).Width
                Y = TPos + 467.5F
                .DrawString(str, GetCourier, GetFormBrush, X, Y)
                str = S.Substring(intpos + 1, 2)
                X = LPos + 568.75F
                Y = TPos + 467.5F
                .DrawString(str, GetCourier, GetFormBrush, X, Y)

                '9 
                S = PrArgs.RpXML.SelectSingleNode("//UIData/UI_LateFile").InnerText
                intpos = S.IndexOf(".")
                str = S.Substring(0, intpos)
                X = LPos + 565.625F - .MeasureString(str, GetCourier).Width
                Y = TPos + 501.875F
                .DrawString(str, GetCourier, GetFormBrush, X, Y)
                str = S.Substring(intpos + 1, 2)
                X = LPos + 568.75F
                Y = TPos + 501.875F
                .DrawString(str, GetCourier, GetFormBrush, X, Y)

                '10 
                S = PrArgs.RpXML.SelectSingleNode("//UIData/UI_LateAdditional").InnerText
                intpos = S.IndexOf(".")
                str = S.Substring(0, intpos)
                X = LPos + 565.625F - .MeasureString(str, GetCourier).Width
                Y = TPos + 536.25F
                .DrawString(str, GetCourier, GetFormBrush, X, Y)
                str = S.Substring(intpos + 1, 2)
                X = LPos + 568.75F
                Y = TPos + 536.25F
                .DrawString(str, GetCourier, GetFormBrush, X, Y)

                '11 
                S = PrArgs.RpXML.SelectSingleNode("//UIData/UI_Interest").InnerText
                intpos = S.IndexOf(".")
                str = S.Substring(0, intpos)
                X = LPos + 565.625F - .MeasureString(str, GetCourier).Width
                Y = TPos + 570.625F
                .DrawString(str, GetCourier, GetFormBrush, X, Y)
                str = S.Substring(intpos + 1, 2)
                X = LPos + 568.75F
                Y = TPos + 570.625F
                .DrawString(str, GetCourier, GetFormBrush, X, Y)

                '12 
                S = PrArgs.RpXML.SelectSingleNode("//UIData/UI_AmountDue").InnerText
                intpos = S.IndexOf(".")
                str = S.Substring(0, intpos)
                X = LPos + 565.625F - .MeasureString(str, GetCourier).Width
                Y = TPos + 607 - 2
                .DrawString(str, GetCourier, GetFormBrush, X, Y)
                str = S.Substring(intpos + 1, 2)
                X = LPos + 568.75F
                Y = TPos + 607 - 2
                .DrawString(str, GetCourier, GetFormBrush, X, Y)


                'LISTED EMPLOYEES
                Dim IncY As Single = 34.375F
                ' EmpID counts only the rows drawn in this call. It is a local that starts at 0,
                ' so the first employee on every page lands at 674.4.
                Dim EmpID As Integer = 0
                ' The relative path reads only the Employee children of this page's node, unlike
                ' the "//" lookups used for report-wide values.
                For Each pn_Emp As System.Xml.XmlNode In xn_PrPage.SelectNodes("Employee")

                    ' Rows step by 34.375, the ruled row pitch, so EmpID 2 lands at 743.15. Seven
                    ' rows fit. An eighth would start at 915.025, on the page-total line at
                    ' 916.375, and nothing here limits the count.
                    Y = TPos + 674.4F + (EmpID * IncY)

                    ' An 11-character SSAN is split into three boxes using characters 0-2, 4-5 and
                    ' 7-10. Characters 3 and 6 are skipped without being checked. A blank SSAN
                    ' leaves the boxes empty; a shorter non-blank one throws.
                    S = pn_Emp.SelectSingleNode("SSAN").InnerText
                    If S.Length > 0 Then
                        X = LPos + 19.5F
                        .DrawString(S.Substring(0, 3), GetCourier, GetFormBrush, X, Y)
                        X = LPos + 67.285F
                        .DrawString(S.Substring(4, 2), GetCourier, GetFormBrush, X, Y)
                        X = LPos + 103.75F
                        .DrawString(S.Substring(7, 4), GetCourier, GetFormBrush, X, Y)
                    End If

                    ' Built as "First M. Last", keeping only the middle initial; an empty
                    ' MiddleName gives "First Last". Names print in their stored case, unlike the
                    ' uppercased company name.
                    S = pn_Emp.SelectSingleNode("FirstName").InnerText & " "
                    ' MiddleName must exist even when it is empty, or reading InnerText throws. It
                    ' is read twice: once for the length test and once for the initial.
                    If pn_Emp.SelectSingleNode("MiddleName").InnerText.Length > 0 Then
                        S = S & pn_Emp.SelectSingleNode("MiddleName").InnerText.Substring(0, 1) & ". "
                    End If
                    S = S & pn_Emp.SelectSingleNode("LastName").InnerText
                    X = LPos + 153
                    .DrawString(S, GetCourier, GetFormBrush, X, Y)

                    ' Tips follow the same split rule as the item amounts, aligned against the
                    ' tips divider at 421.75.
                    S = pn_Emp.SelectSingleNode("Tips").InnerText
                    intpos = S.IndexOf(".")
                    str = S.Substring(0, intpos)
                    X = LPos + 421.75F - .MeasureString(str, GetCourier).Width
                    .DrawString(str, GetCourier, GetFormBrush, X, Y)
                    str = S.Substring(intpos + 1, 2)
                    X = LPos + 424.875F
                    .DrawString(str, GetCourier, GetFormBrush, X, Y)

                    ' The wages are split by the same rule as the item amounts and are
                    ' right-aligned against 565.625. Row wages, the page total and items 3-12
                    ' therefore share one dollars column.
                    S = pn_Emp.SelectSingleNode("UIWages").InnerText
                    intpos = S.IndexOf(".")
                    str = S.Substring(0, intpos)
                    X = LPos + 565.625F - .MeasureString(str, GetCourier).Width
                    .DrawString(str, GetCourier, GetFormBrush, X, Y)
                    str = S.Substring(intpos + 1, 2)
                    X = LPos + 568.75F
                    .DrawString(str, GetCourier, GetFormBrush, X, Y)

                    ' EmpID advances only after the whole row is drawn. If any read in the row
                    ' throws, the rows already drawn stay on the page and the method stops there.
                    EmpID += 1
                Next

                ' Page totals go on the item 20 line at 916.375. They are read from this page's
                ' node, not summed from the rows drawn above.
                Y = TPos + 916.375F
                ' The page node itself must have Tips and UIWages children. Each must contain a
                ' "." followed by two or more characters, the same as the row values.
                S = xn_PrPage.SelectSingleNode("Tips").InnerText
                intpos = S.IndexOf(".")
                str = S.Substring(0, intpos)
                X = LPos + 421.75F - .MeasureString(str, GetCourier).Width
                .DrawString(str, GetCourier, GetFormBrush, X, Y)
                str = S.Substring(intpos + 1, 2)
                X = LPos + 424.875F
                .DrawString(str, GetCourier, GetFormBrush, X, Y)

                S = xn_PrPage.SelectSingleNode("UIWages").InnerText
                intpos = S.IndexOf(".")
                str = S.Substring(0, intpos)
                X = LPos + 565.625F - .MeasureString(str, GetCourier).Width
                .DrawString(str, GetCourier, GetFormBrush, X, Y)
                str = S.Substring(intpos + 1, 2)
                X = LPos + 568.75F
                .DrawString(str, GetCourier, GetFormBrush, X, Y)

                'ITEM 19
                S = PrArgs.RpXML.SelectSingleNode("//WageList/LastPage").InnerText
                ' LastPage is the total page count. Print2 compares against the same value to
                ' decide where the grand totals go.
                X = LPos + 119.75F
                Y = TPos + 905
                .DrawString(S, GetCourier, GetFormBrush, X, Y)

                'ITEM 17
                S = PrArgs.RpXML.SelectSingleNode("//WageList/Employees").InnerText
                ' The item 17 and item 18 counts come from report-wide nodes, not from this page's
                ' node. Every call against the same RpXML prints the same counts, whatever page it
                ' draws.
                X = LPos + 677
                Y = TPos + 758.625F
                .DrawString(S, GetCourier, GetFormBrush, X, Y)

                'ITEM 18
                S = PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText
                X = LPos + 634.375F
                Y = TPos + 903.175F
                .DrawString(S, GetCourier, GetFormBrush, X, Y)
                S = PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText
                X = LPos + 684.375F
                Y = TPos + 903.175F
                .DrawString(S, GetCourier, GetFormBrush, X, Y)
                S = PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText
                X = LPos + 734.375F
                Y = TPos + 903.175F
                .DrawString(S, GetCourier, GetFormBrush, X, Y)

                'Preparer Name
                S = PrArgs.RpXML.SelectSingleNode("//Preparer/Name").InnerText
                X = LPos + 393.75F
                ' 975 - 15 puts the name at 960, above the preparer rule. The name is drawn as
                ' stored, with no case change and no width reduction.
                Y = TPos + 975 - 15
                .DrawString(S, GetCourier, GetFormBrush, X, Y)

                'Signatory Fax Number
                S = PrArgs.RpXML.SelectSingleNode("//Signatory/FAX").InnerText
                ' A non-blank phone value must be at least 14 characters, or Substring throws.
                ' Characters 1-3 go to the area-code slot and characters 5-13 to the number slot;
                ' characters 0 and 4 are dropped. A blank or whitespace-only value leaves the
                ' field empty.
                If S.Trim <> "" Then
                    str = S.Substring(1, 3) 'Area Code
                    ' The area code lands at 25, 12.375 right of the opening parenthesis at
                    ' 12.625. The number lands at 65.75, 8.125 past the closing one at 57.625. The
                    ' telephone field below keeps both of these offsets.
                    X = LPos + 25
                    Y = TPos + 1000.625F
                    .DrawString(str, GetCourier, GetFormBrush, X, Y)
                    str = S.Substring(5, 9) 'Telephone Number
                    X = LPos + 65.75F
                    Y = TPos + 1000.625F
                    .DrawString(str, GetCourier, GetFormBrush, X, Y)
                End If

                'Signatory Telephone Number
                S = PrArgs.RpXML.SelectSingleNode("//Signatory/Telephone").InnerText
                ' Follows the same 14-character layout as the fax number.
                If S.Trim <> "" Then
                    str = S.Substring(1, 3) 'Area Code
                    ' The telephone field's parentheses are at 206.625 and 251.625. The area code
                    ' at 219 and the number at 259.75 keep the fax field's offsets of 12.375 and
                    ' 8.125.
                    X = LPos + 219
                    Y = TPos + 1000.625F
                    .DrawString(str, GetCourier, GetFormBrush, X, Y)
                    str = S.Substring(5, 9) 'Telephone Number
                    X = LPos + 259.75F
                    Y = TPos + 1000.625F
                    .DrawString(str, GetCourier, GetFormBrush, X, Y)
                End If

                'Preparer Telephone Number
                S = PrArgs.RpXML.SelectSingleNode("//Preparer/Telephone").InnerText
                ' Follows the same 14-character layout as the fax number.
                If S.Trim <> "" Then
                    str = S.Substring(1, 3) 'Area Code
                    ' The preparer field's parentheses are at 391.75 and 436.75. The area code
                    ' starts 11.375 in, one unit less than the other two fields, while the number
                    ' keeps the same 8.125 offset at 444.875.
                    X = LPos + 403.125F
                    Y = TPos + 1000.625F
                    .DrawString(str, GetCourier, GetFormBrush, X, Y)
                    str = S.Substring(5, 9) 'Telephone Number
                    X = LPos + 444.875F
                    Y = TPos + 1000.625F
                    .DrawString(str, GetCourier, GetFormBrush, X, Y)
                End If

            End If

        End With
        ' FontObj is the last font returned by SwitchFont, and it is Nothing when the artwork
        ' block did not run. The Courier font from GetCourier is not released here.
        If FontObj IsNot Nothing Then FontObj.Dispose()
        ' These are the same five objects released on the no-permission exit. Their order does not
        ' matter because none of them depends on another.
        PenBox.Dispose()
        PenLine.Dispose()
        PenDotHalf.Dispose()
        TextBrush.Dispose()
        WhiteBrush.Dispose()

    End Sub

End Class
