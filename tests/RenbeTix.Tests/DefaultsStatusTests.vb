Imports System.Data.OleDb
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports RenbeTix
Imports RenbeTix.Common
Imports RenbeTix.Support
Imports Reports
Imports Xunit

' Names that mean one thing with one value (issue 20): a new checking account and a new 1099
' compensation item start on a choice their forms list; pay records made from the items 007 seeds
' pay what is entered, are found where the pay lists look (status 1) and leave them when deleted.
' AppState, PayCheck, PayRecord and the forms are Friend: N09P lets RenbeTix.Tests see them.
Public Class DefaultsStatusTests
    Implements IDisposable

    Private ReadOnly ms_Folder As String = Path.Combine(Path.GetTempPath(), "DefaultsStatusTests_" & Guid.NewGuid.ToString("N"))

    ''' <summary>A common file and one company file "Acme" made by 007, opened the way the program opens one.</summary>
    Public Sub New()
        Directory.CreateDirectory(ms_Folder)
        Assert.Equal(RenbeTix.Database.cDbCommon.CommonDataReturnCode.OK, New RenbeTix.Database.cDbCommon().CreateJET(ms_Folder))
        Dim ls_CoFile As String = Path.Combine(ms_Folder, "Acme.D09")
        Assert.Equal(cEnum.NewCoStatus.DONE, New RenbeTix.Database.cDbCompany().CreateJet("Acme", "3.09.2.04", ls_CoFile))

        AppState.Program = New cProgram
        AppState.Program.Persisted.JETCommonFolder = ms_Folder
        Assert.True(AppState.Program.SetCmnConnection())
        AppState.User = New cUser(1, AppState.Program.Connection)
        AppState.Session.fPrimary = AppState.MainForm
        AppState.Session.FormStack = AppState.FormStack
        AppState.Session.User = AppState.User
        AppState.Session.Pg = AppState.Program
        CompanyData.AddCompanyToDBAlias("Acme", ls_CoFile, 0, CompanyData.BackupFileNameFrmPath(ls_CoFile), AppState.Program.Connection)
        Assert.Equal(cEnum.OpenCoResults.Successful, clsCMain.OpenCompany(cEnum.OpenCoCaller.Utilities, 0, ls_CoFile))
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

    Private Shared Function Scalar(ByVal as_SQL As String, ByVal ParamArray aa_Values() As Object) As Object
        Dim lo_Cmd As New OleDbCommand(as_SQL, AppState.Company.Connection)
        For Each lo_Value As Object In aa_Values
            lo_Cmd.Parameters.AddWithValue("@p" & lo_Cmd.Parameters.Count, lo_Value)
        Next
        Return lo_Cmd.ExecuteScalar()
    End Function

    Private Shared Function Invoke(ByVal ao_Target As Object, ByVal as_Method As String, ByVal ParamArray aa_Args() As Object) As Object
        Return ao_Target.GetType().GetMethod(as_Method, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(ao_Target, aa_Args)
    End Function

    Private Shared Function Field(ByVal ao_Target As Object, ByVal as_Name As String) As Object
        Dim lo_Type As Type = ao_Target.GetType()
        Dim lo_Field As FieldInfo = lo_Type.GetField(as_Name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        If lo_Field IsNot Nothing Then Return lo_Field.GetValue(ao_Target)
        ' The designer's controls are Friend WithEvents, each compiled as a property of that name.
        Return lo_Type.GetProperty(as_Name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(ao_Target, Nothing)
    End Function

    <Fact>
    Public Sub NewAccountAndCompensationStartOnAChoiceTheirFormsList()
        ' Setup > Company > Checking Account List > Add, as frmCoFacSel makes it.
        Using lo_Form As New frmCkActMod(New RenbeTix.Check.cCkAct(AppState.Company.Connection))
            Assert.NotEqual(-1, CType(Field(lo_Form, "cboDDTransactionCode"), ComboBox).SelectedIndex)
        End Using
        ' Setup > Form 1099-MISC Compensation List > Add, as frmRcFacSel makes it.
        Using lo_Form As New frmCoCmpMod(New ComparisonRecord(cEnum.Form1099Type.Misc))
            Assert.NotEqual(-1, CType(Field(lo_Form, "cboCalculation"), ComboBox).SelectedIndex)
        End Using
    End Sub

    <Fact>
    Public Sub PayRecordsPayWhatIsEnteredAndLeaveTheListsWhenDeleted()
        Dim ld_PayDate As New Date(CInt(AppState.Program.Year), 3, 13)
        Const ls_Listed As String = "SELECT COUNT(*) FROM {0} WHERE Status = 1 AND Id = ?"

        ' Payroll: 10 hours of 007's Regular Hourly Wages (6.55 an hour), then Delete.
        Dim lo_Em As New Employee("1", 0, "")
        lo_Em.Name.Last = "Lee"
        lo_Em.Name.First = "Ann"
        lo_Em.Save()
        Dim lo_Check As New PayCheck(ld_PayDate, ld_PayDate.AddDays(-6), ld_PayDate, lo_Em.Id)
        CType(lo_Check.IncAL(0), PayrollIncome).Hours = 10
        lo_Check.Calculate(True)
        Assert.Equal(65.5D, CType(lo_Check.IncAL(0), PayrollIncome).Amount)
        lo_Check.Save()
        Assert.Equal(1, CInt(Scalar(String.Format(ls_Listed, "aPy"), lo_Check.Id)))
        lo_Check.ToggleHold()
        Assert.Equal(0, CInt(Scalar(String.Format(ls_Listed, "aPy"), lo_Check.Id)))

        ' Form 1099: a MISC recipient given 007's compensations, 1500.00 typed as its Rent, then Delete.
        Dim lo_Rc As New Recipient(cEnum.Form1099Type.Misc)
        lo_Rc.Name.Last = "Nash"
        lo_Rc.Name.First = "Carl"
        lo_Rc.Save()
        Dim lo_ToPay As New ArrayList
        lo_ToPay.Add(New cListItem("Nash, Carl", True, lo_Rc.Id, 0))
        Using lo_Form As New frmPaMod(lo_ToPay, ld_PayDate, ld_PayDate.AddDays(-6), ld_PayDate)
            Invoke(lo_Form, "OnLoad", EventArgs.Empty)
            lo_Form.FirstTry()
            Dim lo_Grid As RenbeTix.Controls.Grid = CType(Field(lo_Form, "grdCmp"), RenbeTix.Controls.Grid)
            Assert.Equal("Rent", lo_Grid.Row(0).Cell(0).Text)
            lo_Grid.Row(0).Cell(3).Text = "1500.00"
            Invoke(lo_Form, "grdCmp_EditComplete", 0, 3)
            Invoke(lo_Form, "Save", True)

            Dim lo_Payment As PayRecord = CType(Field(lo_Form, "PayRecord"), PayRecord)
            Assert.Equal(1500D, CDec(Scalar("SELECT GrossPay FROM aPa WHERE Id = ?", lo_Payment.Id)))
            Assert.Equal(1, CInt(Scalar(String.Format(ls_Listed, "aPa"), lo_Payment.Id)))
            lo_Payment.ToggleExported()
            Assert.Equal(0, CInt(Scalar(String.Format(ls_Listed, "aPa"), lo_Payment.Id)))
        End Using
    End Sub
End Class
