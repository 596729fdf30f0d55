''' <summary>
''' The check editor as Setup ▸ Check Editor starts it: it hands the program's core and program
''' objects to the editor forms (modEdit's fo_Core and fo_Program) and opens the style list,
''' frmCkEdit_StyleSel, from which the other editor forms are reached.
''' </summary>
Public Class cCkEdit

    Public Sub New(ByVal ao_Core As Common.CoreType, ByVal ao_Program As Common.cProgram)
        fo_Core = ao_Core
        fo_Program = ao_Program
    End Sub

    ''' <summary>
    ''' Shows the list of check styles. The editor forms are modeless and pass each other on
    ''' through fo_Core.FormStack.
    ''' </summary>
    Public Sub ShowSelection()
        Dim lfrm_Selection As New frmCkEdit_StyleSel
        lfrm_Selection.Show()
    End Sub

End Class
