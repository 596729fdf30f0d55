' Draws one page of an employer's quarterly contribution and wage report onto PrArgs.Graphics from
' the report XML. The page is either the primary form, with a lower section below a dotted cut
' line, or a continuation sheet that lists more employees. Print finds the Page element for
' PrArgs.Page and picks the layout from its PageType. Each page method moves the inherited
' offsets, then stops after a no-permission header when mb_PageBreak is False. Otherwise it draws
' up to three layers (static labels, report values, wage list), each gated by PrArgs.IsDisplayed
' or a flag the constructor sets from OutputType. The primary page also builds an Interleaved 2 of
' 5 barcode and an OCR-A scan line, whose groups end in check digits from
' psm_GenerateVerification.
Option Explicit On
Option Strict On

Imports Neodynamic.WinControls.BarcodeProfessional
Imports System.Xml

''' <summary>
''' Everything this class draws depends on members inherited from cPrBase: PrArgs, the four offset
''' fields, BodyFont, mo_PrintBrushBlack, BorderPen, mb_PageBreak and helpers such as Header,
''' SwitchFont and PrintLPad. The page methods change the offset fields in place, so each Print call
''' starts from whatever offsets the instance holds at that moment.
''' </summary>
Public Class cPrTX_SC_UCE120
  Inherits cPrBase

  ' South Carolina Employment Security Commission

  Private pb_PrintPage1 As Boolean
  ''' <summary>
  ''' pb_PrintPage1 gates the static form text, this flag the filled-in report values, and
  ''' pb_PrintPage3 the continuation wage list. Booleans start False and stay False unless the
  ''' constructor sets them. When PrArgs.IsDisplayed is True, every layer is drawn whatever these
  ''' flags hold, because each test uses Or.
  ''' </summary>
  Private pb_PrintPage2 As Boolean
  ''' <summary>
  ''' Only the continuation sheet reads this flag. On the primary page the wage list is drawn either
  ''' inside the full-data branch or in its Else branch, so it is tied to pb_PrintPage2 instead.
  ''' </summary>
  Private pb_PrintPage3 As Boolean

  ''' <summary>
  ''' Used for item 3 on both layouts and for the lower section's quarter ending date. In .NET
  ''' custom date formats the slash is replaced by the current culture's date separator, so the
  ''' printed separator follows the culture.
  ''' </summary>
  Private ps_DateFormat As String = "MM/dd/yyyy"

  ''' <summary>
  ''' PrArgs is assigned first, so InitFontSizes and the OutputType test below both see the
  ''' arguments for this page.
  ''' </summary>
  Public Sub New(ByVal au_PrArgs As cPrBase.PrArgsType)

    PrArgs = au_PrArgs
    InitFontSizes()

    ' OutputType 1 enables all three layers, 2 drops the static text, and 3 keeps only the
    ' continuation wage list. Any other value leaves all three flags False. On paper the primary
    ' page then still reaches its Else branch (wage list and amounts), while a continuation sheet
    ' prints nothing past the permission check.
    Select Case PrArgs.OutputType
      Case 1
        pb_PrintPage1 = True
        pb_PrintPage2 = True
        pb_PrintPage3 = True

      Case 2
        pb_PrintPage1 = False
        pb_PrintPage2 = True
        pb_PrintPage3 = True

      Case 3
        pb_PrintPage1 = False
        pb_PrintPage2 = False
        pb_PrintPage3 = True
    End Select

  End Sub


  Public Sub Print()

    Dim xn_Page As XmlNode
    Dim ls_PageType As String

    ' The XPath picks the Page element whose Number attribute equals PrArgs.Page. If no such
    ' element exists, or it has no PageType child, the next line throws a NullReferenceException.
    xn_Page = PrArgs.RpXML.SelectSingleNode("//Page[@Number=" & PrArgs.Page & "]")
    ls_PageType = xn_Page.SelectSingleNode("PageType").InnerText

    ' Only the exact, case-sensitive text "Primary" selects the primary layout. Every other
    ' PageType value is printed as a continuation sheet, with that Page node passed along.
    If ls_PageType = "Primary" Then
      PrintPrimaryPage1()
    Else
      PrintContinuation(xn_Page)
    End If

  End Sub

  ''' <summary>
  ''' Draws the primary form in three steps. First come the static labels when allowed. Next, either
  ''' the full data set (header values, barcode, lower-section stub, rates, scan line, wage list and
  ''' amounts) or, in the Else branch, only the wage list and amounts at slightly shifted positions.
  ''' Finally the pen and the last font are released.
  ''' </summary>
  Friend Sub PrintPrimaryPage1()

    Dim lo_Pen As New Pen(Color.Black)
    Dim lrn_DataPort As New RectangleF
    Dim ls_FullPath As String
    Dim ls_AccountNumber As String
    Dim ls_ReportContent As String
    Dim li_Pos As Integer
    Dim ll_Value As Decimal
    Dim ld_Date As Date
    Dim lfn_Font As Font = Nothing

    ' The dotted pen is used only for the cut line across the page; the signature and telephone
    ' lines use the inherited BorderPen.
    lo_Pen.DashStyle = Drawing2D.DashStyle.Dot

    ' Moves the origin 31 units left and 11 up for this form. The inherited fields themselves
    ' change, so every later coordinate in this method, and any base helper reading them, uses the
    ' moved origin. Global offsets place the static text and laser offsets place the data, so the
    ' two layers can be aligned separately.
    mn_GlobalOffsetX = mn_GlobalOffsetX - 31
    mn_GlobalOffsetY = mn_GlobalOffsetY - 11
    mn_LaserOffsetX = mn_LaserOffsetX - 31
    mn_LaserOffsetY = mn_LaserOffsetY - 11

    With PrArgs.Graphics

      ' Without page-break permission the page shows only the base header and a notice. Header's
      ' return value becomes the Y where NoPermission draws. The pen is disposed here because Exit
      ' Sub skips the disposal at the end; lfn_Font is still Nothing at this point, so nothing
      ' else needs releasing.
      If mb_PageBreak = False Then
        lrn_DataPort.Y = Header("", "", "None")
        lrn_DataPort.X = mn_LaserOffsetX
        NoPermission(lrn_DataPort.X, lrn_DataPort.Y)
        lo_Pen.Dispose()
        Exit Sub
      End If

      '// Print all static text *********************************************************

      If PrArgs.IsDisplayed Or pb_PrintPage1 Then
        'Top Lines
        lfn_Font = SwitchFont(lfn_Font, New Font("Arial", 6.5, FontStyle.Bold))

        ' Every static position is mn_GlobalOffsetX/Y plus a fixed form coordinate, so moving the
        ' whole form means changing the offsets, not these numbers. Each time the size or style
        ' changes, SwitchFont receives the current font and a new one, and its return value
        ' replaces lfn_Font.
        lrn_DataPort.X = mn_GlobalOffsetX + 300
        lrn_DataPort.Y = mn_GlobalOffsetY + 0
        .DrawString("SOUTH CAROLINA EMPLOYMENT SECURITY COMMISSION", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)
        lrn_DataPort.X = mn_GlobalOffsetX + 340
        lrn_DataPort.Y = mn_GlobalOffsetY + 10
        .DrawString("P.O. BOX 7103       COLUMBIA, SC 29202", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        'Form Number
        lfn_Font = SwitchFont(lfn_Font, New Font("Arial", 7, FontStyle.Bold))

        lrn_DataPort.X = mn_GlobalOffsetX + 55
        lrn_DataPort.Y = mn_GlobalOffsetY + 13
        .DrawString("FORM UCE-120", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)
        lrn_DataPort.X = mn_GlobalOffsetX + 55
        lrn_DataPort.Y = mn_GlobalOffsetY + 23
        .DrawString("REV. 5/94", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        lfn_Font = SwitchFont(lfn_Font, New Font("Arial", 8.7, FontStyle.Bold))

        lrn_DataPort.X = mn_GlobalOffsetX + 235
        lrn_DataPort.Y = mn_GlobalOffsetY + 25
        .DrawString("EMPLOYER QUARTERLY CONTRIBUTION AND WAGE REPORTS", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        lfn_Font = SwitchFont(lfn_Font, New Font("Arial", 8.6, FontStyle.Bold))

        lrn_DataPort.X = mn_GlobalOffsetX + 162
        lrn_DataPort.Y = mn_GlobalOffsetY + 74
        ' Labels 1 to 3 share Y 74. Their values are drawn later at laser Y 99 and at X 60, 495
        ' and 695, each a little right of its label.
        .DrawString("1. EMPLOYER NAME", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        lrn_DataPort.X = mn_GlobalOffsetX + 460
        lrn_DataPort.Y = mn_GlobalOffsetY + 74
        .DrawString("2. ACCOUNT NUMBER", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        lrn_DataPort.X = mn_GlobalOffsetX + 655
        lrn_DataPort.Y = mn_GlobalOffsetY + 74
        .DrawString("3. QUARTER ENDING DATE", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        lfn_Font = SwitchFont(lfn_Font, New Font("Arial", 7.3, FontStyle.Bold))

        lrn_DataPort.X = mn_GlobalOffsetX + 478
        lrn_DataPort.Y = mn_GlobalOffsetY + 122
        ' The page-count label sits at Y 122 with its note at 131; the value from
        ' WageList/LastPage is drawn at Y 150, or at 153 in the Else branch.
        .DrawString("4. TOTAL NO. PAGES", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)
        lfn_Font = SwitchFont(lfn_Font, New Font("Arial", 5.2, FontStyle.Bold))
        lrn_DataPort.X = mn_GlobalOffsetX + 476
        lrn_DataPort.Y = mn_GlobalOffsetY + 131
        .DrawString("(Including Continuation Sheets)", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        lfn_Font = SwitchFont(lfn_Font, New Font("Arial", 7.8, FontStyle.Bold))

        lrn_DataPort.X = mn_GlobalOffsetX + 655
        lrn_DataPort.Y = mn_GlobalOffsetY + 124
        .DrawString("5. TOTAL NO. OF EMPLOYEES", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        lfn_Font = SwitchFont(lfn_Font, New Font("Arial", 7.4, FontStyle.Bold))

        lrn_DataPort.X = mn_GlobalOffsetX + 50
        lrn_DataPort.Y = mn_GlobalOffsetY + 185
        ' Column headings for items 6 to 8 sit at Y 185 to 190. The first employee row is drawn at
        ' laser Y 218 (221 in the Else branch), and rows follow every 33.3 units.
        .DrawString("6. EMPLOYEE'S SOCIAL SECURITY NUMBER", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        lfn_Font = SwitchFont(lfn_Font, New Font("Arial", 7.8, FontStyle.Bold))

        lrn_DataPort.X = mn_GlobalOffsetX + 367
        lrn_DataPort.Y = mn_GlobalOffsetY + 190
        .DrawString("7. NAME: FIRST, MIDDLE INITIAL, LAST", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        lrn_DataPort.X = mn_GlobalOffsetX + 693
        lrn_DataPort.Y = mn_GlobalOffsetY + 190
        .DrawString("8. TOTAL WAGES", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        lfn_Font = SwitchFont(lfn_Font, New Font("Arial", 7.8, FontStyle.Bold))

        lrn_DataPort.X = mn_GlobalOffsetX + 50
        ' The item 11 label sits at the left, at Y 599. Its value is right-aligned to X 420 at Y
        ' 620, while items 9 and 10 are right-aligned to X 790.
        lrn_DataPort.Y = mn_GlobalOffsetY + 599
        .DrawString("11. EXCESS WAGES PAID THIS QUARTER", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        lrn_DataPort.X = mn_GlobalOffsetX + 457
        lrn_DataPort.Y = mn_GlobalOffsetY + 587
        .DrawString("9. TOTAL WAGES THIS PAGE", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)
        lrn_DataPort.X = mn_GlobalOffsetX + 452
        lrn_DataPort.Y = mn_GlobalOffsetY + 619
        .DrawString("10. TOTAL WAGES THIS REPORT", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        lrn_DataPort.X = mn_GlobalOffsetX + 0
        lrn_DataPort.Y = mn_GlobalOffsetY + 660
        ' The dotted line spans 850 units across at Y 660 and divides the upper report from the
        ' lower section, which starts with the "Cut" mark and the second form number.
        .DrawLine(lo_Pen, lrn_DataPort.X, lrn_DataPort.Y, lrn_DataPort.X + 850, lrn_DataPort.Y)

        lfn_Font = SwitchFont(lfn_Font, New Font("Arial", 7, FontStyle.Bold))

        lrn_DataPort.X = mn_GlobalOffsetX + 400
        lrn_DataPort.Y = mn_GlobalOffsetY + 662
        .DrawString("Cut", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        lfn_Font = SwitchFont(lfn_Font, New Font("Arial", 6.5, FontStyle.Bold))

        lrn_DataPort.X = mn_GlobalOffsetX + 41
        lrn_DataPort.Y = mn_GlobalOffsetY + 672
        .DrawString("FORM UCE-101", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        lfn_Font = SwitchFont(lfn_Font, New Font("Arial", 6.5, FontStyle.Regular))

        lrn_DataPort.X = mn_GlobalOffsetX + 41
        lrn_DataPort.Y = mn_GlobalOffsetY + 682
        .DrawString("Name, Address", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        lfn_Font = SwitchFont(lfn_Font, New Font("Arial", 6.3, FontStyle.Regular))

        ' The lower section repeats the account number, quarter ending date and FEIN. Their values
        ' are drawn on one row at laser Y 706, just below these labels at 685.
        lrn_DataPort.X = mn_GlobalOffsetX + 368
        lrn_DataPort.Y = mn_GlobalOffsetY + 685
        .DrawString("SCESC ACCT. NO.", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        lrn_DataPort.X = mn_GlobalOffsetX + 490
        lrn_DataPort.Y = mn_GlobalOffsetY + 685
        .DrawString("QUARTER ENDING DATE", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        lrn_DataPort.X = mn_GlobalOffsetX + 657
        lrn_DataPort.Y = mn_GlobalOffsetY + 685
        .DrawString("CURRENT F.E.I.N.", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        'ATTACH CHECK text rotated
        lfn_Font = SwitchFont(lfn_Font, New Font("Arial", 14, FontStyle.Bold))
        ' Under RotateTransform(-90), a drawing point (x, y) lands on the page at (y, -x). The
        ' point (-offsetY-985, offsetX+20) therefore lands at (offsetX+20, offsetY+985), and the
        ' text runs upward from there along the left edge. RotateTransform multiplies onto the
        ' existing transform, so the result also depends on any transform already set on the
        ' Graphics.
        .RotateTransform(-90)
        lrn_DataPort.X = -mn_GlobalOffsetY - 985
        lrn_DataPort.Y = mn_GlobalOffsetX + 20
        .DrawString("ATTACH CHECK HERE", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)
        ' Rotating back by 90 must follow the rotated DrawString. Without it, every later string
        ' and line in this method would be drawn rotated.
        .RotateTransform(90)

        '// Item 1
        lfn_Font = SwitchFont(lfn_Font, New Font("Arial", 6.5, FontStyle.Regular))

        ' These are the labels of lower item 1. The monthly counts are drawn later, right-aligned
        ' to X 240, 290 and 340, so each number ends 40 units right of its MONTH label at 200, 250
        ' and 300.
        lrn_DataPort.X = mn_GlobalOffsetX + 43
        lrn_DataPort.Y = mn_GlobalOffsetY + 868
        .DrawString("1.", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)
        lrn_DataPort.X = mn_GlobalOffsetX + 53
        lrn_DataPort.Y = mn_GlobalOffsetY + 868
        .DrawString("Number of covered workers who", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)
        lrn_DataPort.X = mn_GlobalOffsetX + 53
        lrn_DataPort.Y = mn_GlobalOffsetY + 879
        .DrawString("worked during or received pay for", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)
        lrn_DataPort.X = mn_GlobalOffsetX + 53
        lrn_DataPort.Y = mn_GlobalOffsetY + 890
        .DrawString("the payroll period which includes", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)
        lrn_DataPort.X = mn_GlobalOffsetX + 53
        lrn_DataPort.Y = mn_GlobalOffsetY + 901
        .DrawString("the 12th of the month.", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)
        lrn_DataPort.X = mn_GlobalOffsetX + 200
        lrn_DataPort.Y = mn_GlobalOffsetY + 901
        .DrawString("MONTH 1", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)
        lrn_DataPort.X = mn_GlobalOffsetX + 250
        lrn_DataPort.Y = mn_GlobalOffsetY + 901
        .DrawString("MONTH 2", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)
        lrn_DataPort.X = mn_GlobalOffsetX + 300
        lrn_DataPort.Y = mn_GlobalOffsetY + 901
        .DrawString("MONTH 3", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        lfn_Font = SwitchFont(lfn_Font, New Font("Arial", 6.3, FontStyle.Regular))

        lrn_DataPort.X = mn_GlobalOffsetX + 40
        lrn_DataPort.Y = mn_GlobalOffsetY + 947
        ' The signature line is 305 units long, from X 40 to 345. SIGNATURE and DATE are drawn
        ' just under it at each end.
        .DrawLine(BorderPen, lrn_DataPort.X, lrn_DataPort.Y, lrn_DataPort.X + 305, lrn_DataPort.Y)
        lrn_DataPort.X = mn_GlobalOffsetX + 43
        lrn_DataPort.Y = mn_GlobalOffsetY + 948
        .DrawString("SIGNATURE", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)
        lrn_DataPort.X = mn_GlobalOffsetX + 278
        lrn_DataPort.Y = mn_GlobalOffsetY + 948
        .DrawString("DATE", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        lfn_Font = SwitchFont(lfn_Font, New Font("Arial", 6.1, FontStyle.Regular))

        lrn_DataPort.X = mn_GlobalOffsetX + 43
        lrn_DataPort.Y = mn_GlobalOffsetY + 971
        .DrawString("PREPARER'S TELEPHONE NUMBER", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        lrn_DataPort.X = mn_GlobalOffsetX + 195
        lrn_DataPort.Y = mn_GlobalOffsetY + 980
        ' The telephone line runs from X 195 to 345. The preparer's number is drawn above it at
        ' laser X 200, Y 962 (957 in the Else branch).
        .DrawLine(BorderPen, lrn_DataPort.X, lrn_DataPort.Y, lrn_DataPort.X + 150, lrn_DataPort.Y)

        lrn_DataPort.X = mn_GlobalOffsetX + 43
        lrn_DataPort.Y = mn_GlobalOffsetY + 988
        .DrawString("EMPLOYER'S CERTIFICATION: I CERTIFYTHAT THE INFORMATION CON-", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)
        lrn_DataPort.X = mn_GlobalOffsetX + 43
        lrn_DataPort.Y = mn_GlobalOffsetY + 998
        .DrawString("TAINED IN THIS REPORT AND ANY SUBSEQUENT PAGES ATTACHED IS", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)
        lrn_DataPort.X = mn_GlobalOffsetX + 43
        lrn_DataPort.Y = mn_GlobalOffsetY + 1008
        .DrawString("TRUE AND CORRECT AND NO PART OF THE TAX WAS OR IS TO BE", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)
        lrn_DataPort.X = mn_GlobalOffsetX + 43
        lrn_DataPort.Y = mn_GlobalOffsetY + 1018
        .DrawString("DEDUCTED FROM THE EMPLOYEE'S WAGES.", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        lfn_Font = SwitchFont(lfn_Font, New Font("Arial", 6.1, FontStyle.Regular))

        ' Lower items use three columns: number at X 355, letter at 365 and text at 375. The
        ' matching amounts are placed later through PrintLPad at X 828, with Y values within a few
        ' units of these labels.
        lrn_DataPort.X = mn_GlobalOffsetX + 355
        lrn_DataPort.Y = mn_GlobalOffsetY + 739
        .DrawString("2.", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)
        lrn_DataPort.X = mn_GlobalOffsetX + 365
        lrn_DataPort.Y = mn_GlobalOffsetY + 739
        .DrawString("A.", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)
        lrn_DataPort.X = mn_GlobalOffsetX + 375
        lrn_DataPort.Y = mn_GlobalOffsetY + 739
        .DrawString("TOTAL WAGES PAID THIS QUARTER", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)
        lrn_DataPort.X = mn_GlobalOffsetX + 365
        lrn_DataPort.Y = mn_GlobalOffsetY + 767
        .DrawString("B.", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)
        lrn_DataPort.X = mn_GlobalOffsetX + 375
        lrn_DataPort.Y = mn_GlobalOffsetY + 767
        .DrawString("LESS: EXCESS OVER $7,000", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)
        lrn_DataPort.X = mn_GlobalOffsetX + 375
        lrn_DataPort.Y = mn_GlobalOffsetY + 777
        .DrawString("(SEE ITEM 2B ON INSTRUCTIONS)", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)
        lrn_DataPort.X = mn_GlobalOffsetX + 365
        lrn_DataPort.Y = mn_GlobalOffsetY + 800
        .DrawString("C.", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)
        lrn_DataPort.X = mn_GlobalOffsetX + 375
        lrn_DataPort.Y = mn_GlobalOffsetY + 800
        .DrawString("NET TAXABLE WAGES", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)
        lrn_DataPort.X = mn_GlobalOffsetX + 375
        lrn_DataPort.Y = mn_GlobalOffsetY + 810
        .DrawString("(ITEM 2A MINUS 2B)", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        lrn_DataPort.X = mn_GlobalOffsetX + 355
        lrn_DataPort.Y = mn_GlobalOffsetY + 833
        .DrawString("3.", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)
        lrn_DataPort.X = mn_GlobalOffsetX + 365
        lrn_DataPort.Y = mn_GlobalOffsetY + 833
        .DrawString("A.", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)
        lrn_DataPort.X = mn_GlobalOffsetX + 375
        lrn_DataPort.Y = mn_GlobalOffsetY + 833
        .DrawString("TOTAL CONTRIBUTIONS DUE", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)
        lrn_DataPort.X = mn_GlobalOffsetX + 375
        lrn_DataPort.Y = mn_GlobalOffsetY + 843
        ' This label is completed by the contribution rate drawn in the data layer at X 450, Y
        ' 843. The assessment label below pairs with the rate at Y 876.
        .DrawString("ITEM 2C TIMES-", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)
        lrn_DataPort.X = mn_GlobalOffsetX + 365
        lrn_DataPort.Y = mn_GlobalOffsetY + 866
        .DrawString("B.", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)
        lrn_DataPort.X = mn_GlobalOffsetX + 375
        lrn_DataPort.Y = mn_GlobalOffsetY + 866
        .DrawString("CONTINGENCY ASSESSMENT DUE", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)
        lrn_DataPort.X = mn_GlobalOffsetX + 375
        lrn_DataPort.Y = mn_GlobalOffsetY + 876
        .DrawString("ITEM 2C TIMES-", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        lrn_DataPort.X = mn_GlobalOffsetX + 355
        lrn_DataPort.Y = mn_GlobalOffsetY + 905
        .DrawString("4.", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)
        lrn_DataPort.X = mn_GlobalOffsetX + 365
        lrn_DataPort.Y = mn_GlobalOffsetY + 905
        .DrawString("INTEREST DUE", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        lrn_DataPort.X = mn_GlobalOffsetX + 355
        lrn_DataPort.Y = mn_GlobalOffsetY + 938
        .DrawString("5.", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)
        lrn_DataPort.X = mn_GlobalOffsetX + 365
        lrn_DataPort.Y = mn_GlobalOffsetY + 938
        .DrawString("PENALTY DUE", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        lrn_DataPort.X = mn_GlobalOffsetX + 355
        lrn_DataPort.Y = mn_GlobalOffsetY + 967
        .DrawString("6.", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)
        lrn_DataPort.X = mn_GlobalOffsetX + 365
        lrn_DataPort.Y = mn_GlobalOffsetY + 967
        .DrawString("LESS OUTSTANDING CREDIT OF", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)
        lrn_DataPort.X = mn_GlobalOffsetX + 365
        lrn_DataPort.Y = mn_GlobalOffsetY + 977
        .DrawString("$", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        lrn_DataPort.X = mn_GlobalOffsetX + 355
        lrn_DataPort.Y = mn_GlobalOffsetY + 1000
        .DrawString("7.", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)
        lrn_DataPort.X = mn_GlobalOffsetX + 365
        lrn_DataPort.Y = mn_GlobalOffsetY + 1000
        .DrawString("TOTAL AMOUNT DUE THIS QUARTER", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)
        lrn_DataPort.X = mn_GlobalOffsetX + 365
        lrn_DataPort.Y = mn_GlobalOffsetY + 1010
        .DrawString("MAKE REMITTANCE PAYABLE TO: SCESC", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

      End If

      'print the report data
      If PrArgs.IsDisplayed Or pb_PrintPage2 Then
        ' Data positions start from mn_LaserOffsetX/Y. The company name is upper-cased, then cut
        ' down by PrintStringFitToWidth to what fits in 380 units of BodyFont.
        lrn_DataPort.X = mn_LaserOffsetX + 60
        lrn_DataPort.Y = mn_LaserOffsetY + 99
        ls_ReportContent = PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
        ls_ReportContent = PrintStringFitToWidth(ls_ReportContent.ToUpper, 380, BodyFont)
        .DrawString(ls_ReportContent, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        'item 2
        ls_AccountNumber = PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText.Replace("-", "")
        ' After dashes and spaces are removed, the account is cut to six characters, then cleared
        ' if IsNumeric rejects it. For example, "12-345 678" becomes "12345678", then "123456". An
        ' empty result still flows into the barcode, the stub and the scan line, which then carry
        ' no account digits.
        ls_AccountNumber = ls_AccountNumber.Replace(" ", "")
        If ls_AccountNumber.Length > 6 Then ls_AccountNumber = ls_AccountNumber.Substring(0, 6)
        If IsNumeric(ls_AccountNumber) = False Then ls_AccountNumber = ""
        lrn_DataPort.X = mn_LaserOffsetX + 495
        lrn_DataPort.Y = mn_LaserOffsetY + 99
        .DrawString(ls_AccountNumber, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        'item 3
        ld_Date = CType(PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText, Date)
        ' Converting the DateEnd text with CType throws an InvalidCastException when the text is
        ' not a date. ld_Date is reused for the barcode and the stub before it is overwritten by
        ' EstablishDate.
        ls_ReportContent = Format(ld_Date, ps_DateFormat)

        lrn_DataPort.X = mn_LaserOffsetX + 695
        lrn_DataPort.Y = mn_LaserOffsetY + 99
        .DrawString(ls_ReportContent, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)
        ' This position is not used for text but kept for the barcode. Nothing before DrawOnCanvas
        ' changes lrn_DataPort, so the barcode's top-left is laser offset plus (48, 130).
        lrn_DataPort.X = mn_LaserOffsetX + 48
        lrn_DataPort.Y = mn_LaserOffsetY + 130

        '//Print barcodes *********************************************************
        ls_FullPath = ""

        'Company State Account UI ACCOUNT Number
        ls_ReportContent = ls_AccountNumber
        ' The barcode digits are built in order: the account (six digits or none), the six MMddyy
        ' digits of DateEnd, the fixed "120" and one check digit. With a six-digit account that
        ' makes 6+6+3+1 = 16 digits; with an empty account, 10. Interleaved 2 of 5 encodes digits
        ' in pairs.
        ls_FullPath += ls_ReportContent

        'Date End  "MMddyy"
        ls_FullPath += Format(ld_Date, "MMddyy")

        'Code for this form
        ls_FullPath += "120"

        ' The check digit covers everything appended so far. For example, over the six digits
        ' "123456" psm_GenerateVerification returns "2"; here it runs over all 15 digits.
        ls_FullPath += psm_GenerateVerification(ls_FullPath)

        ' The license owner and key are set on the control class before the instance is created.
        ' The key comes from gps_License.
        BarcodeProfessional.LicenseOwner = "Sample Licensee-Developer"
        BarcodeProfessional.LicenseKey = gps_License
        Dim myBC As New BarcodeProfessional
        ' With empty Text and DisplayCode False, only bars are drawn and no readable digits. With
        ' AddChecksum False, the only check digit in the symbol is the one appended from
        ' psm_GenerateVerification.
        myBC.Text = ""     'Do not print text
        myBC.Code = ls_FullPath
        myBC.Symbology = Symbology.Int2Of5 ' Interleaved 2 of 5 (digits only)
        myBC.DisplayCode = False
        myBC.BarHeight = 18
        myBC.AddChecksum = False

        myBC.AutoSize = True
        ' The barcode is drawn straight onto the page Graphics at the stored point with a 1.4
        ' scale factor. The control is disposed right after, since it serves only this one
        ' drawing.
        myBC.DrawOnCanvas(PrArgs.Graphics, New PointF(lrn_DataPort.X, lrn_DataPort.Y), 1.4F)
        myBC.Dispose()

        'Company address block
        lrn_DataPort.X = mn_LaserOffsetX + 53
        ' The stub's name line is at Y 705, cut to 300 units. Address line i follows at 705 +
        ' mn_FontSize_Standard × (i + 1); with a font size of 10, lines fall at 715, 725 and so
        ' on. If Lines is empty, GetUpperBound(0) is -1 and the loop body never runs.
        lrn_DataPort.Y = mn_LaserOffsetY + 705
        ls_ReportContent = PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
        ls_ReportContent = PrintStringFitToWidth(ls_ReportContent.ToUpper, 300, BodyFont)
        .DrawString(ls_ReportContent, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        Dim lo_Address As New cPrAddress(PrArgs.RpXML.SelectSingleNode("//Company"))
        For li_Pos = 0 To lo_Address.Lines.GetUpperBound(0)
          ls_ReportContent = PrintStringFitToWidth(lo_Address.Lines(li_Pos).ToUpper, 300, BodyFont)
          lrn_DataPort.X = mn_LaserOffsetX + 53
          lrn_DataPort.Y = mn_LaserOffsetY + 705 + (mn_FontSize_Standard * (li_Pos + 1))
          .DrawString(ls_ReportContent, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)
        Next

        'account number, quarter ending date and FEIN of the lower section
        lrn_DataPort.X = mn_LaserOffsetX + 370
        ' The account printed here is the same cleaned six-character value used in the header and
        ' barcode, not a second read of the XML.
        lrn_DataPort.Y = mn_LaserOffsetY + 706
        .DrawString(ls_AccountNumber, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        ls_ReportContent = Format(ld_Date, ps_DateFormat)
        lrn_DataPort.X = mn_LaserOffsetX + 500
        lrn_DataPort.Y = mn_LaserOffsetY + 706
        .DrawString(ls_ReportContent, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        ' The FEIN is printed exactly as stored, with no reformatting or length check.
        ls_ReportContent = PrArgs.RpXML.SelectSingleNode("//Company/FEIN").InnerText
        lrn_DataPort.X = mn_LaserOffsetX + 650
        lrn_DataPort.Y = mn_LaserOffsetY + 706
        .DrawString(ls_ReportContent, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        '3A - UI Contribution Rate
        ll_Value = CType(PrArgs.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText, Decimal)
        ' Rates are stored as percentages and shown as fractions. UI_Rate 2.15 becomes 0.0215, and
        ' "#0.00###" prints "0.0215"; 5.4 prints "0.054". At least two and at most five decimals
        ' appear.
        ls_ReportContent = Format(ll_Value / 100, "#0.00###")
        lrn_DataPort.X = mn_LaserOffsetX + 450
        lrn_DataPort.Y = mn_LaserOffsetY + 843
        .DrawString(ls_ReportContent, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        ll_Value = CType(PrArgs.RpXML.SelectSingleNode("//UIData/UI_CARate").InnerText, Decimal)
        ls_ReportContent = Format(ll_Value / 100, "#0.00###")
        lrn_DataPort.X = mn_LaserOffsetX + 450
        lrn_DataPort.Y = mn_LaserOffsetY + 876
        .DrawString(ls_ReportContent, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        '5 - penalty
        ls_ReportContent = PrArgs.RpXML.SelectSingleNode("//UIData/UI_Penalty").InnerText.Replace(".", "")
        ' The decimal point is stripped before printing, so "12.50" is passed as "1250". X 828 and
        ' the width 25 go to the inherited PrintLPad with the font and brush; every amount in
        ' items 2A to 7 uses the same call shape.
        lrn_DataPort.X = mn_LaserOffsetX + 828
        lrn_DataPort.Y = mn_LaserOffsetY + 937
        PrintLPad(BodyFont, mo_PrintBrushBlack, ls_ReportContent, lrn_DataPort.X, lrn_DataPort.Y, 25)

        ' The scan line starts with a leading "1" group. The following groups are the account, its
        ' check digit, year+quarter, rate digits, assessment digit, establish MMyy and comparison
        ' year+quarter, with single spaces between groups and a final check digit over the whole
        ' line.
        ls_FullPath = "1 "

        'Company State Account UI ACCOUNT Number  ******************************************
        ls_ReportContent = ls_AccountNumber
        If ls_ReportContent.Length > 6 Then ls_ReportContent = ls_ReportContent.Substring(0, 6)
        ' The next group is a check digit over the account alone. For "123456", the weights 2, 4,
        ' 8, 16, 32 and 64 give 2+8+24+64+160+384 = 642, so the group is "2".
        ls_FullPath += ls_ReportContent + " "

        'Checksum
        ls_FullPath += psm_GenerateVerification(ls_ReportContent) + " "

        'Yr qtr
        ls_ReportContent = PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText.Substring(2, 2)
        ' Substring(2, 2) takes the third and fourth characters of Year, so a four-character year
        ' keeps its last two digits. A Year shorter than four characters throws an
        ' ArgumentOutOfRangeException. The Quarter text is appended exactly as stored.
        ls_ReportContent += PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
        ls_FullPath += ls_ReportContent + " "

        'UI_Rate Contribution Rate X.XXX
        ll_Value = CType(PrArgs.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText, Decimal)
        ' For UI_Rate 2.15, the value 0.0215 formatted with ".0000" gives ".0215", with no leading
        ' zero because there is no digit placeholder before the point. Substring(1, 4) then keeps
        ' "0215". Format rounds to four decimals first.
        ls_ReportContent = Format(ll_Value / 100, ".0000").Substring(1, 4)
        ls_FullPath += ls_ReportContent + " "

        'Assessment Rate Digit
        ll_Value = CType(PrArgs.RpXML.SelectSingleNode("//UIData/UI_CARate").InnerText, Decimal)
        ' Only the fourth decimal of the assessment rate is kept. UI_CARate 0.06 gives 0.0006,
        ' which formats as ".0006", and Substring(4, 1) yields "6".
        ls_ReportContent = Format(ll_Value / 100, ".0000").Substring(4, 1)
        ls_FullPath += ls_ReportContent + " "

        'MMYY establish date
        ld_Date = CType(PrArgs.RpXML.SelectSingleNode("//AdditionalData/EstablishDate").InnerText, Date)
        ' EstablishDate replaces DateEnd in ld_Date. DateEnd is not needed again, because the
        ' stub's date was already drawn.
        ls_ReportContent = Format(ld_Date, "MMyy")
        ls_FullPath += ls_ReportContent + " "

        'comparison date
        ld_Date = CType(PrArgs.RpXML.SelectSingleNode("//AdditionalData/AccomplishDate").InnerText, Date)
        ' The two-digit year is followed by GetQtr's result plus one, written with CStr.
        ' This group is therefore three or four characters long, depending on that value.
        ls_ReportContent = Format(ld_Date, "yy") + CStr(GetQtr(ld_Date) + 1)
        ls_FullPath += ls_ReportContent

        ' The final check runs over the whole line built so far. psm_GenerateVerification strips
        ' the spaces first, and the leading "1" counts as the first weighted digit, with weight 2.
        ls_FullPath += " " + psm_GenerateVerification(ls_FullPath)

        ' The previous font is disposed directly rather than through SwitchFont, and replaced by a
        ' 10-point font from PrArgs.FontFamily_OCRA. That font stays in lfn_Font until the final
        ' Dispose after End With.
        If lfn_Font IsNot Nothing Then lfn_Font.Dispose()
        lfn_Font = New Font(PrArgs.FontFamily_OCRA, 10, FontStyle.Regular)
        lrn_DataPort.X = mn_LaserOffsetX + 180
        lrn_DataPort.Y = mn_LaserOffsetY + 1040
        .DrawString(ls_FullPath, lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        'END BARCODES  ************************************************************

        '// Print Wagelist *********************************************************

        'item 4
        ls_ReportContent = PrArgs.RpXML.SelectSingleNode("//WageList/LastPage").InnerText.ToUpper
        ' Items 4 and 5 are printed as stored, upper-cased, without counting pages or employees
        ' here.
        lrn_DataPort.X = mn_LaserOffsetX + 515
        lrn_DataPort.Y = mn_LaserOffsetY + 150
        .DrawString(ls_ReportContent, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        'item 5
        ls_ReportContent = PrArgs.RpXML.SelectSingleNode("//WageList/Employees").InnerText.ToUpper
        lrn_DataPort.X = mn_LaserOffsetX + 710
        lrn_DataPort.Y = mn_LaserOffsetY + 150
        .DrawString(ls_ReportContent, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        'items 6-8
        Dim li_RowCount As Integer
        Dim xn_Emp As XmlNode

        li_RowCount = 0
        For Each xn_Emp In PrArgs.RpXML.SelectNodes("//Page[@Number=1]/Employee")    'The other pages will be printed anyway at the end of this master page
          ' Row Y is 218 + row × 33.3; the fourth row (row 3) lands at 317.9. The loop has no row
          ' limit, so the XML's Page 1 content decides how many rows are drawn.
          lrn_DataPort.Y = mn_LaserOffsetY + 218 + (li_RowCount * 33.3F)

          'Item 6
          ls_ReportContent = xn_Emp.SelectSingleNode("SSAN").InnerText
          ' Dashes in the SSN become spaces, so the three groups print with gaps of the same
          ' width.
          ls_ReportContent = ls_ReportContent.Replace("-", " ")
          lrn_DataPort.X = mn_LaserOffsetX + 90
          .DrawString(ls_ReportContent, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

          'Item 7
          ls_ReportContent = xn_Emp.SelectSingleNode("MiddleName").InnerText.ToUpper
          ' Only the first letter of the middle name is kept. With an empty middle name, first and
          ' last name are separated by two spaces.
          If ls_ReportContent.Length > 0 Then ls_ReportContent = ls_ReportContent.Substring(0, 1) Else ls_ReportContent = ""
          ls_ReportContent = xn_Emp.SelectSingleNode("FirstName").InnerText.ToUpper + " " + ls_ReportContent
          ls_ReportContent = ls_ReportContent + " " + xn_Emp.SelectSingleNode("LastName").InnerText.ToUpper
          lrn_DataPort.X = mn_LaserOffsetX + 310
          .DrawString(ls_ReportContent, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

          'Item 8
          ls_ReportContent = xn_Emp.SelectSingleNode("UIWages").InnerText
          ' The amount is right-aligned to X 790: X is 790 minus the measured width. A string 45
          ' units wide therefore starts at 745 and ends at 790.
          lrn_DataPort.X = mn_LaserOffsetX + 790 - .MeasureString(ls_ReportContent, BodyFont).Width
          .DrawString(ls_ReportContent, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

          li_RowCount += 1
        Next

        'item 11
        ls_ReportContent = PrArgs.RpXML.SelectSingleNode("//UIData/UI_ExcessWages").InnerText.ToUpper
        lrn_DataPort.X = mn_LaserOffsetX + 420 - .MeasureString(ls_ReportContent, BodyFont).Width
        lrn_DataPort.Y = mn_LaserOffsetY + 620
        .DrawString(ls_ReportContent, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        'item 9
        ls_ReportContent = PrArgs.RpXML.SelectSingleNode("//Page[@Number=1]/UIWages").InnerText.ToUpper
        ' Item 9 is the subtotal stored on Page 1. Item 10 below comes from WageList, which holds
        ' the total across the whole report.
        lrn_DataPort.X = mn_LaserOffsetX + 790 - .MeasureString(ls_ReportContent, BodyFont).Width
        lrn_DataPort.Y = mn_LaserOffsetY + 585
        .DrawString(ls_ReportContent, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        'item 10
        ls_ReportContent = PrArgs.RpXML.SelectSingleNode("//WageList/UIWages").InnerText.ToUpper
        lrn_DataPort.X = mn_LaserOffsetX + 790 - .MeasureString(ls_ReportContent, BodyFont).Width
        lrn_DataPort.Y = mn_LaserOffsetY + 618
        .DrawString(ls_ReportContent, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        'lower item 1 - covered workers per month
        lrn_DataPort.Y = mn_LaserOffsetY + 875
        ' All three monthly counts share one Y. Each is right-aligned to its own column edge at
        ' 240, 290 and 340.
        ls_ReportContent = PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText
        lrn_DataPort.X = mn_LaserOffsetX + 240 - .MeasureString(ls_ReportContent, BodyFont).Width
        .DrawString(ls_ReportContent, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        ls_ReportContent = PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText
        lrn_DataPort.X = mn_LaserOffsetX + 290 - .MeasureString(ls_ReportContent, BodyFont).Width
        .DrawString(ls_ReportContent, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        ls_ReportContent = PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText
        lrn_DataPort.X = mn_LaserOffsetX + 340 - .MeasureString(ls_ReportContent, BodyFont).Width
        .DrawString(ls_ReportContent, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        'item Preparer telephone number
        ls_ReportContent = PrArgs.RpXML.SelectSingleNode("//Preparer/Telephone").InnerText
        ' The telephone number is printed as stored, left-aligned just above the line drawn at X
        ' 195.
        lrn_DataPort.X = mn_LaserOffsetX + 200
        lrn_DataPort.Y = mn_LaserOffsetY + 962
        .DrawString(ls_ReportContent, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        'add amounts
        'item 2A
        ls_ReportContent = PrArgs.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText.Replace(".", "")
        ' Amounts 2A to 7 all go through PrintLPad at X 828 with the point removed. Their Y values
        ' step by 33 (739, 772, 805, 838, 871, 904), then jump to 970 and 1001, leaving 937 for
        ' the penalty drawn earlier.
        lrn_DataPort.X = mn_LaserOffsetX + 828
        lrn_DataPort.Y = mn_LaserOffsetY + 739
        PrintLPad(BodyFont, mo_PrintBrushBlack, ls_ReportContent, lrn_DataPort.X, lrn_DataPort.Y, 25)

        'item 2B
        ls_ReportContent = PrArgs.RpXML.SelectSingleNode("//UIData/UI_ExcessWages").InnerText.Replace(".", "")
        lrn_DataPort.X = mn_LaserOffsetX + 828
        lrn_DataPort.Y = mn_LaserOffsetY + 772
        PrintLPad(BodyFont, mo_PrintBrushBlack, ls_ReportContent, lrn_DataPort.X, lrn_DataPort.Y, 25)

        'item 2C
        ls_ReportContent = PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText.Replace(".", "")
        lrn_DataPort.X = mn_LaserOffsetX + 828
        lrn_DataPort.Y = mn_LaserOffsetY + 805
        PrintLPad(BodyFont, mo_PrintBrushBlack, ls_ReportContent, lrn_DataPort.X, lrn_DataPort.Y, 25)

        'item 3A
        ls_ReportContent = PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText.Replace(".", "")
        lrn_DataPort.X = mn_LaserOffsetX + 828
        lrn_DataPort.Y = mn_LaserOffsetY + 838
        PrintLPad(BodyFont, mo_PrintBrushBlack, ls_ReportContent, lrn_DataPort.X, lrn_DataPort.Y, 25)

        'item 3B
        ls_ReportContent = PrArgs.RpXML.SelectSingleNode("//UIData/UI_CATaxDue").InnerText.Replace(".", "")
        lrn_DataPort.X = mn_LaserOffsetX + 828
        lrn_DataPort.Y = mn_LaserOffsetY + 871
        PrintLPad(BodyFont, mo_PrintBrushBlack, ls_ReportContent, lrn_DataPort.X, lrn_DataPort.Y, 25)

        'item 4
        ls_ReportContent = PrArgs.RpXML.SelectSingleNode("//UIData/UI_Interest").InnerText.Replace(".", "")
        lrn_DataPort.X = mn_LaserOffsetX + 828
        lrn_DataPort.Y = mn_LaserOffsetY + 904
        PrintLPad(BodyFont, mo_PrintBrushBlack, ls_ReportContent, lrn_DataPort.X, lrn_DataPort.Y, 25)

        'item 6
        ls_ReportContent = PrArgs.RpXML.SelectSingleNode("//UIData/UI_Credit").InnerText.Replace(".", "")
        lrn_DataPort.X = mn_LaserOffsetX + 828
        lrn_DataPort.Y = mn_LaserOffsetY + 970
        PrintLPad(BodyFont, mo_PrintBrushBlack, ls_ReportContent, lrn_DataPort.X, lrn_DataPort.Y, 25)

        'item 7
        ls_ReportContent = PrArgs.RpXML.SelectSingleNode("//UIData/UI_TotalDue").InnerText.Replace(".", "")
        lrn_DataPort.X = mn_LaserOffsetX + 828
        lrn_DataPort.Y = mn_LaserOffsetY + 1001
        PrintLPad(BodyFont, mo_PrintBrushBlack, ls_ReportContent, lrn_DataPort.X, lrn_DataPort.Y, 25)
      Else
        '// Print Wagelist only *********************************************************

        'item 4
        ls_ReportContent = PrArgs.RpXML.SelectSingleNode("//WageList/LastPage").InnerText.ToUpper
        ' This branch is reached when neither IsDisplayed nor pb_PrintPage2 holds: OutputType 3,
        ' or an unrecognised type, on paper. It prints the wage list and amounts without header
        ' values, barcode, stub or scan line. Most Y positions differ from the full branch by 3 to
        ' 6 units, some up (153 against 150) and some down (733 against 739), so a layout change
        ' must be made in both branches.
        lrn_DataPort.X = mn_LaserOffsetX + 515
        lrn_DataPort.Y = mn_LaserOffsetY + 153
        .DrawString(ls_ReportContent, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        'item 5
        ls_ReportContent = PrArgs.RpXML.SelectSingleNode("//WageList/Employees").InnerText.ToUpper
        lrn_DataPort.X = mn_LaserOffsetX + 710
        lrn_DataPort.Y = mn_LaserOffsetY + 153
        .DrawString(ls_ReportContent, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        'items 6-8
        Dim li_RowCount As Integer
        Dim xn_Emp As XmlNode

        li_RowCount = 0
        ' As in the full branch, only Page 1's employees are listed, whatever PrArgs.Page is.
        For Each xn_Emp In PrArgs.RpXML.SelectNodes("//Page[@Number=1]/Employee")
          lrn_DataPort.Y = mn_LaserOffsetY + 221 + (li_RowCount * 33.3F)

          'Item 6
          ls_ReportContent = xn_Emp.SelectSingleNode("SSAN").InnerText
          ls_ReportContent = ls_ReportContent.Replace("-", " ")
          lrn_DataPort.X = mn_LaserOffsetX + 90
          .DrawString(ls_ReportContent, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

          'Item 7
          ls_ReportContent = xn_Emp.SelectSingleNode("MiddleName").InnerText.ToUpper
          ' With no Else, an empty middle name simply stays empty, giving the same two-space
          ' result as the full branch.
          If ls_ReportContent.Length > 0 Then ls_ReportContent = ls_ReportContent.Substring(0, 1)
          ls_ReportContent = xn_Emp.SelectSingleNode("FirstName").InnerText.ToUpper + " " + ls_ReportContent
          ls_ReportContent = ls_ReportContent + " " + xn_Emp.SelectSingleNode("LastName").InnerText.ToUpper
          lrn_DataPort.X = mn_LaserOffsetX + 310
          .DrawString(ls_ReportContent, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

          'Item 8
          ls_ReportContent = xn_Emp.SelectSingleNode("UIWages").InnerText
          lrn_DataPort.X = mn_LaserOffsetX + 790 - .MeasureString(ls_ReportContent, BodyFont).Width
          .DrawString(ls_ReportContent, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

          li_RowCount += 1
        Next

        'item 11
        ls_ReportContent = PrArgs.RpXML.SelectSingleNode("//UIData/UI_ExcessWages").InnerText.ToUpper
        ' Item 11 here sits at Y 625, 5 units lower than in the full branch. The right edge stays
        ' at X 420.
        lrn_DataPort.X = mn_LaserOffsetX + 420 - .MeasureString(ls_ReportContent, BodyFont).Width
        lrn_DataPort.Y = mn_LaserOffsetY + 625
        .DrawString(ls_ReportContent, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        'item 9
        ls_ReportContent = PrArgs.RpXML.SelectSingleNode("//Page[@Number=1]/UIWages").InnerText.ToUpper
        lrn_DataPort.X = mn_LaserOffsetX + 790 - .MeasureString(ls_ReportContent, BodyFont).Width
        lrn_DataPort.Y = mn_LaserOffsetY + 590
        .DrawString(ls_ReportContent, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        'item 10
        ls_ReportContent = PrArgs.RpXML.SelectSingleNode("//WageList/UIWages").InnerText.ToUpper
        lrn_DataPort.X = mn_LaserOffsetX + 790 - .MeasureString(ls_ReportContent, BodyFont).Width
        lrn_DataPort.Y = mn_LaserOffsetY + 623
        .DrawString(ls_ReportContent, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        'lower item 1 - covered workers per month
        lrn_DataPort.Y = mn_LaserOffsetY + 869
        ' Unlike most positions in this branch, the monthly counts move up, to 869 rather than
        ' 875.
        ls_ReportContent = PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText
        lrn_DataPort.X = mn_LaserOffsetX + 240 - .MeasureString(ls_ReportContent, BodyFont).Width
        .DrawString(ls_ReportContent, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        ls_ReportContent = PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText
        lrn_DataPort.X = mn_LaserOffsetX + 290 - .MeasureString(ls_ReportContent, BodyFont).Width
        .DrawString(ls_ReportContent, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        ls_ReportContent = PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText
        lrn_DataPort.X = mn_LaserOffsetX + 340 - .MeasureString(ls_ReportContent, BodyFont).Width
        .DrawString(ls_ReportContent, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        'item Preparer telephone number
        ls_ReportContent = PrArgs.RpXML.SelectSingleNode("//Preparer/Telephone").InnerText
        lrn_DataPort.X = mn_LaserOffsetX + 200
        lrn_DataPort.Y = mn_LaserOffsetY + 957
        .DrawString(ls_ReportContent, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        'add amounts
        'item 2A
        ls_ReportContent = PrArgs.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText.Replace(".", "")
        lrn_DataPort.X = mn_LaserOffsetX + 828
        lrn_DataPort.Y = mn_LaserOffsetY + 733
        PrintLPad(BodyFont, mo_PrintBrushBlack, ls_ReportContent, lrn_DataPort.X, lrn_DataPort.Y, 25)

        'item 2B
        ls_ReportContent = PrArgs.RpXML.SelectSingleNode("//UIData/UI_ExcessWages").InnerText.Replace(".", "")
        lrn_DataPort.X = mn_LaserOffsetX + 828
        lrn_DataPort.Y = mn_LaserOffsetY + 766
        PrintLPad(BodyFont, mo_PrintBrushBlack, ls_ReportContent, lrn_DataPort.X, lrn_DataPort.Y, 25)

        'item 2C
        ls_ReportContent = PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText.Replace(".", "")
        lrn_DataPort.X = mn_LaserOffsetX + 828
        lrn_DataPort.Y = mn_LaserOffsetY + 799
        PrintLPad(BodyFont, mo_PrintBrushBlack, ls_ReportContent, lrn_DataPort.X, lrn_DataPort.Y, 25)

        'item 3A
        ls_ReportContent = PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText.Replace(".", "")
        lrn_DataPort.X = mn_LaserOffsetX + 828
        lrn_DataPort.Y = mn_LaserOffsetY + 832
        PrintLPad(BodyFont, mo_PrintBrushBlack, ls_ReportContent, lrn_DataPort.X, lrn_DataPort.Y, 25)

        'item 3B
        ls_ReportContent = PrArgs.RpXML.SelectSingleNode("//UIData/UI_CATaxDue").InnerText.Replace(".", "")
        lrn_DataPort.X = mn_LaserOffsetX + 828
        lrn_DataPort.Y = mn_LaserOffsetY + 865
        PrintLPad(BodyFont, mo_PrintBrushBlack, ls_ReportContent, lrn_DataPort.X, lrn_DataPort.Y, 25)

        'item 4
        ls_ReportContent = PrArgs.RpXML.SelectSingleNode("//UIData/UI_Interest").InnerText.Replace(".", "")
        lrn_DataPort.X = mn_LaserOffsetX + 828
        lrn_DataPort.Y = mn_LaserOffsetY + 898
        PrintLPad(BodyFont, mo_PrintBrushBlack, ls_ReportContent, lrn_DataPort.X, lrn_DataPort.Y, 25)

        'item 6
        ls_ReportContent = PrArgs.RpXML.SelectSingleNode("//UIData/UI_Credit").InnerText.Replace(".", "")
        lrn_DataPort.X = mn_LaserOffsetX + 828
        lrn_DataPort.Y = mn_LaserOffsetY + 964
        PrintLPad(BodyFont, mo_PrintBrushBlack, ls_ReportContent, lrn_DataPort.X, lrn_DataPort.Y, 25)

        'item 7
        ls_ReportContent = PrArgs.RpXML.SelectSingleNode("//UIData/UI_TotalDue").InnerText.Replace(".", "")
        lrn_DataPort.X = mn_LaserOffsetX + 828
        lrn_DataPort.Y = mn_LaserOffsetY + 995
        PrintLPad(BodyFont, mo_PrintBrushBlack, ls_ReportContent, lrn_DataPort.X, lrn_DataPort.Y, 25)
      End If

    End With

    ' The dotted pen and the last font held in lfn_Font are released here. Fonts replaced earlier
    ' went through SwitchFont, and the font replaced before the OCR-A font was disposed directly.
    lo_Pen.Dispose()
    If lfn_Font IsNot Nothing Then lfn_Font.Dispose()

  End Sub

  ''' <summary>
  ''' Draws a continuation sheet for the Page node Print found. It applies the same origin shift and
  ''' permission check as the primary page, then static labels, the header values (name, account,
  ''' date), and finally the page number with this page's own employees and subtotal.
  ''' </summary>
  Friend Sub PrintContinuation(ByVal ao_Page As XmlNode)

    Dim lrn_DataPort As New RectangleF
    Dim ld_Date As Date
    Dim lfn_Font As Font = Nothing
    Dim ls_ReportContent As String
    Dim xn_Emp As XmlNode
    Dim ls_AccountNumber As String

    ' The same 31 and 11 unit shift as the primary page keeps both layouts on one origin, so
    ' shared coordinates such as the header Y 74 and the rows starting at 218 line up.
    mn_GlobalOffsetX = mn_GlobalOffsetX - 31
    mn_GlobalOffsetY = mn_GlobalOffsetY - 11
    mn_LaserOffsetX = mn_LaserOffsetX - 31
    mn_LaserOffsetY = mn_LaserOffsetY - 11

    With PrArgs.Graphics

      ' No pen is created in this method and lfn_Font is still Nothing, so Exit Sub leaves nothing
      ' to release.
      If mb_PageBreak = False Then
        lrn_DataPort.Y = Header("", "", "None")
        lrn_DataPort.X = mn_LaserOffsetX
        NoPermission(lrn_DataPort.X, lrn_DataPort.Y)
        Exit Sub
      End If

      '// Print all static text *********************************************************
      If PrArgs.IsDisplayed Or pb_PrintPage1 Then

        'Top Lines
        lfn_Font = SwitchFont(lfn_Font, New Font("Arial", 6.5, FontStyle.Bold))

        ' Static positions follow the same global-offset scheme as the primary page. The form
        ' number, title and column headings sit a few units apart from their primary-page
        ' counterparts.
        lrn_DataPort.X = mn_GlobalOffsetX + 300
        lrn_DataPort.Y = mn_GlobalOffsetY + 0
        .DrawString("SOUTH CAROLINA EMPLOYMENT SECURITY COMMISSION", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)
        lrn_DataPort.X = mn_GlobalOffsetX + 340
        lrn_DataPort.Y = mn_GlobalOffsetY + 10
        .DrawString("P.O. BOX 7103       COLUMBIA, SC 29202", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        'Form Number
        lfn_Font = SwitchFont(lfn_Font, New Font("Arial", 7, FontStyle.Bold))

        lrn_DataPort.X = mn_GlobalOffsetX + 43
        lrn_DataPort.Y = mn_GlobalOffsetY + 11
        .DrawString("FORM UCE-120A", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)
        lrn_DataPort.X = mn_GlobalOffsetX + 43
        lrn_DataPort.Y = mn_GlobalOffsetY + 21
        .DrawString("REV. 6/93", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        lfn_Font = SwitchFont(lfn_Font, New Font("Arial", 8.7, FontStyle.Bold))

        lrn_DataPort.X = mn_GlobalOffsetX + 280
        lrn_DataPort.Y = mn_GlobalOffsetY + 29
        .DrawString("EMPLOYER QUARTERLY CONTINUATION SHEET", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        lfn_Font = SwitchFont(lfn_Font, New Font("Arial", 8.6, FontStyle.Bold))

        lrn_DataPort.X = mn_GlobalOffsetX + 162
        lrn_DataPort.Y = mn_GlobalOffsetY + 74
        .DrawString("1. EMPLOYER NAME", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        lrn_DataPort.X = mn_GlobalOffsetX + 460
        lrn_DataPort.Y = mn_GlobalOffsetY + 74
        .DrawString("2. ACCOUNT NUMBER", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        lrn_DataPort.X = mn_GlobalOffsetX + 655
        lrn_DataPort.Y = mn_GlobalOffsetY + 74
        .DrawString("3. QUARTER ENDING DATE", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        ' The PAGE NUMBER label is at X 700, Y 124. The value is drawn at laser X 730, Y 150,
        ' under pb_PrintPage3.
        lrn_DataPort.X = mn_GlobalOffsetX + 700
        lrn_DataPort.Y = mn_GlobalOffsetY + 124
        .DrawString("PAGE NUMBER", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        lfn_Font = SwitchFont(lfn_Font, New Font("Arial", 7.2, FontStyle.Bold))

        lrn_DataPort.X = mn_GlobalOffsetX + 45
        lrn_DataPort.Y = mn_GlobalOffsetY + 185
        .DrawString("6. EMPLOYEE'S SOCIAL SECURITY NUMBER", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        lfn_Font = SwitchFont(lfn_Font, New Font("Arial", 8, FontStyle.Bold))

        lrn_DataPort.X = mn_GlobalOffsetX + 350
        lrn_DataPort.Y = mn_GlobalOffsetY + 187
        .DrawString("7. NAME: FIRST, MIDDLE INITIAL, LAST", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        lrn_DataPort.X = mn_GlobalOffsetX + 683
        lrn_DataPort.Y = mn_GlobalOffsetY + 187
        .DrawString("8. TOTAL WAGES", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        ' The page subtotal label sits at Y 990, near the bottom. Its value is right-aligned to X
        ' 790 at Y 985.
        lrn_DataPort.X = mn_GlobalOffsetX + 457
        lrn_DataPort.Y = mn_GlobalOffsetY + 990
        .DrawString("9. TOTAL WAGES THIS PAGE", lfn_Font, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

      End If

      'print the report data
      If PrArgs.IsDisplayed Or pb_PrintPage2 Then
        ' The header values repeat the primary page's name, account and date, gated by
        ' pb_PrintPage2 as on the primary page.
        lrn_DataPort.X = mn_LaserOffsetX + 60
        lrn_DataPort.Y = mn_LaserOffsetY + 99
        ls_ReportContent = PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
        ls_ReportContent = PrintStringFitToWidth(ls_ReportContent.ToUpper, 380, BodyFont)
        .DrawString(ls_ReportContent, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        'item 2
        ls_AccountNumber = PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText.Replace("-", "")
        ' Spaces are removed and the account is cut to six characters. Here it is printed even
        ' when IsNumeric would reject it, unlike the primary page.
        ls_AccountNumber = ls_AccountNumber.Replace(" ", "")
        If ls_AccountNumber.Length > 6 Then ls_AccountNumber = ls_AccountNumber.Substring(0, 6)
        lrn_DataPort.X = mn_LaserOffsetX + 495
        lrn_DataPort.Y = mn_LaserOffsetY + 99
        .DrawString(ls_AccountNumber, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        'item 3
        ld_Date = CType(PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText, Date)
        ' The DateEnd conversion throws for text that is not a date, as on the primary page.
        ' ld_Date is used only for this one field here.
        ls_ReportContent = Format(ld_Date, ps_DateFormat)

        lrn_DataPort.X = mn_LaserOffsetX + 695
        lrn_DataPort.Y = mn_LaserOffsetY + 99
        .DrawString(ls_ReportContent, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

      End If

      'print this page wagelist
      If PrArgs.IsDisplayed Or pb_PrintPage3 Then
        'page number
        ls_ReportContent = CStr(PrArgs.Page)
        ' The page number is PrArgs.Page itself, the same number Print used to find ao_Page, so
        ' the printed number always matches the XML page drawn.
        lrn_DataPort.X = mn_LaserOffsetX + 730
        lrn_DataPort.Y = mn_LaserOffsetY + 150
        .DrawString(ls_ReportContent, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

        'items 6-8
        Dim li_RowCount As Integer

        li_RowCount = 0
        ' The relative XPath "Employee" selects only direct children of this Page node, so each
        ' sheet lists its own employees. Rows start at 218 and step 33.3, as in the primary page's
        ' full branch.
        For Each xn_Emp In ao_Page.SelectNodes("Employee")
          lrn_DataPort.Y = mn_LaserOffsetY + 218 + (li_RowCount * 33.3F)

          'Item 6
          ls_ReportContent = xn_Emp.SelectSingleNode("SSAN").InnerText
          ls_ReportContent = ls_ReportContent.Replace("-", " ")
          lrn_DataPort.X = mn_LaserOffsetX + 90
          .DrawString(ls_ReportContent, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

          'Item 7
          ls_ReportContent = xn_Emp.SelectSingleNode("MiddleName").InnerText.ToUpper
          ' An empty middle name stays empty, leaving two spaces between first and last name.
          If ls_ReportContent.Length > 0 Then ls_ReportContent = ls_ReportContent.Substring(0, 1)
          ls_ReportContent = xn_Emp.SelectSingleNode("FirstName").InnerText.ToUpper + " " + ls_ReportContent
          ls_ReportContent = ls_ReportContent + " " + xn_Emp.SelectSingleNode("LastName").InnerText.ToUpper
          lrn_DataPort.X = mn_LaserOffsetX + 310
          .DrawString(ls_ReportContent, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

          'Item 8
          ls_ReportContent = xn_Emp.SelectSingleNode("UIWages").InnerText
          ' The wage is right-aligned to X 790 by subtracting its measured width, the same rule
          ' used for items 8 to 10 on the primary page.
          lrn_DataPort.X = mn_LaserOffsetX + 790 - .MeasureString(ls_ReportContent, BodyFont).Width
          .DrawString(ls_ReportContent, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

          li_RowCount += 1
        Next

        'item 9
        ls_ReportContent = ao_Page.SelectSingleNode("UIWages").InnerText.ToUpper
        ' The subtotal comes from this page node's UIWages, not from WageList, so each sheet shows
        ' only its own total.
        lrn_DataPort.X = mn_LaserOffsetX + 790 - .MeasureString(ls_ReportContent, BodyFont).Width
        lrn_DataPort.Y = mn_LaserOffsetY + 985
        .DrawString(ls_ReportContent, BodyFont, mo_PrintBrushBlack, lrn_DataPort.X, lrn_DataPort.Y)

      End If

    End With

    ' Only the last font is released here. Fonts swapped earlier in this method went through
    ' SwitchFont.
    If lfn_Font IsNot Nothing Then lfn_Font.Dispose()

  End Sub

  ''' <summary>
  ''' Returns one character from "0" to "9"; empty input, or input with no digits, gives "0".
  ''' Characters that IsNumeric rejects are skipped without moving to the next weight. For "123456",
  ''' the sum 2+8+24+64+160+384 = 642 gives "2". Callers append the result to a barcode or scan
  ''' line, so it must stay a single digit.
  ''' </summary>
  Private Shared Function psm_GenerateVerification(ByVal as_CodeToVerify As String) As String

    'Description..: Account Number Verification - Modulus 10
    '               Spaces are removed, then each digit is multiplied by a weight of 2, 4, 8 ... 64
    '               (after 64 the weight starts again at 2) and the products are added.
    '               The remainder of the sum divided by 10 is the verification digit.
    'Param.......: as_CodeToVerify
    'Returns.....: single digit of division

    Dim li_Digit As Integer
    Dim li_Value As Integer
    Dim li_Sum As Integer
    Dim li_Pos As Integer
    Dim li_Power As Integer

    as_CodeToVerify = as_CodeToVerify.Replace(" ", "")
    li_Sum = 0
    li_Power = 1

    ' Characters are tested one at a time, left to right, so the weights follow reading order of
    ' the digits only.
    For li_Pos = 0 To as_CodeToVerify.Length - 1
      If IsNumeric(as_CodeToVerify.Substring(li_Pos, 1)) Then
        li_Digit = CInt(as_CodeToVerify.Substring(li_Pos, 1))
        li_Value = CInt(2 ^ li_Power)
        ' The weight is 2^power, computed as a Double and converted with CInt. At the seventh
        ' digit, power 7 gives 128, which exceeds 64, so the weight drops to 2 and power to 1. The
        ' increment below then makes the eighth digit's weight 4.
        If li_Value > 64 Then
          li_Value = 2
          li_Power = 1
        End If

        li_Digit = li_Digit * li_Value
        li_Sum = li_Sum + li_Digit
        li_Power = li_Power + 1
      End If
    Next

    ' Sum Mod 10 is never negative, because every digit and weight is non-negative.
    psm_GenerateVerification = CStr(li_Sum Mod 10)

  End Function

End Class
