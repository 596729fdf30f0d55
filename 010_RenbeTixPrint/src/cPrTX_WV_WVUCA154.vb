' Draws one page of a two-part state unemployment report onto the Graphics held in PrArgs, reading
' every value by XPath from PrArgs.RpXML. Print finds the Page node whose Number matches
' PrArgs.Page and hands it to one of two layout methods. Both methods follow the same sequence:
' shift the inherited position and margin fields, stop with a message when ReportOutputPrinted is
' False, then draw up to three layers. Each layer is gated by PrArgs.IsDisplayed or by one of the
' flags the constructor derives from the output type. The fixed-value layer includes a Code 39
' barcode built from the state account number, quarter and year, with a different two-letter
' suffix for each page kind. All coordinates are hard-coded offsets from the shifted fields.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports Neodynamic.WinControls.BarcodeProfessional

''' <summary>
''' Prints one page of the West Virginia contribution report: the primary contribution page or a
''' wage list page, chosen by the page's XML node. Which parts get drawn depends on the three flags
''' set in the constructor.
''' </summary>
Public Class cPrTX_WV_WVUCA154
    Inherits cPrBase


    ''' <summary>
    ''' Set only in the constructor. Both page methods read it to decide whether to draw the form
    ''' artwork: boxes, rules, labels and corner marks.
    ''' </summary>
    Dim ll_DrawLines As Boolean
    ''' <summary>
    ''' Gates the barcode or its warning, the employer name and address, the account number, the
    ''' quarter, the due date, and, on the contribution page, the FEIN and tax rate.
    ''' </summary>
    Dim lm_PrintFormVars As Boolean
    ''' <summary>
    ''' Gates the amounts, employee counts, signature-area values and, on wage pages, the employee
    ''' rows and footer totals. It is True for each of the three handled output types.
    ''' </summary>
    Dim ln_EnterFormVars As Boolean

#Region " Constructors and Destructors "

    ''' <summary>
    ''' The flags split the output into three layers: the static form artwork, the fixed form
    ''' values, and the enterable amounts and names. Output type 1 draws all three, 2 skips the
    ''' artwork, and 3 draws only the enterable layer. Any other output type leaves all three False,
    ''' so output then appears only when PrArgs.IsDisplayed is set.
    ''' </summary>
    Public Sub New(ByVal au_PrArgs As cPrBase.PrArgsType)

        ' The structure supplies everything this class draws with: the Graphics, the report XML,
        ' the page number, the output type and the IsDisplayed switch.
        MyBase.PrArgs = au_PrArgs

        ' InitClass runs after PrArgs is assigned, so anything it reads from PrArgs is already in
        ' place.
        InitClass()
        ' There is no Case Else. For an unhandled output type, the three fields keep their Boolean
        ' default of False.
        Select Case PrArgs.OutputType
            Case 1
                ll_DrawLines = True
                lm_PrintFormVars = True
                ln_EnterFormVars = True
            Case 2
                ll_DrawLines = False
                lm_PrintFormVars = True
                ln_EnterFormVars = True
            Case 3
                ll_DrawLines = False
                lm_PrintFormVars = False
                ln_EnterFormVars = True
        End Select
    End Sub

#End Region


    ''' <summary>
    ''' Renders the single page named by PrArgs.Page.
    ''' </summary>
    Public Sub Print()
        Dim lo_PageNode As Xml.XmlNode

        ' The page number is joined straight into the XPath. If no Page node has that number,
        ' lo_PageNode is Nothing and the next line throws.
        lo_PageNode = PrArgs.RpXML.SelectSingleNode("//Page[@Number=" & PrArgs.Page & "]")
        ' Only the exact text "Primary" gets the contribution layout. Every other PageType,
        ' including an empty one, is treated as a wage list page.
        Select Case lo_PageNode.SelectSingleNode("PageType").InnerText
            Case "Primary"
                PrintPrimaryPage()
            Case Else
                ' The page node is passed on because the wage page reads its employee rows and its
                ' own page total from it. The contribution page reads only document-wide nodes.
                PrintLineItemPage(lo_PageNode)
        End Select
    End Sub

    ''' <summary>
    ''' Draws the contribution report page. Every field below reads a required XML node: if one is
    ''' missing, SelectSingleNode returns Nothing and reading InnerText throws, leaving the page
    ''' half drawn.
    ''' </summary>
    Private Sub PrintPrimaryPage()
        ' Starts as Nothing. Each SwitchFont call returns the font used from then on, and this
        ' method itself disposes only the font held at the end.
        Dim l_Font As Font
        Dim l_LinePen As New Pen(System.Drawing.Color.Black)
        ' Indexes the lines of the employer address.
        Dim l_RowCount As Integer
        Dim l_Text As String
        Dim l_positionX As Single
        Dim l_positionY As Single
        Dim l_Address As cPrAddress
        Dim l_Barcode As BarcodeProfessional
        Dim l_Graphics As Graphics

        ' This heavier pen is used only for the short thick marks drawn first. The boxes and rules
        ' use Lp.
        l_LinePen.Width = 3

        'Shift entire form to provide a margin
        PrXposition = PrXposition - 17.0F
        ' The shift is applied to the inherited position and margin fields themselves. Nothing
        ' here restores them, so every later use in this instance sees the shifted values,
        ' including the no-output message below.
        PrYposition = PrYposition - 33.0F
        ' Positions and margins move by the same -17 and -33. This keeps the values, which are
        ' placed from the margins, aligned with the artwork, which is placed from the positions.
        PrLeftMargin = PrLeftMargin - 17.0F
        PrTopMargin = PrTopMargin - 33.0F

        ' A local alias for PrArgs.Graphics. The barcode later draws onto the same object through
        ' PrArgs.Graphics directly.
        l_Graphics = PrArgs.Graphics
        If Not ReportOutputPrinted Then
            'Print a message that there is no output for this print function
            l_positionY = Header("", "", "None")
            l_positionX = PrLeftMargin
            NoPermission(l_positionX, l_positionY)
            ' The normal cleanup at the end of the method is skipped on this path, so the pen is
            ' released here. l_Font is still Nothing at this point, so there is no font to free.
            l_LinePen.Dispose()
            Return
        End If

        ' The artwork is drawn whenever the page is displayed, even if the output type would leave
        ' it off, so the on-screen view always shows the full form.
        If PrArgs.IsDisplayed Or ll_DrawLines Then
            'drawlines - called once
            l_positionX = PrXposition + 395
            l_positionY = PrYposition + 160
            ' Each horizontal and vertical pair below forms an L of thick strokes at a fixed spot
            ' on the form. For example, the first two meet at X + 434, Y + 160.
            l_Graphics.DrawLine(l_LinePen, l_positionX, l_positionY, l_positionX + 40, l_positionY)
            ' This vertical stroke starts at Y + 159, one unit above the horizontal one, so the
            ' two overlap at the joint. X + 434 is the right edge of box 1 drawn below (24 + 410),
            ' so this pair caps the top-right corner of box 1.
            l_positionX = PrXposition + 434.0F
            l_positionY = PrYposition + 159.0F
            l_Graphics.DrawLine(l_LinePen, l_positionX, l_positionY, l_positionX, l_positionY + 40)
            ' This pair marks the lower-left corner of box 3. The vertical stroke runs down X +
            ' 674, the box's left edge, to Y + 205.4. The horizontal stroke runs along Y + 204,
            ' the box's bottom (177 + 27).
            l_positionX = PrXposition + 674.0F
            l_positionY = PrYposition + 168.0F
            l_Graphics.DrawLine(l_LinePen, l_positionX, l_positionY, l_positionX, l_positionY + 37.4F)
            l_positionX = PrXposition + 674.0F
            l_positionY = PrYposition + 204.0F
            l_Graphics.DrawLine(l_LinePen, l_positionX, l_positionY, l_positionX + 38, l_positionY)
            ' This last pair is a cross rather than an L: the horizontal runs X + 334 to 374 at Y
            ' + 1015, and the vertical runs Y + 992 to 1038 at X + 354, so each passes through the
            ' other's midpoint.
            l_positionX = PrXposition + 334.0F
            l_positionY = PrYposition + 1015.0F
            l_Graphics.DrawLine(l_LinePen, l_positionX, l_positionY, l_positionX + 40, l_positionY)
            l_positionX = PrXposition + 354.0F
            l_positionY = PrYposition + 992.0F
            l_Graphics.DrawLine(l_LinePen, l_positionX, l_positionY, l_positionX, l_positionY + 46)

            'Print the title block
            l_Font = SwitchFont(l_Font, New Font("Times New Roman", 9.2, FontStyle.Regular))
            l_Text = "West Virginia Unemployment Compensation"
            l_positionX = PrXposition + 308.0F
            l_positionY = PrYposition + 90.0F
            l_Graphics.DrawString(l_Text, l_Font, Br, l_positionX, l_positionY)

            l_Font = SwitchFont(l_Font, New Font("Times New Roman", 9.5, FontStyle.Regular))
            l_positionX = PrXposition + 346.0F
            l_positionY = PrYposition + 110.0F
            l_Graphics.DrawString("CONTRIBUTION REPORT", l_Font, Br, l_positionX, l_positionY)

            l_Text = "See more instructions on separate sheet."
            l_Font = SwitchFont(l_Font, New Font("Times New Roman", 7.1, FontStyle.Regular))
            l_positionX = PrXposition + 40.0F
            l_positionY = PrYposition + 131.0F
            l_Graphics.DrawString(l_Text, l_Font, Br, l_positionX, l_positionY)

            ' This sentence shares Y + 131 with the shorter instruction at X + 40, so the two read
            ' as one line across the title block.
            l_Text = "MUST BE TYPEWRITTEN OR PRINTED IN BLACK INK IN ALL CAPITAL LETTERS. DO NOT PRINT COMMAS, DECIMALS OR $ SIGNS"
            l_positionX = PrXposition + 204.0F
            l_positionY = PrYposition + 131.0F
            l_Graphics.DrawString(l_Text, l_Font, Br, l_positionX, l_positionY)

            ' The outer frame spans Y + 85 to Y + 148 and X + 24 to X + 824. It encloses the two
            ' title lines at Y + 90 and + 110 and the instructions at Y + 131.
            l_positionX = PrXposition + 24.0F
            l_positionY = PrYposition + 85.0F
            l_Graphics.DrawRectangle(Lp, l_positionX, l_positionY, 800, 63)
            ' Each numbered box is drawn as two rectangles: a 17-high label strip and a body
            ' directly under it. Box 1 runs from Y + 160 to 177, then from 177 to 295. Boxes 2 to
            ' 5 use a 27-high body instead.
            l_positionX = PrXposition + 24.0F
            l_positionY = PrYposition + 160.0F
            l_Graphics.DrawRectangle(Lp, l_positionX, l_positionY, 410, 17)
            l_positionX = PrXposition + 24.0F
            l_positionY = PrYposition + 177.0F
            l_Graphics.DrawRectangle(Lp, l_positionX, l_positionY, 410, 118)
            l_positionX = PrXposition + 462.0F
            l_positionY = PrYposition + 160.0F
            l_Graphics.DrawRectangle(Lp, l_positionX, l_positionY, 175, 17)
            l_positionX = PrXposition + 462.0F
            l_positionY = PrYposition + 177.0F
            l_Graphics.DrawRectangle(Lp, l_positionX, l_positionY, 175, 27)
            l_positionX = PrXposition + 674.0F
            l_positionY = PrYposition + 160.0F
            l_Graphics.DrawRectangle(Lp, l_positionX, l_positionY, 150, 17)
            l_positionX = PrXposition + 674.0F
            l_positionY = PrYposition + 177.0F
            l_Graphics.DrawRectangle(Lp, l_positionX, l_positionY, 150, 27)
            ' Boxes 4 and 5 repeat the strip-and-body pattern one row lower, starting at Y + 213.
            ' Box 5 sits at X + 724 so its right edge meets box 3's at X + 824.
            l_positionX = PrXposition + 462.0F
            l_positionY = PrYposition + 213.0F
            l_Graphics.DrawRectangle(Lp, l_positionX, l_positionY, 175, 17)
            l_positionX = PrXposition + 462.0F
            l_positionY = PrYposition + 230.0F
            l_Graphics.DrawRectangle(Lp, l_positionX, l_positionY, 175, 27)
            l_positionX = PrXposition + 724.0F
            l_positionY = PrYposition + 213.0F
            l_Graphics.DrawRectangle(Lp, l_positionX, l_positionY, 100, 17)
            l_positionX = PrXposition + 724.0F
            l_positionY = PrYposition + 230.0F
            l_Graphics.DrawRectangle(Lp, l_positionX, l_positionY, 100, 27)
            ' This 175 by 30 box sits to the right of the three-line note at X + 461, which runs
            ' from Y + 262 to Y + 286. It is left empty for a corrected number to be written in by
            ' hand.
            l_positionX = PrXposition + 586.0F
            l_positionY = PrYposition + 265.0F
            l_Graphics.DrawRectangle(Lp, l_positionX, l_positionY, 175, 30)

            ' Each label sits 2 units below the top of its strip. For example, the box 1 label at
            ' Y + 162 is in the strip that starts at Y + 160. Box 4 and 5 labels are at Y + 215,
            ' in the strip that starts at Y + 213.
            l_Font = SwitchFont(l_Font, New Font("Times New Roman", 8.2, FontStyle.Regular))
            l_positionX = PrXposition + 32.0F
            l_positionY = PrYposition + 162.0F
            l_Graphics.DrawString("1)", l_Font, Br, l_positionX, l_positionY)
            l_positionX = PrXposition + 45.0F
            l_positionY = PrYposition + 162.0F
            l_Graphics.DrawString("EMPLOYER NAME & ADDRESS", l_Font, Br, l_positionX, l_positionY)
            l_positionX = PrXposition + 486.0F
            l_positionY = PrYposition + 162.0F
            l_Graphics.DrawString("2)", l_Font, Br, l_positionX, l_positionY)
            l_positionX = PrXposition + 498.0F
            l_positionY = PrYposition + 162.0F
            l_Graphics.DrawString("EMPLOYER NUMBER", l_Font, Br, l_positionX, l_positionY)
            l_positionX = PrXposition + 686.0F
            l_positionY = PrYposition + 162.0F
            l_Graphics.DrawString("3)", l_Font, Br, l_positionX, l_positionY)
            l_positionX = PrXposition + 699.0F
            l_positionY = PrYposition + 162.0F
            l_Graphics.DrawString("FOR CALENDAR QTR", l_Font, Br, l_positionX, l_positionY)
            l_positionX = PrXposition + 483.0F
            l_positionY = PrYposition + 215.0F
            l_Graphics.DrawString("4)", l_Font, Br, l_positionX, l_positionY)
            l_positionX = PrXposition + 495.0F
            l_positionY = PrYposition + 215.0F
            l_Graphics.DrawString("FEDERAL ID NUMBER", l_Font, Br, l_positionX, l_positionY)
            l_positionX = PrXposition + 739.0F
            l_positionY = PrYposition + 215.0F
            l_Graphics.DrawString("5)", l_Font, Br, l_positionX, l_positionY)
            l_positionX = PrXposition + 752.0F
            l_positionY = PrYposition + 215.0F
            l_Graphics.DrawString("DUE DATE", l_Font, Br, l_positionX, l_positionY)

            l_Font = SwitchFont(l_Font, New Font("Times New Roman", 7.9, FontStyle.Regular))
            l_positionX = PrXposition + 461.0F
            l_positionY = PrYposition + 262.0F
            l_Graphics.DrawString("If your Federal ID No.", l_Font, Br, l_positionX, l_positionY)
            l_positionX = PrXposition + 461.0F
            l_positionY = PrYposition + 274.0F
            l_Graphics.DrawString("shown is incorrect enter", l_Font, Br, l_positionX, l_positionY)
            l_positionX = PrXposition + 461.0F
            l_positionY = PrYposition + 286.0F
            l_Graphics.DrawString("correct number here:", l_Font, Br, l_positionX, l_positionY)

            'Draw the lines across the page
            l_positionX = PrXposition + 24
            l_positionY = PrYposition + 309
            ' Two 800-wide rules one unit apart, at Y + 309 and Y + 310, print as one heavier
            ' divider. The same pair appears again at Y + 869 and Y + 870.
            l_Graphics.DrawLine(Lp, l_positionX, l_positionY, l_positionX + 800, l_positionY)
            l_positionX = PrXposition + 24
            l_positionY = PrYposition + 310
            l_Graphics.DrawLine(Lp, l_positionX, l_positionY, l_positionX + 800, l_positionY)

            ' In the left column, single-digit item numbers start at X + 27 and two-digit ones at
            ' X + 22. The wider numbers start further left so that all item texts can begin at X +
            ' 40.
            l_Font = SwitchFont(l_Font, New Font("Times New Roman", 8.2, FontStyle.Regular))
            l_positionX = PrXposition + 27.0F
            l_positionY = PrYposition + 317.0F
            l_Graphics.DrawString("6)", l_Font, Br, l_positionX, l_positionY)
            l_Text = "Total wages paid this quarter = (See"
            l_positionX = PrXposition + 40.0F
            l_positionY = PrYposition + 317.0F
            l_Graphics.DrawString(l_Text, l_Font, Br, l_positionX, l_positionY)
            l_Text = "instructions) Do not make adjustments"
            l_positionX = PrXposition + 40.0F
            l_positionY = PrYposition + 329.0F
            l_Graphics.DrawString(l_Text, l_Font, Br, l_positionX, l_positionY)
            l_positionX = PrXposition + 40.0F
            l_positionY = PrYposition + 341.0F
            l_Graphics.DrawString("for prior quarters", l_Font, Br, l_positionX, l_positionY)

            l_positionX = PrXposition + 27.0F
            l_positionY = PrYposition + 380.0F
            l_Graphics.DrawString("7)", l_Font, Br, l_positionX, l_positionY)
            l_Text = "Excess wages paid during quarter to"
            l_positionX = PrXposition + 40.0F
            l_positionY = PrYposition + 380.0F
            l_Graphics.DrawString(l_Text, l_Font, Br, l_positionX, l_positionY)
            l_Text = "Each employee. (See instructions)"
            l_positionX = PrXposition + 40.0F
            l_positionY = PrYposition + 392.0F
            l_Graphics.DrawString(l_Text, l_Font, Br, l_positionX, l_positionY)

            l_positionX = PrXposition + 27.0F
            l_positionY = PrYposition + 430.0F
            l_Graphics.DrawString("8)", l_Font, Br, l_positionX, l_positionY)
            l_Text = "Taxable wages: Subtract Line 7 from"
            l_positionX = PrXposition + 40.0F
            l_positionY = PrYposition + 430.0F
            l_Graphics.DrawString(l_Text, l_Font, Br, l_positionX, l_positionY)
            l_positionX = PrXposition + 40.0F
            l_positionY = PrYposition + 442.0F
            l_Graphics.DrawString("Line 6 =", l_Font, Br, l_positionX, l_positionY)

            l_positionX = PrXposition + 27.0F
            l_positionY = PrYposition + 492.0F
            l_Graphics.DrawString("9)", l_Font, Br, l_positionX, l_positionY)
            l_Text = "Your tax rate for this quarter ="
            l_positionX = PrXposition + 40.0F
            l_positionY = PrYposition + 492.0F
            l_Graphics.DrawString(l_Text, l_Font, Br, l_positionX, l_positionY)

            l_positionX = PrXposition + 22.0F
            l_positionY = PrYposition + 530.0F
            l_Graphics.DrawString("10)", l_Font, Br, l_positionX, l_positionY)
            l_Text = "Contributions for this quarter ="
            l_positionX = PrXposition + 40.0F
            l_positionY = PrYposition + 530.0F
            l_Graphics.DrawString(l_Text, l_Font, Br, l_positionX, l_positionY)
            l_Text = "Multiply Line 8 by Line 9"
            l_positionX = PrXposition + 40.0F
            l_positionY = PrYposition + 542.0F
            l_Graphics.DrawString(l_Text, l_Font, Br, l_positionX, l_positionY)

            l_positionX = PrXposition + 22.0F
            l_positionY = PrYposition + 568.0F
            l_Graphics.DrawString("11)", l_Font, Br, l_positionX, l_positionY)
            l_Text = "Penalty due if this report is filed after"
            l_positionX = PrXposition + 40.0F
            l_positionY = PrYposition + 568.0F
            l_Graphics.DrawString(l_Text, l_Font, Br, l_positionX, l_positionY)
            l_Text = "Due Date = 0.10 x Line 10 but not"
            l_positionX = PrXposition + 40.0F
            l_positionY = PrYposition + 580.0F
            l_Graphics.DrawString(l_Text, l_Font, Br, l_positionX, l_positionY)
            l_positionX = PrXposition + 40.0F
            l_positionY = PrYposition + 592.0F
            l_Graphics.DrawString("less than", l_Font, Br, l_positionX, l_positionY)
            ' Only the two dollar amounts are bold. The font switches back to regular for the
            ' words between them, so "or more than" is positioned by hand between $50 and $500.
            l_Font = SwitchFont(l_Font, New Font("Times New Roman", 8.2, FontStyle.Bold))
            l_positionX = PrXposition + 83.0F
            l_positionY = PrYposition + 592.0F
            l_Graphics.DrawString("$50", l_Font, Br, l_positionX, l_positionY)
            l_positionX = PrXposition + 165.0F
            l_positionY = PrYposition + 592.0F
            l_Graphics.DrawString("$500", l_Font, Br, l_positionX, l_positionY)
            l_Font = SwitchFont(l_Font, New Font("Times New Roman", 8.2, FontStyle.Regular))
            l_positionX = PrXposition + 103.0F
            l_positionY = PrYposition + 592.0F
            l_Graphics.DrawString("or more than", l_Font, Br, l_positionX, l_positionY)

            l_positionX = PrXposition + 22.0F
            l_positionY = PrYposition + 618.0F
            l_Graphics.DrawString("12)", l_Font, Br, l_positionX, l_positionY)
            l_Text = "Interest due if this report is filed after"
            l_positionX = PrXposition + 40.0F
            l_positionY = PrYposition + 618.0F
            l_Graphics.DrawString(l_Text, l_Font, Br, l_positionX, l_positionY)
            l_Text = "due date = Multiply Line 10 + Line"
            l_positionX = PrXposition + 40.0F
            l_positionY = PrYposition + 630.0F
            l_Graphics.DrawString(l_Text, l_Font, Br, l_positionX, l_positionY)
            l_Text = "11 X No. of days late X 0.00033"
            l_positionX = PrXposition + 40.0F
            l_positionY = PrYposition + 642.0F
            l_Graphics.DrawString(l_Text, l_Font, Br, l_positionX, l_positionY)

            l_positionX = PrXposition + 22.0F
            l_positionY = PrYposition + 668.0F
            l_Graphics.DrawString("13)", l_Font, Br, l_positionX, l_positionY)
            l_Text = "Less credit from previous overpayment."
            l_positionX = PrXposition + 40.0F
            l_positionY = PrYposition + 668.0F
            l_Graphics.DrawString(l_Text, l_Font, Br, l_positionX, l_positionY)
            l_Text = "attach copy of credit memorandum,"
            l_positionX = PrXposition + 40.0F
            l_positionY = PrYposition + 680.0F
            l_Graphics.DrawString(l_Text, l_Font, Br, l_positionX, l_positionY)
            l_Text = "Form WVUC A94-B"
            l_positionX = PrXposition + 40.0F
            l_positionY = PrYposition + 692.0F
            l_Graphics.DrawString(l_Text, l_Font, Br, l_positionX, l_positionY)

            l_positionX = PrXposition + 22.0F
            l_positionY = PrYposition + 718.0F
            l_Graphics.DrawString("14)", l_Font, Br, l_positionX, l_positionY)
            l_Font = SwitchFont(l_Font, New Font("Times New Roman", 8.2, FontStyle.Bold))
            l_Text = "Enter the Exact Amount of Payment"
            l_positionX = PrXposition + 40.0F
            l_positionY = PrYposition + 718.0F
            l_Graphics.DrawString(l_Text, l_Font, Br, l_positionX, l_positionY)
            l_Text = "submitted with this Report."
            l_positionX = PrXposition + 40.0F
            l_positionY = PrYposition + 730.0F
            l_Graphics.DrawString(l_Text, l_Font, Br, l_positionX, l_positionY)
            l_Text = "Make Checks Payable To:"
            l_positionX = PrXposition + 40.0F
            l_positionY = PrYposition + 742.0F
            l_Graphics.DrawString(l_Text, l_Font, Br, l_positionX, l_positionY)
            l_Text = "Unemployment Compensation Division"
            l_positionX = PrXposition + 40.0F
            l_positionY = PrYposition + 754.0F
            l_Graphics.DrawString(l_Text, l_Font, Br, l_positionX, l_positionY)

            l_Font = SwitchFont(l_Font, New Font("Times New Roman", 8.2, FontStyle.Regular))
            l_positionX = PrXposition + 22.0F
            l_positionY = PrYposition + 780.0F
            l_Graphics.DrawString("15)", l_Font, Br, l_positionX, l_positionY)
            l_Text = "Prior balance due on your account as of:"
            l_positionX = PrXposition + 40.0F
            l_positionY = PrYposition + 780.0F
            l_Graphics.DrawString(l_Text, l_Font, Br, l_positionX, l_positionY)
            l_Font = SwitchFont(l_Font, New Font("Times New Roman", 8.2, FontStyle.Bold))
            l_positionX = PrXposition + 40.0F
            l_positionY = PrYposition + 792.0F
            l_Graphics.DrawString("(See instructions)", l_Font, Br, l_positionX, l_positionY)
            ' These are the two boxes for item 15. The prior balance is later drawn at margin Y +
            ' 833, which falls inside the lower 150 by 34 box (Y + 823 to 857).
            l_positionX = PrXposition + 271.0F
            l_positionY = PrYposition + 773.0F
            l_Graphics.DrawRectangle(Lp, l_positionX, l_positionY, 100, 34)
            l_positionX = PrXposition + 271.0F
            l_positionY = PrYposition + 823.0F
            l_Graphics.DrawRectangle(Lp, l_positionX, l_positionY, 150, 34)

            ' Items 16 to 20 form a right-hand column that starts at X + 550. The three month
            ' labels sit at Y + 392, + 442 and + 492, and the employee counts are printed beside
            ' them later at margin X + 798.
            l_Font = SwitchFont(l_Font, New Font("Times New Roman", 8.2, FontStyle.Regular))
            l_positionX = PrXposition + 550.0F
            l_positionY = PrYposition + 331.0F
            l_Graphics.DrawString("16)", l_Font, Br, l_positionX, l_positionY)
            l_Text = "Number of employees in the pay period including"
            l_positionX = PrXposition + 568.0F
            l_positionY = PrYposition + 331.0F
            l_Graphics.DrawString(l_Text, l_Font, Br, l_positionX, l_positionY)
            l_positionX = PrXposition + 568.0F
            l_positionY = PrYposition + 342.0F
            l_Graphics.DrawString("the 12th of the month", l_Font, Br, l_positionX, l_positionY)
            l_positionX = PrXposition + 581.0F
            l_positionY = PrYposition + 392.0F
            l_Graphics.DrawString("1st month =", l_Font, Br, l_positionX, l_positionY)
            l_positionX = PrXposition + 581.0F
            l_positionY = PrYposition + 442.0F
            l_Graphics.DrawString("2nd month =", l_Font, Br, l_positionX, l_positionY)
            l_positionX = PrXposition + 581.0F
            l_positionY = PrYposition + 492.0F
            l_Graphics.DrawString("3rd month =", l_Font, Br, l_positionX, l_positionY)
            l_positionX = PrXposition + 550.0F
            l_positionY = PrYposition + 531.0F
            l_Graphics.DrawString("Total number of employees", l_Font, Br, l_positionX, l_positionY)
            l_positionX = PrXposition + 550.0F
            l_positionY = PrYposition + 543.0F
            l_Graphics.DrawString("on your wage report", l_Font, Br, l_positionX, l_positionY)

            l_positionX = PrXposition + 550.0F
            l_positionY = PrYposition + 572.0F
            l_Graphics.DrawString("17)", l_Font, Br, l_positionX, l_positionY)
            l_positionX = PrXposition + 568.0F
            l_positionY = PrYposition + 572.0F
            l_Graphics.DrawString("Signature date", l_Font, Br, l_positionX, l_positionY)
            ' The signature date is printed at margin + 577, + 601, which is 5 units right of and
            ' 10 units below this box's corner. The title and telephone boxes below follow the
            ' same 5-and-10 offset.
            l_positionX = PrXposition + 572.0F
            l_positionY = PrYposition + 591.0F
            l_Graphics.DrawRectangle(Lp, l_positionX, l_positionY, 186, 34)

            l_positionX = PrXposition + 550.0F
            l_positionY = PrYposition + 638.0F
            l_Graphics.DrawString("18)", l_Font, Br, l_positionX, l_positionY)
            l_positionX = PrXposition + 568.0F
            l_positionY = PrYposition + 638.0F
            l_Graphics.DrawString("Title of individual signing", l_Font, Br, l_positionX, l_positionY)
            l_positionX = PrXposition + 572.0F
            l_positionY = PrYposition + 657.0F
            l_Graphics.DrawRectangle(Lp, l_positionX, l_positionY, 226, 34)

            l_positionX = PrXposition + 550.0F
            l_positionY = PrYposition + 705.0F
            l_Graphics.DrawString("19)", l_Font, Br, l_positionX, l_positionY)
            l_positionX = PrXposition + 568.0F
            l_positionY = PrYposition + 705.0F
            l_Graphics.DrawString("Preparer's telephone number", l_Font, Br, l_positionX, l_positionY)
            l_positionX = PrXposition + 572.0F
            l_positionY = PrYposition + 724.0F
            l_Graphics.DrawRectangle(Lp, l_positionX, l_positionY, 226, 34)

            l_positionX = PrXposition + 505.0F
            l_positionY = PrYposition + 771.0F
            l_Graphics.DrawString("20)", l_Font, Br, l_positionX, l_positionY)
            l_Text = "Signature below certifies that the information contained herein is"
            l_positionX = PrXposition + 523.0F
            l_positionY = PrYposition + 771.0F
            l_Graphics.DrawString(l_Text, l_Font, Br, l_positionX, l_positionY)
            l_Text = "true and correct to the best of the signer's knowledge."
            l_positionX = PrXposition + 523.0F
            l_positionY = PrYposition + 783.0F
            l_Graphics.DrawString(l_Text, l_Font, Br, l_positionX, l_positionY)
            ' Nothing in this class draws into this 300 by 50 box, so it stays blank for a
            ' handwritten signature.
            l_positionX = PrXposition + 526.0F
            l_positionY = PrYposition + 808.0F
            l_Graphics.DrawRectangle(Lp, l_positionX, l_positionY, 300, 50)

            'Draw the lines across the page
            l_positionX = PrXposition + 24
            l_positionY = PrYposition + 869
            l_Graphics.DrawLine(Lp, l_positionX, l_positionY, l_positionX + 800, l_positionY)
            l_positionX = PrXposition + 24
            l_positionY = PrYposition + 870
            l_Graphics.DrawLine(Lp, l_positionX, l_positionY, l_positionX + 800, l_positionY)

            ' The 4 by 4 filled ellipse is a bullet. It sits a few units below the top of the
            ' notice text that starts at X + 74, Y + 878.
            l_positionX = PrXposition + 52.0F
            l_positionY = PrYposition + 884.0F
            l_Graphics.FillEllipse(Br, l_positionX, l_positionY, 4, 4)
            l_Text = "PHOTOCOPY BOTH THE CONTRIBUTION AND WAGE REPORTS FOR YOUR RECORDS, MAIL THE ORIGINALS (NO PHOTOCOPIES)"
            l_positionX = PrXposition + 74.0F
            l_positionY = PrYposition + 878.0F
            l_Graphics.DrawString(l_Text, l_Font, Br, l_positionX, l_positionY)
            l_positionX = PrXposition + 74.0F
            l_positionY = PrYposition + 892.0F
            l_Graphics.DrawString("AND YOUR CHECK TO:", l_Font, Br, l_positionX, l_positionY)

            ' The five mailing lines step down about 14 units each, from Y + 950 to Y + 1006.
            l_Font = SwitchFont(l_Font, New Font("Times New Roman", 7.9, FontStyle.Regular))
            l_positionX = PrXposition + 74.0F
            l_positionY = PrYposition + 950.0F
            l_Graphics.DrawString("UNEMPLOYMENT COMPENSATION DIVISION", l_Font, Br, l_positionX, l_positionY)
            l_positionX = PrXposition + 74.0F
            l_positionY = PrYposition + 964.0F
            l_Graphics.DrawString("WV BUREAU OF EMPLOYMENT PROGRAMS", l_Font, Br, l_positionX, l_positionY)
            l_positionX = PrXposition + 74.0F
            l_positionY = PrYposition + 978.0F
            l_Graphics.DrawString("CONTRIBUTION ACCOUNTING", l_Font, Br, l_positionX, l_positionY)
            l_positionX = PrXposition + 74.0F
            l_positionY = PrYposition + 993.0F
            l_Graphics.DrawString("PO BOX 106", l_Font, Br, l_positionX, l_positionY)
            l_positionX = PrXposition + 74.0F
            l_positionY = PrYposition + 1006.0F
            l_Graphics.DrawString("CHARLESTON, WV 25321-0106", l_Font, Br, l_positionX, l_positionY)

            l_Font = SwitchFont(l_Font, New Font("Times New Roman", 8.2, FontStyle.Regular))
            l_positionX = PrXposition + 486.0F
            l_positionY = PrYposition + 935.0F
            l_Graphics.DrawString("OFFICE USE ONLY", l_Font, Br, l_positionX, l_positionY)
            ' All seven office codes share this Y + 952. Only X is changed between them, so Y is
            ' set once before the first one.
            l_positionY = PrYposition + 952.0F
            l_positionX = PrXposition + 477.0F
            l_Graphics.DrawString("NC", l_Font, Br, l_positionX, l_positionY)
            l_positionX = PrXposition + 495.0F
            l_Graphics.DrawString("NW", l_Font, Br, l_positionX, l_positionY)
            l_positionX = PrXposition + 517.0F
            l_Graphics.DrawString("NP", l_Font, Br, l_positionX, l_positionY)
            l_positionX = PrXposition + 539.0F
            l_Graphics.DrawString("NI", l_Font, Br, l_positionX, l_positionY)
            l_positionX = PrXposition + 558.0F
            l_Graphics.DrawString("CP", l_Font, Br, l_positionX, l_positionY)
            l_positionX = PrXposition + 576.0F
            l_Graphics.DrawString("AD", l_Font, Br, l_positionX, l_positionY)
            l_positionX = PrXposition + 596.0F
            l_Graphics.DrawString("EW", l_Font, Br, l_positionX, l_positionY)

            ' The form identifier is drawn at the bottom right, at Y + 1064, the same height as
            ' the footer text on the wage page.
            l_positionX = PrXposition + 674.0F
            l_positionY = PrYposition + 1064.0F
            l_Graphics.DrawString("WVUC-A-154  REV. 3/00", l_Font, Br, l_positionX, l_positionY)
        End If


        'Form variables
        If PrArgs.IsDisplayed Or lm_PrintFormVars Then
            'State Account Number
            l_Text = PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
            l_Text = l_Text.Replace(" ", "")
            l_Text = l_Text.Replace("-", "")
            ' Only exactly ten characters that IsNumeric accepts go into the barcode. Anything
            ' else, including an empty value, prints the warning block in the barcode's place.
            ' VB's And evaluates both operands here.
            If l_Text.Length = 10 And IsNumeric(l_Text) Then
                ' The barcode data is the account digits, then the quarter text, then the year
                ' text, then "CR". For example, 1234567890 with quarter 2 becomes 12345678902,
                ' followed by the year and CR. The wage pages use "WR" instead, so the two reports
                ' can be told apart.
                l_Text = l_Text + PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
                l_Text = l_Text + PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
                l_Text = l_Text + "CR"
                ' The barcode sits at Y + 22, above the title frame that starts at Y + 85. The
                ' warning in the Else branch uses roughly the same space.
                l_positionX = PrXposition + 305.0F
                l_positionY = PrYposition + 22.0F
                'Draw the barcode
                BarcodeProfessional.LicenseOwner = "John Sample-Developer"
                BarcodeProfessional.LicenseKey = PDF417Codekey
                ' A new barcode object is created for each printed page. It is not kept after the
                ' method returns.
                l_Barcode = New BarcodeProfessional
                ' The human-readable caption is blanked and DisplayCode is off, so only the bars
                ' print. The data is carried in Code.
                l_Barcode.Text = ""
                l_Barcode.Code = l_Text
                l_Barcode.Symbology = Neodynamic.WinControls.BarcodeProfessional.Symbology.Code39
                l_Barcode.DisplayCode = False
                ' For Code 39, BarRatio is the wide-to-narrow bar ratio, so wide elements print
                ' three times the narrow BarWidth of 1. BarHeight and QuietZoneWidth are in the
                ' library's own units, before the 1.32 scale applies.
                l_Barcode.BarRatio = 3
                l_Barcode.BarWidth = 1
                l_Barcode.QuietZoneWidth = 5
                l_Barcode.BarHeight = 25
                ' No check character is appended, so the bars encode exactly the string built
                ' above.
                l_Barcode.AddChecksum = False
                l_Barcode.AutoSize = True
                ' The barcode is drawn straight onto the page's Graphics at the shifted position,
                ' scaled by 1.32. No control is placed on a form.
                l_Barcode.DrawOnCanvas(PrArgs.Graphics, New PointF(l_positionX, l_positionY), 1.32)
            Else
                ' The warning title is Arial 10 bold at X + 261, Y + 23, close to where the
                ' barcode would go. The two explanation lines that follow are regular weight at X
                ' + 30, 14 units apart.
                l_Font = SwitchFont(l_Font, New Font("Arial", 10, FontStyle.Bold))
                l_positionX = PrXposition + 261.0F
                l_positionY = PrYposition + 23.0F
                l_Graphics.DrawString("--- WARNING: DO NOT FILE THIS FORM ---", l_Font, Br, l_positionX, l_positionY)
                l_Font = SwitchFont(l_Font, New Font("Arial", 10, FontStyle.Regular))
                l_Text = "RenbeTix Payroll has detected that the State UI Account # entered in the Company Setup does not match West Virginia "
                l_positionX = PrXposition + 30.0F
                l_positionY = PrYposition + 42.0F
                l_Graphics.DrawString(l_Text, l_Font, Br, l_positionX, l_positionY)
                l_Text = "Unemployment Compensation specifications. The barcode required for the generation of this form cannot be completed."
                l_positionX = PrXposition + 30.0F
                l_positionY = PrYposition + 56.0F
                l_Graphics.DrawString(l_Text, l_Font, Br, l_positionX, l_positionY)
            End If

            'Company name
            l_Text = PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText
            ' The name and each address line are upper-cased and passed through ReduceDataToFitSize with the same
            ' 380 and Fnt arguments, so they share one limit.
            l_Text = ReduceDataToFitSize(l_Text.ToUpper, 380, Fnt)
            ' X at margin + 45 matches the box 1 label text at X + 45. Y at margin + 182 is 5
            ' units below the body top at 177.
            l_positionX = PrLeftMargin + 45
            l_positionY = PrTopMargin + 182
            l_Graphics.DrawString(l_Text, Fnt, Br, l_positionX, l_positionY)

            '*** Company Address
            l_Address = New cPrAddress(PrArgs.RpXML.SelectSingleNode("//Company"))
            For l_RowCount = 0 To l_Address.Lines.GetUpperBound(0)
                'Print the line
                l_Text = ReduceDataToFitSize(l_Address.Lines(l_RowCount).ToUpper, 380, Fnt)
                l_positionX = PrLeftMargin + 45
                ' Address row 0 sits one CharHeight below the company name. Each further row steps
                ' down another CharHeight.
                l_positionY = PrTopMargin + 182 + (CharHeight * (l_RowCount + 1))
                l_Graphics.DrawString(l_Text, Fnt, Br, l_positionX, l_positionY)
            Next l_RowCount

            'State Account Number
            l_Text = PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
            l_positionX = PrLeftMargin + 498
            l_positionY = PrTopMargin + 182
            l_Graphics.DrawString(l_Text, Fnt, Br, l_positionX, l_positionY)

            'Report Period
            l_Text = PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
            ' The quarter text goes through ReturnOrdinal before the year is appended, giving the
            ' "quarter year" text for box 3.
            l_Text = ReturnOrdinal(l_Text).ToUpper
            l_Text = l_Text + " " + PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText

            l_positionX = PrLeftMargin + 699
            l_positionY = PrTopMargin + 182
            l_Graphics.DrawString(l_Text, Fnt, Br, l_positionX, l_positionY)

            'Federal Id Number
            l_Text = PrArgs.RpXML.SelectSingleNode("//Company/FEIN").InnerText
            l_positionX = PrLeftMargin + 495
            l_positionY = PrTopMargin + 235
            l_Graphics.DrawString(l_Text, Fnt, Br, l_positionX, l_positionY)

            'Due Date
            l_Text = Format(CType(PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText, Date), "MM/dd/yyyy")
            l_positionX = PrLeftMargin + 734
            l_positionY = PrTopMargin + 235
            l_Graphics.DrawString(l_Text, Fnt, Br, l_positionX, l_positionY)

            'Tax rate
            l_Text = Format(CType(PrArgs.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText, Decimal), "#0.0#") & "%"
            l_positionX = PrLeftMargin + 278
            l_positionY = PrTopMargin + 484
            ' The rate is right-aligned at margin + 278, under the label "Your tax rate for this
            ' quarter".
            DrawRightAdjString(Fnt, Br, l_Text, l_positionX, l_positionY, 20)
        End If

        'Enterable form variables
        If PrArgs.IsDisplayed Or ln_EnterFormVars Then
            'Gross wages this quarter
            l_positionX = PrLeftMargin + 498
            ' Removing the decimal point follows the form's "no decimals" rule. This assumes the
            ' XML always carries two decimal places: "1234.50" prints 123450, but "1234.5" would
            ' print 12345.
            l_Text = PrArgs.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText.Replace(".", "")
            l_positionY = PrTopMargin + 329
            ' All eight amounts share the same X, margin + 498, and only their Y changes, so they
            ' line up in one column.
            DrawPennedAdjString(Fnt, Br, l_Text, l_positionX, l_positionY, 20)

            'Excess wages this quarter
            l_Text = PrArgs.RpXML.SelectSingleNode("//UIData/UI_ExcessWages").InnerText.Replace(".", "")
            ' Excess wages and the amounts that follow all keep the shared X from above. Only Y is
            ' set for each one.
            l_positionY = PrTopMargin + 380
            DrawPennedAdjString(Fnt, Br, l_Text, l_positionX, l_positionY, 20)

            'Taxable wages
            l_Text = PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText.Replace(".", "")
            l_positionY = PrTopMargin + 430
            DrawPennedAdjString(Fnt, Br, l_Text, l_positionX, l_positionY, 20)

            'Contributions for this quarter
            l_Text = PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText.Replace(".", "")
            l_positionY = PrTopMargin + 530
            DrawPennedAdjString(Fnt, Br, l_Text, l_positionX, l_positionY, 20)

            'Penalty due
            l_Text = PrArgs.RpXML.SelectSingleNode("//UIData/UI_Penalty").InnerText.Replace(".", "")
            l_positionY = PrTopMargin + 580
            DrawPennedAdjString(Fnt, Br, l_Text, l_positionX, l_positionY, 20)

            'Interest due
            l_Text = PrArgs.RpXML.SelectSingleNode("//UIData/UI_Interest").InnerText.Replace(".", "")
            l_positionY = PrTopMargin + 630
            DrawPennedAdjString(Fnt, Br, l_Text, l_positionX, l_positionY, 20)

            'Less credit
            l_Text = PrArgs.RpXML.SelectSingleNode("//UIData/UI_Credit").InnerText.Replace(".", "")
            l_positionY = PrTopMargin + 680
            DrawPennedAdjString(Fnt, Br, l_Text, l_positionX, l_positionY, 20)

            'Total due
            l_Text = PrArgs.RpXML.SelectSingleNode("//UIData/UI_TotalDue").InnerText.Replace(".", "")
            ' Total due goes beside item 14, level with its second label line at Y + 730.
            l_positionY = PrTopMargin + 730
            DrawPennedAdjString(Fnt, Br, l_Text, l_positionX, l_positionY, 20)

            'Prior balance due
            l_Text = PrArgs.RpXML.SelectSingleNode("//UIData/UI_Balance").InnerText
            ' Unlike the amounts above, the balance keeps its decimal point and is right-aligned
            ' by hand: its measured width is subtracted from margin + 398. For example, a string
            ' 50 units wide starts at margin + 348.
            l_positionX = PrLeftMargin + 398.0F - l_Graphics.MeasureString(l_Text, Fnt).Width
            l_positionY = PrTopMargin + 833
            l_Graphics.DrawString(l_Text, Fnt, Br, l_positionX, l_positionY)

            '*** Number of employees
            'Month 1
            l_Text = PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText
            l_positionX = PrLeftMargin + 798
            l_positionY = PrTopMargin + 380
            DrawPennedAdjString(Fnt, Br, l_Text, l_positionX, l_positionY, 20)

            'Month 2
            l_Text = PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText
            l_positionX = PrLeftMargin + 798
            l_positionY = PrTopMargin + 430
            DrawPennedAdjString(Fnt, Br, l_Text, l_positionX, l_positionY, 20)

            'Month 3
            l_Text = PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText
            l_positionX = PrLeftMargin + 798
            l_positionY = PrTopMargin + 484
            DrawPennedAdjString(Fnt, Br, l_Text, l_positionX, l_positionY, 20)

            'Total unique SSANs for wage list
            l_Text = PrArgs.RpXML.SelectSingleNode("//WageList/Employees").InnerText
            l_positionX = PrLeftMargin + 798
            l_positionY = PrTopMargin + 530
            DrawPennedAdjString(Fnt, Br, l_Text, l_positionX, l_positionY, 20)

            ' The signature date is the machine's date at print time, not a value from the report
            ' XML. Reprinting on another day changes it.
            l_Text = Format(Today(), "MM/dd/yyyy")
            l_positionX = PrLeftMargin + 577.0F
            l_positionY = PrTopMargin + 601.0F
            l_Graphics.DrawString(l_Text, Fnt, Br, l_positionX, l_positionY)

            ' The signatory title and the preparer telephone are printed as stored, without
            ' trimming or upper-casing. They go into the boxes for items 18 and 19.
            l_Text = PrArgs.RpXML.SelectSingleNode("//Signatory/Title").InnerText
            l_positionX = PrLeftMargin + 577.0F
            l_positionY = PrTopMargin + 667.0F
            l_Graphics.DrawString(l_Text, Fnt, Br, l_positionX, l_positionY)

            l_Text = PrArgs.RpXML.SelectSingleNode("//Preparer/Telephone").InnerText
            l_positionX = PrLeftMargin + 577.0F
            l_positionY = PrTopMargin + 734.0F
            l_Graphics.DrawString(l_Text, Fnt, Br, l_positionX, l_positionY)
        End If
        ' This clears only the local reference. The Graphics belongs to PrArgs and stays usable by
        ' the caller.
        l_Graphics = Nothing
        ' Only the font held at the end is disposed here. The pen is disposed last because it was
        ' created before the early-return check.
        If l_Font IsNot Nothing Then l_Font.Dispose()
        l_LinePen.Dispose()
    End Sub

    ''' <summary>
    ''' Draws one wage list page. The employees come only from the children of ao_Page, while the
    ''' report-wide totals come from the whole document.
    ''' </summary>
    Private Sub PrintLineItemPage(ByVal ao_Page As Xml.XmlNode)
        ' This is managed the same way as in PrintPrimaryPage: it starts as Nothing and is
        ' replaced by each SwitchFont call.
        Dim l_Font As Font
        Dim l_LinePen As New Pen(System.Drawing.Color.Black)
        Dim l_Text As String
        Dim l_RowCount As Integer
        Dim l_PositionX As Single
        Dim l_PositionY As Single
        Dim l_Address As cPrAddress
        Dim l_Barcode As BarcodeProfessional
        Dim l_Graphics As Graphics
        Dim lo_Emp As Xml.XmlNode

        ' Thinner than the 3-unit marks on the contribution page.
        l_LinePen.Width = 2.5

        'Shift entire form to provide a margin
        PrXposition = PrXposition - 17.0F
        ' This is the same cumulative shift as on the contribution page. It is applied to the
        ' inherited fields before the no-output check.
        PrYposition = PrYposition - 33.0F
        ' The margins shift with the positions here too, so the values placed from the margins
        ' stay aligned with the artwork.
        PrLeftMargin = PrLeftMargin - 17.0F
        PrTopMargin = PrTopMargin - 33.0F

        l_Graphics = PrArgs.Graphics
        ' As on the contribution page, the shift has already happened when this check returns. The
        ' pen is disposed on the early path because the cleanup at the end of the method is
        ' skipped.
        If Not ReportOutputPrinted Then
            'Print a message that there is no output for this print function
            l_PositionY = Header("", "", "None")
            l_PositionX = PrLeftMargin
            NoPermission(l_PositionX, l_PositionY)
            l_LinePen.Dispose()
            Return
        End If

        ' The layout differs from the contribution page: the boxes start at X + 84 rather than X +
        ' 24, and the due date box is labelled 4 instead of 5.
        If PrArgs.IsDisplayed Or ll_DrawLines Then

            'Draw the horizontal lines across the page
            l_PositionX = PrXposition + 465
            l_PositionY = PrYposition + 162
            l_Graphics.DrawLine(l_LinePen, l_PositionX, l_PositionY, l_PositionX + 40, l_PositionY)

            ' X + 504 is the right edge of box 1 on this page (84 + 420). This vertical stroke
            ' starts one unit above the horizontal one at Y + 162, so the pair caps that corner.
            l_PositionX = PrXposition + 504
            l_PositionY = PrYposition + 161
            l_Graphics.DrawLine(l_LinePen, l_PositionX, l_PositionY, l_PositionX, l_PositionY + 40)

            ' This pair marks the lower-left corner of the due date box: X + 728 is its left edge
            ' and Y + 259 is its bottom (232 + 27).
            l_PositionX = PrXposition + 728.0F
            l_PositionY = PrYposition + 220.0F
            l_Graphics.DrawLine(l_LinePen, l_PositionX, l_PositionY, l_PositionX, l_PositionY + 40)

            l_PositionX = PrXposition + 728.0F
            l_PositionY = PrYposition + 259.0F
            l_Graphics.DrawLine(l_LinePen, l_PositionX, l_PositionY, l_PositionX + 40, l_PositionY)

            ' This pair crosses rather than forming an L. The horizontal runs X + 532 to 572 at Y
            ' + 983, and the vertical runs Y + 962 to 1003 at X + 552, so they meet near both
            ' midpoints.
            l_PositionX = PrXposition + 532
            l_PositionY = PrYposition + 983
            l_Graphics.DrawLine(l_LinePen, l_PositionX, l_PositionY, l_PositionX + 40, l_PositionY)

            l_PositionX = PrXposition + 552
            l_PositionY = PrYposition + 962
            l_Graphics.DrawLine(l_LinePen, l_PositionX, l_PositionY, l_PositionX, l_PositionY + 41)

            'Print the title block
            l_Font = SwitchFont(l_Font, New Font("Times New Roman", 9.2, FontStyle.Regular))
            l_Text = "West Virginia Unemployment Compensation"
            l_PositionX = PrXposition + 338
            l_PositionY = PrYposition + 93
            l_Graphics.DrawString(l_Text, l_Font, Br, l_PositionX, l_PositionY)

            l_Font = SwitchFont(l_Font, New Font("Times New Roman", 9.5, FontStyle.Regular))
            l_PositionX = PrXposition + 406
            l_PositionY = PrYposition + 112
            l_Graphics.DrawString("WAGE REPORT", l_Font, Br, l_PositionX, l_PositionY)

            l_Font = SwitchFont(l_Font, New Font("Times New Roman", 6.6, FontStyle.Regular))
            l_Text = "See more instructions on separate sheet."
            l_PositionX = PrXposition + 100
            l_PositionY = PrYposition + 134
            l_Graphics.DrawString(l_Text, l_Font, Br, l_PositionX, l_PositionY)
            l_Text = "MUST BE TYPEWRITTEN OR PRINTED IN BLACK INK IN ALL CAPITAL LETTERS. DO NOT PRINT COMMAS, DECIMALS OR $ SIGNS"
            l_PositionX = PrXposition + 250
            l_PositionY = PrYposition + 134
            l_Graphics.DrawString(l_Text, l_Font, Br, l_PositionX, l_PositionY)

            ' The title frame runs from X + 84 to X + 828. Box 3 (688 + 140) and the due date box
            ' (728 + 100) end at the same X + 828, so all right edges line up.
            l_PositionX = PrXposition + 84
            l_PositionY = PrYposition + 88
            l_Graphics.DrawRectangle(Lp, l_PositionX, l_PositionY, 744, 63)
            l_PositionX = PrXposition + 84
            l_PositionY = PrYposition + 162
            l_Graphics.DrawRectangle(Lp, l_PositionX, l_PositionY, 420, 17)
            l_PositionX = PrXposition + 84
            l_PositionY = PrYposition + 179
            l_Graphics.DrawRectangle(Lp, l_PositionX, l_PositionY, 420, 118)
            ' Box 2 spans X + 538 to 678 and box 3 spans X + 688 to 828. The due date box is
            ' placed under the right part of box 3, starting at Y + 215.
            l_PositionX = PrXposition + 538
            l_PositionY = PrYposition + 162
            l_Graphics.DrawRectangle(Lp, l_PositionX, l_PositionY, 140, 17)
            l_PositionX = PrXposition + 538
            l_PositionY = PrYposition + 179
            l_Graphics.DrawRectangle(Lp, l_PositionX, l_PositionY, 140, 27)
            l_PositionX = PrXposition + 688
            l_PositionY = PrYposition + 162
            l_Graphics.DrawRectangle(Lp, l_PositionX, l_PositionY, 140, 17)
            l_PositionX = PrXposition + 688
            l_PositionY = PrYposition + 179
            l_Graphics.DrawRectangle(Lp, l_PositionX, l_PositionY, 140, 27)
            l_PositionX = PrXposition + 728.0F
            l_PositionY = PrYposition + 215.0F
            l_Graphics.DrawRectangle(Lp, l_PositionX, l_PositionY, 100, 17)
            l_PositionX = PrXposition + 728.0F
            l_PositionY = PrYposition + 232.0F
            l_Graphics.DrawRectangle(Lp, l_PositionX, l_PositionY, 100, 27)

            'Print the box labels
            l_Font = SwitchFont(l_Font, New Font("Times New Roman", 8.2, FontStyle.Regular))
            l_PositionX = PrXposition + 91
            l_PositionY = PrYposition + 164
            l_Graphics.DrawString("1)", l_Font, Br, l_PositionX, l_PositionY)
            l_PositionX = PrXposition + 103
            l_PositionY = PrYposition + 164
            l_Graphics.DrawString("EMPLOYER NAME & ADDRESS", l_Font, Br, l_PositionX, l_PositionY)

            l_PositionX = PrXposition + 544
            l_PositionY = PrYposition + 164
            l_Graphics.DrawString("2)", l_Font, Br, l_PositionX, l_PositionY)
            l_PositionX = PrXposition + 556
            l_PositionY = PrYposition + 164
            l_Graphics.DrawString("EMPLOYER NUMBER", l_Font, Br, l_PositionX, l_PositionY)

            l_PositionX = PrXposition + 694
            l_PositionY = PrYposition + 164
            l_Graphics.DrawString("3)", l_Font, Br, l_PositionX, l_PositionY)
            l_PositionX = PrXposition + 707
            l_PositionY = PrYposition + 164
            l_Graphics.DrawString("FOR CALENDAR QTR", l_Font, Br, l_PositionX, l_PositionY)

            l_PositionX = PrXposition + 742.0F
            l_PositionY = PrYposition + 217.0F
            l_Graphics.DrawString("4)", l_Font, Br, l_PositionX, l_PositionY)
            l_PositionX = PrXposition + 755.0F
            l_PositionY = PrYposition + 217.0F
            l_Graphics.DrawString("DUE DATE", l_Font, Br, l_PositionX, l_PositionY)

            ' The column headings use two rows. Two-line headings start at Y + 301 and single-line
            ' ones sit at Y + 314, so every heading ends on the same row just above the employee
            ' rows.
            l_Font = SwitchFont(l_Font, New Font("Times New Roman", 8, FontStyle.Regular))
            l_PositionX = PrXposition + 22
            l_PositionY = PrYposition + 314
            l_Graphics.DrawString("Office Only", l_Font, Br, l_PositionX, l_PositionY)

            l_PositionX = PrXposition + 90
            l_PositionY = PrYposition + 314
            l_Graphics.DrawString("5)", l_Font, Br, l_PositionX, l_PositionY)
            l_PositionX = PrXposition + 103
            l_PositionY = PrYposition + 314
            l_Graphics.DrawString("EMPLOYEE'S SOC. SEC. NO.", l_Font, Br, l_PositionX, l_PositionY)

            l_PositionX = PrXposition + 349.0F
            l_PositionY = PrYposition + 301.0F
            l_Graphics.DrawString("6)", l_Font, Br, l_PositionX, l_PositionY)
            l_PositionX = PrXposition + 361
            l_PositionY = PrYposition + 301
            l_Graphics.DrawString("ENTER EMPLOYEE'S", l_Font, Br, l_PositionX, l_PositionY)
            l_PositionX = PrXposition + 361
            l_PositionY = PrYposition + 314
            l_Graphics.DrawString("LAST NAME", l_Font, Br, l_PositionX, l_PositionY)

            l_PositionX = PrXposition + 529
            l_PositionY = PrYposition + 301
            l_Graphics.DrawString("FIRST  M", l_Font, Br, l_PositionX, l_PositionY)
            l_PositionX = PrXposition + 529
            l_PositionY = PrYposition + 314
            l_Graphics.DrawString("INITIAL", l_Font, Br, l_PositionX, l_PositionY)

            l_PositionX = PrXposition + 638
            l_PositionY = PrYposition + 314
            l_Graphics.DrawString("7)", l_Font, Br, l_PositionX, l_PositionY)
            l_PositionX = PrXposition + 651
            l_PositionY = PrYposition + 314
            l_Graphics.DrawString("EMPLOYEE'S GROSS WAGES", l_Font, Br, l_PositionX, l_PositionY)

            ' This filled dot is the bullet for the notice that starts at X + 58, Y + 954.
            l_PositionX = PrXposition + 36.0F
            l_PositionY = PrYposition + 959.0F
            l_Graphics.FillEllipse(Br, l_PositionX, l_PositionY, 4, 4)

            l_Font = SwitchFont(l_Font, New Font("Times New Roman", 8.2, FontStyle.Regular))
            l_Text = "YOUR QUARTERLY CONTRIBUTION REPORT MUST ACCOMPANY THIS FORM"
            l_PositionX = PrXposition + 58.0F
            l_PositionY = PrYposition + 954.0F
            l_Graphics.DrawString(l_Text, l_Font, Br, l_PositionX, l_PositionY)

            ' The footer labels for items 8 to 10 sit at Y + 980. Their values are drawn later at
            ' margin Y + 1035, under the labels.
            l_Font = SwitchFont(l_Font, New Font("Times New Roman", 8, FontStyle.Regular))
            l_PositionX = PrXposition + 42.0F
            l_PositionY = PrYposition + 980.0F
            l_Graphics.DrawString("8)", l_Font, Br, l_PositionX, l_PositionY)
            l_PositionX = PrXposition + 53.0F
            l_PositionY = PrYposition + 980.0F
            l_Graphics.DrawString("TOTAL NUMBER EMPLOYEES", l_Font, Br, l_PositionX, l_PositionY)
            l_PositionX = PrXposition + 53.0F
            l_PositionY = PrYposition + 991.0F
            l_Graphics.DrawString("ON ENTIRE REPORT", l_Font, Br, l_PositionX, l_PositionY)

            l_PositionX = PrXposition + 282.0F
            l_PositionY = PrYposition + 980.0F
            l_Graphics.DrawString("9)", l_Font, Br, l_PositionX, l_PositionY)
            l_PositionX = PrXposition + 295.0F
            l_PositionY = PrYposition + 980.0F
            l_Graphics.DrawString("TOTAL WAGES ON ENTIRE REPORT", l_Font, Br, l_PositionX, l_PositionY)

            l_PositionX = PrXposition + 599.0F
            l_PositionY = PrYposition + 980.0F
            l_Graphics.DrawString("10)", l_Font, Br, l_PositionX, l_PositionY)
            l_PositionX = PrXposition + 617.0F
            l_PositionY = PrYposition + 980.0F
            l_Graphics.DrawString("TOTAL WAGES ON THIS PAGE", l_Font, Br, l_PositionX, l_PositionY)

            ' The blanks in "PAGE ____ Of ____" are filled by the two numbers drawn later at
            ' margin X + 86 and X + 130, Y + 1060.
            l_PositionX = PrXposition + 34.0F
            l_PositionY = PrYposition + 1064.0F
            l_Graphics.DrawString("11)", l_Font, Br, l_PositionX, l_PositionY)
            l_PositionX = PrXposition + 53.0F
            l_PositionY = PrYposition + 1064.0F
            l_Graphics.DrawString("PAGE ____ Of ____", l_Font, Br, l_PositionX, l_PositionY)
            l_PositionX = PrXposition + 668.0F
            l_PositionY = PrYposition + 1064.0F
            l_Graphics.DrawString("WVUC-A-154-A  REV. 3/00", l_Font, Br, l_PositionX, l_PositionY)

        End If

        '**** Report form variables ****
        If PrArgs.IsDisplayed Or lm_PrintFormVars Then

            'State Account Number
            l_Text = PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
            l_Text = l_Text.Replace(" ", "")
            l_Text = l_Text.Replace("-", "")
            ' The rule is the same as on the contribution page, but the suffix is "WR". Any
            ' account value that fails the rule replaces the barcode with the warning on every
            ' wage page too.
            If l_Text.Length = 10 And IsNumeric(l_Text) Then
                l_Text = l_Text + PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
                l_Text = l_Text + PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
                l_Text = l_Text + "WR"
                ' The barcode sits at X + 297, Y + 24, a few units away from the contribution
                ' page's X + 305, Y + 22. Otherwise the barcode settings are the same.
                l_PositionX = PrXposition + 297.0F
                l_PositionY = PrYposition + 24.0F
                'Draw the barcode
                BarcodeProfessional.LicenseOwner = "John Sample-Developer"
                BarcodeProfessional.LicenseKey = PDF417Codekey
                l_Barcode = New BarcodeProfessional
                l_Barcode.Text = ""
                l_Barcode.Code = l_Text
                l_Barcode.Symbology = Neodynamic.WinControls.BarcodeProfessional.Symbology.Code39
                l_Barcode.DisplayCode = False
                l_Barcode.BarRatio = 3
                l_Barcode.BarWidth = 1
                l_Barcode.QuietZoneWidth = 5
                l_Barcode.BarHeight = 25
                l_Barcode.AddChecksum = False
                l_Barcode.AutoSize = True
                l_Barcode.DrawOnCanvas(PrArgs.Graphics, New PointF(l_PositionX, l_PositionY), 1.32)
            Else
                l_Font = SwitchFont(l_Font, New Font("Arial", 10, FontStyle.Bold))
                l_PositionX = PrXposition + 261.0F
                l_PositionY = PrYposition + 23.0F
                l_Graphics.DrawString("--- WARNING: DO NOT FILE THIS FORM ---", l_Font, Br, l_PositionX, l_PositionY)
                l_Font = SwitchFont(l_Font, New Font("Arial", 10, FontStyle.Regular))
                l_Text = "RenbeTix Payroll has detected that the State UI Account # entered in the Company Setup does not match West Virginia "
                l_PositionX = PrXposition + 30.0F
                l_PositionY = PrYposition + 42.0F
                l_Graphics.DrawString(l_Text, l_Font, Br, l_PositionX, l_PositionY)
                l_Text = "Unemployment Compensation specifications. The barcode required for the generation of this form cannot be completed."
                l_PositionX = PrXposition + 30.0F
                l_PositionY = PrYposition + 56.0F
                l_Graphics.DrawString(l_Text, l_Font, Br, l_PositionX, l_PositionY)
            End If

            'Company name
            l_Text = PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText
            l_Text = ReduceDataToFitSize(l_Text.ToUpper, 380, Fnt)
            ' Margin + 103 matches the box 1 label text at X + 103 on this page. The name and the
            ' address rows below both start there.
            l_PositionX = PrLeftMargin + 103
            l_PositionY = PrTopMargin + 184
            l_Graphics.DrawString(l_Text, Fnt, Br, l_PositionX, l_PositionY)

            '*** Company Address
            l_Address = New cPrAddress(PrArgs.RpXML.SelectSingleNode("//Company"))
            For l_RowCount = 0 To l_Address.Lines.GetUpperBound(0)
                'Print the line
                l_Text = ReduceDataToFitSize(l_Address.Lines(l_RowCount).ToUpper, 380, Fnt)
                l_PositionX = PrLeftMargin + 103
                l_PositionY = PrTopMargin + 184 + (CharHeight * (l_RowCount + 1))
                l_Graphics.DrawString(l_Text, Fnt, Br, l_PositionX, l_PositionY)
            Next l_RowCount

            'State Account Number
            l_Text = PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
            ' X at margin + 556 matches the EMPLOYER NUMBER label at X + 556. The value is printed
            ' as stored, with spaces and hyphens kept.
            l_PositionX = PrLeftMargin + 556
            l_PositionY = PrTopMargin + 184
            l_Graphics.DrawString(l_Text, Fnt, Br, l_PositionX, l_PositionY)

            'Report Period
            l_Text = PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
            l_Text = ReturnOrdinal(l_Text).ToUpper
            l_Text = l_Text + " " + PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
            l_PositionX = PrLeftMargin + 707
            l_PositionY = PrTopMargin + 184
            l_Graphics.DrawString(l_Text, Fnt, Br, l_PositionX, l_PositionY)

            'Due Date
            l_Text = Format(CType(PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText, Date), "MM/dd/yyyy")
            ' The date is parsed and formatted the same way as on the contribution page. Here it
            ' is drawn in the body of the box labelled 4.
            l_PositionX = PrLeftMargin + 738
            l_PositionY = PrTopMargin + 237
            l_Graphics.DrawString(l_Text, Fnt, Br, l_PositionX, l_PositionY)

        End If

        If PrArgs.IsDisplayed Or ln_EnterFormVars Then
            '*** Employee SSANs and Names
            l_RowCount = 0
            ' "Employee" is a relative path, so only the direct Employee children of this page
            ' node are read, in document order. The code sets no row limit. When there are none,
            ' the loop is skipped and the footer totals still print.
            For Each lo_Emp In ao_Page.SelectNodes("Employee")
                ' Each row is 33.3 units below the last, starting at margin + 350. For example,
                ' row 10 lands at margin + 683.
                l_PositionY = PrTopMargin + 350 + CSng(33.3 * l_RowCount)

                'Social Security Number
                l_Text = lo_Emp.SelectSingleNode("SSAN").InnerText.Replace("-", "")
                ' Hyphens are removed, and only a nine-character result is printed. Any other
                ' length leaves the SSN boxes blank for that row, though the rest of the row still
                ' prints.
                If l_Text <> "" And l_Text.Length = 9 Then
                    l_PositionX = PrLeftMargin + 93
                    ' The number is split 3-2-4 into three boxes. For example, ddd-dd-dddd prints
                    ' ddd at +93, dd at +173 and dddd at +233, each right-aligned.
                    DrawRightAdjString(Fnt, Br, l_Text.Substring(0, 3), l_PositionX, l_PositionY, 20)
                    l_PositionX = PrLeftMargin + 173
                    DrawRightAdjString(Fnt, Br, l_Text.Substring(3, 2), l_PositionX, l_PositionY, 20)
                    l_PositionX = PrLeftMargin + 233
                    DrawRightAdjString(Fnt, Br, l_Text.Substring(5, 4), l_PositionX, l_PositionY, 20)

                End If

                'Last Name
                l_Text = lo_Emp.SelectSingleNode("LastName").InnerText.ToUpper
                ' Last names longer than 8 characters are cut to their first 8. Shorter names
                ' print unchanged.
                If l_Text.Length > 8 Then
                    l_Text = l_Text.Substring(0, 8)
                End If
                l_PositionX = PrLeftMargin + 352
                DrawRightAdjString(Fnt, Br, l_Text, l_PositionX, l_PositionY, 20)

                'First Name
                l_Text = lo_Emp.SelectSingleNode("FirstName").InnerText.ToUpper
                ' The length check keeps Substring from throwing on an empty name; an empty first
                ' or middle name prints as blank. These nodes must still exist, or InnerText
                ' throws.
                If l_Text.Length > 0 Then
                    l_Text = l_Text.Substring(0, 1)
                End If
                l_PositionX = PrLeftMargin + 532
                DrawRightAdjString(Fnt, Br, l_Text, l_PositionX, l_PositionY, 20)

                'Middle Name
                l_Text = lo_Emp.SelectSingleNode("MiddleName").InnerText.ToUpper
                If l_Text.Length > 0 Then
                    l_Text = l_Text.Substring(0, 1)
                End If
                l_PositionX = PrLeftMargin + 572
                DrawRightAdjString(Fnt, Br, l_Text, l_PositionX, l_PositionY, 20)


                'Gross Wages
                l_Text = lo_Emp.SelectSingleNode("UIWages").InnerText.Replace(".", "")
                l_PositionX = PrLeftMargin + 821
                DrawPennedAdjString(Fnt, Br, l_Text, l_PositionX, l_PositionY, 20)

                l_RowCount += 1
            Next

            'Total number of employees
            l_Text = PrArgs.RpXML.SelectSingleNode("//WageList/Employees").InnerText
            l_PositionX = PrLeftMargin + 171.0F
            l_PositionY = PrTopMargin + 1035.0F
            DrawPennedAdjString(Fnt, Br, l_Text, l_PositionX, l_PositionY, 20)

            'Total wages on entire report
            l_Text = PrArgs.RpXML.SelectSingleNode("//WageList/UIWages").InnerText.Replace(".", "")
            l_PositionX = PrLeftMargin + 521.0F
            l_PositionY = PrTopMargin + 1035.0F
            DrawPennedAdjString(Fnt, Br, l_Text, l_PositionX, l_PositionY, 20)

            'Total wages on this page
            l_Text = ao_Page.SelectSingleNode("UIWages").InnerText.ToUpper.Replace(".", "")
            l_PositionX = PrLeftMargin + 821.0F
            l_PositionY = PrTopMargin + 1035.0F
            DrawPennedAdjString(Fnt, Br, l_Text, l_PositionX, l_PositionY, 20)

            'Page X of Y
            l_Text = CType(PrArgs.Page - 1, String)
            l_PositionX = PrLeftMargin + 86.0F
            l_PositionY = PrTopMargin + 1060.0F
            l_Graphics.DrawString(l_Text, Fnt, Br, l_PositionX, l_PositionY)
            ' CInt throws if LastPage is empty or not numeric. When that happens, the page number
            ' has already been drawn but the total page count has not.
            l_Text = CType(CInt(PrArgs.RpXML.SelectSingleNode("//WageList/LastPage").InnerText) - 1, String)
            l_PositionX = PrLeftMargin + 130.0F
            l_PositionY = PrTopMargin + 1060.0F
            l_Graphics.DrawString(l_Text, Fnt, Br, l_PositionX, l_PositionY)

        End If

        ' Only the local reference is cleared. PrArgs still owns the Graphics.
        l_Graphics = Nothing
        ' Only the font held at the end is disposed here. The barcode object is not disposed in
        ' this method.
        If l_Font IsNot Nothing Then l_Font.Dispose()
        l_LinePen.Dispose()

    End Sub

End Class
