' Draws a state quarterly unemployment premium report and its wage-listing pages onto the print
' Graphics held in PrArgs, taking every printed value from the RpXML document. The constructor
' stores the arguments, runs PrInitialize, and turns PrArgs.OutputType into three section flags.
' Print picks one of three page renderers by PrArgs.Page: page 1 is the premium form, page 2 is
' the first wage page, and any other number is a wage continuation page. Each renderer first moves
' the shared origin fields 28 left and 27 up, then checks PrintPrep, then draws up to three
' layers. The three layers are the static form artwork, the company and period header, and the
' amounts and employee rows. A layer is drawn when PrArgs.IsDisplayed is True or when that layer's
' flag is set.
#Region "Imports Statements"

Imports System
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Xml
Imports Microsoft.VisualBasic
Imports Neodynamic.WinControls

#End Region ' Imports Statements

   ''' <summary>
   ''' Quarterly Premium and Wage Report
   ''' </summary>
   ''' <history>
   ''' 	9/14/2005	Created
   ''' </history>
Public Class cPrTx_TN_LB0456
	Inherits cPrBase

#Region "Class Member Declarations"

	''' <summary>
	''' Gates the static form artwork: captions, boxes, corner marks, barcode and seal. It applies
	''' on the premium page and on the first wage page, where a True IsDisplayed also enables it.
	''' </summary>
	Private pbPrintFormDesc1 As Boolean
	''' <summary>
	''' Gates the company and report-period header values, such as name, account number,
	''' quarter/year, dates and FEIN.
	''' </summary>
	Private pbPrintFormDesc2 As Boolean
	''' <summary>
	''' Gates the amounts, signatory fields and employee wage rows.
	''' </summary>
	Private pbPrintFormDesc3 As Boolean
	''' <summary>
	''' Form number text drawn in small Arial on every page layout, at a different spot on each of
	''' the three layouts.
	''' </summary>
	Private psFormNo As String = "TNUI0002"

#End Region ' Class Member Declarations

#Region "cPrTx_TN_LB0456 - Class Constructor"

	''' <summary>
	''' Initializes a new instance of the <see cref="cPrTx_TN_LB0456" /> class.
	''' </summary>
	''' <param name="au_PrArgs"></param>
	''' <history>
	''' 	9/15/2005	Created
	''' </history>
	Public Sub New(ByVal au_PrArgs As cPrBase.PrArgsType)
		' Order matters here: the base object is built first, then PrArgs is assigned, then
		' PrInitialize runs. The flag selection below reads PrArgs.OutputType, so it has to follow
		' the assignment.
		MyBase.New()

		'Create a copy of the passed args
		MyBase.PrArgs = au_PrArgs

		'Establish the initial settings for object properties
		Me.PrInitialize()

		'Based on Output Type set print flags
		Select Case PrArgs.OutputType
			' Output type 1 turns on all three layers.
			Case 1
				pbPrintFormDesc1 = True
				pbPrintFormDesc2 = True
				pbPrintFormDesc3 = True

			' Output type 2 leaves out the artwork layer and draws only the header values and the
			' amounts or employee data.
			Case 2
				pbPrintFormDesc1 = False
				pbPrintFormDesc2 = True
				pbPrintFormDesc3 = True

			' Output type 3 draws only the third layer. Any OutputType other than 1, 2 or 3
			' matches no case, so all three flags keep their default of False. In that case the
			' sections are drawn only when IsDisplayed is True.
			Case 3
				pbPrintFormDesc1 = False
				pbPrintFormDesc2 = False
				pbPrintFormDesc3 = True
		End Select

	End Sub

#End Region ' cPrTx_TN_LB0456 - Class Constructor

#Region "Print() Procedures"

#Region "Print() - Body"

	''' <summary>
	''' Main Body, select which page to print
	''' </summary>
	''' <history>
	'''     9/15/2005	Created
	''' </history>
	Public Sub Print()
		'This form has 3 page layouts, each with different logic,
		'therefore, we have 3 seperate printing procedures within this class.
		Dim X_PageNode As XmlNode
		
		'Define page node
		X_PageNode = MyBase.PrArgs.RpXML.SelectSingleNode("//Page[@Number=" & MyBase.PrArgs.Page & "]")

		'Print procedure
		Select Case MyBase.PrArgs.Page
			' The page number is concatenated into the XPath, so page 2 queries
			' "//Page[@Number=2]". SelectSingleNode returns the first match, or Nothing when no
			' Page has that number. The premium page never uses the node.
			Case 1 : Print_Premium()											'Premium Report Page 1
			' The first wage page draws the rows of X_PageNode without checking it for Nothing, so
			' a Page element numbered 2 must exist in RpXML.
			Case 2 : Print_Front(X_PageNode)									'Wage Report Page 1
			' Every page number other than 1 and 2 lands here, including 0 or negative numbers.
			' Print_PageX tolerates a missing page node and then prints only its header line.
			Case Else : Print_PageX(X_PageNode)									'Wage report Pages 2+
		End Select

	End Sub

#End Region ' Print() - Body

#Region "Print() - Form Page 1 (Premium Report - Front Only)"

	''' <summary>
	''' Print() - Form Page 1 (Premium Report - Front Only)
	''' </summary>
	''' <history>
	''' 	9/16/2005	Created
	''' </history>
	Public Sub Print_Premium()
		'******************************************************************************************************
		'  This Procedure is to render the Premium portion of the report
		'******************************************************************************************************

		Dim X_Pen As Pen = New Pen(Color.Black)
		' The 3-unit pen draws the heavy corner marks and cross-hatch strokes; the plain pen draws
		' the box outlines and rules.
		Dim X_PenThick3 As Pen = New Pen(Color.Black, 3)
		Dim X_Brush As Brush = New SolidBrush(Color.Black)

		' The OCR-A family from PrArgs is used at 10 point for every data value written by the
		' second and third layers of this page.
		Dim X_FontOCRA As Font = New Font(MyBase.PrArgs.FontFamily_OCRA, 10, FontStyle.Regular)

		' A indexes the address lines, S carries each string before it is drawn, and N holds the
		' parsed UI rate for formatting.
		Dim A As Integer
		Dim S As String
		Dim N As Decimal
		Dim iX, iY As Single

		Dim X_Barcode As BarcodeProfessional.BarcodeProfessional
		Dim X_Image As Bitmap
		Dim X_Address As cPrAddress
		' The shift is applied to the shared origin fields themselves, not to local copies, so it
		' stays on the object after this method returns. Every position below is an offset from
		' the moved origin. For example, with a drawing-area left of 50 the seal lands at 50 - 28
		' + 234 = 256.
		X_DrawingArea_Left += -28
		X_DrawingArea_Top += -27
		X_Header_Left += -28
		X_Header_Top += -27

		'Left and Top offset
		Dim X_Graphics As Graphics = MyBase.PrArgs.Graphics

		'-------------------------------------
		'Check for print enable flag
		'-------------------------------------
		If Not MyBase.PrintPrep Then
			' When PrintPrep is False nothing is drawn. Only the position is passed to
			' NoPermission, and the method returns.
			iY = Header("", "", "None")
			iX = X_Header_Left
			NoPermission(iX, iY)
			Exit Sub
		End If


		'*************************************
		'  Print
		'*************************************
		If MyBase.PrArgs.IsDisplayed = True Or pbPrintFormDesc1 = True Then

			'----------------------------------------------------------------------------
			' Print Bar Codes
			'----------------------------------------------------------------------------
			iX = X_Header_Left + 617
			' The same point is passed directly to DrawOnCanvas below; iX and iY are only set
			' here.
			iY = X_Header_Top + 18

			' The license values are static on the barcode class and are assigned before an
			' instance is created, on every call that reaches this layer.
			BarcodeProfessional.BarcodeProfessional.LicenseOwner = "Sample Licensee"
			BarcodeProfessional.BarcodeProfessional.LicenseKey = PrKey

			X_Barcode = New BarcodeProfessional.BarcodeProfessional
			X_Barcode.Text = ""
			' Code holds the encoded value and Text is left empty. The same literal is also drawn
			' as OCR text at offsets 145,137 and 695,755.
			X_Barcode.Code = "1000"
			X_Barcode.Symbology = Neodynamic.WinControls.BarcodeProfessional.Symbology.Code39
			X_Barcode.DisplayCode = 0
			X_Barcode.BarRatio = 3
			X_Barcode.BarWidth = 1
			X_Barcode.QuietZoneWidth = 7
			X_Barcode.BarHeight = 31
			X_Barcode.AddChecksum = 0
			X_Barcode.AutoSize = 1

			' The barcode is painted straight onto the shared print Graphics at scale 1.5, not
			' hosted as a control.
			X_Barcode.DrawOnCanvas(PrArgs.Graphics, New PointF(X_Header_Left + 617, X_Header_Top + 18), 1.5)

			'Print seal
			X_Image = New Bitmap(My.Resources.TN_Seal)
			' New Bitmap makes a separate bitmap from the resource image. Making white transparent
			' keeps the seal's background from covering nearby form lines.
			X_Image.MakeTransparent(Color.White)
			iX = X_DrawingArea_Left + 234
			iY = X_DrawingArea_Top + 69
			' The seal is scaled to 56 x 56 whatever the resource's pixel size is, and it is
			' disposed right after drawing.
			X_Graphics.DrawImage(X_Image, X_DrawingArea_Left + 234, X_DrawingArea_Top + 69, 56, 56)
			X_Image.Dispose()

			'TN DLWD address
			Dim X_Font_7_Bold As Font = New Font("Arial", 7.0, FontStyle.Bold)
			Dim X_Font_7_Regular As Font = New Font("Arial", 7.0, FontStyle.Regular)
			' The return-address block is six lines at x 66, starting at y 42 and stepping 12
			' units per line; the first two lines are bold.
			iX = X_DrawingArea_Left + 66
			iY = X_DrawingArea_Top + 42
			X_Graphics.DrawString("TN DEPT OF LABOR AND WORKFORCE DEVELOPMENT", X_Font_7_Bold, X_Brush, iX, iY)
			iX = X_DrawingArea_Left + 66
			iY = X_DrawingArea_Top + 54
			X_Graphics.DrawString("EMPLOYMENT SECURITY DIVISION", X_Font_7_Bold, X_Brush, iX, iY)
			iX = X_DrawingArea_Left + 66
			iY = X_DrawingArea_Top + 66
			X_Graphics.DrawString("EMPLOYER ACCOUNTS OPERATIONS", X_Font_7_Regular, X_Brush, iX, iY)
			iX = X_DrawingArea_Left + 66
			iY = X_DrawingArea_Top + 78
			X_Graphics.DrawString("P.O. BOX 101", X_Font_7_Regular, X_Brush, iX, iY)
			iX = X_DrawingArea_Left + 66
			iY = X_DrawingArea_Top + 90
			X_Graphics.DrawString("NASHVILLE TN 37202-0101", X_Font_7_Regular, X_Brush, iX, iY)
			iX = X_DrawingArea_Left + 66
			iY = X_DrawingArea_Top + 102
			X_Graphics.DrawString("(615) 741-2486", X_Font_7_Regular, X_Brush, iX, iY)

			'Sub code
			Dim X_FontSub As Font = New Font("Arial", 8.0, FontStyle.Regular)
			iX = X_DrawingArea_Left + 500
			iY = X_DrawingArea_Top + 30
			' Form number text at the top of the premium page.
			X_Graphics.DrawString(psFormNo, X_FontSub, X_Brush, iX, iY)

			'Part Code
			Dim X_FontPartCode As Font = New Font("Arial", 16.0, FontStyle.Bold)
			iX = X_DrawingArea_Left + 823
			iY = X_DrawingArea_Top + 12
			' Large part letter in the top-right corner; the first wage page uses a different
			' letter in the same style.
			X_Graphics.DrawString("T", X_FontPartCode, X_Brush, iX, iY)

			'---------------------------------------------------------------------------------------
			' Print shadow rectangle in sender address box
			'---------------------------------------------------------------------------------------
			iX = X_DrawingArea_Left + 18
			' Two short thick rules at x 18 to 68, 16 units apart.
			iY = X_DrawingArea_Top + 236
			X_Graphics.DrawLine(X_PenThick3, iX, iY, iX + 50, iY)

			iX = X_DrawingArea_Left + 18
			iY = X_DrawingArea_Top + 252
			X_Graphics.DrawLine(X_PenThick3, iX, iY, iX + 50, iY)

			' print header texts in sender address box
			Dim X_Font_8_Bold As Font = New Font("Arial", 8.0, FontStyle.Bold)
			iX = X_DrawingArea_Left + 126
			iY = X_DrawingArea_Top + 200
			X_Graphics.DrawString("EMPLOYER", X_Font_8_Bold, X_Brush, iX, iY)
			iX = X_DrawingArea_Left + 126
			iY = X_DrawingArea_Top + 216
			X_Graphics.DrawString("NAME AND", X_Font_8_Bold, X_Brush, iX, iY)
			iX = X_DrawingArea_Left + 126
			iY = X_DrawingArea_Top + 232
			X_Graphics.DrawString("ADDRESS", X_Font_8_Bold, X_Brush, iX, iY)

			' print sender Zip Code in sender address box
			Dim X_FontSenderZip As Font = New Font(MyBase.PrArgs.FontFamily_OCRA, 10.5, FontStyle.Bold)

			' The OCR text here repeats the barcode's Code literal so the printed digits match the
			' encoded value.
			iX = X_DrawingArea_Left + 145
			iY = X_DrawingArea_Top + 137
			X_Graphics.DrawString("1000", X_FontSenderZip, X_Brush, iX, iY)

			'Top
			iX = X_DrawingArea_Left + 213
			' These eight thick strokes mark the four corners of the employer name and address
			' area, from x 213 to 722 and y 151 to 314. Each corner has a 20-unit horizontal
			' stroke and a 21-unit vertical stroke. The labels "Column 1 - Right" and "Column 2 -
			' Right" actually draw the lower ends of the left and right edges.
			iY = X_DrawingArea_Top + 152
			X_Graphics.DrawLine(X_PenThick3, iX, iY, iX + 20, iY)

			'Column 1 - Left 
			iX = X_DrawingArea_Left + 213
			iY = X_DrawingArea_Top + 151
			X_Graphics.DrawLine(X_PenThick3, iX, iY, iX, iY + 21)

			'Column 1 - Right
			iX = X_DrawingArea_Left + 213
			iY = X_DrawingArea_Top + 293
			X_Graphics.DrawLine(X_PenThick3, iX, iY, iX, iY + 21)

			'Bottom Left
			iX = X_DrawingArea_Left + 213
			iY = X_DrawingArea_Top + 313
			X_Graphics.DrawLine(X_PenThick3, iX, iY, iX + 20, iY)

			'Top Right
			iX = X_DrawingArea_Left + 702
			iY = X_DrawingArea_Top + 152
			X_Graphics.DrawLine(X_PenThick3, iX, iY, iX + 20, iY)

			'Column 2 - Left 
			iX = X_DrawingArea_Left + 722
			iY = X_DrawingArea_Top + 151
			X_Graphics.DrawLine(X_PenThick3, iX, iY, iX, iY + 21)

			'Column 2 - Right
			iX = X_DrawingArea_Left + 722
			iY = X_DrawingArea_Top + 293
			X_Graphics.DrawLine(X_PenThick3, iX, iY, iX, iY + 21)

			'Bottom Right
			iX = X_DrawingArea_Left + 702
			iY = X_DrawingArea_Top + 313
			X_Graphics.DrawLine(X_PenThick3, iX, iY, iX + 20, iY)

			'------------------------------------------------------------------------------
			' For your convenience label (note box)
			'------------------------------------------------------------------------------
			Dim X_FontForYourConvenience As Font = New Font("Arial", 6, FontStyle.Italic)
			iX = X_DrawingArea_Left + 358
			iY = X_DrawingArea_Top + 350
			' Small italic note centred over the report heading.
			X_Graphics.DrawString("See Reverse Side for Instructions", X_FontForYourConvenience, X_Brush, _
								  iX, iY)

			' print form number and Title
			Dim X_FontHeadingBold As Font = New Font("Arial", 8, FontStyle.Bold)
			iX = X_DrawingArea_Left + 158
			iY = X_DrawingArea_Top + 362
			' The heading and subtitle are positioned by hand at x 158 and 200; a longer string
			' would not be re-centred.
			X_Graphics.DrawString("TENNESSEE DEPARTMENT OF LABOR AND WORKFORCE DEVELOPMENT PREMIUM REPORT", _
								  X_FontHeadingBold, X_Brush, iX, iY)

			' Print Sub Title
			Dim X_FontSubHeading As Font = New Font("Arial", 8, FontStyle.Regular)
			iX = X_DrawingArea_Left + 200
			iY = X_DrawingArea_Top + 378
			X_Graphics.DrawString("EMPLOYMENT SECURITY DIVISION / BUREAU OF UNEMPLOYMENT INSURANCE", _
								  X_FontSubHeading, X_Brush, iX, iY)

			'------------------------------------------------------------------------------
			' Print Boxes
			'------------------------------------------------------------------------------
			iX = X_DrawingArea_Left + 92
			iY = X_DrawingArea_Top + 397
			' The header box is 744 x 50. The rule 12 units below its top edge separates the
			' caption row from the value row, where the second layer writes at header y 421.
			X_Graphics.DrawRectangle(X_Pen, iX, iY, 744, 50)

			'   Top Heading Lines
			iX = X_DrawingArea_Left + 92
			iY = X_DrawingArea_Top + 409
			' 735 + 9 equals the rectangle width of 744, so the rule runs exactly to the box's
			' right edge.
			X_Graphics.DrawLine(X_Pen, iX, iY, iX + 735 + 9, iY)

			'Column 1
			Dim X_FontBox_7 As Font = New Font("Arial", 6.8, FontStyle.Regular)
			' The column separators fall at x 243, 342, 457, 571, 692 and 765. Each caption sits 1
			' unit below the top edge, left of its separator, and the matching values are drawn
			' later at header x 120, 265, 351, 468, 578 and 704.
			iX = X_DrawingArea_Left + 241 + 2
			iY = X_DrawingArea_Top + 397
			X_Graphics.DrawLine(X_Pen, iX, iY, iX, iY + 50)

			iX = X_DrawingArea_Left + 102 + 2
			iY = X_DrawingArea_Top + 398
			X_Graphics.DrawString("STATE ACCOUNT NUMBER", X_FontBox_7, X_Brush, iX, iY)

			'Column 2
			iX = X_DrawingArea_Left + 342
			iY = X_DrawingArea_Top + 397
			X_Graphics.DrawLine(X_Pen, iX, iY, iX, iY + 50)

			iX = X_DrawingArea_Left + 269
			iY = X_DrawingArea_Top + 398
			X_Graphics.DrawString("QTR/YEAR", X_FontBox_7, X_Brush, iX, iY)

			'Column 3
			iX = X_DrawingArea_Left + 457
			iY = X_DrawingArea_Top + 397
			X_Graphics.DrawLine(X_Pen, iX, iY, iX, iY + 50)

			iX = X_DrawingArea_Left + 366
			iY = X_DrawingArea_Top + 398
			X_Graphics.DrawString("QTR END DATE", X_FontBox_7, X_Brush, iX, iY)

			'Column 4
			iX = X_DrawingArea_Left + 571
			iY = X_DrawingArea_Top + 397
			X_Graphics.DrawLine(X_Pen, iX, iY, iX, iY + 50)

			iX = X_DrawingArea_Left + 486
			iY = X_DrawingArea_Top + 398
			X_Graphics.DrawString("DATE DUE", X_FontBox_7, X_Brush, iX, iY)

			'Column 5
			iX = X_DrawingArea_Left + 692
			iY = X_DrawingArea_Top + 397
			X_Graphics.DrawLine(X_Pen, iX, iY, iX, iY + 50)

			iX = X_DrawingArea_Left + 580
			iY = X_DrawingArea_Top + 398
			X_Graphics.DrawString("FEDERAL ID NUMBER", X_FontBox_7, X_Brush, iX, iY)

			'Column 6
			iX = X_DrawingArea_Left + 765
			iY = X_DrawingArea_Top + 397
			X_Graphics.DrawLine(X_Pen, iX, iY, iX, iY + 50)

			iX = X_DrawingArea_Left + 713
			iY = X_DrawingArea_Top + 398
			X_Graphics.DrawString("RATE", X_FontBox_7, X_Brush, iX, iY)

			iX = X_DrawingArea_Left + 785
			iY = X_DrawingArea_Top + 398
			X_Graphics.DrawString("AREA", X_FontBox_7, X_Brush, iX, iY)

			'-----------------------------------------------------------------------
			' Right side description
			'-----------------------------------------------------------------------
			Dim X_FontBoxDesc As Font = New Font("Arial", 8, FontStyle.Regular)

			iX = X_DrawingArea_Left + 91
			iY = X_DrawingArea_Top + 449
			' The two-line caption for the monthly employee counts is centred by hand with x
			' offsets 91 and 140.
			X_Graphics.DrawString("Number of covered workers who worked during or received pay for the", X_FontBoxDesc, X_Brush, iX, iY)

			iX = X_DrawingArea_Left + 140
			iY = X_DrawingArea_Top + 459
			X_Graphics.DrawString("payroll period which includes the 12th of the month", X_FontBoxDesc, X_Brush, iX, iY)

			'Month 1 - Data
			iX = X_DrawingArea_Left + 130
			' The month captions are at x 130, 280 and 435 and y 479. The counts are drawn later
			' at header x 110, 260 and 410, y 525, under the matching caption.
			iY = X_DrawingArea_Top + 479
			X_Graphics.DrawString("1st month", X_FontBoxDesc, X_Brush, iX, iY)

			'Month 2 - Data
			iX = X_DrawingArea_Left + 280
			iY = X_DrawingArea_Top + 479
			X_Graphics.DrawString("2nd month", X_FontBoxDesc, X_Brush, iX, iY)

			'Month 3 - Data
			iX = X_DrawingArea_Left + 435
			iY = X_DrawingArea_Top + 479
			X_Graphics.DrawString("3rd month", X_FontBoxDesc, X_Brush, iX, iY)

			'Prepared box - left
			iX = X_DrawingArea_Left + 590 + 2
			iY = X_DrawingArea_Top + 452
			' Office-use box 245 x 108, with two rules 12 and 24 units below its top forming its
			' caption rows.
			X_Graphics.DrawRectangle(X_Pen, iX, iY, 245, 108)

			'Line 1
			iX = X_DrawingArea_Left + 590 + 2
			iY = X_DrawingArea_Top + 464
			X_Graphics.DrawLine(X_Pen, iX, iY, iX + 245, iY)

			'Line 2
			iX = X_DrawingArea_Left + 590 + 2
			iY = X_DrawingArea_Top + 476
			X_Graphics.DrawLine(X_Pen, iX, iY, iX + 245, iY)

			'Prepared box text - Right
			Dim X_FontOfficeUse As Font = New Font("Arial", 6.8, FontStyle.Bold)
			iX = X_DrawingArea_Left + 660
			iY = X_DrawingArea_Top + 453
			X_Graphics.DrawString("FOR OFFICE USE ONLY", X_FontOfficeUse, X_Brush, iX, iY)

			Dim X_FontBoxMisc As Font = New Font("Arial", 6.8, FontStyle.Regular)
			iX = X_DrawingArea_Left + 708
			iY = X_DrawingArea_Top + 465
			X_Graphics.DrawString("DR", X_FontBoxMisc, X_Brush, iX, iY)

			iX = X_DrawingArea_Left + 682
			iY = X_DrawingArea_Top + 560
			' A second box 155 x 92 sits directly below the first one. The vertical strokes from y
			' 652 to 721 and the bottom rule extend it downward as an open frame.
			X_Graphics.DrawRectangle(X_Pen, iX, iY, 155, 92)

			'Top Line
			iX = X_DrawingArea_Left + 682
			iY = X_DrawingArea_Top + 572
			X_Graphics.DrawLine(X_Pen, iX, iY, iX + 155, iY)

			'Right Top
			iX = X_DrawingArea_Left + 748
			iY = X_DrawingArea_Top + 561
			X_Graphics.DrawString("TC", X_FontBoxMisc, X_Brush, iX, iY)

			'Left
			iX = X_DrawingArea_Left + 682
			iY = X_DrawingArea_Top + 652
			X_Graphics.DrawLine(X_Pen, iX, iY, iX, iY + 69)

			'Right
			iX = X_DrawingArea_Left + 837
			iY = X_DrawingArea_Top + 652
			X_Graphics.DrawLine(X_Pen, iX, iY, iX, iY + 69)

			'Bottom
			iX = X_DrawingArea_Left + 682
			iY = X_DrawingArea_Top + 721
			X_Graphics.DrawLine(X_Pen, iX, iY, iX + 155, iY)

			Dim X_FontRoute As Font = New Font("Arial", 8, FontStyle.Regular)
			iX = X_DrawingArea_Left + 712
			iY = X_DrawingArea_Top + 702
			' Route captions inside the lower frame, at y 702.
			X_Graphics.DrawString("NW", X_FontRoute, X_Brush, iX, iY)

			iX = X_DrawingArea_Left + 777
			iY = X_DrawingArea_Top + 702
			X_Graphics.DrawString("Route", X_FontRoute, X_Brush, iX, iY)

			' Print dollar centers
			Dim X_FontSum As Font = New Font("Arial", 6, FontStyle.Bold)
			' Column captions over the dollar and cent parts of the item amounts.
			iX = X_DrawingArea_Left + 260
			iY = X_DrawingArea_Top + 665
			X_Graphics.DrawString("DOLLARS", X_FontSum, X_Brush, iX, iY)
			iX = X_DrawingArea_Left + 426
			iY = X_DrawingArea_Top + 665
			X_Graphics.DrawString("CENTS", X_FontSum, X_Brush, iX, iY)

			Dim X_FontWagesBold As Font = New Font("Arial", 6, FontStyle.Bold)

			iX = X_DrawingArea_Left + 50
			iY = X_DrawingArea_Top + 707
			' Items 1 to 10 are listed at x 50. Their values come from the third layer at header y
			' 707, 737, 767, 807, 837, 867, 907, 937, 967 and 1007. Each value is therefore level
			' with its caption or at most 3 units above it.
			X_Graphics.DrawString("1.  TOTAL WAGES", X_FontWagesBold, X_Brush, iX, iY)

			iX = X_DrawingArea_Left + 50
			iY = X_DrawingArea_Top + 740
			X_Graphics.DrawString("2.  LESS EXCESS WAGES", X_FontWagesBold, X_Brush, iX, iY)

			iX = X_DrawingArea_Left + 50
			iY = X_DrawingArea_Top + 769
			X_Graphics.DrawString("3.  NET TAXABLE WAGES", X_FontWagesBold, X_Brush, iX, iY)

			iX = X_DrawingArea_Left + 61
			iY = X_DrawingArea_Top + 780
			' Item 3's note is drawn as three pieces at hand-picked x positions 61, 95 and 125 so
			' that only "minus" is italic. Changing any of these fonts can make the pieces overlap
			' or gap.
			X_Graphics.DrawString("(ITEM 1", X_FontWagesBold, X_Brush, iX, iY)

			Dim X_FontWagesItalicBold As Font = New Font("Arial", 6, FontStyle.Bold Or FontStyle.Italic)
			iX = X_DrawingArea_Left + 95
			iY = X_DrawingArea_Top + 780
			X_Graphics.DrawString("minus", X_FontWagesItalicBold, X_Brush, iX, iY)

			Dim X_FontWagesBoldMinus As Font = New Font("Arial", 6, FontStyle.Bold)
			iX = X_DrawingArea_Left + 125
			iY = X_DrawingArea_Top + 780
			X_Graphics.DrawString("ITEM 2)", X_FontWagesBoldMinus, X_Brush, iX, iY)

			iX = X_DrawingArea_Left + 50
			iY = X_DrawingArea_Top + 807
			X_Graphics.DrawString("4.  PREMIUM DUE", X_FontWagesBold, X_Brush, iX, iY)

			iX = X_DrawingArea_Left + 50
			iY = X_DrawingArea_Top + 837
			X_Graphics.DrawString("5.  INTEREST DUE", X_FontWagesBold, X_Brush, iX, iY)

			iX = X_DrawingArea_Left + 50
			iY = X_DrawingArea_Top + 869
			X_Graphics.DrawString("6.  JOB SKILLS FEE DUE", X_FontWagesBold, X_Brush, iX, iY)

			iX = X_DrawingArea_Left + 50
			iY = X_DrawingArea_Top + 905
			' Items 7 and 9 use a second caption line, indented to x 61 and 10 units lower.
			X_Graphics.DrawString("7.  JOB SKILLS FEE", X_FontWagesBold, X_Brush, iX, iY)

			iX = X_DrawingArea_Left + 61
			iY = X_DrawingArea_Top + 915
			X_Graphics.DrawString("INTEREST DUE", X_FontWagesBold, X_Brush, iX, iY)

			iX = X_DrawingArea_Left + 50
			iY = X_DrawingArea_Top + 940
			X_Graphics.DrawString("8.  PENALTY DUE", X_FontWagesBold, X_Brush, iX, iY)

			iX = X_DrawingArea_Left + 50
			iY = X_DrawingArea_Top + 970
			X_Graphics.DrawString("9.  OUTSTANDING DEBIT", X_FontWagesBold, X_Brush, iX, iY)

			iX = X_DrawingArea_Left + 61
			iY = X_DrawingArea_Top + 980
			X_Graphics.DrawString("OR CREDIT", X_FontWagesBold, X_Brush, iX, iY)

			iX = X_DrawingArea_Left + 50
			iY = X_DrawingArea_Top + 1010
			X_Graphics.DrawString("10. TOTAL DUE", X_FontWagesBold, X_Brush, iX, iY)

			Dim X_Font_7BoldOfficeUse As Font = New Font("Arial", 8, FontStyle.Bold)

			iX = X_DrawingArea_Left + 117
			iY = X_DrawingArea_Top + 1055
			X_Graphics.DrawString("FOR OFFICE", X_Font_7BoldOfficeUse, X_Brush, iX, iY)

			iX = X_DrawingArea_Left + 117
			iY = X_DrawingArea_Top + 1067
			X_Graphics.DrawString("USE ONLY", X_Font_7BoldOfficeUse, X_Brush, iX, iY)

			Dim X_FontFormNoBold As Font = New Font("Arial", 6, FontStyle.Bold)
			iX = X_DrawingArea_Left + 26
			iY = X_DrawingArea_Top + 1070
			' Revision stamp of this form at the bottom-left.
			X_Graphics.DrawString("LB-0456 (REV. 01/07)", X_FontFormNoBold, X_Brush, iX, iY)


			'----------------------------------------------------------------------------------------------
			' Employee data
			'----------------------------------------------------------------------------------------------

			'Cross Hatch
			iX = X_DrawingArea_Left + 809
			' Thick cross-hatch corner: a 30-unit vertical stroke and a 31-unit horizontal stroke
			' meet near x 809, y 769.
			iY = X_DrawingArea_Top + 740
			X_Graphics.DrawLine(X_PenThick3, iX, iY, iX, iY + 30)

			iX = X_DrawingArea_Left + 779
			iY = X_DrawingArea_Top + 769
			X_Graphics.DrawLine(X_PenThick3, iX, iY, iX + 31, iY)

			' Print employer zip code in document information
			Dim X_FontEmployerInfo As Font = New Font(MyBase.PrArgs.FontFamily_OCRA, 10.5, FontStyle.Bold)

			iX = X_DrawingArea_Left + 695
			iY = X_DrawingArea_Top + 755
			' Same literal as the barcode Code, in bold OCR at 10.5 point.
			X_Graphics.DrawString("1000", X_FontEmployerInfo, X_Brush, iX, iY)

			'Right side
			Dim X_Font_10_Right As Font = New Font("Arial", 10, FontStyle.Regular)
			iX = X_DrawingArea_Left + 495
			iY = X_DrawingArea_Top + 822
			' The certification block is drawn at x 495, right of the item list, with the second
			' caption line indented to x 519.
			X_Graphics.DrawString("11. I certify that the information on this", X_Font_10_Right, X_Brush, iX, iY)
			iX = X_DrawingArea_Left + 519
			iY = X_DrawingArea_Top + 835
			X_Graphics.DrawString("report is true and correct.", X_Font_10_Right, X_Brush, iX, iY)


			Dim X_Font_10 As Font = New Font("Arial", 10, FontStyle.Regular)
			iX = X_DrawingArea_Left + 495
			iY = X_DrawingArea_Top + 867
			X_Graphics.DrawString("Signature", X_Font_10, X_Brush, iX, iY)
			iX = X_DrawingArea_Left + 560
			iY = X_DrawingArea_Top + 881
			' Each signature-block rule starts just right of its caption and ends at x 840: 560 +
			' 280, 530 + 310, 570 + 270 and 560 + 280. Keep that right edge when changing a
			' caption's width.
			X_Graphics.DrawLine(X_Pen, iX, iY, iX + 280, iY)

			iX = X_DrawingArea_Left + 495
			iY = X_DrawingArea_Top + 896
			X_Graphics.DrawString("Title", X_Font_10, X_Brush, iX, iY)
			iX = X_DrawingArea_Left + 530
			iY = X_DrawingArea_Top + 910
			X_Graphics.DrawLine(X_Pen, iX, iY, iX + 310, iY)

			iX = X_DrawingArea_Left + 495
			iY = X_DrawingArea_Top + 924
			X_Graphics.DrawString("Date", X_Font_10, X_Brush, iX, iY)
			iX = X_DrawingArea_Left + 530
			iY = X_DrawingArea_Top + 938
			X_Graphics.DrawLine(X_Pen, iX, iY, iX + 310, iY)

			iX = X_DrawingArea_Left + 495
			iY = X_DrawingArea_Top + 954
			X_Graphics.DrawString("Phone No.", X_Font_10, X_Brush, iX, iY)
			iX = X_DrawingArea_Left + 570
			iY = X_DrawingArea_Top + 968
			X_Graphics.DrawLine(X_Pen, iX, iY, iX + 270, iY)

			iX = X_DrawingArea_Left + 495
			iY = X_DrawingArea_Top + 985
			X_Graphics.DrawString("FAX No.", X_Font_10, X_Brush, iX, iY)
			iX = X_DrawingArea_Left + 560
			iY = X_DrawingArea_Top + 999
			X_Graphics.DrawLine(X_Pen, iX, iY, iX + 280, iY)

			Dim X_Font_10_Regular As Font = New Font("Arial", 10, FontStyle.Regular)
			' The two fonts named "Underline" are italic (regular and bold) and have no underline
			' style.
			Dim X_Font_10_Regular_Underline As Font = New Font("Arial", 10, FontStyle.Italic)
			Dim X_Font_10_Bold_Underline As Font = New Font("Arial", 10, FontStyle.Bold Or FontStyle.Italic)

			iX = X_DrawingArea_Left + 495
			iY = X_DrawingArea_Top + 1020
			X_Graphics.DrawString("Make check payable to:", X_Font_10_Regular, X_Brush, iX, iY)

			iX = X_DrawingArea_Left + 650
			iY = X_DrawingArea_Top + 1020
			' The payee sentence is built from separately placed pieces that mix regular, italic
			' and bold-italic fonts. The x positions are fixed, so editing one piece's text means
			' moving its neighbours as well.
			X_Graphics.DrawString("Tennessee Department of", X_Font_10_Regular_Underline, X_Brush, iX, iY)
			iX = X_DrawingArea_Left + 495
			iY = X_DrawingArea_Top + 1035
			X_Graphics.DrawString("Labor and Workforce Development", X_Font_10_Regular_Underline, X_Brush, iX, iY)

			iX = X_DrawingArea_Left + 718
			iY = X_DrawingArea_Top + 1035
			X_Graphics.DrawString("and mail", X_Font_10_Regular, X_Brush, iX, iY)
			iX = X_DrawingArea_Left + 495
			iY = X_DrawingArea_Top + 1050
			X_Graphics.DrawString("original reports", X_Font_10_Regular, X_Brush, iX, iY)

			iX = X_DrawingArea_Left + 595
			iY = X_DrawingArea_Top + 1050
			X_Graphics.DrawString("(NO PHOTOCOPIES)", X_Font_10_Bold_Underline, X_Brush, iX, iY)

			iX = X_DrawingArea_Left + 735
			iY = X_DrawingArea_Top + 1050
			X_Graphics.DrawString("to the", X_Font_10_Regular, X_Brush, iX, iY)

			iX = X_DrawingArea_Left + 495
			iY = X_DrawingArea_Top + 1065
			X_Graphics.DrawString("return address above.", X_Font_10_Regular, X_Brush, iX, iY)

			Dim X_Font_EmployerID As Font = New Font("Arial", 6, FontStyle.Bold)
			iX = X_DrawingArea_Left + 770
			iY = X_DrawingArea_Top + 1070
			' Code at the bottom-right corner; the first wage page draws the same text at x 795.
			X_Graphics.DrawString("RDA 2438", X_Font_EmployerID, X_Brush, iX, iY)
		End If 'Print Premium section

		'-------------------------------------------------------------
		' Print employer information
		'------------------------------------------------------------
		If MyBase.PrArgs.IsDisplayed = True Or pbPrintFormDesc2 = True Then
			' The second layer positions from the header origin (X_Header_Left and X_Header_Top),
			' not the drawing-area origin used for the artwork.
			iX = X_Header_Left + 270
			iY = X_Header_Top + 180
			' Every element read in this layer must exist in RpXML. SelectSingleNode yields
			' Nothing for a missing element, and the InnerText access then throws, which ends the
			' page.
			S = MyBase.PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
			X_Graphics.DrawString(S, X_FontOCRA, X_Brush, iX, iY)

			'Address - Company
			X_Address = New cPrAddress(PrArgs.RpXML.SelectSingleNode("//Company"))
			' cPrAddress is built from the Company node, and its Lines array is walked from index
			' 0 to its upper bound. Each line is upper-cased and passed through PrTrunc with a
			' width of 280 in the OCR font.
			For A = 0 To X_Address.Lines.GetUpperBound(0)
				S = PrTrunc(X_Address.Lines(A).ToUpper, 280, X_FontOCRA)
				iX = X_Header_Left + 270
				' The address starts one line below the name. For A = 0, the line is at Top + 180
				' + LineHeight; for A = 1, at Top + 180 + 2 x LineHeight.
				iY = X_Header_Top + 180 + (LineHeight * (A + 1))
				X_Graphics.DrawString(S, X_FontOCRA, X_Brush, iX, iY)
			Next


			'Print Account Number
			iX = X_Header_Left + 120
			' Every value of the header row is drawn at y 421 from the header top, under the
			' captions of the box drawn by the first layer.
			iY = X_Header_Top + 421
			S = MyBase.PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText.ToUpper
			X_Graphics.DrawString(S, X_FontOCRA, X_Brush, iX, iY)

			'Display QTR/YEAR
			iX = X_Header_Left + 265
			iY = X_Header_Top + 421
			S = MyBase.PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText.ToUpper
			' Quarter and year are joined with a dash: quarter "3" and a four-digit year give "3-"
			' followed by the year.
			S = S & "-" & MyBase.PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText.ToUpper
			X_Graphics.DrawString(S, X_FontOCRA, X_Brush, iX, iY)

			'Display QTR END DATE
			iX = X_Header_Left + 351
			iY = X_Header_Top + 421
			' CDate parses the element text using the current culture's date rules. Format then
			' writes a two-digit month, a two-digit day and a four-digit year, separated by
			' dashes.
			S = Format(CDate(MyBase.PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText), "MM-dd-yyyy")
			X_Graphics.DrawString(S, X_FontOCRA, X_Brush, iX, iY)

			'Display DUE DATE
			iX = X_Header_Left + 468
			iY = X_Header_Top + 421
			S = Format(CDate(MyBase.PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText), "MM-dd-yyyy")
			X_Graphics.DrawString(S, X_FontOCRA, X_Brush, iX, iY)

			'Display FEIN
			iX = X_Header_Left + 578
			iY = X_Header_Top + 421
			S = MyBase.PrArgs.RpXML.SelectSingleNode("//Company/FEIN").InnerText
			X_Graphics.DrawString(S, X_FontOCRA, X_Brush, iX, iY)

			'Display UI Rate
			iX = X_Header_Left + 704
			iY = X_Header_Top + 421
			' The element text is converted implicitly to Decimal, so non-numeric text throws
			' here.
			N = MyBase.PrArgs.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText
			' In the format, "\%" is a literal percent sign, so the value is not multiplied by
			' 100. Two decimals are always kept and up to six are shown: 2.7 prints "2.70%" and
			' 3.125 prints "3.125%".
			S = Format(N, "#0.00####\%")
			X_Graphics.DrawString(S, X_FontOCRA, X_Brush, iX, iY)
		End If 'Print Company section

		'----------------------------------------------------------
		' Print employee data
		'----------------------------------------------------------
		If MyBase.PrArgs.IsDisplayed = True Or pbPrintFormDesc3 = True Then

			'Print Employment Data
			S = MyBase.PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText
			' The monthly counts are drawn exactly as stored in the XML, with no numeric
			' formatting.
			iX = X_Header_Left + 110
			iY = X_Header_Top + 525
			X_Graphics.DrawString(S, X_FontOCRA, X_Brush, iX, iY)

			S = MyBase.PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText
			iX = X_Header_Left + 260
			iY = X_Header_Top + 525
			X_Graphics.DrawString(S, X_FontOCRA, X_Brush, iX, iY)

			S = MyBase.PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText
			iX = X_Header_Left + 410
			iY = X_Header_Top + 525
			X_Graphics.DrawString(S, X_FontOCRA, X_Brush, iX, iY)

			'Total Wages
			S = MyBase.PrArgs.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
			' Every amount in this layer is the raw element text drawn left-aligned, so the XML
			' must already hold the text as it should appear.
			iX = X_Header_Left + 180
			iY = X_Header_Top + 707
			X_Graphics.DrawString(S, X_FontOCRA, X_Brush, iX, iY)

			' Less Excess Wages
			S = MyBase.PrArgs.RpXML.SelectSingleNode("//UIData/UI_ExcessWages").InnerText
			iX = X_Header_Left + 180
			iY = X_Header_Top + 737
			X_Graphics.DrawString(S, X_FontOCRA, X_Brush, iX, iY)

			'Taxable Wages
			S = MyBase.PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText
			iX = X_Header_Left + 180
			iY = X_Header_Top + 767
			X_Graphics.DrawString(S, X_FontOCRA, X_Brush, iX, iY)

			' Premium Due
			S = MyBase.PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText
			' The x offset varies by item: 180 for the wage lines, 205 for premium, job-skills fee
			' and total, and 230 for the interest, penalty and debit/credit lines.
			iX = X_Header_Left + 205
			iY = X_Header_Top + 807
			X_Graphics.DrawString(S, X_FontOCRA, X_Brush, iX, iY)

			' Interest Due
			S = MyBase.PrArgs.RpXML.SelectSingleNode("//UIData/UI_Interest").InnerText
			iX = X_Header_Left + 230
			iY = X_Header_Top + 837
			X_Graphics.DrawString(S, X_FontOCRA, X_Brush, iX, iY)

			' JSF Due
			S = MyBase.PrArgs.RpXML.SelectSingleNode("//UIData/UI_JobSkillsFeeTaxDue").InnerText
			iX = X_Header_Left + 205
			iY = X_Header_Top + 867
			X_Graphics.DrawString(S, X_FontOCRA, X_Brush, iX, iY)

			' JSF Interest Due
			S = MyBase.PrArgs.RpXML.SelectSingleNode("//UIData/UI_JSFInterest").InnerText
			iX = X_Header_Left + 230
			iY = X_Header_Top + 907
			X_Graphics.DrawString(S, X_FontOCRA, X_Brush, iX, iY)

			'Penalty Due
			S = MyBase.PrArgs.RpXML.SelectSingleNode("//UIData/UI_Penalty").InnerText
			iX = X_Header_Left + 230
			iY = X_Header_Top + 937
			X_Graphics.DrawString(S, X_FontOCRA, X_Brush, iX, iY)

			'Outsanding Debit or Credit
			S = MyBase.PrArgs.RpXML.SelectSingleNode("//UIData/UI_DebitOrCredit").InnerText
			iX = X_Header_Left + 230
			iY = X_Header_Top + 967
			X_Graphics.DrawString(S, X_FontOCRA, X_Brush, iX, iY)

			'Print Total Due
			S = MyBase.PrArgs.RpXML.SelectSingleNode("//UIData/UI_TotalDue").InnerText
			iX = X_Header_Left + 205
			iY = X_Header_Top + 1007
			X_Graphics.DrawString(S, X_FontOCRA, X_Brush, iX, iY)

			'Print Signatory Title
			S = MyBase.PrArgs.RpXML.SelectSingleNode("//Signatory/Title").InnerText
			iX = X_Header_Left + 540
			iY = X_Header_Top + 893
			' Only the signatory's title, telephone and fax are filled in; the signature and date
			' lines stay blank.
			X_Graphics.DrawString(S, X_FontOCRA, X_Brush, iX, iY)

			'Print Signatory Phone
			S = MyBase.PrArgs.RpXML.SelectSingleNode("//Signatory/Telephone").InnerText
			iX = X_Header_Left + 580
			iY = X_Header_Top + 951
			X_Graphics.DrawString(S, X_FontOCRA, X_Brush, iX, iY)

			'Print Signatory Fax
			S = MyBase.PrArgs.RpXML.SelectSingleNode("//Signatory/FAX").InnerText
			iX = X_Header_Left + 580
			iY = X_Header_Top + 981
			X_Graphics.DrawString(S, X_FontOCRA, X_Brush, iX, iY)

		End If 'Print True Or pbPrintFormDesc3 = True

		' This clears only the local reference. The Graphics object stays with PrArgs and is not
		' disposed here.
		X_Graphics = Nothing

	End Sub

#End Region ' Print() - Form Page 1 (Premium Report - Front Only)

#Region "Print() - Form Page 2 (Wage Report - Front Only)"

	''' <summary>
	''' Print() - Form Page 2 (Wage Report - Front Only)
	''' </summary>
	''' <param name="ax_PageNode">Page node holding the employees to print</param>
	''' <history>
	''' 	9/16/2005	Created
	''' </history>
	Public Sub Print_Front(ByVal ax_PageNode As XmlNode)
		'******************************************************************************************************
		'  This Procedure is to render the top portion of the wage listing and instructions
		'******************************************************************************************************

		'Page Adjustments
		X_DrawingArea_Left += -28
		' The same 28-left, 27-up shift as on the premium page, applied to the shared origin
		' fields.
		X_DrawingArea_Top += -27
		X_Header_Left += -28
		X_Header_Top += -27

		Dim pen As Pen = New Pen(Color.Black)
		' The 2-unit pen draws the employer-name corner marks and the 3-unit pen draws the
		' cross-hatch strokes.
		Dim penThick2 As Pen = New Pen(Color.Black, 2)
		Dim penThick3 As Pen = New Pen(Color.Black, 3)

		'Create data font
		CPR_NORMAL_FONT = New Font(MyBase.PrArgs.FontFamily_OCRA, 11, FontStyle.Regular)

		' CPR_NORMAL_FONT now holds OCR-A at 11 point for every data value on this page.
		' Continuation pages set it to 10 point, so the font in that field depends on which page
		' was drawn last.
		Dim XEmployees As Integer
		Dim XDetails As Integer
		Dim X_EmployeeNode As XmlNode
		Dim S As String
		Dim iX, iY As Single
		Dim X_Barcode As BarcodeProfessional.BarcodeProfessional
		Dim X_OurImage As Bitmap

		'Left and Top offset
		Dim X_Graphics As Graphics = MyBase.PrArgs.Graphics

		'-------------------------------------
		'Check for print enable flag
		'-------------------------------------
		If Not MyBase.PrintPrep Then
			' When PrintPrep is False, only the no-permission notice is placed, at the already
			' shifted header origin, and nothing else is drawn.
			iY = Header("", "", "None")
			iX = X_Header_Left
			NoPermission(iX, iY)
			Exit Sub
		End If

		'*************************************
		'  Print
		'*************************************
		If MyBase.PrArgs.IsDisplayed = True Or pbPrintFormDesc1 = True Then

			'----------------------------------------------------------------------------
			' Print Bar Codes
			'----------------------------------------------------------------------------
			iX = X_Header_Left + 592
			' The barcode sits at header offsets 592,131. Its Code literal is also drawn twice
			' below in OCR text, at offsets 303,167 and 658,183.
			iY = X_Header_Top + 131

			BarcodeProfessional.BarcodeProfessional.LicenseOwner = "Sample Licensee"
			BarcodeProfessional.BarcodeProfessional.LicenseKey = PrKey

			X_Barcode = New BarcodeProfessional.BarcodeProfessional
			X_Barcode.Text = ""
			X_Barcode.Code = "1100"
			X_Barcode.Symbology = Neodynamic.WinControls.BarcodeProfessional.Symbology.Code39
			X_Barcode.DisplayCode = 0
			X_Barcode.BarRatio = 3
			X_Barcode.BarWidth = 1
			X_Barcode.QuietZoneWidth = 7
			X_Barcode.BarHeight = 31
			X_Barcode.AddChecksum = 0
			X_Barcode.AutoSize = 1

			X_Barcode.DrawOnCanvas(MyBase.PrArgs.Graphics, New PointF(X_Header_Left + 592, X_Header_Top + 131), 1.5)

			' Print header title
			Dim X_Font_9 As Font = New Font("Arial", 8.2, FontStyle.Bold)
			iX = X_DrawingArea_Left + 170
			iY = X_DrawingArea_Top + 19
			' Title and subtitle are placed with fixed x offsets 170 and 195 in 8.2-point Arial.
			X_Graphics.DrawString("TENNESSEE DEPARTMENT OF LABOR AND WORKFORCE DEVELOPMENT WAGE REPORT", _
								  X_Font_9, CPR_NORMAL_BRUSH, iX, iY)

			Dim X_Font_10 As Font = New Font("Arial", 8.2, FontStyle.Regular)
			iX = X_DrawingArea_Left + 195
			iY = X_DrawingArea_Top + 31
			X_Graphics.DrawString("EMPLOYMENT SECURITY DIVISION / BUREAU OF UNEMPLOYMENT INSURANCE", _
								  X_Font_10, CPR_NORMAL_BRUSH, iX, iY)

			Dim X_Font_20_Bold As Font = New Font("Arial", 15.0, FontStyle.Bold)
			iX = X_DrawingArea_Left + 709
			iY = X_DrawingArea_Top + 21
			' Large page letter in the top-right corner; the premium page uses a different letter.
			X_Graphics.DrawString("W", X_Font_20_Bold, CPR_NORMAL_BRUSH, iX, iY)

			Dim X_FontSub As Font = New Font("Arial", 8, FontStyle.Regular)
			iX = X_DrawingArea_Left + 750
			iY = X_DrawingArea_Top + 25
			X_Graphics.DrawString(psFormNo, X_FontSub, CPR_NORMAL_BRUSH, iX, iY)

			'----------------------------------------------------------------------------
			' Print Boxes
			'----------------------------------------------------------------------------
			iX = X_DrawingArea_Left + 90
			iY = X_DrawingArea_Top + 59
			' The header box is 726 x 50, with a caption rule 12 units down and separators at x
			' 280, 372, 542 and 740. The second layer writes the values at header y 85, under
			' captions drawn at y 60.
			X_Graphics.DrawRectangle(pen, iX, iY, 726, 50)

			iX = X_DrawingArea_Left + 90
			iY = X_DrawingArea_Top + 71
			X_Graphics.DrawLine(pen, iX, iY, iX + 726, iY)

			'Column 1
			iX = X_DrawingArea_Left + 280
			iY = X_DrawingArea_Top + 59
			X_Graphics.DrawLine(pen, iX, iY, iX, iY + 50)

			'Column 2
			iX = X_DrawingArea_Left + 372
			iY = X_DrawingArea_Top + 59
			X_Graphics.DrawLine(pen, iX, iY, iX, iY + 50)

			'Column 3
			iX = X_DrawingArea_Left + 542
			iY = X_DrawingArea_Top + 59
			X_Graphics.DrawLine(pen, iX, iY, iX, iY + 50)

			'Column 4
			iX = X_DrawingArea_Left + 740
			iY = X_DrawingArea_Top + 59
			X_Graphics.DrawLine(pen, iX, iY, iX, iY + 50)

			Dim X_FontBoxLabel As Font = New Font("Arial", 7, FontStyle.Regular)
			iX = X_DrawingArea_Left + 122
			iY = X_DrawingArea_Top + 60
			X_Graphics.DrawString("STATE ACCOUNT NUMBER", X_FontBoxLabel, CPR_NORMAL_BRUSH, iX, iY)

			iX = X_DrawingArea_Left + 300
			iY = X_DrawingArea_Top + 60
			X_Graphics.DrawString("QTR/YEAR", X_FontBoxLabel, CPR_NORMAL_BRUSH, iX, iY)

			iX = X_DrawingArea_Left + 435
			iY = X_DrawingArea_Top + 60
			X_Graphics.DrawString("QTR END DATE", X_FontBoxLabel, CPR_NORMAL_BRUSH, iX, iY)

			iX = X_DrawingArea_Left + 590
			iY = X_DrawingArea_Top + 60
			X_Graphics.DrawString("FEDERAL ID NUMBER", X_FontBoxLabel, CPR_NORMAL_BRUSH, iX, iY)

			iX = X_DrawingArea_Left + 764
			iY = X_DrawingArea_Top + 60
			X_Graphics.DrawString("AREA", X_FontBoxLabel, CPR_NORMAL_BRUSH, iX, iY)

			'----------------------------------------------------------------------------
			' Print Seal
			'----------------------------------------------------------------------------
			X_OurImage = New Bitmap(My.Resources.TN_Seal)
			' The seal is drawn here at 59 x 59, slightly larger than on the premium page, and
			' disposed right after drawing.
			X_OurImage.MakeTransparent(Color.White)
			iX = X_DrawingArea_Left + 107
			iY = X_DrawingArea_Top + 121
			X_Graphics.DrawImage(X_OurImage, iX, iY, 59, 59)
			X_OurImage.Dispose()

			'----------------------------------------------------------------------------
			'  Cross Hatch
			'----------------------------------------------------------------------------
			iX = X_DrawingArea_Left + 425
			' Cross-hatch corner: a 30-unit vertical stroke at x 425 meets a 42-unit horizontal
			' stroke at y 181.
			iY = X_DrawingArea_Top + 151
			X_Graphics.DrawLine(penThick3, iX, iY, iX, iY + 30)

			iX = X_DrawingArea_Left + 385
			iY = X_DrawingArea_Top + 181
			X_Graphics.DrawLine(penThick3, iX, iY, iX + 42, iY)

			' Print employer zip code in document information
			Dim X_FontEmployerInfo As Font = New Font(MyBase.PrArgs.FontFamily_OCRA, 10, FontStyle.Bold)

			iX = X_DrawingArea_Left + 303
			iY = X_DrawingArea_Top + 167
			' Repeats the barcode's Code literal, in bold OCR at 10 point.
			X_Graphics.DrawString("1100", X_FontEmployerInfo, CPR_NORMAL_BRUSH, iX, iY)

			Dim X_FontEmployerInfoBox As Font = New Font(MyBase.PrArgs.FontFamily_OCRA, 10, FontStyle.Bold)

			iX = X_DrawingArea_Left + 658
			iY = X_DrawingArea_Top + 183
			X_Graphics.DrawString("1100", X_FontEmployerInfoBox, CPR_NORMAL_BRUSH, iX, iY)

			'----------------------------------------------------------------------------
			' Print shadow rectangle in employer name box
			'----------------------------------------------------------------------------
			Dim X_FontLabel As Font = New Font("Arial", 9, FontStyle.Bold)
			' The employer-name caption is followed by two bracket corners. Each corner is made of
			' 15-unit horizontal and 10- or 11-unit vertical strokes, on the left at x 90 and on
			' the right at x 466 to 481, spanning y 211 to 248. The company name itself is drawn
			' at header offsets 105,223.
			iX = X_DrawingArea_Left + 95
			iY = X_DrawingArea_Top + 198
			X_Graphics.DrawString("EMPLOYER NAME", X_FontLabel, CPR_NORMAL_BRUSH, iX, iY)

			'Left Vertical
			iX = X_DrawingArea_Left + 90
			iY = X_DrawingArea_Top + 214
			X_Graphics.DrawLine(penThick2, iX, iY, iX + 15, iY)

			iX = X_DrawingArea_Left + 90
			iY = X_DrawingArea_Top + 213
			X_Graphics.DrawLine(penThick2, iX, iY, iX, iY + 10)

			iX = X_DrawingArea_Left + 90
			iY = X_DrawingArea_Top + 237
			X_Graphics.DrawLine(penThick2, iX, iY, iX, iY + 11)

			iX = X_DrawingArea_Left + 90
			iY = X_DrawingArea_Top + 247
			X_Graphics.DrawLine(penThick2, iX, iY, iX + 15, iY)

			'Right vertical
			iX = X_DrawingArea_Left + 466
			iY = X_DrawingArea_Top + 212
			X_Graphics.DrawLine(penThick2, iX, iY, iX + 15, iY)

			iX = X_DrawingArea_Left + 480
			iY = X_DrawingArea_Top + 211
			X_Graphics.DrawLine(penThick2, iX, iY, iX, iY + 11)

			iX = X_DrawingArea_Left + 480
			iY = X_DrawingArea_Top + 235
			X_Graphics.DrawLine(penThick2, iX, iY, iX, iY + 11)

			iX = X_DrawingArea_Left + 466
			iY = X_DrawingArea_Top + 247
			X_Graphics.DrawLine(penThick2, iX, iY, iX + 15, iY)

			'----------------------------------------------------------------------------
			' Print instructions
			'----------------------------------------------------------------------------
			Dim X_Font_12 As Font = New Font("Arial", 11.8, FontStyle.Bold)

			iX = X_DrawingArea_Left + 80
			iY = X_DrawingArea_Top + 486
			' Bold instruction line in 11.8-point Arial across the page.
			X_Graphics.DrawString("SUBMIT ORIGINALS ONLY. PLEASE DO NOT COPY THIS FORM.", X_Font_12, CPR_NORMAL_BRUSH, iX, iY)

			Dim X_Font_10_Regular As Font = New Font("Arial", 8, FontStyle.Regular)
			iX = X_DrawingArea_Left + 80
			iY = X_DrawingArea_Top + 510
			X_Graphics.DrawString("I certify that the information on this report is true and correct.", X_Font_10_Regular, CPR_NORMAL_BRUSH, iX, iY)

			' print signiture, title, date and phone
			Dim X_FontCertification As Font = New Font("Arial", 8.2, FontStyle.Regular)
			iX = X_DrawingArea_Left + 80
			iY = X_DrawingArea_Top + 541
			' The signature, title, date and phone captions each have a rule starting just after
			' the caption. Signature and title rules end at x 460, the date rule at 235 and the
			' phone rule at 455.
			X_Graphics.DrawString("Signature", X_FontCertification, CPR_NORMAL_BRUSH, iX, iY)

			iX = X_DrawingArea_Left + 140
			iY = X_DrawingArea_Top + 554
			X_Graphics.DrawLine(pen, iX, iY, iX + 320, iY)

			iX = X_DrawingArea_Left + 80
			iY = X_DrawingArea_Top + 564
			X_Graphics.DrawString("Title", X_FontCertification, CPR_NORMAL_BRUSH, iX, iY)

			iX = X_DrawingArea_Left + 115
			iY = X_DrawingArea_Top + 576
			X_Graphics.DrawLine(pen, iX, iY, iX + 345, iY)

			iX = X_DrawingArea_Left + 80
			iY = X_DrawingArea_Top + 590
			X_Graphics.DrawString("Date", X_FontCertification, CPR_NORMAL_BRUSH, iX, iY)

			iX = X_DrawingArea_Left + 115
			iY = X_DrawingArea_Top + 602
			X_Graphics.DrawLine(pen, iX, iY, iX + 120, iY)

			iX = X_DrawingArea_Left + 235
			iY = X_DrawingArea_Top + 590
			X_Graphics.DrawString("Phone #", X_FontCertification, CPR_NORMAL_BRUSH, iX, iY)

			iX = X_DrawingArea_Left + 285
			iY = X_DrawingArea_Top + 602
			X_Graphics.DrawLine(pen, iX, iY, iX + 170, iY)

			' print total wates

			Dim X_FontPageTotalWage As Font = New Font("Arial", 8, FontStyle.Bold)
			iX = X_DrawingArea_Left + 648
			iY = X_DrawingArea_Top + 495
			' Captions for the report-wide total wages. That value is drawn by the third layer at
			' header offsets 510,555.
			X_Graphics.DrawString("TOTAL WAGES", X_FontPageTotalWage, CPR_NORMAL_BRUSH, iX, iY)

			Dim X_FontSum As Font = New Font("Arial", 7.5, FontStyle.Regular)
			iX = X_DrawingArea_Left + 582
			iY = X_DrawingArea_Top + 510
			X_Graphics.DrawString("DOLLARS", X_FontSum, CPR_NORMAL_BRUSH, iX, iY)

			iX = X_DrawingArea_Left + 750
			iY = X_DrawingArea_Top + 510
			X_Graphics.DrawString("CENTS", X_FontSum, CPR_NORMAL_BRUSH, iX, iY)

			Dim X_FontGridTitles As Font = New Font("Arial", 8, FontStyle.Bold)
			iX = X_DrawingArea_Left + 66
			iY = X_DrawingArea_Top + 609
			' Grid titles for the employee rows. The row values are drawn at header x 50, 275,
			' 330, 380 and 555 under SSN, first initial, middle initial, last name and wages.
			X_Graphics.DrawString("SOCIAL SECURITY NUMBER", X_FontGridTitles, CPR_NORMAL_BRUSH, iX, iY)

			iX = X_DrawingArea_Left + 280
			iY = X_DrawingArea_Top + 609
			X_Graphics.DrawString("FI", X_FontGridTitles, CPR_NORMAL_BRUSH, iX, iY)

			iX = X_DrawingArea_Left + 328
			iY = X_DrawingArea_Top + 609
			X_Graphics.DrawString("MI", X_FontGridTitles, CPR_NORMAL_BRUSH, iX, iY)

			iX = X_DrawingArea_Left + 410
			iY = X_DrawingArea_Top + 609
			X_Graphics.DrawString("LAST NAME", X_FontGridTitles, CPR_NORMAL_BRUSH, iX, iY)

			iX = X_DrawingArea_Left + 610
			iY = X_DrawingArea_Top + 598
			X_Graphics.DrawString("TOTAL WAGES PAID THIS QTR", X_FontGridTitles, CPR_NORMAL_BRUSH, iX, iY)

			Dim X_FontSumWage As Font = New Font("Arial", 7.5, FontStyle.Regular)
			iX = X_DrawingArea_Left + 602
			iY = X_DrawingArea_Top + 610
			X_Graphics.DrawString("DOLLARS", X_FontSumWage, CPR_NORMAL_BRUSH, iX, iY)

			iX = X_DrawingArea_Left + 744
			iY = X_DrawingArea_Top + 610
			X_Graphics.DrawString("CENTS", X_FontSumWage, CPR_NORMAL_BRUSH, iX, iY)

			'----------------------------------------------------------------------------
			' Print bottom lables
			'----------------------------------------------------------------------------
			Dim X_FontSumText As Font = New Font("Arial", 7.2, FontStyle.Regular)

			iX = X_DrawingArea_Left + 125
			iY = X_DrawingArea_Top + 970
			' Bottom captions. The values drawn at drawing-area y 1023 are the total wage-item
			' count at x 130 and the page wage total at x 535; the middle caption receives no
			' value from this code.
			X_Graphics.DrawString("TOTAL WAGE ITEMS THIS REPORT", X_FontSumText, CPR_NORMAL_BRUSH, iX, iY)

			iX = X_DrawingArea_Left + 343
			iY = X_DrawingArea_Top + 970
			X_Graphics.DrawString("FILED ON CD/DISKETTE", X_FontSumText, CPR_NORMAL_BRUSH, iX, iY)

			iX = X_DrawingArea_Left + 596
			iY = X_DrawingArea_Top + 970
			X_Graphics.DrawString("TOTAL WAGES THIS PAGE", X_FontSumText, CPR_NORMAL_BRUSH, iX, iY)

			'----------------------------------------------------------------------------
			' Print rectangles for the bottom items
			'----------------------------------------------------------------------------
			iX = X_DrawingArea_Left + 57
			iY = X_DrawingArea_Top + 959
			' Heavy corner marks at the bottom-left and bottom-right, each a 30-unit vertical
			' stroke with a 30-unit horizontal stroke.
			X_Graphics.DrawLine(penThick3, iX, iY, iX, iY + 30)

			iX = X_DrawingArea_Left + 56
			iY = X_DrawingArea_Top + 990
			X_Graphics.DrawLine(penThick3, iX, iY, iX + 30, iY)

			iX = X_DrawingArea_Left + 786
			iY = X_DrawingArea_Top + 961
			X_Graphics.DrawLine(penThick3, iX, iY, iX, iY + 30)

			iX = X_DrawingArea_Left + 756
			iY = X_DrawingArea_Top + 991
			X_Graphics.DrawLine(penThick3, iX, iY, iX + 30, iY)

			'----------------------------------------------------------------------------
			' Print form number
			'----------------------------------------------------------------------------
			Dim X_FontEmployerID As Font = New Font("Arial", 6.5, FontStyle.Bold)
			iX = X_DrawingArea_Left + 35
			iY = X_DrawingArea_Top + 1062
			' Form revision stamp for the wage page, which differs from the premium page's stamp,
			' with the same right-corner code as the premium page.
			X_Graphics.DrawString("LB-0851 (REV.01/07)", X_FontEmployerID, CPR_NORMAL_BRUSH, iX, iY)
			iX = X_DrawingArea_Left + 795
			iY = X_DrawingArea_Top + 1065
			X_Graphics.DrawString("RDA 2438", X_FontEmployerID, CPR_NORMAL_BRUSH, iX, iY)
		End If ' IsDisplayed = True Or pbPrintFormDesc1 = True Then

		'---------------------------------------------------
		'Print data
		'---------------------------------------------------
		If MyBase.PrArgs.IsDisplayed = True Or pbPrintFormDesc2 = True Then

			'Print company name
			iX = X_Header_Left + 105
			' The second layer here uses the header origin. It prints the name, account number,
			' quarter/year, end date and FEIN, but no due date or rate.
			iY = X_Header_Top + 223
			S = MyBase.PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
			X_Graphics.DrawString(S, CPR_NORMAL_FONT, CPR_NORMAL_BRUSH, iX, iY)

			'Print account number
			iX = X_Header_Left + 140
			' All header-row values share y 85, one row below the captions at drawing-area y 60.
			iY = X_Header_Top + 85
			S = MyBase.PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText.ToUpper
			X_Graphics.DrawString(S, CPR_NORMAL_FONT, CPR_NORMAL_BRUSH, iX, iY)

			'Print QTR/YEAR
			iX = X_Header_Left + 285
			iY = X_Header_Top + 85
			S = MyBase.PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText.ToUpper
			S = S & "-" & MyBase.PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText.ToUpper
			X_Graphics.DrawString(S, CPR_NORMAL_FONT, CPR_NORMAL_BRUSH, iX, iY)

			'Print END DATE
			iX = X_Header_Left + 400
			iY = X_Header_Top + 85
			' The same culture-dependent CDate parse and month-day-year dashed format as on the
			' premium page.
			S = Format(CDate(MyBase.PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText), "MM-dd-yyyy")
			X_Graphics.DrawString(S, CPR_NORMAL_FONT, CPR_NORMAL_BRUSH, iX, iY)

			'Print FEIN
			iX = X_Header_Left + 600
			iY = X_Header_Top + 85
			S = MyBase.PrArgs.RpXML.SelectSingleNode("//Company/FEIN").InnerText
			X_Graphics.DrawString(S, CPR_NORMAL_FONT, CPR_NORMAL_BRUSH, iX, iY)

		End If 'If MyBase.PrArgs.IsDisplayed = True Or pbPrintFormDesc2 = True Then

		'---------------------------------------------------
		' Print Summary Data
		'---------------------------------------------------
		If MyBase.PrArgs.IsDisplayed = True Or pbPrintFormDesc3 = True Then

			'Print Signatory Title
			S = MyBase.PrArgs.RpXML.SelectSingleNode("//Signatory/Title").InnerText
			iX = X_Header_Left + 130
			iY = X_Header_Top + 558
			' Only the title and telephone of the signatory are filled in on this page.
			X_Graphics.DrawString(S, CPR_NORMAL_FONT, CPR_NORMAL_BRUSH, iX, iY)

			S = MyBase.PrArgs.RpXML.SelectSingleNode("//Signatory/Telephone").InnerText
			iX = X_Header_Left + 290
			iY = X_Header_Top + 585
			X_Graphics.DrawString(S, CPR_NORMAL_FONT, CPR_NORMAL_BRUSH, iX, iY)

			' Print total wages for all pages
			S = MyBase.PrArgs.RpXML.SelectSingleNode("//WageList/UIWages").InnerText
			' //WageList/UIWages is the report-wide wage total. The page total printed after the
			' loop comes from the page node's own UIWages child.
			iX = X_Header_Left + 510
			iY = X_Header_Top + 555
			X_Graphics.DrawString(S, CPR_NORMAL_FONT, CPR_NORMAL_BRUSH, iX, iY)

			' Loop through and print the employees
			XEmployees = 0
			' XEmployees counts the rows drawn. XDetails counts rows within the current group of
			' three and drives the extra gap.
			XDetails = 0

			'Start at the first employee
			iY = X_Header_Top + 660
			' SelectNodes("Employee") is relative to the page node, so only its direct Employee
			' children are drawn, in document order. ax_PageNode must not be Nothing here.
			For Each X_EmployeeNode In ax_PageNode.SelectNodes("Employee")
				'SSAN without dashes
				S = X_EmployeeNode.SelectSingleNode("SSAN").InnerText.Replace("-", "")
				iX = X_Header_Left + 50
				' Dashes are removed from the SSAN before drawing, so a dashed 3-2-4 grouping
				' prints as nine consecutive characters.
				X_Graphics.DrawString(S, CPR_NORMAL_FONT, CPR_NORMAL_BRUSH, iX, iY)
				'First initial
				S = X_EmployeeNode.SelectSingleNode("FirstName").InnerText.ToUpper
				' The initial is taken only when the name is non-empty, because Substring(0, 1) on
				' an empty string would throw.
				If S.Length > 0 Then
					S = S.Substring(0, 1)
					iX = X_Header_Left + 275
					X_Graphics.DrawString(S, CPR_NORMAL_FONT, CPR_NORMAL_BRUSH, iX, iY)
				End If
				'Middle initial
				S = X_EmployeeNode.SelectSingleNode("MiddleName").InnerText.ToUpper
				If S.Length > 0 Then
					S = S.Substring(0, 1)
					iX = X_Header_Left + 330
					X_Graphics.DrawString(S, CPR_NORMAL_FONT, CPR_NORMAL_BRUSH, iX, iY)
				End If
				'Last Name
				S = X_EmployeeNode.SelectSingleNode("LastName").InnerText.ToUpper
				iX = X_Header_Left + 380
				' The last name is drawn in full and upper-cased, without truncation, so a long
				' name can run into the wages column at x 555.
				X_Graphics.DrawString(S, CPR_NORMAL_FONT, CPR_NORMAL_BRUSH, iX, iY)
				'Total wages paid this quarter
				S = X_EmployeeNode.SelectSingleNode("UIWages").InnerText
				iX = X_Header_Left + 555
				X_Graphics.DrawString(S, CPR_NORMAL_FONT, CPR_NORMAL_BRUSH, iX, iY)

				XEmployees = XEmployees + 1
				' Rows are 30 units apart, and every third row adds 10 more. Rows 1 to 3 fall at
				' Top + 660, 690 and 720; row 4 falls at 760, because after row 3 iY is 750 and
				' the group gap adds 10.
				iY += 30
				XDetails += 1

				' Resetting XDetails to 0 starts the next group of three.
				If XDetails >= 3 Then
					XDetails = 0
					iY += 10
				End If

			Next X_EmployeeNode

			' Print total wages for this page
			S = ax_PageNode.SelectSingleNode("UIWages").InnerText

			iX = X_Header_Left + 535
			' Page totals are anchored to the drawing-area top (y 1023), not the header top like
			' the rows above. The page node must have a UIWages child.
			iY = X_DrawingArea_Top + 1023
			X_Graphics.DrawString(S, CPR_NORMAL_FONT, CPR_NORMAL_BRUSH, iX, iY)

			' The item count printed here is the report-wide Employees value from the XML, not the
			' number of rows drawn on this page.
			S = MyBase.PrArgs.RpXML.SelectSingleNode("//WageList/Employees").InnerText
			iX = X_Header_Left + 130
			iY = X_DrawingArea_Top + 1023
			X_Graphics.DrawString(S, CPR_NORMAL_FONT, CPR_NORMAL_BRUSH, iX, iY)


		End If 'If MyBase.PrArgs.IsDisplayed = True Or pbPrintFormDesc3 = True

		' This clears only the local reference; the Graphics object stays owned by PrArgs.
		X_Graphics = Nothing

	End Sub

#End Region ' Print() - Form Page 2 (Wage Report - Front Only)

#Region "Print() - Form Pages 3-∞ (Wage Report - Front Only)"

	''' <summary>
	''' Print() - Form Pages 3-∞ (Wage Report - Front Only)
	''' </summary>
	''' <param name="ax_PageNode"></param>
	''' <remarks>
	''' Very simple form: a page header, then the employee wages
	''' of the page node, and the page total at the bottom of the page.
	''' </remarks>
	''' <history>
	'''     10/4/2007   Created
	''' </history>
	Public Sub Print_PageX(ByVal ax_PageNode As XmlNode)
		'******************************************************************************************************
		'  This Procedure is to render wage portion for pages 3 through n.
		'******************************************************************************************************

		Dim XEmployees As Integer
		' XDetails is set to 0 but never read on this page, because continuation rows have no
		' grouping gap.
		Dim XDetails As Integer
		Dim X_EmployeeNode As XmlNode
		' S starts as an empty string; each block below overwrites it before drawing.
		Dim S As String = ""
		Dim iX, iY As Single
		Dim X_Font_9_4 As Font

		'Page Adjustments
		X_DrawingArea_Left += -28
		' The same shift of the shared origin fields as on the other two pages.
		X_DrawingArea_Top += -27
		X_Header_Left += -28
		X_Header_Top += -27

		'Create data font
		CPR_NORMAL_FONT = New Font(MyBase.PrArgs.FontFamily_OCRA, 10, FontStyle.Regular)

		'Left and Top offset
		Dim X_Graphics As Graphics = MyBase.PrArgs.Graphics

		'-------------------------------------
		'Check for print enable flag
		'-------------------------------------
		If Not MyBase.PrintPrep Then
			' CPR_NORMAL_FONT is now OCR-A at 10 point, one point smaller than on the first wage
			' page, and the later PrTrunc and MeasureString calls measure with it. The permission
			' check runs after the shift and the font setup, and a False PrintPrep draws only the
			' no-permission notice.
			iY = Header("", "", "None")
			iX = X_Header_Left
			NoPermission(iX, iY)
			Exit Sub
		End If

		'-------------------------------------------------
		'Print Company Name
		'-------------------------------------------------
		S = MyBase.PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
		' The company name is upper-cased and passed through PrTrunc with width 280 so it stays
		' left of the account number at x 404.
		S = PrTrunc(S, 280, CPR_NORMAL_FONT)
		iX = X_Header_Left + 115
		iY = X_Header_Top + 43
		X_Graphics.DrawString(S, CPR_NORMAL_FONT, CPR_NORMAL_BRUSH, iX, iY)

		'-------------------------------------------------
		'Print Account Number
		'-------------------------------------------------
		S = MyBase.PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText.ToUpper
		iX = X_Header_Left + 404
		iY = X_Header_Top + 43
		X_Graphics.DrawString(S, CPR_NORMAL_FONT, CPR_NORMAL_BRUSH, iX, iY)

		'-------------------------------------------------
		'Print Header
		'-------------------------------------------------
		X_Font_9_4 = New Font("Arial", 8.0, FontStyle.Regular)
		iX = X_Header_Left + 575
		iY = X_Header_Top + 47
		' The form number is drawn in 8-point Arial, 4 units lower than the OCR values on the same
		' header line.
		X_Graphics.DrawString(psFormNo, X_Font_9_4, CPR_NORMAL_BRUSH, iX, iY)

		'-------------------------------------------------
		'Print QTR/YEAR
		'-------------------------------------------------
		S = MyBase.PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText.ToUpper
		S = S & "-" & MyBase.PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText.ToUpper
		' The quarter/year is right-aligned so that its measured right edge sits at header x 759.
		' For example, a string measuring 60 units wide starts at 699.
		iX = X_Header_Left + 759 - X_Graphics.MeasureString(S, CPR_NORMAL_FONT).Width
		iY = X_Header_Top + 43
		X_Graphics.DrawString(S, CPR_NORMAL_FONT, CPR_NORMAL_BRUSH, iX, iY)

		'-------------------------------------------------
		' Print Wage data
		'-------------------------------------------------
		XEmployees = 0
		XDetails = 0
		' Rows start at header y 126 and step 35.5 units with no grouping, so row 3 is at 126 + 71
		' = 197.
		iY = X_Header_Top + 126
		' When the page number has no Page element, the node is Nothing. The employee rows and the
		' page total are then skipped, and only the header line above appears.
		If Not IsNothing(ax_PageNode) Then
			' Loop through and print the employees
			For Each X_EmployeeNode In ax_PageNode.SelectNodes("Employee")
				'SSAN without dashes
				S = X_EmployeeNode.SelectSingleNode("SSAN").InnerText.Replace("-", "")
				' The column positions differ from the first wage page: SSAN at 115, first initial
				' at 275, middle initial at 340, last name at 404. The wage column is
				' right-aligned.
				iX = X_Header_Left + 115
				X_Graphics.DrawString(S, CPR_NORMAL_FONT, CPR_NORMAL_BRUSH, iX, iY)
				'First initial
				S = X_EmployeeNode.SelectSingleNode("FirstName").InnerText.ToUpper
				' As on the first wage page, the empty-name guard keeps Substring(0, 1) from
				' throwing.
				If S.Length > 0 Then
					S = S.Substring(0, 1)
					iX = X_Header_Left + 275
					X_Graphics.DrawString(S, CPR_NORMAL_FONT, CPR_NORMAL_BRUSH, iX, iY)
				End If
				'Middle initial
				S = X_EmployeeNode.SelectSingleNode("MiddleName").InnerText.ToUpper
				If S.Length > 0 Then
					S = S.Substring(0, 1)
					iX = X_Header_Left + 340
					X_Graphics.DrawString(S, CPR_NORMAL_FONT, CPR_NORMAL_BRUSH, iX, iY)
				End If
				'Last Name
				S = X_EmployeeNode.SelectSingleNode("LastName").InnerText.ToUpper
				iX = X_Header_Left + 404
				X_Graphics.DrawString(S, CPR_NORMAL_FONT, CPR_NORMAL_BRUSH, iX, iY)
				'Total wages paid this quarter
				S = X_EmployeeNode.SelectSingleNode("UIWages").InnerText
				' Each wage is right-aligned to x 759 by subtracting its measured width. This
				' lines up the decimal places only when every value has the same number of digits
				' after its decimal point.
				iX = X_Header_Left + 759 - X_Graphics.MeasureString(S, CPR_NORMAL_FONT).Width
				X_Graphics.DrawString(S, CPR_NORMAL_FONT, CPR_NORMAL_BRUSH, iX, iY)

				XEmployees = XEmployees + 1
				' The 35.5-unit step uses Single arithmetic, so row positions can fall between
				' whole units.
				iY = iY + 35.5

			Next X_EmployeeNode

			' Print total wages for this page
			S = ax_PageNode.SelectSingleNode("UIWages").InnerText
			' The page total is right-aligned at the same x 759 edge as the row wages, at
			' drawing-area y 1033.
			iX = X_Header_Left + 759 - X_Graphics.MeasureString(S, CPR_NORMAL_FONT).Width
			iY = X_DrawingArea_Top + 1033
			X_Graphics.DrawString(S, CPR_NORMAL_FONT, CPR_NORMAL_BRUSH, iX, iY)

		End If

		' Only the local reference is cleared; PrArgs keeps the Graphics object.
		X_Graphics = Nothing

	End Sub

#End Region ' Print() - Form Pages 3-∞ (Wage Report - Front Only)

#End Region ' Print() Procedures

End Class ' cPrTx_TN_LB0456
