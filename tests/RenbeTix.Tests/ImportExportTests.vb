Imports System.Data.OleDb
Imports System.IO
Imports System.Windows.Forms
Imports RenbeTix
Imports RenbeTix.Common
Imports RenbeTix.Support
Imports Reports
Imports Xunit

' 014_RenbeTix (N09P) import, export and backup: an XML payroll import writes its pay records
' (ImportController -> clsIm_Payroll), the generic GL summary export writes one line per item for
' known pay records (clsEx_GenericGLS_Summary), and a .B09 backup (clsUtilities.BackupCompany)
' restored through frmUtRestore's OK path gives back the same company file.
' Needs N09P to build, ProjectReferences to 014_RenbeTix/src/App.vbproj and 007's RenbeTixDatabase.vbproj,
' and <Assembly: InternalsVisibleTo("RenbeTix.Tests")> in N09P (AppState, ExportProfile and OpenCompany are
' Friend), as 015_N09S/src/My/AssemblyInfo.vb has it.
Public Class ImportExportTests
    Implements IDisposable

    Private ReadOnly ms_Folder As String = Path.Combine(Path.GetTempPath(), "ImportExportTests_" & Guid.NewGuid.ToString("N"))
    Private ReadOnly ms_CoFile As String

    ''' <summary>
    ''' A common file and one company file "Acme" made by 007, registered in aCompany and opened the
    ''' way Restore opens one; one employee (SSAN 123-45-6789) and one income item "Salary".
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(ms_Folder)
        Assert.Equal(RenbeTix.Database.cDbCommon.CommonDataReturnCode.OK, New RenbeTix.Database.cDbCommon().CreateJET(ms_Folder))
        ms_CoFile = Path.Combine(ms_Folder, "Acme.D09")
        Assert.Equal(cEnum.NewCoStatus.DONE, New RenbeTix.Database.cDbCompany().CreateJet("Acme", "3.09.2.04", ms_CoFile))

        AppState.Program = New cProgram
        AppState.Program.Persisted.JETCommonFolder = ms_Folder
        Assert.True(AppState.Program.SetCmnConnection())
        OpenAcme()

        Exec("INSERT INTO aEm (Status, ListPosition, FirstName, MiddleName, LastName, Prefix, Suffix, SSAN) VALUES (" & _
             CInt(cEnum.Status.Active) & ", 1, 'Ann', '', 'Lee', '', '', '123-45-6789')")
        ' A flat-amount income (calculation Other), in the company's list and the employee's setup.
        Dim ls_Flags As String = New String("0"c, 70)
        Exec("INSERT INTO aCoInc (Status, RecordType, ListPosition, Title, Abbreviation, Flags, Calculation, Rate, Basis) VALUES (" & _
             CInt(cEnum.Status.Active) & ", " & CInt(cEnum.RecordType.Normal) & ", 1, 'Salary', 'Salary', '" & ls_Flags & "', " & _
             CInt(cEnum.IncCalculation.calcOther) & ", 0, 0)")
        Exec("INSERT INTO aEmInc (IdCoInc, IdEm, Flags, Calculation, Rate, Basis) SELECT aCoInc.Id, aEm.Id, '" & ls_Flags & "', " & _
             CInt(cEnum.IncCalculation.calcOther) & ", 0, 0 FROM aCoInc, aEm")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            AppState.Company.Close(False)
        Catch
        End Try
        Try
            Directory.Delete(ms_Folder, True)
        Catch
        End Try
    End Sub

    Private Sub OpenAcme()
        CompanyData.AddCompanyToDBAlias("Acme", ms_CoFile, 0, CompanyData.BackupFileNameFrmPath(ms_CoFile), AppState.Program.Connection)
        Assert.Equal(cEnum.OpenCoResults.Successful, clsCMain.OpenCompany(cEnum.OpenCoCaller.Utilities, 0, ms_CoFile))
    End Sub

    Private Shared Sub Exec(ByVal as_SQL As String)
        Dim lo_Cmd As New OleDbCommand(as_SQL, AppState.Company.Connection)
        lo_Cmd.ExecuteNonQuery()
    End Sub

    Private Shared Function Scalar(ByVal as_SQL As String) As Object
        Return New OleDbCommand(as_SQL, AppState.Company.Connection).ExecuteScalar()
    End Function

    Private Function PayDate() As Date
        Return New Date(CInt(AppState.Program.Year), 3, 13)
    End Function

    Private Sub ImportOnePayRecord(ByVal an_Amount As Decimal)
        Dim ls_Xml As String = Path.Combine(ms_Folder, "Payroll.xml")
        File.WriteAllText(ls_Xml, _
            "<?xml version=""1.0""?><Payroll><MetaData><Version>1.0</Version></MetaData>" & _
            "<Payroll_Record><Employee_SSAN>123-45-6789</Employee_SSAN>" & _
            "<Income_NonHourly><Income_Abbreviation>Salary</Income_Abbreviation><Income_Amount>" & an_Amount.ToString(Globalization.CultureInfo.InvariantCulture) & "</Income_Amount></Income_NonHourly>" & _
            "</Payroll_Record></Payroll>")
        Dim lo_Im As New ImportController(cEnum.ImIdentifier.ImportPayroll)
        lo_Im.PyImport(ls_Xml, PayDate, PayDate.AddDays(-13), PayDate)
    End Sub

    <Fact>
    Public Sub XmlPayrollImportWritesThePayRecord()
        ImportOnePayRecord(1500D)

        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM aPy WHERE IdEm = (SELECT Id FROM aEm WHERE SSAN = '123-45-6789')")))
        Assert.Equal(1500D, CDec(Scalar("SELECT SUM(Amount) FROM aPyInc")))
    End Sub

    <Fact>
    Public Sub XmlPayrollImportSkipsAnUnknownEmployee()
        Dim ls_Xml As String = Path.Combine(ms_Folder, "Unknown.xml")
        File.WriteAllText(ls_Xml, _
            "<?xml version=""1.0""?><Payroll><MetaData><Version>1.0</Version></MetaData>" & _
            "<Payroll_Record><Employee_SSAN>987-65-4321</Employee_SSAN></Payroll_Record></Payroll>")
        Dim lo_Im As New ImportController(cEnum.ImIdentifier.ImportPayroll)
        lo_Im.PyImport(ls_Xml, PayDate, PayDate.AddDays(-13), PayDate)

        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM aPy")))
    End Sub

    <Fact>
    Public Sub GeneralLedgerSummaryWritesOneLinePerItemForThePayDate()
        ImportOnePayRecord(1500D)
        Dim ls_Out As String = Path.Combine(ms_Folder, "GLS.csv")
        Dim lo_Profile As New ExportProfile(cEnum.ExIdentifier.GenericGLS_Summary)
        lo_Profile.WriteSetting("Export File", ls_Out)
        lo_Profile.WriteSetting("Include Payroll", "1")

        clsEx_GenericGLS_Summary.ExportSummary(lo_Profile, PayDate, PayDate)

        Dim la_Lines() As String = File.ReadAllLines(ls_Out)
        ' Account, date, debit, credit, title: the income line is a 1500.00 debit on the pay date.
        Assert.Contains("""" & Format(PayDate, "MM/dd/yy") & """,""1500.00"","""",""Salary""", la_Lines(0))
    End Sub

    <Fact>
    Public Sub BackupThenRestoreGivesBackTheSameCompanyFile()
        AppState.Company.Close(False)
        Dim la_Before() As Byte = File.ReadAllBytes(ms_CoFile)
        Dim ls_Backup As String = Path.Combine(ms_Folder, "Acme.B09")

        Assert.True(clsUtilities.BackupCompany("Acme", ms_CoFile, ls_Backup, False, False, False, 0, New ProgressBar, False))
        File.Delete(ms_CoFile)

        ' Restore: the form reads the company name and file from the backup's Backup.xml, then its OK
        ' button unzips the company file back to that name. Its closing messages are dismissed.
        Dim lo_Restore As New frmUtRestore(ls_Backup)
        lo_Restore.Show()
        Assert.Equal("Acme", lo_Restore.txtCoName.Text)
        Assert.Equal(ms_CoFile, lo_Restore.txtCoFile.Text)
        Dim lo_Timer As New Timer With {.Interval = 200}
        AddHandler lo_Timer.Tick, Sub()
                                      For Each lo_Form As Form In Application.OpenForms
                                          If lo_Form IsNot lo_Restore AndAlso lo_Form.Modal Then lo_Form.Close() : Exit For
                                      Next
                                  End Sub
        lo_Timer.Start()
        GetType(frmUtRestore).GetMethod("btnOK_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
            .Invoke(lo_Restore, New Object() {Nothing, EventArgs.Empty})
        lo_Timer.Stop()
        AppState.Company.Close(False)

        Assert.Equal(la_Before, File.ReadAllBytes(ms_CoFile))
    End Sub
End Class
