' The constructor stores PrArgs, runs Initialize and sets the print and display flags from
' OutputType. Print draws page 1 with Print_Page1 and passes every other page's node, e.g.
' //Page2, to Print_PageX.
Partial Public Class cPlMM_MD_XmitForm : Inherits cPrBase

    Private mb_DoPrint As Boolean
    Private mb_DoDisplay As Boolean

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
        If PrArgs.Page = 1 Then
            Print_Page1()
        Else
            Print_PageX(lo_PageNode)
        End If
    End Sub

#End Region

End Class
