Imports System.Data.OleDb
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports RenbeTix
Imports RenbeTix.Common
Imports RenbeTix.Support
Imports Reports
Imports Xunit

' Entry screens whose saved values split: the batch setups give a column the family the
' batch forms read back when they process it, and a timesheet row saved twice from the same screen
' (after "stop and fix the data") stays one time record.
Public Class BatchTimesheetTests
    Inherits AcmeCompanyTests

    ''' <summary>The family a batch setup gives the item titled as_Title in its list as_List.</summary>
    Private Shared Function FamilyOf(ByVal ao_Form As Form, ByVal as_List As String, ByVal as_Title As String) As cEnum.RpItemFamily
        For Each lo_Item As clsRpItem In CType(Field(ao_Form, as_List), ListBox).Items
            If lo_Item.Title = as_Title Then Return lo_Item.Family
        Next
        Throw New Exception(as_Title & " is not in " & as_List)
    End Function

    <Fact>
    Public Sub BatchColumnsCarryTheFamiliesTheBatchFormsProcess()
        ' Form 1099 batch: frmPaBatch enters a compensation column as CheckAmount, a tax as TaxAmount.
        Using lo_Form As New frmPaBatchSet()
            Invoke(lo_Form, "OnLoad", EventArgs.Empty)
            Assert.Equal(cEnum.RpItemFamily.CheckAmount, FamilyOf(lo_Form, "lstCmp", "Rent"))
            Assert.Equal(cEnum.RpItemFamily.TaxAmount, FamilyOf(lo_Form, "lstTax", "Federal Income Tax"))
        End Using
        ' Payroll batch: frmPyBatch enters a tax column as ADPDeductions, leave earned as YTDEarnings.
        Using lo_Form As New frmPyBatchSet()
            Invoke(lo_Form, "OnLoad", EventArgs.Empty)
            Assert.Equal(cEnum.RpItemFamily.ADPDeductions, FamilyOf(lo_Form, "lstTax", "Federal Income Tax"))
            Assert.Equal(cEnum.RpItemFamily.YTDEarnings, FamilyOf(lo_Form, "lstLvEarn", "Vacation Leave Earned"))
        End Using
    End Sub

    <Fact>
    Public Sub TimesheetRowSavedAgainStaysOneRecord()
        Dim lo_Em As New Employee("1", 0, "")
        lo_Em.Name.Last = "Lee"
        lo_Em.Save()
        Dim lo_Employees As New ArrayList
        lo_Employees.Add(New cListItem("Lee", lo_Em.Id))

        ' Enter Timesheet Data, mode A: 8 hours on 03/09/2009, saved, then saved again from the same screen.
        Using lo_Form As New frmTmModeA(lo_Employees)
            Invoke(lo_Form, "OnLoad", EventArgs.Empty)
            Field(lo_Form, "DateInput").Value = New Date(2009, 3, 9)
            Dim lo_Grid As RenbeTix.Controls.Grid = CType(Field(lo_Form, "EntryGrid"), RenbeTix.Controls.Grid)
            lo_Grid.Row(0).Cell(5).Text = "8"
            Invoke(lo_Form, "EntryGrid_EditComplete", 0, 5)
            Assert.True(CBool(Invoke(lo_Form, "SaveData")))
            Assert.True(CBool(Invoke(lo_Form, "SaveData")))
        End Using
        Dim lo_Cmd As New OleDbCommand("SELECT COUNT(*) FROM aTm WHERE IdEm = ?", AppState.Company.Connection)
        lo_Cmd.Parameters.AddWithValue("@p0", lo_Em.Id)
        Assert.Equal(1, CInt(lo_Cmd.ExecuteScalar()))
    End Sub

    <Fact>
    Public Sub EnterInTheBatchGridMovesToTheNextEntryCell()
        ' Enter Payroll Data's batch grid for Lee and Ortiz (the seeded layout: Rg Wages Hours, Ot Wages Hours):
        ' 30 typed in Lee's first cell with Enter, then 2 with Enter, each land in their own cell.
        Dim lo_ToPay As New ArrayList
        lo_ToPay.Add(New cListItem("Lee", 1))
        lo_ToPay.Add(New cListItem("Ortiz", 2))
        Using lo_Form As New frmPyBatch(lo_ToPay, New Date(2009, 12, 18), New Date(2009, 12, 12), New Date(2009, 12, 18))
            Dim lo_Grid As RenbeTix.Controls.Grid = CType(Field(lo_Form, "grd"), RenbeTix.Controls.Grid)
            Invoke(lo_Grid, "OnLoad", EventArgs.Empty)
            ' A click on Lee's cell places the edit box there (the click takes the last mouse position).
            Dim lo_Pic As Object = Field(lo_Grid, "picGrid")
            Invoke(lo_Grid, "picGrid_MouseMove", lo_Pic, New MouseEventArgs(MouseButtons.None, 0, CInt(CType(Field(lo_Grid, "mcol_LeftPos"), ArrayList)(2)) + 4, 4, 0))
            Invoke(lo_Grid, "picGrid_Click", lo_Pic, EventArgs.Empty)
            Dim lo_Box As TextBox = CType(Field(lo_Grid, "txt"), TextBox)
            lo_Box.Text = "30"
            Invoke(lo_Grid, "ProcessDialogKey", Keys.Enter)
            lo_Box.Text = "2"
            Invoke(lo_Grid, "ProcessDialogKey", Keys.Enter)
            Assert.Equal("30.00", lo_Grid.Row(0).Cell(2).Text)
            Assert.Equal("2.00", lo_Grid.Row(0).Cell(3).Text)
        End Using
    End Sub

    <Fact>
    Public Sub APunchHalfAMinuteBeforeTheHourShowsTheHour()
        ' 8:59:30 on the 12-hour clock rounds to the next whole minute.
        Assert.Equal("9:00", TGeneral.FormatFromDate(New Date(2009, 3, 13, 8, 59, 30), TGeneral.ppTmClockOption.Hour12))
    End Sub

    <Fact>
    Public Sub PunchedRowSavedAgainStaysOneRecord()
        Dim lo_Em As New Employee("1", 0, "")
        lo_Em.Name.Last = "Lee"
        lo_Em.Save()
        Dim lo_Employees As New ArrayList
        lo_Employees.Add(New cListItem("Lee", lo_Em.Id))

        ' Enter Timesheet Data, mode B: in at 8:00, out at 12:00 on 03/09/2009, saved, then saved again from the same screen.
        Using lo_Form As New frmTmModeB(lo_Employees)
            Invoke(lo_Form, "OnLoad", EventArgs.Empty)
            Field(lo_Form, "DateSelector").Value = New Date(2009, 3, 9)
            Dim lo_Grid As RenbeTix.Controls.Grid = CType(Field(lo_Form, "EntryGrid"), RenbeTix.Controls.Grid)
            lo_Grid.Row(0).Cell(5).Text = "8:00"
            lo_Grid.Row(0).Cell(6).Text = "12:00"
            Invoke(lo_Form, "ValuesVerify", 0, 6)
            Assert.True(CBool(Invoke(lo_Form, "ValuesSave")))
            Assert.True(CBool(Invoke(lo_Form, "ValuesSave")))
        End Using
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM aTm WHERE IdEm = ?", lo_Em.Id)))
    End Sub

    <Fact>
    Public Sub ModeCAndGRowsSavedAgainStayOneRecordEach()
        Dim lo_Em As New Employee("1", 0, "")
        lo_Em.Name.Last = "Lee"
        lo_Em.Save()
        Dim lo_Employees As New ArrayList
        lo_Employees.Add(New cListItem("Lee", lo_Em.Id))

        ' Mode C: in at 8:00, out at 12:00 on 03/09/2009 in the first segment, saved, then saved again from the same screen.
        Using lo_Form As New frmTmModeC(lo_Employees)
            Invoke(lo_Form, "OnLoad", EventArgs.Empty)
            Field(lo_Form, "dtp").Value = New Date(2009, 3, 9)
            Dim lo_Grid As RenbeTix.Controls.Grid = CType(Field(lo_Form, "grd"), RenbeTix.Controls.Grid)
            lo_Grid.Row(0).Cell(5).Text = "8:00"
            lo_Grid.Row(0).Cell(6).Text = "12:00"
            Invoke(lo_Form, "CellComplete", 0, 6)
            Assert.True(CBool(Invoke(lo_Form, "GridToTables")))
            Assert.True(CBool(Invoke(lo_Form, "GridToTables")))
        End Using
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM aTm WHERE IdEm = ? AND EntryMode = ?", lo_Em.Id, CInt(TGeneral.ppTmMode.C_Mode))))

        ' Mode G: 8 in the first item's cell on the first day shown, saved, then saved again from the same screen.
        Using lo_Form As New frmTmModeG(lo_Employees)
            Invoke(lo_Form, "OnLoad", EventArgs.Empty)
            Dim lo_Grid As RenbeTix.Controls.Grid = CType(Field(lo_Form, "EntryGrid"), RenbeTix.Controls.Grid)
            lo_Grid.Row(0).Cell(5).Text = "8"
            Assert.True(CBool(Invoke(lo_Form, "fb_ProcessChanges")))
            Assert.True(CBool(Invoke(lo_Form, "fb_ProcessChanges")))
        End Using
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM aTm WHERE IdEm = ? AND EntryMode <> ?", lo_Em.Id, CInt(TGeneral.ppTmMode.C_Mode))))
    End Sub

    <Fact>
    Public Sub ModeDEFAndLRowsSavedAgainStayOneRecordEach()
        Dim lo_Em As New Employee("1", 0, "")
        lo_Em.Name.Last = "Lee"
        lo_Em.Save()
        Dim lo_Employees As New ArrayList
        lo_Employees.Add(New cListItem("Lee", lo_Em.Id))

        ' Each mode: one entry typed in the first row, saved, then saved again from the same screen; one record more each time.
        ' Mode D: 8 in the first item's cell.
        Using lo_Form As New frmTmModeD(lo_Employees)
            Invoke(lo_Form, "OnLoad", EventArgs.Empty)
            CType(Field(lo_Form, "EntryGrid"), RenbeTix.Controls.Grid).Row(0).Cell(5).Text = "8"
            Assert.True(CBool(Invoke(lo_Form, "Save")))
            Assert.True(CBool(Invoke(lo_Form, "Save")))
        End Using
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM aTm WHERE IdEm = ?", lo_Em.Id)))
        ' Mode E: 8 hours.
        Using lo_Form As New frmTmModeE(lo_Employees)
            Invoke(lo_Form, "OnLoad", EventArgs.Empty)
            CType(Field(lo_Form, "grd"), RenbeTix.Controls.Grid).Row(0).Cell(5).Text = "8"
            Assert.True(CBool(Invoke(lo_Form, "RowSave")))
            Assert.True(CBool(Invoke(lo_Form, "RowSave")))
        End Using
        Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM aTm WHERE IdEm = ?", lo_Em.Id)))
        ' Modes F and L: in at 8:00, out at 12:00, 4 hours.
        For Each ls_Mode As String In New String() {"F", "L"}
            Dim lo_Form As Form = If(ls_Mode = "F", CType(New frmTmModeF(lo_Employees), Form), New frmTmModeL(lo_Employees))
            Using lo_Form
                Invoke(lo_Form, "OnLoad", EventArgs.Empty)
                Dim lo_Row As Object = CType(Field(lo_Form, If(ls_Mode = "F", "EntryGrid", "grd")), RenbeTix.Controls.Grid).Row(0)
                lo_Row.Cell(5).Text = "8:00"
                lo_Row.Cell(6).Text = "12:00"
                lo_Row.Cell(7).Text = "4.00"
                Dim ls_Save As String = If(ls_Mode = "F", "EnterData", "SaveData")
                Assert.True(CBool(Invoke(lo_Form, ls_Save)))
                Assert.True(CBool(Invoke(lo_Form, ls_Save)))
            End Using
        Next
        Assert.Equal(4, CInt(Scalar("SELECT COUNT(*) FROM aTm WHERE IdEm = ?", lo_Em.Id)))
    End Sub

    <Fact>
    Public Sub ModeCDAndLEntriesSavedAgainAfterStopAndFixTheDataKeepTheirRecords()
        Dim lo_Em As New Employee("1", 0, "")
        lo_Em.Name.Last = "Lee"
        lo_Em.Save()
        Dim lo_Ortiz As New Employee("1", 0, "")
        lo_Ortiz.Name.Last = "Ortiz"
        lo_Ortiz.Save()
        Dim lo_Employees As New ArrayList
        lo_Employees.Add(New cListItem("Lee", lo_Em.Id))
        lo_Employees.Add(New cListItem("Ortiz", lo_Ortiz.Id))
        ' Each "stop and fix the data?" is answered Yes.
        Dim lo_Timer As New Timer With {.Interval = 200}
        AddHandler lo_Timer.Tick, Sub()
                                      For Each lo_Open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                          If lo_Open.Modal Then lo_Open.DialogResult = DialogResult.Yes : Exit For
                                      Next
                                  End Sub
        lo_Timer.Start()

        ' Modes L (Lee's days), C (one row an employee, 03/09/2009) and D (one row an employee, first item): the second row
        ' holds invalid time until fixed. Lee's first entry (8:00 to 12:00, 4 hours) is saved, saved again, cleared and
        ' saved, then typed in again and saved: one record while it is there, none once it is cleared.
        For Each ls_Mode As String In New String() {"L", "C", "D"}
            Dim lo_Form As Form = If(ls_Mode = "L", CType(New frmTmModeL(lo_Employees), Form), If(ls_Mode = "C", CType(New frmTmModeC(lo_Employees), Form), New frmTmModeD(lo_Employees)))
            Using lo_Form
                Invoke(lo_Form, "OnLoad", EventArgs.Empty)
                If ls_Mode = "C" Then Field(lo_Form, "dtp").Value = New Date(2009, 3, 9)
                Dim lo_Grid As RenbeTix.Controls.Grid = CType(Field(lo_Form, If(ls_Mode = "D", "EntryGrid", "grd")), RenbeTix.Controls.Grid)
                Dim li_Cell As Integer = If(ls_Mode = "D", 5, 7)
                lo_Grid.Row(1).Cell(li_Cell).Text = "25x"
                For Each ls_Hours As String In New String() {"4.00", "4.00", "", "4.00"}
                    If ls_Mode <> "D" Then
                        lo_Grid.Row(0).Cell(5).Text = If(ls_Hours = "", "", "8:00")
                        lo_Grid.Row(0).Cell(6).Text = If(ls_Hours = "", "", "12:00")
                    End If
                    lo_Grid.Row(0).Cell(li_Cell).Text = ls_Hours
                    Assert.False(CBool(Invoke(lo_Form, If(ls_Mode = "L", "SaveData", If(ls_Mode = "C", "GridToTables", "Save")))))
                    Assert.Equal(If(ls_Hours = "", 0, 1), CInt(Scalar("SELECT COUNT(*) FROM aTm WHERE IdEm = ?", lo_Em.Id)))
                Next
                Exec("DELETE FROM aTm")
            End Using
        Next
        lo_Timer.Stop()
    End Sub

    <Fact>
    Public Sub ADayPastItsCutoffInAPeriodPastItsCutoffPaysTheDaysOvertime()
        Dim lo_Em As New Employee("1", 0, "")
        lo_Em.Name.Last = "Lee"
        lo_Em.Save()
        Dim lo_Employees As New ArrayList
        lo_Employees.Add(New cListItem("Lee", lo_Em.Id))
        AppState.Company.SaveSetting("Timesheet", "Type-3 Overtime Option", CStr(CInt(TGeneral.ppTmOTOption.Both)))

        ' Mode H, overtime past 8 hours a day and 40 a period: 10 hours on each of three days, then 6 and 6
        ' more on the fourth. The last 6 make that day 12 hours and the period 42: 2 regular and 4 overtime.
        Using lo_Form As New frmTmModeH(lo_Employees)
            Invoke(lo_Form, "OnLoad", EventArgs.Empty)
            Dim ld_Day As Date = Field(lo_Form, "dtpBeginning").Value
            Dim la_Days() As Integer = {0, 1, 2, 3, 3}
            Dim la_Hours() As String = {"10", "10", "10", "6", "6"}
            For li_Entry As Integer = 0 To 4
                Field(lo_Form, "dtpDate").Value = ld_Day.AddDays(la_Days(li_Entry))
                CType(Field(lo_Form, "txtHours"), TextBox).Text = la_Hours(li_Entry)
                Invoke(lo_Form, "AddEntry")
            Next
            Dim lo_Entries As ArrayList = CType(Field(lo_Form, "mal_Tm"), ArrayList)
            Dim lo_Regular As TimeEntry = CType(lo_Entries(lo_Entries.Count - 2), TimeEntry)
            Dim lo_Overtime As TimeEntry = CType(lo_Entries(lo_Entries.Count - 1), TimeEntry)
            Assert.Equal(TGeneral.ppTmIncType.Straight, lo_Regular.IncType)
            Assert.Equal(2D, lo_Regular.Hours)
            Assert.Equal(TGeneral.ppTmIncType.Overtime, lo_Overtime.IncType)
            Assert.Equal(4D, lo_Overtime.Hours)
        End Using
    End Sub

    <Fact>
    Public Sub DeletingAnEmployeesDayKeepsItsProcessedTime()
        Dim lo_Em As New Employee("1", 0, "")
        lo_Em.Name.Last = "Lee"
        lo_Em.Save()
        ' 03/09/2009: a morning not yet paid, and an afternoon already processed into a payroll (Status 11).
        Exec("INSERT INTO aTm (IdEm, Status, PunchIn, PunchOut, Hours) VALUES (?, 1, ?, ?, 4)", lo_Em.Id, New Date(2009, 3, 9, 8, 0, 0), New Date(2009, 3, 9, 12, 0, 0))
        Exec("INSERT INTO aTm (IdEm, Status, PunchIn, PunchOut, Hours) VALUES (?, 11, ?, ?, 4)", lo_Em.Id, New Date(2009, 3, 9, 13, 0, 0), New Date(2009, 3, 9, 17, 0, 0))

        ' Utilities, Delete Timesheet Data by Employee: Lee and 03/09 selected, OK, "Are you absolutely sure?" answered Yes.
        Using lo_Form As New frmTmUtDeleteByEmployee()
            Invoke(lo_Form, "OnLoad", EventArgs.Empty)
            CType(Field(lo_Form, "lstEmployees"), ListBox).SetSelected(0, True)
            CType(Field(lo_Form, "lstDates"), ListBox).SetSelected(0, True)
            Dim lo_Timer As New Timer With {.Interval = 200}
            AddHandler lo_Timer.Tick, Sub()
                                          For Each lo_Open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                              If lo_Open IsNot lo_Form AndAlso lo_Open.Modal Then lo_Open.DialogResult = DialogResult.Yes : Exit For
                                          Next
                                      End Sub
            lo_Timer.Start()
            Invoke(Field(lo_Form, "btnOK"), "OnClick", EventArgs.Empty)
            lo_Timer.Stop()
        End Using
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM aTm WHERE IdEm = ? AND Status <> 11", lo_Em.Id)))
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM aTm WHERE IdEm = ? AND Status = 11", lo_Em.Id)))
    End Sub

    <Fact>
    Public Sub TheTimesheetColumnsSetupOpensWithEveryColumnThatHoldsAnItem()
        ' The seeded timesheet columns (the first two) and an income saved in the sixth, the two between left empty.
        Exec("INSERT INTO aRpItem (RpIdentifier, Family, IdItem, LinNumber, ColNumber) VALUES (?, ?, ?, 0, 5)", _
             CInt(cEnum.RpIdentifier.TimesheetData), CInt(cEnum.RpItemFamily.ActiveTime), CInt(Scalar("SELECT MIN(Id) FROM aCoInc WHERE Status = ?", CInt(cEnum.Status.Active))))
        Using lo_Form As New frmTmType2_Setup(TGeneral.ppTmMode.DHourly_Mode)
            Invoke(lo_Form, "Form_Load", lo_Form, EventArgs.Empty)
            Assert.Equal(6D, lo_Form.nudColumns.Value)
        End Using
    End Sub

    <Fact>
    Public Sub TextDroppedFromAnotherProgramLeavesTheCertifiedDeductionAsItWas()
        ' Certified Payroll, Deductions: text dragged from another program onto the first box, then OK.
        Dim lo_Project As New cCertifiedProject()
        Using lo_Form As New DeductionSetupForm(lo_Project)
            Invoke(lo_Form, "OnLoad", EventArgs.Empty)
            Dim lo_Box As Object = Field(lo_Form, "FirstDropBox")
            Dim lo_Drag As New DragEventArgs(New DataObject(DataFormats.Text, "Union dues"), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None)
            Invoke(lo_Form, "drp_DragEnter", lo_Box, lo_Drag)
            ' Windows Forms drops only where DragEnter allowed an effect.
            If lo_Drag.Effect <> DragDropEffects.None Then Invoke(lo_Form, "drp1_DragDrop", lo_Box, lo_Drag)
            Invoke(lo_Form, "btnOK_Click", lo_Form, EventArgs.Empty)
        End Using
        Assert.Equal(1001, lo_Project.IdCoDed_1)
    End Sub
End Class
