' Builds the WH-347 certified payroll report for one project week from a list of paychecks.
' Generate runs ExecuteLocal, then Print, then shows the display window. ExecuteLocal reads the
' company's overtime settings into fields and turns each paycheck into RpDataType rows through
' GetEmployeeData. It makes one row per paycheck, or one per distinct job on it, and collects
' problems as RpErrorType items. GetEmployeeData reads employee, timesheet, income and deduction
' records and splits hours into seven straight-time and overtime day slots. Print writes the
' result as report XML, giving error pages instead of the form when tErrors holds an item.
Imports System.Data.OleDb
Imports System.Xml
Imports RenbeTix
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports RenbeTix.TGeneral

Namespace Reports

''' <summary>
''' Per-run state lives in instance fields that ExecuteLocal fills and Print reads, so Print depends
''' on ExecuteLocal having run first on the same instance.
''' </summary>
Friend Class CertifiedPayrollReport : Inherits ReportBase

    ''' <summary>
    ''' Shared so that GetReportTitle, HasPermission and GetReportId can answer without an instance;
    ''' the constructor copies Name into ReportTitle and HelpTopic from ReportKey.
    ''' </summary>
    Private Shared Name As String = "Form WH-347 Certified Payroll Report"
    Private Shared Permission As UserPermission = UserPermission.Timekeeping
    Private Shared ReportKey As String = "RpTM_Certified"

    ''' <summary>
    ''' Overtime rule read from the company settings in ExecuteLocal; GetEmployeeData's Select on it
    ''' decides how timesheet hours are split between straight time and overtime.
    ''' </summary>
    Private tOTOption As ppTmOTOption
    Private tProject As cCertifiedProject
    ''' <summary>
    ''' Company income ids that count as straight time (K1) and overtime (K2); GetEmployeeData
    ''' matches paycheck incomes against them and Print names them in the InvalidIncome message.
    ''' </summary>
    Private tIdCoIncTypeK1 As Integer
    Private tIdCoIncTypeK2 As Integer
    ''' <summary>
    ''' Weekly (Payroll) and daily hour limits past which hours become overtime; each is set only
    ''' for the overtime options that use it.
    ''' </summary>
    Private tK2CutoffPayroll As Decimal
    Private tK2CutoffDaily As Decimal
    ''' <summary>
    ''' One item per rejected paycheck or job row; a non-empty list makes Print produce error pages
    ''' instead of the form.
    ''' </summary>
    Private tErrors As List(Of RpErrorType)
    ''' <summary>
    ''' Rows that passed GetEmployeeData without HasError, in paycheck order; Print puts eight of
    ''' them on a page.
    ''' </summary>
    Private tData As List(Of RpDataType)
    ''' <summary>
    ''' Indexed directly by deduction id (IdCoDed) and set for deductions that fell into the Other
    ''' column, so Print can list their titles; ids must lie within the array's 0 to 280 range.
    ''' </summary>
    Private tDedCheck As Boolean()

#Region "Interface"

    ''' <summary>
    ''' Sets the report identity, permissions and a fixed landscape page; layout changes are allowed
    ''' only for users holding the Timekeeping permission.
    ''' </summary>
    Friend Sub New()

        Identifier2 = RpIdentifier.RpTM_Certified
        ReportTitle = Name
        CanChangeLayout = AppState.Session.Permissions.Checked(Permission)
        HelpTopic = ReportKey
        IsForm = True
        IsBusy = True
        ' The WH-347 has no output options to choose (ReportBase prints only the forms it lists
        ' with them): Print prints it.
        AllowPrintOptions = False
        ApplyPrinterSettings(False, True, "**", 0)

        ' Page is 1100 wide by 850 high with 25 on each side, leaving a usable area of 1050 by 800
        ' that Print's error-page line counting measures against.
        Layout.LeftMargin = 25
        Layout.TopMargin = 25
        Layout.RightMargin = 25
        Layout.BottomMargin = 25
        Layout.PageHeight = 850
        Layout.PageWidth = 1100
        Layout.UsableHeight = Layout.PageHeight - Layout.TopMargin - Layout.BottomMargin
        Layout.UsableWidth = Layout.PageWidth - Layout.LeftMargin - Layout.RightMargin

    End Sub

    Public Shared Function GetReportTitle() As String
        GetReportTitle = Name
    End Function

    ''' <summary>
    ''' Uses the same permission check as the constructor's CanChangeLayout.
    ''' </summary>
    Public Shared Function HasPermission() As Boolean
        HasPermission = AppState.Session.Permissions.Checked(Permission)
    End Function

    Public Shared Function GetReportId() As String
        GetReportId = ReportKey
    End Function

    ''' <summary>
    ''' Entry point: data must be gathered before Print because Print reads tData, tErrors and
    ''' tDedCheck, and the window is shown after the XML document is complete.
    ''' </summary>
    Friend Sub Generate(ByVal vProject As cCertifiedProject, ByVal vEntries As List(Of cListItem))

        ExecuteLocal(vProject, vEntries)

        Print()

        ShowDisplayWindow(True)

    End Sub

#End Region

#Region "Execute"

    ''' <summary>
    ''' Loads overtime settings, resets the per-run lists and builds one or more data rows per
    ''' paycheck in vEntries, reporting progress on the main form while it works.
    ''' </summary>
    Private Sub ExecuteLocal(ByVal vProject As cCertifiedProject, ByVal vEntries As List(Of cListItem))

        Dim oDa As OleDbDataAdapter

        Dim rRow As DataRow
        Dim rTable As DataTable

        Dim lData As RpDataType

        Dim iEntries As Integer
        Dim iIdInc As Integer

        Dim oPy As PayCheck

        Cursor.Current = Cursors.WaitCursor

        ' Each option below reads its own settings keys, so switching options keeps separate
        ' income choices and cutoffs; a missing setting falls back to 0.
        tOTOption = CInt(AppState.Session.Co.GetSetting("Timesheet", "Type-1 Overtime Option", CStr(0)))

        ' Income ids default to the company incomes anchored as Regular and Overtime when no
        ' setting is stored; the None option reads no overtime income or cutoff.
        Select Case tOTOption
            Case ppTmOTOption.None
                iIdInc = clsCoInc.GetIdByAnchor(IncAnchor.Regular)
                tIdCoIncTypeK1 = CInt(AppState.Session.Co.GetSetting("Timesheet", "Type-1 OTNone Regular", CStr(iIdInc)))
            Case ppTmOTOption.Payroll
                iIdInc = clsCoInc.GetIdByAnchor(IncAnchor.Regular)
                tIdCoIncTypeK1 = CInt(AppState.Session.Co.GetSetting("Timesheet", "Type-1 OTPayroll Regular", CStr(iIdInc)))
                iIdInc = clsCoInc.GetIdByAnchor(IncAnchor.Overtime)
                tIdCoIncTypeK2 = CInt(AppState.Session.Co.GetSetting("Timesheet", "Type-1 OTPayroll Overtime", CStr(iIdInc)))
                ' A missing setting defaults to a 40-hour weekly cutoff.
                tK2CutoffPayroll = CDec(AppState.Session.Co.GetSetting("Timesheet", "Type-1 OTPayroll CutPayroll", "40"))
            Case ppTmOTOption.Daily
                iIdInc = clsCoInc.GetIdByAnchor(IncAnchor.Regular)
                tIdCoIncTypeK1 = CInt(AppState.Session.Co.GetSetting("Timesheet", "Type-1 OTDaily Regular", CStr(iIdInc)))
                iIdInc = clsCoInc.GetIdByAnchor(IncAnchor.Overtime)
                tIdCoIncTypeK2 = CInt(AppState.Session.Co.GetSetting("Timesheet", "Type-1 OTDaily Overtime", CStr(iIdInc)))
                ' A missing setting defaults to an 8-hour daily cutoff.
                tK2CutoffDaily = CDec(AppState.Session.Co.GetSetting("Timesheet", "Type-1 OTDaily CutDaily", "8"))
            Case ppTmOTOption.Both
                iIdInc = clsCoInc.GetIdByAnchor(IncAnchor.Regular)
                tIdCoIncTypeK1 = CInt(AppState.Session.Co.GetSetting("Timesheet", "Type-1 OTBoth Regular", CStr(iIdInc)))
                iIdInc = clsCoInc.GetIdByAnchor(IncAnchor.Overtime)
                tIdCoIncTypeK2 = CInt(AppState.Session.Co.GetSetting("Timesheet", "Type-1 OTBoth Overtime", CStr(iIdInc)))
                tK2CutoffPayroll = CDec(AppState.Session.Co.GetSetting("Timesheet", "Type-1 OTBoth CutPayroll", "40"))
                tK2CutoffDaily = CDec(AppState.Session.Co.GetSetting("Timesheet", "Type-1 OTBoth CutDaily", "8"))
        End Select

        tProject = vProject
        ' Fresh lists per run, so a second Generate on the same instance does not carry over rows
        ' or errors.
        tData = New List(Of RpDataType)
        tErrors = New List(Of RpErrorType)
        ' New Boolean(280) gives 281 flags, indexes 0 to 280.
        tDedCheck = New Boolean(280) {}

        iEntries = 0
        ' Progress maximum is the number of paychecks; each loop pass advances it by one.
        AppState.MainForm.ProgressStart("Generating Report Data:", vEntries.Count)

        For Each oItem As cListItem In vEntries

            iEntries += 1
            AppState.MainForm.ProgressUpdate(iEntries, "")

            ' IdAux is used as the paycheck id both here and as IdPy in the job queries below.
            oPy = New PayCheck(oItem.IdAux, False)

            ' For job-level work classes an employee gets one row per distinct job id on the
            ' paycheck's aPyJb records, and GetEmployeeData then limits the timesheet to that job;
            ' e.g. a paycheck with two job codes yields two rows.
            Select Case tProject.WorkClass
                Case cCertifiedProject.ppWorkClass.JobCode
                    AppState.Session.Co.Cmd.CommandText = "SELECT DISTINCT IdJ1 FROM aPyJb WHERE IdPy = " & oItem.IdAux

                    oDa = New OleDbDataAdapter
                    oDa.SelectCommand = AppState.Session.Co.Cmd

                    rTable = New DataTable
                    oDa.Fill(rTable)

                    For Each rRow In rTable.Rows
                        ' Rows flagged with HasError are dropped here; their reason, if any, was
                        ' already added to tErrors by GetEmployeeData.
                        lData = GetEmployeeData(oPy, CInt(rRow.Item("IdJ1")))
                        If Not lData.HasError Then
                            tData.Add(lData)
                        End If
                    Next

                Case cCertifiedProject.ppWorkClass.JobClass
                    AppState.Session.Co.Cmd.CommandText = "SELECT DISTINCT IdJ2 FROM aPyJb WHERE IdPy = " & oItem.IdAux

                    oDa = New OleDbDataAdapter
                    oDa.SelectCommand = AppState.Session.Co.Cmd

                    rTable = New DataTable
                    oDa.Fill(rTable)

                    For Each rRow In rTable.Rows
                        lData = GetEmployeeData(oPy, CInt(rRow.Item("IdJ2")))
                        If Not lData.HasError Then
                            tData.Add(lData)
                        End If
                    Next

                Case cCertifiedProject.ppWorkClass.JobCategory
                    AppState.Session.Co.Cmd.CommandText = "SELECT DISTINCT IdJ3 FROM aPyJb WHERE IdPy = " & oItem.IdAux

                    oDa = New OleDbDataAdapter
                    oDa.SelectCommand = AppState.Session.Co.Cmd

                    rTable = New DataTable
                    oDa.Fill(rTable)

                    For Each rRow In rTable.Rows
                        lData = GetEmployeeData(oPy, CInt(rRow.Item("IdJ3")))
                        If Not lData.HasError Then
                            tData.Add(lData)
                        End If
                    Next

                ' Other work classes are not split by job, so one row per paycheck is built and 0
                ' is passed as the job id.
                Case Else
                    lData = GetEmployeeData(oPy, 0)
                    If Not lData.HasError Then
                        tData.Add(lData)
                    End If
            End Select

        Next

        AppState.MainForm.ProgressEnd()
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Builds one form row for a paycheck, limited to one job when iJob is used by the work class;
    ''' on a detected problem it adds an RpErrorType to tErrors, sets HasError and returns the
    ''' partly filled row at once.
    ''' </summary>
    Private Function GetEmployeeData(ByVal oPy As PayCheck, ByVal iJob As Integer) As RpDataType

        Dim oDa As OleDbDataAdapter
        Dim oDr As OleDbDataReader

        Dim rRow As DataRow
        Dim rTable As DataTable

        Dim lData As RpDataType
        Dim lError As RpErrorType

        Dim oInc As PayrollIncome
        Dim Ded As Deduction2

        Dim sSql As String

        Dim nStData As ppTmMode
        Dim nOtData As ppTmMode

        Dim nName As String

        Dim lOHours As Decimal

        Dim fCheck As Boolean
        Dim fSkip As Boolean
        Dim fHardFail As Boolean

        Dim dDay As Integer

        Dim lSRate As Decimal
        Dim lORate As Decimal

        Dim lOSum As Decimal
        Dim lSSum As Decimal

        Dim lK2Payroll As Decimal
        Dim lK2Daily As Decimal
        Dim dDateOld As DateTime

        nName = ""
        sSql = ""
        fSkip = False

        '------------------------
        '   build RpDataType
        '------------------------
        lData = New RpDataType
        ' Day arrays have seven slots, one per day of the project week, indexed by the day offset
        ' computed in the timesheet loop.
        lData.HasError = False
        lData.Address = New cAddress
        lData.SHours = New Decimal(6) {}
        lData.OHours = New Decimal(6) {}

        'get the employee data
        With AppState.Session.Co.Cmd
            ' Reads the employee record behind the paycheck for name, SSAN, address, sex, race and
            ' job title; the reader is closed before the shared command is reused below.
            .CommandText = "SELECT SSAN, Prefix, FirstName, MiddleName, LastName, Suffix, " _
            & "Street1, Street2, City, State, PostalCode, IncludeCountry, Country, Sex, Race, JobTitle " _
            & "FROM aEm WHERE Id = " & oPy.IdEm

            oDr = .ExecuteReader
            oDr.Read()

            ' Name is formatted according to the company's name format setting.
            lData.Name = cGen.FormatName(AppState.Company.NameFormat, oDr.Item("FirstName"), oDr.Item("MiddleName"), oDr.Item("LastName"), oDr.Item("Prefix"), oDr.Item("Suffix"))
            lData.SSAN = oDr.Item("SSAN")

            lData.Address.Street1 = oDr.Item("Street1")
            lData.Address.Street2 = oDr.Item("Street2")
            lData.Address.City = oDr.Item("City")
            lData.Address.State = oDr.Item("State")
            lData.Address.PostalCode = oDr.Item("PostalCode")
            lData.Address.IncludeCountry = oDr.Item("IncludeCountry")
            lData.Address.Country = oDr.Item("Country")

            lData.Sex = oDr.Item("Sex")
            lData.Race = oDr.Item("Race")


            ' Job title is kept aside because it becomes the work classification only when the
            ' project's WorkClass is JobTitle.
            nName = oDr.Item("JobTitle")

            oDr.Close()

        End With

        'get the workclass
        Select Case tProject.WorkClass
            ' Work classification comes from the project's chosen source: job title, one of eight
            ' employee custom values, the paycheck's department title, or the title of iJob at job
            ' level L1, L2 or L3.
            Case cCertifiedProject.ppWorkClass.JobTitle : lData.WorkClass = nName
            Case cCertifiedProject.ppWorkClass.Custom0 : lData.WorkClass = Employee.GetCustomValue(oPy.IdEm, 0)
            Case cCertifiedProject.ppWorkClass.Custom1 : lData.WorkClass = Employee.GetCustomValue(oPy.IdEm, 1)
            Case cCertifiedProject.ppWorkClass.Custom2 : lData.WorkClass = Employee.GetCustomValue(oPy.IdEm, 2)
            Case cCertifiedProject.ppWorkClass.Custom3 : lData.WorkClass = Employee.GetCustomValue(oPy.IdEm, 3)
            Case cCertifiedProject.ppWorkClass.Custom4 : lData.WorkClass = Employee.GetCustomValue(oPy.IdEm, 4)
            Case cCertifiedProject.ppWorkClass.Custom5 : lData.WorkClass = Employee.GetCustomValue(oPy.IdEm, 5)
            Case cCertifiedProject.ppWorkClass.Custom6 : lData.WorkClass = Employee.GetCustomValue(oPy.IdEm, 6)
            Case cCertifiedProject.ppWorkClass.Custom7 : lData.WorkClass = Employee.GetCustomValue(oPy.IdEm, 7)
            Case cCertifiedProject.ppWorkClass.Department : lData.WorkClass = JobRecord.GetTitle(oPy.IdDp, JobType.Department)
            Case cCertifiedProject.ppWorkClass.JobCode : lData.WorkClass = JobRecord.GetTitle(iJob, JobType.L1)
            Case cCertifiedProject.ppWorkClass.JobClass : lData.WorkClass = JobRecord.GetTitle(iJob, JobType.L2)
            Case cCertifiedProject.ppWorkClass.JobCategory : lData.WorkClass = JobRecord.GetTitle(iJob, JobType.L3)
        End Select

        '--------------
        '   Payroll
        '--------------
        Select Case tProject.WorkClass
            ' Entries come back ordered by PunchIn because the overtime split below accumulates
            ' hours in that order and resets the daily counter when the date changes between
            ' consecutive entries.
            Case cCertifiedProject.ppWorkClass.JobCode : sSql = "SELECT Id FROM aTm WHERE IdPy = " & oPy.Id & " AND IdJ1 = " & iJob & " ORDER BY PunchIn"
            Case cCertifiedProject.ppWorkClass.JobClass : sSql = "SELECT Id FROM aTm WHERE IdPy = " & oPy.Id & " AND IdJ2 = " & iJob & " ORDER BY PunchIn"
            Case cCertifiedProject.ppWorkClass.JobCategory : sSql = "SELECT Id FROM aTm WHERE IdPy = " & oPy.Id & " AND IdJ3 = " & iJob & " ORDER BY PunchIn"
            Case Else : sSql = "SELECT Id FROM aTm WHERE IdPy = " & oPy.Id & " ORDER BY PunchIn"
        End Select

        ' Entries are collected first so the paycheck's timesheet mode is known before any hours
        ' are split in the second pass.
        Dim Entries As New ArrayList
        Dim Te As TimeEntry

        AppState.Session.Co.Cmd.CommandText = sSql

        oDa = New OleDbDataAdapter
        oDa.SelectCommand = AppState.Session.Co.Cmd

        rTable = New DataTable
        oDa.Fill(rTable)

        For Each rRow In rTable.Rows

            Te = New TimeEntry(CInt(rRow.Item("Id")))

            ' JOther and KOther modes are tracked apart from the others, so nStData ends as the
            ' mode of the last other-mode entry.
            Select Case Te.Mode
                Case ppTmMode.JOther_Mode, ppTmMode.KOther_Mode
                    nOtData = Te.Mode
                Case Else
                    nStData = Te.Mode
            End Select

            ' Falls back to a JOther/KOther mode only while no other mode has been seen; e.g.
            ' entries JOther then A leave nStData as A, while JOther alone leaves JOther, which no
            ' Case below handles, so rates and gross stay 0.
            If nStData = 0 Then nStData = nOtData

            Entries.Add(Te)

        Next

        ' For modes A, B, C, E, F and L, rates and total hours come from the paycheck's income
        ' records, while the per-day hours still come from the timesheet.
        Select Case nStData
            Case ppTmMode.A_Mode, ppTmMode.B_Mode, ppTmMode.C_Mode, ppTmMode.E_Mode, ppTmMode.F_Mode, ppTmMode.L_Mode

                For Each oInc In oPy.IncAL

                    ' An income matching the K1 id supplies straight-time rate and hours, one
                    ' matching K2 supplies overtime; any other income with a non-zero amount marks
                    ' the paycheck for an InvalidIncome error.
                    If oInc.IdCoInc = tIdCoIncTypeK1 Then
                        lData.SRate = oInc.Rate
                        lData.STotalHours = oInc.Hours
                    ElseIf oInc.IdCoInc = tIdCoIncTypeK2 Then
                        lData.ORate = oInc.Rate
                        lData.OTotalHours = oInc.Hours
                    ElseIf oInc.Amount <> 0 Then
                        fSkip = True
                    End If

                Next

            Case ppTmMode.DHourly_Mode, ppTmMode.GHourly_Mode
                lSRate = -99999  'out of bounds for marker purpose only
                lORate = -99999  'out of bounds for marker purpose only

            Case ppTmMode.H_Mode, ppTmMode.I_Mode, ppTmMode.JHourly_Mode
                lSRate = -99999  'out of bounds for marker purpose only
                lORate = -99999  'out of bounds for marker purpose only
        End Select

        'get timesheet data
        lK2Payroll = New Decimal
        ' Early starting date so the first entry's date differs and the daily counter resets on
        ' it.
        dDateOld = New DateTime(1753, 1, 1)
        fHardFail = True

        For Each Te In Entries

            ' Day offset from the project's week beginning to the punch-in, e.g. a punch three
            ' days after WeekBeginning lands in slot 3; only 0 to 6 fit the form's seven columns.
            dDay = CInt(DateDiff(DateInterval.Day, tProject.WeekBeginning, Te.PunchIn, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1))

            ' An entry outside the week rejects the whole row with InvalidTimesheetDate.
            If dDay < 0 Or dDay > 6 Then
                lError = New RpErrorType
                lError.Name = lData.Name
                lError.Reason = ppErrorCode.InvalidTimesheetDate
                tErrors.Add(lError)
                lData.HasError = True

                GetEmployeeData = lData
                Exit Function
            End If

            Select Case Te.Mode
                Case ppTmMode.A_Mode, ppTmMode.B_Mode, ppTmMode.C_Mode, ppTmMode.E_Mode, ppTmMode.F_Mode, ppTmMode.L_Mode

                    ' The income check done before the loop is reported here, at the first entry
                    ' in these modes.
                    If fSkip = True Then
                        lError = New RpErrorType
                        lError.Name = lData.Name
                        lError.Reason = ppErrorCode.InvalidIncome
                        tErrors.Add(lError)
                        lData.HasError = True

                        GetEmployeeData = lData
                        Exit Function
                    End If

                    ' None puts all hours in straight time; Payroll, Daily and Both move hours
                    ' past the cutoffs into overtime, crediting the overtime to the day of the
                    ' entry that crosses the limit.
                    Select Case tOTOption
                        Case ppTmOTOption.None
                            lData.SHours(dDay) += Te.Hours
                        Case ppTmOTOption.Payroll
                            ' Example with a 40-hour cutoff: 36 hours already counted and a 6-hour
                            ' entry gives 6 - (40 - 36) = 2 overtime and 4 straight; with exactly
                            ' 40 counted, a 5-hour entry falls into the split branch and is all
                            ' overtime.
                            If lK2Payroll + Te.Hours <= tK2CutoffPayroll Then      'all straight time
                                lData.SHours(dDay) += Te.Hours
                            ElseIf lK2Payroll > tK2CutoffPayroll Then              'all overtime
                                lData.OHours(dDay) += Te.Hours
                            Else
                                lOHours = Te.Hours - (tK2CutoffPayroll - lK2Payroll)
                                lData.OHours(dDay) += lOHours
                                lData.SHours(dDay) += Te.Hours - lOHours
                            End If
                            lK2Payroll += Te.Hours
                        Case ppTmOTOption.Daily
                            ' Daily counter restarts when the punch-in date changes, which works
                            ' because entries are ordered by PunchIn.
                            If Te.PunchIn.Date <> dDateOld Then
                                lK2Daily = New Decimal
                                dDateOld = Te.PunchIn.Date
                            End If
                            ' Example with an 8-hour cutoff: entries of 5 and 5 on one date give 5
                            ' straight, then 3 straight and 2 overtime.
                            If lK2Daily + Te.Hours <= tK2CutoffDaily Then
                                lData.SHours(dDay) += Te.Hours
                            ElseIf lK2Daily > tK2CutoffDaily Then
                                lData.OHours(dDay) += Te.Hours
                            Else
                                lOHours = Te.Hours - (tK2CutoffDaily - lK2Daily)
                                lData.OHours(dDay) += lOHours
                                lData.SHours(dDay) += Te.Hours - lOHours
                            End If
                            lK2Daily += Te.Hours
                        Case ppTmOTOption.Both
                            If Te.PunchIn.Date <> dDateOld Then
                                lK2Daily = New Decimal
                                dDateOld = Te.PunchIn.Date
                            End If
                            ' Once the weekly total is past the cutoff the entry is all overtime;
                            ' when this entry crosses it, the larger of the weekly excess and this
                            ' entry's own hours past the daily cutoff becomes overtime. Example
                            ' with 40/8: 38 counted and a 10-hour entry gives weekly excess 8 and
                            ' daily excess 2, so 8 overtime and 2 straight.
                            If lK2Payroll > tK2CutoffPayroll Then
                                lData.OHours(dDay) += Te.Hours
                            ElseIf lK2Payroll + Te.Hours > tK2CutoffPayroll Then
                                lOSum = lK2Payroll + Te.Hours - tK2CutoffPayroll
                                If Te.Hours > tK2CutoffDaily Then
                                    lSSum = Te.Hours - tK2CutoffDaily
                                Else
                                    lSSum = 0
                                End If
                                If lOSum > lSSum Then
                                    lData.OHours(dDay) += lOSum
                                    lData.SHours(dDay) += Te.Hours - lOSum
                                Else
                                    lData.OHours(dDay) += lSSum
                                    lData.SHours(dDay) += Te.Hours - lSSum
                                End If
                            ElseIf Te.Hours > tK2CutoffDaily Then
                                ' Below the weekly cutoff the daily test uses this entry's own
                                ' hours, not lK2Daily; e.g. a 10-hour entry with an 8 cutoff gives
                                ' 8 straight and 2 overtime.
                                lData.SHours(dDay) += tK2CutoffDaily
                                lData.OHours(dDay) += Te.Hours - tK2CutoffDaily
                            Else
                                lData.SHours(dDay) += Te.Hours
                            End If
                            lK2Daily += Te.Hours
                            lK2Payroll += Te.Hours
                    End Select

                ' D and G hourly entries carry their own straight or overtime type; the rate comes
                ' from the paycheck income whose id matches the entry's IdCoInc.
                Case ppTmMode.DHourly_Mode, ppTmMode.GHourly_Mode
                    Select Case Te.IncType
                        Case ppTmIncType.Straight
                            lData.SHours(dDay) += Te.Hours
                            lData.STotalHours += Te.Hours
                            ' The first matching income sets the rate; a later entry whose income
                            ' has a different rate rejects the row with MultipleSRates, and the
                            ' loop stops at the first matching income.
                            For Each oInc In oPy.IncAL
                                If oInc.IdCoInc = Te.IdCoInc Then
                                    If lSRate = -99999 Then
                                        lData.SRate = oInc.Rate
                                        lSRate = oInc.Rate
                                    ElseIf lData.SRate <> oInc.Rate Then
                                        lError = New RpErrorType
                                        lError.Name = lData.Name
                                        lError.Reason = ppErrorCode.MultipleSRates
                                        tErrors.Add(lError)
                                        lData.HasError = True

                                        GetEmployeeData = lData
                                        Exit Function
                                    End If
                                    Exit For
                                End If
                            Next
                        Case ppTmIncType.Overtime
                            lData.OHours(dDay) += Te.Hours
                            lData.OTotalHours += Te.Hours
                            For Each oInc In oPy.IncAL
                                If oInc.IdCoInc = Te.IdCoInc Then
                                    If lORate = -99999 Then
                                        lData.ORate = oInc.Rate
                                        lORate = oInc.Rate
                                    ElseIf lData.ORate <> oInc.Rate Then
                                        lError = New RpErrorType
                                        lError.Name = lData.Name
                                        lError.Reason = ppErrorCode.MultipleORates
                                        tErrors.Add(lError)
                                        lData.HasError = True

                                        GetEmployeeData = lData
                                        Exit Function
                                    End If
                                    Exit For
                                End If
                            Next
                        ' An entry that counts toward neither straight nor overtime hours cannot
                        ' go on the form, so the row is rejected.
                        Case ppTmIncType.NoCount
                            lError = New RpErrorType
                            lError.Name = lData.Name
                            lError.Reason = ppErrorCode.NonHourlyIncome
                            tErrors.Add(lError)
                            lData.HasError = True

                            GetEmployeeData = lData
                            Exit Function
                    End Select

                Case ppTmMode.H_Mode, ppTmMode.I_Mode, ppTmMode.JHourly_Mode

                    Select Case tProject.Records

                        Case cCertifiedProject.ppRecords.All, cCertifiedProject.ppRecords.Department
                            fCheck = True
                            fHardFail = False
                            lData.HasError = False

                        Case cCertifiedProject.ppRecords.JobCode
                            If Te.IdJ1 = tProject.IdDpJb Then
                                fCheck = True
                                fHardFail = False
                                lData.HasError = False
                            Else
                                fCheck = False
                            End If

                        Case cCertifiedProject.ppRecords.JobClass
                            If Te.IdJ2 = tProject.IdDpJb Then
                                fCheck = True
                                fHardFail = False
                                lData.HasError = False
                            Else
                                fCheck = False
                            End If

                        Case cCertifiedProject.ppRecords.JobCategory
                            If Te.IdJ3 = tProject.IdDpJb Then
                                fCheck = True
                                fHardFail = False
                                lData.HasError = False
                            Else
                                fCheck = False
                            End If
                    End Select

                    ' Counted entries add hours and take the rate directly from the timesheet
                    ' entry rather than from paycheck incomes.
                    If fCheck Then
                        Select Case Te.IncType
                            Case ppTmIncType.Straight
                                lData.SHours(dDay) += Te.Hours
                                lData.STotalHours += Te.Hours

                                ' Rate disagreements between entries of the same type reject the
                                ' row, e.g. two straight entries at 20.00 and 22.50 give
                                ' MultipleSRates.
                                If lSRate = -99999 Then  'marker
                                    lData.SRate = Te.Rate
                                    lSRate = Te.Rate
                                ElseIf lData.SRate <> Te.Rate Then
                                    lError = New RpErrorType
                                    lError.Name = lData.Name
                                    lError.Reason = ppErrorCode.MultipleSRates
                                    tErrors.Add(lError)
                                    lData.HasError = True

                                    GetEmployeeData = lData
                                    Exit Function
                                End If

                            Case ppTmIncType.Overtime
                                lData.OHours(dDay) += Te.Hours
                                lData.OTotalHours += Te.Hours

                                If lORate = -99999 Then  'marker
                                    lData.ORate = Te.Rate
                                    lORate = Te.Rate
                                ElseIf lData.ORate <> Te.Rate Then
                                    lError = New RpErrorType
                                    lError.Name = lData.Name
                                    lError.Reason = ppErrorCode.MultipleORates
                                    tErrors.Add(lError)
                                    lData.HasError = True

                                    GetEmployeeData = lData
                                    Exit Function
                                End If

                            Case Else    'ppTmIncType.NoCount
                                lError = New RpErrorType
                                lError.Name = lData.Name
                                lError.Reason = ppErrorCode.NonHourlyIncome
                                tErrors.Add(lError)
                                lData.HasError = True

                                GetEmployeeData = lData
                                Exit Function

                        End Select
                    Else
                        ' A skipped entry leaves HasError True only while no entry has passed the
                        ' filter, so a row with no matching entries is dropped by ExecuteLocal
                        ' without a message in tErrors.
                        lData.HasError = fHardFail
                    End If

                ' Piece, sales and other D and G modes pay by something other than hours, so the
                ' row is rejected.
                Case ppTmMode.DPiece_Mode, ppTmMode.DSales_Mode, ppTmMode.DOther_Mode, ppTmMode.GPiece_Mode, ppTmMode.GSales_Mode, ppTmMode.GOther_Mode
                    lError = New RpErrorType
                    lError.Name = lData.Name
                    lError.Reason = ppErrorCode.NonHourlyIncome
                    tErrors.Add(lError)
                    lData.HasError = True

                    GetEmployeeData = lData
                    Exit Function

            End Select

        Next

        '-----------------------------------------
        '   GrossPayroll and GrossProject
        '-----------------------------------------

        Select Case nStData
            ' GrossPayroll set to -9999 is printed blank; GrossProject at 0 is printed blank too,
            ' so a paycheck without timesheet shows only the payroll gross.
            Case ppTmMode.NoTimesheet
                lData.GrossPayroll = oPy.GrossPay
                lData.GrossProject = 0

            Case ppTmMode.A_Mode, ppTmMode.B_Mode, ppTmMode.C_Mode, ppTmMode.E_Mode, ppTmMode.F_Mode, ppTmMode.L_Mode
                ' For these modes the whole paycheck gross is treated as project gross and the
                ' payroll-gross column is suppressed.
                lData.GrossPayroll = -9999
                lData.GrossProject = oPy.GrossPay

            Case ppTmMode.DHourly_Mode, ppTmMode.GHourly_Mode
                lData.GrossPayroll = -9999
                lData.GrossProject = oPy.GrossPay

            Case ppTmMode.H_Mode, ppTmMode.I_Mode, ppTmMode.JHourly_Mode
                ' Project gross is rebuilt from rate times hours, each rounded to the cent; e.g.
                ' 20.00 x 40 = 800.00 plus 30.00 x 2 = 60.00 gives 860.00.
                lSSum = cGen.Round(lData.SRate * lData.STotalHours, cEnum.Round.Cent)
                lOSum = cGen.Round(lData.ORate * lData.OTotalHours, cEnum.Round.Cent)

                lData.GrossProject = lSSum + lOSum
                lData.GrossPayroll = oPy.GrossPay

                ' When the rebuilt project gross equals the paycheck gross, only one gross is
                ' shown; e.g. a paycheck of 1000.00 against 860.00 prints both.
                If lData.GrossPayroll = lData.GrossProject Then
                    lData.GrossPayroll = -9999
                End If

        End Select

        ' Only employee-paid deductions are used; fCheck stays True for a deduction that no column
        ' claims, which then goes to Other.
        For Each Ded In oPy.DeductionItems
            If Ded.Payer = DedPayer.Employee Then
                fCheck = True    'if false = "other"

                ' Exemptions are taken from the Percent-anchored deduction; if several exist, the
                ' last one wins.
                If Ded.Anchor = DedAnchor.Percent Then lData.Exemptions = Ded.ExemptionsA

                Select Case Ded.Anchor
                    ' FICA and Medicare share the FICA column, and Percent, Flat and NetPay
                    ' anchors are summed as federal withholding.
                    Case DedAnchor.FICA, DedAnchor.Medicare : lData.FICA += Ded.Amount : fCheck = False
                    Case DedAnchor.Percent, DedAnchor.Flat, DedAnchor.NetPay
                        lData.FedWH += Ded.Amount : fCheck = False
                    ' Project deduction id 1001 (printed as State W/H) collects Wk1Special, G1 and
                    ' G2 anchored deductions into Ded1 or Ded2.
                    Case DedAnchor.Wk1Special, DedAnchor.G1, DedAnchor.G2
                        If tProject.IdCoDed_1 = 1001 Then lData.Ded1 += Ded.Amount : fCheck = False
                        If tProject.IdCoDed_2 = 1001 Then lData.Ded2 += Ded.Amount : fCheck = False
                End Select
                ' Any other project deduction choice is matched against the deduction's IdHook;
                ' the single-line If applies the colon-joined fCheck reset only when it matches.
                If Ded.IdHook = tProject.IdCoDed_1 Then lData.Ded1 += Ded.Amount : fCheck = False
                If Ded.IdHook = tProject.IdCoDed_2 Then lData.Ded2 += Ded.Amount : fCheck = False
                ' Unclaimed amounts go to Other, and the deduction id is flagged so Print can list
                ' it when IncludeDedList is set.
                If fCheck Then
                    lData.Other += Ded.Amount
                    tDedCheck(Ded.IdCoDed) = True
                End If

                ' Total includes every employee deduction, whichever column it landed in.
                lData.TotalDed += Ded.Amount
            End If
        Next
        lData.NetPay = oPy.NetPay

        GetEmployeeData = lData

    End Function

    ''' <summary>
    ''' One line of the form for an employee, or for one job of an employee when the work class is
    ''' job-level.
    ''' </summary>
    Private Structure RpDataType
        Dim Name As String
        Dim Address As cAddress
        Dim SSAN As String
        Dim Sex As String
        Dim Race As String
        Dim Exemptions As Integer
        Dim WorkClass As String
        ''' <summary>
        ''' Seven entries each, one per day of the week, filled by GetEmployeeData's timesheet loop.
        ''' </summary>
        Dim SHours() As Decimal
        Dim OHours() As Decimal
        Dim STotalHours As Decimal
        Dim OTotalHours As Decimal
        Dim SRate As Decimal
        Dim ORate As Decimal
        Dim GrossProject As Decimal
        ''' <summary>
        ''' -9999 marks a payroll gross to print blank; 0 cannot serve because a real gross of 0.00
        ''' must still print.
        ''' </summary>
        Dim GrossPayroll As Decimal
        Dim FICA As Decimal
        Dim FedWH As Decimal
        Dim Ded1 As Decimal
        Dim Ded2 As Decimal
        Dim Other As Decimal
        Dim TotalDed As Decimal
        Dim NetPay As Decimal
        ''' <summary>
        ''' True when the row must not be printed; ExecuteLocal drops such rows.
        ''' </summary>
        Dim HasError As Boolean
    End Structure

    ''' <summary>
    ''' One line on an error page: the employee's formatted name and the reason code that Print
    ''' turns into a message.
    ''' </summary>
    Private Structure RpErrorType
        Dim Name As String
        Dim Reason As ppErrorCode
    End Structure

    ''' <summary>
    ''' Each value has its own message text in Print.
    ''' </summary>
    Private Enum ppErrorCode
        InvalidTimesheetDate = 1
        InvalidIncome = 2
        NonHourlyIncome = 3
        MultipleSRates = 4
        MultipleORates = 5
    End Enum

#End Region

#Region "Print"

    ''' <summary>
    ''' Builds the report XML from tProject, tData, tErrors and tDedCheck; the header elements come
    ''' first, then either error pages or the project block, data pages and optional certification
    ''' page, and finally LastPage2 is set to the page count.
    ''' </summary>
    Private Sub Print()

        Dim iLoop As Integer
        Dim iCount As Integer
        Dim iPage As Integer
        Dim fVoid As Boolean

        Dim xmlErrorPage As XmlElement = Nothing
        Dim xmlElementA As XmlElement

        Dim xmlOutputTypes As XmlElement
        Dim xmlOutputNode As XmlElement

        Dim xmlReportData As XmlElement
        Dim xmlOptions As XmlElement
        Dim xmlPageNode As XmlElement = Nothing
        Dim xmlInfoNode As XmlElement
        Dim sInfo As String
        Dim xmlTable As XmlElement

        Dim iLine As Single

        Dim lError As RpErrorType
        Dim lData As RpDataType

        ' Error output is printed as a plain report instead of the WH-347 form.
        If tErrors.Count > 0 Then
            IsForm = False
        End If

        '---------------------
        '   Output Options
        '---------------------
        BuildReportXml()

        'output types
        xmlOutputTypes = Document.CreateElement("OutputTypes")

        ' Two output types: type 1 prints the whole form on plain paper, type 2 prints only the
        ' data onto a preprinted form.
        xmlOutputNode = Document.CreateElement("Output")
        xmlOutputNode.SetAttribute("Type", "1")
        xmlOutputNode.SetAttribute("Tabs", "111")
        xmlOutputNode.SetAttribute("FormsPerPage", "1")
        xmlOutputNode.InnerText = "Generate and fill-in the form on plain paper."
        xmlOutputTypes.AppendChild(xmlOutputNode)

        xmlOutputNode = Document.CreateElement("Output")
        xmlOutputNode.SetAttribute("Type", "2")
        xmlOutputNode.SetAttribute("Tabs", "100")
        xmlOutputNode.SetAttribute("FormsPerPage", "1")
        xmlOutputNode.InnerText = "Fill-in the data on an existing form."
        xmlOutputTypes.AppendChild(xmlOutputNode)

        Document.DocumentElement.AppendChild(xmlOutputTypes)

        'output options
        xmlOptions = Document.CreateElement("OutputOptions")

        ' Default output options written with the report; Show_Shading starts off.
        xmlInfoNode = Document.CreateElement("Show_DataOffsets")
        xmlInfoNode.InnerText = True
        xmlOptions.AppendChild(xmlInfoNode)

        xmlInfoNode = Document.CreateElement("Show_FormOffsets")
        xmlInfoNode.InnerText = True
        xmlOptions.AppendChild(xmlInfoNode)

        xmlInfoNode = Document.CreateElement("Show_Shading")
        xmlInfoNode.InnerText = False
        xmlOptions.AppendChild(xmlInfoNode)

        Document.DocumentElement.AppendChild(xmlOptions)

        '----------------------------------
        '   build rpt file - header data
        '----------------------------------
        WriteLayoutXml()

        ' Company and report-period header elements are added before ReportData, for both error
        ' and data output.
        AddCompanyElement(True, False)

        AddReportPeriod()

        xmlReportData = Document.CreateElement("ReportData")

        ' With any error the project block holds only title, pay date and week ending, followed by
        ' error pages; the data rows are not printed.
        If tErrors.Count > 0 Then

            xmlInfoNode = Document.CreateElement("Project")

            xmlElementA = Document.CreateElement("Title")
            xmlElementA.InnerText = tProject.Title
            xmlInfoNode.AppendChild(xmlElementA)

            xmlElementA = Document.CreateElement("PayDate")
            xmlElementA.InnerText = Format(tProject.PayDate, AppState.Session.Co.DateFormat)
            xmlInfoNode.AppendChild(xmlElementA)

            xmlElementA = Document.CreateElement("WeekEnding")
            xmlElementA.InnerText = Format(tProject.WeekEnding, AppState.Session.Co.DateFormat)
            xmlInfoNode.AppendChild(xmlElementA)

            xmlReportData.AppendChild(xmlInfoNode)

            ' fVoid True means a new page must be started before the next item.
            iPage = 0
            fVoid = True
            For Each lError In tErrors
                If fVoid Then

                    iPage += 1
                    iCount = 0

                    xmlErrorPage = Document.CreateElement("Page")
                    xmlErrorPage.SetAttribute("Number", iPage)
                    xmlErrorPage.SetAttribute("Type", "Error")
                    fVoid = False

                    ' Running vertical position used to decide page breaks; the first page starts
                    ' four heading heights lower to leave room for the header.
                    iLine = CSng(Layout.StartPosition + (Layout.HeadingHeight * 1.3))
                    If iPage = 1 Then
                        iLine += (Layout.HeadingHeight * 4)
                    End If

                End If

                xmlInfoNode = Document.CreateElement("Item")
                xmlInfoNode.SetAttribute("Name", lError.Name)

                ' Each reason code maps to one message; InvalidIncome names the configured
                ' straight and overtime incomes.
                Select Case lError.Reason
                    Case ppErrorCode.InvalidTimesheetDate
                        xmlInfoNode.InnerText = "Payroll record is based on timesheet data that doesn't fall between " _
                        & Format(tProject.WeekBeginning, AppState.Session.Co.DateFormat) & " and " _
                        & Format(tProject.WeekEnding, AppState.Session.Co.DateFormat)
                    Case ppErrorCode.InvalidIncome
                        xmlInfoNode.InnerText = "Payroll record contains income other than " & clsCoInc.GetTitle(tIdCoIncTypeK1) & " or " & clsCoInc.GetTitle(tIdCoIncTypeK2)
                    Case ppErrorCode.MultipleSRates
                        xmlInfoNode.InnerText = "Timesheet data includes multiple straight-time incomes with different pay rates."
                    Case ppErrorCode.MultipleORates
                        xmlInfoNode.InnerText = "Timesheet data includes multiple overtime incomes with different pay rates."
                    Case ppErrorCode.NonHourlyIncome
                        xmlInfoNode.InnerText = "Payroll record contains income other than hourly income."
                End Select

                xmlErrorPage.AppendChild(xmlInfoNode)

                iLine += Layout.BodyHeight

                ' A page is closed once the next line would pass 50 units above the usable height.
                If iLine > (Layout.UsableHeight - 50) Then
                    xmlReportData.AppendChild(xmlErrorPage)
                    fVoid = True
                End If
            Next


            'append last page if not void
            If Not fVoid Then
                ' Appends the partly filled last page, which the loop left open.
                xmlReportData.AppendChild(xmlErrorPage)
            End If

            'Add it to the actual document
            Document.DocumentElement.AppendChild(xmlReportData)

            ' Skips the data and certification pages while still setting LastPage2 to the number
            ' of error pages.
            GoTo TheExit

        End If

        ' Project block printed at the top of the form: contractor, project title, location,
        ' contract, dates, payroll number, signatory, day headings, deduction labels,
        ' other-deduction list and fringe checkboxes.
        xmlTable = Document.CreateElement("Project")

        xmlElementA = Document.CreateElement("Type")
        xmlElementA.InnerText = tProject.Contractor
        xmlTable.AppendChild(xmlElementA)

        xmlElementA = Document.CreateElement("Title")
        xmlElementA.InnerText = tProject.Title
        xmlTable.AppendChild(xmlElementA)

        xmlElementA = Document.CreateElement("Location")
        xmlElementA.InnerText = tProject.Location
        xmlTable.AppendChild(xmlElementA)

        xmlElementA = Document.CreateElement("Contract")
        xmlElementA.InnerText = tProject.Contract
        xmlTable.AppendChild(xmlElementA)

        xmlElementA = Document.CreateElement("DateOfReport")
        xmlElementA.InnerText = Format(tProject.DateOfReport, AppState.Session.Co.DateFormat)
        xmlTable.AppendChild(xmlElementA)

        xmlElementA = Document.CreateElement("WeekBeginning")
        xmlElementA.InnerText = Format(tProject.WeekBeginning, AppState.Session.Co.DateFormat)
        xmlTable.AppendChild(xmlElementA)

        xmlElementA = Document.CreateElement("WeekEnding")
        xmlElementA.InnerText = Format(tProject.WeekEnding, AppState.Session.Co.DateFormat)
        xmlTable.AppendChild(xmlElementA)

        xmlElementA = Document.CreateElement("PayrollNumber")
        ' Payroll number gets " Final" appended for the final payroll, e.g. "12 Final".
        sInfo = tProject.LastPayroll
        If tProject.FinalPayroll Then
            sInfo &= " Final"
        End If
        xmlElementA.InnerText = sInfo
        xmlTable.AppendChild(xmlElementA)

        xmlElementA = Document.CreateElement("SignatoryName")
        xmlElementA.InnerText = tProject.SignatoryName
        xmlTable.AppendChild(xmlElementA)

        xmlElementA = Document.CreateElement("SignatoryTitle")
        xmlElementA.InnerText = tProject.SignatoryTitle
        xmlTable.AppendChild(xmlElementA)

        'add the days of the week
        xmlElementA = Document.CreateElement("Days")

        For iLoop = 0 To 6
            ' Day headings use the first two letters of the DayOfWeek name starting at the week
            ' beginning, e.g. "Su", "Mo".
            sInfo = tProject.WeekBeginning.AddDays(iLoop).DayOfWeek.ToString.Substring(0, 2)
            xmlElementA.SetAttribute("Day" & iLoop, sInfo)
        Next

        xmlTable.AppendChild(xmlElementA)

        'add the dates of the week
        xmlElementA = Document.CreateElement("Dates")

        For iLoop = 0 To 6
            ' Column dates are day-of-month numbers, e.g. a week beginning on the 28th of a 30-day
            ' month gives 28, 29, 30, 1, 2, 3, 4.
            sInfo = tProject.WeekBeginning.AddDays(iLoop).Day.ToString
            xmlElementA.SetAttribute("Day" & iLoop, sInfo)
        Next

        xmlTable.AppendChild(xmlElementA)

        xmlElementA = Document.CreateElement("Deductions")
        ' Column labels: 0 leaves the column unused and blank, 1001 and 1002 get fixed state and
        ' local withholding labels, any other id uses that deduction's abbreviation.
        If tProject.IdCoDed_1 = 0 Then
            sInfo = ""
        ElseIf tProject.IdCoDed_1 = 1001 Then
            sInfo = "State W/H"
        ElseIf tProject.IdCoDed_1 = 1002 Then
            sInfo = "Local W/H"
        Else
            sInfo = Deduction.GetAbbreviation(tProject.IdCoDed_1)
        End If
        xmlElementA.SetAttribute("Deduction1", sInfo)

        If tProject.IdCoDed_2 = 0 Then
            sInfo = ""
        ElseIf tProject.IdCoDed_2 = 1001 Then
            sInfo = "State W/H"
        ElseIf tProject.IdCoDed_2 = 1002 Then
            sInfo = "Local W/H"
        Else
            sInfo = Deduction.GetAbbreviation(tProject.IdCoDed_2)
        End If
        xmlElementA.SetAttribute("Deduction2", sInfo)

        xmlTable.AppendChild(xmlElementA)

        'add the "other" deductions
        xmlInfoNode = Document.CreateElement("IncludeDedList")

        ' Lists the titles of deductions flagged in GetEmployeeData as Other; the element is
        ' written even when the list is off or empty.
        If tProject.IncludeDedList Then
            For iLoop = 1 To 279
                If tDedCheck(iLoop) Then
                    xmlElementA = Document.CreateElement("DedItem")
                    xmlElementA.InnerText = Deduction.GetTitle(iLoop)
                    xmlInfoNode.AppendChild(xmlElementA)
                End If
            Next
        End If

        xmlTable.AppendChild(xmlInfoNode)

        ' Fringe checkboxes print as "X" when set and blank otherwise.
        xmlElementA = Document.CreateElement("FringeProgram")
        If tProject.FringeProgram Then
            xmlElementA.InnerText = "X"
        Else
            xmlElementA.InnerText = ""
        End If
        xmlTable.AppendChild(xmlElementA)

        xmlElementA = Document.CreateElement("FringeCash")
        If tProject.FringeCash Then
            xmlElementA.InnerText = "X"
        Else
            xmlElementA.InnerText = ""
        End If
        xmlTable.AppendChild(xmlElementA)

        xmlReportData.AppendChild(xmlTable)

        ' Data pages hold eight rows each; a page node is created when fVoid is set.
        iPage = 0
        fVoid = True
        For Each lData In tData
            If fVoid Then

                iPage += 1
                iCount = 0

                xmlPageNode = Document.CreateElement("Page")
                xmlPageNode.SetAttribute("Number", iPage)
                xmlPageNode.SetAttribute("Type", "Data")
                fVoid = False

            End If

            xmlInfoNode = Document.CreateElement("Item")

            'addresses
            xmlElementA = Document.CreateElement("Name")
            xmlElementA.InnerText = lData.Name
            xmlInfoNode.AppendChild(xmlElementA)

            xmlElementA = Document.CreateElement("AddressLine1")
            ' The address is written as its first two formatted lines.
            xmlElementA.InnerText = lData.Address.Lines2(0)
            xmlInfoNode.AppendChild(xmlElementA)

            xmlElementA = Document.CreateElement("AddressLine2")
            xmlElementA.InnerText = lData.Address.Lines2(1)
            xmlInfoNode.AppendChild(xmlElementA)

            xmlElementA = Document.CreateElement("SSAN")

            ' SSAN column optionally carries sex and race after a space, depending on the project
            ' settings.
            sInfo = lData.SSAN
            If tProject.IncludeSex Then sInfo &= " " & cGen.SexAsString(lData.Sex)
            If tProject.IncludeRace Then sInfo &= " " & lData.Race
            xmlElementA.InnerText = sInfo
            xmlInfoNode.AppendChild(xmlElementA)

            xmlElementA = Document.CreateElement("Exemptions")
            xmlElementA.InnerText = lData.Exemptions
            xmlInfoNode.AppendChild(xmlElementA)

            xmlElementA = Document.CreateElement("WorkClassification")
            xmlElementA.InnerText = lData.WorkClass
            xmlInfoNode.AppendChild(xmlElementA)

            xmlElementA = Document.CreateElement("OTHours")
            ' Daily hours print blank when zero and otherwise with one or two decimals, e.g. 8
            ' gives "8.0" and 7.25 gives "7.25".
            For iLoop = 0 To 6
                If lData.OHours(iLoop) = 0 Then
                    sInfo = ""
                Else
                    sInfo = Format(lData.OHours(iLoop), "#0.0#")
                End If
                xmlElementA.SetAttribute("Day" & iLoop, sInfo)
            Next
            xmlInfoNode.AppendChild(xmlElementA)

            xmlElementA = Document.CreateElement("STHours")
            For iLoop = 0 To 6
                If lData.SHours(iLoop) = 0 Then
                    sInfo = ""
                Else
                    sInfo = Format(lData.SHours(iLoop), "#0.0#")
                End If
                xmlElementA.SetAttribute("Day" & iLoop, sInfo)
            Next
            xmlInfoNode.AppendChild(xmlElementA)

            xmlElementA = Document.CreateElement("OTotalHours")
            ' Totals, gross and rates print blank when zero so empty columns stay empty on the
            ' form.
            If lData.OTotalHours = 0 Then
                sInfo = ""
            Else
                sInfo = Format(lData.OTotalHours, "0.00")
            End If
            xmlElementA.InnerText = sInfo
            xmlInfoNode.AppendChild(xmlElementA)

            xmlElementA = Document.CreateElement("STotalHours")
            If lData.STotalHours = 0 Then
                sInfo = ""
            Else
                sInfo = Format(lData.STotalHours, "0.00")
            End If
            xmlElementA.InnerText = sInfo
            xmlInfoNode.AppendChild(xmlElementA)

            xmlElementA = Document.CreateElement("ORate")
            If lData.ORate = 0 Then
                sInfo = ""
            Else
                ' Rates keep two to six decimals, e.g. 15.5 gives "15.50" and 15.125 gives
                ' "15.125".
                sInfo = Format(lData.ORate, "0.00####")
            End If
            xmlElementA.InnerText = sInfo
            xmlInfoNode.AppendChild(xmlElementA)

            xmlElementA = Document.CreateElement("SRate")
            If lData.SRate = 0 Then
                sInfo = ""
            Else
                sInfo = Format(lData.SRate, "0.00####")
            End If
            xmlElementA.InnerText = sInfo
            xmlInfoNode.AppendChild(xmlElementA)

            xmlElementA = Document.CreateElement("GrossProject")
            If lData.GrossProject = 0 Then
                sInfo = ""
            Else
                sInfo = Format(lData.GrossProject, "0.00")
            End If
            xmlElementA.InnerText = sInfo
            xmlInfoNode.AppendChild(xmlElementA)

            xmlElementA = Document.CreateElement("GrossPayroll")
            If lData.GrossPayroll = -9999 Then        'if it were 0.00, the marker would be lost.
                sInfo = ""
            Else
                sInfo = Format(lData.GrossPayroll, "0.00")
            End If
            xmlElementA.InnerText = sInfo
            xmlInfoNode.AppendChild(xmlElementA)

            xmlElementA = Document.CreateElement("FICA")
            ' FICA, federal withholding, Other, total deductions and net pay always print, even as
            ' 0.00.
            xmlElementA.InnerText = Format(lData.FICA, "0.00")
            xmlInfoNode.AppendChild(xmlElementA)

            xmlElementA = Document.CreateElement("FedWH")
            xmlElementA.InnerText = Format(lData.FedWH, "0.00")
            xmlInfoNode.AppendChild(xmlElementA)

            xmlElementA = Document.CreateElement("Ded1")
            ' Deduction columns print blank when the project does not use them, even if amounts
            ' were collected.
            If tProject.IdCoDed_1 = 0 Then
                sInfo = ""
            Else
                sInfo = Format(lData.Ded1, "0.00")
            End If
            xmlElementA.InnerText = sInfo
            xmlInfoNode.AppendChild(xmlElementA)

            xmlElementA = Document.CreateElement("Ded2")
            If tProject.IdCoDed_2 = 0 Then
                sInfo = ""
            Else
                sInfo = Format(lData.Ded2, "0.00")
            End If
            xmlElementA.InnerText = sInfo
            xmlInfoNode.AppendChild(xmlElementA)

            xmlElementA = Document.CreateElement("Other")
            xmlElementA.InnerText = Format(lData.Other, "0.00")
            xmlInfoNode.AppendChild(xmlElementA)

            xmlElementA = Document.CreateElement("TotalDed")
            xmlElementA.InnerText = Format(lData.TotalDed, "0.00")
            xmlInfoNode.AppendChild(xmlElementA)

            xmlElementA = Document.CreateElement("NetPay")
            xmlElementA.InnerText = Format(lData.NetPay, "0.00")
            xmlInfoNode.AppendChild(xmlElementA)
            xmlPageNode.AppendChild(xmlInfoNode)

            iCount = iCount + 1
            ' Eight rows fill a page; e.g. 17 rows give pages of 8, 8 and 1, the last one appended
            ' after the loop.
            If iCount > 7 Then
                xmlReportData.AppendChild(xmlPageNode)
                fVoid = True
            End If
        Next

        'append last page if not void
        If Not fVoid Then
            ' Appends the partly filled last page, which the loop left open.
            xmlReportData.AppendChild(xmlPageNode)
        End If

        '-------------------------------------
        '   Certification Page
        '-------------------------------------
        If tProject.IncludeCertification Then
            ' Certification page takes the next page number after the data pages, or number 1 when
            ' there are no data rows.
            iPage += 1

            xmlPageNode = Document.CreateElement("Page")
            xmlPageNode.SetAttribute("Number", iPage)
            xmlPageNode.SetAttribute("Type", "Certification")

            xmlReportData.AppendChild(xmlPageNode)
        End If

        Document.DocumentElement.AppendChild(xmlReportData)

TheExit:
        ' Total pages produced, reached both by the normal path and by the jump from the error
        ' branch.
        LastPage2 = iPage

    End Sub

#End Region

End Class

End Namespace
