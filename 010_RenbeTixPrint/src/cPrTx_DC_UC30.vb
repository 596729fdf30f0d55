' Draws a quarterly contribution and wage report onto the Graphics object carried in a PrArgsType.
' Page 1 gets the contribution form, and every later page gets a grid of employee wage rows. The
' constructor turns OutputType into three flags. Each page routine splits its drawing into three
' blocks gated by those flags or by IsDisplayed: the fixed form artwork placed from X and Y, the
' employer header values, and the report amounts or employee rows placed from the print-area
' offsets. Every value comes from XPath lookups into RpXML, and the wage page also reads the Page
' node that Print selects by number.
Imports System.Drawing
Imports System.Xml

''' <summary>
''' Keeps no state of its own beyond the three print flags, which are fixed in the constructor.
''' Positions, fonts, the brush for text, the date format and the helpers Header, PrintAreaBreak and
''' CompressLine all come from cPrBase. Callers construct it once with the arguments and then call
''' Print.
''' </summary>
Public Class cPrTx_DC_UC30
    Inherits cPrBase

    ''' <summary>
    ''' When True, the page routines draw the form artwork: logo, agency heading, rules, boxes,
    ''' shaded bands, labels and footer. Only OutputType 1 sets it. IsDisplayed forces the same
    ''' block whatever this flag holds.
    ''' </summary>
    Private mq_PrintPrimary As Boolean
    ''' <summary>
    ''' Gates the employer header values: account number, four-letter name check, rate, wage base,
    ''' name and address, FEIN, quarter end and due date. OutputType 1 and 2 set it.
    ''' </summary>
    Private mq_PrintSecondary As Boolean
    ''' <summary>
    ''' Gates the report amounts and signatory on page 1, and the employee rows and page total on
    ''' later pages. OutputType 1, 2 and 3 all set it, so it is the one layer every listed type
    ''' prints.
    ''' </summary>
    Private mq_PrintWageList As Boolean

#Region "Interface Methods"
    ''' <summary>
    ''' Stores the arguments and derives the three print flags from OutputType. Nothing is drawn
    ''' here; drawing waits for Print, which reads the page number from the same stored arguments.
    ''' </summary>
    Public Sub New(ByVal au_PrArgs As PrArgsType)
        MyBase.New()
        mu_PrArgs = au_PrArgs
        ' mu_PrArgs is assigned first, so anything SetupInit reads from it is already set when
        ' that call runs.
        SetupInit()
        ' Each higher value drops one more layer: 1 prints artwork, header and amounts; 2 prints
        ' header and amounts; 3 prints amounts only. Any other value matches no case and leaves
        ' all three flags at their Boolean default of False. In that case nothing is drawn unless
        ' IsDisplayed is True.
        Select Case mu_PrArgs.OutputType
            Case 1 'All
                mq_PrintPrimary = True
                mq_PrintSecondary = True
                mq_PrintWageList = True
            Case 2 'Primary
                mq_PrintPrimary = False
                mq_PrintSecondary = True
                mq_PrintWageList = True
            Case 3 'Secondary
                mq_PrintPrimary = False
                mq_PrintSecondary = False
                mq_PrintWageList = True
        End Select
    End Sub

    ''' <summary>
    ''' Draws the single page named by mu_PrArgs.Page. Page 1 goes to the contribution form and any
    ''' other number goes to the wage list for that page.
    ''' </summary>
    Public Sub Print()
        ' Builds the XPath from the page number, so page 3 gives //Page[@Number=3]. XPath compares
        ' the attribute as a number, so an attribute of "03" also matches. The first matching node
        ' in document order is taken, and no match yields Nothing.
        Dim ls_PageNode As XmlNode = mu_PrArgs.RpXML.SelectSingleNode _
         ("//Page[@Number=" & mu_PrArgs.Page & "]")
        ' The page node is passed only to Print_Wagelist. If no Page node matched, ax_PageNode is
        ' Nothing there, and the employee loop fails with a NullReferenceException once the
        ' wage-list block runs.
        If mu_PrArgs.Page = 1 Then
            Print_Primary()
        Else
            Print_Wagelist(ls_PageNode)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Draws page 1 in three layers that can be turned on separately. The first layer is the
    ''' artwork, drawn from X and Y. The second is the employer header, drawn from the print-area
    ''' offsets. The third is the counts, amounts and signatory, drawn from the same offsets. All
    ''' values are read straight from RpXML with SelectSingleNode(...).InnerText. A missing element
    ''' therefore raises a NullReferenceException at the point it is read, partway through the page.
    ''' </summary>
    Public Sub Print_Primary()
        Dim lu_Font As Font
        Dim li_Shade As Integer
        Dim lu_Color As Color
        Dim lu_Brush As Brush
        Dim lu_Pen As Pen
        Dim lu_DashPen As Pen
        Dim ls_TempStr As String
        Dim lf_Xpos, lf_Ypos As Single
        Dim lf_Height As Single
        Dim li_Inc As Integer

        'Adjust print position for offset
        X = X - 25.0!
        Y = Y - 27.0!
        ' The print-area offsets get the same shift as X and Y, so data stays in step with the
        ' artwork. All four are shared fields changed in place, so the shift persists after this
        ' call and another call on the same instance shifts them again.
        mf_PrintAreaXOffset = mf_PrintAreaXOffset - 25.0!
        mf_PrintAreaYOffset = mf_PrintAreaYOffset - 27.0!

        'Color adjustment for light setting
        li_Shade = 237 + (100 - mu_PrArgs.Shading)
        ' Shading 100 gives 237, Shading 90 gives 247, and Shading 80 gives 257, clamped to 255
        ' (white). A Shading above 100 darkens the bands below 237. A Shading above 337 would make
        ' the value negative, and Color.FromArgb throws on a component outside 0 to 255.
        If li_Shade > 255 Then
            li_Shade = 255
        End If

        ' One grey is used for the red, green and blue components with full alpha. The brush made
        ' from it fills every shaded band on the page.
        lu_Color = Color.FromArgb(255, li_Shade, li_Shade, li_Shade)
        lu_Pen = New Pen(Color.Black)
        lu_DashPen = New Pen(Color.Black)
        ' The dotted pen draws the leader lines that run from an item's label to its dollar sign.
        ' The solid pen draws rules, boxes and answer lines.
        lu_DashPen.DashStyle = Drawing2D.DashStyle.Dot
        lu_Brush = New SolidBrush(lu_Color)

        With mu_PrArgs.Graphics

            ' With no data, only the Header output and an area break are drawn, and the method
            ' returns before any form layer. The Y returned by Header becomes the break position.
            ' The offset shift above has already been applied by then.
            If Not mq_HasData Then
                lf_Ypos = Header("", "", "None")
                lf_Xpos = mf_PrintAreaXOffset
                Call MyBase.PrintAreaBreak(lf_Xpos, lf_Ypos)
                Exit Sub
            End If
            lf_Height = .MeasureString("X", mu_Font).Height * 0.8!

            'State logo
            If mu_PrArgs.IsDisplayed Or mq_PrintPrimary Then
                ' The artwork layer draws only fixed content from X and Y and reads nothing from
                ' RpXML. A fresh Bitmap copy of the resource is made so that MakeTransparent
                ' alters the copy, which is disposed once drawn. White pixels become transparent
                ' so the logo does not paint a white box over the page.
                Dim lu_StateLogo As New Bitmap(My.Resources.DC_Logo)
                lu_StateLogo.MakeTransparent(Color.White)
                lf_Xpos = X + 393.0!
                lf_Ypos = Y + 48.0!
                .DrawImage(lu_StateLogo, lf_Xpos, lf_Ypos, 65.0!, 55.0!)
                lu_StateLogo.Dispose()
                lu_Font = New Font("Arial", 12.2!, FontStyle.Bold)
                lf_Xpos = X + 50.0!
                lf_Ypos = Y + 79.0!
                .DrawString("Government of the District of Columbia", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 487.0!
                lf_Ypos = Y + 79.0!
                .DrawString("Department of Employment Services", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 50.0!
                lf_Ypos = Y + 104.0!
                ' Full-width rule under the agency heading. The 745-unit width matches the outer
                ' frame drawn next, so both span X+50 to X+795.
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos + 745.0!, lf_Ypos)
                lf_Xpos = X + 50.0!
                lf_Ypos = Y + 123.0!
                ' Outer frame of the form from Y+123 down to Y+1058. The page label and form
                ' footer at Y+1060 and Y+1065 fall just below it.
                .DrawRectangle(lu_Pen, lf_Xpos, lf_Ypos, 745.0!, 935.0!)
                lu_Font = New Font("Arial", 7.0!, FontStyle.Regular)
                lf_Xpos = X + 50.0!
                lf_Ypos = Y + 109.0!
                .DrawString("Office of Unemployment Compensation", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 233.0!
                lf_Ypos = Y + 109.0!
                .DrawString("P.O. Box 96664", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 319.0!
                lf_Ypos = Y + 109.0!
                .DrawString("Washington, DC", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 405.0!
                lf_Ypos = Y + 109.0!
                .DrawString("20090-6664", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 480.0!
                lf_Ypos = Y + 109.0!
                .DrawString("Telephone:", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 536.0!
                lf_Ypos = Y + 109.0!
                .DrawString("Local: (202) 698-7550", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 668.0!
                lf_Ypos = Y + 109.0!
                .DrawString("Toll Free: (877) 319-7346", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 255.0!
                lf_Ypos = Y + 123.0!
                ' Shaded title band between the verticals at X+255 and X+570, 55 units deep from
                ' Y+123 to Y+178. It is filled before the lines over it are drawn, so the fill
                ' does not hide them.
                .FillRectangle(lu_Brush, lf_Xpos, lf_Ypos, 315.0!, 55.0!)
                lf_Xpos = X + 50.0!
                lf_Ypos = Y + 280.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos + 745.0!, lf_Ypos)
                lf_Xpos = X + 255.0!
                lf_Ypos = Y + 123.0!
                ' These verticals run 157 units, from Y+123 to Y+280, and end on the horizontal
                ' rule drawn at Y+280. That divides the heading into left fields, a centre
                ' name-and-address area and right fields.
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos, lf_Ypos + 157.0!)
                lf_Xpos = X + 570.0!
                lf_Ypos = Y + 123.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos, lf_Ypos + 157.0!)
                lf_Xpos = X + 50.0!
                lf_Ypos = Y + 178.0!
                ' This rule at Y+178 closes the title band across the full width. The field rows
                ' start below it. The left column is ruled at 215 and 246 over 205 units, and the
                ' right column at 213 and 246 over 225 units.
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos + 745.0!, lf_Ypos)
                lf_Xpos = X + 50.0!
                lf_Ypos = Y + 215.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos + 205.0!, lf_Ypos)
                lf_Xpos = X + 176.0!
                lf_Ypos = Y + 178.0!
                ' Short vertical at X+176 splitting the first left row into the employer number
                ' cell and the name check cell.
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos, lf_Ypos + 37.0!)
                lf_Xpos = X + 50.0!
                lf_Ypos = Y + 246.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos + 205.0!, lf_Ypos)
                lf_Xpos = X + 570.0!
                lf_Ypos = Y + 213.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos + 225.0!, lf_Ypos)
                lf_Xpos = X + 570.0!
                lf_Ypos = Y + 246.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos + 225.0!, lf_Ypos)
                lu_Font = New Font("Arial", 7.5!, FontStyle.Regular)
                lf_Xpos = X + 55.0!
                lf_Ypos = Y + 124.0!
                .DrawString("FORM ID:", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 8.0!, FontStyle.Bold)
                lf_Xpos = X + 104.0!
                lf_Ypos = Y + 147.0!
                .DrawString("DOES-UC30", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 10.7!, FontStyle.Regular)
                lf_Xpos = X + 257.0!
                lf_Ypos = Y + 128.0!
                .DrawString("EMPLOYER'S QUARTERLY CONTRIBUTION", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 336.0!
                lf_Ypos = Y + 147.0!
                .DrawString("AND WAGE REPORT", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 8.0!, FontStyle.Bold)
                lf_Xpos = X + 630.0!
                lf_Ypos = Y + 128.0!
                .DrawString("POSTMARK DATE", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 7.4!, FontStyle.Regular)
                lf_Xpos = X + 615.0!
                lf_Ypos = Y + 163.0!
                .DrawString("(DO NOT USE THIS SPACE)", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 7.5!, FontStyle.Regular)
                lf_Xpos = X + 55.0!
                lf_Ypos = Y + 180.0!
                .DrawString("EMPLOYER NUMBER:", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 182.0!
                lf_Ypos = Y + 180.0!
                .DrawString("NAME CHK:", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 55.0!
                lf_Ypos = Y + 218.0!
                .DrawString("TAX RATE:", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 55.0!
                lf_Ypos = Y + 249.0!
                .DrawString("TAXABLE WAGEBASE:", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 572.0!
                lf_Ypos = Y + 180.0!
                .DrawString("FEDERAL IDENTIFICATION NUMBER:", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 572.0!
                lf_Ypos = Y + 214.0!
                .DrawString("QUARTER ENDING:", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 572.0!
                lf_Ypos = Y + 248.0!
                .DrawString("THIS REPORT DUE:", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 8.5!, FontStyle.Bold)
                lf_Xpos = X + 34.0!
                ' After a -90 degree rotation, a point (u, v) passed to DrawString lands at device
                ' (v, -u). Passing (-Y-590, X+34) therefore starts the text at (X+34, Y+590),
                ' reading bottom to top along the left margin. That is why the Y and X values are
                ' swapped and Y is negated.
                lf_Ypos = -Y - 590.0!
                .RotateTransform(-90.0!)
                .DrawString("ATTACH CHECK OR MONEY ORDER HERE", lu_Font, mu_String, lf_Ypos, lf_Xpos)
                ' Rotating back by +90 restores the earlier transform. Without it, every later
                ' string and line on the page would be drawn turned.
                .RotateTransform(90.0!)
                lf_Xpos = X + 51.0!
                lf_Ypos = Y + 302.0!
                ' Banner bands are filled one unit in from each side (X+51, 743 wide) and the
                ' rules at 302 and 321 are drawn after the fill. This keeps the frame edges and
                ' rules from being painted over by the grey.
                .FillRectangle(lu_Brush, lf_Xpos, lf_Ypos, 743.0!, 19.0!)
                lf_Xpos = X + 50.0!
                lf_Ypos = Y + 302.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos + 745.0!, lf_Ypos)
                lf_Xpos = X + 50.0!
                lf_Ypos = Y + 321.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos + 745.0!, lf_Ypos)
                lu_Font = New Font("Arial", 8.5!, FontStyle.Bold)
                lf_Xpos = X + 304.0!
                lf_Ypos = Y + 305.0!
                .DrawString("SEE  INSTRUCTIONS  ON  PAGE  3", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 8.5!, FontStyle.Regular)
                lf_Xpos = X + 68.0!
                lf_Ypos = Y + 342.0!
                .DrawString("1.  TOTAL NUMBER OF COVERED WORKERS (employed in Washington, DC.)", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 515.0!
                lf_Ypos = Y + 325.0!
                ' Worker count box, 180 by 30. The line at Y+336 makes an 11-unit label strip. The
                ' verticals at 575 and 635 split it into three 60-unit month cells, whose counts
                ' are right-aligned by the data layer.
                .DrawRectangle(lu_Pen, lf_Xpos, lf_Ypos, 180.0!, 30.0!)
                lf_Xpos = X + 515.0!
                lf_Ypos = Y + 336.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos + 180.0!, lf_Ypos)
                lf_Xpos = X + 575.0!
                lf_Ypos = Y + 325.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos, lf_Ypos + 30.0!)
                lf_Xpos = X + 635.0!
                lf_Ypos = Y + 325.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos, lf_Ypos + 30.0!)
                lu_Font = New Font("Arial", 7.5!, FontStyle.Regular)
                lf_Xpos = X + 518.0!
                lf_Ypos = Y + 325.0!
                .DrawString("1st Month", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 579.0!
                lf_Ypos = Y + 325.0!
                .DrawString("2nd Month", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 640.0!
                lf_Ypos = Y + 325.0!
                .DrawString("3rd Month", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 8.5!, FontStyle.Regular)
                lf_Xpos = X + 68.0!
                lf_Ypos = Y + 368.0!
                .DrawString("2.  TOTAL WAGES PAID (this quarter, to all covered workers)", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 410.0!
                lf_Ypos = Y + 379.0!
                ' Items 2, 3, 4 and 10 use the outer money column, with a dotted leader, a dollar
                ' sign at X+677 and an answer line from X+690 to X+785. Items 5 to 9 use the inner
                ' column, with the dollar sign at X+534 and a line from X+545 to X+647.
                .DrawLine(lu_DashPen, lf_Xpos, lf_Ypos, lf_Xpos + 240.0!, lf_Ypos)
                lf_Xpos = X + 677.0!
                lf_Ypos = Y + 368.0!
                .DrawString("$", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 690.0!
                lf_Ypos = Y + 379.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos + 95.0!, lf_Ypos)
                lu_Font = New Font("Arial", 8.7!, FontStyle.Regular)
                lf_Xpos = X + 97.0!
                lf_Ypos = Y + 390.0!
                .DrawString("DO YOU SUBMIT YOUR WAGE DATA ON MAGNETIC MEDIA?", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 450.0!
                lf_Ypos = Y + 401.0!
                .DrawLine(lu_DashPen, lf_Xpos, lf_Ypos, lf_Xpos + 75.0!, lf_Ypos)
                lf_Xpos = X + 530.0!
                lf_Ypos = Y + 390.0!
                .DrawString("YES", lu_Font, mu_String, lf_Xpos, lf_Ypos)

                lf_Xpos = X + 560.0!
                lf_Ypos = Y + 387.0!
                ' YES and NO tick boxes, each 25 by 16. The data layer marks one of them with an X
                ' placed five units in from each box's left edge.
                .DrawRectangle(lu_Pen, lf_Xpos, lf_Ypos, 25.0!, 16.0!)
                lf_Xpos = X + 614.0!
                lf_Ypos = Y + 390.0!
                .DrawString("NO", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 640.0!
                lf_Ypos = Y + 387.0!
                .DrawRectangle(lu_Pen, lf_Xpos, lf_Ypos, 25.0!, 16.0!)
                lf_Xpos = X + 60.0!
                lf_Ypos = Y + 410.0!
                ' The instruction banner is filled first and then outlined with the same
                ' rectangle, so the outline sits on top of the grey.
                .FillRectangle(lu_Brush, lf_Xpos, lf_Ypos, 620.0!, 15.0!)
                lf_Xpos = X + 60.0!
                lf_Ypos = Y + 410.0!
                .DrawRectangle(lu_Pen, lf_Xpos, lf_Ypos, 620.0!, 15.0!)
                lu_Font = New Font("Arial", 8.0!, FontStyle.Bold)
                lf_Xpos = X + 62.0!
                lf_Ypos = Y + 411.0!
                .DrawString("RATED  EMPLOYERS  COMPLETE  ITEMS  3  THROUGH  10  -SELF  INSURED  EMPLOYERS  SKIP  TO  ITEM  11", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 8.5!, FontStyle.Regular)
                lf_Xpos = X + 68.0!
                lf_Ypos = Y + 433.0!
                .DrawString("3.  NON-TAXABLE WAGES", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 220.0!
                lf_Ypos = Y + 444.0!
                .DrawLine(lu_DashPen, lf_Xpos, lf_Ypos, lf_Xpos + 427.0!, lf_Ypos)
                lf_Xpos = X + 677.0!
                lf_Ypos = Y + 433.0!
                .DrawString("$", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 690.0!
                lf_Ypos = Y + 444.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos + 95.0!, lf_Ypos)
                lu_Font = New Font("Arial", 8.5!, FontStyle.Regular)
                lf_Xpos = X + 68.0!
                lf_Ypos = Y + 459.0!
                ' Item 4's label is assembled from three strings in different fonts and weights.
                ' Each has a hand-set X, so changing one font size can make the pieces overlap or
                ' gap.
                .DrawString("4.  TAXABLE WAGES (", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 8.0!, FontStyle.Bold)
                lf_Xpos = X + 195.0!
                lf_Ypos = Y + 460.0!
                .DrawString("Subtract", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 8.0!, FontStyle.Regular)
                lf_Xpos = X + 245.0!
                lf_Ypos = Y + 460.0!
                .DrawString("ITEM 3 from ITEM 2)", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 350.0!
                lf_Ypos = Y + 470.0!
                .DrawLine(lu_DashPen, lf_Xpos, lf_Ypos, lf_Xpos + 295.0!, lf_Ypos)
                lu_Font = New Font("Arial", 8.5!, FontStyle.Regular)
                lf_Xpos = X + 677.0!
                lf_Ypos = Y + 459.0!
                .DrawString("$", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 690.0!
                lf_Ypos = Y + 470.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos + 95.0!, lf_Ypos)
                lu_Font = New Font("Arial", 8.5!, FontStyle.Regular)
                lf_Xpos = X + 68.0!
                lf_Ypos = Y + 481.0!
                .DrawString("5.  CONTRIBUTION DUE (", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 8.0!, FontStyle.Bold)
                lf_Xpos = X + 211.0!
                lf_Ypos = Y + 482.0!
                .DrawString("Multiply", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 7.4!, FontStyle.Regular)
                lf_Xpos = X + 257.0!
                lf_Ypos = Y + 483.0!
                .DrawString("ITEM 4 by your tax rate of", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 380.0!
                lf_Ypos = Y + 492.0!
                ' Short answer line inside item 5's label for the tax rate. The data layer
                ' right-aligns the raw rate text so it ends at offset+420, just before the "%)"
                ' drawn at X+424.
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos + 42.0!, lf_Ypos)
                lu_Font = New Font("Arial", 8.5!, FontStyle.Regular)
                lf_Xpos = X + 424.0!
                lf_Ypos = Y + 482.0!
                .DrawString("%)", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 440.0!
                lf_Ypos = Y + 492.0!
                .DrawLine(lu_DashPen, lf_Xpos, lf_Ypos, lf_Xpos + 75.0!, lf_Ypos)
                lf_Xpos = X + 534.0!
                lf_Ypos = Y + 481.0!
                .DrawString("$", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 545.0!
                lf_Ypos = Y + 492.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos + 102.0!, lf_Ypos)
                lu_Font = New Font("Arial", 8.3!, FontStyle.Regular)
                lf_Xpos = X + 68.0!
                lf_Ypos = Y + 503.0!
                .DrawString("6.", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 8.5!, FontStyle.Bold)
                lf_Xpos = X + 85.0!
                lf_Ypos = Y + 503.0!
                .DrawString("PLUS", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 8.5!, FontStyle.Regular)
                lf_Xpos = X + 119.0!
                lf_Ypos = Y + 503.0!
                .DrawString("ADMIN. ASSESSMENT DUE (", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 8.0!, FontStyle.Bold)
                lf_Xpos = X + 281.0!
                lf_Ypos = Y + 504.0!
                .DrawString("Multiply", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 7.4!, FontStyle.Regular)
                lf_Xpos = X + 326.0!
                lf_Ypos = Y + 505.0!
                .DrawString("ITEM 4 by two tenths of one percent (", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 8.0!, FontStyle.Bold)
                lf_Xpos = X + 500.0!
                lf_Ypos = Y + 504.0!
                .DrawString("0.2", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 8.5!, FontStyle.Regular)
                lf_Xpos = X + 519.0!
                lf_Ypos = Y + 504.0!
                .DrawString("%)", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 534.0!
                lf_Ypos = Y + 504.0!
                .DrawString("$", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 545.0!
                lf_Ypos = Y + 514.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos + 102.0!, lf_Ypos)
                lu_Font = New Font("Arial", 8.3!, FontStyle.Regular)
                lf_Xpos = X + 68.0!
                lf_Ypos = Y + 524.0!
                .DrawString("7.", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 8.5!, FontStyle.Bold)
                lf_Xpos = X + 85.0!
                lf_Ypos = Y + 524.0!
                .DrawString("PLUS", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 8.5!, FontStyle.Regular)
                lf_Xpos = X + 119.0!
                lf_Ypos = Y + 524.0!
                .DrawString("INTEREST DUE", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 210.0!
                lf_Ypos = Y + 535.0!
                .DrawLine(lu_DashPen, lf_Xpos, lf_Ypos, lf_Xpos + 305.0!, lf_Ypos)
                lf_Xpos = X + 534.0!
                lf_Ypos = Y + 525.0!
                .DrawString("$", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 545.0!
                lf_Ypos = Y + 535.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos + 102.0!, lf_Ypos)
                lu_Font = New Font("Arial", 8.3!, FontStyle.Regular)
                lf_Xpos = X + 68.0!
                lf_Ypos = Y + 545.0!
                .DrawString("8.", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 8.5!, FontStyle.Bold)
                lf_Xpos = X + 85.0!
                lf_Ypos = Y + 545.0!
                .DrawString("PLUS", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 8.5!, FontStyle.Regular)
                lf_Xpos = X + 119.0!
                lf_Ypos = Y + 545.0!
                .DrawString("PENALTY DUE", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 207.0!
                lf_Ypos = Y + 556.0!
                .DrawLine(lu_DashPen, lf_Xpos, lf_Ypos, lf_Xpos + 308.0!, lf_Ypos)
                lf_Xpos = X + 534.0!
                lf_Ypos = Y + 546.0!
                .DrawString("$", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 545.0!
                lf_Ypos = Y + 556.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos + 102.0!, lf_Ypos)
                lu_Font = New Font("Arial", 8.3!, FontStyle.Regular)
                lf_Xpos = X + 68.0!
                lf_Ypos = Y + 566.0!
                .DrawString("9.", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 8.5!, FontStyle.Bold)
                lf_Xpos = X + 85.0!
                lf_Ypos = Y + 566.0!
                .DrawString("MINUS", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 8.5!, FontStyle.Regular)
                lf_Xpos = X + 126.0!
                lf_Ypos = Y + 566.0!
                .DrawString("APPROVED CREDIT", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 245.0!
                lf_Ypos = Y + 577.0!
                .DrawLine(lu_DashPen, lf_Xpos, lf_Ypos, lf_Xpos + 270.0!, lf_Ypos)
                lf_Xpos = X + 534.0!
                lf_Ypos = Y + 567.0!
                .DrawString("$", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 545.0!
                lf_Ypos = Y + 577.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos + 102.0!, lf_Ypos)
                lu_Font = New Font("Arial", 8.3!, FontStyle.Regular)
                lf_Xpos = X + 61.0!
                lf_Ypos = Y + 588.0!
                .DrawString("10.", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 8.5!, FontStyle.Bold)
                lf_Xpos = X + 85.0!
                lf_Ypos = Y + 588.0!
                .DrawString("EQUALS", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 8.5!, FontStyle.Regular)
                lf_Xpos = X + 136.0!
                lf_Ypos = Y + 588.0!
                .DrawString("TOTAL REMITTANCE AMOUNT", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 7.5!, FontStyle.Regular)
                lf_Xpos = X + 310.0!
                lf_Ypos = Y + 589.0!
                .DrawString("(Make check or money order payable to", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 8.0!, FontStyle.Bold)
                lf_Xpos = X + 500.0!
                lf_Ypos = Y + 588.0!
                .DrawString("'DOES')", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 560.0!
                lf_Ypos = Y + 598.0!
                .DrawLine(lu_DashPen, lf_Xpos, lf_Ypos, lf_Xpos + 90.0!, lf_Ypos)
                lu_Font = New Font("Arial", 8.5!, FontStyle.Regular)
                lf_Xpos = X + 677.0!
                lf_Ypos = Y + 587.0!
                .DrawString("$", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 690.0!
                lf_Ypos = Y + 598.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos + 95.0!, lf_Ypos)
                lf_Xpos = X + 51.0!
                lf_Ypos = Y + 613.0!
                .FillRectangle(lu_Brush, lf_Xpos, lf_Ypos, 743.0!, 20.0!)
                lf_Xpos = X + 50.0!
                lf_Ypos = Y + 613.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos + 745.0!, lf_Ypos)
                lf_Xpos = X + 50.0!
                lf_Ypos = Y + 633.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos + 745.0!, lf_Ypos)
                lu_Font = New Font("Arial", 8.5!, FontStyle.Bold)
                lf_Xpos = X + 345.0!
                lf_Ypos = Y + 616.0!
                .DrawString("STATUS CHANGES", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 8.7!, FontStyle.Regular)
                lf_Xpos = X + 61.0!
                lf_Ypos = Y + 642.0!
                .DrawString("11.  ENTER THE APPROPRIATE INFORMATION IF ANY CHANGE HAS OCCURRED:", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 80.0!
                lf_Ypos = Y + 658.0!
                .DrawRectangle(lu_Pen, lf_Xpos, lf_Ypos, 695.0!, 163.0!)
                ' The box spans Y+658 to Y+821. Five rules at 685, 712, 739, 766 and 793 cut it
                ' into six rows of 27. The vertical at X+427 splits each row into the two label
                ' columns below.
                For i As Integer = 0 To 4
                    lf_Xpos = X + 80.0!
                    lf_Ypos = Y + 685.0! + i * 27
                    .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos + 695.0!, lf_Ypos)
                Next
                lf_Xpos = X + 427.0!
                lf_Ypos = Y + 658.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos, lf_Ypos + 163.0!)
                lu_Font = New Font("Arial", 7.5!, FontStyle.Regular)
                lf_Xpos = X + 86.0!
                lf_Ypos = Y + 666.0!
                .DrawString("ENTITY NAME:", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 86.0!
                lf_Ypos = Y + 693.0!
                .DrawString("ADDRESS LINE 1:", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 86.0!
                lf_Ypos = Y + 720.0!
                .DrawString("CITY:", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 86.0!
                lf_Ypos = Y + 747.0!
                .DrawString("CONTACT NAME:", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 86.0!
                lf_Ypos = Y + 774.0!
                .DrawString("BUSINESS TELEPHONE:", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 86.0!
                lf_Ypos = Y + 801.0!
                .DrawString("EMAIL ADDRESS:", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 434.0!
                lf_Ypos = Y + 666.0!
                .DrawString("TRADE NAME:", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 434.0!
                lf_Ypos = Y + 693.0!
                .DrawString("ADDRESS LINE 2:", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 434.0!
                lf_Ypos = Y + 720.0!
                .DrawString("STATE:", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 610.0!
                lf_Ypos = Y + 720.0!
                .DrawString("ZIP CODE:", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 434.0!
                lf_Ypos = Y + 747.0!
                .DrawString("CONTACT TELEPHONE:", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 434.0!
                lf_Ypos = Y + 774.0!
                .DrawString("BUSINESS FAX:", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 434.0!
                lf_Ypos = Y + 801.0!
                .DrawString("NEW FEIN:", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 8.7!, FontStyle.Regular)
                lf_Xpos = X + 61.0!
                lf_Ypos = Y + 832.0!
                .DrawString("12.  IF YOU HAVE SOLD OR TRANSFERRED YOUR BUSINESS, enter date of sale or transfer:", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 650.0!
                lf_Ypos = Y + 835.0!
                ' The slashes are spaced with blanks so the month, day and year parts sit above
                ' the "Month Day Year" caption drawn under the line.
                .DrawString("/         /", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 619.0!
                lf_Ypos = Y + 847.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos + 110.0!, lf_Ypos)
                lu_Font = New Font("Arial", 7.3!, FontStyle.Regular)
                lf_Xpos = X + 624.0!
                lf_Ypos = Y + 847.0!
                .DrawString("Month     Day    Year", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 8.7!, FontStyle.Regular)
                lf_Xpos = X + 90.0!
                lf_Ypos = Y + 867.0!
                .DrawString("IF NO LONGER IN BUSINESS, enter date wages last paid in DC:", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 450.0!
                lf_Ypos = Y + 878.0!
                .DrawLine(lu_DashPen, lf_Xpos, lf_Ypos, lf_Xpos + 140.0!, lf_Ypos)
                lf_Xpos = X + 650.0!
                lf_Ypos = Y + 870.0!
                .DrawString("/         /", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 619.0!
                lf_Ypos = Y + 882.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos + 110.0!, lf_Ypos)
                lu_Font = New Font("Arial", 7.3!, FontStyle.Regular)
                lf_Xpos = X + 622.0!
                lf_Ypos = Y + 882.0!
                .DrawString("Month     Day    Year", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 8.7!, FontStyle.Regular)
                lf_Xpos = X + 61.0!
                lf_Ypos = Y + 895.0!
                .DrawString("13.  DESCRIBE ANY OTHER CHANGE IN STATUS:", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 370.0!
                lf_Ypos = Y + 911.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos + 416.0!, lf_Ypos)
                lf_Xpos = X + 51.0!
                lf_Ypos = Y + 938.0!
                ' Certification band, using the same fill-then-rule order as the other banners so
                ' both rules stay visible.
                .FillRectangle(lu_Brush, lf_Xpos, lf_Ypos, 743.0!, 23.0!)
                lf_Xpos = X + 50.0!
                lf_Ypos = Y + 938.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos + 745.0!, lf_Ypos)
                lf_Xpos = X + 50.0!
                lf_Ypos = Y + 961.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos + 745.0!, lf_Ypos)
                lu_Font = New Font("Arial", 8.5!, FontStyle.Bold)
                lf_Xpos = X + 355.0!
                lf_Ypos = Y + 944.0!
                .DrawString("CERTIFICATION", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 60.0!
                lf_Ypos = Y + 969.0!
                .DrawString("I CERTIFY THAT THE INFORMATION CONTAINED IN THIS REPORT AND ANY WAGE REPORT(S) ATTACHED HERETO IS", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 60.0!
                lf_Ypos = Y + 983.0!
                .DrawString("TRUE AND CORRECT AND THAT NO PART OF THE TAX WAS OR IS TO BE DEDUCTED FROM THE WORKER'S WAGES.", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 50.0!
                lf_Ypos = Y + 999.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos + 745.0!, lf_Ypos)
                lf_Xpos = X + 50.0!
                lf_Ypos = Y + 1027.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos + 745.0!, lf_Ypos)
                lf_Xpos = X + 395.0!
                lf_Ypos = Y + 999.0!
                ' The vertical at X+395 spans both signature rows (58 units to Y+1057). The one at
                ' X+646 spans only the top row (27 units), which gives the DATE cell beside
                ' TELEPHONE.
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos, lf_Ypos + 58.0!)
                lf_Xpos = X + 646.0!
                lf_Ypos = Y + 999.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos, lf_Ypos + 27.0!)
                lu_Font = New Font("Arial", 7.5!, FontStyle.Regular)
                lf_Xpos = X + 55.0!
                lf_Ypos = Y + 1003.0!
                .DrawString("SIGNATURE:", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 52.0!
                lf_Ypos = Y + 1029.0!
                .DrawString("PRINT NAME:", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 404.0!
                lf_Ypos = Y + 1003.0!
                .DrawString("TELEPHONE:", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 404.0!
                lf_Ypos = Y + 1029.0!
                .DrawString("TITLE:", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 651.0!
                lf_Ypos = Y + 1003.0!
                .DrawString("DATE:", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 10.5!, FontStyle.Regular)
                lf_Xpos = X + 370.0!
                lf_Ypos = Y + 1065.0!
                ' The page label is fixed text, since this method only ever draws page 1.
                .DrawString("Page 1", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 8.5!, FontStyle.Bold)
                lf_Xpos = X + 670.0!
                lf_Ypos = Y + 1060.0!
                .DrawString("uc30p1.frm rev 02/06", lu_Font, mu_String, lf_Xpos, lf_Ypos)
            End If

            If mu_PrArgs.IsDisplayed Or mq_PrintSecondary Then
                ' The header data layer is placed from the print-area offsets, not X and Y. The
                ' account number is drawn as read, left-aligned at offset+75.
                ls_TempStr = mu_PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
                lf_Xpos = mf_PrintAreaXOffset + 75.0!
                lf_Ypos = mf_PrintAreaYOffset + 195.0!
                .DrawString(ls_TempStr, mu_Font, mu_String, lf_Xpos, lf_Ypos)
                ls_TempStr = mu_PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText
                ' The name check removes every space and keeps at most the first four characters.
                ' "Blue Sky Bakery" becomes "BlueSkyBakery" and then "Blue". A name of four or
                ' fewer characters after removing spaces is kept whole.
                ls_TempStr = ls_TempStr.Replace(" ", "")
                If ls_TempStr.Length > 4 Then
                    ls_TempStr = ls_TempStr.Substring(0, 4)
                End If
                lf_Xpos = mf_PrintAreaXOffset + 190.0!
                lf_Ypos = mf_PrintAreaYOffset + 195.0!
                .DrawString(ls_TempStr, mu_Font, mu_String, lf_Xpos, lf_Ypos)
                ' The escaped percent sign is a literal, so the value is not multiplied by 100.
                ' "2.7" gives "2.70%" and "1.234567" gives "1.234567%". At least two decimals are
                ' always shown and up to six. CDec throws if the element text is not a number.
                ls_TempStr = Format(CDec(mu_PrArgs.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText), "#0.00####\%")
                ' Right alignment: the text starts at its measured width before the edge. If the
                ' rate measures 40 units it starts at offset+200 and ends at offset+240, so values
                ' of any length share one right edge.
                lf_Xpos = mf_PrintAreaXOffset + 240.0! - _
                 .MeasureString(ls_TempStr, mu_Font).Width
                lf_Ypos = mf_PrintAreaYOffset + 225.0!
                .DrawString(ls_TempStr, mu_Font, mu_String, lf_Xpos, lf_Ypos)
                ls_TempStr = mu_PrArgs.RpXML.SelectSingleNode("//UIData/UI_Wagebase").InnerText
                lf_Xpos = mf_PrintAreaXOffset + 240.0! - _
                 .MeasureString(ls_TempStr, mu_Font).Width
                lf_Ypos = mf_PrintAreaYOffset + 260.0!
                .DrawString(ls_TempStr, mu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = mf_PrintAreaXOffset + 262.0!
                lf_Ypos = mf_PrintAreaYOffset + 185.0!
                ' The company name is uppercased and drawn at offset+185. The address lines follow
                ' one line-height apart below it.
                ls_TempStr = mu_PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
                .DrawString(ls_TempStr, mu_Font, mu_String, lf_Xpos, lf_Ypos)

                'Use Company Print as Address
                Dim lu_AddressCl As cPrAddress
                ' cPrAddress is built from the Company node, and its Lines array is walked from 0
                ' to its upper bound. Each line is uppercased and passed through CompressLine with
                ' a 280-unit limit and the data font before drawing.
                lu_AddressCl = New cPrAddress(mu_PrArgs.RpXML.SelectSingleNode("//Company"))
                For li_Inc = 0 To lu_AddressCl.Lines.GetUpperBound(0)
                    ls_TempStr = CompressLine _
                     (lu_AddressCl.Lines(li_Inc).ToUpper, 280.0!, mu_Font)
                    lf_Xpos = mf_PrintAreaXOffset + 262.0!
                    lf_Ypos = mf_PrintAreaYOffset + 185.0! + _
                     (mf_LineHeight * (li_Inc + 1))
                    .DrawString(ls_TempStr, mu_Font, mu_String, lf_Xpos, lf_Ypos)
                Next

                ' FEIN, quarter end and due date share a right edge at offset+780 in the right
                ' column. The Y values 194, 225 and 260 match the rows used on the left.
                ls_TempStr = mu_PrArgs.RpXML.SelectSingleNode("//Company/FEIN").InnerText
                lf_Xpos = mf_PrintAreaXOffset + 780.0! - _
                 .MeasureString(ls_TempStr, mu_Font).Width
                lf_Ypos = mf_PrintAreaYOffset + 194.0!
                .DrawString(ls_TempStr, mu_Font, mu_String, lf_Xpos, lf_Ypos)
                ' CDate parses the element text and then formats it with ms_DateFormat. Text that
                ' CDate cannot read as a date throws, and the rest of the page is not drawn.
                ls_TempStr = _
                 Format(CDate(mu_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText), _
                  ms_DateFormat)
                lf_Xpos = mf_PrintAreaXOffset + 780.0! - _
                 .MeasureString(ls_TempStr, mu_Font).Width
                lf_Ypos = mf_PrintAreaYOffset + 225.0!
                .DrawString(ls_TempStr, mu_Font, mu_String, lf_Xpos, lf_Ypos)
                ls_TempStr = _
                 Format(CDate(mu_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText), _
                  ms_DateFormat)
                lf_Xpos = mf_PrintAreaXOffset + 780.0! - _
                 .MeasureString(ls_TempStr, mu_Font).Width
                lf_Ypos = mf_PrintAreaYOffset + 260.0!
                .DrawString(ls_TempStr, mu_Font, mu_String, lf_Xpos, lf_Ypos)
                ' Unlike the header rate above, this copy of UI_Rate is drawn as raw text with no
                ' formatting. It goes into the short blank inside item 5's label, ending at
                ' offset+420.
                ls_TempStr = mu_PrArgs.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText
                lf_Xpos = mf_PrintAreaXOffset + 420.0! - _
                 .MeasureString(ls_TempStr, mu_Font).Width
                lf_Ypos = mf_PrintAreaYOffset + 476.0!
                .DrawString(ls_TempStr, mu_Font, mu_String, lf_Xpos, lf_Ypos)
            End If

            If mu_PrArgs.IsDisplayed Or mq_PrintWageList Then
                ' The three monthly counts are right-aligned to offsets 568, 628 and 686, one per
                ' month cell of the count box, all on row 339.
                ls_TempStr = mu_PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText
                lf_Xpos = mf_PrintAreaXOffset + 568.0! - _
                 .MeasureString(ls_TempStr, mu_Font).Width
                lf_Ypos = mf_PrintAreaYOffset + 339.0!
                .DrawString(ls_TempStr, mu_Font, mu_String, lf_Xpos, lf_Ypos)
                ls_TempStr = mu_PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText
                lf_Xpos = mf_PrintAreaXOffset + 628.0! - _
                 .MeasureString(ls_TempStr, mu_Font).Width
                lf_Ypos = mf_PrintAreaYOffset + 339.0!
                .DrawString(ls_TempStr, mu_Font, mu_String, lf_Xpos, lf_Ypos)
                ls_TempStr = mu_PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText
                lf_Xpos = mf_PrintAreaXOffset + 686.0! - _
                 .MeasureString(ls_TempStr, mu_Font).Width
                lf_Ypos = mf_PrintAreaYOffset + 339.0!
                .DrawString(ls_TempStr, mu_Font, mu_String, lf_Xpos, lf_Ypos)
                ' Item 2's total wages, right-aligned to the outer money column at offset+775.
                ' Items 3, 4 and 10 share the same edge.
                ls_TempStr = mu_PrArgs.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
                lf_Xpos = mf_PrintAreaXOffset + 775.0! - _
                 .MeasureString(ls_TempStr, mu_Font).Width
                lf_Ypos = mf_PrintAreaYOffset + 362.0!
                .DrawString(ls_TempStr, mu_Font, mu_String, lf_Xpos, lf_Ypos)
                ' CBool accepts True/False text in any case, or a number where nonzero means True.
                ' Other text throws. True marks the YES box and False marks the NO box.
                If CBool(mu_PrArgs.RpXML.SelectSingleNode("//Options/MagMedia").InnerText) Then
                    lf_Xpos = mf_PrintAreaXOffset + 565.0!
                    lf_Ypos = mf_PrintAreaYOffset + 388.0!
                    .DrawString("X", mu_Font, mu_String, lf_Xpos, lf_Ypos)
                Else
                    lf_Xpos = mf_PrintAreaXOffset + 645.0!
                    lf_Ypos = mf_PrintAreaYOffset + 388.0!
                    .DrawString("X", mu_Font, mu_String, lf_Xpos, lf_Ypos)
                End If

                ' When SelfInsured is True, items 3 to 10 are left blank, matching the banner
                ' telling self-insured employers to skip to item 11. The signatory lines below are
                ' drawn either way.
                If Not CBool(mu_PrArgs.RpXML.SelectSingleNode("//Options/SelfInsured").InnerText) Then
                    ls_TempStr = mu_PrArgs.RpXML.SelectSingleNode("//UIData/UI_ExcessWages").InnerText
                    lf_Xpos = mf_PrintAreaXOffset + 775.0! - _
                     .MeasureString(ls_TempStr, mu_Font).Width
                    lf_Ypos = mf_PrintAreaYOffset + 427.0!
                    .DrawString(ls_TempStr, mu_Font, mu_String, lf_Xpos, lf_Ypos)
                    ls_TempStr = mu_PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText
                    lf_Xpos = mf_PrintAreaXOffset + 775.0! - _
                     .MeasureString(ls_TempStr, mu_Font).Width
                    lf_Ypos = mf_PrintAreaYOffset + 453.0!
                    .DrawString(ls_TempStr, mu_Font, mu_String, lf_Xpos, lf_Ypos)
                    ' Items 5 to 9 are right-aligned to the inner column at offset+635, so they
                    ' end short of the outer column used by items 3, 4 and 10.
                    ls_TempStr = mu_PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText
                    lf_Xpos = mf_PrintAreaXOffset + 635.0! - _
                     .MeasureString(ls_TempStr, mu_Font).Width
                    lf_Ypos = mf_PrintAreaYOffset + 476.0!
                    .DrawString(ls_TempStr, mu_Font, mu_String, lf_Xpos, lf_Ypos)
                    ls_TempStr = mu_PrArgs.RpXML.SelectSingleNode("//UIData/UI_AATaxDue").InnerText
                    lf_Xpos = mf_PrintAreaXOffset + 635.0! - _
                     .MeasureString(ls_TempStr, mu_Font).Width
                    lf_Ypos = mf_PrintAreaYOffset + 498.0!
                    .DrawString(ls_TempStr, mu_Font, mu_String, lf_Xpos, lf_Ypos)
                    ls_TempStr = mu_PrArgs.RpXML.SelectSingleNode("//UIData/UI_Interest").InnerText
                    lf_Xpos = mf_PrintAreaXOffset + 635.0! - _
                     .MeasureString(ls_TempStr, mu_Font).Width
                    lf_Ypos = mf_PrintAreaYOffset + 519.0!
                    .DrawString(ls_TempStr, mu_Font, mu_String, lf_Xpos, lf_Ypos)
                    ls_TempStr = mu_PrArgs.RpXML.SelectSingleNode("//UIData/UI_Penalty").InnerText
                    lf_Xpos = mf_PrintAreaXOffset + 635.0! - _
                     .MeasureString(ls_TempStr, mu_Font).Width
                    lf_Ypos = mf_PrintAreaYOffset + 540.0!
                    .DrawString(ls_TempStr, mu_Font, mu_String, lf_Xpos, lf_Ypos)
                    ls_TempStr = mu_PrArgs.RpXML.SelectSingleNode("//UIData/UI_Credit").InnerText
                    lf_Xpos = mf_PrintAreaXOffset + 635.0! - _
                     .MeasureString(ls_TempStr, mu_Font).Width
                    lf_Ypos = mf_PrintAreaYOffset + 561.0!
                    .DrawString(ls_TempStr, mu_Font, mu_String, lf_Xpos, lf_Ypos)
                    ' The remittance total returns to the outer column at offset+775 on row 582,
                    ' beside item 10's dollar sign.
                    ls_TempStr = mu_PrArgs.RpXML.SelectSingleNode("//UIData/UI_Remittance").InnerText
                    lf_Xpos = mf_PrintAreaXOffset + 775.0! - _
                     .MeasureString(ls_TempStr, mu_Font).Width
                    lf_Ypos = mf_PrintAreaYOffset + 582.0!
                    .DrawString(ls_TempStr, mu_Font, mu_String, lf_Xpos, lf_Ypos)
                End If

                ' The signatory telephone, name and title are drawn for every employer within this
                ' layer. They are left-aligned in the cells labelled TELEPHONE, PRINT NAME and
                ' TITLE.
                ls_TempStr = mu_PrArgs.RpXML.SelectSingleNode("//Signatory/Telephone").InnerText
                lf_Xpos = mf_PrintAreaXOffset + 480.0!
                lf_Ypos = mf_PrintAreaYOffset + 1008.0!
                .DrawString(ls_TempStr, mu_Font, mu_String, lf_Xpos, lf_Ypos)
                ls_TempStr = mu_PrArgs.RpXML.SelectSingleNode("//Signatory/Name").InnerText
                lf_Xpos = mf_PrintAreaXOffset + 130.0!
                lf_Ypos = mf_PrintAreaYOffset + 1037.0!
                .DrawString(ls_TempStr, mu_Font, mu_String, lf_Xpos, lf_Ypos)
                ls_TempStr = mu_PrArgs.RpXML.SelectSingleNode("//Signatory/Title").InnerText
                lf_Xpos = mf_PrintAreaXOffset + 450.0!
                lf_Ypos = mf_PrintAreaYOffset + 1037.0!
                .DrawString(ls_TempStr, mu_Font, mu_String, lf_Xpos, lf_Ypos)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Draws one wage-list page for the Page node passed in, using the same three layers and shift
    ''' as Print_Primary. The artwork is a shorter heading, a 26-row employee grid and a page-total
    ''' box. The data is the shared employer header, one row per Employee child of the page node,
    ''' and the page node's own UIWages total.
    ''' </summary>
    Public Sub Print_Wagelist(ByVal ax_PageNode As XmlNode)
        Dim lu_LineNode As XmlNode
        Dim lu_Font As Font
        Dim li_Shade As Integer
        Dim lu_Color As Color
        Dim lu_Brush As Brush
        Dim lu_Pen As Pen
        Dim lu_DashPen As Pen
        Dim li_Employee As Integer
        Dim ls_String As String
        Dim lf_Ypos, lf_Xpos As Single
        Dim li_Inc As Integer
        Dim lf_Height As Single
        Dim ls_TempStr As String
        Dim lu_StateLogo As Bitmap

        'Adjust print position for offset
        X = X - 25.0!
        Y = Y - 27.0!
        ' The same shift of 25 and 27 as on page 1, applied to the shared fields in place, so the
        ' employee rows line up with the grid drawn from X and Y.
        mf_PrintAreaXOffset = mf_PrintAreaXOffset - 25.0!
        mf_PrintAreaYOffset = mf_PrintAreaYOffset - 27.0!

        'Color adjustment for light setting
        li_Shade = 237 + (100 - mu_PrArgs.Shading)
        ' The same shading rule as page 1: 237 plus the shortfall of Shading below 100, capped at
        ' white.
        If li_Shade > 255 Then
            li_Shade = 255
        End If

        lu_Color = Color.FromArgb(255, li_Shade, li_Shade, li_Shade)
        lu_Pen = New Pen(Color.Black)
        lu_DashPen = New Pen(Color.Black)
        lu_DashPen.DashStyle = Drawing2D.DashStyle.Dot
        lu_Brush = New SolidBrush(lu_Color)

        With mu_PrArgs.Graphics

            ' The same no-data path as page 1. Only the Header output and an area break are drawn
            ' before returning, so the page node is never read.
            If Not mq_HasData Then
                lf_Ypos = Header("", "", "None")
                lf_Xpos = mf_PrintAreaXOffset
                Call MyBase.PrintAreaBreak(lf_Xpos, lf_Ypos)
                Exit Sub
            End If
            lf_Height = .MeasureString("X", mu_Font).Height * 0.8!

            'State logo
            If mu_PrArgs.IsDisplayed Or mq_PrintPrimary Then
                ' The heading matches page 1 except in height. The frame here is only 156 tall
                ' (Y+123 to Y+279), and the verticals stop at the same depth, so the frame's
                ' bottom edge closes the heading without a separate rule at 280.
                lu_StateLogo = New Bitmap(My.Resources.DC_Logo)
                lu_StateLogo.MakeTransparent(Color.White)
                lf_Xpos = X + 393.0!
                lf_Ypos = Y + 48.0!
                .DrawImage(lu_StateLogo, lf_Xpos, lf_Ypos, 65.0!, 55.0!)
                lu_StateLogo.Dispose()
                lu_Font = New Font("Arial", 12.2!, FontStyle.Bold)
                lf_Xpos = X + 50.0!
                lf_Ypos = Y + 79.0!
                .DrawString("Government of the District of Columbia", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 487.0!
                lf_Ypos = Y + 79.0!
                .DrawString("Department of Employment Services", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 50.0!
                lf_Ypos = Y + 104.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos + 745.0!, lf_Ypos)
                lf_Xpos = X + 50.0!
                lf_Ypos = Y + 123.0!
                .DrawRectangle(lu_Pen, lf_Xpos, lf_Ypos, 745.0!, 156.0!)
                lu_Font = New Font("Arial", 7.0!, FontStyle.Regular)
                lf_Xpos = X + 50.0!
                lf_Ypos = Y + 109.0!
                .DrawString("Office of Unemployment Compensation", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 233.0!
                lf_Ypos = Y + 109.0!
                .DrawString("P.O. Box 96664", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 319.0!
                lf_Ypos = Y + 109.0!
                .DrawString("Washington, DC", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 405.0!
                lf_Ypos = Y + 109.0!
                .DrawString("20090-6664", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 480.0!
                lf_Ypos = Y + 109.0!
                .DrawString("Telephone:", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 536.0!
                lf_Ypos = Y + 109.0!
                .DrawString("Local: (202) 698-7550", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 668.0!
                lf_Ypos = Y + 109.0!
                .DrawString("Toll Free: (877) 319-7346", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 255.0!
                lf_Ypos = Y + 123.0!
                .FillRectangle(lu_Brush, lf_Xpos, lf_Ypos, 315.0!, 55.0!)
                lf_Xpos = X + 255.0!
                lf_Ypos = Y + 123.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos, lf_Ypos + 156.0!)
                lf_Xpos = X + 570.0!
                lf_Ypos = Y + 123.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos, lf_Ypos + 156.0!)
                lf_Xpos = X + 50.0!
                lf_Ypos = Y + 178.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos + 745.0!, lf_Ypos)
                lf_Xpos = X + 50.0!
                lf_Ypos = Y + 215.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos + 205.0!, lf_Ypos)
                lf_Xpos = X + 176.0!
                lf_Ypos = Y + 178.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos, lf_Ypos + 37.0!)
                lf_Xpos = X + 50.0!
                lf_Ypos = Y + 246.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos + 205.0!, lf_Ypos)
                lf_Xpos = X + 570.0!
                lf_Ypos = Y + 213.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos + 225.0!, lf_Ypos)
                lf_Xpos = X + 570.0!
                lf_Ypos = Y + 246.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos + 225.0!, lf_Ypos)
                lu_Font = New Font("Arial", 7.5!, FontStyle.Regular)
                lf_Xpos = X + 55.0!
                lf_Ypos = Y + 124.0!
                .DrawString("FORM ID:", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 8.0!, FontStyle.Bold)
                lf_Xpos = X + 104.0!
                lf_Ypos = Y + 147.0!
                .DrawString("DOES-UC30", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 10.7!, FontStyle.Regular)
                lf_Xpos = X + 257.0!
                lf_Ypos = Y + 128.0!
                .DrawString("EMPLOYER'S QUARTERLY CONTRIBUTION", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 336.0!
                lf_Ypos = Y + 147.0!
                .DrawString("AND WAGE REPORT", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 8.0!, FontStyle.Bold)
                lf_Xpos = X + 630.0!
                lf_Ypos = Y + 128.0!
                .DrawString("POSTMARK DATE", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 7.4!, FontStyle.Regular)
                lf_Xpos = X + 615.0!
                lf_Ypos = Y + 163.0!
                .DrawString("(DO NOT USE THIS SPACE)", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 7.5!, FontStyle.Regular)
                lf_Xpos = X + 55.0!
                lf_Ypos = Y + 180.0!
                .DrawString("EMPLOYER NUMBER:", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 182.0!
                lf_Ypos = Y + 180.0!
                .DrawString("NAME CHK:", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 55.0!
                lf_Ypos = Y + 218.0!
                .DrawString("TAX RATE:", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 55.0!
                lf_Ypos = Y + 249.0!
                .DrawString("TAXABLE WAGEBASE:", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 572.0!
                lf_Ypos = Y + 180.0!
                .DrawString("FEDERAL IDENTIFICATION NUMBER:", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 572.0!
                lf_Ypos = Y + 214.0!
                .DrawString("QUARTER ENDING:", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 572.0!
                lf_Ypos = Y + 248.0!
                .DrawString("THIS REPORT DUE:", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 10.0!, FontStyle.Bold)
                lf_Xpos = X + 47.0!
                lf_Ypos = Y + 284.0!
                ' Item 14's title sits between the heading frame and the grid frame that starts at
                ' Y+303.
                .DrawString("14. EMPLOYEE WAGE INFORMATION FOR THIS QUARTER", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 50.0!
                lf_Ypos = Y + 303.0!
                ' The grid frame spans Y+303 to Y+939 and X+50 to X+798, three units wider than
                ' the heading frame. The rule at Y+334 closes the two-line column titles.
                .DrawRectangle(lu_Pen, lf_Xpos, lf_Ypos, 748.0!, 636.0!)
                lf_Xpos = X + 50.0!
                lf_Ypos = Y + 334.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos + 748.0!, lf_Ypos)
                ' Eighteen rules from Y+352 at a 21.78-unit pitch, ending at 352 + 17 x 21.78 =
                ' 722.26. The integer-by-double product is converted to Single before adding.
                For li_Inc = 0 To 17
                    lf_Xpos = X + 50.0!
                    lf_Ypos = Y + 352.0! + CSng(li_Inc * 21.78)
                    .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos + 748.0!, lf_Ypos)
                Next
                ' Eight more rules from Y+749.5 at 23.5 units, ending at 914. The grid then holds
                ' 17 narrow rows, one 27.24-unit gap, 7 rows of 23.5 and a last band to the frame
                ' bottom at 939. That is 26 rows in total, filled by employee indexes 0 to 25.
                For li_Inc = 0 To 7
                    lf_Xpos = X + 50.0!
                    lf_Ypos = Y + 749.5! + CSng(li_Inc * 23.5)
                    .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos + 748.0!, lf_Ypos)
                Next
                lf_Xpos = X + 180.0!
                lf_Ypos = Y + 303.0!
                ' The SSN column divider at X+180 stops at the grid's foot. The verticals at X+640
                ' and X+750 run on to Y+976 to close the page-total box beneath the grid.
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos, lf_Ypos + 635.0!)
                lf_Xpos = X + 640.0!
                lf_Ypos = Y + 303.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos, lf_Ypos + 673.0!)
                lf_Xpos = X + 750.0!
                lf_Ypos = Y + 334.0!
                ' The divider at X+750 starts below the column titles at Y+334. That way TOTAL
                ' GROSS WAGES spans both money columns, while the DOLLARS and CENTS subheads are
                ' split by it.
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos, lf_Ypos + 642.0!)
                lu_Font = New Font("Arial", 8.0!, FontStyle.Bold)
                lf_Xpos = X + 73.0!
                lf_Ypos = Y + 311.0!
                .DrawString("EMPLOYEE", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 269.0!
                lf_Ypos = Y + 311.0!
                .DrawString("EMPLOYEE NAME (PLEASE TYPE OR PRINT)", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 650.0!
                lf_Ypos = Y + 306.0!
                .DrawString("TOTAL GROSS WAGES", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 662.0!
                lf_Ypos = Y + 319.0!
                .DrawString("PAID THIS QUARTER", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 8.0!, FontStyle.Regular)
                lf_Xpos = X + 70.0!
                lf_Ypos = Y + 337.0!
                .DrawString("SOC. SEC. NO.", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 220.0!
                lf_Ypos = Y + 337.0!
                .DrawString("LAST", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 418.0!
                lf_Ypos = Y + 337.0!
                .DrawString("FIRST", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 590.0!
                lf_Ypos = Y + 337.0!
                .DrawString("MI", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 665.0!
                lf_Ypos = Y + 337.0!
                .DrawString("DOLLARS", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 754.0!
                lf_Ypos = Y + 337.0!
                .DrawString("CENTS", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                ' The total box runs from X+352 to X+798 and Y+939 to Y+977. It is closed by these
                ' verticals, the bottom rule and the money-column lines that run past the grid.
                lf_Xpos = X + 352.0!
                lf_Ypos = Y + 939.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos, lf_Ypos + 38.0!)
                lf_Xpos = X + 798.0!
                lf_Ypos = Y + 939.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos, lf_Ypos + 38.0!)
                lf_Xpos = X + 352.0!
                lf_Ypos = Y + 977.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos + 446.0!, lf_Ypos)
                lu_Font = New Font("Arial", 10.0!, FontStyle.Regular)
                lf_Xpos = X + 387.0!
                lf_Ypos = Y + 951.0!
                .DrawString("TOTAL WAGES THIS PAGE", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 8.5!, FontStyle.Regular)
                lf_Xpos = X + 50.0!
                lf_Ypos = Y + 999.0!
                .DrawString("NOTE:", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 8.5!, FontStyle.Bold)
                lf_Xpos = X + 91.0!
                lf_Ypos = Y + 999.0!
                ' The note is set as separate strings with alternating bold and regular fonts at
                ' hand-set X values, so a font change to one piece means repositioning the others
                ' on that line.
                .DrawString("All employers with more than 25 employees are encouraged to file wage reports electronically. However,", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 8.5!, FontStyle.Regular)
                lf_Xpos = X + 688.0!
                lf_Ypos = Y + 999.0!
                .DrawString("employers with", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 8.5!, FontStyle.Bold)
                lf_Xpos = X + 91.0!
                lf_Ypos = Y + 1015.0!
                .DrawString("250", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 8.5!, FontStyle.Regular)
                lf_Xpos = X + 116.0!
                lf_Ypos = Y + 1015.0!
                .DrawString("or more employees", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 8.5!, FontStyle.Bold)
                lf_Xpos = X + 222.0!
                lf_Ypos = Y + 1015.0!
                .DrawString("MUST FILE", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 8.5!, FontStyle.Regular)
                lf_Xpos = X + 292.0!
                lf_Ypos = Y + 1015.0!
                .DrawString("wage reports electronically. For further information about electronic filing, please refer to", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 91.0!
                lf_Ypos = Y + 1031.0!
                .DrawString("PART 2 on Page 4.", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = X + 50.0!
                lf_Ypos = Y + 1045.0!
                .DrawLine(lu_Pen, lf_Xpos, lf_Ypos, lf_Xpos + 748.0!, lf_Ypos)
                lu_Font = New Font("Arial", 10.5!, FontStyle.Regular)
                lf_Xpos = X + 390.0!
                lf_Ypos = Y + 1047.0!
                ' The footer text is fixed, so every page drawn by this method carries the same
                ' page label whatever the Page number was.
                .DrawString("Page 2", lu_Font, mu_String, lf_Xpos, lf_Ypos)
                lu_Font = New Font("Arial", 8.5!, FontStyle.Bold)
                lf_Xpos = X + 670.0!
                lf_Ypos = Y + 1047.0!
                .DrawString("uc30p1.frm rev 02/06", lu_Font, mu_String, lf_Xpos, lf_Ypos)
            End If

            If mu_PrArgs.IsDisplayed Or mq_PrintSecondary Then
                ' The header values match page 1's block: account number, name check, formatted
                ' rate, wage base, name and address, FEIN and both dates. The only difference is
                ' that the raw rate for item 5 is not drawn, since this page has no item 5.
                ls_TempStr = mu_PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
                lf_Xpos = mf_PrintAreaXOffset + 75.0!
                lf_Ypos = mf_PrintAreaYOffset + 195.0!
                .DrawString(ls_TempStr, mu_Font, mu_String, lf_Xpos, lf_Ypos)
                ls_TempStr = mu_PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText
                ls_TempStr = ls_TempStr.Replace(" ", "")
                If ls_TempStr.Length > 4 Then
                    ls_TempStr = ls_TempStr.Substring(0, 4)
                End If
                lf_Xpos = mf_PrintAreaXOffset + 190.0!
                lf_Ypos = mf_PrintAreaYOffset + 195.0!
                .DrawString(ls_TempStr, mu_Font, mu_String, lf_Xpos, lf_Ypos)
                ls_TempStr = Format(CDec(mu_PrArgs.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText), "#0.00####\%")
                lf_Xpos = mf_PrintAreaXOffset + 240.0! - _
                 .MeasureString(ls_TempStr, mu_Font).Width
                lf_Ypos = mf_PrintAreaYOffset + 225.0!
                .DrawString(ls_TempStr, mu_Font, mu_String, lf_Xpos, lf_Ypos)
                ls_TempStr = mu_PrArgs.RpXML.SelectSingleNode("//UIData/UI_Wagebase").InnerText
                lf_Xpos = mf_PrintAreaXOffset + 240.0! - _
                 .MeasureString(ls_TempStr, mu_Font).Width
                lf_Ypos = mf_PrintAreaYOffset + 260.0!
                .DrawString(ls_TempStr, mu_Font, mu_String, lf_Xpos, lf_Ypos)
                lf_Xpos = mf_PrintAreaXOffset + 262.0!
                lf_Ypos = mf_PrintAreaYOffset + 185.0!
                ls_TempStr = mu_PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
                .DrawString(ls_TempStr, mu_Font, mu_String, lf_Xpos, lf_Ypos)

                'Use Company Print as Address
                Dim lu_AddressCl As cPrAddress
                lu_AddressCl = New cPrAddress(mu_PrArgs.RpXML.SelectSingleNode("//Company"))
                For li_Inc = 0 To lu_AddressCl.Lines.GetUpperBound(0)
                    ls_TempStr = CompressLine _
                     (lu_AddressCl.Lines(li_Inc).ToUpper, 280.0!, mu_Font)
                    lf_Xpos = mf_PrintAreaXOffset + 262.0!
                    lf_Ypos = mf_PrintAreaYOffset + 185.0! + _
                     (mf_LineHeight * (li_Inc + 1))
                    .DrawString(ls_TempStr, mu_Font, mu_String, lf_Xpos, lf_Ypos)
                Next

                ls_TempStr = mu_PrArgs.RpXML.SelectSingleNode("//Company/FEIN").InnerText
                lf_Xpos = mf_PrintAreaXOffset + 780.0! - _
                 .MeasureString(ls_TempStr, mu_Font).Width
                lf_Ypos = mf_PrintAreaYOffset + 194.0!
                .DrawString(ls_TempStr, mu_Font, mu_String, lf_Xpos, lf_Ypos)
                ls_TempStr = _
                 Format(CDate(mu_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText), _
                  ms_DateFormat)
                lf_Xpos = mf_PrintAreaXOffset + 780.0! - _
                 .MeasureString(ls_TempStr, mu_Font).Width
                lf_Ypos = mf_PrintAreaYOffset + 225.0!
                .DrawString(ls_TempStr, mu_Font, mu_String, lf_Xpos, lf_Ypos)
                ls_TempStr = _
                 Format(CDate(mu_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText), _
                  ms_DateFormat)
                lf_Xpos = mf_PrintAreaXOffset + 780.0! - _
                 .MeasureString(ls_TempStr, mu_Font).Width
                lf_Ypos = mf_PrintAreaYOffset + 260.0!
                .DrawString(ls_TempStr, mu_Font, mu_String, lf_Xpos, lf_Ypos)
            End If

            If mu_PrArgs.IsDisplayed Or mq_PrintWageList Then
                ' li_Employee counts the Employee children of this page node in document order. It
                ' picks the row for each, so the row depends only on position within the page. A
                ' page with no Employee children still prints the page total below.
                li_Employee = 0
                For Each lu_LineNode In ax_PageNode.SelectNodes("Employee")
                    ' Indexes 0 to 17 use the narrow pitch and indexes 18 and up use the wider
                    ' one. For example, index 3 lands at 357 + 65.34 = 422.34, and index 20 lands
                    ' at 755 + 2 x 23.5 = 802. Each is five to six units below its ruled line.
                    If li_Employee <= 17 Then
                        lf_Ypos = mf_PrintAreaYOffset + 357.0! + CSng(li_Employee * 21.78)
                    Else
                        lf_Ypos = mf_PrintAreaYOffset + 755.0! + CSng((li_Employee - 18) * 23.5)
                    End If
                    ' The SSN, last name and first name are drawn as read and left-aligned at
                    ' offsets 70, 195 and 400.
                    ls_TempStr = lu_LineNode.SelectSingleNode("SSAN").InnerText
                    lf_Xpos = mf_PrintAreaXOffset + 70.0!
                    .DrawString(ls_TempStr, mu_Font, mu_String, lf_Xpos, lf_Ypos)
                    ls_TempStr = lu_LineNode.SelectSingleNode("LastName").InnerText
                    lf_Xpos = mf_PrintAreaXOffset + 195.0!
                    .DrawString(ls_TempStr, mu_Font, mu_String, lf_Xpos, lf_Ypos)
                    ls_TempStr = lu_LineNode.SelectSingleNode("FirstName").InnerText
                    lf_Xpos = mf_PrintAreaXOffset + 400.0!
                    .DrawString(ls_TempStr, mu_Font, mu_String, lf_Xpos, lf_Ypos)
                    ' Only the first character of MiddleName is drawn. An empty name draws an
                    ' empty string, but MiddleName must still be present or InnerText fails on
                    ' Nothing.
                    If lu_LineNode.SelectSingleNode("MiddleName").InnerText.Length > 0 Then
                        ls_TempStr = lu_LineNode.SelectSingleNode("MiddleName").InnerText.Substring(0, 1)
                    Else
                        ls_TempStr = ""
                    End If
                    lf_Xpos = mf_PrintAreaXOffset + 595.0!
                    .DrawString(ls_TempStr, mu_Font, mu_String, lf_Xpos, lf_Ypos)
                    ls_TempStr = lu_LineNode.SelectSingleNode("UIWages").InnerText
                    ' The wage text is split at the first dot. "1234.50" gives index 4, dollars
                    ' "1234" and cents "50". The text must contain a dot followed by at least two
                    ' characters. With no dot, IndexOf returns -1 and Substring throws, and "12.5"
                    ' also throws when taking two characters.
                    li_Inc = ls_TempStr.IndexOf(".")
                    ls_String = ls_TempStr.Substring(0, li_Inc)
                    lf_Xpos = mf_PrintAreaXOffset + 740.0! - _
                     .MeasureString(ls_String, mu_Font).Width
                    ' The dollars are right-aligned to offset+740 so differing widths share one
                    ' edge.
                    .DrawString(ls_String, mu_Font, mu_String, lf_Xpos, lf_Ypos)
                    ls_String = ls_TempStr.Substring(li_Inc + 1, 2)
                    lf_Xpos = mf_PrintAreaXOffset + 765.0!
                    ' The cents are left-aligned at offset+765, on the other side of the X+750
                    ' divider from the dollars.
                    .DrawString(ls_String, mu_Font, mu_String, lf_Xpos, lf_Ypos)
                    ' The counter is advanced after drawing, so the first employee uses index 0,
                    ' the top row.
                    li_Employee = li_Employee + 1
                Next

                ' The page total is read from the page node's own UIWages child, not summed from
                ' the rows, and drawn at Y 953 inside the total box. It goes through the same dot
                ' split, so it carries the same two-decimal requirement as each employee's wages.
                lf_Ypos = mf_PrintAreaYOffset + 953.0!
                ls_TempStr = ax_PageNode.SelectSingleNode("UIWages").InnerText
                li_Inc = ls_TempStr.IndexOf(".")
                ls_String = ls_TempStr.Substring(0, li_Inc)
                lf_Xpos = mf_PrintAreaXOffset + 740.0! - _
                 .MeasureString(ls_String, mu_Font).Width
                .DrawString(ls_String, mu_Font, mu_String, lf_Xpos, lf_Ypos)
                ls_String = ls_TempStr.Substring(li_Inc + 1, 2)
                lf_Xpos = mf_PrintAreaXOffset + 765.0!
                .DrawString(ls_String, mu_Font, mu_String, lf_Xpos, lf_Ypos)
            End If
        End With
    End Sub
End Class
