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

End Class
