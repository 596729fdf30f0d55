''' <summary>
''' Draws one deposit coupon form onto the Graphics passed in PrArgs: a static layout of cut lines,
''' punch markers and captions, plus data read from PrArgs.RpXML by XPath. The constructor turns
''' OutputType into flags, and Print uses them (or PrArgs.IsDisplayed) to decide which layers to
''' draw. Rows sit at DY*n - DX below the top margin, and data characters go one per 20-unit cell,
''' so the captions and values line up row for row. Fonts are swapped through NextFont, so each font
''' that is replaced is disposed at once.
''' </summary>
Public Class cPrTX_CA_DE88
    Inherits cPrBase

    ''' <summary>
    ''' When True, Print draws the static layout (cut lines, markers, captions and the prefixed
    ''' account line).
    ''' </summary>
    Private mHF As Boolean
    Private mAP As Boolean
    ''' <summary>
    ''' When True, Print draws the data values taken from the XML.
    ''' </summary>
    Private mRP As Boolean

#Region "Initialization"

    ''' <summary>
    ''' Stores the arguments and then sets the flags from OutputType. An OutputType that matches no
    ''' Case leaves every flag False, so Print then draws only when IsDisplayed is set.
    ''' </summary>
    Public Sub New(ByVal au_PrArgs As PrArgsType)

        Me.PrArgs = au_PrArgs

        Me.SetConstants()

        Select Case Me.PrArgs.OutputType
            Case PrOutputType.Full
                Me.mHF = True
                Me.mAP = True
                Me.mRP = True
            Case PrOutputType.DataOnly
                Me.mHF = False
                Me.mAP = True
                Me.mRP = True
            Case PrOutputType.StaticOnly
                Me.mHF = True
                Me.mAP = False
                Me.mRP = False
        End Select

    End Sub

#End Region

#Region "Print Form"

    ''' <summary>
    ''' Draws the static layer and then the data layer onto PrArgs.Graphics, each only when its flag
    ''' or IsDisplayed allows. Disposes its pens, brush and last font before returning.
    ''' </summary>
    Public Sub Print()

        Dim R As Integer = 0
        Dim aBrush1 As Brush
        Dim aFont1 As Font = Nothing
        Dim aPen1, aPen2 As Pen

        Dim myST, myTP As String
        myTP = ""
        myST = ""

        Dim DY, DX, dR As Single

        ' Rows sit at DY * n - DX. Example: row 5 is at 16.66667 * 5 - 17 = 66.33 below TMargin.
        DY = 16.66667F
        ' dR is taken off every x position below, so each column sits 14 units left of its nominal
        ' offset.
        DX = 17.0
        dR = 14.0

        ' The margins and positions are reset on every call, so the +26 shift added when displayed
        ' does not build up over repeated calls.
        LMargin = -26.0
        TMargin = -12.0
        LPos = -26.0
        TPos = -12.0

        aPen1 = New Pen(Color.Black)
        aPen2 = New Pen(Color.Black)
        ' The dotted pen is used only for the two cut lines.
        aPen2.DashStyle = Drawing2D.DashStyle.Dot
        aBrush1 = New SolidBrush(Color.Black)

        Dim g As Drawing.Graphics
        g = Me.PrArgs.Graphics


        Dim xa, ya As Single

        '----------------------------------------------------------
        If Me.BlnNeedPaper = False Then
            ' When no paper is needed the form is skipped and only the base PrLN calls run. The
            ' pens and brush are disposed here because the cleanup at the end is not reached; no
            ' font exists yet.
            ya = Me.PrLN("", "", "None")
            xa = LPos
            Me.PrLN(xa, ya)
            aPen1.Dispose()
            aPen2.Dispose()
            aBrush1.Dispose()
            Exit Sub
        End If
        '----------------------------------------------------------

        '---Data------
        myST = Me.PrArgs.RpXML.SelectSingleNode("//StateAccountUI").InnerText.Trim
        If myST = "" Then
            myST = Me.PrArgs.RpXML.SelectSingleNode("//StateAccountWH").InnerText.Trim
        End If
        ' Normalizes the number to exactly eight characters, else to the zero string used as a
        ' marker below. Example: "123-4567-8" is 10 long, becomes "12345678" and is kept;
        ' "1234567" (7) or "123 456 789" (9 after stripping) become "00000000".
        If myST.Length < 8 Then myST = "00000000"
        myST = myST.Replace("-", "")
        myST = myST.Replace(" ", "")
        If myST.Length <> 8 Then myST = "00000000"

        '----------------------------------------------
        If Me.PrArgs.IsDisplayed Then
            ' When shown on screen, the left edge moves from -26 to 0; the top edge stays at -12.
            LPos += 26.0F
            LMargin += 26.0F
        End If

        If Me.PrArgs.IsDisplayed Or Me.mHF Then
            '---Lines (Half Folding)---
            aFont1 = NextFont(aFont1, New Font("Arial", 7, FontStyle.Regular))
            xa = LMargin + 800.0F
            ya = TMargin
            ' Vertical cut line at x = LMargin + 800, running from the top to DY*22 + 25 (about
            ' 391.67) units down.
            g.DrawLine(aPen2, xa, ya, xa, ya + DY * 22.0F + 25.0F)
            ' After a -90 degree rotation, a drawing point (x, y) lands at device (y, -x). The
            ' caption therefore appears 10 units right of the vertical line, about 215 units below
            ' the top, reading upward.
            g.RotateTransform(-90.0)
            xa = (-TMargin - 215.0F)
            ya = (LMargin + 800.0F + 10)
            g.DrawString("Cut Here", aFont1, aBrush1, xa, ya)
            ' Undoes the rotation before any more drawing; without it every later coordinate would
            ' be rotated too.
            g.RotateTransform(90.0)
            xa = LMargin
            ya = TMargin + DY * 22.0F
            ' Horizontal cut line at row 22 (TMargin + 366.67), 825 units wide, so it meets the
            ' vertical line.
            g.DrawLine(aPen2, xa, ya, xa + 825.0F, ya)
            xa = LMargin + 400.0F
            ya = TMargin + DY * 22.0F + 10
            g.DrawString("Cut Here", aFont1, aBrush1, xa, ya)


            '---Punch Hole Markers---
            xa = LMargin + 25.0F
            ' A 25x25 filled square, 25 units in from the top-left corner.
            ya = TMargin + 25.0F
            g.FillRectangle(aBrush1, xa, ya, 25, 25)

            ' 800 - 30 - 25 = 745, and 366.67 - 50 = 316.67, which puts the second square inside
            ' the bottom-right corner formed by the cut lines.
            xa = LMargin + 800 - 30 - 25
            ya = TMargin + DY * 22.0F - 25 - 25
            g.FillRectangle(aBrush1, xa, ya, 25, 25)

            '-----------------------------------------------------
            aFont1 = NextFont(aFont1, New Font("Courier New", 12, FontStyle.Regular))
            ' These captions sit on rows 5, 7, 9 and 11, the same rows where the data layer puts
            ' the deposit schedule "X".
            xa = LMargin + 400.0F - dR
            ya = TMargin + DY * 5.0F - DX
            g.DrawString("NB", aFont1, aBrush1, xa, ya)

            xa = LMargin + 400.0F - dR
            ya = TMargin + DY * 7.0F - DX
            g.DrawString("SW", aFont1, aBrush1, xa, ya)

            xa = LMargin + 400.0F - dR
            ya = TMargin + DY * 9.0F - DX
            g.DrawString("M", aFont1, aBrush1, xa, ya)
            aFont1 = NextFont(aFont1, New Font("Courier New", 7, FontStyle.Regular))
            ' A smaller 7-point suffix placed 12 right and 6 down, beside the one-letter caption
            ' on the same row.
            g.DrawString("tly", aFont1, aBrush1, xa + 12, ya + 6)

            aFont1 = NextFont(aFont1, New Font("Courier New", 12, FontStyle.Regular))
            xa = LMargin + 400.0F - dR
            ya = TMargin + DY * 11.0F - DX
            g.DrawString("Q", aFont1, aBrush1, xa, ya)
            aFont1 = NextFont(aFont1, New Font("Courier New", 7, FontStyle.Regular))
            g.DrawString("tly", aFont1, aBrush1, xa + 12, ya + 6)

            aFont1 = NextFont(aFont1, New Font("Courier New", 12, FontStyle.Regular))
            xa = LMargin + 60.0F - dR
            ya = TMargin + DY * 11.0F - DX
            g.DrawString("EDD 05069", aFont1, aBrush1, xa, ya)

            aFont1 = NextFont(aFont1, New Font("Courier New", 12, FontStyle.Regular))
            xa = LMargin + 170.0F - dR
            ya = TMargin + DY * 15.0F - DX
            g.DrawString("EMPLOYMENT DEVELOPMENT DEPT", aFont1, aBrush1, xa, ya)

            ' Amount captions on odd rows 5 to 17, matching the rows of the nine-cell amount
            ' fields drawn at x = LPos + 596.
            xa = LMargin + 510.0F - dR
            ya = TMargin + DY * 5.0F - DX
            g.DrawString("UI", aFont1, aBrush1, xa, ya)

            xa = LMargin + 510.0F - dR
            ya = TMargin + DY * 7.0F - DX
            g.DrawString("ETT", aFont1, aBrush1, xa, ya)

            xa = LMargin + 510.0F - dR
            ya = TMargin + DY * 9.0F - DX
            g.DrawString("DI", aFont1, aBrush1, xa, ya)

            xa = LMargin + 510.0F - dR
            ya = TMargin + DY * 11.0F - DX
            g.DrawString("PIT", aFont1, aBrush1, xa, ya)

            xa = LMargin + 510.0F - dR
            ya = TMargin + DY * 13.0F - DX
            g.DrawString("PEN", aFont1, aBrush1, xa, ya)

            xa = LMargin + 510.0F - dR
            ya = TMargin + DY * 15.0F - DX
            g.DrawString("INT", aFont1, aBrush1, xa, ya)

            xa = LMargin + 510.0F - dR
            ya = TMargin + DY * 17.0F - DX
            g.DrawString("TOT", aFont1, aBrush1, xa, ya)

            aFont1 = NextFont(aFont1, New Font("Arial", 16, FontStyle.Regular))
            xa = LMargin + 570.0F - dR
            ' Raised 4 units to make up for the larger 16-point glyph on the total row.
            ya = TMargin + DY * 17.0F - DX - 4
            g.DrawString("$", aFont1, aBrush1, xa, ya)

            '------------------------------------------
            aFont1 = NextFont(aFont1, New Font("Courier New", 8, FontStyle.Regular))

            xa = LMargin + 50.0F - dR
            ya = TMargin + DY * 20.0F - DX
            g.DrawString("PREPARER", aFont1, aBrush1, xa, ya)

            xa = LMargin + 280.0F - dR
            ya = TMargin + DY * 20.0F - DX
            g.DrawString("PHONE NUMBER", aFont1, aBrush1, xa, ya)

            xa = LMargin + 30.0F
            ya = TMargin + DY * 22.0F
            ' Signature-style rule 5 units above row 22, 320 units long.
            g.DrawLine(aPen1, xa, ya - 5, xa + 320, ya - 5)


            '-----------------------------------------------------------
            aFont1 = NextFont(aFont1, New Font("Arial", 7, FontStyle.Regular))
            xa = LMargin + 600.0F - dR + 2
            ya = TMargin + DY * 21.0F - DX + 2
            g.DrawString("DE 88 Rev. 14(3-01)", aFont1, aBrush1, xa, ya)

            aFont1 = NextFont(aFont1, New Font("Courier New", 12, FontStyle.Bold))
            xa = LMargin + 740.0F - dR
            ya = TMargin + DY * 17.0F - DX
            ' The bold dot at x = 726 falls between amount cells 6 (716) and 7 (736), so the last
            ' two characters of an amount with its point removed sit to its right.
            g.DrawString(".", aFont1, aBrush1, xa, ya)

            aFont1 = NextFont(aFont1, New Font("Courier New", 12, FontStyle.Regular))
            xa = LMargin + 210.0F - dR
            ya = TMargin + DY * 18.0F - DX
            ' Prints the fixed prefix followed by the normalized eight-character account number,
            ' or by the zero string when none was valid.
            g.DrawString("00880198" & myST, aFont1, aBrush1, xa, ya)
        End If
        '-------------------------------------------------

        If Me.PrArgs.IsDisplayed Or Me.mRP Then
            aFont1 = NextFont(aFont1, New Font("Courier New", 12, FontStyle.Regular))

            '---Data---
            myTP = Me.PrArgs.RpXML.SelectSingleNode("//Company/Name").InnerText.ToUpper
            xa = LPos + 60.0F - dR
            ya = TPos + DY * 8.0F - DX
            g.DrawString(myTP, aFont1, aBrush1, xa, ya)
            myTP = Me.PrArgs.RpXML.SelectSingleNode("//Company//DoingBusinessAs").InnerText.ToUpper
            xa = LPos + 60.0F - dR
            ya = TPos + DY * 9.0F - DX
            g.DrawString(myTP, aFont1, aBrush1, xa, ya)

            ' The FEIN, with its dashes removed, is printed only when no valid account number was
            ' found.
            If myST = "00000000" Then
                myTP = Me.PrArgs.RpXML.SelectSingleNode("//Company//FEIN").InnerText.ToUpper
                myTP = myTP.Replace("-", "")
                xa = LPos + 60.0F - dR
                ya = TPos + DY * 10.0F - DX
                g.DrawString(myTP, aFont1, aBrush1, xa, ya)
            End If

            Dim myDT As Date

            ' PayDate text is converted to Date by the implicit VB conversion, so it must parse.
            ' Format MMddyy always yields six digits, drawn one per cell starting at x = LPos +
            ' 196.
            myDT = Me.PrArgs.RpXML.SelectSingleNode("//Data/PayDate").InnerText
            myTP = Format(myDT, "MMddyy")
            For R = 0 To 5
                xa = LPos + (210.0F - dR) + R * 20
                ya = TPos + DY * 5.0F - DX
                g.DrawString(myTP.Substring(R, 1), aFont1, aBrush1, xa, ya)
            Next

            ' The account number is split across three boxes on row 13. Example "12345678": "123"
            ' goes at x 116 to 156, "4567" at 196 to 256, and "8" at 296.
            myTP = myST.Substring(0, 3)
            For R = 0 To 2
                xa = LPos + (130.0F - dR) + R * 20
                ya = TPos + DY * 13.0F - DX
                g.DrawString(myTP.Substring(R, 1), aFont1, aBrush1, xa, ya)
            Next
            myTP = myST.Substring(3, 4)
            For R = 0 To 3
                xa = LPos + (210.0F - dR) + R * 20
                ya = TPos + DY * 13.0F - DX
                g.DrawString(myTP.Substring(R, 1), aFont1, aBrush1, xa, ya)
            Next
            '---State Account Number Check Digit---
            xa = LPos + 310.0F - dR
            ya = TPos + DY * 13.0F - DX
            g.DrawString(myST.Substring(7, 1), aFont1, aBrush1, xa, ya)

            ' The last two characters of Year plus Quarter give three characters, one per cell.
            ' Year must be at least four characters long and Quarter at least one, or Substring
            ' throws.
            myTP = Me.PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Year").InnerText.Substring(2, 2)
            myTP &= Me.PrArgs.RpXML.SelectSingleNode("//ReportPeriod/Quarter").InnerText
            For R = 0 To 2
                xa = LPos + (420.0F - dR) + R * 20
                ya = TPos + DY * 13.0F - DX
                g.DrawString(myTP.Substring(R, 1), aFont1, aBrush1, xa, ya)
            Next

            Dim myDS As String
            myDS = Me.PrArgs.RpXML.SelectSingleNode("//Data/DepositSchedule").InnerText
            ' Maps the schedule to the caption row (5, 7, 9 or 11); any other value falls back to
            ' row 9, the same as Monthly.
            If myDS = "Next Banking Day" Then
                R = 5
            ElseIf myDS = "Semiweekly" Then
                R = 7
            ElseIf myDS = "Monthly" Then
                R = 9
            ElseIf myDS = "Quarterly" Then
                R = 11
            Else
                R = 9
            End If
            xa = LPos + 460.0F - dR
            ya = TPos + DY * R - DX
            g.DrawString("X", aFont1, aBrush1, xa, ya)

            myTP = Me.PrArgs.RpXML.SelectSingleNode("//Data/UI").InnerText
            ' The amount must convert to Decimal, or CType throws; zero and negative amounts are
            ' left blank. The point is removed and the text is padded to nine characters,
            ' right-aligned. Example: "1234.56" becomes "   123456", so "56" lands in cells 7 and
            ' 8 to the right of the dot. PadLeft does not shorten a longer string, and the loop
            ' draws only its first nine characters.
            If CType(myTP, Decimal) > 0 Then
                myTP = myTP.Replace(".", "")
                myTP = myTP.PadLeft(9, CType(" ", Char))
                For R = 0 To 8
                    xa = LPos + (610.0F - dR) + R * 20
                    ya = TPos + DY * 5.0F - DX
                    g.DrawString(myTP.Substring(R, 1), aFont1, aBrush1, xa, ya)
                Next
            End If
            ' The same nine-cell pattern repeats for each amount, one odd row lower each time (7
            ' through 17).
            myTP = Me.PrArgs.RpXML.SelectSingleNode("//Data/ETT").InnerText
            If CType(myTP, Decimal) > 0 Then
                myTP = myTP.Replace(".", "")
                myTP = myTP.PadLeft(9, CType(" ", Char))
                For R = 0 To 8
                    xa = LPos + (610.0F - dR) + R * 20
                    ya = TPos + DY * 7.0F - DX
                    g.DrawString(myTP.Substring(R, 1), aFont1, aBrush1, xa, ya)
                Next
            End If
            myTP = Me.PrArgs.RpXML.SelectSingleNode("//Data/DI").InnerText
            If CType(myTP, Decimal) > 0 Then
                myTP = myTP.Replace(".", "")
                myTP = myTP.PadLeft(9, CType(" ", Char))
                For R = 0 To 8
                    xa = LPos + (610.0F - dR) + R * 20
                    ya = TPos + DY * 9.0F - DX
                    g.DrawString(myTP.Substring(R, 1), aFont1, aBrush1, xa, ya)
                Next
            End If

            myTP = Me.PrArgs.RpXML.SelectSingleNode("//Data/PIT").InnerText
            If CType(myTP, Decimal) > 0 Then
                myTP = myTP.Replace(".", "")
                myTP = myTP.PadLeft(9, CType(" ", Char))
                For R = 0 To 8
                    xa = LPos + (610.0F - dR) + R * 20
                    ya = TPos + DY * 11.0F - DX
                    g.DrawString(myTP.Substring(R, 1), aFont1, aBrush1, xa, ya)
                Next
            End If
            myTP = Me.PrArgs.RpXML.SelectSingleNode("//Data/Penalty").InnerText
            If CType(myTP, Decimal) > 0 Then
                myTP = myTP.Replace(".", "")
                myTP = myTP.PadLeft(9, CType(" ", Char))
                For R = 0 To 8
                    xa = LPos + (610.0F - dR) + R * 20
                    ya = TPos + DY * 13.0F - DX
                    g.DrawString(myTP.Substring(R, 1), aFont1, aBrush1, xa, ya)
                Next
            End If
            myTP = Me.PrArgs.RpXML.SelectSingleNode("//Data/Interest").InnerText
            If CType(myTP, Decimal) > 0 Then
                myTP = myTP.Replace(".", "")
                myTP = myTP.PadLeft(9, CType(" ", Char))
                For R = 0 To 8
                    xa = LPos + (610.0F - dR) + R * 20
                    ya = TPos + DY * 15.0F - DX
                    g.DrawString(myTP.Substring(R, 1), aFont1, aBrush1, xa, ya)
                Next
            End If
            myTP = Me.PrArgs.RpXML.SelectSingleNode("//Data/Total").InnerText
            If CType(myTP, Decimal) > 0 Then
                myTP = myTP.Replace(".", "")
                myTP = myTP.PadLeft(9, CType(" ", Char))
                For R = 0 To 8
                    xa = LPos + (610.0F - dR) + R * 20
                    ya = TPos + DY * 17.0F - DX
                    g.DrawString(myTP.Substring(R, 1), aFont1, aBrush1, xa, ya)
                Next
            End If

            myTP = Me.PrArgs.RpXML.SelectSingleNode("//Preparer/Telephone").InnerText
            ' Right-aligns the telephone number so it ends at x = LPos + 355, by subtracting its
            ' measured width in the current font.
            xa = LPos + 355.0F - g.MeasureString(myTP, aFont1).Width
            ya = TPos + DY * 22.0F - DX - 5
            g.DrawString(myTP, aFont1, aBrush1, xa, ya)
        End If
        '-------------------
        g = Nothing
        ' Only the last font is still alive here, because NextFont disposed each earlier one.
        If aFont1 IsNot Nothing Then aFont1.Dispose()
        aPen1.Dispose()
        aPen2.Dispose()
        aBrush1.Dispose()
    End Sub

    ''' <summary>
    ''' Disposes the font being replaced and returns the new one. Print assigns the result back, so
    ''' at most one font is held at a time.
    ''' </summary>
    Private Shared Function NextFont(ByVal au_Old As Font, ByVal au_New As Font) As Font
        If au_Old IsNot Nothing Then au_Old.Dispose()
        Return au_New
    End Function

#End Region

End Class
