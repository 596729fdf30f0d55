' Draws a state employer quarterly contribution report onto the print Graphics from a report XML
' document: page 1 gets a summary form with employee rows, monthly worker counts, contribution
' totals and a payment stub, and every other page gets a wage-list continuation form. Print finds
' the Page element whose Number matches PrArgsVar.Page and passes it to Print_Primary or
' Print_Wagelist. Both methods also read company, period and UI data from the whole document by
' absolute XPath. Printed labels are placed from PrintDocLeft/PrintDocTop and data values from
' LPos/TPos, with rows spaced by a fixed yMul unit. Each drawing method shifts these inherited
' origins in place, so the shifted values outlive the call.
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Xml
Imports Neodynamic.WinControls.BarcodeProfessional

''' <summary>
''' One instance prints one page: the constructor captures the arguments, and Print chooses the
''' layout from PrArgsVar.Page.
''' </summary>
Public Class cPrTX_OK_OES3
    Inherits cPrBase
    ''' <summary>
    ''' These three flags are set only by the constructor, from PrArgsVar.OutputType.
    ''' </summary>
    Dim mbPrintBorder3D As Boolean
    Dim mbSecondPage As Boolean
    Dim mbLastPage As Boolean

    ''' <summary>
    ''' PrArgsVar is assigned before Initialize runs, so anything Initialize reads from it is
    ''' already in place.
    ''' </summary>
    Public Sub New(ByVal au_PrArgs As cPrBase.PrArgsType)
        MyBase.New()

        'Save the passed parameters
        PrArgsVar = au_PrArgs

        'Initialize the variables
        Initialize()

        ' Values 1, 2 and 3 each set a fixed combination of the three flags. Any other OutputType
        ' matches no Case and leaves all three at the Boolean default, False.
        Select Case PrArgsVar.OutputType

            Case 1  'All pages
                mbPrintBorder3D = True
                mbSecondPage = True
                mbLastPage = True

            Case 2  'All pages except page one
                mbPrintBorder3D = False
                mbSecondPage = True
                mbLastPage = True

            Case 3  'Last page of report
                mbPrintBorder3D = False
                mbSecondPage = False
                mbLastPage = True

        End Select


    End Sub

    '**************************************************************************************
    '*  Name:       Print()
    '*  Type:       Public Sub
    '*  Parameters: none
    '*  Purpose:    Styles control and prints the fields in the passed XML.
    '*  Returns:    nothing
    '**************************************************************************************

    Public Sub Print()


        ' For Page 3 the query is "//Page[@Number=3]", which returns the first Page element in
        ' document order with that Number. If none matches, pageNode is Nothing, and the chosen
        ' method throws when its employee loop calls SelectNodes on it, unless PrintOnThisPage has
        ' already sent it down the early-exit path.
        Dim pageNode As XmlNode = PrArgsVar.RpXML.SelectSingleNode( _
            "//Page[@Number=" & CStr(PrArgsVar.Page) & "]")

        ' Only page 1 gets the summary layout. Every other value, including 0 or a negative
        ' number, goes to the wage-list layout.
        If PrArgsVar.Page = 1 Then
            Print_Primary(pageNode)
        Else
            Print_Wagelist(pageNode)
        End If


    End Sub

    '**************************************************************************************
    '*  Name:       Print_Primary(ByVal ax_PageNode As XmlNode)
    '*  Type:       Public Sub
    '*  Parameters: XmlNode
    '*  Purpose:    Print the primary page, with the totals and payment stub
    '*  Returns:    Nothing
    '**************************************************************************************

    Public Sub Print_Primary(ByVal ax_PageNode As XmlNode)

        ' Draws the summary page in two passes. First come the fixed labels, lines and corner
        ' marks in proportional fonts, positioned from PrintDocLeft/PrintDocTop. Then comes the
        ' data in 11-point Courier New, positioned from LPos/TPos. The page's own Employee nodes
        ' and page totals come from ax_PageNode, and everything else comes from absolute paths in
        ' PrArgsVar.RpXML.
        Dim Brush As Brush
        Dim i As Integer
        Dim Font As Font
        Dim LineP As Pen, LineP3 As Pen
        ' yMul is the height of one row. Row n sits at Top + yMul * n, so row 30 is about 500
        ' units below the top and each further row adds 16.67.
        Dim yMul As Single
        Dim empNode As XmlNode
        Dim sVal As String = ""

        'LineMult = the height in millimeters, used to for vertical placement
        yMul = 16.66667


        ' These subtract from the inherited fields themselves rather than from locals. Header and
        ' NoPermission on the early-exit path therefore already see the shifted origin, and a
        ' second call on the same instance starts from values that were shifted once already.
        PrintDocLeft -= 25
        PrintDocTop -= 9

        'adjust for the print word document
        LPos -= 25
        ' The data origin gets the same 25/9 shift as the label origin, so labels and values keep
        ' their relative spacing.
        TPos -= 9

        'Set up the pens
        LineP = New Pen(Color.Black)

        'Setup thick line Pen
        LineP3 = New Pen(Color.Black)
        ' The 3-unit pen is used only for the page-totals box lines. LineP, at its default width,
        ' draws the signature, title, date and phone rules.
        LineP3.Width = 3

        'Setup the brush
        Brush = New SolidBrush(Color.Black)

        Dim xVal, yVal As Single
        Dim barcode As BarcodeProfessional
        ' This is a local alias for the Graphics held in PrArgsVar. Setting it to Nothing at the
        ' end clears only this variable.
        Dim g As Graphics = PrArgsVar.Graphics

        '-----------------------------------------------------------------
        'Check for page to be printed
        If PrintOnThisPage = False Then
            ' When this page must not be printed, a bare header and the no-permission text are
            ' drawn instead of the form. No font has been created yet at this point, which is why
            ' only the brush and the two pens are disposed before leaving.
            yVal = Header("", "", "None")
            xVal = LPos
            NoPermission(xVal, yVal)
            Brush.Dispose()
            LineP.Dispose()
            LineP3.Dispose()
            Exit Sub
        End If
        '-----------------------------------------------------------------

        Font = New Font("Arial", 7, FontStyle.Bold)
        ' The label pass begins here. Each later font change goes through the inherited
        ' SwitchFont, whose return value becomes the current font.
        xVal = PrintDocLeft + 55
        yVal = PrintDocTop + (yMul * 2)
        g.DrawString("DO NOT STAPLE OR SUBMIT COPIES", Font, Brush, xVal, yVal)

        Font = SwitchFont(Font, New Font("Arial", 7, FontStyle.Regular))
        xVal = PrintDocLeft + 692
        yVal = PrintDocTop + (yMul * 2)
        g.DrawString("OES-3 Rev 07/04", Font, Brush, xVal, yVal)
        'Heading info

        Font = SwitchFont(Font, New Font("Arial", 10.1, FontStyle.Bold))
        xVal = PrintDocLeft + 240
        yVal = PrintDocTop + (yMul * 3)
        g.DrawString("OKLAHOMA EMPLOYMENT SECURITY COMMISSION", Font, Brush, xVal, yVal)

        Font = SwitchFont(Font, New Font("Arial", 8.5, FontStyle.Regular))
        xVal = PrintDocLeft + 260
        yVal = PrintDocTop + (yMul * 4)
        g.DrawString("Cashier:  P O Box 52004  Oklahoma City, OK  73152-2004", Font, Brush, xVal, yVal)

        Font = SwitchFont(Font, New Font("Arial", 8.3, FontStyle.Bold))
        xVal = PrintDocLeft + 270
        yVal = PrintDocTop + (yMul * 5)
        g.DrawString("EMPLOYERS QUARTERLY CONTRIBUTION REPORT", Font, Brush, xVal, yVal)

        Font = SwitchFont(Font, New Font("Arial", 8.5, FontStyle.Regular))
        xVal = PrintDocLeft + 210
        yVal = PrintDocTop + (yMul * 6)
        g.DrawString("To  File by  Diskette  or  Obtain  Form  Instructions  Visit:  www.oesc.state.ok.us", Font, Brush, xVal, yVal)

        'This blackout is legal for all pages, but not necessary on second page.
        xVal = PrintDocLeft + 50
        ' Each corner mark is two filled bars: a 25 by 5 horizontal bar and a 5 by 25 vertical bar
        ' starting at the same point, which form an L opening down and to the right, at row 2 plus
        ' 13.
        yVal = PrintDocTop + (yMul * 2) + 13
        g.FillRectangle(Brush, xVal, yVal, 25.0!, 5.0!)
        g.FillRectangle(Brush, xVal, yVal, 5.0!, 25.0!)

        xVal = PrintDocLeft + 775
        yVal = PrintDocTop + (yMul * 2) + 13
        g.FillRectangle(Brush, xVal, yVal, 25.0!, 5.0!)
        ' On the right-hand mark the vertical bar is offset by 20, to x 795 to 800, so it sits at
        ' the right end of the horizontal bar (775 to 800) and mirrors the left mark.
        g.FillRectangle(Brush, xVal + 20, yVal, 5.0!, 25.0!)



        '----------------------------


        'Social security and names and their labels
        Font = SwitchFont(Font, New Font("Arial", 7.5, FontStyle.Regular))
        ' This label has an X drawn beside it later, at LPos + 230, only when UI_Disk is true.
        xVal = PrintDocLeft + 62
        yVal = PrintDocTop + (yMul * 7)
        g.DrawString("Cartridge / Diskette Submitted", Font, Brush, xVal, yVal)

        xVal = PrintDocLeft + 662
        yVal = PrintDocTop + (yMul * 7)
        ' The page number and page count are drawn later on this same row 7, at LPos + 730 and
        ' LPos + 790.
        g.DrawString("Page", Font, Brush, xVal, yVal)

        xVal = PrintDocLeft + 735
        yVal = PrintDocTop + (yMul * 7)
        g.DrawString("Of", Font, Brush, xVal, yVal)

        Font = SwitchFont(Font, New Font("Arial", 7.5, FontStyle.Regular))
        xVal = PrintDocLeft + 62
        yVal = PrintDocTop + (yMul * 9)
        ' The column headings sit on row 9. Employee data starts on row 10, one row below, in the
        ' same column order.
        g.DrawString("1. Social Security No", Font, Brush, xVal, yVal)

        xVal = PrintDocLeft + 192
        yVal = PrintDocTop + (yMul * 9)
        g.DrawString("2. Last Name", Font, Brush, xVal, yVal)

        xVal = PrintDocLeft + 382
        yVal = PrintDocTop + (yMul * 9)
        g.DrawString("First Name", Font, Brush, xVal, yVal)

        xVal = PrintDocLeft + 522
        yVal = PrintDocTop + (yMul * 9)
        g.DrawString("M.I.", Font, Brush, xVal, yVal)

        xVal = PrintDocLeft + 572
        yVal = PrintDocTop + (yMul * 9)
        g.DrawString("3. Total Wage PD", Font, Brush, xVal, yVal)

        xVal = PrintDocLeft + 692
        yVal = PrintDocTop + (yMul * 9)
        g.DrawString("4. Taxable Wage PD", Font, Brush, xVal, yVal)
        '----------------------------

        'Page totals
        Font = SwitchFont(Font, New Font("Arial", 8, FontStyle.Regular))
        xVal = PrintDocLeft + 346
        yVal = PrintDocTop + (yMul * 30)
        ' This label sits on row 30, the row where the page's UIWages and UITaxableWages totals
        ' are printed later.
        g.DrawString("PAGE TOTALS", Font, Brush, xVal, yVal)

        xVal = PrintDocLeft + 60
        ' Row 31 plus 8 is about 524.7 units below the top. The thick rule runs 730 units, from x
        ' 60 to x 790, across the full width of the totals area.
        yVal = PrintDocTop + (yMul * 31) + 8
        'Top Line of the box
        g.DrawLine(LineP3, xVal, yVal, xVal + 730, yVal)

        xVal = PrintDocLeft + 310
        yVal = PrintDocTop + (yMul * 31) + 8
        'Line About Periods...
        g.DrawLine(LineP3, xVal, yVal, xVal, yVal + 290)

        Font = SwitchFont(Font, New Font("Arial", 8, FontStyle.Regular))
        xVal = PrintDocLeft + 60
        yVal = PrintDocTop + (yMul * 32)
        ' The item 13 wording is split over rows 32 to 35 because DrawString is given only a
        ' point, not a box, so it does not wrap by itself.
        g.DrawString("13. Monthly count of all full and part-time", Font, Brush, xVal, yVal)
        xVal = PrintDocLeft + 60
        yVal = PrintDocTop + (yMul * 33)
        g.DrawString("workers who worked or received pay subject", Font, Brush, xVal, yVal)
        xVal = PrintDocLeft + 60
        yVal = PrintDocTop + (yMul * 34)
        g.DrawString("to unemployment insurance for the payroll", Font, Brush, xVal, yVal)
        xVal = PrintDocLeft + 60
        yVal = PrintDocTop + (yMul * 35)
        g.DrawString("period that includes the 12th of the month.", Font, Brush, xVal, yVal)


        Font = SwitchFont(Font, New Font("Arial", 8, FontStyle.Regular))
        xVal = PrintDocLeft + 60
        yVal = PrintDocTop + (yMul * 37)
        ' The month labels are on row 37 at x 60, 130 and 200. The counts are drawn on row 38
        ' through PrintStrRight at LPos 110, 180 and 250, 50 units to the right of each label's x.
        g.DrawString("Month 1", Font, Brush, xVal, yVal)
        xVal = PrintDocLeft + 130
        yVal = PrintDocTop + (yMul * 37)
        g.DrawString("Month 2", Font, Brush, xVal, yVal)
        xVal = PrintDocLeft + 200
        yVal = PrintDocTop + (yMul * 37)
        g.DrawString("Month 3", Font, Brush, xVal, yVal)

        Font = SwitchFont(Font, New Font("Arial", 8, FontStyle.Regular))
        xVal = PrintDocLeft + 60
        yVal = PrintDocTop + (yMul * 39)
        ' These labels are on row 39 and their values on row 40. The account number goes under x
        ' 60 and the quarter/year under x 200.
        g.DrawString("Oklahoma Acct #", Font, Brush, xVal, yVal)
        xVal = PrintDocLeft + 200
        yVal = PrintDocTop + (yMul * 39)
        g.DrawString("Qtr / Yr", Font, Brush, xVal, yVal)

        Font = SwitchFont(Font, New Font("Arial", 8, FontStyle.Regular))
        xVal = PrintDocLeft + 60
        yVal = PrintDocTop + (yMul * 41)
        ' This pair has its values one row lower, on row 42: the FEIN at x 60 and the formatted
        ' due date at x 200.
        g.DrawString("Federal I.D. #", Font, Brush, xVal, yVal)
        xVal = PrintDocLeft + 200
        yVal = PrintDocTop + (yMul * 41)
        g.DrawString("Due Date", Font, Brush, xVal, yVal)


        Font = SwitchFont(Font, New Font("Arial", 8, FontStyle.Regular))
        xVal = PrintDocLeft + 60
        yVal = PrintDocTop + (yMul * 44)
        ' This phrase spans rows 44 and 45. Row 45 later receives the year at x 60, a dollar sign
        ' at x 150 and the wage base at x 170.
        g.DrawString("Taxable Amount For", Font, Brush, xVal, yVal)
        xVal = PrintDocLeft + 120
        yVal = PrintDocTop + (yMul * 45)
        g.DrawString("IS", Font, Brush, xVal, yVal)


        Font = SwitchFont(Font, New Font("Arial", 8, FontStyle.Regular))
        xVal = PrintDocLeft + 320
        yVal = PrintDocTop + (yMul * 32)
        ' Items 5 to 12 share one pattern: the number at x 320, the text at x 340, on even rows 32
        ' through 46. Each amount is drawn later on the same row at LPos + 790.
        g.DrawString("5.", Font, Brush, xVal, yVal)
        xVal = PrintDocLeft + 340
        yVal = PrintDocTop + (yMul * 32)
        g.DrawString("TOTAL WAGES PAID    (All Pages)     If None, Enter Zero", Font, Brush, xVal, yVal)

        xVal = PrintDocLeft + 320
        yVal = PrintDocTop + (yMul * 34)
        g.DrawString("6.", Font, Brush, xVal, yVal)
        xVal = PrintDocLeft + 340
        yVal = PrintDocTop + (yMul * 34)
        g.DrawString("TAXABLE WAGES PAID (All Pages)", Font, Brush, xVal, yVal)

        xVal = PrintDocLeft + 320
        yVal = PrintDocTop + (yMul * 36)
        g.DrawString("7.", Font, Brush, xVal, yVal)
        xVal = PrintDocLeft + 340
        yVal = PrintDocTop + (yMul * 36)
        g.DrawString("Contribution Rate for This Calendar Quarter", Font, Brush, xVal, yVal)

        xVal = PrintDocLeft + 320
        yVal = PrintDocTop + (yMul * 38)
        g.DrawString("8.", Font, Brush, xVal, yVal)
        xVal = PrintDocLeft + 340
        yVal = PrintDocTop + (yMul * 38)
        g.DrawString("Contributions Due (Taxable Wages #6 x Contributions Rate #7)", Font, Brush, xVal, yVal)

        xVal = PrintDocLeft + 320
        yVal = PrintDocTop + (yMul * 40)
        g.DrawString("9.", Font, Brush, xVal, yVal)
        xVal = PrintDocLeft + 340
        yVal = PrintDocTop + (yMul * 40)
        g.DrawString("Interest Due (1% per month after due date)", Font, Brush, xVal, yVal)

        xVal = PrintDocLeft + 320
        yVal = PrintDocTop + (yMul * 42)
        g.DrawString("10.", Font, Brush, xVal, yVal)
        xVal = PrintDocLeft + 340
        yVal = PrintDocTop + (yMul * 42)
        g.DrawString("10% Penalty Due + $100.00 Penalty Due =", Font, Brush, xVal, yVal)

        xVal = PrintDocLeft + 320
        yVal = PrintDocTop + (yMul * 44)
        g.DrawString("11.", Font, Brush, xVal, yVal)
        xVal = PrintDocLeft + 340
        yVal = PrintDocTop + (yMul * 44)
        g.DrawString("Debit or Credit", Font, Brush, xVal, yVal)

        xVal = PrintDocLeft + 320
        yVal = PrintDocTop + (yMul * 46)
        g.DrawString("12.", Font, Brush, xVal, yVal)
        xVal = PrintDocLeft + 340
        yVal = PrintDocTop + (yMul * 46)
        g.DrawString("PAY THIS AMOUNT", Font, Brush, xVal, yVal)

        Font = SwitchFont(Font, New Font("Arial", 9.5, FontStyle.Bold))
        xVal = PrintDocLeft + 315
        yVal = PrintDocTop + (yMul * 48)
        ' The payment stub starts below this line. Its three "Company Name" labels on rows 49, 51
        ' and 53 each get the company name one row lower.
        g.DrawString("MAKE CHECK PAYABLE TO: Oklahoma Employment Security Commission", Font, Brush, xVal, yVal)

        'Payment Stub
        'STATE EMPLOYER ACCOUNT NUMBER IN THE UPPER RIGHT OF CHECK FOR IDENTIFICATION PURPOSES.
        Font = SwitchFont(Font, New Font("Arial", 8, FontStyle.Regular))
        xVal = PrintDocLeft + 60
        yVal = PrintDocTop + (yMul * 49)
        g.DrawString("Company Name", Font, Brush, xVal, yVal)
        xVal = PrintDocLeft + 60
        yVal = PrintDocTop + (yMul * 51)
        g.DrawString("Company Name", Font, Brush, xVal, yVal)
        xVal = PrintDocLeft + 60
        yVal = PrintDocTop + (yMul * 53)
        g.DrawString("Company Name", Font, Brush, xVal, yVal)

        xVal = PrintDocLeft + 440
        yVal = PrintDocTop + (yMul * 49)
        g.DrawString("Address Line #1", Font, Brush, xVal, yVal)
        xVal = PrintDocLeft + 440
        yVal = PrintDocTop + (yMul * 51)
        g.DrawString("Address Line #2", Font, Brush, xVal, yVal)
        xVal = PrintDocLeft + 440
        yVal = PrintDocTop + (yMul * 53)
        g.DrawString("City", Font, Brush, xVal, yVal)
        xVal = PrintDocLeft + 660
        yVal = PrintDocTop + (yMul * 53)
        g.DrawString("State Zip + 4", Font, Brush, xVal, yVal)

        'Form ID barcode
        sVal = "G003"
        ' The barcode encodes a fixed form code with no human-readable text (DisplayCode False),
        ' so the same string is drawn separately with DrawString a few rows below.
        xVal = PrintDocLeft + 67
        yVal = PrintDocTop + (yMul * 56) + 0
        ' The license properties are static on BarcodeProfessional and are assigned before the
        ' instance is created. Print_Wagelist repeats the same assignment.
        BarcodeProfessional.LicenseOwner = "Sample Licensee-Developer"
        BarcodeProfessional.LicenseKey = BarcodeLicenseKey
        barcode = New BarcodeProfessional()
        barcode.Text = ""
        barcode.Code = sVal
        barcode.Symbology = Symbology.Code39
        barcode.DisplayCode = False
        ' BarcodeProfessional is a Windows Forms control, so its Size is set through the Control
        ' base type before drawing.
        CType(barcode, System.Windows.Forms.Control).Size = New Size(192, 36)
        barcode.BarHeight = 17
        barcode.AddChecksum = False
        barcode.AutoSize = True
        ' DrawOnCanvas renders straight onto the print Graphics at the given point. The control is
        ' then disposed, because each page creates its own.
        barcode.DrawOnCanvas(PrArgsVar.Graphics, New PointF(xVal, yVal), 2.07)
        barcode.Dispose()
        Font = SwitchFont(Font, New Font("Arial", 8, FontStyle.Regular))
        xVal = PrintDocLeft + 163
        yVal = PrintDocTop + (yMul * 59) + 4
        ' This draws the form code as plain text on row 59 plus 4, which places it below the bars
        ' drawn from row 56.
        g.DrawString(sVal, Font, Brush, xVal, yVal)

        Font = SwitchFont(Font, New Font("Arial", 7, FontStyle.Regular))
        xVal = PrintDocLeft + 440
        yVal = PrintDocTop + (yMul * 56)
        g.DrawString("I certify this report is correct and that no contribution is paid by any employee", Font, Brush, xVal, yVal)

        Font = SwitchFont(Font, New Font("Arial", 8, FontStyle.Regular))
        xVal = PrintDocLeft + 440
        yVal = PrintDocTop + (yMul * 58)
        ' Each label is paired with a thin rule drawn 11 to 13 units lower on the same row. The
        ' title and phone values are later drawn with DrawString, pulled up by 4 and 3 units so
        ' they sit on these rules.
        g.DrawString("Signature", Font, Brush, xVal, yVal)
        xVal = PrintDocLeft + 500
        yVal = PrintDocTop + (yMul * 58) + 11
        g.DrawLine(LineP, xVal, yVal, xVal + 270, yVal)

        xVal = PrintDocLeft + 440
        yVal = PrintDocTop + (yMul * 59)
        g.DrawString("Title", Font, Brush, xVal, yVal)
        xVal = PrintDocLeft + 470
        yVal = PrintDocTop + (yMul * 59) + 12
        g.DrawLine(LineP, xVal, yVal, xVal + 300, yVal)

        xVal = PrintDocLeft + 440
        yVal = PrintDocTop + (yMul * 60)
        g.DrawString("Date", Font, Brush, xVal, yVal)
        xVal = PrintDocLeft + 470
        yVal = PrintDocTop + (yMul * 60) + 13
        g.DrawLine(LineP, xVal, yVal, xVal + 85, yVal)

        xVal = PrintDocLeft + 580
        yVal = PrintDocTop + (yMul * 60)
        g.DrawString("Phone", Font, Brush, xVal, yVal)
        xVal = PrintDocLeft + 620
        yVal = PrintDocTop + (yMul * 60) + 13
        g.DrawLine(LineP, xVal, yVal, xVal + 145, yVal)


        Font = SwitchFont(Font, New Font("Arial", 8, FontStyle.Regular))
        xVal = PrintDocLeft + 340
        yVal = PrintDocTop + (yMul * 60)
        ' The value printed at LPos + 370 on this row is a fixed code string, not a value read
        ' from the XML.
        g.DrawString("FDN", Font, Brush, xVal, yVal)

        'Border
        xVal = PrintDocLeft + 50
        ' The bottom corner marks mirror the top ones. The horizontal bar is raised 5 and the
        ' vertical bar 25 from row 60 plus 13, so the L opens up and to the right at x 50. The
        ' right-hand mark spans x 775 to 800.
        yVal = PrintDocTop + (yMul * 60) + 13
        g.FillRectangle(Brush, xVal, yVal - 5, 25.0!, 5.0!)
        g.FillRectangle(Brush, xVal, yVal - 25, 5.0!, 25.0!)

        xVal = PrintDocLeft + 800
        yVal = PrintDocTop + (yMul * 60) + 13
        g.FillRectangle(Brush, xVal - 25, yVal - 5, 25.0!, 5.0!)
        g.FillRectangle(Brush, xVal - 5, yVal - 25, 5.0!, 25.0!)


        Font = SwitchFont(Font, New Font("Arial", 7, FontStyle.Regular))
        xVal = PrintDocLeft + 220
        yVal = PrintDocTop + (yMul * 61)
        g.DrawString("Auxilliary aids and services are available, upon request, to individuals with disabilities.", Font, Brush, xVal, yVal)

        '---------------------------------

        Font = SwitchFont(Font, New Font("Courier New", 11, FontStyle.Regular))

        ' CBool accepts "True"/"False" text and numeric text, where any nonzero value is True.
        ' Other text raises InvalidCastException, and a missing UI_Disk element raises
        ' NullReferenceException before any employee data is drawn.
        If CBool(PrArgsVar.RpXML.SelectSingleNode("//UIData/UI_Disk").InnerText) = True Then
            xVal = LPos + 230
            yVal = TPos + (yMul * 7)
            g.DrawString("X", Font, Brush, xVal, yVal)
        End If


        ' This method runs only for page 1, so the page number is the constant "1" instead of
        ' PrArgsVar.Page.
        xVal = LPos + 730
        yVal = TPos + (yMul * 7)
        sVal = "1"
        PrintStrRight(Font, Brush, sVal, xVal, yVal, 10)

        'Set Number of pages
        xVal = LPos + 790
        yVal = TPos + (yMul * 7)
        ' The "of" count is taken as text from WageList/LastPage with no check against the actual
        ' Page elements.
        sVal = PrArgsVar.RpXML.SelectSingleNode("//WageList/LastPage").InnerText
        PrintStrRight(Font, Brush, sVal, xVal, yVal, 10)

        i = 0
        For Each empNode In ax_PageNode.SelectNodes("Employee")

                ' Row i is drawn at row 10 + i. For example, i = 3 gives TPos + 166.67 + 50.00 =
                ' TPos + 216.67. Rows 10 to 29 fit above the totals on row 30, which leaves room
                ' for 20 employees. The loop draws every Employee child, so the grouping of
                ' employees into Page elements decides how many land here.
                yVal = TPos + (yMul * 10) + (yMul * i)

                'Social Security
                sVal = empNode.SelectSingleNode("SSAN").InnerText
                xVal = LPos + 60
                PrintStr(Font, Brush, sVal, xVal, yVal, 10)

                'Last Name
                sVal = empNode.SelectSingleNode("LastName").InnerText.ToUpper
                ' Names are upper-cased and then cut to fit their column. A 20-character last name
                ' keeps its first 17 characters, and first names keep 12.
                If sVal.Length > 17 Then sVal = sVal.Substring(0, 17)
                xVal = LPos + 190
                PrintStr(Font, Brush, sVal, xVal, yVal, 10)

                'First Name
                sVal = empNode.SelectSingleNode("FirstName").InnerText.ToUpper
                If sVal.Length > 12 Then sVal = sVal.Substring(0, 12)
                xVal = LPos + 380
                PrintStr(Font, Brush, sVal, xVal, yVal, 10)

                'Mid Name
                sVal = empNode.SelectSingleNode("MiddleName").InnerText.ToUpper
                ' Only the first character of the middle name is printed, as an initial. An empty
                ' MiddleName prints nothing, and Substring is never called on it.
                If sVal.Length > 0 Then
                    sVal = sVal.Substring(0, 1)
                    xVal = LPos + 520
                    PrintStr(Font, Brush, sVal, xVal, yVal, 10)
                End If

                'Total WAges
                sVal = empNode.SelectSingleNode("UIWages").InnerText
                ' The money columns go through PrintStrRight at x 660 and 790. The text columns
                ' use PrintStr at their left x.
                xVal = LPos + 660
                PrintStrRight(Font, Brush, sVal, xVal, yVal, 10)

                'Total Taxable Wages
                sVal = empNode.SelectSingleNode("UITaxableWages").InnerText
                xVal = LPos + 790
                PrintStrRight(Font, Brush, sVal, xVal, yVal, 10)

                i += 1

        Next

        ' The page totals come from the Page element itself, not from summing the rows drawn
        ' above, so they print exactly as stored in the XML.
        yVal = TPos + (yMul * 30)

        'Total Wages
        sVal = ax_PageNode.SelectSingleNode("UIWages").InnerText
        xVal = LPos + 660
        PrintStrRight(Font, Brush, sVal, xVal, yVal, 10)

        'Total Taxable Wages
        sVal = ax_PageNode.SelectSingleNode("UITaxableWages").InnerText
        xVal = LPos + 790
        PrintStrRight(Font, Brush, sVal, xVal, yVal, 10)

        yVal = TPos + (yMul * 38)
        'Months Employee Count
        sVal = PrArgsVar.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText
        xVal = LPos + 110
        PrintStrRight(Font, Brush, sVal, xVal, yVal, 10)
        sVal = PrArgsVar.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText
        xVal = LPos + 180
        PrintStrRight(Font, Brush, sVal, xVal, yVal, 10)
        sVal = PrArgsVar.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText
        xVal = LPos + 250
        PrintStrRight(Font, Brush, sVal, xVal, yVal, 10)

        yVal = TPos + (yMul * 40)
        'State Acct
        sVal = PrArgsVar.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
        xVal = LPos + 60
        PrintStr(Font, Brush, sVal, xVal, yVal, 10)

        'Quarter / Year
        sVal = PrArgsVar.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
        ' The quarter and year are joined with a slash. For example, Quarter "3" gives "3/"
        ' followed by the Year text.
        sVal = sVal & "/" & PrArgsVar.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
        xVal = LPos + 200
        PrintStr(Font, Brush, sVal, xVal, yVal, 10)

        yVal = TPos + (yMul * 42)
        sVal = PrArgsVar.RpXML.SelectSingleNode("//Company/FEIN").InnerText
        xVal = LPos + 60
        PrintStr(Font, Brush, sVal, xVal, yVal, 10)
        'Due Date
        sVal = Format(CDate(PrArgsVar.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText), DateFormat)
        xVal = LPos + 200
        PrintStr(Font, Brush, sVal, xVal, yVal, 10)

        yVal = TPos + (yMul * 45)

        'Year of report
        sVal = PrArgsVar.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
        xVal = LPos + 60
        PrintStr(Font, Brush, sVal, xVal, yVal, 10)

        'Dollar Sign
        xVal = LPos + 150
        PrintStr(Font, Brush, "$", xVal, yVal, 10)
        'Wage Base
        sVal = Format(CDec(PrArgsVar.RpXML.SelectSingleNode("//UIData/UI_Wagebase").InnerText), "#####")
        xVal = LPos + 170
        PrintStr(Font, Brush, sVal, xVal, yVal, 10)

        'Total Wages
        sVal = PrArgsVar.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
        ' Items 5 to 12 are printed as stored text, except the rate, which is the only value
        ' reformatted.
        xVal = LPos + 790
        yVal = TPos + (yMul * 32)
        PrintStrRight(Font, Brush, sVal, xVal, yVal, 10)

        'Taxable WAges
        sVal = PrArgsVar.RpXML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText
        xVal = LPos + 790
        yVal = TPos + (yMul * 34)
        PrintStrRight(Font, Brush, sVal, xVal, yVal, 10)

        'Formatted Rate
        sVal = Format(CDec(PrArgsVar.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText), "0.0000\%")
        xVal = LPos + 790
        yVal = TPos + (yMul * 36)
        PrintStrRight(Font, Brush, sVal, xVal, yVal, 10)

        'Due Tax
        sVal = PrArgsVar.RpXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText
        xVal = LPos + 790
        yVal = TPos + (yMul * 38)
        PrintStrRight(Font, Brush, sVal, xVal, yVal, 10)

        'Interest
        sVal = PrArgsVar.RpXML.SelectSingleNode("//UIData/UI_Interest").InnerText
        xVal = LPos + 790
        yVal = TPos + (yMul * 40)
        PrintStrRight(Font, Brush, sVal, xVal, yVal, 10)

        'Penalty
        sVal = PrArgsVar.RpXML.SelectSingleNode("//UIData/UI_Penalty").InnerText
        xVal = LPos + 790
        yVal = TPos + (yMul * 42)
        PrintStrRight(Font, Brush, sVal, xVal, yVal, 10)

        'Debit or Credit
        sVal = PrArgsVar.RpXML.SelectSingleNode("//UIData/UI_DebitCredit").InnerText
        xVal = LPos + 790
        yVal = TPos + (yMul * 44)
        PrintStrRight(Font, Brush, sVal, xVal, yVal, 10)

        'PAY THIS AMOUNT
        sVal = PrArgsVar.RpXML.SelectSingleNode("//UIData/UI_PayThisAmount").InnerText
        xVal = LPos + 790
        yVal = TPos + (yMul * 46)
        PrintStrRight(Font, Brush, sVal, xVal, yVal, 10)


        'Print the totals stuff
        '----------------------------

        'Company Name
        sVal = PrArgsVar.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
        ' The company name is cut to 35 characters once and the same text is then printed three
        ' times, on rows 50, 52 and 54, one row below each stub label.
        If sVal.Length > 35 Then sVal = sVal.Substring(0, 35)
        xVal = LPos + 60
        yVal = TPos + (yMul * 50)
        PrintStr(Font, Brush, sVal, xVal, yVal, 10)
        xVal = LPos + 60
        yVal = TPos + (yMul * 52)
        PrintStr(Font, Brush, sVal, xVal, yVal, 10)
        xVal = LPos + 60
        yVal = TPos + (yMul * 54)
        PrintStr(Font, Brush, sVal, xVal, yVal, 10)

        ' Street lines keep 35 characters and the city keeps 20. State and PostalCode are printed
        ' untruncated, at x 660 and 690 on row 54.
        sVal = PrArgsVar.RpXML.SelectSingleNode("//Company/Street1").InnerText.ToUpper
        If sVal.Length > 35 Then sVal = sVal.Substring(0, 35)
        xVal = LPos + 440
        yVal = TPos + (yMul * 50)
        PrintStr(Font, Brush, sVal, xVal, yVal, 10)

        sVal = PrArgsVar.RpXML.SelectSingleNode("//Company/Street2").InnerText.ToUpper
        If sVal.Length > 35 Then sVal = sVal.Substring(0, 35)
        xVal = LPos + 440
        yVal = TPos + (yMul * 52)
        PrintStr(Font, Brush, sVal, xVal, yVal, 10)

        sVal = PrArgsVar.RpXML.SelectSingleNode("//Company/City").InnerText.ToUpper
        If sVal.Length > 20 Then sVal = sVal.Substring(0, 20)
        xVal = LPos + 440
        yVal = TPos + (yMul * 54)
        PrintStr(Font, Brush, sVal, xVal, yVal, 10)

        sVal = PrArgsVar.RpXML.SelectSingleNode("//Company/State").InnerText.ToUpper
        xVal = LPos + 660
        yVal = TPos + (yMul * 54)
        PrintStr(Font, Brush, sVal, xVal, yVal, 10)

        sVal = PrArgsVar.RpXML.SelectSingleNode("//Company/PostalCode").InnerText.ToUpper
        xVal = LPos + 690
        yVal = TPos + (yMul * 54)
        PrintStr(Font, Brush, sVal, xVal, yVal, 10)

        'Title
        sVal = PrArgsVar.RpXML.SelectSingleNode("//Signatory/Title").InnerText
        ' Title and phone go through g.DrawString rather than PrintStr, which puts them at the
        ' exact point given.
        xVal = LPos + 480
        yVal = TPos + (yMul * 59) - 4
        g.DrawString(sVal, Font, Brush, xVal, yVal)

        'Phone
        sVal = PrArgsVar.RpXML.SelectSingleNode("//Signatory/Telephone").InnerText
        xVal = LPos + 620
        yVal = TPos + (yMul * 60) - 3
        g.DrawString(sVal, Font, Brush, xVal, yVal)

        'Print the form ID on the bottom
        xVal = LPos + 370
        ' This fixed code shares row 60 with the "FDN" label drawn at PrintDocLeft + 340.
        yVal = TPos + (yMul * 60)
        PrintStr(Font, Brush, "PS64", xVal, yVal, 10)
        ' The Font disposed here is the last one returned by SwitchFont. The Graphics itself is
        ' not disposed, because it belongs to PrArgsVar.
        g = Nothing
        Font.Dispose()
        Brush.Dispose()
        LineP.Dispose()
        LineP3.Dispose()
    End Sub

    ''' <summary>
    ''' Draws a continuation page with the same header, corner marks, employee columns and stub as
    ''' the summary page. It has no diskette mark, worker counts, rate or payment items, and it
    ''' moves the page totals down to row 47. The page number here comes from PrArgsVar.Page, and
    ''' the account number and quarter/year are printed in the stub area instead.
    ''' </summary>
    Public Sub Print_Wagelist(ByVal ax_PageNode As XmlNode)
        Dim Brush As Brush
        Dim i As Integer
        Dim Font As Font
        Dim LineP As Pen, LineP3 As Pen
        Dim yMul As Single
        Dim empNode As XmlNode
        Dim sVal As String = ""

        'LineMult = the height in millimeters, used to for vertical placement
        yMul = 16.66667

        ' The same in-place 25/9 shift as in Print_Primary is applied to the inherited origins, so
        ' it also carries into any later call on this instance.
        PrintDocLeft -= 25
        PrintDocTop -= 9

        'adjust for the print word document
        LPos -= 25
        TPos -= 9

        'Set up the pens
        LineP = New Pen(Color.Black)

        'Setup thick line Pen
        LineP3 = New Pen(Color.Black)
        LineP3.Width = 3

        'Setup the brush
        Brush = New SolidBrush(Color.Black)

        Dim xVal, yVal As Single
        Dim barcode As BarcodeProfessional
        Dim g As Graphics = PrArgsVar.Graphics

        '-----------------------------------------------------------------
        'Check for page to be printed
        If PrintOnThisPage = False Then
            ' As on the summary page, no font exists yet on this path, so only the brush and pens
            ' are disposed.
            yVal = Header("", "", "None")
            xVal = LPos
            NoPermission(xVal, yVal)
            Brush.Dispose()
            LineP.Dispose()
            LineP3.Dispose()
            Exit Sub
        End If
        '-----------------------------------------------------------------

        Font = New Font("Arial", 7, FontStyle.Bold)
        xVal = PrintDocLeft + 55
        yVal = PrintDocTop + (yMul * 2)
        g.DrawString("DO NOT STAPLE OR SUBMIT COPIES", Font, Brush, xVal, yVal)

        Font = SwitchFont(Font, New Font("Arial", 7, FontStyle.Regular))
        xVal = PrintDocLeft + 692
        yVal = PrintDocTop + (yMul * 2)
        ' Only the form revision label differs from the summary page header. The title, address
        ' and instruction lines below it are identical.
        g.DrawString("OES-3A Rev 10/04", Font, Brush, xVal, yVal)
        'Heading info

        Font = SwitchFont(Font, New Font("Arial", 10.1, FontStyle.Bold))
        xVal = PrintDocLeft + 240
        yVal = PrintDocTop + (yMul * 3)
        g.DrawString("OKLAHOMA EMPLOYMENT SECURITY COMMISSION", Font, Brush, xVal, yVal)

        Font = SwitchFont(Font, New Font("Arial", 8.5, FontStyle.Regular))
        xVal = PrintDocLeft + 260
        yVal = PrintDocTop + (yMul * 4)
        g.DrawString("Cashier:  P O Box 52004  Oklahoma City, OK  73152-2004", Font, Brush, xVal, yVal)

        Font = SwitchFont(Font, New Font("Arial", 8.3, FontStyle.Bold))
        xVal = PrintDocLeft + 270
        yVal = PrintDocTop + (yMul * 5)
        g.DrawString("EMPLOYERS QUARTERLY CONTRIBUTION REPORT", Font, Brush, xVal, yVal)

        Font = SwitchFont(Font, New Font("Arial", 8.5, FontStyle.Regular))
        xVal = PrintDocLeft + 210
        yVal = PrintDocTop + (yMul * 6)
        g.DrawString("To  File by  Diskette  or  Obtain  Form  Instructions  Visit:  www.oesc.state.ok.us", Font, Brush, xVal, yVal)
        'This blackout is legal for all pages, but not necessary on second page.
        xVal = PrintDocLeft + 50
        yVal = PrintDocTop + (yMul * 2) + 13
        g.FillRectangle(Brush, xVal, yVal, 25.0!, 5.0!)
        g.FillRectangle(Brush, xVal, yVal, 5.0!, 25.0!)

        xVal = PrintDocLeft + 775
        yVal = PrintDocTop + (yMul * 2) + 13
        g.FillRectangle(Brush, xVal, yVal, 25.0!, 5.0!)
        g.FillRectangle(Brush, xVal + 20, yVal, 5.0!, 25.0!)

        '----------------------------


        'Social security and names and their labels
        Font = SwitchFont(Font, New Font("Arial", 7.5, FontStyle.Regular))

        ' No "Cartridge / Diskette Submitted" label is drawn on continuation pages; only "Page"
        ' and "Of" appear on row 7.
        xVal = PrintDocLeft + 662
        yVal = PrintDocTop + (yMul * 7)
        g.DrawString("Page", Font, Brush, xVal, yVal)

        xVal = PrintDocLeft + 735
        yVal = PrintDocTop + (yMul * 7)
        g.DrawString("Of", Font, Brush, xVal, yVal)

        Font = SwitchFont(Font, New Font("Arial", 7.5, FontStyle.Regular))
        xVal = PrintDocLeft + 62
        yVal = PrintDocTop + (yMul * 9)
        g.DrawString("1. Social Security No", Font, Brush, xVal, yVal)

        xVal = PrintDocLeft + 192
        yVal = PrintDocTop + (yMul * 9)
        g.DrawString("2. Last Name", Font, Brush, xVal, yVal)

        xVal = PrintDocLeft + 382
        yVal = PrintDocTop + (yMul * 9)
        g.DrawString("First Name", Font, Brush, xVal, yVal)

        xVal = PrintDocLeft + 522
        yVal = PrintDocTop + (yMul * 9)
        g.DrawString("M.I.", Font, Brush, xVal, yVal)

        xVal = PrintDocLeft + 572
        yVal = PrintDocTop + (yMul * 9)
        g.DrawString("3. Total Wage PD", Font, Brush, xVal, yVal)

        xVal = PrintDocLeft + 692
        yVal = PrintDocTop + (yMul * 9)
        g.DrawString("4. Taxable Wage PD", Font, Brush, xVal, yVal)
        '----------------------------

        'Page totals
        Font = SwitchFont(Font, New Font("Arial", 8, FontStyle.Regular))
        xVal = PrintDocLeft + 346
        yVal = PrintDocTop + (yMul * 47)
        ' The totals move to row 47 here, so employee rows 10 to 46 leave room for 37 employees,
        ' compared with 20 on the summary page.
        g.DrawString("PAGE TOTALS", Font, Brush, xVal, yVal)

        xVal = PrintDocLeft + 60
        ' Only the top rule of the totals box is drawn. There is no vertical divider, because no
        ' items 5 to 13 appear on this page.
        yVal = PrintDocTop + (yMul * 48) + 8
        'Top Line of the box
        g.DrawLine(LineP3, xVal, yVal, xVal + 730, yVal)

        '------------------------------------

        Font = SwitchFont(Font, New Font("Arial", 8, FontStyle.Regular))
        xVal = PrintDocLeft + 60
        yVal = PrintDocTop + (yMul * 49)
        g.DrawString("Company Name", Font, Brush, xVal, yVal)
        xVal = PrintDocLeft + 60
        yVal = PrintDocTop + (yMul * 51)
        g.DrawString("Company Name", Font, Brush, xVal, yVal)
        xVal = PrintDocLeft + 60
        yVal = PrintDocTop + (yMul * 53)
        g.DrawString("Company Name", Font, Brush, xVal, yVal)

        xVal = PrintDocLeft + 440
        yVal = PrintDocTop + (yMul * 49)
        g.DrawString("Address Line #1", Font, Brush, xVal, yVal)
        xVal = PrintDocLeft + 440
        yVal = PrintDocTop + (yMul * 51)
        g.DrawString("Address Line #2", Font, Brush, xVal, yVal)
        xVal = PrintDocLeft + 440
        yVal = PrintDocTop + (yMul * 53)
        g.DrawString("City", Font, Brush, xVal, yVal)
        xVal = PrintDocLeft + 660
        yVal = PrintDocTop + (yMul * 53)
        g.DrawString("State Zip + 4", Font, Brush, xVal, yVal)
        '----------------------------

        '19. Oklahoma Acct # 20. Qtr / Yr
        xVal = PrintDocLeft + 440
        yVal = PrintDocTop + (yMul * 56)
        ' These labels are on row 56 at x 440 and 590. Their values are drawn on row 57 under them
        ' near the end of this method.
        g.DrawString("Oklahoma Acct #", Font, Brush, xVal, yVal)

        xVal = PrintDocLeft + 590
        yVal = PrintDocTop + (yMul * 56)
        g.DrawString("Qtr / Yr", Font, Brush, xVal, yVal)

        'Form ID barcode
        sVal = "G03A"
        ' The barcode starts 8 units further left and 2 units higher than on the summary page, but
        ' its caption below stays at x 163, row 59 plus 4.
        xVal = PrintDocLeft + 59
        yVal = PrintDocTop + (yMul * 56) - 2
        BarcodeProfessional.LicenseOwner = "Sample Licensee-Developer"
        BarcodeProfessional.LicenseKey = BarcodeLicenseKey
        barcode = New BarcodeProfessional()
        barcode.Text = ""
        barcode.Code = sVal
        barcode.Symbology = Symbology.Code39
        barcode.DisplayCode = False
        CType(barcode, System.Windows.Forms.Control).Size = New Size(192, 36)
        barcode.BarHeight = 17
        barcode.AddChecksum = False
        barcode.AutoSize = True
        ' This is the same draw-then-dispose sequence as on page 1, with a separate control for
        ' this page's form code.
        barcode.DrawOnCanvas(PrArgsVar.Graphics, New PointF(xVal, yVal), 2.07)
        barcode.Dispose()
        Font = SwitchFont(Font, New Font("Arial", 8, FontStyle.Regular))
        xVal = PrintDocLeft + 163
        yVal = PrintDocTop + (yMul * 59) + 4
        g.DrawString(sVal, Font, Brush, xVal, yVal)


        Font = SwitchFont(Font, New Font("Arial", 8, FontStyle.Regular))
        xVal = PrintDocLeft + 340
        yVal = PrintDocTop + (yMul * 60)
        g.DrawString("FDN", Font, Brush, xVal, yVal)

        'Border
        xVal = PrintDocLeft + 50
        yVal = PrintDocTop + (yMul * 60) + 13
        g.FillRectangle(Brush, xVal, yVal - 5, 25.0!, 5.0!)
        g.FillRectangle(Brush, xVal, yVal - 25, 5.0!, 25.0!)

        xVal = PrintDocLeft + 800
        yVal = PrintDocTop + (yMul * 60) + 13
        g.FillRectangle(Brush, xVal - 25, yVal - 5, 25.0!, 5.0!)
        g.FillRectangle(Brush, xVal - 5, yVal - 25, 5.0!, 25.0!)

        Font = SwitchFont(Font, New Font("Arial", 7, FontStyle.Regular))
        xVal = PrintDocLeft + 220
        yVal = PrintDocTop + (yMul * 61)
        g.DrawString("Auxilliary aids and services are available, upon request, to individuals with disabilities.", Font, Brush, xVal, yVal)

        '----------------------------------------
        'Print the Data in the wagelist page

        Font = SwitchFont(Font, New Font("Courier New", 11, FontStyle.Regular))

        'Set Page number
        xVal = LPos + 730
        yVal = TPos + (yMul * 7)
        ' The page number comes from PrArgsVar.Page, the same number Print used to select
        ' ax_PageNode, so the printed number matches the Page element's Number attribute.
        sVal = CStr(PrArgsVar.Page)
        PrintStrRight(Font, Brush, sVal, xVal, yVal, 10)

        'Set Number of pages
        xVal = LPos + 790
        yVal = TPos + (yMul * 7)
        ' The total count is read from WageList/LastPage, as on page 1.
        sVal = PrArgsVar.RpXML.SelectSingleNode("//WageList/LastPage").InnerText
        PrintStrRight(Font, Brush, sVal, xVal, yVal, 10)

        i = 0
        For Each empNode In ax_PageNode.SelectNodes("Employee")

                ' The row arithmetic matches the summary page. For example, i = 36 lands on row
                ' 46, the last row above the totals on row 47.
                yVal = TPos + (yMul * 10) + (yMul * i)

                'Social Security
                sVal = empNode.SelectSingleNode("SSAN").InnerText
                xVal = LPos + 60
                PrintStr(Font, Brush, sVal, xVal, yVal, 10)

                'Last Name
                sVal = empNode.SelectSingleNode("LastName").InnerText.ToUpper
                ' The same 17 and 12 character limits as the summary page apply, so both layouts
                ' show a name identically.
                If sVal.Length > 17 Then sVal = sVal.Substring(0, 17)
                xVal = LPos + 190
                PrintStr(Font, Brush, sVal, xVal, yVal, 10)

                'First Name
                sVal = empNode.SelectSingleNode("FirstName").InnerText.ToUpper
                If sVal.Length > 12 Then sVal = sVal.Substring(0, 12)
                xVal = LPos + 380
                PrintStr(Font, Brush, sVal, xVal, yVal, 10)

                'Mid Name
                sVal = empNode.SelectSingleNode("MiddleName").InnerText.ToUpper

                ' An empty MiddleName again prints nothing. A non-empty one is cut to its first
                ' character.
                If sVal.Length > 0 Then
                    sVal = sVal.Substring(0, 1)
                    xVal = LPos + 520
                    PrintStr(Font, Brush, sVal, xVal, yVal, 10)
                End If

                'Total WAges
                sVal = empNode.SelectSingleNode("UIWages").InnerText
                xVal = LPos + 660
                PrintStrRight(Font, Brush, sVal, xVal, yVal, 10)

                'Total Taxable Wages
                sVal = empNode.SelectSingleNode("UITaxableWages").InnerText
                xVal = LPos + 790
                PrintStrRight(Font, Brush, sVal, xVal, yVal, 10)

                i += 1

        Next

        'Page Totals
        'Add Page Totals
        yVal = TPos + (yMul * 47)

        'Total Wages
        sVal = ax_PageNode.SelectSingleNode("UIWages").InnerText
        ' The totals are read from ax_PageNode, so they are this page's figures rather than the
        ' whole-report UI_SubjectWages and UI_TaxableWages shown on page 1.
        xVal = LPos + 660
        PrintStrRight(Font, Brush, sVal, xVal, yVal, 10)

        'Total Taxable Wages
        sVal = ax_PageNode.SelectSingleNode("UITaxableWages").InnerText
        xVal = LPos + 790
        PrintStrRight(Font, Brush, sVal, xVal, yVal, 10)

        'Print the totals stuff
        '----------------------------

        'Company Name
        sVal = PrArgsVar.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
        ' The stub block repeats the summary page's truncation and row placement: the name three
        ' times on rows 50, 52 and 54, and the address at x 440 and 660 to 690.
        If sVal.Length > 35 Then sVal = sVal.Substring(0, 35)
        xVal = LPos + 60
        yVal = TPos + (yMul * 50)
        PrintStr(Font, Brush, sVal, xVal, yVal, 10)
        xVal = LPos + 60
        yVal = TPos + (yMul * 52)
        PrintStr(Font, Brush, sVal, xVal, yVal, 10)
        xVal = LPos + 60
        yVal = TPos + (yMul * 54)
        PrintStr(Font, Brush, sVal, xVal, yVal, 10)

        sVal = PrArgsVar.RpXML.SelectSingleNode("//Company/Street1").InnerText.ToUpper
        If sVal.Length > 35 Then sVal = sVal.Substring(0, 35)
        xVal = LPos + 440
        yVal = TPos + (yMul * 50)
        PrintStr(Font, Brush, sVal, xVal, yVal, 10)

        sVal = PrArgsVar.RpXML.SelectSingleNode("//Company/Street2").InnerText.ToUpper
        If sVal.Length > 35 Then sVal = sVal.Substring(0, 35)
        xVal = LPos + 440
        yVal = TPos + (yMul * 52)
        PrintStr(Font, Brush, sVal, xVal, yVal, 10)

        sVal = PrArgsVar.RpXML.SelectSingleNode("//Company/City").InnerText.ToUpper
        ' The city is cut to 20 characters so it stays clear of the state value starting at x 660.
        If sVal.Length > 20 Then sVal = sVal.Substring(0, 20)
        xVal = LPos + 440
        yVal = TPos + (yMul * 54)
        PrintStr(Font, Brush, sVal, xVal, yVal, 10)

        sVal = PrArgsVar.RpXML.SelectSingleNode("//Company/State").InnerText.ToUpper
        xVal = LPos + 660
        yVal = TPos + (yMul * 54)
        PrintStr(Font, Brush, sVal, xVal, yVal, 10)

        sVal = PrArgsVar.RpXML.SelectSingleNode("//Company/PostalCode").InnerText.ToUpper
        xVal = LPos + 690
        yVal = TPos + (yMul * 54)
        PrintStr(Font, Brush, sVal, xVal, yVal, 10)

        'Print the acct#, qtr/yr value below the label

        'Account Number
        yVal = TPos + (yMul * 57)
        ' The account number and quarter/year are drawn on row 57, one row below their labels from
        ' row 56, at the same x 440 and 590.
        sVal = PrArgsVar.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
        xVal = LPos + 440
        PrintStr(Font, Brush, sVal, xVal, yVal, 10)

        'Quarter / Year
        sVal = PrArgsVar.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
        ' The slash join matches the summary page. A missing Quarter or Year element throws
        ' NullReferenceException here.
        sVal = sVal & "/" & PrArgsVar.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
        xVal = LPos + 590
        PrintStr(Font, Brush, sVal, xVal, yVal, 10)


        'Print the form ID on the bottom
        xVal = LPos + 370
        yVal = TPos + (yMul * 60)
        ' The same fixed code string as on page 1 is printed on row 60, beside "FDN".
        PrintStr(Font, Brush, "PS64", xVal, yVal, 10)
        ' Cleanup matches the summary page: the local Graphics reference is cleared, and the last
        ' font, the brush and both pens are disposed.
        g = Nothing
        Font.Dispose()
        Brush.Dispose()
        LineP.Dispose()
        LineP3.Dispose()

    End Sub

End Class
