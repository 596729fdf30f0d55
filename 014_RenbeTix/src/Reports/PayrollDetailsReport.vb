' Builds a payroll details report as an XML document with one record per paid check. Each record
' holds the employee, income lines with an hours total, fringe benefits, merged leave, employee
' and company deductions, and net pay. Run and the selector's ClickDisplay event form the
' interactive path, while GenerateReport picks checks by pay date and then saves or prints. Both
' paths end in BuildReport, which reuses the session's shared OleDb command and groups records
' into numbered Page elements by estimated height, storing the page count in LastPage2.
' CanChangeLayout, set from the payroll report permission, decides whether these paths call
' BuildReport or only ResetReport.
Imports RenbeTix.Support.cEnum
Imports System.Xml
Imports System.Data.OleDb
Imports RenbeTix.Support.cGen
Imports RenbeTix.clsCMain

Namespace Reports
Friend Class PayrollDetailsReport
    Inherits ReportPrinterBase

    ''' <summary>
    ''' Shared rather than per instance so GetTitle, HasPermission and GetReportId can answer before
    ''' any report object exists; the constructor copies the same values into the base-class
    ''' properties.
    ''' </summary>
    Private Shared cTitle As String = "Payroll Details Report"
    Private Shared cPermission As UserPermission = UserPermission.ReportPayroll
    Private Shared cHelpTopic As String = "RpPD_Details"

    ''' <summary>
    ''' CanChangeLayout is decided once here from the session permission, and both Run and
    ''' GenerateReport branch on it.
    ''' </summary>
    Friend Sub New()
        Identifier2 = RpIdentifier.rpPayroll
        ReportTitle = cTitle
        CanChangeLayout = AppState.Session.Permissions.Checked(cPermission)
        AllowableDates2 = RpAllowableDates.SinglePayDate
        DefaultDates2 = RpDefaultDates.TodayPayDate
        HelpTopic = cHelpTopic
        Me.ApplyPrinterSettings(False, False, "**", 0)
    End Sub

    Public Shared Function GetTitle() As String
        Return cTitle
    End Function

    Public Shared Function HasPermission() As Boolean
        Return AppState.Session.Permissions.Checked(cPermission)
    End Function

    ''' <summary>
    ''' Returns the help topic string, so the report id and the help topic are one and the same
    ''' value.
    ''' </summary>
    Public Shared Function GetReportId() As String
        Return cHelpTopic
    End Function

    ''' <summary>
    ''' Without the permission the report is reset and the display window opened directly. With it
    ''' the user first picks dates, and a cancelled prompt pops the form stack and ends here.
    ''' Otherwise the employee selector is shown, and the report is only built later when the
    ''' selector raises ClickDisplay.
    ''' </summary>
    Public Sub Run()
        If Not CanChangeLayout Then
            ResetReport()
            Me.ShowDisplayWindow(True)
        Else
            If Not Me.PromptDates("") = DialogResult.OK Then
                AppState.Session.FormStack.Pop()
                Exit Sub
            End If
            ShowEmSelector()
        End If
    End Sub

    ''' <summary>
    ''' Receives the ids chosen in the selector and passes them to BuildReport as check ids, then
    ''' shows the result.
    ''' </summary>
    Private Sub EmSelect_ClickDisplay(ByVal IdList As List(Of Integer)) Handles EmSelect.ClickDisplay
        Me.BuildReport(IdList)
        Me.ShowDisplayWindow(True)
    End Sub

    ''' <summary>
    ''' Selects every paid check whose pay date lies between DateFrom and DateTo and builds the
    ''' report from them. It then saves the report when bPreview is True or prints it otherwise.
    ''' Without layout permission only ResetReport runs before the save or print.
    ''' </summary>
    Public Sub GenerateReport(ByVal DateFrom As Date, _
                              ByVal DateTo As Date, _
                              ByVal AtText As String, _
                              ByVal Printer As Printing.PrinterSettings, _
                              ByVal bPreview As Boolean)

        If Not CanChangeLayout Then
            ResetReport()
        Else
            Dim IdList As New List(Of Integer)
            Dim Reader As OleDbDataReader

            Me.SetDatesAndPrinter(DateFrom, DateTo, AtText, Printer)

            ' OleDb placeholders are positional, so the two parameters below must be added in
            ' BETWEEN order, DateFrom then DateTo. The paid status is concatenated as its numeric
            ' enum value, and ListPosition ordering sets the order of records in the report. The
            ' WHERE conditions on aPy columns keep only rows with a matching paid check.
            AppState.Session.Co.Cmd.CommandText = _
                String.Concat("SELECT aPy.Id FROM aEm LEFT JOIN aPy ON aEm.Id = aPy.IdEm ", _
                "WHERE PayDate BETWEEN ? AND ? ", _
                "AND aPy.Status =", CStr(cEnum.PayStatusType.Paid), " ORDER BY ListPosition")
            AppState.Session.Co.Cmd.Parameters.Clear()
            AppState.Session.Co.Cmd.Parameters.Add("?", OleDbType.Date).Value = DateFrom
            AppState.Session.Co.Cmd.Parameters.Add("?", OleDbType.Date).Value = DateTo

            Reader = AppState.Session.Co.Cmd.ExecuteReader
            ' The connection's command is shared, so its parameters are cleared both before and
            ' right after execution, leaving it empty for the next caller.
            AppState.Session.Co.Cmd.Parameters.Clear()
            Do While Reader.Read
                IdList.Add(CInt(Reader("Id")))
            Loop
            ' The reader must be closed before BuildReport reuses the same command for its
            ' per-employee queries.
            Reader.Close()

            Me.BuildReport(IdList)
        End If

        If bPreview Then
            SaveReport()
        Else
            PrintReport()
        End If
    End Sub

    'Build report data for list of check Ids
    Public Sub BuildReport(ByVal CheckList As List(Of Integer))
        ' Each check id becomes one PayrollRecord element. Records go into Page elements under
        ' ReportData, and a new page starts when the estimated height of the next record would
        ' pass Layout.BreakPosition. An empty list yields one empty page and a LastPage2 of 1.
        Dim Reader As OleDbDataReader
        Dim Xn As XmlElement
        ' Holds the eight bits of the employee's Groups value, indexes 0 to 7.
        Dim Permision(7) As Boolean
        Dim IncCheck As Boolean
        Dim bChkAddBtTotal, bIncSsan, bIncEmNumber, bIncCheck, bIncLeave, bIncCoPaidTax, bIncCoPaidDed As Boolean
        Dim Amount As Decimal
        Dim IncTotal As Decimal
        Dim DedTotal As Decimal
        Dim HoursCounter As String
        Dim RegHours As Decimal
        Dim VacHours As Decimal
        Dim SickHours As Decimal
        Dim otherexist As Boolean
        Dim HeadingsNumber As Integer
        Dim PageNumber As Integer
        Dim IncCounter As Integer
        Dim PayRecord As PayCheck
        Dim Income As PayrollIncome
        Dim Deduction As Deduction2
        Dim LvAllow As LeavePolicy
        ' XeTotal measures the income side of a record (heading, incomes, fringe benefits, leave)
        ' and XeTemp the deduction side. Both are reset for each check, and the larger one sets
        ' the record's height.
        Dim XeTotal As Single
        Dim XeTemp As Single
        Dim XeData As XmlElement
        Dim XeHeadings As XmlElement
        Dim XeEmployee As XmlElement
        Dim XePayrollRecord As XmlElement
        Dim XePermission As XmlElement
        Dim XeSSAN As XmlElement
        Dim XeEmNumber As XmlElement
        Dim XeIncomes As XmlElement
        Dim XeFringeBenefits As XmlElement
        Dim XeLeaves As XmlElement
        Dim XeEmDeds As XmlElement
        Dim XeCoDeds As XmlElement
        Dim Sqrl As XmlElement
        Dim XeCheck As XmlElement
        Dim XePayDate As XmlElement
        Dim ProgressValue As Integer
        Dim UseProgress As Boolean
        Dim CheckNumber As String
        Dim Groups As String
        Dim X As Integer
        Dim Position As Single

        ProgressValue = 0
        otherexist = False
        ' Options are stored per report as "1" or "0" strings. SSAN, employee number, leave and
        ' check number default to included; company-paid taxes and deductions default to excluded.
        bIncSsan = CBool(ReadDefaultSetting(RpIdentifier.rpPayroll, "Include SSAN", "1"))
        bIncEmNumber = CBool(ReadDefaultSetting(RpIdentifier.rpPayroll, "Include Em Number", "1"))
        bIncLeave = CBool(ReadDefaultSetting(RpIdentifier.rpPayroll, "Include Leave", "1"))
        bIncCoPaidTax = CBool(ReadDefaultSetting(RpIdentifier.rpPayroll, "Include Co Paid Tax", "0"))
        bIncCoPaidDed = CBool(ReadDefaultSetting(RpIdentifier.rpPayroll, "Include Co Paid Ded", "0"))
        bIncCheck = CBool(ReadDefaultSetting(RpIdentifier.rpPayroll, "Include Check", "1"))

        ' These base-class steps come before any data element is created. The ReportData element
        ' built below is appended to Document.DocumentElement only after every check has been
        ' processed.
        BuildReportXml()
        WriteLayoutXml()

        Me.AddCompanyElement(False, False)

        AddReportPeriod()

        'Create data element that will store pages as elements
        'Pages as elements allows us to easily sort and control
        'the print position and page number for each employee
        XeData = Document.CreateElement("ReportData")
        PageNumber = 1

        ' XeEmployee is the current Page element despite its name; PayrollRecord elements go into
        ' it until a page break.
        XeEmployee = Document.CreateElement("Page")
        XeEmployee.SetAttribute("Number", CStr(PageNumber))

        ' Position is the running vertical offset on the current page; it starts at
        ' Layout.StartPosition and restarts there on each new page.
        Position = Layout.StartPosition
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' The colon keeps both statements under the If, so the progress bar is started with the
        ' check count only for more than 25 checks. UseProgress then gates the updates and
        ' ProgressEnd.
        If CheckList.Count > 25 Then UseProgress = True : AppState.MainForm.ProgressStart("Generating Report", CheckList.Count) _
        Else UseProgress = False

        For Each CheckID As Integer In CheckList

            'Alert the progress bar for more than 25
            If UseProgress Then
                ProgressValue += 1
                AppState.MainForm.ProgressUpdate(ProgressValue, "")
            End If

            'Get the pay record items
            PayRecord = New PayCheck(CheckID, False)

            'Create nodes for our data
            XePayrollRecord = Document.CreateElement("PayrollRecord")

            'Get the employee record stuff
            XeTotal = 0
            ' Both height accumulators start from zero for every check, so one record's height
            ' never carries into the next.
            XeTemp = 0
            ' Loads the employee of this check. The reader is read once and closed on both
            ' permission branches before the loop reaches the next query.
            AppState.Session.Co.Cmd.CommandText = "SELECT Prefix, FirstName, MiddleName, LastName, Suffix, SSAN, EmNumber, Groups FROM aEm WHERE Id = ?"
            AppState.Session.Co.Cmd.Parameters.Clear()
            AppState.Session.Co.Cmd.Parameters.AddWithValue("?", PayRecord.IdEm)
            Reader = AppState.Session.Co.Cmd.ExecuteReader
            AppState.Session.Co.Cmd.Parameters.Clear()
            Reader.Read()

            Xn = Document.CreateElement("Employee")
            Xn.InnerText = cGen.FormatName(AppState.Company.NameFormat, CStr(Reader("FirstName")), _
                                                  CStr(Reader("MiddleName")), _
                                                  CStr(Reader("LastName")), _
                                                  CStr(Reader("Prefix")), _
                                                  CStr(Reader("Suffix")))
            XePayrollRecord.AppendChild(Xn)

            ' Groups is a string whose bits 0 to 7 are tested by BitCheck. The variable is later
            ' reused as a scratch string for SSAN and employee number.
            Groups = CStr(Reader("Groups"))
            For X = 0 To 7
                Permision(X) = BitCheck(Groups, X)
            Next X

            XePermission = Document.CreateElement("Permission")
            ' When the current user may not see this employee, the record holds only the name and
            ' Permission False. It takes a fixed height of one heading plus two body rows; XeTemp
            ' stays zero, so that fixed value is the record's height before spacing.
            If Not CheckPermissions(AppState.Permissions, Permision, UserPermission.ReportPayroll) Then
                XePermission.InnerText = CType(False, String)
                XePayrollRecord.AppendChild(XePermission)

                'Take care of the height increment
                XeTotal += (Layout.HeadingHeight + Layout.BodyHeight * 2)
                Reader.Close()

            Else
                XePermission.InnerText = CType(True, String)
                XePayrollRecord.AppendChild(XePermission)

                XeSSAN = Document.CreateElement("SSAN")
                ' With the option off the element is still written but empty, so every permitted
                ' record keeps the same children.
                If bIncSsan Then Groups = CStr(Reader("SSAN")) Else Groups = ""
                XeSSAN.InnerText = Groups
                XePayrollRecord.AppendChild(XeSSAN)

                XeEmNumber = Document.CreateElement("EmNumber")
                If bIncEmNumber Then Groups = CStr(Reader("EmNumber")) Else Groups = ""
                XeEmNumber.InnerText = Groups
                XePayrollRecord.AppendChild(XeEmNumber)

                XePayDate = Document.CreateElement("PayDate")
                XePayDate.InnerText = Format(PayRecord.PayDate, AppState.Session.Co.DateFormat)
                XePayrollRecord.AppendChild(XePayDate)

                XeCheck = Document.CreateElement("Check")
                ' A negative check number is shown as "None"; turning off the check option blanks
                ' it whatever the number.
                If PayRecord.CheckNumber < 0 Then CheckNumber = "None" _
                Else CheckNumber = CStr(PayRecord.CheckNumber)

                If Not bIncCheck Then CheckNumber = ""

                XeCheck.InnerText = CheckNumber
                XePayrollRecord.AppendChild(XeCheck)

                ' Everything needed from the employee row has been read, so the reader is closed
                ' before the income loops.
                Reader.Close()

                'Take care of the height increment
                XeTotal += Layout.HeadingHeight

                ' Income totals and hour sums restart for each check. IncCounter collects one bit
                ' per hour type: 1 for regular (hours, estimator and piece-rate), 2 for vacation,
                ' 4 for sick.
                IncTotal = 0
                RegHours = 0
                VacHours = 0
                SickHours = 0

                'Track which hour types appear for the totals row
                IncCounter = 0

                'Append element list to the node
                XeIncomes = Document.CreateElement("Incomes")

                'Take care of the height increment
                XeTotal += Layout.BodyHeight

                'Store the income's totals as variables, not printed yet
                For Each Income In PayRecord.IncAL
                    ' Items with both amount and hours at zero are skipped. Items with the 2 bit
                    ' set in ReportCode are fringe benefits and are left for the second loop, so
                    ' they count in neither IncTotal nor the hour sums.
                    If Income.Amount <> 0 Or Income.Hours <> 0 Then
                        If (Income.ReportCode And 2) <> 2 Then
                            Select Case Income.Calculation
                                Case IncCalculation.AsHours, IncCalculation.EstimatorPay, IncCalculation.DdEstimatorPieceRate
                                    IncCounter = (IncCounter Or 1)
                                Case IncCalculation.VacationPay
                                    IncCounter = (IncCounter Or 2)
                                Case IncCalculation.SickPay
                                    IncCounter = (IncCounter Or 4)
                            End Select

                            'Create XML elements and store value in an XML node
                            Xn = Document.CreateElement("Income")

                            XeHeadings = Document.CreateElement("Title")
                            XeHeadings.InnerText = Income.Title
                            Xn.AppendChild(XeHeadings)

                            'Check the hours, if not zero then print it, print rate too
                            If Math.Abs(Income.Hours) < 0.000001D Then Income.Hours = 0
                            ' Magnitudes under 0.000001 are treated as zero before formatting.
                            If Math.Abs(Income.Rate) < 0.000001D Then Income.Rate = 0

                            ' Only these calculation kinds get Hours and Rate elements; any other
                            ' kind writes just Title and Amount. EstimatorPay sets the regular bit
                            ' and shows its hours but adds nothing to RegHours.
                            Select Case Income.Calculation
                                Case IncCalculation.AsHours, IncCalculation.DdEstimatorPieceRate
                                    RegHours += Income.Hours
                                    IncCheck = True
                                Case IncCalculation.EstimatorPay
                                    IncCheck = True
                                Case IncCalculation.VacationPay
                                    VacHours += Income.Hours
                                    IncCheck = True
                                Case IncCalculation.SickPay
                                    SickHours += Income.Hours
                                    IncCheck = True
                                Case Else
                                    IncCheck = False
                            End Select

                            If IncCheck = True Then
                                ' "0.00####" keeps at least two and at most six decimals, so 7.5
                                ' prints as "7.50" and 7.123456 as "7.123456".
                                HoursCounter = Format(Income.Hours, "0.00####")
                                XeHeadings = Document.CreateElement("Hours")
                                XeHeadings.InnerText = HoursCounter
                                Xn.AppendChild(XeHeadings)

                                ' A rate of exactly -9999 is printed as the text "Job Rates"
                                ' instead of a number.
                                If Income.Rate = -9999 Then
                                    HoursCounter = "Job Rates"
                                Else
                                    HoursCounter = Format(Income.Rate, "0.00####")
                                End If
                                XeHeadings = Document.CreateElement("Rate")
                                XeHeadings.InnerText = HoursCounter
                                Xn.AppendChild(XeHeadings)
                            End If

                            HoursCounter = Format(Income.Amount, "0.00")
                            XeHeadings = Document.CreateElement("Amount")
                            XeHeadings.InnerText = HoursCounter
                            Xn.AppendChild(XeHeadings)

                            IncTotal += CType(Income.Amount, Decimal)

                            'Add the element to the main node
                            XeIncomes.AppendChild(Xn)

                            'Take care of the height increment
                            XeTotal += Layout.BodyHeight

                        End If
                    End If
                Next

                ' Add the totals row
                Xn = Document.CreateElement("Income")

                XeHeadings = Document.CreateElement("Title")
                XeHeadings.InnerText = "   Total"
                Xn.AppendChild(XeHeadings)

                XeHeadings = Document.CreateElement("Hours")
                ' The bit mask chooses which sums appear, joined by "/" in regular, vacation, sick
                ' order. For example, regular and sick items give 1 Or 4 = 5, shown as
                ' "40.00/8.00" for 40 regular and 8 sick hours. With no hour items the cell is
                ' blank.
                Select Case IncCounter
                    Case 0
                        HoursCounter = ""
                    Case 1
                        HoursCounter = Format(RegHours, "0.00")
                    Case 2
                        HoursCounter = Format(VacHours, "0.00")
                    Case 3
                        HoursCounter = Format(RegHours, "0.00") & "/" & Format(VacHours, "0.00")
                    Case 4
                        HoursCounter = Format(SickHours, "0.00")
                    Case 5
                        HoursCounter = Format(RegHours, "0.00") & "/" & Format(SickHours, "0.00")
                    Case 6
                        HoursCounter = Format(VacHours, "0.00") & "/" & Format(SickHours, "0.00")
                    Case 7
                        HoursCounter = Format(RegHours, "0.00") & "/" & Format(VacHours, "0.00") & "/" & Format(SickHours, "0.00")
                End Select
                XeHeadings.InnerText = HoursCounter
                Xn.AppendChild(XeHeadings)

                XeHeadings = Document.CreateElement("Rate")
                XeHeadings.InnerText = ""
                Xn.AppendChild(XeHeadings)

                XeHeadings = Document.CreateElement("Amount")
                XeHeadings.InnerText = Format(IncTotal, "0.00")
                Xn.AppendChild(XeHeadings)

                XeIncomes.AppendChild(Xn)

                'Take care of the height increment
                XeTotal += Layout.BodyHeight

                'Add all lines that exist to main node
                XePayrollRecord.AppendChild(XeIncomes)

                'Add hours data for quick retrieval in sort
                XeHeadings = Document.CreateElement("HoursMap")
                ' HoursAsString is called with the same mask that chose the totals format above.
                XeHeadings.InnerText = HoursAsString(IncCounter, False)
                XePayrollRecord.AppendChild(XeHeadings)

                'Get the existance of F.B.
                XeFringeBenefits = Document.CreateElement("FringeBenefits")
                ' otherexist is reset for each check and becomes True only when a fringe benefit
                ' line is written. The FringeBenefits element and its extra heading row are
                ' therefore added only when non-empty.
                otherexist = False

                For Each Income In PayRecord.IncAL
                    If Income.Amount <> 0 Or Income.Hours <> 0 Then
                        If (Income.ReportCode And 2) = 2 Then

                            'Create XML elements and store value in an XML node
                            Xn = Document.CreateElement("FringeBenefit")

                            XeHeadings = Document.CreateElement("Title")
                            XeHeadings.InnerText = Income.Title
                            Xn.AppendChild(XeHeadings)

                            'Check the hours, if not zero then print it, print rate too
                            If Math.Abs(Income.Hours) < 0.000001D Then Income.Hours = 0
                            If Math.Abs(Income.Rate) < 0.000001D Then Income.Rate = 0
                            ' Unlike the income loop, vacation and sick items here show their
                            ' hours too. No hours are added to any total, and fringe amounts do
                            ' not enter IncTotal.
                            Select Case Income.Calculation
                                Case IncCalculation.AsHours, IncCalculation.VacationPay, IncCalculation.SickPay, _
                                     IncCalculation.EstimatorPay, IncCalculation.DdEstimatorPieceRate
                                    IncCheck = True
                                Case Else
                                    IncCheck = False
                            End Select

                            If IncCheck = True Then
                                HoursCounter = Format(Income.Hours, "0.00####")
                                XeHeadings = Document.CreateElement("Hours")
                                XeHeadings.InnerText = HoursCounter
                                Xn.AppendChild(XeHeadings)

                                If Income.Rate = -9999 Then
                                    HoursCounter = "Job Rates"
                                Else
                                    HoursCounter = Format(Income.Rate, "0.00####")
                                End If
                                XeHeadings = Document.CreateElement("Rate")
                                XeHeadings.InnerText = HoursCounter
                                Xn.AppendChild(XeHeadings)
                            End If

                            HoursCounter = Format(Income.Amount, "0.00")
                            XeHeadings = Document.CreateElement("Amount")
                            XeHeadings.InnerText = HoursCounter
                            Xn.AppendChild(XeHeadings)

                            XeFringeBenefits.AppendChild(Xn)

                            'Take care of the height increment
                            XeTotal += Layout.BodyHeight
                            otherexist = True
                        End If
                    End If
                Next

                'Take care of the height increment if we found F.B.
                If otherexist Then
                    'Take care of the height increment
                    XeTotal += Layout.BodyHeight
                    XePayrollRecord.AppendChild(XeFringeBenefits)
                End If

                ' Leave is added only when the option is on and the check has leave items; two
                ' body rows are reserved for the leave headings.
                If bIncLeave AndAlso PayRecord.LeaveItems.Count > 0 Then

                    'Take care of the height increment at painting stage
                    XeTotal += Layout.BodyHeight * 2
                    XeLeaves = Document.CreateElement("Leaves")

                    ' Items with the same Title are merged into one Leave element: a Use item adds
                    ' its amount to Used, and any other item adds to Earned. For example,
                    ' "Vacation" Use 8 followed by "Vacation" Earn 4 gives one row with Used 8.00
                    ' and Earned 4.00.
                    For Each LvAllow In PayRecord.LeaveItems
                        bChkAddBtTotal = True
                        'See if leave exists already
                        If Not XeLeaves.SelectNodes("Leave") Is Nothing Then
                            For Each Sqrl In XeLeaves.SelectNodes("Leave")
                                If Sqrl.SelectSingleNode("Title").InnerText = LvAllow.Title Then
                                    'Match found
                                    If LvAllow.UseEarn = LvUseEarn.Use Then
                                        ' The running value is read back from the formatted text,
                                        ' added to, and reformatted to two decimals.
                                        Amount = CType(Sqrl.SelectSingleNode("Used").InnerText, Decimal)
                                        Amount += LvAllow.Amount
                                        Sqrl.SelectSingleNode("Used").InnerText = Format(Amount, "0.00")
                                    Else
                                        Amount = CType(Sqrl.SelectSingleNode("Earned").InnerText, Decimal)
                                        Amount += LvAllow.Amount
                                        Sqrl.SelectSingleNode("Earned").InnerText = Format(Amount, "0.00")
                                    End If
                                    bChkAddBtTotal = False
                                End If
                            Next
                        End If

                        ' Only a new title adds a row and a body height; a merged item leaves the
                        ' height unchanged. A new item that is neither Use nor Earn creates a row
                        ' with both columns at 0.00.
                        If bChkAddBtTotal Then
                            Xn = Document.CreateElement("Leave")
                            'Create title node and append to the leave element
                            XeHeadings = Document.CreateElement("Title")
                            XeHeadings.InnerText = LvAllow.Title
                            Xn.AppendChild(XeHeadings)
                            'Create hours used node and append to the leave element
                            XeHeadings = Document.CreateElement("Used")
                            If LvAllow.UseEarn = LvUseEarn.Use Then
                                HoursCounter = Format(LvAllow.Amount, "0.00")
                            Else
                                HoursCounter = "0.00"
                            End If
                            XeHeadings.InnerText = HoursCounter
                            Xn.AppendChild(XeHeadings)
                            'Create hours earned node and append to the leave element
                            XeHeadings = Document.CreateElement("Earned")
                            If LvAllow.UseEarn = LvUseEarn.Earn Then
                                HoursCounter = Format(LvAllow.Amount, "0.00")
                            Else
                                HoursCounter = "0.00"
                            End If
                            XeHeadings.InnerText = HoursCounter
                            Xn.AppendChild(XeHeadings)

                            'Append the element to the main leaves node
                            XeLeaves.AppendChild(Xn)

                            'Take care of the height increment at painting stage
                            XeTotal += Layout.BodyHeight
                        End If
                    Next

                    'Append all leave elements
                    XePayrollRecord.AppendChild(XeLeaves)
                End If

                ' Employee-paid deductions
                DedTotal = 0
                'Append element list to the node
                XeEmDeds = Document.CreateElement("EmDeds")

                'Take care of the height increment
                XeTemp += Layout.HeadingHeight
                'Take care of the height increment at painting stage
                XeTemp += Layout.BodyHeight

                ' Only employee-paid lines with a nonzero amount are listed; XeTemp already holds
                ' a heading plus one body row for this section.
                For Each Deduction In PayRecord.DeductionItems
                    If Deduction.Payer = DedPayer.Employee And Deduction.Amount <> 0 Then
                        'Create XML elements and store value in an XML node
                        Xn = Document.CreateElement("EmDed")

                        XeHeadings = Document.CreateElement("Title")
                        XeHeadings.InnerText = Deduction.Title
                        Xn.AppendChild(XeHeadings)

                        HoursCounter = Format(Deduction.Amount, "0.00")
                        XeHeadings = Document.CreateElement("Amount")
                        XeHeadings.InnerText = HoursCounter
                        Xn.AppendChild(XeHeadings)

                        DedTotal += CType(Deduction.Amount, Decimal)

                        'Append the element to the main node
                        XeEmDeds.AppendChild(Xn)

                        'Take care of the height increment at painting stage
                        XeTemp += Layout.BodyHeight
                    End If
                Next

                ' Add the totals row
                Xn = Document.CreateElement("EmDed")

                XeHeadings = Document.CreateElement("Title")
                XeHeadings.InnerText = "   Total"
                Xn.AppendChild(XeHeadings)

                XeHeadings = Document.CreateElement("Amount")
                XeHeadings.InnerText = Format(DedTotal, "0.00")
                Xn.AppendChild(XeHeadings)

                ' The employee totals row is always added, showing 0.00 when no line qualified,
                ' and takes one body row.
                XeEmDeds.AppendChild(Xn)

                'Take care of the height increment at painting stage
                XeTemp += Layout.BodyHeight

                'Add all lines that exist to main node
                XePayrollRecord.AppendChild(XeEmDeds)


                'Company-paid taxes and deductions
                If (bIncCoPaidTax Or bIncCoPaidDed) And PayRecord.DeductionItems.Count > 0 Then
                    ' Runs when either company option is on and the check has any deductions at
                    ' all. The CoDeds element is appended even if no line qualifies.
                    DedTotal = 0
                    'Count the lines to decide on a totals row
                    HeadingsNumber = 0

                    'Append element list to the node
                    XeCoDeds = Document.CreateElement("CoDeds")

                    'Take care of the height increment
                    XeTemp += Layout.BodyHeight

                    For Each Deduction In PayRecord.DeductionItems
                        If Deduction.Payer = DedPayer.Company And Deduction.Amount <> 0 Then
                            ' When Calculation is 15, a company-paid tax shows the result of
                            ' PayCheck.GetDedRate for the pay date; otherwise it shows its stored
                            ' Amount. The figure shown is the one that enters DedTotal.
                            If bIncCoPaidTax And Deduction.TaxDed = TaxDeductionKind.Tax Then
                                'Create XML elements and store value in an XML node
                                Xn = Document.CreateElement("CoDed")

                                XeHeadings = Document.CreateElement("Title")
                                XeHeadings.InnerText = Deduction.Title
                                Xn.AppendChild(XeHeadings)

                                If Deduction.Calculation = 15 Then
                                    Amount = PayCheck.GetDedRate(Deduction, PayRecord.PayDate)
                                Else
                                    Amount = Deduction.Amount
                                End If

                                HoursCounter = Format(Amount, "0.00")
                                XeHeadings = Document.CreateElement("Amount")
                                XeHeadings.InnerText = HoursCounter
                                Xn.AppendChild(XeHeadings)

                                DedTotal += CType(Amount, Decimal)
                                HeadingsNumber += 1

                                'Append the element to the main node
                                XeCoDeds.AppendChild(Xn)

                                'Take care of the height increment at painting stage
                                XeTemp += Layout.BodyHeight
                            End If

                            ' A deduction's TaxDed has one value, so each company line falls into
                            ' at most one of the two branches.
                            If bIncCoPaidDed And Deduction.TaxDed = TaxDeductionKind.Ded And Deduction.Amount <> 0 Then
                                'Create XML elements and store value in an XML node
                                Xn = Document.CreateElement("CoDed")

                                XeHeadings = Document.CreateElement("Title")
                                XeHeadings.InnerText = Deduction.Title
                                Xn.AppendChild(XeHeadings)

                                HoursCounter = Format(Deduction.Amount, "0.00")
                                XeHeadings = Document.CreateElement("Amount")
                                XeHeadings.InnerText = HoursCounter
                                Xn.AppendChild(XeHeadings)

                                DedTotal += CType(Deduction.Amount, Decimal)
                                HeadingsNumber += 1

                                'Append the element to the main node
                                XeCoDeds.AppendChild(Xn)

                                'Take care of the height increment at painting stage
                                XeTemp += Layout.BodyHeight
                            End If
                        End If
                    Next

                    ' A totals row is added only with two or more company lines, since a single
                    ' line would just repeat its own amount.
                    If HeadingsNumber > 1 Then
                        'Add the totals row
                        Xn = Document.CreateElement("CoDed")

                        XeHeadings = Document.CreateElement("Title")
                        XeHeadings.InnerText = "   Total"
                        Xn.AppendChild(XeHeadings)

                        XeHeadings = Document.CreateElement("Amount")
                        XeHeadings.InnerText = Format(DedTotal, "0.00")
                        Xn.AppendChild(XeHeadings)

                        XeCoDeds.AppendChild(Xn)

                        'Take care of the height increment at painting stage
                        XeTemp += Layout.BodyHeight

                    End If

                    'Add all lines that exist to main node
                    XePayrollRecord.AppendChild(XeCoDeds)
                End If

                'Add net pay
                XeHeadings = Document.CreateElement("NetPay")
                ' Net pay comes from the PayCheck itself, not from IncTotal less DedTotal computed
                ' here; two body rows are reserved for it.
                XeHeadings.InnerText = Format(PayRecord.NetPay, "0.00")
                XePayrollRecord.AppendChild(XeHeadings)

                XeTemp += Layout.BodyHeight * 2

            End If

            'Sort out the height and page break situation
            If XeTemp > XeTotal Then XeTotal = XeTemp
            ' The taller side sets the record height, plus 1.3 body rows of spacing. For example,
            ' with HeadingHeight 20 and BodyHeight 10, three incomes give XeTotal 20+10+30+10 =
            ' 70. Two employee deductions give XeTemp 20+10+20+10+20 = 80, so the record takes
            ' 80+13 = 93.
            XeTotal += CSng(Layout.BodyHeight * 1.3)

            'Break Page
            If Position + XeTotal > Layout.BreakPosition Then
                'Add data to page
                XeData.AppendChild(XeEmployee)
                ' The break is tested before the record is placed, and the record then goes at the
                ' top of the new page. A record taller than a whole page is still placed in one
                ' piece. If the first record overflows, page 1 is closed with no records.
                PageNumber += 1
                'Create New Page
                XeEmployee = Document.CreateElement("Page")
                XeEmployee.SetAttribute("Number", CStr(PageNumber))
                'Reset the position
                Position = Layout.StartPosition
            End If

            'Add the employee element to the page element
            XeEmployee.AppendChild(XePayrollRecord)

            'Increment the position
            Position += XeTotal

        Next

        'Add the last page of employee to the data
        XeData.AppendChild(XeEmployee)

        'Add the data section to the XML document
        Document.DocumentElement.AppendChild(XeData)


        'Fake the page count to keep the report intact
        Me.LastPage2 = PageNumber

        ' LastPage2 has already taken the final PageNumber. Progress ends only if it was started,
        ' and the cursor returns to the default.
        If UseProgress Then AppState.MainForm.ProgressEnd()
        Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

End Class
End Namespace
