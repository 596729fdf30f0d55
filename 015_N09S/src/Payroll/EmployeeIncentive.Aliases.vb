Imports System.Data.OleDb
Imports RenbeTix.Support

Namespace Reports
''' <summary>
''' The other names N09P's files give IncomeList's members.
''' </summary>
Partial Class IncomeList

End Class
End Namespace

Namespace Reports
''' <summary>
''' The other names N09P's files give Income2's members.
''' </summary>
Partial Class Income2

    ''' <summary>
    ''' The employee's own rate for a company pay item (aEmInc), or 0 when the employee lacks it.
    ''' </summary>
    Public Shared Function GetIncomeRate(ByVal ai_IdEm As Integer, ByVal ai_IdCoInc As Integer) As Decimal
        Dim oCmd As New OleDbCommand("SELECT Rate FROM aEmInc WHERE IdEm = ? AND IdCoInc = ?", AppContext.gDatabase.Connection)
        oCmd.Parameters.AddWithValue("?", ai_IdEm)
        oCmd.Parameters.AddWithValue("?", ai_IdCoInc)
        Dim oRate As Object = oCmd.ExecuteScalar
        If oRate Is Nothing OrElse IsDBNull(oRate) Then Return 0
        Return CDec(oRate)
    End Function

End Class
End Namespace

Namespace Reports
''' <summary>
''' The other names N09P's files give EmployeeLeave's members.
''' </summary>
Partial Class EmployeeLeave

    Public Sub Insert()
        Save()
    End Sub

End Class
End Namespace
