' Draws one report page per Print call onto the Graphics object held in pr_PrArgs, taking every
' figure from the report XML in pr_PrArgs.RpXML. Print finds the Page element whose Number
' attribute equals pr_PrArgs.Page and reads its PageType. A "Primary" page goes to Print5208A,
' which reads only report-wide nodes, and any other page goes to Print5208B together with its Page
' node. Both draw methods move the inherited origins LMargin, TMargin, LPos and TPos on entry,
' check Permission, and then run up to three passes in a fixed order: preprinted form, header
' data, body data. The flags the constructor sets from OutputType, together with IsDisplayed,
' decide which passes run.
Imports System.Xml

''' <summary>
''' Prints the state quarterly unemployment-insurance tax report (5208 A) and its wage detail pages
''' (5208 B) from the report XML in pr_PrArgs. Each Print call handles the one page named by
''' pr_PrArgs.Page.
''' </summary>
Public Class cPrTX_WA_5208
    Inherits cPrBase

    ''' <summary>
    ''' Section switches set from OutputType: bAll draws the preprinted form, bHead the company and
    ''' period data, and bBody the preparer, counts and amounts. Each section is also drawn whenever
    ''' IsDisplayed is True, whatever these hold.
    ''' </summary>
    Dim bAll, bHead, bBody As Boolean

    ''' <summary>
    ''' Stores the print arguments and fixes the three section flags once, so every Print call on
    ''' this instance uses the same OutputType choice.
    ''' </summary>
    Public Sub New(ByVal au_PrArgs As PrArgsType)
        pr_PrArgs = au_PrArgs
        ' pr_PrArgs is assigned on the line above, so it is already set when SetVariables runs.
        SetVariables()

        ' OutputType 1 prints everything, 2 prints header and body data without the form, and 3
        ' prints body data only. Any other value leaves all three flags False, so output then
        ' depends on IsDisplayed alone.
        Select Case pr_PrArgs.OutputType
            ' OutputType 1 turns on every pass, and each later case drops one more leading
            ' section: 2 drops the form and 3 also drops the header.
            Case 1
                bAll = True
                bHead = True
                bBody = True
            Case 2
                bAll = False
                bHead = True
                bBody = True
            Case 3
                bAll = False
                bHead = False
                bBody = True
        End Select
    End Sub

#Region "Print"
    ''' <summary>
    ''' Each call draws exactly one page, the one numbered pr_PrArgs.Page, so the caller changes
    ''' Page between calls to print the whole report.
    ''' </summary>
    Public Sub Print()
        Dim xnPage As XmlNode
        Dim sRpType As String
        With pr_PrArgs
            ' The page number is concatenated straight into the XPath, and // searches the whole
            ' report document. If no Page element has that Number, xnPage is Nothing and the next
            ' line throws.
            xnPage = .RpXML.SelectSingleNode("//Page[@Number=" & .Page & "]")
            ' PageType is read as a child of the page node just found, so only that page's own
            ' PageType counts. If the element is absent, SelectSingleNode returns Nothing and
            ' reading InnerText throws here.
            sRpType = xnPage.SelectSingleNode("PageType").InnerText

            ' The comparison is exact and case-sensitive. Any PageType other than "Primary",
            ' including a missing or misspelled one, is printed as a wage detail page.
            If sRpType = "Primary" Then
                ' No node is passed because the primary page reads only report-wide elements such
                ' as //Company and //UIData.
                Print5208A()
            Else
                ' The page node is passed on so Print5208B can list only the Employee elements
                ' that belong to this page.
                Print5208B(xnPage)
            End If
        End With
    End Sub
#End Region

#Region "Print - 0906 -Primary"
    ''' <summary>
    ''' Draws the primary quarterly tax report page (5208 A). The four origin fields are moved 28
    ''' left and 32 up by subtracting from their current values, and nothing here resets them.
    ''' Calling a print method twice on one instance therefore shifts the layout twice. LMargin/TMargin
    ''' position the preprinted form text and lines, and LPos/TPos position the report data. Keeping
    ''' them separate lets the data be nudged without moving the form.
    ''' </summary>
    Friend Sub Print5208A()
        '================================Variable Initializing============================================
        'Page Margin = plx to plx+805
        LMargin = LMargin - 28.0F
        ' All four origins move before the permission check below, so the no-permission output is
        ' also drawn at the shifted origin.
        TMargin = TMargin - 32.0F
        LPos = LPos - 28.0F
        TPos = TPos - 32.0F

        ' The pens are created fresh on each call. pnPen draws the solid rules and boxes of the
        ' form.
        Dim pnPen, pnDashDot As Pen

        pnPen = New Pen(Color.Black)
        pnDashDot = New Pen(Color.Black)
        pnDashDot.DashStyle = Drawing2D.DashStyle.Dot

        Dim grfx As Graphics
        Dim sX, sY As Single
        Dim sDataX, sDataY As Single
        Dim sLine As String

        ' Every drawing call in this method goes to this one Graphics surface taken from
        ' pr_PrArgs.
        grfx = pr_PrArgs.Graphics
        '=================================================================================================

        If Not Permission Then
            ' Header returns the Y position it finished at, and NoPermission is drawn from there
            ' at the data origin LPos.
            sY = Header("", "", "None")
            sX = LPos
            NoPermission(sX, sY)
            ' Leaving here skips all three passes, so no form, header or body data is drawn for
            ' this page.
            Exit Sub
        End If

        ' s1 and s2 hold the first-name and last-name parts of the preparer name split in the body
        ' pass.
        Dim s1, s2 As String
        ' Form pass. Everything in this block is placed from LMargin/TMargin and never reads the
        ' report XML.
        If pr_PrArgs.IsDisplayed Or bAll Then
            '=================================================================================================
            ' Draw Department Logo
            '=================================================================================================
            sX = LMargin + 65.0F
            sY = TMargin + 57.0F
            ' DrawScissors is called here at (65, 57) and again further down at (768, 72) from the
            ' form origin, both times with 23 and 0.
            DrawScissors(sX, sY, 23, 0)

            ' White is made transparent so the seal's background does not cover form content drawn
            ' around it.
            Dim seal_img As New System.Drawing.Bitmap(My.Resources.WA_State_Seal)
            seal_img.MakeTransparent(Color.White) 'Make the background color transparent

            sX = LMargin + 108.0F
            sY = TMargin + 39.0F
            ' The image is stretched or shrunk to 57 by 57 units whatever its pixel size, placed
            ' just right of the first DrawScissors call.
            grfx.DrawImage(seal_img, sX, sY, 57.0F, 57.0F)
            ' Only the copied bitmap is disposed. The resource it was built from is left
            ' untouched.
            seal_img.Dispose()

            Dim oldFont As Font
            ' oldFont is reassigned before each group of labels, so each label uses the font set
            ' most recently above it.
            oldFont = New Font("Arial", 18, FontStyle.Bold)

            sX = LMargin + 177.0F
            sY = TMargin + 50.0F
            ' The title at (177, 50) sits to the right of the seal, which spans X 108 to 165.
            grfx.DrawString("Quarterly Tax Report", oldFont, btBrush, sX, sY)
            oldFont = New Font("Arial", 7.2, FontStyle.Regular)
            sX = LMargin + 183.0F
            sY = TMargin + 78.0F
            grfx.DrawString("Washington State Employment Security Department", oldFont, btBrush, sX, sY)

            oldFont = New Font("Arial", 8, FontStyle.Regular)
            sX = LMargin + 440.0F
            sY = TMargin + 62.0F
            grfx.DrawString("Form 5208 A", oldFont, btBrush, sX, sY)

            '================================================
            sX = LMargin + 768.0F
            sY = TMargin + 72.0F
            ' Second DrawScissors call, near the right edge of the form, at (768, 72).
            DrawScissors(sX, sY, 23, 0)
            oldFont = New Font("Arial", 10, FontStyle.Bold)
            sX = LMargin + 105.0F
            sY = TMargin + 100.0F
            ' The ink instruction and the two smaller notice blocks below share the left edge at
            ' 105 to 107 and move down the page from Y 100.
            grfx.DrawString("USE BLACK INK ONLY AND ALL CAPS", oldFont, btBrush, sX, sY)

            oldFont = New Font("Arial", 7, FontStyle.Bold)
            sX = LMargin + 107.0F
            sY = TMargin + 117.0F
            grfx.DrawString("ALSO, DO NOT STAPLE ANYTHING TO THIS FORM, YOU MAY USE PAPER CLIPS", oldFont, btBrush, sX, sY)

            oldFont = New Font("Arial", 6, FontStyle.Regular)
            sX = LMargin + 107.0F
            sY = TMargin + 132.0F
            ' DrawString at a single point does not wrap text, so the long notice is split by hand
            ' into three calls 10 units apart (Y 132, 142 and 152).
            grfx.DrawString("PLEASE SEE INSTRUCTIONS FOR INFORMATION ON COMPLETING THIS FORM. YOU MUST USE CHANGE FORM 5208 C FOR ANY CHANGE TO BUSINESS STATUS", oldFont, btBrush, sX, sY)
            sX = LMargin + 107.0F
            sY = TMargin + 142.0F
            grfx.DrawString("OR ADDRESS. TO FIND MORE INFORMATION ON UNEMPLOYMENT INSURANCE TAX FORMS, YOU MAY REFER TO EMPLOYMENT SECURITY INTERNET SITE", oldFont, btBrush, sX, sY)
            sX = LMargin + 107.0F
            sY = TMargin + 152.0F
            grfx.DrawString("WWW.WA.GOV/ESD/TAX OR CALL THE EMPLOYER HELPLINE TOLL FREE AT 1-888-836-1900. TELETYPEWRITER/TELECOM(TTY), 1-800-833-6388.", oldFont, btBrush, sX, sY)

            '========================================================================================
            oldFont = New Font("Arial", 7.2, FontStyle.Bold)
            sX = LMargin + 45.0F
            sY = TMargin + 175.0F
            ' Boxes 1 to 4 have their labels on one row at Y 175. The header pass draws their
            ' values 25 lower, at TPos + 200, so label and value line up when TPos and TMargin
            ' start level.
            grfx.DrawString("1) DUE DATE", oldFont, btBrush, sX, sY)

            sX = LMargin + 185.0F
            sY = TMargin + 175.0F
            grfx.DrawString("2) FEDERAL ID NUMBER", oldFont, btBrush, sX, sY)

            sX = LMargin + 402.0F
            sY = TMargin + 175.0F
            grfx.DrawString("3) UBI NUMBER", oldFont, btBrush, sX, sY)

            sX = LMargin + 685.0F
            sY = TMargin + 175.0F
            grfx.DrawString("4) QTR ENDING DATE", oldFont, btBrush, sX, sY)

            'Middle
            '========================================================================================
            sX = LMargin + 45.0F
            sY = TMargin + 234.0F
            ' Boxes 5 and 6 form the second label row at Y 234. Their values are drawn at TPos +
            ' 260.
            grfx.DrawString("5) BUSINESS NAME", oldFont, btBrush, sX, sY)

            '========================================================================================
            sX = LMargin + 582.0F
            sY = TMargin + 234.0F
            grfx.DrawString("6) ES REFERENCE NUMBER", oldFont, btBrush, sX, sY)

            '========================================================================================
            oldFont = New Font("Arial", 6.5, FontStyle.Bold)
            sX = LMargin + 595.0F
            sY = TMargin + 295.0F
            ' The four-line mandatory notice under box 6 is stepped 10 units apart, from Y 295 to
            ' 325.
            grfx.DrawString("MANDATORY FIELD - IF YOU DON'T HAVE", oldFont, btBrush, sX, sY)

            sX = LMargin + 595.0F
            sY = TMargin + 305.0F
            grfx.DrawString("AN ES REFERENCE NUMBER YOU MUST", oldFont, btBrush, sX, sY)

            sX = LMargin + 595.0F
            sY = TMargin + 315.0F
            grfx.DrawString("ALSO SUBMIT A CHANGE FORM (5208C)", oldFont, btBrush, sX, sY)

            sX = LMargin + 595.0F
            sY = TMargin + 325.0F
            grfx.DrawString("WITH NAME & ADDRESS COMPLETED", oldFont, btBrush, sX, sY)
            '========================================================================================
            'Line 7
            oldFont = New Font("Arial", 7.2, FontStyle.Bold)
            sX = LMargin + 45.0F
            sY = TMargin + 292.0F
            ' The preparer box heading is at Y 292. Its sub-labels sit at 311 for first name and
            ' phone and at 375 for last name, fax and date, and the body pass draws values 16 to
            ' 17 units below each row (327 and 392).
            grfx.DrawString("7) PREPARERS INFORMATION", oldFont, btBrush, sX, sY)

            oldFont = New Font("Arial", 6.5, FontStyle.Regular)


            sX = LMargin + 55.0F
            sY = TMargin + 311
            grfx.DrawString("FIRST NAME", oldFont, btBrush, sX, sY)

            sX = LMargin + 357.0F
            sY = TMargin + 311
            ' The phone area code label is at X 357, and the telephone value is drawn from LPos +
            ' 360 with the area code first.
            grfx.DrawString("AREA CODE", oldFont, btBrush, sX, sY)

            sX = LMargin + 425.0F
            sY = TMargin + 311
            grfx.DrawString("PHONE NUMBER", oldFont, btBrush, sX, sY)

            sX = LMargin + 55.0F
            sY = TMargin + 375.0F
            grfx.DrawString("LAST NAME", oldFont, btBrush, sX, sY)

            sX = LMargin + 420.0F
            sY = TMargin + 365
            ' FAX NUMBER sits 10 above its own AREA CODE and NUMBER sub-labels, at X 420 and 485.
            grfx.DrawString("FAX NUMBER", oldFont, btBrush, sX, sY)

            sX = LMargin + 420.0F
            sY = TMargin + 375
            grfx.DrawString("AREA CODE", oldFont, btBrush, sX, sY)

            sX = LMargin + 485.0F
            sY = TMargin + 375
            grfx.DrawString("NUMBER", oldFont, btBrush, sX, sY)

            sX = LMargin + 702.0F
            sY = TMargin + 375
            ' The preparation date label at X 702 lines up with the value drawn at LPos + 705 from
            ' the current date.
            grfx.DrawString("PREPARATION DATE", oldFont, btBrush, sX, sY)
            'Line 8
            '========================================================================================
            oldFont = New Font("Arial", 7.2, FontStyle.Bold)
            sX = LMargin + 45.0F
            sY = TMargin + 429.0F
            grfx.DrawString("8)", oldFont, btBrush, sX, sY)

            oldFont = New Font("Arial", 8, FontStyle.Bold)
            sX = LMargin + 80.0F
            sY = TMargin + 427.0F
            grfx.DrawString("NO PAYROLL THIS QUARTER", oldFont, btBrush, sX, sY)

            oldFont = New Font("Arial", 5.8, FontStyle.Regular)
            sX = LMargin + 250.0F
            sY = TMargin + 428.0F
            grfx.DrawString("COMPLETE #9 AND #10 BELOW AND MAIL OR FILE NO PAYROLL REPORTS VIA TOLL FREE EMPLOYER HELPLINE.", oldFont, btBrush, sX, sY)

            oldFont = New Font("Arial", 5.8, FontStyle.Bold)
            sX = LMargin + 705.0F
            sY = TMargin + 428.0F
            grfx.DrawString("1-888-836-1900", oldFont, btBrush, sX, sY)
            '========================================================================================
            sX = LMargin + 52.0F
            sY = TMargin + 449.0F
            ' This rule runs from X 52 to the right edge at 805 and divides the identification and
            ' preparer area from the numbered money lines below.
            grfx.DrawLine(pnPen, sX, sY, LMargin + 805.0F, sY)

            '=================================================================================================
            'Line 9
            oldFont = New Font("Arial", 7.2, FontStyle.Bold)
            sX = LMargin + 45.0F
            sY = TMargin + 455.0F
            grfx.DrawString("9) TOTAL EXEMPT CORPORATE OFFICERS", oldFont, btBrush, sX, sY)

            sX = LMargin + 57.0F
            sY = TMargin + 467.0F
            grfx.DrawString("EARNINGS THIS QUARTER", oldFont, btBrush, sX, sY)

            'Line 10
            oldFont = New Font("Arial", 7.2, FontStyle.Bold)
            sX = LMargin + 45.0F
            sY = TMargin + 556.0F
            grfx.DrawString("10) NUMBER OF CORPORATE OFFICERS", oldFont, btBrush, sX, sY)

            sX = LMargin + 62.0F
            sY = TMargin + 568.0F
            grfx.DrawString("EXEMPT FROM COVERAGE THIS QUARTER", oldFont, btBrush, sX, sY)

            'Line 11
            oldFont = New Font("Arial", 7.2, FontStyle.Bold)
            sX = LMargin + 45.0F
            sY = TMargin + 664.0F
            grfx.DrawString("11) NUMBER OF EMPLOYEES OF ALL TYPES WHO", oldFont, btBrush, sX, sY)

            sX = LMargin + 62.0F
            sY = TMargin + 676.0F
            grfx.DrawString("WERE PAID WAGES DURING THE PAYROLL PERIOD", oldFont, btBrush, sX, sY)

            sX = LMargin + 62.0F
            sY = TMargin + 688.0F
            grfx.DrawString("WHICH INCLUDES THE 12TH DAY OF THE MONTH", oldFont, btBrush, sX, sY)

            oldFont = New Font("Arial", 6.2, FontStyle.Regular)
            sX = LMargin + 62.0F
            sY = TMargin + 700.0F
            grfx.DrawString("(SEE INSTRUCTIONS)", oldFont, btBrush, sX, sY)

            sX = LMargin + 51.0F
            sY = TMargin + 723.0F
            ' The month labels start at X 51, 134 and 217, 83 apart. The counts drawn at TPos +
            ' 746 fall under them.
            grfx.DrawString("1ST MONTH", oldFont, btBrush, sX, sY)

            sX = LMargin + 134.0F
            sY = TMargin + 723.0F
            grfx.DrawString("2ND MONTH", oldFont, btBrush, sX, sY)

            sX = LMargin + 217.0F
            sY = TMargin + 723.0F
            grfx.DrawString("3RD MONTH", oldFont, btBrush, sX, sY)

            'Office Use Only

            sX = LMargin + 50.0F
            sY = TMargin + 817.0F
            ' Office-use box: 207 wide and 120 tall, so it spans X 50 to 257 and Y 817 to 937 from
            ' the form origin.
            grfx.DrawRectangle(pnPen, sX, sY, 207.0F, 120.0F)

            sX = LMargin + 50.0F
            sY = TMargin + 836.0F
            ' The two short rules at Y 836 and 868 run 90 units, from X 50 to 140, leaving the
            ' right part of the top two rows open.
            grfx.DrawLine(pnPen, sX, sY, sX + 90.0F, sY)

            sX = LMargin + 50.0F
            sY = TMargin + 868.0F
            grfx.DrawLine(pnPen, sX, sY, sX + 90.0F, sY)

            sX = LMargin + 50.0F
            sY = TMargin + 901.0F
            ' The full-width rule at Y 901 runs from X 50 to 257, closing the bottom row that
            ' holds the DTO caption.
            grfx.DrawLine(pnPen, sX, sY, sX + 207.0F, sY)

            sX = LMargin + 140.0F
            sY = TMargin + 868.0F
            ' This vertical rule at X 140 runs from Y 868 to 900 and splits the RECEIVED BY and
            ' CLASS CODE cells.
            grfx.DrawLine(pnPen, sX, sY, sX, sY + 32.0F)
            '========================================================================================
            oldFont = New Font("Arial", 7, FontStyle.Bold)
            sX = LMargin + 107.0F
            sY = TMargin + 821.0F
            ' The heading at X 107 sits between the box's left edge at 50 and the 90-wide rules,
            ' above the first rule at 836.
            grfx.DrawString("OFFICE USE ONLY", oldFont, btBrush, sX, sY)

            oldFont = New Font("Arial", 6.5, FontStyle.Regular)
            sX = LMargin + 53.0F
            sY = TMargin + 838.0F
            grfx.DrawString("DATE RECEIVED", oldFont, btBrush, sX, sY)

            sX = LMargin + 53.0F
            sY = TMargin + 870.0F
            grfx.DrawString("RECEIVED BY", oldFont, btBrush, sX, sY)

            sX = LMargin + 143.0F
            sY = TMargin + 870.0F
            grfx.DrawString("CLASS CODE", oldFont, btBrush, sX, sY)

            sX = LMargin + 53.0F
            sY = TMargin + 903.0F
            grfx.DrawString("DTO", oldFont, btBrush, sX, sY)

            'Office Use Only
            '=======================================================
            'Line 12 - 13 - 14 - 15- 16 - 17
            '=========================================================================================
            oldFont = New Font("Arial", 7.2, FontStyle.Bold)
            sX = LMargin + 345.0F
            sY = TMargin + 455.0F
            grfx.DrawString("12) TOTAL GROSS WAGES", oldFont, btBrush, sX, sY)

            oldFont = New Font("Arial", 6.5, FontStyle.Regular)
            sX = LMargin + 365.0F
            sY = TMargin + 466.0F
            grfx.DrawString("FROM QUARTERLY WAGE DETAIL (5208 B)", oldFont, btBrush, sX, sY)

            sX = LMargin + 365.0F
            sY = TMargin + 476.0F
            grfx.DrawString("PAID FOR COVERED EMPLOYMENT THIS", oldFont, btBrush, sX, sY)

            sX = LMargin + 365.0F
            sY = TMargin + 486.0F
            grfx.DrawString("QUARTER REPORTABLE TO WASHINGTON STATE", oldFont, btBrush, sX, sY)

            'Line 13
            oldFont = New Font("Arial", 7.2, FontStyle.Bold)
            sX = LMargin + 345.0F
            sY = TMargin + 504.0F
            grfx.DrawString("13) EXCESS WAGES", oldFont, btBrush, sX, sY)

            oldFont = New Font("Arial", 6.5, FontStyle.Regular)
            sX = LMargin + 365.0F
            sY = TMargin + 515.0F
            grfx.DrawString("ENTER TOTAL WAGES PAID DURING THIS QUARTER", oldFont, btBrush, sX, sY)

            sX = LMargin + 365.0F
            sY = TMargin + 525.0F
            ' The header pass writes the wage base into the blank after this dollar sign, at LPos
            ' + 440 and the same Y 525.
            grfx.DrawString("IN EXCESS OF $", oldFont, btBrush, sX, sY)

            sX = LMargin + 365.0F
            sY = TMargin + 535.0F
            grfx.DrawString("PER EMPLOYEE", oldFont, btBrush, sX, sY)

            sX = LMargin + 365.0F
            sY = TMargin + 545.0F
            grfx.DrawString("SINCE JANUARY 1 (SEE INSTRUCTIONS)", oldFont, btBrush, sX, sY)

            oldFont = New Font("Arial", 6, FontStyle.Bold)
            sX = LMargin + 365.0F
            sY = TMargin + 555.0F
            grfx.DrawString("Includes out-of-state wages:", oldFont, btBrush, sX, sY)

            sX = LMargin + 481.0F
            sY = TMargin + 555.0F
            ' Each check box is 9 by 9. The Yes label starts at 490, right after its box at 481,
            ' and the No label at 520 follows the box at 510 the same way.
            grfx.DrawRectangle(pnPen, sX, sY, 9.0F, 9.0F)
            sX = LMargin + 490.0F
            sY = TMargin + 555.0F
            grfx.DrawString("Yes", oldFont, btBrush, sX, sY)

            sX = LMargin + 510.0F
            sY = TMargin + 555.0F
            grfx.DrawRectangle(pnPen, sX, sY, 9.0F, 9.0F)
            ' The "X" is drawn in the No box whenever the form is drawn. No report value decides
            ' this box, and the Yes box is never marked.
            sX = LMargin + 510.0F
            sY = TMargin + 555.0F
            grfx.DrawString("X", oldFont, btBrush, sX, sY)
            sX = LMargin + 520.0F
            sY = TMargin + 555.0F
            ' The X mark and the No box share the origin (510, 555), so the mark prints inside the
            ' box.
            grfx.DrawString("No", oldFont, btBrush, sX, sY)

            'Line 14
            oldFont = New Font("Arial", 7.2, FontStyle.Bold)
            sX = LMargin + 345.0F
            sY = TMargin + 573.0F
            grfx.DrawString("14) TAXABLE WAGES", oldFont, btBrush, sX, sY)

            oldFont = New Font("Arial", 6.5, FontStyle.Regular)
            sX = LMargin + 365.0F
            sY = TMargin + 584.0F
            grfx.DrawString("SUBTRACT LINE 13 FROM LINE 12", oldFont, btBrush, sX, sY)

            'Line 15
            oldFont = New Font("Arial", 7.2, FontStyle.Bold)
            sX = LMargin + 345.0F
            sY = TMargin + 607.0F
            grfx.DrawString("15) UI TAX DUE FOR THIS QUARTER", oldFont, btBrush, sX, sY)

            oldFont = New Font("Arial", 6.5, FontStyle.Regular)
            sX = LMargin + 365.0F
            sY = TMargin + 618.0F
            grfx.DrawString("MULTIPLY LINE 14", oldFont, btBrush, sX, sY)

            sX = LMargin + 365.0F
            sY = TMargin + 628.0F
            ' The tax rate is drawn by the header pass at LPos + 430 and Y 628, on the same row as
            ' this caption.
            grfx.DrawString("BY TAX RATE", oldFont, btBrush, sX, sY)

            'Line 16
            oldFont = New Font("Arial", 7.2, FontStyle.Bold)
            sX = LMargin + 345.0F
            sY = TMargin + 659.0F
            grfx.DrawString("16) EMPLOYMENT ADMINISTRATION FUND (EAF)", oldFont, btBrush, sX, sY)

            oldFont = New Font("Arial", 6.5, FontStyle.Regular)
            sX = LMargin + 365.0F
            sY = TMargin + 670.0F
            grfx.DrawString("MULTIPLY TAXABLE", oldFont, btBrush, sX, sY)

            sX = LMargin + 365.0F
            sY = TMargin + 680.0F
            ' The EAF rate is drawn by the header pass at LPos + 457 and Y 680, after this
            ' caption.
            grfx.DrawString("WAGES (LINE 14) BY", oldFont, btBrush, sX, sY)

            'Line 17
            oldFont = New Font("Arial", 10, FontStyle.Bold)
            sX = LMargin + 342.0F
            sY = TMargin + 709.0F
            grfx.DrawString("17) TOTAL TAX AMOUNT DUE", oldFont, btBrush, sX, sY)

            oldFont = New Font("Arial", 6.5, FontStyle.Regular)
            sX = LMargin + 365.0F
            sY = TMargin + 726.0F
            grfx.DrawString("ADD LINES 15 AND 16", oldFont, btBrush, sX, sY)

            'Line 18
            oldFont = New Font("Arial", 7.2, FontStyle.Bold)
            sX = LMargin + 345.0F
            sY = TMargin + 756.0F
            grfx.DrawString("18) LATE PAYMENT PENALTY", oldFont, btBrush, sX, sY)

            oldFont = New Font("Arial", 6.5, FontStyle.Regular)
            sX = LMargin + 365.0F
            sY = TMargin + 767.0F
            grfx.DrawString("(SEE INSTRUCTIONS)", oldFont, btBrush, sX, sY)

            'Line 19
            oldFont = New Font("Arial", 7.2, FontStyle.Bold)
            sX = LMargin + 345.0F
            sY = TMargin + 804.0F
            grfx.DrawString("19) INTEREST", oldFont, btBrush, sX, sY)

            oldFont = New Font("Arial", 6.5, FontStyle.Regular)
            sX = LMargin + 365.0F
            sY = TMargin + 815.0F
            grfx.DrawString("(SEE INSTRUCTIONS)", oldFont, btBrush, sX, sY)

            'Line 20
            oldFont = New Font("Arial", 7.2, FontStyle.Bold)
            sX = LMargin + 345.0F
            sY = TMargin + 852.0F
            grfx.DrawString("20) LATE REPORT PENALTY", oldFont, btBrush, sX, sY)

            oldFont = New Font("Arial", 6.5, FontStyle.Regular)
            sX = LMargin + 365.0F
            sY = TMargin + 863.0F
            grfx.DrawString("(SEE INSTRUCTIONS)", oldFont, btBrush, sX, sY)

            'Line 21
            oldFont = New Font("Arial", 7.2, FontStyle.Bold)
            sX = LMargin + 345.0F
            sY = TMargin + 896.0F
            grfx.DrawString("21) PRIOR BALANCE OR CREDITS", oldFont, btBrush, sX, sY)

            oldFont = New Font("Arial", 6.5, FontStyle.Regular)
            sX = LMargin + 365.0F
            sY = TMargin + 907.0F
            grfx.DrawString("(SEE INSTRUCTIONS)", oldFont, btBrush, sX, sY)

            'Line 22
            oldFont = New Font("Arial", 7.2, FontStyle.Bold)
            sX = LMargin + 345.0F
            sY = TMargin + 944.0F
            grfx.DrawString("22) AMOUNT DUE", oldFont, btBrush, sX, sY)

            oldFont = New Font("Arial", 6.5, FontStyle.Regular)
            sX = LMargin + 365.0F
            sY = TMargin + 955.0F
            grfx.DrawString("ADD LINES 17, 18, 19, 20, AND 21", oldFont, btBrush, sX, sY)

            'Line 23
            oldFont = New Font("Arial", 10, FontStyle.Bold)
            sX = LMargin + 373.0F
            sY = TMargin + 986.0F
            grfx.DrawString("23) AMOUNT REMITTED", oldFont, btBrush, sX, sY)

            oldFont = New Font("Arial", 5.5, FontStyle.Bold)
            sX = LMargin + 373.0F
            sY = TMargin + 1001.0F
            grfx.DrawString("MAKE CHECK PAYABLE TO EMPLOYMENT SECURITY", oldFont, btBrush, sX, sY)
            sX = LMargin + 373.0F
            sY = TMargin + 1009.0F
            grfx.DrawString("DEPARTMENT PLEASE WRITE ES REF# ON CHECK", oldFont, btBrush, sX, sY)

            sX = LMargin + 70.0F
            sY = TMargin + 1023.0F
            ' PrCodeB3of9 is called here at (70, 1023) from the form origin, and again near the
            ' lower right at (768, 1042), both times with 23.
            PrCodeB3of9(sX, sY, 23)

            '=========================================================================================
            'Line 24
            oldFont = New Font("Arial", 6, FontStyle.Regular)
            sX = LMargin + 50.0F
            sY = TMargin + 1062.0F
            grfx.DrawString("EMS 5208 A", oldFont, btBrush, sX, sY)
            sX = LMargin + 50.0F
            sY = TMargin + 1070.0F
            ' The footer identification is three 6-point lines stacked 8 apart at X 50, from Y
            ' 1062 to 1078.
            grfx.DrawString("(Rev. June 2002)", oldFont, btBrush, sX, sY)
            sX = LMargin + 50.0F
            sY = TMargin + 1078.0F
            grfx.DrawString("CC 7540-032-819", oldFont, btBrush, sX, sY)

            oldFont = New Font("Arial", 7.2, FontStyle.Bold)
            sX = LMargin + 368.0F
            sY = TMargin + 1030.0F
            grfx.DrawString("MAIL THE COMPLETED TAX (A) & WAGE (B) REPORTS", oldFont, btBrush, sX, sY)
            sX = LMargin + 368.0F
            sY = TMargin + 1040.0F
            grfx.DrawString("AND YOUR CHECK TO : EMPLOYMENT SECURITY DEPARTMENT", oldFont, btBrush, sX, sY)
            sX = LMargin + 480.0F
            sY = TMargin + 1050.0F
            grfx.DrawString("PO BOX 34729 SEATTLE, WASHINGTON 98124-1729", oldFont, btBrush, sX, sY)

            sX = LMargin + 768.0F
            sY = TMargin + 1042.0F
            ' Second PrCodeB3of9 call, at the lower right of the form.
            PrCodeB3of9(sX, sY, 23)

            oldFont = New Font("Arial", 7, FontStyle.Regular)
            sX = LMargin + 380.0F
            sY = TMargin + 1070.0F
            grfx.DrawString("RenbeTixB 1-0906", oldFont, btBrush, sX, sY)
            '========================================================================================
        End If

        ' Header pass. From here on, positions use LPos/TPos, so moving those shifts only the data
        ' and leaves the form lines in place.
        If pr_PrArgs.IsDisplayed Or bHead Then
            '=======================================================
            'Data SSAN, EIN, Local ID, Due date, Company Name
            '=======================================================
            'Line 1 - Due date
            '=========================================================================================
            sLine = Format(CDate(pr_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText), "MMddyy")
            ' The due date is formatted with "MMddyy", giving six digits with no separators. CDate
            ' reads the XML text in the current culture and throws if the text is not a date.
            sDataX = LPos + 57.0F
            sDataY = TPos + 200.0F
            grfx.DrawString(sLine, prFontData, btBrush, sDataX, sDataY)
            '=========================================================================================

            'Line 2 - Federal ID Number
            '=========================================================================================
            sLine = pr_PrArgs.RpXML.SelectSingleNode("//Company/FEIN").InnerText
            ' Dashes become spaces instead of being removed. The string keeps its length, so the
            ' digits after the dash stay in the same positions.
            sLine = sLine.Replace("-", " ")
            ' The FEIN is not uppercased, unlike the UBI and ES numbers, so any letters in it
            ' print as stored.
            sDataX = LPos + 203.0F
            sDataY = TPos + 200.0F
            grfx.DrawString(sLine, prFontData, btBrush, sDataX, sDataY)
            '=========================================================================================
            'Line 3 - UBI Number 
            '=========================================================================================
            sLine = pr_PrArgs.RpXML.SelectSingleNode("//Company/StateAccountWH").InnerText.ToUpper
            ' The UBI number is uppercased, and dashes and slashes become spaces for the same
            ' length-preserving reason as the FEIN.
            sLine = sLine.Replace("-", " ")
            ' Slashes are swapped for spaces as well, so both separator styles keep the same
            ' length.
            sLine = sLine.Replace("/", " ")
            sDataX = LPos + 422.0F
            sDataY = TPos + 200.0F
            grfx.DrawString(sLine, prFontData, btBrush, sDataX, sDataY)
            '=========================================================================================
            'Line 4 - Qtr Ending Date
            '=========================================================================================
            sLine = Format(CDate(pr_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText), "MMddyy")
            ' The quarter-ending date is converted the same way as the due date, so a text that
            ' cannot be read as a date throws here too.
            sDataX = LPos + 709.0F
            sDataY = TPos + 200.0F
            grfx.DrawString(sLine, prFontData, btBrush, sDataX, sDataY)
            '=========================================================================================
            'Line 5, - Company name
            '=========================================================================================
            sLine = pr_PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
            ' The business name is limited to 24 characters on both pages, so the two forms show
            ' the same name.
            If sLine.Length > 24 Then sLine = sLine.Substring(0, 24)

            ' The cut keeps the first 24 characters. A 30-character name loses its last 6.
            sDataX = LPos + 57.0F
            sDataY = TPos + 260.0F
            grfx.DrawString(sLine, prFontData, btBrush, sDataX, sDataY)
            '=========================================================================================
            'Line 6 - ES Reference
            '=========================================================================================
            sLine = pr_PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText.ToUpper
            ' The ES reference number gets the same uppercase and dash/slash-to-space treatment as
            ' the UBI number.
            sLine = sLine.Replace("-", " ")
            sLine = sLine.Replace("/", " ")
            sDataX = LPos + 600.0F
            sDataY = TPos + 260.0F
            grfx.DrawString(sLine, prFontData, btBrush, sDataX, sDataY)
            '=========================================================================================
        End If

        ' The wage base and rate figures sit in this second header block, so they follow bHead,
        ' not bBody. With OutputType 3 they are not printed, even though the other figures are.
        If pr_PrArgs.IsDisplayed Or bHead Then
            'Page Quarter Information
            '=========================================================================================
            sLine = pr_PrArgs.RpXML.SelectSingleNode("//UIData/UI_Wagebase").InnerText.ToUpper
            ' CDec parses the wage base in the current culture. The pattern "00,000" adds a group
            ' separator and pads to five digits, so 9000 prints as "09,000" and 62500 as "62,500".
            ' Larger values keep all their digits, so 123456 prints as "123,456".
            sLine = Format(CDec(sLine), "00,000")
            ' The wage base and the two rates use the data font's face and style at a fixed 7
            ' points, smaller than the other data, to fit the blanks inside the printed captions.
            Dim fn As Font = New Font(prFontData.Name, 7, prFontData.Style)
            sDataX = LPos + 440.0F
            sDataY = TPos + 525.0F
            grfx.DrawString(sLine, fn, btBrush, sDataX, sDataY)

            sLine = pr_PrArgs.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText.ToUpper
            ' The rate is read as a percentage and divided by 100 before formatting with no
            ' leading zero. For example, "1.25" becomes 0.0125 and prints as ".0125", and "0"
            ' prints as ".0000".
            sLine = Format(CDec(sLine) / 100, ".0000")
            fn = New Font(prFontData.Name, 7, prFontData.Style)
            sDataX = LPos + 430.0F
            sDataY = TPos + 628.0F
            grfx.DrawString(sLine, fn, btBrush, sDataX, sDataY)

            sLine = pr_PrArgs.RpXML.SelectSingleNode("//UIData/UI_EAFRate").InnerText.ToUpper
            ' The EAF rate goes through the same percent-to-fraction step, so "0.03" prints as
            ' ".0003".
            sLine = Format(CDec(sLine) / 100, ".0000")
            fn = New Font(prFontData.Name, 7, prFontData.Style)
            sDataX = LPos + 457.0F
            sDataY = TPos + 680.0F
            grfx.DrawString(sLine, fn, btBrush, sDataX, sDataY)
        End If

        ' Body pass. It draws the preparer block, counts and amounts in this and the following
        ' blocks, each gated on the same IsDisplayed or bBody test.
        If pr_PrArgs.IsDisplayed Or bBody Then
            'Preparer Information - Left Box
            '=========================================================================================
            'Line 7 - Preparer First and Last Name
            '=========================================================================================
            sLine = pr_PrArgs.RpXML.SelectSingleNode("//Preparer/Name").InnerText.ToUpper

            Dim Index As Integer
            ' The preparer name is split at the last space. Everything before it goes to FIRST
            ' NAME (cut to 12 characters) and the rest to LAST NAME (cut to 17). For example,
            ' "MARY ANN SMITH" splits into "MARY ANN" and "SMITH". With no space, or only a
            ' leading one (index 0), the whole name goes in LAST NAME. A trailing space, as in
            ' "JOHN ", leaves LAST NAME empty.
            Index = sLine.LastIndexOf(" ")
            ' Index is -1 when there is no space and 0 when the only space is the first character.
            ' Both fail this test and take the Else branch.
            If Index > 0 Then
                ' Trim removes extra spaces left before the split point. "ANN  LEE" splits at
                ' index 4, giving "ANN " here, and Trim makes it "ANN".
                s1 = sLine.Substring(0, Index).Trim
                If s1.Length > 12 Then s1 = s1.Substring(0, 12)
                sDataX = LPos + 57.0F
                sDataY = TPos + 327.0F
                grfx.DrawString(s1, prFontData, btBrush, sDataX, sDataY)

                ' Substring(Index) starts at the space itself, so Trim is needed to drop it. "MARY
                ' ANN SMITH" gives " SMITH" before trimming.
                s2 = sLine.Substring(Index).Trim
                If s2.Length > 17 Then s2 = s2.Substring(0, 17)
                sDataX = LPos + 57.0F
                sDataY = TPos + 392.0F
                grfx.DrawString(s2, prFontData, btBrush, sDataX, sDataY)
            Else
                ' With no usable split, the whole name is cut to the 17-character last-name limit
                ' and drawn in the last-name row.
                If sLine.Length > 17 Then sLine = sLine.Substring(0, 17)
                sDataX = LPos + 57.0F
                sDataY = TPos + 392.0F
                grfx.DrawString(sLine, prFontData, btBrush, sDataX, sDataY)
            End If


            '=========================================================================================
            'Line 7 - Preparer Phone
            '=========================================================================================
            sLine = pr_PrArgs.RpXML.SelectSingleNode("//Preparer/Telephone").InnerText.ToUpper
            ' Brackets, spaces and dashes are stripped. Exactly ten remaining characters get one
            ' space after the area code, so "(360) 555-1234" becomes "360 5551234". Any other
            ' length is printed stripped but unsplit.
            sLine = sLine.Replace("(", "")
            ' Only brackets, spaces and dashes are removed. Dots, plus signs or letters stay, and
            ' they count toward the ten-character test below.
            sLine = sLine.Replace(")", "")
            sLine = sLine.Replace(" ", "")
            sLine = sLine.Replace("-", "")
            '=====================================
            If sLine.Length = 10 Then
                ' The single space keeps the area code in the first three positions. An
                ' eleven-character value such as "13605551234" fails the test and prints unsplit.
                sLine = sLine.Substring(0, 3) & " " & sLine.Substring(3)
            End If
            ' The phone value starts at LPos + 360, just right of the AREA CODE label at 357.
            sDataX = LPos + 360.0F
            sDataY = TPos + 327.0F
            grfx.DrawString(sLine, prFontData, btBrush, sDataX, sDataY)
            '=========================================================================================
            'Line 7 - Preparer Fax
            '=========================================================================================
            sLine = pr_PrArgs.RpXML.SelectSingleNode("//Preparer/Fax").InnerText.ToUpper
            ' The fax number is cleaned like the phone number above, but drawn at the FAX NUMBER
            ' area code column.
            sLine = sLine.Replace("(", "")
            sLine = sLine.Replace(")", "")
            sLine = sLine.Replace(" ", "")
            sLine = sLine.Replace("-", "")
            '=====================================
            If sLine.Length = 10 Then
                sLine = sLine.Substring(0, 3) & " " & sLine.Substring(3)
            End If
            sDataX = LPos + 425.0F
            sDataY = TPos + 392.0F
            grfx.DrawString(sLine, prFontData, btBrush, sDataX, sDataY)
            '=========================================================================================
            'Line 7 - Preparation Date
            '=========================================================================================
            sLine = Format(Today, "MMddyy")
            ' The preparation date is the machine's current date at print time, not a value from
            ' the report, so reprinting on another day changes it.
            sDataX = LPos + 705.0F
            sDataY = TPos + 392.0F
            grfx.DrawString(sLine, prFontData, btBrush, sDataX, sDataY)
            '=========================================================================================
        End If

        'Line 9
        '=========================================================================================
        If pr_PrArgs.IsDisplayed Or bBody Then

            sLine = pr_PrArgs.RpXML.SelectSingleNode("//UIData/OfficerExemptAmount").InnerText.ToUpper
            ' Right alignment: the start X is 278 minus the measured width, so text 40 wide starts
            ' at LPos + 238 and ends on 278 whatever its length.
            sDataX = LPos + 278.0F - grfx.MeasureString(sLine, prFontData).Width
            sDataY = TPos + 497.0F
            grfx.DrawString(sLine, prFontData, btBrush, sDataX, sDataY)
        End If

        'Line 10
        '=========================================================================================
        If pr_PrArgs.IsDisplayed Or bBody Then
            sLine = pr_PrArgs.RpXML.SelectSingleNode("//UIData/OfficerExemptCount").InnerText.ToUpper
            ' The officer count ends at the same X 120 as the first month count, so the two values
            ' line up in one column.
            sDataX = LPos + 120.0F - grfx.MeasureString(sLine, prFontData).Width
            sDataY = TPos + 595.0F
            grfx.DrawString(sLine, prFontData, btBrush, sDataX, sDataY)
        End If

        If pr_PrArgs.IsDisplayed Or bBody Then
            'Line 11
            '=========================================================================================
            'Month 1
            '=========================================================================================
            sLine = pr_PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText.ToUpper
            ' The three month counts are right-aligned at 120, 202 and 284. That spacing of 82
            ' matches the 1ST/2ND/3RD MONTH labels placed 83 apart.
            sDataX = LPos + 120.0F - grfx.MeasureString(sLine, prFontData).Width
            ' All three month counts share TPos + 746, about 23 below the month labels at 723.
            sDataY = TPos + 746.0F
            grfx.DrawString(sLine, prFontData, btBrush, sDataX, sDataY)
            '=========================================================================================
            '=========================================================================================
            'Month 2
            '=========================================================================================
            sLine = pr_PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText.ToUpper
            sDataX = LPos + 202.0F - grfx.MeasureString(sLine, prFontData).Width
            sDataY = TPos + 746.0F
            grfx.DrawString(sLine, prFontData, btBrush, sDataX, sDataY)
            '=========================================================================================
            '=========================================================================================
            'Month 3
            '=========================================================================================
            sLine = pr_PrArgs.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText.ToUpper
            sDataX = LPos + 284.0F - grfx.MeasureString(sLine, prFontData).Width
            sDataY = TPos + 746.0F
            grfx.DrawString(sLine, prFontData, btBrush, sDataX, sDataY)
            '=========================================================================================

            'Line 12
            '=========================================================================================
            sLine = pr_PrArgs.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText.ToUpper
            ' Amounts are right-aligned on the 805 right margin, with the start X equal to 805
            ' minus the measured width. For example, text 60 wide starts at LPos + 745. The XML
            ' text is printed unchanged, with no number formatting or arithmetic. The totals the
            ' form describes (14 = 12 − 13, 17 = 15 + 16, 22 = 17 to 21) must already hold in the
            ' data.
            sDataX = LPos + 805.0F - grfx.MeasureString(sLine, prFontData).Width
            sDataY = TPos + 465.0F
            grfx.DrawString(sLine, prFontData, btBrush, sDataX, sDataY)
            '=========================================================================================
            'Line 13
            '=========================================================================================
            sLine = pr_PrArgs.RpXML.SelectSingleNode("//UIData/UI_ExcessWages").InnerText.ToUpper
            sDataX = LPos + 805.0F - grfx.MeasureString(sLine, prFontData).Width
            sDataY = TPos + 515.0F
            grfx.DrawString(sLine, prFontData, btBrush, sDataX, sDataY)
            '=========================================================================================

            'Line 14
            '=========================================================================================
            sLine = pr_PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText.ToUpper
            sDataX = LPos + 805.0F - grfx.MeasureString(sLine, prFontData).Width
            sDataY = TPos + 565.0F
            grfx.DrawString(sLine, prFontData, btBrush, sDataX, sDataY)
            '=========================================================================================

            'Line 15
            '=========================================================================================
            sLine = pr_PrArgs.RpXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText.ToUpper
            sDataX = LPos + 805.0F - grfx.MeasureString(sLine, prFontData).Width
            sDataY = TPos + 615.0F
            grfx.DrawString(sLine, prFontData, btBrush, sDataX, sDataY)
            '=========================================================================================

            'Line 16
            '=========================================================================================
            sLine = pr_PrArgs.RpXML.SelectSingleNode("//UIData/UI_EAFTaxDue").InnerText.ToUpper
            sDataX = LPos + 805.0F - grfx.MeasureString(sLine, prFontData).Width
            sDataY = TPos + 665.0F
            grfx.DrawString(sLine, prFontData, btBrush, sDataX, sDataY)
            '=========================================================================================

            'Line 17
            '=========================================================================================
            sLine = pr_PrArgs.RpXML.SelectSingleNode("//UIData/UI_Balance").InnerText.ToUpper
            sDataX = LPos + 805.0F - grfx.MeasureString(sLine, prFontData).Width
            sDataY = TPos + 715.0F
            grfx.DrawString(sLine, prFontData, btBrush, sDataX, sDataY)
            '=========================================================================================

            'Line 18
            '=========================================================================================
            sLine = pr_PrArgs.RpXML.SelectSingleNode("//UIData/UI_LatePaymentPenalty").InnerText.ToUpper
            sDataX = LPos + 805.0F - grfx.MeasureString(sLine, prFontData).Width
            sDataY = TPos + 761.0F
            grfx.DrawString(sLine, prFontData, btBrush, sDataX, sDataY)
            '=========================================================================================

            'Line 19
            '=========================================================================================
            sLine = pr_PrArgs.RpXML.SelectSingleNode("//UIData/UI_Interest").InnerText.ToUpper
            sDataX = LPos + 805.0F - grfx.MeasureString(sLine, prFontData).Width
            sDataY = TPos + 810.0F
            grfx.DrawString(sLine, prFontData, btBrush, sDataX, sDataY)
            '=========================================================================================

            'Line 20
            '=========================================================================================
            sLine = pr_PrArgs.RpXML.SelectSingleNode("//UIData/UI_LateReportPenalty").InnerText.ToUpper
            sDataX = LPos + 805.0F - grfx.MeasureString(sLine, prFontData).Width
            sDataY = TPos + 859.0F
            grfx.DrawString(sLine, prFontData, btBrush, sDataX, sDataY)
            '=========================================================================================

            'Line 21
            '=========================================================================================
            sLine = pr_PrArgs.RpXML.SelectSingleNode("//UIData/UI_PriorBalance").InnerText.ToUpper
            sDataX = LPos + 805.0F - grfx.MeasureString(sLine, prFontData).Width
            sDataY = TPos + 908.0F
            grfx.DrawString(sLine, prFontData, btBrush, sDataX, sDataY)
            '=========================================================================================

            'Line 22
            '=========================================================================================
            sLine = pr_PrArgs.RpXML.SelectSingleNode("//UIData/UI_TotalDue").InnerText.ToUpper
            sDataX = LPos + 805.0F - grfx.MeasureString(sLine, prFontData).Width
            sDataY = TPos + 957.0F
            grfx.DrawString(sLine, prFontData, btBrush, sDataX, sDataY)
            '=========================================================================================

            'Line 23
            '=========================================================================================
            sLine = pr_PrArgs.RpXML.SelectSingleNode("//UIData/UI_Remitted").InnerText.ToUpper
            sDataX = LPos + 805.0F - grfx.MeasureString(sLine, prFontData).Width
            sDataY = TPos + 1002.0F
            grfx.DrawString(sLine, prFontData, btBrush, sDataX, sDataY)
            '=========================================================================================
        End If

        ' This only drops the local reference. The Graphics object belongs to pr_PrArgs and is not
        ' disposed here.
        grfx = Nothing
    End Sub
#End Region

#Region "Print - Perf - 0906 - Page2"
    ''' <summary>
    ''' Draws one wage detail page (5208 B) from the Page node Print found. It uses the same origin
    ''' scheme as Print5208A, shifted 25 in both directions instead of 28/32, and the shift is
    ''' applied to the fields themselves.
    ''' </summary>
    Friend Sub Print5208B(ByVal au_Node As XmlNode)
        '================================Variable Initializing============================================
        'Page Margin = plx to plx+805
        LMargin = LMargin - 25.0F
        ' As in Print5208A, all four shifts happen before the permission check, so the
        ' no-permission output is drawn at the shifted origin too.
        TMargin = TMargin - 25.0F
        LPos = LPos - 25.0F
        TPos = TPos - 25.0F

        ' pnRect draws the banner box, and pnLine1 draws the corner marks.
        Dim pnRect, pnLine, pnLine1 As Pen
        ' This local brush hides the btBrush member that Print5208A draws with. Everything on the
        ' wage detail page uses this solid black brush instead.
        Dim btBrush As Brush

        pnRect = New Pen(Color.Black)

        pnLine = New Pen(Color.Black)
        pnLine.DashStyle = Drawing2D.DashStyle.Dot

        ' pnLine1 is a separate pen, so widening it does not affect the thin pen used for the
        ' banner box.
        pnLine1 = New Pen(Color.Black)
        ' The 3.5-wide pen draws the heavy corner marks at the four corners of the wage detail
        ' page.
        pnLine1.Width = 3.5

        ' The brush is created on each call and used for every string this method draws.
        btBrush = New SolidBrush(Color.Black)

        Dim xnEmp As XmlNode
        Dim sLine As String
        ' sngX and sngY are reused for every position. In the employee loop, sngY holds the top of
        ' the current band.
        Dim sngX, sngY As Single

        Dim grfx As Graphics
        grfx = pr_PrArgs.Graphics
        '=================================================================================================

        If Not Permission Then
            ' This is the same no-permission output as on the primary page, with the position
            ' Header returns passed to NoPermission.
            sngY = Header("", "", "None")
            sngX = LPos
            NoPermission(sngX, sngY)
            Exit Sub
        End If

        ' Form pass for the wage detail page. Everything here is placed from LMargin/TMargin.
        If pr_PrArgs.IsDisplayed Or bAll Then
            '=================================================================================================
            ' Draw Corner Marks and Banner
            '=================================================================================================
            sngX = LMargin + 27.0F
            sngY = TMargin + 25.0F
            ' Top-left corner mark: a 40-unit stroke right from (27, 25) and a 40-unit stroke down
            ' that starts one unit off, at (28, 24), so the thick strokes overlap at the corner.
            grfx.DrawLine(pnLine1, sngX, sngY, sngX + 40.0F, sngY)
            grfx.DrawLine(pnLine1, sngX + 1.0F, sngY - 1.0F, sngX, sngY + 39.0F)

            sngX = LMargin + 208.0F
            sngY = TMargin + 25.0F
            ' The banner box spans X 208 to 628 and Y 25 to 57. Its text starts 7 in and 5 down,
            ' at (215, 30).
            grfx.DrawRectangle(pnRect, sngX, sngY, 420.0F, 32.0F)

            Dim oldFont As Font
            oldFont = New Font("Arial", 14.2, FontStyle.Bold Or FontStyle.Italic)
            sngX = LMargin + 215.0F
            sngY = TMargin + 30.0F
            grfx.DrawString("To file electronically visit efile.go2ui.com", oldFont, btBrush, sngX, sngY)

            '=================================================================================================
            sngX = LMargin + 822.0F
            sngY = TMargin + 25.0F

            ' Top-right corner mark: a stroke from X 782 to 822 and a vertical stroke down to Y
            ' 64, mirroring the top-left mark.
            grfx.DrawLine(pnLine1, sngX - 40.0F, sngY, sngX, sngY)
            grfx.DrawLine(pnLine1, sngX - 1.0F, sngY - 1.0F, sngX, sngY + 39.0F)

            ' The logo's white background is made transparent, as with the seal on the primary
            ' page.
            Dim img As New System.Drawing.Bitmap(My.Resources.WA_ESD_Logo)

            img.MakeTransparent(Color.White) 'Make the background color transparent
            sngX = LMargin + 70.0F
            sngY = TMargin + 50.0F
            ' The logo is drawn at 50 by 50 scaled to 50 wide and 33 tall, to the left of the
            ' three stacked department lines at X 125.
            grfx.DrawImage(img, sngX, sngY, 50.0F, 33.0F)
            img.Dispose()
            '=================================================================================================
            ' Draw Department Logo
            '=================================================================================================
            oldFont = New Font("Arial", 7.2, FontStyle.Bold)
            sngX = LMargin + 125.0F
            sngY = TMargin + 50.0F
            grfx.DrawString("Employment", oldFont, btBrush, sngX, sngY)
            sngX = LMargin + 125.0F
            sngY = TMargin + 63.0F
            grfx.DrawString("Security", oldFont, btBrush, sngX, sngY)
            sngX = LMargin + 125.0F
            sngY = TMargin + 76.0F
            ' The three name lines are 13 apart (Y 50, 63 and 76), with a 4.8-point state line
            ' under them at 90.
            grfx.DrawString("Department", oldFont, btBrush, sngX, sngY)
            oldFont = New Font("Arial", 4.8, FontStyle.Regular)
            sngX = LMargin + 125.0F
            sngY = TMargin + 90.0F
            grfx.DrawString("WASHINGTON STATE", oldFont, btBrush, sngX, sngY)
            '=================================================================================================
            oldFont = New Font("Arial", 17.2, FontStyle.Bold)
            sngX = LMargin + 210.0F
            sngY = TMargin + 62.0F
            ' The report title at X 210 sits below the banner, and the form number is placed on
            ' the same row at X 555.
            grfx.DrawString("Quarterly Wage Detail Report", oldFont, btBrush, sngX, sngY)
            oldFont = New Font("Arial", 8.5, FontStyle.Regular)
            sngX = LMargin + 555.0F
            sngY = TMargin + 72.0F
            grfx.DrawString("(Form 5208B)", oldFont, btBrush, sngX, sngY)
            oldFont = New Font("Arial", 8, FontStyle.Regular)
            sngX = LMargin + 50.0F
            sngY = TMargin + 111.0F
            grfx.DrawString("See instructions on back of 5208A", oldFont, btBrush, sngX, sngY)
            sngX = LMargin + 50.0F
            sngY = TMargin + 124.0F
            grfx.DrawString("All capital letters and black ink required", oldFont, btBrush, sngX, sngY)
            sngX = LMargin + 50.0F
            sngY = TMargin + 137.0F
            ' The three instruction lines are 13 apart, from Y 111 to 137, in the left column at X
            ' 50.
            grfx.DrawString("Do not submit copies - Use originals only", oldFont, btBrush, sngX, sngY)

            'Business Information - right box
            '=========================================================================================
            'Line 1 - Qtr Ending Date (MMDDYY)
            oldFont = New Font("Arial", 7, FontStyle.Bold)
            sngX = LMargin + 588.0F
            sngY = TMargin + 100.0F
            ' Labels 1, 3 and 6 form the right column at X 588. The header pass draws their values
            ' at LPos + 600.
            grfx.DrawString("1) QTR ENDING DATE (MMDDYY)", oldFont, btBrush, sngX, sngY)

            'Line 2 - Business
            sngX = LMargin + 50.0F
            sngY = TMargin + 152.0F
            grfx.DrawString("2) BUSINESS NAME", oldFont, btBrush, sngX, sngY)

            sngX = LMargin + 588.0F
            sngY = TMargin + 152.0F
            grfx.DrawString("3) ES REFERENCE NUMBER", oldFont, btBrush, sngX, sngY)

            '4, 5, 6
            sngX = LMargin + 50.0F
            sngY = TMargin + 210.0F
            ' Labels 4 and 5 sit at Y 210 and their values at TPos + 235. Label 2 sits at 152 and
            ' its value at TPos + 180.
            grfx.DrawString("4) FEDERAL ID NUMBER", oldFont, btBrush, sngX, sngY)

            sngX = LMargin + 280.0F
            sngY = TMargin + 210.0F
            grfx.DrawString("5) UBI NUMBER", oldFont, btBrush, sngX, sngY)

            sngX = LMargin + 588.0F
            sngY = TMargin + 210.0F
            grfx.DrawString("6) DUE DATE (MMDDYY)", oldFont, btBrush, sngX, sngY)
            '=========================================================================================
            'Employee rows
            sngX = LMargin + 30.0F
            ' The row letters mark six employee bands 112 apart, from 314 to 874 below TMargin.
            sngY = TMargin + 314.0F
            grfx.DrawString("A)", oldFont, btBrush, sngX, sngY)
            sngX = LMargin + 30.0F
            sngY = TMargin + 426.0F
            grfx.DrawString("B)", oldFont, btBrush, sngX, sngY)
            sngX = LMargin + 30.0F
            sngY = TMargin + 538.0F
            grfx.DrawString("C)", oldFont, btBrush, sngX, sngY)
            sngX = LMargin + 30.0F
            sngY = TMargin + 650.0F
            grfx.DrawString("D)", oldFont, btBrush, sngX, sngY)
            sngX = LMargin + 30.0F
            sngY = TMargin + 762.0F
            grfx.DrawString("E)", oldFont, btBrush, sngX, sngY)
            sngX = LMargin + 30.0F
            sngY = TMargin + 874.0F
            grfx.DrawString("F)", oldFont, btBrush, sngX, sngY)

            '=======================================================
            'Footer
            oldFont = New Font("Arial", 6, FontStyle.Regular)
            sngX = LMargin + 25.0F
            sngY = TMargin + 985.0F
            grfx.DrawString("EMS 5208 B (Rev. 12/05)", oldFont, btBrush, sngX, sngY)
            sngX = LMargin + 25.0F
            sngY = TMargin + 995.0F
            grfx.DrawString("CC 7540-032-820", oldFont, btBrush, sngX, sngY)

            oldFont = New Font("Arial", 8, FontStyle.Bold)
            sngX = LMargin + 282.0F
            sngY = TMargin + 985.0F
            grfx.DrawString("Total Gross Wages paid to ALL employees", oldFont, btBrush, sngX, sngY)
            'Line 11
            sngX = LMargin + 282.0F
            sngY = TMargin + 998.0F
            grfx.DrawString("must equal line 12 on Quarterly Tax Report", oldFont, btBrush, sngX, sngY)


            oldFont = New Font("Arial", 12, FontStyle.Bold)
            sngX = LMargin + 593.0F
            sngY = TMargin + 1005.0F
            ' The dollar sign sits just left of the page total drawn at TPos + 1003.
            grfx.DrawString("$", oldFont, btBrush, sngX, sngY)

            sngX = LMargin + 27.0F
            sngY = TMargin + 1078.0F
            ' Bottom-left corner mark: a stroke up 38 from Y 1078 and a 40-unit stroke right along
            ' Y 1077, closing the frame the top marks start.
            grfx.DrawLine(pnLine1, sngX + 1.0F, sngY - 38.0F, sngX, sngY)
            grfx.DrawLine(pnLine1, sngX, sngY - 1.0F, sngX + 40.0F, sngY - 1.0F)

            sngX = LMargin + 822.0F
            sngY = TMargin + 1078.0F
            ' Bottom-right corner mark at X 822, built like the bottom-left one, so the four marks
            ' bound X 27 to 822 and Y 25 to 1078.
            grfx.DrawLine(pnLine1, sngX, sngY - 38.0F, sngX, sngY)
            grfx.DrawLine(pnLine1, sngX - 40.0F, sngY - 1.0F, sngX, sngY - 1.0F)

            oldFont = New Font("Arial", 7, FontStyle.Regular)
            sngX = LMargin + 380.0F
            sngY = TMargin + 1065.0F
            ' The tag line is drawn at Y 1065 here, a little higher than the 1070 used on the
            ' primary page.
            grfx.DrawString("RenbeTixB 1-0906", oldFont, btBrush, sngX, sngY)
            '========================================================================================
        End If

        ' Header pass. Each value is read with a // path from report-wide elements, so every wage
        ' detail page repeats the same company and period data.
        If pr_PrArgs.IsDisplayed Or bHead Then
            'Line 1 - Qtr Ending date
            '=========================================================================================
            sLine = Format(CDate(pr_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText), "MMddyy")
            ' The quarter-ending date goes through CDate and "MMddyy" just as on the primary page,
            ' giving six digits that throw if the text is not a date.
            sngX = LPos + 600.0F
            sngY = TPos + 125.0F
            grfx.DrawString(sLine, prFontData, btBrush, sngX, sngY)
            '=======================================================
            'Line 2 - Business Name
            '=========================================================================================
            sLine = pr_PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
            ' Same 24-character limit as the name on the 5208 A page.
            If sLine.Length > 24 Then sLine = sLine.Substring(0, 24)

            sngX = LPos + 60.0F
            sngY = TPos + 180.0F
            grfx.DrawString(sLine, prFontData, btBrush, sngX, sngY)
            '=======================================================
            'Line 3 - ES Reference Number
            '=========================================================================================
            sLine = pr_PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText.ToUpper
            sLine = sLine.Replace("-", " ")
            sLine = sLine.Replace("/", " ")
            ' The ES reference value goes in the right column at LPos + 600, under label 3.
            sngX = LPos + 600.0F
            sngY = TPos + 180.0F
            grfx.DrawString(sLine, prFontData, btBrush, sngX, sngY)
            '=========================================================================================
            'Line 4 - Federal ID #
            '=========================================================================================
            sLine = pr_PrArgs.RpXML.SelectSingleNode("//Company/FEIN").InnerText
            sLine = sLine.Replace("-", " ")
            ' As on the primary page, the FEIN has only its dashes replaced and is not uppercased.
            sngX = LPos + 60.0F
            sngY = TPos + 235.0F
            grfx.DrawString(sLine, prFontData, btBrush, sngX, sngY)

            'Line 5 - UBI Number
            '=========================================================================================
            sLine = pr_PrArgs.RpXML.SelectSingleNode("//Company/StateAccountWH").InnerText.ToUpper
            sLine = sLine.Replace("-", " ")
            sLine = sLine.Replace("/", " ")
            ' The UBI value starts at LPos + 290, just right of its label at 280.
            sngX = LPos + 290.0F
            sngY = TPos + 235.0F
            grfx.DrawString(sLine, prFontData, btBrush, sngX, sngY)
            '=========================================================================================
            'Line 6 - Due date
            '=========================================================================================
            sLine = Format(CDate(pr_PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText), "MMddyy")
            ' The due date goes in the right column at LPos + 600, in the same six-digit form.
            sngX = LPos + 600.0F
            sngY = TPos + 235.0F
            grfx.DrawString(sLine, prFontData, btBrush, sngX, sngY)
            '=========================================================================================
        End If

        'Data - detail lines for each employee
        '=========================================================================================
        If pr_PrArgs.IsDisplayed Or bBody Then
            Dim i As Integer
            ' i counts the employees drawn so far on this page and sets the band for the next one.
            i = 0
            ' Only direct Employee children of this page node are read, in document order, and
            ' that order fixes which band each one fills. Every Employee must contain LastName,
            ' Suffix, SSAN, FirstName, MiddleName, Hours and UIWages elements, even if empty. A
            ' missing one makes SelectSingleNode return Nothing, and reading InnerText on it
            ' throws.
            For Each xnEmp In au_Node.SelectNodes("Employee")
                ' Each employee takes a band 112.5 units tall, starting 322 below TPos. For
                ' example, i = 0 gives TPos + 322, i = 2 gives TPos + 547, and i = 5 gives TPos +
                ' 884.5. The row letters A) to F) are drawn 112 apart from 314, so the data drifts
                ' 0.5 per row against them, 2.5 by row F. The form has six bands. Nothing here
                ' stops at six, so a seventh Employee node (i = 6) would land at TPos + 997, on
                ' top of the page total at 1003. Each Page node must carry at most six Employee
                ' children.
                sngY = TPos + 322.0F + i * 112.5F
                'Line 1
                '=========================================================================================
                'Last Name
                '=========================================================================================
                sLine = xnEmp.SelectSingleNode("LastName").InnerText.Trim.ToUpper
                ' Field limits per employee row: last name 20, suffix 4, first name 15 and middle
                ' initial 1 characters. Longer values are cut, not wrapped.
                If sLine.Length > 20 Then sLine = sLine.Substring(0, 20)
                ' Last name, suffix and SSAN share the band's first line at sngY, at X 60, 480 and
                ' 610.
                sngX = LPos + 60.0F
                grfx.DrawString(sLine, prFontData, btBrush, sngX, sngY)
                '=========================================================================================
                'Suffix
                sLine = xnEmp.SelectSingleNode("Suffix").InnerText.Trim.ToUpper
                ' The suffix is cut to 4 characters, so "JUNIOR" prints as "JUNI".
                If sLine.Length > 4 Then sLine = sLine.Substring(0, 4)
                sngX = LPos + 480.0F
                grfx.DrawString(sLine, prFontData, btBrush, sngX, sngY)
                '=========================================================================================
                'SSAN
                '=========================================================================================
                sLine = xnEmp.SelectSingleNode("SSAN").InnerText
                ' The SSAN keeps its length with dashes turned into spaces. It is not trimmed,
                ' uppercased or cut.
                sLine = sLine.Replace("-", " ")
                sngX = LPos + 610.0F
                ' Unlike the name fields, no length cut is applied, so a long SSAN runs past X 610
                ' as far as its text goes.
                grfx.DrawString(sLine, prFontData, btBrush, sngX, sngY)
                '=========================================================================================
                'Line 2
                '=========================================================================================
                'First Name
                '=========================================================================================
                sLine = xnEmp.SelectSingleNode("FirstName").InnerText.Trim.ToUpper
                ' The first name is cut to 15 characters, five fewer than the last name.
                If sLine.Length > 15 Then sLine = sLine.Substring(0, 15)
                ' For i = 0 the second line lands at TPos + 370, which is 322 + 48.
                sngX = LPos + 60.0F

                ' The second line of each employee band is drawn 48 below the first.
                grfx.DrawString(sLine, prFontData, btBrush, sngX, sngY + 48.0F)
                '=========================================================================================
                'MI
                '=========================================================================================
                sLine = xnEmp.SelectSingleNode("MiddleName").InnerText.Trim.ToUpper
                ' Only the first character of the middle name is printed, as the middle initial.
                If sLine.Length > 1 Then sLine = sLine.Substring(0, 1)
                sngX = LPos + 380.0F
                ' The middle initial goes at X 380 on the second line. An empty MiddleName draws
                ' nothing visible.
                grfx.DrawString(sLine, prFontData, btBrush, sngX, sngY + 48.0F)
                '=========================================================================================
                'Total - Hours paid
                '=========================================================================================
                sLine = xnEmp.SelectSingleNode("Hours").InnerText
                ' Hours are right-aligned at LPos + 515. Wages and the page total are
                ' right-aligned at LPos + 800, not the 805 used on the tax report page.
                sngX = LPos + 515.0F - grfx.MeasureString(sLine, prFontData).Width
                ' The hours text is printed as stored, with no number formatting. Its right edge
                ' stays at LPos + 515 whatever its length.
                grfx.DrawString(sLine, prFontData, btBrush, sngX, sngY + 48.0F)
                '=========================================================================================
                'Total paid amount by each employee 
                '=========================================================================================
                sLine = xnEmp.SelectSingleNode("UIWages").InnerText
                ' For example, wages text 55 wide starts at LPos + 745 so that it ends on 800.
                sngX = LPos + 800.0F - grfx.MeasureString(sLine, prFontData).Width
                ' Wages go on the second line at sngY + 48, the same row as first name, middle
                ' initial and hours.
                grfx.DrawString(sLine, prFontData, btBrush, sngX, sngY + 48.0F)

                ' The counter moves only after all seven fields of this employee are drawn, so the
                ' next Employee node gets the next band down.
                i += 1
            Next

            'Line 11
            '=========================================================================================
            'Total paid to all employees of this page
            '=========================================================================================
            sLine = pr_PrArgs.RpXML.SelectSingleNode("//Page[@Number=" & pr_PrArgs.Page & "]/UIWages").InnerText
            ' The page total comes from the UIWages element directly under this Page. Employee
            ' UIWages elements sit one level deeper and are not matched, and their amounts are not
            ' added here, so the XML must already hold their sum. A missing page-level UIWages
            ' throws.
            sngX = LPos + 800.0F - grfx.MeasureString(sLine, prFontData).Width
            ' The total sits at TPos + 1003, right of the dollar sign drawn at LMargin + 593 and
            ' 1005.
            sngY = TPos + 1003.0F
            grfx.DrawString(sLine, prFontData, btBrush, sngX, sngY)
            '=========================================================================================
        End If

        ' As on the primary page, only the local reference is cleared, and the Graphics object
        ' stays with pr_PrArgs.
        grfx = Nothing
    End Sub
#End Region
End Class
