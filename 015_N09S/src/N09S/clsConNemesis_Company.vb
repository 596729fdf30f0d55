Namespace N09S
''' <summary>
''' Year-end steps for the company database, run against the connections held in Payroll.AppSession.
''' </summary>
Public Class clsConNemesis_Company

    ' Run the database updates the company has not had yet, by version
    Friend Shared Sub ApplyVersionUpdates()
        ' A company with no stored version gets "3.08.0000", which sorts below every guard, so all
        ' updates run. The guards compare strings character by character, so version parts must
        ' keep the same zero-padded width.
        Dim lsCoVersion As String = Payroll.AppSession.AppCompany.GetSetting("Identification", "Version", "3.08.0000")

        ' Version below 3.08.1.02
        ' Last version built before this one was made was 3.08.1.02
        If lsCoVersion < "3.08.1.02" Then
            RenbeTix.Database.cDbCompany.Update_08_1_02(Payroll.AppSession.AppCompany.Connection)
        End If

        ' Version below 3.08.1.04
        ' Last version built before this one was made was 3.08.1.04
        If lsCoVersion < "3.08.1.04" Then
            RenbeTix.Database.cDbCompany.Update_08_1_04(Payroll.AppSession.AppCompany.Connection)
        End If

        ' Version below 3.08.1.05
        ' Last version built before this one was made was 3.08.1.05
        If lsCoVersion < "3.08.1.05" Then
            RenbeTix.Database.cDbCompany.Update_08_1_05(Payroll.AppSession.AppCompany.Connection)
        End If

        ' Version below 3.08.1.12
        ' Last version built before this one was made was 3.08.1.12
        If lsCoVersion < "3.08.1.12" Then
            RenbeTix.Database.cDbCompany.Update_08_1_12(Payroll.AppSession.AppCompany.Connection)
        End If

        ' Version below 3.08.2.04
        ' Last version built before this one was made was 3.08.2.04
        If lsCoVersion < "3.08.2.04" Then
            ' Unlike the other updates, this one goes through the UN connection and is told which
            ' company it is for by Id and remote GUID.
            Dim lsUserPath As String = Reports.CompanyData.ReadRemoteGuid(Payroll.AppSession.AppCompany.Database)
            RenbeTix.Database.cDbCommon.Update_08_2_04_Co(Payroll.AppSession.UN.Connection, Payroll.AppSession.AppCompany.Id, lsUserPath)
        End If

        ' Version below 3.08.2.05
        ' Last version built before this one was made was 3.08.2.05
        If lsCoVersion < "3.08.2.05" Then
            RenbeTix.Database.cDbCompany.Update_08_2_05(Payroll.AppSession.AppCompany.Connection)
        End If

        ' Version below 3.08.2.07
        ' Last version built before this one was made was 3.08.2.07
        If lsCoVersion < "3.08.2.07" Then
            RenbeTix.Database.cDbCompany.Update_08_2_07(Payroll.AppSession.AppCompany.Connection)
        End If

        ' Version below 3.08.2.11
        ' Last version built before this one was made was 3.08.2.11
        If lsCoVersion < "3.08.2.11" Then
            RenbeTix.Database.cDbCompany.Update_08_2_11(Payroll.AppSession.AppCompany.Connection)
        End If

        ' Version below 3.08.3.15
        ' Last version built before this one was made was 3.08.3.15
        If lsCoVersion < "3.08.3.15" Then
            RenbeTix.Database.cDbCompany.Update_08_3_15(Payroll.AppSession.AppCompany.Connection)
        End If

        ' Version below 3.08.3.21
        ' Last version built before this one was made was 3.08.3.21
        If lsCoVersion < "3.08.3.21" Then
            RenbeTix.Database.cDbCompany.Update_08_3_21(Payroll.AppSession.AppCompany.Connection)
        End If

        ' Version below 3.08.4.04
        ' Last version built before this one was made was 3.08.4.04
        If lsCoVersion < "3.08.4.04" Then
            RenbeTix.Database.cDbCompany.Update_08_4_04(Payroll.AppSession.AppCompany.Connection)
        End If

    End Sub

    ''' <summary>
    ''' The invoice tables must exist in the derived database before data is copied into them. The
    ''' three Update_09 calls after the copy run for every company, with no version check.
    ''' </summary>
    Friend Shared Sub TransferCompanyData()

        ' AR & AP
        Dim ar_Invoice As New RenbeTix.Invoice.cInvoice(Payroll.AppSession.AppMain)

        ' create all tables in derived database
        ar_Invoice.AddCoTables()

        ' copy all data from original database to derived
        ar_Invoice.TransferCoData()

        RenbeTix.Database.cDbCompany.Update_09_Pre2(Payroll.AppSession.AppCompany.Connection)
        RenbeTix.Database.cDbCompany.Update_09_Pre3(Payroll.AppSession.AppCompany.Connection)
        RenbeTix.Database.cDbCompany.Update_09_Pre4(Payroll.AppSession.AppCompany.Connection)

    End Sub

    ' Bring Notes forward to 2009?
    Public Shared Sub Notes(ByVal ao_Converter As clsConverter)

        ' Notes are kept when the setting is Copy, or when it is StopAndAsk and the user answers
        ' Yes. Any other setting, or a No answer, falls through to the delete.
        If ao_Converter.CoNotes = SEnums.ppNotes.Copy Then
            Exit Sub
        End If

        If ao_Converter.CoNotes = SEnums.ppNotes.StopAndAsk AndAlso MessageBox.Show("Do you want to bring this company's notes forward to 2009?", "Company Notes", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
            Exit Sub
        End If

        ' Only memo rows keyed 'Notes' are removed, and other aCoMemo rows stay.
        Dim lo_Cmd As New OleDb.OleDbCommand
        lo_Cmd.Connection = Payroll.AppSession.AppCompany.Connection
        lo_Cmd.CommandText = "DELETE FROM aCoMemo WHERE [Key] = 'Notes'"
        lo_Cmd.ExecuteNonQuery()

    End Sub

    ' Purges all data
    ' Returns name of data that was unable to be purged (for error message)
    Public Shared Function PurgeData() As String
        ' Each table group has its own Try, so one failure does not stop the groups after it.
        ' Within a group, a failure skips that group's remaining deletes. For example, if aPmt
        ' fails, aPmtLine is not attempted.
        Dim lo_Cmd As OleDb.OleDbCommand
        Dim lb_Fail As Boolean = False
        Dim ln_Fail As Integer = 0
        ' The return value is "OK!" when nothing failed, "Failed! <group>" for exactly one
        ' failure, and "Failed! Multiple Tables" for more than one.
        Dim FailedTables As String = "OK!"

        ' DELETE Config related tables Company Settings
        lo_Cmd = New OleDb.OleDbCommand
        lo_Cmd.Connection = Payroll.AppSession.AppCompany.Connection
        Try
            lo_Cmd.CommandText = "DELETE FROM aCoSettingYear"
            lo_Cmd.ExecuteNonQuery()
        Catch
            lb_Fail = True
            ln_Fail += 1
            ' This holds only the most recent failure's name, which is enough because two or more
            ' failures are reported generically.
            FailedTables = "Company Settings"
        End Try

        ' DELETE Config related tables CoMemoYear
        Try
            lo_Cmd.CommandText = "DELETE FROM aCoMemoYear"
            lo_Cmd.ExecuteNonQuery()
        Catch
            lb_Fail = True
            ln_Fail += 1
            FailedTables = "Company Memo"
        End Try

        ' Delete Payment Records
        Try
            lo_Cmd.CommandText = "DELETE FROM aPmt"
            lo_Cmd.ExecuteNonQuery()
            lo_Cmd.CommandText = "DELETE FROM aPmtLine"
            lo_Cmd.ExecuteNonQuery()
        Catch
            lb_Fail = True
            ln_Fail += 1
            FailedTables = "Payment Records"
        End Try

        ' Delete Payroll Records
        Try
            lo_Cmd.CommandText = "DELETE FROM aPy"
            lo_Cmd.ExecuteNonQuery()
            lo_Cmd.CommandText = "DELETE FROM aPyInc"
            lo_Cmd.ExecuteNonQuery()
            lo_Cmd.CommandText = "DELETE FROM aPyDed"
            lo_Cmd.ExecuteNonQuery()
            lo_Cmd.CommandText = "DELETE FROM aPyLv"
            lo_Cmd.ExecuteNonQuery()
            lo_Cmd.CommandText = "DELETE FROM aPyDD"
            lo_Cmd.ExecuteNonQuery()
            lo_Cmd.CommandText = "DELETE FROM aPyJb"
            lo_Cmd.ExecuteNonQuery()
            lo_Cmd.CommandText = "DELETE FROM aPyJbInc"
            lo_Cmd.ExecuteNonQuery()
        Catch
            lb_Fail = True
            ln_Fail += 1
            FailedTables = "Payroll Records"
        End Try

        ' Delete Timesheet Records
        Try
            lo_Cmd.CommandText = "DELETE FROM aTm"
            lo_Cmd.ExecuteNonQuery()
        Catch
            lb_Fail = True
            ln_Fail += 1
            FailedTables = "Timesheet Records"
        End Try

        ' Delete Deleted Employees
        Try
            ' Only employees with the deleted status are removed, and active employees carry into
            ' the new year. The status value is an enum integer built into the SQL, not outside
            ' input.
            lo_Cmd.CommandText = "DELETE FROM aEm WHERE Status = " & CStr(CType(SEnums.rStatus.iDeleted, Integer))
            lo_Cmd.ExecuteNonQuery()
        Catch
            lb_Fail = True
            ln_Fail += 1
            FailedTables = "Deleted Employees"
        End Try

        ' DELETE Employees: W2 Info
        Try
            lo_Cmd.CommandText = "DELETE FROM aEmW2"
            lo_Cmd.ExecuteNonQuery()
        Catch
            lb_Fail = True
            ln_Fail += 1
            FailedTables = "W-2 Extended Data"
        End Try

        ' Delete Form 1099 Payroll Records
        Try
            lo_Cmd.CommandText = "DELETE FROM aPa"
            lo_Cmd.ExecuteNonQuery()
            lo_Cmd.CommandText = "DELETE FROM aPaCmp"
            lo_Cmd.ExecuteNonQuery()
            lo_Cmd.CommandText = "DELETE FROM aPaTax"
            lo_Cmd.ExecuteNonQuery()
            lo_Cmd.CommandText = "DELETE FROM aPaDD"
            lo_Cmd.ExecuteNonQuery()
            lo_Cmd.CommandText = "DELETE FROM aPaJb"
            lo_Cmd.ExecuteNonQuery()
            lo_Cmd.CommandText = "DELETE FROM aPaJbCmp"
            lo_Cmd.ExecuteNonQuery()
        Catch
            lb_Fail = True
            ln_Fail += 1
            FailedTables = "Form 1099 Payroll Records"
        End Try

        ' DELETE Deleted Recipients
        Try
            ' As with employees, only recipients marked deleted are removed.
            lo_Cmd.CommandText = "DELETE FROM aRc WHERE Status = " & CStr(CType(SEnums.rStatus.iDeleted, Integer))
            lo_Cmd.ExecuteNonQuery()
        Catch
            lb_Fail = True
            ln_Fail += 1
            FailedTables = "Deleted Recipients"
        End Try

        ' DELETE Form 1099 Recipients: Extended Info
        Try
            lo_Cmd.CommandText = "DELETE FROM aRc1099"
            lo_Cmd.ExecuteNonQuery()
        Catch
            lb_Fail = True
            ln_Fail += 1
            FailedTables = "Extended Form 1099 Data"
        End Try

        ' Delete Invoice Items
        Try
            lo_Cmd.CommandText = "DELETE FROM aInItem"
            lo_Cmd.ExecuteNonQuery()
        Catch
            lb_Fail = True
            ln_Fail += 1
            FailedTables = "Invoice Items"
        End Try

        ' Delete Invoices
        Try
            lo_Cmd.CommandText = "DELETE FROM aIn"
            lo_Cmd.ExecuteNonQuery()
        Catch
            lb_Fail = True
            ln_Fail += 1
            FailedTables = "Invoices"
        End Try


        ' The user sees one message for any number of failures. The caller gets the detail from
        ' the returned string.
        If lb_Fail = True Then
            MessageBox.Show("Not all of the data could be cleared." & _
                            " This may be because the database is corrupt." & _
                            " You should consider using the repair function in the utility program" & _
                            " and then trying to transfer the data for this company again.")
        End If

        If ln_Fail > 1 Then
            FailedTables = "Failed! Multiple Tables"
        ElseIf ln_Fail > 0 Then
            FailedTables = "Failed! " & FailedTables
        End If

        Return FailedTables

    End Function

    Public Shared Sub UpdateStructure()

    End Sub


    ' One-time conversion events
    Public Shared Sub FinalSettings()

        ' After this is saved, ApplyVersionUpdates skips every update at or below the stored
        ' version, so this must come after the updates have run.
        Payroll.AppSession.AppCompany.SaveSetting("Identification", "Version", Payroll.AppSession.UN.Version)

    End Sub


End Class
End Namespace
