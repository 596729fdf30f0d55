' Stores PrArgs and runs Initialize. Print draws page 1 with Print_Page1 and sends later pages,
' with their //PageN node, to Print_PageX.
Partial Public Class cPlMM_SC_ControlSheet : Inherits cPrBase

    Public Sub New(ByVal au_PrArgs As PrArgsType)
        PrArgs = au_PrArgs
        Initialize()
    End Sub

    Public Sub Print()
        Dim lo_PageNode As System.Xml.XmlNode
        lo_PageNode = PrArgs.RpXML.SelectSingleNode("//Page" & PrArgs.Page)
        If PrArgs.Page = 1 Then
            Print_Page1()
        Else
            Print_PageX(lo_PageNode)
        End If
    End Sub

End Class
