' Renders one page of a quarterly wage and contribution report onto rpArgs.Graphics, reading every
' value from the XML document in rpArgs.RpXML. The constructor turns rpArgs.OutputType into three
' flags. Print then finds the page node for rpArgs.Page and passes control to PrintPrimaryFace or
' PrintContinuation, depending on the page's PageType text. Each of those two methods has a screen
' layout, with a header and columns scaled to the client width, and two overlay layouts that place
' bare values at fixed offsets for the form: the state copy and the EIM layout. Which layouts run
' depends on rpArgs.IsDisplayed and the flags, and every position builds on the LPos and TPos
' values shared with the base class.
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Xml

''' <summary>
''' Uses rpArgs, LPos, TPos, the margins, stdFont, stdBrush, SingleSpacing, LineHeight,
''' ClientAreaWidth, HasData, ShowHeader, ShowNoData and FormatText, none of which are declared
''' here; this class decides only where each value goes.
''' </summary>
Public Class cPrTX_SD_UID21
    Inherits cPrBase

    ''' <summary>
    ''' True only for OutputType 1, and it makes the screen layout run even when rpArgs.IsDisplayed
    ''' is False.
    ''' </summary>
    Private mblnDisplayed As Boolean
    ''' <summary>
    ''' True only for OutputType 2; when IsDisplayed is False it adds the state-copy fields
    ''' (account, name, address, period, due date and rates).
    ''' </summary>
    Private mblnStateCopy As Boolean
    ''' <summary>
    ''' True for OutputType 2 and 3; when IsDisplayed is False it adds the EIM fields: the amounts,
    ''' monthly counts, employee rows and totals.
    ''' </summary>
    Private mblnEIM As Boolean

    ''' <summary>
    ''' rpArgs is set before Initialize is called. Any OutputType other than 1, 2 or 3 leaves all
    ''' three flags at their default of False. Then, with IsDisplayed also False and HasData True,
    ''' no layout below runs and the page stays blank.
    ''' </summary>
    Public Sub New(ByVal au_PrArgs As PrArgsType)
        rpArgs = au_PrArgs
        Initialize()

        ' mblnDisplayed is True only when both overlay flags are False, and each overlay also
        ' requires IsDisplayed to be False. So a single call never draws the screen layout
        ' together with an overlay, while OutputType 2 draws both overlays onto the same page.
        Select Case rpArgs.OutputType
            Case 1
                mblnDisplayed = True
                mblnStateCopy = False
                mblnEIM = False
            Case 2
                mblnDisplayed = False
                mblnStateCopy = True
                mblnEIM = True
            Case 3
                mblnDisplayed = False
                mblnStateCopy = False
                mblnEIM = True
        End Select

    End Sub

    Public Sub Print()
        Dim PgNode As XmlNode
        Dim PageType As String

        ' The page number is placed straight into the XPath, so rpArgs.Page must match a Page
        ' element's Number attribute. With no match PgNode is Nothing and the next line throws
        ' NullReferenceException, as it also does when the page has no PageType child.
        PgNode = rpArgs.RpXML.SelectSingleNode("//Page[@Number=" & rpArgs.Page & "]")
        PageType = PgNode.SelectSingleNode("PageType").InnerText
        ' Any PageType other than Primary, including an empty one, goes to the continuation
        ' layout, which also receives the page node for its overlay.
        If PageType = "Primary" Then
            PrintPrimaryFace()
        Else
            PrintContinuation(PgNode)
        End If
    End Sub

    ''' <summary>
    ''' Draws the first face. On screen it shows the three monthly employee counts, the eleven
    ''' numbered amount lines and the page-1 employee list. On the form it adds the state-copy
    ''' header fields and the EIM amounts, counts, employee rows and totals. Every value lookup
    ''' reads InnerText directly, so a missing element throws NullReferenceException rather than
    ''' printing a blank.
    ''' </summary>
    Friend Sub PrintPrimaryFace()
        Dim EmpNode As XmlNode
        Dim ColPos(15) As Single
        Dim Padding As Single
        Dim ColWidth As Single
        Dim Y As Single
        Dim ClientLength As Single
        Dim intLeft As Single
        Dim intTop As Single
        Dim a As Integer
        Dim strSSAN As String
        Dim strName As String
        Dim strWages As String
        Dim strExWages As String
        Dim strText As String
        Dim Part1Labels() As String
        Dim Part1Values() As String
        Dim Part2Values() As String
        Dim objAddress As cPrAddress
        Dim intCount As Integer

        ' These four feed only the screen employee rows, and each row overwrites them.
        strSSAN = "" : strName = "" : strWages = "" : strExWages = ""

        ' All four margins grow before any drawing. Below, horizontal positions are offsets
        ' from LPos and vertical positions are offsets from TPos, both on
        ' screen and on the form.
        TopMargin += 10 : LeftMargin += 2 : LPos += 10 : TPos += 2

        With rpArgs.Graphics
            ' With no data, only a header with "None" and the no-data text are drawn before
            ' returning, and the margin shift above has already taken effect.
            If Not HasData Then
                intTop = ShowHeader("", "", "None")
                intLeft = LPos
                ShowNoData(intLeft, intTop)
                Exit Sub
            End If

            ' Or evaluates both sides, so either a display request from the caller or OutputType 1
            ' selects the screen layout.
            If rpArgs.IsDisplayed Or mblnDisplayed Then
                ' The scale factor shrinks column spacing on a client area narrower than 750. It
                ' is capped at 1, so wider areas keep the base spacing, and the fixed left offsets
                ' such as LPos+140 are never scaled. Example: a width of 600 gives 0.8, so
                ' ColPos(1) is LPos+140+336 = LPos+476 and each month column steps back 64.
                ClientLength = ClientAreaWidth / 750
                If ClientLength > 1 Then
                    ClientLength = 1
                End If
                'Left Column
                ColPos(0) = LPos + 140
                ColPos(1) = ColPos(0) + (420 * ClientLength)
                'Right Column
                ColPos(4) = ColPos(1)
                ' The 3rd Month column ends where the amount column ends, and each earlier
                ' month steps back 80. At scale 1, with R for LPos, the amounts and 3rd
                ' Month end at R+560, 2nd Month at R+480 and 1st Month at R+400.
                ColPos(3) = ColPos(4) - (80 * ClientLength)
                ColPos(2) = ColPos(3) - (80 * ClientLength)
                'Right Column Names
                ColPos(10) = LPos + 40
                ColPos(11) = ColPos(10) + (200 * ClientLength)
                ColPos(12) = ColPos(11) + (320 * ClientLength)
                ColPos(13) = ColPos(12) + (120 * ClientLength)
                ' ReDim takes upper bounds, so these arrays hold 3 and 11 entries, matching month
                ' indexes 0 to 2 and the For loop over 0 to 10.
                ReDim Part2Values(2)
                ReDim Part1Values(10)
                ReDim Part1Labels(10)
                ' Part2Values holds the monthly employee counts. Part1Values holds the amounts in
                ' the same order as the labels below, so index a pairs a label with its amount.
                Part2Values(0) = rpArgs.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText
                Part2Values(1) = rpArgs.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText
                Part2Values(2) = rpArgs.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText
                Part1Values(0) = rpArgs.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
                Part1Values(1) = rpArgs.RpXML.SelectSingleNode("//UIData/UI_ExcessWages").InnerText
                Part1Values(2) = rpArgs.RpXML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText
                Part1Values(3) = rpArgs.RpXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText
                Part1Values(4) = rpArgs.RpXML.SelectSingleNode("//UIData/UI_IF_Amount").InnerText
                Part1Values(5) = rpArgs.RpXML.SelectSingleNode("//UIData/UI_TotalTaxDue").InnerText
                Part1Values(6) = rpArgs.RpXML.SelectSingleNode("//UIData/UI_Adjustments").InnerText
                Part1Values(7) = rpArgs.RpXML.SelectSingleNode("//UIData/UI_Interest").InnerText
                Part1Values(8) = rpArgs.RpXML.SelectSingleNode("//UIData/UI_LateFilingPenalty").InnerText
                Part1Values(9) = rpArgs.RpXML.SelectSingleNode("//UIData/UI_LatePaymentPenalty").InnerText
                Part1Values(10) = rpArgs.RpXML.SelectSingleNode("//UIData/UI_TotalDue").InnerText

                Part1Labels(0) = "3. Total gross wages paid this quarter"
                ' Labels 4, 6 and 7 embed the wage base and the two rates read from UIData, so
                ' those elements must exist as well.
                Part1Labels(1) = "4. Wages in excess of " & rpArgs.RpXML.SelectSingleNode("//UIData/UI_Wagebase").InnerText
                Part1Labels(2) = "5. Taxable wages"
                Part1Labels(3) = "6. UI contribution rate " & rpArgs.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText & "% x line 5"
                Part1Labels(4) = "7. Investment fee rate " & rpArgs.RpXML.SelectSingleNode("//UIData/UI_IF_Rate").InnerText & "% x line 5"
                Part1Labels(5) = "8. Total due"
                Part1Labels(6) = "9. Adjustment from prior quarters"
                Part1Labels(7) = "10. Interest"
                Part1Labels(8) = "11. Penalty for late filing"
                Part1Labels(9) = "12. Penalty for late payment"
                Part1Labels(10) = "13. Total remittance"
                strText = rpArgs.RpXML.SelectSingleNode("//Company/Name").InnerText
                ' ShowHeader's return value serves as the first free vertical position. Y starts
                ' at 0, so it becomes that value plus 15.
                intTop = ShowHeader(strText, "", "")

                Y += intTop + 15
                strText = "1st Month"
                ' Each month heading is right-aligned on its column edge by subtracting its
                ' measured width from the edge. The counts below follow the same rule, so headings
                ' and digits line up on the right.
                ColWidth = .MeasureString(strText, stdFont).Width
                .DrawString("1st Month", stdFont, stdBrush, ColPos(2) - ColWidth, Y)
                strText = "2nd Month"
                ColWidth = .MeasureString(strText, stdFont).Width
                .DrawString("2nd Month", stdFont, stdBrush, ColPos(3) - ColWidth, Y)
                strText = "3rd Month"
                ColWidth = .MeasureString(strText, stdFont).Width
                .DrawString("3rd Month", stdFont, stdBrush, ColPos(4) - ColWidth, Y)
                Y += SingleSpacing
                .DrawString("1. Number of employees", stdFont, stdBrush, ColPos(0), Y)
                ColWidth = .MeasureString(Part2Values(0), stdFont).Width
                .DrawString(Part2Values(0), stdFont, stdBrush, ColPos(2) - ColWidth, Y)
                ColWidth = .MeasureString(Part2Values(1), stdFont).Width
                .DrawString(Part2Values(1), stdFont, stdBrush, ColPos(3) - ColWidth, Y)
                ColWidth = .MeasureString(Part2Values(2), stdFont).Width
                .DrawString(Part2Values(2), stdFont, stdBrush, ColPos(4) - ColWidth, Y)
                ' Amount lines are double-spaced, with each label starting at ColPos(0) and its
                ' value ending at ColPos(1).
                Y += SingleSpacing * 2
                For a = 0 To 10
                    Padding = LPos + 200
                    .DrawString(Part1Labels(a), stdFont, stdBrush, ColPos(0), Y)
                    ' ColWidth here holds an x position, not a width: the column edge minus the
                    ' value's measured width.
                    ColWidth = ColPos(1) - .MeasureString(Part1Values(a), stdFont).Width
                    .DrawString(Part1Values(a), stdFont, stdBrush, ColWidth, Y)
                    Y += SingleSpacing * 2
                Next
                Y += SingleSpacing
                ' A bold copy of stdFont is made for the column headings and disposed right after
                ' them.
                Dim fntBold As New Font(stdFont, FontStyle.Bold)
                .DrawString("Social Security", fntBold, stdBrush, ColPos(10), Y)
                .DrawString("Employee Name", fntBold, stdBrush, ColPos(11), Y)
                strText = "Gross Wages"
                ColWidth = ColPos(12) - .MeasureString(strText, fntBold).Width
                .DrawString(strText, fntBold, stdBrush, ColWidth, Y)
                strText = "Excess Wages"
                ColWidth = ColPos(13) - .MeasureString(strText, fntBold).Width
                .DrawString(strText, fntBold, stdBrush, ColWidth, Y)
                fntBold.Dispose()
                ' The gap under the bold headings is 1.2 line heights before the double-spaced
                ' rows begin.
                Y += LineHeight * 1.2

                ' Employees are read from page 1 whatever rpArgs.Page holds. Each row needs all
                ' five children: SSAN, LastName, FirstName, UIWages and UIExcessWages.
                If Not IsNothing(rpArgs.RpXML.SelectSingleNode("//Page[@Number=1]/Employee")) Then
                    Dim EmployeeNodes As XmlNodeList = rpArgs.RpXML.SelectNodes("//Page[@Number=1]/Employee")
                    For Each EmpNode In EmployeeNodes
                        strSSAN = EmpNode.SelectSingleNode("SSAN").InnerText
                        ' On screen, names print as last name, comma, first name with their case
                        ' unchanged, unlike the upper-cased form rows below.
                        strName = EmpNode.SelectSingleNode("LastName").InnerText & ", " & _
                                    EmpNode.SelectSingleNode("FirstName").InnerText
                        strWages = EmpNode.SelectSingleNode("UIWages").InnerText
                        strExWages = EmpNode.SelectSingleNode("UIExcessWages").InnerText
                        .DrawString(strSSAN, stdFont, stdBrush, ColPos(10), Y)
                        .DrawString(strName, stdFont, stdBrush, ColPos(11), Y)
                        ColWidth = ColPos(12) - .MeasureString(strWages, stdFont).Width
                        .DrawString(strWages, stdFont, stdBrush, ColWidth, Y)
                        ColWidth = ColPos(13) - .MeasureString(strExWages, stdFont).Width
                        .DrawString(strExWages, stdFont, stdBrush, ColWidth, Y)
                        Y += SingleSpacing * 2
                    Next
                End If
            End If

            ' Not binds tighter than And, so this reads (Not IsDisplayed) And mblnStateCopy, and
            ' the state-copy fields go only to the form, never to the screen.
            If Not rpArgs.IsDisplayed And mblnStateCopy Then
                ' The state-copy fields sit at fixed, unscaled offsets from LPos and TPos, so only
                ' the margins move them.
                strText = rpArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
                intLeft = LPos + 220
                intTop = TPos + 58
                rpArgs.Graphics.DrawString(strText, stdFont, stdBrush, intLeft, intTop)

                ' The company name is upper-cased and passed through FormatText with 360 and
                ' stdFont before drawing. The address lines below get the same treatment at the
                ' same left edge.
                strText = rpArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
                strText = FormatText(strText, 360, stdFont)
                intLeft = LPos + 20
                intTop = TPos + 88
                rpArgs.Graphics.DrawString(strText, stdFont, stdBrush, intLeft, intTop)

                ' If Lines is an empty array, GetUpperBound(0) is -1 and the loop draws nothing.
                objAddress = New cPrAddress(rpArgs.RpXML.SelectSingleNode("//Company"))
                ' Address line i sits (i+1) SingleSpacings below the name row. With
                ' SingleSpacing 15, the first line lands at TPos+103 and the second at
                ' +118.
                For intCount = 0 To objAddress.Lines.GetUpperBound(0)
                    strText = FormatText(objAddress.Lines(intCount).ToUpper, 360, stdFont)
                    intLeft = LPos + 20
                    intTop = TPos + 88 + (SingleSpacing * (intCount + 1))
                    rpArgs.Graphics.DrawString(strText, stdFont, stdBrush, intLeft, intTop)
                Next

                ' The period is the quarter text followed by the year's third and fourth
                ' characters, which are the last two digits of a four-character year. A year
                ' shorter than four characters throws ArgumentOutOfRangeException.
                strText = rpArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
                strText &= rpArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText.Substring(2, 2)
                intLeft = LPos + 50
                intTop = TPos + 251
                rpArgs.Graphics.DrawString(strText, stdFont, stdBrush, intLeft, intTop)

                Dim DateDue As Date
                ' The implicit conversion parses the text as a date under the current culture, and
                ' text that does not parse throws InvalidCastException. In the format string, "/"
                ' stands for the culture's date separator.
                DateDue = rpArgs.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText
                strText = Format(DateDue, "MM/dd/yyyy")
                intLeft = LPos + 240
                intTop = TPos + 251
                rpArgs.Graphics.DrawString(strText, stdFont, stdBrush, intLeft, intTop)

                ' Both rates are right-aligned on LPos+582, at TPos+191 and +227. These are the
                ' same rows where the EIM layout prints the tax and fee amounts.
                strText = rpArgs.RpXML.SelectSingleNode("//UIData/UI_Rate").InnerText
                intLeft = LPos + 582 - rpArgs.Graphics.MeasureString(strText, stdFont).Width
                intTop = TPos + 191
                rpArgs.Graphics.DrawString(strText, stdFont, stdBrush, intLeft, intTop)

                strText = rpArgs.RpXML.SelectSingleNode("//UIData/UI_IF_Rate").InnerText
                intLeft = LPos + 582 - rpArgs.Graphics.MeasureString(strText, stdFont).Width
                intTop = TPos + 227
                rpArgs.Graphics.DrawString(strText, stdFont, stdBrush, intLeft, intTop)

            End If

            ' This uses the same precedence as the state-copy test, and with OutputType 2 both
            ' overlays draw onto the same page.
            If Not rpArgs.IsDisplayed And mblnEIM Then

                ' The three monthly counts share this one row and are right-aligned at LPos+120,
                ' +232 and +342.
                intTop = TPos + 355

                strText = rpArgs.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText
                intLeft = LPos + 120 - rpArgs.Graphics.MeasureString(strText, stdFont).Width
                rpArgs.Graphics.DrawString(strText, stdFont, stdBrush, intLeft, intTop)

                strText = rpArgs.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText
                intLeft = LPos + 232 - rpArgs.Graphics.MeasureString(strText, stdFont).Width
                rpArgs.Graphics.DrawString(strText, stdFont, stdBrush, intLeft, intTop)

                strText = rpArgs.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText
                intLeft = LPos + 342 - rpArgs.Graphics.MeasureString(strText, stdFont).Width
                rpArgs.Graphics.DrawString(strText, stdFont, stdBrush, intLeft, intTop)


                ' CBool accepts "True" or "False" text, or a number where nonzero means True. Any
                ' other text throws InvalidCastException.
                If CBool(rpArgs.RpXML.SelectSingleNode("//UIData/MultipleLocations").InnerText) Then
                    intLeft = LPos + 256  'left
                Else
                    intLeft = LPos + 340 'right
                End If
                intTop = TPos + 384
                rpArgs.Graphics.DrawString("X", stdFont, stdBrush, intLeft, intTop)

                ' Each UIData amount is right-aligned on LPos+772. They step down from TPos+109 to
                ' TPos+384 in the same order as the numbered labels of the screen layout.
                strText = rpArgs.RpXML.SelectSingleNode("//UIData/UI_SubjectWages").InnerText
                intLeft = LPos + 772 - rpArgs.Graphics.MeasureString(strText, stdFont).Width
                intTop = TPos + 109
                rpArgs.Graphics.DrawString(strText, stdFont, stdBrush, intLeft, intTop)

                strText = rpArgs.RpXML.SelectSingleNode("//UIData/UI_ExcessWages").InnerText
                intLeft = LPos + 772 - rpArgs.Graphics.MeasureString(strText, stdFont).Width
                intTop = TPos + 133
                rpArgs.Graphics.DrawString(strText, stdFont, stdBrush, intLeft, intTop)

                strText = rpArgs.RpXML.SelectSingleNode("//UIData/UI_TaxableWages").InnerText
                intLeft = LPos + 772 - rpArgs.Graphics.MeasureString(strText, stdFont).Width
                intTop = TPos + 158
                rpArgs.Graphics.DrawString(strText, stdFont, stdBrush, intLeft, intTop)

                strText = rpArgs.RpXML.SelectSingleNode("//UIData/UI_TaxDue").InnerText
                intLeft = LPos + 772 - rpArgs.Graphics.MeasureString(strText, stdFont).Width
                intTop = TPos + 191
                rpArgs.Graphics.DrawString(strText, stdFont, stdBrush, intLeft, intTop)

                strText = rpArgs.RpXML.SelectSingleNode("//UIData/UI_IF_Amount").InnerText
                intLeft = LPos + 772 - rpArgs.Graphics.MeasureString(strText, stdFont).Width
                intTop = TPos + 227
                rpArgs.Graphics.DrawString(strText, stdFont, stdBrush, intLeft, intTop)

                strText = rpArgs.RpXML.SelectSingleNode("//UIData/UI_TotalTaxDue").InnerText
                intLeft = LPos + 772 - rpArgs.Graphics.MeasureString(strText, stdFont).Width
                intTop = TPos + 259
                rpArgs.Graphics.DrawString(strText, stdFont, stdBrush, intLeft, intTop)

                strText = rpArgs.RpXML.SelectSingleNode("//UIData/UI_Adjustments").InnerText
                intLeft = LPos + 772 - rpArgs.Graphics.MeasureString(strText, stdFont).Width
                intTop = TPos + 286
                rpArgs.Graphics.DrawString(strText, stdFont, stdBrush, intLeft, intTop)

                strText = rpArgs.RpXML.SelectSingleNode("//UIData/UI_Interest").InnerText
                intLeft = LPos + 772 - rpArgs.Graphics.MeasureString(strText, stdFont).Width
                intTop = TPos + 309
                rpArgs.Graphics.DrawString(strText, stdFont, stdBrush, intLeft, intTop)

                strText = rpArgs.RpXML.SelectSingleNode("//UIData/UI_LateFilingPenalty").InnerText
                intLeft = LPos + 772 - rpArgs.Graphics.MeasureString(strText, stdFont).Width
                intTop = TPos + 335
                rpArgs.Graphics.DrawString(strText, stdFont, stdBrush, intLeft, intTop)

                strText = rpArgs.RpXML.SelectSingleNode("//UIData/UI_LatePaymentPenalty").InnerText
                intLeft = LPos + 772 - rpArgs.Graphics.MeasureString(strText, stdFont).Width
                intTop = TPos + 359
                rpArgs.Graphics.DrawString(strText, stdFont, stdBrush, intLeft, intTop)

                strText = rpArgs.RpXML.SelectSingleNode("//UIData/UI_TotalDue").InnerText
                intLeft = LPos + 772 - rpArgs.Graphics.MeasureString(strText, stdFont).Width
                intTop = TPos + 384
                rpArgs.Graphics.DrawString(strText, stdFont, stdBrush, intLeft, intTop)

                ' Form rows sit 49.5 apart starting at TPos+454, and intTop is a Single, so the
                ' half units are kept: row 0 lands at +454, row 1 at +503.5 and row 2 at +553.
                If Not IsNothing(rpArgs.RpXML.SelectSingleNode("//Page[@Number=1]/Employee")) Then
                    Dim intTemp As Integer = 0
                    Dim EmployeeNodes As XmlNodeList = rpArgs.RpXML.SelectNodes("//Page[@Number=1]/Employee")
                    For Each EmpNode In EmployeeNodes
                        intTop = TPos + 454 + (intTemp * 49.5F)
                        ' Dashes in the SSAN become spaces, which keeps its character count, so
                        ' "aaa-bb-cccc" prints as "aaa bb cccc".
                        strText = EmpNode.SelectSingleNode("SSAN").InnerText.Replace("-", " ")
                        intLeft = LPos + 30
                        rpArgs.Graphics.DrawString(strText, stdFont, stdBrush, intLeft, intTop)

                        strText = EmpNode.SelectSingleNode("LastName").InnerText & ", " & EmpNode.SelectSingleNode("FirstName").InnerText
                        strText = strText.ToUpper
                        intLeft = LPos + 230
                        rpArgs.Graphics.DrawString(strText, stdFont, stdBrush, intLeft, intTop)

                        strText = EmpNode.SelectSingleNode("UIWages").InnerText
                        ' Per-row gross wages end at LPos+595 and excess wages at +770, two units
                        ' left of the amount column above.
                        intLeft = LPos + 595 - rpArgs.Graphics.MeasureString(strText, stdFont).Width
                        rpArgs.Graphics.DrawString(strText, stdFont, stdBrush, intLeft, intTop)

                        strText = EmpNode.SelectSingleNode("UIExcessWages").InnerText
                        intLeft = LPos + 770 - rpArgs.Graphics.MeasureString(strText, stdFont).Width
                        rpArgs.Graphics.DrawString(strText, stdFont, stdBrush, intLeft, intTop)
                        intTemp += 1
                    Next
                End If

                ' Page-1 totals print at TPos+954 and the whole-list totals from WageList at
                ' +1000. Gross totals end at +545, left of the row edge at +595.
                strText = rpArgs.RpXML.SelectSingleNode("//Page[@Number=1]/UIWages").InnerText
                intLeft = LPos + 545 - rpArgs.Graphics.MeasureString(strText, stdFont).Width
                intTop = TPos + 954
                rpArgs.Graphics.DrawString(strText, stdFont, stdBrush, intLeft, intTop)

                strText = rpArgs.RpXML.SelectSingleNode("//Page[@Number=1]/UIExcessWages").InnerText
                intLeft = LPos + 770 - rpArgs.Graphics.MeasureString(strText, stdFont).Width
                intTop = TPos + 954
                rpArgs.Graphics.DrawString(strText, stdFont, stdBrush, intLeft, intTop)

                strText = rpArgs.RpXML.SelectSingleNode("//WageList/UIWages").InnerText
                intLeft = LPos + 545 - rpArgs.Graphics.MeasureString(strText, stdFont).Width
                intTop = TPos + 1000
                rpArgs.Graphics.DrawString(strText, stdFont, stdBrush, intLeft, intTop)

                strText = rpArgs.RpXML.SelectSingleNode("//WageList/UIExcessWages").InnerText
                intLeft = LPos + 770 - rpArgs.Graphics.MeasureString(strText, stdFont).Width
                intTop = TPos + 1000
                rpArgs.Graphics.DrawString(strText, stdFont, stdBrush, intLeft, intTop)

            End If
        End With
    End Sub

    ''' <summary>
    ''' Draws a later page. On screen it shows the heading columns and the employees of page
    ''' rpArgs.Page. On the form it shows the state account and period, then PageNode's rows, that
    ''' page's totals and the list totals. Print must pass the node for the same page, because the
    ''' screen part searches by rpArgs.Page while the form part reads PageNode.
    ''' </summary>
    Friend Sub PrintContinuation(ByVal PageNode As XmlNode)
        Dim ColumnNode As XmlNode
        Dim EmpNode As XmlNode
        Dim intCount As Integer
        Dim ColPos(3) As Single
        Dim ColWidth As Single
        Dim ClientLength As Single
        Dim Y As Single
        Dim intLeft As Single
        Dim intTop As Single
        Dim strSSAN As String
        Dim strName As String
        Dim strWages As String
        Dim strExWages As String
        Dim strText As String

        ' This is the same shift as on the primary face. The values are added to whatever the
        ' margins hold at call time, not assigned.
        TopMargin += 10 : LeftMargin += 2 : LPos += 10 : TPos += 2

        With rpArgs.Graphics
            If Not HasData Then
                intTop = ShowHeader("", "", "None")
                intLeft = LPos
                ShowNoData(intLeft, intTop)
                Exit Sub
            End If

            If rpArgs.IsDisplayed Or mblnDisplayed Then
                ' This uses the same cap as the primary face. At scale 1 the columns fall at
                ' LPos+40, +240, +560 and +680, matching the primary face's employee list.
                ClientLength = ClientAreaWidth / 750
                If (ClientLength > 1) Then
                    ClientLength = 1
                End If
                ColPos(0) = LPos + 40
                ColPos(1) = ColPos(0) + (200 * ClientLength)
                ColPos(2) = ColPos(1) + (320 * ClientLength)
                ColPos(3) = ColPos(2) + (120 * ClientLength)
                strText = rpArgs.RpXML.SelectSingleNode("//Company/Name").InnerText
                intTop = ShowHeader(strText, "", "")
                ' Y is 0 here, so it becomes the header's returned position plus 15.
                Y += intTop + 15
                ' These are reset before the loop, and each row overwrites them.
                strSSAN = ""
                strName = ""
                strWages = ""
                strExWages = ""
                Dim fntBold As New Font(stdFont, FontStyle.Bold)
                .DrawString("Social Security", fntBold, stdBrush, ColPos(0), Y)

                .DrawString("Employee Name", fntBold, stdBrush, ColPos(1), Y)
                strText = "Gross Wages"
                ColWidth = ColPos(2) - .MeasureString(strText, fntBold).Width
                .DrawString(strText, fntBold, stdBrush, ColWidth, Y)
                strText = "Excess Wages"
                ColWidth = ColPos(3) - .MeasureString(strText, fntBold).Width
                .DrawString(strText, fntBold, stdBrush, ColWidth, Y)
                fntBold.Dispose()

                Y += LineHeight * 1.2
                ' Unlike the primary face, this lookup uses rpArgs.Page, so the screen shows the
                ' employees of the page being printed.
                If Not IsNothing(rpArgs.RpXML.SelectSingleNode("//Page[@Number=" & rpArgs.Page & "]/Employee")) Then
                    Dim EmployeeNodes As XmlNodeList = rpArgs.RpXML.SelectNodes("//Page[@Number=" & rpArgs.Page & "]/Employee")
                    For Each EmpNode In EmployeeNodes
                        strSSAN = EmpNode.SelectSingleNode("SSAN").InnerText
                        strName = EmpNode.SelectSingleNode("LastName").InnerText & ", " & _
                                    EmpNode.SelectSingleNode("FirstName").InnerText
                        strWages = EmpNode.SelectSingleNode("UIWages").InnerText
                        strExWages = EmpNode.SelectSingleNode("UIExcessWages").InnerText

                        .DrawString(strSSAN, stdFont, stdBrush, ColPos(0), Y)
                        .DrawString(strName, stdFont, stdBrush, ColPos(1), Y)
                        ColWidth = ColPos(2) - .MeasureString(strWages, stdFont).Width
                        .DrawString(strWages, stdFont, stdBrush, ColWidth, Y)
                        ColWidth = ColPos(3) - .MeasureString(strExWages, stdFont).Width
                        .DrawString(strExWages, stdFont, stdBrush, ColWidth, Y)
                        Y += (SingleSpacing * 2)
                    Next
                End If
            End If
            ' Only the state account and the period are repeated on continuation pages, both on
            ' the row at TPos+118.
            If Not rpArgs.IsDisplayed And mblnStateCopy Then
                strText = rpArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText
                intLeft = LPos + 110
                intTop = TPos + 118
                rpArgs.Graphics.DrawString(strText, stdFont, stdBrush, intLeft, intTop)

                strText = rpArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
                ' This builds the same quarter-plus-year text as the primary face and needs a year
                ' of at least four characters.
                strText &= rpArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText.Substring(2, 2)
                intLeft = LPos + 330
                intTop = TPos + 118
                rpArgs.Graphics.DrawString(strText, stdFont, stdBrush, intLeft, intTop)

            End If
            ' intCount starts at 0 from its declaration. The rows come from PageNode's direct
            ' Employee children rather than from an XPath on the page number.
            If Not rpArgs.IsDisplayed And mblnEIM Then

                For Each ColumnNode In PageNode.SelectNodes("Employee")
                    ' Rows here start higher, at TPos+196, and step 49.6 instead of 49.5, so row 2
                    ' lands at +295.2.
                    intTop = TPos + 196 + (intCount * 49.6F)

                    strText = ColumnNode.SelectSingleNode("SSAN").InnerText.Replace("-", " ")
                    intLeft = LPos + 30
                    rpArgs.Graphics.DrawString(strText, stdFont, stdBrush, intLeft, intTop)

                    strText = ColumnNode.SelectSingleNode("LastName").InnerText & ", " & ColumnNode.SelectSingleNode("FirstName").InnerText
                    strText = strText.ToUpper
                    intLeft = LPos + 230
                    rpArgs.Graphics.DrawString(strText, stdFont, stdBrush, intLeft, intTop)

                    strText = ColumnNode.SelectSingleNode("UIWages").InnerText
                    intLeft = LPos + 595 - rpArgs.Graphics.MeasureString(strText, stdFont).Width
                    rpArgs.Graphics.DrawString(strText, stdFont, stdBrush, intLeft, intTop)

                    strText = ColumnNode.SelectSingleNode("UIExcessWages").InnerText
                    intLeft = LPos + 770 - rpArgs.Graphics.MeasureString(strText, stdFont).Width
                    rpArgs.Graphics.DrawString(strText, stdFont, stdBrush, intLeft, intTop)

                    intCount += 1
                Next

                ' PageNode("UIWages") returns the first child element with that name. If there is
                ' none it returns Nothing, which then throws on InnerText.
                strText = PageNode("UIWages").InnerText

                ' Continuation totals end at LPos+380 for gross wages and +770 for excess wages.
                ' They sit on the page-total row at TPos+940 and the list-total row at +987.
                intLeft = LPos + 380 - rpArgs.Graphics.MeasureString(strText, stdFont).Width
                intTop = TPos + 940
                rpArgs.Graphics.DrawString(strText, stdFont, stdBrush, intLeft, intTop)

                strText = PageNode("UIExcessWages").InnerText

                intLeft = LPos + 770 - rpArgs.Graphics.MeasureString(strText, stdFont).Width
                intTop = TPos + 940
                rpArgs.Graphics.DrawString(strText, stdFont, stdBrush, intLeft, intTop)

                ' These are the same whole-list WageList totals the primary face prints, placed
                ' here on the second total row.
                strText = rpArgs.RpXML.SelectSingleNode("//WageList/UIWages").InnerText
                intLeft = LPos + 380 - rpArgs.Graphics.MeasureString(strText, stdFont).Width
                intTop = TPos + 987
                rpArgs.Graphics.DrawString(strText, stdFont, stdBrush, intLeft, intTop)

                strText = rpArgs.RpXML.SelectSingleNode("//WageList/UIExcessWages").InnerText
                intLeft = LPos + 770 - rpArgs.Graphics.MeasureString(strText, stdFont).Width
                intTop = TPos + 987
                rpArgs.Graphics.DrawString(strText, stdFont, stdBrush, intLeft, intTop)

            End If
        End With
    End Sub

End Class
