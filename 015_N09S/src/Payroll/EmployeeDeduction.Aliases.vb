Namespace Reports
''' <summary>
''' The other names N09P's files give EmployeeDeduction's members.
''' </summary>
Partial Class EmployeeDeduction

    Public Sub Save()
        SaveDeduction()
    End Sub

    Public Sub Insert()
        SaveDeduction()
    End Sub

End Class
End Namespace
