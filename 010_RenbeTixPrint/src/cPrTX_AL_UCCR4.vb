' Prints one page of an Alabama quarterly contribution and wage report from the report XML onto
' the Graphics held in PrArgs. The constructor turns the output type into three layer switches.
' Print then reads the requested page's PageType and chooses between the primary form and a
' continuation sheet that lists employees. Each page routine first shifts the offsets held on Me,
' then draws up to three layers: bold static form labels, company and period header data, and
' right-aligned figures. A displayed preview (IsDisplayed) draws every layer regardless of the
' switches.
Imports System.Xml
Imports System.Drawing.Printing
Imports System.Drawing
Public Class cPrTX_AL_UCCR4 : Inherits cPrBase
    'Alabama Quarterly Contribution and Wage Report (page 1) - Combined 2-Up with two separate forms pages (primary or continuation).
#Region " Class Variables "
    ''' <summary>
    ''' Gates the static layer: the bold title and the printed form labels.
    ''' </summary>
    Private PrintOrig As Boolean
    ''' <summary>
    ''' Gates the header data layer: company name and address, rates, dates and account number.
    ''' </summary>
    Private PrintCopy As Boolean
    ''' <summary>
    ''' Gates the figures layer: wage and tax amounts, monthly counts, worker rows, page totals and
    ''' signatory details.
    ''' </summary>
    Private PrintMag As Boolean
    ''' <summary>
    ''' Used for every date drawn here, giving a two-digit month and day and a four-digit year.
    ''' </summary>
    Private DateFormat As String = "MM/dd/yyyy"
#End Region
#Region " Class Methods "
    ''' <summary>
    ''' Stores the arguments and derives the layer switches. An OutputType outside the three cases
    ''' leaves all three Booleans at their default of False, so in that case only IsDisplayed brings
    ''' any layer out.
    ''' </summary>
    Public Sub New(ByVal au_PrArgs As PrArgsType)
        '****************************************************************************************
        'Description: Initialize Class
        'Parameters : au_PrArgs - PrintableObject Instance (Structure)
        'Returns    : NA
        'Modification history:
        ' Date      Reason
        ' 09/19/11  Added call to GetPrintComponents. Actually started using cBase vars.
        ' 01/31/15  Adding call to process continuation pages.
        '****************************************************************************************
        Me.PrArgs = au_PrArgs
        GetPrintComponents()

        'Set switches for what part of the form to print:
        Select Case Me.PrArgs.OutputType
            ' The switches are cumulative: OriginalCopy draws all three layers, Copy drops the
            ' static labels, and Magnetic keeps only the figures layer.
            Case PrintType.OriginalCopy
                PrintOrig = True
                PrintCopy = True
                PrintMag = True
            Case PrintType.Copy
                PrintOrig = False
                PrintCopy = True
                PrintMag = True
            Case PrintType.Magnetic
                PrintOrig = False
                PrintCopy = False
                PrintMag = True
        End Select
    End Sub
    ''' <summary>
    ''' Dispatches on the page's PageType text. A missing Page node or PageType element makes the
    ''' chained call raise a NullReferenceException.
    ''' </summary>
    Public Sub Print()
        Dim PageNode As XmlNode
        Dim PageType As String

        ' Page is concatenated into the XPath as it stands, so Page 3 gives //Page[@Number=3].
        ' XPath compares the attribute numerically here, so an attribute of "3" or "03" both
        ' match.
        PageNode = Me.PrArgs.RpXML.SelectSingleNode("//Page[@Number=" & Me.PrArgs.Page & "]")
        PageType = PageNode.SelectSingleNode("PageType").InnerText

        ' The comparison is exact and case-sensitive. Any other value, including "primary" or an
        ' empty string, goes to the continuation layout.
        If PageType = "Primary" Then
            PrintPrimary()
        Else
            PrintContinuation(PageNode)
        End If

    End Sub

    ''' <summary>
    ''' Draws the primary form. Static labels are placed from XAdjust/YAdjust or
    ''' MagXAdjust/MagYAdjust, while every data value is placed from MagXAdjust/MagYAdjust, so
    ''' moving one pair of offsets does not move the other.
    ''' </summary>
    Friend Sub PrintPrimary()
        'Initialize local variables:
        Dim i As Int32
        Dim dt As DateTime
        Dim Font As Drawing.Font
        Dim Txt As String
        Dim X, Y As Single

        'Adjust to the actual position on the physical form:
        Me.XAdjust = XAdjust - 33
        ' These subtractions change the instance offsets rather than locals. Every coordinate
        ' below therefore uses an origin moved 33 to the left and 31 up, because GDI+ Y grows
        ' downward.
        Me.YAdjust = YAdjust - 31
        Me.MagXAdjust = MagXAdjust - 33
        Me.MagYAdjust = MagYAdjust - 31

        'Create a local variable for Graphics (syntax helper):
        With Me.PrArgs.Graphics

            'Adjust up (in case we print a mag-only)...
            If Not Me.PrintThisUIForm Then
                ' When this form is not to be printed, Header and ConvTwipsX run on the shifted
                ' offsets and the routine returns before any layer is drawn.
                Y = Header("", "", "None")
                X = MagXAdjust : ConvTwipsX(X, Y)
                Exit Sub
            End If

            'If we're printing this copy or have selected to print the original for testing...
            If Me.PrArgs.IsDisplayed Or PrintOrig Then
                ' The title comes from the report's //Title element, with " -- WORKSHEET"
                ' appended.
                Font = New Drawing.Font("Arial", 11, FontStyle.Bold)
                Txt = Me.PrArgs.RpXML.SelectSingleNode("//Title").InnerText
                Txt &= " -- WORKSHEET"
                X = MagXAdjust + 125 : Y = MagYAdjust + 40
                .DrawString(Txt, Font, FntBrush, X, Y)
                ' The warning appears only on a printed original, never in an on-screen preview,
                ' even though the preview also draws this layer.
                If PrintOrig And Not Me.PrArgs.IsDisplayed Then
                    Txt = "** DO NOT FILE THIS FORM **"
                    X = MagXAdjust + 325 : Y = MagYAdjust + 63
                    .DrawString(Txt, Font, FntBrush, X, Y)
                End If

                Font.Dispose()
                ' The 11-point title font is disposed before the 9-point label font replaces it,
                ' and that font is in turn disposed at the end of the block.
                Font = New System.Drawing.Font("Arial", 9, FontStyle.Bold)
                'Company Name and Address Label
                X = MagXAdjust + 150 : Y = MagYAdjust + 306
                .DrawString("Company Name and Address", Font, FntBrush, X, Y)
                'Signatory Section header
                X = XAdjust + 60 : Y = YAdjust + 505
                .DrawString("Signatory Section", Font, FntBrush, X, Y)
                X = XAdjust + 60 : Y = YAdjust + 521
                .DrawString("Signature", Font, FntBrush, X, Y)
                X = XAdjust + 462 : Y = YAdjust + 521
                .DrawString("Phone", Font, FntBrush, X, Y)
                X = XAdjust + 60 : Y = YAdjust + 547
                .DrawString("Title", Font, FntBrush, X, Y)
                X = XAdjust + 462 : Y = YAdjust + 547
                .DrawString("Date", Font, FntBrush, X, Y)
                'Lines 1 - 11 Labels
                X = XAdjust + 49 : Y = YAdjust + 663
                .DrawString("1. Total Wages Paid This Quarter", Font, FntBrush, X, Y)
                X = XAdjust + 49 : Y = YAdjust + 701
                .DrawString("2. Wages in excess of $8,000 for Calendar year ", Font, FntBrush, X, Y)
                X = XAdjust + 63 : Y = YAdjust + 715
                .DrawString("paid to individual workers during THIS QUARTER", Font, FntBrush, X, Y)
                X = XAdjust + 49 : Y = YAdjust + 734
                .DrawString("3. Net Taxable Wages, Item 1 minus Item 2)", Font, FntBrush, X, Y)
                X = XAdjust + 49 : Y = YAdjust + 768
                ' The gap between "@" and "%" leaves room for the rate that the header layer draws
                ' at MagXAdjust + 170, at Y 763, just above this label's Y of 768.
                .DrawString("4. Employer Tax @                %", Font, FntBrush, X, Y)
                X = XAdjust + 49 : Y = YAdjust + 801
                .DrawString("5. Employee Tax @                %", Font, FntBrush, X, Y)
                X = XAdjust + 63 : Y = YAdjust + 820
                .DrawString("Employment", Font, FntBrush, X, Y)
                X = XAdjust + 49 : Y = YAdjust + 834
                .DrawString("6. Security           @                %", Font, FntBrush, X, Y)
                X = XAdjust + 63 : Y = YAdjust + 848
                .DrawString("Assessment", Font, FntBrush, X, Y)
                X = XAdjust + 49 : Y = YAdjust + 868
                .DrawString("7. Credit Amount", Font, FntBrush, X, Y)
                X = XAdjust + 49 : Y = YAdjust + 901
                .DrawString("8. Net Tax Due", Font, FntBrush, X, Y)
                X = XAdjust + 49 : Y = YAdjust + 934
                .DrawString("9. If late add interest @ 1% per month", Font, FntBrush, X, Y)
                X = XAdjust + 47 : Y = YAdjust + 968
                .DrawString("10. Penalty Due", Font, FntBrush, X, Y)
                X = XAdjust + 47 : Y = YAdjust + 1001
                .DrawString("11. Total Amount Paid", Font, FntBrush, X, Y)

                'THIS QUARTER ENDING label:
                X = XAdjust + 550 : Y = YAdjust + 672
                .DrawString("For Quarter Ending", Font, FntBrush, X, Y)
                X = XAdjust + 700 : Y = YAdjust + 672
                .DrawString("Due Date", Font, FntBrush, X, Y)
                'ACCOUNT NUMBER Label
                X = XAdjust + 550 : Y = YAdjust + 727
                .DrawString("Employer Account Number", Font, FntBrush, X, Y)
                X = XAdjust + 550 : Y = YAdjust + 741
                .DrawString("(Must be 1st 10 Digits)", Font, FntBrush, X, Y)
                'Monthly counts:
                X = XAdjust + 540 : Y = YAdjust + 854
                .DrawString("No. of covered workers earning wages during the ", Font, FntBrush, X, Y)
                X = XAdjust + 540 : Y = YAdjust + 868
                .DrawString("pay period which includes the 12th of each month.", Font, FntBrush, X, Y)
                X = XAdjust + 540 : Y = YAdjust + 897
                .DrawString("1st Month", Font, FntBrush, X, Y)
                X = XAdjust + 540 : Y = YAdjust + 930
                .DrawString("2nd Month", Font, FntBrush, X, Y)
                X = XAdjust + 540 : Y = YAdjust + 963
                .DrawString("3rd Month", Font, FntBrush, X, Y)
                Font.Dispose()
            End If

            'If we're printing the copy (or the orig for testing)...
            If Me.PrArgs.IsDisplayed Or PrintCopy Then
                'Print Company name and address (16.5 lpi):
                X = MagXAdjust + 150 : Y = MagYAdjust + 320
                ' The name is drawn as is. Only the address lines below go through ConvTwipsX with
                ' 600.
                Txt = Me.PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
                .DrawString(Txt, VariableFont, FntBrush, X, Y)
                Dim Addr As New cPrAddress(Me.PrArgs.RpXML.SelectSingleNode("//Company"))
                ' Each address line sits one VariableFontHeight lower than the one before. With a
                ' height of 14, line index 0 lands at 334 and index 1 at 348, measured from
                ' MagYAdjust.
                For i = 0 To Addr.Lines.GetUpperBound(0)
                    Txt = ConvTwipsX(Addr.Lines(i).ToUpper, 600, VariableFont)
                    X = MagXAdjust + 150 : Y = MagYAdjust + 320 + (VariableFontHeight * (i + 1))
                    .DrawString(Txt, VariableFont, FntBrush, X, Y)
                Next

                '9/10/15: Setting to hard zero on the form (requested by new accountant):
                Txt = Me.PrArgs.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText
                X = MagXAdjust + 170 : Y = MagYAdjust + 763
                .DrawString(Txt, VariableFont, FntBrush, X, Y)
                Txt = "0.00"
                X = MagXAdjust + 170 : Y = MagYAdjust + 796
                .DrawString(Txt, VariableFont, FntBrush, X, Y)
                Txt = Me.PrArgs.RpXML.SelectSingleNode("//UIData/UI_ESARate").InnerText
                X = MagXAdjust + 170 : Y = MagYAdjust + 831
                .DrawString(Txt, VariableFont, FntBrush, X, Y)
                ' CDate parses the text using the current culture, and text it cannot parse raises
                ' an InvalidCastException before anything is drawn.
                dt = CDate(Me.PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText)
                Txt = Format(dt, DateFormat)
                X = MagXAdjust + 550 : Y = MagYAdjust + 685
                .DrawString(Txt, VariableFont, FntBrush, X, Y)
                dt = CDate(Me.PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText)
                Txt = Format(dt, DateFormat)
                X = MagXAdjust + 700 : Y = MagYAdjust + 685
                .DrawString(Txt, VariableFont, FntBrush, X, Y)

                'Account Number
                Txt = Me.PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText.ToUpper
                'Pad with zeroes on the left:
                Txt = Txt.PadLeft(10, "0"c)
                ' PadLeft only ever lengthens the text, so the cut handles longer values. For
                ' example, "12345" becomes "0000012345", and "123456789012" keeps its first ten
                ' characters, "1234567890".
                If Txt.Length > 10 Then Txt = Txt.Substring(0, 10)
                X = MagXAdjust + 565 : Y = MagYAdjust + 755
                .DrawString(Txt, VariableFont, FntBrush, X, Y)

            End If

            'The following pertains to the copy and the original (for testing):
            If Me.PrArgs.IsDisplayed Or PrintMag Then
                ' This layer is drawn for every recognised output type, because each case of the
                ' constructor sets PrintMag.
                Txt = Me.PrArgs.RpXML.SelectSingleNode("//Signatory/Telephone").InnerText
                X = MagXAdjust + 457 : Y = MagYAdjust + 533
                .DrawString(Txt, VariableFont, FntBrush, X, Y)
                Txt = Me.PrArgs.RpXML.SelectSingleNode("//Signatory/Title").InnerText
                X = MagXAdjust + 70 : Y = MagYAdjust + 558
                .DrawString(Txt, VariableFont, FntBrush, X, Y)

                Txt = Me.PrArgs.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
                ' Subtracting the measured width right-aligns each amount, so its right edge falls
                ' at MagXAdjust + 488. For example, a text 40 wide starts at 448.
                X = MagXAdjust + 488 - .MeasureString(Txt, VariableFont).Width : Y = MagYAdjust + 663
                .DrawString(Txt, VariableFont, FntBrush, X, Y)
                Txt = Me.PrArgs.RpXML.SelectSingleNode("//UIData/UI_ExcessWages").InnerText
                ' The amount rows step down by 33.3: 663, 701.3, 734.6 and so on. This tracks the
                ' label rows at 663, 701, 734, 768 to within a unit.
                X = MagXAdjust + 488 - .MeasureString(Txt, VariableFont).Width : Y = MagYAdjust + 701.3!
                .DrawString(Txt, VariableFont, FntBrush, X, Y)
                Txt = Me.PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText
                X = MagXAdjust + 488 - .MeasureString(Txt, VariableFont).Width : Y = MagYAdjust + 734.6!
                .DrawString(Txt, VariableFont, FntBrush, X, Y)
                Txt = Me.PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText
                X = MagXAdjust + 488 - .MeasureString(Txt, VariableFont).Width : Y = MagYAdjust + 767.9!
                .DrawString(Txt, VariableFont, FntBrush, X, Y)
                Txt = "0.00"
                X = MagXAdjust + 488 - .MeasureString(Txt, VariableFont).Width : Y = MagYAdjust + 801.2!
                .DrawString(Txt, VariableFont, FntBrush, X, Y)
                Txt = Me.PrArgs.RpXML.SelectSingleNode("//UIData/UI_ESATaxDue").InnerText
                X = MagXAdjust + 488 - .MeasureString(Txt, VariableFont).Width : Y = MagYAdjust + 834.5!
                .DrawString(Txt, VariableFont, FntBrush, X, Y)
                Txt = Me.PrArgs.RpXML.SelectSingleNode("//UIData/UI_Credit").InnerText
                X = MagXAdjust + 488 - .MeasureString(Txt, VariableFont).Width : Y = MagYAdjust + 867.8!
                .DrawString(Txt, VariableFont, FntBrush, X, Y)
                Txt = Me.PrArgs.RpXML.SelectSingleNode("//UIData/UI_NetTax").InnerText
                X = MagXAdjust + 488 - .MeasureString(Txt, VariableFont).Width : Y = MagYAdjust + 901.1!
                .DrawString(Txt, VariableFont, FntBrush, X, Y)
                Txt = Me.PrArgs.RpXML.SelectSingleNode("//UIData/UI_Interest").InnerText
                X = MagXAdjust + 488 - .MeasureString(Txt, VariableFont).Width : Y = MagYAdjust + 934.4!
                .DrawString(Txt, VariableFont, FntBrush, X, Y)
                Txt = Me.PrArgs.RpXML.SelectSingleNode("//UIData/UI_Penalty").InnerText
                X = MagXAdjust + 488 - .MeasureString(Txt, VariableFont).Width : Y = MagYAdjust + 967.7!
                .DrawString(Txt, VariableFont, FntBrush, X, Y)
                Txt = Me.PrArgs.RpXML.SelectSingleNode("//UIData/UI_TotalDue").InnerText
                X = MagXAdjust + 488 - .MeasureString(Txt, VariableFont).Width : Y = MagYAdjust + 1001!
                .DrawString(Txt, VariableFont, FntBrush, X, Y)

                Txt = Me.PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText
                ' The monthly counts are right-aligned to MagXAdjust + 680, beside the
                ' "1st/2nd/3rd Month" labels at the same Y values.
                X = MagXAdjust + 680 - .MeasureString(Txt, VariableFont).Width : Y = MagYAdjust + 897
                .DrawString(Txt, VariableFont, FntBrush, X, Y)
                Txt = Me.PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText
                X = MagXAdjust + 680 - .MeasureString(Txt, VariableFont).Width : Y = MagYAdjust + 930
                .DrawString(Txt, VariableFont, FntBrush, X, Y)
                Txt = Me.PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText
                X = MagXAdjust + 680 - .MeasureString(Txt, VariableFont).Width : Y = MagYAdjust + 963
                .DrawString(Txt, VariableFont, FntBrush, X, Y)

            End If

        End With
    End Sub
    ''' <summary>
    ''' Draws a continuation sheet. Its per-worker rows come from the Employee children of the
    ''' PageNode passed in by Print, while the company, period and totals come from the whole report
    ''' XML.
    ''' </summary>
    Friend Sub PrintContinuation(ByVal PageNode As XmlNode)
        'Initialize local variables:
        Dim i As Int32
        Dim dt As DateTime
        Dim Font As Drawing.Font
        Dim Txt As String
        Dim X, Y As Single

        'Adjust to the actual position on the physical form:
        Me.XAdjust = XAdjust - 25
        ' The shift here is smaller than on the primary form: 25 to the left and 26 up.
        Me.YAdjust = YAdjust - 26
        Me.MagXAdjust = MagXAdjust - 25
        Me.MagYAdjust = MagYAdjust - 26

        'Create a local variable for Graphics (syntax helper):
        With Me.PrArgs.Graphics

            'Adjust up (in case we print a mag-only)...
            If Not Me.PrintThisUIForm Then
                Y = Header("", "", "None")
                X = MagXAdjust : ConvTwipsX(X, Y)
                Exit Sub
            End If

            'If we're printing this copy or have selected to print the original for testing...
            If Me.PrArgs.IsDisplayed Or PrintOrig Then
                Font = New Drawing.Font("Arial", 11, FontStyle.Bold)
                Txt = Me.PrArgs.RpXML.SelectSingleNode("//Title").InnerText
                ' The heading carries the current page number. For example, Page 4 gives
                ' "...WORKSHEET -- Page 4".
                Txt = "Quarterly Contribution and Wage Report -- WORKSHEET -- Page " & Me.PrArgs.Page
                X = MagXAdjust + 195 : Y = MagYAdjust + 40
                .DrawString(Txt, Font, FntBrush, X, Y)
                If PrintOrig And Not Me.PrArgs.IsDisplayed Then
                    Txt = "** DO NOT FILE THIS FORM **"
                    X = MagXAdjust + 325 : Y = MagYAdjust + 63
                    .DrawString(Txt, Font, FntBrush, X, Y)
                End If

                Font.Dispose()
                Font = New System.Drawing.Font("Arial", 9, FontStyle.Bold)

                'Company Name and Address Label
                X = MagXAdjust + 100 : Y = MagYAdjust + 106
                .DrawString("Company Name and Address", Font, FntBrush, X, Y)

                'Account Number Label
                X = XAdjust + 570 : Y = YAdjust + 104
                .DrawString("Account Number", Font, FntBrush, X, Y)

                'Quarter ending label
                X = XAdjust + 570 : Y = YAdjust + 154
                .DrawString("Quarter Ending", Font, FntBrush, X, Y)

                'Worker info labels:
                X = XAdjust + 44 : Y = YAdjust + 260
                .DrawString("13. Name of Worker", Font, FntBrush, X, Y)
                X = XAdjust + 44 : Y = YAdjust + 274
                .DrawString("Last Name", Font, FntBrush, X, Y)
                X = XAdjust + 280 : Y = YAdjust + 274
                .DrawString("First Initial", Font, FntBrush, X, Y)
                X = XAdjust + 364 : Y = YAdjust + 259
                .DrawString("14. Worker's", Font, FntBrush, X, Y)
                X = XAdjust + 385 : Y = YAdjust + 274
                .DrawString("Social Security No.", Font, FntBrush, X, Y)
                X = XAdjust + 589 : Y = YAdjust + 259
                .DrawString("15. Total Wages Paid,", Font, FntBrush, X, Y)
                X = XAdjust + 607 : Y = YAdjust + 274
                .DrawString(" before deductions", Font, FntBrush, X, Y)

                'Totals:
                X = XAdjust + 460 : Y = YAdjust + 898
                .DrawString("16. Total Wages this page", Font, FntBrush, X, Y)
                X = XAdjust + 460 : Y = YAdjust + 964
                .DrawString("17. Total Wages entire report", Font, FntBrush, X, Y)
                X = XAdjust + 58 : Y = YAdjust + 961
                .DrawString("18. Total No. of wage", Font, FntBrush, X, Y)
                X = XAdjust + 78 : Y = YAdjust + 975
                .DrawString("continuation sheets", Font, FntBrush, X, Y)
                X = XAdjust + 275 : Y = YAdjust + 964
                .DrawString("Page", Font, FntBrush, X, Y)
                X = XAdjust + 285 : Y = YAdjust + 991
                .DrawString("of", Font, FntBrush, X, Y)

                'Signatory Section header and labels
                X = XAdjust + 40 : Y = YAdjust + 1006
                .DrawString("Signatory Section", Font, FntBrush, X, Y)
                X = XAdjust + 40 : Y = YAdjust + 1020
                .DrawString("Signature", Font, FntBrush, X, Y)
                X = XAdjust + 630 : Y = YAdjust + 1020
                .DrawString("Telephone", Font, FntBrush, X, Y)
                Font.Dispose()

            End If

            'If we're printing the copy (or the orig for testing)...
            If Me.PrArgs.IsDisplayed Or PrintCopy Then
                X = MagXAdjust + 100 : Y = MagYAdjust + 120
                Txt = Me.PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
                ' Unlike the primary form, the name here also goes through ConvTwipsX, and both
                ' the name and the address lines use 460 instead of 600.
                Txt = ConvTwipsX(Txt, 460, VariableFont)
                .DrawString(Txt, VariableFont, FntBrush, X, Y)
                Dim Addr As New cPrAddress(Me.PrArgs.RpXML.SelectSingleNode("//Company"))
                For i = 0 To Addr.Lines.GetUpperBound(0)
                    Txt = ConvTwipsX(Addr.Lines(i).ToUpper, 460, VariableFont)
                    X = MagXAdjust + 100 : Y = MagYAdjust + 120 + (VariableFontHeight * (i + 1))
                    .DrawString(Txt, VariableFont, FntBrush, X, Y)
                Next
                ' The account number is drawn without the ten-digit padding applied on the primary
                ' form.
                Txt = Me.PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText.ToUpper
                X = MagXAdjust + 570 : Y = MagYAdjust + 120
                .DrawString(Txt, VariableFont, FntBrush, X, Y)
                dt = CDate(Me.PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText)
                Txt = Format(dt, DateFormat)
                X = MagXAdjust + 570 : Y = MagYAdjust + 169
                .DrawString(Txt, VariableFont, FntBrush, X, Y)

            End If

            'The following pertains to the copy and the original (for testing):
            If Me.PrArgs.IsDisplayed Or PrintMag Then

                ' This is the Y offset of the first worker row. It grows by 33.3 for each
                ' Employee, so the third row sits at 369.6 below MagYAdjust.
                Dim Y_BaseContinuation As Single = 303
                Dim Node As XmlNode

                ' The Employee nodes are drawn in document order with no limit on count, so every
                ' node under this page gets a row.
                For Each Node In PageNode.SelectNodes("Employee")

                    Y = MagYAdjust + Y_BaseContinuation
                    Txt = Node.SelectSingleNode("LastName").InnerText.ToUpper
                    X = MagXAdjust + 42
                    .DrawString(Txt, VariableFont, FntBrush, X, Y)
                    Txt = Node.SelectSingleNode("FirstName").InnerText.ToUpper
                    ' Only the initial is drawn, and an empty FirstName draws nothing. For
                    ' example, "MARY" becomes "M".
                    If Txt.Length > 0 Then
                        Txt = Txt.Substring(0, 1)
                        X = MagXAdjust + 312
                        .DrawString(Txt, VariableFont, FntBrush, X, Y)
                    End If
                    Txt = Node.SelectSingleNode("SSAN").InnerText
                    ' Dashes are removed, so "111-22-3333" is drawn as "111223333". Other
                    ' characters are left as they are.
                    Txt = Txt.Replace("-", "")
                    X = MagXAdjust + 385
                    .DrawString(Txt, VariableFont, FntBrush, X, Y)
                    Txt = Node.SelectSingleNode("UIWages").InnerText
                    ' Worker wages are right-aligned so their right edge falls at MagXAdjust +
                    ' 812.
                    X = MagXAdjust + 812 - .MeasureString(Txt, VariableFont).Width
                    .DrawString(Txt, VariableFont, FntBrush, X, Y)

                    ' Y is reassigned from this running base at the top of each pass, so the
                    ' increment after the last row has no visible effect.
                    Y_BaseContinuation += 33.3!

                Next

                ' This page's total comes from the PageNode's own UIWages, not from the sum of the
                ' rows drawn above.
                Txt = PageNode.SelectSingleNode("UIWages").InnerText.ToUpper
                X = MagXAdjust + 812 - .MeasureString(Txt, VariableFont).Width : Y = MagYAdjust + 902
                .DrawString(Txt, VariableFont, FntBrush, X, Y)

                Y = MagYAdjust + 967
                ' The report-wide total comes from //WageList and is right-aligned to 802, ten
                ' units left of the page total above it.
                Txt = Me.PrArgs.RpXML.SelectSingleNode("//WageList/UIWages").InnerText
                X = MagXAdjust + 802 - .MeasureString(Txt, VariableFont).Width
                .DrawString(Txt, VariableFont, FntBrush, X, Y)

                ' Option Strict is off, so the page number and the CInt results below convert
                ' implicitly to strings. Non-numeric LastPage text makes CInt raise an exception.
                Dim PgWk As String = Me.PrArgs.Page
                X = MagXAdjust + 360 - .MeasureString(PgWk, VariableFont).Width : Y = MagYAdjust + 964
                .DrawString(PgWk, VariableFont, FntBrush, X, Y)
                Dim PgInc As String = CInt(Me.PrArgs.RpXML.SelectSingleNode("//WageList/LastPage").InnerText)
                X = MagXAdjust + 360 - .MeasureString(PgInc, VariableFont).Width : Y = MagYAdjust + 991
                .DrawString(PgInc, VariableFont, FntBrush, X, Y)
                ' The sheet count is LastPage minus 2. For example, a LastPage of 5 prints 3
                ' beside the "continuation sheets" label.
                Dim Last As String = CInt(Me.PrArgs.RpXML.SelectSingleNode("//WageList/LastPage").InnerText) - 2
                X = MagXAdjust + 248 - .MeasureString(Last, VariableFont).Width : Y = MagYAdjust + 975
                .DrawString(Last, VariableFont, FntBrush, X, Y)

                ' The telephone is left-aligned under the "Telephone" label at X 630.
                Txt = Me.PrArgs.RpXML.SelectSingleNode("//Signatory/Telephone").InnerText
                X = MagXAdjust + 630 : Y = MagYAdjust + 1036
                .DrawString(Txt, VariableFont, FntBrush, X, Y)

            End If

        End With
    End Sub

#End Region

End Class
