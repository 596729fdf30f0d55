' Chooses which layers of a report page to draw, then draws one page. The constructor stores the
' arguments, runs Init and sets the display flags from the output type. Print looks up the Page
' node numbered PrArgs.Page and sends page 1 to Print1 and any later page to Print2.
Partial Public Class cPrTX_NV_NUCS4072
    Inherits RenbeTix.Print.cPrBase

    Public Sub New(ByVal au_PrArgs As RenbeTix.Print.cPrBase.PrArgsType)
        PrArgs = au_PrArgs
        Init()

        ' An output type outside these three cases leaves all three flags False.
        Select Case PrArgs.OutputType
            Case OutputTypes.Screen
                bl_DisplayForm = True
                bl_DisplayData = True
                bl_DisplayLogo = True
            Case OutputTypes.Print
                bl_DisplayForm = False
                bl_DisplayData = True
                bl_DisplayLogo = True
            Case OutputTypes.PrePrint
                bl_DisplayForm = False
                bl_DisplayData = False
                bl_DisplayLogo = True
        End Select
    End Sub

    Public Sub Print()
        Dim xn_PRPage As System.Xml.XmlNode = PrArgs.RpXML.SelectSingleNode("//Page[@Number=" & PrArgs.Page & "]")
        If PrArgs.Page = 1 Then
            Print1(xn_PRPage)
        Else
            Print2(xn_PRPage)
        End If
    End Sub

    Private bl_DisplayForm As Boolean
    Private bl_DisplayData As Boolean
    Private bl_DisplayLogo As Boolean

End Class
