' Opens a company through the shared go_Company object and rejects any company whose stored
' Version setting is below the minimum. It keeps the company's identification, address and contact
' settings in private fields, which Save writes back. Every constructor runs the same order:
' Initialize sets up go_Program and its connection, a clsCo is built on that connection and
' opened, CheckVersion may close it and throw, and only then does FillProperties load the
' settings. The Shared GetCompanies overloads read the company index through go_Program's
' connection and need no open company. The other Get methods query go_Company's connection and
' throw CompanyNotOpenException unless it is open. go_Company and go_Program are not fields of
' this class, so all instances and Shared methods share whichever objects were assigned last.
Option Explicit On

Public Class Company

    Sub New(ByVal Id As Integer)
        'open company by Id
        Initialize()
        ' Initialize must run first because the new clsCo is built on go_Program.Connection, which
        ' Initialize sets up when the registry key exists.
        go_Company = New clsCo(go_Program.Connection)
        go_Company.Open(Id)
        ' CheckVersion runs before FillProperties, so a company below the minimum version is
        ' closed and rejected before any of its settings are copied into this object.
        CheckVersion()
        FillProperties()
    End Sub

    Sub New(ByVal FileSpec As String)
        'open company by File Specification
        Initialize()
        go_Company = New clsCo(go_Program.Connection)
        ' Same sequence as the Id constructor, differing only in the argument passed to
        ' clsCo.Open.
        go_Company.Open(FileSpec)
        CheckVersion()
        FillProperties()
    End Sub

    Sub New(ByVal Name As String, ByVal ExactMatch As Boolean)
        'open company by Name
        Initialize()
        go_Company = New clsCo(go_Program.Connection)
        ' ExactMatch is passed to clsCo.Open unchanged; this overload adds nothing of its own to
        ' how a name is matched.
        go_Company.Open(Name, ExactMatch)
        CheckVersion()
        FillProperties()
    End Sub

    ''' <summary>
    ''' Dummy only gives this overload a signature distinct from the FileSpec constructor, since
    ''' both take a String first; its value is passed to clsCo.Open unchanged.
    ''' </summary>
    Sub New(ByVal CoGUID As String, ByVal Dummy As Integer)
        Initialize()
        go_Company = New clsCo(go_Program.Connection)
        go_Company.Open(CoGUID, Dummy)
        CheckVersion()
        FillProperties()
    End Sub

    Private Sub CheckVersion()
        'do not allow Legacy version companies to open

        Dim ls_Version As String
        ' A company with no Version setting yields the default "", which the Version type cannot
        ' parse, so the text comparison in IsBelowVersion decides that case.
        ls_Version = go_Company.GetSetting("Identification", "Version", "")
        If IsBelowVersion(ls_Version, "3.09.2.04") Then
            ' Closing before the throw keeps a rejected company from staying open in the shared
            ' go_Company. The constructor then fails, so the caller never receives the object.
            Close()
            Throw New CompanyVersionException
        End If
    End Sub

    ''' <summary>
    ''' Compares dotted versions part by part as numbers. A value that does not parse is compared
    ''' as text.
    ''' </summary>
    Private Shared Function IsBelowVersion(ByVal as_Version As String, ByVal as_Minimum As String) As Boolean
        Try
            Return New Version(as_Version) < New Version(as_Minimum)
        Catch ex As Exception
            ' Reached when either string is not a valid Version, for example a single part such as
            ' "3" or any non-numeric text; the two values are then compared as plain strings.
            Return as_Version < as_Minimum
        End Try
    End Function

    ''' <summary>
    ''' Shared, so it serves both the constructors and GetCompanies. Each call builds a new
    ''' clsProgram when the key exists, replacing the previous go_Program.
    ''' </summary>
    Private Shared Sub Initialize()
        'get program object
        Dim lo_RegKey As Microsoft.Win32.RegistryKey
        Dim ls_Key As String = "SOFTWARE\\RenbeTix\\2009\\"
        ' The key is opened read-only.
        lo_RegKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(ls_Key)
        ' When the key is absent, go_Program is left with whatever value it already had, and
        ' callers then use that object's Connection.
        If lo_RegKey Is Nothing Then
            'no registry key
        Else
            'get the JET file location
            go_Program = New clsProgram
            ' A missing "JET Folder" value yields the default "", and CStr turns the returned
            ' Object into the folder string stored on the program settings.
            go_Program.Persisted.JETCommonFolder = CStr(lo_RegKey.GetValue("JET Folder", ""))
            lo_RegKey.Close()
            ' The common connection is set up only after the folder is stored, so it can use that
            ' folder.
            go_Program.SetCmnConnection()
        End If

        'activate all tax and deduction linkages
        Dim li_Key As Integer
        ' The loop bound is inclusive, so it sets 281 entries (0 through 280); gb_DedActive must
        ' hold at least that many elements.
        For li_Key = 0 To 280 : gb_DedActive(li_Key) = True : Next
    End Sub

    ''' <summary>
    ''' Closes the shared go_Company, so any other Company instance reading go_Company sees it
    ''' closed as well.
    ''' </summary>
    Public Sub Close()
        'close company object
        go_Company.Close()
    End Sub

    ''' <summary>
    ''' Works before any company is open because it uses go_Program's connection, which Initialize
    ''' sets up, rather than go_Company.
    ''' </summary>
    Public Shared Function GetCompanies() As DataSet
        'returns a DataSet object with companies in the index
        'use this before company open
        Initialize()
        Dim lo_Command As OleDb.OleDbCommand = New OleDb.OleDbCommand
        lo_Command.Connection = go_Program.Connection
        ' The connection is opened explicitly, so Fill leaves it open, and the Finally block
        ' closes it. If Open itself fails, the exception leaves before the Try and nothing needs
        ' closing.
        lo_Command.Connection.Open()
        ' eStatus.Active is concatenated as its numeric value, so only index rows with that status
        ' code are returned, in their stored list order.
        lo_Command.CommandText = "SELECT Id, Name, FileSpec FROM aCompany " & _
                                "WHERE Status = " & eStatus.Active & " " & _
                                "ORDER BY ListPosition"
        Dim lo_Adapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter
        lo_Adapter.SelectCommand = lo_Command
        Dim lo_DataSet As DataSet = New DataSet()
        Try
            lo_Adapter.Fill(lo_DataSet, "Company")
        Finally
            lo_Command.Connection.Close()
        End Try
        Return lo_DataSet
    End Function

    ''' <summary>
    ''' Returns CoGUID in place of Id; ab_ByGUID only distinguishes this overload, and its value
    ''' does not affect the query. The CoGUID values suit the CoGUID constructor.
    ''' </summary>
    Public Shared Function GetCompanies(ByVal ab_ByGUID As Boolean) As DataSet
        'returns a DataSet object with companies in the index
        'use this before company open
        Initialize()
        Dim lo_Command As OleDb.OleDbCommand = New OleDb.OleDbCommand
        lo_Command.Connection = go_Program.Connection
        lo_Command.Connection.Open()
        lo_Command.CommandText = "SELECT CoGUID, Name, FileSpec FROM aCompany " & _
                                "WHERE Status = " & eStatus.Active & " " & _
                                "ORDER BY ListPosition"
        Dim lo_Adapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter
        lo_Adapter.SelectCommand = lo_Command
        Dim lo_DataSet As DataSet = New DataSet()
        Try
            ' The same Try/Finally pattern closes the program connection even when Fill throws.
            lo_Adapter.Fill(lo_DataSet, "Company")
        Finally
            lo_Command.Connection.Close()
        End Try
        Return lo_DataSet
    End Function

    ''' <summary>
    ''' Unlike CheckVersion and FillProperties, which call go_Company directly, this checks IsOpen
    ''' first and throws CompanyNotOpenException when the company is closed.
    ''' </summary>
    Public Function GetSetting(ByVal as_Section As String, ByVal as_Key As String, ByVal as_DefaultValue As String) As String
        'return registry setting
        Dim ls_Value As String = ""
        If go_Company.IsOpen Then
            ls_Value = go_Company.GetSetting(as_Section, as_Key, as_DefaultValue)
        Else
            Throw New CompanyNotOpenException
        End If
        Return ls_Value
    End Function

    ''' <summary>
    ''' Writes one setting straight to the company. It does not change the cached property fields,
    ''' so a property read afterward still shows the value loaded by FillProperties or set through
    ''' its setter.
    ''' </summary>
    Public Sub SaveSetting(ByVal as_Section As String, ByVal as_Key As String, ByVal as_Value As String)
        'save registry setting
        If go_Company.IsOpen Then
            go_Company.SaveSetting(as_Section, as_Key, as_Value)
        Else
            Throw New CompanyNotOpenException
        End If
    End Sub

    Public Function GetEmployeeCount() As Integer
        'return the number of employees ACTIVE or  NEW
        'do not include TERMINATED employees
        If go_Company.IsOpen Then
            Dim lo_Command As OleDb.OleDbCommand = New OleDb.OleDbCommand
            lo_Command.Connection = go_Company.Connection
            ' Counts employees that are not terminated and whose status is either Active or Add; a
            ' row failing either test is left out. COUNT yields 0 rather than null when nothing
            ' matches.
            lo_Command.CommandText = "SELECT COUNT(Id) FROM aEm " & _
                                    "WHERE IsTerminated <> True " & _
                                    "AND (Status = " & eStatus.Active & _
                                    " OR Status = " & eStatus.Add & ")"
            ' ExecuteScalar does not open a closed connection the way a data adapter's Fill does,
            ' so go_Company.Connection must already be open here.
            Return CType(lo_Command.ExecuteScalar(), Integer)
        Else
            Throw New CompanyNotOpenException
        End If
    End Function

    ''' <summary>
    ''' The company-level lists do not open or close the connection themselves. Fill opens a closed
    ''' connection for the call and restores its prior state afterward.
    ''' </summary>
    Public Shared Function GetIncomes() As DataSet
        'return the incomes as a dataset object
        If go_Company.IsOpen Then
            Dim lo_Command As OleDb.OleDbCommand = New OleDb.OleDbCommand
            lo_Command.Connection = go_Company.Connection
            lo_Command.CommandText = "SELECT Id, Title, Abbreviation FROM aCoInc " & _
                                     "WHERE Status = " & eStatus.Active & " " & _
                                     "ORDER BY ListPosition"
            Dim lo_Adapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter
            lo_Adapter.SelectCommand = lo_Command
            Dim lo_DataSet As DataSet = New DataSet()
            lo_Adapter.Fill(lo_DataSet, "Income")
            Return lo_DataSet
        Else
            Throw New CompanyNotOpenException
        End If
    End Function

    ''' <summary>
    ''' Same as GetIncomes but adds IncGUID; DUMMY only makes the overload signature distinct and is
    ''' not read.
    ''' </summary>
    Public Shared Function GetIncomes(ByVal DUMMY As Integer) As DataSet
        'return the incomes as a dataset object
        If go_Company.IsOpen Then
            Dim lo_Command As OleDb.OleDbCommand = New OleDb.OleDbCommand
            lo_Command.Connection = go_Company.Connection
            lo_Command.CommandText = "SELECT Id, Title, Abbreviation, IncGUID FROM aCoInc " & _
                                     "WHERE Status = " & eStatus.Active & " " & _
                                     "ORDER BY ListPosition"
            Dim lo_Adapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter
            lo_Adapter.SelectCommand = lo_Command
            Dim lo_DataSet As DataSet = New DataSet()
            lo_Adapter.Fill(lo_DataSet, "Income")
            Return lo_DataSet
        Else
            Throw New CompanyNotOpenException
        End If
    End Function

    Public Shared Function GetTaxes() As DataSet
        'return the taxes as a dataset object
        If go_Company.IsOpen Then
            Dim lo_Command As OleDb.OleDbCommand = New OleDb.OleDbCommand
            lo_Command.Connection = go_Company.Connection
            ' Taxes and deductions share the aCoDed table, and TaxDed picks the kind; this returns
            ' the tax rows with their rate, basis and wage base columns.
            lo_Command.CommandText = "SELECT Id, Title, Abbreviation, Payer, " & _
                                         "Rate0, Rate1, Rate2, Rate3, Basis, Wagebase " & _
                                     "FROM aCoDed " & _
                                     "WHERE Status = " & eStatus.Active & " " & _
                                     "AND TaxDed = " & eTaxDed.Tax & " " & _
                                     "ORDER BY ListPosition"
            Dim lo_Adapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter
            lo_Adapter.SelectCommand = lo_Command
            Dim lo_DataSet As DataSet = New DataSet()
            lo_Adapter.Fill(lo_DataSet, "Tax")
            Return lo_DataSet
        Else
            Throw New CompanyNotOpenException
        End If
    End Function

    ''' <summary>
    ''' The DataSet and its typed table are built before the IsOpen test; when the company is closed
    ''' they are discarded by the throw.
    ''' </summary>
    Public Shared Function GetDeductions() As DataSet
        'return deductions as dataset object  --minus secondary agencies
        'explicit creation of table required 

        'create table in new data set
        Dim lo_Table As DataTable = New DataTable("Deduction")
        lo_Table.Columns.Add(New DataColumn("Id", Type.GetType("System.Int32")))
        lo_Table.Columns.Add(New DataColumn("Title", Type.GetType("System.String")))
        lo_Table.Columns.Add(New DataColumn("Abbreviation", Type.GetType("System.String")))
        lo_Table.Columns.Add(New DataColumn("Payer", Type.GetType("System.Int32")))
        ' Cutoff is typed Decimal, and the loop below fills it from the source Wagebase column, so
        ' callers see Wagebase under the name Cutoff.
        lo_Table.Columns.Add(New DataColumn("Cutoff", Type.GetType("System.Decimal")))
        Dim lo_DataSet As New DataSet()
        lo_DataSet.Tables.Add(lo_Table)

        If go_Company.IsOpen Then
            Dim lo_Command As OleDb.OleDbCommand = New OleDb.OleDbCommand
            lo_Command.Connection = go_Company.Connection
            lo_Command.CommandText = "SELECT Id, Title, Abbreviation, Payer, Wagebase " & _
                                     "FROM aCoDed " & _
                                     "WHERE Status = " & eStatus.Active & " " & _
                                     "AND TaxDed = " & eTaxDed.Deduction & " " & _
                                     "ORDER BY ListPosition"
            Dim lo_Adapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter
            lo_Adapter.SelectCommand = lo_Command

            Dim lo_SourceTable As DataTable = New DataTable()
            ' Fill builds the source table's columns from the query. The copy loop then moves each
            ' row into the fixed schema above, so the returned columns and types do not depend on
            ' the provider.
            lo_Adapter.Fill(lo_SourceTable)

            'fill the explicit table
            Dim lo_SourceRow As DataRow
            Dim lo_RowDeduction As DataRow
            ' Each row assignment converts the value to the target column's type. A DBNull stays
            ' DBNull, and a value that cannot be converted raises an exception and ends the copy.
            For Each lo_SourceRow In lo_SourceTable.Rows
                lo_RowDeduction = lo_Table.NewRow
                lo_RowDeduction.Item("Id") = lo_SourceRow.Item("Id")
                lo_RowDeduction.Item("Title") = lo_SourceRow.Item("Title")
                lo_RowDeduction.Item("Abbreviation") = lo_SourceRow.Item("Abbreviation")
                lo_RowDeduction.Item("Payer") = lo_SourceRow.Item("Payer")
                lo_RowDeduction.Item("Cutoff") = lo_SourceRow.Item("Wagebase")
                ' Rows are added in the source order, so the ListPosition ordering from the query
                ' carries into the returned table.
                lo_Table.Rows.Add(lo_RowDeduction)
            Next
            Return lo_DataSet
        Else
            Throw New CompanyNotOpenException
        End If
    End Function

    ''' <summary>
    ''' Same as GetDeductions with an extra DedGUID string column; DUMMY only makes the overload
    ''' signature distinct and is not read.
    ''' </summary>
    Public Shared Function GetDeductions(ByVal DUMMY As Integer) As DataSet
        'return deductions as dataset object  --minus secondary agencies
        'explicit creation of table required 

        'create table in new data set
        Dim lo_Table As DataTable = New DataTable("Deduction")
        lo_Table.Columns.Add(New DataColumn("Id", Type.GetType("System.Int32")))
        lo_Table.Columns.Add(New DataColumn("Title", Type.GetType("System.String")))
        lo_Table.Columns.Add(New DataColumn("Abbreviation", Type.GetType("System.String")))
        lo_Table.Columns.Add(New DataColumn("Payer", Type.GetType("System.Int32")))
        lo_Table.Columns.Add(New DataColumn("Cutoff", Type.GetType("System.Decimal")))
        ' The extra column is declared here so the copy loop below has a target for the source
        ' DedGUID value.
        lo_Table.Columns.Add(New DataColumn("DedGUID", Type.GetType("System.String")))
        Dim lo_DataSet As New DataSet()
        lo_DataSet.Tables.Add(lo_Table)

        If go_Company.IsOpen Then
            Dim lo_Command As OleDb.OleDbCommand = New OleDb.OleDbCommand
            lo_Command.Connection = go_Company.Connection
            lo_Command.CommandText = "SELECT Id, Title, Abbreviation, Payer, Wagebase, DedGUID " & _
                                     "FROM aCoDed " & _
                                     "WHERE Status = " & eStatus.Active & " " & _
                                     "AND TaxDed = " & eTaxDed.Deduction & " " & _
                                     "ORDER BY ListPosition"
            Dim lo_Adapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter
            lo_Adapter.SelectCommand = lo_Command

            Dim lo_SourceTable As DataTable = New DataTable()
            lo_Adapter.Fill(lo_SourceTable)

            'fill the explicit table
            Dim lo_SourceRow As DataRow
            Dim lo_RowDeduction As DataRow
            For Each lo_SourceRow In lo_SourceTable.Rows
                lo_RowDeduction = lo_Table.NewRow
                lo_RowDeduction.Item("Id") = lo_SourceRow.Item("Id")
                lo_RowDeduction.Item("Title") = lo_SourceRow.Item("Title")
                lo_RowDeduction.Item("Abbreviation") = lo_SourceRow.Item("Abbreviation")
                lo_RowDeduction.Item("Payer") = lo_SourceRow.Item("Payer")
                lo_RowDeduction.Item("Cutoff") = lo_SourceRow.Item("Wagebase")
                ' Copies DedGUID as stored, converting it to the String type of the target column.
                lo_RowDeduction.Item("DedGUID") = lo_SourceRow.Item("DedGUID")
                lo_Table.Rows.Add(lo_RowDeduction)
            Next
            Return lo_DataSet
        Else
            Throw New CompanyNotOpenException
        End If
    End Function

    Public Shared Function GetLeaves() As DataSet
        'return the PTO leaves (vacation, sick, personal) as dataset object
        'prohibits OT as a choice because basic Legacy plans don't approve
        If go_Company.IsOpen Then
            Dim lo_Command As OleDb.OleDbCommand = New OleDb.OleDbCommand
            lo_Command.Connection = go_Company.Connection
            ' The exclusion is by row Id, not title, so it holds only while that leave keeps Id 1.
            lo_Command.CommandText = "SELECT Id, Title, Abbreviation FROM aCoLv " & _
                                     "WHERE Status = " & eStatus.Active & " " & _
                                     "AND Id <> 1 " & _
                                     "ORDER BY ListPosition"
            Dim lo_Adapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter
            lo_Adapter.SelectCommand = lo_Command
            Dim lo_DataSet As DataSet = New DataSet()
            lo_Adapter.Fill(lo_DataSet, "Leave")
            Return lo_DataSet
        Else
            Throw New CompanyNotOpenException
        End If
    End Function

    ''' <summary>
    ''' Lists active compensations of every form type; Get1099Compensations_MISC below narrows the
    ''' same query to one form type.
    ''' </summary>
    Public Shared Function Get1099Compensations() As DataSet
        'return the compensations as a dataset object
        If go_Company.IsOpen Then
            Dim lo_Command As OleDb.OleDbCommand = New OleDb.OleDbCommand
            lo_Command.Connection = go_Company.Connection
            lo_Command.CommandText = "SELECT Id, Title, Abbreviation, CmpGUID FROM aCoCmp " & _
                                     "WHERE Status = " & eStatus.Active & " " & _
                                     "ORDER BY ListPosition"
            Dim lo_Adapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter
            lo_Adapter.SelectCommand = lo_Command
            Dim lo_DataSet As DataSet = New DataSet()
            lo_Adapter.Fill(lo_DataSet, "Compensation")
            Return lo_DataSet
        Else
            Throw New CompanyNotOpenException
        End If
    End Function

    Public Shared Function Get1099Compensations_MISC() As DataSet
        'return the MISC compensations as a dataset object
        If go_Company.IsOpen Then
            Dim lo_Command As OleDb.OleDbCommand = New OleDb.OleDbCommand
            lo_Command.Connection = go_Company.Connection
            ' eFormType._1099Misc is concatenated as its numeric value, limiting rows to that form
            ' type.
            lo_Command.CommandText = "SELECT Id, Title, Abbreviation, CmpGUID FROM aCoCmp " & _
                                     "WHERE Status = " & eStatus.Active & " " & _
                                     "AND FormType = " & eFormType._1099Misc & " " & _
                                     "ORDER BY ListPosition"
            Dim lo_Adapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter
            lo_Adapter.SelectCommand = lo_Command
            Dim lo_DataSet As DataSet = New DataSet()
            lo_Adapter.Fill(lo_DataSet, "Compensation")
            Return lo_DataSet
        Else
            Throw New CompanyNotOpenException
        End If
    End Function

    Public Shared Function Get1099Taxes() As DataSet
        'return the 1099 taxes as a dataset object
        If go_Company.IsOpen Then
            Dim lo_Command As OleDb.OleDbCommand = New OleDb.OleDbCommand
            lo_Command.Connection = go_Company.Connection
            ' Both 1099 lists read aCoTax rather than aCoDed, and TaxDed splits them: this method
            ' keeps tax rows and Get1099Deductions keeps deduction rows.
            lo_Command.CommandText = "SELECT Id, Title, Abbreviation FROM aCoTax " & _
                                     "WHERE Status = " & eStatus.Active & " " & _
                                     "AND TaxDed = " & eTaxDed.Tax & " " & _
                                     "ORDER BY ListPosition"
            Dim lo_Adapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter
            lo_Adapter.SelectCommand = lo_Command
            Dim lo_DataSet As DataSet = New DataSet()
            lo_Adapter.Fill(lo_DataSet, "Tax")
            Return lo_DataSet
        Else
            Throw New CompanyNotOpenException
        End If

    End Function

    Public Shared Function Get1099Deductions() As DataSet
        'return the 1099 deductions as a dataset object
        If go_Company.IsOpen Then
            Dim lo_Command As OleDb.OleDbCommand = New OleDb.OleDbCommand
            lo_Command.Connection = go_Company.Connection
            ' Same query as Get1099Taxes except for the TaxDed value and the returned table name
            ' "Deduction".
            lo_Command.CommandText = "SELECT Id, Title, Abbreviation FROM aCoTax " & _
                                     "WHERE Status = " & eStatus.Active & " " & _
                                     "AND TaxDed = " & eTaxDed.Deduction & " " & _
                                     "ORDER BY ListPosition"
            Dim lo_Adapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter
            lo_Adapter.SelectCommand = lo_Command
            Dim lo_DataSet As DataSet = New DataSet()
            lo_Adapter.Fill(lo_DataSet, "Deduction")
            Return lo_DataSet
        Else
            Throw New CompanyNotOpenException
        End If
    End Function

    Public Shared Function GetTaxDeposits() As DataSet
        'return taxes with subdivisions as dataset object
        If go_Company.IsOpen Then
            Dim lo_Command As OleDb.OleDbCommand = New OleDb.OleDbCommand
            lo_Command.Connection = go_Company.Connection
            ' The inner join returns one row per deposit line, with the parent Id and Title
            ' repeated on each line; a deposit with no lines does not appear. No Status filter
            ' applies, so rows are chosen by TaxDed alone.
            lo_Command.CommandText = "SELECT aCoDpo.Id AS Id, aCoDpo.Title AS Title, " & _
                                        "aCoDpoLine.Id as IdLine, aCoDpoLine.Title as TitleLine " & _
                                    "FROM aCoDpo INNER JOIN aCoDpoLine ON aCoDpo.Id = aCoDpoLine.IdCoDpo " & _
                                    "WHERE aCoDpo.TaxDed = " & eTaxDed.Tax & " " & _
                                    "ORDER BY aCoDpo.ProgramMode, aCoDpo.ListPosition, aCoDpoLine.ListPosition"
            Dim lo_Adapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter
            lo_Adapter.SelectCommand = lo_Command
            Dim lo_DataSet As DataSet = New DataSet()
            lo_Adapter.Fill(lo_DataSet, "TaxDeposit")
            Return lo_DataSet
        Else
            Throw New CompanyNotOpenException
        End If
    End Function

    Public Shared Function GetDeductionPayments() As DataSet
        'return deductions with subdivisions as dataset object
        If go_Company.IsOpen Then
            Dim lo_Command As OleDb.OleDbCommand = New OleDb.OleDbCommand
            lo_Command.Connection = go_Company.Connection
            ' Same join and ordering as GetTaxDeposits, selecting the deduction side by TaxDed and
            ' naming the table "DeductionPayment".
            lo_Command.CommandText = "SELECT aCoDpo.Id AS Id, aCoDpo.Title AS Title, " & _
                                        "aCoDpoLine.Id as IdLine, aCoDpoLine.Title as TitleLine " & _
                                    "FROM aCoDpo INNER JOIN aCoDpoLine ON aCoDpo.Id = aCoDpoLine.IdCoDpo " & _
                                    "WHERE aCoDpo.TaxDed = " & eTaxDed.Deduction & " " & _
                                    "ORDER BY aCoDpo.ProgramMode, aCoDpo.ListPosition, aCoDpoLine.ListPosition"
            Dim lo_Adapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter
            lo_Adapter.SelectCommand = lo_Command
            Dim lo_DataSet As DataSet = New DataSet()
            lo_Adapter.Fill(lo_DataSet, "DeductionPayment")
            Return lo_DataSet
        Else
            Throw New CompanyNotOpenException
        End If
    End Function

    ''' <summary>
    ''' The department, job code, job class and job category lists share one shape: active rows of
    ''' Id, Title and Abbreviation in list order, each from its own table.
    ''' </summary>
    Public Shared Function GetDepartments() As DataSet
        'return departments as dataset object
        If go_Company.IsOpen Then
            Dim lo_Command As OleDb.OleDbCommand = New OleDb.OleDbCommand
            lo_Command.Connection = go_Company.Connection
            lo_Command.CommandText = "SELECT Id, Title, Abbreviation FROM aDp " & _
                                     "WHERE Status = " & eStatus.Active & " " & _
                                     "ORDER BY ListPosition"
            Dim lo_Adapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter
            lo_Adapter.SelectCommand = lo_Command
            Dim lo_DataSet As DataSet = New DataSet()
            lo_Adapter.Fill(lo_DataSet, "Department")
            Return lo_DataSet
        Else
            Throw New CompanyNotOpenException
        End If
    End Function

    Public Shared Function GetJobCodes() As DataSet
        'return job codes as dataset object
        If go_Company.IsOpen Then
            Dim lo_Command As OleDb.OleDbCommand = New OleDb.OleDbCommand
            lo_Command.Connection = go_Company.Connection
            ' Reads aJ1 under the table name "JobCode"; GetJobClasses and GetJobCategories read
            ' aJ2 and aJ3 the same way.
            lo_Command.CommandText = "SELECT Id, Title, Abbreviation FROM aJ1 " & _
                                     "WHERE Status = " & eStatus.Active & " " & _
                                     "ORDER BY ListPosition"
            Dim lo_Adapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter
            lo_Adapter.SelectCommand = lo_Command
            Dim lo_DataSet As DataSet = New DataSet()
            lo_Adapter.Fill(lo_DataSet, "JobCode")
            Return lo_DataSet
        Else
            Throw New CompanyNotOpenException
        End If
    End Function

    Public Shared Function GetJobClasses() As DataSet
        'return job classes as dataset object
        If go_Company.IsOpen Then
            Dim lo_Command As OleDb.OleDbCommand = New OleDb.OleDbCommand
            lo_Command.Connection = go_Company.Connection
            lo_Command.CommandText = "SELECT Id, Title, Abbreviation FROM aJ2 " & _
                                     "WHERE Status = " & eStatus.Active & " " & _
                                     "ORDER BY ListPosition"
            Dim lo_Adapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter
            lo_Adapter.SelectCommand = lo_Command
            Dim lo_DataSet As DataSet = New DataSet()
            lo_Adapter.Fill(lo_DataSet, "JobClass")
            Return lo_DataSet
        Else
            Throw New CompanyNotOpenException
        End If
    End Function

    Public Shared Function GetJobCategories() As DataSet
        'return job categories as dataset object
        If go_Company.IsOpen Then
            Dim lo_Command As OleDb.OleDbCommand = New OleDb.OleDbCommand
            lo_Command.Connection = go_Company.Connection
            lo_Command.CommandText = "SELECT Id, Title, Abbreviation FROM aJ3 " & _
                                     "WHERE Status = " & eStatus.Active & " " & _
                                     "ORDER BY ListPosition"
            Dim lo_Adapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter
            lo_Adapter.SelectCommand = lo_Command
            Dim lo_DataSet As DataSet = New DataSet()
            lo_Adapter.Fill(lo_DataSet, "JobCategory")
            Return lo_DataSet
        Else
            Throw New CompanyNotOpenException
        End If
    End Function

    Public Shared Function GetStates() As DataSet
        'return states as dataset object
        If go_Company.IsOpen Then
            Dim lo_Command As OleDb.OleDbCommand = New OleDb.OleDbCommand
            lo_Command.Connection = go_Company.Connection
            ' Ordered by Abbreviation rather than ListPosition and returns no Id, so rows are
            ' identified by their abbreviation.
            lo_Command.CommandText = "SELECT Abbreviation, AccountUI, AccountWH " & _
                                     "FROM aCoState " & _
                                     "WHERE Status = " & eStatus.Active & " " & _
                                     "ORDER BY Abbreviation"
            Dim lo_Adapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter
            lo_Adapter.SelectCommand = lo_Command
            Dim lo_DataSet As DataSet = New DataSet()
            lo_Adapter.Fill(lo_DataSet, "State")
            Return lo_DataSet
        Else
            Throw New CompanyNotOpenException
        End If
    End Function

    ''' <summary>
    ''' Sets the fields directly and does not go through the property setters, so stored State and
    ''' PostalCode values are loaded without the truncation or formatting those setters apply.
    ''' </summary>
    Private Sub FillProperties()
        'set internal variables
        mb_UseLegalName = CBool(go_Company.GetSetting("Identification", "Use Legal Name", "False"))
        ms_LegalName = go_Company.GetSetting("Identification", "Legal Name", "")
        ms_DBAName = go_Company.GetSetting("Identification", "DBA Name", "")
        ms_FederalEIN = go_Company.GetSetting("Federal", "EIN", "")
        ms_Street1 = go_Company.GetSetting("Address", "Street1", "")
        ms_Street2 = go_Company.GetSetting("Address", "Street2", "")
        ms_City = go_Company.GetSetting("Address", "City", "")
        ms_State = go_Company.GetSetting("Address", "State", "")
        ms_PostalCode = go_Company.GetSetting("Address", "Postal Code", "")
        mb_IncludeCountry = CBool(go_Company.GetSetting("Address", "Include Country", "False"))
        ms_Country = go_Company.GetSetting("Address", "Country", "")
        ms_ContactName = go_Company.GetSetting("Contact", "Name", "")
        ms_ContactTitle = go_Company.GetSetting("Contact", "Title", "")
        ms_ContactTelephone = go_Company.GetSetting("Contact", "Telephone", "")
        ms_ContactFax = go_Company.GetSetting("Contact", "Fax", "")
        ms_ContactMobile = go_Company.GetSetting("Contact", "Mobile", "")
        ms_ContactEmail = go_Company.GetSetting("Contact", "Email", "")
    End Sub

    ''' <summary>
    ''' Writes every cached field back with the same section and key names FillProperties reads, so
    ''' a load followed by Save round-trips. Unlike SaveSetting, it does not check IsOpen first.
    ''' </summary>
    Public Sub Save()
        ' CStr of a Boolean gives "True" or "False", which CBool in FillProperties reads back.
        go_Company.SaveSetting("Identification", "Use Legal Name", CStr(mb_UseLegalName))
        go_Company.SaveSetting("Identification", "Legal Name", ms_LegalName)
        go_Company.SaveSetting("Identification", "DBA Name", ms_DBAName)
        go_Company.SaveSetting("Federal", "EIN", ms_FederalEIN)
        go_Company.SaveSetting("Address", "Street1", ms_Street1)
        go_Company.SaveSetting("Address", "Street2", ms_Street2)
        go_Company.SaveSetting("Address", "City", ms_City)
        go_Company.SaveSetting("Address", "State", ms_State)
        go_Company.SaveSetting("Address", "Postal Code", ms_PostalCode)
        go_Company.SaveSetting("Address", "Include Country", CStr(mb_IncludeCountry))
        go_Company.SaveSetting("Address", "Country", ms_Country)
        go_Company.SaveSetting("Contact", "Name", ms_ContactName)
        go_Company.SaveSetting("Contact", "Title", ms_ContactTitle)
        go_Company.SaveSetting("Contact", "Telephone", ms_ContactTelephone)
        go_Company.SaveSetting("Contact", "Fax", ms_ContactFax)
        go_Company.SaveSetting("Contact", "Mobile", ms_ContactMobile)
        go_Company.SaveSetting("Contact", "Email", ms_ContactEmail)
    End Sub

    ''' <summary>
    ''' Reports the shared go_Company state, so it turns False after Close on any instance.
    ''' </summary>
    Public ReadOnly Property IsOpen() As Boolean
        Get
            Return go_Company.IsOpen
        End Get
    End Property

    Public ReadOnly Property Name() As String
        Get
            Return go_Company.Name
        End Get
    End Property

    Private mb_UseLegalName As Boolean
    ''' <summary>
    ''' The value is only cached here; it reaches the company's settings only when Save is called.
    ''' </summary>
    Public Property UseLegalName() As Boolean
        Get
            Return mb_UseLegalName
        End Get
        Set(ByVal Value As Boolean)
            mb_UseLegalName = Value
        End Set
    End Property

    Private ms_LegalName As String
    Public Property LegalName() As String
        Get
            Return ms_LegalName
        End Get
        Set(ByVal Value As String)
            ms_LegalName = Value
        End Set
    End Property

    Private ms_DBAName As String
    Public Property DBAName() As String
        Get
            Return ms_DBAName
        End Get
        Set(ByVal Value As String)
            ms_DBAName = Value
        End Set
    End Property

    Private ms_FederalEIN As String
    Public Property FederalEIN() As String
        Get
            Return ms_FederalEIN
        End Get
        Set(ByVal Value As String)
            ms_FederalEIN = Value
        End Set
    End Property

    Private ms_Street1 As String
    Public Property Street1() As String
        Get
            Return ms_Street1
        End Get
        Set(ByVal Value As String)
            ms_Street1 = Value
        End Set
    End Property

    Private ms_Street2 As String
    Public Property Street2() As String
        Get
            Return ms_Street2
        End Get
        Set(ByVal Value As String)
            ms_Street2 = Value
        End Set
    End Property

    Private ms_City As String
    Public Property City() As String
        Get
            Return ms_City
        End Get
        Set(ByVal Value As String)
            ms_City = Value
        End Set
    End Property

    Private ms_State As String
    ''' <summary>
    ''' Values come back exactly as stored, unless they were set through the setter below, which
    ''' limits them to two characters.
    ''' </summary>
    Public Property State() As String
        Get
            Return ms_State
        End Get
        Set(ByVal Value As String)
            ' Keeps only the first two characters; "Texas" is stored as "Te". A Nothing value
            ' fails on Length.
            If Value.Length > 2 Then
                ms_State = Value.Substring(0, 2)
            Else
                ms_State = Value
            End If
        End Set
    End Property

    Private ms_PostalCode As String
    Public Property PostalCode() As String
        Get
            Return ms_PostalCode
        End Get
        Set(ByVal Value As String)
            Dim ls_Temp As String
            ' An empty value skips formatting and is stored as "". Any other value is passed
            ' through cGen.FormatString with the PostalCode data type first.
            If Value.Length > 0 Then
                ls_Temp = RenbeTix.Support.cGen.FormatString(Value, RenbeTix.Support.cEnum.ValidateDataType.PostalCode, False)
            Else
                ls_Temp = ""
            End If
            ' The length limit applies to the formatted text, so an 11-character formatted result
            ' keeps only its first 10 characters.
            If ls_Temp.Length > 10 Then
                ms_PostalCode = ls_Temp.Substring(0, 10)
            Else
                ms_PostalCode = ls_Temp
            End If
        End Set
    End Property

    Private mb_IncludeCountry As Boolean
    Public Property IncludeCountry() As Boolean
        Get
            Return mb_IncludeCountry
        End Get
        Set(ByVal Value As Boolean)
            mb_IncludeCountry = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored independently of IncludeCountry; both are cached and saved separately.
    ''' </summary>
    Private ms_Country As String
    Public Property Country() As String
        Get
            Return ms_Country
        End Get
        Set(ByVal Value As String)
            ms_Country = Value
        End Set
    End Property

    Private ms_ContactName As String
    Public Property ContactName() As String
        Get
            Return ms_ContactName
        End Get
        Set(ByVal Value As String)
            ms_ContactName = Value
        End Set
    End Property

    Private ms_ContactTitle As String
    Public Property ContactTitle() As String
        Get
            Return ms_ContactTitle
        End Get
        Set(ByVal Value As String)
            ms_ContactTitle = Value
        End Set
    End Property

    Private ms_ContactTelephone As String
    Public Property ContactTelephone() As String
        Get
            Return ms_ContactTelephone
        End Get
        Set(ByVal Value As String)
            ms_ContactTelephone = Value
        End Set
    End Property

    Private ms_ContactFax As String
    Public Property ContactFax() As String
        Get
            Return ms_ContactFax
        End Get
        Set(ByVal Value As String)
            ms_ContactFax = Value
        End Set
    End Property

    Private ms_ContactMobile As String
    Public Property ContactMobile() As String
        Get
            Return ms_ContactMobile
        End Get
        Set(ByVal Value As String)
            ms_ContactMobile = Value
        End Set
    End Property

    Private ms_ContactEmail As String
    ''' <summary>
    ''' Like the other contact properties, it only caches the value until Save writes it under the
    ''' "Contact" section.
    ''' </summary>
    Public Property ContactEmail() As String
        Get
            Return ms_ContactEmail
        End Get
        Set(ByVal Value As String)
            ms_ContactEmail = Value
        End Set
    End Property

End Class
