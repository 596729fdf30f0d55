' Draws one page of a Massachusetts quarterly wage report onto the Graphics surface held in
' xg_PrArgs, using report data read from the XML document xg_PrArgs.RpXML. Page 1 is drawn as the
' Form WR-1 layout and every later page as a Form WR-2 continuation sheet, with Print choosing
' between the two. The constructor must run first: it stores the arguments, calls pr_Init and
' turns OutputType into the flags that decide what gets drawn. Each drawing method shifts the
' inherited origins, then does one of three things: it exits early through Header and
' NoPermission, it draws the blank form artwork, or it fills in the data. The artwork is drawn
' when IsDisplayed or m_Disp is set, and the data when IsDisplayed or m_Mail is set.
Option Strict Off
Option Explicit On
Imports System.Drawing
Imports System.Xml
Imports System.Collections.Generic

Public Class cPrTX_MA_WR1
    Inherits cPrBase

	''' <summary>
	''' When True, the printed form artwork (logo, titles, grid lines, labels) is drawn even if
	''' xg_PrArgs.IsDisplayed is False.
	''' </summary>
	Private m_Disp As Boolean
	''' <summary>
	''' When True, the report data (company, employees, totals) is drawn even if
	''' xg_PrArgs.IsDisplayed is False, so data can be overlaid without the form artwork.
	''' </summary>
	Private m_Mail As Boolean
	Private m_File As Boolean

	''' <summary>
	''' Stores the arguments before anything else, so xg_PrArgs is already set when pr_Init runs and
	''' when OutputType is read below.
	''' </summary>
	Public Sub New(ByVal au_PrArgs As PrArgsType)

		xg_PrArgs = au_PrArgs

		pr_Init()

		' OutputType 1 enables artwork and data, 2 enables data only, and 3 enables neither of the
		' flags read by the Print methods. Any other value leaves all flags at their default
		' False, so only IsDisplayed can then enable drawing.
		Select Case xg_PrArgs.OutputType
			Case 1
				m_Disp = True
				m_Mail = True
				m_File = True
			Case 2
				m_Disp = False
				m_Mail = True
				m_File = True
			Case 3
				m_Disp = False
				m_Mail = False
				m_File = True
		End Select

	End Sub

	''' <summary>
	''' Entry point for one page: it finds the XML node of the requested page and sends page 1 to
	''' the WR-1 layout and every other page number to the WR-2 layout.
	''' </summary>
	Public Sub Print()

		Dim os_PageNode As XmlNode

		' The page number is concatenated straight into the XPath predicate, e.g. Page 3 gives
		' "//Page[@Number=3]". If no Page element matches, SelectSingleNode returns Nothing, and
		' the data section of either layout then fails when it reads employees from the node.
		os_PageNode = xg_PrArgs.RpXML.SelectSingleNode("//Page[@Number=" & xg_PrArgs.Page & "]")

		' Only exactly 1 selects the primary form, so zero or negative page numbers also go to the
		' continuation layout.
		If xg_PrArgs.Page = 1 Then
			Print_Primary(os_PageNode)
		Else
			Print_Continuation(os_PageNode)
		End If

	End Sub

	''' <summary>
	''' Draws Form WR-1: header artwork, the employer block, up to 22 employee rows, page totals and
	''' the declaration area. Artwork coordinates are relative to xg_OrigX/xg_OrigY, while data
	''' coordinates are relative to the separate xg_OrigX_Plus/xg_OrigY_Plus origin.
	''' </summary>
	Public Sub Print_Primary(ByVal ax_PageNode As XmlNode)

		Dim os_EECount As String = ""
		Dim li_LineCount As Integer
		Dim lf_LineSpace As Single
		Dim lr_WagePen As Pen
		Dim lr_BorderPen As Pen
		Dim lo_EE As XmlNode
		Dim li_WagePos As Integer
		Dim as_Work As String
		Dim af_X_ As Single
		Dim af_Y_ As Single
		Dim af_OrigX As Single
		Dim lo_Graphics As Graphics
		Dim lo_Font As Font

		' Shifts the inherited origins before any drawing. The artwork origin moves by 25 and the
		' data origin by 19, a different amount from the continuation layout's 25. The shift
		' changes the inherited fields themselves, so every coordinate below uses the shifted
		' values.
		xg_OrigX -= 25
		xg_OrigY -= 25
		xg_OrigX_Plus -= 19
		xg_OrigY_Plus -= 19

		' The thin pen draws lines, boxes and check boxes, and the 3-unit pen draws only the heavy
		' rule under the header. Both are disposed on each exit path of this method.
		lr_WagePen = New Pen(Drawing.Color.Black)
		lr_BorderPen = New Pen(Drawing.Color.Black)
		lr_BorderPen.Width = 3

		lo_Graphics = xg_PrArgs.Graphics

		' When printing is not needed, only the base class's Header and NoPermission output is
		' produced, starting at the Y returned by Header. The pens are disposed before the early
		' Return because the normal disposal at the end is skipped.
		If Not xg_PrintNeeded Then

			af_Y_ = Header(" ", " ", "None")
			af_X_ = xg_OrigX_Plus
			NoPermission(af_X_, af_Y_)
			lr_WagePen.Dispose()
			lr_BorderPen.Dispose()
			Return

		End If

		' Vertical step for stacked employer lines (DBA and address), set to 80% of the height of
		' "X" in the data font so the lines sit tighter than the font's full line height.
		lf_LineSpace = lo_Graphics.MeasureString("X", xg_TextFont).Height * 0.8F


		' Form artwork section: everything in this block is fixed text and geometry that does not
		' depend on the XML data.
		If xg_PrArgs.IsDisplayed Or m_Disp Then

			' A copy of the logo resource is made so MakeTransparent can turn its white pixels
			' see-through without touching the resource, and the copy is disposed right after it
			' is scaled into a 75x75 box.
			Dim lk_Image As New Bitmap(My.Resources.MA_DOR)
			lk_Image.MakeTransparent(Color.White)
			af_X_ = xg_OrigX + 25
			af_Y_ = xg_OrigY + 20
			lo_Graphics.DrawImage(lk_Image, af_X_, af_Y_, 75, 75)
			lk_Image.Dispose()
			' lo_Font is replaced through SwitchFont each time the style changes, and only the
			' last font is disposed at the end of this block.
			lo_Font = New Font("Arial", 15, FontStyle.Regular)
			af_X_ = xg_OrigX + 377
			af_Y_ = xg_OrigY + 45
			lo_Graphics.DrawString("Form WR-1", lo_Font, xg_Brush, af_X_, af_Y_)

			lo_Font = SwitchFont(lo_Font, New Font("Arial", 15, FontStyle.Bold))
			af_X_ = xg_OrigX + 209
			af_Y_ = xg_OrigY + 68
			lo_Graphics.DrawString("Employer's Quarterly Report of Wages Paid", lo_Font, xg_Brush, af_X_, af_Y_)

			lo_Font = SwitchFont(lo_Font, New Font("Arial", 8, FontStyle.Regular))
			af_X_ = xg_OrigX + 742
			af_Y_ = xg_OrigY + 18
			lo_Graphics.DrawString("Rev. 5/08", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 742
			af_Y_ = xg_OrigY + 33
			' The four short 90-unit rules at X+742 bracket the stacked agency name lines in the
			' top-right corner.
			lo_Graphics.DrawLine(lr_WagePen, af_X_, af_Y_, af_X_ + 90, af_Y_)
			lo_Font = SwitchFont(lo_Font, New Font("Arial", 8.5, FontStyle.Bold))
			af_X_ = xg_OrigX + 742
			af_Y_ = xg_OrigY + 39
			lo_Graphics.DrawString("Massachusetts", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 742
			af_Y_ = xg_OrigY + 53
			lo_Graphics.DrawLine(lr_WagePen, af_X_, af_Y_, af_X_ + 90, af_Y_)
			af_X_ = xg_OrigX + 742
			af_Y_ = xg_OrigY + 56
			lo_Graphics.DrawString("Department of", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 742
			af_Y_ = xg_OrigY + 70
			lo_Graphics.DrawLine(lr_WagePen, af_X_, af_Y_, af_X_ + 90, af_Y_)
			af_X_ = xg_OrigX + 742
			af_Y_ = xg_OrigY + 73
			lo_Graphics.DrawString("Revenue", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 742
			af_Y_ = xg_OrigY + 87
			lo_Graphics.DrawLine(lr_WagePen, af_X_, af_Y_, af_X_ + 90, af_Y_)

			' Heavy 3-unit rule, 806 wide, separating the title area from the employer section.
			af_X_ = xg_OrigX + 31
			af_Y_ = xg_OrigY + 97
			lo_Graphics.DrawLine(lr_BorderPen, af_X_, af_Y_, af_X_ + 806, af_Y_)

			lo_Font = SwitchFont(lo_Font, New Font("Arial", 7, FontStyle.Regular))
			af_X_ = xg_OrigX + 28
			af_Y_ = xg_OrigY + 122
			lo_Graphics.DrawString("For calendar quarter/year", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 143
			af_Y_ = xg_OrigY + 130
			lo_Graphics.DrawLine(lr_WagePen, af_X_, af_Y_, af_X_ + 80, af_Y_)

			af_X_ = xg_OrigX + 28
			af_Y_ = xg_OrigY + 138
			lo_Graphics.DrawString("Check below only if:", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 31
			af_Y_ = xg_OrigY + 153
			' Three empty 10x10 check boxes at X+31. Each caption sits 13 units to the right, with
			' its Y nudged by a few units to line up with its box.
			lo_Graphics.DrawRectangle(lr_WagePen, af_X_, af_Y_, 10, 10)
			af_X_ = xg_OrigX + 44
			af_Y_ = xg_OrigY + 157
			lo_Graphics.DrawString("First wage report for your business", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 31
			af_Y_ = xg_OrigY + 175
			lo_Graphics.DrawRectangle(lr_WagePen, af_X_, af_Y_, 10, 10)
			af_X_ = xg_OrigX + 44
			af_Y_ = xg_OrigY + 173
			lo_Graphics.DrawString("Final report for your business", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 31
			af_Y_ = xg_OrigY + 191
			lo_Graphics.DrawRectangle(lr_WagePen, af_X_, af_Y_, 10, 10)
			af_X_ = xg_OrigX + 44
			af_Y_ = xg_OrigY + 192
			lo_Graphics.DrawString("Amending previously-filed Form WR-1", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 25
			af_Y_ = xg_OrigY + 204
			lo_Graphics.DrawString("(include", lo_Font, xg_Brush, af_X_, af_Y_)
			' The bold word is drawn as a separate run at a hand-measured X, so changing this font
			' size or text means re-measuring the X positions of the surrounding runs.
			lo_Font = SwitchFont(lo_Font, New Font("Arial", 7, FontStyle.Bold))
			af_X_ = xg_OrigX + 62
			lo_Graphics.DrawString("complete", lo_Font, xg_Brush, af_X_, af_Y_)
			lo_Font = SwitchFont(lo_Font, New Font("Arial", 7, FontStyle.Regular))
			af_X_ = xg_OrigX + 106
			lo_Graphics.DrawString("Social Security number)", lo_Font, xg_Brush, af_X_, af_Y_)

			lo_Font = SwitchFont(lo_Font, New Font("Arial", 7, FontStyle.Bold))
			af_Y_ = xg_OrigY + 222
			af_X_ = xg_OrigX + 25
			lo_Graphics.DrawString("Mail to", lo_Font, xg_Brush, af_X_, af_Y_)
			lo_Font = SwitchFont(lo_Font, New Font("Arial", 7, FontStyle.Regular))
			af_X_ = xg_OrigX + 25 + 37
			lo_Graphics.DrawString("DOR Wage Reporting Unit, PO Box 7029,", lo_Font, xg_Brush, af_X_, af_Y_)
			af_Y_ = xg_OrigY + 234
			af_X_ = xg_OrigX + 25
			lo_Graphics.DrawString("Boston, MA 02204 Do not send any money with", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 25
			af_Y_ = xg_OrigY + 246
			lo_Graphics.DrawString("this form.", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 25
			af_Y_ = xg_OrigY + 262
			lo_Graphics.DrawString("For taxpayer security, preprinted forms contain only the last four digits of employee Social Security Numbers.", lo_Font, xg_Brush, af_X_, af_Y_)

			lo_Font = SwitchFont(lo_Font, New Font("Arial", 8, FontStyle.Bold))
			af_X_ = xg_OrigX + 25
			af_Y_ = xg_OrigY + 277
			lo_Graphics.DrawString("New employees not listed on the preprinted Form WR-1 must have the full Social Security number recorded.", lo_Font, xg_Brush, af_X_, af_Y_)

			lo_Font = SwitchFont(lo_Font, New Font("Arial", 8, FontStyle.Bold))
			af_X_ = xg_OrigX + 252
			af_Y_ = xg_OrigY + 129
			lo_Graphics.DrawString("Name and address:", lo_Font, xg_Brush, af_X_, af_Y_)

			lo_Font = SwitchFont(lo_Font, New Font("Arial", 7, FontStyle.Regular))
			af_X_ = xg_OrigX + 615 + 6
			af_Y_ = xg_OrigY + 130 - 7
			lo_Graphics.DrawString("Total number of pages:", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 725
			af_Y_ = xg_OrigY + 130
			lo_Graphics.DrawLine(lr_WagePen, af_X_, af_Y_, af_X_ + 100, af_Y_)

			' Right-hand box 212 wide and 119 tall, split by rules at Y+192 and Y+236 into three
			' cells for FEIN, employee count and total wages. The data section prints
			' right-aligned values into these cells.
			af_X_ = xg_OrigX + 624
			af_Y_ = xg_OrigY + 151
			lo_Graphics.DrawRectangle(lr_WagePen, af_X_, af_Y_, 212, 119)

			af_X_ = xg_OrigX + 628
			af_Y_ = xg_OrigY + 153
			lo_Graphics.DrawString("Federal Identification number", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 624
			af_Y_ = xg_OrigY + 192
			lo_Graphics.DrawLine(lr_WagePen, af_X_, af_Y_, af_X_ + 212, af_Y_)

			af_X_ = xg_OrigX + 628
			af_Y_ = xg_OrigY + 194
			lo_Graphics.DrawString("Total number of employees reported", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 624
			af_Y_ = xg_OrigY + 236
			lo_Graphics.DrawLine(lr_WagePen, af_X_, af_Y_, af_X_ + 212, af_Y_)

			af_X_ = xg_OrigX + 628
			af_Y_ = xg_OrigY + 238
			lo_Graphics.DrawString("Total wages reported", lo_Font, xg_Brush, af_X_, af_Y_)

			lo_Font = SwitchFont(lo_Font, New Font("Arial", 8, FontStyle.Bold))
			af_X_ = xg_OrigX + 628
			af_Y_ = xg_OrigY + 255
			lo_Graphics.DrawString("$", lo_Font, xg_Brush, af_X_, af_Y_)

			af_X_ = xg_OrigX + 25
			af_Y_ = xg_OrigY + 297 - 5
			lo_Graphics.DrawLine(lr_WagePen, af_X_, af_Y_, af_X_ + 812, af_Y_)

			lo_Font = SwitchFont(lo_Font, New Font("Arial", 7.8, FontStyle.Bold))
			af_X_ = xg_OrigX + 25
			af_Y_ = xg_OrigY + 297
			lo_Graphics.DrawString("Complete ALL fields below in full for each employee. Form WR-1 is due by the last day of the month following the end of the quarter.", lo_Font, xg_Brush, af_X_, af_Y_)


			af_X_ = xg_OrigX + 25
			af_Y_ = xg_OrigY + 309
			lo_Graphics.DrawLine(lr_WagePen, af_X_, af_Y_, af_X_ + 812, af_Y_)

			For li_LineCount = 0 To 21
				af_X_ = xg_OrigX + 28
				af_Y_ = (xg_OrigY + 341) + CSng(li_LineCount * 30.4)
				lo_Graphics.DrawLine(lr_WagePen, af_X_, af_Y_, af_X_ + 812, af_Y_)
			Next

			' Column dividers for the SSN groups, name, dollars and cents. The X+243 and X+680
			' lines start 20 units higher, at Y+311, so they also split the heading band.
			af_X_ = xg_OrigX + 85
			af_Y_ = xg_OrigY + 331
			lo_Graphics.DrawLine(lr_WagePen, af_X_, af_Y_, af_X_, af_Y_ + 641 + 6)
			af_X_ = xg_OrigX + 143
			af_Y_ = xg_OrigY + 331
			lo_Graphics.DrawLine(lr_WagePen, af_X_, af_Y_, af_X_, af_Y_ + 641 + 6)
			af_X_ = xg_OrigX + 243
			af_Y_ = xg_OrigY + 311
			lo_Graphics.DrawLine(lr_WagePen, af_X_, af_Y_, af_X_, af_Y_ + 703)
			af_X_ = xg_OrigX + 680
			af_Y_ = xg_OrigY + 311
			lo_Graphics.DrawLine(lr_WagePen, af_X_, af_Y_, af_X_, af_Y_ + 703)
			af_X_ = xg_OrigX + 795
			af_Y_ = xg_OrigY + 331
			lo_Graphics.DrawLine(lr_WagePen, af_X_, af_Y_, af_X_, af_Y_ + 715 - 12)

			af_X_ = xg_OrigX + 28
			af_Y_ = xg_OrigY + 1014
			lo_Graphics.DrawLine(lr_WagePen, af_X_, af_Y_, af_X_ + 812, af_Y_)

			lo_Font = SwitchFont(lo_Font, New Font("Arial", 7, FontStyle.Bold))
			af_X_ = xg_OrigX + 57
			af_Y_ = xg_OrigY + 315
			lo_Graphics.DrawString("Employee Social Security Number", lo_Font, xg_Brush, af_X_, af_Y_)
			lo_Font = SwitchFont(lo_Font, New Font("Arial", 7, FontStyle.Regular))
			af_X_ = xg_OrigX + 49
			af_Y_ = xg_OrigY + 330
			' Sample digits written over each SSN column as a format guide, grouped 3-2-4 to match
			' how the data section splits each SSN.
			lo_Graphics.DrawString("123", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 109
			af_Y_ = xg_OrigY + 330
			lo_Graphics.DrawString("45", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 182
			af_Y_ = xg_OrigY + 330
			lo_Graphics.DrawString("6789", lo_Font, xg_Brush, af_X_, af_Y_)

			lo_Font = SwitchFont(lo_Font, New Font("Arial", 7, FontStyle.Bold))
			af_X_ = xg_OrigX + 294
			af_Y_ = xg_OrigY + 315
			lo_Graphics.DrawString("Name of employee", lo_Font, xg_Brush, af_X_, af_Y_)
			lo_Font = SwitchFont(lo_Font, New Font("Arial", 7, FontStyle.Regular))
			af_X_ = xg_OrigX + 384
			lo_Graphics.DrawString("(please print or type)", lo_Font, xg_Brush, af_X_, af_Y_)

			lo_Font = SwitchFont(lo_Font, New Font("Arial", 7, FontStyle.Bold))
			af_X_ = xg_OrigX + 479
			lo_Graphics.DrawString("List only one employee per line.", lo_Font, xg_Brush, af_X_, af_Y_)

			af_X_ = xg_OrigX + 287
			af_Y_ = xg_OrigY + 330
			lo_Graphics.DrawString("Last name", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 434
			lo_Graphics.DrawString("First name", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 579
			lo_Graphics.DrawString("Middle initial", lo_Font, xg_Brush, af_X_, af_Y_)

			af_X_ = xg_OrigX + 701
			af_Y_ = xg_OrigY + 315
			lo_Graphics.DrawString("Wages paid this quarter", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 721
			af_Y_ = xg_OrigY + 330
			lo_Graphics.DrawString("Dollars", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 801
			af_Y_ = xg_OrigY + 330
			lo_Graphics.DrawString("Cents", lo_Font, xg_Brush, af_X_, af_Y_)

			' Footer: reproduction notes, per-page totals labels with a 44x21 count box, and the
			' declaration, signature, date and contact line.
			lo_Font = SwitchFont(lo_Font, New Font("Arial", 7, FontStyle.Regular))
			af_X_ = xg_OrigX + 25
			af_Y_ = xg_OrigY + 993 - 3
			lo_Graphics.DrawString("This form may be reproduced.", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 25
			af_Y_ = xg_OrigY + 1005 - 3
			lo_Graphics.DrawString("If you need more space, use form WR-2", lo_Font, xg_Brush, af_X_, af_Y_)

			af_X_ = xg_OrigX + 251
			af_Y_ = xg_OrigY + 994 - 3
			lo_Graphics.DrawString("Total number of employees", lo_Font, xg_Brush, af_X_, af_Y_)
			af_Y_ = xg_OrigY + 1005 - 3
			lo_Graphics.DrawString("reported on this page:", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 374
			af_Y_ = xg_OrigY + 989 - 3
			lo_Graphics.DrawRectangle(lr_WagePen, af_X_, af_Y_, 44, 21)
			af_X_ = xg_OrigX + 574
			af_Y_ = xg_OrigY + 994 - 2
			lo_Graphics.DrawString("Total wages", lo_Font, xg_Brush, af_X_, af_Y_)
			af_Y_ = xg_OrigY + 1005 - 3
			lo_Graphics.DrawString("reported on this page:", lo_Font, xg_Brush, af_X_, af_Y_)

			lo_Font = SwitchFont(lo_Font, New Font("Arial", 8, FontStyle.Regular))
			af_X_ = xg_OrigX + 25
			af_Y_ = xg_OrigY + 1020
			lo_Graphics.DrawString("I declare that I have examined this report and to the best of my knowledge and belief it is true, correct and complete.", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 25
			af_Y_ = xg_OrigY + 1024 + 10
			lo_Graphics.DrawLine(lr_WagePen, af_X_, af_Y_, af_X_ + 812, af_Y_)

			lo_Font = SwitchFont(lo_Font, New Font("Arial", 7, FontStyle.Regular))
			af_X_ = xg_OrigX + 25
			af_Y_ = xg_OrigY + 1027 + 10
			lo_Graphics.DrawString("Signature", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 365
			af_Y_ = xg_OrigY + 1037 - 3
			lo_Graphics.DrawString("Date", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 565
			af_Y_ = xg_OrigY + 1040 - 3
			lo_Graphics.DrawString("Contact person and telephone number", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 25
			af_Y_ = xg_OrigY + 1071 - 3
			lo_Graphics.DrawLine(lr_WagePen, af_X_, af_Y_, af_X_ + 812, af_Y_)
			' Disposes the last font from the SwitchFont chain. The section above ends holding the
			' 7-point regular font.
			lo_Font.Dispose()


		End If

		Dim li_EECount As Integer


		' Data section. Every SelectSingleNode(...).InnerText below assumes the element exists; a
		' missing element yields Nothing and the InnerText call throws.
		If xg_PrArgs.IsDisplayed Or m_Mail Then

			' Builds the period text as the Quarter text, a slash and the Year text, drawn at the
			' quarter/year line.
			os_EECount = xg_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
			os_EECount &= "/" & xg_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText

			af_X_ = xg_OrigX_Plus + 150
			af_Y_ = xg_OrigY_Plus + 109
			lo_Graphics.DrawString(os_EECount, xg_TextFont, xg_Brush, af_X_, af_Y_)



			' The employer name sets the starting Y. The DBA line and each address line then step
			' down by lf_LineSpace from it.
			af_X_ = xg_OrigX_Plus + 270
			af_Y_ = xg_OrigY_Plus + 160
			os_EECount = xg_PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText

			lo_Graphics.DrawString(os_EECount, xg_TextFont, xg_Brush, af_X_, af_Y_)

			os_EECount = xg_PrArgs.RpXML.SelectSingleNode("//Company/DoingBusinessAs").InnerText
			' The DBA line is drawn only when DoingBusinessAs has text, and it takes one line
			' step, so the address starts one line lower when it is present.
			If os_EECount.Length > 0 Then
				af_X_ = xg_OrigX_Plus + 270
				af_Y_ += lf_LineSpace
				lo_Graphics.DrawString("DBA: " & os_EECount, xg_TextFont, xg_Brush, af_X_, af_Y_)
			End If

			Dim lo_Address As cPrAddress

			' cPrAddress is built from the Company node, and each element of its Lines array is
			' drawn one lf_LineSpace below the previous one, starting after the name or DBA line.
			lo_Address = New cPrAddress(xg_PrArgs.RpXML.SelectSingleNode("//Company"))

			af_X_ = xg_OrigX_Plus + 270
			For li_LineCount = 0 To lo_Address.Lines.GetUpperBound(0)
				af_Y_ += lf_LineSpace
				lo_Graphics.DrawString(lo_Address.Lines(li_LineCount), xg_TextFont, xg_Brush, af_X_, af_Y_)
			Next

			os_EECount = xg_PrArgs.RpXML.SelectSingleNode("//Company/FEIN").InnerText

			' Right-aligns the FEIN by subtracting its measured width from X+790. For example,
			' text 80 units wide starts at 710 and ends at 790.
			af_X_ = xg_OrigX_Plus + 790 - lo_Graphics.MeasureString(os_EECount, xg_TextFont).Width
			af_Y_ = xg_OrigY_Plus + 167
			lo_Graphics.DrawString(os_EECount, xg_TextFont, xg_Brush, af_X_, af_Y_)

			' The figure shown in the total-pages slot is LastPage minus one, e.g. a LastPage of 4
			' prints "3". CInt throws if LastPage is not numeric.
			os_EECount = CStr(CInt(xg_PrArgs.RpXML.SelectSingleNode("//WageList/LastPage").InnerText) - 1)

			af_X_ = xg_OrigX_Plus + 790 - lo_Graphics.MeasureString(os_EECount, xg_TextFont).Width
			af_Y_ = xg_OrigY_Plus + 108
			lo_Graphics.DrawString(os_EECount, xg_TextFont, xg_Brush, af_X_, af_Y_)

			' The report-wide employee count and UI wage total are printed as stored in WageList,
			' right-aligned at X+790 like the FEIN. Unlike per-employee wages, they are not split
			' into dollars and cents.
			os_EECount = xg_PrArgs.RpXML.SelectSingleNode("//WageList/Employees").InnerText

			af_X_ = xg_OrigX_Plus + 790 - lo_Graphics.MeasureString(os_EECount, xg_TextFont).Width
			af_Y_ = xg_OrigY_Plus + 208
			lo_Graphics.DrawString(os_EECount, xg_TextFont, xg_Brush, af_X_, af_Y_)

			os_EECount = xg_PrArgs.RpXML.SelectSingleNode("//WageList/UIWages").InnerText

			af_X_ = xg_OrigX_Plus + 790 - lo_Graphics.MeasureString(os_EECount, xg_TextFont).Width
			af_Y_ = xg_OrigY_Plus + 246
			lo_Graphics.DrawString(os_EECount, xg_TextFont, xg_Brush, af_X_, af_Y_)


			' Row index for the employees on this page. It is used only to compute each row's Y,
			' and nothing stops more employees than the 22 drawn rows from being placed below the
			' grid.
			li_EECount = 0
			For Each lo_EE In ax_PageNode.SelectNodes("Employee")

				' Each row's text sits 7 units below its row line, so row 3 is drawn at Y_Plus +
				' 348 + 3 × 30.4 = 439.2.
				af_Y_ = xg_OrigY_Plus + 341 + 7 + (li_EECount * 30.4F)

				os_EECount = lo_EE.SelectSingleNode("SSAN").InnerText

				' Only an 11-character SSN is printed, split by position into 3, 2 and 4
				' characters: "123-45-6789" gives "123", "45" and "6789". Positions 3 and 6 are
				' skipped as separators, and any other length leaves the SSN cells blank.
				If os_EECount.Length = 11 Then
					af_X_ = xg_OrigX_Plus + 35
					lo_Graphics.DrawString(os_EECount.Substring(0, 3), xg_TextFont, xg_Brush, af_X_, af_Y_)
					af_X_ = xg_OrigX_Plus + 95
					lo_Graphics.DrawString(os_EECount.Substring(4, 2), xg_TextFont, xg_Brush, af_X_, af_Y_)
					af_X_ = xg_OrigX_Plus + 165
					lo_Graphics.DrawString(os_EECount.Substring(7, 4), xg_TextFont, xg_Brush, af_X_, af_Y_)
				End If


				os_EECount = lo_EE.SelectSingleNode("LastName").InnerText
				af_X_ = xg_OrigX_Plus + 250
				lo_Graphics.DrawString(os_EECount, xg_TextFont, xg_Brush, af_X_, af_Y_)

				os_EECount = lo_EE.SelectSingleNode("FirstName").InnerText
				af_X_ = xg_OrigX_Plus + 425
				lo_Graphics.DrawString(os_EECount, xg_TextFont, xg_Brush, af_X_, af_Y_)


				os_EECount = lo_EE.SelectSingleNode("MiddleName").InnerText

				' Only the first character of MiddleName is printed as the middle initial, and an
				' empty value prints nothing.
				If os_EECount.Length > 0 Then
					os_EECount = os_EECount.Substring(0, 1)
					af_X_ = xg_OrigX_Plus + 600
					lo_Graphics.DrawString(os_EECount, xg_TextFont, xg_Brush, af_X_, af_Y_)
				End If

				' The wage text is split at its first "." into a dollars part and a cents part.
				' For "1234.56", IndexOf returns 4, giving "1234" and "56". The value must contain
				' a "."; otherwise IndexOf returns -1 and Substring(0, -1) throws.
				os_EECount = lo_EE.SelectSingleNode("UIWages").InnerText

				li_WagePos = os_EECount.IndexOf(".")

				as_Work = os_EECount.Substring(0, li_WagePos)

				af_OrigX = lo_Graphics.MeasureString(as_Work, xg_TextFont).Width

				os_EECount = os_EECount.Substring(li_WagePos + 1)

				' Dollars are right-aligned so they end at X_Plus+775 (drawn at 775 minus their
				' measured width). Cents start at a fixed X_Plus+796.
				lo_Graphics.DrawString(as_Work, xg_TextFont, xg_Brush, xg_OrigX_Plus + (775 - af_OrigX), af_Y_)
				lo_Graphics.DrawString(os_EECount, xg_TextFont, xg_Brush, xg_OrigX_Plus + 796, af_Y_)

				li_EECount += 1
			Next

			' The page's employee count comes from the page node, not the report-wide WageList
			' total, and is right-aligned to end at X_Plus+400.
			os_EECount = ax_PageNode.SelectSingleNode("EmployeeCount").InnerText


			af_X_ = xg_OrigX_Plus + 400 - lo_Graphics.MeasureString(os_EECount, xg_TextFont).Width
			af_Y_ = xg_OrigY_Plus + 985
			lo_Graphics.DrawString(os_EECount, xg_TextFont, xg_Brush, af_X_, af_Y_)

			' The page wage total is split at "." the same way as each row, so it also needs a
			' decimal point. On this line the cents start at X_Plus+790 rather than the 796 used
			' for the rows.
			os_EECount = ax_PageNode.SelectSingleNode("UIWages").InnerText

			li_WagePos = os_EECount.IndexOf(".")

			as_Work = os_EECount.Substring(0, li_WagePos)

			af_OrigX = lo_Graphics.MeasureString(as_Work, xg_TextFont).Width

			os_EECount = os_EECount.Substring(li_WagePos + 1)

			af_Y_ = xg_OrigY_Plus + 985
			lo_Graphics.DrawString(as_Work, xg_TextFont, xg_Brush, xg_OrigX_Plus + (775 - af_OrigX), af_Y_)
			lo_Graphics.DrawString(os_EECount, xg_TextFont, xg_Brush, xg_OrigX_Plus + 790, af_Y_)

			' Contact name and telephone are joined with two spaces and right-aligned to end at
			' X_Plus+820.
			os_EECount = xg_PrArgs.RpXML.SelectSingleNode("//Contact/Name").InnerText
			os_EECount &= "  " & xg_PrArgs.RpXML.SelectSingleNode("//Contact/Telephone").InnerText

			af_X_ = xg_OrigX_Plus + 820 - lo_Graphics.MeasureString(os_EECount, xg_TextFont).Width
			af_Y_ = xg_OrigY_Plus + 1039
			lo_Graphics.DrawString(os_EECount, xg_TextFont, xg_Brush, af_X_, af_Y_)

		End If

		' Disposes the pens created above. lo_Graphics is only set to Nothing, because the
		' Graphics object comes from xg_PrArgs and is not disposed here.
		lr_WagePen.Dispose()
		lr_BorderPen.Dispose()
		lo_Graphics = Nothing

	End Sub

	''' <summary>
	''' Draws a Form WR-2 continuation sheet: header artwork, an employer/FEIN/page-number line, up
	''' to 26 employee rows and per-page totals. It follows the same two-gate structure as
	''' Print_Primary but has no employer address, report totals or contact block.
	''' </summary>
	Public Sub Print_Continuation(ByVal ax_PageNode As XmlNode)

		Dim os_EECount As String = ""
		Dim li_LineCount As Integer
		Dim lf_LineSpace As Single
		Dim lr_WagePen As Pen
		Dim lr_BorderPen As Pen
		Dim lo_EE As XmlNode
		Dim li_WagePos As Integer
		Dim as_Work As String
		Dim af_X_ As Single
		Dim af_Y_ As Single
		Dim af_OrigX As Single
		Dim lo_Graphics As Graphics
		Dim lo_Font As Font

		' Unlike the primary page, both origins shift by the same 25 units here, so the data
		' offsets below are not interchangeable with those in Print_Primary.
		xg_OrigX -= 25
		xg_OrigY -= 25
		xg_OrigX_Plus -= 25
		xg_OrigY_Plus -= 25

		lr_WagePen = New Pen(Drawing.Color.Black)
		lr_BorderPen = New Pen(Drawing.Color.Black)
		lr_BorderPen.Width = 3

		lo_Graphics = xg_PrArgs.Graphics

		' Same early exit as the primary page: only Header and NoPermission output, with the pens
		' disposed before Return.
		If Not xg_PrintNeeded Then

			af_Y_ = Header(" ", " ", "None")
			af_X_ = xg_OrigX_Plus
			NoPermission(af_X_, af_Y_)
			lr_WagePen.Dispose()
			lr_BorderPen.Dispose()
			Return

		End If

		lf_LineSpace = lo_Graphics.MeasureString("X", xg_TextFont).Height * 0.8F


		' Form artwork section for the continuation sheet, gated the same way as on the primary
		' page.
		If xg_PrArgs.IsDisplayed Or m_Disp Then

			Dim lk_Image As New Bitmap(My.Resources.MA_DOR)
			lk_Image.MakeTransparent(Color.White)
			af_X_ = xg_OrigX + 25
			af_Y_ = xg_OrigY + 20
			lo_Graphics.DrawImage(lk_Image, af_X_, af_Y_, 75, 75)
			lk_Image.Dispose()
			lo_Font = New Font("Arial", 15, FontStyle.Regular)
			af_X_ = xg_OrigX + 368
			af_Y_ = xg_OrigY + 40
			lo_Graphics.DrawString("Form WR-2", lo_Font, xg_Brush, af_X_, af_Y_)

			lo_Font = SwitchFont(lo_Font, New Font("Arial", 15, FontStyle.Bold))
			af_X_ = xg_OrigX + 308
			af_Y_ = xg_OrigY + 61
			lo_Graphics.DrawString("Continuation Sheet for", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 200
			af_Y_ = xg_OrigY + 82
			lo_Graphics.DrawString("Employer's Quarterly Report of Wages Paid", lo_Font, xg_Brush, af_X_, af_Y_)

			lo_Font = SwitchFont(lo_Font, New Font("Arial", 8, FontStyle.Regular))
			af_X_ = xg_OrigX + 730
			af_Y_ = xg_OrigY + 34
			lo_Graphics.DrawString("Rev. 2/04", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 730
			af_Y_ = xg_OrigY + 49
			lo_Graphics.DrawLine(lr_WagePen, af_X_, af_Y_, af_X_ + 90, af_Y_)
			lo_Font = SwitchFont(lo_Font, New Font("Arial", 8.5, FontStyle.Bold))
			af_X_ = xg_OrigX + 730
			af_Y_ = xg_OrigY + 52
			lo_Graphics.DrawString("Massachusetts", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 730
			af_Y_ = xg_OrigY + 66
			lo_Graphics.DrawLine(lr_WagePen, af_X_, af_Y_, af_X_ + 90, af_Y_)
			af_X_ = xg_OrigX + 730
			af_Y_ = xg_OrigY + 69
			lo_Graphics.DrawString("Department of", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 730
			af_Y_ = xg_OrigY + 83
			lo_Graphics.DrawLine(lr_WagePen, af_X_, af_Y_, af_X_ + 90, af_Y_)
			af_X_ = xg_OrigX + 730
			af_Y_ = xg_OrigY + 86
			lo_Graphics.DrawString("Revenue", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 730
			af_Y_ = xg_OrigY + 100
			lo_Graphics.DrawLine(lr_WagePen, af_X_, af_Y_, af_X_ + 90, af_Y_)

			' Heavy rule 800 wide under the title block. The grid on this sheet is 800 wide,
			' versus 806 and 812 on the primary form.
			af_X_ = xg_OrigX + 25
			af_Y_ = xg_OrigY + 113
			lo_Graphics.DrawLine(lr_BorderPen, af_X_, af_Y_, af_X_ + 800, af_Y_)


			For li_LineCount = 0 To 26
				af_X_ = xg_OrigX + 25
				af_Y_ = (xg_OrigY + 136) + CSng(li_LineCount * 33.2)
				lo_Graphics.DrawLine(lr_WagePen, af_X_, af_Y_, af_X_ + 800, af_Y_)
			Next

			' The SSN and cents dividers start at Y+193, below the heading. The name and dollars
			' dividers start at Y+169 so they also split the heading band.
			af_X_ = xg_OrigX + 76
			af_Y_ = (xg_OrigY + 203) - 10
			lo_Graphics.DrawLine(lr_WagePen, af_X_, af_Y_, af_X_, af_Y_ + 774)
			af_X_ = xg_OrigX + 134
			af_Y_ = (xg_OrigY + 203) - 10
			lo_Graphics.DrawLine(lr_WagePen, af_X_, af_Y_, af_X_, af_Y_ + 774)
			af_X_ = xg_OrigX + 234
			af_Y_ = xg_OrigY + 169
			lo_Graphics.DrawLine(lr_WagePen, af_X_, af_Y_, af_X_, af_Y_ + 830)
			af_X_ = xg_OrigX + 665
			af_Y_ = xg_OrigY + 169
			lo_Graphics.DrawLine(lr_WagePen, af_X_, af_Y_, af_X_, af_Y_ + 830)
			af_X_ = xg_OrigX + 783
			af_Y_ = (xg_OrigY + 203) - 10
			lo_Graphics.DrawLine(lr_WagePen, af_X_, af_Y_, af_X_, af_Y_ + 807)

			' Header labels for the employer band and the employee column headings. Their X
			' positions match the column dividers drawn above.
			lo_Font = SwitchFont(lo_Font, New Font("Arial", 9, FontStyle.Regular))
			af_X_ = xg_OrigX + 25
			af_Y_ = xg_OrigY + 117
			lo_Graphics.DrawString("Please print or type.", lo_Font, xg_Brush, af_X_, af_Y_)

			lo_Font = SwitchFont(lo_Font, New Font("Arial", 7, FontStyle.Regular))
			af_X_ = xg_OrigX + 25
			af_Y_ = xg_OrigY + 138
			lo_Graphics.DrawString("Name of employer", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 423
			af_Y_ = xg_OrigY + 138
			lo_Graphics.DrawString("Federal Identification number", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 725
			af_Y_ = xg_OrigY + 138
			lo_Graphics.DrawString("Page number", lo_Font, xg_Brush, af_X_, af_Y_)

			lo_Font = SwitchFont(lo_Font, New Font("Arial", 7, FontStyle.Bold))
			af_X_ = xg_OrigX + 48
			af_Y_ = xg_OrigY + 171
			lo_Graphics.DrawString("Employee Social Security Number", lo_Font, xg_Brush, af_X_, af_Y_)
			lo_Font = SwitchFont(lo_Font, New Font("Arial", 7, FontStyle.Regular))
			af_X_ = xg_OrigX + 40
			af_Y_ = xg_OrigY + 190
			lo_Graphics.DrawString("123", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 100
			af_Y_ = xg_OrigY + 190
			lo_Graphics.DrawString("45", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 173
			af_Y_ = xg_OrigY + 190
			lo_Graphics.DrawString("6789", lo_Font, xg_Brush, af_X_, af_Y_)

			lo_Font = SwitchFont(lo_Font, New Font("Arial", 7, FontStyle.Bold))
			af_X_ = xg_OrigX + 360
			af_Y_ = xg_OrigY + 171
			lo_Graphics.DrawString("Name of employee", lo_Font, xg_Brush, af_X_, af_Y_)
			lo_Font = SwitchFont(lo_Font, New Font("Arial", 7, FontStyle.Regular))
			af_X_ = xg_OrigX + 450
			af_Y_ = xg_OrigY + 171
			lo_Graphics.DrawString("(please print or type)", lo_Font, xg_Brush, af_X_, af_Y_)

			lo_Font = SwitchFont(lo_Font, New Font("Arial", 7, FontStyle.Bold))
			af_X_ = xg_OrigX + 278
			af_Y_ = xg_OrigY + 190
			lo_Graphics.DrawString("Last name", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 425
			af_Y_ = xg_OrigY + 190
			lo_Graphics.DrawString("First name", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 570
			af_Y_ = xg_OrigY + 190
			lo_Graphics.DrawString("Middle initial", lo_Font, xg_Brush, af_X_, af_Y_)

			af_X_ = xg_OrigX + 692
			af_Y_ = xg_OrigY + 171
			lo_Graphics.DrawString("Wages paid this quarter", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 712
			af_Y_ = xg_OrigY + 190
			lo_Graphics.DrawString("Dollars", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 792
			af_Y_ = xg_OrigY + 190
			lo_Graphics.DrawString("Cents", lo_Font, xg_Brush, af_X_, af_Y_)

			' Per-page totals labels and the 44x21 count box near the bottom, followed by the
			' attach and reproduction notes.
			lo_Font = SwitchFont(lo_Font, New Font("Arial", 7, FontStyle.Regular))
			af_X_ = xg_OrigX + 242
			af_Y_ = xg_OrigY + 974
			lo_Graphics.DrawString("Total number of employees", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 242
			af_Y_ = xg_OrigY + 985
			lo_Graphics.DrawString("reported on this page:", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 368
			af_Y_ = xg_OrigY + 975
			lo_Graphics.DrawRectangle(lr_WagePen, af_X_, af_Y_, 44, 21)
			af_X_ = xg_OrigX + 565
			af_Y_ = xg_OrigY + 974
			lo_Graphics.DrawString("Total wages", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 565
			af_Y_ = xg_OrigY + 985
			lo_Graphics.DrawString("reported on this page:", lo_Font, xg_Brush, af_X_, af_Y_)

			lo_Font = SwitchFont(lo_Font, New Font("Arial", 8, FontStyle.Bold))
			af_X_ = xg_OrigX + 290
			af_Y_ = xg_OrigY + 1005
			lo_Graphics.DrawString("Attach to Employer's Quarterly Report Form WR-1.", lo_Font, xg_Brush, af_X_, af_Y_)
			af_X_ = xg_OrigX + 342
			af_Y_ = xg_OrigY + 1025
			lo_Graphics.DrawString("This form may be reproduced.", lo_Font, xg_Brush, af_X_, af_Y_)
			lo_Font.Dispose()


		End If

		Dim li_EECount As Integer


		' Data section for the continuation sheet. Employer name, FEIN and page number share one
		' baseline at Y_Plus+152.
		If xg_PrArgs.IsDisplayed Or m_Mail Then

			af_X_ = xg_OrigX_Plus + 28
			af_Y_ = xg_OrigY_Plus + 152
			os_EECount = xg_PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText

			lo_Graphics.DrawString(os_EECount, xg_TextFont, xg_Brush, af_X_, af_Y_)

			af_X_ = xg_OrigX_Plus + 430
			af_Y_ = xg_OrigY_Plus + 152
			os_EECount = xg_PrArgs.RpXML.SelectSingleNode("//Company/FEIN").InnerText

			lo_Graphics.DrawString(os_EECount, xg_TextFont, xg_Brush, af_X_, af_Y_)

			af_X_ = xg_OrigX_Plus + 750
			af_Y_ = xg_OrigY_Plus + 152
			' The printed page number is the requested page minus one, so page 2 prints as
			' continuation sheet "1".
			os_EECount = CStr(xg_PrArgs.Page - 1)

			lo_Graphics.DrawString(os_EECount, xg_TextFont, xg_Brush, af_X_, af_Y_)


			li_EECount = 0

			' Row Y is derived from the loop counter, so employees are drawn in document order
			' with no limit on how many rows are placed.
			For Each lo_EE In ax_PageNode.SelectNodes("Employee")

				' Rows start at Y_Plus+215 and step by 33.2, matching the artwork grid spacing;
				' the third employee (index 2) is drawn at 215 + 66.4 = 281.4.
				af_Y_ = xg_OrigY_Plus + 215 + (li_EECount * 33.2F)

				os_EECount = lo_EE.SelectSingleNode("SSAN").InnerText

				' The same 11-character, 3-2-4 positional SSN split as the primary page, drawn at
				' the same X offsets, with other lengths left blank.
				If os_EECount.Length = 11 Then
					af_X_ = xg_OrigX_Plus + 35
					lo_Graphics.DrawString(os_EECount.Substring(0, 3), xg_TextFont, xg_Brush, af_X_, af_Y_)
					af_X_ = xg_OrigX_Plus + 95
					lo_Graphics.DrawString(os_EECount.Substring(4, 2), xg_TextFont, xg_Brush, af_X_, af_Y_)
					af_X_ = xg_OrigX_Plus + 165
					lo_Graphics.DrawString(os_EECount.Substring(7, 4), xg_TextFont, xg_Brush, af_X_, af_Y_)
				End If


				os_EECount = lo_EE.SelectSingleNode("LastName").InnerText
				af_X_ = xg_OrigX_Plus + 250
				lo_Graphics.DrawString(os_EECount, xg_TextFont, xg_Brush, af_X_, af_Y_)

				os_EECount = lo_EE.SelectSingleNode("FirstName").InnerText
				af_X_ = xg_OrigX_Plus + 425
				lo_Graphics.DrawString(os_EECount, xg_TextFont, xg_Brush, af_X_, af_Y_)


				os_EECount = lo_EE.SelectSingleNode("MiddleName").InnerText
				If os_EECount.Length > 0 Then
					os_EECount = os_EECount.Substring(0, 1)
					af_X_ = xg_OrigX_Plus + 600
					lo_Graphics.DrawString(os_EECount, xg_TextFont, xg_Brush, af_X_, af_Y_)
				End If

				' Wage split at the first "." as on the primary page, so a value without a decimal
				' point throws. Cents here start at X_Plus+790.
				os_EECount = lo_EE.SelectSingleNode("UIWages").InnerText

				li_WagePos = os_EECount.IndexOf(".")

				as_Work = os_EECount.Substring(0, li_WagePos)

				af_OrigX = lo_Graphics.MeasureString(as_Work, xg_TextFont).Width

				os_EECount = os_EECount.Substring(li_WagePos + 1)

				lo_Graphics.DrawString(as_Work, xg_TextFont, xg_Brush, xg_OrigX_Plus + (775 - af_OrigX), af_Y_)
				lo_Graphics.DrawString(os_EECount, xg_TextFont, xg_Brush, xg_OrigX_Plus + 790, af_Y_)

				li_EECount += 1
			Next


			' Page totals come from the page node and are drawn at Y_Plus+978. The count is
			' right-aligned to X_Plus+400, and the wages use the dollars/cents split.
			os_EECount = ax_PageNode.SelectSingleNode("EmployeeCount").InnerText

			af_X_ = xg_OrigX_Plus + 400 - lo_Graphics.MeasureString(os_EECount, xg_TextFont).Width
			af_Y_ = xg_OrigY_Plus + 978
			lo_Graphics.DrawString(os_EECount, xg_TextFont, xg_Brush, af_X_, af_Y_)


			os_EECount = ax_PageNode.SelectSingleNode("UIWages").InnerText

			li_WagePos = os_EECount.IndexOf(".")

			as_Work = os_EECount.Substring(0, li_WagePos)
			af_OrigX = lo_Graphics.MeasureString(as_Work, xg_TextFont).Width
			os_EECount = os_EECount.Substring(li_WagePos + 1)

			af_Y_ = xg_OrigY_Plus + 978

			lo_Graphics.DrawString(as_Work, xg_TextFont, xg_Brush, xg_OrigX_Plus + (775 - af_OrigX), af_Y_)
			lo_Graphics.DrawString(os_EECount, xg_TextFont, xg_Brush, xg_OrigX_Plus + 790, af_Y_)

		End If

		' Releases the pens. The Graphics object still belongs to xg_PrArgs, so only the local
		' reference is cleared.
		lr_WagePen.Dispose()
		lr_BorderPen.Dispose()
		lo_Graphics = Nothing

	End Sub


End Class
