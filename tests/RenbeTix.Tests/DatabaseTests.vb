Imports System.Data.OleDb
Imports System.IO
Imports RenbeTix
Imports RenbeTix.Common
Imports RenbeTix.Database
Imports RenbeTix.Support
Imports Reports
Imports Xunit

' 007_RenbeTixDatabase on the OleDb stand-in (stubs/OleDb, Jet files as SQLite files): the common
' file N09.cmn and a company file as the program creates them, a row written and changed through
' clsRpItem's adapter and command builder, and the Jet SQL (TOP 1, #date#, Jet's True, text
' compared without case) that the program's queries rest on. The last test runs 014's wage list
' query (WageListReportBase.ComputeWageTotals, Friend: InternalsVisibleTo, Protected: reflection).
Public Class DatabaseTests

    Private Const Jet As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source ="

    Private Shared Function NewFolder() As String
        Dim ls_Dir As String = Path.Combine(Path.GetTempPath(), "RenbeTixDb" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(ls_Dir)
        Return ls_Dir
    End Function

    Private Shared Function Scalar(ByVal ao_Cnn As OleDbConnection, ByVal as_Sql As String) As Object
        Return New OleDbCommand(as_Sql, ao_Cnn).ExecuteScalar()
    End Function

    <Fact>
    Public Sub CreateJETBuildsAndSeedsTheCommonFile()
        Dim ls_Dir As String = NewFolder()
        Try
            Dim lo_Db As New cDbCommon
            Assert.Equal(cDbCommon.CommonDataReturnCode.OK, lo_Db.CreateJET(ls_Dir))
            Using lo_Cnn As New OleDbConnection(Jet & ls_Dir & "\N09.cmn")
                lo_Cnn.Open()
                Assert.Equal(36, CStr(Scalar(lo_Cnn, "SELECT [Value] FROM aSetting WHERE [Section] = 'Program' AND [Key] = 'GUID'")).Length)
                Assert.Equal("Administrator", Scalar(lo_Cnn, "SELECT TOP 1 LogonName FROM aUser WHERE LastName = 'ADMINISTRATOR'"))
                Assert.Equal(1, Scalar(lo_Cnn, "SELECT COUNT(*) FROM aRpController"))
                Assert.Equal(2, Scalar(lo_Cnn, "SELECT COUNT(*) FROM aRpItem"))
                Assert.Equal(10, Scalar(lo_Cnn, "SELECT COUNT(*) FROM aCkStyle"))
            End Using
            Assert.Equal(cDbCommon.CommonDataReturnCode.DBAlreadyExists, lo_Db.CreateJET(ls_Dir))
        Finally
            Directory.Delete(ls_Dir, True)
        End Try
    End Sub

    <Fact>
    Public Sub CompanyFileTakesARowThroughTheCommandBuilderAndReadsItBack()
        Dim ls_Dir As String = NewFolder()
        Dim ls_File As String = Path.Combine(ls_Dir, "Acme")
        Try
            Assert.Equal(cEnum.NewCoStatus.DONE, New cDbCompany().CreateJet("Acme", "0901", ls_File))
            Using lo_Cnn As New OleDbConnection(Jet & ls_File)
                lo_Cnn.Open()
                Assert.Equal("Acme", Scalar(lo_Cnn, "SELECT [Value] FROM aCoSetting WHERE [Section] = 'Identification' AND [Key] = 'Name'"))

                ' Save inserts through SELECT TOP 1 and OleDbCommandBuilder; Jet's counter gives the Id.
                Dim lo_Item As New clsRpItem(cEnum.RpIdentifier.IN_Master, cEnum.RpItemFamily.Label, 3)
                lo_Item.LinNumber = 2
                lo_Item.ColNumber = 5
                lo_Item.Status = cEnum.Status.Active
                lo_Item.Save(lo_Cnn)
                Dim li_Id As Integer = CInt(Scalar(lo_Cnn, "SELECT MAX(Id) FROM aRpItem"))

                ' Saving the loaded item again is an UPDATE of that row by its key.
                Dim lo_Loaded As New clsRpItem(lo_Cnn, li_Id)
                Assert.Equal(5, lo_Loaded.ColNumber)
                lo_Loaded.ColNumber = 7
                lo_Loaded.Save(lo_Cnn)
                Assert.Equal(7, New clsRpItem(lo_Cnn, li_Id).ColNumber)
                Assert.Equal(2, New clsRpItem(lo_Cnn, li_Id).LinNumber)
            End Using
        Finally
            Directory.Delete(ls_Dir, True)
        End Try
    End Sub

    <Fact>
    Public Sub TheWageListTakesThePeriodsPaysByDateAndTheRateWithMostHoursByTop1()
        Dim ls_Dir As String = NewFolder()
        Dim ls_CoFile As String = Path.Combine(ls_Dir, "Acme.D09")
        Try
            ' A common file and a company opened as ReportsTests opens them.
            Assert.Equal(cDbCommon.CommonDataReturnCode.OK, New cDbCommon().CreateJET(ls_Dir))
            Assert.Equal(cEnum.NewCoStatus.DONE, New cDbCompany().CreateJet("Acme", "3.09.2.04", ls_CoFile))
            AppState.Program = New cProgram
            AppState.Program.Persisted.JETCommonFolder = ls_Dir
            Assert.True(AppState.Program.SetCmnConnection())
            AppState.User = New cUser(1, AppState.Program.Connection)
            CompanyData.AddCompanyToDBAlias("Acme", ls_CoFile, 0, CompanyData.BackupFileNameFrmPath(ls_CoFile), AppState.Program.Connection)
            Assert.Equal(cEnum.OpenCoResults.Successful, clsCMain.OpenCompany(cEnum.OpenCoCaller.Utilities, 0, ls_CoFile))
            AppState.Session.User = AppState.User
            AppState.Session.Pg = AppState.Program
            Dim lo_Cnn As OleDbConnection = AppState.Company.Connection
            Dim li_IdCoDed As Integer = CInt(Scalar(lo_Cnn, "SELECT MIN(Id) FROM aCoDed"))
            Dim li_IdCoInc As Integer = CInt(Scalar(lo_Cnn, "SELECT MIN(Id) FROM aCoInc"))
            Dim ls_Flags As String = cGen.BitSet(New String("0"c, 70), li_IdCoDed)
            Call New OleDbCommand("INSERT INTO aEm (Status, LastName) VALUES (1, 'Lee')", lo_Cnn).ExecuteNonQuery()
            Dim li_IdEm As Integer = CInt(Scalar(lo_Cnn, "SELECT MAX(Id) FROM aEm"))

            ' Hourly pays on the first and last day of March and the days either side of it.
            For Each lo_Pay As Object() In New Object()() {New Object() {New Date(2009, 2, 28), 60D, 25D}, _
                                                          New Object() {New Date(2009, 3, 1), 10D, 12D}, _
                                                          New Object() {New Date(2009, 3, 31), 30D, 15D}, _
                                                          New Object() {New Date(2009, 4, 1), 50D, 20D}}
                Dim lo_Cmd As New OleDbCommand("INSERT INTO aPy (IdEm, Status, PayDate, Weeks, Switches) VALUES (?, 1, ?, 1, '00')", lo_Cnn)
                lo_Cmd.Parameters.AddWithValue("@IdEm", li_IdEm)
                lo_Cmd.Parameters.AddWithValue("@PayDate", lo_Pay(0))
                lo_Cmd.ExecuteNonQuery()
                Dim li_IdPy As Integer = CInt(Scalar(lo_Cnn, "SELECT MAX(Id) FROM aPy"))
                lo_Cmd = New OleDbCommand("INSERT INTO aPyDed (IdPy, IdCoDed, Pot, Amount, Flags) VALUES (?, ?, 0, 0, ?)", lo_Cnn)
                lo_Cmd.Parameters.AddWithValue("@IdPy", li_IdPy)
                lo_Cmd.Parameters.AddWithValue("@IdCoDed", li_IdCoDed)
                lo_Cmd.Parameters.AddWithValue("@Flags", New String("0"c, 70))
                lo_Cmd.ExecuteNonQuery()
                lo_Cmd = New OleDbCommand("INSERT INTO aPyInc (IdPy, IdCoInc, Calculation, Hours, Rate, Amount, Flags) VALUES (?, ?, 1, ?, ?, ?, ?)", lo_Cnn)
                lo_Cmd.Parameters.AddWithValue("@IdPy", li_IdPy)
                lo_Cmd.Parameters.AddWithValue("@IdCoInc", li_IdCoInc)
                lo_Cmd.Parameters.AddWithValue("@Hours", lo_Pay(1))
                lo_Cmd.Parameters.AddWithValue("@Rate", lo_Pay(2))
                lo_Cmd.Parameters.AddWithValue("@Amount", CDec(lo_Pay(1)) * CDec(lo_Pay(2)))
                lo_Cmd.Parameters.AddWithValue("@Flags", ls_Flags)
                lo_Cmd.ExecuteNonQuery()
            Next

            ' A wage list report (no VT one exists; its state set to VT, whose branch runs the TOP 1
            ' query) for March: the employee's wage totals.
            Dim lo_Report As New MinnesotaUiReport()
            Dim lt_Base As Type = GetType(ReportPrinterBase)
            Dim lf As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
            lt_Base.GetField("State2", lf).SetValue(lo_Report, "VT")
            lt_Base.GetField("DateStart2", lf).SetValue(lo_Report, New Date(2009, 3, 1))
            lt_Base.GetField("DateEnd2", lf).SetValue(lo_Report, New Date(2009, 3, 31))
            Dim lo_Totals As WageListReportBase.WageListDataType = CType(GetType(WageListReportBase).GetMethod("ComputeWageTotals", lf).Invoke(lo_Report, _
                New Object() {li_IdCoDed, li_IdEm, False, 0, 0, 0, 0}), WageListReportBase.WageListDataType)

            ' Only the two March pays (#date# range, both ends inside) ...
            Assert.Equal(40D, lo_Totals.Hours)
            Assert.Equal(570D, lo_Totals.TotalWages)
            ' ... and of their rates the one with the most hours (TOP 1 ... ORDER BY ... DESC).
            Assert.False(lo_Totals.IsSalary)
            Assert.Equal(15D, lo_Totals.Rate)
        Finally
            Try
                AppState.Company.Close(False)
            Catch
            End Try
            Try
                Directory.Delete(ls_Dir, True)
            Catch
            End Try
        End Try
    End Sub

End Class
