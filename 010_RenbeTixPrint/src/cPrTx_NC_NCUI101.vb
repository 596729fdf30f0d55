' Renders one page of a quarterly state unemployment tax and wage report onto a GDI+ Graphics
' surface from the print arguments, reading every value from the report XML. The constructor turns
' the output type into three flags that decide whether the static form artwork, the variable data,
' or both are drawn. Print finds the page's Page element by number. It sends page 1 to the full
' report layout and any other page to the continuation-sheet layout. Both layouts follow the same
' order: shift margins, stop with a no-permission notice if page printing is not allowed, draw the
' form artwork, overlay the data, then release the pen and brushes.
Imports System.Drawing.Font
Imports System.Drawing.Color
Imports System.Drawing.Brush
Imports System.Drawing.Drawing2D
Imports System.Drawing.SolidBrush
Imports System.Xml


''' <summary>
''' Page renderer built on cPrBase. From it this class takes the print arguments, margins and
''' offsets, the page-permission flag, the data font and brush, and the Header and NoPermission
''' helpers used below.
''' </summary>
Public Class cPrTx_NC_NCUI101
  Inherits cPrBase
  '---------------------------------------------------------

  Private m_PrintForm As Boolean
  ''' <summary>
  ''' When True, the report values from the XML are overlaid on the form.
  ''' </summary>
  Private m_PrintVariable As Boolean
  ''' <summary>
  ''' Set for every recognised output type. In this class it only serves as one more condition that
  ''' lets the data block run, so output type 3 still draws every data field.
  ''' </summary>
  Private m_PrintPostNet As Boolean

  '-----------------------------------------------------------
  Public Sub New(ByVal au_PrArgs As PrArgsType)
    ' Stores the arguments on the base class, where Print and both page routines read the page
    ' number, the report XML and the Graphics surface.
    MyBase.m_PrArgs = au_PrArgs

    ' InitFonts runs once here, before any drawing call on this instance.
    Me.InitFonts()

    ' Maps the output type to the three flags: 1 draws form and data, while 2 and 3 draw data only
    ' (3 by way of the PostNet flag). Any other value matches no case and leaves all three flags
    ' False, so drawing then depends only on IsDisplayed.
    Select Case Me.m_PrArgs.OutputType
      Case 1 'Both
        Me.m_PrintForm = True
        Me.m_PrintVariable = True
        Me.m_PrintPostNet = True

      Case 2 'Variable Only
        Me.m_PrintForm = False
        Me.m_PrintVariable = True
        Me.m_PrintPostNet = True

      Case 3 'PostNet Only
        Me.m_PrintForm = False
        Me.m_PrintVariable = False
        Me.m_PrintPostNet = True

    End Select
  End Sub
  '-----------------------------------------------------------
  Public Sub Print()
    Dim xmlNode As XmlNode

    ' Builds an XPath such as //Page[@Number=3] for page 3, which selects the Page element with
    ' that Number attribute anywhere in the report XML.
    Dim xmlpPage As String = "//Page[@Number=" & Me.m_PrArgs.Page & "]"
    ' SelectSingleNode returns the first match, or Nothing when no Page element carries that
    ' number.
    xmlNode = Me.m_PrArgs.RpXML.SelectSingleNode(xmlpPage)

    ' Page 1 gets the full report layout with the tax lines; every other page number gets the
    ' continuation sheet.
    If Me.m_PrArgs.Page = 1 Then
      Me.PrintPage1(xmlNode)
    Else
      Me.PrintPage2(xmlNode)
    End If


  End Sub

  ''' <summary>
  ''' Draws the first report page. It draws the fixed form when allowed, then company details,
  ''' period, account, rate, monthly worker counts, tax lines, the employees listed under PageNode,
  ''' the page total and the signatory details.
  ''' </summary>
  Friend Sub PrintPage1(ByVal PageNode As XmlNode)
    Dim sDummyStr As String
    Dim Font As Font
    Dim Brush As Brush
    Dim BrushBack As Brush
    ' The pen and both brushes are created here and disposed on both exit paths: the early
    ' no-permission return and the normal end.
    Dim PenBlack As New Pen(Color.Black)
    Dim xPos, yPos As Single
    Dim xmlNode As XmlNode
    Dim decPercent As Decimal
    Dim intNdx As Integer

    ' The surface comes from the print arguments; this routine draws on it but neither creates nor
    ' disposes it.
    Dim Graphics = Me.m_PrArgs.Graphics
    Brush = New SolidBrush(Color.Black)
    BrushBack = New SolidBrush(Color.White)

    ' Moves both the form and the data 25 units left and pins both layers to the top edge; every
    ' coordinate below is added to these fields. The subtraction is cumulative, so each call on
    ' the same instance moves the left edge a further 25.
    Me.m_MarginLeft -= 25
    Me.m_MarginTop = 0
    Me.m_OffsetLeft -= 25
    Me.m_OffsetTop = 0

    ' Without page permission, only a blank header and the no-permission notice are drawn, placed
    ' at the y position Header returns, and the whole form is skipped.
    If Not Me.m_PrintPageOne Then
      yPos = Me.Header("", "", "None")
      xPos = Me.m_OffsetLeft
      Me.NoPermission(xPos, yPos)
      PenBlack.Dispose()
      Brush.Dispose()
      BrushBack.Dispose()
      Exit Sub
    End If

    ' The static form is drawn whenever the page is shown on screen, or when printing with output
    ' type 1. Artwork is placed from m_MarginLeft and m_MarginTop, while the data below uses
    ' m_OffsetLeft and m_OffsetTop, so the two layers can be positioned separately.
    If Me.m_PrArgs.IsDisplayed Or Me.m_PrintForm Then
      ' Each font change disposes the previous Font first so no font handle is left open; the last
      ' font is disposed at the end of this block.
      Font = New Font("Arial", 8, FontStyle.Regular)
      xPos = Me.m_MarginLeft + 77
      yPos = Me.m_MarginTop + 15
      Graphics.DrawString("EMPLOYMENT SECURITY COMMISSION", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 125
      yPos = Me.m_MarginTop + 28
      Graphics.DrawString("OF NORTH CAROLINA", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 142
      yPos = Me.m_MarginTop + 40
      Graphics.DrawString("P. O. BOX 26504", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 115
      yPos = Me.m_MarginTop + 53
      Graphics.DrawString("RALEIGH, NC 27611-6504", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 107
      yPos = Me.m_MarginTop + 70
      Graphics.DrawString("PLEASE TYPE THIS REPORT", Font, Brush, xPos, yPos)

      Font.Dispose()
      Font = New Font("Arial", 10, FontStyle.Regular)
      xPos = Me.m_MarginLeft + 345
      yPos = Me.m_MarginTop + 15
      Graphics.DrawString("EMPLOYER'S QUARTERLY", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 345
      yPos = Me.m_MarginTop + 35
      Graphics.DrawString("TAX AND WAGE REPORT", Font, Brush, xPos, yPos)

      xPos = Me.m_MarginLeft + 595
      yPos = Me.m_MarginTop + 25
      ' A solid black box is filled first so the next two lines, drawn with the white brush, show
      ' white on black.
      Graphics.FillRectangle(Brush, xPos, yPos, 203, 30)
      Font.Dispose()
      Font = New Font("Arial", 9, FontStyle.Bold)
      xPos = Me.m_MarginLeft + 606
      yPos = Me.m_MarginTop + 26
      Graphics.DrawString("YOU CAN FILE THIS REPORT", Font, BrushBack, xPos, yPos)
      xPos = Me.m_MarginLeft + 600
      yPos = Me.m_MarginTop + 40
      Graphics.DrawString("ONLINE AT WWW.NCESC.COM", Font, BrushBack, xPos, yPos)

      xPos = Me.m_MarginLeft + 32
      yPos = Me.m_MarginTop + 88
      ' Large outlined frame at the upper left. Its interior covers the area where the data block
      ' later prints the company name and address (offset 45, 100) when margins and offsets are
      ' equal.
      Graphics.DrawRectangle(PenBlack, xPos, yPos, 392, 166)

      Font.Dispose()
      Font = New Font("Arial", 5, FontStyle.Bold)
      xPos = Me.m_MarginLeft + 456
      yPos = Me.m_MarginTop + 79
      Graphics.DrawString("QUARTER ENDING", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 441
      yPos = Me.m_MarginTop + 88
      ' Outlined boxes for quarter ending, due date and account number. The data block writes the
      ' period end date, due date and UI account inside them at y offset 95.
      Graphics.DrawRectangle(PenBlack, xPos, yPos, 98, 26)

      xPos = Me.m_MarginLeft + 600
      yPos = Me.m_MarginTop + 79
      Graphics.DrawString("DUE DATE", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 570
      yPos = Me.m_MarginTop + 88
      Graphics.DrawRectangle(PenBlack, xPos, yPos, 100, 26)

      xPos = Me.m_MarginLeft + 715
      yPos = Me.m_MarginTop + 79
      Graphics.DrawString("ACCOUNT NUMBER", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 685
      yPos = Me.m_MarginTop + 88
      Graphics.DrawRectangle(PenBlack, xPos, yPos, 130, 26)

      Font.Dispose()
      Font = New Font("Arial", 7, FontStyle.Regular)
      xPos = Me.m_MarginLeft + 481
      yPos = Me.m_MarginTop + 141
      Graphics.DrawString("TAX RATE", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 555
      yPos = Me.m_MarginTop + 152
      ' Rule on which the tax rate is written (data at offset 570, 135).
      Graphics.DrawLine(PenBlack, xPos, yPos, xPos + 138, yPos)

      xPos = Me.m_MarginLeft + 753
      yPos = Me.m_MarginTop + 120
      Graphics.DrawRectangle(PenBlack, xPos, yPos, 64, 30)
      xPos = Me.m_MarginLeft + 768
      yPos = Me.m_MarginTop + 123
      Graphics.DrawString("Qty/Yr", Font, Brush, xPos, yPos)

      ' Small ruled grid below the address frame. It has rules at 286, 322 and 358, and its right
      ' part (x 210 to 345) is ruled only for the top row.
      xPos = Me.m_MarginLeft + 58
      yPos = Me.m_MarginTop + 286
      Graphics.DrawLine(PenBlack, xPos, yPos, xPos + 345, yPos)
      Graphics.DrawLine(PenBlack, xPos, yPos + 36, xPos + 345, yPos + 36)
      Graphics.DrawLine(PenBlack, xPos, yPos + 72, xPos + 210, yPos + 72)

      Graphics.DrawLine(PenBlack, xPos, yPos, xPos, yPos + 72)
      Graphics.DrawLine(PenBlack, xPos + 56, yPos + 36, xPos + 56, yPos + 72)
      Graphics.DrawLine(PenBlack, xPos + 141, yPos, xPos + 141, yPos + 72)

      Graphics.DrawLine(PenBlack, xPos + 210, yPos, xPos + 210, yPos + 72)

      Graphics.DrawLine(PenBlack, xPos + 277, yPos, xPos + 277, yPos + 36)
      Graphics.DrawLine(PenBlack, xPos + 345, yPos, xPos + 345, yPos + 36)

      xPos = Me.m_MarginLeft + 100
      yPos = Me.m_MarginTop + 290
      Graphics.DrawString("CK AMOUNT", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 220
      yPos = Me.m_MarginTop + 290
      Graphics.DrawString("DATE", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 290
      yPos = Me.m_MarginTop + 290
      Graphics.DrawString("COLL", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 354
      yPos = Me.m_MarginTop + 290
      Graphics.DrawString("INITIAL", Font, Brush, xPos, yPos)

      xPos = Me.m_MarginLeft + 75
      yPos = Me.m_MarginTop + 326
      Graphics.DrawString("R/CK", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 140
      yPos = Me.m_MarginTop + 326
      Graphics.DrawString("LFP.W", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 218
      yPos = Me.m_MarginTop + 326
      Graphics.DrawString("LPP.W", Font, Brush, xPos, yPos)

      'end of row

      Font.Dispose()
      Font = New Font("Arial", 10, FontStyle.Bold)
      xPos = Me.m_MarginLeft + 58
      yPos = Me.m_MarginTop + 435
      Graphics.DrawString("THE TAX RATE IS A COMPOSITE OF THE UI AND", Font, Brush, xPos, yPos)

      xPos = Me.m_MarginLeft + 58
      yPos = Me.m_MarginTop + 450
      Graphics.DrawString("STATE RESERVE TAX. ONLY THE UI PORTION", Font, Brush, xPos, yPos)

      xPos = Me.m_MarginLeft + 58
      yPos = Me.m_MarginTop + 465
      Graphics.DrawString("IS CERTIFIABLE FOR FUTA PURPOSES AND FOR", Font, Brush, xPos, yPos)

      xPos = Me.m_MarginLeft + 58
      yPos = Me.m_MarginTop + 480
      Graphics.DrawString("USE IN FUTURE TAX RATE CALCULATIONS.", Font, Brush, xPos, yPos)

      ' Numbered amount lines. Two rules at 160 and 190 frame the monthly worker counts, then the
      ' loop adds nine rules from 217 to 497 (217 + 8 × 35). These give the 35-unit rows in which
      ' amounts 2 to 9 print at y offsets 230 to 475.
      xPos = Me.m_MarginLeft + 565
      yPos = Me.m_MarginTop + 160
      Graphics.DrawLine(PenBlack, xPos, yPos, xPos + 250, yPos)
      Graphics.DrawLine(PenBlack, xPos, yPos + 30, xPos + 250, yPos + 30)

      xPos = Me.m_MarginLeft + 565
      For intNdx = 0 To 8
        yPos = Me.m_MarginTop + 217 + (intNdx * 35)
        Graphics.DrawLine(PenBlack, xPos, yPos, xPos + 250, yPos)
      Next

      xPos = Me.m_MarginLeft + 565
      yPos = Me.m_MarginTop + 160
      ' Solid bars 19 wide form the left and right edges of the amount column, each 338 high (160
      ' to 498). The two short bars at +80 and +160 only divide the three month cells in the first
      ' 30-unit row.
      Graphics.FillRectangle(Brush, xPos, yPos, 19, 338)

      Graphics.FillRectangle(Brush, xPos + 80, yPos, 19, 30)
      Graphics.FillRectangle(Brush, xPos + 160, yPos, 19, 30)
      Graphics.FillRectangle(Brush, xPos + 234, yPos, 19, 338)

      Font.Dispose()
      Font = New Font("Arial", 6, FontStyle.Regular)
      xPos = Me.m_MarginLeft + 590
      yPos = Me.m_MarginTop + 162
      Graphics.DrawString("1ST MONTH", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 669
      yPos = Me.m_MarginTop + 162
      Graphics.DrawString("2ND MONTH", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 745
      yPos = Me.m_MarginTop + 162
      Graphics.DrawString("3RD MONTH", Font, Brush, xPos, yPos)

      Font.Dispose()
      Font = New Font("Arial", 4.5, FontStyle.Regular)
      xPos = Me.m_MarginLeft + 430
      yPos = Me.m_MarginTop + 161
      Graphics.DrawString("1. NUMBER OF COVERED WORKERS", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 430
      yPos = Me.m_MarginTop + 169
      Graphics.DrawString("WHO WORKED DURING OR", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 430
      yPos = Me.m_MarginTop + 177
      Graphics.DrawString("RECEIVED PAY FOR THE PAYROLL", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 430
      yPos = Me.m_MarginTop + 185
      Graphics.DrawString("PERIOD WHICH INCLUDES", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 430
      yPos = Me.m_MarginTop + 193
      Graphics.DrawString("THE 12TH OF THE MONTH", Font, Brush, xPos, yPos)

      xPos = Me.m_MarginLeft + 430
      yPos = Me.m_MarginTop + 218
      Graphics.DrawString("2. WAGES PAID THIS QUARTER", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 430
      yPos = Me.m_MarginTop + 226
      Graphics.DrawString("SUBJECT TO THE LAW", Font, Brush, xPos, yPos)

      xPos = Me.m_MarginLeft + 430
      yPos = Me.m_MarginTop + 254
      Graphics.DrawString("3. LESS EXCESS WAGES", Font, Brush, xPos, yPos)

      xPos = Me.m_MarginLeft + 430
      yPos = Me.m_MarginTop + 289
      Graphics.DrawString("4. WAGES SUBJECT TO TAX", Font, Brush, xPos, yPos)

      xPos = Me.m_MarginLeft + 430
      yPos = Me.m_MarginTop + 323
      Graphics.DrawString("5. TAX DUE FOR THIS QUARTER", Font, Brush, xPos, yPos)

      xPos = Me.m_MarginLeft + 430
      yPos = Me.m_MarginTop + 359
      Graphics.DrawString("6. INTEREST", Font, Brush, xPos, yPos)

      xPos = Me.m_MarginLeft + 430
      yPos = Me.m_MarginTop + 394
      Graphics.DrawString("7. PENALTY - LATE FILING", Font, Brush, xPos, yPos)

      xPos = Me.m_MarginLeft + 430
      yPos = Me.m_MarginTop + 428
      Graphics.DrawString("8. PENALTY LATE PAYMENT", Font, Brush, xPos, yPos)

      xPos = Me.m_MarginLeft + 430
      yPos = Me.m_MarginTop + 463
      Graphics.DrawString("9. AMOUNT OF REMITTANCE", Font, Brush, xPos, yPos)

      xPos = Me.m_MarginLeft + 430
      yPos = Me.m_MarginTop + 479
      Graphics.DrawString("EMPLOYMENT SECURITY COMMISSION", Font, Brush, xPos, yPos)

      Font.Dispose()
      Font = New Font("Arial", 8, FontStyle.Regular)
      xPos = Me.m_MarginLeft + 40
      yPos = Me.m_MarginTop + 515
      ' Federal tax number prompt with its correction line, followed by the notice about changed
      ' ownership or contact details.
      Graphics.DrawString("OUR RECORDS SHOW YOUR FEDERAL TAX NUMBER AS", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 350
      yPos = Me.m_MarginTop + 525
      Graphics.DrawLine(PenBlack, xPos, yPos, xPos + 270, yPos)

      xPos = Me.m_MarginLeft + 625
      yPos = Me.m_MarginTop + 515
      Graphics.DrawString("IF INCORRECT, ENTER CORRECT", Font, Brush, xPos, yPos)

      xPos = Me.m_MarginLeft + 40
      yPos = Me.m_MarginTop + 527
      Graphics.DrawString("NUMBER HERE:", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 160
      yPos = Me.m_MarginTop + 537
      Graphics.DrawLine(PenBlack, xPos, yPos, xPos + 205, yPos)

      xPos = Me.m_MarginLeft + 372
      yPos = Me.m_MarginTop + 527
      Graphics.DrawString("IF ANY CHANGES OCCURRED IN THE OWNERSHIP, TELEPHONE NUMBER OR", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 40
      yPos = Me.m_MarginTop + 539
      Graphics.DrawString("ADDRESS, COMPLETE FORM NCUI 101-A", Font, Brush, xPos, yPos)

      Font.Dispose()
      Font = New Font("Arial", 5, FontStyle.Regular)
      xPos = Me.m_MarginLeft + 235
      yPos = Me.m_MarginTop + 561
      ' Column headings for the employee grid below, items 10 to 13.
      Graphics.DrawString("10. SOCIAL SECURITY NUMBER", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 454
      yPos = Me.m_MarginTop + 561
      Graphics.DrawString("11. EMPLOYEE NAME", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 608
      yPos = Me.m_MarginTop + 561
      Graphics.DrawString("12. SEASONAL", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 707
      yPos = Me.m_MarginTop + 561
      Graphics.DrawString("13. WAGES PAID", Font, Brush, xPos, yPos)

      Font.Dispose()
      ' The large RETURN THIS FORM text is stacked one word per line down the left margin, beside
      ' the employee grid.
      Font = New Font("Arial", 18, FontStyle.Regular)
      xPos = Me.m_MarginLeft + 60
      yPos = Me.m_MarginTop + 685
      Graphics.DrawString("RETURN", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 86
      yPos = Me.m_MarginTop + 738
      Graphics.DrawString("THIS", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 76
      yPos = Me.m_MarginTop + 793
      Graphics.DrawString("FORM", Font, Brush, xPos, yPos)

      ' Eleven rules from 580 to 930 give ten 35-unit employee rows. The data loop prints row i at
      ' 593 + i × 35, so each entry sits 13 units below its top rule.
      xPos = Me.m_MarginLeft + 203
      For intNdx = 0 To 10
        yPos = Me.m_MarginTop + 580 + (intNdx * 35)
        Graphics.DrawLine(PenBlack, xPos, yPos, xPos + 614, yPos)
      Next

      yPos = Me.m_MarginTop + 580
      xPos = Me.m_MarginLeft + 203
      ' Black bars split the grid into SSN, name, seasonal and wage columns. The last two are 380
      ' high instead of 350, so they also enclose the page-total cell closed by the rule at 960.
      Graphics.FillRectangle(Brush, xPos, yPos, 19, 350)

      xPos = Me.m_MarginLeft + 366
      Graphics.FillRectangle(Brush, xPos, yPos, 19, 350)
      xPos = Me.m_MarginLeft + 597
      Graphics.FillRectangle(Brush, xPos, yPos, 19, 350)

      xPos = Me.m_MarginLeft + 648
      Graphics.FillRectangle(Brush, xPos, yPos, 19, 380)
      xPos = Me.m_MarginLeft + 800
      Graphics.FillRectangle(Brush, xPos, yPos, 19, 380)

      xPos = Me.m_MarginLeft + 648
      yPos = Me.m_MarginTop + 960
      Graphics.DrawLine(PenBlack, xPos, yPos, xPos + 168, yPos)

      Font.Dispose()
      Font = New Font("Arial", 4.5, FontStyle.Regular)
      xPos = Me.m_MarginLeft + 588
      yPos = Me.m_MarginTop + 942
      ' Caption for the page-total cell; the total itself is printed at offset 940.
      Graphics.DrawString("14. PAGE TOTAL", Font, Brush, xPos, yPos)

      Font.Dispose()
      Font = New Font("Arial", 7.5, FontStyle.Regular)
      xPos = Me.m_MarginLeft + 40
      yPos = Me.m_MarginTop + 965
      Graphics.DrawString("THE INFORMATION CONTAINED IN THIS REPORT IS TRUE AND CORRECT TO THE BEST OF MY KNOWLEDGE.", Font, Brush, xPos, yPos)


      Font.Dispose()
      Font = New Font("Arial", 6, FontStyle.Regular)
      xPos = Me.m_MarginLeft + 40
      yPos = Me.m_MarginTop + 980
      Graphics.DrawString("SIGNATURE", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 274
      yPos = Me.m_MarginTop + 980
      Graphics.DrawString("TITLE", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 498
      yPos = Me.m_MarginTop + 980
      Graphics.DrawString("TELEPHONE NUMBER", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 726
      yPos = Me.m_MarginTop + 980
      Graphics.DrawString("DATE", Font, Brush, xPos, yPos)

      ' Signature, title, telephone and date lines; only title and telephone are filled in from
      ' the XML later.
      xPos = Me.m_MarginLeft + 30
      yPos = Me.m_MarginTop + 1014
      Graphics.DrawLine(PenBlack, xPos, yPos, xPos + 220, yPos)
      xPos = Me.m_MarginLeft + 269
      yPos = Me.m_MarginTop + 1014
      Graphics.DrawLine(PenBlack, xPos, yPos, xPos + 208, yPos)
      xPos = Me.m_MarginLeft + 494
      yPos = Me.m_MarginTop + 1014
      Graphics.DrawLine(PenBlack, xPos, yPos, xPos + 150, yPos)
      xPos = Me.m_MarginLeft + 664
      yPos = Me.m_MarginTop + 1014
      Graphics.DrawLine(PenBlack, xPos, yPos, xPos + 150, yPos)

      Font.Dispose()
      Font = New Font("Arial", 7.5, FontStyle.Regular)
      xPos = Me.m_MarginLeft + 40
      yPos = Me.m_MarginTop + 1025
      Graphics.DrawString("NCUI 101", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 123
      yPos = Me.m_MarginTop + 1025
      Graphics.DrawString("THIS REPORT MUST BE FILED BY THE DUE DATE TO AVOID PENALTIES AND INTEREST.", Font, Brush, xPos, yPos)
      Font.Dispose()

    End If

    ' Data block. It runs on screen or for any output type that sets the variable or PostNet flag.
    ' Every value is read with SelectSingleNode(...).InnerText, so each queried element must exist
    ' or the call fails on Nothing.
    If Me.m_PrArgs.IsDisplayed Or Me.m_PrintVariable Or Me.m_PrintPostNet Then
      ' Line height for the stacked address lines is the measured height of one character in the
      ' data font, so the spacing follows whatever font m_fntData holds.
      Dim sSpaces As Single

      'Set up line height for variable fields
      sSpaces = Graphics.MeasureString("X", Me.m_fntData).Height


      ' Title fields
      xPos = Me.m_OffsetLeft + 45
      ' The company name goes at the top of the address area, upper-cased, and the address lines
      ' follow directly beneath it.
      yPos = Me.m_OffsetTop + 100
      sDummyStr = Me.m_PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
      Graphics.DrawString(sDummyStr, Me.m_fntData, Me.m_brsData, xPos, yPos)

      ' cPrAddress turns the Company node into an array of lines. Line i is drawn at 100 + (i + 1)
      ' × sSpaces, so with a height of 14 the first line is at 114 and the second at 128.
      Dim cPrAddr As New cPrAddress(Me.m_PrArgs.RpXML.SelectSingleNode("//Company"))
      For intNdx = 0 To cPrAddr.Lines.GetUpperBound(0)
        xPos = Me.m_OffsetLeft + 45
        yPos = Me.m_OffsetTop + 100 + sSpaces + (intNdx * sSpaces)
        Graphics.DrawString(cPrAddr.Lines(intNdx), Me.m_fntData, Me.m_brsData, xPos, yPos)
      Next


      ' The end and due dates are parsed with CDate, which follows the current culture, then
      ' reformatted with the project's date format constant.
      sDummyStr = Format(CDate(Me.m_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText), gc_sFormatDate)
      xPos = Me.m_OffsetLeft + 450
      yPos = Me.m_OffsetTop + 95
      Graphics.DrawString(sDummyStr, Me.m_fntData, Me.m_brsData, xPos, yPos)

      sDummyStr = Format(CDate(Me.m_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText), gc_sFormatDate)
      xPos = Me.m_OffsetLeft + 580
      yPos = Me.m_OffsetTop + 95
      Graphics.DrawString(sDummyStr, Me.m_fntData, Me.m_brsData, xPos, yPos)

      xPos = Me.m_OffsetLeft + 695
      yPos = Me.m_OffsetTop + 95
      sDummyStr = Me.m_PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText

      Graphics.DrawString(sDummyStr, Me.m_fntData, Me.m_brsData, xPos, yPos)

      xPos = Me.m_OffsetLeft + 570
      yPos = Me.m_OffsetTop + 135
      ' The rate is printed as stored, not multiplied by 100. The backslash makes % a literal, and
      ' #0.00#### keeps two to six decimals, so 1.2 prints as 1.20% and 0.123456 as 0.123456%.
      decPercent = CDec(Me.m_PrArgs.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText)
      sDummyStr = Format(decPercent, "#0.00####\%")
      Graphics.DrawString(sDummyStr, Me.m_fntData, Me.m_brsData, xPos, yPos)

      ' Quarter and year are joined with a slash and written into the Qty/Yr box.
      sDummyStr = Me.m_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText & "/" & Me.m_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
      xPos = Me.m_OffsetLeft + 760
      yPos = Me.m_OffsetTop + 134
      Graphics.DrawString(sDummyStr, Me.m_fntData, Me.m_brsData, xPos, yPos)

      ' Worker counts are right-aligned by subtracting the measured text width from the column's
      ' right edge (635, 715, 790). For example, a count 20 units wide against 635 starts at 615.
      sDummyStr = Me.m_PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText.ToUpper

      xPos = Me.m_OffsetLeft + 635 - Graphics.MeasureString(sDummyStr, Me.m_fntData).Width
      yPos = Me.m_OffsetTop + 173
      Graphics.DrawString(sDummyStr, Me.m_fntData, Me.m_brsData, xPos, yPos)
      sDummyStr = Me.m_PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText.ToUpper
      xPos = Me.m_OffsetLeft + 715 - Graphics.MeasureString(sDummyStr, Me.m_fntData).Width
      yPos = Me.m_OffsetTop + 173
      Graphics.DrawString(sDummyStr, Me.m_fntData, Me.m_brsData, xPos, yPos)
      sDummyStr = Me.m_PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText.ToUpper
      xPos = Me.m_OffsetLeft + 790 - Graphics.MeasureString(sDummyStr, Me.m_fntData).Width
      yPos = Me.m_OffsetTop + 173
      Graphics.DrawString(sDummyStr, Me.m_fntData, Me.m_brsData, xPos, yPos)

      sDummyStr = Me.m_PrArgs.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
      xPos = Me.m_OffsetLeft + 780 - Graphics.MeasureString(sDummyStr, Me.m_fntData).Width
      yPos = Me.m_OffsetTop + 230
      Graphics.DrawString(sDummyStr, Me.m_fntData, Me.m_brsData, xPos, yPos)

      sDummyStr = Me.m_PrArgs.RpXML.SelectSingleNode("//UIData/UI_ExcessWages").InnerText
      xPos = Me.m_OffsetLeft + 780 - Graphics.MeasureString(sDummyStr, Me.m_fntData).Width
      yPos = Me.m_OffsetTop + 265
      Graphics.DrawString(sDummyStr, Me.m_fntData, Me.m_brsData, xPos, yPos)

      sDummyStr = Me.m_PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText
      xPos = Me.m_OffsetLeft + 780 - Graphics.MeasureString(sDummyStr, Me.m_fntData).Width
      yPos = Me.m_OffsetTop + 300
      Graphics.DrawString(sDummyStr, Me.m_fntData, Me.m_brsData, xPos, yPos)

      sDummyStr = Me.m_PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText
      xPos = Me.m_OffsetLeft + 780 - Graphics.MeasureString(sDummyStr, Me.m_fntData).Width
      yPos = Me.m_OffsetTop + 335
      Graphics.DrawString(sDummyStr, Me.m_fntData, Me.m_brsData, xPos, yPos)

      sDummyStr = Me.m_PrArgs.RpXML.SelectSingleNode("//UIData/UI_Interest").InnerText
      xPos = Me.m_OffsetLeft + 780 - Graphics.MeasureString(sDummyStr, Me.m_fntData).Width
      yPos = Me.m_OffsetTop + 370
      Graphics.DrawString(sDummyStr, Me.m_fntData, Me.m_brsData, xPos, yPos)

      sDummyStr = Me.m_PrArgs.RpXML.SelectSingleNode("//UIData/UI_PenaltyFiling").InnerText
      xPos = Me.m_OffsetLeft + 780 - Graphics.MeasureString(sDummyStr, Me.m_fntData).Width
      yPos = Me.m_OffsetTop + 405
      Graphics.DrawString(sDummyStr, Me.m_fntData, Me.m_brsData, xPos, yPos)

      sDummyStr = Me.m_PrArgs.RpXML.SelectSingleNode("//UIData/UI_PenaltyPayment").InnerText
      xPos = Me.m_OffsetLeft + 780 - Graphics.MeasureString(sDummyStr, Me.m_fntData).Width
      yPos = Me.m_OffsetTop + 440
      Graphics.DrawString(sDummyStr, Me.m_fntData, Me.m_brsData, xPos, yPos)

      sDummyStr = Me.m_PrArgs.RpXML.SelectSingleNode("//UIData/UI_AmountDue").InnerText
      xPos = Me.m_OffsetLeft + 780 - Graphics.MeasureString(sDummyStr, Me.m_fntData).Width
      yPos = Me.m_OffsetTop + 475
      Graphics.DrawString(sDummyStr, Me.m_fntData, Me.m_brsData, xPos, yPos)


      'Cycle through all employees
      intNdx = 0
      ' Employees are read only from this page's Page element. Row i is drawn at 593 + i × 35, so
      ' the tenth employee (i = 9) lands at 908, in the last grid row above the page total.
      For Each xmlNode In PageNode.SelectNodes("Employee")
        yPos = Me.m_OffsetTop + 593 + (intNdx * 35)

        ' The SSN is printed as stored, left-aligned in its column.
        sDummyStr = xmlNode.SelectSingleNode("SSAN").InnerText
        xPos = Me.m_OffsetLeft + 240
        Graphics.DrawString(sDummyStr, Me.m_fntData, Me.m_brsData, xPos, yPos)

        ' Only the first character of the first and middle names is printed. The length check
        ' skips empty names, because Substring(0, 1) on an empty string throws.
        sDummyStr = xmlNode.SelectSingleNode("FirstName").InnerText.ToUpper
        If sDummyStr.Length > 0 Then
          sDummyStr = sDummyStr.Substring(0, 1)
          xPos = Me.m_OffsetLeft + 400
          Graphics.DrawString(sDummyStr, Me.m_fntData, Me.m_brsData, xPos, yPos)
        End If

        sDummyStr = xmlNode.SelectSingleNode("MiddleName").InnerText.ToUpper
        If sDummyStr.Length > 0 Then
          sDummyStr = sDummyStr.Substring(0, 1)
          xPos = Me.m_OffsetLeft + 425
          Graphics.DrawString(sDummyStr, Me.m_fntData, Me.m_brsData, xPos, yPos)
        End If

        sDummyStr = xmlNode.SelectSingleNode("LastName").InnerText.ToUpper
        xPos = Me.m_OffsetLeft + 450
        Graphics.DrawString(sDummyStr, Me.m_fntData, Me.m_brsData, xPos, yPos)

        ' The Seasonal text must convert with CBool; a True value prints a single S in the
        ' seasonal column.
        If CBool(xmlNode.SelectSingleNode("Seasonal").InnerText) Then
          xPos = Me.m_OffsetLeft + 625
          Graphics.DrawString("S", Me.m_fntData, Me.m_brsData, xPos, yPos)
        End If


        ' Each employee's wages are right-aligned to the same 780 edge as the amount lines.
        sDummyStr = xmlNode.SelectSingleNode("UIWages").InnerText

        xPos = Me.m_OffsetLeft + 780 - Graphics.MeasureString(sDummyStr, Me.m_fntData).Width

        Graphics.DrawString(sDummyStr, Me.m_fntData, Me.m_brsData, xPos, yPos)

        ' The row counter advances once per employee, so rows are packed with no gaps.
        intNdx += 1
      Next

      'Total

      sDummyStr = PageNode.SelectSingleNode("UIWages").InnerText

      ' The page total comes from the page's own UIWages child, not from adding the employee rows,
      ' and sits in the total cell at 940.
      xPos = Me.m_OffsetLeft + 780 - Graphics.MeasureString(sDummyStr, Me.m_fntData).Width
      yPos = Me.m_OffsetTop + 940
      Graphics.DrawString(sDummyStr, Me.m_fntData, Me.m_brsData, xPos, yPos)

      ' Only the signatory's title and telephone are printed; the signature and date lines stay
      ' blank.
      sDummyStr = Me.m_PrArgs.RpXML.SelectSingleNode("//Signatory/Title").InnerText.ToUpper
      xPos = Me.m_OffsetLeft + 285
      yPos = Me.m_OffsetTop + 995
      Graphics.DrawString(sDummyStr, Me.m_fntData, Me.m_brsData, xPos, yPos)

      sDummyStr = Me.m_PrArgs.RpXML.SelectSingleNode("//Signatory/Telephone").InnerText
      xPos = Me.m_OffsetLeft + 515
      yPos = Me.m_OffsetTop + 995
      Graphics.DrawString(sDummyStr, Me.m_fntData, Me.m_brsData, xPos, yPos)

    End If

    ' Normal-path release of the pen and brushes. Fonts were released inside the form block, and
    ' the base-class data font and brush are not disposed here.
    PenBlack.Dispose()
    Brush.Dispose()
    BrushBack.Dispose()
  End Sub

  ''' <summary>
  ''' Draws a continuation page. It draws the fixed continuation sheet with a taller employee grid,
  ''' then the company name, page number, account, quarter/year, and the employees of PageNode with
  ''' their page total.
  ''' </summary>
  Friend Sub PrintPage2(ByVal PageNode As XmlNode)
    Dim sDummyStr As String
    Dim Font As Font
    Dim Brush As Brush
    Dim BrushBack As Brush
    Dim PenBlack As New Pen(Color.Black)
    Dim xPos, yPos As Single
    Dim xmlNode As XmlNode
    Dim intNdx As Integer

    Dim Graphics = Me.m_PrArgs.Graphics
    Brush = New SolidBrush(Color.Black)
    BrushBack = New SolidBrush(Color.White)

    ' Same cumulative 25-unit left shift and top reset as page 1, so both layouts move together.
    Me.m_MarginLeft -= 25
    Me.m_MarginTop = 0
    Me.m_OffsetLeft -= 25
    Me.m_OffsetTop = 0

    ' Same no-permission path as page 1; it releases the pen and brushes before leaving.
    If Not Me.m_PrintPageOne Then
      yPos = Me.Header("", "", "None")
      xPos = Me.m_OffsetLeft
      Me.NoPermission(xPos, yPos)
      PenBlack.Dispose()
      Brush.Dispose()
      BrushBack.Dispose()
      Exit Sub
    End If

    ' Continuation artwork. It starts with the same four header lines as page 1, each shifted 20
    ' left and 5 up (57 versus 77, 10 versus 15), without the typing note.
    If Me.m_PrArgs.IsDisplayed Or Me.m_PrintForm Then
      Font = New Font("Arial", 8, FontStyle.Regular)
      xPos = Me.m_MarginLeft + 57
      yPos = Me.m_MarginTop + 10
      Graphics.DrawString("EMPLOYMENT SECURITY COMMISSION", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 105
      yPos = Me.m_MarginTop + 23
      Graphics.DrawString("OF NORTH CAROLINA", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 122
      yPos = Me.m_MarginTop + 35
      Graphics.DrawString("P. O. BOX 26504", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 95
      yPos = Me.m_MarginTop + 48
      Graphics.DrawString("RALEIGH, NC 27611-6504", Font, Brush, xPos, yPos)


      Font.Dispose()
      Font = New Font("Arial", 10, FontStyle.Regular)
      xPos = Me.m_MarginLeft + 330
      yPos = Me.m_MarginTop + 10
      Graphics.DrawString("CONTINUATION SHEET FOR", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 310
      yPos = Me.m_MarginTop + 30
      Graphics.DrawString("REPORT OF EMPLOYEES WAGES", Font, Brush, xPos, yPos)

      ' Rule under which the employer name is printed (data at offset 45, 90), with its caption
      ' just below.
      xPos = Me.m_MarginLeft + 30
      yPos = Me.m_MarginTop + 106
      Graphics.DrawLine(PenBlack, xPos, yPos, xPos + 333, yPos)

      Font.Dispose()
      Font = New Font("Arial", 8, FontStyle.Regular)
      xPos = Me.m_MarginLeft + 40
      yPos = Me.m_MarginTop + 109
      Graphics.DrawString("EMPLOYER NAME", Font, Brush, xPos, yPos)

      Font.Dispose()
      Font = New Font("Arial", 5, FontStyle.Regular)
      xPos = Me.m_MarginLeft + 503
      yPos = Me.m_MarginTop + 119
      Graphics.DrawString("Page Number", Font, Brush, xPos, yPos)


      xPos = Me.m_MarginLeft + 705
      yPos = Me.m_MarginTop + 94
      Graphics.DrawString("ACCOUNT NUMBER", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 665
      yPos = Me.m_MarginTop + 103
      ' Account number box; the data block writes the account inside it at offset 675, 110.
      Graphics.DrawRectangle(PenBlack, xPos, yPos, 153, 26)

      Font.Dispose()
      Font = New Font("Arial", 5.5, FontStyle.Regular)
      xPos = Me.m_MarginLeft + 260
      yPos = Me.m_MarginTop + 147
      Graphics.DrawString("SOCIAL SECURITY", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 280
      yPos = Me.m_MarginTop + 156
      Graphics.DrawString("NUMBER", Font, Brush, xPos, yPos)

      xPos = Me.m_MarginLeft + 460
      yPos = Me.m_MarginTop + 147
      Graphics.DrawString("EMPLOYEE NAME", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 410
      yPos = Me.m_MarginTop + 156
      Graphics.DrawString("INITIAL", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 456
      yPos = Me.m_MarginTop + 156
      Graphics.DrawString("INITIAL", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 532
      yPos = Me.m_MarginTop + 156
      Graphics.DrawString("LAST NAME", Font, Brush, xPos, yPos)

      xPos = Me.m_MarginLeft + 614
      yPos = Me.m_MarginTop + 156
      Graphics.DrawString("SEASONAL", Font, Brush, xPos, yPos)

      xPos = Me.m_MarginLeft + 712
      yPos = Me.m_MarginTop + 147
      Graphics.DrawString("WAGES PAID", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 709
      yPos = Me.m_MarginTop + 156
      Graphics.DrawString("THIS QUARTER", Font, Brush, xPos, yPos)

      xPos = Me.m_MarginLeft + 203
      ' Twenty-three rules from 166 to 936 (166 + 22 × 35) give 22 employee rows. Data row i
      ' prints at 180 + i × 35, 14 units below its top rule.
      For intNdx = 0 To 22
        yPos = Me.m_MarginTop + 166 + (intNdx * 35)
        Graphics.DrawLine(PenBlack, xPos, yPos, xPos + 614, yPos)
      Next

      yPos = Me.m_MarginTop + 166
      xPos = Me.m_MarginLeft + 203
      ' Column bars as on page 1, but 770 high to cover all 22 rows. The last two are 800 high and
      ' reach the page-total rule at 965.
      Graphics.FillRectangle(Brush, xPos, yPos, 19, 770)

      xPos = Me.m_MarginLeft + 366
      Graphics.FillRectangle(Brush, xPos, yPos, 19, 770)
      xPos = Me.m_MarginLeft + 597
      Graphics.FillRectangle(Brush, xPos, yPos, 19, 770)

      xPos = Me.m_MarginLeft + 648
      Graphics.FillRectangle(Brush, xPos, yPos, 19, 800)
      xPos = Me.m_MarginLeft + 800
      Graphics.FillRectangle(Brush, xPos, yPos, 19, 800)

      xPos = Me.m_MarginLeft + 648
      yPos = Me.m_MarginTop + 965
      Graphics.DrawLine(PenBlack, xPos, yPos, xPos + 168, yPos)

      Font.Dispose()
      Font = New Font("Arial", 4.5, FontStyle.Regular)
      xPos = Me.m_MarginLeft + 588
      yPos = Me.m_MarginTop + 948
      Graphics.DrawString("14. PAGE TOTAL", Font, Brush, xPos, yPos)


      ' Short rule with the QUARTER - YEAR caption beneath; the data block writes quarter/year
      ' just above it at offset 90, 183.
      xPos = Me.m_MarginLeft + 50
      yPos = Me.m_MarginTop + 201
      Graphics.DrawLine(PenBlack, xPos, yPos, xPos + 145, yPos)

      Font.Dispose()
      Font = New Font("Arial", 8, FontStyle.Bold)
      xPos = Me.m_MarginLeft + 70
      yPos = Me.m_MarginTop + 203
      Graphics.DrawString("QUARTER - YEAR", Font, Brush, xPos, yPos)

      Font.Dispose()
      Font = New Font("Arial", 8, FontStyle.Bold)
      xPos = Me.m_MarginLeft + 70
      yPos = Me.m_MarginTop + 308
      Graphics.DrawString("TYPE EMPLOYER", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 70
      yPos = Me.m_MarginTop + 321
      Graphics.DrawString("NAME, ACCOUNT", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 45
      yPos = Me.m_MarginTop + 334
      Graphics.DrawString("NUMBER, AND QUARTER-", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 60
      yPos = Me.m_MarginTop + 347
      Graphics.DrawString("YEAR AS SHOWN ON", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 75
      yPos = Me.m_MarginTop + 360
      Graphics.DrawString("FORM NCUI 101", Font, Brush, xPos, yPos)


      Font.Dispose()
      Font = New Font("Arial", 10, FontStyle.Bold)
      ' The return note is set in 10-point bold, stacked over four lines in the left margin.
      xPos = Me.m_MarginLeft + 85
      yPos = Me.m_MarginTop + 483
      Graphics.DrawString("RETURN", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 68
      yPos = Me.m_MarginTop + 499
      Graphics.DrawString("THIS PAGE IF", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 73
      yPos = Me.m_MarginTop + 515
      Graphics.DrawString("NEEDED TO", Font, Brush, xPos, yPos)
      xPos = Me.m_MarginLeft + 46
      yPos = Me.m_MarginTop + 531
      Graphics.DrawString("COMPLETE REPORT", Font, Brush, xPos, yPos)

      Font.Dispose()
      Font = New Font("Arial", 10, FontStyle.Regular)
      xPos = Me.m_MarginLeft + 35
      yPos = Me.m_MarginTop + 1020
      Graphics.DrawString("NCUI 101-B", Font, Brush, xPos, yPos)
      Font.Dispose()

    End If

    ' Same condition as page 1's data block. This layout prints only the identifiers, page number,
    ' employee rows and page total.
    If Me.m_PrArgs.IsDisplayed Or Me.m_PrintVariable Or Me.m_PrintPostNet Then

      ' Title fields

      sDummyStr = Me.m_PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
      xPos = Me.m_OffsetLeft + 45
      yPos = Me.m_OffsetTop + 90
      Graphics.DrawString(sDummyStr, Me.m_fntData, Me.m_brsData, xPos, yPos)

      ' The page number comes from the print arguments, not the XML, so it always matches the Page
      ' element selected in Print.
      sDummyStr = CStr(Me.m_PrArgs.Page)
      xPos = Me.m_OffsetLeft + 560
      yPos = Me.m_OffsetTop + 114
      Graphics.DrawString(sDummyStr, Me.m_fntData, Me.m_brsData, xPos, yPos)

      xPos = Me.m_OffsetLeft + 675
      yPos = Me.m_OffsetTop + 110
      sDummyStr = Me.m_PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText

      Graphics.DrawString(sDummyStr, Me.m_fntData, Me.m_brsData, xPos, yPos)

      ' Quarter and year are joined with a slash, as on page 1, and placed above the QUARTER -
      ' YEAR rule.
      sDummyStr = Me.m_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText & "/" & Me.m_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
      xPos = Me.m_OffsetLeft + 90
      yPos = Me.m_OffsetTop + 183
      Graphics.DrawString(sDummyStr, Me.m_fntData, Me.m_brsData, xPos, yPos)


      'Cycle through all employees
      intNdx = 0
      ' Same per-employee drawing as page 1, differing only in the row base of 180; the 22nd
      ' employee (i = 21) is drawn at 915.
      For Each xmlNode In PageNode.SelectNodes("Employee")
        yPos = Me.m_OffsetTop + 180 + (intNdx * 35)

        sDummyStr = xmlNode.SelectSingleNode("SSAN").InnerText
        xPos = Me.m_OffsetLeft + 240
        Graphics.DrawString(sDummyStr, Me.m_fntData, Me.m_brsData, xPos, yPos)

        sDummyStr = xmlNode.SelectSingleNode("FirstName").InnerText.ToUpper
        If sDummyStr.Length > 0 Then
          sDummyStr = sDummyStr.Substring(0, 1)
          xPos = Me.m_OffsetLeft + 400
          Graphics.DrawString(sDummyStr, Me.m_fntData, Me.m_brsData, xPos, yPos)
        End If

        sDummyStr = xmlNode.SelectSingleNode("MiddleName").InnerText.ToUpper
        If sDummyStr.Length > 0 Then
          sDummyStr = sDummyStr.Substring(0, 1)
          xPos = Me.m_OffsetLeft + 425
          Graphics.DrawString(sDummyStr, Me.m_fntData, Me.m_brsData, xPos, yPos)
        End If

        sDummyStr = xmlNode.SelectSingleNode("LastName").InnerText.ToUpper
        xPos = Me.m_OffsetLeft + 450
        Graphics.DrawString(sDummyStr, Me.m_fntData, Me.m_brsData, xPos, yPos)

        If CBool(xmlNode.SelectSingleNode("Seasonal").InnerText) Then
          xPos = Me.m_OffsetLeft + 625
          Graphics.DrawString("S", Me.m_fntData, Me.m_brsData, xPos, yPos)
        End If


        sDummyStr = xmlNode.SelectSingleNode("UIWages").InnerText

        xPos = Me.m_OffsetLeft + 780 - Graphics.MeasureString(sDummyStr, Me.m_fntData).Width

        Graphics.DrawString(sDummyStr, Me.m_fntData, Me.m_brsData, xPos, yPos)

        intNdx += 1

      Next


      'Total
      sDummyStr = PageNode.SelectSingleNode("UIWages").InnerText


      ' The page total is right-aligned at 780 and drawn at 946, inside the cell above the rule at
      ' 965.
      xPos = Me.m_OffsetLeft + 780 - Graphics.MeasureString(sDummyStr, Me.m_fntData).Width

      yPos = Me.m_OffsetTop + 946
      Graphics.DrawString(sDummyStr, Me.m_fntData, Me.m_brsData, xPos, yPos)

    End If

    ' Normal-path release of the pen and brushes; the fonts were disposed inside the form block.
    PenBlack.Dispose()
    Brush.Dispose()
    BrushBack.Dispose()
  End Sub
End Class
