' Draws a two-layout state quarterly wage report onto the Graphics object passed in PrArgs,
' reading every value from the report XML in PrArgs.RpXML. Print looks up the Page element whose
' Number equals PrArgs.Page and hands it to RepPg1 for page 1 or to RepPgN for every later page.
' Each page method draws in up to two layers: the blank form (labels, boxes, rules) and the
' variable data (company, period, employee rows, totals). The constructor sets three flags from
' the output type, and each layer is gated by those flags or by PrArgs.IsDisplayed. Both page
' methods shift the inherited PrintPos/DataPos origins and replace the inherited PS_GoodColor
' brush before drawing.
Option Strict On
Option Explicit On 

Imports System.Xml

''' <summary>
''' Report printer built on cPrBase, which supplies the shared position fields, fonts, helpers and
''' the employer check used below.
''' </summary>
Public Class cPrTX_VT_C101
	Inherits cPrBase
	''' <summary>
	''' True only for OutputTypes.All; when set, the blank form layout (labels, boxes, rules) is
	''' drawn on both page layouts.
	''' </summary>
	Private bWageR As Boolean
	''' <summary>
	''' True for All and Wage; on page 1 it gates the company, period, rate and scan-line data, and
	''' on later pages it is one of the flags that allow the data layer.
	''' </summary>
	Private bWage As Boolean
	''' <summary>
	''' True for All, Wage and Cover; on page 1 it gates the employee rows and the money lines, and
	''' on later pages it also allows the data layer.
	''' </summary>
	Private bCover As Boolean
	Private strDateFormat As String = "MM/dd/yy"
	''' <summary>
	''' Stores the arguments before SetBaseValues runs, because the base initialisation and
	''' everything later read PrArgs. An OutputType other than the three handled cases leaves all
	''' three flags False, so the methods then draw only when PrArgs.IsDisplayed is set.
	''' </summary>
	Public Sub New(ByVal au_PrArgs As PrArgsType)
		PrArgs = au_PrArgs
		SetBaseValues()
		Select Case PrArgs.OutputType
			Case OutputTypes.All
				bWageR = True
				bWage = True
				bCover = True
			Case OutputTypes.Wage
				bWageR = False
				bWage = True
				bCover = True
			Case OutputTypes.Cover
				bWageR = False
				bWage = False
				bCover = True
		End Select
	End Sub
	Public Sub Print()
		Dim RepNodes As XmlNode = PrArgs.RpXML.SelectSingleNode("//Page[@Number=" & PrArgs.Page & "]")

		' Page 1 carries the full contribution form with the totals block; every other page uses
		' the shorter continuation layout of RepPgN.
		If PrArgs.Page = 1 Then
			' First page of the report
			RepPg1(RepNodes)
		Else
			' Second or more page of the report
			RepPgN(RepNodes)
		End If

	End Sub
	''' <summary>
	''' The first page of the report
	''' </summary>
	Friend Sub RepPg1(ByVal PgNode As XmlNode)
		Dim g As Graphics
		Dim intShading As Integer
		Dim brColor_BG As Brush
		Dim fnArial, fnOCR, fnOCR_Small As Font
		Dim p1, p2, pTable As Pen
		Dim clrBack As Color
		Dim n As XmlNode
		Dim s As String
		Dim i, j As Integer
		Dim sngTmpX, sngTmpY As Single
		Dim AddressA As cPrAddress
		' Dash pattern for p2, in multiples of the pen width: 4 units drawn, then 2 units skipped;
		' p2 draws the long dashed line across the page at Y+747.
		Dim dashValues() As Single = {4, 2}

		' Moves both origins 25 units up and left before any drawing. The subtraction acts on the
		' shared base fields, so a second call on the same instance without resetting them moves
		' the origins another 25.
		PrintPosX -= 25
		PrintPosY -= 25
		DataPosX -= 25
		DataPosY -= 25

		' Converts the user's shading percentage into a grey level: Shading 100 gives 225, Shading
		' 90 gives 235, and any Shading below 95 would exceed 255 (Shading 50 gives 275) and is
		' capped at 255, which is white.
		intShading = 225 + (100 - PrArgs.Shading)
		If intShading > 255 Then
			intShading = 255
			If intShading < 0 Then
				intShading = 0
			End If
		End If
		' Opaque grey used by every FillRectangle band on this page; all three colour channels
		' share the same value, so the fill is always neutral grey.
		clrBack = Color.FromArgb(255, intShading, intShading, intShading)
		' PS_GoodColor is the inherited text and fill brush; it is replaced here on every call,
		' and all labels and data on the page are drawn with it.
		PS_GoodColor = New SolidBrush(Color.Black)
		brColor_BG = New SolidBrush(clrBack)

		' The OCR-A family comes from PrArgs; the 10-point font draws most data, the 7.5-point
		' font only the wage base and the rate text.
		fnOCR = New Font(PrArgs.FontFamily_OCRA, 10, FontStyle.Regular)
		fnOCR_Small = New Font(PrArgs.FontFamily_OCRA, 7.5, FontStyle.Regular)

		p1 = New Pen(Color.Black)
		pTable = New Pen(Color.Black)
		' Dotted pen used for the outline of the warning box and the two thin separators inside
		' the Social Security column.
		pTable.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot

		p2 = New Pen(Color.Black)
		p2.DashStyle = Drawing2D.DashStyle.Custom
		p2.DashPattern = dashValues

		g = PrArgs.Graphics

		' Check if the employer has an Unemployment Insurance number
		If Not HasUINumber Then
			sngTmpY = Header("", "", "None")

			sngTmpX = DataPosX
			NoPermission(sngTmpX, sngTmpY)

			DisposeAll(brColor_BG, fnOCR, fnOCR_Small, p1, pTable, p2)
			Exit Sub
		End If

		' The form layer is drawn when the page is shown on screen or when every part is requested
		' (bWageR is only set for OutputTypes.All).
		If PrArgs.IsDisplayed Or bWageR Then

			'*******************************************************************************
			' Print the form
			'*******************************************************************************
			' In VT, this report is not preprinted

			fnArial = New Font("Arial", 8, FontStyle.Bold)

			' Write the header information
			sngTmpX = PrintPosX + 46
			sngTmpY = PrintPosY + 23
			g.DrawString("EMPLOYER'S QUARTERLY WAGE", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			sngTmpX = PrintPosX + 46
			sngTmpY = PrintPosY + 38
			g.DrawString("     & CONTRIBUTION REPORT", fnArial, PS_GoodColor, sngTmpX, sngTmpY)

			fnArial.Dispose()
			fnArial = New Font("Arial", 9, FontStyle.Bold)

			s = "VERMONT DEPARTMENT OF LABOR"
			' Right-aligns each of the four agency lines at X+790: the measured width of the text
			' is subtracted from that edge, so lines of different lengths end at the same place.
			sngTmpX = PrintPosX + 790 - g.MeasureString(s, fnArial).Width
			sngTmpY = PrintPosY + 22
			g.DrawString(s, fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			s = "Attn: Employer Services"
			sngTmpX = PrintPosX + 790 - g.MeasureString(s, fnArial).Width
			sngTmpY = PrintPosY + 37
			g.DrawString(s, fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			s = "P.O. Box 488"
			sngTmpX = PrintPosX + 790 - g.MeasureString(s, fnArial).Width
			sngTmpY = PrintPosY + 54
			g.DrawString(s, fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			s = "Montpelier, Vermont 05601-0488"
			sngTmpX = PrintPosX + 790 - g.MeasureString(s, fnArial).Width
			sngTmpY = PrintPosY + 71
			g.DrawString(s, fnArial, PS_GoodColor, sngTmpX, sngTmpY)


			sngTmpX = PrintPosX + 184
			sngTmpY = PrintPosY + 72
			' Dotted box that frames the two warning lines drawn just below it (box spans Y+72 to
			' Y+110).
			g.DrawRectangle(pTable, sngTmpX, sngTmpY, 380, 38)

			fnArial.Dispose()
			fnArial = New Font("Arial", 8.75, FontStyle.Bold)
			sngTmpX = PrintPosX + 215
			sngTmpY = PrintPosY + 81
			g.DrawString("TO ENSURE PROPER CREDIT TO YOUR ACCOUNT,", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			sngTmpX = PrintPosX + 193
			sngTmpY = PrintPosY + 93
			g.DrawString("DEPARTMENT COPY MUST BE RETURNED WITH PAYMENT.", fnArial, PS_GoodColor, sngTmpX, sngTmpY)

			fnArial.Dispose()
			fnArial = New Font("Arial", 7.5, FontStyle.Bold)
			sngTmpX = PrintPosX + 50
			sngTmpY = PrintPosY + 159
			g.DrawString("INDICATE THE NAME AND ADDRESS OF YOUR BUSINESS BELOW.", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			sngTmpX = PrintPosX + 50
			sngTmpY = PrintPosY + 171
			g.DrawString("PLEASE CHECK THIS BOX IF THIS IS A NEW MAILING ADDRESS.", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			sngTmpX = PrintPosX + 412
			sngTmpY = PrintPosY + 162
			' Empty 19×19 check box to the right of the two address lines above.
			g.DrawRectangle(p1, sngTmpX, sngTmpY, 19, 19)

			sngTmpX = PrintPosX + 50
			sngTmpY = PrintPosY + 203
			' Address box (Y+203 to Y+309); the company name and address data are later drawn
			' inside it from DataPosY+220.
			g.DrawRectangle(p1, sngTmpX, sngTmpY, 469, 106)

			fnArial.Dispose()
			fnArial = New Font("Arial", 12, FontStyle.Bold)
			sngTmpX = PrintPosX + 550
			sngTmpY = PrintPosY + 163
			g.DrawString("Department", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			sngTmpX = PrintPosX + 581
			sngTmpY = PrintPosY + 182
			g.DrawString("Copy", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			sngTmpX = PrintPosX + 565
			sngTmpY = PrintPosY + 217
			g.DrawString("PLEASE", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			sngTmpX = PrintPosX + 565
			sngTmpY = PrintPosY + 235
			g.DrawString("DO NOT", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			sngTmpX = PrintPosX + 581
			sngTmpY = PrintPosY + 254
			g.DrawString("SEND", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			sngTmpX = PrintPosX + 552
			sngTmpY = PrintPosY + 272
			g.DrawString("PHOTOCOPY", fnArial, PS_GoodColor, sngTmpX, sngTmpY)


			sngTmpX = PrintPosX + 695
			sngTmpY = PrintPosY + 156
			' Right-hand block of five labelled cells. Each cell is 28 units tall: the label is
			' placed 2 units below each rule at 184, 212, 240 and 268, and the data values in the
			' variable section land in these cells.
			g.DrawRectangle(p1, sngTmpX, sngTmpY, 121, 143)

			fnArial.Dispose()
			fnArial = New Font("Arial", 6, FontStyle.Regular)
			sngTmpX = PrintPosX + 698
			sngTmpY = PrintPosY + 158
			g.DrawString("EMPLOYER NUMBER", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			sngTmpX = PrintPosX + 695
			sngTmpY = PrintPosY + 184
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX + 121, sngTmpY)

			sngTmpX = PrintPosX + 698
			sngTmpY = PrintPosY + 186
			g.DrawString("EMPLOYER NAME", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			sngTmpX = PrintPosX + 695
			sngTmpY = PrintPosY + 212
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX + 121, sngTmpY)

			sngTmpX = PrintPosX + 698
			sngTmpY = PrintPosY + 214
			g.DrawString("Q-YR", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			sngTmpX = PrintPosX + 695
			sngTmpY = PrintPosY + 240
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX + 121, sngTmpY)

			sngTmpX = PrintPosX + 698
			sngTmpY = PrintPosY + 242
			g.DrawString("QUARTER ENDING", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			sngTmpX = PrintPosX + 695
			sngTmpY = PrintPosY + 268
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX + 121, sngTmpY)

			sngTmpX = PrintPosX + 698
			sngTmpY = PrintPosY + 270
			g.DrawString("DUE DATE", fnArial, PS_GoodColor, sngTmpX, sngTmpY)


			sngTmpX = PrintPosX + 31
			sngTmpY = PrintPosY + 313
			' Outer frame of the employee table, from Y+313 to Y+697; the footer boxes start
			' exactly at its lower edge (325+337+35 = 697).
			g.DrawRectangle(p1, sngTmpX, sngTmpY, 788, 384)

			fnArial.Dispose()
			fnArial = New Font("Arial", 8, FontStyle.Regular)
			s = "EMPLOYEE WAGE DATA FOR THIS QUARTER (Please type or print entries IN BLACK or BLUE INK only)"
			sngTmpX = PrintPosX + 169
			sngTmpY = PrintPosY + 317
			g.DrawString(s, fnArial, PS_GoodColor, sngTmpX, sngTmpY)

			sngTmpX = PrintPosX + 31
			sngTmpY = PrintPosY + 332
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX + 788, sngTmpY)

			fnArial.Dispose()
			fnArial = New Font("Arial", 7, FontStyle.Regular)

			sngTmpX = PrintPosX + 33
			sngTmpY = PrintPosY + 334
			g.DrawString("1. SOCIAL SECURITY", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			sngTmpX = PrintPosX + 33
			sngTmpY = PrintPosY + 343
			g.DrawString("          NUMBER", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			sngTmpX = PrintPosX + 69
			sngTmpY = PrintPosY + 354
			' The two dotted separators at X+69 and X+98 divide the Social Security column, which
			' ends at the solid rule at X+144.
			g.DrawLine(pTable, sngTmpX, sngTmpY, sngTmpX, sngTmpY + 343)

			sngTmpX = PrintPosX + 98
			sngTmpY = PrintPosY + 354
			g.DrawLine(pTable, sngTmpX, sngTmpY, sngTmpX, sngTmpY + 343)

			sngTmpX = PrintPosX + 144
			sngTmpY = PrintPosY + 332
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX, sngTmpY + 365)

			sngTmpX = PrintPosX + 214
			sngTmpY = PrintPosY + 338
			g.DrawString("2. EMPLOYEE'S NAME (Last, First, Middle Initial)", fnArial, PS_GoodColor, sngTmpX, sngTmpY)

			sngTmpX = PrintPosX + 543
			sngTmpY = PrintPosY + 332
			' This rule runs 390 units, 25 more than its neighbours, so it continues past the
			' table bottom and divides the footer boxes below it.
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX, sngTmpY + 390)

			sngTmpX = PrintPosX + 545
			sngTmpY = PrintPosY + 334
			g.DrawString("3. TOTAL GROSS WAGES", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			sngTmpX = PrintPosX + 545
			sngTmpY = PrintPosY + 343
			g.DrawString("    PAID THIS QUARTER", fnArial, PS_GoodColor, sngTmpX, sngTmpY)

			sngTmpX = PrintPosX + 671
			sngTmpY = PrintPosY + 332
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX, sngTmpY + 365)
			sngTmpX = PrintPosX + 673
			sngTmpY = PrintPosY + 338
			g.DrawString("4. H/S", fnArial, PS_GoodColor, sngTmpX, sngTmpY)

			sngTmpX = PrintPosX + 705
			sngTmpY = PrintPosY + 332
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX, sngTmpY + 365)
			sngTmpX = PrintPosX + 705
			sngTmpY = PrintPosY + 334
			g.DrawString("5. HOURLY", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			sngTmpX = PrintPosX + 704
			sngTmpY = PrintPosY + 343
			g.DrawString("      RATE", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			sngTmpX = PrintPosX + 759
			sngTmpY = PrintPosY + 332
			' 343+22 gives the same 365-unit length as the other column rules; this one separates
			' the rate and gender columns.
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX, sngTmpY + 343 + 22)
			sngTmpX = PrintPosX + 761
			sngTmpY = PrintPosY + 334
			g.DrawString("6. GENDER", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			sngTmpX = PrintPosX + 761
			sngTmpY = PrintPosY + 343
			g.DrawString("      M - F", fnArial, PS_GoodColor, sngTmpX, sngTmpY)

			' Employee box
			sngTmpX = PrintPosX + 31
			sngTmpY = PrintPosY + 354
			' Top rule of the employee rows at Y+354; the loop below adds 15 more rules, 21.5
			' units apart.
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX + 788, sngTmpY)

			' Rule i sits at 354 + 21.5·i, so i = 1 gives 375.5 and i = 15 gives 676.5. The
			' employee data uses the same 21.5 step starting at DataPosY+356, so row k of data
			' falls in the band above rule k+1.
			For i = 1 To 15
				sngTmpX = PrintPosX + 31
				sngTmpY = PrintPosY + 354 + 21.5! * i
				g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX + 788, sngTmpY)
			Next i

			sngTmpX = PrintPosX + 31
			' 325 + 337 + 35 = 697, the bottom edge of the table frame; the same sum anchors every
			' footer element so they move together.
			sngTmpY = PrintPosY + (325 + 337 + 35)
			g.DrawRectangle(p1, sngTmpX, sngTmpY, 150, 25)

			fnArial.Dispose()
			fnArial = New Font("Arial", 7.75, FontStyle.Bold)
			sngTmpX = PrintPosX + (2 * 17)
			sngTmpY = PrintPosY + (9 + 325 + 337 + 35)
			' The blank after "of" is filled in the data section with the LastPage value from the
			' XML.
			g.DrawString("7. PAGE 1 of ____ PAGE", fnArial, PS_GoodColor, sngTmpX, sngTmpY)

			sngTmpX = PrintPosX + 437
			sngTmpY = PrintPosY + (325 + 337 + 35)
			g.DrawRectangle(p1, sngTmpX, sngTmpY, 234, 25)
			sngTmpX = PrintPosX + (437 + 4)
			sngTmpY = PrintPosY + (2 + 325 + 337 + 35)
			g.DrawString("TOTAL WAGES", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			sngTmpX = PrintPosX + (437 + 4)
			sngTmpY = PrintPosY + (12 + 325 + 337 + 35)
			g.DrawString("    THIS PAGE", fnArial, PS_GoodColor, sngTmpX, sngTmpY)

			sngTmpX = PrintPosX + 529
			sngTmpY = PrintPosY + (7 + 325 + 337 + 35)
			' Calls the inherited Print_Amount with the footer position inside the "TOTAL WAGES
			' THIS PAGE" box and 10 as its third argument.
			Print_Amount(sngTmpX, sngTmpY, 10)

			fnArial.Dispose()
			fnArial = New Font("Arial", 8, FontStyle.Regular)
			sngTmpX = PrintPosX + 692
			sngTmpY = PrintPosY + (7 + 325 + 337 + 35)
			g.DrawString("C-101 (11/07)", fnArial, PS_GoodColor, sngTmpX, sngTmpY)


			sngTmpX = PrintPosX + 25
			sngTmpY = PrintPosY + 747
			' Dashed line with the 4-on, 2-off pattern across the full width, separating the upper
			' table area from the lower block that starts at Y+772.
			g.DrawLine(p2, sngTmpX, sngTmpY, sngTmpX + 800, sngTmpY)

			sngTmpX = PrintPosX + 31
			sngTmpY = PrintPosY + 772
			g.DrawRectangle(p1, sngTmpX, sngTmpY, 791, 263)

			sngTmpX = PrintPosX + 32
			sngTmpY = PrintPosY + 776
			g.DrawString("EMPLOYER NUMBER:", fnArial, PS_GoodColor, sngTmpX, sngTmpY)

			sngTmpX = PrintPosX + 386
			sngTmpY = PrintPosY + 776
			g.DrawString("QUARTER ENDING:", fnArial, PS_GoodColor, sngTmpX, sngTmpY)

			sngTmpX = PrintPosX + 633
			sngTmpY = PrintPosY + 776
			g.DrawString("DUE DATE:", fnArial, PS_GoodColor, sngTmpX, sngTmpY)

			sngTmpX = PrintPosX + 31
			sngTmpY = PrintPosY + 789
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX + 791, sngTmpY)

			sngTmpX = PrintPosX + 32
			sngTmpY = PrintPosY + 790
			' Grey band under the "Employment Information" heading; it is filled before the text
			' is drawn so the text stays on top.
			g.FillRectangle(brColor_BG, sngTmpX, sngTmpY, 789, 14)
			sngTmpX = PrintPosX + 32
			sngTmpY = PrintPosY + 790
			g.DrawString("Employment Information", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			fnArial.Dispose()
			fnArial = New Font("Arial", 7, FontStyle.Regular)
			sngTmpX = PrintPosX + 428
			sngTmpY = PrintPosY + 789
			' Four vertical rules at X+428, 517, 609 and 704 create the monthly count columns; the
			' counts are later drawn at DataPosX+448, 537, 629 and 724, each a little inside its
			' column.
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX, sngTmpY + 39)
			sngTmpX = PrintPosX + 440
			sngTmpY = PrintPosY + 790
			g.DrawString("1st month total", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			sngTmpX = PrintPosX + 517
			sngTmpY = PrintPosY + 789
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX, sngTmpY + 39)
			sngTmpX = PrintPosX + 529
			sngTmpY = PrintPosY + 790
			g.DrawString("2nd month total", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			sngTmpX = PrintPosX + 609
			sngTmpY = PrintPosY + 789
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX, sngTmpY + 39)
			sngTmpX = PrintPosX + 618
			sngTmpY = PrintPosY + 790
			g.DrawString("3rd month total", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			sngTmpX = PrintPosX + 704
			sngTmpY = PrintPosY + 789
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX, sngTmpY + 39)
			sngTmpX = PrintPosX + 707
			sngTmpY = PrintPosY + 790
			g.DrawString("3rd month FEMALE only", fnArial, PS_GoodColor, sngTmpX, sngTmpY)

			sngTmpX = PrintPosX + 31
			sngTmpY = PrintPosY + 803
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX + 791, sngTmpY)
			sngTmpX = PrintPosX + 32
			sngTmpY = PrintPosY + 805
			g.DrawString("8. For each month during this quarter, report the number of covered workers who worked", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			sngTmpX = PrintPosX + 32
			sngTmpY = PrintPosY + 815
			g.DrawString("    or received pay for the payroll period that includes the 12th of the month.", fnArial, PS_GoodColor, sngTmpX, sngTmpY)

			sngTmpX = PrintPosX + 31
			sngTmpY = PrintPosY + 828
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX + 791, sngTmpY)
			sngTmpX = PrintPosX + 32
			sngTmpY = PrintPosY + 831
			g.DrawString("9. Status of business - check all that apply:", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			sngTmpX = PrintPosX + 241
			sngTmpY = PrintPosY + 831
			g.DrawRectangle(p1, sngTmpX, sngTmpY, 9, 12)
			sngTmpX = PrintPosX + 251
			sngTmpY = PrintPosY + 831
			g.DrawString("No longer have employees in VT", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			sngTmpX = PrintPosX + 422
			sngTmpY = PrintPosY + 831
			g.DrawRectangle(p1, sngTmpX, sngTmpY, 9, 12)
			sngTmpX = PrintPosX + 431
			sngTmpY = PrintPosY + 831
			g.DrawString("Discontinued business in VT", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			sngTmpX = PrintPosX + 578
			sngTmpY = PrintPosY + 831
			g.DrawRectangle(p1, sngTmpX, sngTmpY, 9, 12)
			sngTmpX = PrintPosX + 588
			sngTmpY = PrintPosY + 831
			g.DrawString("Ownership or name as shown above has changed", fnArial, PS_GoodColor, sngTmpX, sngTmpY)

			sngTmpX = PrintPosX + 31
			sngTmpY = PrintPosY + 846
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX + 791, sngTmpY)
			' Thin grey band (9 units tall) between the rules at Y+846 and Y+855, behind the two
			' section titles drawn next.
			g.FillRectangle(brColor_BG, sngTmpX, sngTmpY, 789, 9)

			sngTmpX = PrintPosX + 31
			sngTmpY = PrintPosY + 855
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX + 791, sngTmpY)
			fnArial.Dispose()
			fnArial = New Font("Arial", 7.5, FontStyle.Bold)
			sngTmpX = PrintPosX + 31 + 182
			sngTmpY = PrintPosY + 845
			g.DrawString("UI Tax Contributions", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			sngTmpX = PrintPosX + 31 + 582
			sngTmpY = PrintPosY + 845
			g.DrawString("Health Care Contributions", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			fnArial.Dispose()
			fnArial = New Font("Arial", 6.75, FontStyle.Regular)
			sngTmpX = PrintPosX + 31 + 267
			sngTmpY = PrintPosY + 855
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX, sngTmpY + 135)
			sngTmpX = PrintPosX + 409
			sngTmpY = PrintPosY + 855
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX, sngTmpY + 135)
			s = "10. Total Gross Wages Paid to all Subject Employees this Qtr."
			sngTmpX = PrintPosX + 31
			sngTmpY = PrintPosY + 855 + 6
			g.DrawString(s, fnArial, PS_GoodColor, sngTmpX, sngTmpY)

			sngTmpX = PrintPosX + 31
			sngTmpY = PrintPosY + 878
			' Each UI line row is closed by a 415-unit rule at 878, 903, 925, 947 and 969; the
			' money values are later drawn 17 units above these rules.
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX + 415, sngTmpY)
			s = "11. Portion of Quarterly Wages from Line 10 IN EXCESS of"
			sngTmpX = PrintPosX + 32
			sngTmpY = PrintPosY + 881
			g.DrawString(s, fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			s = "      Year Limit Per Employee of "
			sngTmpX = PrintPosX + 32
			sngTmpY = PrintPosY + 891
			g.DrawString(s, fnArial, PS_GoodColor, sngTmpX, sngTmpY)

			sngTmpX = PrintPosX + 31
			sngTmpY = PrintPosY + 903
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX + 415, sngTmpY)
			s = "12. Taxable Wages - Subtract Line 11 from Line 10"
			sngTmpX = PrintPosX + 32
			sngTmpY = PrintPosY + 903 + 6
			g.DrawString(s, fnArial, PS_GoodColor, sngTmpX, sngTmpY)

			sngTmpX = PrintPosX + 31
			sngTmpY = PrintPosY + 925
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX + 415, sngTmpY)
			s = "13. Contribution Tax Due"
			sngTmpX = PrintPosX + 32
			sngTmpY = PrintPosY + 903 + 22 + 1
			g.DrawString(s, fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			s = "      (Line 12) Times Your Rate of"
			sngTmpX = PrintPosX + 32
			sngTmpY = PrintPosY + 936
			g.DrawString(s, fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			s = "%"
			' The percent sign is right-aligned at X+298, the left edge of the amount column; the
			' rate and its decimal form are drawn before it in the data section.
			sngTmpX = PrintPosX + 298 - g.MeasureString(s, fnArial).Width
			g.DrawString(s, fnArial, PS_GoodColor, sngTmpX, sngTmpY)

			sngTmpX = PrintPosX + 31
			sngTmpY = PrintPosY + 947
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX + 415, sngTmpY)
			s = "14. Credit Adjustment (Subject to Change, see instructions)"
			sngTmpX = PrintPosX + 32
			sngTmpY = PrintPosY + 903 + 22 + 22 + 6
			g.DrawString(s, fnArial, PS_GoodColor, sngTmpX, sngTmpY)

			sngTmpX = PrintPosX + 31
			sngTmpY = PrintPosY + 969
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX + 415, sngTmpY)
			sngTmpX = PrintPosX + 32
			sngTmpY = PrintPosY + 903 + 22 + 22 + 22 + 1
			g.DrawString("15.", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			fnArial.Dispose()
			fnArial = New Font("Arial", 6.75, FontStyle.Bold)
			s = "TOTAL SUTA Tax Due"
			sngTmpX = PrintPosX + 32 + 15
			sngTmpY = PrintPosY + 903 + 22 + 22 + 22 + 1
			g.DrawString(s, fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			fnArial.Dispose()
			fnArial = New Font("Arial", 6.75, FontStyle.Regular)
			s = " - Line 13 Minus Line 14;"
			sngTmpX = PrintPosX + 32 + 15 + 100
			sngTmpY = PrintPosY + 903 + 22 + 22 + 22 + 1
			g.DrawString(s, fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			s = "if amount is negative, enter 0"
			sngTmpX = PrintPosX + 32 + 15
			sngTmpY = PrintPosY + 903 + 22 + 22 + 22 + 1 + 9
			g.DrawString(s, fnArial, PS_GoodColor, sngTmpX, sngTmpY)

			sngTmpX = PrintPosX + 31
			sngTmpY = PrintPosY + 990
			' This rule is longer (415+87+12 = 514) because it also closes the shaded strip and
			' the narrow column up to X+545.
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX + 415 + 87 + 12, sngTmpY)
			sngTmpX = PrintPosX + 31
			sngTmpY = PrintPosY + 990 + 3
			g.DrawString("CERTIFICATION:", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			fnArial.Dispose()
			fnArial = New Font("Arial", 5.85, FontStyle.Regular)
			s = "I certify I have compiled this report with the requirements"
			sngTmpX = PrintPosX + 31 + 81
			g.DrawString(s, fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			s = "of 21 VSA Section 687 relating to securing workers' compensation coverage for"
			sngTmpX = PrintPosX + 31
			sngTmpY = PrintPosY + 993 + 10
			g.DrawString(s, fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			s = "my employees and the information contained in this report and all attachments"
			sngTmpX = PrintPosX + 31
			sngTmpY = PrintPosY + 993 + 10 + 10 - 2
			g.DrawString(s, fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			s = "are correct to the best of my knowledge."
			sngTmpX = PrintPosX + 31
			sngTmpY = PrintPosY + 993 + 10 + 10 + 10 - 4
			g.DrawString(s, fnArial, PS_GoodColor, sngTmpX, sngTmpY)

			sngTmpX = PrintPosX + 31 + 298
			sngTmpY = PrintPosY + 990
			' Vertical rule 298 units in from the frame, dividing the certification text from the
			' department-use cell; it spans the 45 units from Y+990 to Y+1035.
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX, sngTmpY + 45)
			fnArial.Dispose()
			fnArial = New Font("Arial", 6.75, FontStyle.Regular)
			sngTmpX = PrintPosX + 31 + 298 + 2
			sngTmpY = PrintPosY + 990 + 1
			g.DrawString("Department Use Only", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			fnArial.Dispose()
			fnArial = New Font("Arial", 7, FontStyle.Bold)

			sngTmpX = PrintPosX + 446
			sngTmpY = PrintPosY + 855
			' Rules at X+446 and X+458 bound a 12-unit-wide strip; the fill starts one unit inside
			' so the rules stay visible.
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX, sngTmpY + 135)
			sngTmpX = PrintPosX + 31 + 415
			g.FillRectangle(brColor_BG, sngTmpX + 1, sngTmpY + 1, 10, 134)
			' Rotating the coordinate system by −90° makes text run bottom to top. In the rotated
			' frame a point (a, b) lands at (b, −a) of the unrotated frame, so the code passes its
			' Y value as x and its X value as y. Displayed, the text starts at horizontal 448 −
			' PrintPosY and vertical PrintPosY + 980, near the bottom of the strip.
			g.RotateTransform(-90)
			' On screen and on paper the vertical text needs different offsets: the printed
			' version moves 40 units further (458−50 instead of 458−10).
			If PrArgs.IsDisplayed Then
				' Blank report is displayed under preprinted forms
				sngTmpX = -PrintPosY + 458 - 10
				sngTmpY = -PrintPosY - 855 - 125
			Else
				' Blank report is actually printed
				sngTmpX = -PrintPosY + 458 - 50
				sngTmpY = -PrintPosY - 855 - 125
			End If
			g.DrawString("Department Use Only", fnArial, PS_GoodColor, sngTmpY, sngTmpX)
			' Undoes the rotation; without it every later DrawString and DrawLine on this Graphics
			' would also be rotated.
			g.RotateTransform(90)

			sngTmpX = PrintPosX + 458
			sngTmpY = PrintPosY + 855
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX, sngTmpY + 135)
			sngTmpX = PrintPosX + 545
			sngTmpY = PrintPosY + 855
			' The rule at X+545 spans 180 units, 45 more than the others, so it also divides the
			' signature and telephone area at the bottom.
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX, sngTmpY + 180)
			fnArial.Dispose()
			fnArial = New Font("Arial", 7, FontStyle.Regular)
			s = "16. Number of Uncovered FTE:"
			sngTmpX = PrintPosX + 545 + 4
			sngTmpY = PrintPosY + 855 + 1
			g.DrawString(s, fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			s = "      (Line C from Worksheet)"
			sngTmpX = PrintPosX + 545 + 4
			sngTmpY = PrintPosY + 855 + 1 + 9
			g.DrawString(s, fnArial, PS_GoodColor, sngTmpX, sngTmpY)

			sngTmpX = PrintPosX + 458
			sngTmpY = PrintPosY + 878
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX + 364, sngTmpY)
			sngTmpX = PrintPosX + 545 + 150 + 3
			sngTmpY = PrintPosY + 855
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX, sngTmpY + 48)
			s = "17. Total HC Contributions Due:"
			sngTmpX = PrintPosX + 545 + 4
			sngTmpY = PrintPosY + 878 + 1
			g.DrawString(s, fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			s = "      (Line D from Worksheet)"
			sngTmpX = PrintPosX + 545 + 4
			sngTmpY = PrintPosY + 878 + 1 + 9
			g.DrawString(s, fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			sngTmpX = PrintPosX + 545 + 244 + 3
			sngTmpY = PrintPosY + 878
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX, sngTmpY + 25)

			sngTmpX = PrintPosX + 458
			sngTmpY = PrintPosY + 903
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX + 364, sngTmpY)
			sngTmpX = PrintPosX + 545
			' Grey band behind the "Total Amounts Due" heading, 275×17, starting one unit inside
			' the column rule at X+545.
			g.FillRectangle(brColor_BG, sngTmpX + 1, sngTmpY + 1, 275, 17)
			fnArial.Dispose()
			fnArial = New Font("Arial", 6.5!, FontStyle.Bold)
			s = "Total Amounts Due Vermont Department of Labor (VDOL)"
			sngTmpX = PrintPosX + 545 + 4
			sngTmpY = PrintPosY + 903 + 5
			g.DrawString(s, fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			sngTmpX = PrintPosX + 545
			sngTmpY = PrintPosY + 903 + 18
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX + 277, sngTmpY)

			sngTmpX = PrintPosX + 458
			sngTmpY = PrintPosY + 903 + 22
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX + 87, sngTmpY)
			fnArial.Dispose()
			fnArial = New Font("Arial", 6.75, FontStyle.Regular)
			s = "18. Add Lines 15 and 17 together"
			sngTmpX = PrintPosX + 545 + 4
			sngTmpY = PrintPosY + 903 + 18 + 3
			g.DrawString(s, fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			s = "     and enter total:"
			sngTmpX = PrintPosX + 545 + 4
			sngTmpY = PrintPosY + 903 + 18 + 2 + 9 + 2
			g.DrawString(s, fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			sngTmpX = PrintPosX + 545 + 150 + 3
			sngTmpY = PrintPosY + 903 + 18
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX, sngTmpY + 25)
			sngTmpX = PrintPosX + 545 + 244 + 3
			sngTmpY = PrintPosY + 903 + 18
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX, sngTmpY + 25)

			sngTmpX = PrintPosX + 458
			sngTmpY = PrintPosY + 903 + 22 + 22
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX + 364, sngTmpY)
			fnArial.Dispose()
			fnArial = New Font("Arial", 7, FontStyle.Bold)
			sngTmpX = PrintPosX + 545
			' Grey band, 20 units tall, behind the two-line payment instruction; sngTmpY still
			' holds the rule position set just above.
			g.FillRectangle(brColor_BG, sngTmpX + 1, sngTmpY + 1, 275, 20)
			s = "Submit payment payable to VDOL for the total amount"
			sngTmpX = PrintPosX + 545 + 4
			sngTmpY = PrintPosY + 903 + 22 + 22 + 1
			g.DrawString(s, fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			s = "indicated on Line 18."
			sngTmpX = PrintPosX + 545 + 4
			sngTmpY = PrintPosY + 903 + 22 + 22 + 10
			g.DrawString(s, fnArial, PS_GoodColor, sngTmpX, sngTmpY)

			sngTmpX = PrintPosX + 458
			sngTmpY = PrintPosY + 903 + 22 + 22 + 22
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX + 364, sngTmpY)
			fnArial.Dispose()
			fnArial = New Font("Arial", 7, FontStyle.Regular)
			sngTmpX = PrintPosX + 545 + 2
			sngTmpY = PrintPosY + 903 + 22 + 22 + 22 + 1
			g.DrawString("SIGNATURE AND TITLE", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			s = "(Must be owner, principal offical or authorized representative)"
			sngTmpX = PrintPosX + 545 + 2
			sngTmpY = PrintPosY + 903 + 22 + 22 + 22 + 1 + 9
			g.DrawString(s, fnArial, PS_GoodColor, sngTmpX, sngTmpY)

			sngTmpX = PrintPosX + 545
			sngTmpY = PrintPosY + 903 + 22 + 22 + 22 + 40
			' Rule 40 units below the signature row top, so the signature box is taller than the
			' other rows; the telephone and date cells below it are split at X+704.
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX + 277, sngTmpY)
			sngTmpX = PrintPosX + 545 + 2
			sngTmpY = PrintPosY + 903 + 22 + 22 + 22 + 40 + 1
			g.DrawString("Telephone Number", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			sngTmpX = PrintPosX + 545 + 159
			sngTmpY = PrintPosY + 903 + 22 + 22 + 22 + 40
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX, sngTmpY + 25)
			sngTmpX = PrintPosX + 545 + 159 + 4
			sngTmpY = PrintPosY + 903 + 22 + 22 + 22 + 40 + 1
			g.DrawString("Date", fnArial, PS_GoodColor, sngTmpX, sngTmpY)

		End If


		''*******************************************************************************
		' Print the variable information
		'*******************************************************************************

		' Print everyhing only on the first page regardless of the number of pages
		' based on the settings user checked
		If PrArgs.IsDisplayed Or bWage Then
			' The account number goes into the first cell of the right-hand block, 7 units below
			' its label.
			s = PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
			sngTmpX = DataPosX + 701
			sngTmpY = DataPosY + 165
			g.DrawString(s, fnOCR, PS_GoodColor, sngTmpX, sngTmpY)

			' Employer name
			s = PS_Truncate(PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText, 120, fnOCR)
			sngTmpX = DataPosX + 701
			sngTmpY = DataPosY + 193
			g.DrawString(s, fnOCR, PS_GoodColor, sngTmpX, sngTmpY)

			' Quarter number and year
			s = PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText & "/"
			' A Quarter of "3" and a four-digit Year give "3/" followed by the last two digits of
			' the year; a Year with fewer than four characters makes Substring throw.
			s = s & PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText.Substring(2, 2)
			sngTmpX = DataPosX + 728
			sngTmpY = DataPosY + 221
			g.DrawString(s, fnOCR, PS_GoodColor, sngTmpX, sngTmpY)

			' CDate parses the XML text using the current culture, and the result is formatted
			' with the inherited PS_DateFormat, not the strDateFormat field of this class.
			s = Format(CDate(PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText), PS_DateFormat)
			sngTmpX = DataPosX + 704
			sngTmpY = DataPosY + 249
			g.DrawString(s, fnOCR, PS_GoodColor, sngTmpX, sngTmpY)

			s = Format(CDate(PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText), PS_DateFormat)
			sngTmpX = DataPosX + 704
			sngTmpY = DataPosY + 278
			g.DrawString(s, fnOCR, PS_GoodColor, sngTmpX, sngTmpY)

			' Employer name
			s = PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText
			sngTmpX = DataPosX + 75
			sngTmpY = DataPosY + 220
			g.DrawString(s, fnOCR, PS_GoodColor, sngTmpX, sngTmpY)

			' Employer address
			AddressA = New cPrAddress(PrArgs.RpXML.SelectSingleNode("//Company"))
			' The address lines are upper-cased and cut to 460 units measured with
			' PS_Font_Letter_OCRA, but drawn with fnOCR. Line i goes at 220 + height·(i+1), so the
			' first address line sits one line below the name drawn at 220.
			For i = 0 To AddressA.Lines.GetUpperBound(0)
				s = PS_Truncate(AddressA.Lines(i).ToUpper, 460, PS_Font_Letter_OCRA)
				sngTmpX = DataPosX + 75
				sngTmpY = DataPosY + 220 + PS_LetterOCRA_HeightInPixels * (i + 1)
				g.DrawString(s, fnOCR, PS_GoodColor, sngTmpX, sngTmpY)
			Next


			' Account number, two spaces, then the name forced to exactly 12 upper-case
			' characters: a 5-character name gets 7 trailing spaces, and a 20-character name keeps
			' only its first 12.
			s = PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText & "  " & PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.PadRight(12, " "c).Substring(0, 12).ToUpper
			sngTmpX = DataPosX + 32 + 125
			sngTmpY = DataPosY + 772
			g.DrawString(s, fnOCR, PS_GoodColor, sngTmpX, sngTmpY)
			s = Format(CDate(PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText), PS_DateFormat)
			sngTmpX = DataPosX + 356 + 112 + 30
			sngTmpY = DataPosY + 772
			g.DrawString(s, fnOCR, PS_GoodColor, sngTmpX, sngTmpY)
			s = Format(CDate(PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText), PS_DateFormat)
			sngTmpX = DataPosX + 633 + 62
			sngTmpY = DataPosY + 772
			g.DrawString(s, fnOCR, PS_GoodColor, sngTmpX, sngTmpY)

			' The wage base is parsed as Decimal and shown with a dollar sign and thousands
			' separators: 16100 becomes "$16,100.00".
			s = Format(CDec(PrArgs.RpXML.SelectSingleNode("//UIData/UI_Wagebase").InnerText), "$#,##0.00")
			sngTmpX = DataPosX + 32 + 131 + 7
			sngTmpY = DataPosY + 890
			g.DrawString(s, fnOCR_Small, PS_GoodColor, sngTmpX, sngTmpY)

			' The backslash makes "%" a literal character instead of a scaling percent, so a
			' UI_Rate of 1.3 gives "1.30%". The same value times 0.01 is then appended in ".0000"
			' form, giving "1.30%=.0130".
			s = Format(CDec(PrArgs.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText), "#0.00####\%") & "=" & Format(CDbl(PrArgs.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText) * 0.01, ".0000")
			sngTmpX = DataPosX + 32 + 144
			sngTmpY = DataPosY + 936 - 4
			g.DrawString(s, fnOCR_Small, PS_GoodColor, sngTmpX, sngTmpY)

			' The scan line goes just below the lower frame, at DataPosY+1057 (1063−6).
			s = PrArgs.RpXML.SelectSingleNode("//Company/ScanLine").InnerText
			sngTmpX = DataPosX + 100
			sngTmpY = DataPosY + 1063 - 6
			g.DrawString(s, fnOCR, PS_GoodColor, sngTmpX, sngTmpY)
		End If

		' ''*******************************************************************************
		' '' EMPLOYEE info
		' ''*******************************************************************************
		If PrArgs.IsDisplayed Or bCover Then
			Dim intLines As Integer = 0
			For Each n In PgNode.SelectNodes("Employee")
				' Row k is drawn at DataPosY + 356 + 21.5·k: row 0 at 356 and row 2 at 399. These
				' are the same steps as the rules drawn by the loop in the form layer.
				sngTmpY = DataPosY + 356 + intLines * 21.5!
				' Dashes become spaces so the number keeps its groups while its length stays the
				' same.
				s = n.SelectSingleNode("SSAN").InnerText.Replace("-", " ")
				sngTmpX = DataPosX + 31
				g.DrawString(s, fnOCR, PS_GoodColor, sngTmpX, sngTmpY)
				s = n.SelectSingleNode("LastName").InnerText & ", "
				s &= n.SelectSingleNode("FirstName").InnerText & " "
				' PadRight(2) guarantees at least one character, so an empty MiddleName yields a
				' single space and "Jo" yields "J".
				s &= n.SelectSingleNode("MiddleName").InnerText.PadRight(2, " "c).Substring(0, 1)
				s = PS_Truncate(s, 399, fnOCR)
				sngTmpX = DataPosX + 150
				g.DrawString(s, fnOCR, PS_GoodColor, sngTmpX, sngTmpY)
				s = n.SelectSingleNode("UIWages").InnerText
				' Wages are right-aligned against X+666, just left of the rule at 671; the hourly
				' rate is right-aligned the same way against X+758.
				sngTmpX = DataPosX + 666 - g.MeasureString(s, fnOCR).Width
				g.DrawString(s, fnOCR, PS_GoodColor, sngTmpX, sngTmpY)
				s = n.SelectSingleNode("IncomeCalculation").InnerText
				sngTmpX = DataPosX + 681
				g.DrawString(s, fnOCR, PS_GoodColor, sngTmpX, sngTmpY)
				s = n.SelectSingleNode("IncomeRate").InnerText
				sngTmpX = DataPosX + 758 - g.MeasureString(s, fnOCR).Width
				g.DrawString(s, fnOCR, PS_GoodColor, sngTmpX, sngTmpY)
				s = n.SelectSingleNode("Sex").InnerText
				sngTmpX = DataPosX + 784
				g.DrawString(s, fnOCR, PS_GoodColor, sngTmpX, sngTmpY)

				intLines += 1
			Next n

			' Total page count for "PAGE 1 of ____"; unlike the other data it is placed relative
			' to PrintPosX/Y, so it moves with the form layer, not the data layer.
			s = PrArgs.RpXML.SelectSingleNode("//WageList/LastPage").InnerText
			sngTmpX = PrintPosX + (2 * 53)
			sngTmpY = PrintPosY + (2 + 325 + 337 + 35)
			g.DrawString(s, fnOCR, PS_GoodColor, sngTmpX, sngTmpY)

			' Wage for this page
			s = PgNode.SelectSingleNode("UIWages").InnerText
			sngTmpY = DataPosY + (6 + 325 + 337 + 35)
			sngTmpX = DataPosX + 666 - g.MeasureString(s, fnOCR).Width
			g.DrawString(s, fnOCR, PS_GoodColor, sngTmpX, sngTmpY)

			' Number of employees per month
			s = PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText
			sngTmpX = DataPosX + 448
			sngTmpY = DataPosY + 808
			g.DrawString(s, fnOCR, PS_GoodColor, sngTmpX, sngTmpY)
			s = PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText
			sngTmpX = DataPosX + 537
			sngTmpY = DataPosY + 808
			g.DrawString(s, fnOCR, PS_GoodColor, sngTmpX, sngTmpY)
			s = PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText
			sngTmpX = DataPosX + 629
			sngTmpY = DataPosY + 808
			g.DrawString(s, fnOCR, PS_GoodColor, sngTmpX, sngTmpY)
			s = PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month3Female").InnerText
			sngTmpX = DataPosX + 724
			sngTmpY = DataPosY + 808
			g.DrawString(s, fnOCR, PS_GoodColor, sngTmpX, sngTmpY)

			'WAGES
			s = PrArgs.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
			' Money values are split at the decimal point: the whole-dollar part is right-aligned
			' so it ends at X+397, and the cents start at X+412. "1234.56" gives "1234" ending at
			' 397 and "56" from 412. The text must contain a "."; without one, IndexOf returns −1
			' and Substring(0, −1) throws.
			sngTmpY = DataPosY + 878 - 17
			j = s.IndexOf(".")
			Dim sngTmpX2 As Single
			Dim s1 As String
			s1 = s.Substring(0, j)
			' The width is measured with PS_Font_Letter_OCRA while the text is drawn with fnOCR,
			' so the right edge lines up only as far as the two fonts have matching widths.
			sngTmpX2 = g.MeasureString(s1, PS_Font_Letter_OCRA).Width
			s = s.Substring(j + 1)
			g.DrawString(s1, fnOCR, PS_GoodColor, DataPosX + (397 - sngTmpX2), sngTmpY)
			g.DrawString(s, fnOCR, PS_GoodColor, DataPosX + 412, sngTmpY)

			s = PrArgs.RpXML.SelectSingleNode("//UIData/UI_ExcessWages").InnerText
			sngTmpY = DataPosY + 903 - 17
			j = s.IndexOf(".")
			s1 = s.Substring(0, j)
			sngTmpX2 = g.MeasureString(s1, PS_Font_Letter_OCRA).Width
			s = s.Substring(j + 1)
			g.DrawString(s1, fnOCR, PS_GoodColor, DataPosX + (397 - sngTmpX2), sngTmpY)
			g.DrawString(s, fnOCR, PS_GoodColor, DataPosX + 412, sngTmpY)

			s = PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText
			sngTmpY = DataPosY + 925 - 17
			j = s.IndexOf(".")
			s1 = s.Substring(0, j)
			sngTmpX2 = g.MeasureString(s1, PS_Font_Letter_OCRA).Width
			s = s.Substring(j + 1)
			g.DrawString(s1, fnOCR, PS_GoodColor, DataPosX + (397 - sngTmpX2), sngTmpY)
			g.DrawString(s, fnOCR, PS_GoodColor, DataPosX + 412, sngTmpY)

			s = PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText
			sngTmpY = DataPosY + 947 - 17
			j = s.IndexOf(".")
			s1 = s.Substring(0, j)
			sngTmpX2 = g.MeasureString(s1, PS_Font_Letter_OCRA).Width
			s = s.Substring(j + 1)
			g.DrawString(s1, fnOCR, PS_GoodColor, DataPosX + (397 - sngTmpX2), sngTmpY)
			g.DrawString(s, fnOCR, PS_GoodColor, DataPosX + 412, sngTmpY)

			s = PrArgs.RpXML.SelectSingleNode("//UIData/UI_Credit").InnerText
			sngTmpY = DataPosY + 969 - 17
			j = s.IndexOf(".")
			s1 = s.Substring(0, j)
			sngTmpX2 = g.MeasureString(s1, PS_Font_Letter_OCRA).Width
			s = s.Substring(j + 1)
			g.DrawString(s1, fnOCR, PS_GoodColor, DataPosX + (397 - sngTmpX2), sngTmpY)
			g.DrawString(s, fnOCR, PS_GoodColor, DataPosX + 412, sngTmpY)

			s = PrArgs.RpXML.SelectSingleNode("//UIData/UI_SutaDue").InnerText
			sngTmpY = DataPosY + 990 - 17
			j = s.IndexOf(".")
			s1 = s.Substring(0, j)
			sngTmpX2 = g.MeasureString(s1, PS_Font_Letter_OCRA).Width
			s = s.Substring(j + 1)
			g.DrawString(s1, fnOCR, PS_GoodColor, DataPosX + (397 - sngTmpX2), sngTmpY)
			g.DrawString(s, fnOCR, PS_GoodColor, DataPosX + 412, sngTmpY)

			'HC + UNEMPLOYMENT
			s = PrArgs.RpXML.SelectSingleNode("//UIData/UI_UncoveredFTE").InnerText
			' The FTE count is drawn whole, with no decimal split, right-aligned against X+815
			' (543+272).
			sngTmpX = DataPosX + (543 + 272) - g.MeasureString(s, fnOCR).Width
			sngTmpY = DataPosY + 878 - 17
			g.DrawString(s, fnOCR, PS_GoodColor, sngTmpX, sngTmpY)

			' The health care amounts use the same dollars/cents split but with the right-hand
			' column edges: dollars end at X+780 and cents start at X+795.
			s = PrArgs.RpXML.SelectSingleNode("//UIData/UI_HCContrib").InnerText
			sngTmpY = DataPosY + 903 - 17
			j = s.IndexOf(".")
			s1 = s.Substring(0, j)
			sngTmpX2 = g.MeasureString(s1, PS_Font_Letter_OCRA).Width
			s = s.Substring(j + 1)
			g.DrawString(s1, fnOCR, PS_GoodColor, DataPosX + (780 - sngTmpX2), sngTmpY)
			g.DrawString(s, fnOCR, PS_GoodColor, DataPosX + 795, sngTmpY)

			s = PrArgs.RpXML.SelectSingleNode("//UIData/UI_TotalDue").InnerText
			sngTmpY = DataPosY + 947 - 17
			j = s.IndexOf(".")
			s1 = s.Substring(0, j)
			sngTmpX2 = g.MeasureString(s1, PS_Font_Letter_OCRA).Width
			s = s.Substring(j + 1)
			g.DrawString(s1, fnOCR, PS_GoodColor, DataPosX + (780 - sngTmpX2), sngTmpY)
			g.DrawString(s, fnOCR, PS_GoodColor, DataPosX + 795, sngTmpY)
		End If

		' Releases the fonts, pens and grey brush created in this method.
		DisposeAll(fnArial, fnOCR, fnOCR_Small, p1, p2, pTable, brColor_BG)
		g = Nothing
	End Sub

	''' <summary>
	''' Prints the second and more pages of the report 
	''' and prints taxpayer data and employee data only
	''' </summary>
	Friend Sub RepPgN(ByVal PgNode As XmlNode)
		Dim g As Graphics
		Dim fnArial, fnOCR As Font
		Dim p1, p2 As Pen
		Dim n As XmlNode
		Dim s As String
		Dim i As Integer
		Dim sngTmpX, sngTmpY As Single

		Dim j As Integer
		Dim stN1 As String
		Dim sngTmpX3 As Single

		' Same 25-unit origin shift as on page 1, made on the shared base fields, so the
		' continuation layout uses coordinates on the same basis.
		PrintPosX -= 25
		PrintPosY -= 25
		DataPosX -= 25
		DataPosY -= 25

		PS_GoodColor = New SolidBrush(Color.Black)
		fnOCR = New Font(PrArgs.FontFamily_OCRA, 10, FontStyle.Regular)
		p1 = New Pen(Color.Black)
		p2 = New Pen(Color.Black)
		' On this layout p2 is a dotted pen, used for the Social Security separators and the
		' divider in the wages column.
		p2.DashStyle = Drawing2D.DashStyle.Dot

		g = PrArgs.Graphics

		' Check if the employer has an Unemployment Insurance number
		If Not HasUINumber Then
			sngTmpY = Header("", "", "None")

			sngTmpX = DataPosX
			NoPermission(sngTmpX, sngTmpY)

			DisposeAll(fnOCR, p1, p2)
			Exit Sub
		End If

		''*******************************************************************************
		'' Print the form
		''*******************************************************************************
		If PrArgs.IsDisplayed Or bWageR Then
			fnArial = New Font("Arial", 12, FontStyle.Bold)
			sngTmpX = PrintPosX + 206
			sngTmpY = PrintPosY + 38 - 3
			g.DrawString("VERMONT EMPLOYER'S QUARTERLY WAGE REPORT", fnArial, PS_GoodColor, sngTmpX, sngTmpY)

			sngTmpX = PrintPosX + 38
			sngTmpY = PrintPosY + 59
			' Outer frame of the continuation page, 775×928, from Y+59 to Y+987; the black box and
			' the return notice sit below or on its bottom edge.
			g.DrawRectangle(p1, sngTmpX, sngTmpY, 775, 928)
			fnArial.Dispose()
			fnArial = New Font("Arial", 7, FontStyle.Bold)
			sngTmpX = PrintPosX + 38 + 9
			sngTmpY = PrintPosY + 59 + 6 - 1
			g.DrawString("EMPLOYER NO.", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			sngTmpX = PrintPosX + 38 + 103
			sngTmpY = PrintPosY + 59
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX, sngTmpY + 44)
			sngTmpX = PrintPosX + 38 + 103 + 9
			sngTmpY = PrintPosY + 59 + 6 - 2
			g.DrawString("QUARTER ENDING DATE", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			sngTmpX = PrintPosX + 38 + 243
			sngTmpY = PrintPosY + 59
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX, sngTmpY + 44)
			sngTmpX = PrintPosX + 38 + 243 + 5
			sngTmpY = PrintPosY + 59 + 6 - 2
			g.DrawString("EMPLOYER NAME", fnArial, PS_GoodColor, sngTmpX, sngTmpY)

			sngTmpX = PrintPosX + 38
			sngTmpY = PrintPosY + 103
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX + 775, sngTmpY)
			fnArial.Dispose()
			fnArial = New Font("Arial", 8, FontStyle.Bold)
			' The agency details are written as one string with wide gaps; the four dots drawn
			' below are placed at fixed X offsets inside those gaps, so editing this text means
			' moving the dots too.
			s = "VERMONT DEPARTMENT OF LABOR      Attn: Employer Services       P.O. Box 488       Montpelier, VT 05601-0488      Phone (802) 828-4344"
			sngTmpX = PrintPosX + 38 + 19
			sngTmpY = PrintPosY + 103 + 4
			g.DrawString(s, fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			sngTmpX = PrintPosX + 38 + 225 + 2
			sngTmpY = PrintPosY + 103 + 8
			' Each separator dot is a 3×3 filled ellipse at Y+111, roughly the middle height of
			' the 8-point line.
			g.FillEllipse(PS_GoodColor, sngTmpX, sngTmpY, 3, 3)
			sngTmpX = PrintPosX + 38 + 380 - 2
			sngTmpY = PrintPosY + 103 + 8
			g.FillEllipse(PS_GoodColor, sngTmpX, sngTmpY, 3, 3)
			sngTmpX = PrintPosX + 38 + 469
			sngTmpY = PrintPosY + 103 + 8
			g.FillEllipse(PS_GoodColor, sngTmpX, sngTmpY, 3, 3)
			sngTmpX = PrintPosX + 38 + 631
			sngTmpY = PrintPosY + 103 + 8
			g.FillEllipse(PS_GoodColor, sngTmpX, sngTmpY, 3, 3)

			sngTmpX = PrintPosX + 38
			sngTmpY = PrintPosY + 103 + 19
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX + 775, sngTmpY)
			s = "INDIVIDUAL EMPLOYEE WAGE DATA FOR THIS QUARTER (Please type or print entries)"
			sngTmpX = PrintPosX + 38 + 3
			sngTmpY = PrintPosY + 103 + 19 + 2
			g.DrawString(s, fnArial, PS_GoodColor, sngTmpX, sngTmpY)

			sngTmpX = PrintPosX + 38
			sngTmpY = PrintPosY + (103 + 19 + 14)
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX + 775, sngTmpY)

			fnArial.Dispose()
			fnArial = New Font("Arial", 7, FontStyle.Bold)
			sngTmpX = PrintPosX + 38 + 12
			sngTmpY = PrintPosY + (103 + 19 + 14) + 6
			g.DrawString("1. SOCIAL SECURITY", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			sngTmpX = PrintPosX + 38 + 12
			sngTmpY = PrintPosY + (103 + 19 + 14) + 6 + 9
			g.DrawString("          NUMBER", fnArial, PS_GoodColor, sngTmpX, sngTmpY)

			sngTmpX = PrintPosX + (38 + 119) + 116
			sngTmpY = PrintPosY + (103 + 19 + 14) + 6 - 2
			g.DrawString("2. EMPLOYEE'S NAME", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			sngTmpX = PrintPosX + (38 + 119) + 94
			sngTmpY = PrintPosY + (103 + 19 + 14) + 6 + 9
			g.DrawString("(LAST, FIRST, MIDDLE INITIAL)", fnArial, PS_GoodColor, sngTmpX, sngTmpY)

			sngTmpX = PrintPosX + 491 + 12
			sngTmpY = PrintPosY + (103 + 19 + 14) + 6 - 2
			g.DrawString("3. TOTAL GROSS WAGES", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			sngTmpX = PrintPosX + 491 + 12
			sngTmpY = PrintPosY + (103 + 19 + 14) + 6 + 9
			g.DrawString("     PAID THIS QUARTER", fnArial, PS_GoodColor, sngTmpX, sngTmpY)

			sngTmpX = PrintPosX + 638 + 3
			sngTmpY = PrintPosY + (103 + 19 + 14) + 6 + 5
			g.DrawString("4. H/S", fnArial, PS_GoodColor, sngTmpX, sngTmpY)

			sngTmpX = PrintPosX + 676 + 4
			sngTmpY = PrintPosY + (103 + 19 + 14) + 6 - 2
			g.DrawString("5. HOURLY", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			sngTmpX = PrintPosX + 676 + 4
			sngTmpY = PrintPosY + (103 + 19 + 14) + 6 + 9
			g.DrawString("     RATE", fnArial, PS_GoodColor, sngTmpX, sngTmpY)

			sngTmpX = PrintPosX + 743 + 7
			sngTmpY = PrintPosY + (103 + 19 + 14) + 6 - 2
			g.DrawString("6. GENDER", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			sngTmpX = PrintPosX + 743 + 7
			sngTmpY = PrintPosY + (103 + 19 + 14) + 6 + 9
			g.DrawString("       M / F", fnArial, PS_GoodColor, sngTmpX, sngTmpY)


			sngTmpX = PrintPosX + 38
			sngTmpY = PrintPosY + (167)
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX + 775, sngTmpY)

			sngTmpX = PrintPosX + 38 + 40
			sngTmpY = PrintPosY + (167)
			' Dotted separators at X+78 and X+108 split the Social Security column; they run 783
			' units (761+22) down from the header rule at 167.
			g.DrawLine(p2, sngTmpX, sngTmpY, sngTmpX, sngTmpY + 761 + 22)

			sngTmpX = PrintPosX + 38 + 70
			sngTmpY = PrintPosY + (167)
			g.DrawLine(p2, sngTmpX, sngTmpY, sngTmpX, sngTmpY + 761 + 22)

			sngTmpX = PrintPosX + (38 + 119)
			sngTmpY = PrintPosY + (103 + 19 + 14)
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX, sngTmpY + 761 + 22 + 31)

			sngTmpX = PrintPosX + 491
			sngTmpY = PrintPosY + (103 + 19 + 14)
			' The rules at X+491 and X+638 run 37 units further than the others (851 in total),
			' through the page-total row to the bottom of the frame at Y+987.
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX, sngTmpY + 761 + 22 + 31 + 37)

			sngTmpX = PrintPosX + 638
			sngTmpY = PrintPosY + (103 + 19 + 14)
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX, sngTmpY + 761 + 22 + 31 + 37)

			sngTmpX = PrintPosX + 600
			sngTmpY = PrintPosY + (167)
			' Dotted divider between dollars and cents in the wages column; row amounts put the
			' cents at DataPosX+603, to the right of this divider at X+600.
			g.DrawLine(p2, sngTmpX, sngTmpY, sngTmpX, sngTmpY + 761 + 22 + 37)

			sngTmpX = PrintPosX + 676
			sngTmpY = PrintPosY + (103 + 19 + 14)
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX, sngTmpY + (761 + 31 + 22))

			sngTmpX = PrintPosX + 743
			sngTmpY = PrintPosY + (103 + 19 + 14)
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX, sngTmpY + (761 + 31 + 22))

			' Row rule i sits at 170 + 26.9·i, so i = 1 gives 196.9 and i = 28 gives 923.2. The
			' employee data uses the same 26.9 step from DataPosY+177, so each data row falls in
			' the band above the next rule.
			For i = 1 To 28
				sngTmpX = PrintPosX + (38)
				sngTmpY = PrintPosY + (170) + 26.9! * i
				g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX + 775, sngTmpY)
			Next i

			sngTmpX = PrintPosX + (38)
			sngTmpY = PrintPosY + (950)
			' Top of the footer at Y+950; the page line, the total label and the black box below
			' all take their Y from this value.
			g.DrawLine(p1, sngTmpX, sngTmpY, sngTmpX + 775, sngTmpY)

			fnArial.Dispose()
			fnArial = New Font("Arial", 8, FontStyle.Bold)
			sngTmpX = PrintPosX + 38 + 13
			sngTmpY = PrintPosY + (950) + 17
			g.DrawString("7. PAGE _____ of _____", fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			s = "TOTAL WAGES"
			' Both label lines are right-aligned to end at X+489, just left of the wages column
			' rule at 491, where the page total is drawn.
			sngTmpX = PrintPosX + (489) - g.MeasureString(s, fnArial).Width
			sngTmpY = PrintPosY + (950) + 10
			g.DrawString(s, fnArial, PS_GoodColor, sngTmpX, sngTmpY)
			s = "THIS PAGE"
			sngTmpX = PrintPosX + (489) - g.MeasureString(s, fnArial).Width
			sngTmpY = PrintPosY + (950) + 10 + 12
			g.DrawString(s, fnArial, PS_GoodColor, sngTmpX, sngTmpY)

			sngTmpX = PrintPosX + (638)
			sngTmpY = PrintPosY + (950)
			' Solid black block filling the footer cell to the right of the wages column, from
			' X+638 to the frame edge at X+813.
			g.FillRectangle(PS_GoodColor, sngTmpX, sngTmpY, 175, 37)

			fnArial.Dispose()
			fnArial = New Font("Arial", 10, FontStyle.Bold)
			s = "THIS REPORT PAGE MUST BE RETURNED WITH A PROPERLY SIGNED AND DATED"
			sngTmpX = PrintPosX + 38 + 106
			sngTmpY = PrintPosY + (987) + 10 - 2
			g.DrawString(s, fnArial, PS_GoodColor, sngTmpX, sngTmpY)

			s = "QUARTERLY WAGE & CONTRIBUTION REPORT (FORM C-101)"
			sngTmpX = PrintPosX + 38 + 106 + 72
			sngTmpY = PrintPosY + (987) + 10 + 16 - 3
			g.DrawString(s, fnArial, PS_GoodColor, sngTmpX, sngTmpY)

			fnArial.Dispose()
			fnArial = New Font("Arial", 8, FontStyle.Regular)
			s = "C-147 WEB (1/06)"
			sngTmpX = PrintPosX + 810 - g.MeasureString(s, fnArial).Width
			sngTmpY = PrintPosY + (987) + 64 - 12
			g.DrawString(s, fnArial, PS_GoodColor, sngTmpX, sngTmpY)
		End If

		''*******************************************************************************
		' print the variable information
		'*******************************************************************************
		If PrArgs.IsDisplayed Or bCover Or bWage Then
			s = PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
			sngTmpX = DataPosX + 38 + 9
			' 143 − 60 − 5 = 78, so the account number lands about 14 units below the header
			' labels at Y+64, inside the 44-unit header cells.
			sngTmpY = DataPosY + (143 - 60) - 5
			g.DrawString(s, fnOCR, PS_GoodColor, sngTmpX, sngTmpY)

			' The name is shortened to 518 units, the space from its cell at X+286 to just inside
			' the frame's right edge.
			s = PS_Truncate(PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText, 518, fnOCR)
			sngTmpX = DataPosX + 38 + 243 + 5
			sngTmpY = DataPosY + (143 - 60) - 6
			g.DrawString(s, fnOCR, PS_GoodColor, sngTmpX, sngTmpY)

			s = Format(CDate(PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText), PS_DateFormat)
			sngTmpX = DataPosX + 38 + 103 + 9
			sngTmpY = DataPosY + (143 - 60) - 7
			g.DrawString(s, fnOCR, PS_GoodColor, sngTmpX, sngTmpY)

			Dim intLines As Integer = 0
			'EMPLOYEE INFO
			'SocialSecurtity number
			For Each n In PgNode.SelectNodes("Employee")
				' Row k is at DataPosY + 177 + 26.9·k (170+20−13 = 177), so row 0 is at 177 and
				' row 2 at 230.8, matching the 26.9-unit rule spacing.
				sngTmpY = DataPosY + 170 + 20 - 13 + (intLines * 26.9!)
				s = n.SelectSingleNode("SSAN").InnerText.Replace("-", " ")
				sngTmpX = DataPosX + 38 + 3
				g.DrawString(s, fnOCR, PS_GoodColor, sngTmpX, sngTmpY)

				s = n.SelectSingleNode("LastName").InnerText & ", "
				s &= n.SelectSingleNode("FirstName").InnerText & " "
				s &= n.SelectSingleNode("MiddleName").InnerText.PadRight(2, " "c).Substring(0, 1)
				' The name is cut to 331 units so it ends before the wages column rule at X+491.
				s = PS_Truncate(s, 331, fnOCR)
				sngTmpX = DataPosX + (38 + 119) + 6
				g.DrawString(s, fnOCR, PS_GoodColor, sngTmpX, sngTmpY)

				' Same dollars/cents split as on page 1, with dollars ending at X+588 and cents
				' from X+603, either side of the dotted divider at 600. A value without "." makes
				' Substring throw.
				s = n.SelectSingleNode("UIWages").InnerText
				j = s.IndexOf(".")
				stN1 = s.Substring(0, j)
				sngTmpX3 = g.MeasureString(stN1, PS_Font_Letter_OCRA).Width
				s = s.Substring(j + 1)
				g.DrawString(stN1, fnOCR, PS_GoodColor, DataPosX + (588 - sngTmpX3), sngTmpY)
				g.DrawString(s, fnOCR, PS_GoodColor, DataPosX + 603, sngTmpY)

				s = n.SelectSingleNode("IncomeCalculation").InnerText
				sngTmpX = DataPosX + 638 + 6 + 5
				g.DrawString(s, fnOCR, PS_GoodColor, sngTmpX, sngTmpY)

				s = n.SelectSingleNode("IncomeRate").InnerText
				' The rate is right-aligned to end at X+732 (676+56), inside the rate column that
				' closes at the rule at 743.
				sngTmpX = DataPosX + 676 + 56 - g.MeasureString(s, fnOCR).Width
				g.DrawString(s, fnOCR, PS_GoodColor, sngTmpX, sngTmpY)

				s = n.SelectSingleNode("Sex").InnerText
				sngTmpX = DataPosX + 743 + 6 + 25
				g.DrawString(s, fnOCR, PS_GoodColor, sngTmpX, sngTmpY)

				intLines += 1
			Next n

			' PAGE _____ of _____
			s = CStr(PrArgs.Page)
			sngTmpX = PrintPosX + 38 + 63
			sngTmpY = PrintPosY + (950) + 17 - 6
			g.DrawString(s, fnOCR, PS_GoodColor, sngTmpX, sngTmpY)
			s = PrArgs.RpXML.SelectSingleNode("//WageList/LastPage").InnerText
			sngTmpX = PrintPosX + 38 + 112
			sngTmpY = PrintPosY + (950) + 17 - 6
			g.DrawString(s, fnOCR, PS_GoodColor, sngTmpX, sngTmpY)

			'WAGES
			s = PgNode.SelectSingleNode("UIWages").InnerText 'TOTAL OF PAGE
			sngTmpY = DataPosY + (950) + 10 + 12 - 6
			j = s.IndexOf(".")
			stN1 = s.Substring(0, j)
			sngTmpX3 = g.MeasureString(stN1, PS_Font_Letter_OCRA).Width
			s = s.Substring(j + 1)
			g.DrawString(stN1, fnOCR, PS_GoodColor, DataPosX + (588 - sngTmpX3), sngTmpY)
			g.DrawString(s, fnOCR, PS_GoodColor, DataPosX + 603, sngTmpY)
		End If

		' Releases the fonts and pens created here; fnArial is only assigned when the form layer
		' was drawn.
		DisposeAll(fnArial, fnOCR, p1, p2)
		g = Nothing
	End Sub

End Class
