' The constructor stores PrArgs, runs Initialize and sets the print and display flags from
' OutputType. For every page number, Print looks up that page's //PageN node, e.g. //Page2, and
' hands it to Print_Page.
Partial Public Class cPlMM_TN_XmitForm : Inherits cPrBase

    Private mb_DoPrint As Boolean
    Private mb_DoDisplay As Boolean
    Private ms_XmitEnvelopeName As String = "TNUI0002"

#Region " Public Functions "

    Public Sub New(ByVal au_PrArgs As PrArgsType)
        PrArgs = au_PrArgs
        Initialize()

        ' Any other OutputType leaves both flags at False.
        Select Case PrArgs.OutputType
        Case PrOutputType.Print
            mb_DoPrint = True
            mb_DoDisplay = True
        Case PrOutputType.Preview
            mb_DoPrint = False
            mb_DoDisplay = True
        End Select
    End Sub

    Public Sub Print()
        Dim lo_PageNode As System.Xml.XmlNode
        lo_PageNode = PrArgs.RpXML.SelectSingleNode("//Page" & PrArgs.Page)
        Print_Page(lo_PageNode)
    End Sub

#End Region

End Class
