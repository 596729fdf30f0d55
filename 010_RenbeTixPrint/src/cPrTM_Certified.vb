' Draws one page of a certified payroll report onto the GDI+ Graphics object held in PrArgs,
' reading every value from the RpXML document. The constructor turns the requested output type
' into two flags. Print then finds the page node whose Number attribute matches PrArgs.Page and
' hands it to the data, certification or error routine according to its Type attribute. The data
' and certification routines each draw two layers: fixed form artwork placed from
' PageMarginX/PageMarginY, and report values placed from PageMarginX_Printer/PageMarginY_Printer,
' each layer switched on by IsDisplayed or by one of the flags. The error routine instead lays out
' a plain problem list using the base class title, paging check, list fonts and line steps. All
' routines share the base class pen, brush, margins and graphics surface, and the two form
' routines change the base margins in place before drawing.
Option Explicit On
Imports VB = Microsoft.VisualBasic

''' <summary>
''' Page renderer for the payroll report; the base class supplies PrArgs, the margins, pens,
''' brushes, list fonts and the title and paging helpers used below.
''' </summary>
Public Class cPrTM_Certified
  Inherits cPrBase

  ''' <summary>
  ''' When True, the form artwork (headings, rules, boxes, printed wording) is drawn even if
  ''' PrArgs.IsDisplayed is False.
  ''' </summary>
  Private mlbln_Display As Boolean
  ''' <summary>
  ''' When True, the report values taken from the XML are drawn even if PrArgs.IsDisplayed is False.
  ''' </summary>
  Private mlbln_Print As Boolean

  ''' <summary>
  ''' Stores the arguments, runs the base initialization, then sets the two layer flags from the
  ''' output type.
  ''' </summary>
  Public Sub New(ByVal au_PrArgs As PrArgsType)
    Me.PrArgs = au_PrArgs
    MyBase.Initialize()
    ' export_Pdf turns on both layers, and view_Screen turns on only the value layer. Any other
    ' output type leaves both flags at their default False, so PrArgs.IsDisplayed alone decides
    ' whether either layer is drawn.
    Select Case Me.PrArgs.OutputType
      Case OutputTypeEnum.export_Pdf
        Me.mlbln_Display = True
        Me.mlbln_Print = True
      Case OutputTypeEnum.view_Screen
        Me.mlbln_Display = False
        Me.mlbln_Print = True
    End Select
  End Sub

#Region "Print Routine"

  ''' <summary>
  ''' Entry point for one page: picks the page node for PrArgs.Page and sends it to the routine for
  ''' its Type.
  ''' </summary>
  Public Sub Print()
    ' The page number is concatenated straight into the XPath, so for page 3 the query is
    ' //Page[@Number=3], matching the first such node anywhere in the document. If no node
    ' matches, SelectSingleNode returns Nothing and the next line fails with a
    ' NullReferenceException.
    Dim llxn_Page As Xml.XmlNode = Me.PrArgs.RpXML.SelectSingleNode("//Page[@Number=" & Me.PrArgs.Page & "]")
    ' The Type attribute must exist on the page node; Attributes("Type") returns Nothing when it
    ' is absent, and reading .Value then throws.
    Dim lsng_Type As String = llxn_Page.Attributes("Type").Value
    ' Only "Data", "Certification" and "Error" are handled; any other Type value draws nothing on
    ' this page.
    Select Case lsng_Type
      Case "Data" : Me.PrintPage_Data(llxn_Page)
      Case "Certification" : Me.PrintPage_Certification(llxn_Page)
      Case "Error" : Me.PrintPage_Error(llxn_Page)
    End Select
  End Sub

#End Region

#Region "Print Section"

  ''' <summary>
  ''' Draws the weekly payroll grid. When enabled, the artwork layer draws the headings, rules,
  ''' column captions and footer text. When enabled, the value layer fills in the contractor,
  ''' project, day and date headings, then one 57-unit band per Item child of axn_Page.
  ''' </summary>
  Private Sub PrintPage_Data(ByVal axn_Page As Xml.XmlNode)

    Dim lint_Loop As Integer
    ' Vertical pitch for the artwork; positions are written as multiples of it, e.g. 4 steps ≈
    ' 66.67, 8 ≈ 133.33, 13 ≈ 216.67, 16 ≈ 266.67, 43 ≈ 716.67 and 46 ≈ 766.67 units below
    ' PageMarginY.
    Dim lsng_YStep As Single = 16.66667

    ' The offsets are added to the base margins, not assigned, so they stack on whatever the base
    ' holds at call time: artwork moves 5 right and 25 down, values move 10 down.
    MyBase.PageMarginX += 5
    MyBase.PageMarginY += 25
    MyBase.PageMarginX_Printer += 0
    MyBase.PageMarginY_Printer += 10

    Dim llfn_Font As Font
    Dim lsng_X, lsng_Y As Single
    Dim lstr_Text As String

    ' Everything below draws on the shared Graphics. The artwork block runs when IsDisplayed or
    ' mlbln_Display is True, and the value block runs when IsDisplayed or mlbln_Print is True, so
    ' each layer can be switched independently.
    With MyBase.PrArgs.Graphics

      '----- Display or Print Header-----
      If MyBase.PrArgs.IsDisplayed Or Me.mlbln_Display Then

        ' Heading text at fixed offsets from the artwork margin; a new Font object is made for
        ' each style change.
        llfn_Font = New Font("Arial", 11, FontStyle.Bold)
        lsng_X = MyBase.PageMarginX : lsng_Y = MyBase.PageMarginY + 6
        .DrawString("U. S. Department of Labor", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)

        llfn_Font = New Font("Arial", 8, FontStyle.Regular)
        lsng_X = MyBase.PageMarginX : lsng_Y = MyBase.PageMarginY + 25
        .DrawString("Employment Standards Administration", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX : lsng_Y = MyBase.PageMarginY + 40
        .DrawString("Wage and Hour Division", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)

        llfn_Font = New Font("Arial", 11, FontStyle.Bold)
        ' The title is placed 495 units in from the margin, on the same baseline as the first
        ' heading line.
        lsng_X = MyBase.PageMarginX + 495 : lsng_Y = MyBase.PageMarginY + 6
        .DrawString("PAYROLL", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)

        llfn_Font = New Font("Arial", 8, FontStyle.Bold)
        lsng_X = MyBase.PageMarginX + 330 : lsng_Y = MyBase.PageMarginY + 30
        .DrawString("(For Contractor's Optional Use; See Instructions, Form WH-347 Inst.)",
                    llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        llfn_Font = New Font("Arial", 7, FontStyle.Italic) : lsng_X = MyBase.PageMarginX + 275 : lsng_Y = MyBase.PageMarginY + 52
        .DrawString("Persons are not required to respond to the collection of information unless it displays a currently valid OMB control number.",
                    llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)

        ' The Bitmap is built from the resource image, and MakeTransparent turns its white pixels
        ' transparent before it is drawn scaled to 35 by 35 units at the top right. The bitmap is
        ' disposed as soon as it is drawn.
        Dim lbmp_Logo As New Bitmap(My.Resources.DOL_Logo)
        lbmp_Logo.MakeTransparent(Color.White)
        lsng_X = MyBase.PageMarginX + 990 : lsng_Y = MyBase.PageMarginY + 5
        .DrawImage(lbmp_Logo, lsng_X, lsng_Y, 35, 35)
        lbmp_Logo.Dispose()

        '' Main Table ////////////////////////////////////////////////

        lsng_X = MyBase.PageMarginX : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 4)
        ' Full-width rule at 4 steps (≈ 66.67); every horizontal rule of the grid runs from the
        ' margin to margin + 1045.
        .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, MyBase.PageMarginX + 1045, lsng_Y)
        llfn_Font = New Font("Arial", 6, FontStyle.Regular)
        lsng_X = MyBase.PageMarginX : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 4) + 3
        .DrawString("NAME OF CONTRACTOR", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 105 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 4) + 3
        ' First 12-by-12 check box. The value layer writes an "X" near it (printer offset 110, 84)
        ' when Project/Type is "1".
        .DrawRectangle(MyBase.PrintPen, lsng_X, lsng_Y, 12, 12)
        lsng_X = MyBase.PageMarginX + 142 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 4) + 3
        .DrawString("OR SUBCONTRACTOR", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 240 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 4) + 3
        ' Second check box; the value layer writes an "X" at printer offset 245, 84 when
        ' Project/Type is "2".
        .DrawRectangle(MyBase.PrintPen, lsng_X, lsng_Y, 12, 12)
        lsng_X = MyBase.PageMarginX + 520 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 4) + 3
        .DrawString("ADDRESS", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        llfn_Font = New Font("Arial", 8, FontStyle.Regular)
        lsng_X = MyBase.PageMarginX + 935 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 4) + 4
        .DrawString("OMB No.: 1215-0149", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)

        ' Second rule at 6 steps + 2 (≈ 102.0) with the captions for payroll number, week ending,
        ' project and contract number just under it.
        lsng_X = MyBase.PageMarginX : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 6) + 2
        .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, MyBase.PageMarginX + 1045, lsng_Y)
        llfn_Font = New Font("Arial", 6, FontStyle.Regular)
        lsng_X = MyBase.PageMarginX : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 6) + 5
        .DrawString("PAYROLL NO.", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 270 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 6) + 5
        .DrawString("FOR WEEK ENDING", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 520 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 6) + 5
        .DrawString("PROJECT AND LOCATION", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 830 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 6) + 5
        .DrawString("PROJECT OR CONTRACT NO.", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)

        ' Rule at 8 steps + 10 (≈ 143.33); this is the top edge of the column grid, and every
        ' vertical divider below starts here.
        lsng_X = MyBase.PageMarginX : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 8) + 10
        .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, MyBase.PageMarginX + 1045, lsng_Y)

        ' The 5.5-point font is used only for the "O" and "S" row markers drawn in the loop below.
        llfn_Font = New Font("Arial", 5.5, FontStyle.Regular)
        ' Rule at 13 steps + 2 (≈ 218.67) closing the column-heading area; employee bands start
        ' below it.
        lsng_X = MyBase.PageMarginX : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 13) + 2
        .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, MyBase.PageMarginX + 1045, lsng_Y)

        ' Draws eight band lines at 16 steps + 12 + 57k, for k = 0 to 7, i.e. ≈ 278.67, 335.67 …
        ' 677.67. With the 218.67 rule above, this gives one 60-unit band followed by seven
        ' 57-unit bands. Each band also gets a half line between x 352 and 614 at ≈ 249.33 + 57k,
        ' splitting the hours, total and rate columns into an O row (marker at ≈ 232.33 + 57k) and
        ' an S row (marker at ≈ 260.33 + 57k).
        For lint_Loop = 0 To 7
          lsng_X = MyBase.PageMarginX : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 16) + 12 + (lint_Loop * 57)
          .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, MyBase.PageMarginX + 1045, lsng_Y)

          lsng_X = MyBase.PageMarginX + 352 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 14) + 16 + (lint_Loop * 57)
          .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, MyBase.PageMarginX + 614, lsng_Y)

          lsng_X = MyBase.PageMarginX + 355 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 14) - 1 + (lint_Loop * 57)
          .DrawString("O", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
          lsng_X = MyBase.PageMarginX + 355 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 14) + 27 + (lint_Loop * 57)
          .DrawString("S", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)

        Next

        ' Diagonal through the gross column (614 to 676) in the first band, running from its
        ' lower-left corner (≈ 278.67) up to its upper-right corner (≈ 218.67).
        lsng_X = MyBase.PageMarginX + 614 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 16) + 12
        .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, MyBase.PageMarginX + 676, MyBase.PageMarginY + (lsng_YStep * 13) + 2)

        ' The same lower-left to upper-right diagonal for bands 1 to 7, each running from band
        ' line k up to band line k − 1, so every band's gross cell is split in two. The value
        ' layer puts GrossProject in the upper part and GrossPayroll, right-aligned, in the lower
        ' part.
        For lint_Loop = 1 To 7
          lsng_X = MyBase.PageMarginX + 614 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 16) + 12 + (lint_Loop * 57)
          .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, MyBase.PageMarginX + 676, MyBase.PageMarginY + (lsng_YStep * 16) + 12 + ((lint_Loop - 1) * 57))
        Next

        ' Column dividers at x offsets 210, 243, 352, 365, 518, 565, 614, 676 and 990. Each runs
        ' from the grid top (≈ 143.33) to 16 steps + 12 + 399 ≈ 677.67, which is the eighth band
        ' line, since 399 = 7 × 57.
        lsng_X = MyBase.PageMarginX + 210 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 8) + 10
        .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, lsng_X, MyBase.PageMarginY + (lsng_YStep * 16) + 12 + 399)
        lsng_X = MyBase.PageMarginX + 243 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 8) + 10
        .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, lsng_X, MyBase.PageMarginY + (lsng_YStep * 16) + 12 + 399)
        lsng_X = MyBase.PageMarginX + 352 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 8) + 10
        .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, lsng_X, MyBase.PageMarginY + (lsng_YStep * 16) + 12 + 399)
        lsng_X = MyBase.PageMarginX + 365 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 8) + 10
        .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, lsng_X, MyBase.PageMarginY + (lsng_YStep * 16) + 12 + 399)
        lsng_X = MyBase.PageMarginX + 518 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 8) + 10
        .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, lsng_X, MyBase.PageMarginY + (lsng_YStep * 16) + 12 + 399)
        lsng_X = MyBase.PageMarginX + 565 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 8) + 10
        .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, lsng_X, MyBase.PageMarginY + (lsng_YStep * 16) + 12 + 399)
        lsng_X = MyBase.PageMarginX + 614 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 8) + 10
        .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, lsng_X, MyBase.PageMarginY + (lsng_YStep * 16) + 12 + 399)
        lsng_X = MyBase.PageMarginX + 676 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 8) + 10
        .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, lsng_X, MyBase.PageMarginY + (lsng_YStep * 16) + 12 + 399)
        lsng_X = MyBase.PageMarginX + 990 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 8) + 10
        .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, lsng_X, MyBase.PageMarginY + (lsng_YStep * 16) + 12 + 399)

        ' Three short rules inside the day/date column (365 to 518) at ≈ 166.0, 186.33 and 208.0.
        ' They frame the rows where the value layer centres the day names (printer y 186) and the
        ' dates (printer y 209).
        lsng_X = MyBase.PageMarginX + 365 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 9) + 16
        .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, MyBase.PageMarginX + 518, lsng_Y)
        lsng_X = MyBase.PageMarginX + 365 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 11) + 3
        .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, MyBase.PageMarginX + 518, lsng_Y)
        lsng_X = MyBase.PageMarginX + 365 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 12) + 8
        .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, MyBase.PageMarginX + 518, lsng_Y)

        ' Six dividers at 387 + 22k (387 to 497) split the 365–518 column into seven day cells:
        ' six 22 units wide and a last one of 21. They are drawn in the heading rows (≈ 166 to
        ' 208) and again through the employee bands (≈ 218.67 to 677.67), leaving the caption row
        ' above 166 undivided.
        For lint_Loop = 0 To 5
          lsng_X = MyBase.PageMarginX + 387 + (lint_Loop * 22) : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 9) + 16
          .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, lsng_X, MyBase.PageMarginY + (lsng_YStep * 12) + 8)
          lsng_X = MyBase.PageMarginX + 387 + (lint_Loop * 22) : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 13) + 2
          .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, lsng_X, MyBase.PageMarginY + (lsng_YStep * 16) + 12 + 399)
        Next

        ' Deduction sub-grid: a rule at ≈ 186.33 from 676 to 990, then dividers at 724, 775, 825,
        ' 875 and 930 down to the grid bottom, giving six deduction cells between the gross and
        ' net columns.
        lsng_X = MyBase.PageMarginX + 676 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 11) + 3
        .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, MyBase.PageMarginX + 990, lsng_Y)
        lsng_X = MyBase.PageMarginX + 724 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 11) + 3
        .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, lsng_X, MyBase.PageMarginY + (lsng_YStep * 16) + 12 + 399)
        lsng_X = MyBase.PageMarginX + 775 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 11) + 3
        .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, lsng_X, MyBase.PageMarginY + (lsng_YStep * 16) + 12 + 399)
        lsng_X = MyBase.PageMarginX + 825 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 11) + 3
        .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, lsng_X, MyBase.PageMarginY + (lsng_YStep * 16) + 12 + 399)
        lsng_X = MyBase.PageMarginX + 875 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 11) + 3
        .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, lsng_X, MyBase.PageMarginY + (lsng_YStep * 16) + 12 + 399)
        lsng_X = MyBase.PageMarginX + 930 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 11) + 3
        .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, lsng_X, MyBase.PageMarginY + (lsng_YStep * 16) + 12 + 399)

        llfn_Font = New Font("Arial", 6, FontStyle.Regular)

        ' Numbered column captions sit at 9 steps − 3 (≈ 147), just under the grid top; the
        ' multi-line captions stack at roughly 9-unit spacing near the bottom of the heading area.
        lsng_X = MyBase.PageMarginX + 100 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 9) - 3
        .DrawString("(1)", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 60 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 11) + 6
        .DrawString("NAME, ADDRESS, AND", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 50 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 12) - 1
        .DrawString("SOCIAL SECURITY NUMBER", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 78 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 12) + 8
        .DrawString("OF EMPLOYEE", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)

        lsng_X = MyBase.PageMarginX + 221 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 9) - 3
        .DrawString("(2)", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        llfn_Font = New Font("Arial", 5, FontStyle.Regular)
        ' After RotateTransform(-90), a point (a, b) is drawn at page position (b, −a). For that
        ' reason X and Y are passed swapped and Y is negated. For example, "NO. OF" drawn at
        ' (−(MarginY + 216.67), MarginX + 214) lands at page (MarginX + 214, MarginY + 216.67),
        ' reading upward inside the narrow 210–243 column.
        .RotateTransform(-90)
        lsng_X = MyBase.PageMarginX + 214 : lsng_Y = -MyBase.PageMarginY - (lsng_YStep * 13)
        .DrawString("NO. OF", llfn_Font, MyBase.PrintBrush, lsng_Y, lsng_X)
        lsng_X = MyBase.PageMarginX + 223 : lsng_Y = -MyBase.PageMarginY - (lsng_YStep * 13)
        .DrawString("WITHHOLDING", llfn_Font, MyBase.PrintBrush, lsng_Y, lsng_X)
        lsng_X = MyBase.PageMarginX + 232 : lsng_Y = -MyBase.PageMarginY - (lsng_YStep * 13)
        .DrawString("EXEMPTIONS", llfn_Font, MyBase.PrintBrush, lsng_Y, lsng_X)
        ' Rotates back by the same amount; without this pairing every later DrawString on this
        ' Graphics, including the value layer, would come out turned.
        .RotateTransform(+90)

        llfn_Font = New Font("Arial", 6, FontStyle.Regular)
        lsng_X = MyBase.PageMarginX + 292 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 9) - 3
        .DrawString("(3)", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 282 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 12) - 1
        .DrawString("WORK", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 260 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 12) + 8
        .DrawString("CLASSIFICATION", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)

        llfn_Font = New Font("Arial", 5, FontStyle.Regular)
        ' Same rotate, draw, rotate-back pattern for the O/S marker column (352 to 365): the text
        ' starts at page y ≈ MarginY + 206.67 (the extra +10 on the negated value moves it up 10)
        ' and runs upward.
        .RotateTransform(-90)
        lsng_X = MyBase.PageMarginX + 355 : lsng_Y = -MyBase.PageMarginY - (lsng_YStep * 13) + 10
        .DrawString("OT. OR ST.", llfn_Font, MyBase.PrintBrush, lsng_Y, lsng_X)
        .RotateTransform(+90)

        llfn_Font = New Font("Arial", 6, FontStyle.Regular)
        lsng_X = MyBase.PageMarginX + 405 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 9) - 3
        .DrawString("(4) DAY AND DATE", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 380 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 12) + 9
        .DrawString("HOURS WORKED EACH DAY", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)

        lsng_X = MyBase.PageMarginX + 535 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 9) - 3
        .DrawString("(5)", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 528 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 12) - 1
        .DrawString("TOTAL", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 526 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 12) + 8
        .DrawString("HOURS", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)

        lsng_X = MyBase.PageMarginX + 585 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 9) - 3
        .DrawString("(6)", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 578 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 12) - 1
        .DrawString("RATE", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 573 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 12) + 8
        .DrawString("OF PAY", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)

        lsng_X = MyBase.PageMarginX + 639 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 9) - 3
        .DrawString("(7)", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 629 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 11) + 6
        .DrawString("GROSS", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 627 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 12) - 1
        .DrawString("AMOUNT", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 628 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 12) + 8
        .DrawString("EARNED", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)

        ' Caption (8) sits 6 units lower than the other numbers, with "DEDUCTIONS" under it
        ' centred over the 676–990 block; the sub-captions sit over their own cells.
        lsng_X = MyBase.PageMarginX + 826 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 9) + 3
        .DrawString("(8)", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 805 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 10) - 3
        .DrawString("DEDUCTIONS", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        ' The first deduction cell has a one-line caption at the bottom of the heading area; the
        ' second has three lines. The third and fourth get no caption here because the value layer
        ' centres the Deduction1 and Deduction2 names over them.
        lsng_X = MyBase.PageMarginX + 690 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 12) + 8
        .DrawString("FICA", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 735 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 11) + 6
        .DrawString("WITH-", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 730 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 12) - 1
        .DrawString("HOLDING", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 738 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 12) + 8
        .DrawString("TAX", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 887 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 12) + 8
        .DrawString("OTHER", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 946 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 12) - 1
        .DrawString("TOTAL", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 931 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 12) + 8
        .DrawString("DEDUCTIONS", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)

        lsng_X = MyBase.PageMarginX + 1012 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 9) - 3
        .DrawString("(9)", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 1010 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 11) - 3
        .DrawString("NET", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 1002 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 11) + 6
        .DrawString("WAGES", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 1010 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 12) - 1
        .DrawString("PAID", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 995 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 12) + 8
        .DrawString("FOR WEEK", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        '-----
        llfn_Font = New Font("Arial", 8.1, FontStyle.Regular)
        ' Four-line notice starting at 43 steps − 8 (≈ 708.67) with a 14-unit line pitch (−8, +6,
        ' +20, +34). The lines are drawn as fixed strings and are not wrapped or measured.
        lsng_X = MyBase.PageMarginX + 40 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 43) - 8
        .DrawString("We estimate that it will take an average of 56 minutes to complete this collection of information, including time for reviewing instructions searching existing data sources, gathering and",
                    llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 40 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 43) + 6
        .DrawString("maintaining the data needed, and completing and reviewing the collection of information. If you have any comments regarding these estimates or any other aspect of this collection of",
                    llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 40 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 43) + 20
        .DrawString("information, including suggestions for reducing this burden, send them to the Administrator, Wage and Hour Division, ESA, U. S. Department of Labor, Room S3502, 200 Constitution",
                    llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 40 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 43) + 34
        .DrawString("Avenue, N. W., Washington, D. C. 20210.",
                    llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)

        ' Closing rule at 46 steps + 3 (≈ 769.67); the footer line sits 3 units below it.
        lsng_X = MyBase.PageMarginX : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 46) + 3
        .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, MyBase.PageMarginX + 1045, lsng_Y)
        '-----
        llfn_Font = New Font("Arial", 8.1, FontStyle.Regular)
        lsng_X = MyBase.PageMarginX + 10 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 46) + 6
        .DrawString("FORM WH-347, Revised Nov. 1998 - FORMERLY SOL 184 - ",
                    llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        ' The italic part is drawn at a fixed x of 326 on the same baseline as the regular part,
        ' not placed by measuring the first string. Changing either string or font size can make
        ' them overlap or leave a gap.
        llfn_Font = New Font("Arial", 8.1, FontStyle.Italic)
        lsng_X = MyBase.PageMarginX + 326 : lsng_Y = MyBase.PageMarginY + (lsng_YStep * 46) + 6
        .DrawString("PURCHASE THIS FORM DIRECTLY FROM THE SUPT. OF DOCUMENTS",
                    llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)

      End If

      '----- Display or Print Detail Lines-----
      If MyBase.PrArgs.IsDisplayed Or Me.mlbln_Print Then
        ' Value fonts share the base ListFont family at 6, 7, 7.5 and 10 points: 6 for day, date
        ' and hour cells, 7 for deduction names, 7.5 for employee rows, and 10 for the header
        ' fields.
        Dim llfn_Font1 As New Font(MyBase.ListFont.Name, 6, FontStyle.Regular)
        Dim llfn_Font2 As New Font(MyBase.ListFont.Name, 7, FontStyle.Regular)
        Dim llfn_Font3 As New Font(MyBase.ListFont.Name, 7.5, FontStyle.Regular)
        Dim llfn_Font4 As New Font(MyBase.ListFont.Name, 10, FontStyle.Regular)

        ' Line height for the stacked name/address/SSAN lines, taken from the 7.5-point font on
        ' this Graphics and rounded by CInt, which rounds halves to even (11.5 → 12, 12.5 → 12).
        Dim lint_RowHeight As Integer = CInt(llfn_Font3.GetHeight(MyBase.PrArgs.Graphics))
        Dim lxn_Section As Xml.XmlNode

        Dim lint_ItemCount As Integer
        Dim lxn_Item As Xml.XmlNode
        Dim lsng_DaysWidth As Single

        ' Project/Type picks which box gets the "X": "1" the first, "2" the second. Any other
        ' text, including an empty element, marks neither. A missing element makes
        ' SelectSingleNode return Nothing and .InnerText throw.
        lstr_Text = MyBase.PrArgs.RpXML.SelectSingleNode("//ReportData/Project/Type").InnerText
        Select Case lstr_Text
          Case "1"
            lsng_X = MyBase.PageMarginX_Printer + 110 : lsng_Y = MyBase.PageMarginY_Printer + 84
            .DrawString("X", llfn_Font4, MyBase.PrintBrush, lsng_X, lsng_Y)
          Case "2"
            lsng_X = MyBase.PageMarginX_Printer + 245 : lsng_Y = MyBase.PageMarginY_Printer + 84
            .DrawString("X", llfn_Font4, MyBase.PrintBrush, lsng_X, lsng_Y)
        End Select


        ' Each header value is read with its own absolute XPath; every queried element must exist,
        ' or the InnerText access throws.
        lstr_Text = MyBase.PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText
        lsng_X = MyBase.PageMarginX_Printer + 10 : lsng_Y = MyBase.PageMarginY_Printer + 100
        .DrawString(lstr_Text, llfn_Font4, MyBase.PrintBrush, lsng_X, lsng_Y)

        ' The address is formatted by cPrAddress from the Company node, and only the first two
        ' entries of Lines2 are drawn, 15 units apart (y 85 and 100).
        Dim lpr_Add As New cPrAddress(MyBase.PrArgs.RpXML.SelectSingleNode("//Company"))
        lsng_X = MyBase.PageMarginX_Printer + 570 : lsng_Y = MyBase.PageMarginY_Printer + 85
        .DrawString(lpr_Add.Lines2(0), llfn_Font4, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX_Printer + 570 : lsng_Y = MyBase.PageMarginY_Printer + 100
        .DrawString(lpr_Add.Lines2(1), llfn_Font4, MyBase.PrintBrush, lsng_X, lsng_Y)

        ' Payroll number, week ending, title, location and contract are drawn as raw element text
        ' in the 10-point font at fixed printer offsets; long text is not clipped or wrapped.
        lstr_Text = MyBase.PrArgs.RpXML.SelectSingleNode("//Project/PayrollNumber").InnerText
        lsng_X = MyBase.PageMarginX_Printer + 10 : lsng_Y = MyBase.PageMarginY_Printer + 140
        .DrawString(lstr_Text, llfn_Font4, MyBase.PrintBrush, lsng_X, lsng_Y)

        lstr_Text = MyBase.PrArgs.RpXML.SelectSingleNode("//Project/WeekEnding").InnerText
        lsng_X = MyBase.PageMarginX_Printer + 275 : lsng_Y = MyBase.PageMarginY_Printer + 140
        .DrawString(lstr_Text, llfn_Font4, MyBase.PrintBrush, lsng_X, lsng_Y)

        lstr_Text = MyBase.PrArgs.RpXML.SelectSingleNode("//Project/Title").InnerText
        lsng_X = MyBase.PageMarginX_Printer + 525 : lsng_Y = MyBase.PageMarginY_Printer + 129
        .DrawString(lstr_Text, llfn_Font4, MyBase.PrintBrush, lsng_X, lsng_Y)
        lstr_Text = MyBase.PrArgs.RpXML.SelectSingleNode("//Project/Location").InnerText
        lsng_X = MyBase.PageMarginX_Printer + 525 : lsng_Y = MyBase.PageMarginY_Printer + 142
        .DrawString(lstr_Text, llfn_Font4, MyBase.PrintBrush, lsng_X, lsng_Y)

        lstr_Text = MyBase.PrArgs.RpXML.SelectSingleNode("//Project/Contract").InnerText
        lsng_X = MyBase.PageMarginX_Printer + 835 : lsng_Y = MyBase.PageMarginY_Printer + 140
        .DrawString(lstr_Text, llfn_Font4, MyBase.PrintBrush, lsng_X, lsng_Y)

        ' Days must carry attributes Day0 to Day6; a missing one returns Nothing and .Value
        ' throws. Each name is centred on x = 382 + 22k by subtracting half its measured width,
        ' e.g. k = 2 with a 12-unit-wide string starts at 382 + 44 − 6 = 420.
        lxn_Section = MyBase.PrArgs.RpXML.SelectSingleNode("//Project/Days")
        For lint_Loop = 0 To 6
          lstr_Text = lxn_Section.Attributes("Day" & lint_Loop).Value
          lsng_DaysWidth = .MeasureString(lstr_Text, llfn_Font1).Width / 2
          lsng_X = MyBase.PageMarginX_Printer - lsng_DaysWidth + 382 + (lint_Loop * 22) : lsng_Y = MyBase.PageMarginY_Printer + 186
          .DrawString(lstr_Text, llfn_Font1, MyBase.PrintBrush, lsng_X, lsng_Y)
        Next

        ' Dates uses the same Day0–Day6 attributes and centring, 23 units lower than the day names
        ' (209 vs 186).
        lxn_Section = MyBase.PrArgs.RpXML.SelectSingleNode("//Project/Dates")
        For lint_Loop = 0 To 6
          lstr_Text = lxn_Section.Attributes("Day" & lint_Loop).Value
          lsng_DaysWidth = .MeasureString(lstr_Text, llfn_Font1).Width / 2
          lsng_X = MyBase.PageMarginX_Printer - lsng_DaysWidth + 382 + (lint_Loop * 22) : lsng_Y = MyBase.PageMarginY_Printer + 209
          .DrawString(lstr_Text, llfn_Font1, MyBase.PrintBrush, lsng_X, lsng_Y)
        Next

        ' The two custom deduction names are centred on x 806 and 856 with the 7-point font. The
        ' values under them come from each item's Ded1 and Ded2 elements.
        lxn_Section = MyBase.PrArgs.RpXML.SelectSingleNode("//Project/Deductions")
        lstr_Text = lxn_Section.Attributes("Deduction1").Value
        lsng_DaysWidth = .MeasureString(lstr_Text, llfn_Font2).Width / 2
        lsng_X = MyBase.PageMarginX_Printer - lsng_DaysWidth + 806 : lsng_Y = MyBase.PageMarginY_Printer + 222
        .DrawString(lstr_Text, llfn_Font2, MyBase.PrintBrush, lsng_X, lsng_Y)

        lstr_Text = lxn_Section.Attributes("Deduction2").Value
        lsng_DaysWidth = .MeasureString(lstr_Text, llfn_Font2).Width / 2
        lsng_X = MyBase.PageMarginX_Printer - lsng_DaysWidth + 856 : lsng_Y = MyBase.PageMarginY_Printer + 222
        .DrawString(lstr_Text, llfn_Font2, MyBase.PrintBrush, lsng_X, lsng_Y)

        ' Walks only the Item children of this page node. The counter is incremented before
        ' drawing, so the first item uses n = 1, and each band starts at printer y 183 + 57n (240
        ' for the first item, 297 for the second). The loop places as many items as the page
        ' holds, with no cap of its own.
        For Each lxn_Item In axn_Page.SelectNodes("Item")
          lint_ItemCount += 1

          ' Name, both address lines and SSAN are stacked at RowHeight intervals from the band's
          ' top-left; each element must exist in the Item or InnerText throws.
          lsng_X = MyBase.PageMarginX_Printer + 5 : lsng_Y = MyBase.PageMarginY_Printer + 183 + (lint_ItemCount * 57)
          .DrawString(lxn_Item.SelectSingleNode("Name").InnerText, llfn_Font3, MyBase.PrintBrush,
                lsng_X, lsng_Y) : lsng_Y += lint_RowHeight
          .DrawString(lxn_Item.SelectSingleNode("AddressLine1").InnerText, llfn_Font3, MyBase.PrintBrush,
                      lsng_X, lsng_Y) : lsng_Y += lint_RowHeight
          .DrawString(lxn_Item.SelectSingleNode("AddressLine2").InnerText, llfn_Font3, MyBase.PrintBrush,
                      lsng_X, lsng_Y) : lsng_Y += lint_RowHeight
          .DrawString(lxn_Item.SelectSingleNode("SSAN").InnerText, llfn_Font3, MyBase.PrintBrush,
                      lsng_X, lsng_Y)
          lstr_Text = lxn_Item.SelectSingleNode("Exemptions").InnerText
          ' Exemptions are centred on x 234 by subtracting half the measured width, 7 units below
          ' the name line (190 vs 183).
          lsng_X = MyBase.PageMarginX_Printer - (.MeasureString(lstr_Text, llfn_Font3).Width / 2) + 234 : lsng_Y = MyBase.PageMarginY_Printer + 190 + (lint_ItemCount * 57)
          .DrawString(lstr_Text, llfn_Font3, MyBase.PrintBrush,
                      lsng_X, lsng_Y)

          lsng_X = MyBase.PageMarginX_Printer + 260 : lsng_Y = MyBase.PageMarginY_Printer + 190 + (lint_ItemCount * 57)
          .DrawString(lxn_Item.SelectSingleNode("WorkClassification").InnerText, llfn_Font3, MyBase.PrintBrush,
                      lsng_X, lsng_Y)

          ' OTHours and STHours each need Day0–Day6 attributes. Values use the same 382 + 22k
          ' centring as the day headings, with the OT row at 190 + 57n and the ST row 29 units
          ' lower at 219 + 57n.
          lxn_Section = lxn_Item.SelectSingleNode("OTHours")
          For lint_Loop = 0 To 6
            lstr_Text = lxn_Section.Attributes("Day" & lint_Loop).Value
            lsng_X = MyBase.PageMarginX_Printer + 382 + (lint_Loop * 22) - (.MeasureString(lstr_Text, llfn_Font1).Width / 2) : lsng_Y = MyBase.PageMarginY_Printer + 190 + (lint_ItemCount * 57)
            .DrawString(lstr_Text, llfn_Font1, MyBase.PrintBrush, lsng_X, lsng_Y)
          Next

          lxn_Section = lxn_Item.SelectSingleNode("STHours")
          For lint_Loop = 0 To 6
            lstr_Text = lxn_Section.Attributes("Day" & lint_Loop).Value
            lsng_X = MyBase.PageMarginX_Printer + 382 + (lint_Loop * 22) - (.MeasureString(lstr_Text, llfn_Font1).Width / 2) : lsng_Y = MyBase.PageMarginY_Printer + 219 + (lint_ItemCount * 57)
            .DrawString(lstr_Text, llfn_Font1, MyBase.PrintBrush, lsng_X, lsng_Y)
          Next

          ' Totals are right-aligned to x 565 by subtracting the measured width; e.g. a
          ' 20-unit-wide "40.00" starts at 545. OT and ST sit at 188 and 217, the same 29-unit
          ' split as the hours.
          lstr_Text = lxn_Item.SelectSingleNode("OTotalHours").InnerText
          lsng_X = MyBase.PageMarginX_Printer + 565 - .MeasureString(lstr_Text, llfn_Font3).Width : lsng_Y = MyBase.PageMarginY_Printer + 188 + (lint_ItemCount * 57)
          .DrawString(lstr_Text, llfn_Font3, MyBase.PrintBrush, lsng_X, lsng_Y)

          lstr_Text = lxn_Item.SelectSingleNode("STotalHours").InnerText
          lsng_X = MyBase.PageMarginX_Printer + 565 - .MeasureString(lstr_Text, llfn_Font3).Width : lsng_Y = MyBase.PageMarginY_Printer + 217 + (lint_ItemCount * 57)
          .DrawString(lstr_Text, llfn_Font3, MyBase.PrintBrush, lsng_X, lsng_Y)

          ' Rates use the same OT/ST rows as the totals, right-aligned to x 615.
          lstr_Text = lxn_Item.SelectSingleNode("ORate").InnerText
          lsng_X = MyBase.PageMarginX_Printer + 615 - .MeasureString(lstr_Text, llfn_Font3).Width : lsng_Y = MyBase.PageMarginY_Printer + 188 + (lint_ItemCount * 57)
          .DrawString(lstr_Text, llfn_Font3, MyBase.PrintBrush, lsng_X, lsng_Y)

          lstr_Text = lxn_Item.SelectSingleNode("SRate").InnerText
          lsng_X = MyBase.PageMarginX_Printer + 615 - .MeasureString(lstr_Text, llfn_Font3).Width : lsng_Y = MyBase.PageMarginY_Printer + 217 + (lint_ItemCount * 57)
          .DrawString(lstr_Text, llfn_Font3, MyBase.PrintBrush, lsng_X, lsng_Y)

          ' GrossProject is left-aligned at x 622 in the upper part of the split cell. The first
          ' item is drawn 3 units higher than later ones: n = 1 gives 179 + 57 = 236, and n = 2
          ' gives 182 + 114 = 296.
          lstr_Text = lxn_Item.SelectSingleNode("GrossProject").InnerText
          lsng_X = MyBase.PageMarginX_Printer + 622
          If lint_ItemCount = 1 Then
            lsng_Y = MyBase.PageMarginY_Printer + 179 + (lint_ItemCount * 57)
          Else
            lsng_Y = MyBase.PageMarginY_Printer + 182 + (lint_ItemCount * 57)
          End If
          .DrawString(lstr_Text, llfn_Font3, MyBase.PrintBrush, lsng_X, lsng_Y)

          ' GrossPayroll is right-aligned to x 681 at 223 + 57n, in the lower part of the
          ' diagonally split gross cell.
          lstr_Text = lxn_Item.SelectSingleNode("GrossPayroll").InnerText
          lsng_X = MyBase.PageMarginX_Printer + 681 - .MeasureString(lstr_Text, llfn_Font3).Width : lsng_Y = MyBase.PageMarginY_Printer + 223 + (lint_ItemCount * 57)
          .DrawString(lstr_Text, llfn_Font3, MyBase.PrintBrush, lsng_X, lsng_Y)

          ' The deduction values share one row at 190 + 57n and are right-aligned to 727, 777,
          ' 827, 877, 932 and 990 for FICA, FedWH, Ded1, Ded2, Other and TotalDed.
          lstr_Text = lxn_Item.SelectSingleNode("FICA").InnerText
          lsng_X = MyBase.PageMarginX_Printer + 727 - .MeasureString(lstr_Text, llfn_Font3).Width : lsng_Y = MyBase.PageMarginY_Printer + 190 + (lint_ItemCount * 57)
          .DrawString(lstr_Text, llfn_Font3, MyBase.PrintBrush, lsng_X, lsng_Y)

          lstr_Text = lxn_Item.SelectSingleNode("FedWH").InnerText
          lsng_X = MyBase.PageMarginX_Printer + 777 - .MeasureString(lstr_Text, llfn_Font3).Width : lsng_Y = MyBase.PageMarginY_Printer + 190 + (lint_ItemCount * 57)
          .DrawString(lstr_Text, llfn_Font3, MyBase.PrintBrush, lsng_X, lsng_Y)

          lstr_Text = lxn_Item.SelectSingleNode("Ded1").InnerText
          lsng_X = MyBase.PageMarginX_Printer + 827 - .MeasureString(lstr_Text, llfn_Font3).Width : lsng_Y = MyBase.PageMarginY_Printer + 190 + (lint_ItemCount * 57)
          .DrawString(lstr_Text, llfn_Font3, MyBase.PrintBrush, lsng_X, lsng_Y)

          lstr_Text = lxn_Item.SelectSingleNode("Ded2").InnerText
          lsng_X = MyBase.PageMarginX_Printer + 877 - .MeasureString(lstr_Text, llfn_Font3).Width : lsng_Y = MyBase.PageMarginY_Printer + 190 + (lint_ItemCount * 57)
          .DrawString(lstr_Text, llfn_Font3, MyBase.PrintBrush, lsng_X, lsng_Y)

          lstr_Text = lxn_Item.SelectSingleNode("Other").InnerText
          lsng_X = MyBase.PageMarginX_Printer + 932 - .MeasureString(lstr_Text, llfn_Font3).Width : lsng_Y = MyBase.PageMarginY_Printer + 190 + (lint_ItemCount * 57)
          .DrawString(lstr_Text, llfn_Font3, MyBase.PrintBrush, lsng_X, lsng_Y)

          lstr_Text = lxn_Item.SelectSingleNode("TotalDed").InnerText
          lsng_X = MyBase.PageMarginX_Printer + 990 - .MeasureString(lstr_Text, llfn_Font3).Width : lsng_Y = MyBase.PageMarginY_Printer + 190 + (lint_ItemCount * 57)
          .DrawString(lstr_Text, llfn_Font3, MyBase.PrintBrush, lsng_X, lsng_Y)

          ' Net pay is right-aligned to x 1050; e.g. a 40-unit-wide string starts at 1010.
          lstr_Text = lxn_Item.SelectSingleNode("NetPay").InnerText
          lsng_X = MyBase.PageMarginX_Printer + 1050 - .MeasureString(lstr_Text, llfn_Font3).Width : lsng_Y = MyBase.PageMarginY_Printer + 190 + (lint_ItemCount * 57)
          .DrawString(lstr_Text, llfn_Font3, MyBase.PrintBrush, lsng_X, lsng_Y)
        Next

      End If

    End With

  End Sub

  ''' <summary>
  ''' Draws the signed statement page. The artwork layer lays out a left column of numbered
  ''' paragraphs with underlined blanks, and a right column 550 units in with the fringe-benefit
  ''' options, exceptions grid, remarks box and signature box. The value layer writes the report
  ''' date, signatory, contractor, project, pay period, deduction list, fringe choices and signature
  ''' text into those positions.
  ''' </summary>
  Private Sub PrintPage_Certification(ByVal axn_Page As Xml.XmlNode)

    Dim lint_Loop As Integer
    Dim lsng_YStep As Single = 16.66667

    ' Same stacking adjustment as the data page but with a larger vertical offset: artwork 5 right
    ' and 85 down, values 10 down.
    MyBase.PageMarginX += 5
    MyBase.PageMarginY += 85
    MyBase.PageMarginX_Printer += 0
    MyBase.PageMarginY_Printer += 10

    Dim llfn_Date As Date
    Dim lint_RowHeight As Integer
    Dim llfn_Font, llfn_Font2 As Font
    ' The 8-point font is used for most values, and its rounded height sets the pitch of the
    ' deduction list below. The 10-point font is used only for the two fringe values.
    Dim llfn_Font1 As Font = New Font(MyBase.ListFont.Name, 8, FontStyle.Regular)
    llfn_Font2 = New Font(MyBase.ListFont.Name, 10, FontStyle.Regular)
    lint_RowHeight = CInt(llfn_Font1.GetHeight(MyBase.PrArgs.Graphics))
    Dim lstr_Text As String
    Dim lsng_X, lsng_Y As Single

    With MyBase.PrArgs.Graphics

      '----- Display or Print Header-----
      If MyBase.PrArgs.IsDisplayed Or Me.mlbln_Display Then

        ' Left column, at 7.5-point Arial: the "Date" caption with its underline, then the name
        ' and title blanks, 40 units down, split at x 255 / 265.
        llfn_Font = New Font("Arial", 7.5, FontStyle.Regular)
        lsng_X = MyBase.PageMarginX : lsng_Y = MyBase.PageMarginY
        .DrawString("Date", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 28 : lsng_Y = MyBase.PageMarginY + 10
        .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, MyBase.PageMarginX + 150, lsng_Y)

        lsng_X = MyBase.PageMarginX : lsng_Y = MyBase.PageMarginY + 30
        .DrawString("I,", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 10 : lsng_Y = MyBase.PageMarginY + 40
        .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, MyBase.PageMarginX + 255, lsng_Y)
        lsng_X = MyBase.PageMarginX + 265 : lsng_Y = MyBase.PageMarginY + 40
        .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, MyBase.PageMarginX + 500, lsng_Y)
        lsng_X = MyBase.PageMarginX + 65 : lsng_Y = MyBase.PageMarginY + 43
        .DrawString("(Name of Signatory Party)", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 385 : lsng_Y = MyBase.PageMarginY + 43
        .DrawString("(Title)", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)

        lsng_X = MyBase.PageMarginX : lsng_Y = MyBase.PageMarginY + 60
        .DrawString("do hereby state:", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        ' Paragraph (1) alternates printed words and underlined blanks. The captions under the
        ' blanks sit 3 units below each rule, and the words that follow a blank sit 10 units above
        ' it so they share its baseline.
        lsng_X = MyBase.PageMarginX + 28 : lsng_Y = MyBase.PageMarginY + 90
        .DrawString("(1) That I pay or supervise the payment of the persons employed by", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX : lsng_Y = MyBase.PageMarginY + 120
        .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, MyBase.PageMarginX + 471, lsng_Y)
        lsng_X = MyBase.PageMarginX + 475 : lsng_Y = MyBase.PageMarginY + 110
        .DrawString("on the", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 150 : lsng_Y = MyBase.PageMarginY + 123
        .DrawString("(Contractor or Subcontractor)", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)

        lsng_X = MyBase.PageMarginX : lsng_Y = MyBase.PageMarginY + 152
        .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, MyBase.PageMarginX + 270, lsng_Y)
        lsng_X = MyBase.PageMarginX + 270 : lsng_Y = MyBase.PageMarginY + 142
        .DrawString("; that during the payroll period commencing on the", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 75 : lsng_Y = MyBase.PageMarginY + 155
        .DrawString("(Building or Work)", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)

        ' Pay-period blanks on the 184 rule: start day (0–44), month (80–164), year (170–212), end
        ' day (294–332), month (366–454) and year (460–500). The value layer writes the matching
        ' pieces at printer x 10, 90, 185 and 305, 380, 470.
        lsng_X = MyBase.PageMarginX : lsng_Y = MyBase.PageMarginY + 184
        .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, MyBase.PageMarginX + 44, lsng_Y)
        lsng_X = MyBase.PageMarginX + 48 : lsng_Y = MyBase.PageMarginY + 174
        .DrawString("day of", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 80 : lsng_Y = MyBase.PageMarginY + 184
        .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, MyBase.PageMarginX + 164, lsng_Y)
        lsng_X = MyBase.PageMarginX + 164 : lsng_Y = MyBase.PageMarginY + 174
        .DrawString(",", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 170 : lsng_Y = MyBase.PageMarginY + 184
        .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, MyBase.PageMarginX + 212, lsng_Y)
        lsng_X = MyBase.PageMarginX + 212 : lsng_Y = MyBase.PageMarginY + 174
        .DrawString(", and ending the", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 294 : lsng_Y = MyBase.PageMarginY + 184
        .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, MyBase.PageMarginX + 332, lsng_Y)
        lsng_X = MyBase.PageMarginX + 334 : lsng_Y = MyBase.PageMarginY + 174
        .DrawString("day of", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 366 : lsng_Y = MyBase.PageMarginY + 184
        .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, MyBase.PageMarginX + 454, lsng_Y)
        lsng_X = MyBase.PageMarginX + 454 : lsng_Y = MyBase.PageMarginY + 174
        .DrawString(",", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 460 : lsng_Y = MyBase.PageMarginY + 184
        .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, MyBase.PageMarginX + 500, lsng_Y)
        lsng_X = MyBase.PageMarginX + 500 : lsng_Y = MyBase.PageMarginY + 174
        .DrawString(",", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)

        ' The statement continues at an 11-to-12-unit line pitch, with one more contractor blank
        ' on the 245 rule before the regulation text.
        lsng_X = MyBase.PageMarginX : lsng_Y = MyBase.PageMarginY + 192
        .DrawString("all persons employed on said project have been paid the full weekly wages earned, that no rebates have", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX : lsng_Y = MyBase.PageMarginY + 204
        .DrawString("been or will be made either directly or indirectly to or on behalf of said", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX : lsng_Y = MyBase.PageMarginY + 245
        .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, MyBase.PageMarginX + 448, lsng_Y)
        lsng_X = MyBase.PageMarginX + 449 : lsng_Y = MyBase.PageMarginY + 235
        .DrawString("from the full", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 155 : lsng_Y = MyBase.PageMarginY + 248
        .DrawString("(Contractor or Subcontractor)", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX : lsng_Y = MyBase.PageMarginY + 270
        .DrawString("weekly wages earned by any person and that no deductions have been made either directly or indirectly", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX : lsng_Y = MyBase.PageMarginY + 281
        .DrawString("from the full wages earned by any person, other than permissible deductions as defined in Regulations, Part", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX : lsng_Y = MyBase.PageMarginY + 292
        .DrawString("3 (29 CFR Subtitle A), issued by the Secretary of Labor under the Copeland Act, as amended (48 Stat. 948,", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX : lsng_Y = MyBase.PageMarginY + 303
        .DrawString("63 Start. 108, 72 Stat. 967; 76 Stat. 357; 40 U.S.C. 276c), and described below:", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)

        ' Paragraphs (2) and (3) start 28 units in and continue flush left at an 11-unit pitch;
        ' each line is a fixed string, not wrapped text.
        lsng_X = MyBase.PageMarginX + 28 : lsng_Y = MyBase.PageMarginY + 458
        .DrawString("(2) That any payrolls otherwise under this contract required to be submitted for the above period are", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX : lsng_Y = MyBase.PageMarginY + 469
        .DrawString("correct and complete; that the wage rates for laborers or mechanics contained therein are not less than the", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX : lsng_Y = MyBase.PageMarginY + 480
        .DrawString("applicable wage rates contained in any wage determination Incorporated into the contract; that the", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX : lsng_Y = MyBase.PageMarginY + 491
        .DrawString("classifications set forth therein for each laborer or mechanic conform with the work he performed.", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)

        lsng_X = MyBase.PageMarginX + 28 : lsng_Y = MyBase.PageMarginY + 518
        .DrawString("(3) That any apprentices employed in the above period are duly registered in a bona fide", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX : lsng_Y = MyBase.PageMarginY + 529
        .DrawString("apprenticeship program registered with a State apprenticeship agency recognized by the Bureau of", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX : lsng_Y = MyBase.PageMarginY + 540
        .DrawString("Apprenticeship and Training, United States Department of Labor, of if no such recognized agency exists in a", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX : lsng_Y = MyBase.PageMarginY + 551
        .DrawString("State, are registered with the Bureau of Apprenticeship and Training, United States Department of Labor.", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)

        ' Section (4)(a) has a 13-by-13 box 69 units in, with its text indented to 97/105. The
        ' value layer draws the FringeProgram text separately at its own printer offset.
        lsng_X = MyBase.PageMarginX + 28 : lsng_Y = MyBase.PageMarginY + 578
        .DrawString("(4) That:", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)

        lsng_X = MyBase.PageMarginX + 50 : lsng_Y = MyBase.PageMarginY + 589
        .DrawString("(a) WHERE FRINGE BENEFITS ARE PAID TO APPROVED PLANS, FUNDS, OR PROGRAMS", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 69 : lsng_Y = MyBase.PageMarginY + 609
        .DrawRectangle(MyBase.PrintPen, lsng_X, lsng_Y, 13, 13)
        lsng_X = MyBase.PageMarginX + 97 : lsng_Y = MyBase.PageMarginY + 618
        .DrawString("- In addition to basic hourly wage rates paid to each laborer or mechanic listed in", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 105 : lsng_Y = MyBase.PageMarginY + 629
        .DrawString("the above referenced payroll, payments of fringe benefits as listed in the contract", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 105 : lsng_Y = MyBase.PageMarginY + 640
        .DrawString("have been or will be made to appropriate programs for the benefit of such", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 105 : lsng_Y = MyBase.PageMarginY + 651
        .DrawString("employees, except as noted in Section 4(c) below.", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)

        ' The right column is positioned as 550 plus a local offset, so moving the whole column
        ' only means changing 550. Section (4)(b) starts at the top of the page with its own box
        ' at 550 + 79.
        lsng_X = MyBase.PageMarginX + 550 + 35 : lsng_Y = MyBase.PageMarginY + 5
        .DrawString("(b) WHERE FRINGE BENEFITS ARE PAID IN CASH", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 550 + 79 : lsng_Y = MyBase.PageMarginY + 33
        .DrawRectangle(MyBase.PrintPen, lsng_X, lsng_Y, 13, 13)
        lsng_X = MyBase.PageMarginX + 550 + 107 : lsng_Y = MyBase.PageMarginY + 35
        .DrawString("- Each laborer or mechanic listed in the above referenced payroll has been paid,", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 550 + 115 : lsng_Y = MyBase.PageMarginY + 46
        .DrawString("as indicated on the payroll, an amount not less than the sum of the applicable", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 550 + 115 : lsng_Y = MyBase.PageMarginY + 57
        .DrawString("basic hourly wage rate plus the amount of the required fringe benefits as listed", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 550 + 115 : lsng_Y = MyBase.PageMarginY + 68
        .DrawString("in the contract, except as noted in Section 4(c) below.", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)

        lsng_X = MyBase.PageMarginX + 550 + 35 : lsng_Y = MyBase.PageMarginY + 92
        .DrawString("(c) EXCEPTIONS", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        ' Nine exception rules 35 units apart, from y 110 to 390 across 490 units. The column
        ' captions sit inside the first row at y 120.
        For lint_Loop = 0 To 8
          lsng_X = MyBase.PageMarginX + 550 : lsng_Y = MyBase.PageMarginY + 110 + (lint_Loop * 35)
          .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, MyBase.PageMarginX + 550 + 490, lsng_Y)
        Next
        lsng_X = MyBase.PageMarginX + 550 + 72 : lsng_Y = MyBase.PageMarginY + 120
        .DrawString("EXCEPTION (CRAFT)", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 550 + 335 : lsng_Y = MyBase.PageMarginY + 120
        .DrawString("EXPLANATION", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)

        llfn_Font = New Font("Arial", 7, FontStyle.Regular)

        ' The remarks box spans 426 to 579. The signature box below it spans 583 to 660 and is
        ' split by a rule at 628; the top part is divided at x 550 + 245 into name/title and
        ' signature cells.
        lsng_X = MyBase.PageMarginX + 550 : lsng_Y = MyBase.PageMarginY + 426
        .DrawRectangle(MyBase.PrintPen, lsng_X, lsng_Y, 492, 153)
        lsng_X = MyBase.PageMarginX + 550 + 5 : lsng_Y = MyBase.PageMarginY + 430
        .DrawString("REMARKS:", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)

        lsng_X = MyBase.PageMarginX + 550 : lsng_Y = MyBase.PageMarginY + 583
        .DrawRectangle(MyBase.PrintPen, lsng_X, lsng_Y, 492, 77)
        lsng_X = MyBase.PageMarginX + 550 : lsng_Y = MyBase.PageMarginY + 628
        .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, MyBase.PageMarginX + 550 + 492, lsng_Y)

        lsng_X = MyBase.PageMarginX + 550 + 245 : lsng_Y = MyBase.PageMarginY + 583
        .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, lsng_X, MyBase.PageMarginY + 628)
        lsng_X = MyBase.PageMarginX + 550 + 5 : lsng_Y = MyBase.PageMarginY + 587
        .DrawString("NAME AND TITLE", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 550 + 250 : lsng_Y = MyBase.PageMarginY + 587
        .DrawString("SIGNATURE", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)

        ' The warning text uses 5.9 points so each of its three lines fits the 492-unit box width
        ' at a 9-unit pitch.
        llfn_Font = New Font("Arial", 5.9, FontStyle.Regular)
        lsng_X = MyBase.PageMarginX + 550 + 3 : lsng_Y = MyBase.PageMarginY + 631
        .DrawString("THE WILLFUL FALSIFICATION OF ANY OF THE ABOVE STATEMENTS MAY SUBJECT THE CONTRACTOR OR", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 550 + 3 : lsng_Y = MyBase.PageMarginY + 640
        .DrawString("SUBCONTRACTOR TO CIVIL OR CRIMINAL PROSECUTION. SEE SECTION 1001 OF TITLE 18 AND SECTION 231 OF TITLE", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX + 550 + 3 : lsng_Y = MyBase.PageMarginY + 649
        .DrawString("31 OF THE UNITED STATES CODE.", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)

        llfn_Font = New Font("Arial", 5.5, FontStyle.Regular)
        lsng_X = MyBase.PageMarginX + 550 + 390 : lsng_Y = MyBase.PageMarginY + 685
        .DrawString("* U.S. G.P.O.:1997 519.861", llfn_Font, MyBase.PrintBrush, lsng_X, lsng_Y)
      End If

      '----- Display or Print Detail Lines-----
      If MyBase.PrArgs.IsDisplayed Or Me.mlbln_Print Then

        ' The value layer reads each field by absolute XPath; a missing element throws on
        ' InnerText. Company/Name and Project/Title go on the contractor and building blanks at y
        ' 180 and 212.
        lstr_Text = MyBase.PrArgs.RpXML.SelectSingleNode("//Project/DateOfReport").InnerText
        lsng_X = MyBase.PageMarginX_Printer + 40 : lsng_Y = MyBase.PageMarginY_Printer + 70
        .DrawString(lstr_Text, llfn_Font1, MyBase.PrintBrush, lsng_X, lsng_Y)

        lstr_Text = MyBase.PrArgs.RpXML.SelectSingleNode("//Project/SignatoryName").InnerText
        lsng_X = MyBase.PageMarginX_Printer + 20 : lsng_Y = MyBase.PageMarginY_Printer + 100
        .DrawString(lstr_Text, llfn_Font1, MyBase.PrintBrush, lsng_X, lsng_Y)

        lstr_Text = MyBase.PrArgs.RpXML.SelectSingleNode("//Project/SignatoryTitle").InnerText
        lsng_X = MyBase.PageMarginX_Printer + 280 : lsng_Y = MyBase.PageMarginY_Printer + 100
        .DrawString(lstr_Text, llfn_Font1, MyBase.PrintBrush, lsng_X, lsng_Y)

        lstr_Text = MyBase.PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText
        lsng_X = MyBase.PageMarginX_Printer + 10 : lsng_Y = MyBase.PageMarginY_Printer + 180
        .DrawString(lstr_Text, llfn_Font1, MyBase.PrintBrush, lsng_X, lsng_Y)

        lstr_Text = MyBase.PrArgs.RpXML.SelectSingleNode("//Project/Title").InnerText
        lsng_X = MyBase.PageMarginX_Printer + 10 : lsng_Y = MyBase.PageMarginY_Printer + 212
        .DrawString(lstr_Text, llfn_Font1, MyBase.PrintBrush, lsng_X, lsng_Y)

        ' WeekBeginning is converted with CDate, which follows the current culture and throws
        ' InvalidCastException on text it cannot parse. The date is then split across three
        ' blanks: the text returned by GetDOW, the full month name from the "MMMM" format, and the
        ' year.
        llfn_Date = CDate(MyBase.PrArgs.RpXML.SelectSingleNode("//Project/WeekBeginning").InnerText)
        lsng_X = MyBase.PageMarginX_Printer + 10 : lsng_Y = MyBase.PageMarginY_Printer + 245
        .DrawString(Me.GetDOW(llfn_Date), llfn_Font1, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX_Printer + 90 : lsng_Y = MyBase.PageMarginY_Printer + 245
        .DrawString(Format(llfn_Date, "MMMM"), llfn_Font1, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX_Printer + 185 : lsng_Y = MyBase.PageMarginY_Printer + 245
        .DrawString(llfn_Date.Year.ToString, llfn_Font1, MyBase.PrintBrush, lsng_X, lsng_Y)

        ' WeekEnding is split the same way into the ending blanks, 60 to 90 units further right
        ' than the starting ones.
        llfn_Date = CDate(MyBase.PrArgs.RpXML.SelectSingleNode("//Project/WeekEnding").InnerText)
        lsng_X = MyBase.PageMarginX_Printer + 305 : lsng_Y = MyBase.PageMarginY_Printer + 245
        .DrawString(Me.GetDOW(llfn_Date), llfn_Font1, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX_Printer + 380 : lsng_Y = MyBase.PageMarginY_Printer + 245
        .DrawString(Format(llfn_Date, "MMMM"), llfn_Font1, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX_Printer + 470 : lsng_Y = MyBase.PageMarginY_Printer + 245
        .DrawString(llfn_Date.Year.ToString, llfn_Font1, MyBase.PrintBrush, lsng_X, lsng_Y)


        ' The company name is written again on the second contractor blank of paragraph (1), at
        ' printer y 306.
        lstr_Text = MyBase.PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText
        lsng_X = MyBase.PageMarginX_Printer + 10 : lsng_Y = MyBase.PageMarginY_Printer + 306
        .DrawString(lstr_Text, llfn_Font1, MyBase.PrintBrush, lsng_X, lsng_Y)

        ' Lists each DedItem in two columns. Y starts at 380 and is advanced before each draw.
        ' Once an item has been drawn below 490, X moves 250 right and Y returns to 380. With a
        ' 13-unit row height, items fall at 393, 406 … 497; the ninth (497) exceeds 490, so the
        ' tenth is drawn at 393 in the second column.
        lsng_X = MyBase.PageMarginX_Printer + 20 : lsng_Y = MyBase.PageMarginY_Printer + 380
        For Each lxn_Line1 As Xml.XmlNode In MyBase.PrArgs.RpXML.SelectNodes("//Project/IncludeDedList/DedItem")
          lsng_Y += lint_RowHeight
          .DrawString(lxn_Line1.InnerText, llfn_Font1, MyBase.PrintBrush, lsng_X, lsng_Y)
          If lsng_Y > MyBase.PageMarginY_Printer + 490 Then
            lsng_X = MyBase.PageMarginX_Printer + 250 : lsng_Y = MyBase.PageMarginY_Printer + 380
          End If
        Next

        ' FringeProgram and FringeCash are drawn as raw text in the 10-point font at fixed
        ' offsets, one in the left column and one in the right.
        lstr_Text = MyBase.PrArgs.RpXML.SelectSingleNode("//Project/FringeProgram").InnerText
        lsng_X = MyBase.PageMarginX_Printer + 75 : lsng_Y = MyBase.PageMarginY_Printer + 683
        .DrawString(lstr_Text, llfn_Font2, MyBase.PrintBrush, lsng_X, lsng_Y)
        lstr_Text = MyBase.PrArgs.RpXML.SelectSingleNode("//Project/FringeCash").InnerText
        lsng_X = MyBase.PageMarginX_Printer + 635 : lsng_Y = MyBase.PageMarginY_Printer + 106
        .DrawString(lstr_Text, llfn_Font2, MyBase.PrintBrush, lsng_X, lsng_Y)


        ' Signatory name and title are repeated in the right-hand signature box, 13 units apart.
        lstr_Text = MyBase.PrArgs.RpXML.SelectSingleNode("//Project/SignatoryName").InnerText
        lsng_X = MyBase.PageMarginX_Printer + 570 : lsng_Y = MyBase.PageMarginY_Printer + 675
        .DrawString(lstr_Text, llfn_Font1, MyBase.PrintBrush, lsng_X, lsng_Y)
        lstr_Text = MyBase.PrArgs.RpXML.SelectSingleNode("//Project/SignatoryTitle").InnerText
        lsng_X = MyBase.PageMarginX_Printer + 570 : lsng_Y = MyBase.PageMarginY_Printer + 688
        .DrawString(lstr_Text, llfn_Font1, MyBase.PrintBrush, lsng_X, lsng_Y)
      End If

    End With

  End Sub

  ''' <summary>
  ''' Draws the problem log: a title from the base class, a header block on page 1 only,
  ''' Name/Problem column headings with underlines, then one line per Item child of the page node.
  ''' </summary>
  Private Sub PrintPage_Error(ByVal axn_Page As Xml.XmlNode)

    Dim llsng_Column(4) As Single
    Dim lxn_Item As Xml.XmlNode
    Dim lstr_Text As String
    Dim lsng_X, lsng_Y As Single

    With MyBase.PrArgs.Graphics

      '-- Print Title
      lsng_Y = MyBase.GetTitle("", "", "Problem Log")

      '-- Check to see if begining of section is top of page
      lsng_X = MyBase.PageMarginX_Printer
      ' When drawing is not at the top of a page, the base NewPageStart is called with the current
      ' position and the routine returns at once, so nothing else of this page is drawn in this
      ' call.
      If Not MyBase.IsPageTop Then
        MyBase.NewPageStart(lsng_X, lsng_Y)
        Exit Sub
      End If

      ' The Project, Pay Date and Week Ending rows appear only on report page 1. Labels sit at the
      ' margin and values at +150, one ListHeadFont_StepY apart, with a double step after the
      ' block.
      If MyBase.PrArgs.Page = 1 Then
        lsng_X = MyBase.PageMarginX_Printer
        .DrawString("Project:", MyBase.ListHeadFont, MyBase.PrintBrush, lsng_X, lsng_Y)
        lstr_Text = MyBase.PrArgs.RpXML.SelectSingleNode("//Project/Title").InnerText
        lsng_X = MyBase.PageMarginX_Printer + 150
        .DrawString(lstr_Text, MyBase.ListHeadFont, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_Y += MyBase.ListHeadFont_StepY

        lsng_X = MyBase.PageMarginX_Printer
        .DrawString("Pay Date:", MyBase.ListHeadFont, MyBase.PrintBrush, lsng_X, lsng_Y)
        lstr_Text = MyBase.PrArgs.RpXML.SelectSingleNode("//Project/PayDate").InnerText
        lsng_X = MyBase.PageMarginX_Printer + 150
        .DrawString(lstr_Text, MyBase.ListHeadFont, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_Y += MyBase.ListHeadFont_StepY

        lsng_X = MyBase.PageMarginX_Printer
        .DrawString("Week Ending:", MyBase.ListHeadFont, MyBase.PrintBrush, lsng_X, lsng_Y)
        lstr_Text = MyBase.PrArgs.RpXML.SelectSingleNode("//Project/WeekEnding").InnerText
        lsng_X = MyBase.PageMarginX_Printer + 150
        .DrawString(lstr_Text, MyBase.ListHeadFont, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_Y += MyBase.ListHeadFont_StepY * 2
      End If

      ' Column headings are drawn at every call that reaches this point, so each problem-log page
      ' repeats them.
      lsng_X = MyBase.PageMarginX_Printer
      .DrawString("Name", MyBase.ListHeadFont, MyBase.PrintBrush, lsng_X, lsng_Y)
      lsng_X = MyBase.PageMarginX_Printer + 250
      .DrawString("Problem", MyBase.ListHeadFont, MyBase.PrintBrush, lsng_X, lsng_Y)
      lsng_Y += MyBase.ListHeadFont_StepY

      ' The underlines cover 0 to 200 under Name and 250 to 950 under Problem. A gap of 0.3 line
      ' steps follows; e.g. a 20-unit step gives a 6-unit gap before the first entry.
      lsng_X = MyBase.PageMarginX_Printer
      .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, lsng_X + 200, lsng_Y)
      lsng_X = MyBase.PageMarginX_Printer + 250
      .DrawLine(MyBase.PrintPen, lsng_X, lsng_Y, lsng_X + 700, lsng_Y)
      lsng_Y += CSng(MyBase.ListHeadFont_StepY * 0.3)

      ' Each Item supplies its Name attribute, drawn at the margin, and its inner text, drawn at
      ' +250. Y advances one ListFont_StepY per item, with no overflow check inside the loop, and
      ' an Item without a Name attribute makes .Value throw.
      For Each lxn_Item In axn_Page.SelectNodes("Item")

        lsng_X = MyBase.PageMarginX_Printer
        .DrawString(lxn_Item.Attributes("Name").Value, MyBase.ListFont, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_X = MyBase.PageMarginX_Printer + 250
        .DrawString(lxn_Item.InnerText, MyBase.ListFont, MyBase.PrintBrush, lsng_X, lsng_Y)
        lsng_Y += MyBase.ListFont_StepY

      Next lxn_Item

    End With

  End Sub

#End Region

End Class
