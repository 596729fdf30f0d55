Imports System.Data.OleDb
Module Check2
  Sub Run()
    Dim f = "/tmp/oledbcheck/Co.D09"
    If IO.File.Exists(f) Then IO.File.Delete(f)
    IO.File.WriteAllBytes(f, New Byte() {})
    Dim cnn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & f)
    cnn.Open()
    Dim cmd As New OleDbCommand("", cnn)
    For Each s In {"CREATE TABLE aCoDed (Id INT PRIMARY KEY, Title VARCHAR(30), Rate DECIMAL(9,4), IsPaired BIT)",
                   "CREATE TABLE aEm (Id INT IDENTITY PRIMARY KEY, LastName VARCHAR(30), IsTerminated BIT)",
                   "CREATE TABLE aPy (Id INT IDENTITY PRIMARY KEY, IdEm INT REFERENCES aEm(Id) ON DELETE CASCADE, PayDate DATETIME, GrossPay DECIMAL(12,2), PayByJob BIT)",
                   "CREATE TABLE aNoKey (A INT, B VARCHAR(10))",
                   "INSERT INTO aEm (LastName, IsTerminated) VALUES ('smith', False)",
                   "INSERT INTO aEm (LastName, IsTerminated) VALUES ('Adams', True)",
                   "INSERT INTO aPy (IdEm, PayDate, GrossPay) VALUES (1, #1/15/2009#, 100.5)",
                   "INSERT INTO aPy (IdEm, PayDate, GrossPay) VALUES (1, #01/31/2009 00:00:00#, 200.25)",
                   "INSERT INTO aPy (IdEm, PayDate, GrossPay) VALUES (2, #2/15/2009#, 300)",
                   "UPDATE aPy SET PayByJob = True WHERE IdEm = 1",
                   "INSERT INTO aNoKey (A, B) VALUES (1, 'x')"}
      cmd.CommandText = s : cmd.ExecuteNonQuery()
    Next
    Dim q = {"SELECT TOP 1 PayDate FROM aPy WHERE IdEm = 1 ORDER BY PayDate DESC;",
             "SELECT DISTINCT TOP 1 LastName FROM aEm ORDER BY LastName",
             "SELECT LastName FROM aEm WHERE Id IN (SELECT TOP 1 IdEm FROM aPy ORDER BY GrossPay DESC)",
             "SELECT COUNT(*) FROM aPy WHERE PayDate BETWEEN #1/1/2009# AND #1/31/2009#",
             "SELECT COUNT(*) FROM aPy WHERE PayByJob = True",
             "SELECT COUNT(*) FROM aEm WHERE IsTerminated <> True",
             "SELECT LastName FROM aEm WHERE LastName = 'SMITH'",
             "SELECT SUM(IIf(IdEm = 1, GrossPay, 0)) FROM aPy",
             "SELECT COUNT(*) FROM aPy WHERE DatePart('m',PayDate) = 2",
             "SELECT Id FROM aEm WHERE Id = 1 UNION SELECT Id FROM aEm WHERE Id = 2",
             "SELECT aEm.LastName, aPy.GrossPay FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm WHERE aPy.PayDate = #" & CStr(#2/15/2009#) & "#"}
    For Each s In q
      cmd.CommandText = s
      Dim o = cmd.ExecuteScalar()
      Console.WriteLine(s & "  =>  " & If(o Is Nothing, "Nothing", o.GetType().Name & " " & o.ToString()))
    Next
    ' builder with TOP 1 on a non-identity key, and a table without key
    Dim da As New OleDbDataAdapter : da.SelectCommand = New OleDbCommand("SELECT TOP 1 * FROM aCoDed", cnn)
    Dim cb As New OleDbCommandBuilder(da) : Dim dt As New DataTable : da.Fill(dt)
    Dim r = dt.NewRow : r("Id") = 7 : r("Title") = "Fed" : r("Rate") = 0.0765D : r("IsPaired") = True : dt.Rows.Add(r) : da.Update(dt)
    r("Title") = "Fed2" : da.Update(dt)
    cmd.CommandText = "SELECT Title & '' FROM aCoDed" 
    cmd.CommandText = "SELECT Title FROM aCoDed WHERE Id = 7" : Console.WriteLine("aCoDed " & cmd.ExecuteScalar().ToString())
    cmd.CommandText = "SELECT Rate FROM aCoDed WHERE Id = 7" : Console.WriteLine("rate " & cmd.ExecuteScalar().ToString())
    da = New OleDbDataAdapter("SELECT * FROM aNoKey", cnn) : cb = New OleDbCommandBuilder(da) : dt = New DataTable : da.Fill(dt)
    dt.Rows(0)("B") = "y" : Try : da.Update(dt) : Catch ex As InvalidOperationException : Console.WriteLine("nokey: " & ex.Message) : End Try
    cmd.CommandText = "SELECT B FROM aNoKey" : Console.WriteLine("nokey " & cmd.ExecuteScalar().ToString())
    ' builder on a select that's reused with CommandBuilder() then DataAdapter = 
    Dim cb2 As New OleDbCommandBuilder() : da = New OleDbDataAdapter("SELECT * FROM aEm", cnn) : cb2.DataAdapter = da
    dt = New DataTable : da.Fill(dt) : dt.Rows(0).Delete() : da.Update(dt)
    cmd.CommandText = "SELECT COUNT(*) FROM aPy" : Console.WriteLine("cascade left " & cmd.ExecuteScalar().ToString())
    Dim rd As IDataReader = New OleDbCommand("SELECT * FROM aPy", cnn).ExecuteReader(CommandBehavior.SingleRow)
    rd.Read() : Console.WriteLine("IDataReader " & rd("GrossPay").ToString()) : rd.Close()
    cmd.CommandText = "INSERT INTO aPy (IdEm, PayDate) VALUES (2, '" & CStr(DateTime.Now) & "')" : cmd.ExecuteNonQuery()
    cmd.CommandText = "SELECT PayDate FROM aPy WHERE Id = @@IDENTITY" : Console.WriteLine("quoted date: " & CStr(cmd.ExecuteScalar()))
    cnn.Close()
    Try : Dim o2 = New OleDbCommand("SELECT 1", cnn).ExecuteScalar() : Catch ex As InvalidOperationException : Console.WriteLine("closed: " & ex.Message) : End Try
    Try : Dim c3 As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=/tmp/oledbcheck/none.D09") : c3.Open() : Catch ex As OleDbException : Console.WriteLine(ex.Message & " exists=" & IO.File.Exists("/tmp/oledbcheck/none.D09")) : End Try
  End Sub
End Module
Module Check3
  Sub Run()
    Dim cnn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=/tmp/oledbcheck/Co.D09")
    cnn.Open()
    Dim dr = New OleDbCommand("SELECT * FROM aPy", cnn).ExecuteReader()
    dr.Read()
    Dim c2 As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=/tmp/oledbcheck/Co.D09") : c2.Open()
    cnn.Close()
    Console.WriteLine("closed with open reader; reader closed " & dr.IsClosed)
    Console.WriteLine("other conn writes " & New OleDbCommand("UPDATE aPy SET GrossPay = 1 WHERE Id = 1", c2).ExecuteNonQuery())
  End Sub
End Module
