' Turns a remote payroll data set into saved paychecks and produces a per-employee result report.
' The constructor keeps the data set id and shows the date and title. Load presets the
' duplicate-handling option. The OK handler fetches the set, builds and calculates a PayCheck for
' each employee record in its XML, and saves it or records why it was skipped. It also applies
' client-requested terminations and gathers notes into an XML report. A shared flag lets OK,
' Cancel and Closing agree on whether closing pops the session's form stack.
Imports System.Xml
Imports RenbeTix.Support
Imports Reports

Namespace RenbeTix
    Public Class frmRmPayrollProcess

        ''' <summary>
        ''' Id of the payroll data set that the OK handler fetches from the service.
        ''' </summary>
        Private mIdPySet As Integer
        ''' <summary>
        ''' Closing pops the session form stack only while this is True. OK clears it before
        ''' closing, so the stack is not popped on that path.
        ''' </summary>
        Dim mEnableStackPop As Boolean = True

        ''' <summary>
        ''' The pay date and title are only displayed here. Processing takes both from the data set
        ''' fetched in the OK handler.
        ''' </summary>
        Public Sub New(ByVal ai_IdPySet As Integer, ByVal as_PayDate As String, ByVal as_Title As String)
            MyBase.New()
            InitializeComponent()
            mIdPySet = ai_IdPySet
            txtPayDate.Text = as_PayDate
            txtTitle.Text = as_Title
        End Sub

        Private Sub frmRmPayrollProcess_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
            ' The default "1" converts to True, so "skip existing" is chosen when the company has
            ' no stored setting.
            If CBool(AppState.Session.Co.GetSetting("Remote", "Skip on Existing Record", "1")) = True Then
                rdoSkipExisting.Checked = True
            Else
                rdoDoubleExisting.Checked = True
            End If
        End Sub

        ''' <summary>
        ''' The whole run happens in one call. Fetch the set, then for each record build a PayCheck,
        ''' merge jobs or incomes, leave and deductions, calculate, and decide whether to save. Then
        ''' apply terminations, collect notes, close the form and show the report.
        ''' </summary>
        Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
            Dim lblnNetPayZero As Boolean
            Dim lblnNetPayNeg As Boolean
            Dim ldtPayDate As Date
            Dim ldtBegin As Date
            Dim ldtEnd As Date
            Dim lintIdEm As Integer
            Dim lintIdDp As Integer
            Dim lintTotal As Integer
            Dim lstrNotes As String
            Dim lblnSkipExisting As Boolean
            Dim lclsPyTx As PayCheck
            Dim lclsPyIncTx As PayrollIncome
            Dim lclsPyLvTx As LeavePolicy
            Dim lclsPyJobTx As PayrollJob
            Dim lclsPyJbIncTx As PayrollJobIncrement
            Dim lclsPyDeTx As Deduction2
            Dim lclsPySet As About.PSR.cPySet
            Dim lclsEmployee As Employee
            Dim lnodItems As System.Xml.XmlNode
            Dim lnodJbInc As System.Xml.XmlNode
            Dim lnodJobs As System.Xml.XmlNode
            Dim lnodEmployees As System.Xml.XmlNode
            Dim lintEsIdCoInc As Integer
            Dim lintEsIdCoLv As Integer
            Dim lintEsIdCoDed As Integer
            Dim lintEsCount As Integer
            Dim lblnNoEsFound As Boolean
            Dim lxmlDoc As System.Xml.XmlDocument
            Dim lxmlRoot As System.Xml.XmlElement
            Dim lxmlNode As System.Xml.XmlElement
            Dim lxmlItem As System.Xml.XmlElement
            Dim lstrItem As String
            Dim lstrZeroPay As String
            Dim lstrNegPay As String

            Cursor.Current = Cursors.WaitCursor
            ' An empty setting becomes "1" or "0" so the implicit String-to-Boolean conversion
            ' below has a numeric or True/False text to parse instead of failing on "".
            lstrZeroPay = AppState.Company.GetSetting("Settings", "Zero Net Pay", "True")
            If lstrZeroPay = "" Then lstrZeroPay = "1"
            lblnNetPayZero = lstrZeroPay
            lstrNegPay = AppState.Company.GetSetting("Settings", "Negative Net Pay", "False")
            If lstrNegPay = "" Then lstrNegPay = "0"
            lblnNetPayNeg = lstrNegPay
            ' The duplicate option is read once, so the radio choice at the moment OK is pressed
            ' applies to every employee.
            lblnSkipExisting = rdoSkipExisting.Checked
            ' Make the XML Object
            lxmlDoc = New XmlDocument
            ' The root element is never attached to the document. It is handed straight to the
            ' report at the end.
            lxmlRoot = lxmlDoc.CreateElement("ReportData")

            ' The loop exists only so a dead session can be revalidated and the fetch retried with
            ' Continue Do. A successful pass always ends with Exit Do.
            Do

                'multi-user check

                lclsPySet = AppSession.Service.PySet_ProcessById(mIdPySet, AppState.Session.Co.Name)
                ' Report elements are created only after a good fetch, so a retry does not add
                ' PayDate or Title twice.
                If lclsPySet.Result = PSR.Result.SessionDead Then
                    AppSession.CurrentUserValid = False
                    If Not AppSession.CurrentUserIsValid() Then
                        Exit Sub
                    Else
                        Continue Do
                    End If
                ElseIf lclsPySet.Result <> PSR.Result.OK Then
                    System.Windows.Forms.MessageBox.Show("The payroll data set could not be retrieved.", "Process Failed", _
                                                         MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                ' The service's date string is converted implicitly to a Date, so its format must
                ' parse under the current culture.
                ldtPayDate = lclsPySet.PayDateString

                lxmlNode = lxmlDoc.CreateElement("PayDate")
                lxmlNode.InnerText = Format(ldtPayDate, "yyyy-MM-dd")
                lxmlRoot.AppendChild(lxmlNode)
                lxmlNode = lxmlDoc.CreateElement("Title")
                lxmlNode.InnerText = lclsPySet.Title
                lxmlRoot.AppendChild(lxmlNode)

                lintEsCount = 0
                ' The total uses the same XPath as the loop below, so the progress bar's maximum
                ' equals the number of records processed.
                lintTotal = lclsPySet.PyXML.SelectNodes("//PayrollRecords/Record").Count
                Dim lblnPyDp As Boolean
                ' The InnerText is converted implicitly to Boolean and decides whether department
                ' ids are read from each record.
                lblnPyDp = lclsPySet.PyXML.SelectSingleNode("//Options/IncludeDepartments").InnerText

                AppState.MainForm.ProgressStart("Processing Data", lintTotal)
                For Each lnodEmployees In lclsPySet.PyXML.SelectNodes("//PayrollRecords/Record")

                    ' The counter starts at 1 for the first record, so the last update equals
                    ' lintTotal.
                    lintEsCount = lintEsCount + 1
                    AppState.MainForm.ProgressUpdate(lintEsCount, "")
                    ' Notes accumulate per employee, joined by CRLF, and are written to this
                    ' employee's Notes element at the end of the iteration.
                    lstrNotes = ""

                    lintIdEm = lnodEmployees.SelectSingleNode("IdEm").InnerText

                    'Create a report element for this employee
                    lxmlNode = lxmlDoc.CreateElement("Employee")
                    lxmlItem = lxmlDoc.CreateElement("Name")
                    lxmlItem.InnerText = lnodEmployees.SelectSingleNode("Name").InnerText
                    lxmlNode.AppendChild(lxmlItem)

                    ' The checks run in order: client skip, not active, existing payroll when that
                    ' option is on. The first match writes the only Result, and no paycheck is
                    ' built.
                    If CBool(lnodEmployees.SelectSingleNode("Skip").InnerText) = True Then
                        ' If processing the employee was turned off, we won't process the employee
                        lxmlItem = lxmlDoc.CreateElement("Result")
                        lxmlItem.InnerText = "Skipped (The client elected not to pay this employee)"
                        lxmlNode.AppendChild(lxmlItem)
                    ElseIf Employee.GetStatus(lintIdEm) <> cEnum.Status.Active Then
                        lxmlItem = lxmlDoc.CreateElement("Result")
                        lxmlItem.InnerText = "Skipped (This is not an active employee)"
                        lxmlNode.AppendChild(lxmlItem)
                    ElseIf lblnSkipExisting = True AndAlso mExistingPayroll(lintIdEm, ldtPayDate) = True Then
                        lxmlItem = lxmlDoc.CreateElement("Result")
                        lxmlItem.InnerText = "Skipped (A payroll record for this pay date already exists)"
                        lxmlNode.AppendChild(lxmlItem)
                    Else

                        ldtBegin = lnodEmployees.SelectSingleNode("BeginDate").InnerText
                        ldtEnd = lnodEmployees.SelectSingleNode("EndDate").InnerText
                        ' The imported items below are matched by id against the collections this
                        ' PayCheck exposes for incomes, leave and deductions.
                        lclsPyTx = New PayCheck(ldtPayDate, ldtBegin, ldtEnd, lintIdEm)

                        ' When departments are included and the client's department is not active,
                        ' only a note is added. The paycheck keeps whatever IdDp it had after
                        ' construction.
                        If lblnPyDp = True Then
                            lintIdDp = lnodEmployees.SelectSingleNode("IdDp").InnerText
                            Select Case JobRecord.GetStatus(lintIdDp, cEnum.JobType.Department)
                                Case cEnum.Status.Active
                                    lclsPyTx.IdDp = lnodEmployees.SelectSingleNode("IdDp").InnerText
                                Case Else
                                    If lstrNotes.Length > 0 Then lstrNotes = lstrNotes & vbCrLf
                                    lstrNotes = lstrNotes & "The department specified by the client is no longer in the list of departments"
                            End Select
                        End If
                        ' In pay-by-job mode each Job node becomes a PayrollJob with three
                        ' dimension ids and its increments, and the Inc nodes are not read.
                        ' RecalculateAll runs once after every job has been added.
                        If CBool(lnodEmployees.SelectSingleNode("PayByJob").InnerText) = True Then
                            lclsPyTx.PayByJob = True
                            For Each lnodJobs In lnodEmployees.SelectNodes("Jobs/Job")

                                lclsPyJobTx = New PayrollJob

                                lclsPyJobTx.Dimension1Id = lnodJobs.SelectSingleNode("IdJ1").InnerText
                                lclsPyJobTx.Dimension2Id = lnodJobs.SelectSingleNode("IdJ2").InnerText
                                lclsPyJobTx.Dimension3Id = lnodJobs.SelectSingleNode("IdJ3").InnerText
                                For Each lnodJbInc In lnodJobs.SelectNodes("PyJbInc")

                                    lclsPyJbIncTx = New PayrollJobIncrement
                                    ' Zero marks each increment as new, not yet tied to a stored
                                    ' payroll job.
                                    lclsPyJbIncTx.IdPyJb = 0
                                    lclsPyJbIncTx.IdCoInc = lnodJbInc.SelectSingleNode("IdCoInc").InnerText
                                    lclsPyJbIncTx.Calculation = lnodJbInc.SelectSingleNode("Calculation").InnerText
                                    lclsPyJbIncTx.Hours = lnodJbInc.SelectSingleNode("Hours").InnerText
                                    lclsPyJbIncTx.Rate = lnodJbInc.SelectSingleNode("Rate").InnerText
                                    lclsPyJbIncTx.Amount = lnodJbInc.SelectSingleNode("Amount").InnerText
                                    lclsPyJobTx.JbIncAL.Add(lclsPyJbIncTx)
                                Next
                                lclsPyTx.JobEntries.Add(lclsPyJobTx)
                            Next lnodJobs
                            lclsPyTx.RecalculateAll()
                        Else

                            ' Each Inc node updates the first IncAL entry with the same IdCoInc.
                            ' For example, calculation 4 takes only Amount, while calculation 1
                            ' takes Hours and Rate. An unmatched node adds an "Income Ignored"
                            ' note using its Title.
                            For Each lnodItems In lnodEmployees.SelectNodes("Inc")

                                lblnNoEsFound = False
                                lintEsIdCoInc = lnodItems.SelectSingleNode("IdCoInc").InnerText
                                For Each lclsPyIncTx In lclsPyTx.IncAL
                                    If lintEsIdCoInc = lclsPyIncTx.IdCoInc Then
                                        lblnNoEsFound = True
                                        Select Case lclsPyIncTx.Calculation
                                            Case 3, 4, 5
                                                lclsPyIncTx.Amount = lnodItems.SelectSingleNode("Amount").InnerText
                                            Case Else
                                                lclsPyIncTx.Hours = lnodItems.SelectSingleNode("Hours").InnerText
                                                lclsPyIncTx.Rate = lnodItems.SelectSingleNode("Rate").InnerText

                                        End Select
                                        Exit For
                                    End If
                                Next lclsPyIncTx
                                ' Note any income that is being imported that the user doesn't have 
                                If lblnNoEsFound = False Then
                                    lstrItem = lnodItems.SelectSingleNode("Title").InnerText
                                    If lstrNotes.Length > 0 Then lstrNotes = lstrNotes & vbCrLf
                                    lstrNotes = lstrNotes & "Income Ignored: " & lstrItem & " is not in this employee's setup"
                                End If
                            Next lnodItems
                        End If

                        ' Now do leave time
                        For Each lnodItems In lnodEmployees.SelectNodes("Lv")
                            ' A leave item is applied only when the node's UseEarn text pairs with
                            ' the item's mode: "1" with UseEarn sets calculation and amount, "2"
                            ' with UseSetup also sets dates. An id match without a mode pairing
                            ' still counts as found, so no note is written and the search goes on.
                            lblnNoEsFound = False
                            lintEsIdCoLv = lnodItems.SelectSingleNode("IdCoLv").InnerText
                            For Each lclsPyLvTx In lclsPyTx.LeaveItems
                                If lintEsIdCoLv = lclsPyLvTx.IdCoLv Then
                                    lblnNoEsFound = True
                                    If lnodItems.SelectSingleNode("UseEarn").InnerText = "1" And _
                                    lclsPyLvTx.UseEarn = cEnum.LvUseEarn.UseEarn Then
                                        lclsPyLvTx.Calculation = lnodItems.SelectSingleNode("Calculation").InnerText
                                        lclsPyLvTx.Amount = lnodItems.SelectSingleNode("Amount").InnerText
                                        Exit For
                                    ElseIf lnodItems.SelectSingleNode("UseEarn").InnerText = "2" And _
                                    lclsPyLvTx.UseEarn = cEnum.LvUseEarn.UseSetup Then
                                        lclsPyLvTx.BeginDate = lnodItems.SelectSingleNode("BeginDate").InnerText
                                        lclsPyLvTx.EndDate = lnodItems.SelectSingleNode("EndDate").InnerText
                                        lclsPyLvTx.Calculation = lnodItems.SelectSingleNode("Calculation").InnerText
                                        lclsPyLvTx.Amount = lnodItems.SelectSingleNode("Amount").InnerText
                                        Exit For
                                    End If
                                End If
                            Next
                            If lblnNoEsFound = False Then
                                lstrItem = lnodItems.SelectSingleNode("Title").InnerText
                                If lstrNotes.Length > 0 Then lstrNotes = lstrNotes & vbCrLf
                                lstrNotes = lstrNotes & "Leave Ignored: " & lstrItem & " is not in this employee's setup"
                            End If
                        Next lnodItems

                        ' Now do deductions
                        For Each lnodItems In lnodEmployees.SelectNodes("Ded")

                            lblnNoEsFound = False
                            lintEsIdCoDed = lnodItems.SelectSingleNode("IdCoDed").InnerText
                            ' Deductions take only the imported Amount. The first entry with the
                            ' same IdCoDed wins.
                            For Each lclsPyDeTx In lclsPyTx.DeductionItems
                                If lintEsIdCoDed = lclsPyDeTx.IdCoDed Then
                                    lblnNoEsFound = True
                                    lclsPyDeTx.Amount = lnodItems.SelectSingleNode("Amount").InnerText
                                    Exit For
                                End If
                            Next lclsPyDeTx
                            ' Note any deductions that are being imported that the user doesn't have
                            If lblnNoEsFound = False Then
                                lstrItem = lnodItems.SelectSingleNode("Title").InnerText
                                If lstrNotes.Length > 0 Then lstrNotes = lstrNotes & vbCrLf
                                lstrNotes = lstrNotes & "Deduction Ignored: " & lstrItem & " is not in this employee's setup"
                            End If
                        Next lnodItems
                        ' Pay-by-job paychecks already ran RecalculateAll, and both branches leave
                        ' NetPay ready for the save decision below.
                        If lclsPyTx.PayByJob = True Then
                            lclsPyTx.Calculate(False)
                        Else
                            lclsPyTx.Calculate(True)
                        End If

                        ' the payroll was already calculated, but this routine still
                        ' has to have it decided if the payroll should be saved
                        ' based on the options the user had
                        If lclsPyTx.NetPay = 0 And lblnNetPayZero = False Then
                            lxmlItem = lxmlDoc.CreateElement("Result")
                            lxmlItem.InnerText = "Skipped (The net pay would have been zero)"
                            lxmlNode.AppendChild(lxmlItem)
                        ElseIf lclsPyTx.NetPay < 0 And lblnNetPayNeg = False Then
                            lxmlItem = lxmlDoc.CreateElement("Result")
                            lxmlItem.InnerText = "Skipped (The net pay would have been negative)"
                            lxmlNode.AppendChild(lxmlItem)
                        Else
                            ' now save it to the database
                            lclsPyTx.Save()
                            lxmlItem = lxmlDoc.CreateElement("Result")
                            lxmlItem.InnerText = "Net Pay: " & Format(lclsPyTx.NetPay, "0.00")
                            lxmlNode.AppendChild(lxmlItem)
                        End If
                    End If

                    ' Now check if the employee was terminated
                    If CBool(lnodEmployees.SelectSingleNode("Terminate").InnerText) = True Then
                        If Employee.GetStatus(lintIdEm) <> cEnum.Status.Terminated Then
                            lclsEmployee = New Employee(lintIdEm, True)
                            lclsEmployee.IsTerminated = True
                            lclsEmployee.DateTerminated = lnodEmployees.SelectSingleNode("TermDate").InnerText
                            lclsEmployee.TerminationReason = lnodEmployees.SelectSingleNode("TermReason").InnerText
                            lclsEmployee.Status = cEnum.Status.Inactive
                            lclsEmployee.Save()
                            If lstrNotes.Length > 0 Then lstrNotes = lstrNotes & vbCrLf
                            ' The trailing line break keeps the client's "Note: " text on its own
                            ' line when a termination note precedes it.
                            lstrNotes = lstrNotes & "Terminated: (This employee was terminated by the client)" & vbCrLf
                        End If
                    End If

                    lxmlItem = lxmlDoc.CreateElement("Notes")

                    ' Every Employee element gets a Notes child, empty when there are no notes.
                    ' Client notes are appended after the generated notes with a "Note: " prefix.
                    If Not lnodEmployees.SelectSingleNode("Notes").InnerText.Trim.Length = 0 Then
                        lxmlItem.InnerText = lstrNotes & "Note: " & lnodEmployees.SelectSingleNode("Notes").InnerText
                    Else
                        lxmlItem.InnerText = lstrNotes
                    End If

                    lxmlNode.AppendChild(lxmlItem)
                    lxmlRoot.AppendChild(lxmlNode)
                Next lnodEmployees

                ' Progress and the wait cursor are reset only on this completed path.
                AppState.MainForm.ProgressEnd()
                Cursor.Current = Cursors.Default

                ' Tell the Main Menu Form that the Undo and Redo Need refreshing
                AppSession.UpdatePyFlag = True
                ' Clearing the flag before Close keeps Closing from popping the form stack. The
                ' report then runs after this form has closed.
                mEnableStackPop = False
                Me.Close()
                ' The report reads the PayDate, Title and Employee elements built above from the
                ' detached root.
                Dim lclsPyHistRpt As New RemotePayrollProcessReport(lxmlRoot)
                lclsPyHistRpt.RunProcessReport()

                Exit Do
            Loop

        End Sub

        Private Function mExistingPayroll(ByVal ai_IdEm As Integer, ByVal ad_PayDate As Date) As Boolean

            With AppState.Session.Co
                ' The status value is concatenated as an integer, so only the employee id and the
                ' date are bound as parameters.
                .Cmd.CommandText = "SELECT COUNT(*) FROM aPy WHERE IdEm = ? AND PayDate = ? AND Status = " & CInt(cEnum.Status.Active)
                ' Parameters are cleared both before and, in Finally, after execution, so the
                ' shared command is left without these parameters even if ExecuteScalar throws.
                .Cmd.Parameters.Clear()
                .Cmd.Parameters.Add("@IdEm", System.Data.OleDb.OleDbType.Integer).Value = ai_IdEm
                .Cmd.Parameters.Add("@PayDate", System.Data.OleDb.OleDbType.Date).Value = ad_PayDate
                Try
                    If CInt(.Cmd.ExecuteScalar) > 0 Then
                        Return True
                    Else
                        Return False
                    End If
                Finally
                    .Cmd.Parameters.Clear()
                End Try
            End With
        End Function

        ' Flag to see if we need to remove this from the stack...
        Private Sub frmRmPayrollProcess_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
            ' Runs for every close, including the window's close button, where the flag is still
            ' True from initialisation.
            If mEnableStackPop = True Then AppState.Session.FormStack.Pop()
        End Sub

        Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
            ' Setting True again guarantees Cancel pops the form stack even if an earlier path had
            ' cleared the flag.
            mEnableStackPop = True
            Me.Close()
        End Sub

        Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
            myHelp()
        End Sub

        Private Sub frmRmPayrollProcess_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

            ' Marking the event handled stops default help processing, so F1 and the Help button
            ' both show the same topic.
            hlpevent.Handled = True
            myHelp()

        End Sub

        Private Sub myHelp()
            ' "RmPayroll_Process" is the help topic key passed with the main form as owner.
            cGen.ShowHelpTopic(AppState.MainForm, "RmPayroll_Process")
        End Sub
    End Class
End Namespace
