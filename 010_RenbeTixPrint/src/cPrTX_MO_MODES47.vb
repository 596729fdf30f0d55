' Renders one page of a quarterly contribution and wage report onto Pr.Graphics, reading every
' value from the XML in Pr.RpXML. The constructor turns Pr.OutputType into layer flags once. Print
' then finds the Page element numbered Pr.Page and hands control to PrintPrimary or
' PrintContinuation according to its PageType. Each page method first moves the inherited LMargin,
' TMargin, LPos and TPos by its own fixed amounts. It then returns early after Header and
' NoPermission when Permission is False; otherwise it draws the form, company and data layers in
' that order, each under its flag or Pr.IsDisplayed. PrintPrimary2002 and PrintContinuation1999
' are never called from Print and draw the same XML with older coordinates.
Imports Neodynamic.WinControls.BarcodeProfessional
Imports System.Math
Imports System.Xml
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports System.Windows
Imports System.Windows.Forms

''' <summary>
''' Draws one page of the quarterly contribution and wage report: the main page or a continuation
''' sheet, plus older layouts of each. Every page method draws up to three layers: the blank form,
''' the company block and the report data. Each layer has its own flag, so the layers can be printed
''' separately or together.
''' </summary>
Public Class cPrTX_MO_MODES47
    Inherits cPrBase

    ''' <summary>
    ''' Set only by the constructor from Pr.OutputType. The first three each gate one drawing layer,
    ''' and bEmployerCopy swaps the audit block for the employer copy block.
    ''' </summary>
    Private bPrintForm As Boolean
    ''' <summary>
    ''' Gates the company layer in all four page methods. On the continuation sheets that layer is
    ''' only the name, the account number and the quarter/year in the header, while on the main
    ''' pages it also fills the dates and most of the amount column.
    ''' </summary>
    Private bPrintCompany As Boolean
    ''' <summary>
    ''' Gates the data layer. On the main pages it carries the change-of-business marks, items 4 to
    ''' 7 and 13, the monthly counts, the signatory and preparer lines, the employee rows and the
    ''' page total. On the continuation sheets it carries only the rows, the page number, the page
    ''' count and the page total.
    ''' </summary>
    Private bPrintData As Boolean
    ''' <summary>
    ''' Read only by PrintPrimary, which then calls PrintEmployerCopy where it would otherwise draw
    ''' the audit block. PrintPrimary2002 and both continuation sheets never look at it.
    ''' </summary>
    Private bEmployerCopy As Boolean
    ''' <summary>
    ''' In a .NET custom date format, "/" means the current culture's date separator, not a literal
    ''' slash. On a machine whose separator is "." or "-", the dates print with that character
    ''' instead. The field order MM, dd, yyyy stays the same either way.
    ''' </summary>
    Private sDateFormat As String = "MM/dd/yyyy"

    ' Initialize 

    Public Sub New(ByVal au_PrArgs As cPrBase.PrArgsType)
        ' Every method here reads Pr.OutputType, Pr.Graphics, Pr.RpXML or Pr.Page through the
        ' inherited Pr, so this assignment comes before the Select below, which reads
        ' Pr.OutputType.
        MyBase.Pr = au_PrArgs
        Prepare()
        ' Each output type picks which of the three layers are drawn (form, company block, report
        ' data). It also picks whether the employer copy block replaces the audit block. Combined
        ' and Audit draw everything, Primary leaves out the form, and Secondary draws only the
        ' data. An OutputType not listed here leaves all four flags False, so nothing is drawn
        ' unless Pr.IsDisplayed is True.
        Select Case Pr.OutputType
            Case OutputTypes.Combined
                bPrintForm = True
                bPrintCompany = True
                bPrintData = True
                bEmployerCopy = False
            Case OutputTypes.Primary
                bPrintForm = False
                bPrintCompany = True
                bPrintData = True
                bEmployerCopy = False
            Case OutputTypes.Secondary
                bPrintForm = False
                bPrintCompany = False
                bPrintData = True
                bEmployerCopy = False
            Case OutputTypes.Audit
                bPrintForm = True
                bPrintCompany = True
                bPrintData = True
                bEmployerCopy = True
        End Select
    End Sub

    ' Print the form

    Public Sub Print()

        ' Prints the page whose number is Pr.Page. That page's PageType decides between the main
        ' page and a continuation sheet.
        Dim xnPage As XmlNode
        ' The page number goes into the XPath unquoted, so Number is compared as a number. If no
        ' Page element carries the current page number, xnPage is Nothing and the next line throws
        ' NullReferenceException.
        xnPage = Pr.RpXML.SelectSingleNode("//Page[@Number=" & Pr.Page & "]")

        ' Only a PageType of "Primary" prints the main page. Any other text, including an empty
        ' element, prints a continuation sheet.
        Select Case xnPage.SelectSingleNode("PageType").InnerText
            Case "Primary"
                PrintPrimary()
            Case Else
                PrintContinuation(xnPage)
        End Select

    End Sub

    ''' <summary>
    ''' Draws the main page. Every element read here must exist in Pr.RpXML. SelectSingleNode
    ''' returns Nothing for a missing path, and reading InnerText from Nothing throws
    ''' NullReferenceException. The employees and the page total always come from Page 1.
    ''' </summary>
    Private Sub PrintPrimary()
        Dim sString As String
        Dim dtmDate As Date
        Dim xnEmployee As XmlNode
        Dim xnlEmployees As XmlNodeList

        Dim brFill As SolidBrush
        Dim brShadeColor As Color
        Dim lfFont As Font
        Dim lfField As Font
        Dim prLine As Pen
        Dim prBox As Pen
        Dim prHigh As Pen
        Dim xPos, yPos As Single

        ' These shifts change the inherited fields themselves, not local copies. The same amounts
        ' go to LMargin/TMargin and to LPos/TPos, so the blank form and the filled-in values move together and
        ' stay aligned. Every coordinate below assumes the shifts have already been applied.
        MyBase.LMargin -= 14
        MyBase.TMargin -= 30
        ' Nothing restores these four fields when the method ends. A second call on the same
        ' instance would therefore start from coordinates already shifted once, drawing 14 further
        ' left and 30 higher than the first.
        MyBase.LPos -= 14
        MyBase.TPos -= 30

        ' Shading maps to a gray level: 100 gives 235, 90 gives 245 and 110 gives 225. Anything
        ' under 80 would pass 255 and is held at 255, which is white. Low Shading values therefore
        ' print no visible shade.
        Dim nShadeColor As Integer = 235 + (100 - Pr.Shading)
        If nShadeColor > 255 Then nShadeColor = 255 : If nShadeColor < 0 Then nShadeColor = 0
        brShadeColor = Color.FromArgb(255, nShadeColor, nShadeColor, nShadeColor)
        ' prLine, 3 wide, draws the heavy frames and rules on the left and the audit heading rule.
        ' prBox, 4 wide, draws only the audit block frame. prHigh, dotted, draws only the three
        ' change-of-business cells. Every other line uses the inherited BorderPen.
        prLine = New Pen(Color.Black)
        prLine.Width = 3
        prBox = New Pen(Color.Black)
        prBox.Width = 4
        ' brFill paints the shaded strip behind the "MUST HAVE AMOUNT" heading, the block behind
        ' the labels of items 4 to 6, and the staple strip beside the employee table.
        brFill = New SolidBrush(brShadeColor)
        prHigh = New Pen(Color.Black)
        prHigh.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
        ' An 8-point font of the same family and style as BodyFont, used for the dates, signatory and
        ' preparer lines.
        lfField = New Font(MyBase.BodyFont.Name, 8, MyBase.BodyFont.Style)

        With Pr.Graphics

            ' When Permission is False, the method stops here after the Header and NoPermission calls. The offset shifts
            ' above are already in effect, and no layer of the page is drawn.
            If MyBase.Permission = False Then
                ' Header's return value becomes the y position handed to NoPermission, and x is
                ' the already shifted LPos, so the notice moves by the same 14 and 30 as a full
                ' page would.
                yPos = MyBase.Header("", "", "None")
                xPos = MyBase.LPos
                MyBase.NoPermission(xPos, yPos)
                ' The closing Dispose calls at the end of the method are skipped by this Return,
                ' so the five objects created above are released here instead.
                prLine.Dispose()
                prBox.Dispose()
                prHigh.Dispose()
                brFill.Dispose()
                lfField.Dispose()
                Return
            End If

            ' Begin print of form

            If Pr.IsDisplayed Or bPrintForm Then

                ' This block runs when bPrintForm is set or whenever Pr.IsDisplayed is True.
                ' On-screen display therefore always shows the blank form, whatever the output
                ' type. The company and data blocks below use the same test.
                lfFont = New Font("Times New Roman", 21.2, FontStyle.Bold)
                xPos = MyBase.LMargin + 136
                yPos = MyBase.TMargin + 42
                .DrawString("MISSOURI", lfFont, MyBase.BodyBrush, xPos, yPos)
                lfFont.Dispose()
                lfFont = New Font("Arial", 9, FontStyle.Regular)
                xPos = MyBase.LMargin + 100
                yPos = MyBase.TMargin + 79
                .DrawString("DIVISION OF EMPLOYMENT SECURITY", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 65
                yPos = MyBase.TMargin + 95
                .DrawString("QUARTERLY CONTRIBUTION AND WAGE REPORT", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 33
                yPos = MyBase.TMargin + 126
                ' A 348 by 62 frame from TMargin+126 to 188 that encloses the three filing-notice
                ' lines at 135, 150 and 164.
                .DrawRectangle(prLine, xPos, yPos, 348, 62)
                lfFont.Dispose()
                lfFont = New Font("Arial", 8, FontStyle.Regular)
                xPos = MyBase.LMargin + 94
                yPos = MyBase.TMargin + 135
                .DrawString("YOU MAY FILE THIS REPORT BEGINNING", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 84
                yPos = MyBase.TMargin + 150
                .DrawString("ON THE SECOND BUSINESS DAY AFTER THE", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 92
                yPos = MyBase.TMargin + 164
                .DrawString("QUARTER ENDS AT:", lfFont, MyBase.BodyBrush, xPos, yPos)
                lfFont.Dispose()
                lfFont = New Font("Arial", 8, FontStyle.Regular)
                xPos = MyBase.LMargin + 204
                yPos = MyBase.TMargin + 164
                .DrawString("www.ustar.dolir.mo.gov", lfFont, MyBase.BodyBrush, xPos, yPos)

                lfFont.Dispose()
                lfFont = New Font("Arial", 6.1, FontStyle.Regular)
                xPos = MyBase.LMargin + 45
                yPos = MyBase.TMargin + 192
                .DrawString("1. EMPLOYER NAME AND ADDRESS", lfFont, MyBase.BodyBrush, xPos, yPos)

                lfFont.Dispose()
                lfFont = New Font("Arial", 6.1, FontStyle.Regular)
                xPos = MyBase.LMargin + 63
                yPos = MyBase.TMargin + 342
                .DrawString("15. FEDERAL ID NUMBER", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 167
                yPos = MyBase.TMargin + 352
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 214, yPos)
                xPos = MyBase.LMargin + 33
                yPos = MyBase.TMargin + 356
                ' A 348 by 226 frame from 356 to 582 holding three parts: the remittance text, the
                ' due and penalty lines, and the change-of-business checkboxes. The 3-wide rules
                ' at 445 and 501 drawn below separate them.
                .DrawRectangle(prLine, xPos, yPos, 348, 226)
                xPos = MyBase.LMargin + 87
                yPos = MyBase.TMargin + 357
                lfFont.Dispose()
                lfFont = New Font("Arial", 8, FontStyle.Bold)
                .DrawString("RETURN THIS PAGE WITH REMITTANCE TO:", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 102
                yPos = MyBase.TMargin + 372
                .DrawString("DIVISION OF EMPLOYMENT SECURITY", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 174
                yPos = MyBase.TMargin + 387
                .DrawString("PO BOX 888", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 116
                yPos = MyBase.TMargin + 402
                .DrawString("JEFFERSON CITY MO 65102-0888", lfFont, MyBase.BodyBrush, xPos, yPos)

                lfFont.Dispose()
                lfFont = New Font("Arial", 6.9, FontStyle.Bold)
                xPos = MyBase.LMargin + 46
                yPos = MyBase.TMargin + 423
                .DrawString("(MAKE CHECK PAYABLE TO DIVISION OF EMPLOYMENT SECURITY)", lfFont, MyBase.BodyBrush, xPos, yPos)

                lfFont.Dispose()
                lfFont = New Font("Arial", 6.9, FontStyle.Regular)
                xPos = MyBase.LMargin + 34
                yPos = MyBase.TMargin + 451
                .DrawString("THIS REPORT IS DUE BY", lfFont, MyBase.BodyBrush, xPos, yPos)
                lfFont.Dispose()
                lfFont = New Font("Arial", 6, FontStyle.Regular)
                xPos = MyBase.LMargin + 34
                yPos = MyBase.TMargin + 471
                .DrawString("GREATER OF 10% OR $100 PENALTY AFTER", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 34
                yPos = MyBase.TMargin + 488
                .DrawString("GREATER OF 20% OR $200 PENALTY AFTER", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 33
                yPos = MyBase.TMargin + 445
                .DrawLine(prLine, xPos, yPos, xPos + 348, yPos)
                ' Three blanks at 460, 481 and 497 on the due and penalty lines. The company layer
                ' prints DateDue, Percent10Date and Percent20Date at TPos 448, 469 and 485, about
                ' 12 above each blank.
                xPos = MyBase.LMargin + 165
                yPos = MyBase.TMargin + 460
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 210, yPos)
                xPos = MyBase.LMargin + 248
                yPos = MyBase.TMargin + 481
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 126, yPos)
                xPos = MyBase.LMargin + 248
                yPos = MyBase.TMargin + 497
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 125, yPos)

                xPos = MyBase.LMargin + 33
                yPos = MyBase.TMargin + 501
                .DrawLine(prLine, xPos, yPos, xPos + 348, yPos)

                lfFont.Dispose()
                lfFont = New Font("Arial", 7.6, FontStyle.Regular)
                xPos = MyBase.LMargin + 61
                yPos = MyBase.TMargin + 504
                ' A doubled quote inside a VB string literal prints one quote mark, so the form
                ' name is quoted across these two lines.
                .DrawString("Place X in applicable box and complete ""Report on Change of", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 53
                yPos = MyBase.TMargin + 519
                .DrawString("Business Operations"" on the reverse side of the instruction sheet.", lfFont, MyBase.BodyBrush, xPos, yPos)
                lfFont.Dispose()
                lfFont = New Font("Arial", 7.9, FontStyle.Regular)
                xPos = MyBase.LMargin + 89
                yPos = MyBase.TMargin + 536
                .DrawString("We have sold our business.", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 89
                yPos = MyBase.TMargin + 552
                .DrawString("We have ceased employment.", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 89
                yPos = MyBase.TMargin + 568
                .DrawString("We have an address change.", lfFont, MyBase.BodyBrush, xPos, yPos)

                ' A 28 by 48 dotted box split at 549 and 565 gives three cells, 15, 16 and 17
                ' units tall. There is one cell beside each of the three change lines at 536, 552
                ' and 568.
                xPos = MyBase.LMargin + 54
                yPos = MyBase.TMargin + 534
                .DrawRectangle(prHigh, xPos, yPos, 28, 48)
                xPos = MyBase.LMargin + 54
                yPos = MyBase.TMargin + 549
                .DrawLine(prHigh, xPos, yPos, xPos + 28, yPos)
                xPos = MyBase.LMargin + 54
                yPos = MyBase.TMargin + 565
                .DrawLine(prHigh, xPos, yPos, xPos + 28, yPos)

                ' Two shaded areas. The first is a 16-tall strip behind the "MUST HAVE AMOUNT"
                ' heading, ending at 728, just left of the block at 731. The second is 193 by 106
                ' behind the labels of items 4 to 6. It ends at the divider at 595 (402 + 193) and
                ' at 264, one unit above the rule at 265.
                xPos = MyBase.LMargin + 402
                yPos = MyBase.TMargin + 142
                .FillRectangle(brFill, xPos, yPos, 326, 16)
                xPos = MyBase.LMargin + 402
                yPos = MyBase.TMargin + 158
                .FillRectangle(brFill, xPos, yPos, 193, 106)

                xPos = MyBase.LMargin + 402
                yPos = MyBase.TMargin + 78
                ' The right-hand frame is 410 by 563, from 402 to 812 across and 78 to 641 down.
                ' Items 2 to 13 and the monthly counts of item 14 all sit inside it.
                .DrawRectangle(MyBase.BorderPen, xPos, yPos, 410, 563)
                ' Each full-width rule closes one item. 110 ends item 2, 142 ends item 3 and 158
                ' ends the shaded heading. Then 189, 235, 265, 310, 340, 386, 445, 483, 549 and
                ' 582 end items 4 to 13 in turn. The amounts in both other layers are placed by y
                ' inside these cells.
                xPos = MyBase.LMargin + 402
                yPos = MyBase.TMargin + 110
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 412, yPos)
                xPos = MyBase.LMargin + 402
                yPos = MyBase.TMargin + 142
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 412, yPos)
                xPos = MyBase.LMargin + 402
                yPos = MyBase.TMargin + 158
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 412, yPos)

                xPos = MyBase.LMargin + 402
                yPos = MyBase.TMargin + 189
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 412, yPos)

                xPos = MyBase.LMargin + 402
                yPos = MyBase.TMargin + 235
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 412, yPos)

                xPos = MyBase.LMargin + 402
                yPos = MyBase.TMargin + 265
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 412, yPos)

                xPos = MyBase.LMargin + 402
                yPos = MyBase.TMargin + 310
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 412, yPos)

                xPos = MyBase.LMargin + 402
                yPos = MyBase.TMargin + 340
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 412, yPos)

                xPos = MyBase.LMargin + 402
                yPos = MyBase.TMargin + 386
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 412, yPos)

                xPos = MyBase.LMargin + 402
                yPos = MyBase.TMargin + 445
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 412, yPos)

                xPos = MyBase.LMargin + 402
                yPos = MyBase.TMargin + 483
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 412, yPos)

                xPos = MyBase.LMargin + 402
                yPos = MyBase.TMargin + 549
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 412, yPos)

                xPos = MyBase.LMargin + 402
                yPos = MyBase.TMargin + 582
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 412, yPos)

                xPos = MyBase.LMargin + 595
                yPos = MyBase.TMargin + 158
                ' This divider separates the item labels from the amount column. It runs from 158
                ' to 582, the bottom rule under item 13.
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos, yPos + 424)

                lfFont.Dispose()
                lfFont = New Font("Arial", 6, FontStyle.Regular)
                xPos = MyBase.LMargin + 403
                yPos = MyBase.TMargin + 79
                .DrawString("2. MISSOURI EMPLOYER ACCOUNT NO.", lfFont, MyBase.BodyBrush, xPos, yPos)

                xPos = MyBase.LMargin + 403
                yPos = MyBase.TMargin + 112
                .DrawString("3. CALENDAR QUARTER", lfFont, MyBase.BodyBrush, xPos, yPos)

                lfFont.Dispose()
                lfFont = New Font("Arial", 9, FontStyle.Bold)
                xPos = MyBase.LMargin + 416
                yPos = MyBase.TMargin + 142
                .DrawString("* MUST HAVE AMOUNT IN 4, 5, & 6 EVEN IF ZERO", lfFont, MyBase.BodyBrush, xPos, yPos)

                lfFont.Dispose()
                lfFont = New Font("Arial", 6, FontStyle.Regular)
                xPos = MyBase.LMargin + 403
                yPos = MyBase.TMargin + 169
                .DrawString("*4. TOTAL WAGES PAID", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 403
                yPos = MyBase.TMargin + 193
                .DrawString("*5. WAGES PAID IN EXCESS", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 418
                yPos = MyBase.TMargin + 208
                .DrawString("OF", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 416
                yPos = MyBase.TMargin + 215
                .DrawString("PER WORKER PER YEAR", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 416
                yPos = MyBase.TMargin + 222
                .DrawString("(See instruction sheet)", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 403
                yPos = MyBase.TMargin + 238
                .DrawString("*6. TAXABLE WAGES", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 418
                yPos = MyBase.TMargin + 250
                .DrawString("Item 4 Minus Item 5", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 403
                yPos = MyBase.TMargin + 267
                .DrawString("7. CONTRIBUTIONS DUE", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 414
                yPos = MyBase.TMargin + 280
                ' The blank after "RATE" at y 297 is filled by the company layer with UI_Rate at
                ' LPos+450, TPos+292.
                .DrawString("Multiply Item 6 by Your", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 414
                yPos = MyBase.TMargin + 297
                .DrawString("RATE", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 403
                yPos = MyBase.TMargin + 314
                .DrawString("8. INTEREST ASSESSMENT DUE", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 411
                yPos = MyBase.TMargin + 326
                .DrawString("TO FEDERAL ADVANCES", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 403
                yPos = MyBase.TMargin + 343
                .DrawString("9. INTEREST CHARGES", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 411
                yPos = MyBase.TMargin + 356
                .DrawString("PER MONTH", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 403
                yPos = MyBase.TMargin + 374
                .DrawString("If Paid After", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 403
                yPos = MyBase.TMargin + 389
                .DrawString("10. LATE REPORT PENALTY", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 416
                yPos = MyBase.TMargin + 402
                .DrawString("CHARGES", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 413
                yPos = MyBase.TMargin + 419
                .DrawString("(See middle block", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 413
                yPos = MyBase.TMargin + 430
                .DrawString("to the left)", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 403
                yPos = MyBase.TMargin + 452
                .DrawString("11. OUTSTANDING AMOUNTS AS", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 417
                yPos = MyBase.TMargin + 469
                .DrawString("OF", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 403
                yPos = MyBase.TMargin + 491
                .DrawString("12. AUTOMATION SURCHARGE", lfFont, MyBase.BodyBrush, xPos, yPos)

                xPos = MyBase.LMargin + 403
                yPos = MyBase.TMargin + 560
                .DrawString("13. TOTAL PAYMENT", lfFont, MyBase.BodyBrush, xPos, yPos)

                xPos = MyBase.LMargin + 403
                yPos = MyBase.TMargin + 586
                .DrawString("14 FOR EACH MONTH, ENTER THE NUMBER OF COVERED WORKERS WHO WORKED OR", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 403
                yPos = MyBase.TMargin + 599
                .DrawString("RECEIVED PAY FOR THE PERIOD WHICH INCLUDES THE 12TH OF THE MONTH", lfFont, MyBase.BodyBrush, xPos, yPos)

                lfFont.Dispose()
                lfFont = New Font("Arial", 7.5, FontStyle.Regular)
                ' The three month labels each have an underline: 468 to 523, 595 to 665 and 730 to
                ' 792. The data layer right-aligns Month1, Month2 and Month3 to 510, 650 and 780,
                ' so each count ends inside its own underline span.
                xPos = MyBase.LMargin + 450
                yPos = MyBase.TMargin + 624
                .DrawString("1st", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 468
                yPos = MyBase.TMargin + 633
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 55, yPos)

                xPos = MyBase.LMargin + 572
                yPos = MyBase.TMargin + 624
                .DrawString("2nd", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 595
                yPos = MyBase.TMargin + 633
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 70, yPos)

                xPos = MyBase.LMargin + 708
                yPos = MyBase.TMargin + 624
                .DrawString("3rd", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 730
                yPos = MyBase.TMargin + 633
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 62, yPos)

                ' The employer copy block and the audit block take the same 82 by 505 area at
                ' LMargin+731, TMargin+77, so only one of them is drawn. bEmployerCopy is True only for the
                ' Audit output type.
                If bEmployerCopy = True Then
                    ' PrintEmployerCopy draws on the same Pr.Graphics from the shifted LMargin and
                    ' TMargin. It creates and disposes its own font and pens, so lfFont here is
                    ' left untouched for the Dispose that follows the If.
                    PrintEmployerCopy()
                Else

                    xPos = MyBase.LMargin + 731
                    yPos = MyBase.TMargin + 77
                    ' The audit frame runs from 731 to 813 and 77 to 582 with the 4-wide prBox.
                    ' The 3-wide rule at 110 closes its heading, level with the item 2 rule.
                    .DrawRectangle(prBox, xPos, yPos, 82, 505)

                    xPos = MyBase.LMargin + 731
                    yPos = MyBase.TMargin + 110
                    .DrawLine(prLine, xPos, yPos, xPos + 82, yPos)

                    lfFont.Dispose()
                    lfFont = New Font("Arial", 6, FontStyle.Bold)
                    xPos = MyBase.LMargin + 742
                    yPos = MyBase.TMargin + 82
                    .DrawString("AUDIT BLOCK", lfFont, MyBase.BodyBrush, xPos, yPos)
                    xPos = MyBase.LMargin + 742
                    yPos = MyBase.TMargin + 95
                    .DrawString("(DO NOT USE)", lfFont, MyBase.BodyBrush, xPos, yPos)

                    lfFont.Dispose()
                    lfFont = New Font("Arial", 5.7, FontStyle.Regular)
                    ' The block's labels (Date, Paid, Due and those below the rule at 286) are
                    ' headings only. No value from the company or data layers lands in 731 to 813
                    ' above 582, because every amount ends at LPos+720.
                    xPos = MyBase.LMargin + 733
                    yPos = MyBase.TMargin + 115
                    .DrawString("Date", lfFont, MyBase.BodyBrush, xPos, yPos)
                    yPos = MyBase.TMargin + 126
                    .DrawString("Paid", lfFont, MyBase.BodyBrush, xPos, yPos)
                    yPos = MyBase.TMargin + 268
                    .DrawString("Due", lfFont, MyBase.BodyBrush, xPos, yPos)
                    xPos = MyBase.LMargin + 731
                    yPos = MyBase.TMargin + 286
                    .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 82, yPos)

                    xPos = MyBase.LMargin + 733
                    yPos = MyBase.TMargin + 295
                    .DrawString("Pd", lfFont, MyBase.BodyBrush, xPos, yPos)
                    yPos = MyBase.TMargin + 312
                    .DrawString("Over", lfFont, MyBase.BodyBrush, xPos, yPos)
                    yPos = MyBase.TMargin + 327
                    .DrawString("Under", lfFont, MyBase.BodyBrush, xPos, yPos)
                    yPos = MyBase.TMargin + 343
                    .DrawString("Adj/Cr.", lfFont, MyBase.BodyBrush, xPos, yPos)
                    yPos = MyBase.TMargin + 357
                    .DrawString("Applied", lfFont, MyBase.BodyBrush, xPos, yPos)

                End If

                lfFont.Dispose()
                lfFont = New Font("Arial", 5.7, FontStyle.Regular)
                xPos = MyBase.LMargin + 55
                yPos = MyBase.TMargin + 586
                .DrawString("Please Print", lfFont, MyBase.BodyBrush, xPos, yPos)

                xPos = MyBase.LMargin + 243
                yPos = MyBase.TMargin + 648
                .DrawString("PHONE", lfFont, MyBase.BodyBrush, xPos, yPos)

                lfFont.Dispose()
                lfFont = New Font("Arial", 5.4, FontStyle.Regular)
                ' NAME, TITLE and SS NO sit at 607, 629 and 650, with underlines at 619, 640 and
                ' 661. The data layer prints Signatory Name, Title and SSAN at LPos+110, TPos 604,
                ' 625 and 646, each about 15 above its line.
                xPos = MyBase.LMargin + 55
                yPos = MyBase.TMargin + 607
                .DrawString("NAME", lfFont, MyBase.BodyBrush, xPos, yPos)

                xPos = MyBase.LMargin + 55
                yPos = MyBase.TMargin + 629
                .DrawString("TITLE", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 55
                yPos = MyBase.TMargin + 650
                .DrawString("SS NO", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 98
                yPos = MyBase.TMargin + 619
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 284, yPos)
                xPos = MyBase.LMargin + 93
                yPos = MyBase.TMargin + 640
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 286, yPos)
                xPos = MyBase.LMargin + 96
                yPos = MyBase.TMargin + 661
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 132, yPos)
                ' The PHONE underline runs 278 to 381 at 661. Signatory Telephone prints at
                ' LPos+280, TPos+646 above it, beside the SS NO value.
                xPos = MyBase.LMargin + 278
                yPos = MyBase.TMargin + 661
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 103, yPos)

                lfFont.Dispose()
                lfFont = New Font("Arial", 6, FontStyle.Regular)
                xPos = MyBase.LMargin + 121
                yPos = MyBase.TMargin + 671
                .DrawString("I certify that the information contained in this report,", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 112
                yPos = MyBase.TMargin + 684
                .DrawString("including name and address in Item 1 is true and correct.", lfFont, MyBase.BodyBrush, xPos, yPos)


                lfFont.Dispose()
                lfFont = New Font("Arial", 5.9, FontStyle.Regular)
                xPos = MyBase.LMargin + 403
                yPos = MyBase.TMargin + 649
                .DrawString("NAME AND ADDRESS OF PREPARER IF OTHER THAN TAXPAYER (PRINT)", lfFont, MyBase.BodyBrush, xPos, yPos)

                xPos = MyBase.LMargin + 403
                yPos = MyBase.TMargin + 671
                .DrawString("NAME", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 693
                yPos = MyBase.TMargin + 671
                .DrawString("PHONE", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 403
                yPos = MyBase.TMargin + 693
                .DrawString("ADDRESS", lfFont, MyBase.BodyBrush, xPos, yPos)

                xPos = MyBase.LMargin + 468
                yPos = MyBase.TMargin + 682
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 205, yPos)

                xPos = MyBase.LMargin + 731
                yPos = MyBase.TMargin + 682
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 81, yPos)

                xPos = MyBase.LMargin + 468
                yPos = MyBase.TMargin + 704
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 344, yPos)


                ' The staple strip runs from 597 to 1019, the same bottom as the employee table.
                ' It is 21 wide, so it fills the gap between LMargin+34 and the table's left edge at
                ' LMargin+55.
                xPos = MyBase.LMargin + 34
                yPos = MyBase.TMargin + 597
                .FillRectangle(brFill, xPos, yPos, 21, 422)

                xPos = MyBase.LMargin + 34
                yPos = MyBase.TMargin + 597
                .DrawRectangle(MyBase.BorderPen, xPos, yPos, 21, 422)

                ' The 15 letters are drawn one under another in three runs with gaps between them.
                ' Indices 0-5 start at 630, 6-10 at 778 and 11-14 at 904, each letter 21 below the
                ' last. The loop bounds are tied to this exact string. A shorter text makes
                ' Substring throw ArgumentOutOfRangeException, and a longer one leaves its extra
                ' letters undrawn.
                sString = "STAPLECHECKHERE"
                lfFont.Dispose()
                lfFont = New Font("Times New Roman", 12, FontStyle.Bold)
                xPos = MyBase.LMargin + 36

                For nPos As Integer = 0 To 5
                    yPos = MyBase.TMargin + 630 + (nPos * 21)
                    .DrawString(sString.Substring(nPos, 1), lfFont, MyBase.BodyBrush, xPos, yPos)
                Next nPos

                ' The second run restarts at 778 instead of continuing the 21 step. A continuous
                ' step would put index 6 at 630 + 6*21 = 756, so the gap before "CHECK" is 22
                ' units.
                For nPos As Integer = 6 To 10
                    yPos = MyBase.TMargin + 778 + ((nPos - 6) * 21)
                    .DrawString(sString.Substring(nPos, 1), lfFont, MyBase.BodyBrush, xPos, yPos)
                Next nPos

                ' Index 10 ends the second run at 778 + 4*21 = 862. A continuous step would put
                ' index 11 at 883, so starting at 904 leaves a 21-unit gap. Index 14 lands at 904
                ' + 3*21 = 967, well above the strip bottom at 1019.
                For nPos As Integer = 11 To 14
                    yPos = MyBase.TMargin + 904 + ((nPos - 11) * 21)
                    .DrawString(sString.Substring(nPos, 1), lfFont, MyBase.BodyBrush, xPos, yPos)
                Next nPos

                ' draw table block
                xPos = MyBase.LMargin + 55
                yPos = MyBase.TMargin + 712
                .DrawRectangle(MyBase.BorderPen, xPos, yPos, 757, 307)

                ' Nine rules at 729 + n*32.3 for n = 0 to 8, the last at 987.4. With the box
                ' bottom at 1019 (712 + 307), that gives nine employee rows, the last one 31.6
                ' tall. The employee loop must use the same 32.3 step. Otherwise text drifts off
                ' its row by the difference times the row index; a 0.2 gap is already 1.6 units
                ' off by row 8.
                For nPos As Integer = 0 To 8
                    xPos = MyBase.LMargin + 55
                    ' nPos * 32.3 is a Double and is narrowed to Single when stored in yPos. That
                    ' is the same precision the employee loop gets from CSng, so rules and rows
                    ' use matching values.
                    yPos = MyBase.TMargin + 729 + (nPos * 32.3)
                    .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 757, yPos)
                Next nPos

                ' The page-total row under the table spans 1019 to 1052, from the left edge at 55
                ' to the bottom rule ending at 730. Only the dividers at 279, 595 and 730 are 340
                ' tall and reach 1052. They split the row into the page cells, the "TOTAL THIS
                ' PAGE" label and the amount cell.
                xPos = MyBase.LMargin + 55
                yPos = MyBase.TMargin + 1052
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 675, yPos)

                xPos = MyBase.LMargin + 55
                yPos = MyBase.TMargin + 1019
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos, yPos + 33)

                ' Column edges: SSN parts at 55-126, 126-168 and 168-250; first initial 250-279;
                ' middle initial 279-307; last name 307-595; wages 595-730; probationary 730-812.
                ' The employee loop places its values by matching offsets from LPos (80, 138, 190,
                ' 259, 287, 320, right edge 720). A column moved here needs its data offset moved
                ' too.
                xPos = MyBase.LMargin + 126
                ' The two SSN dividers start at 729, below the heading strip, so a single "16.
                ' Social Security Number" heading spans all three SSN parts. The other dividers
                ' start at 712 and cut through the heading strip.
                yPos = MyBase.TMargin + 729
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos, yPos + 290)
                xPos = MyBase.LMargin + 168
                yPos = MyBase.TMargin + 729
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos, yPos + 290)
                xPos = MyBase.LMargin + 250
                yPos = MyBase.TMargin + 712
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos, yPos + 307)
                xPos = MyBase.LMargin + 279
                yPos = MyBase.TMargin + 712
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos, yPos + 340)
                xPos = MyBase.LMargin + 307
                yPos = MyBase.TMargin + 712
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos, yPos + 307)
                xPos = MyBase.LMargin + 595
                yPos = MyBase.TMargin + 712
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos, yPos + 340)
                xPos = MyBase.LMargin + 730
                yPos = MyBase.TMargin + 712
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos, yPos + 340)

                lfFont.Dispose()
                lfFont = New Font("Arial", 5, FontStyle.Regular)
                xPos = MyBase.LMargin + 109
                yPos = MyBase.TMargin + 716
                .DrawString("16. Social Security Number", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 255
                yPos = MyBase.TMargin + 712
                .DrawString("First", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 253
                yPos = MyBase.TMargin + 719
                .DrawString("Initial", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 280
                yPos = MyBase.TMargin + 712
                .DrawString("Middle", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 282
                yPos = MyBase.TMargin + 719
                .DrawString("Initial", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 402
                yPos = MyBase.TMargin + 716
                .DrawString("17. Worker Name (Last Name)", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 608
                yPos = MyBase.TMargin + 716
                .DrawString("18. Total Wages Paid This Quarter", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 744
                yPos = MyBase.TMargin + 716
                .DrawString("19. Probationary", lfFont, MyBase.BodyBrush, xPos, yPos)

                lfFont.Dispose()
                lfFont = New Font("Arial", 6.7, FontStyle.Regular)
                xPos = MyBase.LMargin + 55
                yPos = MyBase.TMargin + 1030
                ' The page number on this page is the literal "1" drawn in the form layer. The
                ' Primary and Secondary output types leave the form layer off, so unless
                ' Pr.IsDisplayed is True they print no page number here, only the page count.
                .DrawString("20. PAGE", lfFont, MyBase.BodyBrush, xPos, yPos)
                lfFont.Dispose()
                lfFont = New Font("Arial", 9, FontStyle.Regular)
                xPos = MyBase.LMargin + 128
                yPos = MyBase.TMargin + 1029
                .DrawString("1", lfFont, MyBase.BodyBrush, xPos, yPos)
                lfFont.Dispose()
                lfFont = New Font("Arial", 6.7, FontStyle.Regular)
                xPos = MyBase.LMargin + 160
                yPos = MyBase.TMargin + 1029
                .DrawString("OF", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 238
                yPos = MyBase.TMargin + 1029
                .DrawString("PAGES", lfFont, MyBase.BodyBrush, xPos, yPos)

                xPos = MyBase.LMargin + 478
                yPos = MyBase.TMargin + 1031
                .DrawString("TOTAL THIS PAGE", lfFont, MyBase.BodyBrush, xPos, yPos)

                lfFont.Dispose()
                lfFont = New Font("Arial", 4.5, FontStyle.Regular)
                xPos = MyBase.LMargin + 745
                yPos = MyBase.TMargin + 1028
                .DrawString("MODES-4-7 (11-08) AI", lfFont, MyBase.BodyBrush, xPos, yPos)

                lfFont.Dispose()
                lfFont = New Font("Arial", 8, FontStyle.Bold)
                xPos = MyBase.LMargin + 792
                yPos = MyBase.TMargin + 1037
                .DrawString("IHE", lfFont, MyBase.BodyBrush, xPos, yPos)

                xPos = MyBase.LMargin + 222
                yPos = MyBase.TMargin + 1056
                ' The footer sits at 1056, four units below the page-total row's bottom rule at
                ' 1052.
                .DrawString("THIS FORM IS READ BY A MACHINE, PLEASE TYPE OR PRINT THIS REPORT.", lfFont, MyBase.BodyBrush, xPos, yPos)
                ' lfFont is released here and not recreated. The company and data layers draw only
                ' with BodyFont and lfField, so skipping this layer leaves no font to dispose.
                lfFont.Dispose()

            End If

            ' This layer holds more than the company identity. The due and penalty dates, account
            ' number, quarter, wage base, rate and items 8 to 12 are drawn here too. The Secondary
            ' output type draws only the data layer, so it leaves all of these out.
            If Pr.IsDisplayed Or bPrintCompany Then
                ' The company name and address lines are uppercased. Employee last names further
                ' down are printed as stored.
                sString = Pr.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper()
                ' The name is uppercased before it reaches ReduceDataToFitSize, so that call gets
                ' the same text that is drawn, with a width of 350 and BodyFont. The address lines
                ' below use the same width and font.
                sString = MyBase.ReduceDataToFitSize(sString, 350, MyBase.BodyFont)
                xPos = MyBase.LPos + 33
                yPos = MyBase.TPos + 210
                ' The name starts at LPos+33, TPos+210, below the "1. EMPLOYER NAME AND ADDRESS"
                ' label at 192, and the address lines follow under it.
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                ' Address lines start one BodyHeight step below the name: line n prints at 210 + BodyHeight*(n+1).
                ' If Lines is empty, its upper bound is -1 and the loop draws nothing.
                Dim prAddress As New cPrAddress(Pr.RpXML.SelectSingleNode("//Company"))
                For nIndex As Integer = 0 To prAddress.Lines.GetUpperBound(0)
                    sString = MyBase.ReduceDataToFitSize(prAddress.Lines(nIndex).ToUpper(), 350, MyBase.BodyFont)
                    xPos = MyBase.LPos + 33
                    yPos = MyBase.TPos + 210 + (MyBase.BodyHeight * (nIndex + 1))
                    .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)
                Next

                sString = Pr.RpXML.SelectSingleNode("//Company/FEIN").InnerText
                ' The FEIN is left-aligned at LPos+220, TPos+333, above the federal ID underline
                ' that runs from 167 to 381 at y 352. It is not fitted or uppercased.
                xPos = MyBase.LPos + 220
                yPos = MyBase.TPos + 333
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                ' CDate parses the text with the current culture. It throws InvalidCastException
                ' on text it cannot read, including an empty element. The three dates fill the
                ' blanks of the due-date and penalty lines.
                dtmDate = CDate(Pr.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText)
                sString = Format(dtmDate, sDateFormat)
                xPos = MyBase.LPos + 275
                yPos = MyBase.TPos + 448
                .DrawString(sString, lfField, MyBase.BodyBrush, xPos, yPos)

                dtmDate = CDate(Pr.RpXML.SelectSingleNode("//ReportPeriod/Percent10Date").InnerText)
                sString = Format(dtmDate, sDateFormat)
                xPos = MyBase.LPos + 275
                yPos = MyBase.TPos + 469
                .DrawString(sString, lfField, MyBase.BodyBrush, xPos, yPos)

                dtmDate = CDate(Pr.RpXML.SelectSingleNode("//ReportPeriod/Percent20Date").InnerText)
                sString = Format(dtmDate, sDateFormat)
                xPos = MyBase.LPos + 275
                yPos = MyBase.TPos + 485
                .DrawString(sString, lfField, MyBase.BodyBrush, xPos, yPos)

                sString = Pr.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
                ' Right-aligned: the measured width is taken off the right edge. A value measuring
                ' 60 units starts at LPos+660, so every amount ends at LPos+720. All other amounts on
                ' this page follow the same pattern.
                xPos = MyBase.LPos + 720 - .MeasureString(sString, MyBase.BodyFont).Width
                yPos = MyBase.TPos + 89
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                sString = Pr.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
                ' Printed as quarter, slash, year: a Quarter of "3" gives "3/" followed by the
                ' Year text.
                sString = sString & "/" & Pr.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
                xPos = MyBase.LPos + 720 - .MeasureString(sString, MyBase.BodyFont).Width
                yPos = MyBase.TPos + 121
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                ' The wage base is left-aligned at 440, after the "OF" label of item 5. It is not
                ' right-aligned like the amounts.
                sString = Pr.RpXML.SelectSingleNode("//UIData/UI_Wagebase").InnerText
                xPos = MyBase.LPos + 440
                yPos = MyBase.TPos + 201
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                sString = Pr.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText
                xPos = MyBase.LPos + 450
                yPos = MyBase.TPos + 292
                ' The percent sign is added here, so UI_Rate has to hold the bare number: "2.7"
                ' prints as "2.7%".
                .DrawString(sString & "%", MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                ' Items 8 to 12 (UI_Assessment, UI_Interest, UI_Penalty, UI_Outstanding and
                ' UI_Adjustment) are drawn exactly as stored. Nothing here parses, formats or
                ' totals them, so any currency formatting must already be in the text.
                sString = Pr.RpXML.SelectSingleNode("//UIData/UI_Assessment").InnerText
                xPos = MyBase.LPos + 720 - .MeasureString(sString, MyBase.BodyFont).Width
                yPos = MyBase.TPos + 320
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                sString = Pr.RpXML.SelectSingleNode("//UIData/UI_Interest").InnerText
                xPos = MyBase.LPos + 720 - .MeasureString(sString, MyBase.BodyFont).Width
                yPos = MyBase.TPos + 365
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                sString = Pr.RpXML.SelectSingleNode("//UIData/UI_Penalty").InnerText
                xPos = MyBase.LPos + 720 - .MeasureString(sString, MyBase.BodyFont).Width
                yPos = MyBase.TPos + 424
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                sString = Pr.RpXML.SelectSingleNode("//UIData/UI_Outstanding").InnerText
                xPos = MyBase.LPos + 720 - .MeasureString(sString, MyBase.BodyFont).Width
                yPos = MyBase.TPos + 462
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                ' UI_Adjustment prints at y 529, inside the 483 to 549 cell of item 12.
                sString = Pr.RpXML.SelectSingleNode("//UIData/UI_Adjustment").InnerText
                xPos = MyBase.LPos + 720 - .MeasureString(sString, MyBase.BodyFont).Width
                yPos = MyBase.TPos + 529
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)
            End If

            If Pr.IsDisplayed Or bPrintData Then
                ' A box is marked only when the element holds "True". Any other text, including an
                ' empty element, leaves it blank. The X positions 535, 551 and 567 fall in the
                ' three cells of the dotted box drawn from 534 to 582.
                If Pr.RpXML.SelectSingleNode("//AdditionalData/Sold").InnerText = "True" Then
                    xPos = MyBase.LPos + 61
                    yPos = MyBase.TPos + 535
                    .DrawString("X", MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)
                End If
                If Pr.RpXML.SelectSingleNode("//AdditionalData/CeasedEmployment").InnerText = "True" Then
                    xPos = MyBase.LPos + 61
                    yPos = MyBase.TPos + 551
                    .DrawString("X", MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)
                End If
                If Pr.RpXML.SelectSingleNode("//AdditionalData/AddressChanged").InnerText = "True" Then
                    xPos = MyBase.LPos + 61
                    yPos = MyBase.TPos + 567
                    .DrawString("X", MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)
                End If

                ' Items 4 to 7 and 13 are drawn as stored text. Any arithmetic among them, such as
                ' item 6 being item 4 minus item 5, has to be done before the XML reaches this
                ' method.
                sString = Pr.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
                xPos = MyBase.LPos + 720 - .MeasureString(sString, MyBase.BodyFont).Width
                yPos = MyBase.TPos + 168
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                sString = Pr.RpXML.SelectSingleNode("//UIData/UI_ExcessWages").InnerText
                xPos = MyBase.LPos + 720 - .MeasureString(sString, MyBase.BodyFont).Width
                yPos = MyBase.TPos + 214
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                sString = Pr.RpXML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText
                xPos = MyBase.LPos + 720 - .MeasureString(sString, MyBase.BodyFont).Width
                yPos = MyBase.TPos + 244
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                sString = Pr.RpXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText
                xPos = MyBase.LPos + 720 - .MeasureString(sString, MyBase.BodyFont).Width
                yPos = MyBase.TPos + 289
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                sString = Pr.RpXML.SelectSingleNode("//UIData/UI_TotalAmountDue").InnerText
                xPos = MyBase.LPos + 720 - .MeasureString(sString, MyBase.BodyFont).Width
                yPos = MyBase.TPos + 561
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                ' Each month count is right-aligned to its own edge (510, 650, 780), ending on
                ' that month's underline.
                sString = Pr.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText
                xPos = MyBase.LPos + 510 - .MeasureString(sString, MyBase.BodyFont).Width
                yPos = MyBase.TPos + 616
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                sString = Pr.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText
                xPos = MyBase.LPos + 650 - .MeasureString(sString, MyBase.BodyFont).Width
                yPos = MyBase.TPos + 616
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                sString = Pr.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText
                xPos = MyBase.LPos + 780 - .MeasureString(sString, MyBase.BodyFont).Width
                yPos = MyBase.TPos + 616
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                ' Signatory and preparer values use the 8-point lfField instead of BodyFont. They
                ' are left-aligned at fixed starts and never fitted to their lines.
                sString = Pr.RpXML.SelectSingleNode("//Signatory/Name").InnerText
                xPos = MyBase.LPos + 110
                yPos = MyBase.TPos + 604
                .DrawString(sString, lfField, MyBase.BodyBrush, xPos, yPos)

                sString = Pr.RpXML.SelectSingleNode("//Signatory/Title").InnerText
                xPos = MyBase.LPos + 110
                yPos = MyBase.TPos + 625
                .DrawString(sString, lfField, MyBase.BodyBrush, xPos, yPos)

                sString = Pr.RpXML.SelectSingleNode("//Signatory/SSAN").InnerText
                xPos = MyBase.LPos + 110
                yPos = MyBase.TPos + 646
                .DrawString(sString, lfField, MyBase.BodyBrush, xPos, yPos)

                sString = Pr.RpXML.SelectSingleNode("//Signatory/Telephone").InnerText
                xPos = MyBase.LPos + 280
                yPos = MyBase.TPos + 646
                .DrawString(sString, lfField, MyBase.BodyBrush, xPos, yPos)

                sString = Pr.RpXML.SelectSingleNode("//Preparer/Name").InnerText
                xPos = MyBase.LPos + 470
                yPos = MyBase.TPos + 667
                .DrawString(sString, lfField, MyBase.BodyBrush, xPos, yPos)

                sString = Pr.RpXML.SelectSingleNode("//Preparer/Telephone").InnerText
                xPos = MyBase.LPos + 730
                yPos = MyBase.TPos + 667
                .DrawString(sString, lfField, MyBase.BodyBrush, xPos, yPos)

                ' The five parts are joined with single spaces and none is skipped. An empty
                ' Street2 therefore leaves two spaces between street and city.
                sString = Pr.RpXML.SelectSingleNode("//Preparer/Street1").InnerText
                sString = sString & " " & Pr.RpXML.SelectSingleNode("//Preparer/Street2").InnerText
                sString = sString & " " & Pr.RpXML.SelectSingleNode("//Preparer/City").InnerText
                sString = sString & " " & Pr.RpXML.SelectSingleNode("//Preparer/State").InnerText
                sString = sString & " " & Pr.RpXML.SelectSingleNode("//Preparer/PostalCode").InnerText
                xPos = MyBase.LPos + 470
                yPos = MyBase.TPos + 689
                .DrawString(sString, lfField, MyBase.BodyBrush, xPos, yPos)


                ' nLine advances once per Employee element, whatever its fields hold. An element
                ' whose fields are all empty still takes a row and pushes later employees down.
                Dim nLine As Integer = 0
                ' The main page always lists the employees of Page 1, whatever Pr.Page is. This
                ' matches the fixed "1" printed in the page box of the form layer. The page total
                ' below is also read from Page 1.
                xnlEmployees = Pr.RpXML.SelectNodes("//Page[@Number=1]/Employee")
                ' Rows are filled in the document order of the Employee elements under Page 1.
                For Each xnEmployee In xnlEmployees
                    ' Each employee prints 9 units below its rule: row 0 at 738 against 729, row 8
                    ' at 996.4 against 987.4. The loop does not stop after nine rows. Page 1 in
                    ' the data must therefore carry no more than nine Employee elements; a tenth
                    ' would land at 1028.7, inside the page-total row.
                    yPos = MyBase.TPos + 738 + CSng(nLine * 32.3)
                    sString = xnEmployee.SelectSingleNode("SSAN").InnerText
                    ' Only an 11-character value is split, e.g. "ddd-dd-dddd". Characters 0-2, 4-5
                    ' and 7-10 go to the three SSN cells, and positions 3 and 6 are dropped
                    ' whatever they hold. Nine bare digits, an empty element or any other length
                    ' prints nothing in these cells and raises no error.
                    If sString.Length = 11 Then
                        xPos = MyBase.LPos + 80
                        .DrawString(sString.Substring(0, 3), MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)
                        xPos = MyBase.LPos + 138
                        .DrawString(sString.Substring(4, 2), MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)
                        xPos = MyBase.LPos + 190
                        .DrawString(sString.Substring(7, 4), MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)
                    End If

                    ' Only the first character of the uppercased name is printed. An empty name
                    ' prints nothing, which keeps Substring from running on an empty string.
                    sString = xnEmployee.SelectSingleNode("FirstName").InnerText.ToUpper()
                    If sString.Length > 0 Then
                        sString = sString.Substring(0, 1)
                        xPos = MyBase.LPos + 259
                        .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)
                    End If

                    sString = xnEmployee.SelectSingleNode("MiddleName").InnerText.ToUpper()
                    If sString.Length > 0 Then
                        sString = sString.Substring(0, 1)
                        xPos = MyBase.LPos + 287
                        .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)
                    End If

                    ' LastName is neither uppercased nor passed through ReduceDataToFitSize. It
                    ' starts at LPos+320, inside the 307 to 595 last-name column.
                    sString = xnEmployee.SelectSingleNode("LastName").InnerText
                    xPos = MyBase.LPos + 320
                    .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                    ' Employee wages share the right edge LPos+720 with every other amount on this
                    ' page, ten units inside the divider at 730.
                    sString = xnEmployee.SelectSingleNode("UIWages").InnerText
                    xPos = MyBase.LPos + 720 - .MeasureString(sString, MyBase.BodyFont).Width
                    .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                    nLine += 1

                Next xnEmployee

                ' LastPage fills the blank between "OF" and "PAGES". The continuation sheets print
                ' the same value.
                sString = Pr.RpXML.SelectSingleNode("//WageList/LastPage").InnerText
                xPos = MyBase.LPos + 200
                yPos = MyBase.TPos + 1028
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                ' The total is Page 1's own UIWages element and is not summed from the rows drawn
                ' above, so the two agree only if the XML already makes them agree.
                sString = Pr.RpXML.SelectSingleNode("//Page[@Number=1]/UIWages").InnerText
                xPos = MyBase.LPos + 720 - .MeasureString(sString, MyBase.BodyFont).Width
                yPos = MyBase.TPos + 1028
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)
            End If
        End With
        ' These releases run only on the normal path. The early Permission exit above releases the
        ' same five objects itself.
        prLine.Dispose()
        prBox.Dispose()
        prHigh.Dispose()
        brFill.Dispose()
        lfField.Dispose()

    End Sub

    ''' <summary>
    ''' Draws a continuation sheet for xnPage. Its employee rows come from xnPage, while the page
    ''' number and page total come from Pr.Page.
    ''' </summary>
    Friend Sub PrintContinuation(ByVal xnPage As XmlNode)

        ' Begin print of form

        MyBase.LMargin -= 19
        ' Each layout has its own shift amounts: 19 and 27 here, 14 and 30 on the main page. They
        ' are applied equally to both coordinate pairs.
        MyBase.TMargin -= 27
        MyBase.LPos -= 19
        MyBase.TPos -= 27

        Dim nLine As Integer
        Dim dImage As Bitmap
        Dim brFill As SolidBrush
        Dim lfFont As Font
        Dim sString As String
        Dim brShadeColor As Color
        Dim yPos, xPos As Single
        Dim nEmployee As Integer
        Dim xnEmployee As XmlNode

        brFill = New SolidBrush(brShadeColor)
        With Pr.Graphics

            ' Same early exit as the main page. The offset shifts above have already been applied
            ' when it returns.
            If MyBase.Permission = False Then
                yPos = MyBase.Header("", "", "None")
                xPos = MyBase.LPos
                MyBase.NoPermission(xPos, yPos)
                ' brFill is the only object created before this point, so it is the only one
                ' released on the early Return.
                brFill.Dispose()
                Return
            End If

            If Pr.IsDisplayed Or bPrintForm Then

                ' MakeTransparent turns the seal's white pixels transparent, so only the seal
                ' itself is painted. The image is scaled to 73 by 66.
                dImage = My.Resources.MO_Seal
                dImage.MakeTransparent(Color.White)

                xPos = MyBase.LMargin + 53
                yPos = MyBase.TMargin + 49
                .DrawImage(dImage, xPos, yPos, 73, 66)
                ' MakeTransparent modifies dImage itself, so it is applied before DrawImage. The
                ' bitmap is disposed as soon as it has been drawn, and lfFont is created only
                ' after that.
                dImage.Dispose()

                lfFont = New Font("Arial", 9, FontStyle.Regular)
                xPos = MyBase.LMargin + 126
                yPos = MyBase.TMargin + 47
                .DrawString("MISSOURI DEPARTMENT OF LABOR AND INDUSTRIAL RELATIONS", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 126
                yPos = MyBase.TMargin + 61
                .DrawString("DIVISION OF EMPLOYMENT SECURITY", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 716
                yPos = MyBase.TMargin + 61
                .DrawString("P.O. Box 888", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 616
                yPos = MyBase.TMargin + 77
                .DrawString("Jefferson City, MO 65102-0888", lfFont, MyBase.BodyBrush, xPos, yPos)

                lfFont.Dispose()
                lfFont = New Font("Arial", 12, FontStyle.Bold)
                xPos = MyBase.LMargin + 125
                yPos = MyBase.TMargin + 77
                .DrawString("Missouri Quarterly Wage Report", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 125
                yPos = MyBase.TMargin + 99
                .DrawString("CONTINUATION SHEET", lfFont, MyBase.BodyBrush, xPos, yPos)

                xPos = MyBase.LMargin + 58
                yPos = MyBase.TMargin + 120
                ' Two rules three units apart, at 120 and 123, form a double line under the
                ' titles. The header dividers at 449 and 576 hang from the lower one.
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 736, yPos)

                xPos = MyBase.LMargin + 58
                yPos = MyBase.TMargin + 123
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 736, yPos)

                lfFont.Dispose()
                lfFont = New Font("Arial", 8, FontStyle.Regular)
                xPos = MyBase.LMargin + 58
                yPos = MyBase.TMargin + 126
                .DrawString("Print in this space employer's name and account number as shown on", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 58
                yPos = MyBase.TMargin + 141
                .DrawString("Form MODES-4", lfFont, MyBase.BodyBrush, xPos, yPos)

                lfFont.Dispose()
                lfFont = New Font("Arial", 8, FontStyle.Bold)
                xPos = MyBase.LMargin + 142
                yPos = MyBase.TMargin + 141
                .DrawString("Missouri Quarterly Contribution and Wage Report", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 449
                yPos = MyBase.TMargin + 123
                ' This line ends at TMargin+226, meeting the table box top at 225. It splits the header
                ' into the name/account cell and the quarter/year cell.
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos, MyBase.TMargin + 226)

                lfFont.Dispose()
                lfFont = New Font("Arial", 8, FontStyle.Regular)
                xPos = MyBase.LMargin + 449
                yPos = MyBase.TMargin + 125
                .DrawString("Calendar Quarter/Year", lfFont, MyBase.BodyBrush, xPos, yPos)

                xPos = MyBase.LMargin + 59
                yPos = MyBase.TMargin + 225
                ' The table box spans 59 to 795 across and 225 to 926 down. The strip from 225 to
                ' the first rule at 247 holds the column headings at y 228 to 237.
                .DrawRectangle(MyBase.BorderPen, xPos, yPos, 736, 701)

                ' Twenty-one rules from 247 to 893 (247 + 20*32.3). With the box bottom at 926
                ' (225 + 701), that makes 21 employee rows, the last 33 tall.
                For nLine = 0 To 20
                    xPos = MyBase.LMargin + 59
                    yPos = MyBase.TMargin + 247 + (nLine * 32.3)
                    .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 736, yPos)
                Next

                xPos = MyBase.LMargin + 59
                ' The page-total row runs from the box bottom at 926 down to 958. Its bottom rule
                ' stops at 713, and only the dividers at 276, 576 and 712 reach 958. That gives
                ' cells for the page numbers (59 to 276), the "TOTAL THIS PAGE" label (276 to 576)
                ' and the amount (576 to 712).
                yPos = MyBase.TMargin + 958
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 654, yPos)
                xPos = MyBase.LMargin + 59
                yPos = MyBase.TMargin + 925
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos, yPos + 33)
                ' Column edges on this sheet: SSN parts at 59-125, 125-166 and 166-247; first
                ' initial 247-276; middle initial 276-304; last name 304-576; wages 576-712;
                ' probationary 712-795. The data layer places values at LPos offsets 77, 134, 186,
                ' 256, 284 and 315, with a right edge of 700, so moving a divider here means
                ' moving its data offset too.
                xPos = MyBase.LMargin + 125
                yPos = MyBase.TMargin + 247
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos, yPos + 679)
                xPos = MyBase.LMargin + 166
                yPos = MyBase.TMargin + 247
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos, yPos + 679)
                xPos = MyBase.LMargin + 247
                yPos = MyBase.TMargin + 225
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos, yPos + 701)
                xPos = MyBase.LMargin + 276
                yPos = MyBase.TMargin + 225
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos, yPos + 733)
                xPos = MyBase.LMargin + 304
                yPos = MyBase.TMargin + 225
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos, yPos + 701)
                xPos = MyBase.LMargin + 576
                yPos = MyBase.TMargin + 123
                ' The divider at 576 runs from the header down through the table to 958. It also
                ' splits the page-total row between the label and the amount.
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos, yPos + 835)
                xPos = MyBase.LMargin + 712
                yPos = MyBase.TMargin + 225
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos, yPos + 733)

                lfFont.Dispose()
                lfFont = New Font("Arial", 5, FontStyle.Regular)
                xPos = MyBase.LMargin + 110
                yPos = MyBase.TMargin + 233
                .DrawString("16. Social Security Number", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 254
                yPos = MyBase.TMargin + 228
                .DrawString("First", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 252
                yPos = MyBase.TMargin + 237
                .DrawString("Initial", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 279
                yPos = MyBase.TMargin + 228
                .DrawString("Middle", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 281
                yPos = MyBase.TMargin + 237
                .DrawString("Initial", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 393
                yPos = MyBase.TMargin + 233
                .DrawString("17. Worker Name (Last Name)", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 590
                yPos = MyBase.TMargin + 233
                .DrawString("18. Total Wages Paid This Quarter", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 728
                yPos = MyBase.TMargin + 233
                .DrawString("19. Probationary", lfFont, MyBase.BodyBrush, xPos, yPos)

                lfFont.Dispose()
                lfFont = New Font("Arial", 7, FontStyle.Regular)
                xPos = MyBase.LMargin + 60
                yPos = MyBase.TMargin + 936
                .DrawString("20. PAGE", lfFont, MyBase.BodyBrush, xPos, yPos)
                ' The data layer fills this row at y 934. Pr.Page goes at LPos+120, between "20.
                ' PAGE" at 60 and "OF" at 160, and LastPage goes at 200, between "OF" and "PAGES"
                ' at 237.
                xPos = MyBase.LMargin + 160
                yPos = MyBase.TMargin + 936
                .DrawString("OF", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 237
                yPos = MyBase.TMargin + 936
                .DrawString("PAGES", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 481
                yPos = MyBase.TMargin + 936
                .DrawString("TOTAL THIS PAGE", lfFont, MyBase.BodyBrush, xPos, yPos)

                lfFont.Dispose()
                lfFont = New Font("Arial", 7.9, FontStyle.Regular)
                xPos = MyBase.LMargin + 149
                yPos = MyBase.TMargin + 961
                ' The three instruction lines at 961, 979 and 995 sit below the page-total row,
                ' which ends at 958.
                .DrawString("Be sure that each page carries employer's name, account number, page number and calendar quarter and year.", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 125
                yPos = MyBase.TMargin + 979
                .DrawString("Return the original completed form to the Division of Employment Security, P.O. Box 888, Jefferson City, MO 65102-0888.", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 366
                yPos = MyBase.TMargin + 995
                .DrawString("Retain copy for your file.", lfFont, MyBase.BodyBrush, xPos, yPos)

                lfFont.Dispose()
                lfFont = New Font("Arial", 7, FontStyle.Regular)
                xPos = MyBase.LMargin + 688
                yPos = MyBase.TMargin + 1010
                .DrawString("MODES-10B (12-07) AI", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 768
                yPos = MyBase.TMargin + 1024
                .DrawString("Cont.", lfFont, MyBase.BodyBrush, xPos, yPos)
                ' The last lfFont is released here. The company and data layers below draw only
                ' with BodyFont.
                lfFont.Dispose()

            End If

            If Pr.IsDisplayed Or bPrintCompany Then
                ' Name and account go in the left header cell, below the "Print in this space"
                ' note. Quarter/year goes right of the divider at 449, under "Calendar
                ' Quarter/Year".
                xPos = MyBase.LPos + 70
                yPos = MyBase.TPos + 165
                sString = Pr.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper()
                ' This sheet allows 370 for the name, against 350 on the main page. The text
                ' starts at LPos+70 in a header cell that ends at the divider at 449.
                sString = MyBase.ReduceDataToFitSize(sString, 370, MyBase.BodyFont)
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                ' The account number is left-aligned here at LPos+70, one line under the name. The
                ' main page right-aligns the same value to LPos+720.
                sString = Pr.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
                xPos = MyBase.LPos + 70
                yPos = MyBase.TPos + 185
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                ' Quarter and year are joined as on the main page but left-aligned at LPos+490, to
                ' the right of the divider at 449.
                sString = Pr.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
                sString = sString & "/" & Pr.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
                xPos = MyBase.LPos + 490
                yPos = MyBase.TPos + 165
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

            End If

            If Pr.IsDisplayed Or bPrintData Then

                ' nEmployee counts rows drawn on this sheet and restarts at zero on every call, so
                ' each continuation page fills its table from the top.
                nEmployee = 0
                ' Rows follow the document order of xnPage's Employee children. A page with none
                ' leaves the table empty but still prints the page number, page count and total.
                For Each xnEmployee In xnPage.SelectNodes("Employee")
                    ' Rows print 10 units below each rule at 247 + n*32.3. The sheet holds 21
                    ' rows, so at most 21 Employee elements per page fit. A 22nd would print at
                    ' 935.3, on the page-number row.
                    yPos = MyBase.TPos + 257 + CSng(nEmployee * 32.3)

                    ' The same 11-character rule as the main page. The offsets 77, 134 and 186
                    ' fall in this sheet's SSN cells 59-125, 125-166 and 166-247.
                    sString = xnEmployee.SelectSingleNode("SSAN").InnerText
                    If sString.Length = 11 Then
                        xPos = MyBase.LPos + 77
                        .DrawString(sString.Substring(0, 3), MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)
                        xPos = MyBase.LPos + 134
                        .DrawString(sString.Substring(4, 2), MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)
                        xPos = MyBase.LPos + 186
                        .DrawString(sString.Substring(7, 4), MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)
                    End If

                    sString = xnEmployee.SelectSingleNode("FirstName").InnerText.ToUpper()
                    If sString.Length > 0 Then
                        sString = sString.Substring(0, 1)
                        xPos = MyBase.LPos + 256
                        .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)
                    End If

                    sString = xnEmployee.SelectSingleNode("MiddleName").InnerText.ToUpper()
                    If sString.Length > 0 Then
                        sString = sString.Substring(0, 1)
                        xPos = MyBase.LPos + 284
                        .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)
                    End If

                    ' The last name starts at LPos+315, inside the 304 to 576 column, and is drawn
                    ' as stored, like on the main page.
                    sString = xnEmployee.SelectSingleNode("LastName").InnerText
                    xPos = MyBase.LPos + 315
                    .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                    sString = xnEmployee.SelectSingleNode("UIWages").InnerText
                    ' Continuation amounts end at LPos+700 because this sheet's wages column runs
                    ' from 576 to 712. On the main page it runs from 595 to 730.
                    xPos = MyBase.LPos + 700 - .MeasureString(sString, MyBase.BodyFont).Width
                    .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                    nEmployee += 1
                Next

                yPos = MyBase.TPos + 934
                ' The page number printed is Pr.Page itself. The main page instead has a fixed "1"
                ' in its form layer.
                sString = Pr.Page
                xPos = MyBase.LPos + 120
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                ' LastPage is read from WageList and not from the Page element, so every sheet
                ' shows the same page count after "OF".
                sString = Pr.RpXML.SelectSingleNode("//WageList/LastPage").InnerText
                xPos = MyBase.LPos + 200
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                ' When called from Print, this is the same Page element passed in as xnPage.
                ' Either way, the total is looked up by Pr.Page and not taken from xnPage.
                sString = Pr.RpXML.SelectSingleNode("//Page[@Number=" & Pr.Page.ToString() & "]/UIWages").InnerText
                xPos = MyBase.LPos + 700 - .MeasureString(sString, MyBase.BodyFont).Width
                yPos = MyBase.TPos + 936
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

            End If

        End With
        ' Released only on the normal path; the early Permission exit releases brFill itself.
        brFill.Dispose()
    End Sub

    ''' <summary>
    ''' Draws the employer's copy marking over the audit block area. It uses LMargin and TMargin as already
    ''' shifted by PrintPrimary, which calls it after drawing the row lines. Called before that
    ''' shift, it would land in the wrong place; called before those lines, it would not cover them.
    ''' </summary>
    Private Sub PrintEmployerCopy()
        Dim lfFont As Font
        Dim prLine As Pen = New Pen(Color.Black)
        prLine.Width = 3
        ' prBox is 4 wide, the same width PrintPrimary uses for the audit frame, so the block's
        ' border looks the same in either branch.
        Dim prBox As Pen = New Pen(Color.Black)
        prBox.Width = 4
        Dim xPos, yPos As Single

        With Pr.Graphics
            xPos = MyBase.LMargin + 731
            yPos = MyBase.TMargin + 77
            ' The white fill has to come after the row lines drawn earlier in PrintPrimary. Those
            ' lines start at LMargin+402 and run 412 units, so they cross this block. The fill blanks
            ' every crossing inside the block, and the 4-wide box drawn next puts the border back.
            ' The audit branch clears nothing, so there the same row lines stay visible across the
            ' block.
            .FillRectangle(Brushes.White, xPos, yPos, 82, 505)
            xPos = MyBase.LMargin + 731
            yPos = MyBase.TMargin + 77
            .DrawRectangle(prBox, xPos, yPos, 82, 505)
            xPos = MyBase.LMargin + 731
            yPos = MyBase.TMargin + 77
            ' A solid band 17 units high across the top of the block, drawn with the same BodyBrush
            ' passed to every DrawString. It takes the place of the audit block's heading.
            .FillRectangle(MyBase.BodyBrush, xPos, yPos, 82, 17)

            ' Three messages are stacked in the block at about 163 to 209, 324 to 336 and 462 to
            ' 497, all below the 77 to 94 band. Each line has its own x between 742 and 761, with
            ' shorter words starting further right, so the words sit near the middle of the 731 to
            ' 813 block.
            lfFont = New Font("Arial", 6, FontStyle.Bold)
            xPos = MyBase.LMargin + 752
            yPos = MyBase.TMargin + 163
            .DrawString("RETURN", lfFont, MyBase.BodyBrush, xPos, yPos)
            xPos = MyBase.LMargin + 750
            yPos = MyBase.TMargin + 175
            .DrawString("ORIGINAL", lfFont, MyBase.BodyBrush, xPos, yPos)
            xPos = MyBase.LMargin + 749
            yPos = MyBase.TMargin + 186
            .DrawString("WITH ANY", lfFont, MyBase.BodyBrush, xPos, yPos)
            xPos = MyBase.LMargin + 742
            yPos = MyBase.TMargin + 198
            .DrawString("REMITTANCE", lfFont, MyBase.BodyBrush, xPos, yPos)
            xPos = MyBase.LMargin + 761
            yPos = MyBase.TMargin + 209
            .DrawString("DUE", lfFont, MyBase.BodyBrush, xPos, yPos)
            xPos = MyBase.LMargin + 742
            yPos = MyBase.TMargin + 324
            .DrawString("EMPLOYER'S", lfFont, MyBase.BodyBrush, xPos, yPos)
            xPos = MyBase.LMargin + 758
            yPos = MyBase.TMargin + 336
            .DrawString("COPY", lfFont, MyBase.BodyBrush, xPos, yPos)
            xPos = MyBase.LMargin + 754
            yPos = MyBase.TMargin + 462
            .DrawString("RETAIN", lfFont, MyBase.BodyBrush, xPos, yPos)
            xPos = MyBase.LMargin + 761
            yPos = MyBase.TMargin + 474
            .DrawString("FOR", lfFont, MyBase.BodyBrush, xPos, yPos)
            xPos = MyBase.LMargin + 758
            yPos = MyBase.TMargin + 485
            .DrawString("YOUR", lfFont, MyBase.BodyBrush, xPos, yPos)
            xPos = MyBase.LMargin + 749
            yPos = MyBase.TMargin + 497
            .DrawString("RECORDS", lfFont, MyBase.BodyBrush, xPos, yPos)
        End With
        ' lfFont is assigned once above, so there is exactly one font to release after the With
        ' block.
        lfFont.Dispose()
        prLine.Dispose()
        prBox.Dispose()
    End Sub

    ''' <summary>
    ''' Draws the older main page layout. It differs from PrintPrimary in three ways: one
    ''' change-of-business box, signature lines left unfilled, and an audit block that is never
    ''' replaced by the employer copy.
    ''' </summary>
    Friend Sub PrintPrimary2002()
        Dim sString As String
        Dim dtmDate As Date
        Dim xnEmployee As XmlNode
        Dim xnlEmployees As XmlNodeList

        Dim brFill As SolidBrush
        Dim brShadeColor As Color
        Dim lfFont As Font
        Dim lfField As Font
        Dim prLine As Pen
        Dim prBox As Pen
        Dim xPos, yPos As Single

        ' This layout shifts by 24 and 36. Every coordinate in this method assumes those amounts.
        MyBase.LMargin -= 24
        MyBase.TMargin -= 36
        MyBase.LPos -= 24
        MyBase.TPos -= 36

        Dim nShadeColor As Integer = 235 + (100 - Pr.Shading)
        ' Same shading formula as PrintPrimary: a Shading of 100 gives 235, and the result never
        ' exceeds 255.
        If nShadeColor > 255 Then nShadeColor = 255 : If nShadeColor < 0 Then nShadeColor = 0
        brShadeColor = Color.FromArgb(255, nShadeColor, nShadeColor, nShadeColor)
        ' In this layout prLine draws only the three plus marks and the audit heading rule, and
        ' prBox only the audit frame. The frames on the left and the right use BorderPen, and no
        ' dotted pen is made.
        prLine = New Pen(Color.Black)
        prLine.Width = 3
        prBox = New Pen(Color.Black)
        prBox.Width = 4
        ' brFill is used in this layout only for the staple strip at LMargin+40. No shading is
        ' drawn behind the item labels.
        brFill = New SolidBrush(brShadeColor)
        lfField = New Font(MyBase.BodyFont.Name, 8, MyBase.BodyFont.Style)

        With Pr.Graphics

            If MyBase.Permission = False Then
                yPos = MyBase.Header("", "", "None")
                xPos = MyBase.LPos
                MyBase.NoPermission(xPos, yPos)
                Return
            End If

            ' Begin print of form

            If Pr.IsDisplayed Or bPrintForm Then

                ' Each pair of lines draws a 20 by 20 plus sign whose centre is 10 units right of
                ' xPos.
                xPos = MyBase.LMargin + 36
                yPos = MyBase.TMargin + 38
                .DrawLine(prLine, xPos, yPos, xPos + 20, yPos)
                .DrawLine(prLine, xPos + 10, yPos - 10, xPos + 10, yPos + 10)
                xPos = MyBase.LMargin + 473
                yPos = MyBase.TMargin + 39
                .DrawLine(prLine, xPos, yPos, xPos + 20, yPos)
                .DrawLine(prLine, xPos + 10, yPos - 10, xPos + 10, yPos + 10)

                lfFont = New Font("Times New Roman", 21, FontStyle.Bold)
                xPos = MyBase.LMargin + 140
                yPos = MyBase.TMargin + 29
                .DrawString("MISSOURI", lfFont, MyBase.BodyBrush, xPos, yPos)
                lfFont = New Font("Arial", 7.5, FontStyle.Regular)
                xPos = MyBase.LMargin + 88
                yPos = MyBase.TMargin + 60
                .DrawString("Missouri Department of Labor and Industrial Relations", lfFont, MyBase.BodyBrush, xPos, yPos)
                lfFont = New Font("Arial", 8.8, FontStyle.Regular)
                xPos = MyBase.LMargin + 105
                yPos = MyBase.TMargin + 75
                .DrawString("DIVISION OF EMPLOYMENT SECURITY", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 70
                yPos = MyBase.TMargin + 90
                .DrawString("QUARTERLY CONTRIBUTION AND WAGE REPORT", lfFont, MyBase.BodyBrush, xPos, yPos)
                lfFont = New Font("Arial", 8, FontStyle.Bold)
                xPos = MyBase.LMargin + 115
                yPos = MyBase.TMargin + 108
                .DrawString("PLEASE TYPE OR PRINT THIS REPORT", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 342
                yPos = MyBase.TMargin + 118
                .DrawString("XYN", lfFont, MyBase.BodyBrush, xPos, yPos)
                lfFont = New Font("Arial", 5.7, FontStyle.Regular)
                xPos = MyBase.LMargin + 52
                yPos = MyBase.TMargin + 126
                .DrawString("1. EMPLOYER NAME AND ADDRESS", lfFont, MyBase.BodyBrush, xPos, yPos)

                ' A third plus mark, centred at 361, 292, on the left beside the employer name
                ' area.
                xPos = MyBase.LMargin + 351
                yPos = MyBase.TMargin + 292
                .DrawLine(prLine, xPos, yPos, xPos + 20, yPos)
                .DrawLine(prLine, xPos + 10, yPos - 10, xPos + 10, yPos + 10)

                lfFont = New Font("Arial", 5.7, FontStyle.Regular)
                xPos = MyBase.LMargin + 60
                yPos = MyBase.TMargin + 322
                .DrawString("15. FEDERAL ID NUMBER", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 165
                yPos = MyBase.TMargin + 332
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 214, yPos)
                xPos = MyBase.LMargin + 40
                yPos = MyBase.TMargin + 336
                ' The remittance frame spans 340 by 186, from 40 to 380 across and 336 to 522
                ' down. Its rule at 475 splits off the checkbox note drawn at 480 to 510.
                .DrawRectangle(MyBase.BorderPen, xPos, yPos, 340, 186)

                lfFont = New Font("Arial", 7, FontStyle.Bold)
                xPos = MyBase.LMargin + 106
                yPos = MyBase.TMargin + 340
                .DrawString("RETURN THIS PAGE WITH REMITTANCE TO:", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 112
                yPos = MyBase.TMargin + 355
                .DrawString("DIVISION OF EMPLOYMENT SECURITY", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 182
                yPos = MyBase.TMargin + 370
                .DrawString("PO BOX 888", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 132
                yPos = MyBase.TMargin + 385
                .DrawString("JEFFERSON CITY MO 65102-0888", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 48
                yPos = MyBase.TMargin + 400
                .DrawString("(MAKE CHECK PAYABLE TO DIVISION OF EMPLOYMENT SECURITY)", lfFont, MyBase.BodyBrush, xPos, yPos)

                lfFont = New Font("Arial", 6, FontStyle.Regular)
                xPos = MyBase.LMargin + 42
                yPos = MyBase.TMargin + 430
                .DrawString("THIS REPORT IS DUE BY", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 42
                yPos = MyBase.TMargin + 445
                .DrawString("GREATER OF 10% OR $100 PENALTY AFTER", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 42
                yPos = MyBase.TMargin + 460
                .DrawString("GREATER OF 20% OR $200 PENALTY AFTER", lfFont, MyBase.BodyBrush, xPos, yPos)
                ' Blanks at 440, 455 and 470 on the due and penalty lines. The company layer
                ' prints the three dates at LPos+275, TPos 427, 442 and 457, 13 above each blank.
                xPos = MyBase.LMargin + 165
                yPos = MyBase.TMargin + 440
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 210, yPos)
                xPos = MyBase.LMargin + 248
                yPos = MyBase.TMargin + 455
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 128, yPos)
                xPos = MyBase.LMargin + 248
                yPos = MyBase.TMargin + 470
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 128, yPos)
                xPos = MyBase.LMargin + 40
                yPos = MyBase.TMargin + 475
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 340, yPos)
                xPos = MyBase.LMargin + 40
                yPos = MyBase.TMargin + 491
                ' The single 21 by 15 box at 40 to 61 and 491 to 506 is where the data layer draws
                ' its X, at LPos+44, TPos+491.
                .DrawRectangle(MyBase.BorderPen, xPos, yPos, 21, 15)

                lfFont = New Font("Arial", 6, FontStyle.Regular)
                xPos = MyBase.LMargin + 75
                yPos = MyBase.TMargin + 480
                .DrawString("CHECK HERE IF YOU HAVE SOLD OR DISCONTINUED YOUR", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 75
                yPos = MyBase.TMargin + 495
                .DrawString("BUSINESS/EMPLOYMENT OR IF REQUESTING AN ADDRESS CHANGE", lfFont, MyBase.BodyBrush, xPos, yPos)
                lfFont = New Font("Arial", 5.7, FontStyle.Regular)
                xPos = MyBase.LMargin + 75
                yPos = MyBase.TMargin + 510
                .DrawString("If checked, complete the 'Report on Change of Business Operations'", lfFont, MyBase.BodyBrush, xPos, yPos)

                ' The right frame spans 400 to 812 and 76 to 602. Its rules at 108, 139, 170, 216,
                ' 244, 290, 320, 365, 424, 456, 522 and 553 close items 2 to 13 in turn. The
                ' amounts printed at y 87, 119, 149, 195, 227, 269, 300, 343, 402, 435, 500 and
                ' 535 each fall inside those cells.
                xPos = MyBase.LMargin + 400
                yPos = MyBase.TMargin + 76
                .DrawRectangle(MyBase.BorderPen, xPos, yPos, 412, 526)
                lfFont = New Font("Arial", 5.7, FontStyle.Regular)
                xPos = MyBase.LMargin + 401
                yPos = MyBase.TMargin + 78
                .DrawString("2. MISSOURI EMPLOYER ACCOUNT NO.", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 400
                yPos = MyBase.TMargin + 108
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 412, yPos)

                ' This layout always draws the audit block and never checks bEmployerCopy. The
                ' Audit output type therefore gets no employer copy block here.
                xPos = MyBase.LMargin + 729
                yPos = MyBase.TMargin + 75
                ' The audit frame spans 729 to 812 and 75 to 553. Every full-width rule of the
                ' right frame crosses it, and this layout paints nothing over them.
                .DrawRectangle(prBox, xPos, yPos, 83, 478)
                xPos = MyBase.LMargin + 729
                yPos = MyBase.TMargin + 108
                .DrawLine(prLine, xPos, yPos, xPos + 83, yPos)
                lfFont = New Font("Arial", 5.7, FontStyle.Bold)
                xPos = MyBase.LMargin + 740
                yPos = MyBase.TMargin + 81
                .DrawString("AUDIT BLOCK", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 740
                yPos = MyBase.TMargin + 93
                .DrawString("(DO NOT USE)", lfFont, MyBase.BodyBrush, xPos, yPos)

                lfFont = New Font("Arial", 5.7, FontStyle.Regular)
                xPos = MyBase.LMargin + 401
                yPos = MyBase.TMargin + 110
                .DrawString("3. CALENDAR QUARTER", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 400
                yPos = MyBase.TMargin + 139
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 412, yPos)
                lfFont = New Font("Arial", 5.5, FontStyle.Regular)
                ' The audit labels are drawn in the same pass as the item beside them, each at x
                ' 732 inside the 729 to 812 block. No value is printed there.
                xPos = MyBase.LMargin + 732
                yPos = MyBase.TMargin + 113
                .DrawString("Date", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 732
                yPos = MyBase.TMargin + 123
                .DrawString("Paid", lfFont, MyBase.BodyBrush, xPos, yPos)
                ' The divider between the item labels and the amount column runs from 139 to 552,
                ' one unit short of the rule at 553 under item 13.
                xPos = MyBase.LMargin + 595
                yPos = MyBase.TMargin + 139
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos, yPos + 413)

                lfFont = New Font("Arial", 5.7, FontStyle.Regular)
                xPos = MyBase.LMargin + 401
                yPos = MyBase.TMargin + 149
                .DrawString("4. TOTAL WAGES PAID", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 400
                yPos = MyBase.TMargin + 170
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 412, yPos)

                lfFont = New Font("Arial", 5.7, FontStyle.Regular)
                xPos = MyBase.LMargin + 401
                yPos = MyBase.TMargin + 171
                .DrawString("5. WAGES PAID IN EXCESS", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 411
                yPos = MyBase.TMargin + 188
                .DrawString("OF", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 411
                yPos = MyBase.TMargin + 204
                .DrawString("PER WORKER PER YEAR", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 400
                yPos = MyBase.TMargin + 216
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 412, yPos)

                lfFont = New Font("Arial", 5.7, FontStyle.Regular)
                xPos = MyBase.LMargin + 401
                yPos = MyBase.TMargin + 219
                .DrawString("6. TAXABLE WAGES", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 411
                yPos = MyBase.TMargin + 232
                .DrawString("Item 4 Minus Item 5", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 400
                yPos = MyBase.TMargin + 244
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 412, yPos)

                lfFont = New Font("Arial", 5.7, FontStyle.Regular)
                xPos = MyBase.LMargin + 401
                yPos = MyBase.TMargin + 248
                .DrawString("7. CONTRIBUTIONS DUE", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 411
                yPos = MyBase.TMargin + 261
                .DrawString("Multiply Item 6 by Your", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 411
                yPos = MyBase.TMargin + 278
                .DrawString("RATE", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 400
                yPos = MyBase.TMargin + 290
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 412, yPos)
                lfFont = New Font("Arial", 5.5, FontStyle.Regular)
                xPos = MyBase.LMargin + 732
                yPos = MyBase.TMargin + 248
                .DrawString("Due", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 732
                yPos = MyBase.TMargin + 276
                .DrawString("Pd", lfFont, MyBase.BodyBrush, xPos, yPos)

                lfFont = New Font("Arial", 5.7, FontStyle.Regular)
                xPos = MyBase.LMargin + 401
                yPos = MyBase.TMargin + 294
                .DrawString("8. INTEREST ASSESSMENT DUE", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 411
                yPos = MyBase.TMargin + 305
                .DrawString("TO FEDERAL ADVANCES", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 400
                yPos = MyBase.TMargin + 320
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 412, yPos)
                lfFont = New Font("Arial", 5.5, FontStyle.Regular)
                xPos = MyBase.LMargin + 732
                yPos = MyBase.TMargin + 293
                .DrawString("Over", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 732
                yPos = MyBase.TMargin + 307
                .DrawString("Under", lfFont, MyBase.BodyBrush, xPos, yPos)

                lfFont = New Font("Arial", 5.7, FontStyle.Regular)
                xPos = MyBase.LMargin + 401
                yPos = MyBase.TMargin + 325
                .DrawString("9. INTEREST CHARGES", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 411
                yPos = MyBase.TMargin + 336
                .DrawString("PER MONTH", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 401
                yPos = MyBase.TMargin + 354
                .DrawString("If Paid After", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 400
                yPos = MyBase.TMargin + 365
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 412, yPos)
                lfFont = New Font("Arial", 5.5, FontStyle.Regular)
                xPos = MyBase.LMargin + 732
                yPos = MyBase.TMargin + 325
                .DrawString("Adj/Cr.", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 732
                yPos = MyBase.TMargin + 337
                .DrawString("Applied", lfFont, MyBase.BodyBrush, xPos, yPos)

                lfFont = New Font("Arial", 5.7, FontStyle.Regular)
                xPos = MyBase.LMargin + 401
                yPos = MyBase.TMargin + 368
                .DrawString("10. LATE REPORT PENALTY", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 413
                yPos = MyBase.TMargin + 383
                .DrawString("CHARGES", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 401
                yPos = MyBase.TMargin + 400
                .DrawString("A. Greater of 10% or $100", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 401
                yPos = MyBase.TMargin + 411
                .DrawString("B. Greater of 20% or $200", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 400
                yPos = MyBase.TMargin + 424
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 412, yPos)

                lfFont = New Font("Arial", 5.7, FontStyle.Regular)
                xPos = MyBase.LMargin + 401
                yPos = MyBase.TMargin + 430
                .DrawString("11. OUTSTANDING AMOUNTS AS", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 413
                yPos = MyBase.TMargin + 445
                .DrawString("OF", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 400
                yPos = MyBase.TMargin + 456
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 412, yPos)

                lfFont = New Font("Arial", 5.7, FontStyle.Regular)
                xPos = MyBase.LMargin + 401
                yPos = MyBase.TMargin + 462
                ' Item 12 spans 456 to 522. UI_Adjustment prints at TPos+500, between the A and B
                ' lines at 495 and 507.
                .DrawString("12. ADJUSTMENT", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 413
                yPos = MyBase.TMargin + 478
                .DrawString("TO PRIOR QUARTERS", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 401
                yPos = MyBase.TMargin + 495
                .DrawString("A. Underpayments", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 401
                yPos = MyBase.TMargin + 507
                .DrawString("B. Overpayments", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 400
                yPos = MyBase.TMargin + 522
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 412, yPos)

                lfFont = New Font("Arial", 5.7, FontStyle.Regular)
                xPos = MyBase.LMargin + 401
                yPos = MyBase.TMargin + 532
                .DrawString("13. TOTAL PAYMENT", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 400
                yPos = MyBase.TMargin + 553
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 412, yPos)

                lfFont = New Font("Arial", 5.7, FontStyle.Regular)
                xPos = MyBase.LMargin + 401
                yPos = MyBase.TMargin + 557
                .DrawString("14 FOR EACH MONTH, ENTER THE NUMBER OF COVERED WORKERS WHO WORKED OR", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 401
                yPos = MyBase.TMargin + 569
                .DrawString("RECEIVED PAY FOR THE PERIOD WHICH INCLUDES THE 12TH OF THE MONTH", lfFont, MyBase.BodyBrush, xPos, yPos)

                ' The underlines run 470 to 522, 593 to 663 and 730 to 790 at y 599. The data
                ' layer right-aligns the three month counts to 510, 650 and 780 at TPos+584, 15
                ' above them.
                lfFont = New Font("Arial", 7.5, FontStyle.Regular)
                xPos = MyBase.LMargin + 436
                yPos = MyBase.TMargin + 588
                .DrawString("1st", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 470
                yPos = MyBase.TMargin + 599
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 52, yPos)
                xPos = MyBase.LMargin + 566
                yPos = MyBase.TMargin + 588
                .DrawString("2nd", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 593
                yPos = MyBase.TMargin + 599
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 70, yPos)
                xPos = MyBase.LMargin + 705
                yPos = MyBase.TMargin + 588
                .DrawString("3rd", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 730
                yPos = MyBase.TMargin + 599
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 60, yPos)

                ' draw table block
                lfFont = New Font("Arial", 5, FontStyle.Regular)
                xPos = MyBase.LMargin + 61
                yPos = MyBase.TMargin + 657
                ' The table box spans 61 to 812 and 657 to 967. The strip above the first rule at
                ' 674 holds the column headings at 657 to 664.
                .DrawRectangle(MyBase.BorderPen, xPos, yPos, 751, 310)

                ' This layout steps 32.5, not 32.3. Rules from 674 to 934 and the box bottom at
                ' 967 give nine rows. The employee loop below uses the same 32.5 and prints 11
                ' units below each rule.
                For nPos As Integer = 0 To 8
                    xPos = MyBase.LMargin + 61
                    yPos = MyBase.TMargin + 674 + (nPos * 32.5)
                    .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 751, yPos)
                Next nPos

                ' The page-total row runs from 967 to 997, closed by a 30-long stub at 61 and a
                ' bottom rule from 61 to 731. The dividers at 279, 595 and 730 run to 996 and
                ' split it into the page cells, the label and the amount.
                xPos = MyBase.LMargin + 61
                yPos = MyBase.TMargin + 967
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos, yPos + 30)
                xPos = MyBase.LMargin + 61
                yPos = MyBase.TMargin + 997
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 670, yPos)

                xPos = MyBase.LMargin + 112
                yPos = MyBase.TMargin + 662
                .DrawString("16. Social Security Number", lfFont, MyBase.BodyBrush, xPos, yPos)
                ' Column edges here are 61-126, 126-168 and 168-250 for the SSN parts, then
                ' 250-279, 279-307, 307-595, 595-730 and 730-812. The SSN dividers start at 674,
                ' under the heading. The data offsets are 80, 138, 190, 259, 287 and 320, with a
                ' right edge of 715.
                xPos = MyBase.LMargin + 126
                yPos = MyBase.TMargin + 674
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos, yPos + 292)
                xPos = MyBase.LMargin + 168
                yPos = MyBase.TMargin + 674
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos, yPos + 292)
                xPos = MyBase.LMargin + 250
                yPos = MyBase.TMargin + 657
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos, yPos + 309)
                xPos = MyBase.LMargin + 256
                yPos = MyBase.TMargin + 657
                .DrawString("First", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 254
                yPos = MyBase.TMargin + 664
                .DrawString("Initial", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 279
                yPos = MyBase.TMargin + 657
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos, yPos + 339)
                xPos = MyBase.LMargin + 281
                yPos = MyBase.TMargin + 657
                .DrawString("Middle", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 283
                yPos = MyBase.TMargin + 664
                .DrawString("Initial", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 307
                yPos = MyBase.TMargin + 657
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos, yPos + 309)
                xPos = MyBase.LMargin + 405
                yPos = MyBase.TMargin + 662
                .DrawString("17. Worker Name (Last Name)", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 595
                yPos = MyBase.TMargin + 657
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos, yPos + 339)
                xPos = MyBase.LMargin + 610
                yPos = MyBase.TMargin + 662
                .DrawString("18. Total Wages Paid This Quarter", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 730
                yPos = MyBase.TMargin + 657
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos, yPos + 339)
                xPos = MyBase.LMargin + 744
                yPos = MyBase.TMargin + 662
                .DrawString("19. Probationary", lfFont, MyBase.BodyBrush, xPos, yPos)

                xPos = MyBase.LMargin + 40
                yPos = MyBase.TMargin + 570
                ' The strip is 21 by 397, from 570 to 967, between LMargin+40 and the table's left
                ' edge at 61. It starts above the table, beside the signatory lines.
                .FillRectangle(brFill, xPos, yPos, 21, 397)
                xPos = MyBase.LMargin + 40
                yPos = MyBase.TMargin + 570
                .DrawRectangle(MyBase.BorderPen, xPos, yPos, 21, 397)

                ' The same wording as the current staple strip, drawn letter by letter. The runs
                ' start at 590, 735 and 860, each letter 21 below the last, and the strip ends at
                ' 967 with the table.
                lfFont = New Font("Times New Roman", 12, FontStyle.Bold)
                xPos = MyBase.LMargin + 42
                yPos = MyBase.TMargin + 590
                .DrawString("S", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 42
                yPos = MyBase.TMargin + 611
                .DrawString("T", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 42
                yPos = MyBase.TMargin + 632
                .DrawString("A", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 42
                yPos = MyBase.TMargin + 653
                .DrawString("P", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 42
                yPos = MyBase.TMargin + 674
                .DrawString("L", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 42
                yPos = MyBase.TMargin + 695
                .DrawString("E", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 42
                yPos = MyBase.TMargin + 735
                .DrawString("C", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 42
                yPos = MyBase.TMargin + 756
                .DrawString("H", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 42
                yPos = MyBase.TMargin + 777
                .DrawString("E", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 42
                yPos = MyBase.TMargin + 798
                .DrawString("C", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 42
                yPos = MyBase.TMargin + 819
                .DrawString("K", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 42
                yPos = MyBase.TMargin + 860
                .DrawString("H", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 42
                yPos = MyBase.TMargin + 881
                .DrawString("E", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 42
                yPos = MyBase.TMargin + 902
                .DrawString("R", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 42
                yPos = MyBase.TMargin + 923
                .DrawString("E", lfFont, MyBase.BodyBrush, xPos, yPos)

                ' DATE has a line from 278 to 381 at 554, and nothing is printed on it. The TITLE
                ' line is at 601, SS NO at 617 and PHONE at 617. The data layer prints Title at
                ' TPos+588 and SSAN and Telephone at 604, 13 above their lines.
                lfFont = New Font("Arial", 5.7, FontStyle.Regular)
                xPos = MyBase.LMargin + 252
                yPos = MyBase.TMargin + 541
                .DrawString("DATE", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 278
                yPos = MyBase.TMargin + 554
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 103, yPos)
                xPos = MyBase.LMargin + 62
                yPos = MyBase.TMargin + 575
                .DrawString("SIGNED", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 105
                yPos = MyBase.TMargin + 585
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 272, yPos)
                xPos = MyBase.LMargin + 62
                yPos = MyBase.TMargin + 591
                .DrawString("TITLE", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 95
                yPos = MyBase.TMargin + 601
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 282, yPos)
                xPos = MyBase.LMargin + 62
                yPos = MyBase.TMargin + 607
                .DrawString("SS NO", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 95
                yPos = MyBase.TMargin + 617
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 132, yPos)
                xPos = MyBase.LMargin + 245
                yPos = MyBase.TMargin + 607
                .DrawString("PHONE", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 278
                yPos = MyBase.TMargin + 617
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 103, yPos)

                lfFont = New Font("Arial", 5.7, FontStyle.Regular)
                xPos = MyBase.LMargin + 62
                yPos = MyBase.TMargin + 623
                .DrawString("By signing above, I certify that the information contained in this report,", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 62
                yPos = MyBase.TMargin + 636
                .DrawString("including name and address in Item 1 is true and correct.", lfFont, MyBase.BodyBrush, xPos, yPos)

                ' The SIGNATURE line runs 470 to 675 at 634, PHONE 730 to 810 at 634 and ADDRESS
                ' 470 to 810 at 650. The data layer prints Preparer Telephone at 730, 621 and the
                ' joined address at 470, 637.
                lfFont = New Font("Arial", 5.7, FontStyle.Bold)
                xPos = MyBase.LMargin + 405
                yPos = MyBase.TMargin + 605
                .DrawString("NAME AND ADDRESS OF PREPARER IF OTHER THAN TAXPAYER", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 405
                yPos = MyBase.TMargin + 621
                .DrawString("SIGNATURE", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 470
                yPos = MyBase.TMargin + 634
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 205, yPos)
                xPos = MyBase.LMargin + 695
                yPos = MyBase.TMargin + 621
                .DrawString("PHONE", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 730
                yPos = MyBase.TMargin + 634
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 80, yPos)
                xPos = MyBase.LMargin + 405
                yPos = MyBase.TMargin + 637
                .DrawString("ADDRESS", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 470
                yPos = MyBase.TMargin + 650
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 340, yPos)

                ' The page row labels sit at 974 to 976. The data layer prints LastPage at
                ' LPos+200, TPos+974, and Page 1's total right-aligned to 715 at 976.
                lfFont = New Font("Arial", 6.5, FontStyle.Regular)
                xPos = MyBase.LMargin + 62
                yPos = MyBase.TMargin + 975
                .DrawString("20. PAGE", lfFont, MyBase.BodyBrush, xPos, yPos)
                lfFont = New Font("Arial", 8, FontStyle.Regular)
                xPos = MyBase.LMargin + 130
                yPos = MyBase.TMargin + 974
                .DrawString("1", lfFont, MyBase.BodyBrush, xPos, yPos)
                lfFont = New Font("Arial", 6.5, FontStyle.Regular)
                xPos = MyBase.LMargin + 160
                yPos = MyBase.TMargin + 974
                .DrawString("OF", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 240
                yPos = MyBase.TMargin + 974
                .DrawString("PAGES", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 480
                yPos = MyBase.TMargin + 976
                .DrawString("TOTAL THIS PAGE", lfFont, MyBase.BodyBrush, xPos, yPos)

                lfFont = New Font("Arial", 4.5, FontStyle.Regular)
                xPos = MyBase.LMargin + 745
                yPos = MyBase.TMargin + 975
                .DrawString("MODES-4-7 (12-02) AI", lfFont, MyBase.BodyBrush, xPos, yPos)

                lfFont = New Font("Arial", 8, FontStyle.Bold)
                xPos = MyBase.LMargin + 790
                yPos = MyBase.TMargin + 982
                .DrawString("IHE", lfFont, MyBase.BodyBrush, xPos, yPos)
                ' The footer at 1002 sits five units below the page-total row's bottom rule at
                ' 997.
                xPos = MyBase.LMargin + 128
                yPos = MyBase.TMargin + 1002
                .DrawString("THIS FORM IS READ BY A MACHINE, PLEASE TYPE OR PRINT THIS REPORT.", lfFont, MyBase.BodyBrush, xPos, yPos)

            End If

            If Pr.IsDisplayed Or bPrintCompany Then
                sString = Pr.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper()
                sString = MyBase.ReduceDataToFitSize(sString, 350, MyBase.BodyFont)
                ' The name goes at LPos+40, TPos+150, below the "1. EMPLOYER NAME AND ADDRESS"
                ' label at 126. Address line n follows at 150 + BodyHeight*(n+1).
                xPos = MyBase.LPos + 40
                yPos = MyBase.TPos + 150
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                Dim prAddress As New cPrAddress(Pr.RpXML.SelectSingleNode("//Company"))
                For nIndex As Integer = 0 To prAddress.Lines.GetUpperBound(0)
                    sString = MyBase.ReduceDataToFitSize(prAddress.Lines(nIndex).ToUpper(), 350, MyBase.BodyFont)
                    xPos = MyBase.LPos + 40
                    yPos = MyBase.TPos + 150 + (MyBase.BodyHeight * (nIndex + 1))
                    .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)
                Next

                ' The FEIN is left-aligned at LPos+230, TPos+316, above the federal ID underline
                ' from 165 to 379 at 332.
                sString = Pr.RpXML.SelectSingleNode("//Company/FEIN").InnerText
                xPos = MyBase.LPos + 230
                yPos = MyBase.TPos + 316
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                dtmDate = CDate(Pr.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText)
                sString = Format(dtmDate, sDateFormat)
                xPos = MyBase.LPos + 275
                yPos = MyBase.TPos + 427
                .DrawString(sString, lfField, MyBase.BodyBrush, xPos, yPos)

                dtmDate = CDate(Pr.RpXML.SelectSingleNode("//ReportPeriod/Percent10Date").InnerText)
                sString = Format(dtmDate, sDateFormat)
                xPos = MyBase.LPos + 275
                yPos = MyBase.TPos + 442
                .DrawString(sString, lfField, MyBase.BodyBrush, xPos, yPos)

                dtmDate = CDate(Pr.RpXML.SelectSingleNode("//ReportPeriod/Percent20Date").InnerText)
                sString = Format(dtmDate, sDateFormat)
                xPos = MyBase.LPos + 275
                yPos = MyBase.TPos + 457
                .DrawString(sString, lfField, MyBase.BodyBrush, xPos, yPos)

                ' The right edge at LPos+720 keeps the account number left of the audit block,
                ' which starts at 729 in this layout.
                sString = Pr.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
                xPos = MyBase.LPos + 720 - .MeasureString(sString, MyBase.BodyFont).Width
                yPos = MyBase.TPos + 87
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                sString = Pr.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
                sString = sString & "/" & Pr.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
                xPos = MyBase.LPos + 720 - .MeasureString(sString, MyBase.BodyFont).Width
                yPos = MyBase.TPos + 119
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                ' UI_Wagebase goes at LPos+440, TPos+184, to the right of item 5's "OF" label at
                ' 411, 188.
                sString = Pr.RpXML.SelectSingleNode("//UIData/UI_Wagebase").InnerText
                xPos = MyBase.LPos + 440
                yPos = MyBase.TPos + 184
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                sString = Pr.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText
                xPos = MyBase.LPos + 450
                yPos = MyBase.TPos + 274
                .DrawString(sString & "%", MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                sString = Pr.RpXML.SelectSingleNode("//UIData/UI_Assessment").InnerText
                xPos = MyBase.LPos + 720 - .MeasureString(sString, MyBase.BodyFont).Width
                yPos = MyBase.TPos + 300
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                sString = Pr.RpXML.SelectSingleNode("//UIData/UI_Interest").InnerText
                xPos = MyBase.LPos + 720 - .MeasureString(sString, MyBase.BodyFont).Width
                yPos = MyBase.TPos + 343
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                sString = Pr.RpXML.SelectSingleNode("//UIData/UI_Penalty").InnerText
                xPos = MyBase.LPos + 720 - .MeasureString(sString, MyBase.BodyFont).Width
                yPos = MyBase.TPos + 402
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                sString = Pr.RpXML.SelectSingleNode("//UIData/UI_Outstanding").InnerText
                xPos = MyBase.LPos + 720 - .MeasureString(sString, MyBase.BodyFont).Width
                yPos = MyBase.TPos + 435
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                sString = Pr.RpXML.SelectSingleNode("//UIData/UI_Adjustment").InnerText
                xPos = MyBase.LPos + 720 - .MeasureString(sString, MyBase.BodyFont).Width
                yPos = MyBase.TPos + 500
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)
            End If

            If Pr.IsDisplayed Or bPrintData Then
                ' The older form has one box covering sale, discontinuance and address change, but
                ' only Sold is read here. CeasedEmployment and AddressChanged do not mark it.
                If Pr.RpXML.SelectSingleNode("//AdditionalData/Sold").InnerText = "True" Then
                    ' The X lands inside the box at 40 to 61 and 491 to 506. Only the Sold element
                    ' can put it there.
                    xPos = MyBase.LPos + 44
                    yPos = MyBase.TPos + 491
                    .DrawString("X", MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)
                End If

                sString = Pr.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
                xPos = MyBase.LPos + 720 - .MeasureString(sString, MyBase.BodyFont).Width
                yPos = MyBase.TPos + 149
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                sString = Pr.RpXML.SelectSingleNode("//UIData/UI_ExcessWages").InnerText
                xPos = MyBase.LPos + 720 - .MeasureString(sString, MyBase.BodyFont).Width
                yPos = MyBase.TPos + 195
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                sString = Pr.RpXML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText
                xPos = MyBase.LPos + 720 - .MeasureString(sString, MyBase.BodyFont).Width
                yPos = MyBase.TPos + 227
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                sString = Pr.RpXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText
                xPos = MyBase.LPos + 720 - .MeasureString(sString, MyBase.BodyFont).Width
                yPos = MyBase.TPos + 269
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                ' The total prints at 535, inside item 13's cell from 522 to 553.
                sString = Pr.RpXML.SelectSingleNode("//UIData/UI_TotalAmountDue").InnerText
                xPos = MyBase.LPos + 720 - .MeasureString(sString, MyBase.BodyFont).Width
                yPos = MyBase.TPos + 535
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                ' The counts print at y 584, above the month underlines at 599, and are
                ' right-aligned to 510, 650 and 780.
                sString = Pr.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText
                xPos = MyBase.LPos + 510 - .MeasureString(sString, MyBase.BodyFont).Width
                yPos = MyBase.TPos + 584
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                sString = Pr.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText
                xPos = MyBase.LPos + 650 - .MeasureString(sString, MyBase.BodyFont).Width
                yPos = MyBase.TPos + 584
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                sString = Pr.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText
                xPos = MyBase.LPos + 780 - .MeasureString(sString, MyBase.BodyFont).Width
                yPos = MyBase.TPos + 584
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                ' The older form has a SIGNED line where the newer one has NAME, so Signatory/Name
                ' is not printed. Only title, SSN and phone are filled in.
                sString = Pr.RpXML.SelectSingleNode("//Signatory/Title").InnerText
                xPos = MyBase.LPos + 110
                yPos = MyBase.TPos + 588
                .DrawString(sString, lfField, MyBase.BodyBrush, xPos, yPos)

                sString = Pr.RpXML.SelectSingleNode("//Signatory/SSAN").InnerText
                xPos = MyBase.LPos + 110
                yPos = MyBase.TPos + 604
                .DrawString(sString, lfField, MyBase.BodyBrush, xPos, yPos)

                sString = Pr.RpXML.SelectSingleNode("//Signatory/Telephone").InnerText
                xPos = MyBase.LPos + 280
                yPos = MyBase.TPos + 604
                .DrawString(sString, lfField, MyBase.BodyBrush, xPos, yPos)

                ' This layout's first preparer line is labeled SIGNATURE, so Preparer/Name is not
                ' printed. Only the phone and the joined address are filled in.
                sString = Pr.RpXML.SelectSingleNode("//Preparer/Telephone").InnerText
                xPos = MyBase.LPos + 730
                yPos = MyBase.TPos + 621
                .DrawString(sString, lfField, MyBase.BodyBrush, xPos, yPos)

                sString = Pr.RpXML.SelectSingleNode("//Preparer/Street1").InnerText
                sString = sString & " " & Pr.RpXML.SelectSingleNode("//Preparer/Street2").InnerText
                sString = sString & " " & Pr.RpXML.SelectSingleNode("//Preparer/City").InnerText
                sString = sString & " " & Pr.RpXML.SelectSingleNode("//Preparer/State").InnerText
                sString = sString & " " & Pr.RpXML.SelectSingleNode("//Preparer/PostalCode").InnerText
                xPos = MyBase.LPos + 470
                yPos = MyBase.TPos + 637
                .DrawString(sString, lfField, MyBase.BodyBrush, xPos, yPos)

                Dim nLine As Integer = 0
                ' As in PrintPrimary, this layout lists Page 1 whatever Pr.Page is. The rows land
                ' 11 units below the rules at 674 + n*32.5 drawn in the form layer.
                xnlEmployees = Pr.RpXML.SelectNodes("//Page[@Number=1]/Employee")
                For Each xnEmployee In xnlEmployees
                    ' Row 0 prints at 685 against the rule at 674, and row 8 at 945. The loop is
                    ' not capped at nine; a tenth row would print at 977.5, inside the page-total
                    ' row.
                    yPos = MyBase.TPos + 685 + CSng(nLine * 32.5)
                    sString = xnEmployee.SelectSingleNode("SSAN").InnerText
                    If sString.Length = 11 Then
                        xPos = MyBase.LPos + 80
                        .DrawString(sString.Substring(0, 3), MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)
                        xPos = MyBase.LPos + 138
                        .DrawString(sString.Substring(4, 2), MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)
                        xPos = MyBase.LPos + 190
                        .DrawString(sString.Substring(7, 4), MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)
                    End If

                    sString = xnEmployee.SelectSingleNode("FirstName").InnerText.ToUpper()
                    If sString.Length > 0 Then
                        sString = sString.Substring(0, 1)
                        xPos = MyBase.LPos + 259
                        .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)
                    End If

                    sString = xnEmployee.SelectSingleNode("MiddleName").InnerText.ToUpper()
                    If sString.Length > 0 Then
                        sString = sString.Substring(0, 1)
                        xPos = MyBase.LPos + 287
                        .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)
                    End If

                    sString = xnEmployee.SelectSingleNode("LastName").InnerText
                    xPos = MyBase.LPos + 320
                    .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                    sString = xnEmployee.SelectSingleNode("UIWages").InnerText
                    ' The older main page ends wages at 715. Its wages column also spans 595 to
                    ' 730.
                    xPos = MyBase.LPos + 715 - .MeasureString(sString, MyBase.BodyFont).Width
                    .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                    nLine += 1

                Next xnEmployee

                ' LastPage prints at y 974, level with "OF" and "PAGES", while the total below
                ' uses 976.
                sString = Pr.RpXML.SelectSingleNode("//WageList/LastPage").InnerText
                xPos = MyBase.LPos + 200
                yPos = MyBase.TPos + 974
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                ' The total is Page 1's stored UIWages, right-aligned to 715 like the employee
                ' wages in this layout.
                sString = Pr.RpXML.SelectSingleNode("//Page[@Number=1]/UIWages").InnerText
                xPos = MyBase.LPos + 715 - .MeasureString(sString, MyBase.BodyFont).Width
                yPos = MyBase.TPos + 976
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)
            End If
        End With

    End Sub

    ''' <summary>
    ''' Draws the older continuation sheet. Apart from positions and its 32.5 row step, it reads and
    ''' prints the same values as PrintContinuation.
    ''' </summary>
    Friend Sub PrintContinuation1999(ByVal xnPage As XmlNode)

        ' Begin print of form

        MyBase.LMargin -= 24
        ' This layout shifts by 24 and 31, applied equally to both coordinate pairs.
        MyBase.TMargin -= 31
        MyBase.LPos -= 24
        MyBase.TPos -= 31

        Dim nLine As Integer
        Dim dImage As Bitmap
        Dim brFill As SolidBrush
        Dim lfFont As Font
        Dim prLine As Pen = New Pen(Color.Black)
        prLine.Width = 3
        Dim prBox As Pen = New Pen(Color.Black)
        prBox.Width = 4
        Dim brShadeColor As Color
        Dim sString As String
        Dim yPos, xPos As Single
        Dim nEmployee As Integer
        Dim xnEmployee As XmlNode

        brFill = New SolidBrush(brShadeColor)
        With Pr.Graphics

            If MyBase.Permission = False Then
                yPos = MyBase.Header("", "", "None")
                xPos = MyBase.LPos
                MyBase.NoPermission(xPos, yPos)
                Return
            End If

            If Pr.IsDisplayed Or bPrintForm Then

                ' The seal is drawn at 48, 47 and scaled to 70 by 65, a little smaller than the 73
                ' by 66 on the current continuation sheet.
                dImage = My.Resources.MO_Seal
                dImage.MakeTransparent(Color.White)

                xPos = MyBase.LMargin + 48
                yPos = MyBase.TMargin + 47
                .DrawImage(dImage, xPos, yPos, 70, 65)
                dImage.Dispose()

                lfFont = New Font("Arial", 9, FontStyle.Regular)
                xPos = MyBase.LMargin + 125
                yPos = MyBase.TMargin + 47
                .DrawString("MISSOURI DEPARTMENT OF LABOR AND INDUSTRIAL RELATIONS", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 125
                yPos = MyBase.TMargin + 60
                .DrawString("DIVISION OF EMPLOYMENT SECURITY", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 720
                yPos = MyBase.TMargin + 62
                .DrawString("P.O. Box 888", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 619
                yPos = MyBase.TMargin + 78
                .DrawString("Jefferson City, MO 65102-0888", lfFont, MyBase.BodyBrush, xPos, yPos)

                lfFont = New Font("Arial", 12, FontStyle.Bold)
                xPos = MyBase.LMargin + 125
                yPos = MyBase.TMargin + 78
                .DrawString("Missouri Quarterly Wage Report", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 125
                yPos = MyBase.TMargin + 99
                .DrawString("CONTINUATION SHEET", lfFont, MyBase.BodyBrush, xPos, yPos)

                xPos = MyBase.LMargin + 55
                yPos = MyBase.TMargin + 121
                ' The double rule here is at 121 and 124, one unit lower than on the current
                ' sheet. The header dividers at 449 and 576 start from 124.
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 736, yPos)
                xPos = MyBase.LMargin + 55
                yPos = MyBase.TMargin + 124
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 736, yPos)

                lfFont = New Font("Arial", 8, FontStyle.Regular)
                xPos = MyBase.LMargin + 57
                yPos = MyBase.TMargin + 125
                .DrawString("Print in this space employer's name and account number as shown on", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 57
                yPos = MyBase.TMargin + 140
                .DrawString("Form MODES-4", lfFont, MyBase.BodyBrush, xPos, yPos)

                lfFont = New Font("Arial", 8, FontStyle.Bold)
                xPos = MyBase.LMargin + 143
                yPos = MyBase.TMargin + 140
                .DrawString("Missouri Quarterly Contribution and Wage Report", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 449
                yPos = MyBase.TMargin + 124
                ' This divider ends at TMargin+225, the table box top, and splits the header into
                ' the name/account cell and the quarter/year cell.
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos, MyBase.TMargin + 225)

                lfFont = New Font("Arial", 8, FontStyle.Regular)
                xPos = MyBase.LMargin + 450
                yPos = MyBase.TMargin + 125
                .DrawString("Calendar Quarter/Year", lfFont, MyBase.BodyBrush, xPos, yPos)

                lfFont = New Font("Arial", 10, FontStyle.Bold)
                xPos = MyBase.LMargin + 620
                yPos = MyBase.TMargin + 174
                ' This notice, at 620, 174 in the right header cell, appears only in this layout.
                .DrawString("Type or print in ink", lfFont, MyBase.BodyBrush, xPos, yPos)

                xPos = MyBase.LMargin + 57
                yPos = MyBase.TMargin + 225
                ' The table box spans 57 to 793 across and 225 to 926 down. The heading strip runs
                ' from 225 to the first rule at 245.
                .DrawRectangle(MyBase.BorderPen, xPos, yPos, 736, 701)

                ' Rules at 245 + n*32.5, the last at 895. With the box bottom at 926, that is 21
                ' rows, which the employee loop fills 12 units below each rule.
                For nLine = 0 To 20
                    xPos = MyBase.LMargin + 57
                    yPos = MyBase.TMargin + 245 + (nLine * 32.5)
                    .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 736, yPos)
                Next

                ' The page-total row runs from 925 to 958, with its bottom rule from 57 to 712.
                ' The dividers at 276, 576 and 712 reach 957 and split the row into the page
                ' cells, the label and the amount.
                xPos = MyBase.LMargin + 57
                yPos = MyBase.TMargin + 958
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos + 655, yPos)
                xPos = MyBase.LMargin + 57
                yPos = MyBase.TMargin + 925
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos, yPos + 33)
                ' Column edges here are 57-122, 122-163 and 163-247 for the SSN parts, 247-276,
                ' 276-304, 304-576, 576-712 and 712-793. The SSN dividers run 245 to 925. The data
                ' offsets 77, 134, 186, 256, 284 and 315 and the right edge of 700 match
                ' PrintContinuation.
                xPos = MyBase.LMargin + 122
                yPos = MyBase.TMargin + 245
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos, yPos + 680)
                xPos = MyBase.LMargin + 163
                yPos = MyBase.TMargin + 245
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos, yPos + 680)
                xPos = MyBase.LMargin + 247
                yPos = MyBase.TMargin + 225
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos, yPos + 700)
                xPos = MyBase.LMargin + 276
                yPos = MyBase.TMargin + 225
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos, yPos + 732)
                xPos = MyBase.LMargin + 304
                yPos = MyBase.TMargin + 225
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos, yPos + 700)
                xPos = MyBase.LMargin + 576
                yPos = MyBase.TMargin + 124
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos, yPos + 833)
                xPos = MyBase.LMargin + 712
                yPos = MyBase.TMargin + 225
                .DrawLine(MyBase.BorderPen, xPos, yPos, xPos, yPos + 732)

                lfFont = New Font("Arial", 5, FontStyle.Regular)
                xPos = MyBase.LMargin + 111
                yPos = MyBase.TMargin + 230
                .DrawString("16. Social Security Number", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 254
                yPos = MyBase.TMargin + 226
                .DrawString("First", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 252
                yPos = MyBase.TMargin + 235
                .DrawString("Initial", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 279
                yPos = MyBase.TMargin + 226
                .DrawString("Middle", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 281
                yPos = MyBase.TMargin + 235
                .DrawString("Initial", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 395
                yPos = MyBase.TMargin + 230
                .DrawString("17. Worker Name (Last Name)", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 592
                yPos = MyBase.TMargin + 230
                .DrawString("18. Total Wages Paid This Quarter", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 729
                yPos = MyBase.TMargin + 230
                .DrawString("19. Probationary", lfFont, MyBase.BodyBrush, xPos, yPos)

                lfFont = New Font("Arial", 7, FontStyle.Regular)
                xPos = MyBase.LMargin + 60
                ' The data layer prints Pr.Page at LPos+120 and LastPage at 200 on this row, at
                ' TPos+934.
                yPos = MyBase.TMargin + 936
                .DrawString("20. PAGE", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 160
                yPos = MyBase.TMargin + 936
                .DrawString("OF", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 238
                yPos = MyBase.TMargin + 936
                .DrawString("PAGES", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 485
                yPos = MyBase.TMargin + 936
                .DrawString("TOTAL THIS PAGE", lfFont, MyBase.BodyBrush, xPos, yPos)

                lfFont = New Font("Arial", 8, FontStyle.Regular)
                xPos = MyBase.LMargin + 150
                yPos = MyBase.TMargin + 961
                ' The instruction lines at 961, 977 and 993 sit below the page-total row, which
                ' ends at 958.
                .DrawString("Be sure that each page carries employer's name, account number, page number and calendar quarter and year.", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 125
                yPos = MyBase.TMargin + 977
                .DrawString("Return the original completed form to the Division of Employment Security, P.O. Box 888, Jefferson City, MO 65102-0888.", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 368
                yPos = MyBase.TMargin + 993
                .DrawString("Retain copy for your file.", lfFont, MyBase.BodyBrush, xPos, yPos)

                lfFont = New Font("Arial", 7, FontStyle.Regular)
                xPos = MyBase.LMargin + 690
                yPos = MyBase.TMargin + 1005
                .DrawString("MODES-10B (12-99) AI", lfFont, MyBase.BodyBrush, xPos, yPos)
                xPos = MyBase.LMargin + 770
                yPos = MyBase.TMargin + 1020
                .DrawString("Cont.", lfFont, MyBase.BodyBrush, xPos, yPos)

            End If

            If Pr.IsDisplayed Or bPrintCompany Then
                xPos = MyBase.LPos + 70
                yPos = MyBase.TPos + 165
                ' The same header values as PrintContinuation: the uppercased name fitted to 370
                ' at LPos+70, TPos+165; the account number below it at 185; and quarter/year at
                ' 490, 165.
                sString = Pr.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper()
                sString = MyBase.ReduceDataToFitSize(sString, 370, MyBase.BodyFont)
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                sString = Pr.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
                xPos = MyBase.LPos + 70
                yPos = MyBase.TPos + 185
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                sString = Pr.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
                sString = sString & "/" & Pr.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
                xPos = MyBase.LPos + 490
                yPos = MyBase.TPos + 165
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

            End If

            If Pr.IsDisplayed Or bPrintData Then

                nEmployee = 0
                For Each xnEmployee In xnPage.SelectNodes("Employee")
                    ' Row 0 prints at 257 and row 20 at 907, inside the box ending at 926. A 22nd
                    ' employee would print at 939.5, on the page-number row.
                    yPos = MyBase.TPos + 257 + CSng(nEmployee * 32.5)

                    ' The SSN offsets 77, 134 and 186 fall in this layout's SSN cells 57-122,
                    ' 122-163 and 163-247.
                    sString = xnEmployee.SelectSingleNode("SSAN").InnerText
                    If sString.Length = 11 Then
                        xPos = MyBase.LPos + 77
                        .DrawString(sString.Substring(0, 3), MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)
                        xPos = MyBase.LPos + 134
                        .DrawString(sString.Substring(4, 2), MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)
                        xPos = MyBase.LPos + 186
                        .DrawString(sString.Substring(7, 4), MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)
                    End If

                    sString = xnEmployee.SelectSingleNode("FirstName").InnerText.ToUpper()
                    If sString.Length > 0 Then
                        sString = sString.Substring(0, 1)
                        xPos = MyBase.LPos + 256
                        .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)
                    End If

                    sString = xnEmployee.SelectSingleNode("MiddleName").InnerText.ToUpper()
                    If sString.Length > 0 Then
                        sString = sString.Substring(0, 1)
                        xPos = MyBase.LPos + 284
                        .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)
                    End If

                    sString = xnEmployee.SelectSingleNode("LastName").InnerText
                    xPos = MyBase.LPos + 315
                    .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                    ' The wages right edge at 700 sits inside this sheet's 576 to 712 wages
                    ' column.
                    sString = xnEmployee.SelectSingleNode("UIWages").InnerText
                    xPos = MyBase.LPos + 700 - .MeasureString(sString, MyBase.BodyFont).Width
                    .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                    nEmployee += 1
                Next

                ' Pr.Page and LastPage share y 934, and the total below uses 936, the same as the
                ' current sheet.
                yPos = MyBase.TPos + 934
                sString = Pr.Page
                xPos = MyBase.LPos + 120
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                sString = Pr.RpXML.SelectSingleNode("//WageList/LastPage").InnerText
                xPos = MyBase.LPos + 200
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

                ' The total is looked up by Pr.Page, not taken from xnPage, so it matches the rows
                ' drawn only when xnPage is that same Page element.
                sString = Pr.RpXML.SelectSingleNode("//Page[@Number=" & Pr.Page.ToString() & "]/UIWages").InnerText
                xPos = MyBase.LPos + 700 - .MeasureString(sString, MyBase.BodyFont).Width
                yPos = MyBase.TPos + 936
                .DrawString(sString, MyBase.BodyFont, MyBase.BodyBrush, xPos, yPos)

            End If

        End With
    End Sub

End Class
