' The constructor stores PrArgs, runs Initialize and sets the print and display flags from
' OutputType. Print routes page 1 to PrintPage1 and all other pages to PrintPageX, without looking
' up a page node.
Partial Public Class cPlMM_OR_XmitForm : Inherits cPrBase

    Private mb_DoPrint As Boolean
    Private mb_DoDisplay As Boolean

#Region " Public Functions "

    ''' <summary>
    ''' Print default choice, Preview display
    ''' </summary>
    Public Sub New(ByVal au_PrArgs As PrArgsType)
        PrArgs = au_PrArgs
        Initialize()

        ' Any other OutputType leaves both flags at their default of False.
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
        If PrArgs.Page = 1 Then
            PrintPage1()
        Else
            PrintPageX()
        End If
    End Sub

#End Region

End Class
