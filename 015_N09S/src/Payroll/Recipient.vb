' Loads, edits and stores one recipient row of table aRc, together with its comparison lines, tax
' items, direct-deposit entries and eight optional custom fields, all over
' AppSession.Database.Connection. An instance comes from one of three constructors: a blank
' record, a template seeded from a form type or copied from another recipient, or a full load by
' Id that also builds the three child lists from their row Ids. Save writes the aRc row first,
' reads back the new identity when the record is new, then stamps that Id onto every child before
' saving it. Custom fields are written only after LoadCustomFields has run. The shared functions
' read single values by recipient Id without building an object.
Imports RenbeTix.Support

Namespace Reports
''' <summary>
''' Each instance mirrors one aRc row; an m_Id of 0 marks a record not yet inserted, and both Save
''' and the template constructor depend on that meaning.
''' </summary>
Class Recipient

#Region " Variable Declarations "

  ''' <summary>
  ''' Zero until Save inserts the row; Save branches on it to choose insert or update and then
  ''' passes it to every child as IdRc.
  ''' </summary>
  Private m_Id As Integer
  Private m_RcGUID As String
  Private m_IdCkAct As Integer
  Private m_IdUser As Integer
  ''' <summary>
  ''' The parameterless constructor never assigns this, so there it keeps the enum's default value.
  ''' </summary>
  Private m_FormType As cEnum.Form1099Type
  Private m_Status As cEnum.Status
  Private m_ListPosition As Integer
  Private m_Name As cName = New cName

  Private m_FederalEIN As String
  Private m_SSAN As String

  ''' <summary>
  ''' Eight flags, indexes 0 to 7, packed into and out of the single Groups column by cGen.BitCheck
  ''' and cGen.BitSetAs.
  ''' </summary>
  Private m_Group() As Boolean = New Boolean(7) {}
  Private m_IdDp As Integer
  Private m_PayByJob As Boolean
  Private m_IdJ1 As Integer
  Private m_IdJ2 As Integer
  Private m_IdJ3 As Integer
  Private m_Address As cAddress = New cAddress

  Private m_HomePhone As String
  Private m_SpouseName As String
  Private m_EmergencyPhone As String
  Private m_ContactName As String
  Private m_MobilePhone As String
  Private m_EMailAddress As String
  Private m_Sex As String
  Private m_DateOfBirth As Date
  Private m_Race As String
  Private m_CkMemo As String

  Private m_Contract As String
  Private m_Account As String
  Private m_DateStart As Date
  Private m_IsTerminated As Boolean
  Private m_DateTerminated As Date
  Private m_TerminationReason As String
  Private m_DDEntryClass As cEnum.DDEntryClassType
  Private m_Frequency As cEnum.Frequency
  Private m_DistributionCodes As String
  Private m_IsIRASEPSIMPLE As Boolean
  Private m_FirstYear As String
  Private m_Notes As String

  ''' <summary>
  ''' Scratch variables used as loop variables in the constructors and in Save; after a loop each
  ''' refers to the last item handled, not to a separate member of the record.
  ''' </summary>
  Private m_Cmp As ComparisonLine
  Private m_Tax As TaxItem
  Private m_DD As DirectDepositEntry

  ''' <summary>
  ''' Child lists holding ComparisonLine, TaxItem and DirectDepositEntry objects respectively;
  ''' ArrayList stores Object, so nothing here enforces the item type.
  ''' </summary>
  Private m_CmpAL As ArrayList = New ArrayList
  Private m_TaxAL As ArrayList = New ArrayList
  Private m_DDAL As ArrayList = New ArrayList

  ''' <summary>
  ''' Set only by LoadCustomFields; Save writes aRcCustom only when this is True, so custom columns
  ''' that were never loaded are not overwritten with the empty strings below.
  ''' </summary>
  Private m_CustomAvailable As Boolean = False
  Private m_Custom0 As String = ""
  Private m_Custom1 As String = ""
  Private m_Custom2 As String = ""
  Private m_Custom3 As String = ""
  Private m_Custom4 As String = ""
  Private m_Custom5 As String = ""
  Private m_Custom6 As String = ""
  Private m_Custom7 As String = ""

#End Region

#Region " Constructor - New "

  ''' <summary>
  ''' Blank record for a new entry: a fresh GUID, the check account returned by cGen.FindCkAct and
  ''' the current session user, with every text field set to an empty string so none is left as
  ''' Nothing.
  ''' </summary>
  Public Sub New()
    '
    ' newly added record
    '
    m_Id = 0
    m_RcGUID = Guid.NewGuid.ToString
    ' Looked up once at construction; Save writes whatever value this field holds at that time.
    m_IdCkAct = cGen.FindCkAct(AppSession.Database.Connection)
    m_IdUser = AppSession.CurrentUser.Id
    m_Status = cEnum.Status.Active
    m_ListPosition = 0
    m_Name.Last = ""
    m_Name.First = ""
    m_Name.Middle = ""
    m_Name.Prefix = ""
    m_Name.Suffix = ""
    m_FederalEIN = ""
    m_SSAN = ""
    For X As Integer = 0 To 7
      m_Group(X) = False
    Next
    m_IdDp = 1
    m_PayByJob = False
    m_IdJ1 = 1
    m_IdJ2 = 1
    m_IdJ3 = 1
    m_Address.Street1 = ""
    m_Address.Street2 = ""
    m_Address.City = ""
    m_Address.State = ""
    m_Address.PostalCode = ""
    m_Address.IncludeCountry = False
    m_Address.Country = ""
    m_Address.UseCountryCode = False
    m_Address.Province = ""
    m_Address.CountryCode = ""
    m_HomePhone = ""
    m_SpouseName = ""

    m_EmergencyPhone = ""
    m_ContactName = ""
    m_MobilePhone = ""
    m_EMailAddress = ""
    m_Sex = ""
    ' All three dates start at #1/1/1753#, the same value every non-loading constructor gives
    ' them.
    m_DateOfBirth = #1/1/1753#
    m_Race = ""
    m_CkMemo = ""

    m_Contract = ""
    m_Account = ""
    m_DateStart = #1/1/1753#
    m_IsTerminated = False
    m_DateTerminated = #1/1/1753#
    m_TerminationReason = ""
    m_DDEntryClass = cEnum.DDEntryClassType.Normal
    m_Frequency = cEnum.Frequency.Monthly
    m_DistributionCodes = ""
    m_IsIRASEPSIMPLE = False
    m_FirstYear = ""
    m_Notes = ""

  End Sub

  ''' <summary>
  ''' Template for a new recipient of a given form type; m_Id stays 0 on every path, so Save will
  ''' insert it. When ai_IdRc names an existing recipient, selected settings and its stored
  ''' comparison lines are copied; otherwise one comparison line is created for each company
  ''' component that matches the form type.
  ''' </summary>
  Friend Sub New(ByVal ai_Form1099 As cEnum.Form1099Type, _
    Optional ByVal ai_IdRc As Integer = 0, Optional ByVal ai_State As String = "")
    '
    ' newly added record
    '
    m_Id = 0
    m_RcGUID = Guid.NewGuid.ToString
    m_IdCkAct = cGen.FindCkAct(AppSession.Database.Connection)
    m_IdUser = AppSession.CurrentUser.Id
    m_Status = cEnum.Status.Active
    m_FormType = ai_Form1099
    m_ListPosition = 0
    m_Name.Last = ""
    m_Name.First = ""
    m_Name.Middle = ""
    m_Name.Prefix = ""
    m_Name.Suffix = ""
    m_FederalEIN = ""
    m_SSAN = ""

    Dim X As Integer
    Dim lc_cmd As Data.OleDb.OleDbCommand
    Dim lc_da As Data.OleDb.OleDbDataAdapter
    Dim lc_dr As Data.DataRow
    Dim lc_dt As Data.DataTable
    Dim lc_dyn_sql As String
    Dim lc_reader As Data.OleDb.OleDbDataReader

    For X = 0 To 7
      m_Group(X) = False
    Next
    m_IdDp = 1
    m_PayByJob = False
    m_IdJ1 = 1
    m_IdJ2 = 1
    m_IdJ3 = 1
    m_Address.Street1 = ""
    m_Address.Street2 = ""
    m_Address.City = ""
    ' ai_State only survives when nothing is copied; a copied recipient's State replaces it in the
    ' loop below.
    m_Address.State = ai_State
    m_Address.PostalCode = ""
    m_Address.IncludeCountry = False
    m_Address.Country = ""
    m_Address.UseCountryCode = False
    m_Address.Province = ""
    m_Address.CountryCode = ""
    m_HomePhone = ""
    m_SpouseName = ""

    m_EmergencyPhone = ""
    m_ContactName = ""
    m_MobilePhone = ""
    m_EMailAddress = ""
    m_Sex = ""
    m_DateOfBirth = #1/1/1753#
    m_Race = ""
    m_CkMemo = ""

    m_Contract = ""
    m_Account = ""
    m_DateStart = #1/1/1753#
    m_IsTerminated = False
    m_DateTerminated = #1/1/1753#
    m_TerminationReason = ""

    m_DDEntryClass = cEnum.DDEntryClassType.Normal
    m_Frequency = cEnum.Frequency.Monthly
    m_DistributionCodes = ""
    m_IsIRASEPSIMPLE = False
    m_FirstYear = ""
    m_Notes = ""

    lc_cmd = New Data.OleDb.OleDbCommand
    lc_cmd.Connection = AppSession.Database.Connection
    ' Copies the address except the street lines, plus the check account, deposit class,
    ' frequency, distribution codes, IRA flag, first year and group flags. Name, identifiers,
    ' phones and dates are not copied, and if no row matches, the defaults set above remain.
    If ai_IdRc <> 0 Then
      lc_cmd.CommandText = "SELECT * FROM aRc WHERE Id = " & ai_IdRc
      lc_reader = lc_cmd.ExecuteReader
      While lc_reader.Read
        m_IdCkAct = CInt(lc_reader("IdCkAct"))
        m_Address.City = CStr(lc_reader("City"))
        m_Address.State = CStr(lc_reader("State"))
        m_Address.PostalCode = CStr(lc_reader("PostalCode"))
        m_Address.IncludeCountry = CBool(lc_reader("IncludeCountry"))
        m_Address.Country = CStr(lc_reader("Country"))
        m_Address.UseCountryCode = CBool(lc_reader("UseCountryCode"))
        m_Address.Province = CStr(lc_reader("Province"))
        m_Address.CountryCode = CStr(lc_reader("CountryCode"))
        m_DDEntryClass = CInt(lc_reader("DDEntryClass"))
        m_Frequency = CInt(lc_reader("Frequency"))
        m_DistributionCodes = CStr(lc_reader("DistributionCodes"))
        m_IsIRASEPSIMPLE = CBool(lc_reader("IsIRASEPSIMPLE"))
        m_FirstYear = CStr(lc_reader("FirstYear"))

        ' Same decoding as the Id-loading constructor: one bit per group index 0 to 7.
        Dim lc_grp As String = CStr(lc_reader("Groups"))
        For X = 0 To 7
          m_Group(X) = cGen.BitCheck(lc_grp, X)
        Next
      End While
      lc_reader.Close()
    End If

    ' With no source recipient, the WHERE clause depends on the form type; for example F1099MISC
    ' takes both Income and Expense anchors, while None adds no WHERE clause and so takes every
    ' aCoCmp row.
    If ai_IdRc = 0 Then

      lc_dyn_sql = "SELECT Id FROM aCoCmp "
      Select Case ai_Form1099
        Case cEnum.Form1099Type.None

        Case cEnum.Form1099Type.F1099MISC
          lc_dyn_sql &= "WHERE Anchor = " & cEnum.Distributable.Income & " "
          lc_dyn_sql &= "OR Anchor = " & cEnum.Distributable.Expense

        Case cEnum.Form1099Type.F1099R
          lc_dyn_sql &= "WHERE Anchor = " & cEnum.Distributable.Retirement

        Case cEnum.Form1099Type.F945SS
          lc_dyn_sql &= "WHERE Anchor = " & cEnum.Distributable.SS

        Case cEnum.Form1099Type.F1099NEC
          lc_dyn_sql &= "WHERE Anchor = " & cEnum.Distributable.NEC

      End Select

      ' The command is reused from the copy step above; its reader was closed there, so it can run
      ' again.
      lc_cmd.CommandText = lc_dyn_sql
      lc_da = New Data.OleDb.OleDbDataAdapter
      lc_da.SelectCommand = lc_cmd
      lc_dt = New Data.DataTable
      lc_da.Fill(lc_dt)

      For Each lc_dr In lc_dt.Rows
        ' m_Id is still 0 here, so each line starts without an owner; Save sets IdRc on it later.
        m_Cmp = New ComparisonLine(m_Id, CInt(lc_dr("Id")))
        m_CmpAL.Add(m_Cmp)
      Next

    Else

      ' Copies the source recipient's stored lines, taking Title and ListPosition from the joined
      ' aCoCmp row and the calculation settings from aRcCmp.
      lc_dyn_sql = "SELECT DISTINCT "
      lc_dyn_sql &= " Title, ListPosition, aRcCmp.* "
      lc_dyn_sql &= "FROM aCoCmp LEFT JOIN aRcCmp ON aCoCmp.Id = aRcCmp.IdCoCmp "
      lc_dyn_sql &= "WHERE aRcCmp.IdRc = " & ai_IdRc

      lc_cmd.CommandText = lc_dyn_sql
      lc_da = New Data.OleDb.OleDbDataAdapter
      lc_da.SelectCommand = lc_cmd
      lc_dt = New Data.DataTable
      lc_da.Fill(lc_dt)

      For Each lc_dr In lc_dt.Rows
        ' Built from the IdCoCmp column, the same kind of Id the other branch passes, together
        ' with this record's Id of 0, so the copied values become new lines for the new recipient.
        m_Cmp = New ComparisonLine(m_Id, CInt(lc_dr("IdCoCmp")))
        m_Cmp.Calculation = CType(lc_dr("Calculation"), cEnum.CmpCalculation)
        m_Cmp.Title = CStr(lc_dr("Title"))
        m_Cmp.ListPosition = CInt(lc_dr("ListPosition"))
        m_Cmp.Flags = CStr(lc_dr("Flags"))
        m_Cmp.Basis = CDec(lc_dr("Basis"))
        m_Cmp.Rate = CDec(lc_dr("Rate"))
        m_CmpAL.Add(m_Cmp)
      Next
    End If

    ' The order comes from ComparisonLine's own comparison, which both branches share.
    m_CmpAL.Sort()

  End Sub

  ''' <summary>
  ''' Full load of one recipient by its aRc Id, followed by the three child lists; each child is
  ''' built by its own class from its row Id alone.
  ''' </summary>
  Public Sub New(ByVal ai_Id As Integer)
    Dim lc_cmd As Data.OleDb.OleDbCommand
    Dim lc_reader As Data.OleDb.OleDbDataReader

    Dim lc_dyn_sql As String
    Dim lc_da As Data.OleDb.OleDbDataAdapter
    Dim lc_dt As Data.DataTable
    Dim lc_dr As Data.DataRow

    Dim X As Integer
    Dim lc_grp As String

    '----------------------------------------------------------------------
    ' Create Recipient object
    '----------------------------------------------------------------------
    lc_dt = New Data.DataTable

    lc_dyn_sql = "SELECT * FROM aRc "
    lc_dyn_sql &= "WHERE Id = " & ai_Id
    lc_cmd = New Data.OleDb.OleDbCommand(lc_dyn_sql, AppSession.Database.Connection)
    lc_reader = lc_cmd.ExecuteReader

    ' If the Id matches no row, the fields keep their declared defaults (uninitialised strings are
    ' Nothing, not empty) and m_Id stays 0, so the child queries below look for IdRc = 0.
    While lc_reader.Read
      m_Id = CInt(lc_reader("Id"))
      m_RcGUID = CStr(lc_reader("RcGUID"))
      m_IdCkAct = CInt(lc_reader("IdCkAct"))
      m_IdUser = CInt(lc_reader("IdUser"))
      m_FormType = CType(lc_reader("FormType"), cEnum.Form1099Type)
      m_Status = CType(lc_reader("Status"), cEnum.Status)
      m_ListPosition = CInt(lc_reader("ListPosition"))
      m_Name.Prefix = CStr(lc_reader("Prefix"))
      m_Name.First = CStr(lc_reader("FirstName"))
      m_Name.Middle = CStr(lc_reader("MiddleName"))
      m_Name.Last = CStr(lc_reader("LastName"))
      m_Name.Suffix = CStr(lc_reader("Suffix"))
      m_FederalEIN = CStr(lc_reader("FederalEIN"))
      m_SSAN = CStr(lc_reader("SSAN"))

      ' Groups holds all eight flags in one string; Save re-encodes them over the same 0 to 7
      ' range, so the two loops must stay in step.
      lc_grp = CStr(lc_reader("Groups"))
      For X = 0 To 7
        m_Group(X) = cGen.BitCheck(lc_grp, X)
      Next

      m_IdDp = CInt(lc_reader("IdDp"))

      m_PayByJob = CBool(lc_reader("PayByJob"))
      m_IdJ1 = CInt(lc_reader("IdJ1"))
      m_IdJ2 = CInt(lc_reader("IdJ2"))
      m_IdJ3 = CInt(lc_reader("IdJ3"))

      m_Address.Street1 = CStr(lc_reader("Street1"))
      m_Address.Street2 = CStr(lc_reader("Street2"))
      m_Address.City = CStr(lc_reader("City"))
      m_Address.State = CStr(lc_reader("State"))
      m_Address.PostalCode = CStr(lc_reader("PostalCode"))
      m_Address.IncludeCountry = CBool(lc_reader("IncludeCountry"))
      m_Address.Country = CStr(lc_reader("Country"))
      m_Address.UseCountryCode = CBool(lc_reader("UseCountryCode"))
      m_Address.Province = CStr(lc_reader("Province"))
      m_Address.CountryCode = CStr(lc_reader("CountryCode"))
      m_HomePhone = CStr(lc_reader("HomePhone"))
      m_SpouseName = CStr(lc_reader("SpouseName"))

      m_EmergencyPhone = CStr(lc_reader("EmergencyPhone"))
      m_ContactName = CStr(lc_reader("ContactName"))
      m_MobilePhone = CStr(lc_reader("MobilePhone"))
      m_EMailAddress = CStr(lc_reader("EmailAddress"))
      m_Sex = CStr(lc_reader("Sex"))
      m_DateOfBirth = CDate(lc_reader("DateOfBirth"))
      m_Race = CStr(lc_reader("Race"))
      m_CkMemo = CStr(lc_reader("CkMemo"))

      m_Contract = CStr(lc_reader("Contract"))
      m_Account = CStr(lc_reader("Account"))
      m_DateStart = CDate(lc_reader("DateStart"))
      m_IsTerminated = CBool(lc_reader("IsTerminated"))
      m_DateTerminated = CDate(lc_reader("DateTerminated"))
      m_TerminationReason = CStr(lc_reader("TerminationReason"))
      m_DDEntryClass = CInt(lc_reader("DDEntryClass"))
      m_Frequency = CInt(lc_reader("Frequency"))
      m_DistributionCodes = CStr(lc_reader("DistributionCodes"))
      m_IsIRASEPSIMPLE = CBool(lc_reader("IsIRASEPSIMPLE"))
      m_FirstYear = CStr(lc_reader("FirstYear"))
      ' Trim pairs with Save, which appends a space: "abc" is written as "abc " and reads back as
      ' "abc".
      m_Notes = CStr(lc_reader("Notes")).Trim

    End While
    lc_reader.Close()

    '----------------------------------------------------------------------
    ' Create Components ArrayList
    ' Warning: these components are only a skeleton. They do not include
    ' the other data which are being held in the master list
    '----------------------------------------------------------------------
    lc_dt.Clear()
    ' lc_dt has not been filled yet at this point, so this first fill defines its single Id
    ' column.
    lc_dyn_sql = "SELECT Id FROM aRcCmp WHERE IdRc =" & m_Id
    lc_da = New Data.OleDb.OleDbDataAdapter
    lc_da.SelectCommand = New Data.OleDb.OleDbCommand(lc_dyn_sql, AppSession.Database.Connection)
    lc_da.Fill(lc_dt)

    For Each lc_dr In lc_dt.Rows
      X = CInt(lc_dr("Id"))
      m_Cmp = New ComparisonLine(X)
      m_CmpAL.Add(m_Cmp)
    Next
    m_CmpAL.Sort()


    '----------------------------------------------------------------------
    ' Create Taxes ArrayList
    ' Warning: these taxes are only a skeleton. They do not include
    ' the other data which are being held in the master list
    '----------------------------------------------------------------------
    lc_dt.Clear()
    ' The DataTable is reused; Clear drops the earlier rows but keeps the Id column from the
    ' previous fill, which works because every child query selects only Id.
    lc_dyn_sql = "SELECT Id FROM aRcTax WHERE IdRc = " & m_Id
    lc_da = New Data.OleDb.OleDbDataAdapter
    lc_da.SelectCommand = New Data.OleDb.OleDbCommand(lc_dyn_sql, AppSession.Database.Connection)
    lc_da.Fill(lc_dt)

    For Each lc_dr In lc_dt.Rows
      X = CInt(lc_dr("Id"))
      m_Tax = New TaxItem(X)
      m_TaxAL.Add(m_Tax)
    Next
    m_TaxAL.Sort()

    '----------------------------------------------------------------------
    ' Create Direct Deposit ArrayList
    ' Warning: these deposits are only a skeleton. They do not include
    ' the other data which are being held in the master list
    '----------------------------------------------------------------------
    lc_dt.Clear()
    ' Reuses the command from the aRc read, whose reader is closed above, and the adapter from the
    ' tax query. Deposits come back ordered by ListPosition and, unlike the other two lists, are
    ' not sorted afterwards.
    lc_cmd.CommandText = "SELECT Id FROM aRcDD WHERE IdRc = " & m_Id & " ORDER BY ListPosition"
    lc_da.SelectCommand = lc_cmd
    lc_da.Fill(lc_dt)

    For Each lc_dr In lc_dt.Rows
      X = CInt(lc_dr("Id"))
      ' DirectDepositEntry receives the connection as an argument, unlike the other two child
      ' types.
      m_DD = New DirectDepositEntry(AppSession.Database.Connection, X)
      m_DDAL.Add(m_DD)
    Next

  End Sub

#End Region

#Region " Save to Db "

  ''' <summary>
  ''' Writes the aRc row through a command builder, then every child, then custom fields. The order
  ''' matters because children need the Id, which only exists after the insert.
  ''' </summary>
  Public Sub Save()

    Dim lc_cb As Data.OleDb.OleDbCommandBuilder
    Dim lc_cmd As Data.OleDb.OleDbCommand
    Dim lc_da As New Data.OleDb.OleDbDataAdapter
    Dim lc_dr As Data.DataRow
    Dim lc_dt As Data.DataTable
    Dim X As Integer
    Dim lc_temp As String

    '--------------------------
    ' Save Recipient Data
    '--------------------------
    lc_cmd = New Data.OleDb.OleDbCommand
    lc_cmd.Connection = AppSession.Database.Connection
    ' For an existing record the fetched row is updated in place; for a new one the fill mainly
    ' supplies the table schema that NewRow and the command builder's INSERT need.
    lc_cmd.CommandText = "SELECT TOP 1 * FROM aRc WHERE Id =" & m_Id

    lc_da = New Data.OleDb.OleDbDataAdapter()
    lc_da.SelectCommand = lc_cmd
    lc_cb = New Data.OleDb.OleDbCommandBuilder(lc_da)

    lc_dt = New Data.DataTable()
    lc_da.Fill(lc_dt)

    If m_Id = 0 Then
      lc_dr = lc_dt.NewRow
    Else
      ' An existing m_Id must still have its aRc row here, since Rows(0) is taken without checking
      ' the count.
      lc_dr = lc_dt.Rows(0)
      lc_dr("Id") = m_Id
    End If

    lc_dr("RcGUID") = m_RcGUID
    lc_dr("IdCkAct") = m_IdCkAct
    ' Written from the current session user rather than from m_IdUser, so the stored user is
    ' whoever saved last.
    lc_dr("IdUser") = AppSession.CurrentUser.Id
    lc_dr("FormType") = m_FormType
    lc_dr("Status") = m_Status
    lc_dr("ListPosition") = m_ListPosition

    lc_dr("Prefix") = m_Name.Prefix
    lc_dr("FirstName") = m_Name.First
    lc_dr("MiddleName") = m_Name.Middle
    lc_dr("LastName") = m_Name.Last
    lc_dr("Suffix") = m_Name.Suffix

    lc_dr("FederalEIN") = m_FederalEIN
    lc_dr("SSAN") = m_SSAN

    ' Each of the eight flags is written into a fixed seed string as bit X = m_Group(X); the
    ' constructors and GetGroups read it back with cGen.BitCheck.
    lc_temp = "FF"
    For X = 0 To 7
      lc_temp = cGen.BitSetAs(lc_temp, X, m_Group(X))
    Next
    lc_dr("Groups") = lc_temp

    lc_dr("IdDp") = m_IdDp
    lc_dr("PayByJob") = m_PayByJob
    lc_dr("IdJ1") = m_IdJ1
    lc_dr("IdJ2") = m_IdJ2
    lc_dr("IdJ3") = m_IdJ3

    lc_dr("Street1") = m_Address.Street1
    lc_dr("Street2") = m_Address.Street2
    lc_dr("City") = m_Address.City
    lc_dr("State") = m_Address.State
    lc_dr("Postalcode") = m_Address.PostalCode
    lc_dr("IncludeCountry") = m_Address.IncludeCountry
    lc_dr("Country") = m_Address.Country
    lc_dr("UseCountryCode") = m_Address.UseCountryCode
    lc_dr("Province") = m_Address.Province
    lc_dr("CountryCode") = m_Address.CountryCode
    lc_dr("HomePhone") = m_HomePhone
    lc_dr("SpouseName") = m_SpouseName

    lc_dr("EmergencyPhone") = m_EmergencyPhone
    lc_dr("ContactName") = m_ContactName
    lc_dr("MobilePhone") = m_MobilePhone
    lc_dr("EMailAddress") = m_EMailAddress
    lc_dr("Sex") = m_Sex
    lc_dr("DateOfBirth") = m_DateOfBirth
    lc_dr("Race") = m_Race
    lc_dr("CkMemo") = m_CkMemo

    lc_dr("Contract") = m_Contract
    lc_dr("Account") = m_Account
    lc_dr("DateStart") = m_DateStart
    lc_dr("IsTerminated") = m_IsTerminated
    lc_dr("DateTerminated") = m_DateTerminated
    lc_dr("TerminationReason") = m_TerminationReason
    lc_dr("DDEntryClass") = m_DDEntryClass
    lc_dr("Frequency") = m_Frequency
    lc_dr("DistributionCodes") = m_DistributionCodes
    lc_dr("IsIRASEPSIMPLE") = m_IsIRASEPSIMPLE
    lc_dr("FirstYear") = m_FirstYear
    ' The trailing space is removed again by the Trim in the loading constructor.
    lc_dr("Notes") = m_Notes & " "

    ' A new row is attached only after every column is filled; Update then issues an INSERT for
    ' the added row or an UPDATE for the changed Rows(0).
    If m_Id = 0 Then
      lc_dt.Rows.Add(lc_dr)
    End If
    lc_da.Update(lc_dt)

    '--------------------------
    ' Set Id 
    '--------------------------
    If m_Id = 0 Then
      ' @@IDENTITY returns the identity last generated on this connection, so it has to run right
      ' after the insert and before any child save can insert rows of its own.
      lc_cmd.CommandText = "SELECT @@IDENTITY as IdNew FROM aRc"
      m_Id = CInt(lc_cmd.ExecuteScalar())
    End If

    '--------------------------
    ' Save Distributable Data
    '--------------------------
    For Each m_Cmp In m_CmpAL
      ' Every child gets the parent Id before it saves; this links lines that the template
      ' constructor created with an Id of 0.
      m_Cmp.IdRc = m_Id
      m_Cmp.Save()
    Next

    '--------------------------
    ' Save Tax Data
    '--------------------------
    For Each m_Tax In m_TaxAL
      ' Same stamping for tax items, which the loading constructor built from Ids only.
      m_Tax.IdRc = m_Id
      m_Tax.Save()
    Next

    '--------------------------
    ' Save Deposit Data
    '--------------------------
    For Each m_DD In m_DDAL
      ' Same stamping for deposit entries, in list order.
      m_DD.IdRc = m_Id
      m_DD.Save()
    Next


    '--------------------------
    ' Save Custom Data
    '--------------------------
    If m_CustomAvailable = True Then
      ' Runs last, once m_Id is known, because aRcCustom rows are keyed by IdRc.
      SaveCustomToDb()
    End If

  End Sub

  ''' <summary>
  ''' True when no active aPa row refers to this recipient; a count of even 1 makes it False. Rows
  ''' with any other status are not counted.
  ''' </summary>
  Public Function IsDeletable() As Boolean
    Dim lc_answer As Boolean
    Dim lc_cmd As Data.OleDb.OleDbCommand
    Dim lc_dyn_sql As String

    lc_cmd = New Data.OleDb.OleDbCommand
    lc_cmd.Connection = AppSession.Database.Connection
    lc_dyn_sql = "SELECT COUNT(*) AS Total FROM aPa WHERE IdRc = " & m_Id & " AND Status = " & cEnum.Status.Active
    lc_cmd.CommandText = lc_dyn_sql
    If CInt(lc_cmd.ExecuteScalar) > 0 Then
      lc_answer = False
    Else
      lc_answer = True
    End If

    Return lc_answer
  End Function

  ''' <summary>
  ''' Removes only the aRc row and does not call IsDeletable itself; rows in aRcCmp, aRcTax, aRcDD
  ''' and aRcCustom are not touched by this method.
  ''' </summary>
  Public Sub Delete()
    Dim lc_cmd As Data.OleDb.OleDbCommand

    lc_cmd = New Data.OleDb.OleDbCommand
    lc_cmd.CommandText = "DELETE FROM aRc WHERE Id =" & m_Id
    lc_cmd.Connection = AppSession.Database.Connection
    lc_cmd.ExecuteNonQuery()

  End Sub

#End Region

#Region " Support for Custom Data "

  ''' <summary>
  ''' Fills the eight custom values from aRcCustom and marks them available even when no row exists.
  ''' In that case the values stay as they were, and the next Save inserts a new aRcCustom row.
  ''' </summary>
  Public Sub LoadCustomFields()
    Dim lc_cmd As Data.OleDb.OleDbCommand
    Dim lc_reader As Data.OleDb.OleDbDataReader

    lc_cmd = New Data.OleDb.OleDbCommand
    lc_cmd.Connection = AppSession.Database.Connection
    lc_cmd.CommandText = "SELECT * FROM aRcCustom WHERE IdRc = " & m_Id
    lc_reader = lc_cmd.ExecuteReader

    While lc_reader.Read
      m_Custom0 = CStr(lc_reader("Custom0"))
      m_Custom1 = CStr(lc_reader("Custom1"))
      m_Custom2 = CStr(lc_reader("Custom2"))
      m_Custom3 = CStr(lc_reader("Custom3"))
      m_Custom4 = CStr(lc_reader("Custom4"))
      m_Custom5 = CStr(lc_reader("Custom5"))
      m_Custom6 = CStr(lc_reader("Custom6"))
      m_Custom7 = CStr(lc_reader("Custom7"))
    End While
    lc_reader.Close()

    m_CustomAvailable = True
  End Sub

  ''' <summary>
  ''' Reads one custom column without loading an object; the column name is built from the number,
  ''' so 3 reads Custom3. A DBNull value becomes an empty string.
  ''' </summary>
  Public Shared Function GetCustomValue(ByVal ai_IdRc As Integer, ByVal ai_CustomNumber As Integer) As String
    Dim lc_answer As String
    Dim lc_cmd As Data.OleDb.OleDbCommand

    lc_cmd = New Data.OleDb.OleDbCommand
    lc_cmd.Connection = AppSession.Database.Connection
    lc_cmd.CommandText = "SELECT " & "Custom" & ai_CustomNumber & " FROM aRcCustom WHERE IdRc = " & ai_IdRc
    If Not IsDBNull(lc_cmd.ExecuteScalar) Then
      lc_answer = CStr(lc_cmd.ExecuteScalar)
    Else
      lc_answer = ""
    End If

    Return lc_answer

  End Function

  ''' <summary>
  ''' Insert or update keyed on IdRc: with no existing row a new one is created and added after
  ''' filling, otherwise the fetched row is changed in place. m_Id must already be set, which Save
  ''' ensures by calling this last.
  ''' </summary>
  Private Sub SaveCustomToDb()
    Dim lc_cb As Data.OleDb.OleDbCommandBuilder
    Dim lc_cmd As Data.OleDb.OleDbCommand
    Dim lc_da As Data.OleDb.OleDbDataAdapter
    Dim lc_dr As Data.DataRow
    Dim lc_dt As Data.DataTable

    lc_cmd = New Data.OleDb.OleDbCommand
    lc_cmd.Connection = AppSession.Database.Connection
    lc_cmd.CommandText = "SELECT TOP 1 * FROM aRcCustom WHERE IdRc =" & m_Id

    lc_da = New Data.OleDb.OleDbDataAdapter()
    lc_da.SelectCommand = lc_cmd
    lc_cb = New Data.OleDb.OleDbCommandBuilder(lc_da)

    lc_dt = New Data.DataTable()
    lc_da.Fill(lc_dt)

    If lc_dt.Rows.Count = 0 Then
      lc_dr = lc_dt.NewRow()
    Else
      lc_dr = lc_dt.Rows(0)
    End If

    ' IdRc is written on both paths, so a new row is linked to its recipient as well.
    lc_dr("IdRc") = m_Id
    lc_dr("Custom0") = m_Custom0
    lc_dr("Custom1") = m_Custom1
    lc_dr("Custom2") = m_Custom2
    lc_dr("Custom3") = m_Custom3

    lc_dr("Custom4") = m_Custom4
    lc_dr("Custom5") = m_Custom5
    lc_dr("Custom6") = m_Custom6
    lc_dr("Custom7") = m_Custom7


    ' Same count test as above: the row is added only when the fill returned nothing.
    If lc_dt.Rows.Count = 0 Then
      lc_dt.Rows.Add(lc_dr)
    End If

    lc_da.Update(lc_dt)

  End Sub

  ''' <summary>
  ''' Looks up a recipient Id by SSAN using a bound parameter; a null argument is searched as an
  ''' empty string. With several matches, the Id comes from whichever row the provider returns
  ''' first. With none, ExecuteScalar yields Nothing, which converts to 0 on return.
  ''' </summary>
  Public Shared Function FindIdBySsan(ByVal ssan As String) As Integer
    Dim cmd As New Data.OleDb.OleDbCommand

    cmd.Connection = AppSession.Database.Connection
    cmd.CommandText = "SELECT Id FROM aRc WHERE SSAN = ?"
    cmd.Parameters.AddWithValue("@SSAN", If(ssan, ""))

    If IsDBNull(cmd.ExecuteScalar) Then
      Return 0
    Else
      Return cmd.ExecuteScalar

    End If
  End Function

#End Region

#Region " Support for FEIN "

  ''' <summary>
  ''' Same lookup as FindIdBySsan, keyed on FederalEIN, with the same handling of null arguments and
  ''' no-match results.
  ''' </summary>
  Public Shared Function FindIdByFederalEin(ByVal fein As String) As Integer
    Dim cmd As New Data.OleDb.OleDbCommand

    cmd.Connection = AppSession.Database.Connection
    cmd.CommandText = "SELECT Id FROM aRc WHERE FederalEIN = ?"
    cmd.Parameters.AddWithValue("@FederalEIN", If(fein, ""))

    If IsDBNull(cmd.ExecuteScalar) Then
      Return 0
    Else
      Return cmd.ExecuteScalar

    End If
  End Function

#End Region

#Region " Support for Names "

  ''' <summary>
  ''' Reads the five name columns for one recipient and hands them to cGen.FormatName in the order
  ''' first, middle, last, prefix, suffix, which differs from the SELECT order; the format choice is
  ''' passed through unchanged.
  ''' </summary>
  Friend Shared Function GetFormattedName(ByVal ai_IdRc As Integer, ByVal ai_Format As cEnum.FormatName) As String
    Dim cmd As Data.OleDb.OleDbCommand
    Dim dr As Data.OleDb.OleDbDataReader

    cmd = New Data.OleDb.OleDbCommand
    cmd.Connection = AppSession.Database.Connection
    cmd.CommandText = "SELECT Prefix, FirstName, MiddleName, LastName, Suffix FROM aRc WHERE Id = " & ai_IdRc
    dr = cmd.ExecuteReader
    dr.Read()
    Dim lc_formatted As String = cGen.FormatName(ai_Format, _
                                         CStr(dr("FirstName")), _
                                         CStr(dr("MiddleName")), _
                                         CStr(dr("LastName")), _
                                         CStr(dr("Prefix")), _
                                         CStr(dr("Suffix")))
    dr.Close()
    Return lc_formatted
  End Function

#End Region

#Region " Support for ListPosition "

  ''' <summary>
  ''' Reads one column without loading the record; the scalar result converts implicitly to Integer.
  ''' </summary>
  Public Shared Function GetListPosition(ByVal ai_idrc As Integer) As Integer
    Dim cmd As New Data.OleDb.OleDbCommand
    cmd.Connection = AppSession.Database.Connection
    cmd.CommandText = "SELECT ListPosition FROM aRc WHERE Id = " & ai_idrc
    Dim r As Integer = cmd.ExecuteScalar
    Return r
  End Function

#End Region

#Region " Get Groups "

  ''' <summary>
  ''' Decodes the stored Groups string into a new eight-element array with the same BitCheck loop
  ''' the constructors use, without loading the record.
  ''' </summary>
  Public Shared Function GetGroups(ByVal ai_idrc As Integer) As Boolean()
    Dim bln_answer(7) As Boolean

    '----------------------------------------------------------------------
    ' Purpose:  Retrieves the groups.
    '----------------------------------------------------------------------
    Dim cmd As New Data.OleDb.OleDbCommand
    cmd.Connection = AppSession.Database.Connection
    cmd.CommandText = "SELECT Groups FROM aRc WHERE Id = " & ai_idrc
    Dim temp As String = CStr(cmd.ExecuteScalar)
    For X As Integer = 0 To 7
      bln_answer(X) = cGen.BitCheck(temp, X)
    Next

    Return bln_answer

  End Function

#End Region

#Region " Properties "

  ''' <summary>
  ''' Changing this by hand changes whether Save inserts or updates, and which aRc row it targets.
  ''' </summary>
  Public Property Id() As Integer
    Get
      Return Me.m_Id
    End Get
    Set(ByVal Value As Integer)
      Me.m_Id = Value
    End Set
  End Property

  Public Property RcGUID() As String
    Get
      Return Me.m_RcGUID
    End Get
    Set(ByVal Value As String)
      Me.m_RcGUID = Value
    End Set
  End Property

  Public Property IdCkAct() As Integer
    Get
      Return Me.m_IdCkAct
    End Get
    Set(ByVal Value As Integer)
      Me.m_IdCkAct = Value
    End Set
  End Property

  Public Property IdUser() As Integer
    Get
      Return Me.m_IdUser
    End Get
    Set(ByVal Value As Integer)
      Me.m_IdUser = Value
    End Set
  End Property

  Friend Property [FormType]() As cEnum.Form1099Type
    Get
      Return Me.m_FormType
    End Get
    Set(ByVal Value As cEnum.Form1099Type)
      Me.m_FormType = Value
    End Set
  End Property

  Friend Property [Status]() As cEnum.Status
    Get
      Return Me.m_Status
    End Get
    Set(ByVal Value As cEnum.Status)
      Me.m_Status = Value
    End Set
  End Property

  Public Property [ListPosition]() As Integer
    Get
      Return Me.m_ListPosition
    End Get
    Set(ByVal Value As Integer)
      Me.m_ListPosition = Value
    End Set
  End Property

  ''' <summary>
  ''' Returns the cName instance itself, so callers that edit its parts edit this record directly.
  ''' </summary>
  Friend Property [Name]() As cName
    Get
      Return Me.m_Name
    End Get
    Set(ByVal Value As cName)
      Me.m_Name = Value
    End Set
  End Property


  Public Property [FederalEIN]() As String
    Get
      Return Me.m_FederalEIN
    End Get
    Set(ByVal Value As String)
      Me.m_FederalEIN = Value
    End Set
  End Property

  Public Property [SSAN]() As String
    Get
      Return Me.m_SSAN
    End Get
    Set(ByVal Value As String)
      Me.m_SSAN = Value
    End Set
  End Property

  ''' <summary>
  ''' Masks an 11-character value: "123-45-6789" gives Substring(7, 4) = "6789", so the result is
  ''' "xxx-xx-6789". Any other length, such as nine digits without dashes, is returned unchanged.
  ''' </summary>
  Public ReadOnly Property SSAN_Last4() As String
    Get
      If Me.m_SSAN.Length = 11 Then
        Return "xxx-xx-" & Me.m_SSAN.Substring(7, 4)
      Else
        Return Me.m_SSAN
      End If
    End Get
  End Property

  ''' <summary>
  ''' Reads or writes one flag; an index outside 0 to 7 throws from the array.
  ''' </summary>
  Public Property Group(ByVal index As Integer) As Boolean
    Get
      Return m_Group(index)
    End Get
    Set(ByVal Value As Boolean)
      m_Group(index) = Value
    End Set
  End Property

  ''' <summary>
  ''' Returns the live array, so changes made through it change this record. A replacement array
  ''' needs at least eight elements, because Save reads indexes 0 to 7.
  ''' </summary>
  Public Property [Group]() As Boolean()
    Get
      Return m_Group
    End Get
    Set(ByVal Value As Boolean())
      m_Group = Value
    End Set
  End Property

  Public Property IdDp() As Integer
    Get
      Return m_IdDp
    End Get
    Set(ByVal Value As Integer)
      m_IdDp = Value
    End Set
  End Property

  Public Property PayByJob() As Boolean
    Get
      Return m_PayByJob
    End Get
    Set(ByVal Value As Boolean)
      m_PayByJob = Value
    End Set
  End Property

  Public Property IdJ1() As Integer
    Get
      Return m_IdJ1
    End Get
    Set(ByVal Value As Integer)
      m_IdJ1 = Value
    End Set
  End Property

  Public Property IdJ2() As Integer
    Get
      Return m_IdJ2
    End Get
    Set(ByVal Value As Integer)
      m_IdJ2 = Value
    End Set
  End Property

  Public Property IdJ3() As Integer
    Get
      Return m_IdJ3
    End Get
    Set(ByVal Value As Integer)
      m_IdJ3 = Value
    End Set
  End Property

  Friend Property [DDEntryClass]() As cEnum.DDEntryClassType
    Get
      Return Me.m_DDEntryClass
    End Get
    Set(ByVal Value As cEnum.DDEntryClassType)
      Me.m_DDEntryClass = Value
    End Set
  End Property

  Friend Property [Frequency]() As cEnum.Frequency
    Get
      Return Me.m_Frequency
    End Get
    Set(ByVal Value As cEnum.Frequency)
      Me.m_Frequency = Value
    End Set
  End Property

  Public Property [DistributionCodes]() As String
    Get
      Return Me.m_DistributionCodes
    End Get
    Set(ByVal Value As String)
      Me.m_DistributionCodes = Value
    End Set
  End Property

  Public Property [IsIRASEPSIMPLE]() As Boolean
    Get
      Return Me.m_IsIRASEPSIMPLE
    End Get
    Set(ByVal Value As Boolean)
      Me.m_IsIRASEPSIMPLE = Value
    End Set
  End Property

  Public Property [FirstYear]() As String
    Get
      Return Me.m_FirstYear
    End Get
    Set(ByVal Value As String)
      Me.m_FirstYear = Value
    End Set
  End Property

  ''' <summary>
  ''' Save appends a space and loading trims both ends, so leading or trailing spaces set here do
  ''' not survive a save and reload.
  ''' </summary>
  Public Property [Notes]() As String
    Get
      Return Me.m_Notes
    End Get
    Set(ByVal Value As String)
      Me.m_Notes = Value
    End Set
  End Property

  ''' <summary>
  ''' Returns the cAddress instance itself, so edits to its parts apply to this record.
  ''' </summary>
  Friend Property [Address]() As cAddress
    Get
      Return Me.m_Address
    End Get
    Set(ByVal Value As cAddress)
      Me.m_Address = Value
    End Set
  End Property

  Public Property HomePhone() As String
    Get
      Return Me.m_HomePhone
    End Get
    Set(ByVal Value As String)
      Me.m_HomePhone = Value
    End Set
  End Property


  Public Property SpouseName() As String
    Get
      Return Me.m_SpouseName
    End Get
    Set(ByVal Value As String)
      Me.m_SpouseName = Value
    End Set
  End Property

  Public Property EmergencyPhone() As String
    Get
      Return Me.m_EmergencyPhone
    End Get
    Set(ByVal Value As String)
      Me.m_EmergencyPhone = Value
    End Set
  End Property

  Public Property ContactName() As String
    Get
      Return Me.m_ContactName
    End Get
    Set(ByVal Value As String)
      Me.m_ContactName = Value
    End Set
  End Property

  Public Property MobilePhone() As String
    Get
      Return Me.m_MobilePhone
    End Get
    Set(ByVal Value As String)
      Me.m_MobilePhone = Value
    End Set
  End Property

  Public Property EMailAddress() As String
    Get
      Return Me.m_EMailAddress
    End Get
    Set(ByVal Value As String)
      Me.m_EMailAddress = Value
    End Set
  End Property

  Public Property Sex() As String
    Get
      Return Me.m_Sex
    End Get
    Set(ByVal Value As String)
      Me.m_Sex = Value
    End Set
  End Property

  Public Property DateOfBirth() As Date
    Get
      Return Me.m_DateOfBirth
    End Get
    Set(ByVal Value As Date)
      Me.m_DateOfBirth = Value
    End Set
  End Property

  Public Property Race() As String
    Get
      Return Me.m_Race
    End Get
    Set(ByVal Value As String)
      Me.m_Race = Value
    End Set
  End Property

  Public Property [CkMemo]() As String
    Get
      Return Me.m_CkMemo
    End Get
    Set(ByVal Value As String)
      Me.m_CkMemo = Value
    End Set
  End Property

  ''' <summary>
  ''' Read-only; only LoadCustomFields sets it, and it is what lets Save write the custom values.
  ''' </summary>
  Public ReadOnly Property [CustomAvailable]() As Boolean
    Get
      Return Me.m_CustomAvailable
    End Get
  End Property

  Public Property [Custom0]() As String
    Get
      Return Me.m_Custom0
    End Get
    Set(ByVal Value As String)
      Me.m_Custom0 = Value
    End Set
  End Property
  Public Property [Custom1]() As String
    Get
      Return Me.m_Custom1
    End Get
    Set(ByVal Value As String)
      Me.m_Custom1 = Value
    End Set
  End Property
  Public Property [Custom2]() As String
    Get
      Return Me.m_Custom2
    End Get
    Set(ByVal Value As String)
      Me.m_Custom2 = Value
    End Set
  End Property
  Public Property [Custom3]() As String
    Get
      Return Me.m_Custom3
    End Get
    Set(ByVal Value As String)
      Me.m_Custom3 = Value
    End Set
  End Property
  Public Property [Custom4]() As String
    Get
      Return Me.m_Custom4
    End Get
    Set(ByVal Value As String)
      Me.m_Custom4 = Value
    End Set
  End Property
  Public Property [Custom5]() As String
    Get
      Return Me.m_Custom5
    End Get
    Set(ByVal Value As String)
      Me.m_Custom5 = Value
    End Set
  End Property
  Public Property [Custom6]() As String
    Get
      Return Me.m_Custom6
    End Get
    Set(ByVal Value As String)
      Me.m_Custom6 = Value
    End Set
  End Property
  Public Property [Custom7]() As String
    Get
      Return Me.m_Custom7
    End Get
    Set(ByVal Value As String)
      Me.m_Custom7 = Value
    End Set
  End Property

  Public Property [Contract]() As String
    Get
      Return Me.m_Contract
    End Get
    Set(ByVal Value As String)
      Me.m_Contract = Value
    End Set
  End Property
  Public Property [Account]() As String
    Get
      Return Me.m_Account
    End Get
    Set(ByVal Value As String)
      Me.m_Account = Value
    End Set
  End Property

  Public Property [DateStart]() As Date
    Get
      Return Me.m_DateStart
    End Get
    Set(ByVal Value As Date)
      Me.m_DateStart = Value
    End Set
  End Property

  Public Property [IsTerminated]() As Boolean
    Get
      Return Me.m_IsTerminated
    End Get
    Set(ByVal Value As Boolean)
      Me.m_IsTerminated = Value
    End Set
  End Property

  Public Property [DateTerminated]() As Date
    Get
      Return Me.m_DateTerminated
    End Get
    Set(ByVal Value As Date)
      Me.m_DateTerminated = Value
    End Set
  End Property

  Public Property [TerminationReason]() As String
    Get
      Return Me.m_TerminationReason
    End Get
    Set(ByVal Value As String)
      Me.m_TerminationReason = Value
    End Set
  End Property

  ''' <summary>
  ''' Live list; Save iterates it and overwrites each item's IdRc, so every item must be a
  ''' ComparisonLine.
  ''' </summary>
  Public Property CmpAL() As ArrayList
    Get
      Return Me.m_CmpAL
    End Get
    Set(ByVal Value As ArrayList)
      Me.m_CmpAL = Value
    End Set
  End Property

  ''' <summary>
  ''' Live list; Save iterates it as TaxItem objects and sets IdRc on each.
  ''' </summary>
  Public Property TaxAL() As ArrayList
    Get
      Return Me.m_TaxAL
    End Get
    Set(ByVal Value As ArrayList)
      Me.m_TaxAL = Value
    End Set
  End Property
  ''' <summary>
  ''' Live list; Save iterates it as DirectDepositEntry objects and sets IdRc on each.
  ''' </summary>
  Public Property DDAL() As ArrayList
    Get
      Return Me.m_DDAL
    End Get
    Set(ByVal Value As ArrayList)
      Me.m_DDAL = Value
    End Set
  End Property

#End Region

End Class
End Namespace
