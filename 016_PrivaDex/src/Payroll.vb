' Posts payroll from an XML document. PayEmployees reads each Payroll_Record and PayRecipients
' reads each Form1099_Record. Each function matches the person by SSAN or federal EIN, fills a new
' pay object with the hours, amounts, jobs, leave, taxes and deductions given, recalculates it and
' saves it. Before the loop, both functions check the open company, the pay date's year and the
' document's MetaData version, and they throw if any check fails. Inside the loop, each record
' reached adds one row to a returned Result table, so one bad record does not stop the others. Two
' per-record flags steer the flow: one skips all later posting, calculation and saving after any
' error, and the other keeps the first error message.
Imports System.Data.OleDb
Imports PrivaDex.RenbeTix.Support
Imports PrivaDex.RenbeTix.Support.cEnum


''' <summary>
''' Holds only Shared functions and no fields. Each call builds its own command, result table and
''' pay objects. Calls share nothing except the global go_Company and go_Program state they read.
''' </summary>
Public Class Payroll

    ''' <summary>
    ''' Pays employees for one pay date from the Payroll_Record nodes of PayDoc. PeriodBeginningDate
    ''' and PeriodEndingDate are each record's period unless the record gives its own dates, and
    ''' they are the fallback when it gives text that is not a date. ExistingRecordOption decides
    ''' what happens when an active aPy row already exists for the same employee and pay date: only
    ''' DoubleUp builds another record, and any other option leaves the record unpaid. Returns a
    ''' DataSet whose one Result table reports each record's outcome.
    ''' </summary>
    Public Shared Function PayEmployees( _
        ByVal PayDoc As System.Xml.XmlDocument, _
        ByVal PayDate As Date, _
        ByVal PeriodBeginningDate As Date, _
        ByVal PeriodEndingDate As Date, _
        ByVal ExistingRecordOption As ppxEnum.ExistingRecordOption) _
        As DataSet


        Dim cmd As OleDbCommand
        Dim ds As DataSet
        ' blnSkipIncProblem marks the current record as failed, and once True it stays True until
        ' the next record, so every later posting step, every Calculate call and the Save are
        ' skipped. blnProblem guards strProblem so that only the first ERROR text is kept; later
        ' errors still set blnSkipIncProblem but leave the message alone. blnNotUsed is reused as
        ' a found flag when the pay object's lists are searched by abbreviation.
        Dim blnZeroNet, blnNegativeNet, blnSkipIncProblem, blnNotUsed, blnProblem As Boolean
        Dim dtePayLvUseEnd As Date
        Dim dtePayLvUseBegin As Date
        ' intNotUsed receives ids returned by clsCoJob.GetId, and intNotUsed2 receives the count
        ' of existing pay rows. In both cases a value of 0 is read as nothing found.
        Dim intNotUsed As Integer
        Dim intPyCount As Integer
        Dim intNotUsed2 As Integer
        Dim intEmId As Integer
        ' decAmount is a scratch value shared by the sections: first hours for hourly income, then
        ' the value for amount income, leave, taxes and deductions. It is read only on the path
        ' where it was just parsed, because a missing or non-numeric value sets blnSkipIncProblem
        ' first, so a value left from an earlier node is never posted.
        Dim decAmount As Decimal
        Dim decIncHours As Decimal
        ' decIncRateUse holds the rate given for hourly income, or -9999 when the node has no
        ' rate, which tells the posting code to leave the rate already on the entry. A rate
        ' written in the document as -9999 is therefore treated the same as no rate.
        Dim decIncRateUse As Decimal
        Dim xnlPayRecord As System.Xml.XmlNode
        Dim xnlPayRecordAL As System.Xml.XmlNodeList
        Dim xnlIncHourly As System.Xml.XmlNode
        Dim xnlIncHourlyAL As System.Xml.XmlNodeList
        Dim xnlIncAmount As System.Xml.XmlNode
        Dim xnlIncAmountAL As System.Xml.XmlNodeList
        Dim xnlJob As System.Xml.XmlNode
        Dim xnlJobAL As System.Xml.XmlNodeList
        Dim xnlLvEarned As System.Xml.XmlNode
        Dim xnlLvEarnedAL As System.Xml.XmlNodeList
        Dim xnlLvUsed As System.Xml.XmlNode
        Dim xnlLvUsedAL As System.Xml.XmlNodeList
        Dim xnlTax As System.Xml.XmlNode
        Dim xnlTaxAL As System.Xml.XmlNodeList
        Dim xnlDed As System.Xml.XmlNode
        Dim xnlDedAL As System.Xml.XmlNodeList
        Dim xnlMetaData As System.Xml.XmlNode
        Dim py As clsPy
        Dim ded As clsPyDed
        Dim inc As clsPyInc
        Dim jb As clsPyJb
        Dim jbInc As clsPyJbInc
        Dim lv As clsPyLv
        Dim dtrNew As DataRow
        ' strProblem starts as None for each record and ends up in the Problem column. WARNING
        ' texts are written without setting blnProblem, so a later ERROR, a later warning or a net
        ' pay check can replace them.
        Dim strProblem As String
        Dim strAbbreviation As String = ""
        Dim dtbResult As DataTable
        Dim strNotUsed As String
        Dim strNotUsed2 As String

        ' Initialize result data table
        dtbResult = New DataTable("Result")
        ' The Result table gets one row per record reached. SSAN carries the formatted identifier
        ' and is empty when the record has none. Paid is True only after Save, Net is the computed
        ' net pay (0 when no final calculation ran), and Problem holds None, a WARNING or the
        ' first ERROR.
        dtbResult.Columns.Add(New DataColumn("SSAN", System.Type.GetType("System.String")))
        dtbResult.Columns.Add(New DataColumn("Paid", System.Type.GetType("System.Boolean")))
        dtbResult.Columns.Add(New DataColumn("Net", System.Type.GetType("System.Decimal")))
        dtbResult.Columns.Add(New DataColumn("Problem", System.Type.GetType("System.String")))


        ' The table is placed in the DataSet before the checks below, but if any of those checks
        ' throws, the DataSet is never returned.
        ds = New DataSet
        ds.Tables.Add(dtbResult)

        ' Check for open company
        If go_Company.IsOpen = False Then
            ' Each check before the loop throws instead of writing a row, so a closed company, a
            ' wrong pay year, an old data version or an empty document produces no results at all.
            Throw New CompanyNotOpenException
        End If

        ' Set processing options
        strNotUsed = go_Company.GetSetting("Settings", "Zero Net Pay", "True")
        ' GetSetting is given True as the default for this key. An empty result is replaced by 1,
        ' which CBool turns into True, so the zero net check is on unless the setting says
        ' otherwise.
        If strNotUsed = "" Then
            strNotUsed = "1"
        End If
        ' When blnZeroNet is True, a record whose final net pay is exactly 0 is reported as an
        ' error and not saved. When it is False, such a record is saved like any other.
        blnZeroNet = CBool(strNotUsed)

        strNotUsed = go_Company.GetSetting("Settings", "Negative Net Pay", "False")
        ' An empty value falls back to 0, which CBool reads as False, matching the False default
        ' passed to GetSetting. Negative net pay is therefore saved unless the setting turns the
        ' check on.
        If strNotUsed = "" Then
            strNotUsed = "0"
        End If
        ' When blnNegativeNet is True, a record with net pay below 0 is reported and not saved.
        blnNegativeNet = CBool(strNotUsed)

        ' Initialize
        cmd = New OleDbCommand
        ' One command is reused for the existing-record query of every record, and its parameters
        ' are cleared before each use.
        cmd.Connection = go_Company.Connection

        ' Test that the date is in range
        If PayDate.Year.ToString <> go_Program.Year Then
            ' The year of PayDate, converted to text, must equal go_Program.Year. Any other year
            ' throws before a single record is read.
            Throw New PayDateInvalidException
        End If

        ' Test the data version
        xnlMetaData = PayDoc.SelectSingleNode("//MetaData")
        ' SelectSingleNode returns Nothing when the document has no MetaData element or that
        ' element has no Version child. The InnerText access then throws, so both elements are
        ' required.
        strNotUsed = xnlMetaData.SelectSingleNode("Version").InnerText
        ' To pay employees requires version 1.0 or later
        If strNotUsed < "1.0" Then
            ' The version is compared as text, character by character, not as a number. For
            ' example, 0.9 sorts below 1.0 and throws, while 1.0, 1.5 and 2.0 sort at or above it
            ' and pass.
            Throw New DataVersionInvalidException
        End If

        ' Get the payroll record array list
        intPyCount = 0
        ' The // path finds Payroll_Record elements at any depth, in document order, which is also
        ' the order of the rows in the Result table.
        xnlPayRecordAL = PayDoc.SelectNodes("//Payroll_Record")

        ' Check to see if there are any nodes
        If xnlPayRecordAL.Count = 0 Then
            ' A document with no Payroll_Record element throws rather than returning an empty
            ' table.
            Throw New NoPayrollDataException
        End If

        ' A problem inside one record is reported in its row, and the loop moves on. Only
        ' exceptions from calls inside the loop, such as Save, end it.
        For Each xnlPayRecord In xnlPayRecordAL

            ' Both flags start False for every record and are never cleared inside it, so once set
            ' they hold until the next iteration begins.
            blnSkipIncProblem = False
            intPyCount = intPyCount + 1
            blnProblem = False

            ' The row is created up front with defaults so that every path below still has SSAN,
            ' Paid and Net filled before the row is added at the end of the iteration. This
            ' includes identity errors and an existing record.
            dtrNew = dtbResult.NewRow
            dtrNew("SSAN") = ""
            dtrNew("Paid") = False
            dtrNew("Net") = 0

            ' None stays the Problem text when a record is saved without warnings. It also stays
            ' when an existing pay row is left alone because DoubleUp was not chosen.
            strProblem = "None"

            ' ============================================================
            ' Get the employee id
            ' ============================================================

            ' Check to see if there is a social security number
            If IsNothing(xnlPayRecord.SelectSingleNode("Employee_SSAN")) Then
                ' Without an Employee_SSAN child, nothing else in the record is read and the row
                ' keeps an empty SSAN. blnProblem is not set here, but no later step that writes a
                ' message runs for this record.
                strProblem = "ERROR: No social security number"
                blnSkipIncProblem = True
            Else
                strNotUsed2 = xnlPayRecord.SelectSingleNode("Employee_SSAN").InnerText
                ' The number is formatted before it is validated. The formatted text goes into the
                ' row even when validation then fails, so the caller sees what was rejected.
                strNotUsed2 = cGen.FormatString(strNotUsed2, ValidateDataType.SSAN, False)
                dtrNew("SSAN") = strNotUsed2

                If cGen.IsValid(strNotUsed2, ValidateDataType.SSAN, False) = False Then
                    strProblem = "ERROR: Invalid social security number"
                    blnSkipIncProblem = True
                Else
                    ' clsEm.GetId looks up the employee by the formatted SSAN. A result of 0 is
                    ' read as no such employee and stops the record.
                    intEmId = clsEm.GetId(strNotUsed2)
                    If intEmId = 0 Then
                        strProblem = "ERROR: No employee matching social security number - " & strNotUsed2
                        blnSkipIncProblem = True
                    End If
                End If
            End If

            ' Only a record with a known employee reaches the database, and every step from here
            ' to the Save is inside this block.
            If blnSkipIncProblem = False Then
                ' Test for an existing record
                cmd.CommandText = "SELECT COUNT(*) FROM aPy" & _
                                    " WHERE Status = " & 1 & _
                                    " AND IdEm = ?" & _
                                    " AND PayDate = ?"
                ' OleDb parameters bind by position, not by name, so they must be added in the
                ' same order as the two ? marks: employee id first, then pay date. Clearing first
                ' drops the pair added for the previous record.
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@IdEm", intEmId)
                cmd.Parameters.Add("@PayDate", OleDbType.Date).Value = PayDate
                ' The count covers aPy rows with Status 1 for this employee on this pay date. If
                ' it is above 0 and ExistingRecordOption is not DoubleUp, the whole record is
                ' passed over: no pay object is built, and the row is added with Paid False, Net 0
                ' and Problem None. With DoubleUp, a new pay record is built whatever the count.
                intNotUsed2 = CInt(cmd.ExecuteScalar)

                ' Only create a new record if there is no existing record, or the dups are allowed
                If intNotUsed2 = 0 Or ExistingRecordOption = ppxEnum.ExistingRecordOption.DoubleUp Then

                    ' Create a new payroll record
                    py = New clsPy(PayDate, PeriodBeginningDate, _
                        PeriodEndingDate, intEmId)

                    ' ============================================================
                    ' Get the department
                    ' ============================================================

                    If Not IsNothing(xnlPayRecord.SelectSingleNode("Department_Abbreviation")) Then

                        ' The department abbreviation is upper-cased before lookup. An unknown
                        ' department gives only a WARNING: IdDp stays as the constructor left it,
                        ' blnProblem stays False, and the record can still be paid, though a later
                        ' warning or error replaces this text.
                        strAbbreviation = xnlPayRecord.SelectSingleNode("Department_Abbreviation").InnerText.ToUpper
                        intNotUsed = clsCoJob.GetId(strAbbreviation, JobType.Department)
                        If intNotUsed = 0 Then
                            strProblem = "WARNING: Department not found - " & strAbbreviation
                        Else
                            py.IdDp = intNotUsed
                        End If
                    End If

                    ' ============================================================
                    ' Get the period beginning and ending dates
                    ' ============================================================

                    If Not IsNothing(xnlPayRecord.SelectSingleNode("BeginningDate")) Then
                        ' A BeginningDate child overrides the period start for this record only. A
                        ' missing child keeps the date passed to the constructor.
                        strNotUsed = xnlPayRecord.SelectSingleNode("BeginningDate").InnerText
                        If IsDate(strNotUsed) Then
                            py.BeginDate = CDate(strNotUsed)
                        Else
                            ' Text that IsDate rejects falls back to the PeriodBeginningDate
                            ' argument and is reported as a WARNING, not an error, so the record
                            ' can still be paid.
                            py.BeginDate = PeriodBeginningDate
                            strProblem = "WARNING: Period beginning date invalid - " & strNotUsed
                        End If
                    End If

                    If Not IsNothing(xnlPayRecord.SelectSingleNode("EndingDate")) Then
                        strNotUsed = xnlPayRecord.SelectSingleNode("EndingDate").InnerText
                        If IsDate(strNotUsed) Then
                            py.EndDate = CDate(strNotUsed)
                        Else
                            py.EndDate = PeriodEndingDate
                            ' A bad ending date writes its own WARNING over any earlier warning
                            ' from the department or the beginning date, so only the last warning
                            ' is reported.
                            strProblem = "WARNING: Period ending date invalid - " & strNotUsed
                        End If
                    End If

                    ' ============================================================
                    ' Get regular by hours
                    ' ============================================================

                    xnlIncHourlyAL = xnlPayRecord.SelectNodes("Income_Hourly")
                    ' Any Income_Hourly child marks the record as paid directly rather than by
                    ' job. A Job child further down sets PayByJob back to True, so jobs win when
                    ' both appear.
                    If xnlIncHourlyAL.Count > 0 Then
                        py.PayByJob = False
                    End If

                    ' Each hourly node is parsed first and posted only if the record is still
                    ' clean. An error in one node stops posting for that node and for every later
                    ' node of the record.
                    For Each xnlIncHourly In xnlIncHourlyAL

                        ' Get the abbreviation
                        If IsNothing(xnlIncHourly.SelectSingleNode("Income_Abbreviation")) Then
                            ' The first error message is kept. The same pattern repeats for every
                            ' error below, so the Problem column names the earliest failure in the
                            ' order the sections are processed.
                            If blnProblem = False Then
                                strProblem = "ERROR: Income abbreviation missing"
                                blnProblem = True
                            End If
                            ' blnSkipIncProblem is set whether or not the message was kept. This
                            ' flag is what blocks posting, calculation and saving for the rest of
                            ' the record.
                            blnSkipIncProblem = True
                        Else
                            strAbbreviation = xnlIncHourly.SelectSingleNode("Income_Abbreviation").InnerText.ToUpper

                            ' Get the hours
                            If IsNothing(xnlIncHourly.SelectSingleNode("Income_Hours")) Then
                                If blnProblem = False Then
                                    strProblem = "ERROR: No hours for income - " & strAbbreviation
                                    blnProblem = True
                                End If
                                blnSkipIncProblem = True
                            Else
                                If Not IsNumeric(xnlIncHourly.SelectSingleNode("Income_Hours").InnerText) Then
                                    If blnProblem = False Then
                                        strProblem = "ERROR: Invalid hours for income - " & strAbbreviation
                                        blnProblem = True
                                    End If
                                    blnSkipIncProblem = True
                                Else
                                    ' In this section decAmount carries hours, pieces or sales
                                    ' units, not money. IsNumeric has already confirmed that CDec
                                    ' can convert the text, for example 37.5.
                                    decAmount = CDec(xnlIncHourly.SelectSingleNode("Income_Hours").InnerText)
                                End If
                            End If

                            ' Get the rate
                            If IsNothing(xnlIncHourly.SelectSingleNode("Income_Rate")) Then

                                ' No rate given uses preset rate
                                decIncRateUse = -9999
                            Else
                                ' The rate is read even when the hours already failed. A bad rate
                                ' then matters only if it is the first error.
                                If Not IsNumeric(xnlIncHourly.SelectSingleNode("Income_Rate").InnerText) Then
                                    If blnProblem = False Then
                                        strProblem = "ERROR: Invalid rate for income - " & strAbbreviation
                                        blnProblem = True
                                    End If
                                    blnSkipIncProblem = True
                                Else
                                    decIncRateUse = CDec(xnlIncHourly.SelectSingleNode("Income_Rate").InnerText)
                                End If
                            End If
                        End If

                        ' Post the hourly income (has to be done this way to maintain order)
                        If blnSkipIncProblem = False Then

                            ' blnNotUsed is reset for each node and turns True when an income with
                            ' the same abbreviation is found, even if that income's calculation
                            ' type then refuses the value.
                            blnNotUsed = False
                            For Each inc In py.IncAL

                                ' Both sides are upper-cased, so the match ignores case. Because
                                ' of the Exit For below, only the first entry in py.IncAL with
                                ' this abbreviation receives the value.
                                If inc.Abbreviation.ToUpper = strAbbreviation Then

                                    ' If income found, test for calculation type
                                    Select Case inc.Calculation

                                        Case IncCalculation.Hourly, IncCalculation.Piece, _
                                            IncCalculation.PercentOfSales, IncCalculation.HourlyNoCount
                                            ' Hourly, Piece, PercentOfSales and HourlyNoCount
                                            ' incomes take the number as Hours. If two
                                            ' Income_Hourly nodes name the same income, the second
                                            ' overwrites the first rather than adding to it.
                                            inc.Hours = decAmount

                                            ' Set rate, if given. Otherwise use default rate.
                                            If decIncRateUse <> -9999 Then
                                                ' With no Income_Rate child, decIncRateUse is -9999
                                                ' and the entry keeps the rate it already has. With
                                                ' a rate of 18.25, the income's Rate becomes 18.25
                                                ' on this pay record.
                                                inc.Rate = decIncRateUse
                                            End If

                                        Case Else
                                            If blnProblem = False Then
                                                ' Any other calculation type cannot take hours and
                                                ' fails the record. The income was still found, so
                                                ' the not-in-setup message below does not also
                                                ' apply.
                                                strProblem = "ERROR: Income cannot accept hours, pieces, or sales - " & strAbbreviation
                                                blnProblem = True
                                            End If
                                            blnSkipIncProblem = True
                                    End Select

                                    blnNotUsed = True
                                    Exit For
                                End If
                            Next

                            ' If income not found in employee setup, then problem
                            If blnNotUsed = False Then
                                ' No entry in py.IncAL has this abbreviation, so the value has
                                ' nowhere to go and the record fails.
                                If blnProblem = False Then
                                    strProblem = "ERROR: Income not in employee's setup - " & strAbbreviation
                                    blnProblem = True
                                End If
                                blnSkipIncProblem = True
                            End If
                        End If

                    Next

                    ' Calculate the hourly pay
                    If blnSkipIncProblem = False Then
                        ' Calculate(True) runs after the hourly values are in place and before
                        ' amount incomes are posted. It runs even when the record had no
                        ' Income_Hourly nodes, as long as no error has occurred.
                        py.Calculate(True)
                    End If

                    ' ============================================================
                    ' Get regular by amount
                    ' ============================================================

                    xnlIncAmountAL = xnlPayRecord.SelectNodes("Income_Amount")
                    ' Income_Amount nodes also mark the record as paid directly, unless Job nodes
                    ' follow.
                    If xnlIncAmountAL.Count > 0 Then
                        py.PayByJob = False
                    End If

                    ' Amount nodes follow the same parse-then-post steps as hourly nodes, but
                    ' carry a single value and no rate.
                    For Each xnlIncAmount In xnlIncAmountAL

                        ' Get the abbreviation
                        If IsNothing(xnlIncAmount.SelectSingleNode("Income_Abbreviation")) Then
                            If blnProblem = False Then
                                strProblem = "ERROR: Income abbreviation missing"
                                blnProblem = True
                            End If
                            blnSkipIncProblem = True
                        Else
                            strAbbreviation = xnlIncAmount.SelectSingleNode("Income_Abbreviation").InnerText.ToUpper

                            ' Get the amount
                            If IsNothing(xnlIncAmount.SelectSingleNode("Income_Amount")) Then
                                If blnProblem = False Then
                                    strProblem = "ERROR: No amount for income - " & strAbbreviation
                                    blnProblem = True
                                End If
                                blnSkipIncProblem = True
                            Else
                                If Not IsNumeric(xnlIncAmount.SelectSingleNode("Income_Amount").InnerText) Then
                                    If blnProblem = False Then
                                        strProblem = "ERROR: Invalid amount for income - " & strAbbreviation
                                        blnProblem = True
                                    End If
                                    blnSkipIncProblem = True
                                Else
                                    ' Here decAmount carries the income amount. For example, an
                                    ' Income_Amount of 500 is stored as 500 and posted unchanged.
                                    decAmount = CDec(xnlIncAmount.SelectSingleNode("Income_Amount").InnerText)
                                End If
                            End If
                        End If

                        If blnSkipIncProblem = False Then

                            ' Post the amount income (has to be done this way to maintain order)
                            blnNotUsed = False
                            For Each inc In py.IncAL

                                If inc.Abbreviation.ToUpper = strAbbreviation Then

                                    ' If income found, test for calculation type
                                    Select Case inc.Calculation

                                        ' Only Fixed, Salary, Variable and HoursAndAmount incomes
                                        ' take a direct amount. The hourly-type incomes fall to
                                        ' the Case Else and fail the record.
                                        Case IncCalculation.Fixed, IncCalculation.Salary, _
                                            IncCalculation.Variable, IncCalculation.HoursAndAmount

                                            inc.Amount = decAmount

                                        Case Else
                                            If blnProblem = False Then
                                                strProblem = "ERROR: Income cannot accept an amount - " & strAbbreviation
                                                blnProblem = True
                                            End If
                                            blnSkipIncProblem = True
                                    End Select

                                    blnNotUsed = True
                                    Exit For
                                End If
                            Next

                            ' If inc not found in employee setup, then problem
                            If blnNotUsed = False Then
                                ' The abbreviation matched nothing in py.IncAL, so the record
                                ' fails with this message unless an earlier error was already
                                ' kept.
                                If blnProblem = False Then
                                    strProblem = "ERROR: Income not in employee's setup - " & strAbbreviation
                                    blnProblem = True
                                End If
                                blnSkipIncProblem = True
                            End If
                        End If

                    Next

                    ' ============================================================
                    ' Get regular by job
                    ' ============================================================

                    ' Test for full payroll by job
                    xnlJobAL = xnlPayRecord.SelectNodes("Job")
                    ' Any Job node switches the record to pay by job, overriding the False set by
                    ' the direct income sections above.
                    If xnlJobAL.Count > 0 Then
                        py.PayByJob = True
                    End If

                    ' Each Job node gets a new clsPyJb tied to the pay record's Id, IdEm and
                    ' Frequency. The node's job code, class and category are resolved before its
                    ' incomes are posted.
                    For Each xnlJob In xnlJobAL
                        ' Create the job record
                        jb = New clsPyJb(py.Id, py.IdEm, py.Frequency)

                        ' ============================================================
                        ' Get the job code
                        ' ============================================================
                        If IsNothing(xnlJob.SelectSingleNode("JobCode_Abbreviation")) Then
                            ' A Job without JobCode_Abbreviation uses id 1 for the job code. The
                            ' same default of 1 applies to the class and category below.
                            jb.IdJ1 = 1
                        Else
                            strAbbreviation = xnlJob.SelectSingleNode("JobCode_Abbreviation").InnerText
                            ' Unlike the department, job abbreviations are passed to
                            ' clsCoJob.GetId as written, without upper-casing. A result of 0 is an
                            ' error that fails the whole record.
                            intNotUsed = clsCoJob.GetId(strAbbreviation, JobType.JobCode)
                            If intNotUsed = 0 Then
                                If blnProblem = False Then
                                    strProblem = "ERROR: Job code not found - " & strAbbreviation
                                    blnProblem = True
                                End If
                                blnSkipIncProblem = True
                            Else
                                jb.IdJ1 = intNotUsed
                            End If
                        End If


                        ' ============================================================
                        ' Get the job class
                        ' ============================================================

                        If IsNothing(xnlJob.SelectSingleNode("JobClass_Abbreviation")) Then
                            ' A missing job class node falls back to id 1, the same as a missing
                            ' job code.
                            jb.IdJ2 = 1
                        Else
                            strAbbreviation = xnlJob.SelectSingleNode("JobClass_Abbreviation").InnerText
                            intNotUsed = clsCoJob.GetId(strAbbreviation, JobType.JobClass)
                            If intNotUsed = 0 Then
                                If blnProblem = False Then
                                    strProblem = "ERROR: Job class not found - " & strAbbreviation
                                    blnProblem = True
                                End If
                                blnSkipIncProblem = True
                            Else
                                jb.IdJ2 = intNotUsed
                            End If
                        End If

                        ' ============================================================
                        ' Get the job category
                        ' ============================================================

                        If IsNothing(xnlJob.SelectSingleNode("JobCategory_Abbreviation")) Then
                            ' A missing job category node also falls back to id 1.
                            jb.IdJ3 = 1
                        Else
                            strAbbreviation = xnlJob.SelectSingleNode("JobCategory_Abbreviation").InnerText
                            intNotUsed = clsCoJob.GetId(strAbbreviation, JobType.JobCategory)
                            If intNotUsed = 0 Then
                                If blnProblem = False Then
                                    strProblem = "ERROR: Job category not found - " & strAbbreviation
                                    blnProblem = True
                                End If
                                blnSkipIncProblem = True
                            Else
                                jb.IdJ3 = intNotUsed
                            End If
                        End If

                        ' ============================================================
                        ' Get the hourly income
                        ' ============================================================
                        xnlIncHourlyAL = xnlJob.SelectNodes("Income_Hourly")

                        ' Hourly incomes inside a Job are looked up in that job's JbIncAL instead
                        ' of py.IncAL, but are parsed and checked the same way.
                        For Each xnlIncHourly In xnlIncHourlyAL
                            ' Get the abbreviation
                            If IsNothing(xnlIncHourly.SelectSingleNode("Income_Abbreviation")) Then
                                If blnProblem = False Then
                                    strProblem = "ERROR: Income abbreviation missing"
                                    blnProblem = True
                                End If
                                blnSkipIncProblem = True
                            Else
                                strAbbreviation = xnlIncHourly.SelectSingleNode("Income_Abbreviation").InnerText.ToUpper
                                ' Get the hours
                                If IsNothing(xnlIncHourly.SelectSingleNode("Income_Hours")) Then
                                    If blnProblem = False Then
                                        strProblem = "ERROR: No hours for income - " & strAbbreviation
                                        blnProblem = True
                                    End If
                                    blnSkipIncProblem = True
                                Else

                                    If Not IsNumeric(xnlIncHourly.SelectSingleNode("Income_Hours").InnerText) Then
                                        If blnProblem = False Then
                                            strProblem = "ERROR: Invalid hours for income - " & strAbbreviation
                                            blnProblem = True
                                        End If
                                        blnSkipIncProblem = True
                                    Else
                                        decAmount = CDec(xnlIncHourly.SelectSingleNode("Income_Hours").InnerText)
                                    End If
                                End If
                                ' Get the rate
                                If IsNothing(xnlIncHourly.SelectSingleNode("Income_Rate")) Then
                                    ' No rate given uses preset rate
                                    decIncRateUse = -9999
                                Else
                                    If Not IsNumeric(xnlIncHourly.SelectSingleNode("Income_Rate").InnerText) Then
                                        If blnProblem = False Then
                                            strProblem = "ERROR: Invalid rate for income - " & strAbbreviation
                                            blnProblem = True
                                        End If
                                        blnSkipIncProblem = True
                                    Else
                                        decIncRateUse = CDec(xnlIncHourly.SelectSingleNode("Income_Rate").InnerText)
                                    End If
                                End If
                            End If
                            ' Post the hourly income (has to be done this way to maintain order)
                            If blnSkipIncProblem = False Then
                                blnNotUsed = False
                                ' The match is by upper-cased abbreviation against the job's own
                                ' list. An abbreviation present only in py.IncAL is still reported
                                ' as not in the employee's setup.
                                For Each jbInc In jb.JbIncAL

                                    If jbInc.Abbreviation.ToUpper = strAbbreviation Then
                                        ' If income found, test for calculation type
                                        Select Case jbInc.Calculation
                                            Case IncCalculation.Hourly, IncCalculation.Piece, _
                                                IncCalculation.PercentOfSales, IncCalculation.HourlyNoCount
                                                ' Hours and an optional rate go to this job's income
                                                ' entry, with the same -9999 rule for keeping the
                                                ' existing rate.
                                                jbInc.Hours = decAmount

                                                ' Set rate, if given. Otherwise use default rate.
                                                If decIncRateUse <> -9999 Then
                                                    jbInc.Rate = decIncRateUse
                                                End If

                                            Case Else
                                                If blnProblem = False Then
                                                    strProblem = "ERROR: Income cannot accept hours, pieces, or sales: " & strAbbreviation
                                                    blnProblem = True
                                                End If
                                                blnSkipIncProblem = True
                                        End Select

                                        blnNotUsed = True
                                        Exit For
                                    End If
                                Next

                                ' If income not found in employee setup, then problem
                                If blnNotUsed = False Then
                                    If blnProblem = False Then
                                        strProblem = "ERROR: Income not in employee's setup - " & strAbbreviation
                                        blnProblem = True
                                    End If
                                    blnSkipIncProblem = True
                                End If
                            End If
                        Next


                        ' ============================================================
                        ' Get the amount income
                        ' ============================================================

                        xnlIncAmountAL = xnlJob.SelectNodes("Income_Amount")

                        ' Amount incomes inside a Job post to the job's income list and accept the
                        ' same calculation types as the record-level amount section.
                        For Each xnlIncAmount In xnlIncAmountAL

                            ' Get the abbreviation
                            If IsNothing(xnlIncAmount.SelectSingleNode("Income_Abbreviation")) Then
                                If blnProblem = False Then
                                    strProblem = "ERROR: Income abbreviation missing"
                                    blnProblem = True
                                End If
                                blnSkipIncProblem = True
                            Else
                                strAbbreviation = xnlIncAmount.SelectSingleNode("Income_Abbreviation").InnerText.ToUpper

                                ' Get the amount
                                If IsNothing(xnlIncAmount.SelectSingleNode("Income_Amount")) Then
                                    If blnProblem = False Then
                                        strProblem = "ERROR: No amount for income - " & strAbbreviation
                                        blnProblem = True
                                    End If
                                    blnSkipIncProblem = True
                                Else
                                    If Not IsNumeric(xnlIncAmount.SelectSingleNode("Income_Amount").InnerText) Then
                                        If blnProblem = False Then
                                            strProblem = "ERROR: Invalid amount for income - " & strAbbreviation
                                            blnProblem = True
                                        End If
                                        blnSkipIncProblem = True
                                    Else
                                        decAmount = CDec(xnlIncAmount.SelectSingleNode("Income_Amount").InnerText)
                                    End If
                                End If
                            End If

                            If blnSkipIncProblem = False Then

                                ' Post the amount income (has to be done this way to maintain order)
                                blnNotUsed = False
                                For Each jbInc In jb.JbIncAL

                                    If jbInc.Abbreviation.ToUpper = strAbbreviation Then

                                        ' If income found, test for calculation type
                                        Select Case jbInc.Calculation

                                            Case IncCalculation.Fixed, IncCalculation.Salary, _
                                                IncCalculation.Variable, IncCalculation.HoursAndAmount

                                                jbInc.Amount = decAmount

                                            Case Else
                                                If blnProblem = False Then
                                                    strProblem = "ERROR: Income cannot accept an amount - " & strAbbreviation
                                                    blnProblem = True
                                                End If
                                                blnSkipIncProblem = True
                                        End Select

                                        blnNotUsed = True
                                        Exit For
                                    End If
                                Next

                                ' If income not found in employee setup, then problem
                                If blnNotUsed = False Then
                                    If blnProblem = False Then
                                        strProblem = "ERROR: Income not in employee's setup - " & strAbbreviation
                                        blnProblem = True
                                    End If
                                    blnSkipIncProblem = True
                                End If
                            End If
                        Next

                        ' A job joins py.JbAL only while the record is clean. Because the flag
                        ' never resets within a record, no later Job is added after the first
                        ' error, though its nodes are still parsed.
                        If blnSkipIncProblem = False Then
                            py.JbAL.Add(jb)
                        End If
                    Next

                    ' Calculate payroll by job
                    If blnSkipIncProblem = False Then
                        ' Job pay is computed only when PayByJob is True, which holds whenever at
                        ' least one Job node was present. Every job in py.JbAL calculates first,
                        ' and then ApplyJobs and Calculate(True) run on the pay record.
                        If py.PayByJob = True Then
                            For Each jb In py.JbAL
                                jb.Calculate()
                            Next
                            py.ApplyJobs()
                            py.Calculate(True)
                        End If
                    End If

                    ' ============================================================
                    ' Get the leave earned
                    ' ============================================================

                    xnlLvEarnedAL = xnlPayRecord.SelectNodes("Leave_Earned")

                    ' Leave_Earned nodes set the amount on a leave entry of py.LvAL and do not
                    ' change PayByJob.
                    For Each xnlLvEarned In xnlLvEarnedAL

                        ' Get the abbreviation
                        If IsNothing(xnlLvEarned.SelectSingleNode("Leave_Earned_Abbreviation")) Then
                            If blnProblem = False Then
                                strProblem = "ERROR: Leave abbreviation missing"
                                blnProblem = True
                            End If
                            blnSkipIncProblem = True
                        Else
                            strAbbreviation = xnlLvEarned.SelectSingleNode("Leave_Earned_Abbreviation").InnerText.ToUpper

                            ' Get the amount
                            If IsNothing(xnlLvEarned.SelectSingleNode("Leave_Earned_Amount")) Then
                                If blnProblem = False Then
                                    strProblem = "ERROR: No leave amount - " & strAbbreviation
                                    blnProblem = True
                                End If
                                blnSkipIncProblem = True
                            Else
                                If Not IsNumeric(xnlLvEarned.SelectSingleNode("Leave_Earned_Amount").InnerText) Then
                                    If blnProblem = False Then
                                        strProblem = "ERROR: Invalid leave amount - " & strAbbreviation
                                        blnProblem = True
                                    End If
                                    blnSkipIncProblem = True
                                Else
                                    decAmount = CDec(xnlLvEarned.SelectSingleNode("Leave_Earned_Amount").InnerText)
                                End If
                            End If

                            If blnSkipIncProblem = False Then

                                ' Post the leave amount (has to be done this way to maintain order)
                                blnNotUsed = False
                                For Each lv In py.LvAL

                                    ' Both the abbreviation and the Earn kind must match. A
                                    ' matching entry of the Use kind is passed over without Exit
                                    ' For, so an Earn entry is still found when a Use entry with
                                    ' the same abbreviation comes first in the list.
                                    If lv.Abbreviation.ToUpper = strAbbreviation Then

                                        ' If leave earn found, set amount and recalculate type
                                        If lv.UseEarn = LvUseEarn.Earn Then
                                            lv.Amount = decAmount
                                            Select Case lv.Calculation
                                                Case LvCalculation.PercentOfEarn
                                                    ' For PercentOfEarn, PercentOfEarnThisPy and
                                                    ' PercentOfIncome, 1000 is added to the calculation
                                                    ' code once an amount is given; other types keep
                                                    ' their code. A second Leave_Earned node for the
                                                    ' same leave finds the code already raised, matches
                                                    ' none of the three cases, and only replaces the
                                                    ' amount.
                                                    lv.Calculation += 1000

                                                Case LvCalculation.PercentOfEarnThisPy
                                                    lv.Calculation += 1000

                                                Case LvCalculation.PercentOfIncome
                                                    lv.Calculation += 1000
                                            End Select
                                            blnNotUsed = True
                                            Exit For
                                        End If

                                    End If
                                Next

                                ' If leave not found in employee setup, then problem
                                If blnNotUsed = False Then
                                    If blnProblem = False Then
                                        strProblem = "ERROR: Leave not in employee's setup - " & strAbbreviation
                                        blnProblem = True
                                    End If
                                    blnSkipIncProblem = True
                                End If
                            End If
                        End If

                    Next

                    ' ============================================================
                    ' Get the leave used
                    ' ============================================================

                    xnlLvUsedAL = xnlPayRecord.SelectNodes("Leave_Used")

                    ' Leave_Used nodes carry an amount and optional start and end dates for a
                    ' Use-kind leave entry.
                    For Each xnlLvUsed In xnlLvUsedAL

                        ' Get the abbreviation
                        If IsNothing(xnlLvUsed.SelectSingleNode("Leave_Used_Abbreviation")) Then
                            If blnProblem = False Then
                                strProblem = "ERROR: Leave abbreviation missing"
                                blnProblem = True
                            End If
                            blnSkipIncProblem = True
                        Else
                            strAbbreviation = xnlLvUsed.SelectSingleNode("Leave_Used_Abbreviation").InnerText.ToUpper

                            ' Get the amount
                            If IsNothing(xnlLvUsed.SelectSingleNode("Leave_Used_Amount")) Then
                                If blnProblem = False Then
                                    strProblem = "ERROR: No leave amount - " & strAbbreviation
                                    blnProblem = True
                                End If
                                blnSkipIncProblem = True
                            Else
                                If Not IsNumeric(xnlLvUsed.SelectSingleNode("Leave_Used_Amount").InnerText) Then
                                    If blnProblem = False Then
                                        strProblem = "ERROR: Invalid leave amount - " & strAbbreviation
                                        blnProblem = True
                                    End If
                                    blnSkipIncProblem = True
                                Else
                                    decAmount = CDec(xnlLvUsed.SelectSingleNode("Leave_Used_Amount").InnerText)
                                End If
                            End If

                            ' Get the beginning date
                            If IsNothing(xnlLvUsed.SelectSingleNode("Leave_Used_DateStarted")) Then
                                ' A missing start date, like a missing end date below, takes a
                                ' fixed literal date from the code rather than the pay period
                                ' dates. That value is what is written to the leave entry.
                                dtePayLvUseBegin = #1/1/1753#
                            ElseIf Not IsDate(xnlLvUsed.SelectSingleNode("Leave_Used_DateStarted").InnerText) Then
                                If blnProblem = False Then
                                    strProblem = "ERROR: Invalid leave start date - " & strAbbreviation
                                    blnProblem = True
                                End If
                                blnSkipIncProblem = True
                            Else
                                ' Text that is not a date is reported as an ERROR in this
                                ' record's row, and the record is not saved. The dates are read
                                ' even when the record already has an error.
                                dtePayLvUseBegin = CDate(xnlLvUsed.SelectSingleNode("Leave_Used_DateStarted").InnerText)
                            End If

                            ' Get the ending date
                            If IsNothing(xnlLvUsed.SelectSingleNode("Leave_Used_DateEnded")) Then
                                dtePayLvUseEnd = #1/1/1753#
                            ElseIf Not IsDate(xnlLvUsed.SelectSingleNode("Leave_Used_DateEnded").InnerText) Then
                                If blnProblem = False Then
                                    strProblem = "ERROR: Invalid leave end date - " & strAbbreviation
                                    blnProblem = True
                                End If
                                blnSkipIncProblem = True
                            Else
                                dtePayLvUseEnd = CDate(xnlLvUsed.SelectSingleNode("Leave_Used_DateEnded").InnerText)
                            End If

                            If blnSkipIncProblem = False Then

                                ' Post the leave amount (has to be done this way to maintain order)
                                blnNotUsed = False
                                ' Only a Use-kind entry with this abbreviation takes the amount
                                ' and both dates. An Earn-kind entry with the same name is skipped
                                ' and the search continues.
                                For Each lv In py.LvAL

                                    If lv.Abbreviation.ToUpper = strAbbreviation Then

                                        ' If leave use found, set amount and recalculate type
                                        If lv.UseEarn = LvUseEarn.Use Then
                                            lv.Amount = decAmount
                                            lv.BeginDate = dtePayLvUseBegin
                                            lv.EndDate = dtePayLvUseEnd
                                            Select Case lv.Calculation
                                                Case LvCalculation.PercentOfEmployee
                                                    ' Only PercentOfEmployee use entries have 1000 added
                                                    ' to their code. As with earned leave, a repeated
                                                    ' node for the same leave does not raise the code
                                                    ' twice.
                                                    lv.Calculation += 1000

                                            End Select
                                            blnNotUsed = True
                                            Exit For
                                        End If

                                    End If
                                Next

                                ' If leave not found in employee setup, then problem
                                If blnNotUsed = False Then
                                    If blnProblem = False Then
                                        strProblem = "ERROR: Leave not in employee's setup - " & strAbbreviation
                                        blnProblem = True
                                    End If
                                    blnSkipIncProblem = True
                                End If
                            End If
                        End If

                    Next

                    ' ============================================================
                    ' Get the taxes
                    ' ============================================================

                    xnlTaxAL = xnlPayRecord.SelectNodes("Tax")

                    ' Tax nodes supply an amount for a tax entry of the employee. Taxes are looked
                    ' up in py.DedAL, the same list the deductions below use.
                    For Each xnlTax In xnlTaxAL

                        ' Get the abbreviation
                        If IsNothing(xnlTax.SelectSingleNode("Tax_Abbreviation")) Then
                            If blnProblem = False Then
                                strProblem = "ERROR: Tax abbreviation missing"
                                blnProblem = True
                            End If
                            blnSkipIncProblem = True
                        Else
                            strAbbreviation = xnlTax.SelectSingleNode("Tax_Abbreviation").InnerText.ToUpper

                            ' ========================================================
                            ' Get the amount
                            ' ========================================================
                            If IsNothing(xnlTax.SelectSingleNode("Tax_Amount")) Then
                                If blnProblem = False Then
                                    strProblem = "ERROR: No amount for tax - " & strAbbreviation
                                    blnProblem = True
                                End If
                                blnSkipIncProblem = True
                            Else
                                If Not IsNumeric(xnlTax.SelectSingleNode("Tax_Amount").InnerText) Then
                                    If blnProblem = False Then
                                        strProblem = "ERROR: Invalid amount for tax - " & strAbbreviation
                                        blnProblem = True
                                    End If
                                    blnSkipIncProblem = True
                                Else
                                    decAmount = CDec(xnlTax.SelectSingleNode("Tax_Amount").InnerText)
                                End If
                            End If

                            ' ========================================================
                            ' Post the tax amount
                            ' ========================================================
                            If blnSkipIncProblem = False Then

                                ' Post the tax calculated (has to be done this way to maintain order)
                                blnNotUsed = False
                                ' Because taxes and deductions share py.DedAL, a Tax node and a
                                ' Deduction node naming the same abbreviation reach the same
                                ' entry. The amount from the Deduction node is the one that
                                ' remains.
                                For Each ded In py.DedAL

                                    If ded.Abbreviation.ToUpper = strAbbreviation Then

                                        Select Case ded.Calculation
                                            Case DedCalculation.PercentOfTax, DedCalculation.PercentOfGross, _
                                                DedCalculation.PercentOfTaxable, DedCalculation.PercentOfNet, _
                                                DedCalculation.PercentOfTaxGross
                                                ' The five percent-based codes get 1000 added, and
                                                ' other codes are left as they are. For example, an
                                                ' entry coded PercentOfGross is raised once; a
                                                ' second Tax node for it finds the raised code,
                                                ' matches no case, and only overwrites Amount.
                                                ded.Calculation += 1000
                                        End Select
                                        ' The amount is set for every calculation type, not only
                                        ' for the percent-based ones.
                                        ded.Amount = decAmount
                                        blnNotUsed = True
                                        Exit For
                                    End If
                                Next

                                ' If tax not found in employee setup, then problem
                                If blnNotUsed = False Then
                                    If blnProblem = False Then
                                        strProblem = "ERROR: Tax not in employee's setup - " & strAbbreviation
                                        blnProblem = True
                                    End If
                                    blnSkipIncProblem = True
                                End If
                            End If
                        End If

                    Next

                    ' ============================================================
                    ' Get the deductions
                    ' ============================================================

                    xnlDedAL = xnlPayRecord.SelectNodes("Deduction")

                    ' Deduction nodes are handled like tax nodes against the same py.DedAL list,
                    ' differing only in element names and messages.
                    For Each xnlDed In xnlDedAL

                        ' Get the abbreviation
                        If IsNothing(xnlDed.SelectSingleNode("Deduction_Abbreviation")) Then
                            If blnProblem = False Then
                                strProblem = "ERROR: Deduction abbreviation missing"
                                blnProblem = True
                            End If
                            blnSkipIncProblem = True
                        Else
                            strAbbreviation = xnlDed.SelectSingleNode("Deduction_Abbreviation").InnerText.ToUpper

                            ' ========================================================
                            ' Get the amount
                            ' ========================================================
                            If IsNothing(xnlDed.SelectSingleNode("Deduction_Amount")) Then
                                If blnProblem = False Then
                                    strProblem = "ERROR: No amount for deduction - " & strAbbreviation
                                    blnProblem = True
                                End If
                                blnSkipIncProblem = True
                            Else
                                If Not IsNumeric(xnlDed.SelectSingleNode("Deduction_Amount").InnerText) Then
                                    If blnProblem = False Then
                                        strProblem = "ERROR: Invalid amount for deduction - " & strAbbreviation
                                        blnProblem = True
                                    End If
                                    blnSkipIncProblem = True
                                Else
                                    decAmount = CDec(xnlDed.SelectSingleNode("Deduction_Amount").InnerText)
                                End If
                            End If

                            If blnSkipIncProblem = False Then

                                ' Post the deduction amount (has to be done this way to maintain order)
                                blnNotUsed = False
                                For Each ded In py.DedAL

                                    If ded.Abbreviation.ToUpper = strAbbreviation Then

                                        Select Case ded.Calculation
                                            Case DedCalculation.PercentOfTax, DedCalculation.PercentOfGross, _
                                                DedCalculation.PercentOfTaxable, DedCalculation.PercentOfNet, _
                                                DedCalculation.PercentOfTaxGross
                                                ded.Calculation += 1000
                                        End Select
                                        ded.Amount = decAmount
                                        blnNotUsed = True
                                        Exit For
                                    End If
                                Next

                                ' If deduction not found in employee setup, then problem
                                If blnNotUsed = False Then
                                    If blnProblem = False Then
                                        strProblem = "ERROR: Deduction not in employee's setup - " & strAbbreviation
                                        blnProblem = True
                                    End If
                                    blnSkipIncProblem = True
                                End If
                            End If
                        End If

                    Next

                    ' Calculate the pay
                    If blnSkipIncProblem = False Then
                        ' Calculate(False) runs after all leave, tax and deduction values are
                        ' posted, and only if the record is still clean. Its NetPay drives the
                        ' checks below.
                        py.Calculate(False)

                        ' With blnZeroNet True, a NetPay of 0 writes Net 0 and this ERROR and
                        ' skips Save. With blnZeroNet False, the same record falls through to
                        ' Save. This text replaces any earlier WARNING, since no error has been
                        ' kept on this path.
                        If py.NetPay = 0 And blnZeroNet Then
                            dtrNew("Net") = py.NetPay
                            strProblem = "ERROR: Zero net pay"

                        ElseIf py.NetPay < 0 And blnNegativeNet Then
                            ' A negative NetPay is rejected only when the Negative Net Pay setting
                            ' is on. The negative figure still goes into Net so the caller can see
                            ' it.
                            dtrNew("Net") = py.NetPay
                            strProblem = "ERROR: Negative net pay"

                        Else
                            ' SAVE
                            py.Save()

                            ' Paid is set only after Save returns without throwing. A saved record
                            ' keeps None or its last WARNING as the Problem text.
                            dtrNew("Paid") = True
                            dtrNew("Net") = py.NetPay
                        End If

                    End If

                End If
            End If

            ' Every record reached adds one row here, whether it was paid, rejected, or left alone
            ' because of an existing record.
            dtrNew("Problem") = strProblem
            dtbResult.Rows.Add(dtrNew)

        Next

        ' The DataSet holds only the Result table, with rows in the same order as the
        ' Payroll_Record nodes.
        Return ds

    End Function

    ''' <summary>
    ''' Pays recipients for one pay date from the Form1099_Record nodes, following the same steps
    ''' and result table as PayEmployees. The recipient is found by federal EIN or SSAN, and the pay
    ''' lines are Compensation instead of Income. The existing-record check uses aPa and IdRc, there
    ''' is no leave section, and both taxes and deductions post to pa.TaxAL.
    ''' </summary>
    Public Shared Function PayRecipients( _
        ByVal PayDoc As System.Xml.XmlDocument, _
        ByVal PayDate As Date, _
        ByVal PeriodBeginningDate As Date, _
        ByVal PeriodEndingDate As Date, _
        ByVal ExistingRecordOption As ppxEnum.ExistingRecordOption) _
        As DataSet

        Dim cmd As OleDbCommand
        Dim ds As DataSet
        ' The flags mean the same as in PayEmployees. blnSkipIncProblem blocks everything after
        ' the first error in a record, blnProblem keeps that first message, and blnNotUsed marks a
        ' found entry.
        Dim blnZeroNet, blnNegativeNet, blnSkipIncProblem, blnNotUsed, blnProblem As Boolean
        Dim intNotUsed As Integer
        Dim intPaCount As Integer
        Dim intNotUsed2 As Integer
        Dim intRcId As Integer
        Dim decAmount As Decimal
        ' Hours are kept in decIncHours, while decAmount holds compensation, tax and deduction
        ' amounts.
        Dim decIncHours As Decimal
        Dim decIncRateUse As Decimal
        Dim xnlPayRecord As System.Xml.XmlNode
        Dim xnlPayRecordAL As System.Xml.XmlNodeList
        Dim xnlIncHourly As System.Xml.XmlNode
        Dim xnlIncHourlyAL As System.Xml.XmlNodeList
        Dim xnlIncAmount As System.Xml.XmlNode
        Dim xnlIncAmountAL As System.Xml.XmlNodeList
        Dim xnlJob As System.Xml.XmlNode
        Dim xnlJobAL As System.Xml.XmlNodeList
        Dim xnlTax As System.Xml.XmlNode
        Dim xnlTaxAL As System.Xml.XmlNodeList
        Dim xnlDed As System.Xml.XmlNode
        Dim xnlDedAL As System.Xml.XmlNodeList
        Dim xnlMetaData As System.Xml.XmlNode
        Dim pa As clsPa
        Dim cmp As clsPaCmp
        Dim jb As clsPaJb
        Dim jbCmp As clsPaJbCmp
        Dim tax As clsPaTax
        Dim dtrNew As DataRow
        Dim strProblem As String
        Dim strAbbreviation As String = ""
        Dim dtbResult As DataTable
        Dim strNotUsed As String
        Dim strNotUsed2 As String

        ' Initialize result data table
        dtbResult = New DataTable("Result")
        ' These are the same four columns as the employee table. SSAN here holds the formatted EIN
        ' when the recipient is found by FEIN.
        dtbResult.Columns.Add(New DataColumn("SSAN", System.Type.GetType("System.String")))
        dtbResult.Columns.Add(New DataColumn("Paid", System.Type.GetType("System.Boolean")))
        dtbResult.Columns.Add(New DataColumn("Net", System.Type.GetType("System.Decimal")))
        dtbResult.Columns.Add(New DataColumn("Problem", System.Type.GetType("System.String")))


        ds = New DataSet
        ds.Tables.Add(dtbResult)

        ' Check for open company
        If go_Company.IsOpen = False Then
            ' As for employees, a closed company and each of the checks that follow throw before
            ' any row exists.
            Throw New CompanyNotOpenException
        End If

        ' Set processing options
        strNotUsed = go_Company.GetSetting("Settings", "Zero Net Pay", "True")
        ' The zero and negative net settings come from the same keys as for employees, so one pair
        ' of company settings governs both functions.
        If strNotUsed = "" Then
            strNotUsed = "1"
        End If
        blnZeroNet = CBool(strNotUsed)

        strNotUsed = go_Company.GetSetting("Settings", "Negative Net Pay", "False")
        If strNotUsed = "" Then
            strNotUsed = "0"
        End If
        blnNegativeNet = CBool(strNotUsed)

        ' Initialize
        cmd = New OleDbCommand
        ' This command is reused for the aPa count query of every record.
        cmd.Connection = go_Company.Connection

        ' Test that the date is in range
        If PayDate.Year.ToString <> go_Program.Year Then
            ' The pay date's year, as text, must equal go_Program.Year, just as for employees.
            Throw New PayDateInvalidException
        End If

        ' Test the data version
        xnlMetaData = PayDoc.SelectSingleNode("//MetaData")
        ' A missing MetaData or Version element makes SelectSingleNode return Nothing, and the
        ' InnerText access then throws.
        strNotUsed = xnlMetaData.SelectSingleNode("Version").InnerText
        ' To pay recipients requires version 1.0 or later
        If strNotUsed < "1.0" Then
            ' This is again a text comparison: 1.0 and above pass, and 0.9 throws.
            Throw New DataVersionInvalidException
        End If

        ' Get the payroll record array list
        intPaCount = 0
        ' This selects Form1099_Record elements at any depth. Payroll_Record elements in the same
        ' document are not read here.
        xnlPayRecordAL = PayDoc.SelectNodes("//Form1099_Record")

        ' Check to see if there are any nodes
        If xnlPayRecordAL.Count = 0 Then
            Throw New NoPayrollDataException
        End If

        ' Each record gets fresh flags, a fresh row and the None message before its identifier is
        ' read.
        For Each xnlPayRecord In xnlPayRecordAL

            blnSkipIncProblem = False
            intPaCount = intPaCount + 1
            blnProblem = False

            dtrNew = dtbResult.NewRow
            dtrNew("SSAN") = ""
            dtrNew("Paid") = False
            dtrNew("Net") = 0

            strProblem = "None"

            ' ============================================================
            ' Get the recipient id
            ' ============================================================

            ' Check to see if there is a social security number or Federal employer EIN number
            If IsNothing(xnlPayRecord.SelectSingleNode("Recipient_SSAN")) And _
                IsNothing(xnlPayRecord.SelectSingleNode("Recipient_FEIN")) Then

                ' With neither identifier, the record is reported and skipped, and the SSAN column
                ' stays empty.
                strProblem = "ERROR: No social security number or federal EIN"
                blnSkipIncProblem = True

                ' If there is no federal EIN, then get the recipient by social security number
            ElseIf IsNothing(xnlPayRecord.SelectSingleNode("Recipient_FEIN")) Then

                ' Format the social security number
                strNotUsed2 = xnlPayRecord.SelectSingleNode("Recipient_SSAN").InnerText
                ' This branch runs only when there is no Recipient_FEIN child. The SSAN is
                ' formatted and written to the row before it is validated.
                strNotUsed2 = cGen.FormatString(strNotUsed2, cEnum.ValidateDataType.SSAN, False)
                dtrNew("SSAN") = strNotUsed2

                ' Validate the social security number
                If cGen.IsValid(strNotUsed2, cEnum.ValidateDataType.SSAN, False) = False Then
                    strProblem = "ERROR: Invalid social security number: " & strNotUsed2
                    blnSkipIncProblem = True
                Else
                    ' A result of 0 from clsRc.GetId_SSAN is read as no recipient with that
                    ' number.
                    intRcId = clsRc.GetId_SSAN(strNotUsed2)
                    If intRcId = 0 Then
                        strProblem = "ERROR: No recipient found matching social security number - " & strNotUsed2
                        blnSkipIncProblem = True
                    End If
                End If

            Else

                ' Format the Federal Employer EIN
                strNotUsed2 = xnlPayRecord.SelectSingleNode("Recipient_FEIN").InnerText
                ' A Recipient_FEIN child takes precedence over Recipient_SSAN. When both are
                ' present, only the EIN is formatted, validated and looked up, and the SSAN is
                ' ignored.
                strNotUsed2 = cGen.FormatString(strNotUsed2, cEnum.ValidateDataType.EIN, False)
                ' The SSAN column carries the formatted EIN in this case, so the column holds
                ' whichever identifier was used.
                dtrNew("SSAN") = strNotUsed2

                ' Validate the federal employer Id number
                If cGen.IsValid(strNotUsed2, cEnum.ValidateDataType.EIN, False) = False Then
                    strProblem = "ERROR: Invalid federal employer Id number: " & strNotUsed2
                    blnSkipIncProblem = True
                Else
                    ' A result of 0 from clsRc.GetId_EIN stops the record with a not-found error.
                    intRcId = clsRc.GetId_EIN(strNotUsed2)
                    If intRcId = 0 Then
                        strProblem = "ERROR: No recipient found matching federal employer Id number - " & strNotUsed2
                        blnSkipIncProblem = True
                    End If
                End If
            End If

            If blnSkipIncProblem = False Then
                ' Test for an existing record
                cmd.CommandText = "SELECT COUNT(*) FROM aPa" & _
                                    " WHERE Status = " & 1 & _
                                    " AND IdRc = ?" & _
                                    " AND PayDate = ?"
                ' Parameters bind by position to the two ? marks, recipient id first and pay date
                ' second. They are cleared first so the previous record's values do not remain.
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@IdRc", intRcId)
                cmd.Parameters.Add("@PayDate", OleDbType.Date).Value = PayDate
                ' Counts aPa rows with Status 1 for this recipient on this pay date. As for
                ' employees, a non-zero count without DoubleUp leaves the record unpaid with
                ' Problem None.
                intNotUsed2 = CInt(cmd.ExecuteScalar)

                ' Only create a new record if there is no existing record, or the dups are allowed
                If intNotUsed2 = 0 Or ExistingRecordOption = ppxEnum.ExistingRecordOption.DoubleUp Then

                    ' Create a new payroll record
                    pa = New clsPa(PayDate, PeriodBeginningDate, _
                        PeriodEndingDate, intRcId)

                    ' ============================================================
                    ' Get the department
                    ' ============================================================

                    If Not IsNothing(xnlPayRecord.SelectSingleNode("Department_Abbreviation")) Then

                        ' The department abbreviation is held in strNotUsed here rather than
                        ' strAbbreviation. An unknown department is only a WARNING and does not
                        ' set blnProblem.
                        strNotUsed = xnlPayRecord.SelectSingleNode("Department_Abbreviation").InnerText.ToUpper
                        intNotUsed = clsCoJob.GetId(strNotUsed, JobType.Department)
                        If intNotUsed = 0 Then
                            strProblem = "WARNING: Department not found - " & strNotUsed
                        Else
                            pa.IdDp = intNotUsed
                        End If
                    End If

                    ' ============================================================
                    ' Get the period beginning and ending dates
                    ' ============================================================

                    If Not IsNothing(xnlPayRecord.SelectSingleNode("BeginningDate")) Then
                        ' Record dates override the period, and invalid text falls back to the
                        ' arguments with a WARNING, exactly as for employees.
                        strNotUsed = xnlPayRecord.SelectSingleNode("BeginningDate").InnerText
                        If IsDate(strNotUsed) Then
                            pa.BeginDate = CDate(strNotUsed)
                        Else
                            pa.BeginDate = PeriodBeginningDate
                            strProblem = "WARNING: Period beginning date invalid - " & strNotUsed
                        End If
                    End If

                    If Not IsNothing(xnlPayRecord.SelectSingleNode("EndingDate")) Then
                        strNotUsed = xnlPayRecord.SelectSingleNode("EndingDate").InnerText
                        If IsDate(strNotUsed) Then
                            pa.EndDate = CDate(strNotUsed)
                        Else
                            pa.EndDate = PeriodEndingDate
                            strProblem = "WARNING: Period ending date invalid - " & strNotUsed
                        End If
                    End If

                    ' ============================================================
                    ' Get regular by hours
                    ' ============================================================

                    xnlIncHourlyAL = xnlPayRecord.SelectNodes("Compensation_Hourly")
                    ' Compensation_Hourly nodes mark the recipient as paid directly unless Job
                    ' nodes follow.
                    If xnlIncHourlyAL.Count > 0 Then
                        pa.PayByJob = False
                    End If

                    For Each xnlIncHourly In xnlIncHourlyAL

                        ' Get the abbreviation
                        If IsNothing(xnlIncHourly.SelectSingleNode("Compensation_Abbreviation")) Then
                            If blnProblem = False Then
                                strProblem = "ERROR: Compensation abbreviation missing"
                                blnProblem = True
                            End If
                            blnSkipIncProblem = True
                        Else
                            strAbbreviation = xnlIncHourly.SelectSingleNode("Compensation_Abbreviation").InnerText.ToUpper

                            ' Get the hours
                            If IsNothing(xnlIncHourly.SelectSingleNode("Compensation_Hours")) Then
                                If blnProblem = False Then
                                    strProblem = "ERROR: No hours for compensation - " & strAbbreviation
                                    blnProblem = True
                                End If
                                blnSkipIncProblem = True
                            Else
                                If Not IsNumeric(xnlIncHourly.SelectSingleNode("Compensation_Hours").InnerText) Then
                                    If blnProblem = False Then
                                        strProblem = "ERROR: Invalid hours for compensation - " & strAbbreviation
                                        blnProblem = True
                                    End If
                                    blnSkipIncProblem = True
                                Else
                                    ' Hours go into decIncHours rather than decAmount in this
                                    ' function.
                                    decIncHours = CDec(xnlIncHourly.SelectSingleNode("Compensation_Hours").InnerText)
                                End If
                            End If

                            ' Get the rate
                            If IsNothing(xnlIncHourly.SelectSingleNode("Compensation_Rate")) Then

                                ' No rate given uses preset rate
                                decIncRateUse = -9999
                            Else
                                If Not IsNumeric(xnlIncHourly.SelectSingleNode("Compensation_Rate").InnerText) Then
                                    If blnProblem = False Then
                                        strProblem = "ERROR: Invalid rate for compensation - " & strAbbreviation
                                        blnProblem = True
                                    End If
                                    blnSkipIncProblem = True
                                Else
                                    decIncRateUse = CDec(xnlIncHourly.SelectSingleNode("Compensation_Rate").InnerText)
                                End If
                            End If
                        End If

                        ' Post the hourly compensation (has to be done this way to maintain order)
                        If blnSkipIncProblem = False Then

                            blnNotUsed = False
                            For Each cmp In pa.CmpAL

                                If cmp.Abbreviation.ToUpper = strAbbreviation Then

                                    ' If compensation found, test for calculation type
                                    Select Case cmp.Calculation

                                        ' Recipients accept hours only for Hourly, Piece and
                                        ' PercentOfSales compensation. There is no HourlyNoCount
                                        ' case here, so any other type fails the record.
                                        Case CmpCalculation.Hourly, CmpCalculation.Piece, _
                                            CmpCalculation.PercentOfSales

                                            cmp.Hours = decIncHours

                                            ' Set rate, if given. Otherwise use default rate.
                                            If decIncRateUse <> -9999 Then
                                                ' The rate rule is the same as for employees: -9999
                                                ' keeps the rate already on the entry, and any
                                                ' parsed rate replaces it on this entry.
                                                cmp.Rate = decIncRateUse
                                            End If

                                        Case Else
                                            If blnProblem = False Then
                                                strProblem = "ERROR: Compensation cannot accept hours, pieces, or sales - " & strAbbreviation
                                                blnProblem = True
                                            End If
                                            blnSkipIncProblem = True
                                    End Select

                                    blnNotUsed = True
                                    Exit For
                                End If
                            Next

                            ' If compensation not found in recipient setup, then problem
                            If blnNotUsed = False Then
                                If blnProblem = False Then
                                    strProblem = "ERROR: Compensation not in recipient's setup - " & strAbbreviation
                                    blnProblem = True
                                End If
                                blnSkipIncProblem = True
                            End If
                        End If

                    Next

                    ' Calculate the hourly pay
                    If blnSkipIncProblem = False Then
                        ' Calculate(True) follows the hourly posting and precedes the amount
                        ' posting, as in the employee path.
                        pa.Calculate(True)
                    End If

                    ' ============================================================
                    ' Get regular by amount
                    ' ============================================================

                    xnlIncAmountAL = xnlPayRecord.SelectNodes("Compensation_Amount")
                    If xnlIncAmountAL.Count > 0 Then
                        pa.PayByJob = False
                    End If

                    For Each xnlIncAmount In xnlIncAmountAL

                        ' Get the abbreviation
                        If IsNothing(xnlIncAmount.SelectSingleNode("Compensation_Abbreviation")) Then
                            If blnProblem = False Then
                                strProblem = "ERROR: Compensation abbreviation missing"
                                blnProblem = True
                            End If
                            blnSkipIncProblem = True
                        Else
                            strAbbreviation = xnlIncAmount.SelectSingleNode("Compensation_Abbreviation").InnerText.ToUpper

                            ' Get the amount
                            If IsNothing(xnlIncAmount.SelectSingleNode("Compensation_Amount")) Then
                                If blnProblem = False Then
                                    strProblem = "ERROR: No amount for compensation - " & strAbbreviation
                                    blnProblem = True
                                End If
                                blnSkipIncProblem = True
                            Else
                                If Not IsNumeric(xnlIncAmount.SelectSingleNode("Compensation_Amount").InnerText) Then
                                    If blnProblem = False Then
                                        strProblem = "ERROR: Invalid amount for compensation - " & strAbbreviation
                                        blnProblem = True
                                    End If
                                    blnSkipIncProblem = True
                                Else
                                    decAmount = CDec(xnlIncAmount.SelectSingleNode("Compensation_Amount").InnerText)
                                End If
                            End If
                        End If

                        If blnSkipIncProblem = False Then
                            ' Post the amount compensation (has to be done this way to maintain order)
                            blnNotUsed = False
                            For Each cmp In pa.CmpAL

                                If cmp.Abbreviation.ToUpper = strAbbreviation Then

                                    ' If compensation found, test for calculation type
                                    Select Case cmp.Calculation

                                        ' Only Fixed and Variable compensation accept an amount, a
                                        ' shorter list than the one used for employee income.
                                        Case CmpCalculation.Fixed, CmpCalculation.Variable

                                            cmp.Amount = decAmount

                                        Case Else
                                            If blnProblem = False Then
                                                strProblem = "ERROR: Compensation cannot accept an amount - " & strAbbreviation
                                                blnProblem = True
                                            End If
                                            blnSkipIncProblem = True
                                    End Select

                                    blnNotUsed = True
                                    Exit For
                                End If
                            Next

                            ' If compensation not found in recipient setup, then problem
                            If blnNotUsed = False Then
                                If blnProblem = False Then
                                    strProblem = "ERROR: Compensation not in recipient's setup - " & strAbbreviation
                                    blnProblem = True
                                End If
                                blnSkipIncProblem = True
                            End If
                        End If

                    Next

                    ' ============================================================
                    ' Get regular by job
                    ' ============================================================

                    ' Test for full payroll by job
                    xnlJobAL = xnlPayRecord.SelectNodes("Job")
                    ' Any Job node switches the record to pay by job and overrides the direct
                    ' compensation sections.
                    If xnlJobAL.Count > 0 Then
                        pa.PayByJob = True
                    End If

                    ' Each Job gets a new clsPaJb built from the pay record id and recipient id
                    ' only; unlike employee jobs, no frequency is passed. Code, class and category
                    ' default to id 1 when their nodes are absent, and fail the record when GetId
                    ' returns 0.
                    For Each xnlJob In xnlJobAL
                        ' Create the job record
                        jb = New clsPaJb(pa.Id, pa.IdRc)

                        ' ============================================================
                        ' Get the job code
                        ' ============================================================
                        If IsNothing(xnlJob.SelectSingleNode("JobCode_Abbreviation")) Then
                            jb.IdJ1 = 1
                        Else
                            ' Job abbreviations are looked up as written, without upper-casing.
                            strNotUsed = xnlJob.SelectSingleNode("JobCode_Abbreviation").InnerText
                            intNotUsed = clsCoJob.GetId(strNotUsed, JobType.JobCode)
                            If intNotUsed = 0 Then
                                If blnProblem = False Then
                                    strProblem = "ERROR: Job code not found - " & strNotUsed
                                    blnProblem = True
                                End If
                                blnSkipIncProblem = True
                            Else
                                jb.IdJ1 = intNotUsed
                            End If
                        End If


                        ' ============================================================
                        ' Get the job class
                        ' ============================================================

                        If IsNothing(xnlJob.SelectSingleNode("JobClass_Abbreviation")) Then
                            jb.IdJ2 = 1
                        Else
                            strNotUsed = xnlJob.SelectSingleNode("JobClass_Abbreviation").InnerText
                            intNotUsed = clsCoJob.GetId(strNotUsed, JobType.JobClass)
                            If intNotUsed = 0 Then
                                If blnProblem = False Then
                                    strProblem = "ERROR: Job class not found - " & strNotUsed
                                    blnProblem = True
                                End If
                                blnSkipIncProblem = True
                            Else
                                jb.IdJ2 = intNotUsed
                            End If
                        End If

                        ' ============================================================
                        ' Get the job category
                        ' ============================================================

                        If IsNothing(xnlJob.SelectSingleNode("JobCategory_Abbreviation")) Then
                            jb.IdJ3 = 1
                        Else
                            strNotUsed = xnlJob.SelectSingleNode("JobCategory_Abbreviation").InnerText
                            intNotUsed = clsCoJob.GetId(strNotUsed, JobType.JobCategory)
                            If intNotUsed = 0 Then
                                If blnProblem = False Then
                                    strProblem = "ERROR: Job category not found - " & strNotUsed
                                    blnProblem = True
                                End If
                                blnSkipIncProblem = True
                            Else
                                jb.IdJ3 = intNotUsed
                            End If
                        End If

                        ' ============================================================
                        ' Get the hourly compensation
                        ' ============================================================
                        xnlIncHourlyAL = xnlJob.SelectNodes("Compensation_Hourly")

                        ' Hourly compensation inside a Job posts to that job's JbCmpAL, with the
                        ' same parse steps and -9999 rate rule.
                        For Each xnlIncHourly In xnlIncHourlyAL
                            ' Get the abbreviation
                            If IsNothing(xnlIncHourly.SelectSingleNode("Compensation_Abbreviation")) Then
                                If blnProblem = False Then
                                    strProblem = "ERROR: Compensation abbreviation missing"
                                    blnProblem = True
                                End If
                                blnSkipIncProblem = True
                            Else
                                strAbbreviation = xnlIncHourly.SelectSingleNode("Compensation_Abbreviation").InnerText.ToUpper
                                ' Get the hours
                                If IsNothing(xnlIncHourly.SelectSingleNode("Compensation_Hours")) Then
                                    If blnProblem = False Then
                                        strProblem = "ERROR: No hours for " & strAbbreviation
                                        blnProblem = True
                                    End If
                                    blnSkipIncProblem = True
                                Else

                                    If Not IsNumeric(xnlIncHourly.SelectSingleNode("Compensation_Hours").InnerText) Then
                                        If blnProblem = False Then
                                            strProblem = "ERROR: Invalid hours for " & strAbbreviation
                                            blnProblem = True
                                        End If
                                        blnSkipIncProblem = True
                                    Else
                                        decIncHours = CDec(xnlIncHourly.SelectSingleNode("Compensation_Hours").InnerText)
                                    End If
                                End If
                                ' Get the rate
                                If IsNothing(xnlIncHourly.SelectSingleNode("Compensation_Rate")) Then
                                    ' No rate given uses preset rate
                                    decIncRateUse = -9999
                                Else
                                    If Not IsNumeric(xnlIncHourly.SelectSingleNode("Compensation_Rate").InnerText) Then
                                        If blnProblem = False Then
                                            strProblem = "ERROR: Invalid rate for " & strAbbreviation
                                            blnProblem = True
                                        End If
                                        blnSkipIncProblem = True
                                    Else
                                        decIncRateUse = CDec(xnlIncHourly.SelectSingleNode("Compensation_Rate").InnerText)
                                    End If
                                End If
                            End If
                            ' Post the hourly compensation (has to be done this way to maintain order)
                            If blnSkipIncProblem = False Then
                                blnNotUsed = False
                                ' The match is by upper-cased abbreviation against the job's
                                ' compensation list, and the first matching entry takes the value.
                                For Each jbCmp In jb.JbCmpAL

                                    If jbCmp.Abbreviation.ToUpper = strAbbreviation Then
                                        ' If compensation found, test for calculation type
                                        Select Case jbCmp.Calculation
                                            Case CmpCalculation.Hourly, CmpCalculation.Piece, _
                                                CmpCalculation.PercentOfSales
                                                jbCmp.Hours = decIncHours

                                                ' Set rate, if given. Otherwise use default rate.
                                                If decIncRateUse <> -9999 Then
                                                    jbCmp.Rate = decIncRateUse
                                                End If

                                            Case Else
                                                If blnProblem = False Then
                                                    strProblem = "ERROR: Compensation cannot accept hours, pieces, or sales: " & strAbbreviation
                                                    blnProblem = True
                                                End If
                                                blnSkipIncProblem = True
                                        End Select

                                        blnNotUsed = True
                                        Exit For
                                    End If
                                Next

                                ' If compensation not found in recipient setup, then problem
                                If blnNotUsed = False Then
                                    If blnProblem = False Then
                                        strProblem = "ERROR: Compensation not in recipient's setup - " & strAbbreviation
                                        blnProblem = True
                                    End If
                                    blnSkipIncProblem = True
                                End If
                            End If
                        Next


                        ' ============================================================
                        ' Get the amount compensation
                        ' ============================================================

                        xnlIncAmountAL = xnlJob.SelectNodes("Compensation_Amount")

                        ' Amount compensation inside a Job accepts only Fixed and Variable types,
                        ' like the record-level section.
                        For Each xnlIncAmount In xnlIncAmountAL

                            ' Get the abbreviation
                            If IsNothing(xnlIncAmount.SelectSingleNode("Compensation_Abbreviation")) Then
                                If blnProblem = False Then
                                    strProblem = "ERROR: Compensation abbreviation missing"
                                    blnProblem = True
                                End If
                                blnSkipIncProblem = True
                            Else
                                strAbbreviation = xnlIncAmount.SelectSingleNode("Compensation_Abbreviation").InnerText.ToUpper

                                ' Get the amount
                                If IsNothing(xnlIncAmount.SelectSingleNode("Compensation_Amount")) Then
                                    If blnProblem = False Then
                                        strProblem = "ERROR: No amount for compensation - " & strAbbreviation
                                        blnProblem = True
                                    End If
                                    blnSkipIncProblem = True
                                Else
                                    If Not IsNumeric(xnlIncAmount.SelectSingleNode("Compensation_Amount").InnerText) Then
                                        If blnProblem = False Then
                                            strProblem = "ERROR: Invalid amount for compensation - " & strAbbreviation
                                            blnProblem = True
                                        End If
                                        blnSkipIncProblem = True
                                    Else
                                        decAmount = CDec(xnlIncAmount.SelectSingleNode("Compensation_Amount").InnerText)
                                    End If
                                End If
                            End If

                            If blnSkipIncProblem = False Then

                                ' Post the amount compensation (has to be done this way to maintain order)
                                blnNotUsed = False
                                For Each jbCmp In jb.JbCmpAL

                                    If jbCmp.Abbreviation.ToUpper = strAbbreviation Then

                                        ' If compensation found, test for calculation type
                                        Select Case jbCmp.Calculation

                                            Case CmpCalculation.Fixed, CmpCalculation.Variable

                                                jbCmp.Amount = decAmount

                                            Case Else
                                                If blnProblem = False Then
                                                    strProblem = "ERROR: Compensaion cannot accept an amount - " & strAbbreviation
                                                    blnProblem = True
                                                End If
                                                blnSkipIncProblem = True
                                        End Select

                                        blnNotUsed = True
                                        Exit For
                                    End If
                                Next

                                ' If compensation not found in recipient setup, then problem
                                If blnNotUsed = False Then
                                    If blnProblem = False Then
                                        strProblem = "ERROR: Compensation not in recipient's setup - " & strAbbreviation
                                        blnProblem = True
                                    End If
                                    blnSkipIncProblem = True
                                End If
                            End If
                        Next

                        ' A job is kept only while the record is clean, so no further job is added
                        ' after the first error.
                        If blnSkipIncProblem = False Then
                            pa.JbAL.Add(jb)
                        End If
                    Next

                    ' Calculate payroll by job
                    If blnSkipIncProblem = False Then
                        ' Jobs calculate first, and then ApplyJobs and Calculate(True) run on the
                        ' pay record. This happens only when PayByJob is True and the record is
                        ' clean.
                        If pa.PayByJob = True Then
                            For Each jb In pa.JbAL
                                jb.Calculate()
                            Next
                            pa.ApplyJobs()
                            pa.Calculate(True)
                        End If
                    End If

                    ' ============================================================
                    ' Get the taxes
                    ' ============================================================

                    xnlTaxAL = xnlPayRecord.SelectNodes("Tax")

                    ' Tax nodes post to pa.TaxAL. The posting block sits outside the abbreviation
                    ' check here, but a missing abbreviation has already set blnSkipIncProblem, so
                    ' nothing is posted for it.
                    For Each xnlTax In xnlTaxAL

                        ' Get the abbreviation
                        If IsNothing(xnlTax.SelectSingleNode("Tax_Abbreviation")) Then
                            If blnProblem = False Then
                                strProblem = "ERROR: Tax abbreviation missing"
                                blnProblem = True
                            End If
                            blnSkipIncProblem = True
                        Else
                            strAbbreviation = xnlTax.SelectSingleNode("Tax_Abbreviation").InnerText.ToUpper

                            ' ========================================================
                            ' Get the amount
                            ' ========================================================
                            If IsNothing(xnlTax.SelectSingleNode("Tax_Amount")) Then
                                If blnProblem = False Then
                                    strProblem = "ERROR: No amount for tax - " & strAbbreviation
                                    blnProblem = True
                                End If
                                blnSkipIncProblem = True
                            Else
                                If Not IsNumeric(xnlTax.SelectSingleNode("Tax_Amount").InnerText) Then
                                    If blnProblem = False Then
                                        strProblem = "ERROR: Invalid amount for tax - " & strAbbreviation
                                        blnProblem = True
                                    End If
                                    blnSkipIncProblem = True
                                Else
                                    decAmount = CDec(xnlTax.SelectSingleNode("Tax_Amount").InnerText)
                                End If
                            End If
                        End If

                        ' ========================================================
                        ' Post the tax amount
                        ' ========================================================
                        If blnSkipIncProblem = False Then

                            ' Post the tax calculated (has to be done this way to maintain order)
                            blnNotUsed = False
                            ' The upper-cased abbreviation is matched against the recipient's tax
                            ' list, and the first match takes the amount.
                            For Each tax In pa.TaxAL

                                If tax.Abbreviation.ToUpper = strAbbreviation Then

                                    Select Case tax.Calculation
                                        ' A calculation code of 4 is left unchanged, and every
                                        ' other code has 1000 added before the amount is set. A
                                        ' second Tax node for the same entry adds another 1000
                                        ' unless the code is 4, because the Case Else also catches
                                        ' the raised value.
                                        Case 4
                                        Case Else
                                            tax.Calculation += 1000
                                    End Select
                                    ' The amount is set for every code, including 4.
                                    tax.Amount = decAmount
                                    blnNotUsed = True
                                    Exit For
                                End If
                            Next

                            ' If tax not found in recipient setup, then problem
                            If blnNotUsed = False Then
                                If blnProblem = False Then
                                    strProblem = "ERROR: Tax not in recipient's setup - " & strAbbreviation
                                    blnProblem = True
                                End If
                                blnSkipIncProblem = True
                            End If
                        End If

                    Next

                    ' ============================================================
                    ' Get the deductions
                    ' ============================================================

                    xnlDedAL = xnlPayRecord.SelectNodes("Deduction")

                    ' Recipient deductions also post to pa.TaxAL, the same list as taxes. A Tax
                    ' and a Deduction with the same abbreviation therefore reach the same entry,
                    ' and the later amount remains.
                    For Each xnlDed In xnlDedAL

                        ' Get the abbreviation
                        If IsNothing(xnlDed.SelectSingleNode("Deduction_Abbreviation")) Then
                            If blnProblem = False Then
                                strProblem = "ERROR: Deduction abbreviation missing"
                                blnProblem = True
                            End If
                            blnSkipIncProblem = True
                        Else
                            strAbbreviation = xnlDed.SelectSingleNode("Deduction_Abbreviation").InnerText.ToUpper

                            ' ========================================================
                            ' Get the amount
                            ' ========================================================
                            If IsNothing(xnlDed.SelectSingleNode("Deduction_Amount")) Then
                                If blnProblem = False Then
                                    strProblem = "ERROR: No amount for deduction - " & strAbbreviation
                                    blnProblem = True
                                End If
                                blnSkipIncProblem = True
                            Else
                                If Not IsNumeric(xnlDed.SelectSingleNode("Deduction_Amount").InnerText) Then
                                    If blnProblem = False Then
                                        strProblem = "ERROR: Invalid amount for deduction - " & strAbbreviation
                                        blnProblem = True
                                    End If
                                    blnSkipIncProblem = True
                                Else
                                    decAmount = CDec(xnlDed.SelectSingleNode("Deduction_Amount").InnerText)
                                End If
                            End If
                        End If

                        If blnSkipIncProblem = False Then

                            ' Post the deduction amount (has to be done this way to maintain order)
                            blnNotUsed = False
                            For Each tax In pa.TaxAL

                                If tax.Abbreviation.ToUpper = strAbbreviation Then

                                    ' This uses the same code rule as taxes: 4 stays, and any
                                    ' other code is raised by 1000 each time a node posts to it.
                                    Select Case tax.Calculation
                                        Case 4
                                        Case Else
                                            tax.Calculation += 1000
                                    End Select
                                    tax.Amount = decAmount
                                    blnNotUsed = True
                                    Exit For
                                End If
                            Next

                            ' If deduction not found in recipient setup, then problem
                            If blnNotUsed = False Then
                                If blnProblem = False Then
                                    strProblem = "ERROR: Deduction not in recipient's setup - " & strAbbreviation
                                    blnProblem = True
                                End If
                                blnSkipIncProblem = True
                            End If
                        End If

                    Next

                    ' Calculate the pay
                    If blnSkipIncProblem = False Then
                        ' The final calculation runs after taxes and deductions are posted. NetPay
                        ' then decides between rejecting and saving.
                        pa.Calculate(False)

                        ' The zero and negative net checks behave as for employees: a rejected
                        ' record shows its Net and the ERROR, and is not saved.
                        If pa.NetPay = 0 And blnZeroNet Then
                            dtrNew("Net") = pa.NetPay
                            strProblem = "ERROR: Zero net pay"

                        ElseIf pa.NetPay < 0 And blnNegativeNet Then
                            dtrNew("Net") = pa.NetPay
                            strProblem = "ERROR: Negative net pay"

                        Else
                            ' SAVE
                            pa.Save()

                            ' Paid is True only once Save has returned, and any WARNING text stays
                            ' in Problem for a saved record.
                            dtrNew("Paid") = True
                            dtrNew("Net") = pa.NetPay
                        End If

                    End If

                End If
            End If

            ' One row is added per Form1099_Record reached, in document order.
            dtrNew("Problem") = strProblem
            dtbResult.Rows.Add(dtrNew)

        Next

        ' Returns the DataSet with its single Result table.
        Return ds

    End Function
End Class
