Imports RenbeTix.Support
Imports Xunit

' 012_RenbeTixSupport: the switch strings (a row of hex digits, one bit each) that every
' record's Switches column holds, and the quarter numbers the tax reports group by.
Public Class SupportTests

    <Fact>
    Public Sub SwitchBitsSetAndClearInTheirOwnHexDigit()
        Dim ls_Switches As String = cGen.BitSet("0000", 5)
        Assert.Equal("0200", ls_Switches)
        Assert.True(cGen.BitCheck(ls_Switches, 5))
        Assert.False(cGen.BitCheck(ls_Switches, 4))
        Assert.Equal("0000", cGen.BitReset(ls_Switches, 5))
        Assert.Equal("FDFF", cGen.BitSetAs("FFFF", 5, False))
    End Sub

    <Fact>
    Public Sub QuartersCountFromZeroAndNameTheirMonths()
        Assert.Equal(CByte(cEnum.Quarter.First), cGen.Quarter(#3/31/2009#))
        Assert.Equal(CByte(cEnum.Quarter.Fourth), cGen.Quarter(#10/1/2009#))
        Assert.Equal("2nd Quarter", cGen.QuarterAsString(cGen.Quarter(5)))
        Assert.Equal("Annual", cGen.QuarterAsString(4))
    End Sub

    <Fact>
    Public Sub SendTabMovesTheFocusAndSendEnterPressesTheDefaultButton()
        Dim lb_Pressed As Boolean
        Using lo_Form As New System.Windows.Forms.Form
            Dim lo_First As New System.Windows.Forms.TextBox
            Dim lo_Second As New System.Windows.Forms.TextBox With {.Top = 30}
            Dim lo_OK As New System.Windows.Forms.Button With {.Top = 60}
            AddHandler lo_OK.Click, Sub() lb_Pressed = True
            lo_Form.AcceptButton = lo_OK
            lo_Form.Controls.AddRange(New System.Windows.Forms.Control() {lo_First, lo_Second, lo_OK})
            lo_Form.Show()
            lo_First.Focus()
            System.Windows.Forms.Application.DoEvents()

            ' The key acts after the caller returns, as a queued key press does.
            cGen.SendTab()
            Assert.Same(lo_First, lo_Form.ActiveControl)
            System.Windows.Forms.Application.DoEvents()
            Assert.Same(lo_Second, lo_Form.ActiveControl)
            cGen.SendEnter()
            Assert.False(lb_Pressed)
            System.Windows.Forms.Application.DoEvents()
            Assert.True(lb_Pressed)
        End Using
    End Sub

    <Fact>
    Public Sub TheTimeStampEndsWithASignedHoursAndMinutesOffset()
        Assert.Matches("^\d{4}-\d\d-\d\dT\d\d:\d\d:\d\d[+-]\d\d:\d\d$", cGen.TimeStamp())
    End Sub

    <Fact>
    Public Sub MinusZeroHoursAndThirtyMinutesIsMinusHalfAnHour()
        Assert.Equal(-0.5D, CDec(cGen.HoursFromHoursAndMinutes("-0:30")))
    End Sub

    <Fact>
    Public Sub UnderADayFirstCultureTheQuartersStillEndOnTheThirtyFirstOfMarchAndBeginOnTheFirstOfApril()
        Dim lo_Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
        Try
            Assert.Equal(#3/31/2009#, cGen.LastDateOfQuarter(0))
            Assert.Equal(#4/1/2009#, cGen.FirstDateOfQuarter(1))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = lo_Culture
        End Try
    End Sub

End Class
