Imports System.Data.OleDb
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports RenbeTix
Imports RenbeTix.Common
Imports RenbeTix.Support
Imports Reports
Imports Xunit

' 014_RenbeTix (N09P) data entry: an employee added through frmEmMod's save path (OK) is written to
' aEm with its income and deduction items, a payroll entered in frmPyMod is calculated to the right
' net pay, and Delete in frmEmSel removes an employee without payroll records.
' AppState, PayCheck and OpenCompany are Friend: N09P lets RenbeTix.Tests see them (My/AssemblyInfo.vb).
Public Class DataEntryTests
    Inherits AcmeCompanyTests

    Private ReadOnly mi_IdCoInc As Integer

    ''' <summary>
    ''' A common file and one company file "Acme" made by 007, opened the way the program opens one,
    ''' with the program's session set as its start sets it and the company's regular wages paid by the hour.
    ''' </summary>
    Public Sub New()
        ' The form references the program's start sets (clsPMain.Main).
        AppState.Session.fPrimary = AppState.MainForm
        AppState.Session.FormStack = AppState.FormStack

        ' The company's regular wages (anchor 1, made by 007) paid by the hour at 20.00.
        mi_IdCoInc = CInt(Scalar("SELECT Id FROM aCoInc WHERE Anchor = ?", CInt(cEnum.IncAnchor.RegularWages)))
        Exec("UPDATE aCoInc SET Calculation = ?, Rate = 20 WHERE Id = ?", CInt(cEnum.IncCalculation.Hours), mi_IdCoInc)
    End Sub

    ''' <summary>
    ''' An active employee paid 20.00 an hour on the company's regular wages, with no payroll records,
    ''' no taxes and no deductions.
    ''' </summary>
    Private Function AddHourlyEmployee(ByVal as_Last As String) As Integer
        ' Made and saved by the employee class as frmEmMod makes one, then its taxes and deductions removed.
        Dim lo_Em As New Employee("1", 0, "")
        lo_Em.Name.Last = as_Last
        lo_Em.Name.First = "Ann"
        lo_Em.Save()
        Exec("DELETE FROM aEmDed WHERE IdEm = ?", lo_Em.Id)
        Return lo_Em.Id
    End Function

    <Fact>
    Public Sub AddingAnEmployeeWritesTheEmployeeAndItsItems()
        ' As frmEmSel's Add builds it: next employee number, the default employee's items, company state.
        Dim lo_Em As New Employee("1", 0, "")
        Using lo_Form As New frmEmMod(lo_Em)
            CType(Field(lo_Form, "txtLastName"), TextBox).Text = "Lee"
            CType(Field(lo_Form, "txtFirstName"), TextBox).Text = "Ann"
            Assert.True(CBool(Invoke(lo_Form, "SaveEmployee")))
        End Using

        Dim li_IdEm As Integer = CInt(Scalar("SELECT Id FROM aEm WHERE LastName = 'Lee' AND FirstName = 'Ann'"))
        Assert.Equal(li_IdEm, lo_Em.Id)
        Assert.NotEqual(0, lo_Em.IncAL.Count)
        Assert.Equal(lo_Em.IncAL.Count, CInt(Scalar("SELECT COUNT(*) FROM aEmInc WHERE IdEm = ?", li_IdEm)))
        Assert.Equal(lo_Em.DedAL.Count, CInt(Scalar("SELECT COUNT(*) FROM aEmDed WHERE IdEm = ?", li_IdEm)))
    End Sub

    <Fact>
    Public Sub PayrollEnteredInPayrollEntryGivesTheNetPay()
        Dim li_IdEm As Integer = AddHourlyEmployee("Lee")
        Dim ld_PayDate As New Date(CInt(AppState.Program.Year), 3, 13)
        Dim lo_ToPay As New ArrayList
        lo_ToPay.Add(New cListItem("Lee, Ann", li_IdEm, 0))

        Using lo_Form As New frmPyMod(lo_ToPay, ld_PayDate, ld_PayDate.AddDays(-6), ld_PayDate)
            ' As PaySelectForm2 opens it: shown (its Load fills the lists and lays out the grids), then FirstTry fills it.
            Invoke(lo_Form, "OnLoad", EventArgs.Empty)
            lo_Form.Fill()
            ' 40 hours typed in the Regular row's hours cell, then the cell is left.
            Dim lo_Grid As RenbeTix.Controls.Grid = CType(Field(lo_Form, "grdInc"), RenbeTix.Controls.Grid)
            lo_Grid.Row(0).Cell(1).Text = "40"
            Invoke(lo_Form, "inc_Leave", 0, 1)

            Dim lo_Payroll As Reports.PayCheck = CType(Field(lo_Form, "payroll"), Reports.PayCheck)
            Assert.Equal(800D, lo_Payroll.GrossPay)
            ' No tax or deduction is set up for this employee, so the whole gross is paid.
            Assert.Equal(800D, lo_Payroll.NetPay)
        End Using
    End Sub

    <Fact>
    Public Sub DeleteInEmployeeSelectionRemovesTheEmployee()
        Dim li_IdEm As Integer = AddHourlyEmployee("Lee")
        Using lo_Form As New frmEmSel()
            ' Its Load fills the sort orders; the list is then filled as a change of order fills it.
            Invoke(lo_Form, "OnLoad", EventArgs.Empty)
            Invoke(lo_Form, "UpdateGrid")
            Dim lo_List As ListBox = CType(Field(lo_Form, "lst"), ListBox)
            For li_Index As Integer = 0 To lo_List.Items.Count - 1
                If CType(lo_List.Items(li_Index), cListItem).Id = li_IdEm Then lo_List.SelectedIndex = li_Index
            Next
            Assert.Equal(li_IdEm, CType(lo_List.SelectedItem, cListItem).Id)

            ' "Are you sure?" is answered Yes.
            Dim lo_Timer As New Timer With {.Interval = 200}
            AddHandler lo_Timer.Tick, Sub()
                                          For Each lo_Open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                              If lo_Open IsNot lo_Form AndAlso lo_Open.Modal Then lo_Open.DialogResult = DialogResult.Yes : Exit For
                                          Next
                                      End Sub
            lo_Timer.Start()
            ' The form is not shown, so PerformClick would skip it; Click is raised as a click raises it.
            Invoke(Field(lo_Form, "btnDelete"), "OnClick", EventArgs.Empty)
            lo_Timer.Stop()
        End Using

        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM aEm WHERE Id = ?", li_IdEm)))
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM aEmInc WHERE IdEm = ?", li_IdEm)))
    End Sub

    <Fact>
    Public Sub ARateTypedForAPercentOfGrossDeductionIsKeptAsItsRate()
        ' A company deduction given to an employee, opened as frmEmMod opens it; percent of gross picked, 2.5 typed, OK.
        Dim li_IdCoDed As Integer = CInt(Scalar("SELECT MIN(Id) FROM aCoDed WHERE TaxDed = ?", CInt(cEnum.TaxDeductionKind.Deduction)))
        Dim lo_Ded As New EmployeeDeduction(AddHourlyEmployee("Lee"), li_IdCoDed)
        Using lo_Form As New frmEmDedMod("Lee, Ann", lo_Ded, New ArrayList, True)
            Dim lo_Calc As ComboBox = CType(Field(lo_Form, "cboCalculation"), ComboBox)
            For li_Index As Integer = 0 To lo_Calc.Items.Count - 1
                If CType(lo_Calc.Items(li_Index), cListItem).Id = cEnum.DedCalculation.dlPercentOfGross Then lo_Calc.SelectedIndex = li_Index
            Next
            CType(Field(lo_Form, "txtRate"), TextBox).Text = "2.5"
            Assert.True(CBool(Invoke(lo_Form, "datVerify")))
        End Using
        Assert.Equal(2.5D, lo_Ded.Rate)
    End Sub

    <Fact>
    Public Sub ACriticalTaxNotDeletedForAllEmployeesIsKeptForTheOthers()
        ' Social Security (employee) comes after Federal Income Tax and the company's share in the list.
        Dim li_IdCoDed As Integer = Deduction.FindIdByAnchor(cEnum.DedAnchor.Tax_Federal_Fica, "**")
        Dim lo_Other As New Employee("1", 0, "")
        lo_Other.Name.Last = "Kim"
        lo_Other.Save()
        Dim lo_Em As New Employee("1", 0, "")
        lo_Em.Name.Last = "Lee"
        lo_Em.Save()

        Using lo_Form As New frmEmMod(New Employee(lo_Em.Id, True))
            Invoke(lo_Form, "RefreshTaxList")
            ' Mono keeps no selection in a list view without its window.
            Dim lo_List As ListView = CType(Field(lo_Form, "lsvTax"), ListView)
            Dim lo_Handle As IntPtr = lo_List.Handle
            For Each lo_Item As ListViewItem In lo_List.Items
                lo_Item.Selected = (CInt(lo_Item.SubItems(2).Text) = li_IdCoDed)
            Next
            ' "Delete from all employees" is chosen, then "Are you absolutely certain?" is answered No.
            Dim lo_Timer As New Timer With {.Interval = 200}
            AddHandler lo_Timer.Tick, Sub()
                                          For Each lo_Open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                              If TypeOf lo_Open Is frmEmFacDel Then
                                                  CType(lo_Open, frmEmFacDel).rdoAll.Checked = True
                                                  lo_Open.DialogResult = DialogResult.OK
                                              ElseIf lo_Open IsNot lo_Form AndAlso lo_Open.Modal Then
                                                  lo_Open.DialogResult = DialogResult.No
                                              End If
                                          Next
                                      End Sub
            lo_Timer.Start()
            Invoke(Field(lo_Form, "btnTaxDelete"), "OnClick", EventArgs.Empty)
            lo_Timer.Stop()
        End Using

        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM aEmDed WHERE IdEm = ? AND IdCoDed = ?", lo_Other.Id, li_IdCoDed)))
    End Sub

    <Fact>
    Public Sub ANewDeductionSavedWhenTheListIsFullIsNotTakenAsSaved()
        ' The company holds the most taxes and deductions it can (Ids 1 to 279).
        For li_Id As Integer = 1 To 279
            If CInt(Scalar("SELECT COUNT(*) FROM aCoDed WHERE Id = ?", li_Id)) = 0 Then Exec("INSERT INTO aCoDed (Id, Title) VALUES (?, 'Dues')", li_Id)
        Next
        Dim li_Count As Integer = CInt(Scalar("SELECT COUNT(*) FROM aCoDed"))
        ' A new deduction saved by N09P's setup and by N09S's: each save fails instead of returning as if done.
        Dim lo_Ded As New Deduction(cEnum.TaxDeductionKind.Deduction) With {.Title = "Union"}
        Assert.ThrowsAny(Of Exception)(Sub() lo_Ded.Save())
        Payroll.AppSession.mo_Company = AppState.Company
        Try
            Dim lo_CoDed As New N09S.CompanyDeduction(cEnum.TaxDed.Deduction) With {.Title = "Union"}
            Assert.ThrowsAny(Of Exception)(Sub() lo_CoDed.Save())
        Finally
            Payroll.AppSession.mo_Company = Nothing
        End Try
        Assert.Equal(li_Count, CInt(Scalar("SELECT COUNT(*) FROM aCoDed")))
    End Sub

    <Fact>
    Public Sub PostingAReportStackPostsItsEducationAndTrainingReport()
        ' The remote data service stand-in on a free port, holding the bureau's account; the company linked to it.
        Dim la_Ports(2) As Integer
        For li_Port As Integer = 0 To 2
            Dim lo_Probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            lo_Probe.Start() : la_Ports(li_Port) = CType(lo_Probe.LocalEndpoint, Net.IPEndPoint).Port : lo_Probe.Stop()
        Next
        Dim lo_Services As New RenbeTix.WebServices.Services(Path.Combine(ms_Folder, "Services"))
        lo_Services.AddUser("psr", "bureau", "Secret1", New Dictionary(Of String, String) From {{"CustomerNo", "1001"}})
        lo_Services.Start(la_Ports(0), la_Ports(1), la_Ports(2))
        Try
            AppState.Company.SaveSetting("Identification", "Remote GUID", Guid.NewGuid.ToString)
            RenbeTix.AppSession.Init()
            RenbeTix.AppSession.Service.Url = RenbeTix.AppSession.Service.Url.Replace(":8401/", ":" & la_Ports(0) & "/")
            RenbeTix.AppSession.CurrentUser = RenbeTix.AppSession.Service.User_SignIn("bureau", "Secret1")
            RenbeTix.AppSession.CurrentUserValid = True

            ' A stack holding the Education and Training report, posted for this year as its Post button posts it.
            Dim lo_Stack As New clsRpStack
            lo_Stack.Name = "Staff"
            lo_Stack.ItemAL.Add(New clsRpStackItem(0, cEnum.RpIdentifier.EducationTraining))
            lo_Stack.Save()
            Dim lo_Job As New StackPrintJob(New clsRpStack(lo_Stack.Id))
            lo_Job.SetDates(New Date(CInt(AppState.Program.Year), 1, 1), New Date(CInt(AppState.Program.Year), 12, 31))
            ' Any message shown on the way is closed.
            Dim lo_Timer As New Timer With {.Interval = 200}
            AddHandler lo_Timer.Tick, Sub()
                                          For Each lo_Open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                              If lo_Open.Modal Then lo_Open.Close()
                                          Next
                                      End Sub
            lo_Timer.Start()
            Invoke(lo_Job, "PrintItems", True)
            lo_Timer.Stop()
        Finally
            RenbeTix.AppSession.Service = Nothing
            lo_Services.Stop()
        End Try

        Dim lo_Posted As New Xml.XmlDocument
        lo_Posted.Load(Path.Combine(ms_Folder, "Services", "psr.xml"))
        Assert.Equal(CStr(CInt(cEnum.RpIdentifier.EducationTraining)), lo_Posted.SelectSingleNode("/Store/Reports/Row/Identifier")?.InnerText)
    End Sub

    <Fact>
    Public Sub PayrollEntryReopensOnItsLockedPayDateWhereDatesAreDayFirst()
        ' A user whose dates are day first locks the pay date 13 March; the form saves it as it closes.
        Dim lo_Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Dim ld_PayDate As New Date(CInt(AppState.Program.Year), 3, 13)
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
        Try
            Using lo_Form As New PaySelectForm2()
                CType(Field(lo_Form, "chkPayDate"), CheckBox).Checked = True
                CType(Field(lo_Form, "dtpPayDate"), RenbeTix.Controls.DatePicker).Value = ld_PayDate
                Invoke(lo_Form, "UpdateSettings")
            End Using
            Using lo_Form As New PaySelectForm2()
                Invoke(lo_Form, "OnLoad", EventArgs.Empty)
                Assert.Equal(ld_PayDate, CType(Field(lo_Form, "dtpPayDate"), RenbeTix.Controls.DatePicker).Value)
            End Using
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = lo_Culture
        End Try
    End Sub

    <Fact>
    Public Sub The1099BatchSetupOpensBeforeAnyItemIsPlaced()
        ' The 1099 batch layout emptied, as Clear and then OK in its setup leave it; the setup shows one column.
        Exec("DELETE FROM aRpItem WHERE RpIdentifier = ?", CInt(cEnum.RpIdentifier.PaBatch1099Entry))
        Using lo_Form As New frmPaBatchSet()
            Invoke(lo_Form, "OnLoad", EventArgs.Empty)
            Assert.Equal(1D, CType(Field(lo_Form, "nudColumns"), NumericUpDown).Value)
        End Using
    End Sub

    <Fact>
    Public Sub PayrollEntrySavesTheNextEmployeesInactiveDepartment()
        ' Kim is in <None>; Lee in a department since made inactive, which the form's list leaves out.
        Dim li_IdKim As Integer = AddHourlyEmployee("Kim")
        Dim li_IdLee As Integer = AddHourlyEmployee("Lee")
        Exec("UPDATE aEm SET IdDp = ? WHERE Id = ?", CInt(Scalar("SELECT MIN(Id) FROM aDp")), li_IdKim)
        Exec("INSERT INTO aDp (SId, Status, RecordType, Title, Abbreviation, ListPosition) VALUES (1, ?, 1, 'Shop', 'Shop', 1)", CInt(cEnum.Status.Inactive))
        Dim li_IdDp As Integer = LastId("aDp")
        Exec("UPDATE aEm SET IdDp = ? WHERE Id = ?", li_IdDp, li_IdLee)
        Dim ld_PayDate As New Date(CInt(AppState.Program.Year), 3, 13)
        Dim lo_ToPay As New ArrayList
        lo_ToPay.Add(New cListItem("Kim, Ann", li_IdKim, 0))
        lo_ToPay.Add(New cListItem("Lee, Ann", li_IdLee, 0))

        Using lo_Form As New frmPyMod(lo_ToPay, ld_PayDate, ld_PayDate.AddDays(-6), ld_PayDate)
            Invoke(lo_Form, "OnLoad", EventArgs.Empty)
            lo_Form.Fill()
            ' Skip moves on to Lee; 40 hours are typed and the record is saved.
            Invoke(lo_Form, "GoNext")
            Dim lo_Grid As RenbeTix.Controls.Grid = CType(Field(lo_Form, "grdInc"), RenbeTix.Controls.Grid)
            lo_Grid.Row(0).Cell(1).Text = "40"
            Invoke(lo_Form, "inc_Leave", 0, 1)
            Assert.True(CBool(Invoke(lo_Form, "Save", True)))
        End Using

        Assert.Equal(li_IdDp, CInt(Scalar("SELECT IdDp FROM aPy WHERE IdEm = ?", li_IdLee)))
    End Sub

    <Fact>
    Public Sub A1099PaymentSavesTheNextRecipientsInactiveDepartment()
        ' Kim is in <None>; Nash in a department since made inactive, which the form's list leaves out.
        Dim lo_ToPay As New ArrayList
        For Each ls_Last As String In New String() {"Kim", "Nash"}
            Dim lo_Rc As New Recipient(cEnum.Form1099Type.Misc)
            lo_Rc.Name.Last = ls_Last
            lo_Rc.Save()
            lo_ToPay.Add(New cListItem(ls_Last, True, lo_Rc.Id, 0))
        Next
        Exec("UPDATE aRc SET IdDp = ?", CInt(Scalar("SELECT MIN(Id) FROM aDp")))
        Exec("INSERT INTO aDp (SId, Status, RecordType, Title, Abbreviation, ListPosition) VALUES (1, ?, 1, 'Shop', 'Shop', 1)", CInt(cEnum.Status.Inactive))
        Dim li_IdDp As Integer = LastId("aDp")
        Exec("UPDATE aRc SET IdDp = ? WHERE LastName = 'Nash'", li_IdDp)
        Dim ld_PayDate As New Date(CInt(AppState.Program.Year), 3, 13)

        Using lo_Form As New frmPaMod(lo_ToPay, ld_PayDate, ld_PayDate.AddDays(-6), ld_PayDate)
            Invoke(lo_Form, "OnLoad", EventArgs.Empty)
            lo_Form.FirstTry()
            ' Skip moves on to Nash; 1500.25 is typed as his Rent and the record is saved.
            Invoke(lo_Form, "Proceed")
            Dim lo_Grid As RenbeTix.Controls.Grid = CType(Field(lo_Form, "grdCmp"), RenbeTix.Controls.Grid)
            lo_Grid.Row(0).Cell(3).Text = "1500.25"
            Invoke(lo_Form, "grdCmp_EditComplete", 0, 3)
            Invoke(lo_Form, "Save", True)
        End Using

        Assert.Equal(li_IdDp, CInt(Scalar("SELECT IdDp FROM aPa WHERE IdRc = ?", LastId("aRc"))))
    End Sub

    <Fact>
    Public Sub RemotePayrollButtonsWithTheSelectionClearedDoNothing()
        ' Enter Payroll Data, Remote: one payroll set listed, its selection cleared by a click on the
        ' list's empty area, then Process, Delete and Notes.
        Using lo_Form As New frmRmPayrollSel()
            Dim lo_List As ListView = CType(Field(lo_Form, "lsvPy"), ListView)
            lo_List.Items.Add(New ListViewItem(New String() {"7", "04/03/2009", "April 3 payroll", "Ready", "Complete"}))
            For Each ls_Handler As String In New String() {"btnPyProcess_Click", "btnPyDelete_Click", "btnNotes_Click"}
                Invoke(lo_Form, ls_Handler, lo_Form, EventArgs.Empty)
            Next
            Assert.Equal(1, lo_List.Items.Count)
        End Using
    End Sub

    ''' <summary>
    ''' The second row of an employee list selected and moved up by the Up button's handler, then the
    ''' list refilled as Modify, Delete and Add refill it; gives each row's text in the given column.
    ''' </summary>
    Private Shared Function MoveSecondRowUp(ByVal ao_Form As frmEmMod, ByVal as_List As String, ByVal as_Refill As String, _
            ByVal as_MoveUp As String, ByVal ai_Column As Integer) As String
        Invoke(ao_Form, as_Refill)
        ' Mono keeps no selection in a list view without its window.
        Dim lo_List As ListView = CType(Field(ao_Form, as_List), ListView)
        Dim lo_Handle As IntPtr = lo_List.Handle
        For Each lo_Item As ListViewItem In lo_List.Items
            lo_Item.Selected = (lo_Item.Index = 1)
        Next
        Invoke(ao_Form, as_MoveUp)
        Invoke(ao_Form, as_Refill)
        Return String.Join(" ", lo_List.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(ai_Column).Text))
    End Function

    <Fact>
    Public Sub EducationAndDepositLinesMovedUpKeepTheirPlaceWhenTheListIsRefilled()
        ' Courses A, B, C and deposits to accounts 1, 2, 3.
        Dim lo_Em As New Employee("1", 0, "")
        lo_Em.Name.Last = "Lee"
        For Each ls_Course As String In New String() {"A", "B", "C"}
            lo_Em.EdAL.Add(New EducationRecord With {.Course = ls_Course})
        Next
        lo_Em.Save()
        Using lo_Form As New frmEmMod(New Employee(lo_Em.Id, True))
            For Each ls_Account As String In New String() {"1", "2", "3"}
                Field(lo_Form, "_employee").DDAL.Add(New DirectDepositRecord(lo_Em.Id) With {.Account = ls_Account})
            Next
            Assert.Equal("B A C", MoveSecondRowUp(lo_Form, "lsvEd", "RefreshEducationList", "MoveSelectedUp", 0))
            Assert.Equal("2 1 3", MoveSecondRowUp(lo_Form, "lsvDD", "RefreshDirectDeposits", "MoveDirectDepositUp", 2))
        End Using
    End Sub

    <Fact>
    Public Sub AnEmployeePayingFromAnAccountPayFromDoesNotListSavesThePayTab()
        ' The employee pays from the "<None>" account, which Pay From leaves out; a check memo typed.
        Dim li_IdEm As Integer = AddHourlyEmployee("Lee")
        Dim li_IdNone As Integer = CInt(Scalar("SELECT Id FROM aCkAct WHERE RecordType = ?", CInt(cEnum.RecordType.Fixed)))
        Exec("UPDATE aEm SET IdCkAct = ? WHERE Id = ?", li_IdNone, li_IdEm)
        Using lo_Form As New frmEmMod(New Employee(li_IdEm, True))
            Invoke(lo_Form, "LoadPayFields")
            CType(Field(lo_Form, "txtPayCkMemo"), TextBox).Text = "Weekly pay"
            Invoke(lo_Form, "SavePayment")
            Assert.Equal("Weekly pay", CStr(Field(lo_Form, "_employee").CkMemo))
            Assert.Equal(li_IdNone, CInt(Field(lo_Form, "_employee").IdCkAct))
        End Using
    End Sub

    <Fact>
    Public Sub EFTPSCompanySelectionSaysSoWhenItsCompaniesCannotBeRead()
        ' The company is under registration 1 with an include flag never set (NULL).
        AppState.Program.Connection.Open()
        Try
            Dim lo_Cmd As New OleDbCommand("UPDATE aCompany SET Status = 1, EFTPSIdRegistration = 1, EFTPSInclude = NULL", AppState.Program.Connection)
            Assert.Equal(1, lo_Cmd.ExecuteNonQuery())
        Finally
            AppState.Program.Connection.Close()
        End Try
        Dim lo_Titles As New List(Of String)
        Using lo_Form As New frmPmtEFTPSBatchCoSel(1)
            ' Closes the message the selection shows, so its modal loop returns.
            Dim lo_Timer As New Timer With {.Interval = 200}
            AddHandler lo_Timer.Tick, Sub()
                                          For Each lo_Open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                              If lo_Open IsNot lo_Form AndAlso lo_Open.Modal Then lo_Titles.Add(lo_Open.Text) : lo_Open.Close()
                                          Next
                                      End Sub
            lo_Timer.Start()
            Invoke(lo_Form, "OnLoad", EventArgs.Empty)
            lo_Timer.Stop()
        End Using
        Assert.Equal(New String() {"EFTPS Batch Company Selection"}, lo_Titles.ToArray())
    End Sub

    <Fact>
    Public Sub ASavedCheckWhoseLeaveLineCannotBeReadFailsToLoad()
        ' Lee's check holds a line of the first leave type, of which Lee has no leave record.
        Dim li_IdEm As Integer = AddHourlyEmployee("Lee")
        Exec("DELETE FROM aEmLv WHERE IdEm = ?", li_IdEm)
        Dim ld_PayDate As New Date(CInt(AppState.Program.Year), 3, 13)
        Exec("INSERT INTO aPy (IdEm, IdDp, IdCkAct, IdUser, PayByJob, PayByTime, Status, PayDate, CheckNumber, Cleared, GrossPay, DDAmount, NetPay, BeginDate, EndDate, Weeks, Switches, Frequency) " & _
            "VALUES (?, ?, ?, 1, 0, 0, ?, ?, 1001, 0, 800, 0, 800, ?, ?, 1, '00', 52)", li_IdEm, CInt(Scalar("SELECT MIN(Id) FROM aDp")), CInt(Scalar("SELECT MIN(Id) FROM aCkAct")), _
            CInt(cEnum.CheckStatus.Printed), ld_PayDate, ld_PayDate.AddDays(-6), ld_PayDate)
        Dim li_IdPy As Integer = LastId("aPy")
        Exec("INSERT INTO aPyLv (IdPy, IdCoLv, UseEarn, Calculation, AnnualUpdate, BeginDate, EndDate, Rate, Amount) VALUES (?, ?, 1, 0, 0, ?, ?, 0, 8)", _
            li_IdPy, CInt(Scalar("SELECT MIN(Id) FROM aCoLv")), ld_PayDate, ld_PayDate)
        ' The load fails with the reader's error instead of giving the check a blank leave line (Id 0).
        Assert.ThrowsAny(Of Exception)(Function() New PayCheck(li_IdPy, False))
    End Sub

    <Fact>
    Public Sub PasswordOptionsCancelledAtTheNewSystemPasswordLeaveTheCompaniesUnderTheProgramsOption()
        ' No protection and no system password yet; "Use passwords" with a system password is chosen and OK pressed.
        Using lo_Form As New frmMainPasswordOption
            Invoke(lo_Form, "OnLoad", EventArgs.Empty)
            CType(Field(lo_Form, "rdoPassword"), RadioButton).Checked = True
            CType(Field(lo_Form, "chkPasswordSystem"), CheckBox).Checked = True
            CType(Field(lo_Form, "chkPasswordCompany"), CheckBox).Checked = False
            ' The new system password dialog is cancelled.
            Dim lo_Timer As New Timer With {.Interval = 200}
            AddHandler lo_Timer.Tick, Sub()
                                          For Each lo_Open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                              If lo_Open IsNot lo_Form AndAlso lo_Open.Modal Then lo_Open.DialogResult = DialogResult.Cancel : Exit For
                                          Next
                                      End Sub
            lo_Timer.Start()
            Invoke(Field(lo_Form, "btnOK"), "OnClick", EventArgs.Empty)
            lo_Timer.Stop()
        End Using

        Dim ls_Option As String = AppState.Program.GetSetting("Program", "Authorization", "1")
        Using lo_Cnn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source =" & ms_CoFile)
            lo_Cnn.Open()
            Dim lo_Cmd As New OleDbCommand("SELECT [Value] FROM aCoSetting WHERE [Section] = 'Identification' AND [Key] = 'Lock Option'", lo_Cnn)
            Assert.Equal(ls_Option, CStr(lo_Cmd.ExecuteScalar()))
        End Using
    End Sub

    <Fact>
    Public Sub ARecipientsTabReachedByKeyboardShowsItsStoredFieldsAndKeepsThemOnSave()
        ' Dale's home phone is stored; the Personal tab is reached with Ctrl+Tab (no click) and an e-mail typed, OK.
        Dim lo_Rc As New Recipient(cEnum.Form1099Type.Misc)
        lo_Rc.Name.Last = "Dale"
        lo_Rc.HomePhone = "(512) 555-0100"
        lo_Rc.Save()
        Using lo_Form As New frmRcMod(New Recipient(lo_Rc.Id))
            Invoke(lo_Form, "OnLoad", EventArgs.Empty)
            Dim lo_Tabs As TabControl = CType(Field(lo_Form, "MainTabs"), TabControl)
            ' The tabs made on screen, as when the form is shown, so a change of tab raises its events.
            Dim lo_Handle As IntPtr = lo_Tabs.Handle
            lo_Tabs.SelectedTab = CType(Field(lo_Form, "tabPersonal"), TabPage)
            Assert.Equal("(512) 555-0100", CType(Field(lo_Form, "txtPersonalHomePhone"), TextBox).Text)
            CType(Field(lo_Form, "txtPersonalEmailAddress"), TextBox).Text = "dale@example.com"
            Assert.True(CBool(Invoke(lo_Form, "SaveRecipient")))
        End Using
        Assert.Equal("(512) 555-0100", CStr(Scalar("SELECT HomePhone FROM aRc WHERE Id = ?", lo_Rc.Id)))
        Assert.Equal("dale@example.com", CStr(Scalar("SELECT EMailAddress FROM aRc WHERE Id = ?", lo_Rc.Id)))
    End Sub
End Class
