' Draws one continuation page of the quarterly wage list on PrArgs.Graphics. Without Permission it
' draws only a header and the no-permission notice, then returns. Otherwise it paints two layers.
' The printed form (titles, double rules, column grid, captions, sideways warning) is placed from
' LMargin/TMargin and drawn when the page is displayed or bl_DisplayForm is set. The filled-in
' data (company, quarter end, page number, one row per Employee node, page totals and, on the last
' page, grand totals) is placed from LPos/TPos, so data can shift without moving the form.
Partial Public Class cPrTX_NV_NUCS4072

    Friend Sub Print2(ByVal xn_PrPage As System.Xml.XmlNode)

        Dim S As String = ""
        Dim FontObj As Drawing.Font
        Dim X As Single
        Dim Y As Single
        Dim N As Integer
        Dim LineHeight As Single

        'These get our corrective values from Monarch.  They are added to any adjustment in print functions below.
        LMargin -= 0
        TMargin -= 0
        LPos -= 0
        TPos -= 0

        'Init Pens and Brushes
        Dim PenBox As New Drawing.Pen(Drawing.Color.Black) 'setup a Drawing.Pen object

        With PrArgs.Graphics

            ' Header's result becomes the notice's Y position. PenBox is disposed on this exit and
            ' again at the normal end.
            If Not Permission Then
                Y = Header("", "", "None")
                X = LPos
                NoPermission(X, Y)
                PenBox.Dispose()
                Exit Sub
            End If

            ' Each font change disposes the previous Font before replacing it, so only one Font is
            ' held at a time.
            If PrArgs.IsDisplayed Or bl_DisplayForm Then

                FontObj = New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)
                X = LMargin + 352.875F
                Y = TMargin + 10
                .DrawString("STATE OF NEVADA", FontObj, GetFormBrush, X, Y)
                X = LMargin + 224.75F
                Y = TMargin + 22.5F
                .DrawString("DEPARTMENT OF EMPLOYMENT, TRAINING AND REHABILITAION", FontObj, GetFormBrush, X, Y)
                X = LMargin + 312.25F
                Y = TMargin + 35
                .DrawString("EMPLOYMENT SECURITY DIVISION", FontObj, GetFormBrush, X, Y)
                X = LMargin + 359.125F
                Y = TMargin + 50
                .DrawString("500 E. Third Street", FontObj, GetFormBrush, X, Y)
                X = LMargin + 321.625F
                Y = TMargin + 62.5F
                .DrawString("Carson City, Nevada  89713-0030", FontObj, GetFormBrush, X, Y)

                FontObj.Dispose()
                FontObj = New Drawing.Font("Arial", 12, Drawing.FontStyle.Regular)
                X = LMargin + 308.875F
                Y = TMargin + 106.25F
                .DrawString("CONTINUATION SHEET", FontObj, GetFormBrush, X, Y)

                FontObj.Dispose()
                FontObj = New Drawing.Font("Arial", 12, Drawing.FontStyle.Bold)
                X = LMargin + 208.875F
                Y = TMargin + 128.875F
                .DrawString("EMPLOYER'S QUARTERLY LIST OF WAGES PAID", FontObj, GetFormBrush, X, Y)

                X = LMargin + 3
                Y = TMargin + 156.25F
                .DrawLine(PenBox, X, Y, X + 850, Y)
                X = LMargin + 3
                Y = TMargin + 159.375F
                .DrawLine(PenBox, X, Y, X + 850, Y)
                X = LMargin + 3
                Y = TMargin + 293.75F
                .DrawLine(PenBox, X, Y, X + 850, Y)
                X = LMargin + 3
                Y = TMargin + 296.875F
                .DrawLine(PenBox, X, Y, X + 850, Y)

                ' This divider runs from 159.375 down to 225, where it meets the double rule and
                ' splits the quarter-ending cell from the page-number cell.
                X = LMargin + 662.375F
                Y = TMargin + 159.375F
                .DrawLine(PenBox, X, Y, X, Y + 65.625F)

                FontObj.Dispose()
                FontObj = New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)
                X = LMargin + 3
                Y = TMargin + 168.75F
                .DrawString("EMPLOYER ACCOUNT NUMBER", FontObj, GetFormBrush, X, Y)
                X = LMargin + 3
                Y = TMargin + 195.16F
                .DrawString("NAME", FontObj, GetFormBrush, X, Y)
                X = LMargin + 3
                Y = TMargin + 221.875F
                .DrawString("ADDRESS", FontObj, GetFormBrush, X, Y)

                ' This double vertical rule splits the employer block from the quarter/page block;
                ' 159.375 + 134.375 = 293.75 reaches the lower double rule.
                X = LMargin + 393.625F
                Y = TMargin + 159.375F
                .DrawLine(PenBox, X, Y, X, Y + 134.375F)
                X = LMargin + 396.75F
                Y = TMargin + 159.375F
                .DrawLine(PenBox, X, Y, X, Y + 134.375F)

                X = LMargin + 396.75F
                Y = TMargin + 225
                .DrawLine(PenBox, X, Y, X + 406.25F, Y)
                X = LMargin + 396.75F
                Y = TMargin + 228.125F
                .DrawLine(PenBox, X, Y, X + 406.25F, Y)

                X = LMargin + 465.5F
                Y = TMargin + 168.75F
                .DrawString("FOR QUARTER ENDING", FontObj, GetFormBrush, X, Y)
                X = LMargin + 703
                Y = TMargin + 168.75F
                .DrawString("PAGE NUMBER", FontObj, GetFormBrush, X, Y)

                X = LMargin + 443.625F
                Y = TMargin + 240.625F
                .DrawString("ENCLOSE THIS FORM WITH THE ""EMPLOYER'S QUARTERLY", FontObj, GetFormBrush, X, Y)
                X = LMargin + 451.4375F
                Y = TMargin + 258
                .DrawString("CONTRIBUTION AND WAGE REPORT"" (FORM NUCS-4072)", FontObj, GetFormBrush, X, Y)

                ' The dividers at 28, 534.25 and 662.375 run 737.5 down to the bottom double rule
                ' at 1035.9375. The one at 204 stops at 960.9375, just above the 17th grid rule at
                ' 962.5, so the totals label can span the SSN and name columns.
                X = LMargin + 28
                Y = TMargin + 298.4375F
                .DrawLine(PenBox, X, Y, X, Y + 737.5F)

                X = LMargin + 204
                Y = TMargin + 298.4375F
                .DrawLine(PenBox, X, Y, X, Y + 662.5F)

                X = LMargin + 534.25F
                Y = TMargin + 298.4375F
                .DrawLine(PenBox, X, Y, X, Y + 737.5F)

                X = LMargin + 662.375F
                Y = TMargin + 298.4375F
                .DrawLine(PenBox, X, Y, X, Y + 737.5F)

                FontObj.Dispose()
                FontObj = New Drawing.Font("Arial", 6, Drawing.FontStyle.Regular)
                X = LMargin + 59.25F
                Y = TMargin + 303.125F
                .DrawString("SOCIAL SECURITY NUMBER", FontObj, GetFormBrush, X, Y)
                X = LMargin + 329
                Y = TMargin + 303.125F
                .DrawString("EMPLOYEE'S NAME", FontObj, GetFormBrush, X, Y)
                X = LMargin + 548.3125F
                Y = TMargin + 303.125F
                .DrawString("TOTAL TIPS REPORTED", FontObj, GetFormBrush, X, Y)
                X = LMargin + 565.5F
                Y = TMargin + 312.25F
                .DrawString("THIS QUARTER", FontObj, GetFormBrush, X, Y)
                X = LMargin + 678
                Y = TMargin + 303.125F
                .DrawString("TOTAL WAGES (INCLUDING", FontObj, GetFormBrush, X, Y)
                X = LMargin + 665.5F
                Y = TMargin + 312.25F
                .DrawString("REPORTED TIPS) THIS QUARTER", FontObj, GetFormBrush, X, Y)

                X = LMargin + 28
                Y = TMargin + 326.5625F
                .DrawLine(PenBox, X, Y, X + 825, Y)

                LineHeight = 0

                LineHeight = 37.5F


                ' Rules fall at TMargin + 325 + N * 37.5: N = 1 gives 362.5 and N = 18 gives 1000.
                ' Rules 1 to 17 bound the employee rows, and the 18th closes the totals row at
                ' 976.5625. The employee loop hard-codes the same 37.5 pitch.
                For N = 1 To 18
                    X = LMargin + 28
                    Y = TMargin + (325 + N * LineHeight)
                    .DrawLine(PenBox, X, Y, X + 825, Y)
                Next


                FontObj.Dispose()
                FontObj = New Drawing.Font("Arial", 8, Drawing.FontStyle.Regular)


                X = LMargin + 38.75F
                Y = TMargin + 976.5625F
                .DrawString("TOTAL TIPS AND TOTAL WAGES THIS PAGE", FontObj, GetFormBrush, X, Y)

                X = LMargin + 290.5F
                Y = TMargin + 983.59375F
                .DrawLine(PenBox, X, Y, X + 218.75F, Y)

                X = LMargin + 509.125F
                Y = TMargin + 978.3125F
                SetDollarCent(X, Y, 6)

                X = LMargin + 542.0625F
                Y = TMargin + 980.4375F
                .DrawString("$", FontObj, GetFormBrush, X, Y)
                X = LMargin + 668.625F
                Y = TMargin + 980.4375F
                .DrawString("$", FontObj, GetFormBrush, X, Y)

                ' The grand-total row is drawn only when this page equals WageList/LastPage. CInt
                ' throws if that text is not numeric.
                If PrArgs.Page = CInt(PrArgs.RpXML.SelectSingleNode("//WageList/LastPage").InnerText) Then
                    S = "GRAND TOTAL TIPS AND WAGES"
                    ' This right-aligns the label so it ends 12.5 left of the tips divider at
                    ' 534.25.
                    X = LMargin + CSng(534.25 - .MeasureString(S, FontObj).Width - 12.5)
                    Y = TMargin + 1013.28125F
                    .DrawString(S, FontObj, GetFormBrush, X, Y)
                    X = LMargin + 542.0625F
                    Y = TMargin + 1017.9375F
                    .DrawString("$", FontObj, GetFormBrush, X, Y)
                    X = LMargin + 668.625F
                    Y = TMargin + 1017.9375F
                    .DrawString("$", FontObj, GetFormBrush, X, Y)
                End If

                X = LMargin + 3
                Y = TMargin + 1035.9375F
                .DrawLine(PenBox, X, Y, X + 850, Y)
                X = LMargin + 3
                Y = TMargin + 1039.0625F
                .DrawLine(PenBox, X, Y, X + 850, Y)

                FontObj.Dispose()
                FontObj = New Drawing.Font("Arial", 6, Drawing.FontStyle.Regular)
                X = LMargin + 15.5F
                Y = TMargin + 1039.0625F
                .DrawString("NUCS-4073 (REV 9/06)", FontObj, GetFormBrush, X, Y)

                'Turn right
                FontObj.Dispose()
                FontObj = New Drawing.Font("Arial", 10, Drawing.FontStyle.Bold)
                ' After a -90 degree rotation, a world point (x, y) lands at (y, -x) in the
                ' previous coordinates, so X and Y are passed swapped with Y negated. The text
                ' starts at (LMargin + 6.125, TMargin + 814.5625) and runs upward. The rotation
                ' must be undone before the data layer, which assumes unrotated coordinates.
                .RotateTransform(-90)
                X = LMargin + 6.125F
                Y = -TMargin - 814.5625F
                .DrawString("Report Not Complete if Social Security Numbers Are Missing", FontObj, GetFormBrush, Y, X)

                'Turn back
                .RotateTransform(90)
                FontObj.Dispose()

            End If

            ' The constructor sets bl_DisplayLogo for Screen, Print and PrePrint, so this block
            ' runs for all three output types. Every lookup reads InnerText directly, so a missing
            ' node throws NullReferenceException.
            If PrArgs.IsDisplayed Or bl_DisplayLogo Or bl_DisplayData Then

                S = PrArgs.RpXML.SelectSingleNode("//Company/StateAccountUI").InnerText.ToUpper
                X = LPos + 200
                Y = TPos + 166.75F
                .DrawString(S, GetCourier, GetFormBrush, X, Y)

                S = PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper()
                X = LPos + 53
                Y = TPos + 193.16F
                .DrawString(S, GetCourier, GetFormBrush, X, Y)

                ' Each address line is upper-cased and passed through ReduceDataToFitSize with
                ' 280. Line N sits at TPos + 205 + CourierDY * (N + 1), so even the first line is
                ' one CourierDY below 205.
                Dim oAddr As New cPrAddress(PrArgs.RpXML.SelectSingleNode("//Company"))
                For N = 0 To oAddr.Lines.GetUpperBound(0)
                    S = ReduceDataToFitSize(oAddr.Lines(N).ToUpper, 280, GetCourier)
                    X = LPos + 78
                    Y = TPos + 205 + (CourierDY * (N + 1))
                    .DrawString(S, GetCourier, GetFormBrush, X, Y)
                Next

                ' CDate throws on text it cannot read as a date; the parsed date is then formatted
                ' with DateFormat.
                S = Format(CDate(PrArgs.RpXML.SelectSingleNode("//ReportPeriod/DateEnd").InnerText), DateFormat)
                X = LPos + 496.75F
                Y = TPos + 193.75F
                .DrawString(S, GetCourier, GetFormBrush, X, Y)


                S = PrArgs.Page.ToString
                X = LPos + 737.375F
                Y = TPos + 193.75F
                .DrawString(S, GetCourier, GetFormBrush, X, Y)

                'LISTED EMPLOYEES
                Dim EmpID As Integer = 0
                ' Row EmpID is drawn at TPos + 345 + EmpID * 37.5, 20 below the grid base: row 0
                ' at 345 sits between the caption rule (326.5625) and the first rule (362.5), and
                ' row 16 at 945. Nothing here caps the count; the page's Employee nodes decide it.
                For Each xn_Emp As System.Xml.XmlNode In xn_PrPage.SelectNodes("Employee")

                    Y = TPos + 325 + 20 + CSng(EmpID * 37.5)

                    S = xn_Emp.SelectSingleNode("SSAN").InnerText
                    X = LPos + 28 + 40
                    .DrawString(S, GetCourier, GetFormBrush, X, Y)

                    ' The middle name is cut to its first letter plus a period: F, Mid, L gives "F
                    ' M. L", and an empty MiddleName gives "F L". The MiddleName element must
                    ' still exist.
                    S = xn_Emp.SelectSingleNode("FirstName").InnerText & " "
                    If xn_Emp.SelectSingleNode("MiddleName").InnerText.Length > 0 Then
                        S = S & xn_Emp.SelectSingleNode("MiddleName").InnerText.Substring(0, 1) & ". "
                    End If
                    S = S & xn_Emp.SelectSingleNode("LastName").InnerText
                    X = LPos + 224
                    .DrawString(S, GetCourier, GetFormBrush, X, Y)

                    S = xn_Emp.SelectSingleNode("Tips").InnerText
                    ' Amounts are drawn as the XML text, right-aligned by measuring in Courier.
                    ' Tips end at LPos + 652.375 and wages at LPos + 800; the page totals and
                    ' grand totals use the same right edges.
                    X = LPos + 672.375F - .MeasureString(S, GetCourier).Width - 20
                    .DrawString(S, GetCourier, GetFormBrush, X, Y)

                    S = xn_Emp.SelectSingleNode("UIWages").InnerText
                    X = LPos + 800 - .MeasureString(S, GetCourier).Width
                    .DrawString(S, GetCourier, GetFormBrush, X, Y)

                    EmpID += 1
                Next

                'PAGE TOTALS
                S = xn_PrPage.SelectSingleNode("Tips").InnerText
                ' Page totals are read from the Page node's own Tips and UIWages, not summed from
                ' the rows drawn above.
                X = LPos + 672.375F - .MeasureString(S, GetCourier).Width - 20
                Y = TPos + 980.4375F
                .DrawString(S, GetCourier, GetFormBrush, X, Y)

                S = xn_PrPage.SelectSingleNode("UIWages").InnerText
                X = LPos + 800 - .MeasureString(S, GetCourier).Width
                Y = TPos + 980.4375F
                .DrawString(S, GetCourier, GetFormBrush, X, Y)

                ' Grand totals come from WageList/Tips and WageList/UIWages, drawn at 1017.9375
                ' beside the form layer's label and $ signs.
                If PrArgs.Page = CInt(PrArgs.RpXML.SelectSingleNode("//WageList/LastPage").InnerText) Then
                    S = PrArgs.RpXML.SelectSingleNode("//WageList/Tips").InnerText
                    X = LPos + 672.375F - .MeasureString(S, GetCourier).Width - 20
                    Y = TPos + 1017.9375F
                    .DrawString(S, GetCourier, GetFormBrush, X, Y)

                    S = PrArgs.RpXML.SelectSingleNode("//WageList/UIWages").InnerText
                    X = LPos + 800 - .MeasureString(S, GetCourier).Width
                    Y = TPos + 1017.9375F
                    .DrawString(S, GetCourier, GetFormBrush, X, Y)

                End If

            End If


        End With
        PenBox.Dispose()

    End Sub

End Class
