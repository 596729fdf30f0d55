' throwaway: exposes the private company DDL for a stand-in check
Partial Public Class cDbCompany
    Public Function RunCreator(ByVal cn As System.Data.OleDb.OleDbConnection, ByVal name As String, ByVal ver As String) As Boolean
        Return CreatecCreator(cn, name, ver)
    End Function
End Class
