' Stores PrArgs and runs Initialize; Print calls Print_Page1 whatever the page number.
Partial Public Class cPlMM_VT_XmitForm : Inherits cPrBase

    Public Sub New(ByVal au_PrArgs As PrArgsType)
        PrArgs = au_PrArgs
        Initialize()
    End Sub

    Public Sub Print()
        Dim lo_PageNode As System.Xml.XmlNode
        lo_PageNode = PrArgs.RpXML.SelectSingleNode("//Page" & PrArgs.Page)
        Print_Page1()
    End Sub

End Class
