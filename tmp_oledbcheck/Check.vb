Imports System.Data.OleDb
Module Check
  Sub Show(o As Object)
    Console.WriteLine(If(o Is Nothing, "Nothing", o.GetType().Name & ": " & o.ToString()))
  End Sub
  Sub Main()
    If Environment.GetEnvironmentVariable("SQLS") = "1" Then Check4.Run() : Exit Sub
    Check2.Run() : Check3.Run()
    Dim cx As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source = C:\tmp\OLEDBcheck\SUBDIR\mixed.D09") : cx.Open() : Show(New OleDbCommand("SELECT COUNT(*) FROM aEm", cx).ExecuteScalar()) : cx.Close()
    Dim f = "/tmp/oledbcheck/Test.cmn"
    IO.Directory.CreateDirectory("/tmp/oledbcheck")
    If IO.File.Exists(f) Then IO.File.Delete(f)
    IO.File.WriteAllBytes(f, New Byte() {})
    Dim cnn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source =" & "\tmp\oledbcheck\test.CMN")
    cnn.Open()
    Try : cnn.Open() : Catch ex As Exception : Console.WriteLine("open twice: " & ex.GetType().Name) : End Try
    Dim cmd As New OleDbCommand()
    cmd.Connection = cnn
    cmd.CommandText = "CREATE TABLE aSetting (Id INT IDENTITY PRIMARY KEY, [Section] VARCHAR(30), [Key] VARCHAR(30), [Value] VARCHAR(255), Flag BIT, Amt DECIMAL(9,2), PayDate DATETIME, Small SMALLINT, Tiny TINYINT)"
    cmd.ExecuteNonQuery()
    Try : cmd.ExecuteNonQuery() : Catch ex As OleDbException : Console.WriteLine("twice: " & ex.Errors(0).Message) : End Try
    cmd.CommandText = "CREATE TABLE aChild (Id INT IDENTITY PRIMARY KEY, IdS INT REFERENCES aSetting(Id) ON DELETE CASCADE, Name VARCHAR(20))"
    cmd.ExecuteNonQuery()
    cmd.CommandText = "CREATE TABLE aChild2 (Id INT IDENTITY PRIMARY KEY, IdS INT REFERENCES aSetting(Id), Name VARCHAR(20))"
    cmd.ExecuteNonQuery()
    cmd.CommandText = "INSERT INTO aSetting ([Section], [Key], [Value], Flag) VALUES ('Program', 'Authorization', '1', True)"
    cmd.ExecuteNonQuery()
    cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aSetting" : Show(cmd.ExecuteScalar())
    cmd.CommandText = "INSERT INTO aSetting ([Section], [Key], [Value], Flag, Amt, PayDate, Small, Tiny) VALUES (@s, @k, ?, @f, @a, @d, 3, 4)"
    cmd.Parameters.AddWithValue("@s", "Program") : cmd.Parameters.AddWithValue("@k", "GUID") : cmd.Parameters.AddWithValue("@k", "abc")
    cmd.Parameters.AddWithValue("@f", False) : cmd.Parameters.AddWithValue("@a", 12.5D)
    cmd.Parameters.Add("@d", OleDbType.Date).Value = #1/15/2009#
    cmd.ExecuteNonQuery() : cmd.Parameters.Clear()
    cmd.CommandText = "SELECT @@IDENTITY FROM aSetting" : Show(cmd.ExecuteScalar())
    cmd.CommandText = "SELECT [Value] FROM aSetting WHERE [Section] = ? AND [Key] = ?"
    cmd.Parameters.AddWithValue("@x", "PROGRAM") : cmd.Parameters.AddWithValue("@y", "guid") : Show(cmd.ExecuteScalar()) : cmd.Parameters.Clear()
    cmd.CommandText = "SELECT PayDate FROM aSetting WHERE [Key] = 'nothing'" : Show(cmd.ExecuteScalar())
    cmd.CommandText = "SELECT PayDate FROM aSetting WHERE Id = 1" : Show(cmd.ExecuteScalar())
    cmd.CommandText = "SELECT TOP 1 * FROM aSetting WHERE PayDate = #" & CStr(#1/15/2009#) & "# ORDER BY Id DESC"
    Dim dr As OleDbDataReader = cmd.ExecuteReader()
    Console.WriteLine("HasRows " & dr.HasRows)
    While dr.Read()
      For i = 0 To dr.FieldCount - 1 : Console.Write(dr.GetName(i) & "=") : Show(dr(i)) : Next
    End While
    dr.Close() : Console.WriteLine("IsClosed " & dr.IsClosed)
    cmd.CommandText = "SELECT COUNT(*) FROM aSetting WHERE Flag = True" : Show(cmd.ExecuteScalar())
    cmd.CommandText = "SELECT COUNT(*) FROM aSetting WHERE IsNull(PayDate)" : Show(cmd.ExecuteScalar())
    cmd.CommandText = "SELECT MAX(PayDate) FROM aSetting" : Show(cmd.ExecuteScalar())
    cmd.CommandText = "SELECT SUM(Amt) FROM aSetting" : Show(cmd.ExecuteScalar())
    cmd.CommandText = "SELECT DatePart('m', PayDate) FROM aSetting WHERE DateValue(PayDate) = ?"
    cmd.Parameters.Add("?", OleDbType.Date).Value = #1/15/2009# : Show(cmd.ExecuteScalar()) : cmd.Parameters.Clear()
    cmd.CommandText = "SELECT s.Id, (SELECT TOP 1 Name FROM aChild c WHERE c.IdS = s.Id ORDER BY c.Id DESC) AS LastName FROM aSetting s" : cmd.ExecuteScalar()
    ' adapter + builder
    Dim da As New OleDbDataAdapter
    da.SelectCommand = New OleDbCommand("SELECT * FROM aSetting", cnn)
    Dim cb As New OleDbCommandBuilder(da)
    Dim dt As New DataTable
    da.Fill(dt)
    For Each c As DataColumn In dt.Columns : Console.Write(c.ColumnName & ":" & c.DataType.Name & " ") : Next : Console.WriteLine()
    Dim row = dt.NewRow : row("Section") = "X" : row("Key") = "Y" : row("Flag") = 1 : row("PayDate") = Now : row("Amt") = 3.25D
    dt.Rows.Add(row)
    dt.Rows(0)("Value") = "changed"
    da.Update(dt)
    cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aSetting" : Show(cmd.ExecuteScalar())
    cmd.CommandText = "SELECT [Value] FROM aSetting WHERE Id = 1" : Show(cmd.ExecuteScalar())
    Dim ds As New DataSet : da.Fill(ds, "S") : Console.WriteLine("ds rows " & ds.Tables("S").Rows.Count)
    ' foreign keys
    cmd.CommandText = "INSERT INTO aChild (IdS, Name) VALUES (1, 'a')" : cmd.ExecuteNonQuery()
    cmd.CommandText = "INSERT INTO aChild2 (IdS, Name) VALUES (2, 'b')" : cmd.ExecuteNonQuery()
    cmd.CommandText = "DELETE FROM aSetting WHERE Id = 2"
    Try : cmd.ExecuteNonQuery() : Console.WriteLine("deleted?!") : Catch ex As OleDbException : Console.WriteLine("FK: " & ex.Message) : End Try
    cmd.CommandText = "DELETE * FROM aSetting WHERE Id = 1" : Console.WriteLine("del " & cmd.ExecuteNonQuery())
    cmd.CommandText = "SELECT COUNT(*) FROM aChild" : Show(cmd.ExecuteScalar())
    cmd.CommandText = "DELETE aChild2.* FROM aSetting INNER JOIN aChild2 ON aSetting.Id = aChild2.IdS WHERE aSetting.[Key] = 'GUID'" : Console.WriteLine("del join " & cmd.ExecuteNonQuery())
    cmd.CommandText = "SELECT aSetting.Id, aChild.Id, Name FROM aSetting LEFT JOIN aChild ON aSetting.Id = aChild.IdS"
    dr = cmd.ExecuteReader() : For i = 0 To dr.FieldCount - 1 : Console.Write(dr.GetName(i) & " ") : Next : Console.WriteLine() : dr.Close()
    cmd.CommandText = "SELECT * FROM aNope"
    Try : cmd.ExecuteReader() : Catch ex As OleDbException : Console.WriteLine(ex.Errors(0).Message) : End Try
    cmd.CommandText = "ALTER TABLE aSetting ADD Flag BIT"
    Try : cmd.ExecuteNonQuery() : Catch ex As OleDbException : Console.WriteLine(ex.Errors(0).Message) : End Try
    Console.WriteLine("state " & cnn.State.ToString()) : cnn.Close() : Console.WriteLine("state " & cnn.State.ToString())
    If IO.File.Exists("xxx.xxx") Then IO.File.Delete("xxx.xxx")
    Dim eng As New JRO.JetEngine
    eng.CompactDatabase("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & f, "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=xxx.xxx;Jet OLEDB:Engine Type=5")
    Console.WriteLine("compacted " & New IO.FileInfo("xxx.xxx").Length & " from " & New IO.FileInfo(f).Length)
    Dim c2 As New OleDbConnection() : c2.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=xxx.xxx" : c2.Open()
    Show(New OleDbCommand("SELECT COUNT(*) FROM aSetting", c2).ExecuteScalar()) : c2.Dispose()
  End Sub
End Module
