' Draws the Montana quarterly UI wage report onto the Graphics object carried in pPrArgs: the full
' UI-5 form for page 1 and the UI-5A continuation wage listing for every other page. Print selects
' the Page node for the requested page number from the report XML and passes it to PrintPage1 or
' PrintPage2. Each of those first shifts the shared margin fields, then draws the static form
' (boxes, rules, captions) and then the report values read from the XML. Three flags set in the
' constructor from the output type decide which of those layers are drawn, and displaying on
' screen always draws both.
Imports System.Xml
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Drawing.Text

''' <summary>
''' Form printer for one page of the UI-5 report; the constructor must run first, since it stores
''' the arguments and sets the layer flags that Print and both page routines read.
''' </summary>
Public Class cPrTx_MT_UI5
    Inherits cPrBase


    ''' <summary>
    ''' True when the static form artwork (titles, boxes, captions, grid) should be drawn; only the
    ''' All output type sets it.
    ''' </summary>
    Private pPrintHeader As Boolean
    ''' <summary>
    ''' Set for All and Lines; it is one of the three flags whose OR gates the data block in both
    ''' page routines.
    ''' </summary>
    Private pPrintLines As Boolean
    ''' <summary>
    ''' True for every output type handled in the constructor, so the data block is drawn for All,
    ''' Lines and Data alike.
    ''' </summary>
    Private pPrintData As Boolean

    ''' <summary>
    ''' Keeps the print arguments and maps the requested output type onto the three layer flags; an
    ''' output type not listed in the Select leaves all three flags at their Boolean default of
    ''' False.
    ''' </summary>
    Public Sub New(ByVal au_PrArgs As PrArgsType)

        MyBase.New()

        ' Every later method reads page number, graphics, XML and shading through this field, so
        ' it has to be set before Print is called.
        pPrArgs = au_PrArgs

        SetDefaultFonts()

        ' All draws form and data, Lines and Data both draw data only; the two differ only in
        ' pPrintLines, which the drawing code treats the same as pPrintData.
        Select Case pPrArgs.OutputType
            Case PrTextOutputTypes.All
                pPrintHeader = True
                pPrintLines = True
                pPrintData = True

            Case PrTextOutputTypes.Lines
                pPrintHeader = False
                pPrintLines = True
                pPrintData = True

            Case PrTextOutputTypes.Data
                pPrintHeader = False
                pPrintLines = False
                pPrintData = True

        End Select

    End Sub

    ''' <summary>
    ''' Entry point for one page: finds that page's node in the report XML and hands it to the
    ''' page-1 or continuation routine.
    ''' </summary>
    Public Sub Print()

        Dim mNodeRpPage As XmlNode

        ' The XPath matches the Page element whose Number attribute equals the requested page,
        ' e.g. page 3 builds "//Page[@Number=3]"; the node is Nothing when no page carries that
        ' number.
        mNodeRpPage = pPrArgs.RpXML.SelectSingleNode("//Page[@Number=" & pPrArgs.Page & "]")

        ' Page 1 is the UI-5 main form with tax calculation; any other number, including 0 or a
        ' negative one, falls to the continuation layout.
        If pPrArgs.Page = 1 Then
            PrintPage1(mNodeRpPage)
        Else
            PrintPage2(mNodeRpPage)
        End If

    End Sub

    ''' <summary>
    ''' Draws the UI-5 first page: header boxes, the Step 1 to Step 5 sections, a 14-line employee
    ''' grid, then company data, employee rows, page totals, the tax calculation lines and monthly
    ''' employee counts.
    ''' </summary>
    Friend Sub PrintPage1(ByVal au_mNodeRpPage As XmlNode)

        Dim loBrush As Brush
        Dim loBrushardShading As Brush
        Dim loForeColor As Color
        Dim loHardShadingColor As Color
        Dim liShadeColor As Integer

        'adjustment
        pPageLeftMargin -= 25
        ' The four origins move 25 units up and left together, so all coordinates below keep their
        ' relative positions; the fields themselves are changed, so the shift persists on this
        ' instance after the call.
        pPageTopMargin -= 25
        pLeft -= 25
        pTop -= 25

        ' Light fill colour for shaded boxes: Shading 100 gives grey 225, Shading 60 gives 265,
        ' which is capped at 255 (white); a lower Shading value therefore gives a lighter fill.
        liShadeColor = 225 + (100 - pPrArgs.Shading)
        If liShadeColor > 255 Then
            liShadeColor = 255
            If liShadeColor < 0 Then
                liShadeColor = 0
            End If
        End If
        loForeColor = Color.FromArgb(255, liShadeColor, liShadeColor, liShadeColor)

        ' Darker fill for the side strip: Shading 25 gives 225, Shading 100 gives 150 and Shading
        ' 0 gives 250, so this grey always sits 75 steps below the light fill before the cap.
        liShadeColor = 225 + (25 - pPrArgs.Shading)
        If liShadeColor > 255 Then
            liShadeColor = 255
            If liShadeColor < 0 Then
                liShadeColor = 0
            End If
        End If
        loHardShadingColor = Color.FromArgb(255, liShadeColor, liShadeColor, liShadeColor)

        ' Black text brush stored in the shared field; later DrawString calls here and in
        ' PrintPage2 use it, and it is not disposed by this routine.
        pBrush = New SolidBrush(Color.Black)
        loBrush = New SolidBrush(loForeColor)
        loBrushardShading = New SolidBrush(loHardShadingColor)
        ' One black pen draws every border and rule on the page; it is disposed at the end or in
        ' the early-exit branch.
        Dim loPenLine As Pen = New Pen(Color.Black)


        ' All static captions use this face; only size and style change as loFont is recreated
        ' below.
        Const lcFontName As String = "Arial"

        Dim liIndex As Integer
        Dim llPosX As Single
        Dim llPosY As Single
        Dim loFont As Font
        Dim lcText As String

        With pPrArgs.Graphics

            ' Without form permission the page shows only the base-class header and a
            ' no-permission notice; the local brushes and pen are released before leaving because
            ' the normal cleanup at the end is skipped.
            If pPrintForm = False Then
                llPosY = Header("", "", "None")
                llPosX = pLeft
                NoPermission(llPosX, llPosY)
                loBrush.Dispose()
                loBrushardShading.Dispose()
                loPenLine.Dispose()
                Exit Sub
            End If

            ' The static artwork is drawn on screen regardless of the flags, and on paper only for
            ' the All output type.
            If pPrArgs.IsDisplayed = True Or pPrintHeader = True Then
                loFont = New Font(lcFontName, 12, FontStyle.Bold)
                llPosX = pPageLeftMargin + 31
                llPosY = pPageTopMargin + 19
                .DrawString("Montana Employer's Unemployment Insurance (UI)", loFont, pBrush, llPosX, llPosY)
                llPosX = pPageLeftMargin + 31
                llPosY = pPageTopMargin + 37
                .DrawString("Quarterly Wage Report - Form UI-5", loFont, pBrush, llPosX, llPosY)

                ' A fresh Bitmap copy of the resource is made so MakeTransparent can turn its
                ' white pixels transparent without touching the shared resource image; the copy is
                ' disposed right after drawing.
                Dim mImage As Image = New Bitmap(My.Resources.MT_Seal)
                CType(mImage, Bitmap).MakeTransparent(Color.White)
                ' The seal is scaled to 69 by 69 and placed left of the header box; the offsets
                ' (+5, -16, -6) nudge it from the base point 441, 49.
                .DrawImage(mImage, pPageLeftMargin + 441 + 5, pPageTopMargin + 49 - 16 - 6, 69, 69)
                mImage.Dispose()

                llPosX = pPageLeftMargin + 526
                llPosY = pPageTopMargin + 18
                ' Upper-right box holding quarter end, due date, identification numbers, rates and
                ' wage base; it spans 298 wide by 234 high.
                .DrawRectangle(loPenLine, llPosX, llPosY, 298, 234)
                ' The fill starts 1 unit inside the border and is 1 unit narrower, so the shading
                ' does not paint over the black outline.
                .FillRectangle(loBrush, llPosX + 1, llPosY + 1, 297, 14)
                llPosY = pPageTopMargin + 34
                .DrawLine(loPenLine, llPosX, llPosY, llPosX + 297, llPosY)
                llPosX = pPageLeftMargin + 659
                llPosY = pPageTopMargin + 20
                ' Divider between the Quarter End and Due Date cells, drawn 44 units tall to reach
                ' the shaded row below.
                .DrawLine(loPenLine, llPosX, llPosY, llPosX, llPosY + 44)

                loFont.Dispose()
                loFont = New Font(lcFontName, 10, FontStyle.Regular)
                llPosX = pPageLeftMargin + 532
                llPosY = pPageTopMargin + 19
                .DrawString("Quarter End", loFont, pBrush, llPosX, llPosY)
                llPosX = pPageLeftMargin + 665
                llPosY = pPageTopMargin + 19
                .DrawString("Due Date", loFont, pBrush, llPosX, llPosY)

                llPosX = pPageLeftMargin + 526
                llPosY = pPageTopMargin + 61
                .DrawLine(loPenLine, llPosX, llPosY, llPosX + 297, llPosY)
                .FillRectangle(loBrush, llPosX, llPosY + 1, 297, 16)
                llPosX = pPageLeftMargin + 532
                ' The caption is drawn at the same y as the rule above, so it sits inside the
                ' 16-unit shaded band.
                .DrawString("Employer Identification Numbers", loFont, pBrush, llPosX, llPosY)

                llPosX = pPageLeftMargin + 526
                llPosY = pPageTopMargin + 78
                .DrawLine(loPenLine, llPosX, llPosY, llPosX + 297, llPosY)
                loFont.Dispose()
                loFont = New Font(lcFontName, 9, FontStyle.Regular)
                llPosX = pPageLeftMargin + 532
                llPosY = pPageTopMargin + 85
                .DrawString("UI Account Number", loFont, pBrush, llPosX, llPosY)

                llPosX = pPageLeftMargin + 526
                llPosY = pPageTopMargin + 104
                .DrawLine(loPenLine, llPosX, llPosY, llPosX + 297, llPosY)
                llPosX = pPageLeftMargin + 532
                llPosY = pPageTopMargin + 112
                .DrawString("Federal Id (FEIN)", loFont, pBrush, llPosX, llPosY)

                llPosX = pPageLeftMargin + 526
                llPosY = pPageTopMargin + 134
                .DrawLine(loPenLine, llPosX, llPosY, llPosX + 297, llPosY)
                llPosX = pPageLeftMargin + 532
                llPosY = pPageTopMargin + 135
                .DrawString("UI Contribution Rate", loFont, pBrush, llPosX, llPosY)
                llPosX = pPageLeftMargin + 793
                llPosY = pPageTopMargin + 135
                .DrawString("%", loFont, pBrush, llPosX, llPosY)

                llPosX = pPageLeftMargin + 532
                llPosY = pPageTopMargin + 150
                .DrawString("UI Administrative Fund Tax Rate", loFont, pBrush, llPosX, llPosY)
                llPosX = pPageLeftMargin + 793
                llPosY = pPageTopMargin + 150
                .DrawString("%", loFont, pBrush, llPosX, llPosY)

                llPosX = pPageLeftMargin + 532
                llPosY = pPageTopMargin + 165
                .DrawString("UI Total Tax Rate", loFont, pBrush, llPosX, llPosY)
                llPosX = pPageLeftMargin + 793
                llPosY = pPageTopMargin + 165
                .DrawString("%", loFont, pBrush, llPosX, llPosY)

                llPosX = pPageLeftMargin + 532
                llPosY = pPageTopMargin + 197
                .DrawString("UI Annual Taxable Wage Base", loFont, pBrush, llPosX, llPosY)
                llPosX = pPageLeftMargin + 564
                llPosY = pPageTopMargin + 209
                .DrawString("(Each Employee)", loFont, pBrush, llPosX, llPosY)
                ' The wage base node text is converted to Decimal and formatted with thousands
                ' separators and no decimals, e.g. 12345.67 prints as "$12,346"; a non-numeric
                ' value makes the conversion throw.
                lcText = Format(CType(pPrArgs.RpXML.SelectSingleNode("//UIData/UI_Wagebase").InnerText, Decimal), "$#,##0")
                ' Right-aligns the amount so its end falls at x 809, by subtracting its measured
                ' width in the current 9-point font.
                llPosX = pPageLeftMargin + 809 - (.MeasureString(lcText, loFont).Width)
                llPosY = pPageTopMargin + 209
                .DrawString(lcText, loFont, pBrush, llPosX, llPosY)

                lcText = "A report must be filed even if no wages are paid.  Please refer to instructions for"
                llPosX = pPageLeftMargin + 31
                llPosY = pPageTopMargin + 205
                .DrawString(lcText, loFont, pBrush, llPosX, llPosY)
                lcText = "information on completing this form."
                llPosX = pPageLeftMargin + 31
                llPosY = pPageTopMargin + 220
                .DrawString(lcText, loFont, pBrush, llPosX, llPosY)

                ' Main form body, 799 by 803, holding Steps 1 to 4; the shaded 111 by 75 block at
                ' its top-left is the Step 1 label cell.
                llPosX = pPageLeftMargin + 25
                llPosY = pPageTopMargin + 252
                .DrawRectangle(loPenLine, llPosX, llPosY, 799, 803)
                .FillRectangle(loBrush, llPosX + 1, llPosY + 1, 111, 75)
                llPosX = pPageLeftMargin + 137
                llPosY = pPageTopMargin + 252
                .DrawLine(loPenLine, llPosX, llPosY, llPosX, llPosY + 75)

                loFont.Dispose()
                loFont = New Font(lcFontName, 10, FontStyle.Bold)
                llPosX = pPageLeftMargin + 31
                llPosY = pPageTopMargin + 253
                ' Step headings are bold 10-point while their explanatory text uses regular
                ' 9-point, hence the font swap after each heading.
                .DrawString("Step 1.", loFont, pBrush, llPosX, llPosY)

                loFont.Dispose()
                loFont = New Font(lcFontName, 9, FontStyle.Regular)
                llPosX = pPageLeftMargin + 88
                .DrawString("Check", loFont, pBrush, llPosX, llPosY)

                llPosX = pPageLeftMargin + 31
                llPosY = pPageTopMargin + 268
                .DrawString("applicable boxes", loFont, pBrush, llPosX, llPosY)
                llPosY = pPageTopMargin + 281
                .DrawString("and provide", loFont, pBrush, llPosX, llPosY)
                llPosY = pPageTopMargin + 294
                .DrawString("information", loFont, pBrush, llPosX, llPosY)
                llPosY = pPageTopMargin + 307
                .DrawString("requested:", loFont, pBrush, llPosX, llPosY)

                ' Each Step 1 option is an empty 10 by 10 check box, 2 units below its caption's y
                ' so box and text line up; rows are about 14 to 15 units apart.
                llPosX = pPageLeftMargin + 147
                llPosY = pPageTopMargin + 255
                .DrawRectangle(loPenLine, llPosX, llPosY, 10, 10)

                ' This recreates the same 9-point regular font already in use, so the text size
                ' does not change here.
                loFont.Dispose()
                loFont = New Font(lcFontName, 9, FontStyle.Regular)
                lcText = "No Wages paid for the quarter covering this report"
                llPosX = pPageLeftMargin + 159
                llPosY = pPageTopMargin + 253
                .DrawString(lcText, loFont, pBrush, llPosX, llPosY)

                llPosX = pPageLeftMargin + 147
                llPosY = pPageTopMargin + 270
                .DrawRectangle(loPenLine, llPosX, llPosY, 10, 10)

                lcText = "Sold Business - Name, address and phone number of new owner:"
                llPosX = pPageLeftMargin + 159
                llPosY = pPageTopMargin + 268
                .DrawString(lcText, loFont, pBrush, llPosX, llPosY)

                llPosX = pPageLeftMargin + 147
                llPosY = pPageTopMargin + 285
                .DrawRectangle(loPenLine, llPosX, llPosY, 10, 10)

                lcText = "Ceased Employing - Last payroll date   _____/_____/_____"
                llPosX = pPageLeftMargin + 159
                llPosY = pPageTopMargin + 283
                .DrawString(lcText, loFont, pBrush, llPosX, llPosY)

                llPosX = pPageLeftMargin + 147
                llPosY = pPageTopMargin + 299
                .DrawRectangle(loPenLine, llPosX, llPosY, 10, 10)

                lcText = "Change in Name, Address, Phone Number or Identification Number (list corrections here):"
                llPosX = pPageLeftMargin + 159
                llPosY = pPageTopMargin + 297
                .DrawString(lcText, loFont, pBrush, llPosX, llPosY)

                llPosX = pPageLeftMargin + 147
                llPosY = pPageTopMargin + 313
                .DrawRectangle(loPenLine, llPosX, llPosY, 10, 10)

                lcText = "Amended Report"
                llPosX = pPageLeftMargin + 159
                llPosY = pPageTopMargin + 311
                .DrawString(lcText, loFont, pBrush, llPosX, llPosY)

                ' Full-width rule closing Step 1 and opening the shaded Step 2 title band, 31
                ' units tall.
                llPosX = pPageLeftMargin + 25
                llPosY = pPageTopMargin + 326
                .DrawLine(loPenLine, llPosX, llPosY, llPosX + 799, llPosY)
                .FillRectangle(loBrush, llPosX + 1, llPosY + 1, 797, 31)

                loFont.Dispose()
                loFont = New Font(lcFontName, 10, FontStyle.Bold)
                lcText = "Step 2.  Unemployment Insurance Employee Wage Listing"
                llPosX = pPageLeftMargin + 31
                llPosY = pPageTopMargin + 333
                .DrawString(lcText, loFont, pBrush, llPosX, llPosY)

                ' A 12 by 12 check box placed to the right of the Step 2 title, with its caption
                ' 19 units further right.
                llPosX = pPageLeftMargin + 485
                llPosY = pPageTopMargin + 337
                .DrawRectangle(loPenLine, llPosX, llPosY, 12, 12)

                loFont.Dispose()
                loFont = New Font(lcFontName, 9, FontStyle.Regular)
                lcText = "Check here if wage listing is attached."
                llPosX = pPageLeftMargin + 485 + 19
                llPosY = pPageTopMargin + 337
                .DrawString(lcText, loFont, pBrush, llPosX, llPosY)

                llPosX = pPageLeftMargin + 25
                llPosY = pPageTopMargin + 357
                .DrawLine(loPenLine, llPosX, llPosY, llPosX + 799, llPosY)

                llPosX = pPageLeftMargin + 50
                llPosY = pPageTopMargin + 361
                .DrawString("Employee's Social Security", loFont, pBrush, llPosX, llPosY)
                llPosX = pPageLeftMargin + 103
                llPosY = pPageTopMargin + 375
                .DrawString("Number", loFont, pBrush, llPosX, llPosY)

                ' Column divider between SSN and employee name, running down to the Total row's
                ' lower edge at 684 (358 + 326).
                llPosX = pPageLeftMargin + 226
                llPosY = pPageTopMargin + 358
                .DrawLine(loPenLine, llPosX, llPosY, llPosX, llPosY + 326)
                llPosX = pPageLeftMargin + 301
                llPosY = pPageTopMargin + 358
                .DrawString("Name of Employee", loFont, pBrush, llPosX, llPosY)

                llPosX = pPageLeftMargin + 226
                llPosY = pPageTopMargin + 372
                ' Short rule under "Name of Employee" that splits the heading into Last Name and
                ' First Name sub-columns; it spans from x 226 to x 483.
                .DrawLine(loPenLine, llPosX, llPosY, llPosX + 257, llPosY)
                llPosX = pPageLeftMargin + 233
                llPosY = pPageTopMargin + 375
                .DrawString("Last Name", loFont, pBrush, llPosX, llPosY)

                llPosX = pPageLeftMargin + 395
                llPosY = pPageTopMargin + 375
                .DrawString("First Name", loFont, pBrush, llPosX, llPosY)

                llPosX = pPageLeftMargin + 483
                llPosY = pPageTopMargin + 358
                .DrawLine(loPenLine, llPosX, llPosY, llPosX, llPosY + 326)

                llPosX = pPageLeftMargin + 527
                llPosY = pPageTopMargin + 358
                .DrawString("Total Wages", loFont, pBrush, llPosX, llPosY)
                llPosX = pPageLeftMargin + 516
                llPosY = pPageTopMargin + 375
                .DrawString("Paid this Quarter", loFont, pBrush, llPosX, llPosY)

                ' Divider between dollars and cents inside the Total Wages column; it starts at
                ' the first data row (389), so the heading above stays unbroken.
                llPosX = pPageLeftMargin + 618
                llPosY = pPageTopMargin + 389
                .DrawLine(loPenLine, llPosX, llPosY, llPosX, llPosY + 295)

                llPosX = pPageLeftMargin + 652
                llPosY = pPageTopMargin + 358
                ' This divider runs 583 units down to 941, so it also splits the Step 3 area from
                ' the Step 4 employee-count area.
                .DrawLine(loPenLine, llPosX, llPosY, llPosX, llPosY + 583)

                llPosX = pPageLeftMargin + 695
                llPosY = pPageTopMargin + 361
                .DrawString("Excess Wages", loFont, pBrush, llPosX, llPosY)
                llPosX = pPageLeftMargin + 696
                llPosY = pPageTopMargin + 375
                .DrawString("this Quarter", loFont, pBrush, llPosX, llPosY)

                llPosX = pPageLeftMargin + 793
                llPosY = pPageTopMargin + 389
                ' Dollars/cents divider for the Excess Wages column; the data code below draws
                ' whole dollars ending at pLeft+787 and cents from pLeft+799.
                .DrawLine(loPenLine, llPosX, llPosY, llPosX, llPosY + 295)

                llPosX = pPageLeftMargin + 25
                llPosY = pPageTopMargin + 389
                .DrawLine(loPenLine, llPosX, llPosY, llPosX + 799, llPosY)
                llPosX = pPageLeftMargin + 25
                llPosY = pPageTopMargin + 389
                ' Darker strip, 25 wide and 288 high, along the left edge of the employee grid; it
                ' holds the vertical white lettering below.
                .FillRectangle(loBrushardShading, llPosX, llPosY, 25, 288)

                ' Letters are stacked 15 units apart in white on the dark strip, with wider gaps
                ' (35) between the three words.
                llPosX = pPageLeftMargin + 28
                llPosY = pPageTopMargin + 400
                .DrawString("S", loFont, Brushes.White, llPosX, llPosY)
                llPosY = pPageTopMargin + 415
                .DrawString("T", loFont, Brushes.White, llPosX, llPosY)
                llPosY = pPageTopMargin + 430
                .DrawString("A", loFont, Brushes.White, llPosX, llPosY)
                llPosY = pPageTopMargin + 445
                .DrawString("P", loFont, Brushes.White, llPosX, llPosY)
                llPosY = pPageTopMargin + 460
                .DrawString("L", loFont, Brushes.White, llPosX, llPosY)
                llPosY = pPageTopMargin + 475
                .DrawString("E", loFont, Brushes.White, llPosX, llPosY)

                llPosY = pPageTopMargin + 510
                .DrawString("C", loFont, Brushes.White, llPosX, llPosY)
                llPosY = pPageTopMargin + 525
                .DrawString("H", loFont, Brushes.White, llPosX, llPosY)
                llPosY = pPageTopMargin + 540
                .DrawString("E", loFont, Brushes.White, llPosX, llPosY)
                llPosY = pPageTopMargin + 555
                .DrawString("C", loFont, Brushes.White, llPosX, llPosY)
                llPosY = pPageTopMargin + 570
                .DrawString("K", loFont, Brushes.White, llPosX, llPosY)

                llPosY = pPageTopMargin + 605
                .DrawString("H", loFont, Brushes.White, llPosX, llPosY)
                llPosY = pPageTopMargin + 620
                .DrawString("E", loFont, Brushes.White, llPosX, llPosY)
                llPosY = pPageTopMargin + 635
                .DrawString("R", loFont, Brushes.White, llPosX, llPosY)
                llPosY = pPageTopMargin + 650
                .DrawString("E", loFont, Brushes.White, llPosX, llPosY)

                ' Fourteen rules 19.5 units apart divide the grid; the last lands at 389 + 273 =
                ' 662, just above the "Total" caption at 666, and each starts at x 50 so it does
                ' not cross the dark strip.
                For liIndex = 1 To 14
                    llPosX = pPageLeftMargin + 50
                    llPosY = pPageTopMargin + 389 + (19.5 * liIndex)
                    .DrawLine(loPenLine, llPosX, llPosY, llPosX + 774, llPosY)
                Next


                loFont.Dispose()
                loFont = New Font(lcFontName, 10, FontStyle.Regular)
                llPosX = pPageLeftMargin + 70
                llPosY = pPageTopMargin + 666
                .DrawString("Total", loFont, pBrush, llPosX, llPosY)

                ' Closes the Total row; Step 3 starts on this line (633 + 51 below is the same
                ' 684).
                llPosX = pPageLeftMargin + 25
                llPosY = pPageTopMargin + 684
                .DrawLine(loPenLine, llPosX, llPosY, llPosX + 799, llPosY)

                llPosX = pPageLeftMargin + 25
                llPosY = pPageTopMargin + 633 + 51
                .DrawLine(loPenLine, llPosX, llPosY, llPosX + 792, llPosY)
                ' Shaded title band for Step 3, 438 wide, stopping short of the divider at x 465.
                .FillRectangle(loBrush, llPosX + 1, llPosY + 1, 438, 34)

                loFont.Dispose()
                loFont = New Font(lcFontName, 10, FontStyle.Bold)
                lcText = "Step 3.  Calculate Tax"
                llPosX = pPageLeftMargin + 31
                llPosY = pPageTopMargin + 691
                .DrawString(lcText, loFont, pBrush, llPosX, llPosY)
                llPosX = pPageLeftMargin + 465
                llPosY = pPageTopMargin + 684
                ' Vertical divider between the Step 3 captions and the State Unemployment
                ' Insurance Tax amount column, 257 units down to 941.
                .DrawLine(loPenLine, llPosX, llPosY, llPosX, llPosY + 257)


                llPosX = pPageLeftMargin + 496
                llPosY = pPageTopMargin + 685
                .DrawString("State Unemployment", loFont, pBrush, llPosX, llPosY)
                llPosX = pPageLeftMargin + 518
                llPosY = pPageTopMargin + 703
                .DrawString("Insurance Tax", loFont, pBrush, llPosX, llPosY)
                llPosX = pPageLeftMargin + 615
                llPosY = pPageTopMargin + 720
                ' The amount column's dollars/cents divider is drawn in two pieces (720 to 785 and
                ' 805 to 920), leaving it open at the tax-rate line, whose value is printed there
                ' as a single number.
                .DrawLine(loPenLine, llPosX, llPosY, llPosX, llPosY + 65)
                llPosX = pPageLeftMargin + 615
                llPosY = pPageTopMargin + 805
                .DrawLine(loPenLine, llPosX, llPosY, llPosX, llPosY + 115)


                llPosX = pPageLeftMargin + 652
                llPosY = pPageTopMargin + 633 + 51
                ' Shaded title band for Step 4, filled 1 unit inside the column divider at x 652.
                .FillRectangle(loBrush, llPosX + 1, llPosY + 1, 170, 34)


                llPosX = pPageLeftMargin + 673
                llPosY = pPageTopMargin + 634 + 51
                .DrawString("Step 4. Number of", loFont, pBrush, llPosX, llPosY)
                llPosX = pPageLeftMargin + 695
                llPosY = pPageTopMargin + 648 + 51 + 4
                .DrawString("UI Employees", loFont, pBrush, llPosX, llPosY)

                loFont.Dispose()
                ' The multi-line Step 4 description relies on the embedded CR-LF pairs; DrawString
                ' breaks at each pair.
                loFont = New Font(lcFontName, 8.5, FontStyle.Regular)
                lcText = "Number of covered workers" & vbCrLf & _
                    "who worked during, or" & vbCrLf & _
                    "received pay for the payroll " & vbCrLf & _
                    "period that includes the 12th" & vbCrLf & _
                    "day of the month:"

                llPosX = pPageLeftMargin + 661
                llPosY = pPageTopMargin + 733
                .DrawString(lcText, loFont, pBrush, llPosX, llPosY)

                loFont.Dispose()
                loFont = New Font(lcFontName, 8, FontStyle.Regular)
                ' Ordinal labels are built from an 8-point digit followed by a 6-point suffix
                ' drawn 4 units higher, giving a superscript effect; each month row then gets a
                ' 60-unit line for its count.
                llPosX = pPageLeftMargin + 661
                llPosY = pPageTopMargin + 819
                .DrawString("1", loFont, pBrush, llPosX, llPosY)
                loFont.Dispose()
                loFont = New Font(lcFontName, 6, FontStyle.Regular)
                llPosX = pPageLeftMargin + 667
                llPosY = pPageTopMargin + 815
                .DrawString("st", loFont, pBrush, llPosX, llPosY)

                loFont.Dispose()
                loFont = New Font(lcFontName, 8, FontStyle.Regular)
                llPosX = pPageLeftMargin + 678
                llPosY = pPageTopMargin + 819
                .DrawString("month", loFont, pBrush, llPosX, llPosY)

                llPosX = pPageLeftMargin + 720
                llPosY = pPageTopMargin + 830
                .DrawLine(loPenLine, llPosX, llPosY, llPosX + 60, llPosY)

                loFont.Dispose()
                loFont = New Font(lcFontName, 8, FontStyle.Regular)
                llPosX = pPageLeftMargin + 661
                llPosY = pPageTopMargin + 842
                .DrawString("2", loFont, pBrush, llPosX, llPosY)

                loFont.Dispose()
                loFont = New Font(lcFontName, 6, FontStyle.Regular)
                llPosX = pPageLeftMargin + 667
                llPosY = pPageTopMargin + 838
                .DrawString("nd", loFont, pBrush, llPosX, llPosY)

                loFont.Dispose()
                loFont = New Font(lcFontName, 8, FontStyle.Regular)
                llPosX = pPageLeftMargin + 678
                llPosY = pPageTopMargin + 842
                .DrawString("month", loFont, pBrush, llPosX, llPosY)

                llPosX = pPageLeftMargin + 720
                llPosY = pPageTopMargin + 853
                .DrawLine(loPenLine, llPosX, llPosY, llPosX + 60, llPosY)


                loFont.Dispose()
                loFont = New Font(lcFontName, 8, FontStyle.Regular)
                llPosX = pPageLeftMargin + 661
                llPosY = pPageTopMargin + 865
                .DrawString("3", loFont, pBrush, llPosX, llPosY)

                loFont.Dispose()
                loFont = New Font(lcFontName, 6, FontStyle.Regular)
                llPosX = pPageLeftMargin + 667
                llPosY = pPageTopMargin + 861
                .DrawString("rd", loFont, pBrush, llPosX, llPosY)

                loFont.Dispose()
                loFont = New Font(lcFontName, 8, FontStyle.Regular)
                llPosX = pPageLeftMargin + 678
                llPosY = pPageTopMargin + 865
                .DrawString("month", loFont, pBrush, llPosX, llPosY)

                llPosX = pPageLeftMargin + 720
                llPosY = pPageTopMargin + 876
                .DrawLine(loPenLine, llPosX, llPosY, llPosX + 60, llPosY)

                'Line 1:
                llPosX = pPageLeftMargin + 25
                ' Top rule of the Step 3 calculation lines; it spans the full width (799) while
                ' the lines below stop at 627, the start of the Step 4 column.
                llPosY = pPageTopMargin + 720
                .DrawLine(loPenLine, llPosX, llPosY, llPosX + 799, llPosY)

                loFont.Dispose()
                loFont = New Font(lcFontName, 9, FontStyle.Regular)

                lcText = "1.   Total wages paid this quarter"
                llPosX = pPageLeftMargin + 36
                llPosY = pPageTopMargin + 722
                .DrawString(lcText, loFont, pBrush, llPosX, llPosY)
                llPosX = pPageLeftMargin + 443
                llPosY = pPageTopMargin + 722
                .DrawString(">", loFont, pBrush, llPosX, llPosY)


                'Line 2: 
                llPosX = pPageLeftMargin + 25
                llPosY = pPageTopMargin + 739
                .DrawLine(loPenLine, llPosX, llPosY, llPosX + 627, llPosY)


                lcText = "2.   UI excess wages (Except Governmental and Reimbursable Accts)"
                llPosX = pPageLeftMargin + 36
                llPosY = pPageTopMargin + 740
                .DrawString(lcText, loFont, pBrush, llPosX, llPosY)

                'Line 3:
                llPosX = pPageLeftMargin + 25
                llPosY = pPageTopMargin + 762
                .DrawLine(loPenLine, llPosX, llPosY, llPosX + 627, llPosY)

                lcText = "3.   UI taxable wages (Line 1 minus Line 2)"
                llPosX = pPageLeftMargin + 36
                llPosY = pPageTopMargin + 763
                .DrawString(lcText, loFont, pBrush, llPosX, llPosY)

                'Line 4:
                llPosX = pPageLeftMargin + 25
                llPosY = pPageTopMargin + 785
                .DrawLine(loPenLine, llPosX, llPosY, llPosX + 627, llPosY)

                lcText = "4.   UI total tax rate"
                llPosX = pPageLeftMargin + 36
                llPosY = pPageTopMargin + 786
                .DrawString(lcText, loFont, pBrush, llPosX, llPosY)

                'Line 5:
                llPosX = pPageLeftMargin + 25
                llPosY = pPageTopMargin + 805
                .DrawLine(loPenLine, llPosX, llPosY, llPosX + 627, llPosY)

                lcText = "5.   Total tax (multiply line 3 times line 4)"
                llPosX = pPageLeftMargin + 36
                llPosY = pPageTopMargin + 805
                .DrawString(lcText, loFont, pBrush, llPosX, llPosY)

                'Line 6:
                llPosX = pPageLeftMargin + 25
                llPosY = pPageTopMargin + 824
                .DrawLine(loPenLine, llPosX, llPosY, llPosX + 627, llPosY)

                lcText = "6.   Credits (overpayment from prior quarters)"
                llPosX = pPageLeftMargin + 36
                llPosY = pPageTopMargin + 824
                .DrawString(lcText, loFont, pBrush, llPosX, llPosY)

                'Line 7:
                llPosX = pPageLeftMargin + 25
                llPosY = pPageTopMargin + 841
                .DrawLine(loPenLine, llPosX, llPosY, llPosX + 627, llPosY)

                lcText = "7.   Adjustments to prior quarters (attach explanation)"
                llPosX = pPageLeftMargin + 36
                llPosY = pPageTopMargin + 843
                .DrawString(lcText, loFont, pBrush, llPosX, llPosY)

                'Line 8:
                llPosX = pPageLeftMargin + 25
                llPosY = pPageTopMargin + 860
                .DrawLine(loPenLine, llPosX, llPosY, llPosX + 627, llPosY)

                ' Captions are spaced to line up with amount rows; keep this y in step with the
                ' pTop+865 subtotal value drawn later.
                lcText = "8.   Balance Due (line 5 - line 6 +/- line 7 -- see instructions)"
                llPosX = pPageLeftMargin + 36
                llPosY = pPageTopMargin + 865
                .DrawString(lcText, loFont, pBrush, llPosX, llPosY)


                'Line 9:
                llPosX = pPageLeftMargin + 25
                llPosY = pPageTopMargin + 882
                .DrawLine(loPenLine, llPosX, llPosY, llPosX + 627, llPosY)

                lcText = "9.   Penalty and interest due, if you file late"
                llPosX = pPageLeftMargin + 36
                llPosY = pPageTopMargin + 884
                .DrawString(lcText, loFont, pBrush, llPosX, llPosY)

                'Line 10:
                llPosX = pPageLeftMargin + 25
                llPosY = pPageTopMargin + 901
                .DrawLine(loPenLine, llPosX, llPosY, llPosX + 627, llPosY)

                lcText = "10.  Payment enclosed (line 8 + 9)"
                llPosX = pPageLeftMargin + 36
                llPosY = pPageTopMargin + 903
                .DrawString(lcText, loFont, pBrush, llPosX, llPosY)
                llPosX = pPageLeftMargin + 443
                llPosY = pPageTopMargin + 903
                .DrawString(">", loFont, pBrush, llPosX, llPosY)

                ' Bottom rule of the calculation lines; the bold payee note sits between it and
                ' the Step 5 band at 941.
                llPosX = pPageLeftMargin + 25
                llPosY = pPageTopMargin + 920
                .DrawLine(loPenLine, llPosX, llPosY, llPosX + 627, llPosY)


                loFont.Dispose()
                loFont = New Font(lcFontName, 9, FontStyle.Bold)
                lcText = "Make Check Payable to Unemployment Insurance Division"
                llPosX = pPageLeftMargin + 36
                llPosY = pPageTopMargin + 923
                .DrawString(lcText, loFont, pBrush, llPosX, llPosY)


                llPosX = pPageLeftMargin + 25
                llPosY = pPageTopMargin + 941
                .DrawLine(loPenLine, llPosX, llPosY, llPosX + 799, llPosY)
                ' Shaded Step 5 band, 37 units tall, holding the heading and the two-line mailing
                ' instruction.
                .FillRectangle(loBrush, llPosX + 1, llPosY + 1, 797, 37)


                llPosX = pPageLeftMargin + 25
                llPosY = pPageTopMargin + 941 + 37
                .DrawLine(loPenLine, llPosX, llPosY, llPosX + 799, llPosY)

                loFont.Dispose()
                loFont = New Font(lcFontName, 10, FontStyle.Bold)
                lcText = "Step 5.  Signature"
                llPosX = pPageLeftMargin + 31 + 5
                llPosY = pPageTopMargin + 941 + 3
                .DrawString(lcText, loFont, pBrush, llPosX, llPosY)

                loFont.Dispose()
                loFont = New Font(lcFontName, 9, FontStyle.Regular)
                lcText = "Sign and make a copy of this form for your records.  Mail your report, additional wage listings and payment by the"
                llPosX = pPageLeftMargin + 31 + 136
                llPosY = pPageTopMargin + 941 + 4
                .DrawString(lcText, loFont, pBrush, llPosX, llPosY)
                lcText = "due date above, even if no wages are paid or tax is due.  Questions?  Call (406) 444-3834."
                llPosX = pPageLeftMargin + 31 + 5
                llPosY = pPageTopMargin + 941 + 19
                .DrawString(lcText, loFont, pBrush, llPosX, llPosY)


                llPosX = pPageLeftMargin + 25
                llPosY = pPageTopMargin + 941 + 37
                ' Shaded 175 by 75 cell on the left of the signature row for the mailing label.
                .FillRectangle(loBrush, llPosX + 1, llPosY + 1, 175, 75)

                llPosX = pPageLeftMargin + 200
                llPosY = pPageTopMargin + 941 + 37
                ' Vertical divider after the mailing cell; 72 + 5 gives a 77-unit height.
                .DrawLine(loPenLine, llPosX, llPosY, llPosX, llPosY + 72 + 5)

                llPosX = pPageLeftMargin + 31
                llPosY = pPageTopMargin + 981
                .DrawString("Mail to:", loFont, pBrush, llPosX, llPosY)

                loFont.Dispose()
                loFont = New Font(lcFontName, 8, FontStyle.Regular)
                ' The mailing address is one string split by CR-LF pairs into four lines.
                lcText = "Unemployment Insurance" & vbCrLf & _
                    "Contributions Bureau" & vbCrLf & _
                    "PO Box 6339" & vbCrLf & _
                    "Helena MT 59604-6339"
                llPosX = pPageLeftMargin + 31 + 19
                llPosY = pPageTopMargin + 981 + 15
                .DrawString(lcText, loFont, pBrush, llPosX, llPosY)


                loFont.Dispose()
                loFont = New Font(lcFontName, 9, FontStyle.Italic)
                lcText = "I certify the information on this report"
                llPosX = pPageLeftMargin + 275
                llPosY = pPageTopMargin + 981
                .DrawString(lcText, loFont, pBrush, llPosX, llPosY)
                lcText = "is true and correct."
                llPosX = pPageLeftMargin + 325
                llPosY = pPageTopMargin + 981 + 12
                .DrawString(lcText, loFont, pBrush, llPosX, llPosY)

                llPosX = pPageLeftMargin + 200
                llPosY = pPageTopMargin + 1009
                ' Signature line from x 200 to the right edge at 824; the captions below sit 1
                ' unit under it.
                .DrawLine(loPenLine, llPosX, llPosY, llPosX + 624, llPosY)


                loFont.Dispose()
                loFont = New Font(lcFontName, 8, FontStyle.Regular)
                llPosX = pPageLeftMargin + 556
                llPosY = pPageTopMargin + 981 + 9
                .DrawString("Date:", loFont, pBrush, llPosX, llPosY)

                llPosX = pPageLeftMargin + 200 + 6
                llPosY = pPageTopMargin + 981 + 29
                .DrawString("Authorized Signature", loFont, pBrush, llPosX, llPosY)
                llPosX = pPageLeftMargin + 200 + 150 + 6
                llPosY = pPageTopMargin + 981 + 29
                .DrawString("Title", loFont, pBrush, llPosX, llPosY)
                ' Caption x positions are built as 200 + offset so they are measured from the
                ' signature area's left edge.
                llPosX = pPageLeftMargin + 200 + 150 + 89
                llPosY = pPageTopMargin + 981 + 29
                .DrawString("Telephone Number", loFont, pBrush, llPosX, llPosY)

                llPosX = pPageLeftMargin + 200 + 356
                llPosY = pPageTopMargin + 981 + 29
                .DrawString("Name/Title of Contact Person", loFont, pBrush, llPosX, llPosY)

                llPosX = pPageLeftMargin + 200 + 525
                llPosY = pPageTopMargin + 981 + 29
                .DrawString("Telephone No.", loFont, pBrush, llPosX, llPosY)

                llPosX = pPageLeftMargin + 550
                llPosY = pPageTopMargin + 941 + 37
                ' Second divider in the signature row, separating the authorized signature part
                ' from the contact person and date part.
                .DrawLine(loPenLine, llPosX, llPosY, llPosX, llPosY + 72 + 5)

                lcText = "Mail this form with your check to the Unemployment Insurance Contributions Bureau"
                llPosX = pPageLeftMargin + 200 + 6
                llPosY = pPageTopMargin + 941 + 37 + 80
                .DrawString(lcText, loFont, pBrush, llPosX, llPosY)

                lcText = "UI-5 Revised 3/07"
                ' Right-aligned to end at pPageLeftMargin + 799, measured in the current 8-point
                ' font and drawn on the same line as the mailing note.
                llPosX = pPageLeftMargin + 814 - .MeasureString(lcText, loFont).Width - 15
                .DrawString(lcText, loFont, pBrush, llPosX, llPosY)


            End If

            ' Data layer; because pPrintData is True for every output type the constructor
            ' handles, this block runs whenever one of them was chosen.
            If pPrArgs.IsDisplayed = True Or pPrintLines = True Or pPrintData = True Then
                'Company Info:

                lcText = pPrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
                ' Keeps exactly the first four characters, padding short names, e.g. "AB" becomes
                ' "AB  " and "ACME CORP" becomes "ACME".
                lcText = lcText.PadRight(4, " "c).Substring(0, 4)
                llPosX = pLeft + 40
                llPosY = pTop + 97
                .DrawString(lcText, pFont, pBrush, llPosX, llPosY)

                lcText = pPrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
                ' The full upper-cased name is passed with a limit of 350 to ReduceDataToFitSize
                ' before drawing, using the shared data font pFont rather than the caption fonts.
                lcText = ReduceDataToFitSize(lcText, 350, pFont)
                llPosX = pLeft + 40
                llPosY = pTop + 137
                .DrawString(lcText, pFont, pBrush, llPosX, llPosY)

                ' Builds the address lines from the Company element; each line is drawn below the
                ' name in the loop that follows.
                Dim loEmployerAddress As cPrAddress = New cPrAddress(pPrArgs.RpXML.SelectSingleNode("//Company"))

                ' GetUpperBound(0) is -1 for an empty array, so an address with no lines draws
                ' nothing.
                For liIndex = 0 To loEmployerAddress.Lines.GetUpperBound(0)
                    lcText = ReduceDataToFitSize(loEmployerAddress.Lines(liIndex).ToUpper, 350, pFont)
                    llPosX = pLeft + 40
                    ' Line i is placed i + 1 line-heights below the name, e.g. with a factor of 15
                    ' the first line is at pTop+152 and the second at pTop+167.
                    llPosY = pTop + 137 + (pLineHeightFactor * (liIndex + 1))
                    .DrawString(lcText, pFont, pBrush, llPosX, llPosY)
                Next

                ' The UI account number and FEIN are drawn as stored, at x 662, right of the
                ' divider in the identification cells.
                lcText = pPrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
                llPosX = pLeft + 662
                llPosY = pTop + 85
                .DrawString(lcText, pFont, pBrush, llPosX, llPosY)

                lcText = pPrArgs.RpXML.SelectSingleNode("//Company/FEIN").InnerText
                llPosX = pLeft + 662
                llPosY = pTop + 112
                .DrawString(lcText, pFont, pBrush, llPosX, llPosY)


                ' Both dates are parsed from the XML text into Date and reformatted with
                ' gcPayPeriod_DateFormat; text that cannot convert to Date throws.
                lcText = Format(CType(pPrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText, Date), gcPayPeriod_DateFormat)
                llPosX = pLeft + 538
                llPosY = pTop + 40
                .DrawString(lcText, pFont, pBrush, llPosX, llPosY)

                lcText = Format(CType(pPrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText, Date), gcPayPeriod_DateFormat)
                llPosX = pLeft + 671
                llPosY = pTop + 40
                .DrawString(lcText, pFont, pBrush, llPosX, llPosY)


                lcText = pPrArgs.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText
                ' The three rates are right-aligned so they end at x 793, the same x used for the
                ' "%" captions above, each one 15 units lower than the last.
                llPosX = pLeft + 793 - .MeasureString(lcText, pFont).Width
                llPosY = pTop + 134
                .DrawString(lcText, pFont, pBrush, llPosX, llPosY)


                lcText = pPrArgs.RpXML.SelectSingleNode("//UIData/UI_AFRate").InnerText
                llPosX = pLeft + 793 - .MeasureString(lcText, pFont).Width
                llPosY = pTop + 149
                .DrawString(lcText, pFont, pBrush, llPosX, llPosY)


                lcText = pPrArgs.RpXML.SelectSingleNode("//UIData/UI_CombinedRate").InnerText
                llPosX = pLeft + 793 - .MeasureString(lcText, pFont).Width
                llPosY = pTop + 164
                .DrawString(lcText, pFont, pBrush, llPosX, llPosY)


                Dim loNode As XmlNode
                Dim loEmployeeNodes As XmlNodeList
                Dim lcTemp As String
                Dim liEmployeeLine As Integer

                liEmployeeLine = 0
                ' Only Employee children of this page's node are listed, so each page shows its
                ' own employees.
                loEmployeeNodes = au_mNodeRpPage.SelectNodes("Employee")

                For Each loNode In loEmployeeNodes
                    ' Rows follow the 19.5-unit grid from pTop+392, e.g. the fourth employee
                    ' (index 3) is at pTop+392+58.5 = pTop+450.5; the loop has no upper limit of
                    ' its own.
                    llPosY = pTop + 392 + (liEmployeeLine * 19.5)

                    lcText = loNode.SelectSingleNode("SSAN").InnerText
                    llPosX = pLeft + 75
                    .DrawString(lcText, pFont, pBrush, llPosX, llPosY)

                    ' Last name limit is 150 and first name 85, matching the widths of the two
                    ' name sub-columns.
                    lcText = ReduceDataToFitSize(loNode.SelectSingleNode("LastName").InnerText, 150, pFont)
                    llPosX = pLeft + 240
                    .DrawString(lcText, pFont, pBrush, llPosX, llPosY)

                    lcText = ReduceDataToFitSize(loNode.SelectSingleNode("FirstName").InnerText, 85, pFont)
                    llPosX = pLeft + 400
                    .DrawString(lcText, pFont, pBrush, llPosX, llPosY)

                    ' Each amount must contain a "."; IndexOf returns -1 otherwise and
                    ' Substring(0, -1) throws. "1234.56" gives liIndex 4, whole part "1234" and
                    ' cents "56".
                    lcText = loNode.SelectSingleNode("UIWages").InnerText
                    liIndex = lcText.IndexOf(".")
                    lcTemp = lcText.Substring(0, liIndex)
                    llPosX = .MeasureString(lcTemp, pFont).Width
                    lcText = lcText.Substring(liIndex + 1)
                    ' The whole-dollar part is right-aligned to end at pLeft+612, left of the
                    ' dollars/cents divider, and the cents start at pLeft+624 to its right.
                    .DrawString(lcTemp, pFont, pBrush, pLeft + (612 - llPosX), llPosY)
                    .DrawString(lcText, pFont, pBrush, pLeft + 624, llPosY)


                    lcText = loNode.SelectSingleNode("UIExcessWages").InnerText
                    liIndex = lcText.IndexOf(".")
                    lcTemp = lcText.Substring(0, liIndex)
                    llPosX = .MeasureString(lcTemp, pFont).Width
                    lcText = lcText.Substring(liIndex + 1)
                    ' Same split as wages, right-aligned to pLeft+787 with cents from pLeft+799,
                    ' around the Excess Wages divider.
                    .DrawString(lcTemp, pFont, pBrush, pLeft + (787 - llPosX), llPosY)
                    .DrawString(lcText, pFont, pBrush, pLeft + 799, llPosY)


                    liEmployeeLine = liEmployeeLine + 1
                Next


                'Totals:
                lcText = au_mNodeRpPage.SelectSingleNode("UIWages").InnerText
                ' Page totals come from UIWages and UIExcessWages directly under this page's node,
                ' drawn in the Total row with the same column alignment as employee rows.
                llPosY = pTop + 667
                liIndex = lcText.IndexOf(".")
                lcTemp = lcText.Substring(0, liIndex)
                llPosX = .MeasureString(lcTemp, pFont).Width
                lcText = lcText.Substring(liIndex + 1)
                .DrawString(lcTemp, pFont, pBrush, pLeft + (612 - llPosX), llPosY)
                .DrawString(lcText, pFont, pBrush, pLeft + 624, llPosY)


                lcText = au_mNodeRpPage.SelectSingleNode("UIExcessWages").InnerText
                llPosY = pTop + 667
                liIndex = lcText.IndexOf(".")
                lcTemp = lcText.Substring(0, liIndex)
                llPosX = .MeasureString(lcTemp, pFont).Width
                lcText = lcText.Substring(liIndex + 1)
                .DrawString(lcTemp, pFont, pBrush, pLeft + (787 - llPosX), llPosY)
                .DrawString(lcText, pFont, pBrush, pLeft + 799, llPosY)

                llPosY = pTop + 722
                lcText = pPrArgs.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
                liIndex = lcText.IndexOf(".")
                lcTemp = lcText.Substring(0, liIndex)
                llPosX = .MeasureString(lcTemp, pFont).Width
                lcText = lcText.Substring(liIndex + 1)
                .DrawString(lcTemp, pFont, pBrush, pLeft + (609 - llPosX), llPosY)
                .DrawString(lcText, pFont, pBrush, pLeft + 621, llPosY)

                llPosY = pTop + 745
                lcText = pPrArgs.RpXML.SelectSingleNode("//UIData/UI_ExcessWages").InnerText
                liIndex = lcText.IndexOf(".")
                lcTemp = lcText.Substring(0, liIndex)
                llPosX = .MeasureString(lcTemp, pFont).Width
                lcText = lcText.Substring(liIndex + 1)
                .DrawString(lcTemp, pFont, pBrush, pLeft + (609 - llPosX), llPosY)
                .DrawString(lcText, pFont, pBrush, pLeft + 621, llPosY)

                llPosY = pTop + 768
                lcText = pPrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText
                liIndex = lcText.IndexOf(".")
                lcTemp = lcText.Substring(0, liIndex)
                llPosX = .MeasureString(lcTemp, pFont).Width
                lcText = lcText.Substring(liIndex + 1)
                .DrawString(lcTemp, pFont, pBrush, pLeft + (609 - llPosX), llPosY)
                .DrawString(lcText, pFont, pBrush, pLeft + 621, llPosY)


                ' The combined rate is converted to Decimal, divided by 100 and assigned back to a
                ' String, so a rate of 3.2 prints as 0.032; it is right-aligned to end at
                ' pLeft+652 and not split into dollars and cents.
                lcText = CType(pPrArgs.RpXML.SelectSingleNode("//UIData/UI_CombinedRate").InnerText, Decimal) / 100
                llPosX = pLeft + 652 - .MeasureString(lcText, pFont).Width
                llPosY = pTop + 788
                .DrawString(lcText, pFont, pBrush, llPosX, llPosY)

                llPosY = pTop + 807
                lcText = pPrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText
                liIndex = lcText.IndexOf(".")
                lcTemp = lcText.Substring(0, liIndex)
                llPosX = .MeasureString(lcTemp, pFont).Width
                lcText = lcText.Substring(liIndex + 1)
                .DrawString(lcTemp, pFont, pBrush, pLeft + (609 - llPosX), llPosY)
                .DrawString(lcText, pFont, pBrush, pLeft + 621, llPosY)

                llPosY = pTop + 824
                lcText = pPrArgs.RpXML.SelectSingleNode("//UIData/UI_Credit").InnerText
                liIndex = lcText.IndexOf(".")
                lcTemp = lcText.Substring(0, liIndex)
                llPosX = .MeasureString(lcTemp, pFont).Width
                lcText = lcText.Substring(liIndex + 1)
                .DrawString(lcTemp, pFont, pBrush, pLeft + (609 - llPosX), llPosY)
                .DrawString(lcText, pFont, pBrush, pLeft + 621, llPosY)

                llPosY = pTop + 843
                lcText = pPrArgs.RpXML.SelectSingleNode("//UIData/UI_PriorQtrAdjust").InnerText
                liIndex = lcText.IndexOf(".")
                lcTemp = lcText.Substring(0, liIndex)
                llPosX = .MeasureString(lcTemp, pFont).Width
                lcText = lcText.Substring(liIndex + 1)
                .DrawString(lcTemp, pFont, pBrush, pLeft + (609 - llPosX), llPosY)
                .DrawString(lcText, pFont, pBrush, pLeft + 621, llPosY)

                llPosY = pTop + 865
                lcText = pPrArgs.RpXML.SelectSingleNode("//UIData/UI_Subtotal").InnerText
                liIndex = lcText.IndexOf(".")
                lcTemp = lcText.Substring(0, liIndex)
                llPosX = .MeasureString(lcTemp, pFont).Width
                lcText = lcText.Substring(liIndex + 1)
                .DrawString(lcTemp, pFont, pBrush, pLeft + (609 - llPosX), llPosY)
                .DrawString(lcText, pFont, pBrush, pLeft + 621, llPosY)


                llPosY = pTop + 884
                lcText = pPrArgs.RpXML.SelectSingleNode("//UIData/UI_InterestPenalty").InnerText
                liIndex = lcText.IndexOf(".")
                lcTemp = lcText.Substring(0, liIndex)
                llPosX = .MeasureString(lcTemp, pFont).Width
                lcText = lcText.Substring(liIndex + 1)
                .DrawString(lcTemp, pFont, pBrush, pLeft + (609 - llPosX), llPosY)
                .DrawString(lcText, pFont, pBrush, pLeft + 621, llPosY)


                llPosY = pTop + 903
                lcText = pPrArgs.RpXML.SelectSingleNode("//UIData/UI_PaymentEnclosed").InnerText
                liIndex = lcText.IndexOf(".")
                lcTemp = lcText.Substring(0, liIndex)
                llPosX = .MeasureString(lcTemp, pFont).Width
                lcText = lcText.Substring(liIndex + 1)
                .DrawString(lcTemp, pFont, pBrush, pLeft + (609 - llPosX), llPosY)
                .DrawString(lcText, pFont, pBrush, pLeft + 621, llPosY)


                'Employee Counts by month:
                lcText = pPrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText
                ' The three monthly counts are drawn left-aligned at x 749, each about 6 units
                ' above its 60-unit underline.
                llPosX = pLeft + 749
                llPosY = pTop + 813
                .DrawString(lcText, pFont, pBrush, llPosX, llPosY)

                lcText = pPrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText
                llPosX = pLeft + 749
                llPosY = pTop + 836
                .DrawString(lcText, pFont, pBrush, llPosX, llPosY)

                lcText = pPrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText
                llPosX = pLeft + 749
                llPosY = pTop + 859
                .DrawString(lcText, pFont, pBrush, llPosX, llPosY)

            End If

        End With

        ' The locally created brushes and pen are released; pBrush stays alive because it is a
        ' shared field used by other routines.
        loBrush.Dispose()
        loBrushardShading.Dispose()
        loPenLine.Dispose()
        ' loFont is still Nothing when the static form layer was skipped, so it is disposed only
        ' if a font was created.
        If loFont IsNot Nothing Then loFont.Dispose()

    End Sub

    ''' <summary>
    ''' Draws a UI-5A continuation page: titles, employer and identification cells, a 21-row wage
    ''' grid, page number fields and per-page totals, followed by the employer data, employee rows
    ''' and totals.
    ''' </summary>
    Friend Sub PrintPage2(ByVal au_mNodeRpPage As XmlNode)

        Const lcFontName As String = "Arial"

        Dim liIndex As Integer
        Dim llPosX As Single
        Dim llPosY As Single
        Dim loFont As Font
        Dim lcText As String
        Dim lcTemp As String
        ' Only a pen is created here; text uses the shared pBrush field, so it must already hold a
        ' brush when this routine runs.
        Dim loPenLine As Pen = New Pen(Color.Black)

        'adjustment
        pPageLeftMargin -= 25
        ' The same 25-unit shift as on page 1 is applied to all four origins, so continuation
        ' coordinates are relative to the shifted values.
        pPageTopMargin -= 25
        pLeft -= 25
        pTop -= 25

        With pPrArgs.Graphics

            ' Without form permission only the header and the no-permission notice are drawn; the
            ' pen is released before the early exit because the final cleanup is skipped.
            If pPrintForm = False Then
                llPosY = Header("", "", "None")
                llPosX = pLeft
                NoPermission(llPosX, llPosY)
                loPenLine.Dispose()
                Exit Sub
            End If

            ' As on page 1, form artwork is drawn on screen regardless of the flags and on paper
            ' only for the All output type.
            If pPrArgs.IsDisplayed = True Or pPrintHeader = True Then

                loFont = New Font(lcFontName, 14, FontStyle.Bold)
                llPosX = pPageLeftMargin + 228
                llPosY = pPageTopMargin + 44
                .DrawString("MONTANA UNEMPLOYMENT INSURANCE", loFont, pBrush, llPosX, llPosY)
                llPosX = pPageLeftMargin + 234
                llPosY = pPageTopMargin + 66
                .DrawString("EMPLOYEE WAGE LISTING - Form UI-5A", loFont, pBrush, llPosX, llPosY)

                loFont.Dispose()
                loFont = New Font(lcFontName, 9, FontStyle.Regular)
                lcText = "Use this form (or a facsimile) as a continuation sheet for the UI employee wage listing on the Montana Employer's Unemployment Insurance"
                llPosX = pPageLeftMargin + 27
                llPosY = pPageTopMargin + 110
                .DrawString(lcText, loFont, pBrush, llPosX, llPosY)
                lcText = "Quarterly Wage Report - Form UI-5 (Step 2)"
                llPosX = pPageLeftMargin + 27
                llPosY = pPageTopMargin + 125
                .DrawString(lcText, loFont, pBrush, llPosX, llPosY)


                llPosX = pPageLeftMargin + 27
                llPosY = pPageTopMargin + 153
                ' Outer box of the continuation sheet, 797 by 845; everything from the employer
                ' cell down to the Totals row sits inside it.
                .DrawRectangle(loPenLine, llPosX, llPosY, 797, 845)

                lcText = "Employer's Name and Address:"
                llPosX = pPageLeftMargin + 34
                llPosY = pPageTopMargin + 156
                .DrawString(lcText, loFont, pBrush, llPosX, llPosY)

                llPosX = pPageLeftMargin + 503
                llPosY = pPageTopMargin + 153
                ' Divider between the employer name/address cell and the three identification
                ' cells on its right, 118 units tall to reach the grid heading at 271.
                .DrawLine(loPenLine, llPosX, llPosY, llPosX, llPosY + 118)
                llPosX = pPageLeftMargin + 509
                llPosY = pPageTopMargin + 155
                .DrawString("UI Account No:", loFont, pBrush, llPosX, llPosY)

                llPosX = pPageLeftMargin + 503
                llPosY = pPageTopMargin + 196
                .DrawLine(loPenLine, llPosX, llPosY, llPosX + 322, llPosY)
                llPosX = pPageLeftMargin + 509
                llPosY = pPageTopMargin + 198
                .DrawString("FEIN:", loFont, pBrush, llPosX, llPosY)

                llPosX = pPageLeftMargin + 503
                llPosY = pPageTopMargin + 234
                .DrawLine(loPenLine, llPosX, llPosY, llPosX + 322, llPosY)
                llPosX = pPageLeftMargin + 509
                llPosY = pPageTopMargin + 236
                .DrawString("Quarter End:", loFont, pBrush, llPosX, llPosY)


                ' Top of the grid heading; the heading band runs from 271 to 315, where the first
                ' row rule is drawn.
                llPosX = pPageLeftMargin + 27
                llPosY = pPageTopMargin + 271
                .DrawLine(loPenLine, llPosX, llPosY, llPosX + 797, llPosY)

                llPosX = pPageLeftMargin + 58
                llPosY = pPageTopMargin + 280
                .DrawString("Employee's Social", loFont, pBrush, llPosX, llPosY)
                llPosX = pPageLeftMargin + 58
                llPosY = pPageTopMargin + 295
                .DrawString("Security Number", loFont, pBrush, llPosX, llPosY)

                llPosX = pPageLeftMargin + 192
                llPosY = pPageTopMargin + 271
                .DrawLine(loPenLine, llPosX, llPosY, llPosX, llPosY + 695)
                llPosX = pPageLeftMargin + 311
                llPosY = pPageTopMargin + 280
                .DrawString("Name of Employee", loFont, pBrush, llPosX, llPosY)

                llPosX = pPageLeftMargin + 192
                llPosY = pPageTopMargin + 297
                .DrawLine(loPenLine, llPosX, llPosY, llPosX + 345, llPosY)

                loFont.Dispose()
                loFont = New Font(lcFontName, 8, FontStyle.Regular)
                ' Written as box left (27) plus offsets so the caption sits just inside the name
                ' column that begins at the 192 divider.
                llPosX = (pPageLeftMargin + 27) + 162 + 25
                llPosY = pPageTopMargin + 299
                .DrawString("Last Name", loFont, pBrush, llPosX, llPosY)

                llPosX = pPageLeftMargin + 27 + 406
                llPosY = pPageTopMargin + 299
                .DrawString("First Name", loFont, pBrush, llPosX, llPosY)


                llPosX = pPageLeftMargin + 537
                llPosY = pPageTopMargin + 271
                .DrawLine(loPenLine, llPosX, llPosY, llPosX, llPosY + 727)

                loFont.Dispose()
                loFont = New Font(lcFontName, 9, FontStyle.Regular)
                llPosX = pPageLeftMargin + 649
                llPosY = pPageTopMargin + 315
                ' Dollars/cents dividers start at 315, below the heading, so the column captions
                ' stay unbroken; the wage divider is at 649 and the excess one at 787.
                .DrawLine(loPenLine, llPosX, llPosY, llPosX, llPosY + 683)

                llPosX = pPageLeftMargin + 537 + 150
                llPosY = pPageTopMargin + 271
                .DrawLine(loPenLine, llPosX, llPosY, llPosX, llPosY + 727)

                llPosX = pPageLeftMargin + 563
                llPosY = pPageTopMargin + 280
                .DrawString("Total Wages Paid", loFont, pBrush, llPosX, llPosY)
                llPosX = pPageLeftMargin + 578
                llPosY = pPageTopMargin + 295
                .DrawString("This Quarter", loFont, pBrush, llPosX, llPosY)


                llPosX = pPageLeftMargin + 787
                llPosY = pPageTopMargin + 315
                .DrawLine(loPenLine, llPosX, llPosY, llPosX, llPosY + 683)

                llPosX = pPageLeftMargin + 715
                llPosY = pPageTopMargin + 280
                .DrawString("Excess Wages", loFont, pBrush, llPosX, llPosY)
                llPosX = pPageLeftMargin + 719
                llPosY = pPageTopMargin + 295
                .DrawString("This Quarter", loFont, pBrush, llPosX, llPosY)

                llPosX = pPageLeftMargin + 27
                llPosY = pPageTopMargin + 315
                .DrawLine(loPenLine, llPosX, llPosY, llPosX + 797, llPosY)
                ' Twenty-one rules 31 units apart below the heading; the last lands at 315 + 651 =
                ' 966, which is the top of the Totals row.
                For liIndex = 1 To 21
                    llPosX = pPageLeftMargin + 27
                    llPosY = pPageTopMargin + 315 + (31 * liIndex)
                    .DrawLine(loPenLine, llPosX, llPosY, llPosX + 797, llPosY)
                Next

                loFont.Dispose()
                loFont = New Font(lcFontName, 11, FontStyle.Regular)
                llPosX = pPageLeftMargin + 33
                llPosY = pPageTopMargin + 976
                ' "Page No." and "of" each get a 45-unit blank line; the data block later prints
                ' the page number and last page onto them.
                .DrawString("Page No.", loFont, pBrush, llPosX, llPosY)
                llPosX = pPageLeftMargin + 105
                llPosY = pPageTopMargin + 987
                .DrawLine(loPenLine, llPosX, llPosY, llPosX + 45, llPosY)

                llPosX = pPageLeftMargin + 158
                llPosY = pPageTopMargin + 976
                .DrawString("of", loFont, pBrush, llPosX, llPosY)
                llPosX = pPageLeftMargin + 183
                llPosY = pPageTopMargin + 987
                .DrawLine(loPenLine, llPosX, llPosY, llPosX + 45, llPosY)

                loFont.Dispose()
                loFont = New Font(lcFontName, 12, FontStyle.Regular)
                llPosX = pPageLeftMargin + 479
                llPosY = pPageTopMargin + 973
                .DrawString("Totals", loFont, pBrush, llPosX, llPosY)

                llPosX = pPageLeftMargin + 474
                llPosY = pPageTopMargin + 966
                ' Short divider left of the "Totals" caption, running the 32-unit height of the
                ' Totals row.
                .DrawLine(loPenLine, llPosX, llPosY, llPosX, llPosY + 32)

                loFont.Dispose()
                ' An 8.9-point size is used for the two-line footer note.
                loFont = New Font(lcFontName, 8.9, FontStyle.Regular)
                lcText = "For additional UI Employee Wage Listing Forms UI5A, please photocopy a blank form or call 1-800-550-1513.  Attach the completed"
                llPosX = pPageLeftMargin + 26
                llPosY = pPageTopMargin + 1014
                .DrawString(lcText, loFont, pBrush, llPosX, llPosY)
                lcText = "UI5A to the UI Quarterly Wage Report and mail to the Unemployment Insurance Contributions Bureau PO Box 6339, Helena, MT 59604-6339"
                llPosX = pPageLeftMargin + 26
                llPosY = pPageTopMargin + 1029
                .DrawString(lcText, loFont, pBrush, llPosX, llPosY)

                lcText = "FORM UI5A  Rev. 6/05"
                llPosX = pPageLeftMargin + 26
                llPosY = pPageTopMargin + 1057
                .DrawString(lcText, loFont, pBrush, llPosX, llPosY)

            End If

            'Continuation data:

            If pPrArgs.IsDisplayed = True Or pPrintLines = True Or pPrintData = True Then
                ' The name and the address lines under it are placed from pLeft/pTop. Both
                ' origins were shifted by 25 above.
                lcText = pPrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
                ' The name is width-limited to 350 with ReduceDataToFitSize, like on page 1, but
                ' placed at pTop+196, inside the employer cell of this layout.
                lcText = ReduceDataToFitSize(lcText, 350, pFont)
                llPosX = pLeft + 44
                llPosY = pTop + 196
                .DrawString(lcText, pFont, pBrush, llPosX, llPosY)

                ' Address lines go one pLineHeightFactor apart below the name; an empty line array
                ' draws nothing.
                Dim loEmployerAddress As cPrAddress = New cPrAddress(pPrArgs.RpXML.SelectSingleNode("//Company"))

                For liIndex = 0 To loEmployerAddress.Lines.GetUpperBound(0)
                    lcText = ReduceDataToFitSize(loEmployerAddress.Lines(liIndex).ToUpper, 350, pFont)
                    llPosX = pLeft + 44
                    llPosY = pTop + 196 + (pLineHeightFactor * (liIndex + 1))
                    .DrawString(lcText, pFont, pBrush, llPosX, llPosY)
                Next

                ' Account number, FEIN and quarter end are drawn at x 613, right of their
                ' captions, each about 15 to 17 units below its caption's y.
                lcText = pPrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
                llPosX = pLeft + 613
                llPosY = pTop + 170
                .DrawString(lcText, pFont, pBrush, llPosX, llPosY)

                lcText = pPrArgs.RpXML.SelectSingleNode("//Company/FEIN").InnerText
                llPosX = pLeft + 613
                llPosY = pTop + 213
                .DrawString(lcText, pFont, pBrush, llPosX, llPosY)

                ' The quarter end date is parsed and reformatted exactly as on page 1; a value
                ' that is not a date throws.
                lcText = Format(CType(pPrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText, Date), gcPayPeriod_DateFormat)
                llPosX = pLeft + 613
                llPosY = pTop + 251
                .DrawString(lcText, pFont, pBrush, llPosX, llPosY)

                Dim loNode As XmlNode
                Dim loEmployeeNodes As XmlNodeList
                Dim liEmployeeLine As Integer

                liEmployeeLine = 0
                ' Only this page's Employee children are listed; more than 21 of them would be
                ' drawn past the last grid row.
                loEmployeeNodes = au_mNodeRpPage.SelectNodes("Employee")

                For Each loNode In loEmployeeNodes
                    ' Rows start at pTop+327 and step 31 to match the grid, e.g. the third
                    ' employee (index 2) is at pTop+389.
                    llPosY = pTop + 327 + (liEmployeeLine * 31)

                    lcText = loNode.SelectSingleNode("SSAN").InnerText
                    llPosX = pLeft + 75
                    .DrawString(lcText, pFont, pBrush, llPosX, llPosY)

                    ' Unlike page 1, names are drawn as stored without a width limit; the last
                    ' name starts at pLeft+203, right of the 192 divider.
                    lcText = loNode.SelectSingleNode("LastName").InnerText
                    llPosX = pLeft + 203
                    .DrawString(lcText, pFont, pBrush, llPosX, llPosY)

                    lcText = loNode.SelectSingleNode("FirstName").InnerText
                    llPosX = pLeft + 400
                    .DrawString(lcText, pFont, pBrush, llPosX, llPosY)

                    ' The same dollars/cents split as page 1, aligned to this grid: dollars end at
                    ' pLeft+646 and cents start at pLeft+653 for wages, 784 and 791 for excess
                    ' wages; an amount without "." throws.
                    lcText = loNode.SelectSingleNode("UIWages").InnerText
                    liIndex = lcText.IndexOf(".")
                    lcTemp = lcText.Substring(0, liIndex)
                    llPosX = .MeasureString(lcTemp, pFont).Width
                    lcText = lcText.Substring(liIndex + 1)
                    .DrawString(lcTemp, pFont, pBrush, pLeft + (646 - llPosX), llPosY)
                    .DrawString(lcText, pFont, pBrush, pLeft + 653, llPosY)


                    lcText = loNode.SelectSingleNode("UIExcessWages").InnerText
                    liIndex = lcText.IndexOf(".")
                    lcTemp = lcText.Substring(0, liIndex)
                    llPosX = .MeasureString(lcTemp, pFont).Width
                    lcText = lcText.Substring(liIndex + 1)
                    .DrawString(lcTemp, pFont, pBrush, pLeft + (784 - llPosX), llPosY)
                    .DrawString(lcText, pFont, pBrush, pLeft + 791, llPosY)


                    liEmployeeLine = liEmployeeLine + 1
                Next

                llPosY = pTop + 976
                ' The totals re-select the page node through an XPath built from the page number,
                ' reaching the same Page element that Print passed in as au_mNodeRpPage.
                lcText = pPrArgs.RpXML.SelectSingleNode("//Page[@Number=" & pPrArgs.Page & "]/UIWages").InnerText
                liIndex = lcText.IndexOf(".")
                lcTemp = lcText.Substring(0, liIndex)
                llPosX = .MeasureString(lcTemp, pFont).Width
                lcText = lcText.Substring(liIndex + 1)
                .DrawString(lcTemp, pFont, pBrush, pLeft + (646 - llPosX), llPosY)
                .DrawString(lcText, pFont, pBrush, pLeft + 653, llPosY)


                lcText = pPrArgs.RpXML.SelectSingleNode("//Page[@Number=" & pPrArgs.Page & "]/UIExcessWages").InnerText
                liIndex = lcText.IndexOf(".")
                lcTemp = lcText.Substring(0, liIndex)
                llPosX = .MeasureString(lcTemp, pFont).Width
                lcText = lcText.Substring(liIndex + 1)
                .DrawString(lcTemp, pFont, pBrush, pLeft + (784 - llPosX), llPosY)
                .DrawString(lcText, pFont, pBrush, pLeft + 791, llPosY)

                ' The page number is converted implicitly to text and drawn after "Page No."; the
                ' total is the LastPage value under WageList, drawn after "of".
                lcText = pPrArgs.Page
                llPosX = pLeft + 123
                llPosY = pTop + 972
                .DrawString(lcText, pFont, pBrush, llPosX, llPosY)
                lcText = pPrArgs.RpXML.SelectSingleNode("//WageList/LastPage").InnerText
                llPosX = pLeft + 200
                llPosY = pTop + 972
                .DrawString(lcText, pFont, pBrush, llPosX, llPosY)

            End If

        End With

        ' Releases the local pen and, if the form layer created one, the last caption font; pBrush
        ' is not touched because it is shared.
        loPenLine.Dispose()
        If loFont IsNot Nothing Then loFont.Dispose()

    End Sub


End Class
