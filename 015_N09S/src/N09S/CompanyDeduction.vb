' Maps rows of two company-database tables to objects: CompanyDeduction wraps one row of aCoDed
' and clsCoState wraps one row of aCoState. Each class has a constructor that loads a row by key
' and one that builds an unsaved record with defaults. Save then writes through a DataAdapter and
' CommandBuilder, inserting when Id is 0 and updating otherwise. Shared helpers read single
' columns without building an object. Every query runs on AppSession.AppCompany.Connection, except
' GetRate, which uses the command at AppSession.AppMain.Co.Cmd. Commands execute on the connection
' directly, so it must already be open.
Imports RenbeTix.Support
Imports Payroll

Namespace N09S
''' <summary>
''' Holds an in-memory copy of one aCoDed row. An Id of 0 means the object has no stored row yet,
''' and Save inserts one.
''' </summary>
Public Class CompanyDeduction


    ''' <summary>
    ''' Builds an unsaved tax or deduction with default values. Only the anchor is derived from the
    ''' table: it is one more than the highest stored Anchor, but never below 1000.
    ''' </summary>
    Friend Sub New(ByVal ae_TaxDed As cEnum.TaxDed)
        Dim li_Anchor As Integer
        Dim cmd1 As New OleDb.OleDbCommand
        cmd1.Connection = AppSession.AppCompany.Connection
        cmd1.CommandText = "SELECT MAX(Anchor) AS NewAnchor FROM aCoDed "
        Dim lo_MaxAnchor As Object = cmd1.ExecuteScalar
        ' An empty table makes MAX return DBNull, so li_Anchor keeps its initial 0 and the floor
        ' below raises it to 1000.
        If Not IsDBNull(lo_MaxAnchor) Then li_Anchor = CInt(lo_MaxAnchor) + 1
        ' A highest anchor of 1005 gives 1006. A highest anchor of 200 gives 201, which is raised
        ' to 1000.
        If li_Anchor < 1000 Then li_Anchor = 1000
        mi_Id = 0
        mi_IdCoDpoLine = 1
        mi_Status = 1
        mi_SId = 0
        mi_RecordType = 3
        ms_Title = ""
        ms_Abbreviation = ""
        mi_ListPosition = 0
        mi_TaxDed = ae_TaxDed
        mi_Payer = 1
        mi_Anchor = li_Anchor
        mi_SAnchor = 0
        mi_IdHook = 0
        mb_IsPaired = False
        ' Flags starts as 70 "0" characters, and Save writes it back unchanged.
        ms_Flags = New String("0"c, 70)
        mi_Pattern = 0
        ' The Tax kind gets pattern type 1024 and every other kind gets 4096. IsLocalTax below
        ' follows the same test.
        If ae_TaxDed = cEnum.TaxDed.Tax Then
            mi_PatternType = 1024
        Else
            mi_PatternType = 4096
        End If
        ms_TaxState = "**"
        mb_StateSetup = False
        mi_Calculation = 3
        mc_Rate0 = 0
        mc_Rate1 = 0
        mc_Rate2 = 0
        mc_Rate3 = 0
        mc_Basis = 0
        mc_Wagebase = -1
        mi_Priority = 3
        ms_W2Code = " "
        ms_TaxEntityCode = ""
        ms_TaxTypeCode = ""
        If ae_TaxDed = cEnum.TaxDed.Tax Then
            mb_IsLocalTax = True
        Else
            mb_IsLocalTax = False
        End If
        mi_ModCodeC = 1
        mi_ModCodeE = 1
        ' Each new object gets a fresh GUID string, which Save stores with the row. mi_ReportCode
        ' is not set here, so it keeps the field default of 0 and Save writes that value.
        ms_DedGUID = System.Guid.NewGuid.ToString
    End Sub
    ''' <summary>
    ''' Loads the aCoDed row with the given Id. If no row matches, every field keeps its default and
    ''' Id stays 0, so a later Save inserts a new row rather than updating one.
    ''' </summary>
    Public Sub New(ByVal ai_Id As Integer)
        Dim cmd As New OleDb.OleDbCommand
        cmd.Connection = AppSession.AppCompany.Connection
        cmd.CommandText = "SELECT * FROM aCoDed WHERE Id =" & CStr(ai_Id)
        ' Id is looked up as one value, but if several rows matched, the last one read would win.
        With cmd.ExecuteReader
            Do While .Read
                ' Columns read directly or through CInt throw InvalidCastException when the stored
                ' value is DBNull.
                mi_Id = CInt(.Item("Id"))
                mi_IdCoDpoLine = CInt(.Item("IdCoDpoLine"))
                mi_Status = .Item("Status")
                mi_SId = CInt(.Item("SId"))
                mi_RecordType = .Item("RecordType")
                ms_Title = .Item("Title")
                ms_Abbreviation = .Item("Abbreviation")
                mi_ListPosition = CInt(.Item("ListPosition"))
                mi_TaxDed = .Item("TaxDed")
                mi_Payer = .Item("Payer")
                mi_Anchor = .Item("Anchor")
                mi_SAnchor = CInt(.Item("SAnchor"))
                mi_IdHook = CInt(.Item("IdHook"))
                mb_IsPaired = .Item("IsPaired")
                ms_Flags = .Item("Flags")
                mi_Pattern = CInt(.Item("Pattern"))
                mi_PatternType = .Item("PatternType")
                ms_TaxState = .Item("TaxState")
                mb_StateSetup = .Item("StateSetup")
                mb_IsLocalTax = .Item("IsLocalTax")
                mi_Calculation = .Item("Calculation")
                ' Val returns a Double, which is converted to Decimal when assigned, so the rates,
                ' Basis and Wagebase pass through floating point on load.
                mc_Rate0 = Val(.Item("Rate0"))
                mc_Rate1 = Val(.Item("Rate1"))
                mc_Rate2 = Val(.Item("Rate2"))
                mc_Rate3 = Val(.Item("Rate3"))
                mc_Basis = Val(.Item("Basis"))
                mc_Wagebase = Val(.Item("Wagebase"))
                mi_Priority = .Item("Priority")
                ms_W2Code = .Item("W2Code")
                ms_TaxEntityCode = .Item("TaxEntityCode")
                ms_TaxTypeCode = .Item("TaxTypeCode")
                mi_ReportCode = .Item("ReportCode")
                mi_ModCodeC = .Item("ModCodeC")
                mi_ModCodeE = .Item("ModCodeE")
                ms_DedGUID = .Item("DedGUID")
            Loop
            .Close()
        End With
    End Sub
    ''' <summary>
    ''' Writes the object to aCoDed. For a new record it first reserves the next Id, then inserts.
    ''' For an existing record it updates the row matching mi_Id.
    ''' </summary>
    Public Sub Save()
        Dim li_Id As Integer
        ' An Id of 0 marks an unsaved record. If no new Id can be obtained, nothing is written, the
        ' record stays unsaved and the error is passed on to the caller.
        If mi_Id = 0 Then
            Try
                Dim lo_Cn As OleDb.OleDbConnection = AppSession.AppCompany.Connection
                ' The Id is only reserved here. It is not stored in mi_Id until the insert has
                ' succeeded.
                li_Id = RenbeTix.Database.cDbCompany.Find_NextIdCoDed(lo_Cn)
            Catch ex As Exception
                Throw
            End Try
        End If

        ' This select provides the table schema and, for an existing record, the row to change.
        ' The command builder derives the INSERT and UPDATE statements from it.
        Dim sel As String = "SELECT TOP 1 * FROM aCoDed WHERE Id =" & CStr(mi_Id)
        Dim da1 As New OleDb.OleDbDataAdapter
        da1.SelectCommand = New OleDb.OleDbCommand(sel, AppSession.AppCompany.Connection)
        ' The builder must exist before da1.Update runs. It generates those statements from the
        ' SelectCommand, which returns the Id key column.
        Dim cb1 As New OleDb.OleDbCommandBuilder(da1)
        Dim dt1 As New DataTable
        Dim r1 As DataRow
        da1.Fill(dt1)
        ' A new row is its own hook. If the reserved Id is 57, both Id and IdHook are written as
        ' 57.
        If mi_Id = 0 Then
            r1 = dt1.NewRow
            r1("Id") = li_Id
            r1("IdHook") = li_Id
        Else
            ' If a non-zero Id has no stored row, the table is empty and Rows(0) throws, so
            ' nothing is written.
            r1 = dt1.Rows(0)
            r1("Id") = mi_Id
            r1("IdHook") = mi_IdHook
        End If
        r1("IdCoDpoLine") = mi_IdCoDpoLine
        r1("Status") = mi_Status
        r1("SId") = mi_SId
        r1("RecordType") = mi_RecordType
        r1("Title") = ms_Title
        r1("Abbreviation") = ms_Abbreviation
        r1("ListPosition") = mi_ListPosition
        r1("TaxDed") = mi_TaxDed
        r1("Payer") = mi_Payer
        r1("Anchor") = mi_Anchor
        r1("SAnchor") = mi_SAnchor
        r1("IsPaired") = mb_IsPaired
        r1("Flags") = ms_Flags
        r1("Pattern") = mi_Pattern
        r1("PatternType") = mi_PatternType
        r1("TaxState") = ms_TaxState
        r1("StateSetup") = mb_StateSetup
        r1("IsLocalTax") = mb_IsLocalTax
        r1("Calculation") = mi_Calculation
        r1("Rate0") = mc_Rate0
        r1("Rate1") = mc_Rate1
        r1("Rate2") = mc_Rate2
        r1("Rate3") = mc_Rate3
        r1("Basis") = mc_Basis
        r1("Wagebase") = mc_Wagebase
        r1("Priority") = mi_Priority
        r1("W2Code") = ms_W2Code
        r1("TaxEntityCode") = ms_TaxEntityCode
        r1("TaxTypeCode") = ms_TaxTypeCode
        r1("ReportCode") = mi_ReportCode
        r1("ModCodeC") = mi_ModCodeC
        r1("ModCodeE") = mi_ModCodeE
        r1("DedGUID") = ms_DedGUID
        ' Only a new row needs adding. An existing row is already in dt1 and is marked modified by
        ' the assignments above.
        If mi_Id = 0 Then dt1.Rows.Add(r1)
        da1.Update(dt1)
        ' mi_Id changes only after Update succeeds. If the write throws, the object stays unsaved,
        ' and the next Save reserves another Id.
        If mi_Id = 0 Then
            mi_Id = li_Id
        End If
    End Sub
    ''' <summary>
    ''' Removes the deduction row, then the aExAccount rows that refer to it: those with Category 1,
    ''' Family 4 or 2, and IdItem equal to this Id. The two deletes run as separate statements. The
    ''' method returns True whenever neither statement throws.
    ''' </summary>
    Public Function Delete() As Boolean
        Dim cmd1 As New OleDb.OleDbCommand
        cmd1.Connection = AppSession.AppCompany.Connection
        cmd1.CommandText = "DELETE FROM aCoDed WHERE Id=" & CStr(mi_Id)
        cmd1.ExecuteNonQuery()
        With cmd1
            .CommandText = "DELETE From aExAccount WHERE Category = " & CStr(1) & " AND (Family = " & CStr(4) & " OR Family = " & CStr(2) & ") AND IdItem = " & CStr(mi_Id)
        End With
        ' The DELETE runs through ExecuteScalar, and its result is ignored.
        cmd1.ExecuteScalar()
        Return True
    End Function
    ''' <summary>
    ''' Finds the Id of the deduction with the given anchor and tax state, treating a null state as
    ''' an empty string. No match makes ExecuteScalar return Nothing, which converts to 0. If
    ''' several rows match, the first row's Id is returned.
    ''' </summary>
    Friend Shared Function FindIdByAnchor(ByVal ae_Anchor As cEnum.DedAnchor, ByVal as_State As String) As Integer
        Dim cmd1 As New OleDb.OleDbCommand
        cmd1.Connection = AppSession.AppCompany.Connection
        With cmd1
            .CommandText = "SELECT Id FROM aCoDed WHERE Anchor =" & CStr(ae_Anchor) & " AND TaxState = ?;"
            ' OleDb binds "?" placeholders by position, not by name, so parameter order must
            ' follow the placeholders in the SQL.
            .Parameters.AddWithValue("TaxState", If(as_State, ""))
        End With
        FindIdByAnchor = cmd1.ExecuteScalar
    End Function
    ''' <summary>
    ''' Returns Nothing when no row has the Id. A DBNull title fails the conversion to String.
    ''' </summary>
    Public Shared Function GetTitle(ByVal ai_Id As Integer) As String
        Dim cmd1 As New OleDb.OleDbCommand
        cmd1.Connection = AppSession.AppCompany.Connection
        cmd1.CommandText = "SELECT Title FROM aCoDed WHERE Id = " & CStr(ai_Id)
        GetTitle = cmd1.ExecuteScalar
    End Function
    Public Shared Function GetAbbreviation(ByVal ai_Id As Integer) As String
        Dim cmd1 As New OleDb.OleDbCommand
        cmd1.Connection = AppSession.AppCompany.Connection
        cmd1.CommandText = "SELECT Abbreviation FROM aCoDed WHERE Id = " & CStr(ai_Id)
        GetAbbreviation = cmd1.ExecuteScalar
    End Function
    ''' <summary>
    ''' The quarter becomes part of the column name, so quarter 2 reads Rate2. Only 0 to 3 name
    ''' existing columns. This method overwrites the CommandText of a shared command object rather
    ''' than creating its own command. No matching row returns Nothing, which converts to 0.
    ''' </summary>
    Public Shared Function GetRate(ByVal ai_Id As Integer, ByVal ai_Quarter As Integer) As Decimal
        AppSession.AppMain.Co.Cmd.CommandText = "SELECT Rate" & CStr(ai_Quarter) & " FROM aCoDed WHERE Id = " & CStr(ai_Id)
        GetRate = AppSession.AppMain.Co.Cmd.ExecuteScalar
    End Function

    ''' <summary>
    ''' Save inserts when this is 0. A non-zero value with no stored row makes Save throw.
    ''' </summary>
    Public Property Id() As Integer
        Get
            Id = mi_Id
        End Get
        Set(ByVal Value As Integer)
            mi_Id = Value
        End Set
    End Property

    Public Property IdCoDpoLine() As Integer
        Get
            IdCoDpoLine = mi_IdCoDpoLine
        End Get
        Set(ByVal Value As Integer)
            mi_IdCoDpoLine = Value
        End Set
    End Property

    Friend Property Status() As cEnum.Status
        Get
            Status = mi_Status
        End Get
        Set(ByVal Value As cEnum.Status)
            mi_Status = Value
        End Set
    End Property

    Public Property SId() As Integer
        Get
            SId = mi_SId
        End Get
        Set(ByVal Value As Integer)
            mi_SId = Value
        End Set
    End Property

    Friend Property RecordType() As cEnum.RecordType
        Get
            RecordType = mi_RecordType
        End Get
        Set(ByVal Value As cEnum.RecordType)
            mi_RecordType = Value
        End Set
    End Property

    Public Property Title() As String
        Get
            Title = ms_Title
        End Get
        Set(ByVal Value As String)
            ms_Title = Value
        End Set
    End Property

    Public Property Abbreviation() As String
        Get
            Abbreviation = ms_Abbreviation
        End Get
        Set(ByVal Value As String)
            ms_Abbreviation = Value
        End Set
    End Property

    Public Property ListPosition() As Integer
        Get
            ListPosition = mi_ListPosition
        End Get
        Set(ByVal Value As Integer)
            mi_ListPosition = Value
        End Set
    End Property

    Friend Property TaxDed() As cEnum.TaxDed
        Get
            TaxDed = mi_TaxDed
        End Get
        Set(ByVal Value As cEnum.TaxDed)
            mi_TaxDed = Value
        End Set
    End Property

    Friend Property Payer() As cEnum.DedPayer
        Get
            Payer = mi_Payer
        End Get
        Set(ByVal Value As cEnum.DedPayer)
            mi_Payer = Value
        End Set
    End Property

    ''' <summary>
    ''' Anchor is the value FindIdByAnchor searches on together with TaxState.
    ''' </summary>
    Friend Property Anchor() As cEnum.DedAnchor
        Get
            Anchor = mi_Anchor
        End Get
        Set(ByVal Value As cEnum.DedAnchor)
            mi_Anchor = Value
        End Set
    End Property

    Public Property SAnchor() As Integer
        Get
            SAnchor = mi_SAnchor
        End Get
        Set(ByVal Value As Integer)
            mi_SAnchor = Value
        End Set
    End Property

    ''' <summary>
    ''' Save ignores this value for a new record and writes the new Id as the hook instead.
    ''' </summary>
    Public Property IdHook() As Integer
        Get
            IdHook = mi_IdHook
        End Get
        Set(ByVal Value As Integer)
            mi_IdHook = Value
        End Set
    End Property

    Public Property IsPaired() As Boolean
        Get
            IsPaired = mb_IsPaired
        End Get
        Set(ByVal Value As Boolean)
            mb_IsPaired = Value
        End Set
    End Property

    Public Property Pattern() As Integer
        Get
            Pattern = mi_Pattern
        End Get
        Set(ByVal Value As Integer)
            mi_Pattern = Value
        End Set
    End Property

    Friend Property PatternType() As cEnum.DedPatternType
        Get
            PatternType = mi_PatternType
        End Get
        Set(ByVal Value As cEnum.DedPatternType)
            mi_PatternType = Value
        End Set
    End Property

    Public Property Flags() As String
        Get
            Flags = ms_Flags
        End Get
        Set(ByVal Value As String)
            ms_Flags = Value
        End Set
    End Property

    Public Property TaxState() As String
        Get
            TaxState = ms_TaxState
        End Get
        Set(ByVal Value As String)
            ms_TaxState = Value
        End Set
    End Property

    Public Property StateSetup() As Boolean
        Get
            StateSetup = mb_StateSetup
        End Get
        Set(ByVal Value As Boolean)
            mb_StateSetup = Value
        End Set
    End Property

    Public Property IsLocalTax() As Boolean
        Get
            IsLocalTax = mb_IsLocalTax
        End Get
        Set(ByVal Value As Boolean)
            mb_IsLocalTax = Value
        End Set
    End Property

    Friend Property Calculation() As cEnum.DedCalculation
        Get
            Calculation = mi_Calculation
        End Get
        Set(ByVal Value As cEnum.DedCalculation)
            mi_Calculation = Value
        End Set
    End Property

    ''' <summary>
    ''' Rate0 to Rate3 are the columns GetRate selects by quarter number.
    ''' </summary>
    Public Property Rate0() As Decimal
        Get
            Rate0 = mc_Rate0
        End Get
        Set(ByVal Value As Decimal)
            mc_Rate0 = Value
        End Set
    End Property

    Public Property Rate1() As Decimal
        Get
            Rate1 = mc_Rate1
        End Get
        Set(ByVal Value As Decimal)
            mc_Rate1 = Value
        End Set
    End Property

    Public Property Rate2() As Decimal
        Get
            Rate2 = mc_Rate2
        End Get
        Set(ByVal Value As Decimal)
            mc_Rate2 = Value
        End Set
    End Property

    Public Property Rate3() As Decimal
        Get
            Rate3 = mc_Rate3
        End Get
        Set(ByVal Value As Decimal)
            mc_Rate3 = Value
        End Set
    End Property

    Public Property Basis() As Decimal
        Get
            Basis = mc_Basis
        End Get
        Set(ByVal Value As Decimal)
            mc_Basis = Value
        End Set
    End Property

    Public Property Wagebase() As Decimal
        Get
            Wagebase = mc_Wagebase
        End Get
        Set(ByVal Value As Decimal)
            mc_Wagebase = Value
        End Set
    End Property

    Friend Property Priority() As cEnum.DedPriority
        Get
            Priority = mi_Priority
        End Get
        Set(ByVal Value As cEnum.DedPriority)
            mi_Priority = Value
        End Set
    End Property

    Public Property W2Code() As String
        Get
            W2Code = ms_W2Code
        End Get
        Set(ByVal Value As String)
            ms_W2Code = Value
        End Set
    End Property

    Public Property TaxEntityCode() As String
        Get
            TaxEntityCode = ms_TaxEntityCode
        End Get
        Set(ByVal Value As String)
            ms_TaxEntityCode = Value
        End Set
    End Property

    Public Property TaxTypeCode() As String
        Get
            TaxTypeCode = ms_TaxTypeCode
        End Get
        Set(ByVal Value As String)
            ms_TaxTypeCode = Value
        End Set
    End Property

    Friend Property ReportCode() As cEnum.ReportCode
        Get
            ReportCode = mi_ReportCode
        End Get
        Set(ByVal Value As cEnum.ReportCode)
            mi_ReportCode = Value
        End Set
    End Property

    Friend Property ModCodeC() As cEnum.DedModCodeC
        Get
            ModCodeC = mi_ModCodeC
        End Get
        Set(ByVal Value As cEnum.DedModCodeC)
            mi_ModCodeC = Value
        End Set
    End Property

    Friend Property ModCodeE() As cEnum.DedModCodeE
        Get
            ModCodeE = mi_ModCodeE
        End Get
        Set(ByVal Value As cEnum.DedModCodeE)
            mi_ModCodeE = Value
        End Set
    End Property

    Public Property DedGUID() As String
        Get
            DedGUID = ms_DedGUID
        End Get
        Set(ByVal Value As String)
            ms_DedGUID = Value
        End Set
    End Property


    ''' <summary>
    ''' Each field maps one-to-one to the aCoDed column of the same name in both the loading
    ''' constructor and Save.
    ''' </summary>
    Private mi_Id As Integer
    Private mi_IdCoDpoLine As Integer
    Private mi_Status As cEnum.Status
    Private mi_SId As Integer
    Private mi_RecordType As cEnum.RecordType
    Private ms_Title As String
    Private ms_Abbreviation As String
    Private mi_ListPosition As Integer
    Private mi_TaxDed As cEnum.TaxDed
    Private mi_Payer As cEnum.DedPayer
    Private mi_Anchor As cEnum.DedAnchor
    Private mi_SAnchor As Integer
    Private mi_IdHook As Integer
    Private mb_IsPaired As Boolean
    Private ms_Flags As String
    Private mi_Pattern As Integer
    Private mi_PatternType As cEnum.DedPatternType
    Private ms_TaxState As String
    Private mb_StateSetup As Boolean
    Private mb_IsLocalTax As Boolean
    Private mi_Calculation As cEnum.DedCalculation
    Private mc_Rate0 As Decimal
    Private mc_Rate1 As Decimal
    Private mc_Rate2 As Decimal
    Private mc_Rate3 As Decimal
    Private mc_Basis As Decimal
    Private mc_Wagebase As Decimal
    Private mi_Priority As cEnum.DedPriority
    Private ms_W2Code As String
    Private ms_TaxEntityCode As String
    Private ms_TaxTypeCode As String
    Private mi_ReportCode As cEnum.ReportCode
    Private mi_ModCodeC As cEnum.DedModCodeC
    Private mi_ModCodeE As cEnum.DedModCodeE
    Private ms_DedGUID As String

End Class

''' <summary>
''' Holds an in-memory copy of one aCoState row. Its Id is generated by the database on insert
''' rather than reserved beforehand.
''' </summary>
Public Class clsCoState


    ''' <summary>
    ''' Loads the state row by Id. If no row matches, Id stays 0 and the strings stay Nothing.
    ''' </summary>
    Public Sub New(ByVal ai_Id As Integer)
        Dim cmd1 As New OleDb.OleDbCommand
        cmd1.Connection = AppSession.AppCompany.Connection
        cmd1.CommandText = "SELECT * FROM aCoState WHERE Id =" & CStr(ai_Id)
        With cmd1.ExecuteReader
            Do While .Read
                mi_Id = .Item("Id")
                mi_Status = .Item("Status")
                ms_Abbreviation = .Item("Abbreviation")
                ' ToString turns a DBNull account into an empty string. The other columns are
                ' assigned directly and throw on DBNull.
                ms_AccountUI = .Item("AccountUI").ToString()
                ms_AccountWH = .Item("AccountWH").ToString()
                mb_Round = .Item("Round")
                mb_MustRound = .Item("MustRound")
            Loop
            .Close()
        End With
    End Sub
    ''' <summary>
    ''' Loads the state row by abbreviation, treating a null abbreviation as an empty string. If
    ''' several rows share it, the last one read wins.
    ''' </summary>
    Public Sub New(ByVal as_Abbreviation As String)
        Dim cmd1 As New OleDb.OleDbCommand
        cmd1.Connection = AppSession.AppCompany.Connection
        cmd1.CommandText = "SELECT * FROM aCoState WHERE Abbreviation = ?"
        cmd1.Parameters.AddWithValue("Abbreviation", If(as_Abbreviation, ""))
        With cmd1.ExecuteReader
            Do While .Read
                mi_Id = .Item("Id")
                mi_Status = .Item("Status")
                ms_Abbreviation = .Item("Abbreviation")
                ms_AccountUI = .Item("AccountUI").ToString()
                ms_AccountWH = .Item("AccountWH").ToString()
                mb_Round = .Item("Round")
                mb_MustRound = .Item("MustRound")
            Loop
            .Close()
        End With
    End Sub
    ''' <summary>
    ''' Builds an unsaved state with Id 0, active status 1 and empty account strings, ready for Save
    ''' to insert.
    ''' </summary>
    Public Sub New()
        mi_Status = 1
        ms_Abbreviation = ""
        ms_AccountUI = ""
        ms_AccountWH = ""
        mb_Round = False
        mb_MustRound = False
    End Sub
    ''' <summary>
    ''' Returns True only when the abbreviation's Status is 1. No matching row gives Nothing, which
    ''' converts to 0 and so returns False. A DBNull status fails the conversion.
    ''' </summary>
    Public Shared Function Check(ByVal as_Abbreviation As String, ByRef ao_Cnn As OleDb.OleDbConnection) As Boolean
        Dim cmd1 As New OleDb.OleDbCommand
        cmd1.Connection = AppSession.AppCompany.Connection
        cmd1.CommandText = "SELECT Status FROM aCoState WHERE Abbreviation = ?"
        cmd1.Parameters.AddWithValue("Abbreviation", If(as_Abbreviation, ""))
        If CInt(cmd1.ExecuteScalar) = 1 Then
            Check = True
        Else
            Check = False
        End If
    End Function
    ''' <summary>
    ''' Writes the state to aCoState. It inserts when Id is 0, otherwise it updates the row matching
    ''' mi_Id, and Rows(0) throws if that row is gone.
    ''' </summary>
    Public Sub Save()
        Dim cmd1 As New OleDb.OleDbCommand
        cmd1.Connection = AppSession.AppCompany.Connection
        cmd1.CommandText = "SELECT * FROM aCoState WHERE Id =" & CStr(mi_Id)
        Dim da1 As New OleDb.OleDbDataAdapter
        da1.SelectCommand = cmd1
        Dim cb1 As New OleDb.OleDbCommandBuilder(da1)
        Dim dt1 As New DataTable
        Dim r1 As DataRow
        da1.Fill(dt1)
        ' The Id column is not set on a new row, so the database supplies it during the insert.
        If mi_Id = 0 Then
            r1 = dt1.NewRow
        Else
            r1 = dt1.Rows(0)
        End If
        r1("Status") = mi_Status
        r1("Abbreviation") = ms_Abbreviation
        r1("AccountUI") = ms_AccountUI
        r1("AccountWH") = ms_AccountWH
        r1("Round") = mb_Round
        r1("MustRound") = mb_MustRound
        If mi_Id = 0 Then
            dt1.Rows.Add(r1)
        End If
        da1.Update(dt1)

        ' The new row's Id is taken as the identity this connection generated once the insert has
        ' been written.
        If mi_Id = 0 Then
            cmd1.CommandText = "SELECT @@IDENTITY"
            ' cmd1 is still the adapter's SelectCommand, so this query runs on the same connection
            ' as the insert. The scalar result is converted to Integer.
            mi_Id = cmd1.ExecuteScalar
        End If
    End Sub
    ''' <summary>
    ''' Returns True only if at least one row was deleted. An unsaved object, with Id 0, normally
    ''' deletes nothing and returns False.
    ''' </summary>
    Public Function Delete() As Boolean
        Dim cmd1 As New OleDb.OleDbCommand
        cmd1.CommandText = "DELETE FROM aCoState WHERE Id=" & CStr(mi_Id)
        cmd1.Connection = AppSession.AppCompany.Connection
        Return cmd1.ExecuteNonQuery() > 0
    End Function
    ''' <summary>
    ''' Reads the WH account for an active state only, meaning Status 1. A missing row or a DBNull
    ''' value both give an empty string. The query may execute up to three times in one call.
    ''' </summary>
    Public Shared Function GetAccountWH(ByVal as_State As String) As String
        Dim cmd1 As New OleDb.OleDbCommand
        cmd1.Connection = AppSession.AppCompany.Connection
        cmd1.CommandText = "SELECT AccountWH FROM aCoState WHERE Abbreviation = ? AND Status = " & CStr(1)
        cmd1.Parameters.AddWithValue("Abbreviation", If(as_State, ""))
        If IsDBNull(cmd1.ExecuteScalar) OrElse IsNothing(cmd1.ExecuteScalar) Then
            GetAccountWH = ""
        Else
            GetAccountWH = cmd1.ExecuteScalar
        End If
    End Function
    ''' <summary>
    ''' Same lookup as GetAccountWH, but for the UI account column.
    ''' </summary>
    Public Shared Function GetAccountUI(ByVal as_State As String) As String
        Dim cmd1 As New OleDb.OleDbCommand
        cmd1.Connection = AppSession.AppCompany.Connection
        cmd1.CommandText = "SELECT AccountUI FROM aCoState WHERE Abbreviation = ? AND Status = " & CStr(1)
        cmd1.Parameters.AddWithValue("Abbreviation", If(as_State, ""))
        If IsDBNull(cmd1.ExecuteScalar) OrElse IsNothing(cmd1.ExecuteScalar) Then
            GetAccountUI = ""
        Else
            GetAccountUI = cmd1.ExecuteScalar
        End If
    End Function
    Public Property Id() As Integer
        Get
            Id = mi_Id
        End Get
        Set(ByVal Value As Integer)
            mi_Id = Value
        End Set
    End Property

    Friend Property Status() As cEnum.Status
        Get
            Status = mi_Status
        End Get
        Set(ByVal Value As cEnum.Status)
            mi_Status = Value
        End Set
    End Property
    ''' <summary>
    ''' Derived from the abbreviation on each read and never stored, so Save does not write it.
    ''' </summary>
    Public ReadOnly Property Name() As String
        Get
            Return cGen.StateName(ms_Abbreviation)
        End Get
    End Property
    Public Property Abbreviation() As String
        Get
            Abbreviation = ms_Abbreviation
        End Get
        Set(ByVal Value As String)
            ms_Abbreviation = Value
        End Set
    End Property

    Public Property AccountUI() As String
        Get
            AccountUI = ms_AccountUI
        End Get
        Set(ByVal Value As String)
            ms_AccountUI = Value
        End Set
    End Property

    Public Property AccountWH() As String
        Get
            AccountWH = ms_AccountWH
        End Get
        Set(ByVal Value As String)
            ms_AccountWH = Value
        End Set
    End Property

    Public Property Round() As Boolean
        Get
            Round = mb_Round
        End Get
        Set(ByVal Value As Boolean)
            mb_Round = Value
        End Set
    End Property

    Public Property MustRound() As Boolean
        Get
            MustRound = mb_MustRound
        End Get
        Set(ByVal Value As Boolean)
            mb_MustRound = Value
        End Set
    End Property


    Private mi_Id As Integer
    Private mi_Status As cEnum.Status
    Private ms_Abbreviation As String
    Private ms_AccountUI As String
    Private ms_AccountWH As String
    Private mb_Round As Boolean
    Private mb_MustRound As Boolean

End Class

End Namespace
