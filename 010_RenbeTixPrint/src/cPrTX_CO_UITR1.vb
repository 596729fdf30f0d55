''' <summary>
''' Draws one page of a quarterly unemployment insurance tax report onto the Graphics object carried
''' in PrArgs, taking every variable value from the report XML in PrArgs.RpXML. The constructor
''' turns PrArgs.OutputType into three layer flags. Print then picks a page by its PageType: a
''' "Primary" page goes to Print_Page1, which lays out the tax report, and any other page goes to
''' Print_Page2, which lists employees and their wages. Each page method first shifts the inherited
''' PageLeft, PageTop, CheckLeft and TPos offsets. It then draws up to three layers: the form
''' artwork in PageLeft/PageTop coordinates, then header data and then figures, both mostly in
''' CheckLeft/TPos coordinates. A layer is drawn when PrArgs.IsDisplayed is True or its flag is set,
''' and fonts are replaced through SwapFont so that each old font is disposed.
''' </summary>
Public Class cPrTX_CO_UITR1
	Inherits cPrBase

	''' <summary>
	''' Layer flag for the form artwork (corner marks, titles, labels, boxes and rules); only
	''' OutputType Data sets it.
	''' </summary>
	Private _ShowUserInfo As Boolean
	''' <summary>
	''' Layer flag for header data: account number, quarter, due date, FEIN, company name and
	''' address.
	''' </summary>
	Private _ShowData As Boolean
	''' <summary>
	''' Layer flag for the figures, check marks, employee rows and signatory; each of the three
	''' handled OutputType values sets it.
	''' </summary>
	Private _ShowCheck As Boolean

	Private _DateFormat As String = "MM/dd/yy"

	''' <summary>
	''' Any OutputType other than the three handled below leaves all three flags at their default
	''' False, so only PrArgs.IsDisplayed can then make a layer draw.
	''' </summary>
	Public Sub New(ByVal au_PrArgs As cPrBase.PrArgsType)
		'Set the argumention data
		Me.PrArgs = au_PrArgs

		'Set up the printer and page settings
		Call Me.StartPrint()

		' The cases are nested: Check's layers are a subset of Check_Data's, which in turn are a
		' subset of Data's.
		Select Case Me.PrArgs.OutputType
			Case cPrBase.OutputTypeList.Data
				Me._ShowUserInfo = True
				Me._ShowData = True
				Me._ShowCheck = True

			Case cPrBase.OutputTypeList.Check_Data
				Me._ShowUserInfo = False
				Me._ShowData = True
				Me._ShowCheck = True

			Case cPrBase.OutputTypeList.Check
				Me._ShowUserInfo = False
				Me._ShowData = False
				Me._ShowCheck = True
		End Select
	End Sub

	''' <summary>
	''' Finds the Page element whose Number attribute equals PrArgs.Page; the number is concatenated
	''' unquoted into the XPath, so it must be numeric text. If no such page or no PageType child
	''' exists, the node is Nothing and the member access throws before anything is drawn.
	''' </summary>
	Public Sub Print()
		Dim nodePage As Xml.XmlNode = Me.PrArgs.RpXML.SelectSingleNode("//Page[@Number=" & Me.PrArgs.Page & "]")

		' Only the exact, case-sensitive text "Primary" selects the tax report page; any other
		' PageType, including an empty one, goes to the wage listing page.
		If nodePage.SelectSingleNode("PageType").InnerText = "Primary" Then
			Me.Print_Page1()
		Else
			Me.Print_Page2(nodePage)
		End If
	End Sub

	''' <summary>
	''' fnt8 starts as Nothing and is created only by the form layer or by the SwapFont call in the
	''' figures layer, which is why the final disposal tests it. Despite their names, fnt9 is the
	''' 10-point OCR-A data font and fnt10 the 7-point one.
	''' </summary>
	Friend Sub Print_Page1()
		Dim iCntr As Integer
		Dim fnt8 As Font
		Dim fnt9 As Font
		Dim fnt10 As Font

		Dim strng As String
		Dim sngX As Single
		Dim sngY As Single

		' Dotted pen for the leader lines that run from item labels toward the amount columns; it
		' is disposed on both exit paths.
		Dim penDash As New Pen(Color.Black)
		penDash.DashStyle = Drawing2D.DashStyle.Dot

		'Adjust the X and Y offsets by the amount from Top and Left for this form
		Me.PageLeft -= 15
		' The subtraction changes the inherited fields in place, so each further call on the same
		' object moves the layout by another 15 across and 29 up. PageLeft and CheckLeft shift
		' together, as do PageTop and TPos.
		Me.PageTop -= 29
		Me.CheckLeft -= 15
		Me.TPos -= 29

		'Set up the body fonts
		fnt9 = New Font(Me.PrArgs.FontFamily_OCRA, 10.0!, FontStyle.Regular)

		'Set up font for fractions
		fnt10 = New Font(Me.PrArgs.FontFamily_OCRA, 7.0!, FontStyle.Regular)

		'Get the graphics object
		Dim g As Graphics = Me.PrArgs.Graphics

		' When Permission is False, the form is not drawn. Header is called with empty values and
		' "None", NoPermission is drawn at the returned Y, and the method returns.
		If Not Me.Permission Then
			sngY = Me.Header("", "", "None")
			sngX = Me.CheckLeft
			Call Me.NoPermission(sngX, sngY)

			' Both exits dispose what was created above; fnt8 has not been created on this path.
			fnt9.Dispose()
			fnt10.Dispose()
			penDash.Dispose()
			Return
		End If

		' Form layer, positioned entirely from PageLeft/PageTop; the matching values are drawn
		' later in CheckLeft/TPos coordinates.
		If Me.PrArgs.IsDisplayed Or Me._ShowUserInfo Then
			'Do the graphic borders

			'Top left
			g.FillRectangle(Me.BlackBrush, Me.PageLeft + 26, Me.PageTop + 22, 43.0!, 1.2!)
			' Each corner mark is two thin filled rectangles, a 43-wide horizontal bar and a
			' 42-tall vertical bar, joined at the corner point.
			g.FillRectangle(Me.BlackBrush, Me.PageLeft + 26, Me.PageTop + 22, 1.2!, 42.0!)

			'Top right
			g.FillRectangle(Me.BlackBrush, Me.PageLeft + 769, Me.PageTop + 22, 43.0!, 1.2!)
			g.FillRectangle(Me.BlackBrush, Me.PageLeft + 811, Me.PageTop + 22, 1.2!, 42.0!)

			'Bottom left
			g.FillRectangle(Me.BlackBrush, Me.PageLeft + 26, Me.PageTop + 1020, 1.2!, 42.0!)
			g.FillRectangle(Me.BlackBrush, Me.PageLeft + 26, Me.PageTop + 1062, 43.0!, 1.2!)

			'Bottom right
			g.FillRectangle(Me.BlackBrush, Me.PageLeft + 811, Me.PageTop + 1020, 1.2!, 42.0!)
			g.FillRectangle(Me.BlackBrush, Me.PageLeft + 769, Me.PageTop + 1062, 43.0!, 1.2!)

			'#### ADDRESS HEADER ####
			fnt8 = New Font("Times New Roman", 8.0!, FontStyle.Regular)
			g.DrawString("Colorado Department of Labor and Employment, Unemployment Insurance Operations", fnt8, Me.BlackBrush, Me.PageLeft + 230, Me.PageTop + 26)
			g.DrawString("P.O. Box 956, Denver, CO 80201-0956", fnt8, Me.BlackBrush, Me.PageLeft + 335, Me.PageTop + 38)
			g.DrawString("303-318-9100 (Denver-metro area) or 1-800-480-8299 (outside Denver-metro area)", fnt8, Me.BlackBrush, Me.PageLeft + 238, Me.PageTop + 50)

			'#### FORM TITLE ####
			Call Me.SwapFont(fnt8, New Font("Times New Roman", 14.0!, FontStyle.Bold))
			g.DrawString("UNEMPLOYMENT INSURANCE TAX REPORT", fnt8, Me.BlackBrush, Me.PageLeft + 212, Me.PageTop + 80)

			'#### FIELD HEADERS ####
			Call Me.SwapFont(fnt8, New Font("Times New Roman", 8.0!, FontStyle.Regular))

			'3. Report Due Date
			g.DrawRectangle(Me.BlackPen, Me.PageLeft + 477, Me.PageTop + 178, 236.0!, 45.0!)
			' Boxes 3 to 5 are 236 by 45 outlines with their labels 4 units in; the due date and
			' FEIN are filled in by the data layer.
			g.DrawString("3. Report and Payment Due By", fnt8, Me.BlackBrush, Me.PageLeft + 481, Me.PageTop + 181)

			'4. Federal Employer Identification Number (FEIN)
			g.DrawRectangle(Me.BlackPen, Me.PageLeft + 477, Me.PageTop + 246, 236.0!, 45.0!)
			g.DrawString("4. Federal Employer Identification Number (FEIN)", fnt8, Me.BlackBrush, Me.PageLeft + 481, Me.PageTop + 251)

			'5. Corrected FEIN
			g.DrawRectangle(Me.BlackPen, Me.PageLeft + 477, Me.PageTop + 313, 236.0!, 45.0!)
			g.DrawString("5. Corrected FEIN", fnt8, Me.BlackBrush, Me.PageLeft + 481, Me.PageTop + 316)

			'6. Total Amount Due (see Item Number __ on reverse).
			Call Me.SwapFont(fnt8, New Font("Times New Roman", 9.0!, FontStyle.Regular))
			g.DrawString("6.", fnt8, Me.BlackBrush, Me.PageLeft + 36, Me.PageTop + 438)
			g.DrawString("If the", fnt8, Me.BlackBrush, Me.PageLeft + 58, Me.PageTop + 438)
			Call Me.SwapFont(fnt8, New Font("Times New Roman", 9.0!, FontStyle.Bold))
			g.DrawString("Total Amount Due", fnt8, Me.BlackBrush, Me.PageLeft + 88, Me.PageTop + 438)
			Call Me.SwapFont(fnt8, New Font("Times New Roman", 9.0!, FontStyle.Regular))
			g.DrawString("is", fnt8, Me.BlackBrush, Me.PageLeft + 192, Me.PageTop + 438)
			Call Me.SwapFont(fnt8, New Font("Times New Roman", 9.0!, FontStyle.Bold))
			g.DrawString("less than $5,", fnt8, Me.BlackBrush, Me.PageLeft + 205, Me.PageTop + 438)
			Call Me.SwapFont(fnt8, New Font("Times New Roman", 9.0!, FontStyle.Regular))
			' The blank in "Item    on" leaves room for the bold "6" drawn separately at x 522,
			' since one DrawString call uses only one style.
			g.DrawString("you are not required to pay the amount (see Item    on reverse).", fnt8, Me.BlackBrush, Me.PageLeft + 274, Me.PageTop + 438)
			Call Me.SwapFont(fnt8, New Font("Times New Roman", 9.0!, FontStyle.Bold))
			g.DrawString("6", fnt8, Me.BlackBrush, Me.PageLeft + 522, Me.PageTop + 438)

			'7. Method of Reporting Wages
			Call Me.SwapFont(fnt8, New Font("Times New Roman", 9.0!, FontStyle.Regular))
			g.DrawString("7.", fnt8, Me.BlackBrush, Me.PageLeft + 36, Me.PageTop + 461)
			g.DrawString("Check method of reporting wages:", fnt8, Me.BlackBrush, Me.PageLeft + 58, Me.PageTop + 461)
			' Hard copy
			g.DrawRectangle(Me.BlackPen, Me.PageLeft + 272, Me.PageTop + 463, 11.0!, 11.0!)
			g.DrawString("Hard copy", fnt8, Me.BlackBrush, Me.PageLeft + 290, Me.PageTop + 462)
			' File Transfer Protocol (FTP)
			g.DrawRectangle(Me.BlackPen, Me.PageLeft + 371, Me.PageTop + 463, 11.0!, 11.0!)
			g.DrawString("File Transfer Protocol (FTP)", fnt8, Me.BlackBrush, Me.PageLeft + 394, Me.PageTop + 462)
			' Internet
			g.DrawRectangle(Me.BlackPen, Me.PageLeft + 564, Me.PageTop + 463, 11.0!, 11.0!)
			g.DrawString("Internet", fnt8, Me.BlackBrush, Me.PageLeft + 582, Me.PageTop + 462)

			'8 For each month report the number of covered workers
			g.DrawString("8.", fnt8, Me.BlackBrush, Me.PageLeft + 36, Me.PageTop + 486)
			g.DrawString("For each month, report the number of covered workers who", fnt8, Me.BlackBrush, Me.PageLeft + 60, Me.PageTop + 486)
			g.DrawString("worked during or received pay for the payroll that includes", fnt8, Me.BlackBrush, Me.PageLeft + 60, Me.PageTop + 502)
			g.DrawString("the 12th of the month. If there is no employment in the pay", fnt8, Me.BlackBrush, Me.PageLeft + 60, Me.PageTop + 519)
			g.DrawString("period, enter zero.", fnt8, Me.BlackBrush, Me.PageLeft + 60, Me.PageTop + 535)
			'Month 1
			Dim s1 As String
			Dim s2 As String
			Dim s3 As String
			' The quarter number chooses the three month headings. CInt throws on non-numeric
			' text, and any value other than 1, 2 or 3 (for example 0 or 5) falls to the fourth
			' quarter's months.
			Select Case CInt(Me.PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText)
				Case 1
					s1 = "JANUARY"
					s2 = "FEBRUARY"
					s3 = "MARCH"
				Case 2
					s1 = "APRIL"
					s2 = "MAY"
					s3 = "JUNE"
				Case 3
					s1 = "JULY"
					s2 = "AUGUST"
					s3 = "SEPTEMBER"
				Case Else
					s1 = "OCTOBER"
					s2 = "NOVEMBER"
					s3 = "DECEMBER"
			End Select

			Call Me.SwapFont(fnt8, New Font("Times New Roman", 10.0!, FontStyle.Regular))
			' Right-aligned: the measured width is subtracted from the column's right edge, so
			' with the edge at PageLeft+480, a heading 70 units wide starts at PageLeft+410.
			g.DrawString(s1, fnt8, Me.BlackBrush, Me.PageLeft + 480 - g.MeasureString(s1, fnt8).Width, Me.PageTop + 496)
			'Month 2
			g.DrawString(s2, fnt8, Me.BlackBrush, Me.PageLeft + 593 - g.MeasureString(s2, fnt8).Width, Me.PageTop + 496)
			'Month 3
			g.DrawString(s3, fnt8, Me.BlackBrush, Me.PageLeft + 706 - g.MeasureString(s3, fnt8).Width, Me.PageTop + 496)
			'############ OFFICE USE ONLY BOX ################
			g.DrawRectangle(Me.BlackPen, Me.PageLeft + 41, Me.PageTop + 566 - 2, 778, 51)

			Call Me.SwapFont(fnt8, New Font("Arial", 7.0!, FontStyle.Regular))
			g.DrawString("TD", fnt8, Me.BlackBrush, Me.PageLeft + 102, Me.PageTop + 587)
			g.DrawString("FOR OFFICE USE ONLY", fnt8, Me.BlackBrush, Me.PageLeft + 315, Me.PageTop + 569)
			g.DrawString("ER", fnt8, Me.BlackBrush, Me.PageLeft + 430, Me.PageTop + 587)
			g.DrawString("PW", fnt8, Me.BlackBrush, Me.PageLeft + 586, Me.PageTop + 587)
			g.DrawString("RC", fnt8, Me.BlackBrush, Me.PageLeft + 712, Me.PageTop + 587)

			'9. Total Colorado gross wages paid to all employees this quarter
			Call Me.SwapFont(fnt8, New Font("Times New Roman", 9.0!, FontStyle.Regular))
			g.DrawString("9.", fnt8, Me.BlackBrush, Me.PageLeft + 35, Me.PageTop + 641)
			g.DrawString("Total Colorado gross wages paid to all employees this quarter", fnt8, Me.BlackBrush, Me.PageLeft + 60, Me.PageTop + 641)
			' These leader lines are artwork only; the amounts are drawn by the figures layer at
			' fixed CheckLeft/TPos columns.
			g.DrawLine(penDash, Me.PageLeft + 371, Me.PageTop + 652, Me.PageLeft + 371 + 111, Me.PageTop + 652)
			g.DrawLine(penDash, Me.PageLeft + 486, Me.PageTop + 652, Me.PageLeft + 486 + 73, Me.PageTop + 652)

			'10. Wages in excess of SubjectWages paid this quarter to each employee for the calendar year
			g.DrawString("10.", fnt8, Me.BlackBrush, Me.PageLeft + 36, Me.PageTop + 675)
			g.DrawString("Wages in excess of", fnt8, Me.BlackBrush, Me.PageLeft + 60, Me.PageTop + 675)
			g.DrawLine(Me.BlackPen, Me.PageLeft + 162, Me.PageTop + 689, Me.PageLeft + 162 + 88, Me.PageTop + 689)
			g.DrawString("paid this quarter to each employee for the calendar year", fnt8, Me.BlackBrush, Me.PageLeft + 252, Me.PageTop + 675)
			g.DrawLine(penDash, Me.PageLeft + 532, Me.PageTop + 686, Me.PageLeft + 532 + 28, Me.PageTop + 686)

			'11. Taxable Wages
			g.DrawString("11.", fnt8, Me.BlackBrush, Me.PageLeft + 36, Me.PageTop + 710)
			g.DrawString("Total taxable wages (subtract Item", fnt8, Me.BlackBrush, Me.PageLeft + 60, Me.PageTop + 710)
			Call Me.SwapFont(fnt8, New Font("Times New Roman", 9.0!, FontStyle.Bold))
			g.DrawString("10", fnt8, Me.BlackBrush, Me.PageLeft + 235, Me.PageTop + 710)
			Call Me.SwapFont(fnt8, New Font("Times New Roman", 9.0!, FontStyle.Regular))
			' The spaces in "from Item   )" leave room for the bold "9" drawn at x 303.
			g.DrawString("from Item   )", fnt8, Me.BlackBrush, Me.PageLeft + 250, Me.PageTop + 710)
			Call Me.SwapFont(fnt8, New Font("Times New Roman", 9.0!, FontStyle.Bold))
			g.DrawString("9", fnt8, Me.BlackBrush, Me.PageLeft + 303, Me.PageTop + 710)
			g.DrawLine(penDash, Me.PageLeft + 323, Me.PageTop + 721, Me.PageLeft + 323 + 24, Me.PageTop + 721)
			g.DrawLine(penDash, Me.PageLeft + 351, Me.PageTop + 721, Me.PageLeft + 351 + 164, Me.PageTop + 721)
			g.DrawLine(penDash, Me.PageLeft + 521, Me.PageTop + 721, Me.PageLeft + 521 + 40, Me.PageTop + 721)

			'12. Tax due
			Call Me.SwapFont(fnt8, New Font("Times New Roman", 9.0!, FontStyle.Regular))
			g.DrawString("12.", fnt8, Me.BlackBrush, Me.PageLeft + 36, Me.PageTop + 740)
			g.DrawString("Taxes due at the combined rate of", fnt8, Me.BlackBrush, Me.PageLeft + 60, Me.PageTop + 740)
			g.DrawLine(Me.BlackPen, Me.PageLeft + 232, Me.PageTop + 754, Me.PageLeft + 232 + 78, Me.PageTop + 754)
			' The spaces in "(times Item     )" leave room for the bold "11" drawn at x 370.
			g.DrawString("(times Item     ) includes surcharges(s)", fnt8, Me.BlackBrush, Me.PageLeft + 311, Me.PageTop + 740)
			Call Me.SwapFont(fnt8, New Font("Times New Roman", 9.0!, FontStyle.Bold))
			g.DrawString("11", fnt8, Me.BlackBrush, Me.PageLeft + 370, Me.PageTop + 740)
			g.DrawLine(Me.BlackPen, Me.PageLeft + 506, Me.PageTop + 754, Me.PageLeft + 506 + 53, Me.PageTop + 754)
			Call Me.SwapFont(fnt8, New Font("Times New Roman", 9.0!, FontStyle.Regular))
			g.DrawString(".", fnt8, Me.BlackBrush, Me.PageLeft + 558, Me.PageTop + 740)

			'13. Interest
			g.DrawString("13.", fnt8, Me.BlackBrush, Me.PageLeft + 36, Me.PageTop + 777)
			g.DrawString("Interest due for late payment and/or penalty at the rate of 1.5 percent (0.015) per month", fnt8, Me.BlackBrush, Me.PageLeft + 60, Me.PageTop + 777)
			g.DrawLine(penDash, Me.PageLeft + 505, Me.PageTop + 788, Me.PageLeft + 505 + 57, Me.PageTop + 788)

			'14. Penalty
			g.DrawString("14.", fnt8, Me.BlackBrush, Me.PageLeft + 36, Me.PageTop + 798)
			g.DrawString("Penalty due at the rate of $50 for each quarter the report is late or at the rate of $10 for newly subject", fnt8, Me.BlackBrush, Me.PageLeft + 60, Me.PageTop + 798)
			g.DrawString("employers for each quarter the report is late during the first four quarters of liability", fnt8, Me.BlackBrush, Me.PageLeft + 60, Me.PageTop + 811)
			g.DrawLine(penDash, Me.PageLeft + 485, Me.PageTop + 823, Me.PageLeft + 485 + 80, Me.PageTop + 823)

			'15. Debit or credit amount
			If (Me.PrArgs.IsDisplayed Or Me._ShowUserInfo) And (Me.PrArgs.RpXML.SelectSingleNode("//UIData/UI_Credit").InnerText <> "0.00") Then
				g.DrawString("15.", fnt8, Me.BlackBrush, Me.PageLeft + 36, Me.PageTop + 843)
				g.DrawString("Debit or credit amount (add or subtract appropriate amount)", fnt8, Me.BlackBrush, Me.PageLeft + 60, Me.PageTop + 843)
				g.DrawLine(penDash, Me.PageLeft + 363, Me.PageTop + 854, Me.PageLeft + 363 + 105, Me.PageTop + 854)
				g.DrawLine(penDash, Me.PageLeft + 473, Me.PageTop + 854, Me.PageLeft + 473 + 92, Me.PageTop + 854)
			End If

			'Total Amount Due
			Call Me.SwapFont(fnt8, New Font("Times New Roman", 9.0!, FontStyle.Bold))
			g.DrawString("Total Amount Due", fnt8, Me.BlackBrush, Me.PageLeft + 61, Me.PageTop + 881)
			g.DrawLine(penDash, Me.PageLeft + 169, Me.PageTop + 892, Me.PageLeft + 169 + 29, Me.PageTop + 892)
			g.DrawLine(penDash, Me.PageLeft + 205, Me.PageTop + 892, Me.PageLeft + 205 + 167, Me.PageTop + 892)
			g.DrawLine(penDash, Me.PageLeft + 373, Me.PageTop + 892, Me.PageLeft + 373 + 167, Me.PageTop + 892)
			g.DrawLine(penDash, Me.PageLeft + 547, Me.PageTop + 892, Me.PageLeft + 547 + 17, Me.PageTop + 892)

			Call Me.SwapFont(fnt8, New Font("Times New Roman", 9.0!, FontStyle.Regular))
			g.DrawString("Please make your check payable to the", fnt8, Me.BlackBrush, Me.PageLeft + 57, Me.PageTop + 915)
			Call Me.SwapFont(fnt8, New Font("Times New Roman", 9.0!, FontStyle.Bold))
			g.DrawString("Colorado State Treasurer,", fnt8, Me.BlackBrush, Me.PageLeft + 257, Me.PageTop + 915)
			Call Me.SwapFont(fnt8, New Font("Times New Roman", 9.0!, FontStyle.Regular))
			g.DrawString("include your", fnt8, Me.BlackBrush, Me.PageLeft + 404, Me.PageTop + 915)
			Call Me.SwapFont(fnt8, New Font("Times New Roman", 9.0!, FontStyle.Bold))
			g.DrawString("employer account number", fnt8, Me.BlackBrush, Me.PageLeft + 471, Me.PageTop + 915)
			Call Me.SwapFont(fnt8, New Font("Times New Roman", 9.0!, FontStyle.Regular))
			g.DrawString("on the front of your check", fnt8, Me.BlackBrush, Me.PageLeft + 617, Me.PageTop + 915)

			g.DrawString("Please Print Name of Preparer", fnt8, Me.BlackBrush, Me.PageLeft + 106, Me.PageTop + 953)
			g.DrawString("Date Report Completed", fnt8, Me.BlackBrush, Me.PageLeft + 526, Me.PageTop + 959)
			g.DrawLine(Me.BlackPen, Me.PageLeft + 102, Me.PageTop + 975, Me.PageLeft + 102 + 685, Me.PageTop + 975)
			g.DrawString("Signature of Preparer", fnt8, Me.BlackBrush, Me.PageLeft + 106, Me.PageTop + 978)
			g.DrawString("Telephone Number", fnt8, Me.BlackBrush, Me.PageLeft + 526, Me.PageTop + 984)
			g.DrawLine(Me.BlackPen, Me.PageLeft + 102, Me.PageTop + 1000, Me.PageLeft + 102 + 685, Me.PageTop + 1000)
			g.DrawString("Signature of Owner/Partner/Officer", fnt8, Me.BlackBrush, Me.PageLeft + 106, Me.PageTop + 1003)
			g.DrawString("Telephone Number", fnt8, Me.BlackBrush, Me.PageLeft + 526, Me.PageTop + 1009)
			g.DrawLine(Me.BlackPen, Me.PageLeft + 102, Me.PageTop + 1026, Me.PageLeft + 102 + 685, Me.PageTop + 1026)

			'Form Number
			Call Me.SwapFont(fnt8, New Font("Times New Roman", 7.5!, FontStyle.Regular))
			g.DrawString("UITR-1 (R 9/2008)", fnt8, Me.BlackBrush, Me.PageLeft + 33, Me.PageTop + 1045)
		End If

		' Data layer: header values are right-aligned by measured width against fixed edges, while
		' the company block is left-aligned.
		If Me.PrArgs.IsDisplayed Or Me._ShowData Then
			' Each lookup here expects its element to exist; a missing element yields Nothing, and
			' reading InnerText then throws.
			strng = Me.PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
			g.DrawString(strng, fnt9, Me.BlackBrush, Me.CheckLeft + 245 - g.MeasureString(strng, fnt9).Width, Me.TPos + 198)

			' Joins Quarter, a slash and the 3rd and 4th characters of Year; Substring(2, 2)
			' throws if Year has fewer than four characters.
			strng = Me.PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText & "/" & _
			   Me.PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText.Substring(2, 2)
			g.DrawString(strng, fnt9, Me.BlackBrush, Me.CheckLeft + 395 - g.MeasureString(strng, fnt9).Width, Me.TPos + 198)

			strng = Me.PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText
			' CDate parses the text under the current culture, and Format rewrites it with
			' _DateFormat; text that cannot be parsed throws.
			strng = Format(CDate(strng), Me._DateFormat)
			g.DrawString(strng, fnt9, Me.BlackBrush, Me.CheckLeft + 685 - g.MeasureString(strng, fnt9).Width, Me.TPos + 198)

			strng = Me.PrArgs.RpXML.SelectSingleNode("//Company/FEIN").InnerText
			g.DrawString(strng, fnt9, Me.BlackBrush, Me.CheckLeft + 685 - g.MeasureString(strng, fnt9).Width, Me.TPos + 266)

			strng = Me.PrArgs.RpXML.SelectSingleNode("//UIData/UI_Wagebase").InnerText
			' The wage base and the rate use the 7-point fnt10 so they fit the short blanks drawn
			' in items 10 and 12.
			g.DrawString(strng, fnt10, Me.BlackBrush, Me.CheckLeft + 237 - g.MeasureString(strng, fnt10).Width, Me.TPos + 673)

			' The stored rate is divided by 100 before printing, so "3.05" prints as 0.0305; CDbl
			' also reads the decimal separator under the current culture.
			strng = CStr(CDbl(Me.PrArgs.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText) * 0.01R)
			g.DrawString(strng, fnt10, Me.BlackBrush, Me.CheckLeft + 292 - g.MeasureString(strng, fnt10).Width, Me.TPos + 739)

			strng = Me.PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
			' The name is passed through ReduceSize with a 310 limit and fnt9, then drawn
			' left-aligned at CheckLeft+136.
			strng = Me.ReduceSize(strng, 310.0!, fnt9)
			g.DrawString(strng, fnt9, Me.BlackBrush, Me.CheckLeft + 136, Me.TPos + 271)

			Dim adrCompany As New cPrAddress(Me.PrArgs.RpXML.SelectSingleNode("//Company"))
			For iCntr = 0 To adrCompany.Lines.GetUpperBound(0)
				strng = Me.ReduceSize(adrCompany.Lines(iCntr).ToUpper, 310.0!, fnt9)
				g.DrawString(strng, fnt9, Me.BlackBrush, Me.CheckLeft + 136, Me.TPos + 271 + (fnt9.Height * (iCntr + 1)))
			Next
		End If

		' Figures layer: the report-method mark, monthly worker counts, amounts for items 9 to 16,
		' and the signatory.
		If Me.PrArgs.IsDisplayed Or Me._ShowCheck Then
			'Report method of filing
			strng = Me.PrArgs.RpXML.SelectSingleNode("//UIData/UI_ReportMethod").InnerText
			' The mark is an X of two 8-unit diagonals. Only "Form", "MagMedia" and "Internet"
			' (case-sensitive) mark a box; any other value leaves all three empty. The X positions
			' 274, 372 and 566 sit just inside the boxes the form layer draws at 272, 371 and 564.
			If strng = "Form" Then
				g.DrawLine(Me.BlackPen, Me.CheckLeft + 274, Me.TPos + 465, Me.CheckLeft + 274 + 8, Me.TPos + 465 + 8)
				g.DrawLine(Me.BlackPen, Me.CheckLeft + 274, Me.TPos + 465 + 8, Me.CheckLeft + 274 + 8, Me.TPos + 465)
			ElseIf strng = "MagMedia" Then
				g.DrawLine(Me.BlackPen, Me.CheckLeft + 372, Me.TPos + 465, Me.CheckLeft + 372 + 8, Me.TPos + 465 + 8)
				g.DrawLine(Me.BlackPen, Me.CheckLeft + 372, Me.TPos + 465 + 8, Me.CheckLeft + 372 + 8, Me.TPos + 465)
			ElseIf strng = "Internet" Then
				g.DrawLine(Me.BlackPen, Me.CheckLeft + 566, Me.TPos + 465, Me.CheckLeft + 566 + 8, Me.TPos + 465 + 8)
				g.DrawLine(Me.BlackPen, Me.CheckLeft + 566, Me.TPos + 465 + 8, Me.CheckLeft + 566 + 8, Me.TPos + 465)
			End If

			'Month 1
			strng = Me.PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText
			' Counts are printed as stored text and right-aligned at edges 475, 588 and 701, each
			' 5 units left of its month heading's edge.
			g.DrawString(strng, fnt9, Me.BlackBrush, Me.CheckLeft + 475 - g.MeasureString(strng, fnt9).Width, Me.TPos + 533)
			'Month 2
			strng = Me.PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText
			g.DrawString(strng, fnt9, Me.BlackBrush, Me.CheckLeft + 588 - g.MeasureString(strng, fnt9).Width, Me.TPos + 533)
			'Month 3
			strng = Me.PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText
			g.DrawString(strng, fnt9, Me.BlackBrush, Me.CheckLeft + 701 - g.MeasureString(strng, fnt9).Width, Me.TPos + 533)

			'9. Subject (Total) Wages
			strng = Me.PrArgs.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
			' The value must end in a separator followed by exactly two digits. Removing the third
			' character from the end drops the separator: "1234.56" becomes "123456", giving
			' dollars "1234" and cents "56", and "0.00" gives "0" and "00". Grouping commas stay
			' in the dollars text, and a value shorter than three characters throws.
			strng = strng.Remove(strng.Length - 3, 1)
			Dim sDollars As String = strng.Substring(0, strng.Length - 2)
			Dim sPennies As String = strng.Substring(strng.Length - 2, 2)

			' Dollars right-align at CheckLeft+718 and cents at +750, so the two parts fill
			' separate columns and no decimal point is printed.
			g.DrawString(sDollars, fnt9, Me.BlackBrush, Me.CheckLeft + 718 - g.MeasureString(sDollars, fnt9).Width, Me.TPos + 631)
			g.DrawString(sPennies, fnt9, Me.BlackBrush, Me.CheckLeft + 750 - g.MeasureString(sPennies, fnt9).Width, Me.TPos + 631)

			'10. subject Wages (excess)
			strng = Me.PrArgs.RpXML.SelectSingleNode("//UIData/UI_ExcessWages").InnerText
			strng = strng.Remove(strng.Length - 3, 1)
			sDollars = strng.Substring(0, strng.Length - 2)
			sPennies = strng.Substring(strng.Length - 2, 2)

			g.DrawString(sDollars, fnt9, Me.BlackBrush, Me.CheckLeft + 718 - g.MeasureString(sDollars, fnt9).Width, Me.TPos + 665)
			g.DrawString(sPennies, fnt9, Me.BlackBrush, Me.CheckLeft + 750 - g.MeasureString(sPennies, fnt9).Width, Me.TPos + 665)

			'11. Taxable Wages
			strng = Me.PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText
			strng = strng.Remove(strng.Length - 3, 1)
			sDollars = strng.Substring(0, strng.Length - 2)
			sPennies = strng.Substring(strng.Length - 2, 2)

			g.DrawString(sDollars, fnt9, Me.BlackBrush, Me.CheckLeft + 718 - g.MeasureString(sDollars, fnt9).Width, Me.TPos + 699)
			g.DrawString(sPennies, fnt9, Me.BlackBrush, Me.CheckLeft + 750 - g.MeasureString(sPennies, fnt9).Width, Me.TPos + 699)

			'12. Amount Due
			strng = Me.PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText
			strng = strng.Remove(strng.Length - 3, 1)
			sDollars = strng.Substring(0, strng.Length - 2)
			sPennies = strng.Substring(strng.Length - 2, 2)

			g.DrawString(sDollars, fnt9, Me.BlackBrush, Me.CheckLeft + 718 - g.MeasureString(sDollars, fnt9).Width, Me.TPos + 733)
			g.DrawString(sPennies, fnt9, Me.BlackBrush, Me.CheckLeft + 750 - g.MeasureString(sPennies, fnt9).Width, Me.TPos + 733)

			'13. Interest
			strng = Me.PrArgs.RpXML.SelectSingleNode("//UIData/UI_Interest").InnerText
			strng = strng.Remove(strng.Length - 3, 1)
			sDollars = strng.Substring(0, strng.Length - 2)
			sPennies = strng.Substring(strng.Length - 2, 2)

			g.DrawString(sDollars, fnt9, Me.BlackBrush, Me.CheckLeft + 718 - g.MeasureString(sDollars, fnt9).Width, Me.TPos + 766)
			g.DrawString(sPennies, fnt9, Me.BlackBrush, Me.CheckLeft + 750 - g.MeasureString(sPennies, fnt9).Width, Me.TPos + 766)

			'14. Penalty
			strng = Me.PrArgs.RpXML.SelectSingleNode("//UIData/UI_Penalty").InnerText
			strng = strng.Remove(strng.Length - 3, 1)
			sDollars = strng.Substring(0, strng.Length - 2)
			sPennies = strng.Substring(strng.Length - 2, 2)

			g.DrawString(sDollars, fnt9, Me.BlackBrush, Me.CheckLeft + 718 - g.MeasureString(sDollars, fnt9).Width, Me.TPos + 801)
			g.DrawString(sPennies, fnt9, Me.BlackBrush, Me.CheckLeft + 750 - g.MeasureString(sPennies, fnt9).Width, Me.TPos + 801)

			'15. Debit or credit
			strng = Me.PrArgs.RpXML.SelectSingleNode("//UIData/UI_Credit").InnerText
			' Skipped exactly when UI_Credit is "0.00", matching the test that hides the item 15
			' label.
			If strng <> "0.00" Then
				strng = strng.Remove(strng.Length - 3, 1)
				sDollars = strng.Substring(0, strng.Length - 2)
				sPennies = strng.Substring(strng.Length - 2, 2)

				g.DrawString(sDollars, fnt9, Me.BlackBrush, Me.CheckLeft + 718 - g.MeasureString(sDollars, fnt9).Width, Me.TPos + 834)
				g.DrawString(sPennies, fnt9, Me.BlackBrush, Me.CheckLeft + 750 - g.MeasureString(sPennies, fnt9).Width, Me.TPos + 834)
			End If

			'16. TOTAL Amount Due
			strng = Me.PrArgs.RpXML.SelectSingleNode("//UIData/UI_TotalDue").InnerText
			strng = strng.Remove(strng.Length - 3, 1)
			sDollars = strng.Substring(0, strng.Length - 2)
			sPennies = strng.Substring(strng.Length - 2, 2)

			g.DrawString(sDollars, fnt9, Me.BlackBrush, Me.CheckLeft + 718 - g.MeasureString(sDollars, fnt9).Width, Me.TPos + 867)
			g.DrawString(sPennies, fnt9, Me.BlackBrush, Me.CheckLeft + 750 - g.MeasureString(sPennies, fnt9).Width, Me.TPos + 867)

			' The signatory name and phone use the form's PageLeft/PageTop offsets rather than the
			' CheckLeft/TPos offsets used by the other figures. They are drawn only in the
			' _ShowCheck layer.
			Call Me.SwapFont(fnt8, New Font("Arial", 10.0!, FontStyle.Regular))
			'20. Name of Preparer
			strng = Me.PrArgs.RpXML.SelectSingleNode("//Signatory/Name").InnerText
			g.DrawString(strng, fnt8, Me.BlackBrush, Me.PageLeft + 276, Me.PageTop + 952)

			'21. tel of preparer
			strng = Me.PrArgs.RpXML.SelectSingleNode("//Signatory/Telephone").InnerText
			g.DrawString(strng, fnt8, Me.BlackBrush, Me.PageLeft + 641, Me.PageTop + 982)
		End If

		' fnt8 is Nothing only when neither the form layer nor the figures layer ran.
		If fnt8 IsNot Nothing Then fnt8.Dispose()
		fnt9.Dispose()
		fnt10.Dispose()
		penDash.Dispose()

		' Clearing g only drops this local reference; the Graphics object still belongs to PrArgs
		' and is not disposed here.
		g = Nothing
	End Sub

	''' <summary>
	''' nodePage is the Page element Print already found, and each of its Employee children becomes
	''' one row. The offsets shift by their own amounts here: 16 for PageLeft and 26 for the others,
	''' again cumulatively on each call.
	''' </summary>
	Friend Sub Print_Page2(ByVal nodePage As Xml.XmlNode)
		Dim sngX As Single
		Dim sngY As Single

		'Adjust the X and Y offsets by the amount from Top and Left for this form
		Me.PageLeft -= 16
		Me.PageTop -= 26
		Me.CheckLeft -= 26
		Me.TPos -= 26

		'Fonts
		Dim fnt10 As Font = New Font(Me.PrArgs.FontFamily_OCRA, 10.0!, FontStyle.Regular)

		'Get the graphics object
		Dim g As Graphics = Me.PrArgs.Graphics

		' Same early exit as on the primary page: no form content is drawn when Permission is False.
		If Not Me.Permission Then
			sngY = Me.Header("", "", "None")
			sngX = Me.CheckLeft
			Call Me.NoPermission(sngX, sngY)

			fnt10.Dispose()
			Return
		End If

		' This fnt8 is local to the block and disposed at its end, so the later layers draw only
		' with fnt10.
		If Me.PrArgs.IsDisplayed Or Me._ShowUserInfo Then
			'Do the graphic borders

			'Top left
			g.FillRectangle(Me.BlackBrush, Me.PageLeft + 25, Me.PageTop + 28, 43.0!, 1.2!)
			g.FillRectangle(Me.BlackBrush, Me.PageLeft + 25, Me.PageTop + 28, 1.2!, 42.0!)

			'Top right
			g.FillRectangle(Me.BlackBrush, Me.PageLeft + 777, Me.PageTop + 23, 43.0!, 1.2!)
			g.FillRectangle(Me.BlackBrush, Me.PageLeft + 820, Me.PageTop + 23, 1.2!, 41.0!)

			'Bottom left
			g.FillRectangle(Me.BlackBrush, Me.PageLeft + 35, Me.PageTop + 1018, 1.2!, 42.0!)
			g.FillRectangle(Me.BlackBrush, Me.PageLeft + 35, Me.PageTop + 1060, 43.0!, 1.2!)

			'Bottom right
			g.FillRectangle(Me.BlackBrush, Me.PageLeft + 821, Me.PageTop + 1020, 1.2!, 42.0!)
			g.FillRectangle(Me.BlackBrush, Me.PageLeft + 779, Me.PageTop + 1061, 43.0!, 1.2!)

			'#### ADDRESS ####

			Dim fnt8 As New Font("Times New Roman", 8.0!, FontStyle.Regular)
			g.DrawString("Colorado Department of Labor and Employment, Unemployment Insurance Operations", fnt8, Me.BlackBrush, Me.PageLeft + 234, Me.PageTop + 15)
			g.DrawString("P.O. Box 956, Denver, Colorado 80201-0956", fnt8, Me.BlackBrush, Me.PageLeft + 326, Me.PageTop + 29)
			g.DrawString("Phone 303-318-9100 (Denver-metro area) or 1-800-480-8299 (outside Denver-metro area)", fnt8, Me.BlackBrush, Me.PageLeft + 227, Me.PageTop + 44)

			'#### Form Name ####
			Call Me.SwapFont(fnt8, New Font("Times New Roman", 14.0!, FontStyle.Bold))
			g.DrawString("UNEMPLOYMENT INSURANCE", fnt8, Me.BlackBrush, Me.PageLeft + 117, Me.PageTop + 74)
			g.DrawString("REPORT OF WORKERS WAGES", fnt8, Me.BlackBrush, Me.PageLeft + 420, Me.PageTop + 74)

			'#### Header Fields ####
			Call Me.SwapFont(fnt8, New Font("Times New Roman", 8.0!, FontStyle.Regular))

			'Report Due Date
			g.DrawRectangle(Me.BlackPen, Me.PageLeft + 495, Me.PageTop + 181, 243.0!, 38.0!)
			g.DrawString("3. Report and Payment Due By", fnt8, Me.BlackBrush, Me.PageLeft + 497, Me.PageTop + 183)

			'FEIN
			g.DrawRectangle(Me.BlackPen, Me.PageLeft + 494, Me.PageTop + 248, 243.0!, 38.0!)
			g.DrawString("4. Federal Employer Identification Number (FEIN)", fnt8, Me.BlackBrush, Me.PageLeft + 497, Me.PageTop + 250)

			'Column Headers
			'5. Employee Social Security Number
			g.DrawLine(Me.BlackPen, Me.PageLeft + 16, Me.PageTop + 436, Me.PageLeft + 16 + 795, Me.PageTop + 436)
			' The column headers sit on a rule that spans 795 units across the page at
			' PageTop+436.
			g.DrawString("5.  Employee Social Security Number", fnt8, Me.BlackBrush, Me.PageLeft + 15, Me.PageTop + 436)

			' 6. Name of Employee
			g.DrawString("6. Name of Employee", fnt8, Me.BlackBrush, Me.PageLeft + 318, Me.PageTop + 436)

			' 7. Total Wages Paid This Quarter To Each Worker
			g.DrawString("7. Total Wages Paid This Quarter To Each Worker", fnt8, Me.BlackBrush, Me.PageLeft + 579, Me.PageTop + 436)

			Call Me.SwapFont(fnt8, New Font("Times New Roman", 10.2!, FontStyle.Regular))
			g.DrawString("The total of all wages must equal the total of all wages entered on", fnt8, Me.BlackBrush, Me.PageLeft + 49, Me.PageTop + 1002)
			Call Me.SwapFont(fnt8, New Font("Times New Roman", 10.2!, FontStyle.Bold))
			g.DrawString("Item 9", fnt8, Me.BlackBrush, Me.PageLeft + 426, Me.PageTop + 1002)
			Call Me.SwapFont(fnt8, New Font("Times New Roman", 10.2!, FontStyle.Regular))
			g.DrawString("of Form UITR-1, Unemployment Insurance Tax Report.", fnt8, Me.BlackBrush, Me.PageLeft + 467, Me.PageTop + 1002)

			Call Me.SwapFont(fnt8, New Font("Times New Roman", 8.0!, FontStyle.Regular))
			g.DrawString("UITR-1a", fnt8, Me.BlackBrush, Me.PageLeft + 42, Me.PageTop + 1044)
			g.DrawString("(R 05/2006)", fnt8, Me.BlackBrush, Me.PageLeft + 86, Me.PageTop + 1044)
			fnt8.Dispose()
		End If

		' Same header values as the primary page, but every one uses the 10-point fnt10, with
		' slightly different column edges (250, 718 and 716) and rows (191, 195 and 263).
		If Me.PrArgs.IsDisplayed Or Me._ShowData Then
			Dim strng As String
			Dim iCntr As Integer

			'#### HEADER DATA ####
			strng = Me.PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
			g.DrawString(strng, fnt10, Me.BlackBrush, Me.CheckLeft + 250 - g.MeasureString(strng, fnt10).Width, Me.TPos + 191)

			strng = Me.PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText & "/" & _
			   Me.PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText.Substring(2, 2)
			g.DrawString(strng, fnt10, Me.BlackBrush, Me.CheckLeft + 395 - g.MeasureString(strng, fnt10).Width, Me.TPos + 191)

			strng = Me.PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText
			strng = Format(CDate(strng), Me._DateFormat)
			g.DrawString(strng, fnt10, Me.BlackBrush, Me.CheckLeft + 718 - g.MeasureString(strng, fnt10).Width, Me.TPos + 195)

			strng = Me.PrArgs.RpXML.SelectSingleNode("//Company/FEIN").InnerText
			g.DrawString(strng, fnt10, Me.BlackBrush, Me.CheckLeft + 716 - g.MeasureString(strng, fnt10).Width, Me.TPos + 263)

			'#### COMPANY ####
			strng = Me.PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
			strng = Me.ReduceSize(strng, 310.0!, fnt10)
			g.DrawString(strng, fnt10, Me.BlackBrush, Me.CheckLeft + 136, Me.TPos + 271)

			Dim adrCompany As New cPrAddress(Me.PrArgs.RpXML.SelectSingleNode("//Company"))
			For iCntr = 0 To adrCompany.Lines.GetUpperBound(0)
				strng = Me.ReduceSize(adrCompany.Lines(iCntr).ToUpper, 310.0!, fnt10)
				g.DrawString(strng, fnt10, Me.BlackBrush, Me.CheckLeft + 136, Me.TPos + 271 + (fnt10.Height * (iCntr + 1)))
			Next
		End If

		If Me.PrArgs.IsDisplayed Or Me._ShowCheck Then
			Dim sDollars As String
			Dim sPennies As String

			Dim strng As String
			Dim nodeWage As Xml.XmlNode

			' Y offset of the first employee row from TPos. Each row adds 33.5, so rows fall at
			' 488, 521.5, 555 and so on; the loop draws every Employee child of the page with no
			' limit on count.
			sngY = 488

			For Each nodeWage In nodePage.SelectNodes("Employee")
				' The name is the upper-cased first name, then the middle name's first letter if
				' the middle name is non-empty, then the last name, joined by single spaces, for
				' example "FIRST M LAST". A missing FirstName, MiddleName or LastName element
				' throws.
				Dim sName As String = nodeWage.SelectSingleNode("FirstName").InnerText.ToUpper
				strng = nodeWage.SelectSingleNode("MiddleName").InnerText.ToUpper
				If strng.Length > 0 Then
					strng = strng.Substring(0, 1)
					sName = sName & " " & strng & " " & nodeWage.SelectSingleNode("LastName").InnerText.ToUpper
				Else
					sName = sName & " " & nodeWage.SelectSingleNode("LastName").InnerText.ToUpper
				End If

				strng = nodeWage.SelectSingleNode("SSAN").InnerText
				If strng.Length > 0 Then
					' Each dash becomes a space, so the printed number keeps its length and
					' grouping, and nnn-nn-nnnn prints as nnn nn nnnn.
					strng = strng.Replace("-", " ")
				End If

				g.DrawString(strng, fnt10, Me.BlackBrush, Me.CheckLeft + 45, Me.TPos + sngY)

				' Centers the name in a 385-wide column starting at CheckLeft+192: a name 185
				' units wide gives sngX = 100 and starts at CheckLeft+292. A name wider than 385
				' makes sngX negative, so it starts left of the column.
				sngX = (385 - g.MeasureString(sName, fnt10).Width) / 2
				g.DrawString(sName, fnt10, Me.BlackBrush, Me.CheckLeft + (192 + sngX), Me.TPos + sngY)

				strng = nodeWage.SelectSingleNode("UIWages").InnerText
				' Same two-decimal split as on the primary page; each employee's amount
				' right-aligns at edges 719 and 755.
				strng = strng.Remove(strng.Length - 3, 1)
				sDollars = strng.Substring(0, strng.Length - 2)
				sPennies = strng.Substring(strng.Length - 2, 2)
				g.DrawString(sDollars, fnt10, Me.BlackBrush, Me.CheckLeft + 719 - g.MeasureString(sDollars, fnt10).Width, Me.TPos + sngY)
				g.DrawString(sPennies, fnt10, Me.BlackBrush, Me.CheckLeft + 755 - g.MeasureString(sPennies, fnt10).Width, Me.TPos + sngY)

				sngY += 33.5!
			Next

			' Footer line at TPos+956: the report-wide UI_SubjectWages on the left (edges 262 and
			' 298) and this page's own UIWages total on the right.
			strng = Me.PrArgs.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
			strng = strng.Remove(strng.Length - 3, 1)
			sDollars = strng.Substring(0, strng.Length - 2)
			sPennies = strng.Substring(strng.Length - 2, 2)
			g.DrawString(sDollars, fnt10, Me.BlackBrush, Me.CheckLeft + 262 - g.MeasureString(sDollars, fnt10).Width, Me.TPos + 956)
			g.DrawString(sPennies, fnt10, Me.BlackBrush, Me.CheckLeft + 298 - g.MeasureString(sPennies, fnt10).Width, Me.TPos + 956)

			' Looks the page up again by number instead of using nodePage; both reach the same
			' Page element, whose UIWages child must exist.
			strng = Me.PrArgs.RpXML.SelectSingleNode("//Page[@Number=" & Me.PrArgs.Page & "]/UIWages").InnerText
			strng = strng.Remove(strng.Length - 3, 1)
			sDollars = strng.Substring(0, strng.Length - 2)
			sPennies = strng.Substring(strng.Length - 2, 2)
			g.DrawString(sDollars, fnt10, Me.BlackBrush, Me.CheckLeft + 719 - g.MeasureString(sDollars, fnt10).Width, Me.TPos + 956)
			g.DrawString(sPennies, fnt10, Me.BlackBrush, Me.CheckLeft + 755 - g.MeasureString(sPennies, fnt10).Width, Me.TPos + 956)
		End If

		fnt10.Dispose()
		g = Nothing
	End Sub

	''' <summary>
	''' Disposes the font held in fnt, if any, and replaces it with fntNew.
	''' </summary>
	Private Sub SwapFont(ByRef fnt As Font, ByVal fntNew As Font)
		If fnt IsNot Nothing Then fnt.Dispose()
		' Because fnt is ByRef, the caller's variable now holds fntNew, and the caller owns it and
		' must dispose it, as both page methods do with fnt8.
		fnt = fntNew
	End Sub
End Class
