Option Strict On
Option Explicit On

Imports RenbeTix.Common
Imports System.Xml
Imports System.Drawing.Text

Partial Public Class cPlMM_DC_XmitForm
    Inherits cPrBase

    '*******************************************************************
    'Description:
    '  CLASS NEW
    'Assumptions:
    'Effects:
    'Inputs:
    'Returns:
    'Called by:
    'Calls:
    '*******************************************************************
    Public Sub New(ByVal au_PrArgs As PrArgsType)
        'Set references
        MyBase.PrArgs = au_PrArgs

        'Any Initializations
        MyBase.Initialize()
    End Sub
    '*******************************************************************
    'Description:
    '
    'Assumptions:
    'Effects:
    'Inputs:
    'Returns:
    'Called by:
    'Calls:
    '*******************************************************************
    Public Sub Print()
        Dim lx_PageNode As XmlNode

        ' Looked up as //PageN anywhere in the document, so it is Nothing when missing. Page 1
        ' takes no node and uses its own layout.
        lx_PageNode = MyBase.PrArgs.RpXML.SelectSingleNode("//Page" & MyBase.PrArgs.Page)

        If MyBase.PrArgs.Page = 1 Then
            Print_Page1()
        Else
            Print_PageX(lx_PageNode)
        End If
    End Sub
End Class
