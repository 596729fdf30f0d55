' Stores PrArgs and runs Initialize. For every page number, Print passes that page's //PageN node
' to Print_Page.
Partial Public Class cPlMM_NH_XmitForm : Inherits cPrBase

    Public Sub New(ByVal au_PrArgs As PrArgsType)
        PrArgs = au_PrArgs
        Initialize()
    End Sub

    Public Sub Print()
        Dim lo_PageNode As System.Xml.XmlNode
        lo_PageNode = PrArgs.RpXML.SelectSingleNode("//Page" & PrArgs.Page)
        Print_Page(lo_PageNode)
    End Sub

End Class
