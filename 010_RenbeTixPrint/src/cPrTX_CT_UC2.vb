' Draws one printed page of a Connecticut quarterly unemployment filing onto PrArgs.Graphics.
' Print chooses one of three page methods from PrArgs.Page and passes each the Page element whose
' Number attribute matches, taken from the shared report XML in PrArgs.RpXML. Each page method
' runs in the same order: it creates its pen and brush and shifts the inherited origin fields. If
' Permission is False it stops at Header and NoPermission; otherwise it draws the static art, the
' data body and the footer, each gated by PrArgs.IsDisplayed or by a flag the constructor chose.
' Static art is placed at offsets from leftEdge and topEdge and data mostly at offsets from XStart
' and YStart; both pairs are shifted by the same amounts. Amounts arrive as text and are split
' into dollars and cents at fixed character positions, and each method disposes the fonts, pen and
' brush it created before returning.
Imports System.Drawing.Printing

''' <summary>
''' Draws one page of the Connecticut quarterly filing per Print call: the UC-2 contribution
''' return with its instructions, the UC-5A earnings report, or a UC-5B continuation sheet. Each
''' page has three layers. The header is the static form art. The body holds company identity,
''' period, rate and barcode. The footer holds counts, amounts and employee rows.
''' </summary>
Public Class cPrTX_CT_UC2 : Inherits cPrBase

    ''' <summary>
    ''' These three flags are set only in the constructor, from OutputType. Any OutputType other
    ''' than 1, 2 or 3 leaves all three False, so a printed page gets none of the layers and
    ''' only an on-screen display still draws them.
    ''' </summary>
    Private PrintHeader As Boolean
    ''' <summary>
    ''' Gates the section that draws company name, address, registration number, period, rate and
    ''' barcode on the cover letter and the UC-5A page. The continuation sheet has no such section,
    ''' so this flag changes nothing there.
    ''' </summary>
    Private PrintBody As Boolean
    ''' <summary>
    ''' Gates the section that draws employee counts, amounts, signatory lines and employee rows. On
    ''' the continuation sheet it also gates the registration number, employer name, quarter-end
    ''' date and sheet number.
    ''' </summary>
    Private PrintFooter As Boolean

#Region " Initialization "
    '*****************************************************************************************************************************
    ' Initialization
    '*****************************************************************************************************************************
    Sub New(ByVal au_PrArgs As cPrBase.PrArgsType)
        ' PrArgs is assigned before InitPage and before the flags are chosen; Print and every
        ' page method read it.
        Me.PrArgs = au_PrArgs
        InitPage()
        ' Type 1 draws the full form. Types 2 and 3 leave out the static art so only data
        ' lands on pre-printed stock: type 2 keeps the body and footer, type 3 only the
        ' footer.
        Select Case Me.PrArgs.OutputType
            ' With type 1 all three flags are True, so printed output matches what the screen
            ' shows.
            Case 1 : Me.PrintHeader = True : Me.PrintBody = True : Me.PrintFooter = True
            Case 2 : Me.PrintHeader = False : Me.PrintBody = True : Me.PrintFooter = True
            Case 3 : Me.PrintHeader = False : Me.PrintBody = False : Me.PrintFooter = True
        End Select
    End Sub
#End Region

    ''' <summary>
    ''' Releases the font being replaced and returns its successor.
    ''' </summary>
    Private Shared Function NextFont(ByVal oldFont As Font, ByVal newFont As Font) As Font
        ' Disposing the outgoing font before returning the new one keeps only one live Font in
        ' each method's MyFont variable. On a method's first call oldFont is Nothing and newFont
        ' is returned unchanged.
        If oldFont IsNot Nothing Then oldFont.Dispose()
        Return newFont
    End Function

    ''' <summary>
    ''' Each call draws exactly one page, chosen only by PrArgs.Page, so a full filing takes one
    ''' Print call per page number. The origin fields are shifted on every call, as the page methods
    ''' show.
    ''' </summary>
    Sub Print()
        ' Pages 2 and up need a Page element whose Number matches, because their footer
        ' sections read Employee and UIWages from xn; if none matches, xn is Nothing. Page 1
        ' does not use xn.
        Dim xn As Xml.XmlNode = PrArgs.RpXML.SelectSingleNode("//Page[@Number=" & PrArgs.Page & "]")
        ' Page 1 is the UC-2 return, page 2 the UC-5A, and every later page a UC-5B
        ' continuation sheet that numbers itself as Page - 2.
        Select Case PrArgs.Page
            ' The cover letter takes no Page element. It reads only document-wide nodes such as
            ' Company, ReportPeriod, UIData, EmployeeCount and Signatory.
            Case 1 'Quarterly Report
                PrintCoverLetter()
            Case 2 'Header
                ' The UC-5A page uses xn for its employee rows and for its page wage total.
                PrintPage1(xn)
            Case Else 'Body
                ' Every Page value other than 1 and 2 ends up here. The sheet prints Page - 2 as
                ' its own number, so page 5 prints 3.
                PrintPage2(xn)
        End Select
    End Sub

#Region " Cover Letter "
    '*****************************************************************************************************************************
    ' Cover Letter (Instructions Page)
    '*****************************************************************************************************************************
    Friend Sub PrintCoverLetter()
        ' i indexes the company address lines in the body section.
        Dim i As Integer

        'The following line sets the color and width of the lines in the box
        Dim RegularPen As New Pen(Color.Black)
        ' In this method RegularPen draws only the heavy quarter box at the top right; every other
        ' rule and frame uses the inherited _PenBlack.
        RegularPen.Width = 2.2
        Dim gray As Brush = New SolidBrush(Color.LightGray)

        ' The shift is applied to the inherited origin fields, not to locals. Every call moves
        ' the origin 32 left and 25 up again, so a second call on the same instance draws
        ' further off. The cover letter uses 25 and the other two pages 23.
        leftEdge -= 32
        topEdge -= 25
        XStart -= 32
        YStart -= 25

        ' MyFont starts as Nothing so the first NextFont call has nothing to dispose. The check
        ' before the final Dispose also covers a run in which no font was ever created, for
        ' example a printed OutputType 2 page where the header section is skipped and the footer
        ' creates the first font.
        Dim MyFont As System.Drawing.Font = Nothing
        Dim ss As String
        Dim sf As Single
        Dim sf2 As Single

        ' g is a shortcut to PrArgs.Graphics. Every DrawString, DrawLine, DrawRectangle and
        ' MeasureString in this method goes to that one surface, and so does the barcode.
        Dim g As Graphics = PrArgs.Graphics

        ' Without Permission the page is drawn by Header and NoPermission alone.
        ' Header's return value becomes the y where NoPermission starts, and the header,
        ' body and footer blocks below are skipped entirely.
        If Me.Permission = False Then
            sf2 = Header("", "", "None")
            sf = XStart
            NoPermission(sf, sf2)
            ' The pen and brush are disposed here because Exit Sub skips the cleanup at the end of
            ' the method. MyFont is still Nothing on this path, so it needs no disposal.
            RegularPen.Dispose()
            gray.Dispose()
            Exit Sub
        End If

        ' On screen every layer is drawn whatever OutputType says; the flags only thin out
        ' printed output.
        If PrArgs.IsDisplayed Or Me.PrintHeader Then

            'Print form title
            MyFont = NextFont(MyFont, New Font("Arial", 14.6, FontStyle.Bold))
            ' From here on, static art is placed at offsets from leftEdge and topEdge, which
            ' already include the shift applied above.
            sf = leftEdge + 220
            sf2 = topEdge + 30
            g.DrawString("PLEASE READ THE INSTRUCTIONS", MyFont, _BrushBlack, sf, sf2)

            'Print rev-date
            MyFont = NextFont(MyFont, New Font("Arial", 6.8, FontStyle.Regular))
            sf = leftEdge + 30
            sf2 = topEdge + 37
            g.DrawString("REV", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 51
            sf2 = topEdge + 37
            g.DrawString("(11/09/05)", MyFont, _BrushBlack, sf, sf2)

            'Print notice not to staple anything to this page
            MyFont = NextFont(MyFont, New Font("Arial", 8, FontStyle.Regular))
            ' The doubled spaces are part of the caption strings and widen the printed text; other
            ' captions on this page use the same spacing.
            ss = "Do  not  staple  anything  to  this  page"
            sf = leftEdge + 32
            sf2 = topEdge + 56
            g.DrawString(ss, MyFont, _BrushBlack, sf, sf2)

            'Print form title
            MyFont = NextFont(MyFont, New Font("Arial", 8, FontStyle.Bold))
            sf = leftEdge + 297
            sf2 = topEdge + 54
            g.DrawString("EMPLOYER  CONTRIBUTION  RETURN", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 344
            sf2 = topEdge + 68
            g.DrawString("Form  Conn  UC-2", MyFont, _BrushBlack, sf, sf2)

            'Print rev-date
            sf = leftEdge + 702
            sf2 = topEdge + 42
            ' The heavy box spans x 702 to 826 and y 42 to 72. It frames the quarter/year value
            ' that the body section draws at offset 738, 47, next to the small Qtr. caption.
            g.DrawRectangle(RegularPen, sf, sf2, 124, 30)
            MyFont = NextFont(MyFont, New Font("Arial", 6.5, FontStyle.Regular))
            sf = leftEdge + 704
            sf2 = topEdge + 52
            g.DrawString("Qtr.", MyFont, _BrushBlack, sf, sf2)

            'Main Grid
            sf = leftEdge + 32
            sf2 = topEdge + 86
            ' The main grid is 798 wide and 75 tall. Its dividers at 275, 700, 744 and 790
            ' separate the agency cell, the instruction text and three month columns, and the
            ' footer fills those columns with employee counts at x 704, 747 and 793.
            g.DrawRectangle(_PenBlack, sf, sf2, 798, 75)
            sf = leftEdge + 275
            sf2 = topEdge + 86
            g.DrawLine(_PenBlack, sf, sf2, sf, sf2 + 75)
            sf = leftEdge + 700
            sf2 = topEdge + 86
            g.DrawLine(_PenBlack, sf, sf2, sf, sf2 + 75)
            sf = leftEdge + 744
            sf2 = topEdge + 86
            g.DrawLine(_PenBlack, sf, sf2, sf, sf2 + 75)
            sf = leftEdge + 790
            sf2 = topEdge + 86
            g.DrawLine(_PenBlack, sf, sf2, sf, sf2 + 75)

            'Agency address
            MyFont = NextFont(MyFont, New Font("Arial", 8, FontStyle.Regular))
            ' The agency block fills the left cell as five lines, 12 units apart, from y 93 to
            ' 141.
            sf = leftEdge + 35
            sf2 = topEdge + 93
            g.DrawString("CONNECTICUT DEPARTMENT OF LABOR", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 35
            sf2 = topEdge + 105
            g.DrawString("EMPLOYMENT SECURITY DIVISION", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 35
            sf2 = topEdge + 117
            g.DrawString("P. O.  BOX  2940", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 35
            sf2 = topEdge + 129
            g.DrawString("HARTFORD,  CT  06104 - 2940", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 35
            sf2 = topEdge + 141
            g.DrawString("(860)263 - 6470", MyFont, _BrushBlack, sf, sf2)

            'Employee count instructions
            ss = "ENTER  AT  RIGHT  A  COUNT  OF  ALL  FULL-TIME  AND  PART-TIME"
            ' The five instruction lines step down 12 units to match the agency lines in the left
            ' cell. The x values vary between 296 and 299 only to nudge individual lines.
            sf = leftEdge + 299
            sf2 = topEdge + 93
            g.DrawString(ss, MyFont, _BrushBlack, sf, sf2)
            ss = "WORKERS  IN  COVERED  EMPLOYMENT  WHO  PERFORMED  SERVICES"
            sf = leftEdge + 296
            sf2 = topEdge + 105
            g.DrawString(ss, MyFont, _BrushBlack, sf, sf2)
            ss = "DURING  OR  RECEIVED  PAY  FOR  THE  PAYROLL  PERIOD  WHICH"
            sf = leftEdge + 299
            sf2 = topEdge + 117
            g.DrawString(ss, MyFont, _BrushBlack, sf, sf2)
            ss = "INCLUDES  THE  12TH  OF  THE  MONTH.  IF  NO  EMPLOYMENT"
            sf = leftEdge + 299
            sf2 = topEdge + 129
            g.DrawString(ss, MyFont, _BrushBlack, sf, sf2)
            ss = "IN  THE  PAYROLL  PERIOD,  ENTER  ZERO."
            sf = leftEdge + 298
            sf2 = topEdge + 141
            g.DrawString(ss, MyFont, _BrushBlack, sf, sf2)

            'Month headings
            MyFont = NextFont(MyFont, New Font("Arial", 6, FontStyle.Regular))
            ' This 6-point font also serves the DOLLARS and CENTS captions further down without
            ' another NextFont call; the font changes again before the numbered instructions.
            sf = leftEdge + 702
            sf2 = topEdge + 96
            g.DrawString("1ST", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 705
            sf2 = topEdge + 104
            g.DrawString("MONTH", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 746
            sf2 = topEdge + 96
            g.DrawString("2ND", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 746
            sf2 = topEdge + 104
            g.DrawString("MONTH", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 792
            sf2 = topEdge + 96
            g.DrawString("3RD", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 792
            sf2 = topEdge + 104
            g.DrawString("MONTH", MyFont, _BrushBlack, sf, sf2)

            'Sub-Grid
            sf = leftEdge + 657
            sf2 = topEdge + 161
            g.DrawRectangle(_PenBlack, sf, sf2, 173, 370)
            sf = leftEdge + 791
            sf2 = topEdge + 161
            ' The dollars/cents divider stops above the rate row (y 314 to 344) and resumes
            ' below it, so the decimal rate at x 781 can cross where the divider would be.
            g.DrawLine(_PenBlack, sf, sf2, sf, sf2 + 152)
            sf = leftEdge + 791
            sf2 = topEdge + 344
            g.DrawLine(_PenBlack, sf, sf2, sf, sf2 + 187)
            sf = leftEdge + 657
            sf2 = topEdge + 179
            g.DrawLine(_PenBlack, sf, sf2, sf + 173, sf2)
            sf = leftEdge + 657
            sf2 = topEdge + 219
            g.DrawLine(_PenBlack, sf, sf2, sf + 173, sf2)
            sf = leftEdge + 657
            sf2 = topEdge + 284
            g.DrawLine(_PenBlack, sf, sf2, sf + 173, sf2)
            sf = leftEdge + 657
            sf2 = topEdge + 314
            g.DrawLine(_PenBlack, sf, sf2, sf + 173, sf2)
            sf = leftEdge + 657
            sf2 = topEdge + 344
            g.DrawLine(_PenBlack, sf, sf2, sf + 173, sf2)
            sf = leftEdge + 657
            sf2 = topEdge + 379
            g.DrawLine(_PenBlack, sf, sf2, sf + 173, sf2)
            sf = leftEdge + 657
            sf2 = topEdge + 416
            g.DrawLine(_PenBlack, sf, sf2, sf + 173, sf2)
            sf = leftEdge + 657
            sf2 = topEdge + 441
            g.DrawLine(_PenBlack, sf, sf2, sf + 173, sf2)
            sf = leftEdge + 657
            sf2 = topEdge + 483
            g.DrawLine(_PenBlack, sf, sf2, sf + 173, sf2)

            'Print sub-grid
            sf = leftEdge + 700
            sf2 = topEdge + 166
            g.DrawString("DOLLARS", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 790
            sf2 = topEdge + 166
            g.DrawString("CENTS", MyFont, _BrushBlack, sf, sf2)

            '<Instructions>
            MyFont = NextFont(MyFont, New Font("Arial", 8, FontStyle.Regular))
            sf = leftEdge + 355
            sf2 = topEdge + 174
            g.DrawString("1.", MyFont, _BrushBlack, sf, sf2)
            ss = "Total gross wages paid to all employees"
            sf = leftEdge + 370
            sf2 = topEdge + 174
            g.DrawString(ss, MyFont, _BrushBlack, sf, sf2)
            ss = "for work performed in Connecticut this"
            sf = leftEdge + 370
            sf2 = topEdge + 186
            g.DrawString(ss, MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 370
            sf2 = topEdge + 198
            g.DrawString("quarter.", MyFont, _BrushBlack, sf, sf2)

            sf = leftEdge + 360
            sf2 = topEdge + 225
            g.DrawString("2.", MyFont, _BrushBlack, sf, sf2)
            ss = "Total wages paid within this quarter to"
            sf = leftEdge + 375
            sf2 = topEdge + 225
            g.DrawString(ss, MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 375
            sf2 = topEdge + 237
            g.DrawString("each employee in excess of", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 375
            sf2 = topEdge + 249
            g.DrawString("for current calendar year.", MyFont, _BrushBlack, sf, sf2)

            ss = "(This amount cannot be greater that line 1)"
            sf = leftEdge + 375
            sf2 = topEdge + 261
            g.DrawString(ss, MyFont, _BrushBlack, sf, sf2)

            sf = leftEdge + 360
            sf2 = topEdge + 287
            g.DrawString("3.", MyFont, _BrushBlack, sf, sf2)
            ss = "Total taxable wages (line 1 minus line 2)"
            sf = leftEdge + 375
            sf2 = topEdge + 287
            g.DrawString(ss, MyFont, _BrushBlack, sf, sf2)
            ss = "(This amount cannot be less than zero)"
            sf = leftEdge + 375
            sf2 = topEdge + 299
            g.DrawString(ss, MyFont, _BrushBlack, sf, sf2)

            sf = leftEdge + 360
            sf2 = topEdge + 323
            g.DrawString("4.", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 375
            sf2 = topEdge + 323
            g.DrawString("Contribution rate", MyFont, _BrushBlack, sf, sf2)

            sf = leftEdge + 360
            sf2 = topEdge + 348
            g.DrawString("5.", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 375
            sf2 = topEdge + 348
            g.DrawString("Amount of contribution", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 375
            sf2 = topEdge + 360
            g.DrawString("(contribution rate X line 3)", MyFont, _BrushBlack, sf, sf2)

            sf = leftEdge + 548
            sf2 = topEdge + 352
            g.DrawRectangle(_PenBlack, sf, sf2, 35, 23)
            MyFont = NextFont(MyFont, New Font("Arial", 6, FontStyle.Regular))
            sf = leftEdge + 534
            sf2 = topEdge + 339
            g.DrawString("office  use  only", MyFont, _BrushBlack, sf, sf2)
            MyFont = NextFont(MyFont, New Font("Arial", 8, FontStyle.Regular))

            sf = leftEdge + 360
            sf2 = topEdge + 384
            g.DrawString("6.", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 375
            sf2 = topEdge + 384
            g.DrawString("Add Late Filing Fee of twenty-five", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 375
            sf2 = topEdge + 396
            g.DrawString("dollars ($25). If applicable.", MyFont, _BrushBlack, sf, sf2)

            sf = leftEdge + 360
            sf2 = topEdge + 414
            g.DrawString("7.", MyFont, _BrushBlack, sf, sf2)
            ss = "Add interest at 1% per month times (X'S)"
            sf = leftEdge + 375
            sf2 = topEdge + 414
            g.DrawString(ss, MyFont, _BrushBlack, sf, sf2)
            ss = "the number of months. If applicable"
            sf = leftEdge + 375
            sf2 = topEdge + 426
            g.DrawString(ss, MyFont, _BrushBlack, sf, sf2)

            sf = leftEdge + 360
            sf2 = topEdge + 447
            g.DrawString("8.", MyFont, _BrushBlack, sf, sf2)
            ss = "Add penalty of ten percent (10%) or fifty"
            sf = leftEdge + 375
            sf2 = topEdge + 447
            g.DrawString(ss, MyFont, _BrushBlack, sf, sf2)
            ss = "dollars ($50) whichever is greater. If applicable"
            sf = leftEdge + 375
            sf2 = topEdge + 459
            g.DrawString(ss, MyFont, _BrushBlack, sf, sf2)

            sf = leftEdge + 360
            sf2 = topEdge + 482
            g.DrawString("9.", MyFont, _BrushBlack, sf, sf2)
            ss = "Amount of remittance enclosed with"
            sf = leftEdge + 375
            sf2 = topEdge + 482
            g.DrawString(ss, MyFont, _BrushBlack, sf, sf2)
            ss = "this return. Write your employer registration"
            sf = leftEdge + 375
            sf2 = topEdge + 494
            g.DrawString(ss, MyFont, _BrushBlack, sf, sf2)
            ss = "number on your check made payable to"
            sf = leftEdge + 375
            sf2 = topEdge + 506
            g.DrawString(ss, MyFont, _BrushBlack, sf, sf2)
            ss = "Administrator Unemployment Compensation."
            sf = leftEdge + 375
            sf2 = topEdge + 518
            g.DrawString(ss, MyFont, _BrushBlack, sf, sf2)
            '</Instructions>

            sf = leftEdge + 32
            sf2 = topEdge + 341
            ' Two overlapping rectangles starting at x 32 and x 133, together with the rows at y
            ' 372 and 406 and the divider at 161, form the identity cells under the agency block.
            ' The captions drawn next label those cells.
            g.DrawRectangle(_PenBlack, sf, sf2, 229, 115)
            sf = leftEdge + 133
            sf2 = topEdge + 341
            g.DrawRectangle(_PenBlack, sf, sf2, 205, 115)

            sf = leftEdge + 32
            sf2 = topEdge + 372
            g.DrawRectangle(_PenBlack, sf, sf2, 306, 34)
            sf = leftEdge + 32
            sf2 = topEdge + 406
            g.DrawRectangle(_PenBlack, sf, sf2, 306, 13)

            sf = leftEdge + 161
            sf2 = topEdge + 341
            g.DrawLine(_PenBlack, sf, sf2, sf, sf2 + 115)
            sf = leftEdge + 261
            sf2 = topEdge + 356
            ' This short rule at y 356 splits the report period cell into its caption row and the
            ' QTR and YR columns beneath it.
            g.DrawLine(_PenBlack, sf, sf2, sf + 77, sf2)

            'Sub-Grid
            MyFont = NextFont(MyFont, New Font("Arial", 5.6, FontStyle.Regular))
            sf = leftEdge + 39
            sf2 = topEdge + 350
            g.DrawString("REGISTRATION NO.", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 188
            sf2 = topEdge + 345
            g.DrawString("FEDERAL", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 173
            sf2 = topEdge + 357
            g.DrawString("IDENTIFICATION NO.", MyFont, _BrushBlack, sf, sf2)

            sf = leftEdge + 271
            sf2 = topEdge + 345
            g.DrawString("REPORT PERIOD", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 277
            sf2 = topEdge + 360
            g.DrawString("QTR", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 312
            sf2 = topEdge + 360
            g.DrawString("YR", MyFont, _BrushBlack, sf, sf2)

            sf = leftEdge + 42
            sf2 = topEdge + 408
            g.DrawString("LIABILITY DATE", MyFont, _BrushBlack, sf, sf2)

            sf = leftEdge + 134
            sf2 = topEdge + 409
            g.DrawString("SUC.", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 171
            sf2 = topEdge + 410
            g.DrawString("NOTIFICATION DATE", MyFont, _BrushBlack, sf, sf2)

            ' DUE DATE uses a larger font than the neighbouring captions. The body section draws
            ' the due date value at offset 268, 434, inside this cell.
            MyFont = NextFont(MyFont, New Font("Arial", 7.5, FontStyle.Regular))
            sf = leftEdge + 271
            sf2 = topEdge + 407
            g.DrawString("DUE DATE", MyFont, _BrushBlack, sf, sf2)

            '<Text>
            MyFont = NextFont(MyFont, New Font("Arial", 7.4, FontStyle.Regular))
            ss = "All  liable  Connecticut  employers  must  file  this  form  by  the"
            sf = leftEdge + 32
            sf2 = topEdge + 486
            g.DrawString(ss, MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 32
            sf2 = topEdge + 498
            ' The rule at y 498, 159 wide, underlines the start of the filing notice text.
            g.DrawLine(_PenBlack, sf, sf2, sf + 159, sf2)
            ss = "last  day  of  the  month  following  each  calendar  quarter."
            sf = leftEdge + 32
            sf2 = topEdge + 497
            g.DrawString(ss, MyFont, _BrushBlack, sf, sf2)

            ss = "I,  a  duly  authorized  representative  of  the  employer,  certify  that"
            sf = leftEdge + 32
            sf2 = topEdge + 526
            g.DrawString(ss, MyFont, _BrushBlack, sf, sf2)

            ss = "the  information  reported  herein  is  true  and  correct."
            sf = leftEdge + 32
            sf2 = topEdge + 536
            g.DrawString(ss, MyFont, _BrushBlack, sf, sf2)

            sf = leftEdge + 363
            sf2 = topEdge + 557
            ' The signature rule runs 500 units, from x 363 to 863. The four captions sit just
            ' below it, and the footer section draws the signatory values just above it.
            g.DrawLine(_PenBlack, sf, sf2, sf + 500, sf2)
            MyFont = NextFont(MyFont, New Font("Arial", 6, FontStyle.Regular))
            sf = leftEdge + 364
            sf2 = topEdge + 558
            g.DrawString("SIGNATURE", MyFont, _BrushBlack, sf, sf2)

            sf = leftEdge + 553
            sf2 = topEdge + 558
            g.DrawString("TITLE", MyFont, _BrushBlack, sf, sf2)

            sf = leftEdge + 661
            sf2 = topEdge + 558
            g.DrawString("DATE", MyFont, _BrushBlack, sf, sf2)

            sf = leftEdge + 749
            sf2 = topEdge + 558
            g.DrawString("PHONE  #", MyFont, _BrushBlack, sf, sf2)

            sf = leftEdge + 39
            sf2 = topEdge + 570
            ' A framed notice box 760 by 198 starts at y 570. Its heading, subheading and two
            ' numbered paragraphs are placed inside at fixed offsets, each paragraph line about 16
            ' units below the last.
            g.DrawRectangle(_PenBlack, sf, sf2, 760, 198)
            MyFont = NextFont(MyFont, New Font("Arial", 14, FontStyle.Bold))
            sf = leftEdge + 321
            sf2 = topEdge + 574
            g.DrawString("IMPORTANT", MyFont, _BrushBlack, sf, sf2)
            MyFont = NextFont(MyFont, New Font("Arial", 10, FontStyle.Regular))
            sf = leftEdge + 297
            sf2 = topEdge + 599
            g.DrawString("Internet  or  Telephone  Filing", MyFont, _BrushBlack, sf, sf2)

            MyFont = NextFont(MyFont, New Font("Arial", 10.6, FontStyle.Bold))
            sf = leftEdge + 50
            sf2 = topEdge + 620
            g.DrawString("1)", MyFont, _BrushBlack, sf, sf2)
            ss = "We encourage you to file your return and pay via the internet at https://wage.ctdol.state.ct.us"
            sf = leftEdge + 71
            sf2 = topEdge + 620
            g.DrawString(ss, MyFont, _BrushBlack, sf, sf2)
            ss = "This system will save you time in preparing your return. The names and social security numbers"
            sf = leftEdge + 70
            sf2 = topEdge + 636
            g.DrawString(ss, MyFont, _BrushBlack, sf, sf2)
            ss = "of the employees you reported last quarter will already be listed.  You can also pay via electronic"
            sf = leftEdge + 73
            sf2 = topEdge + 652
            g.DrawString(ss, MyFont, _BrushBlack, sf, sf2)
            ss = "funds transfer, and you can report address or other changes at the same time.  The password"
            sf = leftEdge + 73
            sf2 = topEdge + 668
            g.DrawString(ss, MyFont, _BrushBlack, sf, sf2)
            ss = "necessary to file is on Form UC-5A (enclosed)."
            sf = leftEdge + 73
            sf2 = topEdge + 685
            g.DrawString(ss, MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 384
            sf2 = topEdge + 706
            g.DrawString("or", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 50
            sf2 = topEdge + 724
            g.DrawString("2)", MyFont, _BrushBlack, sf, sf2)
            ss = "If you had no employees and paid no wages this quarter, you may file your return by calling (860)"
            sf = leftEdge + 71
            sf2 = topEdge + 724
            g.DrawString(ss, MyFont, _BrushBlack, sf, sf2)
            ss = "566-1018  or (203) 248-4270."
            sf = leftEdge + 71
            sf2 = topEdge + 742
            g.DrawString(ss, MyFont, _BrushBlack, sf, sf2)
            '</Text>

            '<Instructions>
            MyFont = NextFont(MyFont, New Font("Arial", 14, FontStyle.Bold))
            ' The instruction list starts below the notice box and the barcode, at y 862. The
            ' bullets step about 28 units apart, and the continuation line "corner." is indented
            ' to x 50.
            sf = leftEdge + 306
            sf2 = topEdge + 862
            g.DrawString("INSTRUCTIONS", MyFont, _BrushBlack, sf, sf2)
            MyFont = NextFont(MyFont, New Font("Arial", 10.3, FontStyle.Regular))
            ss = "*  This  quarterly  return  is  a  two-page  form.  You  must  utilize  our  approved wage  listing  form  UC-5A  (enclosed)."
            sf = leftEdge + 32 : sf2 = topEdge + 908
            g.DrawString(ss, MyFont, _BrushBlack, sf, sf2)
            ss = "*  Please  do  not  staple  anything  to  this  page."
            sf = leftEdge + 32 : sf2 = topEdge + 936
            g.DrawString(ss, MyFont, _BrushBlack, sf, sf2)
            ss = "*  Questions  relating  to  this  form  should  be  directed  to  the  Cashiers  Unit  at  (860) 263-6470."
            sf = leftEdge + 32 : sf2 = topEdge + 963
            g.DrawString(ss, MyFont, _BrushBlack, sf, sf2)
            ss = "*  Questions  relating  to  your  contribution  rate  should  be  directed  to  the Merit  Rating  Unit  at (860) 263-6705."
            sf = leftEdge + 32 : sf2 = topEdge + 991
            g.DrawString(ss, MyFont, _BrushBlack, sf, sf2)
            ss = "*  Send  your  check,  UC-2  and  UC-5A  in  the  enclosed  envelope  or  send  it  to  the  address  listed  in  the  top  left"
            sf = leftEdge + 32 : sf2 = topEdge + 1019
            g.DrawString(ss, MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 50 : sf2 = topEdge + 1035
            g.DrawString("corner.", MyFont, _BrushBlack, sf, sf2)
            MyFont = NextFont(MyFont, New Font("Arial", 8, FontStyle.Bold))
            ss = "We  will  automatically  subtract  prior  outstanding  credits  from  the  amount  of  contribution  due."
            sf = leftEdge + 124 : sf2 = topEdge + 1051
            g.DrawString(ss, MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 369 : sf2 = topEdge + 1062
            g.DrawString("(over)", MyFont, _BrushBlack, sf, sf2)
            '</Instructions>

        End If

        ' Every value here comes from a single-node XPath lookup. When a node is missing,
        ' SelectSingleNode returns Nothing and reading InnerText throws, so the page stops being
        ' drawn at that point.
        If PrArgs.IsDisplayed Or Me.PrintBody Then
            ' Name and address lines are cut to fit 300 units in _Font. The name sits at y
            ' 221, and address line i sits (i + 1) font heights below it.
            ss = PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
            ss = ShortenString(ss, 300, _Font)
            sf = XStart + 57
            sf2 = YStart + 221
            g.DrawString(ss, _Font, _BrushBlack, sf, sf2)

            ' cPrAddress is built from the Company node. Its Lines array is drawn one line per
            ' font height below the name, with no cap on how many lines are drawn.
            Dim EmpAddress As New cPrAddress(PrArgs.RpXML.SelectSingleNode("//Company"))
            ' GetUpperBound(0) equals the array length minus one, so an empty Lines array runs the
            ' loop zero times and only the name is drawn.
            For i = 0 To EmpAddress.Lines.GetUpperBound(0)
                ss = ShortenString(EmpAddress.Lines(i).ToUpper, 300, _Font)
                sf = XStart + 57
                sf2 = YStart + 221 + (_fontHt * (i + 1))
                g.DrawString(ss, _Font, _BrushBlack, sf, sf2)
            Next

            Dim StateNum As String
            StateNum = PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
            ' The registration number must come down to exactly seven characters. Shorter raw
            ' text, or anything not seven long after removing dashes and spaces, is replaced
            ' by seven zeros. Substring(5, 2) below needs this and would throw on a shorter
            ' string. For example "12-345-67" and "12 345 67" both become "1234567".
            If StateNum.Length < 7 Then
                StateNum = "0000000"
            Else
                StateNum = StateNum.Replace("-", "")
                StateNum = StateNum.Replace(" ", "")
                If StateNum.Length <> 7 Then
                    StateNum = "0000000"
                End If
            End If

            ' The quarter is used as raw text with no check, so whatever the XML holds prints
            ' before the slash.
            ss = PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
            ss &= "/"
            ' Year must have at least four characters; the last two of a four-digit year give
            ' the "yy" part, and a shorter value throws. The box reads quarter, slash,
            ' two-digit year.
            ss &= PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText.Substring(2, 2)
            sf = XStart + 738
            sf2 = YStart + 47
            g.DrawString(ss, _Font, _BrushBlack, sf, sf2)

            ' Regrouped 2-3-2 for the form box: "1234567" prints as "12-345-67". The barcode
            ' gets the ungrouped seven characters.
            ss = StateNum.Substring(0, 2) & "-" & StateNum.Substring(2, 3) & "-" & StateNum.Substring(5, 2)
            sf = XStart + 45
            sf2 = YStart + 384
            g.DrawString(ss, _Font, _BrushBlack, sf, sf2)

            ' The federal ID prints exactly as stored, with no reformatting and no length check.
            ss = PrArgs.RpXML.SelectSingleNode("//Company/FEIN").InnerText
            sf = XStart + 172
            sf2 = YStart + 384
            g.DrawString(ss, _Font, _BrushBlack, sf, sf2)

            ' The quarter is read a second time for the QTR cell. It is the same text drawn before
            ' the slash in the quarter box at the top right.
            ss = PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
            sf = XStart + 275
            sf2 = YStart + 384
            g.DrawString(ss, _Font, _BrushBlack, sf, sf2)

            ss = PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
            ' This is the same two-digit year as in the quarter box, drawn under the YR caption
            ' and subject to the same four-character requirement.
            ss = ss.Substring(2, 2)
            sf = XStart + 308
            sf2 = YStart + 384
            g.DrawString(ss, _Font, _BrushBlack, sf, sf2)

            ' The text is converted to Date implicitly using the current culture and throws if
            ' it does not parse; it then prints as MM/dd/yy.
            Dim d1 As Date = PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText
            ss = Format(d1, "MM/dd/yy")
            sf = XStart + 268
            sf2 = YStart + 434
            g.DrawString(ss, _Font, _BrushBlack, sf, sf2)

            sf = XStart + 527
            sf2 = YStart + 237
            ' The figure is a literal; no value in the XML changes it.
            g.DrawString("15,000", _Font, _BrushBlack, sf, sf2)

            ss = PrArgs.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText
            ' CType to Decimal parses using the current culture and throws on non-numeric text.
            ' The format keeps at least one integer digit and one decimal and allows up to four
            ' decimals, so 3.15 prints "3.15%", 3 prints "3.0%" and 2.12345 rounds to "2.1235%".
            ss = Format(CType(ss, Decimal), "#0.0###")
            sf = XStart + 480
            sf2 = YStart + 320
            g.DrawString(ss & "%", _Font, _BrushBlack, sf, sf2)
            sf = XStart + 729
            sf2 = YStart + 320
            g.DrawString("X", _Font, _BrushBlack, sf, sf2)
            ss = PrArgs.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText
            ' The same rate divided by 100 goes in the amount column as a multiplier with no
            ' leading zero: 3.15 gives ".0315", 2.9 gives ".0290".
            ss = Format(CType(ss, Decimal) / 100, "#.0000###")
            sf = XStart + 781
            sf2 = YStart + 320
            g.DrawString(ss, _Font, _BrushBlack, sf, sf2)

            'Barcode
            sf = XStart + 272
            ' The barcode lands between the bottom of the notice box at 768 and the INSTRUCTIONS
            ' heading at 862.
            sf2 = YStart + 794
            'Registering your NEODYNAMIC license
            Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional.LicenseOwner = "Sample Licensee"
            Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional.LicenseKey = _NeoDynamicCode
            ' A new barcode object is created and disposed for each page, so no barcode state is
            ' carried from one Print call to the next.
            Dim barcode39 As New Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional()
            ' With Text empty and DisplayCode False, only the bars are drawn and no readable line
            ' appears under them.
            barcode39.Text = ""
            ' The barcode carries the seven characters without dashes, so the zero fallback
            ' above also yields a barcode of seven zeros.
            barcode39.Code = StateNum
            ' Code 39 is the symbology; with AddChecksum False no check character is added, so the
            ' bars carry just the seven registration characters.
            barcode39.Symbology = Neodynamic.WinControls.BarcodeProfessional.Symbology.Code39
            barcode39.DisplayCode = False
            barcode39.BarHeight = 35
            barcode39.Width = 130
            barcode39.BarWidth = 1
            barcode39.BarRatio = 3
            barcode39.AddChecksum = False
            barcode39.AutoSize = True
            'Draw.
            barcode39.DrawOnCanvas(PrArgs.Graphics, New PointF(sf, sf2), 1.3)
            barcode39.Dispose()

        End If

        ' Footer values come from EmployeeCount, UIData and Signatory and do not depend on the
        ' Page element, so this section runs even when xn is Nothing.
        If PrArgs.IsDisplayed Or Me.PrintFooter Then

            ' Employee counts are printed as the raw text, one per month column.
            ss = PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText
            sf = XStart + 704
            sf2 = YStart + 119
            g.DrawString(ss, _Font, _BrushBlack, sf, sf2)
            ss = PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText
            sf = XStart + 747
            sf2 = YStart + 119
            g.DrawString(ss, _Font, _BrushBlack, sf, sf2)
            ss = PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText
            sf = XStart + 793
            sf2 = YStart + 119
            g.DrawString(ss, _Font, _BrushBlack, sf, sf2)

            Dim ss_dollars, ss_cents As String
            'TotalPayroll
            ss = PrArgs.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
            ' Every amount must end in a point and exactly two decimals. Removing the
            ' character third from the end drops the point, and the last two digits become
            ' cents: "1234.56" becomes "123456", giving dollars "1234" and cents "56". Any
            ' other number of decimals splits in the wrong place. The same steps repeat for
            ' each amount below.
            ss = ss.Remove(ss.Length - 3, 1)
            ss_dollars = ss.Substring(0, ss.Length - 2)
            ss_cents = ss.Substring(ss.Length - 2, 2)
            sf2 = YStart + 186
            ' Dollars are right-aligned to x 784 and cents to x 826 by subtracting the
            ' measured width from the column edge. Every amount line on this page uses the
            ' same two edges.
            sf = XStart + 784 - g.MeasureString(ss_dollars, _Font).Width
            g.DrawString(ss_dollars, _Font, _BrushBlack, sf, sf2)
            ' For "1234.56", "1234" ends at 784 and "56" ends at 826, on either side of the
            ' divider at 791.
            sf = XStart + 826 - g.MeasureString(ss_cents, _Font).Width
            g.DrawString(ss_cents, _Font, _BrushBlack, sf, sf2)
            'TotalByQtrOver15000
            ss = PrArgs.RpXML.SelectSingleNode("//UIData/UI_ExcessWages").InnerText
            ' An amount shorter than three characters makes Remove throw, because its start index
            ' becomes negative. A zero amount written "0.00" becomes "000" and prints as "0" and
            ' "00".
            ss = ss.Remove(ss.Length - 3, 1)
            ss_dollars = ss.Substring(0, ss.Length - 2)
            ss_cents = ss.Substring(ss.Length - 2, 2)
            sf2 = YStart + 226
            sf = XStart + 784 - g.MeasureString(ss_dollars, _Font).Width
            g.DrawString(ss_dollars, _Font, _BrushBlack, sf, sf2)
            sf = XStart + 826 - g.MeasureString(ss_cents, _Font).Width
            g.DrawString(ss_cents, _Font, _BrushBlack, sf, sf2)
            'TaxablePayroll
            ss = PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText
            ss = ss.Remove(ss.Length - 3, 1)
            ss_dollars = ss.Substring(0, ss.Length - 2)
            ss_cents = ss.Substring(ss.Length - 2, 2)
            sf2 = YStart + 291
            sf = XStart + 784 - g.MeasureString(ss_dollars, _Font).Width
            g.DrawString(ss_dollars, _Font, _BrushBlack, sf, sf2)
            sf = XStart + 826 - g.MeasureString(ss_cents, _Font).Width
            g.DrawString(ss_cents, _Font, _BrushBlack, sf, sf2)
            'ContDue
            ss = PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText
            ss = ss.Remove(ss.Length - 3, 1)
            ss_dollars = ss.Substring(0, ss.Length - 2)
            ss_cents = ss.Substring(ss.Length - 2, 2)
            sf2 = YStart + 351
            sf = XStart + 784 - g.MeasureString(ss_dollars, _Font).Width
            g.DrawString(ss_dollars, _Font, _BrushBlack, sf, sf2)
            sf = XStart + 826 - g.MeasureString(ss_cents, _Font).Width
            g.DrawString(ss_cents, _Font, _BrushBlack, sf, sf2)
            'LateFee
            ss = PrArgs.RpXML.SelectSingleNode("//UIData/UI_LateFee").InnerText
            ss = ss.Remove(ss.Length - 3, 1)
            ss_dollars = ss.Substring(0, ss.Length - 2)
            ss_cents = ss.Substring(ss.Length - 2, 2)
            sf2 = YStart + 386
            sf = XStart + 784 - g.MeasureString(ss_dollars, _Font).Width
            g.DrawString(ss_dollars, _Font, _BrushBlack, sf, sf2)
            sf = XStart + 826 - g.MeasureString(ss_cents, _Font).Width
            g.DrawString(ss_cents, _Font, _BrushBlack, sf, sf2)
            'Interest
            ss = PrArgs.RpXML.SelectSingleNode("//UIData/UI_Interest").InnerText
            ss = ss.Remove(ss.Length - 3, 1)
            ss_dollars = ss.Substring(0, ss.Length - 2)
            ss_cents = ss.Substring(ss.Length - 2, 2)
            sf2 = YStart + 423
            sf = XStart + 784 - g.MeasureString(ss_dollars, _Font).Width
            g.DrawString(ss_dollars, _Font, _BrushBlack, sf, sf2)
            sf = XStart + 826 - g.MeasureString(ss_cents, _Font).Width
            g.DrawString(ss_cents, _Font, _BrushBlack, sf, sf2)
            'Penalty
            ss = PrArgs.RpXML.SelectSingleNode("//UIData/UI_Penalty").InnerText
            ss = ss.Remove(ss.Length - 3, 1)
            ss_dollars = ss.Substring(0, ss.Length - 2)
            ss_cents = ss.Substring(ss.Length - 2, 2)
            sf2 = YStart + 448
            sf = XStart + 784 - g.MeasureString(ss_dollars, _Font).Width
            g.DrawString(ss_dollars, _Font, _BrushBlack, sf, sf2)
            sf = XStart + 826 - g.MeasureString(ss_cents, _Font).Width
            g.DrawString(ss_cents, _Font, _BrushBlack, sf, sf2)
            'Remittance
            ss = PrArgs.RpXML.SelectSingleNode("//UIData/UI_Remittance").InnerText
            ' The remittance is read as supplied, not summed from the lines above it.
            ss = ss.Remove(ss.Length - 3, 1)
            ss_dollars = ss.Substring(0, ss.Length - 2)
            ss_cents = ss.Substring(ss.Length - 2, 2)
            sf2 = YStart + 490
            sf = XStart + 784 - g.MeasureString(ss_dollars, _Font).Width
            g.DrawString(ss_dollars, _Font, _BrushBlack, sf, sf2)
            sf = XStart + 826 - g.MeasureString(ss_cents, _Font).Width
            g.DrawString(ss_cents, _Font, _BrushBlack, sf, sf2)

            'Signatory Information
            MyFont = NextFont(MyFont, New Font("Arial", 8, FontStyle.Regular))
            ss = PrArgs.RpXML.SelectSingleNode("//Signatory/Title").InnerText
            ' The title is centered on x 560, under the TITLE caption.
            sf = XStart + 560 - g.MeasureString(ss, MyFont).Width / 2
            ' The title and telephone share y 538, just above the signature rule at 557.
            sf2 = YStart + 538
            g.DrawString(ss, MyFont, _BrushBlack, sf, sf2)

            ss = PrArgs.RpXML.SelectSingleNode("//Signatory/Telephone").InnerText
            ' The telephone is right-aligned to x 824, the right end of the signature line.
            sf = XStart + 824 - g.MeasureString(ss, MyFont).Width
            sf2 = YStart + 538
            g.DrawString(ss, MyFont, _BrushBlack, sf, sf2)

        End If
        ' MyFont holds only the last font created; NextFont has already disposed each earlier one.
        If MyFont IsNot Nothing Then MyFont.Dispose()
        RegularPen.Dispose()
        gray.Dispose()
        ' The Graphics belongs to PrArgs; this only clears the local reference and does not
        ' dispose it.
        g = Nothing
    End Sub
#End Region

#Region " Page 1 "
    '*****************************************************************************************************************************
    ' Header (Page1)
    '*****************************************************************************************************************************
    Friend Sub PrintPage1(ByVal xn As Xml.XmlNode)
        Dim i As Integer
        ' l is the printed row label. It starts at 1 and runs separately from the loop index i.
        Dim l As Integer = 1

        'The following line sets the color and width of the lines in the box
        Dim RegularPen As New Pen(Color.Black)
        ' In this method RegularPen draws only the heavy frame around the submit notice.
        RegularPen.Width = 2.2
        Dim gray As Brush = New SolidBrush(Color.LightGray)

        leftEdge -= 32
        topEdge -= 23
        XStart -= 32
        YStart -= 23

        Dim MyFont As System.Drawing.Font = Nothing
        Dim ss As String
        Dim sf As Single
        Dim sf2 As Single

        Dim g As Graphics = PrArgs.Graphics

        If Me.Permission = False Then
            sf2 = Header("", "", "None")
            sf = XStart
            NoPermission(sf, sf2)
            RegularPen.Dispose()
            gray.Dispose()
            Exit Sub
        End If

        If PrArgs.IsDisplayed Or Me.PrintHeader Then
            'Print form title
            MyFont = NextFont(MyFont, New Font("Arial", 14.6, FontStyle.Bold))
            ' The title and form number are placed at fixed x offsets, not centered by measuring.
            sf = leftEdge + 234
            sf2 = topEdge + 28
            g.DrawString("EMPLOYEE QUARTERLY EARNINGS REPORT", MyFont, _BrushBlack, sf, sf2)
            MyFont = NextFont(MyFont, New Font("Arial", 7, FontStyle.Regular))
            sf = leftEdge + 79
            sf2 = topEdge + 36
            g.DrawString("Staple", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 60
            sf2 = topEdge + 47
            g.DrawString("Attachments Here", MyFont, _BrushBlack, sf, sf2)
            MyFont = NextFont(MyFont, New Font("Arial", 8.5, FontStyle.Regular))
            sf = leftEdge + 345
            sf2 = topEdge + 51
            g.DrawString("UC - 5A  (REV. 11/28/05)", MyFont, _BrushBlack, sf, sf2)

            'Main Grid
            sf = leftEdge
            sf2 = topEdge + 69
            ' This rule runs 900 units from leftEdge, wider than the 797-wide ledger, and closes
            ' the title band.
            g.DrawLine(_PenBlack, sf, sf2, sf + 900, sf2)

            'Print form title
            MyFont = NextFont(MyFont, New Font("Arial", 10, FontStyle.Regular))
            sf = leftEdge + 552
            sf2 = topEdge + 74
            g.DrawString("CONNECTICUT DEPARTMENT OF LABOR", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 552
            sf2 = topEdge + 89
            g.DrawString("EMPLOYMENT SECURITY DIVISION", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 552
            sf2 = topEdge + 104
            g.DrawString("P.O. BOX 2940", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 552
            sf2 = topEdge + 119
            g.DrawString("HARTFORD, CT 06104-2940", MyFont, _BrushBlack, sf, sf2)

            'Main Grid
            sf = leftEdge + 32
            sf2 = topEdge + 73
            ' The identity grid is 504 by 70, starting at x 32. Vertical lines at 127, 213, 311,
            ' 345 and 435 split it into six cells, and the rule at y 105 separates the captions
            ' from the values drawn at y 118.
            g.DrawRectangle(_PenBlack, sf, sf2, 504, 70)
            sf = leftEdge + 127
            sf2 = topEdge + 73
            g.DrawLine(_PenBlack, sf, sf2, sf, sf2 + 70)
            sf = leftEdge + 213
            sf2 = topEdge + 73
            g.DrawLine(_PenBlack, sf, sf2, sf, sf2 + 70)
            sf = leftEdge + 311
            sf2 = topEdge + 73
            g.DrawLine(_PenBlack, sf, sf2, sf, sf2 + 70)
            sf = leftEdge + 345
            sf2 = topEdge + 73
            g.DrawLine(_PenBlack, sf, sf2, sf, sf2 + 70)
            sf = leftEdge + 435
            sf2 = topEdge + 73
            g.DrawLine(_PenBlack, sf, sf2, sf, sf2 + 70)
            sf = leftEdge + 127
            sf2 = topEdge + 91
            ' The short rule at y 91 inside the report period cell separates its caption from the
            ' QTR and YR sub-captions.
            g.DrawLine(_PenBlack, sf, sf2, sf + 86, sf2)
            sf = leftEdge + 32
            sf2 = topEdge + 105
            g.DrawLine(_PenBlack, sf, sf2, sf + 504, sf2)

            'Sub-Grid
            MyFont = NextFont(MyFont, New Font("Arial", 5.6, FontStyle.Regular))
            sf = leftEdge + 41
            sf2 = topEdge + 81
            g.DrawString("REGISTRATION NO.", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 139
            sf2 = topEdge + 81
            g.DrawString("REPORT  PERIOD", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 143
            sf2 = topEdge + 95
            g.DrawString("QTR", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 181
            sf2 = topEdge + 95
            g.DrawString("YR", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 243
            sf2 = topEdge + 79
            g.DrawString("FEDERAL", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 223
            sf2 = topEdge + 90
            g.DrawString("IDENTIFICATION NO.", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 319
            sf2 = topEdge + 81
            g.DrawString("SUC.", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 358
            sf2 = topEdge + 81
            g.DrawString("LIABILITY  DATE.", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 459
            sf2 = topEdge + 81
            g.DrawString("PASSWORD", MyFont, _BrushBlack, sf, sf2)

            'Password block
            sf = leftEdge + 562
            sf2 = topEdge + 248
            ' The heavy frame, 266 by 76, sits at x 562 and y 248, to the right of the company
            ' name block and above the ledger.
            g.DrawRectangle(RegularPen, sf, sf2, 266, 76)
            MyFont = NextFont(MyFont, New Font("Arial", 10, FontStyle.Regular))
            sf = leftEdge + 610
            sf2 = topEdge + 251
            g.DrawString("SUBMIT THIS FORM  !", MyFont, _BrushBlack, sf, sf2)
            MyFont = NextFont(MyFont, New Font("Arial", 11, FontStyle.Bold))
            sf = leftEdge + 565
            sf2 = topEdge + 268
            g.DrawString("Staple any continuation sheets", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 565
            sf2 = topEdge + 288
            g.DrawString("you may have to the back of this", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 565
            sf2 = topEdge + 307
            g.DrawString("form.", MyFont, _BrushBlack, sf, sf2)


            'Ledger boxes
            sf = leftEdge + 32
            sf2 = topEdge + 339
            ' The ledger frame is 797 by 738 from y 339, so it ends at 1077 and holds the header
            ' row, the 20 employee rows and the two totals rows.
            g.DrawRectangle(_PenBlack, sf, sf2, 797, 738)
            MyFont = NextFont(MyFont, New Font("Arial", 7, FontStyle.Regular))
            ' Draws 21 rules that form 20 numbered rows, 32.3 apart. The last rule, i = 20,
            ' falls at 381 + 646 = 1027, where the column lines (381 + 645 long) end and the
            ' totals area starts. The counter l reaches 21, but no label is drawn for the last
            ' rule.
            For i = 0 To 20
                sf = leftEdge + 32
                ' i * 32.3 is computed as Double and narrowed to Single, so rule positions carry
                ' fractions: the second rule is at 381 + 32.3 = 413.3.
                sf2 = topEdge + 381 + (i * 32.3)
                g.DrawLine(_PenBlack, sf, sf2, sf + 797, sf2)
                If i <> 20 Then
                    sf = leftEdge + 41
                    sf2 = topEdge + 394 + (i * 32.3)
                    ' Each label sits 13 units below the rule that opens its row: the row 1 label
                    ' is at 394 and its rule at 381.
                    g.DrawString(l & ".", MyFont, _BrushBlack, sf, sf2)
                End If
                l += 1
            Next

            sf = leftEdge + 562
            sf2 = topEdge + 364
            ' This rule at y 364 spans the wage column from x 562 to 829 and separates its caption
            ' from the Dollars and Cents sub-captions.
            g.DrawLine(_PenBlack, sf, sf2, sf + 267, sf2)


            sf = leftEdge + 32
            sf2 = topEdge + 1049
            ' The rule at y 1049 divides the totals band into the page-total row and the all-pages
            ' row.
            g.DrawLine(_PenBlack, sf, sf2, sf + 797, sf2)


            sf = leftEdge + 111
            sf2 = topEdge + 381
            ' The columns at 111 and 174 start at 381, the first ledger rule, so the SSN caption
            ' spans them. The columns at 279 and 562 start at 339 and also split the header row.
            ' Every one of them ends at 1026.
            g.DrawLine(_PenBlack, sf, sf2, sf, sf2 + 645)
            sf = leftEdge + 174
            sf2 = topEdge + 381
            g.DrawLine(_PenBlack, sf, sf2, sf, sf2 + 645)
            sf = leftEdge + 279
            sf2 = topEdge + 339
            g.DrawLine(_PenBlack, sf, sf2, sf, sf2 + 687)
            sf = leftEdge + 562
            sf2 = topEdge + 339
            g.DrawLine(_PenBlack, sf, sf2, sf, sf2 + 687)
            sf = leftEdge + 753
            sf2 = topEdge + 362
            ' The cents divider at 753 starts at 362, below the wage caption, so that caption
            ' spans both dollars and cents.
            g.DrawLine(_PenBlack, sf, sf2, sf, sf2 + 664)
            sf = leftEdge + 358
            sf2 = topEdge + 1027
            ' A short divider at x 358 runs from 1027 to 1077 and separates the employee-count
            ' caption from the wage-total captions in the totals band.
            g.DrawLine(_PenBlack, sf, sf2, sf, sf2 + 50)

            MyFont = NextFont(MyFont, New Font("Arial", 10, FontStyle.Regular))
            sf = leftEdge + 115
            sf2 = topEdge + 344
            g.DrawString("EMPLOYEE", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 63
            sf2 = topEdge + 359
            g.DrawString("SOCIAL  SECURITY  NUMBER", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 297
            sf2 = topEdge + 344
            g.DrawString("NAME  OF  EMPLOYEE  Type  or  Print", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 347
            sf2 = topEdge + 360
            g.DrawString("First  Initial,  Last  Name", MyFont, _BrushBlack, sf, sf2)

            ss = "Total  Gross  Wages  Paid  This  Quarter"
            sf = leftEdge + 564
            sf2 = topEdge + 344
            g.DrawString(ss, MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 637
            sf2 = topEdge + 366
            g.DrawString("Dollars", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 776
            sf2 = topEdge + 366
            g.DrawString("Cents", MyFont, _BrushBlack, sf, sf2)

            MyFont = NextFont(MyFont, New Font("Arial", 11, FontStyle.Bold))
            sf = leftEdge + 361
            sf2 = topEdge + 1027
            g.DrawString("Total Gross Wages this page", MyFont, _BrushBlack, sf, sf2)

            sf = leftEdge + 361
            sf2 = topEdge + 1048
            g.DrawString("Total Gross Wages all pages", MyFont, _BrushBlack, sf, sf2)

            MyFont = NextFont(MyFont, New Font("Arial", 10, FontStyle.Regular))
            sf = leftEdge + 46
            sf2 = topEdge + 1048
            g.DrawString("Total number of employees listed", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 46
            sf2 = topEdge + 1062
            g.DrawString("on all pages of this report", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 366
            sf2 = topEdge + 1062
            g.DrawString("(Same as line 1 on UC-2)", MyFont, _BrushBlack, sf, sf2)

        End If

        If PrArgs.IsDisplayed Or Me.PrintBody Then
            ss = PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
            ' Name and address lines are cut to fit 450 units here, wider than on the cover
            ' letter.
            ss = ShortenString(ss, 450, _Font)
            sf = XStart + 97
            sf2 = YStart + 225
            g.DrawString(ss, _Font, _BrushBlack, sf, sf2)

            ' The address loop matches the cover letter's but starts from the name at y 225 and x
            ' offset 97.
            Dim EmpAddress As New cPrAddress(PrArgs.RpXML.SelectSingleNode("//Company"))
            For i = 0 To EmpAddress.Lines.GetUpperBound(0)
                ss = ShortenString(EmpAddress.Lines(i).ToUpper, 450, _Font)
                sf = XStart + 97
                sf2 = YStart + 225 + (_fontHt * (i + 1))
                g.DrawString(ss, _Font, _BrushBlack, sf, sf2)
            Next

            Dim StateNum As String
            StateNum = PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
            ' This is the same seven-character rule as on the cover letter; the result feeds both
            ' the grouped text and the barcode.
            If StateNum.Length < 7 Then
                StateNum = "0000000"
            Else
                StateNum = StateNum.Replace("-", "")
                StateNum = StateNum.Replace(" ", "")
                If StateNum.Length <> 7 Then
                    StateNum = "0000000"
                End If
            End If

            ss = StateNum.Substring(0, 2) & "-" & StateNum.Substring(2, 3) & "-" & StateNum.Substring(5, 2)
            sf = XStart + 37
            sf2 = YStart + 118
            ' The values sit on y 118, in the value row below the caption rule at 105 of the
            ' identity grid.
            g.DrawString(ss, _Font, _BrushBlack, sf, sf2)

            ss = PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
            sf = leftEdge + 147
            sf2 = topEdge + 118
            g.DrawString(ss, _Font, _BrushBlack, sf, sf2)

            ss = PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
            ' The two-digit year needs at least four characters in the year text, as on the cover
            ' letter.
            ss = ss.Substring(2, 2)
            sf = XStart + 179
            sf2 = YStart + 118
            g.DrawString(ss, _Font, _BrushBlack, sf, sf2)

            ss = PrArgs.RpXML.SelectSingleNode("//Company/FEIN").InnerText
            sf = XStart + 224
            sf2 = YStart + 118
            ' The federal ID prints as stored, in the cell between 213 and 311.
            g.DrawString(ss, _Font, _BrushBlack, sf, sf2)

            'Barcode
            sf = XStart + 535
            ' The barcode is drawn at offset 535, 165, to the right of the company name block and
            ' above the submit notice frame.
            sf2 = YStart + 165
            'Registering your NEODYNAMIC license
            Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional.LicenseOwner = "Sample Licensee"
            Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional.LicenseKey = _NeoDynamicCode
            Dim barcode39 As New Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional()
            barcode39.Text = ""
            ' This is the same seven-character value as the grouped registration text, without
            ' dashes; the zero fallback gives a barcode of seven zeros.
            barcode39.Code = StateNum
            barcode39.Symbology = Neodynamic.WinControls.BarcodeProfessional.Symbology.Code39
            barcode39.DisplayCode = False
            barcode39.BarHeight = 35
            barcode39.Width = 130
            barcode39.BarWidth = 1
            barcode39.BarRatio = 3
            barcode39.AddChecksum = False
            barcode39.AutoSize = True
            'Draw.
            barcode39.DrawOnCanvas(PrArgs.Graphics, New PointF(sf, sf2), 1.3)
            barcode39.Dispose()

        End If

        If PrArgs.IsDisplayed Or Me.PrintFooter Then
            Dim ss_dollars, ss_cents As String
            Dim ssn As String
            Dim e_cnt As Integer
            Dim e_xn As Xml.XmlNode

            e_cnt = 0
            ' Employee n (counted from 0) is placed at 394 + n × 32.3, the same y as the row n
            ' + 1 label. This spacing must stay in step with the ledger loop. The ledger has
            ' 20 rows, and nothing here stops drawing after the twentieth employee.
            For Each e_xn In xn.SelectNodes("Employee")
                sf2 = YStart + 394 + (e_cnt * 32.3)

                ssn = e_xn.SelectSingleNode("SSAN").InnerText
                ' A blank SSN leaves the three boxes empty. Otherwise dashes are removed and
                ' the remaining text must be at least nine characters. It splits 3-2-4, each
                ' part right-aligned to its own column edge (106, 169, 274): "123-45-6789"
                ' gives "123", "45", "6789".
                If ssn <> "" Then
                    ssn = ssn.Replace("-", "")
                    ss = ssn.Substring(0, 3)
                    sf = XStart + 106 - g.MeasureString(ss, _Font).Width
                    g.DrawString(ss, _Font, _BrushBlack, sf, sf2)
                    ss = ssn.Substring(3, 2)
                    sf = XStart + 169 - g.MeasureString(ss, _Font).Width
                    g.DrawString(ss, _Font, _BrushBlack, sf, sf2)
                    ss = ssn.Substring(5, 4)
                    sf = XStart + 274 - g.MeasureString(ss, _Font).Width
                    g.DrawString(ss, _Font, _BrushBlack, sf, sf2)
                End If

                ss = e_xn.SelectSingleNode("FirstName").InnerText.ToUpper
                ' Only the first initial is printed; the length check keeps Substring from
                ' throwing on an empty first name.
                If ss.Length > 0 Then
                    ss = ss.Substring(0, 1)
                    sf = XStart + 292
                    g.DrawString(ss, _Font, _BrushBlack, sf, sf2)
                End If

                ' The last name is uppercased and drawn at x 312 without shortening or measuring.
                ss = e_xn.SelectSingleNode("LastName").InnerText.ToUpper
                sf = XStart + 312
                g.DrawString(ss, _Font, _BrushBlack, sf, sf2)

                ' Row wages use the dollar edge 748 and cent edge 825, either side of the cents
                ' divider at 753: "850.00" gives "850" and "00".
                ss = e_xn.SelectSingleNode("UIWages").InnerText
                ss = ss.Remove(ss.Length - 3, 1)
                ss_dollars = ss.Substring(0, ss.Length - 2)
                ss_cents = ss.Substring(ss.Length - 2, 2)
                sf = XStart + 748 - g.MeasureString(ss_dollars, _Font).Width
                g.DrawString(ss_dollars, _Font, _BrushBlack, sf, sf2)
                sf = XStart + 825 - g.MeasureString(ss_cents, _Font).Width
                g.DrawString(ss_cents, _Font, _BrushBlack, sf, sf2)

                e_cnt += 1
            Next

            'Total Employees
            ss = PrArgs.RpXML.SelectSingleNode("//WageList/Employees").InnerText
            ' The employee total and both wage totals are printed as raw text, not split into
            ' dollars and cents like the rows above.
            sf = XStart + 296
            sf2 = YStart + 1059
            g.DrawString(ss, _Font, _BrushBlack, sf, sf2)

            'Total UI Wages on Page
            ss = xn.SelectSingleNode("UIWages").InnerText
            ' The page total comes from this Page element; the quarter total at the same x
            ' comes from WageList.
            sf = XStart + 661
            sf2 = YStart + 1033
            g.DrawString(ss, _Font, _BrushBlack, sf, sf2)

            'Total UI Wages The Qtr
            ss = PrArgs.RpXML.SelectSingleNode("//WageList/UIWages").InnerText
            sf = XStart + 661
            sf2 = YStart + 1059
            g.DrawString(ss, _Font, _BrushBlack, sf, sf2)
        End If
        ' Cleanup matches the cover letter: the last font, the pen and the brush are disposed, and
        ' the Graphics stays with PrArgs.
        If MyFont IsNot Nothing Then MyFont.Dispose()
        RegularPen.Dispose()
        gray.Dispose()
        g = Nothing
    End Sub
#End Region

#Region " Page 2 "
    '*****************************************************************************************************************************
    ' Footer (Page2)
    '*****************************************************************************************************************************
    Friend Sub PrintPage2(ByVal xn As Xml.XmlNode)
        Dim i As Integer
        Dim l As Integer = 1

        'The following line sets the color and width of the lines in the box
        Dim RegularPen As New Pen(Color.Black)
        ' RegularPen draws the doubled heavy rules that close the title band at 131 and 137 and
        ' the sheet bottom at 1037 and 1043.
        RegularPen.Width = 2.2
        Dim gray As Brush = New SolidBrush(Color.LightGray)

        leftEdge -= 32
        topEdge -= 23
        XStart -= 32
        YStart -= 23

        Dim MyFont As System.Drawing.Font = Nothing
        Dim ss As String
        Dim sf As Single
        Dim sf2 As Single

        Dim g As Graphics = PrArgs.Graphics

        If Me.Permission = False Then
            sf2 = Header("", "", "None")
            sf = XStart
            NoPermission(sf, sf2)
            RegularPen.Dispose()
            gray.Dispose()
            Exit Sub
        End If

        If PrArgs.IsDisplayed Or Me.PrintHeader Then
            'Print form title
            MyFont = NextFont(MyFont, New Font("Times New Roman", 13, FontStyle.Bold))
            ' Titles on this sheet use Times New Roman; the form number and row labels use small
            ' Arial.
            sf = leftEdge + 260
            sf2 = topEdge + 58
            g.DrawString("EMPLOYEE   QUARTERLY   EARNINGS", MyFont, _BrushBlack, sf, sf2)
            MyFont = NextFont(MyFont, New Font("Times New Roman", 10, FontStyle.Regular))
            sf = leftEdge + 334
            sf2 = topEdge + 98
            g.DrawString("CONTINUATION", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 483
            sf2 = topEdge + 98
            g.DrawString("SHEET", MyFont, _BrushBlack, sf, sf2)
            ss = "STATE OF CONNECTICUT, EMPLOYMENT SECURITY DIVISION"
            sf = leftEdge + 227
            sf2 = topEdge + 113
            g.DrawString(ss, MyFont, _BrushBlack, sf, sf2)

            MyFont = NextFont(MyFont, New Font("Arial", 7, FontStyle.Regular))
            sf = leftEdge + 57
            sf2 = topEdge + 15
            ' The form number and its revision caption sit at the top left, above the title band.
            g.DrawString("UC-5B", MyFont, _BrushBlack, sf, sf2)
            MyFont = NextFont(MyFont, New Font("Arial", 6.2, FontStyle.Regular))
            sf = leftEdge + 57
            sf2 = topEdge + 26
            g.DrawString("(REV. 5/00)", MyFont, _BrushBlack, sf, sf2)

            'Main Grid
            sf = leftEdge + 42
            sf2 = topEdge + 131
            ' Two heavy rules 6 units apart, each 900 long, close the title band; the same pair
            ' closes the sheet below the totals row.
            g.DrawLine(RegularPen, sf, sf2, sf + 900, sf2)
            sf = leftEdge + 42
            sf2 = topEdge + 137
            g.DrawLine(RegularPen, sf, sf2, sf + 900, sf2)

            'Print form title
            MyFont = NextFont(MyFont, New Font("Times New Roman", 10, FontStyle.Regular))
            sf = leftEdge + 74
            sf2 = topEdge + 144
            ' The captions label the identity row: registration number, employer name, quarter-end
            ' date and sheet number. The footer draws their values beneath them at y 183.
            g.DrawString("CONNECTICUT", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 49
            sf2 = topEdge + 161
            g.DrawString("REGISTRATION NUMBER", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 316
            sf2 = topEdge + 144
            g.DrawString("EMPLOYER NAME", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 593
            sf2 = topEdge + 144
            g.DrawString("DATE", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 557
            sf2 = topEdge + 161
            g.DrawString("QUARTER ENDED", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 770
            sf2 = topEdge + 144
            g.DrawString("PAGE", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 765
            sf2 = topEdge + 161
            g.DrawString("NUMBER", MyFont, _BrushBlack, sf, sf2)

            sf = leftEdge + 42
            sf2 = topEdge + 210
            ' The rule at y 210 opens the ledger header; the column captions sit between it and
            ' the first row rule at 251.
            g.DrawLine(_PenBlack, sf, sf2, sf + 900, sf2)


            'Ledger boxes
            MyFont = NextFont(MyFont, New Font("Arial", 7, FontStyle.Regular))
            ' Draws 25 rules forming 24 rows, 31.3 apart. The last rule is at 251 + 24 × 31.3
            ' ≈ 1002, where the name column line (210 + 792) ends. A continuation sheet
            ' therefore has room for 24 employees.
            For i = 0 To 24
                sf = leftEdge + 42
                sf2 = topEdge + 251 + (i * 31.3)
                g.DrawLine(_PenBlack, sf, sf2, sf + 797, sf2)
                If i <> 24 Then
                    sf = leftEdge + 49
                    sf2 = topEdge + 255 + (i * 31.3)
                    ' The labels read "1.)" through "24.)", each 4 units below the rule that opens
                    ' its row.
                    g.DrawString(l & ".)", MyFont, _BrushBlack, sf, sf2)
                End If
                l += 1
            Next

            'Main Grid
            sf = leftEdge + 308
            sf2 = topEdge + 210
            ' The SSN/name divider at 308 ends at 1002 with the last row rule. The dividers at 567
            ' and 765 run on to 1037, so the totals row keeps the wage columns.
            g.DrawLine(_PenBlack, sf, sf2, sf, sf2 + 792)
            sf = leftEdge + 567
            sf2 = topEdge + 210
            g.DrawLine(_PenBlack, sf, sf2, sf, sf2 + 827)
            sf = leftEdge + 765
            sf2 = topEdge + 250
            ' The cents divider at 765 starts at 250, below the wage captions, so TOTAL WAGES
            ' spans both dollars and cents.
            g.DrawLine(_PenBlack, sf, sf2, sf, sf2 + 787)

            'Print form title
            MyFont = NextFont(MyFont, New Font("Times New Roman", 10, FontStyle.Regular))
            sf = leftEdge + 135
            sf2 = topEdge + 215
            g.DrawString("EMPLOYEE", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 80
            sf2 = topEdge + 234
            g.DrawString("SOCIAL SECURITY NUMBERS", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 375
            sf2 = topEdge + 215
            g.DrawString("EMPLOYEE NAMES", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 648
            sf2 = topEdge + 215
            g.DrawString("TOTAL WAGES", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 630
            sf2 = topEdge + 234
            g.DrawString("PAID THIS QUARTER", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 49
            sf2 = topEdge + 1003
            g.DrawString("TOTAL NUMBER", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 49
            sf2 = topEdge + 1019
            g.DrawString("OF EMPLOYEES", MyFont, _BrushBlack, sf, sf2)
            sf = leftEdge + 403
            sf2 = topEdge + 1019
            ' The totals-row captions sit between the last ledger rule near 1002 and the heavy
            ' rule at 1037.
            g.DrawString("TOTAL FOR THIS PAGE", MyFont, _BrushBlack, sf, sf2)

            MyFont = NextFont(MyFont, New Font("Times New Roman", 12, FontStyle.Bold))
            sf = leftEdge + 573
            sf2 = topEdge + 1015
            ' The dollar sign marks the page wage total that the footer draws at y 1011.
            g.DrawString("$", MyFont, _BrushBlack, sf, sf2)

            'Horizontal Grid
            sf = leftEdge + 42
            sf2 = topEdge + 1037
            g.DrawLine(RegularPen, sf, sf2, sf + 900, sf2)
            sf = leftEdge + 42
            sf2 = topEdge + 1043
            g.DrawLine(RegularPen, sf, sf2, sf + 900, sf2)

        End If

        ' This page has no body section; the registration number, name, date and page number
        ' are drawn with the footer, so OutputType 3 still prints them.
        If PrArgs.IsDisplayed Or Me.PrintFooter Then
            Dim ss_dollars, ss_cents As String
            Dim e_cnt As Integer
            Dim e_xn As Xml.XmlNode

            ' This is the same seven-character registration rule as on the other pages, kept in
            ' ss. This sheet has no barcode, so only the grouped 2-3-2 form is drawn.
            ss = PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
            If ss.Length < 7 Then
                ss = "0000000"
            Else
                ss = ss.Replace("-", "")
                ss = ss.Replace(" ", "")
                If ss.Length <> 7 Then
                    ss = "0000000"
                End If
            End If
            ss = ss.Substring(0, 2) & "-" & ss.Substring(2, 3) & "-" & ss.Substring(5, 2)
            sf = XStart + 49
            sf2 = YStart + 183
            g.DrawString(ss, _Font, _BrushBlack, sf, sf2)

            ss = PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText
            Dim size As SizeF = g.MeasureString(ss, _Font)
            ' A name wider than 230 units starts at x 236 instead of 316 so it stays inside
            ' the name column. The name is not shortened.
            If size.Width > 230 Then
                ' A name that measures 260 starts at 236; one that measures 200 starts at 316.
                sf = XStart + 236
            Else
                sf = XStart + 316
            End If
            sf2 = YStart + 183
            g.DrawString(ss, _Font, _BrushBlack, sf, sf2)

            ' DateEnd, the quarter end, is converted implicitly using the current culture and
            ' printed as MM/dd/yy.
            Dim d1 As Date = PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText
            ss = Format(d1, "MM/dd/yy")
            sf = XStart + 557
            sf2 = YStart + 183
            g.DrawString(ss, _Font, _BrushBlack, sf, sf2)

            ' Continuation sheets count from 1: page 3 prints 1, page 4 prints 2.
            ss = CStr(PrArgs.Page - 2)
            sf = XStart + 770
            sf2 = YStart + 183
            g.DrawString(ss, _Font, _BrushBlack, sf, sf2)

            e_cnt = 0
            ' Row placement is 257 + n × 31.3, in step with the ledger rules above. The SSN
            ' prints exactly as stored, dashes included.
            For Each e_xn In xn.SelectNodes("Employee")
                ' Each row's text sits 6 units below its rule: row 1 at 257, against the rule at
                ' 251.
                sf2 = YStart + 257 + (e_cnt * 31.3)

                ss = e_xn.SelectSingleNode("SSAN").InnerText
                sf = XStart + 69
                g.DrawString(ss, _Font, _BrushBlack, sf, sf2)

                ' The first initial goes at 323 and the last name at 353, the same pattern as the
                ' UC-5A rows with different x offsets.
                ss = e_xn.SelectSingleNode("FirstName").InnerText.ToUpper
                If ss.Length > 0 Then
                    ss = ss.Substring(0, 1)
                    sf = XStart + 323
                    g.DrawString(ss, _Font, _BrushBlack, sf, sf2)
                End If

                ss = e_xn.SelectSingleNode("LastName").InnerText.ToUpper
                sf = XStart + 353
                g.DrawString(ss, _Font, _BrushBlack, sf, sf2)

                'IncludeUIExempt
                ss = e_xn.SelectSingleNode("UIWages").InnerText
                ' Same two-decimal split and right alignment as the other amounts: dollars to
                ' x 760 and cents to x 825.
                ss = ss.Remove(ss.Length - 3, 1)
                ss_dollars = ss.Substring(0, ss.Length - 2)
                ss_cents = ss.Substring(ss.Length - 2, 2)
                sf = XStart + 760 - g.MeasureString(ss_dollars, _Font).Width
                g.DrawString(ss_dollars, _Font, _BrushBlack, sf, sf2)
                sf = XStart + 825 - g.MeasureString(ss_cents, _Font).Width
                g.DrawString(ss_cents, _Font, _BrushBlack, sf, sf2)

                e_cnt += 1
            Next

            'Total Employees on Page
            sf = XStart + 200
            sf2 = YStart + 1006
            ' The count is the number of Employee nodes drawn on this sheet, not a value read
            ' from the data.
            g.DrawString(CStr(e_cnt), _Font, _BrushBlack, sf, sf2)

            'Total UI Wages on Page
            ss = xn.SelectSingleNode("UIWages").InnerText
            ' The page total is split into dollars and cents here, unlike on the UC-5A page,
            ' and needs the same two-decimal format.
            ss = ss.Remove(ss.Length - 3, 1)
            ss_dollars = ss.Substring(0, ss.Length - 2)
            ss_cents = ss.Substring(ss.Length - 2, 2)
            sf2 = YStart + 1011
            ' Dollars end at 760 and cents at 825, on either side of the cents divider at 765 and
            ' to the right of the dollar sign.
            sf = XStart + 760 - g.MeasureString(ss_dollars, _Font).Width
            g.DrawString(ss_dollars, _Font, _BrushBlack, sf, sf2)
            sf = XStart + 825 - g.MeasureString(ss_cents, _Font).Width
            g.DrawString(ss_cents, _Font, _BrushBlack, sf, sf2)
        End If
        If MyFont IsNot Nothing Then MyFont.Dispose()
        RegularPen.Dispose()
        gray.Dispose()
        g = Nothing
    End Sub
#End Region

End Class
