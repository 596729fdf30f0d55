' Loads, creates, saves and deletes one employee record in the aEm table, together with its child
' lists of incomes, deductions, leave, direct deposits and education, plus an optional aEmCustom
' row of eight custom strings. The parameterless constructor gives a blank employee. The
' number-based constructor gives a new employee seeded either from company defaults or from a
' template employee. The Id-based constructor reads an existing one. Save writes the header row
' first, learns the new Id on insert, then stamps that Id onto every child item before saving it,
' so the header must be saved before the children. Shared helpers answer single questions (status,
' groups, formatted name, last pay date) straight from the database over the session's company
' connection.
Imports System.Data.OleDb
Imports RenbeTix.Support
Imports RenbeTix.Support.cGen

Namespace Reports
Friend Class Employee

	''' <summary>
	''' Light result of FindForPayrollImport: just the columns that lookup reads, plus the SSAN it
	''' was asked for. Id is 0 when no active match exists.
	''' </summary>
	Public Structure EmPayrollImportType
		Public Id As Integer
		Public IdDp As Integer
		Public Status As RenbeTix.Support.cEnum.Status
		Public SSAN As String
		Public Frequency As RenbeTix.Support.cEnum.Frequency
		Public PayByJob As Boolean
	End Structure

	'Fields
	Private m_Id As Integer
	Private m_EmGUID As String
	Private m_IdCkAct As Integer
	Private m_IdUser As Integer
	Private m_Status As RenbeTix.Support.cEnum.Status
	Private m_ListPosition As Integer
	Private m_Name As New RenbeTix.Support.cName
	Private m_EmNumber As String
	Private m_SSAN As String
	''' <summary>
	''' Declared with upper bound 7, so it holds eight flags, indexes 0 through 7. In the database
	''' they are packed into the Groups string through cGen.BitCheck and BitSetAs.
	''' </summary>
	Private m_Group(7) As Boolean
	Private m_IdDp As Integer
	Private m_PayByJob As Boolean
	Private m_IdJ1 As Integer
	Private m_IdJ2 As Integer
	Private m_IdJ3 As Integer
	Private m_Address As New RenbeTix.Support.cAddress
	Private m_HomePhone As String
	Private m_SpouseName As String
	Private m_EmergencyPhone As String
	Private m_ContactName As String
	Private m_MobilePhone As String
	Private m_EMailAddress As String
	Private m_Sex As String
	''' <summary>
	''' Every date field starts at 1/1/1753 in both default constructors. GetLastPayDate returns the
	''' same date when there are no payments, so callers compare against that value rather than
	''' Date.MinValue.
	''' </summary>
	Private m_DateOfBirth As Date
	Private m_Race As String
	Private m_CkMemo As String
	Private m_JobTitle As String
	Private m_Badge As String
	Private m_DateHired As Date
	Private m_DateRehired As Date
	Private m_DateRaise As Date
	Private m_DateEval As Date
	Private m_IsTerminated As Boolean
	Private m_DateTerminated As Date
	Private m_TerminationReason As String
	Private m_MonthlyEmployment As String
	''' <summary>
	''' Bit-flag string handled through cGen BitReset; the default constructors start it at "FF" and
	''' reset positions 3 to 7.
	''' </summary>
	Private m_Switches As String
	Private m_Frequency As RenbeTix.Support.cEnum.Frequency
	Private m_Notes As String
	Private m_RetireAccount As String
	Private m_RetireDateEligible As Date
	Private m_RetireDateEnrollment As Date

	''' <summary>
	''' Scratch references. Constructors and Save reuse them as loop variables, so after those calls
	''' each one points at the last item it handled, not at a particular record.
	''' </summary>
	Private m_Incentive As Income2
	Private m_Deduction As EmployeeDeduction
	Private m_Leave As EmployeeLeave
	Private m_DirectDeposit As DirectDepositRecord
	Private m_Education As EducationRecord
	''' <summary>
	''' Incomes use the IncomeList type and are exposed only as Friend; the other four child
	''' collections are plain ArrayLists.
	''' </summary>
	Private m_IncAL As New IncomeList

	Private m_DedAL As New ArrayList
	Private m_LvAL As New ArrayList
	Private m_DDAL As New ArrayList
	Private m_EdAL As New ArrayList

	'Custom
	Private m_CustomAvailable As Boolean = False
	Private m_Custom0 As String = ""
	Private m_Custom1 As String = ""
	Private m_Custom2 As String = ""
	Private m_Custom3 As String = ""
	Private m_Custom4 As String = ""
	Private m_Custom5 As String = ""
	Private m_Custom6 As String = ""
	Private m_Custom7 As String = ""

	''' <summary>
	''' Blank employee that is not yet in the database. Id 0 makes Save insert a new aEm row.
	''' Department and the three job ids default to 1, and the check account comes from
	''' cGen.FindCkAct on the company connection. No child lists are filled.
	''' </summary>
	Public Sub New()
		Dim il_Loop As Integer

		'Fields
		m_Id = 0
		' A fresh GUID is generated here. The Id-based constructor overwrites it with the stored
		' one, so the GUID stays stable once the row is saved.
		m_EmGUID = System.Guid.NewGuid.ToString()
		m_IdCkAct = cGen.FindCkAct(AppSession.AppCompany.Connection)
		m_IdUser = AppSession.CurrentUser.Id
		m_Status = cEnum.Status.Active
		m_ListPosition = 0
		m_Name.Last = ""
		m_Name.First = ""
		m_Name.Middle = ""
		m_Name.Prefix = ""
		m_Name.Suffix = ""
		m_EmNumber = ""
		m_SSAN = ""
		For il_Loop = 0 To 7
			m_Group(il_Loop) = False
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
		m_DateOfBirth = #1/1/1753#
		m_Race = ""
		m_CkMemo = ""
		m_JobTitle = ""
		m_Badge = ""
		m_DateHired = #1/1/1753#
		m_DateRehired = #1/1/1753#
		m_DateRaise = #1/1/1753#
		m_DateEval = #1/1/1753#
		m_IsTerminated = False
		m_DateTerminated = #1/1/1753#
		m_TerminationReason = ""
		m_MonthlyEmployment = "FFFF"
		m_Switches = "FF"
		' Clears switch bits 3 through 7 of the "FF" starting string, in the order 4, 3, 5, 6, 7.
		' The template path in the next constructor replaces the whole string with the template's
		' Switches.
		m_Switches = BitReset(m_Switches, 4)
		m_Switches = BitReset(m_Switches, 3)
		m_Switches = BitReset(m_Switches, 5)
		m_Switches = BitReset(m_Switches, 6)
		m_Switches = BitReset(m_Switches, 7)
		m_Frequency = cEnum.Frequency.Weekly
		m_Notes = ""
		m_RetireAccount = ""
		m_RetireDateEligible = #1/1/1753#
		m_RetireDateEnrollment = #1/1/1753#
	End Sub

	''' <summary>
	''' New, unsaved employee with the given number and optional state. With a template Id, address
	''' (without streets), switches, frequency, groups, department, jobs and check account are
	''' copied from that employee, along with its income, leave and deduction settings. Without a
	''' template, incomes come from aCoInc rows with Anchor 1 or 2, and deductions come from the
	''' mandatory ones plus the state-mandatory ones for as_State. Child items are built with IdEm 0
	''' and receive the real Id when Save runs.
	''' </summary>
	Public Sub New(ByVal as_EmNumber As String, Optional ByVal ai_IdDefaultEm As Integer = 0, Optional ByVal as_State As String = "")
		Dim il_Loop As Integer
		Dim lc_CmdTxt As OleDbCommand
		Dim lda_Ad As OleDbDataAdapter
		Dim lc_Rd As OleDbDataReader
		Dim lr_Dr As DataRow
		Dim ldt_Dt As DataTable

		' A template Id that GetStatus reports as _Missing is dropped to 0, so a deleted or wrong
		' template silently falls back to the company-default path instead of copying nothing.
		If ai_IdDefaultEm <> 0 Then
			If GetStatus(ai_IdDefaultEm) = cEnum.Status._Missing Then ai_IdDefaultEm = 0
		End If

		'Fields
		m_Id = 0
		m_EmGUID = System.Guid.NewGuid.ToString()
		m_IdCkAct = cGen.FindCkAct(AppSession.AppCompany.Connection)
		m_IdUser = AppSession.CurrentUser.Id
		m_Status = cEnum.Status.Active
		m_ListPosition = 0
		m_Name.Last = ""
		m_Name.First = ""
		m_Name.Middle = ""
		m_Name.Prefix = ""
		m_Name.Suffix = ""
		m_EmNumber = as_EmNumber
		m_SSAN = ""
		For il_Loop = 0 To 7
			m_Group(il_Loop) = False
		Next
		m_IdDp = 1
		m_PayByJob = False
		m_IdJ1 = 1
		m_IdJ2 = 1
		m_IdJ3 = 1
		m_Address.Street1 = ""
		m_Address.Street2 = ""
		m_Address.City = ""
		m_Address.State = as_State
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
		m_JobTitle = ""
		m_Badge = ""
		m_DateHired = #1/1/1753#
		m_DateRehired = #1/1/1753#
		m_DateRaise = #1/1/1753#
		m_DateEval = #1/1/1753#
		m_IsTerminated = False
		m_DateTerminated = #1/1/1753#
		m_TerminationReason = ""
		m_MonthlyEmployment = "FFFF"
		m_Switches = "FF"
		m_Switches = BitReset(m_Switches, 4)
		m_Switches = BitReset(m_Switches, 3)
		m_Switches = BitReset(m_Switches, 5)
		m_Switches = BitReset(m_Switches, 6)
		m_Switches = BitReset(m_Switches, 7)
		m_Frequency = cEnum.Frequency.Weekly
		m_Notes = ""
		m_RetireAccount = ""
		m_RetireDateEligible = #1/1/1753#
		m_RetireDateEnrollment = #1/1/1753#

		lc_CmdTxt = New OleDbCommand
		lc_CmdTxt.Connection = AppSession.AppCompany.Connection

		If ai_IdDefaultEm <> 0 Then
			lc_CmdTxt.CommandText = "SELECT * FROM aEm WHERE Id = " & CStr(ai_IdDefaultEm)
			lc_Rd = lc_CmdTxt.ExecuteReader
			' Normally one row. If several came back the last would win, and if none came back the
			' defaults set above remain.
			Do While lc_Rd.Read
				m_IdCkAct = lc_Rd("IdCkAct")
				m_Address.City = lc_Rd("City")
				m_Address.State = lc_Rd("State")
				m_Address.PostalCode = lc_Rd("PostalCode")
				m_Address.IncludeCountry = lc_Rd("IncludeCountry")
				m_Address.Country = lc_Rd("Country")
				m_Address.UseCountryCode = lc_Rd("UseCountryCode")
				m_Address.Province = lc_Rd("Province")
				m_Address.CountryCode = lc_Rd("CountryCode")
				m_Switches = lc_Rd("Switches")
				m_Frequency = lc_Rd("Frequency")
				Dim ls_Groups As String = lc_Rd("Groups")
				For il_Loop = 0 To 7
					m_Group(il_Loop) = cGen.BitCheck(ls_Groups, il_Loop)
				Next
				m_IdDp = lc_Rd("IdDp")
				m_PayByJob = lc_Rd("PayByJob")
				m_IdJ1 = lc_Rd("IdJ1")
				m_IdJ2 = lc_Rd("IdJ2")
				m_IdJ3 = lc_Rd("IdJ3")
			Loop
			lc_Rd.Close()
		End If

		' Company-default path. Only the ids of qualifying company incomes and deductions are
		' read; Income2 and EmployeeDeduction are built from (employee Id 0, company item Id) and
		' left to fill in their own settings.
		If ai_IdDefaultEm = 0 Then
			lc_CmdTxt.CommandText = "SELECT Id FROM aCoInc WHERE Anchor = 1 OR Anchor = 2"
			lda_Ad = New OleDbDataAdapter
			lda_Ad.SelectCommand = lc_CmdTxt
			ldt_Dt = New DataTable
			lda_Ad.Fill(ldt_Dt)
			For Each lr_Dr In ldt_Dt.Rows
				m_Incentive = New Income2(m_Id, lr_Dr("Id"))
				m_IncAL.Add(m_Incentive)
			Next
			ldt_Dt.Clear()

			' The state test uses a ? placeholder, so OleDb binds it by position to the single
			' parameter added next. A null state is coalesced to an empty string.
			lc_CmdTxt.CommandText = "SELECT Id FROM aCoDed WHERE (Priority = " & cEnum.DedPriority.Mandatory & ") OR (Priority = " & cEnum.DedPriority.MandatoryState & " AND TaxState = ?)"
			lc_CmdTxt.Parameters.AddWithValue("@TaxState", If(as_State, ""))
			lda_Ad = New OleDbDataAdapter
			lda_Ad.SelectCommand = lc_CmdTxt
			ldt_Dt = New DataTable
			lda_Ad.Fill(ldt_Dt)
			' The command object is reused for every later query, so its parameter is removed here
			' and no later text carries a stray parameter.
			lc_CmdTxt.Parameters.Clear()
			For Each lr_Dr In ldt_Dt.Rows
				m_Deduction = New EmployeeDeduction(m_Id, lr_Dr("Id"))
				m_DedAL.Add(m_Deduction)
			Next
		Else
			'New Em: Use default employee
			lc_CmdTxt.CommandText = "SELECT DISTINCT  Title, ListPosition, aEmInc.* " & _
							"FROM aCoInc LEFT JOIN aEmInc ON aCoInc.Id = aEmInc.IdCoInc " & _
							"WHERE aEmInc.IdEm = " & CStr(ai_IdDefaultEm)
			lda_Ad = New OleDbDataAdapter
			lda_Ad.SelectCommand = lc_CmdTxt
			ldt_Dt = New DataTable
			lda_Ad.Fill(ldt_Dt)
			For Each lr_Dr In ldt_Dt.Rows
				m_Incentive = New Income2(m_Id, lr_Dr("IdCoInc"))
				m_Incentive.Calculation = lr_Dr("Calculation")
				m_Incentive.Title = lr_Dr("Title")
				m_Incentive.ListPosition = lr_Dr("ListPosition")
				m_Incentive.Basis = lr_Dr("Basis")
				m_Incentive.Rate = lr_Dr("Rate")
				m_Incentive.Flags = lr_Dr("Flags")
				m_Incentive.ShiftIdCoInc = lr_Dr("ShiftIdCoInc")
				m_Incentive.ShiftMethod = lr_Dr("ShiftMethod")
				m_Incentive.ShiftRate = lr_Dr("ShiftRate")
				m_IncAL.Add(m_Incentive)
			Next
		End If

		' Sorted once after either path adds its items, so the list order is the same whichever
		' source filled it.
		m_IncAL.Sort()

		' Leave entries are copied only from a template. On the company-default path the leave
		' list stays empty and the Sort below has nothing to order.
		If ai_IdDefaultEm <> 0 Then
			'New Em: Use default employee
			lc_CmdTxt.CommandText = "SELECT DISTINCT aCoLv.Id, aEmLv.* " & _
							"FROM aCoLv LEFT JOIN aEmLv ON aCoLv.Id = aEmLv.IdCoLv " & _
							"WHERE aEmLv.IdEm = " & CStr(ai_IdDefaultEm)
			lda_Ad = New OleDbDataAdapter
			lda_Ad.SelectCommand = lc_CmdTxt
			ldt_Dt = New DataTable
			lda_Ad.Fill(ldt_Dt)
			For Each lr_Dr In ldt_Dt.Rows
				' The company leave id is read under the column name that the DISTINCT join
				' returns for aCoLv.Id. The accrual date, rate, maximum balance and maximum
				' carry-over are then copied from the template's leave row.
				m_Leave = New EmployeeLeave(m_Id, lr_Dr("aColv.Id"))
				m_Leave.AccrueDate = lr_Dr("AccrueDate")
				m_Leave.Rate = lr_Dr("Rate")
				m_Leave.MaxBalance = lr_Dr("MaxBalance")
				m_Leave.MaxCarryOver = lr_Dr("MaxCarryOver")
				m_LvAL.Add(m_Leave)
			Next
		End If
		m_LvAL.Sort()

		' Template path for deductions, parallel to the incomes above but without shift fields. On
		' the company-default path, m_DedAL already holds the mandatory deductions, and the Sort
		' below orders them.
		If ai_IdDefaultEm <> 0 Then
			'New Em: Use default employee
			lc_CmdTxt.CommandText = "SELECT DISTINCT  Title, ListPosition, aEmDed.* " & _
				"FROM aCoDed LEFT JOIN aEmDed ON aCoDed.Id = aEmDed.IdCoDed " & _
				"WHERE aEmDed.IdEm = " & CStr(ai_IdDefaultEm)
			lda_Ad = New OleDbDataAdapter
			lda_Ad.SelectCommand = lc_CmdTxt
			ldt_Dt = New DataTable
			lda_Ad.Fill(ldt_Dt)
			For Each lr_Dr In ldt_Dt.Rows
				m_Deduction = New EmployeeDeduction(m_Id, lr_Dr("IdCoDed"))
				m_Deduction.Calculation = lr_Dr("Calculation")
				m_Deduction.Title = lr_Dr("Title")
				m_Deduction.ListPosition = lr_Dr("ListPosition")
				m_Deduction.Basis = lr_Dr("Basis")
				m_Deduction.Rate = lr_Dr("Rate")
				m_Deduction.Flags = lr_Dr("Flags")
				m_DedAL.Add(m_Deduction)
			Next
		End If
		m_DedAL.Sort()
	End Sub

	''' <summary>
	''' Loads an existing employee by database Id. When ab_IncludeLists is False, only the aEm
	''' header is read and the five child lists stay empty, which is cheaper for callers that need
	''' header fields only. If no aEm row matches, fields keep their type defaults (0, Nothing,
	''' False), not the placeholders the other constructors set. The child queries then run with
	''' IdEm 0.
	''' </summary>
	Public Sub New(ByVal ai_Id As Integer, Optional ab_IncludeLists As Boolean = True)
		Dim il_Loop As Integer
		Dim lc_CmdTxt As OleDbCommand
		Dim lda_Ad As New OleDbDataAdapter
		Dim lc_Rd As OleDbDataReader
		Dim lr_Dr As DataRow

		Dim ldt_Dt As New DataTable

		'Read Em Mas---------------------------------------------------------------------------------------------
		lda_Ad = New OleDbDataAdapter
		lc_CmdTxt = New OleDbCommand()
		lc_CmdTxt.Connection = AppSession.AppCompany.Connection
		lc_CmdTxt.CommandText = "SELECT * FROM aEm WHERE Id = " & CStr(ai_Id)
		lc_Rd = lc_CmdTxt.ExecuteReader

		Do While lc_Rd.Read
			m_Id = lc_Rd("Id")
			m_EmGUID = lc_Rd("EmGUID")
			m_IdCkAct = lc_Rd("IdCkAct")
			m_IdUser = CInt(lc_Rd("IdUser"))
			m_Status = lc_Rd("Status")
			m_ListPosition = lc_Rd("ListPosition")

			m_Name.Prefix = lc_Rd("Prefix")
			m_Name.First = lc_Rd("FirstName")
			m_Name.Middle = lc_Rd("MiddleName")
			m_Name.Last = lc_Rd("LastName")
			m_Name.Suffix = lc_Rd("Suffix")
			m_EmNumber = lc_Rd("EmNumber")
			m_SSAN = lc_Rd("SSAN")

			' Groups is stored as one bit string; bits 0 to 7 are unpacked into the eight Boolean
			' slots with cGen.BitCheck. Save repacks them with BitSetAs.
			Dim ls_Groups As String = lc_Rd("Groups")
			For il_Loop = 0 To 7
				m_Group(il_Loop) = cGen.BitCheck(ls_Groups, il_Loop)
			Next

			m_IdDp = lc_Rd("IdDp")
			m_PayByJob = lc_Rd("PayByJob")
			m_IdJ1 = lc_Rd("IdJ1")
			m_IdJ2 = lc_Rd("IdJ2")
			m_IdJ3 = lc_Rd("IdJ3")

			m_Address.Street1 = lc_Rd("Street1")
			m_Address.Street2 = lc_Rd("Street2")
			m_Address.City = lc_Rd("City")
			m_Address.State = lc_Rd("State")
			m_Address.PostalCode = lc_Rd("PostalCode")
			m_Address.IncludeCountry = lc_Rd("IncludeCountry")
			m_Address.Country = lc_Rd("Country")
			m_Address.UseCountryCode = lc_Rd("UseCountryCode")
			m_Address.Province = lc_Rd("Province")
			m_Address.CountryCode = lc_Rd("CountryCode")

			m_HomePhone = lc_Rd("HomePhone")
			m_SpouseName = lc_Rd("SpouseName")
			m_EmergencyPhone = lc_Rd("EmergencyPhone")
			m_ContactName = lc_Rd("ContactName")
			m_MobilePhone = lc_Rd("MobilePhone")
			m_EMailAddress = lc_Rd("EmailAddress")
			m_Sex = lc_Rd("Sex")
			m_DateOfBirth = lc_Rd("DateOfBirth")
			m_Race = lc_Rd("Race")
			m_CkMemo = lc_Rd("CkMemo")
			m_JobTitle = lc_Rd("JobTitle")
			m_Badge = lc_Rd("Badge")
			m_DateHired = lc_Rd("DateHired")
			m_DateRehired = lc_Rd("DateRehired")
			m_DateRaise = lc_Rd("DateRaise")
			m_DateEval = lc_Rd("DateEval")
			m_IsTerminated = lc_Rd("IsTerminated")
			m_DateTerminated = lc_Rd("DateTerminated")
			m_TerminationReason = lc_Rd("TerminationReason")

			m_MonthlyEmployment = lc_Rd("MonthlyEmployment")
			m_Switches = lc_Rd("Switches")
			m_Frequency = lc_Rd("Frequency")
			' Notes is trimmed on load because Save appends a space. The trim removes that space
			' and any other leading or trailing whitespace.
			m_Notes = CStr(lc_Rd("Notes")).Trim
			m_RetireAccount = lc_Rd("RetireAccount")
			m_RetireDateEligible = lc_Rd("RetireDateEligible")
			m_RetireDateEnrollment = lc_Rd("RetireDateEnrollment")
		Loop
		lc_Rd.Close()

		'Read child files------------------------------------------------------------------------------------------------
		If ab_IncludeLists = False Then GoTo aa_Exit

		'Income
		ldt_Dt.Clear()
		Dim ll_Id As Integer
		lc_CmdTxt.CommandText = "SELECT Id FROM aEmInc WHERE IdEm = " & CStr(m_Id)
		lda_Ad.SelectCommand = lc_CmdTxt
		lda_Ad.Fill(ldt_Dt)
		For Each lr_Dr In ldt_Dt.Rows
			ll_Id = lr_Dr("Id")
			' Each child class loads its own row from its Id. This list and the next two are then
			' ordered with Sort, while direct deposits and education rely on ORDER BY ListPosition
			' in their queries instead.
			m_Incentive = New Income2(ll_Id)
			m_IncAL.Add(m_Incentive)
		Next
		m_IncAL.Sort()

		'Deduction
		ldt_Dt.Clear()
		lc_CmdTxt.CommandText = "SELECT Id FROM aEmDed WHERE IdEm = " & CStr(m_Id)
		lda_Ad.SelectCommand = lc_CmdTxt
		lda_Ad.Fill(ldt_Dt)
		For Each lr_Dr In ldt_Dt.Rows
			ll_Id = lr_Dr("Id")
			m_Deduction = New EmployeeDeduction(ll_Id)
			m_DedAL.Add(m_Deduction)
		Next
		m_DedAL.Sort()

		'Leave
		ldt_Dt.Clear()
		lc_CmdTxt.CommandText = "SELECT Id FROM aEmLv WHERE IdEm =" & CStr(m_Id)
		lda_Ad.SelectCommand = lc_CmdTxt
		lda_Ad.Fill(ldt_Dt)
		For Each lr_Dr In ldt_Dt.Rows
			ll_Id = lr_Dr("Id")
			m_Leave = New EmployeeLeave(ll_Id)
			m_LvAL.Add(m_Leave)
		Next
		m_LvAL.Sort()

		'DirectDeposit
		ldt_Dt.Clear()
		lc_CmdTxt.CommandText = "SELECT Id FROM aEmDD WHERE IdEm = " & CStr(m_Id) & " ORDER BY ListPosition"
		lda_Ad.SelectCommand = lc_CmdTxt
		lda_Ad.Fill(ldt_Dt)
		For Each lr_Dr In ldt_Dt.Rows
			ll_Id = lr_Dr("Id")
			m_DirectDeposit = New DirectDepositRecord(AppSession.AppCompany.Connection, ll_Id)
			m_DDAL.Add(m_DirectDeposit)
		Next

		'Education
		ldt_Dt.Clear()
		lc_CmdTxt.CommandText = "SELECT Id FROM aEmEd WHERE IdEm = " & CStr(m_Id) & " ORDER BY ListPosition"
		lda_Ad.SelectCommand = lc_CmdTxt
		lda_Ad.Fill(ldt_Dt)
		For Each lr_Dr In ldt_Dt.Rows
			ll_Id = lr_Dr("Id")
			m_Education = New EducationRecord(ll_Id)
			m_EdAL.Add(m_Education)
		Next

aa_Exit:
	End Sub

	''' <summary>
	''' Upsert of the header row through a command builder, followed by saving every child item. An
	''' employee with Id 0 is inserted. Otherwise the existing row is fetched and changed, and
	''' Rows(0) throws if that Id no longer exists. The child saves depend on m_Id already holding
	''' the real Id, which is why they come after the identity lookup.
	''' </summary>
	Public Sub Save()
		'-----------------------------------------------------------------------------
		' Initialization
		'-----------------------------------------------------------------------------

		Dim lc_CmdTxt As OleDbCommand
		Dim lda_Ad As New OleDbDataAdapter
		Dim lcb_CmdBldr As OleDbCommandBuilder
		Dim lr_Dr As DataRow
		Dim ldt_Dt As DataTable
		Dim li_Loop As Integer

		lc_CmdTxt = New OleDbCommand
		lc_CmdTxt.Connection = AppSession.AppCompany.Connection
		lc_CmdTxt.CommandText = "SELECT TOP 1 * FROM aEm WHERE Id =" & CStr(m_Id)
		lda_Ad.SelectCommand = lc_CmdTxt
		' Builds the INSERT and UPDATE commands that lda_Ad.Update uses from the SELECT above. It
		' must exist before Update is called, even though the variable is never read.
		lcb_CmdBldr = New OleDbCommandBuilder(lda_Ad)
		ldt_Dt = New DataTable
		lda_Ad.Fill(ldt_Dt)

		If (m_Id = 0) Then
			lr_Dr = ldt_Dt.NewRow()
		Else
			lr_Dr = ldt_Dt.Rows(0)
			lr_Dr("Id") = m_Id
		End If

		'-----------------------------------------------------------------------------
		' Update Header table
		'-----------------------------------------------------------------------------
		lr_Dr("EmGUID") = m_EmGUID
		lr_Dr("IdCkAct") = m_IdCkAct
		' Stamps the user running the save, not m_IdUser, so IdUser records who last saved the
		' row.
		lr_Dr("IdUser") = AppSession.CurrentUser.Id
		lr_Dr("Status") = m_Status
		lr_Dr("ListPosition") = m_ListPosition
		lr_Dr("Prefix") = m_Name.Prefix
		lr_Dr("FirstName") = m_Name.First
		lr_Dr("MiddleName") = m_Name.Middle
		lr_Dr("LastName") = m_Name.Last
		lr_Dr("Suffix") = m_Name.Suffix
		lr_Dr("EmNumber") = m_EmNumber
		lr_Dr("SSAN") = m_SSAN

		' Packs the eight group flags into one string, starting from "FF" and setting bit i from
		' Group(i). For example, only Group(2) True gives a string where bit 2 alone is set by
		' BitSetAs.
		Dim ls_Bits As String = "FF"
		For li_Loop = 0 To 7
			ls_Bits = BitSetAs(ls_Bits, li_Loop, m_Group(li_Loop))
		Next
		lr_Dr("Groups") = ls_Bits

		lr_Dr("IdDp") = m_IdDp
		lr_Dr("PayByJob") = m_PayByJob
		lr_Dr("IdJ1") = m_IdJ1
		lr_Dr("IdJ2") = m_IdJ2
		lr_Dr("IdJ3") = m_IdJ3

		lr_Dr("Street1") = m_Address.Street1
		lr_Dr("Street2") = m_Address.Street2
		lr_Dr("City") = m_Address.City
		lr_Dr("State") = m_Address.State
		lr_Dr("Postalcode") = m_Address.PostalCode
		lr_Dr("IncludeCountry") = m_Address.IncludeCountry
		lr_Dr("Country") = m_Address.Country
		lr_Dr("UseCountryCode") = m_Address.UseCountryCode
		lr_Dr("Province") = m_Address.Province
		lr_Dr("CountryCode") = m_Address.CountryCode

		lr_Dr("HomePhone") = m_HomePhone
		lr_Dr("SpouseName") = m_SpouseName
		lr_Dr("EmergencyPhone") = m_EmergencyPhone
		lr_Dr("ContactName") = m_ContactName
		lr_Dr("MobilePhone") = m_MobilePhone
		lr_Dr("EMailAddress") = m_EMailAddress
		lr_Dr("Sex") = m_Sex
		lr_Dr("DateOfBirth") = m_DateOfBirth
		lr_Dr("Race") = m_Race
		lr_Dr("CkMemo") = m_CkMemo
		lr_Dr("JobTitle") = m_JobTitle
		lr_Dr("Badge") = m_Badge
		lr_Dr("DateHired") = m_DateHired
		lr_Dr("DateRehired") = m_DateRehired
		lr_Dr("DateRaise") = m_DateRaise
		lr_Dr("DateEval") = m_DateEval
		lr_Dr("IsTerminated") = m_IsTerminated
		lr_Dr("DateTerminated") = m_DateTerminated
		lr_Dr("TerminationReason") = m_TerminationReason

		lr_Dr("MonthlyEmployment") = m_MonthlyEmployment
		lr_Dr("Switches") = m_Switches
		lr_Dr("Frequency") = m_Frequency
		' A space is appended to Notes on every save, and the Id-based constructor trims it on
		' load, so the round trip returns the text the user entered.
		lr_Dr("Notes") = m_Notes & " "
		lr_Dr("RetireAccount") = m_RetireAccount
		lr_Dr("RetireDateEligible") = m_RetireDateEligible
		lr_Dr("RetireDateEnrollment") = m_RetireDateEnrollment

		' Only a new row has to be attached to the table. An existing row is already in it, and
		' the field assignments above have marked it modified.
		If m_Id = 0 Then ldt_Dt.Rows.Add(lr_Dr)
		lda_Ad.Update(ldt_Dt)
		'--------------------------------
		' Get last identity inserted
		'--------------------------------
		If (m_Id = 0) Then
			' @@IDENTITY gives the last identity value generated on this connection, so it must
			' run right after the insert and on the same connection. Any insert done in between
			' would change the answer.
			lc_CmdTxt.CommandText = "SELECT @@IDENTITY as IdNew FROM aEM"
			m_Id = lc_CmdTxt.ExecuteScalar
		End If

		'-----------------------------------------------------------------------------
		' Update child tables
		'-----------------------------------------------------------------------------
		SaveIncomeItems(AppSession.AppCompany.Connection)

		' For Each reuses the m_ fields as loop variables. Each child gets the header Id before
		' its own save, which is how items built with IdEm 0 in the new-employee constructor
		' become linked.
		For Each m_Deduction In m_DedAL
			m_Deduction.IdEm = m_Id
			m_Deduction.SaveDeduction()
		Next
		For Each m_Leave In m_LvAL
			m_Leave.IdEm = m_Id
			m_Leave.Save()
		Next
		For Each m_DirectDeposit In m_DDAL
			m_DirectDeposit.IdEm = m_Id
			m_DirectDeposit.Save()
		Next
		For Each m_Education In m_EdAL
			m_Education.IdEm = m_Id
			m_Education.SaveEducation()
		Next

		If m_CustomAvailable Then SaveCustomFields() 'Update Custom if any
	End Sub

	''' <summary>
	''' Stamps the header Id onto each income item and saves it. The connection argument is not
	''' used; each Income2 saves on its own.
	''' </summary>
	Public Sub SaveIncomeItems(ByRef ai_CN As OleDbConnection)

		'Income
		For Each m_Incentive In m_IncAL
			m_Incentive.IdEm = m_Id
			m_Incentive.Save()
		Next
	End Sub

	''' <summary>
	''' True when the employee has no aPy rows with Active status. Payments with any other status
	''' are not counted, so an employee with only such payments still returns True.
	''' </summary>
	Public Function HasNoPayments() As Boolean

		Dim lc_CmdTxt As New OleDbCommand
		lc_CmdTxt.Connection = AppSession.AppCompany.Connection
		lc_CmdTxt.CommandText = "SELECT COUNT(*) AS Total FROM aPy " &
										"WHERE IdEm = " & CStr(m_Id) & " " &
										"AND Status = " & cEnum.Status.Active
		If CInt(lc_CmdTxt.ExecuteScalar) > 0 Then
			Return False
		Else
			Return True
		End If
	End Function

	''' <summary>
	''' Removes only the aEm header row. Child rows in aEmInc, aEmDed, aEmLv, aEmDD, aEmEd and
	''' aEmCustom are not touched by this method.
	''' </summary>
	Public Sub Delete()
		Dim lc_CmdTxt As New OleDbCommand
		'--------------------------------
		' Delete Header row
		'--------------------------------
		lc_CmdTxt.CommandText = "DELETE FROM aEm WHERE Id =" & CStr(m_Id)
		lc_CmdTxt.Connection = AppSession.AppCompany.Connection
		lc_CmdTxt.ExecuteNonQuery()
	End Sub

	''' <summary>
	''' Reads the employee's aEmCustom row into the eight custom fields and marks them available.
	''' Availability is set even when no row exists; the fields then stay empty strings, and a later
	''' Save creates the row.
	''' </summary>
	Public Sub LoadCustomFields()
		Dim lc_CmdTxt As New OleDbCommand

		lc_CmdTxt.Connection = AppSession.AppCompany.Connection

		lc_CmdTxt.CommandText = "SELECT * FROM aEmCustom WHERE IdEm = " & CStr(m_Id)
		Dim lc_Rd As OleDbDataReader = lc_CmdTxt.ExecuteReader

		Do While lc_Rd.Read
			m_Custom0 = lc_Rd("Custom0")
			m_Custom1 = lc_Rd("Custom1")
			m_Custom2 = lc_Rd("Custom2")
			m_Custom3 = lc_Rd("Custom3")
			m_Custom4 = lc_Rd("Custom4")
			m_Custom5 = lc_Rd("Custom5")
			m_Custom6 = lc_Rd("Custom6")
			m_Custom7 = lc_Rd("Custom7")
		Loop
		lc_Rd.Close()

		m_CustomAvailable = True

	End Sub

	''' <summary>
	''' Reads one custom column by index, building the column name as "Custom" plus the index. For
	''' example, index 3 reads Custom3. The query runs once for the DBNull test and again for the
	''' value. A database null gives "". If the employee has no aEmCustom row, ExecuteScalar returns
	''' Nothing, which passes the DBNull test and comes back as Nothing.
	''' </summary>
	Public Shared Function GetCustomValue(ByVal ai_IdEm As Integer, ByVal ai_Index As Integer) As String
		Dim lc_CmdTxt As New OleDbCommand
		lc_CmdTxt.Connection = AppSession.AppCompany.Connection

		lc_CmdTxt.CommandText = "SELECT Custom" & CStr(ai_Index) & " FROM aEmCustom " &
										"WHERE IdEm = " & CStr(ai_IdEm)

		If IsDBNull(lc_CmdTxt.ExecuteScalar) = False Then
			Return lc_CmdTxt.ExecuteScalar
		Else
			Return ""
		End If

	End Function

	''' <summary>
	''' Upsert of the single aEmCustom row keyed by IdEm. A new row is added when none exists;
	''' otherwise the first row is overwritten. Called from Save only after LoadCustomFields has
	''' run.
	''' </summary>
	Private Sub SaveCustomFields()
		Dim lc_CmdTxt As New OleDbCommand

		lc_CmdTxt.Connection = AppSession.AppCompany.Connection

		lc_CmdTxt.CommandText = "SELECT TOP 1 * FROM aEmCustom " &
										"WHERE IdEm =" & CStr(m_Id)

		Dim lda_Ad As New OleDbDataAdapter
		lda_Ad.SelectCommand = lc_CmdTxt
		Dim lcb_CmdBldr As New OleDbCommandBuilder(lda_Ad)
		Dim lr_Dr As DataRow
		Dim ldt_Dt As New DataTable
		lda_Ad.Fill(ldt_Dt)

		If ldt_Dt.Rows.Count = 0 Then
			lr_Dr = ldt_Dt.NewRow()
		Else
			lr_Dr = ldt_Dt.Rows(0)
		End If

		lr_Dr("IdEm") = m_Id
		lr_Dr("Custom0") = m_Custom0
		lr_Dr("Custom1") = m_Custom1
		lr_Dr("Custom2") = m_Custom2
		lr_Dr("Custom3") = m_Custom3
		lr_Dr("Custom4") = m_Custom4
		lr_Dr("Custom5") = m_Custom5
		lr_Dr("Custom6") = m_Custom6
		lr_Dr("Custom7") = m_Custom7
		If ldt_Dt.Rows.Count = 0 Then ldt_Dt.Rows.Add(lr_Dr)
		lda_Ad.Update(ldt_Dt)
	End Sub

	''' <summary>
	''' Finds the active employee with the given SSAN through a bound parameter. Non-active
	''' employees are ignored. If several active rows match, the last one read wins. When none
	''' match, Id stays 0, the other fields keep their defaults and SSAN echoes the input, so
	''' callers should test Id.
	''' </summary>
	Public Shared Function FindForPayrollImport(ByVal as_SSAN As String) As EmPayrollImportType
		Dim lc_CmdTxt As New OleDbCommand

		lc_CmdTxt.Connection = AppSession.AppCompany.Connection
		lc_CmdTxt.CommandText = "SELECT Id, IdDp, Status, PayByJob, Frequency FROM aEm " &
										"WHERE Status = " & cEnum.Status.Active & " " &
										"AND SSAN = ?"
		lc_CmdTxt.Parameters.AddWithValue("@SSAN", If(as_SSAN, ""))
		Dim lc_Rd As OleDbDataReader = lc_CmdTxt.ExecuteReader
		Dim l_Em As EmPayrollImportType
		l_Em.Id = 0
		l_Em.SSAN = as_SSAN
		Do While lc_Rd.Read
			l_Em.Id = lc_Rd("Id")
			l_Em.IdDp = lc_Rd("IdDp")
			l_Em.Status = lc_Rd("Status")
			l_Em.PayByJob = lc_Rd("PayByJob")
			l_Em.Frequency = lc_Rd("Frequency")
		Loop
		lc_Rd.Close()
		Return l_Em
	End Function

	''' <summary>
	''' Returns the first matching Id regardless of status. With no match, ExecuteScalar gives
	''' Nothing, which is not DBNull; converting Nothing to Integer yields 0, so 0 also means not
	''' found.
	''' </summary>
	Public Shared Function GetIdBySsan(ByVal as_SSAN As String) As Integer
		Dim lc_CmdTxt As New OleDbCommand

		lc_CmdTxt.Connection = AppSession.AppCompany.Connection
		lc_CmdTxt.CommandText = "SELECT Id FROM aEm " &
										"WHERE SSAN = ?"
		lc_CmdTxt.Parameters.AddWithValue("@SSAN", If(as_SSAN, ""))
		If IsDBNull(lc_CmdTxt.ExecuteScalar) = True Then
			Return 0
		Else
			Return lc_CmdTxt.ExecuteScalar
		End If
	End Function

	''' <summary>
	''' Formats the stored name parts through cGen.FormatName with the requested format. It assumes
	''' the row exists: with no match, Read returns False and reading the columns throws.
	''' </summary>
	Public Shared Function GetFormattedName(
													  ByVal ai_Id As Integer,
													  ByVal ae_FormatName As cEnum.FormatName) As String

		Dim lc_CmdTxt As New OleDbCommand()
		lc_CmdTxt.Connection = AppSession.AppCompany.Connection
		lc_CmdTxt.CommandText = "SELECT Prefix, FirstName, MiddleName, LastName, Suffix " &
										"FROM aEm " &
										"WHERE Id = " & CStr(ai_Id)
		Dim lc_Rd As OleDbDataReader
		lc_Rd = lc_CmdTxt.ExecuteReader
		lc_Rd.Read()

		Dim ls_Name As String = cGen.FormatName(
			ae_FormatName,
			lc_Rd("FirstName"),
			lc_Rd("MiddleName"),
			lc_Rd("LastName"),
			lc_Rd("Prefix"),
			lc_Rd("Suffix"))
		lc_Rd.Close()

		Return ls_Name
	End Function

	''' <summary>
	''' A missing employee gives Nothing from ExecuteScalar, which converts to 0 for the Integer
	''' result.
	''' </summary>
	Public Shared Function GetListPosition(ByVal ai_Id As Integer) As Integer
		Dim lc_CmdTxt As New OleDbCommand

		lc_CmdTxt.Connection = AppSession.AppCompany.Connection
		lc_CmdTxt.CommandText = "SELECT ListPosition FROM aEm " &
										"WHERE Id = " & CStr(ai_Id)
		Dim li_ListPosition As Integer = lc_CmdTxt.ExecuteScalar()

		Return li_ListPosition
	End Function

	''' <summary>
	''' Latest PayDate among Active payments only. MAX over no rows returns DBNull, which maps to
	''' 1/1/1753, the same date the constructors use for unset dates.
	''' </summary>
	Public Shared Function GetLastPayDate(ByVal ai_Id As Integer) As Date

		Dim lc_CmdTxt As New OleDbCommand()
		lc_CmdTxt.Connection = AppSession.AppCompany.Connection
		lc_CmdTxt.CommandText = "SELECT MAX(PayDate) as LastDate " &
										"FROM aPy " &
										"WHERE IdEm = " & CStr(ai_Id) & " " &
										"AND Status = " & cEnum.Status.Active
		If IsDBNull(lc_CmdTxt.ExecuteScalar) = True Then
			Return #1/1/1753#
		Else
			Return lc_CmdTxt.ExecuteScalar
		End If
	End Function

	''' <summary>
	''' Two queries: a count to tell a missing row apart, then the stored Status. _Missing is never
	''' read from the table; it only signals that no row exists.
	''' </summary>
	Public Shared Function GetStatus(ByVal ai_Id As Integer) As cEnum.Status
		'Returns cEnum.Status._Missing if Em record not found

		Dim lc_CmdTxt As New OleDbCommand
		lc_CmdTxt.Connection = AppSession.AppCompany.Connection
		lc_CmdTxt.CommandText = "SELECT Count(*) FROM aEm " &
										"WHERE Id = " & CStr(ai_Id)
		If CInt(lc_CmdTxt.ExecuteScalar) = 0 Then Return cEnum.Status._Missing

		lc_CmdTxt.CommandText = "SELECT Status FROM aEm " &
										"WHERE Id = " & CStr(ai_Id)
		Return lc_CmdTxt.ExecuteScalar
	End Function

	''' <summary>
	''' Unpacks bits 0 to 7 of the stored Groups string into a new eight-element array, the same
	''' decoding the constructors use.
	''' </summary>
	Public Shared Function GetGroups(ByVal ai_Id As Integer) As Boolean()
		Dim lc_Group(7) As Boolean
		Dim il_Loop As Integer
		Dim lc_CmdTxt As New OleDbCommand
		lc_CmdTxt.Connection = AppSession.AppCompany.Connection
		lc_CmdTxt.CommandText = "SELECT Groups FROM aEm " &
										"WHERE Id = " & CStr(ai_Id)
		Dim ls_Groups As String = lc_CmdTxt.ExecuteScalar
		For il_Loop = 0 To 7
			lc_Group(il_Loop) = cGen.BitCheck(ls_Groups, il_Loop)
		Next
		Return lc_Group
	End Function


	Public Property Id() As Integer
		Get
			Return m_Id
		End Get
		Set(ByVal Value As Integer)
			m_Id = Value
		End Set
	End Property
	Public Property EmGUID() As String
		Get
			Return m_EmGUID
		End Get
		Set(ByVal Value As String)
			m_EmGUID = Value
		End Set
	End Property
	Public Property IdCkAct() As Integer
		Get
			Return m_IdCkAct
		End Get
		Set(ByVal Value As Integer)
			m_IdCkAct = Value
		End Set
	End Property
	Public Property IdUser() As Integer
		Get
			Return m_IdUser
		End Get
		Set(ByVal Value As Integer)
			m_IdUser = Value
		End Set
	End Property
	Public Property Status() As cEnum.Status
		Get
			Return m_Status
		End Get
		Set(ByVal Value As cEnum.Status)
			m_Status = Value
		End Set
	End Property
	Public Property ListPosition() As Integer
		Get
			Return m_ListPosition
		End Get
		Set(ByVal Value As Integer)
			m_ListPosition = Value
		End Set
	End Property
	''' <summary>
	''' Returns the live cName object, so changes made through it go straight into what Save writes.
	''' </summary>
	Public Property Name() As cName
		Get
			Return m_Name
		End Get
		Set(ByVal Value As cName)
			m_Name = Value
		End Set
	End Property
	Public Property EmNumber() As String
		Get
			Return m_EmNumber
		End Get
		Set(ByVal Value As String)
			m_EmNumber = Value
		End Set
	End Property
	Public Property SSAN() As String
		Get
			Return m_SSAN
		End Get
		Set(ByVal Value As String)
			m_SSAN = Value
		End Set
	End Property
	''' <summary>
	''' Masks an 11-character SSAN down to its last four characters. For example, "123-45-6789"
	''' becomes "xxx-xx-6789", since Substring(7, 4) starts after the second dash. Any other length
	''' is returned unmasked.
	''' </summary>
	Public ReadOnly Property SSAN_Last4() As String
		Get
			If m_SSAN.Length = 11 Then
				Return "xxx-xx-" & m_SSAN.Substring(7, 4)
			Else
				Return m_SSAN
			End If
		End Get
	End Property
	''' <summary>
	''' Index must be 0 to 7; anything else throws from the array.
	''' </summary>
	Public Property Group(ByVal Index As Integer) As Boolean
		Get
			Return m_Group(Index)
		End Get
		Set(ByVal Value As Boolean)
			m_Group(Index) = Value
		End Set
	End Property
	''' <summary>
	''' Hands out and replaces the array itself, not a copy. A replacement should have eight
	''' elements, because Save reads indexes 0 through 7.
	''' </summary>
	Public Property Group() As Boolean()
		Get
			Return m_Group
		End Get
		Set(ByVal Value As Boolean())
			m_Group = Value
		End Set
	End Property
	Public Property Switches() As String
		Get
			Return m_Switches
		End Get
		Set(ByVal Value As String)
			m_Switches = Value
		End Set
	End Property
	Public Property Frequency() As cEnum.Frequency
		Get
			Return m_Frequency
		End Get
		Set(ByVal Value As cEnum.Frequency)
			m_Frequency = Value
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

	Public Property Notes() As String
		Get
			Return m_Notes
		End Get
		Set(ByVal Value As String)
			m_Notes = Value
		End Set
	End Property
	Public Property Address() As cAddress
		Get
			Return m_Address
		End Get
		Set(ByVal Value As cAddress)
			m_Address = Value
		End Set
	End Property
	Public Property HomePhone() As String
		Get
			Return m_HomePhone
		End Get
		Set(ByVal Value As String)
			m_HomePhone = Value
		End Set
	End Property
	Public Property SpouseName() As String
		Get
			Return m_SpouseName
		End Get
		Set(ByVal Value As String)
			m_SpouseName = Value
		End Set
	End Property
	Public Property EmergencyPhone() As String
		Get
			Return m_EmergencyPhone
		End Get
		Set(ByVal Value As String)
			m_EmergencyPhone = Value
		End Set
	End Property
	Public Property ContactName() As String
		Get
			Return m_ContactName
		End Get
		Set(ByVal Value As String)
			m_ContactName = Value
		End Set
	End Property
	Public Property MobilePhone() As String
		Get
			Return m_MobilePhone
		End Get
		Set(ByVal Value As String)
			m_MobilePhone = Value
		End Set
	End Property
	Public Property EMailAddress() As String
		Get
			Return m_EMailAddress
		End Get
		Set(ByVal Value As String)
			m_EMailAddress = Value
		End Set
	End Property
	Public Property Sex() As String
		Get
			Return m_Sex
		End Get
		Set(ByVal Value As String)
			m_Sex = Value
		End Set
	End Property
	Public Property DateOfBirth() As Date
		Get
			Return m_DateOfBirth
		End Get
		Set(ByVal Value As Date)
			m_DateOfBirth = Value
		End Set
	End Property
	Public Property Race() As String
		Get
			Return m_Race
		End Get
		Set(ByVal Value As String)
			m_Race = Value
		End Set
	End Property
	Public Property CkMemo() As String
		Get
			Return m_CkMemo
		End Get
		Set(ByVal Value As String)
			m_CkMemo = Value
		End Set
	End Property
	''' <summary>
	''' Read-only: only LoadCustomFields can turn it on, which is what lets Save skip the custom row
	''' safely.
	''' </summary>
	Public ReadOnly Property CustomAvailable() As Boolean
		Get
			Return m_CustomAvailable
		End Get
	End Property
	Public Property Custom0() As String
		Get
			Return m_Custom0
		End Get
		Set(ByVal Value As String)
			m_Custom0 = Value
		End Set
	End Property
	Public Property Custom1() As String
		Get
			Return m_Custom1
		End Get
		Set(ByVal Value As String)
			m_Custom1 = Value
		End Set
	End Property
	Public Property Custom2() As String
		Get
			Return m_Custom2
		End Get
		Set(ByVal Value As String)
			m_Custom2 = Value
		End Set
	End Property
	Public Property Custom3() As String
		Get
			Return m_Custom3
		End Get
		Set(ByVal Value As String)
			m_Custom3 = Value
		End Set
	End Property
	Public Property Custom4() As String
		Get
			Return m_Custom4
		End Get
		Set(ByVal Value As String)
			m_Custom4 = Value
		End Set
	End Property
	Public Property Custom5() As String
		Get
			Return m_Custom5
		End Get
		Set(ByVal Value As String)
			m_Custom5 = Value
		End Set
	End Property
	Public Property Custom6() As String
		Get
			Return m_Custom6
		End Get
		Set(ByVal Value As String)
			m_Custom6 = Value
		End Set
	End Property
	Public Property Custom7() As String
		Get
			Return m_Custom7
		End Get
		Set(ByVal Value As String)
			m_Custom7 = Value
		End Set
	End Property
	Public Property JobTitle() As String
		Get
			Return m_JobTitle
		End Get
		Set(ByVal Value As String)
			m_JobTitle = Value
		End Set
	End Property
	Public Property Badge() As String
		Get
			Return m_Badge
		End Get
		Set(ByVal Value As String)
			m_Badge = Value
		End Set
	End Property
	Public Property DateHired() As Date
		Get
			Return m_DateHired
		End Get
		Set(ByVal Value As Date)
			m_DateHired = Value
		End Set
	End Property
	Public Property DateRehired() As Date
		Get
			Return m_DateRehired
		End Get
		Set(ByVal Value As Date)
			m_DateRehired = Value
		End Set
	End Property
	Public Property DateRaise() As Date
		Get
			Return m_DateRaise
		End Get
		Set(ByVal Value As Date)
			m_DateRaise = Value
		End Set
	End Property
	Public Property DateEval() As Date
		Get
			Return m_DateEval
		End Get
		Set(ByVal Value As Date)
			m_DateEval = Value
		End Set
	End Property
	Public Property IsTerminated() As Boolean
		Get
			Return m_IsTerminated
		End Get
		Set(ByVal Value As Boolean)
			m_IsTerminated = Value
		End Set
	End Property
	Public Property DateTerminated() As Date
		Get
			Return m_DateTerminated
		End Get
		Set(ByVal Value As Date)
			m_DateTerminated = Value
		End Set
	End Property
	Public Property TerminationReason() As String
		Get
			Return m_TerminationReason
		End Get
		Set(ByVal Value As String)
			m_TerminationReason = Value
		End Set
	End Property

	Public Property MonthlyEmployment() As String
		Get
			Return m_MonthlyEmployment
		End Get
		Set(ByVal Value As String)
			m_MonthlyEmployment = Value
		End Set
	End Property
	Public Property RetireAccount() As String
		Get
			Return m_RetireAccount
		End Get
		Set(ByVal Value As String)
			m_RetireAccount = Value
		End Set
	End Property
	Public Property RetireDateEligible() As Date
		Get
			Return m_RetireDateEligible
		End Get
		Set(ByVal Value As Date)
			m_RetireDateEligible = Value
		End Set
	End Property
	Public Property RetireDateEnrollment() As Date
		Get
			Return m_RetireDateEnrollment
		End Get
		Set(ByVal Value As Date)
			m_RetireDateEnrollment = Value
		End Set
	End Property


	''' <summary>
	''' Friend, unlike the other collections, because IncomeList is not public. Replacing any of
	''' these lists replaces what Save will write, since Save iterates whatever list the field
	''' holds.
	''' </summary>
	Friend Property IncAL() As IncomeList
		Get
			Return m_IncAL
		End Get
		Set(ByVal Value As IncomeList)
			m_IncAL = Value
		End Set
	End Property
	Public Property DedAL() As ArrayList
		Get
			Return m_DedAL
		End Get
		Set(ByVal Value As ArrayList)
			m_DedAL = Value
		End Set
	End Property
	Public Property LvAL() As ArrayList
		Get
			Return m_LvAL
		End Get
		Set(ByVal Value As ArrayList)
			m_LvAL = Value
		End Set
	End Property
	Public Property DDAL() As ArrayList
		Get
			Return m_DDAL
		End Get
		Set(ByVal Value As ArrayList)
			m_DDAL = Value
		End Set
	End Property
	Public Property EdAL() As ArrayList
		Get
			Return m_EdAL
		End Get
		Set(ByVal Value As ArrayList)
			m_EdAL = Value
		End Set
	End Property
End Class
End Namespace
