''' <summary>
''' Renders one page of a quarterly industrial-insurance premium report onto the Graphics object
''' carried in PrArgs, in two layers: a form outline and the values read from the report XML in
''' PrArgs.RpXML. The constructor turns PrArgs.OutputType into layer flags. Print then finds the
''' Page element whose Number attribute equals PrArgs.Page and, by its PageType text, hands it to
''' Print_Primary or Print_Continuation. Both page methods shift the base-class offsets, fall back
''' to the base WriteLine path when the base PrintPage is False, and otherwise draw the outline when
''' the page is displayed or labels are wanted, then the values when it is displayed or data is
''' wanted. Form elements are placed from Offset_CurrX/Y and data from Offset_PrintX/Y, so the two
''' layers can be moved independently. The primary page carries the totals and signature block,
''' while the continuation page carries a taller item grid and an unconditional page count.
''' </summary>
Public Class cPrTX_WA_IIF
	Inherits cPrBase

	''' <summary>
	''' Whether the static outline, captions and seal are drawn when PrArgs.IsDisplayed is False;
	''' set only by the constructor, and True just for output type 1.
	''' </summary>
	Dim mb_PrintLabel As Boolean
	''' <summary>
	''' Set by the constructor: True for output types 1 and 2, False for type 3 and for any type the
	''' Select Case does not list.
	''' </summary>
	Dim mb_PrintBox As Boolean
	''' <summary>
	''' Whether the report values are drawn when PrArgs.IsDisplayed is False; True for output types
	''' 1, 2 and 3, and left at its default False for any other type.
	''' </summary>
	Dim mb_PrintData As Boolean

	''' <summary>
	''' PrArgs is assigned before the base GetPrintOptions call, so that call already sees these
	''' arguments; the layer flags are then derived from PrArgs.OutputType.
	''' </summary>
	Public Sub New(ByVal au_PrArgs As PrArgsType)
		MyBase.PrArgs = au_PrArgs
		MyBase.GetPrintOptions()

		' Type 1 turns on all three flags; types 2 and 3 drop the outline and keep the data. Any
		' other OutputType matches no Case and leaves every flag False, so nothing is drawn unless
		' PrArgs.IsDisplayed is True.
		Select Case Me.PrArgs.OutputType
			Case 1
				mb_PrintLabel = True
				mb_PrintBox = True
				mb_PrintData = True

			Case 2
				mb_PrintLabel = False
				mb_PrintBox = True
				mb_PrintData = True

			Case 3
				mb_PrintLabel = False
				mb_PrintBox = False
				mb_PrintData = True

		End Select

	End Sub

	''' <summary>
	''' Chooses the renderer for the page named by PrArgs.Page and passes it the page node found
	''' here.
	''' </summary>
	Public Sub Print()
		Dim ln_PageNode As Xml.XmlNode
		Dim ls_PageType As String

		' The XPath is built by concatenating the page number, so page 2 gives //Page[@Number=2],
		' searched across the whole document. If no Page has that number, SelectSingleNode returns
		' Nothing and the next line raises a NullReferenceException. The same happens when the
		' page has no PageType child.
		ln_PageNode = Me.PrArgs.RpXML.SelectSingleNode("//Page[@Number=" & Me.PrArgs.Page & "]")
		ls_PageType = ln_PageNode.SelectSingleNode("PageType").InnerText

		' The comparison is exact and case-sensitive, so any other PageType, including an empty
		' one or "primary", is rendered as a continuation page.
		If ls_PageType = "Primary" Then
			Print_Primary(ln_PageNode)
		Else
			Print_Continuation(ln_PageNode)
		End If

	End Sub

	''' <summary>
	''' Draws the first page of the report: header, account box, item grid, totals box and signature
	''' block, then the matching values. ax_PageNode only anchors the item query; every other value
	''' is read from PrArgs.RpXML by absolute path.
	''' </summary>
	Public Sub Print_Primary(ByVal ax_PageNode As Xml.XmlNode)
		Dim g As Graphics = Me.PrArgs.Graphics
		Dim ls_Text As String
		Dim lf_CurrX As Single
		Dim lf_CurrY As Single

		' These subtract from the base-class offset fields themselves, not local copies, so every
		' later coordinate in this call moves 28 left and 32 up. A second call on the same
		' instance would shift by another 28 and 32.
		MyBase.Offset_CurrX -= 28
		MyBase.Offset_CurrY -= 32
		MyBase.Offset_PrintX -= 28
		MyBase.Offset_PrintY -= 32

		' When the base class says the page is not to be printed, the Y value returned by the
		' first WriteLine call is paired with Offset_PrintX for the second WriteLine call. The
		' method then returns without drawing any outline or data.
		If Not MyBase.PrintPage Then
			lf_CurrY = MyBase.WriteLine("", "", "None")
			lf_CurrX = MyBase.Offset_PrintX

			MyBase.WriteLine(lf_CurrX, lf_CurrY)

			Exit Sub
		End If


		' Or evaluates both sides, which is harmless with Booleans: a displayed page always gets
		' the outline, while a printed one gets it only when output type 1 set mb_PrintLabel.
		If Me.PrArgs.IsDisplayed Or mb_PrintLabel = True Then

			' --- Draw The Form ---------------------------------
			Dim ro_Pen As New Pen(Color.Black)
			Dim ro_Seal As Bitmap
			Dim ro_Font As Font

			'-- Draw Line
			lf_CurrX = Me.Offset_CurrX + 25
			lf_CurrY = Me.Offset_CurrY + 50
			' An 800-wide rule at Offset_CurrY+50 marks the top of the form; a matching rule at
			' +1050, drawn at the end of this block, closes it.
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX + 800, lf_CurrY)

			ro_Font = New Font("Arial", 10, FontStyle.Regular)
			lf_CurrX = Me.Offset_CurrX + 30
			lf_CurrY = Me.Offset_CurrY + 90
			' Header captions use fonts created here rather than gf_DataFont, so the outline keeps
			' its look whatever the data font is.
			g.DrawString("DEPARTMENT OF LABOR & INDUSTRIES", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 30
			lf_CurrY = Me.Offset_CurrY + 105
			g.DrawString("INSURANCE SERVICES.", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			' Each font change goes through the base SwitchFont with the current font and a new
			' one, and its return value becomes the working font, so ro_Font always holds the font
			' for the DrawString calls that follow.
			ro_Font = SwitchFont(ro_Font, New Font("Arial", 8, FontStyle.Regular))
			lf_CurrX = Me.Offset_CurrX + 40
			lf_CurrY = Me.Offset_CurrY + 124
			g.DrawString("You may process your report and payment online at:", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			lf_CurrX = Me.Offset_CurrX + 40
			lf_CurrY = Me.Offset_CurrY + 134
			g.DrawString("www.LNI.wa.gov/expressfiling", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			' White pixels of the seal image are made transparent so the seal does not paint a
			' white rectangle over nearby lines. It is drawn scaled to a fixed 57 by 55 at X 410
			' and disposed right after.
			ro_Seal = My.Resources.WA_State_Seal
			ro_Seal.MakeTransparent(Color.White)

			lf_CurrX = Me.Offset_CurrX + 410
			lf_CurrY = Me.Offset_CurrY + 97
			g.DrawImage(ro_Seal, lf_CurrX, lf_CurrY, 57, 55)
			ro_Seal.Dispose()


			' The 14 point bold title is stacked at Y 103, 127 and 151, 24 apart, to the right of
			' the seal, which ends at X 467.
			ro_Font = SwitchFont(ro_Font, New Font("Arial", 14, FontStyle.Bold))
			lf_CurrX = Me.Offset_CurrX + 480
			lf_CurrY = Me.Offset_CurrY + 103
			g.DrawString("EMPLOYER'S QUARTERLY REPORT", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			lf_CurrX = Me.Offset_CurrX + 510
			lf_CurrY = Me.Offset_CurrY + 127
			g.DrawString("FOR INDUSTRIAL INSURANCE", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 510
			lf_CurrY = Me.Offset_CurrY + 151
			g.DrawString("(WORKER'S COMPENSATION)", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			ro_Font = SwitchFont(ro_Font, New Font("Arial", 8, FontStyle.Regular))
			lf_CurrX = Me.Offset_CurrX + 36
			lf_CurrY = Me.Offset_CurrY + 164
			' A 14 by 14 empty square is drawn as the check box beside the caption that follows.
			g.DrawRectangle(ro_Pen, lf_CurrX, lf_CurrY, 14, 14)
			lf_CurrX = Me.Offset_CurrX + 60
			lf_CurrY = Me.Offset_CurrY + 170
			g.DrawString("Check here if changes are made on reverse of white copy.", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)


			ro_Font = SwitchFont(ro_Font, New Font("Times New Roman", 16, FontStyle.Bold))
			lf_CurrX = Me.Offset_CurrX + 56
			lf_CurrY = Me.Offset_CurrY + 182
			g.DrawString("Please note - you MUST submit a Quarterly", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 56
			lf_CurrY = Me.Offset_CurrY + 205
			g.DrawString("Report even if you had no workers.", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			' --- Right Data Box --------------------------------------
			lf_CurrX = Me.Offset_CurrX + 545
			lf_CurrY = Me.Offset_CurrY + 216
			' The account box has a vertical rule at X 545 from Y 216 to 312 and three 100-wide
			' rules at 216, 249 and 282, 33 apart, one per row for UBI, account ID and quarter
			' end. The data layer writes those values at Offset_PrintX+655, right of the colons at
			' 640.
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX, lf_CurrY + 96)
			lf_CurrX = Me.Offset_CurrX + 545
			lf_CurrY = Me.Offset_CurrY + 216
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX + 100, lf_CurrY)

			lf_CurrX = Me.Offset_CurrX + 545
			lf_CurrY = Me.Offset_CurrY + 249
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX + 100, lf_CurrY)

			lf_CurrX = Me.Offset_CurrX + 545
			lf_CurrY = Me.Offset_CurrY + 282
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX + 100, lf_CurrY)

			lf_CurrX = Me.Offset_CurrX + 460
			lf_CurrY = Me.Offset_CurrY + 314
			' These two 182-wide rules at 314 and 347 frame the deadline caption, whose value is
			' printed at Offset_PrintY+322.
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX + 182, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 460
			lf_CurrY = Me.Offset_CurrY + 347
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX + 182, lf_CurrY)

			ro_Font = SwitchFont(ro_Font, New Font("Arial", 10, FontStyle.Regular))
			lf_CurrX = Me.Offset_CurrX + 556
			lf_CurrY = Me.Offset_CurrY + 225
			g.DrawString("UBI Number", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 640
			lf_CurrY = Me.Offset_CurrY + 225
			g.DrawString(":", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			lf_CurrX = Me.Offset_CurrX + 562
			lf_CurrY = Me.Offset_CurrY + 258
			g.DrawString("Account ID", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 640
			lf_CurrY = Me.Offset_CurrY + 258
			g.DrawString(":", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			ro_Font = SwitchFont(ro_Font, New Font("Arial", 8, FontStyle.Regular))
			lf_CurrX = Me.Offset_CurrX + 548
			lf_CurrY = Me.Offset_CurrY + 285
			g.DrawString("This Report is for", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 557
			lf_CurrY = Me.Offset_CurrY + 297
			g.DrawString("Quarter Ending", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 640
			lf_CurrY = Me.Offset_CurrY + 290
			g.DrawString(":", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			' The deadline caption lines are 9 units apart in a 5.5 point font so that three lines
			' fit between the rules at 314 and 347.
			ro_Font = SwitchFont(ro_Font, New Font("Arial", 5.5, FontStyle.Regular))
			lf_CurrX = Me.Offset_CurrX + 490
			lf_CurrY = Me.Offset_CurrY + 318
			g.DrawString("To AVOID PENALTY-This Report MUST be", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 490
			lf_CurrY = Me.Offset_CurrY + 327
			g.DrawString("POSTMARKED and mailed with payment", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 490
			lf_CurrY = Me.Offset_CurrY + 336
			g.DrawString("NO LATER THAN:", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			' --- Main Data Box -------------------------------------------------------
			'-- Draw Horizontal Lines
			lf_CurrX = Me.Offset_CurrX + 43
			' Item grid header: horizontal rules at 369 and 394 span X 43 to 825, giving a 25-high
			' caption row.
			lf_CurrY = Me.Offset_CurrY + 369
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX + 782, lf_CurrY)

			lf_CurrX = Me.Offset_CurrX + 43
			lf_CurrY = Me.Offset_CurrY + 394
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX + 782, lf_CurrY)

			'-- Draw Vertical Lines
			lf_CurrX = Me.Offset_CurrX + 43
			lf_CurrY = Me.Offset_CurrY + 369
			' The outer verticals at 43 and 825 cover only the caption row. The inner dividers at
			' 98, 127, 445 and 534 run 390 down to Y 759, one unit above the closing rule at 760.
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX, lf_CurrY + 25)

			lf_CurrX = Me.Offset_CurrX + 98
			lf_CurrY = Me.Offset_CurrY + 369
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX, lf_CurrY + 390)

			lf_CurrX = Me.Offset_CurrX + 127
			lf_CurrY = Me.Offset_CurrY + 369
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX, lf_CurrY + 390)

			lf_CurrX = Me.Offset_CurrX + 445
			lf_CurrY = Me.Offset_CurrY + 369
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX, lf_CurrY + 390)

			lf_CurrX = Me.Offset_CurrX + 534
			lf_CurrY = Me.Offset_CurrY + 369
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX, lf_CurrY + 390)

			lf_CurrX = Me.Offset_CurrX + 634
			lf_CurrY = Me.Offset_CurrY + 394
			' The dividers at 634 and 710 start at 394, below the caption row, so the captions for
			' columns 5, 6 and 7 and the X and = signs share one open header cell.
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX, lf_CurrY + 365)

			lf_CurrX = Me.Offset_CurrX + 710
			lf_CurrY = Me.Offset_CurrY + 394
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX, lf_CurrY + 365)

			lf_CurrX = Me.Offset_CurrX + 825
			lf_CurrY = Me.Offset_CurrY + 369
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX, lf_CurrY + 25)

			lf_CurrX = Me.Offset_CurrX + 53
			lf_CurrY = Me.Offset_CurrY + 760
			' Closing rule of the item area at Y 760, from X 53 to 720; the totals box hangs from
			' the same Y.
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX + 667, lf_CurrY)

			' Caption X positions are set by hand to sit inside the column boundaries above, so
			' moving a divider means moving its caption too.
			ro_Font = SwitchFont(ro_Font, New Font("Arial", 7, FontStyle.Bold))
			lf_CurrX = Me.Offset_CurrX + 45
			lf_CurrY = Me.Offset_CurrY + 371
			g.DrawString("1.", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 55
			lf_CurrY = Me.Offset_CurrY + 376
			g.DrawString("CLASS", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)


			lf_CurrX = Me.Offset_CurrX + 100
			lf_CurrY = Me.Offset_CurrY + 371
			g.DrawString("2.", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 102
			lf_CurrY = Me.Offset_CurrY + 380
			g.DrawString("SUB", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			lf_CurrX = Me.Offset_CurrX + 130
			lf_CurrY = Me.Offset_CurrY + 371
			g.DrawString("3.", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 240
			lf_CurrY = Me.Offset_CurrY + 376
			g.DrawString("NATURE OF WORK", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			lf_CurrX = Me.Offset_CurrX + 448
			lf_CurrY = Me.Offset_CurrY + 371
			g.DrawString("4.", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			ro_Font = SwitchFont(ro_Font, New Font("Arial", 6, FontStyle.Bold))
			lf_CurrX = Me.Offset_CurrX + 475
			lf_CurrY = Me.Offset_CurrY + 370
			g.DrawString("GROSS", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 470
			lf_CurrY = Me.Offset_CurrY + 377
			g.DrawString("PAYROLL", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 446
			lf_CurrY = Me.Offset_CurrY + 384
			g.DrawString("(NEAREST DOLLAR)", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			ro_Font = SwitchFont(ro_Font, New Font("Arial", 7, FontStyle.Bold))
			lf_CurrX = Me.Offset_CurrX + 535
			lf_CurrY = Me.Offset_CurrY + 371
			g.DrawString("5.", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			ro_Font = SwitchFont(ro_Font, New Font("Arial", 6, FontStyle.Bold))
			lf_CurrX = Me.Offset_CurrX + 565
			lf_CurrY = Me.Offset_CurrY + 372
			g.DrawString("WORKER", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 555
			lf_CurrY = Me.Offset_CurrY + 380
			g.DrawString("HOURS/UNITS", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			ro_Font = SwitchFont(ro_Font, New Font("Arial", 8, FontStyle.Bold))
			lf_CurrX = Me.Offset_CurrX + 625
			lf_CurrY = Me.Offset_CurrY + 380
			' The X here and the = further on make the header read as column 5 times column 6
			' equals column 7.
			g.DrawString("X", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			ro_Font = SwitchFont(ro_Font, New Font("Arial", 7, FontStyle.Bold))
			lf_CurrX = Me.Offset_CurrX + 638
			lf_CurrY = Me.Offset_CurrY + 371
			g.DrawString("6.", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			ro_Font = SwitchFont(ro_Font, New Font("Arial", 6, FontStyle.Bold))
			lf_CurrX = Me.Offset_CurrX + 649
			lf_CurrY = Me.Offset_CurrY + 370
			g.DrawString("COMPOSIT", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 650
			lf_CurrY = Me.Offset_CurrY + 377
			g.DrawString("RATE PER", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 648
			lf_CurrY = Me.Offset_CurrY + 384
			g.DrawString("HOUR.UNIT", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			ro_Font = SwitchFont(ro_Font, New Font("Arial", 8, FontStyle.Bold))
			lf_CurrX = Me.Offset_CurrX + 705
			lf_CurrY = Me.Offset_CurrY + 375
			g.DrawString("=", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			ro_Font = SwitchFont(ro_Font, New Font("Arial", 7, FontStyle.Bold))
			lf_CurrX = Me.Offset_CurrX + 715
			lf_CurrY = Me.Offset_CurrY + 371
			g.DrawString("7.", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			ro_Font = SwitchFont(ro_Font, New Font("Arial", 7.5, FontStyle.Bold))
			lf_CurrX = Me.Offset_CurrX + 745
			lf_CurrY = Me.Offset_CurrY + 375
			g.DrawString("PREMIUM", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			' --- Draw Totals Box ------------------------------------------------------------------
			lf_CurrX = Me.Offset_CurrX + 560
			lf_CurrY = Me.Offset_CurrY + 760
			' Totals box: a vertical rule at X 560 from Y 760 to 960 and a horizontal rule at 960
			' out to X 830. Its six numbered captions are 33 apart (770, 803, 836, 869, 902, 935),
			' and each row's $ sign sits at X 700, left of where the right-aligned amounts end at
			' 810.
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX, lf_CurrY + 200)
			lf_CurrX = Me.Offset_CurrX + 560
			lf_CurrY = Me.Offset_CurrY + 960
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX + 270, lf_CurrY)

			ro_Font = SwitchFont(ro_Font, New Font("Arial", 8, FontStyle.Regular))
			lf_CurrX = Me.Offset_CurrX + 542
			lf_CurrY = Me.Offset_CurrY + 770
			g.DrawString("1.", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			ro_Font = SwitchFont(ro_Font, New Font("Arial", 7, FontStyle.Regular))
			lf_CurrX = Me.Offset_CurrX + 565
			lf_CurrY = Me.Offset_CurrY + 765
			g.DrawString("TOTAL OF", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 565
			lf_CurrY = Me.Offset_CurrY + 775
			g.DrawString("PREMIUMS (COLUMN 7)", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 700
			lf_CurrY = Me.Offset_CurrY + 771
			g.DrawString("$", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)


			ro_Font = SwitchFont(ro_Font, New Font("Arial", 8, FontStyle.Regular))
			lf_CurrX = Me.Offset_CurrX + 542
			lf_CurrY = Me.Offset_CurrY + 803
			g.DrawString("2.", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			ro_Font = SwitchFont(ro_Font, New Font("Arial", 5.8, FontStyle.Regular))
			lf_CurrX = Me.Offset_CurrX + 565
			lf_CurrY = Me.Offset_CurrY + 798
			g.DrawString("PENALTY FOR LATE REPORTING", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 565
			lf_CurrY = Me.Offset_CurrY + 808
			g.DrawString("(SEE BACK OF CANARY COPY)", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			ro_Font = SwitchFont(ro_Font, New Font("Arial", 7, FontStyle.Regular))
			lf_CurrX = Me.Offset_CurrX + 700
			lf_CurrY = Me.Offset_CurrY + 803
			g.DrawString("$", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)



			ro_Font = SwitchFont(ro_Font, New Font("Arial", 8, FontStyle.Regular))
			lf_CurrX = Me.Offset_CurrX + 542
			lf_CurrY = Me.Offset_CurrY + 836
			g.DrawString("3.", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			ro_Font = SwitchFont(ro_Font, New Font("Arial", 7, FontStyle.Regular))
			lf_CurrX = Me.Offset_CurrX + 565
			lf_CurrY = Me.Offset_CurrY + 831
			g.DrawString("INTEREST - 1% FOR EACH", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 565
			lf_CurrY = Me.Offset_CurrY + 841
			g.DrawString("MONTH LATE REPORTING", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 700
			lf_CurrY = Me.Offset_CurrY + 836
			g.DrawString("$", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			ro_Font = SwitchFont(ro_Font, New Font("Arial", 8, FontStyle.Regular))
			lf_CurrX = Me.Offset_CurrX + 542
			lf_CurrY = Me.Offset_CurrY + 869
			g.DrawString("4.", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			ro_Font = SwitchFont(ro_Font, New Font("Arial", 7, FontStyle.Regular))
			lf_CurrX = Me.Offset_CurrX + 565
			lf_CurrY = Me.Offset_CurrY + 864
			g.DrawString("AMOUNT DUE", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 565
			lf_CurrY = Me.Offset_CurrY + 874
			g.DrawString("FOR THIS QUARTER", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 700
			lf_CurrY = Me.Offset_CurrY + 869
			g.DrawString("$", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			ro_Font = SwitchFont(ro_Font, New Font("Arial", 8, FontStyle.Regular))
			lf_CurrX = Me.Offset_CurrX + 542
			lf_CurrY = Me.Offset_CurrY + 902
			g.DrawString("5.", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			ro_Font = SwitchFont(ro_Font, New Font("Arial", 7, FontStyle.Regular))
			lf_CurrX = Me.Offset_CurrX + 565
			lf_CurrY = Me.Offset_CurrY + 897
			g.DrawString("PREVIOUS BALANCE", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 565
			lf_CurrY = Me.Offset_CurrY + 907
			g.DrawString("(DUE OR CREDIT)", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 700
			lf_CurrY = Me.Offset_CurrY + 902
			g.DrawString("$", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			ro_Font = SwitchFont(ro_Font, New Font("Arial", 8, FontStyle.Regular))
			lf_CurrX = Me.Offset_CurrX + 542
			lf_CurrY = Me.Offset_CurrY + 935
			g.DrawString("6.", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			ro_Font = SwitchFont(ro_Font, New Font("Arial", 7, FontStyle.Regular))
			lf_CurrX = Me.Offset_CurrX + 565
			lf_CurrY = Me.Offset_CurrY + 930
			g.DrawString("GRAND TOTAL TO BE SUB-", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 565
			lf_CurrY = Me.Offset_CurrY + 940
			g.DrawString("MITTED WITH THIS REPORT", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 700
			lf_CurrY = Me.Offset_CurrY + 935
			g.DrawString("$", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			ro_Font = SwitchFont(ro_Font, New Font("Arial", 11, FontStyle.Regular))
			lf_CurrX = Me.Offset_CurrX + 560
			lf_CurrY = Me.Offset_CurrY + 965
			g.DrawString("MAKE CHECK PAYABLE", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 560
			lf_CurrY = Me.Offset_CurrY + 980
			g.DrawString("TO LABOR & INDUSTRIES", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			' The department-use area below the totals box is caption only; the data layer prints
			' nothing there.
			ro_Font = SwitchFont(ro_Font, New Font("Arial", 6.5, FontStyle.Bold))
			lf_CurrX = Me.Offset_CurrX + 560
			lf_CurrY = Me.Offset_CurrY + 1005
			g.DrawString("For Dept. use only", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			ro_Font = SwitchFont(ro_Font, New Font("Arial", 5.5, FontStyle.Regular))
			lf_CurrX = Me.Offset_CurrX + 560
			lf_CurrY = Me.Offset_CurrY + 1030
			g.DrawString("Remit # . . . . . . . . . . . . . . . . . .", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 705
			lf_CurrY = Me.Offset_CurrY + 1030
			g.DrawString("PD . . . . . . . . . . . . . . . . . .", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			' --- Draw Bottom Box ------------------------------------------------------------------
			lf_CurrX = Me.Offset_CurrX + 53
			' Four 480-wide rules at Y 793, 826, 859 and 892, again 33 apart, split the signature
			' block into rows for preparer, position and organization type, declaration, and
			' phone, date and signature.
			lf_CurrY = Me.Offset_CurrY + 793
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX + 480, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 53
			lf_CurrY = Me.Offset_CurrY + 826
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX + 480, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 53
			lf_CurrY = Me.Offset_CurrY + 859
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX + 480, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 53
			lf_CurrY = Me.Offset_CurrY + 892
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX + 480, lf_CurrY)

			' The side caption is written vertically by rotating the coordinate system 90 degrees
			' counterclockwise, under which a point (x, y) lands on the page at (y, -x). So
			' (-Offset_CurrY - 895, Offset_CurrX + 30) draws at page X Offset_CurrX+30, Y
			' Offset_CurrY+895, with the text reading bottom to top.
			g.RotateTransform(-90)
			ro_Font = SwitchFont(ro_Font, New Font("Arial", 6.5, FontStyle.Bold))
			lf_CurrX = -Me.Offset_CurrY - 895
			lf_CurrY = Me.Offset_CurrX + 30
			g.DrawString("SIGNATURE - INFORMATION", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			ro_Font = SwitchFont(ro_Font, New Font("Arial", 6.2, FontStyle.Regular))
			lf_CurrX = -Me.Offset_CurrY - 1040
			lf_CurrY = Me.Offset_CurrX + 30
			g.DrawString("F212-055-000 QR 9/05", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			' The +90 rotation undoes the -90 above. Anything drawn between the pair comes out
			' rotated, so new horizontal drawing must stay outside it.
			g.RotateTransform(90)

			ro_Font = SwitchFont(ro_Font, New Font("Arial", 8, FontStyle.Regular))
			lf_CurrX = Me.Offset_CurrX + 53
			lf_CurrY = Me.Offset_CurrY + 762
			' Captions sit 2 units below each signature-block rule (762, 795, 828, 861). The data
			' for the first two rows is printed lower, at 778 and 808.
			g.DrawString("Report prepared by (print name)", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 360
			lf_CurrY = Me.Offset_CurrY + 762
			g.DrawString("Preparer's telephone number", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			ro_Font = SwitchFont(ro_Font, New Font("Arial", 8, FontStyle.Regular))
			lf_CurrX = Me.Offset_CurrX + 53
			lf_CurrY = Me.Offset_CurrY + 795
			g.DrawString("Official position", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			ro_Font = SwitchFont(ro_Font, New Font("Arial", 7, FontStyle.Regular))
			lf_CurrX = Me.Offset_CurrX + 330
			lf_CurrY = Me.Offset_CurrY + 795
			g.DrawString("Check type of organization", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 462
			lf_CurrY = Me.Offset_CurrY + 796
			' Organization-type boxes are 10 by 8. The data layer's x mark for each is placed one
			' unit right of the box's left edge and a few units higher, for example the Corp box
			' at 462, 796 and its mark at 463, 792.
			g.DrawRectangle(ro_Pen, lf_CurrX, lf_CurrY, 10, 8)
			lf_CurrX = Me.Offset_CurrX + 475
			lf_CurrY = Me.Offset_CurrY + 795
			g.DrawString("Corp", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 502
			lf_CurrY = Me.Offset_CurrY + 796
			g.DrawRectangle(ro_Pen, lf_CurrX, lf_CurrY, 10, 8)
			lf_CurrX = Me.Offset_CurrX + 515
			lf_CurrY = Me.Offset_CurrY + 795
			g.DrawString("LLC", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			lf_CurrX = Me.Offset_CurrX + 357
			lf_CurrY = Me.Offset_CurrY + 815
			g.DrawRectangle(ro_Pen, lf_CurrX, lf_CurrY, 10, 8)
			lf_CurrX = Me.Offset_CurrX + 370
			lf_CurrY = Me.Offset_CurrY + 814
			g.DrawString("Individual", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 422
			lf_CurrY = Me.Offset_CurrY + 815
			g.DrawRectangle(ro_Pen, lf_CurrX, lf_CurrY, 10, 8)
			lf_CurrX = Me.Offset_CurrX + 435
			lf_CurrY = Me.Offset_CurrY + 814
			g.DrawString("Partnership", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 492
			lf_CurrY = Me.Offset_CurrY + 815
			g.DrawRectangle(ro_Pen, lf_CurrX, lf_CurrY, 10, 8)
			lf_CurrX = Me.Offset_CurrX + 505
			lf_CurrY = Me.Offset_CurrY + 814
			g.DrawString("Other", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			ro_Font = SwitchFont(ro_Font, New Font("Arial", 8, FontStyle.Regular))
			lf_CurrX = Me.Offset_CurrX + 53
			lf_CurrY = Me.Offset_CurrY + 828
			g.DrawString("I declare under the penalty of perjury of the laws of the State of Washington (RCW 9A.72.020)", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 53
			lf_CurrY = Me.Offset_CurrY + 843
			g.DrawString("that the information contained in this report and any attachment is true and correct", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			ro_Font = SwitchFont(ro_Font, New Font("Arial", 8, FontStyle.Regular))
			lf_CurrX = Me.Offset_CurrX + 53
			lf_CurrY = Me.Offset_CurrY + 861
			g.DrawString("Employers Phone #", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 210
			lf_CurrY = Me.Offset_CurrY + 861
			g.DrawString("Date", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 290
			lf_CurrY = Me.Offset_CurrY + 861
			g.DrawString("Signature", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			ro_Font = SwitchFont(ro_Font, New Font("Arial", 10, FontStyle.Bold))
			lf_CurrX = Me.Offset_CurrX + 290
			lf_CurrY = Me.Offset_CurrY + 875
			' The bold X marks the signature line; no data value is printed on it.
			g.DrawString("X", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			lf_CurrX = Me.Offset_CurrX + 25
			lf_CurrY = Me.Offset_CurrY + 1050
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX + 800, lf_CurrY)

			' Only the font last held in ro_Font and the pen are disposed here. The seal was
			' disposed after drawing, and gb_Brush is not created in this method and is left
			' alone.
			ro_Font.Dispose()
			ro_Pen.Dispose()

		End If
		'End Box

		If Me.PrArgs.IsDisplayed Or mb_PrintData = True Then
			'Print Data
			lf_CurrX = Me.Offset_PrintX + 100
			' Data layer: the company name goes at X 100, Y 259 from the print offsets, with
			' address lines one font height apart beneath it.
			lf_CurrY = Me.Offset_PrintY + 259

			' The company name is upper-cased and drawn with no width limit, while each address
			' line below is upper-cased and passed through ConstrainText with a width of 280.
			ls_Text = Me.PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
			g.DrawString(ls_Text, gf_DataFont, gb_Brush, lf_CurrX, lf_CurrY)

			Dim lo_PrAddress As New cPrAddress(Me.PrArgs.RpXML.SelectSingleNode("//Company"))
			Dim ln_LineCount As Integer
			Dim lf_TextWidth As Single
			Dim lf_TextHeight As Single

			For ln_LineCount = 0 To lo_PrAddress.Lines.GetUpperBound(0)
				ls_Text = ConstrainText(lo_PrAddress.Lines(ln_LineCount).ToUpper, 280, gf_DataFont)
				lf_CurrX = Me.Offset_PrintX + 100
				lf_CurrY = Me.Offset_PrintY + 259 + (gf_DataFontHeight * (ln_LineCount + 1))
				g.DrawString(ls_Text, gf_DataFont, gb_Brush, lf_CurrX, lf_CurrY)
			Next ln_LineCount

			' The measured height of one "X" in gf_DataFont becomes the row pitch for the item
			' grid, while the address lines above use gf_DataFontHeight instead.
			Dim lo_TextSize As SizeF = g.MeasureString("X", gf_DataFont)
			lf_TextHeight = lo_TextSize.Height

			' Dashes and slashes in the UBI value become spaces, so "12-34/56" prints as "12 34
			' 56". On this page the account ID below is only upper-cased.
			ls_Text = Me.PrArgs.RpXML.SelectSingleNode("//Company/StateAccountWH").InnerText.ToUpper
			ls_Text = ls_Text.Replace("-", " ")
			ls_Text = ls_Text.Replace("/", " ")
			lf_CurrX = Me.Offset_PrintX + 655
			lf_CurrY = Me.Offset_PrintY + 226
			g.DrawString(ls_Text, gf_DataFont, gb_Brush, lf_CurrX, lf_CurrY)

			ls_Text = Me.PrArgs.RpXML.SelectSingleNode("//Company/AccountID").InnerText.ToUpper
			lf_CurrX = Me.Offset_PrintX + 655
			lf_CurrY = Me.Offset_PrintY + 259
			g.DrawString(ls_Text, gf_DataFont, gb_Brush, lf_CurrX, lf_CurrY)

			' CDate parses the XML text by the current culture's rules and throws on text it
			' cannot read as a date; gc_DateFrm then decides the printed form. The deadline below
			' is handled the same way.
			ls_Text = Format(CDate(Me.PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText), gc_DateFrm)
			lf_CurrX = Me.Offset_PrintX + 655
			lf_CurrY = Me.Offset_PrintY + 290
			g.DrawString(ls_Text, gf_DataFont, gb_Brush, lf_CurrX, lf_CurrY)

			ls_Text = Format(CDate(Me.PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DelinquentDate").InnerText), gc_DateFrm)
			lf_CurrX = Me.Offset_PrintX + 655
			lf_CurrY = Me.Offset_PrintY + 322
			g.DrawString(ls_Text, gf_DataFont, gb_Brush, lf_CurrX, lf_CurrY)

			' The path starts with //, so it searches the whole document rather than below
			' ax_PageNode and selects by page number again. For a single Page with that number,
			' this is the same set of items as the page node's. With duplicate numbers, the items
			' of all matching pages are collected.
			Dim ln_ItemNodes As Xml.XmlNodeList = ax_PageNode.SelectNodes("//Page[@Number=" & Me.PrArgs.Page & "]/ReportItems/Item")
			Dim ln_ItemCnt As Integer = 0
			Dim ln_PrintItemNode As Xml.XmlNode

			For Each ln_PrintItemNode In ln_ItemNodes
				' Rows are stacked from Offset_PrintY+402, one measured text height apart: with a
				' height of 14, row 0 is at 402 and row 2 at 430. No row limit is applied here, so
				' the XML's grouping of items into pages alone decides whether they fit above the
				' closing rule.
				lf_CurrY = Me.Offset_PrintY + 402 + (ln_ItemCnt * lf_TextHeight)
				' Every item needs Class, SubClass, NatureOfWork, GrossPayroll, Hours, Rate and
				' Premium children, because a missing one makes SelectSingleNode return Nothing
				' and InnerText fail. The three text columns are left-aligned and not constrained
				' to their column width.
				ls_Text = ln_PrintItemNode.SelectSingleNode("Class").InnerText
				lf_CurrX = Me.Offset_PrintX + 50
				g.DrawString(ls_Text, gf_DataFont, gb_Brush, lf_CurrX, lf_CurrY)

				ls_Text = ln_PrintItemNode.SelectSingleNode("SubClass").InnerText
				lf_CurrX = Me.Offset_PrintX + 102
				g.DrawString(ls_Text, gf_DataFont, gb_Brush, lf_CurrX, lf_CurrY)

				ls_Text = ln_PrintItemNode.SelectSingleNode("NatureOfWork").InnerText
				lf_CurrX = Me.Offset_PrintX + 140
				g.DrawString(ls_Text, gf_DataFont, gb_Brush, lf_CurrX, lf_CurrY)

				ls_Text = ln_PrintItemNode.SelectSingleNode("GrossPayroll").InnerText
				' Numeric columns are right-aligned by measuring the text and subtracting its
				' width from the column's right edge (530, 625, 700 or 810). For example, a
				' payroll value 40 wide starts at X 490 and ends at 530, just left of the divider
				' at 534.
				lf_TextWidth = g.MeasureString(ls_Text, gf_DataFont).Width
				lf_CurrX = Me.Offset_PrintX + 530 - lf_TextWidth
				g.DrawString(ls_Text, gf_DataFont, gb_Brush, lf_CurrX, lf_CurrY)

				ls_Text = ln_PrintItemNode.SelectSingleNode("Hours").InnerText
				lf_TextWidth = g.MeasureString(ls_Text, gf_DataFont).Width
				lf_CurrX = Me.Offset_PrintX + 625 - lf_TextWidth
				g.DrawString(ls_Text, gf_DataFont, gb_Brush, lf_CurrX, lf_CurrY)

				ls_Text = ln_PrintItemNode.SelectSingleNode("Rate").InnerText
				lf_TextWidth = g.MeasureString(ls_Text, gf_DataFont).Width
				lf_CurrX = Me.Offset_PrintX + 700 - lf_TextWidth
				g.DrawString(ls_Text, gf_DataFont, gb_Brush, lf_CurrX, lf_CurrY)

				ls_Text = ln_PrintItemNode.SelectSingleNode("Premium").InnerText
				lf_TextWidth = g.MeasureString(ls_Text, gf_DataFont).Width
				lf_CurrX = Me.Offset_PrintX + 810 - lf_TextWidth
				g.DrawString(ls_Text, gf_DataFont, gb_Brush, lf_CurrX, lf_CurrY)

				ln_ItemCnt += 1
			Next

			' Each total from IIFData is right-aligned at X 810 in the same way, at Y 766, 799,
			' 832, 865, 898 and 931, following the 33-unit spacing of the totals box. Values are
			' printed as stored, with no arithmetic done here.
			ls_Text = Me.PrArgs.RpXML.SelectSingleNode("//IIFData/TotalPremium").InnerText
			lf_TextWidth = g.MeasureString(ls_Text, gf_DataFont).Width
			lf_CurrX = Me.Offset_PrintX + 810 - lf_TextWidth
			lf_CurrY = Me.Offset_PrintY + 766
			g.DrawString(ls_Text, gf_DataFont, gb_Brush, lf_CurrX, lf_CurrY)

			ls_Text = Me.PrArgs.RpXML.SelectSingleNode("//IIFData/Penalty").InnerText
			lf_TextWidth = g.MeasureString(ls_Text, gf_DataFont).Width
			lf_CurrX = Me.Offset_PrintX + 810 - lf_TextWidth
			lf_CurrY = Me.Offset_PrintY + 799
			g.DrawString(ls_Text, gf_DataFont, gb_Brush, lf_CurrX, lf_CurrY)

			ls_Text = Me.PrArgs.RpXML.SelectSingleNode("//IIFData/Interest").InnerText
			lf_TextWidth = g.MeasureString(ls_Text, gf_DataFont).Width
			lf_CurrX = Me.Offset_PrintX + 810 - lf_TextWidth
			lf_CurrY = Me.Offset_PrintY + 832
			g.DrawString(ls_Text, gf_DataFont, gb_Brush, lf_CurrX, lf_CurrY)

			ls_Text = Me.PrArgs.RpXML.SelectSingleNode("//IIFData/AmountDue").InnerText
			lf_TextWidth = g.MeasureString(ls_Text, gf_DataFont).Width
			lf_CurrX = Me.Offset_PrintX + 810 - lf_TextWidth
			lf_CurrY = Me.Offset_PrintY + 865
			g.DrawString(ls_Text, gf_DataFont, gb_Brush, lf_CurrX, lf_CurrY)

			ls_Text = Me.PrArgs.RpXML.SelectSingleNode("//IIFData/PreviousBalance").InnerText
			lf_TextWidth = g.MeasureString(ls_Text, gf_DataFont).Width
			lf_CurrX = Me.Offset_PrintX + 810 - lf_TextWidth
			lf_CurrY = Me.Offset_PrintY + 898
			g.DrawString(ls_Text, gf_DataFont, gb_Brush, lf_CurrX, lf_CurrY)

			ls_Text = Me.PrArgs.RpXML.SelectSingleNode("//IIFData/GrandTotal").InnerText
			lf_TextWidth = g.MeasureString(ls_Text, gf_DataFont).Width
			lf_CurrX = Me.Offset_PrintX + 810 - lf_TextWidth
			lf_CurrY = Me.Offset_PrintY + 931
			g.DrawString(ls_Text, gf_DataFont, gb_Brush, lf_CurrX, lf_CurrY)

			Dim ls_XMLFieldText As String

			' Preparer name and telephone share Y 778, in the first signature-block row under
			' their captions.
			ls_Text = Me.PrArgs.RpXML.SelectSingleNode("//Preparer/Name").InnerText
			lf_CurrX = Me.Offset_PrintX + 58
			lf_CurrY = Me.Offset_PrintY + 778
			g.DrawString(ls_Text, gf_DataFont, gb_Brush, lf_CurrX, lf_CurrY)

			ls_Text = Me.PrArgs.RpXML.SelectSingleNode("//Preparer/Telephone").InnerText
			lf_CurrX = Me.Offset_PrintX + 360
			lf_CurrY = Me.Offset_PrintY + 778
			g.DrawString(ls_Text, gf_DataFont, gb_Brush, lf_CurrX, lf_CurrY)

			ls_Text = Me.PrArgs.RpXML.SelectSingleNode("//Signatory/Title").InnerText
			lf_CurrX = Me.Offset_PrintX + 58
			lf_CurrY = Me.Offset_PrintY + 808
			g.DrawString(ls_Text, gf_DataFont, gb_Brush, lf_CurrX, lf_CurrY)

			' Only exactly "Corp", "LLC", "Individual" or "Partnership" select their own box.
			' Anything else, including empty text or a different letter case, marks the Other box.
			ls_XMLFieldText = Me.PrArgs.RpXML.SelectSingleNode("//Company/TypeOfOrganization").InnerText
			Select Case ls_XMLFieldText
				Case "Corp"
					lf_CurrX = Me.Offset_PrintX + 463
					lf_CurrY = Me.Offset_PrintY + 792
				Case "LLC"
					lf_CurrX = Me.Offset_PrintX + 503
					lf_CurrY = Me.Offset_PrintY + 792
				Case "Individual"
					lf_CurrX = Me.Offset_PrintX + 358
					lf_CurrY = Me.Offset_PrintY + 811
				Case "Partnership"
					lf_CurrX = Me.Offset_PrintX + 423
					lf_CurrY = Me.Offset_PrintY + 811
				Case Else
					lf_CurrX = Me.Offset_PrintX + 493
					lf_CurrY = Me.Offset_PrintY + 811
			End Select
			g.DrawString("x", gf_DataFont, gb_Brush, lf_CurrX, lf_CurrY)

			' The signatory's phone goes in the bottom row, under the Employers Phone caption.
			ls_Text = Me.PrArgs.RpXML.SelectSingleNode("//Signatory/Telephone").InnerText
			lf_CurrX = Me.Offset_PrintX + 53
			lf_CurrY = Me.Offset_PrintY + 874
			g.DrawString(ls_Text, gf_DataFont, gb_Brush, lf_CurrX, lf_CurrY)

			' CInt throws if TotalPages is not numeric. The page count is drawn only for
			' multi-page reports, right-aligned at X 830, so page 1 of 3 prints "Page 1 of 3".
			If CInt(Me.PrArgs.RpXML.SelectSingleNode("//IIFData/TotalPages").InnerText) > 1 Then
				ls_Text = "Page " & Me.PrArgs.Page & " of " & Me.PrArgs.RpXML.SelectSingleNode("//IIFData/TotalPages").InnerText
				lf_TextWidth = g.MeasureString(ls_Text, gf_DataFont).Width
				lf_CurrX = Me.Offset_PrintX + 830 - lf_TextWidth
				lf_CurrY = Me.Offset_PrintY + 1070
				g.DrawString(ls_Text, gf_DataFont, gb_Brush, lf_CurrX, lf_CurrY)
			End If
		End If

		' Only the local reference is cleared; the Graphics object comes from PrArgs and is
		' neither disposed nor reset here.
		g = Nothing

	End Sub

	''' <summary>
	''' Draws a follow-on page with the same header and account box as the primary page, a taller
	''' item grid with no totals or signature block, its item rows, and a page count. The account
	''' values and dates are repeated, but the company name and address are not.
	''' </summary>
	Public Sub Print_Continuation(ByVal ax_PageNode As Xml.XmlNode)
		Dim g As Graphics = Me.PrArgs.Graphics
		Dim ls_Text As String
		Dim lf_CurrX As Single
		Dim lf_CurrY As Single

		' Same cumulative shift of the base offsets as on the primary page, so both page kinds
		' line up when they start from the same offsets.
		MyBase.Offset_CurrX -= 28
		MyBase.Offset_CurrY -= 32
		MyBase.Offset_PrintX -= 28
		MyBase.Offset_PrintY -= 32

		' Same fallback as the primary page: the base WriteLine pair runs and nothing is drawn,
		' including the page count below.
		If Not MyBase.PrintPage Then
			lf_CurrY = MyBase.WriteLine("", "", "None")
			lf_CurrX = MyBase.Offset_PrintX

			MyBase.WriteLine(lf_CurrX, lf_CurrY)

			Exit Sub
		End If


		' A displayed page always gets the outline; a printed one gets it only when output type 1
		' set mb_PrintLabel.
		If Me.PrArgs.IsDisplayed Or mb_PrintLabel = True Then

			' --- Draw The Form ---------------------------------
			Dim ro_Pen As New Pen(Color.Black)
			Dim ro_Seal As Bitmap
			Dim ro_Font As Font

			'-- Draw Line
			lf_CurrX = Me.Offset_CurrX + 25
			lf_CurrY = Me.Offset_CurrY + 50
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX + 800, lf_CurrY)

			ro_Font = New Font("Arial", 10, FontStyle.Regular)
			lf_CurrX = Me.Offset_CurrX + 30
			lf_CurrY = Me.Offset_CurrY + 90
			g.DrawString("DEPARTMENT OF LABOR & INDUSTRIES", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 30
			lf_CurrY = Me.Offset_CurrY + 105
			g.DrawString("INSURANCE SERVICES.", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			ro_Font = SwitchFont(ro_Font, New Font("Arial", 8, FontStyle.Regular))
			lf_CurrX = Me.Offset_CurrX + 40
			lf_CurrY = Me.Offset_CurrY + 124
			g.DrawString("You may process your report and payment online at:", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			lf_CurrX = Me.Offset_CurrX + 40
			lf_CurrY = Me.Offset_CurrY + 134
			g.DrawString("www.LNI.wa.gov/expressfiling", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			' White pixels of the seal are made transparent before it is drawn at 57 by 55, and it
			' is disposed immediately after.
			ro_Seal = My.Resources.WA_State_Seal
			ro_Seal.MakeTransparent(Color.White)

			lf_CurrX = Me.Offset_CurrX + 410
			lf_CurrY = Me.Offset_CurrY + 97
			g.DrawImage(ro_Seal, lf_CurrX, lf_CurrY, 57, 55)
			ro_Seal.Dispose()


			ro_Font = SwitchFont(ro_Font, New Font("Arial", 14, FontStyle.Bold))
			lf_CurrX = Me.Offset_CurrX + 480
			lf_CurrY = Me.Offset_CurrY + 103
			g.DrawString("EMPLOYER'S QUARTERLY REPORT", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			lf_CurrX = Me.Offset_CurrX + 510
			lf_CurrY = Me.Offset_CurrY + 127
			g.DrawString("FOR INDUSTRIAL INSURANCE", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 510
			lf_CurrY = Me.Offset_CurrY + 151
			g.DrawString("(WORKER'S COMPENSATION)", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			ro_Font = SwitchFont(ro_Font, New Font("Arial", 8, FontStyle.Regular))
			lf_CurrX = Me.Offset_CurrX + 36
			lf_CurrY = Me.Offset_CurrY + 164
			g.DrawRectangle(ro_Pen, lf_CurrX, lf_CurrY, 14, 14)
			lf_CurrX = Me.Offset_CurrX + 60
			lf_CurrY = Me.Offset_CurrY + 170
			g.DrawString("Check here if changes are made on reverse of white copy.", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)


			ro_Font = SwitchFont(ro_Font, New Font("Times New Roman", 16, FontStyle.Bold))
			lf_CurrX = Me.Offset_CurrX + 56
			lf_CurrY = Me.Offset_CurrY + 182
			g.DrawString("Please note - you MUST submit a Quarterly", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 56
			lf_CurrY = Me.Offset_CurrY + 205
			g.DrawString("Report even if you had no workers.", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			' --- Right Data Box --------------------------------------
			lf_CurrX = Me.Offset_CurrX + 545
			lf_CurrY = Me.Offset_CurrY + 216
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX, lf_CurrY + 96)
			lf_CurrX = Me.Offset_CurrX + 545
			lf_CurrY = Me.Offset_CurrY + 216
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX + 100, lf_CurrY)

			lf_CurrX = Me.Offset_CurrX + 545
			lf_CurrY = Me.Offset_CurrY + 249
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX + 100, lf_CurrY)

			lf_CurrX = Me.Offset_CurrX + 545
			lf_CurrY = Me.Offset_CurrY + 282
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX + 100, lf_CurrY)

			lf_CurrX = Me.Offset_CurrX + 460
			lf_CurrY = Me.Offset_CurrY + 314
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX + 182, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 460
			lf_CurrY = Me.Offset_CurrY + 347
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX + 182, lf_CurrY)

			ro_Font = SwitchFont(ro_Font, New Font("Arial", 10, FontStyle.Regular))
			lf_CurrX = Me.Offset_CurrX + 556
			lf_CurrY = Me.Offset_CurrY + 225
			g.DrawString("UBI Number", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 640
			lf_CurrY = Me.Offset_CurrY + 225
			g.DrawString(":", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			lf_CurrX = Me.Offset_CurrX + 562
			lf_CurrY = Me.Offset_CurrY + 258
			g.DrawString("Account ID", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 640
			lf_CurrY = Me.Offset_CurrY + 258
			g.DrawString(":", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			ro_Font = SwitchFont(ro_Font, New Font("Arial", 8, FontStyle.Regular))
			lf_CurrX = Me.Offset_CurrX + 548
			lf_CurrY = Me.Offset_CurrY + 285
			g.DrawString("This Report is for", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 557
			lf_CurrY = Me.Offset_CurrY + 297
			g.DrawString("Quarter Ending", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 640
			lf_CurrY = Me.Offset_CurrY + 290
			g.DrawString(":", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			ro_Font = SwitchFont(ro_Font, New Font("Arial", 5.5, FontStyle.Regular))
			lf_CurrX = Me.Offset_CurrX + 490
			lf_CurrY = Me.Offset_CurrY + 318
			g.DrawString("To AVOID PENALTY-This Report MUST be", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 490
			lf_CurrY = Me.Offset_CurrY + 327
			g.DrawString("POSTMARKED and mailed with payment", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 490
			lf_CurrY = Me.Offset_CurrY + 336
			g.DrawString("NO LATER THAN:", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			' --- Main Data Box -------------------------------------------------------
			'-- Draw Horizontal Lines
			lf_CurrX = Me.Offset_CurrX + 43
			lf_CurrY = Me.Offset_CurrY + 369
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX + 782, lf_CurrY)

			lf_CurrX = Me.Offset_CurrX + 43
			lf_CurrY = Me.Offset_CurrY + 394
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX + 782, lf_CurrY)

			'-- Draw Vertical Lines
			lf_CurrX = Me.Offset_CurrX + 43
			lf_CurrY = Me.Offset_CurrY + 369
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX, lf_CurrY + 25)

			lf_CurrX = Me.Offset_CurrX + 98
			lf_CurrY = Me.Offset_CurrY + 369
			' On continuation pages the inner column dividers run 690 down to Y 1059 instead of
			' 390, so many more item rows fit than on the primary page.
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX, lf_CurrY + 690)

			lf_CurrX = Me.Offset_CurrX + 127
			lf_CurrY = Me.Offset_CurrY + 369
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX, lf_CurrY + 690)

			lf_CurrX = Me.Offset_CurrX + 445
			lf_CurrY = Me.Offset_CurrY + 369
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX, lf_CurrY + 690)

			lf_CurrX = Me.Offset_CurrX + 534
			lf_CurrY = Me.Offset_CurrY + 369
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX, lf_CurrY + 690)

			lf_CurrX = Me.Offset_CurrX + 634
			lf_CurrY = Me.Offset_CurrY + 394
			' The dividers at 634 and 710 still start below the caption row and end at the same Y
			' 1059 as the others.
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX, lf_CurrY + 665)

			lf_CurrX = Me.Offset_CurrX + 710
			lf_CurrY = Me.Offset_CurrY + 394
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX, lf_CurrY + 665)

			lf_CurrX = Me.Offset_CurrX + 825
			lf_CurrY = Me.Offset_CurrY + 369
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX, lf_CurrY + 25)

			lf_CurrX = Me.Offset_CurrX + 53
			lf_CurrY = Me.Offset_CurrY + 1059
			' The closing rule at 1059 spans X 53 to 835, wider than the primary page's, since no
			' totals box hangs below it.
			g.DrawLine(ro_Pen, lf_CurrX, lf_CurrY, lf_CurrX + 782, lf_CurrY)

			ro_Font = SwitchFont(ro_Font, New Font("Arial", 7, FontStyle.Bold))
			lf_CurrX = Me.Offset_CurrX + 45
			lf_CurrY = Me.Offset_CurrY + 371
			g.DrawString("1.", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 55
			lf_CurrY = Me.Offset_CurrY + 376
			g.DrawString("CLASS", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)


			lf_CurrX = Me.Offset_CurrX + 100
			lf_CurrY = Me.Offset_CurrY + 371
			g.DrawString("2.", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 102
			lf_CurrY = Me.Offset_CurrY + 380
			g.DrawString("SUB", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			lf_CurrX = Me.Offset_CurrX + 130
			lf_CurrY = Me.Offset_CurrY + 371
			g.DrawString("3.", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 240
			lf_CurrY = Me.Offset_CurrY + 376
			g.DrawString("NATURE OF WORK", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			lf_CurrX = Me.Offset_CurrX + 448
			lf_CurrY = Me.Offset_CurrY + 371
			g.DrawString("4.", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			ro_Font = SwitchFont(ro_Font, New Font("Arial", 6, FontStyle.Bold))
			lf_CurrX = Me.Offset_CurrX + 475
			lf_CurrY = Me.Offset_CurrY + 370
			g.DrawString("GROSS", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 470
			lf_CurrY = Me.Offset_CurrY + 377
			g.DrawString("PAYROLL", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 446
			lf_CurrY = Me.Offset_CurrY + 384
			g.DrawString("(NEAREST DOLLAR)", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			ro_Font = SwitchFont(ro_Font, New Font("Arial", 7, FontStyle.Bold))
			lf_CurrX = Me.Offset_CurrX + 535
			lf_CurrY = Me.Offset_CurrY + 371
			g.DrawString("5.", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			ro_Font = SwitchFont(ro_Font, New Font("Arial", 6, FontStyle.Bold))
			lf_CurrX = Me.Offset_CurrX + 565
			lf_CurrY = Me.Offset_CurrY + 372
			g.DrawString("WORKER", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 555
			lf_CurrY = Me.Offset_CurrY + 380
			g.DrawString("HOURS/UNITS", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			ro_Font = SwitchFont(ro_Font, New Font("Arial", 8, FontStyle.Bold))
			lf_CurrX = Me.Offset_CurrX + 625
			lf_CurrY = Me.Offset_CurrY + 380
			g.DrawString("X", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			ro_Font = SwitchFont(ro_Font, New Font("Arial", 7, FontStyle.Bold))
			lf_CurrX = Me.Offset_CurrX + 638
			lf_CurrY = Me.Offset_CurrY + 371
			g.DrawString("6.", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			ro_Font = SwitchFont(ro_Font, New Font("Arial", 6, FontStyle.Bold))
			lf_CurrX = Me.Offset_CurrX + 649
			lf_CurrY = Me.Offset_CurrY + 370
			g.DrawString("COMPOSIT", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 650
			lf_CurrY = Me.Offset_CurrY + 377
			g.DrawString("RATE PER", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			lf_CurrX = Me.Offset_CurrX + 648
			lf_CurrY = Me.Offset_CurrY + 384
			g.DrawString("HOUR.UNIT", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			ro_Font = SwitchFont(ro_Font, New Font("Arial", 8, FontStyle.Bold))
			lf_CurrX = Me.Offset_CurrX + 705
			lf_CurrY = Me.Offset_CurrY + 375
			g.DrawString("=", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)

			ro_Font = SwitchFont(ro_Font, New Font("Arial", 7, FontStyle.Bold))
			lf_CurrX = Me.Offset_CurrX + 715
			lf_CurrY = Me.Offset_CurrY + 371
			g.DrawString("7.", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			ro_Font = SwitchFont(ro_Font, New Font("Arial", 7.5, FontStyle.Bold))
			lf_CurrX = Me.Offset_CurrX + 745
			lf_CurrY = Me.Offset_CurrY + 375
			g.DrawString("PREMIUM", ro_Font, gb_Brush, lf_CurrX, lf_CurrY)
			' Only the font last held in ro_Font and the pen are disposed; the seal was already
			' disposed and gb_Brush is left alone.
			ro_Font.Dispose()
			ro_Pen.Dispose()
		End If
		'end label box

		If Me.PrArgs.IsDisplayed Or mb_PrintData = True Then
			'Print Data
			Dim lo_TextSize As SizeF = g.MeasureString("X", gf_DataFont)
			' The measured height of one "X" is the item row pitch, as on the primary page.
			Dim lf_TextHeight As Single = lo_TextSize.Height

			ls_Text = Me.PrArgs.RpXML.SelectSingleNode("//Company/StateAccountWH").InnerText.ToUpper
			ls_Text = ls_Text.Replace("-", " ")
			ls_Text = ls_Text.Replace("/", " ")
			lf_CurrX = Me.Offset_PrintX + 655
			lf_CurrY = Me.Offset_PrintY + 226
			g.DrawString(ls_Text, gf_DataFont, gb_Brush, lf_CurrX, lf_CurrY)

			ls_Text = Me.PrArgs.RpXML.SelectSingleNode("//Company/AccountID").InnerText.ToUpper
			' On this page the account ID also has dashes and slashes turned into spaces, just
			' like the UBI value above it.
			ls_Text = ls_Text.Replace("-", " ")
			ls_Text = ls_Text.Replace("/", " ")
			lf_CurrX = Me.Offset_PrintX + 655
			lf_CurrY = Me.Offset_PrintY + 259
			g.DrawString(ls_Text, gf_DataFont, gb_Brush, lf_CurrX, lf_CurrY)

			ls_Text = Format(CDate(Me.PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText), gc_DateFrm)
			lf_CurrX = Me.Offset_PrintX + 655
			lf_CurrY = Me.Offset_PrintY + 290
			g.DrawString(ls_Text, gf_DataFont, gb_Brush, lf_CurrX, lf_CurrY)

			ls_Text = Format(CDate(Me.PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DelinquentDate").InnerText), gc_DateFrm)
			lf_CurrX = Me.Offset_PrintX + 655
			lf_CurrY = Me.Offset_PrintY + 322
			g.DrawString(ls_Text, gf_DataFont, gb_Brush, lf_CurrX, lf_CurrY)

			' The same absolute, page-number-filtered search as on the primary page; ax_PageNode
			' only supplies the document context.
			Dim ln_ItemNodes As Xml.XmlNodeList = ax_PageNode.SelectNodes("//Page[@Number=" & Me.PrArgs.Page & "]/ReportItems/Item")
			Dim ln_ItemCnt As Integer = 0
			Dim ln_PrintItemNode As Xml.XmlNode

			For Each ln_PrintItemNode In ln_ItemNodes
				' Rows start at Offset_PrintY+402 and step by the measured text height, with no
				' cap on the number of rows.
				lf_CurrY = Me.Offset_PrintY + 402 + (ln_ItemCnt * lf_TextHeight)
				ls_Text = ln_PrintItemNode.SelectSingleNode("Class").InnerText
				lf_CurrX = Me.Offset_PrintX + 50
				g.DrawString(ls_Text, gf_DataFont, gb_Brush, lf_CurrX, lf_CurrY)

				ls_Text = ln_PrintItemNode.SelectSingleNode("SubClass").InnerText
				lf_CurrX = Me.Offset_PrintX + 102
				g.DrawString(ls_Text, gf_DataFont, gb_Brush, lf_CurrX, lf_CurrY)

				ls_Text = ln_PrintItemNode.SelectSingleNode("NatureOfWork").InnerText
				lf_CurrX = Me.Offset_PrintX + 140
				g.DrawString(ls_Text, gf_DataFont, gb_Brush, lf_CurrX, lf_CurrY)

				ls_Text = ln_PrintItemNode.SelectSingleNode("GrossPayroll").InnerText
				' The width variable is declared inside the loop and reused for each right-aligned
				' column; the right edges 530, 625, 700 and 810 match the primary page.
				Dim lf_TextWidth As Single = g.MeasureString(ls_Text, gf_DataFont).Width
				lf_CurrX = Me.Offset_PrintX + 530 - lf_TextWidth
				g.DrawString(ls_Text, gf_DataFont, gb_Brush, lf_CurrX, lf_CurrY)

				ls_Text = ln_PrintItemNode.SelectSingleNode("Hours").InnerText
				lf_TextWidth = g.MeasureString(ls_Text, gf_DataFont).Width
				lf_CurrX = Me.Offset_PrintX + 625 - lf_TextWidth
				g.DrawString(ls_Text, gf_DataFont, gb_Brush, lf_CurrX, lf_CurrY)

				ls_Text = ln_PrintItemNode.SelectSingleNode("Rate").InnerText
				lf_TextWidth = g.MeasureString(ls_Text, gf_DataFont).Width
				lf_CurrX = Me.Offset_PrintX + 700 - lf_TextWidth
				g.DrawString(ls_Text, gf_DataFont, gb_Brush, lf_CurrX, lf_CurrY)

				ls_Text = ln_PrintItemNode.SelectSingleNode("Premium").InnerText
				lf_TextWidth = g.MeasureString(ls_Text, gf_DataFont).Width
				lf_CurrX = Me.Offset_PrintX + 810 - lf_TextWidth
				g.DrawString(ls_Text, gf_DataFont, gb_Brush, lf_CurrX, lf_CurrY)

				ln_ItemCnt += 1
			Next
			lf_CurrY = Me.Offset_PrintY + 402 + (ln_ItemCnt + 1 * lf_TextHeight)

		End If

		' This sits outside both layer checks, so every continuation page that reaches here prints
		' "Page n of N", for example "Page 2 of 3", whatever the output type. The TotalPages text
		' is printed as stored.
		ls_Text = "Page " & Me.PrArgs.Page & " of " & Me.PrArgs.RpXML.SelectSingleNode("//IIFData/TotalPages").InnerText
		Dim lf_TextWidth1 As Single = g.MeasureString(ls_Text, gf_DataFont).Width
		lf_CurrX = Me.Offset_PrintX + 830 - lf_TextWidth1
		lf_CurrY = Me.Offset_PrintY + 1070
		g.DrawString(ls_Text, gf_DataFont, gb_Brush, lf_CurrX, lf_CurrY)

		' Clears only the local reference; the Graphics object belongs to PrArgs and stays open.
		g = Nothing

	End Sub

End Class
