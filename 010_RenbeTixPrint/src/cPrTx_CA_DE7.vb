' Draws a California DE 7 annual return onto the Graphics surface in the print arguments, reading
' every value from the report XML through XPath queries. The constructor turns OutputType into
' three flags, and Print uses them to choose which of three drawing blocks run. The full block
' draws the form art, barcode, labels and data, and runs for official output or whenever the page
' is displayed. One laser block fills the two-part form's header, rate and wage-base fields. The
' other laser block draws check marks, right-aligned amounts and preparer details, and for
' OutputType 2 both laser blocks run together. Labels are placed from _PrintOriginX/_PrintOriginY
' and data from _PrintOriginX3/_PrintOriginY3, and SwapFont manages the one reusable font
' variable.
Imports Neodynamic.WinControls.BarcodeProfessional
Public Class cPrTx_CA_DE7
    Inherits cPrBase
    ''' <summary>
    ''' Set only in the constructor from OutputType. When True, Print runs the full block, which
    ''' draws the form art as well as the data.
    ''' </summary>
    Dim bIsOfficial As Boolean
    ''' <summary>
    ''' True for OutputType 2 and 3. It enables the laser block in Print that draws check marks,
    ''' right-aligned money amounts and preparer details, but only when the page is not displayed.
    ''' </summary>
    Dim bIsLaser As Boolean
    ''' <summary>
    ''' True only for OutputType 2. It adds the block that fills the two-part laser form's dates,
    ''' address, FEIN, rates, final date and wage bases; for OutputType 3 those fields are not
    ''' drawn.
    ''' </summary>
    Dim bIsLaser2Part As Boolean
#Region "Main Methods"
    ''' <summary>
    ''' Keeps the print arguments and maps OutputType to the three layout flags. Values other than
    ''' 1, 2 or 3 leave every flag at its default False, so Print then draws only when IsDisplayed
    ''' is True.
    ''' </summary>
    Public Sub New(ByVal au_PrArgs As cPrBase.PrArgsType)
        ' _PrArgs is assigned before InitNew runs, so the instance already holds the arguments at
        ' that point.
        _PrArgs = au_PrArgs
        InitNew()
        ' Case 1 selects the full drawn form. Case 2 enables both laser blocks, and case 3 enables
        ' only the amounts-and-marks laser block.
        Select Case _PrArgs.OutputType
            Case 1
                bIsOfficial = True
            Case 2
                bIsOfficial = False
                bIsLaser2Part = True
                bIsLaser = True
            Case 3
                bIsOfficial = False
                bIsLaser2Part = False
                bIsLaser = True
        End Select
    End Sub
    ''' <summary>
    ''' Renders one page onto _PrArgs.Graphics. Every XPath query assumes its node exists: a missing
    ''' node makes InnerText throw a NullReferenceException. Date text that CType cannot convert
    ''' throws an InvalidCastException, which stops the page partway and skips the disposals at the
    ''' end.
    ''' </summary>
    Public Sub Print()
        ' Shifts both origin pairs by the same amount, 20 left and 30 up, so labels and data move
        ' together. The inherited fields themselves change, so each further call to Print on the
        ' same instance shifts them again.
        _PrintOriginX -= 20
        _PrintOriginY -= 30
        _PrintOriginX3 -= 20
        _PrintOriginY3 -= 30
        Dim liP As Integer
        Dim ldtTemp As Date
        ' The pen, brush and 10-point Courier New font are used for the form art, and they are
        ' disposed on both exit paths.
        Dim lrPen As New Pen(Color.Black)
        Dim lrBrush As Brush = New SolidBrush(Color.Black)
        Dim lrFont As New Font("Courier New", 10, FontStyle.Regular)
        ' lrFont2 starts as Nothing and is only ever replaced through SwapFont, which disposes the
        ' font it held before.
        Dim lrFont2 As Font
        Dim lsTemp As String
        Dim lsTemp2 As String
        Dim lhY As Single
        Dim lhX As Single
        Dim lrAddress As cPrAddress
        Dim lrAddress2 As cPrAddress
        Dim lrBarCode As BarcodeProfessional
        ' All drawing goes to this Graphics object. The barcode is also drawn on it, through
        ' _PrArgs.Graphics directly.
        Dim lrGraphics As Graphics = _PrArgs.Graphics
        ' Without data, none of the form is drawn and the base-class Header and NoPermission calls
        ' handle the page. Only the three objects created above need disposing here, because the
        ' barcode and lrFont2 do not exist yet.
        If Not bHasData Then
            lsTemp2 = Header("", "", "None")
            NoPermission(_PrintOriginX3, lsTemp2)
            lrPen.Dispose()
            lrBrush.Dispose()
            lrFont.Dispose()
            Exit Sub
        End If
        'Draw Marks
        With lrGraphics
            ' The full block runs for official output and for any displayed page, whatever
            ' OutputType says. It draws the printed form art and the data, whereas the laser
            ' blocks below draw data only.
            If _PrArgs.IsDisplayed Or bIsOfficial Then
                'Corners
                lhX = _PrintOriginX + 774
                lhY = _PrintOriginY + 73
                ' Two filled circles 12.5 units across are drawn, one near the top right at (774,
                ' 73) and one near the bottom left at (109, 1037.5), both relative to the shifted
                ' origin.
                .FillEllipse(lrBrush, lhX, lhY, 12.5F, 12.5F)
                lhX = _PrintOriginX + 109
                lhY = _PrintOriginY + 1037.5
                .FillEllipse(lrBrush, lhX, lhY, 12.5F, 12.5F)
                'Barcode
                lsTemp = "00070104"
                lhX = _PrintOriginX + 511
                lhY = _PrintOriginY + 37

                'Display barcode
                BarcodeProfessional.LicenseOwner = "Sample Owner-Developer"
                ' The license settings are shared properties of the barcode class, so they are
                ' assigned before the instance is created and drawn.
                BarcodeProfessional.LicenseKey = c_BarcodeKey

                ' The barcode is Code 39 with no check character, and DisplayCode is off because
                ' the same code text is drawn separately, in 12-point bold, below the bars.
                lrBarCode = New BarcodeProfessional
                lrBarCode.Text = ""
                lrBarCode.Code = lsTemp
                lrBarCode.Symbology = Neodynamic.WinControls.BarcodeProfessional.Symbology.Code39
                lrBarCode.DisplayCode = False
                lrBarCode.Size = New Size(192, 36)
                lrBarCode.BarHeight = 23
                lrBarCode.AddChecksum = False
                lrBarCode.AutoSize = True
                ' DrawOnCanvas paints straight onto the page Graphics at the shifted origin with a
                ' scale of 1.5. The object is kept in lrBarCode so it can be disposed at the end
                ' of Print.
                lrBarCode.DrawOnCanvas(_PrArgs.Graphics, New PointF(lhX, lhY), 1.5F)

                'Code Over Barcode
                SwapFont(lrFont2, New Font("Courier New", 12, FontStyle.Bold))
                ' lrFont2 now holds 12-point bold Courier New; this first swap disposed nothing
                ' because lrFont2 was still Nothing.
                lhX = _PrintOriginX + 589
                lhY = _PrintOriginY + 87
                .DrawString(lsTemp, lrFont2, lrBrush, lhX, lhY)

                'Form Number / ID
                lhX = _PrintOriginX + 53
                lhY = _PrintOriginY + 51
                .DrawString("DE 7", lrFont, lrBrush, lhX, lhY)
                lhX = _PrintOriginX + 255
                lhY = _PrintOriginY + 51
                .DrawString("EDD 05105", lrFont, lrBrush, lhX, lhY)
                'Year Ended
                lhX = _PrintOriginX + 53
                lhY = _PrintOriginY + 125
                .DrawString("YEAR", lrFont, lrBrush, lhX, lhY)
                lhX = _PrintOriginX + 53
                lhY = _PrintOriginY + 142
                .DrawString("ENDED", lrFont, lrBrush, lhX, lhY)
                lhY = _PrintOriginY + 154
                lhX = _PrintOriginX + 108
                ' Each date label gets a 130-unit underline on y+154, just below the row at y+136
                ' where the matching date is drawn.
                .DrawLine(lrPen, lhX, lhY, lhX + 130, lhY)
                'Date Due
                lhX = _PrintOriginX + 256
                lhY = _PrintOriginY + 142
                .DrawString("DUE", lrFont, lrBrush, lhX, lhY)
                lhY = _PrintOriginY + 154
                lhX = _PrintOriginX + 293
                .DrawLine(lrPen, lhX, lhY, lhX + 130, lhY)
                'Date Delinquent
                lhX = _PrintOriginX + 441
                lhY = _PrintOriginY + 142
                .DrawString("DELINQUENT", lrFont, lrBrush, lhX, lhY)
                lhY = _PrintOriginY + 154
                lhX = _PrintOriginX + 538
                .DrawLine(lrPen, lhX, lhY, lhX + 130, lhY)


                ' The box label is drawn only when the option text is exactly "1"; any other text,
                ' including an empty one, leaves it out. The matching X is drawn further down with
                ' the data.
                If _PrArgs.RpXML.SelectSingleNode("//Options/NoPayroll").InnerText = "1" Then
                    'A. NO WAGES
                    lhX = _PrintOriginX + 575
                    lhY = _PrintOriginY + 387
                    .DrawString("A. NO WAGES", lrFont, lrBrush, lhX, lhY)
                End If
                If _PrArgs.RpXML.SelectSingleNode("//Options/Final").InnerText = "1" Then
                    'B. FINAL
                    lhX = _PrintOriginX + 575
                    lhY = _PrintOriginY + 420
                    .DrawString("B. FINAL", lrFont, lrBrush, lhX, lhY)
                End If
                'Total Wages Paid This Year
                lhX = _PrintOriginX + 53
                lhY = _PrintOriginY + 470
                ' Section labels C through J share x+53, and their y values match the rows used
                ' for the corresponding data further down. For example, C is at y+470, the same
                ' row as the subject wages.
                .DrawString("C. TOTAL WAGES PAID THIS YEAR", lrFont, lrBrush, lhX, lhY)
                'Unemployment Insurance
                lhX = _PrintOriginX + 53
                lhY = _PrintOriginY + 502
                .DrawString("D. UNEMPLOYMENT INSURANCE", lrFont, lrBrush, lhX, lhY)
                ' The wage-base label uses 8-point Courier New, the same size later used for the
                ' wage-base value at x+419 on the same row, so the label and the value read as one
                ' line.
                SwapFont(lrFont2, New Font("Courier New", 8, FontStyle.Regular))
                lhX = _PrintOriginX + 330
                lhY = _PrintOriginY + 502
                .DrawString("WAGES UP TO $", lrFont2, lrBrush, lhX, lhY)

                'Employment Training Tax
                lhX = _PrintOriginX + 53
                lhY = _PrintOriginY + 567
                .DrawString("E. EMPLOYMENT TRAINING TAX", lrFont, lrBrush, lhX, lhY)
                'Disability Insurance
                lhX = _PrintOriginX + 53
                lhY = _PrintOriginY + 634
                .DrawString("F. DISABILITY INSURANCE", lrFont, lrBrush, lhX, lhY)
                ' Each swap allocates a fresh font and disposes the previous one, even when the
                ' size and style are unchanged.
                SwapFont(lrFont2, New Font("Courier New", 8, FontStyle.Regular))
                lhX = _PrintOriginX + 330
                lhY = _PrintOriginY + 634
                .DrawString("WAGES UP TO $", lrFont2, lrBrush, lhX, lhY)
                'California Personal Income Tax Withheld
                lhX = _PrintOriginX + 53
                lhY = _PrintOriginY + 818
                .DrawString("G. CALIFORNIA PIT WITHHELD", lrFont, lrBrush, lhX, lhY)
                'Subtotal
                lhX = _PrintOriginX + 53
                lhY = _PrintOriginY + 870
                .DrawString("H. SUBTOTAL", lrFont, lrBrush, lhX, lhY)
                'Previous Payments
                lhX = _PrintOriginX + 53
                lhY = _PrintOriginY + 904
                .DrawString("I. LESS: PREVIOUS PAYMENTS", lrFont, lrBrush, lhX, lhY)
                'Total Tax Due Or Overpayment
                lhX = _PrintOriginX + 53
                lhY = _PrintOriginY + 936
                .DrawString("J. TOTAL TAXES DUE OR OVERPAID", lrFont, lrBrush, lhX, lhY)


                'Signature
                SwapFont(lrFont2, New Font("Arial", 7, FontStyle.Italic))
                lsTemp = "I declare the information herein is correct to the best of my knowledge and belief."
                lhX = _PrintOriginX + 199
                lhY = _PrintOriginY + 986
                .DrawString(lsTemp, lrFont2, lrBrush, lhX, lhY)
                'Signature Line
                SwapFont(lrFont2, New Font("Arial", 7, FontStyle.Regular))
                ' "Preparer's" and "Signature" are stacked 7 units apart just under the signature
                ' line at y+1037. The Title, Phone and Date labels share the y+1040 row, and the
                ' 600-unit line spans all four.
                lhX = _PrintOriginX + 199
                lhY = _PrintOriginY + 1040
                .DrawString("Preparer's", lrFont2, lrBrush, lhX, lhY)
                lhX = _PrintOriginX + 199
                lhY = _PrintOriginY + 1047
                .DrawString("Signature", lrFont2, lrBrush, lhX, lhY)
                lhX = _PrintOriginX + 199
                lhY = _PrintOriginY + 1037
                .DrawLine(lrPen, lhX, lhY, lhX + 600, lhY)
                'Title
                lhX = _PrintOriginX + 385
                lhY = _PrintOriginY + 1040
                .DrawString("Title", lrFont2, lrBrush, lhX, lhY)
                'Telephone
                lhX = _PrintOriginX + 565
                lhY = _PrintOriginY + 1040
                .DrawString("Phone", lrFont2, lrBrush, lhX, lhY)
                'Date
                lhX = _PrintOriginX + 718
                lhY = _PrintOriginY + 1040
                .DrawString("Date", lrFont2, lrBrush, lhX, lhY)

                'Data
                lhY = _PrintOriginY3 + 136
                'FIELDS
                'Year Ended
                ldtTemp = CType(_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText, Date)
                ' CType converts the XML text using the current culture's date rules. Format "MM
                ' dd yy" then writes the month, day and two-digit year separated by spaces, and
                ' the three dates share the row at y+136.
                lsTemp = Format(ldtTemp, "MM dd yy")
                lhX = _PrintOriginX3 + 126
                ' Data is drawn with cFontPdt and cBrushPdt rather than the local font and brush.
                ' Print does not dispose them, because it does not create them.
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)

                'Period Due
                ldtTemp = CType(_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText, Date)
                lsTemp = Format(ldtTemp, "MM dd yy")
                lhX = _PrintOriginX3 + 296
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)
                'Period Delinquent
                ldtTemp = CType(_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DelinquentDate").InnerText, Date)
                lsTemp = Format(ldtTemp, "MM dd yy")
                lhX = _PrintOriginX3 + 546
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)

                'Year
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
                lhX = _PrintOriginX3 + 726
                ' The year is drawn as stored, on the same row as the three dates.
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)

                'State Acct # UI
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
                ' Dashes become spaces rather than being removed, so the string keeps its length
                ' and each digit stays in the column it would have had.
                lsTemp = lsTemp.Replace("-", " ")
                lhX = _PrintOriginX3 + 614
                lhY = _PrintOriginY3 + 185
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)

                'Employer's Name and Mailing Address
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
                ' ReduceDataToFitSize is given a 435-unit width and the data font, and its result
                ' is the first address line at y+250. The same width limit is applied to every
                ' address line below.
                lsTemp = ReduceDataToFitSize(lsTemp, 435, cFontPdt)
                lhX = _PrintOriginX3 + 94
                lhY = _PrintOriginY3 + 250
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)
                ' The address object is built from the whole Company node. Lines2 is drawn when a
                ' doing-business-as name is present, and Lines otherwise.
                lrAddress = New cPrAddress(_PrArgs.RpXML.SelectSingleNode("//Company"))
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//Company/DoingBusinessAs").InnerText.ToUpper
                ' With a DBA name, the name takes row 0, the DBA name row 1, and Lines2 starts at
                ' row 2; without one, Lines starts at row 1. For example, with a row height of 15,
                ' Lines2(0) lands at y+280 and Lines(0) at y+265.
                If lsTemp.Length > 0 Then
                    lsTemp = ReduceDataToFitSize(lsTemp, 435, cFontPdt)
                    lhX = _PrintOriginX3 + 94
                    lhY = _PrintOriginY3 + 250 + cHeightPdt
                    .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)
                    ' GetUpperBound(0) makes the loop cover every element. An empty array has an
                    ' upper bound of -1, so in that case no address lines are drawn.
                    For liP = 0 To lrAddress.Lines2.GetUpperBound(0)
                        lsTemp = ReduceDataToFitSize(lrAddress.Lines2(liP).ToUpper, 435, cFontPdt)
                        lhX = _PrintOriginX3 + 94
                        lhY = _PrintOriginY3 + 250 + (cHeightPdt * (liP + 1) + cHeightPdt)
                        .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)
                    Next
                Else
                    For liP = 0 To lrAddress.Lines.GetUpperBound(0)
                        lsTemp = ReduceDataToFitSize(lrAddress.Lines(liP).ToUpper, 435, cFontPdt)
                        lhX = _PrintOriginX3 + 94
                        lhY = _PrintOriginY3 + 250 + (cHeightPdt * (liP + 1))
                        .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)
                    Next
                End If

                'FEIN
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//Company/FEIN").InnerText
                lsTemp = lsTemp.Replace("-", " ")
                lhX = _PrintOriginX3 + 144
                lhY = _PrintOriginY3 + 386
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)

                'MARK No payroll
                If _PrArgs.RpXML.SelectSingleNode("//Options/NoPayroll").InnerText = "1" Then
                    'X No payroll
                    lhX = _PrintOriginX3 + 775
                    ' The X sits at x+775 on the same row as the A. NO WAGES label, y+387.
                    lhY = _PrintOriginY3 + 387
                    .DrawString("X", cFontPdt, cBrushPdt, lhX, lhY)
                End If
                'MARK FINAL
                If _PrArgs.RpXML.SelectSingleNode("//Options/Final").InnerText = "1" Then
                    'Format Final Date
                    ldtTemp = CType(_PrArgs.RpXML.SelectSingleNode("//Options/FinalDate").InnerText, Date)
                    ' FinalDate is read only when Final is "1", so the node need not exist
                    ' otherwise. The date goes at x+680 and the X at x+775, on the B. FINAL row.
                    lsTemp = Format(ldtTemp, "MM dd yy")
                    lhX = _PrintOriginX3 + 680
                    lhY = _PrintOriginY3 + 420
                    .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)
                    'x For FINAL
                    lhX = _PrintOriginX3 + 775
                    lhY = _PrintOriginY3 + 420
                    .DrawString("X", cFontPdt, cBrushPdt, lhX, lhY)
                End If

                'Subject Wages
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//Data/UISubjectWages").InnerText
                ' Commas and periods become spaces, so 1,234.56 prints as 1 234 56 and the digits
                ' keep their positions. The same conversion is applied to every money amount
                ' below.
                lsTemp = lsTemp.Replace(",", " ")
                lsTemp = lsTemp.Replace(".", " ")
                lhX = _PrintOriginX3 + 585
                lhY = _PrintOriginY3 + 470
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)
                'Rate
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//Data/UIRate").InnerText
                ' Rates are drawn exactly as stored, without separator replacement.
                lhX = _PrintOriginX3 + 123
                lhY = _PrintOriginY3 + 534
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)
                'Wage Base Up To
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//Data/UIWagebase").InnerText
                SwapFont(lrFont2, New Font("Courier New", 8, FontStyle.Regular))
                lhX = _PrintOriginX3 + 419
                lhY = _PrintOriginY3 + 502
                .DrawString(lsTemp, lrFont2, cBrushPdt, lhX, lhY)
                'Taxable Wages
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//Data/UITaxableWages").InnerText
                lsTemp = lsTemp.Replace(",", " ")
                lsTemp = lsTemp.Replace(".", " ")
                lhX = _PrintOriginX3 + 274
                lhY = _PrintOriginY3 + 534
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)
                'Amount
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//Data/UIAmount").InnerText
                lsTemp = lsTemp.Replace(",", " ")
                lsTemp = lsTemp.Replace(".", " ")
                ' In this block amounts start at a fixed x+585, so they are left-aligned. The
                ' laser block further down right-aligns the same values instead.
                lhX = _PrintOriginX3 + 585
                lhY = _PrintOriginY3 + 534
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)
                'Rate ETT
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//Data/ETTRate").InnerText
                lhX = _PrintOriginX3 + 123
                lhY = _PrintOriginY3 + 600
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)
                'Amount
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//Data/ETTAmount").InnerText
                lsTemp = lsTemp.Replace(",", " ")
                lsTemp = lsTemp.Replace(".", " ")
                lhX = _PrintOriginX3 + 585
                lhY = _PrintOriginY3 + 600
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)
                'Rate SDI
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//Data/SDIRate").InnerText
                lhX = _PrintOriginX3 + 123
                lhY = _PrintOriginY3 + 700
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)
                'Wage Base Up To
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//Data/SDIWagebase").InnerText
                ' Disability follows the same pattern: the wage base goes right of its label on
                ' row y+634, while the rate, taxable wages and amount share row y+700.
                SwapFont(lrFont2, New Font("Courier New", 8, FontStyle.Regular))
                lhX = _PrintOriginX3 + 419
                lhY = _PrintOriginY3 + 634
                .DrawString(lsTemp, lrFont2, cBrushPdt, lhX, lhY)
                'Taxable Wages
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//Data/SDITaxableWages").InnerText
                lsTemp = lsTemp.Replace(",", " ")
                lsTemp = lsTemp.Replace(".", " ")
                lhX = _PrintOriginX3 + 274
                lhY = _PrintOriginY3 + 700
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)
                'Amount
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//Data/SDIAmount").InnerText
                lsTemp = lsTemp.Replace(",", " ")
                lsTemp = lsTemp.Replace(".", " ")
                lhX = _PrintOriginX3 + 585
                lhY = _PrintOriginY3 + 700
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)
                'PIT Amount
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//Data/PITAmount").InnerText
                lsTemp = lsTemp.Replace(",", " ")
                lsTemp = lsTemp.Replace(".", " ")
                lhX = _PrintOriginX3 + 585
                lhY = _PrintOriginY3 + 818
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)
                'Subtotal
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//Data/SubTotal").InnerText
                lsTemp = lsTemp.Replace(",", " ")
                lsTemp = lsTemp.Replace(".", " ")
                lhX = _PrintOriginX3 + 585
                lhY = _PrintOriginY3 + 870
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)
                'Deposits
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//Data/Deposits").InnerText
                lsTemp = lsTemp.Replace(",", " ")
                lsTemp = lsTemp.Replace(".", " ")
                lhX = _PrintOriginX3 + 585
                lhY = _PrintOriginY3 + 904
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)
                'Total Due
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//Data/TotalDue").InnerText
                lsTemp = lsTemp.Replace(",", " ")
                lsTemp = lsTemp.Replace(".", " ")
                lhX = _PrintOriginX3 + 585
                lhY = _PrintOriginY3 + 936
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)



                'Preparer's Signature Title
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//Preparer/Title").InnerText
                ' The preparer's title and telephone go on row y+1019, just above the signature
                ' line, at the same x positions as the Title and Phone labels.
                lhX = _PrintOriginX3 + 385
                lhY = _PrintOriginY3 + 1019
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)
                'Telephone Number
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//Preparer/Telephone").InnerText
                lhX = _PrintOriginX3 + 565
                lhY = _PrintOriginY3 + 1019
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)

            End If

            'Laser Form 2 Part
            If Not bIsOfficial And bIsLaser2Part And Not _PrArgs.IsDisplayed Then
                'Data
                lhY = _PrintOriginY3 + 131
                'FIELDS
                'Year Ended
                ldtTemp = CType(_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText, Date)
                ' This two-part laser block runs only for OutputType 2 on a page that is not
                ' displayed. It uses its own coordinates, such as row y+131 instead of y+136 for
                ' the dates. It draws no amounts, because the laser block that follows also runs
                ' for OutputType 2 and draws them.
                lsTemp = Format(ldtTemp, "MM dd yy")
                lhX = _PrintOriginX3 + 182
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)

                'Period Due
                ldtTemp = CType(_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText, Date)
                lsTemp = Format(ldtTemp, "MM dd yy")
                lhX = _PrintOriginX3 + 329
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)
                'Period Delinquent
                ldtTemp = CType(_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DelinquentDate").InnerText, Date)
                lsTemp = Format(ldtTemp, "MM dd yy")
                lhX = _PrintOriginX3 + 544
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)

                'Year
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
                lhX = _PrintOriginX3 + 743
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)

                'State Acct # UI
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
                lsTemp = lsTemp.Replace("-", " ")
                lhX = _PrintOriginX3 + 624
                lhY = _PrintOriginY3 + 182
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)

                'Employer's Name and Mailing Address
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
                lsTemp = ReduceDataToFitSize(lsTemp, 435, cFontPdt)
                lhX = _PrintOriginX3 + 94
                lhY = _PrintOriginY3 + 240
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)
                ' The DBA name is not read here, so the address always uses Lines, starting one
                ' row below the name at y+240.
                lrAddress2 = New cPrAddress(_PrArgs.RpXML.SelectSingleNode("//Company"))
                For liP = 0 To lrAddress2.Lines.GetUpperBound(0)
                    lsTemp = ReduceDataToFitSize(lrAddress2.Lines(liP).ToUpper, 435, cFontPdt)
                    lhX = _PrintOriginX3 + 94
                    lhY = _PrintOriginY3 + 240 + (cHeightPdt * (liP + 1))
                    .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)
                Next

                'FEIN
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//Company/FEIN").InnerText
                lsTemp = lsTemp.Replace("-", " ")
                lhX = _PrintOriginX3 + 154
                lhY = _PrintOriginY3 + 378
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)

                'Rate
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//Data/UIRate").InnerText
                lhX = _PrintOriginX3 + 132
                lhY = _PrintOriginY3 + 531
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)
                'Rate
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//Data/ETTRate").InnerText
                lhX = _PrintOriginX3 + 132
                lhY = _PrintOriginY3 + 596
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)
                'Rate
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//Data/SDIRate").InnerText
                lhX = _PrintOriginX3 + 132
                lhY = _PrintOriginY3 + 698
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)

                'MARK FINAL
                If _PrArgs.RpXML.SelectSingleNode("//Options/Final").InnerText = "1" Then
                    'Format Final Date
                    ldtTemp = CType(_PrArgs.RpXML.SelectSingleNode("//Options/FinalDate").InnerText, Date)
                    ' Only the final date is drawn here; the X for the Final box comes from the
                    ' laser block below.
                    lsTemp = Format(ldtTemp, "MM dd yy")
                    lhX = _PrintOriginX3 + 698
                    lhY = _PrintOriginY3 + 420
                    .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)
                End If

                'Wage Base Up To
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//Data/UIWagebase").InnerText
                ' Both wage bases use the 8-point font, at x+461 and x+484 respectively.
                SwapFont(lrFont2, New Font("Courier New", 8, FontStyle.Regular))
                lhX = _PrintOriginX3 + 461
                lhY = _PrintOriginY3 + 493
                .DrawString(lsTemp, lrFont2, cBrushPdt, lhX, lhY)
                'Wage Base Up To
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//Data/SDIWagebase").InnerText
                SwapFont(lrFont2, New Font("Courier New", 8, FontStyle.Regular))
                lhX = _PrintOriginX3 + 484
                lhY = _PrintOriginY3 + 650
                .DrawString(lsTemp, lrFont2, cBrushPdt, lhX, lhY)


            End If

            'Laser Form
            If Not bIsOfficial And bIsLaser And Not _PrArgs.IsDisplayed Then
                'Data
                'MARK No payroll
                If _PrArgs.RpXML.SelectSingleNode("//Options/NoPayroll").InnerText = "1" Then
                    'X No payroll
                    lhX = _PrintOriginX3 + 783
                    ' This laser block runs for OutputType 2 and 3 on a page that is not
                    ' displayed. Its No Wages and Final X marks sit at x+783, a few units right of
                    ' the full block's positions.
                    lhY = _PrintOriginY3 + 387
                    .DrawString("X", cFontPdt, cBrushPdt, lhX, lhY)
                End If
                'MARK FINAL
                If _PrArgs.RpXML.SelectSingleNode("//Options/Final").InnerText = "1" Then
                    'x For FINAL
                    lhX = _PrintOriginX3 + 783
                    lhY = _PrintOriginY3 + 422
                    .DrawString("X", cFontPdt, cBrushPdt, lhX, lhY)
                End If

                'Subject Wages
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//Data/UISubjectWages").InnerText
                lsTemp = lsTemp.Replace(",", " ")
                lsTemp = lsTemp.Replace(".", " ")
                ' For right alignment, the measured text width is subtracted from the column edge
                ' so the text ends at x+790. For example, a string measuring 80 units starts at
                ' x+710; a longer amount starts further left.
                lhX = _PrintOriginX3 + 790 - .MeasureString(lsTemp, cFontPdt).Width
                lhY = _PrintOriginY3 + 468
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)
                'Taxable Wages
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//Data/UITaxableWages").InnerText
                lsTemp = lsTemp.Replace(",", " ")
                lsTemp = lsTemp.Replace(".", " ")
                ' Taxable wages use a right edge of x+492 instead of x+790.
                lhX = _PrintOriginX3 + 492 - .MeasureString(lsTemp, cFontPdt).Width
                lhY = _PrintOriginY3 + 531
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)
                'Amount
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//Data/UIAmount").InnerText
                lsTemp = lsTemp.Replace(",", " ")
                lsTemp = lsTemp.Replace(".", " ")
                lhX = _PrintOriginX3 + 790 - .MeasureString(lsTemp, cFontPdt).Width
                lhY = _PrintOriginY3 + 531
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)
                'Amount
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//Data/ETTAmount").InnerText
                lsTemp = lsTemp.Replace(",", " ")
                lsTemp = lsTemp.Replace(".", " ")
                lhX = _PrintOriginX3 + 790 - .MeasureString(lsTemp, cFontPdt).Width
                lhY = _PrintOriginY3 + 596
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)

                'Taxable Wages
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//Data/SDITaxableWages").InnerText
                lsTemp = lsTemp.Replace(",", " ")
                lsTemp = lsTemp.Replace(".", " ")
                lhX = _PrintOriginX3 + 492 - .MeasureString(lsTemp, cFontPdt).Width
                lhY = _PrintOriginY3 + 698
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)
                'Amount
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//Data/SDIAmount").InnerText
                lsTemp = lsTemp.Replace(",", " ")
                lsTemp = lsTemp.Replace(".", " ")
                lhX = _PrintOriginX3 + 790 - .MeasureString(lsTemp, cFontPdt).Width
                lhY = _PrintOriginY3 + 698
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)
                ' The PIT amount goes on row y+816, right-aligned to the same x+790 edge.
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//Data/PITAmount").InnerText
                lsTemp = lsTemp.Replace(",", " ")
                lsTemp = lsTemp.Replace(".", " ")
                lhX = _PrintOriginX3 + 790 - .MeasureString(lsTemp, cFontPdt).Width

                lhY = _PrintOriginY3 + 816
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)
                'Subtotal
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//Data/SubTotal").InnerText
                lsTemp = lsTemp.Replace(",", " ")
                lsTemp = lsTemp.Replace(".", " ")
                lhX = _PrintOriginX3 + 790 - .MeasureString(lsTemp, cFontPdt).Width
                lhY = _PrintOriginY3 + 867
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)
                'Deposits
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//Data/Deposits").InnerText
                lsTemp = lsTemp.Replace(",", " ")
                lsTemp = lsTemp.Replace(".", " ")
                lhX = _PrintOriginX3 + 790 - .MeasureString(lsTemp, cFontPdt).Width
                lhY = _PrintOriginY3 + 900
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)
                'Total Due
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//Data/TotalDue").InnerText
                lsTemp = lsTemp.Replace(",", " ")
                lsTemp = lsTemp.Replace(".", " ")
                lhX = _PrintOriginX3 + 790 - .MeasureString(lsTemp, cFontPdt).Width
                lhY = _PrintOriginY3 + 934
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)

                'Preparer's Signature Title
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//Preparer/Title").InnerText
                lhX = _PrintOriginX3 + 397
                lhY = _PrintOriginY3 + 1008
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)
                'Telephone Number
                lsTemp = _PrArgs.RpXML.SelectSingleNode("//Preparer/Telephone").InnerText
                ' Parentheses are removed but spaces and dashes stay, so the area code prints
                ' without brackets.
                lsTemp = lsTemp.Replace("(", "")
                lsTemp = lsTemp.Replace(")", "")

                lhX = _PrintOriginX3 + 590
                lhY = _PrintOriginY3 + 1008
                .DrawString(lsTemp, cFontPdt, cBrushPdt, lhX, lhY)

            End If

        End With
        ' This is the normal-path cleanup. lrFont2 and lrBarCode are checked for Nothing because
        ' they are only set inside some of the drawing blocks.
        lrPen.Dispose()
        lrBrush.Dispose()
        lrFont.Dispose()
        If lrFont2 IsNot Nothing Then lrFont2.Dispose()
        If lrBarCode IsNot Nothing Then lrBarCode.Dispose()
    End Sub
    ''' <summary>
    ''' Disposes the font held by the caller's variable, then replaces it; ByRef lets the caller's
    ''' lrFont2 receive the new font. The arNew font becomes owned by that variable and is disposed
    ''' on the next swap or at the end of Print.
    ''' </summary>
    Private Sub SwapFont(ByRef arFont As Font, ByVal arNew As Font)
        If arFont IsNot Nothing Then arFont.Dispose()
        arFont = arNew
    End Sub
#End Region

End Class
