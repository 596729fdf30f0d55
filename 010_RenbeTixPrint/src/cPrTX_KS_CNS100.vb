' Renders a two-part state quarterly wage report and unemployment tax return onto the Graphics
' surface held in prArgs, taking every value from the report XML in prArgs.RpXML. The constructor
' stores the arguments, calls SetConstants and turns the requested output type into three layer
' flags. Print looks up the current page node and sends primary pages to PrintPrimary and all
' other pages to PrintContSheet. Each page routine shifts the inherited origins, checks the
' inherited Permission flag, then draws up to three layers in order: form artwork, header data,
' and employee rows with totals. Each layer runs when the page is displayed on screen or when its
' flag is set, and drawing objects are released through DisposeDrawingObjects and ReplaceFont.
Option Strict Off
Option Explicit On

Public Class cPrTX_KS_CNS100

	Inherits cPrBase



	''' <summary>
	''' Set only by the constructor. fr gates the form artwork, fs gates the header data on the
	''' primary page, and ft gates the employee rows and totals; PrintContSheet draws its data when
	''' either fs or ft is set.
	''' </summary>
	Private fr As Boolean
	Private fs As Boolean
	Private ft As Boolean


	''' <summary>
	''' Pattern passed to Format for the quarter ending date on both page kinds, so the last day of
	''' March 2009 prints as 03/31/2009; the signature date on the primary page uses the culture's
	''' short date instead.
	''' </summary>
	Private DateFormat As String = "MM/dd/yyyy"

	''' <summary>
	''' Stores the page arguments before SetConstants runs, then derives the layer flags from the
	''' requested output type.
	''' </summary>
	Public Sub New(ByVal au_PrArgs As cPrBase.PrArgsType)
		MyBase.New()

		prArgs = au_PrArgs
		SetConstants()
		
		' Both sets all three flags, RptOnly clears only fr, and EnvelopeOnly keeps only ft. Any
		' other OutputType matches no Case, so all three stay False and only an on-screen display
		' (IsDisplayed) draws anything.
		Select Case prArgs.OutputType
			Case PrArgsType.OutputTypes.Both
				fr = True
				fs = True
				ft = True
			Case PrArgsType.OutputTypes.RptOnly
				fr = False
				fs = True
				ft = True
			Case PrArgsType.OutputTypes.EnvelopeOnly
				fr = False
				fs = False
				ft = True
		End Select
	End Sub

	''' <summary>
	''' Chooses the layout for the page number in prArgs.Page by reading the PageType text of the
	''' matching Page element. Only the exact text Primary selects the first-page layout; any other
	''' text, including an empty one, goes to the continuation layout together with the page node.
	''' </summary>
	Public Sub Print()
		Dim xmlPage As System.Xml.XmlNode
		Dim strPageType As String

		' The page number is concatenated straight into the XPath predicate, so page 3 yields
		' //Page[@Number=3]. If no Page element has that number, or it has no PageType child,
		' SelectSingleNode returns Nothing and the InnerText access throws.
		xmlPage = prArgs.RpXML.SelectSingleNode("//Page[@Number=" & prArgs.Page & "]")
		strPageType = xmlPage.SelectSingleNode("PageType").InnerText
		If strPageType = "Primary" Then
			PrintPrimary()
		Else
			PrintContSheet(xmlPage)
		End If

	End Sub

	''' <summary>
	''' Draws the first page: the form artwork (logo, titles, item labels, grids), then the employer
	''' block, account digits, period and rate, then the page-one employee rows, all the money
	''' items, counts, phone and date. Artwork positions are offsets from physX/physY and data
	''' positions from physEnvX/physEnvY, so the two layers are placed from separate origins.
	''' </summary>
	Friend Sub PrintPrimary()
		Dim bmp As Bitmap
		Dim brHeader As SolidBrush
		Dim fnt As Font
		Dim penBlack15 As Pen
		Dim penBlack20 As Pen
		Dim penBlack30 As Pen
		Dim penDashBold20 As Pen
		Dim penDarkGray As Pen

		' Pens of width 1.5, 2 and 3 draw the heavier rules of the grid; drawPen from the base
		' class draws the ordinary ones and penDarkGray the row rules.
		penBlack15 = New Pen(Color.Black)
		penBlack15.Width = 1.5

		penBlack20 = New Pen(Color.Black)
		penBlack20.Width = 2

		penBlack30 = New Pen(Color.Black)
		penBlack30.Width = 3


		' double dash
		penDashBold20 = New Pen(Color.Black)
		penDashBold20.DashStyle = Drawing2D.DashStyle.Dot

		' gray
		penDarkGray = New Pen(Color.DarkGray)
		penDarkGray.Width = 1

		' White brush for text drawn on top of the filled header bars, so that text stands out
		' from the fill.
		brHeader = New SolidBrush(Color.White)

		' Adjust postion for green card
		physX = physX - 24
		' The shift writes to the inherited fields themselves, moving both the artwork origin and
		' the data origin 24 units left and 16 up before anything is drawn; every coordinate below
		' is relative to the shifted values.
		physY = physY - 16
		physEnvX = physEnvX - 24
		physEnvY = physEnvY - 16

		'***********************************************************************************************

		Dim gr As Graphics
		Dim fontLineHeight As Single
		Dim aryAddr As cPrAddress
		Dim myStr As String
		Dim sngX, sngY As Single
		Dim xRepeat As Integer
		Dim sngXOffset As Single

		' The Graphics object belongs to prArgs; this routine draws on it but never disposes it,
		' and only clears its own reference at the end.
		gr = prArgs.Graphics
		fontLineHeight = gr.MeasureString("X", drawFontPlain).Height * 0.8

		' Without permission the page shows only the header from Header and the NoPermission
		' notice at the data origin. The pens and brush made above are released before the early
		' return, and no report data is read.
		If Not Permission Then
			sngY = Header("", "", "None")
			sngX = physEnvX
			NoPermission(sngX, sngY)
			DisposeDrawingObjects(penBlack15, penBlack20, penBlack30, penDashBold20, penDarkGray, brHeader)
			Return
		End If

		' Form artwork layer, drawn for on-screen display or when fr is set, which only the Both
		' output type does.
		If prArgs.IsDisplayed Or fr Then

			' A new Bitmap is built from the resource image so MakeTransparent works on that copy;
			' white pixels become transparent so the logo does not cover anything drawn under it.
			bmp = New Bitmap(My.Resources.KS_DOL_Logo)
			bmp.MakeTransparent(Color.White)
			sngX = physX + 32
			sngY = physY + 11
			gr.DrawImage(bmp, sngX, sngY, 180, 70)

			' fnt starts with a fresh font here; every later change goes through ReplaceFont so
			' the font being replaced is disposed as the next one is taken.
			fnt = New Font("Arial", 15.6, FontStyle.Bold)
			sngX = physX + 552
			sngY = physY + 11
			gr.DrawString("QUARTERLY", fnt, drawBrush, sngX, sngY)
			sngX = physX + 525
			sngY = physY + 34
			gr.DrawString("WAGE REPORT &", fnt, drawBrush, sngX, sngY)
			sngX = physX + 452
			sngY = physY + 57
			gr.DrawString("UNEMPLOYMENT TAX RETURN", fnt, drawBrush, sngX, sngY)


			' Thin-framed box beside the logo that holds the two lines about online filing.
			sngX = physX + 238
			sngY = physY + 49
			gr.DrawRectangle(penBlack15, sngX, sngY, 176, 28)

			fnt = ReplaceFont(fnt, New Font("Times New Roman", 8.7, FontStyle.Regular))
			sngX = physX + 241
			sngY = physY + 51
			gr.DrawString("This report can be filed online at:", fnt, drawBrush, sngX, sngY)
			fnt = ReplaceFont(fnt, New Font("Times New Roman", 8.7, FontStyle.Bold))
			sngX = physX + 268
			sngY = physY + 62
			gr.DrawString("www.uitax.dol.ks.gov", fnt, drawBrush, sngX, sngY)

			fnt = ReplaceFont(fnt, New Font("Arial", 7.5, FontStyle.Bold))
			sngX = physX + 34
			sngY = physY + 89
			gr.DrawString("NOTICE:", fnt, drawBrush, sngX, sngY)

			fnt = ReplaceFont(fnt, New Font("Arial", 7.5, FontStyle.Regular))
			myStr = "By submitting your payment by check, you are consenting to the department processing your check by using your routing numbers to initiate an electronic"
			sngX = physX + 83
			sngY = physY + 89
			gr.DrawString(myStr, fnt, drawBrush, sngX, sngY)

			myStr = "funds transfer.  If you do not want to electronically transfer funds from your bank account you must submit a money order or use a credit card for payment."
			sngX = physX + 34
			sngY = physY + 101
			gr.DrawString(myStr, fnt, drawBrush, sngX, sngY)


			sngX = physX + 161
			sngY = physY + 129
			gr.DrawString("1.  Employer's Name and Address", fnt, drawBrush, sngX, sngY)

			sngX = physX + 469
			sngY = physY + 129
			gr.DrawString("2.   Account", fnt, drawBrush, sngX, sngY)
			sngX = physX + 469
			sngY = physY + 142
			gr.DrawString("      Number", fnt, drawBrush, sngX, sngY)

			' Printing 6 blocks of underline
			sngXOffset = 0
			' Six 24-unit underlines, one per account digit. The offset grows before it is used,
			' so the first line starts at physX + 537 and the sixth at physX + 682, 29 apart; the
			' account digits drawn later use the same 29 step.
			For xRepeat = 0 To 5
				sngXOffset = sngXOffset + 29
				sngX = physX + 508 + sngXOffset
				sngY = physY + 152
				gr.DrawLine(drawPen, sngX, sngY, sngX + 24, sngY)
			Next

			' Small box to the right of the account number underlines.
			sngX = physX + 715
			sngY = physY + 123
			gr.DrawRectangle(drawPen, sngX, sngY, 43, 30)

			sngX = physX + 469
			sngY = physY + 159
			gr.DrawString("3.   Quarter Ending", fnt, drawBrush, sngX, sngY)

			sngX = physX + 469
			sngY = physY + 175
			gr.DrawString("      MM/DD/YYYY", fnt, drawBrush, sngX, sngY)


			sngX = physX + 666

			sngY = physY + 159
			gr.DrawString("Quarter", fnt, drawBrush, sngX, sngY)

			sngX = physX + 683
			sngY = physY + 175
			gr.DrawString("Year", fnt, drawBrush, sngX, sngY)

			' Quarter/year box 80 wide and 34 high, split by a vertical at physX + 740 and a
			' horizontal at physY + 168 into Q and YYYY label cells above and value cells below,
			' where the quarter and year are later drawn at 723 and 748.
			sngX = physX + 715
			sngY = physY + 155
			gr.DrawRectangle(drawPen, sngX, sngY, 80, 34)

			sngX = physX + 740
			sngY = physY + 155
			gr.DrawLine(drawPen, sngX, sngY, sngX, sngY + 34)

			sngX = physX + 715
			sngY = physY + 168
			gr.DrawLine(drawPen, sngX, sngY, sngX + 80, sngY)

			sngX = physX + 723
			sngY = physY + 157
			gr.DrawString("Q", fnt, drawBrush, sngX, sngY)

			sngX = physX + 753
			sngY = physY + 157
			gr.DrawString("YYYY", fnt, drawBrush, sngX, sngY)
			'''''''''''''' rest of the txt

			myStr = "4.   To avoid a penalty this return must be postmarked by"
			sngX = physX + 469
			sngY = physY + 202
			gr.DrawString(myStr, fnt, drawBrush, sngX, sngY)

			myStr = "      the last day of the month after the quarter ending date."
			sngX = physX + 469
			sngY = physY + 215
			gr.DrawString(myStr, fnt, drawBrush, sngX, sngY)

			myStr = "5.   Number of continuation sheets attached"
			sngX = physX + 469
			sngY = physY + 242
			gr.DrawString(myStr, fnt, drawBrush, sngX, sngY)

			' Item 5 box spanning physX + 697 to 755; the continuation sheet count is later
			' right-aligned to 749 inside it.
			sngX = physX + 697
			sngY = physY + 234
			gr.DrawRectangle(drawPen, sngX, sngY, 58, 25)

			' Frame of the employee grid, 775 wide from physY + 269 to 571, with the item 10
			' totals box hung below its right part from physX + 516 to 811.
			sngX = physX + 36
			sngY = physY + 269
			gr.DrawRectangle(penBlack15, sngX, sngY, 775, 302)

			sngX = physX + 516
			sngY = physY + 571
			gr.DrawRectangle(penBlack15, sngX, sngY, 295, 18)

			sngX = physX + 36
			sngY = physY + 269
			' Filled bar across the top of the employee grid drawn with drawBrush; the notice on
			' it uses the white brHeader.
			gr.FillRectangle(drawBrush, sngX, sngY, 775, 22)


			fnt = ReplaceFont(fnt, New Font("Arial", 9.7, FontStyle.Bold))
			myStr = "This report MUST BE FILED if you have an active account, even IF you have NO WAGES or NO TAX due."
			sngX = physX + 80
			sngY = physY + 269
			gr.DrawString(myStr, fnt, brHeader, sngX, sngY)


			' vertical lines top row
			sngX = physX + 81
			sngY = physY + 320
			gr.DrawLine(drawPen, sngX, sngY, sngX, sngY + 251)

			sngX = physX + 114
			sngY = physY + 320
			gr.DrawLine(drawPen, sngX, sngY, sngX, sngY + 251)

			sngX = physX + 618
			sngY = physY + 320
			gr.DrawLine(drawPen, sngX, sngY, sngX, sngY + 269)

			sngX = physX + 767
			sngY = physY + 320
			gr.DrawLine(drawPen, sngX, sngY, sngX, sngY + 269)

			' lines missing from top
			sngX = physX + 166
			' Heavier verticals starting at the column header: 166 divides SSN from name, 516
			' begins total wages and 662 begins excess wages.
			sngY = physY + 289
			gr.DrawLine(penBlack20, sngX, sngY, sngX, sngY + 282)

			sngX = physX + 516
			sngY = physY + 289
			gr.DrawLine(penBlack20, sngX, sngY, sngX, sngY + 300)

			sngX = physX + 662
			sngY = physY + 289
			gr.DrawLine(penBlack20, sngX, sngY, sngX, sngY + 300)


			' horizontal lines
			sngX = physX + 36
			sngY = physY + 320
			gr.DrawLine(drawPen, sngX, sngY, sngX + 775, sngY)


			sngX = physX + 36
			sngY = physY + 338
			gr.DrawLine(penBlack30, sngX, sngY, sngX + 775, sngY)

			sngX = physX + 36
			' Thirteen gray row rules at a 16.55 step, from physY + 355 to about physY + 553.6;
			' employee rows use the same step, so each row sits between two rules.
			For xRepeat = 0 To 12
				sngY = physY + 355 + (xRepeat * 16.55F)
				gr.DrawLine(penDarkGray, sngX, sngY, sngX + 775, sngY)
			Next


			fnt = ReplaceFont(fnt, New Font("Arial", 7.5, FontStyle.Regular))
			sngX = physX + 40
			sngY = physY + 291
			gr.DrawString("6. Social Security Number", fnt, drawBrush, sngX, sngY)

			sngX = physX + 49
			sngY = physY + 322
			' Placeholder groups 000, 00 and 0000 show the 3-2-4 split; employee SSN parts are
			' later drawn at the same x offsets 49, 92 and 126 from the data origin.
			gr.DrawString("000", fnt, drawBrush, sngX, sngY)
			sngX = physX + 92
			gr.DrawString("00", fnt, drawBrush, sngX, sngY)
			sngX = physX + 126
			gr.DrawString("0000", fnt, drawBrush, sngX, sngY)

			sngX = physX + 174
			sngY = physY + 291
			gr.DrawString("7. Employee Name", fnt, drawBrush, sngX, sngY)
			sngY = physY + 322
			gr.DrawString("    Last", fnt, drawBrush, sngX, sngY)
			sngX = physX + 332
			gr.DrawString("First", fnt, drawBrush, sngX, sngY)
			sngX = physX + 440
			gr.DrawString("Middle Initial", fnt, drawBrush, sngX, sngY)

			sngX = physX + 521
			sngY = physY + 291
			gr.DrawString("8.  Total Wages", fnt, drawBrush, sngX, sngY)
			sngY = physY + 303
			gr.DrawString("     Paid This Quarter", fnt, drawBrush, sngX, sngY)
			sngX = physX + 540
			sngY = physY + 322
			gr.DrawString("Dollars", fnt, drawBrush, sngX, sngY)
			sngX = physX + 624
			gr.DrawString("Cents", fnt, drawBrush, sngX, sngY)

			sngX = physX + 667
			sngY = physY + 291
			gr.DrawString("9.  Excess Wages", fnt, drawBrush, sngX, sngY)
			sngY = physY + 303
			gr.DrawString("     See Instructions", fnt, drawBrush, sngX, sngY)
			sngX = physX + 700
			sngY = physY + 322
			gr.DrawString("Dollars", fnt, drawBrush, sngX, sngY)
			sngX = physX + 771
			gr.DrawString("Cents", fnt, drawBrush, sngX, sngY)

			fnt = ReplaceFont(fnt, New Font("Arial", 8.5, FontStyle.Regular))
			sngX = physX + 327
			sngY = physY + 575
			gr.DrawString("10.  Total Wages for THIS page", fnt, drawBrush, sngX, sngY)

			'Top row, 3 boxes
			sngX = physX + 36

			' Frame of the lower section, 576 wide from physY + 603 to 988, holding the month
			' counts and items 11 through 21.
			sngY = physY + 603
			gr.DrawRectangle(penBlack15, sngX, sngY, 576, 385)

			sngY = physY + 647
			gr.DrawLine(penBlack15, sngX, sngY, sngX + 576, sngY)

			sngX = physX + 414
			sngY = physY + 619
			gr.DrawLine(penBlack15, sngX, sngY, sngX + 198, sngY)


			fnt = ReplaceFont(fnt, New Font("Arial", 8, FontStyle.Regular))
			sngX = physX + 421
			sngY = physY + 604
			gr.DrawString("1st Month", fnt, drawBrush, sngX, sngY)

			sngX = physX + 486
			gr.DrawString("2nd Month", fnt, drawBrush, sngX, sngY)

			sngX = physX + 553
			gr.DrawString("3rd Month", fnt, drawBrush, sngX, sngY)

			fnt = ReplaceFont(fnt, New Font("Arial", 7.3, FontStyle.Regular))
			myStr = "11.  For each month, report the number of covered workers who worked or"
			sngX = physX + 42
			sngY = physY + 619
			gr.DrawString(myStr, fnt, drawBrush, sngX, sngY)
			myStr = "       received pay during the payroll period, this includes the 12th of the month."
			sngY = physY + 631
			gr.DrawString(myStr, fnt, drawBrush, sngX, sngY)

			'vertical lines in top row
			sngY = physY + 603
			' Verticals at physX + 414, 480 and 546, 66 apart, split the month-count boxes; the
			' counts are later right-aligned to 475, 541 and 607, just inside each box's right
			' edge.
			For xRepeat = 0 To 2
				sngX = physX + 414 + (xRepeat * 66)
				gr.DrawLine(penBlack15, sngX, sngY, sngX, sngY + 44)
			Next

			' The heavy vertical at physX + 466 separates the item labels from the amount column,
			' and the line at 568 splits that column into dollars and cents, whose values are
			' later right-aligned to 563 and 607.
			sngX = physX + 466
			sngY = physY + 647
			gr.DrawLine(penBlack20, sngX, sngY, sngX, sngY + 340)
			sngY = physY + 662
			gr.DrawLine(penBlack20, sngX, sngY, sngX + 146, sngY)

			sngX = physX + 568
			sngY = physY + 647
			gr.DrawLine(drawPen, sngX, sngY, sngX, sngY + 340)

			'horizontal printed lines
			sngX = physX + 36
			' Nine rules at a 32.3 step, from physY + 696 to about physY + 954.4, separate items
			' 12 through 21.
			For xRepeat = 0 To 8
				sngY = physY + 696 + (xRepeat * 32.3F)
				gr.DrawLine(drawPen, sngX, sngY, sngX + 576, sngY)
			Next

			fnt = ReplaceFont(fnt, New Font("Times New Roman", 7.4, FontStyle.Regular))
			sngX = physX + 505
			sngY = physY + 649
			gr.DrawString("Dollars", fnt, drawBrush, sngX, sngY)
			sngX = physX + 577
			gr.DrawString("Cents", fnt, drawBrush, sngX, sngY)

			fnt = ReplaceFont(fnt, New Font("Arial", 7.3, FontStyle.Regular))
			sngX = physX + 42
			sngY = physY + 670
			gr.DrawString("12. Total Wages from", fnt, drawBrush, sngX, sngY)
			fnt = ReplaceFont(fnt, New Font("Arial", 7.3, FontStyle.Bold))
			sngX = physX + 142
			gr.DrawString("ALL", fnt, drawBrush, sngX, sngY)
			fnt = ReplaceFont(fnt, New Font("Arial", 7.3, FontStyle.Regular))
			sngX = physX + 165
			gr.DrawString("pages", fnt, drawBrush, sngX, sngY)
			sngX = physX + 59
			sngY = physY + 680
			myStr = "If NO WAGES were paid, enter ZEROS here and in items 13 & 14. Sign & Return."
			gr.DrawString(myStr, fnt, drawBrush, sngX, sngY)

			sngX = physX + 42
			sngY = physY + 713
			gr.DrawString("13. Total Excess Wages from ALL Pages", fnt, drawBrush, sngX, sngY)

			sngX = physX + 42
			sngY = physY + 735
			gr.DrawString("14. Compute Taxable Wages", fnt, drawBrush, sngX, sngY)
			sngX = physX + 59
			sngY = physY + 746
			myStr = "Total Wages (item 12) minus Excess Wages (item 13)"
			gr.DrawString(myStr, fnt, drawBrush, sngX, sngY)

			sngX = physX + 42
			sngY = physY + 767
			gr.DrawString("15. Unemployment Tax Due", fnt, drawBrush, sngX, sngY)
			sngX = physX + 59
			sngY = physY + 777
			myStr = "Multiply Taxable Wages (item 14) by your Tax Rate"
			gr.DrawString(myStr, fnt, drawBrush, sngX, sngY)

			sngX = physX + 42
			sngY = physY + 799
			gr.DrawString("16. SUTA Penalty Rate", fnt, drawBrush, sngX, sngY)
			sngX = physX + 59
			sngY = physY + 809
			myStr = "Multiply Taxable Wages (item 14) by your Penalty Rate"
			gr.DrawString(myStr, fnt, drawBrush, sngX, sngY)
			sngX = physX + 415
			sngY = physY + 799
			gr.DrawString("ADD", fnt, drawBrush, sngX, sngY)

			sngX = physX + 42
			sngY = physY + 831
			myStr = "17. Maximum $200 late filing penalty"
			gr.DrawString(myStr, fnt, drawBrush, sngX, sngY)
			myStr = "Minimum $25 penalty. See instructions"
			sngX = physX + 59
			sngY = physY + 841
			gr.DrawString(myStr, fnt, drawBrush, sngX, sngY)
			sngX = physX + 415
			sngY = physY + 831
			gr.DrawString("ADD", fnt, drawBrush, sngX, sngY)

			sngX = physX + 42
			sngY = physY + 863
			myStr = "18. Interest on late payment"
			gr.DrawString(myStr, fnt, drawBrush, sngX, sngY)
			myStr = "1% FOR EACH PART OR WHOLE MONTH"
			sngX = physX + 59
			sngY = physY + 873
			gr.DrawString(myStr, fnt, drawBrush, sngX, sngY)
			sngX = physX + 415
			sngY = physY + 863
			gr.DrawString("ADD", fnt, drawBrush, sngX, sngY)

			sngX = physX + 42
			sngY = physY + 895
			gr.DrawString("19. Prior Overpayment", fnt, drawBrush, sngX, sngY)
			sngX = physX + 59
			sngY = physY + 905
			myStr = "Attach K-CNS 111 Adjustment OR K-CNS 2101 Credit Memo"
			gr.DrawString(myStr, fnt, drawBrush, sngX, sngY)
			sngX = physX + 382
			sngY = physY + 895
			gr.DrawString("SUBTRACT", fnt, drawBrush, sngX, sngY)

			sngX = physX + 42
			sngY = physY + 940
			gr.DrawString("20. Prior amount due", fnt, drawBrush, sngX, sngY)
			sngX = physX + 415
			sngY = physY + 928
			gr.DrawString("ADD", fnt, drawBrush, sngX, sngY)

			sngX = physX + 42
			sngY = physY + 961
			gr.DrawString("21.", fnt, drawBrush, sngX, sngY)
			fnt = ReplaceFont(fnt, New Font("Arial", 7.3, FontStyle.Bold))
			sngX = physX + 61
			gr.DrawString("Total Due.", fnt, drawBrush, sngX, sngY)
			myStr = "KANSAS EMPLOYMENT SECURITY FUND"
			sngX = physX + 248
			gr.DrawString(myStr, fnt, drawBrush, sngX, sngY)
			myStr = "PO BOX 400, Topeka, KS 66601-0400"
			sngY = physY + 971
			gr.DrawString(myStr, fnt, drawBrush, sngX, sngY)
			fnt = ReplaceFont(fnt, New Font("Arial", 7.3, FontStyle.Regular))
			myStr = "If tax is $5 or more, pay to"
			sngX = physX + 118
			sngY = physY + 961
			gr.DrawString(myStr, fnt, drawBrush, sngX, sngY)
			sngX = physX + 198
			sngY = physY + 971
			gr.DrawString("Send to:", fnt, drawBrush, sngX, sngY)

			myStr = "22. I certify that the information on this return is true, correct and complete, to the best of my knowledge and belief."
			sngX = physX + 42
			sngY = physY + 994
			gr.DrawString(myStr, fnt, drawBrush, sngX, sngY)
			sngX = physX + 61
			sngY = physY + 1019
			gr.DrawString("Name &", fnt, drawBrush, sngX, sngY)
			sngY = physY + 1030
			gr.DrawString("Signature", fnt, drawBrush, sngX, sngY)
			sngX = physX + 108
			sngY = physY + 1042
			gr.DrawLine(drawPen, sngX, sngY, sngX + 347, sngY)

			sngX = physX + 495
			sngY = physY + 1019
			gr.DrawString("Area Code &", fnt, drawBrush, sngX, sngY)
			sngY = physY + 1030
			gr.DrawString("Phone Number", fnt, drawBrush, sngX, sngY)
			sngX = physX + 565
			sngY = physY + 1042
			gr.DrawLine(drawPen, sngX, sngY, sngX + 122, sngY)

			sngX = physX + 704
			sngY = physY + 1030
			gr.DrawString("Date", fnt, drawBrush, sngX, sngY)
			sngX = physX + 728
			sngY = physY + 1042
			gr.DrawLine(drawPen, sngX, sngY, sngX + 82, sngY)

			fnt = ReplaceFont(fnt, New Font("Arial", 6.1, FontStyle.Regular))
			sngX = physX + 36
			sngY = physY + 1058
			gr.DrawString("K-CNS 100 (Rev. 10-08)", fnt, drawBrush, sngX, sngY)

			'box on the right

			sngX = physX + 620
			sngY = physY + 806
			' Right-hand office-use box, 190 by 182, with a filled title bar whose text uses the
			' white brHeader.
			gr.DrawRectangle(drawPen, sngX, sngY, 190, 182)

			sngX = physX + 620
			sngY = physY + 806
			gr.FillRectangle(drawBrush, sngX, sngY, 190, 19)
			fnt = ReplaceFont(fnt, New Font("Arial", 9, FontStyle.Bold))
			sngX = physX + 665
			sngY = physY + 808
			gr.DrawString("FOR KDOL USE", fnt, brHeader, sngX, sngY)


			fnt = ReplaceFont(fnt, New Font("Arial", 7, FontStyle.Regular))
			sngX = physX + 694
			sngY = physY + 833
			gr.DrawString("CODE", fnt, drawBrush, sngX, sngY)

			sngX = physX + 678
			sngY = physY + 854
			gr.DrawString("PENALTY", fnt, drawBrush, sngX, sngY)
			sngX = physX + 679
			sngY = physY + 874
			gr.DrawString("DEPOSIT", fnt, drawBrush, sngX, sngY)
			sngX = physX + 685
			sngY = physY + 894
			gr.DrawString("CONTRI", fnt, drawBrush, sngX, sngY)
			sngX = physX + 678
			sngY = physY + 914
			gr.DrawString("PENALTY", fnt, drawBrush, sngX, sngY)
			sngX = physX + 674
			sngY = physY + 934
			gr.DrawString("INTEREST", fnt, drawBrush, sngX, sngY)
			sngX = physX + 678
			sngY = physY + 954
			gr.DrawString("PENALTY", fnt, drawBrush, sngX, sngY)
			sngX = physX + 674
			sngY = physY + 974
			gr.DrawString("INTEREST", fnt, drawBrush, sngX, sngY)


			fnt = ReplaceFont(fnt, New Font("Arial", 9, FontStyle.Regular))
			sngX = physX + 628
			sngY = physY + 835
			gr.DrawString("SUTA", fnt, drawBrush, sngX, sngY)
			sngX = physX + 623
			sngY = physY + 850
			gr.DrawString("Penalty", fnt, drawBrush, sngX, sngY)
			sngX = physX + 626
			sngY = physY + 894
			gr.DrawString("CODE", fnt, drawBrush, sngX, sngY)
			sngY = physY + 908
			sngX = physX + 638
			gr.DrawString("11", fnt, drawBrush, sngX, sngY)


			sngX = physX + 626
			sngY = physY + 952
			gr.DrawString("CODE", fnt, drawBrush, sngX, sngY)

			sngY = physY + 968
			sngX = physX + 638

			gr.DrawString("31", fnt, drawBrush, sngX, sngY)

			sngX = physX + 730
			sngY = physY + 825
			gr.DrawLine(penBlack15, sngX, sngY, sngX, sngY + 162)
			sngX = physX + 620
			sngY = physY + 866
			gr.DrawLine(penBlack15, sngX, sngY, sngX + 190, sngY)
			sngY = physY + 946
			gr.DrawLine(penBlack15, sngX, sngY, sngX + 190, sngY)

			sngX = physX + 730

			' Seven short rules in the right half of the office-use box, from physY + 845 to about
			' physY + 966.8 at a 20.3 step, one under each code label.
			For xRepeat = 0 To 6
				sngY = physY + 845 + (xRepeat * 20.3F)
				gr.DrawLine(drawPen, sngX, sngY, sngX + 80, sngY)
			Next

			'***********************************************************************************************

		End If

		'**********************************************
		' Variable data (Page 1 only)
		'**********************************************
		If prArgs.IsDisplayed Or fs Then

			' Header data layer, drawn for display or when fs is set. The company name is
			' upper-cased and passed to FitString with a width of 350 before drawing.
			myStr = prArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
			myStr = FitString(myStr, 350, drawFontPlain)
			sngX = physEnvX + 83
			sngY = physEnvY + 149
			gr.DrawString(myStr, drawFontPlain, drawBrush, sngX, sngY)

			' Adding Address lines
			aryAddr = New cPrAddress(prArgs.RpXML.SelectSingleNode("//Company"))

			For xRepeat = 0 To aryAddr.Lines.GetUpperBound(0)
				myStr = FitString(aryAddr.Lines(xRepeat).ToUpper, 350, drawFontPlain)
				sngX = physEnvX + 83
				sngY = physEnvY + 149 + (drawFontHeightPlain * (xRepeat + 1))
				gr.DrawString(myStr, drawFontPlain, drawBrush, sngX, sngY)

			Next

			' Dashes and spaces are stripped and at most six characters kept, then each character
			' is drawn alone from physEnvX + 544, 29 apart, so it lands in its own underline
			' block; 12-34 567 prints as 1 2 3 4 5 6. An empty value draws nothing.
			myStr = prArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText

			' remove dashes and spaces
			myStr = myStr.Replace("-", "")
			myStr = myStr.Replace(" ", "")

			If myStr.Length > 6 Then
				myStr = myStr.Substring(0, 6)
			End If
			If myStr <> "" Then
				sngXOffset = 0
				For xRepeat = 0 To myStr.Length - 1
					sngXOffset = sngXOffset + 29
					sngX = physEnvX + 515 + sngXOffset
					sngY = physEnvY + 132
					gr.DrawString(myStr.Substring(xRepeat, 1), drawFontPlain, drawBrush, sngX, sngY)
				Next
			End If


			' DateEnd is parsed with CDate, which follows the current culture, then reformatted
			' with DateFormat; text that CDate cannot read throws.
			myStr = prArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText
			myStr = Format(CDate(myStr), DateFormat)
			sngX = physEnvX + 579
			sngY = physEnvY + 164
			gr.DrawString(myStr, drawFontPlain, drawBrush, sngX, sngY)

			myStr = prArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
			sngX = physEnvX + 723
			sngY = physEnvY + 172
			gr.DrawString(myStr, drawFontPlain, drawBrush, sngX, sngY)

			myStr = prArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
			sngX = physEnvX + 748
			sngY = physEnvY + 172
			gr.DrawString(myStr, drawFontPlain, drawBrush, sngX, sngY)

			' The rate is printed as stored with " %" appended, so 2.7 prints as "2.7 %".
			myStr = prArgs.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText
			myStr = myStr & " %"
			sngX = physEnvX + 314
			sngY = physEnvY + 772
			gr.DrawString(myStr, drawFontPlain, drawBrush, sngX, sngY)

		End If

		'******************************************
		' Variable data (Page 1 employees and totals)
		'******************************************
		If prArgs.IsDisplayed Or ft Then
			' Employee and totals layer, drawn for display or when ft is set; it is the only layer
			' on this page that EnvelopeOnly turns on.
			Dim xmlEmployees As System.Xml.XmlNodeList
			Dim EmpIndex As Integer
			Dim WagesCents As String
			Dim WagesDollars As String

			' Item 5 shows LastPage minus one, so LastPage 3 prints 2. The integer is converted to
			' text implicitly, and subtracting its measured width from physEnvX + 749 right-aligns
			' it in the item 5 box.
			myStr = CInt(prArgs.RpXML.SelectSingleNode("//WageList/LastPage").InnerText) - 1
			sngX = physEnvX + 749 - gr.MeasureString(myStr, drawFontPlain).Width
			sngY = physEnvY + 242
			gr.DrawString(myStr, drawFontPlain, drawBrush, sngX, sngY)

			EmpIndex = 0

			' Employees are always taken from Page 1 of the XML, whatever page number prArgs
			' holds, and are walked in document order.
			xmlEmployees = prArgs.RpXML.SelectNodes("//Page[@Number=1]/Employee")


			' loop thru each employee
			For Each xmlEmp As Xml.XmlNode In xmlEmployees
				' Row k is drawn at physEnvY + 340 + k × 16.55, the same step as the gray rules,
				' so the third employee (k = 2) sits at about physEnvY + 373.1.
				sngY = physEnvY + 340 + CSng(EmpIndex * 16.55)

				' SSN text has its dashes removed and is drawn only when exactly nine characters
				' remain, split 3-2-4 under the placeholders; 111-22-3333 prints 111, 22 and 3333,
				' while an empty or other-length value leaves the cells blank.
				myStr = xmlEmp.SelectSingleNode("SSAN").InnerText
				If myStr.Length > 0 Then
					myStr = myStr.Replace("-", "")
					If myStr.Length = 9 Then
						' social security NUMber
						sngX = physEnvX + 49
						gr.DrawString(myStr.Substring(0, 3), drawFontPlain, drawBrush, sngX, sngY)
						sngX = physEnvX + 92
						gr.DrawString(myStr.Substring(3, 2), drawFontPlain, drawBrush, sngX, sngY)
						sngX = physEnvX + 126

						gr.DrawString(myStr.Substring(5, 4), drawFontPlain, drawBrush, sngX, sngY)
					End If
				End If
				' The last name is always printed, fitted to 150 units; the first name is drawn
				' only when it is non-empty.
				myStr = xmlEmp.SelectSingleNode("LastName").InnerText.ToUpper
				myStr = FitString(myStr, 150, drawFontPlain)
				sngX = physEnvX + 176
				gr.DrawString(myStr, drawFontPlain, drawBrush, sngX, sngY)


				myStr = xmlEmp.SelectSingleNode("FirstName").InnerText.ToUpper
				If myStr.Length > 0 Then
					myStr = FitString(myStr, 150, drawFontPlain)
					sngX = physEnvX + 336
					gr.DrawString(myStr, drawFontPlain, drawBrush, sngX, sngY)
				End If

				' Only the first letter of a non-empty middle name is printed in the Middle
				' Initial column.
				myStr = xmlEmp.SelectSingleNode("MiddleName").InnerText.ToUpper
				If myStr.Length > 0 Then
					myStr = myStr.Substring(0, 1)
					sngX = physEnvX + 496
					gr.DrawString(myStr, drawFontPlain, drawBrush, sngX, sngY)
				End If

				' XML Change
				' REMOVING DECIMAL
				myStr = xmlEmp.SelectSingleNode("UIWages").InnerText
				' Amounts are expected as text with exactly two digits after a separator. Removing
				' the character third from the end drops the separator, so 1234.56 becomes 123456,
				' which splits into dollars 1234 and cents 56. Text shorter than three characters
				' makes Remove throw.
				myStr = myStr.Remove(myStr.Length - 3, 1)

				' dollars
				WagesDollars = myStr.Substring(0, myStr.Length - 2)
				WagesCents = myStr.Substring(myStr.Length - 2, 2)
				' Subtracting each part's measured width from a fixed edge (physEnvX + 611 for
				' dollars, 654 for cents) right-aligns them, so the digits of every row end in the
				' same column.
				sngX = physEnvX + 611 - gr.MeasureString(WagesDollars, drawFontPlain).Width

				gr.DrawString(WagesDollars, drawFontPlain, drawBrush, sngX, sngY)

				'cents
				

				sngX = physEnvX + 654 - gr.MeasureString(WagesCents, drawFontPlain).Width
				gr.DrawString(WagesCents, drawFontPlain, drawBrush, sngX, sngY)

				' XML Change
				'   REMOVING DECIMAL
				myStr = xmlEmp.SelectSingleNode("UIExcessWages").InnerText
				' Excess wages use the same split and are right-aligned to 759 for dollars and 803
				' for cents.
				myStr = myStr.Remove(myStr.Length - 3, 1)

				' dollars
				WagesDollars = myStr.Substring(0, myStr.Length - 2)
				WagesCents = myStr.Substring(myStr.Length - 2, 2)

				sngX = physEnvX + 759 - gr.MeasureString(WagesDollars, drawFontPlain).Width

				gr.DrawString(WagesDollars, drawFontPlain, drawBrush, sngX, sngY)

				'cents

				sngX = physEnvX + 803 - gr.MeasureString(WagesCents, drawFontPlain).Width
				gr.DrawString(WagesCents, drawFontPlain, drawBrush, sngX, sngY)

				' The row index advances once per employee, so rows stay contiguous whatever
				' fields were blank.
				EmpIndex = EmpIndex + 1

			Next

			' Page-one totals for item 10 go at physEnvY + 573 and are aligned to the same dollar
			' and cent edges as the employee columns above.
			sngY = physEnvY + 573
			myStr = prArgs.RpXML.SelectSingleNode("//Page[@Number=1]/UIWages").InnerText
			myStr = myStr.Remove(myStr.Length - 3, 1)

			WagesDollars = myStr.Substring(0, myStr.Length - 2)
			WagesCents = myStr.Substring(myStr.Length - 2, 2)

			sngX = physEnvX + 611 - gr.MeasureString(WagesDollars, drawFontPlain).Width
			gr.DrawString(WagesDollars, drawFontPlain, drawBrush, sngX, sngY)

			sngX = physEnvX + 654 - gr.MeasureString(WagesCents, drawFontPlain).Width
			gr.DrawString(WagesCents, drawFontPlain, drawBrush, sngX, sngY)

			myStr = prArgs.RpXML.SelectSingleNode("//Page[@Number=1]/UIExcessWages").InnerText
			myStr = myStr.Remove(myStr.Length - 3, 1)

			WagesDollars = myStr.Substring(0, myStr.Length - 2)
			WagesCents = myStr.Substring(myStr.Length - 2, 2)

			sngX = physEnvX + 759 - gr.MeasureString(WagesDollars, drawFontPlain).Width
			gr.DrawString(WagesDollars, drawFontPlain, drawBrush, sngX, sngY)

			sngX = physEnvX + 803 - gr.MeasureString(WagesCents, drawFontPlain).Width
			gr.DrawString(WagesCents, drawFontPlain, drawBrush, sngX, sngY)

			' right column
			myStr = prArgs.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText
			' Monthly worker counts are printed as stored and right-aligned to 475, 541 and 607,
			' one per month box.
			sngX = physEnvX + 475 - gr.MeasureString(myStr, drawFontPlain).Width
			sngY = physEnvY + 628
			gr.DrawString(myStr, drawFontPlain, drawBrush, sngX, sngY)
			myStr = prArgs.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText
			sngX = physEnvX + 541 - gr.MeasureString(myStr, drawFontPlain).Width
			sngY = physEnvY + 628
			gr.DrawString(myStr, drawFontPlain, drawBrush, sngX, sngY)
			myStr = prArgs.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText
			sngX = physEnvX + 607 - gr.MeasureString(myStr, drawFontPlain).Width
			sngY = physEnvY + 628
			gr.DrawString(myStr, drawFontPlain, drawBrush, sngX, sngY)


			' Items 12 to 21 all use the same split and are right-aligned to physEnvX + 563
			' (dollars) and 607 (cents), with rows going down from physEnvY + 675 to 967 in the
			' order subject wages, excess, taxable, tax due, SUTA amount, penalty, interest,
			' overpayment, prior amount and total due.
			myStr = prArgs.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
			myStr = myStr.Remove(myStr.Length - 3, 1)

			WagesDollars = myStr.Substring(0, myStr.Length - 2)
			WagesCents = myStr.Substring(myStr.Length - 2, 2)

			sngX = physEnvX + 563 - gr.MeasureString(WagesDollars, drawFontPlain).Width
			sngY = physEnvY + 675
			gr.DrawString(WagesDollars, drawFontPlain, drawBrush, sngX, sngY)

			sngX = physEnvX + 607 - gr.MeasureString(WagesCents, drawFontPlain).Width
			sngY = physEnvY + 675
			gr.DrawString(WagesCents, drawFontPlain, drawBrush, sngX, sngY)
			myStr = prArgs.RpXML.SelectSingleNode("//UIData/UI_ExcessWages").InnerText
			myStr = myStr.Remove(myStr.Length - 3, 1)

			WagesDollars = myStr.Substring(0, myStr.Length - 2)
			WagesCents = myStr.Substring(myStr.Length - 2, 2)

			sngX = physEnvX + 563 - gr.MeasureString(WagesDollars, drawFontPlain).Width
			sngY = physEnvY + 710
			gr.DrawString(WagesDollars, drawFontPlain, drawBrush, sngX, sngY)
			sngX = physEnvX + 607 - gr.MeasureString(WagesCents, drawFontPlain).Width
			sngY = physEnvY + 710
			gr.DrawString(WagesCents, drawFontPlain, drawBrush, sngX, sngY)

			myStr = prArgs.RpXML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText
			myStr = myStr.Remove(myStr.Length - 3, 1)

			WagesDollars = myStr.Substring(0, myStr.Length - 2)
			WagesCents = myStr.Substring(myStr.Length - 2, 2)

			sngX = physEnvX + 563 - gr.MeasureString(WagesDollars, drawFontPlain).Width
			sngY = physEnvY + 742
			gr.DrawString(WagesDollars, drawFontPlain, drawBrush, sngX, sngY)
			sngX = physEnvX + 607 - gr.MeasureString(WagesCents, drawFontPlain).Width
			sngY = physEnvY + 742
			gr.DrawString(WagesCents, drawFontPlain, drawBrush, sngX, sngY)

			myStr = prArgs.RpXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText
			myStr = myStr.Remove(myStr.Length - 3, 1)

			WagesDollars = myStr.Substring(0, myStr.Length - 2)
			WagesCents = myStr.Substring(myStr.Length - 2, 2)

			sngX = physEnvX + 563 - gr.MeasureString(WagesDollars, drawFontPlain).Width
			sngY = physEnvY + 775
			gr.DrawString(WagesDollars, drawFontPlain, drawBrush, sngX, sngY)
			sngX = physEnvX + 607 - gr.MeasureString(WagesCents, drawFontPlain).Width
			sngY = physEnvY + 775
			gr.DrawString(WagesCents, drawFontPlain, drawBrush, sngX, sngY)

			myStr = prArgs.RpXML.SelectSingleNode("//UIData/UI_SUTA_Amount").InnerText
			myStr = myStr.Remove(myStr.Length - 3, 1)

			WagesDollars = myStr.Substring(0, myStr.Length - 2)
			WagesCents = myStr.Substring(myStr.Length - 2, 2)

			sngX = physEnvX + 563 - gr.MeasureString(WagesDollars, drawFontPlain).Width
			sngY = physEnvY + 807
			gr.DrawString(WagesDollars, drawFontPlain, drawBrush, sngX, sngY)

			sngX = physEnvX + 607 - gr.MeasureString(WagesCents, drawFontPlain).Width
			sngY = physEnvY + 807
			gr.DrawString(WagesCents, drawFontPlain, drawBrush, sngX, sngY)


			myStr = prArgs.RpXML.SelectSingleNode("//UIData/UI_Penalty").InnerText
			myStr = myStr.Remove(myStr.Length - 3, 1)

			WagesDollars = myStr.Substring(0, myStr.Length - 2)
			WagesCents = myStr.Substring(myStr.Length - 2, 2)

			sngX = physEnvX + 563 - gr.MeasureString(WagesDollars, drawFontPlain).Width
			sngY = physEnvY + 839
			gr.DrawString(WagesDollars, drawFontPlain, drawBrush, sngX, sngY)

			sngX = physEnvX + 607 - gr.MeasureString(WagesCents, drawFontPlain).Width
			sngY = physEnvY + 839
			gr.DrawString(WagesCents, drawFontPlain, drawBrush, sngX, sngY)

			myStr = prArgs.RpXML.SelectSingleNode("//UIData/UI_Interest").InnerText
			myStr = myStr.Remove(myStr.Length - 3, 1)

			WagesDollars = myStr.Substring(0, myStr.Length - 2)
			WagesCents = myStr.Substring(myStr.Length - 2, 2)

			sngX = physEnvX + 563 - gr.MeasureString(WagesDollars, drawFontPlain).Width
			sngY = physEnvY + 871
			gr.DrawString(WagesDollars, drawFontPlain, drawBrush, sngX, sngY)

			sngX = physEnvX + 607 - gr.MeasureString(WagesCents, drawFontPlain).Width
			sngY = physEnvY + 871
			gr.DrawString(WagesCents, drawFontPlain, drawBrush, sngX, sngY)

			myStr = prArgs.RpXML.SelectSingleNode("//UIData/UI_Overpayment").InnerText
			myStr = myStr.Remove(myStr.Length - 3, 1)

			WagesDollars = myStr.Substring(0, myStr.Length - 2)
			WagesCents = myStr.Substring(myStr.Length - 2, 2)

			sngX = physEnvX + 563 - gr.MeasureString(WagesDollars, drawFontPlain).Width
			sngY = physEnvY + 903
			gr.DrawString(WagesDollars, drawFontPlain, drawBrush, sngX, sngY)

			sngX = physEnvX + 607 - gr.MeasureString(WagesCents, drawFontPlain).Width
			sngY = physEnvY + 903
			gr.DrawString(WagesCents, drawFontPlain, drawBrush, sngX, sngY)

			myStr = prArgs.RpXML.SelectSingleNode("//UIData/UI_PriorAmount").InnerText
			myStr = myStr.Remove(myStr.Length - 3, 1)

			WagesDollars = myStr.Substring(0, myStr.Length - 2)
			WagesCents = myStr.Substring(myStr.Length - 2, 2)

			sngX = physEnvX + 563 - gr.MeasureString(WagesDollars, drawFontPlain).Width
			sngY = physEnvY + 935

			gr.DrawString(WagesDollars, drawFontPlain, drawBrush, sngX, sngY)

			sngX = physEnvX + 607 - gr.MeasureString(WagesCents, drawFontPlain).Width
			sngY = physEnvY + 935
			gr.DrawString(WagesCents, drawFontPlain, drawBrush, sngX, sngY)

			myStr = prArgs.RpXML.SelectSingleNode("//UIData/UI_TotalAmountDue").InnerText
			myStr = myStr.Remove(myStr.Length - 3, 1)

			WagesDollars = myStr.Substring(0, myStr.Length - 2)
			WagesCents = myStr.Substring(myStr.Length - 2, 2)

			sngX = physEnvX + 563 - gr.MeasureString(WagesDollars, drawFontPlain).Width
			sngY = physEnvY + 967
			gr.DrawString(WagesDollars, drawFontPlain, drawBrush, sngX, sngY)

			sngX = physEnvX + 607 - gr.MeasureString(WagesCents, drawFontPlain).Width
			sngY = physEnvY + 967
			gr.DrawString(WagesCents, drawFontPlain, drawBrush, sngX, sngY)

			' The signatory's telephone is printed as stored, with no reformatting.
			myStr = prArgs.RpXML.SelectSingleNode("//Signatory/Telephone").InnerText
			sngX = physEnvX + 575
			sngY = physEnvY + 1025
			gr.DrawString(myStr, drawFontPlain, drawBrush, sngX, sngY)


			' The date line is filled with the current system date in the culture's short date
			' format, not with DateFormat.
			sngX = physEnvX + 739
			sngY = physEnvY + 1025
			gr.DrawString(Today.ToShortDateString, drawFontPlain, drawBrush, sngX, sngY)

		End If

		' bmp and fnt stay Nothing when the artwork layer was skipped, and DisposeDrawingObjects
		' passes over them. Clearing gr drops only the local reference; the Graphics object stays
		' with its owner.
		DisposeDrawingObjects(bmp, fnt, penBlack15, penBlack20, penBlack30, penDashBold20, penDarkGray, brHeader)
		gr = Nothing
	End Sub

	''' <summary>
	''' Draws a continuation sheet for the given Page node: form artwork (seal, titles, a 20-row
	''' grid), then sheet numbering, the employer block, the account and period, the node's own
	''' employees and its page totals. It uses the same origin shift, permission check and artwork
	''' gating as PrintPrimary, but its data layer runs when either fs or ft is set.
	''' </summary>
	Friend Sub PrintContSheet(ByVal xmlPage As System.Xml.XmlNode)
		Dim aryAddr As cPrAddress
		Dim sngX, sngY As Single
		Dim xRepeat, c As Integer


		Dim bmp As Bitmap
		Dim fnt As Font
		Dim penBlack, penDashBold20, penDarkGray As Pen




		penBlack = New Pen(Color.Black)
		penBlack.Width = 1.5

		penDashBold20 = New Pen(Color.Black)
		penDashBold20.DashStyle = Drawing2D.DashStyle.Dot

		' gray
		penDarkGray = New Pen(Color.DarkGray)
		penDarkGray.Width = 1

		' Adjust postion for green card
		physX = physX - 24
		' Same shift as on the primary page, again applied to the inherited origin fields before
		' any drawing.
		physY = physY - 16
		physEnvX = physEnvX - 24
		physEnvY = physEnvY - 16

		Dim gr As Graphics
		Dim fontLineHeight As Single
		Dim myStr As String

		gr = prArgs.Graphics
		fontLineHeight = gr.MeasureString("X", drawFontPlain).Height * 0.8

		' Without permission only the header and the NoPermission notice are drawn; the three pens
		' are released before returning.
		If Not Permission Then
			sngY = Header("", "", "None")
			sngX = physEnvX
			NoPermission(sngX, sngY)
			DisposeDrawingObjects(penBlack, penDashBold20, penDarkGray)
			Return
		End If

		If prArgs.IsDisplayed Or fr Then
			' The seal is copied into a new Bitmap and made transparent on white, as with the
			' primary page's logo.
			bmp = New Bitmap(My.Resources.KS_Seal)
			bmp.MakeTransparent(Color.White)
			sngX = physX + 32
			sngY = physY + 35
			gr.DrawImage(bmp, sngX, sngY, 71, 72)


			fnt = New Font("Arial", 10, FontStyle.Regular)
			sngX = physX + 620
			sngY = physY + 24
			gr.DrawString("Page", fnt, drawBrush, sngX, sngY)

			sngX = physX + 705
			sngY = physY + 24
			gr.DrawString("of", fnt, drawBrush, sngX, sngY)

			sngX = physX + 770
			sngY = physY + 24
			gr.DrawString("Pages", fnt, drawBrush, sngX, sngY)


			fnt = ReplaceFont(fnt, New Font("Arial", 11, FontStyle.Bold))
			myStr = "Schedule A - Employer's Report of Wages Paid"
			sngX = physX + 104
			sngY = physY + 42
			gr.DrawString(myStr, fnt, drawBrush, sngX, sngY)

			myStr = "Continuation Sheet for Employer's Quarterly Wage Report and Unemployment Tax Return"
			sngX = physX + 104
			sngY = physY + 61
			gr.DrawString(myStr, fnt, drawBrush, sngX, sngY)

			fnt = ReplaceFont(fnt, New Font("Arial", 11, FontStyle.Regular))
			sngX = physX + 104
			sngY = physY + 79
			gr.DrawString("Kansas Department of Labor", fnt, drawBrush, sngX, sngY)

			sngX = physX + 38
			sngY = physY + 116
			gr.DrawRectangle(penBlack, sngX, sngY, 470, 95)

			fnt = ReplaceFont(fnt, New Font("Arial", 8, FontStyle.Regular))
			sngX = physX + 45
			sngY = physY + 121
			gr.DrawString("Employer", fnt, drawBrush, sngX, sngY)

			sngX = physX + 538
			sngY = physY + 146
			gr.DrawLine(penBlack, sngX, sngY, sngX + 272, sngY)

			sngX = physX + 573
			sngY = physY + 151
			gr.DrawString("Six Digit", fnt, drawBrush, sngX, sngY)

			fnt = ReplaceFont(fnt, New Font("Arial", 8, FontStyle.Bold))
			sngX = physX + 618
			sngY = physY + 151
			gr.DrawString("KANSAS", fnt, drawBrush, sngX, sngY)


			fnt = ReplaceFont(fnt, New Font("Arial", 8, FontStyle.Regular))
			sngX = physX + 669
			sngY = physY + 151
			gr.DrawString("UI Account Number", fnt, drawBrush, sngX, sngY)

			sngX = physX + 538
			sngY = physY + 196
			gr.DrawLine(penBlack, sngX, sngY, sngX + 272, sngY)

			myStr = "Quarter Ending MM - DD - YYYY"
			sngX = physX + 583
			sngY = physY + 201
			gr.DrawString(myStr, fnt, drawBrush, sngX, sngY)

			'Box

			sngX = physX + 38
			sngY = physY + 232
			' Main grid frame, 773 wide from physY + 232 to 952, with the page totals box hung
			' below its right part from physX + 540 to 811.
			gr.DrawRectangle(penBlack, sngX, sngY, 773, 720)


			sngX = physX + 540
			sngY = physY + 952
			gr.DrawRectangle(penBlack, sngX, sngY, 271, 34)


			' vertical lines
			sngX = physX + 234
			sngY = physY + 232
			gr.DrawLine(penBlack, sngX, sngY, sngX, sngY + 720)

			sngX = physX + 540
			sngY = physY + 232
			gr.DrawLine(penBlack, sngX, sngY, sngX, sngY + 720)

			sngX = physX + 681
			sngY = physY + 232
			gr.DrawLine(penBlack, sngX, sngY, sngX, sngY + 754)


			' Gray verticals at physX + 106 and 156 split the SSN column, and those at 633 and 767
			' separate dollars from cents down through the totals box.
			sngX = physX + 106
			sngY = physY + 290
			gr.DrawLine(penDarkGray, sngX, sngY, sngX, sngY + 663)

			sngX = physX + 156
			sngY = physY + 290
			gr.DrawLine(penDarkGray, sngX, sngY, sngX, sngY + 663)

			sngX = physX + 633
			sngY = physY + 290
			gr.DrawLine(penDarkGray, sngX, sngY, sngX, sngY + 697)

			sngX = physX + 767
			sngY = physY + 290
			gr.DrawLine(penDarkGray, sngX, sngY, sngX, sngY + 697)


			' horizontal lines

			sngX = physX + 38
			sngY = physY + 268
			gr.DrawLine(penBlack, sngX, sngY, sngX + 773, sngY)

			' Twenty rules at a 33.1 step, from physY + 290 to about physY + 918.9; employee rows
			' use the same step.
			For c = 0 To 19
				sngY = physY + 290 + (c * 33.1F)
				gr.DrawLine(penBlack, sngX, sngY, sngX + 773, sngY)
			Next

			sngX = physX + 78
			sngY = physY + 252
			gr.DrawString("Social Security Number", fnt, drawBrush, sngX, sngY)
			sngX = physX + 58
			sngY = physY + 273
			' The placeholders mark the 3-2-4 split; employee SSN parts are later drawn at x
			' offsets 58, 121 and 176 from the data origin.
			gr.DrawString("000", fnt, drawBrush, sngX, sngY)
			sngX = physX + 119
			gr.DrawString("00", fnt, drawBrush, sngX, sngY)
			sngX = physX + 178
			gr.DrawString("0000", fnt, drawBrush, sngX, sngY)

			sngX = physX + 369
			sngY = physY + 252
			gr.DrawString("Name", fnt, drawBrush, sngX, sngY)

			sngX = physX + 323
			sngY = physY + 273
			gr.DrawString("Last, First, Middle Initial", fnt, drawBrush, sngX, sngY)

			sngX = physX + 561
			sngY = physY + 238
			gr.DrawString("Total Wages Paid", fnt, drawBrush, sngX, sngY)
			sngX = physX + 574
			sngY = physY + 252
			gr.DrawString("This Quarter", fnt, drawBrush, sngX, sngY)
			sngY = physY + 273
			sngX = physX + 566
			gr.DrawString("Dollars", fnt, drawBrush, sngX, sngY)
			sngX = physX + 639
			gr.DrawString("Cents", fnt, drawBrush, sngX, sngY)

			sngX = physX + 690
			sngY = physY + 238
			gr.DrawString("Excess Wages Paid", fnt, drawBrush, sngX, sngY)
			sngX = physX + 708
			sngY = physY + 252
			gr.DrawString("This Quarter", fnt, drawBrush, sngX, sngY)
			sngY = physY + 273
			sngX = physX + 703
			gr.DrawString("Dollars", fnt, drawBrush, sngX, sngY)
			sngX = physX + 770
			gr.DrawString("Cents", fnt, drawBrush, sngX, sngY)

			fnt = ReplaceFont(fnt, New Font("Arial", 11, FontStyle.Bold))
			sngX = physX + 440
			sngY = physY + 968
			gr.DrawString("Page Totals", fnt, drawBrush, sngX, sngY)

			sngX = physX + 38
			sngY = physY + 1006
			gr.DrawRectangle(penBlack, sngX, sngY, 773, 25)

			fnt = ReplaceFont(fnt, New Font("Arial", 10.7, FontStyle.Regular))
			myStr = "Quarterly Wage Report and Unemployment Tax Return, K-CNS 100, must accompany this continuation sheet."
			sngX = physX + 51
			sngY = physY + 1010
			gr.DrawString(myStr, fnt, drawBrush, sngX, sngY)

			' rev statement - footer
			fnt = ReplaceFont(fnt, New Font("Arial", 7.5, FontStyle.Italic))
			sngX = physX + 38
			sngY = physY + 1037
			gr.DrawString("K-CNS 101 (Rev. 9-04)", fnt, drawBrush, sngX, sngY)


		End If

		'***************************************************************************************************
		'**********************************************
		' Variable data (Page 2 thru last)
		'**********************************************
		If prArgs.IsDisplayed Or fs Or ft Then
			' Data layer for continuation sheets, entered for display or when fs or ft is set, so
			' EnvelopeOnly output (ft only) still prints the numbering and employer block here,
			' which it does not do on the primary page.
			Dim EmpIndex As Integer
			Dim WagesCents As String
			Dim WagesDollars As String
			Dim myStr2 As String
			Dim LastName As String
			Dim FirstName As String
			Dim MiddleName As String

			myStr2 = ""

			' page number
			myStr = prArgs.Page - 1
			' Sheet numbering leaves out the primary page: prArgs.Page 2 prints 1, and the total
			' printed is LastPage minus one, so the third of three XML pages reads 2 of 2. Both
			' numbers are right-aligned, to 695 and 760.
			sngX = physEnvX + 695 - gr.MeasureString(myStr, drawFontPlain).Width
			sngY = physEnvY + 24
			gr.DrawString(myStr, drawFontPlain, drawBrush, sngX, sngY)
			' page count
			myStr = CInt(prArgs.RpXML.SelectSingleNode("//WageList/LastPage").InnerText) - 1
			sngX = physEnvX + 760 - gr.MeasureString(myStr, drawFontPlain).Width
			sngY = physEnvY + 24
			gr.DrawString(myStr, drawFontPlain, drawBrush, sngX, sngY)

			' The employer name and address follow the primary page pattern but start 10 units
			' higher, at physEnvY + 139.
			myStr = prArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
			myStr = FitString(myStr, 350, drawFontPlain)
			sngX = physEnvX + 83
			sngY = physEnvY + 139
			gr.DrawString(myStr, drawFontPlain, drawBrush, sngX, sngY)

			' Adding Address lines
			aryAddr = New cPrAddress(prArgs.RpXML.SelectSingleNode("//Company"))

			For xRepeat = 0 To aryAddr.Lines.GetUpperBound(0)
				myStr = FitString(aryAddr.Lines(xRepeat).ToUpper, 350, drawFontPlain)
				sngX = physEnvX + 83
				sngY = physEnvY + 139 + (drawFontHeightPlain * (xRepeat + 1))
				gr.DrawString(myStr, drawFontPlain, drawBrush, sngX, sngY)
			Next

			' Here the account is only cut to its first six characters, with no dashes or spaces
			' removed, and drawn as one string, so 12-3456 prints as 12-345.
			myStr = prArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText

			If myStr.Length > 6 Then
				myStr = myStr.Substring(0, 6)
			End If

			sngX = physEnvX + 573
			sngY = physEnvY + 126
			gr.DrawString(myStr, drawFontPlain, drawBrush, sngX, sngY)


			' Same culture-dependent CDate parse and DateFormat output as on the primary page.
			myStr = prArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText
			myStr = Format(CDate(myStr), DateFormat)
			sngX = physEnvX + 573
			sngY = physEnvY + 178
			gr.DrawString(myStr, drawFontPlain, drawBrush, sngX, sngY)

			' Row index restarts at zero for each sheet, so the first employee of every page sits
			' in the top row.
			EmpIndex = 0


			' Employee data
			For Each xmlEmp As Xml.XmlNode In xmlPage.SelectNodes("Employee")

				' Employees are the direct Employee children of the Page node passed in. Row k
				' sits at physEnvY + 305 + k × 33.1, 15 units below its grid rule, so k = 2 lands
				' at about physEnvY + 371.2.
				sngY = physEnvY + 305 + (EmpIndex * 33.1F)

				' Same nine-character test and 3-2-4 split as on the primary page, drawn at the
				' continuation sheet's column offsets.
				myStr = xmlEmp.SelectSingleNode("SSAN").InnerText
				If myStr.Length > 0 Then
					myStr = myStr.Replace("-", "")
					If myStr.Length = 9 Then
						' social security NUMber
						sngX = physEnvX + 58
						gr.DrawString(myStr.Substring(0, 3), drawFontPlain, drawBrush, sngX, sngY)
						sngX = physEnvX + 121
						gr.DrawString(myStr.Substring(3, 2), drawFontPlain, drawBrush, sngX, sngY)
						sngX = physEnvX + 176
						gr.DrawString(myStr.Substring(5, 4), drawFontPlain, drawBrush, sngX, sngY)
					End If
				End If



				LastName = xmlEmp.SelectSingleNode("LastName").InnerText.ToUpper
				FirstName = xmlEmp.SelectSingleNode("FirstName").InnerText.ToUpper
				MiddleName = xmlEmp.SelectSingleNode("MiddleName").InnerText.ToUpper

				' A middle name is cut to one letter only when longer than one. Names combine as
				' LAST, FIRST, M, or LAST, M when there is no first name, and the result is fitted
				' to 290 units.
				If MiddleName.Length > 1 Then
					MiddleName = MiddleName.Substring(0, 1)
				End If

				If FirstName <> "" Then
					myStr2 = LastName & ", " & FirstName
				Else
					myStr2 = LastName
				End If
				If MiddleName <> "" Then
					myStr2 = myStr2 & ", " & MiddleName
				End If

				'"prints Name"
				myStr = FitString(myStr2, 290, drawFontPlain)
				sngX = physEnvX + 243
				gr.DrawString(myStr, drawFontPlain, drawBrush, sngX, sngY)

				' for $ and cents
				myStr = xmlEmp.SelectSingleNode("UIWages").InnerText
				' Same separator removal and split as on the primary page; this sheet's wage
				' columns end at 627 and 674, while excess wages end at 759 and 803.
				myStr = myStr.Remove(myStr.Length - 3, 1)

				' dollars

				WagesDollars = myStr.Substring(0, myStr.Length - 2)
				WagesCents = myStr.Substring(myStr.Length - 2, 2)
				sngX = physEnvX + 627 - gr.MeasureString(WagesDollars, drawFontPlain).Width
				gr.DrawString(WagesDollars, drawFontPlain, drawBrush, sngX, sngY)

				'cents

				sngX = physEnvX + 674 - gr.MeasureString(WagesCents, drawFontPlain).Width

				gr.DrawString(WagesCents, drawFontPlain, drawBrush, sngX, sngY)

				myStr = xmlEmp.SelectSingleNode("UIExcessWages").InnerText
				myStr = myStr.Remove(myStr.Length - 3, 1)

				' dollars
				WagesDollars = myStr.Substring(0, myStr.Length - 2)
				WagesCents = myStr.Substring(myStr.Length - 2, 2)
				sngX = physEnvX + 759 - gr.MeasureString(WagesDollars, drawFontPlain).Width
				gr.DrawString(WagesDollars, drawFontPlain, drawBrush, sngX, sngY)
				sngX = physEnvX + 803 - gr.MeasureString(WagesCents, drawFontPlain).Width
				gr.DrawString(WagesCents, drawFontPlain, drawBrush, sngX, sngY)

				EmpIndex = EmpIndex + 1

			Next

			' " sum totals
			sngY = physEnvY + 968
			' for $ and cents
			myStr = prArgs.RpXML.SelectSingleNode("//Page[@Number=" & prArgs.Page.ToString & "]/UIWages").InnerText
			' Page totals come from the UIWages and UIExcessWages children of the Page element
			' whose Number matches prArgs.Page, and are drawn in the boxed row at physEnvY + 968.
			myStr = myStr.Remove(myStr.Length - 3, 1)

			' dollars
			WagesDollars = myStr.Substring(0, myStr.Length - 2)
			WagesCents = myStr.Substring(myStr.Length - 2, 2)
			sngX = physEnvX + 627 - gr.MeasureString(WagesDollars, drawFontPlain).Width

			' Wages dollars
			gr.DrawString(WagesDollars, drawFontPlain, drawBrush, sngX, sngY)

			'Wages cents

			sngX = physEnvX + 674 - gr.MeasureString(WagesCents, drawFontPlain).Width

			gr.DrawString(WagesCents, drawFontPlain, drawBrush, sngX, sngY)

			myStr = prArgs.RpXML.SelectSingleNode("//Page[@Number=" & prArgs.Page.ToString & "]/UIExcessWages").InnerText
			myStr = myStr.Remove(myStr.Length - 3, 1)


			' dollars
			WagesDollars = myStr.Substring(0, myStr.Length - 2)
			WagesCents = myStr.Substring(myStr.Length - 2, 2)

			sngX = physEnvX + 759 - gr.MeasureString(WagesDollars, drawFontPlain).Width
			gr.DrawString(WagesDollars, drawFontPlain, drawBrush, sngX, sngY)

			sngX = physEnvX + 803 - gr.MeasureString(WagesCents, drawFontPlain).Width
			gr.DrawString(WagesCents, drawFontPlain, drawBrush, sngX, sngY)

		End If

		' As on the primary page, Nothing entries for a skipped bitmap or font are passed over,
		' and the Graphics object is left to its owner.
		DisposeDrawingObjects(bmp, fnt, penBlack, penDashBold20, penDarkGray)
		gr = Nothing
	End Sub

	''' <summary>
	''' Disposes each drawing object given, skipping any that were never created.
	''' </summary>
	Private Sub DisposeDrawingObjects(ByVal ParamArray items() As IDisposable)
		' Both page routines call this on their normal and no-permission exits, each passing the
		' objects it created; ParamArray accepts any mix of pens, brushes, bitmaps and fonts.
		For Each item As IDisposable In items
			If item IsNot Nothing Then item.Dispose()
		Next
	End Sub

	''' <summary>
	''' Disposes the font in use and returns the one that replaces it.
	''' </summary>
	Private Function ReplaceFont(ByVal oldFont As Font, ByVal newFont As Font) As Font
		' Callers write fnt = ReplaceFont(fnt, New Font(...)), so the new font already exists when
		' the old one is disposed here and only the returned font stays live. On first use the old
		' font is Nothing and nothing is disposed.
		If oldFont IsNot Nothing Then oldFont.Dispose()
		Return newFont
	End Function

End Class
