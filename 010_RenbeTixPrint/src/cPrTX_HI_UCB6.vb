Imports RenbeTix.Utilities
Imports RenbeTix.SharedConstants
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Xml
Imports Neodynamic.WinControls.BarcodeProfessional

''' <summary>
''' Renders one page per Print call, taking the page number, the XML data and the Graphics target
''' from pr_PrintArgs, so those must be filled in before Print runs.
''' </summary>
Public Class cPrTX_HI_UCB6
	Inherits cPrBase

	'---------------------------------------------------------------------
	'	11/13/2011: version 3.1.13.5
	'				Updated for unified worksheet format.
	'
	'---------------------------------------------------------------------

	'=====================================================================
	'	new block level variables
	'
	Private lb_DisplayCompany As Boolean
	''' <summary>
	''' Form-label layer flag, True for OutputType 1 and 2: when set it draws the static text, that
	''' is the title, the DO NOT FILE banner, the column headers and the line captions.
	''' lb_DisplayCompany, declared above, gates the company and period block in the same way.
	''' </summary>
	Private lb_DisplayForm As Boolean
	''' <summary>
	''' Wage-data layer flag, True for OutputType 1, 2 and 3: when set it draws the employee rows,
	''' totals, monthly counts and signatory values. All three flags keep their default False for
	''' any other OutputType, so only IsDisplayed can then make anything besides the not-available
	''' notice appear.
	''' </summary>
	Private lb_DisplayWageList As Boolean

	''' <summary>
	''' Keeps the print arguments in pr_PrintArgs, applies the default printer settings and then
	''' derives the three layer flags from OutputType.
	''' </summary>
	Public Sub New(ByVal au_PrArgs As cPrBase.PrArgsType)
		MyBase.New()

		pr_PrintArgs = au_PrArgs

		SetDefaultPrinterSettings()

		'-----------------------------------------------------------------
		'	set output flags
		'
		Select Case pr_PrintArgs.OutputType
			' Each case drops one more layer: 1 draws labels, company data and wages, 2 omits the
			' company data, and 3 draws the wage data alone.
			Case 1
				lb_DisplayCompany = True
				lb_DisplayForm = True
				lb_DisplayWageList = True

			Case 2
				lb_DisplayCompany = False
				lb_DisplayForm = True
				lb_DisplayWageList = True

			Case 3
				lb_DisplayCompany = False
				lb_DisplayForm = False
				lb_DisplayWageList = True

		End Select
	End Sub

	''' <summary>
	''' Page 1 is always the tax report page. Every other page number is treated as a continuation
	''' wage list, and its Page node is looked up first.
	''' </summary>
	Public Sub Print()
		Dim lo_PageNode As XmlNode

		' The XPath is built by concatenation, so Page 3 gives //Page[@Number=3]. If no Page
		' element carries that number the node is Nothing, and Print_WagelistX fails the first
		' time it reads from it. For page 1 the node is fetched but not used.
		lo_PageNode = pr_PrintArgs.RpXML.SelectSingleNode("//Page[@Number=" & pr_PrintArgs.Page & "]")

		If pr_PrintArgs.Page = 1 Then
			Print_TaxReport()
		Else
			Print_WagelistX(lo_PageNode)
		End If

	End Sub

	Public Sub Print_TaxReport()
		Dim li_ctr As Integer
		Dim ldt_Date As Date
		Dim li_EmployeeCount As Integer
		Dim lo_Font As Font
		Dim lo_EmployeeNode As XmlNode
		Dim lo_EmployeeNodes As XmlNodeList
		Dim ls_Temp As String
		Dim lf_xPos As Single
		Dim lf_yPos As Single
		Dim lo_AddressSegments As cPrAddress
		Dim ls_Data As String
		Dim ls_Wagebase As String
		Dim lo_Graphics As Graphics

		'-----------------------------------------------------------------
		'	adjust margins, if needed
		'
		pr_MarginLeft -= 28
		' These lines subtract from the shared fields instead of setting them, so each call on the
		' same instance moves the origin a further 28 units left and 23 units up. Every coordinate
		' below is an offset from pr_xAdjust and pr_yAdjust after this shift.
		pr_MarginTop -= 23
		pr_xAdjust -= 28
		pr_yAdjust -= 23

		lo_Graphics = pr_PrintArgs.Graphics

		'-----------------------------------------------------------------
		'	check print enabled flag
		'
		If Not pb_Print Then

			' When printing is disabled, the value Header returns becomes the y position of the
			' not-available notice. The method then returns before drawing any form content, after
			' the margin shift above has already been applied.
			lf_yPos = Header("", "", "None")
			lf_xPos = pr_xAdjust
			PrintNotAvailable(lf_xPos, lf_yPos)

			Exit Sub
		End If

		' Or evaluates both sides, so a displayed page draws every layer whatever OutputType is.
		' The two later sections follow the same pattern, each with its own flag.
		If pr_PrintArgs.IsDisplayed Or lb_DisplayForm Then
			'-------------------------------------------------------------
			'	Form title
			'
			lo_Font = New Font("Arial", 11, FontStyle.Bold)
			ls_Temp = pr_PrintArgs.RpXML.SelectSingleNode("//Title").InnerText
			' The XML title gets " -- WORKSHEET" appended. If the //Title node is missing, the
			' line above raises NullReferenceException when it reads InnerText.
			ls_Temp &= " -- WORKSHEET"

			lf_xPos = pr_xAdjust + 40
			lf_yPos = pr_yAdjust + 40

			lo_Graphics.DrawString(ls_Temp, lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			' The banner appears only on printed output with the form layer on, never on a
			' displayed page.
			If (lb_DisplayForm And pr_PrintArgs.IsDisplayed = False) Then
				ls_Temp = "** DO NOT FILE THIS FORM **"

				lf_xPos = pr_xAdjust + 325
				lf_yPos = pr_yAdjust + 63

				lo_Graphics.DrawString(ls_Temp, lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)
			End If

			'-------------------------------------------------------------
			'	Form headers
			'
			lo_Font.Dispose()
			' Each temporary bold font is disposed before the next size is created. pr_FontArial9
			' and pr_BrushBlack are used throughout but are not disposed in this method.
			lo_Font = New Font("Arial", 9, FontStyle.Bold)

			'-------------------------------------------------------------
			'	Company name and address
			'
			lf_xPos = pr_xAdjust + 102
			lf_yPos = pr_yAdjust + 151

			lo_Graphics.DrawString("Company Name and Address", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	Company Federal Id Number
			'
			lf_xPos = pr_xAdjust + 530
			lf_yPos = pr_yAdjust + 153

			lo_Graphics.DrawString("Federal I.D. Number", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	Account Number
			'
			lf_xPos = pr_xAdjust + 530
			lf_yPos = pr_yAdjust + 204

			lo_Graphics.DrawString("Account Number", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	For Qtr Ending
			'
			lf_xPos = pr_xAdjust + 575
			lf_yPos = pr_yAdjust + 233

			lo_Graphics.DrawString("For Quarter Ending", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	Delinquent After
			'
			lf_xPos = pr_xAdjust + 715
			lf_yPos = pr_yAdjust + 233

			lo_Graphics.DrawString("Delinquent After", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	1. Employee's SSA Number
			'
			lf_xPos = pr_xAdjust + 59
			lf_yPos = pr_yAdjust + 278

			lo_Graphics.DrawString("1. Employee's SSA #", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	2. Employee's Name
			'
			lf_xPos = pr_xAdjust + 227
			lf_yPos = pr_yAdjust + 278

			lo_Graphics.DrawString("2. Employee's Name (Last, First)", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	3. Total Qtr Wages Paid
			'
			lf_xPos = pr_xAdjust + 676
			lf_yPos = pr_yAdjust + 278

			lo_Graphics.DrawString("3. Total Qtr Wages Paid", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)


			lo_Font.Dispose()
			lo_Font = New Font("Arial", 8, FontStyle.Bold)

			'-------------------------------------------------------------
			'	Contribution Rate
			'
			lf_xPos = pr_xAdjust + 46
			lf_yPos = pr_yAdjust + 727

			lo_Graphics.DrawString("Contribution", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			lf_xPos = pr_xAdjust + 46
			lf_yPos = pr_yAdjust + 727 + 13

			lo_Graphics.DrawString("Rate", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	E & T Assessment Rate
			'
			lf_xPos = pr_xAdjust + 219
			lf_yPos = pr_yAdjust + 727

			lo_Graphics.DrawString("Employment & Tng Assessment", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			lf_xPos = pr_xAdjust + 219
			lf_yPos = pr_yAdjust + 727 + 13

			lo_Graphics.DrawString("Rate", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)


			'-------------------------------------------------------------
			'	4. Total Wages this page
			'
			lf_xPos = pr_xAdjust + 480
			lf_yPos = pr_yAdjust + 702

			lo_Graphics.DrawString("4. Total Wages on this page", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	5. Total Wages from other pages
			'
			lf_xPos = pr_xAdjust + 480
			lf_yPos = pr_yAdjust + 745

			lo_Graphics.DrawString("5. Total Wages from other pages", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	6. Total Wages paid this qtr
			'
			lf_xPos = pr_xAdjust + 382
			lf_yPos = pr_yAdjust + 771

			lo_Graphics.DrawString("6. Total Wages paid this quarter", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	7. Less Wages paid this qtr
			'
			lf_xPos = pr_xAdjust + 382
			lf_yPos = pr_yAdjust + 791

			lo_Graphics.DrawString("7. Less Wages paid this quarter", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			lf_xPos = pr_xAdjust + 395
			lf_yPos = pr_yAdjust + 791 + 12

			' The caption ends with "$" so that the wage base value, drawn at x 603 and y 792 by
			' the company section, reads as the amount that follows it.
			lo_Graphics.DrawString("in excess of year's first $", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	8. Net Taxable Wages
			'
			lf_xPos = pr_xAdjust + 382
			lf_yPos = pr_yAdjust + 821

			lo_Graphics.DrawString("8. Net Taxable Wages", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	9. Contributions Due
			'
			lf_xPos = pr_xAdjust + 382
			lf_yPos = pr_yAdjust + 846

			lo_Graphics.DrawString("9. Contributions Due", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	10. E & T Assessment Due
			'
			lf_xPos = pr_xAdjust + 382
			lf_yPos = pr_yAdjust + 871

			lo_Graphics.DrawString("10. E & T Assessment Due", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	11. Amount Due
			'
			lf_xPos = pr_xAdjust + 382
			lf_yPos = pr_yAdjust + 896

			lo_Graphics.DrawString("11. Amount Due", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	12. Overpayment
			'
			lf_xPos = pr_xAdjust + 382
			lf_yPos = pr_yAdjust + 921

			lo_Graphics.DrawString("12. Overpayment", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	13. Adjusted Contributions Due
			'
			lf_xPos = pr_xAdjust + 382
			lf_yPos = pr_yAdjust + 946

			lo_Graphics.DrawString("13. Adjusted Contributions Due", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	14. Penalty and Interest
			'
			lf_xPos = pr_xAdjust + 382
			lf_yPos = pr_yAdjust + 971

			lo_Graphics.DrawString("14. Penalty and Interest", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	15. Total Payment Due
			'
			lf_xPos = pr_xAdjust + 382
			lf_yPos = pr_yAdjust + 996

			lo_Graphics.DrawString("15. Total Payment Due", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	16. Total Remittance
			'
			lf_xPos = pr_xAdjust + 382
			lf_yPos = pr_yAdjust + 1021

			lo_Graphics.DrawString("16. Total Remittance", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	17. Number of employees
			'
			lf_xPos = pr_xAdjust + 47
			lf_yPos = pr_yAdjust + 779

			lo_Graphics.DrawString("17. Number of covered workers in the pay period", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			lf_xPos = pr_xAdjust + 65
			lf_yPos = pr_yAdjust + 791

			lo_Graphics.DrawString("including the 12th day of each month", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			lf_xPos = pr_xAdjust + 52
			lf_yPos = pr_yAdjust + 812

			' The month captions sit at x 52, 115 and 180. The monthly counts drawn later are
			' right-aligned at 107, 170 and 235 so that each one falls under its caption.
			lo_Graphics.DrawString("1st", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			lf_xPos = pr_xAdjust + 52
			lf_yPos = pr_yAdjust + 824

			lo_Graphics.DrawString("Month", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			lf_xPos = pr_xAdjust + 115
			lf_yPos = pr_yAdjust + 812

			lo_Graphics.DrawString("2nd", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			lf_xPos = pr_xAdjust + 115
			lf_yPos = pr_yAdjust + 824

			lo_Graphics.DrawString("Month", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			lf_xPos = pr_xAdjust + 180
			lf_yPos = pr_yAdjust + 812

			lo_Graphics.DrawString("3rd", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			lf_xPos = pr_xAdjust + 180
			lf_yPos = pr_yAdjust + 824

			lo_Graphics.DrawString("Month", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	Certification
			'
			lf_xPos = pr_xAdjust + 44
			lf_yPos = pr_yAdjust + 866

			lo_Graphics.DrawString("Certification", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)


			lo_Font.Dispose()
			' Certification captions use 7pt. Values are later drawn on the rows at y 910, 935 and
			' 960; the Signed By and Date rows get no value.
			lo_Font = New Font("Arial", 7, FontStyle.Bold)

			lf_xPos = pr_xAdjust + 44
			lf_yPos = pr_yAdjust + 889

			lo_Graphics.DrawString("Signed By:", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			lf_xPos = pr_xAdjust + 44
			lf_yPos = pr_yAdjust + 914

			lo_Graphics.DrawString("Print Name:", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			lf_xPos = pr_xAdjust + 44
			lf_yPos = pr_yAdjust + 939

			lo_Graphics.DrawString("Title:", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			lf_xPos = pr_xAdjust + 44
			lf_yPos = pr_yAdjust + 964

			lo_Graphics.DrawString("Telephone Number:", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			lf_xPos = pr_xAdjust + 44
			lf_yPos = pr_yAdjust + 989

			lo_Graphics.DrawString("Date:", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			lo_Font.Dispose()

		End If

		If pr_PrintArgs.IsDisplayed Or lb_DisplayCompany Then
			'-------------------------------------------------------------
			'	Company Name
			'
			ls_Temp = pr_PrintArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
			' The upper-cased name is passed to TruncateTextWidth with a width of 570 and the same
			' font it is drawn with.
			ls_Temp = TruncateTextWidth(ls_Temp, 570, pr_FontArial9)

			lf_xPos = pr_xAdjust + 102
			lf_yPos = pr_yAdjust + 171

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------------------------
			lo_AddressSegments = New cPrAddress(pr_PrintArgs.RpXML.SelectSingleNode("//Company"))

			'-------------------------------------------------------------
			'	Company Address
			'
			For li_ctr = 0 To lo_AddressSegments.Lines.GetUpperBound(0)

				ls_Temp = TruncateTextWidth(lo_AddressSegments.Lines(li_ctr).ToUpper, 560, pr_FontArial9)

				lf_xPos = pr_xAdjust + 102
				' Address lines stack under the name. Index 0 lands one pr_LineSpace9 below y 171,
				' index 1 two below, and so on. An empty Lines array has an upper bound of -1, so
				' the loop draws nothing.
				lf_yPos = pr_yAdjust + 171 + (pr_LineSpace9 * (li_ctr + 1))

				lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)
			Next

			'-------------------------------------------------------------
			'	Company Federal Id Number
			'
			ls_Temp = pr_PrintArgs.RpXML.SelectSingleNode("//Company/FEIN").InnerText.Replace("-", "")

			lf_xPos = pr_xAdjust + 709
			lf_yPos = pr_yAdjust + 151

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	Account Number
			'
			ls_Temp = pr_PrintArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText.Replace("-", "")
			' Spaces are removed as well as dashes, so "12 345-6" prints as 123456.
			ls_Temp = ls_Temp.Replace(" ", "")

			lf_xPos = pr_xAdjust + 700
			lf_yPos = pr_yAdjust + 202

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	For Qtr Ending
			'
			ldt_Date = pr_PrintArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText
			' The node text converts to Date implicitly, following current-culture parsing, and
			' text that cannot be parsed throws InvalidCastException. MMddyy prints six digits,
			' month then day then two-digit year, with no separators.
			ls_Temp = Format(ldt_Date, "MMddyy")

			lf_xPos = pr_xAdjust + 630
			lf_yPos = pr_yAdjust + 253

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	Delinquent After
			'
			ldt_Date = pr_PrintArgs.RpXML.SelectSingleNode("//ReportPeriod/DelinquentDate").InnerText
			' The delinquent date goes through the same implicit conversion and six-digit format,
			' and is placed 119 units to the right of the quarter-end date.
			ls_Temp = Format(ldt_Date, "MMddyy")

			lf_xPos = pr_xAdjust + 749
			lf_yPos = pr_yAdjust + 253

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	1. SSA Number
			'
			ls_Temp = pr_PrintArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText.Replace("-", "")
			' The same stripped account number is repeated in the lower block at y 707, beside the
			' period text.
			ls_Temp = ls_Temp.Replace(" ", "")

			lf_xPos = pr_xAdjust + 59
			lf_yPos = pr_yAdjust + 707

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	2. For Qtr Ending
			'
			ls_Temp = pr_PrintArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText.Substring(2, 2)
			ls_Temp &= "/" & pr_PrintArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText

			lf_xPos = pr_xAdjust + 221
			lf_yPos = pr_yAdjust + 707

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	Contribution Rate
			'
			ls_Temp = pr_PrintArgs.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText & " %"

			lf_xPos = pr_xAdjust + 140
			lf_yPos = pr_yAdjust + 741

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	E & T Rate
			'
			ls_Temp = pr_PrintArgs.RpXML.SelectSingleNode("//UIData/UI_ETA_Rate").InnerText & " %"

			lf_xPos = pr_xAdjust + 300
			lf_yPos = pr_yAdjust + 741

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)


			'-------------------------------------------------------------
			'	7. Wagebase
			'
			ls_Temp = pr_PrintArgs.RpXML.SelectSingleNode("//UIData/UI_Wagebase").InnerText
			' The wage base is formatted with at least five integer digits, so 9500 prints as
			' 09500 and 48100.5 prints as 48100.5. The decimal point is dropped when there is no
			' fractional part.
			ls_Temp = Format(CDec(ls_Temp), "#00000.#")

			lf_xPos = pr_xAdjust + 603
			lf_yPos = pr_yAdjust + 792

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	9. UI Tax Rate
			'
			ls_Temp = pr_PrintArgs.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText
			' The percentage becomes a fraction with four to seven decimals and no leading zero: a
			' rate of 2.4 gives 0.024, which prints as .0240.
			ls_Temp = Format(CDec(ls_Temp) / 100, "#.0000###")

			lf_xPos = pr_xAdjust + 603
			lf_yPos = pr_yAdjust + 842

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	10. ETA Tax Rate
			'
			ls_Temp = pr_PrintArgs.RpXML.SelectSingleNode("//UIData/UI_ETA_Rate").InnerText
			' The E & T rate goes through the same conversion, so 0.01 becomes 0.0001 and prints
			' as .0001.
			ls_Temp = Format(CDec(ls_Temp) / 100, "#.0000###")

			lf_xPos = pr_xAdjust + 603
			lf_yPos = pr_yAdjust + 867

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

		End If


		If pr_PrintArgs.IsDisplayed Or lb_DisplayWageList Then
			'-------------------------------------------------------------
			'	Employee List
			'
			li_EmployeeCount = 0

			' Employee rows here come only from Page 1. Continuation pages draw their own rows
			' through Print_WagelistX.
			lo_EmployeeNodes = pr_PrintArgs.RpXML.SelectNodes("//Page[@Number=1]/Employee")
			For Each lo_EmployeeNode In lo_EmployeeNodes

				' Rows start at y 297 and are 50.3 units apart, so the third employee (count 2)
				' lands at 297 + 100.6 = 397.6. Nothing caps the count here; the number of rows is
				' however many Employee nodes the Page 1 element holds.
				lf_yPos = pr_yAdjust + 297 + (CSng(li_EmployeeCount * 50.3))

				'---------------------------------------------------------
				'	print SSAN
				'
				ls_Temp = lo_EmployeeNode.SelectSingleNode("SSAN").InnerText

				ls_Temp = ls_Temp.Replace("-", "")

				lf_xPos = pr_xAdjust + 59

				lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

				'---------------------------------------------------------
				'	Name
				'
				ls_Temp = lo_EmployeeNode.SelectSingleNode("LastName").InnerText.ToUpper
				ls_Temp &= ", "
				ls_Temp &= lo_EmployeeNode.SelectSingleNode("FirstName").InnerText.ToUpper
				' The name is written as LAST, FIRST in upper case and limited to a width of 420,
				' starting at x 227.
				ls_Temp = TruncateTextWidth(ls_Temp, 420, pr_FontArial9)

				lf_xPos = pr_xAdjust + 227

				lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

				'----------------------------------------------------------
				'	UI Wages
				'
				ls_Temp = lo_EmployeeNode.SelectSingleNode("UIWages").InnerText

				' The wage text is right-aligned at x 822 by subtracting its measured width. It is
				' drawn exactly as stored, decimal point included, unlike the summary lines.
				lf_xPos = pr_xAdjust + 822 - lo_Graphics.MeasureString(ls_Temp, pr_FontArial9).Width

				lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

				li_EmployeeCount += 1

			Next

			'----------------------------------------------------------
			'	4. UI Wages This Page
			'
			ls_Temp = pr_PrintArgs.RpXML.SelectSingleNode("//Page[@Number=1]/UIWages").InnerText

			lf_xPos = pr_xAdjust + 822 - lo_Graphics.MeasureString(ls_Temp, pr_FontArial9).Width
			lf_yPos = pr_yAdjust + 701

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			'----------------------------------------------------------
			'	Calcs
			'
			ls_Data = pr_PrintArgs.RpXML.SelectSingleNode("//WageList/UIWages").InnerText

			ls_Wagebase = CStr(CDec(ls_Data) - CDec(ls_Temp))
			' Removing the point leaves the digits with the cents last, "850000". The split that
			' follows expects two decimal digits in the result and at least two characters in the
			' string.
			ls_Wagebase = ls_Wagebase.Replace(".", "")

			' All but the last two digits ("8500") are right-aligned at x 772, and the last two
			' ("00") at x 822, giving separate dollar and cent columns.
			ls_Temp = ls_Wagebase.Substring(0, ls_Wagebase.Length - 2)

			lf_xPos = pr_xAdjust + 772 - lo_Graphics.MeasureString(ls_Temp, pr_FontArial9).Width
			lf_yPos = pr_yAdjust + 743

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			ls_Temp = ls_Wagebase.Substring(ls_Wagebase.Length - 2, 2)

			lf_xPos = pr_xAdjust + 822 - lo_Graphics.MeasureString(ls_Temp, pr_FontArial9).Width
			lf_yPos = pr_yAdjust + 743

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)


			'-------------------------------------------------------------
			'	6. total wages this qtr.
			'
			ls_Data = ls_Data.Replace(".", "")

			ls_Temp = ls_Data.Substring(0, ls_Data.Length - 2)

			lf_xPos = pr_xAdjust + 772 - lo_Graphics.MeasureString(ls_Temp, pr_FontArial9).Width
			lf_yPos = pr_yAdjust + 768

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			ls_Temp = ls_Data.Substring(ls_Data.Length - 2, 2)

			lf_xPos = pr_xAdjust + 822 - lo_Graphics.MeasureString(ls_Temp, pr_FontArial9).Width
			lf_yPos = pr_yAdjust + 768

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	7. less wages paid this qtr
			'
			ls_Data = pr_PrintArgs.RpXML.SelectSingleNode("//UIData/UI_ExcessWages").InnerText
			ls_Data = ls_Data.Replace(".", "")

			ls_Temp = ls_Data.Substring(0, ls_Data.Length - 2)

			lf_xPos = pr_xAdjust + 772 - lo_Graphics.MeasureString(ls_Temp, pr_FontArial9).Width
			lf_yPos = pr_yAdjust + 793

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			ls_Temp = ls_Data.Substring(ls_Data.Length - 2, 2)

			lf_xPos = pr_xAdjust + 822 - lo_Graphics.MeasureString(ls_Temp, pr_FontArial9).Width
			lf_yPos = pr_yAdjust + 793

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	8. net taxable wages this qtr
			'
			ls_Data = pr_PrintArgs.RpXML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText
			ls_Data = ls_Data.Replace(".", "")

			ls_Temp = ls_Data.Substring(0, ls_Data.Length - 2)

			lf_xPos = pr_xAdjust + 772 - lo_Graphics.MeasureString(ls_Temp, pr_FontArial9).Width
			lf_yPos = pr_yAdjust + 818

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			ls_Temp = ls_Data.Substring(ls_Data.Length - 2, 2)

			lf_xPos = pr_xAdjust + 822 - lo_Graphics.MeasureString(ls_Temp, pr_FontArial9).Width
			lf_yPos = pr_yAdjust + 818

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	9. Contribution amount due
			'
			ls_Data = pr_PrintArgs.RpXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText
			' Contribution due uses the same split, so "75.00" becomes "7500" and prints as 75 and
			' 00.
			ls_Data = ls_Data.Replace(".", "")

			ls_Temp = ls_Data.Substring(0, ls_Data.Length - 2)

			lf_xPos = pr_xAdjust + 772 - lo_Graphics.MeasureString(ls_Temp, pr_FontArial9).Width
			lf_yPos = pr_yAdjust + 843

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			ls_Temp = ls_Data.Substring(ls_Data.Length - 2, 2)

			lf_xPos = pr_xAdjust + 822 - lo_Graphics.MeasureString(ls_Temp, pr_FontArial9).Width
			lf_yPos = pr_yAdjust + 843

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	10. Employment & Training Assessment
			'
			ls_Data = pr_PrintArgs.RpXML.SelectSingleNode("//UIData/UI_ETA_Amount").InnerText
			ls_Data = ls_Data.Replace(".", "")

			ls_Temp = ls_Data.Substring(0, ls_Data.Length - 2)

			lf_xPos = pr_xAdjust + 772 - lo_Graphics.MeasureString(ls_Temp, pr_FontArial9).Width
			lf_yPos = pr_yAdjust + 868

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			ls_Temp = ls_Data.Substring(ls_Data.Length - 2, 2)

			lf_xPos = pr_xAdjust + 822 - lo_Graphics.MeasureString(ls_Temp, pr_FontArial9).Width
			lf_yPos = pr_yAdjust + 868

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	11. Amount Due
			'
			ls_Data = pr_PrintArgs.RpXML.SelectSingleNode("//UIData/UI_CombinedTaxAmount").InnerText
			ls_Data = ls_Data.Replace(".", "")

			ls_Temp = ls_Data.Substring(0, ls_Data.Length - 2)

			lf_xPos = pr_xAdjust + 772 - lo_Graphics.MeasureString(ls_Temp, pr_FontArial9).Width
			lf_yPos = pr_yAdjust + 893

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			ls_Temp = ls_Data.Substring(ls_Data.Length - 2, 2)

			lf_xPos = pr_xAdjust + 822 - lo_Graphics.MeasureString(ls_Temp, pr_FontArial9).Width
			lf_yPos = pr_yAdjust + 893

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	12. OverPayment
			'
			ls_Data = pr_PrintArgs.RpXML.SelectSingleNode("//UIData/UI_Overpayment").InnerText
			ls_Data = ls_Data.Replace(".", "")

			ls_Temp = ls_Data.Substring(0, ls_Data.Length - 2)

			lf_xPos = pr_xAdjust + 772 - lo_Graphics.MeasureString(ls_Temp, pr_FontArial9).Width
			lf_yPos = pr_yAdjust + 918

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			ls_Temp = ls_Data.Substring(ls_Data.Length - 2, 2)

			lf_xPos = pr_xAdjust + 822 - lo_Graphics.MeasureString(ls_Temp, pr_FontArial9).Width
			lf_yPos = pr_yAdjust + 918

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	13. Amount Due - OverPayment
			'
			ls_Data = pr_PrintArgs.RpXML.SelectSingleNode("//UIData/UI_TaxMinusOverpayment").InnerText
			ls_Data = ls_Data.Replace(".", "")

			ls_Temp = ls_Data.Substring(0, ls_Data.Length - 2)

			lf_xPos = pr_xAdjust + 772 - lo_Graphics.MeasureString(ls_Temp, pr_FontArial9).Width
			lf_yPos = pr_yAdjust + 943

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			ls_Temp = ls_Data.Substring(ls_Data.Length - 2, 2)

			lf_xPos = pr_xAdjust + 822 - lo_Graphics.MeasureString(ls_Temp, pr_FontArial9).Width
			lf_yPos = pr_yAdjust + 943

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	14. Penalty and Interest
			'
			ls_Data = pr_PrintArgs.RpXML.SelectSingleNode("//UIData/UI_PenaltyAndInterest").InnerText
			' Penalty and interest go on row 968, between the adjusted contributions and the total
			' payment due.
			ls_Data = ls_Data.Replace(".", "")

			ls_Temp = ls_Data.Substring(0, ls_Data.Length - 2)

			lf_xPos = pr_xAdjust + 772 - lo_Graphics.MeasureString(ls_Temp, pr_FontArial9).Width
			lf_yPos = pr_yAdjust + 968

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			ls_Temp = ls_Data.Substring(ls_Data.Length - 2, 2)

			lf_xPos = pr_xAdjust + 822 - lo_Graphics.MeasureString(ls_Temp, pr_FontArial9).Width
			lf_yPos = pr_yAdjust + 968

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	15. Amount Due
			'
			ls_Data = pr_PrintArgs.RpXML.SelectSingleNode("//UIData/UI_TotalAmountDue").InnerText
			ls_Data = ls_Data.Replace(".", "")

			ls_Temp = ls_Data.Substring(0, ls_Data.Length - 2)

			lf_xPos = pr_xAdjust + 772 - lo_Graphics.MeasureString(ls_Temp, pr_FontArial9).Width
			lf_yPos = pr_yAdjust + 993

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			ls_Temp = ls_Data.Substring(ls_Data.Length - 2, 2)

			lf_xPos = pr_xAdjust + 822 - lo_Graphics.MeasureString(ls_Temp, pr_FontArial9).Width
			lf_yPos = pr_yAdjust + 993

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	16. Remittance
			'
			ls_Data = pr_PrintArgs.RpXML.SelectSingleNode("//UIData/UI_Remittance").InnerText
			' The remittance on row 1018 is the last money row on the page.
			ls_Data = ls_Data.Replace(".", "")

			ls_Temp = ls_Data.Substring(0, ls_Data.Length - 2)

			lf_xPos = pr_xAdjust + 772 - lo_Graphics.MeasureString(ls_Temp, pr_FontArial9).Width
			lf_yPos = pr_yAdjust + 1018

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			ls_Temp = ls_Data.Substring(ls_Data.Length - 2, 2)

			lf_xPos = pr_xAdjust + 822 - lo_Graphics.MeasureString(ls_Temp, pr_FontArial9).Width
			lf_yPos = pr_yAdjust + 1018

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	17. Employee
			'
			ls_Data = pr_PrintArgs.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText

			' The three monthly counts are printed as stored, right-aligned at x 107, 170 and 235
			' on row 840, under the 1st, 2nd and 3rd month captions.
			lf_xPos = pr_xAdjust + 107 - lo_Graphics.MeasureString(ls_Data, pr_FontArial9).Width
			lf_yPos = pr_yAdjust + 840

			lo_Graphics.DrawString(ls_Data, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			ls_Data = pr_PrintArgs.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText

			lf_xPos = pr_xAdjust + 170 - lo_Graphics.MeasureString(ls_Data, pr_FontArial9).Width
			lf_yPos = pr_yAdjust + 840

			lo_Graphics.DrawString(ls_Data, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			ls_Data = pr_PrintArgs.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText

			lf_xPos = pr_xAdjust + 235 - lo_Graphics.MeasureString(ls_Data, pr_FontArial9).Width
			lf_yPos = pr_yAdjust + 840

			lo_Graphics.DrawString(ls_Data, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)


			'-------------------------------------------------------------
			'	Certification
			'
			'-------------------------------------------------------------
			'	Certification: Signed By
			'
			ls_Data = pr_PrintArgs.RpXML.SelectSingleNode("//Signatory/Name").InnerText
			' The three signatory widths are chosen so each value ends near the same right edge:
			' 104 + 258 = 362, 74 + 288 = 362 and 141 + 222 = 363.
			ls_Data = TruncateTextWidth(ls_Data, 258, pr_FontArial9)

			lf_xPos = pr_xAdjust + 104
			lf_yPos = pr_yAdjust + 910

			lo_Graphics.DrawString(ls_Data, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	Certification: Title
			'
			ls_Data = pr_PrintArgs.RpXML.SelectSingleNode("//Signatory/Title").InnerText
			ls_Data = TruncateTextWidth(ls_Data, 288, pr_FontArial9)

			lf_xPos = pr_xAdjust + 74
			lf_yPos = pr_yAdjust + 935

			lo_Graphics.DrawString(ls_Data, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	Certification: Telephone
			'
			ls_Data = pr_PrintArgs.RpXML.SelectSingleNode("//Signatory/Telephone").InnerText
			ls_Data = TruncateTextWidth(ls_Data, 222, pr_FontArial9)

			lf_xPos = pr_xAdjust + 141
			lf_yPos = pr_yAdjust + 960

			lo_Graphics.DrawString(ls_Data, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

		End If

		' This only drops the local reference. The Graphics object stays with pr_PrintArgs and is
		' not disposed here.
		lo_Graphics = Nothing

	End Sub

	''' <summary>
	''' Draws a continuation page for the employees under ax_PageNode. It repeats page 1's header
	''' layout, adds a page-of-pages counter and prints a single page total at the bottom.
	''' </summary>
	Public Sub Print_WagelistX(ByVal ax_PageNode As XmlNode)
		Dim li_ctr As Integer
		Dim ldt_Date As Date
		Dim li_EmployeeCount As Integer
		Dim lo_Font As Font
		Dim lo_EmployeeNode As XmlNode
		Dim lo_EmployeeNodes As XmlNodeList
		Dim ls_Temp As String
		Dim lf_xPos As Single
		Dim lf_yPos As Single
		Dim lo_AddressSegments As cPrAddress
		Dim lo_Graphics As Graphics

		'-------------------------------------------------------------
		'	adjust margins
		''
		pr_MarginLeft -= 28
		' This is the same cumulative 28 and 23 unit shift as on page 1. Print calls only one of
		' the two page methods, so a single Print call shifts the fields once.
		pr_MarginTop -= 23
		pr_xAdjust -= 28
		pr_yAdjust -= 23

		lo_Graphics = pr_PrintArgs.Graphics

		'-------------------------------------------------------------
		'	check print enabled flag
		'
		If Not pb_Print Then

			' With printing disabled, the page gets only the header and the not-available notice,
			' exactly as page 1 does.
			lf_yPos = Header("", "", "None")
			lf_xPos = pr_xAdjust
			PrintNotAvailable(lf_xPos, lf_yPos)

			Exit Sub
		End If

		If pr_PrintArgs.IsDisplayed Or lb_DisplayForm Then
			'-------------------------------------------------------------
			'	Form title
			'
			lo_Font = New Font("Arial", 11, FontStyle.Bold)
			ls_Temp = pr_PrintArgs.RpXML.SelectSingleNode("//Title").InnerText
			' The heading drawn is this fixed string, not the XML title, and it starts at x 235
			' instead of 40.
			ls_Temp = "Employer's Quarterly Report of Wages -- WORKSHEET"

			lf_xPos = pr_xAdjust + 235
			lf_yPos = pr_yAdjust + 40

			lo_Graphics.DrawString(ls_Temp, lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			If (lb_DisplayForm And pr_PrintArgs.IsDisplayed = False) Then
				ls_Temp = "** DO NOT FILE THIS FORM **"

				lf_xPos = pr_xAdjust + 325
				lf_yPos = pr_yAdjust + 63

				lo_Graphics.DrawString(ls_Temp, lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)
			End If

			'-------------------------------------------------------------
			'	Form headers
			'
			lo_Font.Dispose()
			lo_Font = New Font("Arial", 9, FontStyle.Bold)

			'-------------------------------------------------------------
			'	Page Number
			'
			lf_xPos = pr_xAdjust + 622
			lf_yPos = pr_yAdjust + 87

			' The "Page No." and "of" captions flank the numbers drawn in the wage section: the
			' current page number ends at x 738 and the total starts at x 776.
			lo_Graphics.DrawString("Page No.", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			lf_xPos = pr_xAdjust + 746
			lf_yPos = pr_yAdjust + 87

			lo_Graphics.DrawString("of", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	Company name and address
			'
			lf_xPos = pr_xAdjust + 102
			lf_yPos = pr_yAdjust + 151

			lo_Graphics.DrawString("Company Name and Address", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	Company Federal Id Number
			'
			lf_xPos = pr_xAdjust + 530
			lf_yPos = pr_yAdjust + 153

			lo_Graphics.DrawString("Federal I.D. Number", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	Account Number
			'
			lf_xPos = pr_xAdjust + 530
			lf_yPos = pr_yAdjust + 204

			lo_Graphics.DrawString("Account Number", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	For Qtr Ending
			'
			lf_xPos = pr_xAdjust + 575
			lf_yPos = pr_yAdjust + 233

			lo_Graphics.DrawString("For Quarter Ending", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	Delinquent After
			'
			lf_xPos = pr_xAdjust + 715
			lf_yPos = pr_yAdjust + 233

			lo_Graphics.DrawString("Delinquent After", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	1. Employee's SSA Number
			'
			lf_xPos = pr_xAdjust + 59
			lf_yPos = pr_yAdjust + 278

			lo_Graphics.DrawString("1. Employee's SSA #", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	2. Employee's Name
			'
			lf_xPos = pr_xAdjust + 227
			lf_yPos = pr_yAdjust + 278

			lo_Graphics.DrawString("2. Employee's Name (Last, First)", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	3. Total Qtr Wages Paid
			'
			lf_xPos = pr_xAdjust + 676
			lf_yPos = pr_yAdjust + 278

			lo_Graphics.DrawString("3. Total Qtr Wages Paid", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)


			'-------------------------------------------------------------
			'	4. Total Wages This Page Only
			'
			lf_xPos = pr_xAdjust + 445
			lf_yPos = pr_yAdjust + 1001

			' This page has no summary block, so the page total caption sits at y 1001, near the
			' bottom.
			lo_Graphics.DrawString("4. Total Wages This Page Only", lo_Font, pr_BrushBlack, lf_xPos, lf_yPos)

			lo_Font.Dispose()

		End If

		' This is the same company and period block as on page 1, with several coordinates shifted
		' by one to three units.
		If pr_PrintArgs.IsDisplayed Or lb_DisplayCompany Then
			'-------------------------------------------------------------
			'	Company Name
			'
			ls_Temp = pr_PrintArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
			ls_Temp = TruncateTextWidth(ls_Temp, 570, pr_FontArial9)

			lf_xPos = pr_xAdjust + 102
			lf_yPos = pr_yAdjust + 171

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------------------------
			lo_AddressSegments = New cPrAddress(pr_PrintArgs.RpXML.SelectSingleNode("//Company"))

			'-------------------------------------------------------------
			'	Company Address
			'
			For li_ctr = 0 To lo_AddressSegments.Lines.GetUpperBound(0)

				ls_Temp = TruncateTextWidth(lo_AddressSegments.Lines(li_ctr).ToUpper, 560, pr_FontArial9)

				lf_xPos = pr_xAdjust + 102
				lf_yPos = pr_yAdjust + 171 + (pr_LineSpace9 * (li_ctr + 1))

				lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)
			Next

			'-------------------------------------------------------------
			'	Company Federal Id Number
			'
			ls_Temp = pr_PrintArgs.RpXML.SelectSingleNode("//Company/FEIN").InnerText.Replace("-", "")

			lf_xPos = pr_xAdjust + 711
			lf_yPos = pr_yAdjust + 150

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	Account Number
			'
			ls_Temp = pr_PrintArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText.Replace("-", "")
			ls_Temp = ls_Temp.Replace(" ", "")

			lf_xPos = pr_xAdjust + 702
			lf_yPos = pr_yAdjust + 200

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	For Qtr Ending
			'
			ldt_Date = pr_PrintArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText
			ls_Temp = Format(ldt_Date, "MMddyy")

			lf_xPos = pr_xAdjust + 631
			lf_yPos = pr_yAdjust + 252

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			'-------------------------------------------------------------
			'	Delinquent After
			'
			ldt_Date = pr_PrintArgs.RpXML.SelectSingleNode("//ReportPeriod/DelinquentDate").InnerText
			ls_Temp = Format(ldt_Date, "MMddyy")

			lf_xPos = pr_xAdjust + 752
			lf_yPos = pr_yAdjust + 252

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

		End If

		' Page numbers leave out the tax report page, so Page 3 with LastPage 4 prints "2 of 3".
		' The integer results convert to String implicitly when assigned to ls_Temp.
		If pr_PrintArgs.IsDisplayed Or lb_DisplayWageList Then
			'-------------------------------------------------------------
			'	Page Number
			'
			ls_Temp = pr_PrintArgs.Page - 1

			lf_xPos = pr_xAdjust + 738 - lo_Graphics.MeasureString(ls_Temp, pr_FontArial9).Width
			lf_yPos = pr_yAdjust + 85

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

			' LastPage must convert with CInt, or the conversion throws. Its value minus one is
			' the number of continuation pages.
			ls_Temp = CInt(pr_PrintArgs.RpXML.SelectSingleNode("//WageList/LastPage").InnerText) - 1

			lf_xPos = pr_xAdjust + 776
			lf_yPos = pr_yAdjust + 85

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)


			'-------------------------------------------------------------
			'	Employee List
			'
			li_EmployeeCount = 0

			' The relative XPath "Employee" selects only the children of this page's node. If the
			' node is Nothing, this line raises NullReferenceException.
			lo_EmployeeNodes = ax_PageNode.SelectNodes("Employee")
			For Each lo_EmployeeNode In lo_EmployeeNodes

				' The rows use the same 50.3-unit spacing from y 297 as on page 1.
				lf_yPos = pr_yAdjust + 297 + (CSng(li_EmployeeCount * 50.3))

				'---------------------------------------------------------
				'	print SSAN
				'
				ls_Temp = lo_EmployeeNode.SelectSingleNode("SSAN").InnerText

				ls_Temp = ls_Temp.Replace("-", "")

				lf_xPos = pr_xAdjust + 59

				lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

				'---------------------------------------------------------
				'	Name
				'
				ls_Temp = lo_EmployeeNode.SelectSingleNode("LastName").InnerText.ToUpper
				ls_Temp &= ", "
				ls_Temp &= lo_EmployeeNode.SelectSingleNode("FirstName").InnerText.ToUpper
				ls_Temp = TruncateTextWidth(ls_Temp, 420, pr_FontArial9)

				lf_xPos = pr_xAdjust + 227

				lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

				'----------------------------------------------------------
				'	UI Wages
				'
				ls_Temp = lo_EmployeeNode.SelectSingleNode("UIWages").InnerText

				lf_xPos = pr_xAdjust + 822 - lo_Graphics.MeasureString(ls_Temp, pr_FontArial9).Width

				lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

				li_EmployeeCount += 1

			Next

			'----------------------------------------------------------
			'	4. UI Wages This Page
			'
			ls_Temp = ax_PageNode.SelectSingleNode("UIWages").InnerText

			' The page total comes from this page's own UIWages child and is right-aligned at x
			' 822 on row 998, printed as stored with its decimal point.
			lf_xPos = pr_xAdjust + 822 - lo_Graphics.MeasureString(ls_Temp, pr_FontArial9).Width
			lf_yPos = pr_yAdjust + 998

			lo_Graphics.DrawString(ls_Temp, pr_FontArial9, pr_BrushBlack, lf_xPos, lf_yPos)

		End If

		' Only the local reference is released; the Graphics object itself stays with
		' pr_PrintArgs.
		lo_Graphics = Nothing

	End Sub

End Class
