' Lists the general ledger items for one export category so the user can pick one and set up its
' department breakouts. The constructor stores the category and the first-level breakout list, and
' Load fills the list view with one row per item in five columns: category family, item family,
' item Id, title and Debit or Credit. btnAccounts reads columns 1 to 4 of the selected row into a
' new GLController, counts the active breakouts, and opens the rounding, final or secondary setup
' dialog to go on from there. Help comes from both the Help button and the F1 help request,
' through one shared routine.
Namespace RenbeTix
Public Class frmRxPD_GLDept_Setup

    ''' <summary>
    ''' Keeps the arguments in fields; nothing is queried here, because the list view is only filled
    ''' when the form loads.
    ''' </summary>
    Friend Sub New(ByVal pObjENG As Reports.ExportProfile, ByVal pCategory As Support.cEnum.ExCategory, ByVal pLvl1 As ArrayList)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        objENG = pObjENG
        exCategory = pCategory
        lvl1 = pLvl1

    End Sub

    Private objENG As Reports.ExportProfile
    Private exCategory As Support.cEnum.ExCategory
    ''' <summary>
    ''' Each entry is read as a clsRpBreakout in btnAccounts_Click, and only entries with an Active
    ''' status become ledger levels.
    ''' </summary>
    Private lvl1 As ArrayList

    Private Sub frmRxPD_GLDept_Setup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Offsets the form from the main window so it opens over it rather than at a fixed place
        ' on the screen.
        Me.Top = Reports.AppState.MainForm.Top + 80
        Me.Left = Reports.AppState.MainForm.Left + 40
        lsv.Columns(3).Text = "Payroll Data"
        'Establish Payroll Breakout
        Dim dr As OleDb.OleDbDataReader
        Dim lvi As ListViewItem
        '
        Select Case exCategory
            Case Support.cEnum.ExCategory.PAYROLL
                'Payroll Income
                Reports.AppState.Session.Co.Cmd.CommandText = "SELECT Id, Title FROM aCoInc WHERE Status = " & Support.cEnum.Status.Active & " ORDER BY ListPosition"
                ' Every query runs on the one shared company command, so each reader is closed
                ' before the next ExecuteReader on that command.
                dr = Reports.AppState.Session.Co.Cmd.ExecuteReader
                Do While dr.Read
                    lvi = New ListViewItem
                    ' Column 0 holds the category family and is the same for every row in this
                    ' branch; column 1 holds the item family, which btnAccounts uses to choose the
                    ' next dialog.
                    lvi.SubItems(0).Text = Support.cEnum.ExFamily.PAYROLL
                    lvi.SubItems.Add(Support.cEnum.ExFamily.PAYROLL)
                    lvi.SubItems.Add(CStr(dr.Item("Id")))
                    lvi.SubItems.Add(CStr(dr.Item("Title")))
                    lvi.SubItems.Add("Debit")
                    lsv.Items.Add(lvi)
                Loop
                dr.Close()

                'Payroll Deducted
                Reports.AppState.Session.Co.Cmd.CommandText = "SELECT Id, Title FROM aCoDed WHERE Status = " & Support.cEnum.Status.Active & " AND Payer = " & Support.cEnum.ExDedPaid.EMPLOYER & " ORDER BY ListPosition"
                dr = Reports.AppState.Session.Co.Cmd.ExecuteReader
                Do While dr.Read
                    lvi = New ListViewItem
                    lvi.SubItems(0).Text = Support.cEnum.ExFamily.PAYROLL
                    lvi.SubItems.Add(Support.cEnum.ExFamily.PAYROLL_DED)
                    lvi.SubItems.Add(CStr(dr.Item("Id")))
                    lvi.SubItems.Add(CStr(dr.Item("Title")))
                    lvi.SubItems.Add("Debit")
                    lsv.Items.Add(lvi)
                Loop
                dr.Close()

                'Net Pay
                lvi = New ListViewItem
                lvi.SubItems(0).Text = Support.cEnum.ExFamily.PAYROLL
                lvi.SubItems.Add(Support.cEnum.ExFamily.PAYROLL_NET_PAY)
                lvi.SubItems.Add("1")
                lvi.SubItems.Add("Net Pay")
                lvi.SubItems.Add("Credit")
                lsv.Items.Add(lvi)
                'Employee Deducted
                Reports.AppState.Session.Co.Cmd.CommandText = "SELECT Id, Title FROM aCoDed WHERE Status = " & Support.cEnum.Status.Active & " ORDER BY ListPosition"
                dr = Reports.AppState.Session.Co.Cmd.ExecuteReader
                Do While dr.Read
                    lvi = New ListViewItem
                    lvi.SubItems(0).Text = Support.cEnum.ExFamily.PAYROLL
                    lvi.SubItems.Add(Support.cEnum.ExFamily.PAYROLL_WH)
                    lvi.SubItems.Add(CStr(dr.Item("Id")))
                    lvi.SubItems.Add(CStr(dr.Item("Title")))
                    lvi.SubItems.Add("Credit")
                    lsv.Items.Add(lvi)
                Loop
                dr.Close()


                'Other Accounts
                Reports.AppState.Session.Co.Cmd.CommandText = "SELECT Id, Title, ReportCode FROM aCoInc WHERE Status = " & Support.cEnum.Status.Active & " ORDER BY ListPosition"
                dr = Reports.AppState.Session.Co.Cmd.ExecuteReader
                Do While dr.Read
                    ' Bit mask test on ReportCode: a code of 1030 gives 1030 And 1024 = 1024 and
                    ' is listed, while a code of 6 gives 0 and is skipped.
                    If (CInt(dr.Item("ReportCode")) And 1024) = 1024 Then
                        lvi = New ListViewItem
                        lvi.SubItems(0).Text = Support.cEnum.ExFamily.PAYROLL
                        lvi.SubItems.Add(Support.cEnum.ExFamily.OTHER_ACCOUNT)
                        lvi.SubItems.Add(CStr(dr.Item("Id")))
                        lvi.SubItems.Add(CStr(dr.Item("Title")))
                        lvi.SubItems.Add("Credit")
                        lsv.Items.Add(lvi)
                    End If
                Loop
                dr.Close()

                'Rounding
                lvi = New ListViewItem
                lvi.SubItems(0).Text = Support.cEnum.ExFamily.PAYROLL
                lvi.SubItems.Add(Support.cEnum.ExFamily.PAYROLL_ROUNDED_OFF)
                lvi.SubItems.Add("1")
                lvi.SubItems.Add("Adjustment for Rounding")
                lvi.SubItems.Add("Debit")
                lsv.Items.Add(lvi)
                lvi = New ListViewItem
                lvi.SubItems(0).Text = Support.cEnum.ExFamily.PAYROLL
                lvi.SubItems.Add(Support.cEnum.ExFamily.PAYROLL_ROUNDED_ON)
                lvi.SubItems.Add("1")
                lvi.SubItems.Add("Adjustment for Rounding")
                lvi.SubItems.Add("Credit")
                lsv.Items.Add(lvi)

            ' The company branch has the same layout as payroll, but its expense and other-account
            ' rows come from aCoCmp and its withheld rows from aCoTax.
            Case Support.cEnum.ExCategory.COMPANY_REV
                'Company Expense
                Reports.AppState.Session.Co.Cmd.CommandText = "SELECT Id, Title FROM aCoCmp WHERE Status = " & Support.cEnum.Status.Active & " ORDER BY ListPosition"
                dr = Reports.AppState.Session.Co.Cmd.ExecuteReader
                Do While dr.Read
                    lvi = New ListViewItem
                    lvi.SubItems(0).Text = Support.cEnum.ExFamily.COMPANY_REV
                    lvi.SubItems.Add(Support.cEnum.ExFamily.COMPANY_DED)
                    lvi.SubItems.Add(CStr(dr.Item("Id")))
                    lvi.SubItems.Add(CStr(dr.Item("Title")))
                    lvi.SubItems.Add("Debit")
                    lsv.Items.Add(lvi)
                Loop
                dr.Close()


                'Net Pay
                lvi = New ListViewItem
                lvi.SubItems(0).Text = Support.cEnum.ExFamily.COMPANY_REV
                lvi.SubItems.Add(Support.cEnum.ExFamily.PAYROLL_NET_PAY)
                lvi.SubItems.Add("1")
                lvi.SubItems.Add("Net Pay")
                lvi.SubItems.Add("Credit")
                lsv.Items.Add(lvi)
                'Employee Deducted
                Reports.AppState.Session.Co.Cmd.CommandText = "SELECT Id, Title FROM aCoTax WHERE Status = " & Support.cEnum.Status.Active & " ORDER BY ListPosition"
                dr = Reports.AppState.Session.Co.Cmd.ExecuteReader
                Do While dr.Read
                    lvi = New ListViewItem
                    lvi.SubItems(0).Text = Support.cEnum.ExFamily.COMPANY_REV
                    lvi.SubItems.Add(Support.cEnum.ExFamily.COMPANY_WH)
                    lvi.SubItems.Add(CStr(dr.Item("Id")))
                    lvi.SubItems.Add(CStr(dr.Item("Title")))
                    lvi.SubItems.Add("Credit")
                    lsv.Items.Add(lvi)
                Loop
                dr.Close()

                'Other Accounts
                Reports.AppState.Session.Co.Cmd.CommandText = "SELECT Id, Title, ReportCode FROM aCoCmp WHERE Status = " & Support.cEnum.Status.Active & " ORDER BY ListPosition"
                dr = Reports.AppState.Session.Co.Cmd.ExecuteReader
                Do While dr.Read
                    If (CInt(dr.Item("ReportCode")) And 1024) = 1024 Then
                        lvi = New ListViewItem
                        lvi.SubItems(0).Text = Support.cEnum.ExFamily.COMPANY_REV
                        lvi.SubItems.Add(Support.cEnum.ExFamily.OTHER_ACCOUNT)
                        lvi.SubItems.Add(CStr(dr.Item("Id")))
                        lvi.SubItems.Add(CStr(dr.Item("Title")))
                        lvi.SubItems.Add("Credit")
                        lsv.Items.Add(lvi)
                    End If
                Loop
                dr.Close()


                'Rounding
                lvi = New ListViewItem
                lvi.SubItems(0).Text = Support.cEnum.ExFamily.COMPANY_REV
                lvi.SubItems.Add(Support.cEnum.ExFamily.PAYROLL_ROUNDED_OFF)
                lvi.SubItems.Add("1")
                lvi.SubItems.Add("Adjustment for Rounding")
                lvi.SubItems.Add("Debit")
                lsv.Items.Add(lvi)
                lvi = New ListViewItem
                lvi.SubItems(0).Text = Support.cEnum.ExFamily.COMPANY_REV
                lvi.SubItems.Add(Support.cEnum.ExFamily.PAYROLL_ROUNDED_ON)
                lvi.SubItems.Add("1")
                lvi.SubItems.Add("Adjustment for Rounding")
                lvi.SubItems.Add("Credit")
                lsv.Items.Add(lvi)

        End Select
        ' Selects the first row so the Accounts button works without the user clicking a row
        ' first.
        lsv.Items(0).Selected = True
    End Sub

    Private Sub btnAccounts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccounts.Click
        Dim ctrLoop As Integer
        Dim objForm As frmRxPD_GLDept_SetupFinal
        Dim objFormR As frmRxPD_GLDept_SetupRound
        Dim Ctrl As clsRpBreakout

        ' With no row selected there is no item to configure, so the click does nothing.
        If lsv.SelectedItems.Count = 0 Then Exit Sub

        Dim cGL As New Reports.GeneralLedgerReport2.GLController
        ' Allocates five levels with indexes 0 to 4.
        cGL.Level = New Reports.GeneralLedgerReport2.GLLevelType(4) {}
        cGL.Category = exCategory
        cGL.ItemFamily = lsv.SelectedItems(0).SubItems(1).Text
        cGL.IdItem = lsv.SelectedItems(0).SubItems(2).Text
        cGL.ItemTitle = lsv.SelectedItems(0).SubItems(3).Text
        cGL.ItemType = lsv.SelectedItems(0).SubItems(4).Text

        'Establish Defaults
        For ctrLoop = 0 To 4
            ' Every level starts with the department breakout; the loop below then overwrites the
            ' Breakout of the levels that have active entries.
            cGL.Level(ctrLoop).Id = Support.cEnum.ExBreak.DEPT
        Next ctrLoop
        ' Setup always starts at level one; the later dialogs move on from here.
        cGL.CurrentLevel = Support.cEnum.ExIdLevel.ONE

        'Establish Top Level
        Select Case cGL.ItemFamily
            ' Rounding rows skip the breakout levels and go straight to the dialog that sets
            ' rounding up or down.
            Case Support.cEnum.ExFamily.PAYROLL_ROUNDED_OFF, Support.cEnum.ExFamily.PAYROLL_ROUNDED_ON
                'Establish Rounding 'up' or 'down'
                objFormR = New frmRxPD_GLDept_SetupRound(cGL, Me.Location)
                objFormR.ShowDialog()
                ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
                ' here explicitly.
                objFormR.Dispose()
            Case Else
                ' The count starts at 0 and goes up before each assignment, so active breakouts
                ' fill Level(1) onward. For example, three entries with the second one inactive
                ' set Level(1) and Level(2) and give a TopLevel of 2.
                ctrLoop = 0
                For Each Ctrl In lvl1
                    If Ctrl.Status = Support.cEnum.Status.Active Then
                        ctrLoop = ctrLoop + 1
                        cGL.Level(ctrLoop).Breakout = Ctrl.Breakout
                    End If
                Next Ctrl
                cGL.TopLevel = ctrLoop
                ' When the current level is already the top level, no further level needs setting
                ' up and the final dialog opens; otherwise the secondary dialog handles the next
                ' level.
                If cGL.CurrentLevel = cGL.TopLevel Then
                    objForm = New frmRxPD_GLDept_SetupFinal(cGL, Me.Location)
                    Call objForm.ShowDialog()
                    objForm.Dispose()
                Else
                    Dim objFormS As New frmRxPD_GLDept_SetupSecondary(cGL, Me.Location)
                    Call objFormS.ShowDialog()
                    objFormS.Dispose()
                End If
        End Select
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Call ShowHelp()
    End Sub

    Private Sub frmRxPD_GLDept_Setup_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled keeps it from going on to the parent and showing a second help
        ' window.
        hlpevent.Handled = True
        Call ShowHelp()
    End Sub

    Private Sub ShowHelp()
        ' Both help paths end here, so the topic key only has to be changed in this one place.
        Support.cGen.ShowHelpTopic(Reports.AppState.MainForm, "RpPD_GLDept_Setup")
    End Sub

End Class
End Namespace
