Imports System.Data.OleDb
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports System.Xml
Imports RenbeTix
Imports RenbeTix.Common
Imports RenbeTix.Support
Imports Reports
Imports Xunit

' 014_RenbeTix (N09P) report and form classes built from the main window's menus: the Form W-3
' (a tax form report whose settings and layout its constructor sets up) totalling the company's
' pay records, Utilities > Delete Payroll Data by Date opening with the texts its designer reads
' from its resources, and every designer's resources standing in the built parts.
' Needs N09P to build, a ProjectReference to 014_RenbeTix/src/App.vbproj and
' <InternalsVisibleTo Include="RenbeTix.Tests" /> in it (AppState and the menu items are Friend;
' the report document is Protected and read by reflection). Forms need a display (xvfb-run).
Public Class FormBuildTests
    Inherits AcmeCompanyTests

    ''' <summary>
    ''' A common file and one company file "Acme" made by 007, opened the way the program opens
    ''' one, with one employee paid twice in March: federal wages 1,000.00 and 234.56, withholding
    ''' 100.00 and 23.45.
    ''' </summary>
    Public Sub New()
        ' As clsPMain.Main hands them to the session: the reports' windows open inside the main one.
        AppState.Session.fPrimary = AppState.MainForm
        AppState.Session.FormStack = AppState.FormStack

        Dim lo_Em As New Employee()
        lo_Em.Name.First = "Ann"
        lo_Em.Name.Last = "Lee"
        lo_Em.SSAN = "234-56-7890"
        lo_Em.EmNumber = "1"
        lo_Em.Save()
        Dim li_IdEm As Integer = CInt(Scalar("SELECT MAX(Id) FROM aEm"))
        Dim lo_IdFWH As Object = Scalar("SELECT MIN(Id) FROM aCoDed WHERE Anchor = ?", CInt(cEnum.DedAnchor.FedWH))
        If IsDBNull(lo_IdFWH) Then
            lo_IdFWH = CInt(Scalar("SELECT MAX(Id) FROM aCoDed")) + 1
            Exec("INSERT INTO aCoDed (Id, Status, ListPosition, Title, Abbreviation, Anchor, TaxDed, TaxState, IsLocalTax, ReportCode, Calculation, W2Code, TaxEntityCode, TaxTypeCode) " & _
                 "VALUES (?, ?, 1, 'Federal Withholding', 'FWH', ?, ?, '**', 0, 0, 0, '', '', '')", _
                 lo_IdFWH, CInt(cEnum.Status.Active), CInt(cEnum.DedAnchor.FedWH), CInt(cEnum.TaxDed.Tax))
        End If
        Dim ld_PayDate As New Date(CInt(AppState.Program.Year), 3, 13)
        For Each lo_Pay As Decimal() In New Decimal()() {New Decimal() {1000D, 100D}, New Decimal() {234.56D, 23.45D}}
            Exec("INSERT INTO aPy (IdEm, Status, PayDate, BeginDate, EndDate, GrossPay, NetPay, Switches, Frequency) VALUES (?, ?, ?, ?, ?, ?, ?, '00', ?)", _
                 li_IdEm, CInt(cEnum.Status.Active), ld_PayDate, ld_PayDate.AddDays(-6), ld_PayDate, lo_Pay(0), lo_Pay(0) - lo_Pay(1), CInt(cEnum.Frequency.Weekly))
            Exec("INSERT INTO aPyDed (IdPy, IdCoDed, Calculation, Pot, Wagebase, Rate, Basis, Amount, Switches) VALUES (?, ?, 0, ?, 0, 0, 0, ?, '0')", _
                 CInt(Scalar("SELECT MAX(Id) FROM aPy")), lo_IdFWH, lo_Pay(0), lo_Pay(1))
            ld_PayDate = ld_PayDate.AddDays(7)
        Next
    End Sub

    Public Overrides Sub Dispose()
        clsCMain.ClearAllForms()
        MyBase.Dispose()
    End Sub

    <Fact>
    Public Sub TheFormW3FromTheMenuTotalsTheYearsPayRecords()
        AppState.MainForm.mnuRpTX_FormW3.PerformClick()

        ' The report behind the preview window is the one its Print button calls.
        Dim lo_Display As frmRxDisplay = AppState.MainForm.MdiChildren.OfType(Of frmRxDisplay)().Single()
        Dim lo_Print As [Delegate] = CType(GetType(frmRxDisplay).GetField("ClickPrintEvent", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(lo_Display), [Delegate])
        Dim lx_Doc As XmlDocument = CType(GetType(ReportPrinterBase).GetField("Document", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(lo_Print.Target), XmlDocument)

        Assert.IsType(Of W3Report)(lo_Print.Target)
        Assert.Equal("1234.56", lx_Doc.SelectSingleNode("//ReportData/FedWages").InnerText)
        Assert.Equal("123.45", lx_Doc.SelectSingleNode("//ReportData/FedTax").InnerText)
        Assert.Equal("2009-12-31", lx_Doc.SelectSingleNode("//ReportPeriod/DateEnd").InnerText)
    End Sub

    <Fact>
    Public Sub DeletePayrollDataByDateOpensWithItsNoteAndThePayDates()
        Dim ls_Note As String = Nothing
        Dim lo_Dates As New List(Of String)
        ' The dialog is modal: a timer reads it and closes it from inside its message loop.
        Dim lo_Timer As New Timer With {.Interval = 100}
        AddHandler lo_Timer.Tick, Sub()
                                      For Each lo_Form As frmUtDeleteByDate In Application.OpenForms.OfType(Of frmUtDeleteByDate)().ToList()
                                          ls_Note = lo_Form.lblNote.Text
                                          For Each lo_Item As Object In lo_Form.DateList.Items
                                              lo_Dates.Add(lo_Form.DateList.GetItemText(lo_Item))
                                          Next
                                          lo_Form.Close()
                                      Next
                                  End Sub
        lo_Timer.Start()
        Try
            AppState.MainForm.mnuUtPyDeleteByDate.PerformClick()
        Finally
            lo_Timer.Stop()
        End Try

        Assert.Contains("voided", ls_Note)
        Assert.Equal(New String() {"03/13/2009", "03/20/2009"}, lo_Dates.ToArray())
    End Sub

    ''' <summary>
    ''' Each designer (InitializeComponent) that makes a ComponentResourceManager for its form reads
    ''' the resources named after the form's full name; lists the forms whose resources the build
    ''' does not hold. Every part builds to bin/, one folder above the tests (bin/tests): only
    ''' there stand N09U and N09C as well.
    ''' </summary>
    <Fact>
    Public Sub EveryDesignerFindsTheResourcesItReads()
        Dim lo_Missing As New List(Of String)
        Dim ls_Folder As String = Path.GetDirectoryName(Path.GetDirectoryName(GetType(AppState).Assembly.Location))
        For Each ls_File As String In Directory.GetFiles(ls_Folder)
            Dim ls_Name As String = Path.GetFileName(ls_File)
            If Not (ls_Name.StartsWith("RenbeTix.") OrElse ls_Name.StartsWith("N09") OrElse ls_Name.StartsWith("PrivaDex")) OrElse _
               Not (ls_Name.EndsWith(".dll") OrElse ls_Name.EndsWith(".exe")) OrElse ls_Name.StartsWith("RenbeTix.Tests") Then Continue For
            Dim lo_Asm As Assembly = Assembly.LoadFrom(ls_File)
            Dim lo_Names As New List(Of String)(lo_Asm.GetManifestResourceNames())
            For Each lo_Type As Type In lo_Asm.GetTypes()
                Dim lo_Init As MethodInfo = lo_Type.GetMethod("InitializeComponent", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.DeclaredOnly, Nothing, Type.EmptyTypes, Nothing)
                If lo_Init Is Nothing OrElse lo_Init.GetMethodBody() Is Nothing Then Continue For
                ' A newobj (0x73) whose method token is ComponentResourceManager's constructor.
                Dim lb_IL As Byte() = lo_Init.GetMethodBody().GetILAsByteArray()
                For li_At As Integer = 0 To lb_IL.Length - 5
                    If lb_IL(li_At) <> &H73 Then Continue For
                    Dim lo_Ctor As MethodBase = Nothing
                    Try
                        lo_Ctor = lo_Type.Module.ResolveMethod(BitConverter.ToInt32(lb_IL, li_At + 1))
                    Catch
                    End Try
                    If lo_Ctor IsNot Nothing AndAlso lo_Ctor.DeclaringType Is GetType(System.ComponentModel.ComponentResourceManager) Then
                        If Not lo_Names.Contains(lo_Type.FullName & ".resources") Then lo_Missing.Add(ls_Name & ": " & lo_Type.FullName)
                        Exit For
                    End If
                Next
            Next
        Next
        Assert.Empty(lo_Missing)
    End Sub

End Class
