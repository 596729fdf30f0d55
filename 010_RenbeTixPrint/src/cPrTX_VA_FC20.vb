''' <summary>
''' Draws the pages of a state employment commission's quarterly tax report onto PrArgs.Graphics,
''' using the values in the report XML in PrArgs.RpXML. The constructor stores the print arguments
''' and turns PrArgs.OutputType into three flags that choose which layers get drawn: the form frame,
''' the company data and the report data. PrArgs.IsDisplayed overrides all three, so on-screen
''' display always draws everything. Print finds the XML page numbered PrArgs.Page and sends it to
''' either the primary return layout or the detail wage-list layout. Each layout first shifts the
''' inherited origin fields, then draws the frame and then the data at fixed offsets from those
''' origins, using base-class helpers such as SwitchFont, ClipToWidth and Header.
''' </summary>
Public Class cPrTX_VA_FC20
  Inherits cPrBase
'=================================================================================================
'===   Class Data
  Private mbPrintFrame As Boolean
  ''' <summary>
  ''' Set only by the constructor; on the primary page it controls the company name, address,
  ''' account number and tax rate. The detail page does not read it.
  ''' </summary>
  Private mbPrintCo As Boolean
  ''' <summary>
  ''' Controls the dates, FEIN and employee counts on the primary page, and every data item on the
  ''' detail page, company name and address included.
  ''' </summary>
  Private mbPrintRp As Boolean
  ''' <summary>
  ''' Both pages write their dates as a two-digit month, day and year, whatever form the date had in
  ''' the XML.
  ''' </summary>
  Private masDateFormat As String = "MM/dd/yy"

  '=================================================================================================
  '===  Instantiation code
  Public Sub New(ByVal au_PrArgs As PrArgsType)

    '---  call base class constructor
    MyBase.New()

    '---  get local print args data
    PrArgs = au_PrArgs

    '---  set some initial defaults
    Call Initialize_Print()

    '---  set class data based on printing options
    Select Case PrArgs.OutputType
      ' An OutputType other than 1, 2 or 3 leaves all three flags at their Boolean default of
      ' False. When printing, only the amounts and signature fields of the primary page, which no
      ' flag controls, are then drawn.
      Case 1 'Print everything
        mbPrintFrame = True
        mbPrintCo = True
        mbPrintRp = True
      ' Data only: the form artwork is left out, so the output can go onto a preprinted form.
      Case 2 'Print data only
        mbPrintFrame = False
        mbPrintCo = True
        mbPrintRp = True
      ' Pre-addressed form: the company block is left out of the primary page as well. The detail
      ' page still prints the name and address, because there they depend on mbPrintRp.
      Case 3 'Print data on a pre-addressed form
        mbPrintFrame = False
        mbPrintCo = False
        mbPrintRp = True
    End Select

  End Sub 'New
  '=================================================================================================
  '===  Subroutine to dispatch print information
  Public Sub Print()

    ' The XPath puts PrArgs.Page into a numeric attribute test; for example, Page 2 gives
    ' //Page[@Number=2], and the first match in document order is used. If no page matches, or it
    ' has no PageType child, the result is Nothing and the next member access throws, so the XML
    ' must contain both.
    Dim lxnRpPage As Xml.XmlNode
    Dim lsPageType As String

    '---  select the current Page of XML data
    lxnRpPage = PrArgs.RpXML.SelectSingleNode("//Page[@Number=" & PrArgs.Page & "]")

    '---  set the page type
    lsPageType = lxnRpPage.SelectSingleNode("PageType").InnerText

    '---  what type of report page are we printing here?
    Select Case lsPageType

      ' PageType is compared as text against "Primary". Any other value, including an empty one,
      ' gets the detail layout.
      Case "Primary"
        Call Print_Primary_Page()

      Case Else
        ' The detail layout needs the page node so it can list that page's own Employee children;
        ' the primary layout reads only document-wide paths.
        Call Print_Detail_Page(lxnRpPage)

    End Select  'print what page type

  End Sub 'Print

  '=================================================================================================
  '===  Print the Primary Page of the report
  Friend Sub Print_Primary_Page()

    '=====================================================================
    Dim lnShade As Integer
    Dim lnCharHeight As Single = 16.6666!
    Dim lxn As Xml.XmlNode
    Dim lsPrData As String
    Dim ldDateTime As DateTime
    Dim lbmSeal As Bitmap
    Dim lbrGrayBrush As Brush
    Dim lbrWhite As SolidBrush
    Dim logFormFont As Font = Nothing

    Dim lpnDash As New Pen(Color.Black)   'Pen for vertical Dash line
    With lpnDash
      .DashStyle = Drawing2D.DashStyle.Dash
    End With   'lpnDash

    Dim lbrGray As New SolidBrush(Color.LightGray)

    '---  relocate the origin to compensate for the inherent margin in the graphics object
    mnFormX -= 17!
    ' Subtracts 17 horizontally and 11 vertically from both the form and data origins. These are
    ' instance fields shared with the base class, so the shift stays after the method returns and
    ' is applied again on each later call on the same object.
    mnFormY -= 11!
    mnDataX -= 17
    mnDataY -= 11

    ' Create a brush for the dark lines.

    lnShade = 140 + (100 - PrArgs.Shading)
    ' With lnShade = 240 - Shading, a Shading of 100 gives 140 (darker) and 0 gives 240. A Shading
    ' of -20 would give 260, which is capped to 255, the largest component Color.FromArgb accepts.
    If lnShade > 255 Then
      lnShade = 255
      If lnShade < 0 Then lnShade = 0
    End If

    ' An opaque gray whose red, green and blue all equal the capped shade.
    lbrGrayBrush = New SolidBrush(Color.FromArgb(255, lnShade, lnShade, lnShade))
    lbrWhite = New SolidBrush(Color.White)


    '=====================================================================
    With PrArgs.Graphics

      '---  check if this form is to be printed
      If Not mbPrintForm Then
        ' When the form is not to be printed, only Header is called with "None". The four drawing
        ' objects created above are disposed here because Exit Sub skips the disposal at the end;
        ' the origin shift has already been applied by this point.
        Call Header(0, mnDataX, "None")
        lbrGrayBrush.Dispose()
        lbrWhite.Dispose()
        lbrGray.Dispose()
        lpnDash.Dispose()
        Exit Sub
      End If

      '-------------------------------------------------------------------
      Dim lnPrecent As Single
      Dim lnWidth As Single
      ' Printing draws the frame only for OutputType 1; on-screen display always draws it.
      If PrArgs.IsDisplayed Or mbPrintFrame Then
        '   Black Bar at top of page
        lnPrecent = mnFormX + 17!
        ' lnPrecent is reused throughout as the current X position. Adding 17 undoes the origin
        ' shift, so the top bar starts at the unshifted form X and is 816 units wide.
        .FillRectangle(cbBlack, lnPrecent, mnFormY + 6, 816, 8)

        '   Title of Page
        logFormFont = New Font("Times New Roman", 12.1!, FontStyle.Regular)
        lnPrecent = mnFormX + 52!
        .DrawString("VIRGINIA EMPLOYMENT COMMISSION", logFormFont, cbBlack, lnPrecent, mnFormY + 30)
        ' Every font change builds a new Font, and SwitchFont's result becomes logFormFont; only
        ' the last font it holds is disposed at the end of the method.
        logFormFont = SwitchFont(logFormFont, New Font("Times New Roman", 8.0!, FontStyle.Regular))
        lnPrecent = mnFormX + 88!
        .DrawString("EMPLOYER'S   QUARTERLY   TAX   REPORT", logFormFont, cbBlack, lnPrecent, mnFormY + 55)

        '   Box with If Remitting and No Payment Info
        lnPrecent = mnFormX + 380!
        ' A box 447 wide and 44 high that encloses the two mailing-address lines drawn at Y+40 and
        ' Y+58.
        .DrawRectangle(cpBlack1, lnPrecent, mnFormY + 33, 447, 44)

        logFormFont = SwitchFont(logFormFont, New Font("Times New Roman", 8.9!, FontStyle.Regular))
        .DrawString("If remitting payment:", logFormFont, cbBlack, mnFormX + 386, mnFormY + 40)
        .DrawString("VEC, PO Box 1174, Richmond, VA 23218-1174", logFormFont, cbBlack, mnFormX + 536, mnFormY + 40)
        .DrawString("If no payment:", logFormFont, cbBlack, mnFormX + 386, mnFormY + 58)
        .DrawString("VEC, PO Box 27483, Richmond, VA 23261-7483", logFormFont, cbBlack, mnFormX + 536, mnFormY + 58)

        '   Virginia Seal With Employment Comp
        lbmSeal = My.Resources.VA_Seal_VEC
        ' Making white pixels transparent stops the image's background from painting over anything
        ' beneath it. The bitmap is disposed right after drawing, and the variable is then reused
        ' for the logo.
        lbmSeal.MakeTransparent(Color.White)
        lnPrecent = mnFormX + 57
        ' The seal is scaled to 85 by 85 whatever the size of the resource image.
        .DrawImage(lbmSeal, lnPrecent, mnFormY + 82, 85, 85)
        lbmSeal.Dispose()

        '   Workforce Logo
        lbmSeal = My.Resources.VA_Logo_Workforce
        lbmSeal.MakeTransparent(Color.White)
        lnPrecent = mnFormX + 179
        .DrawImage(lbmSeal, lnPrecent, mnFormY + 85, 182, 80)
        lbmSeal.Dispose()

        '   Employer Address Box
        logFormFont = SwitchFont(logFormFont, New Font("Arial", 9.0!, FontStyle.Regular))
        .DrawString("EMPLOYER NAME AND ANDRESS", logFormFont, cbBlack, mnFormX + 51, mnFormY + 182)

        lnPrecent = mnFormX + 55
        ' The address box is 305 by 133, starting at Y+200; the company name and address lines are
        ' later drawn into it starting at data Y+210.
        .DrawRectangle(cpBlack1, lnPrecent, mnFormY + 200, 305, 133)

        '   Tax Quarter Ending Dates Box
        logFormFont = SwitchFont(logFormFont, New Font("Arial", 10.0!, FontStyle.Bold))
        lnPrecent = mnFormX + 55
        .DrawString("TAX REPORT FOR QUARTER ENDING:", logFormFont, cbBlack, lnPrecent, mnFormY + 342)
        logFormFont = SwitchFont(logFormFont, New Font("Arial", 9.0!, FontStyle.Bold))
        lnPrecent = mnFormX + 340
        .DrawString("Calendar Qtr. Ending, if different:", logFormFont, cbBlack, lnPrecent, mnFormY + 342)

        lnPrecent = mnFormX + 345
        ' Box for an alternate quarter-ending date; this code writes nothing into it.
        .DrawRectangle(cpBlack1, lnPrecent, mnFormY + 365, 211, 25)

        logFormFont = SwitchFont(logFormFont, New Font("Arial", 10.0!, FontStyle.Bold))
        lnPrecent = mnFormX + 565
        .DrawString("TO AVOID PENALTY, FILE REPORT BY:", logFormFont, cbBlack, lnPrecent, mnFormY + 342)
        ' X+57 stays the left edge for the outline and every horizontal rule below. Rules offset
        ' by +81 start at X+138 and those offset by +506 start at X+563, meeting the two
        ' full-height vertical lines drawn later.
        lnPrecent = mnFormX + 57

        '------------------------------------------------- Middle Data Outline ----------------------------------------------------------
        .DrawRectangle(cpBlack1, lnPrecent, mnFormY + 400, 767, 410)

        lnWidth = 683
        ' This first rule is 683 long, so it ends at X+740 where the tax-rate divider stands. It
        ' separates the header labels (Y+403) from the values (data Y+423) in every column except
        ' tax rate.
        .DrawLine(cpBlack1, lnPrecent, mnFormY + 419, lnPrecent + lnWidth, mnFormY + 419)
        lnWidth = 767
        ' The full-width rules at 440 and 490 enclose section A, the employee counts. The rule at
        ' 460 runs only from X+563 to the right edge, splitting the month headings from the
        ' counts.
        .DrawLine(cpBlack1, lnPrecent, mnFormY + 440, lnPrecent + lnWidth, mnFormY + 440)
        lnWidth = 767
        .DrawLine(cpBlack1, lnPrecent + 506, mnFormY + 460, lnPrecent + lnWidth, mnFormY + 460)
        lnWidth = 767
        .DrawLine(cpBlack1, lnPrecent, mnFormY + 490, lnPrecent + lnWidth, mnFormY + 490)
        lnWidth = 767
        .DrawLine(cpBlack1, lnPrecent + 506, mnFormY + 515, lnPrecent + lnWidth, mnFormY + 515)
        lnWidth = 767
        ' From here down, the rules start at X+138, leaving the column from X+57 to X+138 open for
        ' the section letters while they separate the numbered lines of section B.
        .DrawLine(cpBlack1, lnPrecent + 81, mnFormY + 540, lnPrecent + lnWidth, mnFormY + 540)
        lnWidth = 767
        .DrawLine(cpBlack1, lnPrecent + 81, mnFormY + 590, lnPrecent + lnWidth, mnFormY + 590)
        lnWidth = 767
        .DrawLine(cpBlack1, lnPrecent + 81, mnFormY + 611, lnPrecent + lnWidth, mnFormY + 611)
        lnWidth = 767
        .DrawLine(cpBlack1, lnPrecent + 81, mnFormY + 632, lnPrecent + lnWidth, mnFormY + 632)
        lnWidth = 767
        .DrawLine(cpBlack1, lnPrecent + 81, mnFormY + 683, lnPrecent + lnWidth, mnFormY + 683)
        lnWidth = 767
        .DrawLine(cpBlack1, lnPrecent + 81, mnFormY + 718, lnPrecent + lnWidth, mnFormY + 718)
        lnWidth = 767
        .DrawLine(cpBlack1, lnPrecent + 81, mnFormY + 739, lnPrecent + lnWidth, mnFormY + 739)
        lnWidth = 767
        .DrawLine(cpBlack1, lnPrecent + 81, mnFormY + 774, lnPrecent + lnWidth, mnFormY + 774)

        '     Vertical lines
        lnPrecent = mnFormX + 138
        ' Only the dividers at X+138 and X+563 run the whole outline height, from 400 to 810. The
        ' others stop at 440 or 460 and divide only the header and month-heading cells.
        .DrawLine(cpBlack1, lnPrecent, mnFormY + 400, mnFormX + 138, mnFormY + 810)
        lnPrecent = mnFormX + 250
        .DrawLine(cpBlack1, lnPrecent, mnFormY + 400, mnFormX + 250, mnFormY + 440)
        lnPrecent = mnFormX + 363
        .DrawLine(cpBlack1, lnPrecent, mnFormY + 400, mnFormX + 363, mnFormY + 440)
        lnPrecent = mnFormX + 460
        .DrawLine(cpBlack1, lnPrecent, mnFormY + 420, mnFormX + 460, mnFormY + 440)
        lnPrecent = mnFormX + 563
        .DrawLine(cpBlack1, lnPrecent, mnFormY + 400, mnFormX + 563, mnFormY + 810)
        lnPrecent = mnFormX + 647
        .DrawLine(cpBlack1, lnPrecent, mnFormY + 440, mnFormX + 647, mnFormY + 460)
        lnPrecent = mnFormX + 740
        .DrawLine(cpBlack1, lnPrecent, mnFormY + 400, mnFormX + 740, mnFormY + 440)
        lnPrecent = mnFormX + 745
        .DrawLine(cpBlack1, lnPrecent, mnFormY + 440, mnFormX + 745, mnFormY + 460)

        ' These labels sit in the header band from 400 to 419, one per cell formed by the short
        ' vertical dividers.
        logFormFont = SwitchFont(logFormFont, New Font("Arial", 9.0!, FontStyle.Bold))
        .DrawString("INDUSTRY", logFormFont, cbBlack, mnFormX + 65, mnFormY + 403)
        .DrawString("AREA", logFormFont, cbBlack, mnFormX + 175, mnFormY + 403)
        .DrawString("ACCOUNT NO.", logFormFont, cbBlack, mnFormX + 262, mnFormY + 403)
        .DrawString("VEC USE ONLY", logFormFont, cbBlack, mnFormX + 415, mnFormY + 403)
        .DrawString("FEDERAL I.D.", logFormFont, cbBlack, mnFormX + 610, mnFormY + 403)
        .DrawString("TAX RATE", logFormFont, cbBlack, mnFormX + 751, mnFormY + 403)

        ' The month headings at 443 fall in the 440–460 band between the dividers at X+563, X+647
        ' and X+745.
        .DrawString("1st Month", logFormFont, cbBlack, mnFormX + 575, mnFormY + 443)
        .DrawString("2nd Month", logFormFont, cbBlack, mnFormX + 662, mnFormY + 443)
        .DrawString("3rd Month", logFormFont, cbBlack, mnFormX + 751, mnFormY + 443)

        logFormFont = SwitchFont(logFormFont, New Font("Arial", 9.0!, FontStyle.Regular))
        ' Letters sit in the left column at X+62, line text starts at X+143 (5 units right of the
        ' X+138 divider), and continuation lines step down by 15.
        .DrawString("A.", logFormFont, cbBlack, mnFormX + 62, mnFormY + 444)
        .DrawString("For each month, report the total number of covered employees (full- and", logFormFont, cbBlack, mnFormX + 143, mnFormY + 443)
        .DrawString("part-time) who worked during, or received pay for, any part of the payroll", logFormFont, cbBlack, mnFormX + 143, mnFormY + 458)
        .DrawString("period which includes the 12th of the month. If none, enter zero (0).", logFormFont, cbBlack, mnFormX + 143, mnFormY + 473)
        '
        .DrawString("B.", logFormFont, cbBlack, mnFormX + 62, mnFormY + 494)
        .DrawString("1.", logFormFont, cbBlack, mnFormX + 143, mnFormY + 493)
        .DrawString("TOTAL WAGES paid this quarter. (Must equal total on payroll). If no", logFormFont, cbBlack, mnFormX + 156, mnFormY + 493)
        .DrawString("wages were paid during this quarter, enter ''numerical zeros (00) on", logFormFont, cbBlack, mnFormX + 156, mnFormY + 508)
        .DrawString("lines 1, 3, & 4 and return this form.", logFormFont, cbBlack, mnFormX + 156, mnFormY + 523)
        '
        .DrawString("DOLLARS", logFormFont, cbBlack, mnFormX + 568, mnFormY + 494)
        ' DOLLARS and CENTS head the amount column right of X+563, where the amounts below are
        ' right-aligned.
        .DrawString("CENTS", logFormFont, cbBlack, mnFormX + 761, mnFormY + 494)
        '
        .DrawString("2.", logFormFont, cbBlack, mnFormX + 143, mnFormY + 543)
        .DrawString("WAGES paid during quarter to each employee in excess of $8,000,", logFormFont, cbBlack, mnFormX + 156, mnFormY + 543)
        .DrawString("since January 1. Precede this number with a minus sign, not to exceed", logFormFont, cbBlack, mnFormX + 156, mnFormY + 558)
        .DrawString("Line B. 1.", logFormFont, cbBlack, mnFormX + 156, mnFormY + 573)
        '
        .DrawString("3.", logFormFont, cbBlack, mnFormX + 143, mnFormY + 593)
        .DrawString("WAGES subject to tax. (Line 1 minus Line 2)", logFormFont, cbBlack, mnFormX + 156, mnFormY + 593)
        '
        .DrawString("4.", logFormFont, cbBlack, mnFormX + 143, mnFormY + 615)
        .DrawString("TAX (Multiply total of Line 3 by tax rate shown above)", logFormFont, cbBlack, mnFormX + 156, mnFormY + 615)
        '
        .DrawString("5.", logFormFont, cbBlack, mnFormX + 143, mnFormY + 635)
        .DrawString("ACCOUNT BALANCE: For current account status, call toll-free 1-800-", logFormFont, cbBlack, mnFormX + 156, mnFormY + 635)
        .DrawString("897-5630. If a debit, add to Total Due at line 8. If a credit, subtract from", logFormFont, cbBlack, mnFormX + 156, mnFormY + 650)
        .DrawString("Total Due at line 8.", logFormFont, cbBlack, mnFormX + 156, mnFormY + 665)
        '
        .DrawString("6.", logFormFont, cbBlack, mnFormX + 143, mnFormY + 686)
        .DrawString("INTEREST---COMPUTED ON TAX (Line 4)--at rate of 1.5% per month", logFormFont, cbBlack, mnFormX + 156, mnFormY + 686)
        .DrawString("from due date.", logFormFont, cbBlack, mnFormX + 156, mnFormY + 701)
        '
        .DrawString("7.", logFormFont, cbBlack, mnFormX + 143, mnFormY + 721)
        .DrawString("PENALTY---$75 for each report filed after due date. (See instructions)", logFormFont, cbBlack, mnFormX + 156, mnFormY + 721)
        '
        .DrawString("8.", logFormFont, cbBlack, mnFormX + 143, mnFormY + 741)
        .DrawString("TOTAL DUE---if line 5 is a debit, add lines 4, 5, 6, & 7. If line 5 is a", logFormFont, cbBlack, mnFormX + 156, mnFormY + 741)
        .DrawString("credit, add lines 4, 6, & 7 and subtract line 5.", logFormFont, cbBlack, mnFormX + 156, mnFormY + 756)
        '
        .DrawString("9.", logFormFont, cbBlack, mnFormX + 143, mnFormY + 776)
        .DrawString("AMOUNT ENCLOSED --- Total amount of check; if no check, leave", logFormFont, cbBlack, mnFormX + 156, mnFormY + 776)
        .DrawString("blank.", logFormFont, cbBlack, mnFormX + 158, mnFormY + 793)
        '
        logFormFont = SwitchFont(logFormFont, New Font("Arial", 9.0!, FontStyle.Bold))
        ' The certification block starts below the outline, which ends at Y+810.
        .DrawString("CERTIFICATION", logFormFont, cbBlack, mnFormX + 388, mnFormY + 824)
        logFormFont = SwitchFont(logFormFont, New Font("Arial", 8.0!, FontStyle.Regular))
        .DrawString("I (or we) certify that the information contained in this report, required by the Virginia Unemployment Compensation Act, is true and correct; and that no", logFormFont, cbBlack, mnFormX + 60, mnFormY + 838)
        .DrawString("part of the tax reported was, or is to be, deducted from the worker's wages. In the event any unemployment tax or reimbursable payments are unpaid on", logFormFont, cbBlack, mnFormX + 60, mnFormY + 851)
        .DrawString("the date they are due and payable, I am (or we are) liable for any late penalty, interest, as well as all fees and civil action costs incurred in their collection,", logFormFont, cbBlack, mnFormX + 60, mnFormY + 865)
        .DrawString("in addition to the unpaid taxes or reimburseable payments.", logFormFont, cbBlack, mnFormX + 60, mnFormY + 878)

        '-------------------------------------------------------------------------------------------------------------------------
        logFormFont = SwitchFont(logFormFont, New Font("Arial", 9.0!, FontStyle.Regular))

        '=================== Start first under line  =================
        lnPrecent = mnFormX + 62
        ' Each rule in the signature row and its caption share Y+924, so the caption sits just
        ' under the line; the signer's title from the XML is drawn above the rule at data Y+903.
        .DrawLine(cpBlack1, lnPrecent, mnFormY + 924, lnPrecent + 338, mnFormY + 924)
        .DrawString("Signature", logFormFont, cbBlack, mnFormX + 60, mnFormY + 924)
        lnPrecent = mnFormX + 421
        .DrawLine(cpBlack1, lnPrecent, mnFormY + 924, lnPrecent + 200, mnFormY + 924)
        .DrawString("Title", logFormFont, cbBlack, mnFormX + 435, mnFormY + 924)
        lnPrecent = mnFormX + 655
        .DrawLine(cpBlack1, lnPrecent, mnFormY + 924, lnPrecent + 158, mnFormY + 924)
        .DrawString("Date", logFormFont, cbBlack, mnFormX + 663, mnFormY + 924)

        '=================== Start second under line  =================
        lnPrecent = mnFormX + 61
        ' The second row puts its rules at 982 and captions at 984; the phone and email values are
        ' drawn above them at data Y+959.
        .DrawLine(cpBlack1, lnPrecent, mnFormY + 982, lnPrecent + 172, mnFormY + 982)
        .DrawString("Employer's telephone number", logFormFont, cbBlack, mnFormX + 60, mnFormY + 984)
        lnPrecent = mnFormX + 267
        .DrawLine(cpBlack1, lnPrecent, mnFormY + 982, lnPrecent + 187, mnFormY + 982)
        .DrawString("Bookkeeper's telephone number", logFormFont, cbBlack, mnFormX + 264, mnFormY + 984)
        lnPrecent = mnFormX + 480
        .DrawLine(cpBlack1, lnPrecent, mnFormY + 982, lnPrecent + 333, mnFormY + 982)
        .DrawString("Employer's e-mail address", logFormFont, cbBlack, mnFormX + 484, mnFormY + 984)
        '-------------------------------------------------------------------------------------------------------------------------

        logFormFont = SwitchFont(logFormFont, New Font("Times New Roman", 8.6!, FontStyle.Italic))
        .DrawString("Equal Opportunity Employer/Program. Auxiliary", logFormFont, cbBlack, mnFormX + 307, mnFormY + 1013)
        .DrawString("aids and services are available upon request to", logFormFont, cbBlack, mnFormX + 320, mnFormY + 1028)
        .DrawString("individuals with disabilities", logFormFont, cbBlack, mnFormX + 364, mnFormY + 1043)

        logFormFont = SwitchFont(logFormFont, New Font("Arial", 9.5!, FontStyle.Bold))
        .DrawString("FORM  VEC-FC-20  (3/07)", logFormFont, cbBlack, mnFormX + 650, mnFormY + 1043)


        lnPrecent = mnFormX + 17
        ' The bottom bar matches the top one, with the same X+17 start and 816 width, but is 5
        ' units thick.
        .FillRectangle(cbBlack, lnPrecent, mnFormY + 1062, 816, 5)


      End If

      '===================================================================================================================================

      '---  PRINT COMPANY DATA
      If PrArgs.IsDisplayed Or mbPrintCo Then

        '   Company Name
        lsPrData = PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText
        ' The name is uppercased, then clipped to a width of 280 measured in cpFontA, before being
        ' drawn in the address box.
        lsPrData = ClipToWidth(lsPrData.ToUpper, 280.0!, cpFontA)
        .DrawString(lsPrData, cpFontA, cbBlack, mnDataX + 65, mnDataY + 210)

        '  Company Address
        Dim lpAddr As New cPrAddress(PrArgs.RpXML.SelectSingleNode("//Company"))

        '  loop through all of the address lines
        Dim lnLine As Integer
        For lnLine = 0 To lpAddr.Lines.GetUpperBound(0)

          lsPrData = lpAddr.Lines(lnLine).ToUpper

          '  clip the company header info by width
          lsPrData = ClipToWidth(lsPrData, 280.0!, cpFontA)

          '  print the line
          .DrawString(lsPrData, cpFontA, cbBlack, mnDataX + 65, mnDataY + 210 + (cn_CharHeight * (lnLine + 1)))

        Next lnLine

        '   Employer Account Number
        lsPrData = PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
        ' The account number and tax rate are drawn at data Y+423, in the value band under the 419
        ' rule, as the XML text stands.
        .DrawString(lsPrData, cpFontA, cbBlack, mnDataX + 260, mnDataY + 423)

        '   Tax Rate
        lsPrData = PrArgs.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText
        .DrawString(lsPrData, cpFontA, cbBlack, mnDataX + 755, mnDataY + 423)

      End If

      '  print report info
      If PrArgs.IsDisplayed Or mbPrintRp Then

        '   Report Ending Date
        ldDateTime = CDate(PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText)
        ' CDate parses the XML text under the current culture and throws if it is not a date.
        ' Format then rewrites it with masDateFormat.
        lsPrData = Format(ldDateTime, masDateFormat)
        ' The quarter-ending date uses this 13pt bold font; the due date and the other values use
        ' cpFontA.
        logFormFont = SwitchFont(logFormFont, New Font("Arial", 13.0!, FontStyle.Bold))
        .DrawString(lsPrData, logFormFont, cbBlack, mnDataX + 115, mnDataY + 367)

        '   Report Due Date
        ldDateTime = CDate(PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText)
        lsPrData = Format(ldDateTime, masDateFormat)
        .DrawString(lsPrData, cpFontA, cbBlack, mnDataX + 650, mnDataY + 370)

        '   Federal ID Info
        lsPrData = PrArgs.RpXML.SelectSingleNode("//Company/FEIN").InnerText
        .DrawString(lsPrData, cpFontA, cbBlack, mnDataX + 590, mnDataY + 423)

        '   Month 1 Employee Count
        lsPrData = PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText
        ' Counts are right-aligned by subtracting their measured width from a right edge, giving
        ' edges at X+640, 730 and 810 for the three month columns. For example, a count 20 units
        ' wide starts at data X+620.
        .DrawString(lsPrData, cpFontA, cbBlack, mnDataX + 640 - (.MeasureString(lsPrData, cpFontA).Width), mnDataY + 468)

        '   Month 2 Employee Count
        lsPrData = PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText
        .DrawString(lsPrData, cpFontA, cbBlack, mnDataX + 730 - (.MeasureString(lsPrData, cpFontA).Width), mnDataY + 468)

        '   Month 3 Employee Count
        lsPrData = PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText
        .DrawString(lsPrData, cpFontA, cbBlack, mnDataX + 810 - (.MeasureString(lsPrData, cpFontA).Width), mnDataY + 468)

      End If

      '   Subject Wages
      lsPrData = PrArgs.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
      ' None of the amounts below depends on OutputType, so they print whenever the form prints.
      ' Each is right-aligned on data X+820; a value 60 units wide starts at +760. Every path read
      ' here must exist in RpXML, since a missing node gives Nothing and InnerText then throws.
      .DrawString(lsPrData, cpFontA, cbBlack, mnDataX + 820 - (.MeasureString(lsPrData, cpFontA).Width), mnDataY + 523)

      '   Excess Wages
      lsPrData = "-" & PrArgs.RpXML.SelectSingleNode("//UIData/UI_ExcessWages").InnerText
      .DrawString(lsPrData, cpFontA, cbBlack, mnDataX + 820 - (.MeasureString(lsPrData, cpFontA).Width), mnDataY + 573)

      '   Taxable Wages
      lsPrData = PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText
      .DrawString(lsPrData, cpFontA, cbBlack, mnDataX + 820 - (.MeasureString(lsPrData, cpFontA).Width), mnDataY + 594)

      '   Tax Due
      lsPrData = PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText
      .DrawString(lsPrData, cpFontA, cbBlack, mnDataX + 820 - (.MeasureString(lsPrData, cpFontA).Width), mnDataY + 615)

      '   Account Balance
      lsPrData = PrArgs.RpXML.SelectSingleNode("//UIData/UI_Balance").InnerText
      .DrawString(lsPrData, cpFontA, cbBlack, mnDataX + 820 - (.MeasureString(lsPrData, cpFontA).Width), mnDataY + 666)

      '   Interest
      lsPrData = PrArgs.RpXML.SelectSingleNode("//UIData/UI_Interest").InnerText
      .DrawString(lsPrData, cpFontA, cbBlack, mnDataX + 820 - (.MeasureString(lsPrData, cpFontA).Width), mnDataY + 701)

      '   Penalty
      lsPrData = PrArgs.RpXML.SelectSingleNode("//UIData/UI_Penalty").InnerText
      .DrawString(lsPrData, cpFontA, cbBlack, mnDataX + 820 - (.MeasureString(lsPrData, cpFontA).Width), mnDataY + 722)

      '   Total Due
      lsPrData = PrArgs.RpXML.SelectSingleNode("//UIData/UI_TotalDue").InnerText
      .DrawString(lsPrData, cpFontA, cbBlack, mnDataX + 820 - (.MeasureString(lsPrData, cpFontA).Width), mnDataY + 757)

      '   Amount Enclosed
      lsPrData = PrArgs.RpXML.SelectSingleNode("//UIData/UI_Enclosed").InnerText
      ' The amount enclosed is left out only when its trimmed text is exactly "0.00"; other ways
      ' of writing zero, such as "0", are still printed.
      If lsPrData.Trim <> "0.00" Then
        .DrawString(lsPrData, cpFontA, cbBlack, mnDataX + 820 - (.MeasureString(lsPrData, cpFontA).Width), mnDataY + 793)
      End If


      '   Certification Signer Title
      lsPrData = PrArgs.RpXML.SelectSingleNode("//Signatory/Title").InnerText
      ' Signer and preparer fields are drawn unclipped at fixed spots above the signature rows.
      .DrawString(lsPrData, cpFontA, cbBlack, mnDataX + 430, mnDataY + 903)

      '   Certification Signer Phone number
      lsPrData = PrArgs.RpXML.SelectSingleNode("//Signatory/Telephone").InnerText
      .DrawString(lsPrData, cpFontA, cbBlack, mnDataX + 70, mnDataY + 959)

      '   Certification Preparer Phone number
      lsPrData = PrArgs.RpXML.SelectSingleNode("//Preparer/Telephone").InnerText
      ' The preparer's phone goes over the bookkeeper caption and the signer's email over the
      ' employer e-mail caption.
      .DrawString(lsPrData, cpFontA, cbBlack, mnDataX + 273, mnDataY + 959)

      '   Certification Signer email
      lsPrData = PrArgs.RpXML.SelectSingleNode("//Signatory/Email").InnerText
      .DrawString(lsPrData, cpFontA, cbBlack, mnDataX + 486, mnDataY + 959)

    End With 'PrArgs.Graphics
    ' logFormFont is still Nothing when neither the frame block nor the report block ran, hence
    ' the check. The brushes and pen are disposed here on the normal path, as the early-exit
    ' branch does.
    If logFormFont IsNot Nothing Then logFormFont.Dispose()
    lbrGrayBrush.Dispose()
    lbrWhite.Dispose()
    lbrGray.Dispose()
    lpnDash.Dispose()

  End Sub 'Print_Primary_Page
  '=================================================================================================
  '=================================================================================================
  '===  Print a detail withholding page
  '=================================================================================================
  Friend Sub Print_Detail_Page(lxnRpPage As Xml.XmlNode)

    '=====================================================================
    Dim lnCharHeight As Single = 16.6666!
    Dim lxnList As Xml.XmlNodeList
    Dim lsPrData As String
    Dim ldDateTime As DateTime
    Dim lbrGray As New SolidBrush(Color.LightGray)
    Dim lbrWhite As New SolidBrush(Color.White)
    Dim logFormFont As Font = Nothing
    ' Every grid line on the detail page uses this 6-unit pen, so the grid prints heavy.
    Dim lpnBlackWide As New Pen(Color.Black, 6)

    '---  relocate the origin to compensate for the inherent margin in the graphics object
    mnFormX -= 18
    ' The detail page shifts by 18 and 9 rather than 17 and 11. The shift stays in the instance
    ' fields after return, as on the primary page.
    mnFormY -= 9
    mnDataX -= 18
    mnDataY -= 9

    '=====================================================================
    With PrArgs.Graphics

      '  check if this form is to be printed
      If Not mbPrintForm Then
        ' The same early exit as the primary page, disposing this method's three drawing objects
        ' first.
        Call Header(0, mnDataX, "None")
        lbrGray.Dispose()
        lbrWhite.Dispose()
        lpnBlackWide.Dispose()
        Exit Sub
      End If

      Dim lnPrecent As Single

      '  print the report frame data
      If PrArgs.IsDisplayed Or mbPrintFrame Then

        '   Title of Page
        logFormFont = New Font("Arial", 12.0!, FontStyle.Bold)
        lnPrecent = mnFormX + 530
        ' Y-4 places the title slightly above the shifted origin.
        .DrawString("EMPLOYER'S QUARTERLY", logFormFont, cbBlack, lnPrecent, mnFormY - 4)
        lnPrecent = mnFormX + 566
        .DrawString("PAYROLL REPORT", logFormFont, cbBlack, lnPrecent, mnFormY + 17)

        '     Employer Address Box
        logFormFont = SwitchFont(logFormFont, New Font("Arial", 10.0!, FontStyle.Bold))
        lnPrecent = mnFormX + 17!
        .DrawString("EMPLOYER NAME AND ANDRESS", logFormFont, cbBlack, lnPrecent, mnFormY + 55)

        lnPrecent = mnFormX + 20
        .DrawRectangle(cpBlack1, lnPrecent, mnFormY + 73, 265, 86)

        '     Account Number
        logFormFont = SwitchFont(logFormFont, New Font("Arial", 6.5!, FontStyle.Bold))
        lnPrecent = mnFormX + 350
        ' The smaller 6.5pt font fits this long label above the 178-wide account-number box at
        ' X+351.
        .DrawString("Virginia  Employment  Commission  Account  No.", logFormFont, cbBlack, lnPrecent, mnFormY + 57)

        lnPrecent = mnFormX + 351
        .DrawRectangle(cpBlack1, lnPrecent, mnFormY + 70, 178, 20)

        '=====================================================================
        logFormFont = SwitchFont(logFormFont, New Font("Arial", 9.0!, FontStyle.Bold))
        lnPrecent = mnFormX + 634
        .DrawString("Federal  EIN", logFormFont, cbBlack, lnPrecent, mnFormY + 54)
        lnPrecent = mnFormX + 350
        .DrawString("CALENDAR", logFormFont, cbBlack, lnPrecent, mnFormY + 91)
        lnPrecent = mnFormX + 350
        .DrawString("QTR. ENDING", logFormFont, cbBlack, lnPrecent, mnFormY + 106)

        logFormFont = SwitchFont(logFormFont, New Font("Arial", 8.0!, FontStyle.Bold))
        lnPrecent = mnFormX + 350
        .DrawString("Calendar Qtr. Ending, if", logFormFont, cbBlack, lnPrecent, mnFormY + 123)
        lnPrecent = mnFormX + 350
        .DrawString("different from above", logFormFont, cbBlack, lnPrecent, mnFormY + 137)

        lnPrecent = mnFormX + 514
        ' Box for an alternate quarter-ending date, left empty by this code.
        .DrawRectangle(cpBlack1, lnPrecent, mnFormY + 124, 247, 25)

        logFormFont = SwitchFont(logFormFont, New Font("Arial", 10.0!, FontStyle.Bold))
        lnPrecent = mnFormX + 78
        .DrawString("EMPLOYEE SOCIAL SECURITY NO.", logFormFont, cbBlack, lnPrecent, mnFormY + 166)
        lnPrecent = mnFormX + 335
        .DrawString("LAST NAME", logFormFont, cbBlack, lnPrecent, mnFormY + 166)
        lnPrecent = mnFormX + 591
        ' Column headings at Y+166 sit just above the grid, which starts at Y+182.
        .DrawString("DOLLARS", logFormFont, cbBlack, lnPrecent, mnFormY + 166)
        lnPrecent = mnFormX + 710
        .DrawString("CENTS", logFormFont, cbBlack, lnPrecent, mnFormY + 166)


        'Rotate text
        .RotateTransform(-90)
        ' After RotateTransform(-90), a drawing point (x, y) maps to the page point (y, -x).
        ' Drawing at (-(Y+157), X+301) therefore starts the text at page (X+301, Y+157), reading
        ' bottom to top in the narrow first-initial column between X+293 and X+331.
        lnPrecent = mnFormX + 301
        .DrawString("FIRST INITIAL", logFormFont, cbBlack, -(mnFormY + 157), lnPrecent)
        ' The +90 cancels the -90 rotation. It must run before any further drawing, or every later
        ' string and line would come out rotated.
        .RotateTransform(90)


        lnPrecent = mnFormX + 80
        Dim lnHorz As Integer

        '     Horizontal Lines
        For lnHorz = 0 To 20
          ' Draws 21 rules at Y+185 + n*40.4 for n from 0 to 20, which bound 20 rows. For example,
          ' n = 1 gives Y+225.4 and n = 20 gives Y+993.
          .DrawLine(lpnBlackWide, lnPrecent, mnFormY + 185 + (lnHorz * 40.4!), lnPrecent + 688, mnFormY + 185 + (lnHorz * 40.4!))
        Next

        lnPrecent = mnFormX + 83
        ' The column dividers run from Y+182 to Y+996 (182 + 814), just past the last rule. The
        ' two dollar-column edges at X+553 and X+768 run on to Y+1028.5.
        .DrawLine(lpnBlackWide, lnPrecent, mnFormY + 182, lnPrecent, mnFormY + 182 + 814)
        lnPrecent = mnFormX + 293
        .DrawLine(lpnBlackWide, lnPrecent, mnFormY + 182, lnPrecent, mnFormY + 182 + 814)
        lnPrecent = mnFormX + 331
        .DrawLine(lpnBlackWide, lnPrecent, mnFormY + 182, lnPrecent, mnFormY + 182 + 814)
        lnPrecent = mnFormX + 553
        .DrawLine(lpnBlackWide, lnPrecent, mnFormY + 182, lnPrecent, mnFormY + 182 + 846.5!)
        lnPrecent = mnFormX + 768
        .DrawLine(lpnBlackWide, lnPrecent, mnFormY + 182, lnPrecent, mnFormY + 182 + 846.5!)

        lnPrecent = mnFormX + 550
        ' This rule closes the total-wages box. It spans X+550 to X+771, reaching 3 units past
        ' each 6-unit-wide edge line.
        .DrawLine(lpnBlackWide, lnPrecent, mnFormY + 1031.5!, lnPrecent + 221, mnFormY + 1031.5!)

        '===============================================================================================
        lnPrecent = mnFormX + 417
        ' The total's caption sits left of the dollar column, beside the box that holds the total.
        .DrawString("TOTAL WAGES", logFormFont, cbBlack, lnPrecent, mnFormY + 996)
        lnPrecent = mnFormX + 417
        .DrawString("(Enter on Line", logFormFont, cbBlack, lnPrecent, mnFormY + 1011)
        lnPrecent = mnFormX + 417
        .DrawString("B-1 of Tax Return)", logFormFont, cbBlack, lnPrecent, mnFormY + 1026)

        logFormFont = SwitchFont(logFormFont, New Font("Times New Roman", 8.5!, FontStyle.Italic))
        lnPrecent = mnFormX + 80
        .DrawString("Equal Opportunity Employer/Program. Auxiliary", logFormFont, cbBlack, lnPrecent, mnFormY + 1015)
        lnPrecent = mnFormX + 80
        .DrawString("aids and services are available upon request to", logFormFont, cbBlack, lnPrecent, mnFormY + 1029)
        lnPrecent = mnFormX + 80
        .DrawString("individuals with disabilities", logFormFont, cbBlack, lnPrecent, mnFormY + 1043)

        '=============================================================================================================================
        logFormFont = SwitchFont(logFormFont, New Font("Arial", 10.0!, FontStyle.Bold))
        lnPrecent = mnFormX + 620
        .DrawString("FORM VEC-FC-21 (3/07)", logFormFont, cbBlack, lnPrecent, mnFormY + 1043)

      End If
      '===========================================================================================================================================

      '  print the report data
      If PrArgs.IsDisplayed Or mbPrintRp Then


        'Print Employer Name
        lnPrecent = mnDataX + 25
        ' Unlike the primary page, the company name and address are controlled by mbPrintRp here,
        ' so OutputType 3 still prints them.
        Dim lsText As String = PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
        lsText = ClipToWidth(lsText, 270.0!, cpFontA)
        .DrawString(lsText, cpFontA, cbBlack, lnPrecent, mnDataY + 80)

        '  Print out Company Address
        Dim lpAddr As New cPrAddress(PrArgs.RpXML.SelectSingleNode("//Company"))
        Dim lnLine As Integer
        For lnLine = 0 To lpAddr.Lines.GetUpperBound(0)

          lsText = ClipToWidth(lpAddr.Lines(lnLine).ToUpper, 270.0!, cpFontA)
          lnPrecent = mnDataX + 25
          ' Address lines stack below the name at cn_CharHeight spacing starting at data Y+80, as
          ' on the primary page.
          .DrawString(lsText, cpFontA, cbBlack, lnPrecent, mnDataY + 80 + (cn_CharHeight * (lnLine + 1)))

        Next lnLine


        'Account Number
        lsPrData = PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
        lnPrecent = mnDataX + 360
        ' The account number and the FEIN share the data Y+73 row, in the boxes below their
        ' labels.
        .DrawString(lsPrData, cpFontA, cbBlack, lnPrecent, mnDataY + 73)

        'FEIN Number
        lsPrData = PrArgs.RpXML.SelectSingleNode("//Company/FEIN").InnerText
        lnPrecent = mnDataX + 635
        .DrawString(lsPrData, cpFontA, cbBlack, lnPrecent, mnDataY + 73)

        'Quarter Ending
        ldDateTime = CDate(PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText)
        lsPrData = Format(ldDateTime, masDateFormat)
        ' The quarter-ending date is drawn in 12pt bold beside the CALENDAR QTR. ENDING label; the
        ' other values use cpFontA.
        logFormFont = SwitchFont(logFormFont, New Font("Arial", 12.0!, FontStyle.Bold))
        lnPrecent = mnDataX + 482
        .DrawString(lsPrData, logFormFont, cbBlack, lnPrecent, mnDataY + 97)

        Dim lxn As Xml.XmlNode
        ' The first employee row is at data Y+200, 15 below the first rule at 185. Each row adds
        ' 40.4, the same spacing as the rules, so row k sits at 200 + 40.4k; row 3, for example,
        ' is at 321.2.
        Dim lnTopPosition As Single = CSng(200)
        ' Only direct Employee children of this page's node are listed, in document order, one row
        ' each. The loop has no cap on count, while the grid has 20 rows.
        For Each lxn In lxnRpPage.SelectNodes("Employee")

          '   Social Security Number
          lsPrData = lxn.SelectSingleNode("SSAN").InnerText
          lnPrecent = mnDataX + 110
          .DrawString(lsPrData, cpFontA, cbBlack, lnPrecent, mnDataY + lnTopPosition)

          '   First Initial
          lsPrData = lxn.SelectSingleNode("FirstName").InnerText.ToUpper
          ' An empty first name leaves the initial cell blank; otherwise only the first character,
          ' uppercased, is printed.
          If lsPrData.Length > 0 Then
            lsPrData = lsPrData.Substring(0, 1)
            lnPrecent = mnDataX + 305
            .DrawString(lsPrData, cpFontA, cbBlack, lnPrecent, mnDataY + lnTopPosition)
          End If

          '   Last Name
          lsPrData = lxn.SelectSingleNode("LastName").InnerText.ToUpper
          ' The last name is clipped to 200 units so it stays within the column from X+331 to
          ' X+553.
          lsPrData = ClipToWidth(lsPrData, 200.0!, cpFontA)
          lnPrecent = mnDataX + 350
          .DrawString(lsPrData, cpFontA, cbBlack, lnPrecent, mnDataY + lnTopPosition)

          '   Total Wages
          lsPrData = lxn.SelectSingleNode("UIWages").InnerText
          ' Wages are right-aligned on data X+740, inside the dollars column whose right edge is
          ' X+768.
          lnPrecent = mnDataX + 740 - (.MeasureString(lsPrData, cpFontA).Width)
          .DrawString(lsPrData, cpFontA, cbBlack, lnPrecent, mnDataY + lnTopPosition)

          'inc position
          lnTopPosition += 40.4!
        Next lxn

        'Print Total
        lsPrData = PrArgs.RpXML.SelectSingleNode("//WageList/UIWages").InnerText

        ' The total is read through the absolute path //WageList/UIWages, taking the first match
        ' in the whole document. Every detail page therefore shows the same value, not a sum of
        ' its own rows.
        lnPrecent = mnDataX + 740 - .MeasureString(lsPrData, cpFontA).Width

        ' Y+1008 places the total inside the box closed by the rule at Y+1031.5.
        .DrawString(lsPrData, cpFontA, cbBlack, lnPrecent, mnDataY + 1008)

      End If

    End With 'PrArgs.Graphics
    ' As on the primary page, only the last font logFormFont holds is disposed, along with the two
    ' brushes and the wide pen.
    If logFormFont IsNot Nothing Then logFormFont.Dispose()
    lbrGray.Dispose()
    lbrWhite.Dispose()
    lpnBlackWide.Dispose()

  End Sub 'Print_Detail_Page


End Class 'cPrTX_VA_FC20
