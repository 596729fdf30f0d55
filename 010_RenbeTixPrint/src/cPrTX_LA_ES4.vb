' Draws a two-part quarterly wage and tax report form and its continuation sheets onto the
' Graphics object carried in prArgs, filling them from the report XML in prArgs.RpXML. The
' constructor stores the arguments, calls the inherited init and sets three output flags from
' prArgs.OutputType. Print then finds the XML Page node whose Number attribute equals prArgs.Page.
' A page of type Primary goes to printPage1 and any other type goes to printPageN. Both page
' methods run in the same order: shift the inherited margins, take an early exit through
' printDrawString when gb_HiddenField is False, draw the static form artwork when the page is
' displayed or originals are requested, overlay the data values, and release their fonts and pens.
Imports System.Xml
Imports System.Drawing.Drawing2D

''' <summary>
''' Relies on members inherited from cPrBase for prArgs, the margin and printable-area offsets,
''' gl_LineHeight, gf_Font, BodyBrush, BorderPen, gb_HiddenField, init, headFit and printDrawString;
''' none of them is declared here.
''' </summary>
Public Class cPrTX_LA_ES4
    Inherits cPrBase


    ''' <summary>
    ''' Set only by the constructor. When True, the fixed artwork (rules, captions, logo) is drawn
    ''' even when the page is not displayed.
    ''' </summary>
    Private gb_PrintOriginal As Boolean
    ''' <summary>
    ''' Set True in both constructor branches and never changed afterwards; either copy flag opens
    ''' the data-filling block in both page methods.
    ''' </summary>
    Private gb_PrintClientCopy As Boolean
    Private gb_PrintPrintCopy As Boolean
    ''' <summary>
    ''' Pattern used to format the due date on every page. In .NET custom date formats the slash
    ''' stands for the current culture's date separator, so the printed separator follows the
    ''' culture, with the two-digit month first.
    ''' </summary>
    Private gs_DateFormat As String = "MM/dd/yyyy"

    ''' <summary>
    ''' Must run before Print, because it installs prArgs ahead of any member that reads it and
    ''' calls init only after prArgs is assigned.
    ''' </summary>
    Public Sub New(ByVal au_PrArgs As cPrBase.PrArgsType)
        MyBase.prArgs = au_PrArgs
        init()

        ' OutputType 1 is the only value that turns gb_PrintOriginal on. Every other value, 0 or
        ' any unexpected number, lands in Case Else with both copy flags still True, so only the
        ' artwork is dropped unless the page is displayed.
        Select Case prArgs.OutputType
            Case 1
                gb_PrintOriginal = True
                gb_PrintClientCopy = True
                gb_PrintPrintCopy = True

            Case Else
                gb_PrintOriginal = False
                gb_PrintClientCopy = True
                gb_PrintPrintCopy = True

        End Select


    End Sub




    ''' <summary>
    ''' Entry point for one page: prArgs.Page chooses the XML node, and that node's PageType chooses
    ''' the layout.
    ''' </summary>
    Public Sub Print()
        Dim lxn_Page As XmlNode
        Dim ls_PageType As String

        ' The page number is concatenated into the XPath, so Page 3 gives //Page[@Number=3]. The
        ' // axis searches the whole document and the first match wins. If no Page has that
        ' number, SelectSingleNode returns Nothing and the next line throws a
        ' NullReferenceException.
        lxn_Page = prArgs.RpXML.SelectSingleNode("//Page[@Number=" & prArgs.Page & "]")

        ' The test below is an exact, case-sensitive string match. Only the text Primary selects
        ' the first-page layout; any other value, including an empty PageType, is drawn as a
        ' continuation sheet.
        ls_PageType = lxn_Page.SelectSingleNode("PageType").InnerText

        Select Case ls_PageType

            Case "Primary"
                ' printPage1 receives no node; it queries page 1 and the document-wide elements by
                ' itself.
                printPage1()

            Case Else
                ' The matched node is passed so the continuation sheet lists only that page's own
                ' Employee children and page total.
                printPageN(lxn_Page)

        End Select
    End Sub

    ''' <summary>
    ''' Draws the first page: an upper wage-listing section and, below a dashed cut line, a lower
    ''' tax summary section. The identification fields are repeated in both sections.
    ''' </summary>
    Friend Sub printPage1()
        ' PenBlack, 3 wide, draws the heavy outlines. PenDash, dotted at default width, draws the
        ' cut line and the continuation-count box. Both pens are disposed on each exit path.
        Dim PenBlack As Pen = New Pen(Color.Black)
        Dim PenDash As Pen = New Pen(Color.Black)
        PenBlack.Width = 3
        PenDash.DashStyle = Drawing2D.DashStyle.Dot

        ' The 25 and 26 shift is applied to the inherited fields themselves, before any coordinate
        ' is computed. Every offset in this method is measured from the shifted values: a left
        ' margin of 100 places the +176 title at 100 − 25 + 176 = 251.
        gl_MarginLeft -= 25
        gl_MarginTop -= 26
        gl_PrintableLeft -= 25
        gl_PrintableTop -= 26
        Dim g As Graphics
        Dim lxn_Wages As XmlNode
        Dim lxn_WagesList As XmlNodeList
        Dim ls_Value As String
        Dim lf_X As Single
        Dim lf_Y As Single
        Dim li_i As Integer
        Dim lc_MoneyAmt As Decimal
        Dim ldt_Value As DateTime
        Dim lf_HalfFontHeight As Single
        Dim lb_BoldFont As Font = Nothing
        Dim lb_ItalicFont As Font = Nothing
        Dim lb_Image As Bitmap
        Dim lo_Address As cPrAddress

        g = prArgs.Graphics
        lf_HalfFontHeight = g.MeasureString("X", gf_Font).Height * 0.8

        ' When gb_HiddenField is False the whole form is skipped. printDrawString is called with
        ' empty text and the style None to get a Y position, then called again with the printable
        ' left edge and that Y, and the method returns.
        If Not gb_HiddenField Then
            lf_Y = printDrawString("", "", "None")
            lf_X = gl_PrintableLeft
            printDrawString(lf_X, lf_Y)
            ' This exit path must dispose the pens itself because the cleanup at the end is never
            ' reached. No font exists yet, so nothing else needs releasing.
            PenBlack.Dispose()
            PenDash.Dispose()
            Exit Sub
        End If

        ' Artwork is drawn when the page is displayed or when OutputType was 1; otherwise only the
        ' data block further down is drawn.
        If prArgs.IsDisplayed Or gb_PrintOriginal Then

            '''''''''''''''''''''''''''' LOGO '''''''''''''''''''''''''''''''''''''''''''
            swapFont(lb_BoldFont, New Font("Arial", 14, FontStyle.Bold))
            ' All artwork coordinates are offsets from the margin fields, while the data values
            ' use the printable-area fields. Changing one set of offsets does not move the other.
            lf_X = gl_MarginLeft + 176
            lf_Y = gl_MarginTop + 44
            g.DrawString("EMPLOYER'S QUARTERLY WAGE" + " & " + "TAX REPORT", lb_BoldFont, BodyBrush, lf_X, lf_Y)

            lf_X = gl_MarginLeft + 25
            lf_Y = gl_MarginTop + 83
            ' Frame of box 1: a heavy top edge, a double rule under the caption at +100 and +103,
            ' and heavy left and right edges. The left edge runs 117 down to +200, while the right
            ' edge stops at +173, where the next heavy rule begins.
            g.DrawLine(PenBlack, lf_X, lf_Y, lf_X + 312, lf_Y)
            lf_X = gl_MarginLeft + 26
            lf_Y = gl_MarginTop + 100
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X + 310, lf_Y)
            lf_X = gl_MarginLeft + 26
            lf_Y = gl_MarginTop + 103
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X + 310, lf_Y)
            lf_X = gl_MarginLeft + 26
            lf_Y = gl_MarginTop + 83
            g.DrawLine(PenBlack, lf_X, lf_Y, lf_X, lf_Y + 117)
            lf_X = gl_MarginLeft + 336
            lf_Y = gl_MarginTop + 83
            g.DrawLine(PenBlack, lf_X, lf_Y, lf_X, lf_Y + 90)
            lf_X = gl_MarginLeft + 26
            lf_Y = gl_MarginTop + 173
            g.DrawLine(PenBlack, lf_X, lf_Y, lf_X + 580, lf_Y)

            ' Replaces the 14-point title font. swapFont disposes the old instance, so this local
            ' holds exactly one live font at a time.
            swapFont(lb_BoldFont, New Font("Arial", 8, FontStyle.Bold))
            lf_X = gl_MarginLeft + 28
            lf_Y = gl_MarginTop + 86
            g.DrawString("1. EMPLOYER NAME, DBA & ADDRESS", lb_BoldFont, BodyBrush, lf_X, lf_Y)

            ' A fresh Bitmap is built from the resource on each call, so MakeTransparent turns
            ' white pixels clear on the copy only. It is drawn at a fixed 35 by 65 size, whatever
            ' the resource's own proportions, and disposed right away.
            lb_Image = New Bitmap(My.Resources.LA_Logo)
            lb_Image.MakeTransparent(Color.White)

            lf_X = gl_MarginLeft + 445
            lf_Y = gl_MarginTop + 100
            g.DrawImage(lb_Image, lf_X, lf_Y, 35, 65)
            lb_Image.Dispose()

            ' Despite the local's name, lb_ItalicFont holds a regular face here and in most later
            ' uses.
            swapFont(lb_ItalicFont, New Font("Arial", 8, FontStyle.Regular))
            lf_X = gl_MarginLeft + 391
            lf_Y = gl_MarginTop + 86
            g.DrawString("MAIL OR FAX TO:", lb_ItalicFont, BodyBrush, lf_X, lf_Y)

            lf_X = gl_MarginLeft + 490
            lf_Y = gl_MarginTop + 86
            ' The mailing block is drawn with lb_BoldFont, which is still the 8-point bold face
            ' set for the box 1 caption.
            g.DrawString("LOUISIANA DEPARTMENT OF LABOR", lb_BoldFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 490
            lf_Y = gl_MarginTop + 106
            g.DrawString("OFFICE OF UNEMPLOYMENT INSURANCE ADMINISTRATION", lb_BoldFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 490
            lf_Y = gl_MarginTop + 122
            g.DrawString("P O BOX 94050", lb_BoldFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 490
            lf_Y = gl_MarginTop + 139
            g.DrawString("BATON ROUGE LA. 70804-9050", lb_BoldFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 490
            lf_Y = gl_MarginTop + 156
            g.DrawString("FAX NO: 225-342-5822", lb_BoldFont, BodyBrush, lf_X, lf_Y)

            ' Double rules at +200/+201 and +230/+233 bound the header row of boxes 2 to 6. The
            ' dividers at +122, +252, +337 and +490 split the row, and the one at +606 closes box
            ' 6.
            lf_X = gl_MarginLeft + 26
            lf_Y = gl_MarginTop + 200
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X + 580, lf_Y)

            lf_X = gl_MarginLeft + 26
            lf_Y = gl_MarginTop + 230
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X + 774, lf_Y)
            lf_X = gl_MarginLeft + 26
            lf_Y = gl_MarginTop + 233
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X + 774, lf_Y)
            lf_X = gl_MarginLeft + 26
            lf_Y = gl_MarginTop + 201
            ' Left border of the whole upper section, running 422 from +201 down to +623, where
            ' the totals row ends.
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X, lf_Y + 422)
            lf_X = gl_MarginLeft + 122
            lf_Y = gl_MarginTop + 173
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X, lf_Y + 57)
            lf_X = gl_MarginLeft + 252
            lf_Y = gl_MarginTop + 173
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X, lf_Y + 57)
            lf_X = gl_MarginLeft + 337
            lf_Y = gl_MarginTop + 173
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X, lf_Y + 57)
            lf_X = gl_MarginLeft + 490
            lf_Y = gl_MarginTop + 173
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X, lf_Y + 57)
            lf_X = gl_MarginLeft + 606
            lf_Y = gl_MarginTop + 173
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X, lf_Y + 60)

            ' Recreates the same 8-point bold font. The value is identical, but swapFont still
            ' disposes the previous instance.
            swapFont(lb_BoldFont, New Font("Arial", 8, FontStyle.Bold))
            lf_X = gl_MarginLeft + 28
            lf_Y = gl_MarginTop + 187
            g.DrawString("2. Due Date", lb_BoldFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 124
            lf_Y = gl_MarginTop + 187
            g.DrawString("3 State ID. No.", lb_BoldFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 254
            lf_Y = gl_MarginTop + 187
            g.DrawString("4. Rate %", lb_BoldFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 339
            lf_Y = gl_MarginTop + 187
            g.DrawString("5. Federal ID. Number", lb_BoldFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 493
            lf_Y = gl_MarginTop + 187
            g.DrawString("6. Year/Quarter", lb_BoldFont, BodyBrush, lf_X, lf_Y)

            swapFont(lb_ItalicFont, New Font("Arial", 9, FontStyle.Regular))
            lf_X = gl_MarginLeft + 630
            lf_Y = gl_MarginTop + 184
            g.DrawString("# of Continuation Sheet(s)", lb_ItalicFont, BodyBrush, lf_X, lf_Y)
            ' Dotted box that receives the continuation-sheet count, which the data block
            ' right-aligns to printable left + 682.
            lf_X = gl_MarginLeft + 640
            lf_Y = gl_MarginTop + 203
            g.DrawRectangle(PenDash, lf_X, lf_Y, 50, 22)

            ' Thirteen rules, i = 0 to 12, spaced 25.1 apart from +255, so the last lands at 255 +
            ' 12 × 25.1 = 556.2. CSng keeps the fractional pixel. Employee rows in the data block
            ' use the same 25.1 step, starting from printable top + 262.
            For li_i = 0 To 12
                lf_X = gl_MarginLeft + 26
                lf_Y = gl_MarginTop + 255 + CSng(li_i * 25.1)
                g.DrawLine(BorderPen, lf_X, lf_Y, lf_X + 774, lf_Y)
            Next

            ' The rule at +560 closes the grid and opens the totals row for boxes 10 and 11.
            lf_X = gl_MarginLeft + 26
            lf_Y = gl_MarginTop + 560
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X + 774, lf_Y)

            lf_X = gl_MarginLeft + 25
            lf_Y = gl_MarginTop + 230
            g.DrawLine(PenBlack, lf_X, lf_Y, lf_X, lf_Y + 25)
            ' Column dividers for SSN, wages and name run 322 from +233, ending at +555 just above
            ' the totals rule. The right edge at +800 runs from +230 to the same point.
            lf_X = gl_MarginLeft + 252
            lf_Y = gl_MarginTop + 233
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X, lf_Y + 322)
            lf_X = gl_MarginLeft + 490
            lf_Y = gl_MarginTop + 233
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X, lf_Y + 322)
            lf_X = gl_MarginLeft + 800
            lf_Y = gl_MarginTop + 230
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X, lf_Y + 325)

            swapFont(lb_BoldFont, New Font("Arial", 8, FontStyle.Bold))
            lf_X = gl_MarginLeft + 28
            lf_Y = gl_MarginTop + 241
            g.DrawString("7. EMPLOYEE SOC. SEC. NUMBER", lb_BoldFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 254
            lf_Y = gl_MarginTop + 241
            g.DrawString("8. EMPLOYEE TOTAL WAGES (no cents)", lb_BoldFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 494
            lf_Y = gl_MarginTop + 241
            g.DrawString("9. EMPLOYEE NAME", lb_BoldFont, BodyBrush, lf_X, lf_Y)

            swapFont(lb_ItalicFont, New Font("Arial", 10, FontStyle.Bold))
            lf_X = gl_MarginLeft + 610
            lf_Y = gl_MarginTop + 239
            g.DrawString("(first initial, last name)", lb_ItalicFont, BodyBrush, lf_X, lf_Y)

            ' Totals row frame: bottom edges at +623 and +622, dividers at +123, +338 and +490,
            ' and a heavy right edge from +556 to +623.
            lf_X = gl_MarginLeft + 26
            lf_Y = gl_MarginTop + 623
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X + 340, lf_Y)
            lf_X = gl_MarginLeft + 338
            lf_Y = gl_MarginTop + 622
            g.DrawLine(PenBlack, lf_X, lf_Y, lf_X + 461, lf_Y)
            lf_X = gl_MarginLeft + 123
            lf_Y = gl_MarginTop + 560
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X, lf_Y + 62)
            lf_X = gl_MarginLeft + 338
            lf_Y = gl_MarginTop + 560
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X, lf_Y + 62)
            lf_X = gl_MarginLeft + 490
            lf_Y = gl_MarginTop + 560
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X, lf_Y + 62)
            lf_X = gl_MarginLeft + 800
            lf_Y = gl_MarginTop + 556
            g.DrawLine(PenBlack, lf_X, lf_Y, lf_X, lf_Y + 67)

            swapFont(lb_ItalicFont, New Font("Arial", 7.8, FontStyle.Regular))
            lf_X = gl_MarginLeft + 28
            lf_Y = gl_MarginTop + 578
            g.DrawString("10. WAGE", lb_ItalicFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 28
            lf_Y = gl_MarginTop + 592
            g.DrawString("TOTAL THIS", lb_ItalicFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 28
            lf_Y = gl_MarginTop + 606
            g.DrawString("PAGE", lb_ItalicFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 340
            lf_Y = gl_MarginTop + 564
            g.DrawString("11. TOTAL WAGES", lb_ItalicFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 340
            lf_Y = gl_MarginTop + 578
            g.DrawString("INCLUDING", lb_ItalicFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 340
            lf_Y = gl_MarginTop + 592
            g.DrawString("CONTINUATION SHEET(S)", lb_ItalicFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 340
            lf_Y = gl_MarginTop + 606
            g.DrawString("TOTALS", lb_ItalicFont, BodyBrush, lf_X, lf_Y)

            swapFont(lb_ItalicFont, New Font("Arial", 8, FontStyle.Regular))
            lf_X = gl_MarginLeft + 637
            lf_Y = gl_MarginTop + 642
            g.DrawString("rev. 12/08", lb_ItalicFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 692
            lf_Y = gl_MarginTop + 642
            g.DrawString("LDOL ES-4b/web", lb_ItalicFont, BodyBrush, lf_X, lf_Y)

            ' The dashed rule at +675 separates the upper wage report from the lower tax report;
            ' everything after it belongs to the lower section.
            lf_X = gl_MarginLeft + 25
            lf_Y = gl_MarginTop + 675
            g.DrawLine(PenDash, lf_X, lf_Y, lf_X + 774, lf_Y)
            swapFont(lb_ItalicFont, New Font("Arial", 8, FontStyle.Regular))
            lf_X = gl_MarginLeft + 25
            lf_Y = gl_MarginTop + 628
            g.DrawString("IMPORTANT: RULE 309 requires employers who report 250 or more employees quarterly to report by magnetic media.", lb_ItalicFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 150
            lf_Y = gl_MarginTop + 658
            g.DrawString("CUT HERE TO SEPARATE THE QUARTERLY REPORT AND WAGE REPORT PRIOR TO MAILING.", lb_ItalicFont, BodyBrush, lf_X, lf_Y)

            ' The lower section starts at +696 with a heavy rule. Its header row repeats the five
            ' identification boxes, numbered 1 to 5 here, at the same column positions as in the
            ' upper section.
            lf_X = gl_MarginLeft + 25
            lf_Y = gl_MarginTop + 696
            g.DrawLine(PenBlack, lf_X, lf_Y, lf_X + 774, lf_Y)

            lf_X = gl_MarginLeft + 26
            lf_Y = gl_MarginTop + 713
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X + 580, lf_Y)
            lf_X = gl_MarginLeft + 26
            lf_Y = gl_MarginTop + 716
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X + 580, lf_Y)
            lf_X = gl_MarginLeft + 25
            lf_Y = gl_MarginTop + 750
            g.DrawLine(PenBlack, lf_X, lf_Y, lf_X + 580, lf_Y)
            ' The heavy left edge runs 352 from +696 to +1048, the full height of the lower
            ' section.
            lf_X = gl_MarginLeft + 26
            lf_Y = gl_MarginTop + 696
            g.DrawLine(PenBlack, lf_X, lf_Y, lf_X, lf_Y + 352)
            lf_X = gl_MarginLeft + 122
            lf_Y = gl_MarginTop + 696
            g.DrawLine(PenBlack, lf_X, lf_Y, lf_X, lf_Y + 17)
            lf_X = gl_MarginLeft + 122
            lf_Y = gl_MarginTop + 716
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X, lf_Y + 32)
            lf_X = gl_MarginLeft + 252
            lf_Y = gl_MarginTop + 696
            g.DrawLine(PenBlack, lf_X, lf_Y, lf_X, lf_Y + 17)
            lf_X = gl_MarginLeft + 252
            lf_Y = gl_MarginTop + 716
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X, lf_Y + 32)
            lf_X = gl_MarginLeft + 337
            ' This divider runs from +716 to +830 and separates the worker-count boxes on the left
            ' from the amount captions on the right.
            lf_Y = gl_MarginTop + 696
            g.DrawLine(PenBlack, lf_X, lf_Y, lf_X, lf_Y + 17)
            lf_X = gl_MarginLeft + 337
            lf_Y = gl_MarginTop + 716
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X, lf_Y + 114)
            lf_X = gl_MarginLeft + 490
            lf_Y = gl_MarginTop + 696
            g.DrawLine(PenBlack, lf_X, lf_Y, lf_X, lf_Y + 17)
            lf_X = gl_MarginLeft + 490
            lf_Y = gl_MarginTop + 716
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X, lf_Y + 32)
            lf_X = gl_MarginLeft + 606
            lf_Y = gl_MarginTop + 696
            g.DrawLine(PenBlack, lf_X, lf_Y, lf_X, lf_Y + 55)


            swapFont(lb_BoldFont, New Font("Arial", 8, FontStyle.Bold))
            lf_X = gl_MarginLeft + 28
            lf_Y = gl_MarginTop + 699
            g.DrawString("1. DUE DATE", lb_BoldFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 124
            lf_Y = gl_MarginTop + 699
            g.DrawString("2. STATE ID NO.", lb_BoldFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 254
            lf_Y = gl_MarginTop + 699
            g.DrawString("3. Rate", lb_BoldFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 339
            lf_Y = gl_MarginTop + 699
            g.DrawString("4. FEDERAL ID Number", lb_BoldFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 493
            lf_Y = gl_MarginTop + 699
            g.DrawString("5. YEAR/QTR", lb_BoldFont, BodyBrush, lf_X, lf_Y)

            ' Grid for box 6: three month cells between +790 and +831, divided at +122 and +252.
            ' The data block right-aligns the counts into these cells at printable top + 813.
            lf_X = gl_MarginLeft + 26
            lf_Y = gl_MarginTop + 790
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X + 310, lf_Y)
            lf_X = gl_MarginLeft + 26
            lf_Y = gl_MarginTop + 807
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X + 310, lf_Y)
            lf_X = gl_MarginLeft + 26
            lf_Y = gl_MarginTop + 831
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X + 310, lf_Y)
            lf_X = gl_MarginLeft + 122
            lf_Y = gl_MarginTop + 790
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X, lf_Y + 41)
            lf_X = gl_MarginLeft + 252
            lf_Y = gl_MarginTop + 790
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X, lf_Y + 41)

            swapFont(lb_ItalicFont, New Font("Arial", 7.5, FontStyle.Regular))
            lf_X = gl_MarginLeft + 28
            lf_Y = gl_MarginTop + 752
            g.DrawString("6. Number of covered workers who worked or", lb_ItalicFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 28
            lf_Y = gl_MarginTop + 765
            g.DrawString(" received pay for the payroll period which", lb_ItalicFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 28
            lf_Y = gl_MarginTop + 776
            g.DrawString("includes the 12th of each month If none, enter zero", lb_ItalicFont, BodyBrush, lf_X, lf_Y)

            swapFont(lb_BoldFont, New Font("Arial", 8, FontStyle.Bold))
            lf_X = gl_MarginLeft + 28
            lf_Y = gl_MarginTop + 792
            g.DrawString("1ST MONTH", lb_BoldFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 124
            lf_Y = gl_MarginTop + 792
            g.DrawString("2ND MONTH", lb_BoldFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 254
            lf_Y = gl_MarginTop + 792
            g.DrawString("3RD MONTH", lb_BoldFont, BodyBrush, lf_X, lf_Y)

            lf_X = gl_MarginLeft + 26
            lf_Y = gl_MarginTop + 847
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X + 310, lf_Y)
            lf_X = gl_MarginLeft + 26
            lf_Y = gl_MarginTop + 850
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X + 310, lf_Y)
            lf_X = gl_MarginLeft + 26
            lf_Y = gl_MarginTop + 920
            g.DrawLine(PenBlack, lf_X, lf_Y, lf_X + 310, lf_Y)
            lf_X = gl_MarginLeft + 337
            lf_Y = gl_MarginTop + 831
            g.DrawLine(PenBlack, lf_X, lf_Y, lf_X, lf_Y + 90)

            swapFont(lb_BoldFont, New Font("Arial", 8, FontStyle.Bold))
            lf_X = gl_MarginLeft + 28
            lf_Y = gl_MarginTop + 833
            g.DrawString("7. EMPLOYER NAME, DBA & ADDRESS", lb_BoldFont, BodyBrush, lf_X, lf_Y)

            ' Right-hand amount column from +606 to +800. Rules at +761, +789, +818, +847, +883,
            ' +918 and +953 form six cells, one for each amount the data block draws at printable
            ' offsets 770 to 930.
            lf_X = gl_MarginLeft + 606
            lf_Y = gl_MarginTop + 760
            g.DrawLine(PenBlack, lf_X, lf_Y, lf_X, lf_Y + 194)
            lf_X = gl_MarginLeft + 800
            lf_Y = gl_MarginTop + 694
            g.DrawLine(PenBlack, lf_X, lf_Y, lf_X, lf_Y + 260)
            lf_X = gl_MarginLeft + 606
            lf_Y = gl_MarginTop + 761
            g.DrawLine(PenBlack, lf_X, lf_Y, lf_X + 194, lf_Y)
            lf_X = gl_MarginLeft + 606
            lf_Y = gl_MarginTop + 789
            g.DrawLine(PenBlack, lf_X, lf_Y, lf_X + 194, lf_Y)
            lf_X = gl_MarginLeft + 606
            lf_Y = gl_MarginTop + 818
            g.DrawLine(PenBlack, lf_X, lf_Y, lf_X + 194, lf_Y)
            lf_X = gl_MarginLeft + 606
            lf_Y = gl_MarginTop + 847
            g.DrawLine(PenBlack, lf_X, lf_Y, lf_X + 194, lf_Y)
            lf_X = gl_MarginLeft + 606
            lf_Y = gl_MarginTop + 883
            g.DrawLine(PenBlack, lf_X, lf_Y, lf_X + 194, lf_Y)
            lf_X = gl_MarginLeft + 606
            lf_Y = gl_MarginTop + 918
            g.DrawLine(PenBlack, lf_X, lf_Y, lf_X + 194, lf_Y)
            lf_X = gl_MarginLeft + 606
            lf_Y = gl_MarginTop + 953
            g.DrawLine(PenBlack, lf_X, lf_Y, lf_X + 194, lf_Y)

            swapFont(lb_ItalicFont, New Font("Arial", 8, FontStyle.Regular))
            lf_X = gl_MarginLeft + 339
            lf_Y = gl_MarginTop + 762
            g.DrawString("8. TOTAL WAGES THIS QUARTER", lb_ItalicFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 339
            lf_Y = gl_MarginTop + 792
            g.DrawString("9. LESS: WAGES IN EXCESS THIS QUARTER", lb_ItalicFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 339
            lf_Y = gl_MarginTop + 819
            g.DrawString("10. TAXABLE WAGES THIS QUARTER", lb_ItalicFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 339
            lf_Y = gl_MarginTop + 853
            g.DrawString("11. CONTRIBUTIONS (TAX DUE)", lb_ItalicFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 492
            lf_Y = gl_MarginTop + 867
            g.DrawString("(Do not round)", lb_ItalicFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 339
            lf_Y = gl_MarginTop + 887
            g.DrawString("12. SUBTRACT TAX OVERPAYMENT AMOUNT", lb_ItalicFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 339
            lf_Y = gl_MarginTop + 903
            g.DrawString("OR ADD PRIOR QUARTER DELINQUENCY", lb_ItalicFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 339
            lf_Y = gl_MarginTop + 937
            g.DrawString("13 TOTAL AMOUNT OF REMITTANCE", lb_ItalicFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 339
            lf_Y = gl_MarginTop + 957
            g.DrawString("(including interest and penalty, if appliable)", lb_ItalicFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 610
            lf_Y = gl_MarginTop + 957
            g.DrawString("(NO CASH OR CHANGE)", lb_ItalicFont, BodyBrush, lf_X, lf_Y)
            ' Same size and style as the current font, recreated before the certification text.
            swapFont(lb_ItalicFont, New Font("Arial", 8, FontStyle.Regular))
            lf_X = gl_MarginLeft + 28
            lf_Y = gl_MarginTop + 937
            g.DrawString("I CERTIFY THAT THE INFORMATION ON THIS", lb_ItalicFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 28
            lf_Y = gl_MarginTop + 957
            g.DrawString("REPORT IS TRUE AND CORRECT", lb_ItalicFont, BodyBrush, lf_X, lf_Y)

            ' Signature area rules at +1012 and +1047. Only Title and Phone receive data later;
            ' the Signature and DATE cells stay blank.
            lf_X = gl_MarginLeft + 26
            lf_Y = gl_MarginTop + 1012
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X + 580, lf_Y)
            lf_X = gl_MarginLeft + 26
            lf_Y = gl_MarginTop + 1047
            g.DrawLine(PenBlack, lf_X, lf_Y, lf_X + 580, lf_Y)

            lf_X = gl_MarginLeft + 28
            lf_Y = gl_MarginTop + 999
            g.DrawString("Signature", lb_ItalicFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 339
            lf_Y = gl_MarginTop + 999
            g.DrawString("DATE:", lb_ItalicFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 28
            lf_Y = gl_MarginTop + 1032
            g.DrawString("Title", lb_ItalicFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 339
            lf_Y = gl_MarginTop + 1032
            g.DrawString("Phone", lb_ItalicFont, BodyBrush, lf_X, lf_Y)

            swapFont(lb_BoldFont, New Font("Arial", 8, FontStyle.Bold))
            lf_X = gl_MarginLeft + 597
            lf_Y = gl_MarginTop + 1032
            g.DrawString("rev. 12/08", lb_BoldFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 692
            lf_Y = gl_MarginTop + 1032
            g.DrawString("LDOL ES-4c/web", lb_BoldFont, BodyBrush, lf_X, lf_Y)
        End If

        ' Data block. The constructor sets both copy flags True in every branch and nothing
        ' changes them, so this block runs on every call that gets past the hidden-field exit.
        If prArgs.IsDisplayed Or gb_PrintClientCopy Or gb_PrintPrintCopy Then
            lf_X = gl_PrintableLeft + 30
            lf_Y = gl_PrintableTop + 108
            ' Each required element is read through SelectSingleNode followed by InnerText. If an
            ' element is missing, the lookup returns Nothing and the property access throws, which
            ' stops the page part-way through.
            ls_Value = prArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
            ' The company name is upper-cased and passed to headFit with the same 290 width used
            ' for every line of this address block.
            ls_Value = headFit(ls_Value.ToUpper, 290, gf_Font)
            g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)

            ' Built once and reused for the second copy of the address block in the lower section.
            lo_Address = New cPrAddress(prArgs.RpXML.SelectSingleNode("//Company"))

            '''''''''''''''''''''''''' DBA '''''''''''''''''''''''''''''
            ls_Value = prArgs.RpXML.SelectSingleNode("//Company/DoingBusinessAs").InnerText.ToUpper
            ' An empty DBA keeps the address directly under the name; otherwise the DBA line takes
            ' that slot and the address moves down one line. With gl_LineHeight 14, the name is at
            ' +108, the DBA at +122 and the first Lines2 entry at 108 + 14 × 1 + 14 = +136.
            ' Without a DBA, the first Lines entry is at +122.
            If ls_Value.Length > 0 Then
                ls_Value = "DBA: " & ls_Value
                ls_Value = headFit(ls_Value.ToUpper, 290, gf_Font)
                lf_X = gl_PrintableLeft + 30
                lf_Y = gl_PrintableTop + 108 + gl_LineHeight
                g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)
                ' Lines2 is used only in the DBA branch and Lines only in the other.
                ' GetUpperBound(0) makes each loop cover every element, and an empty array, with
                ' upper bound −1, draws nothing.
                For li_i = 0 To lo_Address.Lines2.GetUpperBound(0)
                    ls_Value = headFit(lo_Address.Lines2(li_i).ToUpper, 290, gf_Font)
                    lf_X = gl_PrintableLeft + 30
                    lf_Y = gl_PrintableTop + 108 + (gl_LineHeight * (li_i + 1) + gl_LineHeight)
                    g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)
                Next
            Else
                For li_i = 0 To lo_Address.Lines.GetUpperBound(0)
                    ls_Value = headFit(lo_Address.Lines(li_i).ToUpper, 290, gf_Font)
                    lf_X = gl_PrintableLeft + 30
                    lf_Y = gl_PrintableTop + 108 + (gl_LineHeight * (li_i + 1))
                    g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)
                Next
            End If
            '''''''''''''''''''''''''' ENDOF DBA '''''''''''''''''''''''''''''

            ldt_Value = CDate(prArgs.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText)
            ' The due date comes from CDate, which parses with the current culture and throws
            ' InvalidCastException on text that is not a date. The formatted string is drawn
            ' twice: at +209 in the upper section and +728 in the lower.
            ls_Value = Format(ldt_Value, gs_DateFormat)
            lf_X = gl_PrintableLeft + 35
            lf_Y = gl_PrintableTop + 209
            g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)
            lf_X = gl_PrintableLeft + 35
            lf_Y = gl_PrintableTop + 728
            g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)

            ' State account number, printed exactly as stored at x +145 in both sections.
            ls_Value = prArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
            lf_X = gl_PrintableLeft + 145
            lf_Y = gl_PrintableTop + 209
            g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)
            lf_X = gl_PrintableLeft + 145
            lf_Y = gl_PrintableTop + 728
            g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)

            ' CDec parses with the current culture and throws on non-numeric text. The format
            ' 0.00#### keeps at least two and at most six decimals: 3 gives 3.00, 0.012 gives
            ' 0.012, and 1.2345678 rounds to 1.234568.
            lc_MoneyAmt = CDec(prArgs.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText)
            ls_Value = Format(lc_MoneyAmt, "0.00####")
            lf_X = gl_PrintableLeft + 275
            lf_Y = gl_PrintableTop + 209
            g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)
            lf_X = gl_PrintableLeft + 275
            lf_Y = gl_PrintableTop + 728
            g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)

            ls_Value = prArgs.RpXML.SelectSingleNode("//Company/FEIN").InnerText
            lf_X = gl_PrintableLeft + 370
            lf_Y = gl_PrintableTop + 209
            g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)
            lf_X = gl_PrintableLeft + 370
            lf_Y = gl_PrintableTop + 728
            g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)

            ' Year and Quarter are joined by a slash, so Quarter 3 prints as the year followed by
            ' /3. Both values are used as stored, without validation.
            ls_Value = prArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
            ls_Value = ls_Value & "/" & prArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
            lf_X = gl_PrintableLeft + 520
            lf_Y = gl_PrintableTop + 209
            g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)
            lf_X = gl_PrintableLeft + 520
            lf_Y = gl_PrintableTop + 728
            g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)

            ' li_i is borrowed here to hold LastPage, so it must be reset to 0 before the employee
            ' loop. The printed count is LastPage − 1, the pages after page 1: LastPage 4 prints 3
            ' and LastPage 1 prints 0. CInt throws on text that is not a whole number.
            li_i = CInt(prArgs.RpXML.SelectSingleNode("//WageList/LastPage").InnerText)
            ls_Value = CStr(li_i - 1)
            ' Right alignment: subtracting the measured width makes the text end at printable left
            ' + 682, so 3 and 12 share the same right edge.
            lf_X = gl_PrintableLeft + 682 - g.MeasureString(ls_Value, gf_Font).Width
            lf_Y = gl_PrintableTop + 207
            g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)

            li_i = 0
            ' The XPath is absolute, so the rows always come from the Page numbered 1, whichever
            ' node Print matched. One row is drawn for every Employee child, and this code sets no
            ' limit on their number.
            lxn_WagesList = prArgs.RpXML.SelectNodes("//Page[@Number=1]/Employee")
            For Each lxn_Wages In lxn_WagesList
                ' Row i sits at printable top + 262 + i × 25.1; the third employee, i = 2, lands
                ' at +312.2.
                lf_Y = gl_PrintableTop + 262 + CSng(li_i * 25.1)

                ls_Value = lxn_Wages.SelectSingleNode("SSAN").InnerText
                lf_X = gl_PrintableLeft + 80
                g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)

                ' Wages are drawn exactly as stored, right-aligned to +450, with no rounding or
                ' reformatting here.
                ls_Value = lxn_Wages.SelectSingleNode("UIWages").InnerText
                lf_X = gl_PrintableLeft + 450 - g.MeasureString(ls_Value, gf_Font).Width
                g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)

                ' Only the first letter of the upper-cased first name is drawn, before the last
                ' name at +530. An empty first name skips the initial, and the last name still
                ' prints.
                ls_Value = lxn_Wages.SelectSingleNode("FirstName").InnerText.ToUpper
                If ls_Value.Length > 0 Then
                    ls_Value = ls_Value.Substring(0, 1)
                    lf_X = gl_PrintableLeft + 510
                    g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)
                End If
                ls_Value = lxn_Wages.SelectSingleNode("LastName").InnerText
                lf_X = gl_PrintableLeft + 530
                g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)
                ' The row counter advances only here, once per employee, which fixes each row's Y
                ' position.
                li_i += 1
            Next

            ' The page 1 total is right-aligned to +290. The grand total for all pages, taken from
            ' WageList, is right-aligned to +720 on the same line.
            ls_Value = prArgs.RpXML.SelectSingleNode("//Page[@Number=1]/UIWages").InnerText

            lf_X = gl_PrintableLeft + 290 - g.MeasureString(ls_Value, gf_Font).Width
            lf_Y = gl_PrintableTop + 585
            g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)

            ls_Value = prArgs.RpXML.SelectSingleNode("//WageList/UIWages").InnerText
            lf_X = gl_PrintableLeft + 720 - g.MeasureString(ls_Value, gf_Font).Width
            lf_Y = gl_PrintableTop + 585
            g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)

            ' Worker counts for the three months, each right-aligned inside its own cell at +106,
            ' +230 and +320.
            ls_Value = prArgs.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText
            lf_X = gl_PrintableLeft + 106 - g.MeasureString(ls_Value, gf_Font).Width
            lf_Y = gl_PrintableTop + 813
            g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)

            ls_Value = prArgs.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText
            lf_X = gl_PrintableLeft + 230 - g.MeasureString(ls_Value, gf_Font).Width
            lf_Y = gl_PrintableTop + 813
            g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)

            ls_Value = prArgs.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText
            lf_X = gl_PrintableLeft + 320 - g.MeasureString(ls_Value, gf_Font).Width
            lf_Y = gl_PrintableTop + 813
            g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)

            ' Second copy of the name, DBA and address, for box 7 of the lower section. It repeats
            ' the upper block's layout starting at +855 and reuses lo_Address.
            lf_X = gl_PrintableLeft + 30
            lf_Y = gl_PrintableTop + 855
            ls_Value = prArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
            ls_Value = headFit(ls_Value.ToUpper, 290, gf_Font)
            g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)

            ls_Value = prArgs.RpXML.SelectSingleNode("//Company/DoingBusinessAs").InnerText.ToUpper
            If ls_Value.Length > 0 Then
                ls_Value = "DBA: " & ls_Value
                ls_Value = headFit(ls_Value.ToUpper, 290, gf_Font)
                lf_X = gl_PrintableLeft + 30
                lf_Y = gl_PrintableTop + 855 + gl_LineHeight
                g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)

                For li_i = 0 To lo_Address.Lines2.GetUpperBound(0)
                    ls_Value = headFit(lo_Address.Lines2(li_i).ToUpper, 290, gf_Font)
                    lf_X = gl_PrintableLeft + 30
                    lf_Y = gl_PrintableTop + 855 + (gl_LineHeight * (li_i + 1) + gl_LineHeight)
                    g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)
                Next
            Else
                For li_i = 0 To lo_Address.Lines.GetUpperBound(0)
                    ls_Value = headFit(lo_Address.Lines(li_i).ToUpper, 290, gf_Font)
                    lf_X = gl_PrintableLeft + 30
                    lf_Y = gl_PrintableTop + 855 + (gl_LineHeight * (li_i + 1))
                    g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)
                Next
            End If

            ls_Value = prArgs.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
            lf_X = gl_PrintableLeft + 780 - g.MeasureString(ls_Value, gf_Font).Width
            lf_Y = gl_PrintableTop + 770
            g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)

            ls_Value = prArgs.RpXML.SelectSingleNode("//UIData/UI_ExcessWages").InnerText
            lf_X = gl_PrintableLeft + 780 - g.MeasureString(ls_Value, gf_Font).Width
            lf_Y = gl_PrintableTop + 797
            g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)

            ls_Value = prArgs.RpXML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText
            lf_X = gl_PrintableLeft + 780 - g.MeasureString(ls_Value, gf_Font).Width
            lf_Y = gl_PrintableTop + 826
            g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)

            ls_Value = prArgs.RpXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText
            lf_X = gl_PrintableLeft + 780 - g.MeasureString(ls_Value, gf_Font).Width
            lf_Y = gl_PrintableTop + 860
            g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)

            ls_Value = prArgs.RpXML.SelectSingleNode("//UIData/UI_SubTotal").InnerText
            lf_X = gl_PrintableLeft + 780 - g.MeasureString(ls_Value, gf_Font).Width
            lf_Y = gl_PrintableTop + 895
            g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)

            ls_Value = prArgs.RpXML.SelectSingleNode("//UIData/UI_Remittance").InnerText
            lf_X = gl_PrintableLeft + 780 - g.MeasureString(ls_Value, gf_Font).Width
            lf_Y = gl_PrintableTop + 930
            g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)

            ' Title and telephone fill the certification rows; the signature and date cells stay
            ' empty.
            ls_Value = prArgs.RpXML.SelectSingleNode("//Signatory/Title").InnerText
            lf_X = gl_PrintableLeft + 70
            lf_Y = gl_PrintableTop + 1030
            g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)
            ls_Value = prArgs.RpXML.SelectSingleNode("//Signatory/Telephone").InnerText
            lf_X = gl_PrintableLeft + 390
            lf_Y = gl_PrintableTop + 1030
            g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)
        End If

        ' Passing Nothing disposes the last font held in each local, and the pens are disposed
        ' next. g is only a local reference: the Graphics belongs to prArgs and is not disposed
        ' here.
        swapFont(lb_BoldFont, Nothing)
        swapFont(lb_ItalicFont, Nothing)
        PenBlack.Dispose()
        PenDash.Dispose()

        g = Nothing

    End Sub

    ''' <summary>
    ''' Draws one continuation sheet from the given Page node: a single wage-listing section with
    ''' its own header and page total. It follows printPage1's phases (shift, hidden-field exit,
    ''' artwork, data, cleanup) at different coordinates.
    ''' </summary>
    Friend Sub printPageN(ByVal u_Page As XmlNode)
        Dim PenBlack As Pen = New Pen(Color.Black)
        Dim PenDash As Pen = New Pen(Color.Black)
        PenBlack.Width = 3
        PenDash.DashStyle = Drawing2D.DashStyle.Dot

        ' Same 25 and 26 shift of the inherited fields as in printPage1, made before any
        ' coordinate is read.
        gl_MarginLeft -= 25
        gl_MarginTop -= 26
        gl_PrintableLeft -= 25
        gl_PrintableTop -= 26

        Dim g As Graphics
        Dim lxn_WagesList As XmlNode
        Dim ls_Value As String
        Dim lf_X As Single
        Dim lf_Y As Single
        Dim li_i As Integer
        Dim ldt_Value As DateTime
        Dim lf_HalfFontHeight As Single
        Dim lb_BoldFont As Font = Nothing
        Dim lb_ItalicFont As Font = Nothing
        Dim lb_Image As Bitmap
        Dim lo_Address As cPrAddress

        g = prArgs.Graphics
        lf_HalfFontHeight = g.MeasureString("X", gf_Font).Height * 0.8

        ' Same early exit as printPage1; it disposes the pens here because the end of the method
        ' is not reached.
        If Not gb_HiddenField Then
            lf_Y = printDrawString("", "", "None")
            lf_X = gl_PrintableLeft
            printDrawString(lf_X, lf_Y)
            PenBlack.Dispose()
            PenDash.Dispose()
            Exit Sub
        End If

        ' Artwork is drawn only when the page is displayed or OutputType was 1.
        If prArgs.IsDisplayed Or gb_PrintOriginal Then

            '''''''''''''''''''''''''''' LOGO '''''''''''''''''''''''''''''''''''''''''''
            swapFont(lb_BoldFont, New Font("Arial", 14, FontStyle.Bold))
            lf_X = gl_MarginLeft + 25
            lf_Y = gl_MarginTop + 144
            ' The title starts at the left margin + 25 and +144, lower on the page than the first
            ' page's title, and the whole header block sits correspondingly lower.
            g.DrawString("EMPLOYER'S QUARTERLY WAGE REPORT" & " - CONTINUATION SHEET", lb_BoldFont, BodyBrush, lf_X, lf_Y)

            lf_X = gl_MarginLeft + 25
            lf_Y = gl_MarginTop + 220
            g.DrawLine(PenBlack, lf_X, lf_Y, lf_X + 312, lf_Y)
            lf_X = gl_MarginLeft + 26
            lf_Y = gl_MarginTop + 237
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X + 310, lf_Y)
            lf_X = gl_MarginLeft + 26
            lf_Y = gl_MarginTop + 240
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X + 310, lf_Y)
            lf_X = gl_MarginLeft + 26
            lf_Y = gl_MarginTop + 220
            g.DrawLine(PenBlack, lf_X, lf_Y, lf_X, lf_Y + 117)
            lf_X = gl_MarginLeft + 336
            lf_Y = gl_MarginTop + 220
            g.DrawLine(PenBlack, lf_X, lf_Y, lf_X, lf_Y + 90)
            lf_X = gl_MarginLeft + 26
            lf_Y = gl_MarginTop + 310
            g.DrawLine(PenBlack, lf_X, lf_Y, lf_X + 455, lf_Y)

            swapFont(lb_BoldFont, New Font("Arial", 8, FontStyle.Bold))
            lf_X = gl_MarginLeft + 28
            lf_Y = gl_MarginTop + 223
            g.DrawString("1. EMPLOYER NAME, DBA & ADDRESS", lb_BoldFont, BodyBrush, lf_X, lf_Y)

            ' Same per-call bitmap copy as on the first page: made transparent, drawn at 35 by 65,
            ' then disposed.
            lb_Image = New Bitmap(My.Resources.LA_Logo)
            lb_Image.MakeTransparent(Color.White)

            lf_X = gl_MarginLeft + 410
            lf_Y = gl_MarginTop + 205
            g.DrawImage(lb_Image, lf_X, lf_Y, 35, 65)
            lb_Image.Dispose()

            swapFont(lb_ItalicFont, New Font("Arial", 8, FontStyle.Regular))
            lf_X = gl_MarginLeft + 386
            lf_Y = gl_MarginTop + 190
            g.DrawString("MAIL OR FAX TO:", lb_ItalicFont, BodyBrush, lf_X, lf_Y)

            lf_X = gl_MarginLeft + 484
            lf_Y = gl_MarginTop + 190
            ' Uses lb_BoldFont, which is still the 8-point bold face from the box 1 caption.
            g.DrawString("LOUISIANA DEPARTMENT OF LABOR", lb_BoldFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 484
            lf_Y = gl_MarginTop + 207
            g.DrawString("OFFICE OF UNEMPLOYMENT INSURANCE ADMINISTRATION", lb_BoldFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 484
            lf_Y = gl_MarginTop + 224
            g.DrawString("P O BOX 94050", lb_BoldFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 484
            lf_Y = gl_MarginTop + 243
            g.DrawString("BATON ROUGE LA. 70804-9050", lb_BoldFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 484
            lf_Y = gl_MarginTop + 260
            g.DrawString("FAX NO: 225-342-5822", lb_BoldFont, BodyBrush, lf_X, lf_Y)

            lf_X = gl_MarginLeft + 26
            lf_Y = gl_MarginTop + 337
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X + 455, lf_Y)

            ' Header row of boxes 2 to 6 between +310 and +360, divided at +121, +237, +335 and
            ' +481. Box 6 holds the sheet number and the total sheet count on two short rules on
            ' either side of OF.
            lf_X = gl_MarginLeft + 26
            lf_Y = gl_MarginTop + 360
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X + 756, lf_Y)
            lf_X = gl_MarginLeft + 26
            lf_Y = gl_MarginTop + 363
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X + 756, lf_Y)
            lf_X = gl_MarginLeft + 26
            lf_Y = gl_MarginTop + 332
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X, lf_Y + 31)
            lf_X = gl_MarginLeft + 121
            lf_Y = gl_MarginTop + 310
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X, lf_Y + 50)
            lf_X = gl_MarginLeft + 237
            lf_Y = gl_MarginTop + 310
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X, lf_Y + 50)
            lf_X = gl_MarginLeft + 335
            lf_Y = gl_MarginTop + 310
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X, lf_Y + 50)
            lf_X = gl_MarginLeft + 481
            lf_Y = gl_MarginTop + 310
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X, lf_Y + 50)

            swapFont(lb_BoldFont, New Font("Arial", 8, FontStyle.Bold))
            lf_X = gl_MarginLeft + 28
            lf_Y = gl_MarginTop + 322
            g.DrawString("2. Due Date", lb_BoldFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 123
            lf_Y = gl_MarginTop + 322
            g.DrawString("3 State ID. No.", lb_BoldFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 239
            lf_Y = gl_MarginTop + 322
            g.DrawString("4. Year/Quarter", lb_BoldFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 337
            lf_Y = gl_MarginTop + 322
            g.DrawString("5. Federal ID. Number", lb_BoldFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 482
            lf_Y = gl_MarginTop + 322
            g.DrawString("6. SHEET NUMBER", lb_BoldFont, BodyBrush, lf_X, lf_Y)

            ' Blanks for the sheet number (+590 to +652) and the total (+706 to +780). The data
            ' block right-aligns the two values to printable left + 640 and + 760.
            lf_X = gl_MarginLeft + 590
            lf_Y = gl_MarginTop + 335
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X + 62, lf_Y)
            lf_X = gl_MarginLeft + 672
            lf_Y = gl_MarginTop + 322
            g.DrawString("OF", lb_BoldFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 706
            lf_Y = gl_MarginTop + 335
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X + 74, lf_Y)

            lf_X = gl_MarginLeft + 25
            lf_Y = gl_MarginTop + 386
            g.DrawLine(PenBlack, lf_X, lf_Y, lf_X + 757, lf_Y)
            lf_X = gl_MarginLeft + 26
            lf_Y = gl_MarginTop + 360
            g.DrawLine(PenBlack, lf_X, lf_Y, lf_X, lf_Y + 27)
            lf_X = gl_MarginLeft + 26
            lf_Y = gl_MarginTop + 363
            ' The column dividers at +26, +237 and +481 and the right edge at +782 all run down to
            ' +888, beside the heavy rule that closes the grid.
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X, lf_Y + 525)
            lf_X = gl_MarginLeft + 237
            lf_Y = gl_MarginTop + 363
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X, lf_Y + 525)
            lf_X = gl_MarginLeft + 481
            lf_Y = gl_MarginTop + 363
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X, lf_Y + 525)
            lf_X = gl_MarginLeft + 782
            lf_Y = gl_MarginTop + 360
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X, lf_Y + 528)
            swapFont(lb_BoldFont, New Font("Arial", 8, FontStyle.Bold))
            lf_X = gl_MarginLeft + 28
            lf_Y = gl_MarginTop + 371
            g.DrawString("7. EMPLOYEE SOC. SEC. NUMBER", lb_BoldFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 239
            lf_Y = gl_MarginTop + 371
            g.DrawString("8. EMPLOYEE TOTAL WAGES (no cents)", lb_BoldFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 486
            lf_Y = gl_MarginTop + 371
            g.DrawString("9. EMPLOYEE NAME", lb_BoldFont, BodyBrush, lf_X, lf_Y)

            swapFont(lb_ItalicFont, New Font("Arial", 9, FontStyle.Bold))
            lf_X = gl_MarginLeft + 607
            lf_Y = gl_MarginTop + 371
            g.DrawString("(first initial, last name)", lb_ItalicFont, BodyBrush, lf_X, lf_Y)

            ' Twenty rules, i = 0 to 19, every 25.1 from +411. The last is at 411 + 19 × 25.1 =
            ' 887.9, next to the heavy rule at +886.
            For li_i = 0 To 19
                lf_X = gl_MarginLeft + 26
                lf_Y = gl_MarginTop + 411 + CSng(li_i * 25.1)
                g.DrawLine(BorderPen, lf_X, lf_Y, lf_X + 756, lf_Y)
            Next

            lf_X = gl_MarginLeft + 26
            lf_Y = gl_MarginTop + 886
            g.DrawLine(PenBlack, lf_X, lf_Y, lf_X + 756, lf_Y)
            ' Box 10 page-total cell from +590 to +782 below the grid, closed by a double rule at
            ' +925 and +928.
            lf_X = gl_MarginLeft + 590
            lf_Y = gl_MarginTop + 889
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X, lf_Y + 39)
            lf_X = gl_MarginLeft + 782
            lf_Y = gl_MarginTop + 889
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X, lf_Y + 39)
            lf_X = gl_MarginLeft + 590
            lf_Y = gl_MarginTop + 925
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X + 192, lf_Y)
            lf_X = gl_MarginLeft + 590
            lf_Y = gl_MarginTop + 928
            g.DrawLine(BorderPen, lf_X, lf_Y, lf_X + 192, lf_Y)

            swapFont(lb_ItalicFont, New Font("Arial", 9, FontStyle.Bold))
            lf_X = gl_MarginLeft + 486
            lf_Y = gl_MarginTop + 888
            g.DrawString("10. Total this", lb_ItalicFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 484
            lf_Y = gl_MarginTop + 904
            g.DrawString("page", lb_ItalicFont, BodyBrush, lf_X, lf_Y)

            ' Note and form identifiers below the total. Each font replaces the previous one
            ' through swapFont.
            swapFont(lb_ItalicFont, New Font("Arial", 8.5, FontStyle.Regular))
            lf_X = gl_MarginLeft + 26
            lf_Y = gl_MarginTop + 930
            g.DrawString("NOTE: The total of this page and each additional continuation sheet must included in the", lb_ItalicFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 26
            lf_Y = gl_MarginTop + 949
            g.DrawString("sum total on Line 11 of the Employer's Quarterly Wage Report.", lb_ItalicFont, BodyBrush, lf_X, lf_Y)

            swapFont(lb_ItalicFont, New Font("Arial", 8, FontStyle.Bold))
            lf_X = gl_MarginLeft + 26
            lf_Y = gl_MarginTop + 980
            g.DrawString("LDOL-ES 61/WEB", lb_ItalicFont, BodyBrush, lf_X, lf_Y)
            lf_X = gl_MarginLeft + 26
            lf_Y = gl_MarginTop + 999
            g.DrawString("REV. 12/08", lb_ItalicFont, BodyBrush, lf_X, lf_Y)
        End If

        ' Data block. Both copy flags are True after construction, so it runs whenever the
        ' hidden-field check passes. The flags are tested in the opposite order from printPage1,
        ' which makes no difference.
        If prArgs.IsDisplayed Or gb_PrintPrintCopy Or gb_PrintClientCopy Then

            ' Name, DBA and address follow the same layout rule as in printPage1, starting at
            ' printable top + 245.
            lf_X = gl_PrintableLeft + 30
            lf_Y = gl_PrintableTop + 245
            ls_Value = prArgs.RpXML.SelectSingleNode("//Company/Name").InnerText
            ls_Value = headFit(ls_Value.ToUpper, 290, gf_Font)
            g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)

            lo_Address = New cPrAddress(prArgs.RpXML.SelectSingleNode("//Company"))
            '''''''''''''''''''''''''' DBA '''''''''''''''''''''''''''''
            ls_Value = prArgs.RpXML.SelectSingleNode("//Company/DoingBusinessAs").InnerText.ToUpper
            ' An empty DBA puts the address one line under the name, using Lines. Otherwise the
            ' DBA takes that line and Lines2 starts two lines down.
            If ls_Value.Length > 0 Then
                ls_Value = "DBA: " & ls_Value
                ls_Value = headFit(ls_Value.ToUpper, 290, gf_Font)
                lf_X = gl_PrintableLeft + 30
                lf_Y = gl_PrintableTop + 245 + gl_LineHeight
                g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)

                For li_i = 0 To lo_Address.Lines2.GetUpperBound(0)
                    ls_Value = headFit(lo_Address.Lines2(li_i).ToUpper, 290, gf_Font)
                    lf_X = gl_PrintableLeft + 30
                    lf_Y = gl_PrintableTop + 245 + (gl_LineHeight * (li_i + 1) + gl_LineHeight)
                    g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)
                Next
            Else
                For li_i = 0 To lo_Address.Lines.GetUpperBound(0)
                    ls_Value = headFit(lo_Address.Lines(li_i).ToUpper, 290, gf_Font)
                    lf_X = gl_PrintableLeft + 30
                    lf_Y = gl_PrintableTop + 245 + (gl_LineHeight * (li_i + 1))
                    g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)
                Next
            End If

            ' The due date is parsed with CDate in the current culture and formatted with
            ' gs_DateFormat. Only one copy is drawn on this sheet.
            ldt_Value = CDate(prArgs.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText)
            ls_Value = Format(ldt_Value, gs_DateFormat)
            lf_X = gl_PrintableLeft + 30
            lf_Y = gl_PrintableTop + 342
            g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)

            ls_Value = prArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
            lf_X = gl_PrintableLeft + 136
            lf_Y = gl_PrintableTop + 342
            g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)

            ' No rate is printed on continuation sheets: box 4 holds Year/Quarter, box 5 the FEIN,
            ' and box 6 the sheet numbering.
            ls_Value = prArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
            ls_Value = ls_Value & "/" & prArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
            lf_X = gl_PrintableLeft + 254
            lf_Y = gl_PrintableTop + 342
            g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)

            ls_Value = prArgs.RpXML.SelectSingleNode("//Company/FEIN").InnerText
            lf_X = gl_PrintableLeft + 352
            lf_Y = gl_PrintableTop + 342
            g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)

            ' The sheet number is prArgs.Page itself, right-aligned to +640, and the total is
            ' LastPage as stored, right-aligned to +760. Page 2 with LastPage 4 reads 2 OF 4,
            ' consistent with page 1 reporting 3 continuation sheets.
            ls_Value = CStr(prArgs.Page)
            lf_X = gl_PrintableLeft + 640 - g.MeasureString(ls_Value, gf_Font).Width
            lf_Y = gl_PrintableTop + 318
            g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)

            ls_Value = prArgs.RpXML.SelectSingleNode("//WageList/LastPage").InnerText
            lf_X = gl_PrintableLeft + 760 - g.MeasureString(ls_Value, gf_Font).Width
            lf_Y = gl_PrintableTop + 318
            g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)


            ' Reset the row counter before the loop, since li_i last served the address loop.
            li_i = 0
            ' The relative XPath selects only the Employee children of this page node; the loop
            ' variable holds one employee per iteration.
            For Each lxn_WagesList In u_Page.SelectNodes("Employee")

                ' Rows start at printable top + 393 and step 25.1, so i = 19 lands at 393 + 476.9
                ' = 869.9.
                lf_Y = gl_PrintableTop + 393 + CSng(li_i * 25.1)

                ls_Value = lxn_WagesList.SelectSingleNode("SSAN").InnerText
                lf_X = gl_PrintableLeft + 80
                g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)

                ls_Value = lxn_WagesList.SelectSingleNode("UIWages").InnerText
                lf_X = gl_PrintableLeft + 450 - g.MeasureString(ls_Value, gf_Font).Width
                g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)

                ' Same initial-only rule as on the first page: an empty first name prints no
                ' initial.
                ls_Value = lxn_WagesList.SelectSingleNode("FirstName").InnerText.ToUpper
                If ls_Value.Length > 0 Then
                    ls_Value = ls_Value.Substring(0, 1)
                    lf_X = gl_PrintableLeft + 510
                    g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)
                End If
                ls_Value = lxn_WagesList.SelectSingleNode("LastName").InnerText
                lf_X = gl_PrintableLeft + 530
                g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)

                li_i += 1
            Next

            ' This page's own UIWages total, right-aligned to +770 at +900 in the box 10 cell.
            ' ToUpper leaves digits unchanged.
            ls_Value = u_Page.SelectSingleNode("UIWages").InnerText.ToUpper
            lf_X = gl_PrintableLeft + 770 - g.MeasureString(ls_Value, gf_Font).Width
            lf_Y = gl_PrintableTop + 900
            g.DrawString(ls_Value, gf_Font, BodyBrush, lf_X, lf_Y)


        End If

        ' Releases fonts and pens as at the end of printPage1. The shifted margin fields are left
        ' as they are.
        swapFont(lb_BoldFont, Nothing)
        swapFont(lb_ItalicFont, Nothing)
        PenBlack.Dispose()
        PenDash.Dispose()

        g = Nothing
    End Sub

    ''' <summary>
    ''' Disposes the font held in au_Font, if any, and stores au_NewFont in its place.
    ''' </summary>
    Private Sub swapFont(ByRef au_Font As Font, ByVal au_NewFont As Font)
        ' Because au_Font is ByRef, the caller's local is replaced; passing Nothing as au_NewFont
        ' just disposes and clears it. Ownership of au_NewFont passes to that local, so callers
        ' create the font inline and never dispose it themselves.
        If au_Font IsNot Nothing Then au_Font.Dispose()
        au_Font = au_NewFont
    End Sub


End Class
