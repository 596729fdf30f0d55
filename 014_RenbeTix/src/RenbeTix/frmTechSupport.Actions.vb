' Maintenance actions behind the tech support form: one-off SQL repairs on the open company
' database, a bulk payroll recalculation, schema update routines that can be run singly or in
' yearly batches, and a tax form test print with stored position offsets. Most handlers build
' their own OleDb command on Reports.AppState.Company.Connection. The monthly employment reset
' instead reuses the session's shared command, and some update routines run on the program
' connection. The data repairs catch their own exceptions and report them in a message box; the
' update handlers and the test print do not. LoadFormSettings has to fill lstForms before
' PrintSelectedForm runs, because printing reads the selected list item's report id and sub-id.
Imports RenbeTix.Support

Namespace RenbeTix
Partial Public Class frmTechSupport
    Inherits System.Windows.Forms.Form

#Region "   Private:    Variables"

#End Region

#Region "Reset Timesheet Database"

    ''' <summary>
    ''' Deletes only the aTm rows whose IdPy points at an aPy row in Modified status; the aPy rows
    ''' themselves, and timesheet rows of payrolls in any other status, are left alone. It runs at
    ''' once with no confirmation prompt. The code never opens the shared connection, so it relies
    ''' on that connection already being open; otherwise the error lands in the Catch.
    ''' </summary>
    Private Sub RemoveTimesheetData() Handles rpbAction_Time.ClickRun

        Try

            Dim dbCmd As New OleDb.OleDbCommand

            dbCmd.Connection = Reports.AppState.Company.Connection
            ' DELETE aTm.* with an INNER JOIN is Jet/Access SQL syntax. The status enum is
            ' concatenated into the text as its underlying value rather than passed as a
            ' parameter.
            dbCmd.CommandText = "DELETE aTm.* FROM aPy INNER JOIN aTm ON aPy.Id = aTm.IdPy WHERE aPy.Status = " & cEnum.PayrollStatus.Modified
            dbCmd.ExecuteNonQuery()

            MessageBox.Show("Timesheet data associated with modified payroll records removed", "Timesheet Data", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            ' The provider's exception text is appended so support staff can see why the delete
            ' failed.
            MessageBox.Show("Timesheet data could not be removed." & vbCrLf & ex.Message, "Timesheet Data", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

#End Region

#Region "Fill Blank GUIDs"

    ''' <summary>
    ''' Gives every row with a Null GUID column a fresh GUID, across six tables in a fixed order:
    ''' company income, company compensation, departments, employees, recipients and company
    ''' deductions. Each table has its own Try block, so a failure in one table is reported and the
    ''' next table still runs. A failure partway through a table's loop leaves the rows already done
    ''' with their new GUIDs. Repeated runs only touch rows that are still Null, so existing GUIDs
    ''' are never replaced.
    ''' </summary>
    Private Sub AssignMissingGuids() Handles rpbAction_GUID.ClickRun

        Dim dbCommand As OleDb.OleDbCommand
        ' One adapter and one table are reused by all six blocks; the adapter only ever fills, and
        ' its SelectCommand is swapped for each table.
        Dim dbAdapter As New OleDb.OleDbDataAdapter
        Dim dbRow As DataRow
        Dim dbTable As New DataTable

        'Update company income records
        Try

            dbCommand = New OleDb.OleDbCommand
            dbCommand.Connection = Reports.AppState.Company.Connection
            ' IsNull here is the Jet SQL function that tests a column for Null, so only rows that
            ' never received a GUID are selected.
            dbCommand.CommandText = "SELECT Id FROM aCoInc WHERE IsNull(IncGUID)"

            dbAdapter.SelectCommand = dbCommand
            ' The Ids are read into memory first, so the UPDATE loop below can change the table
            ' without disturbing the set being iterated. When no rows are Null the loop does
            ' nothing and the success message still shows.
            dbAdapter.Fill(dbTable)

            For Each dbRow In dbTable.Rows
                ' The command that served as SelectCommand is repointed to the UPDATE; this does
                ' no harm because Fill has already finished with it.
                dbCommand.CommandText = "UPDATE aCoInc SET IncGUID = ? WHERE Id = ?"
                ' Clear is needed because one command is reused for every row; without it the
                ' parameter list would grow by two per row and the provider would receive extra
                ' values.
                dbCommand.Parameters.Clear()
                ' OleDb binds ? markers by position, not by name, so the GUID parameter must be
                ' added before Id to match the SQL order. NewGuid is called once per row, so each
                ' row gets a distinct value, stored in its string form of 32 hex digits with
                ' hyphens.
                dbCommand.Parameters.AddWithValue("IncGUID", Guid.NewGuid.ToString)
                dbCommand.Parameters.AddWithValue("Id", dbRow.Item("Id"))
                dbCommand.ExecuteNonQuery()
            Next

            MessageBox.Show("Company Income GUIDs updated.", "Company Income Records", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            MessageBox.Show("Company Income GUIDs could not be updated." & vbCrLf & ex.Message, "Company Income Records", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        'Update company compensation records
        Try

            dbCommand = New OleDb.OleDbCommand
            dbCommand.Connection = Reports.AppState.Company.Connection
            dbCommand.CommandText = "SELECT Id FROM aCoCmp WHERE IsNull(CmpGUID)"

            dbAdapter.SelectCommand = dbCommand
            ' Clear drops the previous table's rows but keeps the Id column, which every later
            ' SELECT also returns, so Fill loads into the same schema. The first block needs no
            ' Clear because its table starts empty.
            dbTable.Clear()
            dbAdapter.Fill(dbTable)

            For Each dbRow In dbTable.Rows
                dbCommand.CommandText = "UPDATE aCoCmp SET CmpGUID = ? WHERE Id = ?"
                dbCommand.Parameters.Clear()
                dbCommand.Parameters.AddWithValue("CmpGUID", Guid.NewGuid.ToString)
                dbCommand.Parameters.AddWithValue("Id", dbRow.Item("Id"))
                dbCommand.ExecuteNonQuery()
            Next

            MessageBox.Show("Company Compensation GUIDs updated.", "Company Compensation Records", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            MessageBox.Show("Company Compensation GUIDs could not be updated." & vbCrLf & ex.Message, "Company Compensation Records", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        'Update department records
        Try

            dbCommand = New OleDb.OleDbCommand
            dbCommand.Connection = Reports.AppState.Company.Connection
            dbCommand.CommandText = "SELECT Id FROM aDp WHERE IsNull(DpGUID)"

            dbAdapter.SelectCommand = dbCommand
            dbTable.Clear()
            dbAdapter.Fill(dbTable)

            For Each dbRow In dbTable.Rows
                dbCommand.CommandText = "UPDATE aDp SET DpGUID = ? WHERE Id = ?"
                dbCommand.Parameters.Clear()
                dbCommand.Parameters.AddWithValue("DpGUID", Guid.NewGuid.ToString)
                dbCommand.Parameters.AddWithValue("Id", dbRow.Item("Id"))
                dbCommand.ExecuteNonQuery()
            Next

            MessageBox.Show("Department GUIDs updated.", "Department Records", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            MessageBox.Show("Department GUIDs could not be updated." & vbCrLf & ex.Message, "Department Records", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        'Update employee records
        Try

            dbCommand = New OleDb.OleDbCommand
            dbCommand.Connection = Reports.AppState.Company.Connection
            ' Nothing here links one table's GUIDs to another's, so the block order only decides
            ' which message appears first.
            dbCommand.CommandText = "SELECT Id FROM aEm WHERE IsNull(EmGUID)"

            dbAdapter.SelectCommand = dbCommand
            dbTable.Clear()
            dbAdapter.Fill(dbTable)

            For Each dbRow In dbTable.Rows
                dbCommand.CommandText = "UPDATE aEm SET EmGUID = ? WHERE Id = ?"
                dbCommand.Parameters.Clear()
                dbCommand.Parameters.AddWithValue("EmGUID", Guid.NewGuid.ToString)
                dbCommand.Parameters.AddWithValue("Id", dbRow.Item("Id"))
                dbCommand.ExecuteNonQuery()
            Next

            MessageBox.Show("Employee GUIDs updated.", "Employee Records", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            MessageBox.Show("Employee GUIDs could not be updated." & vbCrLf & ex.Message, "Employee Records", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        'Update recipient records
        Try

            dbCommand = New OleDb.OleDbCommand
            dbCommand.Connection = Reports.AppState.Company.Connection
            dbCommand.CommandText = "SELECT Id FROM aRc WHERE IsNull(RcGUID)"

            dbAdapter.SelectCommand = dbCommand
            dbTable.Clear()
            dbAdapter.Fill(dbTable)

            For Each dbRow In dbTable.Rows
                dbCommand.CommandText = "UPDATE aRc SET RcGUID = ? WHERE Id = ?"
                dbCommand.Parameters.Clear()
                dbCommand.Parameters.AddWithValue("RcGUID", Guid.NewGuid.ToString)
                dbCommand.Parameters.AddWithValue("Id", dbRow.Item("Id"))
                dbCommand.ExecuteNonQuery()
            Next

            MessageBox.Show("Recipient GUIDs updated.", "Recipient Records", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            MessageBox.Show("Recipient GUIDs could not be updated." & vbCrLf & ex.Message, "Recipient Records", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        'Update company deduction records
        Try

            dbCommand = New OleDb.OleDbCommand
            dbCommand.Connection = Reports.AppState.Company.Connection
            dbCommand.CommandText = "SELECT Id FROM aCoDed WHERE IsNull(DedGUID)"

            dbAdapter.SelectCommand = dbCommand
            dbTable.Clear()
            dbAdapter.Fill(dbTable)

            For Each dbRow In dbTable.Rows
                dbCommand.CommandText = "UPDATE aCoDed SET DedGUID = ? WHERE Id = ?"
                dbCommand.Parameters.Clear()
                dbCommand.Parameters.AddWithValue("DedGUID", Guid.NewGuid.ToString)
                dbCommand.Parameters.AddWithValue("Id", dbRow.Item("Id"))
                dbCommand.ExecuteNonQuery()
            Next

            MessageBox.Show("Company Deductions GUIDs updated.", "Company Deduction Records", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            MessageBox.Show("Company Deductions GUIDs could not be updated." & vbCrLf & ex.Message, "Company Deduction Records", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

#End Region

#Region "Reset Monthly Employment"

    ''' <summary>
    ''' Writes the same MonthlyEmployment string to every aEm row, since the UPDATE has no WHERE
    ''' clause, and only after the user answers Yes; answering No changes nothing.
    ''' </summary>
    Private Sub ResetMonthlyEmployment() Handles rpbAction_ResetEmployment.ClickRun

        If MessageBox.Show("Reset all employee's monthly employment to Y for all months?", "Monthly Employment", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then

            Try

                ' Unlike the other actions, this one uses the session's shared Cmd object and
                ' overwrites its CommandText, so this UPDATE is the text left on that command
                ' afterwards.
                Reports.AppState.Session.Co.Cmd.CommandText = "UPDATE aEm SET MonthlyEmployment = 'FFFF'"
                Reports.AppState.Session.Co.Cmd.ExecuteNonQuery()

                MessageBox.Show("All employees reset", "Reset Monthly Employment", MessageBoxButtons.OK)

            Catch ex As Exception
                MessageBox.Show("Monthly employment could not be reset." & vbCrLf & ex.Message, "Reset Monthly Employment", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End Try

        End If

    End Sub

#End Region

#Region "Calcuate"

    ''' <summary>
    ''' Recalculates and saves every aPy record whose status is Calculated, one PayCheck at a time,
    ''' after a Yes to the warning prompt. Progress is reported to the main form, and the wait
    ''' cursor stays up until the loop finishes or fails. Each record is saved before the next is
    ''' loaded, so an exception stops the loop with earlier records saved and later ones untouched.
    ''' </summary>
    Private Sub CalculateAllPayroll() Handles rpbAction_Calulate.ClickRun

        Dim dbCommand As OleDb.OleDbCommand
        Dim dbAdapter As New OleDb.OleDbDataAdapter
        Dim dbRow As DataRow
        Dim dbTable As New DataTable

        ' pyCount counts records started, not finished: it is incremented before each calculation,
        ' and the error message depends on that.
        Dim pyCount As Integer
        Dim pyCalc As Reports.PayCheck

        Dim Msg As String

        Msg = "This will calculate all payroll records." & vbCrLf & vbCrLf
        Msg &= "Payroll data may be altered. This function should NOT be" & vbCrLf
        Msg &= "used unless the data has first been backed up!!!" & vbCrLf
        Msg &= "This function may require an extended period to complete." & vbCrLf & vbCrLf
        Msg &= "Do you want to continue?"

        If MessageBox.Show(Msg, "Calculate", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

            ' Refresh repaints the form after the prompt closes, before the long loop occupies the
            ' UI thread.
            Me.Refresh()
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

            Try

                'Get payroll records
                dbCommand = New OleDb.OleDbCommand
                dbCommand.Connection = Reports.AppState.Company.Connection
                ' Only records already in Calculated status are selected; payroll records in other
                ' statuses are not recalculated here.
                dbCommand.CommandText = "SELECT Id FROM aPy WHERE Status =" & cEnum.PayrollStatus.Calculated

                'Calculate each payroll record
                dbAdapter.SelectCommand = dbCommand
                dbAdapter.Fill(dbTable)
                pyCount = 0

                ' The length passed is the record count plus one; for example, 40 records pass 41,
                ' while ProgressUpdate reaches at most 40.
                Reports.AppState.MainForm.ProgressStart("Calculating", dbTable.Rows.Count + 1)

                For Each dbRow In dbTable.Rows

                    pyCount = pyCount + 1
                    Reports.AppState.MainForm.ProgressUpdate(pyCount, "")

                    ' Each record is loaded by its Id, calculated and saved before the next Id is
                    ' taken from the table.
                    pyCalc = New Reports.PayCheck(CInt(dbRow.Item("Id")), True)
                    pyCalc.Calculate(False)
                    pyCalc.Save()

                Next

                Reports.AppState.MainForm.ProgressEnd()

                Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                MessageBox.Show("Calculation Complete", "Calculate", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Catch ex As Exception
                ' ProgressEnd and the cursor reset are repeated here because the exception skipped
                ' the calls on the success path.
                Reports.AppState.MainForm.ProgressEnd()
                Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                ' Because pyCount was bumped before the failing record, pyCount - 1 records were
                ' saved; a failure on the 5th record reports 4. Math.Max holds the count at 0 when
                ' the failure comes before the loop, for example in Fill, while pyCount is still
                ' 0.
                MessageBox.Show("Calculation stopped; " & Math.Max(pyCount - 1, 0) & " payroll record(s) were calculated and saved." & vbCrLf & ex.Message, "Calculate", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End Try

        End If

    End Sub

#End Region

#Region "Update Events - Database Conversion"

    ''' <summary>
    ''' Each single-update handler passes the company connection to one cDbCompany routine and then
    ''' confirms. There is no Try, so an exception from the routine leaves the handler before the
    ''' message appears. Apart from the Maryland handler, none of them asks first.
    ''' </summary>
    Private Sub ApplyUpdate308Pre1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp3_08_Pre1.Click
        Database.cDbCompany.Update_08_Pre1(Reports.AppState.Company.Connection)
        MessageBox.Show("Update 3.08.0 Pre-Release 1 Activated")
    End Sub

    Private Sub ApplyUpdate308Pre2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp3_08_Pre2.Click
        Database.cDbCompany.Update_08_Pre2(Reports.AppState.Company.Connection)
        MessageBox.Show("Update 3.08.0 Pre-Release 2 Activated")
    End Sub

    Private Sub ApplyUpdate308Pre3(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp3_08_Pre3.Click
        Database.cDbCompany.Update_08_Pre3(Reports.AppState.Company.Connection)
        MessageBox.Show("Update 3.08.0 Pre-Release 3 Activated")
    End Sub

    Private Sub ApplyUpdate308Pre4(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp3_08_Pre4.Click
        Database.cDbCompany.Update_08_Pre4(Reports.AppState.Company.Connection)
        MessageBox.Show("Update 3.08.0 Pre-Release 4 Activated")
    End Sub

    Private Sub ApplyUpdate308Pre5(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp3_08_Pre5.Click
        Database.cDbCompany.Update_08_Pre5(Reports.AppState.Company.Connection)
        MessageBox.Show("Update 3.08.0 Pre-Release 5 Activated")
    End Sub

    Private Sub ApplyMarylandUpdate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp3_08_1_02.Click
        ' Button2 makes No the default button, so pressing Enter cancels; only an explicit Yes
        ' runs Update_08_1_02.
        If MessageBox.Show("This will reconfigure the marital status and county for Maryland employees. Is that what you want to do?", "Maryland Update", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            Database.cDbCompany.Update_08_1_02(Reports.AppState.Company.Connection)
            MessageBox.Show("Update 3.08.1.02 Activated")
        End If
    End Sub

    Private Sub ApplyUpdate308_1_04(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp3_08_1_04.Click
        Database.cDbCompany.Update_08_1_04(Reports.AppState.Company.Connection)
        MessageBox.Show("Update 3.08.1.04 Activated")
    End Sub

    Private Sub ApplyUpdate308_1_05(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp3_08_1_05.Click
        Database.cDbCompany.Update_08_1_05(Reports.AppState.Company.Connection)
        MessageBox.Show("Update 3.08.1.05 Activated")
    End Sub

    Private Sub ApplyUpdate308_1_12(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp3_08_1_12.Click
        Database.cDbCompany.Update_08_1_12(Reports.AppState.Company.Connection)
        MessageBox.Show("Update 3.08.1.12 Activated")
    End Sub

    ''' <summary>
    ''' This update works on the program connection. The shared Cm routine runs first; then the
    ''' company's remote GUID is read from the company database and passed, with the company Id, to
    ''' the Co routine. The batch handler keeps the same Cm-then-Co order.
    ''' </summary>
    Private Sub ApplyUpdate308_2_04(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp3_08_2_04.Click

        Dim SqlServer As String

        Database.cDbCommon.Update_08_2_04_Cm(Reports.AppState.Program.Connection)
        ' ReadRemoteGuid is given the company's Database value, not its connection; SqlServer only
        ' carries the result to the next call.
        SqlServer = Reports.CompanyData.ReadRemoteGuid(Reports.AppState.Company.Database)
        Database.cDbCommon.Update_08_2_04_Co(Reports.AppState.Program.Connection, Reports.AppState.Company.Id, SqlServer)

        MessageBox.Show("Update 3.08.2.04 Activated")

    End Sub

    Private Sub ApplyUpdate308_2_05(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp3_08_2_05.Click
        Database.cDbCompany.Update_08_2_05(Reports.AppState.Company.Connection)
        MessageBox.Show("Update 3.08.2.05 Activated")
    End Sub

    Private Sub ApplyUpdate308_2_07(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp3_08_2_07.Click
        Database.cDbCompany.Update_08_2_07(Reports.AppState.Company.Connection)
        MessageBox.Show("Update 3.08.2.07 Activated")
    End Sub

    Private Sub ApplyUpdate308_2_11(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp3_08_2_11.Click
        Database.cDbCompany.Update_08_2_11(Reports.AppState.Company.Connection)
        MessageBox.Show("Update 3.08.2.11 Activated")
    End Sub

    Private Sub ApplyUpdate308_3_15(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp3_08_3_15.Click
        Database.cDbCompany.Update_08_3_15(Reports.AppState.Company.Connection)
        MessageBox.Show("Update 3.08.3.15 Activated")
    End Sub

    Private Sub ApplyUpdate308_3_21(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp3_08_3_21.Click
        Database.cDbCompany.Update_08_3_21(Reports.AppState.Company.Connection)
        MessageBox.Show("Update 3.08.3.21 Activated")
    End Sub

    Private Sub ApplyUpdate308_4_04(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp3_08_4_04.Click
        Database.cDbCompany.Update_08_4_04(Reports.AppState.Company.Connection)
        MessageBox.Show("Update 3.08.4.04 Activated")
    End Sub

    ''' <summary>
    ''' Runs the 2008 routines in release order with no prompt and no Try, so an exception stops the
    ''' chain and every update after it stays unapplied. The sequence does not include
    ''' Update_08_1_04 or Update_08_3_15, which run only from their own buttons. Update_08_1_02 runs
    ''' here without the Maryland confirmation that its own button asks for.
    ''' </summary>
    Private Sub ApplyAll2008Updates(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp_All08.Click

        Dim SqlServer As String

        Database.cDbCompany.Update_08_Pre1(Reports.AppState.Company.Connection)
        Database.cDbCompany.Update_08_Pre2(Reports.AppState.Company.Connection)
        Database.cDbCompany.Update_08_Pre3(Reports.AppState.Company.Connection)
        Database.cDbCompany.Update_08_Pre4(Reports.AppState.Company.Connection)
        Database.cDbCompany.Update_08_Pre5(Reports.AppState.Company.Connection)
        Database.cDbCompany.Update_08_1_02(Reports.AppState.Company.Connection)
        Database.cDbCompany.Update_08_1_05(Reports.AppState.Company.Connection)
        Database.cDbCompany.Update_08_1_12(Reports.AppState.Company.Connection)

        ' The 2.04 pair sits between 1.12 and 2.05, in its release-order place, and uses the
        ' program connection just as its single handler does.
        Database.cDbCommon.Update_08_2_04_Cm(Reports.AppState.Program.Connection)
        SqlServer = Reports.CompanyData.ReadRemoteGuid(Reports.AppState.Company.Database)
        Database.cDbCommon.Update_08_2_04_Co(Reports.AppState.Program.Connection, Reports.AppState.Company.Id, SqlServer)

        Database.cDbCompany.Update_08_2_05(Reports.AppState.Company.Connection)
        Database.cDbCompany.Update_08_2_07(Reports.AppState.Company.Connection)
        Database.cDbCompany.Update_08_2_11(Reports.AppState.Company.Connection)
        Database.cDbCompany.Update_08_3_21(Reports.AppState.Company.Connection)
        Database.cDbCompany.Update_08_4_04(Reports.AppState.Company.Connection)

        MessageBox.Show("All 2008 Updates Activated")

    End Sub

    ''' <summary>
    ''' The first 2009 update goes through cDbCommon on the program connection; the other 2009
    ''' handlers use cDbCompany on the company connection.
    ''' </summary>
    Private Sub ApplyUpdate309Pre1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp3_09_Pre1.Click
        Database.cDbCommon.Update_09_Pre1(Reports.AppState.Program.Connection)
        MessageBox.Show("Update 3.09.0 Pre-Release 1 Activated")
    End Sub

    Private Sub ApplyUpdate309Pre2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp3_09_Pre2.Click
        Database.cDbCompany.Update_09_Pre2(Reports.AppState.Company.Connection)
        MessageBox.Show("Update 3.09.0 Pre-Release 2 Activated")
    End Sub

    Private Sub ApplyUpdate309Pre3(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp3_09_Pre3.Click
        Database.cDbCompany.Update_09_Pre3(Reports.AppState.Company.Connection)
        MessageBox.Show("Update 3.09.0 Pre-Release 3 Activated")
    End Sub

    Private Sub ApplyUpdate309Pre4(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp3_09_Pre4.Click
        Database.cDbCompany.Update_09_Pre4(Reports.AppState.Company.Connection)
        MessageBox.Show("Update 3.09.0 Pre-Release 4 Activated")
    End Sub

    Private Sub ApplyUpdate309_1_02(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp3_09_1_02.Click
        Database.cDbCompany.Update_09_1_02(Reports.AppState.Company.Connection)
        MessageBox.Show("Update 3.09.1.02 Activated")
    End Sub

    Private Sub ApplyUpdate309_2_02(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp3_09_2_02.Click
        Database.cDbCompany.Update_09_2_02(Reports.AppState.Company.Connection)
        MessageBox.Show("Update 3.09.2.02 Activated")
    End Sub

    Private Sub ApplyUpdate309_2_04(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp3_09_2_04.Click
        Database.cDbCompany.Update_09_2_04(Reports.AppState.Company.Connection)
        MessageBox.Show("Update 3.09.2.04 Activated")
    End Sub

    ''' <summary>
    ''' Runs all seven 2009 routines in release order with no prompt and no Try, so an exception
    ''' stops the chain at that routine. Each 2009 single-update button has a matching call here.
    ''' </summary>
    Private Sub ApplyAll2009Updates(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp_All09.Click

        Database.cDbCommon.Update_09_Pre1(Reports.AppState.Program.Connection)
        Database.cDbCompany.Update_09_Pre2(Reports.AppState.Company.Connection)
        Database.cDbCompany.Update_09_Pre3(Reports.AppState.Company.Connection)
        Database.cDbCompany.Update_09_Pre4(Reports.AppState.Company.Connection)

        Database.cDbCompany.Update_09_1_02(Reports.AppState.Company.Connection)

        Database.cDbCompany.Update_09_2_02(Reports.AppState.Company.Connection)
        Database.cDbCompany.Update_09_2_04(Reports.AppState.Company.Connection)

        MessageBox.Show("All 2009 Updates Activated")

    End Sub

#End Region

#Region "Form Test Print"

    ''' <summary>
    ''' Restores the saved test-print settings and fills lstForms with the printable forms. It has
    ''' no Handles clause, so it runs only when other code calls it, and it sets _formsLoaded only
    ''' after the list is filled and an item is selected.
    ''' </summary>
    Private Sub LoadFormSettings()

        'Get the stored form position offest
        nudFormUD.Value = Reports.AppState.Session.Co.GetSetting("Tech Support", "Up/Down Offset", "0")
        ' The third argument of each GetSetting call is the default: offsets 0, shading 100 and
        ' copies 1. The result is converted implicitly to the control's Decimal Value, and a value
        ' outside a control's Minimum to Maximum range makes the setter throw.
        nudFormLR.Value = Reports.AppState.Session.Co.GetSetting("Tech Support", "Left/Right Offset", "0")
        nudShade.Value = Reports.AppState.Session.Co.GetSetting("Tech Support", "Shading", "100")
        nudCopies.Value = Reports.AppState.Session.Co.GetSetting("Tech Support", "Copies", "1")

        lstForms.Items.Clear()
        ' DisplayMember makes the list show each cListItem's Display value rather than its
        ' ToString.
        lstForms.DisplayMember = "Display"

        ' Each entry carries a report identifier as its Id and a per-form sub-value as IdAux.
        ' PrintSelectedForm dispatches on the Id and passes IdAux on to the printer class.
        lstForms.Items.Add(New cListItem("US Form W-2, Copy A", cEnum.RpIdentifier.RpHrW2, cEnum.RpaHrW2.Copy_A))
        lstForms.Items.Add(New cListItem("US Form W-2, Copy B", cEnum.RpIdentifier.RpHrW2, cEnum.RpaHrW2.Copy_B))
        lstForms.Items.Add(New cListItem("US Form W-2, Copy C", cEnum.RpIdentifier.RpHrW2, cEnum.RpaHrW2.Copy_C))
        lstForms.Items.Add(New cListItem("US Form W-2, Copy D", cEnum.RpIdentifier.RpHrW2, cEnum.RpaHrW2.Copy_D))
        lstForms.Items.Add(New cListItem("US Form W-2, Copy 1", cEnum.RpIdentifier.RpHrW2, cEnum.RpaHrW2.Copy_1))
        lstForms.Items.Add(New cListItem("US Form W-2, Copy 2", cEnum.RpIdentifier.RpHrW2, cEnum.RpaHrW2.Copy_2))
        lstForms.Items.Add(New cListItem("US Form W-2, Copy B Reverse", cEnum.RpIdentifier.RpHrW2, cEnum.RpaHrW2.Copy_B_Rvrs))
        lstForms.Items.Add(New cListItem("US Form W-2, Copy C Reverse", cEnum.RpIdentifier.RpHrW2, cEnum.RpaHrW2.Copy_C_Rvrs))
        lstForms.Items.Add(New cListItem("US Form W-2, Copy D Reverse", cEnum.RpIdentifier.RpHrW2, cEnum.RpaHrW2.Copy_D_Rvrs))
        lstForms.Items.Add(New cListItem("US Form W-2, Copy 2 Reverse", cEnum.RpIdentifier.RpHrW2, cEnum.RpaHrW2.Copy_2_Rvrs))
        lstForms.Items.Add(New cListItem("US Form W-2 4-Up, Employee Copy", cEnum.RpIdentifier.RpHrW2, cEnum.RpaHrW2.Emp4UpCopy))
        lstForms.Items.Add(New cListItem("US Form W-2 4-Up, Company Copy", cEnum.RpIdentifier.RpHrW2, cEnum.RpaHrW2.Comp4UpCopy))

        ' W-3 has a single entry, and its IdAux is not used when printing.
        lstForms.Items.Add(New cListItem("US Form W-3", cEnum.RpIdentifier.RpHrW3, cEnum.RpaHrW3.US))

        lstForms.Items.Add(New cListItem("US Form 940, Page 1", cEnum.RpIdentifier.RpHr940, cEnum.RpaHr940.pg1))
        lstForms.Items.Add(New cListItem("US Form 940, Page 2", cEnum.RpIdentifier.RpHr940, cEnum.RpaHr940.pg2))
        lstForms.Items.Add(New cListItem("US Form 940, Schedule A", cEnum.RpIdentifier.RpHr940, cEnum.RpaHr940.sch_A))
        lstForms.Items.Add(New cListItem("US Form 940, Voucher", cEnum.RpIdentifier.RpHr940, cEnum.RpaHr940.Vchr))

        lstForms.Items.Add(New cListItem("US Form 941, Page 1", cEnum.RpIdentifier.RpHr941, cEnum.RpaHr941.pg1))
        lstForms.Items.Add(New cListItem("US Form 941, Page 2", cEnum.RpIdentifier.RpHr941, cEnum.RpaHr941.pg2))
        lstForms.Items.Add(New cListItem("US Form 941, Schedule B", cEnum.RpIdentifier.RpHr941, cEnum.RpaHr941.sch_B))
        lstForms.Items.Add(New cListItem("US Form 941, Voucher", cEnum.RpIdentifier.RpHr941, cEnum.RpaHr941.Vchr))

        ' Selecting the first item gives Print a selection as soon as the list is loaded.
        lstForms.SelectedIndex = 0

        _formsLoaded = True

    End Sub

    ''' <summary>
    ''' Prints a test copy of the selected form using the offsets, shading and copies from the
    ''' numeric controls. It saves those four values first, so LoadFormSettings restores them next
    ''' time.
    ''' </summary>
    Private Sub PrintSelectedForm(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFormsPrint.Click

        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        Dim curForm As cListItem = CType(lstForms.SelectedItem, cListItem)

        'Get the current offset
        Dim formLeftRight As Single = System.Convert.ToSingle(nudFormLR.Value)
        ' The fields keep whole-number copies, and CInt rounds half to even, so 2.5 becomes 2 and
        ' 3.5 becomes 4. The print calls still receive the unrounded Single.
        _offsetLeftRight = CInt(formLeftRight)
        Dim formUpDown As Single = System.Convert.ToSingle(nudFormUD.Value)
        _offsetUpDown = CInt(formUpDown)
        Dim formShade As Integer = System.Convert.ToInt32(nudShade.Value)
        Dim formCopies As Integer = System.Convert.ToInt32(nudCopies.Value)

        'Save the current offset
        Reports.AppState.Session.Co.SaveSetting("Tech Support", "Up/Down Offset", CStr(formUpDown))
        Reports.AppState.Session.Co.SaveSetting("Tech Support", "Left/Right Offset", CStr(formLeftRight))
        Reports.AppState.Session.Co.SaveSetting("Tech Support", "Shading", CStr(formShade))
        Reports.AppState.Session.Co.SaveSetting("Tech Support", "Copies", CStr(formCopies))

        ' The item's Id is cast back to RpIdentifier to choose the printer class; an identifier
        ' with no Case prints nothing and only restores the cursor.
        Select Case CType(curForm.Id, cEnum.RpIdentifier)

            Case cEnum.RpIdentifier.RpHrW2
                Dim pfrm As New Reports.W2FormController
                ' The four printer classes take the same offsets, shading and copies but expose
                ' different method names, and W3Report takes no sub-value.
                pfrm.PrintWithSettings(curForm.IdAux, formLeftRight, formUpDown, formShade, formCopies)

            Case cEnum.RpIdentifier.RpHrW3
                Dim pfrm As New Reports.W3Report
                pfrm.PrintWithOffsets(formLeftRight, formUpDown, formShade, formCopies)

            Case cEnum.RpIdentifier.RpHr940
                Dim pfrm As New Reports.Form940Report2
                pfrm.PrintToPrinter(curForm.IdAux, formLeftRight, formUpDown, formShade, formCopies)

            Case cEnum.RpIdentifier.RpHr941
                Dim pfrm As New Reports.Form941Report2
                pfrm.PrintCopies(curForm.IdAux, formLeftRight, formUpDown, formShade, formCopies)

        End Select

        ' With no Try, an exception from a print class skips this cursor reset.
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

    End Sub

#End Region

End Class
End Namespace
