' Draws one page of a quarterly wage report onto the Graphics object in the print arguments,
' reading company, period, option and employee data from the report XML. The constructor turns the
' output type into three flags. Print finds the Page element for the requested page number and
' hands it to Print_Primary, which does all the drawing. Print_Primary draws three separately
' gated blocks: fixed form text, barcode and signature lines; header data such as dates, address,
' year, quarter and account number; and page data such as page count, options, employee rows and
' totals. When IsDisplayed is set, every block is drawn whatever the flags say.
Imports Neodynamic.WinControls.BarcodeProfessional

Public Class cPrTX_CA_DE6
    Inherits cPrBase

    ''' <summary>
    ''' Each flag gates one drawing block in Print_Primary. They are set only in the constructor,
    ''' and a block is also drawn whenever pr_Args.IsDisplayed is true.
    ''' </summary>
    Private printDetail As Boolean
    Private printPageSummary As Boolean
    Private printLastPage As Boolean

    ''' <summary>
    ''' OutputType 1 draws all three blocks, 2 skips the fixed form text, and 3 keeps only the
    ''' page-data block. Any other value leaves all three flags at their Boolean default of False,
    ''' so only a displayed run draws past the authorization check.
    ''' </summary>
    Public Sub New(ByVal au_PrArgs As PrArgsType)

        pr_Args = au_PrArgs
        Init_Report()

        Select Case pr_Args.OutputType
            Case 1
                printDetail = True
                printPageSummary = True
                printLastPage = True
            Case 2
                printDetail = False
                printPageSummary = True
                printLastPage = True
            Case 3
                printDetail = False
                printPageSummary = False
                printLastPage = True
        End Select

    End Sub

    ''' <summary>
    ''' Entry point for one page: looks up the page node and delegates all drawing to Print_Primary.
    ''' </summary>
    Public Sub Print()

        Dim xpg_Node As Xml.XmlNode

        ' The page number is spliced into the XPath predicate, so page 3 becomes
        ' //Page[@Number=3]. If no Page has that number, SelectSingleNode returns Nothing and
        ' Nothing is passed on; the employee loop in the last block would then fail on it.
        xpg_Node = pr_Args.RpXML.SelectSingleNode("//Page[@Number=" & pr_Args.Page & "]")

        Print_Primary(xpg_Node)

    End Sub

    ''' <summary>
    ''' Draws onto pr_Args.Graphics using two origins: the inherited fl_MarginLeft/fl_MarginTop for
    ''' fixed form items and dates, and LPos/TPos for most data. Both are shifted by the same
    ''' amounts, so the two coordinate sets stay aligned.
    ''' </summary>
    Public Sub Print_Primary(ByVal ax_PageNode As Xml.XmlNode)

        Dim xsr_Node As Xml.XmlNode
        Dim i As Integer
        Dim x As Integer
        Dim s_Temp As String
        Dim br_Text As Brush
        Dim f_fReportData As Font
        Dim f_Small As Font
        Dim fl_X As Single
        Dim fl_Y As Single
        Dim bc_Barcode As BarcodeProfessional

        ' Row pitch for the form grid. Row n sits at n times this value, so row 8 is about 133.33
        ' units below the top before the fl_RightMargin offset is taken off.
        Dim l_Space As Single = 16.6666666666666666F
        Dim p_Thin As Pen

        Dim p_Solid As Pen

        ' Despite its name, this value is subtracted from the Y of every grid row, lifting the
        ' text 17 units. fl_CharWidth is subtracted from most X positions in the same way.
        Dim fl_RightMargin As Single = 17.0F
        Dim fl_CharWidth As Single = 14.0F


        ' These inherited fields are changed in place rather than copied, so the 16 left and 24 up
        ' shift stays on the object after this method returns.
        fl_MarginLeft -= 16
        fl_MarginTop -= 24

        LPos -= 16
        TPos -= 24

        p_Thin = New Pen(Color.Black)
        p_Solid = New Pen(Color.Black)
        p_Solid.DashStyle = Drawing2D.DashStyle.Dot

        br_Text = New SolidBrush(Color.Black)

        f_fReportData = New Font("Courier New", 10, FontStyle.Regular)

        With pr_Args.Graphics

            ' Unauthorized runs draw only the notice and release the pens, brush and font before
            ' leaving, so none of the form or data is printed. The Y returned by the first call
            ' becomes the vertical position for the second.
            If Not pr_Authorized Then
                fl_Y = Print_Unauthorized("", "", "None")
                fl_X = LPos
                Print_Unauthorized(fl_X, fl_Y)
                p_Thin.Dispose()
                p_Solid.Dispose()
                br_Text.Dispose()
                f_fReportData.Dispose()
                Exit Sub
            End If

            ' Fixed form text block. Column labels for the three dates sit on row 8, the same row
            ' the dates are printed on in the next block.
            If pr_Args.IsDisplayed Or printDetail Then

                fl_X = fl_MarginLeft + 60 - fl_CharWidth
                fl_Y = fl_MarginTop + l_Space * 8 - fl_RightMargin
                s_Temp = "QTR ENDED "
                .DrawString(s_Temp, f_fReportData, br_Text, fl_X, fl_Y)

                fl_X = fl_MarginLeft + 60 + 175 - fl_CharWidth
                s_Temp = "DUE"
                .DrawString(s_Temp, f_fReportData, br_Text, fl_X, fl_Y)

                fl_X = fl_MarginLeft + 60 + 294 - fl_CharWidth
                s_Temp = "DELINQUENT "
                .DrawString(s_Temp, f_fReportData, br_Text, fl_X, fl_Y)

                ' Two solid 12.5-unit dots drawn at fixed positions relative to the shifted
                ' margins.
                fl_X = fl_MarginLeft + 787
                fl_Y = fl_MarginTop + 33.5F
                .FillEllipse(br_Text, fl_X, fl_Y, 12.5F, 12.5F)

                fl_X = fl_MarginLeft + 95.25F
                fl_Y = fl_MarginTop + 1035.5F
                .FillEllipse(br_Text, fl_X, fl_Y, 12.5F, 12.5F)

                ' The same string is encoded in the barcode and then printed as plain 12-point
                ' text below it, so both must be changed together.
                s_Temp = "00060198"
                fl_X = fl_MarginLeft + 492
                fl_Y = fl_MarginTop + 28

                ' License properties are shared on the barcode class and are set before the
                ' instance is created. The barcode is drawn straight onto the page Graphics at
                ' scale 1.5 with no check digit and no human-readable text, then disposed.
                BarcodeProfessional.LicenseOwner = "Jordan Sample-Developer"
                BarcodeProfessional.LicenseKey = s_BarcodeLicenseKey
                bc_Barcode = New BarcodeProfessional()
                bc_Barcode.Text = ""
                bc_Barcode.Code = s_Temp
                bc_Barcode.Symbology = Symbology.Code39
                bc_Barcode.DisplayCode = False
                bc_Barcode.Size = New Size(192, 36)
                bc_Barcode.BarHeight = 23
                bc_Barcode.AddChecksum = False
                bc_Barcode.AutoSize = True
                bc_Barcode.DrawOnCanvas(pr_Args.Graphics, New PointF(fl_X, fl_Y), 1.5F)
                bc_Barcode.Dispose()

                f_Small = New Font("Courier New", 12, FontStyle.Regular)
                fl_X = fl_MarginLeft + 585 - fl_CharWidth
                ' Places the text 82.5 units below the shifted top margin, beneath the barcode
                ' drawn at top + 28.
                fl_Y = fl_MarginTop + 37.5F + 37.5F + 12.5F - 5
                .DrawString(s_Temp, f_Small, br_Text, fl_X, fl_Y)

                fl_X = fl_MarginLeft + 60 - fl_CharWidth
                fl_Y = fl_MarginTop + l_Space * 4 - fl_RightMargin
                .DrawString("DE 6", f_fReportData, br_Text, fl_X, fl_Y)

                fl_X = fl_MarginLeft + 260 - fl_CharWidth
                fl_Y = fl_MarginTop + l_Space * 4 - fl_RightMargin
                .DrawString("EDD 05097", f_fReportData, br_Text, fl_X, fl_Y)

                ' Signature footer: a declaration line on row 59, then labels and underlines on
                ' row 60. The 7-point label font is disposed and recreated whenever its style
                ' changes, and each label is placed just left of its line: Title at 305 before the
                ' line at 335, Phone at 475 before 515.
                fl_X = fl_MarginLeft + 105
                fl_Y = fl_MarginTop + l_Space * 59 - fl_RightMargin
                f_Small.Dispose()
                f_Small = New Font("Arial", 7, FontStyle.Italic)
                .DrawString("I declare that the information herein is correct to the best of my knowledge and belief.", f_Small, br_Text, fl_X, fl_Y)

                f_Small.Dispose()
                f_Small = New Font("Arial", 7, FontStyle.Regular)
                fl_X = fl_MarginLeft + 105
                fl_Y = fl_MarginTop + l_Space * 60 - 18
                .DrawString("Preparer's", f_Small, br_Text, fl_X, fl_Y)

                fl_X = fl_MarginLeft + 105
                fl_Y = fl_MarginTop + l_Space * 60 - 10
                .DrawString("Signature", f_Small, br_Text, fl_X, fl_Y)

                fl_X = fl_MarginLeft + 155
                fl_Y = fl_MarginTop + l_Space * 60
                .DrawLine(p_Thin, fl_X, fl_Y, fl_X + 145, fl_Y)

                fl_X = fl_MarginLeft + 305
                fl_Y = fl_MarginTop + l_Space * 60 - 10
                .DrawString("Title", f_Small, br_Text, fl_X, fl_Y)

                fl_X = fl_MarginLeft + 335
                fl_Y = fl_MarginTop + l_Space * 60
                .DrawLine(p_Thin, fl_X, fl_Y, fl_X + 135, fl_Y)

                fl_X = fl_MarginLeft + 475
                fl_Y = fl_MarginTop + l_Space * 60 - 10
                .DrawString("Phone", f_Small, br_Text, fl_X, fl_Y)

                fl_X = fl_MarginLeft + 515
                fl_Y = fl_MarginTop + l_Space * 60
                .DrawLine(p_Thin, fl_X, fl_Y, fl_X + 135, fl_Y)

                fl_X = fl_MarginLeft + 655
                fl_Y = fl_MarginTop + l_Space * 60 - 10
                .DrawString("Date", f_Small, br_Text, fl_X, fl_Y)
                f_Small.Dispose()

                fl_X = fl_MarginLeft + 680
                fl_Y = fl_MarginTop + l_Space * 60
                .DrawLine(p_Thin, fl_X, fl_Y, fl_X + 125, fl_Y)

            End If

            ' Header data block. Dates are parsed with CDate and printed as "MM dd yy", so a
            ' DateEnd of 2024-03-31 prints as "03 31 24"; an unparsable date throws here.
            If pr_Args.IsDisplayed Or printPageSummary Then

                fl_Y = fl_MarginTop + l_Space * 8 - fl_RightMargin

                s_Temp = Format(CDate(pr_Args.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText), "MM dd yy")
                ' Output type 2 pushes the three dates further right by 22, 72 and 100 units.
                ' Types 1 and 3 and displayed runs use the base columns 147, 266 and 447.
                If pr_Args.OutputType = 2 Then
                    fl_X = fl_MarginLeft + 147 + 22 - fl_CharWidth
                Else
                    fl_X = fl_MarginLeft + 147 - fl_CharWidth
                End If
                .DrawString(s_Temp, f_fReportData, br_Text, fl_X, fl_Y)

                s_Temp = Format(CDate(pr_Args.RpXML.SelectSingleNode("//ReportPeriod/DateDue").InnerText), "MM dd yy")
                If pr_Args.OutputType = 2 Then
                    fl_X = fl_MarginLeft + 266 + 72 - fl_CharWidth
                Else
                    fl_X = fl_MarginLeft + 266 - fl_CharWidth
                End If
                .DrawString(s_Temp, f_fReportData, br_Text, fl_X, fl_Y)

                s_Temp = Format(CDate(pr_Args.RpXML.SelectSingleNode("//ReportPeriod/DelinquentDate").InnerText), "MM dd yy")
                If pr_Args.OutputType = 2 Then
                    fl_X = fl_MarginLeft + 447 + 100 - fl_CharWidth
                Else
                    fl_X = fl_MarginLeft + 447 - fl_CharWidth
                End If
                .DrawString(s_Temp, f_fReportData, br_Text, fl_X, fl_Y)

                ' Address lines start at grid row 16, and i advances only for a line that is not
                ' blank, so the lines close up. With an empty DoingBusinessAs, Street1 lands on
                ' row 17 instead of 18.
                i = 16
                fl_X = LPos + 100 - fl_CharWidth
                fl_Y = TPos + l_Space * i - fl_RightMargin
                s_Temp = pr_Args.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
                .DrawString(s_Temp, f_fReportData, br_Text, fl_X, fl_Y)

                s_Temp = pr_Args.RpXML.SelectSingleNode("//Company/DoingBusinessAs").InnerText.ToUpper
                If s_Temp.Trim.Length > 0 Then
                    i += 1
                    fl_X = LPos + 100 - fl_CharWidth
                    fl_Y = TPos + l_Space * i - fl_RightMargin
                    .DrawString(s_Temp, f_fReportData, br_Text, fl_X, fl_Y)
                End If

                s_Temp = pr_Args.RpXML.SelectSingleNode("//Company/Street1").InnerText.ToUpper
                If s_Temp.Trim.Length > 0 Then
                    i += 1
                    fl_X = LPos + 100 - fl_CharWidth
                    fl_Y = TPos + l_Space * i - fl_RightMargin
                    .DrawString(s_Temp, f_fReportData, br_Text, fl_X, fl_Y)
                End If

                s_Temp = pr_Args.RpXML.SelectSingleNode("//Company/Street2").InnerText.ToUpper
                If s_Temp.Trim.Length > 0 Then
                    i += 1
                    fl_X = LPos + 100 - fl_CharWidth
                    fl_Y = TPos + l_Space * i - fl_RightMargin
                    .DrawString(s_Temp, f_fReportData, br_Text, fl_X, fl_Y)
                End If

                s_Temp = pr_Args.RpXML.SelectSingleNode("//Company/City").InnerText.ToUpper
                ' City, state and postal code are joined with single spaces. The Trim check still
                ' skips the line when all three are empty, because the two joining spaces trim
                ' away.
                s_Temp = s_Temp & " " & pr_Args.RpXML.SelectSingleNode("//Company/State").InnerText.ToUpper
                s_Temp = s_Temp & " " & pr_Args.RpXML.SelectSingleNode("//Company/PostalCode").InnerText.ToUpper
                If s_Temp.Trim.Length > 0 Then
                    i += 1
                    fl_X = LPos + 100 - fl_CharWidth
                    fl_Y = TPos + l_Space * i - fl_RightMargin
                    .DrawString(s_Temp, f_fReportData, br_Text, fl_X, fl_Y)
                End If

                fl_X = LPos + 740 - fl_CharWidth
                fl_Y = TPos + l_Space * 8 - fl_RightMargin
                ' Takes characters 3 and 4 of the year, so "2024" prints as "24". A Year value
                ' shorter than four characters throws here.
                s_Temp = pr_Args.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText.Substring(2, 2)
                .DrawString(s_Temp, f_fReportData, br_Text, fl_X, fl_Y)

                fl_X = LPos + 770 - fl_CharWidth
                fl_Y = TPos + l_Space * 8 - fl_RightMargin
                ' printPageSummary is true for output types 1 and 2, so the quarter moves 8 units
                ' right in those modes but not in type 3.
                If printPageSummary Then
                    fl_X += 8
                End If
                s_Temp = pr_Args.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
                .DrawString(s_Temp, f_fReportData, br_Text, fl_X, fl_Y)

                fl_X = LPos + 680 - fl_CharWidth
                fl_Y = TPos + l_Space * 11 - fl_RightMargin
                ' Hyphens in the UI account number are printed as spaces.
                s_Temp = pr_Args.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText.Replace("-", " ")
                .DrawString(s_Temp, f_fReportData, br_Text, fl_X, fl_Y)

            End If

            ' Page data block: page count, options, employee rows, page totals, first-page totals
            ' and preparer details.
            If pr_Args.IsDisplayed Or printLastPage Then

                ' For output types 1 to 3 printLastPage is always true, so the Else branch runs
                ' only for a displayed run with some other output type. Here the page number and
                ' last page are printed as separate fields, each right-aligned by taking its
                ' measured width off a fixed right edge at 170 and 210.
                If printLastPage Or printPageSummary Then
                    s_Temp = CStr(pr_Args.Page)
                    fl_X = LPos + 170 - .MeasureString(s_Temp, f_fReportData).Width
                    fl_Y = TPos + l_Space * 6 - fl_RightMargin
                    .DrawString(s_Temp, f_fReportData, br_Text, fl_X, fl_Y)

                    s_Temp = pr_Args.RpXML.SelectSingleNode("//WageList/LastPage").InnerText
                    fl_X = LPos + 210 - .MeasureString(s_Temp, f_fReportData).Width
                    fl_Y = TPos + l_Space * 6 - fl_RightMargin
                    .DrawString(s_Temp, f_fReportData, br_Text, fl_X, fl_Y)
                Else
                    ' Single "PAGE n OF m" string, placed from the shifted margins rather than
                    ' from LPos/TPos.
                    fl_X = fl_MarginLeft + 100 - fl_CharWidth
                    fl_Y = fl_MarginTop + l_Space * 6 - fl_RightMargin
                    .DrawString("PAGE " & pr_Args.Page & " OF " & pr_Args.RpXML.SelectSingleNode("//WageList/LastPage").InnerText, f_fReportData, br_Text, fl_X, fl_Y)
                End If

                ' Each exemption flag that equals "1" adds its label with a trailing space. The
                ' final Trim removes the last space, and nothing is drawn when no flag is set.
                s_Temp = ""
                If pr_Args.RpXML.SelectSingleNode("//Options/ExemptReligious").InnerText = "1" Then
                    s_Temp &= "RELIGIOUS EXEMPT "
                End If
                If pr_Args.RpXML.SelectSingleNode("//Options/ExemptStockHolder").InnerText = "1" Then
                    s_Temp &= "SOLE STOCKHOLDER "
                End If
                If pr_Args.RpXML.SelectSingleNode("//Options/ExemptSickPay").InnerText = "1" Then
                    s_Temp &= "THIRD PARTY SICK PAY"
                End If
                s_Temp = s_Temp.Trim
                If s_Temp.Length > 0 Then
                    fl_X = LPos + 100 - fl_CharWidth
                    fl_Y = TPos + l_Space * 13 - fl_RightMargin
                    .DrawString(s_Temp, f_fReportData, br_Text, fl_X, fl_Y)
                End If

                ' Voluntary DI, No Payroll and Final each put an "X" on row 22 whenever the option
                ' is "1". The explanatory label beside the X is drawn only when the fixed-text
                ' block would also be drawn.
                If pr_Args.RpXML.SelectSingleNode("//Options/VoluntaryDI").InnerText = "1" Then
                    fl_X = LPos + 120 - fl_CharWidth
                    fl_Y = TPos + l_Space * 22 - fl_RightMargin
                    .DrawString("X", f_fReportData, br_Text, fl_X, fl_Y)
                    If pr_Args.IsDisplayed Or printDetail Then
                        fl_X = LPos + 150 - fl_CharWidth
                        fl_Y = TPos + l_Space * 22 - fl_RightMargin
                        .DrawString("VOLUNTARY PLAN DI", f_fReportData, br_Text, fl_X, fl_Y)
                    End If
                End If

                If pr_Args.RpXML.SelectSingleNode("//Options/NoPayroll").InnerText = "1" Then
                    fl_X = LPos + 512 - fl_CharWidth
                    fl_Y = TPos + l_Space * 22 - fl_RightMargin
                    .DrawString("X", f_fReportData, br_Text, fl_X, fl_Y)
                    If pr_Args.IsDisplayed Or printDetail Then
                        fl_X = LPos + 530 - fl_CharWidth
                        fl_Y = TPos + l_Space * 22 - fl_RightMargin + 4
                        f_Small = New Font("Courier New", 7, FontStyle.Regular)
                        .DrawString("No Payroll", f_Small, br_Text, fl_X, fl_Y)
                        f_Small.Dispose()
                    End If
                End If

                If pr_Args.RpXML.SelectSingleNode("//Options/Final").InnerText = "1" Then
                    fl_X = LPos + 612 - fl_CharWidth
                    fl_Y = TPos + l_Space * 22 - fl_RightMargin
                    .DrawString("X", f_fReportData, br_Text, fl_X, fl_Y)
                    If pr_Args.IsDisplayed Or printDetail Then
                        fl_X = LPos + 640 - fl_CharWidth
                        fl_Y = TPos + l_Space * 22 - fl_RightMargin + 4
                        f_Small = New Font("Courier New", 7, FontStyle.Regular)
                        .DrawString("Final Return", f_Small, br_Text, fl_X, fl_Y)
                        f_Small.Dispose()
                    End If
                    ' The FinalDate text is drawn as it stands, below the Final Return label. A
                    ' value equal to 1/1/1753 is treated as no date and skipped, and CDate throws
                    ' if the text is not a date.
                    s_Temp = pr_Args.RpXML.SelectSingleNode("//Options/FinalDate").InnerText
                    If CDate(s_Temp) <> CDate("1/1/1753") Then
                        fl_X = LPos + 640 - fl_CharWidth
                        fl_Y = TPos + l_Space * 22 - fl_RightMargin + 14
                        f_Small = New Font("Courier New", 7, FontStyle.Regular)
                        .DrawString(s_Temp, f_Small, br_Text, fl_X, fl_Y)
                        f_Small.Dispose()
                    End If
                End If

                ' Monthly employee counts appear only on page 1. A numeric count is grouped and
                ' the commas become spaces, so 1234 prints as "1 234". Non-numeric text is printed
                ' upper-cased as it stands. The loop counter i is reused here as a scratch
                ' integer.
                If pr_Args.Page = 1 Then
                    s_Temp = pr_Args.RpXML.SelectSingleNode("//EmployeeCount/Month1").InnerText.ToUpper
                    If IsNumeric(s_Temp) Then
                        i = CInt(s_Temp)
                        s_Temp = Format(i, "#,##0")
                    End If
                    s_Temp = s_Temp.Replace(",", " ")
                    fl_X = LPos + 560 - fl_CharWidth
                    fl_Y = TPos + l_Space * 20 - fl_RightMargin
                    .DrawString(s_Temp, f_fReportData, br_Text, fl_X, fl_Y)

                    s_Temp = pr_Args.RpXML.SelectSingleNode("//EmployeeCount/Month2").InnerText.ToUpper
                    If IsNumeric(s_Temp) Then
                        i = CInt(s_Temp)
                        s_Temp = Format(i, "#,##0")
                    End If
                    s_Temp = s_Temp.Replace(",", " ")
                    fl_X = LPos + 640 - fl_CharWidth
                    fl_Y = TPos + l_Space * 20 - fl_RightMargin
                    .DrawString(s_Temp, f_fReportData, br_Text, fl_X, fl_Y)

                    s_Temp = pr_Args.RpXML.SelectSingleNode("//EmployeeCount/Month3").InnerText.ToUpper
                    If IsNumeric(s_Temp) Then
                        i = CInt(s_Temp)
                        s_Temp = Format(i, "#,##0")
                    End If
                    s_Temp = s_Temp.Replace(",", " ")
                    fl_X = LPos + 730 - fl_CharWidth
                    fl_Y = TPos + l_Space * 20 - fl_RightMargin
                    .DrawString(s_Temp, f_fReportData, br_Text, fl_X, fl_Y)
                End If

                ' x counts employees on this page. Each employee takes four grid rows from row 25:
                ' names on row 25 + 4x and wages on row 27 + 4x, so the seventh employee (x = 6)
                ' uses rows 49 and 51, above the page totals on row 54.
                x = 0
                For Each xsr_Node In ax_PageNode.SelectNodes("Employee")

                    s_Temp = xsr_Node.SelectSingleNode("SSAN").InnerText
                    ' Hyphens in the SSAN are printed as spaces.
                    s_Temp = s_Temp.Replace("-", " ")
                    fl_X = LPos + 110 - fl_CharWidth
                    fl_Y = TPos + l_Space * 25 + l_Space * (x * 4) - fl_RightMargin
                    .DrawString(s_Temp, f_fReportData, br_Text, fl_X, fl_Y)

                    s_Temp = xsr_Node.SelectSingleNode("FirstName").InnerText.ToUpper
                    fl_X = LPos + 270 - fl_CharWidth
                    fl_Y = TPos + l_Space * 25 + l_Space * (x * 4) - fl_RightMargin
                    .DrawString(s_Temp, f_fReportData, br_Text, fl_X, fl_Y)

                    ' Only the first character of the middle name is printed, and an empty middle
                    ' name prints nothing. The initial moves 7 units left when printPageSummary is
                    ' set.
                    s_Temp = xsr_Node.SelectSingleNode("MiddleName").InnerText.ToUpper
                    If s_Temp.Length > 0 Then
                        s_Temp = s_Temp.Substring(0, 1)
                    End If
                    fl_X = LPos + 460 - fl_CharWidth
                    fl_Y = TPos + l_Space * 25 + l_Space * (x * 4) - fl_RightMargin
                    If printPageSummary Then
                        fl_X -= 7
                    End If
                    .DrawString(s_Temp, f_fReportData, br_Text, fl_X, fl_Y)

                    s_Temp = xsr_Node.SelectSingleNode("LastName").InnerText.ToUpper
                    fl_X = LPos + 480 - fl_CharWidth
                    fl_Y = TPos + l_Space * 25 + l_Space * (x * 4) - fl_RightMargin
                    .DrawString(s_Temp, f_fReportData, br_Text, fl_X, fl_Y)

                    ' Amounts are parsed with CDec, grouped to two decimals, and then both
                    ' separators become spaces, so 12345.6 becomes "12,345.60" and prints as "12
                    ' 345 60". Empty or non-numeric wage text throws here.
                    s_Temp = Format(CDec(xsr_Node.SelectSingleNode("UIWages").InnerText), "#,##0.00")
                    s_Temp = s_Temp.Replace(",", " ")
                    s_Temp = s_Temp.Replace(".", " ")
                    fl_X = LPos + 130 - fl_CharWidth
                    fl_Y = TPos + l_Space * 27 + l_Space * (x * 4) - fl_RightMargin
                    .DrawString(s_Temp, f_fReportData, br_Text, fl_X, fl_Y)

                    s_Temp = Format(CDec(xsr_Node.SelectSingleNode("WHWages").InnerText), "#,##0.00")
                    s_Temp = s_Temp.Replace(",", " ")
                    s_Temp = s_Temp.Replace(".", " ")
                    fl_X = LPos + 370 - fl_CharWidth
                    fl_Y = TPos + l_Space * 27 + l_Space * (x * 4) - fl_RightMargin
                    .DrawString(s_Temp, f_fReportData, br_Text, fl_X, fl_Y)

                    s_Temp = Format(CDec(xsr_Node.SelectSingleNode("WHAmount").InnerText), "#,##0.00")
                    s_Temp = s_Temp.Replace(",", " ")
                    s_Temp = s_Temp.Replace(".", " ")
                    fl_X = LPos + 620 - fl_CharWidth
                    fl_Y = TPos + l_Space * 27 + l_Space * (x * 4) - fl_RightMargin
                    .DrawString(s_Temp, f_fReportData, br_Text, fl_X, fl_Y)

                    x += 1
                Next

                ' Page totals come from the page node's own UIWages, WHWages and WHAmount
                ' children, in the same three columns as the employee wage lines.
                s_Temp = Format(CDec(ax_PageNode.SelectSingleNode("UIWages").InnerText), "#,##0.00")
                s_Temp = s_Temp.Replace(",", " ")
                s_Temp = s_Temp.Replace(".", " ")
                fl_X = LPos + 130 - fl_CharWidth
                fl_Y = TPos + l_Space * 54 - fl_RightMargin
                .DrawString(s_Temp, f_fReportData, br_Text, fl_X, fl_Y)

                s_Temp = Format(CDec(ax_PageNode.SelectSingleNode("WHWages").InnerText), "#,##0.00")
                s_Temp = s_Temp.Replace(",", " ")
                s_Temp = s_Temp.Replace(".", " ")
                fl_X = LPos + 370 - fl_CharWidth
                fl_Y = TPos + l_Space * 54 - fl_RightMargin
                .DrawString(s_Temp, f_fReportData, br_Text, fl_X, fl_Y)

                s_Temp = Format(CDec(ax_PageNode.SelectSingleNode("WHAmount").InnerText), "#,##0.00")
                s_Temp = s_Temp.Replace(",", " ")
                s_Temp = s_Temp.Replace(".", " ")
                fl_X = LPos + 620 - fl_CharWidth
                fl_Y = TPos + l_Space * 54 - fl_RightMargin
                .DrawString(s_Temp, f_fReportData, br_Text, fl_X, fl_Y)

                ' Report-wide totals from WageList print only on page 1, on row 57, at columns
                ' slightly left of the page-total columns (120, 350 and 590 instead of 130, 370
                ' and 620).
                If pr_Args.Page = 1 Then
                    s_Temp = Format(CDec(pr_Args.RpXML.SelectSingleNode("//WageList/UIWages").InnerText), "#,##0.00")
                    s_Temp = s_Temp.Replace(",", " ")
                    s_Temp = s_Temp.Replace(".", " ")
                    fl_X = LPos + 120 - fl_CharWidth
                    fl_Y = TPos + l_Space * 57 - fl_RightMargin
                    .DrawString(s_Temp, f_fReportData, br_Text, fl_X, fl_Y)

                    s_Temp = Format(CDec(pr_Args.RpXML.SelectSingleNode("//WageList/WHWages").InnerText), "#,##0.00")
                    s_Temp = s_Temp.Replace(",", " ")
                    s_Temp = s_Temp.Replace(".", " ")
                    fl_X = LPos + 350 - fl_CharWidth
                    fl_Y = TPos + l_Space * 57 - fl_RightMargin
                    .DrawString(s_Temp, f_fReportData, br_Text, fl_X, fl_Y)

                    s_Temp = Format(CDec(pr_Args.RpXML.SelectSingleNode("//WageList/WHAmount").InnerText), "#,##0.00")
                    s_Temp = s_Temp.Replace(",", " ")
                    s_Temp = s_Temp.Replace(".", " ")
                    fl_X = LPos + 590 - fl_CharWidth
                    fl_Y = TPos + l_Space * 57 - fl_RightMargin
                    .DrawString(s_Temp, f_fReportData, br_Text, fl_X, fl_Y)
                End If

                ' Preparer title and telephone are drawn 15 units above the row-60 signature
                ' lines, at the same X as the Title and Phone underlines.
                s_Temp = pr_Args.RpXML.SelectSingleNode("//Preparer/Title").InnerText
                fl_X = LPos + 335
                fl_Y = TPos + l_Space * 60 - 15
                .DrawString(s_Temp, f_fReportData, br_Text, fl_X, fl_Y)

                s_Temp = pr_Args.RpXML.SelectSingleNode("//Preparer/Telephone").InnerText
                fl_X = LPos + 515
                fl_Y = TPos + l_Space * 60 - 15
                .DrawString(s_Temp, f_fReportData, br_Text, fl_X, fl_Y)

            End If

        End With

        ' Releases the drawing objects created at the top. The 7-point fonts were each disposed
        ' right after use.
        p_Thin.Dispose()
        p_Solid.Dispose()
        br_Text.Dispose()
        f_fReportData.Dispose()

    End Sub

End Class
