' Stores a company's name, formats and settings, with each setting kept as a row in table
' aCoSetting keyed by Section and Key. GetSetting reads those rows and SaveSetting writes them,
' both through the shared Cmd. Address and NameControl rebuild their values from those rows on
' every read. Cmd must hold a command on an open connection before any setting-backed member or
' IsAddingEmRcOK is used. GetVersion alone opens its own connection to a given database file.
Option Explicit On

Option Strict On

Public Class cCo
   Private is_Name As String
   ''' <summary>
   ''' Each method replaces this command's CommandText and parameters, so calls that use it must not
   ''' overlap.
   ''' </summary>
   Private ioc_Cmd As Data.OleDb.OleDbCommand
   Private is_DateFormat As String
   Private iae_NameFormat As Support.cEnum.FormatName
   Private ioc_Address As Support.cAddress
   ' internals

   Public Property Name() As String
      Get
         Return is_Name
      End Get
      Set(ByVal value As String)
         is_Name = value
      End Set
   End Property

   Public Property Cmd() As Data.OleDb.OleDbCommand
      Get
         Return Me.ioc_Cmd
      End Get
      Set(ByVal Value As Data.OleDb.OleDbCommand)
         Me.ioc_Cmd = Value
      End Set
   End Property

   Public Property NameFormat() As Support.cEnum.FormatName
      Get
         Return iae_NameFormat
      End Get
      Set(ByVal value As Support.cEnum.FormatName)
         Me.iae_NameFormat = value
      End Set
   End Property

   Public Property DateFormat() As String
      Get
         Return is_DateFormat
      End Get
      Set(ByVal Value As String)
         is_DateFormat = Value
      End Set
   End Property

   Public ReadOnly Property Address() As Support.cAddress
      Get
         ' A new object is built on each read and costs nine queries. IncludeCountry defaults to
         ' "0", which CBool turns into False. A stored value that CBool can't convert throws out
         ' of this getter, since only GetSetting's own query is guarded.
         ioc_Address = New Support.cAddress
         ioc_Address.Street1 = GetSetting("Address", "Street1", "")
         ioc_Address.Street2 = GetSetting("Address", "Street2", "")
         ioc_Address.City = GetSetting("Address", "City", "")
         ioc_Address.State = GetSetting("Address", "State", "")
         ioc_Address.PostalCode = GetSetting("Address", "Postal Code", "")
         ioc_Address.IncludeCountry = CBool(GetSetting("Address", "Include Country", "0"))
         ioc_Address.Country = GetSetting("Address", "Country", "")
         ioc_Address.Province = GetSetting("Address", "Province", "")
         ioc_Address.CountryCode = GetSetting("Address", "Country Code", "")
         Return ioc_Address
      End Get
   End Property

   ' all-caps, no spaces or chars fm "!@#$%^*()_+=[]\/?{}|<>,.`~
   Public ReadOnly Property NameControl() As String
      Get
         Dim ls_temp As String
         ' Name must be set first, or Replace fails on Nothing. The derived code is only a
         ' default: a stored Settings/"Name Control" row overrides it, and either value is
         ' upper-cased. For example, if filtering leaves "AcmeCorp", it is cut to "Acme" and
         ' returned as "ACME".
         ls_temp = is_Name.Replace(" ", "")

         ls_temp = ls_temp.Replace("""", "")
         ls_temp = Support.cGen.FilterString(ls_temp, "!@#$%^*()_+=[]\/?{}|<>,.`~")
         If ls_temp.Length > 4 Then
            ls_temp = ls_temp.Substring(0, 4)
         End If

         ls_temp = GetSetting("Settings", "Name Control", ls_temp)
         ls_temp = ls_temp.ToUpper()
         Return ls_temp
      End Get
   End Property

   Public Function GetSetting(ByVal as_Section As String, ByVal as_Key As String, ByVal as_DefaultValue As String) As String
      ' returns string value for key in section

      Dim ls_Output As String

      Try
         ' OleDb binds "?" markers by position, not by name, so the parameters must be added in
         ' the same order as the markers.
         Me.Cmd.CommandText = "SELECT [Value] FROM aCoSetting WHERE [Section] = ? AND [Key] = ?;"
         Me.Cmd.Parameters.Clear()
         Me.Cmd.Parameters.AddWithValue("@Section", If(as_Section, ""))
         Me.Cmd.Parameters.AddWithValue("@Key", If(as_Key, ""))
         ' A missing row makes ExecuteScalar return Nothing, which gives the default. A stored
         ' empty string returns "" and not the default. Any exception, including a Nothing Cmd or
         ' a DBNull value that CStr rejects, also yields the default.
         ls_Output = CStr(Me.Cmd.ExecuteScalar)
         If ls_Output Is Nothing Then
            Return as_DefaultValue
         ElseIf ls_Output = "" Then
            Return ""
         Else
            Return ls_Output
         End If
      Catch ex As Exception
         Return as_DefaultValue
      Finally
         ' The parameters are cleared on every exit, so the next call on the shared command starts
         ' empty.
         If Me.Cmd IsNot Nothing Then
            Me.Cmd.Parameters.Clear()
         End If
      End Try
   End Function

   ''' <summary>
   ''' Works as an upsert. Exceptions are not caught and reach the caller.
   ''' </summary>
   Public Sub SaveSetting(ByVal as_Section As String, ByVal as_Key As String, ByVal as_Value As String)
      Dim li_Id As Integer
      Dim ls_Value As String

      ls_Value = as_Value

      Try
         Me.Cmd.CommandText = "SELECT Id FROM aCoSetting WHERE [Section] = ? AND [Key] = ?;"
         Me.Cmd.Parameters.Clear()
         Me.Cmd.Parameters.AddWithValue("@Section", If(as_Section, ""))
         Me.Cmd.Parameters.AddWithValue("@Key", If(as_Key, ""))
         ' With no matching row, ExecuteScalar returns Nothing and CInt gives 0, which leads to
         ' the INSERT. If duplicate rows exist, only the first Id returned is updated.
         li_Id = CInt(Cmd.ExecuteScalar)
         Me.Cmd.Parameters.Clear()
         If li_Id > 0 Then
            Me.Cmd.CommandText = "UPDATE aCoSetting SET [Value] = ? WHERE Id =" & li_Id
            Me.Cmd.Parameters.AddWithValue("@Value", ls_Value)
         Else
            Me.Cmd.CommandText = "INSERT INTO aCoSetting ([Section], [Key], [Value]) VALUES (?, ?, ?)"
            Me.Cmd.Parameters.AddWithValue("@Section", If(as_Section, ""))
            Me.Cmd.Parameters.AddWithValue("@Key", If(as_Key, ""))
            Me.Cmd.Parameters.AddWithValue("@Value", ls_Value)
         End If
         Me.Cmd.ExecuteNonQuery()
      Finally
         If Me.Cmd IsNot Nothing Then
            Me.Cmd.Parameters.Clear()
         End If
      End Try
   End Sub

   Public Function IsAddingEmRcOK(ByVal ae_Limit As Support.cEnum.EmployeeLimit, ByVal ae_Mode As Support.cEnum.ProgramMode) As Boolean
      Dim li_Qty As Integer
      Dim li_Limit As Integer
      Dim ls_Suffix As String

      ' Unlimited returns before the database is touched.
      If ae_Limit = Support.cEnum.EmployeeLimit.Unlimited Then Return True

      If ae_Mode = Support.cEnum.ProgramMode.Recruiting Then
         ls_Suffix = "aRc"
      Else
         ls_Suffix = "aEm"
      End If

      ' The enum members are concatenated as their numeric values, so rows count when they are
      ' either Active or Suspended.
      Me.Cmd.CommandText = "SELECT Count(*) FROM " & ls_Suffix & " WHERE Status =" _
      & Support.cEnum.EmployeeStatus.Active & " OR Status = " & Support.cEnum.EmployeeStatus.Suspended
      li_Qty = CInt(Me.Cmd.ExecuteScalar)

      Select Case ae_Limit
         Case Support.cEnum.EmployeeLimit.Ten
            li_Limit = 10
         Case Support.cEnum.EmployeeLimit.TwentyFive
            li_Limit = 25
         Case Support.cEnum.EmployeeLimit.Fifty
            li_Limit = 50
         Case Support.cEnum.EmployeeLimit.OneHundred
            li_Limit = 100
         Case Support.cEnum.EmployeeLimit.TwoHundredFifty
            li_Limit = 250
         Case Support.cEnum.EmployeeLimit.FiveHundred
            li_Limit = 500
         Case Support.cEnum.EmployeeLimit.Limit_200, Support.cEnum.EmployeeLimit.Limit_1000, Support.cEnum.EmployeeLimit.Limit_2000
            li_Limit = Support.cGen.EmployeeLimitValue(ae_Limit)
         Case Else
            li_Limit = 500
      End Select

      ' The check blocks once the count reaches the limit. Under Ten, 9 counted rows gives True
      ' and 10 gives False.
      If li_Qty >= li_Limit Then
         Return False
      End If

      Return True
   End Function

   ''' <summary>
   ''' Needs no instance or Cmd. It opens a Jet 4.0 connection to the given file path. Any failure,
   ''' such as a missing file, returns "".
   ''' </summary>
   Public Shared Function GetVersion(ByVal as_FileSpec As String) As String
      Dim ls_FileSpec As String
      Dim loc_Cmd As Data.OleDb.OleDbCommand
      Dim loc_Cnx As New Data.OleDb.OleDbConnection

      Try
         ls_FileSpec = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & as_FileSpec

         loc_Cnx.ConnectionString = ls_FileSpec
         loc_Cnx.Open()
         loc_Cmd = New Data.OleDb.OleDbCommand
         loc_Cmd.Connection = loc_Cnx
         loc_Cmd.CommandText = "SELECT [Value] FROM aCoSetting WHERE [Section] = 'Identification' AND [Key] = 'Version';"
         ' With no Identification/Version row, CStr(Nothing) yields Nothing rather than "".
         Dim ls_ver As String = CStr(loc_Cmd.ExecuteScalar)
         Return ls_ver
      Catch
         Return ""
      Finally
         ' The connection is closed only if Open succeeded.
         If loc_Cnx.State = Data.ConnectionState.Open Then
            loc_Cnx.Close()
         End If
      End Try
   End Function

End Class
