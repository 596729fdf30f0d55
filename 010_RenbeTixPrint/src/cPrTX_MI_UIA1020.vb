' Renders one page of a quarterly unemployment tax report onto the Graphics object carried in the
' print arguments, reading its values from the report XML. The constructor stores the arguments,
' calls Setup and turns the output type into three layer flags. Print then finds the Page node for
' the current page number and sends it to the front-page routine or the wage-list follow-page
' routine, depending on its PageType. Each routine draws up to three layers (static form artwork,
' header data, entered amounts), each gated by its flag or by IsDisplayed. Both routines first
' shift the inherited margins and positions, and their coordinates are offsets from those shifted
' values.
Option Strict Off
Option Explicit On

Imports System.Drawing

Public Class cPrTX_MI_UIA1020
	Inherits cPrBase
	''' <summary>
	''' True when the static form artwork (labels, boxes, seals) is drawn. Of the known output
	''' types, only type 1 sets it.
	''' </summary>
	Private mbPrintForm As Boolean
	''' <summary>
	''' True when the header data block is drawn: name, address, account, dates, rate and barcode on
	''' the front page, or the employee rows and page counters on follow pages.
	''' </summary>
	Private mbPrintData As Boolean
	''' <summary>
	''' True when the entry values are drawn: wage amounts, employee counts, title and telephone on
	''' the front page. All three known output types set it.
	''' </summary>
	Private mbPrintEntries As Boolean
	''' <summary>
	''' Two-digit-year format used only on follow pages. The front page formats its date with a
	''' four-digit year instead.
	''' </summary>
	Private msDateFormat As String = "MM/dd/yy"
	
	
	''' <summary>
	''' Keeps the print arguments in the base-class field before Setup runs, so Setup can use them.
	''' It then maps OutputType to the layer flags: 1 draws everything, 2 omits the form artwork,
	''' and 3 draws only the entries. Any other value leaves all three flags False, so nothing but
	''' the invalid-form placeholder appears unless IsDisplayed is set.
	''' </summary>
	Sub New(ByVal au_PrArgs As cPrBase.PrArgsType)
		MyBase.New()
		' Fill the variables
		moPrArgs = au_PrArgs
		Setup()
		
		' Check parent form print mode
		Select Case moPrArgs.OutputType
			Case 1 'ePrintMode.Both
				mbPrintForm = True
				mbPrintData = True
				mbPrintEntries = True
			Case 2 'ePrintMode.Front
				mbPrintForm = False
				mbPrintData = True
				mbPrintEntries = True
			Case 3 'ePrintMode.Back
				mbPrintForm = False
				mbPrintData = False
				mbPrintEntries = True
		End Select
	End Sub
	
	Sub Print()

		Dim xPg As Xml.XmlNode = moPrArgs.RpXML.SelectSingleNode("//Page[@Number=" & moPrArgs.Page & "]")
		Dim sTmp As String = xPg.SelectSingleNode("PageType").InnerText
		
		If sTmp = "Primary" Then
			PrintFrontPage()
		Else
			PrintFollowPage(xPg)
		End If
	End Sub

	''' <summary>
	''' Draws the front page in three independent blocks: form artwork, header data and entries.
	''' Each block is guarded by IsDisplayed Or its flag, so a preview shows every block while
	''' printing over preprinted stock can skip some. The XML lookups are not null-checked, so each
	''' referenced node must exist.
	''' </summary>
	Private Sub PrintFrontPage()

		Dim nLineCt As Integer
		Dim dt As Date
		Dim bmpSeal As Bitmap
		Dim myBrush As SolidBrush
		Dim fnt As Font
		Dim fnBox1 As Font

		' The three-unit black pen is used only for the final-report checkbox. The light gray pen
		' draws the dashed character-box grids that the entries later fill.
		Dim penLine As New System.Drawing.Pen(System.Drawing.Color.Black)
		penLine.Width = 3
		Dim penDash As New System.Drawing.Pen(System.Drawing.Color.LightGray)
		penDash.Width = 4
		myBrush = New SolidBrush(Color.LightGray)

		' Moves the origin 19 units left and 28 up for this layout. The fields are changed on the
		' object itself, so the shift remains after the method returns.
		LMargin -= 19
		TMargin -= 28
		LPos -= 19
		TPos -= 28

		' The OCR-A font from the print arguments is used for all variable data on this page.
		fnBox1 = New System.Drawing.Font(moPrArgs.FontFamily_OCRA, 10, FontStyle.Regular)

		Dim sACCT, sBarcode, sStr As String
		Dim nX, nXL As Integer
		Dim dX, dY As Single
		Dim BC As Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional
		Dim MI_Addr As cPrAddress
		Dim nMax_X As Integer
		Dim gr As System.Drawing.Graphics = moPrArgs.Graphics
		Dim nIndex As Integer

		' When the form is not valid, only a header built with "None" and a rule line are drawn,
		' and the method returns before any form content.
		If Not mbFormValid Then
			dY = Header("", "", "None")
			dX = LPos
			PrintLine(dX, dY)
			Exit Sub
		End If

		If moPrArgs.IsDisplayed Or mbPrintForm Then
			'birds
			dX = LMargin + 797
			dY = TMargin + 22
			gr.FillEllipse(moBr, dX, dY, 27, 27)

			'birds
			dX = LMargin + 37
			dY = TMargin + 1021
			gr.FillEllipse(moBr, dX, dY, 27, 27)

			fnt = New Font("Arial", 7, FontStyle.Regular)
			dX = LMargin + 51
			dY = TMargin + 47
			gr.DrawString("UIA 1020", fnt, moBr, dX, dY)

			dX = LMargin + 51
			dY = TMargin + 58
			gr.DrawString("(Rev. 6-08)", fnt, moBr, dX, dY)

			'Seal
			bmpSeal = New Bitmap(My.Resources.MI_Seal)
			bmpSeal.MakeTransparent(Color.White)
			dX = LMargin + 63
			dY = TMargin + 85
			gr.DrawImage(bmpSeal, dX, dY, 139, 117)
			bmpSeal.Dispose()

			'Mi Proud
			bmpSeal = New Bitmap(My.Resources.MI_DOL_Seal)
			bmpSeal.MakeTransparent(Color.White)
			dX = LMargin + 728
			dY = TMargin + 85
			gr.DrawImage(bmpSeal, dX, dY, 159, 124)
			bmpSeal.Dispose()

			fnt = New Font("Arial", 8, FontStyle.Regular)
			dX = LMargin + 381
			dY = TMargin + 48
			gr.DrawString("State of Michigan", fnt, moBr, dX, dY)

			fnt = New Font("Arial", 8, FontStyle.Regular)
			dX = LMargin + 319
			dY = TMargin + 60
			gr.DrawString("Department of Labor & Economic Growth", fnt, moBr, dX, dY)

			fnt = New Font("Arial", 9, FontStyle.Bold)
			dX = LMargin + 302
			dY = TMargin + 71
			gr.DrawString("UNEMPLOYMENT INSURANCE AGENCY", fnt, moBr, dX, dY)

			fnt = New Font("Arial", 8, FontStyle.Regular)
			dX = LMargin + 359
			dY = TMargin + 85
			gr.DrawString("Tax Office  Suite 11-500", fnt, moBr, dX, dY)

			fnt = New Font("Arial", 8, FontStyle.Regular)
			dX = LMargin + 288
			dY = TMargin + 97
			gr.DrawString("3024 W. Grand Boulevard Detroit, Michigan 48202", fnt, moBr, dX, dY)

			fnt = New Font("Arial", 8, FontStyle.Regular)
			dX = LMargin + 368
			dY = TMargin + 111
			gr.DrawString("www.michigan.gov/uia", fnt, moBr, dX, dY)

			fnt = New Font("Arial", 11.5!, FontStyle.Bold)
			dX = LMargin + 258
			dY = TMargin + 127
			gr.DrawString("EMPLOYER'S QUARTERLY TAX REPORT", fnt, moBr, dX, dY)

			fnt = New Font("Arial", 7, FontStyle.Regular)
			dX = LMargin + 742
			dY = TMargin + 48
			gr.DrawString("Authorized by", fnt, moBr, dX, dY)

			dX = LMargin + 717
			dY = TMargin + 60
			gr.DrawString("MCL 421.1, et seq.", fnt, moBr, dX, dY)

			fnt = New Font("Arial", 8.7!, FontStyle.Bold)
			dX = LMargin + 51
			dY = TMargin + 165
			gr.DrawString("Employer Name & Address:", fnt, moBr, dX, dY)

			fnt = New Font("Arial", 8.6!, FontStyle.Bold)
			dX = LMargin + 451
			dY = TMargin + 165
			gr.DrawString("Mail To:", fnt, moBr, dX, dY)

			fnt = New Font("Arial", 9.8!, FontStyle.Bold)
			dX = LMargin + 50
			dY = TMargin + 316
			gr.DrawString("Do Not Make Address Corrections On This Form.", fnt, moBr, dX, dY)

			fnt = New Font("Arial", 9.6!, FontStyle.Regular)
			sStr = "If the pre-printed address is not correct, please call 1-800-638-3994 (in Michigan) or 313/456-2180 to obtain Form UIA 1025,"
			dX = LMargin + 50
			dY = TMargin + 334
			gr.DrawString(sStr, fnt, moBr, dX, dY)

			fnt = New Font("Arial", 9.5!, FontStyle.Italic)
			dX = LMargin + 50
			dY = TMargin + 348
			gr.DrawString("Employer Request for Address/Name Change.", fnt, moBr, dX, dY)

			fnt = New Font("Arial", 9.4!, FontStyle.Bold)
			dX = LMargin + 50
			dY = TMargin + 374
			gr.DrawString("INSTRUCTIONS:", fnt, moBr, dX, dY)

			dX = LMargin + 51
			dY = TMargin + 388
			gr.DrawLine(moLn, dX, dY, dX + 102, dY)

			fnt = New Font("Arial", 9.4!, FontStyle.Regular)
			sStr = "This report is due on the 25th of the month following the end of the calendar quarter and can be filed on-line"
			dX = LMargin + 155
			dY = TMargin + 374
			gr.DrawString(sStr, fnt, moBr, dX, dY)
			dX = LMargin + 50
			dY = TMargin + 390
			gr.DrawString("through B2G On-Line Services at", fnt, moBr, dX, dY)

			fnt = New Font("Arial", 9, FontStyle.Underline)
			dX = LMargin + 245
			dY = TMargin + 390
			gr.DrawString("www.michigan.gov/uia.", fnt, moBr, dX, dY)

			fnt = New Font("Arial", 8.8!, FontStyle.Regular)
			sStr = "See reverse side for detailed instructions, Statement of Authority, reporting"
			dX = LMargin + 377
			dY = TMargin + 390
			gr.DrawString(sStr, fnt, moBr, dX, dY)
			sStr = "requirements, and interest and penalty charges. Employers without a UIA account number: Note special instructions on reverse side."
			dX = LMargin + 50
			dY = TMargin + 405
			gr.DrawString(sStr, fnt, moBr, dX, dY)

			fnt = New Font("Arial", 9.3!, FontStyle.Bold)
			dX = LMargin + 122
			dY = TMargin + 426
			gr.DrawString("CHECKS SHOULD BE MADE PAYABLE TO:", fnt, moBr, dX, dY)

			fnt = New Font("Arial", 9.3!, FontStyle.Bold)
			sStr = "State of Michigan - Unemployment Insurance Agency"
			dX = LMargin + 394
			dY = TMargin + 426
			gr.DrawString(sStr, fnt, moBr, dX, dY)

			dX = LMargin + 125
			dY = TMargin + 440
			gr.DrawLine(moLn, dX, dY, dX + 606, dY)

			sStr = "(Write your 7-digit UIA Employer AccountNumber on the front of the check.)"
			dX = LMargin + 191
			dY = TMargin + 441
			gr.DrawString(sStr, fnt, moBr, dX, dY)

			dX = LMargin + 65
			dY = TMargin + 475
			gr.DrawRectangle(moLn, dX, dY, 524, 38)

			dX = LMargin + 331
			dY = TMargin + 482
			gr.DrawRectangle(moLn, dX, dY, 250, 24)

			' Draws the sample box row of digits 0 through 9. The digit k is drawn at
			' LMargin+336+25k and its divider at LMargin+356+25k; for example, k=3 puts "3" at 411
			' and its divider at 431. sStr is advanced by parsing and adding 1 on each pass.
			sStr = "0"
			fnt = New Font("Courier New", 12, FontStyle.Regular)
			nX = 0
			For nLineCt = 0 To 9
				dX = LMargin + 336 + nX
				dY = TMargin + 486
				gr.DrawString(sStr, fnt, moBr, dX, dY)

				dX = LMargin + 356 + nX
				dY = TMargin + 482
				gr.DrawLine(moLn, dX, dY, dX, dY + 24)
				nX += 25
				sStr = CStr(CInt(sStr) + 1)
			Next nLineCt

			fnt = New Font("Arial", 7.2!, FontStyle.Regular)
			sStr = "To insure proper processing of this report, type/print"
			dX = LMargin + 72
			dY = TMargin + 481
			gr.DrawString(sStr, fnt, moBr, dX, dY)
			sStr = "characters in ink within the boxes as shown"
			dX = LMargin + 72
			dY = TMargin + 492
			gr.DrawString(sStr, fnt, moBr, dX, dY)

			dX = LMargin + 607
			dY = TMargin + 484
			gr.DrawRectangle(penLine, dX, dY, 27, 24)

			fnt = New Font("Times New Roman", 7.8!, FontStyle.Bold)
			dX = LMargin + 637
			dY = TMargin + 484
			gr.DrawString("Check box, if final report.", fnt, moBr, dX, dY)

			dX = LMargin + 637
			dY = TMargin + 497
			gr.DrawString("*See reverse side for instructions", fnt, moBr, dX, dY)

			fnt = New Font("Arial", 8, FontStyle.Regular)
			dX = LMargin + 92
			dY = TMargin + 541
			gr.DrawString("1.", fnt, moBr, dX, dY)

			dX = LMargin + 108
			dY = TMargin + 536
			gr.DrawString("UIA  Employer", fnt, moBr, dX, dY)
			dX = LMargin + 108
			dY = TMargin + 547
			gr.DrawString("Account Number", fnt, moBr, dX, dY)

			fnt = New Font("Arial", 8, FontStyle.Regular)
			dX = LMargin + 484
			dY = TMargin + 541
			gr.DrawString("2.", fnt, moBr, dX, dY)

			dX = LMargin + 500
			dY = TMargin + 536
			gr.DrawString("Taxable", fnt, moBr, dX, dY)
			dX = LMargin + 500
			dY = TMargin + 547
			gr.DrawString("Wage Limit", fnt, moBr, dX, dY)

			fnt = New Font("Arial", 8, FontStyle.Regular)
			dX = LMargin + 92
			dY = TMargin + 582
			gr.DrawString("3.", fnt, moBr, dX, dY)

			dX = LMargin + 108
			dY = TMargin + 576
			gr.DrawString("Quarter", fnt, moBr, dX, dY)
			dX = LMargin + 108
			dY = TMargin + 587
			gr.DrawString("Ending Date", fnt, moBr, dX, dY)

			fnt = New Font("Arial", 8, FontStyle.Regular)
			dX = LMargin + 484
			dY = TMargin + 582
			gr.DrawString("4.", fnt, moBr, dX, dY)

			dX = LMargin + 500
			dY = TMargin + 576
			gr.DrawString("Federal Emp.", fnt, moBr, dX, dY)
			dX = LMargin + 500
			dY = TMargin + 587
			gr.DrawString("I.D. Number", fnt, moBr, dX, dY)

			fnt = New Font("Arial", 18, FontStyle.Bold)

			nXL = 0
			nX = 0
			For nIndex = 0 To 2
				dX = LMargin + 141
				dY = TMargin + 625 + nXL
				gr.DrawRectangle(penDash, dX, dY, 322, 21)
				For nLineCt = 0 To 11
					dX = LMargin + 164 + nX
					dY = TMargin + 626 + nXL
					gr.DrawLine(penDash, dX, dY, dX, dY + 21)
					nX += 25
				Next nLineCt
				nX = 0
				nXL += 31
			Next nIndex

			' Overlays the bold thousands commas and the decimal point between boxes, at the same
			' three row offsets as the grids above.
			nXL = 0
			For nIndex = 0 To 2
				dY = TMargin + 624 + nXL
				dX = LMargin + 184
				gr.DrawString(",", fnt, moBr, dX, dY)
				dX = LMargin + 259
				gr.DrawString(",", fnt, moBr, dX, dY)
				dX = LMargin + 334
				gr.DrawString(",", fnt, moBr, dX, dY)
				dX = LMargin + 409
				gr.DrawString(".", fnt, moBr, dX, dY)

				nXL += 31
			Next nIndex

			fnt = New Font("Arial", 8, FontStyle.Regular)
			dX = LMargin + 55
			dY = TMargin + 629
			gr.DrawString("5.", fnt, moBr, dX, dY)

			dX = LMargin + 70
			dY = TMargin + 623
			gr.DrawString("Gross", fnt, moBr, dX, dY)
			dX = LMargin + 70
			dY = TMargin + 634
			gr.DrawString("Wages", fnt, moBr, dX, dY)

			fnt = New Font("Arial", 14, FontStyle.Regular)
			dX = LMargin + 118
			dY = TMargin + 625
			gr.DrawString("$", fnt, moBr, dX, dY)

			fnt = New Font("Arial", 8, FontStyle.Regular)
			dX = LMargin + 55
			dY = TMargin + 661
			gr.DrawString("6.", fnt, moBr, dX, dY)

			dX = LMargin + 70
			dY = TMargin + 655
			gr.DrawString("Excess", fnt, moBr, dX, dY)
			dX = LMargin + 70
			dY = TMargin + 666
			gr.DrawString("Wages", fnt, moBr, dX, dY)

			fnt = New Font("Arial", 14, FontStyle.Regular)
			dX = LMargin + 118
			dY = TMargin + 654
			gr.DrawString("$", fnt, moBr, dX, dY)

			fnt = New Font("Arial", 8, FontStyle.Regular)
			dX = LMargin + 55
			dY = TMargin + 693
			gr.DrawString("7.", fnt, moBr, dX, dY)

			dX = LMargin + 70
			dY = TMargin + 687
			gr.DrawString("Taxable", fnt, moBr, dX, dY)
			dX = LMargin + 70
			dY = TMargin + 698
			gr.DrawString("Wages", fnt, moBr, dX, dY)

			fnt = New Font("Arial", 14, FontStyle.Regular)
			dX = LMargin + 118
			dY = TMargin + 687
			gr.DrawString("$", fnt, moBr, dX, dY)

			fnt = New Font("Arial", 8, FontStyle.Regular)
			dX = LMargin + 55
			dY = TMargin + 731
			gr.DrawString("8.", fnt, moBr, dX, dY)

			dX = LMargin + 70
			dY = TMargin + 731
			gr.DrawString("Tax Rate", fnt, moBr, dX, dY)

			fnt = New Font("Arial", 8, FontStyle.Regular)
			dX = LMargin + 55
			dY = TMargin + 759
			gr.DrawString("9.", fnt, moBr, dX, dY)

			dX = LMargin + 70
			dY = TMargin + 759
			gr.DrawString("Tax Due", fnt, moBr, dX, dY)

			fnt = New Font("Arial", 14, FontStyle.Regular)
			dX = LMargin + 145
			dY = TMargin + 752
			gr.DrawString("$", fnt, moBr, dX, dY)

			dX = LMargin + 167
			dY = TMargin + 752
			gr.DrawRectangle(penDash, dX, dY, 296, 21)

			' The tax-due grid has 11 dividers starting at 190, one fewer than the wage rows, but
			' its separators land at the same x positions (184, 259, 334, 409).
			nX = 0
			For nLineCt = 0 To 10
				dX = LMargin + 190 + nX
				dY = TMargin + 753
				gr.DrawLine(penDash, dX, dY, dX, dY + 21)
				nX += 25
			Next nLineCt

			fnt = New Font("Arial", 18, FontStyle.Bold)
			dY = TMargin + 751
			dX = LMargin + 184
			gr.DrawString(",", fnt, moBr, dX, dY)
			dX = LMargin + 259
			gr.DrawString(",", fnt, moBr, dX, dY)
			dX = LMargin + 334
			gr.DrawString(",", fnt, moBr, dX, dY)
			dX = LMargin + 409
			gr.DrawString(".", fnt, moBr, dX, dY)

			fnt = New Font("Arial", 8, FontStyle.Regular)
			dX = LMargin + 49
			dY = TMargin + 789
			gr.DrawString("10.", fnt, moBr, dX, dY)

			dX = LMargin + 70
			dY = TMargin + 784
			gr.DrawString("Prior Account", fnt, moBr, dX, dY)
			dX = LMargin + 70
			dY = TMargin + 795
			gr.DrawString("Balance   As of", fnt, moBr, dX, dY)

			fnt = New Font("Arial", 8, FontStyle.Regular)
			dX = LMargin + 49
			dY = TMargin + 823
			gr.DrawString("11.", fnt, moBr, dX, dY)

			dX = LMargin + 70
			dY = TMargin + 817
			gr.DrawString("Amount", fnt, moBr, dX, dY)
			dX = LMargin + 70
			dY = TMargin + 828
			gr.DrawString("Enclosed", fnt, moBr, dX, dY)

			fnt = New Font("Arial", 14, FontStyle.Regular)
			dX = LMargin + 168
			dY = TMargin + 818
			gr.DrawString("$", fnt, moBr, dX, dY)

			dX = LMargin + 190
			dY = TMargin + 818
			gr.DrawRectangle(penDash, dX, dY, 273, 21)

			' The amount-enclosed grid has 10 boxes and starts at 215, so it has no leading comma.
			' Only the separators at 259, 334 and 409 are drawn.
			nX = 0
			For nLineCt = 0 To 9
				dX = LMargin + 215 + nX
				dY = TMargin + 818
				gr.DrawLine(penDash, dX, dY, dX, dY + 21)
				nX += 25
			Next nLineCt

			fnt = New Font("Arial", 18, FontStyle.Bold)
			dY = TMargin + 817
			dX = LMargin + 259
			gr.DrawString(",", fnt, moBr, dX, dY)
			dX = LMargin + 334
			gr.DrawString(",", fnt, moBr, dX, dY)
			dX = LMargin + 409
			gr.DrawString(".", fnt, moBr, dX, dY)

			fnt = New Font("Arial", 8, FontStyle.Regular)
			dX = LMargin + 479
			dY = TMargin + 609
			gr.DrawString("12.", fnt, moBr, dX, dY)

			dX = LMargin + 501
			dY = TMargin + 609
			gr.DrawString("Provide the", fnt, moBr, dX, dY)
			fnt = New Font("Arial", 8, FontStyle.Bold Or FontStyle.Italic)
			dX = LMargin + 562
			dY = TMargin + 609
			gr.DrawString("number", fnt, moBr, dX, dY)
			fnt = New Font("Arial", 8, FontStyle.Regular)
			dX = LMargin + 606
			dY = TMargin + 609
			gr.DrawString("of all", fnt, moBr, dX, dY)
			fnt = New Font("Arial", 8, FontStyle.Bold Or FontStyle.Italic)
			dX = LMargin + 634
			dY = TMargin + 609
			gr.DrawString("full-time", fnt, moBr, dX, dY)
			fnt = New Font("Arial", 8, FontStyle.Regular)
			dX = LMargin + 681
			dY = TMargin + 609
			gr.DrawString("and", fnt, moBr, dX, dY)
			fnt = New Font("Arial", 8, FontStyle.Bold Or FontStyle.Italic)
			dX = LMargin + 704
			dY = TMargin + 609
			gr.DrawString("part-time workers", fnt, moBr, dX, dY)
			fnt = New Font("Arial", 8, FontStyle.Regular)
			sStr = "who worked during or received pay for the pay period"
			dX = LMargin + 501
			dY = TMargin + 622
			gr.DrawString(sStr, fnt, moBr, dX, dY)
			sStr = "which includes the 12th of the month."
			dX = LMargin + 501
			dY = TMargin + 634
			gr.DrawString(sStr, fnt, moBr, dX, dY)

			' Builds three 5-box employee-count grids for the three months, with rows 30 units
			' apart rather than 31.
			nXL = 0
			nX = 0
			For nIndex = 0 To 2
				dX = LMargin + 587
				dY = TMargin + 651 + nXL
				gr.DrawRectangle(penDash, dX, dY, 146, 21)
				For nLineCt = 0 To 4
					dX = LMargin + 611 + nX
					dY = TMargin + 651 + nXL
					gr.DrawLine(penDash, dX, dY, dX, dY + 21)
					nX += 25
				Next nLineCt
				nX = 0
				nXL += 30
			Next nIndex

			dX = LMargin + 530
			dY = TMargin + 651
			gr.DrawString("1st Month", fnt, moBr, dX, dY)
			dX = LMargin + 527
			dY = TMargin + 684
			gr.DrawString("2nd Month", fnt, moBr, dX, dY)
			dX = LMargin + 530
			dY = TMargin + 715
			gr.DrawString("3rd Month", fnt, moBr, dX, dY)

			fnt = New Font("Arial", 7, FontStyle.Bold)
			dX = LMargin + 480
			dY = TMargin + 747
			gr.DrawString("YOUR CERTIFICATION:", fnt, moBr, dX, dY)
			fnt = New Font("Arial", 7, FontStyle.Regular)
			sStr = "I declare that I have examined this report, and to"
			dX = LMargin + 593
			dY = TMargin + 747
			gr.DrawString(sStr, fnt, moBr, dX, dY)
			sStr = "the best of my knowledge and belief, it is true, correct and complete."
			dX = LMargin + 480
			dY = TMargin + 757
			gr.DrawString(sStr, fnt, moBr, dX, dY)

			dX = LMargin + 482
			dY = TMargin + 774
			gr.DrawRectangle(moLn, dX, dY, 319, 37)

			fnt = New Font("Arial", 6, FontStyle.Italic)
			dX = LMargin + 488
			dY = TMargin + 775
			gr.DrawString("Signature", fnt, moBr, dX, dY)

			dX = LMargin + 482
			dY = TMargin + 816
			gr.DrawRectangle(moLn, dX, dY, 319, 24)

			dX = LMargin + 488
			dY = TMargin + 818
			gr.DrawString("Title", fnt, moBr, dX, dY)

			dX = LMargin + 708
			dY = TMargin + 816
			gr.DrawLine(moLn, dX, dY, dX, dY + 24)

			dX = LMargin + 711
			dY = TMargin + 818
			gr.DrawString("Date", fnt, moBr, dX, dY)

			fnt = New Font("Arial", 11.7!, FontStyle.Bold)
			sStr = "MAKE A COPY FOR YOUR RECORDS"
			dX = LMargin + 111
			dY = TMargin + 857
			gr.DrawString(sStr, fnt, moBr, dX, dY)

			fnt = New Font("Arial", 7, FontStyle.Regular)
			dX = LMargin + 450
			dY = TMargin + 864
			gr.DrawString("TELEPHONE", fnt, moBr, dX, dY)

			fnt = New Font("Arial", 24, FontStyle.Regular)
			dX = LMargin + 510
			dY = TMargin + 841
			gr.DrawString("(", fnt, moBr, dX, dY)
			dX = LMargin + 600
			dY = TMargin + 841
			gr.DrawString(")", fnt, moBr, dX, dY)

			' The telephone grids hold 3, 3 and 4 digit boxes. Their right edges line up with the
			' anchors that the entries block passes to PrPrintLeft (610, 700, 807). The small
			' filled rectangle between the second and third grids serves as the dash.
			nX = 0
			dX = LMargin + 530
			dY = TMargin + 853
			gr.DrawRectangle(penDash, dX, dY, 73, 21)

			For nLineCt = 0 To 1
				dX = LMargin + 555 + nX
				dY = TMargin + 853
				gr.DrawLine(penDash, dX, dY, dX, dY + 21)
				nX += 25
			Next nLineCt
			nX = 0
			dX = LMargin + 620
			dY = TMargin + 853
			gr.DrawRectangle(penDash, dX, dY, 73, 21)

			For nLineCt = 0 To 1
				dX = LMargin + 645 + nX
				dY = TMargin + 853
				gr.DrawLine(penDash, dX, dY, dX, dY + 21)
				nX += 25
			Next nLineCt
			nX = 0
			dX = LMargin + 703
			dY = TMargin + 853
			gr.DrawRectangle(penDash, dX, dY, 97, 21)

			For nLineCt = 0 To 2
				dX = LMargin + 726 + nX
				dY = TMargin + 853
				gr.DrawLine(penDash, dX, dY, dX, dY + 21)
				nX += 25
			Next nLineCt

			dX = LMargin + 695
			dY = TMargin + 861
			gr.FillRectangle(moBr, dX, dY, 6, 4)

			dX = LMargin + 51
			dY = TMargin + 889
			gr.FillRectangle(moBr, dX, dY, 750, 3)
			fnt = New Font("Arial", 8.7!, FontStyle.Bold)
			sStr = "For UIA Use Only. Do Not Write Below Line."
			dX = LMargin + 50
			dY = TMargin + 901
			gr.DrawString(sStr, fnt, moBr, dX, dY)

			fnt = New Font("Arial", 14, FontStyle.Regular)
			dX = LMargin + 52
			dY = TMargin + 923
			gr.DrawString("$", fnt, moBr, dX, dY)

			' The grid below the rule is part of the printed form only; no data is written into
			' it.
			nX = 0
			dX = LMargin + 72
			dY = TMargin + 922
			gr.DrawRectangle(penDash, dX, dY, 274, 31)

			For nLineCt = 0 To 9
				dX = LMargin + 97 + nX
				dY = TMargin + 922
				gr.DrawLine(penDash, dX, dY, dX, dY + 31)
				nX += 25
			Next nLineCt
			fnt = New Font("Arial", 18, FontStyle.Bold)
			dY = TMargin + 932
			dX = LMargin + 141
			gr.DrawString(",", fnt, moBr, dX, dY)
			dX = LMargin + 216
			gr.DrawString(",", fnt, moBr, dX, dY)
			dX = LMargin + 292
			gr.DrawString(".", fnt, moBr, dX, dY)

		End If

		' The header data block uses LPos/TPos rather than LMargin/TMargin, so it follows the
		' printer position offsets, not the form artwork.
		If moPrArgs.IsDisplayed Or mbPrintData Then
			' Variable Area
			' This is where data is printed
			dX = LPos + 50
			dY = TPos + 180
			sStr = moPrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
			sStr = ExFitString(sStr, 400, fnBox1)
			gr.DrawString(sStr, fnBox1, moBr, dX, dY)

			MI_Addr = New cPrAddress(moPrArgs.RpXML.SelectSingleNode("//Company"))
			For nLineCt = 0 To MI_Addr.Lines.GetUpperBound(0)
				sStr = ExFitString(MI_Addr.Lines(nLineCt).ToUpper, 400, fnBox1)
				dX = LPos + 50
				dY = TPos + 180 + fnBox1.Height * (nLineCt + 1)
				gr.DrawString(sStr, fnBox1, moBr, dX, dY)
			Next nLineCt

			' mail-to address
			sStr = moPrArgs.RpXML.SelectSingleNode("//UIData/UI_Enclosed").InnerText
			If sStr = "0.00" Then
				dX = LPos + 451
				dY = TPos + 180
				gr.DrawString("Unemployment Insurance Agency", fnBox1, moBr, dX, dY)
				dX = LPos + 451
				dY = TPos + 197
				gr.DrawString("Tax Office, Suite 11-500", fnBox1, moBr, dX, dY)
				dX = LPos + 451
				dY = TPos + 214
				gr.DrawString("3024 W. Grand Boulevard", fnBox1, moBr, dX, dY)
				dX = LPos + 451
				dY = TPos + 231
				gr.DrawString("Detroit, Michigan 48202", fnBox1, moBr, dX, dY)
			Else
				dX = LPos + 451
				dY = TPos + 180
				gr.DrawString("Unemployment Insurance Agency", fnBox1, moBr, dX, dY)
				dX = LPos + 451
				dY = TPos + 197
				gr.DrawString("P.O. Box 33598", fnBox1, moBr, dX, dY)
				dX = LPos + 451
				dY = TPos + 214
				gr.DrawString("Detroit, Michigan 48232-5598", fnBox1, moBr, dX, dY)
			End If

			' The account is cut to its first 7 characters, so "12345678" prints as "1234567". The
			' shortened value is also kept in sACCT for the barcode.
			sStr = moPrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
			If sStr.Length > 7 Then sStr = sStr.Substring(0, 7)
			sACCT = sStr
			dX = LPos + 212
			dY = TPos + 539
			gr.DrawString(sStr, fnBox1, moBr, dX, dY)

			sStr = moPrArgs.RpXML.SelectSingleNode("//UIData/UI_Wagebase").InnerText
			dX = LPos + 604
			dY = TPos + 539
			gr.DrawString("$" & sStr, fnBox1, moBr, dX, dY)

			dt = CDate(moPrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText)
			sStr = Format(dt, "MM/dd/yyyy")
			dX = LPos + 212
			dY = TPos + 579
			gr.DrawString(sStr, fnBox1, moBr, dX, dY)

			sStr = moPrArgs.RpXML.SelectSingleNode("//Company/FEIN").InnerText
			dX = LPos + 604
			dY = TPos + 579
			gr.DrawString(sStr, fnBox1, moBr, dX, dY)

			' UI_Rate is scaled by 0.01 before printing, so "2.7" prints as 0.027. Text that CDbl
			' cannot parse throws.
			sStr = CStr(CDbl(moPrArgs.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText) * 0.01)
			dX = LPos + 166
			dY = TPos + 729
			gr.DrawString(sStr, fnBox1, moBr, dX, dY)

			sStr = moPrArgs.RpXML.SelectSingleNode("//UIData/UI_Balance").InnerText
			dX = LPos + 166
			dY = TPos + 790
			gr.DrawString("$" & sStr, fnBox1, moBr, dX, dY)

			dX = LPos + 50
			dY = TPos + 987

			' The barcode content is a fixed literal prefix followed by the shortened account
			' number in upper case. For example, account "ab12345" yields the prefix followed by
			' "AB12345".
			sBarcode = "10" & "2006" & "08" & sACCT.ToUpper

			' The library license owner and key are set statically before the control is created.
			' Code 39 is drawn with no checksum and no caption, scaled by 1.74 at the point set
			' just above.
			Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional.LicenseOwner = "Sample Owner-Developer"
			Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional.LicenseKey = moKey
			BC = New Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional
			BC.Text = ""
			BC.Code = sBarcode
			BC.Symbology = Neodynamic.WinControls.BarcodeProfessional.Symbology.Code39
			BC.DisplayCode = False
			BC.Size = New System.Drawing.Size(800, 13)
			BC.BarRatio = 2
			BC.BarHeight = 14
			BC.AddChecksum = False
			BC.AutoSize = True
			BC.DrawOnCanvas(moPrArgs.Graphics, New PointF(dX, dY), 1.74!)

			' Human readable part of the barcode
			dX = LMargin + 80
			dY = TMargin + 1019
			PrPrintRight(fnBox1, moBr, "*" & sBarcode & "*", dX, dY, 23)
		End If

		' Amounts have their decimal points removed before printing, so "1234.56" becomes
		' "123456". The 25 passed to PrPrintLeft matches the 25-unit box pitch of the grids, and
		' each amount is anchored at LPos+470.
		If moPrArgs.IsDisplayed Or mbPrintEntries Then

			nMax_X = 636

			' Wage Entries

			sStr = Replace(moPrArgs.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText, ".", "")
			dX = LPos + 470
			dY = TPos + 626
			PrPrintLeft(fnBox1, moBr, sStr, dX, dY, 25)

			sStr = Replace(moPrArgs.RpXML.SelectSingleNode("//UIData/UI_ExcessWages").InnerText, ".", "")
			dX = LPos + 470
			dY = TPos + 657
			PrPrintLeft(fnBox1, moBr, sStr, dX, dY, 25)

			sStr = Replace(moPrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText, ".", "")
			dX = LPos + 470
			dY = TPos + 688
			PrPrintLeft(fnBox1, moBr, sStr, dX, dY, 25)

			sStr = Replace(moPrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText, ".", "")
			dX = LPos + 470
			dY = TPos + 753
			PrPrintLeft(fnBox1, moBr, sStr, dX, dY, 25)

			sStr = Replace(moPrArgs.RpXML.SelectSingleNode("//UIData/UI_Enclosed").InnerText, ".", "")
			dX = LPos + 470
			dY = TPos + 819
			PrPrintLeft(fnBox1, moBr, sStr, dX, dY, 25)

			sStr = moPrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText
			dX = LPos + 741
			dY = TPos + 652
			PrPrintLeft(fnBox1, moBr, sStr, dX, dY, 25)

			sStr = moPrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText
			dX = LPos + 741
			dY = TPos + 682
			PrPrintLeft(fnBox1, moBr, sStr, dX, dY, 25)

			sStr = moPrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText
			dX = LPos + 741
			dY = TPos + 712
			PrPrintLeft(fnBox1, moBr, sStr, dX, dY, 25)


			' The title uses LMargin/TMargin, unlike the rest of this block, so it tracks the form
			' artwork instead of the data offset.
			sStr = moPrArgs.RpXML.SelectSingleNode("//Signatory/Title").InnerText
			dX = LMargin + 510
			dY = TMargin + 818
			gr.DrawString(sStr, fnBox1, moBr, dX, dY)

			' The phone number is printed only when removing dashes, parentheses and spaces leaves
			' exactly 10 characters. For example, "(123) 456-7890" becomes "1234567890" and splits
			' into "123", "456" and "7890"; any other length prints nothing.
			sStr = moPrArgs.RpXML.SelectSingleNode("//Signatory/Telephone").InnerText
			If sStr <> "" Then
				sStr = Replace(sStr, "-", "")
				sStr = Replace(sStr, "(", "")
				sStr = Replace(sStr, ")", "")
				sStr = Replace(sStr, " ", "")

				If sStr.Length = 10 Then

					dX = LPos + 610
					dY = TPos + 853
					PrPrintLeft(fnBox1, moBr, sStr.Substring(0, 3), dX, dY, 25)

					dX = LPos + 700
					dY = TPos + 853
					PrPrintLeft(fnBox1, moBr, sStr.Substring(3, 3), dX, dY, 25)

					dX = LPos + 807
					dY = TPos + 853
					PrPrintLeft(fnBox1, moBr, sStr.Substring(6, 4), dX, dY, 25)
				End If
			End If
		End If

		gr = Nothing

	End Sub

	''' <summary>
	''' Draws one wage-list continuation page for the given Page node. It uses its own origin shift,
	''' the Courier font and one 33.3-unit row per Employee child. The subject-wage total is printed
	''' only on the last page.
	''' </summary>
	Friend Sub PrintFollowPage(ByVal xPg As Xml.XmlNode)
		' Shifts the origin 24 left and 16 up. These values differ from the front page because
		' this layout has its own coordinates.
		LMargin -= 24
		TMargin -= 16
		LPos -= 24
		TPos -= 16

		Dim nLineCt As Integer
		Dim dt As Date
		Dim fnt As Font
		Dim sDec, sInt, sStr, sbPos1 As String
		Dim dX, dY As Single
		Dim MI_Addr As cPrAddress
		Dim nY As Single
		Dim xEmp As Xml.XmlNode
		Dim sLastPage, sCurrentPage As String
		Dim gr As System.Drawing.Graphics = moPrArgs.Graphics

		If Not mbFormValid Then
			dY = Header("", "", "None")
			dX = LPos
			PrintLine(dX, dY)
			Exit Sub
		End If

		If moPrArgs.IsDisplayed Or mbPrintForm Then
			fnt = New Font("Times New Roman", 7, FontStyle.Bold)
			dX = LMargin + 490
			dY = TMargin + 102
			gr.DrawString("Mail to:", fnt, moBr, dX, dY)
			dX = LMargin + 535
			dY = TMargin + 97
			gr.DrawRectangle(moLn, dX, dY, 215, 85)

			fnt = New Font("Times New Roman", 9, FontStyle.Regular)
			dX = LMargin + 542
			dY = TMargin + 102
			gr.DrawString("UIA Wage Record Unit", fnt, moBr, dX, dY)
			dX = LMargin + 542
			dY = TMargin + 117
			gr.DrawString("P.O. Box 9052", fnt, moBr, dX, dY)
			dX = LMargin + 542
			dY = TMargin + 132
			gr.DrawString("Detroit, MI 48202-9052", fnt, moBr, dX, dY)
			dX = LMargin + 542
			dY = TMargin + 147
			gr.DrawString("1-313-456-2760", fnt, moBr, dX, dY)
			dX = LMargin + 542
			dY = TMargin + 162
			gr.DrawString("(TTY customers use 1-866-366-0004)", fnt, moBr, dX, dY)

			'declaration
			fnt = New Font("Times New Roman", 7, FontStyle.Regular)
			dX = LMargin + 23
			dY = TMargin + 995
			gr.DrawString("I declare that I have examined this report and to the best of my knowledge " & _
						  "and belief, it is correct and complete.", fnt, moBr, dX, dY)

			fnt = New Font("Times New Roman", 7.5!, FontStyle.Regular)
			dX = LMargin + 25
			dY = TMargin + 1010
			gr.DrawRectangle(moLn, dX, dY, 452, 28)
			dX = LMargin + 30
			dY = TMargin + 1025
			gr.DrawString("Signature:", fnt, moBr, dX, dY)
			dX = LMargin + 304
			dY = TMargin + 1025
			gr.DrawString("Date:", fnt, moBr, dX, dY)
			dX = LMargin + 25
			dY = TMargin + 1042
			gr.DrawRectangle(moLn, dX, dY, 452, 28)
			dX = LMargin + 30
			dY = TMargin + 1056
			gr.DrawString("Title:", fnt, moBr, dX, dY)
			dX = LMargin + 264
			dY = TMargin + 1056
			gr.DrawString("Telephone:", fnt, moBr, dX, dY)
		End If

		' The follow page has no separate entries layer, so everything variable here depends on
		' mbPrintData (or IsDisplayed), and mbPrintEntries is not consulted.
		If moPrArgs.IsDisplayed Or mbPrintData Then

			fnt = New Font("Courier New", 10, FontStyle.Regular)

			' Both dates go through CDate, which throws on text it cannot parse. They are then
			' formatted as MM/dd/yy, so a date of 30 June 2009 prints as 06/30/09.
			dt = CDate(moPrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText)
			sStr = Format(dt, msDateFormat)
			dX = LPos + 140
			dY = TPos + 105
			gr.DrawString(sStr, fnt, moBr, dX, dY)

			dt = CDate(moPrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText)
			sStr = Format(dt, msDateFormat)
			dX = LPos + 283
			dY = TPos + 105
			gr.DrawString(sStr, fnt, moBr, dX, dY)

			dX = LPos + 120
			dY = TPos + 150
			sStr = moPrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
			sStr = ExFitString(sStr, 400, fnt)
			gr.DrawString(sStr, fnt, moBr, dX, dY)

			MI_Addr = New cPrAddress(moPrArgs.RpXML.SelectSingleNode("//Company"))
			For nLineCt = 0 To MI_Addr.Lines.GetUpperBound(0)
				sStr = ExFitString(MI_Addr.Lines(nLineCt).ToUpper, 400, fnt)
				dX = LPos + 120
				dY = TPos + 150 + fnt.Height * (nLineCt + 1)
				gr.DrawString(sStr, fnt, moBr, dX, dY)
			Next nLineCt

			sStr = moPrArgs.RpXML.SelectSingleNode("//Company/FEIN").InnerText
			dX = LPos + 590
			dY = TPos + 200
			gr.DrawString(sStr, fnt, moBr, dX, dY)

			' Dashes and spaces are removed, the first 7 characters go in the left box and any
			' remainder in the right box. For example, "12345-678" becomes "12345678" and prints
			' "1234567" and "8".
			sStr = moPrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
			sStr = sStr.Replace("-", "")
			sStr = sStr.Replace(" ", "")
			sbPos1 = sStr
			If sbPos1.Length > 7 Then sbPos1 = sbPos1.Substring(0, 7)
			dX = LPos + 650
			dY = TPos + 234
			gr.DrawString(sbPos1, fnt, moBr, dX, dY)
			If sStr.Length > 7 Then
				sbPos1 = sStr.Substring(7)
				dX = LPos + 773
				dY = TPos + 234
				gr.DrawString(sbPos1, fnt, moBr, dX, dY)
			End If

			' Rows start at offset 335 and advance by 33.3, so the third employee is at 401.6.
			' Only Employee children of this page's node are listed, so each page prints its own
			' set.
			nY = 335

			For Each xEmp In xPg.SelectNodes("Employee")
				dY = TPos + nY
				sStr = xEmp.SelectSingleNode("Family").InnerText
				If sStr = "True" Then
					dX = LPos + 40
					gr.DrawString("F", fnt, moBr, dX, dY)
				End If

				sStr = xEmp.SelectSingleNode("SSAN").InnerText
				dX = LPos + 140
				gr.DrawString(sStr, fnt, moBr, dX, dY)

				sStr = xEmp.SelectSingleNode("LastName").InnerText.ToUpper
				dX = LPos + 330
				gr.DrawString(sStr, fnt, moBr, dX, dY)

				sStr = xEmp.SelectSingleNode("FirstName").InnerText.ToUpper
				dX = LPos + 510
				gr.DrawString(sStr, fnt, moBr, dX, dY)

				' The character third from the end is removed on the assumption that it is the
				' decimal point, so "1234.56" becomes "123456", split into "1234" and "56". Values
				' shorter than 3 characters make Remove throw.
				sStr = xEmp.SelectSingleNode("UIWages").InnerText
				sStr = sStr.Remove(sStr.Length - 3, 1)

				sInt = sStr.Substring(0, sStr.Length - 2)
				sDec = sStr.Substring(sStr.Length - 2, 2)

				' Right-aligns each part by subtracting its width from the box edge, 784 for the
				' whole part and 814 for the cents. The width is measured with RpFontNum while the
				' text is drawn in fnt.
				dX = LPos + 784 - gr.MeasureString(sInt, RpFontNum).Width
				gr.DrawString(sInt, fnt, moBr, dX, dY)
				dX = LPos + 814 - gr.MeasureString(sDec, RpFontNum).Width
				gr.DrawString(sDec, fnt, moBr, dX, dY)

				nY += 33.3!
			Next xEmp

			sStr = moPrArgs.RpXML.SelectSingleNode("//Signatory/Title").InnerText
			dX = LMargin + 60
			dY = TMargin + 1052
			gr.DrawString(sStr, fnt, moBr, dX, dY)

			sStr = moPrArgs.RpXML.SelectSingleNode("//Signatory/Telephone").InnerText
			dX = LMargin + 316
			dY = TMargin + 1052
			gr.DrawString(sStr, fnt, moBr, dX, dY)

			' Both page numbers are reduced by one, so page 2 of the document prints as 1. The
			' last-page check compares these decimal strings, which match exactly when the
			' integers are equal.
			sCurrentPage = CStr(moPrArgs.Page - 1)
			dX = LPos + 710 - gr.MeasureString(sCurrentPage, fnt).Width
			dY = TPos + 1057
			gr.DrawString(sCurrentPage, fnt, moBr, dX, dY)

			' get last page
			sLastPage = CStr(CInt(moPrArgs.RpXML.SelectSingleNode("//WageList/LastPage").InnerText) - 1)
			dX = LPos + 790 - gr.MeasureString(sLastPage, fnt).Width
			dY = TPos + 1057
			gr.DrawString(sLastPage, fnt, moBr, dX, dY)

			' The grand total of subject wages appears only on the last page and is split into
			' whole and cent parts in the same way as each employee row.
			If sCurrentPage = sLastPage Then
				sStr = moPrArgs.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
				sStr = sStr.Remove(sStr.Length - 3, 1)

				sInt = sStr.Substring(0, sStr.Length - 2)
				sDec = sStr.Substring(sStr.Length - 2, 2)

				dX = LPos + 784 - gr.MeasureString(sInt, RpFontNum).Width
				dY = TPos + 1010
				gr.DrawString(sInt, fnt, moBr, dX, dY)

				dX = LPos + 814 - gr.MeasureString(sDec, RpFontNum).Width
				dY = TPos + 1010
				gr.DrawString(sDec, fnt, moBr, dX, dY)
			End If
		End If

		gr = Nothing
	End Sub


End Class
