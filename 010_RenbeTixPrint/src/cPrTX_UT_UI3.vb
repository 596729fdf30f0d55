' Draws one page of a quarterly unemployment-insurance contribution report onto the Graphics
' surface held in the print arguments, taking every value from the report XML. Print finds the
' current page's node and sends "Primary" pages to PrintPrimaryPage and every other page to
' PrintChildPage. The constructor turns OutputType into three flags that decide which parts of the
' primary page get drawn: the printed form itself, the left-hand values and the right-hand values.
' Both page methods move the shared margins and read the layout's date format before drawing, so
' each expects a single call per instance, made after the constructor.
Imports System.Drawing
Imports System.Xml

Public Class cPrTX_UT_UI3
    Inherits cPrBase

    ' Class Variables ---------------------------------------------------------
    Private p_IsPrimaryPageType As Boolean
    ''' <summary>
    ''' When True, PrintPrimaryPage draws the account number, due date, quarter, year, wage base,
    ''' rate, and the employer name and address.
    ''' </summary>
    Private p_IsLeftPageType As Boolean
    ''' <summary>
    ''' When True, PrintPrimaryPage draws the employee counts and all of the dollar amounts.
    ''' </summary>
    Private p_IsRightPageType As Boolean
    ''' <summary>
    ''' Holds the format string read from //Layout/DateFormat at the start of each page method; it
    ''' is used later to format the due date and the quarter-end date.
    ''' </summary>
    Private p_DateFormat As String

#Region "Sub New()"
    ' Class Constuctor -------------------------------------------------------
    Public Sub New(ByVal au_PrArgs As cPrBase.PrArgsType)
        ' Assigned before anything else, so the rest of the constructor works from the caller's
        ' arguments.
        PrArgs = au_PrArgs

        Call SetupLine()

        ' The flags nest. Primary (1) sets all three, Left (2) sets left and right, and Right (3)
        ' sets right only. Any other value leaves all three False, so on the primary page only
        ' IsDisplayed can cause anything to be drawn.
        Select Case PrArgs.OutputType
            Case 1 'Primary
                p_IsPrimaryPageType = True
                p_IsLeftPageType = True
                p_IsRightPageType = True
            Case 2 'Left
                p_IsPrimaryPageType = False
                p_IsLeftPageType = True
                p_IsRightPageType = True
            Case 3 'Right
                p_IsPrimaryPageType = False
                p_IsLeftPageType = False
                p_IsRightPageType = True
        End Select

    End Sub
#End Region

#Region "Public Sub Print()"
    ''' <summary>
    ''' Entry point for one page. It picks the drawing routine from the PageType text of the page
    ''' whose Number attribute equals PrArgs.Page.
    ''' </summary>
    Public Sub Print()

        ' The page number is joined into the XPath, so page 2 gives //Page[@Number=2]. If no page
        ' matches, SelectSingleNode returns Nothing and the next line throws.
        Dim loXMLNode As XmlNode = PrArgs.RpXML.SelectSingleNode("//Page[@Number=" & PrArgs.Page & "]")
        Dim lcPageType As String
        lcPageType = loXMLNode.SelectSingleNode("PageType").InnerText

        ' The comparison is exact and case-sensitive. Only the text "Primary" selects the primary
        ' layout; any other value, including an empty one, is treated as a child page.
        If lcPageType = "Primary" Then
            Call PrintPrimaryPage()
        Else
            Call PrintChildPage(loXMLNode)
        End If

    End Sub
#End Region

#Region "Sub PrintPrimaryPage()"
    ''' <summary>
    ''' Draws the primary page in three independent blocks: the static form, the left-hand values
    ''' and the right-hand values. Each block runs when the display flag or its page-type flag is
    ''' set. Each value is drawn twice, once in the upper copy of the form and once about 730 units
    ''' lower in the copy below the cut line.
    ''' </summary>
    Friend Sub PrintPrimaryPage()
        'Draws the primary page to the printer.

        Dim laGraph As Graphics
        Dim lcText As String
        Dim lnX As Single
        Dim lnY As Single
        Dim lnY_Offset As Single = 16.6666

        Dim lnGray As Integer
        Dim loColor As Color
        Dim loBrush As Brush
        Dim loFont As Font
        Dim loPen As New Pen(Color.Black)    'Pen that creates the drawing
        Dim loBrushGray As New SolidBrush(Color.LightGray)      'Brush that fills the drawing
        Dim loBrushWhite As New SolidBrush(Color.White)      'Brush that fills the drawing
        loPen.DashStyle = Drawing2D.DashStyle.Dash

        ' This shifts the shared margins 24 left and 16 up before any coordinate is computed. The
        ' change stays on the object, so a second call on the same instance would move everything
        ' by the same amount again.
        ModMarginX -= 24   'Adjust X-Position for fit
        ModMarginY -= 16
        ModMarginRX -= 24 'Adjust X-Position for Right Page
        ModMarginRY -= 16

        'prep graphics tools
        lnGray = 140 + (100 - PrArgs.Shading)
        ' The gray level falls as Shading rises. Shading 100 gives 140 and Shading 0 gives 240,
        ' while Shading -30 would give 270, which is clamped to 255.
        If lnGray > 255 Then
            lnGray = 255
            If lnGray < 0 Then lnGray = 0
        End If
        ' Alpha 255 makes the color opaque, and equal red, green and blue give a neutral gray.
        ' This brush paints the large watermark words and the shaded box beside rows 3 to 5.
        loColor = Drawing.Color.FromArgb(255, lnGray, lnGray, lnGray)
        loBrush = New SolidBrush(loColor)

        'create the print object
        laGraph = PrArgs.Graphics
        ' The format is read before the form test, so a missing DateFormat node stops the method
        ' with an exception before anything is drawn.
        p_DateFormat = PrArgs.RpXML.SelectSingleNode("//Layout/DateFormat").InnerText   'RpXML has been initialized

        'test the page option for primary
        If Not PrintForm Then
            ' With the form option off, none of the form or its values is drawn. Only the two base
            ' Header and NoPermission calls run, and the method returns.
            lnY = Header("", "", "None")
            ' When the form is off, the NoPermission notice goes at the right-hand margin, at the
            ' Y position that Header returns.
            lnX = ModMarginRX
            NoPermission(lnX, lnY)
            loBrush.Dispose()
            loBrushWhite.Dispose()
            loBrushGray.Dispose()
            loPen.Dispose()
            Exit Sub
        End If

        ' In the static form, every coordinate below is an offset from ModMarginX/ModMarginY. The
        ' value blocks use ModMarginRX/ModMarginRY, so the form and its values can be positioned
        ' separately.
        If PrArgs.IsDisplayed Or p_IsPrimaryPageType Then

            ' SwitchFont replaces the current font with a new one. On the first call loFont has
            ' not been assigned yet.
            loFont = SwitchFont(loFont, New Font("Times New Roman", 9.5, FontStyle.Bold))

            ' The return-address lines share X offset 35 and step down by about 15 units, from
            ' offset 11 to 102.
            lnX = ModMarginX + 35
            lnY = ModMarginY + 11
            laGraph.DrawString("Utah Department of", loFont, TextBrush, lnX, lnY)

            lnX = ModMarginX + 35
            lnY = ModMarginY + 26
            laGraph.DrawString("Workforce Services", loFont, TextBrush, lnX, lnY)

            loFont = SwitchFont(loFont, New Font("Times New Roman", 9.5, FontStyle.Regular))

            lnX = ModMarginX + 35
            lnY = ModMarginY + 42
            laGraph.DrawString("Unemployment Insurance", loFont, TextBrush, lnX, lnY)

            lnX = ModMarginX + 35
            lnY = ModMarginY + 57
            laGraph.DrawString("140 East 300 South", loFont, TextBrush, lnX, lnY)

            lnX = ModMarginX + 35
            lnY = ModMarginY + 72
            laGraph.DrawString("P.O. Box 45233", loFont, TextBrush, lnX, lnY)

            lnX = ModMarginX + 35
            lnY = ModMarginY + 87
            laGraph.DrawString("Salt Lake City, Utah 84145-0233", loFont, TextBrush, lnX, lnY)

            lnX = ModMarginX + 35
            lnY = ModMarginY + 102
            laGraph.DrawString("TEL (801) 526-9400", loFont, TextBrush, lnX, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 5.7, FontStyle.Regular))

            ' This label sits above the registration-number box drawn next, which runs from X 258
            ' to 387. The left-hand block right-aligns the account number at 387, the right edge
            ' of this box.
            lnX = ModMarginX + 232
            lnY = ModMarginY + 14
            laGraph.DrawString("EMPLOYER'S UTAH REGISTRATION NUMBER", loFont, TextBrush, lnX, lnY)

            lnX = ModMarginX + 258
            lnY = ModMarginY + 26
            laGraph.DrawRectangle(LinePen, lnX, lnY, 129, 25)

            ' The DUE DATE, QTR and YR labels sit at Y 55, at X offsets 210, 323 and 352. The
            ' left-hand block draws the matching values at the same X offsets one line lower, at Y
            ' 65.
            lnX = ModMarginX + 210
            lnY = ModMarginY + 55
            laGraph.DrawString("DUE DATE", loFont, TextBrush, lnX, lnY)

            lnX = ModMarginX + 323
            lnY = ModMarginY + 55
            laGraph.DrawString("QTR", loFont, TextBrush, lnX, lnY)
            lnX = ModMarginX + 352
            lnY = ModMarginY + 55
            laGraph.DrawString("YR", loFont, TextBrush, lnX, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 8.3, FontStyle.Bold))

            lnX = ModMarginX + 470
            lnY = ModMarginY + 7
            laGraph.DrawString("EMPLOYER'S CONTRIBUTION REPORT", loFont, TextBrush, lnX, lnY)

            ' These are two empty 16 by 16 boxes at the top right of the form; nothing in this
            ' class draws into them.
            lnX = ModMarginX + 707
            lnY = ModMarginY + 5
            laGraph.DrawRectangle(LinePen, lnX, lnY, 16, 16)

            lnX = ModMarginX + 747
            lnY = ModMarginY + 5
            laGraph.DrawRectangle(LinePen, lnX, lnY, 16, 16)

            loFont = SwitchFont(loFont, New Font("Arial", 5.6, FontStyle.Regular))

            lnX = ModMarginX + 426
            lnY = ModMarginY + 26
            laGraph.DrawString("1.", loFont, TextBrush, lnX, lnY)

            lnX = ModMarginX + 445
            lnY = ModMarginY + 26
            laGraph.DrawString("NUMBER OF EMPLOYEES", loFont, TextBrush, lnX, lnY)
            lnX = ModMarginX + 445
            lnY = ModMarginY + 34
            laGraph.DrawString("EMPLOYEE COUNT FOR", loFont, TextBrush, lnX, lnY)

            ' There are three 60-wide month boxes starting at 545, 624 and 703. Their right edges,
            ' 605, 684 and 763, are the points the right-hand block uses to right-align the three
            ' monthly employee counts.
            lnX = ModMarginX + 545
            lnY = ModMarginY + 26
            laGraph.DrawRectangle(LinePen, lnX, lnY, 60, 16)
            lnX = ModMarginX + 559
            lnY = ModMarginY + 30
            laGraph.DrawString("1st MO.", loFont, TextBrush, lnX, lnY)
            lnX = ModMarginX + 624
            lnY = ModMarginY + 26
            laGraph.DrawRectangle(LinePen, lnX, lnY, 60, 16)
            lnX = ModMarginX + 638
            lnY = ModMarginY + 30
            laGraph.DrawString("2nd MO.", loFont, TextBrush, lnX, lnY)
            lnX = ModMarginX + 703
            lnY = ModMarginY + 26
            laGraph.DrawRectangle(LinePen, lnX, lnY, 60, 16)
            lnX = ModMarginX + 717
            lnY = ModMarginY + 30
            laGraph.DrawString("3rd MO.", loFont, TextBrush, lnX, lnY)

            lnX = ModMarginX + 545
            lnY = ModMarginY + 42
            laGraph.DrawRectangle(LinePen, lnX, lnY, 60, 16)
            lnX = ModMarginX + 624
            lnY = ModMarginY + 42
            laGraph.DrawRectangle(LinePen, lnX, lnY, 60, 16)
            lnX = ModMarginX + 703
            lnY = ModMarginY + 42
            laGraph.DrawRectangle(LinePen, lnX, lnY, 60, 16)

            lnX = ModMarginX + 426
            lnY = ModMarginY + 69
            laGraph.DrawString("2.", loFont, TextBrush, lnX, lnY)
            lnX = ModMarginX + 445
            lnY = ModMarginY + 69
            laGraph.DrawString("NO. OF NEW HIRES NO LONGER REQUIRED", loFont, TextBrush, lnX, lnY)
            ' The box for item 2 gets both diagonals drawn across it, from its top-left to
            ' bottom-right and from its bottom-left to top-right, which crosses the field out.
            lnX = ModMarginX + 703
            lnY = ModMarginY + 69
            laGraph.DrawRectangle(LinePen, lnX, lnY, 60, 16)
            lnX = ModMarginX + 703
            lnY = ModMarginY + 69
            laGraph.DrawLine(LinePen, lnX, lnY, lnX + 60, lnY + 16)
            lnX = ModMarginX + 703
            lnY = ModMarginY + 85
            laGraph.DrawLine(LinePen, lnX, lnY, lnX + 60, lnY - 16)

            ' The 43-point watermark words use loBrush rather than TextBrush, so their shade
            ' follows the Shading argument.
            loFont = SwitchFont(loFont, New Font("Times New Roman", 43, FontStyle.Bold))

            lnX = ModMarginX + 87
            lnY = ModMarginY + 112
            laGraph.DrawString("EMPLOYER", loFont, loBrush, lnX, lnY)

            lnX = ModMarginX + 470
            lnY = ModMarginY + 112
            laGraph.DrawString("COPY", loFont, loBrush, lnX, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 5.6, FontStyle.Regular))

            lnX = ModMarginX + 426
            lnY = ModMarginY + 104
            laGraph.DrawString("3.", loFont, TextBrush, lnX, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 5.6, FontStyle.Bold))

            lnX = ModMarginX + 445
            lnY = ModMarginY + 104
            laGraph.DrawString("TOTAL WAGES", loFont, TextBrush, lnX, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 5.6, FontStyle.Regular))

            lnX = ModMarginX + 507
            lnY = ModMarginY + 104
            laGraph.DrawString("PAID DURING QUARTER", loFont, TextBrush, lnX, lnY)

            lnX = ModMarginX + 445
            lnY = ModMarginY + 112
            laGraph.DrawString("(ROUND TO NEAREST DOLLAR)", loFont, TextBrush, lnX, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 10.2, FontStyle.Bold))

            ' Each dollar row has a "$" at 605 and an underline from 617 to 730 (617 + 113). The
            ' values are right-aligned at 730, so they end where the underline ends.
            lnX = ModMarginX + 605
            lnY = ModMarginY + 106
            laGraph.DrawString("$", loFont, TextBrush, lnX, lnY)
            lnX = ModMarginX + 617
            lnY = ModMarginY + 120
            laGraph.DrawLine(LinePen, lnX, lnY, lnX + 113, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 5.6, FontStyle.Regular))

            lnX = ModMarginX + 426
            lnY = ModMarginY + 121
            laGraph.DrawString("4.", loFont, TextBrush, lnX, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 5.6, FontStyle.Bold))

            lnX = ModMarginX + 445
            lnY = ModMarginY + 121
            laGraph.DrawString("WAGES IN EXCESS OF $", loFont, TextBrush, lnX, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 5.6, FontStyle.Regular))

            lnX = ModMarginX + 445
            lnY = ModMarginY + 129
            laGraph.DrawString("(SEE INSTRUCTION 4)", loFont, TextBrush, lnX, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 10.2, FontStyle.Bold))

            lnX = ModMarginX + 605
            lnY = ModMarginY + 124
            laGraph.DrawString("$", loFont, TextBrush, lnX, lnY)
            lnX = ModMarginX + 617
            lnY = ModMarginY + 138
            laGraph.DrawLine(LinePen, lnX, lnY, lnX + 113, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 5.6, FontStyle.Regular))

            lnX = ModMarginX + 426
            lnY = ModMarginY + 146
            laGraph.DrawString("5.", loFont, TextBrush, lnX, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 5.6, FontStyle.Bold))

            lnX = ModMarginX + 445
            lnY = ModMarginY + 146
            laGraph.DrawString("WAGES SUBJECT TO CONTRIBUTION", loFont, TextBrush, lnX, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 10.2, FontStyle.Bold))

            lnX = ModMarginX + 605
            lnY = ModMarginY + 142
            laGraph.DrawString("$", loFont, TextBrush, lnX, lnY)
            lnX = ModMarginX + 617
            lnY = ModMarginY + 156
            laGraph.DrawLine(LinePen, lnX, lnY, lnX + 113, lnY)

            ' This box runs from X 730 to 763 and from Y 104 to 156, spanning rows 3 through 5. It
            ' is outlined and then filled with the shading brush.
            lnX = ModMarginX + 730
            lnY = ModMarginY + 104
            laGraph.DrawRectangle(LinePen, lnX, lnY, 33, 52)
            lnX = ModMarginX + 730
            lnY = ModMarginY + 104
            laGraph.FillRectangle(loBrush, lnX, lnY, 33, 52)

            loFont = SwitchFont(loFont, New Font("Arial", 5.6, FontStyle.Regular))

            ' The triangle's vertices are 602,173, then 618,181, then 602,189; its tip sits
            ' halfway down the 16-high bar beside it. The fourth point repeats the first and
            ' closes the shape.
            Dim loPoints(3) As Point

            loPoints(0) = New Point(CInt(ModMarginX) + 602, CInt(ModMarginY) + 173)
            loPoints(1) = New Point(CInt(ModMarginX) + 618, CInt(ModMarginY) + 181)
            loPoints(2) = New Point(CInt(ModMarginX) + 602, CInt(ModMarginY) + 189)
            loPoints(3) = New Point(CInt(ModMarginX) + 602, CInt(ModMarginY) + 173)

            lnX = ModMarginX + 489
            lnY = ModMarginY + 180
            laGraph.DrawString("6.", loFont, TextBrush, lnX, lnY)

            lnX = ModMarginX + 507
            lnY = ModMarginY + 173
            ' The black bar covers X 507 to 602, and the arrowhead continues it to 618. Item 6's
            ' label is then written over the bar in white.
            laGraph.FillRectangle(TextBrush, lnX, lnY, 95, 16)

            lnX = ModMarginX + 602
            lnY = ModMarginY + 173
            laGraph.FillPolygon(TextBrush, loPoints)

            loFont = SwitchFont(loFont, New Font("Arial", 5.6, FontStyle.Bold))

            lnX = ModMarginX + 510
            lnY = ModMarginY + 176
            laGraph.DrawString("CONTRIBUTION RATE", loFont, loBrushWhite, lnX, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 5.6, FontStyle.Regular))

            lnX = ModMarginX + 489
            lnY = ModMarginY + 215
            laGraph.DrawString("7.", loFont, TextBrush, lnX, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 5.6, FontStyle.Bold))

            lnX = ModMarginX + 510
            lnY = ModMarginY + 215
            laGraph.DrawString("CONTRIBUTION DUE", loFont, TextBrush, lnX, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 10.2, FontStyle.Bold))

            lnX = ModMarginX + 605
            lnY = ModMarginY + 209
            laGraph.DrawString("$", loFont, TextBrush, lnX, lnY)
            lnX = ModMarginX + 617
            lnY = ModMarginY + 222
            ' Rows 7 to 9 get longer underlines, from 617 to 764 (617 + 147). Their values are
            ' right-aligned at 762, just inside the vertical rule drawn at 764.
            laGraph.DrawLine(LinePen, lnX, lnY, lnX + 147, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 5.6, FontStyle.Regular))

            lnX = ModMarginX + 489
            lnY = ModMarginY + 232
            laGraph.DrawString("8.", loFont, TextBrush, lnX, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 5.6, FontStyle.Bold))

            lnX = ModMarginX + 510
            lnY = ModMarginY + 232
            laGraph.DrawString("INTEREST", loFont, TextBrush, lnX, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 10.2, FontStyle.Bold))

            lnX = ModMarginX + 605
            lnY = ModMarginY + 226
            laGraph.DrawString("$", loFont, TextBrush, lnX, lnY)
            lnX = ModMarginX + 617
            lnY = ModMarginY + 239
            laGraph.DrawLine(LinePen, lnX, lnY, lnX + 147, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 5.6, FontStyle.Regular))

            lnX = ModMarginX + 489
            lnY = ModMarginY + 240
            laGraph.DrawString("9.", loFont, TextBrush, lnX, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 5.6, FontStyle.Bold))

            lnX = ModMarginX + 510
            lnY = ModMarginY + 240
            laGraph.DrawString("PENALTY", loFont, TextBrush, lnX, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 5, FontStyle.Regular))

            lnX = ModMarginX + 510
            lnY = ModMarginY + 248
            laGraph.DrawString("MINIMUM PENALTY $25.00", loFont, TextBrush, lnX, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 10.2, FontStyle.Bold))

            lnX = ModMarginX + 605
            lnY = ModMarginY + 245
            laGraph.DrawString("$", loFont, TextBrush, lnX, lnY)
            lnX = ModMarginX + 617
            lnY = ModMarginY + 257
            laGraph.DrawLine(LinePen, lnX, lnY, lnX + 147, lnY)

            ' This vertical rule at 764 runs from Y 203 to 257 and closes the right side of rows 7
            ' to 9.
            lnX = ModMarginX + 764
            lnY = ModMarginY + 203
            laGraph.DrawLine(LinePen, lnX, lnY, lnX, lnY + 54)

            loFont = SwitchFont(loFont, New Font("Arial", 5.6, FontStyle.Regular))

            lnX = ModMarginX + 489
            lnY = ModMarginY + 265
            laGraph.DrawString("10.", loFont, TextBrush, lnX, lnY)

            lnX = ModMarginX + 489
            lnY = ModMarginY + 295
            laGraph.DrawString("11.", loFont, TextBrush, lnX, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 5.6, FontStyle.Bold))

            lnX = ModMarginX + 510
            lnY = ModMarginY + 295
            laGraph.DrawString("TOTAL PAYMENT DUE", loFont, TextBrush, lnX, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 10.2, FontStyle.Bold))

            lnX = ModMarginX + 605
            lnY = ModMarginY + 286
            laGraph.DrawString("$", loFont, TextBrush, lnX, lnY)
            lnX = ModMarginX + 617
            ' The two rules at Y 285 and 302, with the short vertical at 764, box in the total
            ' payment amount.
            lnY = ModMarginY + 285
            laGraph.DrawLine(LinePen, lnX, lnY, lnX + 147, lnY)
            lnX = ModMarginX + 617
            lnY = ModMarginY + 302
            laGraph.DrawLine(LinePen, lnX, lnY, lnX + 147, lnY)

            lnX = ModMarginX + 764
            lnY = ModMarginY + 285
            laGraph.DrawLine(LinePen, lnX, lnY, lnX, lnY + 17)

            loFont = SwitchFont(loFont, New Font("Arial", 7.5, FontStyle.Regular))

            lnX = ModMarginX + 496
            lnY = ModMarginY + 341
            laGraph.DrawString("SEE REVERSE SIDE FOR INSTRUCTIONS", loFont, TextBrush, lnX, lnY)

            ' The dashed pen draws 950-wide lines starting 50 left of the margin, at Y 355 and Y
            ' 724. They separate the upper part of the page from the copy below.
            lnX = ModMarginX - 50
            lnY = ModMarginY + 355
            laGraph.DrawLine(loPen, lnX, lnY, lnX + 950, lnY)

            ' The solid vertical line ends at Y 620, where DrawScissors places its mark. The "CUT
            ' HERE" text follows at Y 700.
            lnX = ModMarginX + 416
            lnY = ModMarginY + 420
            laGraph.DrawLine(LinePen, lnX, lnY, lnX, lnY + 200)

            lnX = ModMarginX + 410
            lnY = ModMarginY + 620
            DrawScissors(lnX, lnY, 12, 0)

            loFont = SwitchFont(loFont, New Font("Arial", 10, FontStyle.Regular))
            lnX = ModMarginX + 380
            lnY = ModMarginY + 700
            laGraph.DrawString("CUT HERE", loFont, TextBrush, lnX, lnY)

            lnX = ModMarginX - 50
            lnY = ModMarginY + 724
            laGraph.DrawLine(loPen, lnX, lnY, lnX + 950, lnY)

            ' Each pair of filled rectangles forms an L-shaped corner mark: a 25 by 6 bar joined
            ' to a 6 by 25 bar. The left mark turns down from its top-left corner and the right
            ' mark from its top-right corner.
            lnX = ModMarginX + 24
            lnY = ModMarginY + 732
            laGraph.FillRectangle(TextBrush, lnX, lnY, 25, 6)
            lnX = ModMarginX + 24
            lnY = ModMarginY + 732
            laGraph.FillRectangle(TextBrush, lnX, lnY, 6, 25)

            lnX = ModMarginX + 799
            lnY = ModMarginY + 729
            laGraph.FillRectangle(TextBrush, lnX, lnY, 25, 6)
            lnX = ModMarginX + 819
            lnY = ModMarginY + 729
            laGraph.FillRectangle(TextBrush, lnX, lnY, 6, 25)

            loFont = SwitchFont(loFont, New Font("Arial", 5.6, FontStyle.Regular))

            ' From here the lower copy repeats the labels for items 1 to 11, shifted down by
            ' roughly 730 units. It has no boxes or underlines; the value blocks fill this copy at
            ' matching offsets such as 772 and 839.
            lnX = ModMarginX + 428
            lnY = ModMarginY + 754
            laGraph.DrawString("1.", loFont, TextBrush, lnX, lnY)
            lnX = ModMarginX + 448
            lnY = ModMarginY + 754
            laGraph.DrawString("NUMBER OF EMPLOYEES", loFont, TextBrush, lnX, lnY)
            lnX = ModMarginX + 448
            lnY = ModMarginY + 764
            laGraph.DrawString("EMPLOYEE COUNT FOR", loFont, TextBrush, lnX, lnY)

            lnX = ModMarginX + 428
            lnY = ModMarginY + 801
            laGraph.DrawString("2.", loFont, TextBrush, lnX, lnY)
            lnX = ModMarginX + 448
            lnY = ModMarginY + 801
            laGraph.DrawString("NO. OF NEW HIRES NO LONGER REQUIRED", loFont, TextBrush, lnX, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 5.6, FontStyle.Regular))

            lnX = ModMarginX + 428
            lnY = ModMarginY + 839
            laGraph.DrawString("3.", loFont, TextBrush, lnX, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 5.6, FontStyle.Bold))

            lnX = ModMarginX + 448
            lnY = ModMarginY + 839
            laGraph.DrawString("TOTAL WAGES", loFont, TextBrush, lnX, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 5.6, FontStyle.Regular))

            lnX = ModMarginX + 508
            lnY = ModMarginY + 839
            laGraph.DrawString("PAID DURING QUARTER", loFont, TextBrush, lnX, lnY)

            lnX = ModMarginX + 448
            lnY = ModMarginY + 847
            laGraph.DrawString("(ROUND TO NEAREST DOLLAR)", loFont, TextBrush, lnX, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 10.2, FontStyle.Bold))

            loFont = SwitchFont(loFont, New Font("Arial", 5.6, FontStyle.Regular))

            lnX = ModMarginX + 428
            lnY = ModMarginY + 856
            laGraph.DrawString("4.", loFont, TextBrush, lnX, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 5.6, FontStyle.Bold))

            lnX = ModMarginX + 448
            lnY = ModMarginY + 856
            laGraph.DrawString("WAGES IN EXCESS OF $", loFont, TextBrush, lnX, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 5.6, FontStyle.Regular))

            lnX = ModMarginX + 448
            lnY = ModMarginY + 864
            laGraph.DrawString("(SEE INSTRUCTION 4)", loFont, TextBrush, lnX, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 10.2, FontStyle.Bold))

            loFont = SwitchFont(loFont, New Font("Arial", 5.6, FontStyle.Regular))

            lnX = ModMarginX + 428
            lnY = ModMarginY + 881
            laGraph.DrawString("5.", loFont, TextBrush, lnX, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 5.6, FontStyle.Bold))

            lnX = ModMarginX + 448
            lnY = ModMarginY + 881
            laGraph.DrawString("WAGES SUBJECT TO CONTRIBUTION", loFont, TextBrush, lnX, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 10.2, FontStyle.Bold))

            loFont = SwitchFont(loFont, New Font("Arial", 5.6, FontStyle.Regular))
            ' ReDim gives a fresh four-element array for the lower arrowhead. Its tip is at
            ' 616,913, midway between 905 and 921.
            ReDim loPoints(3)

            loPoints(0) = New Point(CInt(ModMarginX) + 600, CInt(ModMarginY) + 905)
            loPoints(1) = New Point(CInt(ModMarginX) + 616, CInt(ModMarginY) + 913)
            loPoints(2) = New Point(CInt(ModMarginX) + 600, CInt(ModMarginY) + 921)
            loPoints(3) = New Point(CInt(ModMarginX) + 600, CInt(ModMarginY) + 905)

            lnX = ModMarginX + 489
            lnY = ModMarginY + 908
            laGraph.DrawString("6.", loFont, TextBrush, lnX, lnY)

            lnX = ModMarginX + 505
            lnY = ModMarginY + 905
            laGraph.FillRectangle(TextBrush, lnX, lnY, 95, 16)

            lnX = ModMarginX + 600
            lnY = ModMarginY + 905
            laGraph.FillPolygon(TextBrush, loPoints)

            loFont = SwitchFont(loFont, New Font("Arial", 5.6, FontStyle.Bold))

            lnX = ModMarginX + 508
            lnY = ModMarginY + 909
            ' As in the upper copy, this label is drawn in white over the black bar just filled.
            laGraph.DrawString("CONTRIBUTION RATE", loFont, loBrushWhite, lnX, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 5.6, FontStyle.Regular))

            lnX = ModMarginX + 489
            lnY = ModMarginY + 947
            laGraph.DrawString("7.", loFont, TextBrush, lnX, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 5.6, FontStyle.Bold))

            lnX = ModMarginX + 511
            lnY = ModMarginY + 947
            laGraph.DrawString("CONTRIBUTION DUE", loFont, TextBrush, lnX, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 10.2, FontStyle.Bold))

            loFont = SwitchFont(loFont, New Font("Arial", 5.6, FontStyle.Regular))

            lnX = ModMarginX + 489
            lnY = ModMarginY + 964
            laGraph.DrawString("8.", loFont, TextBrush, lnX, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 5.6, FontStyle.Bold))

            lnX = ModMarginX + 511
            lnY = ModMarginY + 964
            laGraph.DrawString("INTEREST", loFont, TextBrush, lnX, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 10.2, FontStyle.Bold))

            loFont = SwitchFont(loFont, New Font("Arial", 5.6, FontStyle.Regular))

            lnX = ModMarginX + 489
            lnY = ModMarginY + 972
            laGraph.DrawString("9.", loFont, TextBrush, lnX, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 5.6, FontStyle.Bold))

            lnX = ModMarginX + 511
            lnY = ModMarginY + 972
            laGraph.DrawString("PENALTY", loFont, TextBrush, lnX, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 5, FontStyle.Regular))

            lnX = ModMarginX + 511
            lnY = ModMarginY + 981
            laGraph.DrawString("MINIMUM PENALTY $25.00", loFont, TextBrush, lnX, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 5.6, FontStyle.Regular))

            lnX = ModMarginX + 489
            lnY = ModMarginY + 999
            laGraph.DrawString("10.", loFont, TextBrush, lnX, lnY)

            lnX = ModMarginX + 489
            lnY = ModMarginY + 1028
            laGraph.DrawString("11.", loFont, TextBrush, lnX, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 5.6, FontStyle.Bold))

            lnX = ModMarginX + 510
            lnY = ModMarginY + 1028
            laGraph.DrawString("TOTAL PAYMENT DUE", loFont, TextBrush, lnX, lnY)

            loFont = SwitchFont(loFont, New Font("Arial", 10.2, FontStyle.Bold))

            loFont = SwitchFont(loFont, New Font("Arial", 8, FontStyle.Regular))

            ' This grid is a 78 by 113 box split by verticals at 70 and 100 and by rules at Y 904,
            ' 937 and 963. The letters are drawn into its cells.
            lnX = ModMarginX + 40
            lnY = ModMarginY + 871
            laGraph.DrawRectangle(LinePen, lnX, lnY, 78, 113)

            lnX = ModMarginX + 70
            lnY = ModMarginY + 871
            laGraph.DrawLine(LinePen, lnX, lnY, lnX, lnY + 67)
            lnX = ModMarginX + 77
            lnY = ModMarginY + 881
            laGraph.DrawString("3S", loFont, TextBrush, lnX, lnY)

            lnX = ModMarginX + 100
            lnY = ModMarginY + 871
            laGraph.DrawLine(LinePen, lnX, lnY, lnX, lnY + 67)
            lnX = ModMarginX + 104
            lnY = ModMarginY + 881
            laGraph.DrawString("C", loFont, TextBrush, lnX, lnY)

            lnX = ModMarginX + 50
            lnY = ModMarginY + 914
            laGraph.DrawString("S", loFont, TextBrush, lnX, lnY)
            lnX = ModMarginX + 79
            lnY = ModMarginY + 914
            laGraph.DrawString("R", loFont, TextBrush, lnX, lnY)
            lnX = ModMarginX + 104
            lnY = ModMarginY + 914
            laGraph.DrawString("T", loFont, TextBrush, lnX, lnY)

            lnX = ModMarginX + 40
            lnY = ModMarginY + 904
            laGraph.DrawLine(LinePen, lnX, lnY, lnX + 77, lnY)

            lnX = ModMarginX + 40
            lnY = ModMarginY + 937
            laGraph.DrawLine(LinePen, lnX, lnY, lnX + 77, lnY)

            lnX = ModMarginX + 40
            lnY = ModMarginY + 963
            laGraph.DrawLine(LinePen, lnX, lnY, lnX + 77, lnY)

            ' The certification lines step down by 8 units, from Y 1004 to 1028. The signature
            ' rule runs from 166 to 454, and the SIGNED, TITLE and DATE labels sit just under it.
            loFont = SwitchFont(loFont, New Font("Arial", 5.7, FontStyle.Regular))
            lnX = ModMarginX + 40
            lnY = ModMarginY + 1004
            laGraph.DrawString("I CERTIFY THAT THIS", loFont, TextBrush, lnX, lnY)
            lnX = ModMarginX + 40
            lnY = ModMarginY + 1012
            laGraph.DrawString("REPORT IS TRUE AND", loFont, TextBrush, lnX, lnY)
            lnX = ModMarginX + 40
            lnY = ModMarginY + 1020
            laGraph.DrawString("CORRECT TO THE BEST", loFont, TextBrush, lnX, lnY)
            lnX = ModMarginX + 40
            lnY = ModMarginY + 1028
            laGraph.DrawString("OF MY KNOWLEDGE.", loFont, TextBrush, lnX, lnY)

            lnX = ModMarginX + 166
            lnY = ModMarginY + 1037
            laGraph.DrawLine(LinePen, lnX, lnY, lnX + 288, lnY)
            lnX = ModMarginX + 164
            lnY = ModMarginY + 1038
            laGraph.DrawString("SIGNED", loFont, TextBrush, lnX, lnY)
            lnX = ModMarginX + 353
            lnY = ModMarginY + 1038
            laGraph.DrawString("TITLE", loFont, TextBrush, lnX, lnY)
            lnX = ModMarginX + 424
            lnY = ModMarginY + 1038
            laGraph.DrawString("DATE", loFont, TextBrush, lnX, lnY)

        End If

        '*** Left Page Variables ***
        If PrArgs.IsDisplayed Or p_IsLeftPageType Then

            'Contributor's Account Number
            lcText = PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
            ' The account number is measured with the shared Font and right-aligned to 387, the
            ' right edge of the registration box, so its last character always meets the box edge.
            lnX = ModMarginRX + 387 - laGraph.MeasureString(lcText, Font).Width
            lnY = ModMarginRY + 32
            laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)

            'Employer Copy
            lnX = ModMarginRX + 387 - laGraph.MeasureString(lcText, Font).Width
            lnY = ModMarginRY + 748
            laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)

            'Due Date (MM/DD/YY)
            Dim ldDate As DateTime = CDate(PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText)
            ' CDate on the line above parses the DateDue text under the current culture and throws
            ' if the text is not a date. Format then renders it with the layout's format string.
            lcText = Format(ldDate, p_DateFormat)

            ' The due date is drawn under its DUE DATE label in the upper copy (Y 65) and again in
            ' the lower copy (Y 778).
            lnX = ModMarginRX + 210
            lnY = ModMarginRY + 65
            laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)

            lnX = ModMarginRX + 210
            lnY = ModMarginRY + 778
            laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)

            'QTR
            lcText = PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
            lnX = ModMarginRX + 323
            lnY = ModMarginRY + 65
            laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)

            lnX = ModMarginRX + 323
            lnY = ModMarginRY + 778
            laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)

            'YR
            lcText = PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
            ' Removing the first two characters keeps the last two digits of a four-digit year.
            ' Text shorter than two characters makes Remove throw.
            lcText = lcText.Remove(0, 2)
            lnX = ModMarginRX + 352
            lnY = ModMarginRY + 65
            laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)

            lnX = ModMarginRX + 352
            lnY = ModMarginRY + 778
            laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)

            'Wage base
            lcText = PrArgs.RpXML.SelectSingleNode("//UIData/UI_Wagebase").InnerText
            ' The wage base switches to 8-point Arial and is right-aligned at 600, just before the
            ' "$" at 605 on the WAGES IN EXCESS OF $ row, so it completes that label.
            loFont = SwitchFont(loFont, New Font("Arial", 8, FontStyle.Regular))
            lnX = ModMarginRX + 600 - laGraph.MeasureString(lcText, loFont).Width
            lnY = ModMarginRY + 121
            laGraph.DrawString(lcText, loFont, TextBrush, lnX, lnY)

            lnX = ModMarginRX + 600 - laGraph.MeasureString(lcText, loFont).Width
            lnY = ModMarginRY + 857
            laGraph.DrawString(lcText, loFont, TextBrush, lnX, lnY)

            'Contribution Rate
            lcText = PrArgs.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText
            ' The rate's X position is computed once and reused for both copies. Only Y changes,
            ' from 179 to 911.
            lnX = ModMarginRX + 730 - laGraph.MeasureString(lcText, Font).Width
            lnY = ModMarginRY + 179
            laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)

            lnY = ModMarginRY + 911
            laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)

            'Employer Name and Address
            lcText = PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
            ' The name is upper-cased and passed through FitLine with a width of 250 before
            ' drawing, at the same X in both copies.
            lcText = FitLine(lcText, 250, Font)
            lnX = ModMarginRX + 166
            lnY = ModMarginRY + 171
            laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)
            lnY = ModMarginRY + 903
            laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)

            ' cPrAddress is built from the Company node. Its Lines array supplies the address
            ' lines printed under the name.
            Dim loAddress As New cPrAddress(PrArgs.RpXML.SelectSingleNode("//Company"))
            ' GetUpperBound(0) of an empty array is -1, so an address with no lines draws nothing
            ' beyond the name.
            For lnCtr As Integer = 0 To loAddress.Lines.GetUpperBound(0)
                lcText = FitLine(loAddress.Lines(lnCtr).ToUpper, 250, Font)
                lnX = ModMarginRX + 166
                lnY = ModMarginRY + 171 + (lnYindex * (lnCtr + 1))
                laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)
                lnY = ModMarginRY + 903 + (lnYindex * (lnCtr + 1))
                laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)
            Next

        End If

        'Employee Count
        'right
        If PrArgs.IsDisplayed Or p_IsRightPageType Then

            ' Each monthly count is right-aligned at its box's right edge (605, 684, 763). It is
            ' drawn at Y 42 in the upper copy and Y 772 in the lower.
            lcText = PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText
            lnX = ModMarginRX + 605 - laGraph.MeasureString(lcText, Font).Width
            lnY = ModMarginRY + 42
            laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)
            lnY = ModMarginRY + 772
            laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)

            lcText = PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText
            lnX = ModMarginRX + 684 - laGraph.MeasureString(lcText, Font).Width
            lnY = ModMarginRY + 42
            laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)
            lnY = ModMarginRY + 772
            laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)

            lcText = PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText
            lnX = ModMarginRX + 763 - laGraph.MeasureString(lcText, Font).Width
            lnY = ModMarginRY + 42
            laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)
            lnY = ModMarginRY + 772
            laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)

            'Employer Total Wages
            lcText = PrArgs.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
            ' Total, excess and taxable wages are right-aligned at 730, the end of their
            ' underlines. For example, text 40 units wide starts at 690.
            lnX = ModMarginRX + 730 - laGraph.MeasureString(lcText, Font).Width
            lnY = ModMarginRY + 104
            laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)
            lnY = ModMarginRY + 839
            laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)

            'Wages in excess
            lcText = PrArgs.RpXML.SelectSingleNode("//UIData/UI_ExcessWages").InnerText
            lnX = ModMarginRX + 730 - laGraph.MeasureString(lcText, Font).Width
            lnY = ModMarginRY + 121
            laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)
            lnY = ModMarginRY + 856
            laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)

            'Wages Subject to Contribution
            lcText = PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText
            lnX = ModMarginRX + 730 - laGraph.MeasureString(lcText, Font).Width
            lnY = ModMarginRY + 140
            laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)
            lnY = ModMarginRY + 873
            laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)

            'Contribution Due
            lcText = PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText
            ' Contribution due, interest, penalty, credit and total are right-aligned at 762, two
            ' units inside the 764 rule.
            lnX = ModMarginRX + 762 - laGraph.MeasureString(lcText, Font).Width
            lnY = ModMarginRY + 207
            laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)
            lnY = ModMarginRY + 939
            laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)

            'Interest
            lcText = PrArgs.RpXML.SelectSingleNode("//UIData/UI_Interest").InnerText
            lnX = ModMarginRX + 762 - laGraph.MeasureString(lcText, Font).Width
            lnY = ModMarginRY + 224
            laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)
            lnY = ModMarginRY + 955
            laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)

            'Penalty
            lcText = PrArgs.RpXML.SelectSingleNode("//UIData/UI_Penalty").InnerText
            lnX = ModMarginRX + 762 - laGraph.MeasureString(lcText, Font).Width
            lnY = ModMarginRY + 242
            laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)
            lnY = ModMarginRY + 972
            laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)

            'Credit
            lcText = PrArgs.RpXML.SelectSingleNode("//UIData/UI_Credit").InnerText
            ' The credit value sits on row 10, whose label area carries only the "10." number, at
            ' Y 263 in the upper copy and 996 in the lower.
            lnX = ModMarginRX + 762 - laGraph.MeasureString(lcText, Font).Width
            lnY = ModMarginRY + 263
            laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)
            lnY = ModMarginRY + 996
            laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)

            'Total Amount Due
            lcText = PrArgs.RpXML.SelectSingleNode("//UIData/UI_AmountOwed").InnerText
            lnX = ModMarginRX + 762 - laGraph.MeasureString(lcText, Font).Width
            lnY = ModMarginRY + 288
            laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)
            lnY = ModMarginRY + 1020
            laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)

        End If

        ' loFont is still Nothing when no font was switched, for example when only the right-hand
        ' block ran, so it is checked before Dispose. The brushes and pen were always created and
        ' are disposed unconditionally.
        If loFont IsNot Nothing Then loFont.Dispose()
        loBrush.Dispose()
        loBrushWhite.Dispose()
        loBrushGray.Dispose()
        loPen.Dispose()

        ' This clears only the local reference. The Graphics object belongs to PrArgs and is not
        ' disposed here.
        laGraph = Nothing

    End Sub
#End Region

#Region "PrintChildPage(XmlNode)"

    ''' <summary>
    ''' Draws a continuation page: employer details, reporting period, totals, and one row per
    ''' Employee child of the given page node. It draws no form labels and ignores the PrintForm
    ''' option and the page-type flags.
    ''' </summary>
    Friend Sub PrintChildPage(ByVal iXmlNode As XmlNode)
        'Draws the child page to the printer.

        Dim laGraph As Graphics
        Dim lcText As String
        Dim lnX As Single
        Dim lnY As Single
        Dim lnY_Offset As Single = 16.6666


        Dim loBrushWhite As New SolidBrush(Color.White)      'Brush that fills the drawing
        Dim loPen As New Pen(Color.Black)    'Pen that creates the drawing
        Dim loBrushGray As New SolidBrush(Color.LightGray)      'Brush that fills the drawing
        loPen.DashStyle = Drawing2D.DashStyle.Dash


        ' The margins get the same 24 and 16 shift as on the primary page, with the same rule that
        ' the shift stays on the object.
        ModMarginX -= 24   'Adjust X-Position for fit
        ModMarginY -= 16
        ModMarginRX -= 24 'Adjust X-Position for Right Page
        ModMarginRY -= 16

        'create the print object
        laGraph = PrArgs.Graphics
        ' The date format is read before any drawing, so a missing layout node throws before the
        ' page is drawn.
        p_DateFormat = PrArgs.RpXML.SelectSingleNode("//Layout/DateFormat").InnerText 'RpXML has been initialized

        ' These rectangles draw L-shaped corner marks like those on the primary page, here at the
        ' top-left (26,41) and the top-right (782 to 807, 38).
        laGraph.FillRectangle(TextBrush, ModMarginX + 26, ModMarginY + 41, 25, 5)
        laGraph.FillRectangle(TextBrush, ModMarginX + 26, ModMarginY + 41, 5, 25)

        laGraph.FillRectangle(TextBrush, ModMarginX + 782, ModMarginY + 38, 25, 5)
        laGraph.FillRectangle(TextBrush, ModMarginX + 802, ModMarginY + 38, 5, 25)

        'Employer Name and Address
        lcText = PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
        ' The employer name is upper-cased and fitted to 250 units. It sits at X 70, Y 106, and
        ' the address lines follow at lnYindex steps below it.
        lcText = FitLine(lcText, 250, Font)
        lnX = ModMarginRX + 70
        lnY = ModMarginRY + 106
        laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)


        Dim loAddress As New cPrAddress(PrArgs.RpXML.SelectSingleNode("//Company"))
        For lnCtr As Integer = 0 To loAddress.Lines.GetUpperBound(0)
            lcText = FitLine(loAddress.Lines(lnCtr).ToUpper, 250, Font)
            lnX = ModMarginRX + 70
            ' As on the primary page, address line n lands n+1 steps below the name's Y of 106.
            lnY = ModMarginRY + 106 + (lnYindex * (lnCtr + 1))
            laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)
        Next

        'Employer UI Reg Number
        lcText = PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
        ' The registration number is right-aligned at 784 on the continuation layout.
        lnX = ModMarginRX + 784 - laGraph.MeasureString(lcText, Font).Width
        lnY = ModMarginRY + 123
        laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)

        'Quarter Ending Date
        Dim ldDate As DateTime = CDate(PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText)
        ' This is the quarter's end date, not the due date used on the primary page, formatted
        ' with the same layout format string.
        lcText = Format(ldDate, p_DateFormat)
        lnX = ModMarginRX + 603
        lnY = ModMarginRY + 174
        laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)

        'Total Wages
        lcText = PrArgs.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
        ' Total wages are right-aligned at 554, on the same row (Y 243) as the wage total that
        ' follows.
        lnX = ModMarginRX + 554 - laGraph.MeasureString(lcText, Font).Width
        lnY = ModMarginRY + 243
        laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)


        'Wages Subg Totls
        lcText = PrArgs.RpXML.SelectSingleNode("//WageList/UIWages").InnerText
        ' This XPath starts with //, so it takes the first WageList/UIWages anywhere in the
        ' report, not one belonging to this page.
        lnX = ModMarginRX + 811 - laGraph.MeasureString(lcText, Font).Width
        lnY = ModMarginRY + 243
        laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)

        Dim lnYRow As Single
        ' Rows start at Y 305 and move down 33 per employee, so the third employee is drawn at
        ' 371. The loop sets no limit: 20 employees would put the last row at 305 + 19 × 33 = 962,
        ' right beside the continued amount at 965.
        lnYRow = 305
        Dim loXMLNode As XmlNode
        ' The relative path "Employee" selects only direct Employee children of this page's node,
        ' in document order.
        For Each loXMLNode In iXmlNode.SelectNodes("Employee")

            'SSN
            lcText = loXMLNode.SelectSingleNode("SSAN").InnerText
            lnX = ModMarginRX + 89
            lnY = ModMarginRY + lnYRow
            laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)

            'First Name Initial
            lcText = loXMLNode.SelectSingleNode("FirstName").InnerText
            ' An empty first name is still drawn, as empty text. Any other name is cut to its
            ' first character followed by a period, so a name of any length becomes one letter and
            ' a dot.
            If lcText = "" Then
                lnX = ModMarginRX + 217
                lnY = ModMarginRY + lnYRow
                laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)
            Else
                lcText = lcText.Substring(0, 1) & "."
                lnX = ModMarginRX + 217
                lnY = ModMarginRY + lnYRow
                laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)
            End If

            'Middle Name
            lcText = loXMLNode.SelectSingleNode("MiddleName").InnerText
            ' The middle name follows the same rule as the first name: empty text is drawn as is,
            ' anything else becomes its first letter and a period.
            If lcText = "" Then
                lnX = ModMarginRX + 304
                lnY = ModMarginRY + lnYRow
                laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)
            Else
                lcText = lcText.Substring(0, 1) & "."
                lnX = ModMarginRX + 304
                lnY = ModMarginRY + lnYRow
                laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)
            End If

            'Last Name

            lcText = loXMLNode.SelectSingleNode("LastName").InnerText
            ' The last name is fitted to 135 units and then right-aligned at 465, so long names
            ' are shortened before alignment and never cross into the columns on either side.
            lcText = FitLine(lcText, 135, Font)
            lnX = ModMarginRX + 465 - laGraph.MeasureString(lcText, Font).Width
            lnY = ModMarginRY + lnYRow
            laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)

            'Wages Subg Totls
            lcText = loXMLNode.SelectSingleNode("UIWages").InnerText
            ' Each employee's wages share the 811 right edge with the WageList total above and the
            ' continued amount below.
            lnX = ModMarginRX + 811 - laGraph.MeasureString(lcText, Font).Width
            lnY = ModMarginRY + lnYRow
            laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)

            lnYRow = lnYRow + 33
        Next

        'Continued Amount
        lcText = PrArgs.RpXML.SelectSingleNode("//Page[@Number=" & PrArgs.Page & "]/UIWages").InnerText
        ' The continued amount is this page's own UIWages, found by its Number attribute in the
        ' same way as in Print.
        lnX = ModMarginRX + 811 - laGraph.MeasureString(lcText, Font).Width
        lnY = ModMarginRY + 965
        laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)

        ' The number drawn is one less than the page number, so page 3 shows 2.
        lcText = CStr(PrArgs.Page - 1)
        lnX = ModMarginRX + 811 - laGraph.MeasureString(lcText, Font).Width
        lnY = ModMarginRY + 1015
        laGraph.DrawString(lcText, Font, TextBrush, lnX, lnY)

        ' Only the objects this method created are disposed. The Graphics surface stays with the
        ' caller.
        loBrushWhite.Dispose()
        loPen.Dispose()
        loBrushGray.Dispose()

        laGraph = Nothing
    End Sub
#End Region

End Class
