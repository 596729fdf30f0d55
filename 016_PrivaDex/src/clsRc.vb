' Loads, holds and saves one row of the aRc table together with three lists of child objects, all
' through the open connection in go_Company.Connection, which this class never opens or closes. A
' record can be built blank, built blank for a form type (optionally seeded from another aRc row's
' defaults and comp lines), or loaded by Id along with its Cmp, Tax and DD children. Save writes
' the parent row first, reading back the new identity when the Id is 0. It then pushes that Id
' into every child in CmpAL, TaxAL and DDAL and saves each one, and writes the custom columns only
' if GetCustom ran earlier. The shared functions read single aRc or aRcCustom values by Id, SSAN
' or EIN without building an instance.
Imports System.Data.OleDb
Imports PrivaDex.RenbeTix.Support

''' <summary>
''' Each private field mirrors one aRc column, read by the loading constructor and written back by
''' Save under the same column name. The three ArrayLists hold the child objects that Save persists
''' after the parent row.
''' </summary>
Friend Class clsRc

    'Payroll classes
    Private mo_RcCmp As clsRcCmp
    Private mo_RcTax As clsRcTax
    Private mo_RcDD As clsRcDD

    'Arraylists
    Private mo_CmpAL As New ArrayList
    Private mo_TaxAL As New ArrayList
    Private mo_DDAL As New ArrayList

    ' Properties
    Private mi_Id As Integer
    Private ms_RcGUID As String
    Private mi_IdCkAct As Integer
    Private mi_IdUser As Integer
    Private me_FormType As cEnum.Form1099Type
    Private me_Status As cEnum.Status
    Private mi_ListPosition As Integer
    Private mo_Name As New cName
    Private ms_FederalEIN As String
    Private ms_SSAN As String
    ''' <summary>
    ''' Holds eight group flags, indexes 0 to 7, since New Boolean(7) makes eight elements. They are
    ''' stored in the aRc.Groups column as one string, decoded with cGen.BitCheck and encoded with
    ''' cGen.BitSetAs.
    ''' </summary>
    Private mb_Group() As Boolean = New Boolean(7) {}
    Private mi_IdDp As Integer
    Private mb_PayByJob As Boolean
    Private mi_IdJ1 As Integer
    Private mi_IdJ2 As Integer
    Private mi_IdJ3 As Integer
    Private mo_Address As New cAddress
    Private ms_HomePhone As String
    Private ms_SpouseName As String
    Private ms_EmergencyPhone As String
    Private ms_ContactName As String
    Private ms_MobilePhone As String
    Private ms_EMailAddress As String
    Private ms_Sex As String
    Private md_DateOfBirth As DateTime
    Private ms_Race As String
    Private ms_CkMemo As String
    Private ms_Contract As String
    Private ms_Account As String
    Private md_DateStart As Date
    Private mb_IsTerminated As Boolean
    Private md_DateTerminated As Date
    Private ms_TerminationReason As String
    Private me_DDEntryClass As cEnum.DDEntryClassType
    Private me_Frequency As cEnum.Frequency
    Private ms_DistributionCodes As String
    Private mb_IsIRASEPSIMPLE As Boolean
    Private ms_FirstYear As String
    Private ms_Notes As String

    ' Custom
    Private mb_CustomAvailable As Boolean = False
    Private ms_Custom0 As String = ""
    Private ms_Custom1 As String = ""
    Private ms_Custom2 As String = ""
    Private ms_Custom3 As String = ""
    Private ms_Custom4 As String = ""
    Private ms_Custom5 As String = ""
    Private ms_Custom6 As String = ""
    Private ms_Custom7 As String = ""

#Region "Constructor (new)"
    '---- Constructor for new 1099 recipient ----
    Public Sub New()
        mi_Id = 0
        ' Every new instance gets a fresh GUID; the loading constructor overwrites it with the
        ' stored RcGUID, so existing records keep theirs.
        ms_RcGUID = Guid.NewGuid.ToString
        mi_IdCkAct = cGen.FindCkAct(go_Company.Connection) ' New 1099, Checking account as default for DD
        mi_IdUser = go_User.Id
        me_Status = cEnum.Status.Active
        mi_ListPosition = 0
        mo_Name.Last = ""
        mo_Name.First = ""
        mo_Name.Middle = ""
        mo_Name.Prefix = ""
        mo_Name.Suffix = ""
        ms_FederalEIN = ""
        ms_SSAN = ""
        For i As Integer = 0 To 7
            mb_Group(i) = False
        Next

        'Direct Deposit
        mi_IdDp = 1
        mb_PayByJob = False

        'Job Defaults
        mi_IdJ1 = 1
        mi_IdJ2 = 1
        mi_IdJ3 = 1

        'Addresses
        mo_Address.Street1 = ""
        mo_Address.Street2 = ""
        mo_Address.City = ""
        mo_Address.State = ""
        mo_Address.PostalCode = ""
        mo_Address.IncludeCountry = False
        mo_Address.Country = ""
        mo_Address.UseCountryCode = False
        mo_Address.Province = ""
        mo_Address.CountryCode = ""

        'Phones
        ms_HomePhone = ""
        ms_SpouseName = ""
        ms_EmergencyPhone = ""
        ms_ContactName = ""
        ms_MobilePhone = ""

        'Email
        ms_EMailAddress = ""

        'Personal data
        ms_Sex = ""
        ' Unset dates hold the fixed value #1/1/1753# rather than the Date default, and Save
        ' writes that value as is for a record whose dates were never changed.
        md_DateOfBirth = #1/1/1753#
        ms_Race = ""
        ms_CkMemo = ""

        'Status
        ms_Contract = ""
        ms_Account = ""

        ' Start/Terminated
        md_DateStart = #1/1/1753#
        mb_IsTerminated = False
        md_DateTerminated = #1/1/1753#
        ms_TerminationReason = ""

        'DD Record
        me_DDEntryClass = cEnum.DDEntryClassType.PPD
        me_Frequency = cEnum.Frequency.Monthly
        ms_DistributionCodes = ""
        mb_IsIRASEPSIMPLE = False

        ms_FirstYear = ""

        ' Notes
        ms_Notes = ""
    End Sub

    ''' <summary>
    ''' Builds a new record for the given form type, with as_State pre-filling only Address.State.
    ''' When ai_IdDefaultRc is nonzero, the check account, address (city onward, not the street
    ''' lines), DD class, frequency, distribution codes, IRA flag, first year and group flags are
    ''' copied from that aRc row, along with its comp lines. When it is zero, comp lines come from
    ''' aCoCmp according to the form type. Either way the result has Id 0 and empty TaxAL and DDAL.
    ''' </summary>
    Friend Sub New(ByVal ae_FormType As cEnum.Form1099Type, Optional ByVal ai_IdDefaultRc As Integer = 0, Optional ByVal as_State As String = "")
        mi_Id = 0
        ms_RcGUID = Guid.NewGuid.ToString
        mi_IdCkAct = cGen.FindCkAct(go_Company.Connection) ' New 1099, Checking account as default for DD
        mi_IdUser = go_User.Id
        me_Status = cEnum.Status.Active
        me_FormType = ae_FormType
        mi_ListPosition = 0
        mo_Name.Last = ""
        mo_Name.First = ""
        mo_Name.Middle = ""
        mo_Name.Prefix = ""
        mo_Name.Suffix = ""
        ms_FederalEIN = ""
        ms_SSAN = ""

        Dim lo_Command As OleDbCommand
        Dim lo_DataAdapter As OleDbDataAdapter
        Dim lo_DataReader As OleDbDataReader
        Dim i As Integer

        For i = 0 To 7
            mb_Group(i) = False
        Next

        'Direct Deposit
        mi_IdDp = 1
        mb_PayByJob = False

        'Job Defaults
        mi_IdJ1 = 1
        mi_IdJ2 = 1
        mi_IdJ3 = 1

        'Addresses
        mo_Address.Street1 = ""
        mo_Address.Street2 = ""
        mo_Address.City = ""
        mo_Address.State = as_State
        mo_Address.PostalCode = ""
        mo_Address.IncludeCountry = False
        mo_Address.Country = ""
        mo_Address.UseCountryCode = False
        mo_Address.Province = ""
        mo_Address.CountryCode = ""

        'Phones
        ms_HomePhone = ""
        ms_SpouseName = ""
        ms_EmergencyPhone = ""
        ms_ContactName = ""
        ms_MobilePhone = ""

        'Email
        ms_EMailAddress = ""

        'Personal data
        ms_Sex = ""
        md_DateOfBirth = #1/1/1753#
        ms_Race = ""
        ms_CkMemo = ""

        'Status
        ms_Contract = ""
        ms_Account = ""

        ' Start/Terminated
        md_DateStart = #1/1/1753#
        mb_IsTerminated = False
        md_DateTerminated = #1/1/1753#
        ms_TerminationReason = ""

        'DD Record
        me_DDEntryClass = cEnum.DDEntryClassType.PPD
        me_Frequency = cEnum.Frequency.Monthly
        ms_DistributionCodes = ""
        mb_IsIRASEPSIMPLE = False

        ms_FirstYear = ""

        ' Notes
        ms_Notes = ""

        lo_Command = New OleDbCommand
        lo_Command.Connection = go_Company.Connection

        Dim lo_DataRow As DataRow
        Dim lo_DataTable As DataTable
        Dim ls_SQL As String
        Dim ls_Groups As String

        ' Load defaults from the default 1099
        If ai_IdDefaultRc <> 0 Then
            lo_Command.CommandText = "SELECT * FROM aRc WHERE Id = " & ai_IdDefaultRc
            lo_DataReader = lo_Command.ExecuteReader
            Try
                While lo_DataReader.Read
                    mi_IdCkAct = lo_DataReader("IdCkAct")
                    ' Name, street lines, phones, notes and dates are not copied from the default
                    ' row; only the location and DD-related settings carry over.
                    mo_Address.City = lo_DataReader("City")
                    mo_Address.State = lo_DataReader("State")
                    mo_Address.PostalCode = lo_DataReader("PostalCode")
                    mo_Address.IncludeCountry = lo_DataReader("IncludeCountry")
                    mo_Address.Country = lo_DataReader("Country")
                    mo_Address.UseCountryCode = lo_DataReader("UseCountryCode")
                    mo_Address.Province = lo_DataReader("Province")
                    mo_Address.CountryCode = lo_DataReader("CountryCode")
                    me_DDEntryClass = lo_DataReader("DDEntryClass")
                    me_Frequency = lo_DataReader("Frequency")
                    ms_DistributionCodes = lo_DataReader("DistributionCodes")
                    mb_IsIRASEPSIMPLE = lo_DataReader("IsIRASEPSIMPLE")
                    ms_FirstYear = lo_DataReader("FirstYear")
                    ls_Groups = lo_DataReader("Groups")
                    For i = 0 To 7
                        ' Decodes the eight group flags from the stored Groups string in the same
                        ' way the loading constructor does.
                        mb_Group(i) = cGen.BitCheck(ls_Groups, i)
                    Next
                End While
            Finally
                ' Finally closes the reader even if a conversion throws, because the same command
                ' and connection are used again for the comp-line query below.
                lo_DataReader.Close()
            End Try
        End If

        ' Get defaults for new 1099s
        If ai_IdDefaultRc = 0 Then

            ' Load basic comp lines
            ls_SQL = "SELECT Id FROM aCoCmp "

            ' The form type sets the WHERE clause. For example, MISC builds "SELECT Id FROM aCoCmp
            ' WHERE Anchor = 1 OR Anchor = 2" and INT builds "... WHERE Anchor = 40". A form type
            ' with no Case here leaves the SQL without a WHERE, so every aCoCmp row becomes a comp
            ' line.
            Select Case ae_FormType

                Case cEnum.Form1099Type.MISC
                    ls_SQL &= "WHERE Anchor = " & 1 & " "
                    ls_SQL &= "OR Anchor = " & 2

                Case cEnum.Form1099Type.INT
                    ls_SQL &= "WHERE Anchor = " & 40

                Case cEnum.Form1099Type.DIV
                    ls_SQL &= "WHERE Anchor = " & 20

                Case cEnum.Form1099Type.R
                    ' Distribution
                    ls_SQL &= "WHERE Anchor = " & 50

            End Select

            lo_Command.CommandText = ls_SQL

            lo_DataAdapter = New OleDbDataAdapter
            lo_DataAdapter.SelectCommand = lo_Command

            lo_DataTable = New DataTable
            lo_DataAdapter.Fill(lo_DataTable)

            For Each lo_DataRow In lo_DataTable.Rows
                ' mi_Id is still 0 here, so each clsRcCmp starts with IdRc 0. Save assigns the
                ' real parent Id to every line before saving it. Only the aCoCmp Id is passed in;
                ' any other line values come from clsRcCmp's own constructor.
                mo_RcCmp = New clsRcCmp(mi_Id, lo_DataRow("Id"))
                mo_CmpAL.Add(mo_RcCmp)
            Next

        Else ' Load from previous year

            ' Load SQL string to get lines from default payroll
            ls_SQL = "SELECT DISTINCT  Title, ListPosition, aRcCmp.* "
            ls_SQL &= "FROM aCoCmp LEFT JOIN aRcCmp ON aCoCmp.Id = aRcCmp.IdCoCmp "
            ls_SQL &= "WHERE aRcCmp.IdRc = " & ai_IdDefaultRc
            lo_Command.CommandText = ls_SQL

            lo_DataAdapter = New OleDbDataAdapter
            lo_DataAdapter.SelectCommand = lo_Command

            ' Create data table
            lo_DataTable = New DataTable
            lo_DataAdapter.Fill(lo_DataTable)

            ' Pull out data
            For Each lo_DataRow In lo_DataTable.Rows
                ' The new line is keyed by IdCoCmp, not by the old aRcCmp Id, so Save creates
                ' fresh rows instead of touching the default record's lines. Calculation, Flags,
                ' Basis and Rate carry over from the old line.
                mo_RcCmp = New clsRcCmp(mi_Id, lo_DataRow("IdCoCmp"))
                mo_RcCmp.Calculation = lo_DataRow("Calculation")
                mo_RcCmp.Title = lo_DataRow("Title")
                mo_RcCmp.ListPosition = lo_DataRow("ListPosition")
                mo_RcCmp.Flags = lo_DataRow("Flags")
                mo_RcCmp.Basis = lo_DataRow("Basis")
                mo_RcCmp.Rate = lo_DataRow("Rate")
                mo_CmpAL.Add(mo_RcCmp)
            Next
        End If

        ' ArrayList.Sort orders by each element's IComparable implementation, so clsRcCmp must
        ' provide one; the order itself is defined there.
        mo_CmpAL.Sort()
    End Sub
#End Region

#Region "Constructor (existing)"
    '---- Constructor for existing Rc ----
    Public Sub New(ByVal ai_Id As Integer)

        Dim lo_Command As OleDbCommand
        Dim lo_DataAdapter As OleDbDataAdapter
        Dim lo_DataReader As OleDbDataReader
        Dim i As Integer
        Dim lo_DataRow As DataRow
        Dim lo_DataTable As New DataTable
        Dim ls_SQL As String

        ' Load Entity
        ls_SQL = "SELECT * FROM aRc WHERE Id = " & ai_Id
        lo_Command = New OleDbCommand(ls_SQL, go_Company.Connection)
        lo_DataReader = lo_Command.ExecuteReader

        ' The reader must be closed before the child queries below run on the same connection,
        ' which Finally guarantees even when a column conversion throws.
        Try
            Dim ls_Groups As String
            While lo_DataReader.Read
                mi_Id = lo_DataReader("Id")
                ms_RcGUID = lo_DataReader("RcGUID")
                mi_IdCkAct = lo_DataReader("IdCkAct")
                mi_IdUser = lo_DataReader("IdUser")
                me_FormType = lo_DataReader("FormType")
                me_Status = lo_DataReader("Status")
                mi_ListPosition = lo_DataReader("ListPosition")
                mo_Name.Prefix = lo_DataReader("Prefix")
                mo_Name.First = lo_DataReader("FirstName")
                mo_Name.Middle = lo_DataReader("MiddleName")
                mo_Name.Last = lo_DataReader("LastName")
                mo_Name.Suffix = lo_DataReader("Suffix")
                ms_FederalEIN = lo_DataReader("FederalEIN")
                ms_SSAN = lo_DataReader("SSAN")
                ls_Groups = lo_DataReader("Groups")
                For i = 0 To 7
                    ' Decodes flags 0 to 7 from the single Groups string into mb_Group.
                    mb_Group(i) = cGen.BitCheck(ls_Groups, i)
                Next
                mi_IdDp = lo_DataReader("IdDp")
                mb_PayByJob = lo_DataReader("PayByJob")
                mi_IdJ1 = lo_DataReader("IdJ1")
                mi_IdJ2 = lo_DataReader("IdJ2")
                mi_IdJ3 = lo_DataReader("IdJ3")
                mo_Address.Street1 = lo_DataReader("Street1")
                mo_Address.Street2 = lo_DataReader("Street2")
                mo_Address.City = lo_DataReader("City")
                mo_Address.State = lo_DataReader("State")
                mo_Address.PostalCode = lo_DataReader("PostalCode")
                mo_Address.IncludeCountry = lo_DataReader("IncludeCountry")
                mo_Address.Country = lo_DataReader("Country")
                mo_Address.UseCountryCode = lo_DataReader("UseCountryCode")
                mo_Address.Province = lo_DataReader("Province")
                mo_Address.CountryCode = lo_DataReader("CountryCode")
                ms_HomePhone = lo_DataReader("HomePhone")
                ms_SpouseName = lo_DataReader("SpouseName")
                ms_EmergencyPhone = lo_DataReader("EmergencyPhone")
                ms_ContactName = lo_DataReader("ContactName")
                ms_MobilePhone = lo_DataReader("MobilePhone")
                ms_EMailAddress = lo_DataReader("EmailAddress")
                ms_Sex = lo_DataReader("Sex")
                md_DateOfBirth = lo_DataReader("DateOfBirth")
                ms_Race = lo_DataReader("Race")
                ms_CkMemo = lo_DataReader("CkMemo")
                ms_Contract = lo_DataReader("Contract")
                ms_Account = lo_DataReader("Account")
                md_DateStart = lo_DataReader("DateStart")
                mb_IsTerminated = lo_DataReader("IsTerminated")
                md_DateTerminated = lo_DataReader("DateTerminated")
                ms_TerminationReason = lo_DataReader("TerminationReason")
                me_DDEntryClass = lo_DataReader("DDEntryClass")
                me_Frequency = lo_DataReader("Frequency")
                ms_DistributionCodes = lo_DataReader("DistributionCodes")
                mb_IsIRASEPSIMPLE = lo_DataReader("IsIRASEPSIMPLE")
                ms_FirstYear = lo_DataReader("FirstYear")
                ' Trimming undoes the trailing space Save appends, so the value round-trips
                ' unchanged. For example, "abc" is saved as "abc " and loads back as "abc".
                ms_Notes = CStr(lo_DataReader("Notes")).Trim
            End While
        Finally
            lo_DataReader.Close()
        End Try

        ' Load Cmp
        lo_DataTable.Clear()
        ls_SQL = "SELECT Id FROM aRcCmp WHERE IdRc =" & mi_Id
        lo_DataAdapter = New OleDbDataAdapter
        lo_DataAdapter.SelectCommand = New OleDbCommand(ls_SQL, go_Company.Connection)
        lo_DataAdapter.Fill(lo_DataTable)
        For Each lo_DataRow In lo_DataTable.Rows
            i = lo_DataRow("Id")
            ' Each clsRcCmp loads its own row from its aRcCmp Id; the same pattern follows for tax
            ' and DD lines.
            mo_RcCmp = New clsRcCmp(i)
            mo_CmpAL.Add(mo_RcCmp)
        Next
        mo_CmpAL.Sort()

        ' Load Tax
        lo_DataTable.Clear()
        ls_SQL = "SELECT Id FROM aRcTax WHERE IdRc = " & mi_Id
        lo_DataAdapter = New OleDbDataAdapter
        lo_DataAdapter.SelectCommand = New OleDbCommand(ls_SQL, go_Company.Connection)
        lo_DataAdapter.Fill(lo_DataTable)
        For Each lo_DataRow In lo_DataTable.Rows
            i = lo_DataRow("Id")
            mo_RcTax = New clsRcTax(i)
            mo_TaxAL.Add(mo_RcTax)
        Next
        mo_TaxAL.Sort()

        ' Load DD
        lo_DataTable.Clear()
        ' This step reuses the command from the entity read (its reader is already closed) and the
        ' adapter from the tax step. ORDER BY ListPosition gives DDAL its order, so DDAL is not
        ' sorted afterward the way CmpAL and TaxAL are.
        lo_Command.CommandText = "SELECT Id FROM aRcDD WHERE IdRc = " & mi_Id & " ORDER BY ListPosition"
        lo_DataAdapter.SelectCommand = lo_Command
        lo_DataAdapter.Fill(lo_DataTable)
        For Each lo_DataRow In lo_DataTable.Rows
            i = lo_DataRow("Id")
            ' Unlike the other child classes, clsRcDD receives the connection explicitly.
            mo_RcDD = New clsRcDD(go_Company.Connection, i)
            mo_DDAL.Add(mo_RcDD)
        Next
    End Sub
#End Region

#Region "Save"
    ''' <summary>
    ''' The parent row is written first because every child needs the parent's Id. Then the Cmp, Tax
    ''' and DD children are saved in that order, and finally the custom columns if they were loaded.
    ''' Calling Save twice on a new record inserts once: after the first call mi_Id is no longer 0.
    ''' </summary>
    Public Sub Save()

        ' Save Rc
        Dim lo_Command As New OleDbCommand
        Dim lo_DataAdapter As New OleDbDataAdapter
        Dim lo_DataTable As New DataTable
        Dim lo_DataRow As DataRow
        Dim lo_CommandBuilder As OleDbCommandBuilder

        ' Setup table control
        lo_Command = New OleDbCommand
        lo_Command.Connection = go_Company.Connection
        ' For a new record, Id 0 matches no row, which yields an empty table that still carries
        ' aRc's schema, so NewRow has every column. The command builder derives its INSERT and
        ' UPDATE statements from this single-table SELECT.
        lo_Command.CommandText = "SELECT TOP 1 * FROM aRc WHERE Id =" & mi_Id
        lo_DataAdapter = New OleDbDataAdapter
        lo_DataAdapter.SelectCommand = lo_Command
        lo_CommandBuilder = New OleDbCommandBuilder(lo_DataAdapter)

        ' Load
        lo_DataTable = New DataTable
        lo_DataAdapter.Fill(lo_DataTable)

        ' Add or Load
        If mi_Id = 0 Then
            lo_DataRow = lo_DataTable.NewRow
        Else
            ' For an existing Id, the aRc row must still exist, since Rows(0) is read without a
            ' count check.
            lo_DataRow = lo_DataTable.Rows(0)
            lo_DataRow("Id") = mi_Id
        End If

        lo_DataRow("RcGUID") = ms_RcGUID
        lo_DataRow("IdCkAct") = mi_IdCkAct
        ' The stored IdUser is always the current go_User.Id. Neither the IdUser property nor the
        ' value loaded from the row is ever written back.
        lo_DataRow("IdUser") = go_User.Id
        lo_DataRow("FormType") = me_FormType
        lo_DataRow("Status") = me_Status
        lo_DataRow("ListPosition") = mi_ListPosition
        lo_DataRow("Prefix") = mo_Name.Prefix
        lo_DataRow("FirstName") = mo_Name.First
        lo_DataRow("MiddleName") = mo_Name.Middle
        lo_DataRow("LastName") = mo_Name.Last
        lo_DataRow("Suffix") = mo_Name.Suffix
        lo_DataRow("FederalEIN") = ms_FederalEIN
        lo_DataRow("SSAN") = ms_SSAN
        ' Encoding starts from the fixed seed "FF" and passes each result to the next BitSetAs
        ' call. All eight flags from mb_Group therefore end up in the string, independent of what
        ' was stored before.
        Dim ls_Groups As String = "FF"
        For i As Integer = 0 To 7
            ls_Groups = cGen.BitSetAs(ls_Groups, i, mb_Group(i))
        Next
        lo_DataRow("Groups") = ls_Groups
        lo_DataRow("IdDp") = mi_IdDp
        lo_DataRow("PayByJob") = mb_PayByJob
        lo_DataRow("IdJ1") = mi_IdJ1
        lo_DataRow("IdJ2") = mi_IdJ2
        lo_DataRow("IdJ3") = mi_IdJ3
        lo_DataRow("Street1") = mo_Address.Street1
        lo_DataRow("Street2") = mo_Address.Street2
        lo_DataRow("City") = mo_Address.City
        lo_DataRow("State") = mo_Address.State
        ' DataRow lookup by name falls back to a case-insensitive match, so "Postalcode" here and
        ' "EMailAddress" below reach the same columns the constructor reads as "PostalCode" and
        ' "EmailAddress".
        lo_DataRow("Postalcode") = mo_Address.PostalCode
        lo_DataRow("IncludeCountry") = mo_Address.IncludeCountry
        lo_DataRow("Country") = mo_Address.Country
        lo_DataRow("UseCountryCode") = mo_Address.UseCountryCode
        lo_DataRow("Province") = mo_Address.Province
        lo_DataRow("CountryCode") = mo_Address.CountryCode
        lo_DataRow("HomePhone") = ms_HomePhone
        lo_DataRow("SpouseName") = ms_SpouseName
        lo_DataRow("EmergencyPhone") = ms_EmergencyPhone
        lo_DataRow("ContactName") = ms_ContactName
        lo_DataRow("MobilePhone") = ms_MobilePhone
        lo_DataRow("EMailAddress") = ms_EMailAddress
        lo_DataRow("Sex") = ms_Sex
        lo_DataRow("DateOfBirth") = md_DateOfBirth
        lo_DataRow("Race") = ms_Race
        lo_DataRow("CkMemo") = ms_CkMemo
        lo_DataRow("Contract") = ms_Contract
        lo_DataRow("Account") = ms_Account
        lo_DataRow("DateStart") = md_DateStart
        lo_DataRow("IsTerminated") = mb_IsTerminated
        lo_DataRow("DateTerminated") = md_DateTerminated
        lo_DataRow("TerminationReason") = ms_TerminationReason
        lo_DataRow("DDEntryClass") = me_DDEntryClass
        lo_DataRow("Frequency") = me_Frequency
        lo_DataRow("DistributionCodes") = ms_DistributionCodes
        lo_DataRow("IsIRASEPSIMPLE") = mb_IsIRASEPSIMPLE
        lo_DataRow("FirstYear") = ms_FirstYear
        ' The trailing space appended here is removed by Trim in the loading constructor.
        lo_DataRow("Notes") = ms_Notes & " "
        ' Only a new row needs adding. An existing row was changed in place, and Update sends it
        ' because its state is Modified.
        If mi_Id = 0 Then
            lo_DataTable.Rows.Add(lo_DataRow)
        End If
        lo_DataAdapter.Update(lo_DataTable)

        ' Get Rc Id
        If mi_Id = 0 Then
            ' @@IDENTITY returns the last identity generated on this connection, so this query
            ' must run right after Update, before any other insert. With FROM aRc every row
            ' carries the same value, and ExecuteScalar takes the first.
            lo_Command.CommandText = "SELECT @@IDENTITY as IdNew FROM aRc"
            mi_Id = lo_Command.ExecuteScalar
        End If

        ' Save Cmp
        For Each mo_RcCmp In mo_CmpAL
            mo_RcCmp.IdRc = mi_Id
            mo_RcCmp.Save()
        Next

        ' Save Tax
        For Each mo_RcTax In mo_TaxAL
            mo_RcTax.IdRc = mi_Id
            mo_RcTax.Save()
        Next

        ' Save DD
        For Each mo_RcDD In mo_DDAL
            mo_RcDD.IdRc = mi_Id
            mo_RcDD.Save()
        Next

        ' Save Custom
        If mb_CustomAvailable Then
            SaveCustom()
        End If

    End Sub

#End Region

#Region " Delete "
    ''' <summary>
    ''' Counts the aPa rows that reference this record with Status 1 and allows deletion only when
    ''' there are none. For example, a count of 2 returns False and a count of 0 returns True.
    ''' Delete does not consult this itself.
    ''' </summary>
    Public Function CanDelete() As Boolean
        Dim lo_Command As New OleDbCommand
        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT COUNT(*) AS Total FROM aPa " & _
                                 "WHERE IdRc = " & mi_Id & " " & _
                                 "AND Status = " & 1
        If lo_Command.ExecuteScalar > 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Issues one DELETE against aRc by mi_Id; this statement touches no child table. The object's
    ''' fields and lists stay in memory, and mi_Id is not reset.
    ''' </summary>
    Public Sub Delete()
        Dim lo_Command As New OleDbCommand
        lo_Command.CommandText = "DELETE FROM aRc WHERE Id =" & mi_Id
        lo_Command.Connection = go_Company.Connection
        lo_Command.ExecuteNonQuery()
    End Sub
#End Region

#Region " Custom "
    ''' <summary>
    ''' Reads the eight custom columns for this record; if several rows match, the last one read
    ''' wins. When no row exists, the fields keep their current values (initially ""), yet
    ''' mb_CustomAvailable still becomes True, so the next Save inserts an aRcCustom row. The
    ''' columns are assigned directly and must be non-null.
    ''' </summary>
    Public Sub GetCustom()
        Dim lo_Command As New OleDbCommand
        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT * FROM aRcCustom WHERE IdRc = " & mi_Id
        Dim lo_DataReader As OleDbDataReader
        lo_DataReader = lo_Command.ExecuteReader

        While lo_DataReader.Read
            ms_Custom0 = lo_DataReader.Item("Custom0")
            ms_Custom1 = lo_DataReader.Item("Custom1")
            ms_Custom2 = lo_DataReader.Item("Custom2")
            ms_Custom3 = lo_DataReader.Item("Custom3")
            ms_Custom4 = lo_DataReader.Item("Custom4")
            ms_Custom5 = lo_DataReader.Item("Custom5")
            ms_Custom6 = lo_DataReader.Item("Custom6")
            ms_Custom7 = lo_DataReader.Item("Custom7")
        End While

        lo_DataReader.Close()
        mb_CustomAvailable = True
    End Sub
    ''' <summary>
    ''' ai_Index chooses the column by name. For example, 3 builds "SELECT Custom3 FROM aRcCustom
    ''' WHERE IdRc = ...". A DBNull value returns "", and any other value runs the query a second
    ''' time to return it. With no matching row, ExecuteScalar yields Nothing, which is not DBNull,
    ''' so Nothing is returned as the string.
    ''' </summary>
    Public Shared Function GetCustom(ByVal ai_IdRc As Integer, ByVal ai_Index As Integer) As String
        Dim lo_Command As New OleDbCommand
        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT Custom" & ai_Index & " FROM aRcCustom WHERE IdRc = " & ai_IdRc
        If IsDBNull(lo_Command.ExecuteScalar) Then
            Return ""
        Else
            Return lo_Command.ExecuteScalar
        End If
    End Function
    ''' <summary>
    ''' Updates or inserts the single aRcCustom row for mi_Id: it edits the first row if one exists
    ''' and appends a new one otherwise. Save calls it only after mi_Id holds the real parent Id.
    ''' </summary>
    Private Sub SaveCustom()
        Dim lo_Command As New OleDbCommand
        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT TOP 1 * FROM aRcCustom WHERE IdRc =" & mi_Id
        Dim lo_DataAdapter As New OleDbDataAdapter
        lo_DataAdapter.SelectCommand = lo_Command
        Dim lo_CommandBuilder As New OleDbCommandBuilder(lo_DataAdapter)

        Dim lo_DataTable As New DataTable
        lo_DataAdapter.Fill(lo_DataTable)

        Dim lo_DataRow As DataRow
        If lo_DataTable.Rows.Count = 0 Then
            lo_DataRow = lo_DataTable.NewRow
        Else
            lo_DataRow = lo_DataTable.Rows(0)
        End If

        lo_DataRow("IdRc") = mi_Id
        lo_DataRow("Custom0") = ms_Custom0
        lo_DataRow("Custom1") = ms_Custom1
        lo_DataRow("Custom2") = ms_Custom2
        lo_DataRow("Custom3") = ms_Custom3
        lo_DataRow("Custom4") = ms_Custom4
        lo_DataRow("Custom5") = ms_Custom5
        lo_DataRow("Custom6") = ms_Custom6
        lo_DataRow("Custom7") = ms_Custom7
        If lo_DataTable.Rows.Count = 0 Then
            lo_DataTable.Rows.Add(lo_DataRow)
        End If
        lo_DataAdapter.Update(lo_DataTable)
    End Sub
#End Region

#Region " Shared functions "
    'SSAN
    Public Shared Function GetId_SSAN(ByVal as_SSAN As String) As Integer
        Dim lo_Command As New OleDbCommand
        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT Id FROM aRc WHERE SSAN = ?"
        lo_Command.Parameters.AddWithValue("@SSAN", If(as_SSAN, ""))
        If IsDBNull(lo_Command.ExecuteScalar) Then
            Return 0
        Else
            Return lo_Command.ExecuteScalar
        End If
    End Function

    'EIN
    Public Shared Function GetId_EIN(ByVal as_EIN As String) As Integer
        Dim lo_Command As New OleDbCommand
        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT Id FROM aRc WHERE FederalEIN = ?"
        lo_Command.Parameters.AddWithValue("@FederalEIN", If(as_EIN, ""))
        If IsDBNull(lo_Command.ExecuteScalar) Then
            Return 0
        Else
            Return lo_Command.ExecuteScalar
        End If
    End Function

    ''' <summary>
    ''' Reads the first matching row and passes the five name parts to cGen.FormatName in the order
    ''' first, middle, last, prefix, suffix, which differs from the SELECT order. The reader is
    ''' closed before the formatted name is returned.
    ''' </summary>
    Friend Shared Function GetName(ByVal ai_Id As Integer, _
                                   ByVal ae_Format As cEnum.FormatName) As String
        Dim lo_Command As New OleDbCommand
        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT Prefix, FirstName, MiddleName, LastName, Suffix " & _
                                 "FROM aRc WHERE Id = " & ai_Id
        Dim lo_DataReader As OleDbDataReader
        lo_DataReader = lo_Command.ExecuteReader
        lo_DataReader.Read()
        Dim ls_Name As String = cGen.FormatName(ae_Format, _
                                                lo_DataReader.Item("FirstName"), _
                                                lo_DataReader.Item("MiddleName"), _
                                                lo_DataReader.Item("LastName"), _
                                                lo_DataReader.Item("Prefix"), _
                                                lo_DataReader.Item("Suffix"))
        lo_DataReader.Close()
        Return ls_Name
    End Function
    ''' <summary>
    ''' Returns the stored ListPosition. With no matching row, ExecuteScalar yields Nothing, which
    ''' converts to 0.
    ''' </summary>
    Public Shared Function GetPosition(ByVal ai_Id As Integer) As Integer
        Dim lo_Command As New OleDbCommand
        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT ListPosition FROM aRc " & _
                                 "WHERE Id = " & ai_Id
        Return lo_Command.ExecuteScalar
    End Function
    ''' <summary>
    ''' Decodes the stored Groups string into a new eight-element array, separate from any
    ''' instance's mb_Group, using the same BitCheck calls as the constructors.
    ''' </summary>
    Public Shared Function GetGroup(ByVal ai_Id As Integer) As Boolean()
        Dim lb_Groups(7) As Boolean
        Dim lo_Command As New OleDbCommand
        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT Groups FROM aRc " & _
                                 "WHERE Id = " & ai_Id
        Dim ls_Groups As String = lo_Command.ExecuteScalar
        For i As Integer = 0 To 7
            lb_Groups(i) = cGen.BitCheck(ls_Groups, i)
        Next
        Return lb_Groups
    End Function
#End Region

#Region "Properties"
    ''' <summary>
    ''' Setting Id changes what Save does: 0 makes it insert a new row, and any other value makes it
    ''' update that aRc row.
    ''' </summary>
    Public Property Id() As Integer
        Get
            Return mi_Id
        End Get
        Set(ByVal Value As Integer)
            mi_Id = Value
        End Set
    End Property
    Public Property RcGUID() As String
        Get
            Return ms_RcGUID
        End Get
        Set(ByVal Value As String)
            ms_RcGUID = Value
        End Set
    End Property

    Public Property IdCkAct() As Integer
        Get
            Return mi_IdCkAct
        End Get
        Set(ByVal Value As Integer)
            mi_IdCkAct = Value
        End Set
    End Property
    Public Property IdUser() As Integer
        Get
            Return mi_IdUser
        End Get
        Set(ByVal Value As Integer)
            mi_IdUser = Value
        End Set
    End Property
    Friend Property FormType() As cEnum.Form1099Type
        Get
            Return me_FormType
        End Get
        Set(ByVal Value As cEnum.Form1099Type)
            me_FormType = Value
        End Set
    End Property
    Friend Property Status() As cEnum.Status
        Get
            Return me_Status
        End Get
        Set(ByVal Value As cEnum.Status)
            me_Status = Value
        End Set
    End Property
    Public Property ListPosition() As Integer
        Get
            Return mi_ListPosition
        End Get
        Set(ByVal Value As Integer)
            mi_ListPosition = Value
        End Set
    End Property
    Friend Property Name() As cName
        Get
            ' Returns the live cName, so changes made through it go straight into what Save
            ' writes.
            Return mo_Name
        End Get
        Set(ByVal Value As cName)
            mo_Name = Value
        End Set
    End Property
    Public Property FederalEIN() As String
        Get
            Return ms_FederalEIN
        End Get
        Set(ByVal Value As String)
            ms_FederalEIN = Value
        End Set
    End Property
    Public Property SSAN() As String
        Get
            Return ms_SSAN
        End Get
        Set(ByVal Value As String)
            ms_SSAN = Value
        End Set
    End Property
    ''' <summary>
    ''' Masks only an 11-character value, keeping the four characters from index 7. For example,
    ''' "111-22-3333" becomes "xxx-xx-3333". Any other length is returned unchanged, so an
    ''' unformatted nine-digit value is shown in full.
    ''' </summary>
    Public ReadOnly Property SSAN_Last4() As String
        Get
            Dim ls_SSAN_Last4 As String

            If ms_SSAN.Length = 11 Then
                ls_SSAN_Last4 = "xxx-xx-" & ms_SSAN.Substring(7, 4)
            Else
                ls_SSAN_Last4 = ms_SSAN
            End If

            Return ls_SSAN_Last4
        End Get
    End Property
    ''' <summary>
    ''' Valid indexes are 0 to 7; any other index throws IndexOutOfRangeException from the array
    ''' access.
    ''' </summary>
    Public Property Group(ByVal ai_Index As Integer) As Boolean
        Get
            Return mb_Group(ai_Index)
        End Get
        Set(ByVal Value As Boolean)
            mb_Group(ai_Index) = Value
        End Set
    End Property
    ''' <summary>
    ''' The getter returns the live array, so a caller's changes alter this record. A replacement
    ''' array needs at least eight elements, because Save reads indexes 0 to 7.
    ''' </summary>
    Public Property Group() As Boolean()
        Get
            Return mb_Group
        End Get
        Set(ByVal Value As Boolean())
            mb_Group = Value
        End Set
    End Property

    Public Property IdDp() As Integer
        Get
            Return mi_IdDp
        End Get
        Set(ByVal Value As Integer)
            mi_IdDp = Value
        End Set
    End Property
    Public Property PayByJob() As Boolean
        Get
            Return mb_PayByJob
        End Get
        Set(ByVal Value As Boolean)
            mb_PayByJob = Value
        End Set
    End Property
    Public Property IdJ1() As Integer
        Get
            Return mi_IdJ1
        End Get
        Set(ByVal Value As Integer)
            mi_IdJ1 = Value
        End Set
    End Property
    Public Property IdJ2() As Integer
        Get
            Return mi_IdJ2
        End Get
        Set(ByVal Value As Integer)
            mi_IdJ2 = Value
        End Set
    End Property
    Public Property IdJ3() As Integer
        Get
            Return mi_IdJ3
        End Get
        Set(ByVal Value As Integer)
            mi_IdJ3 = Value
        End Set
    End Property
    Friend Property DDEntryClass() As cEnum.DDEntryClassType
        Get
            Return me_DDEntryClass
        End Get
        Set(ByVal Value As cEnum.DDEntryClassType)
            me_DDEntryClass = Value
        End Set
    End Property
    Friend Property Frequency() As cEnum.Frequency
        Get
            Return me_Frequency
        End Get
        Set(ByVal Value As cEnum.Frequency)
            me_Frequency = Value
        End Set
    End Property
    Public Property DistributionCodes() As String
        Get
            Return ms_DistributionCodes
        End Get
        Set(ByVal Value As String)
            ms_DistributionCodes = Value
        End Set
    End Property
    Public Property IsIRASEPSIMPLE() As Boolean
        Get
            Return mb_IsIRASEPSIMPLE
        End Get
        Set(ByVal Value As Boolean)
            mb_IsIRASEPSIMPLE = Value
        End Set
    End Property
    Public Property FirstYear() As String
        Get
            Return ms_FirstYear
        End Get
        Set(ByVal Value As String)
            ms_FirstYear = Value
        End Set
    End Property

    Public Property Notes() As String
        Get
            Return ms_Notes
        End Get
        Set(ByVal Value As String)
            ms_Notes = Value
        End Set
    End Property
    Friend Property Address() As cAddress
        Get
            ' Returns the live cAddress, which Save reads field by field.
            Return mo_Address
        End Get
        Set(ByVal Value As cAddress)
            mo_Address = Value
        End Set
    End Property
    Public Property HomePhone() As String
        Get
            Return ms_HomePhone
        End Get
        Set(ByVal Value As String)
            ms_HomePhone = Value
        End Set
    End Property
    Public Property SpouseName() As String
        Get
            Return ms_SpouseName
        End Get
        Set(ByVal Value As String)
            ms_SpouseName = Value
        End Set
    End Property
    Public Property EmergencyPhone() As String
        Get
            Return ms_EmergencyPhone
        End Get
        Set(ByVal Value As String)
            ms_EmergencyPhone = Value
        End Set
    End Property
    Public Property ContactName() As String
        Get
            Return ms_ContactName
        End Get
        Set(ByVal Value As String)
            ms_ContactName = Value
        End Set
    End Property
    Public Property MobilePhone() As String
        Get
            Return ms_MobilePhone
        End Get
        Set(ByVal Value As String)
            ms_MobilePhone = Value
        End Set
    End Property
    Public Property EMailAddress() As String
        Get
            Return ms_EMailAddress
        End Get
        Set(ByVal Value As String)
            ms_EMailAddress = Value
        End Set
    End Property
    Public Property Sex() As String
        Get
            Return ms_Sex
        End Get
        Set(ByVal Value As String)
            ms_Sex = Value
        End Set
    End Property
    Public Property DateOfBirth() As DateTime
        Get
            Return md_DateOfBirth
        End Get
        Set(ByVal Value As DateTime)
            md_DateOfBirth = Value
        End Set
    End Property
    Public Property Race() As String
        Get
            Return ms_Race
        End Get
        Set(ByVal Value As String)
            ms_Race = Value
        End Set
    End Property
    Public Property CkMemo() As String
        Get
            Return ms_CkMemo
        End Get
        Set(ByVal Value As String)
            ms_CkMemo = Value
        End Set
    End Property
    Public ReadOnly Property CustomAvailable() As Boolean
        Get
            ' True once GetCustom has run on this instance, which is also the condition Save
            ' checks before writing the custom columns.
            Return mb_CustomAvailable
        End Get
    End Property
    Public Property Custom0() As String
        Get
            Return ms_Custom0
        End Get
        Set(ByVal Value As String)
            ms_Custom0 = Value
        End Set
    End Property
    Public Property Custom1() As String
        Get
            Return ms_Custom1
        End Get
        Set(ByVal Value As String)
            ms_Custom1 = Value
        End Set
    End Property
    Public Property Custom2() As String
        Get
            Return ms_Custom2
        End Get
        Set(ByVal Value As String)
            ms_Custom2 = Value
        End Set
    End Property
    Public Property Custom3() As String
        Get
            Return ms_Custom3
        End Get
        Set(ByVal Value As String)
            ms_Custom3 = Value
        End Set
    End Property
    Public Property Custom4() As String
        Get
            Return ms_Custom4
        End Get
        Set(ByVal Value As String)
            ms_Custom4 = Value
        End Set
    End Property
    Public Property Custom5() As String
        Get
            Return ms_Custom5
        End Get
        Set(ByVal Value As String)
            ms_Custom5 = Value
        End Set
    End Property
    Public Property Custom6() As String
        Get
            Return ms_Custom6
        End Get
        Set(ByVal Value As String)
            ms_Custom6 = Value
        End Set
    End Property
    Public Property Custom7() As String
        Get
            Return ms_Custom7
        End Get
        Set(ByVal Value As String)
            ms_Custom7 = Value
        End Set
    End Property
    Public Property Contract() As String
        Get
            Return ms_Contract
        End Get
        Set(ByVal Value As String)
            ms_Contract = Value
        End Set
    End Property
    Public Property Account() As String
        Get
            Return ms_Account
        End Get
        Set(ByVal Value As String)
            ms_Account = Value
        End Set
    End Property
    Public Property DateStart() As Date
        Get
            Return md_DateStart
        End Get
        Set(ByVal Value As Date)
            md_DateStart = Value
        End Set
    End Property
    Public Property IsTerminated() As Boolean
        Get
            Return mb_IsTerminated
        End Get
        Set(ByVal Value As Boolean)
            mb_IsTerminated = Value
        End Set
    End Property
    Public Property DateTerminated() As Date
        Get
            Return md_DateTerminated
        End Get
        Set(ByVal Value As Date)
            md_DateTerminated = Value
        End Set
    End Property
    Public Property TerminationReason() As String
        Get
            Return ms_TerminationReason
        End Get
        Set(ByVal Value As String)
            ms_TerminationReason = Value
        End Set
    End Property
    '----- CmpAL -----
    Public Property CmpAL() As ArrayList
        Get
            Return mo_CmpAL
        End Get
        Set(ByVal Value As ArrayList)
            ' A replacement list is what Save iterates afterward, and its elements must all be
            ' clsRcCmp.
            mo_CmpAL = Value
        End Set
    End Property
    '----- TaxAL -----
    Public Property TaxAL() As ArrayList
        Get
            Return mo_TaxAL
        End Get
        Set(ByVal Value As ArrayList)
            ' A replacement list is what Save iterates afterward, and its elements must all be
            ' clsRcTax.
            mo_TaxAL = Value
        End Set
    End Property
    '----- DDAL -----
    Public Property DDAL() As ArrayList
        Get
            Return mo_DDAL
        End Get
        Set(ByVal Value As ArrayList)
            ' A replacement list is what Save iterates afterward, and its elements must all be
            ' clsRcDD. They are saved in list order.
            mo_DDAL = Value
        End Set
    End Property
#End Region
End Class
