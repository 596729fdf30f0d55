' Draws one page of a quarterly tax and wage report onto the Graphics in Pr, reading every value
' from the report XML in Pr.RpXML. The constructor turns Pr.OutputType into three layer flags.
' Print finds the XML Page node numbered Pr.Page and sends control to TX17_Primary for a "Primary"
' page, or to TX17_Secondary for any other page. The primary page draws up to three layers in
' order: form artwork placed from LMargin/TMargin, then the company and rate block and the counts,
' amounts and employee rows placed from LPos/TPos. Secondary pages draw a continuation grid with
' that page's own Employee nodes and total. Both page methods rely on inherited state: Pr,
' Permission, the margin and position fields, BodyFont, BodyBrush and BorderPen.
Option Strict On
Option Explicit On

Imports System.Drawing.Printing
Imports System.Xml
Imports Neodynamic.WinControls.BarcodeProfessional

''' <summary>
''' Each instance is bound to one PrArgsType at construction. The inherited margin and position
''' fields it shifts are instance state, so each page method moves them by the same fixed amount on
''' every call.
''' </summary>
Public Class cPrTX_RI_TX17 : Inherits cPrBase

  ''' <summary>
  ''' True when the form artwork layer (fixed text, boxes, rules and captions) is drawn. It is set
  ''' only by the constructor, from Pr.OutputType.
  ''' </summary>
  Private mb_PrintForm As Boolean
  ''' <summary>
  ''' True when the company name, address, account number, period, due date, wage bases and rates
  ''' are drawn.
  ''' </summary>
  Private mb_PrintCompany As Boolean
  ''' <summary>
  ''' True when employee counts, wage and tax amounts, yes/no fields, the last pay date, employee
  ''' rows and the total are drawn.
  ''' </summary>
  Private mb_PrintData As Boolean

  Public Sub New(ByVal au_PrArgs As PrArgsType)
    Pr = au_PrArgs
    Prepare()

    ' OutputType 1 draws all three layers, 2 drops the form artwork, and 3 keeps only the data.
    ' Any other value matches no Case, so all three flags keep their default False. A page is then
    ' drawn only when Pr.IsDisplayed is True, which each layer test also accepts.
    Select Case Pr.OutputType
      Case 1
        mb_PrintForm = True
        mb_PrintCompany = True
        mb_PrintData = True
      Case 2
        mb_PrintForm = False
        mb_PrintCompany = True
        mb_PrintData = True
      Case 3
        mb_PrintForm = False
        mb_PrintCompany = False
        mb_PrintData = True
    End Select

  End Sub

  Public Sub Print()

    ' For Pr.Page = 3 the query is //Page[@Number=3]. If no such node exists, SelectSingleNode
    ' returns Nothing and the next line throws; it also throws when the node has no PageType
    ' child.
    Dim lo_Page As XmlNode = Pr.RpXML.SelectSingleNode("//Page[@Number=" & Pr.Page & "]")
    Dim ls_PageType As String = lo_Page.SelectSingleNode("PageType").InnerText

    ' The comparison is exact and case-sensitive. Only "Primary" gets the full form. Every other
    ' PageType, including an empty one, is drawn as a continuation page with its own node passed
    ' in.
    If ls_PageType = "Primary" Then
      TX17_Primary()
    Else
      TX17_Secondary(lo_Page)
    End If

  End Sub

  ''' <summary>
  ''' Shifts the inherited margins and stops early with the no-permission output when Permission is
  ''' False. Otherwise it draws each layer whose flag is set, or all three when Pr.IsDisplayed is
  ''' True. The form layer uses LMargin/TMargin and the two data layers use LPos/TPos, so data lines
  ''' up with the artwork only while both pairs are shifted alike.
  ''' </summary>
  Friend Sub TX17_Primary()
    Dim g As Single
    Dim test As String
    Dim left As Single
    Dim lo_AddressLines As cPrAddress
    Dim i As Integer
    Dim ls_DateLastPaid As String
    Dim ls_perSsn As String
    Dim ls_perName As String
    Dim ls_perWages As String
    Dim ls_perWk As String
    Dim ls_perHr As String
    Dim lo_Nodes As XmlNodeList
    Dim lo_Node As XmlNode

    Dim lo_Graphic As Graphics

    ' Line pen setup
    Dim lo_Pen As New Pen( _
       System.Drawing.Color.Black)

    lo_Pen.Width = 3

    ' The shift changes the inherited fields themselves, not locals. Every later position in this
    ' method therefore moves 30 left and 27 up, and another call on the same instance shifts by
    ' the same amount again.
    LMargin = LMargin - 30
    TMargin = TMargin - 27
    LPos = LPos - 30
    TPos = TPos - 27

    lo_Graphic = Pr.Graphics

    ' Without permission nothing from the report is drawn. The value Header returns becomes the
    ' vertical position passed to NoPermission, and the pen is disposed before the early return so
    ' it is released on this path too.
    If Not Permission Then
      g = Header("", "", "None")
      left = LPos
      NoPermission(left, g)
      lo_Pen.Dispose()
      Return
    End If

    ' Form layer. Every Font created inside this block is disposed in the run of Dispose calls at
    ' its end, so a font added here needs a matching Dispose there.
    If Pr.IsDisplayed Or mb_PrintForm Then
      Dim liArialFont65 As Font
      liArialFont65 = New Font("Arial", 6.5F, FontStyle.Regular)
      left = LMargin + 31.0F
      g = TMargin + 24.0F
      lo_Graphic.DrawString("TX-17(Revised 08/23/2007)", liArialFont65, BodyBrush, left, g)

      Dim liArialFont114B As Font
      liArialFont114B = New Font("Arial", 11.4F, FontStyle.Bold)
      left = LMargin + 322.0F
      g = TMargin + 44.0F
      lo_Graphic.DrawString("QUARTERLY TAX AND WAGE REPORT", liArialFont114B, BodyBrush, left, g)

      test = "DIVISION OF TAXATION - EMPLOYER TAX SECTION"
      left = LMargin + 274.0F
      g = TMargin + 63.0F
      lo_Graphic.DrawString(test, liArialFont114B, BodyBrush, left, g)

      Dim liArialFont95 As Font
      liArialFont95 = New Font("Arial", 9.5F, FontStyle.Regular)
      test = "ONE CAPITOL HILL  STE 36,    PROVIDENCE, RI       02908 - 5829"
      left = LMargin + 269.0F
      g = TMargin + 83.0F
      lo_Graphic.DrawString(test, liArialFont95, BodyBrush, left, g)

      test = "Telephone (401)   222 - 3682"
      left = LMargin + 378.0F
      g = TMargin + 99.0F
      lo_Graphic.DrawString(test, liArialFont95, BodyBrush, left, g)

      Dim liArialFont7U As Font
      liArialFont7U = New Font("Arial", 7.0F, FontStyle.Underline)
      left = LMargin + 356.0F
      g = TMargin + 122.0F
      lo_Graphic.DrawString("WWW.UITAX.RI.GOV", liArialFont7U, BodyBrush, left, g)

      Dim liArialFont8B As Font
      liArialFont8B = New Font("Arial", 8.0F, FontStyle.Bold)
      left = LMargin + 31.0F
      g = TMargin + 134.0F
      lo_Graphic.DrawString("IMPORTANT:", liArialFont8B, BodyBrush, left, g)

      Dim liArialFont78 As Font
      liArialFont78 = New Font("Arial", 7.8F, FontStyle.Regular)
      test = "This Report should include information only for the quarter indicated.  Corrections or adjustments for other quarters must"
      left = LMargin + 158.0F

      g = TMargin + 134.0F

      lo_Graphic.DrawString(test, liArialFont78, BodyBrush, left, g)
      test = "be submitted separately with a letter of explanation.  All Rhode Island employers, including those not required to complete the"

      g = TMargin + 148.0F
      lo_Graphic.DrawString(test, liArialFont78, BodyBrush, left, g)

      test = "tax section of this report, must complete the employee wage report section of this report.  Return the completed form to the"
      g = TMargin + 162.0F
      lo_Graphic.DrawString(test, liArialFont78, BodyBrush, left, g)


      test = "above address.  Please complete all items.  Enter ""0"" where appropriate.  Make check payable to RIET."
      g = TMargin + 176.0F
      lo_Graphic.DrawString(test, liArialFont78, BodyBrush, left, g)

      Dim liArialFont72 As Font
      liArialFont72 = New Font("Arial", 7.2F, FontStyle.Regular)
      test = "I CERTIFY THAT THE INFORMATION CONTAINED IN THIS REPORT IS TRUE"
      left = LMargin + 423.0F
      g = TMargin + 206.0F
      lo_Graphic.DrawString(test, liArialFont72, BodyBrush, left, g)

      test = "AND ACCURATE AS REFLECTED BY THE PAYROLL RECORDS OF THIS FIRM."
      left = LMargin + 423.0F
      g = TMargin + 222.0F
      lo_Graphic.DrawString(test, liArialFont72, BodyBrush, left, g)

      left = LMargin + 423.0F
      g = TMargin + 270.0F
      lo_Graphic.DrawLine(BorderPen, left, g, left + 401.0F, g)

      Dim liArialFont62 As Font
      liArialFont62 = New Font("Arial", 6.2F, FontStyle.Regular)
      left = LMargin + 423.0F
      g = TMargin + 275.0F
      lo_Graphic.DrawString("SIGNED", liArialFont62, BodyBrush, left, g)

      left = LMargin + 671.0F
      g = TMargin + 275.0F
      lo_Graphic.DrawString("TITLE", liArialFont62, BodyBrush, left, g)


      ' rectangle

      left = LMargin + 30.0F
      g = TMargin + 322.0F
      ' Outer box for items 1 to 12: 796 wide and 252 tall, spanning y 322 to 574 relative to
      ' TMargin. The horizontal rules drawn next, at 354, 397, 413, 467 and 520, split it into the
      ' item rows.
      lo_Graphic.DrawRectangle(BorderPen, left, g, 796.0F, 252.0F)

      ' line

      left = LMargin + 30.0F
      g = TMargin + 354.0F
      lo_Graphic.DrawLine(BorderPen, left, g, left + 796.0F, g)

      left = LMargin + 206.0F
      g = TMargin + 397.0F
      lo_Graphic.DrawLine(BorderPen, left, g, left + 620.0F, g)

      left = LMargin + 206.0F
      g = TMargin + 413.0F
      lo_Graphic.DrawLine(BorderPen, left, g, left + 620.0F, g)

      left = LMargin + 206.0F
      g = TMargin + 467.0F
      lo_Graphic.DrawLine(BorderPen, left, g, left + 620.0F, g)

      left = LMargin + 206.0F
      g = TMargin + 520.0F
      lo_Graphic.DrawLine(BorderPen, left, g, left + 620.0F, g)

      left = LMargin + 206.0F
      g = TMargin + 354.0F
      ' Column divider running from y 354 down 210 units to 564, separating the item captions on
      ' the left from the amount area. The shorter divider after it stops 43 units down, at the
      ' bottom of the item 2 row (397).
      lo_Graphic.DrawLine(BorderPen, left, g, left, g + 210.0F)

      left = LMargin + 401.0F
      g = TMargin + 354.0F
      lo_Graphic.DrawLine(BorderPen, left, g, left, g + 43.0F)

      left = LMargin + 624.0F
      g = TMargin + 580.0F
      ' Box for the item 12 total, 202 by 30, starting at y 580. The two 4-unit ticks after it run
      ' from 576 to 580 at its left and right edges, joining it to the main box above.
      lo_Graphic.DrawRectangle(BorderPen, left, g, 202.0F, 30.0F)

      left = LMargin + 624.0F
      g = TMargin + 576.0F
      lo_Graphic.DrawLine(BorderPen, left, g, left, g + 4.0F)

      left = LMargin + 826.0F
      g = TMargin + 576.0F
      lo_Graphic.DrawLine(BorderPen, left, g, left, g + 4.0F)

      '''''''''''''''''
      ''''Table
      '''''''''''''''''

      Dim liArialFont6 As Font
      liArialFont6 = New Font("Arial", 6.0F, FontStyle.Regular)

      left = LMargin + 31.0F
      g = TMargin + 311.0F
      ' Captions for the row just above the main box at y 311. The company layer fills the account
      ' number, year/quarter and due date at y 305 (LPos based), at x 170, 420 and 655, to the
      ' right of each caption.
      lo_Graphic.DrawString("R.I. Employer Account Number:", liArialFont6, BodyBrush, left, g)

      left = LMargin + 545.0F
      g = TMargin + 311.0F
      lo_Graphic.DrawString("and is Due on or Before:", liArialFont6, BodyBrush, left, g)

      Dim liArialFont56 As Font
      liArialFont56 = New Font("Arial", 5.6F, FontStyle.Regular)
      left = LMargin + 273.0F
      g = TMargin + 311.0F
      lo_Graphic.DrawString("This Report is for the Year and Quarter:", liArialFont56, BodyBrush, left, g)


      Dim liArialFont6B As Font
      liArialFont6B = New Font("Arial", 6.0F, FontStyle.Bold)
      left = LMargin + 32.0F
      g = TMargin + 324.0F
      lo_Graphic.DrawString("1.", liArialFont6B, BodyBrush, left, g)

      left = LMargin + 41.0F
      g = TMargin + 324.0F
      lo_Graphic.DrawString("Enter the number of employees for the payroll period including", liArialFont6, BodyBrush, left, g)

      left = LMargin + 39.0F
      g = TMargin + 339.0F
      lo_Graphic.DrawString("the 12th of the month.  (See Item 1 on Instruction Sheet. )", liArialFont6, BodyBrush, left, g)

      left = LMargin + 366.0F
      g = TMargin + 349.0F
      ' Entry lines for the three monthly employee counts, spanning 366–422, 482–538 and 606–671.
      ' The data layer right-aligns the counts to x 418, 535 and 666, so each count ends just
      ' inside its line.
      lo_Graphic.DrawLine(BorderPen, left, g, left + 56.0F, g)

      left = LMargin + 482.0F
      g = TMargin + 349.0F
      lo_Graphic.DrawLine(BorderPen, left, g, left + 56.0F, g)

      left = LMargin + 606.0F
      g = TMargin + 349.0F
      lo_Graphic.DrawLine(BorderPen, left, g, left + 65.0F, g)

      left = LMargin + 423.0F
      g = TMargin + 338.0F
      lo_Graphic.DrawString("Month 1", liArialFont6, BodyBrush, left, g)

      left = LMargin + 540.0F
      g = TMargin + 338.0F
      lo_Graphic.DrawString("Month 2", liArialFont6, BodyBrush, left, g)

      left = LMargin + 671.0F
      g = TMargin + 338.0F
      lo_Graphic.DrawString("Month 3", liArialFont6, BodyBrush, left, g)


      left = LMargin + 32.0F
      g = TMargin + 357.0F
      lo_Graphic.DrawString("2.", liArialFont6B, BodyBrush, left, g)


      left = LMargin + 41.0F
      g = TMargin + 357.0F
      lo_Graphic.DrawString("Enter TOTAL WAGES PAID", liArialFont6, BodyBrush, left, g)

      Dim liArialFont57 As Font
      liArialFont57 = New Font("Arial", 5.7F, FontStyle.Regular)
      left = LMargin + 41.0F
      g = TMargin + 386.0F
      lo_Graphic.DrawString("during the Quarter", liArialFont57, BodyBrush, left, g)


      Dim liArialFont95B As Font
      liArialFont95B = New Font("Arial", 9.5F, FontStyle.Bold)
      left = LMargin + 206.0F
      g = TMargin + 355.0F
      lo_Graphic.DrawString("$", liArialFont95B, BodyBrush, left, g)


      Dim liArialFont71B As Font
      liArialFont71B = New Font("Arial", 7.1F, FontStyle.Bold)
      left = LMargin + 482.0F
      g = TMargin + 357.0F
      lo_Graphic.DrawString("TAX COMPUTATION", liArialFont71B, BodyBrush, left, g)

      Dim liArialFont56B As Font
      liArialFont56B = New Font("Arial", 5.6F, FontStyle.Bold)
      left = LMargin + 444.0F
      g = TMargin + 403.0F
      lo_Graphic.DrawString("TAX RATE", liArialFont56B, BodyBrush, left, g)

      left = LMargin + 641.0F
      g = TMargin + 403.0F
      lo_Graphic.DrawString("TAX AMOUNT DUE", liArialFont56B, BodyBrush, left, g)


      Dim liArialFont62B As Font
      liArialFont62B = New Font("Arial", 6.2F, FontStyle.Bold)
      left = LMargin + 32.0F
      g = TMargin + 426.0F
      lo_Graphic.DrawString("3.", liArialFont62B, BodyBrush, left, g)


      liArialFont62.Dispose()
      liArialFont62 = New Font("Arial", 6.2F, FontStyle.Regular)
      left = LMargin + 41.0F
      g = TMargin + 426.0F
      lo_Graphic.DrawString("ES Taxable Wages per Employee", liArialFont62, BodyBrush, left, g)

      Dim liArialFont95B62 As Font
      liArialFont95B62 = New Font("Arial", 9.5F, FontStyle.Bold)

      left = LMargin + 30.0F
      g = TMargin + 440.0F
      ' The blank run inside the parentheses is where the company layer right-aligns the ES wage
      ' base, ending at x 140.
      lo_Graphic.DrawString("(First   $                  )", liArialFont95B62, BodyBrush, left, g)

      left = LMargin + 211.0F
      g = TMargin + 421.0F
      lo_Graphic.DrawString("$", liArialFont95B, BodyBrush, left, g)


      Dim liArialFont77B As Font
      liArialFont77B = New Font("Arial", 7.7F, FontStyle.Bold)
      left = LMargin + 378.0F
      g = TMargin + 419.0F
      lo_Graphic.DrawString("X", liArialFont77B, BodyBrush, left, g)

      left = LMargin + 402.0F
      g = TMargin + 413.0F
      ' Numbered boxes 4 and 5 sit beside the rate and tax amount. The company layer puts the
      ' decimal rate ending at x 475 and the percent ending at x 555, and the data layer puts the
      ' tax amount ending at x 780, all on the row at 420.
      lo_Graphic.DrawRectangle(BorderPen, left, g, 20.0F, 26.0F)

      left = LMargin + 407.0F
      g = TMargin + 420.0F
      lo_Graphic.DrawString("4", liArialFont77B, BodyBrush, left, g)


      left = LMargin + 564.0F
      g = TMargin + 419.0F
      lo_Graphic.DrawString("=", liArialFont77B, BodyBrush, left, g)

      left = LMargin + 605.0F
      g = TMargin + 413.0F
      lo_Graphic.DrawRectangle(BorderPen, left, g, 19.0F, 26.0F)

      left = LMargin + 611.0F
      g = TMargin + 420.0F
      lo_Graphic.DrawString("5", liArialFont77B, BodyBrush, left, g)


      left = LMargin + 629.0F
      g = TMargin + 421.0F
      lo_Graphic.DrawString("$", liArialFont95B, BodyBrush, left, g)

      ''' 2nd table

      left = LMargin + 32.0F
      g = TMargin + 479.0F
      ' Items 6 to 8 repeat the items 3 to 5 layout for JDF about 54 units lower, in the row
      ' between the rules at 467 and 520.
      lo_Graphic.DrawString("6.", liArialFont62B, BodyBrush, left, g)

      left = LMargin + 41.0F
      g = TMargin + 479.0F
      lo_Graphic.DrawString("JDF Taxable Wages per Employee", liArialFont62, BodyBrush, left, g)

      left = LMargin + 30.0F
      g = TMargin + 494.0F
      lo_Graphic.DrawString("(First   $                  )", liArialFont95B62, BodyBrush, left, g)

      left = LMargin + 211.0F
      g = TMargin + 476.0F
      lo_Graphic.DrawString("$", liArialFont95B, BodyBrush, left, g)

      left = LMargin + 378.0F
      g = TMargin + 474.0F
      lo_Graphic.DrawString("X", liArialFont77B, BodyBrush, left, g)

      left = LMargin + 402.0F
      g = TMargin + 467.0F
      lo_Graphic.DrawRectangle(BorderPen, left, g, 20.0F, 25.0F)

      left = LMargin + 407.0F
      g = TMargin + 476.0F
      lo_Graphic.DrawString("7", liArialFont77B, BodyBrush, left, g)

      left = LMargin + 564.0F
      g = TMargin + 474.0F
      lo_Graphic.DrawString("=", liArialFont77B, BodyBrush, left, g)

      left = LMargin + 605.0F
      g = TMargin + 467.0F
      lo_Graphic.DrawRectangle(BorderPen, left, g, 19.0F, 25.0F)

      left = LMargin + 611.0F
      g = TMargin + 476.0F
      lo_Graphic.DrawString("8", liArialFont77B, BodyBrush, left, g)

      left = LMargin + 629.0F
      g = TMargin + 476.0F
      lo_Graphic.DrawString("$", liArialFont95B, BodyBrush, left, g)

      '' 3rd table

      left = LMargin + 32.0F
      g = TMargin + 533.0F
      ' Items 9 to 11 repeat the same layout for TDI, in the row between the rule at 520 and the
      ' bottom of the main box.
      lo_Graphic.DrawString("9.", liArialFont62B, BodyBrush, left, g)

      left = LMargin + 41.0F
      g = TMargin + 533.0F
      lo_Graphic.DrawString("TDI Taxable Wages per Employee", liArialFont62, BodyBrush, left, g)

      left = LMargin + 30.0F
      g = TMargin + 548.0F
      lo_Graphic.DrawString("(First   $                   )", liArialFont95B62, BodyBrush, left, g)

      left = LMargin + 211.0F
      g = TMargin + 530.0F
      lo_Graphic.DrawString("$", liArialFont95B, BodyBrush, left, g)

      left = LMargin + 378.0F
      g = TMargin + 527.0F
      lo_Graphic.DrawString("X", liArialFont77B, BodyBrush, left, g)

      left = LMargin + 402.0F
      g = TMargin + 520.0F
      lo_Graphic.DrawRectangle(BorderPen, left, g, 20.0F, 26.0F)

      left = LMargin + 405.0F
      g = TMargin + 528.0F
      lo_Graphic.DrawString("10", liArialFont77B, BodyBrush, left, g)

      left = LMargin + 564.0F
      g = TMargin + 527.0F
      lo_Graphic.DrawString("=", liArialFont77B, BodyBrush, left, g)


      left = LMargin + 605.0F
      g = TMargin + 520.0F
      lo_Graphic.DrawRectangle(BorderPen, left, g, 19.0F, 26.0F)

      left = LMargin + 609.0F
      g = TMargin + 528.0F
      lo_Graphic.DrawString("11", liArialFont77B, BodyBrush, left, g)

      left = LMargin + 629.0F
      g = TMargin + 530.0F
      lo_Graphic.DrawString("$", liArialFont95B, BodyBrush, left, g)

      '' last 3

      left = LMargin + 422.0F
      g = TMargin + 593.0F
      ' Item 12 sits beside the total box drawn earlier at y 580; the data layer draws the total
      ' tax due ending at x 780 on y 587.
      lo_Graphic.DrawString("12.", liArialFont62B, BodyBrush, left, g)

      left = LMargin + 441.0F
      g = TMargin + 593.0F
      lo_Graphic.DrawString("Total ES, JDF, TDI TAX DUE:", liArialFont62, BodyBrush, left, g)

      left = LMargin + 629.0F
      g = TMargin + 588.0F
      lo_Graphic.DrawString("$", liArialFont95B, BodyBrush, left, g)

      Dim liArialFont55B As Font
      liArialFont55B = New Font("Arial", 5.5F, FontStyle.Bold)
      left = LMargin + 31.0F
      g = TMargin + 613.0F
      ' Items 13 and 14 sit below the main box. Their blanks are filled by the data layer: yes/no
      ' at x 356, and month, day and year on the three short rules ending near the MON., DAY and
      ' YR. captions.
      lo_Graphic.DrawString("13.", liArialFont55B, BodyBrush, left, g)

      Dim liArialFont55 As Font
      liArialFont55 = New Font("Arial", 5.5F, FontStyle.Regular)
      test = "Has a change in Ownership, Location, or Industrial Nature occurred during the Quarter?"
      left = LMargin + 44.0F
      g = TMargin + 613.0F
      lo_Graphic.DrawString(test, liArialFont55, BodyBrush, left, g)

      left = LMargin + 348.0F
      g = TMargin + 621.0F
      lo_Graphic.DrawLine(BorderPen, left, g, left + 34.0F, g)

      left = LMargin + 31.0F
      g = TMargin + 629.0F
      lo_Graphic.DrawString("14.", liArialFont55B, BodyBrush, left, g)

      test = "Enter last day wages were paid during the Quarter"
      left = LMargin + 44.0F
      g = TMargin + 629.0F
      lo_Graphic.DrawString(test, liArialFont55, BodyBrush, left, g)

      left = LMargin + 219.0F
      g = TMargin + 637.0F
      lo_Graphic.DrawLine(BorderPen, left, g, left + 25.0F, g)

      left = LMargin + 243.0F
      g = TMargin + 628.0F
      lo_Graphic.DrawString("MON.", liArialFont55, BodyBrush, left, g)

      left = LMargin + 267.0F
      g = TMargin + 637.0F
      lo_Graphic.DrawLine(BorderPen, left, g, left + 25.0F, g)

      left = LMargin + 292.0F
      g = TMargin + 628.0F
      lo_Graphic.DrawString("DAY", liArialFont55, BodyBrush, left, g)

      left = LMargin + 311.0F
      g = TMargin + 637.0F
      lo_Graphic.DrawLine(BorderPen, left, g, left + 21.0F, g)

      left = LMargin + 332.0F
      g = TMargin + 628.0F
      lo_Graphic.DrawString("YR.", liArialFont55, BodyBrush, left, g)

      left = LMargin + 672.0F
      g = TMargin + 626.0F
      lo_Graphic.DrawRectangle(BorderPen, left, g, 23.0F, 14.0F)

      Dim liArial8 As Font
      liArial8 = New Font("Arial", 8.0F, FontStyle.Regular)
      left = LMargin + 473.0F
      g = TMargin + 626.0F
      lo_Graphic.DrawString("Check Box if Payment is made by EFT", liArial8, BodyBrush, left, g)

      left = LMargin + 30.0F
      g = TMargin + 665.0F
      ' Employee grid box, 794 wide and 352 tall, running from y 665 to 1017. The header rule at
      ' 690 and the dividers at x 272, 539, 734 and 782 give five columns: SSN, name, wages, weeks
      ' and hours.
      lo_Graphic.DrawRectangle(BorderPen, left, g, 794.0F, 352.0F)

      left = LMargin + 30.0F
      g = TMargin + 690.0F
      lo_Graphic.DrawLine(BorderPen, left, g, left + 794.0F, g)

      left = LMargin + 272.0F
      g = TMargin + 665.0F
      lo_Graphic.DrawLine(BorderPen, left, g, left, g + 352.0F)

      left = LMargin + 539.0F
      g = TMargin + 665.0F
      lo_Graphic.DrawLine(BorderPen, left, g, left, g + 352.0F)

      left = LMargin + 734.0F
      g = TMargin + 665.0F
      lo_Graphic.DrawLine(BorderPen, left, g, left, g + 352.0F)

      left = LMargin + 782.0F
      g = TMargin + 665.0F
      lo_Graphic.DrawLine(BorderPen, left, g, left, g + 352.0F)

      ' Nine row rules at y 722 + 32.5 × i for i = 0 to 8, that is 722, 754.5, and so on up to
      ' 982. With the header rule at 690 and the box bottom at 1017 they mark out the rows the
      ' employee loop fills at the same 32.5 spacing.
      For i = 0 To 8
        left = LMargin + 30.0F
        g = TMargin + 722.0F + i * 32.5F
        lo_Graphic.DrawLine(BorderPen, left, g, left + 794.0F, g)
      Next

      Dim liArialFont8B2 As Font
      liArialFont8B2 = New Font("Arial", 8.0F, FontStyle.Bold)
      test = "EMPLOYEE QUARTERLY WAGE INFORMATION"
      left = LMargin + 45.0F
      g = TMargin + 648.0F
      lo_Graphic.DrawString(test, liArialFont8B2, BodyBrush, left, g)

      Dim liArialFont57B As Font
      liArialFont57B = New Font("Arial", 5.7F, FontStyle.Bold)
      test = ": If more space is needed, attach pages with similar format"
      left = LMargin + 298.0F
      g = TMargin + 651.0F
      lo_Graphic.DrawString(test, liArialFont57B, BodyBrush, left, g)

      Dim liArialFont78B As Font
      liArialFont78B = New Font("Arial", 7.8F, FontStyle.Bold)
      ' All five column headings share y 666, set once before these DrawString calls; only left
      ' changes between them. For the two-line weeks and hours headings, "Paid" moves down to 678.
      g = TMargin + 666.0F
      left = LMargin + 30.0F
      lo_Graphic.DrawString("15.", liArialFont78B, BodyBrush, left, g)

      left = LMargin + 272.0F
      lo_Graphic.DrawString("16.", liArialFont78B, BodyBrush, left, g)

      left = LMargin + 539.0F
      lo_Graphic.DrawString("17.", liArialFont78B, BodyBrush, left, g)

      liArialFont78.Dispose()
      liArialFont78 = New Font("Arial", 7.8F, FontStyle.Regular)
      left = LMargin + 48.0F
      lo_Graphic.DrawString("Social Security Number", liArialFont78, BodyBrush, left, g)

      left = LMargin + 290.0F
      lo_Graphic.DrawString("Last Name and 1st Initial of the First Name", liArialFont78, BodyBrush, left, g)

      left = LMargin + 555.0F
      lo_Graphic.DrawString("Total wages for the Quarter", liArialFont78, BodyBrush, left, g)

      Dim liArialFont65b As Font
      liArialFont65b = New Font("Arial", 6.5F, FontStyle.Bold)
      left = LMargin + 736.0F
      lo_Graphic.DrawString("18.", liArialFont65b, BodyBrush, left, g)

      left = LMargin + 784.0F
      lo_Graphic.DrawString("19.", liArialFont65b, BodyBrush, left, g)

      liArialFont65.Dispose()
      liArialFont65 = New Font("Arial", 6.5F, FontStyle.Regular)
      left = LMargin + 749.0F
      lo_Graphic.DrawString("Weeks", liArialFont65, BodyBrush, left, g)

      left = LMargin + 797.0F
      lo_Graphic.DrawString("Hours", liArialFont65, BodyBrush, left, g)

      left = LMargin + 748.0F
      g = TMargin + 678.0F
      lo_Graphic.DrawString("Paid", liArialFont65, BodyBrush, left, g)

      left = LMargin + 793.0F
      g = TMargin + 678.0F
      lo_Graphic.DrawString("Paid", liArialFont65, BodyBrush, left, g)

      left = LMargin + 539.0F
      g = TMargin + 1017.0F
      ' Item 20 box under the wages column, from y 1017 to 1048. The data layer right-aligns the
      ' all-pages total to x 729 inside it.
      lo_Graphic.DrawRectangle(BorderPen, left, g, 195.0F, 31.0F)

      Dim liArialFont55b2 As Font
      liArialFont55b2 = New Font("Arial", 5.5F, FontStyle.Bold)
      left = LMargin + 421.0F
      g = TMargin + 1021.0F
      lo_Graphic.DrawString("20.", liArialFont55b2, BodyBrush, left, g)

      Dim liArialFont55c2 As Font
      liArialFont55c2 = New Font("Arial", 5.5F, FontStyle.Regular)
      left = LMargin + 435.0F
      g = TMargin + 1021.0F
      lo_Graphic.DrawString("TOTAL WAGES ALL PAGES", liArialFont55c2, BodyBrush, left, g)

      Dim liArialFont8B3 As Font
      liArialFont8B3 = New Font("Arial", 8.0F, FontStyle.Bold)
      left = LMargin + 539.0F
      g = TMargin + 1024.0F
      lo_Graphic.DrawString("$", liArialFont8B3, BodyBrush, left, g)

      ' Releases every font made in this block, including the three rebuilt midway (6.2 regular,
      ' 7.8 regular, 6.5 regular). Their first instances were already disposed when they were
      ' rebuilt.
      liArialFont65.Dispose() : liArialFont114B.Dispose() : liArialFont95.Dispose() : liArialFont7U.Dispose()
      liArialFont8B.Dispose() : liArialFont78.Dispose() : liArialFont72.Dispose() : liArialFont62.Dispose()
      liArialFont6.Dispose() : liArialFont56.Dispose() : liArialFont6B.Dispose() : liArialFont57.Dispose()
      liArialFont95B.Dispose() : liArialFont71B.Dispose() : liArialFont56B.Dispose() : liArialFont62B.Dispose()
      liArialFont95B62.Dispose() : liArialFont77B.Dispose() : liArialFont55B.Dispose() : liArialFont55.Dispose()
      liArial8.Dispose() : liArialFont8B2.Dispose() : liArialFont57B.Dispose() : liArialFont78B.Dispose()
      liArialFont65b.Dispose() : liArialFont55b2.Dispose() : liArialFont55c2.Dispose() : liArialFont8B3.Dispose()
    End If

    '########################
    ' TAXPAYER INFORMATION
    '########################

    If Pr.IsDisplayed Or mb_PrintCompany Then

      ' Company name and address are drawn upper-cased. The name sits at 208 and address line i at
      ' 208 + BodyHeight * (i + 1), so the lines stack directly under the name.
      test = Pr.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
      ' The upper-cased name is passed through ReduceDataToFitSize with a width limit of 370
      ' before drawing. Each address line below gets the same limit.
      test = ReduceDataToFitSize(test, 370.0F, BodyFont)
      left = LPos + 30.0F
      g = TPos + 208.0F
      lo_Graphic.DrawString(test, BodyFont, BodyBrush, left, g)

      ' Company and Taxpayer Address

      lo_AddressLines = New cPrAddress(Pr.RpXML.SelectSingleNode("//Company"))
      ' Walks Lines from index 0 to its upper bound, so every element of the array is drawn, one
      ' BodyHeight lower per index.
      For i = 0 To lo_AddressLines.Lines.GetUpperBound(0)
        test = ReduceDataToFitSize(lo_AddressLines.Lines(i).ToUpper, 370.0F, BodyFont)
        left = LPos + 30.0F
        g = TPos + 208.0F + BodyHeight * (i + 1)
        lo_Graphic.DrawString(test, BodyFont, BodyBrush, left, g)
      Next

      test = Pr.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
      left = LPos + 170.0F
      g = TPos + 305.0F
      lo_Graphic.DrawString(test, BodyFont, BodyBrush, left, g)

      test = Pr.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
      ' Year and quarter texts are joined with "/", so a Quarter of "2" prints as the year text
      ' followed by "/2".
      test = test + "/" + Pr.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
      left = LPos + 420.0F
      g = TPos + 305.0F
      lo_Graphic.DrawString(test, BodyFont, BodyBrush, left, g)

      ' CDate parses the DateDue text with the current culture and throws InvalidCastException if
      ' it cannot. The result prints with the full month name, the day without a leading zero and
      ' a four-digit year.
      test = Format(CDate(Pr.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText), "MMMM d, yyyy")
      left = LPos + 655.0F
      g = TPos + 305.0F
      lo_Graphic.DrawString(test, BodyFont, BodyBrush, left, g)


      'TAX

      test = Pr.RpXML.SelectSingleNode("//UIData/UI_Wagebase").InnerText
      ' The wage base is parsed with CDec and printed with thousands separators and no decimals,
      ' so 12345.6 becomes "12,346". Subtracting the measured width on the next line makes the
      ' text end at x 140.
      test = Format(CDec(test), "#,##0")
      left = LPos + 140.0F - lo_Graphic.MeasureString(test, BodyFont).Width
      g = TPos + 440.0F
      lo_Graphic.DrawString(test, BodyFont, BodyBrush, left, g)

      test = Pr.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText

      ' The rate is read as a percent. Dividing by 100 and formatting with ".0000" gives the
      ' decimal rate with four places and no leading zero: "1.2" becomes 0.012 and prints as
      ' ".0120".
      test = Format(CDec(test) / 100, ".0000")
      left = LPos + 475.0F - lo_Graphic.MeasureString(test, BodyFont).Width
      g = TPos + 420.0F
      lo_Graphic.DrawString(test, BodyFont, BodyBrush, left, g)

      test = Pr.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText
      ' The raw percent text is shown in parentheses beside the decimal, ending at x 555; "1.2"
      ' becomes "(1.2%)".
      test = "(" + test + "%)"
      left = LPos + 555.0F - lo_Graphic.MeasureString(test, BodyFont).Width
      g = TPos + 420.0F
      lo_Graphic.DrawString(test, BodyFont, BodyBrush, left, g)

      ' JDF and TDI repeat the ES steps: wage base on their own "(First $ )" line, then the
      ' decimal rate and percent on the row of boxes 7 and 10.
      test = Pr.RpXML.SelectSingleNode("//UIData/UI_JDFWagebase").InnerText
      test = Format(CDec(test), "#,##0")
      left = LPos + 140.0F - lo_Graphic.MeasureString(test, BodyFont).Width
      g = TPos + 494.0F
      lo_Graphic.DrawString(test, BodyFont, BodyBrush, left, g)

      test = Pr.RpXML.SelectSingleNode("//UIData/UI_JDFRate").InnerText

      test = Format(CDec(test) / 100, ".0000")
      left = LPos + 475.0F - lo_Graphic.MeasureString(test, BodyFont).Width
      g = TPos + 474.0F
      lo_Graphic.DrawString(test, BodyFont, BodyBrush, left, g)

      test = Pr.RpXML.SelectSingleNode("//UIData/UI_JDFRate").InnerText
      test = "(" + test + "%)"
      left = LPos + 555.0F - lo_Graphic.MeasureString(test, BodyFont).Width
      g = TPos + 474.0F
      lo_Graphic.DrawString(test, BodyFont, BodyBrush, left, g)

      test = Pr.RpXML.SelectSingleNode("//UIData/UI_TDIWagebase").InnerText
      test = Format(CDec(test), "#,##0")
      left = LPos + 140.0F - lo_Graphic.MeasureString(test, BodyFont).Width
      g = TPos + 548.0F
      lo_Graphic.DrawString(test, BodyFont, BodyBrush, left, g)

      test = Pr.RpXML.SelectSingleNode("//UIData/UI_TDIRate").InnerText

      test = Format(CDec(test) / 100, ".0000")
      left = LPos + 475.0F - lo_Graphic.MeasureString(test, BodyFont).Width
      g = TPos + 528.0F
      lo_Graphic.DrawString(test, BodyFont, BodyBrush, left, g)

      test = Pr.RpXML.SelectSingleNode("//UIData/UI_TDIRate").InnerText
      test = "(" + test + "%)"
      left = LPos + 555.0F - lo_Graphic.MeasureString(test, BodyFont).Width
      g = TPos + 528.0F
      lo_Graphic.DrawString(test, BodyFont, BodyBrush, left, g)

    End If

    '########################
    ' TAXES DUE
    '########################

    If Pr.IsDisplayed Or mb_PrintData Then

      ' Monthly counts are drawn as the stored text, each right-aligned to the end of its month's
      ' entry line.
      test = Pr.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText
      left = LPos + 418.0F - lo_Graphic.MeasureString(test, BodyFont).Width
      g = TPos + 335.0F
      lo_Graphic.DrawString(test, BodyFont, BodyBrush, left, g)

      test = Pr.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText
      left = LPos + 535.0F - lo_Graphic.MeasureString(test, BodyFont).Width
      g = TPos + 335.0F
      lo_Graphic.DrawString(test, BodyFont, BodyBrush, left, g)

      test = Pr.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText
      left = LPos + 666.0F - lo_Graphic.MeasureString(test, BodyFont).Width
      g = TPos + 335.0F
      lo_Graphic.DrawString(test, BodyFont, BodyBrush, left, g)

      ' These amounts are drawn as the XML text with no reformatting. Wage columns are
      ' right-aligned at x 352 and tax amounts at x 780, on the rows of items 2, 3, 6 and 9.
      test = Pr.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
      left = LPos + 352.0F - lo_Graphic.MeasureString(test, BodyFont).Width
      g = TPos + 364.0F
      lo_Graphic.DrawString(test, BodyFont, BodyBrush, left, g)

      test = Pr.RpXML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText
      left = LPos + 352.0F - lo_Graphic.MeasureString(test, BodyFont).Width
      g = TPos + 420.0F
      lo_Graphic.DrawString(test, BodyFont, BodyBrush, left, g)

      test = Pr.RpXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText
      left = LPos + 780.0F - lo_Graphic.MeasureString(test, BodyFont).Width
      g = TPos + 420.0F
      lo_Graphic.DrawString(test, BodyFont, BodyBrush, left, g)

      test = Pr.RpXML.SelectSingleNode("//UIData/UI_JDFTaxableWages").InnerText
      left = LPos + 352.0F - lo_Graphic.MeasureString(test, BodyFont).Width
      g = TPos + 474.0F
      lo_Graphic.DrawString(test, BodyFont, BodyBrush, left, g)

      test = Pr.RpXML.SelectSingleNode("//UIData/UI_JDFAmount").InnerText
      left = LPos + 780.0F - lo_Graphic.MeasureString(test, BodyFont).Width
      g = TPos + 474.0F
      lo_Graphic.DrawString(test, BodyFont, BodyBrush, left, g)

      test = Pr.RpXML.SelectSingleNode("//UIData/UI_TDITaxableWages").InnerText
      left = LPos + 352.0F - lo_Graphic.MeasureString(test, BodyFont).Width
      g = TPos + 528.0F
      lo_Graphic.DrawString(test, BodyFont, BodyBrush, left, g)

      test = Pr.RpXML.SelectSingleNode("//UIData/UI_TDIAmount").InnerText
      left = LPos + 780.0F - lo_Graphic.MeasureString(test, BodyFont).Width
      g = TPos + 528.0F
      lo_Graphic.DrawString(test, BodyFont, BodyBrush, left, g)

      test = Pr.RpXML.SelectSingleNode("//UIData/UI_TotalTaxDue").InnerText
      left = LPos + 780.0F - lo_Graphic.MeasureString(test, BodyFont).Width
      g = TPos + 587.0F
      lo_Graphic.DrawString(test, BodyFont, BodyBrush, left, g)

      test = Pr.RpXML.SelectSingleNode("//AdditionalData/ChangeInStatus").InnerText
      ' Only the exact text "True" prints "yes"; "true", empty or any other value prints "no".
      If test = "True" Then test = "yes" Else test = "no"
      left = LPos + 356.0F
      g = TPos + 605.0F
      lo_Graphic.DrawString(test, BodyFont, BodyBrush, left, g)

      test = Pr.RpXML.SelectSingleNode("//UIData/UI_LastPayDate").InnerText

      ' The literal "None" is printed once at x 351, to the right of the YR. caption, instead of
      ' being split across the three date blanks.
      If test = "None" Then
        test = "None"
        left = LPos + 351.0F
        g = TPos + 626.0F
        lo_Graphic.DrawString(test, BodyFont, BodyBrush, left, g)
      Else
        ' Otherwise the text is read by position: characters 0–1 are the month, 3–4 the day and
        ' 6–7 the year, and characters 2 and 5 are skipped. A leading "0" is dropped, so "07"
        ' prints as "7", while the year keeps both characters. A value shorter than eight
        ' characters makes Substring throw ArgumentOutOfRangeException.
        ls_DateLastPaid = test
        If ls_DateLastPaid.Substring(0, 1) = "0" Then test = ls_DateLastPaid.Substring(1, 1) Else test = ls_DateLastPaid.Substring(0, 2)
        left = LPos + 221.0F
        g = TPos + 623.0F
        lo_Graphic.DrawString(test, BodyFont, BodyBrush, left, g)

        If ls_DateLastPaid.Substring(3, 1) = "0" Then test = ls_DateLastPaid.Substring(4, 1) Else test = ls_DateLastPaid.Substring(3, 2)
        left = LPos + 268.0F
        g = TPos + 623.0F
        lo_Graphic.DrawString(test, BodyFont, BodyBrush, left, g)

        left = LPos + 312.0F
        g = TPos + 623.0F
        lo_Graphic.DrawString(ls_DateLastPaid.Substring(6, 2), BodyFont, BodyBrush, left, g)
      End If


      test = Pr.RpXML.SelectSingleNode("//AdditionalData/EFTFiler").InnerText
      ' An EFT filer gets an X inside the small check box at x 672; any other value draws an empty
      ' string and leaves the box blank.
      If test = "True" Then test = "X" Else test = ""
      left = LPos + 677.0F
      g = TPos + 626.0F
      lo_Graphic.DrawString(test, BodyFont, BodyBrush, left, g)

      test = Pr.RpXML.SelectSingleNode("//AdditionalData/MagMediaFiler").InnerText
      ' Magnetic-media filers get one upper-cased line instead of employee rows. It is centred on
      ' x 410 by subtracting half its measured width.
      If test = "True" Then
        test = "Wages submitted on magnetic media"
        test = test.ToUpper
        left = LPos + 410.0F - (lo_Graphic.MeasureString(test, BodyFont).Width / 2)
        g = TPos + 825.0F
        lo_Graphic.DrawString(test, BodyFont, BodyBrush, left, g)
      Else
        'Employee info

        i = 0
        ls_perSsn = ""
        ls_perName = ""
        ls_perWages = ""
        ls_perWk = ""
        ls_perHr = ""

        ' Employees on the first page always come from Page 1, whatever Pr.Page is. When that page
        ' has no Employee node the rows are simply left empty.
        If Not IsNothing(Pr.RpXML.SelectSingleNode("//Page[@Number=1]/Employee")) Then
          lo_Nodes = Pr.RpXML.SelectNodes("//Page[@Number=1]/Employee")

          For Each lo_Node In lo_Nodes

            ' Row i sits at 698 + 32.5 × i, the same spacing as the grid rules. CSng converts the
            ' Double product so the sum stays Single under Option Strict.
            g = TPos + 698.0F + CSng(i * 32.5)

            ' Each Employee node must have SSAN, LastName, FirstName, UIWages, Weeks and Hours
            ' children. A missing one makes SelectSingleNode return Nothing, and reading InnerText
            ' then throws NullReferenceException.
            ls_perSsn = lo_Node.SelectSingleNode("SSAN").InnerText
            ls_perName = lo_Node.SelectSingleNode("LastName").InnerText
            test = lo_Node.SelectSingleNode("FirstName").InnerText
            ' Builds the last name plus the first initial and a period: LastName "ABC" with
            ' FirstName "Def" gives "ABC D.". An empty first name leaves the last name alone.
            If test <> "" Then ls_perName = ls_perName + " " + test.Substring(0, 1) + "."
            ls_perWages = lo_Node.SelectSingleNode("UIWages").InnerText
            ls_perWk = lo_Node.SelectSingleNode("Weeks").InnerText
            ls_perHr = lo_Node.SelectSingleNode("Hours").InnerText

            left = LPos + 33.0F
            lo_Graphic.DrawString(ls_perSsn, BodyFont, BodyBrush, left, g)

            left = LPos + 277
            lo_Graphic.DrawString(ls_perName, BodyFont, BodyBrush, left, g)

            ' Wages, weeks and hours are right-aligned to x 729, 777 and 819, just inside the
            ' right edges of their columns; SSN and name are left-aligned.
            left = LPos + 729 - lo_Graphic.MeasureString(ls_perWages, BodyFont).Width
            lo_Graphic.DrawString(ls_perWages, BodyFont, BodyBrush, left, g)

            left = LPos + 777 - lo_Graphic.MeasureString(ls_perWk, BodyFont).Width
            lo_Graphic.DrawString(ls_perWk, BodyFont, BodyBrush, left, g)

            left = LPos + 819 - lo_Graphic.MeasureString(ls_perHr, BodyFont).Width
            lo_Graphic.DrawString(ls_perHr, BodyFont, BodyBrush, left, g)
            i = i + 1

          Next


        End If

      End If

      ' The all-pages total comes from WageList/UIWages. It is drawn in the item 20 box whether or
      ' not employee rows were drawn.
      test = Pr.RpXML.SelectSingleNode("//WageList/UIWages").InnerText
      left = LPos + 729 - lo_Graphic.MeasureString(test, BodyFont).Width
      g = TPos + 1025
      lo_Graphic.DrawString(test, BodyFont, BodyBrush, left, g)

    End If

    ' This only clears the local reference. The Graphics object was taken from Pr and is not
    ' disposed here.
    lo_Graphic = Nothing
    lo_Pen.Dispose()

  End Sub

  ''' <summary>
  ''' Draws a continuation page for the given Page node, with the same margin shift and permission
  ''' check as the primary page. It then draws a taller grid, the node's own employee rows and its
  ''' wage total. It never tests the layer flags or Pr.IsDisplayed, so grid, captions and data are
  ''' drawn for every OutputType.
  ''' </summary>
  Friend Sub TX17_Secondary(ByVal au_Page As XmlNode)

    ' Line pen setup
    Dim li_Line As Integer
    Dim lo_Pen As New Pen( _
     System.Drawing.Color.Black)

    lo_Pen.Width = 3
    Dim test As String
    Dim left As Single
    Dim g As Single
    Dim lo_Graphic As Graphics
    Dim i As Integer
    Dim ls_perSsn As String
    Dim ls_perName As String
    Dim ls_perWages As String

    Dim ls_perHr As String
    Dim lo_Node As XmlNode
    Dim ls_perWk As String

    ' Same shift as in TX17_Primary, applied to the inherited fields, so the data rows keep the
    ' same offset from the grid as on the primary page.
    LMargin = LMargin - 30
    TMargin = TMargin - 27

    LPos = LPos - 30
    TPos = TPos - 27

    lo_Graphic = Pr.Graphics

    If Not Permission Then
      g = Header("", "", "None")
      left = LPos
      NoPermission(left, g)
      lo_Pen.Dispose()
      Return
    End If

    Dim liArialFont114B As Font = New Font("Arial", 11.4F, FontStyle.Bold)
    left = LMargin + 256.0F
    g = TMargin + 44.0F
    lo_Graphic.DrawString("QUARTERLY TAX AND WAGE REPORT", liArialFont114B, BodyBrush, left, g)

    Dim liArialFont80B As Font = New Font("Arial", 8.0F, FontStyle.Bold)
    test = "EMPLOYEE QUARTERLY WAGE INFORMATION -- CONTINUED"
    left = LMargin + 256.0F
    g = TMargin + 64.0F
    lo_Graphic.DrawString(test, liArialFont80B, BodyBrush, left, g)

    ' rectangle

    left = LMargin + 30.0F
    g = TMargin + 113.0F
    ' Grid box 794 by 837, running from y 113 to 950. The header rule is at 138, and the column
    ' dividers at x 271 and 538 sit one unit left of their places on the primary grid.
    lo_Graphic.DrawRectangle(BorderPen, left, g, 794.0F, 837.0F)

    ' line

    left = LMargin + 30.0F
    g = TMargin + 138.0F
    lo_Graphic.DrawLine(BorderPen, left, g, left + 794.0F, g)

    left = LMargin + 271.0F
    g = TMargin + 113.0F
    lo_Graphic.DrawLine(BorderPen, left, g, left, g + 837.0F)

    left = LMargin + 538.0F
    g = TMargin + 113.0F
    lo_Graphic.DrawLine(BorderPen, left, g, left, g + 837.0F)

    left = LMargin + 734.0F
    g = TMargin + 113.0F
    lo_Graphic.DrawLine(BorderPen, left, g, left, g + 837.0F)

    left = LMargin + 781.0F
    g = TMargin + 113.0F
    lo_Graphic.DrawLine(BorderPen, left, g, left, g + 837.0F)
    ' 25 rules at 138 + 32.5 × n for n = 0 to 24, ending at 918. The first one falls on the header
    ' rule just drawn, and the last row runs from 918 to the box bottom at 950.
    For li_Line = 0 To 24
      left = LMargin + 30.0F
      g = TMargin + 138.0F + li_Line * 32.5F
      lo_Graphic.DrawLine(BorderPen, left, g, left + 794.0F, g)
    Next

    Dim liArialFont78B As Font
    liArialFont78B = New Font("Arial", 7.8F, FontStyle.Bold)
    g = TMargin + 116.0F
    left = LMargin + 30.0F
    lo_Graphic.DrawString("15.", liArialFont78B, BodyBrush, left, g)

    left = LMargin + 272.0F
    lo_Graphic.DrawString("16.", liArialFont78B, BodyBrush, left, g)

    left = LMargin + 539.0F
    lo_Graphic.DrawString("17.", liArialFont78B, BodyBrush, left, g)

    Dim liArialFont78 As Font
    liArialFont78 = New Font("Arial", 7.8F, FontStyle.Regular)

    left = LMargin + 48.0F
    lo_Graphic.DrawString("Social Security Number", liArialFont78, BodyBrush, left, g)

    left = LMargin + 290.0F
    lo_Graphic.DrawString("Last Name and 1st Initial of the First Name", liArialFont78, BodyBrush, left, g)

    left = LMargin + 555.0F
    lo_Graphic.DrawString("Total wages for the Quarter", liArialFont78, BodyBrush, left, g)

    Dim liArialFont6B As Font
    ' This font is 6.5 point bold, the same as the one used for the 18 and 19 numbers on the
    ' primary page.
    liArialFont6B = New Font("Arial", 6.5F, FontStyle.Bold)
    left = LMargin + 736.0F
    lo_Graphic.DrawString("18.", liArialFont6B, BodyBrush, left, g)

    left = LMargin + 784.0F
    lo_Graphic.DrawString("19.", liArialFont6B, BodyBrush, left, g)

    Dim liArialFont65 As Font
    liArialFont65 = New Font("Arial", 6.5F, FontStyle.Regular)
    left = LMargin + 749.0F
    lo_Graphic.DrawString("Weeks", liArialFont65, BodyBrush, left, g)

    left = LMargin + 797.0F
    lo_Graphic.DrawString("Hours", liArialFont65, BodyBrush, left, g)
    left = LMargin + 748.0F
    g = TMargin + 128.0F
    lo_Graphic.DrawString("Paid", liArialFont65, BodyBrush, left, g)

    left = LMargin + 793.0F
    g = TMargin + 128.0F
    lo_Graphic.DrawString("Paid", liArialFont65, BodyBrush, left, g)

    ' rectangle

    left = LMargin + 538.0F
    g = TMargin + 950.0F
    ' Per-page total box, 196 by 33 under the wages column. This page's UIWages text is
    ' right-aligned to x 729 inside it.
    lo_Graphic.DrawRectangle(BorderPen, left, g, 196.0F, 33.0F)

    Dim liArialFont55 As Font
    liArialFont55 = New Font("Arial", 5.5F, FontStyle.Regular)
    left = LMargin + 436.0F
    g = TMargin + 954.0F
    lo_Graphic.DrawString("TOTAL WAGES THIS PAGE", liArialFont55, BodyBrush, left, g)

    Dim liArialFont8B As Font
    liArialFont8B = New Font("Arial", 8.0F, FontStyle.Bold)
    left = LMargin + 539.0F
    g = TMargin + 958.0F
    lo_Graphic.DrawString("$", liArialFont8B, BodyBrush, left, g)

    'put employees here
    i = 0
    ls_perSsn = ""
    ls_perName = ""
    ls_perWages = ""
    ls_perWk = ""
    ls_perHr = ""
    ' Rows come only from this node's own Employee children, through a relative XPath on au_Page,
    ' not from Page 1. Row i sits at 147 + 32.5 × i, the grid's spacing. With no Employee children
    ' the loop does nothing and the grid stays empty.
    For Each lo_Node In au_Page.SelectNodes("Employee")
      g = TPos + 147.0F + CSng(i * 32.5)

      ls_perSsn = lo_Node.SelectSingleNode("SSAN").InnerText
      ls_perName = lo_Node.SelectSingleNode("LastName").InnerText
      test = lo_Node.SelectSingleNode("FirstName").InnerText
      ' Same name rule as on the primary page: last name, a space, the first character of
      ' FirstName and a period, or just the last name when FirstName is empty.
      If test <> "" Then ls_perName = ls_perName + " " + test.Substring(0, 1) + "."

      ls_perWages = lo_Node.SelectSingleNode("UIWages").InnerText

      ls_perWk = lo_Node.SelectSingleNode("Weeks").InnerText
      ls_perHr = lo_Node.SelectSingleNode("Hours").InnerText

      left = LPos + 33.0F
      lo_Graphic.DrawString(ls_perSsn, BodyFont, BodyBrush, left, g)

      left = LPos + 277
      lo_Graphic.DrawString(ls_perName, BodyFont, BodyBrush, left, g)

      left = LPos + 729 - lo_Graphic.MeasureString(ls_perWages, BodyFont).Width
      lo_Graphic.DrawString(ls_perWages, BodyFont, BodyBrush, left, g)

      left = LPos + 777 - lo_Graphic.MeasureString(ls_perWk, BodyFont).Width
      lo_Graphic.DrawString(ls_perWk, BodyFont, BodyBrush, left, g)

      left = LPos + 819 - lo_Graphic.MeasureString(ls_perHr, BodyFont).Width
      lo_Graphic.DrawString(ls_perHr, BodyFont, BodyBrush, left, g)

      i = i + 1
    Next

    ' The total is the UIWages child of au_Page itself. If the page has none, SelectSingleNode
    ' returns Nothing and InnerText throws.
    test = au_Page.SelectSingleNode("UIWages").InnerText
    left = LPos + 729 - lo_Graphic.MeasureString(test, BodyFont).Width
    g = TPos + 960.0F
    lo_Graphic.DrawString(test, BodyFont, BodyBrush, left, g)

    ' All eight fonts created in this method are released here. No return sits between creating
    ' and disposing them, since the permission check runs before any of them is made.
    liArialFont114B.Dispose() : liArialFont80B.Dispose() : liArialFont78B.Dispose() : liArialFont78.Dispose()
    liArialFont6B.Dispose() : liArialFont65.Dispose() : liArialFont55.Dispose() : liArialFont8B.Dispose()
    lo_Pen.Dispose()
    lo_Graphic = Nothing

  End Sub

End Class
