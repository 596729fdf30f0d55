' Draws one page of a quarterly unemployment tax and wage report onto the Graphics object held in
' gr_PrArgs, reading every value by XPath from gr_PrArgs.RpXML. Print looks up the current page
' node and sends it to Print_Primary for the main return (summary lines, scan line, barcode and
' first-page wage listing) or to Print_WageList for a continuation sheet. Each routine draws up to
' three layers: blank form artwork placed from XOfs/YOfs, then identification data and amount data
' placed from XOfs_P3/YOfs_P3. The constructor flags or IsDisplayed choose which layers appear, so
' data can also be printed alone onto stock that already carries the form. Generate_ANS builds the
' digit string with two weighted check digits that both the scan line and the barcode draw from.
Imports System.Drawing
Imports System.Drawing.Printing
Imports Neodynamic.WinControls.BarcodeProfessional

Public Class cPrTx_AZ_UC018
  Inherits cPrBase
  ''' <summary>
  ''' Layer switches set once by the constructor: pl_Prm1 gates the static form artwork, pl_Prm2 the
  ''' identification block (account, dates, rates, scan line, barcode, month names) on the primary
  ''' page, and pl_Prm3 the amounts and employee rows. On continuation pages, pl_Prm2 or pl_Prm3
  ''' turns on the whole data layer.
  ''' </summary>
  Private pl_Prm1 As Boolean
  Private pl_Prm2 As Boolean
  Private pl_Prm3 As Boolean

  ''' <summary>
  ''' Stores the arguments before calling Setup_Constants, so any constant setup that reads
  ''' gr_PrArgs sees this report's values. An OutputType outside 1 to 3 leaves all three flags at
  ''' their default False, so only gr_PrArgs.IsDisplayed can then make any layer draw.
  ''' </summary>
  Public Sub New(ByVal au_PrArgs As PrArgsType)
    MyBase.New()
    gr_PrArgs = au_PrArgs
    Setup_Constants()
    Select Case gr_PrArgs.OutputType
      Case 1 ' 3-up
        pl_Prm1 = True
        pl_Prm2 = True
        pl_Prm3 = True
      Case 2 ' 2:1
        pl_Prm1 = False
        pl_Prm2 = True
        pl_Prm3 = True
      Case 3 ' Print Parms 3 only
        pl_Prm1 = False
        pl_Prm2 = False
        pl_Prm3 = True
    End Select
  End Sub 'New

  ''' <summary>
  ''' Entry point for one page: the page number in gr_PrArgs picks the Page element, and its
  ''' PageType text picks the layout.
  ''' </summary>
  Public Sub Print()
    Dim ln_PageNode As Xml.XmlNode
    Dim ls_PageType As String

    ' The XPath is built by concatenating the page number, so a page absent from RpXML makes
    ' ln_PageNode Nothing and the next line throws.
    ln_PageNode = gr_PrArgs.RpXML.SelectSingleNode("//Page[@Number=" & gr_PrArgs.Page & "]")
    ls_PageType = ln_PageNode.SelectSingleNode("PageType").InnerText
    ' The match is exact and case-sensitive: only "Primary" gets the main form, and every other
    ' PageType, including an empty one, is drawn as a wage-list continuation using this page's
    ' node.
    Select Case ls_PageType
      Case "Primary"
        Print_Primary()
      Case Else
        Print_WageList(ln_PageNode)
    End Select
  End Sub 'Print


  ''' <summary>
  ''' Draws the main return. The first block is the form artwork; the second holds the account
  ''' number, dates, rate, scan line, barcode, name and address; the third holds the summary
  ''' amounts, monthly employee counts, and the employees and totals of page 1. Artwork coordinates
  ''' add to XOfs/YOfs and data coordinates to XOfs_P3/YOfs_P3, so the two can be aligned
  ''' separately.
  ''' </summary>
  Friend Sub Print_Primary()
    Dim lo_FrontBrush As System.Drawing.Brush
    Dim lb_BackBrush As System.Drawing.Brush
    Dim lo_Pen As System.Drawing.Pen
    Dim li_Shading As Integer
    Dim li_Loop As Integer
    Dim ls_FirstMonthOfQrtr As String = ""
    Dim ls_SecondMonthOfQrtr As String = ""
    Dim ls_ThirdMonthOfQrtr As String = ""

    Dim li_PntWidth As Int32
    Dim lo_Font As System.Drawing.Font
    Dim ls_ANS As String

    Dim ll_PointX As Single
    Dim ll_PointY As Single
    Dim ls_Line As String
    Dim lf_CharWidth As Single
    Dim ls_UIAcctNum As String

    ' Both origin pairs are moved left and up in place before anything is drawn, so every
    ' coordinate below is measured from the shifted origins.
    XOfs -= 31.0! 'Left Margin
    YOfs -= 19.0! 'Top Margin

    XOfs_P3 -= 31.0! 'Left Margin
    YOfs_P3 -= 19.0! 'Top Margin

    ' Establish Constants

    'Force Shading between 0 - 50%
    li_Shading = 225 + (100 - gr_PrArgs.Shading)
    ' Higher Shading gives a darker gray: Shading 100 gives 225, Shading 90 gives 235, and Shading
    ' 70 or less reaches 255 (white). For example, Shading 40 yields 285, which is capped to 255.
    If li_Shading > 255 Then
      li_Shading = 255
      If li_Shading < 0 Then li_Shading = 0
    End If

    ' An opaque gray with equal red, green and blue; it fills only the vertical band behind the
    ' rotated text at the end of the artwork layer.
    Dim lb_BackGround As Color = Color.FromArgb(255, li_Shading, li_Shading, li_Shading)

    lo_Pen = New System.Drawing.Pen(System.Drawing.Color.Black)
    lo_FrontBrush = New SolidBrush(Color.Black)
    lb_BackBrush = New SolidBrush(lb_BackGround)

    With gr_PrArgs.Graphics
      ' When the form may not be drawn at full size, only the base Header output and the
      ' NoPermission notice are drawn, starting at the data origin and at the Y that Header
      ' returns. The method then exits before any form or data is drawn.
      If Not FullSizedForm Then
        ll_PointY = Header("", "", "None")
        ll_PointX = XOfs_P3
        NoPermission(ll_PointX, ll_PointY)
        Exit Sub
      End If

      ' Layer 1, the blank form: on screen previews it is always drawn, and when printing only for
      ' OutputType 1.
      If gr_PrArgs.IsDisplayed Or pl_Prm1 Then

        '    ' Define Fonts
        lf_CharWidth = .MeasureString("X", FontScan).Height * 0.8!
        lo_Font = New Font("Arial", 9.8!, FontStyle.Regular)

        ' Name & Address
        ll_PointX = XOfs + 52!
        ll_PointY = YOfs + 14!
        .DrawString("ARIZONA DEPARTMENT OF ECONOMIC SECURITY", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ll_PointX = XOfs + 171!
        ll_PointY = YOfs + 31!
        .DrawString("PO BOX 52027", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ll_PointX = XOfs + 135!
        ll_PointY = YOfs + 48!
        .DrawString("PHOENIX, AZ 85072-2027", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ll_PointX = XOfs + 133!
        ll_PointY = YOfs + 66!
        .DrawString("Telephone (602) 602-771-6601", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        lo_Font = New Font("Arial", 9.0!, FontStyle.Regular)

        ls_Line = "ARIZONA ACCOUNT NUMBER"
        ' Labels on this right-hand column are right-aligned: the measured text width is
        ' subtracted from an edge near 660, so their right ends line up whatever the font metrics.
        ll_PointX = XOfs + 661! - .MeasureString(ls_Line, lo_Font).Width
        ll_PointY = YOfs + 73!
        .DrawString(ls_Line, lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ls_Line = "CALENDAR QUARTER ENDING"
        ll_PointX = XOfs + 662! - .MeasureString(ls_Line, lo_Font).Width
        ll_PointY = YOfs + 90!
        .DrawString(ls_Line, lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ls_Line = "TO AVOID PENALTY MAIL BY"
        ll_PointX = XOfs + 660! - .MeasureString(ls_Line, lo_Font).Width
        ll_PointY = YOfs + 107!
        .DrawString(ls_Line, lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ls_Line = "FEDERAL ID NO."
        ll_PointX = XOfs + 658! - .MeasureString(ls_Line, lo_Font).Width
        ll_PointY = YOfs + 124!
        .DrawString(ls_Line, lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        lo_Font = New Font("Arial", 8.5!, FontStyle.Regular)

        ll_PointX = XOfs + 476!
        ll_PointY = YOfs + 157!
        .DrawString("For Online Filing:", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        lo_Font = New Font("Arial", 8.8!, FontStyle.Bold)

        ll_PointX = XOfs + 573!
        ll_PointY = YOfs + 155!
        .DrawString("www.azui.com", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ll_PointX = XOfs + 575!
        ll_PointY = YOfs + 169!
        .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX + 86!, ll_PointY)


        ll_PointX = XOfs + 479!
        ll_PointY = YOfs + 176!
        .DrawRectangle(lo_Pen, ll_PointX, ll_PointY, 174!, 32!)

        lo_Font = New Font("Arial", 11.7!, FontStyle.Bold)

        ' Line 1 Box Words
        ll_PointX = XOfs + 404!
        ll_PointY = YOfs + 296!
        .DrawString("USE BLACK INK ONLY", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)


        lo_Font = New Font("Arial", 9.9!, FontStyle.Bold)


        ll_PointX = XOfs + 51!
        ll_PointY = YOfs + 312!
        .DrawString("UNEMPLOYMENT TAX AND WAGE REPORT", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        lo_Font = New Font("Arial", 8.5!, FontStyle.Bold)


        ll_PointX = XOfs + 51!
        ll_PointY = YOfs + 339!
        .DrawString("A.   NUMBER OF EMPLOYEES -", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        lo_Font = New Font("Arial", 8.7!, FontStyle.Regular)

        ls_Line = "Report for each month, the number of full and part-time"
        ll_PointX = XOfs + 51!
        ll_PointY = YOfs + 356!
        .DrawString(ls_Line, lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ls_Line = "covered workers  who  worked during  or  received pay"
        ll_PointX = XOfs + 51!
        ll_PointY = YOfs + 369!
        .DrawString(ls_Line, lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ls_Line = "subject  to  UI  Taxes  for  the  payroll  period  which"
        ll_PointX = XOfs + 51!
        ll_PointY = YOfs + 383!
        .DrawString(ls_Line, lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ll_PointX = XOfs + 51!
        ll_PointY = YOfs + 397!
        .DrawString("includes the 12th of the month.", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ' Three blank entry lines, 49 units apart and 122 wide, ending at X 298. The monthly
        ' employee counts in the data layer are right-aligned to X 290 at Y 420, 470 and 520, just
        ' above these lines.
        ll_PointX = XOfs + 176!
        ll_PointY = YOfs + 442!
        .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX + 122!, ll_PointY)

        ll_PointX = XOfs + 176!
        ll_PointY = YOfs + 491!
        .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX + 122!, ll_PointY)

        ll_PointX = XOfs + 176!
        ll_PointY = YOfs + 540!
        .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX + 122!, ll_PointY)


        lo_Font = New Font("Arial", 8.5!, FontStyle.Bold)


        ll_PointX = XOfs + 51!
        ll_PointY = YOfs + 569!
        .DrawString("B.   WAGES -", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        lo_Font = New Font("Arial", 8.7!, FontStyle.Regular)

        ls_Line = "List all employees in Social Security"
        ll_PointX = XOfs + 128!
        ll_PointY = YOfs + 569!
        .DrawString(ls_Line, lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ls_Line = "Number  order,  or  alphabetically  by  last  name."
        ll_PointX = XOfs + 51!
        ll_PointY = YOfs + 582!
        .DrawString(ls_Line, lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ls_Line = "Please  use  white  paper  in  the  same  format  for"
        ll_PointX = XOfs + 51!
        ll_PointY = YOfs + 596!
        .DrawString(ls_Line, lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ls_Line = "additional  employees.  If  you  have  six  or  more"
        ll_PointX = XOfs + 51!
        ll_PointY = YOfs + 610!
        .DrawString(ls_Line, lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ls_Line = "employees, consider reporting via magnetic media."
        ll_PointX = XOfs + 51!
        ll_PointY = YOfs + 624!
        .DrawString(ls_Line, lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ls_Line = "Ask  for  ""Arizona  Magnetic  Media  Reporting"""
        ll_PointX = XOfs + 51!
        ll_PointY = YOfs + 638!
        .DrawString(ls_Line, lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ls_Line = "(PAU-430). We support diskette and cartridge media."
        ll_PointX = XOfs + 51!
        ll_PointY = YOfs + 652!
        .DrawString(ls_Line, lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ls_Line = "Or consider online reporting at"
        ll_PointX = XOfs + 51!
        ll_PointY = YOfs + 665!
        .DrawString(ls_Line, lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)


        lo_Font = New Font("Arial", 8.7!, FontStyle.Bold)

        ll_PointX = XOfs + 220!
        ll_PointY = YOfs + 665!
        .DrawString("www.azui.com.", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ll_PointX = XOfs + 223!
        ll_PointY = YOfs + 678!
        .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX + 84!, ll_PointY)


        lo_Font = New Font("Arial", 8.5!, FontStyle.Bold)


        ll_PointX = XOfs + 380!
        ll_PointY = YOfs + 332!
        .DrawString("C.   WAGE SUMMARY -", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        lo_Font = New Font("Arial", 7.8!, System.Drawing.FontStyle.Regular)

        ll_PointX = XOfs + 515!
        ll_PointY = YOfs + 333!
        .DrawString("See Reverse For Instructions", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)


        lo_Font = New Font("Arial", 8.4!, FontStyle.Bold)


        ll_PointX = XOfs + 379!
        ll_PointY = YOfs + 365!
        .DrawString("1.", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        lo_Font = New Font("Arial", 8.4!, FontStyle.Bold)

        ll_PointX = XOfs + 405!
        ll_PointY = YOfs + 365!
        .DrawString("TOTAL WAGES PAID IN QUARTER", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        lo_Font = New Font("Arial", 7.8!, FontStyle.Regular)

        ll_PointX = XOfs + 405!
        ll_PointY = YOfs + 379!
        .DrawString("From Section B. Wage Listing", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)


        ' The amount slot has a dollars rule from 669 to 774, a printed "." at 775 and a cents
        ' rule from 782 to 810. This matches the data layer, which right-aligns dollars to 772 and
        ' starts cents at 782.
        ll_PointX = XOfs + 669!
        ll_PointY = YOfs + 381!
        .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX + 105!, ll_PointY)

        ll_PointX = XOfs + 775!
        ll_PointY = YOfs + 372!
        .DrawString(".", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ll_PointX = XOfs + 782!
        ll_PointY = YOfs + 381!
        .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX + 28!, ll_PointY)


        lo_Font = New Font("Arial", 8.4!, FontStyle.Bold)


        ll_PointX = XOfs + 379!
        ll_PointY = YOfs + 395!
        .DrawString("2.", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        lo_Font = New Font("Arial", 8.4!, FontStyle.Bold)

        ll_PointX = XOfs + 405!
        ll_PointY = YOfs + 395!
        .DrawString("SUBTRACT EXCESS WAGES", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        lo_Font = New Font("Arial", 7.8!, FontStyle.Regular)

        ll_PointX = XOfs + 405!
        ll_PointY = YOfs + 410!
        .DrawString("Cannot exceed Line 1 - See instructions", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)


        ll_PointX = XOfs + 669!
        ll_PointY = YOfs + 405!
        .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX + 105!, ll_PointY)

        ll_PointX = XOfs + 775!
        ll_PointY = YOfs + 396!
        .DrawString(".", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ll_PointX = XOfs + 782!
        ll_PointY = YOfs + 405!
        .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX + 28!, ll_PointY)


        lo_Font = New Font("Arial", 8.4!, FontStyle.Bold)


        ll_PointX = XOfs + 379!
        ll_PointY = YOfs + 431!
        .DrawString("3.", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        lo_Font = New Font("Arial", 8.4!, FontStyle.Bold)

        ll_PointX = XOfs + 405!
        ll_PointY = YOfs + 429!
        .DrawString("TAXABLE WAGES PAID", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        lo_Font = New Font("Arial", 7.8!, FontStyle.Regular)

        ll_PointX = XOfs + 405!
        ll_PointY = YOfs + 443!
        .DrawString("Up to $7000 per Employee - Line 1 minus line 2", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ll_PointX = XOfs + 669!
        ll_PointY = YOfs + 443!
        .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX + 105!, ll_PointY)

        ll_PointX = XOfs + 775!
        ll_PointY = YOfs + 434!
        .DrawString(".", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ll_PointX = XOfs + 782!
        ll_PointY = YOfs + 443!
        .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX + 28!, ll_PointY)


        lo_Font = New Font("Arial", 8.4!, FontStyle.Bold)


        ll_PointX = XOfs + 379!
        ll_PointY = YOfs + 464!
        .DrawString("4.", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        lo_Font = New Font("Arial", 8.4!, FontStyle.Bold)

        ll_PointX = XOfs + 405!
        ll_PointY = YOfs + 464!
        .DrawString("TAX DUE", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        lo_Font = New Font("Arial", 7.8!, FontStyle.Regular)

        ll_PointX = XOfs + 405!
        ll_PointY = YOfs + 478!
        ' The rate itself is not part of this text: the data layer prints it as a percentage at
        ' (519, 473) and as a decimal at (546, 486), after these two captions.
        .DrawString("Line 3 X Tax Rate of", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ll_PointX = XOfs + 405!
        ll_PointY = YOfs + 490!
        .DrawString("The decimal equivalent =", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ll_PointX = XOfs + 669!
        ll_PointY = YOfs + 480!
        .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX + 105!, ll_PointY)

        ll_PointX = XOfs + 775!
        ll_PointY = YOfs + 471!
        .DrawString(".", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ll_PointX = XOfs + 782!
        ll_PointY = YOfs + 480!
        .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX + 28!, ll_PointY)


        lo_Font = New Font("Arial", 8.4!, FontStyle.Bold)


        ll_PointX = XOfs + 379!
        ll_PointY = YOfs + 506!
        .DrawString("5.", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        lo_Font = New Font("Arial", 8.4!, FontStyle.Bold)

        ll_PointX = XOfs + 405!
        ll_PointY = YOfs + 506!
        .DrawString("ADD INTEREST DUE", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        lo_Font = New Font("Arial", 7.8!, FontStyle.Regular)

        ll_PointX = XOfs + 405!
        ll_PointY = YOfs + 521!
        .DrawString("1% of Tax Due for each month payment is late", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)


        ll_PointX = XOfs + 669!
        ll_PointY = YOfs + 520!
        .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX + 105!, ll_PointY)

        ll_PointX = XOfs + 775!
        ll_PointY = YOfs + 511!
        .DrawString(".", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ll_PointX = XOfs + 782!
        ll_PointY = YOfs + 520!
        .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX + 28!, ll_PointY)


        lo_Font = New Font("Arial", 8.4!, FontStyle.Bold)


        ll_PointX = XOfs + 379!
        ll_PointY = YOfs + 542!
        .DrawString("6.", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        lo_Font = New Font("Arial", 8.4!, FontStyle.Bold)

        ll_PointX = XOfs + 405!
        ll_PointY = YOfs + 542!
        .DrawString("ADD PENALTY FOR LATE REPORT", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        lo_Font = New Font("Arial", 7.8!, FontStyle.Regular)

        ll_PointX = XOfs + 405!
        ll_PointY = YOfs + 557!
        .DrawString("0.10% of Line 1 ($35 min / $200 max)", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)


        ll_PointX = XOfs + 669!
        ll_PointY = YOfs + 555!
        .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX + 105!, ll_PointY)

        ll_PointX = XOfs + 775!
        ll_PointY = YOfs + 546!
        .DrawString(".", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ll_PointX = XOfs + 782!
        ll_PointY = YOfs + 555!
        .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX + 28!, ll_PointY)


        lo_Font = New Font("Arial", 8.4!, FontStyle.Bold)


        ll_PointX = XOfs + 379!
        ll_PointY = YOfs + 576!
        .DrawString("7.", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        lo_Font = New Font("Arial", 8.4!, FontStyle.Bold)

        ll_PointX = XOfs + 405!
        ll_PointY = YOfs + 576!
        .DrawString("ADD JOB TRAINING TAX DUE", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        lo_Font = New Font("Arial", 7.8!, FontStyle.Regular)

        ll_PointX = XOfs + 405!
        ll_PointY = YOfs + 591!
        .DrawString("0.10% of Line 3", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ll_PointX = XOfs + 669!
        ll_PointY = YOfs + 591!
        .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX + 105!, ll_PointY)

        ll_PointX = XOfs + 775!
        ll_PointY = YOfs + 582!
        .DrawString(".", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ll_PointX = XOfs + 782!
        ll_PointY = YOfs + 591!
        .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX + 28!, ll_PointY)


        lo_Font = New Font("Arial", 8.4!, FontStyle.Bold)

        ll_PointX = XOfs + 379!
        ll_PointY = YOfs + 608!
        .DrawString("8.", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        lo_Font = New Font("Arial", 8.4!, FontStyle.Bold)

        ll_PointX = XOfs + 405!
        ll_PointY = YOfs + 608!
        .DrawString("TOTAL PAYMENT DUE", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        lo_Font = New Font("Arial", 7.8!, FontStyle.Regular)

        ll_PointX = XOfs + 405!
        ll_PointY = YOfs + 622!
        .DrawString("If the sum of lines 4 & 7 is equal to or less than", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)


        ll_PointX = XOfs + 405!
        ll_PointY = YOfs + 635!
        .DrawString("$9.99, payment of the taxes due is not required.", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)


        ll_PointX = XOfs + 669!
        ll_PointY = YOfs + 621!
        .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX + 105!, ll_PointY)

        ll_PointX = XOfs + 775!
        ll_PointY = YOfs + 612!
        .DrawString(".", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ll_PointX = XOfs + 782!
        ll_PointY = YOfs + 621!
        .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX + 28!, ll_PointY)


        lo_Font = New Font("Arial", 8.4!, FontStyle.Bold)


        ll_PointX = XOfs + 379!
        ll_PointY = YOfs + 650!
        .DrawString("9.", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        lo_Font = New Font("Arial", 8.4!, FontStyle.Bold)

        ll_PointX = XOfs + 405!
        ll_PointY = YOfs + 650!
        .DrawString("SUBTRACT ANY CREDIT BALANCE", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        lo_Font = New Font("Arial", 7.8!, FontStyle.Regular)

        ll_PointX = XOfs + 405!
        ll_PointY = YOfs + 663!
        .DrawString("If a balance is listed, subtract from Line 8.", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ll_PointX = XOfs + 669!
        ll_PointY = YOfs + 663!
        .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX + 105!, ll_PointY)

        ll_PointX = XOfs + 775!
        ll_PointY = YOfs + 654!
        .DrawString(".", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ll_PointX = XOfs + 782!
        ll_PointY = YOfs + 663!
        .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX + 28!, ll_PointY)


        lo_Font = New Font("Arial", 8.4!, FontStyle.Bold)

        ll_PointX = XOfs + 375!
        ll_PointY = YOfs + 685!
        .DrawString("10.", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        lo_Font = New Font("Arial", 8.4!, FontStyle.Bold)

        ll_PointX = XOfs + 405!
        ll_PointY = YOfs + 685!
        .DrawString("AMOUNT PAID", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        lo_Font = New Font("Arial", 7.8!, FontStyle.Regular)

        ll_PointX = XOfs + 405!
        ll_PointY = YOfs + 697!
        .DrawString("Make check payable to DES-Unemployment Tax", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ll_PointX = XOfs + 669!
        ll_PointY = YOfs + 705!
        .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX + 105!, ll_PointY)

        ll_PointX = XOfs + 775!
        ll_PointY = YOfs + 696!
        .DrawString(".", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ll_PointX = XOfs + 782!
        ll_PointY = YOfs + 705!
        .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX + 28!, ll_PointY)


        lo_Font = New Font("Arial", 7.5!, FontStyle.Bold)

        ll_PointX = XOfs + 405!
        ll_PointY = YOfs + 710!
        .DrawString("LIEN MAY BE FILED WITHOUT FURTHER NOTICE ON DELINQUENT TAXES.", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ' Seven horizontal rules 30.2 units apart, from Y 751 to about 932, form six bands. The
        ' first band holds the column captions, which leaves five rows for the employees that the
        ' data layer writes from Y 784 in 30-unit steps.
        ll_PointX = XOfs + 52!
        For li_Loop = 0 To 6
          ll_PointY = YOfs + 751! + (li_Loop * 30.2!) 'start off
          .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX + 750!, ll_PointY)
        Next li_Loop

        ' Column dividers: X 262 separates SSN from name over the 180-unit grid, and X 601
        ' separates name from wages, running 245 units down through the totals block.
        ll_PointX = XOfs + 262!
        ll_PointY = YOfs + 751!
        .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX, ll_PointY + 180!)


        ll_PointX = XOfs + 601!
        ll_PointY = YOfs + 751!
        .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX, ll_PointY + 245!)

        ' Four rules at Y 966 to 1056, from X 452 to 802, bound the "this page" and "all pages"
        ' total rows and the preparer fields. The next three rules, on the left, serve the
        ' signature, title and date entries.
        ll_PointX = XOfs + 452!
        For li_Loop = 0 To 3
          ll_PointY = YOfs + 966! + (li_Loop * 30)
          .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX + 350!, ll_PointY)
        Next li_Loop


        ll_PointX = XOfs + 52!
        ll_PointY = YOfs + 996!
        .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX + 390, ll_PointY)


        ll_PointX = XOfs + 52!
        ll_PointY = YOfs + 1026!
        .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX + 390, ll_PointY)

        ll_PointX = XOfs + 52!
        ll_PointY = YOfs + 1056!
        .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX + 390, ll_PointY)


        lo_Font = New Font("Arial", 7.8!, FontStyle.Regular)

        ll_PointX = XOfs + 50!
        ll_PointY = YOfs + 760!
        .DrawString("1.  Employee Social Security Number", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)


        ll_PointX = XOfs + 318!
        ll_PointY = YOfs + 760!
        .DrawString("2.  Employee Name", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        lo_Font = New Font("Arial", 6.7!, FontStyle.Italic)

        ll_PointX = XOfs + 425!
        ll_PointY = YOfs + 761!
        .DrawString("(Last, First)", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        lo_Font = New Font("Arial", 7.8!, FontStyle.Regular)

        ll_PointX = XOfs + 618!
        ll_PointY = YOfs + 760!
        .DrawString("3.  Total Wages Paid in Quarter", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)


        lo_Font = New Font("Arial", 7.7!, FontStyle.Regular)

        ll_PointX = XOfs + 451!
        ll_PointY = YOfs + 944!
        .DrawString("TOTAL WAGES THIS PAGE", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ll_PointX = XOfs + 451!
        ll_PointY = YOfs + 977!
        .DrawString("TOTAL WAGES ALL PAGES", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)


        lo_Font = New Font("Arial", 7.8!, FontStyle.Regular)

        ll_PointX = XOfs + 50!
        ll_PointY = YOfs + 980!
        .DrawString("Signature:", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ll_PointX = XOfs + 50!
        ll_PointY = YOfs + 1013!
        .DrawString("Title:", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ll_PointX = XOfs + 50!
        ll_PointY = YOfs + 1042!
        .DrawString("Date:", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)


        ll_PointX = XOfs + 449!
        ll_PointY = YOfs + 1013!
        .DrawString("Prepared by:", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ll_PointX = XOfs + 449!
        ll_PointY = YOfs + 1042!
        .DrawString("Telephone:", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        lo_Font = New Font("Arial", 9.9!, FontStyle.Bold)

        ll_PointX = XOfs + 298!
        ll_PointY = YOfs + 1060!
        .DrawString("PHOTO COPY FOR YOUR RECORDS", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ' Shaded band 36 wide and 728 tall at the far left of the form, from Y 311 to 1039; the
        ' rotated notice below is drawn over it.
        ll_PointX = XOfs + 12!
        ll_PointY = YOfs + 311!
        .FillRectangle(lb_BackBrush, ll_PointX, ll_PointY, 36.0!, 728.0!)

        ' After a -90 degree rotation a drawing point (u, v) lands at page position (v, -u). So
        ' the call below with (-YOfs - 787, XOfs + 21) puts the text start at page X XOfs + 21 and
        ' Y YOfs + 787, and the text reads upward inside the shaded band.
        .RotateTransform(-90)

        lo_Font = New Font("Arial", 13.3!, FontStyle.Bold)

        .DrawString("PLEASE  RETURN  ORIGINAL", lo_Font, lo_FrontBrush, -YOfs - 787!, XOfs + 21!)

        ' Rotating back by +90 cancels the earlier rotation before any later drawing uses this
        ' Graphics object; without it, every data layer call would be drawn sideways.
        .RotateTransform(90)


      End If

      ' PerfPage Parm 2 Second
      If gr_PrArgs.IsDisplayed Or pl_Prm2 Then

        ls_UIAcctNum = gr_PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText

        If ls_UIAcctNum = "" Then
          ls_UIAcctNum = "0000000"
        Else
          ls_UIAcctNum = ls_UIAcctNum.Replace("-", "")
          ls_UIAcctNum = ls_UIAcctNum.Replace(" ", "")
          If ls_UIAcctNum.Length > 7 Then ls_UIAcctNum.Substring(0, 7)
          If ls_UIAcctNum.Length < 7 Then ls_UIAcctNum.PadLeft(7, "0")
        End If

        ' The scan string from Generate_ANS is used twice: its first 16 characters form the
        ' printed scan line, and its first 8 characters (account plus first check digit) begin the
        ' barcode value.
        ls_ANS = Generate_ANS()
        ' The rate is turned into four or five digits with no point: UI_Rate 2.7 becomes 0.027,
        ' which formats as ".0270" (the "#" drops the zero before the point) and then as "0270".
        ls_Line = gr_PrArgs.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText
        ls_Line = Format(CDec(ls_Line) / 100, "#.0000#")
        ls_Line = ls_Line.Replace(".", "")

        ' Scan line layout: 15 characters, one space, the final check digit, three spaces, then
        ' the rate digits. For example, a scan string of 0012345912300101 with rate 2.7 gives
        ' "001234591230010 1   0270".
        ls_Line = ls_ANS.Substring(0, 15) & " " & ls_ANS.Substring(15, 1) & "   " & ls_Line

        ' The scan line and the barcode under it share the data origin, so they move with
        ' XOfs_P3/YOfs_P3 together with the other data fields.
        ll_PointX = XOfs_P3 + 83!
        ll_PointY = YOfs_P3 + 121!
        .DrawString(ls_Line, FontScan, lo_FrontBrush, ll_PointX, ll_PointY)

        ll_PointX = XOfs_P3 + 71!
        ll_PointY = YOfs_P3 + 137!

        ' The barcode value is the account plus its check digit, followed by the full Year text
        ' and the Quarter text: for example "00123459" plus the year and "3". It is drawn as
        ' Codabar with no human-readable text and no added checksum, and the control sizes itself
        ' automatically.
        ls_Line = ls_ANS.Substring(0, 8)
        ls_Line &= gr_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
        ls_Line &= gr_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText

        ' LicenseOwner is required. 
        ' Set it to your email or application company name.

        Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional.LicenseOwner = "Sample Owner-Developer"
        ' LicenseKey is required. It can be purchased at http://store.neodynamic.com
        Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional.LicenseKey = MY_LICENSE_KEY

        'Create a new BarcodeProfessional object
        With New BarcodeProfessional

          ' text to be displayed inside the barcode
          .Text = ""

          ' value of barcode
          .Code = ls_Line

          'Specify the symbology type for creating the barcode                
          .Symbology = Neodynamic.WinControls.BarcodeProfessional.Symbology.Codabar

          'Determines whether text is displayed Or Not inside the barcode
          .DisplayCode = False

          'Height of barcode in pixels. Default Is 50.
          .BarHeight = 35

          'Width of barcode in pixels. Default is 200.
          .Width = 130

          'width of narrow bar in pixels. Default is 1
          .BarWidth = 1

          ' Default Is 3
          .BarRatio = 3

          'Does not insert checksum char
          .AddChecksum = False

          'Enables the automatic sizing.
          '(The width And height property will be automatically calculated by the control)
          .AutoSize = True
          'Draw the barcode into the graphics canvas
          .DrawOnCanvas(gr_PrArgs.Graphics, New System.Drawing.PointF(ll_PointX, ll_PointY), 0.95)

        End With

        ' Top Set Of Data
        ' Name & Address

        ls_Line = gr_PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
        ' Name and address block: the company name starts at Y 190, and each following line is
        ' placed one CharHt01 lower than the one before.
        ll_PointX = XOfs_P3 + 83!
        ll_PointY = YOfs_P3 + 190!
        .DrawString(ls_Line, FontScan, lo_FrontBrush, ll_PointX, ll_PointY)

        Dim lf_RunningY As Single
        ' lf_RunningY tracks the Y of the last name or DBA line drawn, relative to YOfs_P3. The
        ' address loop adds to this value rather than to a fixed Y.
        lf_RunningY = 190.0

        ls_Line = gr_PrArgs.RpXML.SelectSingleNode("//Company/DoingBusinessAs").InnerText.ToUpper
        ' The DBA line is drawn only when DoingBusinessAs has text. Only then does the running Y
        ' move down one line, so the address follows directly under whichever line came last.
        If ls_Line.Length > 0 Then
          ll_PointX = XOfs_P3 + 83!
          ll_PointY = YOfs_P3 + 190! + CharHt01
          .DrawString("DBA: " & ls_Line, FontScan, lo_FrontBrush, ll_PointX, ll_PointY)

          lf_RunningY += CharHt01
        End If

        ' cPrAddress receives the Company element and exposes the formatted address as the Lines
        ' array; each entry becomes one printed line.
        Dim lr_Address As New cPrAddress(gr_PrArgs.RpXML.SelectSingleNode("//Company"))

        For li_Loop = 0 To lr_Address.Lines.GetUpperBound(0)
          ls_Line = lr_Address.Lines(li_Loop).ToUpper
          ' FitText is given a 390-unit limit, so the line ends by X 83 + 390 = 473 from the data
          ' origin, short of the right-hand column that starts at 675.
          ls_Line = FitText(ls_Line, 390!, FontScan)

          ll_PointX = XOfs_P3 + 83!
          ll_PointY = YOfs_P3 + lf_RunningY + (CharHt01 * (li_Loop + 1))
          .DrawString(ls_Line, FontScan, lo_FrontBrush, ll_PointX, ll_PointY)
        Next

        ' Dashes and spaces are removed. An 8-character result is shown as seven characters, a
        ' space, then the last character, so "12345678" prints as "1234567 8"; any other length
        ' prints unchanged.
        ls_Line = gr_PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText '"888-888-88 9 X"
        ls_Line = ls_Line.Replace("-", "")
        ls_Line = ls_Line.Replace(" ", "")
        If ls_Line.Length = 8 Then ls_Line = ls_Line.Substring(0, 7) & " " & ls_Line.Substring(7, 1)
        ll_PointX = XOfs_P3 + 675!
        ll_PointY = YOfs_P3 + 70!
        .DrawString(ls_Line, FontScan, lo_FrontBrush, ll_PointX, ll_PointY)

        ' CDate parses DateEnd using the current culture, and the base DateFormat decides the
        ' printed form. DateDue below follows the same path.
        ls_Line = Format(CDate(gr_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText), DateFormat)
        ll_PointX = XOfs_P3 + 675!
        ll_PointY = YOfs_P3 + 87!
        .DrawString(ls_Line, FontScan, lo_FrontBrush, ll_PointX, ll_PointY)

        ls_Line = Format(CDate(gr_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText), DateFormat)
        ll_PointX = XOfs_P3 + 675!
        ll_PointY = YOfs_P3 + 104!
        .DrawString(ls_Line, FontScan, lo_FrontBrush, ll_PointX, ll_PointY)

        ' The federal ID is printed with its dashes and spaces removed and no other reformatting.
        ls_Line = gr_PrArgs.RpXML.SelectSingleNode("//Company/FEIN").InnerText
        ls_Line = ls_Line.Replace("-", "")
        ls_Line = ls_Line.Replace(" ", "")
        ll_PointX = XOfs_P3 + 675!
        ll_PointY = YOfs_P3 + 121!
        .DrawString(ls_Line, FontScan, lo_FrontBrush, ll_PointX, ll_PointY)

        ls_Line = gr_PrArgs.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText
        ' The backslash makes "%" a literal character, so the value is not multiplied by 100. For
        ' example, UI_Rate 2.7 prints as "2.70%", and 2.125 prints as "2.125%".
        ls_Line = Format(CDec(ls_Line), "#0.00####\%")
        ll_PointX = XOfs_P3 + 519!
        ll_PointY = YOfs_P3 + 473!
        .DrawString(ls_Line, FontScan, lo_FrontBrush, ll_PointX, ll_PointY)

        ls_Line = gr_PrArgs.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText
        ' The same rate as a decimal fraction for the "decimal equivalent" caption: 2.7 / 100
        ' prints as ".0270".
        ls_Line = Format(CDec(ls_Line) / 100, "#.0000#")
        ll_PointX = XOfs_P3 + 546!
        ll_PointY = YOfs_P3 + 486!
        .DrawString(ls_Line, FontScan, lo_FrontBrush, ll_PointX, ll_PointY)

        'Job Training Tax
        If gr_PrArgs.RpXML.SelectSingleNode("//AdditionalData/JobTraining").InnerText = "1" Then
          ll_PointX = XOfs_P3 + 666!
          ll_PointY = YOfs_P3 + 572!
          .DrawString("NOT APPLICABLE", FontScan, lo_FrontBrush, ll_PointX, ll_PointY)
        Else
          ls_Line = gr_PrArgs.RpXML.SelectSingleNode("//UIData/JobTrainingTax").InnerText
          ls_Line = Format(CDec(ls_Line), "0.00")
          ' Amounts are split at the decimal point so dollars and cents fit the two parts of the
          ' slot. For example, 1234.5 formats as "1234.50": "1234" is measured and drawn so it
          ' ends at X 772, and "50" starts at 782, just past the printed dot. The split looks for
          ' ".", so the formatted text must use a point as its separator.
          li_PntWidth = ls_Line.IndexOf(".")
          ls_UIAcctNum = ls_Line.Substring(0, li_PntWidth)
          lf_CharWidth = .MeasureString(ls_UIAcctNum, FontScan).Width
          ls_Line = ls_Line.Substring(li_PntWidth + 1)
          ll_PointY = YOfs_P3 + 572!
          .DrawString(ls_UIAcctNum, FontScan, lo_FrontBrush, XOfs_P3 + (772! - lf_CharWidth), ll_PointY)
          .DrawString(ls_Line, FontScan, lo_FrontBrush, XOfs_P3 + 782!, ll_PointY)

        End If

        ls_Line = gr_PrArgs.RpXML.SelectSingleNode("//UIData/UI_Credit").InnerText
        ls_Line = Format(CDec(ls_Line), "0.00")
        li_PntWidth = ls_Line.IndexOf(".")

        ls_UIAcctNum = ls_Line.Substring(0, li_PntWidth)
        lf_CharWidth = .MeasureString(ls_UIAcctNum, FontScan).Width
        ls_Line = ls_Line.Substring(li_PntWidth + 1)

        ll_PointY = YOfs_P3 + 644!
        .DrawString(ls_UIAcctNum, FontScan, lo_FrontBrush, XOfs_P3 + (772! - lf_CharWidth), ll_PointY)
        .DrawString(ls_Line, FontScan, lo_FrontBrush, XOfs_P3 + 782!, ll_PointY)

        ' Quarterly Months 16 P3
        ls_Line = gr_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText.ToUpper

        ' The quarter picks the three month names. Any Quarter text other than "1" to "4" leaves
        ' all three names empty, and nothing shows beside the employee counts.
        Select Case ls_Line
          Case "1"
            ls_FirstMonthOfQrtr = "JANUARY"
            ls_SecondMonthOfQrtr = "FEBRUARY"
            ls_ThirdMonthOfQrtr = "MARCH"
          Case "2"
            ls_FirstMonthOfQrtr = "APRIL"
            ls_SecondMonthOfQrtr = "MAY"
            ls_ThirdMonthOfQrtr = "JUNE"
          Case "3"
            ls_FirstMonthOfQrtr = "JULY"
            ls_SecondMonthOfQrtr = "AUGUST"
            ls_ThirdMonthOfQrtr = "SEPTEMBER"

          Case "4"
            ls_FirstMonthOfQrtr = "OCTOBER"
            ls_SecondMonthOfQrtr = "NOVEMBER"
            ls_ThirdMonthOfQrtr = "DECEMBER"
        End Select

        ' The month names are drawn at X 78, on the same rows as the employee counts, which are
        ' right-aligned to X 290 at 420, 470 and 520.
        ll_PointX = XOfs_P3 + 78!
        ll_PointY = YOfs_P3 + 424!
        .DrawString(ls_FirstMonthOfQrtr, FontScan, lo_FrontBrush, ll_PointX, ll_PointY)

        ll_PointX = XOfs_P3 + 78!
        ll_PointY = YOfs_P3 + 474!
        .DrawString(ls_SecondMonthOfQrtr, FontScan, lo_FrontBrush, ll_PointX, ll_PointY)

        ll_PointX = XOfs_P3 + 78!
        ll_PointY = YOfs_P3 + 524!
        .DrawString(ls_ThirdMonthOfQrtr, FontScan, lo_FrontBrush, ll_PointX, ll_PointY)

      End If

      ' PerfPage Parm 3 
      If gr_PrArgs.IsDisplayed Or pl_Prm3 Then

        ' Employee counts
        ls_Line = gr_PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText
        ' Counts are printed exactly as stored, with no numeric conversion, and are right-aligned
        ' so their last digit ends at X 290.
        ll_PointX = XOfs_P3 + 290! - .MeasureString(ls_Line, FontScan).Width
        ll_PointY = YOfs_P3 + 420!
        .DrawString(ls_Line, FontScan, lo_FrontBrush, ll_PointX, ll_PointY)

        ls_Line = gr_PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText
        ll_PointX = XOfs_P3 + 290! - .MeasureString(ls_Line, FontScan).Width
        ll_PointY = YOfs_P3 + 470!
        .DrawString(ls_Line, FontScan, lo_FrontBrush, ll_PointX, ll_PointY)

        ls_Line = gr_PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText
        ll_PointX = XOfs_P3 + 290! - .MeasureString(ls_Line, FontScan).Width
        ll_PointY = YOfs_P3 + 520!
        .DrawString(ls_Line, FontScan, lo_FrontBrush, ll_PointX, ll_PointY)

        'UI Wages - 3
        ls_Line = gr_PrArgs.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
        ls_Line = Format(CDec(ls_Line), "0.00")
        li_PntWidth = ls_Line.IndexOf(".")
        ls_UIAcctNum = ls_Line.Substring(0, li_PntWidth)
        lf_CharWidth = .MeasureString(ls_UIAcctNum, FontScan).Width
        ls_Line = ls_Line.Substring(li_PntWidth + 1)
        ll_PointY = YOfs_P3 + 362!
        .DrawString(ls_UIAcctNum, FontScan, lo_FrontBrush, XOfs_P3 + (772! - lf_CharWidth), ll_PointY)
        .DrawString(ls_Line, FontScan, lo_FrontBrush, XOfs_P3 + 782!, ll_PointY)

        'Excess Wages - 4
        ls_Line = gr_PrArgs.RpXML.SelectSingleNode("//UIData/UI_ExcessWages").InnerText
        ls_Line = Format(CDec(ls_Line), "0.00")
        li_PntWidth = ls_Line.IndexOf(".")
        ls_UIAcctNum = ls_Line.Substring(0, li_PntWidth)
        lf_CharWidth = .MeasureString(ls_UIAcctNum, FontScan).Width
        ls_Line = ls_Line.Substring(li_PntWidth + 1)
        ll_PointY = YOfs_P3 + 386!
        .DrawString(ls_UIAcctNum, FontScan, lo_FrontBrush, XOfs_P3 + (772! - lf_CharWidth), ll_PointY)
        .DrawString(ls_Line, FontScan, lo_FrontBrush, XOfs_P3 + 782!, ll_PointY)


        'Taxable Wages - 5
        ls_Line = gr_PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText
        ls_Line = Format(CDec(ls_Line), "0.00")
        li_PntWidth = ls_Line.IndexOf(".")
        ls_UIAcctNum = ls_Line.Substring(0, li_PntWidth)
        lf_CharWidth = .MeasureString(ls_UIAcctNum, FontScan).Width
        ls_Line = ls_Line.Substring(li_PntWidth + 1)
        ll_PointY = YOfs_P3 + 424!
        .DrawString(ls_UIAcctNum, FontScan, lo_FrontBrush, XOfs_P3 + (772! - lf_CharWidth), ll_PointY)
        .DrawString(ls_Line, FontScan, lo_FrontBrush, XOfs_P3 + 782!, ll_PointY)

        ' Tax Due - 6
        ls_Line = gr_PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText
        ls_Line = Format(CDec(ls_Line), "0.00")
        li_PntWidth = ls_Line.IndexOf(".")
        ls_UIAcctNum = ls_Line.Substring(0, li_PntWidth)
        lf_CharWidth = .MeasureString(ls_UIAcctNum, FontScan).Width
        ls_Line = ls_Line.Substring(li_PntWidth + 1)
        ll_PointY = YOfs_P3 + 461!
        .DrawString(ls_UIAcctNum, FontScan, lo_FrontBrush, XOfs_P3 + (772! - lf_CharWidth), ll_PointY)
        .DrawString(ls_Line, FontScan, lo_FrontBrush, XOfs_P3 + 782!, ll_PointY)

        ' Interest - 7
        ls_Line = gr_PrArgs.RpXML.SelectSingleNode("//UIData/UI_Interest").InnerText
        ls_Line = Format(CDec(ls_Line), "0.00")
        li_PntWidth = ls_Line.IndexOf(".")
        ls_UIAcctNum = ls_Line.Substring(0, li_PntWidth)
        lf_CharWidth = .MeasureString(ls_UIAcctNum, FontScan).Width
        ls_Line = ls_Line.Substring(li_PntWidth + 1)
        ll_PointY = YOfs_P3 + 501!
        .DrawString(ls_UIAcctNum, FontScan, lo_FrontBrush, XOfs_P3 + (772! - lf_CharWidth), ll_PointY)
        .DrawString(ls_Line, FontScan, lo_FrontBrush, XOfs_P3 + 782!, ll_PointY)

        ' Penalty - 8
        ls_Line = gr_PrArgs.RpXML.SelectSingleNode("//UIData/UI_Penalty").InnerText
        ls_Line = Format(CDec(ls_Line), "0.00")
        li_PntWidth = ls_Line.IndexOf(".")
        ls_UIAcctNum = ls_Line.Substring(0, li_PntWidth)
        lf_CharWidth = .MeasureString(ls_UIAcctNum, FontScan).Width
        ls_Line = ls_Line.Substring(li_PntWidth + 1)
        ll_PointY = YOfs_P3 + 536!
        .DrawString(ls_UIAcctNum, FontScan, lo_FrontBrush, XOfs_P3 + (772! - lf_CharWidth), ll_PointY)
        .DrawString(ls_Line, FontScan, lo_FrontBrush, XOfs_P3 + 782!, ll_PointY)

        ' Payment Due - 9
        ls_Line = gr_PrArgs.RpXML.SelectSingleNode("//UIData/UI_PaymentDue").InnerText
        ls_Line = Format(CDec(ls_Line), "0.00")
        li_PntWidth = ls_Line.IndexOf(".")
        ls_UIAcctNum = ls_Line.Substring(0, li_PntWidth)
        lf_CharWidth = .MeasureString(ls_UIAcctNum, FontScan).Width
        ls_Line = ls_Line.Substring(li_PntWidth + 1)
        ll_PointY = YOfs_P3 + 602!
        .DrawString(ls_UIAcctNum, FontScan, lo_FrontBrush, XOfs_P3 + (772! - lf_CharWidth), ll_PointY)
        .DrawString(ls_Line, FontScan, lo_FrontBrush, XOfs_P3 + 782!, ll_PointY)

        '         Amount Paid - 10
        ls_Line = gr_PrArgs.RpXML.SelectSingleNode("//UIData/UI_AmountPaid").InnerText
        ls_Line = Format(CDec(ls_Line), "0.00")
        li_PntWidth = ls_Line.IndexOf(".")
        ls_UIAcctNum = ls_Line.Substring(0, li_PntWidth)
        lf_CharWidth = .MeasureString(ls_UIAcctNum, FontScan).Width
        ls_Line = ls_Line.Substring(li_PntWidth + 1)
        ll_PointY = YOfs_P3 + 686!
        .DrawString(ls_UIAcctNum, FontScan, lo_FrontBrush, XOfs_P3 + (772! - lf_CharWidth), ll_PointY)
        .DrawString(ls_Line, FontScan, lo_FrontBrush, XOfs_P3 + 782!, ll_PointY)


        ' Wage Listing on Primary page
        ' Detail Lines
        Dim lx_EmployeeNodes As Xml.XmlNodeList
        Dim ln_EmployeeNode As Xml.XmlNode
        Dim li_NodeCount As Integer

        li_NodeCount = 0
        ' The primary form always lists the employees of Page 1, whatever page number gr_PrArgs
        ' holds; continuation pages list their own employees in Print_WageList.
        lx_EmployeeNodes = gr_PrArgs.RpXML.SelectNodes("//Page[@Number=1]/Employee")
        For Each ln_EmployeeNode In lx_EmployeeNodes

          ' Rows are 30 units apart, starting at Y 784: the first employee is at 784, the second
          ' at 814, and so on. These fall inside the five data bands of the grid.
          ll_PointY = YOfs_P3 + 784! + (li_NodeCount * 30)

          ls_Line = ln_EmployeeNode.SelectSingleNode("SSAN").InnerText


          ll_PointX = XOfs_P3 + 68!
          .DrawString(ls_Line, FontScan, lo_FrontBrush, ll_PointX, ll_PointY)

          ls_Line = ln_EmployeeNode.SelectSingleNode("LastName").InnerText
          ' The comma and first name are added only when FirstName has text, so an employee with
          ' only a last name prints without a trailing comma.
          If ln_EmployeeNode.SelectSingleNode("FirstName").InnerText <> "" Then
            ls_Line = ls_Line & ", " & ln_EmployeeNode.SelectSingleNode("FirstName").InnerText
          End If

          ' FitText gets a 330-unit width, so the name ends at 270 + 330 = 600 from the data
          ' origin, by the wage column.
          ls_Line = FitText(ls_Line, 330!, FontScan)

          ll_PointX = XOfs_P3 + 270!
          .DrawString(ls_Line, FontScan, lo_FrontBrush, ll_PointX, ll_PointY)

          ls_Line = ln_EmployeeNode.SelectSingleNode("UIWages").InnerText

          ls_Line = Format(CDec(ls_Line), "0.00")

          ' Per-employee wages are right-aligned as a whole string ending at X 800, without the
          ' dollars/cents split used for the summary lines.
          ll_PointX = XOfs_P3 + 800! - .MeasureString(ls_Line, FontScan).Width
          .DrawString(ls_Line, FontScan, lo_FrontBrush, ll_PointX, ll_PointY)

          li_NodeCount += 1

        Next


        ' Page 1 Totals
        ls_Line = gr_PrArgs.RpXML.SelectSingleNode("//Signatory/Title").InnerText
        ' The signatory's title goes at Y 1004, on the row of the "Title:" caption.
        ll_PointX = XOfs_P3 + 80!
        ll_PointY = YOfs_P3 + 1004!
        .DrawString(ls_Line, FontScan, lo_FrontBrush, ll_PointX, ll_PointY)

        ls_Line = gr_PrArgs.RpXML.SelectSingleNode("//Page[@Number=1]/UIWages").InnerText
        ls_Line = Format(CDec(ls_Line), "0.00")
        ll_PointY = YOfs_P3 + 937!
        ll_PointX = XOfs_P3 + 800! - .MeasureString(ls_Line, FontScan).Width
        .DrawString(ls_Line, FontScan, lo_FrontBrush, ll_PointX, ll_PointY)

        ls_Line = gr_PrArgs.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
        ls_Line = Format(CDec(ls_Line), "0.00")
        ll_PointY = YOfs_P3 + 969!
        ll_PointX = XOfs_P3 + 800! - .MeasureString(ls_Line, FontScan).Width
        .DrawString(ls_Line, FontScan, lo_FrontBrush, ll_PointX, ll_PointY)

        ls_Line = gr_PrArgs.RpXML.SelectSingleNode("//Preparer/Name").InnerText
        ll_PointX = XOfs_P3 + 520!
        ll_PointY = YOfs_P3 + 1004!
        .DrawString(ls_Line, FontScan, lo_FrontBrush, ll_PointX, ll_PointY)

        ls_Line = gr_PrArgs.RpXML.SelectSingleNode("//Preparer/Telephone").InnerText
        ll_PointX = XOfs_P3 + 520!
        ll_PointY = YOfs_P3 + 1034!
        .DrawString(ls_Line, FontScan, lo_FrontBrush, ll_PointX, ll_PointY)

      End If

    End With

  End Sub 'Print_Primary

  ''' <summary>
  ''' Draws a continuation wage listing for the given page node. It has the same structure as
  ''' Print_Primary, with artwork first and then header fields, employee rows and the page total.
  ''' Its own origin shift and grid geometry are independent of the primary form.
  ''' </summary>
  Friend Sub Print_WageList(ByVal ib_PageNode As System.Xml.XmlNode)
    Dim lo_FrontBrush As System.Drawing.Brush
    Dim lo_Pen As System.Drawing.Pen
    Dim li_Loop As Integer
    Dim lo_Font As System.Drawing.Font

    ' The continuation sheet uses its own margin shift, which differs from the 31/19 shift of the
    ' primary form. The shift is applied to the same shared origin fields.
    XOfs -= 28.0!
    YOfs -= 25.0!

    XOfs_P3 -= 28.0!
    YOfs_P3 -= 25.0!

    Dim ll_PointX As Single
    Dim ll_PointY As Single
    Dim ls_Line As String
    Dim ll_Amount As Decimal
    Dim lf_CharWidth As Single
    Dim li_PntWidth As Integer
    Dim ls_EmpVoucher As String

    lo_Pen = New System.Drawing.Pen(System.Drawing.Color.Black)

    lo_FrontBrush = New SolidBrush(Color.Black)


    With gr_PrArgs.Graphics
      ' Same restricted-output path as the primary form: the header and notice are drawn, and the
      ' method returns before anything else.
      If Not FullSizedForm Then
        ll_PointY = Header("", "", "None")
        ll_PointX = XOfs_P3
        NoPermission(ll_PointX, ll_PointY)
        Exit Sub
      End If
      ' Parameter 1 First
      If gr_PrArgs.IsDisplayed Or pl_Prm1 Then


        lo_Font = New Font("Arial", 5.5!, FontStyle.Regular)

        ll_PointX = XOfs + 90!
        ll_PointY = YOfs + 113!
        .DrawString("UC-020 (01/05", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        lo_Font = New Font("Arial", 12.0!, FontStyle.Bold)

        ll_PointX = XOfs + 275!
        ll_PointY = YOfs + 122!
        .DrawString("UI TAX WAGE LISTING CONTINUATION", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        lo_Font = New Font("Arial", 7.8!, FontStyle.Bold)

        ll_PointX = XOfs + 114!
        ll_PointY = YOfs + 150!
        .DrawString("ARIZONA DEPARTMENT OF ECONOMIC SECURITY", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ll_PointX = XOfs + 208!
        ll_PointY = YOfs + 165!
        .DrawString("P.O. BOX 52027", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ll_PointX = XOfs + 170!
        ll_PointY = YOfs + 180!
        .DrawString("PHOENIX ARIZONA 85072-2027", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ll_PointX = XOfs + 171!
        ll_PointY = YOfs + 195!
        .DrawString("TELEPHONE: (602) 248-9354", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)


        lo_Font = New Font("Arial", 7.6!, FontStyle.Bold)

        ' The account and quarter-end captions sit left of two 165-unit rules starting at X 595.
        ' The data layer writes the account at (610, 157) and the date at (610, 187), on those
        ' rules.
        ll_PointX = XOfs + 426!
        ll_PointY = YOfs + 159!
        .DrawString("ARIZONA ACCOUNT NUMBER", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)


        ll_PointX = XOfs + 595!
        ll_PointY = YOfs + 174!
        .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX + 165!, ll_PointY)

        ' End Date of Period
        ll_PointX = XOfs + 426!
        ll_PointY = YOfs + 190!
        .DrawString("CALENDAR QUARTER ENDING", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)


        ll_PointX = XOfs + 595!
        ll_PointY = YOfs + 204!
        .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX + 165!, ll_PointY)


        lo_Font = New Font("Arial", 7.5!, FontStyle.Regular)

        ' "PAGE __ OF __": the two 39-unit rules receive the continuation page number at X 660 and
        ' the total count at X 730.
        ll_PointX = XOfs + 621!
        ll_PointY = YOfs + 222!
        .DrawString("PAGE", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ll_PointX = XOfs + 653!
        ll_PointY = YOfs + 238!
        .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX + 39!, ll_PointY)

        ll_PointX = XOfs + 700!
        ll_PointY = YOfs + 222!
        .DrawString("OF", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ll_PointX = XOfs + 721!
        ll_PointY = YOfs + 238!
        .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX + 39!, ll_PointY)

        lo_Font = New Font("Arial", 7.7!, FontStyle.Bold)


        ll_PointX = XOfs + 124!
        ll_PointY = YOfs + 252!
        .DrawString("LIST EMPLOYEES IN NUMERICAL ORDER BY SOCIAL SECURITY NUMBER, OR ALPHABETICALLY BY LAST NAME.", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ' Employee Data To The Left of the Dash Line
        ll_PointX = XOfs + 80!
        ll_PointY = YOfs + 280!
        .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX + 680!, ll_PointY)

        ' One rule at Y 280 tops the caption row, then twenty rules 30.1 units apart run from 318
        ' to about 890. They form nineteen bands, which take the employee rows drawn from Y 328 in
        ' 30-unit steps.
        For li_Loop = 0 To 19
          ll_PointX = XOfs + 80!
          ll_PointY = YOfs + 318! + (li_Loop * 30.1!)
          .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX + 680!, ll_PointY)
        Next li_Loop


        ' The dividers at X 160 and 211 split the SSN column into three boxes, matching the three
        ' SSN parts drawn at 111, 175 and 230.
        ll_PointX = XOfs + 160!
        ll_PointY = YOfs + 318!
        .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX, ll_PointY + 572!)

        ll_PointX = XOfs + 211!
        ll_PointY = YOfs + 318!
        .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX, ll_PointY + 572!)


        ' First Dash End
        ll_PointX = XOfs + 283!
        ll_PointY = YOfs + 280!
        .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX, ll_PointY + 610!)

        ' Second Dash End
        ll_PointX = XOfs + 571!
        ll_PointY = YOfs + 280!
        .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX, ll_PointY + 640!)

        ' Vert Line To Right of the Dash Lines
        ll_PointX = XOfs + 711!
        ' This divider at X 711 separates dollars from cents: dollars are right-aligned to 700 and
        ' cents start at 720.
        ll_PointY = YOfs + 318!
        .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX, ll_PointY + 602!)

        ' Tot Wages This Page
        ll_PointX = XOfs + 571!
        ' The rule for the page total, from X 571 to 764 at Y 920; the total itself is drawn at Y
        ' 898.
        ll_PointY = YOfs + 920!
        .DrawLine(lo_Pen, ll_PointX, ll_PointY, ll_PointX + 193!, ll_PointY)

        lo_Font = New Font("Arial", 6.0!, FontStyle.Bold)

        ll_PointX = XOfs + 90!
        ll_PointY = YOfs + 294!
        .DrawString("1. EMPLOYEE SOCIAL SECURITY NUMBER", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ll_PointX = XOfs + 350!
        ll_PointY = YOfs + 294!
        .DrawString("2. EMPLOYEE NAME (LAST, FIRST)", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        ll_PointX = XOfs + 578!
        ll_PointY = YOfs + 294!
        .DrawString("3. TOTAL WAGES PAID (THIS QUARTER)", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        lo_Font = New Font("Arial", 10.0!, FontStyle.Bold)

        ll_PointX = XOfs + 369!
        ll_PointY = YOfs + 897!
        .DrawString("TOTAL WAGES THIS PAGE", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)

        lo_Font = New Font("Arial", 7.2!, FontStyle.Regular)

        ll_PointX = XOfs + 300!
        ll_PointY = YOfs + 941!
        .DrawString("EQUAL OPPORTUNITY EMPLOYER / PROGRAM", lo_Font, lo_FrontBrush, ll_PointX, ll_PointY)



      End If

      '' PerfPage Parm 2 Second
      If gr_PrArgs.IsDisplayed Or pl_Prm3 Or pl_Prm2 Then

        ' Same account formatting as on the primary form: dashes and spaces are removed, and an
        ' 8-character value gets a space before its last character.
        ls_Line = gr_PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText '"888-888-88 9 X"
        ls_Line = ls_Line.Replace("-", "")
        ls_Line = ls_Line.Replace(" ", "")
        If ls_Line.Length = 8 Then ls_Line = ls_Line.Substring(0, 7) & " " & ls_Line.Substring(7, 1)
        ll_PointX = XOfs_P3 + 610!
        ll_PointY = YOfs_P3 + 157!
        .DrawString(ls_Line, FontScan, lo_FrontBrush, ll_PointX, ll_PointY)


        ' End Date of Period
        Dim ldt_Date1 As Date
        ' Unlike the primary form, this date uses a fixed month/day/year pattern instead of
        ' DateFormat. In .NET custom formats, "/" is still replaced by the current culture's date
        ' separator.
        ldt_Date1 = CDate(gr_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText)
        ls_Line = Format(ldt_Date1, "MM/dd/yyyy") ' Use the correct date format
        ll_PointX = XOfs_P3 + 610!
        ll_PointY = YOfs_P3 + 187!
        .DrawString(ls_Line, FontScan, lo_FrontBrush, ll_PointX, ll_PointY)


        ' Page Numbers for this page
        ls_Line = CStr(gr_PrArgs.Page - 1)
        ll_PointX = XOfs_P3 + 660!
        ll_PointY = YOfs_P3 + 220!
        .DrawString(ls_Line, FontScan, lo_FrontBrush, ll_PointX, ll_PointY)


        ' Total pages in report
        ls_Line = CStr(CInt(gr_PrArgs.RpXML.SelectSingleNode("//WageList/LastPage").InnerText) - 1)
        ' The total is LastPage minus one for the same reason: a LastPage of 4 prints "OF 3".
        ll_PointX = XOfs_P3 + 730!
        ll_PointY = YOfs_P3 + 220!
        .DrawString(ls_Line, FontScan, lo_FrontBrush, ll_PointX, ll_PointY)

        ' Employee data lines 
        Dim ln_EmployeeNode As Xml.XmlNode
        Dim li_NodeCount As Integer

        li_NodeCount = 0


        ' The relative XPath "Employee" takes only the children of this page's node, so each
        ' continuation page lists just its own employees.
        For Each ln_EmployeeNode In ib_PageNode.SelectNodes("Employee")

          ' The first row is at Y 328, 10 units below the grid's first data rule at 318, with each
          ' next row 30 units lower.
          ll_PointY = YOfs_P3 + 328! + (li_NodeCount * 30)

          ls_Line = ln_EmployeeNode.SelectSingleNode("SSAN").InnerText

          ' line 1  
          Select Case ls_Line.Length
            ' Only an 11-character SSN is printed. It is cut into characters 0–2, 4–5 and 7–10,
            ' skipping positions 3 and 6, so "AAA-BB-CCCC" prints as "AAA", "BB" and "CCCC" in the
            ' three boxes. Any other length leaves the SSN boxes empty.
            Case 11

              ls_EmpVoucher = ls_Line.Substring(0, 3)
              ll_PointX = XOfs_P3 + 111!
              .DrawString(ls_EmpVoucher, FontScan, lo_FrontBrush, ll_PointX, ll_PointY)

              ls_EmpVoucher = ls_Line.Substring(4, 2)
              ll_PointX = XOfs_P3 + 175!
              .DrawString(ls_EmpVoucher, FontScan, lo_FrontBrush, ll_PointX, ll_PointY)

              ls_EmpVoucher = ls_Line.Substring(7, 4)
              ll_PointX = XOfs_P3 + 230!
              .DrawString(ls_EmpVoucher, FontScan, lo_FrontBrush, ll_PointX, ll_PointY)

          End Select

          ' line 2
          ls_Line = ln_EmployeeNode.SelectSingleNode("LastName").InnerText
          ' Here the comma is always added, so an empty FirstName prints as "LASTNAME, ".
          ls_Line = ls_Line & ", " & ln_EmployeeNode.SelectSingleNode("FirstName").InnerText
          ll_PointX = XOfs_P3 + 300!
          .DrawString(ls_Line, FontScan, lo_FrontBrush, ll_PointX, ll_PointY)

          ' Wages use the dollars/cents split: for example, 850 becomes "850.00", "850" is
          ' right-aligned to X 700 and "00" starts at 720.
          ll_Amount = CDec(ln_EmployeeNode.SelectSingleNode("UIWages").InnerText)
          ls_Line = Format(ll_Amount, "0.00")

          li_PntWidth = ls_Line.IndexOf(".")
          ls_EmpVoucher = ls_Line.Substring(0, li_PntWidth)
          lf_CharWidth = .MeasureString(ls_EmpVoucher, FontScan).Width
          ls_Line = ls_Line.Substring(li_PntWidth + 1)
          .DrawString(ls_EmpVoucher, FontScan, lo_FrontBrush, XOfs_P3 + (700! - lf_CharWidth), ll_PointY)

          .DrawString(ls_Line, FontScan, lo_FrontBrush, XOfs_P3 + 720!, ll_PointY)

          li_NodeCount += 1

        Next

        ' pay summary total
        ll_Amount = CDec(ib_PageNode.SelectSingleNode("UIWages").InnerText)
        ' The page total comes from this page node's own UIWages element, not from adding up the
        ' rows drawn above, and uses the same split at Y 898.
        ls_Line = Format(ll_Amount, "0.00")
        li_PntWidth = ls_Line.IndexOf(".")
        ls_EmpVoucher = ls_Line.Substring(0, li_PntWidth)
        lf_CharWidth = .MeasureString(ls_EmpVoucher, FontScan).Width

        ls_Line = ls_Line.Substring(li_PntWidth + 1)

        ll_PointY = YOfs_P3 + 898!
        .DrawString(ls_EmpVoucher, FontScan, lo_FrontBrush, XOfs_P3 + (700! - lf_CharWidth), ll_PointY)

        .DrawString(ls_Line, FontScan, lo_FrontBrush, XOfs_P3 + 720!, ll_PointY)

      End If


    End With

  End Sub

  ''' <summary>
  ''' Builds the scan string. It is the 7-character account, its check digit, the two-digit year and
  ''' quarter, the Reimbursable, MagMedia and Branch values, a fixed "0", and then a second check
  ''' digit. The result is 16 characters when each indicator is one character. Both check digits
  ''' come from weighted digit sums with weights alternating 1, 2, 1, 2 from the first account
  ''' digit.
  ''' </summary>
  Private Function Generate_ANS() As String
    ' Barcode 1st
    Dim ls_Line As String
    Dim ls_YrQtr As String
    Dim ls_Check As String

    ls_Line = gr_PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText '"888-888-88 9 X"

    If ls_Line = "" Then
      ls_Line = "0000000"
    Else
      ls_Line = ls_Line.Replace("-", "")
      ls_Line = ls_Line.Replace(" ", "")
      ' Only the first seven characters are kept, so "12345678" becomes "1234567". Its eighth
      ' character is still printed separately in the account field, but it is not part of the scan
      ' string.
      If ls_Line.Length > 7 Then ls_Line = ls_Line.Substring(0, 7)
      ' Short accounts are padded with zeros on the left, so 12345 becomes 0012345. Every
      ' character must be a digit, or CInt throws in the sums below.
      If ls_Line.Length < 7 Then ls_Line = ls_Line.PadLeft(7, "0")
    End If

    ''<Year>2005</Year>
    ''<Quarter>1</Quarter>

    ls_YrQtr = gr_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText.Substring(2, 2)
    ' Substring(2, 2) keeps the third and fourth characters of Year, so the Year text needs at
    ' least four characters. The quarter is appended as stored; a one-digit quarter makes YrQtr
    ' three characters, such as "123" for year digits 12 and quarter 3.
    ls_YrQtr += gr_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
    Dim YrQtr As String = ls_YrQtr

    Dim lsReimbInd As String
    Dim lsMagMediaInd As String
    Dim lsOptionCode As String
    Dim lsCheckDigit As String
    Dim lsOptionDigit As String
    Dim ANS1 As String
    Dim lsCheckDigit2 As String

    Dim lsSumValue As String
    Dim lsSumCheckBC As String

    ' The three indicators are concatenated exactly as stored. Positions 11 to 13 of the string,
    ' and the CInt calls that read them, assume each one is a single digit.
    lsReimbInd = gr_PrArgs.RpXML.SelectSingleNode("//AdditionalData/Reimbursable").InnerText
    lsMagMediaInd = gr_PrArgs.RpXML.SelectSingleNode("//AdditionalData/MagMedia").InnerText
    lsOptionCode = gr_PrArgs.RpXML.SelectSingleNode("//AdditionalData/Branch").InnerText
    ' always 0 for header
    lsOptionDigit = "0"

    ' Weighted sum over the account digits with weights 1, 2, 1, 2, 1, 2, 1, without reducing
    ' doubled digits. For "0012345" the sum is 0 + 0 + 1 + 4 + 3 + 8 + 5 = 21.
    ANS1 = ls_Line.Substring(0, 1)
    'Case 1  Weight = 2
    ANS1 = CStr(CInt(ANS1) + CInt(ls_Line.Substring(1, 1)) * 2)
    ' Case 2  Weight = 1
    ANS1 = CStr(CInt(ANS1) + CInt(ls_Line.Substring(2, 1)))
    ' Case 3  Weight = 2
    ANS1 = CStr(CInt(ANS1) + CInt(ls_Line.Substring(3, 1)) * 2)
    ' Case 4  Weight = 1
    ANS1 = CStr(CInt(ANS1) + CInt(ls_Line.Substring(4, 1)))
    ' Case 5  Weight = 2
    ANS1 = CStr(CInt(ANS1) + CInt(ls_Line.Substring(5, 1)) * 2)
    ' Case 6  Weight = 1
    ANS1 = CStr(CInt(ANS1) + CInt(ls_Line.Substring(6, 1)))

    ' The account sum is kept so the second check digit can continue the same running total
    ' instead of starting again.
    lsSumValue = ANS1

    'Check Digit
    ANS1 = CStr(10 - CInt(ANS1.Substring(ANS1.Length - 1, 1)))

    ' The check digit is 10 minus the last digit of the sum, keeping only the last character of
    ' the result. A sum of 21 gives 9; a sum ending in 0 gives "10", so the digit becomes 0.
    lsCheckDigit = ANS1.Substring(ANS1.Length - 1, 1)

    ' Positions in the result: 0–6 account, 7 check digit, 8–10 year and quarter, 11 Reimbursable,
    ' 12 MagMedia, 13 Branch, 14 option digit. For example, "0012345" + "9" + "123" + "0" + "0" +
    ' "1" + "0" gives "001234591230010".
    ls_Check = ls_Line & lsCheckDigit & YrQtr & lsReimbInd & lsMagMediaInd & lsOptionCode & lsOptionDigit

    lsSumCheckBC = lsSumValue
    ' Positions 7 to 14 are added to the account sum, continuing the alternating weights with 2 at
    ' position 7. For the example: 21 + 18 + 1 + 4 + 3 + 0 + 0 + 2 + 0 = 49.
    lsSumCheckBC = CStr(CInt(lsSumCheckBC) + CInt(ls_Check.Substring(7, 1)) * 2)
    lsSumCheckBC = CStr(CInt(lsSumCheckBC) + CInt(ls_Check.Substring(8, 1)))
    lsSumCheckBC = CStr(CInt(lsSumCheckBC) + CInt(ls_Check.Substring(9, 1)) * 2)
    lsSumCheckBC = CStr(CInt(lsSumCheckBC) + CInt(ls_Check.Substring(10, 1)))
    lsSumCheckBC = CStr(CInt(lsSumCheckBC) + CInt(ls_Check.Substring(11, 1)) * 2)
    lsSumCheckBC = CStr(CInt(lsSumCheckBC) + CInt(ls_Check.Substring(12, 1)))
    lsSumCheckBC = CStr(CInt(lsSumCheckBC) + CInt(ls_Check.Substring(13, 1)) * 2)
    lsSumCheckBC = CStr(CInt(lsSumCheckBC) + CInt(ls_Check.Substring(14, 1)))
    ' Same rule as the first check digit: 10 minus the last digit of the total, so 49 gives 1 and
    ' a total ending in 0 gives 0.
    lsSumCheckBC = CStr(10 - CInt(lsSumCheckBC.Substring(lsSumCheckBC.Length - 1, 1)))

    lsCheckDigit2 = lsSumCheckBC.Substring(lsSumCheckBC.Length - 1, 1)
    ' The second check digit becomes position 15, so the example returns "0012345912300101".
    ' Print_Primary relies on this 16-character length when it cuts the scan line at 15 and 1.
    ls_Check &= lsCheckDigit2


    Return ls_Check
  End Function

End Class
