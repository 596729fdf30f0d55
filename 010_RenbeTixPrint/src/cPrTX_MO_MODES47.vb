Imports Neodynamic.WinControls.BarcodeProfessional
Imports System.Math
Imports System.Xml
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports System.Windows
Imports System.Windows.Forms

''' <summary>
''' Draws one page of the quarterly contribution and wage report: the main page or a continuation
''' sheet, plus older layouts of each. Every page method draws up to three layers: the blank form,
''' the company block and the report data. Each layer has its own flag, so the layers can be printed
''' separately or together.
''' </summary>
Public Class cPrTX_MO_MODES47
    Inherits cPrBase

    ''' <summary>
    ''' Set only by the constructor from bl.OutputType. The first three each gate one drawing layer,
    ''' and bEmployerCopy swaps the audit block for the employer copy block.
    ''' </summary>
    Private bPrintForm As Boolean
    Private bPrintCompany As Boolean
    Private bPrintData As Boolean
    Private bEmployerCopy As Boolean
    ''' <summary>
    ''' In a .NET custom date format, "/" means the current culture's date separator, not a literal
    ''' slash. On a machine whose separator is "." or "-", the dates print with that character
    ''' instead. The field order MM, dd, yyyy stays the same either way.
    ''' </summary>
    Private sDateFormat As String = "MM/dd/yyyy"

    ' Initialize 

    Public Sub New(ByVal au_PrArgs As cPrBase.PrArgsType)
        MyBase.bl = au_PrArgs
        cs()
        ' Each output type picks which of the three layers are drawn (form, company block, report
        ' data). It also picks whether the employer copy block replaces the audit block. Combined
        ' and Audit draw everything, Primary leaves out the form, and Secondary draws only the
        ' data. An OutputType not listed here leaves all four flags False, so nothing is drawn
        ' unless bl.IsDisplayed is True.
        Select Case bl.OutputType
            Case OutputTypes.Combined
                bPrintForm = True
                bPrintCompany = True
                bPrintData = True
                bEmployerCopy = False
            Case OutputTypes.Primary
                bPrintForm = False
                bPrintCompany = True
                bPrintData = True
                bEmployerCopy = False
            Case OutputTypes.Secondary
                bPrintForm = False
                bPrintCompany = False
                bPrintData = True
                bEmployerCopy = False
            Case OutputTypes.Audit
                bPrintForm = True
                bPrintCompany = True
                bPrintData = True
                bEmployerCopy = True
        End Select
    End Sub

    ' Print the form

    Public Sub Print()

        ' Prints the page whose number is bl.Page. That page's PageType decides between the main
        ' page and a continuation sheet.
        Dim xnPage As XmlNode
        ' The page number goes into the XPath unquoted, so Number is compared as a number. If no
        ' Page element carries the current page number, xnPage is Nothing and the next line throws
        ' NullReferenceException.
        xnPage = bl.RpXML.SelectSingleNode("//Page[@Number=" & bl.Page & "]")

        ' Only a PageType of "Primary" prints the main page. Any other text, including an empty
        ' element, prints a continuation sheet.
        Select Case xnPage.SelectSingleNode("PageType").InnerText
            Case "Primary"
                PrintPrimary()
            Case Else
                PrintContinuation(xnPage)
        End Select

    End Sub

    ''' <summary>
    ''' Draws the main page. Every element read here must exist in bl.RpXML. SelectSingleNode
    ''' returns Nothing for a missing path, and reading InnerText from Nothing throws
    ''' NullReferenceException. The employees and the page total always come from Page 1.
    ''' </summary>
    Private Sub PrintPrimary()
        Dim sString As String
        Dim dtmDate As Date
        Dim xnEmployee As XmlNode
        Dim xnlEmployees As XmlNodeList

        Dim brFill As SolidBrush
        Dim brShadeColor As Color
        Dim lfFont As Font
        Dim lfField As Font
        Dim prLine As Pen
        Dim prBox As Pen
        Dim prHigh As Pen
        Dim xPos, yPos As Single

        ' These shifts change the inherited fields themselves, not local copies. The same amounts
        ' go to bn/bo and to bp/bq, so the blank form and the filled-in values move together and
        ' stay aligned. Every coordinate below assumes the shifts have already been applied.
        MyBase.bn -= 14
        MyBase.bo -= 30
        MyBase.bp -= 14
        MyBase.bq -= 30

        ' Shading maps to a gray level: 100 gives 235, 90 gives 245 and 110 gives 225. Anything
        ' under 80 would pass 255 and is held at 255, which is white. Low Shading values therefore
        ' print no visible shade.
        Dim nShadeColor As Integer = 235 + (100 - bl.Shading)
        If nShadeColor > 255 Then nShadeColor = 255 : If nShadeColor < 0 Then nShadeColor = 0
        brShadeColor = Color.FromArgb(255, nShadeColor, nShadeColor, nShadeColor)
        prLine = New Pen(Color.Black)
        prLine.Width = 3
        prBox = New Pen(Color.Black)
        prBox.Width = 4
        brFill = New SolidBrush(brShadeColor)
        prHigh = New Pen(Color.Black)
        prHigh.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
        ' An 8-point font of the same family and style as ce, used for the dates, signatory and
        ' preparer lines.
        lfField = New Font(MyBase.ce.Name, 8, MyBase.ce.Style)

        With bl.Graphics

            ' When bm is False, the method stops here after the two ct calls. The offset shifts
            ' above are already in effect, and no layer of the page is drawn.
            If MyBase.bm = False Then
                yPos = MyBase.ct("", "", "None")
                xPos = MyBase.bp
                MyBase.ct(xPos, yPos)
                prLine.Dispose()
                prBox.Dispose()
                prHigh.Dispose()
                brFill.Dispose()
                lfField.Dispose()
                Return
            End If

            ' Begin print of form

            If bl.IsDisplayed Or bPrintForm Then

                ' This block runs when bPrintForm is set or whenever bl.IsDisplayed is True.
                ' On-screen display therefore always shows the blank form, whatever the output
                ' type. The company and data blocks below use the same test.
                lfFont = New Font("Times New Roman", 21.2, FontStyle.Bold)
                xPos = MyBase.bn + 136
                yPos = MyBase.bo + 42
                .DrawString("MISSOURI", lfFont, MyBase.cg, xPos, yPos)
                lfFont.Dispose()
                lfFont = New Font("Arial", 9, FontStyle.Regular)
                xPos = MyBase.bn + 100
                yPos = MyBase.bo + 79
                .DrawString("DIVISION OF EMPLOYMENT SECURITY", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 65
                yPos = MyBase.bo + 95
                .DrawString("QUARTERLY CONTRIBUTION AND WAGE REPORT", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 33
                yPos = MyBase.bo + 126
                .DrawRectangle(prLine, xPos, yPos, 348, 62)
                lfFont.Dispose()
                lfFont = New Font("Arial", 8, FontStyle.Regular)
                xPos = MyBase.bn + 94
                yPos = MyBase.bo + 135
                .DrawString("YOU MAY FILE THIS REPORT BEGINNING", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 84
                yPos = MyBase.bo + 150
                .DrawString("ON THE SECOND BUSINESS DAY AFTER THE", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 92
                yPos = MyBase.bo + 164
                .DrawString("QUARTER ENDS AT:", lfFont, MyBase.cg, xPos, yPos)
                lfFont.Dispose()
                lfFont = New Font("Arial", 8, FontStyle.Regular)
                xPos = MyBase.bn + 204
                yPos = MyBase.bo + 164
                .DrawString("www.ustar.dolir.mo.gov", lfFont, MyBase.cg, xPos, yPos)

                lfFont.Dispose()
                lfFont = New Font("Arial", 6.1, FontStyle.Regular)
                xPos = MyBase.bn + 45
                yPos = MyBase.bo + 192
                .DrawString("1. EMPLOYER NAME AND ADDRESS", lfFont, MyBase.cg, xPos, yPos)

                lfFont.Dispose()
                lfFont = New Font("Arial", 6.1, FontStyle.Regular)
                xPos = MyBase.bn + 63
                yPos = MyBase.bo + 342
                .DrawString("15. FEDERAL ID NUMBER", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 167
                yPos = MyBase.bo + 352
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 214, yPos)
                xPos = MyBase.bn + 33
                yPos = MyBase.bo + 356
                .DrawRectangle(prLine, xPos, yPos, 348, 226)
                xPos = MyBase.bn + 87
                yPos = MyBase.bo + 357
                lfFont.Dispose()
                lfFont = New Font("Arial", 8, FontStyle.Bold)
                .DrawString("RETURN THIS PAGE WITH REMITTANCE TO:", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 102
                yPos = MyBase.bo + 372
                .DrawString("DIVISION OF EMPLOYMENT SECURITY", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 174
                yPos = MyBase.bo + 387
                .DrawString("PO BOX 888", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 116
                yPos = MyBase.bo + 402
                .DrawString("JEFFERSON CITY MO 65102-0888", lfFont, MyBase.cg, xPos, yPos)

                lfFont.Dispose()
                lfFont = New Font("Arial", 6.9, FontStyle.Bold)
                xPos = MyBase.bn + 46
                yPos = MyBase.bo + 423
                .DrawString("(MAKE CHECK PAYABLE TO DIVISION OF EMPLOYMENT SECURITY)", lfFont, MyBase.cg, xPos, yPos)

                lfFont.Dispose()
                lfFont = New Font("Arial", 6.9, FontStyle.Regular)
                xPos = MyBase.bn + 34
                yPos = MyBase.bo + 451
                .DrawString("THIS REPORT IS DUE BY", lfFont, MyBase.cg, xPos, yPos)
                lfFont.Dispose()
                lfFont = New Font("Arial", 6, FontStyle.Regular)
                xPos = MyBase.bn + 34
                yPos = MyBase.bo + 471
                .DrawString("GREATER OF 10% OR $100 PENALTY AFTER", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 34
                yPos = MyBase.bo + 488
                .DrawString("GREATER OF 20% OR $200 PENALTY AFTER", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 33
                yPos = MyBase.bo + 445
                .DrawLine(prLine, xPos, yPos, xPos + 348, yPos)
                xPos = MyBase.bn + 165
                yPos = MyBase.bo + 460
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 210, yPos)
                xPos = MyBase.bn + 248
                yPos = MyBase.bo + 481
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 126, yPos)
                xPos = MyBase.bn + 248
                yPos = MyBase.bo + 497
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 125, yPos)

                xPos = MyBase.bn + 33
                yPos = MyBase.bo + 501
                .DrawLine(prLine, xPos, yPos, xPos + 348, yPos)

                lfFont.Dispose()
                lfFont = New Font("Arial", 7.6, FontStyle.Regular)
                xPos = MyBase.bn + 61
                yPos = MyBase.bo + 504
                .DrawString("Place X in applicable box and complete ""Report on Change of", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 53
                yPos = MyBase.bo + 519
                .DrawString("Business Operations"" on the reverse side of the instruction sheet.", lfFont, MyBase.cg, xPos, yPos)
                lfFont.Dispose()
                lfFont = New Font("Arial", 7.9, FontStyle.Regular)
                xPos = MyBase.bn + 89
                yPos = MyBase.bo + 536
                .DrawString("We have sold our business.", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 89
                yPos = MyBase.bo + 552
                .DrawString("We have ceased employment.", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 89
                yPos = MyBase.bo + 568
                .DrawString("We have an address change.", lfFont, MyBase.cg, xPos, yPos)

                ' A 28 by 48 dotted box split at 549 and 565 gives three cells, 15, 16 and 17
                ' units tall. There is one cell beside each of the three change lines at 536, 552
                ' and 568.
                xPos = MyBase.bn + 54
                yPos = MyBase.bo + 534
                .DrawRectangle(prHigh, xPos, yPos, 28, 48)
                xPos = MyBase.bn + 54
                yPos = MyBase.bo + 549
                .DrawLine(prHigh, xPos, yPos, xPos + 28, yPos)
                xPos = MyBase.bn + 54
                yPos = MyBase.bo + 565
                .DrawLine(prHigh, xPos, yPos, xPos + 28, yPos)

                ' Two shaded areas. The first is a 16-tall strip behind the "MUST HAVE AMOUNT"
                ' heading, ending at 728, just left of the block at 731. The second is 193 by 106
                ' behind the labels of items 4 to 6. It ends at the divider at 595 (402 + 193) and
                ' at 264, one unit above the rule at 265.
                xPos = MyBase.bn + 402
                yPos = MyBase.bo + 142
                .FillRectangle(brFill, xPos, yPos, 326, 16)
                xPos = MyBase.bn + 402
                yPos = MyBase.bo + 158
                .FillRectangle(brFill, xPos, yPos, 193, 106)

                xPos = MyBase.bn + 402
                yPos = MyBase.bo + 78
                .DrawRectangle(MyBase.ch, xPos, yPos, 410, 563)
                xPos = MyBase.bn + 402
                yPos = MyBase.bo + 110
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 412, yPos)
                xPos = MyBase.bn + 402
                yPos = MyBase.bo + 142
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 412, yPos)
                xPos = MyBase.bn + 402
                yPos = MyBase.bo + 158
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 412, yPos)

                xPos = MyBase.bn + 402
                yPos = MyBase.bo + 189
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 412, yPos)

                xPos = MyBase.bn + 402
                yPos = MyBase.bo + 235
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 412, yPos)

                xPos = MyBase.bn + 402
                yPos = MyBase.bo + 265
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 412, yPos)

                xPos = MyBase.bn + 402
                yPos = MyBase.bo + 310
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 412, yPos)

                xPos = MyBase.bn + 402
                yPos = MyBase.bo + 340
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 412, yPos)

                xPos = MyBase.bn + 402
                yPos = MyBase.bo + 386
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 412, yPos)

                xPos = MyBase.bn + 402
                yPos = MyBase.bo + 445
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 412, yPos)

                xPos = MyBase.bn + 402
                yPos = MyBase.bo + 483
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 412, yPos)

                xPos = MyBase.bn + 402
                yPos = MyBase.bo + 549
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 412, yPos)

                xPos = MyBase.bn + 402
                yPos = MyBase.bo + 582
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 412, yPos)

                xPos = MyBase.bn + 595
                yPos = MyBase.bo + 158
                ' This divider separates the item labels from the amount column. It runs from 158
                ' to 582, the bottom rule under item 13.
                .DrawLine(MyBase.ch, xPos, yPos, xPos, yPos + 424)

                lfFont.Dispose()
                lfFont = New Font("Arial", 6, FontStyle.Regular)
                xPos = MyBase.bn + 403
                yPos = MyBase.bo + 79
                .DrawString("2. MISSOURI EMPLOYER ACCOUNT NO.", lfFont, MyBase.cg, xPos, yPos)

                xPos = MyBase.bn + 403
                yPos = MyBase.bo + 112
                .DrawString("3. CALENDAR QUARTER", lfFont, MyBase.cg, xPos, yPos)

                lfFont.Dispose()
                lfFont = New Font("Arial", 9, FontStyle.Bold)
                xPos = MyBase.bn + 416
                yPos = MyBase.bo + 142
                .DrawString("* MUST HAVE AMOUNT IN 4, 5, & 6 EVEN IF ZERO", lfFont, MyBase.cg, xPos, yPos)

                lfFont.Dispose()
                lfFont = New Font("Arial", 6, FontStyle.Regular)
                xPos = MyBase.bn + 403
                yPos = MyBase.bo + 169
                .DrawString("*4. TOTAL WAGES PAID", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 403
                yPos = MyBase.bo + 193
                .DrawString("*5. WAGES PAID IN EXCESS", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 418
                yPos = MyBase.bo + 208
                .DrawString("OF", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 416
                yPos = MyBase.bo + 215
                .DrawString("PER WORKER PER YEAR", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 416
                yPos = MyBase.bo + 222
                .DrawString("(See instruction sheet)", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 403
                yPos = MyBase.bo + 238
                .DrawString("*6. TAXABLE WAGES", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 418
                yPos = MyBase.bo + 250
                .DrawString("Item 4 Minus Item 5", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 403
                yPos = MyBase.bo + 267
                .DrawString("7. CONTRIBUTIONS DUE", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 414
                yPos = MyBase.bo + 280
                .DrawString("Multiply Item 6 by Your", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 414
                yPos = MyBase.bo + 297
                .DrawString("RATE", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 403
                yPos = MyBase.bo + 314
                .DrawString("8. INTEREST ASSESSMENT DUE", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 411
                yPos = MyBase.bo + 326
                .DrawString("TO FEDERAL ADVANCES", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 403
                yPos = MyBase.bo + 343
                .DrawString("9. INTEREST CHARGES", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 411
                yPos = MyBase.bo + 356
                .DrawString("PER MONTH", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 403
                yPos = MyBase.bo + 374
                .DrawString("If Paid After", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 403
                yPos = MyBase.bo + 389
                .DrawString("10. LATE REPORT PENALTY", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 416
                yPos = MyBase.bo + 402
                .DrawString("CHARGES", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 413
                yPos = MyBase.bo + 419
                .DrawString("(See middle block", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 413
                yPos = MyBase.bo + 430
                .DrawString("to the left)", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 403
                yPos = MyBase.bo + 452
                .DrawString("11. OUTSTANDING AMOUNTS AS", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 417
                yPos = MyBase.bo + 469
                .DrawString("OF", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 403
                yPos = MyBase.bo + 491
                .DrawString("12. AUTOMATION SURCHARGE", lfFont, MyBase.cg, xPos, yPos)

                xPos = MyBase.bn + 403
                yPos = MyBase.bo + 560
                .DrawString("13. TOTAL PAYMENT", lfFont, MyBase.cg, xPos, yPos)

                xPos = MyBase.bn + 403
                yPos = MyBase.bo + 586
                .DrawString("14 FOR EACH MONTH, ENTER THE NUMBER OF COVERED WORKERS WHO WORKED OR", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 403
                yPos = MyBase.bo + 599
                .DrawString("RECEIVED PAY FOR THE PERIOD WHICH INCLUDES THE 12TH OF THE MONTH", lfFont, MyBase.cg, xPos, yPos)

                lfFont.Dispose()
                lfFont = New Font("Arial", 7.5, FontStyle.Regular)
                xPos = MyBase.bn + 450
                yPos = MyBase.bo + 624
                .DrawString("1st", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 468
                yPos = MyBase.bo + 633
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 55, yPos)

                xPos = MyBase.bn + 572
                yPos = MyBase.bo + 624
                .DrawString("2nd", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 595
                yPos = MyBase.bo + 633
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 70, yPos)

                xPos = MyBase.bn + 708
                yPos = MyBase.bo + 624
                .DrawString("3rd", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 730
                yPos = MyBase.bo + 633
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 62, yPos)

                ' The employer copy block and the audit block take the same 82 by 505 area at
                ' bn+731, bo+77, so only one of them is drawn. bEmployerCopy is True only for the
                ' Audit output type.
                If bEmployerCopy = True Then
                    PrintEmployerCopy()
                Else

                    xPos = MyBase.bn + 731
                    yPos = MyBase.bo + 77
                    .DrawRectangle(prBox, xPos, yPos, 82, 505)

                    xPos = MyBase.bn + 731
                    yPos = MyBase.bo + 110
                    .DrawLine(prLine, xPos, yPos, xPos + 82, yPos)

                    lfFont.Dispose()
                    lfFont = New Font("Arial", 6, FontStyle.Bold)
                    xPos = MyBase.bn + 742
                    yPos = MyBase.bo + 82
                    .DrawString("AUDIT BLOCK", lfFont, MyBase.cg, xPos, yPos)
                    xPos = MyBase.bn + 742
                    yPos = MyBase.bo + 95
                    .DrawString("(DO NOT USE)", lfFont, MyBase.cg, xPos, yPos)

                    lfFont.Dispose()
                    lfFont = New Font("Arial", 5.7, FontStyle.Regular)
                    xPos = MyBase.bn + 733
                    yPos = MyBase.bo + 115
                    .DrawString("Date", lfFont, MyBase.cg, xPos, yPos)
                    yPos = MyBase.bo + 126
                    .DrawString("Paid", lfFont, MyBase.cg, xPos, yPos)
                    yPos = MyBase.bo + 268
                    .DrawString("Due", lfFont, MyBase.cg, xPos, yPos)
                    xPos = MyBase.bn + 731
                    yPos = MyBase.bo + 286
                    .DrawLine(MyBase.ch, xPos, yPos, xPos + 82, yPos)

                    xPos = MyBase.bn + 733
                    yPos = MyBase.bo + 295
                    .DrawString("Pd", lfFont, MyBase.cg, xPos, yPos)
                    yPos = MyBase.bo + 312
                    .DrawString("Over", lfFont, MyBase.cg, xPos, yPos)
                    yPos = MyBase.bo + 327
                    .DrawString("Under", lfFont, MyBase.cg, xPos, yPos)
                    yPos = MyBase.bo + 343
                    .DrawString("Adj/Cr.", lfFont, MyBase.cg, xPos, yPos)
                    yPos = MyBase.bo + 357
                    .DrawString("Applied", lfFont, MyBase.cg, xPos, yPos)

                End If

                lfFont.Dispose()
                lfFont = New Font("Arial", 5.7, FontStyle.Regular)
                xPos = MyBase.bn + 55
                yPos = MyBase.bo + 586
                .DrawString("Please Print", lfFont, MyBase.cg, xPos, yPos)

                xPos = MyBase.bn + 243
                yPos = MyBase.bo + 648
                .DrawString("PHONE", lfFont, MyBase.cg, xPos, yPos)

                lfFont.Dispose()
                lfFont = New Font("Arial", 5.4, FontStyle.Regular)
                xPos = MyBase.bn + 55
                yPos = MyBase.bo + 607
                .DrawString("NAME", lfFont, MyBase.cg, xPos, yPos)

                xPos = MyBase.bn + 55
                yPos = MyBase.bo + 629
                .DrawString("TITLE", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 55
                yPos = MyBase.bo + 650
                .DrawString("SS NO", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 98
                yPos = MyBase.bo + 619
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 284, yPos)
                xPos = MyBase.bn + 93
                yPos = MyBase.bo + 640
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 286, yPos)
                xPos = MyBase.bn + 96
                yPos = MyBase.bo + 661
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 132, yPos)
                xPos = MyBase.bn + 278
                yPos = MyBase.bo + 661
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 103, yPos)

                lfFont.Dispose()
                lfFont = New Font("Arial", 6, FontStyle.Regular)
                xPos = MyBase.bn + 121
                yPos = MyBase.bo + 671
                .DrawString("I certify that the information contained in this report,", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 112
                yPos = MyBase.bo + 684
                .DrawString("including name and address in Item 1 is true and correct.", lfFont, MyBase.cg, xPos, yPos)


                lfFont.Dispose()
                lfFont = New Font("Arial", 5.9, FontStyle.Regular)
                xPos = MyBase.bn + 403
                yPos = MyBase.bo + 649
                .DrawString("NAME AND ADDRESS OF PREPARER IF OTHER THAN TAXPAYER (PRINT)", lfFont, MyBase.cg, xPos, yPos)

                xPos = MyBase.bn + 403
                yPos = MyBase.bo + 671
                .DrawString("NAME", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 693
                yPos = MyBase.bo + 671
                .DrawString("PHONE", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 403
                yPos = MyBase.bo + 693
                .DrawString("ADDRESS", lfFont, MyBase.cg, xPos, yPos)

                xPos = MyBase.bn + 468
                yPos = MyBase.bo + 682
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 205, yPos)

                xPos = MyBase.bn + 731
                yPos = MyBase.bo + 682
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 81, yPos)

                xPos = MyBase.bn + 468
                yPos = MyBase.bo + 704
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 344, yPos)


                ' The staple strip runs from 597 to 1019, the same bottom as the employee table.
                ' It is 21 wide, so it fills the gap between bn+34 and the table's left edge at
                ' bn+55.
                xPos = MyBase.bn + 34
                yPos = MyBase.bo + 597
                .FillRectangle(brFill, xPos, yPos, 21, 422)

                xPos = MyBase.bn + 34
                yPos = MyBase.bo + 597
                .DrawRectangle(MyBase.ch, xPos, yPos, 21, 422)

                ' The 15 letters are drawn one under another in three runs with gaps between them.
                ' Indices 0-5 start at 630, 6-10 at 778 and 11-14 at 904, each letter 21 below the
                ' last. The loop bounds are tied to this exact string. A shorter text makes
                ' Substring throw ArgumentOutOfRangeException, and a longer one leaves its extra
                ' letters undrawn.
                sString = "STAPLECHECKHERE"
                lfFont.Dispose()
                lfFont = New Font("Times New Roman", 12, FontStyle.Bold)
                xPos = MyBase.bn + 36

                For nPos As Integer = 0 To 5
                    yPos = MyBase.bo + 630 + (nPos * 21)
                    .DrawString(sString.Substring(nPos, 1), lfFont, MyBase.cg, xPos, yPos)
                Next nPos

                For nPos As Integer = 6 To 10
                    yPos = MyBase.bo + 778 + ((nPos - 6) * 21)
                    .DrawString(sString.Substring(nPos, 1), lfFont, MyBase.cg, xPos, yPos)
                Next nPos

                For nPos As Integer = 11 To 14
                    yPos = MyBase.bo + 904 + ((nPos - 11) * 21)
                    .DrawString(sString.Substring(nPos, 1), lfFont, MyBase.cg, xPos, yPos)
                Next nPos

                ' draw table block
                xPos = MyBase.bn + 55
                yPos = MyBase.bo + 712
                .DrawRectangle(MyBase.ch, xPos, yPos, 757, 307)

                ' Nine rules at 729 + n*32.3 for n = 0 to 8, the last at 987.4. With the box
                ' bottom at 1019 (712 + 307), that gives nine employee rows, the last one 31.6
                ' tall. The employee loop must use the same 32.3 step. Otherwise text drifts off
                ' its row by the difference times the row index; a 0.2 gap is already 1.6 units
                ' off by row 8.
                For nPos As Integer = 0 To 8
                    xPos = MyBase.bn + 55
                    yPos = MyBase.bo + 729 + (nPos * 32.3)
                    .DrawLine(MyBase.ch, xPos, yPos, xPos + 757, yPos)
                Next nPos

                ' The page-total row under the table spans 1019 to 1052, from the left edge at 55
                ' to the bottom rule ending at 730. Only the dividers at 279, 595 and 730 are 340
                ' tall and reach 1052. They split the row into the page cells, the "TOTAL THIS
                ' PAGE" label and the amount cell.
                xPos = MyBase.bn + 55
                yPos = MyBase.bo + 1052
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 675, yPos)

                xPos = MyBase.bn + 55
                yPos = MyBase.bo + 1019
                .DrawLine(MyBase.ch, xPos, yPos, xPos, yPos + 33)

                ' Column edges: SSN parts at 55-126, 126-168 and 168-250; first initial 250-279;
                ' middle initial 279-307; last name 307-595; wages 595-730; probationary 730-812.
                ' The employee loop places its values by matching offsets from bp (80, 138, 190,
                ' 259, 287, 320, right edge 720). A column moved here needs its data offset moved
                ' too.
                xPos = MyBase.bn + 126
                yPos = MyBase.bo + 729
                .DrawLine(MyBase.ch, xPos, yPos, xPos, yPos + 290)
                xPos = MyBase.bn + 168
                yPos = MyBase.bo + 729
                .DrawLine(MyBase.ch, xPos, yPos, xPos, yPos + 290)
                xPos = MyBase.bn + 250
                yPos = MyBase.bo + 712
                .DrawLine(MyBase.ch, xPos, yPos, xPos, yPos + 307)
                xPos = MyBase.bn + 279
                yPos = MyBase.bo + 712
                .DrawLine(MyBase.ch, xPos, yPos, xPos, yPos + 340)
                xPos = MyBase.bn + 307
                yPos = MyBase.bo + 712
                .DrawLine(MyBase.ch, xPos, yPos, xPos, yPos + 307)
                xPos = MyBase.bn + 595
                yPos = MyBase.bo + 712
                .DrawLine(MyBase.ch, xPos, yPos, xPos, yPos + 340)
                xPos = MyBase.bn + 730
                yPos = MyBase.bo + 712
                .DrawLine(MyBase.ch, xPos, yPos, xPos, yPos + 340)

                lfFont.Dispose()
                lfFont = New Font("Arial", 5, FontStyle.Regular)
                xPos = MyBase.bn + 109
                yPos = MyBase.bo + 716
                .DrawString("16. Social Security Number", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 255
                yPos = MyBase.bo + 712
                .DrawString("First", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 253
                yPos = MyBase.bo + 719
                .DrawString("Initial", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 280
                yPos = MyBase.bo + 712
                .DrawString("Middle", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 282
                yPos = MyBase.bo + 719
                .DrawString("Initial", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 402
                yPos = MyBase.bo + 716
                .DrawString("17. Worker Name (Last Name)", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 608
                yPos = MyBase.bo + 716
                .DrawString("18. Total Wages Paid This Quarter", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 744
                yPos = MyBase.bo + 716
                .DrawString("19. Probationary", lfFont, MyBase.cg, xPos, yPos)

                lfFont.Dispose()
                lfFont = New Font("Arial", 6.7, FontStyle.Regular)
                xPos = MyBase.bn + 55
                yPos = MyBase.bo + 1030
                .DrawString("20. PAGE", lfFont, MyBase.cg, xPos, yPos)
                lfFont.Dispose()
                lfFont = New Font("Arial", 9, FontStyle.Regular)
                xPos = MyBase.bn + 128
                yPos = MyBase.bo + 1029
                .DrawString("1", lfFont, MyBase.cg, xPos, yPos)
                lfFont.Dispose()
                lfFont = New Font("Arial", 6.7, FontStyle.Regular)
                xPos = MyBase.bn + 160
                yPos = MyBase.bo + 1029
                .DrawString("OF", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 238
                yPos = MyBase.bo + 1029
                .DrawString("PAGES", lfFont, MyBase.cg, xPos, yPos)

                xPos = MyBase.bn + 478
                yPos = MyBase.bo + 1031
                .DrawString("TOTAL THIS PAGE", lfFont, MyBase.cg, xPos, yPos)

                lfFont.Dispose()
                lfFont = New Font("Arial", 4.5, FontStyle.Regular)
                xPos = MyBase.bn + 745
                yPos = MyBase.bo + 1028
                .DrawString("MODES-4-7 (11-08) AI", lfFont, MyBase.cg, xPos, yPos)

                lfFont.Dispose()
                lfFont = New Font("Arial", 8, FontStyle.Bold)
                xPos = MyBase.bn + 792
                yPos = MyBase.bo + 1037
                .DrawString("IHE", lfFont, MyBase.cg, xPos, yPos)

                xPos = MyBase.bn + 222
                yPos = MyBase.bo + 1056
                .DrawString("THIS FORM IS READ BY A MACHINE, PLEASE TYPE OR PRINT THIS REPORT.", lfFont, MyBase.cg, xPos, yPos)
                lfFont.Dispose()

            End If

            ' This layer holds more than the company identity. The due and penalty dates, account
            ' number, quarter, wage base, rate and items 8 to 12 are drawn here too. The Secondary
            ' output type draws only the data layer, so it leaves all of these out.
            If bl.IsDisplayed Or bPrintCompany Then
                ' The company name and address lines are uppercased. Employee last names further
                ' down are printed as stored.
                sString = bl.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper()
                sString = MyBase.ct(sString, 350, MyBase.ce)
                xPos = MyBase.bp + 33
                yPos = MyBase.bq + 210
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                ' Address lines start one cf step below the name: line n prints at 210 + cf*(n+1).
                ' If Lines is empty, its upper bound is -1 and the loop draws nothing.
                Dim prAddress As New cPrAddress(bl.RpXML.SelectSingleNode("//Company"))
                For nIndex As Integer = 0 To prAddress.Lines.GetUpperBound(0)
                    sString = MyBase.ct(prAddress.Lines(nIndex).ToUpper(), 350, MyBase.ce)
                    xPos = MyBase.bp + 33
                    yPos = MyBase.bq + 210 + (MyBase.cf * (nIndex + 1))
                    .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)
                Next

                sString = bl.RpXML.SelectSingleNode("//Company/FEIN").InnerText
                xPos = MyBase.bp + 220
                yPos = MyBase.bq + 333
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                ' CDate parses the text with the current culture. It throws InvalidCastException
                ' on text it cannot read, including an empty element. The three dates fill the
                ' blanks of the due-date and penalty lines.
                dtmDate = CDate(bl.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText)
                sString = Format(dtmDate, sDateFormat)
                xPos = MyBase.bp + 275
                yPos = MyBase.bq + 448
                .DrawString(sString, lfField, MyBase.cg, xPos, yPos)

                dtmDate = CDate(bl.RpXML.SelectSingleNode("//ReportPeriod/Percent10Date").InnerText)
                sString = Format(dtmDate, sDateFormat)
                xPos = MyBase.bp + 275
                yPos = MyBase.bq + 469
                .DrawString(sString, lfField, MyBase.cg, xPos, yPos)

                dtmDate = CDate(bl.RpXML.SelectSingleNode("//ReportPeriod/Percent20Date").InnerText)
                sString = Format(dtmDate, sDateFormat)
                xPos = MyBase.bp + 275
                yPos = MyBase.bq + 485
                .DrawString(sString, lfField, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
                ' Right-aligned: the measured width is taken off the right edge. A value measuring
                ' 60 units starts at bp+660, so every amount ends at bp+720. All other amounts on
                ' this page follow the same pattern.
                xPos = MyBase.bp + 720 - .MeasureString(sString, MyBase.ce).Width
                yPos = MyBase.bq + 89
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
                ' Printed as quarter, slash, year: a Quarter of "3" gives "3/" followed by the
                ' Year text.
                sString = sString & "/" & bl.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
                xPos = MyBase.bp + 720 - .MeasureString(sString, MyBase.ce).Width
                yPos = MyBase.bq + 121
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                ' The wage base is left-aligned at 440, after the "OF" label of item 5. It is not
                ' right-aligned like the amounts.
                sString = bl.RpXML.SelectSingleNode("//UIData/UI_Wagebase").InnerText
                xPos = MyBase.bp + 440
                yPos = MyBase.bq + 201
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText
                xPos = MyBase.bp + 450
                yPos = MyBase.bq + 292
                ' The percent sign is added here, so UI_Rate has to hold the bare number: "2.7"
                ' prints as "2.7%".
                .DrawString(sString & "%", MyBase.ce, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//UIData/UI_Assessment").InnerText
                xPos = MyBase.bp + 720 - .MeasureString(sString, MyBase.ce).Width
                yPos = MyBase.bq + 320
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//UIData/UI_Interest").InnerText
                xPos = MyBase.bp + 720 - .MeasureString(sString, MyBase.ce).Width
                yPos = MyBase.bq + 365
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//UIData/UI_Penalty").InnerText
                xPos = MyBase.bp + 720 - .MeasureString(sString, MyBase.ce).Width
                yPos = MyBase.bq + 424
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//UIData/UI_Outstanding").InnerText
                xPos = MyBase.bp + 720 - .MeasureString(sString, MyBase.ce).Width
                yPos = MyBase.bq + 462
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//UIData/UI_Adjustment").InnerText
                xPos = MyBase.bp + 720 - .MeasureString(sString, MyBase.ce).Width
                yPos = MyBase.bq + 529
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)
            End If

            If bl.IsDisplayed Or bPrintData Then
                ' A box is marked only when the element holds "True". Any other text, including an
                ' empty element, leaves it blank. The X positions 535, 551 and 567 fall in the
                ' three cells of the dotted box drawn from 534 to 582.
                If bl.RpXML.SelectSingleNode("//AdditionalData/Sold").InnerText = "True" Then
                    xPos = MyBase.bp + 61
                    yPos = MyBase.bq + 535
                    .DrawString("X", MyBase.ce, MyBase.cg, xPos, yPos)
                End If
                If bl.RpXML.SelectSingleNode("//AdditionalData/CeasedEmployment").InnerText = "True" Then
                    xPos = MyBase.bp + 61
                    yPos = MyBase.bq + 551
                    .DrawString("X", MyBase.ce, MyBase.cg, xPos, yPos)
                End If
                If bl.RpXML.SelectSingleNode("//AdditionalData/AddressChanged").InnerText = "True" Then
                    xPos = MyBase.bp + 61
                    yPos = MyBase.bq + 567
                    .DrawString("X", MyBase.ce, MyBase.cg, xPos, yPos)
                End If

                sString = bl.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
                xPos = MyBase.bp + 720 - .MeasureString(sString, MyBase.ce).Width
                yPos = MyBase.bq + 168
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//UIData/UI_ExcessWages").InnerText
                xPos = MyBase.bp + 720 - .MeasureString(sString, MyBase.ce).Width
                yPos = MyBase.bq + 214
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText
                xPos = MyBase.bp + 720 - .MeasureString(sString, MyBase.ce).Width
                yPos = MyBase.bq + 244
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText
                xPos = MyBase.bp + 720 - .MeasureString(sString, MyBase.ce).Width
                yPos = MyBase.bq + 289
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//UIData/UI_TotalAmountDue").InnerText
                xPos = MyBase.bp + 720 - .MeasureString(sString, MyBase.ce).Width
                yPos = MyBase.bq + 561
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                ' Each month count is right-aligned to its own edge (510, 650, 780), ending on
                ' that month's underline.
                sString = bl.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText
                xPos = MyBase.bp + 510 - .MeasureString(sString, MyBase.ce).Width
                yPos = MyBase.bq + 616
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText
                xPos = MyBase.bp + 650 - .MeasureString(sString, MyBase.ce).Width
                yPos = MyBase.bq + 616
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText
                xPos = MyBase.bp + 780 - .MeasureString(sString, MyBase.ce).Width
                yPos = MyBase.bq + 616
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//Signatory/Name").InnerText
                xPos = MyBase.bp + 110
                yPos = MyBase.bq + 604
                .DrawString(sString, lfField, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//Signatory/Title").InnerText
                xPos = MyBase.bp + 110
                yPos = MyBase.bq + 625
                .DrawString(sString, lfField, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//Signatory/SSAN").InnerText
                xPos = MyBase.bp + 110
                yPos = MyBase.bq + 646
                .DrawString(sString, lfField, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//Signatory/Telephone").InnerText
                xPos = MyBase.bp + 280
                yPos = MyBase.bq + 646
                .DrawString(sString, lfField, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//Preparer/Name").InnerText
                xPos = MyBase.bp + 470
                yPos = MyBase.bq + 667
                .DrawString(sString, lfField, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//Preparer/Telephone").InnerText
                xPos = MyBase.bp + 730
                yPos = MyBase.bq + 667
                .DrawString(sString, lfField, MyBase.cg, xPos, yPos)

                ' The five parts are joined with single spaces and none is skipped. An empty
                ' Street2 therefore leaves two spaces between street and city.
                sString = bl.RpXML.SelectSingleNode("//Preparer/Street1").InnerText
                sString = sString & " " & bl.RpXML.SelectSingleNode("//Preparer/Street2").InnerText
                sString = sString & " " & bl.RpXML.SelectSingleNode("//Preparer/City").InnerText
                sString = sString & " " & bl.RpXML.SelectSingleNode("//Preparer/State").InnerText
                sString = sString & " " & bl.RpXML.SelectSingleNode("//Preparer/PostalCode").InnerText
                xPos = MyBase.bp + 470
                yPos = MyBase.bq + 689
                .DrawString(sString, lfField, MyBase.cg, xPos, yPos)


                Dim nLine As Integer = 0
                ' The main page always lists the employees of Page 1, whatever bl.Page is. This
                ' matches the fixed "1" printed in the page box of the form layer. The page total
                ' below is also read from Page 1.
                xnlEmployees = bl.RpXML.SelectNodes("//Page[@Number=1]/Employee")
                ' Rows are filled in the document order of the Employee elements under Page 1.
                For Each xnEmployee In xnlEmployees
                    ' Each employee prints 9 units below its rule: row 0 at 738 against 729, row 8
                    ' at 996.4 against 987.4. The loop does not stop after nine rows. Page 1 in
                    ' the data must therefore carry no more than nine Employee elements; a tenth
                    ' would land at 1028.7, inside the page-total row.
                    yPos = MyBase.bq + 738 + CSng(nLine * 32.3)
                    sString = xnEmployee.SelectSingleNode("SSAN").InnerText
                    ' Only an 11-character value is split, e.g. "ddd-dd-dddd". Characters 0-2, 4-5
                    ' and 7-10 go to the three SSN cells, and positions 3 and 6 are dropped
                    ' whatever they hold. Nine bare digits, an empty element or any other length
                    ' prints nothing in these cells and raises no error.
                    If sString.Length = 11 Then
                        xPos = MyBase.bp + 80
                        .DrawString(sString.Substring(0, 3), MyBase.ce, MyBase.cg, xPos, yPos)
                        xPos = MyBase.bp + 138
                        .DrawString(sString.Substring(4, 2), MyBase.ce, MyBase.cg, xPos, yPos)
                        xPos = MyBase.bp + 190
                        .DrawString(sString.Substring(7, 4), MyBase.ce, MyBase.cg, xPos, yPos)
                    End If

                    ' Only the first character of the uppercased name is printed. An empty name
                    ' prints nothing, which keeps Substring from running on an empty string.
                    sString = xnEmployee.SelectSingleNode("FirstName").InnerText.ToUpper()
                    If sString.Length > 0 Then
                        sString = sString.Substring(0, 1)
                        xPos = MyBase.bp + 259
                        .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)
                    End If

                    sString = xnEmployee.SelectSingleNode("MiddleName").InnerText.ToUpper()
                    If sString.Length > 0 Then
                        sString = sString.Substring(0, 1)
                        xPos = MyBase.bp + 287
                        .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)
                    End If

                    sString = xnEmployee.SelectSingleNode("LastName").InnerText
                    xPos = MyBase.bp + 320
                    .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                    sString = xnEmployee.SelectSingleNode("UIWages").InnerText
                    xPos = MyBase.bp + 720 - .MeasureString(sString, MyBase.ce).Width
                    .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                    nLine += 1

                Next xnEmployee

                ' LastPage fills the blank between "OF" and "PAGES". The continuation sheets print
                ' the same value.
                sString = bl.RpXML.SelectSingleNode("//WageList/LastPage").InnerText
                xPos = MyBase.bp + 200
                yPos = MyBase.bq + 1028
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//Page[@Number=1]/UIWages").InnerText
                xPos = MyBase.bp + 720 - .MeasureString(sString, MyBase.ce).Width
                yPos = MyBase.bq + 1028
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)
            End If
        End With
        prLine.Dispose()
        prBox.Dispose()
        prHigh.Dispose()
        brFill.Dispose()
        lfField.Dispose()

    End Sub

    ''' <summary>
    ''' Draws a continuation sheet for xnPage. Its employee rows come from xnPage, while the page
    ''' number and page total come from bl.Page.
    ''' </summary>
    Friend Sub PrintContinuation(ByVal xnPage As XmlNode)

        ' Begin print of form

        MyBase.bn -= 19
        ' Each layout has its own shift amounts: 19 and 27 here, 14 and 30 on the main page. They
        ' are applied equally to both coordinate pairs.
        MyBase.bo -= 27
        MyBase.bp -= 19
        MyBase.bq -= 27

        Dim nLine As Integer
        Dim dImage As Bitmap
        Dim brFill As SolidBrush
        Dim lfFont As Font
        Dim sString As String
        Dim brShadeColor As Color
        Dim yPos, xPos As Single
        Dim nEmployee As Integer
        Dim xnEmployee As XmlNode

        brFill = New SolidBrush(brShadeColor)
        With bl.Graphics

            ' Same early exit as the main page. The offset shifts above have already been applied
            ' when it returns.
            If MyBase.bm = False Then
                yPos = MyBase.ct("", "", "None")
                xPos = MyBase.bp
                MyBase.ct(xPos, yPos)
                brFill.Dispose()
                Return
            End If

            If bl.IsDisplayed Or bPrintForm Then

                ' MakeTransparent turns the seal's white pixels transparent, so only the seal
                ' itself is painted. The image is scaled to 73 by 66.
                dImage = My.Resources.MO_Seal
                dImage.MakeTransparent(Color.White)

                xPos = MyBase.bn + 53
                yPos = MyBase.bo + 49
                .DrawImage(dImage, xPos, yPos, 73, 66)
                dImage.Dispose()

                lfFont = New Font("Arial", 9, FontStyle.Regular)
                xPos = MyBase.bn + 126
                yPos = MyBase.bo + 47
                .DrawString("MISSOURI DEPARTMENT OF LABOR AND INDUSTRIAL RELATIONS", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 126
                yPos = MyBase.bo + 61
                .DrawString("DIVISION OF EMPLOYMENT SECURITY", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 716
                yPos = MyBase.bo + 61
                .DrawString("P.O. Box 888", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 616
                yPos = MyBase.bo + 77
                .DrawString("Jefferson City, MO 65102-0888", lfFont, MyBase.cg, xPos, yPos)

                lfFont.Dispose()
                lfFont = New Font("Arial", 12, FontStyle.Bold)
                xPos = MyBase.bn + 125
                yPos = MyBase.bo + 77
                .DrawString("Missouri Quarterly Wage Report", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 125
                yPos = MyBase.bo + 99
                .DrawString("CONTINUATION SHEET", lfFont, MyBase.cg, xPos, yPos)

                xPos = MyBase.bn + 58
                yPos = MyBase.bo + 120
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 736, yPos)

                xPos = MyBase.bn + 58
                yPos = MyBase.bo + 123
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 736, yPos)

                lfFont.Dispose()
                lfFont = New Font("Arial", 8, FontStyle.Regular)
                xPos = MyBase.bn + 58
                yPos = MyBase.bo + 126
                .DrawString("Print in this space employer's name and account number as shown on", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 58
                yPos = MyBase.bo + 141
                .DrawString("Form MODES-4", lfFont, MyBase.cg, xPos, yPos)

                lfFont.Dispose()
                lfFont = New Font("Arial", 8, FontStyle.Bold)
                xPos = MyBase.bn + 142
                yPos = MyBase.bo + 141
                .DrawString("Missouri Quarterly Contribution and Wage Report", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 449
                yPos = MyBase.bo + 123
                ' This line ends at bo+226, meeting the table box top at 225. It splits the header
                ' into the name/account cell and the quarter/year cell.
                .DrawLine(MyBase.ch, xPos, yPos, xPos, MyBase.bo + 226)

                lfFont.Dispose()
                lfFont = New Font("Arial", 8, FontStyle.Regular)
                xPos = MyBase.bn + 449
                yPos = MyBase.bo + 125
                .DrawString("Calendar Quarter/Year", lfFont, MyBase.cg, xPos, yPos)

                xPos = MyBase.bn + 59
                yPos = MyBase.bo + 225
                .DrawRectangle(MyBase.ch, xPos, yPos, 736, 701)

                ' Twenty-one rules from 247 to 893 (247 + 20*32.3). With the box bottom at 926
                ' (225 + 701), that makes 21 employee rows, the last 33 tall.
                For nLine = 0 To 20
                    xPos = MyBase.bn + 59
                    yPos = MyBase.bo + 247 + (nLine * 32.3)
                    .DrawLine(MyBase.ch, xPos, yPos, xPos + 736, yPos)
                Next

                xPos = MyBase.bn + 59
                yPos = MyBase.bo + 958
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 654, yPos)
                xPos = MyBase.bn + 59
                yPos = MyBase.bo + 925
                .DrawLine(MyBase.ch, xPos, yPos, xPos, yPos + 33)
                xPos = MyBase.bn + 125
                yPos = MyBase.bo + 247
                .DrawLine(MyBase.ch, xPos, yPos, xPos, yPos + 679)
                xPos = MyBase.bn + 166
                yPos = MyBase.bo + 247
                .DrawLine(MyBase.ch, xPos, yPos, xPos, yPos + 679)
                xPos = MyBase.bn + 247
                yPos = MyBase.bo + 225
                .DrawLine(MyBase.ch, xPos, yPos, xPos, yPos + 701)
                xPos = MyBase.bn + 276
                yPos = MyBase.bo + 225
                .DrawLine(MyBase.ch, xPos, yPos, xPos, yPos + 733)
                xPos = MyBase.bn + 304
                yPos = MyBase.bo + 225
                .DrawLine(MyBase.ch, xPos, yPos, xPos, yPos + 701)
                xPos = MyBase.bn + 576
                yPos = MyBase.bo + 123
                ' The divider at 576 runs from the header down through the table to 958. It also
                ' splits the page-total row between the label and the amount.
                .DrawLine(MyBase.ch, xPos, yPos, xPos, yPos + 835)
                xPos = MyBase.bn + 712
                yPos = MyBase.bo + 225
                .DrawLine(MyBase.ch, xPos, yPos, xPos, yPos + 733)

                lfFont.Dispose()
                lfFont = New Font("Arial", 5, FontStyle.Regular)
                xPos = MyBase.bn + 110
                yPos = MyBase.bo + 233
                .DrawString("16. Social Security Number", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 254
                yPos = MyBase.bo + 228
                .DrawString("First", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 252
                yPos = MyBase.bo + 237
                .DrawString("Initial", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 279
                yPos = MyBase.bo + 228
                .DrawString("Middle", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 281
                yPos = MyBase.bo + 237
                .DrawString("Initial", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 393
                yPos = MyBase.bo + 233
                .DrawString("17. Worker Name (Last Name)", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 590
                yPos = MyBase.bo + 233
                .DrawString("18. Total Wages Paid This Quarter", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 728
                yPos = MyBase.bo + 233
                .DrawString("19. Probationary", lfFont, MyBase.cg, xPos, yPos)

                lfFont.Dispose()
                lfFont = New Font("Arial", 7, FontStyle.Regular)
                xPos = MyBase.bn + 60
                yPos = MyBase.bo + 936
                .DrawString("20. PAGE", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 160
                yPos = MyBase.bo + 936
                .DrawString("OF", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 237
                yPos = MyBase.bo + 936
                .DrawString("PAGES", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 481
                yPos = MyBase.bo + 936
                .DrawString("TOTAL THIS PAGE", lfFont, MyBase.cg, xPos, yPos)

                lfFont.Dispose()
                lfFont = New Font("Arial", 7.9, FontStyle.Regular)
                xPos = MyBase.bn + 149
                yPos = MyBase.bo + 961
                .DrawString("Be sure that each page carries employer's name, account number, page number and calendar quarter and year.", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 125
                yPos = MyBase.bo + 979
                .DrawString("Return the original completed form to the Division of Employment Security, P.O. Box 888, Jefferson City, MO 65102-0888.", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 366
                yPos = MyBase.bo + 995
                .DrawString("Retain copy for your file.", lfFont, MyBase.cg, xPos, yPos)

                lfFont.Dispose()
                lfFont = New Font("Arial", 7, FontStyle.Regular)
                xPos = MyBase.bn + 688
                yPos = MyBase.bo + 1010
                .DrawString("MODES-10B (12-07) AI", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 768
                yPos = MyBase.bo + 1024
                .DrawString("Cont.", lfFont, MyBase.cg, xPos, yPos)
                lfFont.Dispose()

            End If

            If bl.IsDisplayed Or bPrintCompany Then
                ' Name and account go in the left header cell, below the "Print in this space"
                ' note. Quarter/year goes right of the divider at 449, under "Calendar
                ' Quarter/Year".
                xPos = MyBase.bp + 70
                yPos = MyBase.bq + 165
                sString = bl.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper()
                sString = MyBase.ct(sString, 370, MyBase.ce)
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
                xPos = MyBase.bp + 70
                yPos = MyBase.bq + 185
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
                sString = sString & "/" & bl.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
                xPos = MyBase.bp + 490
                yPos = MyBase.bq + 165
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

            End If

            If bl.IsDisplayed Or bPrintData Then

                nEmployee = 0
                ' Rows follow the document order of xnPage's Employee children. A page with none
                ' leaves the table empty but still prints the page number, page count and total.
                For Each xnEmployee In xnPage.SelectNodes("Employee")
                    ' Rows print 10 units below each rule at 247 + n*32.3. The sheet holds 21
                    ' rows, so at most 21 Employee elements per page fit. A 22nd would print at
                    ' 935.3, on the page-number row.
                    yPos = MyBase.bq + 257 + CSng(nEmployee * 32.3)

                    sString = xnEmployee.SelectSingleNode("SSAN").InnerText
                    If sString.Length = 11 Then
                        xPos = MyBase.bp + 77
                        .DrawString(sString.Substring(0, 3), MyBase.ce, MyBase.cg, xPos, yPos)
                        xPos = MyBase.bp + 134
                        .DrawString(sString.Substring(4, 2), MyBase.ce, MyBase.cg, xPos, yPos)
                        xPos = MyBase.bp + 186
                        .DrawString(sString.Substring(7, 4), MyBase.ce, MyBase.cg, xPos, yPos)
                    End If

                    sString = xnEmployee.SelectSingleNode("FirstName").InnerText.ToUpper()
                    If sString.Length > 0 Then
                        sString = sString.Substring(0, 1)
                        xPos = MyBase.bp + 256
                        .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)
                    End If

                    sString = xnEmployee.SelectSingleNode("MiddleName").InnerText.ToUpper()
                    If sString.Length > 0 Then
                        sString = sString.Substring(0, 1)
                        xPos = MyBase.bp + 284
                        .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)
                    End If

                    sString = xnEmployee.SelectSingleNode("LastName").InnerText
                    xPos = MyBase.bp + 315
                    .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                    sString = xnEmployee.SelectSingleNode("UIWages").InnerText
                    ' Continuation amounts end at bp+700 because this sheet's wages column runs
                    ' from 576 to 712. On the main page it runs from 595 to 730.
                    xPos = MyBase.bp + 700 - .MeasureString(sString, MyBase.ce).Width
                    .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                    nEmployee += 1
                Next

                yPos = MyBase.bq + 934
                ' The page number printed is bl.Page itself. The main page instead has a fixed "1"
                ' in its form layer.
                sString = bl.Page
                xPos = MyBase.bp + 120
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//WageList/LastPage").InnerText
                xPos = MyBase.bp + 200
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                ' When called from Print, this is the same Page element passed in as xnPage.
                ' Either way, the total is looked up by bl.Page and not taken from xnPage.
                sString = bl.RpXML.SelectSingleNode("//Page[@Number=" & bl.Page.ToString() & "]/UIWages").InnerText
                xPos = MyBase.bp + 700 - .MeasureString(sString, MyBase.ce).Width
                yPos = MyBase.bq + 936
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

            End If

        End With
        brFill.Dispose()
    End Sub

    ''' <summary>
    ''' Draws the employer's copy marking over the audit block area. It uses bn and bo as already
    ''' shifted by PrintPrimary, which calls it after drawing the row lines. Called before that
    ''' shift, it would land in the wrong place; called before those lines, it would not cover them.
    ''' </summary>
    Private Sub PrintEmployerCopy()
        Dim lfFont As Font
        Dim prLine As Pen = New Pen(Color.Black)
        prLine.Width = 3
        Dim prBox As Pen = New Pen(Color.Black)
        prBox.Width = 4
        Dim xPos, yPos As Single

        With bl.Graphics
            xPos = MyBase.bn + 731
            yPos = MyBase.bo + 77
            ' The white fill has to come after the row lines drawn earlier in PrintPrimary. Those
            ' lines start at bn+402 and run 412 units, so they cross this block. The fill blanks
            ' every crossing inside the block, and the 4-wide box drawn next puts the border back.
            ' The audit branch clears nothing, so there the same row lines stay visible across the
            ' block.
            .FillRectangle(Brushes.White, xPos, yPos, 82, 505)
            xPos = MyBase.bn + 731
            yPos = MyBase.bo + 77
            .DrawRectangle(prBox, xPos, yPos, 82, 505)
            xPos = MyBase.bn + 731
            yPos = MyBase.bo + 77
            ' A solid band 17 units high across the top of the block, drawn with the same cg
            ' passed to every DrawString. It takes the place of the audit block's heading.
            .FillRectangle(MyBase.cg, xPos, yPos, 82, 17)

            lfFont = New Font("Arial", 6, FontStyle.Bold)
            xPos = MyBase.bn + 752
            yPos = MyBase.bo + 163
            .DrawString("RETURN", lfFont, MyBase.cg, xPos, yPos)
            xPos = MyBase.bn + 750
            yPos = MyBase.bo + 175
            .DrawString("ORIGINAL", lfFont, MyBase.cg, xPos, yPos)
            xPos = MyBase.bn + 749
            yPos = MyBase.bo + 186
            .DrawString("WITH ANY", lfFont, MyBase.cg, xPos, yPos)
            xPos = MyBase.bn + 742
            yPos = MyBase.bo + 198
            .DrawString("REMITTANCE", lfFont, MyBase.cg, xPos, yPos)
            xPos = MyBase.bn + 761
            yPos = MyBase.bo + 209
            .DrawString("DUE", lfFont, MyBase.cg, xPos, yPos)
            xPos = MyBase.bn + 742
            yPos = MyBase.bo + 324
            .DrawString("EMPLOYER'S", lfFont, MyBase.cg, xPos, yPos)
            xPos = MyBase.bn + 758
            yPos = MyBase.bo + 336
            .DrawString("COPY", lfFont, MyBase.cg, xPos, yPos)
            xPos = MyBase.bn + 754
            yPos = MyBase.bo + 462
            .DrawString("RETAIN", lfFont, MyBase.cg, xPos, yPos)
            xPos = MyBase.bn + 761
            yPos = MyBase.bo + 474
            .DrawString("FOR", lfFont, MyBase.cg, xPos, yPos)
            xPos = MyBase.bn + 758
            yPos = MyBase.bo + 485
            .DrawString("YOUR", lfFont, MyBase.cg, xPos, yPos)
            xPos = MyBase.bn + 749
            yPos = MyBase.bo + 497
            .DrawString("RECORDS", lfFont, MyBase.cg, xPos, yPos)
        End With
        lfFont.Dispose()
        prLine.Dispose()
        prBox.Dispose()
    End Sub

    ''' <summary>
    ''' Draws the older main page layout. It differs from PrintPrimary in three ways: one
    ''' change-of-business box, signature lines left unfilled, and an audit block that is never
    ''' replaced by the employer copy.
    ''' </summary>
    Friend Sub PrintPrimary2002()
        Dim sString As String
        Dim dtmDate As Date
        Dim xnEmployee As XmlNode
        Dim xnlEmployees As XmlNodeList

        Dim brFill As SolidBrush
        Dim brShadeColor As Color
        Dim lfFont As Font
        Dim lfField As Font
        Dim prLine As Pen
        Dim prBox As Pen
        Dim xPos, yPos As Single

        ' This layout shifts by 24 and 36. Every coordinate in this method assumes those amounts.
        MyBase.bn -= 24
        MyBase.bo -= 36
        MyBase.bp -= 24
        MyBase.bq -= 36

        Dim nShadeColor As Integer = 235 + (100 - bl.Shading)
        ' Same shading formula as PrintPrimary: a Shading of 100 gives 235, and the result never
        ' exceeds 255.
        If nShadeColor > 255 Then nShadeColor = 255 : If nShadeColor < 0 Then nShadeColor = 0
        brShadeColor = Color.FromArgb(255, nShadeColor, nShadeColor, nShadeColor)
        prLine = New Pen(Color.Black)
        prLine.Width = 3
        prBox = New Pen(Color.Black)
        prBox.Width = 4
        brFill = New SolidBrush(brShadeColor)
        lfField = New Font(MyBase.ce.Name, 8, MyBase.ce.Style)

        With bl.Graphics

            If MyBase.bm = False Then
                yPos = MyBase.ct("", "", "None")
                xPos = MyBase.bp
                MyBase.ct(xPos, yPos)
                Return
            End If

            ' Begin print of form

            If bl.IsDisplayed Or bPrintForm Then

                ' Each pair of lines draws a 20 by 20 plus sign whose centre is 10 units right of
                ' xPos.
                xPos = MyBase.bn + 36
                yPos = MyBase.bo + 38
                .DrawLine(prLine, xPos, yPos, xPos + 20, yPos)
                .DrawLine(prLine, xPos + 10, yPos - 10, xPos + 10, yPos + 10)
                xPos = MyBase.bn + 473
                yPos = MyBase.bo + 39
                .DrawLine(prLine, xPos, yPos, xPos + 20, yPos)
                .DrawLine(prLine, xPos + 10, yPos - 10, xPos + 10, yPos + 10)

                lfFont = New Font("Times New Roman", 21, FontStyle.Bold)
                xPos = MyBase.bn + 140
                yPos = MyBase.bo + 29
                .DrawString("MISSOURI", lfFont, MyBase.cg, xPos, yPos)
                lfFont = New Font("Arial", 7.5, FontStyle.Regular)
                xPos = MyBase.bn + 88
                yPos = MyBase.bo + 60
                .DrawString("Missouri Department of Labor and Industrial Relations", lfFont, MyBase.cg, xPos, yPos)
                lfFont = New Font("Arial", 8.8, FontStyle.Regular)
                xPos = MyBase.bn + 105
                yPos = MyBase.bo + 75
                .DrawString("DIVISION OF EMPLOYMENT SECURITY", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 70
                yPos = MyBase.bo + 90
                .DrawString("QUARTERLY CONTRIBUTION AND WAGE REPORT", lfFont, MyBase.cg, xPos, yPos)
                lfFont = New Font("Arial", 8, FontStyle.Bold)
                xPos = MyBase.bn + 115
                yPos = MyBase.bo + 108
                .DrawString("PLEASE TYPE OR PRINT THIS REPORT", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 342
                yPos = MyBase.bo + 118
                .DrawString("XYN", lfFont, MyBase.cg, xPos, yPos)
                lfFont = New Font("Arial", 5.7, FontStyle.Regular)
                xPos = MyBase.bn + 52
                yPos = MyBase.bo + 126
                .DrawString("1. EMPLOYER NAME AND ADDRESS", lfFont, MyBase.cg, xPos, yPos)

                xPos = MyBase.bn + 351
                yPos = MyBase.bo + 292
                .DrawLine(prLine, xPos, yPos, xPos + 20, yPos)
                .DrawLine(prLine, xPos + 10, yPos - 10, xPos + 10, yPos + 10)

                lfFont = New Font("Arial", 5.7, FontStyle.Regular)
                xPos = MyBase.bn + 60
                yPos = MyBase.bo + 322
                .DrawString("15. FEDERAL ID NUMBER", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 165
                yPos = MyBase.bo + 332
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 214, yPos)
                xPos = MyBase.bn + 40
                yPos = MyBase.bo + 336
                .DrawRectangle(MyBase.ch, xPos, yPos, 340, 186)

                lfFont = New Font("Arial", 7, FontStyle.Bold)
                xPos = MyBase.bn + 106
                yPos = MyBase.bo + 340
                .DrawString("RETURN THIS PAGE WITH REMITTANCE TO:", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 112
                yPos = MyBase.bo + 355
                .DrawString("DIVISION OF EMPLOYMENT SECURITY", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 182
                yPos = MyBase.bo + 370
                .DrawString("PO BOX 888", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 132
                yPos = MyBase.bo + 385
                .DrawString("JEFFERSON CITY MO 65102-0888", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 48
                yPos = MyBase.bo + 400
                .DrawString("(MAKE CHECK PAYABLE TO DIVISION OF EMPLOYMENT SECURITY)", lfFont, MyBase.cg, xPos, yPos)

                lfFont = New Font("Arial", 6, FontStyle.Regular)
                xPos = MyBase.bn + 42
                yPos = MyBase.bo + 430
                .DrawString("THIS REPORT IS DUE BY", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 42
                yPos = MyBase.bo + 445
                .DrawString("GREATER OF 10% OR $100 PENALTY AFTER", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 42
                yPos = MyBase.bo + 460
                .DrawString("GREATER OF 20% OR $200 PENALTY AFTER", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 165
                yPos = MyBase.bo + 440
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 210, yPos)
                xPos = MyBase.bn + 248
                yPos = MyBase.bo + 455
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 128, yPos)
                xPos = MyBase.bn + 248
                yPos = MyBase.bo + 470
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 128, yPos)
                xPos = MyBase.bn + 40
                yPos = MyBase.bo + 475
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 340, yPos)
                xPos = MyBase.bn + 40
                yPos = MyBase.bo + 491
                .DrawRectangle(MyBase.ch, xPos, yPos, 21, 15)

                lfFont = New Font("Arial", 6, FontStyle.Regular)
                xPos = MyBase.bn + 75
                yPos = MyBase.bo + 480
                .DrawString("CHECK HERE IF YOU HAVE SOLD OR DISCONTINUED YOUR", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 75
                yPos = MyBase.bo + 495
                .DrawString("BUSINESS/EMPLOYMENT OR IF REQUESTING AN ADDRESS CHANGE", lfFont, MyBase.cg, xPos, yPos)
                lfFont = New Font("Arial", 5.7, FontStyle.Regular)
                xPos = MyBase.bn + 75
                yPos = MyBase.bo + 510
                .DrawString("If checked, complete the 'Report on Change of Business Operations'", lfFont, MyBase.cg, xPos, yPos)

                xPos = MyBase.bn + 400
                yPos = MyBase.bo + 76
                .DrawRectangle(MyBase.ch, xPos, yPos, 412, 526)
                lfFont = New Font("Arial", 5.7, FontStyle.Regular)
                xPos = MyBase.bn + 401
                yPos = MyBase.bo + 78
                .DrawString("2. MISSOURI EMPLOYER ACCOUNT NO.", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 400
                yPos = MyBase.bo + 108
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 412, yPos)

                ' This layout always draws the audit block and never checks bEmployerCopy. The
                ' Audit output type therefore gets no employer copy block here.
                xPos = MyBase.bn + 729
                yPos = MyBase.bo + 75
                .DrawRectangle(prBox, xPos, yPos, 83, 478)
                xPos = MyBase.bn + 729
                yPos = MyBase.bo + 108
                .DrawLine(prLine, xPos, yPos, xPos + 83, yPos)
                lfFont = New Font("Arial", 5.7, FontStyle.Bold)
                xPos = MyBase.bn + 740
                yPos = MyBase.bo + 81
                .DrawString("AUDIT BLOCK", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 740
                yPos = MyBase.bo + 93
                .DrawString("(DO NOT USE)", lfFont, MyBase.cg, xPos, yPos)

                lfFont = New Font("Arial", 5.7, FontStyle.Regular)
                xPos = MyBase.bn + 401
                yPos = MyBase.bo + 110
                .DrawString("3. CALENDAR QUARTER", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 400
                yPos = MyBase.bo + 139
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 412, yPos)
                lfFont = New Font("Arial", 5.5, FontStyle.Regular)
                xPos = MyBase.bn + 732
                yPos = MyBase.bo + 113
                .DrawString("Date", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 732
                yPos = MyBase.bo + 123
                .DrawString("Paid", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 595
                yPos = MyBase.bo + 139
                .DrawLine(MyBase.ch, xPos, yPos, xPos, yPos + 413)

                lfFont = New Font("Arial", 5.7, FontStyle.Regular)
                xPos = MyBase.bn + 401
                yPos = MyBase.bo + 149
                .DrawString("4. TOTAL WAGES PAID", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 400
                yPos = MyBase.bo + 170
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 412, yPos)

                lfFont = New Font("Arial", 5.7, FontStyle.Regular)
                xPos = MyBase.bn + 401
                yPos = MyBase.bo + 171
                .DrawString("5. WAGES PAID IN EXCESS", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 411
                yPos = MyBase.bo + 188
                .DrawString("OF", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 411
                yPos = MyBase.bo + 204
                .DrawString("PER WORKER PER YEAR", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 400
                yPos = MyBase.bo + 216
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 412, yPos)

                lfFont = New Font("Arial", 5.7, FontStyle.Regular)
                xPos = MyBase.bn + 401
                yPos = MyBase.bo + 219
                .DrawString("6. TAXABLE WAGES", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 411
                yPos = MyBase.bo + 232
                .DrawString("Item 4 Minus Item 5", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 400
                yPos = MyBase.bo + 244
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 412, yPos)

                lfFont = New Font("Arial", 5.7, FontStyle.Regular)
                xPos = MyBase.bn + 401
                yPos = MyBase.bo + 248
                .DrawString("7. CONTRIBUTIONS DUE", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 411
                yPos = MyBase.bo + 261
                .DrawString("Multiply Item 6 by Your", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 411
                yPos = MyBase.bo + 278
                .DrawString("RATE", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 400
                yPos = MyBase.bo + 290
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 412, yPos)
                lfFont = New Font("Arial", 5.5, FontStyle.Regular)
                xPos = MyBase.bn + 732
                yPos = MyBase.bo + 248
                .DrawString("Due", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 732
                yPos = MyBase.bo + 276
                .DrawString("Pd", lfFont, MyBase.cg, xPos, yPos)

                lfFont = New Font("Arial", 5.7, FontStyle.Regular)
                xPos = MyBase.bn + 401
                yPos = MyBase.bo + 294
                .DrawString("8. INTEREST ASSESSMENT DUE", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 411
                yPos = MyBase.bo + 305
                .DrawString("TO FEDERAL ADVANCES", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 400
                yPos = MyBase.bo + 320
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 412, yPos)
                lfFont = New Font("Arial", 5.5, FontStyle.Regular)
                xPos = MyBase.bn + 732
                yPos = MyBase.bo + 293
                .DrawString("Over", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 732
                yPos = MyBase.bo + 307
                .DrawString("Under", lfFont, MyBase.cg, xPos, yPos)

                lfFont = New Font("Arial", 5.7, FontStyle.Regular)
                xPos = MyBase.bn + 401
                yPos = MyBase.bo + 325
                .DrawString("9. INTEREST CHARGES", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 411
                yPos = MyBase.bo + 336
                .DrawString("PER MONTH", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 401
                yPos = MyBase.bo + 354
                .DrawString("If Paid After", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 400
                yPos = MyBase.bo + 365
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 412, yPos)
                lfFont = New Font("Arial", 5.5, FontStyle.Regular)
                xPos = MyBase.bn + 732
                yPos = MyBase.bo + 325
                .DrawString("Adj/Cr.", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 732
                yPos = MyBase.bo + 337
                .DrawString("Applied", lfFont, MyBase.cg, xPos, yPos)

                lfFont = New Font("Arial", 5.7, FontStyle.Regular)
                xPos = MyBase.bn + 401
                yPos = MyBase.bo + 368
                .DrawString("10. LATE REPORT PENALTY", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 413
                yPos = MyBase.bo + 383
                .DrawString("CHARGES", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 401
                yPos = MyBase.bo + 400
                .DrawString("A. Greater of 10% or $100", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 401
                yPos = MyBase.bo + 411
                .DrawString("B. Greater of 20% or $200", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 400
                yPos = MyBase.bo + 424
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 412, yPos)

                lfFont = New Font("Arial", 5.7, FontStyle.Regular)
                xPos = MyBase.bn + 401
                yPos = MyBase.bo + 430
                .DrawString("11. OUTSTANDING AMOUNTS AS", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 413
                yPos = MyBase.bo + 445
                .DrawString("OF", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 400
                yPos = MyBase.bo + 456
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 412, yPos)

                lfFont = New Font("Arial", 5.7, FontStyle.Regular)
                xPos = MyBase.bn + 401
                yPos = MyBase.bo + 462
                .DrawString("12. ADJUSTMENT", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 413
                yPos = MyBase.bo + 478
                .DrawString("TO PRIOR QUARTERS", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 401
                yPos = MyBase.bo + 495
                .DrawString("A. Underpayments", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 401
                yPos = MyBase.bo + 507
                .DrawString("B. Overpayments", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 400
                yPos = MyBase.bo + 522
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 412, yPos)

                lfFont = New Font("Arial", 5.7, FontStyle.Regular)
                xPos = MyBase.bn + 401
                yPos = MyBase.bo + 532
                .DrawString("13. TOTAL PAYMENT", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 400
                yPos = MyBase.bo + 553
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 412, yPos)

                lfFont = New Font("Arial", 5.7, FontStyle.Regular)
                xPos = MyBase.bn + 401
                yPos = MyBase.bo + 557
                .DrawString("14 FOR EACH MONTH, ENTER THE NUMBER OF COVERED WORKERS WHO WORKED OR", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 401
                yPos = MyBase.bo + 569
                .DrawString("RECEIVED PAY FOR THE PERIOD WHICH INCLUDES THE 12TH OF THE MONTH", lfFont, MyBase.cg, xPos, yPos)

                lfFont = New Font("Arial", 7.5, FontStyle.Regular)
                xPos = MyBase.bn + 436
                yPos = MyBase.bo + 588
                .DrawString("1st", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 470
                yPos = MyBase.bo + 599
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 52, yPos)
                xPos = MyBase.bn + 566
                yPos = MyBase.bo + 588
                .DrawString("2nd", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 593
                yPos = MyBase.bo + 599
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 70, yPos)
                xPos = MyBase.bn + 705
                yPos = MyBase.bo + 588
                .DrawString("3rd", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 730
                yPos = MyBase.bo + 599
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 60, yPos)

                ' draw table block
                lfFont = New Font("Arial", 5, FontStyle.Regular)
                xPos = MyBase.bn + 61
                yPos = MyBase.bo + 657
                .DrawRectangle(MyBase.ch, xPos, yPos, 751, 310)

                ' This layout steps 32.5, not 32.3. Rules from 674 to 934 and the box bottom at
                ' 967 give nine rows. The employee loop below uses the same 32.5 and prints 11
                ' units below each rule.
                For nPos As Integer = 0 To 8
                    xPos = MyBase.bn + 61
                    yPos = MyBase.bo + 674 + (nPos * 32.5)
                    .DrawLine(MyBase.ch, xPos, yPos, xPos + 751, yPos)
                Next nPos

                xPos = MyBase.bn + 61
                yPos = MyBase.bo + 967
                .DrawLine(MyBase.ch, xPos, yPos, xPos, yPos + 30)
                xPos = MyBase.bn + 61
                yPos = MyBase.bo + 997
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 670, yPos)

                xPos = MyBase.bn + 112
                yPos = MyBase.bo + 662
                .DrawString("16. Social Security Number", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 126
                yPos = MyBase.bo + 674
                .DrawLine(MyBase.ch, xPos, yPos, xPos, yPos + 292)
                xPos = MyBase.bn + 168
                yPos = MyBase.bo + 674
                .DrawLine(MyBase.ch, xPos, yPos, xPos, yPos + 292)
                xPos = MyBase.bn + 250
                yPos = MyBase.bo + 657
                .DrawLine(MyBase.ch, xPos, yPos, xPos, yPos + 309)
                xPos = MyBase.bn + 256
                yPos = MyBase.bo + 657
                .DrawString("First", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 254
                yPos = MyBase.bo + 664
                .DrawString("Initial", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 279
                yPos = MyBase.bo + 657
                .DrawLine(MyBase.ch, xPos, yPos, xPos, yPos + 339)
                xPos = MyBase.bn + 281
                yPos = MyBase.bo + 657
                .DrawString("Middle", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 283
                yPos = MyBase.bo + 664
                .DrawString("Initial", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 307
                yPos = MyBase.bo + 657
                .DrawLine(MyBase.ch, xPos, yPos, xPos, yPos + 309)
                xPos = MyBase.bn + 405
                yPos = MyBase.bo + 662
                .DrawString("17. Worker Name (Last Name)", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 595
                yPos = MyBase.bo + 657
                .DrawLine(MyBase.ch, xPos, yPos, xPos, yPos + 339)
                xPos = MyBase.bn + 610
                yPos = MyBase.bo + 662
                .DrawString("18. Total Wages Paid This Quarter", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 730
                yPos = MyBase.bo + 657
                .DrawLine(MyBase.ch, xPos, yPos, xPos, yPos + 339)
                xPos = MyBase.bn + 744
                yPos = MyBase.bo + 662
                .DrawString("19. Probationary", lfFont, MyBase.cg, xPos, yPos)

                xPos = MyBase.bn + 40
                yPos = MyBase.bo + 570
                .FillRectangle(brFill, xPos, yPos, 21, 397)
                xPos = MyBase.bn + 40
                yPos = MyBase.bo + 570
                .DrawRectangle(MyBase.ch, xPos, yPos, 21, 397)

                ' The same wording as the current staple strip, drawn letter by letter. The runs
                ' start at 590, 735 and 860, each letter 21 below the last, and the strip ends at
                ' 967 with the table.
                lfFont = New Font("Times New Roman", 12, FontStyle.Bold)
                xPos = MyBase.bn + 42
                yPos = MyBase.bo + 590
                .DrawString("S", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 42
                yPos = MyBase.bo + 611
                .DrawString("T", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 42
                yPos = MyBase.bo + 632
                .DrawString("A", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 42
                yPos = MyBase.bo + 653
                .DrawString("P", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 42
                yPos = MyBase.bo + 674
                .DrawString("L", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 42
                yPos = MyBase.bo + 695
                .DrawString("E", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 42
                yPos = MyBase.bo + 735
                .DrawString("C", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 42
                yPos = MyBase.bo + 756
                .DrawString("H", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 42
                yPos = MyBase.bo + 777
                .DrawString("E", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 42
                yPos = MyBase.bo + 798
                .DrawString("C", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 42
                yPos = MyBase.bo + 819
                .DrawString("K", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 42
                yPos = MyBase.bo + 860
                .DrawString("H", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 42
                yPos = MyBase.bo + 881
                .DrawString("E", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 42
                yPos = MyBase.bo + 902
                .DrawString("R", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 42
                yPos = MyBase.bo + 923
                .DrawString("E", lfFont, MyBase.cg, xPos, yPos)

                lfFont = New Font("Arial", 5.7, FontStyle.Regular)
                xPos = MyBase.bn + 252
                yPos = MyBase.bo + 541
                .DrawString("DATE", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 278
                yPos = MyBase.bo + 554
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 103, yPos)
                xPos = MyBase.bn + 62
                yPos = MyBase.bo + 575
                .DrawString("SIGNED", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 105
                yPos = MyBase.bo + 585
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 272, yPos)
                xPos = MyBase.bn + 62
                yPos = MyBase.bo + 591
                .DrawString("TITLE", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 95
                yPos = MyBase.bo + 601
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 282, yPos)
                xPos = MyBase.bn + 62
                yPos = MyBase.bo + 607
                .DrawString("SS NO", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 95
                yPos = MyBase.bo + 617
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 132, yPos)
                xPos = MyBase.bn + 245
                yPos = MyBase.bo + 607
                .DrawString("PHONE", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 278
                yPos = MyBase.bo + 617
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 103, yPos)

                lfFont = New Font("Arial", 5.7, FontStyle.Regular)
                xPos = MyBase.bn + 62
                yPos = MyBase.bo + 623
                .DrawString("By signing above, I certify that the information contained in this report,", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 62
                yPos = MyBase.bo + 636
                .DrawString("including name and address in Item 1 is true and correct.", lfFont, MyBase.cg, xPos, yPos)

                lfFont = New Font("Arial", 5.7, FontStyle.Bold)
                xPos = MyBase.bn + 405
                yPos = MyBase.bo + 605
                .DrawString("NAME AND ADDRESS OF PREPARER IF OTHER THAN TAXPAYER", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 405
                yPos = MyBase.bo + 621
                .DrawString("SIGNATURE", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 470
                yPos = MyBase.bo + 634
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 205, yPos)
                xPos = MyBase.bn + 695
                yPos = MyBase.bo + 621
                .DrawString("PHONE", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 730
                yPos = MyBase.bo + 634
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 80, yPos)
                xPos = MyBase.bn + 405
                yPos = MyBase.bo + 637
                .DrawString("ADDRESS", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 470
                yPos = MyBase.bo + 650
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 340, yPos)

                lfFont = New Font("Arial", 6.5, FontStyle.Regular)
                xPos = MyBase.bn + 62
                yPos = MyBase.bo + 975
                .DrawString("20. PAGE", lfFont, MyBase.cg, xPos, yPos)
                lfFont = New Font("Arial", 8, FontStyle.Regular)
                xPos = MyBase.bn + 130
                yPos = MyBase.bo + 974
                .DrawString("1", lfFont, MyBase.cg, xPos, yPos)
                lfFont = New Font("Arial", 6.5, FontStyle.Regular)
                xPos = MyBase.bn + 160
                yPos = MyBase.bo + 974
                .DrawString("OF", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 240
                yPos = MyBase.bo + 974
                .DrawString("PAGES", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 480
                yPos = MyBase.bo + 976
                .DrawString("TOTAL THIS PAGE", lfFont, MyBase.cg, xPos, yPos)

                lfFont = New Font("Arial", 4.5, FontStyle.Regular)
                xPos = MyBase.bn + 745
                yPos = MyBase.bo + 975
                .DrawString("MODES-4-7 (12-02) AI", lfFont, MyBase.cg, xPos, yPos)

                lfFont = New Font("Arial", 8, FontStyle.Bold)
                xPos = MyBase.bn + 790
                yPos = MyBase.bo + 982
                .DrawString("IHE", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 128
                yPos = MyBase.bo + 1002
                .DrawString("THIS FORM IS READ BY A MACHINE, PLEASE TYPE OR PRINT THIS REPORT.", lfFont, MyBase.cg, xPos, yPos)

            End If

            If bl.IsDisplayed Or bPrintCompany Then
                sString = bl.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper()
                sString = MyBase.ct(sString, 350, MyBase.ce)
                xPos = MyBase.bp + 40
                yPos = MyBase.bq + 150
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                Dim prAddress As New cPrAddress(bl.RpXML.SelectSingleNode("//Company"))
                For nIndex As Integer = 0 To prAddress.Lines.GetUpperBound(0)
                    sString = MyBase.ct(prAddress.Lines(nIndex).ToUpper(), 350, MyBase.ce)
                    xPos = MyBase.bp + 40
                    yPos = MyBase.bq + 150 + (MyBase.cf * (nIndex + 1))
                    .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)
                Next

                sString = bl.RpXML.SelectSingleNode("//Company/FEIN").InnerText
                xPos = MyBase.bp + 230
                yPos = MyBase.bq + 316
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                dtmDate = CDate(bl.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText)
                sString = Format(dtmDate, sDateFormat)
                xPos = MyBase.bp + 275
                yPos = MyBase.bq + 427
                .DrawString(sString, lfField, MyBase.cg, xPos, yPos)

                dtmDate = CDate(bl.RpXML.SelectSingleNode("//ReportPeriod/Percent10Date").InnerText)
                sString = Format(dtmDate, sDateFormat)
                xPos = MyBase.bp + 275
                yPos = MyBase.bq + 442
                .DrawString(sString, lfField, MyBase.cg, xPos, yPos)

                dtmDate = CDate(bl.RpXML.SelectSingleNode("//ReportPeriod/Percent20Date").InnerText)
                sString = Format(dtmDate, sDateFormat)
                xPos = MyBase.bp + 275
                yPos = MyBase.bq + 457
                .DrawString(sString, lfField, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
                xPos = MyBase.bp + 720 - .MeasureString(sString, MyBase.ce).Width
                yPos = MyBase.bq + 87
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
                sString = sString & "/" & bl.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
                xPos = MyBase.bp + 720 - .MeasureString(sString, MyBase.ce).Width
                yPos = MyBase.bq + 119
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//UIData/UI_Wagebase").InnerText
                xPos = MyBase.bp + 440
                yPos = MyBase.bq + 184
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText
                xPos = MyBase.bp + 450
                yPos = MyBase.bq + 274
                .DrawString(sString & "%", MyBase.ce, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//UIData/UI_Assessment").InnerText
                xPos = MyBase.bp + 720 - .MeasureString(sString, MyBase.ce).Width
                yPos = MyBase.bq + 300
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//UIData/UI_Interest").InnerText
                xPos = MyBase.bp + 720 - .MeasureString(sString, MyBase.ce).Width
                yPos = MyBase.bq + 343
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//UIData/UI_Penalty").InnerText
                xPos = MyBase.bp + 720 - .MeasureString(sString, MyBase.ce).Width
                yPos = MyBase.bq + 402
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//UIData/UI_Outstanding").InnerText
                xPos = MyBase.bp + 720 - .MeasureString(sString, MyBase.ce).Width
                yPos = MyBase.bq + 435
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//UIData/UI_Adjustment").InnerText
                xPos = MyBase.bp + 720 - .MeasureString(sString, MyBase.ce).Width
                yPos = MyBase.bq + 500
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)
            End If

            If bl.IsDisplayed Or bPrintData Then
                ' The older form has one box covering sale, discontinuance and address change, but
                ' only Sold is read here. CeasedEmployment and AddressChanged do not mark it.
                If bl.RpXML.SelectSingleNode("//AdditionalData/Sold").InnerText = "True" Then
                    xPos = MyBase.bp + 44
                    yPos = MyBase.bq + 491
                    .DrawString("X", MyBase.ce, MyBase.cg, xPos, yPos)
                End If

                sString = bl.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
                xPos = MyBase.bp + 720 - .MeasureString(sString, MyBase.ce).Width
                yPos = MyBase.bq + 149
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//UIData/UI_ExcessWages").InnerText
                xPos = MyBase.bp + 720 - .MeasureString(sString, MyBase.ce).Width
                yPos = MyBase.bq + 195
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText
                xPos = MyBase.bp + 720 - .MeasureString(sString, MyBase.ce).Width
                yPos = MyBase.bq + 227
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText
                xPos = MyBase.bp + 720 - .MeasureString(sString, MyBase.ce).Width
                yPos = MyBase.bq + 269
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//UIData/UI_TotalAmountDue").InnerText
                xPos = MyBase.bp + 720 - .MeasureString(sString, MyBase.ce).Width
                yPos = MyBase.bq + 535
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText
                xPos = MyBase.bp + 510 - .MeasureString(sString, MyBase.ce).Width
                yPos = MyBase.bq + 584
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText
                xPos = MyBase.bp + 650 - .MeasureString(sString, MyBase.ce).Width
                yPos = MyBase.bq + 584
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText
                xPos = MyBase.bp + 780 - .MeasureString(sString, MyBase.ce).Width
                yPos = MyBase.bq + 584
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                ' The older form has a SIGNED line where the newer one has NAME, so Signatory/Name
                ' is not printed. Only title, SSN and phone are filled in.
                sString = bl.RpXML.SelectSingleNode("//Signatory/Title").InnerText
                xPos = MyBase.bp + 110
                yPos = MyBase.bq + 588
                .DrawString(sString, lfField, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//Signatory/SSAN").InnerText
                xPos = MyBase.bp + 110
                yPos = MyBase.bq + 604
                .DrawString(sString, lfField, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//Signatory/Telephone").InnerText
                xPos = MyBase.bp + 280
                yPos = MyBase.bq + 604
                .DrawString(sString, lfField, MyBase.cg, xPos, yPos)

                ' This layout's first preparer line is labeled SIGNATURE, so Preparer/Name is not
                ' printed. Only the phone and the joined address are filled in.
                sString = bl.RpXML.SelectSingleNode("//Preparer/Telephone").InnerText
                xPos = MyBase.bp + 730
                yPos = MyBase.bq + 621
                .DrawString(sString, lfField, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//Preparer/Street1").InnerText
                sString = sString & " " & bl.RpXML.SelectSingleNode("//Preparer/Street2").InnerText
                sString = sString & " " & bl.RpXML.SelectSingleNode("//Preparer/City").InnerText
                sString = sString & " " & bl.RpXML.SelectSingleNode("//Preparer/State").InnerText
                sString = sString & " " & bl.RpXML.SelectSingleNode("//Preparer/PostalCode").InnerText
                xPos = MyBase.bp + 470
                yPos = MyBase.bq + 637
                .DrawString(sString, lfField, MyBase.cg, xPos, yPos)

                Dim nLine As Integer = 0
                xnlEmployees = bl.RpXML.SelectNodes("//Page[@Number=1]/Employee")
                For Each xnEmployee In xnlEmployees
                    ' Row 0 prints at 685 against the rule at 674, and row 8 at 945. The loop is
                    ' not capped at nine; a tenth row would print at 977.5, inside the page-total
                    ' row.
                    yPos = MyBase.bq + 685 + CSng(nLine * 32.5)
                    sString = xnEmployee.SelectSingleNode("SSAN").InnerText
                    If sString.Length = 11 Then
                        xPos = MyBase.bp + 80
                        .DrawString(sString.Substring(0, 3), MyBase.ce, MyBase.cg, xPos, yPos)
                        xPos = MyBase.bp + 138
                        .DrawString(sString.Substring(4, 2), MyBase.ce, MyBase.cg, xPos, yPos)
                        xPos = MyBase.bp + 190
                        .DrawString(sString.Substring(7, 4), MyBase.ce, MyBase.cg, xPos, yPos)
                    End If

                    sString = xnEmployee.SelectSingleNode("FirstName").InnerText.ToUpper()
                    If sString.Length > 0 Then
                        sString = sString.Substring(0, 1)
                        xPos = MyBase.bp + 259
                        .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)
                    End If

                    sString = xnEmployee.SelectSingleNode("MiddleName").InnerText.ToUpper()
                    If sString.Length > 0 Then
                        sString = sString.Substring(0, 1)
                        xPos = MyBase.bp + 287
                        .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)
                    End If

                    sString = xnEmployee.SelectSingleNode("LastName").InnerText
                    xPos = MyBase.bp + 320
                    .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                    sString = xnEmployee.SelectSingleNode("UIWages").InnerText
                    ' The older main page ends wages at 715. Its wages column also spans 595 to
                    ' 730.
                    xPos = MyBase.bp + 715 - .MeasureString(sString, MyBase.ce).Width
                    .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                    nLine += 1

                Next xnEmployee

                sString = bl.RpXML.SelectSingleNode("//WageList/LastPage").InnerText
                xPos = MyBase.bp + 200
                yPos = MyBase.bq + 974
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//Page[@Number=1]/UIWages").InnerText
                xPos = MyBase.bp + 715 - .MeasureString(sString, MyBase.ce).Width
                yPos = MyBase.bq + 976
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)
            End If
        End With

    End Sub

    ''' <summary>
    ''' Draws the older continuation sheet. Apart from positions and its 32.5 row step, it reads and
    ''' prints the same values as PrintContinuation.
    ''' </summary>
    Friend Sub PrintContinuation1999(ByVal xnPage As XmlNode)

        ' Begin print of form

        MyBase.bn -= 24
        ' This layout shifts by 24 and 31, applied equally to both coordinate pairs.
        MyBase.bo -= 31
        MyBase.bp -= 24
        MyBase.bq -= 31

        Dim nLine As Integer
        Dim dImage As Bitmap
        Dim brFill As SolidBrush
        Dim lfFont As Font
        Dim prLine As Pen = New Pen(Color.Black)
        prLine.Width = 3
        Dim prBox As Pen = New Pen(Color.Black)
        prBox.Width = 4
        Dim brShadeColor As Color
        Dim sString As String
        Dim yPos, xPos As Single
        Dim nEmployee As Integer
        Dim xnEmployee As XmlNode

        brFill = New SolidBrush(brShadeColor)
        With bl.Graphics

            If MyBase.bm = False Then
                yPos = MyBase.ct("", "", "None")
                xPos = MyBase.bp
                MyBase.ct(xPos, yPos)
                Return
            End If

            If bl.IsDisplayed Or bPrintForm Then

                dImage = My.Resources.MO_Seal
                dImage.MakeTransparent(Color.White)

                xPos = MyBase.bn + 48
                yPos = MyBase.bo + 47
                .DrawImage(dImage, xPos, yPos, 70, 65)
                dImage.Dispose()

                lfFont = New Font("Arial", 9, FontStyle.Regular)
                xPos = MyBase.bn + 125
                yPos = MyBase.bo + 47
                .DrawString("MISSOURI DEPARTMENT OF LABOR AND INDUSTRIAL RELATIONS", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 125
                yPos = MyBase.bo + 60
                .DrawString("DIVISION OF EMPLOYMENT SECURITY", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 720
                yPos = MyBase.bo + 62
                .DrawString("P.O. Box 888", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 619
                yPos = MyBase.bo + 78
                .DrawString("Jefferson City, MO 65102-0888", lfFont, MyBase.cg, xPos, yPos)

                lfFont = New Font("Arial", 12, FontStyle.Bold)
                xPos = MyBase.bn + 125
                yPos = MyBase.bo + 78
                .DrawString("Missouri Quarterly Wage Report", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 125
                yPos = MyBase.bo + 99
                .DrawString("CONTINUATION SHEET", lfFont, MyBase.cg, xPos, yPos)

                xPos = MyBase.bn + 55
                yPos = MyBase.bo + 121
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 736, yPos)
                xPos = MyBase.bn + 55
                yPos = MyBase.bo + 124
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 736, yPos)

                lfFont = New Font("Arial", 8, FontStyle.Regular)
                xPos = MyBase.bn + 57
                yPos = MyBase.bo + 125
                .DrawString("Print in this space employer's name and account number as shown on", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 57
                yPos = MyBase.bo + 140
                .DrawString("Form MODES-4", lfFont, MyBase.cg, xPos, yPos)

                lfFont = New Font("Arial", 8, FontStyle.Bold)
                xPos = MyBase.bn + 143
                yPos = MyBase.bo + 140
                .DrawString("Missouri Quarterly Contribution and Wage Report", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 449
                yPos = MyBase.bo + 124
                .DrawLine(MyBase.ch, xPos, yPos, xPos, MyBase.bo + 225)

                lfFont = New Font("Arial", 8, FontStyle.Regular)
                xPos = MyBase.bn + 450
                yPos = MyBase.bo + 125
                .DrawString("Calendar Quarter/Year", lfFont, MyBase.cg, xPos, yPos)

                lfFont = New Font("Arial", 10, FontStyle.Bold)
                xPos = MyBase.bn + 620
                yPos = MyBase.bo + 174
                .DrawString("Type or print in ink", lfFont, MyBase.cg, xPos, yPos)

                xPos = MyBase.bn + 57
                yPos = MyBase.bo + 225
                .DrawRectangle(MyBase.ch, xPos, yPos, 736, 701)

                ' Rules at 245 + n*32.5, the last at 895. With the box bottom at 926, that is 21
                ' rows, which the employee loop fills 12 units below each rule.
                For nLine = 0 To 20
                    xPos = MyBase.bn + 57
                    yPos = MyBase.bo + 245 + (nLine * 32.5)
                    .DrawLine(MyBase.ch, xPos, yPos, xPos + 736, yPos)
                Next

                xPos = MyBase.bn + 57
                yPos = MyBase.bo + 958
                .DrawLine(MyBase.ch, xPos, yPos, xPos + 655, yPos)
                xPos = MyBase.bn + 57
                yPos = MyBase.bo + 925
                .DrawLine(MyBase.ch, xPos, yPos, xPos, yPos + 33)
                xPos = MyBase.bn + 122
                yPos = MyBase.bo + 245
                .DrawLine(MyBase.ch, xPos, yPos, xPos, yPos + 680)
                xPos = MyBase.bn + 163
                yPos = MyBase.bo + 245
                .DrawLine(MyBase.ch, xPos, yPos, xPos, yPos + 680)
                xPos = MyBase.bn + 247
                yPos = MyBase.bo + 225
                .DrawLine(MyBase.ch, xPos, yPos, xPos, yPos + 700)
                xPos = MyBase.bn + 276
                yPos = MyBase.bo + 225
                .DrawLine(MyBase.ch, xPos, yPos, xPos, yPos + 732)
                xPos = MyBase.bn + 304
                yPos = MyBase.bo + 225
                .DrawLine(MyBase.ch, xPos, yPos, xPos, yPos + 700)
                xPos = MyBase.bn + 576
                yPos = MyBase.bo + 124
                .DrawLine(MyBase.ch, xPos, yPos, xPos, yPos + 833)
                xPos = MyBase.bn + 712
                yPos = MyBase.bo + 225
                .DrawLine(MyBase.ch, xPos, yPos, xPos, yPos + 732)

                lfFont = New Font("Arial", 5, FontStyle.Regular)
                xPos = MyBase.bn + 111
                yPos = MyBase.bo + 230
                .DrawString("16. Social Security Number", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 254
                yPos = MyBase.bo + 226
                .DrawString("First", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 252
                yPos = MyBase.bo + 235
                .DrawString("Initial", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 279
                yPos = MyBase.bo + 226
                .DrawString("Middle", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 281
                yPos = MyBase.bo + 235
                .DrawString("Initial", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 395
                yPos = MyBase.bo + 230
                .DrawString("17. Worker Name (Last Name)", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 592
                yPos = MyBase.bo + 230
                .DrawString("18. Total Wages Paid This Quarter", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 729
                yPos = MyBase.bo + 230
                .DrawString("19. Probationary", lfFont, MyBase.cg, xPos, yPos)

                lfFont = New Font("Arial", 7, FontStyle.Regular)
                xPos = MyBase.bn + 60
                yPos = MyBase.bo + 936
                .DrawString("20. PAGE", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 160
                yPos = MyBase.bo + 936
                .DrawString("OF", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 238
                yPos = MyBase.bo + 936
                .DrawString("PAGES", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 485
                yPos = MyBase.bo + 936
                .DrawString("TOTAL THIS PAGE", lfFont, MyBase.cg, xPos, yPos)

                lfFont = New Font("Arial", 8, FontStyle.Regular)
                xPos = MyBase.bn + 150
                yPos = MyBase.bo + 961
                .DrawString("Be sure that each page carries employer's name, account number, page number and calendar quarter and year.", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 125
                yPos = MyBase.bo + 977
                .DrawString("Return the original completed form to the Division of Employment Security, P.O. Box 888, Jefferson City, MO 65102-0888.", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 368
                yPos = MyBase.bo + 993
                .DrawString("Retain copy for your file.", lfFont, MyBase.cg, xPos, yPos)

                lfFont = New Font("Arial", 7, FontStyle.Regular)
                xPos = MyBase.bn + 690
                yPos = MyBase.bo + 1005
                .DrawString("MODES-10B (12-99) AI", lfFont, MyBase.cg, xPos, yPos)
                xPos = MyBase.bn + 770
                yPos = MyBase.bo + 1020
                .DrawString("Cont.", lfFont, MyBase.cg, xPos, yPos)

            End If

            If bl.IsDisplayed Or bPrintCompany Then
                xPos = MyBase.bp + 70
                yPos = MyBase.bq + 165
                sString = bl.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper()
                sString = MyBase.ct(sString, 370, MyBase.ce)
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
                xPos = MyBase.bp + 70
                yPos = MyBase.bq + 185
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
                sString = sString & "/" & bl.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText
                xPos = MyBase.bp + 490
                yPos = MyBase.bq + 165
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

            End If

            If bl.IsDisplayed Or bPrintData Then

                nEmployee = 0
                For Each xnEmployee In xnPage.SelectNodes("Employee")
                    ' Row 0 prints at 257 and row 20 at 907, inside the box ending at 926. A 22nd
                    ' employee would print at 939.5, on the page-number row.
                    yPos = MyBase.bq + 257 + CSng(nEmployee * 32.5)

                    sString = xnEmployee.SelectSingleNode("SSAN").InnerText
                    If sString.Length = 11 Then
                        xPos = MyBase.bp + 77
                        .DrawString(sString.Substring(0, 3), MyBase.ce, MyBase.cg, xPos, yPos)
                        xPos = MyBase.bp + 134
                        .DrawString(sString.Substring(4, 2), MyBase.ce, MyBase.cg, xPos, yPos)
                        xPos = MyBase.bp + 186
                        .DrawString(sString.Substring(7, 4), MyBase.ce, MyBase.cg, xPos, yPos)
                    End If

                    sString = xnEmployee.SelectSingleNode("FirstName").InnerText.ToUpper()
                    If sString.Length > 0 Then
                        sString = sString.Substring(0, 1)
                        xPos = MyBase.bp + 256
                        .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)
                    End If

                    sString = xnEmployee.SelectSingleNode("MiddleName").InnerText.ToUpper()
                    If sString.Length > 0 Then
                        sString = sString.Substring(0, 1)
                        xPos = MyBase.bp + 284
                        .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)
                    End If

                    sString = xnEmployee.SelectSingleNode("LastName").InnerText
                    xPos = MyBase.bp + 315
                    .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                    sString = xnEmployee.SelectSingleNode("UIWages").InnerText
                    xPos = MyBase.bp + 700 - .MeasureString(sString, MyBase.ce).Width
                    .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                    nEmployee += 1
                Next

                yPos = MyBase.bq + 934
                sString = bl.Page
                xPos = MyBase.bp + 120
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//WageList/LastPage").InnerText
                xPos = MyBase.bp + 200
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

                sString = bl.RpXML.SelectSingleNode("//Page[@Number=" & bl.Page.ToString() & "]/UIWages").InnerText
                xPos = MyBase.bp + 700 - .MeasureString(sString, MyBase.ce).Width
                yPos = MyBase.bq + 936
                .DrawString(sString, MyBase.ce, MyBase.cg, xPos, yPos)

            End If

        End With
    End Sub

End Class
