' Stand-in for System.Data.OleDb (Jet 4.0 provider) over SQLite: the Jet dialect.
' Translates the Jet SQL the program sends into SQLite's, converts values both ways (Jet's
' True is -1, dates are stored as 'yyyy-MM-dd HH:mm:ss' text so they compare and sort), adds
' the Jet functions SQLite lacks, and gives SQLite's errors Jet's texts.
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace System.Data.OleDb

    Friend Module JetSql

        ''' <summary>How a date is stored, bound and written for a #date# literal.</summary>
        Friend Const StoredDateFormat As String = "yyyy-MM-dd HH:mm:ss"

        Private ReadOnly ro_StoredDate As New Regex("^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d$")
        Private Const Opts As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Singleline

#Region "Connection string and file"

        ''' <summary>The Data Source of a connection string ("Data Source=" or "Data Source =").</summary>
        Friend Function DataSourceOf(ByVal as_ConnectionString As String) As String
            For Each ls_Part As String In If(as_ConnectionString, "").Split(";"c)
                Dim li_Eq As Integer = ls_Part.IndexOf("="c)
                If li_Eq > 0 AndAlso String.Equals(ls_Part.Substring(0, li_Eq).Trim(), "Data Source", StringComparison.OrdinalIgnoreCase) Then
                    Return ls_Part.Substring(li_Eq + 1).Trim().Trim(""""c)
                End If
            Next
            Return ""
        End Function

        ''' <summary>
        ''' The file a Data Source names. A path the program's own file access finds as written is
        ''' taken as it is; otherwise \ is read as / , a drive letter as the root, and each name
        ''' is matched without case, as Jet does on Windows (SQLite does not).
        ''' </summary>
        Friend Function FindFile(ByVal as_Path As String) As String
            If as_Path = "" Then Return ""
            If File.Exists(as_Path) Then Return Path.GetFullPath(as_Path)
            Dim ls_Path As String = as_Path.Replace("\"c, "/"c)
            If Path.DirectorySeparatorChar = "/"c AndAlso Regex.IsMatch(ls_Path, "^[A-Za-z]:/") Then ls_Path = ls_Path.Substring(2)
            ls_Path = Path.GetFullPath(ls_Path)
            Dim ls_Found As String = Path.GetPathRoot(ls_Path)
            For Each ls_Name As String In ls_Path.Substring(ls_Found.Length).Split("/"c)
                If ls_Name = "" Then Continue For
                Dim ls_Next As String = Path.Combine(ls_Found, ls_Name)
                If Directory.Exists(ls_Found) Then
                    Dim ls_Entries() As String = Directory.GetFileSystemEntries(ls_Found)
                    If Array.IndexOf(ls_Entries, ls_Next) < 0 Then
                        For Each ls_Entry As String In ls_Entries
                            If String.Equals(ls_Entry, ls_Next, StringComparison.OrdinalIgnoreCase) Then ls_Next = ls_Entry : Exit For
                        Next
                    End If
                End If
                ls_Found = ls_Next
            Next
            Return ls_Found
        End Function

#End Region

#Region "SQL"

        ''' <summary>
        ''' Jet SQL to SQLite SQL. ai_Markers gets the number of parameter markers, '?' or @name,
        ''' which are bound by position.
        ''' </summary>
        Friend Function Translate(ByVal as_Sql As String, ByRef ai_Markers As Integer) As String
            ' Quoted strings and [names] are set aside so that nothing below touches them.
            Dim lo_Kept As New List(Of String)
            Dim lo_Sb As New StringBuilder
            Dim li_Pos As Integer = 0
            Do While li_Pos < as_Sql.Length
                Dim lc_Ch As Char = as_Sql(li_Pos)
                If lc_Ch = "'"c OrElse lc_Ch = """"c OrElse lc_Ch = "["c Then
                    Dim lc_End As Char = If(lc_Ch = "["c, "]"c, lc_Ch)
                    Dim li_End As Integer = li_Pos + 1
                    Do
                        li_End = as_Sql.IndexOf(lc_End, li_End)
                        If li_End < 0 Then li_End = as_Sql.Length - 1 : Exit Do
                        ' A doubled quote is a quote inside the string.
                        If lc_End <> "]"c AndAlso li_End + 1 < as_Sql.Length AndAlso as_Sql(li_End + 1) = lc_End Then
                            li_End += 2
                        Else
                            Exit Do
                        End If
                    Loop
                    lo_Sb.Append(Keep(lo_Kept, as_Sql.Substring(li_Pos, li_End - li_Pos + 1)))
                    li_Pos = li_End + 1
                Else
                    lo_Sb.Append(lc_Ch)
                    li_Pos += 1
                End If
            Loop
            Dim ls_Sql As String = lo_Sb.ToString().Trim().TrimEnd(";"c).TrimEnd()

            ' #date# literals (Jet reads them month first; the program writes CStr(Date)).
            ls_Sql = Regex.Replace(ls_Sql, "#([^#\r\n]{1,40})#", _
                Function(m) Keep(lo_Kept, "'" & DateLiteral(m.Groups(1).Value) & "'"))
            ls_Sql = Regex.Replace(ls_Sql, "@@IDENTITY", "last_insert_rowid()", Opts)
            ls_Sql = Regex.Replace(ls_Sql, "@\w+", "?")
            ls_Sql = Regex.Replace(ls_Sql, "\bTrue\b", "-1", Opts)
            ls_Sql = Regex.Replace(ls_Sql, "\bFalse\b", "0", Opts)
            ' Jet ends a number where a letter starts ("Box = 63AND ..."); SQLite needs a space.
            ls_Sql = Regex.Replace(ls_Sql, "\b(\d+(?:\.\d+)?)(?![eE][+-]?\d)(?=[A-Za-z_])", "$1 ")
            ' ISNULL is an SQLite keyword, so Jet's IsNull() gets another name.
            ls_Sql = Regex.Replace(ls_Sql, "\bIsNull\s*\(", "JetIsNull(", Opts)
            ls_Sql = Regex.Replace(ls_Sql, "^DELETE\s+\*\s+FROM\b", "DELETE FROM", Opts)
            ls_Sql = Regex.Replace(ls_Sql, "^DELETE\s+(\w+)\.\*\s+FROM\s+(.*)$", _
                "DELETE FROM $1 WHERE rowid IN (SELECT $1.rowid FROM $2)", Opts)
            If Regex.IsMatch(ls_Sql, "^(CREATE|ALTER)\s+TABLE\b", Opts) Then
                ' Jet's counter keeps giving new numbers; text compares without case.
                ls_Sql = Regex.Replace(ls_Sql, "\b(INT|INTEGER|LONG)\s+IDENTITY(\s*\(\s*\d+\s*,\s*\d+\s*\))?\s+PRIMARY\s+KEY\b", _
                    "INTEGER PRIMARY KEY AUTOINCREMENT", Opts)
                ls_Sql = Regex.Replace(ls_Sql, "(?<=[\w\x02]\s+)(VARCHAR|CHAR|NVARCHAR|NCHAR|TEXT|MEMO|LONGTEXT)\b(\s*\(\s*\d+\s*\))?", _
                    "$0 COLLATE NOCASE", Opts)
            End If
            ls_Sql = TopToLimit(ls_Sql)
            ai_Markers = ls_Sql.Length - ls_Sql.Replace("?", "").Length

            Return Regex.Replace(ls_Sql, ChrW(1) & "(\d+)" & ChrW(2), Function(m) lo_Kept(CInt(m.Groups(1).Value)))
        End Function

        Private Function Keep(ByVal ao_Kept As List(Of String), ByVal as_Text As String) As String
            ao_Kept.Add(as_Text)
            Return ChrW(1) & (ao_Kept.Count - 1).ToString() & ChrW(2)
        End Function

        ''' <summary>SELECT [DISTINCT] TOP n … becomes SELECT [DISTINCT] … LIMIT n, at the end of that SELECT.</summary>
        Private Function TopToLimit(ByVal as_Sql As String) As String
            Do
                Dim lo_Match As Match = Regex.Match(as_Sql, "\bSELECT\s+(DISTINCT\s+)?TOP\s+(\d+)\s+", Opts)
                If Not lo_Match.Success Then Return as_Sql
                Dim li_End As Integer = lo_Match.Index + lo_Match.Length
                Dim li_Depth As Integer = 0
                Do While li_End < as_Sql.Length
                    If as_Sql(li_End) = "("c Then li_Depth += 1
                    If as_Sql(li_End) = ")"c Then
                        If li_Depth = 0 Then Exit Do
                        li_Depth -= 1
                    End If
                    li_End += 1
                Loop
                as_Sql = as_Sql.Substring(0, lo_Match.Index) & "SELECT " & lo_Match.Groups(1).Value & _
                    as_Sql.Substring(lo_Match.Index + lo_Match.Length, li_End - lo_Match.Index - lo_Match.Length).TrimEnd() & _
                    " LIMIT " & lo_Match.Groups(2).Value & as_Sql.Substring(li_End)
            Loop
        End Function

        Private Function DateLiteral(ByVal as_Text As String) As String
            Dim ld_Date As DateTime
            If DateTime.TryParse(as_Text, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, ld_Date) OrElse _
               DateTime.TryParse(as_Text, CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces, ld_Date) Then
                Return ld_Date.ToString(StoredDateFormat, CultureInfo.InvariantCulture)
            End If
            Return as_Text
        End Function

#End Region

#Region "Values"

        ''' <summary>A parameter value as SQLite stores it.</summary>
        Friend Function ToSqlite(ByVal ao_Value As Object, ByVal ae_Type As OleDbType) As Object
            If ao_Value Is Nothing OrElse TypeOf ao_Value Is DBNull Then Return DBNull.Value
            If ae_Type = OleDbType.Date AndAlso TypeOf ao_Value Is String Then ao_Value = Convert.ToDateTime(ao_Value, CultureInfo.CurrentCulture)
            If TypeOf ao_Value Is Boolean Then Return If(CBool(ao_Value), -1, 0)
            If TypeOf ao_Value Is DateTime Then Return CDate(ao_Value).ToString(StoredDateFormat, CultureInfo.InvariantCulture)
            If TypeOf ao_Value Is Decimal Then Return CDec(ao_Value).ToString(CultureInfo.InvariantCulture)
            If TypeOf ao_Value Is [Enum] Then Return Convert.ToInt64(ao_Value, CultureInfo.InvariantCulture)
            If TypeOf ao_Value Is Char OrElse TypeOf ao_Value Is Guid Then Return ao_Value.ToString()
            Return ao_Value
        End Function

        ''' <summary>The .NET type Jet gives for a declared column type; Nothing for a computed column.</summary>
        Friend Function TypeOfDeclared(ByVal as_Declared As String) As Type
            Select Case Regex.Match(If(as_Declared, ""), "^\s*([A-Za-z]*)").Groups(1).Value.ToUpperInvariant()
                Case "INT", "INTEGER", "LONG", "COUNTER", "AUTOINCREMENT" : Return GetType(Integer)
                Case "SMALLINT", "SHORT" : Return GetType(Short)
                Case "TINYINT", "BYTE" : Return GetType(Byte)
                Case "BIT", "YESNO", "LOGICAL", "BOOLEAN" : Return GetType(Boolean)
                Case "DECIMAL", "NUMERIC", "MONEY", "CURRENCY" : Return GetType(Decimal)
                Case "FLOAT", "DOUBLE" : Return GetType(Double)
                Case "REAL", "SINGLE" : Return GetType(Single)
                Case "DATETIME", "SMALLDATETIME", "DATE", "TIME", "TIMESTAMP" : Return GetType(DateTime)
                Case "CHAR", "VARCHAR", "NCHAR", "NVARCHAR", "TEXT", "NTEXT", "MEMO", "LONGTEXT" : Return GetType(String)
                Case "IMAGE", "BINARY", "VARBINARY", "LONGBINARY", "BLOB", "OLEOBJECT" : Return GetType(Byte())
            End Select
            Return Nothing
        End Function

        ''' <summary>A value read from SQLite in the column's Jet type.</summary>
        Friend Function FromSqlite(ByVal ao_Value As Object, ByVal ao_Type As Type) As Object
            If ao_Type Is Nothing Then
                ' Computed: COUNT and @@IDENTITY are Integer in Jet, MIN/MAX of a date a Date.
                If TypeOf ao_Value Is Long AndAlso CLng(ao_Value) >= Integer.MinValue AndAlso CLng(ao_Value) <= Integer.MaxValue Then Return CInt(ao_Value)
                If TypeOf ao_Value Is String AndAlso ro_StoredDate.IsMatch(CStr(ao_Value)) Then Return ParseDate(CStr(ao_Value))
                Return ao_Value
            End If
            If ao_Value.GetType() Is ao_Type Then Return ao_Value
            If ao_Type Is GetType(Boolean) Then
                If TypeOf ao_Value Is String Then Return Boolean.Parse(CStr(ao_Value))
                Return Convert.ToDouble(ao_Value, CultureInfo.InvariantCulture) <> 0
            End If
            If ao_Type Is GetType(DateTime) AndAlso TypeOf ao_Value Is String Then Return ParseDate(CStr(ao_Value))
            If ao_Type Is GetType(Byte()) Then Return ao_Value
            Return Convert.ChangeType(ao_Value, ao_Type, CultureInfo.InvariantCulture)
        End Function

        Friend Function ParseDate(ByVal as_Text As String) As DateTime
            Dim ld_Date As DateTime
            If DateTime.TryParseExact(as_Text, StoredDateFormat, CultureInfo.InvariantCulture, DateTimeStyles.None, ld_Date) Then Return ld_Date
            If DateTime.TryParse(as_Text, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, ld_Date) Then Return ld_Date
            Return DateTime.Parse(as_Text, CultureInfo.CurrentCulture)
        End Function

#End Region

#Region "Errors"

        ''' <summary>An SQLite failure as the OleDbException Jet gives for it.</summary>
        Friend Function JetError(ByVal ex As SqliteException, ByVal as_Sql As String) As OleDbException
            ' Mono.Data.Sqlite's message is "SQLite error" and SQLite's own text on the next line.
            Dim ls_Text As String = ex.Message.Split(New Char() {ChrW(13), ChrW(10)}, StringSplitOptions.RemoveEmptyEntries).Last()
            Dim lo_M As Match
            Dim ls_Msg As String
            lo_M = Regex.Match(ls_Text, "table (\S+) already exists", RegexOptions.IgnoreCase)
            If lo_M.Success Then Return New OleDbException("Table '" & lo_M.Groups(1).Value.Trim(""""c) & "' already exists.", -2147217900, ex)
            lo_M = Regex.Match(ls_Text, "no such table: (\S+)", RegexOptions.IgnoreCase)
            If lo_M.Success Then
                If Regex.IsMatch(as_Sql, "^\s*DROP\b", Opts) Then
                    ls_Msg = "Table '" & lo_M.Groups(1).Value & "' does not exist."
                Else
                    ls_Msg = "The Microsoft Jet database engine cannot find the input table or query '" & lo_M.Groups(1).Value & "'.  Make sure it exists and that its name is spelled correctly."
                End If
                Return New OleDbException(ls_Msg, -2147217865, ex)
            End If
            ' Jet takes a name it does not know for a parameter.
            If ls_Text.StartsWith("no such column", StringComparison.OrdinalIgnoreCase) Then
                Return New OleDbException("No value given for one or more required parameters.", -2147217904, ex)
            End If
            lo_M = Regex.Match(ls_Text, "duplicate column name: (\S+)", RegexOptions.IgnoreCase)
            If lo_M.Success Then
                Return New OleDbException("Field '" & lo_M.Groups(1).Value & "' already exists in table '" & _
                    Regex.Match(as_Sql, "ALTER\s+TABLE\s+\[?(\w+)", Opts).Groups(1).Value & "'.", -2147217887, ex)
            End If
            If ls_Text.IndexOf("FOREIGN KEY constraint failed", StringComparison.OrdinalIgnoreCase) >= 0 Then
                If Regex.IsMatch(as_Sql, "^\s*DELETE\b", Opts) Then
                    ls_Msg = "The record cannot be deleted or changed because another table includes related records."
                Else
                    ls_Msg = "You cannot add or change a record because a related record is required in another table."
                End If
                Return New OleDbException(ls_Msg, -2147467259, ex)
            End If
            If ls_Text.IndexOf("UNIQUE constraint failed", StringComparison.OrdinalIgnoreCase) >= 0 Then
                Return New OleDbException("The changes you requested to the table were not successful because they would create duplicate values in the index, primary key, or relationship. Change the data in the field or fields that contain duplicate data, remove the index, or redefine the index to permit duplicate entries and try again.", -2147467259, ex)
            End If
            Select Case ex.ErrorCode
                Case SQLiteErrorCode.Busy, SQLiteErrorCode.Locked, SQLiteErrorCode.CantOpen
                    Return New OleDbException("Could not use ''; file already in use.", -2147467259, ex)
                Case SQLiteErrorCode.NotADatabase
                    Return New OleDbException("Unrecognized database format '" & as_Sql & "'.", -2147467259, ex)
            End Select
            Return New OleDbException(ls_Text & " in: " & as_Sql, -2147467259, ex)
        End Function

#End Region

#Region "Functions"

        Friend Sub RegisterFunctions()
            SqliteFunction.RegisterFunction(GetType(JetIsNullFunction))
            SqliteFunction.RegisterFunction(GetType(DateValueFunction))
            SqliteFunction.RegisterFunction(GetType(DatePartFunction))
        End Sub

        Private Function ArgDate(ByVal ao_Arg As Object) As DateTime
            If TypeOf ao_Arg Is DateTime Then Return CDate(ao_Arg)
            Return ParseDate(Convert.ToString(ao_Arg, CultureInfo.InvariantCulture))
        End Function

        ''' <summary>Jet's IsNull(x): True (-1) when x is NULL.</summary>
        <SqliteFunction(Name:="JetIsNull", Arguments:=1, FuncType:=FunctionType.Scalar)> _
        Friend NotInheritable Class JetIsNullFunction
            Inherits SqliteFunction
            Public Overrides Function Invoke(ByVal args() As Object) As Object
                Return If(args(0) Is Nothing OrElse TypeOf args(0) Is DBNull, -1, 0)
            End Function
        End Class

        ''' <summary>Jet's DateValue(x): the date of x at midnight.</summary>
        <SqliteFunction(Name:="DateValue", Arguments:=1, FuncType:=FunctionType.Scalar)> _
        Friend NotInheritable Class DateValueFunction
            Inherits SqliteFunction
            Public Overrides Function Invoke(ByVal args() As Object) As Object
                If args(0) Is Nothing OrElse TypeOf args(0) Is DBNull Then Return DBNull.Value
                Return ArgDate(args(0)).Date.ToString(StoredDateFormat, CultureInfo.InvariantCulture)
            End Function
        End Class

        ''' <summary>Jet's DatePart(interval, x): yyyy, q, m, y, d, w, ww, h, n, s.</summary>
        <SqliteFunction(Name:="DatePart", Arguments:=2, FuncType:=FunctionType.Scalar)> _
        Friend NotInheritable Class DatePartFunction
            Inherits SqliteFunction
            Public Overrides Function Invoke(ByVal args() As Object) As Object
                If args(1) Is Nothing OrElse TypeOf args(1) Is DBNull Then Return DBNull.Value
                Dim ld_Date As DateTime = ArgDate(args(1))
                Select Case Convert.ToString(args(0)).ToLowerInvariant()
                    Case "yyyy" : Return ld_Date.Year
                    Case "q" : Return (ld_Date.Month + 2) \ 3
                    Case "m" : Return ld_Date.Month
                    Case "y" : Return ld_Date.DayOfYear
                    Case "d" : Return ld_Date.Day
                    Case "w" : Return CInt(ld_Date.DayOfWeek) + 1
                    Case "ww" : Return CultureInfo.InvariantCulture.Calendar.GetWeekOfYear(ld_Date, CalendarWeekRule.FirstDay, DayOfWeek.Sunday)
                    Case "h" : Return ld_Date.Hour
                    Case "n" : Return ld_Date.Minute
                    Case "s" : Return ld_Date.Second
                End Select
                Return DBNull.Value
            End Function
        End Class

#End Region

    End Module

End Namespace
