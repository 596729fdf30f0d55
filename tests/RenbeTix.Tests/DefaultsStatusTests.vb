Imports System.Data.OleDb
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports RenbeTix
Imports RenbeTix.Common
Imports RenbeTix.Support
Imports Reports
Imports Xunit

' Names that mean one thing with one value: a new checking account and a new 1099
' compensation item start on a choice their forms list; pay records made from the items 007 seeds
' pay what is entered, are found where the pay lists look (status 1) and leave them when deleted.
' AppState, PayCheck, PayRecord and the forms are Friend: N09P lets RenbeTix.Tests see them.
Public Class DefaultsStatusTests
    Inherits AcmeCompanyTests

    ''' <summary>The main window and form stack handed to the session, as clsPMain.Main hands them.</summary>
    Public Sub New()
        AppState.Session.fPrimary = AppState.MainForm
        AppState.Session.FormStack = AppState.FormStack
    End Sub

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

        ' Form 1099: a MISC recipient given 007's compensations, 1500.25 typed as its Rent, then Delete.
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
            lo_Grid.Row(0).Cell(3).Text = "1500.25"
            Invoke(lo_Form, "grdCmp_EditComplete", 0, 3)
            Invoke(lo_Form, "Save", True)

            Dim lo_Payment As PayRecord = CType(Field(lo_Form, "PayRecord"), PayRecord)
            Assert.Equal(1500.25D, CDec(Scalar("SELECT GrossPay FROM aPa WHERE Id = ?", lo_Payment.Id)))
            Assert.Equal(1, CInt(Scalar(String.Format(ls_Listed, "aPa"), lo_Payment.Id)))
            lo_Payment.ToggleExported()
            Assert.Equal(0, CInt(Scalar(String.Format(ls_Listed, "aPa"), lo_Payment.Id)))
        End Using
    End Sub

    <Fact>
    Public Sub ADepositTypeWhoseAccountIsNoLongerListedSavesOnOK()
        ' Deposit Type List > Modify on the federal deposit type after its checking account was made
        ' inactive (Pay From lists active accounts only), then OK: saved, still paying from that account.
        Dim lo_Dpo As New DpoRecord(DpoRecord.FindIdByAnchorAndState(cEnum.DpoAnchor.Window, "**"))
        Dim li_IdCkAct As Integer = lo_Dpo.IdCkAct
        Exec("UPDATE aCkAct SET Status = ? WHERE Id = ?", CInt(cEnum.Status.Inactive), li_IdCkAct)
        Using lo_Form As New frmCoDpoMod(lo_Dpo)
            Assert.True(CBool(Invoke(lo_Form, "Save")))
        End Using
        Assert.Equal(li_IdCkAct, CInt(Scalar("SELECT IdCkAct FROM aCoDpo WHERE Id = ?", lo_Dpo.Id)))
    End Sub

    <Fact>
    Public Sub UncheckingSortAlphabeticallyInCompanySetupsJobListsTakesOneClick()
        ' Company Setup > Jobs tab (departments, sorted alphabetically at first), Sort alphabetically unchecked once.
        Using lo_Form As New frmCoMod()
            Invoke(lo_Form, "ResetJobSection")
            Dim lo_Sort As CheckBox = CType(Field(lo_Form, "chkJob"), CheckBox)
            Assert.True(lo_Sort.Checked)
            lo_Sort.Checked = False
            Assert.False(lo_Sort.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub ALeaveTypeThatAccruesByCertifiedHoursHasItsOvertimeOptionEditable()
        ' Leave List > Modify on a leave type whose accrual is Certify, by a user with the modify right.
        Dim lo_Lv As New CompensatoryLeave()
        lo_Lv.Title = "Comp Time"
        lo_Lv.EarnCalculation = cEnum.LvEarnCalculation.Certify
        lo_Lv.Save()
        Assert.True(AppState.Permissions.Checked(cEnum.UserPermission.Modify_Records))
        Using lo_Form As New frmCoLvMod(New CompensatoryLeave(lo_Lv.Id))
            Assert.True(CType(Field(lo_Form, "chkOvertime"), CheckBox).Enabled)
        End Using
    End Sub
End Class
