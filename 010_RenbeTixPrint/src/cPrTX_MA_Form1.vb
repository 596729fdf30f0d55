' Renders one quarterly contribution report onto moPrArgs.Graphics as a form drawn at fixed
' coordinates. The constructor turns the requested output type into three flags, and Print draws
' up to three separate layers, each gated by one of those flags or by moPrArgs.IsDisplayed. The
' first layer is the static form (corner marks, logo, boxed instructions, sample check), placed
' from sglMarginX/sglMarginY. The second and third layers read values from moPrArgs.RpXML and
' place every value except the scanline from LPos/TPos. The quarter text from the XML selects the
' wording, month names and which deferral fields appear, so static text and data must agree for
' each quarter.
Option Explicit On
Option Strict On

'========================================================
'        Class cPrTX_MA_Form1 : cPrBase
'--------------------------------------------------------

'========================================================
Public Class cPrTX_MA_Form1 : Inherits cPrBase

  '-- Class Private Vars -----------------------------
  Private pbPrScanLine As Boolean
  ''' <summary>
  ''' Set only by the constructor, and True only for the All and CompanyMail output types. When it
  ''' is True, or when the output is displayed, Print places the scanline, employer name and
  ''' address, account numbers, wage base, UI rate, previous deferral and credit.
  ''' </summary>
  Private pbPrMailLine As Boolean
  ''' <summary>
  ''' True for all three recognized output types, so employee counts, computed amounts, signatory
  ''' and the organization-type mark are placed for All, CompanyMail and MailOnly alike. Any other
  ''' OutputType leaves it False.
  ''' </summary>
  Private pbPrCompLine As Boolean

  '========================================================
  Public Sub New(ByVal au_PrArgs As PrArgsType)

    ' moPrArgs is stored before subInitPrintObject runs, so that call and the Select below already
    ' see the arguments.
    moPrArgs = au_PrArgs
    Call subInitPrintObject()

    ' Each recognized output type switches off one more layer: All turns on all three, CompanyMail
    ' drops the static form, and MailOnly also drops the left-side values. An OutputType outside
    ' these cases leaves every flag at its Boolean default of False, so Print then draws only when
    ' moPrArgs.IsDisplayed is True.
    Select Case moPrArgs.OutputType
      Case cPrintB.eOutputType.All
        pbPrScanLine = True
        pbPrMailLine = True
        pbPrCompLine = True

      Case cPrintB.eOutputType.CompanyMail
        pbPrScanLine = False
        pbPrMailLine = True
        pbPrCompLine = True

      Case cPrintB.eOutputType.MailOnly
        pbPrScanLine = False
        pbPrMailLine = False
        pbPrCompLine = True
    End Select

  End Sub

  '========================================================
  Public Sub Print()
    '-- Bowl Region Locations
    sglMarginX -= 2
    ' These subtract from the inherited origin fields themselves, not from copies, so each call to
    ' Print shifts the layout again. The static form is drawn from sglMarginX/Y and the report
    ' values from LPos/TPos. The two X origins move by different amounts (2 and
    ' 14), so a value lined up with a printed box has to be checked against both origins.
    sglMarginY -= 43
    LPos -= 14
    TPos -= 43

    ' Three solid brushes: black for form text and data, green for the rounding note, the inline
    ' letter references and the Total Payment Due wording.
    Dim BrushBlack, BrushGreen, BrushWhite As Brush
    Dim decRate As Decimal
    Dim loFont As Font
    ' Pen widths follow the code, not the names. Pen_1pt draws 2 units wide and frames the section
    ' boxes. Pen_2pt draws 3 units wide and is used only for the account-number box. The gray pen
    ' draws the signature underlines, check lines and checkboxes.
    Dim Pen_LightGray As New Pen(Color.Gray)
    Dim Pen_1pt As New Pen(Color.Black, 2)
    Dim Pen_2pt As New Pen(Color.Black, 3)
    Dim Pen_Green As New Pen(Color.Green)
    BrushBlack = New SolidBrush(Color.Black)
    BrushWhite = New SolidBrush(Color.White)
    BrushGreen = New SolidBrush(Color.Green)
    Dim sglHeight As Single
    ' The quarter text is read once, before the permission test, and compared as a string against
    ' "1" to "4" in every quarter-dependent branch. The node must exist even on the no-permission
    ' path, because InnerText on a missing node (Nothing) raises NullReferenceException before
    ' anything is drawn.
    Dim slQrtr As String = moPrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
    Dim slTitle As String
    Dim sglX, sglY As Single
    Dim MA_Workforce As Bitmap
    Dim objAddr As cPrAddress
    Dim liInd As Integer

    With moPrArgs.Graphics
      ' Height of one line of gcReportFont. It is the step for the employer name, DBA and address
      ' block, so those lines stack at TPos+142, TPos+142+h, TPos+142+2h and so on.
      sglHeight = .MeasureString("X", gcReportFont).Height

      ' When pbPrintPage is False the whole form is skipped. The Y returned by Header
      ' becomes the starting row for NoPermission at the data X origin, and Print returns
      ' before any of the three blocks below.
      If Not pbPrintPage Then
        sglY = Header("", "", "None")
        sglX = LPos
        Call NoPermission(sglX, sglY)
        ' loFont is not handed over on this path because no font has been created yet.
        Call DisposeAll(Pen_LightGray, Pen_1pt, Pen_2pt, Pen_Green, BrushBlack, BrushWhite, BrushGreen)
        Exit Sub
      End If

      ' The static form is drawn when the output is displayed or when pbPrScanLine was set, which
      ' the constructor does only for the All output type.
      If moPrArgs.IsDisplayed Or pbPrScanLine Then

        '=====================================================================================
        'Top Block
        '=====================================================================================

        '1st round dot
        sglX = sglMarginX + 23.75F - 3
        ' Four L-shaped corner marks follow, each built from a 30-by-6 bar and a 6-by-30 bar.
        ' Whether the second bar sits at offset 0 or 24 decides which way the L opens. This
        ' top-left mark starts at margin (20.75, 33.375), from 23.75 - 3 and 39.375 - 6.
        sglY = sglMarginY + 39.375F - 6
        .FillRectangle(BrushBlack, sglX, sglY, 30, 6)
        .FillRectangle(BrushBlack, sglX, sglY, 6, 30)
        '1st box dot
        sglX = sglMarginX + 503 - 9.375F + 6
        ' Top-right mark. X works out to margin + 499.625 (503 - 9.375 + 6), and the vertical bar
        ' is drawn 24 further right, so the L hangs from the right end of the horizontal bar.
        sglY = sglMarginY + 39.375F - 6
        .FillRectangle(BrushBlack, sglX, sglY, 30, 6)
        .FillRectangle(BrushBlack, sglX + 24, sglY, 6, 30)
        '1st box bottom
        sglX = sglMarginX + 23.25F - 3
        ' Bottom-left mark at margin (20.25, 1043.75). The horizontal bar is drawn 24 below the
        ' top of the vertical one, which closes the L at its foot.
        sglY = sglMarginY + 1049.75F - 6
        .FillRectangle(BrushBlack, sglX, sglY, 6, 30)
        .FillRectangle(BrushBlack, sglX, sglY + 24, 30, 6)
        '2nd box bottom
        sglX = sglMarginX + 806 + 9.375F + 3
        ' Bottom-right mark at margin (818.375, 1043.625). The horizontal bar starts 24 left of
        ' the vertical bar and is 30 wide, so the two bars meet at the lower right.
        sglY = sglMarginY + 1040.625F + 3
        .FillRectangle(BrushBlack, sglX, sglY, 6, 30)
        .FillRectangle(BrushBlack, sglX - 24, sglY + 24, 30, 6)

        '-- Logo
        MA_Workforce = New Bitmap(My.Resources.MA_Workforce)
        ' The resource is copied into a new Bitmap so that its white pixels can be made
        ' transparent on the copy. The copy is then drawn scaled to 75 by 78 and released straight
        ' after drawing.
        MA_Workforce.MakeTransparent(Color.White)
        sglX = sglMarginX + 29.75F
        sglY = sglMarginY + 51.875F - 3
        .DrawImage(MA_Workforce, sglX, sglY, 75, 78)
        MA_Workforce.Dispose()

        'Notices
        loFont = SwitchFont(loFont, New Font("Arial", 8, FontStyle.Bold))
        ' Header notices share margin X 133.875 and step down the page, and each Y carries the
        ' same -6 lift.
        sglX = sglMarginX + 133.875F
        sglY = sglMarginY + 51.875F - 6
        .DrawString("DEPARTMENT OF WORKFORCE DEVELOPMENT", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 133.875F
        sglY = sglMarginY + 70.625F - 6
        .DrawString("DIVISION OF UNEMPLOYMENT ASSISTANCE", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 133.875F
        sglY = sglMarginY + 101.875F - 6
        .DrawString("BUSINESS NAME/ADDRESS", loFont, BrushBlack, sglX, sglY)

        'Division of UI
        Select Case slQrtr
          ' Quarter texts "1" to "3" name their own quarter, and any other value, not only "4",
          ' falls through to Fourth Quarter. Each branch reads the Year node again and appends it
          ' after a space.
          Case "1"
            slTitle = "First Quarter " + moPrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
          Case "2"
            slTitle = "Second Quarter " + moPrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
          Case "3"
            slTitle = "Third Quarter " + moPrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
          Case Else
            slTitle = "Fourth Quarter " + moPrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
        End Select
        ' The title, "Contribution Report" and the period code all use this 14.5 pt font. Title
        ' and subtitle share X 556.875 and sit 22.375 apart in Y.
        loFont = SwitchFont(loFont, New Font("Arial", 14.5F, FontStyle.Regular))
        sglX = sglMarginX + 556.875F
        sglY = sglMarginY + 50.875F
        .DrawString(slTitle, loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 556.875F
        sglY = sglMarginY + 73.25F
        .DrawString("Contribution Report", loFont, BrushBlack, sglX, sglY)
        ' Short period code: characters 3 and 4 of the year text followed by the quarter, so a
        ' year ending in 07 with quarter 3 prints 073. Substring(2, 2) needs at least four
        ' characters and throws ArgumentOutOfRangeException on a shorter year.
        slTitle = moPrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText.Substring(2, 2) + slQrtr
        ' The period code is drawn at margin X 781.5 (787.5 - 6), right of the title, in the font
        ' still current from the title lines.
        sglX = sglMarginX + 787.5F - 6
        sglY = sglMarginY + 51
        .DrawString(slTitle, loFont, BrushBlack, sglX, sglY)

        '====================================================================================
        'Account Num Block
        '====================================================================================
        sglX = sglMarginX + 559.25F
        ' Account-number box: a 248 by 78 frame whose top is 2 above this Y. Two rules cross the
        ' box 23.875 and 50 below this Y, and a vertical divider at 114.375 splits the bottom
        ' band. The labels at Y 105.375, 130.375 and 155.375 fall one per band, and the account
        ' and Federal ID values placed later at TPos+105 and TPos+133 use the first two bands.
        sglY = sglMarginY + 102.125F
        .DrawRectangle(Pen_2pt, sglX, sglY - 2, 248, 78)
        .DrawLine(Pen_2pt, sglX, sglY + 23.875F, sglX + 247.5F, sglY + 23.875F)
        .DrawLine(Pen_2pt, sglX, sglY + 50, sglX + 235 + 12.5F, sglY + 50)
        .DrawLine(Pen_2pt, sglX + 114.375F, sglY + 50, sglX + 114.375F, sglY + 74)

        loFont = SwitchFont(loFont, New Font("Times New Roman", 12, FontStyle.Bold))
        sglX = sglMarginX + 567.5F
        sglY = sglMarginY + 105.375F
        .DrawString("DUA Account #", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 567.5F
        sglY = sglMarginY + 130.375F
        .DrawString("Federal ID #", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 567.5F
        sglY = sglMarginY + 155.375F
        .DrawString("Due Date:", loFont, BrushBlack, sglX, sglY)

        loFont = SwitchFont(loFont, New Font("Times New Roman", 9.5F, FontStyle.Bold))
        ' CDate parses the due date using the current culture, and Format rewrites it as full
        ' month name, two-digit day and year. Node text that CDate cannot read raises
        ' InvalidCastException. The same string is built again for the Return block.
        slTitle = Format(CDate(moPrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText), "MMMM dd, yyyy").Trim
        ' The date ends 7 left of the box's right border line (805.75 to 808.75).
        sglX = sglMarginX + 798.75F - .MeasureString(slTitle, loFont).Width
        sglY = sglMarginY + 161.125F
        .DrawString(slTitle, loFont, BrushBlack, sglX, sglY)

        ' Three italic reminder lines below the account box at margin X 560.75, spaced 15.125 and
        ' 13.875 apart.
        loFont = SwitchFont(loFont, New Font("Times New Roman", 8, FontStyle.Italic))
        sglX = sglMarginX + 560.75F
        sglY = sglMarginY + 184.125F
        .DrawString("File your report even when you owe nothing.", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 560.75F
        sglY = sglMarginY + 199.25F
        .DrawString("12% interest is charged for late payments.", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 560.75F
        sglY = sglMarginY + 213.125F
        .DrawString("Other penalties may apply for late filings.", loFont, BrushBlack, sglX, sglY)

        '====================================================================================
        'Show USE NOTE
        '====================================================================================
        loFont = SwitchFont(loFont, New Font("Times New Roman", 9, FontStyle.Bold))
        sglX = sglMarginX + 30.75F
        sglY = sglMarginY + 270.625F
        .DrawString("Use Black or Blue Ink ONLY!", loFont, BrushBlack, sglX, sglY)

        loFont = SwitchFont(loFont, New Font("Times New Roman", 7, FontStyle.Regular))
        sglX = sglMarginX + 291.75F
        sglY = sglMarginY + 272.625F
        .DrawString("File online at https://wfb.dor.state.ma.us/Webfile", loFont, BrushBlack, sglX, sglY)

        '====================================================================================
        'Text Box, employee count 
        '====================================================================================
        sglX = sglMarginX + 33
        ' Employee-count box: 778.875 wide and 53.125 high, with a divider 109.375 in (margin X
        ' 142.375). The divider separates the caption column at X 39 from the instructions at X
        ' 155. The later section boxes reuse the same width and the same divider X.
        sglY = sglMarginY + 292.5F
        .DrawRectangle(Pen_1pt, sglX, sglY, 778.875F, 53.125F)
        sglX = sglMarginX + 33 + 109.375F
        sglY = sglMarginY + 292.5F
        .DrawLine(Pen_1pt, sglX, sglY, sglX, sglY + 53.125F)

        loFont = SwitchFont(loFont, New Font("Arial", 10, FontStyle.Bold))
        sglX = sglMarginX + 39
        sglY = sglMarginY + 298.75F
        .DrawString("Employee", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 39
        sglY = sglMarginY + 317.875F
        .DrawString("Count", loFont, BrushBlack, sglX, sglY)

        ' The instruction sentence is wrapped by hand. Each fragment has its own X and a Y of
        ' 299.75, 313.75 or 327.75 (14 apart), so any change to the wording or to this 7 pt size
        ' means rechecking every fragment position.
        loFont = SwitchFont(loFont, New Font("Times New Roman", 7, FontStyle.Regular))
        sglX = sglMarginX + 155
        sglY = sglMarginY + 299.75F
        .DrawString("For each month during the quarter enter the number of covered", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 155
        sglY = sglMarginY + 313.75F
        .DrawString("employees who worked during", loFont, BrushBlack, sglX, sglY)

        loFont = SwitchFont(loFont, New Font("Times New Roman", 7, FontStyle.Bold))
        ' OR is set bold between two regular fragments on Y 313.75. It reads as one sentence only
        ' because the fixed X values 155, 280 and 300 match the measured widths at 7 pt.
        sglX = sglMarginX + 280
        sglY = sglMarginY + 313.75F
        .DrawString("OR", loFont, BrushBlack, sglX, sglY)

        loFont = SwitchFont(loFont, New Font("Times New Roman", 7, FontStyle.Regular))
        sglX = sglMarginX + 300
        sglY = sglMarginY + 313.75F
        .DrawString("received pay for the payroll", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 155
        sglY = sglMarginY + 327.75F
        .DrawString("period which includes the 12th day of the month. If none, enter 0.", loFont, BrushBlack, sglX, sglY)

        ' Month headings sit at margin X 513.75, 635 and 737, one per count column; the counts are
        ' right-aligned later to LPos+569, LPos+685 and LPos+789. Only the exact texts "1" to "4"
        ' draw headings, so any other quarter text leaves this row blank while the title shows
        ' Fourth Quarter.
        Select Case slQrtr
          Case "1"
            sglX = sglMarginX + 513.75F
            sglY = sglMarginY + 298.75F
            .DrawString("January", loFont, BrushBlack, sglX, sglY)
            sglX = sglMarginX + 635
            sglY = sglMarginY + 298.75F
            .DrawString("February", loFont, BrushBlack, sglX, sglY)
            sglX = sglMarginX + 737
            sglY = sglMarginY + 298.75F
            .DrawString("March", loFont, BrushBlack, sglX, sglY)
          Case "2"
            sglX = sglMarginX + 513.75F
            sglY = sglMarginY + 298.75F
            .DrawString("April", loFont, BrushBlack, sglX, sglY)
            sglX = sglMarginX + 635
            sglY = sglMarginY + 298.75F
            .DrawString("May", loFont, BrushBlack, sglX, sglY)
            sglX = sglMarginX + 737
            sglY = sglMarginY + 298.75F
            .DrawString("June", loFont, BrushBlack, sglX, sglY)
          Case "3"
            sglX = sglMarginX + 513.75F
            sglY = sglMarginY + 298.75F
            .DrawString("July", loFont, BrushBlack, sglX, sglY)
            sglX = sglMarginX + 635
            sglY = sglMarginY + 298.75F
            .DrawString("August", loFont, BrushBlack, sglX, sglY)
            sglX = sglMarginX + 737
            sglY = sglMarginY + 298.75F
            .DrawString("September", loFont, BrushBlack, sglX, sglY)
          Case "4"
            sglX = sglMarginX + 513.75F
            sglY = sglMarginY + 298.75F
            .DrawString("October", loFont, BrushBlack, sglX, sglY)
            sglX = sglMarginX + 635
            sglY = sglMarginY + 298.75F
            .DrawString("November", loFont, BrushBlack, sglX, sglY)
            sglX = sglMarginX + 737
            sglY = sglMarginY + 298.75F
            .DrawString("December", loFont, BrushBlack, sglX, sglY)
        End Select

        ' Green rounding note above the amount column, followed by the scissors drawn through
        ' DrawScissors at margin X 742.25 with the arguments 10 and 1.
        loFont = SwitchFont(loFont, New Font("Arial", 7.5F, FontStyle.Bold))
        sglX = sglMarginX + 581.25F
        sglY = sglMarginY + 350.875F
        .DrawString("Round to nearest whole dollar", loFont, BrushGreen, sglX, sglY)
        sglX = sglMarginX + 742.25F
        sglY = sglMarginY + 350.875F
        DrawScissors(sglX, sglY, 10, 1)

        '=====================================================================================
        'QUARTERLY CONTRIBUTION
        '=====================================================================================
        sglX = sglMarginX + 33
        ' Quarterly Contribution box, 212.5 high, holding lines A to E. Each line ends with a dot
        ' at margin X 764 and two printed zeros at 773.125 and 790.125. The amounts placed later,
        ' right-aligned to LPos+754.625, therefore read as whole dollars followed by fixed cents.
        sglY = sglMarginY + 364.375F
        .DrawRectangle(Pen_1pt, sglX, sglY, 778.875F, 212.5F)
        sglX = sglMarginX + 33 + 109.375F
        sglY = sglMarginY + 364.375F
        .DrawLine(Pen_1pt, sglX, sglY, sglX, sglY + 212.5F)

        loFont = SwitchFont(loFont, New Font("Arial", 10, FontStyle.Bold))
        sglX = sglMarginX + 39
        sglY = sglMarginY + 379
        .DrawString("Quarterly", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 39
        sglY = sglMarginY + 395
        .DrawString("Contribution", loFont, BrushBlack, sglX, sglY)

        'A.
        loFont = SwitchFont(loFont, New Font("Arial", 10.5F, FontStyle.Bold))
        ' Each lettered line puts its bold label at X 150 and its regular instruction at X 170,
        ' about 2 lower than the label so the baselines line up. Lines B to J follow the same
        ' pattern.
        sglX = sglMarginX + 150
        sglY = sglMarginY + 379
        .DrawString("A.", loFont, BrushBlack, sglX, sglY)
        loFont = SwitchFont(loFont, New Font("Times New Roman", 9.5F, FontStyle.Regular))
        sglX = sglMarginX + 170
        sglY = sglMarginY + 381
        .DrawString("Enter Total Gross Wages Paid this quarter.", loFont, BrushBlack, sglX, sglY)

        loFont = SwitchFont(loFont, New Font("Arial", 10.5F, FontStyle.Bold))
        sglX = sglMarginX + 764
        sglY = sglMarginY + 400
        ' The 3 by 3 dot is drawn about 19 below the digit row (400 against 381.125), so it reads
        ' as a decimal point on the baseline between the dollars and the printed cents.
        .FillEllipse(BrushBlack, sglX, sglY, 3, 3)
        loFont = SwitchFont(loFont, New Font("Times New Roman", 10, FontStyle.Bold))
        sglX = sglMarginX + 773.125F
        sglY = sglMarginY + 381.125F
        .DrawString("0", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 790.125F
        sglY = sglMarginY + 381.125F
        .DrawString("0", loFont, BrushBlack, sglX, sglY)

        'B.
        loFont = SwitchFont(loFont, New Font("Arial", 10.5F, FontStyle.Bold))
        sglX = sglMarginX + 150
        ' B's label sits at 410.75 (417 - 6.25) and its text at 414. The wage-base figure placed
        ' later at LPos+415 on TPos+412 completes the sentence that ends with "in excess of".
        sglY = sglMarginY + 417 - 6.25F
        .DrawString("B.", loFont, BrushBlack, sglX, sglY)
        loFont = SwitchFont(loFont, New Font("Times New Roman", 9.5F, FontStyle.Regular))
        sglX = sglMarginX + 170
        sglY = sglMarginY + 411 + 3
        .DrawString("Enter wages paid this quarter in excess of", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 170
        sglY = sglMarginY + 427 + 3
        .DrawString("per employee this year", loFont, BrushBlack, sglX, sglY)
        ' The italic pointer shares Y 430 with the second B line and starts at X 302, after "per
        ' employee this year" at X 170.
        loFont = SwitchFont(loFont, New Font("Times New Roman", 9, FontStyle.Italic))
        sglX = sglMarginX + 302
        sglY = sglMarginY + 427 + 3
        .DrawString("(see explanation on reverse side)", loFont, BrushBlack, sglX, sglY)

        loFont = SwitchFont(loFont, New Font("Arial", 10.5F, FontStyle.Bold))
        sglX = sglMarginX + 764
        sglY = sglMarginY + 439
        .FillEllipse(BrushBlack, sglX, sglY, 3, 3)
        loFont = SwitchFont(loFont, New Font("Times New Roman", 10, FontStyle.Bold))
        sglX = sglMarginX + 773.125F
        sglY = sglMarginY + 422.125F
        .DrawString("0", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 790.125F
        sglY = sglMarginY + 422.125F
        .DrawString("0", loFont, BrushBlack, sglX, sglY)

        'C.
        loFont = SwitchFont(loFont, New Font("Arial", 10.5F, FontStyle.Bold))
        sglX = sglMarginX + 150
        sglY = sglMarginY + 453
        .DrawString("C.", loFont, BrushBlack, sglX, sglY)
        loFont = SwitchFont(loFont, New Font("Times New Roman", 9.5F, FontStyle.Regular))
        sglX = sglMarginX + 170
        sglY = sglMarginY + 454.125F
        ' Line C mixes regular text with 12 pt bold green letters (B, A, C) that refer to other
        ' lines. Each fragment has its own fixed X, so the sentence holds together only at these
        ' font sizes.
        .DrawString("Subtract", loFont, BrushBlack, sglX, sglY)
        loFont = SwitchFont(loFont, New Font("Arial", 12, FontStyle.Bold))
        sglX = sglMarginX + 217
        sglY = sglMarginY + 451.25F
        .DrawString("B", loFont, BrushGreen, sglX, sglY)
        loFont = SwitchFont(loFont, New Font("Times New Roman", 9.5F, FontStyle.Regular))
        sglX = sglMarginX + 232
        sglY = sglMarginY + 454.125F
        .DrawString("from", loFont, BrushBlack, sglX, sglY)
        loFont = SwitchFont(loFont, New Font("Arial", 12, FontStyle.Bold))
        sglX = sglMarginX + 260
        sglY = sglMarginY + 451.125F
        .DrawString("A", loFont, BrushGreen, sglX, sglY)
        loFont = SwitchFont(loFont, New Font("Times New Roman", 9.5F, FontStyle.Regular))
        sglX = sglMarginX + 275
        sglY = sglMarginY + 454.125F
        .DrawString("and enter amount in", loFont, BrushBlack, sglX, sglY)
        loFont = SwitchFont(loFont, New Font("Arial", 12, FontStyle.Bold))
        sglX = sglMarginX + 385
        sglY = sglMarginY + 451.125F
        .DrawString("C.", loFont, BrushGreen, sglX, sglY)

        ' Italic explanation lines sit 16 to 20 below their instruction rows at X 177, indented 7
        ' past the instruction text.
        loFont = SwitchFont(loFont, New Font("Times New Roman", 8.7F, FontStyle.Italic))
        sglX = sglMarginX + 177
        sglY = sglMarginY + 470
        .DrawString("These are your Wages Subject to Contribution", loFont, BrushBlack, sglX, sglY)

        loFont = SwitchFont(loFont, New Font("Arial", 10.5F, FontStyle.Bold))
        sglX = sglMarginX + 764
        sglY = sglMarginY + 478
        .FillEllipse(BrushBlack, sglX, sglY, 3, 3)
        loFont = SwitchFont(loFont, New Font("Times New Roman", 10, FontStyle.Bold))
        sglX = sglMarginX + 773.125F
        sglY = sglMarginY + 462.125F
        .DrawString("0", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 790.125F
        sglY = sglMarginY + 462.125F
        .DrawString("0", loFont, BrushBlack, sglX, sglY)

        'D.
        loFont = SwitchFont(loFont, New Font("Arial", 10.5F, FontStyle.Bold))
        sglX = sglMarginX + 150
        sglY = sglMarginY + 492.125F
        .DrawString("D.", loFont, BrushBlack, sglX, sglY)
        loFont = SwitchFont(loFont, New Font("Times New Roman", 9.5F, FontStyle.Regular))
        sglX = sglMarginX + 170
        sglY = sglMarginY + 495.125F
        .DrawString("Multiply", loFont, BrushBlack, sglX, sglY)
        loFont = SwitchFont(loFont, New Font("Arial", 12, FontStyle.Bold))
        sglX = sglMarginX + 217
        sglY = sglMarginY + 492.125F
        .DrawString("C", loFont, BrushGreen, sglX, sglY)
        loFont = SwitchFont(loFont, New Font("Times New Roman", 9.5F, FontStyle.Regular))
        sglX = sglMarginX + 232
        sglY = sglMarginY + 495.125F
        .DrawString("by", loFont, BrushBlack, sglX, sglY)

        'get the UI Workforce Training Fund Contribution Rate
        decRate = CDec(moPrArgs.RpXML.SelectSingleNode("//UIData/WTFRate").InnerText)
        slTitle = Format(decRate / 100, ".000#") + " ("
        slTitle &= Format(decRate, ".0#") + "%) and enter amount in"
        sglX = sglMarginX + 248
        sglY = sglMarginY + 495.125F
        .DrawString(slTitle, loFont, BrushBlack, sglX, sglY)

        loFont = SwitchFont(loFont, New Font("Arial", 12, FontStyle.Bold))
        sglX = sglMarginX + 432
        sglY = sglMarginY + 492.125F
        .DrawString("D.", loFont, BrushGreen, sglX, sglY)

        loFont = SwitchFont(loFont, New Font("Times New Roman", 8.7F, FontStyle.Italic))
        sglX = sglMarginX + 177
        sglY = sglMarginY + 514.25F
        .DrawString("This is your Workforce Training Fund Contribution", loFont, BrushBlack, sglX, sglY)

        loFont = SwitchFont(loFont, New Font("Arial", 10.5F, FontStyle.Bold))
        sglX = sglMarginX + 764
        sglY = sglMarginY + 524.25F
        .FillEllipse(BrushBlack, sglX, sglY, 3, 3)
        loFont = SwitchFont(loFont, New Font("Times New Roman", 10, FontStyle.Bold))
        sglX = sglMarginX + 773.125F
        sglY = sglMarginY + 507.25F
        .DrawString("0", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 790.125F
        sglY = sglMarginY + 507.25F
        .DrawString("0", loFont, BrushBlack, sglX, sglY)

        'E.
        loFont = SwitchFont(loFont, New Font("Arial", 10.5F, FontStyle.Bold))
        sglX = sglMarginX + 150
        sglY = sglMarginY + 535
        .DrawString("E.", loFont, BrushBlack, sglX, sglY)
        loFont = SwitchFont(loFont, New Font("Times New Roman", 9.5F, FontStyle.Regular))
        sglX = sglMarginX + 170
        sglY = sglMarginY + 539
        .DrawString("Multiply", loFont, BrushBlack, sglX, sglY)
        loFont = SwitchFont(loFont, New Font("Arial", 12, FontStyle.Bold))
        sglX = sglMarginX + 217
        sglY = sglMarginY + 536
        .DrawString("C", loFont, BrushGreen, sglX, sglY)
        loFont = SwitchFont(loFont, New Font("Times New Roman", 9.5F, FontStyle.Regular))
        sglX = sglMarginX + 232
        sglY = sglMarginY + 539
        .DrawString("by", loFont, BrushBlack, sglX, sglY)
        ' Line E leaves the gap between "by" at X 232 and X 341 empty. The UI rate string fills it
        ' later, drawn from LPos+263 on TPos+540.
        sglX = sglMarginX + 341
        sglY = sglMarginY + 539
        .DrawString("and enter amount in", loFont, BrushBlack, sglX, sglY)
        loFont = SwitchFont(loFont, New Font("Arial", 12, FontStyle.Bold))
        sglX = sglMarginX + 452
        sglY = sglMarginY + 536
        .DrawString("E.", loFont, BrushGreen, sglX, sglY)

        loFont = SwitchFont(loFont, New Font("Times New Roman", 8.7F, FontStyle.Italic))
        sglX = sglMarginX + 177
        sglY = sglMarginY + 554
        .DrawString("This is your Unemployment Insurance Contribution.", loFont, BrushBlack, sglX, sglY)

        loFont = SwitchFont(loFont, New Font("Arial", 10.5F, FontStyle.Bold))
        sglX = sglMarginX + 764
        sglY = sglMarginY + 564.25F
        .FillEllipse(BrushBlack, sglX, sglY, 3, 3)
        loFont = SwitchFont(loFont, New Font("Times New Roman", 10, FontStyle.Bold))
        sglX = sglMarginX + 773.125F
        sglY = sglMarginY + 546.25F
        .DrawString("0", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 790.125F
        sglY = sglMarginY + 546.25F
        .DrawString("0", loFont, BrushBlack, sglX, sglY)

        '======================================================================================
        'Quarterly Option Block
        '======================================================================================
        sglX = sglMarginX + 33
        ' Deferral box: 114.5 high, with its top 2 below 583.125. Its divider at 142.375 is the
        ' same 33 + 109.375 used by the boxes above.
        sglY = sglMarginY + 583.125F + 2
        .DrawRectangle(Pen_1pt, sglX, sglY, 778.875F, 114.5F)
        sglX = sglMarginX + 142.375F
        sglY = sglMarginY + 583.125F + 2
        .DrawLine(Pen_1pt, sglX, sglY, sglX, sglY + 114.5F)

        loFont = SwitchFont(loFont, New Font("Arial", 10, FontStyle.Bold))
        sglX = sglMarginX + 39
        sglY = sglMarginY + 595
        .DrawString("Quarterly", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 39
        sglY = sglMarginY + 612
        .DrawString("Deferral", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 39
        sglY = sglMarginY + 629
        .DrawString("Option", loFont, BrushBlack, sglX, sglY)

        loFont = SwitchFont(loFont, New Font("Arial", 8, FontStyle.Bold))
        sglX = sglMarginX + 39
        sglY = sglMarginY + 652.25F
        .DrawString("(see reverse)", loFont, BrushBlack, sglX, sglY)

        'F.
        loFont = SwitchFont(loFont, New Font("Arial", 10.5F, FontStyle.Bold))
        sglX = sglMarginX + 150
        sglY = sglMarginY + 595.625F
        .DrawString("F.", loFont, BrushBlack, sglX, sglY)
        loFont = SwitchFont(loFont, New Font("Times New Roman", 9.5F, FontStyle.Regular))
        ' F wording depends on the quarter. Quarters 1 and 4 print a fixed 000000.00 at margin X
        ' 725.625 (710 + 15.625) because no previous deferral applies. Quarters 2 and 3 print only
        ' the ". 0 0" cents at X 767.5, leaving room for PreviousDeferral, which is right-aligned
        ' later to LPos+763 on TPos+614. Any other quarter text prints no F wording.
        Select Case slQrtr
          Case "1", "4"
            sglX = sglMarginX + 170
            sglY = sglMarginY + 600.625F
            .DrawString("The Previous Quarter Deferral Amount equals zero. The", loFont, BrushBlack, sglX, sglY)
            sglX = sglMarginX + 170
            sglY = sglMarginY + 615.625F
            .DrawString("option to defer was not available in the previous quarter.", loFont, BrushBlack, sglX, sglY)
            loFont = SwitchFont(loFont, New Font("Arial", 11, FontStyle.Bold))
            sglX = sglMarginX + 710 + 15.625F
            sglY = sglMarginY + 602.5F
            .DrawString("000000.00", loFont, BrushBlack, sglX, sglY)
          Case "2", "3"
            sglX = sglMarginX + 170
            sglY = sglMarginY + 600.625F
            .DrawString("This is your Previous Quarter Deferral Amount.", loFont, BrushBlack, sglX, sglY)
            loFont = SwitchFont(loFont, New Font("Times New Roman", 10, FontStyle.Bold))
            sglX = sglMarginX + 767.5F
            sglY = sglMarginY + 614
            .DrawString(". 0 0", loFont, BrushBlack, sglX, sglY)
        End Select

        'G.
        loFont = SwitchFont(loFont, New Font("Arial", 10.5F, FontStyle.Bold))
        sglX = sglMarginX + 150
        sglY = sglMarginY + 638.75F
        .DrawString("G.", loFont, BrushBlack, sglX, sglY)
        ' In G, quarter 1 bases the maximum deferral on E and quarter 2 on E plus F, each times
        ' 34%, and MaxDeferral is placed later only for these two quarters. Quarters 3 and 4 state
        ' that the option is unavailable and print a fixed zero amount instead.
        Select Case slQrtr
          Case "1"
            loFont = SwitchFont(loFont, New Font("Times New Roman", 9.5F, FontStyle.Regular))
            sglX = sglMarginX + 170
            sglY = sglMarginY + 643.75F
            .DrawString("Multiply", loFont, BrushBlack, sglX, sglY)
            loFont = SwitchFont(loFont, New Font("Arial", 10.5F, FontStyle.Bold))
            sglX = sglMarginX + 220
            sglY = sglMarginY + 640.75F
            .DrawString("E", loFont, BrushGreen, sglX, sglY)
            loFont = SwitchFont(loFont, New Font("Times New Roman", 9.5F, FontStyle.Regular))
            sglX = sglMarginX + 237
            sglY = sglMarginY + 643.75F
            .DrawString("by .34 (34%). This is your maximum deferral", loFont, BrushBlack, sglX, sglY)
            sglX = sglMarginX + 170
            sglY = sglMarginY + 658.75F
            .DrawString("amount. Enter ''0'' or any amount that does not exceed your", loFont, BrushBlack, sglX, sglY)
            sglX = sglMarginX + 170
            sglY = sglMarginY + 676.875F
            .DrawString("maximum deferral amount in", loFont, BrushBlack, sglX, sglY)
            loFont = SwitchFont(loFont, New Font("Arial", 10.5F, FontStyle.Bold))
            sglX = sglMarginX + 326
            sglY = sglMarginY + 673.875F
            .DrawString("G.", loFont, BrushGreen, sglX, sglY)

            'Small Point
            sglX = sglMarginX + 761.5F
            sglY = sglMarginY + 679
            .FillEllipse(BrushBlack, sglX, sglY, 3, 3)

            'Numbers
            loFont = SwitchFont(loFont, New Font("Times New Roman", 10, FontStyle.Bold))
            sglX = sglMarginX + 770.5F
            sglY = sglMarginY + 660
            .DrawString("0", loFont, BrushBlack, sglX, sglY)
            sglX = sglMarginX + 787.5F
            sglY = sglMarginY + 660
            .DrawString("0", loFont, BrushBlack, sglX, sglY)

          Case "2"
            loFont = SwitchFont(loFont, New Font("Times New Roman", 9.5F, FontStyle.Regular))
            sglX = sglMarginX + 170
            sglY = sglMarginY + 643.75F
            .DrawString("Add", loFont, BrushBlack, sglX, sglY)
            loFont = SwitchFont(loFont, New Font("Arial", 10.5F, FontStyle.Bold))
            sglX = sglMarginX + 195
            sglY = sglMarginY + 640.75F
            .DrawString("E", loFont, BrushGreen, sglX, sglY)
            loFont = SwitchFont(loFont, New Font("Times New Roman", 9.5F, FontStyle.Regular))
            sglX = sglMarginX + 207
            sglY = sglMarginY + 643.75F
            .DrawString("and", loFont, BrushBlack, sglX, sglY)
            loFont = SwitchFont(loFont, New Font("Arial", 10.5F, FontStyle.Bold))
            sglX = sglMarginX + 228
            sglY = sglMarginY + 640.75F
            .DrawString("F", loFont, BrushGreen, sglX, sglY)
            loFont = SwitchFont(loFont, New Font("Times New Roman", 9.5F, FontStyle.Regular))
            sglX = sglMarginX + 239
            sglY = sglMarginY + 643.75F
            .DrawString(". Multiply the total by .34 (34%). This is your", loFont, BrushBlack, sglX, sglY)
            sglX = sglMarginX + 170
            sglY = sglMarginY + 658.75F
            .DrawString("maximum deferral amount. Enter ''0'' or any amount that does", loFont, BrushBlack, sglX, sglY)
            sglX = sglMarginX + 170
            sglY = sglMarginY + 676.875F
            .DrawString("not exceed your maximum deferral amount in", loFont, BrushBlack, sglX, sglY)

            'Small Point
            sglX = sglMarginX + 761.5F
            sglY = sglMarginY + 679
            .FillEllipse(BrushBlack, sglX, sglY, 3, 3)

            'Numbers
            loFont = SwitchFont(loFont, New Font("Times New Roman", 10, FontStyle.Bold))
            sglX = sglMarginX + 770.5F
            sglY = sglMarginY + 660
            .DrawString("0", loFont, BrushBlack, sglX, sglY)
            sglX = sglMarginX + 787.5F
            sglY = sglMarginY + 660
            .DrawString("0", loFont, BrushBlack, sglX, sglY)

          Case "3"
            ' Quarter 3 keeps X 170 for both sentences and moves the second one 17 lower.
            sglX = sglMarginX + 170
            loFont = SwitchFont(loFont, New Font("Times New Roman", 9.5F, FontStyle.Regular))
            sglY = sglMarginY + 643.75F
            .DrawString("This deferral option is not available in the Third Quarter.", loFont, BrushBlack, sglX, sglY)
            sglY = sglMarginY + 643.75F + 17
            .DrawString("The Quarterly Deferral Amount will equal zero.", loFont, BrushBlack, sglX, sglY)

            'Numbers
            loFont = SwitchFont(loFont, New Font("Arial", 10, FontStyle.Bold))
            ' Works out to margin X 728.875 (710 - 28 - 6.25 + 31.25 + 21.875) and Y 660.625. That
            ' is slightly right of the F zero amount at 725.625, and in 10 pt Arial instead of the
            ' 11 pt used there.
            sglX = sglMarginX + 710 - 28 - 6.25F + 31.25F + 21.875F
            sglY = sglMarginY + 645 + 15.625F
            .DrawString("000000.00", loFont, BrushBlack, sglX, sglY)

          Case "4"
            sglX = sglMarginX + 170
            loFont = SwitchFont(loFont, New Font("Times New Roman", 9.5F, FontStyle.Regular))
            sglY = sglMarginY + 643.75F
            .DrawString("This deferral option is not available in the Fourth Quarter.", loFont, BrushBlack, sglX, sglY)
            sglY = sglMarginY + 643.75F + 17
            .DrawString("The Quarterly Deferral Amount will equal zero.", loFont, BrushBlack, sglX, sglY)

            'Numbers
            loFont = SwitchFont(loFont, New Font("Arial", 10, FontStyle.Bold))
            ' Same position as the third-quarter case, margin (728.875, 660.625).
            sglX = sglMarginX + 710 - 28 - 6.25F + 31.25F + 21.875F
            sglY = sglMarginY + 645 + 15.625F
            .DrawString("000000.00", loFont, BrushBlack, sglX, sglY)
        End Select

        '======================================================================================
        'Calculate
        '======================================================================================
        sglX = sglMarginX + 33
        sglY = sglMarginY + 705
        .DrawRectangle(Pen_1pt, sglX, sglY, 778.875F, 118.75F)
        sglX = sglMarginX + 142.375F
        .DrawLine(Pen_1pt, sglX, sglY, sglX, sglY + 118.75F)

        loFont = SwitchFont(loFont, New Font("Arial", 10, FontStyle.Bold))
        ' The three caption lines are 17 apart (720.625, 737.625, 754.625).
        sglX = sglMarginX + 39
        sglY = sglMarginY + 720.625F
        .DrawString("Calculate", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 39
        sglY = sglMarginY + 737.625F
        .DrawString("Total", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 39
        sglY = sglMarginY + 754.625F
        .DrawString("Payment Due", loFont, BrushBlack, sglX, sglY)

        'H.
        loFont = SwitchFont(loFont, New Font("Arial", 10.5F, FontStyle.Bold))
        sglX = sglMarginX + 150
        sglY = sglMarginY + 725
        .DrawString("H.", loFont, BrushBlack, sglX, sglY)
        ' H wording follows what G and F offer in each quarter. Quarter 1 adds D and E, then
        ' subtracts G. Quarter 2 adds D, E and F, then subtracts G. Quarter 3 adds D, E and F with
        ' no subtraction. Quarter 4 adds D and E only. Within each branch sglY alternates +2 and
        ' -2 so the regular text sits 2 below the bold green letters, and sglY ends at margin 725
        ' after each letter.
        Select Case slQrtr
          Case "1"
            loFont = SwitchFont(loFont, New Font("Times New Roman", 9.5F, FontStyle.Regular))
            sglX = sglMarginX + 170
            sglY += 2
            .DrawString("Add", loFont, BrushBlack, sglX, sglY)
            loFont = SwitchFont(loFont, New Font("Arial", 10.5F, FontStyle.Bold))
            sglX = sglMarginX + 198
            sglY -= 2
            .DrawString("D", loFont, BrushGreen, sglX, sglY)
            loFont = SwitchFont(loFont, New Font("Times New Roman", 9.5F, FontStyle.Regular))
            sglX = sglMarginX + 212
            sglY += 2
            .DrawString("and", loFont, BrushBlack, sglX, sglY)
            loFont = SwitchFont(loFont, New Font("Arial", 10.5F, FontStyle.Bold))
            sglX = sglMarginX + 235
            sglY -= 2
            .DrawString("E", loFont, BrushGreen, sglX, sglY)
            loFont = SwitchFont(loFont, New Font("Times New Roman", 9.5F, FontStyle.Regular))
            sglX = sglMarginX + 247
            sglY += 2
            .DrawString("then subtract", loFont, BrushBlack, sglX, sglY)
            loFont = SwitchFont(loFont, New Font("Arial", 10.5F, FontStyle.Bold))
            sglX = sglMarginX + 317
            sglY -= 2
            .DrawString("G", loFont, BrushGreen, sglX, sglY)
            loFont = SwitchFont(loFont, New Font("Times New Roman", 9.5F, FontStyle.Regular))
            sglX = sglMarginX + 332
            sglY += 2
            .DrawString("and enter this amount in", loFont, BrushBlack, sglX, sglY)
            loFont = SwitchFont(loFont, New Font("Arial", 10.5F, FontStyle.Bold))
            sglX = sglMarginX + 463
            sglY -= 2
            .DrawString("H.", loFont, BrushGreen, sglX, sglY)
          Case "2"
            loFont = SwitchFont(loFont, New Font("Times New Roman", 9.5F, FontStyle.Regular))
            sglX = sglMarginX + 170
            sglY += 2
            .DrawString("Add", loFont, BrushBlack, sglX, sglY)
            loFont = SwitchFont(loFont, New Font("Arial", 10.5F, FontStyle.Bold))
            sglX = sglMarginX + 198
            sglY -= 2
            .DrawString("D, E", loFont, BrushGreen, sglX, sglY)
            loFont = SwitchFont(loFont, New Font("Times New Roman", 9.5F, FontStyle.Regular))
            sglX = sglMarginX + 228
            sglY += 2
            .DrawString("and", loFont, BrushBlack, sglX, sglY)
            loFont = SwitchFont(loFont, New Font("Arial", 10.5F, FontStyle.Bold))
            sglX = sglMarginX + 250
            sglY -= 2
            .DrawString("F", loFont, BrushGreen, sglX, sglY)
            loFont = SwitchFont(loFont, New Font("Times New Roman", 9.5F, FontStyle.Regular))
            sglX = sglMarginX + 262
            sglY += 2
            .DrawString("then subtract", loFont, BrushBlack, sglX, sglY)
            loFont = SwitchFont(loFont, New Font("Arial", 10.5F, FontStyle.Bold))
            sglX = sglMarginX + 333
            sglY -= 2
            .DrawString("G", loFont, BrushGreen, sglX, sglY)
            loFont = SwitchFont(loFont, New Font("Times New Roman", 9.5F, FontStyle.Regular))
            sglX = sglMarginX + 347
            sglY += 2
            .DrawString("and enter this amount in", loFont, BrushBlack, sglX, sglY)
            loFont = SwitchFont(loFont, New Font("Arial", 10.5F, FontStyle.Bold))
            sglX = sglMarginX + 170
            ' The quarter 2 sentence is longer, so the closing "H." wraps. Subtracting 2 returns
            ' to the letter row and adding 17 steps down one line, giving margin Y 740 at X 170.
            sglY = sglY - 2 + 17
            .DrawString("H.", loFont, BrushGreen, sglX, sglY)
          Case "3"
            loFont = SwitchFont(loFont, New Font("Times New Roman", 9.5F, FontStyle.Regular))
            sglX = sglMarginX + 170
            sglY += 2
            .DrawString("Add", loFont, BrushBlack, sglX, sglY)
            loFont = SwitchFont(loFont, New Font("Arial", 10.5F, FontStyle.Bold))
            sglX = sglMarginX + 198
            sglY -= 2
            .DrawString("D, E", loFont, BrushGreen, sglX, sglY)
            loFont = SwitchFont(loFont, New Font("Times New Roman", 9.5F, FontStyle.Regular))
            ' Quarters 3 and 4 write X as a base minus 28, e.g. 257 - 28 = 229 and 243 - 28 = 215,
            ' and the letters after it follow the same pattern.
            sglX = sglMarginX + 257 - 28
            sglY += 2
            .DrawString("and", loFont, BrushBlack, sglX, sglY)
            loFont = SwitchFont(loFont, New Font("Arial", 10.5F, FontStyle.Bold))
            sglX = sglMarginX + 279 - 28
            sglY -= 2
            .DrawString("F", loFont, BrushGreen, sglX, sglY)
            loFont = SwitchFont(loFont, New Font("Times New Roman", 9.5F, FontStyle.Regular))
            sglX = sglMarginX + 291 - 28
            sglY += 2
            .DrawString("and enter this amount in", loFont, BrushBlack, sglX, sglY)
            loFont = SwitchFont(loFont, New Font("Arial", 10.5F, FontStyle.Bold))
            sglX = sglMarginX + 425 - 28
            sglY -= 2
            .DrawString("H.", loFont, BrushGreen, sglX, sglY)
          Case "4"
            loFont = SwitchFont(loFont, New Font("Times New Roman", 9.5F, FontStyle.Regular))
            sglX = sglMarginX + 170
            sglY += 2
            .DrawString("Add", loFont, BrushBlack, sglX, sglY)
            loFont = SwitchFont(loFont, New Font("Arial", 10.5F, FontStyle.Bold))
            sglX = sglMarginX + 198
            sglY -= 2
            .DrawString("D", loFont, BrushGreen, sglX, sglY)
            loFont = SwitchFont(loFont, New Font("Times New Roman", 9.5F, FontStyle.Regular))
            sglX = sglMarginX + 243 - 28
            sglY += 2
            .DrawString("and", loFont, BrushBlack, sglX, sglY)
            loFont = SwitchFont(loFont, New Font("Arial", 10.5F, FontStyle.Bold))
            sglX = sglMarginX + 265 - 28
            sglY -= 2
            .DrawString("E", loFont, BrushGreen, sglX, sglY)
            loFont = SwitchFont(loFont, New Font("Times New Roman", 9.5F, FontStyle.Regular))
            sglX = sglMarginX + 277 - 28
            sglY += 2
            .DrawString("and enter this amount in", loFont, BrushBlack, sglX, sglY)
            loFont = SwitchFont(loFont, New Font("Arial", 10.5F, FontStyle.Bold))
            sglX = sglMarginX + 410 - 28
            sglY -= 2
            .DrawString("H.", loFont, BrushGreen, sglX, sglY)
        End Select

        ' Works out to margin X 761.5 (752 - 28 + 37.5), with the cents digits at 770.5 and 787.5.
        ' This matches the G row rather than the positions used for A to E. The dot's Y (715 + 25
        ' = 740) is 17 below the digits' Y (698 + 25 = 723).
        sglX = sglMarginX + 752 - 28 + 37.5F
        sglY = sglMarginY + 715 + 25
        .FillEllipse(BrushBlack, sglX, sglY, 3, 3)
        loFont = SwitchFont(loFont, New Font("Times New Roman", 10, FontStyle.Bold))
        sglX = sglMarginX + 761 - 28 + 37.5F
        sglY = sglMarginY + 698 + 25
        .DrawString("0", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 778 - 28 + 37.5F
        sglY = sglMarginY + 698 + 25
        .DrawString("0", loFont, BrushBlack, sglX, sglY)

        'I.
        loFont = SwitchFont(loFont, New Font("Arial", 10.5F, FontStyle.Bold))
        sglX = sglMarginX + 150
        sglY = sglMarginY + 733 + 25
        .DrawString("I.", loFont, BrushBlack, sglX, sglY)
        loFont = SwitchFont(loFont, New Font("Times New Roman", 9.5F, FontStyle.Regular))
        sglX = sglMarginX + 170
        sglY = sglMarginY + 735 + 25
        .DrawString("This is your DUA Approved Credit amount.", loFont, BrushBlack, sglX, sglY)
        loFont = SwitchFont(loFont, New Font("Times New Roman", 10, FontStyle.Bold))
        sglX = sglMarginX + 767.5F
        sglY = sglMarginY + 735 + 25
        ' Only the cents are static for row I. The credit amount itself is right-aligned later to
        ' LPos+763 on TPos+760, the same right edge as the previous deferral.
        .DrawString(". 0 0", loFont, BrushBlack, sglX, sglY)

        'J.
        loFont = SwitchFont(loFont, New Font("Arial", 10.5F, FontStyle.Bold))
        sglX = sglMarginX + 150
        sglY = sglMarginY + 766 + 25
        .DrawString("J.", loFont, BrushBlack, sglX, sglY)
        loFont = SwitchFont(loFont, New Font("Times New Roman", 9.5F, FontStyle.Regular))
        sglX = sglMarginX + 170
        sglY = sglMarginY + 768 + 25
        .DrawString("Subtract", loFont, BrushBlack, sglX, sglY)
        loFont = SwitchFont(loFont, New Font("Arial", 12, FontStyle.Bold))
        ' From here on many X values are written as a base minus 28; for example 245 - 28 = 217 is
        ' the X of the green letters on lines C to E.
        sglX = sglMarginX + 245 - 28
        sglY = sglMarginY + 765 + 25
        .DrawString("I", loFont, BrushGreen, sglX, sglY)
        loFont = SwitchFont(loFont, New Font("Times New Roman", 9.5F, FontStyle.Regular))
        sglX = sglMarginX + 254 - 28
        sglY = sglMarginY + 768 + 25
        .DrawString("from", loFont, BrushBlack, sglX, sglY)
        loFont = SwitchFont(loFont, New Font("Arial", 12, FontStyle.Bold))
        sglX = sglMarginX + 280 - 28
        sglY = sglMarginY + 765 + 25
        .DrawString("H", loFont, BrushGreen, sglX, sglY)
        loFont = SwitchFont(loFont, New Font("Times New Roman", 9.5F, FontStyle.Regular))
        sglX = sglMarginX + 295 - 28
        sglY = sglMarginY + 768 + 25
        .DrawString("and enter your", loFont, BrushBlack, sglX, sglY)
        loFont = SwitchFont(loFont, New Font("Times New Roman", 12, FontStyle.Bold))
        sglX = sglMarginX + 372 - 28
        sglY = sglMarginY + 765 + 25
        .DrawString("Total Payment Due", loFont, BrushGreen, sglX, sglY)

        loFont = SwitchFont(loFont, New Font("Arial", 9, FontStyle.Italic))
        ' The zero note uses 9 pt italic text on Y 807 and 12 pt bold green letters on Y 804, so
        ' the letters rise 3 above the text.
        sglX = sglMarginX + 210 - 28
        sglY = sglMarginY + 782 + 25
        .DrawString("If", loFont, BrushBlack, sglX, sglY)
        loFont = SwitchFont(loFont, New Font("Arial", 12, FontStyle.Bold))
        sglX = sglMarginX + 222 - 28
        sglY = sglMarginY + 779 + 25
        .DrawString("I", loFont, BrushGreen, sglX, sglY)
        loFont = SwitchFont(loFont, New Font("Arial", 9, FontStyle.Italic))
        sglX = sglMarginX + 232 - 28
        sglY = sglMarginY + 782 + 25
        .DrawString("is greater than", loFont, BrushBlack, sglX, sglY)
        loFont = SwitchFont(loFont, New Font("Arial", 12, FontStyle.Bold))
        sglX = sglMarginX + 315 - 28
        sglY = sglMarginY + 779 + 25
        .DrawString("H", loFont, BrushGreen, sglX, sglY)
        loFont = SwitchFont(loFont, New Font("Arial", 9, FontStyle.Italic))
        sglX = sglMarginX + 328 - 28
        sglY = sglMarginY + 782 + 25
        .DrawString(", enter zero.", loFont, BrushBlack, sglX, sglY)

        ' J's dot and cents share X with H (761.5, 770.5, 787.5) and sit 75 below it. The Total
        ' Payment Due amount is placed later on TPos+795.
        sglX = sglMarginX + 752 - 28 + 37.5F
        sglY = sglMarginY + 790 + 25
        .FillEllipse(BrushBlack, sglX, sglY, 3, 3)
        loFont = SwitchFont(loFont, New Font("Times New Roman", 10, FontStyle.Bold))
        sglX = sglMarginX + 761 - 28 + 37.5F
        sglY = sglMarginY + 770 + 25
        .DrawString("0", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 778 - 28 + 37.5F
        sglY = sglMarginY + 770 + 25
        .DrawString("0", loFont, BrushBlack, sglX, sglY)

        '======================================================================================
        'Sign and Certify
        '======================================================================================
        sglX = sglMarginX + 33
        ' Sign and Certify box: 81.25 high from margin Y 832. Captions use offsets of the form 820
        ' + 25, giving margin Y 845 and 861.
        sglY = sglMarginY + 832
        .DrawRectangle(Pen_1pt, sglX, sglY, 778.875F, 81.25F)
        sglX = sglMarginX + 142.375F
        sglY = sglMarginY + 832
        .DrawLine(Pen_1pt, sglX, sglY, sglX, sglY + 81.25F)

        loFont = SwitchFont(loFont, New Font("Arial", 10, FontStyle.Bold))
        sglX = sglMarginX + 39
        sglY = sglMarginY + 820 + 25
        .DrawString("Sign", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 39
        sglY = sglMarginY + 836 + 25
        .DrawString("and Certify", loFont, BrushBlack, sglX, sglY)

        loFont = SwitchFont(loFont, New Font("Times New Roman", 7.5F, FontStyle.Italic))
        sglX = sglMarginX + 150
        sglY = sglMarginY + 814 + 25 + 3.125F
        .DrawString("I certify this report is true and correct. No part of contributions was deducted from any employee's wages.", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 150
        sglY = sglMarginY + 836 + 25 + 3.125F
        .DrawString("Signature:", loFont, BrushBlack, sglX, sglY)
        ' Signature, Title, Phone and Date each get a gray underline at margin Y 875.125, 11 below
        ' their caption row at 864.125. The Title and Phone underlines start at 433.625 (446 - 28
        ' + 15.625) and 590.125, where the signatory title and phone are printed later at LPos+443
        ' and LPos+590 on TPos+862.
        sglX = sglMarginX + 202
        sglY = sglMarginY + 847 + 25 + 3.125F
        .DrawLine(Pen_LightGray, sglX, sglY, sglX + 180, sglY)
        sglX = sglMarginX + 405.625F
        sglY = sglMarginY + 836 + 25 + 3.125F
        .DrawString("Title:", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 446 - 28 + 15.625F
        sglY = sglMarginY + 847 + 25 + 3.125F
        .DrawLine(Pen_LightGray, sglX, sglY, sglX + 106, sglY)
        sglX = sglMarginX + 555 - 28 + 28.125F
        sglY = sglMarginY + 836 + 25 + 3.125F
        .DrawString("Phone:", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 590 - 28 + 28.125F
        sglY = sglMarginY + 847 + 25 + 3.125F
        .DrawLine(Pen_LightGray, sglX, sglY, sglX + 90, sglY)
        sglX = sglMarginX + 685 - 28 + 34.375F
        sglY = sglMarginY + 836 + 25 + 3.125F
        .DrawString("Date:", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 715 - 28 + 34.375F
        sglY = sglMarginY + 847 + 25 + 3.125F
        .DrawLine(Pen_LightGray, sglX, sglY, sglX + 55, sglY)

        '-- Type of Organization ---------------------
        sglY = sglMarginY + 889.125F
        sglX = sglMarginX + 150
        .DrawString("Type of Organization (check one):", loFont, BrushBlack, sglX, sglY)

        sglX = sglMarginX + 311.375F
        .DrawRectangle(Pen_LightGray, sglX, sglY, 10, 10)
        sglX = sglMarginX + 324.375F
        .DrawString("Individual", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 381.625F
        .DrawRectangle(Pen_LightGray, sglX, sglY, 10, 10)
        sglX = sglMarginX + 395.625F
        .DrawString("Corporation", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 464.875F
        .DrawRectangle(Pen_LightGray, sglX, sglY, 10, 10)
        sglX = sglMarginX + 477.875F
        .DrawString("Estate", loFont, BrushBlack, sglX, sglY) '-- Estate --------------------------
        sglX = sglMarginX + 520.125F
        .DrawRectangle(Pen_LightGray, sglX, sglY, 10, 10)
        sglX = sglMarginX + 533.125F
        .DrawString("Partnership", loFont, BrushBlack, sglX, sglY) '-- Partnership ---------------
        sglX = sglMarginX + 601.375F
        .DrawRectangle(Pen_LightGray, sglX, sglY, 10, 10)
        sglX = sglMarginX + 614.375F
        .DrawString("Trust", loFont, BrushBlack, sglX, sglY) '-- Trust -------------------------
        sglX = sglMarginX + 656.875F
        .DrawRectangle(Pen_LightGray, sglX, sglY, 10, 10)
        sglX = sglMarginX + 669.875F
        .DrawString("Other:", loFont, BrushBlack, sglX, sglY) '-- Other -------------------------
        sglX = sglMarginX + 710.625F
        ' The Other underline is 70 long at margin Y 899, just under the row. Free text from
        ' //Company/Other is printed later at LPos+707.
        sglY = sglMarginY + 899
        .DrawLine(Pen_LightGray, sglX, sglY, sglX + 70, sglY)

        '======================================================================================
        'Return This Form
        '======================================================================================
        sglX = sglMarginX + 33
        ' Return box: top at margin Y 920.625 (923.75 - 3.125), 140.625 high, so it reaches
        ' 1061.25.
        sglY = sglMarginY + 923.75F - 3.125F
        .DrawRectangle(Pen_1pt, sglX, sglY, 778.875F, 140.625F)
        sglX = sglMarginX + 142.375F
        sglY = sglMarginY + 923.75F - 3.125F
        .DrawLine(Pen_1pt, sglX, sglY, sglX, sglY + 140.625F)

        loFont = SwitchFont(loFont, New Font("Arial", 10, FontStyle.Bold))
        sglX = sglMarginX + 39
        ' Caption and step Y values here carry + 31.875, e.g. 902 + 31.875 = 933.875, which puts
        ' the first caption 13.25 below the box top.
        sglY = sglMarginY + 902 + 31.875F
        .DrawString("Return this", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 39
        sglY = sglMarginY + 919 + 31.875F
        .DrawString("form by", loFont, BrushBlack, sglX, sglY)

        loFont = SwitchFont(loFont, New Font("Times New Roman", 8, FontStyle.Bold Or FontStyle.Italic))
        ' The due date is parsed and formatted the same way as in the account box, so both places
        ' need a DateDue node that CDate can read.
        slTitle = Format(CDate(moPrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText), "MMMM dd, yyyy").Trim
        sglX = sglMarginX + 39
        sglY = sglMarginY + 940 + 31.875F
        ' The date sits under "form by" in 8 pt bold italic and has to fit the 103.375 between X
        ' 39 and the divider at 142.375 to stay in the caption column.
        .DrawString(slTitle, loFont, BrushBlack, sglX, sglY)

        loFont = SwitchFont(loFont, New Font("Arial", 7, FontStyle.Bold))
        sglX = sglMarginX + 39
        sglY = sglMarginY + 968 + 31.875F
        .DrawString("File a report", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 39
        sglY = sglMarginY + 980 + 31.875F
        .DrawString("even when you", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 39
        sglY = sglMarginY + 992 + 31.875F
        .DrawString("owe nothing", loFont, BrushBlack, sglX, sglY)

        loFont = SwitchFont(loFont, New Font("Times New Roman", 9, FontStyle.Bold))
        ' The numbered steps sit at X 150, with their text at X 170 and Y values 892, 933 and 958
        ' plus 31.875. Shifting this block means changing that common term.
        sglX = sglMarginX + 150
        sglY = sglMarginY + 892 + 31.875F
        .DrawString("1.", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 170
        sglY = sglMarginY + 892 + 31.875F
        .DrawString("Make check payable to:", loFont, BrushBlack, sglX, sglY)
        loFont = SwitchFont(loFont, New Font("Arial", 9, FontStyle.Regular))
        sglX = sglMarginX + 170
        sglY = sglMarginY + 908 + 31.875F
        .DrawString("MA Division of Unemployment Assistance", loFont, BrushBlack, sglX, sglY)

        loFont = SwitchFont(loFont, New Font("Times New Roman", 9, FontStyle.Bold))
        sglX = sglMarginX + 150
        sglY = sglMarginY + 933 + 31.875F
        .DrawString("2.", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 170
        sglY = sglMarginY + 933 + 31.875F
        .DrawString("Write your", loFont, BrushBlack, sglX, sglY)
        loFont = SwitchFont(loFont, New Font("Arial", 9, FontStyle.Regular))
        sglX = sglMarginX + 265 - 28
        sglY = sglMarginY + 933 + 31.875F
        .DrawString("DUA Account Number on the check", loFont, BrushBlack, sglX, sglY)

        loFont = SwitchFont(loFont, New Font("Times New Roman", 9, FontStyle.Bold))
        sglX = sglMarginX + 150
        sglY = sglMarginY + 958 + 31.875F
        .DrawString("3.", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 170
        sglY = sglMarginY + 958 + 31.875F
        .DrawString("Mail check and Contribution Report to:", loFont, BrushBlack, sglX, sglY)
        loFont = SwitchFont(loFont, New Font("Arial", 9, FontStyle.Regular))
        sglX = sglMarginX + 170
        sglY = sglMarginY + 975 + 31.875F
        .DrawString("Division of Unemployment Assistance", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 170
        sglY = sglMarginY + 988 + 31.875F
        .DrawString("PO Box 3269", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 170
        sglY = sglMarginY + 1001 + 31.875F
        .DrawString("Boston, MA 02241-3269", loFont, BrushBlack, sglX, sglY)

        '-- Sample check --------------------------
        loFont = SwitchFont(loFont, New Font("Arial", 9, FontStyle.Bold Or FontStyle.Italic))
        ' Sample check illustration: a 262 by 105 outer frame at margin (530, 941.875) and a gray
        ' 250 by 93 inner frame inset 6. The text inside uses fixed sample content in 4.3 to 6.2
        ' pt fonts, and none of it comes from the XML.
        sglX = sglMarginX + 540
        sglY = sglMarginY + 893 + 31.875F
        .DrawString("Do Not Staple your Check to this Form", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 530
        sglY = sglMarginY + 910 + 31.875F
        .DrawRectangle(Pen_1pt, sglX, sglY, 262, 105)
        sglX = sglMarginX + 536
        sglY = sglMarginY + 916 + 31.875F
        .DrawRectangle(Pen_LightGray, sglX, sglY, 250, 93)
        loFont = SwitchFont(loFont, New Font("Times New Roman", 4.3F, FontStyle.Regular))
        sglX = sglMarginX + 540
        sglY = sglMarginY + 920 + 31.875F
        .DrawString("Pat Sample", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 540
        sglY = sglMarginY + 927 + 31.875F
        .DrawString("12 Example Road", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 540
        sglY = sglMarginY + 934 + 31.875F
        .DrawString("Anytown, MA 01234", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 760
        sglY = sglMarginY + 920 + 31.875F
        .DrawString("2971", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 715
        sglY = sglMarginY + 934 + 31.875F
        .DrawString("DATE: April 10, 2001", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 712
        sglY = sglMarginY + 942 + 31.875F
        .DrawLine(Pen_LightGray, sglX, sglY, sglX + 65, sglY)
        sglX = sglMarginX + 540
        sglY = sglMarginY + 948 + 31.875F
        .DrawString("PAY TO THE", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 540
        sglY = sglMarginY + 954 + 31.875F
        .DrawString("ORDER OF", loFont, BrushBlack, sglX, sglY)
        loFont = SwitchFont(loFont, New Font("Times New Roman", 5.3F, FontStyle.Bold))
        sglX = sglMarginX + 600
        sglY = sglMarginY + 981.875F
        .DrawString("MA Division of Unemployment Assistance", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 595
        sglY = sglMarginY + 960 + 31.875F
        .DrawLine(Pen_LightGray, sglX, sglY, sglX + 180, sglY)
        sglX = sglMarginX + 749
        sglY = sglMarginY + 950 + 31.875F
        .DrawString("$100.00", loFont, BrushBlack, sglX, sglY)
        loFont = SwitchFont(loFont, New Font("Times New Roman", 4.3F, FontStyle.Regular))
        sglX = sglMarginX + 745
        sglY = sglMarginY + 961 + 31.875F
        .DrawString("DOLLARS", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 740
        sglY = sglMarginY + 953 + 31.875F
        .DrawLine(Pen_Green, sglX, sglY, sglX, sglY + 11)
        loFont = SwitchFont(loFont, New Font("Times New Roman", 5.3F, FontStyle.Bold))
        sglX = sglMarginX + 580
        sglY = sglMarginY + 968 + 31.875F
        .DrawString("One Hundred and 00/100", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 543
        sglY = sglMarginY + 978 + 31.875F
        .DrawLine(Pen_LightGray, sglX, sglY, sglX + 230, sglY)
        loFont = SwitchFont(loFont, New Font("Times New Roman", 6.2F, FontStyle.Bold))
        sglX = sglMarginX + 545
        sglY = sglMarginY + 984 + 31.875F
        .DrawString("First State Bank", loFont, BrushBlack, sglX, sglY)
        loFont = SwitchFont(loFont, New Font("Times New Roman", 4.3F, FontStyle.Regular))
        sglX = sglMarginX + 562
        sglY = sglMarginY + 1026.875F
        .DrawString("16-39076-9", loFont, BrushBlack, sglX, sglY)
        sglX = sglMarginX + 550
        sglY = sglMarginY + 1004 + 31.875F
        .DrawLine(Pen_LightGray, sglX, sglY, sglX + 60, sglY)
        sglX = sglMarginX + 640
        sglY = sglMarginY + 1004 + 31.875F
        .DrawLine(Pen_LightGray, sglX, sglY, sglX + 130, sglY)
        ' Two green leader lines start left of the check and end inside its frame: one from margin
        ' (425, 949.875) to (575, 961.875), the other from (466, 980.875) to (532, 1006.875).
        sglX = sglMarginX + 425
        sglY = sglMarginY + 949.875F
        .DrawLine(Pen_Green, sglX, sglY, sglMarginX + 575, sglMarginY + 961.875F)
        sglX = sglMarginX + 466
        sglY = sglMarginY + 980.875F
        .DrawLine(Pen_Green, sglX, sglY, sglMarginX + 532, sglMarginY + 1006.875F)

        loFont = SwitchFont(loFont, New Font("Arial", 8, FontStyle.Regular))
        ' The footer revision text sits at margin X 22 (55 - 43 + 10) and Y 1080.875 (1042 + 12 +
        ' 30 - 3.125).
        sglX = sglMarginX + 55 - 43 + 10
        sglY = sglMarginY + 1042 + 12 + 30 - 3.125F
        .DrawString("Form 1 - Rev. 12/07", loFont, BrushBlack, sglX, sglY)

        ' Contact lines step right and down: 1061.875 at X 445, 1064.875 at X 535, and the
        ' reverse-side pointer at 1077.875 at X 580.
        loFont = SwitchFont(loFont, New Font("Times New Roman", 9.5F, FontStyle.Bold Or FontStyle.Italic))
        sglX = sglMarginX + 445
        sglY = sglMarginY + 1025 + 35 + 5 - 3.125F
        .DrawString("Contact us at:", loFont, BrushBlack, sglX, sglY)
        loFont = SwitchFont(loFont, New Font("Arial", 7.2F, FontStyle.Bold))
        sglX = sglMarginX + 535
        sglY = sglMarginY + 1029 + 35 + 4 - 3.125F
        .DrawString("(617) 626-5243 or www.mass.gov/dwd", loFont, BrushBlack, sglX, sglY)
        loFont = SwitchFont(loFont, New Font("Times New Roman", 9, FontStyle.Regular))
        sglX = sglMarginX + 580
        sglY = sglMarginY + 1039 + 35 + 7 - 3.125F
        .DrawString("See reverse for further instructions:", loFont, BrushBlack, sglX, sglY)
      End If

      ' Left-side values: scanline, employer name and address, account numbers, wage base, UI
      ' rate, previous deferral and credit. All except the scanline are placed from
      ' LPos/TPos.
      If moPrArgs.IsDisplayed Or pbPrMailLine Then

        '======================================================================================
        'Left Side
        '======================================================================================
        '-- Scanline
        slTitle = moPrArgs.RpXML.SelectSingleNode("//Company/ScanLine").InnerText
        ' The scanline uses the OCR-A family held in moPrArgs. It is right-aligned to margin X
        ' 815.125 (785.125 + 30) at Y 254, so a longer scanline grows leftward. It is positioned
        ' from the form margins, unlike the rest of this block.
        loFont = SwitchFont(loFont, New Font(moPrArgs.FontFamily_OCRA, 8.5F, FontStyle.Regular))
        sglX = sglMarginX + 785.125F + 30 - .MeasureString(slTitle, loFont).Width
        sglY = sglMarginY + 260 - 6
        .DrawString(slTitle, loFont, BrushBlack, sglX, sglY)

        '-- Employer Name --------------------------------
        sglX = LPos + 80
        ' Employer name at LPos+80, TPos+142 in gcReportFont. The DBA and address lines after it
        ' move sglY down by sglHeight each, starting from this row.
        sglY = TPos + 142
        slTitle = moPrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText
        .DrawString(slTitle, gcReportFont, BrushBlack, sglX, sglY)

        '-- Employer DBA
        slTitle = moPrArgs.RpXML.SelectSingleNode("//Company/DoingBusinessAs").InnerText
        ' The DBA line is drawn only when its text is non-empty, and when drawn it pushes every
        ' address line down by one sglHeight. The DoingBusinessAs node must still exist.
        If slTitle.Length > 0 Then
          sglX = LPos + 80
          sglY += sglHeight
          .DrawString("DBA: " + slTitle, gcReportFont, BrushBlack, sglX, sglY)
        End If

        '-- Print Employer's Address Lines --------------
        objAddr = New cPrAddress(moPrArgs.RpXML.SelectSingleNode("//Company"))
        ' Each address line from cPrAddress is uppercased and passed to PrTruncate with 225 and
        ' the report font before drawing. The loop runs from 0 to the upper bound, so an empty
        ' Lines array draws nothing. With a DBA and three address lines, the last one lands at
        ' TPos+142+4h.
        For liInd = 0 To objAddr.Lines.GetUpperBound(0)
          slTitle = PrTruncate(objAddr.Lines(liInd).ToUpper(), 225, gcReportFont)
          sglX = LPos + 80
          sglY += sglHeight
          .DrawString(slTitle, gcReportFont, BrushBlack, sglX, sglY)
        Next

        '-- State Account --------------------------------
        slTitle = moPrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
        ' Account and Federal ID are right-aligned to LPos+790, at TPos+105 and TPos+133, the
        ' first two bands of the account box. Measuring with gcReportFont keeps the right edge
        ' fixed whatever the text length.
        sglX = LPos + 790 - .MeasureString(slTitle, gcReportFont).Width
        sglY = TPos + 105
        .DrawString(slTitle, gcReportFont, BrushBlack, sglX, sglY)

        '-- Federal ID --------------------------------
        slTitle = moPrArgs.RpXML.SelectSingleNode("//Company/FEIN").InnerText
        sglX = LPos + 790 - .MeasureString(slTitle, gcReportFont).Width
        sglY = TPos + 133
        .DrawString(slTitle, gcReportFont, BrushBlack, sglX, sglY)

        'Wage Base, rate
        loFont = SwitchFont(loFont, New Font("Times New Roman", 10, FontStyle.Bold))
        ' The wage base is formatted with a dollar sign, thousands separators and no decimals, so
        ' 15000 prints $15,000. It is drawn at LPos+415 on TPos+412, inside line B's sentence.
        slTitle = Format(CDec(moPrArgs.RpXML.SelectSingleNode("//UIData/UI_Wagebase").InnerText), "$###,###")
        sglX = LPos + 399 + 16
        sglY = TPos + 412
        .DrawString(slTitle, loFont, BrushBlack, sglX, sglY)
        loFont = SwitchFont(loFont, New Font("Times New Roman", 9.5F, FontStyle.Regular))
        decRate = CDec(moPrArgs.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText)
        ' The UI rate is shown as a fraction with five or six decimals and as a percent with three
        ' or four. A rate text of 2.42 gives ".02420 (2.420%)", drawn at LPos+263 on TPos+540
        ' after "by" in line E. The leading # drops a zero integer part.
        slTitle = Format(decRate / 100, "#.00000#") + " ("
        slTitle &= Format(decRate, "#.000#") + "%)"
        sglX = LPos + 248 + 15
        sglY = TPos + 540
        .DrawString(slTitle, loFont, BrushBlack, sglX, sglY)

        '-- Previous Quarter's Deferral Amount -------------------------
        loFont = SwitchFont(loFont, New Font(gcReportFont.Name, 10, FontStyle.Bold))
        Select Case slQrtr
          ' PreviousDeferral is read and placed only for quarters 2 and 3, whose F wording leaves
          ' room for it. In other quarters the node is not read.
          Case "2", "3"
            slTitle = moPrArgs.RpXML.SelectSingleNode("//UIAdjustments/PreviousDeferral").InnerText
            sglX = LPos + 763 - .MeasureString(slTitle, loFont).Width
            sglY = TPos + 614
            .DrawString(slTitle, loFont, BrushBlack, sglX, sglY)
        End Select

        '-- Credit
        slTitle = moPrArgs.RpXML.SelectSingleNode("//UIAdjustments/Credit").InnerText
        ' The credit ends at LPos+763 on TPos+760, next to row I's static ". 0 0" at margin X
        ' 767.5. The node text is printed as given, without formatting.
        sglX = LPos + 763 - .MeasureString(slTitle, loFont).Width
        sglY = TPos + 760
        .DrawString(slTitle, loFont, BrushBlack, sglX, sglY)

      End If

      ' Right-side values appear when the output is displayed or when pbPrCompLine is set, and the
      ' constructor sets it for all three recognized output types.
      If moPrArgs.IsDisplayed Or pbPrCompLine Then
        '======================================================================================
        'Right Side
        '======================================================================================
        loFont = SwitchFont(loFont, New Font(gcReportFont.Name, 10, FontStyle.Bold))

        '-- Employee Count per Month
        slTitle = moPrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText
        ' Monthly counts are measured and drawn in gcReportFont, not in the bold loFont set just
        ' above. They are right-aligned to LPos+569 (589 - 20), LPos+685 and LPos+789, one per
        ' month column, all on TPos+318.75.
        sglX = LPos + 589 - 20 - .MeasureString(slTitle, gcReportFont).Width
        sglY = TPos + 318.75F
        .DrawString(slTitle, gcReportFont, BrushBlack, sglX, sglY)
        slTitle = moPrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText
        sglX = LPos + 700 - 15 - .MeasureString(slTitle, gcReportFont).Width
        sglY = TPos + 318.75F
        .DrawString(slTitle, gcReportFont, BrushBlack, sglX, sglY)
        slTitle = moPrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText
        sglX = LPos + 809 - 20 - .MeasureString(slTitle, gcReportFont).Width
        sglY = TPos + 318.75F
        .DrawString(slTitle, gcReportFont, BrushBlack, sglX, sglY)

        '-- Total UI Subject Wages
        slTitle = moPrArgs.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
        ' Amounts A to E are right-aligned to LPos+754.625 in loFont, on the Y of their static
        ' cents digits (381.125, 422.125, 462.125, 507.25, 546.25). Each amount ends just left of
        ' the printed dot and is shown as the XML gives it.
        sglX = LPos + 754.625F - .MeasureString(slTitle, loFont).Width
        sglY = TPos + 381.125F
        .DrawString(slTitle, loFont, BrushBlack, sglX, sglY)

        '-- Excess Wages
        slTitle = moPrArgs.RpXML.SelectSingleNode("//UIData/UI_ExcessWages").InnerText
        sglX = LPos + 754.625F - .MeasureString(slTitle, loFont).Width
        sglY = TPos + 422.125F
        .DrawString(slTitle, loFont, BrushBlack, sglX, sglY)

        '-- Taxable Wages
        slTitle = moPrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText
        sglX = LPos + 754.625F - .MeasureString(slTitle, loFont).Width
        sglY = TPos + 462.125F
        .DrawString(slTitle, loFont, BrushBlack, sglX, sglY)

        '-- Workforce Training Fund Tax Due
        slTitle = moPrArgs.RpXML.SelectSingleNode("//UIData/WTFTaxDue").InnerText
        ' The training-fund amount goes in row D, following the rate sentence drawn in the static
        ' block.
        sglX = LPos + 754.625F - .MeasureString(slTitle, loFont).Width
        sglY = TPos + 507.25F
        .DrawString(slTitle, loFont, BrushBlack, sglX, sglY)

        '-- Unemployment Insurance Tax Due
        slTitle = moPrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText
        sglX = LPos + 754.625F - .MeasureString(slTitle, loFont).Width
        sglY = TPos + 546.25F
        .DrawString(slTitle, loFont, BrushBlack, sglX, sglY)

        Select Case slQrtr
          ' MaxDeferral is placed only for quarters 1 and 2, the quarters whose G wording offers a
          ' deferral. For quarters 3 and 4 the static block prints a fixed zero in this row
          ' instead.
          Case "1", "2"
            '-- Maximum Deferral
            slTitle = moPrArgs.RpXML.SelectSingleNode("//UIAdjustments/MaxDeferral").InnerText
            sglX = LPos + 754.625F - .MeasureString(slTitle, loFont).Width
            sglY = TPos + 663.875F
            .DrawString(slTitle, loFont, BrushBlack, sglX, sglY)
        End Select

        '-- Subtotal
        slTitle = moPrArgs.RpXML.SelectSingleNode("//UIAdjustments/SubTotalH").InnerText
        ' SubTotalH goes in row H (TPos+723) and AmountDue in row J (TPos+795), both on the same
        ' right edge as A to E.
        sglX = LPos + 754.625F - .MeasureString(slTitle, loFont).Width
        sglY = TPos + 723
        .DrawString(slTitle, loFont, BrushBlack, sglX, sglY)

        '-- Amount Due
        slTitle = moPrArgs.RpXML.SelectSingleNode("//UIAdjustments/AmountDue").InnerText
        sglX = LPos + 754.625F - .MeasureString(slTitle, loFont).Width
        sglY = TPos + 795
        .DrawString(slTitle, loFont, BrushBlack, sglX, sglY)

        '*** CONTACT ***************************************************************************
        loFont = SwitchFont(loFont, New Font(gcReportFont.Name, 8, FontStyle.Regular))
        '-- Signatory Title
        slTitle = moPrArgs.RpXML.SelectSingleNode("//Signatory/Title").InnerText
        ' The signatory title and phone are left-aligned in 8 pt on TPos+862, over the Title and
        ' Phone underlines of the certification row.
        sglX = LPos + 443
        sglY = TPos + 862
        .DrawString(slTitle, loFont, BrushBlack, sglX, sglY)

        '-- Signatory Phone
        slTitle = moPrArgs.RpXML.SelectSingleNode("//Signatory/Telephone").InnerText
        sglX = LPos + 590
        sglY = TPos + 862
        .DrawString(slTitle, loFont, BrushBlack, sglX, sglY)

        '*** Type of Organization **************************************************************
        sglY = TPos + 888.125F
        ' The organization type picks the X of its checkbox. Each matching case sets only sglX,
        ' and the shared mark is drawn once after the Select, 11 to the right of that X.
        slTitle = moPrArgs.RpXML.SelectSingleNode("//Company/Type").InnerText

        Select Case slTitle
          Case "Individual"
            sglX = LPos + 311.75F
          Case "Corporation"
            sglX = LPos + 382
          Case "Estate"
            sglX = LPos + 465.25F
          Case "Partnership"
            sglX = LPos + 520.5F
          Case "Trust"
            sglX = LPos + 601.75F
          ' Any type text other than the five listed, including an empty one, is treated as Other.
          ' The //Company/Other text is printed at LPos+707, and the mark goes to LPos+657.25 +
          ' 11. Matching compares against the exact strings shown.
          Case Else '-- Other -----------------------------
            slTitle = moPrArgs.RpXML.SelectSingleNode("//Company/Other").InnerText
            sglX = LPos + 707
            .DrawString(slTitle, loFont, BrushBlack, sglX, sglY)
            sglX = LPos + 657.25F
        End Select
        ' Example: Corporation sets sglX to LPos+382, so the X is drawn at LPos+393 on
        ' TPos+888.125 in the 8 pt contact font.
        .DrawString("X", loFont, BrushBlack, sglX + 11, sglY)

      End If
    End With
    ' Only this exit hands loFont over along with the pens and brushes, since a font exists by now
    ' on every path that reaches it.
    Call DisposeAll(Pen_LightGray, Pen_1pt, Pen_2pt, Pen_Green, BrushBlack, BrushWhite, BrushGreen, loFont)
  End Sub

End Class
'--------------------------------------------------------
'    End Class cPrTX_MA_Form1 : Inherits cPrBase
'========================================================
