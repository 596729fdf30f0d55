' Holds one employee record from the aEm table, together with its child lists from aEmInc, aEmDed,
' aEmLv, aEmDD and aEmEd and its eight custom strings from aEmCustom. All database work goes
' through the shared modMain.go_Company.Connection. There are three constructors: one builds a
' blank record, one seeds a new record either from a template employee or from company-level
' aCoInc and aCoDed defaults, and one loads an existing record by Id. Save writes the aEm row
' first so that a new record gets its identity, then copies that Id into every child item and
' saves each one. Shared functions answer single questions about an employee by Id or SSAN without
' building the whole object.
Option Strict On
Option Explicit On

Imports System.Data
Imports System.Data.OleDb
Imports PrivaDex.RenbeTix.Support

''' <summary>
''' Each column of aEm has a private m* field and a matching property. The constructors that read
''' from the database assign the fields directly, while the blank-default paths go through the
''' properties. Id 0 marks a record that has not been inserted yet, and Save relies on that.
''' </summary>
Friend Class clsEm
    ''' <summary>
    ''' Returned by GetPayrollImportData. Id stays 0 when no active employee matches the SSAN, and
    ''' in that case the other members keep their structure defaults.
    ''' </summary>
    Public Structure EmPayrollImportType
        Public Id As Integer
        Public IdDp As Integer
        Public Status As cEnum.Status
        Public SSAN As String
        Public Frequency As cEnum.Frequency
        Public PayByJob As Boolean
    End Structure

    Private mi_Id As Integer
    Private ms_EmGUID As String
    Private mi_IdCkAct As Integer
    Private mi_IdUser As Integer
    Private me_Status As cEnum.Status
    Private mi_ListPosition As Integer
    Private mo_Name As New cName
    Private ms_EmNumber As String
    Private ms_SSAN As String
    ''' <summary>
    ''' Eight flags, indexes 0 to 7. They are stored in the single Groups column as a string:
    ''' cGen.BitCheck unpacks it on load and cGen.BitSetAs packs it on save.
    ''' </summary>
    Private mb_Group(7) As Boolean
    Private mi_IdDp As Integer
    Private mb_PayByJob As Boolean  'Compatibility with Access Version.  Payroll sheets since version 3.0 are individual employee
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
    Private md_DateOfBirth As Date
    Private ms_Race As String
    Private ms_CkMemo As String
    Private ms_JobTitle As String
    Private ms_Badge As String
    Private md_DateHired As Date
    Private md_DateRehired As Date
    Private md_DateRaise As Date
    Private md_DateEval As Date
    Private mb_IsTerminated As Boolean
    Private md_DateTerminated As Date
    Private ms_TerminationReason As String
    Private ms_MonthlyEmployment As String
    ''' <summary>
    ''' Kept as the raw string read from or written to the Switches column. The constructors build
    ''' its default by passing "FF" through cGen.BitReset.
    ''' </summary>
    Private ms_Switches As String
    Private me_Frequency As cEnum.Frequency
    Private ms_Notes As String
    Private ms_RetireAccount As String
    Private md_RetireDateEligible As Date
    Private md_RetireDateEnrollment As Date
    ''' <summary>
    ''' These single-item fields serve as scratch objects while the lists are built and as the For
    ''' Each control variables in Save and SaveIncAL. After any of those loops they point at the
    ''' last item handled.
    ''' </summary>
    Private mo_EmInc As clsEmInc
    Private mo_EmDed As clsEmDed
    Private mo_EmLv As clsEmLv
    Private mo_EmDD As clsEmDD
    Private mo_EmEd As clsEmEd
    ''' <summary>
    ''' The Inc list has its own collection type with its own Sort, while the other four lists are
    ''' plain ArrayLists.
    ''' </summary>
    Private mo_IncAL As New clsEmIncArray
    Private mo_DedAL As New ArrayList
    Private mo_LvAL As New ArrayList
    Private mo_DDAL As New ArrayList
    Private mo_EdAL As New ArrayList
    ''' <summary>
    ''' Set only by the instance GetCustom. Save checks it before calling SaveCustom, so the empty
    ''' default custom strings are never written unless they were loaded first.
    ''' </summary>
    Private mb_CustomAvailable As Boolean = False
    Private ms_Custom0 As String = ""
    Private ms_Custom1 As String = ""
    Private ms_Custom2 As String = ""
    Private ms_Custom3 As String = ""
    Private ms_Custom4 As String = ""
    Private ms_Custom5 As String = ""
    Private ms_Custom6 As String = ""
    Private ms_Custom7 As String = ""

    ''' <summary>
    ''' Builds an unsaved record with Id 0, so the first Save inserts it. It reads
    ''' modMain.go_Company and modMain.go_User, so both must already be set before any employee is
    ''' constructed.
    ''' </summary>
    Public Sub New()
        'Set Defaults
        Me.Id = 0
        ' Each construction gets a new GUID string, and Save writes it to the EmGUID column.
        Me.EmGUID = System.Guid.NewGuid.ToString
        ' The default IdCkAct comes from cGen.FindCkAct on the company connection. The template
        ' path of the second constructor may overwrite it.
        Me.IdCkAct = cGen.FindCkAct(modMain.go_Company.Connection)
        Me.IdUser = modMain.go_User.Id
        Me.Status = cEnum.Status.Active
        Me.ListPosition = 0
        Me.Name.Last = ""
        Me.Name.First = ""
        Me.Name.Middle = ""
        Me.Name.Prefix = ""
        Me.Name.Suffix = ""
        Me.EmNumber = ""
        Me.SSAN = ""
        Dim li_Index As Integer
        ' Clears all eight group flags, matching the fixed size of mb_Group.
        For li_Index = 0 To 7
            Me.Group(li_Index) = False
        Next
        ' IdDp and the three IdJ values default to 1 rather than 0.
        Me.IdDp = 1
        Me.PayByJob = False
        Me.IdJ1 = 1
        Me.IdJ2 = 1
        Me.IdJ3 = 1
        Me.Address.Street1 = ""
        Me.Address.Street2 = ""
        Me.Address.City = ""
        Me.Address.State = ""
        Me.Address.PostalCode = ""
        Me.Address.IncludeCountry = False
        Me.Address.Country = ""
        Me.Address.UseCountryCode = False
        Me.Address.Province = ""
        Me.Address.CountryCode = ""
        Me.HomePhone = ""
        Me.SpouseName = ""
        Me.EmergencyPhone = ""
        Me.ContactName = ""
        Me.MobilePhone = ""
        Me.EMailAddress = ""
        Me.Sex = ""
        ' #1/1/1900# is used throughout as the not-set date. GetLastPayDate returns the same value
        ' when it finds no pay date.
        Me.DateOfBirth = #1/1/1900#
        Me.Race = ""
        Me.CkMemo = ""
        Me.JobTitle = ""
        Me.Badge = ""
        Me.DateHired = #1/1/1900#
        Me.DateRehired = #1/1/1900#
        Me.DateRaise = #1/1/1900#
        Me.DateEval = #1/1/1900#
        Me.IsTerminated = False
        Me.DateTerminated = #1/1/1900#
        Me.TerminationReason = ""
        Me.MonthlyEmployment = "FFFF"   'All Months are paid
        Me.Switches = "FF"      'SS Tax is withheld
        ' The resets run one after another on the "FF" string. Bits 3 to 7 are passed to BitReset
        ' here, and bits 0 to 2 keep whatever "FF" gives them.
        Me.Switches = cGen.BitReset(Me.Switches, 4)      'Bit 4 are calculated
        Me.Switches = cGen.BitReset(Me.Switches, 3)      'Bit 3 is not calculated.  On None = Calculate
        Me.Switches = cGen.BitReset(Me.Switches, 5)      'Bit 5 is empty pay is allowed
        Me.Switches = cGen.BitReset(Me.Switches, 6)       'Bit 6 is salaried employee, none is set as hourly
        Me.Switches = cGen.BitReset(Me.Switches, 7)      'Bit is not w2
        ' New employees default to a weekly frequency unless a template employee supplies another
        ' one.
        Me.Frequency = cEnum.Frequency.Weekly
        Me.Notes = ""
        Me.RetireAccount = ""
        Me.RetireDateEligible = #1/1/1900#
        Me.RetireDateEnrollment = #1/1/1900#

    End Sub

    ''' <summary>
    ''' Creates an unsaved record with the given number and state. When ai_IdDefaultEm names an
    ''' existing employee, that employee serves as a template: some aEm columns and all of its Inc,
    ''' Lv and Ded rows are copied. Otherwise the Inc and Ded lists are seeded from company-level
    ''' rows, with state-specific Ded rows chosen by as_State. The DD and Ed lists start empty on
    ''' both paths.
    ''' </summary>
    Public Sub New(ByVal as_EmNumber As String, _
    Optional ByVal ai_IdDefaultEm As Integer = 0, _
    Optional ByVal as_State As String = "")

        Dim lo_CNN As OleDbConnection
        Dim lo_Cmd As OleDbCommand
        Dim lo_DA As OleDbDataAdapter
        Dim lo_DR As OleDbDataReader
        Dim lo_Row As DataRow
        Dim lo_DT As DataTable
        Dim li_Index As Integer
        Dim ls_Group As String

        ' A template Id whose row no longer exists makes GetStatus return Bad. The Id is then
        ' reset to 0, so the state-default path runs instead. For example, if template 42 has been
        ' deleted, the count is 0, GetStatus returns Bad, and ai_IdDefaultEm becomes 0.
        If ai_IdDefaultEm <> 0 AndAlso GetStatus(ai_IdDefaultEm) = cEnum.Status.Bad Then
            ai_IdDefaultEm = 0
        End If
        'Set Defaults
        Me.Id = 0
        ' These defaults match the parameterless constructor except for EmNumber and
        ' Address.State, which come from the arguments.
        Me.EmGUID = System.Guid.NewGuid.ToString
        Me.IdCkAct = cGen.FindCkAct(modMain.go_Company.Connection)
        Me.IdUser = modMain.go_User.Id
        Me.Status = cEnum.Status.Active
        Me.ListPosition = 0
        Me.Name.Last = ""
        Me.Name.First = ""
        Me.Name.Middle = ""
        Me.Name.Prefix = ""
        Me.Name.Suffix = ""
        Me.EmNumber = as_EmNumber
        Me.SSAN = ""
        For li_Index = 0 To 7
            Me.Group(li_Index) = False
        Next
        Me.IdDp = 1
        Me.PayByJob = False
        Me.IdJ1 = 1
        Me.IdJ2 = 1
        Me.IdJ3 = 1
        Me.Address.Street1 = ""
        Me.Address.Street2 = ""
        Me.Address.City = ""
        Me.Address.State = as_State
        Me.Address.PostalCode = ""
        Me.Address.IncludeCountry = False
        Me.Address.Country = ""
        Me.Address.UseCountryCode = False
        Me.Address.Province = ""
        Me.Address.CountryCode = ""
        Me.HomePhone = ""
        Me.SpouseName = ""
        Me.EmergencyPhone = ""
        Me.ContactName = ""
        Me.MobilePhone = ""
        Me.EMailAddress = ""
        Me.Sex = ""
        Me.DateOfBirth = #1/1/1900#
        Me.Race = ""
        Me.CkMemo = ""
        Me.JobTitle = ""
        Me.Badge = ""
        Me.DateHired = #1/1/1900#
        Me.DateRehired = #1/1/1900#
        Me.DateRaise = #1/1/1900#
        Me.DateEval = #1/1/1900#
        Me.IsTerminated = False
        Me.DateTerminated = #1/1/1900#
        Me.TerminationReason = ""
        Me.MonthlyEmployment = "FFFF"    'All months
        Me.Switches = "FF"
        Me.Switches = cGen.BitReset(Me.Switches, 4)
        Me.Switches = cGen.BitReset(Me.Switches, 3)      'Bit 3 is not calculated
        Me.Switches = cGen.BitReset(Me.Switches, 5)
        Me.Switches = cGen.BitReset(Me.Switches, 6)
        Me.Switches = cGen.BitReset(Me.Switches, 7)
        Me.Frequency = cEnum.Frequency.Weekly
        Me.Notes = ""
        Me.RetireAccount = ""
        Me.RetireDateEligible = #1/1/1900#
        Me.RetireDateEnrollment = #1/1/1900#

        'Create a new AL.  The GUI Editor will need a blank one that it clears itself when the
        'Inc List is retrieved.  The wizard will want the default information.

        lo_CNN = modMain.go_Company.Connection
        ' One command object serves every query in this constructor. Only its CommandText changes,
        ' and the TaxState parameter added for the Ded query stays attached to it afterwards.
        lo_Cmd = New OleDbCommand
        lo_Cmd.Connection = lo_CNN
        If ai_IdDefaultEm <> 0 Then
            ' From the template, only the check account, the city, state, postal and country parts
            ' of the address, Switches, Frequency, Groups, IdDp, PayByJob and IdJ1 to IdJ3 are
            ' copied. Names, SSAN, phones and dates keep their defaults.
            lo_Cmd.CommandText = "SELECT * FROM aEm WHERE Id = " & CStr(ai_IdDefaultEm)
            lo_DR = lo_Cmd.ExecuteReader
            Try
                ' If the template row is not found, nothing here runs and the defaults set above
                ' stay in place.
                Do While lo_DR.Read
                    Me.IdCkAct = CInt(lo_DR.Item("IdCkAct"))
                    Me.Address.City = CStr(lo_DR.Item("City"))
                    Me.Address.State = CStr(lo_DR.Item("State"))
                    Me.Address.PostalCode = CStr(lo_DR.Item("PostalCode"))
                    Me.Address.IncludeCountry = CBool(lo_DR.Item("IncludeCountry"))
                    Me.Address.Country = CStr(lo_DR.Item("Country"))
                    Me.Address.UseCountryCode = CBool(lo_DR.Item("UseCountryCode"))
                    Me.Address.Province = CStr(lo_DR.Item("Province"))
                    Me.Address.CountryCode = CStr(lo_DR.Item("CountryCode"))
                    Me.Switches = CStr(lo_DR.Item("Switches"))
                    Me.Frequency = CType(lo_DR.Item("Frequency"), cEnum.Frequency)
                    ' Unpacks the template's Groups string into the eight flags, in the same way
                    ' the loading constructor does.
                    ls_Group = CStr(lo_DR.Item("Groups"))
                    For li_Index = 0 To 7
                        Me.Group(li_Index) = cGen.BitCheck(ls_Group, li_Index)
                    Next
                    Me.IdDp = CInt(lo_DR.Item("IdDp"))
                    Me.PayByJob = CBool(lo_DR.Item("PayByJob"))
                    Me.IdJ1 = CInt(lo_DR.Item("IdJ1"))
                    Me.IdJ2 = CInt(lo_DR.Item("IdJ2"))
                    Me.IdJ3 = CInt(lo_DR.Item("IdJ3"))
                Loop
            Finally
                ' Closing in Finally frees the connection for the adapter fills below, even when
                ' one of the casts throws.
                lo_DR.Close()
            End Try
        End If

        ' With no template, the Inc list gets one item for every aCoInc row whose Anchor is
        ' Regular or Tax.
        If ai_IdDefaultEm = 0 Then
            'Add Defaults for the Inc and Ded based on State
            lo_Cmd.CommandText = "SELECT Id FROM aCoInc WHERE Anchor = " & CStr(cEnum.Anchor.Regular) & " OR Anchor = " & _
                CStr(cEnum.Anchor.Tax)
            lo_DA = New OleDbDataAdapter
            lo_DA.SelectCommand = lo_Cmd
            lo_DT = New DataTable
            lo_DA.Fill(lo_DT)
            'The AL are new with no information.  Add in the Employee list
            For Each lo_Row In lo_DT.Rows
                ' mi_Id is still 0 at this point. Save later stamps the real Id into each item's
                ' IdEm before saving it.
                Me.mo_EmInc = New clsEmInc(Me.mi_Id, CInt(lo_Row("Id")))
                Me.mo_IncAL.Add(Me.mo_EmInc)
            Next
            ' The table is cleared and then replaced by a new DataTable, so the Ded fill starts
            ' without the Inc columns.
            lo_DT.Clear()
            ' The Ded list takes every Mandatory row, plus State-priority rows whose TaxState
            ' equals as_State. OleDb binds the ? placeholder by position, so the single parameter
            ' added next fills it whatever its name.
            lo_Cmd.CommandText = "SELECT Id FROM aCoDed WHERE (Priority = " & CStr(cEnum.Priority.Mandatory) & _
                ") OR (Priority = " & CStr(cEnum.Priority.State) & " AND TaxState = ?)"
            ' A Nothing state is passed as "", which matches only TaxState values that are empty
            ' strings.
            lo_Cmd.Parameters.AddWithValue("@TaxState", If(as_State, ""))
            lo_DA = New OleDbDataAdapter
            lo_DA.SelectCommand = lo_Cmd
            lo_DT = New DataTable
            lo_DA.Fill(lo_DT)
            'The AL are new with no information.  Add in the Employee list
            For Each lo_Row In lo_DT.Rows
                Me.mo_EmDed = New clsEmDed(Me.mi_Id, CInt(lo_Row("Id")))
                Me.mo_DedAL.Add(Me.mo_EmDed)
            Next
        Else
            'Copy Defaults from a previous employee.
            lo_Cmd.CommandText = "SELECT DISTINCT  Title, ListPosition, aEmInc.* " & _
                "FROM aCoInc LEFT JOIN aEmInc ON aCoInc.Id = aEmInc.IdCoInc " & _
                "WHERE aEmInc.IdEm = " & CStr(ai_IdDefaultEm)
            lo_DA = New OleDbDataAdapter
            lo_DA.SelectCommand = lo_Cmd
            lo_DT = New DataTable
            lo_DA.Fill(lo_DT)
            For Each lo_Row In lo_DT.Rows
                ' The new item is keyed by this record's Id (still 0) and the company Inc Id. The
                ' per-employee settings, including the shift fields, are then copied from the
                ' template row.
                Me.mo_EmInc = New clsEmInc(Me.mi_Id, CInt(lo_Row("IdCoInc")))
                Me.mo_EmInc.Calculation = CType(lo_Row("Calculation"), cEnum.IncCalculation)
                Me.mo_EmInc.Title = CStr(lo_Row("Title"))
                Me.mo_EmInc.ListPosition = CInt(lo_Row("ListPosition"))
                Me.mo_EmInc.Basis = CDec(lo_Row("Basis"))
                Me.mo_EmInc.Rate = CDec(lo_Row("Rate"))
                Me.mo_EmInc.Flags = CStr(lo_Row("Flags"))
                Me.mo_EmInc.ShiftIdCoInc = CInt(lo_Row("ShiftIdCoInc"))
                Me.mo_EmInc.ShiftMethod = CType(lo_Row("ShiftMethod"), cEnum.ShiftMethod)
                Me.mo_EmInc.ShiftRate = CDec(lo_Row("ShiftRate"))
                Me.mo_IncAL.Add(Me.mo_EmInc)
            Next
        End If

        ' Both paths sort the Inc list, so its order does not depend on the order in which the
        ' query returned rows.
        Me.mo_IncAL.Sort()

        ' Lv items are copied only from a template. On the state-default path the Lv list stays
        ' empty.
        If ai_IdDefaultEm <> 0 Then
            lo_Cmd.CommandText = "SELECT DISTINCT aCoLv.Id, aEmLv.* " & _
                "FROM aCoLv LEFT JOIN aEmLv ON aCoLv.Id = aEmLv.IdCoLv " & _
                "WHERE aEmLv.IdEm = " & CStr(ai_IdDefaultEm)
            lo_DA = New OleDbDataAdapter
            lo_DA.SelectCommand = lo_Cmd
            lo_DT = New DataTable
            lo_DA.Fill(lo_DT)
            For Each lo_Row In lo_DT.Rows
                ' Each copied Lv item keeps the template's accrual date, rate, maximum balance and
                ' maximum carry-over.
                Me.mo_EmLv = New clsEmLv(Me.mi_Id, CInt(lo_Row("aColv.Id")))
                Me.mo_EmLv.AccrueDate = CDate(lo_Row("AccrueDate"))
                Me.mo_EmLv.Rate = CDec(lo_Row("Rate"))
                Me.mo_EmLv.MaxBalance = CDec(lo_Row("MaxBalance"))
                Me.mo_EmLv.MaxCarryOver = CDec(lo_Row("MaxCarryOver"))
                Me.mo_LvAL.Add(Me.mo_EmLv)
            Next
        End If

        ' ArrayList.Sort orders items through their IComparable implementation, and it does
        ' nothing to an empty list.
        Me.mo_LvAL.Sort()

        ' On the template path the Ded list is filled here. On the other path it was already
        ' filled from aCoDed above.
        If ai_IdDefaultEm <> 0 Then
            lo_Cmd.CommandText = "SELECT DISTINCT  Title, ListPosition, aEmDed.* " & _
                "FROM aCoDed LEFT JOIN aEmDed ON aCoDed.Id = aEmDed.IdCoDed " & _
                "WHERE aEmDed.IdEm = " & CStr(ai_IdDefaultEm)
            lo_DA = New OleDbDataAdapter
            lo_DA.SelectCommand = lo_Cmd
            lo_DT = New DataTable
            lo_DA.Fill(lo_DT)

            For Each lo_Row In lo_DT.Rows
                ' The copied Ded item keeps the template's calculation, basis, rate and flags.
                ' Title and ListPosition come from the aCoDed join.
                Me.mo_EmDed = New clsEmDed(Me.mi_Id, CInt(lo_Row("IdCoDed")))
                Me.mo_EmDed.Calculation = CType(lo_Row("Calculation"), cEnum.DedCalculation)
                Me.mo_EmDed.Title = CStr(lo_Row("Title"))
                Me.mo_EmDed.ListPosition = CInt(lo_Row("ListPosition"))
                Me.mo_EmDed.Basis = CDec(lo_Row("Basis"))
                Me.mo_EmDed.Rate = CDec(lo_Row("Rate"))
                Me.mo_EmDed.Flags = CStr(lo_Row("Flags"))
                Me.mo_DedAL.Add(Me.mo_EmDed)
            Next
        End If

        Me.mo_DedAL.Sort()

    End Sub

    ''' <summary>
    ''' Loads an existing record by Id. With ab_IncludeLists False only the aEm row is read and all
    ''' five lists stay empty, so a later Save writes the aEm row (and custom data if loaded) but no
    ''' children.
    ''' </summary>
    Public Sub New(ByVal ai_Id As Integer, Optional ByVal ab_IncludeLists As Boolean = True)

        'Loads all information on the employee, including the AL's for each
        'payroll sheet.   The Employee ArrayList Isn't require to get to this information.
        Dim lo_CNN As OleDbConnection
        Dim lo_Cmd As OleDbCommand
        Dim lo_DA As New OleDbDataAdapter
        Dim lo_DR As OleDbDataReader
        Dim li_Id As Integer
        Dim lo_DT As New DataTable
        Dim lo_Row As DataRow
        Dim li_Index As Integer
        Dim ls_Group As String

        ' Every query in this constructor runs on the shared company connection.
        lo_CNN = modMain.go_Company.Connection

        lo_DA = New OleDbDataAdapter
        lo_Cmd = New OleDbCommand
        lo_Cmd.Connection = lo_CNN
        ' If no row matches, the fields keep their .NET defaults (0, Nothing, False), mi_Id stays
        ' 0, and the list queries below search for IdEm 0.
        lo_Cmd.CommandText = "SELECT * FROM aEm WHERE Id = " & CStr(ai_Id)
        lo_DR = lo_Cmd.ExecuteReader
        Try
            Do While lo_DR.Read
                ' The fields are assigned directly rather than through the properties, so this
                ' path skips the property setters entirely.
                Me.mi_Id = CInt(lo_DR.Item("Id"))
                Me.ms_EmGUID = CStr(lo_DR.Item("EmGUID"))
                Me.mi_IdCkAct = CInt(lo_DR.Item("IdCkAct"))
                Me.mi_IdUser = CInt(lo_DR.Item("IdUser"))
                Me.me_Status = CType(lo_DR.Item("Status"), cEnum.Status)
                Me.mi_ListPosition = CInt(lo_DR.Item("ListPosition"))
                Me.mo_Name.Prefix = CStr(lo_DR.Item("Prefix"))
                Me.mo_Name.First = CStr(lo_DR.Item("FirstName"))
                Me.mo_Name.Middle = CStr(lo_DR.Item("MiddleName"))
                Me.mo_Name.Last = CStr(lo_DR.Item("LastName"))
                Me.mo_Name.Suffix = CStr(lo_DR.Item("Suffix"))
                Me.ms_EmNumber = CStr(lo_DR.Item("EmNumber"))
                Me.ms_SSAN = CStr(lo_DR.Item("SSAN"))
                ' Unpacks the Groups string into the eight flags, one cGen.BitCheck call per
                ' index.
                ls_Group = CStr(lo_DR.Item("Groups"))
                For li_Index = 0 To 7
                    Me.mb_Group(li_Index) = cGen.BitCheck(ls_Group, li_Index)
                Next
                Me.mi_IdDp = CInt(lo_DR.Item("IdDp"))
                Me.mb_PayByJob = CBool(lo_DR.Item("PayByJob"))
                Me.mi_IdJ1 = CInt(lo_DR.Item("IdJ1"))
                Me.mi_IdJ2 = CInt(lo_DR.Item("IdJ2"))
                Me.mi_IdJ3 = CInt(lo_DR.Item("IdJ3"))
                Me.mo_Address.Street1 = CStr(lo_DR.Item("Street1"))
                Me.mo_Address.Street2 = CStr(lo_DR.Item("Street2"))
                Me.mo_Address.City = CStr(lo_DR.Item("City"))
                Me.mo_Address.State = CStr(lo_DR.Item("State"))
                Me.mo_Address.PostalCode = CStr(lo_DR.Item("PostalCode"))
                Me.mo_Address.IncludeCountry = CBool(lo_DR.Item("IncludeCountry"))
                Me.mo_Address.Country = CStr(lo_DR.Item("Country"))
                Me.mo_Address.UseCountryCode = CBool(lo_DR.Item("UseCountryCode"))
                Me.mo_Address.Province = CStr(lo_DR.Item("Province"))
                Me.mo_Address.CountryCode = CStr(lo_DR.Item("CountryCode"))
                Me.ms_HomePhone = CStr(lo_DR.Item("HomePhone"))
                Me.ms_SpouseName = CStr(lo_DR.Item("SpouseName"))
                Me.ms_EmergencyPhone = CStr(lo_DR.Item("EmergencyPhone"))
                Me.ms_ContactName = CStr(lo_DR.Item("ContactName"))
                Me.ms_MobilePhone = CStr(lo_DR.Item("MobilePhone"))
                Me.ms_EMailAddress = CStr(lo_DR.Item("EmailAddress"))
                Me.ms_Sex = CStr(lo_DR.Item("Sex"))
                Me.md_DateOfBirth = CDate(lo_DR.Item("DateOfBirth"))
                Me.ms_Race = CStr(lo_DR.Item("Race"))
                Me.ms_CkMemo = CStr(lo_DR.Item("CkMemo"))
                Me.ms_JobTitle = CStr(lo_DR.Item("JobTitle"))
                Me.ms_Badge = CStr(lo_DR.Item("Badge"))
                Me.md_DateHired = CDate(lo_DR.Item("DateHired"))
                Me.md_DateRehired = CDate(lo_DR.Item("DateRehired"))
                Me.md_DateRaise = CDate(lo_DR.Item("DateRaise"))
                Me.md_DateEval = CDate(lo_DR.Item("DateEval"))
                Me.mb_IsTerminated = CBool(lo_DR.Item("IsTerminated"))
                Me.md_DateTerminated = CDate(lo_DR.Item("DateTerminated"))
                Me.ms_TerminationReason = CStr(lo_DR.Item("TerminationReason"))
                Me.ms_MonthlyEmployment = CStr(lo_DR.Item("MonthlyEmployment"))
                Me.ms_Switches = CStr(lo_DR.Item("Switches"))
                Me.me_Frequency = CType(lo_DR.Item("Frequency"), cEnum.Frequency)
                ' The trim undoes the single trailing space that Save appends. For example, "Late"
                ' is stored as "Late " and read back as "Late".
                Me.ms_Notes = CStr(lo_DR.Item("Notes")).Trim()
                Me.ms_RetireAccount = CStr(lo_DR.Item("RetireAccount"))
                Me.md_RetireDateEligible = CDate(lo_DR.Item("RetireDateEligible"))
                Me.md_RetireDateEnrollment = CDate(lo_DR.Item("RetireDateEnrollment"))
            Loop
        Finally
            lo_DR.Close()
        End Try

        ' The lists are always rebuilt from the database, even when they come back empty.
        If ab_IncludeLists = True Then
            'Load the AL's.  If they are blank. There was information in the object whenthey were queried and the information was removed.  This is ok.  Load them anyway.
            'Low overhead anyway.
            lo_DT.Clear()
            ' The child queries use the Id read from the row, not ai_Id.
            lo_Cmd.CommandText = "SELECT Id FROM aEmInc WHERE IdEm = " & CStr(Me.mi_Id)
            lo_DA.SelectCommand = lo_Cmd
            lo_DA.Fill(lo_DT)
            For Each lo_Row In lo_DT.Rows
                li_Id = CInt(lo_Row("Id"))
                ' Each Inc item is built from its own aEmInc row Id, one object per row, and the
                ' list is then sorted.
                Me.mo_EmInc = New clsEmInc(li_Id)
                Me.mo_IncAL.Add(Me.mo_EmInc)
            Next
            Me.mo_IncAL.Sort()

            ' Clear removes the rows but keeps the single Id column from the first fill. Every
            ' later query also selects only Id, so the reused table fits each one.
            lo_DT.Clear()
            lo_Cmd.CommandText = "SELECT Id FROM aEmDed WHERE IdEm = " & CStr(Me.mi_Id)
            lo_DA.SelectCommand = lo_Cmd
            lo_DA.Fill(lo_DT)
            For Each lo_Row In lo_DT.Rows
                li_Id = CInt(lo_Row("Id"))
                Me.mo_EmDed = New clsEmDed(li_Id)
                Me.mo_DedAL.Add(Me.mo_EmDed)
            Next
            Me.mo_DedAL.Sort()

            lo_DT.Clear()
            lo_Cmd.CommandText = "SELECT Id FROM aEmLv WHERE IdEm =" & CStr(Me.mi_Id)
            lo_DA.SelectCommand = lo_Cmd
            lo_DA.Fill(lo_DT)
            For Each lo_Row In lo_DT.Rows
                li_Id = CInt(lo_Row("Id"))
                Me.mo_EmLv = New clsEmLv(li_Id)
                Me.mo_LvAL.Add(Me.mo_EmLv)
            Next
            Me.mo_LvAL.Sort()

            lo_DT.Clear()
            ' DD and Ed rows are ordered by ListPosition in SQL and are not sorted afterwards,
            ' unlike the Inc, Ded and Lv lists.
            lo_Cmd.CommandText = "SELECT Id FROM aEmDD WHERE IdEm = " & CStr(Me.mi_Id) & " ORDER BY ListPosition"
            lo_DA.SelectCommand = lo_Cmd
            lo_DA.Fill(lo_DT)
            For Each lo_Row In lo_DT.Rows
                li_Id = CInt(lo_Row("Id"))
                ' Unlike the other item classes, clsEmDD is handed the company connection along
                ' with its Id.
                Me.mo_EmDD = New clsEmDD(modMain.go_Company.Connection, li_Id)
                Me.mo_DDAL.Add(Me.mo_EmDD)
            Next

            lo_DT.Clear()
            lo_Cmd.CommandText = "SELECT Id FROM aEmEd WHERE IdEm = " & CStr(Me.mi_Id) & " ORDER BY ListPosition"
            lo_DA.SelectCommand = lo_Cmd
            lo_DA.Fill(lo_DT)
            For Each lo_Row In lo_DT.Rows
                li_Id = CInt(lo_Row("Id"))
                Me.mo_EmEd = New clsEmEd(li_Id)
                Me.mo_EdAL.Add(Me.mo_EmEd)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Inserts when mi_Id is 0 and updates otherwise, then saves every child list and, if loaded,
    ''' the custom fields. The aEm row must be written first, because a new record only gets its Id
    ''' from that insert and every child needs it as IdEm.
    ''' </summary>
    Public Sub Save()

        'Save the information in the Object to the database
        Dim lo_CMB As OleDbCommandBuilder
        Dim lo_Cmd As New OleDbCommand
        Dim lo_DA As New OleDbDataAdapter
        Dim lo_Row As DataRow
        Dim lo_DT As New DataTable
        Dim li_Index As Integer
        Dim ls_Group As String

        lo_Cmd = New OleDbCommand
        lo_Cmd.Connection = modMain.go_Company.Connection
        ' For a new record this selects Id 0, which returns no rows but still gives the table its
        ' column schema, so NewRow has every column.
        lo_Cmd.CommandText = "SELECT TOP 1 * FROM aEm WHERE Id =" & CStr(Me.mi_Id)

        lo_DA.SelectCommand = lo_Cmd
        ' The command builder derives INSERT and UPDATE statements from this single-table SELECT,
        ' and Update uses them.
        lo_CMB = New OleDbCommandBuilder(lo_DA)

        'Fill the datatable with the row that will need to be updated.
        Call lo_DA.Fill(lo_DT)

        If Me.mi_Id = 0 Then
            lo_Row = lo_DT.NewRow
        Else
            ' For an existing Id the first fetched row is edited in place, so Update issues an
            ' UPDATE rather than an INSERT.
            lo_Row = lo_DT.Rows(0)
            lo_Row("Id") = Me.mi_Id
        End If
        lo_Row("EmGUID") = Me.ms_EmGUID
        lo_Row("IdCkAct") = Me.mi_IdCkAct
        ' IdUser is written from the current user, not from mi_IdUser, so each save records
        ' whoever saved it.
        lo_Row("IdUser") = modMain.go_User.Id
        lo_Row("Status") = Me.me_Status
        lo_Row("ListPosition") = Me.mi_ListPosition
        lo_Row("Prefix") = Me.mo_Name.Prefix
        lo_Row("FirstName") = Me.mo_Name.First
        lo_Row("MiddleName") = Me.mo_Name.Middle
        lo_Row("LastName") = Me.mo_Name.Last
        lo_Row("Suffix") = Me.mo_Name.Suffix
        lo_Row("EmNumber") = Me.ms_EmNumber
        lo_Row("SSAN") = Me.ms_SSAN
        ' Packs the eight flags back into a string, starting from "FF" and applying cGen.BitSetAs
        ' for each index 0 to 7.
        ls_Group = "FF"
        For li_Index = 0 To 7
            ls_Group = cGen.BitSetAs(ls_Group, li_Index, Me.mb_Group(li_Index))
        Next
        lo_Row("Groups") = ls_Group
        lo_Row("IdDp") = Me.mi_IdDp
        lo_Row("PayByJob") = Me.mb_PayByJob
        lo_Row("IdJ1") = Me.mi_IdJ1
        lo_Row("IdJ2") = Me.mi_IdJ2
        lo_Row("IdJ3") = Me.mi_IdJ3
        lo_Row("Street1") = Me.mo_Address.Street1
        lo_Row("Street2") = Me.mo_Address.Street2
        lo_Row("City") = Me.mo_Address.City
        lo_Row("State") = Me.mo_Address.State
        lo_Row("Postalcode") = Me.mo_Address.PostalCode
        lo_Row("IncludeCountry") = Me.mo_Address.IncludeCountry
        lo_Row("Country") = Me.mo_Address.Country
        lo_Row("UseCountryCode") = Me.mo_Address.UseCountryCode
        lo_Row("Province") = Me.mo_Address.Province
        lo_Row("CountryCode") = Me.mo_Address.CountryCode
        lo_Row("HomePhone") = Me.ms_HomePhone
        lo_Row("SpouseName") = Me.ms_SpouseName
        lo_Row("EmergencyPhone") = Me.ms_EmergencyPhone
        lo_Row("ContactName") = Me.ms_ContactName
        lo_Row("MobilePhone") = Me.ms_MobilePhone
        lo_Row("EMailAddress") = Me.ms_EMailAddress
        lo_Row("Sex") = Me.ms_Sex
        lo_Row("DateOfBirth") = Me.md_DateOfBirth
        lo_Row("Race") = Me.ms_Race
        lo_Row("CkMemo") = Me.ms_CkMemo
        lo_Row("JobTitle") = Me.ms_JobTitle
        lo_Row("Badge") = Me.ms_Badge
        lo_Row("DateHired") = Me.md_DateHired
        lo_Row("DateRehired") = Me.md_DateRehired
        lo_Row("DateRaise") = Me.md_DateRaise
        lo_Row("DateEval") = Me.md_DateEval
        lo_Row("IsTerminated") = Me.mb_IsTerminated
        lo_Row("DateTerminated") = Me.md_DateTerminated
        lo_Row("TerminationReason") = Me.ms_TerminationReason
        lo_Row("MonthlyEmployment") = Me.ms_MonthlyEmployment
        lo_Row("Switches") = Me.ms_Switches
        lo_Row("Frequency") = Me.me_Frequency
        ' A single space is appended on every save, and the loading constructor trims it off
        ' again.
        lo_Row("Notes") = Me.ms_Notes & " "
        lo_Row("RetireAccount") = Me.ms_RetireAccount
        lo_Row("RetireDateEligible") = Me.md_RetireDateEligible
        lo_Row("RetireDateEnrollment") = Me.md_RetireDateEnrollment
        ' Only a new row needs to be added to the table. An edited existing row is already tracked
        ' as modified.
        If Me.mi_Id = 0 Then
            lo_DT.Rows.Add(lo_Row)
        End If

        ' Runs the generated INSERT or UPDATE on the one row.
        lo_DA.Update(lo_DT)

        If Me.mi_Id = 0 Then
            ' @@IDENTITY reports the last identity created on this connection, so it must run
            ' immediately after the insert and before any child save adds rows of its own.
            lo_Cmd.CommandText = "SELECT @@IDENTITY as IdNew FROM aEM"
            'Returns a long variable.
            Me.mi_Id = CInt(lo_Cmd.ExecuteScalar())
        End If

        'Save AL
        'Inc AL has an aditional Save in outward forms.
        Me.SaveIncAL(modMain.go_Company.Connection)
        'Save Ded AL
        For Each Me.mo_EmDed In Me.mo_DedAL
            'Add the Id to the Child
            Me.mo_EmDed.IdEm = Me.mi_Id
            'Save the child
            Me.mo_EmDed.Save()
        Next

        ' Inc and Ded items have been saved by this point. Lv, DD and Ed follow the same pattern:
        ' copy the parent Id into IdEm, then save. An item that is not of the loop variable's type
        ' throws InvalidCastException when the loop reaches it.
        For Each Me.mo_EmLv In Me.mo_LvAL
            'Add the Id to the Child
            Me.mo_EmLv.IdEm = Me.mi_Id
            'Save the child
            Me.mo_EmLv.Save()
        Next

        For Each Me.mo_EmDD In Me.mo_DDAL
            'Add the Id to the Child
            Me.mo_EmDD.IdEm = Me.mi_Id
            'Save the child
            Me.mo_EmDD.Save()
        Next

        For Each Me.mo_EmEd In Me.mo_EdAL
            'Add the Id to the Child
            Me.mo_EmEd.IdEm = Me.mi_Id
            'Save the child
            Me.mo_EmEd.Save()
        Next


        ' This runs only if GetCustom was called on this instance. Otherwise the eight empty
        ' defaults would overwrite stored custom values.
        If Me.mb_CustomAvailable = True Then
            Me.SaveCustom()
        End If

    End Sub

    ''' <summary>
    ''' Public so the Inc list can be saved on its own. It copies mi_Id into each item, so the
    ''' employee must already have its Id; before the first Save that Id is 0.
    ''' </summary>
    Public Sub SaveIncAL(ByRef ao_CNN As OleDbConnection)
        For Each Me.mo_EmInc In Me.mo_IncAL
            Me.mo_EmInc.IdEm = Me.mi_Id
            'Save the child
            Me.mo_EmInc.Save()
        Next
    End Sub

    ''' <summary>
    ''' Returns False while any aPy row with Active status references this employee. For example,
    ''' three active rows give a count of 3 and the result False, while rows of any other status
    ''' give True.
    ''' </summary>
    Public Function CanDelete() As Boolean

        Dim lo_Cmd As New OleDbCommand
        lo_Cmd.Connection = modMain.go_Company.Connection

        lo_Cmd.CommandText = "SELECT COUNT(*) AS Total FROM aPy WHERE IdEm = " & CStr(Me.mi_Id) & _
            " AND Status = " & CStr(cEnum.Status.Active)
        If CInt(lo_Cmd.ExecuteScalar) > 0 Then
            CanDelete = False
        Else
            CanDelete = True
        End If

    End Function

    ''' <summary>
    ''' Issues one DELETE against aEm for mi_Id. It does not consult CanDelete, so callers check
    ''' that first.
    ''' </summary>
    Public Sub Delete()
        Dim lo_Cmd As New OleDbCommand

        lo_Cmd.CommandText = "DELETE FROM aEm WHERE Id =" & CStr(Me.mi_Id)
        lo_Cmd.Connection = modMain.go_Company.Connection
        lo_Cmd.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Loads the eight custom strings and marks them available for Save. If no aEmCustom row
    ''' exists, the strings keep their current values (initially ""), and the flag is still set, so
    ''' the next Save inserts a row through SaveCustom.
    ''' </summary>
    Public Sub GetCustom()
        'Getting a 1 page DataTable with DataReader would be faster but have limited the system to 8 Custom fields
        'only.  aFile can handle user provided custom fields but Payrob will not support this for several years.
        Dim lo_Cmd As OleDbCommand = New OleDbCommand
        lo_Cmd.Connection = modMain.go_Company.Connection
        lo_Cmd.CommandText = "SELECT * FROM aEmCustom WHERE IdEm = " & CStr(Me.mi_Id)
        Dim lo_DR As OleDbDataReader = lo_Cmd.ExecuteReader
        Do While lo_DR.Read
            Me.ms_Custom0 = CStr(lo_DR.Item("Custom0"))
            Me.ms_Custom1 = CStr(lo_DR.Item("Custom1"))
            Me.ms_Custom2 = CStr(lo_DR.Item("Custom2"))
            Me.ms_Custom3 = CStr(lo_DR.Item("Custom3"))
            Me.ms_Custom4 = CStr(lo_DR.Item("Custom4"))
            Me.ms_Custom5 = CStr(lo_DR.Item("Custom5"))
            Me.ms_Custom6 = CStr(lo_DR.Item("Custom6"))
            Me.ms_Custom7 = CStr(lo_DR.Item("Custom7"))
        Loop
        lo_DR.Close()
        Me.mb_CustomAvailable = True
    End Sub

    ''' <summary>
    ''' Reads one custom column by building its name from the index. For example, index 3 selects
    ''' Custom3. The index must be 0 to 7 to match an existing column. The query runs twice: once
    ''' for the null test and once for the value.
    ''' </summary>
    Public Shared Function GetCustom(ByVal ai_IdEm As Integer, ByVal ai_Index As Integer) As String
        Dim lo_Cmd As OleDbCommand = New OleDbCommand
        lo_Cmd.Connection = modMain.go_Company.Connection
        lo_Cmd.CommandText = "SELECT Custom" & CStr(ai_Index) & " FROM aEmCustom WHERE IdEm = " & CStr(ai_IdEm)
        If Not IsDBNull(lo_Cmd.ExecuteScalar()) Then
            GetCustom = CStr(lo_Cmd.ExecuteScalar)
        Else
            GetCustom = ""
        End If
    End Function

    ''' <summary>
    ''' Upserts the single aEmCustom row for this employee: a new row when none exists, otherwise
    ''' the first row found is edited. Because it stamps mi_Id into IdEm, Save calls it only after
    ''' the aEm insert has set the Id.
    ''' </summary>
    Private Sub SaveCustom()
        Dim lo_Cmd As OleDbCommand = New OleDbCommand
        lo_Cmd.Connection = modMain.go_Company.Connection
        lo_Cmd.CommandText = "SELECT TOP 1 * FROM aEmCustom WHERE IdEm =" & CStr(Me.mi_Id)

        Dim lo_DA As OleDbDataAdapter = New OleDbDataAdapter
        Dim lo_CMB As OleDbCommandBuilder
        lo_DA.SelectCommand = lo_Cmd
        lo_CMB = New OleDbCommandBuilder(lo_DA)

        Dim lo_Row As DataRow
        Dim lo_DT As DataTable = New DataTable
        lo_DA.Fill(lo_DT)
        ' The row count is tested twice, once to choose NewRow and once to decide whether the new
        ' row must be added before Update.
        If lo_DT.Rows.Count = 0 Then
            lo_Row = lo_DT.NewRow
        Else
            lo_Row = lo_DT.Rows(0)
        End If
        lo_Row("IdEm") = Me.mi_Id
        lo_Row("Custom0") = Me.ms_Custom0
        lo_Row("Custom1") = Me.ms_Custom1
        lo_Row("Custom2") = Me.ms_Custom2
        lo_Row("Custom3") = Me.ms_Custom3
        lo_Row("Custom4") = Me.ms_Custom4
        lo_Row("Custom5") = Me.ms_Custom5
        lo_Row("Custom6") = Me.ms_Custom6
        lo_Row("Custom7") = Me.ms_Custom7
        If lo_DT.Rows.Count = 0 Then
            lo_DT.Rows.Add(lo_Row)
        End If
        lo_DA.Update(lo_DT)

    End Sub

    ''' <summary>
    ''' Looks up only Active employees by SSAN. If several match, each read overwrites the result,
    ''' so the last row returned wins. The SSAN is echoed back even when nothing matches.
    ''' </summary>
    Public Shared Function GetPayrollImportData(ByVal as_SSAN As String) As EmPayrollImportType
        Dim lo_CNN As OleDbConnection
        Dim lo_Cmd As OleDbCommand
        Dim lo_DR As OleDbDataReader
        Dim lo_Data As EmPayrollImportType

        lo_CNN = modMain.go_Company.Connection

        lo_Cmd = New OleDbCommand
        lo_Cmd.Connection = lo_CNN
        lo_Cmd.CommandText = "SELECT Id, IdDp, Status, PayByJob, Frequency FROM aEm " & _
            "WHERE Status = " & CStr(cEnum.Status.Active) & " AND SSAN = ?"
        ' The SSAN is bound as a positional OleDb parameter, and Nothing is passed as "".
        lo_Cmd.Parameters.AddWithValue("@SSAN", If(as_SSAN, ""))
        lo_DR = lo_Cmd.ExecuteReader
        lo_Data.Id = 0
        lo_Data.SSAN = as_SSAN
        Do While lo_DR.Read
            lo_Data.Id = CInt(lo_DR.Item("Id"))
            lo_Data.IdDp = CInt(lo_DR.Item("IdDp"))
            lo_Data.Status = CType(lo_DR.Item("Status"), cEnum.Status)
            lo_Data.PayByJob = CBool(lo_DR.Item("PayByJob"))
            lo_Data.Frequency = CType(lo_DR.Item("Frequency"), cEnum.Frequency)
        Loop
        lo_DR.Close()
        GetPayrollImportData = lo_Data
    End Function

    ''' <summary>
    ''' Unlike GetPayrollImportData, there is no status filter. ExecuteScalar returns the first
    ''' matching Id, and when no row exists it returns Nothing, which IsDBNull rejects and CInt
    ''' turns into 0, so a missing SSAN also yields 0.
    ''' </summary>
    Public Shared Function GetId(ByVal as_SSAN As String) As Integer
        Dim lo_Cmd As OleDbCommand
        lo_Cmd = New OleDbCommand
        lo_Cmd.Connection = modMain.go_Company.Connection
        lo_Cmd.CommandText = "SELECT Id FROM aEm WHERE SSAN = ?"
        lo_Cmd.Parameters.AddWithValue("@SSAN", If(as_SSAN, ""))
        If IsDBNull(lo_Cmd.ExecuteScalar) Then
            GetId = 0
        Else
            GetId = CInt(lo_Cmd.ExecuteScalar)
        End If
    End Function

    ''' <summary>
    ''' Formats the stored name parts with cGen.FormatName in the style given by ae_Format. The
    ''' parts are passed as first, middle, last, prefix, suffix, not in column order. The Id must
    ''' exist, because the single Read is not checked before the items are used.
    ''' </summary>
    Public Shared Function GetName(ByVal ai_Id As Integer, ByVal ae_Format As cEnum.FormatName) As String
        Dim lo_CNN As OleDbConnection
        Dim lo_Cmd As OleDbCommand
        Dim lo_DR As OleDbDataReader

        lo_CNN = modMain.go_Company.Connection

        lo_Cmd = New OleDbCommand
        lo_Cmd.Connection = lo_CNN
        lo_Cmd.CommandText = "SELECT Prefix, FirstName, MiddleName, LastName, Suffix FROM aEm WHERE Id = " & _
            CStr(ai_Id)
        lo_DR = lo_Cmd.ExecuteReader()
        lo_DR.Read()
        GetName = cGen.FormatName(ae_Format, CStr(lo_DR.Item("FirstName")), _
            CStr(lo_DR.Item("MiddleName")), CStr(lo_DR.Item("LastName")), _
            CStr(lo_DR.Item("Prefix")), CStr(lo_DR.Item("Suffix")))
        lo_DR.Close()
    End Function

    ''' <summary>
    ''' Returns the stored ListPosition. A missing Id gives Nothing from ExecuteScalar, which CInt
    ''' converts to 0.
    ''' </summary>
    Public Shared Function GetPosition(ByVal ai_Id As Integer) As Integer
        Dim lo_Cmd As OleDbCommand
        lo_Cmd = New OleDbCommand
        lo_Cmd.Connection = modMain.go_Company.Connection
        lo_Cmd.CommandText = "SELECT ListPosition FROM aEm WHERE Id = " & CStr(ai_Id)
        GetPosition = CInt(lo_Cmd.ExecuteScalar)
    End Function

    ''' <summary>
    ''' Takes the latest PayDate among Active aPy rows. With no such rows, MAX yields NULL and the
    ''' #1/1/1900# not-set date is returned, matching the defaults used for new records.
    ''' </summary>
    Public Shared Function GetLastPayDate(ByVal ai_Id As Integer) As Date
        Dim lo_Cmd As OleDbCommand

        lo_Cmd = New OleDbCommand
        lo_Cmd.Connection = modMain.go_Company.Connection
        lo_Cmd.CommandText = "SELECT MAX(PayDate) as LastDate FROM aPy WHERE IdEm = " & CStr(ai_Id) & _
            " AND Status = " & CStr(cEnum.Status.Active)
        If IsDBNull(lo_Cmd.ExecuteScalar) Then
            GetLastPayDate = #1/1/1900#
        Else
            GetLastPayDate = CDate(lo_Cmd.ExecuteScalar)
        End If
    End Function

    ''' <summary>
    ''' The constructor uses this to check whether a template employee still exists. The count query
    ''' separates a missing row, reported as Bad, from a stored status.
    ''' </summary>
    Public Shared Function GetStatus(ByVal ai_Id As Integer) As cEnum.Status
        Dim lo_Cmd As OleDbCommand
        lo_Cmd = New OleDbCommand
        lo_Cmd.Connection = modMain.go_Company.Connection
        'If no record exists.  Return bad.  This call is used to check if the employee has been deleted
        lo_Cmd.CommandText = "SELECT Count(*) FROM aEm WHERE Id = " & CStr(ai_Id)
        If CInt(lo_Cmd.ExecuteScalar) = 0 Then
            Return cEnum.Status.Bad
        End If
        'Return the status of the employee
        lo_Cmd.CommandText = "SELECT Status FROM aEm WHERE Id = " & CStr(ai_Id)
        GetStatus = CType(lo_Cmd.ExecuteScalar, cEnum.Status)
    End Function

    ''' <summary>
    ''' Returns a new eight-flag array unpacked from the Groups column, without loading the whole
    ''' employee.
    ''' </summary>
    Public Shared Function GetGroup(ByVal ai_Id As Integer) As Boolean()
        Dim lb_Group(7) As Boolean
        Dim lo_Cmd As OleDbCommand
        Dim li_Index As Integer
        lo_Cmd = New OleDbCommand
        lo_Cmd.Connection = modMain.go_Company.Connection
        lo_Cmd.CommandText = "SELECT Groups FROM aEm WHERE Id = " & CStr(ai_Id)
        Dim ls_Group As String = (CStr(lo_Cmd.ExecuteScalar))
        For li_Index = 0 To 7
            lb_Group(li_Index) = cGen.BitCheck(ls_Group, li_Index)
        Next
        Return lb_Group
    End Function


#Region " Public Properties "

    Public Property Id() As Integer
        Get
            Id = mi_Id
        End Get
        Set(ByVal value As Integer)
            mi_Id = value
        End Set
    End Property

    Public Property EmGUID() As String
        Get
            EmGUID = Me.ms_EmGUID
        End Get
        Set(ByVal value As String)
            ms_EmGUID = value
        End Set
    End Property

    Public Property IdCkAct() As Integer
        Get
            IdCkAct = Me.mi_IdCkAct
        End Get
        Set(ByVal value As Integer)
            Me.mi_IdCkAct = value
        End Set
    End Property

    Public Property IdUser() As Integer
        Get
            IdUser = Me.mi_IdUser
        End Get
        Set(ByVal value As Integer)
            Me.mi_IdUser = value
        End Set
    End Property

    Public Property Status() As cEnum.Status
        Get
            Status = Me.me_Status
        End Get
        Set(ByVal value As cEnum.Status)
            Me.me_Status = value
        End Set
    End Property

    Public Property ListPosition() As Integer
        Get
            ListPosition = Me.mi_ListPosition
        End Get
        Set(ByVal value As Integer)
            Me.mi_ListPosition = value
        End Set
    End Property

    Public Property Name() As cName
        Get
            Name = Me.mo_Name
        End Get
        Set(ByVal value As cName)
            Me.mo_Name = value
        End Set
    End Property

    Public Property EmNumber() As String
        Get
            EmNumber = ms_EmNumber
        End Get
        Set(ByVal Value As String)
            ms_EmNumber = Value
        End Set
    End Property

    Public Property SSAN() As String
        Get
            SSAN = Me.ms_SSAN
        End Get
        Set(ByVal value As String)
            Me.ms_SSAN = value
        End Set
    End Property

    ''' <summary>
    ''' Masks the value only when it is exactly 11 characters long. For example, "111-22-3333"
    ''' yields Substring(7, 4) = "3333", which gives "xxx-xx-3333". Any other length is returned
    ''' unchanged.
    ''' </summary>
    Public ReadOnly Property SSAN_Last4() As String
        Get
            If ms_SSAN.Length = 11 Then
                Return "xxx-xx-" & Me.ms_SSAN.Substring(7, 4)
            Else
                Return ms_SSAN
            End If
        End Get
    End Property

    ''' <summary>
    ''' The index must be 0 to 7. Any other value throws IndexOutOfRangeException from the array.
    ''' </summary>
    Public Property Group(ByVal ai_Index As Integer) As Boolean
        Get
            Group = Me.mb_Group(ai_Index)
        End Get
        Set(ByVal value As Boolean)
            Me.mb_Group(ai_Index) = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the object's own array, so changes made through it change this record. Save and the
    ''' constructors read indexes 0 to 7, so an assigned array needs at least eight elements.
    ''' </summary>
    Public Property Group() As Boolean()
        Get
            Group = Me.mb_Group
        End Get
        Set(ByVal Value As Boolean())
            Me.mb_Group = Value
        End Set
    End Property

    ''' <summary>
    ''' Switches is a bit string, and callers read or change its bits through cGen helpers. The
    ''' setter stores the string as given.
    ''' </summary>
    Public Property Switches() As String
        Get
            Switches = Me.ms_Switches
        End Get
        Set(ByVal Value As String)
            Me.ms_Switches = Value
        End Set
    End Property

    Public Property Frequency() As cEnum.Frequency
        Get
            Frequency = Me.me_Frequency
        End Get
        Set(ByVal Value As cEnum.Frequency)
            Me.me_Frequency = Value
        End Set
    End Property

    Public Property IdDp() As Integer
        Get
            IdDp = Me.mi_IdDp
        End Get
        Set(ByVal value As Integer)
            Me.mi_IdDp = value
        End Set
    End Property

    ''' <summary>
    ''' Stored in the PayByJob column and also returned by GetPayrollImportData.
    ''' </summary>
    Public Property PayByJob() As Boolean
        Get
            Return Me.mb_PayByJob
        End Get
        Set(ByVal Value As Boolean)
            Me.mb_PayByJob = Value
        End Set
    End Property

    Public Property IdJ1() As Integer
        Get
            IdJ1 = Me.mi_IdJ1
        End Get
        Set(ByVal value As Integer)
            Me.mi_IdJ1 = value
        End Set
    End Property

    Public Property IdJ2() As Integer
        Get
            IdJ2 = Me.mi_IdJ2
        End Get
        Set(ByVal value As Integer)
            Me.mi_IdJ2 = value
        End Set
    End Property

    Public Property IdJ3() As Integer
        Get
            IdJ3 = Me.mi_IdJ3
        End Get
        Set(ByVal value As Integer)
            Me.mi_IdJ3 = value
        End Set
    End Property


    Public Property Notes() As String
        Get
            Notes = Me.ms_Notes
        End Get
        Set(ByVal Value As String)
            Me.ms_Notes = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the object's own cAddress, so the constructors and callers change address parts
    ''' through it in place.
    ''' </summary>
    Public Property Address() As cAddress
        Get
            Address = Me.mo_Address
        End Get
        Set(ByVal value As cAddress)
            Me.mo_Address = value
        End Set
    End Property

    Public Property HomePhone() As String
        Get
            HomePhone = Me.ms_HomePhone
        End Get
        Set(ByVal value As String)
            Me.ms_HomePhone = value
        End Set
    End Property

    Public Property SpouseName() As String
        Get
            SpouseName = Me.ms_SpouseName
        End Get
        Set(ByVal value As String)
            Me.ms_SpouseName = value
        End Set
    End Property

    Public Property EmergencyPhone() As String
        Get
            EmergencyPhone = Me.ms_EmergencyPhone
        End Get
        Set(ByVal value As String)
            Me.ms_EmergencyPhone = value
        End Set
    End Property

    Public Property ContactName() As String
        Get
            ContactName = Me.ms_ContactName
        End Get
        Set(ByVal value As String)
            Me.ms_ContactName = value
        End Set
    End Property

    Public Property MobilePhone() As String
        Get
            MobilePhone = Me.ms_MobilePhone
        End Get
        Set(ByVal value As String)
            Me.ms_MobilePhone = value
        End Set
    End Property

    Public Property EMailAddress() As String
        Get
            EMailAddress = Me.ms_EMailAddress
        End Get
        Set(ByVal value As String)
            Me.ms_EMailAddress = value
        End Set
    End Property

    Public Property Sex() As String
        Get
            Sex = Me.ms_Sex
        End Get
        Set(ByVal value As String)
            Me.ms_Sex = value
        End Set
    End Property

    Public Property DateOfBirth() As Date
        Get
            DateOfBirth = Me.md_DateOfBirth
        End Get
        Set(ByVal value As Date)
            Me.md_DateOfBirth = value
        End Set
    End Property

    Public Property Race() As String
        Get
            Race = Me.ms_Race
        End Get
        Set(ByVal value As String)
            Me.ms_Race = value
        End Set
    End Property

    Public Property CkMemo() As String
        Get
            CkMemo = Me.ms_CkMemo
        End Get
        Set(ByVal value As String)
            Me.ms_CkMemo = value
        End Set
    End Property

    ''' <summary>
    ''' True only after GetCustom has run on this instance. Save uses the flag to decide whether to
    ''' call SaveCustom.
    ''' </summary>
    Public ReadOnly Property CustomAvailable() As Boolean
        Get
            Return Me.mb_CustomAvailable
        End Get
    End Property

    ''' <summary>
    ''' The Custom0 to Custom7 values persist only when CustomAvailable is True at Save time.
    ''' </summary>
    Public Property Custom0() As String
        Get
            Custom0 = Me.ms_Custom0
        End Get
        Set(ByVal Value As String)
            Me.ms_Custom0 = Value
        End Set
    End Property

    Public Property Custom1() As String
        Get
            Custom1 = Me.ms_Custom1
        End Get
        Set(ByVal Value As String)
            Me.ms_Custom1 = Value
        End Set
    End Property

    Public Property Custom2() As String
        Get
            Custom2 = Me.ms_Custom2
        End Get
        Set(ByVal Value As String)
            Me.ms_Custom2 = Value
        End Set
    End Property

    Public Property Custom3() As String
        Get
            Custom3 = Me.ms_Custom3
        End Get
        Set(ByVal Value As String)
            Me.ms_Custom3 = Value
        End Set
    End Property

    Public Property Custom4() As String
        Get
            Custom4 = Me.ms_Custom4
        End Get
        Set(ByVal Value As String)
            Me.ms_Custom4 = Value
        End Set
    End Property

    Public Property Custom5() As String
        Get
            Custom5 = Me.ms_Custom5
        End Get
        Set(ByVal Value As String)
            Me.ms_Custom5 = Value
        End Set
    End Property

    Public Property Custom6() As String
        Get
            Custom6 = Me.ms_Custom6
        End Get
        Set(ByVal Value As String)
            Me.ms_Custom6 = Value
        End Set
    End Property

    Public Property Custom7() As String
        Get
            Custom7 = Me.ms_Custom7
        End Get
        Set(ByVal Value As String)
            Me.ms_Custom7 = Value
        End Set
    End Property

    Public Property JobTitle() As String
        Get
            JobTitle = Me.ms_JobTitle
        End Get
        Set(ByVal value As String)
            Me.ms_JobTitle = value
        End Set
    End Property

    Public Property Badge() As String
        Get
            Badge = Me.ms_Badge
        End Get
        Set(ByVal value As String)
            Me.ms_Badge = value
        End Set
    End Property

    Public Property DateHired() As Date
        Get
            DateHired = Me.md_DateHired
        End Get
        Set(ByVal value As Date)
            Me.md_DateHired = value
        End Set
    End Property

    Public Property DateRehired() As Date
        Get
            DateRehired = Me.md_DateRehired
        End Get
        Set(ByVal value As Date)
            Me.md_DateRehired = value
        End Set
    End Property

    Public Property DateRaise() As Date
        Get
            DateRaise = Me.md_DateRaise
        End Get
        Set(ByVal value As Date)
            Me.md_DateRaise = value
        End Set
    End Property

    Public Property DateEval() As Date
        Get
            DateEval = Me.md_DateEval
        End Get
        Set(ByVal value As Date)
            Me.md_DateEval = value
        End Set
    End Property

    Public Property IsTerminated() As Boolean
        Get
            IsTerminated = Me.mb_IsTerminated
        End Get
        Set(ByVal value As Boolean)
            Me.mb_IsTerminated = value
        End Set
    End Property

    Public Property DateTerminated() As Date
        Get
            DateTerminated = Me.md_DateTerminated
        End Get
        Set(ByVal value As Date)
            Me.md_DateTerminated = value
        End Set
    End Property

    Public Property TerminationReason() As String
        Get
            TerminationReason = Me.ms_TerminationReason
        End Get
        Set(ByVal value As String)
            Me.ms_TerminationReason = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as given. New records start with "FFFF".
    ''' </summary>
    Public Property MonthlyEmployment() As String
        Get
            MonthlyEmployment = Me.ms_MonthlyEmployment
        End Get
        Set(ByVal value As String)
            Me.ms_MonthlyEmployment = value
        End Set
    End Property

    Public Property RetireAccount() As String
        Get
            RetireAccount = Me.ms_RetireAccount
        End Get
        Set(ByVal value As String)
            Me.ms_RetireAccount = value
        End Set
    End Property

    Public Property RetireDateEligible() As Date
        Get
            RetireDateEligible = Me.md_RetireDateEligible
        End Get
        Set(ByVal value As Date)
            Me.md_RetireDateEligible = value
        End Set
    End Property

    Public Property RetireDateEnrollment() As Date
        Get
            RetireDateEnrollment = Me.md_RetireDateEnrollment
        End Get
        Set(ByVal value As Date)
            Me.md_RetireDateEnrollment = value
        End Set
    End Property

    ''' <summary>
    ''' Friend access. Save and SaveIncAL write whatever list is assigned here, stamping this
    ''' record's Id into each item.
    ''' </summary>
    Friend Property IncAL() As clsEmIncArray
        Get
            IncAL = Me.mo_IncAL
        End Get
        Set(ByVal value As clsEmIncArray)
            Me.mo_IncAL = value
        End Set
    End Property

    ''' <summary>
    ''' Save walks this list with a clsEmDed loop variable, so every element must be a clsEmDed. The
    ''' loading constructor sorts it, so the elements must also be comparable with each other.
    ''' </summary>
    Public Property DedAL() As ArrayList
        Get
            DedAL = Me.mo_DedAL
        End Get
        Set(ByVal value As ArrayList)
            Me.mo_DedAL = value
        End Set
    End Property

    Public Property LvAL() As ArrayList
        Get
            LvAL = Me.mo_LvAL
        End Get
        Set(ByVal Value As ArrayList)
            Me.mo_LvAL = Value
        End Set
    End Property

    ''' <summary>
    ''' Filled only by the loading constructor, in ListPosition order, and saved item by item in
    ''' Save.
    ''' </summary>
    Public Property DDAL() As ArrayList
        Get
            DDAL = Me.mo_DDAL
        End Get
        Set(ByVal Value As ArrayList)
            Me.mo_DDAL = Value
        End Set
    End Property

    ''' <summary>
    ''' Filled only by the loading constructor, in ListPosition order. Each element must be a
    ''' clsEmEd for Save's loop.
    ''' </summary>
    Public Property EdAL() As ArrayList
        Get
            EdAL = Me.mo_EdAL
        End Get
        Set(ByVal Value As ArrayList)
            Me.mo_EdAL = Value
        End Set
    End Property

#End Region

End Class
