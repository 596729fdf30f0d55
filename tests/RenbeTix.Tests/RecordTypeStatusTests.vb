Imports System.Data.OleDb
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports RenbeTix
Imports RenbeTix.Common
Imports RenbeTix.Support
Imports Reports
Imports Xunit

' Record types and statuses one part writes and another reads: a user added by hand is the kind
' Manage Users deletes and the Administrator is not; a new income is the kind the income form edits;
' the default checking account, not the "<None>" placeholder, is the company's account; the 1099
' income taxes 007 seeds are taxes to the 1099 reports; an archived company is in the archive list;
' a time entry is saved as the status Process Timesheets selects.
Public Class RecordTypeStatusTests
    Inherits AcmeCompanyTests

    <Fact>
    Public Sub RecordTypesAreTheOnesTheListsAndFormsRead()
        ' A user saved by cUser as Manage Users adds one is deletable (frmUserSel deletes only User);
        ' the Administrator 007 made is not.
        Dim lo_User As New cUser()
        lo_User.Name.Last = "Clerk"
        lo_User.LogonName = "clerk"
        lo_User.Save(AppState.Program.Connection)
        Assert.Equal(cEnum.RecordType.User, New cUser(lo_User.Id, AppState.Program.Connection).RecordType)
        Assert.NotEqual(cEnum.RecordType.User, New cUser(1, AppState.Program.Connection).RecordType)

        ' A new income is one frmCoIncMod lets the user edit.
        Assert.Equal(cEnum.RecordType.User, New clsCoInc().RecordType)

        ' The company's checking account is the one 007 made, not the "<None>" placeholder.
        Dim li_IdCkAct As Integer = cGen.FindCkAct(AppState.Company.Connection)
        Assert.Equal("Payroll Checking Account", CStr(Scalar("SELECT Title FROM aCkAct WHERE Id = ?", li_IdCkAct)))

        ' The 1099 federal income tax 007 seeds is a tax to Form1099RecordsReport and Form1099TotalsReport.
        Assert.Equal(CInt(cEnum.TaxDed.Tax), CInt(Scalar("SELECT TaxDed FROM aCoTax WHERE Title = 'Federal Income Tax'")))
    End Sub

    <Fact>
    Public Sub StatusesAreTheOnesTheListsRead()
        ' Company Setup archives the company (frmCoMod.FormAndIdentityTabs); the archive list then shows it.
        AppState.Company.IdentificationStatusSave("Acme", cEnum.Status.ClosedSale, AppState.Program.Connection)
        Using lo_Form As New frmCoSelArchive()
            lo_Form.GetType().GetMethod("PopulateList", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lo_Form, Nothing)
            Dim lo_List As ListBox = CType(lo_Form.GetType().GetProperty("lst", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(lo_Form, Nothing), ListBox)
            Assert.Equal(1, lo_List.Items.Count)
            Assert.Equal("Acme", lo_List.GetItemText(lo_List.Items(0)))
        End Using

        ' A time entry saved as the timesheet forms save one is a punch frmTmProcess processes (Closed).
        Dim lo_Em As New Employee("1", 0, "")
        lo_Em.Name.Last = "Baker"
        lo_Em.Save()
        Dim lo_Tm As New TimeEntry(lo_Em.Id, TGeneral.ppTmMode.A_Mode)
        lo_Tm.PunchIn = #3/9/2009#
        lo_Tm.PunchOut = #3/9/2009#
        lo_Tm.Hours = 8D
        lo_Tm.Save()
        Assert.Equal(CInt(cEnum.Status.Closed), CInt(Scalar("SELECT Status FROM aTm WHERE Id = ?", lo_Tm.Id)))
    End Sub

End Class
