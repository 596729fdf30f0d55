Imports System.Data.OleDb
Imports System.IO
Imports RenbeTix.Common
Imports RenbeTix.Support
Imports Xunit

' 015_N09S, the setup program: the year-end transfer of the common database (the wizard copies
' the older N08.cmn to the new folder as N09.cmn, then brings the copy forward with the
' clsConNemesis_Common steps), and the activation page, which must refuse a code cProgram does
' not know. Forms need a display (xvfb-run).
Public Class SetupWizardTests

    <Fact>
    Public Sub OlderCommonDatabaseIsCopiedAndBroughtForward()
        Dim ls_Root As String = Path.Combine(Path.GetTempPath(), "SetupWizardTests_" & Guid.NewGuid.ToString("N"))
        Dim ls_Old As String = Path.Combine(ls_Root, "2008")
        Dim ls_New As String = Path.Combine(ls_Root, "2009")
        Directory.CreateDirectory(ls_Old)
        Directory.CreateDirectory(ls_New)
        Try
            ' The older common database, made by the program's own code, with the 2008 invoice
            ' tables (empty), two companies in statuses the conversion changes and one row with
            ' no file.
            Assert.Equal(RenbeTix.Database.cDbCommon.CommonDataReturnCode.OK, New RenbeTix.Database.cDbCommon().CreateJET(ls_Old))
            Dim ls_OldFile As String = Path.Combine(ls_Old, "N08.cmn")
            File.Move(Path.Combine(ls_Old, "N09.cmn"), ls_OldFile)
            Dim ls_OldTables() As String = {"aInvOpt", "aDefInvItmSetup", "aMasterBillItem", "aGlobalNum"}
            Dim lo_OldCnx As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ls_OldFile)
            lo_OldCnx.Open()
            Dim lo_Cmd As New OleDbCommand("", lo_OldCnx)
            For Each ls_Table As String In ls_OldTables
                lo_Cmd.CommandText = "CREATE TABLE " & ls_Table & " (Id INT IDENTITY PRIMARY KEY)"
                lo_Cmd.ExecuteNonQuery()
            Next
            lo_Cmd = New OleDbCommand("INSERT INTO aCompany (ListPosition, Status, Name, FileSpec, AddedThisYear, Compact) VALUES (?, ?, ?, ?, 1, 1)", lo_OldCnx)
            For Each lo_Row As Object() In New Object()() { _
                    New Object() {1, CInt(cEnum.Status.Add), "Acme", "C:\Old\ACME.D08"}, _
                    New Object() {2, CInt(cEnum.Status.Chg), "Bolt", "C:\Old\BOLT.D08"}, _
                    New Object() {3, CInt(cEnum.Status.Active), "Gone", ""}}
                lo_Cmd.Parameters.Clear()
                For Each lo_Value As Object In lo_Row
                    lo_Cmd.Parameters.AddWithValue("?", lo_Value)
                Next
                lo_Cmd.ExecuteNonQuery()
            Next
            lo_OldCnx.Close()

            ' What frmWizard's copy page does: copy, point the program at the new folder, then
            ' Initialize_Common_Database's steps in its order.
            File.Copy(ls_OldFile, Path.Combine(ls_New, "N09.cmn"))
            Payroll.AppSession.mo_Application = New cProgram
            Payroll.AppSession.mo_Application.Persisted.JETCommonFolder = ls_New
            Assert.True(Payroll.AppSession.mo_Application.SetCmnConnection())
            N09S.clsConNemesis_Common.ApplyOldUpdates()
            N09S.clsConNemesis_Common.ApplyNewUpdates()
            N09S.clsConNemesis_Common.ApplyNewChanges()
            N09S.clsConNemesis_Common.InitialReSet(New N09S.clsConverter)
            N09S.clsConNemesis_Common.UpdateStructure()

            Dim lo_Cnx As OleDbConnection = Payroll.AppSession.mo_Application.Connection
            lo_Cnx.Open()
            Try
                lo_Cmd = New OleDbCommand("SELECT Name, Status, FileSpec, OldFileSpec, AddedThisYear, Compact FROM aCompany ORDER BY ListPosition", lo_Cnx)
                Dim lo_Table As New DataTable
                lo_Table.Load(lo_Cmd.ExecuteReader())
                Assert.Equal(2, lo_Table.Rows.Count)
                Assert.Equal("Acme", CStr(lo_Table.Rows(0)("Name")))
                Assert.Equal("Bolt", CStr(lo_Table.Rows(1)("Name")))
                Assert.Equal("C:\Old\ACME.D08", CStr(lo_Table.Rows(0)("OldFileSpec")))
                Assert.Equal("C:\Old\BOLT.D08", CStr(lo_Table.Rows(1)("OldFileSpec")))
                For Each lo_Row As DataRow In lo_Table.Rows
                    Assert.Equal(CInt(cEnum.Status.Active), CInt(lo_Row("Status")))
                    Assert.Equal("", CStr(lo_Row("FileSpec")))
                    Assert.False(CBool(lo_Row("AddedThisYear")))
                    Assert.False(CBool(lo_Row("Compact")))
                Next
                ' Update_09_Pre1 has dropped the 2008 invoice tables from the copy.
                For Each ls_Table As String In ls_OldTables
                    lo_Cmd.CommandText = "SELECT COUNT(*) FROM " & ls_Table
                    Assert.ThrowsAny(Of Exception)(Sub() lo_Cmd.ExecuteScalar())
                Next
            Finally
                lo_Cnx.Close()
            End Try
            Assert.Equal(Payroll.AppSession.mo_Application.Version, Payroll.AppSession.mo_Application.GetSetting("Program", "Version", ""))

            ' The older file itself is left as it was.
            lo_OldCnx.Open()
            lo_Cmd = New OleDbCommand("SELECT COUNT(*) FROM aCompany WHERE FileSpec = 'C:\Old\ACME.D08'", lo_OldCnx)
            Assert.Equal(1, CInt(lo_Cmd.ExecuteScalar()))
            lo_Cmd.CommandText = "SELECT COUNT(*) FROM aGlobalNum"
            Assert.Equal(0, CInt(lo_Cmd.ExecuteScalar()))
            lo_OldCnx.Close()
        Finally
            Payroll.AppSession.mo_Application = Nothing
            Try
                Directory.Delete(ls_Root, True)
            Catch
            End Try
        End Try
    End Sub

    <Fact>
    Public Sub ActivationPageRefusesAnEmptyOrWrongCode()
        Dim ls_Cfg As String = Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "N09.cfg")
        Dim lb_CfgBefore As Boolean = File.Exists(ls_Cfg)
        Dim lo_Titles As New List(Of String)
        ' Closes the message box the page shows, so the modal loop returns.
        Dim lo_Timer As New Timer With {.Interval = 200}
        AddHandler lo_Timer.Tick, Sub()
                                      For Each lo_Form As Form In Application.OpenForms.Cast(Of Form).ToList()
                                          If TypeOf lo_Form Is N09S.frmActivation Then Continue For
                                          lo_Titles.Add(lo_Form.Text)
                                          lo_Form.Close()
                                      Next
                                  End Sub
        Payroll.AppSession.mo_Application = New cProgram
        Try
            Using lo_Form As New N09S.frmActivation
                lo_Form.Show()
                lo_Timer.Start()
                For Each ls_Code As String In New String() {"", "not-a-code"}
                    lo_Form.txtAct.Text = ls_Code
                    lo_Form.btnNext.PerformClick()
                    ' Still on the first page, nothing taken or stored.
                    Assert.True(lo_Form.pnlAct.Visible)
                    Assert.False(lo_Form.pnlRef.Visible)
                    Assert.False(lo_Form.pnlTrial.Visible)
                    Assert.Equal("", Payroll.AppSession.mo_Application.Persisted.Authentication.Activation)
                    Assert.Equal(cEnum.ProgramEdition.[Nothing], Payroll.AppSession.mo_Application.Edition)
                    Assert.False(Payroll.AppSession.mo_Application.SetupComplete)
                Next
                lo_Timer.Stop()
            End Using
            Assert.Equal(New String() {"Invalid Activation Code", "Invalid Activation Code"}, lo_Titles.ToArray())
            Assert.Equal(lb_CfgBefore, File.Exists(ls_Cfg))
        Finally
            lo_Timer.Dispose()
            Payroll.AppSession.mo_Application = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub AnInactiveEmployeeDialogClosedWithoutOKIsNotTakenAsRemove()
        ' The conversion's question for an inactive employee: closed by its close box (as Alt+F4
        ' closes it), then answered Remove and OK.
        Payroll.AppSession.mo_MainForm = New Form
        Dim lo_Results As New List(Of DialogResult)
        Try
            For Each lb_Remove As Boolean In New Boolean() {False, True}
                Using lo_Form As New N09S.frmWizardEmInactive(cEnum.Status.Inactive, "Lee, Ann", cEnum.ProgramMode.N09)
                    Dim lo_Timer As New Timer With {.Interval = 200}
                    AddHandler lo_Timer.Tick, Sub()
                                                  lo_Timer.Stop()
                                                  If lb_Remove Then
                                                      lo_Form.rdoRemove.Checked = True
                                                      lo_Form.btnOK.PerformClick()
                                                  Else
                                                      lo_Form.Close()
                                                  End If
                                              End Sub
                    lo_Timer.Start()
                    lo_Results.Add(lo_Form.ShowDialog())
                    lo_Timer.Dispose()
                End Using
            Next
        Finally
            Payroll.AppSession.mo_MainForm.Dispose()
            Payroll.AppSession.mo_MainForm = Nothing
        End Try
        ' frmWizard reads Cancel as remove and any answer but OK, Retry, Abort and Cancel as inactive.
        Assert.DoesNotContain(lo_Results(0), New DialogResult() {DialogResult.OK, DialogResult.Retry, DialogResult.Abort, DialogResult.Cancel})
        Assert.Equal(DialogResult.Cancel, lo_Results(1))
    End Sub

End Class
