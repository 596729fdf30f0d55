Option Strict On
Option Explicit On

Imports RenbeTix.Common
Imports System.Drawing.Text

''' <summary>
''' The constructor only assigns PrArgs and then calls Initialize; the class adds no fields or
''' members of its own.
''' </summary>
Public Class cPlMM_XX_Log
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

End Class
