' Exports the paychecks for one checking account and date range to a text file in the MoneyManager
' for DOS layout described below. ExportPayroll first checks that every active income code and
' every active employer-paid deduction code has an account mapped. If any is unmapped, it writes
' no file. Otherwise it writes a company header and then one record per paycheck. The outcome,
' counts and missing-account list go into the shared esl, which ShowReport then turns into the
' export log, so ShowReport reflects whichever ExportPayroll call ran last.
Imports System.Data.OleDb
Imports Reports
Imports RenbeTix.Support.cEnum

Namespace RenbeTix
''' <summary>
''' All members are Shared, so the only state carried between ExportPayroll and ShowReport is the
''' esl field.
''' </summary>
Public Class clsEx_MoneyManager

#Region " Standard Class Code "

        ''' <summary>
        ''' Log record filled by ExportPayroll and read by ShowReport; being Shared, it holds only
        ''' the most recent run, and each run overwrites its counters at the start.
        ''' </summary>
        Private Shared esl As ExportLogReport.ExLogType

#End Region

#Region " Class Specific Code "

    '*******************************************************************************
    '* This routine is an export for MoneyManager for DOS. The output is a text
    '* file in the following general format.
    '*
    '*  C<COMPANY NAME>                                            ! Company name
    '*  F<DATABASE NAME>                                           ! Database name
    '*  I<EMPLOYER'S ID>                                           ! Employer's ID
    '*  R<SEQUENCE>                                                ! Begin new paycheck
    '*  X<STATUS>                                                  ! Active, Modified or Deleted
    '*  D<DATE MM/DD/YYYY>
    '*  T-<CHECK TOTAL>                                            ! Check total
    '*  N<CHECK NUMBER>                                            ! Check number
    '*  P<PAYEE NAME>
    '*  A<PAYEE ADDRESS LINE>                                      ! (one or more of these)
    '*  S213                                                       ! Category Id #
    '*  EEarnings                                                  ! Category Name
    '*  $0.00                                                      ! Amount
    '*  S231                                                       ! (one or more of these)
    '*  EEmployer Benefits                                         ! (one or more of these)
    '*  $0.00                                                      ! (one or more of these)
    '*  ^                                                          ! End of paycheck!
    ''*******************************************************************************
    Friend Shared Sub ExportPayroll(ByVal exClass As ExportProfile, ByVal DateStart As Date, ByVal DateEnd As Date)
        Dim IdCkAct As Integer
        Dim OleDbCommand As OleDbCommand
        Dim OleDbDataAdapter As OleDbDataAdapter
        Dim OleDbDataTable As DataTable
        Dim OleDbDataRow As DataRow
        Dim cPy As PayCheck
        Dim cEmployee As Employee
        Dim sCategoryID As String
        Dim cIncBas As PayrollIncome
        Dim cDedBas As Deduction2
        Dim MissingAccount As Boolean
        Dim StreamWriter As IO.StreamWriter = Nothing
        Dim sTmp As String
        Dim i As Integer
        Dim j As Integer
        Dim bProgress As Boolean = False

        ' Read before the Try block, so a setting that CInt cannot convert propagates to the
        ' caller instead of being recorded in esl; with no setting stored, account 1 is used.
        IdCkAct = CInt(exClass.ReadSetting("Checking Account", "1"))
        OleDbCommand = New OleDbCommand
        ' The same command object serves every query below; only the paycheck query adds
        ' parameters, while the two mapping checks build their filters by concatenating enum
        ' values.
        OleDbCommand.Connection = AppState.Company.Connection

        ' Every counter and flag is reset so nothing from an earlier run leaks into this log; only
        ' the payroll section is marked active because this export writes no tax,
        ' deduction-payment or Pa records.
        With esl
            .Identifier = ExIdentifier.MoneyManager
            .ExportName = "Export to: " & exClass.Title
            .DateStart = DateStart
            .DateEnd = DateEnd
            .IdCkAct = IdCkAct
            .IsPyActive = True
            .PyCount = 0
            .PySkipped = 0
            .IsPmtTaxActive = False
            .PmtTaxCount = 0
            .PmtTaxSkipped = 0
            .IsPmtDedActive = False
            .PmtDedCount = 0
            .PmtDedSkipped = 0
            .IsPaActive = False
            .PaCount = 0
            .PaSkipped = 0
        End With
        ' Cleared so the list holds only this run's unmapped codes; RecordMissingAccount appends
        ' to it, both in the checks below and during the paycheck loop.
        exClass.MissingAccountAL.Clear()

        Try

            '*******************************************************************************
            '* Check Account Number(s) - all income and deduction codes for the export
            '*******************************************************************************
            MissingAccount = False

            ' Check Income Codes
            OleDbCommand.CommandText = "SELECT Id FROM aCoInc WHERE Status = " & CInt(Status.Active)
            OleDbDataAdapter = New OleDbDataAdapter
            OleDbDataAdapter.SelectCommand = OleDbCommand
            OleDbDataTable = New Data.DataTable
            OleDbDataAdapter.Fill(OleDbDataTable)
            For Each OleDbDataRow In OleDbDataTable.Rows
                ' LoadAccountName returns the category id that is later written after "S"; a
                ' Nothing or empty result means the income code has no mapping.
                sTmp = exClass.LoadAccountName(exClass.Identifier, ExCategory.Income, ExFamily.Income, CInt(OleDbDataRow("Id")))
                If IsNothing(sTmp) OrElse sTmp.Length = 0 Then
                    exClass.RecordMissingAccount(ExCategory.Income, ExFamily.Income, CInt(OleDbDataRow("Id")))
                    ' The loop keeps going after a miss so every unmapped code is recorded in one
                    ' pass, not just the first.
                    MissingAccount = True
                End If
            Next

            ' Check Deduction Codes
            OleDbCommand.CommandText = "SELECT Id FROM aCoDed WHERE Status = " & CInt(Status.Active) & " AND Payer = " & CInt(DedPayer.Employer)
            ' Only employer-paid deductions are checked because they are the only deductions
            ' written into the paycheck records further down.
            OleDbDataAdapter = New OleDbDataAdapter
            OleDbDataAdapter.SelectCommand = OleDbCommand
            OleDbDataTable = New DataTable
            OleDbDataAdapter.Fill(OleDbDataTable)
            For Each OleDbDataRow In OleDbDataTable.Rows
                sTmp = exClass.LoadAccountName(exClass.Identifier, ExCategory.Income, ExFamily.Deduction, CInt(OleDbDataRow("Id")))
                If IsNothing(sTmp) OrElse sTmp.Length = 0 Then
                    exClass.RecordMissingAccount(ExCategory.Income, ExFamily.Deduction, CInt(OleDbDataRow("Id")))
                    MissingAccount = True
                End If
            Next

            ' All-or-nothing: one unmapped code in either check means no output file is opened or
            ' written.
            If Not MissingAccount Then

                '*******************************************************************************
                '* Open the output file
                '*******************************************************************************
                sTmp = exClass.ReadSetting("Export File", "")
                ' StreamWriter with just a path replaces any existing file; an empty "Export File"
                ' setting makes the constructor throw, which lands in the general Catch as a
                ' Failure.
                StreamWriter = New IO.StreamWriter(sTmp)
                StreamWriter.WriteLine("C" & AppState.Company.Name)
                StreamWriter.WriteLine("F" & AppState.Company.Database)                        ' export is named this (database name)
                ' The EIN comes from the company's Federal settings and is written as a bare "I"
                ' line when it is not set.
                StreamWriter.WriteLine("I" & AppState.Company.GetSetting("Federal", "EIN", ""))  ' EIN from settings

                '*******************************************************************************
                '* Get all Paychecks for the Date Range and Check Account
                '*******************************************************************************
                OleDbCommand.CommandText = "SELECT aPy.Id " & _
                                           "FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm " & _
                                           "WHERE PayDate BETWEEN ? AND ? AND aPy.IdCkAct = ? " & _
                                           "ORDER BY aPy.PayDate, aEm.ListPosition, aPy.Id"
                ' OLE DB binds "?" placeholders by position, not by name, so these three Adds must
                ' stay in the same order as the placeholders in the SQL. BETWEEN includes both end
                ' dates. The ORDER BY sorts by pay date, then employee list position, then id, so
                ' the records come out in the same order every run.
                OleDbCommand.Parameters.Add("@DateStart", OleDbType.Date).Value = DateStart
                OleDbCommand.Parameters.Add("@DateEnd", OleDbType.Date).Value = DateEnd
                OleDbCommand.Parameters.Add("@IdCkAct", OleDbType.Integer).Value = IdCkAct
                OleDbDataAdapter = New OleDbDataAdapter
                OleDbDataAdapter.SelectCommand = OleDbCommand
                OleDbDataTable = New Data.DataTable
                OleDbDataAdapter.Fill(OleDbDataTable)

                ' bProgress records that the progress bar is open so the Finally block can close
                ' it if an exception stops the loop partway.
                AppState.MainForm.ProgressStart("Exporting Payroll Data:", OleDbDataTable.Rows.Count)
                bProgress = True
                i = 0
                For Each OleDbDataRow In OleDbDataTable.Rows
                    i += 1
                    AppState.MainForm.ProgressUpdate(i, "")

                    '*******************************************************************************
                    '* Create the paycheck object from the Id
                    '*******************************************************************************
                    cPy = New PayCheck(CInt(OleDbDataRow("Id")), False)

                    '*******************************************************************************
                    '* Track how many paychecks were exported
                    '*******************************************************************************
                    esl.PyCount += 1

                    '*******************************************************************************
                    '* Create the other objects based on the paycheck object
                    '*******************************************************************************
                    cEmployee = New Employee(cPy.IdEm, False)

                    '*******************************************************************************
                    '* Begin writing the new export file
                    '*******************************************************************************
                    StreamWriter.WriteLine("R" & cPy.Id)

                    ' Pending checks are reported as Modified, and both Void and Deleted checks
                    ' are reported as Deleted.
                    Select Case cPy.Status
                        Case Status.Active : sTmp = "XActive"
                        Case Status.Pending : sTmp = "XModified"
                        Case Status.Void : sTmp = "XDeleted"
                        Case Status.Deleted : sTmp = "XDeleted"
                    End Select
                    StreamWriter.WriteLine(sTmp)

                    '*******************************************************************************
                    '* Print pay date
                    '*******************************************************************************
                    StreamWriter.WriteLine("D" & Format(cPy.PayDate, "MM/dd/yyyy"))

                    '*******************************************************************************
                    '* Print NET PAY
                    '*******************************************************************************
                    StreamWriter.WriteLine("T-" & Format(cPy.NetPay, "0.00"))

                    '*******************************************************************************
                    '* Print the Check Number
                    '*******************************************************************************
                    If (cPy.CheckNumber < 0) Then
                        ' A negative check number is written as N0, so that field is never
                        ' negative.
                        StreamWriter.WriteLine("N0")
                    Else
                        StreamWriter.WriteLine("N" & cPy.CheckNumber)
                    End If

                    '*******************************************************************************
                    '* Print Recipient (Name, Address, City, NL & PC)
                    '*******************************************************************************
                    StreamWriter.WriteLine("P" & cEmployee.Name.FormattedAs(FormatName.LFM))
                    ' One "A" line per element of Lines2; for an empty array GetUpperBound returns
                    ' -1 and no address lines are written.
                    For j = 0 To cEmployee.Address.Lines2.GetUpperBound(0)
                        StreamWriter.WriteLine("A" & cEmployee.Address.Lines2(j))
                    Next

                    '*******************************************************************************
                    '* Export the earnings section
                    '*******************************************************************************
                    For Each cIncBas In cPy.IncAL
                        ' Earnings with a zero amount are left out entirely, so no S/E/$ triple
                        ' appears for them.
                        If cIncBas.Amount <> 0 Then
                            sCategoryID = exClass.LoadAccountName(exClass.Identifier, ExCategory.Income, ExFamily.Income, cIncBas.IdCoInc)
                            If Not IsNothing(sCategoryID) AndAlso sCategoryID.Length > 0 Then
                                StreamWriter.WriteLine("S" & sCategoryID)
                                StreamWriter.WriteLine("E" & cIncBas.Title)
                                ' Earnings are written negated, for example an amount of 1250
                                ' becomes $-1250.00, matching the "T-" sign convention used for
                                ' the check total.
                                StreamWriter.WriteLine("$" & Format(-cIncBas.Amount, "0.00"))
                            Else
                                ' A code can pass the upfront check yet miss here when it is not
                                ' active, since the check only looked at active codes; that line
                                ' is left out, the paycheck is still written, and the code appears
                                ' in the missing list.
                                exClass.RecordMissingAccount(ExCategory.Income, ExFamily.Income, cIncBas.IdCoInc)
                            End If
                        End If
                    Next

                    '*******************************************************************************
                    '* Export the paid by employer section
                    '*******************************************************************************
                    For Each cDedBas In cPy.DeductionItems
                        ' Unlike earnings, employer-paid items are not filtered by amount, so a
                        ' zero amount is still written as $0.00.
                        If cDedBas.Payer = DedPayer.Employer Then
                            sCategoryID = exClass.LoadAccountName(exClass.Identifier, ExCategory.Income, ExFamily.Deduction, cDedBas.IdCoDed)
                            If Not IsNothing(sCategoryID) AndAlso sCategoryID.Length > 0 Then
                                StreamWriter.WriteLine("S" & sCategoryID)
                                StreamWriter.WriteLine("E" & cDedBas.Title)
                                ' Employer-paid amounts keep their sign, for example 45 is written
                                ' as $45.00, unlike the negated earnings above.
                                StreamWriter.WriteLine("$" & Format(cDedBas.Amount, "0.00"))
                            Else
                                exClass.RecordMissingAccount(ExCategory.Income, ExFamily.Deduction, cDedBas.IdCoDed)
                            End If
                        End If
                    Next

                    '*******************************************************************************
                    '* Write the end of the paycheck record
                    '*******************************************************************************
                    StreamWriter.WriteLine("^")
                Next
                ' The progress bar is closed and the flag cleared here so the Finally block does
                ' not close it a second time.
                AppState.MainForm.ProgressEnd()
                bProgress = False

                StreamWriter.Close()
                ' Setting the writer to Nothing after closing tells the Finally block there is
                ' nothing left to close.
                StreamWriter = Nothing
            End If

            '*******************************************************************************
            '* Handle ending condition states
            '*******************************************************************************
            If MissingAccount Then
                ' This Reason reads as a heading for the list of codes that the Finally block
                ' copies into MissingAL.
                esl.Result = ExResult.Warning
                esl.Reason = "The account number for the following items was missing:"
                Exit Sub
            End If

            If esl.PyCount = 0 Then
                esl.Result = ExResult.Warning
                esl.Reason = "There was nothing found to export."
                Exit Sub
            End If

            esl.Result = ExResult.Success
            esl.Reason = ""
            ' Exit Sub still runs the Finally block, so MissingAL is set on this path as well as
            ' on the warning paths.
            Exit Sub
        Catch ex As IO.IOException
            esl.Result = ExResult.Failure
            esl.Reason = ex.Message
        Catch Exception As Exception
            esl.Result = ExResult.Failure
            esl.Reason = Exception.Message
        Finally
            ' Assigned in Finally so the log receives the missing-account list on every exit,
            ' whether success, warning or failure.
            esl.MissingAL = exClass.MissingAccountAL
            If bProgress Then AppState.MainForm.ProgressEnd()
            ' The writer is only still open here when an exception stopped the export before the
            ' normal close.
            If Not IsNothing(StreamWriter) Then StreamWriter.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Builds the export log from whatever ExportPayroll last stored in esl, so it should be called
    ''' after an export has run.
    ''' </summary>
    Public Shared Sub ShowReport()
        Dim ExportLogUI As ExportLogReport

        ExportLogUI = New ExportLogReport(esl)
        ExportLogUI.Export()
    End Sub

#End Region

End Class
End Namespace
