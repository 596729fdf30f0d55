''' <summary>
''' Prints the three page types of the quarterly return. Each page draws up to three layers: the
''' form mask, company details, and totals/detail data. The flags set in New decide which layers
''' print; a displayed page always draws all three.
''' </summary>
Public Class cPrTX_ME_941C1
    Inherits cPrBase

    ''' <summary>
    ''' Set only in New, for OutputType 1. Each page method tests it, together with
    ''' PrArgs.IsDisplayed, before drawing the fixed mask: headings, labels, rules, grids, the form
    ''' number and the barcode. On the main form the b_PrintFormMask test runs first and can skip
    ''' every layer, this one included.
    ''' </summary>
    Private b_PrintMain As Boolean
    ''' <summary>
    ''' Set for OutputType 1 and 2. It guards the block that draws the company name, account numbers
    ''' and report period. On the main form that block also draws the quarter number and the contact
    ''' name.
    ''' </summary>
    Private b_PrintCompany As Boolean
    ''' <summary>
    ''' Set for OutputType 1, 2 and 3, so it is the one layer that every listed output type prints.
    ''' It guards amounts, counts, listing rows, and the signatory and preparer details.
    ''' </summary>
    Private b_PrintTotals As Boolean
    ''' <summary>
    ''' Filled in by Print from the //TestData node, not by New. A page method called directly,
    ''' without Print first, sees the Boolean default False and reads real values. When True, most
    ''' data fields print fixed runs of 9s and Xs instead of XML text. A few fields are still read
    ''' from the XML, as noted where they are drawn.
    ''' </summary>
    Private b_TestData As Boolean

    ''' <summary>
    ''' Printed near the top right of all three pages in 11.5-point bold Arial, at X 777, 772 and
    ''' 777 from the mask origin. It is drawn only in the mask layer, so output types 2 and 3 leave
    ''' it off.
    ''' </summary>
    Private s_FormNumber As String = "31"
    ''' <summary>
    ''' Passed to VB's Format, where MM is the two-digit month, dd the day and yy the last two
    ''' digits of the year. For example, 5 January 2010 gives "01 05 10". The main form's period
    ''' dates and Schedule 1's item dates use this field. The seasonal dates and the period dates on
    ''' both schedules repeat the same pattern as a literal, so editing this field does not change
    ''' them.
    ''' </summary>
    Private s_Date_Format As String = "MM dd yy"

    ''' <summary>
    ''' OutputType picks the layers: 1 prints mask, company data and totals; 2 prints company data
    ''' and totals; 3 prints totals only. Any other value leaves all three flags False. Printed
    ''' output is then blank, and only a displayed page draws anything.
    ''' </summary>
    Public Sub New(ByVal au_PrArgs As PrArgsType)
        ' Stored before anything else, so the Select below and every page method reach the
        ' arguments through Me.PrArgs. Nothing here reads the XML; that waits until Print.
        Me.PrArgs = au_PrArgs

        Call Me.CheckCrystalReportPrinting()

        ' Cases 2 and 3 assign False explicitly even though a new instance's Boolean fields
        ' already start False, so each case lists all three layers side by side.
        Select Case Me.PrArgs.OutputType
            Case 1
                Me.b_PrintMain = True
                Me.b_PrintCompany = True
                Me.b_PrintTotals = True
            Case 2
                Me.b_PrintMain = False
                Me.b_PrintCompany = True
                Me.b_PrintTotals = True
            Case 3
                Me.b_PrintMain = False
                Me.b_PrintCompany = False
                Me.b_PrintTotals = True
        End Select
    End Sub

    ''' <summary>
    ''' Picks the XML page for the requested page number and dispatches on its PageType. TestData is
    ''' read here, before any page method, because all three rely on it.
    ''' </summary>
    Public Sub Print()
        Dim xn_PgNode As Xml.XmlNode
        Dim i_Page As Integer
        Dim s_PrType As String

        ' Read first because every page method branches on it. A missing node throws, and text
        ' CBool cannot convert throws as well.
        Me.b_TestData = CBool(Me.PrArgs.RpXML.SelectSingleNode("//TestData").InnerText)

        ' Works on a copy of the requested page number, so PrArgs.Page itself is left unchanged.
        ' Only the XPath below uses the adjusted value.
        i_Page = Me.PrArgs.Page
        ' After the first page, each caller page maps one XML page further on when Schedule 1 is
        ' left out, so the XML keeps a page slot for it. Example: page 2 reads XML page 3. Page 1
        ' is never shifted.
        If CBool(Me.PrArgs.RpXML.SelectSingleNode("//IncludeSchedule1").InnerText) = False And i_Page > 1 Then
            i_Page = Me.PrArgs.Page + 1
        End If

        ' If no Page node carries this number, xn_PgNode is Nothing and the next line throws.
        xn_PgNode = Me.PrArgs.RpXML.SelectSingleNode("//Page[@Number=" & i_Page & "]")
        ' PageType is looked up relative to the chosen Page node, so a PageType element elsewhere
        ' in the document does not affect the choice. A Page without that child throws here.
        s_PrType = xn_PgNode.SelectSingleNode("PageType").InnerText

        ' Any PageType other than the two named ones prints as the wage listing, using that page's
        ' node.
        Select Case s_PrType
            Case "Form941C1"
                ' The main form and Schedule 1 take no node. Every value they draw comes from
                ' absolute paths such as //Company/Name, which search the whole document and take
                ' the first match. They therefore print the same data whichever Page node led
                ' here.
                Call Me.Print_Form941C1_Rev09()
            Case "Schedule1C1"
                Call Me.Print_Schedule1C1_Rev09()
            Case Else
                ' Only the listing receives the selected Page node, because its employee rows and
                ' per-page totals are children of that node. Its all-pages totals still come from
                ' //WageList.
                Call Me.Print_Schedule2C1_Rev09(xn_PgNode)
        End Select

    End Sub

    ''' <summary>
    ''' Draws the main return: barcode, headings, part one to three labels, signature and preparer
    ''' areas. It then fills in company, period and totals. The original data fields are mostly
    ''' placed from f_X_PC/f_Y_PC so they can be aligned on preprinted forms.
    ''' </summary>
    Public Sub Print_Form941C1_Rev09()

        Dim f_line_interval As Single = 16.6666
        Dim dt As Date
        Dim s_Item As String
        Dim f_PosX, f_PosY As Single
        Dim fFont As Font
        Dim bc As Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional
        Dim pn_dot As New Pen(Color.Black)
        pn_dot.DashStyle = Drawing2D.DashStyle.Dot


        ' These shifts change the instance fields, so each call moves both origins again. Print
        ' one page per instance, or the offsets add up. The mask is placed from f_X/f_Y and
        ' filled-in values mostly from f_X_PC/f_Y_PC, so the two can be aligned separately.
        Me.f_X -= 14
        Me.f_Y -= 25
        Me.f_X_PC -= 14
        Me.f_Y_PC -= 25

        ' Every call that starts with a dot below goes to PrArgs.Graphics. Inside the nested With
        ' bc the dot refers to the barcode instead, which is why DrawOnCanvas names
        ' Me.PrArgs.Graphics in full.
        With Me.PrArgs.Graphics

            ' Without the form mask, only the frame and form ID are drawn. The rest of the page,
            ' data included, is skipped through PageEnd.
            If Me.b_PrintFormMask = False Then
                ' The Y value DrawFormFrame returns becomes the vertical position for DrawFormID,
                ' while X comes from the data origin f_X_PC.
                f_PosY = Me.DrawFormFrame("", "", "None")
                f_PosX = Me.f_X_PC
                ' GoTo PageEnd lands on the label just before End With. None of the three layer
                ' blocks runs, not even the totals that OutputType 3 selects.
                Call Me.DrawFormID(f_PosX, f_PosY) : GoTo PageEnd
            End If

            ' Each of the three blocks draws when the output type selects it or when the page is
            ' displayed. A displayed page therefore always shows all layers.
            If Me.PrArgs.IsDisplayed Or Me.b_PrintMain Then

                ' Barcode data is the last two digits of the year plus a fixed suffix, so "2009"
                ' gives "09085V0". Substring(2, 2) throws for a year text shorter than four
                ' characters.
                s_Item = Me.PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText.Substring(2, 2)
                s_Item &= "085V0"     'If all current schedule will not be included, change V# as needed.

                ' f_PosX and f_PosY are scratch values, reset before each draw. The barcode's
                ' top-left corner is 588 across and 44 down from the mask origin.
                f_PosX = Me.f_X + 588 : f_PosY = Me.f_Y + 44

                Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional.LicenseOwner = "Jane Doe-Developer"
                Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional.LicenseKey = BarcodeLicenseKey
                ' A fresh control is created for each page, and in this method it is used only to
                ' paint into PrArgs.Graphics through DrawOnCanvas. The two licence properties
                ' above are Shared, so they are set on the type before the instance exists.
                bc = New Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional
                With bc
                    ' Text stays empty; the encoded data goes in Code. Code 39 with AddChecksum
                    ' False adds no check character, so the bars carry exactly the seven
                    ' characters of s_Item, which the readable line below repeats.
                    .Text = ""
                    .Code = s_Item
                    .Symbology = Neodynamic.WinControls.BarcodeProfessional.Symbology.Code39
                    .DisplayCode = False
                    .Size = New Size(160, 39)
                    .BarHeight = 30
                    .AddChecksum = False
                    .AutoSize = True
                    ' DisplayCode is off, so the readable text is drawn separately below. It is
                    ' wrapped in the Code 39 start/stop asterisks so it matches what the bars
                    ' encode.
                    .DrawOnCanvas(Me.PrArgs.Graphics, New PointF(f_PosX, f_PosY), 1.35)
                End With

                ' Courier New is fixed-width, so every barcode text of this length occupies the
                ' same width under the bars.
                fFont = New Font("Courier New", 12, FontStyle.Regular)
                ' The readable line sits 55 right of and 55 below the barcode origin: 643 - 588
                ' across and 99 - 44 down.
                f_PosX = Me.f_X + 643 : f_PosY = Me.f_Y + 99
                .DrawString("*" & s_Item & "*", fFont, Me.brushComp, f_PosX, f_PosY)


                ' fFont is replaced before each group of headings. Each string's X and Y are set
                ' on one line, joined by a colon, so every position can be adjusted next to its
                ' DrawString.
                fFont = New Font("Arial", 11.7, FontStyle.Bold)
                f_PosX = Me.f_X + 96 : f_PosY = Me.f_Y + 44
                .DrawString("FORM 941/C1-ME", fFont, Me.brushComp, f_PosX, f_PosY)

                fFont = New Font("Arial", 20, FontStyle.Bold)
                ' Here the year prints in full at 20 points. Only the barcode uses its last two
                ' digits.
                s_Item = Me.PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
                f_PosX = Me.f_X + 128 : f_PosY = Me.f_Y + 71
                .DrawString(s_Item, fFont, Me.brushComp, f_PosX, f_PosY)

                fFont = New Font("Arial", 11.1, FontStyle.Bold)
                f_PosX = Me.f_X + 96 : f_PosY = Me.f_Y + 116
                ' The quarter value itself is drawn in the company block at X 205, Y 116 from the
                ' data origin, on the same Y as this label and to its right.
                .DrawString("QUARTER  #", fFont, Me.brushComp, f_PosX, f_PosY)

                fFont = New Font("Arial", 8.7, FontStyle.Bold)
                f_PosX = Me.f_X + 335 : f_PosY = Me.f_Y + 45
                .DrawString("MAINE REVENUE SERVICES", fFont, Me.brushComp, f_PosX, f_PosY)

                f_PosX = Me.f_X + 321 : f_PosY = Me.f_Y + 60
                .DrawString("MAINE DEPARTMENT OF LABOR", fFont, Me.brushComp, f_PosX, f_PosY)

                fFont = New Font("Arial", 9.8, FontStyle.Bold)
                f_PosX = Me.f_X + 242 : f_PosY = Me.f_Y + 83
                .DrawString("COMBINED FILING FOR INCOME TAX WITHHOLDING", fFont, Me.brushComp, f_PosX, f_PosY)

                f_PosX = Me.f_X + 282 : f_PosY = Me.f_Y + 100
                .DrawString("AND UNEMPLOYMENT CONTRIBUTIONS", fFont, Me.brushComp, f_PosX, f_PosY)

                fFont = New Font("Arial", 11.5, FontStyle.Bold)
                f_PosX = Me.f_X + 777 : f_PosY = Me.f_Y + 62
                ' The form number belongs to the mask layer. Company and totals output draw
                ' nothing here.
                .DrawString(Me.s_FormNumber, fFont, Me.brushComp, f_PosX, f_PosY)


                fFont = New Font("Arial", 8.7, FontStyle.Bold)
                f_PosX = Me.f_X + 75 : f_PosY = Me.f_Y + 146
                ' The company name prints at Y 161 and the contact name one interval lower at
                ' 177.67, both at X 75 from the data origin, below this label at 146.
                .DrawString("Name:", fFont, Me.brushComp, f_PosX, f_PosY)
                fFont = New Font("Arial", 8.7, FontStyle.Bold)
                f_PosX = Me.f_X + 419 : f_PosY = Me.f_Y + 133
                ' The four right-hand labels step 18 down from 133: 133, 151, 169 and 187. Their
                ' values step 16.6666 down from 131: 131, 147.67, 164.33 and 181. Each value
                ' therefore sits a little higher relative to its label as the block goes down.
                .DrawString("Withholding Account No:", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 419 : f_PosY = Me.f_Y + 151
                .DrawString("UC Employer Account No:", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 419 : f_PosY = Me.f_Y + 169
                .DrawString("Period Covered:", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 419 : f_PosY = Me.f_Y + 187
                .DrawString("File On or Before:", fFont, Me.brushComp, f_PosX, f_PosY)

                f_PosX = Me.f_X + 47 : f_PosY = Me.f_Y + 206
                ' Outer box from (47, 206), 750 wide and 840 high, so its bottom edge is at 1046.
                ' The office-use box drawn later ends at 1006 + 40 = 1046, on that same edge.
                .DrawRectangle(Me.BorderPen, f_PosX, f_PosY, 750, 840)

                f_PosX = Me.f_X + 47 : f_PosY = Me.f_Y + 361
                ' The rules at 361, 696 and 764 split the box. Part One lies above 361, Part Two
                ' between 361 and 696, and Part Three between 696 and 764. The certification,
                ' signature and preparer areas lie below. Each part heading is drawn a few units
                ' under its rule, at 207, 364 and 700.
                .DrawLine(Me.BorderPen, f_PosX, f_PosY, f_PosX + 750, f_PosY)

                f_PosX = Me.f_X + 47 : f_PosY = Me.f_Y + 696
                .DrawLine(Me.BorderPen, f_PosX, f_PosY, f_PosX + 750, f_PosY)

                f_PosX = Me.f_X + 47 : f_PosY = Me.f_Y + 764
                .DrawLine(Me.BorderPen, f_PosX, f_PosY, f_PosX + 750, f_PosY)


                fFont = New Font("Arial", 10, FontStyle.Bold Or FontStyle.Underline)
                f_PosX = Me.f_X + 306 : f_PosY = Me.f_Y + 207
                .DrawString("Part One - Income Tax Withholding", fFont, Me.brushComp, f_PosX, f_PosY)

                fFont = New Font("Arial", 7, FontStyle.Regular)
                f_PosX = Me.f_X + 504 : f_PosY = Me.f_Y + 229
                ' Column A heading for the payee count. The count itself is right-aligned at X 781
                ' and Y 229 in the totals block, level with this heading.
                .DrawString("A.    Number of payees subject to", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 524 : f_PosY = Me.f_Y + 241
                .DrawString("Maine income tax withholding", fFont, Me.brushComp, f_PosX, f_PosY)

                f_PosX = Me.f_X + 55 : f_PosY = Me.f_Y + 261
                .DrawString("1.", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 76 : f_PosY = Me.f_Y + 261
                .DrawString("Maine income tax withheld this quarter (from Schedule 2/C1, line 19b)", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 76 : f_PosY = Me.f_Y + 272
                .DrawString("(Semiweekly filers complete Schedule 1/C1 on reverse side)", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 493 : f_PosY = Me.f_Y + 282
                .DrawLine(pn_dot, f_PosX - 155, f_PosY, f_PosX, f_PosY)
                f_PosX = Me.f_X + 497 : f_PosY = Me.f_Y + 272
                ' The line number is repeated at 497 to mark the amount column. Each line's amount
                ' is right-aligned at X 781 from the data origin, so a longer value grows
                ' leftwards towards this number.
                .DrawString("1.", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 55 : f_PosY = Me.f_Y + 293
                .DrawString("2.", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 76 : f_PosY = Me.f_Y + 293
                .DrawString("Less any semiweekly payments (From Schedule 1/C1, line 13 on reverse side)", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 76 : f_PosY = Me.f_Y + 305
                .DrawString("(See instructions for Schedule 1/C1 on page 7)", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 493 : f_PosY = Me.f_Y + 314
                .DrawLine(pn_dot, f_PosX - 211, f_PosY, f_PosX, f_PosY)
                f_PosX = Me.f_X + 497 : f_PosY = Me.f_Y + 305
                .DrawString("2.", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 55 : f_PosY = Me.f_Y + 338
                .DrawString("3.", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 76 : f_PosY = Me.f_Y + 338
                .DrawString("Income tax withholding due (line 1 minus line 2)", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 493 : f_PosY = Me.f_Y + 347
                .DrawLine(pn_dot, f_PosX - 211, f_PosY, f_PosX, f_PosY)
                f_PosX = Me.f_X + 497 : f_PosY = Me.f_Y + 338
                .DrawString("3.", fFont, Me.brushComp, f_PosX, f_PosY)

                fFont = New Font("Arial", 10, FontStyle.Bold Or FontStyle.Underline)
                f_PosX = Me.f_X + 264 : f_PosY = Me.f_Y + 364
                .DrawString("Part Two - Unemployment Contributions Report", fFont, Me.brushComp, f_PosX, f_PosY)

                fFont = New Font("Arial", 7, FontStyle.Regular)
                f_PosX = Me.f_X + 76 : f_PosY = Me.f_Y + 380
                ' The seasonal code value prints at X 175, Y 380, and the seasonal period one
                ' interval lower at 396.67, both from the data origin and to the right of these
                ' labels.
                .DrawString("Seasonal Code:", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 76 : f_PosY = Me.f_Y + 400
                .DrawString("Seasonal Period", fFont, Me.brushComp, f_PosX, f_PosY)

                fFont = New Font("Arial", 7.2, FontStyle.Bold Or FontStyle.Underline)
                f_PosX = Me.f_X + 542 : f_PosY = Me.f_Y + 425
                .DrawString("1st Month", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 633 : f_PosY = Me.f_Y + 425
                .DrawString("2nd Month", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 722 : f_PosY = Me.f_Y + 425
                .DrawString("3rd Month", fFont, Me.brushComp, f_PosX, f_PosY)

                fFont = New Font("Arial", 7, FontStyle.Regular)
                f_PosX = Me.f_X + 55 : f_PosY = Me.f_Y + 420
                .DrawString("4.", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 76 : f_PosY = Me.f_Y + 420
                .DrawString("For each month, enter the total of all full-time and part-time workers who worked during,", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 76 : f_PosY = Me.f_Y + 433
                .DrawString("or received pay reportable for unemployment insurance purposes for the payroll period", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 76 : f_PosY = Me.f_Y + 445
                .DrawString("which includes the 12th of each month. If you had no employment in the payroll period,", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 76 : f_PosY = Me.f_Y + 456
                .DrawString("enter zero (0)", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 493 : f_PosY = Me.f_Y + 465
                .DrawLine(pn_dot, f_PosX - 360, f_PosY, f_PosX, f_PosY)
                f_PosX = Me.f_X + 497 : f_PosY = Me.f_Y + 456
                .DrawString("4.", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 55 : f_PosY = Me.f_Y + 488
                .DrawString("5.", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 76 : f_PosY = Me.f_Y + 488
                .DrawString("Number of female employees included on line 4. If none, enter zero (0)", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 493 : f_PosY = Me.f_Y + 496
                .DrawLine(pn_dot, f_PosX - 105, f_PosY, f_PosX, f_PosY)
                f_PosX = Me.f_X + 497 : f_PosY = Me.f_Y + 488
                .DrawString("5.", fFont, Me.brushComp, f_PosX, f_PosY)

                fFont = New Font("Arial", 6.8, FontStyle.Regular)
                f_PosX = Me.f_X + 55 : f_PosY = Me.f_Y + 518
                .DrawString("6.", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 73 : f_PosY = Me.f_Y + 518
                .DrawString("Total Unemployment Compensation Gross Wages Paid this quarter (from Schedule 2/C1, line 19a) ", fFont, Me.brushComp, f_PosX, f_PosY)

                f_PosX = Me.f_X + 497 : f_PosY = Me.f_Y + 518
                .DrawString("6.", fFont, Me.brushComp, f_PosX, f_PosY)

                fFont = New Font("Arial", 7, FontStyle.Regular)
                f_PosX = Me.f_X + 55 : f_PosY = Me.f_Y + 552
                .DrawString("7.", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 76 : f_PosY = Me.f_Y + 552
                .DrawString("DEDUCT EXCESS WAGES (SEE INSTRUCTIONS ON PAGE 6)", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 493 : f_PosY = Me.f_Y + 563
                .DrawLine(pn_dot, f_PosX - 138, f_PosY, f_PosX, f_PosY)
                f_PosX = Me.f_X + 497 : f_PosY = Me.f_Y + 552
                .DrawString("7.", fFont, Me.brushComp, f_PosX, f_PosY)

                fFont = New Font("Arial", 7, FontStyle.Bold Or FontStyle.Underline)
                f_PosX = Me.f_X + 76 : f_PosY = Me.f_Y + 566
                .DrawString("NOTE:", fFont, Me.brushComp, f_PosX, f_PosY)
                fFont = New Font("Arial", 7, FontStyle.Regular)
                ' The wage base is read inside the mask block, so the UI_Wagebase node must exist
                ' whenever the mask prints, even when no data layer does.
                s_Item = Me.PrArgs.RpXML.SelectSingleNode("//UIData/UI_Wagebase").InnerText
                ' Example: "12000" prints as "$12,000", and any cents are rounded away by the
                ' pattern. CDec throws on an empty or non-numeric node.
                s_Item = Format(CDec(s_Item), "$##,###")
                f_PosX = Me.f_X + 111 : f_PosY = Me.f_Y + 566
                .DrawString("THE TAXABLE WAGE BASE IS " & s_Item & " FOR EACH EMPLOYEE.", fFont, Me.brushComp, f_PosX, f_PosY)

                fFont = New Font("Arial", 7, FontStyle.Regular)
                f_PosX = Me.f_X + 55 : f_PosY = Me.f_Y + 584
                .DrawString("8.", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 76 : f_PosY = Me.f_Y + 584
                .DrawString("Taxable wages paid in this quarter (line 6 minus line 7)", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 493 : f_PosY = Me.f_Y + 595
                .DrawLine(pn_dot, f_PosX - 185, f_PosY, f_PosX, f_PosY)
                f_PosX = Me.f_X + 497 : f_PosY = Me.f_Y + 584
                .DrawString("8.", fFont, Me.brushComp, f_PosX, f_PosY)

                fFont = New Font("Arial", 7, FontStyle.Regular)
                f_PosX = Me.f_X + 55 : f_PosY = Me.f_Y + 600
                .DrawString("9a.", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 75 : f_PosY = Me.f_Y + 600
                .DrawString("UC Contribution rate", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 297 : f_PosY = Me.f_Y + 600
                .DrawString("UC Contribution due (line 8 times line 9a)", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 490 : f_PosY = Me.f_Y + 611
                ' This is the shortest leader, from 477 to 490, because the 9b number starts
                ' further left, at 494.
                .DrawLine(pn_dot, f_PosX - 13, f_PosY, f_PosX, f_PosY)
                f_PosX = Me.f_X + 494 : f_PosY = Me.f_Y + 600
                .DrawString("9b.", fFont, Me.brushComp, f_PosX, f_PosY)

                fFont = New Font("Arial", 7, FontStyle.Regular)
                f_PosX = Me.f_X + 55 : f_PosY = Me.f_Y + 635
                .DrawString("9c.", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 76 : f_PosY = Me.f_Y + 635
                .DrawString("CSSF rate", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 285 : f_PosY = Me.f_Y + 635
                ' The CSSF rate prints right-aligned at X 172, Y 632, in 8-point bold. The
                ' assessment prints at 780, on Y 445 + 11*16.6666 = 628.33.
                .DrawString("CSSF Assessment (line 8 times line 9c)", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 493 : f_PosY = Me.f_Y + 646
                .DrawLine(pn_dot, f_PosX - 35, f_PosY, f_PosX, f_PosY)
                f_PosX = Me.f_X + 495 : f_PosY = Me.f_Y + 635
                .DrawString("9d.", fFont, Me.brushComp, f_PosX, f_PosY)

                fFont = New Font("Arial", 7, FontStyle.Bold)
                f_PosX = Me.f_X + 76 : f_PosY = Me.f_Y + 650
                .DrawString("Note: The CSSF Assessment does not apply to direct reimbursable employers. See instructions.", fFont, Me.brushComp, f_PosX, f_PosY)
                fFont = New Font("Arial", 6.8, FontStyle.Regular)
                f_PosX = Me.f_X + 55 : f_PosY = Me.f_Y + 666
                .DrawString("10.", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 75 : f_PosY = Me.f_Y + 666
                .DrawString("Total Contributions and CSSF assessment due (line 9b plus line 9d)", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 493 : f_PosY = Me.f_Y + 677
                .DrawLine(pn_dot, f_PosX - 120, f_PosY, f_PosX, f_PosY)
                f_PosX = Me.f_X + 497 : f_PosY = Me.f_Y + 666
                .DrawString("10.", fFont, Me.brushComp, f_PosX, f_PosY)

                fFont = New Font("Arial", 10, FontStyle.Bold Or FontStyle.Underline)
                f_PosX = Me.f_X + 275 : f_PosY = Me.f_Y + 700
                .DrawString("Part Three - Calculate the Total Amount Due", fFont, Me.brushComp, f_PosX, f_PosY)

                fFont = New Font("Arial", 7, FontStyle.Regular)
                f_PosX = Me.f_X + 55 : f_PosY = Me.f_Y + 731
                .DrawString("11.", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 75 : f_PosY = Me.f_Y + 731
                .DrawString("Amount due with this return (line 3 plus line 10)", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 493 : f_PosY = Me.f_Y + 740
                .DrawLine(pn_dot, f_PosX - 205, f_PosY, f_PosX, f_PosY)
                f_PosX = Me.f_X + 497 : f_PosY = Me.f_Y + 731
                .DrawString("11.", fFont, Me.brushComp, f_PosX, f_PosY)

                fFont = New Font("Arial", 8, FontStyle.Bold Or FontStyle.Italic)
                f_PosX = Me.f_X + 265 : f_PosY = Me.f_Y + 750
                .DrawString("See Page 8 for Electronic Filing and Requirements and Options", fFont, Me.brushComp, f_PosX, f_PosY)

                fFont = New Font("Arial", 7.9, FontStyle.Bold)
                f_PosX = Me.f_X + 55 : f_PosY = Me.f_Y + 780
                .DrawString("Under penalties of perjury, I certify that the information contained on this return, report and attachment(s) is true and correct.", fFont, Me.brushComp, f_PosX, f_PosY)

                fFont = New Font("Arial", 7.2, FontStyle.Regular)
                f_PosX = Me.f_X + 55 : f_PosY = Me.f_Y + 805
                .DrawString("Signature:", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 107 : f_PosY = Me.f_Y + 815
                ' Nothing in the data layers writes at Y 815, so the signature line and the date
                ' line beside it stay empty in every mode.
                .DrawLine(Me.BorderPen, f_PosX, f_PosY, f_PosX + 437, f_PosY)
                f_PosX = Me.f_X + 595 : f_PosY = Me.f_Y + 805
                .DrawString("Date:", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 623 : f_PosY = Me.f_Y + 815
                .DrawLine(Me.BorderPen, f_PosX, f_PosY, f_PosX + 159, f_PosY)
                f_PosX = Me.f_X + 55 : f_PosY = Me.f_Y + 838
                .DrawString("Print Name:", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 112 : f_PosY = Me.f_Y + 848
                ' The signatory name prints at X 120, Y 833, over this line, which runs from 112
                ' to 342 at Y 848. The telephone prints at 408 and the contact e-mail at 630, over
                ' the two lines to the right.
                .DrawLine(Me.BorderPen, f_PosX, f_PosY, f_PosX + 230, f_PosY)
                f_PosX = Me.f_X + 358 : f_PosY = Me.f_Y + 838
                .DrawString("Telephone:", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 411 : f_PosY = Me.f_Y + 848
                .DrawLine(Me.BorderPen, f_PosX, f_PosY, f_PosX + 105, f_PosY)
                f_PosX = Me.f_X + 525 : f_PosY = Me.f_Y + 838
                .DrawString("Contact person e-mail:", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 630 : f_PosY = Me.f_Y + 848
                .DrawLine(Me.BorderPen, f_PosX, f_PosY, f_PosX + 155, f_PosY)

                fFont = New Font("Arial", 10, FontStyle.Bold Or FontStyle.Underline)
                f_PosX = Me.f_X + 341 : f_PosY = Me.f_Y + 870
                .DrawString("For Paid Preparers Only", fFont, Me.brushComp, f_PosX, f_PosY)

                fFont = New Font("Arial", 7.2, FontStyle.Regular)
                f_PosX = Me.f_X + 60 : f_PosY = Me.f_Y + 900
                .DrawString("Paid Preparer's Signature:", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 181 : f_PosY = Me.f_Y + 910
                ' Preparer values print over these lines. The telephone goes at 615 over the line
                ' from 610 to 790, and the firm at 245 over the line from 245 to 445. The address
                ' goes at 105, just left of the line that starts at 110. No value is drawn on the
                ' preparer signature or date lines.
                .DrawLine(Me.BorderPen, f_PosX, f_PosY, f_PosX + 250, f_PosY)
                f_PosX = Me.f_X + 438 : f_PosY = Me.f_Y + 900
                .DrawString("Date:", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 465 : f_PosY = Me.f_Y + 910
                .DrawLine(Me.BorderPen, f_PosX, f_PosY, f_PosX + 95, f_PosY)
                f_PosX = Me.f_X + 560 : f_PosY = Me.f_Y + 900
                .DrawString("Telephone:", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 610 : f_PosY = Me.f_Y + 910
                .DrawLine(Me.BorderPen, f_PosX, f_PosY, f_PosX + 180, f_PosY)
                f_PosX = Me.f_X + 60 : f_PosY = Me.f_Y + 932
                .DrawString("Firm's Name (or yours, if self-employed):", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 245 : f_PosY = Me.f_Y + 942
                .DrawLine(Me.BorderPen, f_PosX, f_PosY, f_PosX + 200, f_PosY)
                f_PosX = Me.f_X + 60 : f_PosY = Me.f_Y + 972
                .DrawString("Address:", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 110 : f_PosY = Me.f_Y + 982
                .DrawLine(Me.BorderPen, f_PosX, f_PosY, f_PosX + 340, f_PosY)

                fFont = New Font("Arial", 7, FontStyle.Regular)
                f_PosX = Me.f_X + 60 : f_PosY = Me.f_Y + 1004
                ' The preparer EIN value prints at X 155, Y 999, and the licence number at 251,
                ' 1016, both in fontComp.
                .DrawString("Paid Preparer EIN:", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 61 : f_PosY = Me.f_Y + 1023
                .DrawString("Maine Payroll Processor License Number:", fFont, Me.brushComp, f_PosX, f_PosY)

                fFont = New Font("Arial", 7.1, FontStyle.Bold)
                f_PosX = Me.f_X + 635 : f_PosY = Me.f_Y + 917
                ' Fixed payment and mailing text, drawn only with the mask.
                .DrawString("Make check payable to:", fFont, Me.brushComp, f_PosX, f_PosY)
                fFont = New Font("Arial", 7.1, FontStyle.Regular)
                f_PosX = Me.f_X + 663 : f_PosY = Me.f_Y + 928
                .DrawString("Treasurer, State of Maine", fFont, Me.brushComp, f_PosX, f_PosY)

                fFont = New Font("Arial", 7.1, FontStyle.Bold)
                f_PosX = Me.f_X + 635 : f_PosY = Me.f_Y + 947
                .DrawString("Mail return and check to:", fFont, Me.brushComp, f_PosX, f_PosY)
                fFont = New Font("Arial", 7.1, FontStyle.Regular)
                f_PosX = Me.f_X + 664 : f_PosY = Me.f_Y + 960
                .DrawString("Maine Revenue Services", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 664 : f_PosY = Me.f_Y + 971
                .DrawString("P.O. Box 9103", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 664 : f_PosY = Me.f_Y + 982
                .DrawString("Augusta, ME 04332-9103", fFont, Me.brushComp, f_PosX, f_PosY)

                f_PosX = Me.f_X + 584 : f_PosY = Me.f_Y + 1006
                ' Office-use box, 212 by 40. With test data, the totals block writes "XX" at 676
                ' and "X" at 763, both at Y 1015, inside this box beside "Office use only" and
                ' "PWD".
                .DrawRectangle(Me.BorderPen, f_PosX, f_PosY, 212, 40)

                fFont = New Font("Arial", 8, FontStyle.Regular)
                f_PosX = Me.f_X + 591 : f_PosY = Me.f_Y + 1021
                .DrawString("Office use only", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 728 : f_PosY = Me.f_Y + 1021
                .DrawString("PWD", fFont, Me.brushComp, f_PosX, f_PosY)

            End If

            ' Company block. Values come from the XML, or fixed filler when test data is
            ' requested.
            If Me.PrArgs.IsDisplayed Or Me.b_PrintCompany Then

                ' Test filler is sized to the widest expected value, so alignment can be checked
                ' on a preprinted form.
                If Me.b_TestData Then
                    ' The filler for the quarter is a single X.
                    s_Item = "X"
                Else
                    ' The quarter prints as stored, without conversion.
                    s_Item = Me.PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
                End If
                f_PosX = Me.f_X_PC + 205 : f_PosY = Me.f_Y_PC + 116
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)

                ' Twenty-three X's stand in for the longest expected name.
                If Me.b_TestData Then
                    s_Item = New String("X"c, 23)
                Else
                    ' Only the main form upper-cases the company and contact names. Both schedules
                    ' print the company name as stored.
                    s_Item = Me.PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper()
                End If
                f_PosX = Me.f_X_PC + 75 : f_PosY = Me.f_Y_PC + 161
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)

                If Me.b_TestData Then
                    s_Item = New String("X"c, 23)
                Else
                    s_Item = Me.PrArgs.RpXML.SelectSingleNode("//Contact/Name").InnerText.ToUpper()
                End If
                ' The contact name goes on the second name line, one interval (16.6666) below the
                ' company name.
                f_PosX = Me.f_X_PC + 75 : f_PosY = Me.f_Y_PC + 161 + f_line_interval
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)

                If Me.b_TestData Then
                    ' Account numbers print at X 594: the withholding account at Y 131 and the UC
                    ' account one interval lower, at 147.67.
                    s_Item = "99-999999999"
                Else
                    s_Item = Me.PrArgs.RpXML.SelectSingleNode("//Company/StateAccountWH").InnerText
                End If
                f_PosX = Me.f_X_PC + 594 : f_PosY = Me.f_Y_PC + 131
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)

                If Me.b_TestData Then
                    s_Item = "9999999999"
                Else
                    s_Item = Me.PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
                End If
                f_PosX = Me.f_X_PC + 594 : f_PosY = Me.f_Y_PC + 131 + f_line_interval
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)

                If Me.b_TestData Then
                    s_Item = "99 99 99"
                Else
                    ' The text is converted to Date implicitly, following the current culture, and
                    ' an unparsable value throws InvalidCastException. Example: 31 March 2009
                    ' prints as "03 31 09".
                    dt = Me.PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateStart").InnerText
                    s_Item = Format(dt, Me.s_Date_Format)
                End If
                ' These three dates take X from the mask origin f_X and Y from the data origin
                ' f_Y_PC. The values above use f_X_PC for X instead. A horizontal change to f_X_PC
                ' therefore leaves these dates in place, while f_Y_PC still moves them vertically.
                f_PosX = Me.f_X + 544 : f_PosY = Me.f_Y_PC + 131 + f_line_interval * 2
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)
                ' The start date is at 544, the dash at 633 and the end date at 651, all on Y
                ' 164.33, two intervals below 131.
                f_PosX = Me.f_X + 633 : f_PosY = Me.f_Y_PC + 131 + f_line_interval * 2
                .DrawString("-", Me.fontComp, Me.brushComp, f_PosX, f_PosY)
                If Me.b_TestData Then
                    s_Item = "99 99 99"
                Else
                    dt = Me.PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText
                    s_Item = Format(dt, Me.s_Date_Format)
                End If
                f_PosX = Me.f_X + 651 : f_PosY = Me.f_Y_PC + 131 + f_line_interval * 2
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)

                If Me.b_TestData Then
                    s_Item = "99 99 99"
                Else
                    dt = Me.PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText
                    s_Item = Format(dt, Me.s_Date_Format)
                End If
                ' The due date goes one row lower, at 131 + 3*16.6666 = 181, beside "File On or
                ' Before".
                f_PosX = Me.f_X + 544 : f_PosY = Me.f_Y_PC + 131 + f_line_interval * 3
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)

            End If

            ' Totals block. Amounts print as they stand in the XML; no formatting or rounding is
            ' applied here.
            If Me.PrArgs.IsDisplayed Or Me.b_PrintTotals Then

                If Me.b_TestData Then
                    ' Filler widths follow each field: six 9s for counts, and "999999999999.99"
                    ' for amounts.
                    s_Item = "999999"
                Else
                    s_Item = Me.PrArgs.RpXML.SelectSingleNode("//IncomeTax/Employees").InnerText
                End If
                ' The value's measured width is subtracted so its right edge always lands at 781,
                ' whatever its length.
                f_PosX = Me.f_X_PC + 781 - .MeasureString(s_Item, Me.fontComp).Width
                f_PosY = Me.f_Y_PC + 229
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)
                If Me.b_TestData Then
                    s_Item = "999999999999.99"
                Else
                    s_Item = Me.PrArgs.RpXML.SelectSingleNode("//IncomeTax/IncomeTaxWithheld").InnerText
                End If
                f_PosX = Me.f_X_PC + 781 - .MeasureString(s_Item, Me.fontComp).Width
                f_PosY = Me.f_Y_PC + 229 + (f_line_interval * 2)
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)
                If Me.b_TestData Then
                    s_Item = "999999999999.99"
                Else
                    s_Item = Me.PrArgs.RpXML.SelectSingleNode("//IncomeTax/IncomeTaxDeposits").InnerText
                End If
                f_PosX = Me.f_X_PC + 781 - .MeasureString(s_Item, Me.fontComp).Width
                f_PosY = Me.f_Y_PC + 229 + (f_line_interval * 4)
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)
                If Me.b_TestData Then
                    s_Item = "999999999999.99"
                Else
                    s_Item = Me.PrArgs.RpXML.SelectSingleNode("//IncomeTax/IncomeTaxDue").InnerText
                End If
                f_PosX = Me.f_X_PC + 781 - .MeasureString(s_Item, Me.fontComp).Width
                f_PosY = Me.f_Y_PC + 229 + (f_line_interval * 6)
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)

                If Me.b_TestData Then
                    s_Item = "XX"
                Else
                    ' The seasonal code prints as stored at X 175, with two Xs as filler.
                    s_Item = Me.PrArgs.RpXML.SelectSingleNode("//SeasonalCode").InnerText
                End If
                f_PosX = Me.f_X_PC + 175 : f_PosY = Me.f_Y_PC + 380
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)

                If Me.b_TestData Then
                    s_Item = "99 99 99 - 99 99 99"
                Else
                    ' A date equal to 1/1/1753 is treated as no date. A missing start becomes
                    ' eleven spaces so the end date keeps its place. A missing end leaves the
                    ' start followed by " - ".
                    dt = Me.PrArgs.RpXML.SelectSingleNode("//SeasonStartDate").InnerText
                    If dt = #1/1/1753# Then
                        s_Item = "           "
                    Else
                        s_Item = Format(dt, "MM dd yy") & " - "
                    End If
                    ' Like the start date, the end date text converts implicitly to Date before it
                    ' is compared with the marker, so SeasonEndDate must also parse.
                    dt = Me.PrArgs.RpXML.SelectSingleNode("//SeasonEndDate").InnerText
                    If dt <> #1/1/1753# Then
                        s_Item &= Format(dt, "MM dd yy")
                    End If
                End If
                f_PosX = Me.f_X_PC + 175 : f_PosY = Me.f_Y_PC + 380 + f_line_interval
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)

                If Me.b_TestData Then
                    s_Item = "999999"
                Else
                    ' Month 1 right-aligns at 601, month 2 at 691 and month 3 at 780, under the
                    ' headings drawn in the mask.
                    s_Item = Me.PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText
                End If
                f_PosX = Me.f_X_PC + 601 - .MeasureString(s_Item, Me.fontComp).Width
                f_PosY = Me.f_Y_PC + 445
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)
                If Me.b_TestData Then
                    s_Item = "999999"
                Else
                    s_Item = Me.PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month1Female").InnerText
                End If
                f_PosX = Me.f_X_PC + 601 - .MeasureString(s_Item, Me.fontComp).Width
                f_PosY = Me.f_Y_PC + 445 + (f_line_interval * 2)
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)

                If Me.b_TestData Then
                    ' Filler here is five 9s for months 2 and 3, one fewer than month 1.
                    s_Item = "99999"
                Else
                    s_Item = Me.PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText
                End If
                f_PosX = Me.f_X_PC + 691 - .MeasureString(s_Item, Me.fontComp).Width
                f_PosY = Me.f_Y_PC + 445
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)
                If Me.b_TestData Then
                    s_Item = "99999"
                Else
                    s_Item = Me.PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month2Female").InnerText
                End If
                f_PosX = Me.f_X_PC + 691 - .MeasureString(s_Item, Me.fontComp).Width
                f_PosY = Me.f_Y_PC + 445 + (f_line_interval * 2)
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)

                If Me.b_TestData Then
                    s_Item = "99999"
                Else
                    s_Item = Me.PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText
                End If
                f_PosX = Me.f_X_PC + 780 - .MeasureString(s_Item, Me.fontComp).Width
                f_PosY = Me.f_Y_PC + 445
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)
                If Me.b_TestData Then
                    s_Item = "99999"
                Else
                    s_Item = Me.PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month3Female").InnerText
                End If
                f_PosX = Me.f_X_PC + 780 - .MeasureString(s_Item, Me.fontComp).Width
                f_PosY = Me.f_Y_PC + 445 + (f_line_interval * 2)
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)

                If Me.b_TestData Then
                    s_Item = "999999999999.99"
                Else
                    ' Part Two amounts right-align at 780, one unit left of the 781 edge used in
                    ' Part One.
                    s_Item = Me.PrArgs.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
                End If
                f_PosX = Me.f_X_PC + 780 - .MeasureString(s_Item, Me.fontComp).Width
                f_PosY = Me.f_Y_PC + 445 + (f_line_interval * 4)
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)

                If Me.b_TestData Then
                    s_Item = "999999999999.99"
                Else
                    s_Item = Me.PrArgs.RpXML.SelectSingleNode("//UIData/UI_ExcessWages").InnerText
                End If
                f_PosX = Me.f_X_PC + 780 - .MeasureString(s_Item, Me.fontComp).Width
                f_PosY = Me.f_Y_PC + 445 + (f_line_interval * 6)
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)

                If Me.b_TestData Then
                    s_Item = "999999999999.99"
                Else
                    s_Item = Me.PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText
                End If
                f_PosX = Me.f_X_PC + 780 - .MeasureString(s_Item, Me.fontComp).Width
                f_PosY = Me.f_Y_PC + 445 + (f_line_interval * 8)
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)

                If Me.b_TestData Then
                    s_Item = ".9999"
                Else
                    ' The rate prints as stored, for example ".9999" as filler, with its right
                    ' edge at X 230, to the right of the "UC Contribution rate" label.
                    s_Item = Me.PrArgs.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText
                End If
                f_PosX = Me.f_X_PC + 230 - .MeasureString(s_Item, Me.fontComp).Width
                f_PosY = Me.f_Y_PC + 445 + (f_line_interval * 9)
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)
                If Me.b_TestData Then
                    s_Item = "999999999999.99"
                Else
                    s_Item = Me.PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText
                End If
                f_PosX = Me.f_X_PC + 780 - .MeasureString(s_Item, Me.fontComp).Width
                f_PosY = Me.f_Y_PC + 445 + (f_line_interval * 9)
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)

                ' The CSSF rate is read from the XML even with test data, so the node must exist
                ' in both modes. It is measured with the same 8-point bold font it is drawn with;
                ' measuring with fontComp would shift its right edge off 172.
                s_Item = Me.PrArgs.RpXML.SelectSingleNode("//UIData/UI_CSSFRate").InnerText
                fFont = New Font("Arial", 8, FontStyle.Bold)
                f_PosX = Me.f_X_PC + 172 - .MeasureString(s_Item, fFont).Width
                f_PosY = Me.f_Y_PC + 632
                .DrawString(s_Item, fFont, Me.brushComp, f_PosX, f_PosY)

                If Me.b_TestData Then
                    s_Item = "999999999999.99"
                Else
                    s_Item = Me.PrArgs.RpXML.SelectSingleNode("//UIData/UI_CSSFTaxDue").InnerText
                End If
                f_PosX = Me.f_X_PC + 780 - .MeasureString(s_Item, Me.fontComp).Width
                f_PosY = Me.f_Y_PC + 445 + (f_line_interval * 11)
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)

                If Me.b_TestData Then
                    s_Item = "999999999999.99"
                Else
                    ' TotalUITaxDue and TotalAmountDue are found by name anywhere in the document,
                    ' outside the UIData group; the first match is used.
                    s_Item = Me.PrArgs.RpXML.SelectSingleNode("//TotalUITaxDue").InnerText
                End If
                f_PosX = Me.f_X_PC + 780 - .MeasureString(s_Item, Me.fontComp).Width
                f_PosY = Me.f_Y_PC + 445 + (f_line_interval * 13)
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)

                If Me.b_TestData Then
                    s_Item = "999999999999.99"
                Else
                    s_Item = Me.PrArgs.RpXML.SelectSingleNode("//TotalAmountDue").InnerText
                End If
                f_PosX = Me.f_X_PC + 780 - .MeasureString(s_Item, Me.fontComp).Width
                f_PosY = Me.f_Y_PC + 445 + (f_line_interval * 17)
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)


                ' Courier New 9 is also used by the preparer fields below, because fFont is not
                ' reassigned between them. The FEIN and licence lines switch back to fontComp.
                fFont = New Font("Courier New", 9, FontStyle.Regular)
                If b_TestData = False Then        'Must be done this way so spaces in Contact Name are not interpreted as double spaces.
                    ' With test data, the signatory name, telephone and e-mail stay blank; no
                    ' filler is drawn for them.
                    s_Item = Me.PrArgs.RpXML.SelectSingleNode("//Signatory/Name").InnerText
                    f_PosX = Me.f_X_PC + 120 : f_PosY = Me.f_Y_PC + 833
                    .DrawString(s_Item, fFont, Me.brushComp, f_PosX, f_PosY)

                    s_Item = Me.PrArgs.RpXML.SelectSingleNode("//Signatory/Telephone").InnerText
                    f_PosX = Me.f_X_PC + 408 : f_PosY = Me.f_Y_PC + 833
                    .DrawString(s_Item, fFont, Me.brushComp, f_PosX, f_PosY)

                    s_Item = Me.PrArgs.RpXML.SelectSingleNode("//Contact/Email").InnerText
                    f_PosX = Me.f_X_PC + 630 : f_PosY = Me.f_Y_PC + 833
                    .DrawString(s_Item, fFont, Me.brushComp, f_PosX, f_PosY)
                End If

                ' The preparer telephone, firm and address print only from real data; test data
                ' leaves them blank.
                If Me.b_TestData = False Then
                    ' Reads the first Preparer element in the document, as //Preparer matches
                    ' anywhere.
                    s_Item = Me.PrArgs.RpXML.SelectSingleNode("//Preparer/Telephone").InnerText
                    f_PosX = Me.f_X_PC + 615 : f_PosY = Me.f_Y_PC + 895
                    .DrawString(s_Item, fFont, Me.brushComp, f_PosX, f_PosY)

                    s_Item = Me.PrArgs.RpXML.SelectSingleNode("//Preparer/Firm").InnerText
                    f_PosX = Me.f_X_PC + 245 : f_PosY = Me.f_Y_PC + 927
                    .DrawString(s_Item, fFont, Me.brushComp, f_PosX, f_PosY)

                    Dim cPrAdr As New cPrAddress(Me.PrArgs.RpXML.SelectSingleNode("//Preparer"))
                    ' Only the first two address lines are used, joined by a space onto one form
                    ' line.
                    s_Item = cPrAdr.Lines2(0) & " " & cPrAdr.Lines2(1)
                    f_PosX = Me.f_X_PC + 105 : f_PosY = Me.f_Y_PC + 967
                    .DrawString(s_Item, fFont, Me.brushComp, f_PosX, f_PosY)
                End If

                ' FEIN and licence number get filler too, unlike the other preparer fields above.
                If Me.b_TestData Then
                    s_Item = "99-999999999"
                Else
                    ' FEIN and licence go back to fontComp, the font used for most data values.
                    s_Item = Me.PrArgs.RpXML.SelectSingleNode("//Preparer/FEIN").InnerText
                End If
                f_PosX = Me.f_X_PC + 155 : f_PosY = Me.f_Y_PC + 999
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)
                If Me.b_TestData Then
                    s_Item = "9999999"
                Else
                    s_Item = Me.PrArgs.RpXML.SelectSingleNode("//Preparer/License").InnerText
                End If
                f_PosX = Me.f_X_PC + 251 : f_PosY = Me.f_Y_PC + 1016
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)

                ' The office-use box gets filler only with test data; real data never writes
                ' there.
                If Me.b_TestData Then
                    ' These positions use the mask origin f_X/f_Y, so they follow the printed box
                    ' rather than the data offsets.
                    f_PosX = Me.f_X + 676 : f_PosY = Me.f_Y + 1015
                    .DrawString("XX", Me.fontComp, Me.brushComp, f_PosX, f_PosY)
                    f_PosX = Me.f_X + 763 : f_PosY = Me.f_Y + 1015
                    .DrawString("X", Me.fontComp, Me.brushComp, f_PosX, f_PosY)
                End If
            End If
' The label is inside the With block, so the early GoTo leaves the layer blocks and the With still
' ends normally.
PageEnd:
        End With

    End Sub

    ''' <summary>
    ''' Draws the Schedule 1 page: the mask with three column grids of twelve rows, the company
    ''' header, then each List's items and subtotals, and the grand totals. Every value comes from
    ''' absolute paths over the whole document. The leftmost grid column belongs to the first List
    ''' found.
    ''' </summary>
    Public Sub Print_Schedule1C1_Rev09()

        Dim f_line_interval As Single = 16.6666
        Dim dt As Date
        Dim s_Item, s_BarcodeText As String
        Dim f_PosX, f_PosY As Single
        Dim fFont As Font
        Dim bc As Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional
        Dim pn_dot As New Pen(Color.Black)
        pn_dot.DashStyle = Drawing2D.DashStyle.Dot

        ' As on the main form, the shifts act on the instance fields and add up if this method
        ' runs again on the same instance.
        Me.f_X -= 14
        Me.f_Y -= 30
        Me.f_X_PC -= 14
        Me.f_Y_PC -= 30

        With Me.PrArgs.Graphics

            If Me.PrArgs.IsDisplayed Or Me.b_PrintMain Then

                fFont = New Font("Arial", 11.7, FontStyle.Bold)
                ' The year is read before the title is drawn and printed just after it, at X 402.
                s_Item = Me.PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
                f_PosX = Me.f_X + 45 : f_PosY = Me.f_Y + 48
                .DrawString("SCHEDULE 1/C1  (FORM 941/C1- ME)", fFont, Me.brushComp, f_PosX, f_PosY)
                fFont = New Font("Arial", 12.5, FontStyle.Bold)
                f_PosX = Me.f_X + 402 : f_PosY = Me.f_Y + 48
                .DrawString(s_Item, fFont, Me.brushComp, f_PosX, f_PosY)

                fFont = New Font("Arial", 7, FontStyle.Regular)
                f_PosX = Me.f_X + 66 : f_PosY = Me.f_Y + 76
                .DrawString("Name:", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 66 : f_PosY = Me.f_Y + 97
                .DrawString("Withholding", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 66 : f_PosY = Me.f_Y + 108
                .DrawString("Account No.:", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 66 : f_PosY = Me.f_Y + 130
                .DrawString("UC Employer", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 66 : f_PosY = Me.f_Y + 143
                .DrawString("Account No:", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 66 : f_PosY = Me.f_Y + 175
                .DrawString("Period Covered:", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 235 : f_PosY = Me.f_Y + 170
                .DrawString("-", Me.fontComp, Me.brushComp, f_PosX, f_PosY)

                ' Same pattern as the main form with its own suffix: "2009" gives "09085V1".
                s_BarcodeText = Me.PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText.Substring(2, 2)
                s_BarcodeText &= "085V1"     'If all current schedule will not be included, change V# as needed.

                ' Barcode origin at 577, 48. Its readable text is at 643, 112, which is 66 right
                ' and 64 below, unlike the main form's 55 and 55.
                f_PosX = Me.f_X + 577 : f_PosY = Me.f_Y + 48

                Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional.LicenseOwner = "Jane Doe-Developer"
                Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional.LicenseKey = BarcodeLicenseKey
                bc = New Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional
                With bc
                    .Text = ""
                    .Code = s_BarcodeText
                    .Symbology = Neodynamic.WinControls.BarcodeProfessional.Symbology.Code39
                    .DisplayCode = False
                    .Size = New Size(160, 39)
                    ' Bar height differs from the main form so the bars fill this page's barcode
                    ' area.
                    .BarHeight = 41
                    .AddChecksum = False
                    .AutoSize = True
                    .DrawOnCanvas(Me.PrArgs.Graphics, New PointF(f_PosX, f_PosY), 1.35)
                End With

                fFont = New Font("Courier New", 12, FontStyle.Regular)
                f_PosX = Me.f_X + 643 : f_PosY = Me.f_Y + 112
                .DrawString("*" & s_BarcodeText & "*", fFont, Me.brushComp, f_PosX, f_PosY)

                fFont = New Font("Arial", 11.5, FontStyle.Bold)
                f_PosX = Me.f_X + 772 : f_PosY = Me.f_Y + 68
                ' The form number is at 772, 68, slightly left of and lower than on the main form.
                .DrawString(Me.s_FormNumber, fFont, Me.brushComp, f_PosX, f_PosY)

                fFont = New Font("Arial", 10.9, FontStyle.Bold Or FontStyle.Underline)
                f_PosX = Me.f_X + 76 : f_PosY = Me.f_Y + 204
                .DrawString("Reconciliation of 900ME Voucher Payments or Electronic Payments of Income Tax Withholding", fFont, Me.brushComp, f_PosX, f_PosY)

                fFont = New Font("Arial", 8.9, FontStyle.Regular)
                f_PosX = Me.f_X + 113 : f_PosY = Me.f_Y + 233
                .DrawString("For employers or non-payroll filers required to remit withholding taxes on a semiweekly basis (see instructions).", fFont, Me.brushComp, f_PosX, f_PosY)

                fFont = New Font("Arial", 7, FontStyle.Regular)
                f_PosX = Me.f_X + 61 : f_PosY = Me.f_Y + 265
                ' Column headings repeat three times, about 255 apart (61, 316 and 570 for the
                ' date heading), matching the grid step used below.
                .DrawString("Date Wages", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 58 : f_PosY = Me.f_Y + 276
                .DrawString("or Non-wages", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 78 : f_PosY = Me.f_Y + 288
                .DrawString("Paid", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 143 : f_PosY = Me.f_Y + 270
                .DrawString("Withholding", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 152 : f_PosY = Me.f_Y + 282
                .DrawString("Amount", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 229 : f_PosY = Me.f_Y + 270
                .DrawString("Payment", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 232 : f_PosY = Me.f_Y + 282
                .DrawString("Amount", fFont, Me.brushComp, f_PosX, f_PosY)

                f_PosX = Me.f_X + 316 : f_PosY = Me.f_Y + 265
                .DrawString("Date Wages", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 312 : f_PosY = Me.f_Y + 276
                .DrawString("or Non-wages", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 334 : f_PosY = Me.f_Y + 288
                .DrawString("Paid", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 397 : f_PosY = Me.f_Y + 270
                .DrawString("Withholding", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 406 : f_PosY = Me.f_Y + 282
                .DrawString("Amount", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 483 : f_PosY = Me.f_Y + 270
                .DrawString("Payment", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 485 : f_PosY = Me.f_Y + 282
                .DrawString("Amount", fFont, Me.brushComp, f_PosX, f_PosY)

                f_PosX = Me.f_X + 570 : f_PosY = Me.f_Y + 265
                .DrawString("Date Wages", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 567 : f_PosY = Me.f_Y + 276
                .DrawString("or Non-wages", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 588 : f_PosY = Me.f_Y + 288
                .DrawString("Paid", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 652 : f_PosY = Me.f_Y + 270
                .DrawString("Withholding", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 661 : f_PosY = Me.f_Y + 282
                .DrawString("Amount", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 738 : f_PosY = Me.f_Y + 270
                .DrawString("Payment", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 740 : f_PosY = Me.f_Y + 282
                .DrawString("Amount", fFont, Me.brushComp, f_PosX, f_PosY)

                ' Three column grids 255 apart, each 241 wide and 390 high, with inner rules 84
                ' and 163 from the left edge. Twelve rules every 30 units from 335 leave twelve
                ' item rows above the subtotal row, which runs from 665 to 693.
                For ix As Integer = 0 To 2
                    f_PosX = Me.f_X + 47 + (ix * 255) : f_PosY = Me.f_Y + 303
                    .DrawRectangle(Me.BorderPen, f_PosX, f_PosY, 241, 390)
                    ' In the first column, the inner rules split the grid into date (47 to 131),
                    ' withholding (131 to 210) and payment (210 to 288). Item dates print from 53,
                    ' withholding right-aligns on the 210 rule, and payments right-align at 287.
                    f_PosX = Me.f_X + 131 + (ix * 255) : f_PosY = Me.f_Y + 303
                    .DrawLine(Me.BorderPen, f_PosX, f_PosY, f_PosX, f_PosY + 390)
                    f_PosX = Me.f_X + 210 + (ix * 255) : f_PosY = Me.f_Y + 303
                    .DrawLine(Me.BorderPen, f_PosX, f_PosY, f_PosX, f_PosY + 390)

                    For iy As Integer = 0 To 11
                        f_PosX = Me.f_X + 47 + (ix * 255) : f_PosY = Me.f_Y + 335 + (iy * 30)
                        .DrawLine(Me.BorderPen, f_PosX, f_PosY, f_PosX + 241, f_PosY)
                    Next
                Next

                fFont = New Font("Arial", 6.8, FontStyle.Regular)
                f_PosX = Me.f_X + 65 : f_PosY = Me.f_Y + 675
                ' Subtotal labels sit in the bottom row of each grid, at X 65, 320 and 575 and Y
                ' 675. The per-list amounts print in the same row at Y 672.
                .DrawString("Subtotal A", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 320 : f_PosY = Me.f_Y + 675
                .DrawString("Subtotal B", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 575 : f_PosY = Me.f_Y + 675
                .DrawString("Subtotal C", fFont, Me.brushComp, f_PosX, f_PosY)

                fFont = New Font("Arial", 7, FontStyle.Regular)
                f_PosX = Me.f_X + 56 : f_PosY = Me.f_Y + 722
                .DrawString("12", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 74 : f_PosY = Me.f_Y + 722
                .DrawString("Withholding Amount this Quarter", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 74 : f_PosY = Me.f_Y + 744
                .DrawString("Subtotal A", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 122 : f_PosY = Me.f_Y + 752
                .DrawLine(pn_dot, f_PosX, f_PosY, f_PosX + 103, f_PosY)
                f_PosX = Me.f_X + 224 : f_PosY = Me.f_Y + 742
                .DrawString("$", fFont, Me.brushComp, f_PosX, f_PosY)

                f_PosX = Me.f_X + 74 : f_PosY = Me.f_Y + 777
                .DrawString("Subtotal B", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 122 : f_PosY = Me.f_Y + 786
                .DrawLine(pn_dot, f_PosX, f_PosY, f_PosX + 103, f_PosY)
                f_PosX = Me.f_X + 224 : f_PosY = Me.f_Y + 776
                .DrawString("$", fFont, Me.brushComp, f_PosX, f_PosY)

                f_PosX = Me.f_X + 74 : f_PosY = Me.f_Y + 810
                .DrawString("Subtotal C", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 122 : f_PosY = Me.f_Y + 819
                .DrawLine(pn_dot, f_PosX, f_PosY, f_PosX + 103, f_PosY)
                f_PosX = Me.f_X + 224 : f_PosY = Me.f_Y + 809
                .DrawString("$", fFont, Me.brushComp, f_PosX, f_PosY)

                f_PosX = Me.f_X + 74 : f_PosY = Me.f_Y + 833
                .DrawString("Total (Enter on Form 941/C1-ME,", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 74 : f_PosY = Me.f_Y + 845
                .DrawString("line 1)", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 105 : f_PosY = Me.f_Y + 853
                .DrawLine(pn_dot, f_PosX, f_PosY, f_PosX + 121, f_PosY)
                f_PosX = Me.f_X + 224 : f_PosY = Me.f_Y + 843
                .DrawString("$", fFont, Me.brushComp, f_PosX, f_PosY)


                f_PosX = Me.f_X + 438 : f_PosY = Me.f_Y + 722
                .DrawString("13", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 457 : f_PosY = Me.f_Y + 722
                .DrawString("Payment Amount this Quarter", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 457 : f_PosY = Me.f_Y + 744
                .DrawString("Subtotal A", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 505 : f_PosY = Me.f_Y + 752
                .DrawLine(pn_dot, f_PosX, f_PosY, f_PosX + 104, f_PosY)
                f_PosX = Me.f_X + 607 : f_PosY = Me.f_Y + 742
                .DrawString("$", fFont, Me.brushComp, f_PosX, f_PosY)

                f_PosX = Me.f_X + 457 : f_PosY = Me.f_Y + 777
                .DrawString("Subtotal B", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 505 : f_PosY = Me.f_Y + 786
                .DrawLine(pn_dot, f_PosX, f_PosY, f_PosX + 104, f_PosY)
                f_PosX = Me.f_X + 607 : f_PosY = Me.f_Y + 776
                .DrawString("$", fFont, Me.brushComp, f_PosX, f_PosY)

                f_PosX = Me.f_X + 457 : f_PosY = Me.f_Y + 810
                .DrawString("Subtotal C", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 505 : f_PosY = Me.f_Y + 819
                .DrawLine(pn_dot, f_PosX, f_PosY, f_PosX + 104, f_PosY)
                f_PosX = Me.f_X + 607 : f_PosY = Me.f_Y + 809
                .DrawString("$", fFont, Me.brushComp, f_PosX, f_PosY)

                f_PosX = Me.f_X + 457 : f_PosY = Me.f_Y + 833
                .DrawString("Total (Enter on Form 941/C1-ME,", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 457 : f_PosY = Me.f_Y + 845
                .DrawString("line 2)", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 487 : f_PosY = Me.f_Y + 853
                .DrawLine(pn_dot, f_PosX, f_PosY, f_PosX + 122, f_PosY)
                f_PosX = Me.f_X + 607 : f_PosY = Me.f_Y + 843
                .DrawString("$", fFont, Me.brushComp, f_PosX, f_PosY)


                f_PosX = Me.f_X + 46 : f_PosY = Me.f_Y + 868
                .DrawLine(Me.BorderPen, f_PosX, f_PosY, f_PosX + 750, f_PosY)
                fFont = New Font("Arial", 10.9, FontStyle.Bold)
                f_PosX = Me.f_X + 93 : f_PosY = Me.f_Y + 874
                ' The X for this option is drawn at 66, 901 in the totals block when
                ' FileElectronically is true or test data is on.
                .DrawString("For the Third Quarter Only:", fFont, Me.brushComp, f_PosX, f_PosY)
                fFont = New Font("Arial", 10.9, FontStyle.Bold)
                f_PosX = Me.f_X + 300 : f_PosY = Me.f_Y + 874
                .DrawString("all employers or non-payroll filers, please check if applicable:", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 95 : f_PosY = Me.f_Y + 890
                .DrawLine(Me.BorderPen, f_PosX, f_PosY, f_PosX + 650, f_PosY)
                fFont = New Font("Arial", 7.9, FontStyle.Regular)
                f_PosX = Me.f_X + 94 : f_PosY = Me.f_Y + 905
                .DrawString("I file my return electronically or my return is prepared by a tax preparer and I do not need Maine tax forms mailed to me next year.", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 46 : f_PosY = Me.f_Y + 928
                .DrawLine(Me.BorderPen, f_PosX, f_PosY, f_PosX + 750, f_PosY)

                fFont = New Font("Arial", 7, FontStyle.Regular)
                f_PosX = Me.f_X + 45 : f_PosY = Me.f_Y + 1040
                .DrawString("For Field Advisor Use:", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 144 : f_PosY = Me.f_Y + 1051
                .DrawLine(Me.BorderPen, f_PosX, f_PosY, f_PosX + 275, f_PosY)

            End If

            ' The period start and end print at 146 and 256, either side of the dash the mask
            ' draws at 235.
            If Me.PrArgs.IsDisplayed Or Me.b_PrintCompany Then

                If Me.b_TestData Then
                    s_Item = New String("X"c, 23)
                Else
                    ' The company name prints as stored, unlike the upper-cased name on the main
                    ' form.
                    s_Item = Me.PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText
                End If
                ' All three identity values print at X 136 from the data origin, at Y 68, 102 and
                ' 136.
                f_PosX = Me.f_X_PC + 136 : f_PosY = Me.f_Y_PC + 68
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)

                If b_TestData Then
                    s_Item = "99-999999999"
                Else
                    s_Item = Me.PrArgs.RpXML.SelectSingleNode("//Company/StateAccountWH").InnerText
                End If
                f_PosX = Me.f_X_PC + 136 : f_PosY = Me.f_Y_PC + 102
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)

                If b_TestData Then
                    s_Item = "9999999999"
                Else
                    s_Item = Me.PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
                End If
                f_PosX = Me.f_X_PC + 136 : f_PosY = Me.f_Y_PC + 136
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)

                If Me.b_TestData Then
                    s_Item = "99 99 99"
                Else
                    dt = Me.PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateStart").InnerText
                    s_Item = Format(dt, "MM dd yy")
                End If
                f_PosX = Me.f_X_PC + 146 : f_PosY = Me.f_Y_PC + 170
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)

                If Me.b_TestData Then
                    s_Item = "99 99 99"
                Else
                    dt = Me.PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText
                    s_Item = Format(dt, "MM dd yy")
                End If
                f_PosX = Me.f_X_PC + 256 : f_PosY = Me.f_Y_PC + 170
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)

            End If

            ' Payment listing and totals. Each List node feeds one column; its Item nodes fill
            ' rows top to bottom.
            If Me.PrArgs.IsDisplayed Or Me.b_PrintTotals Then

                Dim x_List, x_Item As Xml.XmlNode

                ' Item cells use fontComp's family and style at 10 points, smaller than the totals
                ' below.
                Dim f1 As New Font(Me.fontComp.Name, 10, Me.fontComp.Style)
                Dim i_List As Integer = 0

                ' The // path finds List elements under every Schedule1 element in the document,
                ' in document order.
                For Each x_List In Me.PrArgs.RpXML.SelectNodes("//Schedule1/List")
                    ' With test data, no item rows are drawn, so the grid stays empty and only the
                    ' subtotals and totals show filler.
                    If Me.b_TestData = False Then
                        ' i_Item restarts for each List, so every column fills from its top row.
                        Dim i_Item As Integer = 0
                        For Each x_Item In x_List.SelectNodes("Item")
                            ' Implicit conversion of the text to Date, as on the main form; an
                            ' unparsable date throws.
                            dt = x_Item.SelectSingleNode("Date").InnerText
                            s_Item = Format(dt, Me.s_Date_Format)
                            ' Items sit 30 units apart from Y 315, in the column picked by i_List,
                            ' with columns 255 apart. Twelve Items fill rows 315 to 645. A
                            ' thirteenth lands at 315+12*30=675, on the Subtotal row, and nothing
                            ' limits the count.
                            f_PosX = Me.f_X_PC + 53 + (i_List * 255) : f_PosY = Me.f_Y_PC + 315 + (30 * i_Item)
                            .DrawString(s_Item, f1, Me.brushComp, f_PosX, f_PosY)

                            s_Item = x_Item.SelectSingleNode("Withholding").InnerText
                            ' A zero amount leaves its cell blank. CDec throws on empty or
                            ' non-numeric text.
                            If CDec(s_Item) <> 0 Then
                                ' Example: for the third column (i_List 2), the withholding right
                                ' edge is 210 + 510 = 720, on that grid's inner rule.
                                f_PosX = Me.f_X_PC + 210 + (i_List * 255) - .MeasureString(s_Item, f1).Width : f_PosY = Me.f_Y_PC + 315 + (30 * i_Item)
                                .DrawString(s_Item, f1, Me.brushComp, f_PosX, f_PosY)
                            End If

                            s_Item = x_Item.SelectSingleNode("Deposit").InnerText
                            If CDec(s_Item) <> 0 Then
                                ' Payments right-align at 287 + i_List*255, one unit inside each
                                ' grid's right edge at 288. For the third column that is 797.
                                f_PosX = Me.f_X_PC + 287 + (i_List * 255) - .MeasureString(s_Item, f1).Width : f_PosY = Me.f_Y_PC + 315 + (30 * i_Item)
                                .DrawString(s_Item, f1, Me.brushComp, f_PosX, f_PosY)
                            End If
                            i_Item += 1
                        Next
                    End If

                    s_Item = x_List.SelectSingleNode("ListWithholding").InnerText
                    ' VB's And evaluates both sides, so CDec runs on ListWithholding even with
                    ' test data. Every List needs a numeric ListWithholding in both modes, or the
                    ' page throws.
                    If CDec(s_Item) <> 0 And Me.b_TestData = False Then
                        ' The list's own withholding subtotal also prints inside the grid, on the
                        ' Subtotal row at Y 672, in the 10-point item font.
                        f_PosX = Me.f_X_PC + 210 + (i_List * 255) - .MeasureString(s_Item, f1).Width : f_PosY = Me.f_Y_PC + 672
                        .DrawString(s_Item, f1, Me.brushComp, f_PosX, f_PosY)
                    End If
                    If Me.b_TestData Then s_Item = "9999999999999.99"
                    ' Per-list totals stack 34 apart: 736 for A, 770 for B, 804 for C, beside the
                    ' Subtotal labels at 742, 776 and 809. Withholding right-aligns at 411,
                    ' payments at 781.
                    f_PosX = Me.f_X_PC + 411 - .MeasureString(s_Item, Me.fontComp).Width : f_PosY = Me.f_Y_PC + 736 + (i_List * 34)
                    .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)

                    s_Item = x_List.SelectSingleNode("ListDeposit").InnerText
                    ' As with ListWithholding, And does not short-circuit here. ListDeposit must
                    ' exist and be numeric even when test data is requested.
                    If CDec(s_Item) <> 0 And Me.b_TestData = False Then
                        f_PosX = Me.f_X_PC + 287 + (i_List * 255) - .MeasureString(s_Item, f1).Width : f_PosY = Me.f_Y_PC + 672
                        .DrawString(s_Item, f1, Me.brushComp, f_PosX, f_PosY)
                    End If
                    If Me.b_TestData Then s_Item = "9999999999999.99"
                    ' The payment subtotal for this list right-aligns at 781, on Y 736 +
                    ' i_List*34, level with its withholding subtotal.
                    f_PosX = Me.f_X_PC + 781 - .MeasureString(s_Item, Me.fontComp).Width : f_PosY = Me.f_Y_PC + 736 + (i_List * 34)
                    .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)

                    i_List += 1
                Next

                If Me.b_TestData Then
                    s_Item = "9999999999999.99"
                Else
                    ' The grand totals are read from the XML, not added up from the List values
                    ' here, so they print whatever the XML holds.
                    s_Item = Me.PrArgs.RpXML.SelectSingleNode("//Schedule1/TotalWithholding").InnerText
                End If
                ' The grand totals sit at 837, beside the Total labels at 833, on the same right
                ' edges as the per-list values.
                f_PosX = Me.f_X_PC + 411 - .MeasureString(s_Item, Me.fontComp).Width : f_PosY = Me.f_Y_PC + 837
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)
                If Me.b_TestData Then
                    s_Item = "9999999999999.99"
                Else
                    s_Item = Me.PrArgs.RpXML.SelectSingleNode("//Schedule1/TotalDeposit").InnerText
                End If
                f_PosX = Me.f_X_PC + 781 - .MeasureString(s_Item, Me.fontComp).Width : f_PosY = Me.f_Y_PC + 837
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)

                ' Or does not short-circuit either, so FileElectronically is read and passed to
                ' CBool even with test data. The node must exist and hold Boolean text in both
                ' modes.
                If Me.b_TestData Or CBool(Me.PrArgs.RpXML.SelectSingleNode("//FileElectronically").InnerText) Then
                    f_PosX = Me.f_X_PC + 66 : f_PosY = Me.f_Y_PC + 901
                    ' The X lands at 66, 901, to the left of the sentence drawn at 94, 905.
                    .DrawString("X", Me.fontComp, Me.brushComp, f_PosX, f_PosY)
                End If
            End If

        End With

    End Sub

    ''' <summary>
    ''' Draws one page of Schedule 2, the wage listing. Up to 23 employees come from ae_PageNode,
    ''' followed by that page's totals and the totals for all pages. The rows and totals are placed
    ''' from f_X/f_Y, the same origin as the mask.
    ''' </summary>
    Public Sub Print_Schedule2C1_Rev09(ByVal ae_PageNode As Xml.XmlNode)

        Dim f_line_interval As Single = 16.6666
        Dim dt As Date
        Dim s_Item, s_Last, s_First As String
        Dim f_PosX, f_PosY As Single
        Dim fFont As Font
        Dim bc As Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional
        Dim pn_dot As New Pen(Color.Black)
        pn_dot.DashStyle = Drawing2D.DashStyle.Dot

        Dim i_Color As Integer

        ' As on the other pages, these shifts accumulate if the method is called again on the same
        ' instance.
        Me.f_X -= 14
        Me.f_Y -= 30
        Me.f_X_PC -= 14
        Me.f_Y_PC -= 30

        ' Higher Shading gives a darker grey: Shading 100 gives 140, Shading 0 gives 240.
        ' Color.FromArgb accepts only 0 to 255, so a result above 255 is capped.
        i_Color = 140 + (100 - Me.PrArgs.Shading)
        If i_Color > 255 Then
            i_Color = 255
            If i_Color < 0 Then
                i_Color = 0
            End If
        End If

        Dim fColor As Color
        fColor = Color.FromArgb(255, i_Color, i_Color, i_Color)

        Dim fBrushBack As New SolidBrush(fColor)
        Dim fBrushText As New SolidBrush(Color.White)

        With Me.PrArgs.Graphics

            If Me.PrArgs.IsDisplayed Or Me.b_PrintMain Then

                fFont = New Font("Arial", 11.7, FontStyle.Bold)
                ' The year is read before the title and printed after it, at X 405.
                s_Item = Me.PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
                f_PosX = Me.f_X + 49 : f_PosY = Me.f_Y + 51
                .DrawString("SCHEDULE 2/C1  (FORM 941/C1- ME)", fFont, Me.brushComp, f_PosX, f_PosY)
                fFont = New Font("Arial", 12.5, FontStyle.Bold)
                f_PosX = Me.f_X + 405 : f_PosY = Me.f_Y + 51
                .DrawString(s_Item, fFont, Me.brushComp, f_PosX, f_PosY)

                fFont = New Font("Arial", 7, FontStyle.Regular)
                f_PosX = Me.f_X + 66 : f_PosY = Me.f_Y + 72
                .DrawString("Name:", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 66 : f_PosY = Me.f_Y + 94
                .DrawString("Withholding", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 66 : f_PosY = Me.f_Y + 105
                .DrawString("Account No:", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 307 : f_PosY = Me.f_Y + 94
                .DrawString("UC Employer", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 307 : f_PosY = Me.f_Y + 105
                .DrawString("Account No:", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 66 : f_PosY = Me.f_Y + 123
                .DrawString("Period covered:", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 232 : f_PosY = Me.f_Y + 120
                .DrawString("-", Me.fontComp, Me.brushComp, f_PosX, f_PosY)

                ' Same pattern as the other pages: "2009" gives "09085V2".
                s_Item = Me.PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText.Substring(2, 2)
                s_Item &= "085V2"     'If all current schedule will not be included, change V# as needed.

                ' The barcode sits at 586, 48, and its readable text at 639, 105.
                f_PosX = Me.f_X + 586 : f_PosY = Me.f_Y + 48

                Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional.LicenseOwner = "Jane Doe-Developer"
                Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional.LicenseKey = BarcodeLicenseKey
                bc = New Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional
                With bc
                    .Text = ""
                    .Code = s_Item
                    .Symbology = Neodynamic.WinControls.BarcodeProfessional.Symbology.Code39
                    .DisplayCode = False
                    ' Width and bar height differ from the other pages to fit this page's barcode
                    ' area.
                    .Size = New Size(170, 39)
                    .BarHeight = 36
                    .AddChecksum = False
                    .AutoSize = True
                    .DrawOnCanvas(Me.PrArgs.Graphics, New PointF(f_PosX, f_PosY), 1.35)
                End With

                fFont = New Font("Courier New", 12, FontStyle.Regular)
                f_PosX = Me.f_X + 639 : f_PosY = Me.f_Y + 105
                .DrawString("*" & s_Item & "*", fFont, Me.brushComp, f_PosX, f_PosY)

                fFont = New Font("Arial", 11.5, FontStyle.Bold)
                f_PosX = Me.f_X + 777 : f_PosY = Me.f_Y + 66
                .DrawString(Me.s_FormNumber, fFont, Me.brushComp, f_PosX, f_PosY)


                f_PosX = Me.f_X + 47 : f_PosY = Me.f_Y + 150
                ' A rule across the page at Y 150 separates the header from the listing heading.
                .DrawLine(Me.BorderPen, f_PosX, f_PosY, f_PosX + 752, f_PosY)

                fFont = New Font("Arial", 10.8, FontStyle.Bold Or FontStyle.Underline)
                f_PosX = Me.f_X + 115 : f_PosY = Me.f_Y + 153
                .DrawString("Quarterly Income Tax Withholding and Unemployment Compensation Wages Listing", fFont, Me.brushComp, f_PosX, f_PosY)

                fFont = New Font("Arial", 7.6, FontStyle.Regular)
                f_PosX = Me.f_X + 328 : f_PosY = Me.f_Y + 176
                .DrawString("All employers designated SEASONAL by Department", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 338 : f_PosY = Me.f_Y + 189
                .DrawString("of Labor, see instructions for column 16 on page 7.", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 665 : f_PosY = Me.f_Y + 176
                .DrawString("INCOME TAX", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 660 : f_PosY = Me.f_Y + 189
                .DrawString("WITHHOLDING", fFont, Me.brushComp, f_PosX, f_PosY)

                fFont = New Font("Arial", 7.1, FontStyle.Regular)
                f_PosX = Me.f_X + 46 : f_PosY = Me.f_Y + 216
                ' Column headings. The data below prints the name from X 69 and the SSN at 246. UC
                ' wages right-align at 570, the seasonal mark sits at 595, and withholding
                ' right-aligns at 790.
                .DrawString("14.  Payee Name (Last, First, MI)", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 246 : f_PosY = Me.f_Y + 216
                .DrawString("15.  Social Security Number", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 415 : f_PosY = Me.f_Y + 216
                .DrawString("16.   UC Gross Wages Paid", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 664 : f_PosY = Me.f_Y + 204
                .DrawString("Maine Income Tax", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 631 : f_PosY = Me.f_Y + 218
                .DrawString("17.   Withheld in the Quarter", fFont, Me.brushComp, f_PosX, f_PosY)

                ' Twenty-three labelled rows, a to w (Chr(97) is "a"), 33.3 apart. The last row is
                ' at 240+22*33.3=972.6, just above the rule at 990.
                For iy As Integer = 0 To 22
                    ' The row letter sits at 240 + iy*33.3, and the underline at 251 + iy*33.3,
                    ' running from 72 to 234. The row's data prints from 235 + iy*33.3, so the
                    ' text top is 16 units above its underline.
                    f_PosX = Me.f_X + 50 : f_PosY = Me.f_Y + 240 + CSng(iy * 33.3)
                    .DrawString(Chr(iy + 97), fFont, Me.brushComp, f_PosX, f_PosY)
                    f_PosX = Me.f_X + 72 : f_PosY = Me.f_Y + 251 + CSng(iy * 33.3)
                    .DrawLine(Me.BorderPen, f_PosX, f_PosY, f_PosX + 162, f_PosY)
                Next

                f_PosX = Me.f_X + 47 : f_PosY = Me.f_Y + 990
                .DrawLine(Me.BorderPen, f_PosX, f_PosY, f_PosX + 753, f_PosY)

                fFont = New Font("Arial", 7, FontStyle.Regular)
                f_PosX = Me.f_X + 47 : f_PosY = Me.f_Y + 1008
                .DrawString("18.  Total of columns 16 and 17 on this page", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 243 : f_PosY = Me.f_Y + 1018
                .DrawLine(pn_dot, f_PosX, f_PosY, f_PosX + 66, f_PosY)
                f_PosX = Me.f_X + 307 : f_PosY = Me.f_Y + 1008
                ' 18a and 18b mark the page-total columns. Their values right-align at 499 and
                ' 790.
                .DrawString("18a.", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 557 : f_PosY = Me.f_Y + 1008
                .DrawString("18b.", fFont, Me.brushComp, f_PosX, f_PosY)

                fFont = New Font("Arial", 7, FontStyle.Regular)
                f_PosX = Me.f_X + 47 : f_PosY = Me.f_Y + 1042
                .DrawString("19.  Total of columns 16 and 17 for ALL pages", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 251 : f_PosY = Me.f_Y + 1052
                .DrawLine(pn_dot, f_PosX, f_PosY, f_PosX + 57, f_PosY)
                f_PosX = Me.f_X + 307 : f_PosY = Me.f_Y + 1042
                .DrawString("19a.", fFont, Me.brushComp, f_PosX, f_PosY)
                f_PosX = Me.f_X + 557 : f_PosY = Me.f_Y + 1042
                .DrawString("19b.", fFont, Me.brushComp, f_PosX, f_PosY)
            End If

            If Me.PrArgs.IsDisplayed Or Me.b_PrintCompany Then
                If Me.b_TestData Then
                    s_Item = New String("X"c, 23)
                Else
                    ' The company name prints as stored here too, not upper-cased.
                    s_Item = Me.PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText
                End If
                f_PosX = Me.f_X_PC + 116 : f_PosY = Me.f_Y_PC + 69
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)

                If Me.b_TestData Then
                    s_Item = "99-999999999"
                Else
                    s_Item = Me.PrArgs.RpXML.SelectSingleNode("//Company/StateAccountWH").InnerText
                End If
                f_PosX = Me.f_X_PC + 132 : f_PosY = Me.f_Y_PC + 100
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)

                If Me.b_TestData Then
                    s_Item = "9999999999"
                Else
                    s_Item = Me.PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
                End If
                f_PosX = Me.f_X_PC + 386 : f_PosY = Me.f_Y_PC + 100
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)

                If Me.b_TestData Then
                    s_Item = "99 99 99"
                Else
                    dt = Me.PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateStart").InnerText
                    s_Item = Format(dt, "MM dd yy")
                End If
                ' The period dates print at 142 and 256, either side of the mask's dash at 232.
                f_PosX = Me.f_X_PC + 142 : f_PosY = Me.f_Y_PC + 119
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)

                If Me.b_TestData Then
                    s_Item = "99 99 99"
                Else
                    dt = Me.PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText
                    s_Item = Format(dt, "MM dd yy")
                End If
                f_PosX = Me.f_X_PC + 256 : f_PosY = Me.f_Y_PC + 119
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)
            End If

            If Me.PrArgs.IsDisplayed Or Me.b_PrintTotals Then
                ' Only Employee nodes under this page's node are listed. Rows are fixed at 23, so
                ' an Employee after the 23rd on the same node is not printed.
                Dim xnl_Employees As Xml.XmlNodeList = ae_PageNode.SelectNodes("Employee")

                ' One pass per printed row. Each column decides on its own whether to use filler,
                ' employee data or an empty string.
                For iy As Integer = 0 To 22
                    ' The row Y comes from the mask origin f_Y: row 0 at 235, row 22 at 235 +
                    ' 22*33.3 = 967.6.
                    f_PosY = Me.f_Y + 235 + CSng(iy * 33.3)

                    ' With test data the name column stays blank, unlike the other columns. Rows
                    ' past the last employee print empty strings.
                    If Me.b_TestData Or (iy > xnl_Employees.Count - 1) Then
                        s_Item = ""
                    Else
                        ' LastName and FirstName are read as stored; a missing child element
                        ' throws.
                        s_Last = xnl_Employees.Item(iy).SelectSingleNode("LastName").InnerText
                        s_First = xnl_Employees.Item(iy).SelectSingleNode("FirstName").InnerText
                        ' Example: "Last", "First", "Middle" gives "Last, First, M.". A blank
                        ' first name gives "Last, M.", and a blank middle name adds nothing.
                        s_Item = s_Last
                        If s_First.Length > 0 Then
                            s_Item &= ", " & s_First
                        End If
                        s_First = xnl_Employees.Item(iy).SelectSingleNode("MiddleName").InnerText
                        If s_First.Length > 0 Then
                            ' Only the first character of the middle name is used, followed by a
                            ' full stop.
                            s_Item &= ", " & s_First.Substring(0, 1) & "."
                        End If
                    End If
                    ' Names wider than 170 units in fontComp go to MakeItFit with that limit;
                    ' narrower names print unchanged.
                    If .MeasureString(s_Item, Me.fontComp).Width > 170 Then
                        ' The text, the 170 limit and the font are passed in, and the result
                        ' replaces the name for drawing.
                        s_Item = Me.MakeItFit(s_Item, 170, Me.fontComp)
                    End If
                    f_PosX = Me.f_X + 69
                    .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)

                    If Me.b_TestData Then
                        s_Item = "999-99-9999"
                    Else
                        ' Each column prints nothing for rows past the last employee, so with
                        ' fewer than 23 employees the remaining rows stay blank.
                        If iy > xnl_Employees.Count - 1 Then
                            s_Item = ""
                        Else
                            ' The SSN prints as stored at X 246, with "999-99-9999" as filler.
                            s_Item = xnl_Employees.Item(iy).SelectSingleNode("SSAN").InnerText
                        End If
                    End If
                    f_PosX = Me.f_X + 246
                    .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)

                    If Me.b_TestData Then
                        s_Item = "9999999999999.99"
                    Else
                        If iy > xnl_Employees.Count - 1 Then
                            s_Item = ""
                        Else
                            ' UC wages print as stored, with no formatting.
                            s_Item = xnl_Employees.Item(iy).SelectSingleNode("UIWages").InnerText
                        End If
                    End If
                    ' UC wages right-align at 570, leaving room for the seasonal mark at 595.
                    ' Withholding right-aligns at 790.
                    f_PosX = Me.f_X + 570 - .MeasureString(s_Item, Me.fontComp).Width
                    .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)

                    If Me.b_TestData Then
                        s_Item = "X"
                    Else
                        If iy > xnl_Employees.Count - 1 Then
                            s_Item = ""
                        Else
                            ' CBool accepts "True"/"False" or a number; any other text throws.
                            If CBool(xnl_Employees.Item(iy).SelectSingleNode("Seasonal").InnerText) = True Then
                                ' A seasonal employee gets an X at 595, between the wages and
                                ' withholding columns.
                                s_Item = "X"
                            Else
                                s_Item = ""
                            End If
                        End If
                    End If
                    f_PosX = Me.f_X + 595
                    .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)

                    If Me.b_TestData Then
                        s_Item = "9999999999999.99"
                    Else
                        If iy > xnl_Employees.Count - 1 Then
                            s_Item = ""
                        Else
                            s_Item = xnl_Employees.Item(iy).SelectSingleNode("WHAmount").InnerText
                        End If
                    End If
                    ' Withholding right-aligns at 790, the same edge as the page and all-pages
                    ' withholding totals.
                    f_PosX = Me.f_X + 790 - .MeasureString(s_Item, Me.fontComp).Width
                    .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)
                Next

                If Me.b_TestData Then
                    s_Item = "9999999999999.99"
                Else
                    ' Page totals are read from the page node's own UIWages and WHAmount children,
                    ' not summed from the rows above.
                    s_Item = ae_PageNode.SelectSingleNode("UIWages").InnerText
                End If
                ' The page UC total right-aligns at 499, left of the 570 edge used by the row
                ' wages and to the right of the 18a label at 307.
                f_PosX = Me.f_X + 499 - .MeasureString(s_Item, Me.fontComp).Width : f_PosY = Me.f_Y + 1002
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)

                If Me.b_TestData Then
                    s_Item = "9999999999999.99"
                Else
                    s_Item = ae_PageNode.SelectSingleNode("WHAmount").InnerText
                End If
                f_PosX = Me.f_X + 790 - .MeasureString(s_Item, Me.fontComp).Width : f_PosY = Me.f_Y + 1002
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)

                If Me.b_TestData Then
                    s_Item = "9999999999999.99"
                Else
                    ' All-pages totals come from the first //WageList in the document, so every
                    ' listing page shows the same values.
                    s_Item = Me.PrArgs.RpXML.SelectSingleNode("//WageList/UIWages").InnerText
                End If
                f_PosX = Me.f_X + 499 - .MeasureString(s_Item, Me.fontComp).Width : f_PosY = Me.f_Y + 1035
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)

                If Me.b_TestData Then
                    s_Item = "9999999999999.99"
                Else
                    s_Item = Me.PrArgs.RpXML.SelectSingleNode("//WageList/WHAmount").InnerText
                End If
                f_PosX = Me.f_X + 790 - .MeasureString(s_Item, Me.fontComp).Width : f_PosY = Me.f_Y + 1035
                .DrawString(s_Item, Me.fontComp, Me.brushComp, f_PosX, f_PosY)
            End If

        End With

    End Sub


End Class
