Option Strict On
Option Explicit On

Imports RenbeTix.Common
Imports System.Drawing.Text

''' <summary>
''' Journal printer that keeps a running total, starting at zero, and a set of column positions.
''' </summary>
Public Class cPlMM_US_W2_Journal
    Inherits cPrBase
    Private af_Total As Single
    ''' <summary>
    ''' The bound 8 gives nine slots, indexes 0 through 8.
    ''' </summary>
    Private af_Col_Pos(8) As Single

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

        af_Total = 0

    End Sub
End Class
