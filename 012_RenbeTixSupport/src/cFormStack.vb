''' <summary>
''' Holds up to ten hidden forms, newest in slot 1: Push hides a form and shifts older ones down,
''' and Pop reshows the newest and shifts the rest up.
''' </summary>
Public Class cFormStack
    ''' <summary>
    ''' Slot 0 is never used; an eleventh Push drops the form in slot 10 without showing it.
    ''' </summary>
    Dim frmStack(10) As Form

    Public Sub Push(ByVal ao_Form As System.Windows.Forms.Form)
        Dim li_Index As Integer

        For li_Index = 10 To 2 Step -1
            frmStack(li_Index) = frmStack(li_Index - 1)
        Next
        frmStack(1) = ao_Form
        ao_Form.Hide()

    End Sub

    Public Sub Pop()
        Dim li_Index As Integer
        If frmStack(1) IsNot Nothing Then
            frmStack(1).Show()
        End If

        For li_Index = 1 To 9
            frmStack(li_Index) = frmStack(li_Index + 1)
        Next
        frmStack(10) = Nothing
    End Sub

    Public Sub PopWithoutShow()
        Dim li_Index As Integer

        For li_Index = 1 To 9
            frmStack(li_Index) = frmStack(li_Index + 1)
        Next
        frmStack(10) = Nothing
    End Sub

    Public Sub Clear()
        Dim li_Index As Integer

        For li_Index = 1 To 10
            frmStack(li_Index) = Nothing
        Next
    End Sub
End Class
