' Renders one page of the UI-3 report per Print call onto bl_PrArgs.Graphics, reading every value
' from the XML document in bl_PrArgs.RpXML. Print routes on bl_PrArgs.Page. For the back and
' continuation layouts it hands over the Page element numbered one less than the page. The flags
' set once in the constructor, OR-ed with IsDisplayed, decide which layers pages one and two draw,
' while continuation sheets ignore them. Each drawing method makes its own pens, brush and fonts
' and passes them to DisposeAll before it returns.
#Region " Option / Imports "
Option Explicit On
Option Strict On

Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
#End Region

''' <summary>
''' Prints the three layouts of the UI-3 report. Page 1 is the front, page 2 is the back and every
''' later page is a continuation sheet. Every XML node read by name must exist, because InnerText on
''' the Nothing that SelectSingleNode returns for a missing node throws.
''' </summary>
Public Class cPrTX_KY_UI3
    Inherits cPrBase
    ''' <summary>
    ''' Front gates the fixed form text, BackA the header fields and BackB the box data. All three
    ''' are set from OutputType in the constructor.
    ''' </summary>
    Private fw_Front As Boolean
    Private fx_BackA As Boolean
    Private fy_BackB As Boolean

#Region " Constructor "
    ''' <summary>
    ''' The chosen OutputType fixes which layers pages one and two draw for the life of this object.
    ''' </summary>
    Public Sub New(ByVal au_PrArgs As PrArgsType)
        ' OutputType is read through bl_PrArgs in the Select Case below, so the arguments are
        ' stored before anything else runs. cs_Initialize is called only after that assignment.
        Me.bl_PrArgs = au_PrArgs
        Me.cs_Initialize()

        ' Each OutputType drops more of the fixed layers. 1 draws the form text, header fields and
        ' box data. 2 leaves out the form text. 3 keeps only the box data. Any other value leaves
        ' all three False, so only IsDisplayed can make them draw.
        Select Case bl_PrArgs.OutputType
            ' With OutputType 1 every flag is already True, so IsDisplayed changes nothing on
            ' pages one and two. With 2 or 3, IsDisplayed can still bring back the layers left out
            ' here.
            Case 1  'Plain Paper - Layout All
                Me.fw_Front = True
                Me.fx_BackA = True
                Me.fy_BackB = True
            ' OutputType 2 drops only fw_Front, the layer with the fixed titles, labels, lines,
            ' scissors and cut line.
            Case 2  'Preprinted Fonts - Layout Fields
                Me.fw_Front = False
                Me.fx_BackA = True
                Me.fy_BackB = True
            ' OutputType 3 keeps only fy_BackB. That flag gates the employee counts and amounts on
            ' page one and the employee rows and page total on page two.
            Case 3  'Preprinted Form - Layout Data
                Me.fw_Front = False
                Me.fx_BackA = False
                Me.fy_BackB = True
        End Select
    End Sub
#End Region

#Region " Public Methods "
    ''' <summary>
    ''' Print draws nothing itself. It reads Page from bl_PrArgs on each call, so the caller updates
    ''' Page before calling again. The Page element is looked up before the layout is chosen.
    ''' </summary>
    Public Sub Print()
        ' Page two reads the Page element numbered 1, page three the one numbered 2, and so on.
        ' From page two on, a Page with that Number must exist, or au_Node arrives as Nothing and
        ' its first SelectNodes call throws.
        Dim lx_PageXML As Xml.XmlNode = bl_PrArgs.RpXML.SelectSingleNode( _
            "//Page[@Number=" & CStr(bl_PrArgs.Page - 1) & "]")

        ' Only 1 and 2 pick the front and back. Every other Page value, 0 included, takes the
        ' continuation layout.
        If bl_PrArgs.Page = 1 Then
            ' For page one the lookup above asks for Page number 0, and its result is not passed
            ' on. The front reads all of its data directly from RpXML.
            Me.AN_PrintFront()
        ElseIf bl_PrArgs.Page = 2 Then
            ' Page two gets the node for Page number 1, so the employee rows on the back come from
            ' the Page element numbered 1 in the XML.
            Me.a_PrintBack(lx_PageXML)
        Else
            ' Page three gets Page number 2, page four Page number 3, and so on. A negative Page
            ' also lands here and asks for a Page number below zero.
            fz_PrintCon(lx_PageXML)
        End If
    End Sub
#End Region

#Region " Print Front "
    ''' <summary>
    ''' Draws page one in three layers: form text, header fields and box amounts. Each layer sits
    ''' behind its own flag or IsDisplayed.
    ''' </summary>
    Friend Sub AN_PrintFront()
        ' The pens and brush are created for this call only and handed to DisposeAll at the end of
        ' the method. The thin pen keeps the default width of one unit.
        Dim lo_PenThin As New Pen(Color.Black)
        Dim lo_PenDots As New Pen(Color.Black)
        lo_PenDots.DashStyle = DashStyle.Dot
        Dim lo_PenUnderline As New Pen(Color.Black)
        ' The 3.5-wide pen is used only for the two bars that form the corner mark beneath the bar
        ' code text.
        lo_PenUnderline.Width = 3.5F
        Dim lo_Brush As Brush = New SolidBrush(Color.Black)

        Dim lr_Str As String
        ' lr_Font starts as Nothing. Each new Font is passed through SwitchFont together with the
        ' current value, and the final DisposeAll receives whatever SwitchFont last returned.
        Dim lr_Font As Font = Nothing
        Dim lr_PrintX, lr_PrintY As Single

        'Adjust margins
        Me.LMargin -= 25
        ' These change the instance margins themselves, so the shift carries into every later use
        ' of them on this object. Front and back move by the same amounts, which keeps the form
        ' text and the data in step.
        Me.TMargin -= 14
        Me.LPos -= 25
        Me.TPos -= 14

        'Get drawing object, fonts and brushes
        With bl_PrArgs.Graphics

#Region " PRIOR TO LAYOUT "
            ' With Permission False, page one draws only through ct_PrintCheck. It returns
            ' before any form text or data.
            If Not Permission Then
                lr_PrintY = Me.ct_PrintCheck("", "", "None")
                lr_PrintX = Me.LPos
                Me.ct_PrintCheck(lr_PrintX, lr_PrintY)
                ' The early exit must hand the pens and brush to DisposeAll itself, because the
                ' DisposeAll at the end of the method is not reached on this path.
                DisposeAll(lo_PenThin, lo_PenDots, lo_PenUnderline, lo_Brush, lr_Font)
                Exit Sub
            End If
#End Region

#Region " FRONT "
            ' Or evaluates both sides, and when IsDisplayed is True every layer draws whatever
            ' OutputType set. Form text is placed from LMargin and TMargin, while the
            ' data layers use LPos and TPos. That lets the two be moved apart to
            ' match a preprinted form.
            If bl_PrArgs.IsDisplayed Or Me.fw_Front Then
                'Title
                lr_Font = SwitchFont(lr_Font, New Font("Arial", 12, FontStyle.Bold))
                ' Coordinates in this block are offsets from the shifted LMargin and TMargin. The
                ' title sits at 50, 50, and the five instruction lines below it step down 15 from
                ' 100 to 160.
                lr_PrintX = Me.LMargin + 50
                lr_PrintY = Me.TMargin + 50
                .DrawString("Kentucky Form UI-3 (Front)", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_Font = SwitchFont(lr_Font, New Font("Arial", 10, FontStyle.Regular))
                lr_PrintX = Me.LMargin + 100
                lr_PrintY = Me.TMargin + 100
                .DrawString("This is a multi-page report. Page two must be", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_PrintX = Me.LMargin + 100
                lr_PrintY = Me.TMargin + 115
                .DrawString("printed on the back of page one. The form (in", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_PrintX = Me.LMargin + 100
                lr_PrintY = Me.TMargin + 130
                .DrawString("the bottom 1/3 of the page) must be separated", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_PrintX = Me.LMargin + 100
                lr_PrintY = Me.TMargin + 145
                .DrawString("from the rest of the first page by cutting along", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_PrintX = Me.LMargin + 100
                lr_PrintY = Me.TMargin + 160
                .DrawString("the dotted line before mailing.", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                'Scissors
                lr_PrintX = (Me.LMargin + 406)
                lr_PrintY = (Me.TMargin + 200)
                ' The vertical line runs from 200 to 400 below the top and ends where the scissors
                ' are drawn at 400.
                .DrawLine(lo_PenThin, lr_PrintX, lr_PrintY, lr_PrintX, lr_PrintY + 200)
                ' The scissors are drawn from a point 6 to the left of the vertical line at 406,
                ' level with the line's lower end at 400. The last two arguments are passed to
                ' cu_DrawScissors as given.
                lr_PrintX = Me.LMargin + 400
                lr_PrintY = Me.TMargin + 400
                Me.cu_DrawScissors(lr_PrintX, lr_PrintY, 12, 0)
                lr_Font = SwitchFont(lr_Font, New Font("Arial", 10, FontStyle.Regular))
                lr_PrintX = (Me.LMargin + 390)
                ' Cut Here sits 17 above the dotted line at 736, so the label stays on the upper
                ' part of the page.
                lr_PrintY = (Me.TMargin + 719)
                .DrawString("Cut Here", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                'Dotted cut line
                lr_PrintX = (Me.LMargin + 0)
                lr_PrintY = (Me.TMargin + 736)
                ' The dotted line at 736 spans 850 across. Everything from 751 down belongs to the
                ' tear-off form.
                .DrawLine(lo_PenDots, lr_PrintX, lr_PrintY, lr_PrintX + 850, lr_PrintY)
                ' The tear-off form's title starts at 751, just under the cut line. The form
                ' number, in the larger Arial font, sits beside it at 760.
                lr_Font = SwitchFont(lr_Font, New Font("Times New Roman", 11, FontStyle.Bold))
                lr_PrintX = (Me.LMargin + 131)
                lr_PrintY = (Me.TMargin + 751)
                .DrawString("Employer's Quarterly Unemployment Wage and Tax Report", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_Font = SwitchFont(lr_Font, New Font("Arial", 16, FontStyle.Bold))
                lr_PrintX = (Me.LMargin + 75)
                lr_PrintY = (Me.TMargin + 760)
                .DrawString("UI-3", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_Font = SwitchFont(lr_Font, New Font("Times New Roman", 8, FontStyle.Regular))
                ' The four header labels stack at x 77 with y 808, 825, 842 and 858. The matching
                ' values in the fields layer print at x 130 on y 805, 822, 839 and 855, three
                ' units above each label.
                lr_PrintX = (Me.LMargin + 77)
                lr_PrintY = (Me.TMargin + 808)
                .DrawString("KEIN", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_PrintX = (Me.LMargin + 77)
                lr_PrintY = (Me.TMargin + 825)
                .DrawString("FEIN", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_PrintX = (Me.LMargin + 77)
                lr_PrintY = (Me.TMargin + 842)
                .DrawString("Qtr/Yr", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_PrintX = (Me.LMargin + 77)
                lr_PrintY = (Me.TMargin + 858)
                .DrawString("Due Date", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_Font = SwitchFont(lr_Font, New Font("Times New Roman", 8, FontStyle.Regular))
                lr_PrintX = (Me.LMargin + 270)
                lr_PrintY = (Me.TMargin + 805)
                .DrawString("Rate", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_Font = SwitchFont(lr_Font, New Font("Times New Roman", 7, FontStyle.Regular))
                lr_PrintX = (Me.LMargin + 260)
                lr_PrintY = (Me.TMargin + 792)
                .DrawString("Number of Employees", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_Font = SwitchFont(lr_Font, New Font("Times New Roman", 8, FontStyle.Regular))
                ' Each month number is drawn in 8-point type at y 814, 846 and 879. Its suffix is
                ' drawn in 6-point type two units higher at x 332, which gives a raised ordinal.
                ' The employee counts in the box layer use nearly the same rows: 814, 846 and 878.
                lr_PrintX = (Me.LMargin + 324)
                lr_PrintY = (Me.TMargin + 814)
                .DrawString("1", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_Font = SwitchFont(lr_Font, New Font("Times New Roman", 6, FontStyle.Regular))
                lr_PrintX = (Me.LMargin + 332)
                lr_PrintY = (Me.TMargin + 812)
                .DrawString("st", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_Font = SwitchFont(lr_Font, New Font("Times New Roman", 8, FontStyle.Regular))
                lr_PrintX = (Me.LMargin + 342)
                lr_PrintY = (Me.TMargin + 814)
                .DrawString("Mo.", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_Font = SwitchFont(lr_Font, New Font("Times New Roman", 8, FontStyle.Regular))
                lr_PrintX = (Me.LMargin + 324)
                lr_PrintY = (Me.TMargin + 846)
                .DrawString("2", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_Font = SwitchFont(lr_Font, New Font("Times New Roman", 6, FontStyle.Regular))
                lr_PrintX = (Me.LMargin + 332)
                lr_PrintY = (Me.TMargin + 844)
                .DrawString("nd", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_Font = SwitchFont(lr_Font, New Font("Times New Roman", 8, FontStyle.Regular))
                lr_PrintX = (Me.LMargin + 342)
                lr_PrintY = (Me.TMargin + 846)
                .DrawString("Mo.", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_Font = SwitchFont(lr_Font, New Font("Times New Roman", 8, FontStyle.Regular))
                lr_PrintX = (Me.LMargin + 324)
                lr_PrintY = (Me.TMargin + 879)
                .DrawString("3", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_Font = SwitchFont(lr_Font, New Font("Times New Roman", 6, FontStyle.Regular))
                lr_PrintX = (Me.LMargin + 332)
                lr_PrintY = (Me.TMargin + 877)
                .DrawString("rd", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_Font = SwitchFont(lr_Font, New Font("Times New Roman", 8, FontStyle.Regular))
                lr_PrintX = (Me.LMargin + 342)
                lr_PrintY = (Me.TMargin + 879)
                .DrawString("Mo.", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)

                'Bar code
                lr_Font = SwitchFont(lr_Font, New Font("OCRA", 10, FontStyle.Regular))
                ' The bar code text is drawn as an ordinary string in the OCRA face at 96, 995.
                ' Nothing in this method turns it into bars.
                lr_PrintX = (Me.LMargin + 96)
                lr_PrintY = (Me.TMargin + 995)
                .DrawString("UI39912", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                'Underlines
                lr_PrintX = (Me.LMargin + 108)
                lr_PrintY = (Me.TMargin + 1032)
                ' The bar runs 51.5 from 108 and ends at 159.5. The vertical bar at 158 drops 50
                ' from the same height, so the two meet in a corner.
                .DrawLine(lo_PenUnderline, lr_PrintX, lr_PrintY, lr_PrintX + 51.5F, lr_PrintY)
                lr_PrintX = (Me.LMargin + 158)
                lr_PrintY = (Me.TMargin + 1032)
                .DrawLine(lo_PenUnderline, lr_PrintX, lr_PrintY, lr_PrintX, lr_PrintY + 50)
                'Address
                lr_Font = SwitchFont(lr_Font, New Font("Times New Roman", 8.5F, FontStyle.Bold))
                ' The mailing address lines step down 17 from 997 to 1031 at x 250, and the form
                ' revision text sits below them at 1070.
                lr_PrintX = (Me.LMargin + 250)
                lr_PrintY = (Me.TMargin + 997)
                .DrawString("Division of Unemployment Insurance", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_PrintX = (Me.LMargin + 250)
                lr_PrintY = (Me.TMargin + 1014)
                .DrawString("P.O. Box 2003", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_PrintX = (Me.LMargin + 250)
                lr_PrintY = (Me.TMargin + 1031)
                .DrawString("Frankfort, KY 40602-2003", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_Font = SwitchFont(lr_Font, New Font("Times New Roman", 6, FontStyle.Regular))
                lr_PrintX = (Me.LMargin + 365)
                lr_PrintY = (Me.TMargin + 1070)
                .DrawString("UI-3 (R. 5/99)", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)

                lr_Font = SwitchFont(lr_Font, New Font("Times New Roman", 8, FontStyle.Regular))
                ' The Dollars and Cents headings sit at 650 and 795. Amounts in the box layer end
                ' at 817, so their last two digits, the cents, fall under the Cents heading.
                lr_PrintX = (Me.LMargin + 650)
                lr_PrintY = (Me.TMargin + 765)
                .DrawString("Dollars", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_PrintX = (Me.LMargin + 795)
                lr_PrintY = (Me.TMargin + 765)
                .DrawString("Cents", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)

                lr_Font = SwitchFont(lr_Font, New Font("Times New Roman", 7, FontStyle.Regular))
                ' Items 1 to 7 step down 32 from 793 to 985. Each is a number at 477 and a
                ' two-line label at 488 whose lines are 10 apart. Item 8 follows 27 lower with
                ' three lines, and item 9 sits 37 below that at 1049.
                lr_PrintX = (Me.LMargin + 477)
                lr_PrintY = (Me.TMargin + 793)
                .DrawString("1.", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_PrintX = (Me.LMargin + 488)
                lr_PrintY = (Me.TMargin + 793)
                .DrawString("Gross", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_PrintX = (Me.LMargin + 488)
                lr_PrintY = (Me.TMargin + 803)
                .DrawString("Wages", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)

                lr_PrintX = (Me.LMargin + 477)
                lr_PrintY = (Me.TMargin + 825)
                .DrawString("2.", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_PrintX = (Me.LMargin + 488)
                lr_PrintY = (Me.TMargin + 825)
                .DrawString("Excess", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_PrintX = (Me.LMargin + 488)
                lr_PrintY = (Me.TMargin + 835)
                .DrawString("Wages", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)

                lr_PrintX = (Me.LMargin + 477)
                lr_PrintY = (Me.TMargin + 857)
                .DrawString("3.", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_PrintX = (Me.LMargin + 488)
                lr_PrintY = (Me.TMargin + 857)
                .DrawString("Taxable", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_PrintX = (Me.LMargin + 488)
                lr_PrintY = (Me.TMargin + 867)
                .DrawString("Wages", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)

                lr_PrintX = (Me.LMargin + 477)
                lr_PrintY = (Me.TMargin + 889)
                .DrawString("4.", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_PrintX = (Me.LMargin + 488)
                lr_PrintY = (Me.TMargin + 889)
                .DrawString("Tax", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_PrintX = (Me.LMargin + 488)
                lr_PrintY = (Me.TMargin + 899)
                .DrawString("Due", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)

                lr_PrintX = (Me.LMargin + 477)
                lr_PrintY = (Me.TMargin + 921)
                .DrawString("5.", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_PrintX = (Me.LMargin + 488)
                lr_PrintY = (Me.TMargin + 921)
                .DrawString("SCUF", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_PrintX = (Me.LMargin + 488)
                lr_PrintY = (Me.TMargin + 931)
                .DrawString("Due", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)

                lr_PrintX = (Me.LMargin + 477)
                lr_PrintY = (Me.TMargin + 953)
                .DrawString("6.", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_PrintX = (Me.LMargin + 488)
                lr_PrintY = (Me.TMargin + 953)
                .DrawString("Interest", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_PrintX = (Me.LMargin + 488)
                lr_PrintY = (Me.TMargin + 963)
                .DrawString("Due", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)

                lr_PrintX = (Me.LMargin + 477)
                lr_PrintY = (Me.TMargin + 985)
                .DrawString("7.", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_PrintX = (Me.LMargin + 488)
                lr_PrintY = (Me.TMargin + 985)
                .DrawString("Penalty", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_PrintX = (Me.LMargin + 488)
                lr_PrintY = (Me.TMargin + 995)
                .DrawString("Due", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)

                lr_PrintX = (Me.LMargin + 477)
                lr_PrintY = (Me.TMargin + 1012)
                .DrawString("8.", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_PrintX = (Me.LMargin + 488)
                lr_PrintY = (Me.TMargin + 1012)
                .DrawString("Prior Amount", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_PrintX = (Me.LMargin + 488)
                lr_PrintY = (Me.TMargin + 1022)
                .DrawString("Due", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                ' Only the word "or" is set in bold italic. The font is switched back to regular
                ' 7-point straight after, so Overpayment and the later labels print plain.
                lr_Font = SwitchFont(lr_Font, New Font("Times New Roman", 7, FontStyle.Bold Or FontStyle.Italic))
                lr_PrintX = (Me.LMargin + 505)
                lr_PrintY = (Me.TMargin + 1022)
                .DrawString("or", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_Font = SwitchFont(lr_Font, New Font("Times New Roman", 7, FontStyle.Regular))
                lr_PrintX = (Me.LMargin + 488)
                lr_PrintY = (Me.TMargin + 1032)
                .DrawString("Overpayment", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)

                lr_PrintX = (Me.LMargin + 477)
                lr_PrintY = (Me.TMargin + 1049)
                .DrawString("9.", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_PrintX = (Me.LMargin + 488)
                lr_PrintY = (Me.TMargin + 1049)
                .DrawString("Total", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_PrintX = (Me.LMargin + 488)
                lr_PrintY = (Me.TMargin + 1059)
                .DrawString("Amount Due", lr_Font, lo_Brush, lr_PrintX, lr_PrintY)
            End If
#End Region

#Region " FONTS "
            If bl_PrArgs.IsDisplayed Or Me.fx_BackA Then
                'Company
                lr_Str = bl_PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
                ' Header values are placed from LPos and TPos rather than the margins, and every
                ' field uses the same ce_Font.
                lr_PrintX = Me.LPos + 130
                lr_PrintY = Me.TPos + 805
                .DrawString(lr_Str, Me.ce_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_Str = bl_PrArgs.RpXML.SelectSingleNode("//Company/FEIN").InnerText
                lr_PrintX = Me.LPos + 130
                lr_PrintY = Me.TPos + 822
                .DrawString(lr_Str, Me.ce_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_Str = bl_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
                ' Quarter and Year come from separate nodes and print in that order, joined by one
                ' space.
                lr_Str = lr_Str & " " & bl_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
                lr_PrintX = Me.LPos + 130
                lr_PrintY = Me.TPos + 839
                .DrawString(lr_Str, Me.ce_Font, lo_Brush, lr_PrintX, lr_PrintY)
                ' CDate parses with the current culture. It throws InvalidCastException if DateDue
                ' cannot be read as a date.
                lr_Str = Format(CDate(bl_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText), Me.ci_DateFormat)
                lr_PrintX = Me.LPos + 130
                lr_PrintY = Me.TPos + 855
                .DrawString(lr_Str, Me.ce_Font, lo_Brush, lr_PrintX, lr_PrintY)

                ' CDec also parses with the current culture. The format pads to two integer digits
                ' and three decimals, so 2.7 prints as "02.700".
                Dim lr_Dec As Decimal = CDec(bl_PrArgs.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText)
                lr_Str = Format(lr_Dec, "00.000")
                lr_PrintX = Me.LPos + 260
                lr_PrintY = Me.TPos + 822
                .DrawString(lr_Str, Me.ce_Font, lo_Brush, lr_PrintX, lr_PrintY)

                ' The company name prints upper-cased at 77, 894. The address lines below it are
                ' spaced by cf_ItemSpace rather than by a fixed step.
                lr_PrintX = Me.LPos + 77
                lr_PrintY = Me.TPos + 894
                lr_Str = bl_PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper()
                .DrawString(lr_Str, Me.ce_Font, lo_Brush, lr_PrintX, lr_PrintY)
                ' cPrAddress is built from the Company node. Lines is read as an array, so an
                ' empty one gives an upper bound of -1 and the loop draws no address lines.
                Dim lx_Company As New cPrAddress( _
                    bl_PrArgs.RpXML.SelectSingleNode("//Company"))
                ' Address lines follow the name at 894, one cf_ItemSpace apart, and index 0 lands
                ' one step below the name. With a spacing of 15 the first line prints at 909.
                For li_Idx As Integer = 0 To lx_Company.Lines.GetUpperBound(0)
                    ' Each line is upper-cased before it goes to ct_PrintCheck with 225 and
                    ' ce_Font. The string that call returns is what gets drawn.
                    lr_Str = Me.ct_PrintCheck(lx_Company.Lines(li_Idx).ToUpper, 225, Me.ce_Font)
                    lr_PrintX = Me.LPos + 77
                    lr_PrintY = Me.TPos + 894 + (Me.cf_ItemSpace * (li_Idx + 1))
                    .DrawString(lr_Str, Me.ce_Font, lo_Brush, lr_PrintX, lr_PrintY)
                Next
            End If
#End Region

#Region " BOXES "
            If bl_PrArgs.IsDisplayed Or Me.fy_BackB Then
                'Employee count - Right aligned
                lr_Str = bl_PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText
                ' Right alignment: the text starts its measured width to the left of 446, so it
                ' ends there. A count 20 wide starts at 426.
                lr_PrintX = Me.LPos + 446 - .MeasureString(lr_Str, Me.ce_Font).Width
                ' Month1 to Month3 are drawn as stored, with no number parsing, so whatever text
                ' these nodes hold is what prints.
                lr_PrintY = Me.TPos + 814
                .DrawString(lr_Str, Me.ce_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_Str = bl_PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText
                lr_PrintX = Me.LPos + 446 - .MeasureString(lr_Str, Me.ce_Font).Width
                lr_PrintY = Me.TPos + 846
                .DrawString(lr_Str, Me.ce_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_Str = bl_PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText
                lr_PrintX = Me.LPos + 446 - .MeasureString(lr_Str, Me.ce_Font).Width
                lr_PrintY = Me.TPos + 878
                .DrawString(lr_Str, Me.ce_Font, lo_Brush, lr_PrintX, lr_PrintY)

                'UI values - Right aligned
                lr_Str = bl_PrArgs.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
                ' Removing the point joins dollars and cents, so "1234.56" prints as "123456". The
                ' last two digits then fall in the Cents column. The value must carry exactly two
                ' decimal places for the cents to line up.
                lr_Str = lr_Str.Replace(".", "")
                ' All amounts end at 817 from LPos, so values of different widths still
                ' line up on the right.
                lr_PrintX = Me.LPos + 817 - .MeasureString(lr_Str, Me.ce_Font).Width
                ' The nine amounts print at y 795, 827, 859, 891, 923, 955 and 987, each two units
                ' below its item label. The prior amount follows at 1018 and the total amount due
                ' at 1048.
                lr_PrintY = Me.TPos + 795
                .DrawString(lr_Str, Me.ce_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_Str = bl_PrArgs.RpXML.SelectSingleNode("//UIData/UI_ExcessWages").InnerText
                lr_Str = lr_Str.Replace(".", "")
                lr_PrintX = Me.LPos + 817 - .MeasureString(lr_Str, Me.ce_Font).Width
                lr_PrintY = Me.TPos + 827
                .DrawString(lr_Str, Me.ce_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_Str = bl_PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText
                lr_Str = lr_Str.Replace(".", "")
                lr_PrintX = Me.LPos + 817 - .MeasureString(lr_Str, Me.ce_Font).Width
                lr_PrintY = Me.TPos + 859
                .DrawString(lr_Str, Me.ce_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_Str = bl_PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText
                lr_Str = lr_Str.Replace(".", "")
                lr_PrintX = Me.LPos + 817 - .MeasureString(lr_Str, Me.ce_Font).Width
                lr_PrintY = Me.TPos + 891
                .DrawString(lr_Str, Me.ce_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_Str = bl_PrArgs.RpXML.SelectSingleNode("//UIData/UI_SCUFTaxDue").InnerText
                lr_Str = lr_Str.Replace(".", "")
                lr_PrintX = Me.LPos + 817 - .MeasureString(lr_Str, Me.ce_Font).Width
                lr_PrintY = Me.TPos + 923
                .DrawString(lr_Str, Me.ce_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_Str = bl_PrArgs.RpXML.SelectSingleNode("//UIData/UI_Interest").InnerText
                lr_Str = lr_Str.Replace(".", "")
                lr_PrintX = Me.LPos + 817 - .MeasureString(lr_Str, Me.ce_Font).Width
                lr_PrintY = Me.TPos + 955
                .DrawString(lr_Str, Me.ce_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_Str = bl_PrArgs.RpXML.SelectSingleNode("//UIData/UI_Penalty").InnerText
                lr_Str = lr_Str.Replace(".", "")
                lr_PrintX = Me.LPos + 817 - .MeasureString(lr_Str, Me.ce_Font).Width
                lr_PrintY = Me.TPos + 987
                .DrawString(lr_Str, Me.ce_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_Str = bl_PrArgs.RpXML.SelectSingleNode("//UIData/UI_PriorAmount").InnerText
                lr_Str = lr_Str.Replace(".", "")
                lr_PrintX = Me.LPos + 817 - .MeasureString(lr_Str, Me.ce_Font).Width
                lr_PrintY = Me.TPos + 1018
                .DrawString(lr_Str, Me.ce_Font, lo_Brush, lr_PrintX, lr_PrintY)
                ' The total amount due is read from its own node and printed as stored. It is not
                ' summed from the amounts above.
                lr_Str = bl_PrArgs.RpXML.SelectSingleNode("//UIData/UI_AmountDue").InnerText
                lr_Str = lr_Str.Replace(".", "")
                lr_PrintX = Me.LPos + 817 - .MeasureString(lr_Str, Me.ce_Font).Width
                lr_PrintY = Me.TPos + 1048
                .DrawString(lr_Str, Me.ce_Font, lo_Brush, lr_PrintX, lr_PrintY)

            End If
#End Region

        End With
        ' The same drawing objects and the font variable go to DisposeAll here as on the early
        ' exit for Permission.
        DisposeAll(lo_PenThin, lo_PenDots, lo_PenUnderline, lo_Brush, lr_Font)
    End Sub
#End Region

#Region " Print Back - Page 2 "
    ''' <summary>
    ''' Draws page two: the fixed back text, the header, this page's employee rows and page total,
    ''' then the report total and signatory details. au_Node is the Page element chosen in Print.
    ''' </summary>
    Friend Sub a_PrintBack(ByVal au_Node As Xml.XmlNode)
        ' Two font variables are kept. lr_BlackFont changes through SwitchFont for the fixed text,
        ' while lr_BlueFont is set once to the OCRA face for the bar code text. Both reach
        ' DisposeAll at the end.
        Dim lr_BlackFont As Font = Nothing, lr_BlueFont As Font = Nothing
        Dim li_EmpIdx As Integer
        Dim lr_LeftFront, lr_TopFront, lr_LeftBack, lr_TopBack As Single

        Dim lo_PenThin As New Pen(Color.Black)
        Dim lo_PenDots As New Pen(Color.Black)

        lo_PenDots.DashStyle = DashStyle.Dot
        Dim lo_PenUnderline As New Pen(Color.Black)
        lo_PenUnderline.Width = 3.5F
        Dim lo_Brush As Brush = New SolidBrush(Color.Black)
        Dim lo_ListXML As Xml.XmlNode

        Dim lr_Str As String
        Dim lr_PrintX, lr_PrintY As Single

        'Page offsets
        lr_LeftFront = Me.LMargin - 25
        ' The back applies its offsets to local copies, 25 left and 15 up, and leaves LMargin,
        ' TMargin, LPos and TPos unchanged. Page one instead moves those fields themselves, by 25
        ' and 14.
        lr_TopFront = Me.TMargin - 15
        lr_LeftBack = Me.LPos - 25
        lr_TopBack = Me.TPos - 15

        'Get drawing object, fonts and brushes
        With bl_PrArgs.Graphics

#Region " Fixed "
            ' The fixed back text is placed from the front offsets and the data from the back
            ' offsets. This mirrors page one's split between margins and positions.
            If bl_PrArgs.IsDisplayed Or Me.fw_Front Then
                'Title
                lr_BlackFont = SwitchFont(lr_BlackFont, New Font("Arial", 12, FontStyle.Bold))
                lr_PrintX = lr_LeftFront + 50
                lr_PrintY = lr_TopFront + 50
                .DrawString("Kentucky Form UI-3 (Back)", lr_BlackFont, lo_Brush, _
                    lr_PrintX, lr_PrintY)
                'Scissors
                lr_PrintX = (lr_LeftFront + 406)
                ' The scissors, Cut Here label and dotted line reuse page one's offsets of 406,
                ' 400, 719 and 736. Here they are measured from the local offsets instead of the
                ' shifted margins.
                lr_PrintY = (lr_TopFront + 200)
                .DrawLine(lo_PenThin, lr_PrintX, lr_PrintY, lr_PrintX, lr_PrintY + 200)
                lr_PrintX = lr_LeftFront + 400
                lr_PrintY = lr_TopFront + 400
                Me.cu_DrawScissors(lr_PrintX, lr_PrintY, 12, 0)
                lr_BlackFont = SwitchFont(lr_BlackFont, New Font("Arial", 10, FontStyle.Regular))
                lr_PrintX = (lr_LeftFront + 390)
                lr_PrintY = (lr_TopFront + 719)
                .DrawString("Cut Here", lr_BlackFont, lo_Brush, lr_PrintX, lr_PrintY)
                'Dotted cut line
                lr_PrintX = (lr_LeftFront + 0)
                lr_PrintY = (lr_TopFront + 736)
                .DrawLine(lo_PenDots, lr_PrintX, lr_PrintY, lr_PrintX + 850, lr_PrintY)
                lr_BlackFont = SwitchFont(lr_BlackFont, New Font("Times New Roman", 9, FontStyle.Regular))
                lr_PrintX = (lr_LeftFront + 70)
                lr_PrintY = (lr_TopFront + 755)
                ' The three header labels share y 755. The fields layer prints their values on the
                ' same line at x 170, 390 and 770.
                .DrawString("KY EMP ID #", lr_BlackFont, lo_Brush, lr_PrintX, lr_PrintY)
                lr_PrintX = (lr_LeftFront + 310)
                lr_PrintY = (lr_TopFront + 755)
                .DrawString("QTR/YR", lr_BlackFont, lo_Brush, lr_PrintX, lr_PrintY)
                lr_PrintX = (lr_LeftFront + 560)
                lr_PrintY = (lr_TopFront + 755)
                .DrawString("Total Number of Pages in This Report ____________", _
                    lr_BlackFont, lo_Brush, lr_PrintX, lr_PrintY)

                'Bar code
                lr_BlueFont = New Font("OCRA", 10, FontStyle.Regular)
                ' lr_BlueFont is assigned directly rather than through SwitchFont, so it holds
                ' this one OCRA font until the end of the method.
                lr_PrintX = (lr_LeftFront + 88)
                lr_PrintY = (lr_TopFront + 995)
                .DrawString("UI39922", lr_BlueFont, lo_Brush, lr_PrintX, lr_PrintY)
                'Underlines
                lr_PrintX = (lr_LeftFront + 102)
                ' The back's bar code text sits 8 left of page one's, at 88, and its bars sit 6
                ' left. The bar runs from 102 to 153.5 and meets the vertical bar at 152.
                lr_PrintY = (lr_TopFront + 1032)
                .DrawLine(lo_PenUnderline, lr_PrintX, lr_PrintY, lr_PrintX + 51.5F, lr_PrintY)
                lr_PrintX = (lr_LeftFront + 152)
                lr_PrintY = (lr_TopFront + 1032)
                .DrawLine(lo_PenUnderline, lr_PrintX, lr_PrintY, lr_PrintX, lr_PrintY + 50)

                'Signature Line
                lr_BlackFont = SwitchFont(lr_BlackFont, New Font("Times New Roman", 7, FontStyle.Regular))
                ' The signature line runs 316 from 182 to 498 at 1032, with its Signature and
                ' Title captions 3 below. The telephone line at 1065 repeats the same span.
                lr_PrintX = (lr_LeftFront + 182)
                lr_PrintY = (lr_TopFront + 1032)
                .DrawLine(lo_PenThin, lr_PrintX, lr_PrintY, lr_PrintX + 316, lr_PrintY)
                lr_PrintX = (lr_LeftFront + 190)
                lr_PrintY = (lr_TopFront + 1035)
                .DrawString("Signature", lr_BlackFont, lo_Brush, lr_PrintX, lr_PrintY)
                lr_PrintX = (lr_LeftFront + 432)
                lr_PrintY = (lr_TopFront + 1035)
                .DrawString("Title", lr_BlackFont, lo_Brush, lr_PrintX, lr_PrintY)

                'Telephone and date line
                lr_PrintX = (lr_LeftFront + 182)
                lr_PrintY = (lr_TopFront + 1065)
                .DrawLine(lo_PenThin, lr_PrintX, lr_PrintY, lr_PrintX + 316, lr_PrintY)
                lr_PrintX = (lr_LeftFront + 190)
                lr_PrintY = (lr_TopFront + 1068)
                .DrawString("Telephone Number", lr_BlackFont, lo_Brush, lr_PrintX, lr_PrintY)
                lr_PrintX = (lr_LeftFront + 432)
                lr_PrintY = (lr_TopFront + 1068)
                .DrawString("Date", lr_BlackFont, lo_Brush, lr_PrintX, lr_PrintY)
            End If
#End Region

#Region " Front Printing "
            ' Header values are read again from RpXML on every call. Nothing read while drawing
            ' page one is reused here.
            If bl_PrArgs.IsDisplayed Or Me.fx_BackA Then
                'Company
                lr_Str = bl_PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
                ' StateAccountUI sits at 170 beside the KY EMP ID label, Quarter and Year at 390
                ' beside QTR/YR, and LastPage at 770 over the blank after the page-count caption.
                lr_PrintX = lr_LeftBack + 170
                lr_PrintY = lr_TopBack + 755
                .DrawString(lr_Str, Me.ce_Font, lo_Brush, lr_PrintX, lr_PrintY)
                lr_Str = bl_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
                lr_Str = lr_Str & " " & bl_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
                lr_PrintX = lr_LeftBack + 390
                lr_PrintY = lr_TopBack + 755
                .DrawString(lr_Str, Me.ce_Font, lo_Brush, lr_PrintX, lr_PrintY)
                ' LastPage is printed in the total-pages field.
                lr_Str = bl_PrArgs.RpXML.SelectSingleNode("//WageList/LastPage").InnerText
                lr_PrintX = lr_LeftBack + 770
                lr_PrintY = lr_TopBack + 755
                .DrawString(lr_Str, Me.ce_Font, lo_Brush, lr_PrintX, lr_PrintY)

            End If
#End Region

#Region " Box Printing "
            ' The row counter below is set to 0 on every call, so each Page element's rows start
            ' again at the top row.
            If bl_PrArgs.IsDisplayed Or Me.fy_BackB Then
                'Employee list
                li_EmpIdx = 0
                ' Rows step down 32 from 820, so the fifth employee (index 4) prints at 948. The
                ' count is not limited here; the Page node decides how many rows this page gets.
                For Each lo_ListXML In au_Node.SelectNodes("Employee")

                    ' SSAN, FirstName, LastName and UIWages are read relative to each Employee
                    ' element, so every Employee needs all four children.
                    lr_PrintY = (lr_TopBack + 820) + (li_EmpIdx * 32)
                    'Social Security Number
                    lr_Str = lo_ListXML.SelectSingleNode("SSAN").InnerText
                    ' Dashes are dropped, so "111-22-3333" prints as "111223333".
                    lr_Str = lr_Str.Replace("-", "")
                    lr_PrintX = lr_LeftBack + 100
                    .DrawString(lr_Str, Me.ce_Font, lo_Brush, lr_PrintX, lr_PrintY)

                    'Name
                    lr_Str = lo_ListXML.SelectSingleNode("FirstName").InnerText.ToUpper()
                    ' An empty first name prints no initial. The check keeps Substring from
                    ' throwing on a zero-length string.
                    If lr_Str.Length > 0 Then
                        lr_Str = lr_Str.Substring(0, 1)
                        ' The initial prints at 339 and the last name at 398, on the same row y as
                        ' the SSAN at 100.
                        lr_PrintX = lr_LeftBack + 339
                        .DrawString(lr_Str, Me.ce_Font, lo_Brush, lr_PrintX, lr_PrintY)
                    End If
                    lr_Str = lo_ListXML.SelectSingleNode("LastName").InnerText.ToUpper()
                    lr_PrintX = lr_LeftBack + 398
                    .DrawString(lr_Str, Me.ce_Font, lo_Brush, lr_PrintX, lr_PrintY)

                    ' Row wages lose their point like the front amounts but end at 800, 17 left of
                    ' the front's 817. The two totals below use the same 800 edge, so the column
                    ' stays aligned.
                    lr_Str = lo_ListXML.SelectSingleNode("UIWages").InnerText
                    lr_Str = lr_Str.Replace(".", "")
                    lr_PrintX = lr_LeftBack + 800 - .MeasureString(lr_Str, Me.ce_Font).Width
                    .DrawString(lr_Str, Me.ce_Font, lo_Brush, lr_PrintX, lr_PrintY)
                    ' The counter advances only after a row is drawn, so the first Employee uses
                    ' index 0 and prints at 820.
                    li_EmpIdx += 1

                Next

                'Total for this page
                lr_Str = au_Node.SelectSingleNode("UIWages").InnerText
                lr_Str = lr_Str.Replace(".", "")
                lr_PrintX = lr_LeftBack + 800 - .MeasureString(lr_Str, Me.ce_Font).Width
                ' The page total comes from the Page element's own UIWages child, not from adding
                ' up the rows, and prints at 1003.
                lr_PrintY = lr_TopBack + 1003
                .DrawString(lr_Str, Me.ce_Font, lo_Brush, lr_PrintX, lr_PrintY)

            End If
#End Region


            'Total for all pages
            lr_Str = bl_PrArgs.RpXML.SelectSingleNode("//WageList/UIWages").InnerText
            lr_Str = lr_Str.Replace(".", "")
            lr_PrintX = lr_LeftBack + 800 - .MeasureString(lr_Str, Me.ce_Font).Width
            lr_PrintY = lr_TopBack + 1059
            .DrawString(lr_Str, Me.ce_Font, lo_Brush, lr_PrintX, lr_PrintY)

            'Title
            lr_Str = bl_PrArgs.RpXML.SelectSingleNode("//Signatory/Title").InnerText
            ' The title is right-aligned to end at 495, inside the signature line that runs from
            ' 182 to 498.
            lr_PrintX = lr_LeftBack + 495 - .MeasureString(lr_Str, Me.ce_Font).Width
            lr_PrintY = lr_TopBack + 1016
            .DrawString(lr_Str, Me.ce_Font, lo_Brush, lr_PrintX, lr_PrintY)

            'Telephone
            lr_Str = bl_PrArgs.RpXML.SelectSingleNode("//Signatory/Telephone").InnerText
            ' The telephone prints at 190, 1049. That is the same x as the Telephone Number
            ' caption and above the line drawn at 1065 in the fixed layer.
            lr_PrintX = lr_LeftBack + 190
            lr_PrintY = lr_TopBack + 1049
            .DrawString(lr_Str, Me.ce_Font, lo_Brush, lr_PrintX, lr_PrintY)

        End With
        ' Both font variables are released here, along with the pens and brush created at the top
        ' of the method.
        DisposeAll(lo_PenThin, lo_PenDots, lo_PenUnderline, lo_Brush, lr_BlackFont, lr_BlueFont)
    End Sub
#End Region

#Region " Print Continuation "
    ''' <summary>
    ''' Continuation pages do not consult fw_Front, fx_BackA, fy_BackB or IsDisplayed. The headings,
    ''' header fields, rows and totals always draw in full.
    ''' </summary>
    Friend Sub fz_PrintCon(ByVal au_Node As Xml.XmlNode)
        ' The locals mirror a_PrintBack's. The offsets are computed once from the current margins
        ' and positions before any drawing starts.
        Dim lr_BlackFont As Font = Nothing, lr_BlueFont As Font = Nothing
        Dim li_EmpIdx As Integer
        Dim lr_LeftFront, lr_TopFront, lr_LeftBack, lr_TopBack As Single

        Dim lo_PenThin As New Pen(Color.Black)
        Dim lo_PenThick As New Pen(Color.Black, 6)
        Dim lo_Brush As Brush = New SolidBrush(Color.Black)
        Dim lo_ListXML As Xml.XmlNode

        Dim lr_Str As String
        Dim lr_PrintX, lr_PrintY As Single

        'Page offsets
        lr_LeftFront = Me.LMargin - 25
        ' Continuation offsets are 25 left and only 2 up, against 15 up on page two. As on page
        ' two, the instance fields are left unchanged.
        lr_TopFront = Me.TMargin - 2
        lr_LeftBack = Me.LPos - 25
        lr_TopBack = Me.TPos - 2

        'Get drawing object, fonts and brushes
        With bl_PrArgs.Graphics

            ' The title is 12-point bold at 175, 50. Continued sits 17 lower at 390, 67, in the
            ' same font.
            lr_BlackFont = SwitchFont(lr_BlackFont, New Font("Times New Roman", 12, FontStyle.Bold))
            lr_PrintX = lr_LeftFront + 175
            lr_PrintY = lr_TopFront + 50
            .DrawString("KY UI-3 Employer's Quarterly Unemployment Wage and Tax Report", _
                lr_BlackFont, lo_Brush, lr_PrintX, lr_PrintY)
            lr_PrintX = lr_LeftFront + 390
            lr_PrintY = lr_TopFront + 67
            .DrawString("Continued", lr_BlackFont, lo_Brush, lr_PrintX, lr_PrintY)

            lr_BlackFont = SwitchFont(lr_BlackFont, New Font("Times New Roman", 9, FontStyle.Regular))
            lr_PrintX = (lr_LeftFront + 70)
            lr_PrintY = (lr_TopFront + 100)
            .DrawString("KY EMP ID#", lr_BlackFont, lo_Brush, lr_PrintX, lr_PrintY)
            lr_PrintX = (lr_LeftFront + 310)
            lr_PrintY = (lr_TopFront + 100)
            .DrawString("QTR/YR", lr_BlackFont, lo_Brush, lr_PrintX, lr_PrintY)
            lr_PrintX = (lr_LeftFront + 545)
            lr_PrintY = (lr_TopFront + 100)
            .DrawString("Total Number of Pages in This Report", lr_BlackFont, lo_Brush, lr_PrintX, lr_PrintY)
            ' The short line from 750 to 800 at 114 marks the total-pages field, and LastPage
            ' prints over it at 770.
            lr_PrintX = (lr_LeftFront + 750)
            lr_PrintY = (lr_TopFront + 114)
            .DrawLine(lo_PenThin, lr_PrintX, lr_PrintY, lr_PrintX + 50, lr_PrintY)

            lr_BlackFont = SwitchFont(lr_BlackFont, New Font("Times New Roman", 8, FontStyle.Bold))
            ' Column headings at 130 sit above the row data. The SSN heading is at 140 over data
            ' at 100, the initial at 330 over 339, the last name at 420 over 398, and Gross Wages
            ' at 690 with amounts ending at 800.
            lr_PrintX = (lr_LeftFront + 140)
            lr_PrintY = (lr_TopFront + 130)
            .DrawString("Social Security Number", lr_BlackFont, lo_Brush, lr_PrintX, lr_PrintY)
            lr_PrintX = (lr_LeftFront + 330)
            lr_PrintY = (lr_TopFront + 130)
            .DrawString("1st Initial", lr_BlackFont, lo_Brush, lr_PrintX, lr_PrintY)
            lr_PrintX = (lr_LeftFront + 420)
            lr_PrintY = (lr_TopFront + 130)
            .DrawString("Last Name of Worker", lr_BlackFont, lo_Brush, lr_PrintX, lr_PrintY)
            lr_PrintX = (lr_LeftFront + 690)
            lr_PrintY = (lr_TopFront + 130)
            .DrawString("Gross Wages", lr_BlackFont, lo_Brush, lr_PrintX, lr_PrintY)
            ' The two total captions at 950 and 1000 have their values 20 below them, at 970 and
            ' 1020.
            lr_PrintX = (lr_LeftFront + 640)
            lr_PrintY = (lr_TopFront + 950)
            .DrawString("Total for This Page", lr_BlackFont, lo_Brush, lr_PrintX, lr_PrintY)
            lr_PrintX = (lr_LeftFront + 640)
            lr_PrintY = (lr_TopFront + 1000)
            .DrawString("Total for All Pages", lr_BlackFont, lo_Brush, lr_PrintX, lr_PrintY)

            lr_BlueFont = New Font("Courier New", 10, FontStyle.Regular)

            ' Only the continuation page upper-cases StateAccountUI; pages one and two print it as
            ' stored.
            lr_Str = bl_PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText.ToUpper
            lr_PrintX = lr_LeftBack + 170
            lr_PrintY = lr_TopBack + 100
            .DrawString(lr_Str, Me.ce_Font, lo_Brush, lr_PrintX, lr_PrintY)
            ' Quarter and Year are joined with a space as on pages one and two, but placed at 400
            ' rather than 390.
            lr_Str = bl_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
            lr_Str = lr_Str & " " & bl_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
            lr_PrintX = lr_LeftBack + 400
            lr_PrintY = lr_TopBack + 100
            .DrawString(lr_Str, Me.ce_Font, lo_Brush, lr_PrintX, lr_PrintY)
            lr_Str = bl_PrArgs.RpXML.SelectSingleNode("//WageList/LastPage").InnerText
            lr_PrintX = lr_LeftBack + 770
            ' LastPage prints at 99, one unit above the other header values at 100.
            lr_PrintY = lr_TopBack + 99
            .DrawString(lr_Str, Me.ce_Font, lo_Brush, lr_PrintX, lr_PrintY)

            li_EmpIdx = 0
            ' Rows come only from this page's Page element, one row per Employee child, in
            ' document order, with no flag check.
            For Each lo_ListXML In au_Node.SelectNodes("Employee")

                ' Rows step down 31 from 160, so index 10 lands at 470.
                lr_PrintY = (lr_TopBack + 160) + (li_EmpIdx * 31)
                'Social Security Number
                lr_Str = lo_ListXML.SelectSingleNode("SSAN").InnerText
                lr_Str = lr_Str.Replace("-", "")
                lr_PrintX = lr_LeftBack + 100
                .DrawString(lr_Str, Me.ce_Font, lo_Brush, lr_PrintX, lr_PrintY)

                'Name
                lr_Str = lo_ListXML.SelectSingleNode("FirstName").InnerText.ToUpper()
                ' This is the same first-initial rule as page two: an empty FirstName skips the
                ' initial, but the last name and wages still print.
                If lr_Str.Length > 0 Then
                    lr_Str = lr_Str.Substring(0, 1)
                    lr_PrintX = lr_LeftBack + 339
                    .DrawString(lr_Str, Me.ce_Font, lo_Brush, lr_PrintX, lr_PrintY)
                End If
                lr_Str = lo_ListXML.SelectSingleNode("LastName").InnerText.ToUpper()
                lr_PrintX = lr_LeftBack + 398
                .DrawString(lr_Str, Me.ce_Font, lo_Brush, lr_PrintX, lr_PrintY)

                ' Wages follow the page-two rule: the point is removed and the text ends at 800.
                lr_Str = lo_ListXML.SelectSingleNode("UIWages").InnerText
                lr_Str = lr_Str.Replace(".", "")
                lr_PrintX = lr_LeftBack + 800 - .MeasureString(lr_Str, Me.ce_Font).Width
                .DrawString(lr_Str, Me.ce_Font, lo_Brush, lr_PrintX, lr_PrintY)
                li_EmpIdx += 1
            Next

            'Total for this page
            lr_Str = au_Node.SelectSingleNode("UIWages").InnerText
            lr_Str = lr_Str.Replace(".", "")
            lr_PrintX = lr_LeftBack + 800 - .MeasureString(lr_Str, Me.ce_Font).Width
            ' The page total is read from the Page element's UIWages and sits 20 below its caption
            ' at 950.
            lr_PrintY = lr_TopBack + 970
            .DrawString(lr_Str, Me.ce_Font, lo_Brush, lr_PrintX, lr_PrintY)

            'Total for all pages
            lr_Str = bl_PrArgs.RpXML.SelectSingleNode("//WageList/UIWages").InnerText
            lr_Str = lr_Str.Replace(".", "")
            lr_PrintX = lr_LeftBack + 800 - .MeasureString(lr_Str, Me.ce_Font).Width
            ' The report total is the WageList UIWages node, the same value page two prints at
            ' 1059, placed here at 1020.
            lr_PrintY = lr_TopBack + 1020
            .DrawString(lr_Str, Me.ce_Font, lo_Brush, lr_PrintX, lr_PrintY)

        End With
        ' All five drawing objects created at the top of the method go to DisposeAll together.
        DisposeAll(lo_PenThin, lo_PenThick, lo_Brush, lr_BlackFont, lr_BlueFont)
    End Sub
#End Region
End Class
