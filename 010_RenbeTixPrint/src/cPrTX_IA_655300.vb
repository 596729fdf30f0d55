' Draws the Iowa 65-5300 report one page per call: Print maps Pr.Page to a page printer, and each
' printer reads every value straight from Pr.RpXML by XPath and draws it onto Pr.Graphics. The
' constructor must assign Pr before it reads MediaType into bl_coverpage. That flag fixes the page
' count: LastPage + 1 for paper, 3 otherwise. Print, the page footers and the continuation sheets
' each recompute that count, so they must stay in step. Every page method first moves the
' inherited LMargin, TMargin, LPos and TPos origins, then checks Permission and either draws or
' hands off to NoPermission. fr_page1 and fr_page2plus are alternative layouts that split their
' output into form, label and data layers, chosen by Pr flags.
Imports RenbeTix.Common
Imports RenbeTix.Common.CustomFormat
Imports RenbeTix.w9.EDI

''' <summary>
''' Prints the Iowa Employer's Contribution &amp; Payroll Report (65-5300) and its continuation
''' sheets. Static form artwork is placed relative to LMargin/TMargin and report values relative to LPos/TPos,
''' so the data layer can be moved without touching the form. Every value comes from Pr.RpXML
''' through SelectSingleNode. A missing node returns Nothing and the InnerText that follows throws,
''' so the XML must carry every path used here.
''' </summary>
Public Class cPrTX_IA_655300 : Inherits cPrBase
	''' <summary>
	''' True when the report's MediaType is exactly "Paper". It decides whether continuation pages
	''' are printed between page 2 and the final page, whether page 2 lists employees, and how the
	''' total page count is worked out.
	''' </summary>
	Private bl_coverpage As Boolean = True

	''' <summary>
	''' Copies the print arguments into Pr, runs PrInit, then reads the media type once.
	''' bl_coverpage stays fixed for the life of the object.
	''' </summary>
	Public Sub New(ByVal au_PrArgs As PrArgsType)
		MyBase.New()
		' Pr must be assigned before anything below reads Pr.RpXML.
		Pr = au_PrArgs

		' PrInit runs only after Pr holds the caller's arguments and before MediaType is read, so
		' anything it sets up from Pr sees this report's data.
		PrInit()

		' This is an exact, case-sensitive match, so "paper" or " Paper" count as not paper. If
		' AdditionalData/MediaType is absent, this line throws.
		If Pr.RpXML.SelectSingleNode("//AdditionalData/MediaType").InnerText = "Paper" Then
			bl_coverpage = True
		Else
			' Any other value, including an empty MediaType element, selects the non-paper path:
			' page 2 shows no employee rows, and the report always counts three pages in its
			' footers.
			bl_coverpage = False
		End If

	End Sub

	''' <summary>
	''' Dispatches on Pr.Page. Page 1 is the payment summary and page 2 the first payroll listing.
	''' With paper media, pages 3 through LastPage are continuation sheets and LastPage + 1 is the
	''' final page. With any other media, every page above 2 prints as the final page.
	''' </summary>
	Public Sub Print()
		Dim ln_Node As System.Xml.XmlNode

		' This is Nothing when no Page element has the current number, which is normal for page 1
		' and the final page. Only the continuation printer uses it, and there it must not be
		' Nothing.
		ln_Node = Pr.RpXML.SelectSingleNode("//Page[@Number=" & Pr.Page & "]")
		' The three tests are separate Ifs, but their ranges (1, 2, above 2) never overlap, so
		' exactly one printer runs per call. A Page of 0 or below matches none of them and nothing
		' is drawn.
		If Pr.Page = 1 Then Print_page1()
		If Pr.Page = 2 Then Print_page2(ln_Node)

		If Pr.Page > 2 Then
			If bl_coverpage Then
				' Worked example: LastPage = 4 gives continuation sheets on pages 3 and 4 and the
				' final page on page 5. The total shown as "Page X of Y" is the same LastPage + 1.
				' A non-numeric LastPage makes CInt throw.
				If Pr.Page <> CInt(Pr.RpXML.SelectSingleNode("//WageList/LastPage").InnerText) + 1 Then
					' Every paper page above 2 that is not LastPage + 1 lands here, including page
					' numbers beyond the final page, where no Page element exists and ln_Node is
					' Nothing; the caller must stop at LastPage + 1. With LastPage = 2 there are
					' no continuation sheets and page 3 is already the final page.
					Print_page2plus(ln_Node)
				Else
					Print_Lastpage()
				End If
			Else
				Print_Lastpage()
			End If
		End If

	End Sub

	''' <summary>
	''' Draws page 1: payment computation, account and rate boxes, employer address, barcode and
	''' page count. Amounts, rates and the due date go through CDec or CDate, so a blank or
	''' non-numeric value in any of those nodes throws partway through the page.
	''' </summary>
	Friend Sub Print_page1()
		Dim li_idx As Integer
		Dim ldt_date As Date
		Dim gry As System.Drawing.Brush = New SolidBrush(Color.White)
		Dim fnt_12, fnt_11 As System.Drawing.Font
		' pn_2 is a 1-unit black pen local to this page and is used for every box, circle and rule
		' drawn here; the other standard page printers draw with bl_PnStd instead.
		Dim pn_2 As Pen = New Pen(Color.Black)
		pn_2.Width = 1

		' Moves both origins 19 units up and left for this layout. The fields are not restored
		' here, so a second call on the same object shifts by another 19.
		LMargin -= 19
		TMargin -= 19
		LPos -= 19
		TPos -= 19

		Dim ls_val, ls_val2 As String
		Dim lx, x2, ly As Single
		Dim bf As Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional
		Dim lPrAddress As cPrAddress
		' g is only a local alias for Pr.Graphics; every draw below lands on that surface, and the
		' next page printer reuses the same object.
		Dim g As Graphics = Pr.Graphics

		'if page doesn't print, just complete the variable processing.  
		If Not Permission Then
			' This early exit comes after the 19-unit origin shift, so the margins move whether or
			' not the page is drawn, and later calls inherit the shifted values either way.
			ly = Header("", "", "None")
			lx = LPos
			NoPermission(lx, ly)
			Exit Sub
		End If

		fnt_11 = New Font("Arial", 12, FontStyle.Bold)
		lx = LMargin + 28
		ly = TMargin + 104
		g.DrawString("Employer's Contribution & Payroll Report", fnt_11, BodyBrush, lx, ly)

		lx = LMargin + 28
		ly = TMargin + 124
		g.DrawString("65-5300", fnt_11, BodyBrush, lx, ly)

		fnt_11 = New Font("Arial", 9.2, FontStyle.Bold)
		lx = LMargin + 94
		ly = TMargin + 128
		g.DrawString("(REVISED 11/2008)", fnt_11, BodyBrush, lx, ly)

		fnt_11 = New Font("Arial", 10, FontStyle.Regular)
		lx = LMargin + 29
		ly = TMargin + 145
		g.DrawString("Iowa Workforce Development - Attn: Tax Bureau", fnt_11, BodyBrush, lx, ly)

		lx = LMargin + 29
		ly = TMargin + 162
		g.DrawString("PO Box 4846", fnt_11, BodyBrush, lx, ly)

		lx = LMargin + 29
		ly = TMargin + 179
		g.DrawString("Des Moines, Iowa 50306-4846", fnt_11, BodyBrush, lx, ly)

		lx = LMargin + 29
		ly = TMargin + 196
		g.DrawString("Telephone (515) 281-5339", fnt_11, BodyBrush, lx, ly)


		fnt_11 = New Font("Arial", 10, FontStyle.Regular)
		lx = LMargin + 28
		ly = TMargin + 230
		' The three-line notice runs 17 to 18 units apart; the bold "ALL PAGES" sits to its right
		' on the first line and gets a hand-drawn 78-unit underline just below it.
		g.DrawString("THIS IS A MULTI-PAGE DOCUMENT.", fnt_11, BodyBrush, lx, ly)

		lx = LMargin + 28
		ly = TMargin + 247
		g.DrawString("MUST BE COMPLETED AND FORWARDED TO", fnt_11, BodyBrush, lx, ly)

		lx = LMargin + 28
		ly = TMargin + 265
		g.DrawString("IOWA WORKFORCE DEVELOPMENT.", fnt_11, BodyBrush, lx, ly)


		fnt_11 = New Font("Arial", 10, FontStyle.Bold)
		lx = LMargin + 274
		ly = TMargin + 230
		g.DrawString("ALL PAGES", fnt_11, BodyBrush, lx, ly)

		'subscript line
		lx = LMargin + 276
		ly = TMargin + 245
		g.DrawLine(pn_2, lx, ly, lx + 78, ly)

		lx = LMargin + 28
		ly = TMargin + 307
		g.DrawString("Payment Computation", fnt_11, BodyBrush, lx, ly)

		fnt_11 = New Font("Arial", 10, FontStyle.Regular)
		ls_val = "(If no wages this quarter, see instructions)"
		lx = LMargin + 180
		ly = TMargin + 308
		g.DrawString(ls_val, fnt_11, BodyBrush, lx, ly)

		' Thirteen answer boxes, 240 by 42 and 50 units apart, one per payment line from 1 to 12B.
		' Example: the last box starts at TMargin+929 (329 + 12 × 50), level with the 12B caption
		' at 936.
		For li_idx = 0 To 12
			lx = LMargin + 191
			ly = TMargin + 329 + li_idx * 50
			g.DrawRectangle(pn_2, lx, ly, 240, 42)
		Next

		fnt_11 = New Font("Arial", 10, FontStyle.Regular)
		lx = LMargin + 29
		ly = TMargin + 336
		' Each caption sits about 7 units below its box top. A second caption line goes 16 to 18
		' units lower, either indented or padded with leading spaces, so both lines stay inside
		' the 42-unit box height.
		g.DrawString("1. Total Wages", fnt_11, BodyBrush, lx, ly)

		lx = LMargin + 49
		ly = TMargin + 353
		g.DrawString("(All Pages)", fnt_11, BodyBrush, lx, ly)

		fnt_11 = New Font("Arial", 10, FontStyle.Regular)
		lx = LMargin + 29
		ly = TMargin + 385
		g.DrawString("2. Taxable Wages", fnt_11, BodyBrush, lx, ly)

		lx = LMargin + 49
		ly = TMargin + 402
		g.DrawString("(All Pages)", fnt_11, BodyBrush, lx, ly)

		fnt_11 = New Font("Arial", 10, FontStyle.Regular)
		lx = LMargin + 29
		ly = TMargin + 435
		g.DrawString("3. State Experience Due", fnt_11, BodyBrush, lx, ly)

		lx = LMargin + 29
		ly = TMargin + 451
		' The blank run inside the parentheses is the gap where the state experience rate prints
		' at TPos+453.
		g.DrawString("    (Line 2 X                 )", fnt_11, BodyBrush, lx, ly)

		fnt_11 = New Font("Arial", 10, FontStyle.Regular)
		lx = LMargin + 29
		ly = TMargin + 485
		g.DrawString("4. Reserve Fund Due", fnt_11, BodyBrush, lx, ly)

		lx = LMargin + 29
		ly = TMargin + 501
		' Gap for the reserve rate printed at TPos+503.
		g.DrawString("    (Line 2 X                 )", fnt_11, BodyBrush, lx, ly)

		fnt_11 = New Font("Arial", 10, FontStyle.Regular)
		lx = LMargin + 29
		ly = TMargin + 534
		g.DrawString("5. Surcharge Due", fnt_11, BodyBrush, lx, ly)

		lx = LMargin + 29
		ly = TMargin + 551
		' Gap for the surcharge rate printed at TPos+553.
		g.DrawString("    (Line 2 X                 )", fnt_11, BodyBrush, lx, ly)

		fnt_11 = New Font("Arial", 10, FontStyle.Regular)
		lx = LMargin + 29
		ly = TMargin + 584
		g.DrawString("6. Total lines 3, 4 and 5", fnt_11, BodyBrush, lx, ly)


		fnt_11 = New Font("Arial", 10, FontStyle.Regular)
		lx = LMargin + 29
		ly = TMargin + 634
		g.DrawString("7. Interest Due", fnt_11, BodyBrush, lx, ly)

		lx = LMargin + 29
		ly = TMargin + 652
		g.DrawString("    (See Instructions)", fnt_11, BodyBrush, lx, ly)

		fnt_11 = New Font("Arial", 10, FontStyle.Regular)
		lx = LMargin + 29
		ly = TMargin + 684
		g.DrawString("8. Penalty Due", fnt_11, BodyBrush, lx, ly)

		lx = LMargin + 29
		ly = TMargin + 702
		g.DrawString("    (See Instructions)", fnt_11, BodyBrush, lx, ly)

		fnt_11 = New Font("Arial", 10, FontStyle.Regular)
		lx = LMargin + 29
		ly = TMargin + 734
		g.DrawString("9. Total Due this Report", fnt_11, BodyBrush, lx, ly)

		lx = LMargin + 29
		ly = TMargin + 752
		g.DrawString("    (Lines 6 + 7 + 8)", fnt_11, BodyBrush, lx, ly)

		fnt_11 = New Font("Arial", 10, FontStyle.Regular)
		lx = LMargin + 29
		ly = TMargin + 786
		g.DrawString("10. Amount Due from", fnt_11, BodyBrush, lx, ly)

		lx = LMargin + 29
		ly = TMargin + 803
		g.DrawString("      Previous Quarter", fnt_11, BodyBrush, lx, ly)

		fnt_11 = New Font("Arial", 10, FontStyle.Regular)
		lx = LMargin + 29
		ly = TMargin + 835
		g.DrawString("11. Credit Due from", fnt_11, BodyBrush, lx, ly)

		lx = LMargin + 29
		ly = TMargin + 852
		g.DrawString("      Previous Quarter", fnt_11, BodyBrush, lx, ly)

		fnt_11 = New Font("Arial", 10, FontStyle.Regular)
		lx = LMargin + 29
		ly = TMargin + 885
		g.DrawString("12A. Total Due", fnt_11, BodyBrush, lx, ly)

		lx = LMargin + 29
		ly = TMargin + 903
		g.DrawString("        (Lines 9 + 10 - 11)", fnt_11, BodyBrush, lx, ly)


		fnt_11 = New Font("Arial", 10, FontStyle.Regular)
		lx = LMargin + 29
		ly = TMargin + 936
		g.DrawString("12B.", fnt_11, BodyBrush, lx, ly)

		fnt_11 = New Font("Arial", 10, FontStyle.Bold)
		lx = LMargin + 62
		ly = TMargin + 936
		' 12B is drawn as a plain number and a separate bold label, so only "Amount Paid" is
		' emphasised; if one X position moves, the other must move with it.
		g.DrawString("Amount Paid", fnt_11, BodyBrush, lx, ly)

		fnt_11 = New Font("Arial", 10, FontStyle.Regular)
		lx = LMargin + 29
		ly = TMargin + 993
		g.DrawString("12C. Payment Method:", fnt_11, BodyBrush, lx, ly)


		' Payment-method circles, 14 units across: three on the row at TMargin+982 and two at
		' +1006, each followed by its label. The data section later drops a 6-unit dot into the
		' one named by PaymentMethod.
		lx = LMargin + 196
		ly = TMargin + 982
		g.DrawEllipse(pn_2, lx, ly, 14, 14)
		lx = LMargin + 213
		ly = TMargin + 980
		g.DrawString("Paper Check", fnt_11, BodyBrush, lx, ly)

		lx = LMargin + 307
		ly = TMargin + 982
		g.DrawEllipse(pn_2, lx, ly, 14, 14)
		lx = LMargin + 322
		ly = TMargin + 980
		g.DrawString("Credit Memo", fnt_11, BodyBrush, lx, ly)

		lx = LMargin + 412
		ly = TMargin + 982
		g.DrawEllipse(pn_2, lx, ly, 14, 14)
		lx = LMargin + 427
		ly = TMargin + 980
		g.DrawString("None", fnt_11, BodyBrush, lx, ly)


		lx = LMargin + 196
		ly = TMargin + 1006
		g.DrawEllipse(pn_2, lx, ly, 14, 14)
		lx = LMargin + 213
		ly = TMargin + 1006
		g.DrawString("Credit Card", fnt_11, BodyBrush, lx, ly)

		lx = LMargin + 307
		ly = TMargin + 1006
		g.DrawEllipse(pn_2, lx, ly, 14, 14)
		lx = LMargin + 322
		ly = TMargin + 1006
		g.DrawString("eCheck", fnt_11, BodyBrush, lx, ly)

		fnt_11 = New Font("Arial", 8, FontStyle.Regular)
		lx = LMargin + 447
		ly = TMargin + 308
		' Right-hand header boxes: account, months, quarter and year on the row at TMargin+330,
		' then FEIN, wage base and due date at +405. Each is labelled in 8-point text about 20
		' units above its box.
		g.DrawString("14. Iowa Account Number", fnt_11, BodyBrush, lx, ly)

		lx = LMargin + 446
		ly = TMargin + 330
		g.DrawRectangle(pn_2, lx, ly, 138, 38)

		lx = LMargin + 625
		ly = TMargin + 308
		g.DrawString("For Months Of", fnt_11, BodyBrush, lx, ly)

		lx = LMargin + 594
		ly = TMargin + 330
		g.DrawRectangle(pn_2, lx, ly, 135, 38)

		lx = LMargin + 745
		ly = TMargin + 308
		g.DrawString("Qtr", fnt_11, BodyBrush, lx, ly)

		lx = LMargin + 738
		ly = TMargin + 330
		g.DrawRectangle(pn_2, lx, ly, 34, 38)

		lx = LMargin + 788
		ly = TMargin + 308
		g.DrawString("Year", fnt_11, BodyBrush, lx, ly)

		lx = LMargin + 781
		ly = TMargin + 330
		g.DrawRectangle(pn_2, lx, ly, 41, 38)

		lx = LMargin + 458
		ly = TMargin + 377
		g.DrawString("Federal Identification", fnt_11, BodyBrush, lx, ly)

		lx = LMargin + 489
		ly = TMargin + 390
		g.DrawString("Number", fnt_11, BodyBrush, lx, ly)

		lx = LMargin + 442
		ly = TMargin + 405
		g.DrawRectangle(pn_2, lx, ly, 140, 38)

		lx = LMargin + 593
		ly = TMargin + 385
		g.DrawString("Taxable Wage Base", fnt_11, BodyBrush, lx, ly)

		lx = LMargin + 592
		ly = TMargin + 405
		g.DrawRectangle(pn_2, lx, ly, 105, 38)

		lx = LMargin + 706
		ly = TMargin + 385
		g.DrawString("Delinquent After Date", fnt_11, BodyBrush, lx, ly)

		lx = LMargin + 702
		ly = TMargin + 405
		g.DrawRectangle(pn_2, lx, ly, 119, 38)


		' The three rate boxes sit at TMargin+481 to +484 with their labels above. The total rate
		' box follows on its own row at +554.
		lx = LMargin + 446
		ly = TMargin + 462
		g.DrawString("State Experience Rate", fnt_11, BodyBrush, lx, ly)

		lx = LMargin + 443
		ly = TMargin + 484
		g.DrawRectangle(pn_2, lx, ly, 120, 38)

		lx = LMargin + 596
		ly = TMargin + 461
		g.DrawString("Reserve Rate", fnt_11, BodyBrush, lx, ly)

		lx = LMargin + 572
		ly = TMargin + 482
		g.DrawRectangle(pn_2, lx, ly, 120, 38)

		lx = LMargin + 721
		ly = TMargin + 460
		g.DrawString("Surcharge Rate", fnt_11, BodyBrush, lx, ly)

		lx = LMargin + 702
		ly = TMargin + 481
		g.DrawRectangle(pn_2, lx, ly, 119, 38)

		lx = LMargin + 473
		ly = TMargin + 533
		g.DrawString("Total Rate", fnt_11, BodyBrush, lx, ly)

		lx = LMargin + 442
		ly = TMargin + 554
		g.DrawRectangle(pn_2, lx, ly, 119, 38)

		fnt_11 = New Font("Arial", 10, FontStyle.Regular)
		lx = LMargin + 467
		ly = TMargin + 624
		' Four 347-unit rules, 40 to 43 units apart, form the name and address lines. The name
		' prints at TPos+660 and address lines every 40 units after it, so the name and the first
		' three address lines each sit above a rule, and a fourth address line falls below the
		' last rule.
		g.DrawString("Employer Name & Address", fnt_11, BodyBrush, lx, ly)

		lx = LMargin + 470
		ly = TMargin + 682
		g.DrawLine(pn_2, lx, ly, lx + 347, ly)

		lx = LMargin + 470
		ly = TMargin + 722
		g.DrawLine(pn_2, lx, ly, lx + 347, ly)

		lx = LMargin + 470
		ly = TMargin + 765
		g.DrawLine(pn_2, lx, ly, lx + 347, ly)

		lx = LMargin + 470
		ly = TMargin + 807
		g.DrawLine(pn_2, lx, ly, lx + 347, ly)


		fnt_11 = New Font("Arial", 10, FontStyle.Bold)
		ls_val = "(Make check payable to Iowa Workforce Development)"
		lx = LMargin + 454
		ly = TMargin + 832
		' The payment notes are separate DrawString calls 16 to 17 units apart. Nothing wraps the
		' text, so each line break is fixed in the strings themselves.
		g.DrawString(ls_val, fnt_11, BodyBrush, lx, ly)


		ls_val = "If total due is less than $1.00 no payment is required;"
		lx = LMargin + 454
		ly = TMargin + 866
		g.DrawString(ls_val, fnt_11, BodyBrush, lx, ly)


		ls_val = "however, you are still required to file this report with"
		lx = LMargin + 454
		ly = TMargin + 882
		g.DrawString(ls_val, fnt_11, BodyBrush, lx, ly)


		ls_val = "Iowa Workforce Development. Failure to timely file this"
		lx = LMargin + 454
		ly = TMargin + 899
		g.DrawString(ls_val, fnt_11, BodyBrush, lx, ly)


		ls_val = "report may result in a penalty."
		lx = LMargin + 454
		ly = TMargin + 915
		g.DrawString(ls_val, fnt_11, BodyBrush, lx, ly)


		fnt_11 = New Font("Arial", 8.0, FontStyle.Regular)
		ls_val = "Equal Opportunity Employer/Program"
		lx = LMargin + 546
		ly = TMargin + 958
		' The 8-point small-print lines each have their own X offset, between 506 and 568, and
		' step down 13 to 14 units.
		g.DrawString(ls_val, fnt_11, BodyBrush, lx, ly)

		ls_val = "Auxillary aids and services are available upon request"
		lx = LMargin + 506
		ly = TMargin + 972
		g.DrawString(ls_val, fnt_11, BodyBrush, lx, ly)

		ls_val = "to individuals with disabilities"
		lx = LMargin + 568
		ly = TMargin + 985
		g.DrawString(ls_val, fnt_11, BodyBrush, lx, ly)

		ls_val = "For deaf and hard of hearing, use Relay 711"
		lx = LMargin + 529
		ly = TMargin + 998
		g.DrawString(ls_val, fnt_11, BodyBrush, lx, ly)


		fnt_12 = New Font("Arial", 10.7, FontStyle.Regular)
		' The NACTP code comes from AdditionalData on every page and follows a fixed prefix; an
		' empty code still prints the prefix.
		ls_val = Pr.RpXML.SelectSingleNode("//AdditionalData/NACTPCode").InnerText
		lx = LMargin + 532
		ly = TMargin + 1047
		g.DrawString("NACTP Code " & ls_val, fnt_12, BodyBrush, lx, ly)

		lx = LMargin + 674
		ly = TMargin + 1047
		g.DrawString("13.", fnt_12, BodyBrush, lx, ly)

		lx = LMargin + 704
		ly = TMargin + 1047

		' Only "Page 1 of" is form text here; the total that follows is drawn at the end of this
		' method from the data origin at LPos+779.
		g.DrawString("Page 1 of", fnt_12, BodyBrush, lx, ly)

		'CONSTRUCT BAR CODE
		ls_val = "65-5300"

		' The barcode payload joins the form number, the seven-digit account, the quarter and two
		' year characters with no separators. With a one-digit quarter it is 7 + 7 + 1 + 2 = 17
		' characters, and 17 × 8.4 = 142.8 units still fits the 145-unit strip below.
		ls_val2 = Pr.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
		' Spaces and hyphens are stripped before the length test, so "123 45-67" counts as seven
		' digits. Longer values keep their first seven characters, and anything IsNumeric rejects
		' becomes seven zeros. A numeric value shorter than seven digits keeps its own length,
		' which shortens the barcode.
		ls_val2 = ls_val2.Replace(" ", "") : ls_val2 = ls_val2.Replace("-", "")
		If ls_val2.Length > 7 Then ls_val2 = ls_val2.Substring(0, 7)
		If Not IsNumeric(ls_val2) Then ls_val2 = "0000000"
		ls_val += ls_val2

		' The quarter text is appended exactly as stored, with no padding or check, so a longer
		' quarter value makes the payload longer.
		ls_val += Pr.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText

		' The year must have at least four characters, or Substring throws
		' ArgumentOutOfRangeException.
		ls_val += Pr.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText.Substring(2, 2)

		fnt_12 = New Font("Courier New", 10, FontStyle.Regular)

		x2 = 146
		lx = LMargin + 288
		ly = TMargin + 26


		Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional.LicenseOwner = "Jane Doe-Developer"
		' The licence values are assigned on the barcode class itself, before the instance below
		' is created.
		Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional.LicenseKey = BarcodeKey
		bf = New Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional

		' Code 128 with no human-readable line. The characters are written out separately by the
		' loop below. It is placed from the LMargin/TMargin origin, so it moves with the form layer and not
		' the data layer.
		With bf
			' Text is cleared and the payload goes into Code, which is the value the symbol
			' encodes.
			.Text = ""
			.Code = ls_val
			.Symbology = Neodynamic.WinControls.BarcodeProfessional.Symbology.Code128
			.DisplayCode = False
			.BarWidth = 1
			.BarHeight = 45
			.BarRatio = 3
			.AddChecksum = False
			.AutoSize = True
			.DrawOnCanvas(Pr.Graphics, New PointF(lx, ly), 1.2)
		End With


'Fill marked tab employer copy
		lx = LMargin + 423
		ly = TMargin + 74
		' Clears a 145-by-16 strip before the characters are written. gry is a white brush here.
		g.FillRectangle(gry, lx, ly, 145, 16)

		' A fixed 8.4-unit pitch in Courier New keeps each character in a set column. Sixteen
		' characters span about 134 units, inside the 145-unit strip.
		For li_idx = 0 To ls_val.Length - 1
			lx = LMargin + 422 + li_idx * 8.4
			ly = TMargin + 77
			g.DrawString(ls_val.Substring(li_idx, 1), fnt_12, BodyBrush, lx, ly)
		Next

		' This 5-unit white strip at TMargin+88 is painted after the characters, so it covers
		' whatever they drew in that band.
		lx = LMargin + 423
		ly = TMargin + 88
		g.FillRectangle(gry, lx, ly, 145, 5)
'END Fill marked tab employer copy

		'Large Box on left of page
		lx = LMargin + 43
		' Four solid bars, each 235 wide, at TMargin+31, +50, +67 and +77, with heights of 14, 12,
		' 5 and 6. They are filled with BodyBrush rather than drawn as outlines.
		ly = TMargin + 31
		g.FillRectangle(BodyBrush, lx, ly, 235, 14)
		lx = LMargin + 43
		ly = TMargin + 50
		g.FillRectangle(BodyBrush, lx, ly, 235, 12)
		lx = LMargin + 43
		ly = TMargin + 67
		g.FillRectangle(BodyBrush, lx, ly, 235, 5)
		lx = LMargin + 43
		ly = TMargin + 77
		g.FillRectangle(BodyBrush, lx, ly, 235, 6)

		ls_val = Pr.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText
		' The XML holds the rate as a percentage, and dividing by 100 prints it as a fraction.
		' Example: "1.5" becomes 0.015 and formats as ".0150". The integer "#" drops the zero,
		' four decimals are always shown, and up to three more appear only when non-zero.
		ls_val = Format(CDec(ls_val) / 100, "#.0000###")
		fnt_12 = New Font("Arial", 8, FontStyle.Regular)
		lx = LPos + 121
		ly = TPos + 453
		g.DrawString(ls_val, fnt_12, BodyBrush, lx, ly)

		ls_val = Pr.RpXML.SelectSingleNode("//UIData/UI_ReserveRate").InnerText
		' Same percentage-to-fraction step: "0.2" becomes 0.002 and prints as ".0020".
		ls_val = Format(CDec(ls_val) / 100, "#.0000###")
		fnt_12 = New Font("Arial", 8, FontStyle.Regular)
		lx = LPos + 121
		ly = TPos + 503
		g.DrawString(ls_val, fnt_12, BodyBrush, lx, ly)

		ls_val = Pr.RpXML.SelectSingleNode("//UIData/UI_SurchargeRate").InnerText
		' A zero surcharge prints as ".0000", because the four fixed decimals remain even when the
		' value is zero.
		ls_val = Format(CDec(ls_val) / 100, "#.0000###")
		fnt_12 = New Font("Arial", 8, FontStyle.Regular)
		lx = LPos + 121
		ly = TPos + 553
		g.DrawString(ls_val, fnt_12, BodyBrush, lx, ly)

'Account number
		ls_val = Pr.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
		ls_val = ls_val.Replace(" ", "") : ls_val = ls_val.Replace("-", "")
		' A value of exactly seven characters after stripping gets a hyphen before the last digit,
		' so "1234567" prints as "123456-7". Other lengths print without a hyphen. The barcode
		' uses the unhyphenated digits.
		If ls_val.Length = 7 Then ls_val = ls_val.Insert(6, "-")

		' Account, months, quarter and year share the TPos+342 row, 12 units inside the boxes
		' whose tops are at TMargin+330.
		lx = LPos + 478
		ly = TPos + 342
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)


		ls_val = Pr.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
		' Any value other than "1", "2" or "3", including a blank, prints the fourth-quarter
		' months.
		Select Case ls_val
			Case "1" : ls_val = "JAN-FEB-MAR"
			Case "2" : ls_val = "APR-MAY-JUN"
			Case "3" : ls_val = "JUL-AUG-SEP"
			Case Else : ls_val = "OCT-NOV-DEC"
		End Select
		lx = LPos + 613
		ly = TPos + 342
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		' The Qtr box gets the quarter text unchanged; only the months box uses the mapped month
		' names.
		ls_val = Pr.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
		lx = LPos + 750
		ly = TPos + 342
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		' The Year box shows the full stored text, while the barcode keeps only its third and
		' fourth characters.
		ls_val = Pr.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
		lx = LPos + 785
		ly = TPos + 342
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		' The FEIN prints exactly as stored; it gets none of the stripping or hyphen rules applied
		' to the account number.
		ls_val = Pr.RpXML.SelectSingleNode("//Company/FEIN").InnerText
		lx = LPos + 475
		ly = TPos + 418
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		ls_val = Pr.RpXML.SelectSingleNode("//UIData/UI_Wagebase").InnerText
		' "$#,##0.00" adds the dollar sign, digit grouping and two decimals, so "7000" prints as
		' "$7,000.00".
		ls_val = Format(CDec(ls_val), "$#,##0.00")
		' Centres the wage base over a 95-unit span. CInt rounds half to even: a width of 54.4
		' gives 40.6 → 41, then 20.5 → 20, so the text starts 20 units in. Text wider than 95
		' makes the offset negative and pushes it left.
		x2 = CInt(95 - g.MeasureString(ls_val, BodyFont).Width)
		x2 = CInt(x2 / 2)
		lx = LPos + 595 + x2
		ly = TPos + 418
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		ldt_date = CDate(Pr.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText)
		' "MMMM dd, yyyy" writes the month name in full and always pads the day to two digits.
		ls_val = Format(ldt_date, "MMMM dd, yyyy")
		' Same centring over 119 units, the width of the Delinquent After Date box. CDate parsing
		' and the full month name both follow the current culture, so the result differs between
		' locales.
		x2 = CInt(119 - g.MeasureString(ls_val, BodyFont).Width)
		x2 = CInt(x2 / 2)
		lx = LPos + 703 + x2
		ly = TPos + 418
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		ls_val = Pr.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText
		lx = LPos + 487
		ly = TPos + 497
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		' The reserve and surcharge values sit at TPos+494, three units above the state rate's
		' 497, because their boxes start 2 to 3 units higher.
		ls_val = Pr.RpXML.SelectSingleNode("//UIData/UI_ReserveRate").InnerText
		lx = LPos + 615
		ly = TPos + 494
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		ls_val = Pr.RpXML.SelectSingleNode("//UIData/UI_SurchargeRate").InnerText
		lx = LPos + 745
		ly = TPos + 494
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		' The total rate is printed as stored; it is not recomputed from the three rates above.
		ls_val = Pr.RpXML.SelectSingleNode("//UIData/UI_TotalRate").InnerText
		lx = LPos + 486
		ly = TPos + 568
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		ls_val = Pr.RpXML.SelectSingleNode("//Company/Name").InnerText
		lx = LPos + 468
		ly = TPos + 660
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		' cPrAddress builds the address lines from the Company node, and only its Lines array is
		' used. An empty array, with an upper bound of -1, skips the loop.
		lPrAddress = New cPrAddress(Pr.RpXML.SelectSingleNode("//Company"))
		For li_idx = 0 To lPrAddress.Lines.GetUpperBound(0)
			ls_val = lPrAddress.Lines(li_idx)
			lx = LPos + 468
			' Example: li_idx 0 prints at TPos+700 and li_idx 2 at TPos+780.
			ly = TPos + 660 + 40 * (li_idx + 1)
			g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)
		Next

		' Each amount is right-aligned to end at LPos+432, the right edge of the 240-wide boxes
		' that start at LMargin+191. Example: 12345.6 formats as "12,345.60".
		ls_val = Pr.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
		ls_val = Format(CDec(ls_val), "#,##0.00")
		lx = LPos + 432 - g.MeasureString(ls_val, BodyFont).Width
		ly = TPos + 343
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		ls_val = Pr.RpXML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText
		ls_val = Format(CDec(ls_val), "#,##0.00")
		lx = LPos + 432 - g.MeasureString(ls_val, BodyFont).Width
		ly = TPos + 343 + 50
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		ls_val = Pr.RpXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText
		ls_val = Format(CDec(ls_val), "#,##0.00")
		lx = LPos + 432 - g.MeasureString(ls_val, BodyFont).Width
		ly = TPos + 343 + 100
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		ls_val = Pr.RpXML.SelectSingleNode("//UIData/UI_ReserveAmount").InnerText
		ls_val = Format(CDec(ls_val), "#,##0.00")
		lx = LPos + 432 - g.MeasureString(ls_val, BodyFont).Width
		ly = TPos + 493
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		ls_val = Pr.RpXML.SelectSingleNode("//UIData/UI_SurchargeAmount").InnerText
		ls_val = Format(CDec(ls_val), "#,##0.00")
		lx = LPos + 432 - g.MeasureString(ls_val, BodyFont).Width
		ly = TPos + 543
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		ls_val = Pr.RpXML.SelectSingleNode("//UIData/UI_Total1").InnerText
		ls_val = Format(CDec(ls_val), "#,##0.00")
		lx = LPos + 432 - g.MeasureString(ls_val, BodyFont).Width
		ly = TPos + 593
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		ls_val = Pr.RpXML.SelectSingleNode("//UIData/UI_Interest").InnerText
		ls_val = Format(CDec(ls_val), "#,##0.00")
		lx = LPos + 432 - g.MeasureString(ls_val, BodyFont).Width
		ly = TPos + 643
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		ls_val = Pr.RpXML.SelectSingleNode("//UIData/UI_Penalty").InnerText
		ls_val = Format(CDec(ls_val), "#,##0.00")
		lx = LPos + 432 - g.MeasureString(ls_val, BodyFont).Width
		ly = TPos + 693
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)


		ls_val = Pr.RpXML.SelectSingleNode("//UIData/UI_Total2").InnerText
		ls_val = Format(CDec(ls_val), "#,##0.00")
		lx = LPos + 432 - g.MeasureString(ls_val, BodyFont).Width
		ly = TPos + 743
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		ls_val = Pr.RpXML.SelectSingleNode("//UIData/UI_AmountDue").InnerText
		ls_val = Format(CDec(ls_val), "#,##0.00")
		lx = LPos + 432 - g.MeasureString(ls_val, BodyFont).Width
		ly = TPos + 794
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		ls_val = Pr.RpXML.SelectSingleNode("//UIData/UI_CreditDue").InnerText
		ls_val = Format(CDec(ls_val), "#,##0.00")
		lx = LPos + 432 - g.MeasureString(ls_val, BodyFont).Width
		ly = TPos + 844
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		ls_val = Pr.RpXML.SelectSingleNode("//UIData/UI_Total3").InnerText
		ls_val = Format(CDec(ls_val), "#,##0.00")
		lx = LPos + 432 - g.MeasureString(ls_val, BodyFont).Width
		ly = TPos + 894
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		ls_val = Pr.RpXML.SelectSingleNode("//UIData/UI_AmountPaid").InnerText
		ls_val = Format(CDec(ls_val), "#,##0.00")
		lx = LPos + 432 - g.MeasureString(ls_val, BodyFont).Width
		ly = TPos + 944
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		ls_val = Pr.RpXML.SelectSingleNode("//AdditionalData/PaymentMethod").InnerText
		' The match is exact and case-sensitive, so an unrecognised method marks no circle. Each
		' 6-unit dot sits 4 units inside its 14-unit circle, which centres it: the circle at 196
		' has its centre at 203, and the dot at 200 has its centre at 203.
		ly = TPos + 986
		If ls_val = "Paper Check" Then
			lx = LPos + 200
			g.FillEllipse(BodyBrush, lx, ly, 6, 6)
		End If
		If ls_val = "Credit Memo" Then
			lx = LPos + 311
			g.FillEllipse(BodyBrush, lx, ly, 6, 6)
		End If
		If ls_val = "None" Then
			' 311 + 105 = 416, four units inside the None circle at 412, the same inset as the
			' other dots.
			lx = LPos + 311 + 105
			g.FillEllipse(BodyBrush, lx, ly, 6, 6)
		End If

		' Second row of choices, 24 units below the first, which matches the circles at TMargin+1006.
		ly = TPos + 986 + 24
		If ls_val = "Credit Card" Then
			lx = LPos + 200
			g.FillEllipse(BodyBrush, lx, ly, 6, 6)
		End If
		If ls_val = "eCheck" Then
			lx = LPos + 311
			g.FillEllipse(BodyBrush, lx, ly, 6, 6)
		End If

		fnt_11 = New Font("Arial", 10.7, FontStyle.Regular)
		' Total page count. For paper it is LastPage + 1, matching the dispatch in Print. Other
		' media always have three pages: summary, listing and final page.
		If bl_coverpage Then
			' Assigning the Integer sum to the String converts it implicitly: a LastPage of "4"
			' prints "5".
			ls_val = CInt(Pr.RpXML.SelectSingleNode("//WageList/LastPage").InnerText) + 1
		Else
			ls_val = "3"
		End If
		lx = LPos + 779
		ly = TPos + 1047
		g.DrawString(ls_val, fnt_11, BodyBrush, lx, ly)

		' This only drops the local reference. The Graphics belongs to Pr and is not disposed
		' here.
		g = Nothing
	End Sub

	''' <summary>
	''' Draws page 2, the first payroll listing. Employees and totals come from Page 2 in the XML.
	''' Rows are printed only for paper media; otherwise only the header, grid and reporting-method
	''' mark appear.
	''' </summary>
	Friend Sub Print_page2(ByVal a_Node As System.Xml.XmlNode)
		Dim ls_val As String
		Dim lx, ly As Single

		' Same 19-unit shift as page 1, applied to whatever values the origins hold on entry.
		LMargin -= 19
		TMargin -= 19
		LPos -= 19
		TPos -= 19

		Dim g As Graphics = Pr.Graphics
		Dim fnt11 As System.Drawing.Font

		'if page doesn't print, just complete the variable processing.  
		If Not Permission Then
			ly = Header("", "", "None")
			lx = LPos
			NoPermission(lx, ly)
			Exit Sub
		End If

		fnt11 = New Font("Arial", 10, FontStyle.Bold)
		ls_val = "Employer's Contribution & Payroll Report"
		lx = LMargin + 28
		ly = TMargin + 18
		' Compact header: the title and form line in 10-point bold, then the three-line notice
		' with "ALL PAGES" and its underline, all placed higher than on page 1.
		g.DrawString(ls_val, fnt11, BodyBrush, lx, ly)

		lx = LMargin + 28
		ly = TMargin + 35
		g.DrawString("65-5300 (REVISED 11/2008)", fnt11, BodyBrush, lx, ly)

		fnt11 = New Font("Arial", 10, FontStyle.Regular)
		lx = LMargin + 28
		ly = TMargin + 60
		g.DrawString("THIS IS A MULTI-PAGE DOCUMENT.", fnt11, BodyBrush, lx, ly)

		lx = LMargin + 28
		ly = TMargin + 77
		g.DrawString("MUST BE COMPLETED AND FORWARDED TO", fnt11, BodyBrush, lx, ly)

		lx = LMargin + 28
		ly = TMargin + 94
		g.DrawString("IOWA WORKFORCE DEVELOPMENT.", fnt11, BodyBrush, lx, ly)

		fnt11 = New Font("Arial", 10, FontStyle.Bold)
		lx = LMargin + 275
		ly = TMargin + 60
		g.DrawString("ALL PAGES", fnt11, BodyBrush, lx, ly)

		lx = LMargin + 277
		ly = TMargin + 75
		g.DrawLine(bl_PnStd, lx, ly, lx + 78, ly)

		fnt11 = New Font("Arial", 7.9, FontStyle.Regular)
		lx = LMargin + 374
		ly = TMargin + 23
		' Header boxes for the account (90 wide), quarter (34) and year (42); they are filled from
		' TPos+63 further down.
		g.DrawString("Iowa Account", fnt11, BodyBrush, lx, ly)
		lx = LMargin + 387
		ly = TMargin + 37
		g.DrawString("Number", fnt11, BodyBrush, lx, ly)

		lx = LMargin + 365
		ly = TMargin + 51
		g.DrawRectangle(bl_PnStd, lx, ly, 90, 38)

		lx = LMargin + 469
		ly = TMargin + 29
		g.DrawString("Qtr", fnt11, BodyBrush, lx, ly)

		lx = LMargin + 461
		ly = TMargin + 50
		g.DrawRectangle(bl_PnStd, lx, ly, 34, 38)

		lx = LMargin + 508
		ly = TMargin + 29
		g.DrawString("Year", fnt11, BodyBrush, lx, ly)

		lx = LMargin + 501
		ly = TMargin + 50
		g.DrawRectangle(bl_PnStd, lx, ly, 42, 38)

		fnt11 = New Font("Arial", 10, FontStyle.Bold)
		lx = LMargin + 29
		ly = TMargin + 130
		g.DrawString("Payroll Listing", fnt11, BodyBrush, lx, ly)

		fnt11 = New Font("Arial", 9.7, FontStyle.Regular)
		lx = LMargin + 30
		ly = TMargin + 147
		g.DrawString("15. Check if payroll reporting is by:", fnt11, BodyBrush, lx, ly)


		' Reporting-method circles: three under A, one under B at LMargin+205 and one for C at
		' +394. Only the B and C circles are ever filled, by the MediaType test below.
		lx = LMargin + 54
		ly = TMargin + 166
		g.DrawString("A. Internet e-File:", fnt11, BodyBrush, lx, ly)
		lx = LMargin + 71
		ly = TMargin + 185
		g.DrawEllipse(bl_PnStd, lx, ly, 14, 14)
		lx = LMargin + 89
		ly = TMargin + 185
		g.DrawString("File Import", fnt11, BodyBrush, lx, ly)
		lx = LMargin + 71
		ly = TMargin + 205
		g.DrawEllipse(bl_PnStd, lx, ly, 14, 14)
		lx = LMargin + 89
		ly = TMargin + 204
		g.DrawString("FTP", fnt11, BodyBrush, lx, ly)
		lx = LMargin + 71
		ly = TMargin + 225
		g.DrawEllipse(bl_PnStd, lx, ly, 14, 14)
		lx = LMargin + 89
		ly = TMargin + 223
		g.DrawString("Manual Update", fnt11, BodyBrush, lx, ly)


		lx = LMargin + 183
		ly = TMargin + 166
		g.DrawString("B.  Mailed e-File:", fnt11, BodyBrush, lx, ly)
		lx = LMargin + 205
		ly = TMargin + 184
		g.DrawEllipse(bl_PnStd, lx, ly, 14, 14)
		lx = LMargin + 223
		ly = TMargin + 183
		g.DrawString("CD", fnt11, BodyBrush, lx, ly)

		lx = LMargin + 322
		ly = TMargin + 166
		g.DrawString("C.  Paper", fnt11, BodyBrush, lx, ly)
		lx = LMargin + 394
		ly = TMargin + 167
		g.DrawEllipse(bl_PnStd, lx, ly, 14, 14)

		fnt11 = New Font("Arial", 9.2, FontStyle.Regular)
		lx = LMargin + 26
		ly = TMargin + 257
		g.DrawString("16.  Social Security Number", fnt11, BodyBrush, lx, ly)
		lx = LMargin + 197
		ly = TMargin + 259
		g.DrawString("17.  Last Name", fnt11, BodyBrush, lx, ly)
		lx = LMargin + 334
		ly = TMargin + 259
		g.DrawString("First Name", fnt11, BodyBrush, lx, ly)
		lx = LMargin + 468
		ly = TMargin + 259
		g.DrawString("MI", fnt11, BodyBrush, lx, ly)
		lx = LMargin + 497
		ly = TMargin + 259
		g.DrawString("18.  Total Wages", fnt11, BodyBrush, lx, ly)
		lx = LMargin + 633
		ly = TMargin + 257
		g.DrawString("19.  Taxable Wages", fnt11, BodyBrush, lx, ly)

		fnt11 = New Font("Arial", 8.8, FontStyle.Regular)
		' "Location" and "Code" are drawn as two lines because the column is only 53 units wide.
		lx = LMargin + 768
		ly = TMargin + 244
		g.DrawString("Location", fnt11, BodyBrush, lx, ly)
		lx = LMargin + 776
		ly = TMargin + 258
		g.DrawString("Code", fnt11, BodyBrush, lx, ly)


		Dim li_idx As Integer
		' 17 rows of boxes 42.5 units apart from TMargin+277. The data loop below uses the same pitch.
		For li_idx = 0 To 16
			ly = TMargin + 277 + li_idx * 42.5
			' The column widths are 157, 129, 123, 25, 126, 126 and 53, with gaps of 7 to 10
			' units. The wage boxes end at 623 and 758, the right edges the amounts align to.
			lx = LMargin + 32
			g.DrawRectangle(bl_PnStd, lx, ly, 157, 34)
			lx = LMargin + 197
			g.DrawRectangle(bl_PnStd, lx, ly, 129, 34)
			lx = LMargin + 333
			g.DrawRectangle(bl_PnStd, lx, ly, 123, 34)
			lx = LMargin + 464
			g.DrawRectangle(bl_PnStd, lx, ly, 25, 34)
			lx = LMargin + 497
			g.DrawRectangle(bl_PnStd, lx, ly, 126, 34)
			lx = LMargin + 632
			g.DrawRectangle(bl_PnStd, lx, ly, 126, 34)
			lx = LMargin + 768
			g.DrawRectangle(bl_PnStd, lx, ly, 53, 34)
		Next

		fnt11 = New Font("Arial", 9, FontStyle.Bold)
		ls_val = "If you have additional employees to report,"
		lx = LMargin + 27
		ly = TMargin + 997
		' Three bold lines that point to the continuation form, placed at the foot of the grid to
		' the left of the totals.
		g.DrawString(ls_val, fnt11, BodyBrush, lx, ly)
		ls_val = "complete the Employer's Payroll Continuation"
		lx = LMargin + 27
		ly = TMargin + 1012
		g.DrawString(ls_val, fnt11, BodyBrush, lx, ly)
		ls_val = "Sheet, form 60-0103."
		lx = LMargin + 27
		ly = TMargin + 1027
		g.DrawString(ls_val, fnt11, BodyBrush, lx, ly)

		fnt11 = New Font("Arial", 10, FontStyle.Regular)
		lx = LMargin + 329
		ly = TMargin + 1006
		g.DrawString("20.  Totals For This Page", fnt11, BodyBrush, lx, ly)

		lx = LMargin + 497
		ly = TMargin + 999
		' The totals boxes at TMargin+999 start at the wage columns (497 and 631); the totals
		' print 10 units lower, at TPos+1009.
		g.DrawRectangle(bl_PnStd, lx, ly, 126, 33)
		lx = LMargin + 631
		ly = TMargin + 999
		g.DrawRectangle(bl_PnStd, lx, ly, 127, 33)

		fnt11 = New Font("Arial", 10.5, FontStyle.Regular)
		ls_val = Pr.RpXML.SelectSingleNode("//AdditionalData/NACTPCode").InnerText
		lx = LMargin + 555
		ly = TMargin + 1050
		g.DrawString("NACTP Code " & ls_val, fnt11, BodyBrush, lx, ly)

		lx = LMargin + 699
		ly = TMargin + 1050
		' "Page" and "of" are form text; the two numbers are drawn at LPos+741 and +782 at the end
		' of the method.
		g.DrawString("Page", fnt11, BodyBrush, lx, ly)
		lx = LMargin + 758
		ly = TMargin + 1050
		g.DrawString("of", fnt11, BodyBrush, lx, ly)


		fnt11 = New Font("Arial", 8.0, FontStyle.Regular)
		ls_val = Pr.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
		ls_val = ls_val.Replace(" ", "") : ls_val = ls_val.Replace("-", "")
		' Same account formatting rule as page 1.
		If ls_val.Length = 7 Then ls_val = ls_val.Insert(6, "-")
		lx = LPos + 378
		ly = TPos + 63
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		ls_val = Pr.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
		lx = LPos + 473
		ly = TPos + 63
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		ls_val = Pr.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
		lx = LPos + 505
		ly = TPos + 63
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		' MediaType is read again here instead of using bl_coverpage. Both use the same exact
		' test, so the filled circle always agrees with whether employee rows are printed.
		ls_val = Pr.RpXML.SelectSingleNode("//AdditionalData/MediaType").InnerText
		' Paper marks "C. Paper". Every other media type marks "B. Mailed e-File: CD".
		If ls_val = "Paper" Then
			' The Paper dot is placed from LMargin/TMargin, 4 units inside the C circle at
			' 394/167, so it stays with the form layer. The CD dot below uses LPos/TPos and moves
			' with the data layer.
			lx = LMargin + 398
			ly = TMargin + 171
			g.FillEllipse(BodyBrush, lx, ly, 6, 6)
		Else
			lx = LPos + 209
			ly = TPos + 188
			g.FillEllipse(BodyBrush, lx, ly, 6, 6)
		End If

		If bl_coverpage Then
			Dim ln_codes As System.Xml.XmlNodeList
			Dim ln_enode As System.Xml.XmlNode
			Dim s1 As String
			Dim i As Integer

			' Only Employee nodes under Page 2 are listed, regardless of a_Node.
			ln_codes = Pr.RpXML.SelectNodes("//Page[@Number=2]/Employee")

			i = 0
			For Each ln_enode In ln_codes
				' Rows start 11 units below each box top. The loop draws every Employee under Page
				' 2 at the next 42.5 step, so a page node must hold at most 17 entries to stay
				' inside the grid.
				ly = TPos + 288 + 42.5 * i

				' Example: i = 4 puts the row at TPos+458, against a box top at TMargin+447 (277 +
				' 4 × 42.5).
				s1 = ln_enode.SelectSingleNode("SSAN").InnerText
				lx = LPos + 33
				g.DrawString(s1, BodyFont, BodyBrush, lx, ly)

				' Names are drawn from each box's left edge at full length; nothing here shortens
				' them.
				s1 = ln_enode.SelectSingleNode("LastName").InnerText
				lx = LPos + 197
				g.DrawString(s1, BodyFont, BodyBrush, lx, ly)

				s1 = ln_enode.SelectSingleNode("FirstName").InnerText
				lx = LPos + 333
				g.DrawString(s1, BodyFont, BodyBrush, lx, ly)

				s1 = ln_enode.SelectSingleNode("MiddleName").InnerText
				' Only the initial fits the MI box. An empty middle name prints nothing.
				If s1.Length > 0 Then s1 = s1.Substring(0, 1)
				lx = LPos + 470
				g.DrawString(s1, BodyFont, BodyBrush, lx, ly)

				s1 = ln_enode.SelectSingleNode("UIWages").InnerText
				' Wage strings are drawn as stored, so the XML must already carry the display
				' format. They are right-aligned to the box edges at 623 and 758.
				lx = LPos + 623 - g.MeasureString(s1, BodyFont).Width
				g.DrawString(s1, BodyFont, BodyBrush, lx, ly)

				s1 = ln_enode.SelectSingleNode("UITaxableWages").InnerText
				lx = LPos + 758 - g.MeasureString(s1, BodyFont).Width
				g.DrawString(s1, BodyFont, BodyBrush, lx, ly)

				lx = LPos + 782
				' The location code is always printed as "000".
				g.DrawString("000", BodyFont, BodyBrush, lx, ly)

				i += 1
			Next

			' The Page 2 totals come from the Page element itself and print as stored, like the
			' row amounts.
			s1 = Pr.RpXML.SelectSingleNode("//Page[@Number=2]/UIWages").InnerText
			lx = LPos + 623 - g.MeasureString(s1, BodyFont).Width
			ly = TPos + 1009
			g.DrawString(s1, BodyFont, BodyBrush, lx, ly)

			s1 = Pr.RpXML.SelectSingleNode("//Page[@Number=2]/UITaxableWages").InnerText
			lx = LPos + 758 - g.MeasureString(s1, BodyFont).Width
			ly = TPos + 1009
			g.DrawString(s1, BodyFont, BodyBrush, lx, ly)

		End If

		fnt11 = New Font("Arial", 10.5, FontStyle.Regular)
		If bl_coverpage Then
			' Same total as page 1.
			ls_val = CInt(Pr.RpXML.SelectSingleNode("//WageList/LastPage").InnerText) + 1
		Else
			ls_val = "3"
		End If
		lx = LPos + 741
		ly = TPos + 1050
		' Page 2 prints a fixed "2" before the total.
		g.DrawString("2", fnt11, BodyBrush, lx, ly)

		lx = LPos + 782
		ly = TPos + 1050
		g.DrawString(ls_val, fnt11, BodyBrush, lx, ly)

		g = Nothing
	End Sub

	''' <summary>
	''' Draws a continuation sheet (form 60-0103) for pages 3 through LastPage. a_Node must be the
	''' Page element for Pr.Page, or SelectNodes throws.
	''' </summary>
	Friend Sub Print_page2plus(ByVal a_Node As System.Xml.XmlNode)
		Dim lx, ly As Single
		Dim li_idx, li_num_emps, li_cnt As Integer
		Dim s1, ls_val As String

		Dim ln_enode As System.Xml.XmlNode
		Dim ln_root As System.Xml.XmlNodeList

		' Same 19-unit shift, made before the Permission test.
		LMargin -= 19
		TMargin -= 19
		LPos -= 19
		TPos -= 19

		Dim g As Graphics = Pr.Graphics
		Dim fnt11 As System.Drawing.Font

		'if page doesn't print, just complete the variable processing.  
		If Not Permission Then
			ly = Header("", "", "None")
			lx = LPos
			NoPermission(lx, ly)
			Exit Sub
		End If

		' Header: the sheet title and form number in 12-point bold, a revision note, then four
		' agency lines about 16 units apart.
		fnt11 = New Font("Arial", 12, FontStyle.Bold)
		ls_val = "Employer's Payroll Continuation Sheet"
		lx = LMargin + 27
		ly = TMargin + 15
		g.DrawString(ls_val, fnt11, BodyBrush, lx, ly)

		lx = LMargin + 27
		ly = TMargin + 35
		g.DrawString("60-0103", fnt11, BodyBrush, lx, ly)

		fnt11 = New Font("Arial", 8.8, FontStyle.Bold)
		lx = LMargin + 92
		ly = TMargin + 40
		g.DrawString("(REVISED 11/2008)", fnt11, BodyBrush, lx, ly)

		fnt11 = New Font("Arial", 10, FontStyle.Regular)
		ls_val = "Iowa Workforce Development - Attn: Tax Bureau"
		lx = LMargin + 28
		ly = TMargin + 56
		g.DrawString(ls_val, fnt11, BodyBrush, lx, ly)

		lx = LMargin + 28
		ly = TMargin + 73
		g.DrawString("PO Box 4846", fnt11, BodyBrush, lx, ly)

		lx = LMargin + 28
		ly = TMargin + 89
		g.DrawString("Des Moines IA 50306-4846", fnt11, BodyBrush, lx, ly)

		lx = LMargin + 28
		ly = TMargin + 106
		g.DrawString("Telephone (515) 281-5339", fnt11, BodyBrush, lx, ly)

		fnt11 = New Font("Arial", 7.8, FontStyle.Regular)
		' On this sheet the account, quarter and year boxes sit in the top-right corner. The year
		' box is 39 by 39, while the others are 37 tall.
		lx = LMargin + 652
		ly = TMargin + 31
		g.DrawString("Iowa Account", fnt11, BodyBrush, lx, ly)
		lx = LMargin + 665
		ly = TMargin + 44
		g.DrawString("Number", fnt11, BodyBrush, lx, ly)

		lx = LMargin + 643
		ly = TMargin + 59
		g.DrawRectangle(bl_PnStd, lx, ly, 90, 37)

		lx = LMargin + 748
		ly = TMargin + 38
		g.DrawString("Qtr", fnt11, BodyBrush, lx, ly)
		lx = LMargin + 740
		ly = TMargin + 60
		g.DrawRectangle(bl_PnStd, lx, ly, 34, 37)

		lx = LMargin + 788
		ly = TMargin + 38
		g.DrawString("Year", fnt11, BodyBrush, lx, ly)
		lx = LMargin + 781
		ly = TMargin + 59
		g.DrawRectangle(bl_PnStd, lx, ly, 39, 39)

		fnt11 = New Font("Arial", 10, FontStyle.Regular)
		lx = LMargin + 27
		ly = TMargin + 138
		g.DrawString("Employer Name & Address", fnt11, BodyBrush, lx, ly)

		' Four 318-unit rules, 31.6 apart, at 184, 215.6, 247.2 and 278.8. The name at TPos+166
		' and the address lines at 197, 228 and 259 each sit above one of them.
		For li_idx = 0 To 3
			lx = LMargin + 33
			ly = TMargin + 184 + li_idx * 31.6
			g.DrawLine(bl_PnStd, lx, ly, lx + 318, ly)
		Next

		fnt11 = New Font("Arial", 10, FontStyle.Bold)
		lx = LMargin + 388
		ly = TMargin + 170
		g.DrawString("INSTRUCTIONS FOR USE:", fnt11, BodyBrush, lx, ly)

		fnt11 = New Font("Arial", 10, FontStyle.Regular)
		ls_val = "Use the blank form as a master to make additional copies of"
		' lx stays at LMargin+388 from the heading, so only ly changes for the instruction lines.
		ly = TMargin + 187
		g.DrawString(ls_val, fnt11, BodyBrush, lx, ly)
		ls_val = "the continuation sheet. Submit the completed original along"
		ly = TMargin + 204
		g.DrawString(ls_val, fnt11, BodyBrush, lx, ly)
		ls_val = "with your quarterly Employer's Contribution & Payroll Report to"
		ly = TMargin + 220
		g.DrawString(ls_val, fnt11, BodyBrush, lx, ly)
		ls_val = "Iowa Workforce Development."
		ly = TMargin + 236
		g.DrawString(ls_val, fnt11, BodyBrush, lx, ly)

		fnt11 = New Font("Arial", 9.5, FontStyle.Regular)
		lx = LMargin + 27
		ly = TMargin + 321
		' The column headings repeat page 2's labels in 9.5 point, 64 units lower, below the
		' address and instruction block.
		g.DrawString("16. Social Security Number", fnt11, BodyBrush, lx, ly)
		lx = LMargin + 198
		ly = TMargin + 323
		g.DrawString("17.  Last Name", fnt11, BodyBrush, lx, ly)
		lx = LMargin + 336
		ly = TMargin + 323
		g.DrawString("First Name", fnt11, BodyBrush, lx, ly)
		lx = LMargin + 468
		ly = TMargin + 323
		g.DrawString("MI", fnt11, BodyBrush, lx, ly)
		lx = LMargin + 498
		ly = TMargin + 323
		g.DrawString("18.  Total Wages", fnt11, BodyBrush, lx, ly)
		lx = LMargin + 632
		ly = TMargin + 321
		g.DrawString("19.  Taxable Wages", fnt11, BodyBrush, lx, ly)

		fnt11 = New Font("Arial", 9, FontStyle.Regular)
		lx = LMargin + 769
		ly = TMargin + 308
		g.DrawString("Location", fnt11, BodyBrush, lx, ly)
		lx = LMargin + 778
		ly = TMargin + 323
		g.DrawString("Code", fnt11, BodyBrush, lx, ly)


		' 17 rows at a 38.5-unit pitch from TMargin+340. Employee rows below start 11 units lower on the
		' same pitch.
		For li_idx = 0 To 16
			' Example: the last row (li_idx 16) starts at TMargin+956 (340 + 16 × 38.5) and ends
			' at 991, just above the totals boxes at 995.
			ly = TMargin + 340 + li_idx * 38.5
			lx = LMargin + 33
			' The column widths are 157, 130, 123, 24, 129, 127 and 55. The wage boxes end at 626
			' and 760, the right edges the amounts align to.
			g.DrawRectangle(bl_PnStd, lx, ly, 157, 35)
			lx = LMargin + 197
			g.DrawRectangle(bl_PnStd, lx, ly, 130, 35)
			lx = LMargin + 335
			g.DrawRectangle(bl_PnStd, lx, ly, 123, 35)
			lx = LMargin + 466
			g.DrawRectangle(bl_PnStd, lx, ly, 24, 35)
			lx = LMargin + 497
			g.DrawRectangle(bl_PnStd, lx, ly, 129, 35)
			lx = LMargin + 633
			g.DrawRectangle(bl_PnStd, lx, ly, 127, 35)
			lx = LMargin + 768
			g.DrawRectangle(bl_PnStd, lx, ly, 55, 35)
		Next

		fnt11 = New Font("Arial", 10, FontStyle.Regular)
		lx = LMargin + 331
		ly = TMargin + 1002
		g.DrawString("20.  Totals For This Page", fnt11, BodyBrush, lx, ly)

		lx = LMargin + 497
		ly = TMargin + 995
		g.DrawRectangle(bl_PnStd, lx, ly, 129, 34)
		lx = LMargin + 633
		ly = TMargin + 995
		g.DrawRectangle(bl_PnStd, lx, ly, 127, 34)

		'NACTP CODE / PAGE OF
		fnt11 = New Font("Arial", 10.5, FontStyle.Regular)
		ls_val = Pr.RpXML.SelectSingleNode("//AdditionalData/NACTPCode").InnerText
		lx = LMargin + 522
		ly = TMargin + 1044
		g.DrawString("NACTP Code " & ls_val, fnt11, BodyBrush, lx, ly)
		lx = LMargin + 666
		ly = TMargin + 1044
		' Here the page line is a single string with underscores; the numbers are drawn over the
		' blanks at LPos+725 and +792.
		g.DrawString("Page ______ of ______", fnt11, BodyBrush, lx, ly)

		'ACCOUNT NUMBER / QTR / YR
		fnt11 = New Font("Arial", 8.0, FontStyle.Regular)
		ls_val = Pr.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
		ls_val = ls_val.Replace(" ", "") : ls_val = ls_val.Replace("-", "")
		' Same account formatting rule as page 1.
		If ls_val.Length = 7 Then ls_val = ls_val.Insert(6, "-")
		lx = LPos + 657
		ly = TPos + 72
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		ls_val = Pr.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
		lx = LPos + 752
		ly = TPos + 72
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		ls_val = Pr.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
		lx = LPos + 783
		ly = TPos + 72
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		'Company name
		ls_val = Pr.RpXML.SelectSingleNode("//Company/Name").InnerText
		' Name and address lines are passed through FitText with a 440-unit limit. Address lines
		' are 31 units apart below the name.
		ls_val = FitText(ls_val, 440, BodyFont)
		lx = LPos + 31
		ly = TPos + 166
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		Dim lPrAddress As cPrAddress		 'Company address
		lPrAddress = New cPrAddress(Pr.RpXML.SelectSingleNode("//Company"))
		For li_idx = 0 To lPrAddress.Lines.GetUpperBound(0)
			ls_val = FitText(lPrAddress.Lines(li_idx), 440, BodyFont)
			lx = LPos + 31
			' Example: li_idx 1 prints at TPos+228, above the rule at 247.2.
			ly = TPos + 166 + 31 * (li_idx + 1)
			g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)
		Next

		' Every Employee under this page is drawn at the next 38.5 step, so a page node must hold
		' at most 17 entries to stay inside the grid.
		ln_root = a_Node.SelectNodes("Employee")

		li_cnt = 0
		li_num_emps = 0
		Dim li_taxwages As Integer = 0
		For Each ln_enode In ln_root
			' Example: li_cnt 0 prints at TPos+351 and li_cnt 16 at TPos+967 (351 + 16 × 38.5).
			ly = TPos + 351 + 38.5 * li_cnt

			s1 = ln_enode.SelectSingleNode("SSAN").InnerText
			lx = LPos + 33
			g.DrawString(s1, BodyFont, BodyBrush, lx, ly)

			s1 = ln_enode.SelectSingleNode("LastName").InnerText
			lx = LPos + 197
			g.DrawString(s1, BodyFont, BodyBrush, lx, ly)

			s1 = ln_enode.SelectSingleNode("FirstName").InnerText
			lx = LPos + 335
			g.DrawString(s1, BodyFont, BodyBrush, lx, ly)

			s1 = ln_enode.SelectSingleNode("MiddleName").InnerText
			' Same initial rule as page 2; an empty MiddleName draws an empty string.
			If s1.Length > 0 Then s1 = s1.Substring(0, 1)
			lx = LPos + 471
			g.DrawString(s1, BodyFont, BodyBrush, lx, ly)

			s1 = ln_enode.SelectSingleNode("UIWages").InnerText
			' The amounts are right-aligned to 626 and 760, the right edges of this sheet's wage
			' boxes, so a wider string starts further left.
			lx = LPos + 626 - g.MeasureString(s1, BodyFont).Width
			g.DrawString(s1, BodyFont, BodyBrush, lx, ly)

			s1 = ln_enode.SelectSingleNode("UITaxableWages").InnerText
			lx = LPos + 760 - g.MeasureString(s1, BodyFont).Width
			g.DrawString(s1, BodyFont, BodyBrush, lx, ly)

			lx = LPos + 783
			' The location column again gets the fixed "000" rather than any value from the
			' Employee node.
			g.DrawString("000", BodyFont, BodyBrush, lx, ly)

			li_cnt += 1
		Next

		' Page totals come from the Page element itself, not from adding up the rows drawn above.
		s1 = a_Node.SelectSingleNode("UIWages").InnerText
		' The totals print at TPos+1007, inside the boxes at TMargin+995.
		lx = LPos + 626 - g.MeasureString(s1, BodyFont).Width
		ly = TPos + 1007
		g.DrawString(s1, BodyFont, BodyBrush, lx, ly)

		s1 = a_Node.SelectSingleNode("UITaxableWages").InnerText
		lx = LPos + 760 - g.MeasureString(s1, BodyFont).Width
		ly = TPos + 1007
		g.DrawString(s1, BodyFont, BodyBrush, lx, ly)

		fnt11 = New Font("Arial", 10.5, FontStyle.Regular)
		' The page number is Pr.Page itself, so page 3 prints "3".
		ls_val = Pr.Page
		lx = LPos + 725
		ly = TPos + 1044
		g.DrawString(ls_val, fnt11, BodyBrush, lx, ly)

		' The "of" total uses the same LastPage + 1 as the dispatch in Print.
		ls_val = CInt(Pr.RpXML.SelectSingleNode("//WageList/LastPage").InnerText) + 1
		lx = LPos + 792
		ly = TPos + 1044
		g.DrawString(ls_val, fnt11, BodyBrush, lx, ly)

		g = Nothing
	End Sub

	''' <summary>
	''' Draws the final page: labour market data, worksite, change reasons and certification. It is
	''' reached as page LastPage + 1 for paper media, or as page 3 otherwise.
	''' </summary>
	Friend Sub Print_Lastpage()
		Dim ldt_date As DateTime
		Dim lx, ly As Single
		Dim li_idx As Integer
		Dim li_ofs As Integer
		Dim ls_val, ls_val2, ls_valLine2 As String
		Dim fnt11 As System.Drawing.Font

		' Same 19-unit shift as the other standard pages.
		LMargin -= 19
		TMargin -= 19
		LPos -= 19
		TPos -= 19

		Dim g As Graphics = Pr.Graphics

		'if page doesn't print, just complete the variable processing.  
		If Not Permission Then
			ly = Header("", "", "None")
			lx = LPos
			NoPermission(lx, ly)
			Exit Sub
		End If


		' The header follows page 2's layout with small offset changes; here the notice lines
		' start at TMargin+93.
		fnt11 = New Font("Arial", 10, FontStyle.Bold)
		ls_val = "Employer's Contribution & Payroll Report"
		lx = LMargin + 28
		ly = TMargin + 17
		g.DrawString(ls_val, fnt11, BodyBrush, lx, ly)

		lx = LMargin + 28
		ly = TMargin + 34
		g.DrawString("65-5300", fnt11, BodyBrush, lx, ly)

		fnt11 = New Font("Arial", 8.9, FontStyle.Bold)
		lx = LMargin + 83
		ly = TMargin + 35
		g.DrawString("(REVISED 11/2008)", fnt11, BodyBrush, lx, ly)

		fnt11 = New Font("Arial", 10, FontStyle.Regular)
		lx = LMargin + 28
		ly = TMargin + 93
		g.DrawString("THIS IS A MULTI- PAGE DOCUMENT.", fnt11, BodyBrush, lx, ly)

		lx = LMargin + 28
		ly = TMargin + 110
		g.DrawString("MUST BE COMPLETED AND FORWARDED TO", fnt11, BodyBrush, lx, ly)

		lx = LMargin + 28
		ly = TMargin + 126
		g.DrawString("IOWA WORKFORCE DEVELOPMENT.", fnt11, BodyBrush, lx, ly)

		fnt11 = New Font("Arial", 10, FontStyle.Bold)
		lx = LMargin + 278
		ly = TMargin + 93
		g.DrawString("ALL PAGES", fnt11, BodyBrush, lx, ly)

		lx = LMargin + 280
		ly = TMargin + 108
		g.DrawLine(bl_PnStd, lx, ly, lx + 78, ly)

		fnt11 = New Font("Arial", 7.9, FontStyle.Regular)
		' Account, quarter and year boxes; they are filled from TPos+64 further down.
		lx = LMargin + 376
		ly = TMargin + 24
		g.DrawString("Iowa Account", fnt11, BodyBrush, lx, ly)
		lx = LMargin + 389
		ly = TMargin + 37
		g.DrawString("Number", fnt11, BodyBrush, lx, ly)

		lx = LMargin + 367
		ly = TMargin + 53
		g.DrawRectangle(bl_PnStd, lx, ly, 90, 38)

		lx = LMargin + 471
		ly = TMargin + 30
		g.DrawString("Qtr", fnt11, BodyBrush, lx, ly)

		lx = LMargin + 463
		ly = TMargin + 51
		g.DrawRectangle(bl_PnStd, lx, ly, 34, 38)

		lx = LMargin + 511
		ly = TMargin + 30
		g.DrawString("Year", fnt11, BodyBrush, lx, ly)

		lx = LMargin + 503
		ly = TMargin + 51
		g.DrawRectangle(bl_PnStd, lx, ly, 42, 38)

		fnt11 = New Font("Arial", 10, FontStyle.Bold)
		lx = LMargin + 29
		ly = TMargin + 157
		g.DrawString("Labor Market Information", fnt11, BodyBrush, lx, ly)

		fnt11 = New Font("Arial", 10, FontStyle.Regular)
		ls_val = "21. Enter number of employees paid wages this quarter"
		lx = LMargin + 30
		ly = TMargin + 190
		g.DrawString(ls_val, fnt11, BodyBrush, lx, ly)

		lx = LMargin + 381
		ly = TMargin + 182
		g.DrawRectangle(bl_PnStd, lx, ly, 52, 31)

		ls_val = "22. For each month, report the number of covered workers who worked"
		lx = LMargin + 29
		ly = TMargin + 226
		g.DrawString(ls_val, fnt11, BodyBrush, lx, ly)

		ls_val = "      during or received pay for the payroll period which includes the 12th"
		lx = LMargin + 29
		ly = TMargin + 243
		g.DrawString(ls_val, fnt11, BodyBrush, lx, ly)

		ls_val = "      of the month."
		lx = LMargin + 29
		ly = TMargin + 260
		g.DrawString(ls_val, fnt11, BodyBrush, lx, ly)

		' Three 93-unit month boxes at LMargin+497, +615 and +731, later filled with the
		' EmployeeCount values centred by li_ofs.
		lx = LMargin + 511
		ly = TMargin + 218
		g.DrawString("1st month", fnt11, BodyBrush, lx, ly)
		lx = LMargin + 497
		ly = TMargin + 235
		g.DrawRectangle(bl_PnStd, lx, ly, 93, 32)
		lx = LMargin + 627
		ly = TMargin + 218
		g.DrawString("2nd month", fnt11, BodyBrush, lx, ly)
		lx = LMargin + 615
		ly = TMargin + 235
		g.DrawRectangle(bl_PnStd, lx, ly, 93, 32)
		lx = LMargin + 744
		ly = TMargin + 217
		g.DrawString("3rd month", fnt11, BodyBrush, lx, ly)
		lx = LMargin + 731
		ly = TMargin + 234
		g.DrawRectangle(bl_PnStd, lx, ly, 93, 32)


		lx = LMargin + 29
		ly = TMargin + 289
		g.DrawString("23. Identify Iowa Worksites", fnt11, BodyBrush, lx, ly)

		lx = LMargin + 205
		ly = TMargin + 293
		g.DrawString("Single Worksite", fnt11, BodyBrush, lx, ly)
		lx = LMargin + 205
		ly = TMargin + 310
		g.DrawString("County Number", fnt11, BodyBrush, lx, ly)

		' The county box is 39 units wide; the worksite value is later centred over 37 units from
		' its left edge.
		lx = LMargin + 309
		ly = TMargin + 288
		g.DrawRectangle(bl_PnStd, lx, ly, 39, 40)

		fnt11 = New Font("Arial", 9.8, FontStyle.Regular)
		ls_val = "For Multiple Worksites complete the ""Multiple Worksites Report"". If not "
		lx = LMargin + 362
		ly = TMargin + 290
		g.DrawString(ls_val, fnt11, BodyBrush, lx, ly)

		ls_val = "received, please call telephone number below."
		lx = LMargin + 362
		ly = TMargin + 307
		g.DrawString(ls_val, fnt11, BodyBrush, lx, ly)

		fnt11 = New Font("Arial", 10, FontStyle.Regular)
		ls_val = "24. Amount of pay which exceeds regular and recurring payment to employees; such"
		lx = LMargin + 29
		ly = TMargin + 366
		g.DrawString(ls_val, fnt11, BodyBrush, lx, ly)
		ls_val = "      as bonus, executive pay, severance pay etc."
		lx = LMargin + 29
		ly = TMargin + 383
		g.DrawString(ls_val, fnt11, BodyBrush, lx, ly)

		lx = LMargin + 567
		ly = TMargin + 360
		g.DrawRectangle(bl_PnStd, lx, ly, 210, 42)

		ls_val = "25. If the number of employees increased or decreased during"
		lx = LMargin + 29
		ly = TMargin + 416
		g.DrawString(ls_val, fnt11, BodyBrush, lx, ly)
		ls_val = "      the quarter for any of the following reasons, please check"
		lx = LMargin + 29
		ly = TMargin + 433
		g.DrawString(ls_val, fnt11, BodyBrush, lx, ly)
		ls_val = "      the box(es) to indicate the reason(s)."
		lx = LMargin + 29
		ly = TMargin + 450
		g.DrawString(ls_val, fnt11, BodyBrush, lx, ly)

		' Three columns of 14-unit check boxes at LMargin+427, +583 and +672, with rows at
		' TMargin+439 and +472. The Xs from EmployeeChangeReasons reuse these offsets on the data
		' origin.
		ly = TMargin + 439
		lx = LMargin + 427
		g.DrawRectangle(bl_PnStd, lx, ly, 14, 14)
		lx = LMargin + 583
		g.DrawRectangle(bl_PnStd, lx, ly, 14, 14)
		lx = LMargin + 672
		g.DrawRectangle(bl_PnStd, lx, ly, 14, 14)

		ly = TMargin + 438
		lx = LMargin + 447
		g.DrawString("1. Seasonal Change", fnt11, BodyBrush, lx, ly)
		lx = LMargin + 601
		g.DrawString("3. Layoff", fnt11, BodyBrush, lx, ly)
		lx = LMargin + 688
		g.DrawString("5. Worksite Opening", fnt11, BodyBrush, lx, ly)

		ly = TMargin + 472
		lx = LMargin + 427
		g.DrawRectangle(bl_PnStd, lx, ly, 14, 14)
		lx = LMargin + 583
		g.DrawRectangle(bl_PnStd, lx, ly, 14, 14)
		lx = LMargin + 672
		g.DrawRectangle(bl_PnStd, lx, ly, 14, 14)

		ly = TMargin + 470
		lx = LMargin + 447
		g.DrawString("2. Labor Dispute", fnt11, BodyBrush, lx, ly)
		lx = LMargin + 601
		g.DrawString("4. Recall", fnt11, BodyBrush, lx, ly)
		lx = LMargin + 687
		g.DrawString("6. Worksite Closing", fnt11, BodyBrush, lx, ly)

		fnt11 = New Font("Arial", 9.9, FontStyle.Regular)
		ls_val = "If you have any questions regarding Labor Market Information, please call at 1-800-532-1249 or by fax 1-515-281-8195."
		lx = LMargin + 28
		ly = TMargin + 503
		g.DrawString(ls_val, fnt11, BodyBrush, lx, ly)

		fnt11 = New Font("Arial", 10, FontStyle.Regular)
		lx = LMargin + 28
		ly = TMargin + 535
		g.DrawString("26. If there are", fnt11, BodyBrush, lx, ly)
		fnt11 = New Font("Arial", 10, FontStyle.Bold Or FontStyle.Italic)
		lx = LMargin + 123
		ly = TMargin + 535
		g.DrawString("CHANGES", fnt11, BodyBrush, lx, ly)
		fnt11 = New Font("Arial", 10, FontStyle.Regular)
		lx = LMargin + 196
		ly = TMargin + 535
		g.DrawString("in your", fnt11, BodyBrush, lx, ly)
		fnt11 = New Font("Arial", 10, FontStyle.Bold Or FontStyle.Italic)
		ls_val = "FEDERAL ID NUMBER, ACCOUNT NAME, ADDRESS, OR OWNERSHIP"
		lx = LMargin + 242
		ly = TMargin + 535
		g.DrawString(ls_val, fnt11, BodyBrush, lx, ly)
		fnt11 = New Font("Arial", 10, FontStyle.Regular)
		lx = LMargin + 707
		ly = TMargin + 535
		g.DrawString(", please complete", fnt11, BodyBrush, lx, ly)
		lx = LMargin + 28
		ly = TMargin + 552
		g.DrawString("      and return the", fnt11, BodyBrush, lx, ly)
		fnt11 = New Font("Arial", 10, FontStyle.Bold)
		ls_val = """EMPLOYER'S NOTICE OF CHANGE""."
		lx = LMargin + 142
		ly = TMargin + 552
		g.DrawString(ls_val, fnt11, BodyBrush, lx, ly)

		fnt11 = New Font("Arial", 9.4, FontStyle.Bold)
		ls_val = "I CERTIFY that this report is true and correct and that no part of the contribution was deducted from any employee's wages."
		lx = LMargin + 28
		ly = TMargin + 586
		g.DrawString(ls_val, fnt11, BodyBrush, lx, ly)

		' The left column holds five boxes of 218 by 47, 50.3 apart from TMargin+634. Example: the
		' fifth starts at 634 + 4 × 50.3 = 835.2.
		lx = LMargin + 228
		For li_idx = 0 To 4
			ly = TMargin + 634 + li_idx * 50.3
			g.DrawRectangle(bl_PnStd, lx, ly, 218, 47)
		Next

		fnt11 = New Font("Arial", 10, FontStyle.Regular)
		lx = LMargin + 28
		ly = TMargin + 647
		g.DrawString("Print Preparer's Name", fnt11, BodyBrush, lx, ly)
		ly = TMargin + 699
		g.DrawString("Preparer's Title", fnt11, BodyBrush, lx, ly)
		ly = TMargin + 747
		g.DrawString("Preparer's Telephone Number", fnt11, BodyBrush, lx, ly)
		ly = TMargin + 797
		g.DrawString("Preparer's E-mail Address", fnt11, BodyBrush, lx, ly)
		ly = TMargin + 849
		g.DrawString("Date Submitted", fnt11, BodyBrush, lx, ly)

		lx = LMargin + 608
		For li_idx = 0 To 4
			ly = TMargin + 634 + li_idx * 50.3
			g.DrawRectangle(bl_PnStd, lx, ly, 216, 47)
		Next

		' The right-column captions start at 447, between the left boxes (ending at 228 + 218 =
		' 446) and the right boxes at 608.
		lx = LMargin + 447
		ly = TMargin + 647
		g.DrawString("Authorized Signature", fnt11, BodyBrush, lx, ly)
		ly = TMargin + 699
		g.DrawString("Print Signer's Name", fnt11, BodyBrush, lx, ly)
		ly = TMargin + 747
		g.DrawString("Signer's Title", fnt11, BodyBrush, lx, ly)
		ly = TMargin + 797
		g.DrawString("Business Telephone", fnt11, BodyBrush, lx, ly)
		ly = TMargin + 849
		g.DrawString("Business E-mail Address", fnt11, BodyBrush, lx, ly)

		'administrative box
		lx = LMargin + 42
		' The administrative box is 764 by 116 and holds two rows of lettered boxes, each with its
		' label to the left.
		ly = TMargin + 906
		g.DrawRectangle(bl_PnStd, lx, ly, 764, 116)

		fnt11 = New Font("Arial", 8.0, FontStyle.Bold)
		lx = LMargin + 42
		ly = TMargin + (907)
		g.DrawString("FOR ADMINISTRATIVE USE ONLY", fnt11, BodyBrush, lx, ly)

		ly = TMargin + 925
		lx = LMargin + 73
		g.DrawRectangle(bl_PnStd, lx, ly, 32, 37)
		lx = LMargin + 133
		g.DrawRectangle(bl_PnStd, lx, ly, 32, 37)
		lx = LMargin + 194
		g.DrawRectangle(bl_PnStd, lx, ly, 32, 37)
		lx = LMargin + 252
		g.DrawRectangle(bl_PnStd, lx, ly, 32, 37)
		lx = LMargin + 318
		g.DrawRectangle(bl_PnStd, lx, ly, 106, 37)

		fnt11 = New Font("Arial", 10, FontStyle.Regular)
		ly = TMargin + 935
		lx = LMargin + 52
		g.DrawString("F", fnt11, BodyBrush, lx, ly)
		lx = LMargin + 113
		g.DrawString("E", fnt11, BodyBrush, lx, ly)
		lx = LMargin + 175
		g.DrawString("C", fnt11, BodyBrush, lx, ly)
		lx = LMargin + 231
		g.DrawString("R", fnt11, BodyBrush, lx, ly)
		lx = LMargin + 292
		g.DrawString("FD", fnt11, BodyBrush, lx, ly)

		ly = TMargin + 980
		lx = LMargin + 89
		g.DrawRectangle(bl_PnStd, lx, ly, 118, 37)
		lx = LMargin + 244
		g.DrawRectangle(bl_PnStd, lx, ly, 114, 37)
		lx = LMargin + 397
		g.DrawRectangle(bl_PnStd, lx, ly, 111, 37)
		lx = LMargin + 554
		g.DrawRectangle(bl_PnStd, lx, ly, 100, 37)
		lx = LMargin + 692
		g.DrawRectangle(bl_PnStd, lx, ly, 114, 37)

		ly = TMargin + 990
		lx = LMargin + 54
		g.DrawString("RTE", fnt11, BodyBrush, lx, ly)
		lx = LMargin + 210
		g.DrawString("UNP", fnt11, BodyBrush, lx, ly)
		lx = LMargin + 371
		g.DrawString("EC", fnt11, BodyBrush, lx, ly)
		lx = LMargin + 518
		g.DrawString("CHG", fnt11, BodyBrush, lx, ly)
		lx = LMargin + 666
		g.DrawString("LD", fnt11, BodyBrush, lx, ly)

		fnt11 = New Font("Arial", 10.5, FontStyle.Regular)
		ls_val = Pr.RpXML.SelectSingleNode("//AdditionalData/NACTPCode").InnerText
		lx = LMargin + 556
		ly = TMargin + 1050
		g.DrawString("NACTP Code " & ls_val, fnt11, BodyBrush, lx, ly)
		lx = LMargin + 699
		ly = TMargin + 1050
		g.DrawString("Page", fnt11, BodyBrush, lx, ly)
		lx = LMargin + 758
		ly = TMargin + 1050
		g.DrawString("of", fnt11, BodyBrush, lx, ly)

		fnt11 = New Font("Arial", 8.0, FontStyle.Regular)
		ls_val = Pr.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
		ls_val = ls_val.Replace(" ", "") : ls_val = ls_val.Replace("-", "")
		' Same account formatting rule as page 1.
		If ls_val.Length = 7 Then ls_val = ls_val.Insert(6, "-")
		lx = LPos + 378
		ly = TPos + 64
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		ls_val = Pr.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
		lx = LPos + 474
		ly = TPos + 64
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		ls_val = Pr.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
		lx = LPos + 507
		ly = TPos + 64
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)


		ls_val = Pr.RpXML.SelectSingleNode("//WageList/Employees").InnerText
		' li_ofs is an Integer, so both assignments round half to even. Example: a width of 20.4
		' gives 31.6 → 32, then 16, which centres the count in the 52-unit box.
		li_ofs = (52 - g.MeasureString(ls_val, BodyFont).Width)
		li_ofs = li_ofs / 2
		lx = LPos + 380 + li_ofs
		ly = TPos + 191
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		ls_val = Pr.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText
		' Same integer centring over the 93-unit month boxes.
		li_ofs = (93 - g.MeasureString(ls_val, BodyFont).Width)
		li_ofs = li_ofs / 2
		lx = LPos + 497 + li_ofs
		ly = TPos + 245
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		ls_val = Pr.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText
		li_ofs = (93 - g.MeasureString(ls_val, BodyFont).Width)
		li_ofs = li_ofs / 2
		lx = LPos + 615 + li_ofs
		ly = TPos + 245
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		ls_val = Pr.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText
		li_ofs = (93 - g.MeasureString(ls_val, BodyFont).Width)
		li_ofs = li_ofs / 2
		lx = LPos + 731 + li_ofs
		ly = TPos + 245
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		ls_val = Pr.RpXML.SelectSingleNode("//AdditionalData/Worksite").InnerText
		li_ofs = (37 - g.MeasureString(ls_val, BodyFont).Width)
		li_ofs = li_ofs / 2
		lx = LPos + 309 + li_ofs
		ly = TPos + 301
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		ls_val = Pr.RpXML.SelectSingleNode("//AdditionalData/ExceedsRegular").InnerText
		' Same integer centring over 210 units.
		li_ofs = (210 - g.MeasureString(ls_val, BodyFont).Width)
		li_ofs = li_ofs / 2
		lx = LPos + 581 + li_ofs
		ly = TPos + 373
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		ls_val = Pr.RpXML.SelectSingleNode("//AdditionalData/EmployeeChangeReasons").InnerText
		' EmployeeChangeReasons is a flag string read by position, and "1" checks a box. Positions
		' 0 to 5 fill each column top then bottom: 0 Seasonal Change, 1 Labor Dispute, 2 Layoff, 3
		' Recall, 4 Worksite Opening, 5 Worksite Closing. The string must be at least six
		' characters long or Substring throws.
		If ls_val.Substring(0, 1) = "1" Then
			' Each X uses its box's offset on LPos/TPos, so it lands in the box only while the
			' data origin equals the form origin.
			lx = LPos + 427
			ly = TPos + 439
			g.DrawString("X", BodyFont, BodyBrush, lx, ly)
		End If
		If ls_val.Substring(1, 1) = "1" Then
			lx = LPos + 427
			ly = TPos + 472
			g.DrawString("X", BodyFont, BodyBrush, lx, ly)
		End If
		If ls_val.Substring(2, 1) = "1" Then
			lx = LPos + 583
			ly = TPos + 439
			g.DrawString("X", BodyFont, BodyBrush, lx, ly)
		End If
		If ls_val.Substring(3, 1) = "1" Then
			lx = LPos + 583
			ly = TPos + 472
			g.DrawString("X", BodyFont, BodyBrush, lx, ly)
		End If
		If ls_val.Substring(4, 1) = "1" Then
			lx = LPos + 672
			ly = TPos + 439
			g.DrawString("X", BodyFont, BodyBrush, lx, ly)
		End If
		If ls_val.Substring(5, 1) = "1" Then
			lx = LPos + 672
			ly = TPos + 472
			g.DrawString("X", BodyFont, BodyBrush, lx, ly)
		End If

'SECTION CERTIFY
		'Print Preparer's Name/Preparer's Title/Preparer's Telephone Number/Preparer's E-mail Address/Date Submitted
		lx = LPos + (228)
		ls_val = Pr.RpXML.SelectSingleNode("//Preparer/Name").InnerText.Trim()
		' The certification values sit at 651, 701, 751, 800 and 850, in the lower part of boxes
		' whose tops are at 634, 684.3, 734.6, 784.9 and 835.2.
		ly = TPos + (651)
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		ls_val = Pr.RpXML.SelectSingleNode("//Preparer/Title").InnerText.Trim()
		ly = TPos + (701)
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		ls_val = Pr.RpXML.SelectSingleNode("//Preparer/Telephone").InnerText.Trim()
		' "(123)456-7890" becomes "123-456-7890". A space after the closing bracket is kept.
		ls_val = ls_val.Replace("(", "")
		ls_val = ls_val.Replace(")", "-")
		ly = TPos + (751)
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		' The preparer's e-mail comes from AdditionalData, not from the Preparer node.
		ls_val = Pr.RpXML.SelectSingleNode("//AdditionalData/PreparerEmail").InnerText.Trim()
		' Addresses wider than 215 units are split over two lines at 790 and 805. A narrower
		' address prints as a single line at 800.
		If g.MeasureString(ls_val, BodyFont).Width > 215 Then
			ls_val2 = FitText(ls_val, 215, BodyFont)
			ly = TPos + (790)
			g.DrawString(ls_val2, BodyFont, BodyBrush, lx, ly)

			' The second line is what remains after deleting the first-line text from the address.
			' Replace removes every occurrence, so any repeat of that text later in the address is
			' removed too.
			ls_valLine2 = ls_val.Replace(ls_val2, "")
			ly = TPos + (805)
			g.DrawString(ls_valLine2, BodyFont, BodyBrush, lx, ly)
		Else
			ly = TPos + (800)
			g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)
		End If

		ls_val = Pr.RpXML.SelectSingleNode("//AdditionalData/DateSubmitted").InnerText.Trim()
		' A blank date prints blank. Any other value must parse with CDate in the current culture,
		' or it throws.
		If ls_val <> "" Then
			ldt_date = CDate(ls_val)
			ls_val = Format(ldt_date, "MMMM dd, yyyy")
		End If

		ly = TPos + (850)
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		'Signer Name/Signer's Title/Signer's Telephone Number/Signer's Email Address
		lx = LPos + (607)
		' The signer's values start at 701, one box lower than the preparer's. Nothing is drawn
		' into the first right-hand box, the one captioned "Authorized Signature".
		ls_val = Pr.RpXML.SelectSingleNode("//Signatory/Name").InnerText.Trim()
		ly = TPos + (701)
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		' The signer's title is drawn as stored, without the Trim applied to the other
		' certification fields.
		ls_val = Pr.RpXML.SelectSingleNode("//Signatory/Title").InnerText
		ly = TPos + (751)
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		' Same bracket rewrite as the preparer's telephone.
		ls_val = Pr.RpXML.SelectSingleNode("//Signatory/Telephone").InnerText.Trim()
		ls_val = ls_val.Replace("(", "")
		ls_val = ls_val.Replace(")", "-")
		ly = TPos + (800)
		g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

		ls_val = Pr.RpXML.SelectSingleNode("//Signatory/Email").InnerText.Trim()
		' Same two-line split for the signer's address, at 840 and 855 instead of a single line at
		' 850.
		If g.MeasureString(ls_val, BodyFont).Width > 215 Then
			ls_val2 = FitText(ls_val, 215, BodyFont)
			ly = TPos + (840)
			g.DrawString(ls_val2, BodyFont, BodyBrush, lx, ly)

			ls_valLine2 = ls_val.Replace(ls_val2, "")
			ly = TPos + (855)
			g.DrawString(ls_valLine2, BodyFont, BodyBrush, lx, ly)
		Else
			ly = TPos + (850)
			g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)
		End If

		fnt11 = New Font("Arial", 10.5, FontStyle.Regular)
		' On the final page its own number equals the total, so the same value fills both "Page"
		' and "of".
		If bl_coverpage Then
			ls_val = CInt(Pr.RpXML.SelectSingleNode("//WageList/LastPage").InnerText) + 1
		Else
			ls_val = "3"
		End If
		lx = LPos + 741
		ly = TPos + 1050
		g.DrawString(ls_val, fnt11, BodyBrush, lx, ly)

		lx = LPos + 782
		ly = TPos + 1050
		g.DrawString(ls_val, fnt11, BodyBrush, lx, ly)

		g = Nothing
	End Sub

	''' <summary>
	''' Alternative page 1 layout drawn in three independent layers. Form artwork is drawn when
	''' displayed or Form_Generate is set. Label data (rates, account, name and address) is drawn
	''' when displayed or Form_PrintLabelData is set. Amounts, employees and certification are drawn
	''' when displayed or Form_PrintOtherData is set. Origins shift by 24 here rather than 19.
	''' </summary>
	Friend Sub fr_page1()
		Dim li_Shader As Integer
		Dim li_idx As Integer
		' fShadeDist = 300 / 18 ≈ 16.67 is the row pitch of the payment lines. Example: row 14,
		' "12. Amount Paid", is at TMargin+139+233.3.
		Dim fShadeDist As Single = 300 / 18

		LMargin -= 24
		TMargin -= 24
		LPos -= 24
		TPos -= 24

		'SHADER
		li_Shader = 237 + (100 - Pr.Shading)
		' Example: a Shading of 100 gives 237, a light grey; 90 gives 247; 120 darkens it to 217;
		' and 82 or less reaches 255, pure white.
		If li_Shader > 255 Then
			li_Shader = 255
			If li_Shader < 0 Then
				li_Shader = 0
			End If
		End If

		Dim fnt11 As System.Drawing.Font
		Dim ls_val As String
		Dim lx, ly, x2 As Single
		Dim c_shade As System.Drawing.Color
		Dim pnStd, pn_3, PnBold As Pen
		Dim gry As System.Drawing.Brush
		Dim bm As Bitmap

		c_shade = Color.FromArgb(255, li_Shader, li_Shader, li_Shader)
		pnStd = New Pen(Color.Black)
		' pnStd draws the dotted leaders, and pn_3 (1.5) and PnBold (2.5) draw the grids and the
		' totals frame.
		pnStd.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
		pn_3 = New Pen(Color.Black)
		pn_3.Width = 1.5
		PnBold = New Pen(Color.Black)
		PnBold.Width = 2.5

		' gry fills the title bar, the department box and the administrative strip with the
		' computed grey.
		gry = New SolidBrush(c_shade)

		Dim g As Graphics = Pr.Graphics

		'if page doesn't print, just complete the variable processing.  
		If Not Permission Then
			ly = Header("", "", "None")
			lx = LPos
			NoPermission(lx, ly)
			Exit Sub
		End If

		If Pr.IsDisplayed Or Pr.Form_Generate Then


			'front form
			Using lbm_res As System.Drawing.Image = My.Resources.IA_Logo_Workforce
				' The resource is copied into a new Bitmap inside Using, so the resource image is
				' released at End Using while the copy is drawn. MakeTransparent changes only the
				' copy.
				bm = New Bitmap(lbm_res)
			End Using
			bm.MakeTransparent(Color.White)
			lx = LMargin + 33
			ly = TMargin + 42
			g.DrawImage(bm, lx, ly, 65, 70)
			bm.Dispose()

			'TITLE BOX
			fnt11 = New Font("Arial", 12, FontStyle.Bold)
			lx = LMargin + 98
			ly = TMargin + 48
			g.DrawString("Employer's Contribution & Payroll Report", fnt11, BodyBrush, lx, ly)

			' A 365 by 10 grey bar, filled first and then outlined so the border stays on top.
			lx = LMargin + 452
			ly = TMargin + 40
			g.FillRectangle(gry, lx, ly, 365, 10)
			g.DrawRectangle(bl_PnStd, lx, ly, 365, 10)


			fnt11 = New Font("Arial", 7.5, FontStyle.Bold)
			lx = LMargin + 98
			ly = TMargin + 66
			g.DrawString("Iowa Workforce Development - Attn: Tax Bureau", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 98
			ly = TMargin + 78
			g.DrawString("1000 East Grand Avenue", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 98
			ly = TMargin + 91
			g.DrawString("Des Moines, Iowa 50319-0209", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 98
			ly = TMargin + 103
			g.DrawString("Telephone (515) 281-5339", fnt11, BodyBrush, lx, ly)

			fnt11 = New Font("Arial", 10, FontStyle.Bold)
			' The year in parentheses after the form number comes from the report period.
			ls_val = Pr.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
			lx = LMargin + 441
			ly = TMargin + 51
			g.DrawString("65-5300 (" & ls_val & ")", fnt11, BodyBrush, lx, ly)

			'Page _1_ of _3_
			fnt11 = New Font("Arial", 10, FontStyle.Regular)
			lx = LMargin + 570
			ly = TMargin + 59
			g.DrawString("13. Page ________ of ________", fnt11, BodyBrush, lx, ly)

			'PLACEMENT PAYMENT COMPUTATION 
			fnt11 = New Font("Arial", 10, FontStyle.Bold)
			lx = LMargin + 36
			ly = TMargin + 118
			g.DrawString("Payment Computation", fnt11, BodyBrush, lx, ly)

			fnt11 = New Font("Arial", 10, FontStyle.Regular)
			lx = LMargin + 188
			ly = TMargin + 118
			g.DrawString("(If no wages this quarter, see instructions)", fnt11, BodyBrush, lx, ly)

'LINES ON PAYMENT COMPUTATION
			fnt11 = New Font("Arial", 10, FontStyle.Regular)
			' Each payment line has a caption, a dotted leader from the caption's end to about
			' LMargin+288 to 295, a "$" at 294, and a solid 160-unit rule from 307 for the amount.
			lx = LMargin + 39
			ly = TMargin + 139
			g.DrawString("1. Total Wages (All Pages)", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 215
			ly = TMargin + 151
			g.DrawLine(pnStd, lx, ly, LMargin + 295, ly)
			lx = LMargin + 294
			ly = TMargin + 139
			g.DrawString("$", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 307
			ly = TMargin + 151
			g.DrawLine(bl_PnStd, lx, ly, lx + 160, ly)

			lx = LMargin + 39
			ly = TMargin + 139 + fShadeDist
			g.DrawString("2. Taxable Wages (All Pages)", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 230
			ly = TMargin + 151 + fShadeDist
			g.DrawLine(pnStd, lx, ly, LMargin + 295, ly)
			lx = LMargin + 294
			ly = TMargin + 139 + fShadeDist
			g.DrawString("$", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 307
			ly = TMargin + 151 + fShadeDist
			g.DrawLine(bl_PnStd, lx, ly, lx + 160, ly)


			lx = LMargin + 39
			ly = TMargin + 139 + fShadeDist * 2
			g.DrawString("3. State Experience Due", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 59
			ly = TMargin + 139 + fShadeDist * 3
			g.DrawString("(Item 2 X                         )", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 228
			ly = TMargin + 151 + fShadeDist * 3
			g.DrawLine(pnStd, lx, ly, LMargin + 295, ly)
			lx = LMargin + 294
			ly = TMargin + 139 + fShadeDist * 3
			g.DrawString("$", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 307
			ly = TMargin + 151 + fShadeDist * 3
			g.DrawLine(bl_PnStd, lx, ly, lx + 160, ly)

			lx = LMargin + 39
			ly = TMargin + 139 + fShadeDist * 4
			g.DrawString("4. Reserve Fund Due", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 59
			ly = TMargin + 139 + fShadeDist * 5
			g.DrawString("(Item 2 X                         )", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 228
			ly = TMargin + 151 + fShadeDist * 5
			g.DrawLine(pnStd, lx, ly, LMargin + 288, ly)
			lx = LMargin + 294
			ly = TMargin + 139 + fShadeDist * 5
			g.DrawString("$", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 307
			ly = TMargin + 151 + fShadeDist * 5
			g.DrawLine(bl_PnStd, lx, ly, lx + 160, ly)

			lx = LMargin + 39
			ly = TMargin + 139 + fShadeDist * 6
			g.DrawString("5. Surcharge Due", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 59
			ly = TMargin + 139 + fShadeDist * 7
			g.DrawString("(Item 2 X                         )", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 228
			ly = TMargin + 151 + fShadeDist * 7
			g.DrawLine(pnStd, lx, ly, LMargin + 288, ly)
			lx = LMargin + 294
			ly = TMargin + 139 + fShadeDist * 7
			g.DrawString("$", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 307
			ly = TMargin + 151 + fShadeDist * 7
			g.DrawLine(bl_PnStd, lx, ly, lx + 160, ly)


			lx = LMargin + 39
			ly = TMargin + 139 + fShadeDist * 8
			g.DrawString("6. Total lines 3, 4 and 5", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 192
			ly = TMargin + 151 + fShadeDist * 8
			g.DrawLine(pnStd, lx, ly, LMargin + 288, ly)
			lx = LMargin + 294
			ly = TMargin + 139 + fShadeDist * 8
			g.DrawString("$", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 307
			ly = TMargin + 151 + fShadeDist * 8
			g.DrawLine(bl_PnStd, lx, ly, lx + 160, ly)

			lx = LMargin + 39
			ly = TMargin + 139 + fShadeDist * 9
			g.DrawString("7. Interest Due (See Instructions)", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 250
			ly = TMargin + 151 + fShadeDist * 9
			g.DrawLine(pnStd, lx, ly, LMargin + 288, ly)
			lx = LMargin + 294
			ly = TMargin + 139 + fShadeDist * 9
			g.DrawString("$", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 307
			ly = TMargin + 151 + fShadeDist * 9
			g.DrawLine(bl_PnStd, lx, ly, lx + 160, ly)

			lx = LMargin + 39
			ly = TMargin + 139 + fShadeDist * 10
			g.DrawString("8. Penalty Due (See Instructions)", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 250
			ly = TMargin + 151 + fShadeDist * 10
			g.DrawLine(pnStd, lx, ly, LMargin + 288, ly)
			lx = LMargin + 294
			ly = TMargin + 139 + fShadeDist * 10
			g.DrawString("$", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 307
			ly = TMargin + 151 + fShadeDist * 10
			g.DrawLine(bl_PnStd, lx, ly, lx + 160, ly)

			lx = LMargin + 39
			ly = TMargin + 139 + fShadeDist * 11
			g.DrawString("9. Total Due (Items 6, 7 and 8)", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 235
			ly = TMargin + 151 + fShadeDist * 11
			g.DrawLine(pnStd, lx, ly, LMargin + 288, ly)
			lx = LMargin + 294
			ly = TMargin + 139 + fShadeDist * 11
			g.DrawString("$", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 307
			ly = TMargin + 151 + fShadeDist * 11
			g.DrawLine(bl_PnStd, lx, ly, lx + 160, ly)


			lx = LMargin + 31
			ly = TMargin + 139 + fShadeDist * 12
			g.DrawString("10. Amount Due from Previous Quarter", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 271
			ly = TMargin + 151 + fShadeDist * 12
			g.DrawLine(pnStd, lx, ly, LMargin + 288, ly)
			lx = LMargin + 294
			ly = TMargin + 139 + fShadeDist * 12
			g.DrawString("$", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 307
			ly = TMargin + 151 + fShadeDist * 12
			g.DrawLine(bl_PnStd, lx, ly, lx + 160, ly)

			lx = LMargin + 31
			ly = TMargin + 139 + fShadeDist * 13
			g.DrawString("11. Credit Due from Previous Quarter", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 265
			ly = TMargin + 151 + fShadeDist * 13
			g.DrawLine(pnStd, lx, ly, LMargin + 288, ly)
			lx = LMargin + 294
			ly = TMargin + 139 + fShadeDist * 13
			g.DrawString("$", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 307
			ly = TMargin + 151 + fShadeDist * 13
			g.DrawLine(bl_PnStd, lx, ly, lx + 160, ly)

			lx = LMargin + 31
			ly = TMargin + 139 + fShadeDist * 14
			g.DrawString("12.", fnt11, BodyBrush, lx, ly)

			fnt11 = New Font("Arial", 10, FontStyle.Bold Or FontStyle.Italic)
			lx = LMargin + 55
			ly = TMargin + 139 + fShadeDist * 14
			g.DrawString("Amount Paid.", fnt11, BodyBrush, lx, ly)

			fnt11 = New Font("Arial", 10, FontStyle.Regular)
			lx = LMargin + 150
			ly = TMargin + 151 + fShadeDist * 14
			g.DrawLine(pnStd, lx, ly, LMargin + 288, ly)
			lx = LMargin + 294
			ly = TMargin + 139 + fShadeDist * 14
			g.DrawString("$", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 307
			ly = TMargin + 151 + fShadeDist * 14
			g.DrawLine(bl_PnStd, lx, ly, lx + 160, ly)

'RIGHT SIDE OF FORM
			fnt11 = New Font("Arial", 10, FontStyle.Regular)
			lx = LMargin + 474
			ly = TMargin + 137
			g.DrawString("14.", fnt11, BodyBrush, lx, ly)

			fnt11 = New Font("Arial", 5.6, FontStyle.Regular)
			' The right-side labels are 5.6 point and have no boxes drawn around them in this
			' layout.
			lx = LMargin + 499
			ly = TMargin + 143
			g.DrawString("Iowa Account Number", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 630
			ly = TMargin + 143
			g.DrawString("For Months Of", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 750
			ly = TMargin + 143
			g.DrawString("Qtr Yr", fnt11, BodyBrush, lx, ly)


			'FID # SECTION
			lx = LMargin + 482
			ly = TMargin + 182
			g.DrawString("Federal Identification Number", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 630
			ly = TMargin + 182
			g.DrawString("Taxable Wage Base", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 750
			ly = TMargin + 182
			g.DrawString("Delinquent After Date", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 477
			ly = TMargin + 214
			g.DrawString("State Experience Rate", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 630
			ly = TMargin + 214
			g.DrawString("Reserve Rate", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 750
			ly = TMargin + 214
			g.DrawString("Surcharge Rate", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 477
			ly = TMargin + 255
			g.DrawString("Total Rate:", fnt11, BodyBrush, lx, ly)

'EMPLOYER NAME AND ADDRESS
			fnt11 = New Font("Arial", 7.5, FontStyle.Regular)
			lx = LMargin + 475
			ly = TMargin + 296
			g.DrawString("Employer Name & Address", fnt11, BodyBrush, lx, ly)

			fnt11 = New Font("Arial", 9.5, FontStyle.Bold)

			lx = LMargin + 31
			ly = TMargin + 405
			g.DrawString("(Make check payable to Iowa Workforce Development)", fnt11, BodyBrush, lx, ly)

			' The notice lines sit at 405, 433 and 447; the larger 28-unit gap follows the first
			' line.
			lx = LMargin + 31
			ly = TMargin + 405 + 28
			g.DrawString("If total due is less than $1.00, no payment is required; however, you are still required to file this report with Iowa", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 31
			ly = TMargin + 405 + 42
			g.DrawString("Workforce Development. Failure to file this report will result in a penalty.", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 31
			ly = TMargin + 466
			g.DrawString("Payroll Listing", fnt11, BodyBrush, lx, ly)

			fnt11 = New Font("Arial", 9.0, FontStyle.Regular)
			lx = LMargin + 150
			ly = TMargin + 466
			g.DrawString("15. Check if payroll reporting is by:", fnt11, BodyBrush, lx, ly)

			' The reporting boxes are 10-unit squares. The diskette X is drawn later at LPos+509
			' and TMargin+464, next to the box at LMargin+510 and TMargin+466.
			lx = LMargin + 391
			ly = TMargin + 466
			g.DrawRectangle(bl_PnStd, lx, ly, 10, 10)
			lx = LMargin + 415
			ly = TMargin + 466
			g.DrawString("cartridge", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 510
			ly = TMargin + 466
			g.DrawRectangle(bl_PnStd, lx, ly, 10, 10)
			lx = LMargin + 530
			ly = TMargin + 466
			g.DrawString("diskette", fnt11, BodyBrush, lx, ly)

			' Listing grid: a header rule at 487, then ten rules 20.2 apart from 513 to 694.8.
			' Employee rows print 3 units below each rule.
			lx = LMargin + 30
			ly = TMargin + 487
			g.DrawLine(pn_3, lx, ly, lx + 780, ly)

			For li_idx = 0 To 9
				lx = LMargin + 30
				ly = TMargin + 513 + (li_idx * 20.2)
				g.DrawLine(pn_3, lx, ly, lx + 780, ly)
			Next

			' The column dividers start at the header rule or at the first data rule, and end near
			' the totals band, between 695 and 723.
			lx = LMargin + 197
			ly = TMargin + 487
			g.DrawLine(pn_3, lx, ly, lx, ly + 208)

			lx = LMargin + 511
			ly = TMargin + 487
			g.DrawLine(pn_3, lx, ly, lx, ly + 235)

			lx = LMargin + 623
			ly = TMargin + 513
			g.DrawLine(pn_3, lx, ly, lx, ly + 210)

			lx = LMargin + 662
			ly = TMargin + 487
			g.DrawLine(pn_3, lx, ly, lx, ly + 235)

			lx = LMargin + 774
			ly = TMargin + 513
			g.DrawLine(pn_3, lx, ly, lx, ly + 210)

			' A bold L-shape frames the totals cells: a short vertical at 511 and a 300-unit
			' horizontal at 723.
			lx = LMargin + 511
			ly = TMargin + 695
			g.DrawLine(PnBold, lx, ly, lx, ly + 29)

			lx = LMargin + 511
			ly = TMargin + 723
			g.DrawLine(PnBold, lx, ly, lx + 300, ly)

'LINE 16-21. L 23-25
			fnt11 = New Font("Arial", 9.7, FontStyle.Regular)
			lx = LMargin + 31
			ly = TMargin + 492
			g.DrawString("16.Social Security Number", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 204
			g.DrawString("17. Last Name  First Name", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 470
			g.DrawString("MI", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 523
			g.DrawString("18. Total Wages Paid", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 666
			g.DrawString("19. Taxable Wages Paid", fnt11, BodyBrush, lx, ly)

			fnt11 = New Font("Arial", 9.0, FontStyle.Regular)
			lx = LMargin + 368
			ly = TMargin + 710
			g.DrawString("20. Totals for This Page", fnt11, BodyBrush, lx, ly)

'LABOR MARKET INFORMATION BOX
			fnt11 = New Font("Arial", 9.5, FontStyle.Bold)
			lx = LMargin + 31
			ly = TMargin + 750
			g.DrawString("Labor Market Information", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 35
			ly = TMargin + 768
			g.DrawRectangle(pn_3, lx, ly, 610, 132)

			lx = LMargin + 35
			ly = TMargin + 801
			g.DrawLine(bl_PnStd, lx, ly, lx + 610, ly)

			lx = LMargin + 166
			ly = TMargin + 768
			g.DrawLine(pn_3, lx, ly, lx, ly + 132)

			lx = LMargin + 166
			ly = TMargin + 829
			g.DrawLine(bl_PnStd, lx, ly, lx + 478, ly)


			lx = LMargin + 166
			ly = TMargin + 874
			g.DrawLine(bl_PnStd, lx, ly, lx + 478, ly)

			fnt11 = New Font("Arial", 6.5, FontStyle.Regular)
			lx = LMargin + 37
			ly = TMargin + 769
			g.DrawString("21. Enter number of employees", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 54
			ly = TMargin + 779
			g.DrawString("paid wages", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 53
			ly = TMargin + 789
			g.DrawString("this quarter", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 111
			ly = TMargin + 780
			g.DrawRectangle(pn_3, lx, ly, 33, 18)

			fnt11 = New Font("Arial", 7, FontStyle.Regular)
			lx = LMargin + 173
			ly = TMargin + 769
			g.DrawString("22.For each month, report the number of covered workers", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 190
			ly = TMargin + 779
			g.DrawString("who worked during or received pay for the payroll", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 190
			ly = TMargin + 789
			g.DrawString("period which includes the 12th of the month", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 432
			ly = TMargin + 768
			g.DrawLine(pn_3, lx, ly, lx, ly + 33)
			lx = LMargin + 445
			ly = TMargin + 769
			g.DrawString("1st Month", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 500
			ly = TMargin + 768
			g.DrawLine(pn_3, lx, ly, lx, ly + 33)
			lx = LMargin + 518
			ly = TMargin + 769
			g.DrawString("2nd Month", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 575
			ly = TMargin + 768
			g.DrawLine(pn_3, lx, ly, lx, ly + 33)
			lx = LMargin + 592
			ly = TMargin + 769
			g.DrawString("3rd Month", fnt11, BodyBrush, lx, ly)

			fnt11 = New Font("Arial", 7, FontStyle.Regular)
			lx = LMargin + 38
			ly = TMargin + 802
			g.DrawString("23.Identify Iowa Worksites", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 37
			ly = TMargin + 822
			g.DrawString("Single Worksite", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 37
			ly = TMargin + 832
			g.DrawString("country Number", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 109
			ly = TMargin + 820
			' The 48-unit county box is split at LMargin+133 into two 24-unit cells, one for each
			' county digit.
			g.DrawRectangle(pn_3, lx, ly, 48, 28)
			lx = LMargin + 133
			ly = TMargin + 820
			g.DrawLine(pn_3, lx, ly, lx, ly + 28)

			lx = LMargin + 56
			ly = TMargin + 850
			g.DrawString("For Multiple Worksites", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 37
			ly = TMargin + 860
			g.DrawString("Complete the ''Multiple", fnt11, BodyBrush, lx, ly)
			ly = TMargin + 870
			g.DrawString("Worksite Report''. If not", fnt11, BodyBrush, lx, ly)
			ly = TMargin + 880
			g.DrawString("received, please call the", fnt11, BodyBrush, lx, ly)
			ly = TMargin + 889
			g.DrawString("telephone number at right.", fnt11, BodyBrush, lx, ly)

			fnt11 = New Font("Arial", 7, FontStyle.Regular)
			lx = LMargin + 173
			ly = TMargin + 802
			g.DrawString("24. Amount of pay which exceeds regular and recurring payments to employees;", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 190
			ly = TMargin + 814
			g.DrawString("such as bonus, executive pay, severance pay,", fnt11, BodyBrush, lx, ly)

			fnt11 = New Font("Arial", 7, FontStyle.Italic)
			lx = LMargin + 390
			ly = TMargin + 814
			g.DrawString("etc.,", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 430
			ly = TMargin + 821
			g.DrawLine(pnStd, lx, ly, LMargin + 485, ly)

			fnt11 = New Font("Arial", 7, FontStyle.Regular)
			lx = LMargin + 490
			ly = TMargin + 814
			g.DrawString("$", fnt11, BodyBrush, lx, ly)

			fnt11 = New Font("Arial", 7, FontStyle.Regular)
			lx = LMargin + 173
			ly = TMargin + 832
			g.DrawString("25. If the number of employees increased or", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 190
			ly = TMargin + 842
			g.DrawString("decreased during the quarter for any of the", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 190
			ly = TMargin + 852
			g.DrawString("following reasons, please check the", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 190
			ly = TMargin + 862
			g.DrawString("box(es) to indicate the reason(s).", fnt11, BodyBrush, lx, ly)

			' The reason boxes are 8-unit squares, numbered down each pair of rows; the data
			' layer's Xs sit 2 units left of each box.
			lx = LMargin + 378
			ly = TMargin + 837
			g.DrawString("1.", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 390
			ly = TMargin + 838
			g.DrawRectangle(bl_PnStd, lx, ly, 8, 8)
			lx = LMargin + 404
			ly = TMargin + 837
			g.DrawString("seasonal change", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 378
			ly = TMargin + 857
			g.DrawString("2.", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 390
			ly = TMargin + 858
			g.DrawRectangle(bl_PnStd, lx, ly, 8, 8)
			lx = LMargin + 404
			ly = TMargin + 857
			g.DrawString("labor dispute", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 478
			ly = TMargin + 837
			g.DrawString("3.", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 490
			ly = TMargin + 838
			g.DrawRectangle(bl_PnStd, lx, ly, 8, 8)
			lx = LMargin + 504
			ly = TMargin + 837
			g.DrawString("layoff", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 478
			ly = TMargin + 857
			g.DrawString("4.", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 490
			ly = TMargin + 858
			g.DrawRectangle(bl_PnStd, lx, ly, 8, 8)
			lx = LMargin + 504
			ly = TMargin + 857
			g.DrawString("recall", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 538
			ly = TMargin + 837
			g.DrawString("5.", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 550
			ly = TMargin + 838
			g.DrawRectangle(bl_PnStd, lx, ly, 8, 8)
			lx = LMargin + 564
			ly = TMargin + 837
			g.DrawString("worksite opening", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 543
			ly = TMargin + 857
			g.DrawString("6.", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 555
			ly = TMargin + 858
			g.DrawRectangle(bl_PnStd, lx, ly, 8, 8)
			lx = LMargin + 569
			ly = TMargin + 857
			g.DrawString("worksite closing", fnt11, BodyBrush, lx, ly)

			fnt11 = New Font("Arial", 7, FontStyle.Regular)
			lx = LMargin + 190
			ly = TMargin + 876
			g.DrawString("If you have questions regarding Labor Market Information, please contact Policy and", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 190
			ly = TMargin + 888
			g.DrawString("Information Services at 1-800-532-1249 or by fax 1-515-281-8195.", fnt11, BodyBrush, lx, ly)

'BOX 2 LINE

			lx = LMargin + 660
			' The department box is 152 by 151, filled grey before its border is drawn.
			ly = TMargin + 759
			g.FillRectangle(gry, lx, ly, 152, 151)
			g.DrawRectangle(bl_PnStd, lx, ly, 152, 151)

			fnt11 = New Font("Arial", 6.8, FontStyle.Bold)
			lx = LMargin + 680
			ly = TMargin + 763
			g.DrawString("DEPARTMENT USE ONLY", fnt11, BodyBrush, lx, ly)

			fnt11 = New Font("Arial", 6.3, FontStyle.Bold)
			lx = LMargin + 682
			ly = TMargin + 773
			g.DrawString("Do not write in shaded area.", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 35
			' A shaded administrative strip, 777 by 30, divided into labelled cells by vertical
			' rules.
			ly = TMargin + 910
			g.FillRectangle(gry, lx, ly, 777, 30)
			g.DrawRectangle(bl_PnStd, lx, ly, 777, 30)

			fnt11 = New Font("Arial", 7, FontStyle.Regular)
			lx = LMargin + 36
			ly = TMargin + 910
			g.DrawString("F", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 74
			ly = TMargin + 910
			g.DrawLine(bl_PnStd, lx, ly, lx, ly + 30)
			lx = LMargin + 76
			ly = TMargin + 910
			g.DrawString("E", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 111
			ly = TMargin + 910
			g.DrawLine(bl_PnStd, lx, ly, lx, ly + 30)
			lx = LMargin + 113
			ly = TMargin + 910
			g.DrawString("C", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 150
			ly = TMargin + 910
			g.DrawLine(bl_PnStd, lx, ly, lx, ly + 30)
			lx = LMargin + 152
			ly = TMargin + 910
			g.DrawString("R", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 190
			ly = TMargin + 910
			g.DrawLine(bl_PnStd, lx, ly, lx, ly + 30)
			lx = LMargin + 192
			ly = TMargin + 910
			g.DrawString("FD", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 335
			ly = TMargin + 910
			g.DrawLine(bl_PnStd, lx, ly, lx, ly + 30)
			lx = LMargin + 337
			ly = TMargin + 910
			g.DrawString("RTE", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 392
			ly = TMargin + 910
			g.DrawLine(bl_PnStd, lx, ly, lx, ly + 30)
			lx = LMargin + 397
			ly = TMargin + 910
			g.DrawString("UNP", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 549
			ly = TMargin + 910
			g.DrawLine(bl_PnStd, lx, ly, lx, ly + 30)
			lx = LMargin + 557
			ly = TMargin + 910
			g.DrawString("EC", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 600
			ly = TMargin + 910
			g.DrawLine(bl_PnStd, lx, ly, lx, ly + 30)
			lx = LMargin + 604
			ly = TMargin + 910
			g.DrawString("CHG", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 660
			ly = TMargin + 910
			g.DrawLine(bl_PnStd, lx, ly, lx, ly + 30)
			lx = LMargin + 663
			ly = TMargin + 910
			g.DrawString("LD", fnt11, BodyBrush, lx, ly)

			fnt11 = New Font("Arial", 6.5, FontStyle.Regular)
			lx = LMargin + 36
			ly = TMargin + 950
			g.DrawString("26.If there are any", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 112
			ly = TMargin + 950
			fnt11 = New Font("Arial", 6.8, FontStyle.Bold Or FontStyle.Italic)
			g.DrawString("CHANGES", fnt11, BodyBrush, lx, ly)
			fnt11 = New Font("Arial", 6.5, FontStyle.Regular)
			lx = LMargin + 164
			ly = TMargin + 950
			g.DrawString("in your", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 194
			ly = TMargin + 950
			fnt11 = New Font("Arial", 6.8, FontStyle.Bold Or FontStyle.Italic)
			g.DrawString("FEDERAL ID NUMBER, ACCOUNT NAME, ADDRESS, OR OWNERSHIP,", fnt11, BodyBrush, lx, ly)
			fnt11 = New Font("Arial", 6.5, FontStyle.Regular)
			lx = LMargin + 515
			ly = TMargin + 950
			g.DrawString("please complete and return the", fnt11, BodyBrush, lx, ly)
			fnt11 = New Font("Arial", 6.8, FontStyle.Bold)
			lx = LMargin + 642
			ly = TMargin + 949
			g.DrawString("''EMPLOYER'S NOTICE OF CHANGE''.", fnt11, BodyBrush, lx, ly)


'CERTIFICATION LINES

			lx = LMargin + 36
			' The certification frame is 775 by 100, with three rules 25 apart and a divider at
			' 416 that splits the lower three rows into left and right halves.
			ly = TMargin + 963
			g.DrawRectangle(bl_PnStd, lx, ly, 775, 100)

			lx = LMargin + 36
			ly = TMargin + 988
			g.DrawLine(bl_PnStd, lx, ly, lx + 775, ly)

			lx = LMargin + 36
			ly = TMargin + 1013
			g.DrawLine(bl_PnStd, lx, ly, lx + 775, ly)

			lx = LMargin + 36
			ly = TMargin + 1038
			g.DrawLine(bl_PnStd, lx, ly, lx + 775, ly)

			lx = LMargin + 416
			ly = TMargin + 988
			g.DrawLine(bl_PnStd, lx, ly, lx, ly + 75)

			fnt11 = New Font("Arial", 8, FontStyle.Bold)
			lx = LMargin + 38
			ly = TMargin + 964
			g.DrawString("I CERTIFY that this report is true and correct and that no part of the contribution was deducted from any employee's wages.", fnt11, BodyBrush, lx, ly)

			fnt11 = New Font("Arial", 8, FontStyle.Regular)
			lx = LMargin + 38
			ly = TMargin + 989
			g.DrawString("Print Preparer's Name", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 38
			ly = TMargin + 1014
			g.DrawString("Authorized Signature", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 38
			ly = TMargin + 1039
			g.DrawString("Business Telephone", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 420
			ly = TMargin + 989
			g.DrawString("Preparer's Telephone Number", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 420
			ly = TMargin + 1014
			g.DrawString("Title", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 420
			ly = TMargin + 1039
			g.DrawString("Date", fnt11, BodyBrush, lx, ly)

		End If


		' Second layer: the rates, account, period, FEIN, wage base and due date, the rates as
		' percentages, and the upper-cased name and address.
		If Pr.IsDisplayed Or Pr.Form_PrintLabelData Then
			'UI DATA
			ls_val = Pr.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText
			' Rates go on rows 3, 5 and 7, the "(Item 2 X ...)" captions, one unit above the
			' caption baseline.
			lx = LPos + 128
			ly = TPos + 138 + (fShadeDist * 3)
			g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

			ls_val = Pr.RpXML.SelectSingleNode("//UIData/UI_ReserveRate").InnerText
			lx = LPos + 128
			ly = TPos + 138 + (fShadeDist * 5)
			g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

			ls_val = Pr.RpXML.SelectSingleNode("//UIData/UI_SurchargeRate").InnerText
			lx = LPos + 128
			ly = TPos + 138 + (fShadeDist * 7)
			g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

			'account number
			ls_val = Pr.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
			' The account prints as stored, without Print_page1's space and hyphen stripping.
			lx = LPos + 480
			ly = TPos + 157
			g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

			'months of the quarter
			ls_val = Pr.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
			Select Case ls_val
				' Month names here are title case with slashes, unlike the upper-case hyphenated
				' names on Print_page1; any other quarter value again means the fourth quarter.
				Case "1" : ls_val = "Jan/Feb/Mar"
				Case "2" : ls_val = "Apr/May/Jun"
				Case "3" : ls_val = "Jul/Aug/Sep"
				Case Else : ls_val = "Oct/Nov/Dec"
			End Select
			lx = LPos + 620
			ly = TPos + 157
			g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

			'quarter and year
			ls_val = Pr.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
			ls_val += "/" & Pr.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
			lx = LPos + 740
			ly = TPos + 157
			g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

			'fid #
			ls_val = Pr.RpXML.SelectSingleNode("//Company/FEIN").InnerText
			lx = LPos + 480
			ly = TPos + 194
			g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

			'Taxable wage base
			ls_val = Pr.RpXML.SelectSingleNode("//UIData/UI_Wagebase").InnerText
			' The wage base prints as stored, with no currency formatting.
			lx = LPos + 620
			ly = TPos + 194
			g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

			'Due date
			ls_val = Format(CDate(Pr.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText), "MM/dd/yyyy")
			' The due date just formatted with "MM/dd/yyyy" is numeric. In a .NET format string
			' the "/" is the current culture's date separator, so it can print as another
			' character.
			lx = LPos + 740
			ly = TPos + 194
			g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

			'UI percent
			ls_val = Pr.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText
			' Rates are stored as percentages and printed here with a "%" sign, without the
			' division used on Print_page1.
			lx = LPos + 480
			ly = TPos + 227
			g.DrawString(ls_val & "%", BodyFont, BodyBrush, lx, ly)

			'reserve percent
			ls_val = Pr.RpXML.SelectSingleNode("//UIData/UI_ReserveRate").InnerText
			lx = LPos + 620
			ly = TPos + 227
			g.DrawString(ls_val & "%", BodyFont, BodyBrush, lx, ly)

			'Surcharge rate
			ls_val = Pr.RpXML.SelectSingleNode("//UIData/UI_SurchargeRate").InnerText
			lx = LPos + 740
			ly = TPos + 227
			g.DrawString(ls_val & "%", BodyFont, BodyBrush, lx, ly)

			'total rate
			ls_val = Pr.RpXML.SelectSingleNode("//UIData/UI_TotalRate").InnerText
			lx = LPos + 480
			ly = TPos + 265
			g.DrawString(ls_val & "%", BodyFont, BodyBrush, lx, ly)

			'company name
			lx = LPos + 490
			ly = TPos + 317
			' The name is upper-cased and limited to 330 units by FitText.
			ls_val = Pr.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
			ls_val = FitText(ls_val, 330, BodyFont)
			g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

			'company address
			Dim lPrAddress As cPrAddress
			lPrAddress = New cPrAddress(Pr.RpXML.SelectSingleNode("//Company"))
			For li_idx = 0 To lPrAddress.Lines.GetUpperBound(0)
				' Each address line is upper-cased before FitText limits it to 330 units.
				ls_val = FitText(lPrAddress.Lines(li_idx).ToUpper, 330, BodyFont)
				lx = LPos + 490
				' Address lines step down by cf_ChunkHeight below the name.
				ly = TPos + 317 + cf_ChunkHeight * (li_idx + 1)
				g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)
			Next

		End If

		' Third layer: the page number, payment amounts, diskette mark, Page 1 employees, labour
		' market figures, change reasons and certification.
		If Pr.IsDisplayed Or Pr.Form_PrintOtherData Then
			lx = LPos + 650
			ly = TPos + 57
			' The page number is the literal "1".
			g.DrawString("1", BodyFont, BodyBrush, lx, ly)

			' The total is the LastPage text as stored.
			ls_val = Pr.RpXML.SelectSingleNode("//WageList/LastPage").InnerText
			lx = LPos + 732
			ly = TPos + 57
			g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

			ls_val = Pr.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
			x2 = LPos + 440 - g.MeasureString(ls_val, BodyFont).Width
			' Amounts are right-aligned to LPos+440 on the same 16.67 pitch as the captions,
			' three units higher.
			ly = TPos + 136
			g.DrawString(ls_val, BodyFont, BodyBrush, x2, ly)

			ls_val = Pr.RpXML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText
			x2 = LPos + 440 - g.MeasureString(ls_val, BodyFont).Width
			ly = TPos + 136 + fShadeDist
			g.DrawString(ls_val, BodyFont, BodyBrush, x2, ly)

			ls_val = Pr.RpXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText
			x2 = LPos + 440 - g.MeasureString(ls_val, BodyFont).Width
			ly = TPos + 136 + fShadeDist * 3
			g.DrawString(ls_val, BodyFont, BodyBrush, x2, ly)

			ls_val = Pr.RpXML.SelectSingleNode("//UIData/UI_ReserveAmount").InnerText
			x2 = LPos + 440 - g.MeasureString(ls_val, BodyFont).Width
			ly = TPos + 136 + fShadeDist * 5
			g.DrawString(ls_val, BodyFont, BodyBrush, x2, ly)

			ls_val = Pr.RpXML.SelectSingleNode("//UIData/UI_SurchargeAmount").InnerText
			x2 = LPos + 440 - g.MeasureString(ls_val, BodyFont).Width
			ly = TPos + 136 + fShadeDist * 7
			g.DrawString(ls_val, BodyFont, BodyBrush, x2, ly)

			' This layout reads UI_Total and UI_TotalDue, while Print_page1 reads UI_Total1 and
			' UI_Total2. The XML must carry the set the layout in use needs.
			ls_val = Pr.RpXML.SelectSingleNode("//UIData/UI_Total").InnerText
			x2 = LPos + 440 - g.MeasureString(ls_val, BodyFont).Width
			ly = TPos + 136 + fShadeDist * 8
			g.DrawString(ls_val, BodyFont, BodyBrush, x2, ly)

			ls_val = Pr.RpXML.SelectSingleNode("//UIData/UI_Interest").InnerText
			x2 = LPos + 440 - g.MeasureString(ls_val, BodyFont).Width
			ly = TPos + 136 + fShadeDist * 9
			g.DrawString(ls_val, BodyFont, BodyBrush, x2, ly)

			ls_val = Pr.RpXML.SelectSingleNode("//UIData/UI_Penalty").InnerText
			x2 = LPos + 440 - g.MeasureString(ls_val, BodyFont).Width
			ly = TPos + 136 + fShadeDist * 10
			g.DrawString(ls_val, BodyFont, BodyBrush, x2, ly)

			ls_val = Pr.RpXML.SelectSingleNode("//UIData/UI_TotalDue").InnerText
			x2 = LPos + 440 - g.MeasureString(ls_val, BodyFont).Width
			ly = TPos + 136 + fShadeDist * 11
			g.DrawString(ls_val, BodyFont, BodyBrush, x2, ly)

			ls_val = Pr.RpXML.SelectSingleNode("//UIData/UI_AmountDue").InnerText
			x2 = LPos + 440 - g.MeasureString(ls_val, BodyFont).Width
			ly = TPos + 136 + fShadeDist * 12
			g.DrawString(ls_val, BodyFont, BodyBrush, x2, ly)

			ls_val = Pr.RpXML.SelectSingleNode("//UIData/UI_CreditDue").InnerText
			x2 = LPos + 440 - g.MeasureString(ls_val, BodyFont).Width
			ly = TPos + 136 + fShadeDist * 13
			g.DrawString(ls_val, BodyFont, BodyBrush, x2, ly)

			ls_val = Pr.RpXML.SelectSingleNode("//UIData/UI_AmountPaid").InnerText
			x2 = LPos + 440 - g.MeasureString(ls_val, BodyFont).Width
			ly = TPos + 136 + fShadeDist * 14
			g.DrawString(ls_val, BodyFont, BodyBrush, x2, ly)

			'filing by diskette: X on left side of form
			If Pr.RpXML.SelectSingleNode("//AdditionalData/FilingByDiskette").InnerText Then
				' VB converts the node text to Boolean, so it must read "True", "False" or a
				' number. Any other text throws InvalidCastException.
				lx = LPos + 509
				' The Y uses TMargin, not TPos, so vertically this X stays with the form layer
				' while its X follows the data layer.
				ly = TMargin + 464
				g.DrawString("X", BodyFont, BodyBrush, lx, ly)
			End If

			Dim ln_root As System.Xml.XmlNodeList
			Dim ln_enode As System.Xml.XmlNode
			Dim ls_part As String
			Dim ls_val3 As String
			Dim li_cnt As Integer = 0
			'lets print individual employee data, 17 rows on a page
			ln_root = Pr.RpXML.SelectNodes("//Page[@Number=1]/Employee")
			' Only direct Employee children of the Page numbered 1 are listed; the standard
			' listing in Print_page2 reads Page 2.
			For Each ln_enode In ln_root
				' Example: li_cnt 3 prints at TPos+576.6 (516 + 3 × 20.2).
				ly = TPos + 516 + (li_cnt * 20.2)

				'social security number
				ls_val = ln_enode.SelectSingleNode("SSAN").InnerText
				lx = LPos + 40
				g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

				'last first middle name, concatenated
				ls_val = ln_enode.SelectSingleNode("LastName").InnerText
				' Last and first names share one column, separated by a space.
				ls_val += " " & ln_enode.SelectSingleNode("FirstName").InnerText
				lx = LPos + 205
				g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)
				' The middle initial is upper-cased, and nothing is drawn when MiddleName is
				' empty.
				ls_val = ln_enode.SelectSingleNode("MiddleName").InnerText.ToUpper
				If ls_val.Length > 0 Then
					ls_val = ls_val.Substring(0, 1)
					lx = LPos + 470
					g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)
				End If


				'total wages
				ls_val = ln_enode.SelectSingleNode("UIWages").InnerText
				' Splits a stored amount into dollars and cents by removing the third-from-last
				' character, which must be the decimal separator. Example: "1,234.56" becomes
				' "1,23456", giving "1,234" and "56". Dollars end at 615 and cents at 650. The
				' value needs exactly two decimals and at least three characters, or Remove
				' throws.
				ls_val = ls_val.Remove(ls_val.Length - 3, 1)
				ls_part = ls_val.Substring(0, ls_val.Length - 2)
				ls_val3 = ls_val.Substring(ls_val.Length - 2, 2)

				' Dollars are right-aligned to LPos+615 and cents to +650, so the two parts line
				' up in their split columns.
				x2 = LPos + 615 - g.MeasureString(ls_part, BodyFont).Width
				g.DrawString(ls_part, BodyFont, BodyBrush, x2, ly)
				x2 = LPos + 650 - g.MeasureString(ls_val3, BodyFont).Width
				g.DrawString(ls_val3, BodyFont, BodyBrush, x2, ly)

				'taxable wages
				ls_val = ln_enode.SelectSingleNode("UITaxableWages").InnerText
				' Taxable wages use the same split, aligned to 765 and 800.
				ls_val = ls_val.Remove(ls_val.Length - 3, 1)
				ls_part = ls_val.Substring(0, ls_val.Length - 2)
				ls_val3 = ls_val.Substring(ls_val.Length - 2, 2)

				x2 = LPos + 765 - g.MeasureString(ls_part, BodyFont).Width
				g.DrawString(ls_part, BodyFont, BodyBrush, x2, ly)
				x2 = LPos + 800 - g.MeasureString(ls_val3, BodyFont).Width
				g.DrawString(ls_val3, BodyFont, BodyBrush, x2, ly)

'advance counter
				li_cnt += 1
			Next

			' The Page 1 totals use the same split on the totals row at TPos+704.
			ly = TPos + 704
			ls_val = Pr.RpXML.SelectSingleNode("//Page[@Number=1]/UIWages").InnerText
			ls_val = ls_val.Remove(ls_val.Length - 3, 1)
			ls_part = ls_val.Substring(0, ls_val.Length - 2)
			ls_val3 = ls_val.Substring(ls_val.Length - 2, 2)

			x2 = LPos + 615 - g.MeasureString(ls_part, BodyFont).Width
			g.DrawString(ls_part, BodyFont, BodyBrush, x2, ly)
			x2 = LPos + 650 - g.MeasureString(ls_val3, BodyFont).Width
			g.DrawString(ls_val3, BodyFont, BodyBrush, x2, ly)

			ls_val = Pr.RpXML.SelectSingleNode("//Page[@Number=1]/UITaxableWages").InnerText
			ls_val = ls_val.Remove(ls_val.Length - 3, 1)
			ls_part = ls_val.Substring(0, ls_val.Length - 2)
			ls_val3 = ls_val.Substring(ls_val.Length - 2, 2)
			x2 = LPos + 765 - g.MeasureString(ls_part, BodyFont).Width
			g.DrawString(ls_part, BodyFont, BodyBrush, x2, ly)
			x2 = LPos + 800 - g.MeasureString(ls_val3, BodyFont).Width
			g.DrawString(ls_val3, BodyFont, BodyBrush, x2, ly)

			'Employees
			ls_val = Pr.RpXML.SelectSingleNode("//WageList/Employees").InnerText
			' The employee count is right-aligned to LPos+140, inside the 33-unit box that ends at
			' LMargin+144.
			x2 = LPos + 140 - g.MeasureString(ls_val, BodyFont).Width
			ly = TPos + 781
			g.DrawString(ls_val, BodyFont, BodyBrush, x2, ly)

			'Month 1
			ls_val = Pr.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText
			' The month counts are right-aligned to 480, 555 and 625, left of the dividers at 500
			' and 575 and of the box edge at 645.
			x2 = LPos + 480 - g.MeasureString(ls_val, BodyFont).Width
			ly = TPos + 783
			g.DrawString(ls_val, BodyFont, BodyBrush, x2, ly)

			'Month 2
			ls_val = Pr.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText
			x2 = LPos + 555 - g.MeasureString(ls_val, BodyFont).Width
			ly = TPos + 783
			g.DrawString(ls_val, BodyFont, BodyBrush, x2, ly)
			'Month 3
			ls_val = Pr.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText
			x2 = LPos + 625 - g.MeasureString(ls_val, BodyFont).Width
			ly = TPos + 783
			g.DrawString(ls_val, BodyFont, BodyBrush, x2, ly)

			'Worksite
			ls_val = Pr.RpXML.SelectSingleNode("//AdditionalData/Worksite").InnerText
			' Only a two-character county number prints, one character per cell of the split box
			' at LMargin+109. Any other length leaves the box empty.
			If ls_val.Length = 2 Then
				lx = LPos + 116
				ly = TPos + 827
				g.DrawString(ls_val.Substring(0, 1), BodyFont, BodyBrush, lx, ly)
				lx = LPos + 140
				ly = TPos + 827
				g.DrawString(ls_val.Substring(1, 1), BodyFont, BodyBrush, lx, ly)
			End If

			'exceeds regular
			ls_val = Pr.RpXML.SelectSingleNode("//AdditionalData/ExceedsRegular").InnerText
			lx = LPos + 625 - g.MeasureString(ls_val, BodyFont).Width
			ly = TPos + 811
			g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)


			ls_val = Pr.RpXML.SelectSingleNode("//AdditionalData/EmployeeChangeReasons").InnerText

			' Same six-position flag string as on the final page, placed over this layout's
			' smaller 8-unit boxes.
			If ls_val.Substring(0, 1) = "1" Then
				' Each X sits 2 units left of its 8-unit box: 388 for the box at 390, 488 for 490,
				' and so on.
				lx = LPos + 388
				ly = TPos + 836
				g.DrawString("X", BodyFont, BodyBrush, lx, ly)
			End If
			If ls_val.Substring(1, 1) = "1" Then
				lx = LPos + 388
				ly = TPos + 856
				g.DrawString("X", BodyFont, BodyBrush, lx, ly)
			End If
			If ls_val.Substring(2, 1) = "1" Then
				lx = LPos + 488
				ly = TPos + 836
				g.DrawString("X", BodyFont, BodyBrush, lx, ly)
			End If
			If ls_val.Substring(3, 1) = "1" Then
				lx = LPos + 488
				ly = TPos + 856
				g.DrawString("X", BodyFont, BodyBrush, lx, ly)
			End If
			If ls_val.Substring(4, 1) = "1" Then
				lx = LPos + 548
				ly = TPos + 836
				g.DrawString("X", BodyFont, BodyBrush, lx, ly)
			End If
			If ls_val.Substring(5, 1) = "1" Then
				lx = LPos + 553
				ly = TPos + 856
				g.DrawString("X", BodyFont, BodyBrush, lx, ly)
			End If

'SECTION CERTIFY
			ls_val = Pr.RpXML.SelectSingleNode("//Preparer/Name").InnerText.Trim()
			' The preparer name is right-aligned to LPos+390, the end of the left half of its row.
			x2 = LPos + 390 - g.MeasureString(ls_val, BodyFont).Width
			ly = TPos + 995
			g.DrawString(ls_val, BodyFont, BodyBrush, x2, ly)

			' The preparer telephone is drawn as stored, untrimmed, in the right half at 590.
			ls_val = Pr.RpXML.SelectSingleNode("//Preparer/Telephone").InnerText
			lx = LPos + 590
			ly = TPos + 995
			g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

			' The signer's title goes in the Title cell at 470, left-aligned.
			ls_val = Pr.RpXML.SelectSingleNode("//Signatory/Title").InnerText
			lx = LPos + 470
			ly = TPos + 1020
			g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

			ls_val = Pr.RpXML.SelectSingleNode("//Signatory/Telephone").InnerText.Trim()
			' The signer's telephone is right-aligned to 390 in the Business Telephone row.
			x2 = LPos + 390 - g.MeasureString(ls_val, BodyFont).Width
			ly = TPos + 1045
			g.DrawString(ls_val, BodyFont, BodyBrush, x2, ly)

		End If

		g = Nothing
	End Sub

	''' <summary>
	''' Alternative continuation-sheet layout with the same three layers as fr_page1. The X origins
	''' shift by 24 and the Y origins by 26. ln_Node is the Page element for this page and must not
	''' be Nothing.
	''' </summary>
	Friend Sub fr_page2plus(ByVal ln_Node As System.Xml.XmlNode)
		Dim lx, ly, x2 As Single
		Dim Idx As Integer
		' pn_3 and PnBold draw the heavier grid lines and the totals frame, while bl_PnStd draws
		' the finer column lines.
		Dim pn_3 As Pen = New Pen(Color.Black) : pn_3.Width = 1.5
		Dim PnBold As Pen = New Pen(Color.Black) : PnBold.Width = 2.5
		Dim bm As Bitmap
		Dim fnt11 As System.Drawing.Font
		Dim ls_val, ls_val2 As String
		Dim lPrAddress As cPrAddress		 'Company address
		Dim ln_enode As System.Xml.XmlNode

		' All four origins move before the Permission test.
		LMargin -= 24 : TMargin -= 26 : LPos -= 24 : TPos -= 26

		Dim g As Graphics = Pr.Graphics

		'if page doesn't print, just complete the variable processing.  
		If Not Permission Then
			ly = Header("", "", "None")
			lx = LPos
			NoPermission(lx, ly)
			Exit Sub
		End If

		If Pr.IsDisplayed Or Pr.Form_Generate Then
			'front form
			Using lbm_res As System.Drawing.Image = My.Resources.IA_Logo_Workforce
				' Same copy-and-transparent step as fr_page1, drawn at 51 by 72.
				bm = New Bitmap(lbm_res)
			End Using
			bm.MakeTransparent(Color.White)
			lx = LMargin + 34
			ly = TMargin + 42
			g.DrawImage(bm, lx, ly, 51, 72)
			bm.Dispose()

			'TOP CENTER AND LEFT LABEL
			fnt11 = New Font("Arial", 10, FontStyle.Bold)
			lx = LMargin + 92
			ly = TMargin + 45
			g.DrawString("Employer's Payroll Continuation Sheet", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 389
			ly = TMargin + 45
			' The form number carries a fixed label in parentheses, whereas fr_page1 shows the
			' report year there.
			g.DrawString("60-0103 (2004)", fnt11, BodyBrush, lx, ly)

			fnt11 = New Font("Arial", 7.5, FontStyle.Regular)
			lx = LMargin + 92
			ly = TMargin + 60
			g.DrawString("Iowa Workforce Development", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 92
			ly = TMargin + 74
			g.DrawString("Attn: Tax", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 92
			ly = TMargin + 88
			g.DrawString("1000 East Grand Avenue - Des Moines, Iowa 50319-0209", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 92
			ly = TMargin + 102
			g.DrawString("Telephone (515) 281-5339", fnt11, BodyBrush, lx, ly)

			fnt11 = New Font("Arial", 10.5, FontStyle.Regular)
			lx = LMargin + 40
			ly = TMargin + 119
			g.DrawString("Employer Name & Address", fnt11, BodyBrush, lx, ly)

			' The name box is 503 by 166, with four rules 33 apart from TMargin+170. The name
			' prints at TPos+148, above the first rule, and address lines at 183 + i × 33, each 13
			' units below a rule.
			lx = LMargin + 39
			ly = TMargin + 136
			g.DrawRectangle(bl_PnStd, lx, ly, 503, 166)
			For Idx = 0 To 3
				lx = LMargin + 39
				ly = TMargin + 170 + (Idx * 33)
				g.DrawLine(bl_PnStd, lx, ly, lx + 503, ly)
			Next Idx

			fnt11 = New Font("Arial", 10.5, FontStyle.Regular)
			lx = LMargin + 616
			ly = TMargin + 75
			' The page numbers are drawn over these blanks at TPos+76 in the third layer.
			g.DrawString("Page _________ of ________", fnt11, BodyBrush, lx, ly)


			fnt11 = New Font("Arial", 8.5, FontStyle.Regular)
			lx = LMargin + 609
			ly = TMargin + 119
			g.DrawString("Iowa Account Number", fnt11, BodyBrush, lx, ly)

			' Two 201 by 43 boxes: one at TMargin+133 for the account, and one at +199 for the
			' quarter and year.
			lx = LMargin + 612
			ly = TMargin + 133
			g.DrawRectangle(bl_PnStd, lx, ly, 201, 43)

			lx = LMargin + 609
			ly = TMargin + 185
			g.DrawString("Quarter & Year", fnt11, BodyBrush, lx, ly)

			lx = LMargin + 612
			ly = TMargin + 199
			g.DrawRectangle(bl_PnStd, lx, ly, 201, 43)


'DRAW PRE-PRINTED EMPLOYEE LINES
'LINES
			lx = LMargin + 40
			' Listing grid: a header rule at 308, then 27 rules 25 apart from 336 to 986, giving
			' 26 bands. Employee rows print 5 units below each rule.
			ly = TMargin + 308
			g.DrawLine(pn_3, lx, ly, lx + 773, ly)

			For Idx = 0 To 26
				lx = LMargin + 40
				ly = TMargin + 336 + (Idx * 25)
				g.DrawLine(pn_3, lx, ly, lx + 773, ly)
			Next Idx

			' The dividers at 201, 519 and 660 use the heavier pen; the cents dividers at 624 and
			' 774 use bl_PnStd.
			lx = LMargin + 201
			ly = TMargin + 308
			g.DrawLine(pn_3, lx, ly, lx, ly + 677)

			lx = LMargin + 519
			ly = TMargin + 308
			g.DrawLine(pn_3, lx, ly, lx, ly + 677)

			lx = LMargin + 624
			ly = TMargin + 336
			g.DrawLine(bl_PnStd, lx, ly, lx, ly + 674)

			lx = LMargin + 660
			ly = TMargin + 308
			g.DrawLine(pn_3, lx, ly, lx, ly + 701)

			lx = LMargin + 774
			ly = TMargin + 336
			g.DrawLine(bl_PnStd, lx, ly, lx, ly + 674)

			' Bold totals frame, 293 by 25, under the wage columns.
			lx = LMargin + 519
			ly = TMargin + 986
			g.DrawRectangle(PnBold, lx, ly, 293, 25)

			fnt11 = New Font("Arial", 9.7, FontStyle.Regular)
			lx = LMargin + 50
			ly = TMargin + 318
			g.DrawString("Social Security Number", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 211
			g.DrawString("Last Name     First Name", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 479
			g.DrawString("MI", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 531
			g.DrawString("Total Wages Paid", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 674
			g.DrawString("Taxable Wages Paid", fnt11, BodyBrush, lx, ly)

			fnt11 = New Font("Arial", 6, FontStyle.Regular)
			lx = LMargin + 40
			ly = TMargin + 988
			g.DrawString("This form is available at no cost to the public from Iowa Workforce Development.", fnt11, BodyBrush, lx, ly)

			fnt11 = New Font("Arial", 11, FontStyle.Bold)
			lx = LMargin + 358
			ly = TMargin + 995
			g.DrawString("Totals for This Page", fnt11, BodyBrush, lx, ly)

			fnt11 = New Font("Arial", 10, FontStyle.Bold)
			lx = LMargin + 40
			ly = TMargin + 1023
			g.DrawString("USE THIS FORM AS A MASTER TO MAKE ADDITIONAL COPIES OF BLANK CONTINUATION SHEETS. SEND", fnt11, BodyBrush, lx, ly)
			lx = LMargin + 40
			ly = TMargin + 1038
			g.DrawString("PREPARED ORIGINAL TO IOWA WORKFORCE DEVELOPMENT. KEEP A PHOTOCOPY FOR YOUR FILES.", fnt11, BodyBrush, lx, ly)

		End If

		If Pr.IsDisplayed Or Pr.Form_PrintLabelData Then
			'COMPANY NAME
			lx = LPos + 55
			ly = TPos + 148
			ls_val = Pr.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
			' The upper-cased name is fitted to 490 units, inside the 503-unit name box.
			ls_val = FitText(ls_val, 490, BodyFont)
			g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

			'company address
			lPrAddress = New cPrAddress(Pr.RpXML.SelectSingleNode("//Company"))
			For Idx = 0 To lPrAddress.Lines.GetUpperBound(0)
				ls_val = FitText(lPrAddress.Lines(Idx).ToUpper, 490, BodyFont)
				lx = LPos + 55
				ly = TPos + 183 + (Idx * 33)
				g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)
			Next

			'DATA
			'account number
			ls_val = Pr.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
			' The account prints as stored, as in fr_page1.
			lx = LPos + 650
			ly = TPos + 155
			g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

			'quarter and year
			ls_val = Pr.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
			' Quarter and year are separated by " / ".
			ls_val += " / " & Pr.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
			lx = LPos + 650
			ly = TPos + 220
			g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)
		End If

		If Pr.IsDisplayed Or Pr.Form_PrintOtherData Then
			' The page number and the total share the row at TPos+76.
			ly = TPos + 76
			' The page number comes from Pr.Page, and the total is the LastPage text as stored.
			ls_val2 = CStr(Pr.Page)
			lx = LPos + 685
			g.DrawString(ls_val2, BodyFont, BodyBrush, lx, ly)

			ls_val2 = Pr.RpXML.SelectSingleNode("//WageList/LastPage").InnerText
			lx = LPos + 780
			g.DrawString(ls_val2, BodyFont, BodyBrush, lx, ly)

			Dim lidx As Integer = 0
			' SelectNodes("Employee") on ln_Node returns only the direct Employee children of this
			' page's node.
			For Each ln_enode In ln_Node.SelectNodes("Employee")
				' Example: lidx 2 prints at TPos+391 (341 + 2 × 25).
				ly = TPos + 341 + (lidx * 25)
				ls_val = ln_enode.SelectSingleNode("SSAN").InnerText
				lx = LPos + 55
				g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

				ls_val = ln_enode.SelectSingleNode("LastName").InnerText
				ls_val += " " & ln_enode.SelectSingleNode("FirstName").InnerText
				lx = LPos + 215
				g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)

				ls_val = ln_enode.SelectSingleNode("MiddleName").InnerText.ToUpper
				If ls_val.Length > 0 Then
					ls_val = ls_val.Substring(0, 1)
					lx = LPos + 485
					g.DrawString(ls_val, BodyFont, BodyBrush, lx, ly)
				End If

				'UI WAGES
				ls_val = ln_enode.SelectSingleNode("UIWages").InnerText
				' Same dollars-and-cents split as fr_page1: the decimal separator is removed and
				' the last two digits become the cents.
				ls_val = ls_val.Remove(ls_val.Length - 3, 1)
				ls_val2 = ls_val.Substring(0, ls_val.Length - 2)
				' ls_val is reused here, so ls_val2 must take the dollar part before this line
				' overwrites ls_val with the cents.
				ls_val = ls_val.Substring(ls_val.Length - 2, 2)

				x2 = LPos + 615 - g.MeasureString(ls_val2, BodyFont).Width
				g.DrawString(ls_val2, BodyFont, BodyBrush, x2, ly)
				x2 = LPos + 650 - g.MeasureString(ls_val, BodyFont).Width
				g.DrawString(ls_val, BodyFont, BodyBrush, x2, ly)

				'TAXABLE WAGES
				ls_val = ln_enode.SelectSingleNode("UITaxableWages").InnerText
				' Taxable wages are split the same way and aligned to 765 and 800.
				ls_val = ls_val.Remove(ls_val.Length - 3, 1)
				ls_val2 = ls_val.Substring(0, ls_val.Length - 2)
				ls_val = ls_val.Substring(ls_val.Length - 2, 2)

				x2 = LPos + 765 - g.MeasureString(ls_val2, BodyFont).Width
				g.DrawString(ls_val2, BodyFont, BodyBrush, x2, ly)
				x2 = LPos + 800 - g.MeasureString(ls_val, BodyFont).Width
				g.DrawString(ls_val, BodyFont, BodyBrush, x2, ly)

				lidx += 1
			Next ln_enode

			'level 1 total
			ly = TPos + 992
			' Totals are looked up by Pr.Page rather than taken from ln_Node, so the two must
			' refer to the same page.
			ls_val = Pr.RpXML.SelectSingleNode("//Page[@Number=" & Pr.Page.ToString & "]/UIWages").InnerText
			ls_val = ls_val.Remove(ls_val.Length - 3, 1)
			ls_val2 = ls_val.Substring(0, ls_val.Length - 2)
			ls_val = ls_val.Substring(ls_val.Length - 2, 2)
			x2 = LPos + 615 - g.MeasureString(ls_val2, BodyFont).Width
			g.DrawString(ls_val2, BodyFont, BodyBrush, x2, ly)
			x2 = LPos + 650 - g.MeasureString(ls_val, BodyFont).Width
			g.DrawString(ls_val, BodyFont, BodyBrush, x2, ly)

			ls_val = Pr.RpXML.SelectSingleNode("//Page[@Number=" & Pr.Page.ToString & "]/UITaxableWages").InnerText
			ls_val = ls_val.Remove(ls_val.Length - 3, 1)
			ls_val2 = ls_val.Substring(0, ls_val.Length - 2)
			ls_val = ls_val.Substring(ls_val.Length - 2, 2)
			x2 = LPos + 765 - g.MeasureString(ls_val2, BodyFont).Width
			g.DrawString(ls_val2, BodyFont, BodyBrush, x2, ly)
			x2 = LPos + 800 - g.MeasureString(ls_val, BodyFont).Width
			g.DrawString(ls_val, BodyFont, BodyBrush, x2, ly)
		End If

		g = Nothing
	End Sub


End Class
