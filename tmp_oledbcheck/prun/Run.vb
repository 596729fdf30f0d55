Imports System.Data.OleDb
Imports RenbeTix.Database
Module Run
  Function Scalar(c As OleDbConnection, s As String) As Object
    Return New OleDbCommand(s, c).ExecuteScalar()
  End Function
  Sub Main()
    Dim ls_Dir = IO.Path.Combine(IO.Path.GetTempPath(), "RenbeTixDb" & Guid.NewGuid().ToString("N"))
    IO.Directory.CreateDirectory(ls_Dir)
    Dim lo_Db As New cDbCommon
    Dim rc = lo_Db.CreateJET(ls_Dir)
    Console.WriteLine("CreateJET: " & rc.ToString())
    Using c As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source =" & ls_Dir & "\N09.cmn")
      c.Open()
      Dim dr = New OleDbCommand("SELECT name FROM sqlite_master WHERE type = 'table' ORDER BY name", c).ExecuteReader()
      While dr.Read() : Console.Write(dr(0) & "(" & Scalar(c, "SELECT COUNT(*) FROM [" & dr(0) & "]").ToString() & ") ") : End While
      dr.Close() : Console.WriteLine()
      Console.WriteLine(Scalar(c, "SELECT [Value] FROM aSetting WHERE [Section] = 'Program' AND [Key] = 'GUID'"))
      Console.WriteLine(Scalar(c, "SELECT TOP 1 LogonName FROM aUser WHERE LastName = 'ADMINISTRATOR'"))
      Console.WriteLine(Scalar(c, "SELECT DateLogon FROM aUser"))
    End Using
    Console.WriteLine("again: " & lo_Db.CreateJET(ls_Dir).ToString())
  End Sub
End Module
