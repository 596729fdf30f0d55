Imports System.Runtime.CompilerServices

''' <summary>
''' Lines whose end points are computed in Double (a Single plus a literal such as 171.0): the
''' Graphics overloads take Single or Integer, and neither is chosen over the other without a
''' narrowing conversion. These take the Double values and draw with Single coordinates.
''' </summary>
Friend Module GraphicsExtensions

    <Extension()>
    Friend Sub DrawLine(ByVal g As Graphics, ByVal p As Pen, ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double)
        g.DrawLine(p, CSng(x1), CSng(y1), CSng(x2), CSng(y2))
    End Sub

End Module
