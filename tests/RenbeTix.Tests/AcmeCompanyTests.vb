Imports System.Data.OleDb
Imports System.IO
Imports System.Reflection
Imports RenbeTix
Imports RenbeTix.Common
Imports RenbeTix.Support
Imports Reports
Imports Xunit

' What the company tests share: a common file and one company file "Acme" made by 007, opened the
' way the program opens one and handed to the session as clsPMain.Main hands it; SQL on the company
' file; the Friend members of the program's forms, read by reflection.
Public MustInherit Class AcmeCompanyTests
    Implements IDisposable

    Protected ReadOnly ms_Folder As String = Path.Combine(Path.GetTempPath(), [GetType]().Name & "_" & Guid.NewGuid.ToString("N"))
    Protected ReadOnly ms_CoFile As String = Path.Combine(ms_Folder, "Acme.D09")

    Protected Sub New()
        Directory.CreateDirectory(ms_Folder)
        Assert.Equal(RenbeTix.Database.cDbCommon.CommonDataReturnCode.OK, New RenbeTix.Database.cDbCommon().CreateJET(ms_Folder))
        Assert.Equal(cEnum.NewCoStatus.DONE, New RenbeTix.Database.cDbCompany().CreateJet("Acme", "3.09.2.04", ms_CoFile))

        AppState.Program = New cProgram
        AppState.Program.Persisted.JETCommonFolder = ms_Folder
        Assert.True(AppState.Program.SetCmnConnection())
        AppState.User = New cUser(1, AppState.Program.Connection)
        CompanyData.AddCompanyToDBAlias("Acme", ms_CoFile, 0, CompanyData.BackupFileNameFrmPath(ms_CoFile), AppState.Program.Connection)
        Assert.Equal(cEnum.OpenCoResults.Successful, clsCMain.OpenCompany(cEnum.OpenCoCaller.Utilities, 0, ms_CoFile))
        AppState.Session.User = AppState.User
        AppState.Session.Pg = AppState.Program
    End Sub

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        Try
            AppState.Company.Close(False)
        Catch
        End Try
        Try
            Directory.Delete(ms_Folder, True)
        Catch
        End Try
    End Sub

    Private Shared Function Command(ByVal as_SQL As String, ByVal aa_Values() As Object) As OleDbCommand
        Dim lo_Cmd As New OleDbCommand(as_SQL, AppState.Company.Connection)
        For Each lo_Value As Object In aa_Values
            lo_Cmd.Parameters.AddWithValue("@p" & lo_Cmd.Parameters.Count, lo_Value)
        Next
        Return lo_Cmd
    End Function

    Protected Shared Sub Exec(ByVal as_SQL As String, ByVal ParamArray aa_Values() As Object)
        Command(as_SQL, aa_Values).ExecuteNonQuery()
    End Sub

    Protected Shared Function Scalar(ByVal as_SQL As String, ByVal ParamArray aa_Values() As Object) As Object
        Return Command(as_SQL, aa_Values).ExecuteScalar()
    End Function

    Protected Shared Function LastId(ByVal as_Table As String) As Integer
        Return CInt(Scalar("SELECT MAX(Id) FROM " & as_Table))
    End Function

    Protected Shared Function Invoke(ByVal ao_Target As Object, ByVal as_Method As String, ByVal ParamArray aa_Args() As Object) As Object
        Return ao_Target.GetType().GetMethod(as_Method, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(ao_Target, aa_Args)
    End Function

    ''' <summary>The XML a report (a ReportPrinterBase) builds, which its layout prints.</summary>
    Protected Shared Function ReportDocument(ByVal ao_Report As Object) As System.Xml.XmlDocument
        Return CType(GetType(ReportPrinterBase).GetField("Document", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(ao_Report), System.Xml.XmlDocument)
    End Function

    Protected Shared Function Field(ByVal ao_Target As Object, ByVal as_Name As String) As Object
        Dim lo_Type As Type = ao_Target.GetType()
        Dim lo_Field As FieldInfo = lo_Type.GetField(as_Name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        If lo_Field IsNot Nothing Then Return lo_Field.GetValue(ao_Target)
        ' The designer's controls are Friend WithEvents, each compiled as a property of that name.
        Return lo_Type.GetProperty(as_Name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(ao_Target, Nothing)
    End Function

End Class
