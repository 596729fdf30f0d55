Module Check4
  Sub Run()
    Dim t = GetType(System.Data.OleDb.OleDbConnection).Assembly.GetType("System.Data.OleDb.JetSql")
    Dim m = t.GetMethod("Translate", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.Public)
    For Each l In IO.File.ReadAllLines("/tmp/sqls.txt")
      Dim s = l.Trim(""""c)
      Dim args = New Object() {s, 0}
      Console.WriteLine(s) : Console.WriteLine("  -> " & CStr(m.Invoke(Nothing, args)) & "   [" & CStr(args(1)) & "]")
    Next
  End Sub
End Module
