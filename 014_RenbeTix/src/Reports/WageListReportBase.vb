' Builds the XML body of state unemployment wage-list reports for the derived report classes.
' LoadEmployees must run first: it chooses an employee query from the report identifier and fills
' _employees, and for one report it also stores three deduction Ids that ComputeWageTotals later
' reads. WriteWageListPages walks _employees and calls ComputeWageTotals once per employee to sum
' wages, weeks, hours, tips and withholding from the company database. It writes Employee elements
' into numbered Page elements, each with page totals, and ends with a grand-total section.
' AddTaxStateElement, AddEmployeeCounts and AddUiData each add one more section to the same
' Document, driven by State2, MaxRows and the Include and Round flags that subclasses set.
#Region " Imports "

Imports System.Xml
Imports VB = Microsoft.VisualBasic
Imports System.Xml.XPath
Imports N09_In.Extensions
Imports N09_Cn.Extensions
Imports RenbeTix
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

#End Region

Namespace Reports

#Region " Data Structures "

''' <summary>
''' MustInherit: derived report classes supply Identifier2, State2, the period dates, MaxRows and
''' Document through ReportBase, and set the fields below before calling the protected methods.
''' </summary>
Friend MustInherit Class WageListReportBase : Inherits ReportBase

#Region " Member Variables "

#Region "        Data Structures "

    ''' <summary>
    ''' One employee row as LoadEmployees reads it. DateHired holds the later of the hire and rehire
    ''' dates. MonthlyEmployment and Switches are bit strings tested with cGen.BitCheck.
    ''' </summary>
    Protected Structure EmItemType

        Dim IdEm As Integer
        Dim Prefix As String
        Dim FirstName As String
        Dim MiddleName As String
        Dim LastName As String
        Dim Suffix As String
        Dim SSAN As String
        Dim Address As cAddress
        Dim Sex As String
        Dim DateHired As Date
        Dim DateTerminated As Date
        ''' <summary>
        ''' Bits MaxRows*3+1 to MaxRows*3+3 mark the three months that AddEmployeeCounts counts and
        ''' that WriteWageListPages writes as Month1 to Month3.
        ''' </summary>
        Dim MonthlyEmployment As String
        ''' <summary>
        ''' Bit 3 is written as Officer, bit 5 as Family and bit 6 as Seasonal.
        ''' </summary>
        Dim Switches As String
        Dim DateofBirth As Date
        Dim JobTitle As String
    End Structure

    ''' <summary>
    ''' Per-employee results of ComputeWageTotals for the report period; every numeric field starts
    ''' at zero and accumulates over the pays that carry the UI deduction.
    ''' </summary>
    Public Structure WageListDataType
        Public TotalWages As Decimal
        ''' <summary>
        ''' TotalWages minus TaxableWages minus ExemptWages, floored at zero.
        ''' </summary>
        Public ExcessWages As Decimal
        Public SubjectWages As Decimal
        ''' <summary>
        ''' SubjectWages minus TaxableWages, floored at zero.
        ''' </summary>
        Public ExcessSubjectWages As Decimal
        Public TaxableWages As Decimal
        Public ExemptWages As Decimal
        Public Hours As Decimal
        Public Weeks As Decimal
        Public UIRate As Decimal
        Public UITotalTax As Decimal
        ''' <summary>
        ''' Sum of Pot over matched withholding rows whose deduction IsPaired; WHAmount sums Amount
        ''' over every matched row.
        ''' </summary>
        Public WHPot As Decimal
        Public WHAmount As Decimal
        Public Tips As Decimal
        ''' <summary>
        ''' Rate and IsSalary are filled only when State2 is VT, from the hourly rate with the most
        ''' hours.
        ''' </summary>
        Public Rate As Decimal
        Public IsSalary As Boolean
    End Structure

#End Region

#Region "        Variables "

    ''' <summary>
    ''' Holds boxed EmItemType values in query order; it stays Nothing until LoadEmployees runs, and
    ''' every method here that walks it depends on that call.
    ''' </summary>
    Protected _employees As ArrayList
    ''' <summary>
    ''' Employees per Page element: the page numbered firstPage closes at FirstPageEmployeeLimit and
    ''' later pages close at OtherPageEmployeeLimit. A limit of 0 or 1 yields one employee per page,
    ''' because the check runs after the count has reached 1.
    ''' </summary>
    Protected FirstPageEmployeeLimit As Integer
    Protected OtherPageEmployeeLimit As Integer
    ''' <summary>
    ''' Each Include flag switches one optional element in WriteWageListPages; all start False, so a
    ''' subclass must set the ones its form needs before calling it.
    ''' </summary>
    Protected IncludeAddress As Boolean = False
    Protected IncludeFamily As Boolean = False
    Protected IncludeSuffix As Boolean = False
    Protected IncludeSeasonal As Boolean = False
    Protected IncludeSex As Boolean = False
    Protected IncludeOfficer As Boolean = False
    Protected IncludeJobTitle As Boolean = False
    Protected IncludeMonthlyEmployment As Boolean = False
    ''' <summary>
    ''' RoundUiData rounds the wage amounts in AddUiData to the penny.
    ''' </summary>
    Protected RoundUiData As Boolean = False
    ''' <summary>
    ''' RoundUiWages rounds the amounts written per employee and the UIWages page and grand totals.
    ''' RoundPageTotals and RoundGrandTotals decide whether rounded or raw SubjectWages feed those
    ''' totals.
    ''' </summary>
    Protected RoundUiWages As Boolean = False
    Protected RoundPageTotals As Boolean = False
    Protected RoundGrandTotals As Boolean = False
    Protected IncludeHours As Boolean = False
    Protected IncludeWeeks As Boolean = False
    Protected IncludeTaxableWages As Boolean = False
    Protected IncludeWithholding As Boolean = False
    Protected IncludeWithholdingWages As Boolean = False
    Protected IncludeDateHired As Boolean = False
    Protected IncludeDateTerminated As Boolean = False
    Protected IncludeExcessWages As Boolean = False
    Protected IncludeExemptWages As Boolean = False
    Protected IncludeTips As Boolean = False
    Protected IncludeDateOfBirth As Boolean = False
    Protected IncludeReserved As Boolean = False
    Protected IncludeReservedFlag As Boolean = False
    ' Settings some reports set and nothing reads yet.
    Protected IsMultiQuarter As Boolean
    Protected IsFormLayout As Boolean
    Protected UsePrePageNumbering As Boolean
    Protected IsAlwaysAvailable As Boolean

    ''' <summary>
    ''' Set only by LoadEmployees for DownloadTXProwage and read by that report's employee and
    ''' withholding queries; for every other report they stay 0.
    ''' </summary>
    Private _unionCityDedId As Integer = 0
    Private _cityWageTaxDedId As Integer = 0
    Private _yWageTaxDedId As Integer = 0

#End Region

#End Region

#Region " Event Handlers "

    ''' <summary>
    ''' Opens the processing form for this report identifier and the built Document as a child
    ''' window of the session's primary MDI form.
    ''' </summary>
    Private Sub OnClickMagMedia() Handles bf_Display.ClickMagMedia
        Dim processForm As New frmMM_XX_Process(Me.Identifier2, Me.Document)
        processForm.MdiParent = AppState.Session2.fPrimary
        processForm.Show()
    End Sub

#End Region

#Region " Private Functions "

    ''' <summary>
    ''' Fills _employees from one of four SQL queries chosen by Identifier2, all run on the shared
    ''' CompanyFormats command. Each query joins employees to actual pays and their deduction rows,
    ''' and DISTINCT keeps one row per employee even when several pays match. An employee is listed
    ''' only if at least one matching deduction row exists.
    ''' </summary>
    Protected Sub LoadEmployees()

        Dim reader As OleDb.OleDbDataReader
        Dim hiredDate As DateTime
        Dim rehiredDate As DateTime
        Dim ficaDedId As Integer
        Dim uiDedId As Integer
        Dim item As EmItemType

        ' Report 1307 finds its UI deduction by a different anchor than the state UI anchor every
        ' other report uses.
        Select Case Me.Identifier2
            Case 1307
                uiDedId = RenbeTix.Deduction.FindIdByAnchor(290, Me.State2)
            Case Else
                uiDedId = RenbeTix.Deduction.FindIdByAnchor(DedAnchor.StateUI, Me.State2)
        End Select

        If Me.Identifier2 = cEnum.RpIdentifier.AK_WSR OrElse Me.Identifier2 = cEnum.RpIdentifier.NY_RS Then

            ' When no row matches, ExecuteScalar returns Nothing and CInt turns it into 0, so the
            ' withholding filter then matches no deduction instead of failing.
            AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT IdHook FROM aCoDed WHERE Anchor = " & CInt(DedAnchor.State) & " AND TaxState = ?"
            ' Cleared first so that a parameter left by an earlier use of the shared command
            ' cannot bind to this placeholder.
            AppState.Session2.CompanyFormats.Cmd.Parameters.Clear()
            ' When State2 is Nothing, an empty string is bound instead, so the parameter value is
            ' never null.
            AppState.Session2.CompanyFormats.Cmd.Parameters.AddWithValue("TaxState", If(Me.State2, ""))
            ficaDedId = CInt(AppState.Session2.CompanyFormats.Cmd.ExecuteScalar())
            ' Cleared again because every later query on this shared command is built by
            ' concatenation and has no placeholder to fill.
            AppState.Session2.CompanyFormats.Cmd.Parameters.Clear()

        ElseIf Me.Identifier2 = cEnum.RpIdentifier.DownloadTXProwage Then

            ' Same withholding lookup as above. This report also looks up three NY deductions whose Ids
            ' feed both the employee filter and the withholding query.
            AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT IdHook FROM aCoDed WHERE Anchor = " & CInt(DedAnchor.State) & " AND TaxState = ?"
            AppState.Session2.CompanyFormats.Cmd.Parameters.Clear()
            AppState.Session2.CompanyFormats.Cmd.Parameters.AddWithValue("TaxState", If(Me.State2, ""))
            ficaDedId = CInt(AppState.Session2.CompanyFormats.Cmd.ExecuteScalar())
            AppState.Session2.CompanyFormats.Cmd.Parameters.Clear()

            'Union City
            Me._unionCityDedId = RenbeTix.Deduction.FindIdByAnchor(DedAnchor.Union_City, "NY")
            'Cities
            Me._cityWageTaxDedId = RenbeTix.Deduction.FindIdByAnchor(DedAnchor.NYCWage_Tax, "NY")
            ' All three lookups use the NY state code, whatever State2 is.
            Me._yWageTaxDedId = RenbeTix.Deduction.FindIdByAnchor(DedAnchor.YWage_Tax, "NY")

        End If

        ' AK_WSR and NY_RS list anyone paid with either the UI or the withholding deduction in the
        ' period, in ListPosition order.
        If Me.Identifier2 = cEnum.RpIdentifier.AK_WSR Or Me.Identifier2 = cEnum.RpIdentifier.NY_RS Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT DISTINCT aEm.Id, " & _
               "Prefix, LastName, FirstName, MiddleName, Suffix, SSAN, Sex, DateHired, DateRehired, DateTerminated, Street1, Street2, City, State, PostalCode, " & _
               "DateOfBirth, JobTitle, IncludeCountry, Country, UseCountryCode, CountryCode, Province, MonthlyEmployment, aEm.Switches, aEm.ListPosition " & _
               "FROM (aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm) INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy " & _
               "WHERE aPy.Status = " & PayStatus.Actual & _
               " AND aPy.PayDate BETWEEN #" & cGen.SqlDate(Me.DateStart2) & "# AND #" & cGen.SqlDate(Me.DateEnd2) & "# " & _
               "AND (aPyDed.IdCoDed = " & uiDedId & " OR aPyDed.IdCoDed = " & ficaDedId & ") " & _
               "ORDER BY aEm.ListPosition"
        ElseIf Me.Identifier2 = cEnum.RpIdentifier.IL_UIwl_LITE Or Me.Identifier2 = cEnum.RpIdentifier.OH_UIC Then
            ' For these two reports only UI-deduction pays qualify, and the list is ordered by
            ' SSAN instead of ListPosition.
            AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT DISTINCT aEm.Id, " & _
               "Prefix, LastName, FirstName, MiddleName, Suffix, SSAN, Sex, DateHired, DateRehired, DateTerminated, Street1, Street2, City, State, PostalCode, " & _
               "DateOfBirth, JobTitle, IncludeCountry, Country, UseCountryCode, CountryCode, Province, MonthlyEmployment, aEm.Switches, aEm.ListPosition " & _
               "FROM (aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm) INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy " & _
               "WHERE aPy.Status = " & PayStatus.Actual & _
               " AND aPy.PayDate BETWEEN #" & cGen.SqlDate(Me.DateStart2) & "# AND #" & cGen.SqlDate(Me.DateEnd2) & "# " & _
               "AND aPyDed.IdCoDed = " & uiDedId & " " & _
               "ORDER BY aEm.SSAN"

        ElseIf Me.Identifier2 = cEnum.RpIdentifier.DownloadTXProwage AndAlso Me.MaxRows = 3 Then

            ' Reached only when MaxRows is 3; DownloadTXProwage with any other MaxRows falls
            ' through to the last branch and lists UI-deduction pays only. Here an employee
            ' qualifies through any of the five deduction Ids.
            AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT DISTINCT aEm.Id, " & _
           "Prefix, LastName, FirstName, MiddleName, Suffix, SSAN, Sex, DateHired, DateRehired, DateTerminated, Street1, Street2, City, State, PostalCode, " & _
           "DateOfBirth, JobTitle, IncludeCountry, Country, UseCountryCode, CountryCode, Province, MonthlyEmployment, aEm.Switches, aEm.ListPosition " & _
           "FROM (aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm) INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy " & _
           "WHERE aPy.Status = " & PayStatus.Actual & _
            " AND (aPyDed.IdCoDed = " & uiDedId & " OR aPyDed.IdCoDed = " & ficaDedId & " OR aPyDEd.IdCoDEd = " & Me._unionCityDedId & " OR aPyDEd.IdCoDEd = " & Me._cityWageTaxDedId & " OR aPyDEd.IdCoDEd = " & Me._yWageTaxDedId & ") " & _
           "ORDER BY aEm.ListPosition"

        Else
            ' Default query: any employee with a UI deduction row on an actual pay in the period,
            ' in ListPosition order.
            AppState.Session2.CompanyFormats.Cmd.CommandText = "SELECT DISTINCT aEm.Id, " & _
               "Prefix, LastName, FirstName, MiddleName, Suffix, SSAN, Sex, DateHired, DateRehired, DateTerminated, Street1, Street2, City, State, PostalCode, " & _
               "DateOfBirth, JobTitle, IncludeCountry, Country, UseCountryCode, CountryCode, Province, MonthlyEmployment, aEm.Switches, aEm.ListPosition " & _
               "FROM (aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm) INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy " & _
               "WHERE aPy.Status = " & PayStatus.Actual & _
               " AND aPy.PayDate BETWEEN #" & cGen.SqlDate(Me.DateStart2) & "# AND #" & cGen.SqlDate(Me.DateEnd2) & "# " & _
               "AND aPyDed.IdCoDed = " & uiDedId & " " & _
               "ORDER BY aEm.ListPosition"

        End If

        ' The reader is closed after the loop so that the shared command can be reused.
        reader = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()

        ' A new list replaces any earlier one, so calling this twice does not duplicate employees.
        Me._employees = New ArrayList()
        Do While reader.Read
            item = New EmItemType
            ' CInt, CStr, CBool and CDate throw on DBNull, so every selected column read below
            ' must hold a value for each listed employee.
            item.IdEm = CInt(reader.Item("Id"))
            item.FirstName = CStr(reader.Item("FirstName"))
            item.MiddleName = CStr(reader.Item("MiddleName"))
            item.LastName = CStr(reader.Item("LastName"))
            item.Suffix = CStr(reader.Item("Suffix"))
            item.SSAN = CStr(reader.Item("SSAN"))
            item.Address = New cAddress
            item.Address.Street1 = CStr(reader.Item("Street1"))
            item.Address.Street2 = CStr(reader.Item("Street2"))
            item.Address.City = CStr(reader.Item("City"))
            item.Address.State = CStr(reader.Item("State"))
            item.Address.PostalCode = CStr(reader.Item("PostalCode"))

            item.Address.IncludeCountry = CBool(reader.Item("IncludeCountry"))
            item.Address.Country = CStr(reader.Item("Country"))
            item.Address.UseCountryCode = CBool(reader.Item("UseCountryCode"))
            item.Address.CountryCode = CStr(reader.Item("CountryCode"))
            item.Address.Province = CStr(reader.Item("Province"))

            item.Sex = CStr(reader.Item("Sex"))
            item.DateofBirth = CDate(reader.Item("DateofBirth"))
            item.JobTitle = CStr(reader.Item("JobTitle"))
            hiredDate = CDate(reader.Item("DateHired"))
            rehiredDate = CDate(reader.Item("DateRehired"))
            ' Keeps the later of the two dates; when the rehire date is equal or earlier, the
            ' original hire date stays.
            If DateTime.Compare(rehiredDate, hiredDate) > 0 Then
                item.DateHired = rehiredDate
            Else
                item.DateHired = hiredDate
            End If
            item.DateTerminated = CDate(reader.Item("DateTerminated"))
            item.MonthlyEmployment = CStr(reader.Item("MonthlyEmployment"))
            item.Switches = CStr(reader.Item("Switches"))
            ' Adding the structure boxes a copy, so the next New EmItemType does not change items
            ' already stored.
            Me._employees.Add(item)
        Loop
        reader.Close()
    End Sub

    ''' <summary>
    ''' Sums one employee's figures for the period over the pays that carry the UI deduction
    ''' uiDedId, in up to four passes. Income lines give total, subject, tips, hours and weeks.
    ''' Payer and tax deduction rows give taxable wages and move flagged amounts from subject to
    ''' exempt. Withholding rows, when asked for, give WHPot and WHAmount, and for VT one more query
    ''' picks the main hourly rate.
    ''' </summary>
    Protected Function ComputeWageTotals(ByVal uiDedId As Integer, ByVal employeeId As Integer, _
       ByVal withWithholding As Boolean, Optional ByVal withholdingDedId As Integer = 0, _
       Optional ByVal reserved1 As Integer = 0, Optional ByVal reserved2 As Integer = 0, _
       Optional ByVal reserved3 As Integer = 0) As WageListDataType

        Dim command As OleDb.OleDbCommand
        Dim reader As OleDb.OleDbDataReader
        Dim isCA As Boolean
        Dim isNJ As Boolean
        Dim isPA As Boolean
        Dim isVT As Boolean
        Dim njLineWages, njPeriodWages, paLineWages, paPeriodWages, periodExtra, periodWeeks As Decimal

        periodWeeks = 0
        periodExtra = 0
        njPeriodWages = 0
        njLineWages = 0
        paPeriodWages = 0
        paLineWages = 0

        isCA = Me.State2 = "CA"
        isNJ = Me.State2 = "NJ"
        isPA = Me.State2 = "PA"
        isVT = Me.State2 = "VT"

        Dim lastPayId As Integer = 0
        Dim result As WageListDataType : result = New WageListDataType
        ' Runs on AppState.Company.Connection through its own command rather than on the shared
        ' CompanyFormats command.
        command = New OleDb.OleDbCommand
        command.Connection = AppState.Company.Connection
        ' Income lines of each actual pay in the period that also has a UI deduction row. Ordering
        ' by pay Id makes all lines of one pay arrive together, which the weeks logic below relies
        ' on.
        command.CommandText = "SELECT aPy.Id, aPy.Weeks, aCoInc.ReportCode, aPyInc.Amount, aPyInc.Flags, " & _
           "aPyInc.Calculation, aPyInc.Hours, aPyInc.Rate " & _
           "FROM (aPy INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy) " & _
           "INNER JOIN (aCoInc INNER JOIN aPyInc ON aCoInc.Id = aPyInc.IdCoInc) ON aPy.Id = aPyInc.IdPy " & _
           "WHERE aPy.Status = " & PayStatus.Actual & _
           " AND aPyDed.IdCoDed = " & uiDedId & _
           " AND aPy.PayDate BETWEEN #" & cGen.SqlDate(Me.DateStart2) & "# AND #" & cGen.SqlDate(Me.DateEnd2) & "#" & _
           " AND aPy.IdEM = " & employeeId & _
           " ORDER BY aPy.Id"

        reader = command.ExecuteReader
        Do While reader.Read()
            ' Lines with ReportCode bit 32 set are left out of TotalWages and out of the NJ and PA
            ' line sums.
            If (CInt(reader.Item("ReportCode")) And 32) <> 32 Then
                result.TotalWages += CDec(reader.Item("Amount"))
                njLineWages += CDec(reader.Item("Amount"))
                paLineWages += CDec(reader.Item("Amount"))
            End If
            ' Flags is a bit string per income line; the bit numbered by uiDedId marks the line as
            ' subject to that deduction.
            If cGen.BitCheck(CStr(reader.Item("Flags")), uiDedId) Then
                If isCA Then
                    ' In CA a subject line with ReportCode bit 8 is left out of SubjectWages, and
                    ' no tips are collected.
                    If (CInt(reader.Item("ReportCode")) And 8) <> 8 Then
                        result.SubjectWages += CDec(reader.Item("Amount"))
                    End If
                Else
                    result.SubjectWages += CDec(reader.Item("Amount"))
                    ' In other states subject lines with ReportCode bit 4 count both as subject
                    ' wages and as tips.
                    If (CInt(reader.Item("ReportCode")) And 4) = 4 Then
                        result.Tips += CDec(reader.Item("Amount"))
                    End If
                End If
            End If
            ' Hours count only for subject lines whose Calculation is 1 or 8.
            If (CInt(reader.Item("Calculation")) = 1 Or _
               CInt(reader.Item("Calculation")) = 8) _
               AndAlso cGen.BitCheck(CStr(reader.Item("Flags")), uiDedId) Then
                result.Hours += CDec(reader.Item("Hours"))
            End If
            ' A new pay Id closes the previous pay: its Weeks are credited, for NJ and PA only
            ' when its wages per week reach the threshold, and the counters restart from this
            ' line's Amount and Weeks. On the first row periodWeeks is still 0, so nothing is
            ' credited yet.
            If lastPayId <> CInt(reader.Item("Id")) Then
                If periodWeeks > 0 Then
                    If isNJ Then  'New Jersey
                        ' Example: a pay of Weeks 2 whose lines total 300 gives 150 per week,
                        ' which is at least 143, so 2 weeks are added; lines totalling 280 give
                        ' 140 and add none.
                        If (njPeriodWages / periodWeeks) >= 143 Then
                            result.Weeks += periodWeeks
                        End If
                    ElseIf isPA Then  'Pennsylvania
                        ' Same test for PA at 50 per week: Weeks 1 with 60 in wages adds 1 week.
                        If (paPeriodWages / periodWeeks) >= 50 Then
                            result.Weeks += periodWeeks
                        End If
                    Else
                        result.Weeks += periodWeeks
                    End If
                End If
                periodWeeks = CDec(reader.Item("Weeks"))
                periodExtra = 0
                ' The pay's first line seeds the period sum whatever its ReportCode; later lines
                ' of the same pay join through the line sums, which hold the Amount only when bit
                ' 32 is clear.
                njPeriodWages = CDec(reader.Item("Amount"))
                njLineWages = 0
                paPeriodWages = CDec(reader.Item("Amount"))
                paLineWages = 0
                lastPayId = CInt(reader.Item("Id"))
            Else
                njPeriodWages += njLineWages
                paPeriodWages += paLineWages
                njLineWages = 0
                paLineWages = 0
            End If
        Loop
        reader.Close()
        ' Provisional split in which everything not subject counts as exempt; the deduction pass
        ' below moves flagged deduction amounts across.
        result.ExemptWages = result.TotalWages - result.SubjectWages
        'Weeks 
        If periodWeeks > 0 Then
            ' The last pay never meets a new Id inside the loop, so its weeks are credited here
            ' under the same thresholds.
            If isNJ Then  'New Jersey
                If (njPeriodWages / periodWeeks) >= 143 Then
                    result.Weeks += periodWeeks
                End If
            ElseIf isPA Then  'Pennsylvania
                If (paPeriodWages / periodWeeks) >= 50 Then
                    result.Weeks += periodWeeks
                End If
            Else
                result.Weeks += periodWeeks
            End If
        End If

        ' Payer-paid or tax deduction rows on each actual pay of this employee in the period; the
        ' EXISTS subquery keeps only pays on which the UI deduction also appears.
        command.CommandText = "SELECT T1.Id, aPyDed.IdCoDed, aPyDed.Pot, aPyDed.Amount, aPyDed.Flags " & _
         "FROM aPy T1, aCoDed, aPyDed " & _
         "WHERE (aCoDed.Id = aPyDed.IdCoDed) AND (T1.Id = aPyDed.IdPy) " & _
         "AND (T1.Status =" & PayStatus.Actual & ") " & _
         "AND (T1.PayDate BETWEEN #" & cGen.SqlDate(Me.DateStart2) & "# AND #" & cGen.SqlDate(Me.DateEnd2) & "#) " & _
         "AND ((aCoDed.Payer = " & 1 & ") OR (aCoDed.TaxDed = " & 1 & ")) " & _
     "AND (T1.IdEm = " & Str(employeeId) & ")" & _
     " AND EXISTS " & _
     "(SELECT * " & _
      "FROM aPy T2, aCoDed, aPyDed " & _
      "WHERE (aCoDed.Id = aPyDed.IdCoDed) AND (T2.Id = aPyDed.IdPy) " & _
      "AND (aCoDed.Id = " & uiDedId & ") AND (T1.Id = T2.Id))"

        reader = command.ExecuteReader
        Do While reader.Read()
            If CInt(reader.Item("IdCoDed")) = uiDedId Then
                ' TaxableWages is the Pot of the UI deduction itself, summed over its pays.
                result.TaxableWages += CDec(reader.Item("Pot"))
            End If
            If cGen.BitCheck(CStr(reader.Item("Flags")), uiDedId) Then
                ' A deduction whose Flags bit for uiDedId is set lowers subject wages and raises
                ' exempt wages. Example: Total 10000 and Subject 9000 give Exempt 1000, and a
                ' flagged 500 then makes Subject 8500 and Exempt 1500.
                result.SubjectWages -= CDec(reader.Item("Amount"))
                result.ExemptWages += CDec(reader.Item("Amount"))
            End If
        Loop
        reader.Close()
        If result.SubjectWages < 0 Then
            result.SubjectWages = 0
        End If
        ' Continuing the example with Taxable 7000: Excess = 10000 - 7000 - 1500 = 1500 and
        ' ExcessSubject = 8500 - 7000 = 1500. Negative results become 0.
        result.ExcessWages = (result.TotalWages - result.TaxableWages) - result.ExemptWages
        If result.ExcessWages < 0 Then
            result.ExcessWages = 0
        End If
        result.ExcessSubjectWages = result.SubjectWages - result.TaxableWages
        If result.ExcessSubjectWages < 0 Then
            result.ExcessSubjectWages = 0
        End If

        'BEGIN:  Federal Income Tax Withholding
        If withWithholding Then
            ' Withholding rows are matched by comparing aCoDed.IdHook with withholdingDedId.
            Select Case Me.Identifier2
                Case cEnum.RpIdentifier.DownloadTXProwage
                    ' For DownloadTXProwage the three NY deduction Ids that LoadEmployees stored
                    ' are also matched by Id, so LoadEmployees must run first or those Ids stay 0.
                    command.CommandText = "SELECT aCoDed.IsPaired, aPyDed.Pot, aPyDed.Amount " & _
                    "FROM aCoDed INNER JOIN (aPy INNER JOIN aPyDed on aPy.Id = " & _
                    "aPyDed.IdPy) ON aCoDed.Id = aPyDed.IdCoDed " & _
                    "WHERE aPy.Status = " & PayStatus.Actual & _
                    " AND (aCoDed.IdHook = " & withholdingDedId & " OR aCoDed.Id = " & Me._unionCityDedId & " OR aCoDed.Id = " & Me._cityWageTaxDedId & " OR aCoDed.Id = " & Me._yWageTaxDedId & ") " & _
                    "AND aPy.IdEm = " & employeeId
                Case Else
                    command.CommandText = "SELECT aCoDed.IsPaired, aPyDed.Pot, aPyDed.Amount " & _
                       "FROM aCoDed INNER JOIN (aPy INNER JOIN aPyDed on aPy.Id = " & _
                       "aPyDed.IdPy) ON aCoDed.Id = aPyDed.IdCoDed " & _
                       "WHERE aPy.Status = " & PayStatus.Actual & _
                       " AND aPy.PayDate BETWEEN #" & cGen.SqlDate(Me.DateStart2) & "# AND #" & cGen.SqlDate(Me.DateEnd2) & "#" & _
                       " AND aCoDed.IdHook = " & withholdingDedId & _
                       " AND aPy.IdEm = " & employeeId
            End Select

            reader = command.ExecuteReader
            Do While reader.Read()
                ' Only paired deductions add their Pot to WHPot; every matched row adds its Amount
                ' to WHAmount.
                If CBool(reader.Item("IsPaired")) Then
                    result.WHPot += CDec(reader.Item("Pot"))
                End If
                result.WHAmount += CDec(reader.Item("Amount"))
            Loop
            reader.Close()
        End If
        'END:  Federal Income Tax Withholding

        If isVT Then  'Vermont
            ' Groups the period's hourly lines (Calculation 1) by rate and keeps the rate with the
            ' largest hour sum. Example: 300 hours at 15 and 40 hours at 18 give Rate 15.
            command.CommandText = "SELECT top 1 aPyInc.Calculation, aPyInc.Rate, Sum(aPyInc.Hours) AS TotalHours " & _
               "FROM (aPy INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy) " & _
               "INNER JOIN (aCoInc INNER JOIN aPyInc ON aCoInc.Id = aPyInc.IdCoInc) ON aPy.Id = aPyInc.IdPy " & _
               "WHERE aPy.Status = " & PayStatus.Actual & _
               " AND aPy.PayDate BETWEEN #" & cGen.SqlDate(Me.DateStart2) & "# AND #" & cGen.SqlDate(Me.DateEnd2) & "#" & _
               " AND aPy.IdEM = " & employeeId & _
               " AND aPyInc.Calculation = " & 1 & _
               " GROUP BY aPyInc.Calculation, aPyInc.Rate ORDER BY sum(apyinc.hours) DESC"
            reader = command.ExecuteReader()
            ' Stays True, with Rate 0, when the employee has no Calculation 1 line in the period.
            result.IsSalary = True
            Do While reader.Read()
                If CInt(reader.Item("Calculation")) = 1 Or CInt(reader.Item("Calculation")) = 8 Then
                    result.IsSalary = False
                    result.Rate = CDec(reader.Item("Rate"))
                Else
                    result.IsSalary = True
                End If
            Loop
            reader.Close()
        End If
        ComputeWageTotals = result
    End Function

    ''' <summary>
    ''' Inserts a TaxState element holding State2 after the first Title node anywhere in Document.
    ''' XmlNode.InsertAfter with a Nothing reference puts it first under the root, and a Title that
    ''' is not a direct child of the root makes the insert throw.
    ''' </summary>
    Protected Sub AddTaxStateElement()

        Dim stateElement As Xml.XmlElement = Me.Document.CreateElement("TaxState")
        stateElement.InnerText = Me.State2
        Me.Document.DocumentElement.InsertAfter(stateElement, Me.Document.SelectSingleNode("//Title"))

    End Sub

    ''' <summary>
    ''' Counts, over _employees, how many employees have each of three monthly bits set and how many
    ''' of those have Sex F. It then appends an EmployeeCount element holding the three counts,
    ''' their female counts and a Total.
    ''' </summary>
    Protected Sub AddEmployeeCounts()

        Dim countElement As Xml.XmlElement
        Dim monthElement As Xml.XmlElement
        Dim month1Bit, month2Bit, month3Bit As Integer
        Dim month1Count, month1Female, month2Count, month2Female, month3Count, month3Female As Integer
        Dim employee As EmItemType

        month1Count = 0
        month2Count = 0
        month3Count = 0

        ' The three bits follow MaxRows: with MaxRows 2 the bits tested are 7, 8 and 9.
        month1Bit = Me.MaxRows * 3 + 1
        month2Bit = Me.MaxRows * 3 + 2
        month3Bit = Me.MaxRows * 3 + 3
        month1Female = 0
        month2Female = 0
        month3Female = 0

        For Each employee In Me._employees
            If cGen.BitCheck(employee.MonthlyEmployment, month1Bit) Then
                month1Count = month1Count + 1
                ' Only an exact F counts as female.
                If employee.Sex = "F" Then
                    month1Female = month1Female + 1
                End If
            End If
            If cGen.BitCheck(employee.MonthlyEmployment, month2Bit) Then
                month2Count = month2Count + 1
                If employee.Sex = "F" Then
                    month2Female = month2Female + 1
                End If
            End If
            If cGen.BitCheck(employee.MonthlyEmployment, month3Bit) Then
                month3Count = month3Count + 1
                If employee.Sex = "F" Then
                    month3Female = month3Female + 1
                End If
            End If
        Next employee

        countElement = Me.Document.CreateElement("EmployeeCount")
        monthElement = Me.Document.CreateElement("Month1")
        monthElement.InnerText = CStr(month1Count)
        countElement.AppendChild(monthElement)
        monthElement = Me.Document.CreateElement("Month1Female")
        monthElement.InnerText = CStr(month1Female)
        countElement.AppendChild(monthElement)

        monthElement = Me.Document.CreateElement("Month2")
        monthElement.InnerText = CStr(month2Count)
        countElement.AppendChild(monthElement)
        monthElement = Me.Document.CreateElement("Month2Female")
        monthElement.InnerText = CStr(month2Female)
        countElement.AppendChild(monthElement)

        monthElement = Me.Document.CreateElement("Month3")
        monthElement.InnerText = CStr(month3Count)
        countElement.AppendChild(monthElement)
        monthElement = Me.Document.CreateElement("Month3Female")
        monthElement.InnerText = CStr(month3Female)
        countElement.AppendChild(monthElement)

        monthElement = Me.Document.CreateElement("Total")
        ' Total adds the three month counts, so an employee set in all three months adds 3.
        monthElement.InnerText = CStr(month1Count + month2Count + month3Count)
        countElement.AppendChild(monthElement)
        Me.Document.DocumentElement.AppendChild(countElement)

    End Sub

    ''' <summary>
    ''' Appends a UIData element built from the totals that AddupType holds for the state UI
    ''' deduction, not from _employees.
    ''' </summary>
    Protected Sub AddUiData()

        Dim amount As Decimal
        Dim dedId As Integer = RenbeTix.Deduction.FindIdByAnchor(DedAnchor.StateUI, Me.State2)
        Dim uiElement As Xml.XmlElement = Me.Document.CreateElement("UIData")
        Dim element As Xml.XmlElement
        element = Me.Document.CreateElement("UI_Rate")
        ' The format 0.00#### shows two to six decimals: 0.034 stays 0.034 and 2.7 becomes 2.70.
        element.InnerText = Format(Me.AddupType.DedData(dedId).Rate, "0.00####")
        uiElement.AppendChild(element)

        element = Me.Document.CreateElement("UI_Wagebase")
        amount = Me.AddupType.DedData(dedId).Wagebase
        If Me.RoundUiData Then
            amount = cGen.Round(amount, cEnum.Round.Penny)
        End If
        element.InnerText = Format(amount, "0.00")
        uiElement.AppendChild(element)

        element = Me.Document.CreateElement("UI_SubjectWages")
        amount = Me.AddupType.DedData(dedId).Subject
        If Me.RoundUiData Then
            amount = cGen.Round(amount, cEnum.Round.Penny)
        End If
        element.InnerText = Format(amount, "0.00")
        uiElement.AppendChild(element)

        element = Me.Document.CreateElement("UI_ExcessWages")
        ' Excess is Subject minus Pot, with no zero floor applied here: Subject 12000 and Pot 7000
        ' give 5000.
        amount = Me.AddupType.DedData(dedId).Subject - Me.AddupType.DedData(dedId).Pot
        If Me.RoundUiData Then
            amount = cGen.Round(amount, cEnum.Round.Penny)
        End If
        element.InnerText = Format(amount, "0.00")
        uiElement.AppendChild(element)

        element = Me.Document.CreateElement("UI_TaxableWages")
        amount = Me.AddupType.DedData(dedId).Pot
        If Me.RoundUiData Then
            amount = cGen.Round(amount, cEnum.Round.Penny)
        End If
        element.InnerText = Format(amount, "0.00")
        uiElement.AppendChild(element)

        element = Me.Document.CreateElement("UI_TaxDue")
        ' Tax due is written as stored; RoundUiData applies neither to it nor to the rate.
        element.InnerText = Format(Me.AddupType.DedData(dedId).Amount, "0.00")
        uiElement.AppendChild(element)

        Me.Document.DocumentElement.AppendChild(uiElement)

    End Sub

    ''' <summary>
    ''' Writes one Page element per block of employees, numbered from firstPage, with each
    ''' Employee's fields chosen by the Include flags and its wages taken from ComputeWageTotals. A
    ''' closing WageList element then holds the last page number, the grand totals and the employee
    ''' count. Pages are appended to the root as they close, so they come before WageList.
    ''' </summary>
    Protected Sub WriteWageListPages(ByVal firstPage As Integer)

        Dim newPage, pageOpen As Boolean
        Dim uiDedId, withholdingDedId, pageNumber, pageEmployeeCount, employeeCount As Integer
        Dim totalHours, totalTips, totalExcessWages, totalTaxableWages, totalUiWages, totalWeeks, totalWhAmount, totalWhWages As Decimal
        Dim hours, pageTips, pageExcessWages, pageTaxableWages, pageUiWages, pageWhAmount, pageWhWages As Decimal
        Dim tips, excessWages, exemptWages, taxableWages, uiWages, weeks As Decimal
        Dim employee As EmItemType
        Dim wageData As WageListDataType
        Dim element, employeeElement As Xml.XmlElement
        Dim flagText As String
        Dim pageElement As Xml.XmlElement = Nothing
        ' Looked up once here and passed to ComputeWageTotals for every employee.
        uiDedId = RenbeTix.Deduction.FindIdByAnchor(DedAnchor.StateUI, Me.State2)
        ' When IncludeWithholding is False, withholdingDedId stays 0 and ComputeWageTotals skips
        ' its withholding query, so WHPot is 0 even if IncludeWithholdingWages is set.
        If Me.IncludeWithholding Then
            withholdingDedId = RenbeTix.Deduction.FindIdByAnchor(DedAnchor.State, Me.State2)
        End If
        pageNumber = firstPage - 1
        newPage = True
        pageOpen = False
        ' With no employees, one empty page numbered firstPage is still written, so LastPage is
        ' firstPage and every total is zero.
        If Me._employees.Count = 0 Then
            pageNumber = pageNumber + 1
            pageElement = Me.Document.CreateElement("Page")
            pageElement.SetAttribute("Number", CStr(pageNumber))
            element = Me.Document.CreateElement("PageType")
            element.InnerText = "WageList"
            pageElement.AppendChild(element)
            pageOpen = True
        Else

            For Each employee In Me._employees
                ' Page totals reset here; the grand totals are never reset and span all pages.
                If newPage Then
                    pageNumber = pageNumber + 1
                    pageEmployeeCount = 0
                    pageUiWages = 0
                    pageTaxableWages = 0
                    pageExcessWages = 0
                    pageWhAmount = 0
                    pageWhWages = 0
                    pageTips = 0
                    pageElement = Me.Document.CreateElement("Page")
                    pageElement.SetAttribute("Number", CStr(pageNumber))
                    element = Me.Document.CreateElement("PageType")
                    element.InnerText = "WageList"
                    pageElement.AppendChild(element)
                    newPage = False
                End If
                employeeElement = Me.Document.CreateElement("Employee")
                element = Me.Document.CreateElement("SSAN")
                element.InnerText = employee.SSAN
                employeeElement.AppendChild(element)
                element = Me.Document.CreateElement("FirstName")
                element.InnerText = employee.FirstName
                employeeElement.AppendChild(element)
                element = Me.Document.CreateElement("MiddleName")
                element.InnerText = employee.MiddleName
                employeeElement.AppendChild(element)
                element = Me.Document.CreateElement("LastName")
                element.InnerText = employee.LastName
                employeeElement.AppendChild(element)
                element = Me.Document.CreateElement("Suffix")
                element.InnerText = employee.Suffix
                employeeElement.AppendChild(element)

                If Me.IncludeAddress Then
                    Dim addressElement As Xml.XmlElement = Me.Document.CreateElement("Address")
                    element = Me.Document.CreateElement("Street1")
                    element.InnerText = employee.Address.Street1
                    addressElement.AppendChild(element)
                    element = Me.Document.CreateElement("Street2")
                    element.InnerText = employee.Address.Street2
                    addressElement.AppendChild(element)
                    element = Me.Document.CreateElement("City")
                    element.InnerText = employee.Address.City
                    addressElement.AppendChild(element)
                    element = Me.Document.CreateElement("State")
                    element.InnerText = employee.Address.State
                    addressElement.AppendChild(element)
                    element = Me.Document.CreateElement("PostalCode")
                    element.InnerText = employee.Address.PostalCode
                    addressElement.AppendChild(element)

                    element = Me.Document.CreateElement("IncludeCountry")
                    element.InnerText = CStr(employee.Address.IncludeCountry)
                    addressElement.AppendChild(element)
                    element = Me.Document.CreateElement("Country")
                    element.InnerText = employee.Address.Country
                    addressElement.AppendChild(element)
                    element = Me.Document.CreateElement("UseCountryCode")
                    element.InnerText = CStr(employee.Address.UseCountryCode)
                    addressElement.AppendChild(element)
                    element = Me.Document.CreateElement("CountryCode")
                    element.InnerText = employee.Address.CountryCode
                    addressElement.AppendChild(element)
                    element = Me.Document.CreateElement("Province")
                    element.InnerText = employee.Address.Province
                    addressElement.AppendChild(element)

                    employeeElement.AppendChild(addressElement)
                End If
                If Me.IncludeSuffix Then
                    element = Me.Document.CreateElement("Suffix")
                    element.InnerText = employee.Suffix
                    employeeElement.AppendChild(element)
                End If

                If Me.IncludeSeasonal Then
                    If cGen.BitCheck(employee.Switches, 6) Then
                        flagText = CStr(True)
                    Else
                        flagText = CStr(False)
                    End If
                    element = Me.Document.CreateElement("Seasonal")
                    element.InnerText = flagText
                    employeeElement.AppendChild(element)
                End If
                If Me.IncludeFamily Then
                    If cGen.BitCheck(employee.Switches, 5) Then
                        flagText = CStr(True)
                    Else
                        flagText = CStr(False)
                    End If
                    element = Me.Document.CreateElement("Family")
                    element.InnerText = flagText
                    employeeElement.AppendChild(element)
                End If
                If Me.IncludeOfficer Then
                    If cGen.BitCheck(employee.Switches, 3) Then
                        flagText = CStr(True)
                    Else
                        flagText = CStr(False)
                    End If
                    element = Me.Document.CreateElement("Officer")
                    element.InnerText = flagText
                    employeeElement.AppendChild(element)
                End If
                If Me.IncludeSex Then
                    element = Me.Document.CreateElement("Sex")
                    element.InnerText = employee.Sex
                    employeeElement.AppendChild(element)
                End If
                If Me.IncludeDateHired Then
                    element = Me.Document.CreateElement("DateHired")
                    ' Dates are written in yyyy-MM-dd form.
                    element.InnerText = Format(employee.DateHired, "yyyy-MM-dd")
                    employeeElement.AppendChild(element)
                End If
                If Me.IncludeDateTerminated Then
                    element = Me.Document.CreateElement("DateTerminated")
                    element.InnerText = Format(employee.DateTerminated, "yyyy-MM-dd")
                    employeeElement.AppendChild(element)
                End If

                If Me.IncludeDateOfBirth Then
                    element = Me.Document.CreateElement("DateOfBirth")
                    element.InnerText = Format(employee.DateofBirth, "yyyy-MM-dd")
                    employeeElement.AppendChild(element)
                End If

                If Me.IncludeJobTitle Then
                    element = Me.Document.CreateElement("JobTitle")
                    element.InnerText = employee.JobTitle
                    employeeElement.AppendChild(element)
                End If

                If Me.IncludeMonthlyEmployment Then

                    ' Uses the same bits as AddEmployeeCounts and writes 1 or 0 for each month.
                    element = Me.Document.CreateElement("Month1") : If cGen.BitCheck(employee.MonthlyEmployment, Me.MaxRows * 3 + 1) Then flagText = "1" Else flagText = "0"
                    element.InnerText = flagText
                    employeeElement.AppendChild(element)
                    element = Me.Document.CreateElement("Month2") : If cGen.BitCheck(employee.MonthlyEmployment, Me.MaxRows * 3 + 2) Then flagText = "1" Else flagText = "0"
                    element.InnerText = flagText
                    employeeElement.AppendChild(element)
                    element = Me.Document.CreateElement("Month3") : If cGen.BitCheck(employee.MonthlyEmployment, Me.MaxRows * 3 + 3) Then flagText = "1" Else flagText = "0"
                    element.InnerText = flagText
                    employeeElement.AppendChild(element)

                End If
                ' Runs a separate set of database queries for each employee, passing 0 for the
                ' last three arguments.
                wageData = Me.ComputeWageTotals(uiDedId, employee.IdEm, Me.IncludeWithholding, withholdingDedId, 0, 0, 0)
                element = Me.Document.CreateElement("UIWages")
                If Me.RoundUiWages Then
                    uiWages = cGen.Round(wageData.SubjectWages, cEnum.Round.Penny)
                Else
                    uiWages = wageData.SubjectWages
                End If
                element.InnerText = Format(uiWages, "0.00")
                employeeElement.AppendChild(element)
                If Me.RoundPageTotals Then
                    ' With RoundPageTotals each SubjectWages is rounded before it is added, so the
                    ' page total matches the printed figures; otherwise raw amounts are summed,
                    ' and RoundUiWages may round the total once when the page closes.
                    pageUiWages = pageUiWages + cGen.Round(wageData.SubjectWages, cEnum.Round.Penny)
                Else
                    pageUiWages = pageUiWages + wageData.SubjectWages
                End If
                If Me.RoundGrandTotals Then
                    totalUiWages = totalUiWages + cGen.Round(wageData.SubjectWages, cEnum.Round.Penny)
                Else
                    totalUiWages = totalUiWages + wageData.SubjectWages
                End If
                If Me.IncludeTips Then
                    element = Me.Document.CreateElement("Tips")
                    If Me.RoundUiWages Then
                        tips = cGen.Round(wageData.Tips, cEnum.Round.Penny)
                    Else
                        tips = wageData.Tips
                    End If
                    element.InnerText = Format(tips, "0.00")
                    employeeElement.AppendChild(element)
                    ' Tip page and grand totals always add the unrounded amount.
                    pageTips = pageTips + wageData.Tips
                    totalTips = totalTips + wageData.Tips
                End If
                If Me.IncludeExcessWages Then
                    element = Me.Document.CreateElement("UIExcessWages")
                    If Me.RoundUiWages Then
                        excessWages = cGen.Round(wageData.ExcessWages, cEnum.Round.Penny)
                    Else
                        excessWages = wageData.ExcessWages
                    End If
                    element.InnerText = Format(excessWages, "0.00")
                    employeeElement.AppendChild(element)
                    ' Excess and taxable totals add the value just written, so they follow
                    ' RoundUiWages rather than RoundPageTotals or RoundGrandTotals.
                    pageExcessWages = pageExcessWages + excessWages
                    totalExcessWages = totalExcessWages + excessWages
                End If
                If Me.IncludeExemptWages Then
                    element = Me.Document.CreateElement("UIExemptWages")
                    If Me.RoundUiWages Then
                        exemptWages = cGen.Round(wageData.ExemptWages, cEnum.Round.Penny)
                    Else
                        exemptWages = wageData.ExemptWages
                    End If
                    element.InnerText = Format(exemptWages, "0.00")
                    employeeElement.AppendChild(element)
                End If
                If Me.IncludeTaxableWages Then
                    element = Me.Document.CreateElement("UITaxableWages")
                    If Me.RoundUiWages Then
                        taxableWages = cGen.Round(wageData.TaxableWages, cEnum.Round.Penny)
                    Else
                        taxableWages = wageData.TaxableWages
                    End If
                    element.InnerText = Format(taxableWages, "0.00")
                    employeeElement.AppendChild(element)
                    pageTaxableWages = pageTaxableWages + taxableWages
                    totalTaxableWages = totalTaxableWages + taxableWages
                End If
                If Me.IncludeWeeks Then
                    element = Me.Document.CreateElement("Weeks")
                    ' Weeks and hours are always rounded to the penny, and their totals appear
                    ' only in WageList, not on the pages.
                    weeks = cGen.Round(wageData.Weeks, cEnum.Round.Penny)
                    element.InnerText = CStr(weeks)
                    employeeElement.AppendChild(element)
                    totalWeeks = totalWeeks + weeks
                End If
                If Me.IncludeHours Then
                    element = Me.Document.CreateElement("Hours")
                    hours = cGen.Round(wageData.Hours, cEnum.Round.Penny)
                    element.InnerText = CStr(hours)
                    employeeElement.AppendChild(element)
                    totalHours = totalHours + hours
                End If
                If Me.IncludeWithholding Then
                    element = Me.Document.CreateElement("WHAmount")
                    ' Withholding amounts and wages are written and summed without rounding.
                    element.InnerText = Format(wageData.WHAmount, "0.00")
                    employeeElement.AppendChild(element)
                    pageWhAmount = pageWhAmount + wageData.WHAmount
                    totalWhAmount = totalWhAmount + wageData.WHAmount
                End If
                If Me.IncludeWithholdingWages Then
                    element = Me.Document.CreateElement("WHWages")
                    element.InnerText = Format(wageData.WHPot, "0.00")
                    employeeElement.AppendChild(element)
                    pageWhWages = pageWhWages + wageData.WHPot
                    totalWhWages = totalWhWages + wageData.WHPot
                End If

                ' Only FY07_OH_XX gets the income type and rate. IsSalary and Rate are set only
                ' for VT, so other states yield H and an empty IncomeRate.
                If Me.Identifier2 = cEnum.RpIdentifier.FY07_OH_XX Then
                    element = Me.Document.CreateElement("IncomeCalculation")
                    If wageData.IsSalary Then
                        element.InnerText = "S"
                    Else
                        element.InnerText = "H"
                    End If
                    employeeElement.AppendChild(element)

                    element = Me.Document.CreateElement("IncomeRate")
                    ' A zero rate is written as an empty element.
                    If Convert.ToDouble(wageData.Rate) = 0.0 Then
                        element.InnerText = ""
                    Else
                        element.InnerText = Format(wageData.Rate, "0.00")
                    End If
                    employeeElement.AppendChild(element)
                End If

                pageElement.AppendChild(employeeElement)
                pageOpen = True
                pageEmployeeCount = pageEmployeeCount + 1
                employeeCount = employeeCount + 1
                ' In VB, And binds tighter than Or, so this reads as (first page and its limit
                ' reached) or (a later page and the other limit reached). Example: with firstPage
                ' 1, limits 5 and 10 and 23 employees, pages 1, 2 and 3 hold 5, 10 and 8
                ' employees, and page 3 closes after the loop.
                If pageNumber = firstPage And pageEmployeeCount >= Me.FirstPageEmployeeLimit Or _
                    pageNumber > firstPage And pageEmployeeCount >= Me.OtherPageEmployeeLimit Then
                    element = Me.Document.CreateElement("UIWages")
                    If Me.RoundUiWages Then
                        uiWages = cGen.Round(pageUiWages, cEnum.Round.Penny)
                    Else
                        uiWages = pageUiWages
                    End If
                    element.InnerText = Format(uiWages, "0.00")
                    pageElement.AppendChild(element)
                    If Me.IncludeTips Then
                        element = Me.Document.CreateElement("Tips")
                        element.InnerText = Format(pageTips, "0.00")
                        pageElement.AppendChild(element)
                    End If
                    If Me.IncludeExcessWages Then
                        element = Me.Document.CreateElement("UIExcessWages")
                        element.InnerText = Format(pageExcessWages, "0.00")
                        pageElement.AppendChild(element)
                    End If
                    If Me.IncludeTaxableWages Then
                        element = Me.Document.CreateElement("UITaxableWages")
                        element.InnerText = Format(pageTaxableWages, "0.00")
                        pageElement.AppendChild(element)
                    End If
                    If Me.IncludeWithholding Then
                        element = Me.Document.CreateElement("WHAmount")
                        element.InnerText = Format(pageWhAmount, "0.00")
                        pageElement.AppendChild(element)
                    End If
                    If Me.IncludeWithholdingWages Then
                        element = Me.Document.CreateElement("WHWages")
                        element.InnerText = Format(pageWhWages, "0.00")
                        pageElement.AppendChild(element)
                    End If
                    element = Me.Document.CreateElement("EmployeeCount")
                    element.InnerText = CStr(pageEmployeeCount)
                    pageElement.AppendChild(element)
                    Me.Document.DocumentElement.AppendChild(pageElement)
                    ' When the last employee exactly fills a page, pageOpen stays False and no
                    ' empty trailing page is written.
                    pageOpen = False
                    newPage = True
                End If
            Next employee
        End If
        ' Closes a partly filled page, or the empty page, with the same totals a full page gets.
        If pageOpen Then
            element = Me.Document.CreateElement("UIWages")
            If Me.RoundUiWages Then
                uiWages = cGen.Round(pageUiWages, cEnum.Round.Penny)
            Else
                uiWages = pageUiWages
            End If
            element.InnerText = Format(uiWages, "0.00")
            pageElement.AppendChild(element)
            If Me.IncludeTips Then
                element = Me.Document.CreateElement("Tips")
                element.InnerText = Format(pageTips, "0.00")
                pageElement.AppendChild(element)
            End If
            If Me.IncludeExcessWages Then
                element = Me.Document.CreateElement("UIExcessWages")
                element.InnerText = Format(pageExcessWages, "0.00")
                pageElement.AppendChild(element)
            End If
            If Me.IncludeTaxableWages Then
                element = Me.Document.CreateElement("UITaxableWages")
                element.InnerText = Format(pageTaxableWages, "0.00")
                pageElement.AppendChild(element)
            End If
            If Me.IncludeWithholding Then
                element = Me.Document.CreateElement("WHAmount")
                element.InnerText = Format(pageWhAmount, "0.00")
                pageElement.AppendChild(element)
            End If
            If Me.IncludeWithholdingWages Then
                element = Me.Document.CreateElement("WHWages")
                element.InnerText = Format(pageWhWages, "0.00")
                pageElement.AppendChild(element)
            End If
            element = Me.Document.CreateElement("EmployeeCount")
            element.InnerText = CStr(pageEmployeeCount)
            pageElement.AppendChild(element)
            Me.Document.DocumentElement.AppendChild(pageElement)
        End If

        ' pageElement is reused for the WageList summary once all pages have been appended.
        pageElement = Me.Document.CreateElement("WageList")

        element = Me.Document.CreateElement("LastPage")
        ' LastPage is the number of the last page written; with firstPage 3 and two pages it is 4.
        element.InnerText = CStr(pageNumber)
        pageElement.AppendChild(element)
        element = Me.Document.CreateElement("UIWages")
        If Me.RoundUiWages Then
            uiWages = cGen.Round(totalUiWages, cEnum.Round.Penny)
        Else
            uiWages = totalUiWages
        End If
        element.InnerText = Format(uiWages, "0.00")
        pageElement.AppendChild(element)
        If Me.IncludeTips Then
            element = Me.Document.CreateElement("Tips")
            element.InnerText = Format(totalTips, "0.00")
            pageElement.AppendChild(element)
        End If
        If Me.IncludeExcessWages Then
            element = Me.Document.CreateElement("UIExcessWages")
            element.InnerText = Format(totalExcessWages, "0.00")
            pageElement.AppendChild(element)
        End If
        If Me.IncludeTaxableWages Then
            element = Me.Document.CreateElement("UITaxableWages")
            element.InnerText = Format(totalTaxableWages, "0.00")
            pageElement.AppendChild(element)
        End If
        If Me.IncludeWithholding Then
            element = Me.Document.CreateElement("WHAmount")
            element.InnerText = Format(totalWhAmount, "0.00")
            pageElement.AppendChild(element)
        End If
        If Me.IncludeWithholdingWages Then
            element = Me.Document.CreateElement("WHWages")
            element.InnerText = Format(totalWhWages, "0.00")
            pageElement.AppendChild(element)
        End If
        If Me.IncludeHours Then
            element = Me.Document.CreateElement("Hours")
            element.InnerText = CStr(totalHours)
            pageElement.AppendChild(element)
        End If
        If Me.IncludeWeeks Then
            element = Me.Document.CreateElement("Weeks")
            element.InnerText = CStr(totalWeeks)
            pageElement.AppendChild(element)
        End If
        element = Me.Document.CreateElement("Employees")
        ' Counts the Employee elements written, which equals _employees.Count.
        element.InnerText = CStr(employeeCount)
        pageElement.AppendChild(element)
        Me.Document.DocumentElement.AppendChild(pageElement)

    End Sub

#End Region

End Class

#End Region

End Namespace
